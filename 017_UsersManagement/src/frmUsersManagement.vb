Imports Microsoft.Win32
Imports CommonStructure

Public Class frmUsersManagement


    ''' <summary>
    ''' Parameters passed to the constructor; the Operators array and access flag edited by this
    ''' form are read back through the two read-only properties below.
    ''' </summary>
    Private m_ApplicationParameters As ApplicationParameters

    Private Globalizer As New NorteDor.CGlobalize

    Public ReadOnly Property Operators() As OperatorStuct()
        Get
            Operators = m_ApplicationParameters.Operators
        End Get
    End Property

    Public ReadOnly Property PasswordForOperators() As Boolean
        Get
            PasswordForOperators = m_ApplicationParameters.AccessParameters.PasswordForOperators
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before SetInterfaceLanguage
    ''' relabels them and the colors are applied.
    ''' </summary>
    Sub New(ByRef oApplicationParameters As ApplicationParameters)
        MyBase.New()

        InitializeComponent()

        'copy AppParam
        m_ApplicationParameters = oApplicationParameters

        SetInterfaceLanguage()

        pctOperators.BackColor = m_ApplicationParameters.MainColor
        btnAdd.BackColor = m_ApplicationParameters.SecondaryColor
        btnModify.BackColor = m_ApplicationParameters.SecondaryColor
        btnDelete.BackColor = m_ApplicationParameters.SecondaryColor

    End Sub


    Private Sub frmUsersManagement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lstvItem As ListViewItem
        Dim i As Integer

        ' The handler is detached while the stored value is loaded, so showing the flag does not
        ' fire CheckedChanged and write the same value back to the registry.
        RemoveHandler chkPasswordForOperators.CheckedChanged, AddressOf Me.chkPasswordForOperators_CheckedChanged
        chkPasswordForOperators.Checked = m_ApplicationParameters.AccessParameters.PasswordForOperators
        AddHandler chkPasswordForOperators.CheckedChanged, AddressOf Me.chkPasswordForOperators_CheckedChanged


        ' List rows are added in array order, so row index i matches Operators(i); Modify and
        ' Delete both depend on this alignment.
        For i = 0 To m_ApplicationParameters.Operators.GetUpperBound(0)
            lstvItem = New ListViewItem(New String() {m_ApplicationParameters.Operators(i).Name, m_ApplicationParameters.Operators(i).Password})
            Me.lstvOperators.Items.Add(lstvItem)
        Next

    End Sub

    ''' <summary>
    ''' Globalize relabels the form's controls, then the caption and both list column headers are
    ''' set from their own keys.
    ''' </summary>
    Public Sub SetInterfaceLanguage()
        With Globalizer
            Call .Globalize(Me)
            Me.Text = .GetString("mnuOperatorsList")
            Me.lstvOperators.Columns(0).Text = .GetString("Name")
            Me.lstvOperators.Columns(1).Text = .GetString("lblPassword")
        End With

    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Empty name and password open the dialog in add mode; nothing changes unless the user
        ' confirms with OK.
        Dim frmMO As New frmNewModifyOperator("", "")
        If frmMO.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim lstvItem As New ListViewItem(New String() {frmMO.OperatorName, frmMO.OperatorPassword})

            lstvOperators.Items.Add(lstvItem)

            ' Using the old Length as the new upper bound grows the array by one: with 3 operators
            ' (0..2) the array becomes 0..3, and the new operator is written at index 3.
            ReDim Preserve m_ApplicationParameters.Operators(m_ApplicationParameters.Operators.Length)
            m_ApplicationParameters.Operators(m_ApplicationParameters.Operators.GetUpperBound(0)).Name = frmMO.OperatorName
            m_ApplicationParameters.Operators(m_ApplicationParameters.Operators.GetUpperBound(0)).Password = frmMO.OperatorPassword

            ' The subkey named after the operator is created and closed, then reopened writable to
            ' store its Password value.
            RegEdit.keyOperators.CreateSubKey(frmMO.OperatorName).Close()
            Using keyOperator As RegistryKey = RegEdit.keyOperators.OpenSubKey(frmMO.OperatorName, True)
                keyOperator.SetValue("Password", frmMO.OperatorPassword)
            End Using

        End If

    End Sub

    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click

        If lstvOperators.SelectedItems.Count > 0 Then
            Dim frmMO As New frmNewModifyOperator(lstvOperators.SelectedItems(0).Text, lstvOperators.SelectedItems(0).SubItems(1).Text)
            If frmMO.ShowDialog() = Windows.Forms.DialogResult.OK Then

                lstvOperators.SelectedItems(0).SubItems(1).Text = frmMO.OperatorPassword

                ' The selected row index is used directly as the array index, so this holds only
                ' while list and array stay aligned.
                m_ApplicationParameters.Operators(lstvOperators.SelectedIndices(0)).Password = frmMO.OperatorPassword

                ' The registry subkey is found by the row's name text, which this handler does not
                ' change.
                Using keyOperator As RegistryKey = RegEdit.keyOperators.OpenSubKey(lstvOperators.SelectedItems(0).Text, True)
                    keyOperator.SetValue("Password", frmMO.OperatorPassword)
                End Using

            End If
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstvOperators.SelectedIndices.Count > 0 Then
            Dim SelectedIndex As Integer
            SelectedIndex = lstvOperators.SelectedIndices(0)

            Dim i As Integer
            ' Later entries shift left one slot. Deleting index 1 of 4 copies 2 to 1 and 3 to 2,
            ' and the ReDim below drops the now-duplicate last slot.
            For i = SelectedIndex To m_ApplicationParameters.Operators.GetUpperBound(0) - 1
                m_ApplicationParameters.Operators(i) = m_ApplicationParameters.Operators(i + 1)
            Next

            ReDim Preserve m_ApplicationParameters.Operators(m_ApplicationParameters.Operators.GetUpperBound(0) - 1)

            ' The subkey is deleted before the row is removed, because its name is read from the
            ' selected row.
            RegEdit.keyOperators.DeleteSubKey(lstvOperators.SelectedItems(0).Text)

            lstvOperators.SelectedItems(0).Remove()

            ' After removal nothing is selected, so both buttons are disabled until a new
            ' selection is made.
            btnModify.Enabled = False
            btnDelete.Enabled = False

        End If
    End Sub

    Private Sub lstvOperators_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvOperators.SelectedIndexChanged

        If lstvOperators.SelectedIndices.Count > 0 Then
            btnModify.Enabled = lstvOperators.SelectedIndices.Count > 0
            ' A row named "OP" can be modified but never deleted.
            btnDelete.Enabled = (lstvOperators.SelectedItems(0).Text <> "OP")
        End If

    End Sub

    Private Sub chkPasswordForOperators_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPasswordForOperators.CheckedChanged
        ' Each toggle is applied at once, both in memory and in the configuration registry key.
        m_ApplicationParameters.AccessParameters.PasswordForOperators = chkPasswordForOperators.Checked
        RegEdit.keyConfiguration.SetValue("PasswordForOperators", chkPasswordForOperators.Checked)
    End Sub

End Class
