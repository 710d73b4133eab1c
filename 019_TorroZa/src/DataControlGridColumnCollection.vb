''' <summary>
''' Collection that only accepts DataControlGridColumn items.
''' </summary>
Public Class DataControlGridColumnCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As DataControlGridColumn
        Get
            Return CType(List.Item(index), DataControlGridColumn)
        End Get
    End Property

    Public Sub Add(ByVal Column As DataControlGridColumn)
        List.Add(Column)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' Check to make sure there is an item at this index.
        Dim strMsg As String
        ' An index out of range shows a message instead of throwing, and nothing is removed.
        If index > (Count - 1) Or index < 0 Then
            strMsg = "Index not valid!"
            MessageBox.Show(strMsg)
        Else
            ' Remove the item.
            List.RemoveAt(index)
        End If
    End Sub

End Class
