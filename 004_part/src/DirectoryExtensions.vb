Imports System.IO
Imports System.Runtime.CompilerServices

Public Module DirectoryExtensions
    <System.Runtime.CompilerServices.Extension> _
    Public Function GetTotalSize(ByVal root As DirectoryInfo) As Long
        Dim files As FileInfo() = root.GetFiles("*.*", System.IO.SearchOption.AllDirectories)

        Return files.Sum(Function(fi) fi.Length)
    End Function

    ''' <summary>
    ''' Возвращает все файлы и папки в папке.
    ''' </summary>
    ''' <param name="root">Корневая папка.</param>
    ''' <param name="searchPattern">Шаблон поиска.</param>
    ''' <param name="options">Опции перечисления.</param>
    ''' <returns>Полные пути к файлам и папкам</returns>
    <Extension()>
    Public Iterator Function EnumerateEntries(ByVal root As DirectoryInfo, Optional ByVal searchPattern As String = "*", Optional ByVal options As SearchOption = SearchOption.TopDirectoryOnly) As IEnumerable(Of String)
        For Each fileItem In root.GetFiles(searchPattern, options)
            Yield fileItem.FullName
        Next


        For Each dirItem In root.GetDirectories(searchPattern, options)
            Yield dirItem.FullName
        Next


    End Function
End Module
