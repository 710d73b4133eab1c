' Shows ten variables read from the connected unit over its communication port, and lets the user
' edit them, write them back or reload them. On construction, FillInterface first checks that the
' unit answers an "st" command, then builds ten text boxes and fills them through GetVariables.
' Edits are tracked only by a box's back colour: VariableTextChanged paints it ChangeColor, Apply
' sends only painted boxes, and Apply or Cancel restore the normal colour. The TextChanged
' handlers are attached only after a box gets its first value, so loading never counts as an edit.
#Region " Imports "

Imports TFFont.DefaultFonts
Imports NorteDor
Imports UCTranslation
Imports CommonStructure

#End Region

Public Class UCVariablesConfiguration

#Region " Attributes & Properties "

    Private DataTable As New DataTable
    Private m_UC As Uc
    Private m_ApplicationParameters As ApplicationParameters
    Private Globalizer As New CGlobalize
    ''' <summary>
    ''' Ten boxes, indexes 0 to 9. Each box's Tag holds its index so VariableTextChanged can find
    ''' it.
    ''' </summary>
    Private txtVariables(9) As TextBox
    ''' <summary>
    ''' A box whose BackColor equals this colour counts as edited but not yet sent.
    ''' </summary>
    Private ChangeColor As Color = Color.Yellow
#End Region

#Region " Methods "

    Public Sub New(ByVal oUC As Uc, ByVal pApplicationParameters As ApplicationParameters)

        InitializeComponent()
        m_UC = oUC
        m_ApplicationParameters = pApplicationParameters
        Application.EnableVisualStyles()

        FillInterface()

    End Sub

    Private Sub SetInterfaceLanguage()

        Globalizer.Globalize(Me)

        btnApply.Text = ""
        btnCancel.Text = ""

    End Sub

    Private Sub FillInterface()

        ' The control stays hidden if the unit does not reply, because the early exit below skips
        ' the line that shows it again.
        Me.Visible = False

        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
        ' An empty reply means the unit did not answer, so the buttons are hidden and no boxes are
        ' built.
        If m_UC.m_CommunicationPort.ThreadReadUntilCR(500) = "" Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
            btnApply.Visible = False
            btnCancel.Visible = False
            Exit Sub
        End If

        Me.Dock = DockStyle.Fill

        SetInterfaceLanguage()

        For i As Integer = 0 To 9
            txtVariables(i) = New TextBox
            txtVariables(i).Dock = DockStyle.Fill
            txtVariables(i).Tag = i
            txtVariables(i).Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            txtVariables(i).BackColor = SystemColors.Info
            txtVariables(i).BorderStyle = BorderStyle.None
            tlpVariableValue.Controls.Add(txtVariables(i), 0, i)
        Next

        GetVariables()
        Me.BackColor = m_ApplicationParameters.MainColor
        tlpVariableNumber.BackColor = m_ApplicationParameters.SecondaryColor

        Me.Visible = True
    End Sub

    Private Sub GetVariables(Optional ByVal bOnCancel As Boolean = False)
        Dim i As Integer
        Dim StrTemp As String

        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("VG *", "", False)
        m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
        ' On an error reply the whole control is disabled and no box is filled.
        If (m_UC.m_CommunicationPort.UC5GTotalAnswer.StartsWith("ER ")) Then
            MsgBox(m_UC.m_CommunicationPort.UC5GTotalAnswer, MsgBoxStyle.Critical, Globalizer.GetString("Variables"))
            Me.Enabled = False
            Exit Sub
        End If

        For i = 0 To 9
            ' On reload the handler is detached before the text is set, so restored values are not
            ' marked as edited. It is then re-attached, keeping one subscription per box.
            If bOnCancel Then RemoveHandler txtVariables(i).TextChanged, AddressOf VariableTextChanged
            ' Answer entries 1 to 10 hold variables 0 to 9. The value is the text after the first
            ' "=", so "X=12" gives "12". With no "=", IndexOf gives -1 and the whole entry is
            ' kept.
            StrTemp = m_UC.m_CommunicationPort.UC5GAnswer(i + 1)
            txtVariables(i).Text = StrTemp.Substring(StrTemp.IndexOf("=") + 1)
            AddHandler txtVariables(i).TextChanged, AddressOf VariableTextChanged

        Next
    End Sub

    Private Sub VariableTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The late-bound sender.Tag is the box index set in FillInterface.
        txtVariables(sender.tag).BackColor = ChangeColor
        btnApply.Enabled = True
    End Sub
#End Region

#Region " Events "
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim bFailed As Boolean = False
        Me.Enabled = False
        For i As Integer = 0 To 9
            If (txtVariables(i).BackColor = ChangeColor) Then
                ' Only edited boxes are sent, with the text in double quotes.
                m_UC.m_CommunicationPort.WriteWithESCAPE_CR("VS " + i.ToString + " " + Chr(34) + txtVariables(i).Text + Chr(34), "", False)
                If m_UC.m_CommunicationPort.ThreadReadUntilCR(1000) = "" OrElse m_UC.m_CommunicationPort.UC5GTotalAnswer.StartsWith("ER ") Then
                    bFailed = True
                    ' A missing or error reply skips the colour reset. If boxes 2 and 5 were
                    ' edited and 5 fails, only 5 stays highlighted and Apply stays enabled for a
                    ' retry.
                    Continue For
                End If
            End If
            txtVariables(i).BackColor = SystemColors.Info
        Next
        Me.Enabled = True
        btnApply.Enabled = bFailed
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Enabled = False

        GetVariables(True)
        ' On an error the edits stay highlighted and the page stays usable.
        If m_UC.m_CommunicationPort.UC5GTotalAnswer.StartsWith("ER ") Then
            Me.Enabled = True
            Exit Sub
        End If
        ' The reload succeeded, so every edit is discarded along with its highlight.
        For i As Integer = 0 To 9
            If (txtVariables(i).BackColor = ChangeColor) Then
                txtVariables(i).BackColor = SystemColors.Info
            End If
        Next
        Me.Enabled = True
        btnApply.Enabled = False
    End Sub
#End Region

End Class
