' Shows and edits the production settings for the data source named by the configuration's
' selection mode: Access, Excel or ASCII. The constructor stores the configuration object. The
' Load handler copies that source's fields into radio buttons, and the OK handler copies the radio
' buttons back into the same fields and writes them through the matching CommonStructure.RegEdit
' key. Both handlers branch on iSelectionMode, so the mode must be set before the form is shown
' and must stay the same while it is open. Cancel closes the form without touching the
' configuration or the stored values.
Option Explicit On
Public Class frmSemiAutomatedProductionConfiguration
    ''' <summary>
    ''' Used only in Load, to translate the form and to fetch the shared text for the two shutdown
    ''' buttons.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Read in Load and written only in the OK handler, so Cancel leaves it as it came in.
    ''' </summary>
    Private m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration

    ''' <summary>
    ''' InitializeComponent must run before any control is touched. The configuration is read only
    ''' later, in Load, so storing it afterwards is enough.
    ''' </summary>
    Public Sub New(ByRef pProductionModeConfig As CommonStructure.ProductionModeConfiguration)
        MyBase.New()
        InitializeComponent()
        Me.m_ProductionModeConfig = pProductionModeConfig
    End Sub
    Private Sub frmSemiAutomatedProductionConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globalizer.Globalize(Me)
        ' Both shutdown buttons, one in the PO group and one in the free selection group, get
        ' their text from the single key "AutomaticShutdownProduction".
        rdbAutomaticShutdownProductionPO.Text = Globalizer.GetString("AutomaticShutdownProduction")
        rdbAutomaticShutdownProductionFS.Text = Globalizer.GetString("AutomaticShutdownProduction")

        ' Each button is set by comparing the stored value with one enum member. The shutdown
        ' buttons are not set here, so a stored AutomaticShutdown value puts False into every
        ' button this block names, and the shutdown buttons keep the state they had after
        ' InitializeComponent. A mode that matches none of the three cases sets no button.
        Select Case m_ProductionModeConfig.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                rdbHoldInputNextPO.Checked = (m_ProductionModeConfig.iAccessPOProductionConfiguration = CommonStructure.ProductionByPOConfigurationEnum.HoldInputNextPO)
                ' These two comparisons read the same field, so at most one of them is True, and
                ' at most one free selection button is checked from here.
                rdbDisplayRecordsSelectionBox.Checked = (m_ProductionModeConfig.iAccessFreeSelectionProductionConfiguration = CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox)
                rdbAutomaticReinitializationOfSelection.Checked = (m_ProductionModeConfig.iAccessFreeSelectionProductionConfiguration = CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection)

                ' Example: a stored AllowMarkingWithPasswordInput gives False, False and True
                ' across these three lines.
                rdbIgnoreRecordsWithDuplicate.Checked = (m_ProductionModeConfig.iAccessDuplicateCheckingProductionConfiguration = CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.Ignore)
                rdbAllowMarkingAfterValidationRequest.Checked = (m_ProductionModeConfig.iAccessDuplicateCheckingProductionConfiguration = CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest)
                rdbAllowMarkingAfterPasswordInput.Checked = (m_ProductionModeConfig.iAccessDuplicateCheckingProductionConfiguration = CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput)
            Case CommonStructure.SelectionModeEnum.Excel
                rdbHoldInputNextPO.Checked = (m_ProductionModeConfig.iExcelPOProductionConfiguration = CommonStructure.ProductionByPOConfigurationEnum.HoldInputNextPO)
                rdbDisplayRecordsSelectionBox.Checked = (m_ProductionModeConfig.iExcelFreeSelectionProductionConfiguration = CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox)
                rdbAutomaticReinitializationOfSelection.Checked = (m_ProductionModeConfig.iExcelFreeSelectionProductionConfiguration = CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection)

                rdbIgnoreRecordsWithDuplicate.Checked = (m_ProductionModeConfig.iExcelDuplicateCheckingProductionConfiguration = CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.Ignore)
                rdbAllowMarkingAfterValidationRequest.Checked = (m_ProductionModeConfig.iExcelDuplicateCheckingProductionConfiguration = CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest)
                rdbAllowMarkingAfterPasswordInput.Checked = (m_ProductionModeConfig.iExcelDuplicateCheckingProductionConfiguration = CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput)
            ' ASCII has no PO or duplicate checking settings here, so those two group boxes are
            ' hidden and only the free selection buttons are set. The hidden buttons keep their
            ' initial state, which the OK handler does not read in this mode.
            Case CommonStructure.SelectionModeEnum.ASCII
                gbProductionByPO.Visible = False
                gbProductionWithDuplicateChecking.Visible = False
                rdbDisplayRecordsSelectionBox.Checked = (m_ProductionModeConfig.iASCIIFreeSelectionProductionConfiguration = CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox)
                rdbAutomaticReinitializationOfSelection.Checked = (m_ProductionModeConfig.iASCIIFreeSelectionProductionConfiguration = CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection)

        End Select
    End Sub
    ''' <summary>
    ''' Turns the radio buttons of the current mode back into integer enum values and stores them in
    ''' the configuration. It then writes each value under a fixed name through the key for that
    ''' mode. A mode that matches none of the cases saves nothing but still closes with OK.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Select Case m_ProductionModeConfig.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                ' Only the shutdown button is tested. If it is not checked, the result is
                ' HoldInputNextPO whatever rdbHoldInputNextPO shows. IIf returns Object, hence the
                ' CInt.
                m_ProductionModeConfig.iAccessPOProductionConfiguration = CInt(IIf(rdbAutomaticShutdownProductionPO.Checked, _
                                                                                             CommonStructure.ProductionByPOConfigurationEnum.AutomaticShutdown, _
                                                                                             CommonStructure.ProductionByPOConfigurationEnum.HoldInputNextPO))


                ' The buttons are tested in order: shutdown, then selection box, otherwise
                ' reinitialization. Example: with neither of the first two checked, the value
                ' becomes AutomaticReinitializationOfSelection, so that is the result even when no
                ' button in the group is checked.
                m_ProductionModeConfig.iAccessFreeSelectionProductionConfiguration = CInt(IIf(rdbAutomaticShutdownProductionFS.Checked, _
                                                                                      CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticShutdown, _
                                                                                      IIf(rdbDisplayRecordsSelectionBox.Checked, _
                                                                                          CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox, _
                                                                                          CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection)))


                ' Same three-way order: Ignore if its button is checked, otherwise validation
                ' request, otherwise password input.
                m_ProductionModeConfig.iAccessDuplicateCheckingProductionConfiguration = CInt(IIf(rdbIgnoreRecordsWithDuplicate.Checked, _
                                                                                   CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.Ignore, _
                                                                                   IIf(rdbAllowMarkingAfterValidationRequest.Checked, _
                                                                                       CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest, _
                                                                                       CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput)))

                ' Written only after all three fields are set, so the saved values match the
                ' configuration the caller sees. The Excel branch uses the same three value names
                ' on its own key.
                CommonStructure.RegEdit.keyProductionAccess.SetValue("POProductionConfig", m_ProductionModeConfig.iAccessPOProductionConfiguration)
                CommonStructure.RegEdit.keyProductionAccess.SetValue("FreeSelectionProductionConfig", m_ProductionModeConfig.iAccessFreeSelectionProductionConfiguration)
                CommonStructure.RegEdit.keyProductionAccess.SetValue("DuplicateCheckingProductionConfig", m_ProductionModeConfig.iAccessDuplicateCheckingProductionConfiguration)
            Case CommonStructure.SelectionModeEnum.Excel
                ' Same logic as the Access branch, but the results go into the Excel fields.
                m_ProductionModeConfig.iExcelPOProductionConfiguration = CInt(IIf(rdbAutomaticShutdownProductionPO.Checked, _
                                                                                             CommonStructure.ProductionByPOConfigurationEnum.AutomaticShutdown, _
                                                                                             CommonStructure.ProductionByPOConfigurationEnum.HoldInputNextPO))


                m_ProductionModeConfig.iExcelFreeSelectionProductionConfiguration = CInt(IIf(rdbAutomaticShutdownProductionFS.Checked, _
                                                                                      CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticShutdown, _
                                                                                      IIf(rdbDisplayRecordsSelectionBox.Checked, _
                                                                                          CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox, _
                                                                                          CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection)))


                m_ProductionModeConfig.iExcelDuplicateCheckingProductionConfiguration = CInt(IIf(rdbIgnoreRecordsWithDuplicate.Checked, _
                                                                                   CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.Ignore, _
                                                                                   IIf(rdbAllowMarkingAfterValidationRequest.Checked, _
                                                                                       CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest, _
                                                                                       CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput)))

                CommonStructure.RegEdit.keyProductionExcel.SetValue("POProductionConfig", m_ProductionModeConfig.iExcelPOProductionConfiguration)
                CommonStructure.RegEdit.keyProductionExcel.SetValue("FreeSelectionProductionConfig", m_ProductionModeConfig.iExcelFreeSelectionProductionConfiguration)
                CommonStructure.RegEdit.keyProductionExcel.SetValue("DuplicateCheckingProductionConfig", m_ProductionModeConfig.iExcelDuplicateCheckingProductionConfiguration)
            Case CommonStructure.SelectionModeEnum.ASCII
                ' Only the free selection setting is read and saved for ASCII. The PO and
                ' duplicate checking buttons hidden in Load are not consulted.
                m_ProductionModeConfig.iASCIIFreeSelectionProductionConfiguration = CInt(IIf(rdbAutomaticShutdownProductionFS.Checked, _
                                                                                      CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticShutdown, _
                                                                                      IIf(rdbDisplayRecordsSelectionBox.Checked, _
                                                                                          CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox, _
                                                                                          CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection)))
                CommonStructure.RegEdit.keyProductionASCII.SetValue("FreeSelectionProductionConfig", m_ProductionModeConfig.iASCIIFreeSelectionProductionConfiguration)
        End Select
        ' A caller that shows the form with ShowDialog can test for OK to know the configuration
        ' was updated and written.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Nothing is copied back, so the configuration and the stored values stay as they were before
    ''' the dialog opened.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
