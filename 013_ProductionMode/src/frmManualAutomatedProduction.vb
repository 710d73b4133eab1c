Imports NorteDor
Imports CommonStructure

Public Class frmManualAutomatedProduction

#Region "DECLARATIONS"

    Private Globalizer As New CGlobalize

    Private m_ProductionModeConfig As ProductionModeConfiguration

    Private bUsedInProductionByInputs As Boolean

    Private strMarkingFilePath As String

#End Region

#Region "CONSTRUCTOR & DESTRUCTOR"

    Public Sub New(ByVal pProductionModeConfig As ProductionModeConfiguration, Optional ByVal pUsedInProductionByInputs As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_ProductionModeConfig = pProductionModeConfig
        Me.bUsedInProductionByInputs = pUsedInProductionByInputs

    End Sub

#End Region

#Region "PROPERTIES"

    Public ReadOnly Property MarkingFilePath() As String
        Get
            Return Me.strMarkingFilePath
        End Get
    End Property

#End Region

#Region "INTERFACE"

#Region "Form"

    Private Sub frmMarkingFilesSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetInterfaceLanguage()
        ' Only the caption changes; both captions return Cancel and leave the caller to interpret
        ' it.
        If (bUsedInProductionByInputs = True) Then
            Me.btnStopProductionMode.Text = Me.Globalizer.GetString("btnCancel")
        End If

        ' Display the configured marking files folder.
        Me.lblMarkingFilesPath.Text = Me.m_ProductionModeConfig.strMarkingFilesFolder

        'Display the marking files.
        Dim atmFiles() As String = IO.Directory.GetFiles(Me.m_ProductionModeConfig.strMarkingFilesFolder)
        Me.lbMarkingFiles.Items.Clear()
        For i As Integer = 0 To atmFiles.GetUpperBound(0)
            ' This match is case-sensitive, so a file named X.RENRENIA is not listed.
            If IO.Path.GetFileName(atmFiles(i)).EndsWith(".renrenia") = True Then
                ' Only the bare name is shown, and OK appends ".renrenia" again, so this filter and
                ' that suffix must stay the same.
                Me.lbMarkingFiles.Items.Add(IO.Path.GetFileNameWithoutExtension(atmFiles(i)))
            End If
        Next

    End Sub

    Private Sub SetInterfaceLanguage()

        'Multilanguage Form
        Globalizer.Globalize(Me)

    End Sub


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' With nothing selected the dialog stays open and MarkingFilePath remains Nothing.
        If (Me.lbMarkingFiles.SelectedIndex >= 0) Then ' There is one marking file selected.
            ' The path is rebuilt from the label, which holds the configured folder, plus the
            ' listed name and ".renrenia". For example, folder D:\Marks and item Part1 give
            ' D:\Marks\Part1.renrenia.
            Me.strMarkingFilePath = Me.lblMarkingFilesPath.Text & "\" & Me.lbMarkingFiles.SelectedItem & ".renrenia"

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnStopProductionMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopProductionMode.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub lbMarkingFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbMarkingFiles.DoubleClick

        If (Me.lbMarkingFiles.SelectedIndex >= 0) Then ' There is one marking file selected.
            ' Routing through OK keeps the path building in one place.
            Me.btnOk.PerformClick()
        End If

    End Sub

#End Region

#End Region

End Class
