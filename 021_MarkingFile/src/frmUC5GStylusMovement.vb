' Positions the stylus, the rotary device and the Z axis interactively for one block, sending text
' instructions ("MV" for X/Y, "MD" for the angle, "MZ" for Z) to m_uc and keeping the form's
' controls in step with where each axis was sent. The constructor stores the block's start point
' and turns a circular block's centre into its start point on the circle. InitForm then sizes the
' field panel and sets the numeric bounds, and Load homes each shown axis and drives it to its
' start value. X/Y moves come from the Move button, a click on the field, and the eight arrow
' buttons and their keys. All of them share the reference boxes txtXRef/txtYRef,
' OldXCoord/OldYCoord and the nupX/nupY bounds, which each handler updates around its call to
' MoveStylus. OK stores the final position in public fields (mapped back to the circle centre for
' circular blocks) and in NewZCoord, and both OK and Cancel home every axis before the dialog
' closes.
Imports NorteDor
Imports CommonStructure

Public Class frmUC5GStylusMovement

    ''' <summary>
    ''' Receives every instruction string and homing request, and supplies the application
    ''' parameters and the strokes (m_Machine.CourseX, CourseY, AxeZCourse) that bound every move on
    ''' this form.
    ''' </summary>
    Private m_uc As UCTranslation.Uc
    ''' <summary>
    ''' Compared against the human-readable BLOCKTYPE.DMC and BLOCKTYPE.CIRCULAR names; only those
    ''' two values change the behaviour here.
    ''' </summary>
    Private strBlockType As String 'type de bloc : texte ou DMC
    ''' <summary>
    ''' Start coordinates from the constructor. For a circular block, X and Y are moved from the
    ''' centre to the point on the circle; they then seed nupX/nupY and the reference boxes in
    ''' InitForm.
    ''' </summary>
    Private X As Single 'valeur de X
    Private Y As Single 'valeur de Y
    Private Z As Single 'valeur de Z
    Private Radius As Single 'valeur du rayon (pour bloc circulaire uniquement)
    Private strTrigo As String 'type de sens de rotation (trigo HR/inverse)

    ''' <summary>
    ''' Degrees. AngleInRadians is derived once as Angle / 180 * π, so 90 gives about 1.5708.
    ''' </summary>
    Private Angle As Double 'Valeur de l'angle pour le bloc circulaire
    Private AngleInRadians As Double 'valeur de l'angle en radians pour le bloc circulaire

    ''' <summary>
    ''' Last absolute X/Y the stylus was sent to, or the reference point in relative mode; Paint can
    ''' draw the cross here, and OK publishes it as the result.
    ''' </summary>
    Public OldXCoord As Single 'coordonnée X précédemment stockée
    Public OldYCoord As Single 'coordonnée Y précédemment stockée
    ''' <summary>
    ''' Start point on the circle. OK subtracts it from the final position to get the displacement
    ''' to apply to the centre, and InitForm uses it to widen the maximums.
    ''' </summary>
    Public XLoad As Single 'variable servant a charger la valeur de X de l'objet circulaire
    Public YLoad As Single 'variable servant a charger la valeur de Y de l'objet circulaire
    ''' <summary>
    ''' Circle centre as passed in; the constructor sets it to oX/oY for every block type.
    ''' </summary>
    Public XCircleCenter As Single ' = X
    Public YCircleCenter As Single ' = Y

    ''' <summary>
    ''' Set only when OK is pressed and returned by ZPosition, so it reads 0 before that.
    ''' </summary>
    Public NewZCoord As Single 'coordonnée Z finale stockée

    Private Globalizer As CGlobalize = New CGlobalize
    ''' <summary>
    ''' Pixels per stroke unit on pnlField: a stroke of 100 gives a 400-pixel panel, and a click at
    ''' pixel 200 maps to 50.
    ''' </summary>
    Private Const Ratio As Integer = 4 'facteur d'échelle
    ''' <summary>
    ''' Appended as the last field of every jog and Move instruction, for example "MV R 1 0 U 50" or
    ''' "MZ R 1 50".
    ''' </summary>
    Private Const Speed As String = "50"
    Private bAlreadyInMovement As Boolean = False
    Private bDMCBlock As Boolean
    Private bShowZAxis As Boolean
    ''' <summary>
    ''' Prefix for absolute angle instructions: '-' for a clockwise block and '+' otherwise, set in
    ''' InitForm.
    ''' </summary>
    Private cDMCSign As Char 'signe de l'angle pour la DMC
    ''' <summary>
    ''' Jog step as text ("0.1", "1" or "10"), set by the pitch radio buttons. It goes into
    ''' instructions verbatim and is converted with CSng for the range checks.
    ''' </summary>
    Private strXYMovePitch As String
    Private strZMovePitch As String
    Private strInitialKeyboardKeysFrequency As String
    Private m_ApplicationParameters As ApplicationParameters

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Reads the angle box directly, so it returns the last value typed or chosen even if Rotate
    ''' was never pressed.
    ''' </summary>
    Public Property DMCAngle() As Double
        Get
            Return Convert.ToDouble(nudAngle.Value)
        End Get
        Set(ByVal Value As Double)

        End Set
    End Property

    Public Property ZPosition() As Single
        Get
            Return NewZCoord
        End Get
        Set(ByVal Value As Single)

        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must run first because every later step writes to designer controls.
    ''' InitForm runs last because it reads X, Y, XLoad, YLoad and strTrigo, which are set here.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal oBlockType As String, ByVal oX As Single, ByVal oY As Single, ByVal oZ As Single, ByVal oAngle As Single, ByVal oRadius As Single, ByVal oTrigo As String, ByVal oDMCBlock As Boolean, ByVal oShowZAxis As Boolean)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_uc = oUC
        m_ApplicationParameters = oUC.GetApplicationParams
        strBlockType = oBlockType
        X = oX
        Y = oY
        Z = oZ
        Angle = oAngle
        AngleInRadians = oAngle / 180 * Math.PI
        Radius = oRadius
        strTrigo = oTrigo
        OldXCoord = oX
        OldYCoord = oY
        XCircleCenter = oX
        YCircleCenter = oY
        bDMCBlock = oDMCBlock
        bShowZAxis = oShowZAxis


        If strBlockType = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then

            ' nudAngle must accept oAngle within its range or the assignment throws. The trackbar
            ' gets the angle through CInt, which rounds halves to even, so 44.5 becomes 44.
            nudAngle.Value = oAngle
            tckbrRotaryDevice.Value = CInt(oAngle)
            lblAngleValue.Text = oAngle.ToString & " °"
        End If

        If strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then

            ' Start point on the circle at Angle measured from +X, with the sine subtracted
            ' because field Y grows downward. For example, centre (50, 50), radius 10 and angle 30
            ' give X = 50 + 10·cos 30 ≈ 58.66 and Y = 50 − 10·0.5 = 45. Angles below 0, or 360 and
            ' above, match no branch and leave X and Y at the centre.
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
            'Cas des angles aux extrémités
            If Angle = 0 Then
                ' The four axis angles use plain offsets: 0° puts the start right of the centre,
                ' 90° above it, 180° to the left and 270° below it, the same points the cos/sin
                ' formula gives.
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

            ' The start point becomes both the reference for later moves and the XLoad/YLoad base
            ' that OK subtracts.
            OldXCoord = X
            XLoad = X

            OldYCoord = Y
            YLoad = Y

            ' A circular block's start point may lie outside the field, so negative values are
            ' allowed, and InitForm widens the maximums to XLoad and YLoad. This must happen
            ' before nupX.Value is set in InitForm.
            nupX.Minimum = m_uc.m_Machine.CourseX * -1
            nupY.Minimum = m_uc.m_Machine.CourseY * -1
        End If

        ' Globalize runs before InitForm, which then replaces the window title and the rotary
        ' group text with specific strings.
        SetInterfaceLanguage()

        SetInterfaceColors()

        InitForm()

    End Sub

#End Region

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    Private Sub SetInterfaceColors()

        Me.BackColor = m_ApplicationParameters.MainColor

        btnMove.BackColor = m_ApplicationParameters.SecondaryColor
        btnOriginReturn.BackColor = m_ApplicationParameters.SecondaryColor
        btnRotate.BackColor = m_ApplicationParameters.SecondaryColor
        btnRotaryDeviceOrigin.BackColor = m_ApplicationParameters.SecondaryColor
        btnZAxisOrigin.BackColor = m_ApplicationParameters.SecondaryColor

        btnOk.BackColor = m_ApplicationParameters.SecondaryColor
        btnCancel.BackColor = m_ApplicationParameters.SecondaryColor

    End Sub

    Private Sub InitForm()

        'Application of Language
        Me.Text = Globalizer.GetString("F3")
        gbRotaryDevice.Text = Globalizer.GetString("DMC")

        ' Both origin buttons reuse the localized text of the X/Y origin button, so this must
        ' follow SetInterfaceLanguage.
        btnRotaryDeviceOrigin.Text = btnOriginReturn.Text
        btnZAxisOrigin.Text = btnOriginReturn.Text

        ' The field is drawn at Ratio pixels per unit: a 100 × 60 stroke gives a 400 × 240 panel,
        ' and the coordinate label spans its width.
        pnlField.Height = m_uc.m_Machine.CourseY * Ratio
        pnlField.Width = m_uc.m_Machine.CourseX * Ratio
        lblCoordinates.Width = pnlField.Width

        ' The dialog opens in absolute mode, so nupX/nupY hold absolute coordinates when Load
        ' sends its first move.
        rdbAbsolute.Checked = True

        ' NumericUpDown throws ArgumentOutOfRangeException when Value falls outside
        ' Minimum..Maximum. The bounds must therefore be set before the values below. A circular
        ' block's start point (XLoad, YLoad; 0 for other blocks) may lie past the stroke.
        nupX.Maximum = CDec(Math.Max(m_uc.m_Machine.CourseX, XLoad))
        nupY.Maximum = CDec(Math.Max(m_uc.m_Machine.CourseY, YLoad))

        nupX.Value = CDec(X)
        nupY.Value = CDec(Y)

        ' The reference boxes are hidden in absolute mode but still hold the current position.
        ' Relative mode, the arrow buttons and Paint read them, so they start at X and Y.
        lblXRef.Visible = False
        lblYref.Visible = False
        txtXRef.Visible = False
        txtYRef.Visible = False
        txtXRef.Text = X.ToString
        txtYRef.Text = Y.ToString
        ' Holds the absolute Z as text; Load drives Z to it, the Z jog buttons update it, and OK
        ' captures it.
        txtZPosition.Text = Z.ToString

        gbRotaryDevice.Visible = (m_uc.m_Machine.DMCName <> "")

        If (m_ApplicationParameters.SpecName = "SP 20152") Then
            gbZAxis.Visible = bShowZAxis

        Else
            gbZAxis.Visible = bShowZAxis
        End If

        ' The Z group sits 15 pixels right of the field, with a 30-pixel margin after it. Without
        ' Z, the field alone sets the window width.
        If bShowZAxis Then
            gbZAxis.Left = pnlField.Left + pnlField.Width + 15
            Width = gbZAxis.Left + gbZAxis.Width + 30
        Else
            Width = pnlField.Left + pnlField.Width + 30
        End If

        ' The height follows the tallest shown element (the field, the rotary group, the Z group
        ' or the X/Y group) plus room for the buttons below.
        If Not m_uc.m_Machine.DMCName = "" Then
            If pnlField.Top + pnlField.Height < gbRotaryDevice.Top + gbRotaryDevice.Height Then
                Height = gbRotaryDevice.Top + gbRotaryDevice.Height + 90
            Else
                Height = pnlField.Top + pnlField.Height + 90
            End If
        Else
            If bShowZAxis Then
                If pnlField.Height > gbZAxis.Height Then
                    Height = pnlField.Top + pnlField.Height + 90
                Else
                    Height = gbZAxis.Top + gbZAxis.Height + 90
                End If
            Else

                If pnlField.Height < gbXY.Height Then
                    Height = gbXY.Top + gbXY.Height + btnOk.Height + 50
                Else
                    Height = pnlField.Top + pnlField.Height + 90
                End If
            End If
        End If

        ' One rotation picture shows for a clockwise or counterclockwise block. Any other strTrigo
        ' shows neither picture and gives a '+' sign.
        pctTrigoW.Visible = (strTrigo = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact))
        pctTrigoC.Visible = (strTrigo = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact))

        If strTrigo = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact) Then
            cDMCSign = CType("-", Char)
        Else
            cDMCSign = CType("+", Char)
        End If

        ' One configured spec name starts with the 1-unit jog step selected; for any other, this
        ' line leaves the pitch choice alone.
        If m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110" Then
            rdb1mm.Checked = True
        End If

    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Enter and Escape act even inside the numeric boxes.
        If keyData = Keys.Enter Then
            btnOk.PerformClick()
            Return True
        End If

        If keyData = Keys.Escape Then
            btnCancel.PerformClick()
            Return True
        End If

        ' Movement keys act only when no numeric box has focus, so arrows still edit a value
        ' there. Each X/Y key switches to relative mode before clicking its arrow button, and the
        ' arrow button jogs from the reference point. Home, NumPad5 and End are swallowed, and
        ' PageUp/PageDown act only when the Z buttons are visible.
        If Not nupX.Focused AndAlso Not nupY.Focused AndAlso Not nudAngle.Focused Then

            Select Case keyData
                Case Keys.Home, Keys.NumPad5, Keys.End
                    ' Do nothing

                Case Keys.Up, Keys.NumPad8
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

                Case Keys.PageUp
                    If btnZUp.Visible Then
                        btnZUp.PerformClick()
                    End If

                Case Keys.PageDown
                    If btnZDown.Visible Then
                        btnZDown.PerformClick()
                    End If

                Case Else
                    ' Unlisted keys get default handling such as Tab navigation. Listed keys fall
                    ' through to Return True, so they are not processed a second time.
                    Return MyBase.ProcessDialogKey(keyData)

            End Select
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)

    End Function

    Private Sub frmUC5GStylusMovement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each axis is homed before being driven to its start value, so the first moves are
        ' absolute from a known origin. For a 30° clockwise DMC block, Load sends "MD A -30 50".
        m_uc.GetBackToXYOrigin()
        MoveStylus("MV A " + nupX.Value.ToString + " " + nupY.Value.ToString + " U 50")

        If bDMCBlock Then
            m_uc.GetBackToDMCOrigin()
            If strBlockType = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then
                MoveDMC("MD A " + cDMCSign & nudAngle.Value.ToString + " 50")
            End If
        End If

        If bShowZAxis Then
            m_uc.GetBackToZAxisOrigin()
            ' A Z of "0" is already reached by homing, so no move is sent. The test is on the
            ' text, so "0.0" still sends a move.
            If txtZPosition.Text <> "0" Then
                MoveZAxis("MZ A " + txtZPosition.Text + " 50")
            End If
        End If
        SetKeyboardKeysFrequency()

    End Sub

    Private Sub SetKeyboardKeysFrequency()

    End Sub


    Private Sub frmUC5GStylusMovement_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub


    Private Sub frmUC5GStylusMovement_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        If rdbAbsolute.Checked Then
            ' The cross is drawn on the form, so pnlField's Left/Top offset is added. It is 20
            ' pixels wide and centred on value × Ratio: X = 25 lands 100 pixels right of the
            ' panel's left edge.
            e.Graphics.DrawLine(Pens.Red, Convert.ToSingle(pnlField.Left + nupX.Value * Ratio - 10), Convert.ToSingle(pnlField.Top + nupY.Value * Ratio), Convert.ToSingle(pnlField.Left + nupX.Value * Ratio + 10), Convert.ToSingle(pnlField.Top + nupY.Value * Ratio))
            e.Graphics.DrawLine(Pens.Red, Convert.ToSingle(pnlField.Left + nupX.Value * Ratio), Convert.ToSingle(pnlField.Top + nupY.Value * Ratio - 10), Convert.ToSingle(pnlField.Left + nupX.Value * Ratio), Convert.ToSingle(pnlField.Top + nupY.Value * Ratio + 10))
        Else
            ' In relative mode nupX/nupY hold offsets, so the cross marks the reference point
            ' instead. While both offsets are 0 (the state after every arrow jog, which updates
            ' only the reference boxes), the boxes give the position; otherwise
            ' OldXCoord/OldYCoord do.
            If nupX.Value = 0 AndAlso nupY.Value = 0 Then
                e.Graphics.DrawLine(Pens.Red, pnlField.Left + CSng(txtXRef.Text) * Ratio - 10, pnlField.Top + CSng(txtYRef.Text) * Ratio, pnlField.Left + CSng(txtXRef.Text) * Ratio + 10, pnlField.Top + CSng(txtYRef.Text) * Ratio)
                e.Graphics.DrawLine(Pens.Red, pnlField.Left + CSng(txtXRef.Text) * Ratio, pnlField.Top + CSng(txtYRef.Text) * Ratio - 10, pnlField.Left + CSng(txtXRef.Text) * Ratio, pnlField.Top + CSng(txtYRef.Text) * Ratio + 10)
            Else
                e.Graphics.DrawLine(Pens.Red, pnlField.Left + OldXCoord * Ratio - 10, pnlField.Top + OldYCoord * Ratio, pnlField.Left + OldXCoord * Ratio + 10, pnlField.Top + OldYCoord * Ratio)
                e.Graphics.DrawLine(Pens.Red, pnlField.Left + OldXCoord * Ratio, pnlField.Top + OldYCoord * Ratio - 10, pnlField.Left + OldXCoord * Ratio, pnlField.Top + OldYCoord * Ratio + 10)
            End If
        End If
    End Sub

    Private Sub nupX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'pour tout selectionner dès le focus
        nupX.Select(0, nupX.Text.Length)
    End Sub

    Private Sub nupX_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Tout sélectionner dès le clic
        nupX.Select(0, nupX.Text.Length)
    End Sub

    Private Sub nupY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'pour tout sélectionner dès le focus
        nupY.Select(0, nupY.Text.Length)
    End Sub

    Private Sub nupY_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Tout sélectionner dès le clic
        nupY.Select(0, nupY.Text.Length)
    End Sub

    Private Sub nudAngle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAngle.GotFocus
        'pour tout sélectionner dès le focus
        nudAngle.Select(0, nudAngle.Text.Length)

    End Sub

    Private Sub nudAngle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAngle.Click
        'Tout sélectionner dès le clic
        nudAngle.Select(0, nudAngle.Text.Length)

    End Sub

    Private Sub nupX_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Assigning the value back through CSng rounds it to Single precision.
        nupX.Value = CSng(nupX.Value)
    End Sub

    Private Sub nupY_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        nupY.Value = CSng(nupY.Value)
    End Sub

    Private Sub btnOriginReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOriginReturn.Click
        ' Absolute mode is selected first so the radio handler restores absolute bounds before the
        ' values are zeroed. Every position record is then zeroed to match the "MV A 0 0" move.
        rdbAbsolute.Checked = True
        nupX.Value = 0
        nupY.Value = 0
        OldXCoord = 0
        OldYCoord = 0
        txtXRef.Text = "0"
        txtYRef.Text = "0"

        MoveStylus("MV A 0 0 U 50")
    End Sub

    Private Sub pnlField_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlField.MouseMove
        ' Shows the pointer in stroke units, not pixels: pixel (200, 120) reads X = 50 Y = 30. The
        ' division is Double, so fractions such as 50.25 appear.
        lblCoordinates.Text = "X = " & (e.X / Ratio).ToString & "  Y = " & (e.Y / Ratio).ToString
    End Sub

    Private Sub pnlField_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlField.MouseLeave
        lblCoordinates.Text = ""
    End Sub

    Private Sub rdbRelative_CheckedChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbRelative.CheckedChanged
        ' Runs for both switches of the radio pair. Entering relative mode turns nupX/nupY into
        ' offsets from the reference point, bounded so the target stays inside 0..stroke:
        ' reference X = 30 with CourseX = 100 gives an offset range of -30..70. The bounds are set
        ' before Value = 0 so that zero is inside them.
        If rdbRelative.Checked Then
            OldXCoord = CSng(txtXRef.Text)
            OldYCoord = CSng(txtYRef.Text)

            nupX.Minimum = OldXCoord * -1
            nupX.Maximum = m_uc.m_Machine.CourseX - OldXCoord
            nupX.Value = 0

            nupY.Minimum = OldYCoord * -1
            nupY.Maximum = m_uc.m_Machine.CourseY - OldYCoord
            nupY.Value = 0

            lblXRef.Visible = True
            lblYref.Visible = True
            txtXRef.Visible = True
            txtYRef.Visible = True
            gbAlternativeXYMove.Visible = True

        Else 'is Absolute
            ' Back in absolute mode, the reference point becomes the absolute value again. Only
            ' circular blocks keep negative minimums, matching the constructor.
            OldXCoord = CSng(txtXRef.Text)
            OldYCoord = CSng(txtYRef.Text)
            If strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then

                nupX.Minimum = m_uc.m_Machine.CourseX * -1
                nupY.Minimum = m_uc.m_Machine.CourseY * -1
            Else
                nupX.Minimum = 0
                nupY.Minimum = 0
            End If
            nupX.Maximum = m_uc.m_Machine.CourseX
            nupY.Maximum = m_uc.m_Machine.CourseY
            nupX.Value = CDec(OldXCoord)
            nupY.Value = CDec(OldYCoord)
            lblXRef.Visible = False
            lblYref.Visible = False
            txtXRef.Visible = False
            txtYRef.Visible = False
            gbAlternativeXYMove.Visible = False
        End If

    End Sub

    Private Sub btnMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMove.Click
        Dim strMoveInst As String
        strMoveInst = "MV "

        'Détermination du mode d'incrémentation
        If rdbAbsolute.Checked Then
            ' The instruction is built from the current values before relative mode zeroes them,
            ' so it carries the offset that was typed.
            strMoveInst &= "A " & nupX.Value.ToString & " " & nupY.Value.ToString & " U " & Speed

        Else
            strMoveInst &= "R " & nupX.Value.ToString & " " & nupY.Value.ToString & " U " & Speed
        End If

        If rdbRelative.Checked Then
            ' After a relative move, the reference advances by the offset and the bounds are
            ' recomputed around it. Reference 30 plus offset 5 gives 35 and a range of -35..65 on
            ' a 100 stroke, and both boxes return to 0.
            OldXCoord = CSng(txtXRef.Text) + CSng(nupX.Value)
            OldYCoord = CSng(txtYRef.Text) + CSng(nupY.Value)

            nupX.Minimum = OldXCoord * -1
            nupX.Maximum = m_uc.m_Machine.CourseX - OldXCoord
            nupX.Value = 0

            nupY.Minimum = OldYCoord * -1
            nupY.Maximum = m_uc.m_Machine.CourseY - OldYCoord
            nupY.Value = 0

            txtXRef.Text = OldXCoord.ToString
            txtYRef.Text = OldYCoord.ToString
        Else
            ' In absolute mode, the reference boxes and OldXCoord/OldYCoord take the absolute
            ' target directly.
            txtXRef.Text = nupX.Value.ToString
            txtYRef.Text = nupY.Value.ToString
            OldXCoord = CSng(nupX.Value)
            OldYCoord = CSng(nupY.Value)
        End If
        MoveStylus(strMoveInst)

    End Sub

    Private Sub pnlField_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlField.MouseUp
        ' Only clicks that map inside 0..stroke move the stylus: a click at pixel (200, 120) sends
        ' "MV A 50 30 U 50". Absolute mode is set before the values are written because that
        ' switch makes the radio handler reset the bounds and values.
        If ((e.X / Ratio) >= 0 And (e.X / Ratio) <= m_uc.m_Machine.CourseX) AndAlso ((e.Y / Ratio) >= 0 And (e.Y / Ratio) <= m_uc.m_Machine.CourseY) Then
            Dim strMoveInst As String = "MV A " & (e.X / Ratio).ToString & " " & (e.Y / Ratio).ToString & " U " & Speed
            rdbAbsolute.Checked = True

            nupX.Value = CSng(e.X / Ratio)
            nupY.Value = CSng(e.Y / Ratio)

            txtXRef.Text = (e.X / Ratio).ToString
            txtYRef.Text = (e.Y / Ratio).ToString
            OldXCoord = CSng(nupX.Value)
            OldYCoord = CSng(nupY.Value)

            MoveStylus(strMoveInst)

        End If
    End Sub

    Private Sub MoveStylus(ByVal strMoveInstr As String)

        ' The form is disabled and the field's mouse handlers are detached while m_uc.MoveStylus
        ' runs, then both are restored. Each Remove/Add pair leaves one subscription per handler,
        ' and the panel is repainted afterwards.
        Me.Enabled = False

        RemoveHandler pnlField.MouseMove, AddressOf pnlField_MouseMove
        RemoveHandler pnlField.MouseLeave, AddressOf pnlField_MouseLeave
        RemoveHandler pnlField.MouseUp, AddressOf pnlField_MouseUp


        m_uc.MoveStylus(strMoveInstr)

        Me.Enabled = True

        AddHandler pnlField.MouseMove, AddressOf pnlField_MouseMove
        AddHandler pnlField.MouseLeave, AddressOf pnlField_MouseLeave
        AddHandler pnlField.MouseUp, AddressOf pnlField_MouseUp

        pnlField.Refresh()


    End Sub


    Private Sub rdb01mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb01mm.CheckedChanged
        ' Only the button being checked writes the pitch, so the event from the button being
        ' unchecked leaves it unchanged.
        If rdb01mm.Checked Then
            strXYMovePitch = "0.1"
        End If
    End Sub

    Private Sub rdb1mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb1mm.CheckedChanged
        If rdb1mm.Checked Then
            strXYMovePitch = "1"
        End If
    End Sub
    Private Sub rdb10mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb10mm.CheckedChanged
        If rdb10mm.Checked Then
            strXYMovePitch = "10"
        End If
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        ' Up lowers Y because field Y grows downward, and a jog that would take the reference
        ' below 0 is ignored (reference 5 with pitch 10). Otherwise the nupY range is re-centred
        ' on the new reference before its value is zeroed: reference 25 with pitch 10 on a 100
        ' stroke gives new reference 15 and range -15..85. The reference box is updated and the
        ' relative move is sent.
        If CSng(txtYRef.Text) - CSng(strXYMovePitch) < 0 Then Exit Sub

        nupY.Minimum = (CSng(txtYRef.Text) - CSng(strXYMovePitch)) * -1
        nupY.Maximum = m_uc.m_Machine.CourseY - CSng(txtYRef.Text) + CSng(strXYMovePitch)
        ' Keeps the maximum non-negative when the reference lies past the stroke, which a circular
        ' start point can do, so the Value = 0 below stays in range.
        If (nupY.Maximum < 0) Then nupY.Maximum *= -1
        txtYRef.Text = CStr(CSng(txtYRef.Text) - CSng(strXYMovePitch))
        nupY.Value = 0
        MoveStylus("MV R 0 -" & strXYMovePitch & " U " & Speed)

    End Sub

    Private Sub btnMoveRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveRight.Click

        ' Mirror of Up on X: a jog past CourseX is ignored. Reference 30 with pitch 10 on a 100
        ' stroke gives new reference 40 and range -40..60.
        If CSng(txtXRef.Text) + CSng(strXYMovePitch) > m_uc.m_Machine.CourseX Then Exit Sub
        nupX.Minimum = (CSng(txtXRef.Text) + CSng(strXYMovePitch)) * -1
        If (nupX.Minimum > 0) Then nupX.Minimum *= -1
        nupX.Maximum = m_uc.m_Machine.CourseX - CSng(txtXRef.Text) - CSng(strXYMovePitch)
        txtXRef.Text = CStr(CSng(txtXRef.Text) + CSng(strXYMovePitch))
        nupX.Value = 0

        MoveStylus("MV R " & strXYMovePitch & " 0" & " U " & Speed)

    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click

        ' Mirror of Up for increasing Y, refused when the new reference would pass CourseY.
        If CSng(txtYRef.Text) + CSng(strXYMovePitch) > m_uc.m_Machine.CourseY Then Exit Sub
        nupY.Minimum = (CSng(txtYRef.Text) + CSng(strXYMovePitch)) * -1
        If (nupY.Minimum > 0) Then nupY.Minimum *= -1
        nupY.Maximum = m_uc.m_Machine.CourseY - CSng(txtYRef.Text) - CSng(strXYMovePitch)
        txtYRef.Text = CStr(CSng(txtYRef.Text) + CSng(strXYMovePitch))
        nupY.Value = 0

        MoveStylus("MV R 0 " & strXYMovePitch & " U " & Speed)
    End Sub

    Private Sub btnMoveLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveLeft.Click
        ' Same checks as Up, applied to X: the jog happens only when the new reference stays at or
        ' above 0.
        If CSng(txtXRef.Text) - CSng(strXYMovePitch) >= 0 Then
            nupX.Minimum = (CSng(txtXRef.Text) - CSng(strXYMovePitch)) * -1
            nupX.Maximum = m_uc.m_Machine.CourseX - CSng(txtXRef.Text) + CSng(strXYMovePitch)
            If (nupX.Maximum < 0) Then nupX.Maximum *= -1
            txtXRef.Text = CStr(CSng(txtXRef.Text) - CSng(strXYMovePitch))
            nupX.Value = 0
            MoveStylus("MV R -" & strXYMovePitch & " 0" & " U " & Speed)
        End If
    End Sub

    Private Sub btnMoveUpRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUpRight.Click

        ' Both axes are checked before either changes, so a diagonal blocked on one axis moves
        ' neither. The X and Y parts repeat the single-axis updates, and one relative move carries
        ' both steps, for example "MV R 10 -10 U 50".
        If CSng(txtYRef.Text) - CSng(strXYMovePitch) < 0 OrElse CSng(txtXRef.Text) + CSng(strXYMovePitch) > m_uc.m_Machine.CourseX Then Exit Sub
        nupX.Minimum = (CSng(txtXRef.Text) + CSng(strXYMovePitch)) * -1
        If (nupX.Minimum > 0) Then nupX.Minimum *= -1
        nupX.Maximum = m_uc.m_Machine.CourseX - CSng(txtXRef.Text) - CSng(strXYMovePitch)
        txtXRef.Text = CStr(CSng(txtXRef.Text) + CSng(strXYMovePitch))
        nupX.Value = 0

        nupY.Minimum = (CSng(txtYRef.Text) - CSng(strXYMovePitch)) * -1
        nupY.Maximum = m_uc.m_Machine.CourseY - CSng(txtYRef.Text) + CSng(strXYMovePitch)
        If (nupY.Maximum < 0) Then nupY.Maximum *= -1
        txtYRef.Text = CStr(CSng(txtYRef.Text) - CSng(strXYMovePitch))
        nupY.Value = 0
        MoveStylus("MV R " & strXYMovePitch & " -" & strXYMovePitch & " U " & Speed)

    End Sub

    Private Sub btnMoveDownRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDownRight.Click
        ' Diagonal down-right: both axes must stay within their strokes; the move is "MV R p p U
        ' 50" for pitch p.
        If CSng(txtXRef.Text) + CSng(strXYMovePitch) > m_uc.m_Machine.CourseX OrElse CSng(txtYRef.Text) + CSng(strXYMovePitch) > m_uc.m_Machine.CourseY Then Exit Sub
        nupX.Minimum = (CSng(txtXRef.Text) + CSng(strXYMovePitch)) * -1
        If (nupX.Minimum > 0) Then nupX.Minimum *= -1
        nupX.Maximum = m_uc.m_Machine.CourseX - CSng(txtXRef.Text) - CSng(strXYMovePitch)
        txtXRef.Text = CStr(CSng(txtXRef.Text) + CSng(strXYMovePitch))
        nupX.Value = 0

        nupY.Minimum = (CSng(txtYRef.Text) + CSng(strXYMovePitch)) * -1
        If (nupY.Minimum > 0) Then nupY.Minimum *= -1
        nupY.Maximum = m_uc.m_Machine.CourseY - CSng(txtYRef.Text) - CSng(strXYMovePitch)
        txtYRef.Text = CStr(CSng(txtYRef.Text) + CSng(strXYMovePitch))
        nupY.Value = 0
        MoveStylus("MV R " & strXYMovePitch & " " + strXYMovePitch + " U " + Speed)

    End Sub

    Private Sub btnMoveDownLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDownLeft.Click
        ' Diagonal down-left: X must stay at or above 0 and Y within CourseY.
        If CSng(txtXRef.Text) - CSng(strXYMovePitch) < 0 OrElse CSng(txtYRef.Text) + CSng(strXYMovePitch) > m_uc.m_Machine.CourseY Then Exit Sub
        nupX.Minimum = (CSng(txtXRef.Text) - CSng(strXYMovePitch)) * -1
        nupX.Maximum = m_uc.m_Machine.CourseX - CSng(txtXRef.Text) + CSng(strXYMovePitch)
        If (nupX.Maximum < 0) Then nupX.Maximum *= -1
        txtXRef.Text = CStr(CSng(txtXRef.Text) - CSng(strXYMovePitch))
        nupX.Value = 0

        nupY.Minimum = (CSng(txtYRef.Text) + CSng(strXYMovePitch)) * -1
        If (nupY.Minimum > 0) Then nupY.Minimum *= -1
        nupY.Maximum = m_uc.m_Machine.CourseY - CSng(txtYRef.Text) - CSng(strXYMovePitch)
        txtYRef.Text = CStr(CSng(txtYRef.Text) + CSng(strXYMovePitch))
        nupY.Value = 0
        MoveStylus("MV R -" & strXYMovePitch & " " & strXYMovePitch & " U " & Speed)
    End Sub

    Private Sub btnMoveUpLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUpLeft.Click
        ' Diagonal up-left: both references must stay at or above 0.
        If CSng(txtXRef.Text) - CSng(strXYMovePitch) < 0 OrElse CSng(txtYRef.Text) - CSng(strXYMovePitch) < 0 Then Exit Sub
        nupX.Minimum = (CSng(txtXRef.Text) - CSng(strXYMovePitch)) * -1
        nupX.Maximum = m_uc.m_Machine.CourseX - CSng(txtXRef.Text) + CSng(strXYMovePitch)
        If (nupX.Maximum < 0) Then nupX.Maximum *= -1
        txtXRef.Text = CStr(CSng(txtXRef.Text) - CSng(strXYMovePitch))
        nupX.Value = 0

        nupY.Minimum = (CSng(txtYRef.Text) - CSng(strXYMovePitch)) * -1
        nupY.Maximum = m_uc.m_Machine.CourseY - CSng(txtYRef.Text) + CSng(strXYMovePitch)
        If (nupY.Maximum < 0) Then nupY.Maximum *= -1
        txtYRef.Text = CStr(CSng(txtYRef.Text) - CSng(strXYMovePitch))
        nupY.Value = 0
        MoveStylus("MV R -" & strXYMovePitch & " -" & strXYMovePitch & " U " & Speed)
    End Sub

    Private Sub btnRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotate.Click

        ' Sends the typed angle with the direction sign, so 45 on a clockwise block becomes "MD A
        ' -45 50". The trackbar takes the CInt-rounded angle.
        MoveDMC("MD A " + cDMCSign + nudAngle.Value.ToString & " 50")
        tckbrRotaryDevice.Value = CInt(nudAngle.Value)
        lblAngleValue.Text = nudAngle.Value.ToString & " °"

    End Sub

    Private Sub tckbrRotaryDevice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tckbrRotaryDevice.KeyDown
        ' Keys on the trackbar are discarded because only MouseUp sends a rotation; a keyboard
        ' change would move the slider without moving the device.
        e.Handled = True
    End Sub

    Private Sub tckbrRotaryDevice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tckbrRotaryDevice.MouseUp
        'Effectue le déplacement de la DMC vers l'angle cliqué
        MoveDMC("MD A " + cDMCSign + tckbrRotaryDevice.Value.ToString & " 50")
        nudAngle.Value = CDec(tckbrRotaryDevice.Value)
    End Sub

    Private Sub tckbrRotaryDevice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tckbrRotaryDevice.ValueChanged
        'mise à jour du label indiquant l'angle
        lblAngleValue.Text = tckbrRotaryDevice.Value.ToString & " °"

    End Sub

    Private Sub lbl360_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl360.Click

        ' Both controls are set before the move; the label follows through ValueChanged.
        tckbrRotaryDevice.Value = 360
        nudAngle.Value = 360
        MoveDMC("MD A " + cDMCSign + tckbrRotaryDevice.Value.ToString + " 50")

    End Sub

    Private Sub lbl0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl0.Click

        tckbrRotaryDevice.Value = 0
        nudAngle.Value = 0
        ' Zero needs no sign, so the instruction is "MD A 0 50".
        MoveDMC("MD A " + tckbrRotaryDevice.Value.ToString + " 50")

    End Sub

    Private Sub MoveDMC(ByVal strMoveInstr As String)

        ' Disables the form for the duration of m_uc.MoveDMC; unlike MoveStylus, it leaves the
        ' field handlers attached and does not repaint.
        Me.Enabled = False
        m_uc.MoveDMC(strMoveInstr)

        Me.Enabled = True

    End Sub

    Private Sub btnRotaryDeviceOrigin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotaryDeviceOrigin.Click

        ' The trackbar and the angle box are reset before the absolute move to 0, and the label
        ' follows through ValueChanged.
        tckbrRotaryDevice.Value = 0
        nudAngle.Value = 0
        MoveDMC("MD A 0 50")

    End Sub

    Private Sub btnZUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZUp.Click

        ' Up subtracts the pitch and is refused below 0; Down adds it and is refused past
        ' AxeZCourse. With Z at 5 and pitch 10, Up does nothing; with pitch 1, it sends "MZ R -1
        ' 50" and shows 4.
        If CSng(txtZPosition.Text) - CSng(strZMovePitch) < 0 Then Exit Sub
        txtZPosition.Text = (CSng(txtZPosition.Text) - CSng(strZMovePitch)).ToString
        MoveZAxis("MZ R -" & strZMovePitch & " " & Speed)
    End Sub

    Private Sub btnZDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZDown.Click
        If CSng(txtZPosition.Text) + CSng(strZMovePitch) > m_uc.m_Machine.AxeZCourse Then Exit Sub
        txtZPosition.Text = (CSng(txtZPosition.Text) + CSng(strZMovePitch)).ToString
        MoveZAxis("MZ R " & strZMovePitch & " " & Speed)

    End Sub

    Private Sub MoveZAxis(ByVal strMoveInstr As String)
        ' Same disable-around-the-call pattern as MoveDMC, for the Z axis.
        Me.Enabled = False
        m_uc.MoveZAxis(strMoveInstr)
        Me.Enabled = True
    End Sub

    Private Sub btnZAxisOrigin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZAxisOrigin.Click
        ' The text is reset to 0 to match homing. The homing call goes straight to m_uc without
        ' disabling the form.
        txtZPosition.Text = 0
        m_uc.GetBackToZAxisOrigin()
    End Sub

    Private Sub rdbZ01mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbZ01mm.CheckedChanged
        ' Z pitch radios follow the X/Y pattern: only the checked button writes strZMovePitch.
        If rdbZ01mm.Checked Then
            strZMovePitch = "0.1"
        End If
    End Sub

    Private Sub rdbZ1mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbZ1mm.CheckedChanged
        If rdbZ1mm.Checked Then
            strZMovePitch = "1"
        End If
    End Sub
    Private Sub rdbZ10mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbZ10mm.CheckedChanged
        If rdbZ10mm.Checked Then
            strZMovePitch = "10"
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Me.Enabled = False

        ' In relative mode the reference boxes hold the current position, so they replace
        ' OldXCoord/OldYCoord.
        If rdbRelative.Checked Then
            OldXCoord = CSng(txtXRef.Text)
            OldYCoord = CSng(txtYRef.Text)
        End If

        If strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
            ' A circular block's result is shifted back to the centre by the distance the stylus
            ' moved from its start point: centre 50, start 58.66 and final 60.66 give 52.
            OldXCoord = XCircleCenter + (OldXCoord - XLoad)
            OldYCoord = YCircleCenter + (OldYCoord - YLoad)
        End If

        ' Captured before the Z axis is homed; this is the value ZPosition returns afterwards.
        NewZCoord = CSng(txtZPosition.Text)

        ' Every shown axis is homed (Z first, then X/Y, then the rotary device) before the result
        ' is set. Setting DialogResult closes a modally shown form.
        If bShowZAxis Then
            m_uc.GetBackToZAxisOrigin()
        End If

        m_uc.GetBackToXYOrigin()

        If bDMCBlock Then
            m_uc.GetBackToDMCOrigin()
        End If

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Uses the same homing order as OK but updates no result field, so OldXCoord/OldYCoord
        ' keep the last move's values and NewZCoord stays as it was.
        Me.Enabled = False

        If bShowZAxis Then
            m_uc.GetBackToZAxisOrigin()
        End If

        m_uc.GetBackToXYOrigin()

        If bDMCBlock Then
            m_uc.GetBackToDMCOrigin()
        End If

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
