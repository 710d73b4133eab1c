Imports CommonStructure
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Every test here deletes and rewrites the same HKCU key tree and may create or delete the same
''' AppData folder, so the shared xUnit collection keeps these tests from running in parallel with
''' each other or with other tests in that collection.
''' </summary>
<Collection("Registry")>
Public Class GallelioTests
    ' The program keeps its settings under HKCU\Software\Dalretix\Gallelio and reads the fonts and
    ' logos of its virtual machines from the user's AppData folder, where an installation puts
    ' them: the test puts there the files shipped with the virtual machines (014).
    Private Shared ReadOnly strCompanyPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Dalretix")
    ''' <summary>
    ''' The admin password file lives in the folder the process was started from. FirstStart writes
    ''' it only when it is given a stored password, and the first-start test reads back what the
    ''' program itself wrote there.
    ''' </summary>
    Private Shared ReadOnly strPassFile As String = Application.StartupPath & "\ps.ps"

    ''' <summary>
    ''' Starts the program as its Main does (frmMain created and shown) on a first start with no
    ''' connection configured (an admin password file may be there already). onDialog gets each
    ''' modal dialog the start opens, from a timer that runs inside the dialog's loop.
    ''' </summary>
    Private Shared Sub FirstStart(ByVal iLanguage As Integer, ByVal onDialog As Action(Of Form), ByVal test As Action(Of Gallelio.frmMain), Optional ByVal strStoredAdminPassword As String = Nothing, Optional ByVal saved As Action(Of RegistryKey) = Nothing, Optional ByVal iUnitPort As Integer = 0)
        ' Deleting the whole vendor tree (False means a missing key raises no error) means each
        ' start sees no settings left by an earlier test. The Finally block deletes it again on
        ' the way out.
        Registry.CurrentUser.DeleteSubKeyTree("Software\Dalretix", False)
        ' With iLanguage 0 no Language value exists, which is what makes the program open its
        ' language dialog. Any other value is stored as a registry integer, for example 2057, and
        ' the start reads it instead of asking.
        If iLanguage <> 0 Then Registry.CurrentUser.CreateSubKey("Software\Dalretix\Gallelio\Configuration").SetValue("Language", iLanguage)
        ' Settings an earlier session saved, under the program's key.
        If saved IsNot Nothing Then saved(Registry.CurrentUser.CreateSubKey("Software\Dalretix\Gallelio"))
        ' An Ethernet connection to a unit on 127.0.0.1, as the connection wizard stores it.
        If iUnitPort <> 0 Then
            ' The saved callback has already run, so this key is added alongside any settings it
            ' seeded.
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Dalretix\Gallelio\Connections\Ethernet\Unit")
            ' SetValue with a Boolean writes its string form, "True", as a string value.
            key.SetValue("Active", True)
            key.SetValue("IP", "127.0.0.1")
            ' The port is written as text, not as a number, in the same form the Active flag is
            ' stored.
            key.SetValue("Port", iUnitPort.ToString)
        End If
        ' This is checked before CopyFolder creates the folder. Cleanup then deletes the company
        ' folder only when this start created it, so a folder that already existed on the machine
        ' is left in place.
        Dim bNewData As Boolean = Not IO.Directory.Exists(strCompanyPath)
        ' The fonts and logos shipped next to the test assembly are copied over whatever is
        ' already there, because CopyFolder overwrites files.
        CopyFolder(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common"), IO.Path.Combine(strCompanyPath, "Gallelio"))
        ' ProgramFolder is created before the form and is the last thing disposed in the cleanup.
        Dim folder As New ProgramFolder
        ' The password is encrypted with the same routine and key that the first-start test uses
        ' to decrypt, so the program reads it as if an earlier session had saved it.
        If strStoredAdminPassword IsNot Nothing Then IO.File.WriteAllText(strPassFile, TFDongle.clsEncryption.EncryptString128Bit(strStoredAdminPassword, "tech.sav"))

        ' The program changes the thread cultures when a language is chosen, as the language tests
        ' assert. Both cultures are saved here and restored in the Finally block, so the next test
        ' on this thread starts in the original culture.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim uiCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        Dim main As New Gallelio.frmMain
        Try
            ' Show runs with a timer that hands each modal dialog opened during the start
            ' (language, then no connection) to onDialog once. Show returns only after those
            ' dialogs' loops have ended.
            Dialogs(AddressOf main.Show, onDialog)
            ' Handles messages posted while the form was being shown, so the test sees the form in
            ' its settled state.
            Application.DoEvents()
            ' Everything the test asserts runs while the form is open. Any exception still goes
            ' through the cleanup below.
            test(main)
        Finally
            ' The nested Try makes sure that a Close that throws still restores the cultures, the
            ' registry and the folder.
            Try
                ' Closing a shown form disposes it.
                If Not main.IsDisposed Then main.Close()
            Finally
                ' Restored before the registry is cleared, whatever culture the program or the
                ' test switched to.
                Threading.Thread.CurrentThread.CurrentCulture = culture
                Threading.Thread.CurrentThread.CurrentUICulture = uiCulture
                ' Removes the settings the program wrote during the test, for example operators,
                ' Language and LastAccessAdmin.
                Registry.CurrentUser.DeleteSubKeyTree("Software\Dalretix", False)
                ' The deletion is recursive, so it also removes the copied Common files.
                If bNewData Then IO.Directory.Delete(strCompanyPath, True)
                ' Disposed last, after the form is closed and the data removed.
                folder.Dispose()
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Copies the tree recursively: files at each level first, then one recursive call for each
    ''' subfolder. Existing files are overwritten, and empty subfolders are created too.
    ''' </summary>
    Private Shared Sub CopyFolder(ByVal strFrom As String, ByVal strTo As String)
        ' CreateDirectory does nothing when the folder exists, so a second start into the same
        ' AppData folder works.
        IO.Directory.CreateDirectory(strTo)
        For Each strFile As String In IO.Directory.GetFiles(strFrom)
            IO.File.Copy(strFile, IO.Path.Combine(strTo, IO.Path.GetFileName(strFile)), True)
        Next
        For Each strDir As String In IO.Directory.GetDirectories(strFrom)
            CopyFolder(strDir, IO.Path.Combine(strTo, IO.Path.GetFileName(strDir)))
        Next
    End Sub

    ''' <summary>
    ''' Controls.Find searches all descendants. The first match is returned, and the cast fails with
    ''' an exception if the control has another type. An empty result makes the index (0) throw, so
    ''' a wrong name fails the test at the lookup.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    ' An item of the control's main menu, by name.
    Private Shared Function MenuItem(ByVal ccu As Gallelio.CCUControl, ByVal name As String) As ToolStripItem
        ' Menu items are ToolStripItems, not controls, so Controls.Find cannot reach them. Instead
        ' a stack is seeded with the strip's top-level items and each popped item's drop-down
        ' children are pushed in turn.
        Dim pending As New Stack(Of ToolStripItem)(Find(Of MenuStrip)(ccu, "msMainMenu").Items.Cast(Of ToolStripItem))
        ' The search is depth-first. Because a stack pops the last pushed item first, the last
        ' top-level menu is searched before the first, so with duplicate names the match found in
        ' that order wins.
        While pending.Count > 0
            Dim item As ToolStripItem = pending.Pop
            ' Ordinal string comparison on the item's Name, not its Text, so the lookup works
            ' whatever language the menus are in.
            If item.Name = name Then Return item
            ' Only drop-down items (menus and submenus) have children. Separators and plain items
            ' end their branch.
            If TypeOf item Is ToolStripDropDownItem Then
                For Each child As ToolStripItem In DirectCast(item, ToolStripDropDownItem).DropDownItems
                    pending.Push(child)
                Next
            End If
        End While
        ' Callers use the result directly, so an unknown name makes them throw a
        ' NullReferenceException.
        Return Nothing
    End Function

    ' The no-connection dialog: first virtual machine, OK.
    Private Shared Sub ChooseFirstVirtualMachine(ByVal f As Form)
        ' The list keeps its order from the dialog, so the first item is whichever machine the
        ' dialog lists first. Selecting it is what enables OK to pick it.
        Find(Of ListView)(f, "lvVirtualMachines").Items(0).Selected = True
        ' PerformClick runs the button's handler inside the dialog's own loop, and the dialog
        ' closes from there.
        Find(Of Button)(f, "btnOk").PerformClick()
    End Sub

    <Fact>
    Public Sub Start_WithoutConnection_OffersVirtualMachinesAndOpensTheChosenOneInItsTab()
        ' Each dialog opened during the start is recorded by type name, in the order the timer
        ' handed it over.
        Dim dialogs As New List(Of String)
        ' Language 2057 is stored in advance, so no language dialog is expected and the only
        ' dialog is the one offering virtual machines.
        FirstStart(2057,
                   Sub(f)
                       dialogs.Add(f.GetType.Name)
                       ChooseFirstVirtualMachine(f)
                   End Sub,
                   Sub(main)
                       ' An exact one-element sequence proves that no other modal dialog, such as
                       ' a login or a language dialog, opened during the start.
                       Assert.Equal(New String() {"frmNoConnections"}, dialogs.ToArray)
                       Assert.True(main.Visible)
                       ' The title prefix is what the program builds from its version, checked
                       ' only by its start.
                       Assert.StartsWith("Gallelio v", main.Text)

                       ' One control for the chosen machine, built offline as the unit it stands for.
                       Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                       ' The chosen virtual machine is built with the same configurator type as a
                       ' real unit, as the connected start also asserts, but it stays offline.
                       Assert.IsType(Of UCTranslation.ControlUnitConfigurator)(ccu.m_UC)
                       ' The offline flag checked here is what the real-unit start sees as True.
                       Assert.False(ccu.CUProperties.Connected)
                       Assert.False(String.IsNullOrEmpty(ccu.CUProperties.Name))
                       ' The only tab is the machine's starting tab, since no marking file has
                       ' been opened yet.
                       Assert.Equal(1, Find(Of TabControl)(ccu, "DataTabControl").TabCount)

                       ' The first start seeds the OP operator and the admin password file.
                       Assert.Equal("OP", Registry.CurrentUser.OpenSubKey("Software\Dalretix\Gallelio\Operators\OP").GetValue("Password"))
                       ' Trim removes any line end around the stored text before it is decrypted.
                       ' No stored password was passed, so the program wrote this file itself.
                       Dim strStored As String = IO.File.ReadAllText(strPassFile).Trim
                       ' Decrypting with the key FirstStart uses gives the default password that a
                       ' first start seeds.
                       Assert.Equal("12345", TFDongle.clsEncryption.DecryptString128Bit(strStored, "tech.sav"))
                       ' The same default reaches the control's parameters, so the file and memory
                       ' agree.
                       Assert.Equal("12345", ccu.ApplicationParameters.AdminPass)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Start_WithNoLanguageStored_AsksOnceAndStoresTheChosenCulture()
        ' Used to check both which dialogs open and the order they open in.
        Dim dialogs As New List(Of String)
        ' Language 0 leaves the registry without a Language value, so the language dialog opens
        ' before the no-connection dialog.
        FirstStart(0,
                   Sub(f)
                       dialogs.Add(f.GetType.Name)
                       ' Both dialogs come through the same callback, so the form type decides
                       ' which one is being answered.
                       If TypeOf f Is Gallelio.frmLanguage Then
                           ' The list follows the Language menu: fr, en, de ...
                           Find(Of ComboBox)(f, "cmbLanguage").SelectedIndex = 2
                           ' OK stores the culture of the chosen index and lets the start go on to
                           ' the machine dialog.
                           Find(Of Button)(f, "btnOK").PerformClick()
                       Else
                           ' Any other dialog must be the no-connection one here, answered as in
                           ' the other tests.
                           ChooseFirstVirtualMachine(f)
                       End If
                   End Sub,
                   Sub(main)
                       ' The language is asked first, then the machine, and each is asked exactly
                       ' once.
                       Assert.Equal(New String() {"frmLanguage", "frmNoConnections"}, dialogs.ToArray)
                       ' Index 2 of the list gave 1031, stored as a registry integer and read back
                       ' as the boxed Integer that Assert.Equal compares.
                       Assert.Equal(1031, Registry.CurrentUser.OpenSubKey("Software\Dalretix\Gallelio\Configuration").GetValue("Language"))
                       ' The thread's UI culture was switched during the start. FirstStart
                       ' restores it afterwards.
                       Assert.Equal(1031, Threading.Thread.CurrentThread.CurrentUICulture.LCID)
                       Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                       ' The File menu's text comes from the resources of the chosen culture, here
                       ' the German "Datei".
                       Assert.Equal("Datei", MenuItem(ccu, "mnuFile").Text)

                       ' The Language menu changes it again, stores the menu's culture and reads
                       ' the texts again from that culture's table (fr-FR at the next start).
                       MenuItem(ccu, "mnuFrancais").PerformClick()
                       ' The French menu item writes 1036, a specific culture, for the next start.
                       Assert.Equal(1036, Registry.CurrentUser.OpenSubKey("Software\Dalretix\Gallelio\Configuration").GetValue("Language"))
                       ' The running thread gets the neutral "fr" culture, not the specific one
                       ' that was stored.
                       Assert.Equal("fr", Threading.Thread.CurrentThread.CurrentUICulture.Name)
                       ' The texts are reloaded from the French table at once, with no restart.
                       Assert.Equal("Fichier", MenuItem(ccu, "mnuFile").Text)
                       MenuItem(ccu, "mnuAnglais").PerformClick()
                       ' The English item brings the File text back, which proves the reload also
                       ' works in the other direction.
                       Assert.Equal("File", MenuItem(ccu, "mnuFile").Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Start_ReadsTheStoredAdminPassword_AndQuitStoresTheAccessMode()
        ' "Secret 7" is passed as the stored admin password, so the encrypted file exists before
        ' frmMain is constructed.
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                       ' The control's parameters hold what the program decrypted from that file,
                       ' not the default.
                       Assert.Equal("Secret 7", ccu.ApplicationParameters.AdminPass)
                       ' Quit closes the main form from inside its own menu handler.
                       MenuItem(ccu, "mnuQuit").PerformClick()
                       ' Closing a shown form disposes it, so IsDisposed proves that Quit really
                       ' closed the form and did not just hide it.
                       Assert.True(main.IsDisposed)
                       ' Quit writes the access mode with SetValue of a Boolean, which reads back
                       ' as the string "True".
                       Assert.Equal("True", Registry.CurrentUser.OpenSubKey("Software\Dalretix\Gallelio\Configuration").GetValue("LastAccessAdmin"))
                   End Sub, "Secret 7")
    End Sub

    <Fact>
    Public Sub CurrentRecordStartTable_ResetsTheRowTheNextStartReads()
        ' The saved callback seeds the ASCII selection mode and row 7 before the start, so the
        ' program loads them as settings from an earlier session.
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' Every modal form gets Yes, which answers the reset's confirmation.
                       ' Non-modal forms return Nothing and are left alone. Using stops the timer
                       ' once the click has returned.
                       Using tmr As Timer = Operate(Function(f) If(f.Modal, "Yes", Nothing))
                           ' The reset runs from the menu item of the machine's control, while the
                           ' timer answers its prompt.
                           MenuItem(main.Controls.OfType(Of Gallelio.CCUControl).Single, "mnuCurrentRecordStartTable").PerformClick()
                       End Using
                       ' CInt accepts both an integer and a string in the registry. Row 7 going to
                       ' row 1 proves the reset wrote the setting back right away, not only in
                       ' memory.
                       Assert.Equal(1, CInt(Registry.CurrentUser.OpenSubKey("Software\Dalretix\Gallelio\Production\ASCII").GetValue("CurrentRow")))
                   End Sub, saved:=Sub(key)
                                       ' Stores the enum as a plain Integer, the form the program
                                       ' reads at start.
                                       key.CreateSubKey("Production").SetValue("SelectionMode", CInt(SelectionModeEnum.ASCII))
                                       key.CreateSubKey("Production\ASCII").SetValue("CurrentRow", 7)
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Only the Reinit flag under Production\Manual is seeded before the start.
    ''' </summary>
    <Fact>
    Public Sub Start_AutomaticReinitSaved_IsOnForTheProductionByMarkingFiles()
        ' After the start, the checked state of the menu item must reflect the saved flag.
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The production by marking files reads the menu item's check.
                       Assert.True(DirectCast(MenuItem(main.Controls.OfType(Of Gallelio.CCUControl).Single, "mnuAutomaticallyReinitSelection"), ToolStripMenuItem).Checked)
                   End Sub, saved:=Sub(key) key.CreateSubKey("Production\Manual").SetValue("ReinitMarkingFilesSelection", True))
    End Sub

    ''' <summary>
    ''' A cancelled language choice must still let the program start.
    ''' </summary>
    <Fact>
    Public Sub Start_WithNoLanguageStored_LanguageCancelled_StartsInUKEnglish()
        FirstStart(0,
                   Sub(f)
                       ' Closing the language dialog without OK is the cancel. The machine dialog
                       ' is then answered as usual.
                       If TypeOf f Is Gallelio.frmLanguage Then f.Close() Else ChooseFirstVirtualMachine(f)
                   End Sub,
                   Sub(main)
                       Assert.True(main.Visible)
                       ' With no language stored and none chosen, the UI culture is 2057 at the
                       ' end of the start.
                       Assert.Equal(2057, Threading.Thread.CurrentThread.CurrentUICulture.LCID)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Start_ReadsTheOperatorsDatabaseProfileRight_AndLeavesTheirCommentRight()
        ' Only the DatabaseProfile right is saved before the start.
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' OperatorAccess is read after the start, so it shows what the program
                       ' loaded from the registry.
                       Dim access As OperatorAccessStruct = main.Controls.OfType(Of Gallelio.CCUControl).Single.ApplicationParameters.OperatorAccess
                       Assert.True(access.DatabaseProfile)
                       ' Comment was never stored, so it must stay False and not be set along with
                       ' its neighbour.
                       Assert.False(access.Comment)
                   End Sub, saved:=Sub(key) key.CreateSubKey("OperatorAccess").SetValue("DatabaseProfile", True))
    End Sub

    ''' <summary>
    ''' The path below never exists, so each pass of the production finds only missing files.
    ''' </summary>
    <Fact>
    Public Sub ProductionByMarkingFiles_WithReinitAndOnlyMissingFiles_StopsAfterAPassThatMarksNothing()
        ConnectedStart(Sub(ccu, unit, dialogs)
                           ' A fresh GUID in the temp folder is a path no earlier run created, so
                           ' the "file missing" box shows on every pass.
                           ccu.ApplicationParameters.ProductionMode.strMarkingFilesPathList = {IO.Path.Combine(IO.Path.GetTempPath(), "gallelio_" & Guid.NewGuid().ToString("N") & ".renrenia")}
                           ' Reinit is set on by hand in the running control, without a registry
                           ' value.
                           Dim reinit As ToolStripMenuItem = DirectCast(MenuItem(ccu, "mnuAutomaticallyReinitSelection"), ToolStripMenuItem)
                           ' With reinit checked, the production would run the list again after
                           ' each pass.
                           reinit.Checked = True
                           ' OK to each "file missing" box; past five boxes reinit is turned off, so a run
                           ' that would go on for ever ends.
                           Dim boxes As New HashSet(Of Form)
                           ' Returning Nothing for non-modal forms leaves the main window alone.
                           ' Only modal message boxes are counted and answered.
                           Using tmr As Timer = Operate(Function(f)
                                                            If Not f.Modal Then Return Nothing
                                                            ' A HashSet counts each box once, even when the
                                                            ' timer sees the same open box on several ticks.
                                                            boxes.Add(f)
                                                            ' With the sixth distinct box, reinit is switched
                                                            ' off, so a run that never stopped by itself would
                                                            ' end there instead of hanging the test.
                                                            If boxes.Count > 5 Then reinit.Checked = False
                                                            ' OK is pressed on every modal box, including the
                                                            ' last one that ends the run.
                                                            Return "OK"
                                                        End Function)
                               ' Runs the production inside the menu handler. The click returns
                               ' only when the run ends.
                               MenuItem(ccu, "mnuProductionMarkingFiles").PerformClick()
                           End Using
                           ' Two distinct boxes, far below the safety limit of six, mean the run
                           ' stopped on its own after a pass that marked nothing.
                           Assert.Equal(2, boxes.Count)
                       End Sub)
    End Sub

    <Fact>
    Public Sub Login_PreselectsTheUserOfTheSession()
        ' Collects the user text the login form shows when it opens, once for each login.
        Dim preselected As New List(Of String)
        ' The session starts as admin, so the first login form opens for the admin user.
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The admin session's login form: the operator OP logs in; the operator's: cancelled.
                       Using tmr As New Timer With {.Interval = 100}
                           ' Timer ticks still fire inside the login form's modal loop, every 100
                           ' ms.
                           AddHandler tmr.Tick, Sub()
                                                    ' The login form is looked up among the open forms
                                                    ' by type, since its caller does not hand it over.
                                                    Dim login As Form = Application.OpenForms.OfType(Of UsersManagement.frmLoginV2).FirstOrDefault
                                                    ' A login form that is not yet visible, or is closed
                                                    ' but still listed, is skipped until a later tick.
                                                    If login Is Nothing OrElse Not login.Visible Then Return
                                                    Dim users As ComboBox = Find(Of ComboBox)(login, "cmbUsers")
                                                    ' The text shown on opening is the preselected user,
                                                    ' recorded before the selection is changed.
                                                    preselected.Add(users.Text)
                                                    ' Index 1 is the OP operator that the first start
                                                    ' seeds.
                                                    users.SelectedIndex = 1
                                                    ' The first login is accepted and the second
                                                    ' cancelled, so both sessions' preselections are
                                                    ' recorded.
                                                    Find(Of Button)(login, If(preselected.Count = 1, "btnOk", "btnCancel")).PerformClick()
                                                End Sub
                           ' Started only after the handler is attached, so no tick runs with an
                           ' empty handler.
                           tmr.Start()
                           Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                           ' Opens the first login form, which the timer answers with OK as OP.
                           MenuItem(ccu, "mnuLogin").PerformClick()
                           ' Logging in as OP ends admin mode.
                           Assert.False(ccu.ApplicationParameters.AdminMode)
                           ' The second login form, opened in OP's session, is cancelled by the
                           ' timer.
                           MenuItem(ccu, "mnuLogin").PerformClick()
                       End Using
                   End Sub)
        ' Checked after FirstStart has returned, through the list the lambda captured. Case is
        ' ignored because the program may store user names in another case.
        Assert.Equal(New String() {"Admin", "OP"}, preselected.ToArray, StringComparer.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub Login_Twice_KeepsOneSpaceBeforeTheUserInTheTitle()
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' Logging in as OP twice is what would add a second space to the title.
                       For i As Integer = 1 To 2
                           ' Each login form is answered once from inside its loop: OP is chosen,
                           ' then OK.
                           Dialogs(Sub() MenuItem(main.Controls.OfType(Of Gallelio.CCUControl).Single, "mnuLogin").PerformClick(),
                                   Sub(f)
                                       Find(Of ComboBox)(f, "cmbUsers").SelectedIndex = 1
                                       Find(Of Button)(f, "btnOk").PerformClick()
                                   End Sub)
                       Next
                       ' The title ends with the user in brackets after a single space.
                       Assert.EndsWith(" [OP]", main.Text, StringComparison.OrdinalIgnoreCase)
                       ' No double space anywhere proves the second login replaced the suffix
                       ' instead of adding to it.
                       Assert.DoesNotContain("  ", main.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AdminPassword_AfterItsMessage_TheDialogIsDisposedOnceClosed()
        ' Under Mono a dialog owns the message boxes it showed: left undisposed, its finalizer lays
        ' it out on the finalizer thread, where GDI+ fails and the process ends.
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' Keeps the password dialog so that it can be closed from the message box's
                       ' turn and checked afterwards.
                       Dim dialog As Form = Nothing
                       ' Dialogs hands over the password dialog first, then the message box opened
                       ' over it.
                       Dialogs(AddressOf MenuItem(main.Controls.OfType(Of Gallelio.CCUControl).Single, "mnuAdminPassword").PerformClick,
                               Sub(f)
                                   ' A wrong password; its message is closed, then the dialog.
                                   If TypeOf f Is Gallelio.frmAdminPassword Then
                                       ' Stored for the message box's turn and for the final
                                       ' check.
                                       dialog = f
                                       ' Any password other than the current one gets the error
                                       ' message.
                                       Find(Of TextBox)(f, "txtCurrentPassword").Text = "wrong"
                                       ' BeginInvoke posts the click to run after this tick
                                       ' returns. The message box's modal loop then starts from
                                       ' the dialog's loop, not inside the timer handler that is
                                       ' still running.
                                       f.BeginInvoke(New MethodInvoker(AddressOf Find(Of Button)(f, "btnOk").PerformClick))
                                   Else
                                       ' The message box is closed first, which returns control to
                                       ' the dialog's OK handler.
                                       f.Close()
                                       ' Then the password dialog itself is closed. Closing a
                                       ' modal dialog hides it rather than disposing it, unless
                                       ' its caller disposes it.
                                       dialog.Close()
                                   End If
                               End Sub)
                       ' Disposal shows that the program disposes the dialog once it has closed.
                       Assert.True(dialog.IsDisposed)
                   End Sub)
    End Sub

    ' The file dialog the program shows (Mono's: a modal form), answered with a path.
    Private Shared Sub AnswerFileDialog(ByVal f As Form, ByVal strPath As String)
        ' Walks every control depth-first with a stack, because the file name box may be nested in
        ' panels.
        Dim controls As New Stack(Of Control)(f.Controls.Cast(Of Control))
        While controls.Count > 0
            Dim c As Control = controls.Pop
            ' Only editable combo boxes (DropDown style) take typed text. Each one gets the path,
            ' and the file name box is one of them.
            If TypeOf c Is ComboBox AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = strPath
            For Each child As Control In c.Controls
                controls.Push(child)
            Next
        End While
        ' The accept button confirms the typed name. A form without one, or with a non-Button
        ' accept control, makes the cast or the call throw.
        DirectCast(f.AcceptButton, Button).PerformClick()
    End Sub

    <Fact>
    Public Sub MarkingFile_NewWithABlockAdded_IsSavedClosedAndOpenedAgain()
        ' A unique temp path keeps parallel or repeated runs apart. The Finally block deletes it,
        ' and File.Delete raises no error if the file was never written.
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "gallelio_" & Guid.NewGuid().ToString("N") & ".renrenia")
        ' Counts every modal form the timer answers, so the number of dialogs the whole sequence
        ' opened can be checked.
        Dim dialogs As New List(Of String)
        Try
            ' A pneumatic machine, whose strength goes by steps of 25, as the first one the dialog shows.
            FirstStart(2057,
                       Sub(f)
                           ' The machine is picked by its list text, not by position, so the test
                           ' uses the same model whatever order the list has.
                           Find(Of ListView)(f, "lvVirtualMachines").Items.Cast(Of ListViewItem).First(Function(item) item.Text = "xf530p").Selected = True
                           Find(Of Button)(f, "btnOk").PerformClick()
                       End Sub,
                       Sub(main)
                           Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                           ' Kept across the sequence to read the tab count and the selected tab.
                           Dim tabs As TabControl = Find(Of TabControl)(ccu, "DataTabControl")
                           ' The file dialogs (and any other modal form, closed and named) are answered
                           ' from a timer running inside their loop.
                           Dim tmr As New Timer With {.Interval = 100}
                           ' Only the first modal form found is handled on each tick (Exit For),
                           ' so each dialog is answered on its own tick.
                           AddHandler tmr.Tick, Sub()
                                                    For Each f As Form In Application.OpenForms
                                                        If f.Modal Then
                                                            dialogs.Add(f.GetType.Name)
                                                            ' A form with an accept button is taken as a file
                                                            ' dialog and answered with the path. Any other modal
                                                            ' form is closed, which cancels it.
                                                            If f.AcceptButton IsNot Nothing Then AnswerFileDialog(f, strPath) Else f.Close()
                                                            Exit For
                                                        End If
                                                    Next
                                                End Sub
                           ' Running before the first click, the timer catches the Save and Open
                           ' dialogs the menu items open.
                           tmr.Start()
                           Try
                               ' A new file opens in a new tab, selected.
                               MenuItem(ccu, "mnuNew").PerformClick()
                               ' The tab's Tag carries the marking file shown in it, which is how
                               ' the test reaches the data behind the tab.
                               Dim file As MarkingFile.MarkingFile = DirectCast(tabs.SelectedTab.Tag, MarkingFile.MarkingFile)
                               ' A new file starts with one block. Add Block makes two.
                               Assert.Equal(1, file.NumberOfBlocks)
                               MenuItem(ccu, "mnuAddBlock").PerformClick()
                               Assert.Equal(2, file.NumberOfBlocks)
                               Dim text As New Collection
                               ' The collection holds one entry with two lines, kept apart by a
                               ' line feed.
                               text.Add("FreeText" & vbLf & "AB-12")
                               Dim strText As String = Nothing
                               ' The helper fills strText ByRef with the text form the data table
                               ' stores.
                               MethodsProvider.GetStringFromDataCollection(text, strText)
                               ' Row 1 is the second block, the one just added.
                               file.tbMarkingData.Rows(1)("TEXT") = strText

                               ' Save on a file that has no path yet opens the file dialog,
                               ' answered with strPath.
                               MenuItem(ccu, "mnuSave").PerformClick()
                               Assert.True(IO.File.Exists(strPath))
                               ' After saving, the tab is named after the file without its
                               ' extension, with no modified mark.
                               Assert.Equal(IO.Path.GetFileNameWithoutExtension(strPath), tabs.SelectedTab.Text)
                               ' Closing the saved file asks nothing and leaves only the machine's
                               ' starting tab.
                               MenuItem(ccu, "mnuClose").PerformClick()
                               Assert.Equal(1, tabs.TabCount)

                               ' Open's file dialog gets the same path, so the saved file comes
                               ' back in a new tab.
                               MenuItem(ccu, "mnuOpen").PerformClick()
                               Assert.Equal(2, tabs.TabCount)
                               file = DirectCast(tabs.SelectedTab.Tag, MarkingFile.MarkingFile)
                               ' The reopened file keeps both blocks and the second block's text,
                               ' so save and load round-trip.
                               Assert.Equal(2, file.NumberOfBlocks)
                               Assert.Equal(strText, CStr(file.tbMarkingData.Rows(1)("TEXT")))

                               ' The file already open, opened again or from Recently open, is the same tab.
                               MenuItem(ccu, "mnuOpen").PerformClick()
                               ' The first entry of the recent list is the file just opened.
                               DirectCast(MenuItem(ccu, "mnuRecentlyOpened"), ToolStripMenuItem).DropDownItems(0).PerformClick()
                               ' Neither the second Open nor the recent entry adds a tab, so an
                               ' open file is shown in its existing tab.
                               Assert.Equal(2, tabs.TabCount)
                               ' Three dialogs in all: Save, the first Open and the second Open.
                               ' The recent entry opens none.
                               Assert.Equal(3, dialogs.Count)
                           Finally
                               ' Disposing in Finally stops the timer even when an assertion
                               ' fails, before FirstStart's cleanup runs.
                               tmr.Dispose()
                           End Try
                       End Sub)
        Finally
            IO.File.Delete(strPath)
        End Try
    End Sub

    <Fact>
    Public Sub SaveAs_Cancelled_WritesNothing_AndSaveStillWritesWithoutAsking()
        ' A unique temp path, deleted in the Finally block whether or not the test passes.
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "gallelio_" & Guid.NewGuid().ToString("N") & ".renrenia")
        Try
            FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                       Sub(main)
                           ' The machine's control with a new file open, one block, unmodified.
                           Dim ccu As Gallelio.CCUControl = WithNewFile(main)
                           Dim tab As TabPage = Find(Of TabControl)(ccu, "DataTabControl").SelectedTab
                           ' The first Save has no path yet, so it asks, and the dialog is
                           ' answered with strPath.
                           Dialogs(Sub() MenuItem(ccu, "mnuSave").PerformClick(), Sub(f) AnswerFileDialog(f, strPath))
                           ' The saved content is the reference for checking that the cancelled
                           ' Save As writes nothing.
                           Dim strSaved As String = IO.File.ReadAllText(strPath)
                           MenuItem(ccu, "mnuAddBlock").PerformClick()
                           ' Adding a block marks the tab title with an asterisk.
                           Assert.EndsWith("*", tab.Text)
                           ' Save As always asks, even for a file that has a path. Exactly one
                           ' dialog opens and closing it cancels.
                           Assert.Single(Dialogs(Sub() MenuItem(ccu, "mnuSaveAs").PerformClick(), Sub(f) f.Close()))
                           ' The cancelled Save As leaves the file byte for byte as it was.
                           Assert.Equal(strSaved, IO.File.ReadAllText(strPath))
                           ' The file stays marked modified, because nothing was saved.
                           Assert.EndsWith("*", tab.Text)
                           ' Save writes to the file's path without asking.
                           Assert.Empty(Dialogs(Sub() MenuItem(ccu, "mnuSave").PerformClick(), Sub(f) f.Close()))
                           ' Save rewrites the file with the added block, so its content now
                           ' differs.
                           Assert.NotEqual(strSaved, IO.File.ReadAllText(strPath))
                       End Sub)
        Finally
            IO.File.Delete(strPath)
        End Try
    End Sub

    <Fact>
    Public Sub Close_And_Quit_SaveCancelled_KeepTheModifiedFileOpen()
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The machine's control with a new, unsaved file open.
                       Dim ccu As Gallelio.CCUControl = WithNewFile(main)
                       Dim tab As TabPage = Find(Of TabControl)(ccu, "DataTabControl").SelectedTab
                       ' Adding a block marks the file as modified, so Close and Quit ask whether
                       ' to save it.
                       MenuItem(ccu, "mnuAddBlock").PerformClick()
                       ' "Save modifications": Yes (or No), then the save dialog cancelled.
                       Dim strAnswer As String = "Yes"
                       ' The message box is recognised by its type name, and its button by the
                       ' text with the "&" accelerator removed. Any other form, here the save
                       ' dialog, is closed, which cancels it.
                       Dim answer As Action(Of Form) = Sub(f) If f.GetType.Name = "MessageBoxForm" Then f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = strAnswer).PerformClick() Else f.Close()
                       ' Close and Quit must both give up when the save they asked for is
                       ' cancelled.
                       For Each strItem As String In {"mnuClose", "mnuQuit"}
                           ' Exactly two dialogs in this order: the question, then the save dialog
                           ' that Yes opens.
                           Assert.Equal({"MessageBoxForm", "DialogForm"}, Dialogs(AddressOf MenuItem(ccu, strItem).PerformClick, answer))
                           ' The cancelled save stops Quit, so the main form stays alive.
                           Assert.False(main.IsDisposed)
                           Assert.False(tab.IsDisposed)
                           ' The file is still marked modified after each cancelled attempt.
                           Assert.EndsWith("*", tab.Text)
                       Next
                       ' No closes it without saving.
                       strAnswer = "No"
                       ' With No, only the question shows, because no save is attempted.
                       Assert.Equal({"MessageBoxForm"}, Dialogs(AddressOf MenuItem(ccu, "mnuClose").PerformClick, answer))
                       ' The tab is disposed, so No closes the file without saving.
                       Assert.True(tab.IsDisposed)
                   End Sub)
    End Sub

    ' Runs click with a timer that hands each modal form it opens, once, to answer (from inside
    ' the form's loop); gives back their type names.
    Private Shared Function Dialogs(ByVal click As Action, ByVal answer As Action(Of Form)) As String()
        ' Forms are compared by reference. A form answered once is never handed over again, even
        ' if it stays open over several ticks.
        Dim handled As New List(Of Form)
        ' A Windows Forms timer ticks on the UI thread, and only while a message loop runs, which
        ' is the modal loop the click opens.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 ' Only one unhandled modal form is picked on each tick. A form
                                 ' opened over another one is picked on a later tick.
                                 Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal AndAlso Not handled.Contains(o))
                                 If f Is Nothing Then Exit Sub
                                 handled.Add(f)
                                 answer(f)
                             End Sub
        ' Started before the click, so the first modal form is seen on the first tick inside its
        ' loop.
        tmr.Start()
        Try
            ' Returns once every modal form the click opened has closed.
            click()
        Finally
            ' Disposed in Finally, so a failing click leaves no timer to answer forms opened later
            ' in the test.
            tmr.Dispose()
        End Try
        ' Names come in the order the forms were handed over. A click that opens no modal form
        ' gives an empty array.
        Return handled.Select(Function(f) f.GetType.Name).ToArray
    End Function

    ' The machine's control with a new file open (one block, unmodified).
    Private Shared Function WithNewFile(ByVal main As Gallelio.frmMain) As Gallelio.CCUControl
        ' Single fails if the main form holds no machine control or holds more than one.
        Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
        ' The new file becomes the selected tab.
        MenuItem(ccu, "mnuNew").PerformClick()
        Return ccu
    End Function

    <Fact>
    Public Sub Preview_OpensTheGraphicViewOfTheFilesBlocks()
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       Dim ccu As Gallelio.CCUControl = WithNewFile(main)
                       ' The Preview button is on the toolbar, not in the menu strip, and is
                       ' reached through the strip's item collection by name.
                       Find(Of ToolStrip)(ccu, "tsMainToolbar").Items("btnPreview").PerformClick()
                       ' The view lists the blocks as it draws them.
                       Application.DoEvents()
                       ' The file shown in the selected tab carries the preview state.
                       Dim file As MarkingFile.MarkingFile = DirectCast(Find(Of TabControl)(ccu, "DataTabControl").SelectedTab.Tag, MarkingFile.MarkingFile)
                       ' The preview switches the file into graphics mode.
                       Assert.True(file.GraphicsMode)
                       ' A new file has one block, so the view's list has one entry.
                       Assert.Equal(1, Find(Of ListBox)(file.FileGraphics, "lbBlocks").Items.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MarkingDataInput_StoresAValueThatTheProgramReadsBack()
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The virtual machine's control, which is not connected.
                       Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                       ' The item needs a connected machine; the virtual one isn't.
                       Dim item As ToolStripItem = MenuItem(ccu, "mnuMarkingDataInput")
                       ' Enabled by hand, because PerformClick does nothing on a disabled item.
                       item.Enabled = True
                       ' Exactly one dialog opens, and the grid is filled from inside its loop.
                       Assert.Equal({"frmMarkingDataInput"}, Dialogs(AddressOf item.PerformClick,
                           Sub(f)
                               ' The grid is a direct child of the form, so a plain Controls
                               ' search finds it.
                               Dim grid As DataGridView = f.Controls.OfType(Of DataGridView).Single
                               ' The row whose first cell reads "Title" gets its value in the
                               ' second cell.
                               grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "Title").Cells(1).Value = "Line 4"
                               ' The OK button is found by its text among the buttons of the
                               ' form's flow panel.
                               f.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
                           End Sub))
                       ' The parameters hold the value entered, so the program reads back what the
                       ' dialog stored.
                       Assert.Equal("Line 4", ccu.ApplicationParameters.MarkingDataInput.strTitle)
                   End Sub)
    End Sub

    <Theory>
    <InlineData("mnuOldMarkingFileConversion", "frm200ToRENRENIA")>
    <InlineData("mnuPO3Viewer", "frmPO3Viewer")>
    <InlineData("mnuAbout", "frmAbout")>
    Public Sub MenuItem_OpensItsDialog(ByVal strItem As String, ByVal strForm As String)
        ' Each case opens one menu item's dialog and closes it.
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                       ' Exactly one modal dialog of the named type opens, and closing it ends the
                       ' click.
                       Assert.Equal({strForm}, Dialogs(AddressOf MenuItem(ccu, strItem).PerformClick, Sub(f) f.Close()))
                   End Sub)
    End Sub

    <Fact>
    Public Sub LogoEditor_OpensTheConverter_WhoseDongleCheckStaysInForce()
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The machine's control, whose menu opens the logo editor.
                       Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                       Dim strMessage As String = Nothing
                       Assert.Equal({"frmEditLogo"}, Dialogs(AddressOf MenuItem(ccu, "mnuLogoEditor").PerformClick,
                           Sub(f)
                               ' The check shows its message from the editor's own thread: this one
                               ' only waits meanwhile (see ZenvaRixTests).
                               Dim message As Form = Nothing
                               ' Polls at most 100 times with a 50 ms pause, so for about five
                               ' seconds. Sleep blocks this UI thread, so the message can only
                               ' come from another thread.
                               For i As Integer = 1 To 100
                                   Threading.Thread.Sleep(50)
                                   ' The message box is recognised by its title.
                                   message = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Text = "Dongle")
                                   ' Stops waiting as soon as the message appears.
                                   If message IsNot Nothing Then Exit For
                               Next
                               ' If it never appeared, message is still Nothing and this line
                               ' throws.
                               strMessage = message.Text
                               ' Invoke closes the message on the thread that owns it, since it
                               ' was not created on this one.
                               message.Invoke(New MethodInvoker(AddressOf message.Close))
                               ' Then the editor itself is closed, which ends the click.
                               f.Close()
                           End Sub))
                       ' The title proves that the check ran and showed its message.
                       Assert.Equal("Dongle", strMessage)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ShortcutsButton_ShowsTheShortcuts()
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The Shortcuts button needs a file open, so WithNewFile comes first.
                       Find(Of ToolStrip)(WithNewFile(main), "tsMainToolbar").Items("btnShortcuts").PerformClick()
                       ' The form is shown non-modally. The click returns with it open, and Single
                       ' checks that one is open.
                       Dim shortcuts As Form = Application.OpenForms.OfType(Of Gallelio.frmShortcuts).Single
                       ' Closed so that FirstStart's cleanup does not meet an extra open form.
                       shortcuts.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub RightClickOnTheTabs_LeavesTheProgramRunning()
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The tab control is found from the main form through the machine's
                       ' control.
                       Dim tabs As TabControl = Find(Of TabControl)(main, "DataTabControl")
                       ' OnMouseDown is protected, so it is called through reflection. This sends
                       ' a right-button press at 20, 5 (one click, no wheel delta) without any
                       ' real input.
                       GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tabs, New Object() {New MouseEventArgs(MouseButtons.Right, 1, 20, 5, 0)})
                       ' The main form is still shown after the handler has run.
                       Assert.True(main.Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub BulkModifications_OnARangeThatMatchesNoBlock_ChangesNothing()
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The virtual machine's control.
                       Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                       ' A new file with one block.
                       MenuItem(ccu, "mnuNew").PerformClick()
                       Dim file As MarkingFile.MarkingFile = DirectCast(Find(Of TabControl)(ccu, "DataTabControl").SelectedTab.Tag, MarkingFile.MarkingFile)
                       ' The height before the bulk change, as stored in the data table.
                       Dim strHeight As String = CStr(file.tbMarkingData.Rows(0)("HEIGHT"))
                       ' The dialog, answered from a timer inside its loop: a new height for block 5
                       ' of this one-block file.
                       Dialogs(Sub() MenuItem(ccu, "mnuBulkModifications").PerformClick(),
                               Sub(f)
                                   ' Any other modal form is left to the default path of this
                                   ' answer, which does nothing.
                                   If Not TypeOf f Is MarkingFile.frmBulkModifications Then Exit Sub
                                   ' A block range, not all blocks.
                                   Find(Of RadioButton)(f, "rdbBlockRange").Checked = True
                                   ' "5" names a block that a one-block file does not have.
                                   Find(Of TextBox)(f, "txtRange").Text = "5"
                                   ' Height is the property set to change.
                                   Find(Of CheckBox)(f, "chkHeight").Checked = True
                                   ' OK runs the bulk change from inside the dialog's loop.
                                   Find(Of Button)(f, "btnOk").PerformClick()
                               End Sub)
                       ' The height stays as before, because no block fell in the range.
                       Assert.Equal(strHeight, CStr(file.tbMarkingData.Rows(0)("HEIGHT")))
                       ' The new file's block left as saved, so that the end asks for no save.
                       file.tbMarkingData.AcceptChanges()
                   End Sub)
    End Sub

    <Fact>
    Public Sub BulkModifications_OnAListStartingWithAComma_ChangesTheListedBlock()
        ' Shares the first-start flow with the other bulk test.
        FirstStart(2057, AddressOf ChooseFirstVirtualMachine,
                   Sub(main)
                       ' The virtual machine's control.
                       Dim ccu As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                       ' A new one-block file.
                       MenuItem(ccu, "mnuNew").PerformClick()
                       Dim file As MarkingFile.MarkingFile = DirectCast(Find(Of TabControl)(ccu, "DataTabControl").SelectedTab.Tag, MarkingFile.MarkingFile)
                       ' The font before the change, checked at the end.
                       Dim strFont As String = CStr(file.tbMarkingData.Rows(0)("FONT"))
                       Dialogs(Sub() MenuItem(ccu, "mnuBulkModifications").PerformClick(),
                               Sub(f)
                                   ' Only the bulk dialog is filled in.
                                   If Not TypeOf f Is MarkingFile.frmBulkModifications Then Exit Sub
                                   Find(Of RadioButton)(f, "rdbBlockRange").Checked = True
                                   ' A list that starts with a comma still names block 1.
                                   Find(Of TextBox)(f, "txtRange").Text = ",1"
                                   Find(Of CheckBox)(f, "chkHeight").Checked = True
                                   ' A height of 4 is applied to the listed block.
                                   Find(Of NumericUpDown)(f, "nudHeight").Value = 4
                                   ' Another font chosen in the list, its box left unticked.
                                   Dim cmbFont As ComboBox = Find(Of ComboBox)(f, "cmbFont")
                                   ' The last font in the list is chosen while the font box is
                                   ' left unticked.
                                   cmbFont.SelectedIndex = cmbFont.Items.Count - 1
                                   ' OK runs the bulk change.
                                   Find(Of Button)(f, "btnOk").PerformClick()
                               End Sub)
                       ' The listed block gets the new height.
                       Assert.Equal(4.0, CDbl(file.tbMarkingData.Rows(0)("HEIGHT")))
                       ' Accepts the changes so that the end of the test asks for no save.
                       file.tbMarkingData.AcceptChanges()
                       ' The block keeps its font.
                       Assert.Equal(strFont, CStr(file.tbMarkingData.Rows(0)("FONT")))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Starts the program connected to the stand-in unit (stubs/ControlUnit) on a free port of
    ''' 127.0.0.1, its markings shortened; dialogs are noted and closed.
    ''' </summary>
    Private Shared Sub ConnectedStart(ByVal test As Action(Of Gallelio.CCUControl, ControlUnit.ControlUnitServer, List(Of String)))
        ' Port 0 lets the server pick a free port, read back below as unit.Port. TextWriter.Null
        ' discards its log. Using disposes the server after FirstStart's cleanup.
        Using unit As New ControlUnit.ControlUnitServer(0, IO.TextWriter.Null)
            ' A short marking time. Tests that need to stop a marking in its course raise it, for
            ' example to 5000.
            unit.MarkingTime = 300
            ' A unit holds its fonts: the ones shipped with the virtual machines.
            unit.Hold(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common", "Fonts", "PO3"))
            ' Started before the program, so the first start finds the unit listening on the port
            ' the registry names.
            unit.Start()
            ' The start with a unit should open no dialog, so the list lets tests check that.
            Dim dialogs As New List(Of String)
            FirstStart(2057, Sub(f)
                                 ' Dialogs are noted by their title, not their type.
                                 dialogs.Add(f.Text)
                                 f.Close()
                             End Sub,
                       Sub(main) test(main.Controls.OfType(Of Gallelio.CCUControl).Single, unit, dialogs), iUnitPort:=unit.Port)
        End Using
    End Sub

    ' The commands the unit received that begin with strStart.
    Private Shared Function Sent(ByVal unit As ControlUnit.ControlUnitServer, ByVal strStart As String) As List(Of String)
        ' The server adds received commands from its own threads, so the list is read under its
        ' lock.
        SyncLock unit.Received
            ' ToList takes a copy inside the lock, so the caller can enumerate it after the lock
            ' is released. The match is on the command's beginning.
            Return unit.Received.Where(Function(c) c.StartsWith(strStart)).ToList
        End SyncLock
    End Function

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Lists each control before its own descendants, recursively, so nested buttons are found
        ' too.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ' As an operator does, from a timer that runs inside the program's own loops: presses the
    ' button (by name or text) that press names for an open form, when it is enabled.
    Private Shared Function Operate(ByVal press As Func(Of Form, String)) As Timer
        ' A 100 ms timer, running while any modal loop of the program runs.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 ' ToList takes a snapshot, because a click may open or close
                                 ' forms while the loop is still running.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                     ' press chooses the button for this form, or Nothing to leave
                                     ' it alone.
                                     Dim strButton As String = press(f)
                                     If strButton Is Nothing Then Continue For
                                     ' The first button, in depth-first order, whose Name or Text
                                     ' matches.
                                     Dim btn As Button = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Name = strButton OrElse b.Text = strButton)
                                     ' Only enabled buttons are pressed. Unlike Dialogs, the same
                                     ' form can be answered on every tick until it closes.
                                     If btn IsNot Nothing AndAlso btn.Enabled Then btn.PerformClick()
                                 Next
                             End Sub
        tmr.Start()
        ' Returned running, so the caller must dispose it, as every caller does with Using.
        Return tmr
    End Function

    ' Go in the marking progress window, each time it is offered.
    Private Shared Function PressGo(ByVal f As Form) As String
        ' Go is pressed in each progress window, on every tick that finds one open.
        Return If(TypeOf f Is MarkingFile.frmMarkingProgress, "btnGo", Nothing)
    End Function

    <Fact>
    Public Sub Start_WithTheUnitOnEthernet_OpensItsTabConnected_AndTestConnectionFindsItAgain()
        ' The unit is connected on the port the server picked.
        ConnectedStart(Sub(ccu, unit, dialogs)
                           ' A start that connects opens no dialog.
                           Assert.Empty(dialogs)
                           Assert.IsType(Of UCTranslation.ControlUnitConfigurator)(ccu.m_UC)
                           Assert.True(ccu.CUProperties.Connected)
                           ' Connected, and not a virtual machine.
                           Assert.False(ccu.m_UC.bVirtualCU)
                           Assert.Equal("CU5G-0001", ccu.CUProperties.Serie)
                           ' The communication parameters are the IP address and port, joined by a
                           ' comma.
                           Assert.Equal("127.0.0.1," & unit.Port, ccu.CUProperties.CommParameters)
                           ' The exact sequence of commands the start sent to the unit, in order.
                           Assert.Equal({"st", "st", "gi *", "ls", "op"}, unit.Received.ToArray)

                           Dim main As Form = ccu.ParentForm
                           ' The connection test reconnects.
                           MenuItem(ccu, "mnuConnectionTest").PerformClick()
                           ' Another "gi *" is sent, so the unit is queried again.
                           Assert.Equal(2, Sent(unit, "gi *").Count)
                           ' A new control is built for the reconnected unit.
                           Dim again As Gallelio.CCUControl = main.Controls.OfType(Of Gallelio.CCUControl).Single
                           ' It is a new instance, not the old control kept.
                           Assert.NotSame(ccu, again)
                           Assert.True(again.CUProperties.Connected)
                       End Sub)
    End Sub

    <Fact>
    Public Sub MarkNTimes_SendsTheFileThenLoadsAndMarksItOnEachGo()
        ConnectedStart(Sub(ccu, unit, dialogs)
                           ' A new file to mark.
                           MenuItem(ccu, "mnuNew").PerformClick()
                           ' The number asked is 2; then Go is pressed for each marking.
                           Using tmr As Timer = Operate(Function(f)
                                                           ' The number dialog is recognised by its modal state
                                                           ' and its title. Its only TextBox gets 2, then OK.
                                                           If f.Modal AndAlso f.Text = "Number of markings" Then
                                                               AllControls(f).OfType(Of TextBox).Single.Text = "2"
                                                               Return "OK"
                                                           End If
                                                           ' Any other form goes to PressGo, which presses Go
                                                           ' in each progress window.
                                                           Return PressGo(f)
                                                       End Function)
                               ' Runs the whole N-times marking inside the click.
                               MenuItem(ccu, "mnuMarkNTimes").PerformClick()
                           End Using
                           ' The file is sent before each marking, so two sends for 2 markings.
                           Assert.Equal(2, Sent(unit, "pf ""_temp.renrenia"" h EFBBBF").Count)
                           ' Each marking loads the sent file with the same arguments.
                           Assert.Equal({"ld ""_temp.renrenia"" 1 n", "ld ""_temp.renrenia"" 1 n"}, Sent(unit, "ld").ToArray)
                           ' One go per marking.
                           Assert.Equal(2, Sent(unit, "go").Count)
                           Assert.Equal("MarkingComplete", ccu.m_UC.m_CUStatus.strCodeMessage)
                           ' The file the unit received decodes as UTF-8 and, after a leading
                           ' U+FEFF character is trimmed, starts with the expected header text.
                           Assert.StartsWith("RENRENIA", Text.Encoding.UTF8.GetString(unit.Files("_temp.renrenia")).TrimStart(ChrW(&HFEFF)))
                           ' No progress window is left open after the last marking.
                           Assert.False(Application.OpenForms.OfType(Of MarkingFile.frmMarkingProgress).Any)
                       End Sub)
    End Sub

    <Fact>
    Public Sub MarkInfinite_GoThenStop_StopsTheUnitsMarkingAndAcknowledges()
        ConnectedStart(Sub(ccu, unit, dialogs)
                           ' A marking long enough to be stopped in its course.
                           unit.MarkingTime = 5000
                           ' A new file to mark.
                           MenuItem(ccu, "mnuNew").PerformClick()
                           Using tmr As Timer = Operate(Function(f)
                                                           If TypeOf f IsNot MarkingFile.frmMarkingProgress Then Return Nothing
                                                           ' Go while no go has been sent yet, then Stop on
                                                           ' every later tick while the window is open.
                                                           Return If(Sent(unit, "go").Count = 0, "btnGo", "btnStop")
                                                       End Function)
                               ' The endless marking runs inside the click until Stop ends it.
                               MenuItem(ccu, "mnuMarkInfinite").PerformClick()
                           End Using
                           ' Only one go, so the run did not start a second marking after Stop.
                           Assert.Equal({"go"}, Sent(unit, "go").ToArray)
                           ' Stop sends one "am".
                           Assert.Equal({"am"}, Sent(unit, "am").ToArray)
                           ' The acknowledge command is among the commands the unit received.
                           Assert.Contains("AD", unit.Received)
                           ' The status code the program sets after the stop is acknowledged.
                           Assert.Equal("MarkingStopAcquited", ccu.m_UC.m_CUStatus.strCodeMessage)
                           ' The progress window is closed.
                           Assert.False(Application.OpenForms.OfType(Of MarkingFile.frmMarkingProgress).Any)
                       End Sub)
    End Sub

    <Fact>
    Public Sub Simulations_LoadTheFileInTheirModes()
        ConnectedStart(Sub(ccu, unit, dialogs)
                           ' A new file to simulate.
                           MenuItem(ccu, "mnuNew").PerformClick()
                           ' Go is pressed in each progress window.
                           Using tmr As Timer = Operate(AddressOf PressGo)
                               ' The three simulation items, in the order of the load modes
                               ' checked below.
                               For Each strItem As String In {"mnuSimulateBlock", "mnuSimulationWithDelayFile", "mnuSimplifiedSimulateBlock"}
                                   MenuItem(ccu, strItem).PerformClick()
                                   ' Each simulation completes before the next one starts.
                                   Assert.Equal("MarkingComplete", ccu.m_UC.m_CUStatus.strCodeMessage)
                               Next
                           End Using
                           ' One load per item, in order, each with its own mode: s, sp and ss.
                           Assert.Equal({"ld ""_temp.renrenia"" 1 s", "ld ""_temp.renrenia"" 1 sp", "ld ""_temp.renrenia"" 1 ss"}, Sent(unit, "ld").ToArray)
                           ' Each simulation sends a go.
                           Assert.Equal(3, Sent(unit, "go").Count)
                       End Sub)
    End Sub

    <Fact>
    Public Sub Origins_SendTheUnitBackToEachOrigin()
        ConnectedStart(Sub(ccu, unit, dialogs)
                           ' A unit with a DMC and a Z axis shows their origin buttons too.
                           Assert.True(Find(Of ToolStrip)(ccu, "tsMainToolbar").Items("btnZAxisOrigin").Visible)
                           ' The three origin items, in the order of the commands expected below.
                           For Each strItem As String In {"mnuXYOrigin", "mnuDMCOrigin", "mnuZAxisOrigin"}
                               MenuItem(ccu, strItem).PerformClick()
                           Next
                           ' Each item sends its own origin command, in order.
                           Assert.Equal({"OG X", "OG D", "OG Z"}, Sent(unit, "OG").ToArray)
                           ' The origins open no dialogs.
                           Assert.Empty(dialogs)
                       End Sub)
    End Sub

    <Fact>
    Public Sub F3_OnTheUnit_MovesTheStylusAndTakesItsPositionForTheBlock()
        ConnectedStart(Sub(ccu, unit, dialogs)
                           ' A new file whose first block gets the coordinates.
                           MenuItem(ccu, "mnuNew").PerformClick()
                           ' Yes to moving the stylus; there, X 12 and Y 7, Move, then OK.
                           Using tmr As Timer = Operate(Function(f)
                                                           ' Before the stylus window opens, any modal form
                                                           ' gets Yes, which answers the question about moving
                                                           ' the stylus.
                                                           If TypeOf f IsNot MarkingFile.frmUC5GStylusMovement Then Return If(f.Modal, "Yes", Nothing)
                                                           ' OK is pressed once the move command has been sent,
                                                           ' so the position is taken.
                                                           If Sent(unit, "MV A 12 7").Count > 0 Then Return "btnOk"
                                                           Find(Of NumericUpDown)(f, "nupX").Value = 12
                                                           Find(Of NumericUpDown)(f, "nupY").Value = 7
                                                           ' X 12 and Y 7 are set, then Move is pressed.
                                                           Return "btnMove"
                                                       End Function)
                               ' F3 is the coordinates setting item's shortcut: the form's key processing finds it.
                               Dim processCmdKey As Reflection.MethodInfo = GetType(Form).GetMethod("ProcessCmdKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                               ' ProcessCmdKey is protected, so it is called through reflection
                               ' with a key-down message for F3 on the main form's handle. The
                               ' form's shortcut handling then finds the menu item.
                               processCmdKey.Invoke(ccu.ParentForm, New Object() {Message.Create(ccu.ParentForm.Handle, &H100, New IntPtr(Keys.F3), IntPtr.Zero), Keys.F3})
                           End Using
                           ' Row 0 is the first and only block of the new file.
                           Dim block As DataRow = DirectCast(Find(Of TabControl)(ccu, "DataTabControl").SelectedTab.Tag, MarkingFile.MarkingFile).tbMarkingData.Rows(0)
                           ' The coordinates are read before AcceptChanges and before the asserts.
                           Dim xy() As Double = {CDbl(block("X")), CDbl(block("Y"))}
                           ' The block left as saved, so that the end asks for no save.
                           block.Table.AcceptChanges()
                           ' The move command the program built from the values 12 and 7.
                           Assert.Contains("MV A 12 7 U 50", unit.Received)
                           ' The block takes the position the stylus moved to.
                           Assert.Equal({12.0, 7.0}, xy)
                       End Sub)
    End Sub

    ' Connected to the unit for production by its inputs, which are all off: code 0 is the job's
    ' file, made in a folder of its own for the test.
    Private Shared Sub InputsProduction(ByVal test As Action(Of Gallelio.CCUControl, ControlUnit.ControlUnitServer))
        ' A unique folder for this test's job file, deleted recursively in the Finally block.
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "gallelio_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strFolder)
        Try
            ConnectedStart(Sub(ccu, unit, dialogs)
                               ' The machine's configurator, used to write a job file.
                               Dim uc As UCTranslation.Uc = ccu.m_UC
                               ' A new row and the cloned empty tables (Clone copies the
                               ' structure, not the rows) make a job file with no blocks, named
                               ' job.renrenia in the folder.
                               uc.ConvertToTextFileFormat(uc.tbFilesInformations.NewRow(), uc.tbBlocks.Clone(), uc.tbCounters.Clone(), uc.tbVariables.Clone(), IO.Path.Combine(strFolder, "job.renrenia"), False)
                               With ccu.ApplicationParameters.ProductionMode
                                   ' Production by inputs.
                                   .iSelectionMode = SelectionModeEnum.Inputs
                                   .iFirstCodingInput = 0
                                   ' Inputs 0 to 0 give code 0, which the first association maps
                                   ' to job.renrenia.
                                   .iLastCodingInput = 0
                                   .strInputsAssociations = {"job.renrenia", "*****"}
                                   .strMarkingFilesFolder = strFolder
                                   ' No validation box, so the production runs without asking.
                                   .bDisplayValidationBoxInAutomatedProduction = False
                               End With
                               ' The test runs with these settings in memory.
                               test(ccu, unit)
                           End Sub)
        Finally
            ' Removes the job file, any file the test added, and the folder.
            IO.Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ProductionByInputs_MarksTheFileOfTheUnitsInputs_UntilStopped()
        InputsProduction(Sub(ccu, unit)
                             ' Go for the first marking, Stop when the next is loaded.
                             Using tmr As Timer = Operate(Function(f) If(TypeOf f Is MarkingFile.frmMarkingProgress, If(Sent(unit, "ld").Count < 2, "btnGo", "btnStop"), Nothing))
                                 ' Production by inputs runs inside the click until Stop ends it.
                                 MenuItem(ccu, "mnuUnitModeProduction").PerformClick()
                             End Using
                             ' The inputs are read on each pass, twice in all.
                             Assert.Equal(2, Sent(unit, "gi i").Count)
                             ' The job file is loaded on each pass.
                             Assert.Equal(2, Sent(unit, "ld ""_temp.renrenia"" 1 n").Count)
                             ' Only the first marking got Go.
                             Assert.Equal({"go"}, Sent(unit, "go").ToArray)
                             ' The Stop sent one "am".
                             Assert.Equal({"am"}, Sent(unit, "am").ToArray)
                             ' Production opens no tab for the job.
                             Assert.Equal(1, Find(Of TabControl)(ccu, "DataTabControl").TabCount)
                         End Sub)
    End Sub

    <Fact>
    Public Sub ProductionByMarkingFiles_AfterTheAutomatedRun_LeavesItsCurrentRow()
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "gallelio_" & Guid.NewGuid().ToString("N") & ".renrenia")
        Try
            ' Connected to the unit, with the file written before the run.
            ConnectedStart(Sub(ccu, unit, dialogs)
                               Dim uc As UCTranslation.Uc = ccu.m_UC
                               ' An empty marking file at strFile.
                               uc.ConvertToTextFileFormat(uc.tbFilesInformations.NewRow(), uc.tbBlocks.Clone(), uc.tbCounters.Clone(), uc.tbVariables.Clone(), strFile, False)
                               ' The automated run (text file source) stopped at row 4.
                               With ccu.ApplicationParameters.ProductionMode
                                   .iSelectionMode = SelectionModeEnum.ASCII
                                   ' Row 4 of the text data, where the automated run stopped.
                                   .iASCIICurrentRow = 4
                                   ' The list holds this one file.
                                   .strMarkingFilesPathList = {strFile}
                               End With
                               ' Go for the file, OK to the end of the list.
                               Using tmr As Timer = Operate(Function(f) If(PressGo(f), If(f.Modal, "OK", Nothing)))
                                   ' The production by marking files runs inside the click.
                                   MenuItem(ccu, "mnuProductionMarkingFiles").PerformClick()
                               End Using
                               ' The single file is marked once.
                               Assert.Equal(1, Sent(unit, "go").Count)
                               ' The text-data row is still 4, so this production leaves the
                               ' automated run's row alone.
                               Assert.Equal(4, ccu.ApplicationParameters.ProductionMode.iASCIICurrentRow)
                           End Sub)
        Finally
            IO.File.Delete(strFile)
        End Try
    End Sub

    <Theory>
    <InlineData("mnuBatchModeProduction")>
    <InlineData("mnuProductionIntegratedBatch")>
    Public Sub BatchProduction_TextDataResumedAtTheNextRecord_OpensTheNextRecordsFile(ByVal strMenu As String)
        InputsProduction(Sub(ccu, unit)
                             ' Rows 1 and 2 of the text data name job and next; row 1's batch was
                             ' interrupted after 2 markings.
                             Dim strFolder As String = ccu.ApplicationParameters.ProductionMode.strMarkingFilesFolder
                             ' next.renrenia is a copy of the empty job file.
                             IO.File.Copy(IO.Path.Combine(strFolder, "job.renrenia"), IO.Path.Combine(strFolder, "next.renrenia"))
                             ' Two rows: a file name without extension in field 0 and a batch of 5
                             ' in field 1.
                             IO.File.WriteAllText(IO.Path.Combine(strFolder, "data.txt"), "job;5" & vbCrLf & "next;5" & vbCrLf)
                             With ccu.ApplicationParameters.ProductionMode
                                 .iSelectionMode = SelectionModeEnum.ASCII
                                 .strASCIIFilePath = IO.Path.Combine(strFolder, "data.txt")
                                 .bASCIIHeader = False
                                 .iASCIIMaskFieldIndex = 0
                                 ' Row 1 is current, with 2 of its batch of 5 marked.
                                 .iASCIICurrentRow = 1
                                 .iASCIIInputedBatch = 5
                                 .iASCIIInputedBatchCurrentValue = 2
                                 .iASCIIBatchFieldIndex = 1
                                 .iASCIIIntegratedBatchCurrentValue = 2
                                 ' The validation box is shown, so the file to mark can be read
                                 ' from it.
                                 .bDisplayValidationBoxInAutomatedProduction = True
                             End With
                             ' The next record on resuming, OK to the number, then the file to mark
                             ' is noted and refused.
                             Dim strValidated As String = Nothing
                             Using tmr As Timer = Operate(Function(f)
                                                             ' In a single-line If, both statements after the
                                                             ' colon run only for the resume form: its last
                                                             ' option (the next record) is chosen and OK is
                                                             ' pressed.
                                                             If TypeOf f Is ProductionMode.frmResumeProduction Then AllControls(f).OfType(Of RadioButton).Last.Checked = True : Return "OK"
                                                             ' The batch form is answered only once it is
                                                             ' visible.
                                                             If TypeOf f Is ProductionMode.frmBatch AndAlso f.Visible Then Return "btnOk"
                                                             If TypeOf f IsNot ProductionMode.frmValidationBox Then Return Nothing
                                                             ' The file name the validation box shows.
                                                             strValidated = Find(Of Label)(f, "lblMarkingFile").Text
                                                             ' Cancel refuses the marking, which ends the run.
                                                             Return "btnCancel"
                                                         End Function)
                                 ' The integrated-batch item is off in the text mode; it is switched on here.
                                 Dim item As ToolStripItem = MenuItem(ccu, strMenu)
                                 ' Enabled by hand, since PerformClick does nothing on a disabled
                                 ' item.
                                 item.Enabled = True
                                 ' Each item of the theory runs the same resume.
                                 item.PerformClick()
                             End Using
                             ' The next record's file is offered, not the interrupted one.
                             Assert.Equal("next.renrenia", strValidated)
                             ' Row 2 is current, the one after row 1.
                             Assert.Equal(2, ccu.ApplicationParameters.ProductionMode.iASCIICurrentRow)
                         End Sub)
    End Sub

    <Fact>
    Public Sub BatchProduction_NumberOfMarkingsClosedOnTheNextPass_MarksNothingMore()
        InputsProduction(Sub(ccu, unit)
                             ' OK to the number on the first pass, Go; the number's window closed on the
                             ' next pass (a marking loaded after it is stopped).
                             Using tmr As Timer = Operate(Function(f)
                                                             If TypeOf f Is ProductionMode.frmBatch AndAlso f.Visible Then
                                                                 ' OK only before any go, which is the first pass.
                                                                 If Sent(unit, "go").Count = 0 Then Return "btnOk"
                                                                 ' Once a go has been sent, the number window is
                                                                 ' closed on the next pass.
                                                                 f.Close()
                                                             End If
                                                             ' Go while fewer than two loads have been sent, Stop
                                                             ' after that.
                                                             Return If(TypeOf f Is MarkingFile.frmMarkingProgress, If(Sent(unit, "ld").Count < 2, "btnGo", "btnStop"), Nothing)
                                                         End Function)
                                 ' Batch production runs inside the click.
                                 MenuItem(ccu, "mnuBatchModeProduction").PerformClick()
                             End Using
                             ' Two passes, each reading the inputs.
                             Assert.Equal(2, Sent(unit, "gi i").Count)
                             ' Only the first pass loads a file, because closing the window on the
                             ' second pass stopped the batch.
                             Assert.Equal(1, Sent(unit, "ld").Count)
                             ' Only one marking got Go.
                             Assert.Equal(1, Sent(unit, "go").Count)
                         End Sub)
    End Sub
End Class
