' One structure holds batch-marking control-screen settings: title, logo path, last file used,
' serial link parameters, log frequency, duplicate handling and the database lookup fields.
#Region "BATCH MARKING Control Screen"
#Region "Marking Data Input Control Screen Structure"
Public Structure MarkingDataInputStruct
    Dim strTitle As String
    Dim strLogoPath As String
    Dim strLastMarkingFileUsed As String
    Dim bConfirmationFieldManualMarking As Boolean
    ''' <summary>
    ''' Uses the same types as RS232ConnectionStruct: the baud rate as text and the parity, data and
    ''' stop bits as Integer.
    ''' </summary>
    Dim strCOMPort As String
    Dim strBauds As String
    Dim iParity As Integer
    Dim iDataBits As Integer
    Dim iStopBits As Integer
    Dim iLogFrequency As CommonStructure.ControlScreenLogFrequency
    Dim iDuplicate As CommonStructure.ControlScreenDuplicate
    Dim bDatabaseActivated As String
    Dim strDatabasePath As String
    Dim strDatabaseTable As String
    Dim strDatabaseSeekField As String
    Dim strDatabaseMarkingDataField As String
End Structure
#End Region
#End Region
