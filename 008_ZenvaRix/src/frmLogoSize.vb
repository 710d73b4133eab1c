' A modal dialog that collects a logo width, a height and a format flag. Pressing OK copies the
' two spinners and the rdbLO3 radio button into private fields, which the Logo properties expose,
' and closes with DialogResult.OK. Cancel closes without touching those fields, so callers should
' read them only after an OK result. The focus handlers highlight each spinner's digits so that
' typing replaces the old value. ProcessDialogKey maps Enter to OK and does its own Tab
' navigation.
Imports NorteDor

Public Class frmLogoSize

    Private m_width As Integer
    Private m_height As Integer
    ''' <summary>
    ''' True only when rdbLO3 was checked at the moment OK was pressed.
    ''' </summary>
    Private bLO3 As Boolean
    Public Property LogoWidth() As Integer
        Set(ByVal Value As Integer)
            m_width = Value
        End Set
        Get
            Return m_width
        End Get
    End Property

    Public Property LogoHeight() As Integer
        Set(ByVal Value As Integer)
            m_height = Value
        End Set
        Get
            Return m_height
        End Get
    End Property

    Public Property LogoFormat() As Boolean
        Set(ByVal value As Boolean)
            bLO3 = value
        End Set
        Get
            Return bLO3
        End Get
    End Property

    Private Globalizer As New CGlobalize()

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        SetInterfaceLanguage()
    End Sub

    Public Sub SetInterfaceLanguage()
        ' Globalize user interface
        Globalizer.Globalize( Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Convert.ToInt32 rounds the Decimal value to the nearest integer, with halves going to
        ' even, so 2.5 becomes 2.
        m_width = Convert.ToInt32(nupWidth.Value)
        m_height = Convert.ToInt32(nupHeight.Value)
        bLO3 = rdbLO3.Checked
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub nupHeight_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupHeight.Enter
        ' Selecting from 0 for the length of the value's text highlights the number, so for 120
        ' the first three characters are selected.
        nupHeight.Select(0, nupHeight.Value.ToString.Length)
    End Sub

    Private Sub nupHeight_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupHeight.GotFocus
        nupHeight.Select(0, nupHeight.Value.ToString.Length)
    End Sub

    Private Sub nupWidth_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupWidth.Enter
        nupWidth.Select(0, nupWidth.Value.ToString.Length)
    End Sub

    Private Sub nupWidth_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupWidth.GotFocus
        nupWidth.Select(0, nupWidth.Value.ToString.Length)
    End Sub

    Private Sub frmLogoSize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nupWidth.Select(0, nupWidth.Value.ToString.Length)
    End Sub

    ''' <summary>
    ''' The base method is never called, so Tab navigation is done here by hand.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Enter Then
            btnOk.PerformClick()
        End If
        If keyData = Keys.Tab Then
            ' The arguments move forward through tab stops, include nested controls, and wrap from
            ' the last control back to the first.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
        Return False
    End Function


End Class
