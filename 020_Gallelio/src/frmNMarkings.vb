''' <summary>
''' Dialog for entering a marking count in a numeric up-down control, which is exposed as an integer
''' property; Enter closes it with OK and Escape closes it with Cancel.
''' </summary>
Public Class frmNMarkings
    ''' <summary>Number of Markings of the file</summary>
    Public Property NbMarkings() As Integer
        Get
            ' Convert.ToInt32 rounds the control's Decimal value to the nearest integer.
            Return Convert.ToInt32(nudNMarkings.Value)
        End Get
        Set(ByVal value As Integer)
            ' NumericUpDown throws ArgumentOutOfRangeException for values outside its
            ' Minimum–Maximum range.
            nudNMarkings.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Selecting all of the text lets typing replace the value at once.
    ''' </summary>
    Private Sub frmNMarkings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Select all.
        Me.nudNMarkings.Select(0, CStr(Me.nudNMarkings.Value).Length)
    End Sub

    Private Sub nudNMarkings_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudNMarkings.KeyDown
        'If Enter is pressed, OK.

        If e.KeyData = Keys.Return Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

        'If Escape is pressed, cancel.
        If e.KeyData = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
End Class
