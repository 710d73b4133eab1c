' Edits the marking log file settings. On load, the settings held in the ApplicationParameters
' object passed to the constructor are copied into the controls. Apply writes the control values
' back into that object's LogFileConfig and saves each value by name through
' RegEdit.keyLogFile.SetValue. OK runs Apply and then closes. Cancel only closes, so anything
' already applied stays. The type combo sets the file extension, and the frequency handler uses it
' to preview the generated file names.
#Region "Imports"
Imports CommonStructure
Imports NorteDor
#End Region

#Region "frmLogFileConfiguration"
Public Class frmLogFileConfiguration
    Private Globalizer As New CGlobalize
#Region "Declaration"
    '* Form variables
    Private m_ApplicationParameters As ApplicationParameters

    ''' <summary>
    ''' Starts as the extension for type index 0. cmbType_SelectedIndexChanged changes it, and the
    ''' file name preview reads it.
    ''' </summary>
    Private strLogFileExtension As String = ".hst"
#End Region

#Region "Public Property"
    '* Access to the public variables 
    Public ReadOnly Property LogFileConf()
        Get
            ' Returns LogFileConfig from the parameters object. btnApply_Click updates that value,
            ' so read it after the dialog closes.
            LogFileConf = (m_ApplicationParameters.LogFileConfig)
        End Get
    End Property

#End Region

    '* Form constrcutor
    Public Sub New(ByVal pApplicationParams As ApplicationParameters)
        MyBase.New()
        InitializeComponent()
        m_ApplicationParameters = pApplicationParams
        ' SetInterfaceColors sets these colours again during Load.
        pctlogFile.BackColor = m_ApplicationParameters.MainColor
        pnlOkApplyCancel.BackColor = m_ApplicationParameters.MainColor
    End Sub

#Region "Event Functions"
    Private Sub frmLogFileConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globalizer.Globalize(Me)
        Text = Globalizer.GetString("mnuMarkingLogFile")

        ' These bindings make each control's Enabled follow a Checked state. For example, choosing
        ' rdbSeveralLogFiles unchecks rdbSingleLogFile, which disables txtFilename and enables
        ' cmbFrequency.
        gbConfiguration.DataBindings.Add("Enabled", Me.chkActivateMarkingLogFile, "Checked")
        txtFilename.DataBindings.Add("Enabled", Me.rdbSingleLogFile, "Checked")
        cmbFrequency.DataBindings.Add("Enabled", Me.rdbSeveralLogFiles, "Checked")
        nudFixedWidth.DataBindings.Add("Enabled", Me.rdbFixed, "Checked")

        ' If this changes Checked, CheckedChanged fires and sets the green or red caption colour.
        chkActivateMarkingLogFile.Checked = m_ApplicationParameters.LogFileConfig.bActivated

        ' A change here fires cmbType_SelectedIndexChanged, which sets the extension and calls the
        ' frequency handler. cmbFrequency is still empty at this point, so the preview is only
        ' correct after the items are added below.
        cmbType.SelectedIndex() = m_ApplicationParameters.LogFileConfig.iLogFileType
        txtAccessPath.Text = m_ApplicationParameters.LogFileConfig.strLogFileFolder

        rdbSingleLogFile.Checked = (m_ApplicationParameters.LogFileConfig.iLogFileFrequency = CommonStructure.LogFileFrequency.OnlyOne)
        txtFilename.Text = m_ApplicationParameters.LogFileConfig.strLogFileName
        rdbSeveralLogFiles.Checked = (m_ApplicationParameters.LogFileConfig.iLogFileFrequency <> CommonStructure.LogFileFrequency.OnlyOne)

        ' The order of these items fixes the mapping between combo index and stored frequency:
        ' index i means stored value i + 1. The code below, btnApply_Click and
        ' cmbFrequency_SelectedIndexChanged all rely on this.
        cmbFrequency.Items.Add(Globalizer.GetString("OneByYear"))
        cmbFrequency.Items.Add(Globalizer.GetString("OneByMonth"))
        cmbFrequency.Items.Add(Globalizer.GetString("OneByWeek"))
        cmbFrequency.Items.Add(Globalizer.GetString("OneByDay"))

        ' A stored frequency of 3 selects index 2, which is the week item. OnlyOne selects index
        ' 0, so the disabled combo still has a selection.
        cmbFrequency.SelectedIndex = IIf(m_ApplicationParameters.LogFileConfig.iLogFileFrequency = CommonStructure.LogFileFrequency.OnlyOne, _
                                                        0, _
                                                        m_ApplicationParameters.LogFileConfig.iLogFileFrequency - 1)

        chkHeader.Checked = m_ApplicationParameters.LogFileConfig.bLogFileHeader
        txtFieldSeparator.Text = m_ApplicationParameters.LogFileConfig.cLogFileFieldSeparator
        ' A field length of 0 means variable-width fields, and any positive length means fixed
        ' width.
        rdbVariable.Checked = (m_ApplicationParameters.LogFileConfig.iLogFileFieldLength = 0)

        rdbFixed.Checked = (m_ApplicationParameters.LogFileConfig.iLogFileFieldLength > 0)
        ' A length of 0 shows 1 in the width box, so a later switch to fixed width starts from 1.
        nudFixedWidth.Value = IIf(m_ApplicationParameters.LogFileConfig.iLogFileFieldLength > 0, _
                                  m_ApplicationParameters.LogFileConfig.iLogFileFieldLength, 1)
        SetInterfaceColors()
    End Sub

    Private Sub SetInterfaceColors()
        pctlogFile.BackColor = m_ApplicationParameters.MainColor
        pnlOkApplyCancel.BackColor = m_ApplicationParameters.MainColor
        '
        btnBrowse.BackColor = m_ApplicationParameters.SecondaryColor
        btnOK.BackColor = m_ApplicationParameters.SecondaryColor
        btnApply.BackColor = m_ApplicationParameters.SecondaryColor
        btnCancel.BackColor = m_ApplicationParameters.SecondaryColor
    End Sub

    ''' <summary>
    ''' gbConfiguration is also bound to this box. The colour shows at a glance whether logging is
    ''' on.
    ''' </summary>
    Private Sub chkActivateMarkingLogFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActivateMarkingLogFile.CheckedChanged

        gbConfiguration.Enabled = chkActivateMarkingLogFile.Checked

        If chkActivateMarkingLogFile.Checked Then
            chkActivateMarkingLogFile.ForeColor = System.Drawing.Color.Green
        Else
            chkActivateMarkingLogFile.ForeColor = System.Drawing.Color.Red
        End If

    End Sub

    ' OK button
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' PerformClick runs btnApply_Click, so OK saves everything before closing.
        btnApply.PerformClick()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ' Apply button
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' A blank name becomes "Histo" and a blank separator becomes ";". Both defaults are
        ' written into the text boxes, so they are saved and shown.
        If txtFilename.Text.Trim = "" Then
            txtFilename.Text = "Histo"
        End If
        If txtFieldSeparator.Text.Trim = "" Then
            txtFieldSeparator.Text = ";"
        End If

        m_ApplicationParameters.LogFileConfig.bActivated = chkActivateMarkingLogFile.Checked
        m_ApplicationParameters.LogFileConfig.iLogFileType = cmbType.SelectedIndex
        m_ApplicationParameters.LogFileConfig.strLogFileFolder = txtAccessPath.Text
        ' This reverses the load mapping. For example, combo index 1 is stored as frequency 2.
        m_ApplicationParameters.LogFileConfig.iLogFileFrequency = IIf(rdbSingleLogFile.Checked, CommonStructure.LogFileFrequency.OnlyOne, cmbFrequency.SelectedIndex + 1)
        m_ApplicationParameters.LogFileConfig.strLogFileName = txtFilename.Text
        m_ApplicationParameters.LogFileConfig.cLogFileFieldSeparator = txtFieldSeparator.Text
        ' Variable width stores 0. Otherwise the width box value is stored, for example 12.
        m_ApplicationParameters.LogFileConfig.iLogFileFieldLength = IIf(rdbVariable.Checked, 0, nudFixedWidth.Value)

        ' The registry values are written only after the in-memory configuration has been updated.
        RegEdit.keyLogFile.SetValue("Activated", m_ApplicationParameters.LogFileConfig.bActivated)
        RegEdit.keyLogFile.SetValue("Type", m_ApplicationParameters.LogFileConfig.iLogFileType)
        RegEdit.keyLogFile.SetValue("Folder", m_ApplicationParameters.LogFileConfig.strLogFileFolder)
        RegEdit.keyLogFile.SetValue("Frequency", m_ApplicationParameters.LogFileConfig.iLogFileFrequency)
        RegEdit.keyLogFile.SetValue("Name", m_ApplicationParameters.LogFileConfig.strLogFileName)
        RegEdit.keyLogFile.SetValue("FieldSeparator", m_ApplicationParameters.LogFileConfig.cLogFileFieldSeparator)
        RegEdit.keyLogFile.SetValue("FieldLength", m_ApplicationParameters.LogFileConfig.iLogFileFieldLength)

    End Sub
    ' Cancel button
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' This does not undo settings that an earlier Apply already stored.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged

        ' Any index other than 0, 1 or 2 leaves the previous extension in place.
        Select Case cmbType.SelectedIndex
            Case 0
                strLogFileExtension = ".hst"
            Case 1
                strLogFileExtension = ".csv"
            Case 2
                strLogFileExtension = ".mdb"
        End Select

        ' The ASCII options are shown only for type index 0.
        gbASCIISpecs.Visible = (cmbType.SelectedIndex = 0)
        lblExtension.Text = strLogFileExtension

        ' This rebuilds the file name preview with the new extension.
        cmbFrequency_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub cmbFrequency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFrequency.SelectedIndexChanged
        ' Only the four dated frequencies have a case. Any other value leaves the preview text
        ' unchanged.
        Select Case (cmbFrequency.SelectedIndex + 1)
            Case CommonStructure.LogFileFrequency.OneByYear
                txtLogFileName.Text = Now.Year.ToString + strLogFileExtension
            Case CommonStructure.LogFileFrequency.OneByMonth
                ' The preview shows the first and last numbered files of the current year. Week
                ' numbers go up to 53 and day numbers up to 366.
                txtLogFileName.Text = Now.Year & "-01" & strLogFileExtension & " --> " & Now.Year & "-12" & strLogFileExtension
            Case CommonStructure.LogFileFrequency.OneByWeek
                txtLogFileName.Text = Now.Year & "-01" & strLogFileExtension & " --> " & Now.Year & "-53" & strLogFileExtension
            Case CommonStructure.LogFileFrequency.OneByDay
                txtLogFileName.Text = Now.Year & "-01" & strLogFileExtension & " --> " & Now.Year & "-366" & strLogFileExtension
        End Select
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' Using disposes the dialog. If the user cancels, the previous path is kept.
        Using FBD As New System.Windows.Forms.FolderBrowserDialog()
            If FBD.ShowDialog() = DialogResult.OK Then
                txtAccessPath.Text = FBD.SelectedPath
            End If
        End Using
    End Sub

#End Region

End Class

#End Region
