' Asks the operator for a number of markings, prefilled from the LastInputedBatch registry value,
' and hands it back through NumberOfMarkings once OK closes the dialog. On OK the same value is
' written back to the registry when the save box is ticked, or -1 otherwise, and at load -1 is
' read as no saved value, both when it was written and as the default for a missing value.
Option Explicit On 

Imports CommonStructure.RegEdit

Public Class frmBatch

    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Starts at 1, the count shown when the registry holds -1 or nothing; OK overwrites it with
    ''' the box's value.
    ''' </summary>
    Private iNumberOfMarkings As Integer = 1

    Public ReadOnly Property NumberOfMarkings() As Integer
        Get
            Return iNumberOfMarkings
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Globalizer.GetString("NumberOfMarkings")
        Me.btnOk.Text = Globalizer.GetString("btnOk")

        Me.chkSaveLastInputedBatch.Text = Globalizer.GetString("SaveLastInputedBatch")
        If keyProduction.GetValue("LastInputedBatch", -1) <> -1 Then
            Me.chkSaveLastInputedBatch.Checked = True
            iNumberOfMarkings = CType(keyProduction.GetValue("LastInputedBatch"), Integer)
        Else
            Me.chkSaveLastInputedBatch.Checked = False
        End If
        nudNumberOfMarkings.Value = iNumberOfMarkings
        ' Selects the whole displayed number, e.g. two characters for 12, so typing replaces it
        ' instead of adding digits to it.
        nudNumberOfMarkings.Select(0, nudNumberOfMarkings.Value.ToString().Length)
    End Sub

    Private Sub frmBatch_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Mono's ShowDialog keeps the last result: shown again and closed by its box, the form
        ' would give back the OK of the pass before.
        If Me.Visible Then Me.DialogResult = System.Windows.Forms.DialogResult.None
    End Sub

    Private Sub nudNumberOfMarkings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles Me.KeyDown, nudNumberOfMarkings.KeyDown
        ' KeyData includes modifiers, so only a bare Enter, not Shift+Enter, triggers OK; this
        ' runs for keys on the form itself as well as in the numeric box.
        If e.KeyData = Keys.Return Then
            Me.btnOk.PerformClick()
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        iNumberOfMarkings = System.Convert.ToInt32(nudNumberOfMarkings.Value)
        If Me.chkSaveLastInputedBatch.Checked Then
            keyProduction.SetValue("LastInputedBatch", nudNumberOfMarkings.Value)
        Else
            keyProduction.SetValue("LastInputedBatch", -1)
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
