' Provides the editing panel for one linear marking block: font, strength, angle (plain number or
' a composition with variables), effect, justification and marking direction, plus three embedded
' panels for character parameters, speeds and EM parameters. The constructor creates the embedded
' panels, and Create then fills the font list, sets the strength and angle ranges from the machine
' and lays the panels out left to right. LoadData must be called next; it pushes a DataRow into
' the controls with change handlers detached, hands the row to the embedded panels, and applies
' access rules. Edits made here or in an embedded panel are reported through ValueChanged with a
' column name, a string value and the block position, and only the clamped ANGLE and
' XVARIABLENUMBER are written into the row directly.
Option Strict Off
Option Explicit On

Imports TorroZa.TFCustomControls
Public Class CLinearBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl


    Private m_UC As UCTranslation.Uc
    Private m_Machine As CommonStructure.Machine
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters
    ''' <summary>
    ''' Background used on nupAngle to show that the operator may edit the angle, or that an
    ''' administrator has opened it with Ctrl+Alt+O.
    ''' </summary>
    Private AuthorizationColor As Color = Color.LightGreen
    ''' <summary>
    ''' Set by LoadData and read later by the key, double-click and editor handlers, so those
    ''' handlers rely on LoadData having run first.
    ''' </summary>
    Private m_row As DataRow
    ''' <summary>
    ''' Elements of the composed angle, rebuilt in LoadData from ANGLECOMPOSED and replaced by
    ''' EditAngleWithCCUVariable through its ByRef argument.
    ''' </summary>
    Private AngleDataCollection As New Collection
    Private Images As System.Resources.ResourceManager = New System.Resources.ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly())
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Zero-based position: ManageAccess treats 0 as the first block and the editor title shows it
    ''' plus one.
    ''' </summary>
    Private m_iBlockPosition As Integer
    ''' <summary>
    ''' strProperty is the row column name, for example "FONT", "ANGLE", "STRENGTH" or "L2R".
    ''' </summary>
    Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)
    Event FocusFirstControlOfBlock()
    Event GetFileSpeeds()
    ''' <summary>
    ''' WithEvents lets the handlers below relay each panel's ValueChanged and focus events to this
    ''' control's owner.
    ''' </summary>
    Private WithEvents cCharacterParameters As CCharacterParameters
    Public WithEvents cSpeeds As CSpeedsUC5GQualavik
    Public WithEvents cEMParameters As CEMParameters

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal oApplicationParameters As CommonStructure.ApplicationParameters)
        MyBase.New()


        'Cet appel est requis par le concepteur.
        '
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        '
        m_UC = oUC
        ' The machine supplies the font table, the angle limits and the EM, stylus and head flags
        ' that every later decision reads.
        m_Machine = oUC.m_Machine
        m_ApplicationParameters = oApplicationParameters
        Me.BackColor = m_ApplicationParameters.clrBlockColor

        ' The panels must exist before Create, which adds them to Controls and positions them.
        cCharacterParameters = New CCharacterParameters(m_Machine, m_ApplicationParameters)
        cSpeeds = New CSpeedsUC5GQualavik(m_Machine, m_ApplicationParameters, False)
        cEMParameters = New CEMParameters(m_Machine, m_ApplicationParameters)

        Create()

    End Sub

    Public WriteOnly Property BlockPosition() As Integer
        Set(ByVal Value As Integer)
            m_iBlockPosition = Value
        End Set
    End Property

    Private Sub Create()


        ' BeginUpdate and EndUpdate stop the combo repainting while the whole font list is added
        ' at once.
        cmbFont.BeginUpdate()
        cmbFont.DropDownStyle = ComboBoxStyle.DropDownList
        ' One entry per font number, shaped "number : name"; the Name array is indexed with the
        ' same index as Number.
        Dim ListOfAvailableChars(m_Machine.Fonts.Number.GetUpperBound(0)) As String
        Dim i As Integer
        For i = 0 To m_Machine.Fonts.Number.GetUpperBound(0)

            ListOfAvailableChars(i) = m_Machine.Fonts.Number(i) + " : " + m_Machine.Fonts.Name(i)

        Next

        cmbFont.Items.AddRange(ListOfAvailableChars)
        cmbFont.EndUpdate()
        ' The drop-down height matches the font count; LoadData adds one more when it appends an
        ' extra entry.
        cmbFont.MaxDropDownItems = m_Machine.Fonts.Number.Length

        ' EM machines take strength 0 to 100 directly; other machines use 5 steps of 25, so stored
        ' 75 shows as 3 and step 2 is sent back as 50.
        If m_Machine.EM Then
            tbStrength.Maximum = 100
            tbStrength.TickFrequency = 25
        Else
            tbStrength.Maximum = 4
            tbStrength.Value = tbStrength.Maximum ' else Mono keeps the designer's 50 and clamps it with a ValueChanged when the handle is made
            tbStrength.TickFrequency = 1
        End If

        ' LoadData clamps the row angle into these limits before setting Value, because a
        ' NumericUpDown rejects a value outside Minimum and Maximum.
        nupAngle.Minimum = m_Machine.AngleCharacteristics.decMinimum
        nupAngle.Maximum = m_Machine.AngleCharacteristics.decMaximum
        nupAngle.DecimalPlaces = m_Machine.AngleCharacteristics.iDecimalPlaces
        nupAngle.Increment = m_Machine.AngleCharacteristics.decIncrement

        Controls.Add(cCharacterParameters)
        Controls.Add(cSpeeds)
        Controls.Add(cEMParameters)
        RearrangeControls()
    End Sub

    Private Sub RearrangeControls()


        ' Each panel is centred vertically, for example a height of 100 and a panel of 60 gives
        ' Top 20, and the panels follow cmbJustification with gaps of 15, 8 and 8.
        cCharacterParameters.Top = (Me.Height - cCharacterParameters.Height) / 2
        cCharacterParameters.Left = cmbJustification.Left + cmbJustification.Width + 15
        cSpeeds.Top = (Me.Height - cSpeeds.Height) / 2
        cSpeeds.Left = cCharacterParameters.Left + cCharacterParameters.Width + 8

        cEMParameters.Top = (Me.Height - cEMParameters.Height) / 2
        cEMParameters.Left = cSpeeds.Left + cSpeeds.Width + 8
        ' Same machine condition that DisplayOrNotDotmm uses for the dot-mm field.
        cEMParameters.Visible = (m_Machine.bUC8 AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS"))

        ' The width reaches the right edge of the EM panel whether or not that panel is visible.
        Me.Width = cEMParameters.Left + cEMParameters.Width

    End Sub

    Public Sub LoadData(ByVal RowOfData As DataRow)

        m_row = RowOfData
        ' The row's BLOCKPOSITION replaces any value given earlier through BlockPosition, and it
        ' is stamped on every ValueChanged from now on.
        m_iBlockPosition = RowOfData.Item("BLOCKPOSITION")

        ' On determine le caractere a afficher.
        RemoveHandler cmbFont.SelectedIndexChanged, AddressOf cmbFont_SelectedIndexChanged
        ' A font number not found in the machine table falls back to the first entry.
        Dim i As Integer = Array.IndexOf(m_Machine.Fonts.Number, RowOfData.Item("FONT"))

        If i < 0 Then
            cmbFont.SelectedIndex = 0
        Else
            cmbFont.SelectedIndex = i
        End If


        ' Offline, a font number above 100 is appended as "number : " with no name and selected,
        ' whatever the lookup above found; DisplayOrNotDotmm handles this index beyond the font
        ' table.
        If Not m_Machine.Connected AndAlso CInt(RowOfData.Item("FONT")) > 100 Then
            cmbFont.Items.Add(RowOfData.Item("FONT") & " : ")
            cmbFont.MaxDropDownItems += 1
            cmbFont.SelectedIndex = cmbFont.Items.Count - 1
        End If
        DisplayOrNotDotmm()
        ' The handler comes back only after the selection is set, so loading never reports a FONT
        ' change.
        AddHandler cmbFont.SelectedIndexChanged, AddressOf cmbFont_SelectedIndexChanged

        RemoveHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged
        ' IIf evaluates both branches; on non-EM machines 50 gives 2, and a stored value that is
        ' not a multiple of 25, such as 60, gives 2.4, which is converted to an Integer.
        tbStrength.Value = IIf(m_Machine.EM, RowOfData.Item("STRENGTH"), RowOfData.Item("STRENGTH") / 25)
        ' The label shows the stored value unchanged, so 60 reads "60" even though the bar sits at
        ' 2.
        lblStrength.Text = RowOfData.Item("STRENGTH")

        ' Strength controls are hidden for stylus type "Sr" or head "Impact p", but their value is
        ' still loaded above.
        Dim bDisplayed As Boolean = m_Machine.StylusType <> "Sr" AndAlso ((m_Machine.Tete <> "Impact p"))

        tbStrength.Visible = bDisplayed
        pctStrength.Visible = bDisplayed
        lblStrength.Visible = bDisplayed

        AddHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged

        RemoveHandler nupAngle.ValueChanged, AddressOf nupAngle_ValueChanged
        ' Clears the red or green left on the field by a previous load.
        nupAngle.ResetBackColor()
        ' "NO" means a plain numeric angle: an out-of-range value is clamped, written back into
        ' the row and flagged red, for example 120 with a maximum of 90 becomes 90. ManageAccess
        ' below may then replace the red with AuthorizationColor.
        If m_row("ANGLEINTERPRETED") = "NO" Then
            UcComposedAngle.Visible = False
            If RowOfData.Item("ANGLE") < m_Machine.AngleCharacteristics.decMinimum Then
                RowOfData.Item("ANGLE") = m_Machine.AngleCharacteristics.decMinimum
                nupAngle.BackColor = Color.Red
            ElseIf RowOfData.Item("ANGLE") > m_Machine.AngleCharacteristics.decMaximum Then
                RowOfData.Item("ANGLE") = m_Machine.AngleCharacteristics.decMaximum
                nupAngle.BackColor = Color.Red
            End If
            nupAngle.Value = RowOfData.Item("ANGLE")
        Else 'Si AvecVariable
            ' Composed angle: the numeric field is set to 0 and the composition preview is laid
            ' over it.
            nupAngle.Value = 0
            AngleDataCollection = m_UC.BlockTextToDataCollection(CStr(m_row("ANGLECOMPOSED")))
            UcComposedAngle.SetCompo = AngleDataCollection
            UcComposedAngle.BringToFront()
            UcComposedAngle.Visible = True
        End If
        AddHandler nupAngle.ValueChanged, AddressOf nupAngle_ValueChanged

        'EN PLUS POUR LES STYLOS VECTORIELS
        Select Case CStr(RowOfData.Item("EFFECT"))

            Case CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuNormal.Image
            Case CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuMirrored.Image
            Case CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuInverted.Image
            Case CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuReflected.Image
        End Select

        Select Case CStr(RowOfData.Item("JUSTIFICATION"))
            Case CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = mnuLeft.Image

            Case CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = mnuCentered.Image

            Case CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = mnuRight.Image

        End Select

        Select Case CStr(RowOfData.Item("L2R"))

            Case "L2R"
                cmbMarkingDirection.Image = mnuL2R.Image
            Case "R2L"
                cmbMarkingDirection.Image = mnuR2L.Image
        End Select


        ' The embedded panels read the same row after this control's own fields are set.
        cCharacterParameters.LoadData(RowOfData)
        cSpeeds.LoadData(RowOfData)
        cEMParameters.LoadData(RowOfData)


        ' Runs after m_iBlockPosition is set, because ManageAccess checks for the first block.
        ManageAccess()
        Globalizer.GlobalizeContextMenuStrip(cmEffects)
        Globalizer.GlobalizeContextMenuStrip(cmJusfification)
        Globalizer.GlobalizeContextMenuStrip(cmMarkingDirection)

        ' Tooltips come from each direct child's AccessibleName. The exact full type name is
        ' compared, so only ComboBoxWithImage itself, not a subclass, gets Tips.
        For Each oControl As Control In Me.Controls
            If oControl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(oControl, Globalizer.GetString(oControl.AccessibleName))
            End If
            If oControl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(oControl, ComboBoxWithImage).Tips = Globalizer.GetString(oControl.AccessibleName)
            End If
        Next

    End Sub

    Private Sub cmbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFont.SelectedIndexChanged
        ' After the FONT change is reported, the dot-mm field is re-evaluated for the new
        ' selection.
        RaiseEvent ValueChanged("FONT", GetSelectedFont(cmbFont), m_iBlockPosition)

        DisplayOrNotDotmm()

    End Sub

    Private Sub nupAngle_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupAngle.Enter, nupAngle.Click
        ' Selecting all the text makes typed digits replace the value; sender is late-bound under
        ' Option Strict Off.
        sender.Select(0, sender.Text.Length)

    End Sub

    Private Sub nupAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupAngle.ValueChanged
        RaiseEvent ValueChanged("ANGLE", nupAngle.Value.ToString, m_iBlockPosition)
    End Sub

    Private Sub nupAngle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nupAngle.KeyPress

        ' "+" steps up by Increment and is still passed to the control; "-" steps down and is
        ' marked handled so no minus sign is typed.
        Select Case e.KeyChar
            Case "+"c
                nupAngle.UpButton()
            Case "-"c
                nupAngle.DownButton()
                e.Handled = True
            Case Else ' Ignore other characters.
        End Select

    End Sub

    Private Sub nupAngle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nupAngle.KeyDown

        ' Administrators toggle ANGLEOPENABLED with Ctrl+Alt+O. The row itself is not changed
        ' here, so the next press sees the new state only if the owner writes the value back.
        If (m_ApplicationParameters.AdminMode AndAlso e.Control AndAlso e.Alt AndAlso e.KeyCode = Keys.O) Then

            If m_row("ANGLEOPENABLED") = "NO" Then
                Call PropertyValueChanged("ANGLEOPENABLED", "YES")

                nupAngle.BackColor = AuthorizationColor
            Else
                PropertyValueChanged("ANGLEOPENABLED", "NO")
                nupAngle.BackColor = Color.White
            End If

        End If

    End Sub

    Private Sub cSpeeds_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cSpeeds.ValueChanged
        ' Speed edits are relayed with this block's position added.
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Private Sub cEMParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cEMParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Protected Sub nupEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Selects all of the sender's text, like nupAngle_Enter.
        sender.Select(0, sender.Text.Length)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter and Tab both move to the next control, wrapping around. A NumericUpDown that has
        ' focus is first clamped to its limits, found by comparing type names in lower case.
        If (keyData = Keys.Enter) Or (keyData = Keys.Tab) Then
            If ActiveControl.GetType.FullName.ToLower = "System.Windows.forms.NumericUpDown".ToLower Then
                Dim m_Min As Decimal = CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Minimum
                Dim m_Max As Decimal = CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Maximum
                Dim m_dec As Decimal = CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).DecimalPlaces
                Dim m_Value As Decimal = CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Value
                If m_Value < m_Min Then
                    CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Value = m_Min
                ElseIf m_Value > m_Max Then
                    CType(Me.ActiveControl, System.Windows.Forms.NumericUpDown).Value = m_Max
                End If
            End If
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            Return True
        ElseIf keyData = Keys.F1 Then

        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Private Sub cCharacterParameters_GetNextBlockControl() Handles cCharacterParameters.GetNextBlockControl
        ' Focus chain: after the last character-parameter control comes the first speeds control,
        ' and after speeds the owner is asked to focus a block's first control.
        cSpeeds.Controls(0).Focus()
    End Sub

    Private Sub cSpeeds_GetNextBlockControl() Handles cSpeeds.GetNextBlockControl
        RaiseEvent FocusFirstControlOfBlock()
    End Sub

    Public Sub CLinearBlockDetailsUC5G_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Draws frames around two groups: the first, starting at x = 3, encloses the strength and
        ' angle controls; the second encloses the effect, justification and direction combos.
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(3, tbStrength.Top - 5, nupAngle.Left + nupAngle.Width + 5, tbStrength.Height + lblStrength.Height + 5))
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(cmbEffect.Left - 5, 0, cmbJustification.Left + cmbJustification.Width - cmbEffect.Left + 10, cmbMarkingDirection.Top + cmbMarkingDirection.Height + 2))

    End Sub

    Private Sub cCharacterParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cCharacterParameters.ValueChanged, cEMParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Public Sub ManageAccess()

        ' Applies only when access management is on and the user is not an administrator. When the
        ' condition is false nothing changes, so controls disabled by an earlier call stay
        ' disabled.
        If m_ApplicationParameters.AccessParameters.ManagementActivated And Not m_ApplicationParameters.AdminMode Then

            ' AdminMode is False inside this branch, so each of these controls is disabled; the
            ' character and EM panels are left as they are.
            cmbFont.Enabled = m_ApplicationParameters.AdminMode
            tbStrength.Enabled = m_ApplicationParameters.AdminMode
            cSpeeds.Enabled = m_ApplicationParameters.AdminMode
            cmbEffect.Enabled = m_ApplicationParameters.AdminMode
            cmbJustification.Enabled = m_ApplicationParameters.AdminMode
            cmbMarkingDirection.Enabled = m_ApplicationParameters.AdminMode
            ' The operator's angle right can be limited to block 0, and every other block then
            ' gets a disabled angle.
            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then 'Accés seulement sur le premier bloc
                If m_iBlockPosition = 0 Then 'C'est le premier bloc
                    nupAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                    If nupAngle.Enabled Then
                        nupAngle.BackColor = AuthorizationColor
                    End If
                Else ' Ce n'est pas le premier bloc, son angle n'est donc pas modificable
                    nupAngle.Enabled = False
                End If
            Else

                nupAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                If nupAngle.Enabled Then
                    nupAngle.BackColor = AuthorizationColor
                End If
            End If
        End If

    End Sub

    Private Sub cSpeeds_GetFileSpeeds() Handles cSpeeds.GetFileSpeeds
        RaiseEvent GetFileSpeeds()
    End Sub

    Protected Sub PropertyValueChanged(ByVal strProperty As String, ByVal strValue As String)
        ' Shared helper for raising ValueChanged with the current block position.
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Private Sub mnuNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNormal.Click

        cmbEffect.Image = mnuNormal.Image
        ' Each menu item updates the combo's image and sends the same human-readable string that
        ' LoadData matches.
        RaiseEvent ValueChanged("EFFECT", CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub
    Private Sub mnuMirrored_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMirrored.Click

        cmbEffect.Image = mnuMirrored.Image
        RaiseEvent ValueChanged("EFFECT", CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuInverted_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInverted.Click

        cmbEffect.Image = mnuInverted.Image
        RaiseEvent ValueChanged("EFFECT", CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuReflected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReflected.Click

        cmbEffect.Image = mnuReflected.Image
        RaiseEvent ValueChanged("EFFECT", CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLeft.Click

        cmbJustification.Image = mnuLeft.Image
        RaiseEvent ValueChanged("JUSTIFICATION", CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuCentered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCentered.Click

        cmbJustification.Image = mnuCentered.Image
        RaiseEvent ValueChanged("JUSTIFICATION", CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRight.Click

        cmbJustification.Image = mnuRight.Image
        RaiseEvent ValueChanged("JUSTIFICATION", CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuL2R_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuL2R.Click

        cmbMarkingDirection.Image = mnuL2R.Image
        ' Both direction items report under the column name "L2R", with "L2R" or "R2L" as the
        ' value.
        RaiseEvent ValueChanged("L2R", "L2R", m_iBlockPosition)

    End Sub

    Private Sub mnuR2L_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuR2L.Click

        cmbMarkingDirection.Image = mnuR2L.Image
        RaiseEvent ValueChanged("L2R", "R2L", m_iBlockPosition)

    End Sub

    Private Sub tbStrength_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStrength.ValueChanged

        ' The label text is also the value sent: on non-EM machines step 3 gives "75".
        lblStrength.Text = IIf(m_Machine.EM, tbStrength.Value.ToString, (tbStrength.Value * 25).ToString)
        RaiseEvent ValueChanged("STRENGTH", lblStrength.Text, m_iBlockPosition)

    End Sub


    '-----------------------------------------------------------------------------
    ' 	Nom:			DisplayOrNotDotmm
    '
    '	Description:	Function to display or not the txtdotmm TextBox according
    ' 					 to the selected font
    '-----------------------------------------------------------------------------
    Private Sub DisplayOrNotDotmm()
        ' The dot-mm field appears only on the machines that show the EM panel and when the
        ' selection is past the font table, such as the appended offline entry, or the font's Dpd
        ' flag is false. OrElse stops Dpd from being indexed past its end.
        cEMParameters.DotmmVisible = m_Machine.bUC8 AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS") AndAlso (cmbFont.SelectedIndex >= m_Machine.Fonts.Number.Length OrElse Not m_Machine.Fonts.Dpd(cmbFont.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Opens the composed-text dialog titled with the block number, the LABEL and the property. On
    ''' OK it replaces DataCol, refreshes the preview and reports every element followed by Chr(12);
    ''' for example, elements "a" and "b" are sent as "a", Chr(12), "b", Chr(12).
    ''' </summary>
    Private Sub EditAngleWithCCUVariable(ByRef nud As NumericUpDown, ByRef PreviewCCUCodes As ucComposedText, ByRef DataCol As Collection, ByVal PropertyToChange As String)

        ' The editor title reads "Block #" followed by the one-based position, the label and the
        ' property, for example "Block #2 - LABEL - ANGLECOMPOSED".
        Dim strBlockTextTitle As String = Globalizer.GetString("Block") + " #"
        Dim strTotal As String = strBlockTextTitle + CStr(m_iBlockPosition + 1) & " - " & m_row("LABEL") & " - " & PropertyToChange
        Dim frmComposedText As New frmComposedTextBlock(strTotal, m_UC, DataCol, Nothing, m_ApplicationParameters.RightToLeftWritingLanguage)
        frmComposedText.HideElementsButton()

        ' On Cancel nothing is reported and DataCol keeps its earlier elements.
        If frmComposedText.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strVariableCharacters As String = ""
            DataCol = frmComposedText.GetDataCollection
            PreviewCCUCodes.SetCompo = frmComposedText.GetDataCollection
            ' The preview is shown whenever the composition is not empty.
            PreviewCCUCodes.Visible = DataCol.Count > 0
            PreviewCCUCodes.BringToFront()

            ' VB Collection items are numbered from 1.
            For i As Integer = 1 To DataCol.Count
                strVariableCharacters = strVariableCharacters & DataCol(i) & Chr(12)
            Next
            PropertyValueChanged(PropertyToChange, strVariableCharacters)

        End If
        ' The form is disposed whatever the dialog result.
        frmComposedText.Dispose()


    End Sub

    Private Sub UcComposedAngle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcComposedAngle.DoubleClick, nupAngle.DoubleClick

        If Not UcComposedAngle.Visible Then
            ' While the preview is hidden, a double-click within 16 pixels of the numeric field's
            ' right edge, where the spin buttons are, does not open the editor; e is cast to
            ' MouseEventArgs to read the X position.
            If CType(e, System.Windows.Forms.MouseEventArgs).Location.X > (nupAngle.Width - 16) Then
                Exit Sub
            End If
        End If
        EditAngleWithCCUVariable(nupAngle, UcComposedAngle, AngleDataCollection, "ANGLECOMPOSED")
        ' Runs after Cancel as well, using the unchanged collection.
        If AngleDataCollection.Count > 0 Then
            ' XVARIABLENUMBER is written straight into the row from the second line-feed-separated
            ' field of the first element.
            m_row("XVARIABLENUMBER") = AngleDataCollection.Item(1).split(vbLf)(1)
        Else
            UcComposedAngle.Visible = False
        End If

    End Sub

End Class
