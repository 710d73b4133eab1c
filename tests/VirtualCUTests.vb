Imports CommonStructure
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Tests in the same xUnit collection run one after another, so this class and WizardsTests never
''' change the shared static RegEdit keys at the same time.
''' </summary>
<Collection("Registry")>
Public Class VirtualCUTests
    ' The shipped fonts and logos land in the output beside the tests, as they do beside the program.
    Private Shared ReadOnly DataPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"

    ''' <summary>
    ''' Each call returns a new parameter set, so no form sees changes made by another; only the
    ''' data path and the two colours are filled in.
    ''' </summary>
    Private Shared Function Parameters() As ApplicationParameters
        Dim p As New ApplicationParameters
        p.DataPath = DataPath
        p.MainColor = Color.SteelBlue
        p.SecondaryColor = Color.Navy
        Return p
    End Function

    ' A model written as the program's start writes its models, naming every shipped font and logo.
    Private Shared Sub WithModel(ByVal test As Action)
        ' The static RegEdit.keyMachines is pointed at a throwaway key under the current user
        ' before any form is built, so the forms list only the one model written here.
        RegEdit.keyMachines = Registry.CurrentUser.CreateSubKey("Software\VirtualCUTests\Machines")
        Dim key As RegistryKey = RegEdit.keyMachines.CreateSubKey("impact p")
        key.SetValue("XPath", 100)
        key.SetValue("YPath", 120)
        key.SetValue("EM", False)
        ' The eleven font indices 0 to 10 give Fonts.Name a length of 11, and Fonts.Name(10) is
        ' "Font 10". The logo list skips 4, so the six logos come out as Logo 0 to 3, 5 and 6.
        key.SetValue("Fonts", "0,1,2,3,4,5,6,7,8,9,10")
        key.SetValue("Logos", "0,1,2,3,5,6")
        key.SetValue("Stylus", "Pn")
        Try
            test()
        Finally
            ' This runs even when an assertion throws, so the next run starts without the test
            ' key; RegEdit.keyMachines is left pointing at the deleted key.
            Registry.CurrentUser.DeleteSubKeyTree("Software\VirtualCUTests")
        End Try
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' The search goes through nested containers and takes the first match; a name with no
        ' match throws on the index.
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function ChooseFirstAndOk(ByVal f As Form) As DialogResult
        ' Showing the form and pumping messages lets its load handling fill the list before an
        ' item is selected.
        f.Show()
        Application.DoEvents()
        Dim list As ListView = Find(Of ListView)(f, "lvVirtualMachines")
        list.Items(0).Selected = True
        Find(Of Button)(f, "btnOk").PerformClick()
        ' The form was shown modelessly, so this reads the DialogResult that the OK handler set
        ' rather than a value returned by ShowDialog.
        Return f.DialogResult
    End Function

    <Fact>
    Public Sub NoConnections_AtStart_OkBuildsTheChosenModelWithItsFontsAndLogos()
        WithModel(Sub()
                      Dim f As New VirtualCU.frmNoConnections(Parameters(), "No connection")
                      Dim list As ListView = Find(Of ListView)(f, "lvVirtualMachines")
                      Assert.Equal("impact p", list.Items(0).Text)
                      ' The item's group Tag carries the Stylus value written to the model key.
                      Assert.Equal("Pn", list.Items(0).Group.Tag)
                      Assert.Equal(DialogResult.OK, ChooseFirstAndOk(f))
                      Dim m As Machine = f.Machine
                      Assert.Equal("impact p", m.Name)
                      Assert.Equal(CUGeneration.UC5G, m.CUGeneration)
                      ' The XPath and YPath values of 100 and 120 come back as CourseX and
                      ' CourseYmm.
                      Assert.Equal(100.0F, m.CourseX)
                      Assert.Equal(120.0F, m.CourseYmm)
                      Assert.Equal("Pn", m.StylusType)
                      Assert.Equal(11, m.Fonts.Name.Length)
                      Assert.Equal("Font 10", m.Fonts.Name(10))
                      Assert.False(m.Fonts.Dpd(0))
                      Assert.Equal(New String() {"Logo 0", "Logo 1", "Logo 2", "Logo 3", "Logo 5", "Logo 6"}, m.Logos.Name)
                      f.Dispose()
                  End Sub)
    End Sub

    <Fact>
    Public Sub Machine_OfOldVersions_OffersRetryOnlyWhenAskedAndNoConnectionWizard()
        WithModel(Sub()
                      ' When the flag is True, the form hides the connections-wizard option and
                      ' offers Retry. The form built with False below hides Retry.
                      Dim f As New VirtualCU.frmMachine(Parameters(), True)
                      f.Message = "No connection"
                      f.Show()
                      Application.DoEvents()
                      Assert.False(Find(Of RadioButton)(f, "rbConnectionsConfig").Visible)
                      Find(Of RadioButton)(f, "rbRetry").Checked = True
                      Find(Of Button)(f, "btnOk").PerformClick()
                      Assert.Equal(DialogResult.Retry, f.DialogResult)
                      f.Dispose()
                      f = New VirtualCU.frmMachine(Parameters(), False)
                      f.Show()
                      Application.DoEvents()
                      Assert.False(Find(Of RadioButton)(f, "rbRetry").Visible)
                      f.Dispose()
                  End Sub)
    End Sub

    <Fact>
    Public Sub VirtualMachine_AddedFromTheMenu_OkBuildsTheChosenModel()
        WithModel(Sub()
                      Dim f As New VirtualCU.frmVirtualMachine(Parameters())
                      Assert.Equal(DialogResult.OK, ChooseFirstAndOk(f))
                      Assert.Equal(CUGeneration.UC5G, f.Machine.CUGeneration)
                      Assert.Equal("Font 1", f.Machine.Fonts.Name(1))
                      ' Logos.Name(5) is the sixth listed logo, which is index 6, because 4 is
                      ' absent from the list.
                      Assert.Equal("Logo 6", f.Machine.Logos.Name(5))
                      f.Dispose()
                  End Sub)
    End Sub
End Class
