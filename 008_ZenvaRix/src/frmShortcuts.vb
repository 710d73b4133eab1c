Imports NorteDor

Public Class frmShortcuts
    Dim Globalizer As New NorteDor.CGlobalize

    Sub New(Optional ByVal bLO3Converter As Boolean = False)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.SetInterfaceLanguage()

        'certains shortcuts ne fonctionnent pas dans les
        'convertisseurs.Désactivation temporaire de 
        'ces afficheages pour les convertisseurs
        lblCtrlN.Visible = Not bLO3Converter
        ' Key and description are hidden as a pair; rows sit at fixed positions, so a blank gap
        ' stays where Ctrl + N was.
        lblCtrlNShortcut.Visible = Not bLO3Converter

    End Sub

    ''' <summary>
    ''' Set the interface language.
    ''' </summary>
    Public Sub SetInterfaceLanguage()
        Me.Text = Globalizer.GetString("LOGOEditor.btnShortcuts")
        Globalizer.Globalize(Me)

        ' These run after Globalize(Me), so the editor button strings set here override anything
        ' it gave these labels.
        Me.lblCtrlPlusShortcut.Text = Globalizer.GetString("LOGOEditor.btnZoomIn")
        Me.lblCtrlMinusShotcut.Text = Globalizer.GetString("LOGOEditor.btnZoomOut")
        Me.lblCtrlNShortcut.Text = Globalizer.GetString("LOGOEditor.btnNew")
        Me.lblCtrlOShortcut.Text = Globalizer.GetString("LOGOEditor.btnOpen")
        Me.lblCtrlPShortcut.Text = Globalizer.GetString("LOGOEditor.btnImage")
        Me.lblCtrlSShortcut.Text = Globalizer.GetString("LOGOEditor.btnSave")
        Me.lblCtrlWShortcut.Text = Globalizer.GetString("LOGOEditor.btnClose")
        Me.lblCtrlYShortcut.Text = Globalizer.GetString("LOGOEditor.btnRedo")
        Me.lblCtrlZShortcut.Text = Globalizer.GetString("LOGOEditor.btnUndo")
    End Sub
End Class
