' Loads the program's settings from the Windows registry into m_ApplicationParameters, one private
' method per settings group. Each method first replaces its group with a new structure, so nothing
' from an earlier load survives, then fills every field with RegistryKey.GetValue and a Visual
' Basic conversion. When a value name is absent, GetValue returns the fallback given beside it,
' either an inline literal or a DV_ member of the matching defaults object from RegEdit. The
' registry keys are shared members of the imported RegEdit module and must already be open when
' these methods run. ReadConnections also needs SpecName to be set before it is called.
Imports CommonStructure.RegEdit

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Read Configuration functions"

    ''' <summary>
    ''' Fills LogFileConfig from keyLogFile. Only the folder falls back to a RegEdit default; the
    ''' other seven values fall back to inline literals.
    ''' </summary>
    Private Sub ReadLogFileConfiguration()

        ' Init the structure
        m_ApplicationParameters.LogFileConfig = New CommonStructure.LogFileConfiguration

        ' Get the configuration in the registry - default values if key inexistent :
        ' (These are default values)
        Dim Defaults As New CommonStructure.RegEdit.LogFileValues

        With Defaults

            ' With an empty keyLogFile the result is Activated False, Type 0, the DV_FOLDER
            ' folder, Frequency 0, name "Histo", header on, separator ";" and FieldLength 0.
            m_ApplicationParameters.LogFileConfig.bActivated = CBool(keyLogFile.GetValue("Activated", False))
            m_ApplicationParameters.LogFileConfig.iLogFileType = CInt(keyLogFile.GetValue("Type", 0))
            m_ApplicationParameters.LogFileConfig.strLogFileFolder = CStr(keyLogFile.GetValue("Folder", .DV_FOLDER))
            m_ApplicationParameters.LogFileConfig.iLogFileFrequency = CInt(keyLogFile.GetValue("Frequency", 0))
            m_ApplicationParameters.LogFileConfig.strLogFileName = CStr(keyLogFile.GetValue("Name", "Histo"))
            m_ApplicationParameters.LogFileConfig.bLogFileHeader = CBool(keyLogFile.GetValue("Header", True))
            ' CChar keeps only the first character when the stored value is a longer string, so a
            ' stored ";," becomes ";".
            m_ApplicationParameters.LogFileConfig.cLogFileFieldSeparator = CChar(keyLogFile.GetValue("FieldSeparator", ";"c))
            m_ApplicationParameters.LogFileConfig.iLogFileFieldLength = CInt(keyLogFile.GetValue("FieldLength", 0))

        End With

    End Sub

    ''' <summary>
    ''' Builds the RS232Connections and EthernetConnections arrays, one entry per registry subkey,
    ''' and names each entry after its subkey. For the Obtanix spec, the serial port comes instead
    ''' from the single string returned by ReadObtanixRS232. Ethernet is read the same way for every
    ''' spec.
    ''' </summary>
    Private Sub ReadConnections()

        Dim connKey As Microsoft.Win32.RegistryKey
        Dim defaults As New CommonStructure.RegEdit.ConnectionsValues

        '##################################################################################################
        '                                   Read RS232 connections
        '                                   ----------------------
        If m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" Then
            ' Every spec except the Obtanix one reads its serial ports from the RS232 registry
            ' subkeys, one connection per subkey.
            Dim RS232SubkeysNames As String() = RegEdit.keyRS232.GetSubKeyNames
            ' With no subkeys, the loop is skipped and RS232Connections keeps whatever it held
            ' before this call.
            If RS232SubkeysNames.Length > 0 Then
                For i As Integer = 0 To RS232SubkeysNames.GetUpperBound(0)
                    connKey = keyRS232.OpenSubKey(RS232SubkeysNames(i))
                    ' The array grows by one slot per subkey, so its final length equals the
                    ' subkey count. For example, subkeys "A", "B" and "C" give indices 0 to 2. A
                    ' list shorter than on an earlier call truncates the array to the new count.
                    ReDim Preserve m_ApplicationParameters.RS232Connections(i)
                    m_ApplicationParameters.RS232Connections(i) = New CommonStructure.RS232ConnectionStruct
                    m_ApplicationParameters.RS232Connections(i).Name = RS232SubkeysNames(i)
                    With defaults
                        m_ApplicationParameters.RS232Connections(i).COMPort = CStr(connKey.GetValue("COMPort", ""))
                        m_ApplicationParameters.RS232Connections(i).Bauds = CStr(connKey.GetValue("Bauds", ""))
                        m_ApplicationParameters.RS232Connections(i).Parity = CInt(connKey.GetValue("Parity", 0))
                        m_ApplicationParameters.RS232Connections(i).DataBits = CInt(connKey.GetValue("DataBits", 8))
                        m_ApplicationParameters.RS232Connections(i).StopBits = CInt(connKey.GetValue("StopBits", 1))
                        m_ApplicationParameters.RS232Connections(i).Active = CBool(connKey.GetValue("Active", False))
                    End With
                    ' Each subkey handle is closed before the next is opened, so only one handle
                    ' is open at a time.
                    connKey.Close()
                Next
            End If
        Else
            ' In this branch the RS232 registry subkeys are never read; the connection list comes
            ' only from this comma-separated string.
            Dim ObtanixConfig As String = ReadObtanixRS232()
            Dim aObtanixSplit() As String = ObtanixConfig.Split(","c)
            ' The Obtanix string is taken only when it splits into exactly seven
            ' comma-separated fields, in the order Name, COMPort, Bauds, Parity, DataBits,
            ' StopBits, Active, e.g. "Port1,COM1,9600,0,8,1,True". With any other count,
            ' RS232Connections is left as it was, which may be Nothing.
            If aObtanixSplit.Length = 7 Then
                ' ReDim without Preserve discards any earlier entries and leaves exactly one
                ' element at index 0.
                ReDim m_ApplicationParameters.RS232Connections(0)
                m_ApplicationParameters.RS232Connections(0).Name = aObtanixSplit(0)
                m_ApplicationParameters.RS232Connections(0).COMPort = aObtanixSplit(1)
                m_ApplicationParameters.RS232Connections(0).Bauds = aObtanixSplit(2)
                ' CInt throws InvalidCastException on non-numeric text in fields 3 to 5. CBool
                ' accepts "True", "False" or numeric text in field 6.
                m_ApplicationParameters.RS232Connections(0).Parity = CInt(aObtanixSplit(3))
                m_ApplicationParameters.RS232Connections(0).DataBits = CInt(aObtanixSplit(4))
                m_ApplicationParameters.RS232Connections(0).StopBits = CInt(aObtanixSplit(5))
                m_ApplicationParameters.RS232Connections(0).Active = CBool(aObtanixSplit(6))
            End If
        End If

        ' --------------------------------------------------------------------------------------------------
        '##################################################################################################

        '##################################################################################################
        '                                   Read Ethernet connections
        '                                   ------------------------
        Dim EthernetSubkeysNames As String() = RegEdit.keyEthernet.GetSubKeyNames
        ' Mirrors the RS232 loop. With no Ethernet subkeys the array keeps its previous contents,
        ' and IP and Port stay text with an empty string as their fallback.
        If EthernetSubkeysNames.Length > 0 Then
            For i As Integer = 0 To EthernetSubkeysNames.GetUpperBound(0)
                connKey = keyEthernet.OpenSubKey(EthernetSubkeysNames(i))
                ' Same growth as the RS232 array: after the last pass the length is the number of
                ' Ethernet subkeys.
                ReDim Preserve m_ApplicationParameters.EthernetConnections(i)
                m_ApplicationParameters.EthernetConnections(i) = New CommonStructure.EthernetConnectionStruct
                m_ApplicationParameters.EthernetConnections(i).Name = EthernetSubkeysNames(i)
                With defaults
                    m_ApplicationParameters.EthernetConnections(i).IP = CStr(connKey.GetValue("IP", ""))
                    m_ApplicationParameters.EthernetConnections(i).Port = CStr(connKey.GetValue("Port", ""))
                    m_ApplicationParameters.EthernetConnections(i).Active = CBool(connKey.GetValue("Active", False))
                End With
                connKey.Close()
            Next
        End If
        ' --------------------------------------------------------------------------------------------------
        '##################################################################################################

    End Sub

    ''' <summary>
    ''' Fills MarkingDataInput from keyMarkingDataInput. All fallbacks come from ControlScreenValues
    ''' except ConfirmationFieldManualMarking, which falls back to False. DatabaseActivated is read
    ''' as text and converted implicitly into its Boolean field, so the stored value must be text
    ''' such as "True" or "False", or a number.
    ''' </summary>
    Private Sub ReadMarkingDataInputConfiguration()

        Dim defaults As New CommonStructure.RegEdit.ControlScreenValues

        ' Init the structure
        m_ApplicationParameters.MarkingDataInput = New CommonStructure.MarkingDataInputStruct

        With defaults
            m_ApplicationParameters.MarkingDataInput.strTitle = CStr(keyMarkingDataInput.GetValue("Title", .DV_TITLE))
            m_ApplicationParameters.MarkingDataInput.strLogoPath = CStr(keyMarkingDataInput.GetValue("LogoPath", .DV_LOGOPATH))
            ' The last marking file is read back here; the key holds whatever was stored under
            ' LastMarkingFileUsed.
            m_ApplicationParameters.MarkingDataInput.strLastMarkingFileUsed = CStr(keyMarkingDataInput.GetValue("LastMarkingFileUsed", .DV_LASTMARKINGFILEUSED))
            ' Confirmation field
            m_ApplicationParameters.MarkingDataInput.bConfirmationFieldManualMarking = CBool(keyMarkingDataInput.GetValue("ConfirmationFieldManualMarking", False))
            ' Serial
            m_ApplicationParameters.MarkingDataInput.strCOMPort = CStr(keyMarkingDataInput.GetValue("COMPort", .DV_COMPORT))
            ' The serial settings are kept as text for the COM port and baud rate and as integers
            ' for parity, data bits and stop bits, matching the RS232 connection entries.
            m_ApplicationParameters.MarkingDataInput.strBauds = CStr(keyMarkingDataInput.GetValue("Bauds", .DV_BAUDS))
            m_ApplicationParameters.MarkingDataInput.iParity = CInt(keyMarkingDataInput.GetValue("Parity", .DV_PARITY))
            m_ApplicationParameters.MarkingDataInput.iDataBits = CInt(keyMarkingDataInput.GetValue("DataBits", .DV_DATABITS))
            m_ApplicationParameters.MarkingDataInput.iStopBits = CInt(keyMarkingDataInput.GetValue("StopBits", .DV_STOPBITS))
            ' Log
            m_ApplicationParameters.MarkingDataInput.iLogFrequency = CInt(keyMarkingDataInput.GetValue("LogFrequency", .DV_LOGFREQUENCY))
            ' Duplicate
            m_ApplicationParameters.MarkingDataInput.iDuplicate = CInt(keyMarkingDataInput.GetValue("Duplicate", .DV_DUPLICATE))
            ' Database
            m_ApplicationParameters.MarkingDataInput.bDatabaseActivated = CStr(keyMarkingDataInput.GetValue("DatabaseActivated", .DV_DATABASEACTIVATED))
            ' The four database values are plain strings with RegEdit fallbacks. No check is made
            ' here that the path or table exists.
            m_ApplicationParameters.MarkingDataInput.strDatabasePath = CStr(keyMarkingDataInput.GetValue("DatabasePath", .DV_DATABASEPATH))
            m_ApplicationParameters.MarkingDataInput.strDatabaseTable = CStr(keyMarkingDataInput.GetValue("DatabaseTable", .DV_DATABASETABLE))
            m_ApplicationParameters.MarkingDataInput.strDatabaseSeekField = CStr(keyMarkingDataInput.GetValue("DatabaseSeekField", .DV_DATABASESEEKFIELD))
            m_ApplicationParameters.MarkingDataInput.strDatabaseMarkingDataField = CStr(keyMarkingDataInput.GetValue("DatabaseMarkingDataField", .DV_DATABASEMARKINGDATAFIELD))
        End With

    End Sub

    ''' <summary>
    ''' Reads three title and content pairs for each of four UID variants (05, 06, 12 and DD), each
    ''' from its own registry key. Every missing value becomes an empty string.
    ''' </summary>
    Private Sub ReadUIDCustom()

        Dim UIDCustomDefaultValues As New CommonStructure.RegEdit.UIDCustomValues

        'Initialize the structures
        m_ApplicationParameters.UID05Custom = New CommonStructure.UID05CustomStruct
        ' Each variant gets a fresh structure before its six strings are assigned, so an absent
        ' key leaves no text from an earlier read.
        m_ApplicationParameters.UID06Custom = New CommonStructure.UID06CustomStruct
        m_ApplicationParameters.UID12Custom = New CommonStructure.UID12CustomStruct
        m_ApplicationParameters.UIDDDCustom = New CommonStructure.UIDDDCustomStruct

        ' The six value names Title1 to Title3 and Content1 to Content3 are identical across the
        ' four keys; only the key differs.
        With UIDCustomDefaultValues
            ' 05
            m_ApplicationParameters.UID05Custom.Custom1.Title = CStr(keyUIDCustom05.GetValue("Title1", ""))
            m_ApplicationParameters.UID05Custom.Custom1.Content = CStr(keyUIDCustom05.GetValue("Content1", ""))
            m_ApplicationParameters.UID05Custom.Custom2.Title = CStr(keyUIDCustom05.GetValue("Title2", ""))
            m_ApplicationParameters.UID05Custom.Custom2.Content = CStr(keyUIDCustom05.GetValue("Content2", ""))
            m_ApplicationParameters.UID05Custom.Custom3.Title = CStr(keyUIDCustom05.GetValue("Title3", ""))
            m_ApplicationParameters.UID05Custom.Custom3.Content = CStr(keyUIDCustom05.GetValue("Content3", ""))
            ' 06
            m_ApplicationParameters.UID06Custom.Custom1.Title = CStr(keyUIDCustom06.GetValue("Title1", ""))
            m_ApplicationParameters.UID06Custom.Custom1.Content = CStr(keyUIDCustom06.GetValue("Content1", ""))
            m_ApplicationParameters.UID06Custom.Custom2.Title = CStr(keyUIDCustom06.GetValue("Title2", ""))
            m_ApplicationParameters.UID06Custom.Custom2.Content = CStr(keyUIDCustom06.GetValue("Content2", ""))
            m_ApplicationParameters.UID06Custom.Custom3.Title = CStr(keyUIDCustom06.GetValue("Title3", ""))
            m_ApplicationParameters.UID06Custom.Custom3.Content = CStr(keyUIDCustom06.GetValue("Content3", ""))
            ' 12
            m_ApplicationParameters.UID12Custom.Custom1.Title = CStr(keyUIDCustom12.GetValue("Title1", ""))
            m_ApplicationParameters.UID12Custom.Custom1.Content = CStr(keyUIDCustom12.GetValue("Content1", ""))
            m_ApplicationParameters.UID12Custom.Custom2.Title = CStr(keyUIDCustom12.GetValue("Title2", ""))
            m_ApplicationParameters.UID12Custom.Custom2.Content = CStr(keyUIDCustom12.GetValue("Content2", ""))
            m_ApplicationParameters.UID12Custom.Custom3.Title = CStr(keyUIDCustom12.GetValue("Title3", ""))
            m_ApplicationParameters.UID12Custom.Custom3.Content = CStr(keyUIDCustom12.GetValue("Content3", ""))
            ' DD
            m_ApplicationParameters.UIDDDCustom.Custom1.Title = CStr(keyUIDCustomDD.GetValue("Title1", ""))
            m_ApplicationParameters.UIDDDCustom.Custom1.Content = CStr(keyUIDCustomDD.GetValue("Content1", ""))
            m_ApplicationParameters.UIDDDCustom.Custom2.Title = CStr(keyUIDCustomDD.GetValue("Title2", ""))
            m_ApplicationParameters.UIDDDCustom.Custom2.Content = CStr(keyUIDCustomDD.GetValue("Content2", ""))
            m_ApplicationParameters.UIDDDCustom.Custom3.Title = CStr(keyUIDCustomDD.GetValue("Title3", ""))
            m_ApplicationParameters.UIDDDCustom.Custom3.Content = CStr(keyUIDCustomDD.GetValue("Content3", ""))
        End With

    End Sub

    ''' <summary>
    ''' Fills the Brarovia settings. It also creates the default marking files folder on disk if it
    ''' does not exist.
    ''' </summary>
    Private Sub ReadBrarovia()

        Dim defaults As New CommonStructure.RegEdit.BraroviaValues

        ' Init the structure
        m_ApplicationParameters.Brarovia = New CommonStructure.BraroviaStruct

        With defaults

            ' Search for Marking Files folder (to create it if not present)
            If Not System.IO.Directory.Exists(.DV_MARKINGFILESFOLDER) Then
                ' The default folder is created before the registry is read, so it exists even
                ' when the registry points MarkingFilesFolder somewhere else.
                System.IO.Directory.CreateDirectory(.DV_MARKINGFILESFOLDER)
            End If

            m_ApplicationParameters.Brarovia.MarkingFilesFolder = CStr(keyBrarovia.GetValue("MarkingFilesFolder", .DV_MARKINGFILESFOLDER))
            ' The label folder list is taken from the value names of the key, not from their data.
            ' A key with no values gives an empty array.
            m_ApplicationParameters.Brarovia.EtiquFileFolders = RegEdit.keyBraroviaEtiquFileFolders.GetValueNames()
        End With

    End Sub

    ''' <summary>
    ''' Reads two Belbefen paths, each an empty string when absent; neither path is checked here.
    ''' </summary>
    Private Sub ReadBelbefen()

        Dim defaults As New CommonStructure.RegEdit.BelbefenValues

        ' Init
        m_ApplicationParameters.Belbefen = New CommonStructure.BelbefenStruct

        With defaults
            m_ApplicationParameters.Belbefen.MarkingFilesFolder = CStr(keyBelbefen.GetValue("MarkingFilesFolder", ""))
            m_ApplicationParameters.Belbefen.ExcelFilePath = CStr(keyBelbefen.GetValue("ExcelFilePath", ""))
        End With

    End Sub

    ''' <summary>
    ''' Reads the RalnoTia Brazil data file path, which is empty when absent, and an executable
    ''' path. The executable path falls back to a fixed literal under C:\ when not stored.
    ''' </summary>
    Private Sub ReadRalnoTiaBrazil()

        Dim defaults As New CommonStructure.RegEdit.RalnoTiaBrazilValues

        ' Init
        m_ApplicationParameters.RalnoTiaBrazil = New CommonStructure.RalnoTiaBrazilStruct

        With defaults
            m_ApplicationParameters.RalnoTiaBrazil.DataFilePath = CStr(keyRalnoTiaBrazil.GetValue("DataFilePath", ""))
            ' The value name is "GravoStylePath" while the field is GravoSTylePath. The registry
            ' name is the one that must match stored data.
            m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath = CStr(keyRalnoTiaBrazil.GetValue("GravoStylePath", "C:\GravoStyle7000\Exe\LaserStyle7.exe"))
        End With

    End Sub

    ''' <summary>
    ''' Unlike the other groups, both Obtanix settings come from the ReadObtanix helper functions
    ''' rather than from a GetValue call here.
    ''' </summary>
    Private Sub ReadObtanixYT612906()

        Dim defaults As New CommonStructure.RegEdit.ObtanixYT612906Values

        ' Init
        m_ApplicationParameters.ObtanixYT612906 = New CommonStructure.ObtanixYT612906Struct

        With defaults
            m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath = ReadObtanixExchangeFolderPath()
            m_ApplicationParameters.ObtanixYT612906.ScanPassword = ReadObtanixScanPassword()
        End With

    End Sub

    ''' <summary>
    ''' Reads the single AGCO work folder path, empty when absent.
    ''' </summary>
    Private Sub ReadAGCOYT605661()

        Dim defaults As New CommonStructure.RegEdit.AGCOYT605661Values

        ' Init
        m_ApplicationParameters.AGCOYT605661 = New CommonStructure.AGCOYT605661Struct

        With defaults
            m_ApplicationParameters.AGCOYT605661.WorkFolderPath = CStr(keyAGCOYT605661.GetValue("WorkFolderPath", ""))
        End With

    End Sub

    ''' <summary>
    ''' Fills the JALDANIA settings. The first fields are run-time state set to fixed starting
    ''' values; the rest are persisted job data and marking parameters read from keyJALDANIA48805.
    ''' </summary>
    Private Sub ReadJALDANIA48805()

        Dim defaults As New CommonStructure.RegEdit.JALDANIA48805Values

        ' Init
        m_ApplicationParameters.JALDANIA48805 = New CommonStructure.JALDANIA48805Struct
        ' The RENRENIA path is fixed next to the executable and never read from the registry.
        ' StartupPath has no trailing backslash, so "C:\App" becomes
        ' "C:\App\JaldaNia48805.renrenia".
        m_ApplicationParameters.JALDANIA48805.strRENRENIALocalPath = System.Windows.Forms.Application.StartupPath & "\JaldaNia48805.renrenia"
        ' The in-progress flag and tag type are reset on every load and never read from the
        ' registry, so a restart always begins with no job in progress.
        m_ApplicationParameters.JALDANIA48805.bInProgress = False
        m_ApplicationParameters.JALDANIA48805.strTagType = ""

        With defaults
            m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath = CStr(keyJALDANIA48805.GetValue("ExchangeFolderPath", ""))
            m_ApplicationParameters.JALDANIA48805.strCurrentJobName = CStr(keyJALDANIA48805.GetValue("CurrentJobName", ""))
            ' CurrentPosition falls back to -1 rather than 0 when the value is absent.
            m_ApplicationParameters.JALDANIA48805.iCurrentPosition = CInt(keyJALDANIA48805.GetValue("CurrentPosition", -1))

            ' Each text element has a size read as Single and a compression read as Integer. CSng
            ' parses stored text with the current culture, so "3.5" and "3,5" are read differently
            ' depending on regional settings.
            m_ApplicationParameters.JALDANIA48805.sngNOLUBESize = CSng(keyJALDANIA48805.GetValue("NOLUBESize", 3.0F))
            m_ApplicationParameters.JALDANIA48805.iNOLUBECompression = CInt(keyJALDANIA48805.GetValue("NOLUBECompression", 100))
            m_ApplicationParameters.JALDANIA48805.sngPNSize = CSng(keyJALDANIA48805.GetValue("PNSize", 2.0F))
            m_ApplicationParameters.JALDANIA48805.iPNCompression = CInt(keyJALDANIA48805.GetValue("PNCompression", 100))
            m_ApplicationParameters.JALDANIA48805.sngTYPECODESize = CSng(keyJALDANIA48805.GetValue("TYPECODESize", 2.0F))
            m_ApplicationParameters.JALDANIA48805.iTYPECODECompression = CInt(keyJALDANIA48805.GetValue("TYPECODECompression", 100))
            m_ApplicationParameters.JALDANIA48805.sngSNSize = CSng(keyJALDANIA48805.GetValue("SNSize", 2.0F))
            m_ApplicationParameters.JALDANIA48805.iSNCompression = CInt(keyJALDANIA48805.GetValue("SNCompression", 100))
            m_ApplicationParameters.JALDANIA48805.sngMANUFACTUREDINSize = CSng(keyJALDANIA48805.GetValue("MANUFACTUREDINSize", 1.5F))
            m_ApplicationParameters.JALDANIA48805.iMANUFACTUREDINCompression = CInt(keyJALDANIA48805.GetValue("MANUFACTUREDINCompression", 100))
            m_ApplicationParameters.JALDANIA48805.sngTELEPHONESize = CSng(keyJALDANIA48805.GetValue("TELEPHONESize", 1.5F))
            m_ApplicationParameters.JALDANIA48805.iTELEPHONECompression = CInt(keyJALDANIA48805.GetValue("TELEPHONECompression", 100))
            ' The 2D code fields are stored under names beginning with "CODE2D" although the
            ' fields begin with "2DCODE" or "2DCode". New keys must follow the registry names used
            ' here.
            m_ApplicationParameters.JALDANIA48805.sng2DCODESize = CSng(keyJALDANIA48805.GetValue("CODE2DSize", 16.0F))
            m_ApplicationParameters.JALDANIA48805.i2DCODEFormat = CInt(keyJALDANIA48805.GetValue("CODE2DFormat", 7))

            ' The shared text parameters apply to all text elements: spacing and quality default
            ' to 100, both speeds default to 20, and stroke defaults to 25.
            m_ApplicationParameters.JALDANIA48805.iTextsSpacing = CInt(keyJALDANIA48805.GetValue("TextsSpacing", 100))
            m_ApplicationParameters.JALDANIA48805.iTextsMarkingSpeed = CInt(keyJALDANIA48805.GetValue("TextsMarkingSpeed", 20))
            m_ApplicationParameters.JALDANIA48805.iTextsMovementSpeed = CInt(keyJALDANIA48805.GetValue("TextsMovementSpeed", 20))
            m_ApplicationParameters.JALDANIA48805.iTextsQuality = CInt(keyJALDANIA48805.GetValue("TextsQuality", 100))
            m_ApplicationParameters.JALDANIA48805.iTextsStroke = CInt(keyJALDANIA48805.GetValue("TextsStroke", 25))

            ' The 2D code has its own speed, quality and stroke with the same fallbacks as the
            ' texts, so the two can be tuned separately.
            m_ApplicationParameters.JALDANIA48805.i2DCodeMarkingSpeed = CInt(keyJALDANIA48805.GetValue("CODE2DMarkingSpeed", 20))
            m_ApplicationParameters.JALDANIA48805.i2DCodeMovementSpeed = CInt(keyJALDANIA48805.GetValue("CODE2DMovementSpeed", 20))
            m_ApplicationParameters.JALDANIA48805.i2DCodeQuality = CInt(keyJALDANIA48805.GetValue("CODE2DQuality", 100))
            m_ApplicationParameters.JALDANIA48805.i2DCodeStroke = CInt(keyJALDANIA48805.GetValue("CODE2DStroke", 25))
        End With

    End Sub

    ''' <summary>
    ''' Fills the SNECMA settings. Three values are read from the registry; the launch flag and five
    ''' cycle fields are reset to fixed values on every load.
    ''' </summary>
    Private Sub ReadSNECMAYT686110()

        ' Init
        m_ApplicationParameters.SNECMAYT686110 = New CommonStructure.SNECMAYT686110Struct
        ' bLancementT500W is set to True on every load without consulting the registry.
        m_ApplicationParameters.SNECMAYT686110.bLancementT500W = True
        m_ApplicationParameters.SNECMAYT686110.strDossierFichierPesee = CStr(keySNECMAYT686110.GetValue("DossierFichierPesee", ""))
        m_ApplicationParameters.SNECMAYT686110.strFichierPeseeCourant = CStr(keySNECMAYT686110.GetValue("FichierPeseesCourant", ""))
        ' IndexValeurCourante falls back to 0 when absent, unlike the JALDANIA position, which
        ' falls back to -1.
        m_ApplicationParameters.SNECMAYT686110.iIndexValeurCourante = CInt(keySNECMAYT686110.GetValue("IndexValeurCourante", 0))

        ' strFicheMarquage starts as an empty string while strNumeroSerie and strPoidsMoment start
        ' as Nothing, so code reading them must handle both an empty string and Nothing.
        m_ApplicationParameters.SNECMAYT686110.strFicheMarquage = ""
        m_ApplicationParameters.SNECMAYT686110.strNumeroSerie = Nothing
        m_ApplicationParameters.SNECMAYT686110.strPoidsMoment = Nothing
        m_ApplicationParameters.SNECMAYT686110.bCycleEnCours = False
        m_ApplicationParameters.SNECMAYT686110.bAttenteMarquage = False
    End Sub

#End Region

End Class
