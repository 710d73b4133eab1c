' Builds an editable form from a DataTable of text rows. Each row whose TEXT holds a name between
' two "@@" markers gets a label and a text box, prefilled from Seldelio_SP19074's comma-separated
' info for serial index SNIndex, with the column found by looking the name up in Headers. Each
' box's Tag keeps its source row index, and its AccessibleName keeps an optional "start;length"
' spec. On OK, every such row's TEXT is replaced by "FreeText", a line feed, the value and a form
' feed. Pressing Enter moves focus from box to box and then to OK.
Imports CommonStructure

Public Class frmSeldelioODBCValuesPreview

    Private m_tbBlock As DataTable

    Private lblField() As Label
    Private txtField() As TextBox = New TextBox() {}
    Private iSNIndex As Integer = -1

    ''' <summary>
    ''' DataTable is a reference type, so the OK handler's row edits land in the caller's table.
    ''' </summary>
    Public Sub New(ByRef ptbBlock As DataTable, ByVal SNIndex As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_tbBlock = ptbBlock
        iSNIndex = SNIndex
        InitForm()
    End Sub

    Private Sub InitForm()
        Dim iCount As Integer = 0
        Dim strTmp As String = ""
        Dim strStartAndLength As String = ""
        For i = 0 To m_tbBlock.Rows.Count - 1
            strStartAndLength = ""
            strTmp = m_tbBlock.Rows(i)("TEXT")
            ' Only rows with two "@@" markers produce a field. For example, "x@@Lot{2;4}@@y" gives
            ' the name "Lot" and the spec "2;4".
            If Not strTmp.IndexOf("@@") = -1 Then
                strTmp = strTmp.Substring(strTmp.IndexOf("@@") + 2)
                If Not strTmp.IndexOf("@@") = -1 Then
                    strTmp = strTmp.Substring(0, strTmp.IndexOf("@@"))
                    If strTmp.IndexOf("{") <> -1 Then
                        strStartAndLength = strTmp.Substring(strTmp.IndexOf("{") + 1).Trim("}")
                        strTmp = strTmp.Substring(0, strTmp.IndexOf("{"))
                    End If

                    ReDim Preserve lblField(iCount)
                    lblField(iCount) = New Label
                    lblField(iCount).Width = 150
                    lblField(iCount).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular, GraphicsUnit.Point, 0)
                    lblField(iCount).Text = strTmp
                    lblField(iCount).TextAlign = ContentAlignment.MiddleRight
                    ' Fields stack 26 pixels apart, starting at y = 10, with labels at x = 5 and
                    ' boxes at x = 165.
                    lblField(iCount).Location = New Point(5, 10 + 26 * iCount)
                    Me.Controls.Add(lblField(iCount))

                    Dim index As Integer = Array.IndexOf(Seldelio_SP19074.Headers, strTmp)
                    ' The info line is split again for each field. A name that is absent from
                    ' Headers leaves the box empty.
                    Dim SNInfo As String() = Seldelio_SP19074.SNInfos(iSNIndex).Split(",")
                    ReDim Preserve txtField(iCount)

                    txtField(iCount) = New TextBox()
                    txtField(iCount).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold, GraphicsUnit.Point, 0)
                    txtField(iCount).ForeColor = Color.Blue
                    If index <> -1 Then txtField(iCount).Text = SNInfo(index) Else txtField(iCount).Text = ""
                    txtField(iCount).Width = 150
                    txtField(iCount).TabIndex = iCount
                    ' Tag keeps the table row index i rather than iCount, because skipped rows
                    ' make the two differ.
                    txtField(iCount).Tag = i
                    txtField(iCount).Location = New Point(165, 10 + 26 * iCount)

                    ' Empty when the marker has no braces, which makes OK write the whole text.
                    txtField(iCount).AccessibleName = strStartAndLength
                    AddHandler txtField(iCount).Enter, AddressOf SelectAllText
                    AddHandler txtField(iCount).KeyDown, AddressOf GoToNextValue


                    Me.Controls.Add(txtField(iCount))

                    iCount += 1
                End If
            End If
        Next

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' txtField starts as an empty array, so with no fields GetUpperBound is -1 and the loop
        ' does not run.
        For i = 0 To txtField.GetUpperBound(0)
            If txtField(i).AccessibleName = "" Then
                m_tbBlock.Rows(txtField(i).Tag)("TEXT") = "FreeText" & vbLf & txtField(i).Text & vbFormFeed
            Else
                Dim strInfos As String() = txtField(i).AccessibleName.Split(";")
                ' The substring is taken only when the text is long enough. With "2;4" and
                ' "ABCDEFG" (7 characters), 2 + 4 = 6 ≤ 7 gives "CDEF"; shorter text is written
                ' whole.
                If CInt(strInfos(0)) + CInt(strInfos(1)) <= txtField(i).Text.Length Then
                    m_tbBlock.Rows(txtField(i).Tag)("TEXT") = "FreeText" & vbLf & txtField(i).Text.Substring(strInfos(0), strInfos(1)) & vbFormFeed
                Else
                    m_tbBlock.Rows(txtField(i).Tag)("TEXT") = "FreeText" & vbLf & txtField(i).Text & vbFormFeed
                End If
            End If
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SelectAllText(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).SelectionStart = 0
        CType(sender, TextBox).SelectionLength = CType(sender, TextBox).TextLength
    End Sub

    Private Sub GoToNextValue(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyData = Keys.Enter Then
            ' The sender's position in txtField finds the next box; from the last box, focus moves
            ' to OK.
            Dim iNext As Integer = Array.IndexOf(txtField, CType(sender, TextBox)) + 1
            If iNext <= txtField.GetUpperBound(0) Then
                txtField(iNext).Focus()
            Else
                btnOK.Focus()
            End If
        End If
    End Sub

End Class
