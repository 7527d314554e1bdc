''' <summary>
''' Column sorters of the document list views: they compare the text of one column, ascending or
''' descending. A row without that sub-item sorts as empty text.
''' </summary>
Public Class ClsSortListViewAsc
    Implements IComparer

    Protected mintColumn As Integer

    Public Sub New(ByVal vintColumn As Integer)
        mintColumn = vintColumn
    End Sub

    Public Overridable Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Return String.Compare(GetText(x), GetText(y))
    End Function

    Protected Function GetText(ByVal vobjItem As Object) As String
        Dim litem As ListViewItem = CType(vobjItem, ListViewItem)
        If mintColumn < litem.SubItems.Count Then Return litem.SubItems(mintColumn).Text
        Return String.Empty
    End Function
End Class

Public Class ClsSortListViewDesc
    Inherits ClsSortListViewAsc

    Public Sub New(ByVal vintColumn As Integer)
        MyBase.New(vintColumn)
    End Sub

    Public Overrides Function Compare(ByVal x As Object, ByVal y As Object) As Integer
        Return -MyBase.Compare(x, y)
    End Function
End Class
