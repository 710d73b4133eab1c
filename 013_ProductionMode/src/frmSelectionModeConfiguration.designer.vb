Partial Class frmSelectionModeConfiguration
    Inherits System.Windows.Forms.Form

    Friend WithEvents gbSelectionOrder As System.Windows.Forms.GroupBox
    Friend WithEvents rdbZA As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAZ As System.Windows.Forms.RadioButton
    Friend WithEvents rdbOlderToNewer As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNewerToOlder As System.Windows.Forms.RadioButton
    Friend WithEvents btnBrowseFolder As System.Windows.Forms.Button
    Friend WithEvents txtFolderPath As System.Windows.Forms.TextBox

    Public Sub New(ByRef pProductionModeConfig As CommonStructure.ProductionModeConfiguration, _
                   ByVal pNumberOfInputs As Integer, Optional oSelectionMode As CommonStructure.SelectionModeEnum = CommonStructure.SelectionModeEnum.None)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_ProductionModeConfig = pProductionModeConfig
        iNumberOfInputs = pNumberOfInputs

        'Add any initialization after the InitializeComponent() call
        ' remove everything
        Dim iCounter As Integer
        For iCounter = 0 To MainTab.TabCount - 1
            MainTab.TabPages.RemoveAt(0)
        Next iCounter
        MainTab.TabPages.Add(tabAccess)
        MainTab.TabPages.Add(tabExcel)
        MainTab.TabPages.Add(tabASCII)
        MainTab.TabPages.Add(tabBarcode)
        MainTab.TabPages.Add(tabInputs)
        MainTab.TabPages.Add(tabFolderScanning)
        Select Case oSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                ' remove others
                MainTab.TabPages.Remove(tabExcel)
                MainTab.TabPages.Remove(tabASCII)
                MainTab.TabPages.Remove(tabBarcode)
                MainTab.TabPages.Remove(tabInputs)
            Case CommonStructure.SelectionModeEnum.Excel
                ' remove others
                MainTab.TabPages.Remove(tabAccess)
                MainTab.TabPages.Remove(tabASCII)
                MainTab.TabPages.Remove(tabBarcode)
                MainTab.TabPages.Remove(tabInputs)
            Case CommonStructure.SelectionModeEnum.ASCII
                ' remove others
                MainTab.TabPages.Remove(tabAccess)
                MainTab.TabPages.Remove(tabExcel)
                MainTab.TabPages.Remove(tabBarcode)
                MainTab.TabPages.Remove(tabInputs)
            Case CommonStructure.SelectionModeEnum.Barcode
                ' remove others
                MainTab.TabPages.Remove(tabAccess)
                MainTab.TabPages.Remove(tabExcel)
                MainTab.TabPages.Remove(tabASCII)
                MainTab.TabPages.Remove(tabInputs)
            Case CommonStructure.SelectionModeEnum.Inputs
                MainTab.TabPages.Remove(tabAccess)
                MainTab.TabPages.Remove(tabExcel)
                MainTab.TabPages.Remove(tabASCII)
                MainTab.TabPages.Remove(tabBarcode)
        End Select
        MainTab.TabPages.Remove(tabFolderScanning)

        MainTab.TabPages.Remove(tabCalnedex)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tabAccess As System.Windows.Forms.TabPage
    Friend WithEvents tabBarcode As System.Windows.Forms.TabPage
    Friend WithEvents tabASCII As System.Windows.Forms.TabPage
    Friend WithEvents tabInputs As System.Windows.Forms.TabPage
    Friend WithEvents gbComParams As System.Windows.Forms.GroupBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents lblStopBit As System.Windows.Forms.Label
    Friend WithEvents gbPartCode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbEntireCode As System.Windows.Forms.RadioButton
    Friend WithEvents gbFileStructure As System.Windows.Forms.GroupBox
    Friend WithEvents txtASCIIFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseASCIIFile As System.Windows.Forms.Button
    Friend WithEvents lblFieldSeparator As System.Windows.Forms.Label
    Friend WithEvents chkHeaderASCIIFile As System.Windows.Forms.CheckBox
    Friend WithEvents gbCodingInputs As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumberAvailableInputs As System.Windows.Forms.Label
    Friend WithEvents lblFirstCodingInput As System.Windows.Forms.Label
    Friend WithEvents lblLastCodingInput As System.Windows.Forms.Label
    Friend WithEvents nudFirstCodingInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLastCodingInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnUpdateAssociations As System.Windows.Forms.Button
    Friend WithEvents gbFileInputCode As System.Windows.Forms.GroupBox
    Friend WithEvents clmnIputCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmnSelectedFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstvInputsCodes As System.Windows.Forms.ListView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblDataBits As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents tabCalnedex As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCalnedexHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents txtCalnedexSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtCalnedexFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tcFolderFilesType As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblFolderPath As System.Windows.Forms.Label
    Friend WithEvents cmbFolderASCIISeparator As System.Windows.Forms.ComboBox
    Friend WithEvents chkFolderASCIIHeader As System.Windows.Forms.CheckBox
    Friend WithEvents lblFolderASCIIFieldSeparator As System.Windows.Forms.Label
    Friend WithEvents nudFolderASCIIIntegratedBatchFieldIndex As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudFolderASCIIMarkingFileNameFieldIndex As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFolderASCIIIntegratedBatchIndex As System.Windows.Forms.CheckBox
    Friend WithEvents lblMarkingFileNameFieldIndex As System.Windows.Forms.Label
    Friend WithEvents chkFolderASCIICR As System.Windows.Forms.CheckBox
End Class
