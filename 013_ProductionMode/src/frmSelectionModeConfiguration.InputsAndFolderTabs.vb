Partial Public Class frmSelectionModeConfiguration
    Inherits System.Windows.Forms.Form

    ' Configuration to display
    ' Number of inputs

    ''' <summary>
    ''' Recover values and display values for inputs tab
    ''' </summary>
    Private Sub LoadTabInputs()
        lblNumberOfInputs.Text = iNumberOfInputs.ToString()

        ' Handlers are detached while the range is loaded, so setting Maximum and Value does not
        ' disable the code list or re-enable the update button.
        RemoveHandler nudFirstCodingInput.ValueChanged, AddressOf nudFirstCodingInput_ValueChanged
        RemoveHandler nudLastCodingInput.ValueChanged, AddressOf nudLastCodingInput_ValueChanged

        ' With no inputs the maximum becomes -1 and the value is set to that maximum. Otherwise a
        ' stored index outside the range makes setting Value throw.
        nudFirstCodingInput.Maximum = iNumberOfInputs - 1
        nudFirstCodingInput.Value = IIf(iNumberOfInputs > 0, m_ProductionModeConfig.iFirstCodingInput, nudFirstCodingInput.Maximum)

        nudLastCodingInput.Maximum = iNumberOfInputs - 1
        nudLastCodingInput.Value = IIf(iNumberOfInputs > 0, m_ProductionModeConfig.iLastCodingInput, nudLastCodingInput.Maximum)

        AddHandler nudFirstCodingInput.ValueChanged, AddressOf nudFirstCodingInput_ValueChanged
        AddHandler nudLastCodingInput.ValueChanged, AddressOf nudLastCodingInput_ValueChanged

        ' Fill list of codes/files
        FillInputsCodes()
    End Sub
#Region "Compute combinations"
    ''' <summary>
    ''' Compute and display codes/files
    ''' </summary>
    Private Sub FillInputsCodes()
        lstvInputsCodes.Items.Clear()
        If iNumberOfInputs > 0 Then
            ' For n inputs there are 2^n codes, so the last code is 2^n - 1. Inputs 2 to 4 give n
            ' = 3 and codes 0 to 7. A span of 32 or more inputs overflows CInt.
            Dim iMax As Integer = CInt(2 ^ (nudLastCodingInput.Value - nudFirstCodingInput.Value + 1) - 1) 'Compute the maximal variation
            'For each variation
            For i As Integer = 0 To iMax
                Dim lvItem As New ListViewItem
                lvItem.Text = ConvertDecimalToBinary(i, nudLastCodingInput.Value - nudFirstCodingInput.Value + 1) & " => " & i.ToString 'change decimal value of the loop into binary string
                ' Associations are indexed by code. Codes past the end of the array, or a missing
                ' array, show the "*****" placeholder.
                If m_ProductionModeConfig.strInputsAssociations IsNot Nothing AndAlso i <= m_ProductionModeConfig.strInputsAssociations.GetUpperBound(0) Then
                    lvItem.SubItems.Add(m_ProductionModeConfig.strInputsAssociations(i))
                Else
                    lvItem.SubItems.Add("*****")
                End If
                lstvInputsCodes.Items.Add(lvItem)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Convert decimal number into binary number
    ''' </summary>
    ''' <param name="dec">Decimal number</param>
    ''' <param name="digits">Number of digits for number (filled with 0)</param>
    ''' <returns>Binary number</returns>
    Private Function ConvertDecimalToBinary(ByVal dec As Integer, ByVal digits As Integer) As String
        Dim bin As String = ""
        ' Each pass halves by repeated subtraction: r is dec \ 2 and dec - 2 * r is the bit, added
        ' on the left. For 6 this gives "110", and 0 gives "0".
        Do ' decimal division by 2
            Dim r As Integer = 0, q As Integer = dec
            Do Until q = 1 OrElse q = 0
                q -= 2
                r += 1
            Loop
            bin = CStr(dec - 2 * r) & bin
            dec = r
        Loop Until dec = 0
        ' Pads on the left, for example (5, 4) gives "0101". A longer result is not cut.
        While bin.Length < digits
            bin = "0" & bin
        End While
        Return bin
    End Function
#End Region

    ''' <summary>
    ''' Change starting input index
    ''' </summary>
    Private Sub nudFirstCodingInput_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudFirstCodingInput.ValueChanged
        ' A new range makes the listed codes stale. Editing stays disabled until Update rebuilds
        ' the list.
        gbFileInputCode.Enabled = False
        btnUpdateAssociations.Enabled = True
        ' Steps back one when first passes last. The assignment runs this handler again.
        If nudFirstCodingInput.Value > nudLastCodingInput.Value AndAlso nudFirstCodingInput.Value - 1 >= 0 Then nudFirstCodingInput.Value -= 1
    End Sub
    ''' <summary>
    ''' Change ending input index
    ''' </summary>
    Private Sub nudLastCodingInput_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLastCodingInput.ValueChanged
        ' The first input can never go past the last one.
        nudFirstCodingInput.Maximum = nudLastCodingInput.Value
        gbFileInputCode.Enabled = False
        btnUpdateAssociations.Enabled = True
        ' Steps back up one when last falls below first. The assignment runs this handler again.
        If nudLastCodingInput.Value < nudFirstCodingInput.Value Then nudLastCodingInput.Value += 1
    End Sub
    ''' <summary>
    ''' Update couples code/filepath
    ''' </summary>
    Private Sub btnUpdateAssociations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateAssociations.Click
        btnUpdateAssociations.Enabled = False
        gbFileInputCode.Enabled = True

        FillInputsCodes()
    End Sub

    ''' <summary>
    ''' Clear marking file for a code
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstvInputsCodes.SelectedItems.Count > 0 Then
            ' Uses the same placeholder as an unassigned code.
            lstvInputsCodes.SelectedItems(0).SubItems(1).Text = "*****"
        End If
    End Sub
    ''' <summary>
    ''' Change marking file for a code
    ''' </summary>
    Private Sub lstvInputsCodes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvInputsCodes.DoubleClick
        Dim frmManualAutomatedProd As New frmManualAutomatedProduction(m_ProductionModeConfig, True)
        If frmManualAutomatedProd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only the file name is kept, not its folder.
            lstvInputsCodes.SelectedItems(0).SubItems(1).Text = System.IO.Path.GetFileName(frmManualAutomatedProd.MarkingFilePath)
        End If
    End Sub

    ''' <summary>
    ''' Recover values and display values for file scanning tab
    ''' </summary>
    Private Sub LoadTabFolderScanning()
        txtFolderPath.Text = m_ProductionModeConfig.strFolderPath
        ' A value outside 0 to 3 leaves all four buttons unchecked.
        rdbAZ.Checked = m_ProductionModeConfig.iFolderSelectionOrder = CommonStructure.ProductionByFolderSelectionOrderEnum.AZ 'From A to Z
        rdbZA.Checked = m_ProductionModeConfig.iFolderSelectionOrder = CommonStructure.ProductionByFolderSelectionOrderEnum.ZA 'From Z to A
        rdbNewerToOlder.Checked = m_ProductionModeConfig.iFolderSelectionOrder = CommonStructure.ProductionByFolderSelectionOrderEnum.NewerToOlder 'From newer to older
        rdbOlderToNewer.Checked = m_ProductionModeConfig.iFolderSelectionOrder = CommonStructure.ProductionByFolderSelectionOrderEnum.OlderToNewer 'From older to newer

        'Recover values
        'ComboBox "Separator of ASCII .ID File"
        cmbFolderASCIISeparator.SelectedIndex = 0 'Force the refresh
        ' A separator not in the list gives -1, which clears the selection.
        cmbFolderASCIISeparator.SelectedIndex = cmbFolderASCIISeparator.FindStringExact(m_ProductionModeConfig.cFolderASCIISeparator)

        chkFolderASCIICR.Checked = m_ProductionModeConfig.bFolderASCIICR

        chkFolderASCIIHeader.Checked = m_ProductionModeConfig.bFolderASCIIHeader

        'ASCII marking filename Index
        nudFolderASCIIMarkingFileNameFieldIndex.Value = m_ProductionModeConfig.iFolderASCIIMarkingFileNameFieldIndex + 1

        chkFolderASCIIIntegratedBatchIndex.CheckState = CheckState.Unchecked
        ' Resetting to unchecked first makes a stored index of 0 or more raise CheckedChanged,
        ' which sets the minimum to 1 before the one-based value is assigned. A stored -1 means no
        ' batch field and is shown as 0.
        chkFolderASCIIIntegratedBatchIndex.Checked = m_ProductionModeConfig.iFolderASCIIIntegratedBatchFieldIndex >= 0
        'Integrated Batch field Index
        nudFolderASCIIIntegratedBatchFieldIndex.Value = m_ProductionModeConfig.iFolderASCIIIntegratedBatchFieldIndex + 1

        'Checkbox "delete processed files"
        chkDeleteFileProcessingCompleted.Checked = m_ProductionModeConfig.bFolderDeleteFileAfterProcessing
    End Sub
    ''' <summary>
    ''' Define the folder to scan for marking sheet
    ''' </summary>
    Private Sub btnBrowseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFolder.Click
        Dim dlg As New FolderBrowserDialog()
        ' A path that no longer exists is not preselected.
        If IO.Directory.Exists(txtFolderPath.Text) Then
            dlg.SelectedPath = txtFolderPath.Text
        End If
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFolderPath.Text = dlg.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' Change min value of integratedbatch field index
    ''' </summary>
    Private Sub chkFolderASCIIIntegratedBatchIndex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFolderASCIIIntegratedBatchIndex.CheckedChanged
        If chkFolderASCIIIntegratedBatchIndex.Checked Then
            nudFolderASCIIIntegratedBatchFieldIndex.Minimum = 1
            nudFolderASCIIIntegratedBatchFieldIndex.Visible = True
        Else
            ' A minimum of -1 lets the hidden box hold 0, the display value of "no batch field".
            nudFolderASCIIIntegratedBatchFieldIndex.Minimum = -1
            nudFolderASCIIIntegratedBatchFieldIndex.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Separator cannot be changed. Fields must be separated by CR
    ''' </summary>
    Private Sub chkFolderASCIICR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFolderASCIICR.CheckedChanged
        ' With one field per line, the separator is not used and the header option is cleared and
        ' locked.
        If chkFolderASCIICR.Checked = True Then
            cmbFolderASCIISeparator.Enabled = False
            chkFolderASCIIHeader.Checked = False
            chkFolderASCIIHeader.Enabled = False
        Else
            cmbFolderASCIISeparator.Enabled = True
            chkFolderASCIIHeader.Enabled = True
        End If
    End Sub

End Class
