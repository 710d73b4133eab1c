''' <summary>
''' Settings of the marking data input (serial port, display, database and other pages), kept
''' in the registry key MarkingDataInput; the caller reloads them after the dialog. An emptied
''' value is removed, so its default applies again.
''' </summary>
Public Class frmMarkingDataInput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order here is the order of the grid rows, and only these names are shown or written
    ''' back, so any other value in the key is never touched by this dialog.
    ''' </summary>
    Private Shared ReadOnly strValueNames() As String = {"COMPort", "Bauds", "Parity", "DataBits", "StopBits", _
        "ConfirmationFieldManualMarking", "LogFrequency", "Duplicate", _
        "DatabaseActivated", "DatabasePath", "DatabaseTable", "DatabaseSeekField", "DatabaseMarkingDataField", _
        "Title", "LogoPath", "LastMarkingFileUsed"}
    ''' <summary>
    ''' Rows can be neither added nor deleted, so OK always walks exactly one row per name in
    ''' strValueNames.
    ''' </summary>
    Private dgvValues As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}

    Public Sub New(ByVal oApplicationParameters As CommonStructure.ApplicationParameters, ByVal strSerie As String, ByVal oCCUControl As System.Windows.Forms.UserControl)
        MyBase.New()
        Me.Text = "Marking data input " & strSerie
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(500, 480)

        dgvValues.Columns.Add("Name", "Name")
        dgvValues.Columns.Add("Value", "Value")
        dgvValues.Columns(0).ReadOnly = True
        dgvValues.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        For Each strName As String In strValueNames
            ' A value missing from the key shows as ""; if it stays empty, OK deletes it again,
            ' and DeleteValue with False does not throw when the value is absent.
            dgvValues.Rows.Add(strName, Convert.ToString(CommonStructure.RegEdit.keyMarkingDataInput.GetValue(strName, "")))
        Next

        Dim flpButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 35, .FlowDirection = FlowDirection.RightToLeft}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        ' Unlike Cancel, OK has no DialogResult of its own, so the grid is written to the key
        ' before the dialog closes.
        Dim btnOk As New Button With {.Text = "OK"}
        AddHandler btnOk.Click, AddressOf btnOk_Click
        flpButtons.Controls.Add(btnCancel)
        flpButtons.Controls.Add(btnOk)
        Me.Controls.Add(dgvValues)
        Me.Controls.Add(flpButtons)
        Me.CancelButton = btnCancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Commits the cell still being edited; without this, the text typed in the current cell
        ' would not yet be in its Value and the old value would be written.
        dgvValues.EndEdit()
        For Each dgvr As DataGridViewRow In dgvValues.Rows
            Dim strValue As String = Convert.ToString(dgvr.Cells(1).Value)
            If strValue = "" Then
                CommonStructure.RegEdit.keyMarkingDataInput.DeleteValue(CStr(dgvr.Cells(0).Value), False)
            Else
                ' Every setting is stored as a registry string, even numeric ones such as Bauds.
                CommonStructure.RegEdit.keyMarkingDataInput.SetValue(CStr(dgvr.Cells(0).Value), strValue)
            End If
        Next
        ' Setting DialogResult closes the modal dialog and gives OK back to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
