' Builds the main window, which finds the connected control units and gives each one its own
' control panel. On construction it keeps a single command-line file argument. DisplayCUForms
' drives the connection cycle: it disposes any existing panels and closes their ports, then calls
' ScanConnectedCCU. That method fills the UC array from the Bluetooth test path or from the
' configured RS232 and Ethernet links. It then builds one CCUControl per UC entry at the same
' index and wires its events back into the form. m_iCurrentCCU selects the active pair, and
' SetInterfaceLanguage reads application parameters back from that pair.
Imports System.Reflection
Imports System.ComponentModel
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.IO.Ports
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices

Imports Microsoft.Win32

Imports NorteDor
Imports ZenvaRix
Imports CommonStructure
Imports VirtualCU
Imports UCTranslation
Imports UCConfiguration
Imports BlocksUC5G
Imports ExternalData
Imports ParametersConfiguration
Imports ValsaRia
Imports TorroZa

Imports Database
Imports MarkingFile
Imports ProductionMode
Imports UsersManagement

Imports Communication
Imports UC500 = BlocksUC5G.UC500
Imports Zalvivo

Imports LameGrid

Imports ConnectionWizard

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declaration"

    Private KeyVerif As New TFDongle.CDongleVerification

    ''' <summary>
    ''' Index of the active unit. It is shared by UC and CCUControl, which DisplayCUForms keeps as
    ''' parallel arrays, so it must stay within both bounds.
    ''' </summary>
    Private m_iCurrentCCU As Integer
    Private iRchTxtShortCutsHeight As Integer = 0
    ''' <summary>
    ''' One entry per unit that ScanConnectedCCU kept. The array is grown and shrunk with ReDim
    ''' Preserve and is Nothing when no unit remains.
    ''' </summary>
    Private UC() As UCTranslation.Uc
    ''' <summary>
    ''' Holds the panel for UC(i) at index i. It is rebuilt from scratch each time DisplayCUForms
    ''' runs.
    ''' </summary>
    Private CCUControl() As CCUControl
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters
    Private m_RecentlyOpenedFiles As CommonStructure.RecentlyOpenedFiles
    Private m_PCConfiguration As CommonStructure.PCVariables

    Private CurrentShortCutKey As Keys

    Private TimerIdle As New System.Windows.Forms.Timer
    Private VirtualCUCreated As Boolean = False
    Dim strCurrentFilePath As String = ""

    Private DongleNotPresent As Boolean = True
    Private DongleMessageShow As Boolean = False

    Private bNotGoodConfig As Boolean = False
    Private MachineConnected As Boolean = False
    Private FormLoad As Boolean = False
    Private bRS232Activated As Boolean = False


    Dim DongleThread As Thread
    Private bClosing As Boolean

    ''' <summary>
    ''' Together with FormLoad, this decides whether DisplayCUForms shows the no-machine message
    ''' during a retry.
    ''' </summary>
    Private bRetryConnectionTest As Boolean
    Private bResetDefault As Boolean
    ''' <summary>
    ''' Set when no connection list is configured, or when a scan leaves UC empty. DisplayCUForms
    ''' and ScanConnectedCCU set it to True and never clear it.
    ''' </summary>
    Private bNoneMachineConnected As Boolean

    'Pour la gestion de la longueur max du dernier fichier
    Private iMaxRecentFiles As Integer = 3

#Region "CURC500DB"

    '@@ menus contextuels CU
    Private CUMenu As ContextMenu = New ContextMenu()
    ''' <summary>
    ''' DisplayCUForms clicks MenuItems(0) of CUMenu when an RS232-activated unit is present, so the
    ''' menu must hold at least one item by then.
    ''' </summary>
    Private CUItems() As System.Windows.Forms.MenuItem
    Private tsmiCU() As System.Windows.Forms.ToolStripMenuItem

    Private MyDataBase As CDatabase
    Private MyMarkingDataDataBase As CDatabase = Nothing

    ''' <summary>
    ''' Each DataTable here is paired with the OleDbDataAdapter declared just after it.
    ''' </summary>
    Private tbConfig As New DataTable
    Private daConfig As New OleDbDataAdapter
    Private tbFiles As New DataTable
    Private daFiles As New OleDbDataAdapter
    Private tbLogFile As New DataTable
    Private daLogFile As New OleDbDataAdapter
    Private tbProductionMode As New DataTable
    Private daProductionMode As New OleDbDataAdapter

#End Region


#End Region

#Region "frmMain"

    Public Sub New()
        InitializeComponent()

        Dim sCommand() As String = System.Environment.GetCommandLineArgs()
        ' GetCommandLineArgs puts the executable path at index 0, so a length of 2 means exactly
        ' one argument. It is used only if it ends with ".renrenia" (case-sensitive) and the file
        ' exists.
        If sCommand.Length = 2 Then
            If sCommand(1).EndsWith(".renrenia") AndAlso File.Exists(sCommand(1)) Then
                ' If the argument is rejected, the field keeps the empty value from its
                ' initializer, because field initializers run before this constructor body.
                DefaultMarkingFileInCommandLine = sCommand(1)
            End If
        End If

    End Sub

    '*********************************************************************************
    'End routines related to close
    '*********************************************************************************
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            ' ReleaseAllResources frees the cached resource sets of the NorteDor manager. The
            ' field is then set to Nothing, so the manager cannot be used after disposal.
            Resources.ReleaseAllResources()
            Resources = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Windows Form Designer "

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Both image lists are loaded from the form's resource stream in InitializeComponent. The
    ''' toolbar list holds twelve images and the menu list holds three, all with empty key names, so
    ''' their images are reached by index.
    ''' </summary>
    Friend WithEvents imglstMainMenu As System.Windows.Forms.ImageList
    Friend WithEvents imglstTlbMain As System.Windows.Forms.ImageList

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.imglstTlbMain = New System.Windows.Forms.ImageList(Me.components)
        Me.imglstMainMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'imglstTlbMain
        '
        Me.imglstTlbMain.ImageStream = CType(resources.GetObject("imglstTlbMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstTlbMain.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstTlbMain.Images.SetKeyName(0, "")
        Me.imglstTlbMain.Images.SetKeyName(1, "")
        Me.imglstTlbMain.Images.SetKeyName(2, "")
        Me.imglstTlbMain.Images.SetKeyName(3, "")
        Me.imglstTlbMain.Images.SetKeyName(4, "")
        Me.imglstTlbMain.Images.SetKeyName(5, "")
        Me.imglstTlbMain.Images.SetKeyName(6, "")
        Me.imglstTlbMain.Images.SetKeyName(7, "")
        Me.imglstTlbMain.Images.SetKeyName(8, "")
        Me.imglstTlbMain.Images.SetKeyName(9, "")
        Me.imglstTlbMain.Images.SetKeyName(10, "")
        Me.imglstTlbMain.Images.SetKeyName(11, "")
        '
        'imglstMainMenu
        '
        Me.imglstMainMenu.ImageStream = CType(resources.GetObject("imglstMainMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstMainMenu.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstMainMenu.Images.SetKeyName(0, "")
        Me.imglstMainMenu.Images.SetKeyName(1, "")
        Me.imglstMainMenu.Images.SetKeyName(2, "")
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(783, 357)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "API Res"
    '001- déclaration des CC pour lp timer
    Private Const WM_DISPLAYCHANGE As Integer = &H7E
    ''' <summary>
    ''' The display constants describe DEVMODE field flags and ChangeDisplaySettings options for the
    ''' resolution calls declared below.
    ''' </summary>
    Private Const HWND_BROADCAST As Long = &HFFFF&
    Private Const CCDEVICENAME As Integer = 32
    Private Const CCFORMNAME As Integer = 32
    Private Const DM_BITSPERPEL As Integer = &H40000
    Private Const DM_PELSWIDTH As Integer = &H80000
    Private Const DM_PELSHEIGHT As Integer = &H100000
    Private Const CDS_UPDATEREGISTRY As Integer = &H1
    Private Const CDS_TEST As Integer = &H4

    Private Const DISP_CHANGE_SUCCESSFUL As Integer = 0
    Private Const DISP_CHANGE_RESTART As Integer = 1
    Private Const BITSPIXEL As Integer = 12
    Public Const SA_SIZE = 32    ' Required byte size for SECURITY_ATTRIBUTES


    Private Const EWX_LOGOFF As Integer = 0
    Private Const EWX_SHUTDOWN As Integer = 1
    Private Const EWX_REBOOT As Integer = 2
    Private Const EWX_FORCE As Integer = 4


    '001- déclaration des Api
    Private Declare Function ChangeDisplaySettings Lib "user32" Alias "ChangeDisplaySettingsA" (ByRef lpDevMode As DEVMODE, ByVal dwFlags As Integer) As Integer
    ''' <summary>
    ''' The "A" aliases pick the ANSI entry points of user32, so any string data in DEVMODE is
    ''' marshalled as single-byte characters.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Long, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Long
    ''' <summary>
    ''' EnumDisplaySettings fills the DEVMODE passed by reference and returns False when the
    ''' requested mode number does not exist.
    ''' </summary>
    Private Declare Function EnumDisplaySettings Lib "user32" Alias "EnumDisplaySettingsA" (ByVal lpszDeviceName As Integer, ByVal iModeNum As Integer, ByRef lpDevMode As DEVMODE) As Boolean

    '002- déclaration du cc de la variable pour pouvoir récuperer la résolution à l'ouverture, puis la changer et la remettre à l'initial
    Private OriginalDevMode As DEVMODE

#End Region

#Region "Classes"

    ''' <summary>
    ''' The assembly is loaded by name when the form is constructed, so construction fails if
    ''' NorteDor cannot be found.
    ''' </summary>
    Dim Resources As System.Resources.ResourceManager = New System.Resources.ResourceManager("NorteDor.T500WStrings", System.Reflection.Assembly.Load("NorteDor"))

    '@@globalisation
    Private Globalizer As CGlobalize = New CGlobalize()


    ''' <summary>
    ''' Non-empty only when the constructor accepted a command-line path ending in ".renrenia" that
    ''' exists on disk.
    ''' </summary>
    Private DefaultMarkingFileInCommandLine As String = ""


#End Region

    ''' <summary>
    ''' Application.StartupPath has no trailing separator, so a backslash is added before each file
    ''' name. These files therefore sit next to the executable.
    ''' </summary>
    Dim strZalrinoExchangeFolderPathFile As String = Application.StartupPath + "\efp.conf"
    Dim strObtanixScanPasswordFile As String = Application.StartupPath + "\sp.conf"
    Dim strObtanixRS232File As String = Application.StartupPath + "\rs.conf"

    ''' <summary>
    ''' Loads the admin password from PassFile, or creates that file when it is missing.
    ''' m_ApplicationParameters and its PassFile must be set before the call. Both branches use the
    ''' same fixed key string with the TFDongle encryption helpers, so what the write branch stores,
    ''' the read branch can decrypt.
    ''' </summary>
    Private Sub ReadPass()

        If File.Exists(m_ApplicationParameters.PassFile) Then

            Dim sw As New StreamReader(m_ApplicationParameters.PassFile, System.Text.Encoding.UTF8)
            ' Only the first line of the file is read and decrypted, so the stored value must fit
            ' on a single line.
            Dim sTemp As String = sw.ReadLine()

            m_ApplicationParameters.AdminPass = TFDongle.clsEncryption.DecryptString128Bit(sTemp, "tech.sav")

            sw.Close()

        Else

            ' With no file present, a built-in default is installed and written out at once in
            ' encrypted form. Later calls therefore take the read branch. The False argument makes
            ' the writer overwrite rather than append.
            m_ApplicationParameters.AdminPass = "12345"

            Dim sw As New StreamWriter(m_ApplicationParameters.PassFile, False, System.Text.Encoding.UTF8)
            sw.Write(TFDongle.clsEncryption.EncryptString128Bit(m_ApplicationParameters.AdminPass, "tech.sav"))
            sw.Close()

        End If

    End Sub

#Region "Communication initialization"

    ''' <summary>
    ''' Rebuilds UC from the active connections. A link only counts once its port opens. A GenericUC
    ''' is then created over it, passing the slot UC(iindex), and the code reads that slot
    ''' afterwards to decide whether the unit stays. A kept unit advances iindex. A rejected unit
    ''' has its port closed and the last slot cut off, so the next link reuses the same index.
    ''' </summary>
    Private Sub ScanConnectedCCU()

        Dim communicationPort As CRs232
        Dim EthernetPort As CTCPIP
        Dim BTPort As CBluetooth

        Dim strCode As String
        Dim iindex As Integer = 0

        ' This spec name switches to a single Bluetooth unit on a COM number typed by the user.
        ' For example, entering 5 opens "COM5". The method exits after this branch, so the RS232
        ' and Ethernet lists are not scanned.
        If m_ApplicationParameters.SpecName = "Test Bluetooth" Then
            strCode = InputBox("N° port COM", "COM BT", "")
            BTPort = New CBluetooth()


            If BTPort.open("COM" & strCode) Then

                ' iindex is still 0 here, so this gives UC exactly one slot.
                ReDim Preserve UC(iindex)
                Dim yy As New GenericUC(BTPort, UC(iindex), m_ApplicationParameters, "mm", "", 100)

                ReDim Preserve UC(iindex)
                Dim GenerUC As New GenericUC(BTPort, UC(iindex), m_ApplicationParameters, "mm", "", 100)


                If Not UC(iindex) Is Nothing AndAlso UC(iindex).m_Machine.ResetDefault = False Then
                    ' The registry subkey is named after the unit's head type. When the subkey is
                    ' absent, travel and EM keep whatever values GenericUC set.
                    Dim SubKey As RegistryKey = RegEdit.keyMachines.OpenSubKey(UC(iindex).m_Machine.Tete)

                    UC(iindex).m_Machine.Connected = True
                    UC(iindex).m_Machine.Name = "MS_BT"
                    UC(iindex).m_Machine.CommType = CommType.Bluetooth
                    UC(iindex).m_Machine.CommParameters = "COM" & strCode


                    If Not SubKey Is Nothing Then
                        ' GetValue returns the given default when the value is missing. So a head
                        ' with no XPath entry gets CourseX = 0, and a missing EM becomes False.
                        UC(iindex).m_Machine.CourseX = CSng(SubKey.GetValue("XPath", 0))
                        UC(iindex).m_Machine.CourseY = CSng(SubKey.GetValue("YPath", 0))
                        UC(iindex).m_Machine.EM = CBool(SubKey.GetValue("EM", False))

                    End If

                    UC(iindex).m_Machine.CUGeneration = CUGeneration.UC5G

                    UC(iindex).SetUnit(m_ApplicationParameters.Units)

                    If Not UC(iindex).m_Machine.Tete Is Nothing Then
                        ' The head name is trimmed and upper-cased first, so " xf510sp" also
                        ' matches. For these two heads, new file-information rows get "X" as the
                        ' default origin type before and after.
                        If UC(iindex).m_Machine.Tete.Trim.ToUpper = "XF510SP" OrElse UC(iindex).m_Machine.Tete.Trim.ToUpper = "XF510DP" Then
                            UC(iindex).tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
                            UC(iindex).tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
                        End If
                    End If
                    iindex += 1
                    ' A successful Bluetooth unit ends the scan at once. The increment above has
                    ' no effect on later code.
                    Exit Sub
                ElseIf Not UC(iindex) Is Nothing AndAlso UC(iindex).m_Machine.ResetDefault = True Then
                    UC(iindex).m_Machine.Connected = True
                Else
                    BTPort.Close()
                    ' If UC has more than one slot, only the last slot is dropped. If UC has a
                    ' single slot, the whole array becomes Nothing so callers can test UC Is
                    ' Nothing.
                    If UC.GetUpperBound(0) > 0 Then
                        ReDim Preserve UC(UC.GetUpperBound(0) - 1)
                    Else
                        UC = Nothing
                    End If
                End If
            Else
                BTPort.Close()
            End If
            Exit Sub
        End If

        ' If both lists are Nothing, UC is left untouched. When called from DisplayCUForms, UC is
        ' already Nothing at this point.
        If m_ApplicationParameters.RS232Connections Is Nothing AndAlso m_ApplicationParameters.EthernetConnections Is Nothing Then
            bNoneMachineConnected = True
        Else
            If Not (m_ApplicationParameters.RS232Connections Is Nothing) Then

                ' Every configured RS232 entry is tried in order, and inactive entries are
                ' skipped. A successful open is followed by the same keep-or-drop test used for
                ' Bluetooth.
                For i As Integer = 0 To m_ApplicationParameters.RS232Connections.GetUpperBound(0)
                    If m_ApplicationParameters.RS232Connections(i).Active Then
                        ' The stored parity and stop-bit values are cast straight to the CRs232
                        ' enums, so the stored numbers must match those enum values.
                        communicationPort = New CRs232()
                        'open port communication
                        If communicationPort.open(CInt(m_ApplicationParameters.RS232Connections(i).COMPort), _
                            CInt(m_ApplicationParameters.RS232Connections(i).Bauds), _
                            m_ApplicationParameters.RS232Connections(i).DataBits, _
                            CType(m_ApplicationParameters.RS232Connections(i).Parity, CRs232.DataParity), _
                            CType(m_ApplicationParameters.RS232Connections(i).StopBits, CRs232.DataStopBit), _
                            100000) Then

                            ReDim Preserve UC(iindex)
                            Dim GenerUC As New GenericUC(communicationPort, UC(iindex), m_ApplicationParameters, "mm", "", 100)

                            If Not UC(iindex) Is Nothing AndAlso UC(iindex).m_Machine.ResetDefault = False Then
                                Dim SubKey As RegistryKey = RegEdit.keyMachines.OpenSubKey(UC(iindex).m_Machine.Tete)

                                UC(iindex).m_Machine.Connected = True
                                UC(iindex).m_Machine.Name = m_ApplicationParameters.RS232Connections(i).Name
                                UC(iindex).m_Machine.CommType = CommType.RS232
                                ' Stored as port, baud rate, parity, data bits, stop bits. Port 3
                                ' at 9600 baud gives a string starting "3,9600,". This order
                                ' differs from the argument order passed to open.
                                UC(iindex).m_Machine.CommParameters = m_ApplicationParameters.RS232Connections(i).COMPort & _
                                "," & m_ApplicationParameters.RS232Connections(i).Bauds & _
                                "," & m_ApplicationParameters.RS232Connections(i).Parity & _
                                "," & m_ApplicationParameters.RS232Connections(i).DataBits & _
                                "," & m_ApplicationParameters.RS232Connections(i).StopBits

                                If Not SubKey Is Nothing Then
                                    UC(iindex).m_Machine.CourseX = CSng(SubKey.GetValue("XPath", 0))
                                    UC(iindex).m_Machine.CourseY = CSng(SubKey.GetValue("YPath", 0))
                                    UC(iindex).m_Machine.EM = CBool(SubKey.GetValue("EM", False))
                                End If

                                UC(iindex).m_Machine.CUGeneration = CUGeneration.UC5G

                                UC(iindex).SetUnit(m_ApplicationParameters.Units)

                                If Not UC(iindex).m_Machine.Tete Is Nothing Then
                                    If UC(iindex).m_Machine.Tete.Trim.ToUpper = "XF510SP" OrElse UC(iindex).m_Machine.Tete.Trim.ToUpper = "XF510DP" Then
                                        UC(iindex).tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
                                        UC(iindex).tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
                                    End If
                                End If
                                iindex += 1
                            ElseIf Not UC(iindex) Is Nothing AndAlso UC(iindex).m_Machine.ResetDefault = True Then
                                UC(iindex).m_Machine.Connected = True
                                iindex += 1
                            Else
                                ' Rejected unit. Example: with two active ports where the first
                                ' fails, UC has one slot and becomes Nothing. The next success
                                ' then recreates UC(0) through ReDim Preserve.
                                communicationPort.Close()
                                If UC.GetUpperBound(0) > 0 Then
                                    ReDim Preserve UC(UC.GetUpperBound(0) - 1)
                                Else
                                    UC = Nothing
                                End If
                            End If

                        Else
                            communicationPort.Close()
                        End If
                    End If
                Next
            End If
            If Not m_ApplicationParameters.EthernetConnections Is Nothing Then
                For i As Integer = 0 To m_ApplicationParameters.EthernetConnections.GetUpperBound(0)
                    If m_ApplicationParameters.EthernetConnections(i).Active Then
                        EthernetPort = New CTCPIP()
                        ' AndAlso means TcpClient.Connected is only read when open returned True.
                        ' Both conditions must hold before a slot is created.
                        If EthernetPort.open(m_ApplicationParameters.EthernetConnections(i).IP, CInt(m_ApplicationParameters.EthernetConnections(i).Port), False) _
                            AndAlso EthernetPort.TcpClient.Connected Then
                            ReDim Preserve UC(iindex)
                            Dim GenerUC As New GenericUC(EthernetPort, UC(iindex), m_ApplicationParameters, "mm", "", 100)

                            If Not UC(iindex) Is Nothing AndAlso UC(iindex).m_Machine.ResetDefault = False Then

                                ' A unit without a head name is kept and counted, but it is left
                                ' unnamed, not marked Connected and not configured.
                                If UC(iindex).m_Machine.Tete Is Nothing Then
                                Else

                                    Dim SubKey As RegistryKey = RegEdit.keyMachines.OpenSubKey(UC(iindex).m_Machine.Tete)

                                    UC(iindex).m_Machine.Connected = True
                                    UC(iindex).m_Machine.Name = m_ApplicationParameters.EthernetConnections(i).Name
                                    UC(iindex).m_Machine.CommType = CommType.TcpIp

                                    UC(iindex).m_Machine.CommParameters = m_ApplicationParameters.EthernetConnections(i).IP & _
                                    "," & m_ApplicationParameters.EthernetConnections(i).Port

                                    If Not SubKey Is Nothing Then
                                        UC(iindex).m_Machine.CourseX = CSng(SubKey.GetValue("XPath", 0))
                                        UC(iindex).m_Machine.CourseY = CSng(SubKey.GetValue("YPath", 0))
                                        UC(iindex).m_Machine.EM = CBool(SubKey.GetValue("EM", False))
                                        ' Only Ethernet units read the stylus type, which defaults
                                        ' to "Pn" when the value is absent.
                                        UC(iindex).m_Machine.StylusType = CStr(SubKey.GetValue("Stylus", "Pn"))
                                    End If

                                    UC(iindex).m_Machine.CUGeneration = CUGeneration.UC5G

                                    UC(iindex).SetUnit(m_ApplicationParameters.Units)

                                    If Not UC(iindex).m_Machine.Tete Is Nothing Then
                                        If UC(iindex).m_Machine.Tete.Trim.ToUpper = "XF510SP" OrElse UC(iindex).m_Machine.Tete.Trim.ToUpper = "XF510DP" Then
                                            UC(iindex).tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
                                            UC(iindex).tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
                                        End If
                                    End If


                                    'Gestion du First board Flag pour avoir la revision du book
                                    If UC(iindex).m_Machine.bUC8 OrElse UC(iindex).m_Machine.bUC500Legacy Then
                                        ' The master check runs only for the two board kinds
                                        ' flagged here, and its result is cached on the unit.
                                        UC(iindex).bConnectionIsMaster = UC(iindex).ConnectionIsMaster()
                                    End If
                                End If
                                iindex += 1
                            Else
                                ' Split from the first test so that a Nothing slot and a slot
                                ' without ResetDefault are both rejected in the same way.
                                If Not UC(iindex) Is Nothing Then
                                    If UC(iindex).m_Machine.ResetDefault = True Then
                                        UC(iindex).m_Machine.Connected = True
                                        iindex += 1
                                    Else
                                        EthernetPort.Close()
                                        If UC.GetUpperBound(0) > 0 Then
                                            ReDim Preserve UC(UC.GetUpperBound(0) - 1)
                                        Else
                                            UC = Nothing
                                        End If
                                    End If
                                Else


                                    EthernetPort.Close()
                                    If UC.GetUpperBound(0) > 0 Then
                                        ReDim Preserve UC(UC.GetUpperBound(0) - 1)
                                    Else
                                        UC = Nothing
                                    End If


                                End If
                            End If

                        Else
                            EthernetPort.Close()
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    '*********************************************************************************
    '? Display CU's forms
    '* Affiche tout !!
    '*********************************************************************************
    Private Sub DisplayCUForms(Optional ByVal bTestConnection As Boolean = False)

        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer

        ' Tears down every existing panel before rescanning. Each panel's port is closed first, so
        ' the scan can reopen the same COM port or socket.
        If Not Me.CCUControl Is Nothing Then
            For i = 0 To CCUControl.GetUpperBound(0)
                If Me.CCUControl(i) Is Nothing Then Continue For
                If Not Me.CCUControl(i).m_UC.m_CommunicationPort Is Nothing Then
                    Me.CCUControl(i).m_UC.m_CommunicationPort.Close()
                End If
                Me.CCUControl(i).Dispose()
                Me.CCUControl(i) = Nothing
                ' The bound check guards against UC being shorter than CCUControl, and against UC
                ' being Nothing.
                If Not UC Is Nothing AndAlso i <= UC.GetUpperBound(0) Then UC(i) = Nothing
            Next i
        End If
        ' After this reset, UC is Nothing, no panels exist and the selection index is 0, so
        ' ScanConnectedCCU always starts from an empty array.
        UC = Nothing
        Me.CCUControl = Nothing
        m_iCurrentCCU = 0

        ScanConnectedCCU()


        If Not UC Is Nothing Then
            Dim MaxCount As Integer = UC.GetUpperBound(0)

            ' ReDim Preserve on a Nothing array simply allocates it. CCUControl therefore gets
            ' exactly as many slots as UC, and slot i is built from UC(i).
            ReDim Preserve CCUControl(MaxCount)

            For i = 0 To MaxCount
                Me.CCUControl(i) = New CCUControl(UC(i), m_ApplicationParameters, Me)

                ' Handlers are attached only to freshly created panels, and the old panels were
                ' disposed above, so repeated calls do not stack subscriptions.
                AddHandler Me.CCUControl(i).LanguageChange, AddressOf SetInterfaceLanguage

                ' @@ current file path
                AddHandler Me.CCUControl(i).FilePathChange, AddressOf FilePathChanged

                ' @@ Message d'enregistrement du fichier de travail
                AddHandler Me.CCUControl(i).MarkingFileSave, AddressOf MarkingFileSaved

                ' @@ Message pour changer les chrono
                AddHandler Me.CCUControl(i).ShowChronoChange, AddressOf ShowChronoChanged

                ' @@ Message pour supprimer un fichier recent non existant
                AddHandler Me.CCUControl(i).RecentFileDoesntExist, AddressOf DeleteRecentFile

                ' When testing a connection, each new panel applies its interface language with an
                ' empty string argument.
                If bTestConnection Then
                    Me.CCUControl(i).SetInterfaceLanguage("")
                End If
                ' Access rights are applied from the current application parameters before the
                ' connection state is checked.
                Me.CCUControl(i).AccessManagement(m_ApplicationParameters)

                ' A unit in autonomous mode takes the Else branch even when connected. It then
                ' counts as connected only through an active RS232 connection.
                If UC(i).m_Machine.Connected AndAlso Not UC(i).m_Machine.AutonomousModeActive Then
                    ' A connected unit that reports no Serie is treated as not connected. Its
                    ' ResetDefault flag is kept for the message below, and the loop moves on to
                    ' the next entry.
                    If UC(i).m_Machine.Serie Is Nothing Then
                        ' MachineConnected is reassigned on every pass, including this skip path.
                        ' Its value after the loop therefore comes from the last unit processed.
                        bResetDefault = UC(i).m_Machine.ResetDefault
                        MachineConnected = False
                        Me.Controls.Remove(CCUControl(i))
                        Continue For
                    End If

                    ' The clock is pushed to the unit only when startup sync is on and the
                    ' firmware version is at least 3.02. A unit reporting 3.01 is skipped.
                    If (m_ApplicationParameters.StartupSynchronizeDateTime AndAlso UC(i).m_Machine.iVersion >= 3.02F) Then
                        UC(i).SetDateValue(Now.Day.ToString, Now.Month.ToString, Now.Year.ToString)
                        UC(i).SetHourValue(Now.Hour, Now.Minute, Now.Second)
                    End If

                    MachineConnected = True


                Else
                    bResetDefault = False
                    If (UC(i).m_Machine.RS232ActivatedConnection) Then
                        ' bRS232Activated is only ever set to True here. Once set, it makes later
                        ' calls select the first unit.
                        bRS232Activated = True
                        MachineConnected = True
                    Else
                        MachineConnected = False
                    End If
                End If
            Next i

            If Me.bRS232Activated = True Then
                m_iCurrentCCU = 0
                Me.tlbCURefresh(False)
                ' Selects unit 0 by clicking the first context-menu item, so the same handler as a
                ' manual choice runs.
                Me.CUMenu.MenuItems(0).PerformClick()
            Else
                ' Without an RS232-activated unit, the last unit scanned becomes current.
                m_iCurrentCCU = MaxCount
                Me.tlbCURefresh(False)
            End If

            ' This reads m_iCurrentCCU from the block above. The autonomous-mode handler only runs
            ' once form loading is over.
            If (UC(m_iCurrentCCU).m_Machine.AutonomousModeActive AndAlso Not Me.FormLoad) Then
                MachineInIndependentMode()
            End If

            ' The message appears after loading, or during a load when a retry was requested. A
            ' reset-default unit gets its own message instead of the generic one.
            If (MachineConnected = False AndAlso (Not FormLoad Or bRetryConnectionTest)) Then
                If bResetDefault Then
                    MsgBox("Reset default", MsgBoxStyle.Exclamation, "Reset")
                Else
                    MsgBox(Globalizer.GetString("NoMachineConnected"), MsgBoxStyle.Exclamation, "Machine")
                End If

                ForceVirtualCUChoice(True, "")
            End If
        Else
            ' The scan produced no units, so no panel was created and m_iCurrentCCU stays 0.
            bNoneMachineConnected = True
        End If

        Cursor.Current = Cursors.Arrow

    End Sub

#End Region

    '*********************************************************************************
    '? PrevInstance 
    '* Déja instance de lancée ? return TRUE
    '*********************************************************************************
    Private Function PrevInstance() As Boolean
        ' Looks for other processes sharing this executable's process name. The list includes the
        ' current process, so one running copy gives an upper bound of 0 and returns False. Two
        ' copies give 1 and return True.
        Dim pTable() As Process
        pTable = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
        If UBound(pTable) > 0 Then
            Return True
        End If
        Return False
    End Function

#Region "Language management"
    ''' <summary>
    ''' A new CGlobalize localizes the form's own controls. The form then copies
    ''' ApplicationParameters back from the current panel, so settings changed there replace the
    ''' form's copy.
    ''' </summary>
    Private Sub SetInterfaceLanguage()

        Dim myGlobalizer As CGlobalize = New CGlobalize()

        myGlobalizer.Globalize(Me)

        ' This needs CCUControl(m_iCurrentCCU) to exist. An index past the array bounds or a
        ' Nothing entry at that index would fail here.
        If Not CCUControl Is Nothing Then m_ApplicationParameters = CCUControl(m_iCurrentCCU).ApplicationParameters

    End Sub
#End Region


End Class
