Imports System.IO
Imports System.IO.Ports
Imports System.Reflection
Imports CommonStructure
Imports Communication
Imports Xunit
Imports Zalvivo

Public Class ZalvivoTests

    ''' <summary>
    ''' The path sits next to the test runner's startup folder; every test that writes it deletes it
    ''' in Finally, so a file left by one test cannot change how the next one's form loads.
    ''' </summary>
    Private Shared ReadOnly ConfigFile As String = System.Windows.Forms.Application.StartupPath & "\zodiac.cfg"

    ''' <summary>
    ''' Searches the whole control tree and takes the first match; a name with no match makes the
    ''' (0) index throw, failing the test instead of returning Nothing.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal strName As String) As T
        Return CType(form.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary>
    ''' Reads a non-public instance field by reflection; a wrong field name makes GetField return
    ''' Nothing and the GetValue call throw.
    ''' </summary>
    Private Shared Function PrinterLink(ByVal form As frmCycleZodiac, ByVal strField As String) As CRs232
        Return CType(GetType(frmCycleZodiac).GetField(strField, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), CRs232)
    End Function

    <Fact>
    Public Sub IncrementSecondPartXDC_KeepsPositionsAndCarries()
        ' Only the conversion is exercised, so the form is built but never shown.
        Using form As New frmCycleZodiac(New ApplicationParameters, New ZodiacConfiguration)
            ' Digits carry among the digit positions while letters keep their places: A0009
            ' becomes A0010, and in 1A2B3 only the last digit moves to 4.
            Assert.Equal("A0010", form.IncrementSecondPartXDCNumber("A0009"))
            Assert.Equal("1A2B4", form.IncrementSecondPartXDCNumber("1A2B3"))
            ' All nines: the digits restart at 0001 and every letter moves up, Z wrapping to A.
            Assert.Equal("B0001", form.IncrementSecondPartXDCNumber("A9999"))
            Assert.Equal("A0001", form.IncrementSecondPartXDCNumber("Z9999"))
        End Using
    End Sub

    <Fact>
    Public Sub Configuration_IsSavedAndOpensBothPrinterLinksWithIt()
        Dim conf As New ZodiacConfiguration
        Try
            Using dialog As New frmConfiguration(conf, False)
                dialog.Show()
                ' Each value set here is checked again on the reloaded side: 91, 19200, Odd, 7 and
                ' 2 become the first link's port, baud rate, parity, data bits and stop bits; 92
                ' and Even the second link's port and parity; 5 the variable count.
                Find(Of NumericUpDown)(dialog, "nudCOMPort").Value = 91
                Find(Of ComboBox)(dialog, "cmbBauds").SelectedItem = "19200"
                Find(Of RadioButton)(dialog, "rdbOdd").Checked = True
                Find(Of RadioButton)(dialog, "rdb7").Checked = True
                Find(Of RadioButton)(dialog, "rdb2").Checked = True
                Find(Of NumericUpDown)(dialog, "nudCOMPort2").Value = 92
                Find(Of RadioButton)(dialog, "rdbEven2").Checked = True
                Find(Of NumericUpDown)(dialog, "nudVariable").Value = 5
                ' The OK click is what writes the configuration file that the next assertion
                ' expects.
                Find(Of Button)(dialog, "btnOk").PerformClick()
            End Using
            Assert.True(File.Exists(ConfigFile))

            ' The cycle reads the file back at load and sets up both printer links from it; the
            ' ports don't exist here, so they stay closed.
            Dim conf2 As New ZodiacConfiguration
            ' conf2 starts empty, so the 5 found in it afterwards can only come from the file read
            ' at load.
            Using form As New frmCycleZodiac(New ApplicationParameters, conf2)
                form.Show()
                Assert.Equal(5, conf2.iNumberVariable)
                ' The button group is enabled here with a file present; the last test expects it
                ' disabled when the file is absent.
                Assert.True(Find(Of GroupBox)(form, "gbButtons").Enabled)
                Dim first As CRs232 = PrinterLink(form, "m_PrinterCommunication")
                ' IsOpen is False while the port settings still hold the configured values, so the
                ' link is set up even though opening failed.
                Assert.False(first.IsOpen)
                Assert.Equal("COM91", first.SerialPort.PortName)
                Assert.Equal(19200, first.SerialPort.BaudRate)
                Assert.Equal(Parity.Odd, first.SerialPort.Parity)
                Assert.Equal(7, first.SerialPort.DataBits)
                Assert.Equal(StopBits.Two, first.SerialPort.StopBits)
                Dim second As CRs232 = PrinterLink(form, "m_SecondPrinterCommunication")
                Assert.Equal("COM92", second.SerialPort.PortName)
                Assert.Equal(Parity.Even, second.SerialPort.Parity)
                form.Close()
            End Using
        Finally
            ' In Finally so the file is removed even when an assertion fails.
            File.Delete(ConfigFile)
        End Try
    End Sub

    <Fact>
    Public Sub LabelPrint_WithNoLaunchCodeFoundPrintsNothingAndLeavesTheFormEnabled()
        ' Writes the configuration directly as key=value lines, numbered 1 and 2 for the two
        ' links, instead of going through the dialog.
        File.WriteAllLines(ConfigFile, {"COM1=91", "BAUDS1=9600", "PARITY1=0", "DATABITS1=8", "STOPBITS1=1", "COM2=92", "BAUDS2=9600", "PARITY2=0", "DATABITS2=8", "STOPBITS2=1"})
        Try
            Using form As New frmCycleZodiac(New ApplicationParameters, New ZodiacConfiguration)
                form.Show()
                ' A code typed but never found: no record was read.
                Find(Of TextBox)(form, "txtCodeLancement").Text = "X1"
                Find(Of TextBox)(form, "txtXDC2").Text = "A0001"
                ' The form must be enabled after the click, so the print path gave the form back
                ' even though nothing was printed.
                Find(Of Button)(form, "btnImpression").PerformClick()
                Assert.True(form.Enabled)
                Find(Of TextBox)(form, "txtCodeLancement").Text = ""
                form.Close()
            End Using
        Finally
            File.Delete(ConfigFile)
        End Try
    End Sub

    <Fact>
    Public Sub CycleLoad_ProposesXDCThirdPartAndLocksInputsWithoutConfiguration()
        ' Removes any file left behind so the form loads with no configuration.
        File.Delete(ConfigFile)
        Dim conf As New ZodiacConfiguration
        Using form As New frmCycleZodiac(New ApplicationParameters, conf)
            form.Show()
            ' Month letter, last digit of the year, then the two-digit year (the next one from July).
            Dim dtNow As Date = Now
            ' Month 9 gives Chr(65 + 8), I; a year ending in 31 gives 1, then, since 9 is not
            ' below 7, the following year Mod 100, 32, giving I132.
            Dim strExpected As String = Chr(Asc("A") + dtNow.Month - 1) & (dtNow.Year Mod 10).ToString & _
                (If(dtNow.Month < 7, dtNow.Year, dtNow.Year + 1) Mod 100).ToString("00")
            ' The proposed value must appear both in the text box and in the configuration object.
            Assert.Equal(strExpected, Find(Of TextBox)(form, "txtXDC3").Text)
            Assert.Equal(strExpected, conf.strXDCThirdPart)
            ' With no configuration file the button group stays disabled.
            Assert.False(Find(Of GroupBox)(form, "gbButtons").Enabled)
            form.Close()
        End Using
    End Sub
End Class
