' A form block that shows and edits one "Var Out" step held in a DataRow, whose VAROUT column
' packs port, batch, carriage return and variable. LoadData reads the row into the controls with
' their change handlers detached, so filling the controls writes nothing back. Each change handler
' then updates one of the four cached string fields, rebuilds the whole VAROUT string and hands it
' to PropertyValueChanged. The handlers depend on LoadData having set those fields first. Focus
' handlers select the block through GenBlock_Click before editing.
Imports CommonStructure

Public Class CVarOutBlock

    ''' <summary>
    ''' strPort is set only by LoadData and never edited, so every rebuilt VAROUT keeps field 0 as
    ''' it was read.
    ''' </summary>
    Private strPort As String = 0 '5 caratteri
    Private strBatch As String = 0 '3 caratteri
    Private strCR As String  '1 carattere
    Private strVar As String   '2 caratteri

    Public Sub New(ByVal oUC As UCTranslation.Uc, _
                   ByRef myrow As DataRow, _
                   ByVal iTotalNumberOfBlocks As Integer, _
                   ByVal ApplicationParam As ApplicationParameters, _
                   Optional ByRef dtFileCounters As DataTable = Nothing)

        MyBase.New(oUC, ApplicationParam)

        '*************************************************
        ' FUNZIONI UTILIZZATE NEI BLOCCHI
        ' --- SetBlockNotAvalaible
        ' --- JumpToLabel
        ' --- DBReadRow
        ' --- DBWriteRowItem()
        ' --- DBWriteCycle
        ' --- PropertyValueChanged
        ' --- LoadBlockType
        ' --- DBReadRowTypeDebounce
        ' --- AddObjectToDataGridViewFile
        ' --- BlockNotAvailable
        ' --- GenBlock_Click
        '*************************************************

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based here, which is why LoadData shows it plus one.
        m_iBlockPosition = m_row.Item("BLOCKPOSITION")
        m_bDisposing = False

        Font = New System.Drawing.Font("Arial", 8)

        ' Add any initialization after the InitializeComponent() call.
        m_dtFileCounters = dtFileCounters


    End Sub

    Public Overrides Sub LoadData()
        '*********************************************************************
        ' INPUT    = Nessuna
        ' OUTPUT   = Nessuno
        ' FUNZIONE = Visualizza i dati dal dbMaster
        '*********************************************************************

        ' Disattivo evento CheckedChanged
        RemoveHandler Me.chkActive.CheckedChanged, AddressOf Me.chkActive_CheckedChanged
        RemoveHandler Me.txtLabel.TextChanged, AddressOf Me.txtLabel_TextChanged

        ' Visualizzazione attivazione
        Me.chkActive.Checked = (m_row("STATE") = "ON")

        Me.txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)

        '*** Visualizzazione posizione blocco
        Me.txtBlockPosition.Text = (m_row("BLOCKPOSITION") + 1).ToString + "/" + m_iTotalNumberOfBlocks.ToString


        '*** Visualizzazione etichetta - DEVE essere per forza solo visualizzazione e non modificabile 
        txtLabel.Text = m_row("LABEL")


        '*** Visualizzazione Pause
        pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        ' Attivo evento CheckedChanged
        AddHandler Me.chkActive.CheckedChanged, AddressOf Me.chkActive_CheckedChanged
        AddHandler Me.txtLabel.TextChanged, AddressOf Me.txtLabel_TextChanged

        LoadBlockType()

        SetFunctionsListVisible = True

        SetFunctionName = "Var Out"

        Dim tokencoder() As String
        'VARIABILE VAROUT

        RemoveHandler nupVariable.ValueChanged, AddressOf nupVariable_ValueChanged
        RemoveHandler chkUseFileVariables.CheckedChanged, AddressOf chkUseFileVariables_CheckedChanged
        RemoveHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        RemoveHandler chkCarriageReturn.CheckedChanged, AddressOf chkCarriageReturn_CheckedChanged

        ' VAROUT holds four comma-separated fields, port,batch,cr,var; field 0 is kept for saving,
        ' and a value with fewer than four fields throws on the indexing below. Example:
        ' "0,12,Y,f3" shows batch 12, carriage return on and file variable 3.
        tokencoder = Convert.ToString(m_row("VAROUT")).Split(",")

        strPort = tokencoder(0)
        strBatch = tokencoder(1)
        strCR = tokencoder(2)
        strVar = tokencoder(3)

        ' An "f" prefix marks a file variable limited to 1..4, and a plain number allows up to 9.
        ' Maximum is set before Value because NumericUpDown throws when Value exceeds Maximum. For
        ' example, "f3" gives Maximum 4, Value 3 and the box checked.
        If strVar.StartsWith("f") Then
            nupVariable.Maximum = 4
            nupVariable.Value = CInt(strVar.Substring(1))
            chkUseFileVariables.Checked = True
        Else
            nupVariable.Maximum = 9
            nupVariable.Value = CInt(strVar)
            chkUseFileVariables.Checked = False
        End If

        ' The batch text is converted implicitly to Decimal, so non-numeric text or a value
        ' outside the control's range throws.
        nudBatch.Value = strBatch

        ' Any other text leaves the checkbox in its previous state while strCR keeps the loaded
        ' text.
        Select Case strCR
            Case "YES", "Y"
                chkCarriageReturn.Checked = True
            Case "NO", "N"
                chkCarriageReturn.Checked = False
        End Select


        AddHandler nupVariable.ValueChanged, AddressOf nupVariable_ValueChanged
        AddHandler chkUseFileVariables.CheckedChanged, AddressOf chkUseFileVariables_CheckedChanged
        AddHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        AddHandler chkCarriageReturn.CheckedChanged, AddressOf chkCarriageReturn_CheckedChanged

        ' Records the height after loading as the block's compact height.
        Me.SmallHeight = Me.Height

        ' Assegnamento del ToolTip dal file di risorse
        For Each c As Control In Me.Controls
            If c.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(c, Globalizer.GetString(c.AccessibleName))
            End If
        Next

        ' The block is marked unavailable only when a machine is connected, is not bUC8, and lacks
        ' the VarOut option.
        If m_UC.m_Machine.Connected AndAlso Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.VarOut Then
            SetBlockNotAvalaible()
        End If

    End Sub

    Private Sub CVarSetBlock_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' For example, value 2 with file variables checked makes "f2", so "0,12,Y,f3" becomes
    ''' "0,12,Y,f2".
    ''' </summary>
    Private Sub nupVariable_ValueChanged(sender As Object, e As EventArgs) Handles nupVariable.ValueChanged
        strVar = nupVariable.Value.ToString
        If chkUseFileVariables.Checked Then
            strVar = "f" & strVar
        End If
        Dim VariableValue As String
        VariableValue = strPort & "," & strBatch & "," & strCR & "," & strVar
        PropertyValueChanged("VAROUT", VariableValue)
    End Sub

    Private Sub chkUseFileVariables_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseFileVariables.CheckedChanged
        If chkUseFileVariables.Checked Then
            ' Clamping before lowering Maximum keeps Value within range. Setting Value fires
            ' nupVariable_ValueChanged, which already writes "f4", and this handler then writes
            ' the same string again.
            If nupVariable.Value > 4 Then nupVariable.Value = 4
            nupVariable.Maximum = 4
            strVar = "f" & nupVariable.Value.ToString
        Else
            nupVariable.Maximum = 9
            strVar = nupVariable.Value.ToString
        End If
        Dim VariableValue As String
        VariableValue = strPort & "," & strBatch & "," & strCR & "," & strVar
        PropertyValueChanged("VAROUT", VariableValue)
    End Sub

    ''' <summary>
    ''' The field is always written back as "Y" or "N", even when it was loaded as "YES" or "NO".
    ''' </summary>
    Private Sub chkCarriageReturn_CheckedChanged(sender As Object, e As EventArgs) Handles chkCarriageReturn.CheckedChanged
        If chkCarriageReturn.Checked Then
            strCR = "Y"
        Else
            strCR = "N"
        End If
        Dim VariableValue As String
        VariableValue = strPort & "," & strBatch & "," & strCR & "," & strVar
        PropertyValueChanged("VAROUT", VariableValue)
    End Sub

    Private Sub nupVariable_GotFocus(sender As System.Object, e As System.EventArgs) Handles nupVariable.GotFocus
        ' An unselected block is first selected through GenBlock_Click, and focus is then returned
        ' to this control. nupEnter runs in both cases.
        If Selected = False Then
            Me.GenBlock_Click(sender, e)
            nupVariable.Focus()
        End If
        Me.nupEnter(sender, e)
    End Sub

    Private Sub nudBatch_GotFocus(sender As System.Object, e As System.EventArgs) Handles nudBatch.GotFocus
        If Selected = False Then
            Me.GenBlock_Click(sender, e)
            nudBatch.Focus()
        End If
        Me.nupEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Unlike the numeric controls, the checkboxes do not call nupEnter and always re-request
    ''' focus.
    ''' </summary>
    Private Sub chkUseFileVariables_GotFocus(sender As System.Object, e As System.EventArgs) Handles chkUseFileVariables.GotFocus
        If Selected = False Then
            Me.GenBlock_Click(sender, e)
        End If
        chkUseFileVariables.Focus()
    End Sub

    Private Sub chkCarriageReturn_GotFocus(sender As System.Object, e As System.EventArgs) Handles chkCarriageReturn.GotFocus
        If Selected = False Then
            Me.GenBlock_Click(sender, e)
        End If
        chkCarriageReturn.Focus()
    End Sub

    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)

        ' Abilitazione gestione accessi
        For i = 0 To Me.Controls.Count - 1
            ' Every child control is enabled only in admin mode. The check reads the stored
            ' m_ApplicationParameters, not the argument passed in.
            Me.Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next

    End Sub

    Private Sub nudBatch_ValueChanged(sender As Object, e As EventArgs) Handles nudBatch.ValueChanged
        ' The Decimal is converted implicitly to text, so 12 is stored as "12".
        strBatch = nudBatch.Value
        Dim VariableValue As String
        VariableValue = strPort & "," & strBatch & "," & strCR & "," & strVar
        PropertyValueChanged("VAROUT", VariableValue)
    End Sub

End Class
