''' <summary>
''' Holds DataRow objects: Add stores any row, and the indexer casts the stored entry back to
''' DataRow.
''' </summary>
Public Class FilesInformationsDataRowsCollection
    Inherits System.Collections.CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As DataRow
        Get
            Return CType(List(index), DataRow)
        End Get
    End Property

    Public Sub Add(ByVal File As DataRow)
        List.Add(File)
    End Sub
End Class
