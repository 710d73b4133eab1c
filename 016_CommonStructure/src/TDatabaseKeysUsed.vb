''' <summary>
''' Three database key names, for profile, column and key value, as string constants.
''' </summary>
Public Class TDatabaseKeysUsed
    Public Const DatabaseProfile As String = "DatabaseProfile"
    Public Const DatabaseColumn As String = "DatabaseColumn"
    Public Const DatabaseKeyValue As String = "DatabaseKeyValue"
End Class 'TDatabaseKeysUsed
