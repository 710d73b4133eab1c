''' <summary>
''' Formulaire representant la SplashScreen du logiciel
''' </summary>
Public Class frmSplashScreen

    ''' <summary>
    ''' Sets colour after InitializeComponent so it overrides the designer's Gray.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        Me.lblSoftwareNameVersion.ForeColor = Color.FromArgb(100, 100, 100)

    End Sub


End Class
