Partial Class frmSelectionModeConfiguration
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtASCIISeparator As System.Windows.Forms.TextBox
    Friend WithEvents nudASCIICurrentRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLastCharBarcode As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudFirstCharBarcode As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbStopBit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataBit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents txtAccessDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldNameExcel As System.Windows.Forms.TextBox
    Friend WithEvents lblSpreadsheets As System.Windows.Forms.Label
    Friend WithEvents lblFieldNameExcel As System.Windows.Forms.Label
    Friend WithEvents lblAccessCurrentRow As System.Windows.Forms.Label
    Friend WithEvents lblExcelCurrentRow As System.Windows.Forms.Label
    Friend WithEvents gbExcelFileStructure As System.Windows.Forms.GroupBox
    Friend WithEvents lblASCIICSVFile As System.Windows.Forms.Label
    Friend WithEvents lblASCIICurrentRow As System.Windows.Forms.Label
    Friend WithEvents lblRetrieveLastCharBarcode As System.Windows.Forms.Label
    Friend WithEvents lblRetrieveFirstCharBarcode As System.Windows.Forms.Label
    Friend WithEvents tabExcel As System.Windows.Forms.TabPage
    Friend WithEvents lblNumberOfInputs As System.Windows.Forms.Label
End Class
