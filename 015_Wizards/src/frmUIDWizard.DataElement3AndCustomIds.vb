' Turns the wizard's third data element selection into a tagged text token, and applies edits from
' the custom identifier dialog to the shared application parameters. The token is built from two
' controls read together: cmbDataType3 picks the kind of data and cmbDataElement3 (or
' txtDataElement3 for keyboard input) supplies the value. After custom identifiers change, the
' current data identifier selection is replayed so the UID string is rebuilt from the new
' definitions.
Imports CommonStructure
Imports UCTranslation
Imports NorteDor.LanguageID
Imports NorteDor.CultureManager

Partial Public Class frmUIDWizard
    Inherits System.Windows.Forms.Form

#Region " Constants Declaration "

    ''' <summary>
    ''' Values are compared directly with cmbDataType3.SelectedIndex, so their order must match the
    ''' order of that combo box's items.
    ''' </summary>
    Private Enum DataTypes
        KeyboardData = 0
        CCUVariable = 1
        CCUCounter = 2
        FileVariable = 3
        FileCounter = 4
        Shift = 5
        DateTimeCode = 6
        DateTime = 7
        Database = 8
        Production = 9
        MarkingData = 10
        Machine = 11
    End Enum

#End Region

#Region " Global Variables Declaration "


#End Region
#Region " Private functions "

    ''' <summary>
    ''' Apart from keyboard data, the result is a form feed, a tag, a line feed, then a value, e.g.
    ''' Shift with text "A" gives vbFormFeed &amp; "Q" &amp; vbLf &amp; "A". If no index is selected
    ''' (-1) or the text matches no listed case, nothing is assigned and Nothing is returned.
    ''' </summary>
    Private Function EvaluateDataElement3() As String
        Dim DataElement3 As String

        Select Case cmbDataType3.SelectedIndex
            Case DataTypes.KeyboardData
                DataElement3 = txtDataElement3.Text

            Case DataTypes.CCUVariable
                ' Substring(1, 1) keeps only the second character, so "V3" yields "3"; text
                ' shorter than two characters throws ArgumentOutOfRangeException.
                DataElement3 = vbFormFeed & "UCVariable" & vbLf & cmbDataElement3.Text.Substring(1, 1)
            Case DataTypes.CCUCounter
                DataElement3 = vbFormFeed & "Counter" & vbLf & cmbDataElement3.Text.Substring(1, 1)
            Case DataTypes.FileVariable
                DataElement3 = vbFormFeed & "FileVariable" & vbLf & cmbDataElement3.Text.Substring(1, 1)
            Case DataTypes.FileCounter
                ' Substring(1) keeps everything after the first character, so "F12" yields "12".
                DataElement3 = vbFormFeed & "FileCounter" & vbLf & cmbDataElement3.Text.Substring(1)
            Case DataTypes.Shift
                DataElement3 = vbFormFeed & "Q" & vbLf & cmbDataElement3.Text

            Case DataTypes.DateTimeCode
                Select Case cmbDataElement3.Text
                    Case "YS"
                        DataElement3 = vbFormFeed & "YS" & vbLf & cmbDataElement3.Text
                    Case "MS"
                        DataElement3 = vbFormFeed & "MS" & vbLf & cmbDataElement3.Text
                    Case "DS"
                        DataElement3 = vbFormFeed & "DS" & vbLf & cmbDataElement3.Text
                    Case "JS"
                        DataElement3 = vbFormFeed & "JS" & vbLf & cmbDataElement3.Text
                    Case "HS"
                        DataElement3 = vbFormFeed & "HS" & vbLf & cmbDataElement3.Text
                End Select

            Case DataTypes.DateTime
                Select Case cmbDataElement3.Text
                    Case "DD"
                        DataElement3 = vbFormFeed & "DD" & vbLf & cmbDataElement3.Text
                    Case "MM"
                        DataElement3 = vbFormFeed & "MM" & vbLf & cmbDataElement3.Text
                    ' All three year formats share the tag "YYYY" but keep the chosen text as the
                    ' value, e.g. "YY" gives vbFormFeed & "YYYY" & vbLf & "YY".
                    Case "YYYY", "YY", "Y"
                        DataElement3 = vbFormFeed & "YYYY" & vbLf & cmbDataElement3.Text
                    Case "hh"
                        DataElement3 = vbFormFeed & "hh" & vbLf & cmbDataElement3.Text
                    Case "mm", "m"
                        DataElement3 = vbFormFeed & "mm" & vbLf & cmbDataElement3.Text
                    Case "ss"
                        DataElement3 = vbFormFeed & "ss" & vbLf & cmbDataElement3.Text
                    Case "WW"
                        DataElement3 = vbFormFeed & "WW" & vbLf & cmbDataElement3.Text
                    Case "CCC"
                        DataElement3 = vbFormFeed & "CCC" & vbLf & cmbDataElement3.Text
                End Select

            Case DataTypes.Database
                DataElement3 = vbFormFeed & "Database" & vbLf & cmbDataElement3.Text.Substring(1)
            Case DataTypes.Production
                DataElement3 = vbFormFeed & "Production" & vbLf & cmbDataElement3.Text.Substring(1)
            Case DataTypes.MarkingData
                ' Only the tag is emitted here; cmbDataElement3 is not read, so the token ends at
                ' the line feed.
                DataElement3 = vbFormFeed & "MD" & vbLf

            Case DataTypes.Machine
                Select Case cmbDataElement3.Text
                    Case "MAC"
                        DataElement3 = vbFormFeed & "MAC" & vbLf & cmbDataElement3.Text
                    Case "IP"
                        DataElement3 = vbFormFeed & "IP" & vbLf & cmbDataElement3.Text
                    Case "SN"
                        DataElement3 = vbFormFeed & "SN" & vbLf & cmbDataElement3.Text
                    Case "UN"
                        DataElement3 = vbFormFeed & "UN" & vbLf & cmbDataElement3.Text
                    Case "HN"
                        DataElement3 = vbFormFeed & "HN" & vbLf & cmbDataElement3.Text
                End Select

        End Select

        Return DataElement3

    End Function

    ''' <summary>
    ''' Opens the custom identifier dialog for the current format and, only on OK, copies its four
    ''' custom definitions into m_ApplicationsParameters.
    ''' </summary>
    Private Sub btnCustomIdConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomIdConfig.Click

        Dim custIds As frmUIDCustom = New frmUIDCustom(m_ApplicationsParameters, cmbFormat.Text)

        If custIds.ShowDialog() = DialogResult.OK Then
            m_ApplicationsParameters.UID05Custom = custIds.UIDCustom05
            m_ApplicationsParameters.UID06Custom = custIds.UIDCustom06
            m_ApplicationsParameters.UID12Custom = custIds.UIDCustom12
            m_ApplicationsParameters.UIDDDCustom = custIds.UIDCustomDD
            ' The reselection runs only when the selected identifier's text contains "CUSTOM" in
            ' any letter case.
            If cmbDataIdentifier.Text.ToUpper.IndexOf("CUSTOM") <> -1 Then
                txtUIDString.Text = ""
                Dim index As Integer = cmbDataIdentifier.SelectedIndex
                ' Reassigning the same index would not change the selection, so moving to 0 and
                ' back forces the selection-change handling to run again with the new custom
                ' values.
                cmbDataIdentifier.SelectedIndex = 0
                cmbDataIdentifier.SelectedIndex = index
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its values have been read.
        custIds.Dispose()
    End Sub

#End Region

End Class
