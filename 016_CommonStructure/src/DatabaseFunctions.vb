' Lists the tables of an OLE DB data source and the column names of one table, reading both from
' the provider's schema tables. Each function opens the connection only if needed, but closes it
' in Finally, so the connection ends closed even if it was open on entry. On an exception, a
' message box shows the error and the function returns Nothing.
Imports System.Data.OleDb

Public Class DatabaseFunctions
    Public Shared Function GetAllTables(ByVal objConnectionMdb As OleDb.OleDbConnection, Optional ByRef iNumberOfTables As Integer = 0) As String()
        Dim i As Integer = 0
        Dim dt As DataTable
        Dim returnArray() As String

        Try
            If objConnectionMdb.State <> ConnectionState.Open Then
                objConnectionMdb.Open()
            End If
            ' The restrictions are catalog, schema, table name and table type. Column 2 of each
            ' row is the table name, and Trim removes '$' from both ends, which Excel sheet names
            ' carry.
            dt = objConnectionMdb.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            iNumberOfTables = dt.Rows.Count

            ' With no tables the count is 0, and ReDim to -1 yields an empty array.
            ReDim Preserve returnArray(iNumberOfTables - 1)
            For i = 0 To iNumberOfTables - 1
                returnArray(i) = dt.Rows(i).ItemArray(2).ToString.Trim("$"c)
            Next

            Return returnArray

        Catch ex As Exception
            MsgBox("Error in GetAllTables : " & ex.Message)
        Finally
            objConnectionMdb.Close()
        End Try

    End Function

    Public Shared Function GetFields(ByVal objConnectionMdb As OleDb.OleDbConnection, ByVal strTable As String) As String()
        Dim i As Integer = 0
        Dim dt As DataTable
        Dim returnArray() As String

        Try
            If objConnectionMdb.State = ConnectionState.Closed Then
                objConnectionMdb.Open()
            End If
            dt = objConnectionMdb.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, strTable, Nothing})

            ' Je réserve un array de string de taille équivalente au nombre de colonne (dt.Rows.Count)
            ReDim Preserve returnArray(dt.Rows.Count - 1)
            ' Je parcourt toutes les colonnes
            For i = 0 To dt.Rows.Count - 1
                ' ItemArray(6) is the 1-based ordinal position and ItemArray(3) the column name,
                ' so names are stored in column order; for example, ordinal 3 goes to index 2.
                returnArray(dt.Rows(i).ItemArray(6) - 1) = dt.Rows(i).ItemArray(3).ToString
            Next

            Return returnArray

        Catch ex As Exception
            MsgBox("Error in GetFields : " & ex.Message)
        Finally
            objConnectionMdb.Close()
        End Try
    End Function

End Class
