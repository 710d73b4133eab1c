' Presents three choices (work with a virtual machine read from the registry, configure a
' connection, or retry) and reports the pick through DialogResult: OK, Ignore or Retry. The
' constructor applies colours and the message, ties the list's enabled state to the
' virtual-machine radio button and fills the list from the subkeys of RegEdit.keyMachines. On OK
' with a machine selected, GetMachineCaracteristics loads that subkey's values into m_Machine. The
' caller then reads the result through the Machine property.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports NorteDor
Imports CommonStructure

Public Class frmNoConnections

#Region " Members "

    Private Globalizer As New CGlobalize

    ''' <summary>
    ''' Filled only by GetMachineCaracteristics, so it is meaningful only after the dialog closed
    ''' with OK.
    ''' </summary>
    Private m_Machine As CommonStructure.Machine
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters


#End Region

#Region " Properties "

    Public ReadOnly Property Machine() As CommonStructure.Machine
        Get
            Return m_Machine
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal pApplicationParameters As CommonStructure.ApplicationParameters, ByVal strMessage As String)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_ApplicationParameters = pApplicationParameters
        Me.BackColor = m_ApplicationParameters.MainColor
        Me.lblMessage.Text = strMessage
        Me.lblMessage.BackColor = m_ApplicationParameters.SecondaryColor

        ' The binding enables the list only while rbVirtualMachine is checked and disables it
        ' again when another option is picked.
        Me.lvVirtualMachines.DataBindings.Add("Enabled", Me.rbVirtualMachine, "Checked")

        FillVirtualMachines()

        Me.rbVirtualMachine.Text = Globalizer.GetString("WorkWithVirtualMachine")
        Me.rbConnectionsConfig.Text = Globalizer.GetString("ConfigureAConnection")
        Me.rbRetry.Text = Globalizer.GetString("RetryConnection")


        Me.btnOk.Text = Globalizer.GetString("btnOk")
        Me.lvVirtualMachines.Columns(0).Text = Globalizer.GetString("Name")
        'default sorting is ascending
        Me.lvVirtualMachines.Sorting = SortOrder.Descending

    End Sub

#End Region

#Region " Methods "

    Private Sub FillVirtualMachines()

        Dim strXPath As String
        Dim strYPath As String
        Dim strType As String
        Dim GroupFound As Boolean = False

        Me.lvVirtualMachines.Items.Clear()
        ' Each subkey name is one machine; its row shows the name plus its XPath and YPath values.
        Dim arrMachinesList As String() = RegEdit.keyMachines.GetSubKeyNames()
        For Each subKeyName As String In arrMachinesList

            Using MachineSubKey As Microsoft.Win32.RegistryKey = RegEdit.keyMachines.OpenSubKey(subKeyName)
                strXPath = CType(MachineSubKey.GetValue("XPath"), String)
                strYPath = CType(MachineSubKey.GetValue("YPath"), String)
                strType = CType(MachineSubKey.GetValue("Stylus"), String)
            End Using
            ' Reset for every machine, so a match for the previous key cannot stop this one from
            ' being added.
            GroupFound = False

            For i As Integer = 0 To Me.lvVirtualMachines.Groups.Count - 1
                ' A group matches when its Tag equals the machine's Stylus value. Groups are not
                ' created here, so with no groups defined every item goes to the ungrouped branch
                ' below.
                If strType = Me.lvVirtualMachines.Groups(i).Tag Then
                    Me.lvVirtualMachines.Items.Add(New ListViewItem(New String() {subKeyName, strXPath, strYPath}, -1, Me.lvVirtualMachines.Groups(i)))
                    GroupFound = True
                    Exit For
                End If
            Next i

            If GroupFound = False Then
                Me.lvVirtualMachines.Items.Add(New ListViewItem(New String() {subKeyName, strXPath, strYPath}, -1))
            End If

        Next

        Me.lvVirtualMachines.Sort()
        For Each item As ListViewItem In Me.lvVirtualMachines.Items
            ' Without this the sub-item font is ignored; only the name column becomes bold and one
            ' point larger.
            item.UseItemStyleForSubItems = False
            item.SubItems(0).Font = New Font(item.Font.FontFamily.Name, item.Font.Size + 1.0F, FontStyle.Bold)
        Next


    End Sub

    Public Sub GetMachineCaracteristics(ByVal MachineName As String)

        Dim MachineKey As Microsoft.Win32.RegistryKey

        ' MachineName must be an existing subkey; the list rows come from the same key names, so a
        ' selected row satisfies this.
        MachineKey = RegEdit.keyMachines.OpenSubKey(MachineName)

        With m_Machine
            .Name = MachineName
            .Tete = MachineName
            .CUGeneration = CUGeneration.UC5G

            ' The same registry value feeds both the plain and the mm field, with 0 when the value
            ' is missing.
            .CourseX = MachineKey.GetValue("XPath", 0)
            .CourseXmm = MachineKey.GetValue("XPath", 0)
            .CourseY = MachineKey.GetValue("YPath", 0)
            .CourseYmm = MachineKey.GetValue("YPath", 0)

            .EM = MachineKey.GetValue("EM", False)
            .StylusType = MachineKey.GetValue("Stylus", "Pn")

            ' gestion des polices
            .Fonts.Number = MachineKey.GetValue("Fonts", "").Split(",")
            ' Name and Dpd are sized to match the comma-split numbers. An absent Fonts value
            ' splits to one empty entry, so both arrays still get one slot.
            ReDim .Fonts.Name(.Fonts.Number.GetUpperBound(0))
            ReDim .Fonts.Dpd(.Fonts.Number.GetUpperBound(0))
            For Idx As Integer = 0 To .Fonts.Name.GetUpperBound(0)
                ' For number 12 the file is DataPath & "Fonts\PO3\12.PO3"; the name is looked up
                ' even for number "0".
                .Fonts.Name(Idx) = ValsaRia.CFontPO3.GetFontName(m_ApplicationParameters.DataPath & "Fonts\PO3\" & .Fonts.Number(Idx) & ".PO3").Trim
                Dim newFont As New ValsaRia.CFontPO3
                ' Number "0" means no font file is loaded and Dpd is False; any other number loads
                ' the PO3 file and takes Dpd from IsPointParPoint.
                If Machine.Fonts.Number(Idx) <> "0" Then
                    newFont.Load(m_ApplicationParameters.DataPath & "Fonts\PO3\" & .Fonts.Number(Idx) & ".PO3")
                End If
                Machine.Fonts.Dpd(Idx) = IIf(Machine.Fonts.Number(Idx) = "0", False, newFont.IsPointParPoint())
            Next
            ' gestion des logos
            .Logos.Number = MachineKey.GetValue("Logos", "").Split(",")
            ' Logos keep only their names, read from DataPath & "Logos\LO3\<number>.lo3".
            ReDim .Logos.Name(.Logos.Number.GetUpperBound(0))
            For Idx As Integer = 0 To .Logos.Name.GetUpperBound(0)
                .Logos.Name(Idx) = TFLogo.CLO3.GetLogoName(m_ApplicationParameters.DataPath & "Logos\LO3\" & .Logos.Number(Idx) & ".lo3").Trim
            Next

        End With

        MachineKey.Close()

    End Sub

#End Region

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Me.rbVirtualMachine.Checked = True Then
            ' Without a selection a message is shown and Return keeps the dialog open with no
            ' DialogResult set.
            If Me.lvVirtualMachines.SelectedIndices.Count > 0 Then
                GetMachineCaracteristics(Me.lvVirtualMachines.SelectedItems(0).Text)
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MsgBox(Globalizer.GetString("SelectVirtualMachine"), MsgBoxStyle.Information, "")
                Return
            End If
        End If

        If Me.rbConnectionsConfig.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Ignore
        End If

        If Me.rbRetry.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Retry
        End If

        ' The caller decides from DialogResult; only OK means Machine holds a loaded machine.
        Close()

    End Sub

    Private Sub lvVirtualMachines_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvVirtualMachines.DoubleClick
        ' Double-clicking a row takes the same path as pressing OK, using the clicked and now
        ' selected item.
        btnOk.PerformClick()
    End Sub
End Class
