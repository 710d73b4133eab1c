' Shows a form with five text boxes that edit column 1 of the first five rows of a variables
' table. The constructor builds the boxes and then copies the table values into them. An edit
' turns its box yellow and enables Apply. Apply writes the boxes back into the same DataTable
' object the caller passed in, Cancel reloads from it, and both then close the form.
Imports NorteDor.CGlobalize
Imports System.Globalization.CultureInfo
Imports UCTranslation.Language
Imports System.Windows.Forms

Public Class frmFileVariablesParameters

    Private DataTable As New DataTable
    Private m_UC As UCTranslation.Uc
    Private m_dtrFile As DataRow
    Private m_dtFileVariables As DataTable
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Five boxes, indices 0 to 4, matching rows 0 to 4 of m_dtFileVariables.
    ''' </summary>
    Private txtVariables(4) As TextBox
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters
    Public Sub New(ByVal oUC As UCTranslation.Uc, _
                   ByRef dtrFile As DataRow, _
                   ByRef dtFileVariables As DataTable, _
                   ByVal pApplicationParams As CommonStructure.ApplicationParameters)

        MyBase.New()
        InitializeComponent()
        m_UC = oUC
        m_dtrFile = dtrFile
        m_dtFileVariables = dtFileVariables
        m_ApplicationParameters = pApplicationParams
        ' The fields must be set first and ConstructIHM must run before LoadValues, because
        ' ConstructIHM reads the colours from the parameters and LoadValues fills the boxes that
        ' ConstructIHM creates.
        ConstructIHM()
        LoadValues()
    End Sub

    Private Sub frmFileVariablesParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetInterfaceLanguage()
    End Sub

    Private Sub SetInterfaceLanguage()
        Dim Translator As New NorteDor.CGlobalize
        Translator.Globalize(Me)
        btnApply.Text = ""
        btnCancel.Text = ""
    End Sub

    Private Sub ConstructIHM()
        Dim index As Integer
        Dim Font As Font
        For index = 0 To 4
            txtVariables(index) = New TextBox
            txtVariables(index).Dock = DockStyle.Fill
            ' The Tag holds the box's index so VariableTextChanged can tell which box changed.
            txtVariables(index).Tag = index
            Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            txtVariables(index).Font = Font
            txtVariables(index).BackColor = SystemColors.Info
            txtVariables(index).BorderStyle = BorderStyle.None
            tlpVariableValue.Controls.Add(txtVariables(index), 0, index)
        Next
        Me.BackColor = m_ApplicationParameters.MainColor
        tlpVariableNumber.BackColor = m_ApplicationParameters.SecondaryColor
    End Sub

    Public Function LoadValues()
        Dim index As Integer
        Cursor = Cursors.WaitCursor
        Try
            For index = 0 To 4
                ' The handler is detached while the text is set, so loading a value neither paints
                ' the box nor enables Apply. Removing a handler that is not attached, as on the
                ' first call, does nothing.
                RemoveHandler txtVariables(index).TextChanged, AddressOf VariableTextChanged
                ' If the table has fewer than five rows, the exception ends the loop and the
                ' message is shown. Boxes already filled keep their values.
                txtVariables(index).Text = m_dtFileVariables.Rows(index).Item(1)
                AddHandler txtVariables(index).TextChanged, AddressOf VariableTextChanged
            Next
        Catch ex As Exception
            MsgBox("Error in LoadValues : " & ex.Message)
        Finally
            Cursor = Cursors.Default
            SetInterfaceLanguage()
        End Try
    End Function

    Public Function SaveValues()
        Dim index As Integer
        Cursor = Cursors.WaitCursor
        Try
            For index = 0 To 4
                ' Writes into the caller's table object, so the caller sees the new values after
                ' the form closes.
                m_dtFileVariables.Rows(index).Item(1) = txtVariables(index).Text
            Next
        Catch ex As Exception
            MsgBox("Error in SaveValues : " & ex.Message)
        Finally
            Cursor = Cursors.Default
            SetInterfaceLanguage()
        End Try
    End Function

    Dim ChangeColor As Color = Color.Yellow
    Private Sub VariableTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnApply.Enabled = True
        ' sender.tag is resolved late-bound and used as the array index.
        txtVariables(sender.tag).BackColor = ChangeColor
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        SaveValues()
        Dim index As Integer
        For index = 0 To 4
            txtVariables(index).BackColor = SystemColors.Info
        Next
        Me.Close()
    End Sub

    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Reloading from the table overwrites any unsaved edits before the form closes.
        LoadValues()
        Dim index As Integer
        For index = 0 To 4
            txtVariables(index).BackColor = SystemColors.Info
        Next
        Me.Close()
    End Sub
End Class
