' Declares the fields of a form that gathers input codes from three kinds of source: an ASCII text
' file, an Access database table or an Excel file. Each source has its own matching set of
' controls: a browse or file field, a list of fields, a field name box, and preview and analyse
' buttons. Each set also has a choice between taking a whole value or a character range bounded by
' first and last character spinners. A tab page and a check box cover folder scanning.
Imports CommonStructure
Imports NorteDor
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmSelectionModeConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created when the form instance is constructed, because Visual Basic runs field initializers
    ''' as part of the constructor.
    ''' </summary>
    Private Globalizer As New CGlobalize
    ''' <summary>
    ''' Nothing until assigned, so any read before assignment must allow for Nothing.
    ''' </summary>
    Private m_ProductionModeConfig As ProductionModeConfiguration
    ''' <summary>
    ''' Kept apart from the WithEvents dialog ofdInputsCodes, and Nothing until assigned.
    ''' </summary>
    Private myOpenFileDialog As OpenFileDialog
    ''' <summary>
    ''' Starts at zero, as every unassigned Integer field does.
    ''' </summary>
    Private iNumberOfInputs As Integer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Starts False, so the ASCII source counts as not loaded until code sets the flag.
    ''' </summary>
    Private bASCIILoaded As Boolean

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses, and Friend
    ''' opens them to code elsewhere in the same assembly.
    ''' </summary>
    Friend WithEvents rdbPartCode As System.Windows.Forms.RadioButton
    Friend WithEvents ofdInputsCodes As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnAnalyseASCII As System.Windows.Forms.Button
    Friend WithEvents btnPreviewASCII As System.Windows.Forms.Button
    Friend WithEvents lstvASCII As System.Windows.Forms.ListView
    Friend WithEvents clmnFieldNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmnFieldName As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbFieldASCIISpecifications As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The ASCII first and last character spinners are paired with rdbRetrieveSomeASCII and
    ''' rdbRetrieveAllASCII, just below.
    ''' </summary>
    Friend WithEvents nudLastCharASCII As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudFirstCharASCII As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRetrieveLastCharASCII As System.Windows.Forms.Label
    Friend WithEvents lblRetrieveFirstCharASCII As System.Windows.Forms.Label
    Friend WithEvents rdbRetrieveSomeASCII As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRetrieveAllASCII As System.Windows.Forms.RadioButton
    Friend WithEvents gbAccessFileStructure As System.Windows.Forms.GroupBox
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents lstbAccessTables As System.Windows.Forms.ListBox
    Friend WithEvents txtFieldNameASCII As System.Windows.Forms.TextBox
    Friend WithEvents lblFieldNameASCII As System.Windows.Forms.Label
    Friend WithEvents btnBrowseAccessFile As System.Windows.Forms.Button
    Friend WithEvents lstvAccess As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPreviewAccess As System.Windows.Forms.Button
    Friend WithEvents btnAnalyseAccess As System.Windows.Forms.Button
    Friend WithEvents gbFieldAccessSpecifications As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The Access character range mirrors the ASCII group, with its own spinners and radio pair.
    ''' </summary>
    Friend WithEvents nudLastCharAccess As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudFirstCharAccess As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRetrieveLastCharAccess As System.Windows.Forms.Label
    Friend WithEvents lblRetrieveFirstCharAccess As System.Windows.Forms.Label
    Friend WithEvents rdbRetrieveSomeAccess As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRetrieveAllAccess As System.Windows.Forms.RadioButton
    Friend WithEvents txtFieldNameAccess As System.Windows.Forms.TextBox
    Friend WithEvents lblFieldNameAccess As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnBrowseExcelFile As System.Windows.Forms.Button
    Friend WithEvents lblExcelFile As System.Windows.Forms.Label
    Friend WithEvents gbFieldExcelSpecifications As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The Excel character range mirrors the ASCII and Access groups.
    ''' </summary>
    Friend WithEvents nudLastCharExcel As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudFirstCharExcel As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRetrieveLastCharExcel As System.Windows.Forms.Label
    Friend WithEvents lblRetrieveFirstCharExcel As System.Windows.Forms.Label
    Friend WithEvents rdbRetrieveSomeExcel As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRetrieveAllExcel As System.Windows.Forms.RadioButton
    Friend WithEvents lstvExcel As System.Windows.Forms.ListView
    Friend WithEvents btnPreviewExcel As System.Windows.Forms.Button
    Friend WithEvents btnAnalyseExcel As System.Windows.Forms.Button
    Friend WithEvents lstbExcelTables As System.Windows.Forms.ListBox
    Friend WithEvents txtExcelFile As System.Windows.Forms.TextBox
    Friend WithEvents lblTablesAccess As System.Windows.Forms.Label
    ''' <summary>
    ''' Row position spinners exist only for the Access and Excel sources; the ASCII group has none.
    ''' </summary>
    Friend WithEvents nudAccessCurrentRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExcelCurrentRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabFolderScanning As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A check box that sits beside the folder scanning tab page.
    ''' </summary>
    Friend WithEvents chkDeleteFileProcessingCompleted As System.Windows.Forms.CheckBox
End Class
