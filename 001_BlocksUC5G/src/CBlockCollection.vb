' Keeps a typed list of GenBlock controls in step with a host control's Controls. Add places a
' block in the list and parents it on the host. Remove unparents the block, disposes it and drops
' it from the list.
Imports UCTranslation
Imports System.Windows.Forms

Public Class CBlockCollection
    Inherits CollectionBase


    Dim HostUserControl As System.Windows.Forms.Control

    Public Sub New(ByVal host As System.Windows.Forms.UserControl)
        HostUserControl = host
    End Sub

    Public Sub New(ByVal host As System.Windows.Forms.Panel)
        HostUserControl = host
    End Sub
    Default Public ReadOnly Property Item(ByVal index As Integer) As GenBlock
        Get
            Try
                ' An index that fails falls back to the first block; on an empty list that
                ' fallback throws as well.
                Return CType(List.Item(index), GenBlock)
            Catch e As Exception

                Return CType(List.Item(0), GenBlock)
            End Try
        End Get

    End Property

    Public Sub Add(ByRef Block As GenBlock, Optional index As Integer = -1)
        If index = -1 Then
            List.Add(Block)
        Else
            List.Insert(index, Block)
        End If
        HostUserControl.Controls.Add(Block)
    End Sub
    Public Sub Remove(index As Integer)
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show("Index not valid!")
            Exit Sub
        End If
        ' Item(index) is read twice here, so the block leaves the list last.
        HostUserControl.Controls.Remove(Me.Item(index))
        Me.Item(index).Dispose()
        List.RemoveAt(index)
    End Sub

    Public Sub FocusBlock(index As Integer)
        Me.Item(index).FocusBlock()
    End Sub
End Class
