' Shows a dialog listing the virtual machines stored as subkeys of a registry key and lets the
' user pick one. The constructor fills the list, putting each machine in the group whose Tag
' equals its Stylus value, and applies localized captions and the application's main color.
' Confirming with OK or a double-click reads the chosen subkey into the machine record exposed by
' Machine, including font and logo names read from files under the data path. Machine is filled
' only on OK, so callers should check DialogResult before reading it.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports CommonStructure
Imports ValsaRia
Imports TFLogo
Imports NorteDor
Public Class frmVirtualMachine
    Private Globalizer As New CGlobalize

    ''' <summary>
    ''' Filled by GetMachineCaracteristics. Cancel leaves it unchanged.
    ''' </summary>
    Private m_Machine As Machine
    Private m_ApplicationParameters As ApplicationParameters
#Region "/* Propriétés publiques */"
    Public ReadOnly Property Machine() As Machine
        Get
            Return m_Machine
        End Get
    End Property
#End Region

    Public Sub New(ByVal pApplicationParameters As ApplicationParameters)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez tout code d'initialisation après l'appel InitializeComponent().
        Me.m_ApplicationParameters = pApplicationParameters

        ' Fills the list before the column caption and sort order are set.
        FillVirtualMachines()
        Me.Text = Globalizer.GetString("mnuVirtualCU").Replace("&", "")
        Me.btnOk.Text = Globalizer.GetString("btnOk")
        Me.btnCancel.Text = Globalizer.GetString("btnCancel")
        Me.lvVirtualMachines.Columns.Item(0).Text = Globalizer.GetString("Name")
        Me.lvVirtualMachines.Sorting = SortOrder.Descending

        Me.BackColor = m_ApplicationParameters.MainColor
        Me.btnOk.BackColor = m_ApplicationParameters.MainColor
        Me.btnCancel.BackColor = m_ApplicationParameters.MainColor
    End Sub

    Private Sub FillVirtualMachines()
        Dim SousCles() As String
        lvVirtualMachines.Items.Clear()

        ' Each subkey name is one machine name and becomes the first column of its row.
        SousCles = RegEdit.keyMachines.GetSubKeyNames()

        Dim strXPath As String
        Dim strYPath As String
        Dim strStylus As String
        Dim GroupFound As Boolean = False

        ' Each row shows the name, XPath and YPath. Rows whose Stylus matches no group Tag are
        ' added without a group.
        For Each SousCle As String In SousCles
            Using rSubKey As RegistryKey = RegEdit.keyMachines.OpenSubKey(SousCle)
                strXPath = CType(rSubKey.GetValue("XPath"), String)
                strYPath = CType(rSubKey.GetValue("YPath"), String)
                strStylus = CType(rSubKey.GetValue("Stylus"), String)
            End Using
            GroupFound = False

            For i As Integer = 0 To Me.lvVirtualMachines.Groups.Count - 1 Step 1
                If strStylus = Me.lvVirtualMachines.Groups.Item(i).Tag Then
                    lvVirtualMachines.Items.Add(New ListViewItem(New String() {SousCle, strXPath, strYPath}, -1, lvVirtualMachines.Groups(i)))
                    GroupFound = True
                    Exit For
                End If
            Next


            If Not GroupFound Then
                lvVirtualMachines.Items.Add(New ListViewItem(New String() {SousCle, strXPath, strYPath}, -1))
            End If
        Next

        Dim item As ListViewItem
        ' UseItemStyleForSubItems must be False, or the bold, larger font would not apply to the
        ' name column only.
        For Each item In lvVirtualMachines.Items
            item.UseItemStyleForSubItems = False
            item.SubItems.Item(0).Font = New System.Drawing.Font(item.Font.FontFamily.Name, item.Font.Size + 2, FontStyle.Bold)
        Next item
    End Sub


    Public Sub GetMachineCaracteristics(ByVal MachineName As String)
        Dim rKey As RegistryKey

        rKey = RegEdit.keyMachines.OpenSubKey(MachineName)

        With m_Machine
            .Name = MachineName
            .Tete = MachineName
            .CUGeneration = CUGeneration.UC5G
            ' The Course and Coursemm fields both get the same registry value. A missing value
            ' gives 0.
            .CourseX = CType(rKey.GetValue("XPath", 0), Single)
            .CourseXmm = CType(rKey.GetValue("XPath", 0), Single)
            .CourseY = CType(rKey.GetValue("YPath", 0), Single)
            .CourseYmm = CType(rKey.GetValue("YPath", 0), Single)
            .EM = CType(rKey.GetValue("EM", False), Boolean)


            .StylusType = CType(rKey.GetValue("Stylus", "Pn"), String)

            'récupération des polices 
            .Fonts.Number = rKey.GetValue("Fonts", "").Split(",")
            ' Name and Dpd are sized from Number so that one index refers to the same font in all
            ' three arrays. For example, "12,0" gives two entries at indices 0 and 1.
            ReDim .Fonts.Name(.Fonts.Number.GetUpperBound(0))
            ReDim .Fonts.Dpd(.Fonts.Number.GetUpperBound(0))
            For i As Integer = 0 To .Fonts.Name.GetUpperBound(0) Step 1
                .Fonts.Name(i) = CFontPO3.GetFontName(Me.m_ApplicationParameters.DataPath & "Fonts\PO3\" & .Fonts.Number(i) & ".PO3").Trim
                Dim Font As New CFontPO3
                ' A font number of "0" loads no file, and its Dpd entry is set to False.
                If Machine.Fonts.Number(i) <> "0" Then
                    Font.Load(Me.m_ApplicationParameters.DataPath & "Fonts\PO3\" & .Fonts.Number(i) & ".PO3")
                End If
                Machine.Fonts.Dpd(i) = CBool(IIf(Machine.Fonts.Number(i) = "0", False, Font.IsPointParPoint))
            Next
            'récupération des logos
            .Logos.Number = rKey.GetValue("Logos", "").Split(",")
            ' A missing "Logos" value splits into one empty entry, so Name always gets at least
            ' one slot.
            ReDim .Logos.Name(.Logos.Number.GetUpperBound(0))
            For i As Integer = 0 To .Logos.Name.GetUpperBound(0) Step 1
                .Logos.Name(i) = CLO3.GetLogoName(Me.m_ApplicationParameters.DataPath & "Logos\LO3\" & .Logos.Number(i) & ".lo3").Trim
            Next
        End With
        rKey.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If lvVirtualMachines.SelectedIndices.Count > 0 Then
            ' The first selected row's text is its registry subkey name.
            GetMachineCaracteristics(lvVirtualMachines.SelectedItems(0).Text)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox(Globalizer.GetString("SelectVirtualMachine"), MsgBoxStyle.Information, "")
            ' Leaves the dialog open so the user can still make a choice.
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvVirtualMachines_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvVirtualMachines.DoubleClick
        ' Routes through the OK handler so that a double-click gets the same checks and loading.
        btnOk.PerformClick()
    End Sub
End Class
