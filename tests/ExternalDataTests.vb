Imports CommonStructure
Imports ExternalData
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Screens of 010 with the registry keys of RegEdit pointed at a test key of the current user,
''' deleted afterwards. Profiles here have no provider: the Jet (OLE DB) providers can't be had
''' under Mono.
''' </summary>
<Collection("Registry")>
Public Class ExternalDataTests
    Implements IDisposable

    Private ReadOnly m_strTestKey As String = "Software\ExternalDataTests_" & Guid.NewGuid().ToString("N")
    Private m_Parameters As ApplicationParameters

    Public Sub New()
        Dim keyTest As RegistryKey = Registry.CurrentUser.CreateSubKey(m_strTestKey)
        RegEdit.keyDatabaseProfiles = keyTest.CreateSubKey("DatabaseProfiles")
        RegEdit.keyLogFile = keyTest.CreateSubKey("LogFile")
        m_Parameters.MainColor = Color.White
        m_Parameters.SecondaryColor = Color.White
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree(m_strTestKey, False)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal form As Control, ByVal strName As String) As T
        Return CType(form.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary>
    ''' Answers the next box the program opens (InputBox, MsgBox) as a user would: types strText
    ''' in its text box, if any, and clicks the button strButton. Disposing the timer it hands back
    ''' stops it.
    ''' </summary>
    Private Shared Function AnswerBox(ByVal strText As String, ByVal strButton As String) As Timer
        Dim timer As New Timer With {.Interval = 50}
        Dim dtEnd As Date = Now.AddSeconds(5)
        AddHandler timer.Tick,
            Sub()
                If Now > dtEnd Then timer.Stop()
                For Each f As Form In Application.OpenForms
                    Dim button As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = strButton)
                    If f.Modal AndAlso button IsNot Nothing Then
                        timer.Stop()
                        For Each txt As TextBox In f.Controls.OfType(Of TextBox)
                            txt.Text = strText
                        Next
                        button.PerformClick()
                        Return
                    End If
                Next
            End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary> Profiles as the program reads them from the registry at start (frmMain). </summary>
    Private Sub AddProfile(ByVal profile As DatabaseProfileStruct)
        RegEdit.keyDatabaseProfiles.CreateSubKey(profile.Name).CreateSubKey("KeysUsed")
        Dim iCount As Integer = If(m_Parameters.DatabaseProfiles Is Nothing, 0, m_Parameters.DatabaseProfiles.Length)
        ReDim Preserve m_Parameters.DatabaseProfiles(iCount)
        m_Parameters.DatabaseProfiles(iCount) = profile
    End Sub

    <Fact>
    Public Sub DatabaseProfiles_ListedFromRegistry_AddedAndDeleted()
        ' Mono's registry gives subkey names in lower case, so the names here are lower case.
        AddProfile(New DatabaseProfileStruct With {.Name = "line1", .SequentialMode = False, .CurrentRow = 4, .DoubleKeyForbidden = True, .KeysUsed = {"K1", "K2"}})

        Using form As New frmDatabase(m_Parameters, Nothing)
            form.Show()
            Dim cmbProfile As ComboBox = Find(Of ComboBox)(form, "cmbProfile")
            Assert.Equal("line1", cmbProfile.Text)
            Assert.False(Find(Of RadioButton)(form, "rdbSequential").Checked)
            Assert.Equal(5D, Find(Of NumericUpDown)(form, "nudCurrentRow").Value)
            Assert.True(Find(Of CheckBox)(form, "chkDoubleKeyForbidden").Checked)
            Assert.Equal(New Object() {"K1", "K2"}, Find(Of ListBox)(form, "lstbDoubleKey").Items.Cast(Of Object).ToArray())

            AnswerBox("line2", "OK")
            Find(Of Button)(form, "btnAddProfile").PerformClick()
            Assert.NotNull(RegEdit.keyDatabaseProfiles.OpenSubKey("line2"))
            Assert.Equal("line2", cmbProfile.Text)
            Assert.Equal(New String() {"line1", "line2"}, form.DatabaseProfiles.Select(Function(p) p.Name).ToArray())
            Assert.True(Find(Of RadioButton)(form, "rdbSequential").Checked)
            Assert.Empty(Find(Of ListBox)(form, "lstbDoubleKey").Items)

            ' The last one: Mono's combo box reports the selection lost when the selected item is
            ' removed, and the screen reloads the profile it had selected.
            AnswerBox(Nothing, "Yes")
            Find(Of Button)(form, "btnDeleteProfile").PerformClick()
            Assert.Null(RegEdit.keyDatabaseProfiles.OpenSubKey("line2"))
            Assert.Equal(New String() {"line1"}, form.DatabaseProfiles.Select(Function(p) p.Name).ToArray())
            Assert.Equal(New Object() {"line1"}, cmbProfile.Items.Cast(Of Object).ToArray())
            Assert.Equal("line1", cmbProfile.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseProfile_Default_IsNotOfferedForDeletion()
        ' Mono's registry hands the "Default" profile back as "default".
        AddProfile(New DatabaseProfileStruct With {.Name = "default", .SequentialMode = True})
        AddProfile(New DatabaseProfileStruct With {.Name = "line1", .SequentialMode = True})

        Using form As New frmDatabase(m_Parameters, Nothing), answerer As Timer = AnswerBox(Nothing, "Yes")
            form.Show()
            Find(Of ComboBox)(form, "cmbProfile").Text = "default"
            Find(Of Button)(form, "btnDeleteProfile").PerformClick()
            Assert.NotNull(RegEdit.keyDatabaseProfiles.OpenSubKey("default"))
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseProfile_WithoutProvider_IsResetInRegistryOnApply()
        AddProfile(New DatabaseProfileStruct With {.Name = "line1", .SequentialMode = False, .Table = "Sheet1$"})
        Dim keyProfile As RegistryKey = RegEdit.keyDatabaseProfiles.OpenSubKey("line1", True)
        keyProfile.SetValue("Table", "Sheet1$")
        keyProfile.OpenSubKey("KeysUsed", True).SetValue("K1", "")

        Using form As New frmDatabase(m_Parameters, Nothing)
            form.Show()
            Find(Of Button)(form, "btnOK").PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Assert.True(form.DatabaseProfiles(0).SequentialMode)
            Assert.Null(form.DatabaseProfiles(0).Table)
        End Using
        Dim keyRead As RegistryKey = RegEdit.keyDatabaseProfiles.OpenSubKey("line1")
        Assert.Empty(keyRead.GetValueNames())
        Assert.Empty(keyRead.GetSubKeyNames())
    End Sub

    <Fact>
    Public Sub PCVariables_EditedAddedDeleted_SavedInPCVariablesMdb()
        ' CommonFilesDir (HKLM, as on Windows) points at a temporary folder for this test.
        Dim strRoot As String = IO.Path.Combine(IO.Path.GetTempPath(), "pcvar_" & Guid.NewGuid().ToString("N"))
        Dim bNewKey As Boolean = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft") Is Nothing
        Dim keyVersion As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion")
        Dim oPrevious As Object = keyVersion.GetValue("CommonFilesDir")
        keyVersion.SetValue("CommonFilesDir", strRoot)
        Dim strMdb As String = strRoot & "\Qualavik\Common\PCVariables.mdb"
        Try
            Dim da As New OleDb.OleDbDataAdapter
            Dim tb As New DataTable("TVariables")
            Dim db As New Database.CDatabase(strMdb)
            db.DataTableInitialisation(tb, da, Nothing, Nothing)
            tb.Rows.Add("Shift", "A")
            tb.Rows.Add("Lot", "1")
            Database.CDatabase.DataTableUpdate(tb, da, Nothing)

            Using form As New Form
                Dim ctrl As New PCVariablesConfiguration
                form.Controls.Add(ctrl)
                form.Show()
                Dim grid As TorroZa.DataControlGrid = Find(Of TorroZa.DataControlGrid)(ctrl, "dcgPCVariables")
                Assert.Equal(2, grid.GetRowsCount)
                grid.Columns(1).SetCellValue(1, "B")
                Find(Of Button)(ctrl, "btnAdd").PerformClick()
                grid.Columns(0).SetCellValue(3, "Line")
                grid.Columns(1).SetCellValue(3, "L7")
                Find(Of Button)(ctrl, "btnApply").PerformClick()
                grid.SelectRow(2)
                Find(Of Button)(ctrl, "btnDelete").PerformClick()
                Find(Of Button)(ctrl, "btnApply").PerformClick()
            End Using

            Dim tbRead As New DataTable("TVariables")
            Dim daRead As New OleDb.OleDbDataAdapter
            Dim dbRead As New Database.CDatabase(strMdb)
            dbRead.DataTableInitialisation(tbRead, daRead, Nothing, Nothing)
            dbRead.DataTablePopulating(tbRead, daRead, Nothing, Nothing)
            Assert.Equal(New String() {"Line=L7", "Shift=B"},
                         tbRead.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "=" & r(1)).OrderBy(Function(s) s).ToArray())
        Finally
            If oPrevious Is Nothing Then keyVersion.DeleteValue("CommonFilesDir") Else keyVersion.SetValue("CommonFilesDir", oPrevious)
            If bNewKey Then Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft", False)
            If IO.Directory.Exists(strRoot) Then IO.Directory.Delete(strRoot, True)
        End Try
    End Sub

    <Fact>
    Public Sub LogFile_SingleFile_BlanksGetDefaults_SavedOnOK()
        m_Parameters.LogFileConfig = New LogFileConfiguration With {.bActivated = True, .iLogFileType = 0, .iLogFileFrequency = LogFileFrequency.OneByWeek,
                                                                    .strLogFileName = "H", .cLogFileFieldSeparator = ","c, .iLogFileFieldLength = 0}
        Using form As New frmLogFileConfiguration(m_Parameters)
            form.Show()
            Assert.True(Find(Of RadioButton)(form, "rdbSeveralLogFiles").Checked)
            Assert.Equal(2, Find(Of ComboBox)(form, "cmbFrequency").SelectedIndex)
            Assert.True(Find(Of RadioButton)(form, "rdbVariable").Checked)

            Find(Of RadioButton)(form, "rdbSingleLogFile").Checked = True
            Find(Of TextBox)(form, "txtFilename").Text = " "
            Find(Of TextBox)(form, "txtFieldSeparator").Text = ""
            Find(Of RadioButton)(form, "rdbFixed").Checked = True
            Find(Of NumericUpDown)(form, "nudFixedWidth").Value = 12
            Find(Of Button)(form, "btnOK").PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Dim conf As LogFileConfiguration = form.LogFileConf
            Assert.Equal(LogFileFrequency.OnlyOne, CType(conf.iLogFileFrequency, LogFileFrequency))
            Assert.Equal("Histo", conf.strLogFileName)
        End Using
        Assert.Equal(0, CInt(RegEdit.keyLogFile.GetValue("Frequency")))
        Assert.Equal("Histo", RegEdit.keyLogFile.GetValue("Name"))
        Assert.Equal(";", CStr(RegEdit.keyLogFile.GetValue("FieldSeparator")))
        Assert.Equal(12, CInt(RegEdit.keyLogFile.GetValue("FieldLength")))
        Assert.True(CBool(RegEdit.keyLogFile.GetValue("Activated")))
    End Sub

    <Fact>
    Public Sub LogFile_SeveralFiles_StoredAsListIndexPlusOne_NamesShownWithTypeExtension()
        m_Parameters.LogFileConfig = New LogFileConfiguration With {.bActivated = True, .iLogFileFrequency = LogFileFrequency.OnlyOne, .strLogFileName = "H", .cLogFileFieldSeparator = ";"c}
        Using form As New frmLogFileConfiguration(m_Parameters)
            form.Show()
            Dim y As Integer = Now.Year
            Find(Of RadioButton)(form, "rdbSeveralLogFiles").Checked = True
            Find(Of ComboBox)(form, "cmbFrequency").SelectedIndex = 1
            Assert.Equal(y & "-01.hst --> " & y & "-12.hst", Find(Of TextBox)(form, "txtLogFileName").Text)
            Find(Of ComboBox)(form, "cmbType").SelectedIndex = 1
            Assert.Equal(y & "-01.csv --> " & y & "-12.csv", Find(Of TextBox)(form, "txtLogFileName").Text)
            Assert.False(Find(Of GroupBox)(form, "gbASCIISpecs").Visible)
            Find(Of Button)(form, "btnApply").PerformClick()
            Assert.Equal(LogFileFrequency.OneByMonth, CType(form.LogFileConf.iLogFileFrequency, LogFileFrequency))
        End Using
        Assert.Equal(2, CInt(RegEdit.keyLogFile.GetValue("Frequency")))
        Assert.Equal(1, CInt(RegEdit.keyLogFile.GetValue("Type")))
    End Sub
End Class
