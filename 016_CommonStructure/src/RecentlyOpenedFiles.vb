' Holds a list of recently opened file paths in a single array field.
#Region "Page 1"
Public Structure RecentlyOpenedFiles
    Dim Files As String()
End Structure

#End Region
