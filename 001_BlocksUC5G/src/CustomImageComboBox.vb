' Draws a button as an image followed by a gray arrow, with a separator line between them. A click
' opens its ContextMenuStrip below it.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Public Class CustomImageComboBox

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' These properties are reset on every paint, after the base paint, so designer values for
        ' them do not persist.
        Me.AutoSize = True
        Me.TextImageRelation = Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Text = " v"
        Me.ForeColor = Color.Gray
        Me.Font = New Font("Microsoft Sans Serif", 16, FontStyle.Bold)

        If Me.Image IsNot Nothing Then
            ' The separator sits 8 pixels right of the image width, spanning y 1 to Height-2. A
            ' 16-pixel image puts it at x=24.
            e.Graphics.DrawLine(Pens.Black, Me.Image.Width + 8, 1, Me.Image.Width + 8, Me.Height - 2)
        End If
    End Sub

    Private Sub CustomButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.ContextMenuStrip.Show(Me, 0, Me.Height)
    End Sub
End Class
