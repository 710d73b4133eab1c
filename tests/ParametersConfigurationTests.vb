Imports CommonStructure
Imports ParametersConfiguration
Imports UCTranslation
Imports Xunit

Public Class ParametersConfigurationTests

    ''' <summary>
    ''' Searches the whole control tree below parent and casts the first control with that name. An
    ''' unknown name throws on the empty result array.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal strName As String) As T
        Return CType(parent.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary>
    ''' Shows the panel on tab 0 of a machine window, as CCUControl builds it, runs check on it and
    ''' closes the window.
    ''' </summary>
    Private Shared Sub ShowPanel(ByVal machine As Machine, ByVal check As Action(Of ctrlParametersConfiguration))
        Dim params As New ApplicationParameters
        params.SoftwareName = "Gallelio"
        params.Units = "mm"
        Dim uc As Uc = New ControlUnitConfigurator(machine, params)
        Using form As New Form
            Dim tabs As New TabControl
            tabs.Dock = DockStyle.Fill
            tabs.TabPages.Add(New TabPage)
            form.Controls.Add(tabs)
            Dim panel As New ctrlParametersConfiguration(uc, params, Nothing)
            panel.Dock = DockStyle.Fill
            panel.Visible = True
            tabs.TabPages(0).Controls.Add(panel)
            ' Showing the form and pumping messages lets the panel's load and layout handlers run
            ' before check inspects it. The Using block disposes the form after Close.
            form.Show()
            Application.DoEvents()
            check(panel)
            form.Close()
        End Using
    End Sub

    Private Shared Function Machine5G() As Machine
        Dim machine As New Machine
        machine.Name = "Line 1"
        machine.Tete = "M1"
        machine.Units = "mm"
        ' The 5G generation decides which pages the unit offers, and the options check below
        ' relies on it.
        machine.CUGeneration = CUGeneration.UC5G
        Return machine
    End Function

    <Fact>
    Public Sub Panel_OpensOnTheMachinesAboutPage()
        ShowPanel(Machine5G(), Sub(panel)
                                   ' pnlInformations hosts the current page. On opening it must
                                   ' hold the about page alone and be shown.
                                   Dim pages As Panel = Find(Of Panel)(panel, "pnlInformations")
                                   Assert.Equal(1, pages.Controls.Count)
                                   Assert.IsType(Of UCConfiguration.UCAbout)(pages.Controls(0))
                                   Assert.True(pages.Visible)
                               End Sub)
    End Sub

    <Fact>
    Public Sub ManageAccess_PagesFollowOperatorRightsMachineAndConnection()
        Dim machine As Machine = Machine5G()
        ' With no inputs and no outputs the I/O page stays hidden, even though the rights below
        ' grant it.
        machine.Entrees = 0
        machine.Sorties = 0
        ShowPanel(machine, Sub(panel)
                               ' A fresh parameter set grants counters, I/O and options but not
                               ' variables, which is why the variables button is hidden.
                               Dim params As New ApplicationParameters
                               params.OperatorAccess.Counters = True
                               params.OperatorAccess.IO = True
                               params.OperatorAccess.Options = True
                               panel.ManageAccess(params, False)

                               ' The about page stays both shown and usable whatever rights or
                               ' connection are given.
                               Assert.True(Find(Of Button)(panel, "btnAbout").Visible)
                               Assert.True(Find(Of Button)(panel, "btnAbout").Enabled)
                               Assert.True(Find(Of Button)(panel, "btnCounters").Visible)
                               ' A slave connection leaves the pages shown but closed.
                               Assert.False(Find(Of Button)(panel, "btnCounters").Enabled)
                               Assert.False(Find(Of Button)(panel, "btnVariables").Visible)
                               ' No inputs or outputs: no I/O page, whatever the rights.
                               Assert.False(Find(Of Button)(panel, "btnIO").Visible)
                               ' The 5G configurator is a UC8 unit: no options page.
                               Assert.False(Find(Of Button)(panel, "btnOptions").Visible)
                               ' Changing access does not replace the page on show: the
                               ' information area still hosts the about page.
                               Assert.IsType(Of UCConfiguration.UCAbout)(Find(Of Panel)(panel, "pnlInformations").Controls(0))
                           End Sub)
    End Sub
End Class
