Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The program 023 started as its Main starts it: frmMain shown, with the registry keys it
''' creates (HKCU\Software\Velsatra) and the common files folder (HKLM, as on Windows) deleted
''' afterwards when the test made them.
''' </summary>
<Collection("Registry")>
Public Class SoftMainTests

    ' Answers the start's dialogs as a user would: the first virtual machine when no machine is
    ' connected, the first language when none was chosen yet.
    Private Shared m_Unexpected As New List(Of String)
    ' A test's own answers, tried first: the button (by name or text) to press on a form.
    Private Shared m_Operator As Func(Of Form, String)

    Private Shared Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            Dim strButton As String = If(m_Operator Is Nothing, Nothing, m_Operator(f))
            If strButton IsNot Nothing Then
                ' AllControls descends into panels and group boxes. Matching on Name or Text lets
                ' an answer be either a control name such as "btnOk" or a caption such as "Yes".
                Dim btn As Button = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Name = strButton OrElse b.Text = strButton)
                ' A disabled or missing button does not end the loop. The scan goes on to the next
                ' form, and a later tick tries again once the button is enabled.
                If btn IsNot Nothing AndAlso btn.Enabled Then
                    btn.PerformClick()
                    Exit For
                End If
            ElseIf TypeOf f Is VirtualCU.frmNoConnections AndAlso f.Visible Then
                ' Find(...)(0) throws if the control is absent, and Items(0) needs at least one
                ' listed machine; either failure surfaces in the tick on the UI thread.
                Dim list As ListView = DirectCast(f.Controls.Find("lvVirtualMachines", True)(0), ListView)
                list.Items(0).Selected = True
                DirectCast(f.Controls.Find("btnOk", True)(0), Button).PerformClick()
                Exit For
            ElseIf f.Name = "frmLanguage" AndAlso f.Visible Then
                ' The language form is matched by its Name, not its type, and OK takes whatever
                ' language is preselected.
                DirectCast(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                Exit For
            ElseIf Not TypeOf f Is SoftMain.frmMain AndAlso f.Visible AndAlso f.Modal Then
                ' Any other dialog (a message) is unexpected at the start: noted and closed.
                m_Unexpected.Add(f.Text)
                ' Closing a modal form ends its ShowDialog with DialogResult.Cancel, so the start
                ' continues and the title kept in m_Unexpected fails the test afterwards.
                f.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Yields each control before its children, depth first, over the whole tree below parent. The
    ''' sequence is lazy, so every enumeration walks the current controls again.
    ''' </summary>
    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ' Runs the start, hands the shown main form to the test, then closes it and clears what the
    ' start wrote. With a unit's port, an Ethernet connection to it on 127.0.0.1 is stored first,
    ' as the connection wizard stores it.
    Private Shared Sub WithStartedProgram(ByVal test As Action(Of SoftMain.frmMain), Optional ByVal iUnitPort As Integer = 0)
        ' A fresh folder name per run, never created here, serves as the common files folder the
        ' program resolves from HKLM. It is deleted in Finally only if the start created it.
        Dim strCommon As String = IO.Path.Combine(IO.Path.GetTempPath(), "softmain_" & Guid.NewGuid().ToString("N"))
        ' When SOFTWARE\Microsoft is absent, the CreateSubKey below creates the whole chain, and
        ' Finally removes that tree again.
        Dim bNewMicrosoftKey As Boolean = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft") Is Nothing
        Dim keyVersion As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion")
        ' Nothing means the value did not exist, so Finally deletes it instead of writing it back.
        Dim oPrevious As Object = keyVersion.GetValue("CommonFilesDir")
        ' Checked before the start writes under HKCU\Software\Velsatra, so only a tree the test
        ' made is deleted in Finally.
        Dim bNewCompanyKey As Boolean = Registry.CurrentUser.OpenSubKey("Software\Velsatra") Is Nothing
        ' The start can switch the thread's cultures, for example through the language choice.
        ' Both are restored in Finally so later tests run under the original ones.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim uiCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        keyVersion.SetValue("CommonFilesDir", strCommon)
        ' Constructed after the registry is prepared and before the form, so the splash image,
        ' Common and a fresh password file are in place for the start. It is disposed last.
        Dim folder As New ProgramFolder

        Const strUnitKey As String = "Software\Velsatra\PW05 v2.xx\Connections\Ethernet\Unit"
        ' The connection is stored before the start so the program finds it active at launch. The
        ' key is deleted in Finally whether or not it was written here; False there means no error
        ' if it is missing.
        If iUnitPort <> 0 Then
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(strUnitKey)
            key.SetValue("Active", True)
            key.SetValue("IP", "127.0.0.1")
            key.SetValue("Port", iUnitPort.ToString)
        End If

        ' m_Unexpected is shared by all tests, so notes from an earlier test would fail this one.
        m_Unexpected.Clear()
        ' A Windows Forms timer ticks on the UI thread through the message loop. It therefore
        ' fires during DoEvents and inside modal dialogs' own loops, which lets it answer dialogs
        ' that the start shows modally.
        Dim tmrAnswer As New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick, AddressOf AnswerDialogs
        ' An exception in the form's Load goes to Application.ThreadException, as in the program.
        Dim loadError As Exception = Nothing
        ' The lambda captures loadError, so an exception raised in Load and routed to
        ' ThreadException becomes visible to the checks below.
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(sender, e) loadError = e.Exception
        AddHandler Application.ThreadException, onError
        Dim frm As New SoftMain.frmMain
        Try
            tmrAnswer.Start()
            frm.Show()
            ' Pumps the messages queued by Show before the checks read loadError and m_Unexpected.
            Application.DoEvents()
            ' Wraps the Load exception as the inner exception, so the test reports the program's
            ' own error.
            If loadError IsNot Nothing Then Throw New Exception("Start failed", loadError)
            Assert.Empty(m_Unexpected)
            test(frm)
            Assert.Empty(m_Unexpected)
        Finally
            ' The timer stops before the form closes. Any dialog raised by closing would then wait
            ' for a user, so tests that modify a file close it themselves with "No" before
            ' returning.
            RemoveHandler Application.ThreadException, onError
            tmrAnswer.Stop()
            tmrAnswer.Dispose()
            frm.Close()
            Threading.Thread.CurrentThread.CurrentCulture = culture
            Threading.Thread.CurrentThread.CurrentUICulture = uiCulture
            ' Writes the previous value back, or removes the value when none existed before.
            If oPrevious Is Nothing Then keyVersion.DeleteValue("CommonFilesDir") Else keyVersion.SetValue("CommonFilesDir", oPrevious)
            If bNewMicrosoftKey Then Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft", False)
            Registry.CurrentUser.DeleteSubKeyTree(strUnitKey, False)
            ' Cleared so the next test starts with only the default answers.
            m_Operator = Nothing
            ' Runs after the unit key is deleted, and removes the company tree only when this
            ' start created it.
            If bNewCompanyKey Then Registry.CurrentUser.DeleteSubKeyTree("Software\Velsatra", False)
            If IO.Directory.Exists(strCommon) Then IO.Directory.Delete(strCommon, True)
            ' Last step: removes the copied splash image and Common folder, and restores or
            ' deletes ps.ps.
            folder.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Single throws unless exactly one CCUControl sits directly on the form; nested controls are
    ''' not searched.
    ''' </summary>
    Private Shared Function MachineControl(ByVal frm As Form) As SoftMain.CCUControl
        Return frm.Controls.OfType(Of SoftMain.CCUControl)().Single()
    End Function

    Private Shared Function Tabs(ByVal ccu As SoftMain.CCUControl) As TabControl
        ' Find searches all descendants; the first control named DataTabControl is taken.
        Return DirectCast(ccu.Controls.Find("DataTabControl", True)(0), TabControl)
    End Function

    ''' <summary>
    ''' The only tab is the welcome tab, titled with the virtual machine's name. FileInformation is
    ''' Nothing because no marking file is open yet.
    ''' </summary>
    <Fact>
    Public Sub Start_WithoutConnection_ShowsTheMainFormOnTheChosenVirtualMachine()
        WithStartedProgram(Sub(frm)
                               Assert.True(frm.Visible)
                               Assert.StartsWith("PW05 v3.01", frm.Text)
                               Dim ccu As SoftMain.CCUControl = MachineControl(frm)
                               ' The welcome tab of the virtual machine chosen in the no-connection dialog.
                               Assert.Equal(1, Tabs(ccu).TabCount)
                               Assert.Equal(ccu.CUProperties.Name, Tabs(ccu).TabPages(0).Text)
                               Assert.True(ccu.m_UC.bVirtualCU)
                               Assert.Null(ccu.FileInformation)
                               ' The admin password file is made at the first start with the default password.
                               Dim strPass As String = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "ps.ps"))
                               ' The password file holds the default password encrypted with the
                               ' key "tech.sav".
                               Assert.Equal("12345", TFDongle.clsEncryption.DecryptString128Bit(strPass, "tech.sav"))
                               ' The operator OP is seeded with its password.
                               Assert.Equal("OP", CommonStructure.RegEdit.keyOperators.OpenSubKey("OP").GetValue("Password"))
                           End Sub)
    End Sub

    ''' <summary>
    ''' The recent-files entry "0" names a path under a new Guid that is never created, so the file
    ''' is missing when it is chosen.
    ''' </summary>
    <Fact>
    Public Sub RecentFile_MissingWhenChosen_StaysOffTheListWhenItIsRebuilt()
        Dim bNewCompanyKey As Boolean = Registry.CurrentUser.OpenSubKey("Software\Velsatra") Is Nothing
        Dim strMissing As String = IO.Path.Combine(IO.Path.GetTempPath(), "softmain_" & Guid.NewGuid().ToString("N") & ".renrenia")
        Registry.CurrentUser.CreateSubKey("Software\Velsatra\PW05 v2.xx\RecentFiles").SetValue("0", strMissing)
        Try
            WithStartedProgram(Sub(frm)
                                   Dim ccu As SoftMain.CCUControl = MachineControl(frm)
                                   Dim recent As ToolStripMenuItem = DirectCast(MenuItem(ccu, "mnuRecentlyOpened"), ToolStripMenuItem)
                                   ' At the start the list shows the entry even though its file
                                   ' does not exist.
                                   Assert.Equal(strMissing, recent.DropDownItems(0).Text)
                                   recent.DropDownItems(0).PerformClick()
                                   ' Choosing the unit in the units' drop-down rebuilds the list.
                                   AllControls(ccu).OfType(Of ToolStrip).SelectMany(Function(t) t.Items.OfType(Of ToolStripSplitButton)).First(Function(b) b.Name = "btnConnectionConfig").DropDownItems(0).PerformClick()
                                   ' Once the missing file has been chosen, the rebuilt list
                                   ' leaves it out and ends up empty.
                                   Assert.Equal(0, recent.DropDownItems.Count)
                               End Sub)
        Finally
            If bNewCompanyKey Then Registry.CurrentUser.DeleteSubKeyTree("Software\Velsatra", False)
        End Try
    End Sub

    ' The start with the stand-in unit (stubs/ControlUnit) on a free port of 127.0.0.1, holding
    ' the virtual machines' fonts as its own, its markings shortened.
    Private Shared Sub WithConnectedProgram(ByVal test As Action(Of SoftMain.CCUControl, ControlUnit.ControlUnitServer))
        ' The port is given as 0 and the actual port is read back from unit.Port after Start.
        ' TextWriter.Null discards whatever the server writes.
        Using unit As New ControlUnit.ControlUnitServer(0, IO.TextWriter.Null)
            unit.MarkingTime = 300
            ' The unit serves the PO3 fonts copied into the tests' output folder.
            unit.Hold(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common", "Fonts", "PO3"))
            ' Started before the program, so the Ethernet connection stored with its port can be
            ' reached during the start. Using disposes the unit only after the program has been
            ' closed and cleaned up.
            unit.Start()
            WithStartedProgram(Sub(frm) test(MachineControl(frm), unit), unit.Port)
        End Using
    End Sub

    ' An item of the control's menus, by name.
    Private Shared Function MenuItem(ByVal ccu As SoftMain.CCUControl, ByVal strName As String) As ToolStripItem
        ' Declared first so the lambda assigned on the next line can call Items to recurse.
        Dim Items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripItem)) = Nothing
        ' Depth first: each item, then, for drop-down items, all of their nested items. Other
        ' items contribute only themselves.
        Items = Function(c) c.Cast(Of ToolStripItem).SelectMany(Function(i) {i}.Concat(If(TypeOf i Is ToolStripDropDownItem, Items(DirectCast(i, ToolStripDropDownItem).DropDownItems), {})))
        ' Only MenuStrips inside the control are searched. First throws when no item has that
        ' name.
        Return AllControls(ccu).OfType(Of MenuStrip).SelectMany(Function(m) Items(m.Items)).First(Function(i) i.Name = strName)
    End Function

    <Fact>
    Public Sub Start_WithTheUnitOnEthernet_OpensItsTabConnected_AndMarksOnceOnGo()
        WithConnectedProgram(Sub(ccu, unit)
                                 ' A real unit gives the configurator type rather than a virtual
                                 ' machine, with the serial number the unit reports.
                                 Assert.IsType(Of UCTranslation.ControlUnitConfigurator)(ccu.m_UC)
                                 Assert.True(ccu.CUProperties.Connected)
                                 Assert.False(ccu.m_UC.bVirtualCU)
                                 Assert.Equal("CU5G-0001", ccu.CUProperties.Serie)
                                 Assert.Equal("unit", Tabs(ccu).TabPages(0).Text.ToLower)

                                 MenuItem(ccu, "mnuNew").PerformClick()
                                 ' Set before the menu click so the progress form is answered with
                                 ' Go as soon as it appears.
                                 m_Operator = Function(f) If(TypeOf f Is MarkingFile.frmMarkingProgress, "btnGo", Nothing)
                                 MenuItem(ccu, "mnuMarkOnce").PerformClick()
                                 Assert.Equal("MarkingComplete", ccu.m_UC.m_CUStatus.strCodeMessage)
                                 ' Exactly one load command and exactly one go reached the unit,
                                 ' so the file was marked once.
                                 Assert.Equal({"ld ""_temp.renrenia"" 1 n"}, unit.Received.Where(Function(c) c.StartsWith("ld")).ToArray)
                                 Assert.Equal({"go"}, unit.Received.Where(Function(c) c.StartsWith("go")).ToArray)
                             End Sub)
    End Sub

    <Fact>
    Public Sub CoordinatesSetting_MovesTheHeadAndTakesItsPositionForTheBlock()
        WithConnectedProgram(Sub(ccu, unit)
                                 MenuItem(ccu, "mnuNew").PerformClick()
                                 ' Yes to moving the head; there, X 12 and Y 7, Move, then OK.
                                 m_Operator = Function(f)
                                                  If TypeOf f Is MarkingFile.frmUC5GStylusMovement Then
                                                      If unit.Received.Contains("MV A 12 7 U 50") Then Return "btnOk"
                                                      DirectCast(f.Controls.Find("nupX", True)(0), NumericUpDown).Value = 12
                                                      DirectCast(f.Controls.Find("nupY", True)(0), NumericUpDown).Value = 7
                                                      Return "btnMove"
                                                  End If
                                                  ' Any other modal form with a control captioned
                                                  ' "Yes" is answered Yes; non-modal forms are left
                                                  ' alone.
                                                  Return If(f.Modal AndAlso AllControls(f).Any(Function(c) c.Text = "Yes"), "Yes", Nothing)
                                              End Function
                                 MenuItem(ccu, "mnuCoordinatesSetting").PerformClick()
                                 Assert.Contains("MV A 12 7 U 50", unit.Received)
                                 ' Besides the move, the program queried the unit with "OG X"
                                 ' before taking the position for the block.
                                 Assert.Contains("OG X", unit.Received)
                                 ' The first marking-data row takes the head's position 12, 7.
                                 Dim block As DataRow = ccu.CurrentMarkingFileControl.tbMarkingData.Rows(0)
                                 Assert.Equal(12.0, CDbl(block("X")))
                                 Assert.Equal(7.0, CDbl(block("Y")))
                                 ' The file, modified, is closed unsaved.
                                 m_Operator = Function(f) If(f.Modal, "No", Nothing)
                                 MenuItem(ccu, "mnuClose").PerformClick()
                             End Sub)
    End Sub

    <Fact>
    Public Sub Close_YesToSaving_ThenCancelInTheSaveDialog_KeepsTheModifiedFileOpen()
        WithStartedProgram(Sub(frm)
                               Dim ccu As SoftMain.CCUControl = MachineControl(frm)
                               MenuItem(ccu, "mnuNew").PerformClick()
                               ' A new file holds one block, so adding one makes the two checked
                               ' below.
                               MenuItem(ccu, "mnuAddBlock").PerformClick()
                               ' Yes to saving the modifications, then Cancel in the save dialog.
                               m_Operator = Function(f) If(f.Modal, If(AllControls(f).Any(Function(c) c.Text = "Yes"), "Yes", "Cancel"), Nothing)
                               MenuItem(ccu, "mnuClose").PerformClick()
                               ' Two tabs, the welcome tab and the file. The trailing asterisk
                               ' marks the title of a modified file.
                               Assert.Equal(2, Tabs(ccu).TabCount)
                               Assert.EndsWith("*", Tabs(ccu).SelectedTab.Text)
                               Assert.Equal(2, ccu.CurrentMarkingFileControl.NumberOfBlocks)
                               ' The second close answers No to saving, so the tab closes without
                               ' a file being written.
                               m_Operator = Function(f) If(f.Modal, "No", Nothing)
                               MenuItem(ccu, "mnuClose").PerformClick()
                           End Sub)
    End Sub

    <Fact>
    Public Sub Language_ChosenOnTheWelcomeTab_WithAFileOpen_RefreshesTheFile()
        WithStartedProgram(Sub(frm)
                               Dim ccu As SoftMain.CCUControl = MachineControl(frm)
                               MenuItem(ccu, "mnuNew").PerformClick()
                               ' Selecting the welcome tab before choosing the language is the
                               ' case under test.
                               Tabs(ccu).SelectedIndex = 0
                               MenuItem(ccu, "mnuAnglais").PerformClick()
                               ' The file's tab is still there after the refresh.
                               Assert.Equal(2, Tabs(ccu).TabCount)
                           End Sub)
    End Sub

    ''' <summary>
    ''' The same resumption is checked through both production menu items.
    ''' </summary>
    <Theory>
    <InlineData("mnuBatchModeProduction")>
    <InlineData("mnuProductionIntegratedBatch")>
    Public Sub BatchProduction_TextDataResumedAtTheNextRecord_OpensTheNextRecordsFile(ByVal strMenu As String)
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "softmain_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strFolder)
        Try
            WithConnectedProgram(Sub(ccu, unit)
                                     Dim uc As UCTranslation.Uc = ccu.m_UC
                                     For Each strName As String In {"job", "next"}
                                         ' Writes two marking files, job and next, in the text
                                         ' file format from an unadded new row and empty clones of
                                         ' the tables.
                                         uc.ConvertToTextFileFormat(uc.tbFilesInformations.NewRow(), uc.tbBlocks.Clone(), uc.tbCounters.Clone(), uc.tbVariables.Clone(), IO.Path.Combine(strFolder, strName & ".renrenia"), False)
                                     Next
                                     ' Rows 1 and 2 of the text data name job and next; row 1's batch
                                     ' was interrupted after 2 markings.
                                     IO.File.WriteAllText(IO.Path.Combine(strFolder, "data.txt"), "job;5" & vbCrLf & "next;5" & vbCrLf)
                                     ' Field 0 of each record names the marking file and field 1
                                     ' holds its batch of 5. The current row is 1, and 2 of its 5
                                     ' markings are done.
                                     With ccu.ApplicationParameters.ProductionMode
                                         .iSelectionMode = CommonStructure.SelectionModeEnum.ASCII
                                         .strASCIIFilePath = IO.Path.Combine(strFolder, "data.txt")
                                         .bASCIIHeader = False
                                         .iASCIIMaskFieldIndex = 0
                                         .iASCIICurrentRow = 1
                                         .iASCIIInputedBatch = 5
                                         .iASCIIInputedBatchCurrentValue = 2
                                         .iASCIIBatchFieldIndex = 1
                                         .iASCIIIntegratedBatchCurrentValue = 2
                                         .strMarkingFilesFolder = strFolder
                                         .bDisplayValidationBoxInAutomatedProduction = True
                                     End With
                                     ' The next record on resuming, OK to the number, then the file to
                                     ' mark is noted and refused; the waiting form closes by itself.
                                     Dim strValidated As String = Nothing
                                     m_Operator = Function(f)
                                                      ' An empty answer is not Nothing, so the waiting
                                                      ' form is never noted as unexpected.
                                                      If TypeOf f Is ProductionMode.frmWaitingData Then Return ""
                                                      ' The last radio button is taken as the next-record
                                                      ' choice before OK.
                                                      If TypeOf f Is ProductionMode.frmResumeProduction Then AllControls(f).OfType(Of RadioButton).Last.Checked = True : Return "OK"
                                                      ' Only a visible batch form is answered.
                                                      If TypeOf f Is ProductionMode.frmBatch AndAlso f.Visible Then Return "btnOk"
                                                      If TypeOf f IsNot ProductionMode.frmValidationBox Then Return Nothing
                                                      ' Records which file the program offered before
                                                      ' refusing it with Cancel.
                                                      strValidated = f.Controls.Find("lblMarkingFile", True)(0).Text
                                                      Return "btnCancel"
                                                  End Function
                                     ' The integrated-batch item is off in the text mode; it is switched on here.
                                     Dim item As ToolStripItem = MenuItem(ccu, strMenu)
                                     ' item.Enabled is forced to True here.
                                     item.Enabled = True
                                     item.PerformClick()
                                     ' Resuming at the next record moves from row 1 to row 2,
                                     ' whose first field names next.renrenia.
                                     Assert.Equal("next.renrenia", strValidated)
                                     Assert.Equal(2, ccu.ApplicationParameters.ProductionMode.iASCIICurrentRow)
                                 End Sub)
        Finally
            ' Runs even when the test fails, and removes the marking files and the text data.
            IO.Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub BulkModifications_OnAListStartingWithAComma_ChangesTheListedBlock()
        WithStartedProgram(Sub(frm)
                               Dim ccu As SoftMain.CCUControl = MachineControl(frm)
                               MenuItem(ccu, "mnuNew").PerformClick()
                               ' Block 1 in a list typed ",1", and a new height for it.
                               m_Operator = Function(f)
                                                If Not TypeOf f Is MarkingFile.frmBulkModifications Then Return Nothing
                                                ' The range option with the list ",1" checks that a
                                                ' leading comma still selects block 1.
                                                DirectCast(f.Controls.Find("rdbBlockRange", True)(0), RadioButton).Checked = True
                                                f.Controls.Find("txtRange", True)(0).Text = ",1"
                                                DirectCast(f.Controls.Find("chkHeight", True)(0), CheckBox).Checked = True
                                                DirectCast(f.Controls.Find("nudHeight", True)(0), NumericUpDown).Value = 4
                                                Return "btnOk"
                                            End Function
                               MenuItem(ccu, "mnuBulkModifications").PerformClick()
                               ' The first block row takes the new height 4.
                               Assert.Equal(4.0, CDbl(ccu.CurrentMarkingFileControl.tbBlock.Rows(0)("HEIGHT")))
                               m_Operator = Function(f) If(f.Modal, "No", Nothing)
                               MenuItem(ccu, "mnuClose").PerformClick()
                           End Sub)
    End Sub
End Class
