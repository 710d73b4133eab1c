' Lets the user pick which fields of the configured Access database or Excel sheet hold three
' history values: the marking date and time, the marked file name, and the marking number of the
' current cycle. On load, each of three combo boxes is filled with the field names of the active
' selection mode, minus the mask field. Each checkbox is checked when its stored field index is
' not -1. On OK, each chosen name is turned back into an index into the full field array, or -1
' when unchecked. That index is put into m_ProductionModeConfig and written to the registry key of
' the active mode; Cancel writes nothing.
Imports CommonStructure

Public Class frmODBCHistory

    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Configuration handed to the constructor. Load reads the field list and indexes from it, and
    ''' btnOk_Click writes the chosen indexes back into it.
    ''' </summary>
    Private m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration

    ''' <summary>
    ''' InitializeComponent runs first, so all controls exist before Load fills them from the stored
    ''' configuration.
    ''' </summary>
    Public Sub New(ByRef pProductionModeConfig As CommonStructure.ProductionModeConfiguration)
        InitializeComponent()
        m_ProductionModeConfig = pProductionModeConfig
    End Sub

    Private Sub frmODBCHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetInterfaceLanguage()
        ' Binding Enabled to Checked keeps each combo box greyed out while its checkbox is
        ' cleared. It is added before the checkboxes are set below, so those assignments already
        ' drive Enabled.
        Me.cmbDateTimeMarking.DataBindings.Add("Enabled", Me.chkDateTimeMarking, "Checked")
        Me.cmbFilenameMarkedFile.DataBindings.Add("Enabled", Me.chkFilenameMarkedFile, "Checked")
        Me.cmbMarkingNumberCurrentCycle.DataBindings.Add("Enabled", Me.chkMarkingNumberCurrentCycle, "Checked")
        ' The three CheckedChanged handlers are detached while the lists are filled and the
        ' checkboxes set. This keeps them from changing the selection of a list that is still
        ' empty or half built. They are attached again once all three lists are ready.
        RemoveHandler Me.chkDateTimeMarking.CheckedChanged, AddressOf Me.chkDateTimeMarking_CheckedChanged
        RemoveHandler Me.chkFilenameMarkedFile.CheckedChanged, AddressOf Me.chkFilenameMarkedFile_CheckedChanged
        RemoveHandler Me.chkMarkingNumberCurrentCycle.CheckedChanged, AddressOf Me.chkMarkingNumberCurrentCycle_CheckedChanged

        Select Case m_ProductionModeConfig.iSelectionMode
            Case SelectionModeEnum.Access
                'Datenbank Felder
                Me.txtDatabase.Text = m_ProductionModeConfig.strAccessDatabasePath
                Me.txtTable.Text = m_ProductionModeConfig.strAccessTableName
                ' The mask field is shown by name, using iAccessMaskFieldIndex as its position in
                ' strAccessFields.
                txtMask.Text = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessMaskFieldIndex)
                'Datum und Zeit
                Me.cmbDateTimeMarking.Items.Clear()
                Me.cmbDateTimeMarking.Items.AddRange(m_ProductionModeConfig.strAccessFields)
                ' Removing the mask field shifts every later field down one place in the combo
                ' box. Combo positions no longer match array indexes, so selection below is done
                ' by name. Example: fields {A,B,C,D} with mask index 1 give items {A,C,D}, and
                ' stored index 2 ("C") sits at combo position 1.
                Me.cmbDateTimeMarking.Items.RemoveAt(m_ProductionModeConfig.iAccessMaskFieldIndex)
                ' -1 means no field is assigned, and any other stored index counts as assigned.
                Me.chkDateTimeMarking.Checked = Not m_ProductionModeConfig.iAccessDateTimeFieldIndex = -1
                If m_ProductionModeConfig.iAccessDateTimeFieldIndex = -1 Then
                    ' With no field assigned, the first remaining field is preselected so the
                    ' disabled box still shows a value.
                    Me.cmbDateTimeMarking.SelectedIndex = 0
                ElseIf m_ProductionModeConfig.strAccessFields.Length > m_ProductionModeConfig.iAccessDateTimeFieldIndex Then
                    Me.cmbDateTimeMarking.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessDateTimeFieldIndex)
                Else
                    Me.cmbDateTimeMarking.SelectedIndex = 0
                End If
                'Markierdatei
                Me.cmbFilenameMarkedFile.Items.Clear()
                Me.cmbFilenameMarkedFile.Items.AddRange(m_ProductionModeConfig.strAccessFields)
                Me.cmbFilenameMarkedFile.Items.RemoveAt(m_ProductionModeConfig.iAccessMaskFieldIndex)
                Me.chkFilenameMarkedFile.Checked = Not m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex = -1
                If m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex = -1 Then
                    Me.cmbFilenameMarkedFile.SelectedIndex = 0
                ElseIf m_ProductionModeConfig.strAccessFields.Length > m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex Then
                    Me.cmbFilenameMarkedFile.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex)
                Else
                    Me.cmbFilenameMarkedFile.SelectedIndex = 0
                End If
                'Markierene
                Me.cmbMarkingNumberCurrentCycle.Items.Clear()
                Me.cmbMarkingNumberCurrentCycle.Items.AddRange(m_ProductionModeConfig.strAccessFields)
                Me.cmbMarkingNumberCurrentCycle.Items.RemoveAt(m_ProductionModeConfig.iAccessMaskFieldIndex)
                Me.chkMarkingNumberCurrentCycle.Checked = Not m_ProductionModeConfig.iAccessMarkingNumberFieldIndex = -1
                If m_ProductionModeConfig.iAccessMarkingNumberFieldIndex = -1 Then
                    Me.cmbMarkingNumberCurrentCycle.SelectedIndex = 0
                ElseIf m_ProductionModeConfig.strAccessFields.Length > m_ProductionModeConfig.iAccessMarkingNumberFieldIndex Then
                    Me.cmbMarkingNumberCurrentCycle.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessMarkingNumberFieldIndex)
                Else
                    Me.cmbMarkingNumberCurrentCycle.SelectedIndex = 0
                End If

            ' Same steps as the Access branch, using the Excel path, table, field list and
            ' indexes.
            Case SelectionModeEnum.Excel
                'Datenbank Felder
                Me.txtDatabase.Text = m_ProductionModeConfig.strExcelFilePath
                Me.txtTable.Text = m_ProductionModeConfig.strExcelTableName
                txtMask.Text = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelMaskFieldIndex)
                'Datum und Zeit
                Me.cmbDateTimeMarking.Items.Clear()
                Me.cmbDateTimeMarking.Items.AddRange(m_ProductionModeConfig.strExcelFields)
                Me.cmbDateTimeMarking.Items.RemoveAt(m_ProductionModeConfig.iExcelMaskFieldIndex)
                Me.chkDateTimeMarking.Checked = Not m_ProductionModeConfig.iExcelDateTimeFieldIndex = -1
                If m_ProductionModeConfig.iExcelDateTimeFieldIndex = -1 Then
                    Me.cmbDateTimeMarking.SelectedIndex = 0
                ElseIf m_ProductionModeConfig.strExcelFields.Length > m_ProductionModeConfig.iExcelDateTimeFieldIndex Then
                    Me.cmbDateTimeMarking.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelDateTimeFieldIndex)
                Else
                    Me.cmbDateTimeMarking.SelectedIndex = 0
                End If
                'Markierdatei
                Me.cmbFilenameMarkedFile.Items.Clear()
                Me.cmbFilenameMarkedFile.Items.AddRange(m_ProductionModeConfig.strExcelFields)
                Me.cmbFilenameMarkedFile.Items.RemoveAt(m_ProductionModeConfig.iExcelMaskFieldIndex)
                Me.chkFilenameMarkedFile.Checked = Not m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex = -1
                If m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex = -1 Then
                    Me.cmbFilenameMarkedFile.SelectedIndex = 0
                ElseIf m_ProductionModeConfig.strExcelFields.Length > m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex Then
                    Me.cmbFilenameMarkedFile.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex)
                Else
                    Me.cmbFilenameMarkedFile.SelectedIndex = 0
                End If
                'Markierene
                Me.cmbMarkingNumberCurrentCycle.Items.Clear()
                Me.cmbMarkingNumberCurrentCycle.Items.AddRange(m_ProductionModeConfig.strExcelFields)
                Me.cmbMarkingNumberCurrentCycle.Items.RemoveAt(m_ProductionModeConfig.iExcelMaskFieldIndex)
                Me.chkMarkingNumberCurrentCycle.Checked = Not m_ProductionModeConfig.iExcelMarkingNumberFieldIndex = -1
                If m_ProductionModeConfig.iExcelMarkingNumberFieldIndex = -1 Then
                    Me.cmbMarkingNumberCurrentCycle.SelectedIndex = 0
                ElseIf m_ProductionModeConfig.strExcelFields.Length > m_ProductionModeConfig.iExcelMarkingNumberFieldIndex Then
                    Me.cmbMarkingNumberCurrentCycle.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelMarkingNumberFieldIndex)
                Else
                    Me.cmbMarkingNumberCurrentCycle.SelectedIndex = 0
                End If
        End Select
        ' Handlers come back only after every box is filled and every checkbox set. From here on,
        ' only user toggles run them.
        AddHandler Me.chkDateTimeMarking.CheckedChanged, AddressOf Me.chkDateTimeMarking_CheckedChanged
        AddHandler Me.chkFilenameMarkedFile.CheckedChanged, AddressOf Me.chkFilenameMarkedFile_CheckedChanged
        AddHandler Me.chkMarkingNumberCurrentCycle.CheckedChanged, AddressOf Me.chkMarkingNumberCurrentCycle_CheckedChanged

    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
        ' The window title comes from the string keyed "mnuODBCHistory" and is set after
        ' Globalize(Me) has processed the form.
        Me.Text = Globalizer.GetString("mnuODBCHistory")

    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Select Case m_ProductionModeConfig.iSelectionMode
            Case SelectionModeEnum.Access
                'Datum und Zeit
                If chkDateTimeMarking.Checked Then
                    ' The combo text is looked up in the full field array, including the mask
                    ' field. The stored index therefore refers to strAccessFields and not to the
                    ' shortened combo list. Example: fields {A,B,C,D}, mask 1, choice "C" gives 2.
                    ' A name not in the array gives -1, the same as unchecked.
                    m_ProductionModeConfig.iAccessDateTimeFieldIndex = Array.IndexOf(m_ProductionModeConfig.strAccessFields, cmbDateTimeMarking.Text)
                Else
                    m_ProductionModeConfig.iAccessDateTimeFieldIndex = -1
                End If
                ' Each index is written to the registry as soon as it is decided. The value names
                ' match those used in the Excel branch, but go under keyProductionAccess.
                RegEdit.keyProductionAccess.SetValue("HistoryDateTimeFieldIndex", m_ProductionModeConfig.iAccessDateTimeFieldIndex)
                'Marierdatei
                If chkFilenameMarkedFile.Checked Then
                    ' Same name-to-index lookup as the date and time field, for the marked file
                    ' name.
                    m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex = Array.IndexOf(m_ProductionModeConfig.strAccessFields, cmbFilenameMarkedFile.Text)
                Else
                    m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex = -1
                End If
                RegEdit.keyProductionAccess.SetValue("HistoryMarkingFilenameFieldIndex", m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex)
                'Markierene
                If chkMarkingNumberCurrentCycle.Checked Then
                    ' Same name-to-index lookup, for the marking number of the current cycle.
                    m_ProductionModeConfig.iAccessMarkingNumberFieldIndex = Array.IndexOf(m_ProductionModeConfig.strAccessFields, cmbMarkingNumberCurrentCycle.Text)
                Else
                    m_ProductionModeConfig.iAccessMarkingNumberFieldIndex = -1
                End If
                RegEdit.keyProductionAccess.SetValue("HistoryMarkingNumberFieldIndex", m_ProductionModeConfig.iAccessMarkingNumberFieldIndex)

            ' Excel branch: same lookups against strExcelFields, with the results written under
            ' keyProductionExcel.
            Case SelectionModeEnum.Excel
                'Datum und Zeit
                If chkDateTimeMarking.Checked Then
                    m_ProductionModeConfig.iExcelDateTimeFieldIndex = Array.IndexOf(m_ProductionModeConfig.strExcelFields, cmbDateTimeMarking.Text)
                Else
                    m_ProductionModeConfig.iExcelDateTimeFieldIndex = -1
                End If
                RegEdit.keyProductionExcel.SetValue("HistoryDateTimeFieldIndex", m_ProductionModeConfig.iExcelDateTimeFieldIndex)
                'Marierdatei
                If chkFilenameMarkedFile.Checked Then
                    m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex = Array.IndexOf(m_ProductionModeConfig.strExcelFields, cmbFilenameMarkedFile.Text)
                Else
                    m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex = -1
                End If
                RegEdit.keyProductionExcel.SetValue("HistoryMarkingFilenameFieldIndex", m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex)
                'Markierene
                If chkMarkingNumberCurrentCycle.Checked Then
                    m_ProductionModeConfig.iExcelMarkingNumberFieldIndex = Array.IndexOf(m_ProductionModeConfig.strExcelFields, cmbMarkingNumberCurrentCycle.Text)
                Else
                    m_ProductionModeConfig.iExcelMarkingNumberFieldIndex = -1
                End If
                RegEdit.keyProductionExcel.SetValue("HistoryMarkingNumberFieldIndex", m_ProductionModeConfig.iExcelMarkingNumberFieldIndex)
        End Select

        ' OK is reported only after all three indexes of the active mode are stored and written.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Leaves m_ProductionModeConfig and the registry untouched, so the indexes from before the
		' dialog opened stay in force.
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	''' <summary>
	''' On check, the box reselects the field saved in the configuration. That index only changes on
	''' OK, so re-checking restores the last saved choice rather than the user's last pick. With a
	''' saved index of -1, the current selection stays.
	''' </summary>
	Private Sub chkDateTimeMarking_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDateTimeMarking.CheckedChanged
		If chkDateTimeMarking.Checked = True Then
			Select Case m_ProductionModeConfig.iSelectionMode
				Case SelectionModeEnum.Access
					If m_ProductionModeConfig.iAccessDateTimeFieldIndex <> -1 Then
						Me.cmbDateTimeMarking.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessDateTimeFieldIndex)
					End If
				Case SelectionModeEnum.Excel
					If m_ProductionModeConfig.iExcelDateTimeFieldIndex <> -1 Then
						Me.cmbDateTimeMarking.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelDateTimeFieldIndex)
					End If
			End Select
		Else
			' Unchecking resets the now disabled box to its first item. The reset has no effect on
			' the result, because btnOk_Click ignores an unchecked box and stores -1.
			Me.cmbDateTimeMarking.SelectedIndex = 0
		End If
	End Sub

	''' <summary>
	''' Same check and uncheck behaviour as chkDateTimeMarking_CheckedChanged, driven by the marked
	''' file name indexes of the active mode.
	''' </summary>
	Private Sub chkFilenameMarkedFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilenameMarkedFile.CheckedChanged
		If chkFilenameMarkedFile.Checked = True Then
			Select Case m_ProductionModeConfig.iSelectionMode
				Case SelectionModeEnum.Access
					If m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex <> -1 Then
						Me.cmbFilenameMarkedFile.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex)
					End If
				Case SelectionModeEnum.Excel
					If m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex <> -1 Then
						Me.cmbFilenameMarkedFile.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex)
					End If
			End Select
		Else
			' Reset to the first item; the -1 stored on OK for an unchecked box makes this
			' selection irrelevant.
			Me.cmbFilenameMarkedFile.SelectedIndex = 0
		End If
	End Sub

	''' <summary>
	''' Same pattern for the marking number of the current cycle. The saved index is mapped to a
	''' name through the full field array, so the mask field removed from the list does not shift
	''' it.
	''' </summary>
	Private Sub chkMarkingNumberCurrentCycle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMarkingNumberCurrentCycle.CheckedChanged
		If chkMarkingNumberCurrentCycle.Checked = True Then
			Select Case m_ProductionModeConfig.iSelectionMode
				Case SelectionModeEnum.Access
					If m_ProductionModeConfig.iAccessMarkingNumberFieldIndex <> -1 Then
						Me.cmbMarkingNumberCurrentCycle.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessMarkingNumberFieldIndex)
					End If
				Case SelectionModeEnum.Excel
					If m_ProductionModeConfig.iExcelMarkingNumberFieldIndex <> -1 Then
						Me.cmbMarkingNumberCurrentCycle.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelMarkingNumberFieldIndex)
					End If
			End Select
		Else
			' Reset to the first item while the box is disabled by its binding.
			Me.cmbMarkingNumberCurrentCycle.SelectedIndex = 0
		End If
	End Sub
End Class
