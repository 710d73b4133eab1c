' Lets the user pick a local IPv4 interface, broadcasts a discovery request to that interface's
' subnet, and lists the machines that answer so the caller can read the chosen machine's IP, port
' and serial number. Loading fills the interface list, selects the first entry and starts
' detection at once. Detection sends one UDP datagram to the subnet broadcast address, then Read
' starts a single background thread that listens on the same port. Replies are parsed on that
' thread and handed to the UI thread through AddMachineIntoList. Closing the form clears the loop
' flag, closes the shared UdpClient and waits for the thread to end.
Imports System.Net.NetworkInformation
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports CommonStructure

Public Class frmBroadcast

    ''' <summary>
    ''' The Selected properties read the first selected row of lvMachines and throw if no row is
    ''' selected. They are safe to read once the dialog returns OK, because btnSelect_Click only
    ''' closes with OK when a row is selected.
    ''' </summary>
    Public ReadOnly Property SelectedIP As String
        Get
            Return Me.lvMachines.Items(Me.lvMachines.SelectedIndices(0)).Text
        End Get
    End Property

    Public ReadOnly Property SelectedPort As String
        Get
            Return Me.lvMachines.Items(Me.lvMachines.SelectedIndices(0)).SubItems(1).Text
        End Get
    End Property

    Public ReadOnly Property SelectedSN As String
        Get
            Return Me.lvMachines.Items(Me.lvMachines.SelectedIndices(0)).SubItems(2).Text
        End Get
    End Property

    ''' <summary>
    ''' Used both as the destination port of the broadcast and as the local port the listener binds.
    ''' </summary>
    Dim udpPort As Integer = 49153
    ''' <summary>
    ''' Created once by Read and shared with the reader thread; it stays Nothing until the first
    ''' detection.
    ''' </summary>
    Dim client As UdpClient
    Dim receivePoint As IPEndPoint
    Dim readThread As Threading.Thread
    Private bWaitForPackets As Boolean = True

#Region "Form Events"

    Private Sub frmBroadcast_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillNetworkInterfaces()
    End Sub
    Private Sub btnDetect_Click(sender As Object, e As EventArgs) Handles btnDetect.Click
        If Me.lstvwNetworkInterfaces.SelectedIndices.Count = 0 Then
            MsgBox("No network interface selected!", MsgBoxStyle.Information, Text)
        Else
            Me.lvMachines.Items.Clear()

            Dim adr As String = Me.lstvwNetworkInterfaces.Items(Me.lstvwNetworkInterfaces.SelectedIndices(0)).SubItems(1).Text
            Dim adrBytes() As Byte = IPAddress.Parse(adr).GetAddressBytes()
            Dim maskBytes() As Byte = IPAddress.Parse(Me.lstvwNetworkInterfaces.Items(Me.lstvwNetworkInterfaces.SelectedIndices(0)).SubItems(2).Text).GetAddressBytes()
            For i As Integer = 0 To adrBytes.Length - 1
                adrBytes(i) = adrBytes(i) Or (Not maskBytes(i))
            Next
            adr = New IPAddress(adrBytes).ToString()

            ' A short-lived socket only sends the request; replies arrive on the separate
            ' UdpClient. EnableBroadcast must be set before sending to a broadcast address.
            Dim UdpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            UdpSocket.EnableBroadcast = True
            Dim IP As IPAddress = IPAddress.Parse(adr)
            Dim Msg As String = "Dalretix-Machine-Server-IP-Request-Please?"
            Dim EndPoint As New IPEndPoint(IP, udpPort)
            Dim buff() As Byte = ASCIIEncoding.ASCII.GetBytes(Msg)
            UdpSocket.SendTo(buff, EndPoint)
            UdpSocket.Close()
            ' Only the first detection starts the listener; later clicks clear the list and
            ' resend, and the running thread picks up the new replies.
            Read()
        End If

    End Sub
    Private Sub frmBroadcast_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' The reader leaves its loop once the flag is cleared and its client closed.
        bWaitForPackets = False
        If client IsNot Nothing Then
            If client.Client.Connected Then client.Client.Close()
            client.Close()
            client = Nothing
        End If
        If readThread IsNot Nothing Then
            ' Join blocks the UI thread until the reader leaves its loop.
            readThread.Join()
            readThread = Nothing
        End If
    End Sub

#End Region

#Region "Network functions"

    ''' <summary>
    ''' Each row holds the description, IPv4 address, mask and a type label. Detection reads the
    ''' address and mask columns. The function returns False only when no interfaces exist at all.
    ''' </summary>
    Private Function FillNetworkInterfaces() As Boolean
        Me.lstvwNetworkInterfaces.Items.Clear()

        Dim networkInterfaceProperties = NetworkInformation.IPGlobalProperties.GetIPGlobalProperties()

        Dim NetworkInterfaces() As NetworkInterface = NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        Dim lvi As ListViewItem
        If NetworkInterfaces Is Nothing Or NetworkInterfaces.Length < 1 Then
            MsgBox("No Network Interface Found", MsgBoxStyle.Information, Text)
            Return False
        End If

        For Each ni As NetworkInterface In NetworkInterfaces
            ' If an interface's properties throw, that interface is skipped silently.
            Try
                Dim uniCast As UnicastIPAddressInformationCollection = ni.GetIPProperties.UnicastAddresses
                For Each ipInfo As UnicastIPAddressInformation In uniCast
                    ' The pattern only matches dotted four-part IPv4 text, so IPv6 addresses are
                    ' left out. The "%" test also drops scoped addresses.
                    If System.Text.RegularExpressions.Regex.Match(ipInfo.Address.ToString, "\b(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\." _
                  & "(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\." _
                  & "(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\b").Success Then
                        If ipInfo.Address.ToString.IndexOf("%") = -1 Then
                            lvi = New ListViewItem(New String() {ni.Description, _
                                                                  ipInfo.Address.ToString, _
                                                                  ipInfo.IPv4Mask.ToString, _
                                                                  IIf(ni.NetworkInterfaceType = NetworkInterfaceType.Wireless80211, "Wi-Fi", "Ethernet")}, -1)
                            Me.lstvwNetworkInterfaces.Items.Add(lvi)
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        Next ni

        ' Selecting the first row and calling the click handler starts discovery without any user
        ' action.
        If Me.lstvwNetworkInterfaces.Items.Count > 0 Then
            Me.lstvwNetworkInterfaces.Items(0).Selected = True
            Me.lstvwNetworkInterfaces.Refresh()
            btnDetect_Click(btnDetect, EventArgs.Empty)
        End If

        Return True
    End Function

    Private Sub Read()
        If client Is Nothing Then
            client = New UdpClient(udpPort)
            ' An endpoint of address 0, port 0 accepts any sender; Receive overwrites it with the
            ' actual sender. The 2000 ms timeout makes Receive throw regularly, so the loop can
            ' recheck bWaitForPackets.
            receivePoint = New IPEndPoint(New IPAddress(0), 0)
            client.Client.ReceiveTimeout = 2000
            'We start the thread only if needed
            readThread = New Threading.Thread(AddressOf Me.WaitForPackets)
            readThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs on readThread. Timeouts and malformed packets are swallowed by the Catch, and the loop
    ''' keeps listening.
    ''' </summary>
    Public Sub WaitForPackets()
        While (bWaitForPackets)
            Try
                Dim received As [Byte]() = client.Receive(receivePoint)
                Dim strContent = ASCIIEncoding.ASCII.GetString(received)

                If strContent.IndexOf(";") > -1 Then
                    Dim BM As New BroadcastMachine
                    Dim s As String() = strContent.Split(";")

                    For i As Integer = 0 To s.Length - 1
                        If s(i) <> "" Then
                            Dim strKey As String = s(i).Substring(0, s(i).IndexOf(" ")).ToUpper
                            Select Case strKey
                                Case "PROTOCOL"
                                    BM.Protocol = s(i).Substring(s(i).IndexOf("=") + 2)
                                Case "FIRMWARE"
                                    Dim str As String
                                    str = s(i).Substring(s(i).IndexOf("=") + 2)
                                    ' Only two firmware codes are accepted. Any other value leaves
                                    ' the Try through Exit Try, so that machine is never added.
                                    Select Case str
                                        Case "t08l"
                                            BM.Firmware = "T08L"
                                        Case "t05l"
                                            BM.Firmware = "UC5G (T05L)"
                                        Case Else
                                            Exit Try
                                    End Select
                                Case "MAC"
                                    BM.MAC = s(i).Substring(s(i).IndexOf("=") + 2)
                                Case "IP"
                                    BM.IP = s(i).Substring(s(i).IndexOf("=") + 2)
                                Case "SN"
                                    BM.SN = s(i).Substring(s(i).IndexOf("=") + 2)
                                Case "DHCP"
                                    BM.DHCP = s(i).Substring(s(i).IndexOf("=") + 2)
                            End Select
                        End If
                    Next
                    ' The port column always gets the fixed text "55555" rather than a value from
                    ' the reply.
                    AddMachineIntoList(BM.IP, "55555", BM.SN, BM.MAC, BM.Firmware, BM.DHCP)
                End If

            Catch ex As Exception
            End Try
        End While
    End Sub

    Delegate Sub AddMachineIntoListCallback(ByVal ip As String, ByVal port As String, ByVal SN As String, ByVal MAC As String, ByVal firmware As String, ByVal DHCP As String)

    ''' <summary>
    ''' Called from the reader thread, it re-invokes itself synchronously on the UI thread. The
    ''' column order (ip, port, SN, firmware, MAC, DHCP) matches the indexes the Selected properties
    ''' read. The Select button appears once the first machine is listed.
    ''' </summary>
    Public Sub AddMachineIntoList(ByVal ip As String, ByVal port As String, ByVal SN As String, ByVal MAC As String, ByVal firmware As String, ByVal DHCP As String)
        If Me.lvMachines.InvokeRequired Then
            Dim d As New AddMachineIntoListCallback(AddressOf AddMachineIntoList)
            Me.Invoke(d, New Object() {ip, port, SN, MAC, firmware, DHCP})
        Else
            Dim lv As New ListViewItem(New String() {ip, port, SN, firmware, MAC, DHCP})
            Me.lvMachines.Items.Add(lv)
            Me.btnSelect.Visible = True
        End If
    End Sub

#End Region

#Region "Button Functions"
    ''' <summary>
    ''' The selection check is what keeps SelectedIP, SelectedPort and SelectedSN from throwing for
    ''' the caller.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        If Me.lvMachines.SelectedIndices.Count > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Item Events"

    ''' <summary>
    ''' Double-clicking a machine acts as Select, which still requires a selected row.
    ''' </summary>
    Private Sub lvMachines_DoubleClick(sender As Object, e As EventArgs) Handles lvMachines.DoubleClick
        btnSelect.PerformClick()
    End Sub

    ''' <summary>
    ''' Double-clicking an interface reruns detection on that interface.
    ''' </summary>
    Private Sub lstvwNetworkInterfaces_DoubleClick(sender As Object, e As EventArgs) Handles lstvwNetworkInterfaces.DoubleClick
        btnDetect.PerformClick()
    End Sub

#End Region
    
End Class
