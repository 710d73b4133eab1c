' Lets the UID wizard build each of its data-element slots, either from free text or from a fixed
' list of tokens, and closes the dialog with OK or Cancel. Each slot has a type combo. Changing
' the type shows either the slot's text box or its element combo, and for combo types it refills
' the combo through one of the Fill routines. The EvaluateDataString and EvaluateDataElement
' functions read the same controls to produce two different outputs: a bracketed display text, or
' a string marked with Chr(12) and Chr(10). OK first runs the generate button and closes only if
' txtUIDString then holds text. The ControlTB functions check each text box's length against the
' minimum stored in its Tag and show a localized warning through Globalizer.
Imports System
Imports NorteDor

Partial Public Class frmUIDWizard
    Inherits System.Windows.Forms.Form

    ' COMMENTS: Form that provides a wizard type interface for entering the UID
    '           options.
    '-------------------------------------------------------------------------------------

#Region " Controls"

#End Region

#Region " Member Variables"

#End Region

#Region " Event Code"

    '===============================================================================
    ' NAME: btnOk_Click
    '
    ' COMMENTS: Verifies that all required conditions to exit the form with OK have
    ' been met. 
    '
    ' PARAMETERS: None
    '
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' PerformClick runs the generate button's Click handler before the check below, so the
        ' user does not have to press generate first. The decision to close uses whatever
        ' txtUIDString holds once that handler returns.
        btnGenerateUIDString.PerformClick()

        ' An empty UID string leaves DialogResult untouched, so the wizard stays open. Any
        ' non-empty text, even one character, is accepted here.
        If txtUIDString.Text <> "" Then
            ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the
            ' caller of ShowDialog.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub

    '===============================================================================
    ' NAME: btnCancel_Click
    '
    ' COMMENTS: Exits the form by clicking the cancel button and sets dialogresult with
    ' cancel
    '
    ' PARAMETERS: None
    '
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' No validation or generation runs on this path; assigning Cancel closes the modal form
        ' and returns Cancel from ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    '===============================================================================
    ' NAME: ControlTB1Format
    '
    ' COMMENTS: Check if text box1 size is correct
    '
    ' PARAMETERS: None
    '     
    ' RETURNS: Boolean
    '-------------------------------------------------------------------------------
    Private Function ControlTB1Format() As Object

        ' Tag holds the minimum length for this box and is an Object, so the comparison depends on
        ' late-bound conversion of the Tag value to a number. Example: with Tag 4 and text "ab", 2
        ' < 4, so the warning appears; text of exactly four characters passes. Only the lower
        ' bound is tested, because MaxLength already limits what the user can type.
        If (txtDataElement1.TextLength < txtDataElement1.Tag) Then
            ' The message names the field by its label and shows both limits, the minimum from Tag
            ' and the maximum from MaxLength. The MinSize and MaxSize captions come from
            ' Globalizer, and DI_UID is the message box title.
            MsgBox((lblDataElement1.Text & vbCrLf & Globalizer.GetString("MinSize") & " " & _
                    txtDataElement1.Tag & vbCrLf & Globalizer.GetString("MaxSize") & " " & _
                                txtDataElement1.MaxLength), MsgBoxStyle.Exclamation, DI_UID)
            ' Focus goes back to the short box so the user can keep typing where the problem is.
            txtDataElement1.Focus()
            ' The function is declared As Object, so this False reaches the caller boxed.
            Return False 'canceled
        End If

        ' Any length at or above the Tag minimum reaches here, including an empty box when the
        ' minimum is 0.
        Return True 'ok

    End Function

    '===============================================================================
    ' NAME: ControlTB2Format
    '
    ' COMMENTS: Check if text box2 size is correct
    '
    ' PARAMETERS: None
    '     
    ' RETURNS: Boolean
    '-------------------------------------------------------------------------------
    Private Function ControlTB2Format() As Object

        ' Same rule as for the first box, applied to the second. Tag is the minimum and MaxLength
        ' the maximum shown in the message; for example, Tag 2 with one typed character warns and
        ' returns False.
        If (txtDataElement2.TextLength < txtDataElement2.Tag) Then
            MsgBox((lblDataElement2.Text & vbCrLf & Globalizer.GetString("MinSize") & " " & _
                    txtDataElement2.Tag & vbCrLf & Globalizer.GetString("MaxSize") & " " & _
                                txtDataElement2.MaxLength), MsgBoxStyle.Exclamation, DI_UID)
            ' Focus moves to the second box so the user can correct it directly.
            txtDataElement2.Focus()
            Return False 'canceled
        End If

        Return True 'ok

    End Function

    '===============================================================================
    ' NAME: ControlTB3Format
    '
    ' COMMENTS: Check if text box3 size is correct
    '
    ' PARAMETERS: None
    '     
    ' RETURNS: Boolean
    '-------------------------------------------------------------------------------
    Private Function ControlTB3Format() As Object

        ' Same length rule again, for the third box. A length equal to Tag passes; one character
        ' less shows the warning.
        If (txtDataElement3.TextLength < txtDataElement3.Tag) Then
            MsgBox((lblDataElement3.Text & vbCrLf & Globalizer.GetString("MinSize") & " " & _
                    txtDataElement3.Tag & vbCrLf & Globalizer.GetString("MaxSize") & " " & _
                                txtDataElement3.MaxLength), MsgBoxStyle.Exclamation, DI_UID)
            ' Focus moves to the third box so the user can correct it directly.
            txtDataElement3.Focus()
            Return False 'canceled
        End If

        Return True 'ok

    End Function

    '===============================================================================
    ' NAME: cmbDataType1_SelectedIndexChanged
    '
    ' COMMENTS: Fills the combo with the right data
    '     
    ' PARAMETERS: None
    '     
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub cmbDataType1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDataType1.SelectedIndexChanged

        ' The selected index is compared with DataTypes members, so the order of items in
        ' cmbDataType1 must match the numeric values of that enumeration. An index that matches no
        ' case, such as -1 after the selection is cleared, changes nothing and leaves the
        ' previously shown control visible.
        Select Case cmbDataType1.SelectedIndex
            Case DataTypes.KeyboardData
                ' Keyboard data is typed, so the text box replaces the combo. The combo keeps its
                ' earlier items, but they are hidden.
                txtDataElement1.Visible = True
                cmbDataElement1.Visible = False
            ' Every non-keyboard type shows the combo in place of the text box and refills it.
            ' Each Fill routine clears the old items and selects the first new one, so switching
            ' type discards the previous element choice and the combo never stays without a
            ' selection.
            Case DataTypes.CCUVariable
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillCCUVariables(cmbDataElement1)
            Case DataTypes.CCUCounter
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillCCUCounters(cmbDataElement1)
            ' File variables and file counters list five entries each, while the CCU lists above
            ' hold ten.
            Case DataTypes.FileVariable
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillFileVariables(cmbDataElement1)
            Case DataTypes.FileCounter
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillFileCounters(cmbDataElement1)
            Case DataTypes.Shift
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillShift(cmbDataElement1)
            Case DataTypes.DateTimeCode
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillDateTimeCodes(cmbDataElement1)
            Case DataTypes.DateTime
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillDateTime(cmbDataElement1)
            ' Database and Production fill one hundred entries each, far more than the other token
            ' lists.
            Case DataTypes.Database
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillDatabase(cmbDataElement1)
            Case DataTypes.Production
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillProduction(cmbDataElement1)
            Case DataTypes.MarkingData
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillMarkingData(cmbDataElement1)
            Case DataTypes.Machine
                txtDataElement1.Visible = False
                cmbDataElement1.Visible = True
                FillMachine(cmbDataElement1)
        End Select

    End Sub

    '===============================================================================
    ' NAME: cmbDataType2_SelectedIndexChanged()
    '
    ' COMMENTS: Fills the combo with the right data
    '     
    ' PARAMETERS: None
    '     
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub cmbDataType2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDataType2.SelectedIndexChanged

        ' Mirrors the first slot's handler for slot 2. The keyboard type shows txtDataElement2,
        ' and every other type shows and refills cmbDataElement2. An unmatched index leaves the
        ' visibility as it was.
        Select Case cmbDataType2.SelectedIndex
            Case DataTypes.KeyboardData
                txtDataElement2.Visible = True
                cmbDataElement2.Visible = False
            ' Refilling here clears whatever slot 2 held before and selects the first token of the
            ' new list.
            Case DataTypes.CCUVariable
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillCCUVariables(cmbDataElement2)
            Case DataTypes.CCUCounter
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillCCUCounters(cmbDataElement2)
            Case DataTypes.FileVariable
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillFileVariables(cmbDataElement2)
            Case DataTypes.FileCounter
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillFileCounters(cmbDataElement2)
            Case DataTypes.Shift
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillShift(cmbDataElement2)
            Case DataTypes.DateTimeCode
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillDateTimeCodes(cmbDataElement2)
            Case DataTypes.DateTime
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillDateTime(cmbDataElement2)
            Case DataTypes.Database
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillDatabase(cmbDataElement2)
            Case DataTypes.Production
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillProduction(cmbDataElement2)
            Case DataTypes.MarkingData
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillMarkingData(cmbDataElement2)
            Case DataTypes.Machine
                txtDataElement2.Visible = False
                cmbDataElement2.Visible = True
                FillMachine(cmbDataElement2)
        End Select

    End Sub

    '===============================================================================
    ' NAME: cmbDataType3_SelectedIndexChanged()
    '
    ' COMMENTS: Fills the combo with the right data
    '     
    ' PARAMETERS: None
    '     
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub cmbDataType3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDataType3.SelectedIndexChanged

        ' Mirrors the first slot's handler for slot 3, toggling txtDataElement3 and
        ' cmbDataElement3 and refilling the combo for each non-keyboard type.
        Select Case cmbDataType3.SelectedIndex
            Case DataTypes.KeyboardData
                txtDataElement3.Visible = True
                cmbDataElement3.Visible = False
            ' Refilling here clears whatever slot 3 held before and selects the first token of the
            ' new list.
            Case DataTypes.CCUVariable
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillCCUVariables(cmbDataElement3)
            Case DataTypes.CCUCounter
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillCCUCounters(cmbDataElement3)
            Case DataTypes.FileVariable
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillFileVariables(cmbDataElement3)
            Case DataTypes.FileCounter
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillFileCounters(cmbDataElement3)
            Case DataTypes.Shift
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillShift(cmbDataElement3)
            Case DataTypes.DateTimeCode
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillDateTimeCodes(cmbDataElement3)
            Case DataTypes.DateTime
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillDateTime(cmbDataElement3)
            Case DataTypes.Database
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillDatabase(cmbDataElement3)
            Case DataTypes.Production
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillProduction(cmbDataElement3)
            Case DataTypes.MarkingData
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillMarkingData(cmbDataElement3)
            Case DataTypes.Machine
                txtDataElement3.Visible = False
                cmbDataElement3.Visible = True
                FillMachine(cmbDataElement3)
        End Select

    End Sub

    ' COMMENTS: These sub routine fill the appropriate data into the combo boxes
    '
    ' PARAMETERS: ComboBox, property of ComboBox
    '
    ' RETURNS: None
    '------------------------------------------------------------------------------------------------------

    '===============================================================================
    ' NAME: FillCCUVariables
    '
    ' COMMENTS: Fills the combo with cpu variables
    '
    ' PARAMETERS: Combobox to fill
    '      
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub FillCCUVariables(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        ' Produces V0 through V9. For this type the EvaluateDataElement functions keep only the
        ' character at position 1, which is the single digit.
        Dim i As Integer
        cmbCombo.Items.Clear()
        For i = 0 To 9
            cmbCombo.Items.Add("V" & i.ToString)
        Next
        ' Ten visible rows match the ten items, so the whole list shows at once.
        cmbCombo.MaxDropDownItems = 10

        ' Selecting index 0 makes cmbCombo.Text a listed token straight away, so the Evaluate
        ' functions never read an empty selection right after a type change.
        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillCCUCounters
    '
    ' COMMENTS: Fills the combo with cpu counters
    '
    ' PARAMETERS: Combobox to fill
    '   
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub FillCCUCounters(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        ' Produces K0 through K9. As with the variables, the Evaluate functions keep only the
        ' digit after K.
        Dim i As Integer
        cmbCombo.Items.Clear()
        For i = 0 To 9
            cmbCombo.Items.Add("K" & i.ToString)
        Next
        cmbCombo.MaxDropDownItems = 10

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillFileVariables
    '
    ' COMMENTS: Fills the combo with file variables
    '
    ' PARAMETERS: Combobox to fill
    '    
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub FillFileVariables(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        ' Lower-case v0 to v4 keep these items distinct from the upper-case CCU list.
        Dim i As Integer
        cmbCombo.Items.Clear()
        For i = 0 To 4
            cmbCombo.Items.Add("v" & i.ToString)
        Next
        ' The limit of 10 is larger than the five items, so all of them are visible.
        cmbCombo.MaxDropDownItems = 10

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillFileCounters
    '
    ' COMMENTS: Fills the combo with file counters
    '
    ' PARAMETERS: Combobox to fill
    '    
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub FillFileCounters(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        ' Produces k0 to k4. For this type the Evaluate functions use Substring(1), which for
        ' these items is the same single digit.
        Dim i As Integer
        cmbCombo.Items.Clear()
        For i = 0 To 4
            cmbCombo.Items.Add("k" & i.ToString)
        Next
        cmbCombo.MaxDropDownItems = 10

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillShift
    '
    ' COMMENTS: Fills the combo with shift data
    '
    ' PARAMETERS: Combobox to fill
    '      
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub FillShift(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        cmbCombo.Items.Clear()
        ' Q is the only item and is selected right below, so this type needs no real choice from
        ' the user.
        cmbCombo.Items.Add("Q")
        cmbCombo.MaxDropDownItems = 1

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillDateTimeCodes
    '
    ' COMMENTS: Fills the combo with datetime codes
    '
    ' PARAMETERS: Combobox to fill
    '      
    ' RETURNS: None
    '-------------------------------------------------------------------------------
    Private Sub FillDateTimeCodes(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        cmbCombo.Items.Clear()
        ' Each code added here has a matching case in the DateTimeCode branch of
        ' EvaluateDataElement1 and 2. A code without such a case would make those functions return
        ' Nothing.
        cmbCombo.Items.Add("YS")
        cmbCombo.Items.Add("MS")
        cmbCombo.Items.Add("DS")
        cmbCombo.Items.Add("JS")
        cmbCombo.Items.Add("HS")
        cmbCombo.MaxDropDownItems = 5

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillDateTime
    '
    ' COMMENTS: Fills the combo with datetime
    '
    ' PARAMETERS: Combobox to fill
    '    
    ' RETURNS: None
    '-------------------------------------------------------------------------------    
    Private Sub FillDateTime(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        cmbCombo.Items.Clear()
        ' Eleven formats. Later, YY and Y map to the YYYY keyword and m maps to mm, while the
        ' chosen text is still appended after Chr(10).
        cmbCombo.Items.Add("DD")
        cmbCombo.Items.Add("MM")
        cmbCombo.Items.Add("YYYY")
        cmbCombo.Items.Add("YY")
        cmbCombo.Items.Add("Y")
        cmbCombo.Items.Add("hh")
        cmbCombo.Items.Add("mm")
        cmbCombo.Items.Add("m")
        cmbCombo.Items.Add("ss")
        cmbCombo.Items.Add("WW")
        cmbCombo.Items.Add("CCC")
        ' Eleven rows show every format without scrolling.
        cmbCombo.MaxDropDownItems = 11

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillDatabase
    '
    ' COMMENTS: Fills the combo with the databases by 100
    '
    ' PARAMETERS: Combobox to fill
    '
    ' RETURNS: None
    '-------------------------------------------------------------------------------    
    Private Sub FillDatabase(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        Dim i As Integer
        cmbCombo.Items.Clear()
        ' Numbering starts at 1, so the list runs F1 to F100 and index 0 selects F1.
        For i = 1 To 100
            cmbCombo.Items.Add("F" & i.ToString)
        Next
        ' Only 20 of the 100 entries are visible at once; the rest scroll.
        cmbCombo.MaxDropDownItems = 20

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillProduction
    '
    ' COMMENTS: Fills the combo with the production variables
    '
    ' PARAMETERS: Combobox to fill
    '    
    ' RETURNS: None
    '-------------------------------------------------------------------------------    
    Private Sub FillProduction(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        Dim i As Integer
        cmbCombo.Items.Clear()
        ' Builds P1 to P100 the same way as the database list, with F1 replaced by P1 as the first
        ' selection.
        For i = 1 To 100
            cmbCombo.Items.Add("P" & i.ToString)
        Next
        cmbCombo.MaxDropDownItems = 20

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillMarkingData
    '
    ' COMMENTS: Fills the combo with markingdatas
    '
    ' PARAMETERS: Combobox to fill
    '    
    ' RETURNS: None
    '-------------------------------------------------------------------------------    
    Private Sub FillMarkingData(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        cmbCombo.Items.Clear()
        ' MD is the only item, and EvaluateDataElement1 and 2 ignore the combo text for this type.
        cmbCombo.Items.Add("MD")
        cmbCombo.MaxDropDownItems = 1

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: FillMachine
    '
    ' COMMENTS: Fills the combo with machine data
    '
    ' PARAMETERS: Combobox to fill
    '      
    ' RETURNS: None
    '-------------------------------------------------------------------------------    
    Private Sub FillMachine(ByVal cmbCombo As System.Windows.Forms.ComboBox)

        cmbCombo.Items.Clear()
        ' Each token needs a matching case in the Machine branch of the EvaluateDataElement
        ' functions; without one, those functions return Nothing.
        cmbCombo.Items.Add("MAC")
        cmbCombo.Items.Add("IP")
        cmbCombo.Items.Add("SN")
        cmbCombo.Items.Add("UN")
        cmbCombo.Items.Add("HN")
        cmbCombo.MaxDropDownItems = 5

        cmbCombo.SelectedIndex = 0

    End Sub

    '===============================================================================
    ' NAME: EvaluateDataString1()
    '
    ' COMMENTS: Evaluate the special characters we need to identificate for the 
    '           database program
    '     
    ' PARAMETERS: None
    '     
    ' RETURNS: String
    '-------------------------------------------------------------------------------
    Private Function EvaluateDataString1() As String

        ' Uses raw indices instead of DataTypes members. Index 0 returns the typed text as it is,
        ' and 1 to 11 wrap the combo text in square brackets, so combo text F12 becomes [F12]. Any
        ' other index, including -1 when no type is selected, leaves the Select without a Return,
        ' so the function returns Nothing.
        Select Case cmbDataType1.SelectedIndex
            Case 0 ' String
                ' Typed text gets no brackets, so an empty box yields an empty string here.
                Return txtDataElement1.Text
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11 ' other (not string)
                ' Example: a CCU counter selection K3 gives [K3], and DD gives [DD].
                Return "[" & cmbDataElement1.Text & "]"
        End Select

    End Function

    '===============================================================================
    ' NAME: EvaluateDataString2
    '
    ' COMMENTS: Evaluate the special characters we need to identificate for the 
    '           database program
    '
    ' PARAMETERS: None
    '    
    ' RETURNS: String
    '-------------------------------------------------------------------------------
    Private Function EvaluateDataString2() As String

        ' Same mapping for slot 2: index 0 gives txtDataElement2's text, 1 to 11 give the combo
        ' text in brackets, and any other index returns Nothing.
        Select Case cmbDataType2.SelectedIndex
            Case 0 ' String
                Return txtDataElement2.Text
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11 ' other (not string)
                Return "[" & cmbDataElement2.Text & "]"
        End Select

    End Function

    '===============================================================================
    ' NAME: EvaluateDataString3()
    '
    ' COMMENTS: Evaluate the special characters we need to identificate for the 
    '           database program
    '
    ' PARAMETERS: None
    '     
    ' RETURNS: String
    '-------------------------------------------------------------------------------
    Private Function EvaluateDataString3() As String

        ' Same mapping for slot 3: index 0 gives txtDataElement3's text, 1 to 11 give the combo
        ' text in brackets, and any other index returns Nothing.
        Select Case cmbDataType3.SelectedIndex
            Case 0 ' String
                Return txtDataElement3.Text
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11 ' other (not string)
                Return "[" & cmbDataElement3.Text & "]"
        End Select

    End Function

    '===============================================================================
    ' NAME: EvaluateDataElement1
    '
    ' COMMENTS: Evaluate the data type and construct the appropriad string for the 
    ' file UID
    '
    ' PARAMETERS: None
    '     
    ' RETURNS: String
    '-------------------------------------------------------------------------------
    Private Function EvaluateDataElement1() As String

        ' Every result except keyboard data has the form Chr(12), a keyword, Chr(10), then a value
        ' taken from the combo text. Keyboard data passes the typed text through with no markers.
        ' If no outer or inner case matches, no Return runs and the function returns Nothing.
        Select Case cmbDataType1.SelectedIndex
            Case DataTypes.KeyboardData
                Return txtDataElement1.Text
            Case DataTypes.CCUVariable
                ' Substring(1, 1) keeps the one character after the prefix letter, so V7 gives
                ' Chr(12) & "UCVariable" & Chr(10) & "7". One digit is enough because the combo
                ' only holds V0 to V9.
                Return (Chr(12) & "UCVariable" & Chr(10) & cmbDataElement1.Text.Substring(1, 1))
            Case DataTypes.CCUCounter
                ' K3 gives Chr(12) & "Counter" & Chr(10) & "3".
                Return (Chr(12) & "Counter" & Chr(10) & cmbDataElement1.Text.Substring(1, 1))
            Case DataTypes.FileVariable
                ' v2 gives Chr(12) & "FileVariable" & Chr(10) & "2".
                Return (Chr(12) & "FileVariable" & Chr(10) & cmbDataElement1.Text.Substring(1, 1))
            Case DataTypes.FileCounter
                ' Substring(1) keeps everything after the first character, which gives the same
                ' digit as Substring(1, 1) for k0 to k4.
                Return (Chr(12) & "FileCounter" & Chr(10) & cmbDataElement1.Text.Substring(1))
            Case DataTypes.Shift
                ' The full combo text is appended, so the result is Chr(12) & "Q" & Chr(10) & "Q".
                Return (Chr(12) & "Q" & Chr(10) & cmbDataElement1.Text)
            Case DataTypes.DateTimeCode
                ' The keyword and the appended value are both the selected code, so YS yields
                ' Chr(12) & "YS" & Chr(10) & "YS".
                Select Case cmbDataElement1.Text
                    Case "YS"
                        Return (Chr(12) & "YS" & Chr(10) & cmbDataElement1.Text)
                    Case "MS"
                        Return (Chr(12) & "MS" & Chr(10) & cmbDataElement1.Text)
                    Case "DS"
                        Return (Chr(12) & "DS" & Chr(10) & cmbDataElement1.Text)
                    Case "JS"
                        Return (Chr(12) & "JS" & Chr(10) & cmbDataElement1.Text)
                    Case "HS"
                        Return (Chr(12) & "HS" & Chr(10) & cmbDataElement1.Text)
                End Select
            Case DataTypes.DateTime
                Select Case cmbDataElement1.Text
                    Case "DD"
                        Return (Chr(12) & "DD" & Chr(10) & cmbDataElement1.Text)
                    Case "MM"
                        Return (Chr(12) & "MM" & Chr(10) & cmbDataElement1.Text)
                    Case "YYYY"
                        Return (Chr(12) & "YYYY" & Chr(10) & cmbDataElement1.Text)
                    Case "YY"
                        ' YY keeps the YYYY keyword but appends YY, giving Chr(12) & "YYYY" &
                        ' Chr(10) & "YY". Within the result, only the part after Chr(10) differs
                        ' between YYYY, YY and Y.
                        Return (Chr(12) & "YYYY" & Chr(10) & cmbDataElement1.Text)
                    Case "Y"
                        Return (Chr(12) & "YYYY" & Chr(10) & cmbDataElement1.Text)
                    Case "hh"
                        Return (Chr(12) & "hh" & Chr(10) & cmbDataElement1.Text)
                    Case "mm"
                        Return (Chr(12) & "mm" & Chr(10) & cmbDataElement1.Text)
                    Case "m"
                        ' m shares the mm keyword the same way, giving Chr(12) & "mm" & Chr(10) &
                        ' "m".
                        Return (Chr(12) & "mm" & Chr(10) & cmbDataElement1.Text)
                    Case "ss"
                        Return (Chr(12) & "ss" & Chr(10) & cmbDataElement1.Text)
                    Case "WW"
                        Return (Chr(12) & "WW" & Chr(10) & cmbDataElement1.Text)
                    Case "CCC"
                        Return (Chr(12) & "CCC" & Chr(10) & cmbDataElement1.Text)
                End Select
            Case DataTypes.Database
                ' Substring(1) is needed here because the numbers reach three digits: F100 gives
                ' 100, where Substring(1, 1) would give only 1.
                Return (Chr(12) & "Database" & Chr(10) & cmbDataElement1.Text.Substring(1))
            Case DataTypes.Production
                ' P45 gives Chr(12) & "Production" & Chr(10) & "45".
                Return (Chr(12) & "Production" & Chr(10) & cmbDataElement1.Text.Substring(1))
            Case DataTypes.MarkingData
                ' Nothing follows Chr(10) here, since MD is the only choice for this type.
                Return (Chr(12) & "MD" & Chr(10))
            Case DataTypes.Machine
                ' As with the date codes, the keyword and the appended value are the same token,
                ' so IP gives Chr(12) & "IP" & Chr(10) & "IP".
                Select Case cmbDataElement1.Text
                    Case "MAC"
                        Return (Chr(12) & "MAC" & Chr(10) & cmbDataElement1.Text)
                    Case "IP"
                        Return (Chr(12) & "IP" & Chr(10) & cmbDataElement1.Text)
                    Case "SN"
                        Return (Chr(12) & "SN" & Chr(10) & cmbDataElement1.Text)
                    Case "UN"
                        Return (Chr(12) & "UN" & Chr(10) & cmbDataElement1.Text)
                    Case "HN"
                        Return (Chr(12) & "HN" & Chr(10) & cmbDataElement1.Text)
                End Select
        End Select

    End Function

    '===============================================================================
    ' NAME: EvaluateDataElement2
    '
    ' COMMENTS: Evaluate the data type and construct the appropriad string for the 
    ' file UID 
    '
    ' PARAMETERS: None
    '     
    ' RETURNS: String
    '-------------------------------------------------------------------------------
    Private Function EvaluateDataElement2() As String

        ' Builds the same Chr(12) keyword Chr(10) value strings as EvaluateDataElement1, reading
        ' slot 2's type combo, text box and element combo. An unmatched type or token returns
        ' Nothing.
        Select Case cmbDataType2.SelectedIndex
            Case DataTypes.KeyboardData
                Return txtDataElement2.Text
            Case DataTypes.CCUVariable
                ' V7 in slot 2 gives Chr(12) & "UCVariable" & Chr(10) & "7"; only one digit is
                ' kept.
                Return (Chr(12) & "UCVariable" & Chr(10) & cmbDataElement2.Text.Substring(1, 1))
            Case DataTypes.CCUCounter
                Return (Chr(12) & "Counter" & Chr(10) & cmbDataElement2.Text.Substring(1, 1))
            Case DataTypes.FileVariable
                Return (Chr(12) & "FileVariable" & Chr(10) & cmbDataElement2.Text.Substring(1, 1))
            Case DataTypes.FileCounter
                ' Substring(1) keeps the rest after k, which is one digit for k0 to k4.
                Return (Chr(12) & "FileCounter" & Chr(10) & cmbDataElement2.Text.Substring(1))
            Case DataTypes.Shift
                Return (Chr(12) & "Q" & Chr(10) & cmbDataElement2.Text)
            Case DataTypes.DateTimeCode
                Select Case cmbDataElement2.Text
                    Case "YS"
                        Return (Chr(12) & "YS" & Chr(10) & cmbDataElement2.Text)
                    Case "MS"
                        Return (Chr(12) & "MS" & Chr(10) & cmbDataElement2.Text)
                    Case "DS"
                        Return (Chr(12) & "DS" & Chr(10) & cmbDataElement2.Text)
                    Case "JS"
                        Return (Chr(12) & "JS" & Chr(10) & cmbDataElement2.Text)
                    Case "HS"
                        Return (Chr(12) & "HS" & Chr(10) & cmbDataElement2.Text)
                End Select
            Case DataTypes.DateTime
                Select Case cmbDataElement2.Text
                    Case "DD"
                        Return (Chr(12) & "DD" & Chr(10) & cmbDataElement2.Text)
                    Case "MM"
                        Return (Chr(12) & "MM" & Chr(10) & cmbDataElement2.Text)
                    Case "YYYY"
                        Return (Chr(12) & "YYYY" & Chr(10) & cmbDataElement2.Text)
                    Case "YY"
                        ' YY and Y both use the YYYY keyword, and only the appended text tells
                        ' them apart.
                        Return (Chr(12) & "YYYY" & Chr(10) & cmbDataElement2.Text)
                    Case "Y"
                        Return (Chr(12) & "YYYY" & Chr(10) & cmbDataElement2.Text)
                    Case "hh"
                        Return (Chr(12) & "hh" & Chr(10) & cmbDataElement2.Text)
                    Case "mm"
                        Return (Chr(12) & "mm" & Chr(10) & cmbDataElement2.Text)
                    Case "m"
                        ' m uses the mm keyword and keeps m after Chr(10).
                        Return (Chr(12) & "mm" & Chr(10) & cmbDataElement2.Text)
                    Case "ss"
                        Return (Chr(12) & "ss" & Chr(10) & cmbDataElement2.Text)
                    Case "WW"
                        Return (Chr(12) & "WW" & Chr(10) & cmbDataElement2.Text)
                    Case "CCC"
                        Return (Chr(12) & "CCC" & Chr(10) & cmbDataElement2.Text)
                End Select
            Case DataTypes.Database
                ' F100 gives 100 because Substring(1) keeps every remaining digit.
                Return (Chr(12) & "Database" & Chr(10) & cmbDataElement2.Text.Substring(1))
            Case DataTypes.Production
                Return (Chr(12) & "Production" & Chr(10) & cmbDataElement2.Text.Substring(1))
            Case DataTypes.MarkingData
                ' No value follows Chr(10) for marking data.
                Return (Chr(12) & "MD" & Chr(10))
            Case DataTypes.Machine
                Select Case cmbDataElement2.Text
                    Case "MAC"
                        Return (Chr(12) & "MAC" & Chr(10) & cmbDataElement2.Text)
                    Case "IP"
                        Return (Chr(12) & "IP" & Chr(10) & cmbDataElement2.Text)
                    Case "SN"
                        Return (Chr(12) & "SN" & Chr(10) & cmbDataElement2.Text)
                    Case "UN"
                        Return (Chr(12) & "UN" & Chr(10) & cmbDataElement2.Text)
                    Case "HN"
                        Return (Chr(12) & "HN" & Chr(10) & cmbDataElement2.Text)
                End Select
        End Select
    End Function


#End Region
End Class
