' Imitates a combo box that shows an image. A click on either picture box opens the control's
' ContextMenuStrip just below it. Tips puts one tooltip on both pictures, and the drop-down area
' turns green while focused and dark gray otherwise.
Imports TorroZa
Public Class ComboBoxWithImage

    Public WriteOnly Property Tips() As String
        Set(ByVal value As String)
            HelpTips.SetToolTip(pbImage, value)
            HelpTips.SetToolTip(pbDropDown, value)
        End Set
    End Property
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        pbImage.BackColor = System.Drawing.SystemColors.Control
        pbDropDown.BackColor = Color.DarkGray
    End Sub

    WriteOnly Property Image() As Image
        Set(ByVal value As Image)
            pbImage.Image = value
        End Set
    End Property
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbImage.Click, pbDropDown.Click
        ' The menu opens at the control's lower-left corner. A ContextMenuStrip must already be
        ' assigned.
        Me.ContextMenuStrip.Show(Me, 0, Me.Height)
    End Sub

    Private Sub ComboBoxWithImage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        pbDropDown.BackColor = System.Drawing.Color.FromArgb(9, 173, 20)
    End Sub

    Private Sub ComboBoxWithImage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        pbDropDown.BackColor = Color.DarkGray
    End Sub
End Class
