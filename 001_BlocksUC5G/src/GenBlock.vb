' Base user control for one block in a list of blocks. The block's settings live in a DataRow,
' read by column name (BLOCKTYPE, STATE, PAUSE, LABEL, FUNCTIONTYPE, X, Y, HEIGHT). Edits are
' reported through PropertyValueChanged, which raises ValueChanged with the column, the new value
' as text and the row's BLOCKPOSITION; code that runs after these calls reads the row again, so it
' depends on the handler writing the value back. Clicks on any child control go through
' GenBlock_Click, which raises BlockSelected; FocusBlock and UnFocusBlock then set Selected, and
' the Paint handler uses it to choose the back color. Derived controls reuse the type-change,
' clamping, Enter/Tab navigation and composed-text helpers.
Imports NorteDor
Imports System.ComponentModel


Partial Public Class GenBlock

    Inherits UserControl

#Region " Declarations "

    '** Language resource files
    Protected Resources As New System.Resources.ResourceManager("NorteDor.T500WStrings", _
                                                                System.Reflection.Assembly.Load("NorteDor"))

    '** Variables shared by the block controls 
    Protected m_ApplicationParameters As CommonStructure.ApplicationParameters

    ''' <summary>
    ''' Almost every method indexes this row, so RowOfData must be assigned before the control is
    ''' used. Type names in it are compared with the HumanReadable form of
    ''' CommonStructure.BLOCKTYPE.
    ''' </summary>
    Protected m_row As DataRow '** Row in the table variables containing blocks information
    ''' <summary>
    ''' The two-argument constructor takes m_Machine from it, and the composed-text dialogs receive
    ''' it.
    ''' </summary>
    Protected m_UC As UCTranslation.Uc
    ''' <summary>
    ''' Its Tete string, axis ranges, Connected flag, DMCName and AxeZName decide three things:
    ''' which functions are listed, how GetValue clamps, and whether chkActive recolors the position
    ''' box.
    ''' </summary>
    Protected m_Machine As CommonStructure.Machine

    ''' <summary>
    ''' Zero-based. It is written only by the BlockPosition setter, and it is shown plus one in
    ''' txtBlockPosition and in dialog titles.
    ''' </summary>
    Protected m_iBlockPosition As Integer        '** Block position in the application 
    Public m_iTotalNumberOfBlocks As Integer   '** Total of numbers of blocks 

    ''' <summary>
    ''' Each item is a string: a kind name before the first line feed ("FreeText" for plain text)
    ''' and the text after it. NoCCUCodes and EditTextWithCCUCodes read the items this way.
    ''' </summary>
    Protected DataCollection As New Collection       '** Collection of data used to edit the text
    '** Collections of data linked to a X, Y, Z counter variable
    Protected XDataCollection As New Collection
    Protected YDataCollection As New Collection
    Protected ZDataCollection As New Collection

    '**  Sizes of the block
    Public SmallHeight As Integer                  ' Small height block
    Protected m_LargeHeight As Integer             ' Large height block
    ''' <summary>
    ''' Read by Paint to pick the back color, and by the click handlers to decide whether
    ''' BlockSelected must be raised first.
    ''' </summary>
    Private m_bSelected As Boolean = False ' False if block unselected; othetwise True

    Protected iBlockTypeArray() As Integer  '** Array containing block image list image index
    Protected bComboBoxEvent As Boolean     '**  True if function call is the result of a cell combobox selected event;
    '**  False otherwise.  allows to determine if block type was 
    '** selected directly fron the ComboBoxWithImage control of any other 
    '** source, example the block context menu or other controls.

    '** Block work variables
    Protected m_bDisposing As Boolean       '** True if block is being disposed; False otherwise
    Protected iHeight As Integer            '** Height variable
    Protected iWidth As Integer             '** Width variable
    Protected iPitch As Integer             '** Pitch variable
    ''' <summary>
    ''' While True, ChangeBlockType ignores block-type menu clicks; LoadBlockType holds it True
    ''' while it updates the menu.
    ''' </summary>
    Protected bLoading As Boolean   '** True if the block is loading with data

    '** Objects for language and keyboard management
    Protected Globalizer As New NorteDor.CGlobalize

    '** Font loading
    Protected m_dtFileCounters As DataTable         '** Datatable containing file names used by FILE and CSV Counter
    ''' <summary>
    ''' FunctionsList and Functions are parallel arrays: the same index gives the display name and
    ''' its function code. Index 7, for example, pairs "If" with "IFFUNCTION". Both hold 20 entries,
    ''' so edit them together and keep the order.
    ''' </summary>
    Protected FunctionsList() As String = {"Branch", "CsvList", "CsvTable", "Default", "Delay", "DialogYesNo", "GoToBlock", "If", "Offset", "PN Chuck", "SetOutput", "VarBranch", "VarIn", "VarInPc", "VarOut", "VarSet", "VarRENRENIA", "VarXY", "WaitInput", "WriteLine"}                 '** Functions list table in alphabetic order to be used in the cmbFunctions
    Protected Functions() As String = {"BRANCH", "CSVLIST", "CSVTABLE", "DEFAULTBLOCK", "DELAY", "DIALOGYESNO", "GOTOBLOCK", "IFFUNCTION", "OFFSET", "DMCCHUCK", "SETOUTPUT", "VARBRANCH", "VARIN", "VARINPC", "VAROUT", "VARSET", "VARTML", "VARXY", "WAITINPUT", "WRITELINE"}                     '** Function list corresponding in english language 
    ''' <summary>
    ''' The reduced pair follows the same index pairing with 17 entries. It leaves out Branch,
    ''' SetOutput and WaitInput, the same three functions the constructor omits when Tete contains
    ''' "impact".
    ''' </summary>
    Protected ReduceFunctionsList() As String = {"CsvList", "CsvTable", "Default", "Delay", "DialogYesNo", "GoToBlock", "If", "Offset", "PN Chuck", "VarBranch", "VarIn", "VarInPc", "VarOut", "VarSet", "VarRENRENIA", "VarXY", "WriteLine"}                   '** Reduce Functions list table in alphabetic order to be used in the cmbFunctions in case of reduced functions list
    Protected ReduceFunctions() As String = {"CSVLIST", "CSVTABLE", "DEFAULTBLOCK", "DELAY", "DIALOGYESNO", "GOTOBLOCK", "IFFUNCTION", "OFFSET", "DMCCHUCK", "VARBRANCH", "VARIN", "VARINPC", "VAROUT", "VARSET", "VARTML", "VARXY", "WRITELINE"}                       '** Reduce Function list corresponding in english language
    '** Labels on remote screen
    Protected clrBlockActivated As Color = Color.Green
    Protected clrBlockDeactivated As Color = Color.Red
    Protected clrBlockOptionUnactivated As Color = Color.Orange
    ''' <summary>
    ''' SetBlockNotAvalaible sets this and SetBlockAvalaible clears it. While it is True, an active
    ''' block's position box is orange rather than green.
    ''' </summary>
    Protected bUnactivatedOption As Boolean = False

    Protected ctrlDetails As Control

    '** Boolean variable for ComposedTextBlock
    Protected bTextWithCCUCodesEdition As Boolean = False
#End Region

#Region "Properties"

    ''' <summary>
    ''' The selection-changed handler is detached around the assignment. Setting a stored function
    ''' name therefore does not report FUNCTIONTYPE or raise BlockTypeChanged again. The value must
    ''' match an item text such as "Var In".
    ''' </summary>
    Public WriteOnly Property SetFunctionName() As String
        Set(ByVal value As String)

            ' RemoveHandler and AddHandler must stay paired. Without the AddHandler, later user
            ' selections would no longer be reported.
            RemoveHandler Me.cmbFunctions.SelectedIndexChanged, AddressOf cmbFunctions_SelectedIndexChanged

            Me.cmbFunctions.SelectedItem = value

            AddHandler Me.cmbFunctions.SelectedIndexChanged, AddressOf cmbFunctions_SelectedIndexChanged

        End Set
    End Property

    Public WriteOnly Property SetFunctionsListVisible() As Boolean
        Set(ByVal value As Boolean)
            Me.cmbFunctions.Visible = value
        End Set
    End Property

#End Region

#Region "Declaration of the block properties"

    ''' <summary>
    ''' The getter does not return m_iBlockPosition; it parses the displayed text instead. "3/10"
    ''' gives 3 - 1 = 2. Text without "/" makes Substring throw. The setter only stores the value,
    ''' so the text changes only when TotalNumberOfBlocks is set afterwards.
    ''' </summary>
    Public Property BlockPosition() As Integer
        Get
            Return CType(Me.txtBlockPosition.Text.Substring(0, Me.txtBlockPosition.Text.IndexOf("/")), Integer) - 1
        End Get

        Set(ByVal Value As Integer)
            m_iBlockPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter parses the part after "/". The setter rebuilds the whole text from
    ''' m_iBlockPosition, so set BlockPosition first: position 2 and total 10 display "3/10".
    ''' </summary>
    Public Property TotalNumberOfBlocks() As Integer

        Get
            Return CType(txtBlockPosition.Text.Substring(txtBlockPosition.Text.IndexOf("/") + 1), Integer)
        End Get

        Set(ByVal Value As Integer)
            Dim sTemp As String = (m_iBlockPosition + 1).ToString ' Display starts from 1 to the max.number of blocks
            txtBlockPosition.Text = sTemp & "/" & Value.ToString
        End Set

    End Property

    Public Property RowOfData() As DataRow

        Get
            Return m_row
        End Get

        Set(ByVal value As DataRow)
            m_row = value
        End Set

    End Property

    Public Property Loading() As Boolean

        Get
            Return bLoading
        End Get

        Set(ByVal value As Boolean)
            bLoading = value
        End Set

    End Property

    ''' <summary>
    ''' The setter only stores the flag; FocusBlock and UnFocusBlock call Invalidate so that Paint
    ''' shows the change.
    ''' </summary>
    Public Property Selected() As Boolean

        Get
            Return m_bSelected
        End Get

        Set(ByVal Value As Boolean)
            m_bSelected = Value
        End Set

    End Property

#End Region

#Region "Declaration of the events"

    '** Public events triggered by the block control
    Public Event BlockSelected(ByVal iNumber As Integer)
    Public Event BlockTypeChanged()
    ''' <summary>
    ''' ValueChanged carries the row's BLOCKPOSITION column. ValueChangedBlockNumber carries the
    ''' position parsed from txtBlockPosition instead, and puts it as the first argument.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)
    Public Event ValueChangedBlockNumber(ByVal iBlockNumber As Integer, ByVal strProperty As String, ByVal strValue As String)
    ''' <summary>
    ''' ProcessDialogKey raises this when Enter or Tab is pressed on the last field of the current
    ''' block type.
    ''' </summary>
    Public Event GetNextBlockControl()
    Public Event AddNewBlock()
    Public Event InsertNewBlock()
    Public Event RepeatBlock()
    Public Event Copy()
    Public Event Cut()
    Public Event Paste()
    Public Event CoordinatesSetting()
    Public Event MarkingSimulation()
    Public Event Delete()

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Only the two-argument constructor fills cmbFunctions and sets m_UC, m_Machine and
    ''' m_ApplicationParameters.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills cmbFunctions with the display texts that cmbFunctions_SelectedIndexChanged maps to
    ''' function codes. "Add" comes first and is preselected. Branch, Set Output and Wait Input are
    ''' left out when the machine's Tete contains "impact", compared case-insensitively.
    ''' </summary>
    Public Sub New(ByVal pUc As UCTranslation.Uc, ByVal pApplicationParams As CommonStructure.ApplicationParameters)
        InitializeComponent()

        m_UC = pUc
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = pApplicationParams

        cmbFunctions.Items.Add("Add")
        ' IndexOf returns -1 when "impact" is absent, so the entry is added only in that case.
        If m_UC.m_Machine.Tete.ToLower.IndexOf("impact") <= -1 Then
            cmbFunctions.Items.Add("Branch")
        End If
        cmbFunctions.Items.Add("CsvList")
        cmbFunctions.Items.Add("CsvTable")
        cmbFunctions.Items.Add("Delay")
        cmbFunctions.Items.Add("DialogYesNo")
        cmbFunctions.Items.Add("Fault")
        cmbFunctions.Items.Add("FTP Get File")
        cmbFunctions.Items.Add("GoTo Block")
        cmbFunctions.Items.Add("If")
        cmbFunctions.Items.Add("Offset")
        cmbFunctions.Items.Add("PN Chuck")
        If m_UC.m_Machine.Tete.ToLower.IndexOf("impact") <= -1 Then
            cmbFunctions.Items.Add("Set Output")
        End If
        cmbFunctions.Items.Add("Var Branch")
        cmbFunctions.Items.Add("Var Counter")
        cmbFunctions.Items.Add("Var In")
        cmbFunctions.Items.Add("Var In PC")
        cmbFunctions.Items.Add("Var Out")
        cmbFunctions.Items.Add("Var Set")
        cmbFunctions.Items.Add("Var RENRENIA")
        cmbFunctions.Items.Add("Var XY")
        If m_UC.m_Machine.Tete.ToLower.IndexOf("impact") <= -1 Then
            cmbFunctions.Items.Add("Wait Input")
        End If
        cmbFunctions.Items.Add("Write Line")
        cmbFunctions.SelectedIndex = 0

        Globalizer.GlobalizeContextMenuStrip(cmBlock)
        Globalizer.GlobalizeContextMenuStrip(cmBlockType)
    End Sub

#End Region

#Region "Block methods"

    ''' <summary>
    ''' Makes every type menu item visible, then hides the one matching the row's current type and
    ''' copies its image onto cmbBlockType, so the menu offers only other types. A type with no case
    ''' here, such as IO, leaves all items visible and the image unchanged. Loading stays True
    ''' throughout so that ChangeBlockType ignores anything triggered meanwhile.
    ''' </summary>
    Protected Sub LoadBlockType()
        Loading = True

        mnuLinear.Visible = True
        mnuCircular.Visible = True
        mnuShape.Visible = True
        mnuFunction.Visible = True
        mnu2DCode.Visible = True
        mnuDMC.Visible = True
        mnuZAxis.Visible = True

        Select Case RowOfData("BLOCKTYPE")
            Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbBlockType.Image = mnuLinear.Image
                mnuLinear.Visible = False
            Case CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbBlockType.Image = mnuCircular.Image
                mnuCircular.Visible = False
            Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbBlockType.Image = mnuShape.Image
                mnuShape.Visible = False
            Case CommonStructure.BLOCKTYPE.FX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbBlockType.Image = mnuFunction.Image
                mnuFunction.Visible = False
            Case CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbBlockType.Image = mnu2DCode.Image
                mnu2DCode.Visible = False
            Case CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbBlockType.Image = mnuDMC.Image
                mnuDMC.Visible = False
            Case CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable)
                cmbBlockType.Image = mnuZAxis.Image
                mnuZAxis.Visible = False
        End Select

        Loading = False
    End Sub

    ''' <summary>
    ''' Setting Checked also runs chkActive_CheckedChanged, which reports STATE and recolors the
    ''' position box; the next line then reports the same STATE value again.
    ''' </summary>
    Public Sub ChangeActivation()
        chkActive.Checked = Not chkActive.Checked
        PropertyValueChanged("STATE", CStr(IIf(chkActive.Checked, "ON", "OFF")))
    End Sub

    ''' <summary>
    ''' Flips PAUSE between PAUSE and CONTINUE; any stored value other than PAUSE becomes PAUSE. The
    ''' icon's visibility is read from the row after the event, so it matches only once the handler
    ''' has updated the row.
    ''' </summary>
    Public Sub ChangePause()
        If m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
            PropertyValueChanged("PAUSE", CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.HumanReadable))
        Else
            PropertyValueChanged("PAUSE", CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))
        End If
        pbPause.Visible = (m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))
    End Sub

    ''' <summary>
    ''' Marks the block selected, selects the control and puts focus on the type combo; Invalidate
    ''' makes Paint apply the selected color. Height is not changed here, while UnFocusBlock shrinks
    ''' it back to SmallHeight.
    ''' </summary>
    Public Sub FocusBlock()
        Selected = True
        MyBase.Select()
        cmbBlockType.Focus()
        Me.Invalidate()
    End Sub

    Public Sub UnFocusBlock()
        Me.Height = SmallHeight
        Selected = False
        Me.Invalidate()
    End Sub

    Public Overridable Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
    End Sub

    ''' <summary>
    ''' Adds the standard Win32 WS_BORDER style bit, so the control's window is created with a thin
    ''' border.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or &H800000
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Uses the row's BLOCKPOSITION column, so m_row must be set before any change is reported.
    ''' </summary>
    Protected Sub PropertyValueChanged(ByVal strProperty As String, ByVal strValue As String)
        RaiseEvent ValueChanged(strProperty, strValue, CInt(m_row("BLOCKPOSITION")))
    End Sub

    ''' <summary>
    ''' Unlike PropertyValueChanged, the position comes from the text in txtBlockPosition, through
    ''' BlockPosition.
    ''' </summary>
    Protected Sub PropertyValueChangedBlockNumber(ByVal strProperty As String, ByVal strValue As String)
        RaiseEvent ValueChangedBlockNumber(BlockPosition, strProperty, strValue)
    End Sub

    ''' <summary>
    ''' Child-control handlers also call this with their own sender. Nothing is raised while the
    ''' control is disposing, and the position sent is zero-based.
    ''' </summary>
    Protected Sub GenBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        If Not Me.Disposing Then
            RaiseEvent BlockSelected(BlockPosition)
        End If
    End Sub

    ''' <summary>
    ''' Both colors come from the application parameters; a change to Selected shows only after the
    ''' control is invalidated.
    ''' </summary>
    Private Sub GenBlock_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.BackColor = If(m_bSelected, m_ApplicationParameters.clrBlockColor, m_ApplicationParameters.clrUnselectedBlockColor)
    End Sub

    Protected Sub ctrlBlockActivation_StateChanged()
    End Sub

    ''' <summary>
    ''' Enter and Tab first clamp an active NumericUpDown into its range. Focus then moves to the
    ''' next control in tab order, or, on the block type's last field, GetNextBlockControl is raised
    ''' so the next block can take focus. F1 and Down skip the base dialog-key handling, and every
    ''' other key goes to the base class.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Return Or keyData = Keys.Tab Then
            Try
                If Me.ActiveControl Is Nothing Then
                    Return False
                End If

                Dim decMin, decMax, decValue As Decimal
                ' The type name is compared exactly, ignoring case, so only a plain NumericUpDown
                ' is clamped; a class derived from it is not.
                If Me.ActiveControl.GetType.FullName.ToLower = "System.Windows.forms.NumericUpDown".ToLower Then
                    decMin = CType(Me.ActiveControl, NumericUpDown).Minimum
                    decMax = CType(Me.ActiveControl, NumericUpDown).Maximum
                    decValue = CType(Me.ActiveControl, NumericUpDown).Value
                    If decValue < decMin Then
                        CType(Me.ActiveControl, NumericUpDown).Value = decMin
                    ElseIf decValue > decMax Then
                        CType(Me.ActiveControl, NumericUpDown).Value = decMax
                    End If
                End If

                ' The last field differs by type: nupHeight for LINEAR and DMC, nupDiameter for
                ' CIRCULAR, cmbDatamatrixDimensions for CODE2D. For FIGURE it depends on
                ' FIGURETYPE; figure types other than LOGO, CIRCLE and LINE leave focus unchanged.
                Select Case m_row("BLOCKTYPE")
                    Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        If Me.ActiveControl.Name = "nupHeight" Then
                            RaiseEvent GetNextBlockControl()
                        Else
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End If
                    Case CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        If Me.ActiveControl.Name = "nupDiameter" Then
                            RaiseEvent GetNextBlockControl()
                        Else
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End If
                    Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        Select Case m_row("FIGURETYPE")
                            Case "LOGO"
                                If Me.ActiveControl.Name = "nupHeight" Then
                                    RaiseEvent GetNextBlockControl()
                                Else
                                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                                End If
                            Case "CIRCLE"
                                If Me.ActiveControl.Name = "nupYRadius" Then
                                    RaiseEvent GetNextBlockControl()
                                Else
                                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                                End If
                            Case "LINE"
                                If Me.ActiveControl.Name = "cmbFigureType" Then
                                    RaiseEvent GetNextBlockControl()
                                Else
                                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                                End If
                        End Select
                    ' Function blocks never raise GetNextBlockControl; every listed type just
                    ' moves to the next control. A FUNCTIONTYPE not listed here, such as ADD or
                    ' FTPGETFILE, matches no case, so focus stays where it is.
                    Case CommonStructure.BLOCKTYPE.FX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        Select Case m_row("FUNCTIONTYPE")
                            Case "BRANCH"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "CSVLIST"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "CSVTABLE"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "DEFAULTBLOCK"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "DELAY"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "DIALOGYESNO"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "DMCCHUCK"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "GOTOBLOCK"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "IFFUNCTION"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "OFFSET"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "SETOUTPUT"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "VARBRANCH"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "VARCOUNTER"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "VARIN"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "VARINPC"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "VAROUT"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "VARSET"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "VARTML"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "VARXY"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "WAITINPUT"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case "WRITELINE"
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End Select
                    Case CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        If Me.ActiveControl.Name = "cmbDatamatrixDimensions" Then
                            RaiseEvent GetNextBlockControl()
                        Else
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End If
                    Case CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        If Me.ActiveControl.Name = "nupHeight" Then
                            RaiseEvent GetNextBlockControl()
                        Else
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End If
                    Case Else
                        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End Select
            Catch ex As Exception
            End Try
            ' Enter and Tab are reported as handled even when the navigation above threw, so the
            ' base class never receives them.
            Return True
        ElseIf keyData <> Keys.F1 AndAlso keyData <> Keys.Down Then
            Return MyBase.ProcessDialogKey(keyData)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Has no Handles clause, so it runs only for controls whose Enter event is attached with
    ''' AddHandler. It selects the whole text, so typing replaces the value; sender is late-bound.
    ''' </summary>
    Protected Sub nupEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Select(0, sender.Text.Length)
    End Sub

    Protected Sub cmbEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Select(0, sender.Text.Length)
    End Sub

    ''' <summary>
    ''' Sizes the control to fit its widest limit. It measures whichever of Minimum and Maximum has
    ''' the longer text (Minimum on a tie) and adds a fixed 25 pixels plus NearMargin. When that
    ''' text has no "." but decimals are shown, "." and the DecimalPlaces count are appended:
    ''' Maximum 9999 with DecimalPlaces 3 measures "9999.3".
    ''' </summary>
    Private Sub nupWidthAdjust(ByRef nupControl As NumericUpDown, Optional ByVal NearMargin As Integer = 0)
        Dim g As Graphics = nupControl.CreateGraphics()
        Dim strText As String
        If Convert.ToString(nupControl.Minimum).Length >= Convert.ToString(nupControl.Maximum).Length Then
            strText = Convert.ToString(nupControl.Minimum)
        Else
            strText = Convert.ToString(nupControl.Maximum)
        End If
        If strText.IndexOf(".") = -1 AndAlso nupControl.DecimalPlaces <> 0 Then
            strText = strText & "." & nupControl.DecimalPlaces
        End If
        nupControl.Width = CInt(g.MeasureString(strText, nupControl.Font).Width + 25.0F + NearMargin)
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Reports the new type after making sure the block is selected, then clears TEXT when the type
    ''' crosses between two groups. The groups are LINEAR, CIRCULAR, DATAMATRIX, DMC and FIGURE, IO,
    ''' ZAXIS, DATARECEPTION. LINEAR to CIRCULAR keeps TEXT, while LINEAR to FIGURE clears it. FX
    ''' and CODE2D belong to neither group, so changing to or from them never clears TEXT.
    ''' </summary>
    Private Sub MidalinBlockType_TypeSelected(ByVal strType As String)
        If Not m_bSelected Then
            RaiseEvent BlockSelected(BlockPosition)
        End If

        ' The old type is captured before the change is reported; the inner Select reads the row
        ' again and expects the new type there.
        Dim strOldBlockType As String = CStr(m_row("BLOCKTYPE"))
        PropertyValueChanged("BLOCKTYPE", strType)

        Select Case strOldBlockType
            Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                 CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                 CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                 CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                Select Case m_row("BLOCKTYPE")
                    Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                         CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                         CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                         CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        PropertyValueChanged("TEXT", "")
                End Select
            Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                 CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                 CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                 CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.HumanReadable)
                Select Case m_row("BLOCKTYPE")
                    Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                         CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                         CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                         CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        PropertyValueChanged("TEXT", "")
                End Select
        End Select

        RaiseEvent BlockTypeChanged()
    End Sub

    ''' <summary>
    ''' Block-type menu clicks end here. The method does nothing while Loading is True, so
    ''' LoadBlockType cannot trigger a type change.
    ''' </summary>
    Private Sub ChangeBlockType(ByVal pBlockType As String)
        If Not Loading Then
            If Not m_bSelected Then
                RaiseEvent BlockSelected(BlockPosition)
            End If

            Dim strOldBlockType As String = CStr(m_row("BLOCKTYPE"))
            ' BlockSelected is raised before this, so the listener can select the block before the
            ' type change reaches it.
            PropertyValueChanged("BLOCKTYPE", pBlockType)

            ' Same clearing rule as MidalinBlockType_TypeSelected. Keep both lists the same when
            ' adding a block type.
            Select Case strOldBlockType
                Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                     CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                     CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                     CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Select Case m_row("BLOCKTYPE")
                        Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                             CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                             CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                             CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            PropertyValueChanged("TEXT", "")
                    End Select
                Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                     CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                     CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                     CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Select Case m_row("BLOCKTYPE")
                        Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                             CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                             CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                             CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            PropertyValueChanged("TEXT", "")
                    End Select
            End Select

            RaiseEvent BlockTypeChanged()
        End If
    End Sub

    ''' <summary>
    ''' The control's Tag holds the column name: a NumericUpDown tagged "X" whose value becomes 12.5
    ''' reports ("X", "12.5"). Sender is late-bound and the handler has no Handles clause.
    ''' </summary>
    Protected Sub nupValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        PropertyValueChanged(CStr(sender.tag), sender.Value.ToString())
    End Sub

    Public Overridable Sub LoadData()
    End Sub

    ''' <summary>
    ''' FunctionTypeChange also calls this, so a function change is announced the same way as a
    ''' figure change.
    ''' </summary>
    Protected Sub FigureTypeChanged()
        RaiseEvent BlockTypeChanged()
    End Sub

    Private Sub ctrlBlockActivation_UpdateView()
        If Not m_bSelected Then
            RaiseEvent BlockSelected(BlockPosition)
        End If
    End Sub

    Private Sub ctrlBlockActivation_ChangeStatus()
    End Sub

    Private Sub ctrlBlockActivation_ChangeComments()
    End Sub

    ''' <summary>
    ''' Reads the row value for the control's Tag and range-checks it against the machine limits. X
    ''' and Y use the circular ranges when the block is CIRCULAR, and HEIGHT uses a single range. A
    ''' value out of range turns the control red and gets a tooltip with the stored value. The
    ''' clamped value is written straight into the row, with no ValueChanged event, and into the
    ''' control.
    ''' </summary>
    Protected Sub GetValue(ByRef nupControl As NumericUpDown)
        Dim ttValue As New ToolTip(components)
        ttValue.AutoPopDelay = 5000
        ttValue.InitialDelay = 100
        ttValue.ReshowDelay = 100

        Dim decMin As Decimal
        Dim decMax As Decimal
        Dim decValue As Decimal

        ' With a Tag other than X, Y or HEIGHT, minimum, maximum and value all stay 0, so 0 is
        ' written to that column and to the control.
        Select Case nupControl.Tag
            Case "X"
                decMin = CDec(IIf(m_row("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable), m_Machine.XCircularCharacteristics.decMinimum, m_Machine.XCharacteristics.decMinimum))
                decMax = CDec(IIf(m_row("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable), m_Machine.XCircularCharacteristics.decMaximum, m_Machine.XCharacteristics.decMaximum))
                decValue = CDec(m_row("X"))
            Case "Y"
                decMin = CDec(IIf(m_row("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable), m_Machine.YCircularCharacteristics.decMinimum, m_Machine.YCharacteristics.decMinimum))
                decMax = CDec(IIf(m_row("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable), m_Machine.YCircularCharacteristics.decMaximum, m_Machine.YCharacteristics.decMaximum))
                decValue = CDec(m_row("Y"))
            Case "HEIGHT"
                decMin = m_Machine.HeightCharacteristics.decMinimum
                decMax = m_Machine.HeightCharacteristics.decMaximum
                decValue = CDec(m_row("HEIGHT"))
        End Select

        ' Example: X limits 0 to 100 and a stored X of 120 produce a red control with tooltip
        ' "120", and X becomes 100. Nothing here resets the red color once the value is back in
        ' range.
        If decValue < decMin OrElse decValue > decMax Then
            ttValue.SetToolTip(nupControl, CStr(decValue))
            nupControl.BackColor = Color.Red
        End If

        If decValue < decMin Then
            decValue = decMin
        ElseIf decValue > decMax Then
            decValue = decMax
        End If

        m_row(nupControl.Tag) = decValue
        ' The control's own Minimum and Maximum must cover the machine range, or assigning Value
        ' throws.
        nupControl.Value = decValue
    End Sub

    ''' <summary>
    ''' Reports FUNCTIONTYPE first, then raises BlockTypeChanged, so listeners see the new type when
    ''' they rebuild.
    ''' </summary>
    Protected Sub FunctionTypeChange(ByVal strFunctionType As String)
        PropertyValueChanged("FUNCTIONTYPE", strFunctionType)
        FigureTypeChanged()
    End Sub

    ''' <summary>
    ''' A shared handler with no Handles clause; it selects the block only if it is not already
    ''' selected.
    ''' </summary>
    Protected Sub FocusOn(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

#End Region

#Region "Block type menu"

    ''' <summary>
    ''' Each type menu item passes the HumanReadable type name to ChangeBlockType, the form that the
    ''' row and LoadBlockType compare against.
    ''' </summary>
    Private Sub mnuLinear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinear.Click
        ChangeBlockType(CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuCircular_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCircular.Click
        ChangeBlockType(CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuShape_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShape.Click
        ChangeBlockType(CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuFunction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFunction.Click
        ChangeBlockType(CommonStructure.BLOCKTYPE.FX(CommonStructure.RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnu2DCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu2DCode.Click
        ChangeBlockType(CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuDMC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDMC.Click
        ChangeBlockType(CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuZAxis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZAxis.Click
        ChangeBlockType(CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable))
    End Sub

#End Region

#Region "Controls events"

    ''' <summary>
    ''' Selects the block, then reports STATE as ON or OFF. It recolors the position box: green when
    ''' checked, orange when checked but bUnactivatedOption is set, red when unchecked. The color is
    ''' left alone on a connected machine for a DMC block when DMCName is empty, or a ZAXIS block
    ''' when AxeZName is empty.
    ''' </summary>
    Public Sub chkActive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActive.CheckedChanged
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If

        If m_row IsNot Nothing Then
            PropertyValueChanged("STATE", CStr(IIf(chkActive.Checked, "ON", "OFF")))
        End If

        If Not (m_row("BLOCKTYPE") = CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable) AndAlso m_Machine.Connected AndAlso m_Machine.DMCName = "") _
           AndAlso Not (m_row("BLOCKTYPE") = CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable) AndAlso m_Machine.Connected AndAlso m_Machine.AxeZName = "") Then
            txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, IIf(Not bUnactivatedOption, clrBlockActivated, clrBlockOptionUnactivated), clrBlockDeactivated), Color)
        End If
    End Sub

    ''' <summary>
    ''' This and the other small click handlers raise selection through GenBlock_Click only when the
    ''' block is not selected yet, so a click on an already selected block raises nothing.
    ''' </summary>
    Private Sub txtLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabel.Click
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' LABEL is reported on every keystroke. Nothing is reported while m_row is Nothing, as when
    ''' text is set before RowOfData is assigned.
    ''' </summary>
    Public Sub txtLabel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabel.TextChanged
        If m_row IsNot Nothing Then
            PropertyValueChanged("LABEL", txtLabel.Text)
        End If
    End Sub

    ''' <summary>
    ''' Takes effect only when the machine is neither bUC8 nor bUC500Legacy; otherwise both the
    ''' color and the flag keep their current values. The orange applies at once, whatever the
    ''' checkbox state.
    ''' </summary>
    Protected Sub SetBlockNotAvalaible()
        If Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.bUC500Legacy Then
            txtBlockPosition.BackColor = clrBlockOptionUnactivated
            bUnactivatedOption = True
        End If
    End Sub

    ''' <summary>
    ''' Sets green or red from the checkbox at once. Unlike chkActive_CheckedChanged, it makes no
    ''' DMC or ZAXIS exception.
    ''' </summary>
    Protected Sub SetBlockAvalaible()
        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), Color)
        bUnactivatedOption = False
    End Sub

    Private Sub cmbFunctions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFunctions.Click
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Maps the display texts added in the constructor to stored codes; "Fault" maps to
    ''' DEFAULTBLOCK and "Var RENRENIA" to VARTML. A text not listed leaves Nothing, which is still
    ''' reported. Loading does not suppress this handler; only SetFunctionName's detach does.
    ''' </summary>
    Private Sub cmbFunctions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFunctions.SelectedIndexChanged
        Dim strFunctionType As String = Nothing

        Select Case cmbFunctions.Text
            Case "Add"
                strFunctionType = "ADD"
            Case "Branch"
                strFunctionType = "BRANCH"
            Case "CsvList"
                strFunctionType = "CSVLIST"
            Case "CsvTable"
                strFunctionType = "CSVTABLE"
            Case "Fault"
                strFunctionType = "DEFAULTBLOCK"
            Case "Delay"
                strFunctionType = "DELAY"
            Case "DialogYesNo"
                strFunctionType = "DIALOGYESNO"
            Case "FTP Get File"
                strFunctionType = "FTPGETFILE"
            Case "GoTo Block"
                strFunctionType = "GOTOBLOCK"
            Case "If"
                strFunctionType = "IFFUNCTION"
            Case "Offset"
                strFunctionType = "OFFSET"
            Case "PN Chuck"
                strFunctionType = "PNCHUCK"
            Case "Set Output"
                strFunctionType = "SETOUTPUT"
            Case "Var Branch"
                strFunctionType = "VARBRANCH"
            Case "Var Counter"
                strFunctionType = "VARCOUNTER"
            Case "Var In"
                strFunctionType = "VARIN"
            Case "Var In PC"
                strFunctionType = "VARINPC"
            Case "Var Out"
                strFunctionType = "VAROUT"
            Case "Var Set"
                strFunctionType = "VARSET"
            Case "Var RENRENIA"
                strFunctionType = "VARTML"
            Case "Var XY"
                strFunctionType = "VARXY"
            Case "Wait Input"
                strFunctionType = "WAITINPUT"
            Case "Write Line"
                strFunctionType = "WRITELINE"
        End Select

        PropertyValueChanged("FUNCTIONTYPE", strFunctionType)
        RaiseEvent BlockTypeChanged()
    End Sub

    Private Sub txtBlockPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBlockPosition.Click
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub pbPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPause.Click
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub pbBlockType_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Opening the block-type context menu selects the block first, so the type change applies to
    ''' the block under the menu.
    ''' </summary>
    Private Sub cmBlockType_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmBlockType.Opening
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub mnuPause_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPause.Click
        ChangePause()
    End Sub

    ''' <summary>
    ''' These menu items only raise events; the listener carries out adding, inserting and repeating
    ''' blocks.
    ''' </summary>
    Private Sub mnuAddBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddBlock.Click
        RaiseEvent AddNewBlock()
    End Sub

    Private Sub mnuInsertBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsertBlock.Click
        RaiseEvent InsertNewBlock()
    End Sub

    Private Sub mnuRepeatBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepeatBlock.Click
        RaiseEvent RepeatBlock()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
    End Sub

#End Region

#Region "Composed text edition"

    ''' <summary>
    ''' Opens the composed-text dialog with the title "Block #n - label". On OK the dialog's
    ''' collection replaces DataCol, which is ByRef, so the caller's variable changes, and it feeds
    ''' the preview too. A plain textbox is shown when every entry is FreeText, otherwise the
    ''' preview at the textbox's width. On cancel nothing changes, and the dialog is disposed either
    ''' way.
    ''' </summary>
    Protected Sub EditTextWithCCUCodes(ByRef txtText As TextBox, ByRef PreviewCCUCodes As ucComposedText, ByRef DataCol As Collection, ByVal PropertyToChange As String)
        bTextWithCCUCodesEdition = True

        Dim strTitle As String
        Dim frmComposedText As frmComposedTextBlock

        strTitle = Globalizer.GetString("Block") & " #" & (m_iBlockPosition + 1).ToString & " - " & m_row("LABEL")
        frmComposedText = New frmComposedTextBlock(strTitle, m_UC, DataCol, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        If frmComposedText.ShowDialog() = DialogResult.OK Then
            Dim strValue As String = ""
            DataCol = frmComposedText.GetDataCollection
            PreviewCCUCodes.SetCompo = frmComposedText.GetDataCollection
            ' Every entry must contain a line feed, because the text is taken from the part after
            ' it: "FreeText" + LF + "AB" and "FreeText" + LF + "C" display "ABC".
            txtText.Visible = NoCCUCodes(DataCol)
            If txtText.Visible Then
                txtText.Text = ""
                For i As Integer = 1 To DataCol.Count
                    txtText.Text &= DataCol(i).ToString.Split(ControlChars.Lf)(1)
                Next
            End If
            PreviewCCUCodes.Visible = Not txtText.Visible
            PreviewCCUCodes.Width = txtText.Width
            ' The stored value is every entry followed by a form feed, so with the two entries
            ' above it is "FreeText", LF, "AB", FF, "FreeText", LF, "C", FF.
            For i As Integer = 1 To DataCol.Count
                strValue &= DataCol(i) & ControlChars.FormFeed
            Next
            PropertyValueChanged(PropertyToChange, strValue)
        End If
        frmComposedText.Dispose()

        bTextWithCCUCodesEdition = False
    End Sub

    ''' <summary>
    ''' Works like EditTextWithCCUCodes for a numeric field. The title also names the property, and
    ''' HideElementsButton is called before showing. The NumericUpDown is only shown or hidden; its
    ''' value is not updated, and bTextWithCCUCodesEdition is not set.
    ''' </summary>
    Protected Sub EditXYZAngleWithCCUVariable(ByRef nud As NumericUpDown, ByRef PreviewCCUCodes As ucComposedText, ByRef DataCol As Collection, ByVal PropertyToChange As String)
        Dim strTitle As String
        Dim frmComposedText As frmComposedTextBlock

        strTitle = Globalizer.GetString("Block") & " #" & (m_iBlockPosition + 1).ToString & " - " & m_row("LABEL") & " - " & PropertyToChange
        frmComposedText = New frmComposedTextBlock(strTitle, m_UC, DataCol, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)
        frmComposedText.HideElementsButton()

        If frmComposedText.ShowDialog() = DialogResult.OK Then
            Dim strValue As String = ""
            DataCol = frmComposedText.GetDataCollection
            PreviewCCUCodes.SetCompo = frmComposedText.GetDataCollection
            nud.Visible = NoCCUCodes(DataCol)
            PreviewCCUCodes.Visible = Not nud.Visible
            For i As Integer = 1 To DataCol.Count
                strValue &= DataCol(i) & ControlChars.FormFeed
            Next
            PropertyValueChanged(PropertyToChange, strValue)
        End If
        frmComposedText.Dispose()
    End Sub

    ''' <summary>
    ''' True when the part before the first line feed is "FreeText" in every entry; an empty
    ''' collection also returns True. One entry of any other kind makes it False.
    ''' </summary>
    Protected Function NoCCUCodes(ByVal DataCol As Collection) As Boolean
        For i As Integer = 1 To DataCol.Count
            If DataCol(i).ToString.Split(ControlChars.Lf)(0) <> "FreeText" Then
                Return False
            End If
        Next
        Return True
    End Function

#End Region

End Class
