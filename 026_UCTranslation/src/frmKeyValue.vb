' Dialog that asks for a value for a named key, with the key name as the window title and a list
' of earlier values. One constructor lists a trimmed copy of a DataTable and appends the table's
' last value to a label; the other lists a string array. OK and Cancel set DialogResult; Cancel
' also clears the box, so Value reads empty afterward.
Imports NorteDor

Partial Public Class frmKeyValue
    Private m_tbKeysUsed As System.Data.DataTable
    Private Globalizer As New CGlobalize
    Public ReadOnly Property Value() As String
        Get
            Return txtValue.Text
        End Get
    End Property
    Public Sub New(ByVal KeyName As String, ByVal tbKeysUsed As System.Data.DataTable)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Text = KeyName
        m_tbKeysUsed = tbKeysUsed
        Dim tb As New System.Data.DataTable
        ' Works on a copy so the caller's table keeps its columns; constraints are cleared first
        ' because ADO.NET refuses to remove a column that a constraint uses.
        tb = m_tbKeysUsed.Copy
        tb.Constraints.Clear()
        tb.Columns.Remove("DatabaseProfile")
        tb.Columns.Remove("DatabaseColumn")
        Dim dv As New System.Data.DataView(tb)
        lbKeysUsed.DisplayMember = "DatabaseKeyValue"
        lbKeysUsed.DataSource = dv
        SetInterfaceLanguage()
        ' Runs after SetInterfaceLanguage so the value is appended to the localized label text;
        ' the empty-table check avoids indexing row -1.
        If m_tbKeysUsed.Rows.Count <> 0 Then
            lblLastValueUsed.Text = lblLastValueUsed.Text & m_tbKeysUsed.Rows(m_tbKeysUsed.Rows.Count - 1).Item("DatabaseKeyValue")
        End If
    End Sub
    Public Sub New(ByVal KeyName As String, ByVal KeysUsed() As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Text = KeyName
        If KeysUsed Is Nothing = False Then
            lbKeysUsed.Items.AddRange(KeysUsed)
        End If
        SetInterfaceLanguage()
    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        txtValue.Text = ""
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub frmKeyValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 0
        ' Centers horizontally on the primary screen, e.g. working width 1280 and form width 400
        ' give Left 440.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
    End Sub
    Private Sub btnDisplayLastKeysUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayLastKeysUsed.Click
        txtValue.Focus()
    End Sub
    Private Sub txtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue.KeyDown
        ' KeyData matches only a bare Enter, so Enter with a modifier does not submit.
        If e.KeyData = Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub
End Class
