Namespace vbAccelerator.Components.Controls
    ''' <summary>
    ''' Paints the left margin of a text box: the width it takes and what it draws there.
    ''' </summary>
    Public Interface ITextBoxMarginCustomisePainter
        Function GetMarginWidth() As Integer
        Sub Draw(ByVal gfx As System.Drawing.Graphics, ByVal rcDraw As System.Drawing.Rectangle, ByVal rightToLeft As Boolean)
    End Interface
End Namespace
