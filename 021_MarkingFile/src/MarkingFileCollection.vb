''' <summary>
''' Typed list of MarkingFile controls built on CollectionBase. The indexer casts stored items back
''' to MarkingFile and Add appends. Remove takes a position and, when it falls outside 0 to Count -
''' 1, shows a message box instead of removing anything.
''' </summary>
Public Class MarkingFileCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As MarkingFile

        Get
            Return CType(List(index), MarkingFile)
        End Get

    End Property

    Public Sub Add(ByVal File As MarkingFile)

        List.Add(File)

    End Sub

    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            System.Windows.Forms.MessageBox.Show("Index not valid!")
        Else
            List.RemoveAt(index)
        End If

    End Sub

End Class
