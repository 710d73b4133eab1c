Public Class ctrlDrives
    Public Event DriveChange(ByVal strDrive As String)

    Public ReadOnly Property SelectedDrive() As String
        Get
            ' Text may hold a typed value that is not a listed drive.
            Return Me.cmbDrives.Text
        End Get
    End Property

    Public Sub New()
        'Initialisation du control
        InitializeComponent()
        'Remplissage du combobox avec les lecteurs de l'ordinateur
        Dim drives() As String = System.IO.Directory.GetLogicalDrives  'accordez-vous un temps pour examiner cette instruction. Une seule ligne de code pour obtenir tous les lecteurs sur le système.
        cmbDrives.BeginUpdate()
        cmbDrives.Items.Clear()
        cmbDrives.Items.AddRange(drives)
        cmbDrives.SelectedText = "C:\"
        cmbDrives.EndUpdate()
        'lancement de l'evenement
        RaiseEvent DriveChange(Me.cmbDrives.Text)
    End Sub

    Private Sub ctrlDrives_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RaiseEvent DriveChange(Me.cmbDrives.Text)
    End Sub

    Private Sub cmbDrives_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDrives.SelectedIndexChanged
        RaiseEvent DriveChange(Me.cmbDrives.Text)
    End Sub

    ''' <summary>
    ''' If strDrive matches a listed drive, setting Text also selects it and SelectedIndexChanged
    ''' raises DriveChange before the line below does.
    ''' </summary>
    Public Sub ChangeDrive(ByVal strDrive As String)
        Me.cmbDrives.Text = strDrive
        RaiseEvent DriveChange(Me.cmbDrives.Text)
    End Sub
End Class
