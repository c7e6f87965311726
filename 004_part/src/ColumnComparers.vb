Public Class NumericColumnComparer
    Implements System.Collections.IComparer

    Public Sub New(ByVal col As Integer, ByVal ord As Boolean)
        _col = col
        _ord = ord
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim result As Integer
        Dim iResult As Integer = If(_ord, 1, -1)
        Try
            Dim s1 As Double = Double.Parse(CType(x, System.Windows.Forms.ListViewItem).SubItems(_col).Text)
            Dim s2 As Double = Double.Parse(CType(y, System.Windows.Forms.ListViewItem).SubItems(_col).Text)

            result = s1.CompareTo(s2)
        Catch
            result = String.Compare(CType(x, System.Windows.Forms.ListViewItem).SubItems(_col).Text, CType(y, System.Windows.Forms.ListViewItem).SubItems(_col).Text, StringComparison.Ordinal)
        End Try
        Return iResult * result

    End Function

    ' В этом поле сохраняется индекс столбца,
    ' по которому будет проводиться сортировка.
    Private ReadOnly _col As Integer
    Private ReadOnly _ord As Boolean
End Class


Public Class StringColumnComparer
    Implements System.Collections.IComparer

    Public Sub New(ByVal col As Integer, ByVal ord As Boolean)
        _col = col
        _ord = ord
    End Sub

    ' Эту функцию вынуждает реализовать интерфейс IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Переводим объекты в строки.
        Dim iResult As Integer = If(_ord, 1, -1)
        Return iResult * String.CompareOrdinal(CType(x, System.Windows.Forms.ListViewItem).SubItems(_col).Text, CType(y, System.Windows.Forms.ListViewItem).SubItems(_col).Text)

    End Function

    ' В этом поле сохраняется индекс столбца,
    ' по которому будет проводиться сортировка.
    Private ReadOnly _col As Integer
    Private ReadOnly _ord As Boolean
End Class
