' Paints the list view's background with a bitmap read from a fixed file path, drawn at one fifth
' of its opacity and stretched across the whole control. Each call builds a fresh colour matrix
' and image attributes, loads the bitmap, draws it and disposes both, so nothing is kept between
' paints.
Imports System.Drawing.Imaging
Imports System.Windows.Forms
'''<summary>
'''List view that paints a faded image on its background.
'''</summary>
Partial Public Class ListViewExtended
	Inherits ListView
	Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()
        'Required for Windows.Forms Class Composition Designer support
		Container.Add(Me)

    End Sub
    Public Sub New()
        MyBase.New
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
   
	
    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        Dim matrix As ColorMatrix = New ColorMatrix()
        Dim gr As Image
        Dim matraux As Bitmap
        Dim att As ImageAttributes = New ImageAttributes()

        matrix.Matrix00 = 1 / 1
        matrix.Matrix11 = 1 / 1
        matrix.Matrix22 = 1 / 1
        ' Only alpha is scaled: an opaque pixel with alpha 255 is drawn with alpha 51, while red,
        ' green and blue pass through unchanged.
        matrix.Matrix33 = 1 / 5
        matrix.Matrix44 = 1 / 1

        att.SetColorMatrix(matrix)
        gr = New Bitmap("C:\Computer2.bmp")
        pevent.Graphics.DrawImage(gr, New Rectangle(0, 0, Me.Width, Me.Height), 0, 0, gr.Width, gr.Height, GraphicsUnit.Pixel, att)
        gr.Dispose()
        att.Dispose()
    End Sub
	
    <System.ComponentModel.DefaultValue(GetType(String), "Default"), System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Image that will be displayed on the background.")> Public Property Image() As String
        Get

        End Get
        Set(ByVal propValue As String)
        End Set
    End Property
End Class
