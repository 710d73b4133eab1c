''' <summary>
''' Dialog that lets the user pick which field of the current data source fills a given role, such
''' as batch, PO, integrated batch or duplicate check. The constructor stores the configuration,
''' caption and free-selection flag, and Load fills the list for the configured mode while leaving
''' out the mask field. Load also picks the role by matching the caption against localized menu
''' captions, then shows that role's help text and preselects any field stored for it. OK turns the
''' chosen list entry back into an index in the mode's full field array, which the caller reads from
''' FieldIndex.
''' </summary>
Public Class frmFieldSelection
    ''' <summary>
    ''' Used both to translate the form's controls and to look up the menu captions that the form's
    ''' caption is compared against in Load.
    ''' </summary>
    Dim Globalizer As New NorteDor.CGlobalize
    Dim m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration
    Dim bFreeSelection As Boolean

    ''' <summary>
    ''' Index into the full field array of the current mode, not into the list box; only OK with a
    ''' selected entry writes it, so it otherwise stays at the Integer default of 0.
    ''' </summary>
    Dim iFieldIndex As Integer
    ReadOnly Property FieldIndex() As Integer
        Get
            Return iFieldIndex
        End Get
    End Property


    ''' <summary>
    ''' The form reads the configuration but never changes it here; FreeSelection only matters for
    ''' the integrated-batch and duplicate roles in Access and Excel mode.
    ''' </summary>
    Sub New(ByRef pProductionModeConfig As CommonStructure.ProductionModeConfiguration, ByVal Title As String, Optional ByVal FreeSelection As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ProductionModeConfig = pProductionModeConfig
        ' Load uses this caption as the role selector, so Title must equal one of the localized
        ' menu strings exactly, or the dialog shows no help text and preselects nothing.
        Text = Title
        bFreeSelection = FreeSelection
    End Sub


    ''' <summary>
    ''' Globalize runs before the lists are filled; the three mode branches repeat one pattern, each
    ''' with its own field array and stored indices.
    ''' </summary>
    Private Sub frmFieldSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globalizer.Globalize(Me)

        Select Case m_ProductionModeConfig.iSelectionMode

            Case CommonStructure.SelectionModeEnum.Access
                ' The mask field is shown read-only on its own because it cannot be picked for
                ' another role.
                txtMainField.Text = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessMaskFieldIndex)
                For L As Integer = 0 To m_ProductionModeConfig.strAccessFields.GetUpperBound(0)
                    ' Entries are left out by text, not by position, so any field named like the
                    ' mask field is also left out; for fields A, B, C with mask index 1 the list
                    ' shows A and C.
                    If m_ProductionModeConfig.strAccessFields(L) <> txtMainField.Text Then lstbFields.Items.Add(m_ProductionModeConfig.strAccessFields(L))
                Next

                ' Captions that match no case leave the help box empty and nothing preselected.
                Select Case Text
                    Case Globalizer.GetString("mnuSelectionBatchField")
                        txtHelp.Text = Globalizer.GetString("BatchFieldSelectionNote")
                        ' A stored index of -1 means no field has been chosen for this role yet.
                        If m_ProductionModeConfig.iAccessBatchFieldIndex <> -1 Then
                            lstbFields.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessBatchFieldIndex)
                        End If
                    Case Globalizer.GetString("mnuSelectionPO")
                        txtHelp.Text = Globalizer.GetString("POFieldSelectionNote1") & ControlChars.CrLf & ControlChars.CrLf & Globalizer.GetString("POFieldSelectionNote2")
                        If m_ProductionModeConfig.iAccessPOFieldIndex <> -1 Then
                            lstbFields.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessPOFieldIndex)
                        End If
                    Case Globalizer.GetString("mnuSelectionPOIntegratedBatch"), Globalizer.GetString("mnuSelectionFreeSelectionIntegratedBatch")
                        txtHelp.Text = Globalizer.GetString("BatchFieldSelectionNote")
                        ' The same caption case serves both the PO and the free-selection menus,
                        ' so the flag decides which stored index is preselected.
                        If bFreeSelection Then
                            If m_ProductionModeConfig.iAccessFreeSelectionIntegratedBatchFieldIndex <> -1 Then
                                lstbFields.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessFreeSelectionIntegratedBatchFieldIndex)
                            End If
                        Else
                            If m_ProductionModeConfig.iAccessPOIntegratedBatchFieldIndex <> -1 Then
                                lstbFields.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessPOIntegratedBatchFieldIndex)
                            End If
                        End If
                    Case Globalizer.GetString("mnuSelectionPODuplicate"), Globalizer.GetString("mnuSelectionFreeSelectionDuplicate")
                        ' Both help notes are joined with a blank line between them.
                        txtHelp.Text = Globalizer.GetString("DuplicateFieldSelectionNote1") & ControlChars.CrLf & ControlChars.CrLf & Globalizer.GetString("DuplicateFieldSelectionNote2")
                        If bFreeSelection Then
                            If m_ProductionModeConfig.iAccessFreeSelectionDuplicateFieldIndex <> -1 Then
                                lstbFields.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessFreeSelectionDuplicateFieldIndex)
                            End If
                        Else
                            If m_ProductionModeConfig.iAccessPODuplicateFieldIndex <> -1 Then
                                lstbFields.SelectedItem = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessPODuplicateFieldIndex)
                            End If
                        End If
                End Select

            ' Same steps as the Access branch, reading the Excel field array and its indices.
            Case CommonStructure.SelectionModeEnum.Excel
                txtMainField.Text = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelMaskFieldIndex)
                For L As Integer = 0 To m_ProductionModeConfig.strExcelFields.GetUpperBound(0)
                    If m_ProductionModeConfig.strExcelFields(L) <> txtMainField.Text Then lstbFields.Items.Add(m_ProductionModeConfig.strExcelFields(L))
                Next

                Select Case Text
                    Case Globalizer.GetString("mnuSelectionBatchField")
                        txtHelp.Text = Globalizer.GetString("BatchFieldSelectionNote")
                        If m_ProductionModeConfig.iExcelBatchFieldIndex <> -1 Then
                            lstbFields.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelBatchFieldIndex)
                        End If
                    Case Globalizer.GetString("mnuSelectionPO")
                        txtHelp.Text = Globalizer.GetString("POFieldSelectionNote1") & ControlChars.CrLf & ControlChars.CrLf & Globalizer.GetString("POFieldSelectionNote2")
                        If m_ProductionModeConfig.iExcelPOFieldIndex <> -1 Then
                            lstbFields.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelPOFieldIndex)
                        End If
                    Case Globalizer.GetString("mnuSelectionPOIntegratedBatch"), Globalizer.GetString("mnuSelectionFreeSelectionIntegratedBatch")
                        txtHelp.Text = Globalizer.GetString("BatchFieldSelectionNote")
                        If bFreeSelection Then
                            If m_ProductionModeConfig.iExcelFreeSelectionIntegratedBatchFieldIndex <> -1 Then
                                lstbFields.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelFreeSelectionIntegratedBatchFieldIndex)
                            End If
                        Else
                            If m_ProductionModeConfig.iExcelPOIntegratedBatchFieldIndex <> -1 Then
                                lstbFields.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelPOIntegratedBatchFieldIndex)
                            End If
                        End If
                    Case Globalizer.GetString("mnuSelectionPODuplicate"), Globalizer.GetString("mnuSelectionFreeSelectionDuplicate")
                        txtHelp.Text = Globalizer.GetString("DuplicateFieldSelectionNote1") & ControlChars.CrLf & ControlChars.CrLf & Globalizer.GetString("DuplicateFieldSelectionNote2")
                        If bFreeSelection Then
                            If m_ProductionModeConfig.iExcelFreeSelectionDuplicateFieldIndex <> -1 Then
                                lstbFields.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelFreeSelectionDuplicateFieldIndex)
                            End If
                        Else
                            If m_ProductionModeConfig.iExcelPODuplicateFieldIndex <> -1 Then
                                lstbFields.SelectedItem = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelPODuplicateFieldIndex)
                            End If
                        End If
                End Select

            ' ASCII mode offers only the batch and integrated-batch roles, so other captions get
            ' no help text or preselection here.
            Case CommonStructure.SelectionModeEnum.ASCII
                txtMainField.Text = m_ProductionModeConfig.strASCIIFields(m_ProductionModeConfig.iASCIIMaskFieldIndex)
                For L As Integer = 0 To m_ProductionModeConfig.strASCIIFields.GetUpperBound(0)
                    If m_ProductionModeConfig.strASCIIFields(L) <> txtMainField.Text Then lstbFields.Items.Add(m_ProductionModeConfig.strASCIIFields(L))
                Next

                Select Case Text
                    Case Globalizer.GetString("mnuSelectionBatchField")
                        txtHelp.Text = Globalizer.GetString("BatchFieldSelectionNote")
                        If m_ProductionModeConfig.iASCIIBatchFieldIndex <> -1 Then
                            lstbFields.SelectedItem = m_ProductionModeConfig.strASCIIFields(m_ProductionModeConfig.iASCIIBatchFieldIndex)
                        End If
                    Case Globalizer.GetString("mnuSelectionPOIntegratedBatch"), Globalizer.GetString("mnuSelectionFreeSelectionIntegratedBatch")
                        txtHelp.Text = Globalizer.GetString("BatchFieldSelectionNote")
                        ' Unlike the other modes, this reads the free-selection index whatever
                        ' flag was passed to the constructor.
                        If m_ProductionModeConfig.iASCIIFreeSelectionIntegratedBatchFieldIndex <> -1 Then
                            lstbFields.SelectedItem = m_ProductionModeConfig.strASCIIFields(m_ProductionModeConfig.iASCIIFreeSelectionIntegratedBatchFieldIndex)
                        End If
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' With no entry selected, FieldIndex keeps its previous value, but the dialog still returns
    ''' OK.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If lstbFields.SelectedIndex <> -1 Then
            Select Case m_ProductionModeConfig.iSelectionMode
                Case CommonStructure.SelectionModeEnum.Access
                    ' The list omits the mask field, so its positions differ from the array's;
                    ' with fields A, B, C and mask B, picking C is list position 1 but yields
                    ' index 2. IndexOf returns the first matching name.
                    iFieldIndex = Array.IndexOf(m_ProductionModeConfig.strAccessFields, lstbFields.SelectedItem)
                Case CommonStructure.SelectionModeEnum.Excel
                    iFieldIndex = Array.IndexOf(m_ProductionModeConfig.strExcelFields, lstbFields.SelectedItem)
                Case CommonStructure.SelectionModeEnum.ASCII
                    iFieldIndex = Array.IndexOf(m_ProductionModeConfig.strASCIIFields, lstbFields.SelectedItem)
            End Select
        End If
        ' The caller should check the result before reading FieldIndex.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel leaves FieldIndex untouched, so the caller should ignore it when this result comes
    ''' back.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
