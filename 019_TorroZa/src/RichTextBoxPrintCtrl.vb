Namespace RichTextBoxPrintCtrl

    ''' <summary>
    ''' A RichTextBox that prints its text page by page into a PrintDocument's pages.
    ''' </summary>
    Public Class RichTextBoxPrintCtrl
        Inherits RichTextBox

        ''' <summary>
        ''' Draws the characters from charFrom up to charTo into the page's margins, in the box's
        ''' font and text colour, breaking lines at words. Returns the index of the first character
        ''' that did not fit, so the next page starts there; charTo when all of them fitted.
        ''' </summary>
        Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
            If charFrom >= charTo Then Return charTo

            Dim sText As String = Me.Text.Substring(charFrom, charTo - charFrom)
            Dim rcPage As RectangleF = e.MarginBounds
            Dim oFormat As New StringFormat(StringFormat.GenericTypographic)
            oFormat.FormatFlags = oFormat.FormatFlags Or StringFormatFlags.LineLimit
            Dim iCharsFitted As Integer
            Dim iLinesFilled As Integer
            e.Graphics.MeasureString(sText, Me.Font, rcPage.Size, oFormat, iCharsFitted, iLinesFilled)

            Using oBrush As New SolidBrush(Me.ForeColor)
                e.Graphics.DrawString(sText.Substring(0, iCharsFitted), Me.Font, oBrush, rcPage, oFormat)
            End Using
            oFormat.Dispose()

            Return charFrom + iCharsFitted
        End Function

    End Class

End Namespace
