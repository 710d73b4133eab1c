' Edits one "Var XY" block, which is backed by a DataRow whose VARXY column holds five
' comma-separated parts: X variable, Y variable, applied-on count, X active flag and Y active
' flag. LoadData splits that string into the five fields and fills the checkboxes and numeric
' boxes with event handlers detached, so loading raises no change notifications. Afterwards, every
' control handler updates its own field, rebuilds the whole five-part string and passes it to
' PropertyValueChanged. The GotFocus handlers make sure the block is selected before an inner
' control is edited.
Imports CommonStructure
Imports UCTranslation
Imports System.Windows.Forms

Public Class CVarXYBlock
    Inherits GenBlock

    ''' <summary>
    ''' Variable number for X, for example "7", or prefixed with "f" for a file variable, for
    ''' example "f2"; the Y field below uses the same format.
    ''' </summary>
    Dim strVarNumX As String
    Dim strVarNumY As String
    ''' <summary>
    ''' Applied-on value as text, mirrored from nudAppliedOn.
    ''' </summary>
    Dim strAppliedOn As String
    ''' <summary>
    ''' Active flags read through CBool on load and written back as "1" or "0" by the checkbox
    ''' handlers.
    ''' </summary>
    Dim strXActive As String
    Dim strYActive As String

    Public Sub New(ByVal oUC As Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, _
                   Optional ByRef dtFileCounters As DataTable = Nothing)
        ' Llamada necesaria para el diseñador.
        MyBase.New(oUC, ApplicationParam)
        InitializeComponent()

        'Tomamos el control de UCMachine
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam

        'Añadimos las propiedades del bloque.
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based, and LoadData adds one when it displays the position.
        m_iBlockPosition = CInt(m_row.Item("BLOCKPOSITION"))
        m_bDisposing = False
        Me.Font = New Font("Arial", 8)

        m_dtFileCounters = dtFileCounters

        ' Bindings
        gbX.DataBindings.Add("Visible", chkX, "Checked")
        ' Binding each group box's Visible to its checkbox hides the X or Y settings while that
        ' axis is off, without needing code in the handlers.
        gbY.DataBindings.Add("Visible", chkY, "Checked")
    End Sub

    Public Overrides Sub LoadData()
        Dim data() As String
        ' Handlers are detached while the general fields are filled so that setting Checked and
        ' Text does not write back to the row.
        RemoveHandler chkActive.CheckedChanged, AddressOf Me.chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf Me.txtLabel_TextChanged

        ' Datos generales independientes de bloque
        chkActive.Checked = (m_row.Item("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' Shows a 1-based position, so BLOCKPOSITION 0 among 5 blocks displays "1/5".
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) + "/" + m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row.Item("LABEL")
        pbPause.Visible = (m_row.Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf Me.chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf Me.txtLabel_TextChanged

        ' Datos generales y particulares de la máquina (combos llenos, etc.)
        LoadBlockType()
        SetFunctionsListVisible = True
        SetFunctionName = "Var XY"

        ' Datos específicos del bloque
        data = Convert.ToString(m_row.Item("VARXY")).Split(","c)
        strVarNumX = data(0)
        strVarNumY = data(1)
        strAppliedOn = data(2)
        strXActive = data(3)
        strYActive = data(4)

        ' Detached so that setting Checked, Maximum and Value below does not fire the handlers and
        ' overwrite the fields mid-load.
        RemoveHandler chkX.CheckedChanged, AddressOf Me.chkX_CheckedChanged
        RemoveHandler chkY.CheckedChanged, AddressOf Me.chkY_CheckedChanged
        RemoveHandler chkFileVariablesX.CheckedChanged, AddressOf Me.chkFileVariablesX_CheckedChanged
        RemoveHandler chkFileVariablesY.CheckedChanged, AddressOf Me.chkFileVariablesY_CheckedChanged
        RemoveHandler nudVariableX.ValueChanged, AddressOf Me.nudVariableX_ValueChanged
        RemoveHandler nudVariableY.ValueChanged, AddressOf Me.nudVariableY_ValueChanged
        RemoveHandler nudAppliedOn.ValueChanged, AddressOf Me.nudAppliedOn_ValueChanged

        chkX.Checked = CBool(strXActive)
        ' An "f" prefix marks a file variable, which caps the box at 4; plain variables go up to
        ' 9. Maximum is set before Value so a stored value such as 7 is within range when
        ' assigned.
        chkFileVariablesX.Checked = strVarNumX.StartsWith("f")
        If chkFileVariablesX.Checked Then
            nudVariableX.Maximum = 4
            nudVariableX.Value = CInt(strVarNumX.Substring(1))
        Else
            nudVariableX.Maximum = 9
            nudVariableX.Value = CInt(strVarNumX)
        End If

        chkY.Checked = CBool(strYActive)
        chkFileVariablesY.Checked = strVarNumY.StartsWith("f")
        If chkFileVariablesY.Checked Then
            nudVariableY.Maximum = 4
            nudVariableY.Value = CInt(strVarNumY.Substring(1))
        Else
            nudVariableY.Maximum = 9
            nudVariableY.Value = CInt(strVarNumY)
        End If

        ' The applied-on count can range up to the total number of blocks.
        nudAppliedOn.Maximum = m_iTotalNumberOfBlocks
        nudAppliedOn.Value = CInt(strAppliedOn)

        AddHandler chkX.CheckedChanged, AddressOf Me.chkX_CheckedChanged
        AddHandler chkY.CheckedChanged, AddressOf Me.chkY_CheckedChanged
        AddHandler chkFileVariablesX.CheckedChanged, AddressOf Me.chkFileVariablesX_CheckedChanged
        AddHandler chkFileVariablesY.CheckedChanged, AddressOf Me.chkFileVariablesY_CheckedChanged
        AddHandler nudVariableX.ValueChanged, AddressOf Me.nudVariableX_ValueChanged
        AddHandler nudVariableY.ValueChanged, AddressOf Me.nudVariableY_ValueChanged
        AddHandler nudAppliedOn.ValueChanged, AddressOf Me.nudAppliedOn_ValueChanged

        ' Captures the control's height after loading as its collapsed size.
        SmallHeight = Me.Height

        ' Tooltips are set for top-level controls and for controls exactly one level inside a
        ' control whose exact type is GroupBox. Subclasses of GroupBox and deeper nesting are not
        ' visited.
        For Each ctl As Control In Me.Controls
            If Not ctl.AccessibleName Is Nothing Then
                HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
            End If
            If ctl.GetType.FullName = "System.Windows.Forms.GroupBox" Then
                For Each ctl0 As Control In ctl.Controls
                    If Not ctl0.AccessibleName Is Nothing Then
                        HelpTips.SetToolTip(ctl0, Globalizer.GetString(ctl0.AccessibleName))
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub CVarXYBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' Each change handler rebuilds all five parts from the fields, so every field must always hold
    ''' its current value.
    ''' </summary>
    Private Sub chkX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkX.CheckedChanged
        If chkX.Checked Then
            strXActive = "1"
        Else
            strXActive = "0"
        End If
        PropertyValueChanged("VARXY", strVarNumX + "," + strVarNumY + "," + strAppliedOn + "," + strXActive + "," + strYActive)
    End Sub

    Private Sub chkY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkY.CheckedChanged
        If chkY.Checked Then
            strYActive = "1"
        Else
            strYActive = "0"
        End If
        PropertyValueChanged("VARXY", strVarNumX + "," + strVarNumY + "," + strAppliedOn + "," + strXActive + "," + strYActive)
    End Sub

    Private Sub chkFileVariablesX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFileVariablesX.CheckedChanged
        ' The value is clamped before Maximum is lowered. Setting Value fires
        ' nudVariableX_ValueChanged while the box is already checked, so the field becomes "f4",
        ' and then this handler sets it and notifies again.
        If chkFileVariablesX.Checked Then
            If nudVariableX.Value > 4 Then
                nudVariableX.Value = 4
            End If
            nudVariableX.Maximum = 4
            strVarNumX = "f" + nudVariableX.Value.ToString
        Else
            ' Unchecking only raises the limit; the value is kept and loses its "f" prefix.
            nudVariableX.Maximum = 9
            strVarNumX = nudVariableX.Value.ToString
        End If

        PropertyValueChanged("VARXY", strVarNumX + "," + strVarNumY + "," + strAppliedOn + "," + strXActive + "," + strYActive)
    End Sub

    Private Sub chkFileVariablesY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFileVariablesY.CheckedChanged
        ' Mirrors the X logic: values above 4 are clamped to 4 while the checkbox is already
        ' checked, so the Y field gets the "f" prefix.
        If chkFileVariablesY.Checked Then
            If nudVariableY.Value > 4 Then
                nudVariableY.Value = 4
            End If
            nudVariableY.Maximum = 4
            strVarNumY = "f" + nudVariableY.Value.ToString
        Else
            nudVariableY.Maximum = 9
            strVarNumY = nudVariableY.Value.ToString
        End If

        PropertyValueChanged("VARXY", strVarNumX + "," + strVarNumY + "," + strAppliedOn + "," + strXActive + "," + strYActive)
    End Sub

    Private Sub nudAppliedOn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAppliedOn.ValueChanged
        ' The decimal value's ToString gives the plain integer text, for example "3", as long as
        ' the box has no decimal places.
        strAppliedOn = nudAppliedOn.Value.ToString

        PropertyValueChanged("VARXY", strVarNumX + "," + strVarNumY + "," + strAppliedOn + "," + strXActive + "," + strYActive)
    End Sub

    Private Sub nudVariableX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVariableX.ValueChanged
        ' The prefix depends on the current file-variable checkbox, so 3 becomes "f3" when it is
        ' checked and "3" otherwise.
        strVarNumX = nudVariableX.Value.ToString
        If chkFileVariablesX.Checked Then
            strVarNumX = "f" + strVarNumX
        End If

        PropertyValueChanged("VARXY", strVarNumX + "," + strVarNumY + "," + strAppliedOn + "," + strXActive + "," + strYActive)
    End Sub

    Private Sub nudVariableY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVariableY.ValueChanged
        strVarNumY = nudVariableY.Value.ToString
        If chkFileVariablesY.Checked Then
            strVarNumY = "f" + strVarNumY
        End If

        PropertyValueChanged("VARXY", strVarNumX + "," + strVarNumY + "," + strAppliedOn + "," + strXActive + "," + strYActive)
    End Sub

    ''' <summary>
    ''' Focusing an inner control first selects the whole block through GenBlock_Click if it is not
    ''' already selected, then puts focus back on the control.
    ''' </summary>
    Private Sub chkFileVariablesX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFileVariablesX.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
        End If
        chkFileVariablesX.Focus()
    End Sub

    Private Sub chkFileVariablesY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFileVariablesY.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
        End If
        chkFileVariablesY.Focus()
    End Sub

    Private Sub gbX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbX.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
        End If
        gbX.Focus()
    End Sub

    Private Sub gbY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbY.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
        End If
        gbY.Focus()
    End Sub

    ''' <summary>
    ''' For the numeric boxes, focus is restored only when a selection happened. nupEnter runs on
    ''' every focus, whether or not the block was already selected.
    ''' </summary>
    Private Sub nudAppliedOn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAppliedOn.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            nudAppliedOn.Focus()
        End If

        nupEnter(sender, e)
    End Sub

    Private Sub nudVariableX_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudVariableX.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)

            nudVariableX.Focus()
        End If

        nupEnter(sender, e)
    End Sub

    Private Sub nudVariableY_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudVariableY.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)

            nudVariableY.Focus()
        End If

        nupEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Only the direct child controls are toggled. Nested controls follow their parent's Enabled
    ''' state, so outside admin mode the whole block becomes read-only.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        Dim i As Integer
        For i = 0 To Me.Controls.Count - 1
            Me.Controls(i).Enabled = ApplicationParam.AdminMode
        Next
    End Sub

End Class
