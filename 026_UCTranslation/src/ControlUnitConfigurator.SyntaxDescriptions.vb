' Builds the syntax description the configurator uses to read and write RENRENIA program lines for
' the UC5G generation. It first sizes the variable and counter arrays and fills m_Machine's option
' lists, numeric limits and file extensions. It then loads three regex tables. RENRENIA holds
' command entries indexed by RENRENIAFunctions, each with a pattern whose named groups come from
' RENRENIAParameters and a matching template of empty groups. TextSyntaxDescription holds the
' codes that can appear in marked text, as parallel pattern, template, display, format-code and
' flag fields, and RazSyntax holds the counter reset patterns. Entries are set by fixed index, so
' order matters only where a later step reads an earlier one, as the display loop and
' FormatTextCodeArray do.
Imports CommonStructure

Partial Public Class ControlUnitConfigurator
    Inherits Uc
#Region "Live Code"
    'This part of the code will only be used in live mode
#Region "Syntax description initialisation"
    ''' <summary>
    ''' Fills the machine description used to read and write RENRENIA for this controller generation:
    ''' variable and counter arrays, allowed option lists, numeric limits, the RENRENIA command table,
    ''' the text codes and the counter reset patterns. The tables assigned here are rebuilt from
    ''' scratch on each call.
    ''' </summary>
    Public Sub SyntaxDescriptionInitialisation()
        ' The four tb* initialisers run first, before the variable and counter structures of
        ' m_Machine are replaced with new ones below.
        tbFilesInformationsInitialisation()
        tbBlocksInitialisation()
        tbCountersInitialisation()
        tbVariablesInitialisation()
        '***Variables***

        'variables
        m_Machine.Variables = New VariablesStructure
        ' Count drives the size of Value: the ReDim below uses Count - 1 as its upper bound, so
        ' Count = 10 gives ten slots numbered 0 to 9. A new VariablesStructure is created first,
        ' so values from an earlier call are not carried over.
        m_Machine.Variables.Count = 10
        ReDim m_Machine.Variables.Value(m_Machine.Variables.Count - 1)

        'counters
        m_Machine.Counters = New CountersStructure
        ' As with Variables, a new CountersStructure replaces the old one on every call, and Count
        ' is set to the same 10.
        m_Machine.Counters.Count = 10

        ' All eight counter arrays are sized from the same Count, giving ten slots numbered 0 to 9
        ' in each. An index that is valid in one array is therefore valid in all of them. ReDim
        ' without Preserve leaves every slot at its type's default value.
        ReDim m_Machine.Counters.Type(m_Machine.Counters.Count - 1)
        ReDim m_Machine.Counters.Current(m_Machine.Counters.Count - 1)
        ReDim m_Machine.Counters.Start(m_Machine.Counters.Count - 1)
        ReDim m_Machine.Counters.Final(m_Machine.Counters.Count - 1)
        ReDim m_Machine.Counters.Increment(m_Machine.Counters.Count - 1)
        ReDim m_Machine.Counters.Batch(m_Machine.Counters.Count - 1)
        ReDim m_Machine.Counters.Reset(m_Machine.Counters.Count - 1)
        ReDim m_Machine.Counters.ResetType(m_Machine.Counters.Count - 1)

        'Block Types
        ReDim m_Machine.ParametersValues.BlockType(2)
        ' The first three block types fit the initial ReDim(2), and the rest are appended one by
        ' one below. Every entry is the HumanReadable form of its BLOCKTYPE value.
        m_Machine.ParametersValues.BlockType(0) = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.BlockType(1) = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.BlockType(2) = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
        ' Each append reads the current upper bound and adds one. It then grows the array with
        ' Preserve and writes the new last slot. Trace: after ReDim(2) the bound is 2, so CODE2D
        ' lands at 3, then FX at 4, DMC at 5 and ZAXIS at 6, for seven entries in all.
        Dim lUpperBound As Integer = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
        ReDim Preserve m_Machine.ParametersValues.BlockType(lUpperBound)
        m_Machine.ParametersValues.BlockType(lUpperBound) = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
        ' Preserve keeps the entries already written, and each GetUpperBound call sees the array
        ' as grown by the step before it, so the new value always goes into a fresh last slot.
        lUpperBound = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
        ReDim Preserve m_Machine.ParametersValues.BlockType(lUpperBound)
        m_Machine.ParametersValues.BlockType(lUpperBound) = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
        lUpperBound = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
        ReDim Preserve m_Machine.ParametersValues.BlockType(lUpperBound)
        m_Machine.ParametersValues.BlockType(lUpperBound) = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
        lUpperBound = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
        ReDim Preserve m_Machine.ParametersValues.BlockType(lUpperBound)
        m_Machine.ParametersValues.BlockType(lUpperBound) = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)


        'Angle
        With m_Machine.AngleCharacteristics
            ' Angle limits run from 0 to 360 in steps of 1, with one decimal place allowed. Each
            ' Characteristics block below sets the same four fields in the same order: minimum,
            ' maximum, increment and decimal places.
            .decMinimum = 0
            .decMaximum = 360
            .decIncrement = 1
            .iDecimalPlaces = 1
        End With

        'Spacing
        With m_Machine.SpacingCharacteristics
            ' Spacing and compression share one range, 25 to 300 in whole steps with no decimal
            ' places. Changing one does not change the other.
            .decMinimum = 25
            .decMaximum = 300
            .decIncrement = 1
            .iDecimalPlaces = 0
        End With

        'compression
        With m_Machine.CompressionCharacteristics
            .decMinimum = 25
            .decMaximum = 300
            .decIncrement = 1
            .iDecimalPlaces = 0
        End With

        'inclinaison italique
        With m_Machine.ItalicCharacteristics
            ' The italic range depends on m_Machine.bUC8, so that flag has to be set before this
            ' method runs. True gives -60 to 60 and False gives -85 to 85. The flag is read only
            ' here, so changing it later leaves these limits as they are until the method is
            ' called again.
            If m_Machine.bUC8 Then
                .decMinimum = -60
                .decMaximum = 60
            Else
                .decMinimum = -85
                .decMaximum = 85
            End If
            .decIncrement = 1
            .iDecimalPlaces = 0
        End With
        'delay
        With m_Machine.DelayCharacteristics
            .decMinimum = 0
            ' Decimal.MaxValue leaves the delay with no practical upper limit. Only the minimum of
            ' 0 and the whole-number steps restrict it.
            .decMaximum = Decimal.MaxValue
            .decIncrement = 1
            .iDecimalPlaces = 0
        End With

        'effets de marquage
        ReDim m_Machine.ParametersValues.Effect(3)
        ' Four marking effects in a fixed order. RadialEffect and DatamatrixOrientation below
        ' reuse only the first two, NORMAL and MIRRORED, from the same Effect helpers, so those
        ' texts are identical across the three lists.
        m_Machine.ParametersValues.Effect(0) = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Effect(1) = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Effect(2) = Effect.INVERTED(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Effect(3) = Effect.REFLECTED(RENRENIAWritingMode.HumanReadable)

        'Radial effect
        ReDim m_Machine.ParametersValues.RadialEffect(1)
        m_Machine.ParametersValues.RadialEffect(0) = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.RadialEffect(1) = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)


        ' justification
        ReDim m_Machine.ParametersValues.Justification(2)
        ' Justification options in left, centre, right order, all in HumanReadable form like the
        ' effect lists.
        m_Machine.ParametersValues.Justification(0) = Justification.LEFT(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Justification(1) = Justification.CENTER(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Justification(2) = Justification.RIGHT(RENRENIAWritingMode.HumanReadable)

        ' Writing direction
        ReDim m_Machine.ParametersValues.WritingDirection(1)
        ' Writing directions are plain string literals, not helper calls. L2R is also the name of
        ' the fourth BBLOCK parameter group in RENRENIA(6).
        m_Machine.ParametersValues.WritingDirection(0) = "L2R"
        m_Machine.ParametersValues.WritingDirection(1) = "R2L"

        'trigo circle
        ReDim m_Machine.ParametersValues.Trigo(1)
        ' Trigo holds the Compact writing-mode form and TrigoHumanReadable the HumanReadable form of
        ' the same two values, in the same order. Index i in one matches index i in the other, so
        ' keep both lists aligned when adding a value.
        m_Machine.ParametersValues.Trigo(0) = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)
        m_Machine.ParametersValues.Trigo(1) = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact)
        ReDim m_Machine.ParametersValues.TrigoHumanReadable(1)
        m_Machine.ParametersValues.TrigoHumanReadable(0) = Trigo.CLOCKWISE(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.TrigoHumanReadable(1) = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.HumanReadable)

        'datamatrix orientation'
        ReDim m_Machine.ParametersValues.DatamatrixOrientation(1)
        m_Machine.ParametersValues.DatamatrixOrientation(0) = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.DatamatrixOrientation(1) = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)


        'lcontinuous
        ReDim m_Machine.ParametersValues.lContinuous(1)
        ' The continuous-line options are literals too, with the discontinuous form at index 0 and
        ' the continuous form at index 1.
        m_Machine.ParametersValues.lContinuous(0) = "LDISCONTINUOUS"
        m_Machine.ParametersValues.lContinuous(1) = "LCONTINUOUS"

        'figure type
        ReDim m_Machine.ParametersValues.FigureType(2)
        m_Machine.ParametersValues.FigureType(0) = "LOGO"
        m_Machine.ParametersValues.FigureType(1) = "CIRCLE"
        m_Machine.ParametersValues.FigureType(2) = "LINE"

        'Types de codes 2D''
        ReDim m_Machine.ParametersValues.CodeType(2)
        ' Three 2D code types in HumanReadable form, at indices 0 to 2. Unlike DatamatrixDirection
        ' just below, this list does not depend on any version check.
        m_Machine.ParametersValues.CodeType(0) = CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.CodeType(1) = CODETYPE.QRCODE(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.CodeType(2) = CODETYPE.MQRCODE(RENRENIAWritingMode.HumanReadable)

        'datamatix direction'
        ReDim m_Machine.ParametersValues.DatamatrixDirection(1)
        m_Machine.ParametersValues.DatamatrixDirection(0) = DatamatrixDirection._SIMPLE(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.DatamatrixDirection(1) = DatamatrixDirection._DOUBLE(RENRENIAWritingMode.HumanReadable)
        ' SNAIL is added as a third direction only when OldT500WVersion is strictly greater than
        ' 1.46. A value of 1.47 gives three entries, while 1.46 itself gives two. ReDim Preserve
        ' keeps SIMPLE and DOUBLE, and SNAIL is a literal rather than a helper call.
        ' m_ApplicationParameters must be loaded before this method runs.
        If m_ApplicationParameters.OldT500WVersion > 1.46 Then
            ReDim Preserve m_Machine.ParametersValues.DatamatrixDirection(2)
            m_Machine.ParametersValues.DatamatrixDirection(2) = "SNAIL"
        End If
        'Z axis move'
        ReDim m_Machine.ParametersValues.ZAxisMove(1)
        ' Z-axis moves are ABSOLUTE at index 0 and RELATIVE at index 1, in HumanReadable form.
        m_Machine.ParametersValues.ZAxisMove(0) = ZAxisMove.ABSOLUTE(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.ZAxisMove(1) = ZAxisMove.RELATIVE(RENRENIAWritingMode.HumanReadable)

        'DMC Text orientation
        ReDim m_Machine.ParametersValues.DMCTextOrientation(3)
        ' DMC text orientations use the Compact writing mode, unlike most option lists here, which
        ' hold HumanReadable text.
        m_Machine.ParametersValues.DMCTextOrientation(0) = DMCTextOrientation.Down(RENRENIAWritingMode.Compact)
        m_Machine.ParametersValues.DMCTextOrientation(1) = DMCTextOrientation.Left(RENRENIAWritingMode.Compact)
        m_Machine.ParametersValues.DMCTextOrientation(2) = DMCTextOrientation.Up(RENRENIAWritingMode.Compact)
        m_Machine.ParametersValues.DMCTextOrientation(3) = DMCTextOrientation.Right(RENRENIAWritingMode.Compact)

        ' Generation and extensions are fixed for this controller. The three extensions are stored
        ' without a leading dot.
        m_Machine.CUGeneration = CUGeneration.UC5G
        m_Machine.FileExtension = "renrenia"
        m_Machine.FontExtension = "po3"
        m_Machine.LogoExtension = "lo3"
        '***RENRENIA SYNTAX TABLE DESCRIPTION***
        'Initialising the array'
        ReDim RENRENIA([Enum].GetNames(GetType(RENRENIAFunctions)).GetUpperBound(0))

        ' RENRENIA was sized above to one slot per RENRENIAFunctions name, so its upper bound is the name
        ' count minus one. Entries below are written by fixed index, not in file order; every
        ' index from 0 to 64 gets set. The enum therefore needs at least 65 names or the later
        ' assignments throw, and any further names keep default entries.
        With RENRENIA(0)
            ' This is the only anchored pattern in the table: any line whose first character is an
            ' exclamation mark matches, whatever follows. No function names or parameters are set
            ' here, so those fields keep their default values, and the replace template is the
            ' empty string.
            .RENRENIASyntax = "^\!.*"
            .RENRENIAParametersReplace = ""
        End With

        With RENRENIA(1)
            .RENRENIALongFunctionName = "RENRENIA"
            .RENRENIAShortFunctionName = "RENRENIA"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "FileComments"
            ' The pattern uses only the long name, with no short/long alternation. FileComments is
            ' greedy, so it runs from the first opening parenthesis to the last closing one.
            ' Trace: RENRENIA(a (b) c) gives FileComments = a (b) c.
            .RENRENIASyntax = "(?<Function>" & .RENRENIALongFunctionName & ")\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            ' Each RENRENIAParametersReplace mirrors its RENRENIASyntax with empty named groups, built from
            ' the same RENRENIAParameters entries in the same order. Renaming or reordering a parameter
            ' changes both strings.
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(2)
            .RENRENIALongFunctionName = "BHEADER"
            .RENRENIAShortFunctionName = "BH"
            ' The short name is tried first. For BHEADER() the BH branch fails on the required "("
            ' and the engine falls back to the long name. \(\) accepts only empty parentheses, so
            ' BH( ) with a space does not match. None of the command patterns after RENRENIA(0) is
            ' anchored, so a match may start anywhere in the line.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\(\)"
            ' A command with no arguments has no groups to fill, so its replace template is just
            ' an empty pair of parentheses.
            .RENRENIAParametersReplace = "()"
        End With

        With RENRENIA(3)
            .RENRENIALongFunctionName = "EHEADER"
            .RENRENIAShortFunctionName = "EH"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\(\)"
            .RENRENIAParametersReplace = "()"
        End With

        With RENRENIA(4)
            .RENRENIALongFunctionName = "BMAIN"
            .RENRENIAShortFunctionName = "BM"
            ' BMAIN/EMAIN and BFOOTER/EFOOTER below follow the header pair exactly: both names are
            ' accepted, and only empty parentheses match.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\(\)"
            .RENRENIAParametersReplace = "()"
        End With

        With RENRENIA(5)
            .RENRENIALongFunctionName = "EMAIN"
            .RENRENIAShortFunctionName = "EM"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\(\)"
            .RENRENIAParametersReplace = "()"
        End With

        With RENRENIA(6)
            .RENRENIALongFunctionName = "BBLOCK"
            .RENRENIAShortFunctionName = "BB"
            ReDim .RENRENIAParameters(3)
            .RENRENIAParameters(0) = "STATE"
            .RENRENIAParameters(1) = "BLOCKTYPE"
            .RENRENIAParameters(2) = "LABEL"
            .RENRENIAParameters(3) = "L2R"
            ' When there are four greedy groups, extra commas go into the earliest group. Each .*
            ' takes as much as it can while leaving just enough commas for the groups after it.
            ' Trace: BB(1,2,3,4,5) gives STATE = 1,2, BLOCKTYPE = 3, LABEL = 4 and L2R = 5. A
            ' label that itself contains a comma shifts the split in the same way. The same rule
            ' holds for every multi-field pattern in this table.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">))"
        End With

        With RENRENIA(7)
            .RENRENIALongFunctionName = "EBLOCK"
            .RENRENIAShortFunctionName = "EB"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "PAUSE"
            ' EBLOCK takes one argument, PAUSE, captured whole. EB() also matches and leaves PAUSE
            ' empty, because .* accepts nothing.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(8)
            .RENRENIALongFunctionName = "BFOOTER"
            .RENRENIAShortFunctionName = "BF"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\(\)"
            .RENRENIAParametersReplace = "()"
        End With

        With RENRENIA(9)
            .RENRENIALongFunctionName = "EFOOTER"
            .RENRENIAShortFunctionName = "EF"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\(\)"
            .RENRENIAParametersReplace = "()"
        End With

        With RENRENIA(10)
            .RENRENIALongFunctionName = "SPEEDMARK"
            .RENRENIAShortFunctionName = "SK"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "SPEEDMARKSTART"
            .RENRENIAParameters(1) = "SPEEDMARKMAX"
            .RENRENIAParameters(2) = "SPEEDMARKSTOP"
            ' SPEEDMARK and SPEEDMOVE each take start, max and stop values. SPEED at RENRENIA(30)
            ' reuses the group names SPEEDMARKMAX and SPEEDMOVEMAX, so reading a group by name
            ' gives the same key for either command.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With

        With RENRENIA(11)
            .RENRENIALongFunctionName = "SPEEDMOVE"
            .RENRENIAShortFunctionName = "SV"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "SPEEDMOVESTART"
            .RENRENIAParameters(1) = "SPEEDMOVEMAX"
            .RENRENIAParameters(2) = "SPEEDMOVESTOP"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With

        With RENRENIA(12)
            .RENRENIALongFunctionName = "MOVE"
            .RENRENIAShortFunctionName = "MV"
            ReDim .RENRENIAParameters(1)
            .RENRENIAParameters(0) = "X"
            .RENRENIAParameters(1) = "Y"
            ' MOVE needs exactly one comma at the top level to match. MV(10,20) gives X = 10 and Y
            ' = 20, while MV(1,2,3) gives X = 1,2 and Y = 3 by the greedy rule described at
            ' BBLOCK. MV(5) does not match at all.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">))"
        End With

        With RENRENIA(13)
            .RENRENIALongFunctionName = "FONT"
            .RENRENIAShortFunctionName = "FO"
            ReDim .RENRENIAParameters(7)
            ' The first parameter is named FONT, the same text as the long command name. It is a
            ' separate group from Function, so both FO(...) and FONT(...) put the command in
            ' Function and the first argument in FONT.
            .RENRENIAParameters(0) = "FONT"
            .RENRENIAParameters(1) = "HEIGHT"
            .RENRENIAParameters(2) = "SPACING"
            .RENRENIAParameters(3) = "COMPRESSION"
            .RENRENIAParameters(4) = "JUSTIFICATION"
            .RENRENIAParameters(5) = "EFFECT"
            .RENRENIAParameters(6) = "ITALIC"
            .RENRENIAParameters(7) = "CONSTANTSTEP"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*),(?<" & .RENRENIAParameters(6) & ">.*),(?<" & .RENRENIAParameters(7) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">),(?<" & .RENRENIAParameters(6) & ">),(?<" & .RENRENIAParameters(7) & ">))"
        End With

        ' RENRENIA(16) to RENRENIA(26) all share MARKPARAM/MP and differ only in how many fields they
        ' expect. Since .* also matches commas, this one-group pattern matches every MARKPARAM
        ' line, and a longer line also matches each shorter pattern. The regex alone cannot tell
        ' these entries apart.
        With RENRENIA(17)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ' This is the one-field MARKPARAM form, which holds only ANGLE. It is written before
            ' RENRENIA(16), but an entry's place in the table follows its index, not the order of
            ' these blocks.
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "ANGLE"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With


        With RENRENIA(16)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(4)
            .RENRENIAParameters(0) = "ANGLE"
            .RENRENIAParameters(1) = "RADIUS"
            .RENRENIAParameters(2) = "YCOEFF"
            .RENRENIAParameters(3) = "TEXTPOSITIONONCIRCLE"
            .RENRENIAParameters(4) = "MARKINGSENSE"
            ' Five-field MARKPARAM with ANGLE, RADIUS, YCOEFF, TEXTPOSITIONONCIRCLE and
            ' MARKINGSENSE. A six-field MARKPARAM line also fits this pattern, with its first two
            ' values landing together in ANGLE by the greedy rule.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">))"
        End With

        With RENRENIA(18)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(6)
            ' RENRENIA(18) to RENRENIA(21) share the first five names, DATAMATRIXDIMENSIONS
            ' through RATTRAPAGEJEUMECA, and then add different tails. Here the tail is PATTERN
            ' and DELTASIZECELL. RENRENIA(20) adds QRECLEVEL, and RENRENIA(21) adds QRECLEVEL,
            ' QRSHAPE and QRCOMPRESSION.
            .RENRENIAParameters(0) = "DATAMATRIXDIMENSIONS"
            .RENRENIAParameters(1) = "CELLSIZE"
            .RENRENIAParameters(2) = "DATAMATRIXDIRECTION"
            .RENRENIAParameters(3) = "ANGLE"
            .RENRENIAParameters(4) = "RATTRAPAGEJEUMECA"
            .RENRENIAParameters(5) = "PATTERN"
            .RENRENIAParameters(6) = "DELTASIZECELL"

            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*),(?<" & .RENRENIAParameters(6) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">),(?<" & .RENRENIAParameters(6) & ">))"
        End With
        ' This entry and RENRENIA(22) both expect five fields, so their patterns match exactly the same
        ' lines. Only the group names differ, and which set of names applies has to be chosen
        ' outside the pattern.
        With RENRENIA(19)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(4)
            .RENRENIAParameters(0) = "DATAMATRIXDIMENSIONS"
            .RENRENIAParameters(1) = "CELLSIZE"
            .RENRENIAParameters(2) = "DATAMATRIXDIRECTION"
            .RENRENIAParameters(3) = "ANGLE"
            .RENRENIAParameters(4) = "RATTRAPAGEJEUMECA"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">))"
        End With

        With RENRENIA(20)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(5)
            .RENRENIAParameters(0) = "DATAMATRIXDIMENSIONS"
            .RENRENIAParameters(1) = "CELLSIZE"
            .RENRENIAParameters(2) = "DATAMATRIXDIRECTION"
            .RENRENIAParameters(3) = "ANGLE"
            .RENRENIAParameters(4) = "RATTRAPAGEJEUMECA"
            .RENRENIAParameters(5) = "QRECLEVEL"
            ' Six fields, so any six-field MARKPARAM line fits both this pattern and RENRENIA(23),
            ' which also has six. The two differ only in their group names.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">))"
        End With
        With RENRENIA(21)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(7)
            .RENRENIAParameters(0) = "DATAMATRIXDIMENSIONS"
            .RENRENIAParameters(1) = "CELLSIZE"
            .RENRENIAParameters(2) = "DATAMATRIXDIRECTION"
            .RENRENIAParameters(3) = "ANGLE"
            .RENRENIAParameters(4) = "RATTRAPAGEJEUMECA"
            .RENRENIAParameters(5) = "QRECLEVEL"
            .RENRENIAParameters(6) = "QRSHAPE"
            .RENRENIAParameters(7) = "QRCOMPRESSION"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*),(?<" & .RENRENIAParameters(6) & ">.*),(?<" & .RENRENIAParameters(7) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">),(?<" & .RENRENIAParameters(6) & ">),(?<" & .RENRENIAParameters(7) & ">))"
        End With
        With RENRENIA(22)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(4)
            ' Shares DATAMATRIXDIRECTION, ANGLE and RATTRAPAGEJEUMECA with RENRENIA(19), but
            ' starts with QRECLEVEL and GMCELLSIZE where that entry has the dimensions and the
            ' cell size.
            .RENRENIAParameters(0) = "QRECLEVEL"
            .RENRENIAParameters(1) = "GMCELLSIZE"
            .RENRENIAParameters(2) = "DATAMATRIXDIRECTION"
            .RENRENIAParameters(3) = "ANGLE"
            .RENRENIAParameters(4) = "RATTRAPAGEJEUMECA"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">))"
        End With

        With RENRENIA(23)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(5)
            ' DMC MARKPARAM form with six fields, from DMCANGLE to TEMPODMC. RENRENIA(20) is the
            ' other six-field MARKPARAM form with the same shape.
            .RENRENIAParameters(0) = "DMCANGLE"
            .RENRENIAParameters(1) = "DMCRADIUS"
            .RENRENIAParameters(2) = "DMCTEXTORIENTATION"
            .RENRENIAParameters(3) = "DMCROTATION"
            .RENRENIAParameters(4) = "CHARBYROTATE"
            .RENRENIAParameters(5) = "TEMPODMC"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">))"
        End With

        ' RENRENIA(24), RENRENIA(25) and RENRENIA(26) take five, four and three fields and share their leading
        ' names. A five-field line therefore matches all three patterns.
        With RENRENIA(24)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(4)
            ' ZMOVE, ZABSOLUTEMOVE and ZUSESENSOR are common to all three Z forms. ZSENSORVALUE is
            ' added in the five- and four-field forms, and ZSTYLUSOUTINTENSITY only in this
            ' five-field one. A five-field line also fits RENRENIA(16), RENRENIA(19) and
            ' RENRENIA(22).
            .RENRENIAParameters(0) = "ZMOVE"
            .RENRENIAParameters(1) = "ZABSOLUTEMOVE"
            .RENRENIAParameters(2) = "ZUSESENSOR"
            .RENRENIAParameters(3) = "ZSENSORVALUE"
            .RENRENIAParameters(4) = "ZSTYLUSOUTINTENSITY"

            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">))"
        End With

        With RENRENIA(25)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(3)
            .RENRENIAParameters(0) = "ZMOVE"
            .RENRENIAParameters(1) = "ZABSOLUTEMOVE"
            .RENRENIAParameters(2) = "ZUSESENSOR"
            .RENRENIAParameters(3) = "ZSENSORVALUE"

            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">))"
        End With

        With RENRENIA(26)
            .RENRENIALongFunctionName = "MARKPARAM"
            .RENRENIAShortFunctionName = "MP"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "ZMOVE"
            .RENRENIAParameters(1) = "ZABSOLUTEMOVE"
            .RENRENIAParameters(2) = "ZUSESENSOR"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With

        With RENRENIA(27)
            .RENRENIALongFunctionName = "SHAPECIRCLE"
            .RENRENIAShortFunctionName = "SC"
            ReDim .RENRENIAParameters(7)
            .RENRENIAParameters(0) = "X"
            .RENRENIAParameters(1) = "Y"
            .RENRENIAParameters(2) = "XRADIUS"
            .RENRENIAParameters(3) = "YRADIUS"
            .RENRENIAParameters(4) = "AXISINCLINATION"
            .RENRENIAParameters(5) = "CIRCLEBEGINANGLE"
            .RENRENIAParameters(6) = "CIRCLEENDANGLE"
            .RENRENIAParameters(7) = "TYPERELIE"
            ' Eight fields: X, Y, two radii, axis inclination, begin and end angles, and
            ' TYPERELIE. Its twin RENRENIA(28) is the same list without the last field.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*),(?<" & .RENRENIAParameters(6) & ">.*),(?<" & .RENRENIAParameters(7) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">),(?<" & .RENRENIAParameters(6) & ">),(?<" & .RENRENIAParameters(7) & ">))"
        End With

        ' RENRENIA(27) and RENRENIA(28) differ only by the trailing TYPERELIE field. An eight-field line
        ' also matches this seven-field pattern, with the extra comma absorbed by a greedy group.
        With RENRENIA(28)
            .RENRENIALongFunctionName = "SHAPECIRCLE"
            .RENRENIAShortFunctionName = "SC"
            ReDim .RENRENIAParameters(6)
            .RENRENIAParameters(0) = "X"
            .RENRENIAParameters(1) = "Y"
            .RENRENIAParameters(2) = "XRADIUS"
            .RENRENIAParameters(3) = "YRADIUS"
            .RENRENIAParameters(4) = "AXISINCLINATION"
            .RENRENIAParameters(5) = "CIRCLEBEGINANGLE"
            .RENRENIAParameters(6) = "CIRCLEENDANGLE"

            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*),(?<" & .RENRENIAParameters(6) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">),(?<" & .RENRENIAParameters(6) & ">))"
        End With


        With RENRENIA(29)
            .RENRENIALongFunctionName = "SHAPELINE"
            .RENRENIAShortFunctionName = "SL"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "LINES"
            ' SHAPELINE has a single LINES group, which keeps any commas inside it. Trace:
            ' SL(1,2,3,4) gives LINES = 1,2,3,4.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        'TYPE I'
        With RENRENIA(44)
            .RENRENIALongFunctionName = "IOBRANCH"
            .RENRENIAShortFunctionName = "IB"
            ReDim .RENRENIAParameters(0)
            ' IOBRANCH and IOOUT name their only group after the long command name. DELAY,
            ' DMCCHUCK, IOWAIT, OFFSET, VARBRANCH, VAROUT and VARXY below do the same, so the
            ' command name and the group name are the same text for those entries.
            .RENRENIAParameters(0) = "IOBRANCH"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(45)
            .RENRENIALongFunctionName = "IOOUT"
            .RENRENIAShortFunctionName = "IO"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "IOOUT"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(40)
            .RENRENIALongFunctionName = "CSVTABLE"
            .RENRENIAShortFunctionName = "CT"
            ReDim .RENRENIAParameters(10)
            .RENRENIAParameters(0) = "CSVTABLEPATH"
            .RENRENIAParameters(1) = "CSVTABLEFILENAME"
            .RENRENIAParameters(2) = "CSVTABLESEPARATOR"
            .RENRENIAParameters(3) = "CSVTABLEVAROUT"
            .RENRENIAParameters(4) = "CSVTABLEROWOUT"
            .RENRENIAParameters(5) = "CSVTABLESTARTLINE"
            .RENRENIAParameters(6) = "CSVTABLETXTAPPEND"
            .RENRENIAParameters(7) = "CSVTABLEADDTXT"
            .RENRENIAParameters(8) = "CSVTABLELINEDEL"
            .RENRENIAParameters(9) = "CSVTABLEBATCH"
            .RENRENIAParameters(10) = "CSVTABLECONTINUE"

            ' The separator must be written between double quotes. After it the pattern expects
            ' the fixed text L followed by an empty field, then CSVTABLEVAROUT. Trace:
            ' CT(p,f,";",L,,a,b,c,d,e,g,h,k) gives CSVTABLESEPARATOR = ; and CSVTABLEVAROUT = a,
            ' with k in CSVTABLECONTINUE. The replace template keeps the fixed ,L,, text but has
            ' no quote characters around the separator slot.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),""(?<" & .RENRENIAParameters(2) & ">.*)"",L,,(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*),(?<" & .RENRENIAParameters(6) & ">.*),(?<" & .RENRENIAParameters(7) & ">.*),(?<" & .RENRENIAParameters(8) & ">.*),(?<" & .RENRENIAParameters(9) & ">.*),(?<" & .RENRENIAParameters(10) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),L,,(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">),(?<" & .RENRENIAParameters(6) & ">),(?<" & .RENRENIAParameters(7) & ">),(?<" & .RENRENIAParameters(8) & ">),(?<" & .RENRENIAParameters(9) & ">),(?<" & .RENRENIAParameters(10) & ">))"
        End With

        With RENRENIA(41)
            .RENRENIALongFunctionName = "CSVTABLE"
            .RENRENIAShortFunctionName = "CT"
            ReDim .RENRENIAParameters(12)
            ' Counted by commas, a line in the RENRENIA(40) form has thirteen fields, the same
            ' number as this pattern. Read through this entry, such a line gives CSVTABLEVARSEEK =
            ' L, an empty CSVTABLEROWSEEK, and a separator that still carries its quotes.
            .RENRENIAParameters(0) = "CSVTABLEPATH"
            .RENRENIAParameters(1) = "CSVTABLEFILENAME"
            .RENRENIAParameters(2) = "CSVTABLESEPARATOR"
            .RENRENIAParameters(3) = "CSVTABLEVARSEEK"
            .RENRENIAParameters(4) = "CSVTABLEROWSEEK"
            .RENRENIAParameters(5) = "CSVTABLEVAROUT"
            .RENRENIAParameters(6) = "CSVTABLEROWOUT"
            .RENRENIAParameters(7) = "CSVTABLESTARTLINE"
            .RENRENIAParameters(8) = "CSVTABLETXTAPPEND"
            .RENRENIAParameters(9) = "CSVTABLEADDTXT"
            .RENRENIAParameters(10) = "CSVTABLELINEDEL"
            .RENRENIAParameters(11) = "CSVTABLEBATCH"
            .RENRENIAParameters(12) = "CSVTABLECONTINUE"

            ' The last three group names are read through the COUNTER_* column constants, not
            ' literal indices. Each must lie within 0 to 12, and the names used are whatever those
            ' slots hold. Unlike RENRENIA(40), the separator is not quoted and there are no fixed
            ' fields.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*),(?<" & .RENRENIAParameters(6) & ">.*),(?<" & .RENRENIAParameters(7) & ">.*),(?<" & .RENRENIAParameters(8) & ">.*),(?<" & .RENRENIAParameters(9) & ">.*),(?<" & .RENRENIAParameters(10) & ">.*),(?<" & .RENRENIAParameters(11) & ">.*),(?<" & .RENRENIAParameters(12) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">),(?<" & .RENRENIAParameters(6) & ">),(?<" & .RENRENIAParameters(7) & ">),(?<" & .RENRENIAParameters(8) & ">),(?<" & .RENRENIAParameters(9) & ">),(?<" & .RENRENIAParameters(10) & ">),(?<" & .RENRENIAParameters(11) & ">),(?<" & .RENRENIAParameters(12) & ">))"
        End With
        With RENRENIA(43)
            .RENRENIALongFunctionName = "YESNO"
            .RENRENIAShortFunctionName = "YN"
            ReDim .RENRENIAParameters(1)
            .RENRENIAParameters(0) = "DIALOGYESNO"
            .RENRENIAParameters(1) = "DIALOGYESNOQUESTiON"
            ' The second group name is spelled DIALOGYESNOQUESTiON, with a lower-case i. Group
            ' names are looked up exactly as written, so code that reads this group by name has to
            ' use the same spelling.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">))"
        End With

        With RENRENIA(46)
            .RENRENIALongFunctionName = "VARIN"
            .RENRENIAShortFunctionName = "VI"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "READVAR"
            ' VARIN and VARINPC do not overlap. For VARINPC(3), the VARIN branch matches the first
            ' five letters but then needs an opening parenthesis where P stands, so only
            ' RENRENIA(47) matches that line.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(47)
            .RENRENIALongFunctionName = "VARINPC"
            .RENRENIAShortFunctionName = "VP"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "READVARPC"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(48)
            .RENRENIALongFunctionName = "DELAY"
            .RENRENIAShortFunctionName = "DY"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "DELAY"
            ' DELAY, like the other single-argument commands, captures its argument as raw text.
            ' Any range check against DelayCharacteristics is not part of the pattern.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(49)
            .RENRENIALongFunctionName = "DMCCHUCK"
            .RENRENIAShortFunctionName = "DC"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "DMCCHUCK"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(50)
            .RENRENIALongFunctionName = "IOWAIT"
            .RENRENIAShortFunctionName = "IW"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "IOWAIT"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(61)
            .RENRENIALongFunctionName = "FTPGETFILE"
            .RENRENIAShortFunctionName = "FG"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "FTPGETFILETYPE"
            .RENRENIAParameters(1) = "FTPGETFILEFILENAME"
            .RENRENIAParameters(2) = "FTPGETFILEFILEBATCH"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With

        ' RENRENIA(61) takes three fields and this entry two. A three-field FTPGETFILE line matches
        ' both patterns.
        With RENRENIA(62)
            .RENRENIALongFunctionName = "FTPGETFILE"
            .RENRENIAShortFunctionName = "FG"
            ReDim .RENRENIAParameters(1)
            .RENRENIAParameters(0) = "FTPGETFILETYPE"
            .RENRENIAParameters(1) = "FTPGETFILEFILENAME"


            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">))"
        End With

        With RENRENIA(51)
            .RENRENIALongFunctionName = "GOTO"
            .RENRENIAShortFunctionName = "GT"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "GOTOBLOCK"
            ' GOTOBLOCK here and DEFAULTBLOCK in RENRENIA(42) each capture one argument whole.
            ' GT() matches with an empty GOTOBLOCK.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(52)
            .RENRENIALongFunctionName = "IF"
            ' Both names are IF, so the alternation is IF|IF. Because the pattern is unanchored,
            ' IF followed by an opening parenthesis starts a match wherever it appears in a line,
            ' even at the end of a longer word.
            .RENRENIAShortFunctionName = "IF"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "IFFUNCTION"
            .RENRENIAParameters(1) = "IFFUNCTIONTEXT1"
            .RENRENIAParameters(2) = "IFFUNCTIONTEXT2"
            ' IF(a,b,c) gives IFFUNCTION = a, IFFUNCTIONTEXT1 = b and IFFUNCTIONTEXT2 = c. A line
            ' with fewer than two commas inside the parentheses does not match.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With

        With RENRENIA(53)
            .RENRENIALongFunctionName = "OFFSET"
            .RENRENIAShortFunctionName = "OS"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "OFFSET"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(42)
            .RENRENIALongFunctionName = "DEFAULT"
            .RENRENIAShortFunctionName = "DF"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "DEFAULTBLOCK"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(54)
            .RENRENIALongFunctionName = "VARBRANCH"
            .RENRENIAShortFunctionName = "VB"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "VARBRANCH"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(55)
            .RENRENIALongFunctionName = "VARCOUNTER"
            .RENRENIAShortFunctionName = "VK"
            ReDim .RENRENIAParameters(1)
            .RENRENIAParameters(0) = "VARCOUNTERNUMBER"
            .RENRENIAParameters(1) = "VARCOUNTERTEXT"

            ' The pattern requires a double quote right after the comma. That quote sits outside
            ' VARCOUNTERTEXT, so the group takes everything after it up to the last closing
            ' parenthesis. Trace: VK(3,"abc") gives VARCOUNTERNUMBER = 3 and VARCOUNTERTEXT = abc
            ' with the trailing quote kept. The replace template contains no quote.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),""(?<" & .RENRENIAParameters(1) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">))"
        End With

        With RENRENIA(56)
            .RENRENIALongFunctionName = "VAROUT"
            .RENRENIAShortFunctionName = "VO"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "VAROUT"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(57)
            .RENRENIALongFunctionName = "VARSET"
            .RENRENIAShortFunctionName = "VS"
            ReDim .RENRENIAParameters(1)
            .RENRENIAParameters(0) = "VARSET"
            .RENRENIAParameters(1) = "VARSETVALUE"
            ' The first group is named VARSET like the command. VS(2,abc) gives VARSET = 2 and
            ' VARSETVALUE = abc.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">))"
        End With

        With RENRENIA(58)
            .RENRENIALongFunctionName = "VARTML"
            .RENRENIAShortFunctionName = "VT"
            ReDim .RENRENIAParameters(15)
            ' Sixteen fields: the file name, then five line/position/text triples numbered 0 to 4.
            ' Field k of triple n sits at index 1 + 3n + k. For example, VARTMLTEXT2 is at 1 + 6 +
            ' 2 = 9.
            .RENRENIAParameters(0) = "VARTMLFILENAME"
            .RENRENIAParameters(1) = "VARTMLLINE0"
            .RENRENIAParameters(2) = "VARTMLPOSITION0"
            .RENRENIAParameters(3) = "VARTMLTEXT0"
            .RENRENIAParameters(4) = "VARTMLLINE1"
            .RENRENIAParameters(5) = "VARTMLPOSITION1"
            .RENRENIAParameters(6) = "VARTMLTEXT1"
            .RENRENIAParameters(7) = "VARTMLLINE2"
            .RENRENIAParameters(8) = "VARTMLPOSITION2"
            .RENRENIAParameters(9) = "VARTMLTEXT2"
            .RENRENIAParameters(10) = "VARTMLLINE3"
            .RENRENIAParameters(11) = "VARTMLPOSITION3"
            .RENRENIAParameters(12) = "VARTMLTEXT3"
            .RENRENIAParameters(13) = "VARTMLLINE4"
            .RENRENIAParameters(14) = "VARTMLPOSITION4"
            .RENRENIAParameters(15) = "VARTMLTEXT4"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*),(?<" & .RENRENIAParameters(5) & ">.*),(?<" & .RENRENIAParameters(6) & ">.*),(?<" & .RENRENIAParameters(7) & ">.*),(?<" & .RENRENIAParameters(8) & ">.*),(?<" & .RENRENIAParameters(9) & ">.*),(?<" & .RENRENIAParameters(10) & ">.*),(?<" & .RENRENIAParameters(11) & ">.*),(?<" & .RENRENIAParameters(12) & ">.*),(?<" & .RENRENIAParameters(13) & ">.*),(?<" & .RENRENIAParameters(14) & ">.*),(?<" & .RENRENIAParameters(15) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">),(?<" & .RENRENIAParameters(5) & ">),(?<" & .RENRENIAParameters(6) & ">),(?<" & .RENRENIAParameters(7) & ">),(?<" & .RENRENIAParameters(8) & ">),(?<" & .RENRENIAParameters(9) & ">),(?<" & .RENRENIAParameters(10) & ">),(?<" & .RENRENIAParameters(11) & ">),(?<" & .RENRENIAParameters(12) & ">),(?<" & .RENRENIAParameters(13) & ">),(?<" & .RENRENIAParameters(14) & ">),(?<" & .RENRENIAParameters(15) & ">))"
        End With

        With RENRENIA(59)
            .RENRENIALongFunctionName = "VARXY"
            .RENRENIAShortFunctionName = "VX"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "VARXY"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(60)
            .RENRENIALongFunctionName = "FILEWRITE"
            .RENRENIAShortFunctionName = "FW"
            ReDim .RENRENIAParameters(4)
            .RENRENIAParameters(0) = "WRITELINEFILEPATH"
            .RENRENIAParameters(1) = "WRITELINEFILENAME"
            .RENRENIAParameters(2) = "WRITELINEMODE"
            .RENRENIAParameters(3) = "WRITELINENUMBERLINES"
            .RENRENIAParameters(4) = "WRITELINETEXT"

            ' WRITELINETEXT comes last, so a comma in the text moves earlier values one group to
            ' the left. Trace: FW(p,n,m,1,a,b) gives WRITELINEFILEPATH = p,n, WRITELINEFILENAME =
            ' m, WRITELINEMODE = 1, WRITELINENUMBERLINES = a and WRITELINETEXT = b.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*),(?<" & .RENRENIAParameters(4) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">),(?<" & .RENRENIAParameters(4) & ">))"
        End With

        'TYPE II'

        'DMC Position
        With RENRENIA(35)
            .RENRENIALongFunctionName = "ORIGINDMC"
            .RENRENIAShortFunctionName = "OD"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "BEFOREDMCORIGIN"
            .RENRENIAParameters(1) = "BEFOREDMCORIGINSENSE"
            .RENRENIAParameters(2) = "BEFOREDMCORIGINBATCH"
            ' Three fields: origin, sense and batch, each with the BEFORE prefix. RENRENIA(36) has
            ' the same fields with the AFTER prefix.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With
        ' Same regex shape as RENRENIA(35); only the BEFORE/AFTER group names differ. The same is true
        ' of RENRENIA(31)/RENRENIA(32) and RENRENIA(33)/RENRENIA(34), so the pattern itself cannot show whether a line
        ' is the first or the second origin.
        With RENRENIA(36)
            .RENRENIALongFunctionName = "ORIGINDMC"
            .RENRENIAShortFunctionName = "OD"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "AFTERDMCORIGIN"
            .RENRENIAParameters(1) = "AFTERDMCORIGINSENSE"
            .RENRENIAParameters(2) = "AFTERDMCORIGINBATCH"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With

        'DMC Parameters
        With RENRENIA(37)
            .RENRENIALongFunctionName = "DMCPARAM"
            .RENRENIAShortFunctionName = "DP"
            ReDim .RENRENIAParameters(1)
            .RENRENIAParameters(0) = "DMC_DPos"
            .RENRENIAParameters(1) = "DMC_VDep"
            ' Like FileComments and the YESNO question group, DMC_DPos and DMC_VDep here, and
            ' Z_AccDep and Z_VApp in ZPARAM, mix upper and lower case. Reading them by name needs
            ' that exact case.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">))"
        End With

        With RENRENIA(38)
            .RENRENIALongFunctionName = "ZPARAM"
            .RENRENIAShortFunctionName = "ZP"
            ReDim .RENRENIAParameters(1)
            .RENRENIAParameters(0) = "Z_AccDep"
            .RENRENIAParameters(1) = "Z_VApp"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">))"
        End With

        With RENRENIA(14)
            .RENRENIALongFunctionName = "QUALITY"
            .RENRENIAShortFunctionName = "QL"
            ReDim .RENRENIAParameters(1)
            .RENRENIAParameters(0) = "STRENGTH"
            .RENRENIAParameters(1) = "DOTMM"
            ' QUALITY sits at index 14 although it is written among the later entries. Its two
            ' fields are STRENGTH and DOTMM.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">))"
        End With

        'TYPE III''
        With RENRENIA(15)
            .RENRENIALongFunctionName = "MARKSTRING"
            .RENRENIAShortFunctionName = "MK"
            ReDim .RENRENIAParameters(0)
            .RENRENIAParameters(0) = "TEXT"
            ' TEXT takes everything between the first opening and the last closing parenthesis,
            ' commas and quotes included. Trace: MK("A,B"+[K1]) gives TEXT = "A,B"+[K1]. Each
            ' text-code pattern further down matches one quoted part or one bracketed code, with
            ' an optional leading plus sign, which is the shape of this example.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">))"
        End With

        With RENRENIA(30)
            .RENRENIALongFunctionName = "SPEED"
            .RENRENIAShortFunctionName = "SP"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "SPEEDMARKMAX"
            .RENRENIAParameters(1) = "SPEEDMOVEMAX"
            .RENRENIAParameters(2) = "TEMPO"
            ' SPEED has three fields, with TEMPO last after the two maximum speeds shared by name
            ' with SPEEDMARK and SPEEDMOVE.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With

        'Origin head'
        With RENRENIA(31)
            .RENRENIALongFunctionName = "ORIGINHEAD"
            .RENRENIAShortFunctionName = "OH"
            ReDim .RENRENIAParameters(3)
            .RENRENIAParameters(0) = "BEFOREORIGIN"
            .RENRENIAParameters(1) = "BEFOREORIGINTYPE"
            .RENRENIAParameters(2) = "BEFOREORIGINOPTION"
            .RENRENIAParameters(3) = "BEFOREORIGINBATCH"
            ' ORIGINHEAD and ORIGINZ, RENRENIA(31) to RENRENIA(34), all take four fields: origin,
            ' type, option and batch, with a BEFORE or AFTER prefix on each name.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">))"
        End With

        With RENRENIA(32)
            .RENRENIALongFunctionName = "ORIGINHEAD"
            .RENRENIAShortFunctionName = "OH"
            ReDim .RENRENIAParameters(3)
            .RENRENIAParameters(0) = "AFTERORIGIN"
            .RENRENIAParameters(1) = "AFTERORIGINTYPE"
            .RENRENIAParameters(2) = "AFTERORIGINOPTION"
            .RENRENIAParameters(3) = "AFTERORIGINBATCH"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">))"
        End With
        'Origin Z'

        With RENRENIA(33)
            .RENRENIALongFunctionName = "ORIGINZ"
            .RENRENIAShortFunctionName = "OZ"
            ReDim .RENRENIAParameters(3)
            .RENRENIAParameters(0) = "BEFOREZORIGIN"
            .RENRENIAParameters(1) = "BEFOREZORIGINTYPE"
            .RENRENIAParameters(2) = "BEFOREZORIGINOPTION"
            .RENRENIAParameters(3) = "BEFOREZORIGINBATCH"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">))"
        End With
        'Second Origin Z'

        With RENRENIA(34)
            .RENRENIALongFunctionName = "ORIGINZ"
            .RENRENIAShortFunctionName = "OZ"
            ReDim .RENRENIAParameters(3)
            .RENRENIAParameters(0) = "AFTERZORIGIN"
            .RENRENIAParameters(1) = "AFTERZORIGINTYPE"
            .RENRENIAParameters(2) = "AFTERZORIGINOPTION"
            .RENRENIAParameters(3) = "AFTERZORIGINBATCH"
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*),(?<" & .RENRENIAParameters(3) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">),(?<" & .RENRENIAParameters(3) & ">))"
        End With

        'Special for 5G ...
        With RENRENIA(63)
            .RENRENIALongFunctionName = "FILEVAR"
            .RENRENIAShortFunctionName = "FV"
            ' FILEVAR and FILEKOUNTER set no named parameters, so their arguments are read by
            ' group number. In .NET unnamed groups are numbered before named ones, and with
            ' default options the (FV|FILEVAR) alternation is group 1. FV(2,"abc") therefore gives
            ' group 2 = "2" and group 3 = "abc". The first argument is a single character from the
            ' class, which lists commas as well as 0 to 4. No RENRENIAParametersReplace is set for
            ' these two entries.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\(([0,1,2,3,4]),""(.*)""\)"
        End With
        With RENRENIA(64)
            .RENRENIALongFunctionName = "FILEKOUNTER"
            .RENRENIAShortFunctionName = "FK"
            ' Twenty unnamed fields follow the function name. Using the group numbering described
            ' at RENRENIA(63), they are groups 2 to 21, and the closing alternation is group 22.
            ' That alternation accepts either a closing parenthesis right after the twentieth
            ' field, or a comma, anything, then a closing parenthesis. Because the first field is
            ' greedy, extra fields normally end up in group 2 and group 22 is just the
            ' parenthesis. Fewer than twenty fields do not match. Neither RENRENIAParameters nor
            ' RENRENIAParametersReplace is set here or in RENRENIA(63).
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*),(.*)(,.*\)|\))"
        End With
        'Mapping Marking Version ------------------------------------------------'
        With RENRENIA(39)
            .RENRENIALongFunctionName = "ADD"
            .RENRENIAShortFunctionName = "ADD"
            ReDim .RENRENIAParameters(2)
            .RENRENIAParameters(0) = "ADDVARIABLE"
            .RENRENIAParameters(1) = "ADDPARAMETERA"
            .RENRENIAParameters(2) = "ADDPARAMETERB"
            ' Both names are ADD, so only ADD followed by an opening parenthesis is recognised.
            ' ADD(v,a,b) gives ADDVARIABLE = v, ADDPARAMETERA = a and ADDPARAMETERB = b.
            .RENRENIASyntax = "(?<Function>(" & .RENRENIAShortFunctionName & "|" & .RENRENIALongFunctionName & "))\((?<" & .RENRENIAParameters(0) & ">.*),(?<" & .RENRENIAParameters(1) & ">.*),(?<" & .RENRENIAParameters(2) & ">.*)\)"
            .RENRENIAParametersReplace = "((?<" & .RENRENIAParameters(0) & ">),(?<" & .RENRENIAParameters(1) & ">),(?<" & .RENRENIAParameters(2) & ">))"
        End With
        '-----------------------------------------------------------------------'

        'setting the format syntax'
        '--------------------------'
        '*** NEW WAY OF WORKING ***'
        '--------------------------'
        FormatSyntax = "(?<1>.*)"
        ' FormatSyntax captures the whole input, empty input included, into the group named 1,
        ' which is also group number 1. Its template is the same group left empty.
        FormatSyntaxParametersReplace = "(?<1>)"


        '**************************************************************************************************'
        'redimensionning the Syntax table in order to add all the needed functions dedicated to the machine'
        '**************************************************************************************************'
        'text field syntaxes'
        Dim nombre As Integer = 33
        ' nombre is the highest index, not the count, so ReDim(33) gives 34 entries numbered 0 to
        ' 33. The display loop and FormatTextCodeArray both run up to nombre. A new text code
        ' therefore needs nombre raised and every field below set for its index. Otherwise reading
        ' Length on a Nothing StringParametersReplace in the loop throws.
        ReDim TextSyntaxDescription(nombre)

        'New Way'
        '-----'
        TextSyntaxDescription(0).StringFormat = "\s*[+]?\s*""(?<1>[^""]*)"""
        ' Every pattern allows leading spaces, an optional plus sign and more spaces before its
        ' token, so one segment of a text such as "AB" + [K3] is matched at a time. For index 0,
        ' group 1 is everything between the quotes. For variables, [V3] gives 3 and [V12{1;4}]
        ' gives 12{1;4}. One optional character of any kind may stand on each side of each number
        ' inside the braces.
        TextSyntaxDescription(1).StringFormat = "\s*[+]?\s*\[V(?<1>(\d{1,2}\{.?\d{1,4}.?;.?\d{1,4}.?\})|(\d{1,2}))\]"
        ' [K...] takes one or two digits and no braces. The lower-case form at index 19 also
        ' accepts braces.
        TextSyntaxDescription(2).StringFormat = "\s*[+]?\s*\[K(?<1>\d{1,2})\]"
        TextSyntaxDescription(3).StringFormat = "\s*[+]?\s*\[Q\]"
        ' [F...] takes one to three digits, as [P...] does at index 27.
        TextSyntaxDescription(4).StringFormat = "\s*[+]?\s*\[F(?<1>\d{1,3})\]"
        ' Y, YY or YYYY is accepted, but not YYY. The lookahead stops Y from matching when S
        ' follows, so [YS] is left to index 13.
        TextSyntaxDescription(5).StringFormat = "\s*[+]?\s*\[(?<1>YYYY|YY|Y)(?!S)\]"
        TextSyntaxDescription(6).StringFormat = "\s*[+]?\s*\[(?<1>(WW))\]"
        TextSyntaxDescription(7).StringFormat = "\s*[+]?\s*\[(?<1>(CCC))\]"
        TextSyntaxDescription(8).StringFormat = "\s*[+]?\s*\[(?<1>(DD))\]"
        TextSyntaxDescription(9).StringFormat = "\s*[+]?\s*\[(?<1>(hh))\]"
        ' Accepts [m] or [mm]. Only letter case separates this entry from [MM] at index 11, so the
        ' two stay apart only under case-sensitive matching. The same is true of [V] and [v], and
        ' of [K] and [k].
        TextSyntaxDescription(10).StringFormat = "\s*[+]?\s*\[(?<1>[m]{1,2})\]"
        TextSyntaxDescription(11).StringFormat = "\s*[+]?\s*\[(?<1>(MM))\]"
        TextSyntaxDescription(12).StringFormat = "\s*[+]?\s*\[(?<1>(ss))\]"
        TextSyntaxDescription(13).StringFormat = "\s*[+]?\s*\[(?<1>(YS))\]"
        TextSyntaxDescription(14).StringFormat = "\s*[+]?\s*\[(?<1>(MS))\]"
        TextSyntaxDescription(15).StringFormat = "\s*[+]?\s*\[(?<1>(DS))\]"
        TextSyntaxDescription(16).StringFormat = "\s*[+]?\s*\[(?<1>(JS))\]"
        TextSyntaxDescription(17).StringFormat = "\s*[+]?\s*\[(?<1>(HS))\]"
        ' [v...] has the same shape as [V...] at index 1, including the optional characters inside
        ' the braces. Its display form is changed to FV further down.
        TextSyntaxDescription(18).StringFormat = "\s*[+]?\s*\[v(?<1>(\d{1,2}\{.?\d{1,4}.?;.?\d{1,4}.?\})|(\d{1,2}))\]"
        ' Accepts [k3] or [k3{1;20}]. Unlike [v...], nothing else may stand inside the braces, so
        ' [k3{ 1;20}] does not match.
        TextSyntaxDescription(19).StringFormat = "\s*[+]?\s*\[k(?<1>(\d{1,2}\{\d{1,4};\d{1,4}\})|(\d{1,2}))\]"
        TextSyntaxDescription(20).StringFormat = "\s*[+]?\s*\[(?<1>(MAC))\]"
        TextSyntaxDescription(21).StringFormat = "\s*[+]?\s*\[(?<1>(IP))\]"
        TextSyntaxDescription(22).StringFormat = "\s*[+]?\s*\[(?<1>(SN))\]"
        TextSyntaxDescription(23).StringFormat = "\s*[+]?\s*\[(?<1>(UN))\]"
        TextSyntaxDescription(24).StringFormat = "\s*[+]?\s*\[(?<1>(HN))\]"
        TextSyntaxDescription(25).StringFormat = "\s*[+]?\s*\[(?<1>(ON))\]"
        ' [Vm] is matched here. Index 1 cannot take it because V there must be followed by digits.
        TextSyntaxDescription(26).StringFormat = "\s*[+]?\s*\[(?<1>(Vm))\]"
        TextSyntaxDescription(27).StringFormat = "\s*[+]?\s*\[P(?<1>\d{1,3})\]"
        TextSyntaxDescription(28).StringFormat = "\s*[+]?\s*\[(?<1>(CM))\]"
        TextSyntaxDescription(29).StringFormat = "\s*[+]?\s*\[(?<1>(NM))\]"
        TextSyntaxDescription(30).StringFormat = "\s*[+]?\s*\[(?<1>(MD))\]"

        ' [GS], [RS] and [EOT] are fixed tokens. Their template, display form and format code are
        ' the token itself, brackets aside.
        TextSyntaxDescription(31).StringFormat = "\s*[+]?\s*\[(?<1>(GS))\]"
        TextSyntaxDescription(32).StringFormat = "\s*[+]?\s*\[(?<1>(RS))\]"
        TextSyntaxDescription(33).StringFormat = "\s*[+]?\s*\[(?<1>(EOT))\]"


        'Parameters Replace array'
        TextSyntaxDescription(0).StringParametersReplace = """(?<1>)"""
        ' Each template is the token with its captured part replaced by an empty group named 1, or
        ' the literal token when nothing is captured. The index 0 template keeps its quotes around
        ' the group.
        TextSyntaxDescription(1).StringParametersReplace = "[V(?<1>)]"
        TextSyntaxDescription(2).StringParametersReplace = "[K(?<1>)]"
        TextSyntaxDescription(3).StringParametersReplace = "[Q]"
        TextSyntaxDescription(4).StringParametersReplace = "[F(?<1>)]"
        ' Index 5 keeps only the empty group inside the brackets, because the captured text is the
        ' whole token: Y, YY or YYYY. Index 10 for m or mm and index 26 for Vm follow the same
        ' rule.
        TextSyntaxDescription(5).StringParametersReplace = "[(?<1>)]"
        TextSyntaxDescription(6).StringParametersReplace = "[WW]"
        TextSyntaxDescription(7).StringParametersReplace = "[CCC]"
        TextSyntaxDescription(8).StringParametersReplace = "[DD]"
        TextSyntaxDescription(9).StringParametersReplace = "[hh]"
        TextSyntaxDescription(10).StringParametersReplace = "[(?<1>)]"
        TextSyntaxDescription(11).StringParametersReplace = "[MM]"
        TextSyntaxDescription(12).StringParametersReplace = "[ss]"
        TextSyntaxDescription(13).StringParametersReplace = "[YS]"
        TextSyntaxDescription(14).StringParametersReplace = "[MS]"
        TextSyntaxDescription(15).StringParametersReplace = "[DS]"
        TextSyntaxDescription(16).StringParametersReplace = "[JS]"
        TextSyntaxDescription(17).StringParametersReplace = "[HS]"
        TextSyntaxDescription(18).StringParametersReplace = "[v(?<1>)]"
        TextSyntaxDescription(19).StringParametersReplace = "[k(?<1>)]"
        TextSyntaxDescription(20).StringParametersReplace = "[MAC]"
        TextSyntaxDescription(21).StringParametersReplace = "[IP]"
        TextSyntaxDescription(22).StringParametersReplace = "[SN]"
        TextSyntaxDescription(23).StringParametersReplace = "[UN]"
        TextSyntaxDescription(24).StringParametersReplace = "[HN]"
        TextSyntaxDescription(25).StringParametersReplace = "[ON]"
        TextSyntaxDescription(26).StringParametersReplace = "[(?<1>)]"
        TextSyntaxDescription(27).StringParametersReplace = "[P(?<1>)]"
        TextSyntaxDescription(28).StringParametersReplace = "[CM]"
        TextSyntaxDescription(29).StringParametersReplace = "[NM]"
        TextSyntaxDescription(30).StringParametersReplace = "[MD]"

        TextSyntaxDescription(31).StringParametersReplace = "[GS]"
        TextSyntaxDescription(32).StringParametersReplace = "[RS]"
        TextSyntaxDescription(33).StringParametersReplace = "[EOT]"

        'Parameters Visual Representation Parameters'
        TextSyntaxDescription(0).StringVisualRepresentation = "(?<1>)"
        ' For indices 1 to nombre, the display form is the template with its first and last
        ' characters cut off, which removes the square brackets. For example, [K(?<1>)] becomes
        ' K(?<1>) and [WW] becomes WW. Index 0 is set separately because its template starts and
        ' ends with quotes.
        For i As Integer = 1 To nombre
            Dim StringParameter As String
            ' Every template set above is at least three characters long, so each index takes the
            ' trimming branch. The Else branch leaves a one-character or empty template untouched,
            ' since the two Remove calls would fail on it.
            If TextSyntaxDescription(i).StringParametersReplace.Length > 1 Then
                StringParameter = TextSyntaxDescription(i).StringParametersReplace.Remove(0, 1)
                StringParameter = StringParameter.Remove(StringParameter.Length - 1, 1)
            Else
                StringParameter = TextSyntaxDescription(i).StringParametersReplace
            End If
            TextSyntaxDescription(i).StringVisualRepresentation = StringParameter
        Next
        ' These two lines replace the trimmed v(?<1>) and k(?<1>) with FV(?<1>) and FK(?<1>), the
        ' short names of RENRENIA(63) and RENRENIA(64). They must come after the loop, or the loop
        ' would overwrite them.
        TextSyntaxDescription(18).StringVisualRepresentation = "FV(?<1>)"
        TextSyntaxDescription(19).StringVisualRepresentation = "FK(?<1>)"


        ' Format Code'
        TextSyntaxDescription(0).FormatCode = "FreeText"
        ' FormatCode is the name stored for each entry and copied into FormatTextCodeArray below.
        ' Several names differ from the token: [V...] is UCVariable, [K...] is Counter, [F...] is
        ' Database, [P...] is Production and [ON] is OperatorName. Index 5 is YYYY whether the
        ' token is Y, YY or YYYY.
        TextSyntaxDescription(1).FormatCode = "UCVariable"
        TextSyntaxDescription(2).FormatCode = "Counter"
        TextSyntaxDescription(3).FormatCode = "Q"
        TextSyntaxDescription(4).FormatCode = "Database"
        TextSyntaxDescription(5).FormatCode = "YYYY"
        TextSyntaxDescription(6).FormatCode = "WW"
        TextSyntaxDescription(7).FormatCode = "CCC"
        TextSyntaxDescription(8).FormatCode = "DD"
        TextSyntaxDescription(9).FormatCode = "hh"
        TextSyntaxDescription(10).FormatCode = "mm"
        TextSyntaxDescription(11).FormatCode = "MM"
        TextSyntaxDescription(12).FormatCode = "ss"
        TextSyntaxDescription(13).FormatCode = "YS"
        TextSyntaxDescription(14).FormatCode = "MS"
        TextSyntaxDescription(15).FormatCode = "DS"
        TextSyntaxDescription(16).FormatCode = "JS"
        TextSyntaxDescription(17).FormatCode = "HS"
        TextSyntaxDescription(18).FormatCode = "FileVariable"
        TextSyntaxDescription(19).FormatCode = "FileCounter"
        TextSyntaxDescription(20).FormatCode = "MAC"
        TextSyntaxDescription(21).FormatCode = "IP"
        TextSyntaxDescription(22).FormatCode = "SN"
        TextSyntaxDescription(23).FormatCode = "UN"
        TextSyntaxDescription(24).FormatCode = "HN"
        TextSyntaxDescription(25).FormatCode = "OperatorName"
        TextSyntaxDescription(26).FormatCode = "Vm"
        TextSyntaxDescription(27).FormatCode = "Production"
        TextSyntaxDescription(28).FormatCode = "CM"
        TextSyntaxDescription(29).FormatCode = "NM"
        TextSyntaxDescription(30).FormatCode = "MD"
        TextSyntaxDescription(31).FormatCode = "GS"
        TextSyntaxDescription(32).FormatCode = "RS"
        TextSyntaxDescription(33).FormatCode = "EOT"
        'Presence or absence of parameters'
        TextSyntaxDescription(0).bParameters = True
        ' bParameters is True exactly where the template above contains the empty group: indices
        ' 0, 1, 2, 4, 5, 10, 18, 19, 26 and 27. Fixed-text tokens such as [Q], [WW] or [MAC] are
        ' False.
        TextSyntaxDescription(1).bParameters = True
        TextSyntaxDescription(2).bParameters = True
        TextSyntaxDescription(3).bParameters = False
        TextSyntaxDescription(4).bParameters = True
        TextSyntaxDescription(5).bParameters = True
        TextSyntaxDescription(6).bParameters = False
        TextSyntaxDescription(7).bParameters = False
        TextSyntaxDescription(8).bParameters = False
        TextSyntaxDescription(9).bParameters = False
        TextSyntaxDescription(10).bParameters = True
        TextSyntaxDescription(11).bParameters = False
        TextSyntaxDescription(12).bParameters = False
        TextSyntaxDescription(13).bParameters = False
        TextSyntaxDescription(14).bParameters = False
        TextSyntaxDescription(15).bParameters = False
        TextSyntaxDescription(16).bParameters = False
        TextSyntaxDescription(17).bParameters = False
        TextSyntaxDescription(18).bParameters = True
        TextSyntaxDescription(19).bParameters = True
        TextSyntaxDescription(20).bParameters = False
        TextSyntaxDescription(21).bParameters = False
        TextSyntaxDescription(22).bParameters = False
        TextSyntaxDescription(23).bParameters = False
        TextSyntaxDescription(24).bParameters = False
        TextSyntaxDescription(25).bParameters = False
        TextSyntaxDescription(26).bParameters = True
        TextSyntaxDescription(27).bParameters = True
        TextSyntaxDescription(28).bParameters = False
        TextSyntaxDescription(29).bParameters = False
        TextSyntaxDescription(30).bParameters = False
        TextSyntaxDescription(31).bParameters = False
        TextSyntaxDescription(32).bParameters = False
        TextSyntaxDescription(33).bParameters = False

        'Text Code array reconstitution'
        ReDim FormatTextCodeArray(nombre)

        ' Copies the FormatCode values into a plain string array in index order, so
        ' FormatTextCodeArray(i) names TextSyntaxDescription(i). For example,
        ' FormatTextCodeArray(2) = Counter. This copy must run after the FormatCode assignments.
        For Counter As Integer = 0 To nombre
            FormatTextCodeArray(Counter) = (TextSyntaxDescription(Counter).FormatCode)
        Next


        ' Never matches any value that starts with 0 or D. Each alternative is anchored, unlike
        ' the seven reset patterns below.
        RazSyntax.Never = "^0|^D"
        ' Each reset pattern expects seven comma-separated fields. The first is 1 or A, and the
        ' second is a code from a list that differs per pattern, here the odd values 1 to 15. The
        ' remaining fields take 0 to 7, 1 to 12, 1 to 31, 0 to 23 and 0 to 59. Matching 13 works
        ' by backtracking: 1 matches first, then fails on the comma, so 13 is tried.
        RazSyntax.EachYear = "(((1)|(A)),((1)|(3)|(5)|(7)|(9)|(11)|(13)|(15)),([0-7]),([1-9]|1[0-2]),([1-9]|[1,2][0-9]|3[0,1]),([0-9]|1[0-9]|2[0-3]),([0-9]|[1-5][0-9]))"
        ' Second-field codes per pattern are 2, 6, 10 or 14 here; 64 for EachWeek; 4 or 12 for
        ' EachDay; 8 for EachHour; 32 for Input; and 16 for EachShiftChange. No code appears in
        ' two patterns, and a comma must follow the code, so the second field alone tells the
        ' patterns apart.
        RazSyntax.EachMonth = "(((1)|(A)),((2)|(6)|(10)|(14)),([0-7]),([1-9]|1[0-2]),([1-9]|[1,2][0-9]|3[0,1]),([0-9]|1[0-9]|2[0-3]),([0-9]|[1-5][0-9]))"
        ' EachWeek differs beyond its code. Its fourth field is 0 to 6 and its fifth is 1 to 10,
        ' where the other patterns take 1 to 12 and 1 to 31.
        RazSyntax.EachWeek = "(((1)|(A)),(64),([0-7]),([0-6]),([1-9]|[1][0]),([0-9]|1[0-9]|2[0-3]),([0-9]|[1-5][0-9]))"
        ' These patterns have no end anchor, so the last field matches as few digits as its first
        ' working alternative allows. Trace: 1,4,0,5,17,8,30 matches EachDay with 17 as the fifth
        ' field, after 1 alone fails on the comma, and with just 3 as the seventh.
        RazSyntax.EachDay = "(((1)|(A)),((4)|(12)),([0-7]),([1-9]|1[0-2]),([1-9]|[1,2][0-9]|3[0,1]),([0-9]|1[0-9]|2[0-3]),([0-9]|[1-5][0-9]))"
        RazSyntax.EachHour = "(((1)|(A)),(8),([0-7]),([1-9]|1[0-2]),([1-9]|[1,2][0-9]|3[0,1]),([0-9]|1[0-9]|2[0-3]),([0-9]|[1-5][0-9]))"
        RazSyntax.Input = "(((1)|(A)),(32),([0-7]),([1-9]|1[0-2]),([1-9]|[1,2][0-9]|3[0,1]),([0-9]|1[0-9]|2[0-3]),([0-9]|[1-5][0-9]))"
        RazSyntax.EachShiftChange = "(((1)|(A)),(16),([0-7]),([1-9]|1[0-2]),([1-9]|[1,2][0-9]|3[0,1]),([0-9]|1[0-9]|2[0-3]),([0-9]|[1-5][0-9]))"
        ' Runs last, after every table above has been filled.
        LoadImagesLists()
    End Sub
#End Region
#End Region
End Class
