' Helpers for Windows Forms controls that share no state: one reads a font name from a combo box's
' text, one finds the longest string in an array, and one widens a NumericUpDown to fit its widest
' bound.
Option Explicit On
Imports System.Windows.Forms

Module modMain

#Region "Function - Sub"

    Public Function GetSelectedFont(cmbBox As ComboBox) As String
        Dim szText As String = cmbBox.Text
        Dim nIndex As Integer = 0
        nIndex = szText.IndexOf(":")
        If nIndex <> -1 Then
            ' Keeps text before the first colon, trimmed: "Arial : 12"
            ' gives "Arial".
            szText = szText.Substring(0, nIndex).Trim
        End If
        ' With no colon the text comes back whole and untrimmed.
        Return szText
    End Function

    Public Function GetMaxTextLength(strText As String()) As Integer
        Dim nTextLength As Integer = 0
        Dim n As Integer
        Dim i As Integer
        ' An empty array has upper bound -1, so the loop is skipped and 0 is returned.
        For i = 0 To strText.GetUpperBound(0)
            n = strText(i).Length
            If n > nTextLength Then
                nTextLength = n
            End If
        Next
        Return nTextLength
    End Function

    Public Sub nupWidthAdjust(ByRef nupControl As NumericUpDown, Optional NearMargin As Integer = 0)
        'Get the graphic object.
        Dim g As Drawing.Graphics = nupControl.CreateGraphics
        Dim szTemp As String = ""
        ' Ties go to Minimum, so bounds -100 and 100 measure "-100".
        If Convert.ToString(nupControl.Minimum).Length >= Convert.ToString(nupControl.Maximum).Length Then
            szTemp = Convert.ToString(nupControl.Minimum)
        Else
            szTemp = Convert.ToString(nupControl.Maximum)
        End If

        If szTemp.IndexOf(".") = -1 AndAlso nupControl.DecimalPlaces <> 0 Then
            ' Appends the DecimalPlaces count itself, so Maximum 100 with two places measures
            ' "100.2".
            szTemp = szTemp & "." & nupControl.DecimalPlaces
        End If

        'Set the spinbutton width to the string width.
        nupControl.Width = CInt(g.MeasureString(szTemp, nupControl.Font).Width() + 25 + NearMargin)
        'Free the graphic object.
        g.Dispose()
    End Sub
#End Region

End Module
