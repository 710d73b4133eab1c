' Shows a form listing the program's keyboard shortcuts, whose labels are translated at
' construction and painted with the secondary color from the application parameters. The
' constructor must run InitializeComponent before anything else, since the labels it fills are
' created there. The only interaction is a button that closes the form.
Imports NorteDor.CGlobalize

Public Class frmShortcuts


    ''' <summary>
    ''' Kept from the constructor; only its SecondaryColor is read in this form.
    ''' </summary>
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters

    Public Sub New(ByVal ApplicationParams As CommonStructure.ApplicationParameters)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Enregistrer les paramètres applicatifs
        m_ApplicationParameters = ApplicationParams

        ' Couleurs du formulaire
        Me.BackColor = m_ApplicationParameters.SecondaryColor

        ' Traduction des labels
        Dim myGlobalization As New NorteDor.CGlobalize

        ' Each label gets its text from GetString. The lookup key is mostly the shortcut's own
        ' name, such as "F2", or "Inser" and "Suppr" for the insert and delete keys.
        Me.lblPreview.Text = myGlobalization.GetString("F2")
        Me.lblRepeatBlock.Text = myGlobalization.GetString("F7")
        Me.lblPositionSetting.Text = myGlobalization.GetString("F3")
        Me.lblBlockActivation.Text = myGlobalization.GetString("F8")
        Me.lblBlockSimulation.Text = myGlobalization.GetString("F4")
        Me.lblFileSimulation.Text = myGlobalization.GetString("F9")
        Me.lblAddBlock.Text = myGlobalization.GetString("F5")
        Me.lblMarking.Text = myGlobalization.GetString("F10")
        Me.lblBulkModifications.Text = myGlobalization.GetString("F6")
        Me.lblBlocksOrder.Text = myGlobalization.GetString("BlocksOrder")
        Me.lblFileProperties.Text = myGlobalization.GetString("F12")
        Me.lblInsertBlock.Text = myGlobalization.GetString("Inser")
        Me.lblDeleteBlock.Text = myGlobalization.GetString("Suppr")
        Me.lblBlocksNavigation.Text = myGlobalization.GetString("PageUp/PageDown")
        Me.lblBlockPosition.Text = myGlobalization.GetString("Left/Up/Down/Right")
        Me.lblBlockSize.Text = myGlobalization.GetString("Shift+Up/Down")
        Me.lblBlockAngle.Text = myGlobalization.GetString("Ctrl+Up/Down")
    End Sub
#Region "Evènement(s) bouton(s)"
    ''' <summary>
    ''' Closes the form without setting any result value.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
#End Region
End Class
