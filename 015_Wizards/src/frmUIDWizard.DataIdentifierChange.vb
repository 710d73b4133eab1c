Imports System.Math
Imports ClearCore.Implementation

Partial Public Class frmUIDWizard
    Inherits System.Windows.Forms.Form

#Region "Identifier And Data Element Section Events"

    ''' <summary>
    ''' Reconfigures the three data element rows whenever the identifier changes. It branches on
    ''' m_UIDFormat first and then on the identifier text, so the same identifier text can set up
    ''' different fields under different formats. CUSTOM1, for example, reads its captions from four
    ''' different parameter sets depending on the format. If the text matches no case under the
    ''' current format, including when nothing is selected, every key filter is still removed.
    ''' Labels, lengths and visibility then stay as the previous identifier left them.
    ''' </summary>
    Private Sub cmbDataIdentifier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDataIdentifier.SelectedIndexChanged

        'only clear data element values for key strokes... data type combo clears map of cmbDataElement
        '--------------------------------------------------------------
        RemoveHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
        ' Together with the removal just above, these calls take both key filters off all three
        ' boxes before any case adds one back. Each AddHandler below adds one more subscription
        ' and each RemoveHandler takes one away, so this step keeps every box at no more than one
        ' filter. Without it, switching identifiers back and forth would stack handlers, and a box
        ' could run the numeric and the alphanumeric filter on the same key. Removing a handler
        ' that is not attached does nothing, so the first change after the form opens is safe.
        RemoveHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
        ' Row 3 is cleared even when the new identifier leaves it hidden, because one- and two-row
        ' cases never touch txtDataElement3's handlers. For example, after DI_3V1PS row 3 carries
        ' the alphanumeric filter. Switching to DI_12VS hides the row, but without this line the
        ' filter would stay attached. A later DI_17V1PS would then add a second copy, and each key
        ' typed in row 3 would pass through the filter twice.
        RemoveHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
        ' The numeric filter is removed along with the alphanumeric one because a box's filter
        ' depends on the identifier. Field 1 gets the numeric filter for GTIN, 3V, 12V, DUN and
        ' EUC and the alphanumeric filter everywhere else. Fields 2 and 3 always get the
        ' alphanumeric filter.
        RemoveHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
        ' Removing the numeric filter from rows 2 and 3 costs nothing when it is not attached. It
        ' keeps the reset symmetrical: whichever filter a later case adds to a row, that row
        ' starts this method with neither.
        RemoveHandler txtDataElement2.KeyPress, AddressOf NumericKeyPressOnly
        RemoveHandler txtDataElement3.KeyPress, AddressOf NumericKeyPressOnly
        '--------------------------------------------------------------
        Select Case m_UIDFormat
            ' The HRI branch has seven cases. The three concatenated UDI identifiers 8002, 8003
            ' and 8004 each use row 1 only. GTIN uses two rows, and the three custom identifiers
            ' use one, two or three. None of the non-custom cases here allows any of the three
            ' separators.
            Case FormatEnum.HRI
                ' Select Case compares the combo text to each constant as a string, and the first
                ' matching Case wins. An identifier added to the combo needs a Case with identical
                ' text in this format's branch, or it falls through with no filters attached.
                Select Case cmbDataIdentifier.Text

                    ' Visual Basic Case blocks do not fall through, so a match runs only its own
                    ' block. Each case must therefore set every property its layout needs rather
                    ' than rely on a neighbouring case to have set it.
                    Case DI_8002

                        'Concatenated, compact EPC UDI
                        bSlashAllowed = False
                        ' Each matched case in all four format branches assigns all three
                        ' separator flags, so the flags always describe the last identifier that
                        ' matched. An identifier with no Case, or an m_UIDFormat value outside the
                        ' four handled here, leaves the flags as the previous case set them.
                        bCommaAllowed = False
                        bDashAllowed = False
                        ' Tag is set next to MaxLength in every row that is shown, and in all
                        ' cases here it never exceeds MaxLength. The two are equal for GTIN
                        ' (14/14), "I" (17/17), 12V and DUN (9/9), and for 17V, CAG, MFR and SPL
                        ' (5/5). Elsewhere Tag is lower, as with 1 against 20 here. Tag is typed
                        ' Object, so code that reads it gets a boxed Integer back.
                        txtDataElement1.Tag = 1
                        ' MaxLength only limits what the user types or pastes. It neither trims
                        ' text already in the box nor stops code from assigning longer text. No
                        ' case here clears txtDataElement1.Text, so switching from 8003 (cap 30)
                        ' to 8002 (cap 20) can leave a 25-character value in row 1. The user can
                        ' shorten that value but cannot lengthen it.
                        txtDataElement1.MaxLength = 20
                        ' Both filters were removed from row 1 at the top, so this single add
                        ' leaves 8002's first row with exactly one KeyPress filter from this
                        ' method, the alphanumeric one.
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Concatened UIIs"
                        ' Row 1's data type combo is shown in every matched case of every format,
                        ' since each identifier uses at least row 1. The combos for rows 2 and 3
                        ' are shown or hidden case by case.
                        cmbDataType1.Visible = True
                        ' This reads back the Visible value it has just assigned, so it must come
                        ' before the combo line that reads it in turn. In each active row exactly
                        ' one of the text box and the element combo is shown. The text box shows
                        ' only when the row's data type combo is at index 0. Any other index shows
                        ' the element combo, including -1 when no data type is selected.
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        ' Unused rows are blanked by emptying the label text, not by hiding the
                        ' label. The label keeps whatever Visible state an earlier multi-row
                        ' identifier gave it. Hidden text boxes also keep the Tag and MaxLength of
                        ' the previous identifier, because only the rows that are shown get reset
                        ' here.
                        lblDataElement2.Text = ""
                        ' In unused rows both the text box and the element combo are hidden
                        ' outright instead of being derived from the data type index. So a row 2
                        ' data type left at index 0 by GTIN does not bring row 2's text box back
                        ' while 8002 is selected.
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        ' Every one- and two-row case in this method blanks row 3's caption the
                        ' same way. Moving from a three-row identifier to a shorter one therefore
                        ' leaves no stale caption beside the hidden inputs.
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' 8003 differs from 8002 only in row 1's sizing: Tag 14 and MaxLength 30
                    ' instead of 1 and 20. The caption, filter, separator flags and hidden rows
                    ' are the same.
                    Case DI_8003

                        'Concatenated, full EPC UDI
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = False
                        txtDataElement1.Tag = 14
                        txtDataElement1.MaxLength = 30
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Concatened UIIs"
                        cmbDataType1.Visible = True
                        ' For example, if row 1's data type combo is at index 0 when 8003 is
                        ' picked, the text box shows with its new 30-character cap. At any other
                        ' index the element combo shows, and the new cap applies to the hidden
                        ' box.
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' Apart from MaxLength, this block matches 8002 line for line, Tag 1 included.
                    Case DI_8004
                        'Concatenated, non-EPC UDI
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = False
                        txtDataElement1.Tag = 1
                        ' 32767 is the default MaxLength of a Windows Forms TextBox. This row is
                        ' therefore capped no tighter than an unconfigured box, unlike 20 for 8002
                        ' and 30 for 8003.
                        txtDataElement1.MaxLength = 32767
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Concatened UIIs"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' GTIN is the only non-custom layout under HRI that opens a second row. Row 1
                    ' takes the numeric filter and row 2 the alphanumeric one, so the two rows of
                    ' one identifier can accept different keys.
                    Case DI_0121
                        'GTIN
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = False
                        txtDataElement1.Tag = 14
                        txtDataElement1.MaxLength = 14
                        ' GTIN's first row uses the numeric filter and is 14 long in both Tag and
                        ' MaxLength. The row after it is alphanumeric up to 20.
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        ' Under HRI the GTIN rows are captioned with the bare codes "01" and "21".
                        ' The UID and CAGE layouts instead pair a code with a description, as in
                        ' "S - Serial Number".
                        lblDataElement1.Text = "01"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        ' Row 2 is fully reset here because a hidden box keeps the sizing of
                        ' whichever identifier last showed it. For example, after the HRI CUSTOM12
                        ' row 2 has MaxLength 256, and selecting GTIN brings it back to Tag 1 and
                        ' 20.
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 20
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        ' Multi-row cases set the label visible explicitly because single-row
                        ' cases only blank the label text and never hide it. A label hidden
                        ' elsewhere would otherwise stay hidden.
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "21"
                        cmbDataType2.Visible = True
                        ' Row 2 follows the same one-of-two rule as row 1 but reads its own data
                        ' type combo. The rows' data types are independent, so row 1 can show a
                        ' text box while row 2 shows an element combo.
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case CUSTOM1

                        'Custom
                        bSlashAllowed = True
                        ' Custom identifiers are the only ones in this method that allow the
                        ' comma. Every non-custom case in every format sets bCommaAllowed to
                        ' False.
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        ' Custom identifiers allow slash, comma and dash, and take up to 256
                        ' characters per row under every format. Tag stays at 1 for each row.
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        ' Custom captions are built as Content, then " - ", then Title. For
                        ' example, Content "9N" and Title "Lot" give "9N - Lot". Under HRI the
                        ' captions come from UID05Custom.
                        lblDataElement1.Text = m_ApplicationsParameters.UID05Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID05Custom.Custom1.Title
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' This case is the same as CUSTOM1 plus a second row captioned from Custom2.
                    ' The third row stays hidden.
                    Case CUSTOM12
                        'Custom
                        bSlashAllowed = True
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = m_ApplicationsParameters.UID05Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID05Custom.Custom1.Title
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 256
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = m_ApplicationsParameters.UID05Custom.Custom2.Content & " - " & m_ApplicationsParameters.UID05Custom.Custom2.Title
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' This is the only HRI case that uses all three rows, with captions from
                    ' Custom1, Custom2 and Custom3 in order.
                    Case CUSTOM123
                        'Custom
                        bSlashAllowed = True
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        ' Row 1 under CUSTOM123 gets the same 256 cap as under CUSTOM1 and
                        ' CUSTOM12. Moving among the three custom identifiers therefore never
                        ' tightens the limit on text already typed in row 1.
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = m_ApplicationsParameters.UID05Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID05Custom.Custom1.Title
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 256
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = m_ApplicationsParameters.UID05Custom.Custom2.Content & " - " & m_ApplicationsParameters.UID05Custom.Custom2.Title
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        ' Row 3 is set up in full before its visibility is derived: sizing,
                        ' filter, label visibility and caption. Every three-row case in this
                        ' method follows that order, so the row is complete by the time its text
                        ' box or element combo appears.
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 256
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        ' Custom3 is read only when CUSTOM123 is selected, here and in the
                        ' matching UID and CAGE blocks. CUSTOM1 and CUSTOM12 never touch it.
                        lblDataElement3.Text = m_ApplicationsParameters.UID05Custom.Custom3.Content & " - " & m_ApplicationsParameters.UID05Custom.Custom3.Title
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                End Select

            ' Under UID the custom captions come from UID06Custom instead of UID05Custom. The
            ' identifier list is otherwise separate from HRI, so a change to an HRI case does not
            ' reach these.
            Case FormatEnum.UID
                Select Case cmbDataIdentifier.Text

                    ' Under UID, DUN data goes in as a single 30-character alphanumeric row
                    ' captioned "Data String". The CAGE DUN layouts further down split it into a
                    ' 9-digit numeric enterprise row followed by 15-character rows.
                    Case DI_1B
                        'DUN 
                        bSlashAllowed = False
                        ' DI_1B allows no separator at all, while DI_5B, which shares its "Data
                        ' String" caption, allows the dash. The two identifiers otherwise differ
                        ' only in MaxLength, 30 against 35.
                        bCommaAllowed = False
                        bDashAllowed = False
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 30
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Data String"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_5B
                        'PICN
                        bSlashAllowed = False
                        bCommaAllowed = False
                        ' PICN is the only non-custom UID identifier without a product or serial
                        ' split that allows the dash. Slash and comma stay off.
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        ' 35 is the highest cap among the non-custom single-row UID identifiers.
                        ' The others run from 17 for "I", through 20 for 18S and 22S and 23 for
                        ' 25S, to 30 for 1B.
                        txtDataElement1.MaxLength = 35
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Data String"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' This case matches the literal text "I" rather than a named constant. The
                    ' combo must list exactly that text for the case to be reached, and renaming
                    ' the identifier constants will not affect it.
                    Case "I"
                        'Concatenated, non-EPC UDI
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = False
                        txtDataElement1.Tag = 17
                        ' Tag and MaxLength are both 17 here. It is the only single-row identifier
                        ' where the two match.
                        txtDataElement1.MaxLength = 17
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Concatenated UIIs"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' 18S and 22S share Tag 1, a 20-character cap and the same separator flags.
                    ' They differ only in caption: "UII not including IAC" against "Concatenated
                    ' UIIs".
                    Case DI_18S
                        'ISBT 128 Product Number
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = False
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 20
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        ' The same caption is used for row 1 of DI_USN, DI_UST and DI_USNPNR in
                        ' the CAGE branch. There the row has Tag 6 and the dash is allowed, while
                        ' here Tag is 1 and no separator is allowed.
                        lblDataElement1.Text = "UII not including IAC"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_22S
                        'HIBCC
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = False
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 20
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Concatenated UIIs"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' 25S matches 22S line for line except for MaxLength, which is 23 instead of
                    ' 20.
                    Case DI_25S
                        'HIBCC
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = False
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 23
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Concatenated UIIs"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' The four ...1PS cases are the three-row UID layouts. Each has an enterprise
                    ' identifier row, then "1P - Original Part Number" and "S - Serial Number",
                    ' the last two at Tag 1 with a 20-character cap. The ...VS cases drop the part
                    ' number row, move the serial caption up to row 2 and hide row 3.
                    Case DI_3V1PS

                        '3V Product Serial
                        bSlashAllowed = True
                        ' Under UID only the ...1PS and ...VS layouts allow the slash, and each of
                        ' them also allows the dash. None of them allows the comma.
                        bCommaAllowed = False
                        bDashAllowed = True
                        ' The 3V enterprise identifier uses the numeric filter with Tag 5 and
                        ' MaxLength 14. The 12V identifier in the next cases is numeric at 9/9.
                        txtDataElement1.Tag = 5
                        ' Among the UID enterprise rows, only 3V (5 and 14) and 18V (4 and 16)
                        ' have a Tag lower than MaxLength. 12V and 17V set both values to the same
                        ' number.
                        txtDataElement1.MaxLength = 14
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "3V - Entreprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 20
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "1P - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 20
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "S - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    ' 12V1PS differs from 3V1PS only in row 1: Tag and MaxLength of 9 instead of 5
                    ' and 14, and the caption. Rows 2 and 3 and the separator flags are the same.
                    Case DI_12V1PS
                        '12V Product Serial
                        bSlashAllowed = True
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 9
                        txtDataElement1.MaxLength = 9
                        ' The numeric filter acts on KeyPress, and text pasted through the box's
                        ' context menu raises no KeyPress. Such a paste is bounded only by the
                        ' 9-character MaxLength, not by the filter.
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "12V - Entreprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 20
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "1P - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 20
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "S - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    ' 12VS keeps 12V1PS's row 1 unchanged, relabels row 2 as the serial row and
                    ' hides row 3. Switching between the two therefore leaves row 1's text in
                    ' place under the same 9-character cap.
                    Case DI_12VS
                        '12V Unique Serial
                        bSlashAllowed = True
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 9
                        txtDataElement1.MaxLength = 9
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "12V - Entreprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 20
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "S - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_17V1PS
                        '17V Product Serial
                        bSlashAllowed = True
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        ' Unlike 3V and 12V, the 17V enterprise identifier uses the alphanumeric
                        ' filter. Its Tag and MaxLength are both 5.
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "17V - Entreprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 20
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "1P - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 20
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "S - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    ' 17VS pairs the 17V enterprise row with a single serial row and hides row 3.
                    ' It mirrors 12VS, using 17V's 5-character alphanumeric sizing.
                    Case DI_17VS
                        '17V Unique Serial
                        bSlashAllowed = True
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "17V - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 20
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "S - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_18V1PS
                        '18V Product Serial
                        bSlashAllowed = True
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 4
                        ' For 18V, Tag is 4 and MaxLength is 16. It is alphanumeric like 17V, with
                        ' the same 20-character part and serial rows.
                        txtDataElement1.MaxLength = 16
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "18V - Entreprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 20
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "1P - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 20
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "S - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                        'add missing handlers for custom identifiers
                    Case CUSTOM1
                        ' These custom cases mirror the HRI ones line for line, except that the
                        ' captions read UID06Custom. An edit to one group has to be repeated in
                        ' the other.
                        bSlashAllowed = True
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        ' UID06Custom supplies the captions here and in the UID CUSTOM12 and
                        ' CUSTOM123 blocks below. Custom1 feeds row 1, Custom2 row 2 and Custom3
                        ' row 3.
                        lblDataElement1.Text = m_ApplicationsParameters.UID06Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID06Custom.Custom1.Title
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case CUSTOM12
                        bSlashAllowed = True
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = m_ApplicationsParameters.UID06Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID06Custom.Custom1.Title
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 256
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = m_ApplicationsParameters.UID06Custom.Custom2.Content & " - " & m_ApplicationsParameters.UID06Custom.Custom2.Title
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case CUSTOM123
                        bSlashAllowed = True
                        ' The separator flags match those of every other custom case, so changing
                        ' format while a custom identifier is selected and then reselecting it
                        ' leaves the flags unchanged.
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = m_ApplicationsParameters.UID06Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID06Custom.Custom1.Title
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 256
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = m_ApplicationsParameters.UID06Custom.Custom2.Content & " - " & m_ApplicationsParameters.UID06Custom.Custom2.Title
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 256
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = m_ApplicationsParameters.UID06Custom.Custom3.Content & " - " & m_ApplicationsParameters.UID06Custom.Custom3.Title
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                End Select

            ' Both CAGE formats share one identifier list. The only difference between them is
            ' where the custom captions come from, chosen by the If blocks in the custom cases
            ' below.
            Case FormatEnum.CAGEDIUID, FormatEnum.CAGEDIDUN
                '18V Identifier
                Select Case cmbDataIdentifier.Text

                    ' Every CAGE-family identifier allows the dash only. Their part number and
                    ' serial rows hold up to 15 characters, against 20 in the UID layouts.
                    Case DI_CAGPNOSEQ
                        'CAGE/NATO ID's Serialized
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        ' CAG, MFR and SPL enterprise rows are exactly 5 characters, with Tag and
                        ' MaxLength both 5, and use the alphanumeric filter. The DUN and EUC
                        ' enterprise rows in this branch use the numeric filter instead.
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "CAG - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        ' The part and serial rows in this branch all have Tag 1 and a
                        ' 15-character cap, whichever enterprise row comes before them. A CAG,
                        ' DUN, MFR, SPL or EUC layout therefore differs from its siblings in row 1
                        ' and in the caption prefixes.
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "PNO - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 15
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "SEQ - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    ' The ...SER and ...UCN cases are the two-row forms. Each has the enterprise
                    ' row plus one 15-character serial row captioned "SER - Serial Number" or "UCN
                    ' - Serial Number", and row 3 hidden.
                    Case DI_CAGSER
                        'CAGE Serial
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "CAG - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Visible = True
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "SER - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' DI_CAGUCN ends with the same layout as DI_CAGSER except for row 2's caption.
                    Case DI_CAGUCN
                        'CAGE Unique Serial
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "CAG - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "UCN - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False


                    ' The DUN enterprise identifier uses the numeric filter with Tag and MaxLength
                    ' both 9. The same holds for DI_DUNSER and DI_DUNUCN.
                    Case DI_DUNPNOSEQ
                        'DUNS Product Seq
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 9
                        txtDataElement1.MaxLength = 9
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "DUN - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "PNO - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 15
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "SEQ - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    ' DI_DUNSER and DI_DUNUCN pair the 9-digit DUN row with a single serial row.
                    ' They differ from each other only in the caption prefix, SER or UCN.
                    Case DI_DUNSER
                        'DUNS Serial
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 9
                        txtDataElement1.MaxLength = 9
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "DUN - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "SER - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_DUNUCN
                        'DUNS Unique Serial
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 9
                        txtDataElement1.MaxLength = 9
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "DUN - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "UCN - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' The MFR layouts size and filter row 1 exactly as CAG does, 5 alphanumeric
                    ' characters, and change only the caption prefix. A value typed for a CAG
                    ' identifier therefore still fits the cap after switching to an MFR one.
                    Case DI_MFRPNOSEQ
                        'Manufacturer Serialized
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "MFR - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "PNO - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 15
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "SEQ - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    ' Among the non-custom three-row layouts in this branch, DI_MFRPNRSER alone
                    ' captions its middle row "PNR - Current Part Number" and its last row "SER"
                    ' rather than "PNO" and "SEQ". Its sizing matches the other three-row layouts.
                    Case DI_MFRPNRSER
                        'Manufacturer Serial with Part Number
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "MFR - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "PNR - Current Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 15
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "SER - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    ' DI_MFRSER is the two-row MFR form. It has the same layout as DI_CAGSER with
                    ' the MFR caption on row 1.
                    Case DI_MFRSER
                        'Manufacturer Serial only
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "MFR - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "SER - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' SPL layouts size row 1 as CAG and MFR do. DI_SPLPNOSEQ is the three-row
                    ' form, and DI_SPLUCN further down is the two-row one.
                    Case DI_SPLPNOSEQ
                        'Supplier Serialized
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "SPL - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "PNO - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 15
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "SEQ - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    Case DI_SPLUCN
                        'Supplier Unique Serial
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 5
                        txtDataElement1.MaxLength = 5
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "SPL - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "UCN - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_EUCPNOSEQ
                        'European UCN Serialized
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        ' The EUC enterprise identifier uses the numeric filter with Tag 6 and
                        ' MaxLength 13. The same holds for DI_EUCSER and DI_EUCUCN.
                        txtDataElement1.Tag = 6
                        ' With Tag 6 below MaxLength 13, EUC is the only numeric enterprise row in
                        ' this branch whose two values differ. DUN sets both to 9.
                        txtDataElement1.MaxLength = 13
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "EUC - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "PNO - Original Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        txtDataElement3.MaxLength = 15
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True
                        lblDataElement3.Text = "SEQ - Serial Number"
                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                    Case DI_EUCSER
                        'European UCN Serial
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 6
                        txtDataElement1.MaxLength = 13
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "EUC - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "SER - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_EUCUCN
                        'European UCN Unique Serial
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 6
                        txtDataElement1.MaxLength = 13
                        AddHandler txtDataElement1.KeyPress, AddressOf NumericKeyPressOnly
                        lblDataElement1.Text = "EUC - Enterprise Identifier"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 15
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True
                        lblDataElement2.Text = "UCN - Serial Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_UID
                        'Chapter 12 UID
                        bSlashAllowed = True
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 8
                        ' 46 is the largest cap in this method apart from the custom cases' 256
                        ' and 8004's 32767. Tag 8 is set alongside it, as in the other rows where
                        ' Tag and MaxLength differ.
                        txtDataElement1.MaxLength = 46
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "Concatened UIIs"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' DI_USN, DI_UST and DI_PNR are single-row layouts. USN and UST are identical,
                    ' caption included, and PNR differs only in its caption, "PNR - Part Number".
                    Case DI_USN
                        'Chapter 13 UID
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 6
                        ' USN, UST and PNR all use Tag 6 and MaxLength 20 on a single alphanumeric
                        ' row with the dash allowed.
                        txtDataElement1.MaxLength = 20
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "UII not including IAC"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_UST
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 6
                        txtDataElement1.MaxLength = 20
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "UII not including IAC"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    Case DI_PNR
                        'Chapter 13 UID
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 6
                        txtDataElement1.MaxLength = 20
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "PNR - Part Number"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' DI_USNPNR combines the two single-row layouts above it. Row 1 repeats DI_USN
                    ' and row 2 takes DI_PNR's caption, each at Tag 6 and 20 characters with the
                    ' alphanumeric filter.
                    Case DI_USNPNR
                        bSlashAllowed = False
                        bCommaAllowed = False
                        bDashAllowed = True
                        txtDataElement1.Tag = 6
                        txtDataElement1.MaxLength = 20
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement1.Text = "UII not including IAC"
                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        ' The second row repeats the first row's 6/20 sizing and filter.
                        txtDataElement2.Tag = 6
                        txtDataElement2.MaxLength = 20
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Text = "PNR - Part Number"
                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        ' DI_USNPNR is the only non-custom two-row case in this branch whose rows
                        ' have the same sizing. The other two-row cases pair a 5-, 9- or
                        ' 13-character enterprise row with a 15-character serial row.
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' The CAGE custom cases take captions from UID12Custom under CAGEDIUID and
                    ' from UIDDDCustom under CAGEDIDUN. Separators and lengths are the same as for
                    ' the other custom cases.
                    Case CUSTOM1

                        'Custom


                        bSlashAllowed = True
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly

                        ' Only CAGEDIUID and CAGEDIDUN reach this branch, so the If/ElseIf always
                        ' assigns a caption. If a third format is ever added to the shared Case
                        ' above, these blocks need a matching branch. Otherwise the caption keeps
                        ' the text from the previous identifier.
                        If m_UIDFormat = FormatEnum.CAGEDIUID Then
                            ' For example, with m_UIDFormat set to CAGEDIUID and
                            ' UID12Custom.Custom1 holding Content "ABC" and Title "Lot", row 1
                            ' reads "ABC - Lot". Under CAGEDIDUN the same selection reads
                            ' UIDDDCustom.Custom1 instead.
                            lblDataElement1.Text = m_ApplicationsParameters.UID12Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID12Custom.Custom1.Title
                        ElseIf m_UIDFormat = FormatEnum.CAGEDIDUN Then
                            lblDataElement1.Text = m_ApplicationsParameters.UIDDDCustom.Custom1.Content & " - " & m_ApplicationsParameters.UIDDDCustom.Custom1.Title
                        End If

                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        lblDataElement2.Text = ""
                        cmbDataType2.Visible = False
                        txtDataElement2.Visible = False
                        cmbDataElement2.Visible = False
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' CUSTOM12 in this branch opens rows 1 and 2 at 256 characters each and hides
                    ' row 3. That is the same layout as under HRI and UID, with only the caption
                    ' source depending on the format.
                    Case CUSTOM12

                        bSlashAllowed = True
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly

                        ' The same format test is repeated for each caption row. The rows cannot
                        ' be split between the two parameter sets.
                        If m_UIDFormat = FormatEnum.CAGEDIUID Then
                            lblDataElement1.Text = m_ApplicationsParameters.UID12Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID12Custom.Custom1.Title
                        ElseIf m_UIDFormat = FormatEnum.CAGEDIDUN Then
                            lblDataElement1.Text = m_ApplicationsParameters.UIDDDCustom.Custom1.Content & " - " & m_ApplicationsParameters.UIDDDCustom.Custom1.Title
                        End If

                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 256
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True

                        If m_UIDFormat = FormatEnum.CAGEDIUID Then
                            lblDataElement2.Text = m_ApplicationsParameters.UID12Custom.Custom2.Content & " - " & m_ApplicationsParameters.UID12Custom.Custom2.Title
                        ElseIf m_UIDFormat = FormatEnum.CAGEDIDUN Then
                            lblDataElement2.Text = m_ApplicationsParameters.UIDDDCustom.Custom2.Content & " - " & m_ApplicationsParameters.UIDDDCustom.Custom2.Title
                        End If

                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        lblDataElement3.Text = ""
                        cmbDataType3.Visible = False
                        txtDataElement3.Visible = False
                        cmbDataElement3.Visible = False

                    ' CUSTOM123 is the only custom case in this branch that reads Custom3, taken
                    ' from UID12Custom or UIDDDCustom depending on the format.
                    Case CUSTOM123

                        bSlashAllowed = True
                        bCommaAllowed = True
                        bDashAllowed = True
                        txtDataElement1.Tag = 1
                        txtDataElement1.MaxLength = 256
                        AddHandler txtDataElement1.KeyPress, AddressOf AlphaNumericKeyPressOnly

                        If m_UIDFormat = FormatEnum.CAGEDIUID Then
                            lblDataElement1.Text = m_ApplicationsParameters.UID12Custom.Custom1.Content & " - " & m_ApplicationsParameters.UID12Custom.Custom1.Title
                        ElseIf m_UIDFormat = FormatEnum.CAGEDIDUN Then
                            lblDataElement1.Text = m_ApplicationsParameters.UIDDDCustom.Custom1.Content & " - " & m_ApplicationsParameters.UIDDDCustom.Custom1.Title
                        End If

                        cmbDataType1.Visible = True
                        txtDataElement1.Visible = cmbDataType1.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement1.Visible = Not txtDataElement1.Visible
                        txtDataElement2.Tag = 1
                        txtDataElement2.MaxLength = 256
                        AddHandler txtDataElement2.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement2.Visible = True

                        If m_UIDFormat = FormatEnum.CAGEDIUID Then
                            lblDataElement2.Text = m_ApplicationsParameters.UID12Custom.Custom2.Content & " - " & m_ApplicationsParameters.UID12Custom.Custom2.Title
                        ElseIf m_UIDFormat = FormatEnum.CAGEDIDUN Then
                            lblDataElement2.Text = m_ApplicationsParameters.UIDDDCustom.Custom2.Content & " - " & m_ApplicationsParameters.UIDDDCustom.Custom2.Title
                        End If

                        cmbDataType2.Visible = True
                        txtDataElement2.Visible = cmbDataType2.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement2.Visible = Not txtDataElement2.Visible
                        txtDataElement3.Tag = 1
                        ' Row 3 gets the 256 cap only under CUSTOM123. Under the other three-row
                        ' layouts in this branch it is capped at 15, so a long custom value left
                        ' in row 3 is still there after switching to a ...PNOSEQ identifier.
                        txtDataElement3.MaxLength = 256
                        AddHandler txtDataElement3.KeyPress, AddressOf AlphaNumericKeyPressOnly
                        lblDataElement3.Visible = True

                        If m_UIDFormat = FormatEnum.CAGEDIUID Then
                            lblDataElement3.Text = m_ApplicationsParameters.UID12Custom.Custom3.Content & " - " & m_ApplicationsParameters.UID12Custom.Custom3.Title
                        ElseIf m_UIDFormat = FormatEnum.CAGEDIDUN Then
                            lblDataElement3.Text = m_ApplicationsParameters.UIDDDCustom.Custom3.Content & " - " & m_ApplicationsParameters.UIDDDCustom.Custom3.Title
                        End If

                        cmbDataType3.Visible = True
                        txtDataElement3.Visible = cmbDataType3.SelectedIndex = DataTypes.KeyboardData
                        cmbDataElement3.Visible = Not txtDataElement3.Visible

                End Select

        End Select

        ' Focus moves only if the text box can take focus. If row 1 shows the element combo
        ' instead, the hidden text box cannot be focused and the call changes nothing. The same
        ' applies when the form is not yet on screen.
        txtDataElement1.Focus()

    End Sub

#End Region

End Class
