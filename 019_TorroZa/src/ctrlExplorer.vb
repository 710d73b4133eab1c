' Combines a drive picker, a folder tree and a file list into one browsing control and passes
' their selection changes on to the host. A drive change rebuilds the folder tree from that drive.
' A folder change refills the file list with files of the current extension, and
' SelectedFolderChanged is raised only when that refill reports success. Picking an extension in
' the combo box sets CurrentExtension, which reloads the list from the selected folder. On load
' the splitter is placed and InitialPath is applied, so the start folder is set only once the
' child controls exist.
Imports CommonStructure

Public Class ctrlExplorer
    Inherits System.Windows.Forms.UserControl
    Private m_SelectedFiles() As String
    Public Event SelectedFileChanged()
    Public Event SelectedFolderChanged()
    ''' <summary>
    ''' Backing array for Extensions; its items fill the combo box, and its length decides whether
    ''' the box is shown at all.
    ''' </summary>
    Private m_strExtensions() As String

    Public ReadOnly Property SelectedDrive() As String
        Get
            Return CtrlDrives.SelectedDrive
        End Get
    End Property
    Public ReadOnly Property SelectedFolder() As String
        Get
            Return CtrlFolders.SelectedFolder
        End Get
    End Property
    Public ReadOnly Property SelectedFiles() As String()
        Get
            Return LsvPCFiles.SelectedFiles
        End Get
    End Property
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(GetType(System.String), "Main"), System.ComponentModel.Description("Default Directory Definition")> _
    Public Property Extensions() As String()
        Get
            Extensions = m_strExtensions
        End Get
        Set(ByVal Value As String())
            m_strExtensions = Value
            If Not m_strExtensions Is Nothing Then
                cmbFileExtension.Items.Clear()
                cmbFileExtension.BeginUpdate()
                cmbFileExtension.Items.AddRange(m_strExtensions)
                cmbFileExtension.EndUpdate()
                ' Selecting the first item raises SelectedIndexChanged, which sets
                ' CurrentExtension and reloads the files, so assigning Extensions also refreshes
                ' the list.
                cmbFileExtension.SelectedIndex = 0
                ' An upper bound of 0 means exactly one extension, e.g. {"txt"}, so there is
                ' nothing to choose and the combo box is hidden.
                If m_strExtensions.GetUpperBound(0) = 0 Then
                    cmbFileExtension.Visible = False
                Else
                    cmbFileExtension.Visible = True
                End If
            End If
        End Set
    End Property
    Private m_strCurrentExtension As String
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(GetType(System.String), "Main"), System.ComponentModel.Description("Current Extension")> _
Public Property CurrentExtension() As String
        Get
            CurrentExtension = m_strCurrentExtension
        End Get
        Set(ByVal Value As String)
            m_strCurrentExtension = Value
            ' Every assignment reloads the list with the new filter, even when the value is the
            ' same as before.
            ReloadFiles()
        End Set
    End Property
    Private m_bMultiSelect As Boolean = False
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(GetType(Boolean), "False"), System.ComponentModel.Description("Allows MultiSelection")> _
    Public Property MultiSelect() As Boolean
        Get
            MultiSelect = m_bMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            m_bMultiSelect = Value
            LsvPCFiles.MultiSelect = m_bMultiSelect
        End Set
    End Property
    ''' <summary>
    ''' Also the starting folder applied on Load; a path that doesn't exist is stored but has no
    ''' effect on the drive or the tree.
    ''' </summary>
    Private m_InitialPath As String = "C:\"

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(GetType(System.String), "C:\"), System.ComponentModel.Description("Initial Path")> _
    Public Property InitialPath() As String
        Get
            InitialPath = m_InitialPath
        End Get
        Set(ByVal Value As String)
            m_InitialPath = Value
            If IO.Directory.Exists(m_InitialPath) Then

                ' The drive is switched to the path's root first, e.g. "C:\" for "C:\Data\Logs".
                ' The tree is then rooted at the full path rather than at the drive.
                CtrlDrives.ChangeDrive(IO.Directory.GetDirectoryRoot(m_InitialPath))
                CtrlFolders.tvwFolderConstruction(m_InitialPath)
            End If
        End Set
    End Property
#Region "Control Events"
    Private Sub CtrlDrives_DriveChange(ByVal strDrive As String) Handles CtrlDrives.DriveChange
        CtrlFolders.tvwFolderConstruction(strDrive)
    End Sub
    Private Sub CtrlFolders_FolderChange(ByVal strPath As String) Handles CtrlFolders.FolderChange
        ' The list is refilled first, and the folder event is raised only when that refill returns
        ' True.
        If LsvPCFiles.lsbConstruction(strPath, m_strCurrentExtension) Then
            RaiseEvent SelectedFolderChanged()
        End If
    End Sub

    Private Sub lsvPCFiles_SelectedFileChanged() Handles LsvPCFiles.SelectedFileChanged
        RaiseEvent SelectedFileChanged()
    End Sub

    Private Sub ctrlExplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim CSplit As New CSplitter

        CSplit.AddSplitter(pnlDown, CtrlFolders, LsvPCFiles, True)
        ' Assigning the field back to the property runs its setter now that the child controls are
        ' loaded, so a value set before loading takes effect.
        InitialPath = m_InitialPath

    End Sub

    Private Sub cmbFileExtension_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFileExtension.SelectedIndexChanged
        CurrentExtension = cmbFileExtension.Text
    End Sub

#End Region
    Public Sub ReloadFiles()

        ' When the folder control reports "Error" instead of a path, the list is built from the
        ' selected drive instead.
        If CtrlFolders.SelectedFolder = ("Error") Then
            LsvPCFiles.lsbConstruction(CtrlDrives.SelectedDrive, m_strCurrentExtension)
        Else
            LsvPCFiles.lsbConstruction(CtrlFolders.SelectedFolder, m_strCurrentExtension)
        End If

    End Sub


End Class
