''' <summary>
''' Shows one of two string arrays in a rich text box, colouring each line by the keyword in front
''' of its first "(". Two radio buttons pick between the machine array and the human-readable array.
''' ModeChanged swaps the array and DisplayRENRENIA redraws it through AddLine.
''' </summary>
Public Class frmRENRENIAViewer
    Dim m_RENRENIA() As String
    Dim m_RENRENIAMachine() As String
    Dim m_RENRENIAHumanReadable() As String
    Dim Globalizer As New NorteDor.CGlobalize

    Public Sub New(ByVal RENRENIA() As String, ByVal RENRENIAHumanReadable() As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_RENRENIAMachine = RENRENIA
        m_RENRENIAHumanReadable = RENRENIAHumanReadable
        gbMode.Text = Globalizer.GetString("grbMode")
        rbMachine.Text = Globalizer.GetString("Machine")
        rbHuman.Text = Globalizer.GetString("mnuHuman")
        ' Checking this button raises CheckedChanged, which fills the text box through ModeChanged
        ' on construction.
        rbMachine.Checked = True

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub DisplayRENRENIA()
        txtRENRENIA.Clear()
        ' Stops at the first Nothing entry. Leading spaces are trimmed and written back into the
        ' array passed in.
        For i As Integer = 0 To Me.m_RENRENIA.Length - 1
            If m_RENRENIA(i) Is Nothing Then Exit For
            m_RENRENIA(i) = m_RENRENIA(i).TrimStart()
            If Not m_RENRENIA(i).StartsWith("!") Then
                ' The keyword is the text before the first "(". For example, "BB(1)" gives "BB",
                ' which is drawn dark cyan after a blank line.
                Dim strRENRENIA As String = m_RENRENIA(i).Substring(0, m_RENRENIA(i).IndexOf("("))
                Select Case strRENRENIA
                    Case "RENRENIA"
                        AddLine(m_RENRENIA(i) + vbNewLine, Color.Blue)
                    Case "BH", "BHEADER"
                        AddLine(vbNewLine + m_RENRENIA(i), Color.DarkRed)
                    Case "EH", "EHEADER"
                        AddLine(m_RENRENIA(i) + vbNewLine, Color.DarkRed)
                    Case "BM", "BMAIN"
                        AddLine(m_RENRENIA(i), Color.DarkRed)
                    Case "BB", "BBLOCK"
                        AddLine(vbNewLine + m_RENRENIA(i), Color.DarkCyan)
                    Case "EB", "EBLOCK"
                        AddLine(m_RENRENIA(i), Color.DarkCyan)
                    Case "EM", "EMAIN"
                        AddLine(vbNewLine + m_RENRENIA(i), Color.DarkRed)
                    Case "BF", "BFOOTER"
                        AddLine(vbNewLine + m_RENRENIA(i), Color.DarkRed)
                    Case "EF", "EFOOTER"
                        AddLine(m_RENRENIA(i), Color.DarkRed)
                    Case Else
                        ' Lines without a known keyword are indented four spaces under their
                        ' block.
                        Me.AddLine("    " + m_RENRENIA(i), Color.Black)
                End Select
            Else
                Me.AddLine(m_RENRENIA(i), Color.Purple)
            End If
            txtRENRENIA.AppendText(vbNewLine)
        Next
    End Sub

    ''' <summary>
    ''' Colours only the appended text by selecting its range, from the old text length for
    ''' strText.Length characters, then setting SelectionColor.
    ''' </summary>
    Private Sub AddLine(ByVal strText As String, ByVal cColor As Color)
        Dim StartIndex As Integer = txtRENRENIA.TextLength
        txtRENRENIA.AppendText(strText)
        txtRENRENIA.SelectionStart = StartIndex
        txtRENRENIA.SelectionLength = strText.Length
        txtRENRENIA.SelectionColor = cColor
    End Sub

    ''' <summary>
    ''' Toggling one button changes both, so this handler runs twice per switch. Each run reads
    ''' rbMachine.Checked and redraws the chosen array.
    ''' </summary>
    Private Sub ModeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMachine.CheckedChanged, rbHuman.CheckedChanged
        m_RENRENIA = CType(IIf(rbMachine.Checked, m_RENRENIAMachine, m_RENRENIAHumanReadable), String())
        DisplayRENRENIA()
    End Sub
End Class
