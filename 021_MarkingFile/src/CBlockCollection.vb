''' <summary>
''' Keeps an ordered, typed list of GenBlock objects on top of CollectionBase, casting each stored
''' entry back to GenBlock when read by position. Adding appends when the index is left at -1 and
''' otherwise inserts at that position. Removing by an out-of-range position shows a message box
''' instead of removing anything. FocusBlock passes the call on to the block at the given position.
''' </summary>
Public Class CBlockCollection
    Inherits CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As GenBlock
        Get
            Return CType(List.Item(index), GenBlock)
        End Get
    End Property

    Public Sub Add(ByRef Block As GenBlock, Optional ByVal index As Integer = -1)
        If index = -1 Then
            List.Add(Block)
        Else
            List.Insert(index, Block)
        End If
    End Sub

    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show("Index not valid!")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Remove(ByVal Block As GenBlock)
        List.Remove(Block)
    End Sub

    Public Sub FocusBlock(ByVal index As Integer)
        Item(index).FocusBlock()
    End Sub
End Class
