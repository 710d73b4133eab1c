' Edits the typed metrics of a linked font through form controls and keeps the two in step. The
' font-taking constructor stores the font, subscribes UpdateUI to its HasChanged event and fills
' the controls from it. Each control handler casts the font to CFontPO2, writes the edited value
' back and, except for the comments box, calls RaiseEventFontHasChanged. The linked font must be a
' CFontPO2, or every cast fails.
Imports CommonStructure

Partial Public Class CtrlFontPO2Parameters
    Inherits CtrlFontParameters

    ''' <summary>
    ''' Without a linked font, mLinkedFont stays unset, so the handlers below skip writing to a
    ''' font.
    ''' </summary>
    Public Sub New()

        ' Cet appel est nécessaire au concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="CtrlFontPO2Parameters"/> class.
    ''' </summary>
    ''' <param name="LinkedFont">The linked font.</param>
    Public Sub New(ByRef LinkedFont As CFont)
        ' Cet appel est nécessaire au concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        mLinkedFont = LinkedFont
        ' Any later change to the font, made here or elsewhere, refreshes the controls through
        ' UpdateUI.
        AddHandler mLinkedFont.HasChanged, AddressOf UpdateUI

        ' Setting control values fires their change handlers, which write the same values back
        ' into the font. mLinkedFont is assigned first so those writes reach it.
        UpdateUI()
    End Sub

    ''' <summary>
    ''' Updates the UI.
    ''' </summary>
    Protected Sub UpdateUI()
        'Update contents
        nudCharHeight.Value = CType(mLinkedFont, CFontPO2).HauteurMajuscule
        nudAccentHeight.Value = CType(mLinkedFont, CFontPO2).HauteurAccent
        nudJambageHeight.Value = CType(mLinkedFont, CFontPO2).HauteurJambage
        nudLargeurDemiEspace.Value = CType(mLinkedFont, CFontPO2).LargeurDemiEspace
        txtASCIIPremierChar.Text = CType(mLinkedFont, CFontPO2).CodeASCIIpremiercaractere
        ' The character count comes from the base font's CharsCount rather than from a CFontPO2
        ' property.
        txtNombreCaracteres.Text = mLinkedFont.CharsCount()
        ' TypePolice 1 shows "Point par point". Any other value, such as 0 or 2, shows "Trait
        ' continu".
        If CType(mLinkedFont, CFontPO2).TypePolice = 1 Then
            cbTypePolice.Text = "Point par point"
        Else
            cbTypePolice.Text = "Trait continu"
        End If

        ' Any nonzero value checks the box, but the checkbox handler writes back only 1 or 0.
        cbxPoliceRemplissable.Checked = (CType(mLinkedFont, CFontPO2).PoliceRemplissable <> 0)
        txtCommentaires.Text = CType(mLinkedFont, CFontPO2).Commentaire
    End Sub

    Private Sub cbxPoliceRemplissable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxPoliceRemplissable.CheckedChanged
        If Not mLinkedFont Is Nothing Then
            If cbxPoliceRemplissable.Checked Then
                CType(mLinkedFont, CFontPO2).PoliceRemplissable = 1
            Else
                CType(mLinkedFont, CFontPO2).PoliceRemplissable = 0
            End If
            RaiseEventFontHasChanged()
        End If
    End Sub

    Private Sub nudCharHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudCharHeight.ValueChanged
        If Not mLinkedFont Is Nothing Then
            CType(mLinkedFont, CFontPO2).HauteurMajuscule = nudCharHeight.Value
        End If
        ' This is raised even when no font is linked, unlike in the checkbox and combo handlers.
        RaiseEventFontHasChanged()
    End Sub

    Private Sub nudAccentHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAccentHeight.ValueChanged
        If Not mLinkedFont Is Nothing Then
            CType(mLinkedFont, CFontPO2).HauteurAccent = nudAccentHeight.Value
        End If
        RaiseEventFontHasChanged()
    End Sub

    Private Sub nudJambageHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudJambageHeight.ValueChanged
        If Not mLinkedFont Is Nothing Then
            CType(mLinkedFont, CFontPO2).HauteurJambage = nudJambageHeight.Value
        End If
        RaiseEventFontHasChanged()
    End Sub

    Private Sub nudLargeurDemiEspace_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLargeurDemiEspace.ValueChanged
        If Not mLinkedFont Is Nothing Then
            CType(mLinkedFont, CFontPO2).LargeurDemiEspace = nudLargeurDemiEspace.Value
        End If
        RaiseEventFontHasChanged()
    End Sub

    Private Sub txtCommentaires_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommentaires.TextChanged
        ' Comment edits are stored but raise no change notification.
        If Not mLinkedFont Is Nothing Then
            CType(mLinkedFont, CFontPO2).Commentaire = txtCommentaires.Text
        End If
    End Sub

    Private Sub cbTypePolice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTypePolice.SelectedIndexChanged
        If Not mLinkedFont Is Nothing Then
            ' Any text other than "Point par point" stores 0. For example, a font loaded with
            ' TypePolice 2 is saved as 0 once the selection changes.
            If cbTypePolice.Text = "Point par point" Then
                CType(mLinkedFont, CFontPO2).TypePolice = 1
            Else
                CType(mLinkedFont, CFontPO2).TypePolice = 0
            End If
            RaiseEventFontHasChanged()
        End If
    End Sub

    Public bChangingCodeASCIIPremierCaractère As Boolean = False
    Public bChangingNombreCaractères As Boolean = False

End Class
