' Edits one radial marking block: it fills the font list and the strength and angle ranges from
' the machine, hosts the character, speed and EM child panels to the right of its own controls,
' and shows a DataRow given to LoadData. LoadData must run after construction and before
' ManageAccess or composed-angle editing, since both read the stored row. Each user edit,
' including edits forwarded from the child panels, goes up through ValueChanged as a column name,
' a string value and the block position. An angle can be a plain number or a composed list edited
' in a dialog and stored as form-feed-terminated text.
Imports UCTranslation.Translation
Imports CommonStructure
Imports BlocksUC5G.CSpeedsUC5GQualavik
Imports BlocksUC5G.CCharacterParameters
Imports BlocksUC5G.CEMParameters
Imports NorteDor.QualavikClasses

Partial Public Class CRadialBlockDetailsUC5G

#Region "Private Members Declaration"

    Private m_UC As UCTranslation.Uc
    Private m_Machine As Machine
    Private m_ApplicationParameters As ApplicationParameters

    ''' <summary>
    ''' Composed angle elements; replaced by LoadData when the row's angle is interpreted, and by
    ''' the edit dialog on OK.
    ''' </summary>
    Private AngleDataCollection As Collection = New Collection
    Private WithEvents m_CharacterParameters As CCharacterParameters
    Public WithEvents cSpeeds As CSpeedsUC5GQualavik
    Public WithEvents cEMParameters As CEMParameters
    ''' <summary>
    ''' Background that marks the angle field as editable by an operator when access management is
    ''' on.
    ''' </summary>
    Dim AuthorizationColor As Color = Color.LightGreen
    ''' <summary>
    ''' Row given to LoadData; ManageAccess and the composed-angle editor read it, and the angle
    ''' clamp and XVARIABLENUMBER write back into it.
    ''' </summary>
    Private m_row As DataRow
    Private Images As New Resources.ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly)

    Dim Globalizer As New NorteDor.CGlobalize

#End Region

#Region "Public members declaration"

    ''' <summary>
    ''' Sets the index sent with every ValueChanged; LoadData overwrites it from the row's
    ''' BLOCKPOSITION column.
    ''' </summary>
    Public WriteOnly Property BlockPosition() As Integer
        Set(ByVal value As Integer)
            m_iBlockPosition = value
        End Set
    End Property

    ''' <summary>
    ''' strProperty is the row column to update, e.g. "ANGLE", and strValue its new value as text.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)

    Public Event FocusFirstControlOfBlock()
    Public Event GetFileSpeeds()

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The child panels are built before Create because Create adds them to Controls and
    ''' RearrangeControls positions them by their sizes.
    ''' </summary>
    Public Sub New(ByVal oUC As Uc, ByVal oApplicationParameters As ApplicationParameters)

        ' Cet appel est requis par le Concepteur.
        InitializeComponent()

        m_UC = oUC
        m_Machine = oUC.m_Machine
        m_ApplicationParameters = oApplicationParameters
        Me.BackColor = m_ApplicationParameters.clrBlockColor


        m_CharacterParameters = New CCharacterParameters(m_Machine, m_ApplicationParameters)
        cSpeeds = New CSpeedsUC5GQualavik(m_Machine, m_ApplicationParameters, False)
        cEMParameters = New CEMParameters(m_Machine, m_ApplicationParameters)

        cmbEffect.Visible = Not m_Machine.bUC8

        ' Add any initialization after the InitializeComponent() call.
        Create()

    End Sub

#End Region

#Region "Manage manually the Enter event for optim purpose"

    ''' <summary>
    ''' Late-bound: sender must expose Select(start, length) and Text, as a NumericUpDown does.
    ''' </summary>
    Protected Sub nupEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Select(0, sender.Text.Length * 3)
    End Sub

#End Region

#Region "Private function declarations"

    ''' <summary>
    ''' The font entries are added in Fonts.Number order, so a combo index equals an index into
    ''' Fonts.Number, which LoadData and DisplayOrNotDotmm rely on.
    ''' </summary>
    Private Sub Create()

        'Police
        cmbFont.BeginUpdate()
        cmbFont.DropDownStyle = ComboBoxStyle.DropDownList

        Dim i As Integer
        Dim aFont() As String
        ReDim aFont(m_Machine.Fonts.Number.GetUpperBound(0))
        For i = 0 To m_Machine.Fonts.Number.GetUpperBound(0)
            aFont(i) = m_Machine.Fonts.Number(i) & " : " & m_Machine.Fonts.Name(i)
        Next

        cmbFont.Items.AddRange(aFont)
        cmbFont.EndUpdate()
        ' Lets the whole font list drop down without a scroll bar.
        cmbFont.MaxDropDownItems = m_Machine.Fonts.Number.Length

        'Force
        If m_Machine.EM Then
            tbStrength.Maximum = 100
            tbStrength.TickFrequency = 25
        Else
            tbStrength.Maximum = 4
            tbStrength.Value = tbStrength.Maximum ' else Mono keeps the designer's 50 and clamps it with a ValueChanged when the handle is made
            tbStrength.TickFrequency = 1
        End If

        'Angle
        nupAngle.Minimum = m_Machine.AngleCharacteristics.decMinimum
        nupAngle.Maximum = m_Machine.AngleCharacteristics.decMaximum
        nupAngle.DecimalPlaces = m_Machine.AngleCharacteristics.iDecimalPlaces
        nupAngle.Increment = m_Machine.AngleCharacteristics.decIncrement

        Me.Controls.Add(m_CharacterParameters)
        Me.Controls.Add(cSpeeds)
        Me.Controls.Add(cEMParameters)

        RearrangeControls()

    End Sub

    ''' <summary>
    ''' Each child is centred vertically and placed left to right after cmbMarkingSense with 15 then
    ''' 8 pixel gaps; e.g. a height of 60 and a child 40 high give Top 10. The width ends at
    ''' cEMParameters' right edge even when it is hidden.
    ''' </summary>
    Private Sub RearrangeControls()

        m_CharacterParameters.Top = (Me.Height - m_CharacterParameters.Height) / 2
        m_CharacterParameters.Left = cmbMarkingSense.Left + cmbMarkingSense.Width + 15

        cSpeeds.Top = (Me.Height - cSpeeds.Height) / 2
        cSpeeds.Left = m_CharacterParameters.Left + m_CharacterParameters.Width + 8

        cEMParameters.Top = (Me.Height - cEMParameters.Height) / 2
        cEMParameters.Left = cSpeeds.Left + cSpeeds.Width + 8
        ' Same machine condition as in DisplayOrNotDotmm.
        cEMParameters.Visible = m_Machine.bUC8 AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS")

        Me.Width = cEMParameters.Left + cEMParameters.Width

    End Sub

    ''' <summary>
    ''' Each section removes its change handler before setting control values and adds it back
    ''' after, so loading a row raises no ValueChanged.
    ''' </summary>
    Public Sub LoadData(ByVal RowOfData As DataRow)
        m_row = RowOfData
        m_iBlockPosition = RowOfData.Item("BLOCKPOSITION")

        'Font
        RemoveHandler cmbFont.SelectedIndexChanged, AddressOf cmbFont_SelectedIndexChanged
        Dim FontIndex As Integer = Array.IndexOf(m_Machine.Fonts.Number, RowOfData.Item("FONT"))
        ' A font number missing from the machine's list falls back to the first entry.
        If FontIndex < 0 Then
            cmbFont.SelectedIndex = 0
        Else
            cmbFont.SelectedIndex = FontIndex
        End If

        ' Offline, a font number above 100 gets an entry with no name so the stored number stays
        ' selected; its index lies past Fonts.Number, which DisplayOrNotDotmm treats as showing
        ' dot/mm.
        If Not m_Machine.Connected AndAlso CInt(RowOfData.Item("FONT")) > 100 Then
            cmbFont.Items.Add(RowOfData.Item("FONT") & " : ")
            cmbFont.MaxDropDownItems += 1
            cmbFont.SelectedIndex = cmbFont.Items.Count - 1
        End If

        DisplayOrNotDotmm()

        AddHandler cmbFont.SelectedIndexChanged, AddressOf cmbFont_SelectedIndexChanged

        'Force
        RemoveHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged
        ' Non-EM slider position is the stored strength divided by 25, e.g. 50 gives 2; the label
        ' keeps the stored value.
        tbStrength.Value = IIf(m_Machine.EM, RowOfData.Item("STRENGTH"), RowOfData.Item("STRENGTH") / 25)
        lblStrength.Text = RowOfData.Item("STRENGTH")

        ' The strength group is hidden for stylus type "Sr" or head "Impact p".
        Dim bStrengthVisible As Boolean = m_Machine.StylusType <> "Sr" AndAlso m_Machine.Tete <> "Impact p"

        tbStrength.Visible = bStrengthVisible
        pctStrength.Visible = bStrengthVisible
        lblStrength.Visible = bStrengthVisible

        AddHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged

        'Angle
        RemoveHandler nupAngle.ValueChanged, AddressOf nupAngle_ValueChanged
        ' Clears any red or green background left from a previous row before the range check.
        nupAngle.ResetBackColor()

        ' A plain angle outside the machine range is written back into the row at the nearest
        ' limit and flagged red; e.g. with a maximum of 360 a stored 400 becomes 360.
        If m_row.Item("ANGLEINTERPRETED") = "NO" Then
            UcComposedAngle.Visible = False
            If RowOfData.Item("ANGLE") < m_Machine.AngleCharacteristics.decMinimum Then
                RowOfData.Item("ANGLE") = m_Machine.AngleCharacteristics.decMinimum
                nupAngle.BackColor = Color.Red
            ElseIf RowOfData.Item("ANGLE") > m_Machine.AngleCharacteristics.decMaximum Then
                RowOfData.Item("ANGLE") = m_Machine.AngleCharacteristics.decMaximum
                nupAngle.BackColor = Color.Red
            End If
            nupAngle.Value = RowOfData.Item("ANGLE")
        Else
            ' A composed angle shows 0 in the numeric box, hidden behind the composed preview
            ' built from ANGLECOMPOSED.
            nupAngle.Value = 0S
            AngleDataCollection = m_UC.BlockTextToDataCollection(m_row.Item("ANGLECOMPOSED"))
            UcComposedAngle.SetCompo = AngleDataCollection
            UcComposedAngle.BringToFront()
            UcComposedAngle.Visible = True
        End If

        AddHandler nupAngle.ValueChanged, AddressOf nupAngle_ValueChanged

        'Effect
        Select Case CType(RowOfData.Item("EFFECT"), String)
            Case CommonStructure.Effect.NORMAL
                cmbEffect.Image = Me.mnuNormal.Image
            Case CommonStructure.Effect.MIRRORED
                cmbEffect.Image = Me.mnuMirrored.Image
        End Select

        'Marking->Stylus->Forward motion
        Select Case CType(RowOfData.Item("MARKINGSENSE"), String)
            Case CommonStructure.Trigo.CLOCKWISE
                cmbMarkingSense.Image = Me.mnuClockwise.Image
            Case CommonStructure.Trigo.COUNTERCLOCKWISE
                cmbMarkingSense.Image = Me.mnuCounterclockwise.Image
        End Select


        'Marking->layout->alignment
        Select Case CType(RowOfData.Item("JUSTIFICATION"), String)
            Case CommonStructure.Justification.LEFT
                cmbJustification.Image = Me.mnuLeft.Image
            Case CommonStructure.Justification.CENTER
                cmbJustification.Image = Me.mnuCentered.Image
            Case CommonStructure.Justification.RIGHT
                cmbJustification.Image = Me.mnuRight.Image
        End Select

        'Marking->Layout->Display Direction
        Select Case CType(RowOfData.Item("L2R"), String)
            Case "L2R"
                cmbMarkingDirection.Image = Me.mnuL2R.Image
            Case "R2L"
                cmbMarkingDirection.Image = Me.mnuR2L.Image
        End Select

        ' The child panels read their own columns from the same row.
        m_CharacterParameters.LoadData(RowOfData)
        cSpeeds.LoadData(RowOfData)
        cEMParameters.LoadData(RowOfData)

        ' Must follow the m_row assignment, since ManageAccess reads BLOCKPOSITION from it.
        ManageAccess()

        Globalizer.GlobalizeContextMenuStrip(cmEffects)
        Globalizer.GlobalizeContextMenuStrip(cmJusfification)
        Globalizer.GlobalizeContextMenuStrip(cmMarkingDirection)
        Globalizer.GlobalizeContextMenuStrip(cmMarkingSense)

        ' Tooltips come from each direct child's AccessibleName; image combos also keep the text
        ' in their own Tips property.
        For Each Ctrl As Control In Me.Controls
            If Ctrl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(Ctrl, Globalizer.GetString(Ctrl.AccessibleName))
            End If
            If Ctrl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(Ctrl, ComboBoxWithImage).Tips = Globalizer.GetString(Ctrl.AccessibleName)
            End If
        Next

    End Sub

    Private Sub cmbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFont.SelectedIndexChanged
        ' The value sent is whatever GetSelectedFont returns for the new selection.
        RaiseEvent ValueChanged("FONT", GetSelectedFont(cmbFont), m_iBlockPosition)
        DisplayOrNotDotmm()
    End Sub

    Private Sub tbStrength_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStrength.ValueChanged
        ' Inverse of the LoadData scaling: on a non-EM machine slider 3 sends "75".
        lblStrength.Text = IIf(m_Machine.EM, tbStrength.Value.ToString, (tbStrength.Value * 25).ToString)
        RaiseEvent ValueChanged("STRENGTH", lblStrength.Text, m_iBlockPosition)
    End Sub

    Private Sub nupAngle_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupAngle.Enter, nupAngle.Click
        sender.Select(0, sender.Text.Length)
    End Sub

    Private Sub nupAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupAngle.ValueChanged
        RaiseEvent ValueChanged("ANGLE", nupAngle.Value.ToString, m_iBlockPosition)
    End Sub

    Private Sub cSpeeds_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cSpeeds.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Private Sub cEMParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cEMParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Enter and Tab first pull an active NumericUpDown back into its range, then move focus:
    ''' nupItalic jumps to the first speed control, nupQuality to the parent's first control,
    ''' anything else to the next tab stop with wrap-around. F1 returns False without base handling.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean

        If keyData = (Keys.Enter) Or (keyData = Keys.Tab) Then

            ' Compares the full type name case-insensitively, so a subclass of NumericUpDown is
            ' not clamped here.
            If Me.ActiveControl.GetType.FullName.ToLower = "System.Windows.forms.NumericUpDown".ToLower Then
                Dim iMin As Decimal = CType(Me.ActiveControl, NumericUpDown).Minimum
                Dim iMax As Decimal = CType(Me.ActiveControl, NumericUpDown).Maximum
                Dim iDec As Decimal = CType(Me.ActiveControl, NumericUpDown).DecimalPlaces
                Dim iValue As Decimal = CType(Me.ActiveControl, NumericUpDown).Value
                If iValue < iMin Then
                    CType(Me.ActiveControl, NumericUpDown).Value = iMin
                ElseIf iValue > iMax Then
                    CType(Me.ActiveControl, NumericUpDown).Value = iMax
                End If
            End If

            If Me.ActiveControl.Name = "nupItalic" Then
                cSpeeds.Controls.Item(0).Focus()
            ElseIf Me.ActiveControl.Name = "nupQuality" Then
                Me.Parent.Controls.Item(0).Focus()
            Else
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If

            Return True
        ElseIf keyData = Keys.F1 Then
            ' Do nothing
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    ''' <summary>
    ''' After the character panel's last control, focus continues in the speeds panel.
    ''' </summary>
    Private Sub cCharacterParameters_GetNextBlockControl() Handles m_CharacterParameters.GetNextBlockControl
        cSpeeds.Controls.Item(0).Focus()
    End Sub

    ''' <summary>
    ''' After the speeds panel, the parent is asked to focus this block's first control.
    ''' </summary>
    Private Sub cSpeeds_GetNextBlockControl() Handles cSpeeds.GetNextBlockControl
        RaiseEvent FocusFirstControlOfBlock()
    End Sub

    Private Sub cCharacterParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles m_CharacterParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Private m_iBlockPosition As Integer

    ''' <summary>
    ''' Draws one frame around the strength and angle group and one around the effect, sense and
    ''' direction combos, both sized from the current control positions.
    ''' </summary>
    Public Sub CRadialBlockDetailsUC5G_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(3, tbStrength.Top - 5, nupAngle.Left + nupAngle.Width + 5, tbStrength.Height + lblStrength.Height + 5))
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(cmbEffect.Left - 5, 0, cmbMarkingSense.Left + cmbMarkingSense.Width - cmbEffect.Left + 10, cmbMarkingDirection.Top + cmbMarkingDirection.Height + 2))
    End Sub

    ''' <summary>
    ''' Acts only when access management is on and not in admin mode; then every listed editor is
    ''' disabled, and the angle follows OperatorAccess.Angle. With ApplyOnFirstBlockOnly, only block
    ''' position 0 may get an editable angle. The character and EM panels are not touched.
    ''' </summary>
    Public Sub ManageAccess()

        If m_ApplicationParameters.AccessParameters.ManagementActivated And Not m_ApplicationParameters.AdminMode Then

            cmbFont.Enabled = m_ApplicationParameters.AdminMode
            tbStrength.Enabled = m_ApplicationParameters.AdminMode
            cSpeeds.Enabled = m_ApplicationParameters.AdminMode
            cmbEffect.Enabled = m_ApplicationParameters.AdminMode
            cmbMarkingSense.Enabled = m_ApplicationParameters.AdminMode
            cmbJustification.Enabled = m_ApplicationParameters.AdminMode
            cmbMarkingDirection.Enabled = m_ApplicationParameters.AdminMode

            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                If m_row.Item("BLOCKPOSITION") = 0 Then
                    nupAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                    If nupAngle.Enabled Then nupAngle.BackColor = AuthorizationColor
                Else
                    nupAngle.Enabled = False
                End If
            Else
                nupAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                If nupAngle.Enabled Then nupAngle.BackColor = AuthorizationColor
            End If
        End If

    End Sub


    Private Sub cSpeeds_GetFileSpeeds() Handles cSpeeds.GetFileSpeeds
        RaiseEvent GetFileSpeeds()
    End Sub

    ''' <summary>
    ''' Used by the composed-angle editor to report its joined text.
    ''' </summary>
    Private Sub PropertyValueChanged(ByVal strProperty As String, ByVal strValue As String)
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Each menu click shows the chosen image on its combo and raises the constant value for that
    ''' column.
    ''' </summary>
    Private Sub mnuNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNormal.Click
        cmbEffect.Image = mnuNormal.Image
        RaiseEvent ValueChanged("EFFECT", Effect.NORMAL, m_iBlockPosition)
    End Sub

    Private Sub mnuMirrored_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMirrored.Click
        cmbEffect.Image = mnuMirrored.Image
        RaiseEvent ValueChanged("EFFECT", Effect.MIRRORED, m_iBlockPosition)
    End Sub

    Private Sub mnuClockwise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClockwise.Click
        cmbMarkingSense.Image = mnuClockwise.Image
        RaiseEvent ValueChanged("MARKINGSENSE", Trigo.CLOCKWISE, m_iBlockPosition)

    End Sub

    Private Sub mnuCounterclockwise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCounterclockwise.Click
        cmbMarkingSense.Image = mnuCounterclockwise.Image
        RaiseEvent ValueChanged("MARKINGSENSE", Trigo.COUNTERCLOCKWISE, m_iBlockPosition)
    End Sub

    Private Sub mnuLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLeft.Click
        cmbJustification.Image = mnuLeft.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.LEFT, m_iBlockPosition)
    End Sub

    Private Sub mnuCentered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCentered.Click
        cmbJustification.Image = mnuCentered.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.CENTER, m_iBlockPosition)
    End Sub

    Private Sub mnuRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRight.Click
        cmbJustification.Image = mnuRight.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.RIGHT, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' The column is "L2R" for both directions; only the value differs.
    ''' </summary>
    Private Sub mnuL2R_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuL2R.Click
        cmbMarkingDirection.Image = mnuL2R.Image
        RaiseEvent ValueChanged("L2R", "L2R", m_iBlockPosition)
    End Sub

    Private Sub mnuR2L_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuR2L.Click
        cmbMarkingDirection.Image = mnuR2L.Image
        RaiseEvent ValueChanged("L2R", "R2L", m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Shown on the same machines as the EM panel, when the selected entry lies past the machine
    ''' font list or that font's Dpd flag is False.
    ''' </summary>
    Private Sub DisplayOrNotDotmm()
        'Display or hide dotmm for EM UC8
        cEMParameters.DotmmVisible = m_Machine.bUC8 AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS") AndAlso (cmbFont.SelectedIndex >= m_Machine.Fonts.Number.Length OrElse Not m_Machine.Fonts.Dpd(cmbFont.SelectedIndex))
    End Sub

    ''' <summary>
    ''' The dialog title reads "Block #n - label - property", with n one more than the block
    ''' position, so position 0 shows "#1". Cancel returns with the collection and preview
    ''' unchanged; OK replaces the caller's collection through ByRef, shows the preview and raises
    ''' the joined text.
    ''' </summary>
    Private Sub EditAngleWithCCUVariable(ByRef nud As NumericUpDown, ByRef PreviewCCUCodes As ucComposedText, ByRef DataCol As Collection, ByVal PropertyToChange As String)

        Dim Title As String = Globalizer.GetString("Block")
        Dim BlockPosition As String = " #"

        Dim sTitle As String = Title & BlockPosition & (m_iBlockPosition + 1).ToString & " - " & m_row.Item("LABEL") & " - " & PropertyToChange
        Dim frm As New frmComposedTextBlock(sTitle, m_UC, DataCol, Nothing, m_ApplicationParameters.RightToLeftWritingLanguage)

        frm.HideElementsButton()

        If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then
            frm.Dispose()
            Exit Sub
        End If

        Dim s As String = ""

        DataCol = frm.GetDataCollection
        PreviewCCUCodes.SetCompo = frm.GetDataCollection
        PreviewCCUCodes.BringToFront()
        PreviewCCUCodes.Visible = True
        ' Collection is 1-based; items "a" and "b" give "a", form feed, "b", form feed.
        For i As Integer = 1 To DataCol.Count
            s &= DataCol.Item(i) & ControlChars.FormFeed

        Next
        PropertyValueChanged(PropertyToChange, s)
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Double-clicking the numeric box or the preview opens the composed editor; while the preview
    ''' is hidden, clicks within 16 pixels of the box's right edge are ignored.
    ''' </summary>
    Private Sub UcComposedAngle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupAngle.DoubleClick, UcComposedAngle.DoubleClick

        If Not UcComposedAngle.Visible Then
            If CType(e, MouseEventArgs).Location.X > nupAngle.Width - 16 Then Exit Sub
        End If
        EditAngleWithCCUVariable(nupAngle, UcComposedAngle, AngleDataCollection, "ANGLECOMPOSED")

        ' Runs after Cancel too: a non-empty list sets XVARIABLENUMBER in the row, without a
        ' ValueChanged, from the second LF-separated field of the first element, and an empty list
        ' hides the preview.
        If AngleDataCollection.Count > 0 Then
            m_row.Item("XVARIABLENUMBER") = AngleDataCollection.Item(1).split(vbLf)(1)

        Else
            UcComposedAngle.Visible = False

            Exit Sub
        End If

    End Sub

#End Region

End Class
