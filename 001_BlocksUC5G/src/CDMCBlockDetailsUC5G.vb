' Editing panel for the settings of one DMC block: it fills its controls from a DataRow and
' reports each user edit upward as a ValueChanged event carrying a column name, a string value and
' the block position. The constructor builds two child parameter blocks (character and EM), then
' calls Create, which sets control ranges from the Machine, places the child blocks and applies
' access rules. LoadData must then be called with a row, since it sets the block position and the
' current values; it detaches most change handlers while writing so that loading does not echo
' back as edits. Changes raised by the child blocks are forwarded with this block's position
' added. The DMC angle is either an absolute number, a signed relative number or a composed value
' edited in a modal dialog, and the check box, the numeric box and the composed preview switch
' together between these modes.
Option Explicit On

Imports CommonStructure
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports TorroZa

Imports UCTranslation
Imports NorteDor

Public Class CDMCBlockDetailsUC5G

#Region "Generated Code"

    ''' <summary>
    ''' Order matters: InitializeComponent must run before any designer control is touched,
    ''' m_Machine and m_ApplicationParameters must be stored before the child blocks are built from
    ''' them, and Create runs last because it adds those child blocks to Controls and lays them out.
    ''' </summary>
    Public Sub New(ByVal oUC As Uc, ByVal oApplicationParameters As ApplicationParameters)

        '***************************************************************************
        '* Initialisation du contrôle
        '***************************************************************************
        Call InitializeComponent()

        '***************************************************************************
        '* Mémorisation du user control
        '***************************************************************************
        m_UC = oUC
        m_Machine = oUC.m_Machine
        m_ApplicationParameters = oApplicationParameters
        Me.BackColor = m_ApplicationParameters.clrBlockColor

        '***************************************************************************
        '* Instanciation du bloc de paramètres character
        '***************************************************************************

        cCharacterParameters = New CCharacterParameters(m_Machine, m_ApplicationParameters)
        cCharacterParameters.nupItalic.Visible = False 'Italic not managed in the DMC model

        '***************************************************************************
        '* Instanciation du bloc de paramètres EM
        '***************************************************************************
        cEMParameters = New CEMParameters(m_Machine, m_ApplicationParameters)

        '***************************************************************************
        '* Création des aspects graphiques
        '***************************************************************************

        Me.Create()

    End Sub

#End Region

#Region "Declarations"

#Region "Declarations of classes"

    ''' <summary>
    ''' Owning parent control; it supplies m_Machine, parses composed texts through
    ''' BlockTextToDataCollection and is handed to the composed-text dialog.
    ''' </summary>
    Private m_UC As Uc
    Private m_Machine As Machine
    Private m_ApplicationParameters As ApplicationParameters

#End Region

#Region "Declarations"

    Private AuthorizationColor As Color = Color.LightGreen 'backcolor when authorization is on
    ''' <summary>
    ''' Kept after LoadData so the angle editor can read LABEL for its title and write
    ''' XVARIABLENUMBER back into this same row.
    ''' </summary>
    Private m_row As DataRow 'row corresponding to the current line to manage
    ''' <summary>
    ''' Items of the composed DMC angle; LoadData fills it from DMCANGLECOMPOSED, and the angle
    ''' editor replaces it in place because it receives it ByRef.
    ''' </summary>
    Dim DMCAngleDataCollection As New Microsoft.VisualBasic.Collection
    Private Images As New System.Resources.ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly())
    Private Globalizer As New CGlobalize

#End Region

#Region "Declarations of bloc user-control"

    Private WithEvents cCharacterParameters As CCharacterParameters
    Public WithEvents cEMParameters As CEMParameters

#End Region

#End Region

#Region "Properties"
    ''' <summary>Mémorise la position du bloc (détermine sa liste de usercontrols)</summary>
    Private m_iBlockPosition As Integer
    ''' <summary>
    ''' Write-only; LoadData overwrites the stored position with the row's BLOCKPOSITION, and every
    ''' ValueChanged raised here carries that value so the parent can tell which block changed.
    ''' </summary>
    Public WriteOnly Property BlockPosition() As Integer
        Set(ByVal Value As Integer)
            m_iBlockPosition = Value
        End Set
    End Property

#End Region

#Region "Evènements"

    ''' <summary>Evènement relevé au niveau du UC principal (MegaBlocks)</summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)

    ''' <summary>Evènement demandant le focus sur le premier contrôle du bloc précédent</summary>
    Public Event FocusFirstControlOfBlock()

    ''' <summary>Evènement demandant la liste des fichiers contenant les vitesses disponibles</summary>
    Public Event GetFileSpeeds()

#End Region

#Region "Initialisation"

    ''' <summary>
    ''' Runs once from the constructor: it sets up controls whose ranges depend on the Machine, adds
    ''' and positions the child blocks, then applies access rules. ManageAccess here still sees the
    ''' default or preset block position, which is why LoadData calls it again.
    ''' </summary>
    Private Sub Create()

        '***************************************************************************
        '* On met à jour le combo avec les polices
        '*   => va être utilisé pour tous les blocs
        '***************************************************************************
        With cmbFont
            ' BeginUpdate and EndUpdate suppress repainting while the whole list goes in through
            ' one AddRange; DropDownList stops free typing, so only listed fonts can be chosen.
            .BeginUpdate()
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' VB array bounds are inclusive, so sizing to the upper bound gives one slot per font;
            ' each entry reads number, colon, name (number 3 named Std gives "3 : Std"), which
            ' keeps the list index equal to the index in Fonts.Number.
            Dim FontList(m_Machine.Fonts.Number.GetUpperBound(0)) As String
            For myFont = 0 To m_Machine.Fonts.Number.GetUpperBound(0)
                FontList(myFont) = m_Machine.Fonts.Number(myFont) & " : " & m_Machine.Fonts.Name(myFont)
            Next
            .Items.AddRange(FontList)
            .EndUpdate()
            ' Lets the list show every font without scrolling; the WinForms setter accepts only 1
            ' to 100 and throws outside that range, and LoadData increments it when it appends a
            ' user font.
            .MaxDropDownItems = m_Machine.Fonts.Number.Length
        End With

        ' EM machines use a 0 to 100 scale with a tick every 25; other machines use 0 to 4, each
        ' step standing for 25 percent, which LoadData and tbStrength_ValueChanged convert.
        If m_Machine.EM Then
            tbStrength.Maximum = 100
            tbStrength.TickFrequency = 25
        Else
            tbStrength.Maximum = 4
            tbStrength.Value = tbStrength.Maximum ' else Mono keeps the designer's 50 and clamps it with a ValueChanged when the handle is made
            tbStrength.TickFrequency = 1
        End If

        ' Angle limits come from the machine, but LoadData later overrides Minimum with -360 or 0
        ' depending on whether the stored angle is relative.
        nupDMCAngle.Minimum = m_Machine.AngleCharacteristics.decMinimum
        nupDMCAngle.Maximum = m_Machine.AngleCharacteristics.decMaximum
        nupDMCAngle.DecimalPlaces = m_Machine.AngleCharacteristics.iDecimalPlaces
        nupDMCAngle.Increment = m_Machine.AngleCharacteristics.decIncrement

        ' The lower bound and precision follow the machine X axis while the upper bound is fixed
        ' at 999; a stored DMCRADIUS outside this range makes the assignment in LoadData throw.
        nupDMCRadius.Minimum = m_Machine.XCharacteristics.decMinimum
        nupDMCRadius.Maximum = 999
        nupDMCRadius.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
        nupDMCRadius.Increment = m_Machine.XCharacteristics.decIncrement

        '***************************************************************************
        '* On intègre le bloc de paramètres Character
        '***************************************************************************

        Me.Controls.Add(cCharacterParameters)

        '***************************************************************************
        '* On intègre le bloc de paramètres EM
        '***************************************************************************

        Me.Controls.Add(cEMParameters)

        '************************************************
        'Set properly the position of the user-controls
        '************************************************

        Call Me.RearrangeControls()

        '*****************
        'Set default state
        '*****************


        If m_Machine.Connected Then
            If m_Machine.DMCName <> "" Then
            End If
        End If

        'Manage access
        '=============
        Call Me.ManageAccess()


    End Sub

    ''' <summary>
    ''' Vertically centres both child blocks (a 100 px high panel and a 60 px block give Top 20),
    ''' puts the character block 15 px right of the marking-sense combo and the EM block 8 px after
    ''' it, then widens the panel to end at the EM block's right edge, even when that block is
    ''' hidden.
    ''' </summary>
    Private Sub RearrangeControls()

        '*****************
        'Positionne le bloc paramètres Character
        '*****************
        cCharacterParameters.Top = CType((Me.Height - cCharacterParameters.Height) / 2, Integer)
        cCharacterParameters.Left = (cmbMarkingSense.Left + cmbMarkingSense.Width) + 15

        '*****************
        'Positionne le bloc paramètres EM
        '*****************
        cEMParameters.Top = CType((Me.Height - cEMParameters.Height) / 2, Integer)
        cEMParameters.Left = cCharacterParameters.Left + cCharacterParameters.Width + 8
        ' Same machine condition as DisplayOrNotDotmm uses, so the dot diameter can only be shown
        ' while the EM block itself is visible.
        cEMParameters.Visible = (m_Machine.bUC8 AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS"))

        'Redimensionner le bloc DMC pour prendre en compte le bloc Character et le bloc EM
        Me.Width = cEMParameters.Left + cEMParameters.Width
    End Sub

#End Region

#Region "Public Procedures"

    ''' <summary>
    ''' Must run before user edits mean anything: it fixes the block position and the row that the
    ''' angle editor writes into. Each group of controls is filled with its change handlers detached
    ''' so that loading does not raise ValueChanged back to the parent.
    ''' </summary>
    Public Sub LoadData(ByVal RowOfData As DataRow)

        '***************************************************************************
        '* Charge le bloc avec les données contenues dans l'enregistrement "RowOfData"
        '***************************************************************************
        m_row = RowOfData
        ' Replaces any value given earlier through BlockPosition.
        m_iBlockPosition = CInt(RowOfData("BLOCKPOSITION"))

        RemoveHandler cmbFont.SelectedIndexChanged, AddressOf cmbFont_SelectedIndexChanged
        ' Array.IndexOf compares with Equals, so the row's FONT value must have the same type as
        ' the elements of Fonts.Number to be found; a font that is not found falls back to the
        ' first entry.
        Dim iSelect As Integer = Array.IndexOf(m_Machine.Fonts.Number, RowOfData("FONT"))
        If iSelect < 0 Then
            cmbFont.SelectedIndex = 0
        Else

            'If it is an unknown (not initialized) font then we display the font number (New)
            cmbFont.SelectedIndex = iSelect
        End If

        ' When disconnected, a font number above 100 gets its own entry appended and selected, as
        ' such user fonts are not in the machine list; FONT 105, for instance, adds "105 : " at
        ' the end.
        If m_Machine.Connected Then
            'Do nothing
        Else
            'Config OK, so it is okay to display also user font (number bvbove 100)
            'In case the font is unknown, we need to add this unknown font in the combo box to make it selected
            If CInt(RowOfData("FONT")) > 100 Then
                cmbFont.Items.Add(RowOfData("FONT") & " : ")
                cmbFont.MaxDropDownItems += 1
                cmbFont.SelectedIndex = cmbFont.Items.Count - 1
            End If

        End If

        ' Called directly because the font handler is detached here, so the dot diameter
        ' visibility would otherwise not follow the loaded font.
        DisplayOrNotDotmm()

        AddHandler cmbFont.SelectedIndexChanged, AddressOf cmbFont_SelectedIndexChanged

        RemoveHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged
        'If Strength is multiples of 25% then value is set according to the controls max and min values
        tbStrength.Value = CInt(IIf(m_Machine.EM, RowOfData("STRENGTH"), RowOfData("STRENGTH") / 25))
        lblStrength.Text = RowOfData("STRENGTH")

        ' Strength controls are hidden for stylus type Sr and head Impact p; the value is still
        ' loaded into them.
        Dim bVisible As Boolean = (m_Machine.StylusType <> "Sr" AndAlso m_Machine.Tete <> "Impact p")
        tbStrength.Visible = bVisible
        pctStrength.Visible = bVisible
        lblStrength.Visible = bVisible
        AddHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged

        ' This handler stays attached, so if the loaded radius differs from the current value,
        ' DMCRADIUS is reported to the parent during loading.
        nupDMCRadius.Value = RowOfData("DMCRADIUS")

        ' Both handlers are detached because setting Minimum, Checked and Value below would
        ' otherwise send DMCANGLE edits while loading.
        RemoveHandler chkRelative.CheckedChanged, AddressOf chkRelative_CheckedChanged
        RemoveHandler nupDMCAngle.ValueChanged, AddressOf nupDMCAngle_ValueChanged
        'If angle computed then make authorization custom so that DMC angle can be edited
        If RowOfData("DMCANGLEINTERPRETED") = "NO" Then
            'set last stored value of Angle
            UcComposedDMCAngle.Visible = False
            chkRelative.Enabled = True


            ' A leading sign marks a relative angle: "-30" or "+15" tick the box and allow values
            ' down to -360, while "15" is absolute with a floor of 0.
            If CStr(RowOfData("DMCANGLE")).StartsWith("-") OrElse CStr(RowOfData("DMCANGLE")).StartsWith("+") Then
                'then it is relative set by user or by wizard BUT DON'T BE AWARE if DECIMAL PLACE PROBLEM
                nupDMCAngle.Minimum = -360
                chkRelative.Checked = True
            Else
                nupDMCAngle.Minimum = 0
                chkRelative.Checked = False
            End If
            ' Assigned after Minimum so that a negative relative angle is within range, since
            ' NumericUpDown throws on an out-of-range Value; the conversion to Decimal drops the
            ' sign text, which survives only through the check box.
            nupDMCAngle.Value = RowOfData("DMCANGLE")
        Else
            'Angle relative computed so it will depend on other blocks
            nupDMCAngle.Value = 0
            ' Refreshes the shared collection so a later double-click edits this row's stored
            ' composition rather than one left from an earlier load.
            DMCAngleDataCollection = m_UC.BlockTextToDataCollection(RowOfData("DMCANGLECOMPOSED"))
            UcComposedDMCAngle.SetCompo = DMCAngleDataCollection
            UcComposedDMCAngle.BringToFront()
            UcComposedDMCAngle.Visible = True
            chkRelative.Checked = False
            chkRelative.Enabled = False
        End If
        AddHandler nupDMCAngle.ValueChanged, AddressOf nupDMCAngle_ValueChanged
        AddHandler chkRelative.CheckedChanged, AddressOf chkRelative_CheckedChanged

        RemoveHandler nudCharByRotate.ValueChanged, AddressOf nudCharByRotate_ValueChanged
        RemoveHandler nudTempo.ValueChanged, AddressOf nudTempo_ValueChanged

        ' Loaded silently, as the handlers were detached above; the row values must lie within
        ' each box's range or the Value setter throws.
        nudCharByRotate.Value = RowOfData("CHARBYROTATE")
        nudTempo.Value = RowOfData("TEMPODMC")

        AddHandler nudCharByRotate.ValueChanged, AddressOf nudCharByRotate_ValueChanged
        AddHandler nudTempo.ValueChanged, AddressOf nudTempo_ValueChanged


        ' Each Select Case maps the stored code to the image of its menu item, using the same
        ' encoding the menu click handlers send; an unmatched value leaves the current image
        ' unchanged.
        Select Case CStr(RowOfData("DMCTEXTORIENTATION"))
            Case CommonStructure.DMCTextOrientation.Down(RENRENIAWritingMode.Compact)
                cmbTextOrientation.Image = Me.mnuToDown.Image
            Case CommonStructure.DMCTextOrientation.Right(RENRENIAWritingMode.Compact)
                cmbTextOrientation.Image = Me.mnuToRight.Image
            Case CommonStructure.DMCTextOrientation.Up(RENRENIAWritingMode.Compact)
                cmbTextOrientation.Image = Me.mnuToUp.Image
            Case CommonStructure.DMCTextOrientation.Left(RENRENIAWritingMode.Compact)
                cmbTextOrientation.Image = Me.mnuToLeft.Image
        End Select
        Select Case CStr(RowOfData("DMCROTATION"))
            Case Trigo.CLOCKWISE_DMC(RENRENIAWritingMode.Compact)
                cmbMarkingSense.Image = Me.mnuClockwise.Image
            Case Trigo.COUNTERCLOCKWISE_DMC(RENRENIAWritingMode.Compact)
                cmbMarkingSense.Image = Me.mnuCounterclockwise.Image
        End Select
        Select Case CStr(RowOfData("JUSTIFICATION"))
            Case Justification.LEFT(RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = Me.mnuLeft.Image
            Case Justification.CENTER(RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = Me.mnuCentered.Image
            Case Justification.RIGHT(RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = Me.mnuRight.Image
        End Select

        ' Only the value "L2R" has an image; any other value keeps the current one.
        Select Case CStr(RowOfData("L2R"))
            Case "L2R"
                cmbMarkingDirection.Image = Me.mnuL2R.Image
        End Select

        ' Both child blocks read their own columns from the same row.
        cCharacterParameters.LoadData(RowOfData)

        cEMParameters.LoadData(RowOfData)


        'Manage access
        '=============
        Call Me.ManageAccess()
        Globalizer.GlobalizeContextMenuStrip(cmEffects)
        Globalizer.GlobalizeContextMenuStrip(cmJusfification)
        Globalizer.GlobalizeContextMenuStrip(cmMarkingDirection)
        Globalizer.GlobalizeContextMenuStrip(cmMarkingSense)


        ' Tooltips use each direct child's AccessibleName as a translation key; controls nested
        ' inside the child blocks are not visited by this loop.
        For Each myControl As Control In Me.Controls
            If Not myControl.AccessibleName Is Nothing Then
                HelpTips.SetToolTip(myControl, Globalizer.GetString(myControl.AccessibleName))
            End If

            ' Matched by the type's full name, so only that exact type gets Tips, translated from
            ' the same key as its tooltip.
            If myControl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(myControl, ComboBoxWithImage).Tips = Globalizer.GetString(myControl.AccessibleName)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reaches the parent only for user changes, since LoadData detaches this handler while it
    ''' selects the stored font.
    ''' </summary>
    Private Sub cmbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFont.SelectedIndexChanged
        RaiseEvent ValueChanged("FONT", GetSelectedFont(cmbFont), m_iBlockPosition)
        Call DisplayOrNotDotmm() 'If a character font then DOT diameter must be hidden
    End Sub

    Private Sub tbStrength_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbStrength.ValueChanged
        'old generation value is 0 - 4, new generation of hardware 0 - 100
        'so change the displayed value according to that
        lblStrength.Text = CStr(IIf(m_Machine.EM, tbStrength.Value.ToString, (tbStrength.Value * 25).ToString))
        RaiseEvent ValueChanged("STRENGTH", lblStrength.Text, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Relative angles carry an explicit sign so LoadData can recognise them again: relative 15 is
    ''' sent as "+15", relative -20 as "-20", absolute 15 as "15", and relative 0 as "+0".
    ''' </summary>
    Private Sub nupDMCAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupDMCAngle.ValueChanged
        If chkRelative.Checked Then
            If nupDMCAngle.Value >= 0 Then
                RaiseEvent ValueChanged("DMCANGLE", "+" + nupDMCAngle.Value.ToString, m_iBlockPosition)
            Else
                RaiseEvent ValueChanged("DMCANGLE", nupDMCAngle.Value.ToString, m_iBlockPosition)
            End If
        Else
            RaiseEvent ValueChanged("DMCANGLE", nupDMCAngle.Value.ToString, m_iBlockPosition)
        End If

    End Sub

    Private Sub nupDMCRadius_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupDMCRadius.ValueChanged
        RaiseEvent ValueChanged("DMCRADIUS", nupDMCRadius.Value.ToString, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Wired to Click and Enter of all four numeric boxes; selecting the whole text lets typing
    ''' replace the value. The call is late-bound on sender.
    ''' </summary>
    Private Sub nudCharByRotate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupDMCAngle.Click, nupDMCAngle.Enter, nupDMCRadius.Click, nupDMCRadius.Enter, nudCharByRotate.Click, nudCharByRotate.Enter, nudTempo.Click, nudTempo.Enter
        sender.Select(0, sender.Text.Length)
    End Sub

    Private Sub nudCharByRotate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCharByRotate.ValueChanged
        RaiseEvent ValueChanged("CHARBYROTATE", nudCharByRotate.Value.ToString, m_iBlockPosition)
    End Sub

    Private Sub nudTempo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTempo.ValueChanged
        RaiseEvent ValueChanged("TEMPODMC", nudTempo.Value.ToString, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Enter and Tab both move focus forward, while Shift+Tab is a different key value and goes to
    ''' the base. F1 reaches no Return, so the function yields False without calling the base.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Or keyData = Keys.Tab Then
            'then the focus and the selected char are modified
            'so validate the value of DMC angle,  X VARIABLE and Y VARIABLE
            If Me.ActiveControl.GetType.FullName.ToLower = "System.Windows.forms.NumericUpDown".ToLower Then
                ' Only a control whose type is exactly NumericUpDown gets here; its value is
                ' brought back within Minimum and Maximum before focus leaves it.
                Dim nudValidate As NumericUpDown = CType(Me.ActiveControl, NumericUpDown)
                Dim numMinimum As Decimal = nudValidate.Minimum
                Dim numMaximum As Decimal = nudValidate.Maximum
                Dim iDecimalPlaces As Integer = nudValidate.DecimalPlaces
                Dim numRealValue As Decimal = nudValidate.Value

                If numRealValue < numMinimum Then
                    nudValidate.Value = numMinimum
                ElseIf numRealValue > numMaximum Then
                    nudValidate.Value = numMaximum
                End If
            End If

            ' Moves to the next tab stop, descending into nested controls and wrapping at the end;
            ' returning True consumes the key.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            Return True
        ElseIf keyData = Keys.F1 Then
            'do not use this value
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    ''' <summary>
    ''' Re-raised as FocusFirstControlOfBlock for the parent to handle.
    ''' </summary>
    Private Sub cCharacterParameters_GetNextBlockControl() Handles cCharacterParameters.GetNextBlockControl
        RaiseEvent FocusFirstControlOfBlock()
    End Sub

    ''' <summary>
    ''' Draws two frames on each repaint: one from x 3 around the strength slider through the tempo
    ''' box with 25 px spare on the right, and one around the orientation, sense and direction
    ''' combos with 5 px on each side.
    ''' </summary>
    Public Sub CDMCBlockDetailsUC5G_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(3, tbStrength.Top - 5, nudTempo.Left + nudTempo.Width + 25, tbStrength.Height + lblStrength.Height + 5))
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(cmbTextOrientation.Left - 5, 0, cmbMarkingSense.Left + cmbMarkingSense.Width - cmbTextOrientation.Left + 10, cmbMarkingDirection.Top + cmbMarkingDirection.Height + 2))

    End Sub

    ''' <summary>
    ''' Child block changes are re-raised with this block's position added, so the parent sees one
    ''' event shape for all settings.
    ''' </summary>
    Private Sub cCharacterParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cCharacterParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Private Sub cEMParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cEMParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Acts only when access management is on and admin mode is off; every listed control is then
    ''' disabled, because AdminMode is False in that case. Otherwise nothing is changed, so controls
    ''' keep whatever state they already had.
    ''' </summary>
    Public Sub ManageAccess()

        If m_ApplicationParameters.AccessParameters.ManagementActivated And m_ApplicationParameters.AdminMode = False Then
            cmbFont.Enabled = m_ApplicationParameters.AdminMode
            tbStrength.Enabled = m_ApplicationParameters.AdminMode
            nupDMCRadius.Enabled = m_ApplicationParameters.AdminMode
            nudCharByRotate.Enabled = m_ApplicationParameters.AdminMode
            nudTempo.Enabled = m_ApplicationParameters.AdminMode
            cmbTextOrientation.Enabled = m_ApplicationParameters.AdminMode
            cmbMarkingSense.Enabled = m_ApplicationParameters.AdminMode
            cmbJustification.Enabled = m_ApplicationParameters.AdminMode
            cmbMarkingDirection.Enabled = m_ApplicationParameters.AdminMode

            ' With first-block-only access, the operator may edit the angle only in block position
            ' 0 and every other block's angle is disabled; an enabled angle box gets
            ' AuthorizationColor as background.
            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then

                If m_iBlockPosition = 0 Then
                    nupDMCAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                    'Changer la couleur de fond si l'utilisateur à le droit et s'il modifie le paramètre de premier bloc
                    If nupDMCAngle.Enabled Then
                        nupDMCAngle.BackColor = AuthorizationColor
                    End If
                Else
                    nupDMCAngle.Enabled = False
                End If
            Else
                nupDMCAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                'Changer la couleur de fond si l'utilisateur à le droit
                If nupDMCAngle.Enabled Then
                    nupDMCAngle.BackColor = AuthorizationColor
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Ticking relative widens the range to -360 and sends a non-negative value again with a "+"
    ''' prefix, so the stored string becomes relative.
    ''' </summary>
    Private Sub chkRelative_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRelative.CheckedChanged
        If chkRelative.Checked Then
            nupDMCAngle.Minimum = -360
            'Set value with + sign in the case that the displayed or previously value of angle is not signe + or -
            If nupDMCAngle.Value >= 0 Then
                RaiseEvent ValueChanged("DMCANGLE", "+" + nupDMCAngle.Value.ToString, m_iBlockPosition)
            End If

        Else
            'if angle value is negative then value is always positive 'invert sign'
            If nupDMCAngle.Value < 0 Then nupDMCAngle.Value = Math.Abs(nupDMCAngle.Value)
            ' Minimum is raised only after the sign has been dropped above, because raising it
            ' first would clamp -30 to 0 instead of giving 30; that Value change already fired
            ' nupDMCAngle_ValueChanged with the unsigned value, and the event below sends it once
            ' more.
            nupDMCAngle.Minimum = 0
            RaiseEvent ValueChanged("DMCANGLE", nupDMCAngle.Value.ToString, m_iBlockPosition)
        End If

    End Sub
    ''' <summary>
    ''' Each menu handler shows the chosen item's image on its combo and sends the code in the
    ''' encoding that LoadData matches: Compact for orientation and rotation, HumanReadable for
    ''' justification.
    ''' </summary>
    Private Sub mnuToDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDown.Click
        cmbTextOrientation.Image = Me.mnuToDown.Image
        RaiseEvent ValueChanged("DMCTEXTORIENTATION", DMCTextOrientation.Down(RENRENIAWritingMode.Compact), m_iBlockPosition)
    End Sub
    Private Sub mnuToRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToRight.Click
        cmbTextOrientation.Image = Me.mnuToRight.Image
        RaiseEvent ValueChanged("DMCTEXTORIENTATION", DMCTextOrientation.Right(RENRENIAWritingMode.Compact), m_iBlockPosition)
    End Sub
    Private Sub mnuToUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToUp.Click
        cmbTextOrientation.Image = Me.mnuToUp.Image
        RaiseEvent ValueChanged("DMCTEXTORIENTATION", DMCTextOrientation.Up(RENRENIAWritingMode.Compact), m_iBlockPosition)
    End Sub
    Private Sub mnuToLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToLeft.Click
        cmbTextOrientation.Image = Me.mnuToLeft.Image
        RaiseEvent ValueChanged("DMCTEXTORIENTATION", DMCTextOrientation.Left(RENRENIAWritingMode.Compact), m_iBlockPosition)
    End Sub

    Private Sub mnuClockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClockwise.Click
        cmbMarkingSense.Image = Me.mnuClockwise.Image
        RaiseEvent ValueChanged("DMCROTATION", Trigo.CLOCKWISE_DMC(RENRENIAWritingMode.Compact), m_iBlockPosition)
    End Sub

    Private Sub mnuCounterclockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCounterclockwise.Click
        cmbMarkingSense.Image = Me.mnuCounterclockwise.Image
        RaiseEvent ValueChanged("DMCROTATION", Trigo.COUNTERCLOCKWISE_DMC(RENRENIAWritingMode.Compact), m_iBlockPosition)
    End Sub

    Private Sub mnuLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLeft.Click
        cmbJustification.Image = Me.mnuLeft.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.LEFT(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub
    Private Sub mnuCentered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCentered.Click
        cmbJustification.Image = Me.mnuCentered.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.CENTER(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub
    Private Sub mnuRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRight.Click
        cmbJustification.Image = Me.mnuRight.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.RIGHT(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub
    ''' <summary>
    ''' Only the L2R choice exists; it sends the literal "L2R" that LoadData checks for.
    ''' </summary>
    Private Sub mnuL2R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuL2R.Click
        cmbMarkingDirection.Image = Me.mnuL2R.Image
        RaiseEvent ValueChanged("L2R", "L2R", m_iBlockPosition)
    End Sub
    ''' <summary>
    ''' The dot diameter shows only on machines whose EM block is visible, and then only for a font
    ''' index past the machine list (an appended user font) or a font whose Dpd flag is False;
    ''' OrElse keeps Dpd from being read with an index past its end.
    ''' </summary>
    Private Sub DisplayOrNotDotmm()
        cEMParameters.DotmmVisible = (m_Machine.bUC8 AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS")) AndAlso _
                                        (cmbFont.SelectedIndex >= m_Machine.Fonts.Number.Length OrElse Not m_Machine.Fonts.Dpd(cmbFont.SelectedIndex))
    End Sub
    ''' <summary>
    ''' Lets derived classes and the angle editor report a property with this block's position, just
    ''' as the control handlers do.
    ''' </summary>
    Protected Sub PropertyValueChanged(ByVal strProperty As String, ByVal strValue As String)

        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)

    End Sub

#Region "Edit DMC Angle Or X variable (but X not used because not variable for DMC model) or Y variable"
    ''' <summary>
    ''' Opens the composed-text dialog on DataCol and, on OK, stores the result: DataCol is ByRef,
    ''' so the caller's collection field is replaced, the preview is shown only when items exist,
    ''' and the value sent joins the 1-based items, each followed by a form feed (items a and b give
    ''' a, FF, b, FF). Cancel changes nothing.
    ''' </summary>
    Private Sub EditDMCAngleWithCCUVariable(ByRef nud As NumericUpDown, ByRef PreviewCCUCodes As ucComposedText, ByRef DataCol As Microsoft.VisualBasic.Collection, ByVal PropertyToChange As String)
        '********************************************************************
        '* Atelier d'édition de la colonne
        '********************************************************************
        Dim sTitle As String = Globalizer.GetString("Block") & " #" & (m_iBlockPosition + 1).ToString & " - " & m_row("LABEL") & " - " & PropertyToChange
        Dim FormComposed As New frmComposedTextBlock(sTitle, m_UC, DataCol, Nothing, m_ApplicationParameters.RightToLeftWritingLanguage)
        FormComposed.HideElementsButton()

        If FormComposed.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim myString As String = ""
            '********************************************************************
            '* Récupération des données
            '********************************************************************
            DataCol = FormComposed.GetDataCollection
            PreviewCCUCodes.SetCompo = FormComposed.GetDataCollection
            PreviewCCUCodes.Visible = DataCol.Count > 0
            PreviewCCUCodes.BringToFront()
            For i = 1 To DataCol.Count
                myString &= DataCol(i) & ControlChars.FormFeed
            Next
            '********************************************************************
            '* Stockage des valeurs
            '********************************************************************
            PropertyValueChanged(PropertyToChange, myString)
        End If
        ' Disposed after either outcome, since a form shown with ShowDialog is not disposed when
        ' it closes.
        FormComposed.Dispose()
    End Sub
    ''' <summary>
    ''' When the preview is hidden, the event comes from the numeric box and e is a MouseEventArgs;
    ''' double-clicks over its right 16 px, where the up and down buttons sit, are ignored. A
    ''' visible preview always opens the editor.
    ''' </summary>
    Private Sub UcComposedAngle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupDMCAngle.DoubleClick, UcComposedDMCAngle.DoubleClick
        If Not UcComposedDMCAngle.Visible Then
            If CType(e, System.Windows.Forms.MouseEventArgs).Location.X > nupDMCAngle.Width - 16 Then Exit Sub
        End If
        EditDMCAngleWithCCUVariable(nupDMCAngle, UcComposedDMCAngle, DMCAngleDataCollection, "DMCANGLECOMPOSED")
        'Updating real value of angle which could be modified 
        If DMCAngleDataCollection.Count > 0 Then
            m_row("XVARIABLENUMBER") = DMCAngleDataCollection(1).split(vbLf)(1)
            chkRelative.Checked = False
            chkRelative.Enabled = False
        Else
            UcComposedDMCAngle.Visible = False
            chkRelative.Enabled = True
        End If
    End Sub

#End Region


#End Region

End Class
