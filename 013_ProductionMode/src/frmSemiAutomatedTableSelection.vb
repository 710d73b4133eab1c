' Lets the user pick the table used in semi-automated production: either the same table as
' automated production or another table from the configured Access database or Excel file. The
' load handler fills the combo box from the configuration for the current selection mode, leaves
' out the automated table and preselects the stored choice. SemiAutomatedTable then reports the
' result, with an empty string meaning "same table".
Imports System.Windows.Forms
Imports NorteDor

Public Class frmSemiAutomatedTableSelection
    Dim Globalizer As New NorteDor.CGlobalize
    Private m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration

    ''' <summary>
    ''' The empty-string result mirrors the load handler, which treats an empty stored table name as
    ''' "use the same table".
    ''' </summary>
    Public ReadOnly Property SemiAutomatedTable() As String
        Get
            If rdbUseSameTableThanAutomatedProduction.Checked = True Then
                Return ""
            Else
                Return CStr(cmbTables.SelectedItem)
            End If
        End Get
    End Property

    Public Sub New(ByRef pProductionModeConfig As CommonStructure.ProductionModeConfiguration)
        InitializeComponent()
        ' The configuration is only read here; the dialog writes nothing back to it.
        m_ProductionModeConfig = pProductionModeConfig
    End Sub

    Private Sub frmSemiAutomatedTableSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globalizer.Globalize(Me)
        Me.Text = Globalizer.GetString("gbTableUsedInSemiAutomatedProduction")

        ' This binding keeps the combo box enabled only while the specific-table option is
        ' checked, including when that option is set during load.
        cmbTables.DataBindings.Add("Enabled", rdbUseSpecificTableInSemiAutomatedProduction, "Checked")

        ' Any other selection mode leaves the list empty and both option buttons at their designer
        ' defaults.
        Select Case m_ProductionModeConfig.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                ' display selection mode
                lblDatabasePath.Text = m_ProductionModeConfig.strAccessDatabasePath
                lblSelectedTableName.Text = m_ProductionModeConfig.strAccessTableName

                ' add table list to the list
                cmbTables.Items.AddRange(m_ProductionModeConfig.strAccessTables)
                ' remove selected table
                cmbTables.Items.Remove(m_ProductionModeConfig.strAccessTableName)


                ' display selected table in the combobox
                rdbUseSpecificTableInSemiAutomatedProduction.Checked = Not m_ProductionModeConfig.strAccessSemiAutomatedTable = ""
                ' if no table selected, select first one
                If m_ProductionModeConfig.strAccessSemiAutomatedTable <> "" Then
                    ' The stored table is preselected and the specific-table option is checked
                    ' because the stored name is non-empty.
                    cmbTables.SelectedItem = m_ProductionModeConfig.strAccessSemiAutomatedTable

                ElseIf cmbTables.Items.Count > 0 Then
                    ' For example, tables {A, B, C} with automated table B give the list {A, C},
                    ' and with no stored choice A is shown while "same table" stays checked.
                    cmbTables.SelectedIndex = 0
                End If

            ' Same steps as the Access case, using the Excel file, its tables and its stored
            ' semi-automated table.
            Case CommonStructure.SelectionModeEnum.Excel
                ' display selection mode
                lblDatabasePath.Text = m_ProductionModeConfig.strExcelFilePath
                lblSelectedTableName.Text = m_ProductionModeConfig.strExcelTableName

                ' add table list to the list
                cmbTables.Items.AddRange(m_ProductionModeConfig.strExcelTables)
                ' remove selected table
                cmbTables.Items.Remove(m_ProductionModeConfig.strExcelTableName)

                ' display selected table in the combobox
                rdbUseSpecificTableInSemiAutomatedProduction.Checked = Not m_ProductionModeConfig.strExcelSemiAutomatedTable = ""
                ' if no table selected, select first one
                If m_ProductionModeConfig.strExcelSemiAutomatedTable <> "" Then
                    cmbTables.SelectedItem = m_ProductionModeConfig.strExcelSemiAutomatedTable
                ElseIf cmbTables.Items.Count > 0 Then
                    cmbTables.SelectedIndex = 0
                End If
        End Select

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The caller distinguishes OK from Cancel through DialogResult; the selection is still
        ' read from SemiAutomatedTable.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
