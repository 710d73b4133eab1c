' Shows a dialog with a tree of data elements that can be inserted: variables, counters, shifts,
' date and time codes, database, machine fields, symbols and UID separators. It returns the user's
' pick through CodeToAdd or SymbolToAdd. The constructor stores the control unit and an optional
' file-counter table. Load tags the nodes, builds the tree and then translates it; some branches
' are added only for certain generations or versions, or when file counters exist. OK, Enter or a
' double-click maps the selected node, compared by reference, either to a fixed code or symbol or
' to a value chosen in frmChoose2 through EditNonFreeText. Setting DialogResult then ends the
' dialog, and the caller reads the two properties.
#Region " importations "
Imports System.Windows.Forms
Imports CommonStructure.CUGeneration
#End Region

''' <summary>
''' Results are kept in two separate fields. Each confirmed selection writes exactly one of them,
''' and the other keeps its previous value, which starts as an empty string.
''' </summary>
Public Class frmUC5GTextWizard

#Region "Attributes"

    ''' <summary>
    ''' Control unit being edited. Its m_Machine supplies the generation and version that decide
    ''' which tree branches appear, and it is passed on to every frmChoose2 opened from here.
    ''' </summary>
    Private m_Uc As UCTranslation.Uc
    ''' <summary>
    ''' Caller's file counter table. The PC counters branch is shown only when this is not Nothing
    ''' and has at least one row, and the same table is forwarded to frmChoose2.
    ''' </summary>
    Private m_dtFileCounters As DataTable

    ''' <summary>
    ''' Each node is a field created once with its display text. The handlers identify the selection
    ''' with Is, which is reference equality, so matching does not depend on the text the node
    ''' finally shows.
    ''' </summary>
    Private VariablesNode As TreeNode = New TreeNode("Variables")
    Private UCVariablesNode As TreeNode = New TreeNode("CUVariables")
    Private PCVariablesNode As TreeNode = New TreeNode("PCVariables")

    Private CountersNode As TreeNode = New TreeNode("Counters")
    Private UCCountersNode As TreeNode = New TreeNode("CUCounters")
    Private FileCountersNode As TreeNode = New TreeNode("PCCounters")

    Private UCShiftsNode As TreeNode = New TreeNode("Shifts")

    ''' <summary>
    ''' Group for coded date parts. Which children it gets depends on the control unit's generation
    ''' and version, decided in ConstructTvwDataElements.
    ''' </summary>
    Private DateTimeCodeNode As TreeNode = New TreeNode("DaysMonthsYearsCodes")
    Private YearCodeNode As TreeNode = New TreeNode("YearsCodes")
    Private MonthCodeNode As TreeNode = New TreeNode("MonthsCodes")
    Private DayCodeNode As TreeNode = New TreeNode("DaysCodes")
    Private DayInMonthCodeNode As TreeNode = New TreeNode("DaysInMonthCodes")
    Private HourCodeNode As TreeNode = New TreeNode("HoursCodes")

    ''' <summary>
    ''' Plain date and time fields. The tree lists them as day, month, year, hour, minute, second,
    ''' week and day number, which is not their declaration order.
    ''' </summary>
    Private TimeNode As TreeNode = New TreeNode("Time")
    Private YearNode As TreeNode = New TreeNode("Year")
    Private MonthNode As TreeNode = New TreeNode("Month")
    Private DayInMonthNode As TreeNode = New TreeNode("Day")
    Private HourNode As TreeNode = New TreeNode("Hour")
    Private MinuteNode As TreeNode = New TreeNode("Minute")
    Private SecondNode As TreeNode = New TreeNode("Second")
    Private WeekNode As TreeNode = New TreeNode("Week")
    Private DayInYearNode As TreeNode = New TreeNode("DayNumber")


    Private DatabaseNode As TreeNode = New TreeNode("Database")
    Private AsciiCodeNode As TreeNode = New TreeNode("AsciiCode")

    Private MachineNode As TreeNode = New TreeNode("Machine")
    Private MacAddressNode As TreeNode = New TreeNode("MacAddress")
    Private IPNode As TreeNode = New TreeNode("IP")
    Private SerialNumberNode As TreeNode = New TreeNode("SerialNumber")
    Private UCNameNode As TreeNode = New TreeNode("UCName")
    Private HeadNameNode As TreeNode = New TreeNode("HeadName")
    Private OperatorNameNode As TreeNode = New TreeNode("OperatorNameNode")

    ''' <summary>
    ''' Each symbol node's display text is the same character that the handlers return through
    ''' SymbolToAdd when that node is chosen.
    ''' </summary>
    Private SymbolsNode As TreeNode = New TreeNode("SymbolsNode")
    Private DiameterNode As TreeNode = New TreeNode("Ø")
    Private EuroNode As TreeNode = New TreeNode("€")
    Private LivreNode As TreeNode = New TreeNode("£")
    Private YenNode As TreeNode = New TreeNode("¥")
    Private TradeMarkNode As TreeNode = New TreeNode("™")
    Private CopyrightNode As TreeNode = New TreeNode("©")
    Private MarqueDeposeeNode As TreeNode = New TreeNode("®")
    Private CarreNode As TreeNode = New TreeNode("²")
    Private CubeNode As TreeNode = New TreeNode("³")
    Private QuartNode As TreeNode = New TreeNode("¼")
    Private DemiNode As TreeNode = New TreeNode("½")
    Private TroisQuartNode As TreeNode = New TreeNode("¾")
    Private PlusMoinsNode As TreeNode = New TreeNode("±")
    Private OmegaNode As TreeNode = New TreeNode("Ω")
    Private PiNode As TreeNode = New TreeNode("π")
    Private CelsiusNode As TreeNode = New TreeNode("°C")
    Private MuNode As TreeNode = New TreeNode("µ")

    Private SimpleQuoteOuvranteNode As TreeNode = New TreeNode("‘")
    Private SimpleQuoteFermanteNode As TreeNode = New TreeNode("’")
    Private DoubleQuoteOuvranteNode As TreeNode = New TreeNode("«")
    Private DoubleQuoteFermanteNode As TreeNode = New TreeNode("»")
    Private DoubleQuoteNode As TreeNode = New TreeNode("""")

    Private MarkingData As TreeNode = New TreeNode("MD")

    Private Production As TreeNode = New TreeNode("Production")

    ''' <summary>
    ''' Parent of the separator nodes. BS returns its text through SymbolToAdd, while GS, RS and EOT
    ''' return their names through CodeToAdd.
    ''' </summary>
    Private UID As TreeNode = New TreeNode("UID")
    Private BS As TreeNode = New TreeNode("[)>")
    Private GS As TreeNode = New TreeNode("GS")
    Private RS As TreeNode = New TreeNode("RS")
    Private EOT As TreeNode = New TreeNode("EOT")

    ''' <summary>
    ''' Reused for every chooser opened by EditNonFreeText, and disposed as soon as that chooser
    ''' closes.
    ''' </summary>
    Private frmChoose As frmChoose2

    Private m_strCodeToAdd As String
    Private m_strSymbolToAdd As Object
#End Region

#Region "Properties"
    ''' <summary>
    ''' Holds a fixed code such as "Q" or "MAC", or a chooser result of the form element code, line
    ''' feed, chosen value.
    ''' </summary>
    Public ReadOnly Property CodeToAdd() As String
        Get
            Return m_strCodeToAdd
        End Get
    End Property
    ''' <summary>
    ''' The backing field is declared as Object, so the Get converts it to String on return. This
    ''' works because every assignment in this class stores a string.
    ''' </summary>
    Public ReadOnly Property SymbolToAdd() As String
        Get
            Return m_strSymbolToAdd
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' dtFileCounters is optional. When it is omitted, the PC counters entry is never offered and
    ''' frmChoose2 receives Nothing for the table.
    ''' </summary>
    Public Sub New(ByVal oUc As UCTranslation.Uc, Optional ByRef dtFileCounters As DataTable = Nothing)

        ' Cet appel est requis par le concepteur Windows Form.
        InitializeComponent()

        m_Uc = oUc
        m_dtFileCounters = dtFileCounters

        ' Starting both results at empty strings means a caller that reads the properties after
        ' Cancel gets "" rather than Nothing.
        m_strCodeToAdd = ""
        m_strSymbolToAdd = ""

    End Sub

#Region "Form_Load"

    ''' <summary>
    ''' Tags are set before the tree is built and translated. MarkingData and Production get tags
    ''' that differ from their display text, while the symbol, UID and time-code leaf nodes get no
    ''' tag here.
    ''' </summary>
    Private Sub frmUC5GTextWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '---- Variables ----
        VariablesNode.Tag = "Variables"
        UCVariablesNode.Tag = "CUVariables"
        PCVariablesNode.Tag = "PCVariables"

        '---- Compteurs ----
        CountersNode.Tag = "Counters"
        UCCountersNode.Tag = "CUCounters"
        FileCountersNode.Tag = "PCCounters"

        '---- Equipes ----
        UCShiftsNode.Tag = "Shifts"

        '----- SetDateAndTime --------
        'Jours, Mois et Années
        DateTimeCodeNode.Tag = "DaysMonthsYearsCodes"
        YearCodeNode.Tag = "YearsCodes"
        MonthCodeNode.Tag = "MonthsCodes"
        DayCodeNode.Tag = "DaysCodes"
        DayInMonthCodeNode.Tag = "DaysInMonthCodes"
        'Heures et Minutes
        HourCodeNode.Tag = "HoursCodes"
        'Temps
        TimeNode.Tag = "Time"
        YearNode.Tag = "Year"
        MonthNode.Tag = "Month"
        DayInMonthNode.Tag = "Day"
        HourNode.Tag = "Hour"
        MinuteNode.Tag = "Minute"
        SecondNode.Tag = "Second"
        WeekNode.Tag = "Week"
        DayInYearNode.Tag = "DayNumber"


        '---- Database ---
        DatabaseNode.Tag = "Database"
        AsciiCodeNode.Tag = "AsciiCode"

        '---- Machine --------
        MachineNode.Tag = "Machine"
        MacAddressNode.Tag = "MacAddress"
        IPNode.Tag = "IP"
        SerialNumberNode.Tag = "SerialNumber"
        UCNameNode.Tag = "UCName"
        HeadNameNode.Tag = "HeadName"
        OperatorNameNode.Tag = "OperatorNameNode"

        '---- Symboles --------
        SymbolsNode.Tag = "SymbolsNode"
        MarkingData.Tag = "MarkingData"
        Production.Tag = "mnuProduction"


        ' The order matters. SetInterfaceLanguage walks tvwDataElements.Nodes, so the tree must be
        ' filled first; otherwise only the form's own controls would be translated.
        ConstructTvwDataElements()
        SetInterfaceLanguage()
    End Sub

    Private Sub SetInterfaceLanguage()
        ' Globalize handles the form itself. The loop then passes each root node of the tree, and
        ' any translation of child nodes is left to GlobalizeNode.
        Dim objTFtrad As New NorteDor.CGlobalize
        objTFtrad.Globalize(Me)
        For Each tvn As TreeNode In tvwDataElements.Nodes
            objTFtrad.GlobalizeNode(tvn)
        Next

    End Sub

    ''' <summary>
    ''' Builds the tree from the node fields, choosing some branches by control-unit generation,
    ''' version and file-counter presence.
    ''' </summary>
    Private Sub ConstructTvwDataElements()

        ' BeginUpdate and EndUpdate suspend repainting while the many nodes are added, so the tree
        ' is drawn once at the end.
        tvwDataElements.BeginUpdate()

        ' Clear empties only the root list. Children are appended to the field nodes without
        ' clearing them first, so this method expects to run once per form instance.
        tvwDataElements.Nodes.Clear()
        tvwDataElements.Nodes.Add(VariablesNode)
        VariablesNode.Nodes.Add(UCVariablesNode)
        VariablesNode.Nodes.Add(PCVariablesNode)

        tvwDataElements.Nodes.Add(CountersNode)
        CountersNode.Nodes.Add(UCCountersNode)
        ' Example: with dtFileCounters as Nothing, or with a table of 0 rows, Counters shows only
        ' CUCounters. A table with 1 row or more adds PCCounters as the second child.
        If Not m_dtFileCounters Is Nothing AndAlso m_dtFileCounters.Rows.Count > 0 Then
            CountersNode.Nodes.Add(FileCountersNode)
        End If

        tvwDataElements.Nodes.Add(UCShiftsNode)

        DateTimeCodeNode.Nodes.Add(YearCodeNode)
        DateTimeCodeNode.Nodes.Add(MonthCodeNode)
        DateTimeCodeNode.Nodes.Add(DayCodeNode)
        ' Day-in-month codes exist on UC4G from version 6.12 and on every UC5G. Other
        ' generations never get this node. It sits between the day and hour codes when present.
        Select Case m_Uc.m_Machine.CUGeneration
            ' Example: a UC4G at version 6.1 does not get the day-in-month codes, and at 6.12 it
            ' does. Any generation not named in a Case falls through with no action.
            Case CommonStructure.CUGeneration.UC4G
                If m_Uc.m_Machine.iVersion >= 6.12F Then
                    DateTimeCodeNode.Nodes.Add(DayInMonthCodeNode)
                End If
            Case CommonStructure.CUGeneration.UC5G
                DateTimeCodeNode.Nodes.Add(DayInMonthCodeNode)
        End Select
        DateTimeCodeNode.Nodes.Add(HourCodeNode)
        tvwDataElements.Nodes.Add(DateTimeCodeNode)

        ' The day, month and year nodes are added in that order, so the tree shows the date day
        ' first.
        TimeNode.Nodes.Add(DayInMonthNode)
        TimeNode.Nodes.Add(MonthNode)
        TimeNode.Nodes.Add(YearNode)
        TimeNode.Nodes.Add(HourNode)
        TimeNode.Nodes.Add(MinuteNode)
        TimeNode.Nodes.Add(SecondNode)
        TimeNode.Nodes.Add(WeekNode)
        TimeNode.Nodes.Add(DayInYearNode)
        tvwDataElements.Nodes.Add(TimeNode)

        tvwDataElements.Nodes.Add(DatabaseNode)

        ' AsciiCode is offered only on UC4G from version 6.1. "And" evaluates both conditions,
        ' not just the first.
        If m_Uc.m_Machine.CUGeneration = CommonStructure.CUGeneration.UC4G _
            And m_Uc.m_Machine.iVersion >= 6.1F Then
            ' Example: a UC4G at 6.1 or 6.12 gets AsciiCode, and a UC4G at 6.0 does not. A UC5G
            ' never gets it, even though it always gets the day-in-month codes.
            tvwDataElements.Nodes.Add(AsciiCodeNode)
        End If

        ' Only these five machine fields become children of MachineNode, in the order shown.
        MachineNode.Nodes.Add(MacAddressNode)
        MachineNode.Nodes.Add(IPNode)
        MachineNode.Nodes.Add(SerialNumberNode)
        MachineNode.Nodes.Add(UCNameNode)
        MachineNode.Nodes.Add(HeadNameNode)
        tvwDataElements.Nodes.Add(MachineNode)

        SymbolsNode.Nodes.Add(DiameterNode)
        SymbolsNode.Nodes.Add(EuroNode)
        SymbolsNode.Nodes.Add(LivreNode)
        SymbolsNode.Nodes.Add(YenNode)
        SymbolsNode.Nodes.Add(TradeMarkNode)
        SymbolsNode.Nodes.Add(CopyrightNode)
        SymbolsNode.Nodes.Add(MarqueDeposeeNode)
        SymbolsNode.Nodes.Add(CarreNode)
        SymbolsNode.Nodes.Add(CubeNode)
        SymbolsNode.Nodes.Add(QuartNode)
        SymbolsNode.Nodes.Add(DemiNode)
        SymbolsNode.Nodes.Add(TroisQuartNode)
        SymbolsNode.Nodes.Add(PlusMoinsNode)
        SymbolsNode.Nodes.Add(OmegaNode)
        SymbolsNode.Nodes.Add(PiNode)
        SymbolsNode.Nodes.Add(CelsiusNode)
        SymbolsNode.Nodes.Add(MuNode)
        SymbolsNode.Nodes.Add(SimpleQuoteOuvranteNode)
        SymbolsNode.Nodes.Add(SimpleQuoteFermanteNode)
        SymbolsNode.Nodes.Add(DoubleQuoteNode)
        SymbolsNode.Nodes.Add(DoubleQuoteOuvranteNode)
        SymbolsNode.Nodes.Add(DoubleQuoteFermanteNode)
        tvwDataElements.Nodes.Add(SymbolsNode)
        ' Sorted is turned off so the tree keeps the insertion order written in this method
        ' instead of sorting by display text.
        tvwDataElements.Sorted = False

        tvwDataElements.Nodes.Add(MarkingData)
        tvwDataElements.Nodes.Add(Production)

        ' UID is added last among the roots, with its four separators in the order BS, GS, RS,
        ' EOT.
        UID.Nodes.Add(BS)
        UID.Nodes.Add(GS)
        UID.Nodes.Add(RS)
        UID.Nodes.Add(EOT)
        tvwDataElements.Nodes.Add(UID)

        tvwDataElements.EndUpdate()

    End Sub
#End Region


#Region "Actions_formulaire"

    ''' <summary>
    ''' Maps the selected node to a result and closes the dialog with OK. Group nodes and an empty
    ''' selection leave the dialog open with nothing recorded.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnOk.Click
        ' Select Case True runs the first Case whose condition is True. Each condition compares
        ' SelectedNode by reference against one node field.
        Select Case True
            ' Clicking OK on a group node such as Variables, Counters, Machine or UID does
            ' nothing, and the user must pick one of its children.
            Case tvwDataElements.SelectedNode Is VariablesNode
                Exit Sub
            Case tvwDataElements.SelectedNode Is UCVariablesNode
                ' Elements that need a value open frmChoose2. The result is then the element code,
                ' a line feed and the chosen value, or "" if that chooser is cancelled.
                m_strCodeToAdd = EditNonFreeText("UCVariable")
            Case tvwDataElements.SelectedNode Is PCVariablesNode
                m_strCodeToAdd = EditNonFreeText("FileVariable")
            Case tvwDataElements.SelectedNode Is CountersNode
                Exit Sub
            Case tvwDataElements.SelectedNode Is UCCountersNode
                m_strCodeToAdd = EditNonFreeText("Counter")
            Case tvwDataElements.SelectedNode Is FileCountersNode
                m_strCodeToAdd = EditNonFreeText("FileCounter")
            Case tvwDataElements.SelectedNode Is UCShiftsNode
                ' Fixed elements store a short code directly, without opening a chooser.
                m_strCodeToAdd = "Q"
            Case tvwDataElements.SelectedNode Is YearCodeNode
                m_strCodeToAdd = "YS"
            Case tvwDataElements.SelectedNode Is MonthCodeNode
                m_strCodeToAdd = "MS"
            Case tvwDataElements.SelectedNode Is DayCodeNode
                m_strCodeToAdd = "DS"
            Case tvwDataElements.SelectedNode Is DayInMonthCodeNode
                m_strCodeToAdd = "JS"
            Case tvwDataElements.SelectedNode Is HourCodeNode
                m_strCodeToAdd = "HS"
            Case tvwDataElements.SelectedNode Is DayInMonthNode
                m_strCodeToAdd = "DD"
            Case tvwDataElements.SelectedNode Is MonthNode
                m_strCodeToAdd = "MM"
            Case tvwDataElements.SelectedNode Is YearNode
                ' Year and minute go through the chooser with "YYYY" and "mm", unlike month, hour
                ' and second, which store fixed codes.
                m_strCodeToAdd = EditNonFreeText("YYYY")
            Case tvwDataElements.SelectedNode Is HourNode
                m_strCodeToAdd = "hh"
            Case tvwDataElements.SelectedNode Is MinuteNode
                m_strCodeToAdd = EditNonFreeText("mm")
            Case tvwDataElements.SelectedNode Is SecondNode
                m_strCodeToAdd = "ss"
            Case tvwDataElements.SelectedNode Is WeekNode
                m_strCodeToAdd = "WW"
            Case tvwDataElements.SelectedNode Is DayInYearNode
                m_strCodeToAdd = "CCC"
            Case tvwDataElements.SelectedNode Is DatabaseNode
                m_strCodeToAdd = EditNonFreeText("Database")
            Case tvwDataElements.SelectedNode Is AsciiCodeNode
                m_strCodeToAdd = EditNonFreeText("AsciiCode")
            Case tvwDataElements.SelectedNode Is MachineNode
                Exit Sub
            Case tvwDataElements.SelectedNode Is MacAddressNode
                m_strCodeToAdd = "MAC"
            Case tvwDataElements.SelectedNode Is IPNode
                m_strCodeToAdd = "IP"
            Case tvwDataElements.SelectedNode Is SerialNumberNode
                m_strCodeToAdd = "SN"
            Case tvwDataElements.SelectedNode Is UCNameNode
                m_strCodeToAdd = "UN"
            Case tvwDataElements.SelectedNode Is HeadNameNode
                m_strCodeToAdd = "HN"
            Case tvwDataElements.SelectedNode Is OperatorNameNode
                m_strCodeToAdd = "OperatorName"
            Case tvwDataElements.SelectedNode Is DiameterNode
                ' Symbol nodes write only SymbolToAdd, so CodeToAdd keeps whatever it held before,
                ' normally "".
                m_strSymbolToAdd = "Ø"
            Case tvwDataElements.SelectedNode Is EuroNode
                m_strSymbolToAdd = "€"
            Case tvwDataElements.SelectedNode Is LivreNode
                m_strSymbolToAdd = "£"
            Case tvwDataElements.SelectedNode Is YenNode
                m_strSymbolToAdd = "¥"
            Case tvwDataElements.SelectedNode Is TradeMarkNode
                m_strSymbolToAdd = "™"
            Case tvwDataElements.SelectedNode Is CopyrightNode
                m_strSymbolToAdd = "©"
            Case tvwDataElements.SelectedNode Is MarqueDeposeeNode
                m_strSymbolToAdd = "®"
            Case tvwDataElements.SelectedNode Is CarreNode
                m_strSymbolToAdd = "²"
            Case tvwDataElements.SelectedNode Is CubeNode
                m_strSymbolToAdd = "³"
            Case tvwDataElements.SelectedNode Is QuartNode
                m_strSymbolToAdd = "¼"
            Case tvwDataElements.SelectedNode Is DemiNode
                m_strSymbolToAdd = "½"
            Case tvwDataElements.SelectedNode Is TroisQuartNode
                m_strSymbolToAdd = "¾"
            Case tvwDataElements.SelectedNode Is PlusMoinsNode
                m_strSymbolToAdd = "±"
            Case tvwDataElements.SelectedNode Is OmegaNode
                m_strSymbolToAdd = "Ω"
            Case tvwDataElements.SelectedNode Is PiNode
                m_strSymbolToAdd = "π"
            Case tvwDataElements.SelectedNode Is CelsiusNode
                m_strSymbolToAdd = "°C"
            Case tvwDataElements.SelectedNode Is MuNode
                m_strSymbolToAdd = "µ"
            Case tvwDataElements.SelectedNode Is SimpleQuoteOuvranteNode
                m_strSymbolToAdd = "‘"
            Case tvwDataElements.SelectedNode Is SimpleQuoteFermanteNode
                m_strSymbolToAdd = "’"
            Case tvwDataElements.SelectedNode Is DoubleQuoteOuvranteNode
                m_strSymbolToAdd = "«"
            Case tvwDataElements.SelectedNode Is DoubleQuoteFermanteNode
                m_strSymbolToAdd = "»"
            Case tvwDataElements.SelectedNode Is DoubleQuoteNode
                m_strSymbolToAdd = """"
            Case tvwDataElements.SelectedNode Is MarkingData
                m_strCodeToAdd = "MD"
            Case tvwDataElements.SelectedNode Is Production
                m_strCodeToAdd = EditNonFreeText("Production")
            Case tvwDataElements.SelectedNode Is UID
                Exit Sub
            Case tvwDataElements.SelectedNode Is BS
                ' BS is the only UID separator stored as a symbol, so its literal text goes into
                ' SymbolToAdd.
                m_strSymbolToAdd = "[)>"
            Case tvwDataElements.SelectedNode Is GS
                m_strCodeToAdd = "GS"
            Case tvwDataElements.SelectedNode Is RS
                m_strCodeToAdd = "RS"
            Case tvwDataElements.SelectedNode Is EOT
                m_strCodeToAdd = "EOT"
            ' This branch is also reached when no node is selected, because SelectedNode is then
            ' Nothing and matches none of the node fields.
            Case Else
                Exit Sub

        End Select
        ' On a form shown with ShowDialog, assigning DialogResult closes the form and becomes the
        ' value ShowDialog returns to the caller.
        DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Opens frmChoose2 for one element code and returns that code joined to the user's choice, or
    ''' "" when the chooser is not confirmed with OK.
    ''' </summary>
    Private Function EditNonFreeText(ByVal strDataCode As String, Optional ByVal strInitial As String = "") As String
        Dim strReturnCode As String = ""

        ' Every call in this class leaves strInitial at its default "", so the chooser always
        ' opens without a preset value.
        frmChoose = New frmChoose2(strDataCode, m_Uc.m_Machine, strInitial, m_dtFileCounters)
        Try
            If frmChoose.ShowDialog(Me) = DialogResult.OK Then
                ' Example: for "Counter", confirming a choice C returns "Counter", then vbLf, then
                ' C. Callers that need the parts split the string at the line feed.
                strReturnCode = strDataCode & vbLf & frmChoose.DataChoice
            End If
        Finally
            ' Finally disposes the chooser even when ShowDialog throws. The field still refers to
            ' the disposed form until the next call replaces it.
            frmChoose.Dispose()
        End Try

        Return strReturnCode
    End Function

    ''' <summary>
    ''' Keyboard handling. Enter and Escape act like the OK and Cancel buttons, and four letter keys
    ''' are shortcuts that ignore the tree selection.
    ''' </summary>
    Private Sub frmUC5GTextWizard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyData includes modifier bits, so only the bare keys match. Shift+K or Ctrl+Q, for
        ' example, match no Case and do nothing.
        Select Case e.KeyData
            Case Keys.Enter
                ' Enter goes through btnOk, so the same node mapping applies, including staying
                ' open on a group node.
                btnOk.PerformClick()

            Case Keys.Escape
                DialogResult = DialogResult.Cancel

            ' K, V and F open the chooser for Counter, UCVariable and Database and then close with
            ' OK. Q stores the shift code "Q" directly.
            Case Keys.K
                m_strCodeToAdd = EditNonFreeText("Counter")
                DialogResult = DialogResult.OK

            Case Keys.V
                m_strCodeToAdd = EditNonFreeText("UCVariable")
                DialogResult = DialogResult.OK

            Case Keys.Q
                m_strCodeToAdd = "Q"
                DialogResult = DialogResult.OK

            Case Keys.F
                m_strCodeToAdd = EditNonFreeText("Database")
                DialogResult = DialogResult.OK

        End Select

    End Sub

    ''' <summary>
    ''' Cancel leaves both result fields as they were and closes the dialog with Cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Copies btnOk_Click's mapping case for case. A change to one mapping must be repeated here,
    ''' or double-clicking and pressing OK would return different results for the same node.
    ''' </summary>
    Private Sub tvwDataElements_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwDataElements.DoubleClick

        ' As in btnOk_Click, a double-click on a group node or with no selection exits before
        ' DialogResult is set, so the dialog stays open.
        Select Case True
            Case tvwDataElements.SelectedNode Is VariablesNode
                Exit Sub
            Case tvwDataElements.SelectedNode Is UCVariablesNode
                m_strCodeToAdd = EditNonFreeText("UCVariable")
            Case tvwDataElements.SelectedNode Is PCVariablesNode
                m_strCodeToAdd = EditNonFreeText("FileVariable")
            Case tvwDataElements.SelectedNode Is CountersNode
                Exit Sub
            Case tvwDataElements.SelectedNode Is UCCountersNode
                m_strCodeToAdd = EditNonFreeText("Counter")
            Case tvwDataElements.SelectedNode Is FileCountersNode
                m_strCodeToAdd = EditNonFreeText("FileCounter")
            Case tvwDataElements.SelectedNode Is UCShiftsNode
                m_strCodeToAdd = "Q"
            Case tvwDataElements.SelectedNode Is YearCodeNode
                m_strCodeToAdd = "YS"
            Case tvwDataElements.SelectedNode Is MonthCodeNode
                m_strCodeToAdd = "MS"
            Case tvwDataElements.SelectedNode Is DayCodeNode
                m_strCodeToAdd = "DS"
            Case tvwDataElements.SelectedNode Is DayInMonthCodeNode
                m_strCodeToAdd = "JS"
            Case tvwDataElements.SelectedNode Is HourCodeNode
                m_strCodeToAdd = "HS"
            Case tvwDataElements.SelectedNode Is DayInMonthNode
                m_strCodeToAdd = "DD"
            Case tvwDataElements.SelectedNode Is MonthNode
                m_strCodeToAdd = "MM"
            Case tvwDataElements.SelectedNode Is YearNode
                m_strCodeToAdd = EditNonFreeText("YYYY")
            Case tvwDataElements.SelectedNode Is HourNode
                m_strCodeToAdd = "hh"
            Case tvwDataElements.SelectedNode Is MinuteNode
                m_strCodeToAdd = EditNonFreeText("mm")
            Case tvwDataElements.SelectedNode Is SecondNode
                m_strCodeToAdd = "ss"
            Case tvwDataElements.SelectedNode Is WeekNode
                m_strCodeToAdd = "WW"
            Case tvwDataElements.SelectedNode Is DayInYearNode
                m_strCodeToAdd = "CCC"
            Case tvwDataElements.SelectedNode Is DatabaseNode
                m_strCodeToAdd = EditNonFreeText("Database")
            Case tvwDataElements.SelectedNode Is AsciiCodeNode
                m_strCodeToAdd = EditNonFreeText("AsciiCode")
            Case tvwDataElements.SelectedNode Is MachineNode
                Exit Sub
            Case tvwDataElements.SelectedNode Is MacAddressNode
                m_strCodeToAdd = "MAC"
            Case tvwDataElements.SelectedNode Is IPNode
                m_strCodeToAdd = "IP"
            Case tvwDataElements.SelectedNode Is SerialNumberNode
                m_strCodeToAdd = "SN"
            Case tvwDataElements.SelectedNode Is UCNameNode
                m_strCodeToAdd = "UN"
            Case tvwDataElements.SelectedNode Is HeadNameNode
                m_strCodeToAdd = "HN"
            Case tvwDataElements.SelectedNode Is OperatorNameNode
                m_strCodeToAdd = "OperatorName"
            Case tvwDataElements.SelectedNode Is DiameterNode
                m_strSymbolToAdd = "Ø"
            Case tvwDataElements.SelectedNode Is EuroNode
                m_strSymbolToAdd = "€"
            Case tvwDataElements.SelectedNode Is LivreNode
                m_strSymbolToAdd = "£"
            Case tvwDataElements.SelectedNode Is YenNode
                m_strSymbolToAdd = "¥"
            Case tvwDataElements.SelectedNode Is TradeMarkNode
                m_strSymbolToAdd = "™"
            Case tvwDataElements.SelectedNode Is CopyrightNode
                m_strSymbolToAdd = "©"
            Case tvwDataElements.SelectedNode Is MarqueDeposeeNode
                m_strSymbolToAdd = "®"
            Case tvwDataElements.SelectedNode Is CarreNode
                m_strSymbolToAdd = "²"
            Case tvwDataElements.SelectedNode Is CubeNode
                m_strSymbolToAdd = "³"
            Case tvwDataElements.SelectedNode Is QuartNode
                m_strSymbolToAdd = "¼"
            Case tvwDataElements.SelectedNode Is DemiNode
                m_strSymbolToAdd = "½"
            Case tvwDataElements.SelectedNode Is TroisQuartNode
                m_strSymbolToAdd = "¾"
            Case tvwDataElements.SelectedNode Is PlusMoinsNode
                m_strSymbolToAdd = "±"
            Case tvwDataElements.SelectedNode Is OmegaNode
                m_strSymbolToAdd = "Ω"
            Case tvwDataElements.SelectedNode Is PiNode
                m_strSymbolToAdd = "π"
            Case tvwDataElements.SelectedNode Is CelsiusNode
                m_strSymbolToAdd = "°C"
            Case tvwDataElements.SelectedNode Is MuNode
                m_strSymbolToAdd = "µ"
            Case tvwDataElements.SelectedNode Is SimpleQuoteOuvranteNode
                m_strSymbolToAdd = "‘"
            Case tvwDataElements.SelectedNode Is SimpleQuoteFermanteNode
                m_strSymbolToAdd = "’"
            Case tvwDataElements.SelectedNode Is DoubleQuoteOuvranteNode
                m_strSymbolToAdd = "«"
            Case tvwDataElements.SelectedNode Is DoubleQuoteFermanteNode
                m_strSymbolToAdd = "»"
            Case tvwDataElements.SelectedNode Is DoubleQuoteNode
                m_strSymbolToAdd = """"
            Case tvwDataElements.SelectedNode Is MarkingData
                m_strCodeToAdd = "MD"
            Case tvwDataElements.SelectedNode Is Production
                m_strCodeToAdd = EditNonFreeText("Production")
            Case tvwDataElements.SelectedNode Is UID
                Exit Sub
            Case tvwDataElements.SelectedNode Is BS
                m_strSymbolToAdd = "[)>"
            Case tvwDataElements.SelectedNode Is GS
                m_strCodeToAdd = "GS"
            Case tvwDataElements.SelectedNode Is RS
                m_strCodeToAdd = "RS"
            Case tvwDataElements.SelectedNode Is EOT
                m_strCodeToAdd = "EOT"
            Case Else
                Exit Sub
        End Select
        ' Reached only after one of the result fields has been set. It closes the dialog with OK,
        ' just as the button does.
        DialogResult = DialogResult.OK

    End Sub

#End Region

#End Region

End Class
