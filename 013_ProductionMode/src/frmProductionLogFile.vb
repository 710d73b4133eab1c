''' <summary>
''' Edits the production-mode log settings held in the application parameters passed to the
''' constructor: the log type ("None", "ASCII" or "Excel") and which data items are saved. On load
''' the form is translated and its radio buttons and check boxes are filled from those settings. OK
''' copies the control states back into the settings and closes with DialogResult OK, while Cancel
''' closes without writing anything.
''' </summary>
Public Class frmProductionLogFile

    Dim Globalizer As New NorteDor.CGlobalize
    Dim m_ApplicationParameters As CommonStructure.ApplicationParameters
    Public Sub New(ByRef pApplicationParameters As CommonStructure.ApplicationParameters)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ApplicationParameters = pApplicationParameters
    End Sub

    Private Sub frmProductionLogFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetInterfaceLanguage()
    End Sub
    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
        Me.Text = Globalizer.GetString("mnuProductionModeLogFile") ' "Production Mode Log File"

        ' A log type other than these three exact strings leaves every radio button unchecked; OK
        ' then matches none of its branches, so strHistoType keeps its old value.
        Select Case m_ApplicationParameters.ProductionMode.strHistoType
            Case "None"
                rdbNoLogFile.Checked = True
            Case "ASCII"
                rdbLogASCII.Checked = True
            Case "Excel"
                rdbLogExcel.Checked = True
        End Select

        chkDateTime.Checked = m_ApplicationParameters.ProductionMode.bSaveDateHour

        chkFilename.Checked = m_ApplicationParameters.ProductionMode.bSaveMarkingFileName


        chkNumberMarksPerCycle.Checked = m_ApplicationParameters.ProductionMode.bSaveNbMarkingsPerCycle

        chkMarkingNumberCurrentCycle.Checked = m_ApplicationParameters.ProductionMode.bSaveMarkingNumberCurrentCycle


        chkContents.Checked = m_ApplicationParameters.ProductionMode.bSaveBlocksContent
    End Sub

    ''' <summary>
    ''' Writes back each value that SetInterfaceLanguage loaded, field for field, so a setting added
    ''' in one place must be added in the other.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If rdbNoLogFile.Checked Then
            m_ApplicationParameters.ProductionMode.strHistoType = "None"
        ElseIf rdbLogASCII.Checked Then
            m_ApplicationParameters.ProductionMode.strHistoType = "ASCII"
        ElseIf rdbLogExcel.Checked Then
            m_ApplicationParameters.ProductionMode.strHistoType = "Excel"
        End If

        m_ApplicationParameters.ProductionMode.bSaveDateHour = chkDateTime.Checked

        m_ApplicationParameters.ProductionMode.bSaveMarkingFileName = chkFilename.Checked


        m_ApplicationParameters.ProductionMode.bSaveNbMarkingsPerCycle = chkNumberMarksPerCycle.Checked

        m_ApplicationParameters.ProductionMode.bSaveMarkingNumberCurrentCycle = chkMarkingNumberCurrentCycle.Checked


        m_ApplicationParameters.ProductionMode.bSaveBlocksContent = chkContents.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written back, so the settings keep the values they had before the dialog opened.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The data-item options only matter when a log is written, so their group is disabled while no
    ''' log file is chosen; setting this button during load fires this handler too.
    ''' </summary>
    Private Sub rdbNoLogFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNoLogFile.CheckedChanged
        gbDataToSave.Enabled = Not (rdbNoLogFile.Checked)
    End Sub
End Class
