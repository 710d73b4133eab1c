' Menu handlers that open production-mode dialogs, each built around the shared ProductionMode
' settings held in m_ApplicationParameters. Table selection writes the confirmed choice both to
' those settings and to the registry, branching on the current selection mode, while history
' confirmation triggers a production menu refresh.
#Region " Imports directives "
Imports CommonStructure.ParametersDefinition
Imports Communication.FileTransferSettings

Imports System.IO.Ports

Imports CommonStructure.Translation
Imports CommonStructure.ModulesParameters.CC
#End Region

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region " Variables "
#End Region
#Region " Menu Table - Register - ... "
    Private Sub mnuSelectionOfTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectionOfTable.Click
        Dim formSelectionTable As New ProductionMode.frmSemiAutomatedTableSelection(m_ApplicationParameters.ProductionMode)

        If formSelectionTable.ShowDialog() = DialogResult.OK Then
            ' Only the Access and Excel modes store the choice; any other mode leaves settings and
            ' registry untouched even after OK.
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    ' The in-memory field and the registry value are set together so the choice
                    ' persists, under "SemiAutomatedTable" for Access and "SemiAutomatedSheet" for
                    ' Excel.
                    m_ApplicationParameters.ProductionMode.strAccessSemiAutomatedTable = formSelectionTable.SemiAutomatedTable
                    CommonStructure.RegEdit.keyProductionAccess.SetValue("SemiAutomatedTable", formSelectionTable.SemiAutomatedTable)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.strExcelSemiAutomatedTable = formSelectionTable.SemiAutomatedTable
                    CommonStructure.RegEdit.keyProductionExcel.SetValue("SemiAutomatedSheet", formSelectionTable.SemiAutomatedTable)
            End Select
        End If

    End Sub

    Private Sub mnuProductionConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionConfiguration.Click
        Dim formProductionConfiguration As New ProductionMode.frmSemiAutomatedProductionConfiguration(m_ApplicationParameters.ProductionMode)

        ' The dialog result is not acted on here.
        If formProductionConfiguration.ShowDialog = DialogResult.OK Then

        End If
    End Sub

    Private Sub mnuODBCHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuODBCHistory.Click
        Dim formODBCHistory As New ProductionMode.frmODBCHistory(m_ApplicationParameters.ProductionMode)

        If formODBCHistory.ShowDialog = DialogResult.OK Then
            ' The menu is rebuilt only when the history dialog returns OK.
            RefreshProductionMenu()
        End If
    End Sub
#End Region

End Class
