''' <summary>
''' Builds an entry form from a DataTable of text blocks and writes the typed values back into the
''' same table. InitForm looks in each row's TEXT for a keyword between two "@@" markers, which may
''' carry a default in braces. It adds one label and one text box per keyword, keeping the row index
''' in the box's Tag and the brace text in its AccessibleName. OK overwrites each box's row with
''' "FreeText", a line feed, the value and a form-feed character. InitForm must run before the form
''' is shown, because the constructor only stores the table.
''' </summary>
Public Class frmSeldelioManualMode
    Dim m_tbBlock As DataTable
    Dim lblField As Label()
    Dim txtField As TextBox()
    ''' <summary>
    ''' Set as soon as a row holds one "@@", even when the closing marker is missing and no field is
    ''' created for that row.
    ''' </summary>
    Dim bAtLeastOneKeyword As Boolean = False

    WriteOnly Property BlockDataTable() As DataTable
        Set(ByVal Value As DataTable)
            m_tbBlock = Value
        End Set
    End Property

    Public ReadOnly Property AtLeastOneKeyword() As Boolean
        Get
            Return bAtLeastOneKeyword
        End Get
    End Property

    Public Sub New(ByRef ptbBlock As DataTable)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_tbBlock = ptbBlock

    End Sub

    Public Sub InitForm()
        Dim i As Integer = 0
        Dim sLabel As String = ""
        Dim sDefaultValue As String = ""

        For j As Integer = 0 To m_tbBlock.Rows.Count - 1
            sDefaultValue = ""
            sLabel = m_tbBlock.Rows(j).Item("TEXT")
            ' Rows with no "@@" are skipped without creating a field.
            If sLabel.IndexOf("@@") = -1 Then Continue For
            bAtLeastOneKeyword = True

            ' Worked example: a TEXT of "Lot @@Batch{2;4}@@" becomes "Batch{2;4}@@" here, then
            ' "Batch{2;4}" after the next cut, which gives the label "Batch" and the default "2;4"
            ' once the closing brace is trimmed.
            sLabel = sLabel.Substring(sLabel.IndexOf("@@") + 2)
            If sLabel.IndexOf("@@") = -1 Then Continue For

            sLabel = sLabel.Substring(0, sLabel.IndexOf("@@"))
            If sLabel.IndexOf("{") >= 0 Then
                sDefaultValue = sLabel.Substring(sLabel.IndexOf("{") + 1).Trim(New Char() {"}"c})
                sLabel = sLabel.Substring(0, sLabel.IndexOf("{"))
            End If

            ' i counts created fields, not rows, so the arrays stay dense and each pair sits 26
            ' pixels below the previous one, starting at y = 10.
            ReDim Preserve lblField(i)
            lblField(i) = New Label
            lblField(i).Width = 150
            lblField(i).Font = New Font("Microsoft Sans Serif", 12!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            lblField(i).Text = sLabel
            lblField(i).TextAlign = ContentAlignment.MiddleRight
            lblField(i).Location = New Point(5, 10 + 26 * i)
            Me.Controls.Add(lblField(i))

            ReDim Preserve txtField(i)
            txtField(i) = New TextBox
            txtField(i).Font = New Font("Microsoft Sans Serif", 12!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            txtField(i).ForeColor = Color.Blue
            txtField(i).Width = 150
            ' TabIndex equals the array index, and GoToNextValue relies on this to find the next
            ' box.
            txtField(i).TabIndex = i
            ' Tag keeps the source row index j, so btnOK writes back to the right row even when
            ' earlier rows were skipped.
            txtField(i).Tag = j
            txtField(i).Location = New Point(165, 10 + 26 * i)
            ' AccessibleName carries the brace text, which btnOK reads as "start;length". An empty
            ' value means the whole entry is kept.
            txtField(i).AccessibleName = sDefaultValue

            AddHandler txtField(i).Enter, AddressOf SelectAllText
            AddHandler txtField(i).KeyDown, AddressOf GoToNextValue

            Me.Controls.Add(txtField(i))
            txtField(0).Focus()

            i += 1
        Next

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtField IsNot Nothing Then txtField(0).Focus()
        ' When no keyword was found, txtField is Nothing and the upper bound of -1 makes the loop
        ' run zero times.
        For i As Integer = 0 To If(txtField Is Nothing, -1, txtField.GetUpperBound(0))
            If txtField(i).AccessibleName = "" Then
                m_tbBlock.Rows(CType(txtField(i).Tag, Integer)).Item("TEXT") = "FreeText" & vbLf & txtField(i).Text & Chr(12)
            Else
                Dim sPosAndLength As String() = txtField(i).AccessibleName.Split(New Char() {";"c})
                ' Example: with "2;4" and the text "ABCDEFG", 2 + 4 = 6 is not more than 7, so
                ' "CDEF" is stored. A text shorter than the window is stored whole instead.
                If CType(sPosAndLength(0), Integer) + CType(sPosAndLength(1), Integer) <= txtField(i).Text.Length Then
                    m_tbBlock.Rows(CType(txtField(i).Tag, Integer)).Item("TEXT") = "FreeText" & vbLf & txtField(i).Text.Substring(CType(sPosAndLength(0), Integer), CType(sPosAndLength(1), Integer)) & Chr(12)
                Else
                    m_tbBlock.Rows(CType(txtField(i).Tag, Integer)).Item("TEXT") = "FreeText" & vbLf & txtField(i).Text & Chr(12)
                End If
            End If

        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If txtField IsNot Nothing Then txtField(0).Focus()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SelectAllText(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).SelectionStart = 0
        CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength
    End Sub

    Private Sub GoToNextValue(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyData = Keys.Enter Then
            ' After the last box, Enter moves focus to OK rather than wrapping back to the first
            ' box.
            If CType(sender, TextBox).TabIndex + 1 <= txtField.GetUpperBound(0) Then
                txtField(CType(sender, TextBox).TabIndex + 1).Focus()
            Else
                btnOK.Focus()
            End If
        End If
    End Sub
End Class
