''' <summary>
''' Converts between a string of fields, each terminated by the form-feed character Chr(&amp;HC),
''' and a 1-based Collection of those fields. Splitting stops one short of the upper bound, so the
''' text after the last separator is dropped: "a&lt;FF&gt;b&lt;FF&gt;" gives a and b. An empty
''' string gives an empty collection. Unless bVisualization is set, quotes are doubled on the way in
''' and halved again on the way out, so the two methods round-trip.
''' </summary>
Public Class MethodsProvider

    Public Shared Function GetDataCollectionFromString(ByVal strData As String, Optional ByVal bVisualization As Boolean = False) As Collection

        GetDataCollectionFromString = New Collection

        ''convert text in field list
        If strData = "" Then
            Exit Function
        Else
            ''collect all fields of the database record
            Dim strRecord() As String = strData.Split(Chr(&HC))

            For i As Integer = 0 To strRecord.GetUpperBound(0) - 1
                If bVisualization = False Then
                    strRecord(i) = strRecord(i).Replace("""", """""")
                End If
                GetDataCollectionFromString.Add(strRecord(i))
            Next
        End If
    End Function

    Public Shared Sub GetStringFromDataCollection(ByVal DataCollection As Collection, ByRef strData As String)
        Dim i As Integer
        Dim sTemp As String

        strData = ""
        For i = 1 To DataCollection.Count
            sTemp = CType(DataCollection.Item(i), String)
            sTemp = sTemp.Replace("""""", """")
            strData = strData & sTemp & Chr(&HC)
        Next
    End Sub



End Class
