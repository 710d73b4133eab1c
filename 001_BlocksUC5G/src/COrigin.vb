' A user control that edits the origin-return settings of one data row: whether to return before
' the start and after the end, the axis order of each return, its precise and fast option flags,
' and a batch count. LoadData copies the row's columns into the controls and builds the axis-order
' lists from the Head string. Each control's change handler then raises ValueChanged with the
' column name and a string code, so a listener can write the value back into the row. Because
' setting Checked, Text or Value fires those handlers whenever the value changes, ValueChanged is
' also raised while LoadData runs. Machine must be assigned before the control loads, since Load
' reads it.
Imports CommonStructure
Imports System.ComponentModel
Imports NorteDor

Public Class COrigin

    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String)

    ''' <summary>
    ''' Scratch value shared by the enable and order handlers: "A" or "D" for the enable checkboxes,
    ''' and "X", "Y" or "XY" for the order combos.
    ''' </summary>
    Private strTempo As String

    Private Globalizer As New CGlobalize

    Public Sub New()
        InitializeComponent()
        ' Tooltip texts are looked up by key through CGlobalize, so the before and after controls
        ' that share a key show the same text.
        XYOriginToolTip.SetToolTip(Me.nupBatch, Globalizer.GetString("CyclesBeforeOriginReturn"))
        XYOriginToolTip.SetToolTip(Me.chkBeforeOrigin, Globalizer.GetString("OriginReturnAtBeginning"))
        XYOriginToolTip.SetToolTip(Me.chkAfterOrigin, Globalizer.GetString("OriginReturnAtEnd"))
        XYOriginToolTip.SetToolTip(Me.cmbBeforeOriginType, Globalizer.GetString("ReturnOriginSelection"))
        XYOriginToolTip.SetToolTip(Me.cmbAfterOriginType, Globalizer.GetString("ReturnOriginSelection"))
        XYOriginToolTip.SetToolTip(Me.chkBeforeOriginPrecise, Globalizer.GetString("AccurateMode"))
        XYOriginToolTip.SetToolTip(Me.chkBeforeOriginFast, Globalizer.GetString("QuickMode"))
        XYOriginToolTip.SetToolTip(Me.chkAfterOriginPrecise, Globalizer.GetString("AccurateMode"))
        XYOriginToolTip.SetToolTip(Me.chkAfterOriginFast, Globalizer.GetString("QuickMode"))
    End Sub

    ''' <summary>
    ''' Write-only: the control reads m_Machine only in its Load handler, so this must be set before
    ''' the control is first shown.
    ''' </summary>
    Public WriteOnly Property Machine() As Machine
        Set(ByVal value As Machine)
            m_Machine = value
        End Set
    End Property

    Private m_Machine As Machine

    ''' <summary>
    ''' DefaultValue only guides the designer's serialization and reset; it does not initialize
    ''' m_SoftwareName, which starts as Nothing.
    ''' </summary>
    <Category("Version"), DefaultValue(GetType(String), "PW05"), Description("")> Public Property SoftwareName() As String
        Get
            Return m_SoftwareName
        End Get
        Set(ByVal Value As String)
            m_SoftwareName = Value
        End Set
    End Property

    Private m_SoftwareName As String

    Private Sub COrigin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Binding Enabled to the enable checkbox's Checked means that unchecking it greys out the
        ' order combo and both option boxes with no handler code.
        cmbBeforeOriginType.DataBindings.Add("Enabled", chkBeforeOrigin, "Checked")
        chkBeforeOriginPrecise.DataBindings.Add("Enabled", chkBeforeOrigin, "Checked")
        chkBeforeOriginFast.DataBindings.Add("Enabled", chkBeforeOrigin, "Checked")

        cmbAfterOriginType.DataBindings.Add("Enabled", chkAfterOrigin, "Checked")
        chkAfterOriginPrecise.DataBindings.Add("Enabled", chkAfterOrigin, "Checked")
        chkAfterOriginFast.DataBindings.Add("Enabled", chkAfterOrigin, "Checked")

        ' When bUC8 is set, only visibility changes; the Enabled bindings above still follow the
        ' checkboxes.
        If m_Machine.bUC8 Then
            cmbBeforeOriginType.Visible = False
            cmbAfterOriginType.Visible = False

            chkBeforeOriginPrecise.Visible = False
            chkBeforeOriginFast.Visible = False
            chkAfterOriginPrecise.Visible = False
            chkAfterOriginFast.Visible = False
        Else
            cmbBeforeOriginType.Visible = True
            cmbAfterOriginType.Visible = True

            chkBeforeOriginPrecise.Visible = True
            chkBeforeOriginFast.Visible = True
            chkAfterOriginPrecise.Visible = True
            chkAfterOriginFast.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Encodes the checkbox as "A" when checked and "D" when not, the same codes LoadData compares
    ''' against.
    ''' </summary>
    Private Sub chkBeforeOrigin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBeforeOrigin.CheckedChanged
        If chkBeforeOrigin.Checked Then
            strTempo = "A"
        Else
            strTempo = "D"
        End If
        RaiseEvent ValueChanged("BEFOREORIGIN", strTempo)
    End Sub

    Private Sub cmbBeforeOriginType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBeforeOriginType.SelectedIndexChanged
        ' Maps the display text to its stored code: "X,Y" to "X", "Y,X" to "Y", and "X&Y" to "XY".
        ' Both GoTo branches land on the RaiseEvent that the last case reaches anyway.
        Select Case cmbBeforeOriginType.Text
            Case "X,Y"
                strTempo = "X"
                GoTo Etiq
            Case "Y,X"
                strTempo = "Y"
                GoTo Etiq
            Case "X&Y"
                strTempo = "XY"
        End Select

Etiq:   RaiseEvent ValueChanged("BEFOREORIGINTYPE", strTempo)
    End Sub

    Private Sub chkBeforeOriginPrecise_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBeforeOriginPrecise.CheckedChanged
        ' The precise and fast boxes both report the single BEFOREORIGINOPTION column, combined
        ' into one value by EvaluateBeforeOption.
        RaiseEvent ValueChanged("BEFOREORIGINOPTION", EvaluateBeforeOption)
    End Sub

    Private Sub chkBeforeOriginFast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBeforeOriginFast.CheckedChanged
        RaiseEvent ValueChanged("BEFOREORIGINOPTION", EvaluateBeforeOption)
    End Sub

    Private Sub chkAfterOrigin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAfterOrigin.CheckedChanged
        If chkAfterOrigin.Checked Then
            strTempo = "A"
        Else
            strTempo = "D"
        End If
        RaiseEvent ValueChanged("AFTERORIGIN", strTempo)
    End Sub

    Private Sub cmbAfterOriginType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAfterOriginType.SelectedIndexChanged
        Select Case cmbAfterOriginType.Text
            Case "X,Y"
                strTempo = "X"
                GoTo Etiq
            Case "Y,X"
                strTempo = "Y"
                GoTo Etiq
            Case "X&Y"
                strTempo = "XY"
        End Select

Etiq:   RaiseEvent ValueChanged("AFTERORIGINTYPE", strTempo)
    End Sub

    Private Sub chkAfterOriginPrecise_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAfterOriginPrecise.CheckedChanged
        RaiseEvent ValueChanged("AFTERORIGINOPTION", EvaluateAfterOption)
    End Sub

    Private Sub chkAfterOriginFast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAfterOriginFast.CheckedChanged
        RaiseEvent ValueChanged("AFTERORIGINOPTION", EvaluateAfterOption)
    End Sub

    Private Sub nupBatch_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupBatch.ValueChanged
        ' The Decimal value is sent in its string form, for example "5".
        RaiseEvent ValueChanged("BEFOREORIGINBATCH", nupBatch.Value.ToString)
    End Sub

    Public Sub LoadData(ByVal RowOfData As System.Data.DataRow, ByVal Head As String)


        ' A column value of "A" checks the box; any other value leaves it unchecked.
        chkBeforeOrigin.Checked = (RowOfData("BEFOREORIGIN") = "A")
        ' BeginUpdate and EndUpdate suppress redrawing while the lists are rebuilt. Clearing the
        ' items also drops the previous selection, so the Text assignments below start from an
        ' empty list.
        cmbBeforeOriginType.BeginUpdate()
        cmbBeforeOriginType.Items.Clear()

        cmbAfterOriginType.BeginUpdate()
        cmbAfterOriginType.Items.Clear()

        ' Head is trimmed and upper-cased before matching, so " xf510dp " offers only "X,Y". The
        ' five listed heads offer all three orders, and every other head offers only "Y,X".
        Select Case Head.Trim.ToUpper
            Case "XF510SP", "XF510DP"
                cmbBeforeOriginType.Items.Add("X,Y")
                cmbAfterOriginType.Items.Add("X,Y")
            Case "XF510CR", "XF510SR", "XF510DR", "XF530P", "XF510SM"
                cmbBeforeOriginType.Items.Add("X&Y")
                cmbBeforeOriginType.Items.Add("X,Y")
                cmbBeforeOriginType.Items.Add("Y,X")

                cmbAfterOriginType.Items.Add("X&Y")
                cmbAfterOriginType.Items.Add("X,Y")
                cmbAfterOriginType.Items.Add("Y,X")
            Case Else
                cmbBeforeOriginType.Items.Add("Y,X")
                cmbAfterOriginType.Items.Add("Y,X")
        End Select

        cmbBeforeOriginType.EndUpdate()
        cmbAfterOriginType.EndUpdate()

        ' Turns the stored code back into the display text; a code other than "XY", "X" or "Y"
        ' leaves the freshly cleared combo untouched.
        Select Case RowOfData("BEFOREORIGINTYPE")
            Case "XY"
                cmbBeforeOriginType.Text = "X&Y"
            Case "X"
                cmbBeforeOriginType.Text = "X,Y"
            Case "Y"
                cmbBeforeOriginType.Text = "Y,X"
        End Select

        Select Case RowOfData("AFTERORIGINTYPE")
            Case "XY"
                cmbAfterOriginType.Text = "X&Y"
            Case "X"
                cmbAfterOriginType.Text = "X,Y"
            Case "Y"
                cmbAfterOriginType.Text = "Y,X"
        End Select

        ' The option value packs two flags: 2 means precise and 1 means fast. For example, 3
        ' checks both boxes and 1 checks only fast. This mirrors EvaluateBeforeOption.
        Select Case RowOfData("BEFOREORIGINOPTION")
            Case 0
                chkBeforeOriginPrecise.Checked = False
                chkBeforeOriginFast.Checked = False
            Case 1
                chkBeforeOriginPrecise.Checked = False
                chkBeforeOriginFast.Checked = True
            Case 2
                chkBeforeOriginPrecise.Checked = True
                chkBeforeOriginFast.Checked = False
            Case 3
                chkBeforeOriginPrecise.Checked = True
                chkBeforeOriginFast.Checked = True
        End Select
        ' NumericUpDown throws ArgumentOutOfRangeException if the converted value lies outside its
        ' Minimum and Maximum.
        nupBatch.Value = Convert.ToDecimal(RowOfData("BEFOREORIGINBATCH"))
        chkAfterOrigin.Checked = (RowOfData("AFTERORIGIN") = "A")
        ' Uses the same 0 to 3 flag encoding as the before option.
        Select Case RowOfData("AFTERORIGINOPTION")
            Case 0
                chkAfterOriginPrecise.Checked = False
                chkAfterOriginFast.Checked = False
            Case 1
                chkAfterOriginPrecise.Checked = False
                chkAfterOriginFast.Checked = True
            Case 2
                chkAfterOriginPrecise.Checked = True
                chkAfterOriginFast.Checked = False
            Case 3
                chkAfterOriginPrecise.Checked = True
                chkAfterOriginFast.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Precise contributes 2 and fast contributes 1, so precise alone yields 2 and both together
    ''' yield 3. The integer literals are converted to strings such as "2" on return.
    ''' </summary>
    Private Function EvaluateBeforeOption() As String
        If chkBeforeOriginPrecise.Checked = True Then
            If chkBeforeOriginFast.Checked = True Then Return 3 Else Return 2
        Else
            If chkBeforeOriginFast.Checked = True Then Return 1 Else Return 0
        End If
    End Function

    ''' <summary>
    ''' Uses the same encoding as EvaluateBeforeOption, applied to the after-origin boxes.
    ''' </summary>
    Private Function EvaluateAfterOption() As String
        If chkAfterOriginPrecise.Checked = True Then
            If chkAfterOriginFast.Checked = True Then Return 3 Else Return 2
        Else
            If chkAfterOriginFast.Checked = True Then Return 1 Else Return 0
        End If
    End Function
End Class
