' Lets the user build a block's text as an ordered list of elements. Each element is stored in
' DataCollection as a string made of a type code, a line feed and a value, and keyed "0", "1", …
' in position order. The constructor copies the caller's collection. The category buttons set
' myDataCode and fill cmbElement. btnAddElement or btnApplyModification turns the current choice
' into an element string, and RefreshListBoxAndPreview rebuilds the list box and the preview after
' every change. Double-clicking a list entry parses the stored string back into the controls for
' editing. For right-to-left languages the collection is reversed on entry and again on OK, after
' which the caller reads GetDataCollection and DisplayedText.
Imports CommonStructure
Imports UCTranslation
Imports NorteDor


Public Class frmComposedTextBlock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source of the application parameters and of DataCollectionToDisplayedBlockText, which turns
    ''' the element collection into the preview text.
    ''' </summary>
    Private m_UC As Uc
    ''' <summary>
    ''' Kind of element currently chosen, and the value both btnAddElement and btnApplyModification
    ''' switch on. A category button sets it, cmbElement_SelectedIndexChanged refines it to a
    ''' specific date, time or machine code, and a double-click sets it to the code of the stored
    ''' element.
    ''' </summary>
    Private myDataCode As String = "FreeText"
    Private strText As String = ""
    'Globalisator
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Only its row count is used: it decides whether btnFileCounter is enabled and how many k
    ''' entries FillFileCounters lists.
    ''' </summary>
    Private dtFileCounters As DataTable
    ''' <summary>
    ''' When True, DataCollection is held in reversed order while the dialog is open, and the
    ''' preview conversion is told so.
    ''' </summary>
    Private bRightToLeftWritingLanguage As Boolean
    Private m_ApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' Created on the first refresh when NewBlockTextInput is False, then reused and only given the
    ''' new collection on later refreshes.
    ''' </summary>
    Private ucPreviewCCUCodes As ucComposedText
    ''' <summary>
    ''' Set only in btnOk_Click from the preview text; it is not assigned before OK is pressed.
    ''' </summary>
    Private strDisplayedText As String

    ''' <summary>
    ''' Preview text of the composed block as it stood when OK was pressed.
    ''' </summary>
    Public ReadOnly Property DisplayedText() As String
        Get
            DisplayedText = strDisplayedText
        End Get
    End Property

    ''' <summary>
    ''' Element strings in display order. Keys always equal position minus one ("0" at position 1).
    ''' btnDelete removes by key, and btnApplyModification re-adds with the old key, so every method
    ''' that reorders or inserts rebuilds the collection to restore this. Several methods replace
    ''' the instance, so GetDataCollection should be read after the dialog closes.
    ''' </summary>
    Private DataCollection As New Collection
    Public ReadOnly Property GetDataCollection() As Collection
        Get
            Return DataCollection
        End Get
    End Property

    ''' <summary>
    ''' Restricts the dialog to picking a single UC variable: the category buttons are hidden, the
    ''' combo is filled with V0 to V9 and the substring controls are shown.
    ''' </summary>
    Public Sub HideElementsButton()
        gbElementsButtons.Visible = False
        myDataCode = "UCVariable"
        cmbElement.Visible = True
        FillCCUVariables()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
        chkSubstring.Visible = True
        gbVariableSubstring.Visible = True
        lblElementToAdd.Visible = False
        txtText.Visible = False
        ' Adding is offered only while the collection is empty, so in this mode at most one
        ' element can be added.
        btnAddElement.Visible = (DataCollection.Count = 0)
        btnCancelModification.Visible = False
    End Sub

    ''' <summary>
    ''' Copies pCollection into DataCollection rather than keeping the caller's instance, so the
    ''' caller's collection is not changed by the edits; Cancel therefore leaves it as it was.
    ''' </summary>
    Public Sub New(ByVal strTitle As String, ByVal pUc As Uc, ByVal pCollection As Collection, pdtFileCounters As DataTable, Optional ByVal pRightToLeftWritingLanguage As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = strTitle
        m_UC = pUc
        m_ApplicationParameters = pUc.GetApplicationParams
        Dim i As Int32 = 0
        ' Re-keys the copied items "0", "1", … in their incoming order, which sets up the
        ' key-equals-position-minus-one rule the edit methods rely on.
        For Each obj As Object In pCollection
            DataCollection.Add(Item:=obj, Key:=CStr(i), Before:=Nothing, After:=Nothing)
            i += 1
        Next
        dtFileCounters = pdtFileCounters
        bRightToLeftWritingLanguage = pRightToLeftWritingLanguage
        ' Reverses the copy for right-to-left languages while keeping fresh keys: items A, B, C
        ' become C, B, A keyed "0", "1", "2". btnOk_Click applies the same reversal on the way
        ' out.
        If bRightToLeftWritingLanguage Then
            Dim TmpCompo As New Collection
            Dim j As Int32 = 0
            For i = DataCollection.Count To 1 Step -1
                TmpCompo.Add(DataCollection(i), CStr(j), Nothing, Nothing)
                j += 1
            Next
            DataCollection = TmpCompo
        End If


        'Globalisation de l'interface
        Globalizer.Globalize(Me)
        ' Must run before any combo is filled or any selection is handled, because the Fill
        ' methods and cmbElement_SelectedIndexChanged compare against the CCUCodes labels set
        ' here.
        TranslateCCUCodes()
        btnApplyModification.Text = Globalizer.GetString("btnApply")
        btnCancelModification.Text = Globalizer.GetString("btnCancel")
        btnDelete.Text = ""

        lblElementToAdd.Text = btnKeyboardData.Text
        cmbElement.Visible = False
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        ' Binds the substring group's Enabled state to the checkbox, so checking chkSubstring
        ' enables the begin and end controls.
        gbVariableSubstring.DataBindings.Add("Enabled", chkSubstring, "Checked")
        gbModification.Visible = False
        ' File counters can be offered only when a table with at least one row was passed;
        ' FillFileCounters lists one k entry per row.
        btnFileCounter.Enabled = (Not dtFileCounters Is Nothing) AndAlso dtFileCounters.Rows.Count > 0


        'Couleur des formulaires
        SetInterfaceColors()
        'initialisation de la liste de bloc et de l'affichage
        RefreshListBoxAndPreview()


    End Sub

    'Procedure qui applique les couleurs aux boutons
    Private Sub SetInterfaceColors()

        'Fond du formulaire
        Me.BackColor = m_ApplicationParameters.MainColor

        '---------------- Boutons ----------------------
        btnKeyboardData.BackColor = m_ApplicationParameters.SecondaryColor
        btnCCUVariable.BackColor = m_ApplicationParameters.SecondaryColor
        btnCCUCounter.BackColor = m_ApplicationParameters.SecondaryColor
        btnFileVariable.BackColor = m_ApplicationParameters.SecondaryColor
        btnFileCounter.BackColor = m_ApplicationParameters.SecondaryColor
        btnShift.BackColor = m_ApplicationParameters.SecondaryColor
        btnDateTimeCode.BackColor = m_ApplicationParameters.SecondaryColor
        btnDateTime.BackColor = m_ApplicationParameters.SecondaryColor
        btnDatabase.BackColor = m_ApplicationParameters.SecondaryColor
        btnMachine.BackColor = m_ApplicationParameters.SecondaryColor
        btnSymbol.BackColor = m_ApplicationParameters.SecondaryColor
        btnMarkingData.BackColor = m_ApplicationParameters.SecondaryColor
        btnLastMarkedBlockText.BackColor = m_ApplicationParameters.SecondaryColor
        btnProduction.BackColor = m_ApplicationParameters.SecondaryColor
        btnUID.BackColor = m_ApplicationParameters.SecondaryColor


        btnAddElement.BackColor = m_ApplicationParameters.SecondaryColor
        btnApplyModification.BackColor = m_ApplicationParameters.SecondaryColor
        btnCancelModification.BackColor = m_ApplicationParameters.SecondaryColor
        btnUp.BackColor = m_ApplicationParameters.SecondaryColor
        btnDown.BackColor = m_ApplicationParameters.SecondaryColor
        btnDelete.BackColor = m_ApplicationParameters.SecondaryColor
        btnAddBefore.BackColor = m_ApplicationParameters.SecondaryColor
        btnAddAfter.BackColor = m_ApplicationParameters.SecondaryColor
        btnOk.BackColor = m_ApplicationParameters.SecondaryColor
        btnCancel.BackColor = m_ApplicationParameters.SecondaryColor

    End Sub

    ''' <summary>
    ''' Default mode for free text. Cancel, delete and a selection change while editing all reuse
    ''' this handler (through PerformClick) to leave modification mode and reset the input controls.
    ''' </summary>
    Private Sub btnKeyboardData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeyboardData.Click
        myDataCode = "FreeText"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnKeyboardData.Text
        txtText.Visible = True
        cmbElement.Visible = False
        chkSubstring.Visible = False
        chkSubstring.Checked = False
        gbVariableSubstring.Visible = False
        txtText.Focus()
    End Sub

    ''' <summary>
    ''' Items.Clear in the Fill call leaves the combo at index -1, so setting index 0 raises
    ''' cmbElement_SelectedIndexChanged. myDataCode stays "UCVariable" only as long as "V0" matches
    ''' none of the CCUCodes labels.
    ''' </summary>
    Private Sub btnCCUVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCCUVariable.Click
        myDataCode = "UCVariable"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnCCUVariable.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = True
        chkSubstring.Checked = False
        gbVariableSubstring.Visible = True
        ' The substring group starts disabled. Checking chkSubstring enables it through the
        ' binding made in the constructor.
        gbVariableSubstring.Enabled = False
        FillCCUVariables()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    Private Sub btnCCUCounter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCCUCounter.Click
        myDataCode = "Counter"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnCCUCounter.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        FillCCUCounters()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    Private Sub btnFileVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileVariable.Click
        myDataCode = "FileVariable"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnFileVariable.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = True
        gbVariableSubstring.Visible = True
        gbVariableSubstring.Enabled = False
        FillFileVariables()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    Private Sub btnFileCounter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileCounter.Click
        myDataCode = "FileCounter"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnFileCounter.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        ' Reached only when the button is enabled, that is when dtFileCounters has rows, so k0 to
        ' k(n-1) are listed.
        FillFileCounters(dtFileCounters.Rows.Count)
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    ''' <summary>
    ''' The shift element has no value to choose, so no combo is shown and focus goes straight to
    ''' the add button.
    ''' </summary>
    Private Sub btnShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShift.Click
        myDataCode = "Q"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnShift.Text
        txtText.Visible = False
        cmbElement.Visible = False
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        btnAddElement.Focus()
    End Sub

    ''' <summary>
    ''' "DateCode" is only a placeholder. Selecting index 0 raises cmbElement_SelectedIndexChanged,
    ''' which replaces it with "YS" for the first entry of FillDateTimeCode.
    ''' </summary>
    Private Sub btnDateTimeCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateTimeCode.Click
        myDataCode = "DateCode"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnDateTimeCode.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        FillDateTimeCode()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    ''' <summary>
    ''' FillDateTime(False) includes the composite formats such as DD/MM/YYYY. Index 0 is the DD
    ''' label, so the selection handler sets myDataCode to "DD".
    ''' </summary>
    Private Sub btnDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateTime.Click
        myDataCode = "DateCode"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnDateTime.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        FillDateTime(False)
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    Private Sub btnDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatabase.Click
        myDataCode = "Database"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnDatabase.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        FillDatabase()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    ''' <summary>
    ''' myDataCode is left to cmbElement_SelectedIndexChanged: selecting index 0 picks the MAC
    ''' label, which maps to "MAC".
    ''' </summary>
    Private Sub btnMachine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMachine.Click
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnMachine.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        FillMachine()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    ''' <summary>
    ''' A symbol is not stored under its own code: btnAddElement saves the chosen character as a
    ''' FreeText element.
    ''' </summary>
    Private Sub btnSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSymbol.Click
        myDataCode = "Symbol"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnSymbol.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        FillSymbol()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    ''' <summary>
    ''' Marking data has no value; the stored element is "MD" followed by a line feed only.
    ''' </summary>
    Private Sub btnMarkingData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkingData.Click
        myDataCode = "MD"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnMarkingData.Text
        txtText.Visible = False
        cmbElement.Visible = False
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        gbVariableSubstring.Enabled = False
        btnAddElement.Focus()
    End Sub

    ''' <summary>
    ''' Uses no combo. The element value is always "Vm", optionally followed by a substring
    ''' specification.
    ''' </summary>
    Private Sub btnLastMarkedBlockText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLastMarkedBlockText.Click
        myDataCode = "Vm"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnLastMarkedBlockText.Text
        txtText.Visible = False
        cmbElement.Visible = False
        chkSubstring.Visible = True
        gbVariableSubstring.Visible = True
        gbVariableSubstring.Enabled = False
        btnAddElement.Focus()
    End Sub

    ''' <summary>
    ''' Lists P1 to P256; btnAddElement stores only the number after the P is trimmed off.
    ''' </summary>
    Private Sub btnProduction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProduction.Click
        myDataCode = "Production"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnProduction.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        gbVariableSubstring.Enabled = False
        FillProduction()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    ''' <summary>
    ''' "UID" tells btnAddElement to branch on the combo text, which becomes its own element code
    ''' (GS, RS, EOT) or, for "[)&gt;", a FreeText element.
    ''' </summary>
    Private Sub btnUID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUID.Click
        myDataCode = "UID"
        btnAddElement.Visible = True
        gbModification.Visible = False
        lblElementToAdd.Text = btnUID.Text
        txtText.Visible = False
        cmbElement.Visible = True
        chkSubstring.Visible = False
        gbVariableSubstring.Visible = False
        FillUID()
        cmbElement.SelectedIndex = 0
        cmbElement.Focus()
    End Sub

    ''' <summary>
    ''' The key of each new element is the list box item count. After a refresh that equals
    ''' DataCollection.Count, so the new key is again its position minus one.
    ''' </summary>
    Private Sub btnAddElement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddElement.Click
        Select Case myDataCode
            Case "FreeText"
                DataCollection.Add(myDataCode & vbLf & txtText.Text, lstbBlockElements.Items.Count.ToString)
            Case "UCVariable"
                If Not chkSubstring.Checked Then
                    ' Trim drops the V shown in the combo, so "V3" is stored as "3".
                    ' RefreshListBoxAndPreview puts the V back for display.
                    DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("V"c), lstbBlockElements.Items.Count.ToString)
                Else
                    ' Appends a substring specification in the form "{" begin-left begin
                    ' begin-right ";" end-left end end-right "}". For V3 with "#", 2, "!" and "*",
                    ' 10, "" the value is "3{#2!;*10}". lstbBlockElements_DoubleClick parses this
                    ' format back.
                    DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("V"c) & "{" & cmbBeginLeftSpec.Text & nudBegin.Value.ToString & cmbBeginRightSpec.Text & ";" & cmbEndLeftSpec.Text & nudEnd.Value.ToString & cmbEndRightSpec.Text & "}", lstbBlockElements.Items.Count.ToString)
                End If
            Case "Counter"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("K"c), lstbBlockElements.Items.Count.ToString)
            Case "FileVariable"
                If Not chkSubstring.Checked Then
                    DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("v"c), lstbBlockElements.Items.Count.ToString)
                Else
                    DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("v"c) & "{" & cmbBeginLeftSpec.Text & nudBegin.Value.ToString & cmbBeginRightSpec.Text & ";" & cmbEndLeftSpec.Text & nudEnd.Value.ToString & cmbEndRightSpec.Text & "}", lstbBlockElements.Items.Count.ToString)
                End If
            Case "FileCounter"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("k"c), lstbBlockElements.Items.Count.ToString)
            Case "Q"
                DataCollection.Add(myDataCode & vbLf & "Q", lstbBlockElements.Items.Count.ToString)
            Case "YS", "MS", "DS", "JS", "HS"
                ' Keeps the combo text up to its first space as the value; a label "DD Day" would
                ' be stored as "DD". The label must contain a space or Substring gets a negative
                ' length.
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Substring(0, cmbElement.Text.IndexOf(" ")), lstbBlockElements.Items.Count.ToString)
            Case "DD", "MM", "YYYY", "hh", "mm", "ss", "WW", "CCC"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Substring(0, cmbElement.Text.IndexOf(" ")), lstbBlockElements.Items.Count.ToString)
            Case "DD/MM/YYYY"
                ' Composite formats are stored as separate elements with FreeText separators. Each
                ' refresh between adds raises the list count, so every Add gets a new key. Without
                ' the refreshes all of them would reuse one key, and Collection.Add rejects
                ' duplicate keys.
                DataCollection.Add("DD" & vbLf & "DD", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & "/", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("MM" & vbLf & "MM", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & "/", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("YYYY" & vbLf & "YYYY", lstbBlockElements.Items.Count.ToString)
            Case "DD/MM/YY"
                DataCollection.Add("DD" & vbLf & "DD", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & "/", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("MM" & vbLf & "MM", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & "/", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                ' The two-digit year is stored under the code YYYY with the value YY, so the
                ' element code alone does not tell the year length.
                DataCollection.Add("YYYY" & vbLf & "YY", lstbBlockElements.Items.Count.ToString)
            Case "hh:mm:ss"
                DataCollection.Add("hh" & vbLf & "hh", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & ":", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("mm" & vbLf & "mm", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & ":", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("ss" & vbLf & "ss", lstbBlockElements.Items.Count.ToString)
            Case "hh:mm"
                DataCollection.Add("hh" & vbLf & "hh", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & ":", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("mm" & vbLf & "mm", lstbBlockElements.Items.Count.ToString)
            Case "DD/MM/YYYY hh:mm:ss"
                DataCollection.Add("DD" & vbLf & "DD", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & "/", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("MM" & vbLf & "MM", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & "/", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("YYYY" & vbLf & "YYYY", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & " ", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("hh" & vbLf & "hh", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & ":", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("mm" & vbLf & "mm", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & ":", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("ss" & vbLf & "ss", lstbBlockElements.Items.Count.ToString)
            Case "DD/MM/YYYY hh:mm"
                DataCollection.Add("DD" & vbLf & "DD", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & "/", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("MM" & vbLf & "MM", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & "/", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("YYYY" & vbLf & "YYYY", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & " ", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("hh" & vbLf & "hh", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("FreeText" & vbLf & ":", lstbBlockElements.Items.Count.ToString)
                RefreshListBoxAndPreview()
                DataCollection.Add("mm" & vbLf & "mm", lstbBlockElements.Items.Count.ToString)
            Case "Database"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("F"c), lstbBlockElements.Items.Count.ToString)
            Case "MAC", "IP", "SN", "UN", "HN", "CM", "NM"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Substring(0, cmbElement.Text.IndexOf(" ")), lstbBlockElements.Items.Count.ToString)
            Case "Symbol"
                ' The symbol character itself becomes free text, for example "FreeText" & vbLf &
                ' "€".
                DataCollection.Add("FreeText" & vbLf & cmbElement.Text, lstbBlockElements.Items.Count.ToString)
            Case "MD"
                ' The value part is empty, so splitting on the line feed gives "MD" and an empty
                ' string.
                DataCollection.Add(myDataCode & vbLf, lstbBlockElements.Items.Count.ToString)
            Case "Vm"
                If Not chkSubstring.Checked Then
                    DataCollection.Add(myDataCode & vbLf & "Vm", lstbBlockElements.Items.Count.ToString)
                Else
                    ' Same substring format as the variables, but with the fixed name Vm in front,
                    ' for example "Vm{#2!;*10}".
                    DataCollection.Add(myDataCode & vbLf & "Vm{" & cmbBeginLeftSpec.Text & nudBegin.Value.ToString & cmbBeginRightSpec.Text & ";" & cmbEndLeftSpec.Text & nudEnd.Value.ToString & cmbEndRightSpec.Text & "}", lstbBlockElements.Items.Count.ToString)
                End If
            Case "Production"
                DataCollection.Add("Production" & vbLf & cmbElement.Text.Trim("P"c), lstbBlockElements.Items.Count.ToString)
            Case "UID"
                ' "[)>" is stored as free text. GS, RS and EOT are stored with the code repeated
                ' as the value, which RefreshListBoxAndPreview shows in brackets.
                Select Case cmbElement.Text
                    Case "[)>"
                        DataCollection.Add("FreeText" & vbLf & "[)>", lstbBlockElements.Items.Count.ToString)
                    Case "GS"
                        DataCollection.Add("GS" & vbLf & "GS", lstbBlockElements.Items.Count.ToString)
                    Case "RS"
                        DataCollection.Add("RS" & vbLf & "RS", lstbBlockElements.Items.Count.ToString)
                    Case "EOT"
                        DataCollection.Add("EOT" & vbLf & "EOT", lstbBlockElements.Items.Count.ToString)
                End Select
        End Select
        ' Rebuilds the list and preview so the next Add sees the new item count as its key.
        RefreshListBoxAndPreview()
    End Sub

    ''' <summary>
    ''' Replaces the element at the selected index in place. With three items keyed 0, 1, 2 and
    ''' index 1 selected, position 2 (key "1") is removed, leaving two items. Since 2 &lt;= 2, the
    ''' new element is inserted before position 2 under key "1", so keys stay 0, 1, 2.
    ''' </summary>
    Private Sub btnApplyModification_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyModification.Click
        Dim iSelectedIndex As Integer = lstbBlockElements.SelectedIndex
        ' Removes by position, not by key; position SelectedIndex + 1 holds key
        ' CStr(SelectedIndex) under the key rule, so that key becomes free for reuse below.
        DataCollection.Remove(iSelectedIndex + 1)
        Dim oBefore As Object = Nothing
        ' Passed as Before, an Integer position inserts in front of that item. When the last item
        ' was replaced, oBefore stays Nothing and Add appends.
        If iSelectedIndex + 1 <= DataCollection.Count Then oBefore = iSelectedIndex + 1
        Select Case myDataCode
            Case "FreeText"
                ' Reuses the removed element's key, keeping keys equal to position minus one.
                DataCollection.Add(myDataCode & vbLf & txtText.Text, CStr(iSelectedIndex), oBefore)
            Case "Counter"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("K"c), CStr(iSelectedIndex), oBefore)
            Case "UCVariable"
                If Not chkSubstring.Checked Then
                    DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("V"c), CStr(iSelectedIndex), oBefore)
                Else
                    DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("V"c) & "{" & cmbBeginLeftSpec.Text & nudBegin.Value.ToString & cmbBeginRightSpec.Text & ";" & cmbEndLeftSpec.Text & nudEnd.Value.ToString & cmbEndRightSpec.Text & "}", CStr(iSelectedIndex), oBefore)
                End If
            Case "FileCounter"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("k"c), CStr(iSelectedIndex), oBefore)
            Case "FileVariable"
                If Not chkSubstring.Checked Then
                    DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("v"c), CStr(iSelectedIndex), oBefore)
                Else
                    DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("v"c) & "{" & cmbBeginLeftSpec.Text & nudBegin.Value.ToString & cmbBeginRightSpec.Text & ";" & cmbEndLeftSpec.Text & nudEnd.Value.ToString & cmbEndRightSpec.Text & "}", CStr(iSelectedIndex), oBefore)
                End If
            Case "Q"
                DataCollection.Add(myDataCode & vbLf & "Q", CStr(iSelectedIndex), oBefore)
            Case "YS", "MS", "DS", "JS", "HS"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Substring(0, cmbElement.Text.IndexOf(" ")), CStr(iSelectedIndex), oBefore)
            Case "DD", "MM", "YYYY", "hh", "mm", "ss", "WW", "CCC"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Substring(0, cmbElement.Text.IndexOf(" ")), CStr(iSelectedIndex), oBefore)
            Case "Database"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("F"c), CStr(iSelectedIndex), oBefore)
            Case "MAC", "IP", "SN", "UN", "HN", "CM", "NM"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Substring(0, cmbElement.Text.IndexOf(" ")), CStr(iSelectedIndex), oBefore)
            Case "MD"
                DataCollection.Add(myDataCode & vbLf, CStr(iSelectedIndex), oBefore)
            Case "Vm"
                If Not chkSubstring.Checked Then
                    DataCollection.Add(myDataCode & vbLf & "Vm", CStr(iSelectedIndex), oBefore)
                Else
                    DataCollection.Add(myDataCode & vbLf & "Vm{" & cmbBeginLeftSpec.Text & nudBegin.Value.ToString & cmbBeginRightSpec.Text & ";" & cmbEndLeftSpec.Text & nudEnd.Value.ToString & cmbEndRightSpec.Text & "}", CStr(iSelectedIndex), oBefore)
                End If
            Case "Production"
                DataCollection.Add(myDataCode & vbLf & cmbElement.Text.Trim("P"c), CStr(iSelectedIndex), oBefore)
            ' These codes come from a double-clicked GS, RS or EOT element. "[)>" elements are
            ' stored as FreeText, so they are edited through the FreeText case.
            Case "GS", "RS", "EOT"
                Select Case cmbElement.Text
                    Case "[)>"
                        DataCollection.Add("FreeText" & vbLf & "[)>", CStr(iSelectedIndex), oBefore)
                    Case "GS"
                        DataCollection.Add("GS" & vbLf & "GS", CStr(iSelectedIndex), oBefore)
                    Case "RS"
                        DataCollection.Add("RS" & vbLf & "RS", CStr(iSelectedIndex), oBefore)
                    Case "EOT"
                        DataCollection.Add("EOT" & vbLf & "EOT", CStr(iSelectedIndex), oBefore)
                End Select
        End Select
        RefreshListBoxAndPreview()
        ' Hiding the modification group before reselecting stops
        ' lstbBlockElements_SelectedIndexChanged from calling btnKeyboardData's reset.
        gbModification.Visible = False
        btnAddElement.Visible = True
        lstbBlockElements.SelectedIndex = iSelectedIndex
    End Sub

    ''' <summary>
    ''' Leaving modification mode is the same as switching to free-text input: the group is hidden,
    ''' the add button shown and no element changes.
    ''' </summary>
    Private Sub btnCancelModification_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelModification.Click
        btnKeyboardData.PerformClick()
    End Sub

    ''' <summary>
    ''' Fills the CCUCodes labels with the localized texts. The Fill methods put these labels in the
    ''' combo, and cmbElement_SelectedIndexChanged maps them back to codes.
    ''' </summary>
    Private Sub TranslateCCUCodes()
        CCUCodes.YS = Globalizer.GetString("YSYearCode")
        CCUCodes.MS = Globalizer.GetString("MSMonthCode")
        CCUCodes.DS = Globalizer.GetString("DSDayCode")
        CCUCodes.JS = Globalizer.GetString("JSDayInMonthCode")
        CCUCodes.HS = Globalizer.GetString("HSHourCode")
        CCUCodes.DD = Globalizer.GetString("DDDay")
        CCUCodes.MM = Globalizer.GetString("MMMonth")
        CCUCodes.YYYY = Globalizer.GetString("YYYYYear")
        CCUCodes.YY = Globalizer.GetString("YYYear")
        CCUCodes.Y = Globalizer.GetString("YYear")
        CCUCodes.LowerHH = Globalizer.GetString("hhHours")
        CCUCodes.LowerMM = Globalizer.GetString("mmMinutes")
        CCUCodes.LowerM = Globalizer.GetString("mMinutes")
        CCUCodes.LowerSS = Globalizer.GetString("ssSeconds")
        CCUCodes.LowerS = Globalizer.GetString("sSeconds")
        CCUCodes.WW = Globalizer.GetString("WWWeek")
        CCUCodes.CCC = Globalizer.GetString("CCCDayNumberInYear")
        ' The composite formats use fixed labels, not translations, because btnAddElement and the
        ' selection handler match them literally.
        CCUCodes.DDMMYYYY = "DD/MM/YYYY"
        CCUCodes.DDMMYY = "DD/MM/YY"
        CCUCodes.hhmmss = "hh:mm:ss"
        CCUCodes.hhmm = "hh:mm"
        CCUCodes.DDMMYYYYhhmmss = "DD/MM/YYYY hh:mm:ss"
        CCUCodes.DDMMYYYYhhmm = "DD/MM/YYYY hh:mm"
        CCUCodes.MAC = Globalizer.GetString("MACMACAddress")
        CCUCodes.IP = Globalizer.GetString("IPIPAddress")
        CCUCodes.SN = Globalizer.GetString("SNSerialNumber")
        CCUCodes.UN = Globalizer.GetString("UNCCUName")
        CCUCodes.HN = Globalizer.GetString("HNHeadName")
        CCUCodes.CM = Globalizer.GetString("CMNumberMarkingDone")
        CCUCodes.NM = Globalizer.GetString("NMNumberTotalMarking")
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch, so list index i - 1 always shows collection position i while
    ''' every stored code has a matching case below.
    ''' </summary>
    Private Sub RefreshListBoxAndPreview()
        Dim i As Integer
        Dim strElements(1) As String
        lstbBlockElements.Items.Clear()
        ' The text box is filled even when it is hidden, because btnOk_Click copies its text into
        ' DisplayedText.
        txtPreview.Text = m_UC.DataCollectionToDisplayedBlockText(DataCollection, bRightToLeftWritingLanguage)
        If Not m_ApplicationParameters.NewBlockTextInput Then
            txtPreview.Visible = False
            ' When NewBlockTextInput is False, the preview is shown by a ucComposedText placed
            ' over the hidden text box, created once and given the current collection on each
            ' later call.
            If ucPreviewCCUCodes Is Nothing Then
                ucPreviewCCUCodes = New ucComposedText(DataCollection)
                ucPreviewCCUCodes.Top = txtPreview.Top
                ucPreviewCCUCodes.Left = txtPreview.Left
                ucPreviewCCUCodes.Width = txtPreview.Width
                gbPreview.Controls.Add(ucPreviewCCUCodes)
            Else
                ucPreviewCCUCodes.SetCompo = DataCollection
            End If
        End If
        Dim strValue As String
        ' Each stored string is split at the line feed into code and value. A string with no line
        ' feed is shown with its code as the value.
        For i = 1 To DataCollection.Count
            strElements = CStr(DataCollection(i)).Split(ControlChars.Lf)
            If strElements.Length > 1 Then
                strValue = strElements(1)
            Else
                strValue = strElements(0)
            End If
            Select Case strElements(0)
                Case "FreeText"
                    lstbBlockElements.Items.Add(btnKeyboardData.Text & " => " & strValue)
                Case "Counter"
                    ' Counters, variables, database fields and production items are stored without
                    ' their letter prefix; it is added back here, so stored "3" under Counter
                    ' shows as K3.
                    lstbBlockElements.Items.Add(btnCCUCounter.Text & " => K" & strValue)
                Case "UCVariable"
                    lstbBlockElements.Items.Add(btnCCUVariable.Text & " => V" & strValue)
                Case "FileCounter"
                    lstbBlockElements.Items.Add(btnFileCounter.Text & " => k" & strValue)
                Case "FileVariable"
                    lstbBlockElements.Items.Add(btnFileVariable.Text & " => v" & strValue)
                Case "Q"
                    lstbBlockElements.Items.Add(btnShift.Text & " => " & strValue)
                Case "YS", "MS", "DS", "JS", "HS"
                    lstbBlockElements.Items.Add(btnDateTimeCode.Text & " => " & strValue)
                Case "DD", "MM", "YYYY", "hh", "mm", "ss", "WW", "CCC"
                    lstbBlockElements.Items.Add(btnDateTime.Text & " => " & strValue)
                Case "Database"
                    lstbBlockElements.Items.Add(btnDatabase.Text & " => F" & strValue)
                Case "MAC", "IP", "SN", "UN", "HN", "CM", "NM"
                    lstbBlockElements.Items.Add(btnMachine.Text & " => " & strValue)
                Case "MD"
                    ' Marking data shows a fixed "MD", since its stored value is empty.
                    lstbBlockElements.Items.Add(btnMarkingData.Text & " => MD")
                Case "Vm"
                    lstbBlockElements.Items.Add(btnLastMarkedBlockText.Text & " => " & strValue)
                Case "Production"
                    lstbBlockElements.Items.Add(btnProduction.Text & " => P" & strValue)
                Case "GS", "RS", "EOT"
                    ' GS, RS and EOT are shown in brackets, for example [GS], while "[)>" is shown
                    ' as is.
                    lstbBlockElements.Items.Add(btnUID.Text & " => [" & strValue & "]")
                Case "[)>"
                    lstbBlockElements.Items.Add(btnUID.Text & " => " & strValue)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Enter in the text box or the combo commits the input. It applies the modification when
    ''' editing and adds an element otherwise, then moves focus to OK.
    ''' </summary>
    Private Sub txtText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyDown, cmbElement.KeyDown
        If e.KeyData = Keys.Return Then
            ' Visible is False whenever gbModification is hidden, so this tells whether an element
            ' is being edited.
            If btnApplyModification.Visible Then
                btnApplyModification.PerformClick()
            Else
                btnAddElement.PerformClick()
            End If
            btnOk.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Maps the selected localized label back to its element code. Setting SelectedIndex in the
    ''' category handlers raises this, which is how date, time and machine choices get their
    ''' specific myDataCode. Texts that match no label leave myDataCode unchanged.
    ''' </summary>
    Private Sub cmbElement_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbElement.SelectedIndexChanged
        Select Case cmbElement.Text
            Case CCUCodes.YS
                myDataCode = "YS"
            Case CCUCodes.MS
                myDataCode = "MS"
            Case CCUCodes.DS
                myDataCode = "DS"
            Case CCUCodes.JS
                myDataCode = "JS"
            Case CCUCodes.HS
                myDataCode = "HS"
            Case CCUCodes.DD
                myDataCode = "DD"
            Case CCUCodes.MM
                myDataCode = "MM"
            ' Four-, two- and one-digit year labels all map to the code YYYY. The stored value
            ' (the text before the first space) keeps them apart.
            Case CCUCodes.YYYY, CCUCodes.YY, CCUCodes.Y
                myDataCode = "YYYY"
            Case CCUCodes.DDMMYYYY
                myDataCode = "DD/MM/YYYY"
            Case CCUCodes.DDMMYY
                myDataCode = "DD/MM/YY"
            Case CCUCodes.hhmmss
                myDataCode = "hh:mm:ss"
            Case CCUCodes.hhmm
                myDataCode = "hh:mm"
            Case CCUCodes.DDMMYYYYhhmmss
                myDataCode = "DD/MM/YYYY hh:mm:ss"
            Case CCUCodes.DDMMYYYYhhmm
                myDataCode = "DD/MM/YYYY hh:mm"
            Case CCUCodes.LowerHH
                myDataCode = "hh"
            Case CCUCodes.LowerMM, CCUCodes.LowerM
                myDataCode = "mm"
            Case CCUCodes.LowerSS
                myDataCode = "ss"
            Case CCUCodes.WW
                myDataCode = "WW"
            Case CCUCodes.CCC
                myDataCode = "CCC"
            Case CCUCodes.MAC
                myDataCode = "MAC"
            Case CCUCodes.IP
                myDataCode = "IP"
            Case CCUCodes.SN
                myDataCode = "SN"
            Case CCUCodes.UN
                myDataCode = "UN"
            Case CCUCodes.HN
                myDataCode = "HN"
            Case CCUCodes.CM
                myDataCode = "CM"
            Case CCUCodes.NM
                myDataCode = "NM"
        End Select
    End Sub

    ''' <summary>
    ''' Loads the double-clicked element into the input controls and shows the modification group,
    ''' so btnApplyModification can rebuild an element of the same kind in its place.
    ''' </summary>
    Private Sub lstbBlockElements_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstbBlockElements.DoubleClick
        If lstbBlockElements.SelectedIndex <> -1 Then
            Dim i As Integer
            Dim strElements(1) As String
            ' List index 0 corresponds to collection position 1.
            strElements = CStr(DataCollection(lstbBlockElements.SelectedIndex + 1)).Split(ControlChars.Lf)
            Dim strValue As String
            If strElements.Length > 1 Then
                strValue = strElements(1)
            Else
                strValue = strElements(0)
            End If
            ' The stored code becomes the current kind. btnApplyModification switches on it, so
            ' the rebuilt element keeps its code unless the combo handler changes it.
            myDataCode = strElements(0)
            Select Case myDataCode
                Case "FreeText"
                    lblElementToAdd.Text = btnKeyboardData.Text
                    txtText.Visible = True
                    cmbElement.Visible = False
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    txtText.Text = strValue
                    txtText.Focus()
                Case "Counter"
                    lblElementToAdd.Text = btnCCUCounter.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    FillCCUCounters()
                    ' Selects the combo entry by adding back the prefix that was trimmed when the
                    ' element was stored, for example "K" & "3".
                    cmbElement.SelectedItem = "K" & strValue
                Case "UCVariable"
                    lblElementToAdd.Text = btnCCUVariable.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = True
                    chkSubstring.Checked = False
                    gbVariableSubstring.Visible = True
                    gbVariableSubstring.Enabled = False
                    FillCCUVariables()
                    ' Parses the substring format written by btnAddElement. For "3{#2!;*10}" the
                    ' combo gets V3 and the text inside the braces is "#2!;*10", which splits into
                    ' "#2!" and "*10".
                    If strValue.IndexOf("{") = -1 Then
                        cmbElement.SelectedItem = "V" & strValue
                    Else
                        chkSubstring.Checked = True
                        cmbElement.SelectedItem = "V" & Strings.Left(strValue, strValue.IndexOf("{"))
                        Dim strSubstring As String = strValue.Substring(strValue.IndexOf("{") + 1)
                        Dim strLimits() As String = Strings.Left(strSubstring, strSubstring.Length - 1).Split(";"c)
                        Dim strNumber As String = ""
                        cmbBeginLeftSpec.SelectedIndex = 0
                        cmbBeginRightSpec.SelectedIndex = 0
                        ' Each limit's leading character picks the left specifier and a trailing
                        ' "!" the right one; the specifiers reset to their first entry beforehand.
                        If strLimits(0).StartsWith("$") Then cmbBeginLeftSpec.SelectedItem = "$"
                        If strLimits(0).StartsWith("&") Then cmbBeginLeftSpec.SelectedItem = "&"
                        If strLimits(0).StartsWith("#") Then cmbBeginLeftSpec.SelectedItem = "#"
                        If strLimits(0).StartsWith("%") Then cmbBeginLeftSpec.SelectedItem = "%"
                        If strLimits(0).StartsWith("*") Then cmbBeginLeftSpec.SelectedItem = "*"
                        If strLimits(0).EndsWith("!") Then cmbBeginRightSpec.SelectedItem = "!"
                        ' The limit number is every digit of the part joined together: "#2!" gives
                        ' 2 and "*10" gives 10.
                        For i = 0 To strLimits(0).Length - 1
                            If IsNumeric(strLimits(0).Substring(i, 1)) Then
                                strNumber &= strLimits(0).Substring(i, 1)
                            End If
                        Next
                        nudBegin.Value = CInt(strNumber)
                        cmbEndLeftSpec.SelectedIndex = 0
                        cmbEndRightSpec.SelectedIndex = 0
                        If strLimits(1).StartsWith("&") Then cmbEndLeftSpec.SelectedItem = "&"
                        If strLimits(1).StartsWith("#") Then cmbEndLeftSpec.SelectedItem = "#"
                        If strLimits(1).StartsWith("%") Then cmbEndLeftSpec.SelectedItem = "%"
                        If strLimits(1).StartsWith("*") Then cmbEndLeftSpec.SelectedItem = "*"
                        If strLimits(1).EndsWith("!") Then cmbEndRightSpec.SelectedItem = "!"
                        strNumber = ""
                        For i = 0 To strLimits(1).Length - 1
                            If IsNumeric(strLimits(1).Substring(i, 1)) Then
                                strNumber &= strLimits(1).Substring(i, 1)
                            End If
                        Next
                        nudEnd.Value = CInt(strNumber)
                    End If
                Case "FileCounter"
                    lblElementToAdd.Text = btnFileCounter.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    ' Lists at least one k entry even without a counter table, so an existing k0
                    ' element can still be shown.
                    FillFileCounters(If(dtFileCounters Is Nothing OrElse dtFileCounters.Rows.Count = 0, 1, dtFileCounters.Rows.Count))
                    cmbElement.SelectedItem = "k" & strValue
                Case "FileVariable"
                    lblElementToAdd.Text = btnFileVariable.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = True
                    chkSubstring.Checked = False
                    gbVariableSubstring.Visible = True
                    FillFileVariables()
                    If strValue.IndexOf("{") = -1 Then
                        cmbElement.SelectedItem = "v" & strValue
                    Else
                        chkSubstring.Checked = True
                        cmbElement.SelectedItem = "v" & Strings.Left(strValue, strValue.IndexOf("{"))
                        Dim strSubstring As String = strValue.Substring(strValue.IndexOf("{") + 1)
                        Dim strLimits() As String = Strings.Left(strSubstring, strSubstring.Length - 1).Split(";"c)
                        Dim strNumber As String = ""
                        cmbBeginLeftSpec.SelectedIndex = 0
                        cmbBeginRightSpec.SelectedIndex = 0
                        If strLimits(0).StartsWith("&") Then cmbBeginLeftSpec.SelectedItem = "&"
                        If strLimits(0).StartsWith("#") Then cmbBeginLeftSpec.SelectedItem = "#"
                        If strLimits(0).StartsWith("%") Then cmbBeginLeftSpec.SelectedItem = "%"
                        If strLimits(0).StartsWith("*") Then cmbBeginLeftSpec.SelectedItem = "*"
                        If strLimits(0).EndsWith("!") Then cmbBeginRightSpec.SelectedItem = "!"
                        For i = 0 To strLimits(0).Length - 1
                            If IsNumeric(strLimits(0).Substring(i, 1)) Then
                                strNumber &= strLimits(0).Substring(i, 1)
                            End If
                        Next
                        nudBegin.Value = CInt(strNumber)
                        cmbEndLeftSpec.SelectedIndex = 0
                        cmbEndRightSpec.SelectedIndex = 0
                        If strLimits(1).StartsWith("&") Then cmbEndLeftSpec.SelectedItem = "&"
                        If strLimits(1).StartsWith("#") Then cmbEndLeftSpec.SelectedItem = "#"
                        If strLimits(1).StartsWith("%") Then cmbEndLeftSpec.SelectedItem = "%"
                        If strLimits(1).StartsWith("*") Then cmbEndLeftSpec.SelectedItem = "*"
                        If strLimits(1).EndsWith("!") Then cmbEndRightSpec.SelectedItem = "!"
                        strNumber = ""
                        For i = 0 To strLimits(1).Length - 1
                            If IsNumeric(strLimits(1).Substring(i, 1)) Then
                                strNumber &= strLimits(1).Substring(i, 1)
                            End If
                        Next
                        nudEnd.Value = CInt(strNumber)
                    End If
                    cmbElement.SelectedItem = "v" & strValue
                Case "Q"
                    ' Shift elements have nothing to edit: the handler returns before the
                    ' modification group is shown.
                    Exit Sub
                Case "YS", "MS", "DS", "JS", "HS"
                    lblElementToAdd.Text = btnDateTimeCode.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    FillDateTimeCode()
                    cmbElement.SelectedIndex = 0
                Case "DD", "MM", "YYYY", "hh", "mm", "ss", "WW", "CCC"
                    lblElementToAdd.Text = btnDateTime.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    ' FillDateTime(True) omits the composite formats, which btnApplyModification
                    ' has no case for. The combo starts at the first entry instead of the stored
                    ' value, and the selection handler sets myDataCode to match that entry.
                    FillDateTime(True)
                    cmbElement.SelectedIndex = 0
                Case "Database"
                    lblElementToAdd.Text = btnDatabase.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    FillDatabase()
                    cmbElement.SelectedItem = "F" & strValue
                Case "MAC", "IP", "SN", "UN", "HN", "CM", "NM"
                    lblElementToAdd.Text = btnMachine.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    FillMachine()
                    cmbElement.SelectedIndex = 0
                ' Only the label changes here; the other input controls keep whatever state they
                ' had.
                Case "MD"
                    lblElementToAdd.Text = btnMarkingData.Text
                Case "Vm"
                    lblElementToAdd.Text = btnLastMarkedBlockText.Text
                    txtText.Visible = False
                    cmbElement.Visible = False
                    chkSubstring.Visible = True
                    chkSubstring.Checked = False
                    gbVariableSubstring.Visible = True
                    gbVariableSubstring.Enabled = False
                    ' Same parse as for the variables, but without a name part, since the stored
                    ' value is "Vm" followed by the braces.
                    If strValue.IndexOf("{") > -1 Then
                        chkSubstring.Checked = True
                        cmbBeginLeftSpec.SelectedIndex = 0
                        cmbBeginRightSpec.SelectedIndex = 0
                        cmbEndLeftSpec.SelectedIndex = 0
                        cmbEndRightSpec.SelectedIndex = 0
                        Dim strSubstring As String = strValue.Substring(strValue.IndexOf("{") + 1)
                        Dim strLimits() As String = Strings.Left(strSubstring, strSubstring.Length - 1).Split(";"c)
                        Dim strNumber As String = ""
                        If strLimits(0).StartsWith("&") Then cmbBeginLeftSpec.SelectedItem = "&"
                        If strLimits(0).StartsWith("#") Then cmbBeginLeftSpec.SelectedItem = "#"
                        If strLimits(0).StartsWith("%") Then cmbBeginLeftSpec.SelectedItem = "%"
                        If strLimits(0).StartsWith("*") Then cmbBeginLeftSpec.SelectedItem = "*"
                        If strLimits(0).EndsWith("!") Then cmbBeginRightSpec.SelectedItem = "!"
                        For i = 0 To strLimits(0).Length - 1
                            If IsNumeric(strLimits(0).Substring(i, 1)) Then
                                strNumber &= strLimits(0).Substring(i, 1)
                            End If
                        Next
                        nudBegin.Value = CInt(strNumber)
                        If strLimits(1).StartsWith("&") Then cmbEndLeftSpec.SelectedItem = "&"
                        If strLimits(1).StartsWith("#") Then cmbEndLeftSpec.SelectedItem = "#"
                        If strLimits(1).StartsWith("%") Then cmbEndLeftSpec.SelectedItem = "%"
                        If strLimits(1).StartsWith("*") Then cmbEndLeftSpec.SelectedItem = "*"
                        If strLimits(1).EndsWith("!") Then cmbEndRightSpec.SelectedItem = "!"
                        strNumber = ""
                        For i = 0 To strLimits(1).Length - 1
                            If IsNumeric(strLimits(1).Substring(i, 1)) Then
                                strNumber &= strLimits(1).Substring(i, 1)
                            End If
                        Next
                        nudEnd.Value = CInt(strNumber)
                    End If
                Case "Production"
                    lblElementToAdd.Text = btnProduction.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    FillProduction()
                    cmbElement.SelectedItem = "P" & strValue
                Case "GS", "RS", "EOT", "[)>"
                    lblElementToAdd.Text = btnUID.Text
                    txtText.Visible = False
                    cmbElement.Visible = True
                    chkSubstring.Visible = False
                    gbVariableSubstring.Visible = False
                    FillUID()
                    cmbElement.SelectedIndex = 0
            End Select
            ' Swaps the add button for the apply and cancel group until the edit is applied or
            ' cancelled.
            btnAddElement.Visible = False
            gbModification.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected entry and enables the space-insertion buttons only while an element is
    ''' selected.
    ''' </summary>
    Private Sub lstbBlockElements_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstbBlockElements.SelectedIndexChanged
        If lstbBlockElements.SelectedIndex <> -1 Then
            txtSelectedBlockElement.Text = CStr(lstbBlockElements.SelectedItem)
            btnAddAfter.Enabled = True
            btnAddBefore.Enabled = True
            ' Selecting another entry while editing abandons the edit through the free-text reset.
            If gbModification.Visible Then
                btnKeyboardData.PerformClick()
            End If
        Else
            txtSelectedBlockElement.Text = ""
            btnAddAfter.Enabled = False
            btnAddBefore.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Captures the preview text before closing, since the form's controls are what hold it.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        strDisplayedText = txtPreview.Text
        ' Undoes the reversal made in the constructor, so GetDataCollection returns the elements
        ' in the order the caller uses.
        If bRightToLeftWritingLanguage Then
            Dim TmpCompo As New Collection
            Dim j As Int32 = 0
            For i As Int32 = DataCollection.Count To 1 Step -1
                TmpCompo.Add(DataCollection(i), CStr(j), Nothing, Nothing)
                j += 1
            Next
            DataCollection = TmpCompo
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' DataCollection is left in its edited (and for right-to-left, reversed) state; the caller
    ''' tells the outcome by DialogResult.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fixed list of ten UC variables, V0 to V9.
    ''' </summary>
    Private Sub FillCCUVariables()
        cmbElement.Items.Clear()
        For i As Integer = 0 To 9
            cmbElement.Items.Add("V" & i.ToString)
        Next
        cmbElement.MaxDropDownItems = 10
    End Sub

    Private Sub FillCCUCounters()
        cmbElement.Items.Clear()
        For i As Integer = 0 To 9
            cmbElement.Items.Add("K" & i.ToString)
        Next
        cmbElement.MaxDropDownItems = 10
    End Sub

    Private Sub FillFileVariables()
        cmbElement.Items.Clear()
        For i As Integer = 0 To 4
            cmbElement.Items.Add("v" & i.ToString)
        Next
        cmbElement.MaxDropDownItems = 5
    End Sub

    ''' <summary>
    ''' Lists k0 to k(NbFileCounters - 1). With zero the loop adds nothing.
    ''' </summary>
    Private Sub FillFileCounters(ByVal NbFileCounters As Integer)
        cmbElement.Items.Clear()
        For i As Integer = 0 To NbFileCounters - 1
            cmbElement.Items.Add("k" & i.ToString)
        Next
        cmbElement.MaxDropDownItems = NbFileCounters
    End Sub

    Private Sub FillDateTimeCode()
        cmbElement.Items.Clear()
        cmbElement.Items.Add(CCUCodes.YS)
        cmbElement.Items.Add(CCUCodes.MS)
        cmbElement.Items.Add(CCUCodes.DS)
        cmbElement.Items.Add(CCUCodes.JS)
        cmbElement.Items.Add(CCUCodes.HS)
        cmbElement.MaxDropDownItems = 5
    End Sub

    ''' <summary>
    ''' bModif True leaves out the composite formats when an existing element is edited, because
    ''' they expand into several elements and cannot replace one in place.
    ''' </summary>
    Private Sub FillDateTime(Optional ByVal bModif As Boolean = False)
        cmbElement.Items.Clear()
        cmbElement.Items.Add(CCUCodes.DD)
        cmbElement.Items.Add(CCUCodes.MM)
        cmbElement.Items.Add(CCUCodes.YYYY)
        cmbElement.Items.Add(CCUCodes.YY)
        cmbElement.Items.Add(CCUCodes.Y)
        If Not bModif Then cmbElement.Items.Add(CCUCodes.DDMMYYYY)
        If Not bModif Then cmbElement.Items.Add(CCUCodes.DDMMYY)
        cmbElement.Items.Add(CCUCodes.LowerHH)
        cmbElement.Items.Add(CCUCodes.LowerMM)
        cmbElement.Items.Add(CCUCodes.LowerM)
        cmbElement.Items.Add(CCUCodes.LowerSS)
        If Not bModif Then cmbElement.Items.Add(CCUCodes.hhmmss)
        If Not bModif Then cmbElement.Items.Add(CCUCodes.hhmm)
        If Not bModif Then cmbElement.Items.Add(CCUCodes.DDMMYYYYhhmmss)
        If Not bModif Then cmbElement.Items.Add(CCUCodes.DDMMYYYYhhmm)
        cmbElement.Items.Add(CCUCodes.WW)
        cmbElement.Items.Add(CCUCodes.CCC)
        cmbElement.MaxDropDownItems = cmbElement.Items.Count
    End Sub

    ''' <summary>
    ''' Database fields F1 to F99; only the number is stored after Trim("F"c).
    ''' </summary>
    Private Sub FillDatabase()
        cmbElement.Items.Clear()
        For i As Integer = 1 To 99
            cmbElement.Items.Add("F" & i.ToString)
        Next
        cmbElement.MaxDropDownItems = 20
    End Sub

    Private Sub FillMachine()
        cmbElement.Items.Clear()
        cmbElement.Items.Add(CCUCodes.MAC)
        cmbElement.Items.Add(CCUCodes.IP)
        cmbElement.Items.Add(CCUCodes.SN)
        cmbElement.Items.Add(CCUCodes.UN)
        cmbElement.Items.Add(CCUCodes.HN)
        cmbElement.Items.Add(CCUCodes.CM)
        cmbElement.Items.Add(CCUCodes.NM)
        cmbElement.MaxDropDownItems = 7
    End Sub

    ''' <summary>
    ''' Symbols are offered as plain characters; btnAddElement stores the chosen one as free text.
    ''' </summary>
    Private Sub FillSymbol()
        cmbElement.Items.Clear()
        cmbElement.Items.Add("²")
        cmbElement.Items.Add("°C")
        cmbElement.Items.Add("©")
        cmbElement.Items.Add("³")
        cmbElement.Items.Add("½")
        cmbElement.Items.Add("Ø")
        cmbElement.Items.Add("""")
        cmbElement.Items.Add("»")
        cmbElement.Items.Add("«")
        cmbElement.Items.Add("€")
        cmbElement.Items.Add("£")
        cmbElement.Items.Add("®")
        cmbElement.Items.Add("µ")
        cmbElement.Items.Add("Ω")
        cmbElement.Items.Add("π")
        cmbElement.Items.Add("±")
        cmbElement.Items.Add("¼")
        cmbElement.Items.Add("’")
        cmbElement.Items.Add("‘")
        cmbElement.Items.Add("™")
        cmbElement.Items.Add("¾")
        cmbElement.Items.Add("¥")
        cmbElement.MaxDropDownItems = 22
    End Sub

    ''' <summary>
    ''' "[)&gt;" is stored as free text; RS, GS and EOT each get their own element code.
    ''' </summary>
    Private Sub FillUID()
        cmbElement.Items.Clear()
        cmbElement.Items.Add("[)>")
        cmbElement.Items.Add("RS")
        cmbElement.Items.Add("GS")
        cmbElement.Items.Add("EOT")
        cmbElement.MaxDropDownItems = 3
    End Sub

    ''' <summary>
    ''' Production items P1 to P256, showing 16 at a time in the drop-down.
    ''' </summary>
    Private Sub FillProduction()
        cmbElement.Items.Clear()
        For i As Integer = 1 To 256
            cmbElement.Items.Add("P" & i.ToString)
        Next
        cmbElement.MaxDropDownItems = 16
    End Sub

    ''' <summary>
    ''' Deletes the selected element and keeps a nearby entry selected.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim iSelectedIndex As Integer
        If lstbBlockElements.SelectedIndex <> -1 Then
            iSelectedIndex = lstbBlockElements.SelectedIndex
            ' Removes by string key: under the key rule the selected list index equals the
            ' element's key.
            DataCollection.Remove(lstbBlockElements.SelectedIndex.ToString)
            Dim j As Integer = 0
            Dim TmpCompo As New Collection
            ' Re-keys the remaining items from "0" so keys again equal position minus one.
            ' Deleting key "1" from 0, 1, 2, 3 leaves 0, 2, 3, which becomes 0, 1, 2.
            For i As Integer = 1 To DataCollection.Count
                TmpCompo.Add(DataCollection(i), CStr(j), Nothing, Nothing)
                j += 1
            Next
            DataCollection = TmpCompo
            btnKeyboardData.PerformClick()
        End If
        RefreshListBoxAndPreview()
        ' Keeps the same index if an entry still sits there, otherwise the one before it (after
        ' deleting the last of four, index 3 becomes 2). An empty list gets no selection.
        If lstbBlockElements.Items.Count > iSelectedIndex Then
            lstbBlockElements.SelectedIndex = iSelectedIndex
        ElseIf lstbBlockElements.Items.Count > 0 Then
            lstbBlockElements.SelectedIndex = iSelectedIndex - 1
        Else
            lstbBlockElements.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' After clearing, the list count is 0, so the next added element gets key "0" again.
    ''' </summary>
    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        DataCollection.Clear()
        RefreshListBoxAndPreview()
    End Sub

    ''' <summary>
    ''' Moves the selected element up one place. When i reaches the position just above the
    ''' selection, the selected item is added first and that item second, and both keep the key of
    ''' their new position. With four items and index 2 selected, positions 3 and 2 are added with
    ''' keys "1" and "2".
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim TmpCompo As New Collection
        Dim iSelectedIndex As Integer = lstbBlockElements.SelectedIndex
        If iSelectedIndex <> -1 AndAlso iSelectedIndex > 0 Then
            For i As Integer = 1 To DataCollection.Count
                If i = lstbBlockElements.SelectedIndex Then
                    TmpCompo.Add(DataCollection(i + 1), CStr(i - 1), Nothing, Nothing)
                    TmpCompo.Add(DataCollection(i), CStr(i), Nothing, Nothing)
                    ' Changing the For counter skips the item already added out of order, so each
                    ' item is copied once.
                    i += 1
                Else
                    TmpCompo.Add(DataCollection(i), CStr(i - 1), Nothing, Nothing)
                End If
            Next
            DataCollection = TmpCompo
            RefreshListBoxAndPreview()
            lstbBlockElements.SelectedIndex = iSelectedIndex - 1
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected element down one place by the same swap, here starting at the selected
    ''' position itself. The guard excludes the last entry, so DataCollection(i + 1) always exists.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim TmpCompo As New Collection
        Dim iSelectedIndex As Integer = lstbBlockElements.SelectedIndex
        If iSelectedIndex <> -1 AndAlso iSelectedIndex < lstbBlockElements.Items.Count - 1 Then
            For i As Integer = 1 To DataCollection.Count
                If i - 1 = lstbBlockElements.SelectedIndex Then
                    TmpCompo.Add(DataCollection(i + 1), CStr(i - 1), Nothing, Nothing)
                    TmpCompo.Add(DataCollection(i), CStr(i), Nothing, Nothing)
                    i += 1
                Else
                    TmpCompo.Add(DataCollection(i), CStr(i - 1), Nothing, Nothing)
                End If
            Next
            DataCollection = TmpCompo
            RefreshListBoxAndPreview()
            lstbBlockElements.SelectedIndex = iSelectedIndex + 1
        End If
    End Sub

    ''' <summary>
    ''' Inserts a FreeText element of nudSpaces spaces before the selected element while re-keying
    ''' every item from "0". With 3 in nudSpaces the inserted value is three spaces; with 0 it is
    ''' empty.
    ''' </summary>
    Private Sub btnAddBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBefore.Click
        Dim strSpaces As String = ""
        Dim TmpCompo As Collection
        Dim j As Integer
        For i As Integer = 1 To CInt(nudSpaces.Value)
            strSpaces &= " "
        Next
        TmpCompo = New Collection
        j = 0
        For i As Integer = 1 To DataCollection.Count
            ' Position SelectedIndex + 1 is the selected element, so the spaces go in just ahead
            ' of it.
            If i = lstbBlockElements.SelectedIndex + 1 Then
                TmpCompo.Add("FreeText" & vbLf & strSpaces, CStr(j), Nothing, Nothing)
                j += 1
            End If
            TmpCompo.Add(DataCollection(i), CStr(j), Nothing, Nothing)
            j += 1
        Next
        DataCollection = TmpCompo
        RefreshListBoxAndPreview()
    End Sub

    ''' <summary>
    ''' Inserts the same spaces element after the selected one, again re-keying every item from "0".
    ''' </summary>
    Private Sub btnAddAfter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAfter.Click
        Dim strSpaces As String = ""
        Dim TmpCompo As Collection
        Dim j As Integer
        For i As Integer = 1 To CInt(nudSpaces.Value)
            strSpaces &= " "
        Next
        TmpCompo = New Collection
        j = 0
        For i As Integer = 1 To DataCollection.Count
            ' Inserting in front of the element that follows the selection puts the spaces right
            ' after it.
            If i = lstbBlockElements.SelectedIndex + 2 Then
                TmpCompo.Add("FreeText" & vbLf & strSpaces, CStr(j), Nothing, Nothing)
                j += 1
            End If
            TmpCompo.Add(DataCollection(i), CStr(j), Nothing, Nothing)
            j += 1
        Next
        ' When the selection is the last element, no following element exists inside the loop, so
        ' the spaces are appended at the end.
        If lstbBlockElements.SelectedIndex + 1 = DataCollection.Count Then
            TmpCompo.Add("FreeText" & vbLf & strSpaces, CStr(j), Nothing, Nothing)
        End If
        DataCollection = TmpCompo
        RefreshListBoxAndPreview()
    End Sub
End Class
