Partial Public Class frmUIDWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds two forms of the identifier side by side. txtUIDString gets a readable form with
    ''' bracketed separator names, and m_UIDString gets an encoded form for the marking layout. Both
    ''' forms receive the same record-end and transmission-end tail after the format switch, so
    ''' every branch writes only the part up to its last data element.
    ''' </summary>
    Private Sub btnGenerateUIDString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateUIDString.Click
        ' Cleared first because every branch below appends to the display with &= instead of
        ' assigning it, and the tail at the end appends again.
        txtUIDString.Text = ""

        ' The boxes are checked in order 1, 2, 3, and only while visible, so a hidden box is never
        ' validated. The first failing check ends the handler. Because the display was already
        ' cleared, a failed check leaves it empty, while m_UIDString is not touched and still
        ' holds whatever the last complete run built.
        If (txtDataElement1.Visible AndAlso Not ControlTB1Format()) Then
            ' Returning here also skips the format switch and the [RS][EOT] tail, so no Evaluate
            ' call runs for any box once a check fails. ControlTB1Format is reached only when box
            ' 1 is visible, because AndAlso does not evaluate its right side once Visible is
            ' False.
            Exit Sub
        End If

        ' Box 2 is tested only after box 1 has passed or was hidden. Suppose box 1 is visible and
        ' valid, box 2 is hidden and box 3 is visible but rejected. Then ControlTB1Format and
        ' ControlTB3Format run, ControlTB2Format never does, and the handler leaves at the third
        ' check.
        If (txtDataElement2.Visible AndAlso Not ControlTB2Format()) Then
            Exit Sub
        End If

        ' Which boxes get checked depends only on their Visible state here. Which elements get
        ' read depends only on the case branch chosen below, through the Evaluate calls that
        ' branch makes.
        If (txtDataElement3.Visible AndAlso Not ControlTB3Format()) Then
            Exit Sub
        End If

        ' m_UIDFormat selects the header. Format 0 gives 05 with no leading [)> item, 1 gives 06,
        ' 2 gives DD and 3 gives 12. The same identifier constants appear under several formats,
        ' so a case only has meaning inside its own format block. When no format or identifier
        ' case matches, nothing is assigned to m_UIDString here. It then keeps the text of the
        ' previous run, the tail below is appended to it, and the display shows only [RS][EOT].
        Select Case m_UIDFormat

            ' Each Case compares m_UIDFormat with one FormatEnum member, and only the first equal
            ' member runs. All four blocks share one shape: an inner Select on the combo text,
            ' then one display line and one layout line per identifier, built from the same
            ' identifier text and the same element order.
            Case FormatEnum.HRI

                ' Format 0 starts directly with the RS item and has no [)> free text item in
                ' front, unlike formats 1 to 3. For DI_8002 with a first element shown as A, the
                ' display ends up as [RS]05[GS]8002A[RS][EOT].
                Select Case cmbDataIdentifier.Text

                    ' The inner match uses the combo's current Text, so the text must equal the
                    ' case value exactly. A trailing space or a different spelling falls through
                    ' every case of this block.
                    Case DI_8002
                        ' The 8002, 8003 and 8004 branches differ only in their identifier text.
                        ' Each one reads element 1 alone, so boxes 2 and 3 are not read here even
                        ' when they are visible and were checked above.
                        txtUIDString.Text &= "[RS]05[GS]8002" & EvaluateDataString1()
                        ' Each branch assigns m_UIDString with =, not &=, so the layout string is
                        ' rebuilt from scratch on every match. RS and GS appear as the words
                        ' themselves, written as a kind and a value, never as the ASCII separator
                        ' characters. This line and the display line above must change together:
                        ' the display uses EvaluateDataString1 and this one uses
                        ' EvaluateDataElement1, and the identifier text must match in both.
                        m_UIDString = "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "05" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "8002" & EvaluateDataElement1()
                    ' A format 0 single-element layout holds four items before the tail: the RS
                    ' item, the 05 free text item, the GS item, and the free text item holding the
                    ' identifier and the element. The tail brings the total to six.
                    Case DI_8003
                        txtUIDString.Text &= "[RS]05[GS]8003" & EvaluateDataString1()
                        m_UIDString = "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "05" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "8003" & EvaluateDataElement1()
                    Case DI_8004
                        txtUIDString.Text &= "[RS]05[GS]8004" & EvaluateDataString1()
                        m_UIDString = "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "05" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "8004" & EvaluateDataElement1()
                    ' Element 2 is read only in the two-element and three-element branches. If
                    ' EvaluateDataString1 returns A and EvaluateDataString2 returns B, the display
                    ' becomes [RS]05[GS]01A[GS]21B[RS][EOT].
                    Case DI_0121
                        txtUIDString.Text &= "[RS]05[GS]01" & EvaluateDataString1() & "[GS]21" & EvaluateDataString2()
                        ' Each further data element adds its own GS item before its identifier. A
                        ' two-element result such as this one therefore holds two GS items, and
                        ' the display shows a matching [GS] before 21. Element 1 follows 01 and
                        ' element 2 follows 21.
                        m_UIDString = "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "05" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "01" & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "21" & EvaluateDataElement2()
                    ' CUSTOM1, CUSTOM12 and CUSTOM123 take one, two and three elements. Each
                    ' element is preceded by the custom entry with the same number, so Custom2
                    ' always sits before element 2 and Custom3 before element 3.
                    Case CUSTOM1
                        txtUIDString.Text &= "[RS]05[GS]" & m_ApplicationsParameters.UID05Custom.Custom1.Content & EvaluateDataString1()
                        ' Custom identifiers for this format come from UID05Custom. The 06, DD and
                        ' 12 blocks read UID06Custom, UIDDDCustom and UID12Custom respectively, so
                        ' the same CUSTOM entry yields different text per format. The stored
                        ' content is inserted as it stands, with no space added. The fixed DD and
                        ' 12 identifiers, by contrast, carry a trailing space, as in CAG followed
                        ' by a space.
                        m_UIDString = "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "05" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID05Custom.Custom1.Content & EvaluateDataElement1()
                    ' If Custom2.Content is empty, the second GS item still appears and its free
                    ' text value is element 2 alone; the display likewise shows [GS] followed
                    ' directly by element 2. A Content of Nothing adds no characters, because the
                    ' VB & operator treats Nothing as an empty string.
                    Case CUSTOM12
                        txtUIDString.Text &= "[RS]05[GS]" & m_ApplicationsParameters.UID05Custom.Custom1.Content & EvaluateDataString1() & "[GS]" & m_ApplicationsParameters.UID05Custom.Custom2.Content & EvaluateDataString2()
                        m_UIDString = "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "05" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID05Custom.Custom1.Content & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID05Custom.Custom2.Content & EvaluateDataElement2()
                    ' The three-element custom layout for format 0 holds eight items before the
                    ' tail: RS, the 05 free text item, then a GS item and a free text item for
                    ' each of the three elements. This kind, Chr(10), value, Chr(12) structure
                    ' holds only while the custom contents and the element values contain neither
                    ' Chr(10) nor Chr(12).
                    Case CUSTOM123
                        txtUIDString.Text &= "[RS]05[GS]" & m_ApplicationsParameters.UID05Custom.Custom1.Content & EvaluateDataString1() & "[GS]" & m_ApplicationsParameters.UID05Custom.Custom2.Content & EvaluateDataString2() & "[GS]" & m_ApplicationsParameters.UID05Custom.Custom3.Content & EvaluateDataString3()
                        m_UIDString = "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "05" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID05Custom.Custom1.Content & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID05Custom.Custom2.Content & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID05Custom.Custom3.Content & EvaluateDataElement3()
                End Select

            ' Format 1 uses 06 as its header item. Its identifiers carry no trailing space, so the
            ' element value follows the identifier directly, as in 1B then element 1.
            Case FormatEnum.UID

                ' Format 1 has its own identifier list. The CAG, DUN, MFR, SPL and EUC identifiers
                ' of formats 2 and 3 have no case in this block, and the CUSTOM entries here read
                ' UID06Custom only.
                Select Case cmbDataIdentifier.Text

                    ' A single-element branch of this block builds five items before the tail:
                    ' [)>, RS, the 06 item, GS and the value item. The tail makes seven. If
                    ' EvaluateDataString1 returns X, the display reads [)>[RS]06[GS]1BX[RS][EOT].
                    Case DI_1B
                        txtUIDString.Text &= "[)>[RS]06[GS]1B" & EvaluateDataString1()
                        ' Formats 1 to 3 begin with [)> as a free text item closed by Chr(12),
                        ' followed by the RS item. The header, here 06, then follows as its own
                        ' free text item before the first GS.
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "1B" & EvaluateDataElement1()
                    Case DI_5B
                        txtUIDString.Text &= "[)>[RS]06[GS]5B" & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "5B" & EvaluateDataElement1()
                    Case "I"
                        txtUIDString.Text &= "[)>[RS]06[GS]I" & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "I" & EvaluateDataElement1()
                    ' In 18S, 22S and 25S the identifier written into the output is the literal
                    ' text inside the two strings, not the constant. Changing an identifier
                    ' therefore means editing both the display string and the layout string of the
                    ' branch.
                    Case DI_18S
                        txtUIDString.Text &= "[)>[RS]06[GS]18S" & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "18S" & EvaluateDataElement1()
                    Case DI_22S
                        txtUIDString.Text &= "[)>[RS]06[GS]22S" & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "22S" & EvaluateDataElement1()
                    Case DI_25S
                        txtUIDString.Text &= "[)>[RS]06[GS]25S" & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "25S" & EvaluateDataElement1()
                    ' A three-element branch reads all three boxes. It uses EvaluateDataString1 to
                    ' 3 for the display and EvaluateDataElement1 to 3 for the layout, in that
                    ' order, matching the order in which the boxes were checked at the top.
                    Case DI_3V1PS
                        ' Among 3V, 12V, 17V and 18V only the first identifier changes. In the
                        ' three-element forms 1P always takes element 2 and S takes element 3,
                        ' while the two-element forms use S for element 2.
                        txtUIDString.Text &= "[)>[RS]06[GS]3V" & EvaluateDataString1() & "[GS]1P" & EvaluateDataString2() & "[GS]S" & EvaluateDataString3()
                        ' The three-element layout for format 1 holds nine items before the tail
                        ' and eleven after it: the [)> item, RS and the 06 item, then a GS item
                        ' and a free text item for each of 3V, 1P and S.
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "3V" & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "1P" & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "S" & EvaluateDataElement3()
                    Case DI_12V1PS
                        txtUIDString.Text &= "[)>[RS]06[GS]12V" & EvaluateDataString1() & "[GS]1P" & EvaluateDataString2() & "[GS]S" & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "12V" & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "1P" & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "S" & EvaluateDataElement3()
                    ' DI_12VS and DI_12V1PS share the 12V start, and only the combo text decides
                    ' between them. If EvaluateDataString1 returns A and EvaluateDataString2
                    ' returns B, this branch shows [)>[RS]06[GS]12VA[GS]SB[RS][EOT], and box 3 is
                    ' not read.
                    Case DI_12VS
                        txtUIDString.Text &= "[)>[RS]06[GS]12V" & EvaluateDataString1() & "[GS]S" & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "12V" & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "S" & EvaluateDataElement2()
                    Case DI_17V1PS
                        txtUIDString.Text &= "[)>[RS]06[GS]17V" & EvaluateDataString1() & "[GS]1P" & EvaluateDataString2() & "[GS]S" & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "17V" & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "1P" & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "S" & EvaluateDataElement3()
                    Case DI_17VS
                        txtUIDString.Text &= "[)>[RS]06[GS]17V" & EvaluateDataString1() & "[GS]S" & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "17V" & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "S" & EvaluateDataElement2()
                    Case DI_18V1PS
                        txtUIDString.Text &= "[)>[RS]06[GS]18V" & EvaluateDataString1() & "[GS]1P" & EvaluateDataString2() & "[GS]S" & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "18V" & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "1P" & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "S" & EvaluateDataElement3()
                    ' The format 1 custom branches match the format 0 ones except for the leading
                    ' [)> item, the 06 header and the UID06Custom source. A change to a stored
                    ' UID06Custom entry affects the output only when format 1 is selected.
                    Case CUSTOM1
                        txtUIDString.Text &= "[)>[RS]06[GS]" & m_ApplicationsParameters.UID06Custom.Custom1.Content & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID06Custom.Custom1.Content & EvaluateDataElement1()
                    Case CUSTOM12
                        txtUIDString.Text &= "[)>[RS]06[GS]" & m_ApplicationsParameters.UID06Custom.Custom1.Content & EvaluateDataString1() & "[GS]" & m_ApplicationsParameters.UID06Custom.Custom2.Content & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID06Custom.Custom1.Content & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID06Custom.Custom2.Content & EvaluateDataElement2()
                    ' Suppose Custom1 to Custom3 hold P, Q and R and the three display evaluations
                    ' return A, B and C. The display then reads
                    ' [)>[RS]06[GS]PA[GS]QB[GS]RC[RS][EOT].
                    Case CUSTOM123
                        txtUIDString.Text &= "[)>[RS]06[GS]" & m_ApplicationsParameters.UID06Custom.Custom1.Content & EvaluateDataString1() & "[GS]" & m_ApplicationsParameters.UID06Custom.Custom2.Content & EvaluateDataString2() & "[GS]" & m_ApplicationsParameters.UID06Custom.Custom3.Content & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "06" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID06Custom.Custom1.Content & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID06Custom.Custom2.Content & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID06Custom.Custom3.Content & EvaluateDataElement3()
                End Select

            ' Format 2 uses DD as its header item and, like format 3, writes each fixed identifier
            ' with a trailing space.
            Case FormatEnum.CAGEDIDUN

                ' In the multi-element branches of this block, element 1 always follows a leading
                ' CAG, DUN, MFR, SPL or EUC word. Elements 2 and 3 follow PNO, PNR, SEQ, SER or
                ' UCN, depending on the branch. UID, USN and UST read element 1 only.
                Select Case cmbDataIdentifier.Text

                    ' If the display evaluations return A, B and C, the display reads
                    ' [)>[RS]DD[GS]CAG A[GS]PNO B[GS]SEQ C[RS][EOT]. The space after each
                    ' identifier stays even when its element comes back empty.
                    Case DI_CAGPNOSEQ
                        txtUIDString.Text &= "[)>[RS]DD[GS]CAG " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        ' In the DD and 12 formats each identifier is followed by a space inside
                        ' its free text value, for example CAG, a space, then element 1; the
                        ' display line carries the same space. Three-element identifiers such as
                        ' this one read elements 1, 2 and 3 in that order, which are the three
                        ' boxes checked at the top.
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "CAG " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    ' The two-element DD branches read boxes 1 and 2 only. They build seven items
                    ' before the tail: [)>, RS and DD, then a GS item and a free text item for
                    ' each element. The tail makes nine.
                    Case DI_CAGSER
                        txtUIDString.Text &= "[)>[RS]DD[GS]CAG " & EvaluateDataString1() & "[GS]SER " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "CAG " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement2()
                    Case DI_CAGUCN
                        txtUIDString.Text &= "[)>[RS]DD[GS]CAG " & EvaluateDataString1() & "[GS]UCN " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "CAG " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UCN " & EvaluateDataElement2()
                    ' The DUN branches differ from the CAG ones only in their leading word.
                    ' Element positions and item counts are the same.
                    Case DI_DUNPNOSEQ
                        txtUIDString.Text &= "[)>[RS]DD[GS]DUN " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "DUN " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    Case DI_DUNSER
                        txtUIDString.Text &= "[)>[RS]DD[GS]DUN " & EvaluateDataString1() & "[GS]SER " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "DUN " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement2()
                    Case DI_DUNUCN
                        txtUIDString.Text &= "[)>[RS]DD[GS]DUN " & EvaluateDataString1() & "[GS]UCN " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "DUN " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UCN " & EvaluateDataElement2()
                    Case DI_MFRPNOSEQ
                        txtUIDString.Text &= "[)>[RS]DD[GS]MFR " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "MFR " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    ' This is the only DD branch whose element 2 follows PNR. The PNO branches
                    ' pair PNO with SEQ, while this one pairs PNR with SER.
                    Case DI_MFRPNRSER
                        txtUIDString.Text &= "[)>[RS]DD[GS]MFR " & EvaluateDataString1() & "[GS]PNR " & EvaluateDataString2() & "[GS]SER " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "MFR " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNR " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement3()
                    Case DI_MFRSER
                        txtUIDString.Text &= "[)>[RS]DD[GS]MFR " & EvaluateDataString1() & "[GS]SER " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "MFR " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement2()
                    Case DI_SPLPNOSEQ
                        txtUIDString.Text &= "[)>[RS]DD[GS]SPL " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SPL " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    Case DI_SPLUCN
                        txtUIDString.Text &= "[)>[RS]DD[GS]SPL " & EvaluateDataString1() & "[GS]UCN " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SPL " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UCN " & EvaluateDataElement2()
                    Case DI_EUCPNOSEQ
                        txtUIDString.Text &= "[)>[RS]DD[GS]EUC " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "EUC " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    Case DI_EUCSER
                        txtUIDString.Text &= "[)>[RS]DD[GS]EUC " & EvaluateDataString1() & "[GS]SER " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "EUC " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement2()
                    Case DI_EUCUCN
                        txtUIDString.Text &= "[)>[RS]DD[GS]EUC " & EvaluateDataString1() & "[GS]UCN " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "EUC " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UCN " & EvaluateDataElement2()
                    ' UID, USN and UST each take a single element. If EvaluateDataString1 returns
                    ' A, the display reads [)>[RS]DD[GS]UID A[RS][EOT], and the last value item of
                    ' the layout before the tail holds UID, a space, then A.
                    Case DI_UID
                        txtUIDString.Text &= "[)>[RS]DD[GS]UID " & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UID " & EvaluateDataElement1()
                    Case DI_USN
                        txtUIDString.Text &= "[)>[RS]DD[GS]USN " & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "USN " & EvaluateDataElement1()
                    Case DI_UST
                        txtUIDString.Text &= "[)>[RS]DD[GS]UST " & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UST " & EvaluateDataElement1()
                    ' These branches read UIDDDCustom, never UID12Custom, even though formats 2
                    ' and 3 otherwise list the same fixed identifiers.
                    Case CUSTOM1
                        txtUIDString.Text &= "[)>[RS]DD[GS]" & m_ApplicationsParameters.UIDDDCustom.Custom1.Content & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UIDDDCustom.Custom1.Content & EvaluateDataElement1()
                    Case CUSTOM12
                        txtUIDString.Text &= "[)>[RS]DD[GS]" & m_ApplicationsParameters.UIDDDCustom.Custom1.Content & EvaluateDataString1() & "[GS]" & m_ApplicationsParameters.UIDDDCustom.Custom2.Content & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UIDDDCustom.Custom1.Content & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UIDDDCustom.Custom2.Content & EvaluateDataElement2()
                    ' The three-element DD custom layout holds nine items before the tail: [)>, RS
                    ' and DD, then a GS item and a free text item for each of the three custom
                    ' entries with its element. The tail makes eleven.
                    Case CUSTOM123
                        txtUIDString.Text &= "[)>[RS]DD[GS]" & m_ApplicationsParameters.UIDDDCustom.Custom1.Content & EvaluateDataString1() & "[GS]" & m_ApplicationsParameters.UIDDDCustom.Custom2.Content & EvaluateDataString2() & "[GS]" & m_ApplicationsParameters.UIDDDCustom.Custom3.Content & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "DD" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UIDDDCustom.Custom1.Content & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UIDDDCustom.Custom2.Content & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UIDDDCustom.Custom3.Content & EvaluateDataElement3()
                End Select

            ' Format 3 lists the same identifiers as format 2 plus PNR alone and USN with PNR. Its
            ' custom entries read UID12Custom, and its header item is 12.
            Case FormatEnum.CAGEDIUID

                ' The branches this block shares with format 2 differ from their format 2
                ' counterparts only in the 12 header item. Each block holds its own copy, so an
                ' edit to one block leaves the other unchanged.
                Select Case cmbDataIdentifier.Text

                    ' If the display evaluations return A, B and C, the display reads
                    ' [)>[RS]12[GS]CAG A[GS]PNO B[GS]SEQ C[RS][EOT]. This is the DD example with
                    ' 12 in place of DD.
                    Case DI_CAGPNOSEQ
                        txtUIDString.Text &= "[)>[RS]12[GS]CAG " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "CAG " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    Case DI_CAGSER
                        txtUIDString.Text &= "[)>[RS]12[GS]CAG " & EvaluateDataString1() & "[GS]SER " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "CAG " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement2()
                    Case DI_CAGUCN
                        txtUIDString.Text &= "[)>[RS]12[GS]CAG " & EvaluateDataString1() & "[GS]UCN " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "CAG " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UCN " & EvaluateDataElement2()
                    Case DI_DUNPNOSEQ
                        txtUIDString.Text &= "[)>[RS]12[GS]DUN " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "DUN " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    Case DI_DUNSER
                        txtUIDString.Text &= "[)>[RS]12[GS]DUN " & EvaluateDataString1() & "[GS]SER " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "DUN " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement2()
                    Case DI_DUNUCN
                        txtUIDString.Text &= "[)>[RS]12[GS]DUN " & EvaluateDataString1() & "[GS]UCN " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "DUN " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UCN " & EvaluateDataElement2()
                    Case DI_MFRPNOSEQ
                        txtUIDString.Text &= "[)>[RS]12[GS]MFR " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "MFR " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    ' As in format 2, this is the only three-element branch without PNO. Element 2
                    ' follows PNR, the same identifier that the DI_PNR and DI_USNPNR branches
                    ' below use.
                    Case DI_MFRPNRSER
                        txtUIDString.Text &= "[)>[RS]12[GS]MFR " & EvaluateDataString1() & "[GS]PNR " & EvaluateDataString2() & "[GS]SER " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "MFR " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNR " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement3()
                    Case DI_MFRSER
                        txtUIDString.Text &= "[)>[RS]12[GS]MFR " & EvaluateDataString1() & "[GS]SER " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "MFR " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement2()
                    Case DI_SPLPNOSEQ
                        txtUIDString.Text &= "[)>[RS]12[GS]SPL " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SPL " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    Case DI_SPLUCN
                        txtUIDString.Text &= "[)>[RS]12[GS]SPL " & EvaluateDataString1() & "[GS]UCN " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SPL " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UCN " & EvaluateDataElement2()
                    Case DI_EUCPNOSEQ
                        txtUIDString.Text &= "[)>[RS]12[GS]EUC " & EvaluateDataString1() & "[GS]PNO " & EvaluateDataString2() & "[GS]SEQ " & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "EUC " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNO " & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SEQ " & EvaluateDataElement3()
                    Case DI_EUCSER
                        txtUIDString.Text &= "[)>[RS]12[GS]EUC " & EvaluateDataString1() & "[GS]SER " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "EUC " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "SER " & EvaluateDataElement2()
                    Case DI_EUCUCN
                        txtUIDString.Text &= "[)>[RS]12[GS]EUC " & EvaluateDataString1() & "[GS]UCN " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "EUC " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UCN " & EvaluateDataElement2()
                    Case DI_UID
                        txtUIDString.Text &= "[)>[RS]12[GS]UID " & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UID " & EvaluateDataElement1()
                    ' USN appears here as a single-element identifier and again in DI_USNPNR
                    ' below, where a PNR element follows it. The combo text alone decides which of
                    ' the two gets built.
                    Case DI_USN
                        txtUIDString.Text &= "[)>[RS]12[GS]USN " & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "USN " & EvaluateDataElement1()
                    ' PNR alone and USN with PNR have cases only in this block. Under format 2
                    ' those selections match no case, so m_UIDString is not reassigned there.
                    Case DI_PNR
                        ' If EvaluateDataString1 returns A, this shows [)>[RS]12[GS]PNR
                        ' A[RS][EOT]. PNR stands first here and reads element 1, while in
                        ' DI_USNPNR it reads element 2.
                        txtUIDString.Text &= "[)>[RS]12[GS]PNR " & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNR " & EvaluateDataElement1()
                    ' Element 1 follows USN and element 2 follows PNR; box 3 is not read. The
                    ' layout holds seven items before the tail and nine after it.
                    Case DI_USNPNR
                        txtUIDString.Text &= "[)>[RS]12[GS]USN " & EvaluateDataString1() & "[GS]PNR " & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "USN " & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "PNR " & EvaluateDataElement2()
                    ' UST comes after the PNR cases in this block. The order of cases matters only
                    ' when two case values are equal, because Select Case runs the first match.
                    Case DI_UST
                        txtUIDString.Text &= "[)>[RS]12[GS]UST " & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & "UST " & EvaluateDataElement1()
                    ' If UID12Custom.Custom1 holds P and EvaluateDataString1 returns A, the
                    ' display reads [)>[RS]12[GS]PA[RS][EOT], with nothing between P and A.
                    Case CUSTOM1
                        txtUIDString.Text &= "[)>[RS]12[GS]" & m_ApplicationsParameters.UID12Custom.Custom1.Content & EvaluateDataString1()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID12Custom.Custom1.Content & EvaluateDataElement1()
                    Case CUSTOM12
                        txtUIDString.Text &= "[)>[RS]12[GS]" & m_ApplicationsParameters.UID12Custom.Custom1.Content & EvaluateDataString1() & "[GS]" & m_ApplicationsParameters.UID12Custom.Custom2.Content & EvaluateDataString2()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID12Custom.Custom1.Content & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID12Custom.Custom2.Content & EvaluateDataElement2()
                    ' The three-element custom branch for format 3 reads all three UID12Custom
                    ' entries and all three boxes. Each entry is paired with the element of the
                    ' same number, exactly as in the 05, 06 and DD custom branches.
                    Case CUSTOM123
                        txtUIDString.Text &= "[)>[RS]12[GS]" & m_ApplicationsParameters.UID12Custom.Custom1.Content & EvaluateDataString1() & "[GS]" & m_ApplicationsParameters.UID12Custom.Custom2.Content & EvaluateDataString2() & "[GS]" & m_ApplicationsParameters.UID12Custom.Custom3.Content & EvaluateDataString3()
                        m_UIDString = "FreeText" & Chr(10) & "[)>" & Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "FreeText" & Chr(10) & "12" & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID12Custom.Custom1.Content & EvaluateDataElement1() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID12Custom.Custom2.Content & EvaluateDataElement2() & Chr(12) & "GS" & Chr(10) & "GS" & Chr(12) & "FreeText" & Chr(10) & m_ApplicationsParameters.UID12Custom.Custom3.Content & EvaluateDataElement3()
                End Select

        End Select

        ' The display tail is plain text. It mirrors the RS and EOT items that are added to
        ' m_UIDString on the next line.
        txtUIDString.Text &= "[RS][EOT]"
        ' Chr(12) opens this tail because every branch above leaves its last value item
        ' unterminated. The layout string is a run of items, each made of a kind, Chr(10), a value
        ' and Chr(12), and this line closes that final item before adding the RS and EOT items.
        ' For format 0 with DI_8002 and a first element E, the full string reads RS LF RS FF
        ' FreeText LF 05 FF GS LF GS FF FreeText LF 8002E FF RS LF RS FF EOT LF EOT FF, where LF
        ' is Chr(10) and FF is Chr(12). A branch that already ended in Chr(12) would produce an
        ' empty item here.
        m_UIDString &= Chr(12) & "RS" & Chr(10) & "RS" & Chr(12) & "EOT" & Chr(10) & "EOT" & Chr(12)
    End Sub

End Class
