' The main window finds the machines behind every configured serial and network link and gives
' each one its own docked control panel. DisplayCUForms drives this: it closes and disposes the
' previous panels, clears the UC and CCUControl arrays, and calls ScanConnectedCCU to rebuild UC.
' It then builds one CCUControl per UC entry, so both arrays share the same indexes, and
' m_iCurrentCCU points into both. m_ApplicationParameters must be assigned before ReadPass,
' ScanConnectedCCU or DisplayCUForms runs, because all three read it without checking it. The
' connection flags set here decide which machine is selected and whether a no-machine message
' appears.
Option Strict On

Imports System.Threading
Imports System.Runtime.InteropServices
Imports CommonStructure
Imports TFDongle
Imports System.IO.Ports
Imports Communication
Imports System.IO
Imports System.Net.Sockets
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"
    Private KeyVerif As New TFDongle.CDongleVerification
    ''' <summary>
    ''' Index of the selected machine in both UC and CCUControl. DisplayCUForms resets it to 0, then
    ''' sets it to 0 or to the last index.
    ''' </summary>
    Private m_iCurrentCCU As Integer
    Private iRchTxtShortCutsHeight As Integer = 0 ' height of the rtxtShortCuts
    ''' <summary>
    ''' UC(i) and CCUControl(i) describe the same machine. Both are Nothing when no machine was
    ''' recognised.
    ''' </summary>
    Private UC() As UCTranslation.Uc
    Private CCUControl() As CCUControl
    Private Const WM_DISPLAYCHANGE As Integer = &H7E
    Private Const HWND_BROADCAST As Long = &HFFFFL

    ''' <summary>
    ''' The ANSI Win32 display-mode calls take DEVMODE by reference, so Windows reads or fills the
    ''' structure in place.
    ''' </summary>
    Private Declare Function ChangeDisplaySettings Lib "user32" _
    Alias "ChangeDisplaySettingsA" (ByRef lpDevMode As DEVMODE, ByVal _
    dwFlags As Integer) As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" _
    (ByVal hWnd As Long, ByVal msg As Integer, ByVal wParam As Integer, _
    ByVal lParam As Integer) As Long


    Private Declare Function EnumDisplaySettings Lib "user32" _
        Alias "EnumDisplaySettingsA" _
        (ByVal lpszDeviceName As Integer, _
        ByVal iModeNum As Integer, _
        ByRef lpDevMode As DEVMODE) As Boolean
    ''' <summary>
    ''' Flag values for these Win32 calls, named as in the Windows headers.
    ''' </summary>
    Private Const EWX_LOGOFF As Integer = 0
    Private Const EWX_SHUTDOWN As Integer = 1
    Private Const EWX_REBOOT As Integer = 2
    Private Const EWX_FORCE As Integer = 4
    Private Const CCDEVICENAME As Integer = 32
    Private Const CCFORMNAME As Integer = 32
    Private Const DM_BITSPERPEL As Integer = &H40000
    Private Const DM_PELSWIDTH As Integer = &H80000
    Private Const DM_PELSHEIGHT As Integer = &H100000
    Private Const CDS_UPDATEREGISTRY As Integer = 1
    Private Const CDS_TEST As Integer = 4
    Private Const DISP_CHANGE_SUCCESSFUL As Integer = 0
    Private Const DISP_CHANGE_RESTART As Integer = 1
    Private Const BITSPIXEL As Integer = 12

    Public Const SA_SIZE As Integer = 32

    ''' <summary>
    ''' Read by ReadPass, ScanConnectedCCU and DisplayCUForms, so it must be set before any of them
    ''' runs.
    ''' </summary>
    Private m_ApplicationParameters As ApplicationParameters
    Private m_RecentlyOpenedFiles As RecentlyOpenedFiles
    Private m_PCConfiguration As PCVariables
    Private CurrentShortCutKey As Keys
    Private TimerIdle As New System.Windows.Forms.Timer
    Private VirtualCUCreated As Boolean = False
    Private OriginalDevMode As DEVMODE


    Private frmBreakOutSpy As Communication.frmBreakOut

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private strCurrentFilePath As String = ""
    Private DongleNotPresent As Boolean = True
    Private DongleMessageShow As Boolean = False
    Private bNotGoodConfig As Boolean = False
    ''' <summary>
    ''' DisplayCUForms overwrites this for every machine it handles, so after the loop it holds the
    ''' result for the last machine only.
    ''' </summary>
    Private MachineConnected As Boolean = False
    Private FormLoad As Boolean = False
    ''' <summary>
    ''' Only ever set to True here. Once set, DisplayCUForms always selects machine 0 and clicks the
    ''' first menu entry.
    ''' </summary>
    Private bRS232Activated As Boolean = False
    Private DongleThread As Thread
    Private bClosing As Boolean
    ''' <summary>
    ''' When True, the no-machine message is shown even after FormLoad is set.
    ''' </summary>
    Private bRetryConnectionTest As Boolean

    ''' <summary>
    ''' The last machine handled decides this value: a connected machine with no series copies its
    ''' ResetDefault, and a machine that is not connected clears it.
    ''' </summary>
    Private bResetDefault As Boolean
    ''' <summary>
    ''' Set when no links are configured or when the scan recognised no machine.
    ''' </summary>
    Private bNoneMachineConnected As Boolean

    ''' <summary>
    ''' The NorteDor assembly is loaded when the form is constructed. If it cannot be loaded,
    ''' the form cannot be created.
    ''' </summary>
    Private Resources As System.Resources.ResourceManager = New System.Resources.ResourceManager("NorteDor.T500WStrings", System.Reflection.Assembly.Load("NorteDor"))
    Private Globalizer As New  NorteDor.CGlobalize
    ''' <summary>
    ''' Stays empty unless the constructor accepted the command-line argument.
    ''' </summary>
    Private DefaultMarkingFileInCommandLine As String = ""

#Region "RECENTLY OPEN FILE"
    Private iMaxRecentFiles As Integer = 3

#End Region

#Region "Context Menu"
    ''' <summary>
    ''' DisplayCUForms clicks MenuItems(0), so this menu needs at least one item at that point.
    ''' </summary>
    Private CUMenu As New ContextMenu
    Private CUItems() As MenuItem
#End Region

#Region "TOOLSTRIPMENUITEM"
    Private tsmiCU() As ToolStripMenuItem


#End Region

#Region "CONFIGURATION DATABASE"
    Private MyDataBase As Database.CDatabase
    Private MyMarkingDataDataBase As Database.CDatabase

    ''' <summary>
    ''' Each DataTable is filled and saved through the OleDb adapter declared next to it.
    ''' </summary>
    Private tbConfig As New DataTable
    Private daConfig As New OleDb.OleDbDataAdapter
    Private tbFiles As New DataTable
    Private daFiles As New OleDb.OleDbDataAdapter
    Private tbLogFile As New DataTable
    Private daLogFile As New OleDb.OleDbDataAdapter
    Private tbProductionMode As New DataTable
    Private daProductionMode As New OleDb.OleDbDataAdapter

#End Region

#End Region

#Region "WINDOW PROC"
    ''' <summary>
    ''' Managed members are released only when disposing is True. The base class is called last,
    ''' whichever way Dispose was reached.
    ''' </summary>
    Protected Overrides Sub Dispose( _
    ByVal disposing As Boolean)
        '
        ' Alle Resourcen freigeben
        '
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If

            ' Resources is created by a field initialiser, so it is released here and not by
            ' components.
            Resources.ReleaseAllResources()
            Resources = Nothing
        End If

        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region " CONTROLES DECLARATIONS "
    Friend WithEvents imglstMainMenu As System.Windows.Forms.ImageList
    Friend WithEvents imglstTlbMain As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Owns the two image lists, so components.Dispose releases them.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim formResources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.imglstTlbMain = New System.Windows.Forms.ImageList(Me.components)
        Me.imglstMainMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'imglstTlbMain
        '
        Me.imglstTlbMain.ImageStream = CType(formResources.GetObject("imglstTlbMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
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
        Me.imglstMainMenu.ImageStream = CType(formResources.GetObject("imglstMainMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstMainMenu.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstMainMenu.Images.SetKeyName(0, "")
        Me.imglstMainMenu.Images.SetKeyName(1, "")
        Me.imglstMainMenu.Images.SetKeyName(2, "")
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(783, 357)
        Me.Icon = CType(formResources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region " CODE INITIALISATION "
    ''' <summary>
    ''' The designer setup runs first, so the image lists exist before anything else touches the
    ''' form.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' With UserPaint and DoubleBuffer, the form is painted to an off-screen buffer and then
        ' shown in one step.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        'code pour empecher l'affichage d'un ecran tout blanc au demarrage

        Dim scmdline As String() = Environment.GetCommandLineArgs()
        ' Only a single argument counts, and it must end in ".renrenia" (case-sensitive) and exist. Any
        ' other command line leaves the default marking file empty.
        If (scmdline.Length = 2 AndAlso scmdline(1).EndsWith(".renrenia") AndAlso File.Exists(scmdline(1))) Then
            ' Index 0 of GetCommandLineArgs is the executable itself, so Length = 2 means exactly
            ' one user argument. "prog.exe job.renrenia" is accepted if the file exists, and
            ' "prog.exe a b" is ignored.
            DefaultMarkingFileInCommandLine = scmdline(1)
        End If

    End Sub ' New

#End Region




    ''' <summary>
    ''' StartupPath has no trailing separator, so each path adds its own backslash. The paths are
    ''' built once, when the form is created.
    ''' </summary>
    Private strZalrinoExchangeFolderPathFile As String = Application.StartupPath & "\efp.conf"
    Private strObtanixScanPasswordFile As String = Application.StartupPath & "\sp.conf"
    Private strObtanixRS232File As String = Application.StartupPath & "\rs.conf"


#Region "PRIVATE FUNCTIONS"
    '
    ' LIT LE MOT DE PASSE DANS LE FICHIER CRYPTE "TECH.SAV"
    ' SI LE FICHIER N'EXISTE PAS, IL EST REINIALISE A "12345"
    '
    Private Sub ReadPass()

        ' PassFile comes from m_ApplicationParameters, so the parameters must already be loaded.
        If System.IO.File.Exists(m_ApplicationParameters.PassFile) Then

            Dim lecteur As New System.IO.StreamReader(m_ApplicationParameters.PassFile, System.Text.Encoding.UTF8)
            Dim pass As String = lecteur.ReadLine
            ' Only the first line is read, and it is decrypted with the same key string used when
            ' the file is written below.
            m_ApplicationParameters.AdminPass = clsEncryption.DecryptString128Bit(pass, "tech.sav")
            lecteur.Close()
        Else '  file don't exist 
            ' AdminPass is set before the file is written, so the application has a password in
            ' memory even when no file existed.
            m_ApplicationParameters.AdminPass = "12345"  'default password

            ' False means overwrite, not append.
            Dim sw As New System.IO.StreamWriter(m_ApplicationParameters.PassFile, False, System.Text.Encoding.UTF8)
            sw.Write(clsEncryption.EncryptString128Bit(m_ApplicationParameters.AdminPass, "tech.sav"))
            sw.Close()

        End If

    End Sub

    ''' <summary>
    ''' Opens every active serial link, then every active network link. iUCIndex counts accepted
    ''' machines, and UC grows one slot per opened link. The slot is kept only if a machine was
    ''' recognised and is not in reset-default.
    ''' </summary>
    Private Sub ScanConnectedCCU()

        Dim CommunicationPort As Communication.GenericCommunication
        Dim bLinkOpen As Boolean
        Dim iUCIndex As Integer = 0
        Dim i As Integer
        Dim RegKey As RegistryKey

        ' UC is left as it is, and DisplayCUForms has already cleared it.
        If m_ApplicationParameters.RS232Connections Is Nothing AndAlso m_ApplicationParameters.EthernetConnections Is Nothing Then
            bNoneMachineConnected = True
            Exit Sub
        End If

        If Not m_ApplicationParameters.RS232Connections Is Nothing Then

            ' Inactive entries are skipped and never add a UC slot.
            For i = 0 To m_ApplicationParameters.RS232Connections.GetUpperBound(0)
                If m_ApplicationParameters.RS232Connections(i).Active Then

                    CommunicationPort = New Communication.CRs232

                    ' The values from the connection entry are cast to the types CRs232.open
                    ' takes. A port that fails to open is closed in the Else branch without
                    ' touching UC.
                    bLinkOpen = CType(CommunicationPort, CRs232).open(CType(m_ApplicationParameters.RS232Connections(i).COMPort, Integer), CType(m_ApplicationParameters.RS232Connections(i).Bauds, Integer), m_ApplicationParameters.RS232Connections(i).DataBits, CType(m_ApplicationParameters.RS232Connections(i).Parity, CRs232.DataParity), CType(m_ApplicationParameters.RS232Connections(i).StopBits, CRs232.DataStopBit), 100000)


                    'Recherche de la transelation
                    If bLinkOpen Then

                        'Augmente de 1 le nombre de machine connecte
                        ReDim Preserve UC(iUCIndex)


                        '1ere partie
                        Dim UCFound As UCTranslation.UnitController = Nothing
                        ' UCFound starts as Nothing and is read back right after this constructor
                        ' runs. UCWindow itself is not used again here.
                        Dim UCWindow As New UCTranslation.GenericUC(CommunicationPort, UCFound, m_ApplicationParameters, "mm", "", 100)
                        UC(iUCIndex) = CType(UCFound, UCTranslation.Uc)


                        ' UC(iUCIndex) is read back after the translation object is built. A
                        ' slot still empty here means no machine answered on this link.
                        If Not UC(iUCIndex) Is Nothing AndAlso Not UC(iUCIndex).m_Machine.ResetDefault Then

                            ' The registry subkey is named after the machine's head type. It can
                            ' be Nothing, which is checked before the travel values are read.
                            RegKey = RegEdit.keyMachines.OpenSubKey(UC(iUCIndex).m_Machine.Tete)

                            UC(iUCIndex).m_Machine.Connected = True
                            UC(iUCIndex).m_Machine.Name = m_ApplicationParameters.RS232Connections(i).Name

                            UC(iUCIndex).m_Machine.CommType = CommType.Rs232
                            ' Stored as port, baud rate, parity, data bits and stop bits. This is
                            ' not the argument order of open, which puts data bits before parity.
                            UC(iUCIndex).m_Machine.CommParameters = m_ApplicationParameters.RS232Connections(i).COMPort & "," & m_ApplicationParameters.RS232Connections(i).Bauds & "," & CStr(m_ApplicationParameters.RS232Connections(i).Parity) & "," & CStr(m_ApplicationParameters.RS232Connections(i).DataBits) & "," & CStr(m_ApplicationParameters.RS232Connections(i).StopBits)

                            If Not RegKey Is Nothing Then

                                ' When the values are missing, the travel defaults to 0 and EM
                                ' defaults to False.
                                UC(iUCIndex).m_Machine.CourseX = CSng(RegKey.GetValue("XPath", 0))
                                UC(iUCIndex).m_Machine.CourseY = CSng(RegKey.GetValue("YPath", 0))
                                UC(iUCIndex).m_Machine.EM = CBool(RegKey.GetValue("EM", False))
                            End If
                            ' Every machine accepted in this scan gets the same generation,
                            ' whichever link it came through.
                            UC(iUCIndex).m_Machine.CUGeneration = CUGeneration.UC5G

                            '2eme partie
                            UC(iUCIndex).SetUnit(m_ApplicationParameters.Units)

                            '1ere partie
                            If Not UC(iUCIndex).m_Machine.Tete Is Nothing AndAlso (UC(iUCIndex).m_Machine.Tete.Trim.ToUpper = "XF510SP" OrElse UC(iUCIndex).m_Machine.Tete.Trim.ToUpper = "XF510DP") Then
                                'Default before
                                UC(iUCIndex).tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
                                ' Both columns must exist in tbFilesInformations, because
                                ' Columns(name) gives Nothing for an unknown column.
                                UC(iUCIndex).tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
                            End If

                            ' The index moves on only after a machine is accepted, so the next
                            ' link reuses no slot.
                            iUCIndex += 1

                        ElseIf UC(iUCIndex) Is Nothing OrElse Not UC(iUCIndex).m_Machine.ResetDefault Then
                            ' The If above has already failed, so in practice this branch is
                            ' reached only when UC(iUCIndex) is Nothing, meaning no machine was
                            ' found. Accepted links keep their port open.
                            CommunicationPort.Close()
                            ' Removes the empty slot just added. Example: if slots 0 and 1 exist
                            ' and slot 1 is empty, UC shrinks to slot 0 only. If slot 0 was the
                            ' only slot, UC becomes Nothing.
                            If UC.GetUpperBound(0) > 0 Then
                                ReDim Preserve UC(UC.GetUpperBound(0) - 1)
                            Else
                                UC = Nothing
                            End If

                        Else
                            ' A reset-default machine stays in its slot marked connected, and the
                            ' next opened link takes the next slot.
                            UC(iUCIndex).m_Machine.Connected = True
                            iUCIndex += 1
                        End If
                        'Fin de recherce de la translation 1

                    Else
                        ' The port could not be opened, so UC is not resized.
                        CommunicationPort.Close()
                    End If
                End If
            Next
        End If

        'recherche de la machine en ethernet connecter
        If Not m_ApplicationParameters.EthernetConnections Is Nothing Then

            ' Network links follow the same accept, shrink and reset-default rules as the serial
            ' loop, and they take the slots after the serial machines.
            For i = 0 To m_ApplicationParameters.EthernetConnections.GetUpperBound(0)
                If m_ApplicationParameters.EthernetConnections(i).Active Then

                    CommunicationPort = New Communication.CTCPIP

                    ' The IP address and the port from the entry are passed to CTCPIP.open.
                    bLinkOpen = CType(CommunicationPort, CTCPIP).open(m_ApplicationParameters.EthernetConnections(i).IP, CType(m_ApplicationParameters.EthernetConnections(i).Port, Integer), True)


                    'Recherche de la transelation
                    If bLinkOpen Then

                        'Augmente de 1 le nombre de machine connecte
                        ReDim Preserve UC(iUCIndex)


                        '1ere partie
                        Dim UCFound As UCTranslation.UnitController = Nothing
                        Dim UCWindow As New UCTranslation.GenericUC(CommunicationPort, UCFound, m_ApplicationParameters, "mm", "", 100)
                        UC(iUCIndex) = CType(UCFound, UCTranslation.Uc)


                        If Not UC(iUCIndex) Is Nothing AndAlso Not UC(iUCIndex).m_Machine.ResetDefault Then

                            RegKey = RegEdit.keyMachines.OpenSubKey(UC(iUCIndex).m_Machine.Tete)

                            UC(iUCIndex).m_Machine.Connected = True

                            UC(iUCIndex).m_Machine.Name = m_ApplicationParameters.EthernetConnections(i).Name
                            UC(iUCIndex).m_Machine.CommType = CommType.TcpIp
                            UC(iUCIndex).m_Machine.CommParameters = m_ApplicationParameters.EthernetConnections(i).IP & "," & m_ApplicationParameters.EthernetConnections(i).Port

                            If Not RegKey Is Nothing Then

                                UC(iUCIndex).m_Machine.CourseX = CSng(RegKey.GetValue("XPath", 0))
                                UC(iUCIndex).m_Machine.CourseY = CSng(RegKey.GetValue("YPath", 0))
                                UC(iUCIndex).m_Machine.EM = CBool(RegKey.GetValue("EM", False))
                            End If
                            UC(iUCIndex).m_Machine.CUGeneration = CUGeneration.UC5G

                            '2eme partie
                            UC(iUCIndex).SetUnit(m_ApplicationParameters.Units)

                            '1ere partie
                            If Not UC(iUCIndex).m_Machine.Tete Is Nothing AndAlso (UC(iUCIndex).m_Machine.Tete.Trim.ToUpper = "XF510SP" OrElse UC(iUCIndex).m_Machine.Tete.Trim.ToUpper = "XF510DP") Then
                                'Default before
                                UC(iUCIndex).tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
                                UC(iUCIndex).tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
                            End If
                            iUCIndex += 1

                        ElseIf UC(iUCIndex) Is Nothing OrElse Not UC(iUCIndex).m_Machine.ResetDefault Then
                            ' Reached only when no machine answered on this network link.
                            CommunicationPort.Close()
                            If UC.GetUpperBound(0) > 0 Then
                                ReDim Preserve UC(UC.GetUpperBound(0) - 1)

                            Else
                                UC = Nothing
                            End If
                        Else
                            UC(iUCIndex).m_Machine.Connected = True
                            iUCIndex += 1
                        End If
                        'Fin de recherce de la translation 1

                    Else
                        CommunicationPort.Close()
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds every machine panel from a fresh scan. When bTestConnection is True, each new panel
    ''' also has its interface language applied.
    ''' </summary>
    Private Sub DisplayCUForms(Optional ByVal bTestConnection As Boolean = False)

        Cursor.Current = Cursors.WaitCursor

        Dim i As Integer
        Dim MaxCount As Integer
        Dim fm As frmInteroperability
        ' Old panels are torn down first so that their ports are closed before the same links are
        ' opened again by the scan.
        If Not CCUControl Is Nothing Then
            'Destroy Previous created form
            For i = 0 To CCUControl.GetUpperBound(0)
                ' Empty slots are skipped.
                If CCUControl(i) Is Nothing Then Continue For

                ' le thread de communication s'est initialize dans le formulaire principal
                ' il faut donc egalement le terminer dans le formulaire principal
                If Not CCUControl(i).m_UC.m_CommunicationPort Is Nothing Then
                    CCUControl(i).m_UC.m_CommunicationPort.Close()
                End If

                CCUControl(i).Dispose()

                CCUControl(i) = Nothing

                ' UC can be shorter than CCUControl, so the index is checked before the slot is
                ' cleared.
                If Not UC Is Nothing AndAlso i <= UC.GetUpperBound(0) Then UC(i) = Nothing

            Next
        End If

        ' ScanConnectedCCU grows UC with ReDim Preserve starting from slot 0, so both arrays must
        ' start empty or old entries would remain.
        UC = Nothing
        CCUControl = Nothing
        m_iCurrentCCU = 0

        ScanConnectedCCU()

        ' UC is Nothing only when the scan recognised no machine.
        If Not UC Is Nothing Then

            'Array Initialisation
            MaxCount = UC.GetUpperBound(0)
            ' ReDim Preserve on a Nothing array just allocates it, giving CCUControl the same
            ' bounds as UC.
            ReDim Preserve CCUControl(MaxCount)

            For i = 0 To MaxCount

                ' Each panel receives its machine, the shared parameters and this form.
                CCUControl(i) = New CCUControl(UC(i), m_ApplicationParameters, Me)

                CCUControl(i).Dock = DockStyle.Fill
                ' Every panel raises its events into the same handlers on this form.
                AddHandler CCUControl(i).LanguageChange, AddressOf SetInterfaceLanguage
                AddHandler CCUControl(i).FilePathChange, AddressOf FilePathChanged
                AddHandler CCUControl(i).MarkingFileSave, AddressOf MarkingFileSaved
                AddHandler CCUControl(i).ShowChronoChange, AddressOf ShowChronoChanged
                AddHandler CCUControl(i).RecentFileDoesntExist, AddressOf DeleteRecentFile


                ' All panels are docked to fill the same client area.
                Controls.Add(CCUControl(i))

                If bTestConnection Then
                    CCUControl(i).SetInterfaceLanguage("")
                End If

                ' calcul des droits d'acces
                CCUControl(i).AccessManagement(m_ApplicationParameters)

                ' Only machines that are connected and not in autonomous mode go through the
                ' series checks and the clock sync.
                If UC(i).m_Machine.Connected AndAlso Not UC(i).m_Machine.AutonomousModeActive Then       ' idem a UC(i).UC_Connected

                    ' A connected machine with no series has its panel removed, and the loop moves on
                    ' to the next machine. bResetDefault is kept for the message shown below.
                    If UC(i).m_Machine.Serie Is Nothing Then
                        ' The message at the end of this method depends on this value.
                        bResetDefault = UC(i).m_Machine.ResetDefault
                        MachineConnected = False
                        Controls.Remove(CCUControl(i))   ' retour false
                        Continue For
                    End If

                    fm = New frmInteroperability
                    ' Whether the dialog is shown depends on both the software name and the series
                    ' prefix. Example: with "T500W", a series "PS1" loads one machine list and
                    ' "P52" loads another, while with "G5000W" a series "PS1" shows no dialog.
                    Select Case m_ApplicationParameters.SoftwareName
                        Case "PW05"
                            If UC(i).m_Machine.Serie.StartsWith("XF") OrElse UC(i).m_Machine.Serie.StartsWith("SV") OrElse UC(i).m_Machine.Serie.StartsWith("MR") OrElse UC(i).m_Machine.Serie.StartsWith("PS") Then
                                ' Cancel disposes the form and ends the whole process at once,
                                ' skipping any machines not yet handled.
                                If (fm.ShowDialog(Me) = DialogResult.Cancel) Then
                                    Dispose()
                                    End

                                Else
                                    If UC(i).m_Machine.Serie.StartsWith("XF") OrElse UC(i).m_Machine.Serie.StartsWith("SV") OrElse UC(i).m_Machine.Serie.StartsWith("MR") Then
                                        GetTechniforMachines()
                                    End If
                                    If UC(i).m_Machine.Serie.StartsWith("PS") Then
                                        GetBelnovelMachines()
                                    End If
                                End If
                            End If
                        Case "T500W"
                            If UC(i).m_Machine.Serie.StartsWith("P") Then
                                If (fm.ShowDialog(Me) = DialogResult.Cancel) Then
                                    Dispose()
                                    End

                                Else
                                    If UC(i).m_Machine.Serie.StartsWith("PS") Then
                                        GetBelnovelMachines()
                                    Else
                                        GetVelsatraMachines()

                                    End If
                                End If
                            End If
                        Case "G5000W"
                            If UC(i).m_Machine.Serie.StartsWith("P5") OrElse UC(i).m_Machine.Serie.StartsWith("XF") OrElse UC(i).m_Machine.Serie.StartsWith("SV") OrElse UC(i).m_Machine.Serie.StartsWith("MR") Then
                                If (fm.ShowDialog(Me) = DialogResult.Cancel) Then
                                    Dispose()
                                    End

                                Else
                                    If UC(i).m_Machine.Serie.StartsWith("P5") Then
                                        GetVelsatraMachines()
                                    End If

                                    If UC(i).m_Machine.Serie.StartsWith("XF") OrElse UC(i).m_Machine.Serie.StartsWith("SV") OrElse UC(i).m_Machine.Serie.StartsWith("MR") Then
                                        GetTechniforMachines()
                                    End If

                                End If
                            End If

                    End Select


                    ' Only when StartupSynchronizeDateTime is set and the version is 3.02 or
                    ' higher. Date and time are sent as unpadded numbers, so 5 March is sent as
                    ' "5" and "3".
                    If m_ApplicationParameters.StartupSynchronizeDateTime AndAlso UC(i).m_Machine.iVersion >= 3.02F Then
                        UC(i).SetDateValue(Now.Day.ToString, Now.Month.ToString, Now.Year.ToString)
                        UC(i).SetHourValue(CStr(Now.Hour), CStr(Now.Minute), CStr(Now.Second))
                    End If


                    MachineConnected = True
                Else
                    ' A machine that is not connected clears the reset-default flag, even when an
                    ' earlier machine had set it.
                    bResetDefault = False
                    ' A machine with an activated serial connection counts as connected even
                    ' though it skipped the checks above.
                    If UC(i).m_Machine.RS232ActivatedConnection Then
                        bRS232Activated = True
                        MachineConnected = True
                    Else
                        MachineConnected = False
                    End If

                End If

            Next

            ' With an activated serial connection, machine 0 is selected and its menu entry is
            ' clicked. Otherwise the last machine is selected, so three machines give
            ' m_iCurrentCCU = 2.
            If bRS232Activated Then 'autonomous mode machine connectedb but pseudo
                m_iCurrentCCU = 0
                tlbCURefresh(False)
                CUMenu.MenuItems(0).PerformClick()
            Else
                m_iCurrentCCU = MaxCount
                tlbCURefresh(False)
            End If


            ' The independent-mode handling runs only when FormLoad is False and depends only on
            ' the selected machine.
            If UC(m_iCurrentCCU).m_Machine.AutonomousModeActive AndAlso Not FormLoad Then
                MachineInIndependentMode()
            End If


            ' Because MachineConnected reflects only the last machine, a connected first machine
            ' followed by an unconnected last machine still shows this message.
            If Not MachineConnected AndAlso (FormLoad = False Or bRetryConnectionTest) Then
                If bResetDefault Then
                    MsgBox("Reset default", MsgBoxStyle.Exclamation, "Reset")
                Else
                    MsgBox(Globalizer.GetString("NoMachineConnected"), MsgBoxStyle.Exclamation, "Machine")
                End If
                'new connection test only one time
                ForceVirtualCUChoice(True, "")

            End If
        Else 'if unable to connect no UC matchh
            ' This flag is set here, but the other flags from a previous call keep their values.
            bNoneMachineConnected = True

        End If

        ' This is skipped when a cancelled dialog has already ended the process.
        Cursor.Current = Cursors.Arrow

    End Sub


#End Region

End Class
