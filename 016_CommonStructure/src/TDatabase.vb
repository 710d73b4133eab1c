''' <summary>
''' Database profile keys. DatabaseProfile and DatabaseColumn hold the same text as in
''' TDatabaseKeysUsed, so both classes address the same stored entries.
''' </summary>
Public Class TDatabase
    ''' <summary>
    ''' Each constant's text is exactly its own member name. Because these are Const values, callers
    ''' compile the text into their own code, so changing one requires rebuilding callers in other
    ''' assemblies.
    ''' </summary>
    Public Const DatabaseProfile As String = "DatabaseProfile"
    Public Const DatabaseProvider As String = "DatabaseProvider"
    Public Const DatabaseSource As String = "DatabaseSource"
    Public Const DatabaseTable As String = "DatabaseTable"
    Public Const DatabaseMode As String = "DatabaseMode"
    Public Const DatabaseCurrentRow As String = "DatabaseCurrentRow"
    Public Const DatabaseRollBack As String = "DatabaseRollBack"
    ''' <summary>
    ''' If this value or DatabaseProfile changes here alone, it no longer matches the text in
    ''' TDatabaseKeysUsed, and the two classes stop addressing the same stored entry.
    ''' </summary>
    Public Const DatabaseColumn As String = "DatabaseColumn"
    Public Const DatabaseIncludeFirstRow As String = "DatabaseIncludeFirstRow"
    Public Const DatabaseUserID As String = "DatabaseUserID"
    Public Const DatabasePassword As String = "DatabasePassword"
    Public Const DatabaseNumberOfMarkings As String = "DatabaseNumberOfMarkings"
    Public Const DatabaseDoubleKeyForbidden As String = "DatabaseDoubleKeyForbidden"
    Public Const DatabaseStoredProcedureName As String = "DatabaseStoredProcedureName"
    Public Const DatabaseStoredUpdateProcedureName As String = "DatabaseStoredUpdateProcedureName"
    Public Const DatabaseSearchParameter As String = "DatabaseSearchParameter"

End Class 'TDatabase
