' A dialog that edits which block, controller, date-code and transfer settings operators may use,
' held in the OperatorAccess member of the ApplicationParameters given to the constructor. The
' constructor localizes captions, hides the menus tab and colors the form. Load copies each
' OperatorAccess flag into its control. Apply writes each control back into OperatorAccess and
' into the keyOperatorAccess registry key, one value at a time. Ok runs Apply before closing,
' while Cancel closes without writing, so only changes saved by an earlier Apply survive.
Imports NorteDor
Imports CommonStructure

Public Class frmOperatorAccess

#Region "VARIABLES MEMBRES"

    ''' <summary>
    ''' Set once in the constructor; Load reads it, Apply writes into its OperatorAccess member, and
    ''' the OperatorAccess property reads that same member back.
    ''' </summary>
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters
    ''' <summary>
    ''' Used only by SetInterfaceLanguage to translate the form and the captions it sets by hand.
    ''' </summary>
    Private Globalizer As CGlobalize = New CGlobalize

#End Region

    ''' <summary>
    ''' After Ok or Apply this returns the flags chosen in the dialog; after Cancel it holds
    ''' whatever the last Apply stored, or the values given to the constructor if Apply never ran.
    ''' </summary>
    Public ReadOnly Property OperatorAccess() As CommonStructure.OperatorAccessStruct
        Get
            Return m_ApplicationParameters.OperatorAccess
        End Get
    End Property

    Public Sub New(ByVal oApplicationParameters As CommonStructure.ApplicationParameters)
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajouter une initialisation quelconque après l'appel InitializeComponent()
        m_ApplicationParameters = oApplicationParameters
        ' Removing the page from TabPages only hides it, so its controls are never shown; none of
        ' the handlers below read or write them.
        SetInterfaceLanguage()
        Me.tcOperatorModeConfig.TabPages.Remove(Me.tabMenus)

        'Setting main form's background color
        Me.BackColor = m_ApplicationParameters.MainColor
        ' The colors read m_ApplicationParameters, so they must stay after the assignment above.
        Me.pctOperatorModeConfig.BackColor = m_ApplicationParameters.MainColor
        Me.pnlOkApplyCancel.BackColor = m_ApplicationParameters.MainColor
        Me.btnApply.BackColor = m_ApplicationParameters.SecondaryColor
        Me.btnCancel.BackColor = m_ApplicationParameters.SecondaryColor
        Me.btnOk.BackColor = m_ApplicationParameters.SecondaryColor
        Me.btnCheckAll.BackColor = m_ApplicationParameters.SecondaryColor
        Me.btnUncheckAll.BackColor = m_ApplicationParameters.SecondaryColor
    End Sub

    Public Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
        ' Set after Globalize(Me) so these texts are the ones that remain on these tabs and the
        ' checkbox.
        Me.tabBlocks.Text = Globalizer.GetString("lblBlocks")
        Me.tabCCU.Text = Globalizer.GetString("lblCU")
        Me.tabMarkingFile.Text = Globalizer.GetString("lblMarkingFile")
        chkDatabaseProfile.Text = Globalizer.GetString("mnuDatabaseProfile")
        ' The title reuses a menu string, where "&" marks an access key; a form caption would show
        ' the "&" literally, so it is removed.
        Me.Text = Globalizer.GetString("mnuOperatorAccess").Replace("&", "")
    End Sub

#Region "EVENTS"

    Private Sub frmOperatorAccess_Load(ByVal sender As Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles MyBase.Load
        ' The two radio buttons are set as opposites so one of them is always selected, even if
        ' they sit in different containers; Apply stores only rdbFirstBlock, so "all blocks" is
        ' simply the False case.
        rdbFirstBlock.Checked = m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly
        rdbAllBlocks.Checked = Not rdbFirstBlock.Checked

        ' Each checkbox maps to the OperatorAccess field of the same meaning; Apply must write
        ' them back in matching pairs, or a setting shown here would not be saved.
        chkText.Checked = m_ApplicationParameters.OperatorAccess.Text
        chkX.Checked = m_ApplicationParameters.OperatorAccess.X
        chkY.Checked = m_ApplicationParameters.OperatorAccess.Y
        chkHeight.Checked = m_ApplicationParameters.OperatorAccess.Height
        chkAngle.Checked = m_ApplicationParameters.OperatorAccess.Angle
        chkCompression.Checked = m_ApplicationParameters.OperatorAccess.Compression
        chkSpacing.Checked = m_ApplicationParameters.OperatorAccess.Spacing
        chkRadius.Checked = m_ApplicationParameters.OperatorAccess.Radius

        chkVariables.Checked = m_ApplicationParameters.OperatorAccess.Variables
        chkCounters.Checked = m_ApplicationParameters.OperatorAccess.Counters
        chkShifts.Checked = m_ApplicationParameters.OperatorAccess.Shifts
        chkCCUDateTime.Checked = m_ApplicationParameters.OperatorAccess.CCUDateTime

        chkYears.Checked = m_ApplicationParameters.OperatorAccess.YearsCodes
        chkMonths.Checked = m_ApplicationParameters.OperatorAccess.MonthsCodes
        chkDays.Checked = m_ApplicationParameters.OperatorAccess.DaysCodes
        chkDaysOfMonth.Checked = m_ApplicationParameters.OperatorAccess.DaysOfMonthCodes
        chkHours.Checked = m_ApplicationParameters.OperatorAccess.HoursCodes

        chkMarkingFiles.Checked = m_ApplicationParameters.OperatorAccess.MarkingFilesTransfer
        chkLogos.Checked = m_ApplicationParameters.OperatorAccess.LogosTransfer
        chkFonts.Checked = m_ApplicationParameters.OperatorAccess.FontsTransfer

        chkInputsOutputs.Checked = m_ApplicationParameters.OperatorAccess.IO
        chkOptions.Checked = m_ApplicationParameters.OperatorAccess.Options

        chkFileVariables.Checked = m_ApplicationParameters.OperatorAccess.FileVariables
        chkFileCounters.Checked = m_ApplicationParameters.OperatorAccess.FileCounters
        chkXYAxis.Checked = m_ApplicationParameters.OperatorAccess.XYAxis
        chkRotativeDevice.Checked = m_ApplicationParameters.OperatorAccess.RotaryDevice
        chkZAxis.Checked = m_ApplicationParameters.OperatorAccess.ZAxis
        chkComment.Checked = m_ApplicationParameters.OperatorAccess.Comment
        chkDatabaseProfile.Checked = m_ApplicationParameters.OperatorAccess.DatabaseProfile
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, _
                               ByVal e As System.EventArgs) _
                               Handles btnApply.Click
        ' Each setting is stored in memory first and then in the registry. If a SetValue call
        ' throws partway through, the fields before it are already changed in both places and the
        ' ones after it are not.
        m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly = rdbFirstBlock.Checked
        ' The registry name differs from the field name here ("ApplyOnlyOnFirstBlock" vs
        ' ApplyOnFirstBlockOnly), so any code that reads the key must use this exact spelling.
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("ApplyOnlyOnFirstBlock", rdbFirstBlock.Checked)
        m_ApplicationParameters.OperatorAccess.Text = chkText.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Text", chkText.Checked)
        m_ApplicationParameters.OperatorAccess.X = chkX.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("X", chkX.Checked)
        m_ApplicationParameters.OperatorAccess.Y = chkY.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Y", chkY.Checked)
        m_ApplicationParameters.OperatorAccess.Height = chkHeight.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Height", chkHeight.Checked)
        m_ApplicationParameters.OperatorAccess.Angle = chkAngle.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Angle", chkAngle.Checked)
        m_ApplicationParameters.OperatorAccess.Compression = chkCompression.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Compression", chkCompression.Checked)
        m_ApplicationParameters.OperatorAccess.Spacing = chkSpacing.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Spacing", chkSpacing.Checked)
        m_ApplicationParameters.OperatorAccess.Radius = chkRadius.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Radius", chkRadius.Checked)

        m_ApplicationParameters.OperatorAccess.Variables = chkVariables.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Variables", chkVariables.Checked)
        m_ApplicationParameters.OperatorAccess.Counters = chkCounters.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Counters", chkCounters.Checked)
        m_ApplicationParameters.OperatorAccess.Shifts = chkShifts.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Shifts", chkShifts.Checked)
        m_ApplicationParameters.OperatorAccess.CCUDateTime = chkCCUDateTime.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("CCUDateTime", chkCCUDateTime.Checked)

        m_ApplicationParameters.OperatorAccess.YearsCodes = chkYears.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("YearsCodes", chkYears.Checked)
        m_ApplicationParameters.OperatorAccess.MonthsCodes = chkMonths.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("MonthsCodes", chkMonths.Checked)
        m_ApplicationParameters.OperatorAccess.DaysCodes = chkDays.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("DaysCodes", chkDays.Checked)
        m_ApplicationParameters.OperatorAccess.DaysOfMonthCodes = chkDaysOfMonth.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("DaysOfMonthCodes", chkDaysOfMonth.Checked)
        m_ApplicationParameters.OperatorAccess.HoursCodes = chkHours.Checked
        ' HoursCodes is saved under the name "Hours", unlike the other code settings, which keep
        ' the "Codes" suffix; code that reloads the key must use "Hours".
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Hours", chkHours.Checked)

        ' Transfer permissions for marking files, logos and fonts, saved under the same names as
        ' their fields.
        m_ApplicationParameters.OperatorAccess.MarkingFilesTransfer = chkMarkingFiles.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("MarkingFilesTransfer", chkMarkingFiles.Checked)
        m_ApplicationParameters.OperatorAccess.LogosTransfer = chkLogos.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("LogosTransfer", chkLogos.Checked)
        m_ApplicationParameters.OperatorAccess.FontsTransfer = chkFonts.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("FontsTransfer", chkFonts.Checked)

        m_ApplicationParameters.OperatorAccess.IO = chkInputsOutputs.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("IO", chkInputsOutputs.Checked)
        m_ApplicationParameters.OperatorAccess.Options = chkOptions.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Options", chkOptions.Checked)

        m_ApplicationParameters.OperatorAccess.FileVariables = chkFileVariables.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("FileVariables", chkFileVariables.Checked)
        m_ApplicationParameters.OperatorAccess.FileCounters = chkFileCounters.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("FileCounters", chkFileCounters.Checked)
        m_ApplicationParameters.OperatorAccess.XYAxis = chkXYAxis.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("XYAxis", chkXYAxis.Checked)
        m_ApplicationParameters.OperatorAccess.RotaryDevice = chkRotativeDevice.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("RotaryDevice", chkRotativeDevice.Checked)
        m_ApplicationParameters.OperatorAccess.ZAxis = chkZAxis.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("ZAxis", chkZAxis.Checked)
        m_ApplicationParameters.OperatorAccess.Comment = chkComment.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("Comment", chkComment.Checked)
        ' chkDatabaseProfile takes its caption from a menu string set in SetInterfaceLanguage, but
        ' it is saved like any other flag.
        m_ApplicationParameters.OperatorAccess.DatabaseProfile = chkDatabaseProfile.Checked
        CommonStructure.RegEdit.keyOperatorAccess.SetValue("DatabaseProfile", chkDatabaseProfile.Checked)
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnOk.Click
        ' Calling the Apply handler means Ok saves exactly the same values as Apply, so new
        ' settings only need adding in btnApply_Click.
        btnApply.PerformClick()
        ' The caller can check DialogResult.OK to learn that the settings were saved.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnCancel.Click
        ' Nothing is written here; any edits made since the last Apply are lost when the form
        ' closes.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only controls placed directly on tabBlocks are visited, so checkboxes on other tabs, or
    ''' inside a container on this tab, are left unchanged. A control on this tab whose name starts
    ''' with "chk" must be a CheckBox, or the CType cast throws. The radio buttons start with "rdb"
    ''' and are skipped, and nothing is saved until Apply or Ok.
    ''' </summary>
    Private Sub btnCheckAllBlocks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click
        For Each ctr As Control In tabBlocks.Controls
            If ctr.Name.StartsWith("chk") Then
                CType(ctr, CheckBox).Checked = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors btnCheckAllBlocks_Click with False and follows the same naming and placement rules;
    ''' the block scope choice from the radio buttons is not affected.
    ''' </summary>
    Private Sub btnUncheckAllBlocks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUncheckAll.Click
        For Each ctr As Control In tabBlocks.Controls
            If ctr.Name.StartsWith("chk") Then
                CType(ctr, CheckBox).Checked = False
            End If
        Next
    End Sub

#End Region

End Class
