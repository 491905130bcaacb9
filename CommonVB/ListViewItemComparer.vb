Imports System.Windows.Forms

Public Class ListViewItemComparer
    Implements IComparer
    '
    Public Enum enmSortItem
        ''' <summary>
        ''' Only these six values are distinct; every member after them is an alias, so FileSize,
        ''' VALUE, iSize and 数値 all choose the Size branch in Compare, and NotSet, PATH and NULL all
        ''' behave as Other.
        ''' </summary>
        Name1 = 0
        Name2 = 1
        Size = 2
        [Numeric] = 3
        [DateTime] = 4
        Other = 5
        ' 004 の呼び名
        NotSet = Other
        FolderFileLastUpdate = Name1
        FileSize = Size
        ' 005 の呼び名
        STR = Name1
        Name = Name1
        VALUE = Size
        PATH = Other
        Nan = Other
        ' 008 の呼び名
        dtString = [DateTime]
        sString = Other
        r_string = Other
        r_DateTimeString = [DateTime]
        ' 001 の呼び名 (サイズの列は「n KB」の文字列)
        dtNon = Other
        NULL = Other
        strFileName = Name2
        iSize = Size
        数値 = Size
    End Enum
    '
    Private _column As Integer
    '
    Private _order As SortOrder
    '
    Private _eSortItem As enmSortItem
    '
    Public Sub New(ByVal col As Integer, ByVal order As SortOrder, Optional ByVal eSortItem As enmSortItem = enmSortItem.Other)
        ' The column indexes SubItems, where index 0 is the item's own text; both compared items
        ' need a subitem at that index, or Compare fails.
        _column = col
        _order = order
        ' Left at its default of Other, the comparer sorts on the subitem's plain text.
        _eSortItem = eSortItem
    End Sub
    '
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Try
            Dim listviewX As ListViewItem = CType(x, ListViewItem)
            Dim listviewY As ListViewItem = CType(y, ListViewItem)
            '
            Dim s1 As String = ""
            Dim s2 As String = ""
            ' Each branch builds one string key per item, and both keys are then compared as
            ' strings.
            Select Case _eSortItem
                Case enmSortItem.Name1
                    ' The subitem's Name key comes before its text, so rows group by key first.
                    s1 = listviewX.SubItems(_column).Name() & listviewX.SubItems(_column).Text
                    s2 = listviewY.SubItems(_column).Name() & listviewY.SubItems(_column).Text
                Case enmSortItem.Name2
                    s1 = listviewX.SubItems(_column).Text
                    s2 = listviewY.SubItems(_column).Text
                Case enmSortItem.Size
                    ' Left-padding to 32 characters makes shorter numbers sort first, e.g. "5"
                    ' sorts before "12".
                    s1 = Right(Space(32) & listviewX.SubItems(_column).Text().Replace("KB", "").Trim(), 32)
                    s2 = Right(Space(32) & listviewY.SubItems(_column).Text().Replace("KB", "").Trim(), 32)
                Case enmSortItem.Numeric
                    ' 42 becomes "000000000042", so the string order matches the numeric order.
                    s1 = Format(CLng(listviewX.SubItems(_column).Text), "000000000000")
                    s2 = Format(CLng(listviewY.SubItems(_column).Text), "000000000000")
                Case enmSortItem.DateTime
                    ' Dates are compared as text.
                    s1 = listviewX.SubItems(_column).Text
                    s2 = listviewY.SubItems(_column).Text
                Case enmSortItem.Other
                    s1 = listviewX.SubItems(_column).Text
                    s2 = listviewY.SubItems(_column).Text
                ' An integer cast to the enum outside 0 to 5 lands here and leaves both keys
                ' empty, so the items compare equal.
                Case Else
            End Select
            '
            Select Case _order
                Case SortOrder.Ascending
                    Return [String].Compare(s1, s2)
                Case SortOrder.Descending
                    Return [String].Compare(s2, s1)
            End Select
            '
        Catch ex As Exception
            ' A failed cast, a missing subitem or a non-numeric value is rethrown carrying only
            ' the original message and this method's name.
            Throw (New ApplicationException(ex.Message & vbCrLf & Reflection.MethodInfo.GetCurrentMethod().Name))
        Finally
        End Try
    End Function
    '
End Class
