' Dialog that edits the marking-cycle display flags of a production mode configuration. Load
' copies the five flags into checkboxes, and the CheckedChanged handlers keep the dependent boxes
' cleared and disabled while no production box is ticked. OK writes the boxes back to the
' configuration, then stores each flag under its named value in keyProduction, and closes with OK.
' Cancel closes without writing anything.
Imports System.Windows.Forms
Imports CommonStructure

Public Class frmMarkingCycleConfiguration

    Dim Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Configuration given to the constructor; Load reads it and only btnOk_Click writes to it.
    ''' </summary>
    Dim m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration

    Public Sub New(ByRef pProductionModeConfig As CommonStructure.ProductionModeConfiguration)
        InitializeComponent()
        m_ProductionModeConfig = pProductionModeConfig

    End Sub

    Private Sub frmMarkingCycleConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Globalizer.Globalize(Me)
        ' The title is assigned after Globalize, so this menu string is the one the form shows.
        Me.Text = Globalizer.GetString("mnuConfigurationMarkingCycle")
        ' Setting Checked raises the CheckedChanged handlers below only when the value differs
        ' from the designer state, so the dependent boxes' Enabled states come from those handlers
        ' only in that case.
        chkInAutomatedProduction.Checked = m_ProductionModeConfig.bDisplayValidationBoxInAutomatedProduction
        chkInSemiAutomatedProduction.Checked = m_ProductionModeConfig.bDisplayValidationBoxInSemiAutomatedProduction
        chkShowMarkingFileName.Checked = m_ProductionModeConfig.bShowMarkingFileName
        chkShowNumberMarkings.Checked = m_ProductionModeConfig.bShowNumberOfMarkings
        chkAllowModificationNumberMarkings.Checked = m_ProductionModeConfig.bAllowModificationOnNumberOfMarkings
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Checkbox values reach the configuration only here; any other way of closing leaves it
        ' untouched.
        m_ProductionModeConfig.bDisplayValidationBoxInAutomatedProduction = chkInAutomatedProduction.Checked
        m_ProductionModeConfig.bDisplayValidationBoxInSemiAutomatedProduction = chkInSemiAutomatedProduction.Checked
        m_ProductionModeConfig.bShowMarkingFileName = chkShowMarkingFileName.Checked
        m_ProductionModeConfig.bShowNumberOfMarkings = chkShowNumberMarkings.Checked
        m_ProductionModeConfig.bAllowModificationOnNumberOfMarkings = chkAllowModificationNumberMarkings.Checked
        'Saving to registry editor
        CommonStructure.RegEdit.keyProduction.SetValue("ValidationBoxAutomatedProduction", m_ProductionModeConfig.bDisplayValidationBoxInAutomatedProduction)
        CommonStructure.RegEdit.keyProduction.SetValue("ValidationBoxSemiAutomatedProduction", m_ProductionModeConfig.bDisplayValidationBoxInSemiAutomatedProduction)
        CommonStructure.RegEdit.keyProduction.SetValue("ShowMarkingFileName", m_ProductionModeConfig.bShowMarkingFileName)
        CommonStructure.RegEdit.keyProduction.SetValue("ShowNumberOfMarkings", m_ProductionModeConfig.bShowNumberOfMarkings)
        CommonStructure.RegEdit.keyProduction.SetValue("AllowModifyNumberOfMarkings", m_ProductionModeConfig.bAllowModificationOnNumberOfMarkings)
        ' OK tells the caller that both the configuration and keyProduction now hold the new
        ' flags.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInProduction_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInAutomatedProduction.CheckedChanged, chkInSemiAutomatedProduction.CheckedChanged
        ' Example: with Automated off and Semi on, unchecking Semi makes both false, so the three
        ' display options are cleared here and disabled below; ticking either box again re-enables
        ' file name and number but leaves them unchecked.
        If chkInAutomatedProduction.Checked = False And chkInSemiAutomatedProduction.Checked = False Then
            chkShowMarkingFileName.Checked = False
            chkShowNumberMarkings.Checked = False
            chkAllowModificationNumberMarkings.Checked = False
        End If
        chkShowMarkingFileName.Enabled = chkInAutomatedProduction.Checked Or chkInSemiAutomatedProduction.Checked
        chkShowNumberMarkings.Enabled = chkInAutomatedProduction.Checked Or chkInSemiAutomatedProduction.Checked
        ' Allow-modification needs show-number checked as well as at least one production box.
        chkAllowModificationNumberMarkings.Enabled = chkShowNumberMarkings.Checked AndAlso (chkInAutomatedProduction.Checked Or chkInSemiAutomatedProduction.Checked)
    End Sub

    Private Sub chkShowNumberMarkings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowNumberMarkings.CheckedChanged
        ' Clearing show-number from chkInProduction_CheckedChanged also runs this handler, which
        ' looks only at show-number; that is why the other handler recomputes allow-modification's
        ' Enabled state with the production boxes included.
        chkAllowModificationNumberMarkings.Enabled = chkShowNumberMarkings.Checked
        ' Clearing show-number also clears allow-modification.
        If Not chkShowNumberMarkings.Checked Then chkAllowModificationNumberMarkings.Checked = False
    End Sub
End Class
