''' <summary>
''' Holds DataTables in a CollectionBase list, where the indexer casts each stored item back to
''' DataTable and Add appends at the end.
''' </summary>
Public Class BlocksDataTablesCollection
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As DataTable
        Get
            Return CType(List(index), DataTable)
        End Get
        Set(ByVal value As DataTable)
            List(index) = value
        End Set
    End Property

    Public Sub Add(ByVal Table As DataTable)
        List.Add(Table)
    End Sub
End Class
