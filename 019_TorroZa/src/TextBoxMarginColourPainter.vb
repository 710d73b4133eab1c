' Supplies a text-box margin painter that reserves an 18-pixel margin and draws a 14-pixel colour
' swatch with a highlight outline in it. The colour defaults to the system control colour and can
' be set through the constructor or the property.
Imports System.Drawing
Imports TorroZa.vbAccelerator.Components.Controls
Public Class TextBoxMarginColourPainter
	Implements ITextBoxMarginCustomisePainter
	Private m_color As Color = Color.FromKnownColor(KnownColor.Control)
	Public Property Color() As Color
		Get
			Return m_color
		End Get
		Set(ByVal Value As Color)
			m_color = Value
		End Set
	End Property
	Public Function GetMarginWidth() As Integer Implements ITextBoxMarginCustomisePainter.GetMarginWidth
		Return 18
	End Function

	Public Sub Draw(ByVal gfx As System.Drawing.Graphics, ByVal rcDraw As System.Drawing.Rectangle, ByVal rightToLeft As Boolean) Implements ITextBoxMarginCustomisePainter.Draw
		Dim rc As Rectangle = New Rectangle(rcDraw.Location, rcDraw.Size)
		rc.X += 2
		' Centres the 14-pixel swatch vertically: a 20-pixel-high area moves it down by 3.
		rc.Y += (rc.Height - 14) / 2
		rc.Width = 14
		rc.Height = 14
		Dim br As Brush = New SolidBrush(m_color)
		gfx.FillRectangle(br, rc)
		br.Dispose()
		gfx.DrawRectangle(SystemPens.Highlight, rc)
	End Sub
	Public Sub New(ByVal theColor As Color)
		m_color = theColor
	End Sub
End Class
