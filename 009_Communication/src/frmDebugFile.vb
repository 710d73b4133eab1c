' Lets the user switch debug recording on or off and choose where the record file goes, writing
' the choices into the DebugFile passed to the constructor. Load fills the controls from that
' object's state, and the record buttons flip bSpyActivated and whether the file name can be
' edited. OK saves the name, folder and full path before closing, while Cancel turns recording
' off.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Text
Imports CommonStructure
Imports NorteDor

Public Class frmDebugFile

    Private m_DebugFile As DebugFile
    Private Globalizer As New CGlobalize

    Public Sub New(ByRef oDebugFile As DebugFile)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Kept after InitializeComponent so the handlers below can read and update it.
        m_DebugFile = oDebugFile
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' Opens the folder dialog at the current path, and the text changes only when the user
        ' confirms.
        fbdFileFolder.SelectedPath = txtPath.Text
        If (fbdFileFolder.ShowDialog() = DialogResult.OK) Then
            txtPath.Text = fbdFileFolder.SelectedPath
        End If
    End Sub

    Private Sub btnLaunchRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLaunchRecord.Click
        m_DebugFile.bSpyActivated = True
        btnLaunchRecord.Enabled = False
        btnStopRecord.Enabled = True
        lblStatus.Text = Globalizer.GetString("lblSaveInstr")
        ' The file name can be edited only while recording is on, matching the state that Load
        ' sets up.
        txtFilename.ReadOnly = False
    End Sub

    Private Sub btnStopRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStopRecord.Click
        m_DebugFile.bSpyActivated = False
        btnLaunchRecord.Enabled = True
        btnStopRecord.Enabled = False
        lblStatus.Text = Globalizer.GetString("lblNoSaveInstr")
        txtFilename.ReadOnly = True
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        m_DebugFile.strFileName = txtFilename.Text
        m_DebugFile.strFilePath = txtPath.Text
        ' Builds the full path with a backslash and a .txt suffix, so folder C:\Logs and name
        ' Debug give C:\Logs\Debug.txt, and bSpyActivated is left as the record buttons set it.
        m_DebugFile.strTotalFilePath = txtPath.Text + "\" + txtFilename.Text + ".txt"
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel always ends recording, even if it was running before the form opened.
        m_DebugFile.bSpyActivated = False
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmDebugFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (m_DebugFile.bSpyActivated) Then
            btnLaunchRecord.Enabled = False
            btnStopRecord.Enabled = True
            lblStatus.Text = Globalizer.GetString("lblSaveInstr")
            txtPath.Text = m_DebugFile.strFilePath
            txtFilename.Text = m_DebugFile.strFileName
            txtFilename.ReadOnly = False
        Else
            btnLaunchRecord.Enabled = True
            btnStopRecord.Enabled = False
            lblStatus.Text = Globalizer.GetString("lblNoSaveInstr")
            ' With recording off, the form offers the desktop and the name Debug as defaults.
            txtPath.Text = My.Computer.FileSystem.SpecialDirectories.Desktop
            txtFilename.Text = "Debug"
            txtFilename.ReadOnly = True
        End If

        SetInterfaceLanguage()
    End Sub
    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub
End Class
