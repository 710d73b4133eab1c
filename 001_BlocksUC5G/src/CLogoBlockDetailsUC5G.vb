' A details panel for one logo block: it copies a DataRow's strength, angle, compression, effect,
' justification and marking direction into controls, and reports each edit upward through
' ValueChanged with the column name, the value as text and the block position. LoadData fills the
' controls from the row. It detaches each numeric control's handler while writing so that loading
' does not echo events back, and it clamps out-of-range angle and compression inside the row
' itself. The child panels cSpeeds and cEMParameters are built in the constructor, laid out by
' RearrangeControls and loaded from the same row, and their events are forwarded with the block
' position added. ManageAccess locks controls for operators, and a composed angle is edited in a
' modal editor and shown over the numeric angle.
Imports CommonStructure
Imports TorroZa
Imports NorteDor
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class CLogoBlockDetailsUC5G

#Region "Variable declaration"
    ''' <summary>
    ''' Used by LoadData to turn the ANGLECOMPOSED text into a collection, and passed to the
    ''' composed-text editor.
    ''' </summary>
    Private m_UC As UCTranslation.Uc
    Private m_Machine As Machine
    Private m_ApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' Background given by ManageAccess to each numeric field an operator is allowed to edit.
    ''' </summary>
    Private AuthorizationColor As Color = Color.LightGreen
    ''' <summary>
    ''' Row from the last LoadData call; the angle editor reads LABEL from it and writes
    ''' XVARIABLENUMBER back into it.
    ''' </summary>
    Private m_row As DataRow
    ''' <summary>
    ''' Items of the composed angle. It is replaced in LoadData and, through the ByRef parameter, by
    ''' a confirmed edit in EditAngleWithCCUVariable.
    ''' </summary>
    Private AngleDataCollection As New Collection
    Public WithEvents cSpeeds As CSpeedsUC5GQualavik
    Public WithEvents cEMParameters As CEMParameters
    Private Images As New System.Resources.ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly)
    Private Globalizer As New CGlobalize
    ''' <summary>
    ''' Block index, compared with 0 for the first block, shown as index + 1 in the editor caption,
    ''' and sent with every ValueChanged.
    ''' </summary>
    Private m_iBlockPosition As Integer
#End Region

#Region "Event declaration"

    ''' <summary>
    ''' strProperty is the row column being changed, for example STRENGTH, ANGLE or L2R, and
    ''' strValue is its new value as text.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)
    Public Event FocusFirstControlOfBlock()
    Public Event GetFileSpeeds()

#End Region

#Region "Sub New"
    ''' <summary>
    ''' The child panels must exist before Create, because Create adds them to Controls and
    ''' positions them by their sizes.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal oApplicationParameters As ApplicationParameters)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.m_UC = oUC
        m_Machine = oUC.m_Machine
        m_ApplicationParameters = oApplicationParameters
        Me.BackColor = m_ApplicationParameters.clrBlockColor

        Me.cSpeeds = New CSpeedsUC5GQualavik(m_Machine, m_ApplicationParameters, False)
        Me.cEMParameters = New CEMParameters(m_Machine, m_ApplicationParameters)

        Create()

    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' LoadData overwrites this from the row's BLOCKPOSITION, so a value set here lasts only until
    ''' the next load.
    ''' </summary>
    Public WriteOnly Property BlockPosition() As Integer
        Set(ByVal value As Integer)
            m_iBlockPosition = value
        End Set
    End Property
#End Region

#Region "Block creation al-al-al-al-al"
    ''' <summary>
    ''' The strength scale depends on EM: 0 to 100 with ticks every 25, or 0 to 4 where each step is
    ''' worth 25; for example, a STRENGTH of 75 becomes position 3.
    ''' </summary>
    Private Sub Create()
        If m_Machine.EM Then
            tbStrength.Maximum = 100  'Affichage Force
            tbStrength.TickFrequency = 25
        Else
            tbStrength.Maximum = 4
            tbStrength.Value = tbStrength.Maximum ' else Mono keeps the designer's 50 and clamps it with a ValueChanged when the handle is made
            tbStrength.TickFrequency = 1
        End If

        ' These bounds are the same ones LoadData clamps row values to before assigning them,
        ' because NumericUpDown.Value throws when given a value outside Minimum..Maximum.
        nupCompression.Minimum = m_Machine.CompressionCharacteristics.decMinimum
        nupCompression.Maximum = m_Machine.CompressionCharacteristics.decMaximum
        nupCompression.DecimalPlaces = m_Machine.CompressionCharacteristics.iDecimalPlaces
        nupCompression.Increment = m_Machine.CompressionCharacteristics.decIncrement

        nupAngle.Minimum = m_Machine.AngleCharacteristics.decMinimum
        nupAngle.Maximum = m_Machine.AngleCharacteristics.decMaximum
        nupAngle.DecimalPlaces = m_Machine.AngleCharacteristics.iDecimalPlaces
        nupAngle.Increment = m_Machine.AngleCharacteristics.decIncrement

        Controls.Add(Me.cSpeeds)
        Controls.Add(Me.cEMParameters)

        RearrangeControls()

    End Sub

    ''' <summary>
    ''' Centres both child panels vertically and chains them to the right of cmbJustification with
    ''' gaps of 15 and 8 pixels. The block width ends at cEMParameters' right edge, even when that
    ''' panel is hidden. For example, a height of 60 and a child height of 40 give Top = 10.
    ''' </summary>
    Public Sub RearrangeControls()

        cSpeeds.Top = (Me.Height - cSpeeds.Height) / 2
        cSpeeds.Left = cmbJustification.Left + cmbJustification.Width + 15

        cEMParameters.Top = (Me.Height - cEMParameters.Height) / 2
        cEMParameters.Left = cSpeeds.Left + cSpeeds.Width + 8
        ' Shown only on bUC8 machines that are EM or use the "3DS" stylus.
        cEMParameters.Visible = m_Machine.bUC8 AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS")
        Me.Width = cEMParameters.Left + cEMParameters.Width
    End Sub
#End Region

#Region "Data load"
    ''' <summary>
    ''' The row must provide BLOCKPOSITION, STRENGTH, ANGLE, ANGLEINTERPRETED, COMPRESSION, EFFECT,
    ''' JUSTIFICATION and L2R, and ANGLECOMPOSED when the angle is interpreted.
    ''' </summary>
    Public Sub LoadData(ByVal RowOfData As DataRow)

        m_row = RowOfData

        m_iBlockPosition = CInt(RowOfData("BLOCKPOSITION"))

        ' Without detaching, setting the value programmatically would raise ValueChanged and
        ' report the loaded value as a user edit.
        RemoveHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged
        ' In non-EM mode the stored strength is divided by 25, so 50 gives position 2, while the
        ' label shows the raw row value. IIf evaluates both branches, so the division always runs.
        tbStrength.Value = IIf(m_Machine.EM, RowOfData("STRENGTH"), RowOfData("STRENGTH") / 25)
        lblStrength.Text = RowOfData("STRENGTH")

        ' Strength controls are hidden for the "Sr" stylus type or the "Impact p" head.
        Dim bVisible As Boolean = m_Machine.StylusType <> "Sr" AndAlso m_Machine.Tete <> "Impact p"

        tbStrength.Visible = bVisible
        pctStrength.Visible = bVisible
        lblStrength.Visible = bVisible

        AddHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged

        RemoveHandler nupAngle.ValueChanged, AddressOf nupAngle_ValueChanged
        ' Clears the red out-of-range flag and the green authorization colour left by the previous
        ' load; ManageAccess may reapply green afterwards.
        nupAngle.ResetBackColor()
        nupCompression.ResetBackColor()

        ' "NO" means a plain numeric angle; any other value shows the composed angle over the
        ' numeric field.
        If m_row("ANGLEINTERPRETED") = "NO" Then
            UcComposedAngle.Visible = False
            ' Out-of-range angles are corrected in the row itself and flagged red. For example,
            ' with a minimum of -90, a stored -100 becomes -90 in both the row and the control.
            If RowOfData("ANGLE") < m_Machine.AngleCharacteristics.decMinimum Then
                RowOfData("ANGLE") = m_Machine.AngleCharacteristics.decMinimum
                nupAngle.BackColor = System.Drawing.Color.Red
            ElseIf RowOfData("ANGLE") > m_Machine.AngleCharacteristics.decMaximum Then
                RowOfData("ANGLE") = m_Machine.AngleCharacteristics.decMaximum
                nupAngle.BackColor = System.Drawing.Color.Red
            End If
            nupAngle.Value = RowOfData("ANGLE")
        Else
            ' The numeric angle is set to 0 and hidden behind the overlay that displays the
            ' composition.
            nupAngle.Value = 0
            AngleDataCollection = m_UC.BlockTextToDataCollection(m_row("ANGLECOMPOSED"))
            UcComposedAngle.SetCompo = AngleDataCollection
            UcComposedAngle.BringToFront()
            UcComposedAngle.Visible = True
        End If
        AddHandler nupAngle.ValueChanged, AddressOf nupAngle_ValueChanged

        RemoveHandler nupCompression.ValueChanged, AddressOf nupCompression_ValueChanged
        ' Compression is clamped the same way and has no composed mode.
        If RowOfData("COMPRESSION") < m_Machine.CompressionCharacteristics.decMinimum Then
            RowOfData("COMPRESSION") = m_Machine.CompressionCharacteristics.decMinimum
            nupCompression.BackColor = System.Drawing.Color.Red
        ElseIf RowOfData("COMPRESSION") > m_Machine.CompressionCharacteristics.decMaximum Then
            RowOfData("COMPRESSION") = m_Machine.CompressionCharacteristics.decMaximum
            nupCompression.BackColor = System.Drawing.Color.Red
        End If
        nupCompression.Value = RowOfData("COMPRESSION")
        AddHandler nupCompression.ValueChanged, AddressOf nupCompression_ValueChanged

        ' Row values are matched against the HumanReadable form of each effect; an unmatched value
        ' leaves the previous image in place.
        Select Case CType(RowOfData("EFFECT"), String)
            Case Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuNormal.Image
            Case Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuMirrored.Image
            Case Effect.INVERTED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuInverted.Image
            Case Effect.REFLECTED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuReflected.Image
        End Select

        Select Case CType(RowOfData("JUSTIFICATION"), String)
            Case Justification.LEFT(RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = mnuLeft.Image
            Case Justification.CENTER(RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = mnuCentered.Image
            Case Justification.RIGHT(RENRENIAWritingMode.HumanReadable)
                cmbJustification.Image = mnuRight.Image
        End Select

        ' The L2R column holds "L2R" or "R2L"; any other value leaves the image unchanged.
        Select Case CType(RowOfData("L2R"), String)
            Case "L2R"
                cmbMarkingDirection.Image = mnuL2R.Image
            Case "R2L"
                cmbMarkingDirection.Image = mnuR2L.Image
        End Select

        cSpeeds.LoadData(RowOfData)
        cEMParameters.LoadData(RowOfData)

        ' ManageAccess runs after the red flags are set, so an editable field gets the green
        ' background even when its value was just clamped.
        ManageAccess()

        Globalizer.GlobalizeContextMenuStrip(cmEffects)
        Globalizer.GlobalizeContextMenuStrip(cmJusfification)
        Globalizer.GlobalizeContextMenuStrip(cmMarkingDirection)

        ' Only direct children are visited. AccessibleName is the key for the localized tooltip,
        ' and ComboBoxWithImage is recognised by its exact type name so that it also receives
        ' Tips.
        For Each controle As Control In Me.Controls
            If Not controle.AccessibleName Is Nothing Then
                HelpTips.SetToolTip(controle, Globalizer.GetString(controle.AccessibleName))
            End If
            If controle.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                DirectCast(controle, BlocksUC5G.ComboBoxWithImage).Tips = Globalizer.GetString(controle.AccessibleName)
            End If
        Next
    End Sub
#End Region

#Region "Event management"

    ''' <summary>
    ''' Converts the slider position back to the stored scale in non-EM mode (position 3 sends
    ''' "75"), and the label text is what gets reported.
    ''' </summary>
    Private Sub tbStrength_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbStrength.ValueChanged
        lblStrength.Text = IIf(m_Machine.EM, tbStrength.Value.ToString, (tbStrength.Value * 25).ToString) 'Affichage Force
        RaiseEvent ValueChanged("STRENGTH", lblStrength.Text, m_iBlockPosition)
    End Sub

    Private Sub nupCompression_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupCompression.ValueChanged
        RaiseEvent ValueChanged("COMPRESSION", nupCompression.Value.ToString, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Selects the whole text on click or focus, through a late-bound call on sender, so that
    ''' typing replaces the value.
    ''' </summary>
    Private Sub nupAngle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupAngle.Click, nupAngle.Enter, nupCompression.Click, nupCompression.Enter
        sender.Select(0, sender.Text.Length)
    End Sub

    Private Sub nupAngle_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupAngle.ValueChanged
        RaiseEvent ValueChanged("ANGLE", nupAngle.Value.ToString, m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Child events carry no position, so the block position is appended here before passing them
    ''' on.
    ''' </summary>
    Private Sub cSpeeds_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cSpeeds.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, Me.m_iBlockPosition)
    End Sub

    Private Sub cEMParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cEMParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, Me.m_iBlockPosition)
    End Sub

#End Region

#Region "Key management"

    ''' <summary>
    ''' Enter and Tab snap an active plain NumericUpDown to its nearest bound, matched by exact type
    ''' name so subclasses are skipped, and swallow any exception. They then move focus and return
    ''' True to mark the key as handled. F1 returns False without calling the base handler; every
    ''' other key goes to the base.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Or keyData = Keys.Tab Then
            Try
                If Me.ActiveControl.GetType.FullName = "System.Windows.Forms.NumericUpDown" Then
                    Dim valueMin As Decimal = CType(Me.ActiveControl, NumericUpDown).Minimum
                    Dim valueMax As Decimal = CType(Me.ActiveControl, NumericUpDown).Maximum
                    Dim valuePrec As Integer = CType(Me.ActiveControl, NumericUpDown).DecimalPlaces
                    Dim valueAct As Decimal = CType(Me.ActiveControl, NumericUpDown).Value
                    If valueAct < valueMin Then
                        CType(Me.ActiveControl, NumericUpDown).Value = valueMin
                    ElseIf valueAct > valueMax Then
                        CType(Me.ActiveControl, NumericUpDown).Value = valueMax
                    End If
                End If
            Catch ex As Exception
            End Try
            ' An active control named nupQuality sends focus to the parent's first control instead
            ' of the next control in this block, the same jump cSpeeds requests through
            ' GetNextBlockControl.
            If Me.ActiveControl.Name = "nupQuality" Then
                Me.Parent.Controls(0).Focus()
            Else
                ' Moves forward in tab order through tab-stop controls, including nested ones, and
                ' wraps after the last one.
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
            Return True
        ElseIf keyData = Keys.F1 Then
            Return False
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function
#End Region

#Region "Control management"
    Private Sub cSpeeds_GetNextBlockControl() Handles cSpeeds.GetNextBlockControl
        Me.Parent.Controls(0).Focus()
    End Sub

    ''' <summary>
    ''' Acts only when access management is on and the user is not an administrator; otherwise the
    ''' controls keep their current Enabled state. In that case AdminMode is False, so the
    ''' assignments below disable those controls.
    ''' </summary>
    Public Sub ManageAccess()
        If m_ApplicationParameters.AccessParameters.ManagementActivated And Not m_ApplicationParameters.AdminMode Then
            tbStrength.Enabled = m_ApplicationParameters.AdminMode
            cSpeeds.Enabled = m_ApplicationParameters.AdminMode
            cmbEffect.Enabled = m_ApplicationParameters.AdminMode
            cmbJustification.Enabled = m_ApplicationParameters.AdminMode
            cmbMarkingDirection.Enabled = m_ApplicationParameters.AdminMode

            With m_ApplicationParameters.OperatorAccess

                ' With ApplyOnFirstBlockOnly set, only block 0 can get angle and compression
                ' access, and later blocks are always locked.
                If .ApplyOnFirstBlockOnly Then
                    If m_iBlockPosition = 0 Then
                        nupAngle.Enabled = .Angle
                        nupCompression.Enabled = .Compression
                        If nupAngle.Enabled Then nupAngle.BackColor = AuthorizationColor
                        If nupCompression.Enabled Then nupCompression.BackColor = AuthorizationColor
                    Else
                        nupAngle.Enabled = False
                        nupCompression.Enabled = False
                    End If
                Else
                    nupAngle.Enabled = .Angle
                    nupCompression.Enabled = .Compression
                    If nupAngle.Enabled Then nupAngle.BackColor = AuthorizationColor
                    If nupCompression.Enabled Then nupCompression.BackColor = AuthorizationColor
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Draws two frames, one around the strength-to-compression group and one around the three
    ''' image combos; their bounds come from control positions, so moving those controls moves the
    ''' frames.
    ''' </summary>
    Private Sub CLogoBlockDetailsUC5G_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, New Rectangle(3, tbStrength.Top - 5, nupCompression.Left + nupCompression.Width + 5, tbStrength.Height + lblStrength.Height + 5))
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, New Rectangle(cmbEffect.Left - 5, 0, cmbJustification.Left + cmbJustification.Width - cmbEffect.Left + 10, cmbMarkingDirection.Top + cmbMarkingDirection.Height + 2))
    End Sub
#End Region

#Region "Get file speeds"
    Private Sub cSpeeds_GetFileSpeeds() Handles cSpeeds.GetFileSpeeds
        RaiseEvent GetFileSpeeds()
    End Sub
#End Region

#Region "Tooltips"
    ''' <summary>
    ''' Lets the angle editor report its composed result through the same event as the controls.
    ''' </summary>
    Private Sub PropertyValueChanged(ByVal strProperty As String, ByVal strValue As String)
        RaiseEvent ValueChanged(strProperty, strValue, Me.m_iBlockPosition)
    End Sub
#End Region

#Region "MenuToolStripitem click connections"
    ''' <summary>
    ''' Each menu item updates the combo image and sends the HumanReadable text, which is the form
    ''' LoadData matches when reloading.
    ''' </summary>
    Private Sub mnuNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNormal.Click
        cmbEffect.Image = mnuNormal.Image
        RaiseEvent ValueChanged("EFFECT", Effect.NORMAL(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuMirrored_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMirrored.Click
        cmbEffect.Image = mnuMirrored.Image
        RaiseEvent ValueChanged("EFFECT", Effect.MIRRORED(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuInverted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInverted.Click
        cmbEffect.Image = mnuInverted.Image
        RaiseEvent ValueChanged("EFFECT", Effect.INVERTED(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuReflected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReflected.Click
        cmbEffect.Image = mnuReflected.Image
        RaiseEvent ValueChanged("EFFECT", Effect.REFLECTED(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLeft.Click
        cmbJustification.Image = mnuLeft.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.LEFT(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuCentered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCentered.Click
        cmbJustification.Image = mnuCentered.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.CENTER(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    Private Sub mnuRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRight.Click
        cmbJustification.Image = mnuRight.Image
        RaiseEvent ValueChanged("JUSTIFICATION", Justification.RIGHT(RENRENIAWritingMode.HumanReadable), m_iBlockPosition)
    End Sub

    ''' <summary>
    ''' Marking direction is stored in the L2R column as "L2R" or "R2L".
    ''' </summary>
    Private Sub mnuL2R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuL2R.Click
        cmbMarkingDirection.Image = mnuL2R.Image
        RaiseEvent ValueChanged("L2R", "L2R", m_iBlockPosition)
    End Sub

    Private Sub mnuR2L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuR2L.Click
        cmbMarkingDirection.Image = mnuR2L.Image
        RaiseEvent ValueChanged("L2R", "R2L", m_iBlockPosition)
    End Sub
#End Region

#Region "open Editor for CCU Variable"
    ''' <summary>
    ''' Opens a modal composed-text editor with a caption such as "Block #1 - label - ANGLECOMPOSED"
    ''' for block 0. On OK it replaces the caller's collection, refreshes the preview and raises
    ''' ValueChanged with the items joined, each followed by Chr(12); for example, items a and b
    ''' give a, Chr(12), b, Chr(12). Cancel changes nothing.
    ''' </summary>
    Private Sub EditAngleWithCCUVariable(ByRef nud As NumericUpDown, ByRef PreviewCCUCodes As ucComposedText, ByRef DataCol As Collection, ByVal PropertyToChange As String)
        Dim BoxCaption As String
        Dim MyEditor As frmComposedTextBlock
        Dim strposition As String
        Dim BaseString As String = Globalizer.GetString("Block")

        strposition = " #" & (m_iBlockPosition + 1).ToString
        BoxCaption = BaseString & strposition & " - " & m_row("LABEL") & " - " & PropertyToChange

        MyEditor = New frmComposedTextBlock(BoxCaption, m_UC, DataCol, Nothing, m_ApplicationParameters.RightToLeftWritingLanguage)
        MyEditor.HideElementsButton()

        If MyEditor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim FinalString As String = ""
            DataCol = MyEditor.GetDataCollection
            PreviewCCUCodes.SetCompo = MyEditor.GetDataCollection
            ' The preview is shown whenever the composition is not empty.
            PreviewCCUCodes.Visible = DataCol.Count > 0
            PreviewCCUCodes.BringToFront()
            ' Collection indexes start at 1, so the loop runs from 1 to Count.
            For j As Integer = 1 To DataCol.Count
                FinalString = FinalString & DataCol(j) & Chr(12)
            Next
            PropertyValueChanged(PropertyToChange, FinalString)
        End If
        ' The dialog is disposed whether or not it was confirmed.
        MyEditor.Dispose()
    End Sub

#End Region

#Region "Angle Editor for CCU Variable or text and CCU Variable"
    ''' <summary>
    ''' Handles a double-click on the numeric angle or on the composed overlay. While the overlay is
    ''' hidden, a click within 16 pixels of nupAngle's right edge is ignored, and e is assumed to be
    ''' a MouseEventArgs.
    ''' </summary>
    Private Sub UcComposedAngle_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupAngle.DoubleClick, UcComposedAngle.DoubleClick
        If Not UcComposedAngle.Visible Then
            If CType(e, System.Windows.Forms.MouseEventArgs).Location.X > nupAngle.Width - 16 Then Exit Sub
        End If
        EditAngleWithCCUVariable(nupAngle, UcComposedAngle, AngleDataCollection, "ANGLECOMPOSED")

        ' This runs after cancel as well, using whichever collection is current. XVARIABLENUMBER
        ' gets the second linefeed-separated field of the first item, and an empty composition
        ' hides the overlay.
        If AngleDataCollection.Count > 0 Then
            m_row("XVARIABLENUMBER") = AngleDataCollection.Item(1).split(vbLf)(1)
        Else
            UcComposedAngle.Visible = False
        End If
    End Sub
#End Region

End Class
