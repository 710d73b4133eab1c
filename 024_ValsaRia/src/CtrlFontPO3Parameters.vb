''' <summary>
''' Binds a font parameters panel to a linked font, treated as CFontPO3, by copying its values into
''' text boxes and combo boxes and writing edits back. The constructor fills the type and encoding
''' combos from the enum names, stores the font, subscribes UpdateUI to its HasChanged event and
''' fills the controls once. Each handler checks mLinkedFont for Nothing before casting and writing.
''' Type and height edits also raise the font-changed event, while the version box only reports new
''' numbers through the version event.
''' </summary>
Public Class CtrlFontPO3Parameters
    Inherits CtrlFontParameters

    Public Sub New()
        Call InitializeComponent()
    End Sub

    Public Sub New(ByRef LinkedFont As CFont)
        Call InitializeComponent()
        ' fill the combos with the enum values
        Dim Entry As String
        ' The combos are filled before UpdateUI runs so that setting their Text to an enum value's
        ' ToString can match an item.
        Me.cbType.Items.Clear()
        For Each Entry In [System].Enum.GetNames(GetType(CFontPO3.FontTypes))
            Me.cbType.Items.Add(Entry)
        Next
        Me.cbEncoding.Items.Clear()
        For Each Entry In [System].Enum.GetNames(GetType(CFontPO3.EncodingFormats))
            Me.cbEncoding.Items.Add(Entry)
        Next

        Me.mLinkedFont = LinkedFont
        ' When the font changes, the controls are refreshed, and writing them fires the
        ' TextChanged handlers below, which write the same values back.
        AddHandler mLinkedFont.HasChanged, AddressOf UpdateUI
        Me.UpdateUI()

    End Sub

    Protected Sub UpdateUI()
        txtName.Text = CType(mLinkedFont, CFontPO3).Name
        ' High 1 and low 2 show as "1.2", the form the version handler accepts.
        txtVersion.Text = CType(mLinkedFont, CFontPO3).HVersion.ToString + "." + CType(mLinkedFont, CFontPO3).LVersion.ToString
        Me.cbType.Text = CType(mLinkedFont, CFontPO3).Type.ToString
        Me.cbEncoding.Text = CType(mLinkedFont, CFontPO3).EncodingFormat.ToString
        txtSpace.Text = CType(mLinkedFont, CFontPO3).SpaceWidth.ToString
        txtHeight.Text = CType(mLinkedFont, CFontPO3).ReferenceCharHeight.ToString
        txtCharsCount.Text = CType(mLinkedFont, CFontPO3).CharsCount().ToString
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If mLinkedFont IsNot Nothing Then
            CType(mLinkedFont, CFontPO3).Name = txtName.Text
        End If
    End Sub

    Private Sub txtType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbType.SelectedIndexChanged
        If mLinkedFont IsNot Nothing Then
            ' Enum.Parse throws if the text is not one of the enum names, which the list is filled
            ' from. The event below is raised even without a linked font.
            CType(mLinkedFont, CFontPO3).Type = [Enum].Parse(GetType(CFontPO3.FontTypes), Me.cbType.Text)
        End If
        Me.RaiseEventFontHasChanged()
    End Sub

    Private Sub txtEncoding_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEncoding.SelectedIndexChanged
        If mLinkedFont IsNot Nothing Then
            CType(mLinkedFont, CFontPO3).EncodingFormat = [Enum].Parse(GetType(CFontPO3.EncodingFormats), Me.cbEncoding.Text)
        End If
    End Sub

    Private Sub txtSpace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpace.TextChanged
        Dim Space As UInt16
        ' Non-numeric text, or numbers outside 0 to 65535, leaves the last value in place.
        If UInt16.TryParse(txtSpace.Text, Space) Then
            If mLinkedFont IsNot Nothing Then
                CType(mLinkedFont, CFontPO3).SpaceWidth = Space
            End If
        End If
    End Sub

    Private Sub txtHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHeight.TextChanged
        Dim CharHeight As UInt16
        If UInt16.TryParse(txtHeight.Text, CharHeight) Then
            If mLinkedFont IsNot Nothing Then
                CType(mLinkedFont, CFontPO3).ReferenceCharHeight = CharHeight
            End If
            ' Raised only when the text parses, so an invalid height raises nothing.
            Me.RaiseEventFontHasChanged()
        End If


    End Sub
    Private Sub txtVersion_TextChanged(sender As Object, e As EventArgs) Handles txtVersion.TextChanged
        ' Only three-character text whose first and third characters are digits is sent, e.g.
        ' "1.2" gives high 1 and low 2, and the middle character is skipped. Text set in code
        ' ignores MaxLength, so "10.2" raises nothing.
        If txtVersion.Text Like "[0-9]?[0-9]" Then
            Me.RaiseEventVersionHasChanged(CByte(txtVersion.Text.Substring(0, 1)), CByte(txtVersion.Text.Substring(2, 1)))
        End If
    End Sub
End Class
