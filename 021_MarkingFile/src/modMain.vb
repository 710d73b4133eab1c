''' <summary>
''' GetSelectedFont returns a combo box's text cut at its first colon. GetMaxTextLength returns the
''' longest length found in a string array, or 0 when the array is empty. nupWidthAdjust sizes a
''' NumericUpDown to its longer bound, choosing Minimum when its text is at least as long as
''' Maximum's. It appends "." and the DecimalPlaces count when that text has no point, so 100 with 2
''' places is measured as "100.2". It measures the result in the control's font and adds 25 plus
''' NearMargin.
''' </summary>
Module modMain

    Function GetSelectedFont(ByVal cmbBox As ComboBox) As String
        Dim strfontname As String = cmbBox.Text

        Dim k As Integer = strfontname.IndexOf(":")
        If k <> -1 Then
            ' Keeps the text before the first colon, trimmed: "Arial : bold" gives "Arial".
            strfontname = strfontname.Substring(0, k).Trim()
        End If

        Return strfontname

    End Function

    Function GetMaxTextLength(ByVal strText() As String) As Integer

        Dim iMaxLength As Integer = 0
        Dim iLength As Integer

        For s As Integer = 0 To strText.GetUpperBound(0)
            iLength = strText(s).Length
            If iLength > iMaxLength Then
                iMaxLength = iLength
            End If
        Next

        Return iMaxLength

    End Function

    Sub nupWidthAdjust(ByRef nupControl As NumericUpDown, Optional ByVal NearMargin As Integer = 0)

        Dim GControl As Graphics = nupControl.CreateGraphics
        Dim TheString As String
        If Convert.ToString(nupControl.Minimum).Length >= Convert.ToString(nupControl.Maximum).Length Then
            TheString = Convert.ToString(nupControl.Minimum)
        Else
            TheString = Convert.ToString(nupControl.Maximum)
        End If
        If TheString.IndexOf(".") = -1 And nupControl.DecimalPlaces <> 0 Then
            TheString = TheString & "." & nupControl.DecimalPlaces
        End If

        nupControl.Width = GControl.MeasureString(TheString, nupControl.Font).Width + 25 + NearMargin
        GControl.Dispose()

    End Sub

End Module
