' Edits one variable-set block stored in a DataRow, using a WinForms block control. LoadData
' copies the row's STATE, BLOCKPOSITION, LABEL, PAUSE, VARSET and VARSETVALUE fields into the
' controls. The variable number and the file-variable checkbox together encode VARSET as a digit,
' prefixed with "f" for file variables. Changes to the number or the checkbox reach the row
' through PropertyValueChanged. The text is edited in a modal dialog and written straight back to
' VARSETVALUE. The constructor fills the shared m_ fields that the Load event's call to LoadData
' then reads.
Imports System.Windows.Forms 'Ensure that we use .net controls and not legacy VB6 controls
Imports UCTranslation 'To add Translation
#Region "Using directives"
Imports System
Imports CommonStructure
Imports System.IO
Imports System.Collections.Generic
Imports System.Text
Imports System.Math
Imports System.Data
#End Region
Partial Public Class CVarSetBlock
    Inherits GenBlock

    Private VarValue As String
    ''' <summary>
    ''' The text's items, held in a 1-based VB Collection; LoadData and btnText_Click replace it,
    ''' and it is handed to the text dialog.
    ''' </summary>
    Private DataCol As New Collection

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As System.Data.DataRow, ByVal iTotalNumberOfBlocks As Integer, _
                ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)
        ' This call is required by Windows Form Designer.
        InitializeComponent()
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based; LoadData adds 1 for display.
        m_iBlockPosition = CInt(m_row.Item("BLOCKPOSITION"))
        m_bDisposing = False
        Me.Font = New Font("Arial", 8)
        m_dtFileCounters = dtFileCounters

    End Sub

    Public Overrides Sub LoadData()

        'Initializes common properties
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler Me.txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = (m_row.Item("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, Me.clrBlockActivated, Me.clrBlockDeactivated)
        ' For example, BLOCKPOSITION 2 with 5 blocks shows "3/5".
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) + "/" + m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = (CType(m_row.Item("LABEL"), String))
        pbPause.Visible = (m_row.Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler Me.txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        'Displays the  Functions list
        Me.SetFunctionsListVisible = True
        Me.SetFunctionName = "Var Set"

        RemoveHandler nupVariable.ValueChanged, AddressOf nupVariable_ValueChanged
        RemoveHandler Me.chkUseFileVariables.CheckedChanged, AddressOf Me.chkUseFileVariables_CheckedChanged
        'Specific properties
        Dim TheVarSet As String = Convert.ToString(m_row.Item("VARSET"))
        VarValue = m_UC.DataCollectionToString(MethodsProvider.GetDataCollectionFromString(m_row("VARSETVALUE"), False), True, False)

        ' Maximum is set before Value because NumericUpDown rejects a Value above its current
        ' Maximum. For example, "f3" gives maximum 4, value 3 and the box checked, while "7" gives
        ' maximum 9 and value 7.
        If TheVarSet.StartsWith("f") Then 'File Variable
            Me.nupVariable.Maximum = 4
            Me.nupVariable.Value = CInt(TheVarSet.Substring(1))
            Me.chkUseFileVariables.Checked = True
        Else
            Me.nupVariable.Maximum = 9
            Me.nupVariable.Value = CInt(TheVarSet)
            Me.chkUseFileVariables.Checked = False
        End If

        Me.btnText.TextAlign = CType(IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft), ContentAlignment)

        ' DataCol is rebuilt from the raw VARSETVALUE so the dialog and the button text start from
        ' the stored value.
        DataCol = m_UC.BlockTextToDataCollection(m_row.Item("VARSETVALUE"))
        btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataCol, False)


        AddHandler nupVariable.ValueChanged, AddressOf nupVariable_ValueChanged
        AddHandler Me.chkUseFileVariables.CheckedChanged, AddressOf Me.chkUseFileVariables_CheckedChanged
        'Saves the small Height of the block
        SmallHeight = Me.Height

        ' A control's AccessibleName serves as the Globalizer key for its tooltip; controls
        ' without one get no tooltip.
        For Each c As Control In Me.Controls
            If Not c.AccessibleName Is Nothing Then
                Call HelpTips.SetToolTip(c, Globalizer.GetString(c.AccessibleName))
            End If
        Next
    End Sub

    Private Sub CVarSetBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' Builds the VARSET string from the current state, e.g. 2 with the box checked gives "f2" and
    ''' unchecked gives "2".
    ''' </summary>
    Private Sub nupVariable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupVariable.ValueChanged
        Dim Value As String
        Value = nupVariable.Value.ToString
        If chkUseFileVariables.Checked Then
            Value = "f" & Value
        End If
        PropertyValueChanged("VARSET", Value)
    End Sub


    Private Sub chkUseFileVariables_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseFileVariables.CheckedChanged
        Dim Value As String
        If chkUseFileVariables.Checked Then
            ' The value is clamped to 4 before Maximum is lowered. Setting Value fires
            ' nupVariable_ValueChanged, which already writes "f4", so 7 becomes "f4" twice.
            If Me.nupVariable.Value > 4 Then
                Me.nupVariable.Value = 4
            End If
            Me.nupVariable.Maximum = 4
            Value = "f" & nupVariable.Value.ToString
        Else
            Me.nupVariable.Maximum = 9
            Value = nupVariable.Value.ToString
        End If

        PropertyValueChanged("VARSET", Value)
    End Sub

    ''' <summary>
    ''' An unselected block is selected first, and focus is then requested again for the number box.
    ''' </summary>
    Private Sub nupVariable_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupVariable.GotFocus
        If Selected = False Then
            Me.GenBlock_Click(sender, e)
            nupVariable.Focus()
        End If
        Me.nupEnter(sender, e)
    End Sub

    Private Sub chkUseFileVariables_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseFileVariables.GotFocus
        If Selected = False Then
            Me.GenBlock_Click(sender, e)
        End If
        chkUseFileVariables.Focus()
    End Sub

    ''' <summary>
    ''' Enables every child control only in admin mode, reading the stored m_ApplicationParameters.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim i As Integer
        For i = 0 To Me.Controls.Count - 1
            Me.Controls.Item(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub

    Private Sub btnText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnText.Click
        Dim Titre As String = "VARSET - " & Globalizer.GetString("VARSET.txtText.Help")
        Dim frmComposedTextBlock As frmComposedTextBlock = New frmComposedTextBlock(Titre, m_UC, Me.DataCol, Me.m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)
        If frmComposedTextBlock.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim BlockTextDataString As String = ""
            btnText.Text = frmComposedTextBlock.DisplayedText
            DataCol = frmComposedTextBlock.GetDataCollection
            ' Every item is followed by a form feed, including the last, so items A and B are
            ' stored as A, form feed, B, form feed.
            For i As Integer = 1 To DataCol.Count
                BlockTextDataString &= DataCol(i) & ControlChars.FormFeed 'to add the form feed separator
            Next
            m_row.Item("VARSETVALUE") = BlockTextDataString
        End If
        ' The dialog is disposed whether or not the user pressed OK.
        frmComposedTextBlock.Dispose()
    End Sub

    Private Sub txtText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.DoubleClick

    End Sub
End Class
