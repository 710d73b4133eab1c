' Drives the connection wizard form the way a user would and reads the results back from the
' registry and from the form's lists. The constructor points RegEdit's shared connection keys at a
' fresh subkey of the current user, and Dispose deletes that subkey. Because xUnit builds a new
' instance for each test, every test gets its own key. Buttons that open a modal dialog block
' until it closes. Answer therefore arms a Windows Forms timer beforehand, and its ticks run
' inside the dialog's message loop to fill the dialog and press its OK. The scan test also gives
' the form X input focus through libX11.
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports CommonStructure
Imports ConnectionWizard
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The connection wizard of 012 with RegEdit's connection keys pointed at a test key of the
''' current user (as frmMain opens them), deleted afterwards.
''' </summary>
<Collection("Registry")>
Public Class ConnectionWizardTests
    Implements IDisposable

    ''' <summary>
    ''' The Guid makes the key unique per test instance, so tests never read each other's
    ''' connections.
    ''' </summary>
    Private ReadOnly m_strTestKey As String = "Software\ConnectionWizardTests_" & Guid.NewGuid().ToString("N")
    Private m_Parameters As ApplicationParameters

    Public Sub New()
        RegEdit.keyConnections = Registry.CurrentUser.CreateSubKey(m_strTestKey).CreateSubKey("Connections")
        RegEdit.keyRS232 = RegEdit.keyConnections.CreateSubKey("RS232")
        RegEdit.keyEthernet = RegEdit.keyConnections.CreateSubKey("Ethernet")
        m_Parameters.MainColor = Color.White
        m_Parameters.SecondaryColor = Color.White
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' With throwOnMissingSubKey False, disposing does not throw if the key is already gone.
        Registry.CurrentUser.DeleteSubKeyTree(m_strTestKey, False)
    End Sub

    ' The scan refreshes Form.ActiveForm, which Mono takes from X's input focus when no window
    ' manager names the active window (as under Xvfb).
    Private Declare Function XOpenDisplay Lib "libX11" (ByVal name As IntPtr) As IntPtr
    ''' <summary>
    ''' With revertTo 1 (RevertToPointerRoot) and time 0 (CurrentTime), Xlib moves the focus at
    ''' once.
    ''' </summary>
    Private Declare Function XSetInputFocus Lib "libX11" (ByVal display As IntPtr, ByVal window As IntPtr, ByVal revertTo As Integer, ByVal time As IntPtr) As Integer
    ''' <summary>
    ''' XSync flushes the focus request to the server before the test goes on; False keeps queued
    ''' events.
    ''' </summary>
    Private Declare Function XSync Lib "libX11" (ByVal display As IntPtr, ByVal discard As Boolean) As Integer

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal strName As String) As T
        ' Search covers nested controls; if no control has the name, indexing (0) throws instead
        ' of returning Nothing.
        Return CType(form.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary> Fills the next dialog of type T the wizard opens and presses its OK, as a user would. </summary>
    Private Shared Sub Answer(Of T As Form)(ByVal fill As Action(Of Form))
        ' The timer is started before the click that opens the dialog. Its ticks are then handled
        ' by the dialog's own modal loop while PerformClick is still blocked.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' Every tick scans the open forms and acts on the first one of type T. Stopping
                ' first means fill runs once, even if pressing OK pumps further ticks.
                For Each f As Form In Application.OpenForms
                    If TypeOf f Is T Then
                        timer.Stop()
                        fill(f)
                        Find(Of Button)(f, "btnOk").PerformClick()
                        ' Returning right after the click ends the enumeration, which the dialog's
                        ' closing may have changed.
                        Return
                    End If
                Next
            End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub Ethernet_AddedAndModified_InRegistryWhereProgramReadsIt()
        Using form As New frmConnectionWizard(m_Parameters)
            form.Show()
            Dim dialog As Form = Nothing
            Answer(Of frmAddEthernetConnexion)(Sub(f)
                                                   dialog = f
                                                   Find(Of TextBox)(f, "txtMachineName").Text = "Line1"
                                                   Find(Of TextBox)(f, "txtIPAddress").Text = "127.0.0.1"
                                                   Find(Of TextBox)(f, "txtPort").Text = "55556"
                                                   Find(Of CheckBox)(f, "chkActive").Checked = False
                                               End Sub)
            ' PerformClick returns only once the dialog has closed, so the registry write below
            ' has already happened.
            Find(Of Button)(form, "btnAddEthernet").PerformClick()
            ' Disposed once closed: left to the finalizer thread, its Dispose lays it out there.
            Assert.True(dialog.IsDisposed)

            ' Each connection is a subkey named after the machine, holding IP, Port (stored as
            ' text) and Active.
            Dim key As RegistryKey = RegEdit.keyEthernet.OpenSubKey("Line1")
            Assert.Equal("127.0.0.1", key.GetValue("IP"))
            Assert.Equal("55556", key.GetValue("Port"))
            Assert.False(CBool(key.GetValue("Active")))
            Assert.Equal("Line1", form.EthernetConnections(0).Name)

            Dim tvw As TreeView = Find(Of TreeView)(form, "tvwEthernet")
            ' Modify acts on the selected node, so the first connection is selected before the
            ' click.
            tvw.SelectedNode = tvw.Nodes(0)
            Answer(Of frmAddEthernetConnexion)(Sub(f)
                                                   Find(Of TextBox)(f, "txtIPAddress").Text = "127.0.0.2"
                                                   Find(Of CheckBox)(f, "chkActive").Checked = True
                                               End Sub)
            Find(Of Button)(form, "btnModifyEthernet").PerformClick()
            key = RegEdit.keyEthernet.OpenSubKey("Line1")
            Assert.Equal("127.0.0.2", key.GetValue("IP"))
            Assert.True(CBool(key.GetValue("Active")))
            ' The name is unchanged, so the same subkey is rewritten and no second key appears.
            Assert.Equal(1, RegEdit.keyEthernet.SubKeyCount)
        End Using
    End Sub

    <Fact>
    Public Sub RS232_Added_InRegistryWithParityCode_AndShownAgainByName()
        Using form As New frmConnectionWizard(m_Parameters)
            form.Show()
            Find(Of TabControl)(form, "tcConnections").SelectedTab = Find(Of TabPage)(form, "tabRS232")
            Answer(Of frmAddRS232Connexion)(Sub(f)
                                                Find(Of TextBox)(f, "txtMachineName").Text = "Line2"
                                                Find(Of ComboBox)(f, "cboCommPort").Text = "3"
                                                Find(Of ComboBox)(f, "cboBaudRate").Text = "19200"
                                                ' Index 2 of the parity list is stored as the
                                                ' integer of ODDEVEN_PARITY_EVEN and shown again as
                                                ' ": Even" on the node.
                                                Find(Of ComboBox)(f, "cboParity").SelectedIndex = 2
                                                Find(Of ComboBox)(f, "cboDataBits").SelectedItem = "7"
                                                Find(Of ComboBox)(f, "cboStopBits").SelectedItem = "2"
                                            End Sub)
            Find(Of Button)(form, "btnAddRS232").PerformClick()
            ' The second wizard is built from m_Parameters, so the added list is handed on through
            ' it.
            m_Parameters.RS232Connections = form.RS232Connections
        End Using

        ' Read back under the value names and types frmMain's ReadConnections uses.
        Dim key As RegistryKey = RegEdit.keyRS232.OpenSubKey("Line2")
        Assert.Equal("3", CStr(key.GetValue("COMPort")))
        Assert.Equal("19200", CStr(key.GetValue("Bauds")))
        Assert.Equal(CInt(Communication.CRs232.DataParity.ODDEVEN_PARITY_EVEN), CInt(key.GetValue("Parity")))
        Assert.Equal(7, CInt(key.GetValue("DataBits")))
        Assert.Equal(CInt(Communication.CRs232.DataStopBit.Two), CInt(key.GetValue("StopBits")))
        Assert.True(CBool(key.GetValue("Active")))

        Using form As New frmConnectionWizard(m_Parameters)
            form.Show()
            Dim node As TreeNode = Find(Of TreeView)(form, "tvwRS232").Nodes(0)
            Assert.Equal("Line2", node.Text)
            ' The third child node of a connection carries its parity text.
            Assert.EndsWith(": Even", node.Nodes(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub RS232_SavedToFileUnderItsSpec_DeletedWithItsNode()
        m_Parameters.SpecName = "OBTANIX YT612906 / YT639173"
        ' The file path is joined with a backslash onto the startup folder.
        Dim strFile As String = Application.StartupPath & "\rs.conf"
        Using form As New frmConnectionWizard(m_Parameters)
            form.Show()
            Find(Of TabControl)(form, "tcConnections").SelectedTab = Find(Of TabPage)(form, "tabRS232")
            Answer(Of frmAddRS232Connexion)(Sub(f)
                                                Find(Of TextBox)(f, "txtMachineName").Text = "Line3"
                                                Find(Of ComboBox)(f, "cboCommPort").Text = "1"
                                                Find(Of ComboBox)(f, "cboBaudRate").Text = "9600"
                                            End Sub)
            Find(Of Button)(form, "btnAddRS232").PerformClick()
            ' Adding an RS232 connection writes the file at once.
            Assert.True(IO.File.Exists(strFile))

            Dim tvw As TreeView = Find(Of TreeView)(form, "tvwRS232")
            tvw.SelectedNode = tvw.Nodes(0)
            ' The delete question's first button is Yes.
            Dim timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal)
                                       ' Only a modal form counts as the question; the timer stops
                                       ' before answering so it is answered once.
                                       If box IsNot Nothing Then timer.Stop() : box.Controls.OfType(Of Button).First().PerformClick()
                                   End Sub
            timer.Start()
            Find(Of Button)(form, "btnDeleteRS232").PerformClick()
            timer.Dispose()
            Assert.Equal(0, tvw.Nodes.Count)
            ' Deleting the only RS232 connection leaves the list Nothing rather than empty.
            Assert.Null(form.RS232Connections)
            Assert.False(IO.File.Exists(strFile))
        End Using
    End Sub

    <Fact>
    Public Sub RS232Scan_CancelClickedWhileScanning_StopsIt()
        Using form As New frmConnectionWizard(m_Parameters)
            form.Show()
            ' A null display name makes Xlib open the display named by the DISPLAY variable.
            Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
            XSetInputFocus(display, form.Handle, 1, IntPtr.Zero)
            XSync(display, False)
            Find(Of TabControl)(form, "tcConnections").SelectedTab = Find(Of TabPage)(form, "tabRS232")
            ' Clicks cancel as soon as the scan lets the click through; counts the boxes shown.
            Dim iBoxes As Integer = 0
            Dim timer As New Timer With {.Interval = 1}
            AddHandler timer.Tick, Sub()
                                       Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal)
                                       ' With no box up, each tick presses cancel again, so the
                                       ' click lands as soon as the scan processes messages.
                                       If box Is Nothing Then Find(Of Button)(form, "btnCancelAutodectect").PerformClick() : Return
                                       iBoxes += 1
                                       ' Any modal box is counted and closed with its first
                                       ' button, so the scan never waits on it.
                                       box.Controls.OfType(Of Button).First().PerformClick()
                                   End Sub
            timer.Start()
            Find(Of Button)(form, "btnAutodetectRS232").PerformClick()
            ' The timer is disposed only after the scan's click returns, so it keeps firing
            ' throughout the scan.
            timer.Dispose()
            ' A cancelled scan ends without the completion message.
            Assert.Equal(0, iBoxes)
        End Using
    End Sub
End Class
