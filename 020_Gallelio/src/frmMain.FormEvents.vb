' Sets up and tears down the main window's session. The load handler runs in a fixed order: thread
' culture, version and colour parameters, splash screen, registry keys, spec-specific settings,
' the stored configuration, the interface language, data path and login, screen scaling, and
' finally the CU controls. A startup marking file is then opened. Every step reads or fills the
' shared m_ApplicationParameters structure and the RegEdit keys, so later steps depend on earlier
' ones. Key presses are forwarded to the current CU control. Closing asks each control to save,
' then writes the admin flag back to the registry.
Imports System.Text
Imports System.Threading
Imports System.Globalization
Imports CommonStructure
Imports MarkingFile.CMarkingFile
Imports Communication.LibCommunication
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports VirtualCU
Imports UsersManagement.UsersManagement
Imports NorteDor
Imports UCTranslation
Imports BlocksUC5G
Imports ConnectionWizard
Imports UCConfiguration
Imports ExternalData
Imports Zalvivo
Imports ParametersConfiguration
Imports System.ComponentModel
Imports ProductionMode
Imports VirtualCU.MachineConnectionInterface
Imports System.Reflection
Imports System.Drawing
Imports System.Resources
Imports System.Windows.Forms
Imports System.Configuration
Imports Database
Imports UsersManagement
Imports TFDongle

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once before the form is first shown. Because it blocks the message loop, the splash
    ''' screen only paints when Refresh is called explicitly.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FormLoad stays True until the last line of this handler, so other code can tell it is
        ' running during startup.
        FormLoad = True
        bClosing = False
        ' The culture is set from LCID 1036 with "." as the decimal separator before CDbl parses
        ' the version string below, so "1.32" reads as 1.32 whatever the machine's regional
        ' settings are.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(1036, True)
        Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."

        ' Gallelio v1.0 : software name and specifics
        m_ApplicationParameters.SoftwareName = "Gallelio"
        ' SpecName is empty here, so every Select Case on it below falls through. For example,
        ' OldT500WVersion takes the Case Else value 2.11.
        m_ApplicationParameters.SpecName = ""
        Select Case m_ApplicationParameters.SpecName
            Case "OBTANIX YT612906 / YT639173", "WELVEDEX YT605661", "YT509170 / YT641978"
                m_ApplicationParameters.OldT500WVersion = 2.01
            Case "TORRABEX"
                m_ApplicationParameters.OldT500WVersion = 2.03
            Case Else
                m_ApplicationParameters.OldT500WVersion = 2.11
        End Select

        ' Gallelio v1.0 : Software Version
        Dim CurrentAppVersion As String = Application.ProductVersion.Substring(0, 3) & Application.ProductVersion.Substring(4, 1)

        m_ApplicationParameters.GalleLioVersion = CDbl(CurrentAppVersion)
        ' Certain spec strings override the assembly-derived version with a fixed value.
        Select Case m_ApplicationParameters.SpecName
            Case "B.H. AIRCRAFT COMPANY INC. [SP 18042]"
                m_ApplicationParameters.GalleLioVersion = 1.02
            Case "QUATEVO [SP 18276]"
                m_ApplicationParameters.GalleLioVersion = 1.03
            Case "SELDELIO FENNOTOR [SP 19074]"
                m_ApplicationParameters.GalleLioVersion = 1.1
            Case "SP 20152"
                m_ApplicationParameters.GalleLioVersion = 1.21
        End Select

        ' The threshold is strictly greater than 1.3, so 1.30 is not beta but 1.32 is.
        m_ApplicationParameters.bBetaVersion = m_ApplicationParameters.GalleLioVersion > 1.3

        m_ApplicationParameters.NewBlockTextInput = False
        m_ApplicationParameters.RightToLeftWritingLanguage = False
        ' Launching marking automatically is enabled only when SpecName exactly matches this
        ' string.
        m_ApplicationParameters.AutomaticallyLaunchMarking = m_ApplicationParameters.SpecName = "ObnoLix"
        m_ApplicationParameters.MarkingDataInputAvalaible = True
        m_ApplicationParameters.SaveOnlyOnModifications = True
        ' The "Fixed" format always shows two decimals, so version 1.1 appears in the title as
        ' "v1.10".
        Text = m_ApplicationParameters.SoftwareName & " v" & Format(m_ApplicationParameters.GalleLioVersion, "Fixed")

        Dim SplashScreen As New frmNewSplashscreen
        With m_ApplicationParameters
            If .SoftwareName = "Gallelio" Then
                ' IIf evaluates both colours and returns Object. The colour scheme switches at
                ' version 1.3 inclusive, whereas the beta flag uses a strict comparison.
                .MainColor = IIf(m_ApplicationParameters.GalleLioVersion >= 1.3, Color.FromArgb(160, 160, 160), Color.FromArgb(175, 175, 175))
                .SecondaryColor = IIf(m_ApplicationParameters.GalleLioVersion >= 1.3, Color.FromArgb(9, 173, 20), Color.FromArgb(179, 233, 34))
            End If
        End With
        SplashScreen.lblVersion.Text = Format(m_ApplicationParameters.GalleLioVersion, "Fixed")
        SplashScreen.lblBeta.Visible = m_ApplicationParameters.bBetaVersion
        ' The beta label shows the revision number of the executing assembly, but it is visible
        ' only when bBetaVersion is set.
        SplashScreen.lblBeta.Text = "Beta " & Assembly.GetExecutingAssembly().GetName().Version.Revision
        SplashScreen.Show()
        SplashScreen.Refresh()

        m_ApplicationParameters.DemoMode = False
        ' The password file path is set before ReadPass is called, so ReadPass reads from this
        ' path next to the executable.
        m_ApplicationParameters.PassFile = Application.StartupPath & "\ps.ps"
        ReadPass()

        ' Gallelio v1.0 : Create the Registry keys

        Select Case m_ApplicationParameters.SoftwareName
            ' SoftwareName was set to "Gallelio" above, so this case always assigns
            ' keyCompanyName, which every key below is built from.
            Case "Gallelio" : RegEdit.keyCompanyName = RegEdit.keyCurrentUserSoftware.CreateSubKey("Dalretix")
        End Select
        ' CreateSubKey opens an existing key or creates a missing one, and returns it writable.
        ' Parents must be created before their children, which is why this order is used.
        RegEdit.keySoftwareName = RegEdit.keyCompanyName.CreateSubKey("Gallelio")
        RegEdit.keyConfiguration = RegEdit.keySoftwareName.CreateSubKey("Configuration")
        RegEdit.keyOperatorAccess = RegEdit.keySoftwareName.CreateSubKey("OperatorAccess")
        RegEdit.keyDatabaseProfiles = RegEdit.keySoftwareName.CreateSubKey("DatabaseProfiles")
        RegEdit.keyDatabaseProfiles.CreateSubKey("Default")
        RegEdit.keyProduction = RegEdit.keySoftwareName.CreateSubKey("Production")
        RegEdit.keyProductionAccess = RegEdit.keyProduction.CreateSubKey("Access")
        RegEdit.keyProductionExcel = RegEdit.keyProduction.CreateSubKey("Excel")
        RegEdit.keyProductionASCII = RegEdit.keyProduction.CreateSubKey("ASCII")
        RegEdit.keyProductionBarcode = RegEdit.keyProduction.CreateSubKey("Barcode")
        RegEdit.keyProductionInputs = RegEdit.keyProduction.CreateSubKey("Inputs")
        RegEdit.keyProductionInputsAssociations = RegEdit.keyProductionInputs.CreateSubKey("Associations")
        RegEdit.keyProductionManual = RegEdit.keyProduction.CreateSubKey("Manual")
        RegEdit.keyProductionByFolderScanning = RegEdit.keyProduction.CreateSubKey("FolderScanning")
        RegEdit.keyproductionManualMarkingFiles = RegEdit.keyProductionManual.CreateSubKey("MarkingFiles")
        RegEdit.keyLogFile = RegEdit.keySoftwareName.CreateSubKey("LogFile")
        RegEdit.keyRecentFiles = RegEdit.keySoftwareName.CreateSubKey("RecentFiles")
        RegEdit.keyMachines = RegEdit.keySoftwareName.CreateSubKey("Machines")
        RegEdit.keyOperators = RegEdit.keySoftwareName.CreateSubKey("Operators")
        RegEdit.keyConnections = RegEdit.keySoftwareName.CreateSubKey("Connections")
        RegEdit.keyRS232 = RegEdit.keyConnections.CreateSubKey("RS232")
        RegEdit.keyEthernet = RegEdit.keyConnections.CreateSubKey("Ethernet")
        RegEdit.keyUIDCustom = RegEdit.keySoftwareName.CreateSubKey("UIDCustom")
        RegEdit.keyUIDCustom05 = RegEdit.keyUIDCustom.CreateSubKey("05")
        RegEdit.keyUIDCustom06 = RegEdit.keyUIDCustom.CreateSubKey("06")
        RegEdit.keyUIDCustom12 = RegEdit.keyUIDCustom.CreateSubKey("12")
        RegEdit.keyUIDCustomDD = RegEdit.keyUIDCustom.CreateSubKey("DD")
        RegEdit.keyMarkingDataInput = RegEdit.keySoftwareName.CreateSubKey("MarkingDataInput")

        ' Each spec branch creates its own registry subkey before calling its reader, which relies
        ' on that key.
        Select Case m_ApplicationParameters.SpecName
            Case "BRAROVIA" '------------ BRAROVIA
                RegEdit.keyBrarovia = RegEdit.keySoftwareName.CreateSubKey("Brarovia")
                RegEdit.keyBraroviaEtiquFileFolders = RegEdit.keyBrarovia.CreateSubKey("EtiquFileFolders")
                ReadBrarovia()
            Case "YT509170 / YT641978" '------------ BELBEFEN SMK6
                RegEdit.keyBelbefen = RegEdit.keySoftwareName.CreateSubKey("Belbefen")
                ReadBelbefen()
            Case "SYMERIO Caminhões Brasil"
                RegEdit.keyRalnoTiaBrazil = RegEdit.keySoftwareName.CreateSubKey("SYMERIOCaminhoesBrasil")
                ReadRalnoTiaBrazil()
                If System.IO.File.Exists(m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath) Then
                    Dim processlist As Process() = Process.GetProcesses
                    Dim index As Integer
                    For index = 0 To processlist.Length - 1
                        ' If a process named "pltf" is already running (the comparison is
                        ' case-insensitive through ToLower), Exit Select leaves the whole Select
                        ' and skips the launch.
                        If processlist(index).ProcessName.ToLower = "pltf" Then Exit Select
                    Next
                    ' The executable is started minimized with the -NOSPLASH argument. Shell
                    ' returns without waiting for it.
                    Shell(m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath & " -NOSPLASH", AppWinStyle.MinimizedFocus)
                Else
                    MsgBox("Favor Checar o caminho do arquivo LaserStyle.exe" & vbCrLf & m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath, MsgBoxStyle.Information, "LaserStyle não pode ser lançado")
                End If
            Case "OBTANIX YT612906 / YT639173" '------------ OBTANIX YT612906 / YT639173
                RegEdit.keyObtanix = RegEdit.keySoftwareName.CreateSubKey("Obtanix_YT612906")
                ReadObtanixYT612906()

            Case "WELVEDEX YT605661" '------------ WELVEDEX YT605661
                RegEdit.keyAGCOYT605661 = RegEdit.keySoftwareName.CreateSubKey("WELVEDEX_YT605661")
                ReadAGCOYT605661()
                m_ApplicationParameters.AGCOYT605661.GravageCorrect = True

            Case "PRIDERIO ON48805/ON49286" '------------
                RegEdit.keyJALDANIA48805 = RegEdit.keySoftwareName.CreateSubKey("PRIDERIO_ON48805")
                ReadJALDANIA48805()

            Case "MIVAZA SQY YT686110" '------------
                RegEdit.keySNECMAYT686110 = RegEdit.keySoftwareName.CreateSubKey("MIVAZA_SQY_YT686110")
                ReadSNECMAYT686110()

            Case "TELDATIX ON52095" '------------
                m_ApplicationParameters.TELDATIX_ON52095.bTeldatixMarkingProcess = False
            Case "B.H. AIRCRAFT COMPANY INC. [SP 18042]" '------------
                RegEdit.keyPelriMexSP18042 = RegEdit.keySoftwareName.CreateSubKey("BH_AIRCRAFT_SP18042")
            Case "SELDELIO FENNOTOR [SP 19074]" '-------------
                RegEdit.keySeldelioSP19074 = RegEdit.keySoftwareName.CreateSubKey("SELDELIO_SP19074")
                Read_SELDELIO_SP19074()
        End Select

        ' Machines are read before the configuration readers that follow.
        Select Case m_ApplicationParameters.SoftwareName
            Case "Gallelio" : GetGallelioMachines()
        End Select

        ReadSotwareConfigurationAndPreferences()
        ReadOperators()
        ReadOperatorAccess()
        ReadDatabaseProfiles()
        ReadRecentFiles()
        ' Every value OldT500WVersion can take above (2.01, 2.03 or 2.11) exceeds 1.46, so the log
        ' file configuration is always read.
        If m_ApplicationParameters.OldT500WVersion > 1.46 Then ReadLogFileConfiguration()
        ReadProductionModeConfiguration()
        ReadMarkingDataInputConfiguration()
        ReadUIDCustom()

        Dim lCurrentLCID As Integer = 2057 ' UK by default
        ' A Language of 0 means no language has been stored yet, so the language dialog is shown.
        If m_ApplicationParameters.Language = 0 Then
            Dim LanguageForm As New frmLanguage
            If LanguageForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                lCurrentLCID = LanguageForm.LCID
                m_ApplicationParameters.Language = lCurrentLCID
                ' The chosen LCID is stored only when the user confirms. If the dialog is
                ' cancelled, Language stays 0, the UK default is used for this session, and the
                ' dialog appears again on the next start.
                RegEdit.keyConfiguration.SetValue("Language", lCurrentLCID)
            End If
            LanguageForm.Dispose()
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(lCurrentLCID, True)
            Thread.CurrentThread.CurrentCulture = New CultureInfo(lCurrentLCID, True)
            Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
            Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
            Thread.CurrentThread.CurrentCulture.NumberFormat.PercentDecimalSeparator = "."
            Thread.CurrentThread.CurrentCulture.NumberFormat.PercentGroupSeparator = ","
            Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
            Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
        End If

        If m_ApplicationParameters.Language = 0 Then
            lCurrentLCID = 2057 ' UK by default
        Else
            lCurrentLCID = m_ApplicationParameters.Language
        End If
        ' Whatever happened above, this block sets the final culture. The separators are forced to
        ' "." and "," so number parsing and formatting do not depend on the chosen language.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(lCurrentLCID, True)
        Thread.CurrentThread.CurrentCulture = New CultureInfo(lCurrentLCID, True)
        Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
        Thread.CurrentThread.CurrentCulture.NumberFormat.PercentDecimalSeparator = "."
        Thread.CurrentThread.CurrentCulture.NumberFormat.PercentGroupSeparator = ","
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
        Select Case m_ApplicationParameters.SoftwareName
            Case "Gallelio" : m_ApplicationParameters.DataPath = Database.CDatabase.CommonFilesDir & "\Qualavik\Common\"
        End Select
        ' The AppData path replaces the common-files path when OldT500WVersion exceeds 2.01 or for
        ' the two listed specs. With the empty SpecName, 2.11 applies, so the AppData folder is
        ' used.
        If m_ApplicationParameters.OldT500WVersion > 2.01 OrElse m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" OrElse m_ApplicationParameters.SpecName = "YT509170 / YT641978" Then m_ApplicationParameters.DataPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Dalretix\Gallelio\"

        ' The session starts as Admin. Only Login, called when access management is activated, can
        ' change this. The spec check near the end of the handler tests AdminMode.
        m_ApplicationParameters.AdminMode = True
        m_ApplicationParameters.ConnectedUserName = "Admin"

        If m_ApplicationParameters.AccessParameters.ManagementActivated = True Then
            Login(False)
        End If

        Dim FormSize As New Size
        FormSize.Width = 1280
        FormSize.Height = 1024
        m_ApplicationParameters.ScreenResolution = Screen.PrimaryScreen.Bounds.Size
        ' The factors compare the screen to a 1280x1024 design size. For example, a 1920x1080
        ' screen gives XFactor 1.5 and YFactor about 1.055, so the font becomes about 8.70 points.
        m_ApplicationParameters.XFactor = m_ApplicationParameters.ScreenResolution.Width / FormSize.Width
        m_ApplicationParameters.YFactor = m_ApplicationParameters.ScreenResolution.Height / FormSize.Height

        m_ApplicationParameters.FontCaracteristics = New Font("Arial", 8.25 * m_ApplicationParameters.YFactor)
        ' A light toolbar is forced when the screen is narrower than 1280 pixels. A stored True
        ' value is never cleared here.
        If m_ApplicationParameters.LightMainToolbar = False Then m_ApplicationParameters.LightMainToolbar = m_ApplicationParameters.ScreenResolution.Width < FormSize.Width

        ' Connections must be read before DisplayCUForms builds the CU controls from them.
        ReadConnections()

        DisplayCUForms(False)

        ' When neither a real machine nor a virtual CU exists, the user is pushed toward a virtual
        ' CU, and the last control becomes the current one.
        If MachineConnected = False And VirtualCUCreated = False Then
            If bResetDefault = True Then
                ForceVirtualCUChoice(Not bNoneMachineConnected, Globalizer.GetString("ResetOpened"))
            ElseIf bNoneMachineConnected = True Then
                ForceVirtualCUChoice(bNoneMachineConnected, Globalizer.GetString("NoMachineConnected"))
            End If
            If Not CCUControl Is Nothing Then m_iCurrentCCU = CCUControl.GetUpperBound(0)

            If Not CCUControl Is Nothing Then CCUControl(0).AccessManagement(m_ApplicationParameters)
        End If

        If Not CCUControl Is Nothing Then
            ' Every control receives the same parameter structure and sets its own language before
            ' the form sets its own.
            For CCU As Integer = 0 To CCUControl.GetUpperBound(0)
                CCUControl(CCU).ApplicationParameters = m_ApplicationParameters
                CCUControl(CCU).SetInterfaceLanguage("")
            Next
        End If
        SetInterfaceLanguage()

        If MachineConnected Then RefreshTitle()

        RefreshRecentFiles()

        ' The AndAlso chain checks that UC exists and that m_iCurrentCCU is within its bounds
        ' before indexing it.
        If Not UC Is Nothing AndAlso UC.GetUpperBound(0) >= m_iCurrentCCU AndAlso UC(m_iCurrentCCU).m_Machine.AutonomousModeActive Then MachineInIndependentMode()

        ' A marking file given on the command line takes precedence over the configured startup
        ' file.
        If DefaultMarkingFileInCommandLine <> "" Then
            CCUControl(m_iCurrentCCU).OpenSpecificStartFile(DefaultMarkingFileInCommandLine)
        Else
            ' "None" opens nothing and "Blank" creates a new file through the menu. Any other
            ' value is treated as a path and opened only if the file exists.
            Select Case m_ApplicationParameters.StartupMarkingFile
                Case "None"
                Case "Blank" : CCUControl(m_iCurrentCCU).mnuNew.PerformClick()
                Case Else : If System.IO.File.Exists(m_ApplicationParameters.StartupMarkingFile) Then CCUControl(m_iCurrentCCU).OpenSpecificStartFile(m_ApplicationParameters.StartupMarkingFile)
            End Select
        End If

        If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then If MachineConnected Then CCUControl(m_iCurrentCCU).DisplayZodiacCycle()

        If m_ApplicationParameters.SpecName = "BRAROVIA" AndAlso MachineConnected Then CCUControl(m_iCurrentCCU).DisplayBraroviaCycle()

        ' Folder scanning starts automatically only for a non-admin session whose current machine
        ' is connected.
        If m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso Not m_ApplicationParameters.AdminMode AndAlso Not CCUControl Is Nothing AndAlso CCUControl(m_iCurrentCCU).m_UC.m_Machine.Connected Then
            CCUControl(m_iCurrentCCU).btnStartExchangeFolderScan.PerformClick()
        End If
        If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" Then
            SetSeldelioMode()
        End If


        ' The splash screen stays up until every startup step has finished.
        SplashScreen.Dispose()
        SplashScreen = Nothing
        FormLoad = False
    End Sub


    ''' <summary>
    ''' Key events on the form are forwarded to the currently selected CU control, and only when
    ''' controls exist.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not CCUControl Is Nothing Then
            CCUControl(m_iCurrentCCU).CCUControl_KeyDown(sender, e)
        End If
    End Sub

    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Not CCUControl Is Nothing Then
            CCUControl(m_iCurrentCCU).CCUControl_KeyUp(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' bClosing is set before the save prompts, and it is not reset if the close is cancelled
    ''' below.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        bClosing = True
        If Not CCUControl Is Nothing Then
            For CurrentCCU As Integer = 0 To CCUControl.GetUpperBound(0)
                ' The first control that does not save cancels the close and stops the loop.
                ' LastAccessAdmin is then not written. SELDELIO skips the save step.
                If m_ApplicationParameters.SpecName <> "SELDELIO FENNOTOR [SP 19074]" AndAlso CCUControl(CurrentCCU).SaveAllFilesBeforeClosing() = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            Next
            If Not CCUControl(0) Is Nothing Then
                ' The parameters are copied back from control 0, because the controls work on
                ' their own copy. This means the stored admin state reflects any change made
                ' during the session.
                m_ApplicationParameters = CCUControl(0).ApplicationParameters
                RegEdit.keyConfiguration.SetValue("LastAccessAdmin", m_ApplicationParameters.AdminMode)
            End If
        End If
    End Sub


End Class
