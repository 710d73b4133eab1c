Imports System.Windows.Forms
Imports CommonStructure
Imports Microsoft.Win32
Imports UCTranslation
Imports Xunit

''' <summary>
''' This class shares the "Registry" collection with VirtualCUTests, so the two never redirect the
''' static RegEdit keys concurrently.
''' </summary>
<Collection("Registry")>
Public Class WizardsTests

    ''' <summary>
    ''' UIDString is a run of records, each made of a kind, then LF, then a value, then FF. For
    ''' example, "RS" LF "RS" FF is one record, and "MD" LF FF is a record with an empty value.
    ''' </summary>
    Private Const LF As String = vbLf
    Private Const FF As String = ChrW(12)

    ''' <summary>
    ''' The first argument is typed as Control, so the same search also works on the modal dialogs
    ''' handed to WhenShown callbacks.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal form As Control, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Pick(ByVal combo As ComboBox, ByVal item As String)
        ' IndexOf returns -1 for an absent item. That clears the selection instead of throwing, so
        ' a misspelt item shows up later as a wrong assertion.
        combo.SelectedIndex = combo.Items.IndexOf(item)
    End Sub

    ''' <summary>
    ''' Runs what a person would do in the next modal dialog of type T that opens, from
    ''' inside its own message loop.
    ''' </summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        ' ShowDialog blocks the test in a nested message loop. A WinForms Timer ticks on that same
        ' thread inside the loop, so it polls every 50 ms for a visible modal T. The timer stops
        ' before act runs, so act's own clicks and dialogs cannot trigger a second run.
        ' WhenShown(Of Form) matches any modal form.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is T AndAlso f.Visible AndAlso f.Modal Then
                                           timer.Stop()
                                           act(DirectCast(f, T))
                                           timer.Dispose()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Shared Function Node(ByVal nodes As TreeNodeCollection, ByVal key As String) As TreeNode
        For Each n As TreeNode In nodes
            ' CStr of a missing Tag gives an empty string, so untagged nodes are matched by Text
            ' instead. The search is depth-first, so a parent is tried before its children and the
            ' first match wins.
            If CStr(n.Tag) = key OrElse (n.Tag Is Nothing AndAlso n.Text = key) Then Return n
            Dim found As TreeNode = Node(n.Nodes, key)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Units are set to mm. A UC4G takes the machine in its constructor, while a UC5G has it
    ''' assigned to m_Machine afterwards.
    ''' </summary>
    Private Shared Function UC(ByVal generation As CUGeneration, ByVal version As Single) As Uc
        Dim machine As New Machine
        machine.Units = "mm"
        machine.CUGeneration = generation
        machine.iVersion = version
        If generation = CUGeneration.UC4G Then Return New UC4G(machine)
        Dim uc5 As New UC5G
        uc5.m_Machine = machine
        Return uc5
    End Function

    ' ---- UID / Datamatrix wizard (opened by the datamatrix block's UID button) ----

    <Fact>
    Public Sub UIDWizard_OkHandsTheBlockTheEncodedGTINString()
        Dim params As New ApplicationParameters
        Using frm As New Wizards.frmUIDWizard(UC(CUGeneration.UC5G, 3.07F), params)
            ' The callback is registered before ShowDialog, so it runs from inside the dialog's
            ' modal loop and ends it by clicking OK.
            WhenShown(Of Wizards.frmUIDWizard)(
                Sub(f)
                    Pick(Find(Of ComboBox)(f, "cmbDataIdentifier"), "01 & 21")
                    Find(Of TextBox)(f, "txtDataElement1").Text = "01234567890128"
                    Find(Of TextBox)(f, "txtDataElement2").Text = "SN42"
                    Find(Of Button)(f, "btnOk").PerformClick()
                End Sub)
            Assert.Equal(DialogResult.OK, frm.ShowDialog())
            ' The displayed string shows the 05 format with no "[)>" header. The GTIN follows its
            ' "01" identifier and the serial follows "21", with [GS] between the elements.
            Assert.Equal("[RS]05[GS]0101234567890128[GS]21SN42[RS][EOT]", Find(Of TextBox)(frm, "txtUIDString").Text)
            ' Every bracketed token in the displayed string becomes its own record, and the
            ' identifier and its data become a single FreeText record such as "0101234567890128".
            Assert.Equal("RS" & LF & "RS" & FF & "FreeText" & LF & "05" & FF & "GS" & LF & "GS" & FF &
                         "FreeText" & LF & "0101234567890128" & FF & "GS" & LF & "GS" & FF & "FreeText" & LF & "21SN42" & FF &
                         "RS" & LF & "RS" & FF & "EOT" & LF & "EOT" & FF, frm.UIDString)
        End Using
    End Sub

    <Fact>
    Public Sub UIDWizard_EachFormatTakesItsHeaderAndItsOwnCustomIdentifiers()
        Dim params As New ApplicationParameters
        ' Each format reads its own custom set, so the caption and encoding below change with the
        ' chosen format even though the identifier is always Custom1.
        params.UID05Custom.Custom1.Content = "9N" : params.UID05Custom.Custom1.Title = "Lot"
        params.UID06Custom.Custom1.Content = "1T" : params.UID06Custom.Custom1.Title = "Batch"
        params.UIDDDCustom.Custom1.Content = "DDX" : params.UIDDDCustom.Custom1.Title = "Dd"
        params.UID12Custom.Custom1.Content = "12X" : params.UID12Custom.Custom1.Title = "Twelve"
        Using frm As New Wizards.frmUIDWizard(UC(CUGeneration.UC5G, 3.07F), params)
            frm.Show()
            Dim format As ComboBox = Find(Of ComboBox)(frm, "cmbFormat")
            Dim identifier As ComboBox = Find(Of ComboBox)(frm, "cmbDataIdentifier")
            Dim caption As Label = Find(Of Label)(frm, "lblDataElement1")
            Dim shown As TextBox = Find(Of TextBox)(frm, "txtUIDString")
            Dim generate As Button = Find(Of Button)(frm, "btnGenerateUIDString")

            ' Each row holds the format, the expected caption (content, then " - ", then title)
            ' and the displayed string. Only format 05 lacks the "[)>" header.
            Dim expected(,) As String = {{"05", "9N - Lot", "[RS]05[GS]9NA1[RS][EOT]"},
                                         {"06", "1T - Batch", "[)>[RS]06[GS]1TA1[RS][EOT]"},
                                         {"DD", "DDX - Dd", "[)>[RS]DD[GS]DDXA1[RS][EOT]"},
                                         {"12", "12X - Twelve", "[)>[RS]12[GS]12XA1[RS][EOT]"}}
            For i As Integer = 0 To 3
                Pick(format, expected(i, 0))
                Pick(identifier, "Custom1")
                Assert.Equal(expected(i, 1), caption.Text)
                Find(Of TextBox)(frm, "txtDataElement1").Text = "A1"
                generate.PerformClick()
                Assert.Equal(expected(i, 2), shown.Text)
            Next
            ' After the loop, UIDString reflects only the last generation, format 12. Its "[)>"
            ' header is a FreeText record rather than a named one.
            Assert.Equal("FreeText" & LF & "[)>" & FF & "RS" & LF & "RS" & FF & "FreeText" & LF & "12" & FF & "GS" & LF & "GS" & FF &
                         "FreeText" & LF & "12XA1" & FF & "RS" & LF & "RS" & FF & "EOT" & LF & "EOT" & FF, frm.UIDString)

            ' The DD and 12 identifiers carry a space after them, and fill two rows.
            Pick(identifier, "CAG & SER")
            Assert.Equal("CAG - Enterprise Identifier", caption.Text)
            Assert.True(Find(Of TextBox)(frm, "txtDataElement2").Visible)
            Find(Of TextBox)(frm, "txtDataElement1").Text = "1A2B3"
            Find(Of TextBox)(frm, "txtDataElement2").Text = "S1"
            generate.PerformClick()
            ' CAG and SER are each followed by a space, and the second data element becomes a
            ' second [GS]-separated field.
            Assert.Equal("[)>[RS]12[GS]CAG 1A2B3[GS]SER S1[RS][EOT]", shown.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UIDWizard_DataElementsFromUnitAndFileDataAreEncodedAsFields()
        Using frm As New Wizards.frmUIDWizard(UC(CUGeneration.UC5G, 3.07F), New ApplicationParameters)
            frm.Show()
            Pick(Find(Of ComboBox)(frm, "cmbDataIdentifier"), "8002")
            Find(Of TextBox)(frm, "txtDataElement1").Text = "X"
            Dim dataType As ComboBox = Find(Of ComboBox)(frm, "cmbDataType1")
            Dim element As ComboBox = Find(Of ComboBox)(frm, "cmbDataElement1")
            ' Each row holds the data-type index, the element to pick, its bracketed form in the
            ' display, and its tail in UIDString. A unit variable or file field becomes its own
            ' UCVariable or Database record carrying only the number, while MD has an empty value.
            Dim cases(,) As String = {{"1", "V3", "[V3]", FF & "UCVariable" & LF & "3"},
                                      {"8", "F57", "[F57]", FF & "Database" & LF & "57"},
                                      {"10", "MD", "[MD]", FF & "MD" & LF}}
            For i As Integer = 0 To 2
                dataType.SelectedIndex = CInt(cases(i, 0))
                ' Once a non-text data type is chosen, the typed "X" box is hidden, and the X
                ' never reaches either output.
                Assert.False(Find(Of TextBox)(frm, "txtDataElement1").Visible)
                Pick(element, cases(i, 1))
                Find(Of Button)(frm, "btnGenerateUIDString").PerformClick()
                Assert.Equal("[RS]05[GS]8002" & cases(i, 2) & "[RS][EOT]", Find(Of TextBox)(frm, "txtUIDString").Text)
                ' EndsWith checks only the tail, because the leading RS and 05 records are already
                ' covered by the first test.
                Assert.EndsWith("FreeText" & LF & "8002" & cases(i, 3) & FF & "RS" & LF & "RS" & FF & "EOT" & LF & "EOT" & FF, frm.UIDString)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub UIDWizard_TooShortElementKeepsTheDialogOpen()
        Using frm As New Wizards.frmUIDWizard(UC(CUGeneration.UC5G, 3.07F), New ApplicationParameters)
            frm.Show()
            Pick(Find(Of ComboBox)(frm, "cmbDataIdentifier"), "8003")
            ' 8003 rejects this five-character element, as the assertions below show.
            Find(Of TextBox)(frm, "txtDataElement1").Text = "SHORT"
            Dim warned As Boolean
            ' The form was opened with Show, so the only modal form is the warning raised by the
            ' OK click. PerformClick runs synchronously, so warned is set before it returns.
            WhenShown(Of Form)(Sub(f)
                                   warned = True
                                   f.Close()
                               End Sub)
            Find(Of Button)(frm, "btnOk").PerformClick()
            Assert.True(warned)
            Assert.Equal("", Find(Of TextBox)(frm, "txtUIDString").Text)
            ' The dialog result stays None and no string is generated, so the wizard remains open
            ' for correction.
            Assert.Equal(DialogResult.None, frm.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub UIDWizard_LowercaseLetterTypedMidTextGoesInUppercaseAtTheCaret()
        Using frm As New Wizards.frmUIDWizard(UC(CUGeneration.UC5G, 3.07F), New ApplicationParameters)
            frm.Show()
            Pick(Find(Of ComboBox)(frm, "cmbDataIdentifier"), "8002")
            Dim box As TextBox = Find(Of TextBox)(frm, "txtDataElement1")
            box.Text = "A1"
            box.SelectionStart = 1
            ' The character message that a "b" key sends to the box.
            Dim m As Message = Message.Create(box.Handle, &H102, New IntPtr(AscW("b"c)), IntPtr.Zero)
            ' WndProc is protected, so it is invoked through reflection to deliver the message
            ' straight to the box without real keyboard input. With the caret at 1, the "b" lands
            ' between A and 1 as a capital.
            GetType(TextBox).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, New Object() {m})
            Assert.Equal("AB1", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UIDWizard_CustomIdentifiersSavedToParametersAndRegistry()
        Const TestKey As String = "Software\WizardsTests"
        ' RegEdit.keyUIDCustom12 is redirected to a test key, so saving the format-12 custom
        ' identifiers writes there.
        RegEdit.keyUIDCustom12 = Registry.CurrentUser.CreateSubKey(TestKey & "\UIDCustom\12")
        Try
            Using frm As New Wizards.frmUIDWizard(UC(CUGeneration.UC5G, 3.07F), New ApplicationParameters)
                frm.Show()
                Pick(Find(Of ComboBox)(frm, "cmbFormat"), "12")
                Pick(Find(Of ComboBox)(frm, "cmbDataIdentifier"), "Custom1")
                ' btnCustomIdConfig opens frmUIDCustom modally, and this callback fills in Custom1
                ' and confirms it. Afterwards the parameters, the registry Title1 value and the
                ' caption all reflect the new entry.
                WhenShown(Of Wizards.frmUIDCustom)(
                    Sub(f)
                        Find(Of TextBox)(f, "txtTitleCustom1").Text = "Lot"
                        Find(Of TextBox)(f, "txtContentCustom1").Text = "1T"
                        Find(Of Button)(f, "btnOk").PerformClick()
                    End Sub)
                Find(Of Button)(frm, "btnCustomIdConfig").PerformClick()
                Assert.Equal("1T", frm.ApplicationParams.UID12Custom.Custom1.Content)
                Assert.Equal("Lot", RegEdit.keyUIDCustom12.GetValue("Title1"))
                Assert.Equal("1T - Lot", Find(Of Label)(frm, "lblDataElement1").Text)
            End Using
        Finally
            ' Passing False means the delete does not throw if the key was never created.
            Registry.CurrentUser.DeleteSubKeyTree(TestKey, False)
        End Try
    End Sub

    ' ---- Text wizard (the tree of data codes and symbols) ----

    Private Shared Function ChooseInTextWizard(ByVal key As String, ByRef result As DialogResult) As Wizards.frmUC5GTextWizard
        ' The Using block disposes the form before the caller reads it, so the result is captured
        ' through the ByRef argument first. The caller only reads CodeToAdd and SymbolToAdd from
        ' the returned form.
        Using frm As New Wizards.frmUC5GTextWizard(UC(CUGeneration.UC5G, 3.07F))
            frm.Show()
            Dim tree As TreeView = Find(Of TreeView)(frm, "tvwDataElements")
            tree.SelectedNode = Node(tree.Nodes, key)
            Find(Of Button)(frm, "btnOk").PerformClick()
            result = frm.DialogResult
            Return frm
        End Using
    End Function

    <Fact>
    Public Sub TextWizard_OkGivesTheCodeOrSymbolOfTheChosenNode()
        Dim result As DialogResult
        ' A data code fills CodeToAdd and leaves SymbolToAdd empty, and a symbol node does the
        ' reverse.
        Dim frm As Wizards.frmUC5GTextWizard = ChooseInTextWizard("IP", result)
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal("IP", frm.CodeToAdd)
        Assert.Equal("", frm.SymbolToAdd)

        frm = ChooseInTextWizard("€", result)
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal("€", frm.SymbolToAdd)
        Assert.Equal("", frm.CodeToAdd)

        frm = ChooseInTextWizard("[)>", result)
        Assert.Equal("[)>", frm.SymbolToAdd)

        ' A group node is no choice: the wizard stays open.
        frm = ChooseInTextWizard("Machine", result)
        Assert.Equal(DialogResult.None, result)
        Assert.Equal("", frm.CodeToAdd)
    End Sub

    <Fact>
    Public Sub TextWizard_YearNodeTakesTheFormatFromItsChooser()
        Using frm As New Wizards.frmUC5GTextWizard(UC(CUGeneration.UC5G, 3.07F))
            frm.Show()
            Dim tree As TreeView = Find(Of TreeView)(frm, "tvwDataElements")
            tree.SelectedNode = Node(tree.Nodes, "Year")
            ' Clicking OK on the Year node opens frmChoose2 modally, and the format picked there
            ' is added after the node's code.
            WhenShown(Of Wizards.frmChoose2)(
                Sub(f)
                    Pick(Find(Of ComboBox)(f, "cmbChoice"), "YY")
                    Find(Of Button)(f, "btnOk").PerformClick()
                End Sub)
            Find(Of Button)(frm, "btnOk").PerformClick()
            ' The node's code and the chosen format are joined by LF.
            Assert.Equal("YYYY" & LF & "YY", frm.CodeToAdd)
        End Using
    End Sub

    ''' <summary>
    ''' Each case lists the generation, version and whether each node appears. On UC4G, 6.0 shows
    ''' neither node, 6.1 adds AsciiCode, and 6.12 adds DaysInMonthCodes too. UC5G 3.07 shows only
    ''' DaysInMonthCodes.
    ''' </summary>
    <Theory>
    <InlineData(CUGeneration.UC4G, 6.0F, False, False)>
    <InlineData(CUGeneration.UC4G, 6.1F, False, True)>
    <InlineData(CUGeneration.UC4G, 6.12F, True, True)>
    <InlineData(CUGeneration.UC5G, 3.07F, True, False)>
    Public Sub TextWizard_DayInMonthAndAsciiCodesFollowTheUnitGenerationAndVersion(ByVal generation As CUGeneration, ByVal version As Single, ByVal dayInMonth As Boolean, ByVal ascii As Boolean)
        Using frm As New Wizards.frmUC5GTextWizard(UC(generation, version))
            frm.Show()
            Dim tree As TreeView = Find(Of TreeView)(frm, "tvwDataElements")
            Assert.Equal(dayInMonth, Node(tree.Nodes, "DaysInMonthCodes") IsNot Nothing)
            Assert.Equal(ascii, Node(tree.Nodes, "AsciiCode") IsNot Nothing)
        End Using
    End Sub

End Class
