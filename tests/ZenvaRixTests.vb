Imports TFLogo
Imports Xunit

Public Class ZenvaRixTests
    ''' <summary>
    ''' Each call makes a uniquely named folder under the temp path; callers delete it recursively
    ''' in Finally.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ZenvaRixTests" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ' The editor as frmEditLogo builds it when a logo is opened (InitForm), then loaded.
    Private Shared Function EditorWith(ByVal strLogo As String) As ZenvaRix.frmEditLogo
        Dim f As New ZenvaRix.frmEditLogo(False)
        f.CtrlLogoEditor1 = New ZenvaRix.CtrlLogoEditor
        ' The editor is in the form's controls before LoadLogo, and the tests read the logo back
        ' through CtrlLogoEditor1.
        f.Controls.Add(f.CtrlLogoEditor1)
        f.LoadLogo(strLogo)
        Return f
    End Function

    ''' <summary>
    ''' Two contours of two points, (0,0)-(1,1) and (2,2)-(3,3), become "0,0 1,1 |2,2 3,3 |", so one
    ''' string comparison checks point order and contour breaks together.
    ''' </summary>
    Private Shared Function Points(ByVal Contours As Collection) As String
        Dim s As New Text.StringBuilder
        For Each Contour As Collection In Contours
            For Each p As Point In Contour
                s.Append(p.X & "," & p.Y & " ")
            Next
            s.Append("|")
        Next
        Return s.ToString()
    End Function

    <Fact>
    Public Sub EditLogo_OpenedAsTheProgramOpensIt_WithoutTheDongleShutsOffEditing()
        Dim f As New ZenvaRix.frmEditLogo(False)
        f.Show()
        Assert.StartsWith("LO3 Converter - v3.00", f.Text)
        Dim toolbar As ToolStrip = DirectCast(f.Controls.Find("tsMainToolbar", True)(0), ToolStrip)
        Assert.NotNull(toolbar.Items("btnOpen").Image)
        ' The dongle check tells that the key is missing; once that is acknowledged, editing is off.
        ' Its thread leaves the message and the toolbar to this, the interface's thread (under Mono
        ' a second thread's message loop takes the X events this one waits for).
        Dim message As Form = Nothing
        Dim bOnThisThread As Boolean
        ' A Windows Forms timer ticks on the thread pumping messages, here the DoEvents loop
        ' below.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' The first open form other than the editor is taken as the
                               ' message.
                               message = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o IsNot f)
                               If message Is Nothing Then Exit Sub
                               t.Stop()
                               ' InvokeRequired False means the message belongs to this thread.
                               bOnThisThread = Not message.InvokeRequired
                               ' The close is queued with BeginInvoke rather than run inside the
                               ' tick handler.
                               message.BeginInvoke(New MethodInvoker(AddressOf message.Close))
                           End Sub
        t.Start()
        ' Up to 100 rounds of 50 ms, about five seconds, pumping messages until the save button
        ' turns off.
        For i As Integer = 1 To 100
            Application.DoEvents()
            Threading.Thread.Sleep(50)
            If Not toolbar.Items("btnSave").Enabled Then Exit For
        Next
        t.Dispose()
        ' If no message appeared, message is Nothing and this line throws rather than failing an
        ' assertion.
        Assert.Equal("Dongle", message.Text)
        Assert.True(bOnThisThread)
        Assert.False(toolbar.Items("btnSave").Enabled)
        ' Open stays usable while save is off.
        Assert.True(toolbar.Items("btnOpen").Enabled)
        f.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EditLogo_CloseContoursToggledBeforeAnyLogo_DoesNotFail()
        Dim f As New ZenvaRix.frmEditLogo(False)
        ' Toggled with no logo loaded and the form never shown; the test passes when this throws
        ' nothing.
        DirectCast(f.Controls.Find("chlClose", True)(0), CheckBox).Checked = True
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PltConvertedToLo3_KeepsItsContoursAndName()
        Dim strFolder As String = NewFolder()
        Try
            Dim strPlt As String = IO.Path.Combine(strFolder, "square.plt")
            ' HPGL commands: PU moves with the pen up and PD draws, giving a three-segment path
            ' from 0,0 and a separate stroke from 20,10 to 30,20.
            IO.File.WriteAllText(strPlt, "IN;" & vbCrLf & "SP1;" & vbCrLf & "PU0 0;" & vbCrLf & "PD100 0;" & vbCrLf & "PD100 50;" & vbCrLf & "PD0 50;" & vbCrLf & "PU20 10;" & vbCrLf & "PD30 20;" & vbCrLf & "SP0;" & vbCrLf)
            Dim Plt As New CPlt
            ' This directly loaded PLT is the reference the saved LO3 contours are compared with.
            Assert.True(Plt.Load(strPlt))

            Dim f As ZenvaRix.frmEditLogo = EditorWith(strPlt)
            Dim Lo3 As New CLO3
            f.CtrlLogoEditor1.ExportLogoLO3(Lo3)
            Dim strLo3 As String = IO.Path.Combine(strFolder, "square.lo3")
            ' This writes the file that is loaded back and compared below.
            Assert.True(Lo3.SaveAs(strLo3, "square", False, False))
            f.Dispose()

            Dim Saved As New CLO3
            Assert.True(Saved.Load(strLo3))
            Assert.Equal(Points(Plt.Contours), Points(Saved.Contours))
            ' The name given to SaveAs is read back from the saved file.
            Assert.Equal("square", CLO3.GetLogoName(strLo3))
        Finally
            IO.Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Lo3_SavedUnderANewName_WritesTheSameLogo()
        Dim strFolder As String = NewFolder()
        Try
            Dim strPlt As String = IO.Path.Combine(strFolder, "l.plt")
            IO.File.WriteAllText(strPlt, "PU0 0;" & vbCrLf & "PD40 0;" & vbCrLf & "PD40 90;" & vbCrLf)
            Dim Plt As New CPlt
            Plt.Load(strPlt)
            Dim Original As New CLO3
            ' Contours come from the PLT and Loaded is set by hand, as no Load call was made on
            ' this object.
            Original.Contours = Plt.Contours
            Original.Loaded = True
            Dim strLo3 As String = IO.Path.Combine(strFolder, "l.lo3")
            Assert.True(Original.SaveAs(strLo3, "l"))

            Dim f As ZenvaRix.frmEditLogo = EditorWith(strLo3)
            ' Renaming and then saving is expected to write copy.lo3 in the same folder as the
            ' opened file.
            DirectCast(f.Controls.Find("txtLogoName", True)(0), TextBox).Text = "copy"
            DirectCast(f.Controls.Find("tsMainToolbar", True)(0), ToolStrip).Items("btnSave").PerformClick()
            f.Dispose()

            Dim Saved As New CLO3
            Assert.True(Saved.Load(IO.Path.Combine(strFolder, "copy.lo3")))
            Assert.Equal(Points(Plt.Contours), Points(Saved.Contours))
        Finally
            IO.Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub DxfToPlt_SaveCancelled_KeepsTheOpenLogoInItsEditor()
        Dim strFolder As String = NewFolder()
        Try
            Dim strPlt As String = IO.Path.Combine(strFolder, "l.plt")
            IO.File.WriteAllText(strPlt, "PU0 0;" & vbCrLf & "PD40 0;" & vbCrLf & "PD40 90;" & vbCrLf)
            Dim strDxf As String = IO.Path.Combine(strFolder, "line.dxf")
            ' Group code and value pairs: one LINE on layer 0 from (2,3) to (3,3) inside ENTITIES,
            ' then EOF.
            IO.File.WriteAllText(strDxf, String.Join(vbCrLf, "0", "SECTION", "2", "ENTITIES", "0", "LINE", "8", "0", "10", "2.0", "20", "3.0", "11", "3.0", "21", "3.0", "0", "ENDSEC", "0", "EOF") & vbCrLf)
            Dim f As ZenvaRix.frmEditLogo = EditorWith(strPlt)
            ' Kept to check afterwards that the editor instance was not replaced.
            Dim editor As ZenvaRix.CtrlLogoEditor = f.CtrlLogoEditor1

            ' Mono's file dialogs are modal forms: the DXF is picked in the first, the second (save
            ' as PLT) is cancelled, both from a timer running inside their loop.
            Dim handled As New List(Of Form)
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' Picks the first modal form not yet handled, so each dialog is
                                   ' dealt with once across ticks.
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal AndAlso Not handled.Contains(o))
                                   If dialog Is Nothing Then Exit Sub
                                   handled.Add(dialog)
                                   ' The second dialog, the PLT save, is closed without a choice,
                                   ' which cancels it.
                                   If handled.Count > 1 Then
                                       dialog.Close()
                                       Exit Sub
                                   End If
                                   ' The DXF path goes into the first dialog's editable combo box,
                                   ' then its accept button is clicked.
                                   dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = strDxf
                                   DirectCast(dialog.AcceptButton, Button).PerformClick()
                               End Sub
            t.Start()
            ' PerformClick returns only after both dialogs end, since the timer ticks inside their
            ' modal loops.
            DirectCast(f.Controls.Find("tsMainToolbar", True)(0), ToolStrip).Items("btnDXFToPLT").PerformClick()
            t.Dispose()

            ' Exactly two dialogs must have appeared.
            Assert.Equal(2, handled.Count)
            ' Cancelling must leave the open logo's editor instance in place.
            Assert.Same(editor, f.CtrlLogoEditor1)
            f.Dispose()
        Finally
            IO.Directory.Delete(strFolder, True)
        End Try
    End Sub
End Class
