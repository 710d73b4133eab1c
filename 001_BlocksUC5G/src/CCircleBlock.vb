' Edits one circle block held in a DataRow: its on/off state, label, pause flag, X and Y centre,
' and X and Y radius. The constructor stores the row and context, and the Load event runs
' LoadData. LoadData fills the controls while their change handlers are detached, applies the
' machine's numeric ranges, and only then attaches the value-changed handlers. X and Y can each be
' a plain number or a composed value that is shown in an overlay and edited by double-click.
' ManageAccess locks most inputs and leaves X and Y to the operator-access settings.
Option Strict Off
Option Explicit On
Imports CommonStructure
Imports TorroZa

Public Class CCircleBlock
    Inherits GenBlock

    Public Sub New(ByVal oUC As UCTranslation.Uc, _
                   ByRef myrow As DataRow, _
                   ByVal iTotalNumberOfBlocks As Integer, _
                   ByVal ApplicationParam As ApplicationParameters, _
                   Optional ByRef dtFileCounters As DataTable = Nothing)

        MyBase.New(oUC, ApplicationParam)
        InitializeComponent()

        m_UC = oUC

        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow

        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based; LoadData adds one for display, so position 0 of 5 blocks
        ' shows "1/5".
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False
        Font = New Font("Arial", 8)
        m_dtFileCounters = dtFileCounters
    End Sub

    Public Overrides Sub LoadData()

        ' The handlers are detached so that loading Checked and Text from the row does not fire
        ' the change handlers.
        RemoveHandler chkActive.CheckedChanged, AddressOf Me.chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf Me.txtLabel_TextChanged

        ' Only the exact value "ON" checks the box; any other STATE leaves it unchecked.
        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        txtBlockPosition.Text = (m_row("BLOCKPOSITION") + 1).ToString + "/" + m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")
        pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf Me.chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf Me.txtLabel_TextChanged

        LoadBlockType()

        ' Determine configuration for X and Y coordinates
        nupX.Tag = "X"
        nupX.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
        nupX.Minimum = m_Machine.XCharacteristics.decMinimum
        nupX.Maximum = m_Machine.XCharacteristics.decMaximum
        nupX.Increment = m_Machine.XCharacteristics.decIncrement

        nupY.Tag = "Y"
        nupY.DecimalPlaces = m_Machine.YCharacteristics.iDecimalPlaces
        nupY.Minimum = m_Machine.YCharacteristics.decMinimum
        nupY.Maximum = m_Machine.YCharacteristics.decMaximum
        nupY.Increment = m_Machine.YCharacteristics.decIncrement

        nupXRadius.Tag = "XRADIUS"
        nupXRadius.DecimalPlaces = m_Machine.XRadiusCharacteristics.iDecimalPlaces
        nupXRadius.Minimum = m_Machine.XRadiusCharacteristics.decMinimum
        nupXRadius.Maximum = m_Machine.XRadiusCharacteristics.decMaximum
        nupXRadius.Increment = m_Machine.XRadiusCharacteristics.decIncrement

        nupYRadius.Tag = "YRADIUS"
        nupYRadius.DecimalPlaces = m_Machine.YRadiusCharacteristics.iDecimalPlaces
        nupYRadius.Minimum = m_Machine.YRadiusCharacteristics.decMinimum
        nupYRadius.Maximum = m_Machine.YRadiusCharacteristics.decMaximum
        nupYRadius.Increment = m_Machine.YRadiusCharacteristics.decIncrement

        ' "NO" means X is a plain number read through GetValue. Any other value parses the
        ' XCOMPOSED text into a collection and shows the overlay on top of nupX.
        If m_row("XINTERPRETED") = "NO" Then
            UcComposedX.Visible = False
            GetValue(nupX)
        Else
            XDataCollection = m_UC.BlockTextToDataCollection(CStr(m_row("XCOMPOSED")))
            UcComposedX.SetCompo = XDataCollection
            UcComposedX.BringToFront()
            UcComposedX.Visible = True
        End If

        If m_row("YINTERPRETED") = "NO" Then
            UcComposedY.Visible = False
            GetValue(nupY)
        Else
            YDataCollection = m_UC.BlockTextToDataCollection(CStr(m_row("YCOMPOSED")))
            UcComposedY.SetCompo = YDataCollection
            UcComposedY.BringToFront()
            UcComposedY.Visible = True
        End If

        nupXRadius.Value = Convert.ToDecimal(m_row("XRADIUS"))
        nupYRadius.Value = Convert.ToDecimal(m_row("YRADIUS"))

        ' These handlers are attached only after every value has been loaded, so the initial
        ' values are not reported as changes.
        AddHandler nupX.ValueChanged, AddressOf Me.nupValueChanged
        AddHandler nupY.ValueChanged, AddressOf Me.nupValueChanged
        AddHandler nupXRadius.ValueChanged, AddressOf Me.nupValueChanged
        AddHandler nupYRadius.ValueChanged, AddressOf Me.nupValueChanged

        ' Each control's tooltip comes from the localized string for its AccessibleName.
        ' ComboBoxWithImage controls, matched by the full type name as a string, also receive that
        ' text as their Tips.
        Dim ctrl As Control
        For Each ctrl In Controls
            If ctrl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(ctrl, Globalizer.GetString(ctrl.AccessibleName))
            End If
            If ctrl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(ctrl, ComboBoxWithImage).Tips = Globalizer.GetString(ctrl.AccessibleName)
            End If
        Next
        ' The item order must match the Select Case in cmbFigureType_SelectedIndexChanged. Index 1
        ' (circle) is selected while the handler is detached, so no figure change is raised during
        ' load.
        RemoveHandler cmbFigureType.SelectedIndexChanged, AddressOf Me.cmbFigureType_SelectedIndexChanged
        cmbFigureType.Items.Add(Resources.GetString("Logo"))
        cmbFigureType.Items.Add(Resources.GetString("Circle"))
        cmbFigureType.Items.Add(Resources.GetString("Line"))
        cmbFigureType.SelectedIndex = 1
        AddHandler cmbFigureType.SelectedIndexChanged, AddressOf Me.cmbFigureType_SelectedIndexChanged
        ' The figure combo sits 15 pixels right of the block-type combo. The block is sized to end
        ' 4 pixels past nupYRadius, and SmallHeight records the resulting height.
        cmbFigureType.Left = cmbBlockType.Left + cmbBlockType.Width + 15
        Width = nupYRadius.Left + nupYRadius.Width + 4
        SmallHeight = Height
    End Sub

    Private Sub CCircleBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' Maps the combo index to a figure keyword and reports it as FIGURETYPE. An index of -1 sends
    ''' an empty string.
    ''' </summary>
    Private Sub cmbFigureType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFigureType.SelectedIndexChanged
        Dim text As String = ""
        Select Case cmbFigureType.SelectedIndex
            Case 0 : text = "LOGO"
            Case 1 : text = "CIRCLE"
            Case 2 : text = "LINE"
        End Select
        PropertyValueChanged("FIGURETYPE", text)
        FigureTypeChanged()
    End Sub

    Private Sub nupX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles nupY.Enter, nupX.Enter, nupY.Click, nupX.Click, UcComposedX.Click, _
              UcComposedY.Click, nupXRadius.Enter, nupXRadius.Click, nupYRadius.Enter, nupYRadius.Click

        ' Entering or clicking any coordinate control first selects the whole block if it is not
        ' already selected. It then focuses the sender through a late-bound call, which Option
        ' Strict Off allows.
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If

        sender.Focus()
        nupEnter(sender, e)
    End Sub

    ''' <summary>
    ''' The label, state, block type, figure type and both radii are always locked. Only X and Y can
    ''' be editable, each according to its OperatorAccess flag, and an editable field is
    ''' highlighted.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        chkActive.Enabled = False
        txtLabel.Enabled = False
        cmbBlockType.Enabled = False
        cmbFigureType.Enabled = False
        nupXRadius.Enabled = False
        nupYRadius.Enabled = False
        ' With ApplyOnFirstBlockOnly, only the block at position 0 may expose X and Y; every other
        ' block locks both.
        If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
            If m_row("BLOCKPOSITION") = 0 Then
                nupX.Enabled = m_ApplicationParameters.OperatorAccess.X
                nupY.Enabled = m_ApplicationParameters.OperatorAccess.Y
                If nupX.Enabled Then
                    nupX.BackColor = clrAccessibleByOperator
                End If
                If nupY.Enabled Then
                    nupY.BackColor = clrAccessibleByOperator
                End If
            Else
                nupX.Enabled = False
                nupY.Enabled = False
            End If
        Else
            nupX.Enabled = m_ApplicationParameters.OperatorAccess.X
            nupY.Enabled = m_ApplicationParameters.OperatorAccess.Y
            If nupX.Enabled Then
                nupX.BackColor = clrAccessibleByOperator
            End If
            If nupY.Enabled Then
                nupY.BackColor = clrAccessibleByOperator
            End If
        End If
    End Sub

    Private Sub UcComposedX_DoubleClick(sender As Object, e As EventArgs) Handles UcComposedX.DoubleClick, nupX.DoubleClick
        ' Opens the editor when the overlay is shown, or when the click lands left of the spin
        ' arrows. For example, with nupX 80 pixels wide, a click at X up to 64 opens the editor.
        ' The cast assumes the event carried mouse data.
        If UcComposedX.Visible OrElse
                CType(e, MouseEventArgs).Location.X <= nupX.Width - 16 Then

            EditXYZAngleWithCCUVariable(nupX, UcComposedX, XDataCollection, "XCOMPOSED")
            ' After editing, the second line-feed-separated part of item 1 is stored as the X
            ' variable number. If the collection is empty, the overlay is hidden so the plain
            ' number shows again.
            If XDataCollection.Count > 0 Then
                m_row("XVARIABLENUMBER") = XDataCollection(1).split(vbLf)(1)
            Else
                UcComposedX.Visible = False
            End If
        End If
    End Sub

    Private Sub UcComposedY_DoubleClick(sender As Object, e As EventArgs) Handles UcComposedY.DoubleClick, nupY.DoubleClick
        ' Mirrors the X handler, storing the result in YCOMPOSED and YVARIABLENUMBER.
        If UcComposedY.Visible OrElse
                 CType(e, MouseEventArgs).Location.X <= nupY.Width - 16 Then

            EditXYZAngleWithCCUVariable(nupY, UcComposedY, YDataCollection, "YCOMPOSED")
            If YDataCollection.Count > 0 Then
                m_row("YVARIABLENUMBER") = YDataCollection(1).split(vbLf)(1)
            Else
                UcComposedY.Visible = False
            End If
        End If

    End Sub
End Class
