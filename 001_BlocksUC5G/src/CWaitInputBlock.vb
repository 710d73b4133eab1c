' Edits a Wait Input block. Eight three-state buttons each mark one input as ignored (X), expected
' low (0) or expected high (1), and an optional timeout gives a number of seconds and a block to
' jump to. LoadData runs from the Load event, builds the buttons, and decodes the row's IOWAIT
' text "mask,levels,timeout,goto" through AnalyzeData. Every later edit (a click, a numpad key,
' the timeout checkbox, the timeout value or the goto choice) ends in EvaluateInputs.
' EvaluateInputs rebuilds that text from the button captions and hands it to PropertyValueChanged,
' so the captions are the only state between decoding and encoding.
Option Strict Off
Option Explicit On

Imports CommonStructure
Imports UCTranslation

Public Class CWaitInputBlock

    ''' <summary>
    ''' Set to 8 in LoadData, but AnalyzeData's callers and the decoding loops still read exactly
    ''' eight positions on their own.
    ''' </summary>
    Private iNumberOfInputs As Integer
    Private btnInput() As Button

    Private ptLocation As New Point
    Private szRect As New SizeF
    ''' <summary>
    ''' Tag index of the input button that most recently received focus, written by InputGotFocus.
    ''' </summary>
    Private iBtnFocus As Integer

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        'Cet appel est requis par le concepteur
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based: LoadData shows it plus one and builds the goto list from
        ' it.
        m_iBlockPosition = CType(m_row("BLOCKPOSITION"), Integer)
        m_bDisposing = False
        szRect.Width = 25
        szRect.Height = 25
        Me.Font = New System.Drawing.Font("Arial", 8)
        m_dtFileCounters = dtFileCounters

        ' HMI Times handling
        nudTimeOut.DataBindings.Add("Visible", Me.chkTimeOut, "Checked")
        lblSecond.DataBindings.Add("Visible", Me.chkTimeOut, "Checked")
        pctGoTo.DataBindings.Add("Visible", Me.chkTimeOut, "Checked")
        cmbGoTo.DataBindings.Add("Visible", Me.chkTimeOut, "Checked")
    End Sub

    Public Overrides Sub LoadData()
        ' Handlers are detached while the row's values are copied into the controls, so loading
        ' does not fire them as if the user had edited the block.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(Me.chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' For example, BLOCKPOSITION 2 with 10 blocks shows "3/10".
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) + "/" + m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")

        pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        SetFunctionsListVisible = True
        SetFunctionName = "Wait Input"                  ' Do not forget to add blocks also in oDico files (for all supported languages)

        Dim i As Integer
        Dim tabType() As String
        Dim strData As String

        ' The buttons are created on each LoadData call and added to Me.Controls.
        iNumberOfInputs = 8
        ReDim btnInput(iNumberOfInputs - 1)

        For i = iNumberOfInputs - 1 To 0 Step -1
            ' The loop runs from 7 down to 0 with offset 40 * (7 - i), so input 7 sits just right
            ' of cmbFunctions and input 0 is rightmost, 280 pixels further on, where the timeout
            ' group is placed after it.
            ptLocation.X = cmbFunctions.Left + cmbFunctions.Width + 20 + 40 * (iNumberOfInputs - 1 - i)
            ptLocation.Y = 4
            btnInput(i) = New Button
            btnInput(i).Location = ptLocation
            btnInput(i).Height = 40
            btnInput(i).Width = 40
            btnInput(i).TextAlign = ContentAlignment.MiddleCenter
            btnInput(i).TabIndex = 5 + i
            btnInput(i).Font = New Font("Arial", 14, FontStyle.Bold)
            btnInput(i).Enabled = True

            ' The Tag holds the input index, which InputClick and InputGotFocus read back, and
            ' which matches the bit i used by EvaluateInputs.
            btnInput(i).Tag = i
            btnInput(i).BackColor = SystemColors.Control

            ' Help Management
            Me.ttInputs.SetToolTip((btnInput(i)), "I" & i)

            AddHandler btnInput(i).Click, AddressOf InputClick
            AddHandler btnInput(i).KeyDown, AddressOf InputKeyDown
            AddHandler btnInput(i).GotFocus, AddressOf InputGotFocus

            Me.Controls.Add(btnInput(i))
        Next

        gbTimeOut.Left = btnInput(0).Location.X + btnInput(0).Width + 30

        ' Interpretation des valeurs recuent
        tabType = Convert.ToString(m_row("IOWAIT")).Split(","c)
        Dim j As Integer
        ' First pass: an input whose mask bit is clear shows X and any other shows 0; the levels
        ' pass below then raises some of those to 1.
        strData = AnalyzeData(Convert.ToSingle(tabType(0)))
        For j = 0 To 7
            If strData.Substring(j, 1) = "0" Then
                btnInput(j).Text = "X"
            Else
                btnInput(j).Text = "0"
            End If
        Next

        ' Possible Goto Blocks (after the next block)
        RemoveHandler cmbGoTo.SelectedIndexChanged, AddressOf cmbGoTo_SelectedIndexChanged
        cmbGoTo.Items.Clear()
        cmbGoTo.Items.Add("0")
        ' Goto choices are "0" followed by block numbers from this block's displayed number plus
        ' one up to the total. For example, position 2 of 10 offers "0", "4" to "10", and the
        ' second item is preselected when it exists.
        For j = m_iBlockPosition + 2 To Me.m_iTotalNumberOfBlocks
            cmbGoTo.Items.Add(j.ToString)
        Next
        If cmbGoTo.Items.Count > 1 Then
            cmbGoTo.SelectedIndex = 1
        End If
        AddHandler cmbGoTo.SelectedIndexChanged, AddressOf cmbGoTo_SelectedIndexChanged


        ' A set level bit shows 1 even when its mask bit was clear, so a row with levels outside
        ' the mask loads as high-expected inputs.
        strData = AnalyzeData(Convert.ToSingle(tabType(1)))
        For j = 0 To 7
            If strData.Substring(j, 1) = "1" Then
                btnInput(j).Text = "1"
            End If
        Next

        'HMI Timing
        RemoveHandler chkTimeOut.CheckedChanged, AddressOf chkTimeOut_CheckedChanged
        ' Rows with only mask and levels leave the timeout controls as they were.
        If tabType.GetUpperBound(0) > 1 Then
            If tabType(2) <> "0" Then
                chkTimeOut.Checked = True
                nudTimeOut.Value = CDbl(tabType(2))
                cmbGoTo.Text = tabType(3)
            Else
                chkTimeOut.Checked = False
                nudTimeOut.Value = 0
                cmbGoTo.Text = "0"
            End If
        End If
        AddHandler chkTimeOut.CheckedChanged, AddressOf chkTimeOut_CheckedChanged

        SmallHeight = Me.Height

        ' Help Tips management
        For Each ctrl As Control In Me.Controls
            If ctrl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(ctrl, Globalizer.GetString(ctrl.AccessibleName))
            End If
            ' Tooltips reach one level down, into GroupBox children only, and the type is matched
            ' by its full name.
            If ctrl.GetType.FullName = "System.Windows.Forms.GroupBox" Then
                For Each child As Control In ctrl.Controls
                    If child.AccessibleName IsNot Nothing Then
                        HelpTips.SetToolTip(child, Globalizer.GetString(child.AccessibleName))
                    End If
                Next
            End If
        Next

        ' On a connected machine that is neither bUC8 nor has the IO option, the block is flagged
        ' through SetBlockNotAvalaible.
        If m_UC.m_Machine.Connected AndAlso Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.IO Then
            SetBlockNotAvalaible()
        End If
    End Sub

    ''' <summary>
    ''' Converts a value into a bit string, least significant bit first. For example, 5 tests bits
    ''' 0, 1 and 2 in turn, stops once 2^3 = 8 exceeds 5, gives "101" and is padded to "10100000". A
    ''' value of 0 gives "0", then "00000000". Values of 256 or more give longer strings, of which
    ''' callers read only the first eight characters.
    ''' </summary>
    Private Function AnalyzeData(ByVal sngValue As Single) As String
        Dim i As Integer
        Dim strBits As String = ""
        Do While (True)
            ' With Option Strict Off, the Long result of the And is treated as True when it is
            ' non-zero. CLng rounds the Single first.
            If (CLng(sngValue) And CLng(Math.Pow(2, i))) Then
                strBits = strBits + "1"
            Else
                strBits = strBits + "0"
            End If
            i = i + 1
            If Math.Pow(2, i) > sngValue Then
                Exit Do
            End If
        Loop
        ' Left-aligns in a width of 8 and turns the padding spaces into zeros, which are the
        ' higher bits.
        Return String.Format("{0,-8}", strBits).Replace(" ", "0")
    End Function

    Private Sub InputClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A click cycles the caption X → 0 → 1 → X and then re-encodes the block.
        Select Case DirectCast(sender, Button).Text
            Case "X"
                btnInput(CType(DirectCast(sender, Button).Tag, Integer)).Text = "0"
                DirectCast(sender, Button).Text = "0"
            Case "0"
                btnInput(CType(DirectCast(sender, Button).Tag, Integer)).Text = "1"
                DirectCast(sender, Button).Text = "1"
            Case "1"
                btnInput(CType(DirectCast(sender, Button).Tag, Integer)).Text = "X"
                DirectCast(sender, Button).Text = "X"
        End Select

        EvaluateInputs()

    End Sub

    Private Sub InputKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The numpad plus key steps forward through X → 0 → 1 and the minus key steps backward.
        ' Other keys leave the caption and IOWAIT unchanged.
        Select Case e.KeyCode
            Case Keys.Add
                Select Case DirectCast(sender, Button).Text
                    Case "X"
                        DirectCast(sender, Button).Text = "0"
                    Case "0"
                        DirectCast(sender, Button).Text = "1"
                    Case "1"
                        DirectCast(sender, Button).Text = "X"
                End Select
                EvaluateInputs()

            Case Keys.Subtract
                Select Case DirectCast(sender, Button).Text
                    Case "X"
                        DirectCast(sender, Button).Text = "1"
                    Case "1"
                        DirectCast(sender, Button).Text = "0"
                    Case "0"
                        DirectCast(sender, Button).Text = "X"
                End Select
                EvaluateInputs()

        End Select
    End Sub

    ''' <summary>
    ''' Encodes the captions: 0 sets bit i in the mask only, 1 sets it in both mask and levels, and
    ''' X sets neither. For example, input 0 = "1", input 2 = "0" and the rest X give mask 5 and
    ''' levels 1, which is "5,1,0,0" with the timeout off.
    ''' </summary>
    Private Sub EvaluateInputs()
        Dim i As Integer
        Dim iMask As Integer = 0, iLevels As Integer = 0

        For i = 0 To iNumberOfInputs - 1
            Select Case btnInput(i).Text
                Case "X"
                Case "0"
                    iMask = iMask + Math.Pow(2, i)
                Case "1"
                    iMask = iMask + Math.Pow(2, i)
                    iLevels = iLevels + Math.Pow(2, i)
                Case Else

            End Select
        Next

        ' timer
        If chkTimeOut.Checked Then
            ' With the timeout on, the seconds and the goto text are appended, for example
            ' "5,1,3,4". LoadData reads them back as fields 2 and 3.
            PropertyValueChanged("IOWAIT", Convert.ToString(iMask) & "," & Convert.ToString(iLevels) & "," & nudTimeOut.Value.ToString & "," & cmbGoTo.Text)
        Else
            PropertyValueChanged("IOWAIT", Convert.ToString(iMask) & "," & Convert.ToString(iLevels) & ",0,0")
        End If
    End Sub

    ''' <summary>
    ''' Remembers the focused input and repaints. If the block is not yet Selected, the event is
    ''' passed to GenBlock_Click.
    ''' </summary>
    Private Sub InputGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        iBtnFocus = CType(DirectCast(sender, Button).Tag, Integer)
        Me.Refresh()
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub CWaitInputBlock_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub CWaitInputBlock_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
    End Sub

    ''' <summary>
    ''' Checking gives a default timeout of 1 second and unchecking resets it to 0. When the value
    ''' actually changes, nudTimeOut_ValueChanged also runs EvaluateInputs.
    ''' </summary>
    Private Sub chkTimeOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimeOut.CheckedChanged
        If chkTimeOut.Checked Then
            nudTimeOut.Value = 1
        Else
            nudTimeOut.Value = 0
        End If
        EvaluateInputs()

    End Sub

    Private Sub cmbGoTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGoTo.SelectedIndexChanged
        EvaluateInputs()
    End Sub

    Private Sub nudTimeOut_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTimeOut.ValueChanged
        EvaluateInputs()
    End Sub

#Region "Set Focus For this Block"
    ''' <summary>
    ''' Each handler below passes a focus event on a timeout control to GenBlock_Click when the
    ''' block is not Selected, then puts focus on that control. For the label and the picture, focus
    ''' goes to the input beside them.
    ''' </summary>
    Private Sub chkTimeOut_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimeOut.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            chkTimeOut.Focus()
        End If
    End Sub

    Private Sub cmbGoTo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGoTo.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            cmbGoTo.Focus()
        End If
    End Sub

    Private Sub gbTimeOut_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbTimeOut.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            gbTimeOut.Focus()
        End If
    End Sub

    Private Sub lblSecond_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSecond.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            nudTimeOut.Focus()
        End If
    End Sub

    Private Sub nudTimeOut_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTimeOut.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            nudTimeOut.Focus()
        End If
    End Sub


    Private Sub pctGoTo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctGoTo.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            cmbGoTo.Focus()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Every direct child control is enabled only in admin mode, as read from
    ''' m_ApplicationParameters set in the constructor.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim i As Integer
        For i = 0 To Me.Controls.Count - 1
            Me.Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub
End Class
