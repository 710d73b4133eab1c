' Loads the application's settings from registry keys exposed by RegEdit into the matching
' sections of m_ApplicationParameters, with one Read method per section. Most methods first assign
' Nothing to their section, then read each value by name with GetValue, so a missing value falls
' back to a hard-coded literal or a DV_ constant from a RegEdit defaults object. ReadConnections
' chooses, by SpecName, between RS232 subkeys and one comma-separated text for its serial links,
' and always reads Ethernet links from subkeys. ReadDongle reads licence flags through KeyVerif
' and exits the application when no recognised licence is found.
#Region " Option / Import "
Option Explicit On
Option Infer Off
Option Strict On

Imports QualaVik.Marking
Imports System.Text
Imports Gallelio.FileManager
Imports System.IO
Imports System.Drawing
Imports UCConfiguration
Imports Qualavik.Serialisation
Imports TFDongle
Imports CommonStructure
Imports Microsoft.Win32

#End Region

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

#Region " Variables "

    'KEY security 

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region Variables

#Region " READ MCI FILE CONFIGURATION "

    ''' <summary>
    ''' Fills LogFileConfig from RegEdit.keyLogFile: switch, type, folder, frequency, base name,
    ''' header flag, separator and field length.
    ''' </summary>
    Private Sub ReadLogFileConfiguration()
        ' Assigning Nothing resets every field to its default, so nothing from an earlier read
        ' survives into this one.
        m_ApplicationParameters.LogFileConfig = Nothing
        ' Created only to supply DV_FOLDER as the fallback when the Folder value is absent.
        Dim LogFileValues As New RegEdit.LogFileValues

        ' GetValue returns the second argument when the named value does not exist; CBool also
        ' accepts stored text such as "True" or "False".
        m_ApplicationParameters.LogFileConfig.bActivated = CBool(RegEdit.keyLogFile.GetValue("Activated", False))
        m_ApplicationParameters.LogFileConfig.iLogFileType = CInt(RegEdit.keyLogFile.GetValue("Type", 0))
        m_ApplicationParameters.LogFileConfig.strLogFileFolder = CStr(RegEdit.keyLogFile.GetValue("Folder", LogFileValues.DV_FOLDER))
        m_ApplicationParameters.LogFileConfig.iLogFileFrequency = CInt(RegEdit.keyLogFile.GetValue("Frequency", 0))
        m_ApplicationParameters.LogFileConfig.strLogFileName = CStr(RegEdit.keyLogFile.GetValue("Name", "Histo"))
        m_ApplicationParameters.LogFileConfig.bLogFileHeader = CBool(RegEdit.keyLogFile.GetValue("Header", True))
        ' CChar keeps only the first character of stored text, so a stored "|;" gives '|'.
        m_ApplicationParameters.LogFileConfig.cLogFileFieldSeparator = CChar(RegEdit.keyLogFile.GetValue("FieldSeparator", ";"c))
        m_ApplicationParameters.LogFileConfig.iLogFileFieldLength = CInt(RegEdit.keyLogFile.GetValue("FieldLength", 0))

        ' Drops the reference to the defaults object once the reads are done.
        LogFileValues = Nothing
    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region READ MCI FILE CONFIGURATION

#Region " READ CONNECTIONS CONFIGURATION "

    ''' <summary>
    ''' Rebuilds RS232Connections and EthernetConnections. Each link is stored as a registry subkey
    ''' whose name becomes the link's Name; the one spec tested below takes its serial link from a
    ''' single text instead.
    ''' </summary>
    Private Sub ReadConnections()
        Dim MyKey As RegistryKey
        Dim ListOfEntries() As String

        'On lit les connexions RS232
        If m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" Then
            ' One entry per subkey, in the order GetSubKeyNames returns them; array indices follow
            ' that order.
            ListOfEntries = RegEdit.keyRS232.GetSubKeyNames
            ' With no subkeys, RS232Connections is left exactly as it was before the call.
            If ListOfEntries.Length > 0 Then
                For I As Integer = 0 To ListOfEntries.GetUpperBound(0)
                    MyKey = RegEdit.keyRS232.OpenSubKey(ListOfEntries(I))
                    ' ReDim Preserve enlarges the array by one slot on each pass. With three
                    ' subkeys it ends with indices 0 to 2, so its final size always equals the
                    ' subkey count, even if an earlier read left it larger.
                    ReDim Preserve m_ApplicationParameters.RS232Connections(CInt(I))
                    ' Clears the slot so none of its fields carries values from a previous entry
                    ' before the With block fills it.
                    m_ApplicationParameters.RS232Connections(I) = Nothing
                    With m_ApplicationParameters.RS232Connections(I)
                        .Name = ListOfEntries(I)
                        ' A missing value gives an empty COM port and baud rate, parity 0, 8 data
                        ' bits, 1 stop bit and an inactive link.
                        .COMPort = CStr(MyKey.GetValue("COMPort", ""))
                        .Bauds = CStr(MyKey.GetValue("Bauds", ""))
                        .Parity = CInt(MyKey.GetValue("Parity", 0))
                        .DataBits = CInt(MyKey.GetValue("DataBits", 8))
                        .StopBits = CInt(MyKey.GetValue("StopBits", 1))
                        .Active = CBool(MyKey.GetValue("Active", False))
                    End With
                    ' Closes each subkey handle as soon as its values have been copied.
                    MyKey.Close()
                Next
            End If
        Else
            ' Only the spec named above takes its single RS232 link from ReadObtanixRS232 rather
            ' than from subkeys. The text holds seven comma-separated fields: name, COM port,
            ' bauds, parity, data bits, stop bits, active. For example
            ' "Scanner,COM2,9600,0,8,1,True".
            Dim ObtanixConfig() As String = ReadObtanixRS232.Split(","c)
            ' Any field count other than seven, such as "Scanner,COM2,9600,0,8,1" with six fields,
            ' leaves RS232Connections untouched.
            If ObtanixConfig.Length = 7 Then
                ' ReDim without Preserve replaces the array with a fresh one-slot array,
                ' discarding any earlier entries.
                ReDim m_ApplicationParameters.RS232Connections(0)
                m_ApplicationParameters.RS232Connections(0).Name = ObtanixConfig(0)
                m_ApplicationParameters.RS232Connections(0).COMPort = ObtanixConfig(1)
                m_ApplicationParameters.RS232Connections(0).Bauds = ObtanixConfig(2)
                ' CInt and CBool throw InvalidCastException on text they cannot convert, so a
                ' field such as "N" for parity stops the read here.
                m_ApplicationParameters.RS232Connections(0).Parity = CInt(ObtanixConfig(3))
                m_ApplicationParameters.RS232Connections(0).DataBits = CInt(ObtanixConfig(4))
                m_ApplicationParameters.RS232Connections(0).StopBits = CInt(ObtanixConfig(5))
                m_ApplicationParameters.RS232Connections(0).Active = CBool(ObtanixConfig(6))
            End If
        End If

        'On lit les connexions Ethernet
        ListOfEntries = RegEdit.keyEthernet.GetSubKeyNames
        ' The Ethernet links are read for every spec, after either RS232 branch.
        If ListOfEntries.Length > 0 Then
            For I As Integer = 0 To ListOfEntries.GetUpperBound(0)
                MyKey = RegEdit.keyEthernet.OpenSubKey(ListOfEntries(I))
                ' Grows the array one slot per subkey, the same way as the RS232 loop, so its
                ' final size matches the number of subkeys.
                ReDim Preserve m_ApplicationParameters.EthernetConnections(I)
                m_ApplicationParameters.EthernetConnections(I) = Nothing
                With m_ApplicationParameters.EthernetConnections(I)
                    .Name = ListOfEntries(I)
                    .IP = CStr(MyKey.GetValue("IP", ""))
                    .Port = CStr(MyKey.GetValue("Port", ""))
                    ' A missing Port value, or one made only of spaces, becomes "55555": "  "
                    ' trims to "" and is replaced.
                    If m_ApplicationParameters.EthernetConnections(I).Port.Trim = "" Then m_ApplicationParameters.EthernetConnections(I).Port = "55555"
                    .Active = CBool(MyKey.GetValue("Active", False))
                End With
                ' Releases the subkey handle before the next entry is opened.
                MyKey.Close()
            Next
        End If
    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region READ CONNECTIONS CONFIGURATION

#Region " READ MARKING DATA INPUT CONFIGURATION "

    ''' <summary>
    ''' Fills MarkingDataInput from RegEdit.keyMarkingDataInput. Most fallbacks come from the DV_
    ''' constants of a ControlScreenValues instance, reached through the With block.
    ''' </summary>
    Private Sub ReadMarkingDataInputConfiguration()

        Dim ControlScreenValues As New RegEdit.ControlScreenValues
        ' Resetting first means any field with no matching read below keeps its default value.
        m_ApplicationParameters.MarkingDataInput = Nothing
        With ControlScreenValues
            m_ApplicationParameters.MarkingDataInput.strTitle = CStr(RegEdit.keyMarkingDataInput.GetValue("Title", .DV_TITLE))
            m_ApplicationParameters.MarkingDataInput.strLogoPath = CStr(RegEdit.keyMarkingDataInput.GetValue("LogoPath", .DV_LOGOPATH))
            m_ApplicationParameters.MarkingDataInput.strLastMarkingFileUsed = CStr(RegEdit.keyMarkingDataInput.GetValue("LastMarkingFileUsed", .DV_LASTMARKINGFILEUSED))
            m_ApplicationParameters.MarkingDataInput.bConfirmationFieldManualMarking = CBool(RegEdit.keyMarkingDataInput.GetValue("ConfirmationFieldManualMarking", False))
            m_ApplicationParameters.MarkingDataInput.strCOMPort = CStr(RegEdit.keyMarkingDataInput.GetValue("COMPort", .DV_COMPORT))
            m_ApplicationParameters.MarkingDataInput.strBauds = CStr(RegEdit.keyMarkingDataInput.GetValue("Bauds", .DV_BAUDS))
            m_ApplicationParameters.MarkingDataInput.iParity = CInt(RegEdit.keyMarkingDataInput.GetValue("Parity", .DV_PARITY))
            m_ApplicationParameters.MarkingDataInput.iDataBits = CInt(RegEdit.keyMarkingDataInput.GetValue("DataBits", .DV_DATABITS))
            m_ApplicationParameters.MarkingDataInput.iStopBits = CInt(RegEdit.keyMarkingDataInput.GetValue("StopBits", .DV_STOPBITS))
            ' Casting an Integer to an enum does not check the range, so a stored number that
            ' matches no ControlScreenLogFrequency member is kept as an undefined enum value.
            m_ApplicationParameters.MarkingDataInput.iLogFrequency = CType(CInt(RegEdit.keyMarkingDataInput.GetValue("LogFrequency", .DV_LOGFREQUENCY)), ControlScreenLogFrequency)
            m_ApplicationParameters.MarkingDataInput.iDuplicate = CType(CInt(RegEdit.keyMarkingDataInput.GetValue("Duplicate", .DV_DUPLICATE)), ControlScreenDuplicate)
            ' Despite its prefix, this field receives text through CStr; the value is not
            ' converted to a Boolean here.
            m_ApplicationParameters.MarkingDataInput.bDatabaseActivated = CStr(RegEdit.keyMarkingDataInput.GetValue("DatabaseActivated", .DV_DATABASEACTIVATED))
            m_ApplicationParameters.MarkingDataInput.strDatabasePath = CStr(RegEdit.keyMarkingDataInput.GetValue("DatabasePath", .DV_DATABASEPATH))
            m_ApplicationParameters.MarkingDataInput.strDatabaseTable = CStr(RegEdit.keyMarkingDataInput.GetValue("DatabaseTable", .DV_DATABASETABLE))
            m_ApplicationParameters.MarkingDataInput.strDatabaseSeekField = CStr(RegEdit.keyMarkingDataInput.GetValue("DatabaseSeekField", .DV_DATABASESEEKFIELD))
            m_ApplicationParameters.MarkingDataInput.strDatabaseMarkingDataField = CStr(RegEdit.keyMarkingDataInput.GetValue("DatabaseMarkingDataField", .DV_DATABASEMARKINGDATAFIELD))
        End With
    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region READ MARKING DATA INPUT CONFIGURATION

#Region " UID Customers "

    ''' <summary>
    ''' Reads three title and content pairs for each of four UID lines, each line from its own
    ''' registry key; every value falls back to an empty string.
    ''' </summary>
    Private Sub ReadUIDCustom()


        ' All four groups are cleared before any read, so a line whose key lacks a value gets an
        ' empty field rather than an earlier one.
        m_ApplicationParameters.UID05Custom = Nothing
        m_ApplicationParameters.UID06Custom = Nothing
        m_ApplicationParameters.UID12Custom = Nothing
        m_ApplicationParameters.UIDDDCustom = Nothing

        'Line 05
        m_ApplicationParameters.UID05Custom.Custom1.Title = CStr(RegEdit.keyUIDCustom05.GetValue("Title1", ""))
        ' Every group uses the same six value names, Title1 to Title3 and Content1 to Content3;
        ' only the key changes between groups.
        m_ApplicationParameters.UID05Custom.Custom1.Content = CStr(RegEdit.keyUIDCustom05.GetValue("Content1", ""))
        m_ApplicationParameters.UID05Custom.Custom2.Title = CStr(RegEdit.keyUIDCustom05.GetValue("Title2", ""))
        m_ApplicationParameters.UID05Custom.Custom2.Content = CStr(RegEdit.keyUIDCustom05.GetValue("Content2", ""))
        m_ApplicationParameters.UID05Custom.Custom3.Title = CStr(RegEdit.keyUIDCustom05.GetValue("Title3", ""))
        m_ApplicationParameters.UID05Custom.Custom3.Content = CStr(RegEdit.keyUIDCustom05.GetValue("Content3", ""))

        'Line 06
        m_ApplicationParameters.UID06Custom.Custom1.Title = CStr(RegEdit.keyUIDCustom06.GetValue("Title1", ""))
        m_ApplicationParameters.UID06Custom.Custom1.Content = CStr(RegEdit.keyUIDCustom06.GetValue("Content1", ""))
        m_ApplicationParameters.UID06Custom.Custom2.Title = CStr(RegEdit.keyUIDCustom06.GetValue("Title2", ""))
        m_ApplicationParameters.UID06Custom.Custom2.Content = CStr(RegEdit.keyUIDCustom06.GetValue("Content2", ""))
        m_ApplicationParameters.UID06Custom.Custom3.Title = CStr(RegEdit.keyUIDCustom06.GetValue("Title3", ""))
        m_ApplicationParameters.UID06Custom.Custom3.Content = CStr(RegEdit.keyUIDCustom06.GetValue("Content3", ""))

        'Line 12 and 15
        m_ApplicationParameters.UID12Custom.Custom1.Title = CStr(RegEdit.keyUIDCustom12.GetValue("Title1", ""))
        m_ApplicationParameters.UID12Custom.Custom1.Content = CStr(RegEdit.keyUIDCustom12.GetValue("Content1", ""))
        m_ApplicationParameters.UID12Custom.Custom2.Title = CStr(RegEdit.keyUIDCustom12.GetValue("Title2", ""))
        m_ApplicationParameters.UID12Custom.Custom2.Content = CStr(RegEdit.keyUIDCustom12.GetValue("Content2", ""))
        m_ApplicationParameters.UID12Custom.Custom3.Title = CStr(RegEdit.keyUIDCustom12.GetValue("Title3", ""))
        m_ApplicationParameters.UID12Custom.Custom3.Content = CStr(RegEdit.keyUIDCustom12.GetValue("Content3", ""))

        'Line D/D2
        m_ApplicationParameters.UIDDDCustom.Custom1.Title = CStr(RegEdit.keyUIDCustomDD.GetValue("Title1", ""))
        m_ApplicationParameters.UIDDDCustom.Custom1.Content = CStr(RegEdit.keyUIDCustomDD.GetValue("Content1", ""))
        m_ApplicationParameters.UIDDDCustom.Custom2.Title = CStr(RegEdit.keyUIDCustomDD.GetValue("Title2", ""))
        m_ApplicationParameters.UIDDDCustom.Custom2.Content = CStr(RegEdit.keyUIDCustomDD.GetValue("Content2", ""))
        m_ApplicationParameters.UIDDDCustom.Custom3.Title = CStr(RegEdit.keyUIDCustomDD.GetValue("Title3", ""))
        m_ApplicationParameters.UIDDDCustom.Custom3.Content = CStr(RegEdit.keyUIDCustomDD.GetValue("Content3", ""))

    End Sub

#End Region

#Region " BRAROVIA "

    ''' <summary>
    ''' Reads the marking files folder and the list of label file folders into the Brarovia section.
    ''' </summary>
    Private Sub ReadBrarovia()
        Dim BRAROVIAValues As New RegEdit.BraroviaValues

        m_ApplicationParameters.Brarovia = Nothing
        With BRAROVIAValues
            ' Creates the default folder whenever it is missing, even when the registry then
            ' supplies a different folder.
            If Not Directory.Exists(.DV_MARKINGFILESFOLDER) Then Directory.CreateDirectory(.DV_MARKINGFILESFOLDER)
            m_ApplicationParameters.Brarovia.MarkingFilesFolder = CStr(RegEdit.keyBrarovia.GetValue("MarkingFilesFolder", .DV_MARKINGFILESFOLDER))

            ' Keeps the value names, not their data: every name defined under the key becomes one
            ' entry, and a key with no values gives an empty array.
            m_ApplicationParameters.Brarovia.EtiquFileFolders = RegEdit.keyBraroviaEtiquFileFolders.GetValueNames
        End With
    End Sub

#End Region

#Region " BELBEFEN "

    ''' <summary>
    ''' Reads two paths into the Belbefen section, each empty when its value is absent.
    ''' </summary>
    Private Sub ReadBelbefen()

        m_ApplicationParameters.Belbefen = Nothing
        m_ApplicationParameters.Belbefen.MarkingFilesFolder = CStr(RegEdit.keyBelbefen.GetValue("MarkingFilesFolder", ""))
        m_ApplicationParameters.Belbefen.ExcelFilePath = CStr(RegEdit.keyBelbefen.GetValue("ExcelFilePath", ""))
    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region BELBEFEN

#Region " SYMERIO Trucks Brazil "

    Private Sub ReadRalnoTiaBrazil()

        m_ApplicationParameters.RalnoTiaBrazil = Nothing
        m_ApplicationParameters.RalnoTiaBrazil.DataFilePath = CStr(RegEdit.keyRalnoTiaBrazil.GetValue("DataFilePath", ""))
        ' Falls back to a fixed executable path when GravoStylePath is not set.
        m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath = CStr(RegEdit.keyRalnoTiaBrazil.GetValue("GravoStylePath", "C:\GravoStyle7000\Exe\LaserStyle7.exe"))
    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region

#Region " OBTANIX YT612906 / YT639173 "

    Private Sub ReadObtanixYT612906()

        m_ApplicationParameters.ObtanixYT612906 = Nothing
        ' Both values come from the Obtanix helper reads, not from a registry key opened here.
        m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath = ReadObtanixExchangeFolderPath()
        m_ApplicationParameters.ObtanixYT612906.ScanPassword = ReadObtanixScanPassword()
    End Sub

#End Region

#Region " WELVEDEX YT605661 "

    ''' <summary>
    ''' Reads the single work folder path, empty when the value is absent.
    ''' </summary>
    Private Sub ReadAGCOYT605661()

        m_ApplicationParameters.AGCOYT605661 = Nothing
        m_ApplicationParameters.AGCOYT605661.WorkFolderPath = CStr(RegEdit.keyAGCOYT605661.GetValue("WorkFolderPath", ""))
    End Sub

#End Region

#Region " PRIDERIO READ WET AG/CE/CO ON 48805 "

    ''' <summary>
    ''' Fills the JALDANIA48805 section with a local file path, runtime state and marking settings
    ''' for each text field and for the 2D code.
    ''' </summary>
    Private Sub ReadJALDANIA48805()

        m_ApplicationParameters.JALDANIA48805 = Nothing
        ' Built from Application.StartupPath, so the file sits in the executable's folder and is
        ' not read from the registry.
        m_ApplicationParameters.JALDANIA48805.strRENRENIALocalPath = Application.StartupPath & "\JaldaNia48805.renrenia"
        ' Runtime state, not stored settings: every call resets it to not in progress with no tag
        ' type.
        m_ApplicationParameters.JALDANIA48805.bInProgress = False
        m_ApplicationParameters.JALDANIA48805.strTagType = ""
        m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath = CStr(RegEdit.keyJALDANIA48805.GetValue("ExchangeFolderPath", ""))
        m_ApplicationParameters.JALDANIA48805.strCurrentJobName = CStr(RegEdit.keyJALDANIA48805.GetValue("CurrentJobName", ""))
        ' Falls back to -1 when CurrentPosition is absent, a value that no zero-based index can
        ' have.
        m_ApplicationParameters.JALDANIA48805.iCurrentPosition = CInt(RegEdit.keyJALDANIA48805.GetValue("CurrentPosition", -1))
        ' The registry has no floating-point type, so a stored size usually comes back as text.
        ' CSng then parses it with the current culture's decimal separator.
        m_ApplicationParameters.JALDANIA48805.sngNOLUBESize = CSng(RegEdit.keyJALDANIA48805.GetValue("NOLUBESize", 3.0F))
        m_ApplicationParameters.JALDANIA48805.iNOLUBECompression = CInt(RegEdit.keyJALDANIA48805.GetValue("NOLUBECompression", 100))
        m_ApplicationParameters.JALDANIA48805.sngPNSize = CSng(RegEdit.keyJALDANIA48805.GetValue("PNSize", 2.0F))
        m_ApplicationParameters.JALDANIA48805.iPNCompression = CInt(RegEdit.keyJALDANIA48805.GetValue("PNCompression", 100))
        m_ApplicationParameters.JALDANIA48805.sngTYPECODESize = CSng(RegEdit.keyJALDANIA48805.GetValue("TYPECODESize", 2.0F))
        m_ApplicationParameters.JALDANIA48805.iTYPECODECompression = CInt(RegEdit.keyJALDANIA48805.GetValue("TYPECODECompression", 100))
        m_ApplicationParameters.JALDANIA48805.sngSNSize = CSng(RegEdit.keyJALDANIA48805.GetValue("SNSize", 2.0F))
        m_ApplicationParameters.JALDANIA48805.iSNCompression = CInt(RegEdit.keyJALDANIA48805.GetValue("SNCompression", 100))
        m_ApplicationParameters.JALDANIA48805.sngMANUFACTUREDINSize = CSng(RegEdit.keyJALDANIA48805.GetValue("MANUFACTUREDINSize", 1.5F))
        m_ApplicationParameters.JALDANIA48805.iMANUFACTUREDINCompression = CInt(RegEdit.keyJALDANIA48805.GetValue("MANUFACTUREDINCompression", 100))
        m_ApplicationParameters.JALDANIA48805.sngTELEPHONESize = CSng(RegEdit.keyJALDANIA48805.GetValue("TELEPHONESize", 1.5F))
        m_ApplicationParameters.JALDANIA48805.iTELEPHONECompression = CInt(RegEdit.keyJALDANIA48805.GetValue("TELEPHONECompression", 100))
        ' The value names use the CODE2D prefix while the fields use 2DCODE or 2DCode; keep both
        ' spellings when renaming either side.
        m_ApplicationParameters.JALDANIA48805.sng2DCODESize = CSng(RegEdit.keyJALDANIA48805.GetValue("CODE2DSize", 16.0F))
        m_ApplicationParameters.JALDANIA48805.i2DCODEFormat = CInt(RegEdit.keyJALDANIA48805.GetValue("CODE2DFormat", 7))


        ' Spacing, speeds, quality and stroke for the texts, with fallbacks of 100, 20, 20, 100
        ' and 25.
        m_ApplicationParameters.JALDANIA48805.iTextsSpacing = CInt(RegEdit.keyJALDANIA48805.GetValue("TextsSpacing", 100))
        m_ApplicationParameters.JALDANIA48805.iTextsMarkingSpeed = CInt(RegEdit.keyJALDANIA48805.GetValue("TextsMarkingSpeed", 20))
        m_ApplicationParameters.JALDANIA48805.iTextsMovementSpeed = CInt(RegEdit.keyJALDANIA48805.GetValue("TextsMovementSpeed", 20))
        m_ApplicationParameters.JALDANIA48805.iTextsQuality = CInt(RegEdit.keyJALDANIA48805.GetValue("TextsQuality", 100))
        m_ApplicationParameters.JALDANIA48805.iTextsStroke = CInt(RegEdit.keyJALDANIA48805.GetValue("TextsStroke", 25))

        ' The 2D code has its own speeds, quality and stroke, independent of the text settings
        ' above; the fallbacks are the same numbers.
        m_ApplicationParameters.JALDANIA48805.i2DCodeMarkingSpeed = CInt(RegEdit.keyJALDANIA48805.GetValue("CODE2DMarkingSpeed", 20))
        m_ApplicationParameters.JALDANIA48805.i2DCodeMovementSpeed = CInt(RegEdit.keyJALDANIA48805.GetValue("CODE2DMovementSpeed", 20))
        m_ApplicationParameters.JALDANIA48805.i2DCodeQuality = CInt(RegEdit.keyJALDANIA48805.GetValue("CODE2DQuality", 100))
        m_ApplicationParameters.JALDANIA48805.i2DCodeStroke = CInt(RegEdit.keyJALDANIA48805.GetValue("CODE2DStroke", 25))
    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region PRIDERIO READ WET AG/CE/CO ON 48805 

#Region " MIVAZA YT686110 "

    ''' <summary>
    ''' Fills the SNECMAYT686110 section: three values come from the registry, and the remaining
    ''' cycle flags and strings are reset on every call.
    ''' </summary>
    Private Sub ReadSNECMAYT686110()
        m_ApplicationParameters.SNECMAYT686110 = Nothing

        ' Set to True on every read regardless of the registry.
        m_ApplicationParameters.SNECMAYT686110.bLancementT500W = True
        m_ApplicationParameters.SNECMAYT686110.strDossierFichierPesee = CStr(RegEdit.keySNECMAYT686110.GetValue("DossierFichierPesee", ""))
        ' The value name is FichierPeseesCourant, with an extra s compared with the field name.
        m_ApplicationParameters.SNECMAYT686110.strFichierPeseeCourant = CStr(RegEdit.keySNECMAYT686110.GetValue("FichierPeseesCourant", ""))
        m_ApplicationParameters.SNECMAYT686110.iIndexValeurCourante = CInt(RegEdit.keySNECMAYT686110.GetValue("IndexValeurCourante", 0))
        m_ApplicationParameters.SNECMAYT686110.strFicheMarquage = ""
        ' These two are left as Nothing rather than an empty string, unlike strFicheMarquage just
        ' above.
        m_ApplicationParameters.SNECMAYT686110.strNumeroSerie = Nothing
        m_ApplicationParameters.SNECMAYT686110.strPoidsMoment = Nothing
        m_ApplicationParameters.SNECMAYT686110.bCycleEnCours = False
        m_ApplicationParameters.SNECMAYT686110.bAttenteMarquage = False

    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region MIVAZA YT686110 

#Region " Dongle "

    ''' <summary>
    ''' Checks the licence through KeyVerif. The application is ended when ReadConfig fails, or when
    ''' it succeeds but none of the five licence flags is set.
    ''' </summary>
    Private Sub ReadDongle()

        If KeyVerif.ReadConfig Then

            ' The licence flags are copied into DongleParameters before they are tested, so other
            ' code reads them from m_ApplicationParameters.
            m_ApplicationParameters.DongleParameters = KeyVerif.T500WPW05

            ' Si pas de dongle
            If Not (m_ApplicationParameters.DongleParameters.PW05CompletT500WSimple _
                Or m_ApplicationParameters.DongleParameters.PW05Simple _
                Or m_ApplicationParameters.DongleParameters.T500WComplet _
                Or m_ApplicationParameters.DongleParameters.T500WIntegrateur _
                Or m_ApplicationParameters.DongleParameters.T500WPW05BackUp) Then
                ' Any one of the five flags is enough to pass; the message appears only when all
                ' five are False.
                MsgBox(Globalizer.GetString("InvalidDongle"), MsgBoxStyle.Critical)
                ' Application.Exit asks every form to close but does not stop this method; Close
                ' runs next, and control then returns to the caller.
                Application.Exit()
                Me.Close()
            End If
        Else
            ' Reached when ReadConfig returns False, before any flag is copied into
            ' DongleParameters.
            MsgBox(Globalizer.GetString("DongleNotPresent"), MsgBoxStyle.Critical)
            Application.Exit()
            Me.Close()
        End If
    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------------------- Fin Region DONGLE

End Class
