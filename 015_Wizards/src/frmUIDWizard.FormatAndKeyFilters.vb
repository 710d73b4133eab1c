Option Explicit On
Option Strict On

Partial Public Class frmUIDWizard
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

    Private Sub cmbFormat_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles cmbFormat.SelectedIndexChanged

        ' Cleared first so identifiers from the previously chosen format never remain in the list.
        cmbDataIdentifier.Items.Clear()
        Select Case cmbFormat.SelectedIndex  'Unique Identification Framework Format
            Case iFormat05  'Format05 - ISO 7064
                If Format05DI IsNot Nothing Then
                    cmbDataIdentifier.Items.AddRange(Format05DI)
                End If
            Case iFormat06  'Format06 - Two Numeric Characters
                If Format06DI IsNot Nothing Then
                    cmbDataIdentifier.Items.AddRange(Format06DI)
                End If
            Case iFormatDD  'FormatDDD - DDDDDDMMMMMMYY2
                If FormatDDDI IsNot Nothing Then
                    cmbDataIdentifier.Items.AddRange(FormatDDDI)
                End If
            Case iFormat12  'Format12 - UID for Marked Items
                If Format12DI IsNot Nothing Then
                    cmbDataIdentifier.Items.AddRange(Format12DI)
                End If
        End Select

        ' This stores the list index 0 to 3, not the format number. Format12, for example, is
        ' stored as 3.
        m_UIDFormat = cmbFormat.SelectedIndex
        ' This assumes the chosen format's array holds at least one identifier.
        cmbDataIdentifier.SelectedIndex = 0
        txtDataElement1.Focus()

    End Sub

    '********************************************************************************** 
    '** Description: only allow alphanumeric keypresses for alphanumeric textboxes
    '** Parameters:  Sender, EventArgs.
    '** Returns:     Nothing.
    '** Side Effect: None.
    '********************************************************************************** 
    Private Sub AlphaNumericKeyPressOnly( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs _
    )
        ' Every key starts out rejected; only the branches below that reset Handled let the key
        ' through, so any character not listed here is dropped.
        e.Handled = True
        ' Chr(8) is backspace; it must pass or the user could not delete in this box.
        If IsNumeric(e.KeyChar) OrElse _
           ((e.KeyChar >= "A"c) And (e.KeyChar <= "Z"c)) OrElse _
           (e.KeyChar = Chr(8)) Then

            e.Handled = False
        ElseIf ((e.KeyChar >= "a"c) AndAlso (e.KeyChar <= "z"c)) Then
            'allow only UPPER case letters for Format06
            ' The lowercase key is replaced by its uppercase form and let through, so it is
            ' inserted at the caret like any other key. For example, typing "b" into "A1" gives
            ' "A1B".
            e.KeyChar = _
                Char.ToUpper(e.KeyChar)
            ' The text box then places the letter, replaces any selection and applies its length
            ' limit.
            e.Handled = False
        ElseIf bSlashAllowed AndAlso (e.KeyChar = "/"c) Then
            e.Handled = False
        ElseIf bCommaAllowed AndAlso (e.KeyChar = ","c) Then
            e.Handled = False
        ElseIf bDashAllowed AndAlso (e.KeyChar = "-"c) Then
            'different in Format06, no dash allowed
            e.Handled = False
        End If
    End Sub

    '********************************************************************************** 
    '** Description: only allow numeric keypresses for numeric textboxes
    '** Parameters:  Sender, EventArgs.
    '** Returns:     Nothing.
    '** Side Effect: None.
    '********************************************************************************** 
    Private Sub NumericKeyPressOnly( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs _
    )
        e.Handled = True
        If IsNumeric(e.KeyChar) OrElse _
           (e.KeyChar = Chr(8)) Then
            '8 is the backspace character
            e.Handled = False
        End If
    End Sub

    Private Sub txtDataElement1_Leave( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles txtDataElement1.Leave
        ' Re-formats the field each time it loses focus.
        ControlTB1Format()
    End Sub

    Private Sub txtDataElement2_Leave( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles txtDataElement2.Leave
        ControlTB2Format()
    End Sub

    Private Sub txtDataElement3_Leave( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles txtDataElement3.Leave
        ControlTB3Format()
    End Sub


End Class
