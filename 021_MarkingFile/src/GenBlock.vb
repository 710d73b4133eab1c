' Provides the common base for a Windows Forms editor of one marking block, whose settings live in
' a single DataRow that every handler reads from and writes back to. InitializeClass must run
' after construction and before LoadBlock, because it sets the row, the UC object and the size
' settings that everything else reads. LoadBlock builds the header strip and then hands the
' generation-specific layout to a derived class. Change handlers store control values in the row
' under the column named after each control's Name. BlockSelected and BlockTypeChanged tell the
' owner when the user picks this block or changes its type.
Option Explicit On 
Imports NorteDor
Imports CommonStructure

Partial Public MustInherit Class GenBlock
#Region "Parameters"
    ''' <summary>
    ''' Looks up resources under the base name "MarkingFile.Images" in the running assembly; it is
    ''' protected so derived blocks can load their pictures from it.
    ''' </summary>
    Protected Images As System.Resources.ResourceManager = New System.Resources.ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly())
    ''' <summary>
    ''' Used both to translate every control in SetInterfaceLanguage and to fetch the message that
    ''' CallTextWizard shows.
    ''' </summary>
    Dim Globalizer As New CGlobalize
    ''' <summary>
    ''' The detail panel shown under the strip, which UnloadDetails removes and the Paint handler
    ''' recolours. The parameter of LoadDetails has the same name and hides this field, so an
    ''' override must write Me.ctrlDetails to set it.
    ''' </summary>
    Protected ctrlDetails As Control
    ''' <summary>
    ''' Header control that shows the block's number, state and comments; it is declared WithEvents
    ''' so that its StateChanged event triggers a repaint.
    ''' </summary>
    Protected WithEvents ctrlBlockActivation As New TorroZa.BlockActivationControl
    Protected lblMs As Label
    ''' <summary>
    ''' Collapsed strip that is always present; UnloadDetails shrinks the whole block back to this
    ''' panel's height.
    ''' </summary>
    Protected pnlSmallBlock As Panel = New Panel
    Protected pnlBlockText As Panel = New Panel
    ''' <summary>
    ''' These editors are created by derived classes, so any of them may be Nothing; ManageAccess
    ''' and RefreshCoordinates check them before use.
    ''' </summary>
    Protected pnlPositioning As Panel
    Protected pnlCharacter As Panel
    Protected pnlSpeeds As Panel
    Protected lblName As Label
    Protected lblStroke As Label
    Protected lblText As Label
    Protected WithEvents cmbBlockType As TorroZa.ImgComboBox
    Protected WithEvents cmbFigureType As ComboBox
    Protected WithEvents cmbLogo As ComboBox
    Protected cmbDatamatrixDimensions As ComboBox
    Protected cmbEffect As TorroZa.ImgComboBox
    Protected cmbDatamatrixEffect As TorroZa.ImgComboBox
    Protected cmbJustification As TorroZa.ImgComboBox
    Protected cmbWritingDirection As TorroZa.ImgComboBox
    Protected cmbLContinuous As TorroZa.ImgComboBox
    Protected cmbTrigo As TorroZa.ImgComboBox
    Protected WithEvents cmbFont As ComboBox
    Protected cmbStrength As ComboBox
    Protected cmbDatamatrixAngle As ComboBox
    Protected txtX As TextBox
    Protected txtY As TextBox
    Protected txtAngle As TextBox
    Protected txtHeight As TextBox
    Protected txtCompression As TextBox
    Protected txtItalic As TextBox
    Protected txtSpacing As TextBox
    Protected txtDiameter As TextBox
    Protected txtCircularAngle As TextBox
    Protected txtZ As TextBox
    ''' <summary>
    ''' Declared WithEvents so that its WizardAsked event opens the text wizard.
    ''' </summary>
    Protected WithEvents txtText As UCTranslation.DataTextBox
    Protected btnDeploy As Button
    Protected nupDelay As NumericUpDown
    Protected nupCompression As NumericUpDown
    Protected nupItalic As NumericUpDown
    Protected nupSpacing As NumericUpDown
    Protected nupAngle As NumericUpDown
    Protected nupCircularAngle As NumericUpDown
    Protected nupX As NumericUpDown
    Protected nupY As NumericUpDown
    Protected nupHeight As NumericUpDown
    Protected nupStrength As NumericUpDown
    Protected nupDiameter As NumericUpDown
    Protected nupZ As NumericUpDown
    Protected nupDMCAngle As NumericUpDown
    Protected nupDMCDiameter As NumericUpDown
    Protected nupSpeedMoveMax As NumericUpDown
    Protected nupSpeedMarkMax As NumericUpDown
    Protected nupQuality As NumericUpDown
    ''' <summary>
    ''' Set by InitializeClass and replaced on each ManageAccess call.
    ''' </summary>
    Protected m_ApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' The row being edited; each handler writes its value into the column whose name matches the
    ''' sender's Name.
    ''' </summary>
    Protected m_row As DataRow
    Protected m_UC As UCTranslation.Uc
    ''' <summary>
    ''' Taken from the BLOCKPOSITION column once, in InitializeClass; ManageAccess treats 0 as the
    ''' first block.
    ''' </summary>
    Protected m_iBlockPosition As Integer
    ''' <summary>
    ''' Position passed to InitializeClass; it is sent with BlockSelected when a combo box changes
    ''' and is shown as the header's total.
    ''' </summary>
    Protected m_iRelativeBlockPosition As Integer
    Protected DataCollection As New Collection
    Protected m_SmallHeight As Integer
    Protected m_LargeHeight As Integer
    ''' <summary>
    ''' Small is the only value set in this part of the class; it chooses the paint colour and
    ''' whether clicks and combo changes raise BlockSelected.
    ''' </summary>
    Private m_State As ControlState = ControlState.Small
    Protected iBlockTypeArray() As Integer
    Protected bComboBoxEvent As Boolean
    Protected m_bDisposing As Boolean
    ''' <summary>
    ''' Size settings copied from BlockCaracteristics at initialisation; iPitch sets the header's
    ''' offset and iHeight sets its height.
    ''' </summary>
    Protected iHeight As Integer
    Protected iWidth As Integer
    Protected iPitch As Integer
#End Region

#Region "Definitions"
    ''' <summary>
    ''' The numeric values matter: cmbSelectedIndexChanged tests m_State as a Boolean, so Small (1)
    ''' counts as True and Large (0) as False.
    ''' </summary>
    Public Enum ControlState
        Large = 0
        Small = 1
    End Enum

    ''' <summary>
    ''' MouseDown passes the displayed block number, while a combo change passes the relative
    ''' position.
    ''' </summary>
    Public Event BlockSelected(ByVal iNumber As Integer)
    Public Event BlockTypeChanged()

    Public Property RowOfData() As DataRow
        Get
            Return m_row
        End Get
        Set(ByVal Value As DataRow)
            m_row = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as text on the header; CInt throws if the header's Number is not numeric.
    ''' </summary>
    Public Property BlockPosition() As Integer
        Get
            Return CInt(ctrlBlockActivation.Number)
        End Get
        Set(ByVal Value As Integer)
            ctrlBlockActivation.Number = Value.ToString
        End Set
    End Property

    Public Property TotalNumberOfBlocks() As Integer
        Get
            Return CInt(ctrlBlockActivation.TotalNumberOfBlocks)
        End Get
        Set(ByVal Value As Integer)
            ctrlBlockActivation.TotalNumberOfBlocks = Value.ToString
        End Set
    End Property

    Public Property RelativeBlockPosition() As Integer
        Get
            Return m_iRelativeBlockPosition
        End Get
        Set(ByVal Value As Integer)
            m_iRelativeBlockPosition = Value
        End Set
    End Property

    Public ReadOnly Property SmallHeight() As Integer
        Get
            Return m_SmallHeight
        End Get
    End Property

    Public ReadOnly Property LargeHeight() As Integer
        Get
            Return m_LargeHeight
        End Get
    End Property


    Public Property Activated() As String

        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property


#End Region

#Region "Initialize related"

    ''' <summary>
    ''' Only builds the designer controls; InitializeClass must be called afterwards before
    ''' LoadBlock or any handler runs.
    ''' </summary>
    Public Sub New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' myrow is taken ByRef but only kept as a reference, so edits reach the caller's table. The
    ''' row must have a BLOCKPOSITION column, which is read further down.
    ''' </summary>
    Protected Sub InitializeClass(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iBlockPosition As Integer, ByVal ApplicationParam As ApplicationParameters)

        m_UC = oUC
        m_ApplicationParameters = ApplicationParam
        m_iRelativeBlockPosition = iBlockPosition
        m_row = myrow

        pnlSmallBlock.Left = 0
        pnlSmallBlock.Top = 0
        pnlSmallBlock.Height = 0
        pnlSmallBlock.Width = 0
        pnlSmallBlock.Visible = True
        pnlSmallBlock.TabStop = False
        ' Clicks on the strip reach the same handler as clicks on the block itself; that handler
        ' then focuses whichever control was clicked.
        AddHandler pnlSmallBlock.MouseDown, AddressOf GenBlock_MouseDown
        Me.Controls.Add(pnlSmallBlock)

        m_LargeHeight = m_ApplicationParameters.BlockCaracteristics.BlockHeight
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False
        iHeight = m_ApplicationParameters.BlockCaracteristics.Height
        iWidth = m_ApplicationParameters.BlockCaracteristics.Width
        iPitch = m_ApplicationParameters.BlockCaracteristics.Pitch
        Me.Font = New System.Drawing.Font("Arial", 8)
        ' Read last, after the row and the large height, so both height properties are set by the
        ' time the method returns.
        m_SmallHeight = m_ApplicationParameters.BlockCaracteristics.BlockSmallHeight
    End Sub

    ''' <summary>
    ''' Places the header inside the strip at (iPitch-1, iPitch-1), 150 wide and iHeight tall; for
    ''' example, a pitch of 5 puts it at 4,4. It fills the header from the STATE, BLOCKPOSITION,
    ''' LABEL and FUNCTIONAVAILABLE columns.
    ''' </summary>
    Public Sub LoadBlockNumber()

        ctrlBlockActivation.Top = iPitch - 1
        ctrlBlockActivation.Left = iPitch - 1
        ctrlBlockActivation.Width = 150
        ctrlBlockActivation.Height = iHeight
        ctrlBlockActivation.Font = New System.Drawing.Font("Arial", 12)
        ctrlBlockActivation.Status = m_row("STATE")
        ctrlBlockActivation.Number = m_row("BLOCKPOSITION")
        ctrlBlockActivation.TotalNumberOfBlocks = m_iRelativeBlockPosition
        ctrlBlockActivation.Comments = m_row("LABEL")
        ctrlBlockActivation.FunctionAvailable = m_row("FUNCTIONAVAILABLE")
        ctrlBlockActivation.TabStop = False
        pnlSmallBlock.Controls.Add(ctrlBlockActivation)


    End Sub

    ''' <summary>
    ''' The header is built first in every case. 4G, EvolutionNG and EvolutionSL share the 4G
    ''' layout, and any other generation gets the header alone.
    ''' </summary>
    Public Overridable Sub LoadBlock()
        LoadBlockNumber()
        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration._4G, CUGeneration.EvolutionNG, CUGeneration.EvolutionSL
                LoadUC4GBlock()
            Case CUGeneration._5G
                LoadUC5GBlock()
        End Select

    End Sub
    Protected MustOverride Sub LoadUC4GBlock()
    Protected MustOverride Sub LoadUC5GBlock()

    ''' <summary>
    ''' Does nothing here; derived classes supply the detail panel.
    ''' </summary>
    Public Overridable Sub LoadDetails(ByVal ctrlDetails As Control)
        'implement in derived classes
    End Sub

    ''' <summary>
    ''' Removes any detail panel and collapses the block to the strip's height. Calling it when
    ''' nothing is loaded only resets the height.
    ''' </summary>
    Public Overridable Sub UnloadDetails()
        If Not (ctrlDetails Is Nothing) Then
            Me.Controls.Remove(ctrlDetails)
            ctrlDetails = Nothing
        End If

        Me.Height = pnlSmallBlock.Height
    End Sub

    Public Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    ''' <summary>
    ''' The parameters are stored before the early exit, so they are updated even when access
    ''' management is off. In that case every Enabled state is left as it was.
    ''' </summary>
    Public Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)

        Dim bApplyOnFirstblockOnly As Boolean

        m_ApplicationParameters = ApplicationParam
        If m_ApplicationParameters.AccessParameters.ManagementActivated = False Then
            Exit Sub
        End If

        ' With ApplyOnFirstBlockOnly the rights apply to block 0 only.
        bApplyOnFirstblockOnly = Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly OrElse m_iBlockPosition = 0


        ' A field is enabled only when its right is true and applies to this block. Controls
        ' a derived panel never created are skipped.
        If nupX IsNot Nothing Then nupX.Enabled = m_ApplicationParameters.OperatorAccess.X And bApplyOnFirstblockOnly
        If nupY IsNot Nothing Then nupY.Enabled = m_ApplicationParameters.OperatorAccess.Y And bApplyOnFirstblockOnly
        If nupHeight IsNot Nothing Then nupHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height And bApplyOnFirstblockOnly
        If nupCompression IsNot Nothing Then nupCompression.Enabled = m_ApplicationParameters.OperatorAccess.Compression And bApplyOnFirstblockOnly
        If nupSpacing IsNot Nothing Then nupSpacing.Enabled = m_ApplicationParameters.OperatorAccess.Spacing And bApplyOnFirstblockOnly
        If txtText IsNot Nothing Then txtText.Enabled = m_ApplicationParameters.OperatorAccess.Text And bApplyOnFirstblockOnly
        If nupAngle IsNot Nothing Then nupAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle And bApplyOnFirstblockOnly
        If nupDiameter IsNot Nothing Then nupDiameter.Enabled = m_ApplicationParameters.OperatorAccess.Radius And bApplyOnFirstblockOnly

    End Sub

#End Region

    ''' <summary>
    ''' Rejects the key by default and then lets through only backspace, digits and a dot. A second
    ''' dot is refused, so typing "." into "3.1" is ignored.
    ''' </summary>
    Protected Sub NumericKeyPressOnly(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True

        If e.KeyChar = ChrW(Keys.Back) Or IsNumeric(e.KeyChar) Or e.KeyChar = "." Then
            If sender.Text.ToString Like "*.*" And e.KeyChar = "." Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallows every KeyDown sent to a control wired to this handler.
    ''' </summary>
    Protected Sub BlockKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Selects the control's whole displayed text on entry, so typing replaces the value.
    ''' </summary>
    Protected Overridable Sub nupEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Select(0, sender.Text.Length * 3)
    End Sub

#Region "Blocks changes functions"

    ''' <summary>
    ''' After the value is brought within its limits, it is stored as a string formatted with the
    ''' current culture in the column named like the control. For example, a control named X holding
    ''' 12.5 sets m_row("X").
    ''' </summary>
    Protected Overridable Sub nupValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim minimum As Decimal = CType(sender, NumericUpDown).Minimum
        Dim maximum As Decimal = CType(sender, NumericUpDown).Maximum
        Dim value As Decimal = CType(sender, NumericUpDown).Value

        CType(sender, NumericUpDown).Value = Math.Min(maximum, value)
        CType(sender, NumericUpDown).Value = Math.Max(minimum, value)

        m_row(sender.name.ToString) = CType(sender, NumericUpDown).Value.ToString

    End Sub

    ''' <summary>
    ''' Only the box named TEXT updates the row, storing both its syntax form and its interpreted
    ''' flag. Nothing is written while m_bDisposing is True.
    ''' </summary>
    Protected Overridable Sub textboxTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Static bComboBoxEvent As Boolean = False
        Dim strName As String
        Dim strText As String

        If m_bDisposing = True Then Exit Sub

        strText = sender.Text.ToString
        strName = sender.Name.ToString

        If strName = "TEXT" Then
            m_row("TEXT") = CType(sender, UCTranslation.DataTextBox).RealSyntax
            m_row("TEXTINTERPRETED") = CType(sender, UCTranslation.DataTextBox).TextInterpreted
        End If

    End Sub

    ''' <summary>
    ''' Maps the PAUSE check box to YES or NO; the indeterminate state leaves the row unchanged.
    ''' </summary>
    Protected Overridable Sub chkboxClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.Name = "PAUSE" Then
            If sender.CheckState = CheckState.Checked Then
                m_row(sender.name.ToString) = "YES"
            ElseIf sender.CheckState = CheckState.Unchecked Then
                m_row(sender.name.ToString) = "NO"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses its action by the sender's Name, so derived classes must name each combo box after
    ''' its row column or after one of the cases below.
    ''' </summary>
    Protected Overridable Sub cmbSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' m_State is read as a Boolean, so the block asks to be selected only while it is Small.
        If m_State Then
            RaiseEvent BlockSelected(m_iRelativeBlockPosition)
        End If
        Select Case sender.name.ToString

            Case "BLOCKTYPE"
                ' The old type is saved before it is overwritten so that the two types can be
                ' compared.
                Dim AnteriorType As String = CStr(m_row("BLOCKTYPE"))
                m_row("BLOCKTYPE") = sender.Text

                ' Text-bearing types (LINEAR, CIRCULAR, DATAMATRIX, DMC) and the others (FIGURE,
                ' IO, ZAXIS, DATARECEPTION) form two groups. TEXT is cleared only when the type
                ' moves between groups: LINEAR to CIRCULAR keeps it, LINEAR to FIGURE clears it.
                ' Types in neither group, such as DELAY, never clear it.
                Select Case AnteriorType
                    Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)

                        Select Case m_row("BLOCKTYPE")
                            Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.DATARECEPTION(RENRENIAWritingMode.HumanReadable)

                                m_row("TEXT") = ""

                        End Select
                    Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.DATARECEPTION(RENRENIAWritingMode.HumanReadable)

                        Select Case m_row("BLOCKTYPE")
                            Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)

                                m_row("TEXT") = ""

                        End Select
                End Select

                ' Raised after the row holds the new type, so listeners see the updated value.
                RaiseEvent BlockTypeChanged()

            ' Only selecting LOGO does anything here; no other figure type writes to the row in
            ' this branch.
            Case "FIGURETYPE"

                If cmbFigureType.Text = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                    LoadLogoParameters()
                End If

            ' Matches a combo box whose Name equals the LOGO label. FONT gets the text before the
            ' first colon, so "name:description" gives "name", and text without a colon is stored
            ' whole.
            Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)

                'This code has been modified in order to manage the logo description when 
                'this was loaded empty from a filemarking.
                Dim _str() As String = Convert.ToString(sender.text).Split(CChar(":"))
                m_row("FONT") = _str(0)
            ' Default case: the column named after the control receives its displayed text.
            Case Else
                m_row(sender.Name.ToString) = sender.Text
        End Select

    End Sub

    ''' <summary>
    ''' Detects a double click by hand. Two clicks less than 2,000,000 ticks (0.2 s) apart open the
    ''' wizard. The stored time starts at Date's minimum, so the first click never triggers it, and
    ''' the sender must be a RichTextBox.
    ''' </summary>
    Protected Overridable Sub textboxClick(ByVal sender As Object, ByVal e As System.EventArgs)

        If sender.name = "Text" Then
            Static dateTime As Date
            If (Now.Ticks - dateTime.Ticks) < 2000000L Then
                CallTextWizard(CType(sender, RichTextBox).Text.ToString)
            End If
            dateTime = Now
        End If
    End Sub

    ''' <summary>
    ''' If the text is not yet interpreted, it is converted from the old syntax first. An "Error"
    ''' result keeps the old TEXT, skips the wizard and shows a message. Text that is already
    ''' interpreted goes straight to the wizard and is then marked YES.
    ''' </summary>
    Private Sub CallTextWizard(ByVal strText As String)
        Dim strNewStrBlockSyntax As String
        strNewStrBlockSyntax = ""

        If m_row("TEXTINTERPRETED") = "NO" Then
            strNewStrBlockSyntax = m_UC.ConvertOldSyntaxToNewSyntax(strText)
            If strNewStrBlockSyntax <> "Error" Then
                m_row("TEXT") = strNewStrBlockSyntax
            End If
        End If

        If strNewStrBlockSyntax <> "Error" Then
            TextWizard()
            m_row("TEXTINTERPRETED") = "YES"
        Else
            MsgBox(Globalizer.GetString("ImpossibleToInterpret"))
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Reached both from the double click and from txtText's WizardAsked event.
    ''' </summary>
    Public MustOverride Sub TextWizard()

    Protected Overridable Sub DisplayData(ByRef ctrl As Control)

    End Sub

#Region "Events Management"

    Public Overridable Sub FocusBlock()
        Me.Select()
        ctrlBlockActivation.Focus()
    End Sub

    ''' <summary>
    ''' Toggles STATE between ON and OFF, leaving any other status alone, and then reloads the
    ''' header from the row so the two agree.
    ''' </summary>
    Public Overridable Sub ChangeActivation()
        Select Case ctrlBlockActivation.Status
            Case "ON"
                m_row("STATE") = "OFF"
            Case "OFF"
                m_row("STATE") = "ON"
        End Select

        ctrlBlockActivation.Status = m_row("STATE")
    End Sub

    ''' <summary>
    ''' Only an OK result writes the edited LABEL back to the row and the header; the Using block
    ''' disposes the dialog either way.
    ''' </summary>
    Public Overridable Sub EditComments(Optional ByVal strComments As String = Nothing)
        Using form As New frmComments(m_row("LABEL"), False, 10)
            If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                m_row("LABEL") = form.Comments
                ctrlBlockActivation.Comments = m_row("LABEL")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Shows the row's BLOCKPOSITION on the header again after the owner has renumbered the blocks.
    ''' </summary>
    Public Sub RefreshBlockNumber()
        ctrlBlockActivation.Number = m_row("BLOCKPOSITION")
    End Sub

#End Region

    ''' <summary>
    ''' The base version returns the default False; derived blocks override it.
    ''' </summary>
    Public Overridable Function SetSpeeds() As Boolean

    End Function

    Public Overridable Sub AdjustmentWizard()

        Dim bResult As Boolean = m_row("BLOCKTYPE") <> BLOCKTYPE.DELAY(RENRENIAWritingMode.HumanReadable) And m_row("BLOCKTYPE") <> BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) And m_row("BLOCKTYPE") <> BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)

    End Sub

    ''' <summary>
    ''' Uses grey (160,160,160) when Small and the default back colour when Large. The colour goes
    ''' to the strip, the detail panel and its direct children, and to picture boxes one level below
    ''' those; deeper controls keep their own colour.
    ''' </summary>
    Private Sub GenBlock_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim cTmp As Drawing.Color
        Dim ctrlTmp As Control
        Dim ctrlTmp2 As Control

        If (m_State = ControlState.Small) Then
            cTmp = Color.FromArgb(160, 160, 160)
        Else
            cTmp = DefaultBackColor
        End If
        pnlSmallBlock.BackColor = cTmp

        If Not (ctrlDetails Is Nothing) Then
            ctrlDetails.BackColor = cTmp
            For Each ctrlTmp In ctrlDetails.Controls
                ctrlTmp.BackColor = cTmp
                For Each ctrlTmp2 In ctrlTmp.Controls
                    If ctrlTmp2.GetType.FullName = "System.Windows.Forms.PictureBox" Then
                        ctrlTmp2.BackColor = cTmp
                    End If
                Next ctrlTmp2
            Next ctrlTmp
        End If
    End Sub

    ''' <summary>
    ''' Only a Small block reports a click, passing the number shown on its header.
    ''' </summary>
    Private Sub GenBlock_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        If (m_State = ControlState.Small) Then
            RaiseEvent BlockSelected(BlockPosition)

            sender.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Event-handler signature that only repaints; it can be attached to any EventHandler event.
    ''' </summary>
    Public Sub BlockActivationState(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Copies X and Y from the row into their editors. Setting NumericUpDown.Value throws if the
    ''' stored number is outside that editor's limits.
    ''' </summary>
    Public Function RefreshCoordinates()

        If nupX IsNot Nothing Then nupX.Value = CType(m_row("X"), Decimal)
        If nupY IsNot Nothing Then nupY.Value = CType(m_row("Y"), Decimal)

    End Function

    ''' <summary>
    ''' Disposes with the flag False.
    ''' </summary>
    Public Sub Terminate()

        Dispose(False)

    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Enter behaves like Tab. A NumericUpDown value is brought back to its limits before focus
        ' moves on. Any other active control just passes focus on, and the key is consumed.
        If keyData = Keys.Enter Or keyData = Keys.Tab Then
            Try
                If TypeOf Me.ActiveControl Is NumericUpDown Then
                    Dim _min As Decimal = CType(CType(Me.ActiveControl, NumericUpDown).Minimum, Decimal)
                    Dim _max As Decimal = CType(CType(Me.ActiveControl, NumericUpDown).Maximum, Decimal)
                    Dim _precision As Integer = CType(Me.ActiveControl, NumericUpDown).DecimalPlaces
                    Dim _value As Decimal = CType(CType(Me.ActiveControl, NumericUpDown).Value, Decimal)
                    If _value < _min Then
                        CType(Me.ActiveControl, NumericUpDown).Value = _min
                    ElseIf _value > _max Then
                        CType(Me.ActiveControl, NumericUpDown).Value = _max
                    End If
                End If

                ' Moves forward among tab stops, including nested controls, and wraps past the
                ' last one. Any exception is ignored, and the key is still consumed.
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Catch ex As Exception

            End Try

            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    ''' <summary>
    ''' When attached to a combo box, it swallows typed characters so the value changes only through
    ''' list selection.
    ''' </summary>
    Private Sub cmbBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    Private Sub ctrlBlockActivation_StateChanged() Handles ctrlBlockActivation.StateChanged
        ' Repaints so the Paint handler recolours the block after the header's state changes.
        Me.Invalidate()
    End Sub

    Protected Sub TextToMarkWizard()

        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration._4G, CUGeneration.EvolutionNG, CUGeneration.EvolutionSL
            Case CUGeneration._5G
        End Select
    End Sub

    ''' <summary>
    ''' Lets the text box open the same wizard as a double click does, but without the old-syntax
    ''' conversion.
    ''' </summary>
    Private Sub txtText_WizardAsked() Handles txtText.WizardAsked
        TextWizard()
    End Sub

    ''' <summary>
    ''' Helper for derived classes to store a value as text under a given column name.
    ''' </summary>
    Protected Sub ValueChanged(ByVal strProperty As String, ByVal strValue As String)
        m_row(strProperty) = strValue
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' Adding WS_BORDER to the window style gives each block a thin border around it.
            Const WS_BORDER As Integer = &H800000
            Dim cp As CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or WS_BORDER
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Called when the figure type becomes LOGO; derived classes put the logo setup here.
    ''' </summary>
    Protected Overridable Sub LoadLogoParameters()

        ' This method was introduced to solve a timing problem coming from the UC when the UC is loading.
    End Sub

End Class
