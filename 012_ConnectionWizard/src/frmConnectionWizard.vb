' A dialog for viewing and editing the RS232 and Ethernet connections held in
' m_ApplicationParameters, which the two read-only properties expose to the caller. Each add,
' modify or delete keeps three things in step: the tree view of that kind, the matching connection
' array, and the stored copy, which is a registry subkey under keyRS232 or keyEthernet, or the
' rs.conf file for RS232 under one SpecName. MachineNameAlreadyUsed holds every displayed name so
' that adds can refuse duplicates across both kinds. FillConnections rebuilds both trees and that
' name set from the arrays; modify and autodetect call it, while add and delete patch the tree and
' set directly. RS232 autodetection first wipes every RS232 connection, then tries serial settings
' one by one and keeps the first that answers.
Imports CommonStructure.RegEdit
Imports Database
Imports CommonStructure
Imports Communication
Imports UCTranslation

Public Class frmConnectionWizard

    ''' <summary>
    ''' Supplies every display string by key, and its Globalize call also localizes the form's
    ''' controls.
    ''' </summary>
    Dim Globalizer As New NorteDor.CGlobalize
    Private m_ApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' Keyed collection of connection names, RS232 and Ethernet together, with each name as its own
    ''' key. Collection keys ignore case, so "Press" and "PRESS" count as the same name, and adding
    ''' a key that is already present raises an error.
    ''' </summary>
    Dim MachineNameAlreadyUsed As New Collection
    ''' <summary>
    ''' Set by the cancel button and read by the RS232 scan loop after each DoEvents. It is reset to
    ''' False when a scan starts.
    ''' </summary>
    Dim bCancelAutodetection As Boolean

    ''' <summary>
    ''' Returns the RS232 array as this dialog left it, or Nothing when no RS232 connection exists.
    ''' </summary>
    Public ReadOnly Property RS232Connections() As RS232ConnectionStruct()
        Get
            Return m_ApplicationParameters.RS232Connections
        End Get
    End Property
    ''' <summary>
    ''' Returns the Ethernet array as this dialog left it, or Nothing when no Ethernet connection
    ''' exists.
    ''' </summary>
    Public ReadOnly Property EthernetConnections() As EthernetConnectionStruct()
        Get
            Return m_ApplicationParameters.EthernetConnections
        End Get
    End Property

    ''' <summary>
    ''' The dialog keeps oApplicationParameters in m_ApplicationParameters, and every later handler
    ''' edits its connection arrays in place. The language, colours and trees are set before the
    ''' form is shown.
    ''' </summary>
    Public Sub New(ByRef oApplicationParameters As ApplicationParameters)
        MyBase.New()
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ApplicationParameters = oApplicationParameters

        SetInterfaceLanguage()
        SetInterfaceColors()

        ' Builds the trees and the name set before the user can click Add, so the duplicate-name
        ' check sees the existing connections.
        FillConnections()

        ' The autodetect panels stay hidden until a scan starts.
        pnlAutodetectRS232.Visible = False
        pnlAutodetectEthernet.Visible = False

        'Colorisation du bandeau et des zones actions en haut pour la couleur principale de l'IHM
        pctConnectionsConfig.BackColor = m_ApplicationParameters.MainColor
        pnlActionsEthernet.BackColor = m_ApplicationParameters.MainColor
        pnlActionsRS232.BackColor = m_ApplicationParameters.MainColor


        ' The designer hides this button; it is shown only from GalleLioVersion 1.1 upward.
        If m_ApplicationParameters.GalleLioVersion >= 1.1 Then
            btnAutodetectEthernet.Visible = True
        Else
            btnAutodetectEthernet.Visible = False
        End If

    End Sub

    Private Sub SetInterfaceLanguage()

        ' Globalize localizes the controls first. The lines below then override particular
        ' captions, and each Ethernet button copies the text of its RS232 twin, so both tabs read
        ' alike.
        Me.Globalizer.Globalize(Me)

        ' The window title reuses the group box's resource key.
        Me.Text = Globalizer.GetString("frmConnectionWizard.gbConnections.Text")
        Me.btnAddRS232.Text = Globalizer.GetString("frmConnectionWizard.btnAdd.Text")
        Me.btnAddEthernet.Text = Me.btnAddRS232.Text
        Me.btnModifyRS232.Text = Globalizer.GetString("frmConnectionWizard.btnModify.Text")
        Me.btnModifyEthernet.Text = Me.btnModifyRS232.Text
        Me.btnDeleteRS232.Text = Globalizer.GetString("Delete")
        Me.btnDeleteEthernet.Text = Me.btnDeleteRS232.Text
        Me.btnAutodetectRS232.Text = Globalizer.GetString("btnAutodetect")
        Me.btnAutodetectEthernet.Text = Me.btnAutodetectRS232.Text
    End Sub

    ''' <summary>
    ''' Applies MainColor to the form and its header areas and SecondaryColor to every action button
    ''' and both tree-side pictures. The constructor sets several of the same colours again
    ''' afterwards, with the same values.
    ''' </summary>
    Private Sub SetInterfaceColors()

        Me.BackColor = m_ApplicationParameters.MainColor

        Me.pctConnectionsConfig.BackColor = m_ApplicationParameters.MainColor
        pnlActionsRS232.BackColor = m_ApplicationParameters.MainColor
        pnlActionsEthernet.BackColor = m_ApplicationParameters.MainColor
        btnAddRS232.BackColor = m_ApplicationParameters.SecondaryColor
        btnModifyRS232.BackColor = m_ApplicationParameters.SecondaryColor
        btnDeleteRS232.BackColor = m_ApplicationParameters.SecondaryColor
        btnAutodetectRS232.BackColor = m_ApplicationParameters.SecondaryColor
        pbRS232.BackColor = m_ApplicationParameters.SecondaryColor

        btnAddEthernet.BackColor = m_ApplicationParameters.SecondaryColor
        btnModifyEthernet.BackColor = m_ApplicationParameters.SecondaryColor
        btnDeleteEthernet.BackColor = m_ApplicationParameters.SecondaryColor
        btnAutodetectEthernet.BackColor = m_ApplicationParameters.SecondaryColor
        pbEthernet.BackColor = m_ApplicationParameters.SecondaryColor

    End Sub

    ''' <summary>
    ''' Rebuilds both trees and MachineNameAlreadyUsed from the two arrays. Each connection becomes
    ''' a top-level node with one child per setting, five for RS232 and two for Ethernet. The modify
    ''' and delete handlers rely on that shape: a node with children is a connection, and a leaf is
    ''' a setting line.
    ''' </summary>
    Private Sub FillConnections()
        Dim i As Integer
        Dim node As TreeNode

        tvwRS232.Nodes.Clear()
        tvwEthernet.Nodes.Clear()
        ' The name set must start empty, because Collection.Add raises an error on a key that is
        ' already present and every name is added again below.
        MachineNameAlreadyUsed.Clear()

        'remplissage du treeview RS232
        If m_ApplicationParameters.RS232Connections IsNot Nothing Then
            ' A Nothing array means no connections of that kind, so the loop is skipped and the
            ' tree stays empty.
            For i = 0 To m_ApplicationParameters.RS232Connections.GetUpperBound(0)
                node = New TreeNode
                node.Text = m_ApplicationParameters.RS232Connections(i).Name
                node.Nodes.Add(Globalizer.GetString("COMPort") + " : " + m_ApplicationParameters.RS232Connections(i).COMPort)
                node.Nodes.Add(Globalizer.GetString("BaudRate") + " : " + m_ApplicationParameters.RS232Connections(i).Bauds)
                ' Parity 0 is shown as None and 1 as Odd, and any other value, e.g. 2, is shown as
                ' Even.
                node.Nodes.Add(Globalizer.GetString("lblParity") + " : " + CStr(IIf(m_ApplicationParameters.RS232Connections(i).Parity = 0, Globalizer.GetString("None"), IIf(m_ApplicationParameters.RS232Connections(i).Parity = 1, Globalizer.GetString("Odd"), Globalizer.GetString("Even")))))
                node.Nodes.Add(Globalizer.GetString("lblDataBits") + " : " + m_ApplicationParameters.RS232Connections(i).DataBits.ToString)
                node.Nodes.Add(Globalizer.GetString("gbStopBits") + " : " + m_ApplicationParameters.RS232Connections(i).StopBits.ToString)
                ' Active connections are drawn in green and inactive ones in red, the same rule
                ' the add handlers use.
                node.ForeColor = IIf(m_ApplicationParameters.RS232Connections(i).Active, Color.Green, Color.Red)
                tvwRS232.Nodes.Add(node)
                ' The name serves as both item and key, so a later Contains(name) or Remove(name)
                ' can find it.
                MachineNameAlreadyUsed.Add(CStr(m_ApplicationParameters.RS232Connections(i).Name), CStr(m_ApplicationParameters.RS232Connections(i).Name), Nothing, Nothing)
            Next
        End If

        'remplissage du treeview Ethernet
        If m_ApplicationParameters.EthernetConnections IsNot Nothing Then
            For i = 0 To m_ApplicationParameters.EthernetConnections.GetUpperBound(0)
                node = New TreeNode
                node.Text = m_ApplicationParameters.EthernetConnections(i).Name
                node.Nodes.Add(Globalizer.GetString("gbAddress") + " : " + m_ApplicationParameters.EthernetConnections(i).IP)
                node.Nodes.Add(Globalizer.GetString("lblPort") + " : " + m_ApplicationParameters.EthernetConnections(i).Port)
                node.ForeColor = IIf(m_ApplicationParameters.EthernetConnections(i).Active, Color.Green, Color.Red)
                tvwEthernet.Nodes.Add(node)
                MachineNameAlreadyUsed.Add(CStr(m_ApplicationParameters.EthernetConnections(i).Name), CStr(m_ApplicationParameters.EthernetConnections(i).Name), Nothing, Nothing)
            Next
        End If

    End Sub

    ''' <summary>
    ''' The add dialog is shown again until the user cancels or enters a name not yet used by any
    ''' RS232 or Ethernet connection. The new connection is then appended to the tree, the name set
    ''' and the array, and saved.
    ''' </summary>
    Private Sub btnAddRS232_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRS232.Click
        Dim frmAddRS232Connexion As New frmAddRS232Connexion(False)
        Dim node As TreeNode
        Dim i As Integer

        Do
            ' Any result other than OK, including closing the window, disposes the dialog and adds
            ' nothing.
            If frmAddRS232Connexion.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                frmAddRS232Connexion.Dispose()
                Exit Sub
            Else
                ' The same dialog instance is shown again after this message, so the user corrects
                ' the name in the same window.
                If MachineNameAlreadyUsed.Contains(frmAddRS232Connexion.MachineName) Then
                    MsgBox(Globalizer.GetString("MachineNameAlreadyExists"), vbCritical, frmAddRS232Connexion.MachineName)
                Else
                    Exit Do
                End If
            End If
        Loop

        node = New TreeNode
        node.ForeColor = IIf(frmAddRS232Connexion.Activated, Color.Green, Color.Red)
        node.Text = frmAddRS232Connexion.MachineName
        node.Nodes.Add(Globalizer.GetString("COMPort") & " : " & frmAddRS232Connexion.COM_Port)
        node.Nodes.Add(Globalizer.GetString("BaudRate") & " : " & frmAddRS232Connexion.Baud_Rate)
        ' This node shows parity as its number, e.g. 2, until FillConnections next rebuilds the
        ' tree and shows the word.
        node.Nodes.Add(Globalizer.GetString("lblParity") & " : " & frmAddRS232Connexion.Parity.ToString)
        node.Nodes.Add(Globalizer.GetString("lblDataBits") & " : " & frmAddRS232Connexion.DataBits.ToString)
        node.Nodes.Add(Globalizer.GetString("gbStopBits") & " : " & frmAddRS232Connexion.StopBits.ToString)
        tvwRS232.Nodes.Add(node)
        MachineNameAlreadyUsed.Add(frmAddRS232Connexion.MachineName, frmAddRS232Connexion.MachineName, Nothing, Nothing)

        ' Finds the append position. With three entries, upper bound 2, i becomes 3 and the array
        ' grows to four. A Nothing array gives i = 0 and a one-element array.
        If m_ApplicationParameters.RS232Connections IsNot Nothing Then
            i = m_ApplicationParameters.RS232Connections.GetUpperBound(0) + 1
        Else
            i = 0
        End If
        ReDim Preserve m_ApplicationParameters.RS232Connections(i)
        m_ApplicationParameters.RS232Connections(i) = New RS232ConnectionStruct
        m_ApplicationParameters.RS232Connections(i).Active = frmAddRS232Connexion.Activated
        m_ApplicationParameters.RS232Connections(i).Name = frmAddRS232Connexion.MachineName
        m_ApplicationParameters.RS232Connections(i).COMPort = frmAddRS232Connexion.COM_Port
        m_ApplicationParameters.RS232Connections(i).Bauds = frmAddRS232Connexion.Baud_Rate
        m_ApplicationParameters.RS232Connections(i).Parity = frmAddRS232Connexion.Parity
        m_ApplicationParameters.RS232Connections(i).DataBits = frmAddRS232Connexion.DataBits
        m_ApplicationParameters.RS232Connections(i).StopBits = frmAddRS232Connexion.StopBits
        ' Every value has already been copied into the array, so the later writes read only from
        ' the array, not from the disposed dialog.
        frmAddRS232Connexion.Dispose()

        ' For one SpecName the connection goes to rs.conf instead of the registry. Every other
        ' SpecName gets a subkey named after the connection, holding one value per setting.
        If Not m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" Then
            Dim regSubKey As Microsoft.Win32.RegistryKey = keyRS232.CreateSubKey(m_ApplicationParameters.RS232Connections(i).Name)
            regSubKey.SetValue("COMPort", m_ApplicationParameters.RS232Connections(i).COMPort)
            regSubKey.SetValue("Bauds", m_ApplicationParameters.RS232Connections(i).Bauds)
            regSubKey.SetValue("Parity", m_ApplicationParameters.RS232Connections(i).Parity)
            regSubKey.SetValue("DataBits", m_ApplicationParameters.RS232Connections(i).DataBits)
            regSubKey.SetValue("StopBits", m_ApplicationParameters.RS232Connections(i).StopBits)
            regSubKey.SetValue("Active", m_ApplicationParameters.RS232Connections(i).Active)
        Else

            ' The append argument is False, so the file is overwritten and holds only the most
            ' recently saved RS232 connection.
            Dim ecriture_fic As New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\rs.conf", False)

            ' Writes one comma-separated line in the order
            ' Name,COMPort,Bauds,Parity,DataBits,StopBits,Active, for example
            ' "Line1,1,9600,0,8,1,True".
            ecriture_fic.WriteLine(m_ApplicationParameters.RS232Connections(i).Name & "," & m_ApplicationParameters.RS232Connections(i).COMPort & "," & m_ApplicationParameters.RS232Connections(i).Bauds & "," & m_ApplicationParameters.RS232Connections(i).Parity & "," & m_ApplicationParameters.RS232Connections(i).DataBits & "," & m_ApplicationParameters.RS232Connections(i).StopBits & "," & m_ApplicationParameters.RS232Connections(i).Active)
            ecriture_fic.Close()

        End If

    End Sub

    Private Sub btnModifyRS232_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModifyRS232.Click
        Me.ModifyRS232Connection()
    End Sub

    ''' <summary>
    ''' A double-click on a node goes through the Modify button, so it takes the same path as a
    ''' click on Modify.
    ''' </summary>
    Private Sub tvwRS232_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwRS232.NodeMouseDoubleClick
        btnModifyRS232.PerformClick()
    End Sub

    ''' <summary>
    ''' Edits the selected RS232 connection in a pre-filled dialog. On OK it writes the values back
    ''' to the array entry and to storage, then rebuilds the trees.
    ''' </summary>
    Private Sub ModifyRS232Connection()
        Dim iIndex As Integer
        Dim i As Integer

        If tvwRS232.SelectedNode Is Nothing Then Exit Sub
        ' A node without children is a setting line, not a connection, so there is nothing to
        ' edit.
        If tvwRS232.SelectedNode.GetNodeCount(True) <= 0 Then
            Exit Sub
        End If

        iIndex = -1
        ' Matches the node text against the names in the array. The loop does not stop early, so
        ' if two entries matched, the last one would be edited.
        For i = 0 To m_ApplicationParameters.RS232Connections.GetUpperBound(0)
            If m_ApplicationParameters.RS232Connections(i).Name = tvwRS232.SelectedNode.Text Then
                iIndex = i
            End If
        Next
        If iIndex = -1 Then Exit Sub

        Dim frmAddRS232Connexion As New frmAddRS232Connexion(True)

        ' Pre-fills the dialog with the stored values. Constructing it with True marks it as an
        ' edit, not an add.
        frmAddRS232Connexion.MachineName = tvwRS232.SelectedNode.Text
        frmAddRS232Connexion.Activated = m_ApplicationParameters.RS232Connections(iIndex).Active
        frmAddRS232Connexion.COM_Port = m_ApplicationParameters.RS232Connections(iIndex).COMPort
        frmAddRS232Connexion.Baud_Rate = m_ApplicationParameters.RS232Connections(iIndex).Bauds
        frmAddRS232Connexion.Parity = m_ApplicationParameters.RS232Connections(iIndex).Parity
        frmAddRS232Connexion.DataBits = m_ApplicationParameters.RS232Connections(iIndex).DataBits
        frmAddRS232Connexion.StopBits = m_ApplicationParameters.RS232Connections(iIndex).StopBits

        ' Cancel leaves the array and storage untouched. The dialog is still disposed below.
        If frmAddRS232Connexion.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.RS232Connections(iIndex).Name = frmAddRS232Connexion.MachineName
            m_ApplicationParameters.RS232Connections(iIndex).Active = frmAddRS232Connexion.Activated
            m_ApplicationParameters.RS232Connections(iIndex).COMPort = frmAddRS232Connexion.COM_Port
            m_ApplicationParameters.RS232Connections(iIndex).Bauds = frmAddRS232Connexion.Baud_Rate
            m_ApplicationParameters.RS232Connections(iIndex).Parity = frmAddRS232Connexion.Parity
            m_ApplicationParameters.RS232Connections(iIndex).DataBits = frmAddRS232Connexion.DataBits
            m_ApplicationParameters.RS232Connections(iIndex).StopBits = frmAddRS232Connexion.StopBits

            If Not m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" Then
                ' Opens for writing the subkey named after the connection's name as it now stands,
                ' and overwrites its values.
                Dim regSubKey As Microsoft.Win32.RegistryKey = keyRS232.OpenSubKey(m_ApplicationParameters.RS232Connections(iIndex).Name, True)
                regSubKey.SetValue("COMPort", m_ApplicationParameters.RS232Connections(iIndex).COMPort)
                regSubKey.SetValue("Bauds", m_ApplicationParameters.RS232Connections(iIndex).Bauds)
                regSubKey.SetValue("Parity", m_ApplicationParameters.RS232Connections(iIndex).Parity)
                regSubKey.SetValue("DataBits", m_ApplicationParameters.RS232Connections(iIndex).DataBits)
                regSubKey.SetValue("StopBits", m_ApplicationParameters.RS232Connections(iIndex).StopBits)
                regSubKey.SetValue("Active", m_ApplicationParameters.RS232Connections(iIndex).Active)
            Else

                ' As in the add path, rs.conf is overwritten and ends up holding only the
                ' connection just edited.
                Dim ecriture_fic As New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\rs.conf", False)

                ecriture_fic.WriteLine(m_ApplicationParameters.RS232Connections(iIndex).Name & "," & m_ApplicationParameters.RS232Connections(iIndex).COMPort & "," & m_ApplicationParameters.RS232Connections(iIndex).Bauds & "," & m_ApplicationParameters.RS232Connections(iIndex).Parity & "," & m_ApplicationParameters.RS232Connections(iIndex).DataBits & "," & m_ApplicationParameters.RS232Connections(iIndex).StopBits & "," & m_ApplicationParameters.RS232Connections(iIndex).Active)
                ecriture_fic.Close()

            End If

            ' The rebuild shows the new name and colour and refreshes the name set from the array.
            FillConnections()
        End If
        frmAddRS232Connexion.Dispose()

        ' Clears the selection, so the next Modify or Delete needs a fresh choice.
        tvwRS232.SelectedNode = Nothing

    End Sub

    ''' <summary>
    ''' Deletes the selected RS232 connection after a Yes/No confirmation titled with its name. It
    ''' removes the connection from the array and storage, then from the name set and the tree.
    ''' </summary>
    Private Sub btnDeleteRS232_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRS232.Click
        Dim iIndex As Integer
        Dim i As Integer

        If tvwRS232.SelectedNode Is Nothing Then Exit Sub

        ' Setting lines have no children and cannot be deleted on their own.
        If tvwRS232.SelectedNode.GetNodeCount(True) <= 0 Then
            Exit Sub
        End If

        If MsgBox(Globalizer.GetString("DeleteRS232"), MsgBoxStyle.YesNo, tvwRS232.SelectedNode.Text) = MsgBoxResult.Yes Then


            iIndex = -1
            ' Locates the array entry by name. The last match wins, as in ModifyRS232Connection.
            For i = 0 To m_ApplicationParameters.RS232Connections.GetUpperBound(0)
                If m_ApplicationParameters.RS232Connections(i).Name = tvwRS232.SelectedNode.Text Then
                    iIndex = i
                End If
            Next

            If iIndex <> -1 Then
                ' Removing the only entry sets the array to Nothing, not to an empty array, since
                ' the rest of the form tests for Nothing to mean no connections.
                If m_ApplicationParameters.RS232Connections.Length = 1 Then
                    m_ApplicationParameters.RS232Connections = Nothing
                Else
                    ' Shifts the later entries left over the removed one, then drops the last
                    ' slot. With four entries and index 1, entries 2 and 3 move to 1 and 2, and
                    ' the array shrinks to three.
                    For i = iIndex To m_ApplicationParameters.RS232Connections.GetUpperBound(0) - 1
                        m_ApplicationParameters.RS232Connections(i) = m_ApplicationParameters.RS232Connections(i + 1)
                    Next
                    ReDim Preserve m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0) - 1)
                End If


                ' Deletion goes where the add and modify code saved the connection: the registry,
                ' or for the SpecName that saves to rs.conf that file, which holds only the
                ' connection saved last and goes when that one is deleted.
                If Not m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" Then
                    keyRS232.DeleteSubKey(tvwRS232.SelectedNode.Text)
                Else
                    Dim strRS232File As String = System.Windows.Forms.Application.StartupPath & "\rs.conf"
                    If System.IO.File.Exists(strRS232File) AndAlso System.IO.File.ReadAllText(strRS232File).Split(","c)(0) = tvwRS232.SelectedNode.Text Then System.IO.File.Delete(strRS232File)
                End If

            End If

            ' The name leaves the set and the node leaves the tree even when no array entry
            ' matched.
            MachineNameAlreadyUsed.Remove(tvwRS232.SelectedNode.Text)
            tvwRS232.SelectedNode.Remove()

        End If
    End Sub

    ''' <summary>
    ''' Shows the Ethernet add dialog until the user cancels or AddEthernet accepts a connection.
    ''' When AddEthernet returns False, the dialog appears again.
    ''' </summary>
    Private Sub btnAddEthernet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddEthernet.Click

        Dim frmAddEthernetConnexion As New frmAddEthernetConnexion(False)

        Do
            If frmAddEthernetConnexion.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                frmAddEthernetConnexion.Dispose()
                Exit Sub
            Else
                If Me.AddEthernet(frmAddEthernetConnexion.MachineName, frmAddEthernetConnexion.IPAddress, frmAddEthernetConnexion.Port, frmAddEthernetConnexion.Activated) Then
                    Exit Do
                End If
            End If
        Loop
        frmAddEthernetConnexion.Dispose()

    End Sub

    ''' <summary>
    ''' Adds one Ethernet connection to the tree, the name set, the array and the registry. It
    ''' returns False, and adds nothing, when the user gives up on finding a free name. Both the
    ''' manual add and broadcast detection call it.
    ''' </summary>
    Private Function AddEthernet(ByVal name As String, ByVal ip As String, ByVal port As String, ByVal activated As Boolean) As Boolean
        Dim node As TreeNode
        Dim i As Integer

        ' While the name is taken, an InputBox prefilled with it asks for another. An empty
        ' answer, which is also what Cancel returns, ends the loop. For example, if "Press1" is
        ' taken and the user types "Press2", which is free, the loop stops with "Press2".
        Do
            If MachineNameAlreadyUsed.Contains(name) Then
                name = InputBox(Globalizer.GetString("MachineNameAlreadyExists"), name, name)
            Else
                Exit Do
            End If
        Loop While name <> ""

        ' An empty name here means the user gave up, so nothing is added.
        If name = "" Then Return False

        node = New TreeNode
        node.ForeColor = IIf(activated, Color.Green, Color.Red)
        node.Text = name
        node.Nodes.Add(Globalizer.GetString("IPAddress") + " : " + ip)
        node.Nodes.Add(Globalizer.GetString("Port") + " : " + port)
        tvwEthernet.Nodes.Add(node)
        ' Registers the name so that later RS232 or Ethernet adds cannot reuse it.
        MachineNameAlreadyUsed.Add(name, name)

        ' Finds the append position as the RS232 add does: the upper bound plus one, or 0 when the
        ' array is Nothing.
        If m_ApplicationParameters.EthernetConnections IsNot Nothing Then
            i = m_ApplicationParameters.EthernetConnections.GetUpperBound(0) + 1
        Else
            i = 0
        End If
        ReDim Preserve m_ApplicationParameters.EthernetConnections(i)
        m_ApplicationParameters.EthernetConnections(i) = New EthernetConnectionStruct
        m_ApplicationParameters.EthernetConnections(i).Active = activated
        m_ApplicationParameters.EthernetConnections(i).Name = name
        m_ApplicationParameters.EthernetConnections(i).IP = ip
        m_ApplicationParameters.EthernetConnections(i).Port = port

        ' Ethernet connections are always stored in the registry, whatever the SpecName.
        ' CreateSubKey also opens the subkey if it already exists.
        Dim regUnderCurrentUserKey As Microsoft.Win32.RegistryKey = keyEthernet.CreateSubKey(m_ApplicationParameters.EthernetConnections(i).Name)

        regUnderCurrentUserKey.SetValue("Active", m_ApplicationParameters.EthernetConnections(i).Active)
        regUnderCurrentUserKey.SetValue("IP", m_ApplicationParameters.EthernetConnections(i).IP)
        regUnderCurrentUserKey.SetValue("Port", m_ApplicationParameters.EthernetConnections(i).Port)


        Return True
    End Function

    Private Sub btnModifyEthernet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModifyEthernet.Click
        Me.ModifyEthernetConnection()
    End Sub


    Private Sub tvwEthernet_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwEthernet.NodeMouseDoubleClick
        btnModifyEthernet.PerformClick()
    End Sub

    ''' <summary>
    ''' Edits the selected Ethernet connection in a pre-filled dialog. On OK it writes to the array
    ''' and the registry, then rebuilds the trees. The checks and lookup match
    ''' ModifyRS232Connection.
    ''' </summary>
    Private Sub ModifyEthernetConnection()
        Dim iIndex As Integer
        Dim i As Integer

        If tvwEthernet.SelectedNode Is Nothing Then Exit Sub
        If tvwEthernet.SelectedNode.GetNodeCount(True) <= 0 Then
            Exit Sub
        End If

        iIndex = -1
        For i = 0 To m_ApplicationParameters.EthernetConnections.GetUpperBound(0)
            If m_ApplicationParameters.EthernetConnections(i).Name = tvwEthernet.SelectedNode.Text Then
                iIndex = i
            End If
        Next
        If iIndex = -1 Then Exit Sub

        Dim frmAddEthernetConnexion As New frmAddEthernetConnexion(True)

        frmAddEthernetConnexion.MachineName = tvwEthernet.SelectedNode.Text
        frmAddEthernetConnexion.Activated = m_ApplicationParameters.EthernetConnections(iIndex).Active
        frmAddEthernetConnexion.IPAddress = m_ApplicationParameters.EthernetConnections(iIndex).IP
        frmAddEthernetConnexion.Port = m_ApplicationParameters.EthernetConnections(iIndex).Port

        If frmAddEthernetConnexion.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.EthernetConnections(iIndex).Name = frmAddEthernetConnexion.MachineName
            m_ApplicationParameters.EthernetConnections(iIndex).Active = frmAddEthernetConnexion.Activated
            m_ApplicationParameters.EthernetConnections(iIndex).IP = frmAddEthernetConnexion.IPAddress
            m_ApplicationParameters.EthernetConnections(iIndex).Port = frmAddEthernetConnexion.Port


            ' Opens for writing the subkey named after the connection's current name and
            ' overwrites its IP, Port and Active values.
            Dim regSubKey As Microsoft.Win32.RegistryKey = keyEthernet.OpenSubKey(m_ApplicationParameters.EthernetConnections(iIndex).Name, True)
            regSubKey.SetValue("IP", m_ApplicationParameters.EthernetConnections(iIndex).IP)
            regSubKey.SetValue("Port", m_ApplicationParameters.EthernetConnections(iIndex).Port)
            regSubKey.SetValue("Active", m_ApplicationParameters.EthernetConnections(iIndex).Active)

            FillConnections()
        End If
        frmAddEthernetConnexion.Dispose()

        ' Clears the selection, so the next action needs a fresh one.
        tvwEthernet.SelectedNode = Nothing

    End Sub

    ''' <summary>
    ''' Deletes the selected Ethernet connection after a Yes/No confirmation titled with its name,
    ''' following the RS232 delete steps but with registry storage only.
    ''' </summary>
    Private Sub btnDeleteEthernet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteEthernet.Click
        Dim iIndex As Integer
        Dim i As Integer

        If tvwEthernet.SelectedNode Is Nothing Then Exit Sub
        If tvwEthernet.SelectedNode.GetNodeCount(True) <= 0 Then
            Exit Sub
        End If

        If MsgBox(Globalizer.GetString("DeleteEthernet"), MsgBoxStyle.YesNo, tvwEthernet.SelectedNode.Text) = MsgBoxResult.Yes Then


            iIndex = -1
            For i = 0 To m_ApplicationParameters.EthernetConnections.GetUpperBound(0)
                If m_ApplicationParameters.EthernetConnections(i).Name = tvwEthernet.SelectedNode.Text Then
                    iIndex = i
                End If
            Next

            If iIndex <> -1 Then
                ' A single remaining entry is replaced by Nothing, the form's "no connections"
                ' state.
                If m_ApplicationParameters.EthernetConnections.Length = 1 Then
                    m_ApplicationParameters.EthernetConnections = Nothing
                Else
                    ' Shifts the later entries left over the removed one, then shrinks the array
                    ' by one slot.
                    For i = iIndex To m_ApplicationParameters.EthernetConnections.GetUpperBound(0) - 1
                        m_ApplicationParameters.EthernetConnections(i) = m_ApplicationParameters.EthernetConnections(i + 1)
                    Next
                    ReDim Preserve m_ApplicationParameters.EthernetConnections(m_ApplicationParameters.EthernetConnections.GetUpperBound(0) - 1)
                End If

                ' The registry subkey is found by the node text, which is the connection name.
                keyEthernet.DeleteSubKey(tvwEthernet.SelectedNode.Text)
            End If

            MachineNameAlreadyUsed.Remove(tvwEthernet.SelectedNode.Text)
            tvwEthernet.SelectedNode.Remove()

        End If
    End Sub

    ''' <summary>
    ''' Searches for a responding serial device. Stop bits form the outer loop, then parity, data
    ''' bits and port, and baud rate is the inner loop, so the first attempt is port 1 at 115200
    ''' baud, no parity, 8 data bits, 1 stop bit. The first combination that yields a Result is
    ''' saved as connection "COM&lt;port&gt;", and the scan ends, so one run finds at most one
    ''' connection.
    ''' </summary>
    Private Sub btnAutodetectRS232_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutodetectRS232.Click


        Dim BDatabase As New CDatabase(CDatabase.DatabaseConnections(m_ApplicationParameters.SoftwareName))


        Dim Rs232 As New Communication.CRs232
        Dim i As Integer
        Dim com As Integer
        Dim iDataBitsIndex As Integer
        Dim iStopBitsIndex As Integer

        ' The numbers convert to strings here. They are joined into the parameter string and
        ' assigned back to the connection fields.
        Dim baudrates() As String = {115200, 57600, 38400, 19200, 9600, 4800, 2400, 1200}
        Dim databitsTab() As String = {8, 7}
        Dim parities() As String = {0, 1, 2}
        Dim stopbitsTab() As String = {1, 2}
        Dim Params As String = ""
        Dim Result As UCTranslation.Uc = Nothing


        ' Before any port is tried, the RS232 array and the whole RS232 registry subtree are wiped
        ' and keyRS232 is recreated empty. A cancelled scan, or one that finds nothing, therefore
        ' leaves no RS232 connections. rs.conf is not touched.
        ActiveForm.Refresh()
        'Reinitialisation des parametres structures
        m_ApplicationParameters.RS232Connections = Nothing
        'Delete de la clée RS232
        keyConnections.DeleteSubKeyTree("RS232")
        'Creation de la clé RS232
        keyRS232 = keyConnections.CreateSubKey("RS232")

        tvwRS232.Nodes.Clear()
        tvwRS232.Refresh()



        pnlAutodetectRS232.Visible = True
        pgbRS232.Value = 0
        pgbRS232.Minimum = 0
        ' One progress step per combination: ports × 8 baud rates × 2 data-bit sizes × 3 parities
        ' × 2 stop-bit counts. For example, 4 ports give 4 × 96 = 384 steps.
        pgbRS232.Maximum = (((((Rs232.SERIALPORT_COUNT) * baudrates.Length) * databitsTab.Length) * parities.Length) * stopbitsTab.Length)
        pgbRS232.Visible = True
        btnCancelAutodectect.Visible = True
        lblAutodectectRS232Params.Visible = True
        ' The flag is cleared before the loops, so a cancel from an earlier scan does not stop
        ' this one.
        bCancelAutodetection = False


        For iStopBitsIndex = 0 To stopbitsTab.GetUpperBound(0)
            For i = 0 To parities.GetUpperBound(0)
                For iDataBitsIndex = 0 To databitsTab.GetUpperBound(0)
                    For com = 1 To Rs232.SERIALPORT_COUNT
                        For j = 0 To baudrates.GetUpperBound(0)
                            ' Pending clicks (the cancel button's among them) are handled, then the
                            ' cancel flag is checked once per attempt, before the port is opened.
                            Application.DoEvents()
                            If bCancelAutodetection Then
                                Me.Cursor = Cursors.Default
                                pgbRS232.Value = 0
                                btnCancelAutodectect.Visible = False
                                lblAutodectectRS232Params.Visible = False
                                pgbRS232.Visible = False
                                Exit Sub
                            End If
                            ' Builds the string passed to open, in the order
                            ' port,baud,parity,databits,stopbits. For example, "3,9600,0,8,1".
                            Params = com.ToString & "," & baudrates(j) & "," & parities(i) & "," & databitsTab(iDataBitsIndex) & "," & stopbitsTab(iStopBitsIndex)
                            lblAutodectectRS232Params.Text = Params
                            If Rs232.open(Params) Then
                                ' Result is reset before each attempt so a value from an earlier
                                ' combination cannot count. Only a Result that is not Nothing
                                ' after GenericUC is constructed counts as a find.
                                Result = Nothing
                                Dim oGenericUC As New GenericUC(Rs232, Result, m_ApplicationParameters, "mm", "", 100)
                                If Not Result Is Nothing Then
                                    If m_ApplicationParameters.RS232Connections IsNot Nothing Then
                                        ' Grows the array by one, or creates it with one slot if
                                        ' the wipe left it Nothing, and fills the last slot.
                                        ReDim Preserve m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0) + 1)
                                    Else
                                        ReDim m_ApplicationParameters.RS232Connections(0)

                                    End If
                                    ' The found connection is named after its port, e.g. "COM3".
                                    m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0)).Name = "COM" & com.ToString
                                    m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0)).Active = True
                                    m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0)).COMPort = com.ToString
                                    m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0)).Bauds = baudrates(j)
                                    m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0)).Parity = parities(i)
                                    m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0)).DataBits = databitsTab(iDataBitsIndex)
                                    m_ApplicationParameters.RS232Connections(m_ApplicationParameters.RS232Connections.GetUpperBound(0)).StopBits = stopbitsTab(iStopBitsIndex)

                                    ' keyRS232 is reopened here on the RS232 key recreated at
                                    ' the start of the scan.
                                    keyRS232 = keyConnections.OpenSubKey("RS232", True)
                                    ' Creates the port's subkey, then opens it writable to store
                                    ' the settings found.
                                    keyRS232.CreateSubKey("COM" & com.ToString)
                                    Dim regSubKey As Microsoft.Win32.RegistryKey = keyRS232.OpenSubKey("COM" & com.ToString, True)
                                    regSubKey.SetValue("Active", True)
                                    regSubKey.SetValue("COMPort", com.ToString)
                                    regSubKey.SetValue("Bauds", baudrates(j))
                                    regSubKey.SetValue("Parity", parities(i))
                                    regSubKey.SetValue("DataBits", databitsTab(iDataBitsIndex))
                                    regSubKey.SetValue("StopBits", stopbitsTab(iStopBitsIndex))
                                    ' Rebuilds the trees so the found connection appears, and the
                                    ' port is closed before the scan stops.
                                    FillConnections()
                                    Rs232.Close()
                                    ' Jumps out of all five loops at once at the first find.
                                    GoTo SortitDeLaBoucle
                                Else
                                    Rs232.Close()
                                End If
                            Else
                                Rs232.Close()
                            End If
                            ' The bar advances only on attempts that found nothing.
                            pgbRS232.Value += 1
                            pgbRS232.Refresh()
                        Next j
                    Next com
                Next iDataBitsIndex
            Next i
        Next iStopBitsIndex

' Reached after a find or after every combination has been tried. Both cases show the same
' completion message. A cancel leaves through its own exit inside the loop instead.
SortitDeLaBoucle:
        Me.Cursor = Cursors.Default
        pgbRS232.Value = 0
        btnCancelAutodectect.Visible = False
        lblAutodectectRS232Params.Visible = False
        pgbRS232.Visible = False
        pnlAutodetectRS232.Visible = False
        MsgBox(Globalizer.GetString("RES_CONNECTIONWZARD_DETECTION_COMPLETED"), MsgBoxStyle.Information, Globalizer.GetString("btnAutodetect"))

    End Sub

    ''' <summary>
    ''' Only sets the flag. The scan sees it at its next DoEvents and stops before opening the next
    ''' port.
    ''' </summary>
    Private Sub btnCancelAutodectect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelAutodectect.Click
        bCancelAutodetection = True
    End Sub

    ''' <summary>
    ''' The arrays and the registry have already been changed by each action, so OK only closes the
    ''' dialog.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel does not undo anything: adds, edits, deletes and autodetection have already changed
    ''' the arrays and storage.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the user pick a device from the broadcast dialog and adds it as an active Ethernet
    ''' connection named by its SelectedSN. A duplicate name goes through AddEthernet's rename
    ''' prompt, and if the user gives up, nothing is added and the dialog is not shown again.
    ''' </summary>
    Private Sub btnAutodetectEthernet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutodetectEthernet.Click

        Dim Broadcast As New frmBroadcast
        If Broadcast.ShowDialog = Windows.Forms.DialogResult.OK Then
            AddEthernet(Broadcast.SelectedSN, Broadcast.SelectedIP, Broadcast.SelectedPort, True)
        End If

    End Sub

End Class
