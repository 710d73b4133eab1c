' Lets an operator jog a marking machine's stylus by hand in inches, with an optional rotary
' device and Z axis, and hands the final position back to the caller. Positions are kept and shown
' in inches, but every command string passed to m_uc (MoveStylus, MoveDMC, MoveZAxis) is in
' millimetres, so each value is multiplied by 25.4 on the way out. pnlField maps millimetres to
' pixels at Ratio pixels per millimetre. The constructor fixes the starting point, InitForm sizes
' and fills the controls, and Load homes each axis and drives it to that start. txtXRef/txtYRef
' hold the current XY position that relative moves, step buttons and keys build on, while
' nupX/nupY hold either an absolute target or an offset from it; OK or Cancel homes the axes, and
' OK leaves the result in OldXCoord, OldYCoord and ZPosition.
Option Strict Off
Option Explicit On

Imports NorteDor
Imports UCTranslation
Imports TFLogo

Public Class frmUC5GStylusMovementInches

  ''' <summary>
  ''' Machine link that runs every move and homing command and supplies the stroke limits CourseX,
  ''' CourseY and AxeZCourse, which this form compares with inch values.
  ''' </summary>
  Private m_uc As Uc
  Private strBlockType As String
  ''' <summary>
  ''' Starting position in inches; for a circular block the constructor moves X and Y from the
  ''' circle center to the start point on the circle.
  ''' </summary>
  Private X As Single
  Private Y As Single
  Private Z As Single
  Private Radius As Single
  Private strTrigo As String
  ''' <summary>
  ''' Block angle in degrees: the start angle on the circle for a circular block, the rotary angle
  ''' for a rotary block.
  ''' </summary>
  Private Angle As Double
  Private AngleInRadians As Double

  Private Globalizer As New CGlobalize
  ''' <summary>
  ''' Pixels per millimetre on pnlField: an inch value is drawn at inches * 25.4 * Ratio pixels.
  ''' </summary>
  Private Const Ratio As Integer = 4
  Private Const Speed As String = "50"
  Private bAlreadyInMovement As Boolean = False
  Private bDMCBlock As Boolean
  Private bShowZAxis As Boolean
  ''' <summary>
  ''' Sign put in front of absolute rotary angles: '-' for a clockwise block, '+' otherwise.
  ''' </summary>
  Private cDMCSign As Char
  ''' <summary>
  ''' Step size in inches, kept as text, used by the eight XY step buttons and set by the pitch
  ''' radio buttons.
  ''' </summary>
  Private strXYMovePitch As String
  ''' <summary>
  ''' Z step size in inches, kept as text, set by the Z pitch radio buttons.
  ''' </summary>
  Private strZMovePitch As String
  Private strInitialKeyboardKeysFrequency As String
  ''' <summary>
  ''' Millimetres per inch, used to turn inch values into command values and pixel positions.
  ''' </summary>
  Private Const InchesConvertion As Single = 25.4

  ''' <summary>
  ''' Last XY position in inches; on OK it becomes the result, shifted back to the circle center for
  ''' a circular block.
  ''' </summary>
  Public OldXCoord As Single
  Public OldYCoord As Single

  ''' <summary>
  ''' Start point on the circle for a circular block, and 0 for any other block; btnOk subtracts it
  ''' to find how far the user moved.
  ''' </summary>
  Public XLoad As Single
  Public YLoad As Single
  ''' <summary>
  ''' Block position as passed in, which is the circle center for a circular block.
  ''' </summary>
  Public XCircleCenter As Single
  Public YCircleCenter As Single

  ''' <summary>
  ''' Z position in inches, read from txtZPosition when OK is pressed and returned by ZPosition.
  ''' </summary>
  Public NewZCoord As Single

  'DMC angle
  Public Property DMCAngle() As Double
    Get
      ' Read from the angle input at the time of the call, so it returns whatever the control
      ' holds then.
      Return CDbl(nudAngle.Value)
    End Get
    Set(ByVal Value As Double)
    End Set
  End Property

  'Z position
  Public Property ZPosition() As Single
    Get
      ' Filled only by btnOk_Click; before that it is 0.
      Return NewZCoord
    End Get
    Set(ByVal Value As Single)
    End Set
  End Property

  ''' <summary>
  ''' Stores the block parameters, derives the start point and the control ranges, then translates
  ''' the form and lays it out. oX/oY are the block position in inches and oAngle is in degrees.
  ''' </summary>
  Public Sub New(ByVal oUC As UCTranslation.Uc, _
          ByVal oBlockType As String, _
          ByVal oX As Single, _
          ByVal oY As Single, _
          ByVal oZ As Single, _
          ByVal oAngle As Single, _
          ByVal oRadius As Single, _
          ByVal oTrigo As String, _
          ByVal oDMCBlock As Boolean, _
          ByVal oShowZAxis As Boolean)

    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    m_uc = oUC
    strBlockType = oBlockType
    X = oX
    Y = oY
    Z = oZ
    Angle = oAngle
    ' Example: 30 degrees gives 30 / 180 * pi, about 0.5236 radians.
    AngleInRadians = oAngle / 180 * Math.PI
    Radius = oRadius
    strTrigo = oTrigo
    OldXCoord = oX
    OldYCoord = oY
    XCircleCenter = oX
    YCircleCenter = oY
    bDMCBlock = oDMCBlock
    bShowZAxis = oShowZAxis

    ' Only a rotary block preloads the angle input, trackbar and label; CInt rounds the angle to a
    ' whole degree for the trackbar.
    If strBlockType = CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
      nudAngle.Value = CDec(oAngle)
      tckbrRotaryDevice.Value = CInt(oAngle)
      lblAngleValue.Text = oAngle.ToString & " °"
    End If

    'If Circular then i have to take the point
    ' in x =  X + radius * cos 
    ' in y =  Y - radius * sin
    If strBlockType = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
      ' Start point = center + Radius * (cos, -sin); Y grows downward on the panel, so a positive
      ' sine moves the point up. Example: center (2, 3), Radius 1, Angle 30 gives X = 2.866 and Y
      ' = 2.5. The four open quadrants share the formula; exact multiples of 90 are set below
      ' without trigonometry, so they carry no rounding residue.
      If Angle > 0 And Angle < 90 Then
        X += Radius * Math.Cos(AngleInRadians)
        Y -= Radius * Math.Sin(AngleInRadians)
      End If
      If Angle > 90 And Angle < 180 Then
        X += Radius * Math.Cos(AngleInRadians)
        Y -= Radius * Math.Sin(AngleInRadians)
      End If
      If Angle > 180 And Angle < 270 Then
        X += Radius * Math.Cos(AngleInRadians)
        Y -= Radius * Math.Sin(AngleInRadians)
      End If
      If Angle > 270 And Angle < 360 Then
        X += Radius * Math.Cos(AngleInRadians)
        Y -= Radius * Math.Sin(AngleInRadians)
      End If
      If Angle = 0 Then
        X += Radius
      End If
      If Angle = 90 Then
        Y -= Radius
      End If
      If Angle = 180 Then
        X -= Radius
      End If
      If Angle = 270 Then
        Y += Radius
      End If
      ' Both the shown position and the remembered start begin here; btnOk later measures the
      ' user's displacement from XLoad/YLoad.
      OldXCoord = X
      XLoad = X
      OldYCoord = Y
      YLoad = Y
      ' These minimums are set before InitForm assigns nupX.Value and nupY.Value. NumericUpDown
      ' rejects a Value below its Minimum, and a point on a circle may have a negative coordinate;
      ' InitForm likewise widens the maximums to XLoad and YLoad.
      nupX.Minimum = CDec(m_uc.m_Machine.CourseX * -1)
      nupY.Minimum = CDec(m_uc.m_Machine.CourseY * -1)
    End If
    ' Translation runs before InitForm because InitForm copies btnOriginReturn's caption onto the
    ' two other origin buttons and then sets the form caption itself.
    SetInterfaceLanguage()
    InitForm()

  End Sub

#Region "Form re-definition"
  Private Sub InitForm()
    ' The "F3" entry overrides whatever caption the translation pass put on the form.
    Me.Text = Globalizer.GetString("F3")
    gbRotaryDevice.Text = Globalizer.GetString("DMC")
    btnRotaryDeviceOrigin.Text = btnOriginReturn.Text
    btnZAxisOrigin.Text = btnOriginReturn.Text

    ' Panel size in pixels from the stroke in inches: CourseX 4 gives 4 * 4 * 25.4 = 406.4, stored
    ' as 406.
    pnlField.Height = CInt(m_uc.m_Machine.CourseY * Ratio * InchesConvertion)
    pnlField.Width = CInt(m_uc.m_Machine.CourseX * Ratio * InchesConvertion)
    lblCoordinates.Width = pnlField.Width

    ' Starts in absolute mode, so nupX/nupY hold the target position and the reference boxes stay
    ' hidden.
    rdbAbsolute.Checked = True

    ' A circular block's start point (XLoad, YLoad; 0 for other blocks) may lie past the stroke.
    nupX.Maximum = CDec(Math.Max(m_uc.m_Machine.CourseX, XLoad))
    nupY.Maximum = CDec(Math.Max(m_uc.m_Machine.CourseY, YLoad))
    ' Assigned only after the bounds are set, since NumericUpDown rejects a value outside
    ' Minimum..Maximum.
    nupX.Value = CDec(X)
    nupY.Value = CDec(Y)

    lblXRef.Visible = False
    lblYref.Visible = False
    txtXRef.Visible = False
    txtYRef.Visible = False

    ' The hidden reference boxes hold the current position that relative mode and the step buttons
    ' build on.
    txtXRef.Text = X.ToString
    txtYRef.Text = Y.ToString
    txtZPosition.Text = Z.ToString

    ' The rotary group is shown only when the machine names a rotary device.
    gbRotaryDevice.Visible = m_uc.m_Machine.DMCName <> ""
    gbZAxis.Visible = bShowZAxis

    ' The form is widened to fit the Z group beside the panel when it is shown, else to the panel
    ' alone, with a 30-pixel margin.
    If bShowZAxis Then
      gbZAxis.Left = pnlField.Left + pnlField.Width + 15
      Me.Width = gbZAxis.Left + gbZAxis.Width + 30
    Else
      Me.Width = pnlField.Left + pnlField.Width + 30
    End If


    ' The height follows whichever of the panel and the visible side group reaches lower, plus
    ' room for the buttons below.
    If gbRotaryDevice.Visible Then
      'If the fiels + DefinDMCRotation < height of AF then take DMCrotation else take AF
      If ((pnlField.Top + pnlField.Height) < (gbRotaryDevice.Top + gbRotaryDevice.Height)) Then
        Me.Height = gbRotaryDevice.Top + gbRotaryDevice.Height + 90
      Else
        Me.Height = pnlField.Top + pnlField.Height + 90
      End If
      'Else take Z axis height
    ElseIf bShowZAxis Then
      If (pnlField.Height > gbZAxis.Height) Then
        Me.Height = pnlField.Top + pnlField.Height + 90
      Else
        Me.Height = gbZAxis.Top + gbZAxis.Height + 90
      End If
    ElseIf pnlField.Height < gbXY.Height Then
      Me.Height = gbXY.Top + gbXY.Height + btnOk.Height + 50
    Else
      Me.Height = pnlField.Top + pnlField.Height + 90
    End If

    ' Only the picture matching the block's direction is shown; any other direction text hides
    ' both.
    pctTrigoW.Visible = (strTrigo = CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact))
    pctTrigoC.Visible = (strTrigo = CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact))

    If strTrigo = CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact) Then cDMCSign = "-"c Else cDMCSign = "+"c

  End Sub
#End Region

#Region "Keyboard management"
  ''' <summary>
  ''' Turns arrow and numeric-pad keys into stylus steps while none of the numeric inputs has focus.
  ''' Returning True marks a key as handled so the form does not move focus with it.
  ''' </summary>
  Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
    If Not nupX.Focused AndAlso Not nupY.Focused AndAlso Not nudAngle.Focused Then
      Select Case keyData
        ' End, Home and NumPad5 fall through to Return True, so they are swallowed with no action.
        Case Keys.End

        Case Keys.Home

        Case Keys.NumPad5

        Case Keys.Up, Keys.NumPad8
          ' Checking relative runs rdbRelative_CheckedChanged when the mode actually changes,
          ' which zeros the offsets and shows the step buttons before the click.
          rdbRelative.Checked = True
          btnMoveUp.PerformClick()

        Case Keys.NumPad9
          rdbRelative.Checked = True
          btnMoveUpRight.PerformClick()

        Case Keys.Right, Keys.NumPad6
          rdbRelative.Checked = True
          btnMoveRight.PerformClick()

        Case Keys.NumPad3
          rdbRelative.Checked = True
          btnMoveDownRight.PerformClick()

        Case Keys.Down, Keys.NumPad2
          rdbRelative.Checked = True
          btnMoveDown.PerformClick()

        Case Keys.NumPad1
          rdbRelative.Checked = True
          btnMoveDownLeft.PerformClick()

        Case Keys.Left, Keys.NumPad4
          rdbRelative.Checked = True
          btnMoveLeft.PerformClick()

        Case Keys.NumPad7
          rdbRelative.Checked = True
          btnMoveUpLeft.PerformClick()

        ' PageUp and PageDown step the Z axis, but only while its buttons are shown.
        Case Keys.Prior
          If btnZUp.Visible Then btnZUp.PerformClick()

        Case Keys.Next
          If btnZDown.Visible Then btnZDown.PerformClick()

        Case Else
          Return MyBase.ProcessDialogKey(keyData)

      End Select
      Return True
    End If
    ' While a numeric input has focus, the keys keep their usual editing behaviour.
    Return MyBase.ProcessDialogKey(keyData)
  End Function

#End Region

#Region "Management of Stylus movement"
  ''' <summary>
  ''' Homes each axis in use and then drives it to the block's start, so the machine matches the
  ''' values shown when the form opens.
  ''' </summary>
  Private Sub frmUC5GStylusMovement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    m_uc.GetBackToXYOrigin()


    ' Example: nupX 1.5 inches becomes 38.1 millimetres in the command.
    MoveStylus("MV A " + (CType(nupX.Value, Single) * InchesConvertion).ToString + " " + (CType(nupY.Value, Single) * InchesConvertion).ToString + " U 50")


    If bDMCBlock Then
      m_uc.GetBackToDMCOrigin()
      If strBlockType = CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable) Then

        ' Example: a clockwise block at 45 degrees sends "MD A -45 50".
        MoveDMC("MD A " & cDMCSign & nudAngle.Value.ToString & " 50")

      End If
    End If
    If bShowZAxis Then
      m_uc.GetBackToZAxisOrigin()
      ' Z moves only when the start depth differs from the text "0"; its value is converted to
      ' millimetres like the XY command.
      If txtZPosition.Text <> "0" Then
        MoveZAxis("MZ A " + (CSng(txtZPosition.Text) * InchesConvertion).ToString + " 50")
      End If
    End If

    SetKeyboardKeysFrequency()

  End Sub

#Region "Functions to manage the keys frequency following especially a big stylus movement"
  Private Sub SetKeyboardKeysFrequency()

  End Sub


#End Region

  Private Sub frmUC5GStylusMovement_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
  End Sub

  ''' <summary>
  ''' Draws a 20-pixel red cross on the form at the stylus position, adding the panel's offset
  ''' because the form, not the panel, is painted. Pixel = panel edge + inches * 25.4 * Ratio, so 1
  ''' inch lands 101.6 pixels in.
  ''' </summary>
  Private Sub frmUC5GStylusMovement_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    If rdbAbsolute.Checked Then
      e.Graphics.DrawLine(Pens.Red, pnlField.Left + _
                          (CType(nupX.Value, Single) * InchesConvertion) * Ratio - 10, _
                          pnlField.Top + (CType(nupY.Value, Single) * InchesConvertion) * Ratio, _
                          pnlField.Left + (CType(nupX.Value, Single) * InchesConvertion) * Ratio + 10, _
                          pnlField.Top + (CType(nupY.Value, Single) * InchesConvertion) * Ratio)

      e.Graphics.DrawLine(Pens.Red, pnlField.Left + (CType(nupX.Value, Single) * InchesConvertion) * Ratio, _
                          pnlField.Top + (CType(nupY.Value, Single) * InchesConvertion) * Ratio - 10, _
                          pnlField.Left + (CType(nupX.Value, Single) * InchesConvertion) * Ratio, _
                          pnlField.Top + (CType(nupY.Value, Single) * InchesConvertion) * Ratio + 10)
    Else
      ' In relative mode a zero offset means the stylus sits at the reference position; otherwise
      ' the cross is drawn at OldXCoord/OldYCoord.
      If nupX.Value = 0 AndAlso nupY.Value = 0 Then

        e.Graphics.DrawLine(Pens.Red, pnlField.Left + (CSng(txtXRef.Text) * InchesConvertion) * Ratio - 10, _
                            pnlField.Top + (CSng(txtYRef.Text) * InchesConvertion) * Ratio, _
                            pnlField.Left + (CSng(txtXRef.Text) * InchesConvertion) * Ratio + 10, _
                            pnlField.Top + (CSng(txtYRef.Text) * InchesConvertion) * Ratio)

        e.Graphics.DrawLine(Pens.Red, pnlField.Left + (CSng(txtXRef.Text) * InchesConvertion) * Ratio, _
                            pnlField.Top + (CSng(txtYRef.Text) * InchesConvertion) * Ratio - 10, _
                            pnlField.Left + (CSng(txtXRef.Text) * InchesConvertion) * Ratio, _
                            pnlField.Top + (CSng(txtYRef.Text) * InchesConvertion) * Ratio + 10)
      Else
        e.Graphics.DrawLine(Pens.Red, pnlField.Left + (OldXCoord * InchesConvertion) * Ratio - 10, _
                            pnlField.Top + (OldYCoord * InchesConvertion) * Ratio, _
                            pnlField.Left + (OldXCoord * InchesConvertion) * Ratio + 10, _
                            pnlField.Top + (OldYCoord * InchesConvertion) * Ratio)

        e.Graphics.DrawLine(Pens.Red, pnlField.Left + (OldXCoord * InchesConvertion) * Ratio, _
                            pnlField.Top + (OldYCoord * InchesConvertion) * Ratio - 10, _
                            pnlField.Left + (OldXCoord * InchesConvertion) * Ratio, _
                            pnlField.Top + (OldYCoord * InchesConvertion) * Ratio + 10)
      End If
    End If
  End Sub
#End Region

#Region "XY management"
  Private Sub nupX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Selects the whole text so typing replaces the value instead of inserting into it.
    nupX.Select(0, nupX.Text.Length)
  End Sub

  Private Sub nupX_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    nupX.Select(0, nupX.Text.Length)
  End Sub

  Private Sub nupY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    nupY.Select(0, nupY.Text.Length)
  End Sub

  Private Sub nupY_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    nupY.Select(0, nupY.Text.Length)
  End Sub

  Private Sub nudAngle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAngle.GotFocus
    nudAngle.Select(0, nudAngle.Text.Length)
  End Sub

  Private Sub nudAngle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAngle.Click
    nudAngle.Select(0, nudAngle.Text.Length)
  End Sub

  Private Sub nupX_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Passes the value through Single and back, so the stored Decimal carries only the precision
    ' of the Single used when building commands.
    nupX.Value = CDec(CSng(nupX.Value))
  End Sub

  Private Sub nupY_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    nupY.Value = CDec(CSng(nupY.Value))
  End Sub

  ''' <summary>
  ''' Returns to the XY origin in absolute mode and resets every record of the position to 0 before
  ''' sending the move.
  ''' </summary>
  Private Sub btnOriginReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOriginReturn.Click
    rdbAbsolute.Checked = True
    nupX.Value = CDec(0)
    nupY.Value = CDec(0)
    OldXCoord = 0
    OldYCoord = 0
    txtXRef.Text = "0"
    txtYRef.Text = "0"

    'Stylus move
    MoveStylus("MV A 0 0 U 50")
  End Sub

  Private Sub pnlField_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlField.MouseMove
    ' Pixel to inches: 406 pixels / 4 = 101.5 mm, / 25.4 = 3.996 inches after rounding to three
    ' places.
    lblCoordinates.Text = "X = " + Math.Round((e.X / Ratio) / InchesConvertion, 3).ToString + "  Y = " + Math.Round((e.Y / Ratio) / InchesConvertion, 3).ToString
  End Sub

  Private Sub pnlField_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlField.MouseLeave
    lblCoordinates.Text = ""
  End Sub

  ''' <summary>
  ''' Switches what nupX/nupY mean: in relative mode they hold an offset from the reference
  ''' position, in absolute mode the position itself. Both branches first take the position from
  ''' txtXRef/txtYRef, since the step buttons update only those boxes.
  ''' </summary>
  Private Sub rdbRelative_CheckedChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbRelative.CheckedChanged
    If rdbRelative.Checked Then
      OldXCoord = CSng(txtXRef.Text)
      OldYCoord = CSng(txtYRef.Text)
      ' Offsets are bounded so reference + offset stays within 0..Course: reference 1.5 with
      ' CourseX 4 allows -1.5 to 2.5.
      nupX.Minimum = CDec(OldXCoord * -1)
      nupX.Maximum = CDec(m_uc.m_Machine.CourseX - OldXCoord)
      nupX.Value = CDec(0)
      nupY.Minimum = CDec(OldYCoord * -1)
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY - OldYCoord)
      nupY.Value = CDec(0)
      lblXRef.Visible = True
      lblYref.Visible = True
      txtXRef.Visible = True
      txtYRef.Visible = True
      ' The step buttons are shown only in relative mode, which is why they only adjust offset
      ' bounds.
      gbAlternativeXYMove.Visible = True
    Else
      OldXCoord = CSng(txtXRef.Text)
      OldYCoord = CSng(txtYRef.Text)
      'Si bloque circulaire alors nouvelle DC
      If strBlockType = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
        nupX.Minimum = CDec(m_uc.m_Machine.CourseX * -1)
        nupY.Minimum = CDec(m_uc.m_Machine.CourseY * -1)
      Else
        nupX.Minimum = CDec(0)
        nupY.Minimum = CDec(0)
      End If

      nupX.Maximum = CDec(m_uc.m_Machine.CourseX)
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY)
      nupX.Value = CDec(OldXCoord)
      nupY.Value = CDec(OldYCoord)
      lblXRef.Visible = False
      lblYref.Visible = False
      txtXRef.Visible = False
      txtYRef.Visible = False
      gbAlternativeXYMove.Visible = False
    End If
  End Sub

  ''' <summary>
  ''' Sends one absolute or relative move from nupX/nupY and updates the reference position to where
  ''' the stylus will be.
  ''' </summary>
  Private Sub btnMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMove.Click
    Dim strMoveInstr As String

    ' The command is built from nupX/nupY before the relative branch resets them to 0, so this
    ' order must stay.
    strMoveInstr = "MV "

    'Absolute or relative move ?
    If rdbAbsolute.Checked Then
      strMoveInstr += "A " + (CType(nupX.Value, Single) * InchesConvertion).ToString + " " + (CType(nupY.Value, Single) * InchesConvertion).ToString + " U 50"
    Else
      strMoveInstr += "R " + (CType(nupX.Value, Single) * InchesConvertion).ToString + " " + (CType(nupY.Value, Single) * InchesConvertion).ToString + " U 50"
    End If

    'Update DC and DM after a relative move
    If rdbRelative.Checked Then
      ' Example: reference (1, 1) with offset (0.5, -0.25) gives a new reference (1.5, 0.75) and
      ' an X offset range of -1.5 to CourseX - 1.5.
      OldXCoord = CSng(txtXRef.Text) + CSng(nupX.Value)
      OldYCoord = CSng(txtYRef.Text) + CSng(nupY.Value)
      nupX.Minimum = CDec(OldXCoord * -1)
      nupX.Maximum = CDec(m_uc.m_Machine.CourseX - OldXCoord)
      nupX.Value = CDec(0)
      nupY.Minimum = CDec(OldYCoord * -1)
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY - OldYCoord)
      nupY.Value = CDec(0)

      txtXRef.Text = OldXCoord.ToString
      txtYRef.Text = OldYCoord.ToString
    Else
      txtXRef.Text = nupX.Value.ToString
      txtYRef.Text = nupY.Value.ToString
      OldXCoord = CSng(nupX.Value)
      OldYCoord = CSng(nupY.Value)
    End If

    'Stylus move
    MoveStylus(strMoveInstr)
  End Sub

  ''' <summary>
  ''' Moves the stylus to the clicked point when it lies within the stroke on both axes.
  ''' </summary>
  Private Sub pnlField_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlField.MouseUp
    If e.X / Ratio / InchesConvertion >= 0 And e.X / Ratio / InchesConvertion <= m_uc.m_Machine.CourseX AndAlso e.Y / Ratio / InchesConvertion >= 0 And e.Y / Ratio / InchesConvertion <= m_uc.m_Machine.CourseY Then
      Dim strMoveInstr As String, strNupX As String, strNupY As String

      ' Commands take millimetres, so the pixel value is only divided by Ratio: 203 pixels gives
      ' 50.75 mm, shown as 1.998 inches.
      strNupX = (e.X / Ratio).ToString
      strNupY = (e.Y / Ratio).ToString

      strMoveInstr = "MV A " + strNupX + " " + strNupY + " U 50"
      ' Checking absolute first restores the absolute bounds through rdbRelative_CheckedChanged,
      ' so the inch values below fit nupX/nupY.
      rdbAbsolute.Checked = True
      nupX.Value = CDec(CSng(e.X / Ratio / InchesConvertion))
      nupY.Value = CDec(CSng(e.Y / Ratio / InchesConvertion))
      txtXRef.Text = (e.X / Ratio / InchesConvertion).ToString
      txtYRef.Text = (e.Y / Ratio / InchesConvertion).ToString
      OldXCoord = CSng(nupX.Value)
      OldYCoord = CSng(nupY.Value)

      'Do the stylus move
      MoveStylus(strMoveInstr)
    End If
  End Sub

  ''' <summary>
  ''' Disables the form and detaches the panel's mouse handlers while m_uc runs the command, so
  ''' neither clicks nor pointer moves on the field can start another move meanwhile.
  ''' </summary>
  Private Sub MoveStylus(ByVal strMoveInstr As String)
    Me.Enabled = False
    RemoveHandler pnlField.MouseMove, AddressOf pnlField_MouseMove
    RemoveHandler pnlField.MouseLeave, AddressOf pnlField_MouseLeave
    RemoveHandler pnlField.MouseUp, AddressOf pnlField_MouseUp
    m_uc.MoveStylus(strMoveInstr)
    Me.Enabled = True
    AddHandler pnlField.MouseMove, AddressOf pnlField_MouseMove
    AddHandler pnlField.MouseLeave, AddressOf pnlField_MouseLeave
    AddHandler pnlField.MouseUp, AddressOf pnlField_MouseUp
  End Sub

#Region "Alternative XY move"
  ''' <summary>
  ''' The three pitch buttons set the step to 0.01, 0.1 or 1 inch.
  ''' </summary>
  Private Sub rdb01mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb001in.CheckedChanged
    If rdb001in.Checked Then strXYMovePitch = "0.01"
  End Sub

  Private Sub rdb1mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb01in.CheckedChanged
    If rdb01in.Checked Then strXYMovePitch = "0.1"
  End Sub

  Private Sub rdb10mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb1in.CheckedChanged
    If rdb1in.Checked Then strXYMovePitch = "1"
  End Sub

  ''' <summary>
  ''' Steps up by one pitch, which lowers Y, only if Y stays at or above 0. The offset bounds are
  ''' rebuilt around the new position so a later typed offset still keeps the target inside
  ''' 0..CourseY.
  ''' </summary>
  Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
    'Allow move only if there is no target overlap
    If CSng(txtYRef.Text) - CSng(strXYMovePitch) >= 0 Then
      ' Example: pitch 0.1 at Y 1.0 gives a new Y of 0.9, offsets -0.9 to CourseY - 0.9, and the
      ' command "MV R 0 -2.54 U 50".
      nupY.Minimum = CDec((CSng(txtYRef.Text) - CSng(strXYMovePitch)) * -1)
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY - CSng(txtYRef.Text) + CSng(strXYMovePitch))

      ' The maximum is negative only when the new Y exceeds CourseY; its sign is then flipped.
      If nupY.Maximum < 0 Then nupY.Maximum *= -1
      txtYRef.Text = CStr(CSng(txtYRef.Text) - CSng(strXYMovePitch))
      nupY.Value = CDec(0)
      MoveStylus("MV R 0 -" + (CSng(strXYMovePitch) * InchesConvertion).ToString + " U 50")
    End If
  End Sub

  ''' <summary>
  ''' Steps right by one pitch if X stays within CourseX; the reference moves by the pitch and the
  ''' offset returns to 0.
  ''' </summary>
  Private Sub btnMoveRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveRight.Click
    'Allow move only the is no target overlap
    If CSng(txtXRef.Text) + CSng(strXYMovePitch) <= m_uc.m_Machine.CourseX Then
      ' The bounds are the offsets that keep the target, from the position after the step, inside
      ' the stroke.
      nupX.Minimum = CDec((CSng(txtXRef.Text) + CSng(strXYMovePitch)) * -1)
      ' The minimum is positive only when the new X is negative, as a circular start may be; its
      ' sign is then flipped.
      If nupX.Minimum > 0 Then nupX.Minimum *= -1
      nupX.Maximum = CDec(m_uc.m_Machine.CourseX - CSng(txtXRef.Text) - CSng(strXYMovePitch))

      txtXRef.Text = CStr(CSng(txtXRef.Text) + CSng(strXYMovePitch))
      nupX.Value = CDec(0)
      MoveStylus("MV R " + (CSng(strXYMovePitch) * InchesConvertion).ToString + " 0 U 50")
    End If
  End Sub

  ''' <summary>
  ''' Steps down by one pitch, which raises Y, only if Y stays within CourseY.
  ''' </summary>
  Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
    'Allow move only if there is no target overlap
    If CSng(txtYRef.Text) + CSng(strXYMovePitch) <= m_uc.m_Machine.CourseY Then
      nupY.Minimum = CDec((CSng(txtYRef.Text) + CSng(strXYMovePitch)) * -1)
      If nupY.Minimum > 0 Then nupY.Minimum *= -1
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY - CSng(txtYRef.Text) - CSng(strXYMovePitch))

      txtYRef.Text = CStr(CSng(txtYRef.Text) + CSng(strXYMovePitch))
      nupY.Value = CDec(0)
      MoveStylus("MV R 0 " + (CSng(strXYMovePitch) * InchesConvertion).ToString + " U 50")
    End If
  End Sub

  ''' <summary>
  ''' Steps left by one pitch only if X stays at or above 0.
  ''' </summary>
  Private Sub btnMoveLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveLeft.Click
    'Allow move only if there is no target overlap
    If CSng(txtXRef.Text) - CSng(strXYMovePitch) >= 0 Then
      nupX.Minimum = CDec((CSng(txtXRef.Text) - CSng(strXYMovePitch)) * -1)
      nupX.Maximum = CDec(m_uc.m_Machine.CourseX - CSng(txtXRef.Text) + CSng(strXYMovePitch))
      ' The maximum is negative only when the new X exceeds CourseX; its sign is then flipped.
      If nupX.Maximum < 0 Then
        nupX.Maximum *= -1
      End If

      txtXRef.Text = CStr(CSng(txtXRef.Text) - CSng(strXYMovePitch))
      nupX.Value = CDec(0)
      MoveStylus("MV R -" + (CSng(strXYMovePitch) * InchesConvertion).ToString + " 0 U 50")
    End If
  End Sub

  ''' <summary>
  ''' Diagonal step: applies the right-step and up-step bound updates together, and moves only if
  ''' both axes stay in range.
  ''' </summary>
  Private Sub btnMoveUpRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUpRight.Click
    'Allow move only if there is no target overlap
    If CSng(txtYRef.Text) - CSng(strXYMovePitch) >= 0 AndAlso CSng(txtXRef.Text) + CSng(strXYMovePitch) <= m_uc.m_Machine.CourseX Then
      nupX.Minimum = CDec((CSng(txtXRef.Text) + CSng(strXYMovePitch)) * -1)
      If nupX.Minimum > 0 Then nupX.Minimum *= -1
      nupX.Maximum = CDec(m_uc.m_Machine.CourseX - CSng(txtXRef.Text) - CSng(strXYMovePitch))

      txtXRef.Text = CStr(CSng(txtXRef.Text) + CSng(strXYMovePitch))
      nupX.Value = CDec(0)

      nupY.Minimum = CDec((CSng(txtYRef.Text) - CSng(strXYMovePitch)) * -1)
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY - CSng(txtYRef.Text) + CSng(strXYMovePitch))
      If nupY.Maximum < 0 Then nupY.Maximum *= -1
      txtYRef.Text = CStr(CSng(txtYRef.Text) - CSng(strXYMovePitch))
      nupY.Value = CDec(0)
      MoveStylus("MV R " + (CSng(strXYMovePitch) * InchesConvertion).ToString + " -" + (CSng(strXYMovePitch) * InchesConvertion).ToString + " U 50")
    End If
  End Sub

  ''' <summary>
  ''' Diagonal step combining the right and down steps, allowed only if both fit the stroke.
  ''' </summary>
  Private Sub btnMoveDownRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDownRight.Click
    'Allow move only if there is no target overlap
    If CSng(txtXRef.Text) + CSng(strXYMovePitch) <= m_uc.m_Machine.CourseX AndAlso CSng(txtYRef.Text) + CSng(strXYMovePitch) <= m_uc.m_Machine.CourseY Then
      nupX.Minimum = CDec((CSng(txtXRef.Text) + CSng(strXYMovePitch)) * -1)
      If nupX.Minimum > 0 Then nupX.Minimum *= -1
      nupX.Maximum = CDec(m_uc.m_Machine.CourseX - CSng(txtXRef.Text) - CSng(strXYMovePitch))

      txtXRef.Text = CStr(CSng(txtXRef.Text) + CSng(strXYMovePitch))
      nupX.Value = CDec(0)

      nupY.Minimum = CDec((CSng(txtYRef.Text) + CSng(strXYMovePitch)) * -1)
      If nupY.Minimum > 0 Then nupY.Minimum *= -1
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY - CSng(txtYRef.Text) - CSng(strXYMovePitch))

      txtYRef.Text = CStr(CSng(txtYRef.Text) + CSng(strXYMovePitch))
      nupY.Value = CDec(0)

      MoveStylus("MV R " + (CSng(strXYMovePitch) * InchesConvertion).ToString + " " + (CSng(strXYMovePitch) * InchesConvertion).ToString + " U 50")
    End If
  End Sub

  ''' <summary>
  ''' Diagonal step combining the left and down steps, allowed only if both stay in range.
  ''' </summary>
  Private Sub btnMoveDownLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDownLeft.Click
    'Allow move only if there is no target overlap
    If CSng(txtXRef.Text) - CSng(strXYMovePitch) >= 0 AndAlso CSng(txtYRef.Text) + CSng(strXYMovePitch) <= m_uc.m_Machine.CourseY Then
      nupX.Minimum = CDec((CSng(txtXRef.Text) - CSng(strXYMovePitch)) * -1)
      nupX.Maximum = CDec(m_uc.m_Machine.CourseX - CSng(txtXRef.Text) + CSng(strXYMovePitch))
      If nupX.Maximum < 0 Then nupX.Maximum *= -1

      txtXRef.Text = CStr(CSng(txtXRef.Text) - CSng(strXYMovePitch))
      nupX.Value = CDec(0)

      nupY.Minimum = CDec((CSng(txtYRef.Text) + CSng(strXYMovePitch)) * -1)
      If nupY.Minimum > 0 Then nupY.Minimum *= -1
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY - CSng(txtYRef.Text) - CSng(strXYMovePitch))

      txtYRef.Text = CStr(CSng(txtYRef.Text) + CSng(strXYMovePitch))
      nupY.Value = CDec(0)
      MoveStylus("MV R -" + (CSng(strXYMovePitch) * InchesConvertion).ToString + " " + (CSng(strXYMovePitch) * InchesConvertion).ToString + " U 50")

    End If
  End Sub

  ''' <summary>
  ''' Diagonal step combining the left and up steps, allowed only if neither coordinate goes below
  ''' 0.
  ''' </summary>
  Private Sub btnMoveUpLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUpLeft.Click
    'Allow move only if there is no target overlap
    If CSng(txtXRef.Text) - CSng(strXYMovePitch) >= 0 AndAlso CSng(txtYRef.Text) - CSng(strXYMovePitch) >= 0 Then
      nupX.Minimum = CDec((CSng(txtXRef.Text) - CSng(strXYMovePitch)) * -1)
      nupX.Maximum = CDec(m_uc.m_Machine.CourseX - CSng(txtXRef.Text) + CSng(strXYMovePitch))
      If nupX.Maximum < 0 Then nupX.Maximum *= -1

      txtXRef.Text = CStr(CSng(txtXRef.Text) - CSng(strXYMovePitch))
      nupX.Value = CDec(0)

      nupY.Minimum = CDec((CSng(txtYRef.Text) - CSng(strXYMovePitch)) * -1)
      nupY.Maximum = CDec(m_uc.m_Machine.CourseY - CSng(txtYRef.Text) + CSng(strXYMovePitch))
      If nupY.Maximum < 0 Then nupY.Maximum *= -1

      txtYRef.Text = CStr(CSng(txtYRef.Text) - CSng(strXYMovePitch))
      nupY.Value = CDec(0)
      MoveStylus("MV R -" + (CSng(strXYMovePitch) * InchesConvertion).ToString + " -" + (CSng(strXYMovePitch) * InchesConvertion).ToString + " U 50")
    End If
  End Sub
#End Region
#End Region

#Region "DMC"
  ''' <summary>
  ''' Rotates the device to the typed angle, signed by the block's direction, then syncs the
  ''' trackbar and label.
  ''' </summary>
  Private Sub btnRotate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRotate.Click
    MoveDMC("MD A " & cDMCSign & nudAngle.Value.ToString & " 50")
    ' Converting to Integer rounds halves to even, so 12.5 shows as 12 on the trackbar.
    tckbrRotaryDevice.Value = CType(nudAngle.Value, Integer)
    lblAngleValue.Text = nudAngle.Value.ToString & " °"

  End Sub

  Private Sub tckbrRotaryDevice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tckbrRotaryDevice.KeyDown
    ' Marking keys as handled keeps the keyboard from moving the trackbar, so a rotation starts
    ' only from the mouse.
    e.Handled = True
  End Sub

  Private Sub tckbrRotaryDevice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tckbrRotaryDevice.MouseUp
    ' The command is sent once, when the mouse is released, not on each value change during a
    ' drag.
    MoveDMC("MD A " & cDMCSign & tckbrRotaryDevice.Value.ToString & " 50")
    nudAngle.Value = CDec(tckbrRotaryDevice.Value)
  End Sub

  Private Sub tckbrRotaryDevice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tckbrRotaryDevice.ValueChanged
    ' Only the label follows the trackbar live; no command is sent here.
    lblAngleValue.Text = tckbrRotaryDevice.Value.ToString & " °"
  End Sub

#Region "Alternative DMC move"
  Private Sub lbl360_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl360.Click
    ' Sets a full turn on both controls and sends it with the block's direction sign.
    tckbrRotaryDevice.Value = 360
    nudAngle.Value = 360
    MoveDMC("MD A " & cDMCSign & tckbrRotaryDevice.Value.ToString & " 50")
  End Sub

  Private Sub lbl0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl0.Click
    tckbrRotaryDevice.Value = 0
    nudAngle.Value = 0
    ' An angle of 0 needs no sign, so none is added.
    MoveDMC("MD A " & tckbrRotaryDevice.Value.ToString & " 50")
  End Sub
#End Region

  ''' <summary>
  ''' The form stays disabled while m_uc runs the rotary command.
  ''' </summary>
  Private Sub MoveDMC(ByVal strMoveInstr As String)
    Me.Enabled = False
    m_uc.MoveDMC(strMoveInstr)
    Me.Enabled = True
  End Sub

  Private Sub btnRotaryDeviceOrigin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotaryDeviceOrigin.Click
    tckbrRotaryDevice.Value = 0
    nudAngle.Value = 0
    ' Returns the device to 0 with an absolute move command rather than the homing call used on OK
    ' and Cancel.
    MoveDMC("MD A 0 50")
  End Sub

#End Region

#Region "Z axis"
  ''' <summary>
  ''' Steps Z by one pitch toward 0, only if it stays at or above 0; the text is updated before the
  ''' command is sent.
  ''' </summary>
  Private Sub btnZUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZUp.Click
    If CSng(txtZPosition.Text) - CSng(strZMovePitch) >= 0 Then
      txtZPosition.Text = (CSng(txtZPosition.Text) - CSng(strZMovePitch)).ToString
      MoveZAxis("MZ R -" + (CSng(strZMovePitch) * InchesConvertion).ToString + " 50")
    End If
  End Sub

  ''' <summary>
  ''' Steps Z by one pitch away from 0, only if it stays within AxeZCourse.
  ''' </summary>
  Private Sub btnZDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZDown.Click
    If CSng(txtZPosition.Text) + CSng(strZMovePitch) <= m_uc.m_Machine.AxeZCourse Then
      txtZPosition.Text = (CSng(txtZPosition.Text) + CSng(strZMovePitch)).ToString
      MoveZAxis("MZ R " + (CSng(strZMovePitch) * InchesConvertion).ToString + " 50")
    End If
  End Sub

  Private Sub MoveZAxis(ByVal strMoveInstr As String)
    ' The form stays disabled while m_uc runs the Z command.
    Me.Enabled = False
    m_uc.MoveZAxis(strMoveInstr)
    Me.Enabled = True
  End Sub

  Private Sub btnZAxisOrigin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZAxisOrigin.Click
    ' Resets the shown depth and homes the axis through m_uc instead of sending a move command.
    txtZPosition.Text = CStr(0)
    m_uc.GetBackToZAxisOrigin()
  End Sub

  Private Sub rdbZ01mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbZ001in.CheckedChanged
    ' The three Z pitch buttons set the step to 0.01, 0.1 or 1 inch.
    If rdbZ001in.Checked Then strZMovePitch = "0.01"
  End Sub

  Private Sub rdbZ1mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbZ01in.CheckedChanged
    If rdbZ01in.Checked Then strZMovePitch = "0.1"
  End Sub

  Private Sub rdbZ10mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbZ1in.CheckedChanged
    If rdbZ1in.Checked Then strZMovePitch = "1"
  End Sub

#End Region

#Region "OK and Cancel buttons"
  ''' <summary>
  ''' Stores the final position, homes the axes and closes with OK. In absolute mode the result is
  ''' the last position sent, not a value typed but never moved to.
  ''' </summary>
  Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
    Me.Enabled = False
    If rdbRelative.Checked Then
      ' The step buttons update only txtXRef/txtYRef, so relative mode reads the final position
      ' there.
      OldXCoord = CSng(txtXRef.Text)
      OldYCoord = CSng(txtYRef.Text)
    End If

    If strBlockType = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
      ' Shifts the circle center by the user's displacement from the start point: center (2, 3),
      ' start (2.866, 2.5), final (3.0, 2.5) gives a center of (2.134, 3).
      OldXCoord = CSng(XCircleCenter + (OldXCoord - XLoad))
      OldYCoord = CSng(YCircleCenter + (OldYCoord - YLoad))
    End If

    'Return to Z axis ,XY axis, and rotary device origin (if any)
    NewZCoord = CSng(txtZPosition.Text)
    ' NewZCoord is captured before homing; the axes then return to origin in the order Z, XY,
    ' rotary device.
    If bShowZAxis Then m_uc.GetBackToZAxisOrigin()
    m_uc.GetBackToXYOrigin()
    If bDMCBlock Then m_uc.GetBackToDMCOrigin()
    ' For a form shown with ShowDialog, setting DialogResult closes it.
    Me.DialogResult = Windows.Forms.DialogResult.OK
  End Sub

  ''' <summary>
  ''' Homes the axes like OK does but leaves OldXCoord, OldYCoord and NewZCoord unchanged.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Enabled = False
    If bShowZAxis Then m_uc.GetBackToZAxisOrigin()
    m_uc.GetBackToXYOrigin()
    If bDMCBlock Then m_uc.GetBackToDMCOrigin()
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Close()
  End Sub
#End Region

#Region "SetInterfaceLanguage"
  Private Sub SetInterfaceLanguage()
    ' Translates the form's captions through CGlobalize before InitForm sets the remaining texts.
    Globalizer.Globalize(Me)
  End Sub
#End Region

End Class
