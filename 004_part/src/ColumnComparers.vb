''' <summary>
''' Two IComparer implementations sort ListView items by the text of one subitem column, ascending
''' or descending. The numeric comparer orders by parsed Double values and falls back to ordinal
''' text comparison when parsing fails; the string comparer always compares ordinally.
''' </summary>
Public Class NumericColumnComparer
    Implements System.Collections.IComparer

    Public Sub New(ByVal column As Integer, ByVal ascending As Boolean)
        _column = column
        _ascending = ascending
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim result As Integer
        Dim direction As Integer = If(_ascending, 1, -1)
        Try
            Dim s1 As Double = Double.Parse(CType(x, System.Windows.Forms.ListViewItem).SubItems(_column).Text)
            Dim s2 As Double = Double.Parse(CType(y, System.Windows.Forms.ListViewItem).SubItems(_column).Text)

            result = s1.CompareTo(s2)
        Catch
            ' Reached when either text is not a number under the current culture, so "abc" and "5"
            ' are compared as strings; the casts must still succeed here, or the exception escapes
            ' the Catch block.
            result = String.Compare(CType(x, System.Windows.Forms.ListViewItem).SubItems(_column).Text, CType(y, System.Windows.Forms.ListViewItem).SubItems(_column).Text, StringComparison.Ordinal)
        End Try
        Return direction * result

    End Function

    ' В этом поле сохраняется индекс столбца,
    ' по которому будет проводиться сортировка.
    Private ReadOnly _column As Integer
    ''' <summary>
    ''' True keeps the natural order; False negates every comparison result.
    ''' </summary>
    Private ReadOnly _ascending As Boolean
End Class


Public Class StringColumnComparer
    Implements System.Collections.IComparer

    Public Sub New(ByVal column As Integer, ByVal ascending As Boolean)
        _column = column
        _ascending = ascending
    End Sub

    ' Эту функцию вынуждает реализовать интерфейс IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Переводим объекты в строки.
        Dim direction As Integer = If(_ascending, 1, -1)
        ' Ordinal comparison sorts "10" before "9" because it compares character codes; numeric
        ' text needs NumericColumnComparer to order as numbers.
        Return direction * String.CompareOrdinal(CType(x, System.Windows.Forms.ListViewItem).SubItems(_column).Text, CType(y, System.Windows.Forms.ListViewItem).SubItems(_column).Text)

    End Function

    ' В этом поле сохраняется индекс столбца,
    ' по которому будет проводиться сортировка.
    Private ReadOnly _column As Integer
    Private ReadOnly _ascending As Boolean
End Class
