Public Class frmSplashScreen
    
    ''' <summary>
    ''' Runs after InitializeComponent, so this grey replaces the designer's Gray.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        lblSoftwareNameVersion.ForeColor = Color.FromArgb(100, 100, 100)
    End Sub
End Class
