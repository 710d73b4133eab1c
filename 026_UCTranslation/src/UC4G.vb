' Translates between the application's tables and a UC4G controller. It builds the regex syntax
' tables for actions, text codes and reset strings, produces controller command strings, decodes
' reply codes into m_CUStatus, and converts marking files between a key=value text format and
' DataTables. Every constructor runs SyntaxDescriptionInitialisation, either directly or through
' GetInformationFromCU. The constructors that take a port also query the controller and then
' rebuild the tables, so the block type list and the version-dependent templates follow the
' current m_Machine. State lives in the inherited m_Machine, m_CUStatus and m_CommunicationPort,
' plus bCn21xSp and bFunctionBlock, which ConvertToDatabaseFormat carries from one line to the
' next. ConvertToTextFileFormat writes many of the keys and codes the reader parses (O/N, LTCPP
' 0/1, SENS), so a change on one side usually needs the other.
Imports CommonStructure
Imports System.IO
Imports CommonStructure.MethodsProvider
Imports System.Text


''' <summary>
''' Controller-specific subclass of Uc. Its overrides supply UC4G command strings, reply decoding,
''' unit bounds, table defaults and file conversion, and the shared m_Machine, m_CUStatus and
''' m_CommunicationPort members carry state between them.
''' </summary>
Public Class UC4G
    Inherits Uc


    'to know if codes are read in the datetime or in a file count
    Dim bFileCounter As Boolean = True
    ''' <summary>
    ''' Set by ConvertToDatabaseFormat when a block has TYPE=4. That block's row is then dropped at
    ''' its TP2SUP line or at the next BLOC line, whichever comes first, and the flag is cleared.
    ''' </summary>
    Dim bFunctionBlock As Boolean = False
    ''' <summary>
    ''' When True, ConvertToDatabaseFormat mirrors Y values. LINE figure coordinates at odd
    ''' positions become 100 minus the value, and after reading, every block's Y is recomputed
    ''' against the block with the largest Y. Set only through the write-only Cn21xSp property;
    ''' defaults to False.
    ''' </summary>
    Dim bCn21xSp As Boolean

    ''' <summary>
    ''' Write-only switch for the bCn21xSp behaviour. Set it before calling ConvertToDatabaseFormat,
    ''' because the flag is read while each line is parsed.
    ''' </summary>
    Public WriteOnly Property Cn21xSp() As Boolean
        Set(ByVal value As Boolean)
            bCn21xSp = value
        End Set
    End Property

    ''' <summary>
    ''' Builds only the syntax tables. No machine or port is assigned, so the block types and the LD
    ''' template follow whatever m_Machine holds by default.
    ''' </summary>
    Public Sub New()
        SyntaxDescriptionInitialisation()
    End Sub

    ''' <summary>
    ''' Offline constructor: takes an existing Machine, builds the syntax tables from it, applies
    ''' bounds and units, and fixes the maximum height. Nothing is sent to a controller.
    ''' </summary>
    Public Sub New(ByRef Machine As Machine)
        'assign current machine struct
        m_Machine = Machine
        'initialize struct 
        SyntaxDescriptionInitialisation()
        'set bounds
        SetBoundsAccordingToVersion()
        SetUnit(m_Machine.Units)
        ' SetBoundsAccordingToUnits reads this value for HeightCharacteristics: 80 in mm, or
        ' Math.Round(80 / 25.4, 3) = 3.15 in inches.
        m_Machine.sngMaxHeightmm = 80.0
        'speeds for mark and move are defined by blocks
        m_Machine.CurrentCUSpeeds.SpeedsByBlock = False
    End Sub

    ''' <summary>
    ''' Online constructor using the given port. The order matters: error mode is left first, the
    ''' controller is put in neutral mode, and only then does GetInformationFromCU run its queries
    ''' and rebuild the syntax tables.
    ''' </summary>
    Public Sub New(ByVal CommunicationPort As Communication.GenericCommunication, ByRef Machine As Machine)
        'Set port com
        m_CommunicationPort = CommunicationPort
        'Set struct
        m_Machine = Machine
        'initialize decription syntax struct
        SyntaxDescriptionInitialisation()
        'exit error mode
        ExitErrorMode()
        'Set CU mode to neutral in order to get Cu parameters
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetCUMode(CUMode.NEUTRAL), "", False)
        'Get the informations from CU
        GetInformationFromCU()
    End Sub

    ''' <summary>
    ''' Online constructor that starts from the inherited m_Machine rather than a passed one. It
    ''' names the machine, loads the translation table, queries the controller, then applies the
    ''' requested units. Unit strings other than "mm" or "inch" skip both SetMm and SetInches.
    ''' </summary>
    Public Sub New(ByVal CommunicationPort As Communication.GenericCommunication, Optional ByVal strUnits As String = "mm", Optional ByVal CCUName As String = "")
        'Set port com
        m_CommunicationPort = CommunicationPort
        'Set struct
        m_Machine.Name = CCUName
        'load error message
        LoadTranslationTable()
        'Set CU mode to neutral in order to get Cu parameters
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetCUMode(CUMode.NEUTRAL), "", False)
        'Get the informations from CU
        GetInformationFromCU()
        'set units
        SetUnit(strUnits)
        If m_Machine.Units = "mm" Then
            SetMm()
        ElseIf m_Machine.Units = "inch" Then
            SetInches()
        End If

    End Sub

    ''' <summary>
    ''' Fills the syntax tables from the current m_Machine: block types, value ranges, the
    ''' effect/justification/direction lists, file extensions, the reset regexes, the action table
    ''' and the text-code table. The reset patterns describe a 12-character string with an optional
    ''' 13th character. Twelve 9s means never. A leading # run followed by month, day, hour and
    ''' minute digits selects a yearly, monthly, daily, hourly or ten-minute reset, which is the
    ''' form BuildResetstringValue produces. Every table array is re-dimensioned, so a second call
    ''' replaces the earlier contents.
    ''' </summary>
    Public Sub SyntaxDescriptionInitialisation()

        tbFilesInformationsInitialisation()
        'tb block structure description
        tbBlocksInitialisation()
        'tb counters structure description 
        tbCountersInitialisation()

        '#####################
        'machine informations
        '#####################
        'blocktype
        ReDim m_Machine.ParametersValues.BlockType(3)
        ' The four base block types are always present at indexes 0 to 3. Optional types are
        ' appended after them in a fixed order: figure, datamatrix, DMC, Z axis, I/O, data
        ' reception. Indexes past 3 therefore depend on the machine options.
        m_Machine.ParametersValues.BlockType(0) = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.BlockType(1) = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.BlockType(2) = BLOCKTYPE.BYPASS(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.BlockType(3) = BLOCKTYPE.DELAY(RENRENIAWritingMode.HumanReadable)

        ' Each optional type grows the array by one with ReDim Preserve, and GetUpperBound(0) + 1
        ' is the new last index. Example: with ELEC False and Matrix set, FIGURE lands at 4 and
        ' DATAMATRIX at 5.
        If m_Machine.ELEC = False Then
            Dim bound As Integer = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
            ReDim Preserve m_Machine.ParametersValues.BlockType(bound)
            m_Machine.ParametersValues.BlockType(bound) = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
        End If

        If m_Machine.Matrix <> MATRIX.NONE Then
            Dim bound As Integer = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
            ReDim Preserve m_Machine.ParametersValues.BlockType(bound)
            m_Machine.ParametersValues.BlockType(bound) = BLOCKTYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)
        End If

        If m_Machine.DMC <> DMC.NONE Then
            Dim bound As Integer = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
            ReDim Preserve m_Machine.ParametersValues.BlockType(bound)
            m_Machine.ParametersValues.BlockType(bound) = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
        End If
        If m_Machine.AxeZ <> Z.NONE Then
            Dim bound As Integer = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
            ReDim Preserve m_Machine.ParametersValues.BlockType(bound)
            m_Machine.ParametersValues.BlockType(bound) = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
        End If
        If m_Machine.Entrees <> 0 Then
            Dim bound As Integer = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
            ReDim Preserve m_Machine.ParametersValues.BlockType(bound)
            m_Machine.ParametersValues.BlockType(bound) = BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)

            ' I/O cards are sized by thresholds on Entrees. 6 or more gives card 0 with 6 inputs
            ' and 2 outputs; 14 or more adds card 1 with 8 and 8; 22 or more adds card 2 with 8
            ' and 8. Example: Entrees = 14 gives two cards. Below 6 the IO block type is still
            ' offered but IOCard is not touched. The first ReDim has no Preserve, so earlier cards
            ' are discarded.
            If m_Machine.Entrees >= 6 Then
                ReDim m_Machine.IOCard(0)
                m_Machine.IOCard(0).InputsCount = 6
                m_Machine.IOCard(0).OutputsCount = 2
                ReDim m_Machine.IOCard(0).InputName(5)
                ReDim m_Machine.IOCard(0).OutputName(1)
            End If

            If m_Machine.Entrees >= 14 Then
                ReDim Preserve m_Machine.IOCard(1)
                m_Machine.IOCard(1).InputsCount = 8
                m_Machine.IOCard(1).OutputsCount = 8
                ReDim m_Machine.IOCard(1).InputName(7)
                ReDim m_Machine.IOCard(1).OutputName(7)
            End If
            If m_Machine.Entrees >= 22 Then
                ReDim Preserve m_Machine.IOCard(2)
                m_Machine.IOCard(2).InputsCount = 8
                m_Machine.IOCard(2).OutputsCount = 8
                ReDim m_Machine.IOCard(2).InputName(7)
                ReDim m_Machine.IOCard(2).OutputName(7)
            End If
        End If
        If m_Machine.UCBar Then
            Dim bound As Integer = m_Machine.ParametersValues.BlockType.GetUpperBound(0) + 1
            ReDim Preserve m_Machine.ParametersValues.BlockType(bound)
            m_Machine.ParametersValues.BlockType(bound) = BLOCKTYPE.DATARECEPTION(RENRENIAWritingMode.HumanReadable)
        End If


        'Angle
        With m_Machine.AngleCharacteristics
            ' Angles run from 0 to 360 in steps of 1 but keep one decimal place.
            .decMinimum = 0
            .decMaximum = 360
            .decIncrement = 1
            .iDecimalPlaces = 1
        End With
        'Spacing
        With m_Machine.SpacingCharacteristics
            ' Spacing and compression share a range of 0.01 to 9.99 in steps of 0.01 with two
            ' decimal places.
            .decMinimum = 0.01
            .decMaximum = 9.99
            .decIncrement = 0.01
            .iDecimalPlaces = 2
        End With
        'Compression
        With m_Machine.CompressionCharacteristics
            .decMinimum = 0.01
            .decMaximum = 9.99
            .decIncrement = 0.01
            .iDecimalPlaces = 2
        End With
        'Italic
        With m_Machine.ItalicCharacteristics
            ' Italic slant is limited to plus or minus 85, in whole steps.
            .decMinimum = -85
            .decMaximum = 85
            .decIncrement = 1
            .iDecimalPlaces = 0
        End With
        'Delay
        With m_Machine.DelayCharacteristics
            .decMinimum = 0
            ' Delay has no practical upper limit: it runs from 0 up to Decimal.MaxValue in whole
            ' steps.
            .decMaximum = Decimal.MaxValue
            .decIncrement = 1
            .iDecimalPlaces = 0
        End With

        'Effect
        ReDim m_Machine.ParametersValues.Effect(3)
        ' The effect order is fixed as normal, mirrored, inverted, reflected.
        ' ConvertToDatabaseFormat and ConvertToTextFileFormat map these same four values to and
        ' from their Compact forms.
        m_Machine.ParametersValues.Effect(0) = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Effect(1) = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Effect(2) = Effect.INVERTED(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Effect(3) = Effect.REFLECTED(RENRENIAWritingMode.HumanReadable)

        'Justification
        ReDim m_Machine.ParametersValues.Justification(1)
        m_Machine.ParametersValues.Justification(0) = Justification.LEFT(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.Justification(1) = Justification.CENTER(RENRENIAWritingMode.HumanReadable)
        'trigo
        ReDim m_Machine.ParametersValues.Trigo(1)
        ' Unlike the other lists, direction values are stored in Compact form. That matches what
        ' ConvertToDatabaseFormat writes to TRIGO and what ConvertToTextFileFormat compares
        ' against.
        m_Machine.ParametersValues.Trigo(0) = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)
        m_Machine.ParametersValues.Trigo(1) = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact)
        'orientation of datamatrix
        ReDim m_Machine.ParametersValues.DatamatrixOrientation(1)
        ' Datamatrix orientation reuses the first two Effect values, normal and mirrored.
        m_Machine.ParametersValues.DatamatrixOrientation(0) = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
        m_Machine.ParametersValues.DatamatrixOrientation(1) = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
        'continuous
        ReDim m_Machine.ParametersValues.lContinuous(1)
        ' These two strings are the values of the LCONTINUOUS block column. The file key LTCPP
        ' maps 0 to LCONTINUOUS and any other value to LDISCONTINUOUS.
        m_Machine.ParametersValues.lContinuous(0) = "LDISCONTINUOUS"
        m_Machine.ParametersValues.lContinuous(1) = "LCONTINUOUS"
        ' The generation and extensions are fixed for this class whatever the version: marking
        ' files use .200, fonts .po2 and logos .plt.
        m_Machine.CUGeneration = CUGeneration.UC4G
        m_Machine.FileExtension = "200"
        m_Machine.FontExtension = "po2"
        m_Machine.LogoExtension = "plt"

        'Raz syntax
        'Never
        RazSyntax.Never = "(9{12})9?"
        'EveryYear
        RazSyntax.EachYear = "(#{4})(?<1>[0-1][0-9])(?<2>[0-3][0-9])(?<3>[0-2][0-9])(?<4>[0-5][0-9])1?"
        'EveryMonth
        RazSyntax.EachMonth = "(#{6})(?<1>[0-3][0-9])(?<2>[0-2][0-9])(?<3>[0-5][0-9])1?"
        'EveryWeek
        RazSyntax.EachWeek = "Not Exists"
        'EveryDay
        RazSyntax.EachDay = "(#{8})(?<1>[0-2][0-9])(?<2>[0-5][0-9])1?"
        'EveryShiftChange
        RazSyntax.EachShiftChange = "([0-9#]{12})1"
        'EveryHour
        RazSyntax.EachHour = "(#{10})(?<1>[0-5][0-9])1?"
        'EveryTenMinutes
        RazSyntax.EachTenMinutes = "(#{11})(?<1>[0-9])1?"

        'Format(s) Syntax(s)
        FormatSyntax = "(@)(?<1>.*)(@)"
        'exemple purpose
        FormatSyntaxParametersReplace = "@(?<1>)@"

        ' Record structure 
        Dim i As Integer
        ' The action table has 24 entries, 0 to 23. Each index ties together the properties set
        ' below: StringFormat (a regex whose numbered groups capture the parameters),
        ' StringParametersReplace (the template that writes them back), FormatCode, BlockType and
        ' bParameters. The templates reuse the group numbers of their parse regexes. Ellipse and
        ' arc share one CI( regex, but the ellipse template forces the begin and end angles to 0
        ' and 360.
        Dim iMax As Integer = 23
        ReDim ActionSyntaxDescription(iMax)

        'I/O
        'Read(LD)
        ActionSyntaxDescription(0).StringFormat = "(LD\s?(?<1>I\d,\d))|^(?<1>I\d,\d)"
        'Read invert(LDN) 
        ActionSyntaxDescription(1).StringFormat = "LDN\s?I(?<1>\d),(?<2>\d)"
        'Set(S)
        ActionSyntaxDescription(2).StringFormat = ";?S\s?O(?<1>\d),(?<2>\d)"
        'Set until condition(ST)
        ActionSyntaxDescription(3).StringFormat = ";?ST\s?O(?<1>\d),(?<2>\d)"
        'Reset(R)
        ActionSyntaxDescription(4).StringFormat = ";?R\s?O(?<1>\d),(?<2>\d)"
        'Reset until condition(STN)
        ActionSyntaxDescription(5).StringFormat = ";?STN\s?O(?<1>\d),(?<2>\d)"
        'Condition(BRANCH)
        ActionSyntaxDescription(6).StringFormat = "BRANCH\(I(?<1>\d),(?<2>\d);I(?<3>\d),(?<4>\d);I(?<5>[0-9*]),(?<6>[0-9*]);(?<7>\d)\)"
        'Jump(JUMP)
        ActionSyntaxDescription(7).StringFormat = ";?JUMP(?<1>\d+)"

        'FIGURES
        'Text line image(LP)
        ActionSyntaxDescription(8).StringFormat = "LP\((?<1>.*)[@](?<2>.*)[@](?<3>.*)[;](?<4>[0-3]{1})\)"
        'Rectangle(RE/RECT)
        ActionSyntaxDescription(9).StringFormat = "(RE|RECT)\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*)\)"
        'Line(LIC/LI)
        ActionSyntaxDescription(10).StringFormat = "LI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*)\)"
        'Ellipse(CI)
        ActionSyntaxDescription(11).StringFormat = "CI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*),(?<5>[0-9.]*),(?<6>[0-9.]*),(?<7>\d*)\)"
        'Arc(CI)
        ActionSyntaxDescription(12).StringFormat = "CI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*),(?<5>[0-9.]*),(?<6>[0-9.]*),(?<7>\d*)\)"

        'Z Axis
        'Move(Z)
        ActionSyntaxDescription(13).StringFormat = "Z\((?<1>[+,-]*[0-9.]*);(?<2>-1|0|1|2)\)"
        'Move with sensor(ZT)
        ActionSyntaxDescription(14).StringFormat = "ZT\((?<1>[+,-]*[0-9.]*);(?<2>-1|0|1|2);(?<3>[0,1])\)"
        'Return to zero(ZO)
        ActionSyntaxDescription(15).StringFormat = "ZO\((?<1>[0-9.]*)\)"

        ' I/O ADD
        'And
        ActionSyntaxDescription(16).StringFormat = "\s?(?<1>AND)\s?"
        'Or
        ActionSyntaxDescription(17).StringFormat = "\s?(?<1>OR)\s?"
        'XOR
        ActionSyntaxDescription(18).StringFormat = "\s?(?<1>XOR)\s?"
        'Oring
        ActionSyntaxDescription(19).StringFormat = "\s?(?<1>ORN)\s?"
        'ANDN
        ActionSyntaxDescription(20).StringFormat = "\s?(?<1>ANDN)\s?"
        'DATARECEPTION
        ActionSyntaxDescription(21).StringFormat = "CB\((?<1>\d+),(?<2>\d+),(?<3>0|2),(?<4>0|1),(?<5>\d{1,2}),(?<6>-1|0|1)\)"
        'Open brackets
        ActionSyntaxDescription(22).StringFormat = "\("
        'Close brackets
        ActionSyntaxDescription(23).StringFormat = "\)"


        'Format(s) Syntax(s)
        '-------------------
        'I/O
        'IOREAD(LD)
        If m_Machine.iVersion < 6.5 Then
            ' Controllers below version 6.5 get reads written with an LD prefix; from 6.5 on, a
            ' bare I<digit>,<digit> is written. The parse regex accepts both: LD with an optional
            ' space, or an input reference at the very start of the string.
            ActionSyntaxDescription(0).StringParametersReplace = "LD(?<1>)"
        Else
            ActionSyntaxDescription(0).StringParametersReplace = "(?<1>)"
        End If
        'IOREADINV(LDN)
        ActionSyntaxDescription(1).StringParametersReplace = "LDN(?<1>)"
        'IOSET(S)
        ActionSyntaxDescription(2).StringParametersReplace = "S(?<1>)"
        'IOSETUNTIL(ST)
        ActionSyntaxDescription(3).StringParametersReplace = "ST(?<1>)"
        'IORESET(R)
        ActionSyntaxDescription(4).StringParametersReplace = "R(?<1>)"
        'IORESETUNTIL(STN)
        ActionSyntaxDescription(5).StringParametersReplace = "STN(?<1>)"
        'BRANCH
        ActionSyntaxDescription(6).StringParametersReplace = _
        "BRANCH((?<1>);(?<2>);(?<3>);(?<4>))"
        'JUMP
        ActionSyntaxDescription(7).StringParametersReplace = "JUMP(?<1>)"

        'FIGURES
        'TEXTREDIRECTION(LP)
        ActionSyntaxDescription(8).StringParametersReplace = _
        "LP((?<1>)@(?<2>)@(?<3>);(?<4>))"
        'RECTANGLE(RE/RECT)
        ActionSyntaxDescription(9).StringParametersReplace = "RE((?<1>),(?<2>),(?<3>),(?<4>))"
        'LINE(LIC/LI)
        ActionSyntaxDescription(10).StringParametersReplace = _
        "LI((?<1>),(?<2>),(?<3>),(?<4>))"
        'ELLIPSE(CI)
        ActionSyntaxDescription(11).StringParametersReplace = _
        "CI((?<1>),(?<2>),(?<3>),(?<4>),0,360,(?<5>))"
        'ARC(CI)
        ActionSyntaxDescription(12).StringParametersReplace = _
        "CI((?<1>),(?<2>),(?<3>),(?<4>),(?<5>),(?<6>),(?<7>))"

        'Z AXIS 
        'ZMOVE
        ActionSyntaxDescription(13).StringParametersReplace = "Z((?<1>);(?<2>))"
        'ZMOVEWITHSENSOR
        ActionSyntaxDescription(14).StringParametersReplace = "ZT((?<1>);(?<2>);(?<3>))"
        'ZMOVETOZEROPOSITION
        ActionSyntaxDescription(15).StringParametersReplace = "ZO((?<1>))"


        ' I/O ADD
        'AND
        ActionSyntaxDescription(16).StringParametersReplace = " (?<1>) "
        'OR
        ActionSyntaxDescription(17).StringParametersReplace = " (?<1>) "
        'XOR
        ActionSyntaxDescription(18).StringParametersReplace = " (?<1>) "
        'ORN
        ActionSyntaxDescription(19).StringParametersReplace = " (?<1>) "
        'ANDN
        ActionSyntaxDescription(20).StringParametersReplace = " (?<1>) "
        'DATARECEPTION
        ActionSyntaxDescription(21).StringParametersReplace = "CB((?<1>),(?<2>),(?<3>),(?<4>),(?<5>),(?<6>))"
        'OPENBRACKETS
        ActionSyntaxDescription(22).StringParametersReplace = "("
        'CLOSEBRACKETS
        ActionSyntaxDescription(23).StringParametersReplace = ")"

        'Action Code(s)
        '--------------
        'I/O
        'IORead(LD)
        ActionSyntaxDescription(0).FormatCode = "IORead"
        'IOReadInv(LDN)
        ActionSyntaxDescription(1).FormatCode = "IOReadInv"
        'IOSet(S)
        ActionSyntaxDescription(2).FormatCode = "IOSet"
        'IO SetUntil(ST)
        ActionSyntaxDescription(3).FormatCode = "IOSetUntil"
        'IOReset(R)
        ActionSyntaxDescription(4).FormatCode = "IOReset"
        'IO ResetUntil(STN)
        ActionSyntaxDescription(5).FormatCode = "IOResetUntil"
        'Branch 
        ActionSyntaxDescription(6).FormatCode = "Branch"
        'Jump
        ActionSyntaxDescription(7).FormatCode = "Jump"

        'FIGURES
        'TextRedirection(LP)
        ActionSyntaxDescription(8).FormatCode = "TextRedirection"
        'Rectangle(RE/RECT)
        ActionSyntaxDescription(9).FormatCode = "Rectangle"
        'Line(LIC/LI)
        ActionSyntaxDescription(10).FormatCode = "Line"
        'Ellipse(CI)
        ActionSyntaxDescription(11).FormatCode = "Ellipse"
        'Arc(CI)
        ActionSyntaxDescription(12).FormatCode = "Arc"

        'Z Axis
        'Z Move
        ActionSyntaxDescription(13).FormatCode = "ZAxisWithoutSensor"
        'Z Move With Sensor
        ActionSyntaxDescription(14).FormatCode = "ZAxisSensor"
        'Z Move With Return Position
        ActionSyntaxDescription(15).FormatCode = "ZOrigin"

        'I/O ADD
        'AND
        ActionSyntaxDescription(16).FormatCode = "Operator"
        'OR
        ActionSyntaxDescription(17).FormatCode = "Operator"
        'XOR
        ActionSyntaxDescription(18).FormatCode = "Operator"
        'ORN
        ActionSyntaxDescription(19).FormatCode = "Operator"
        'ANDN
        ActionSyntaxDescription(20).FormatCode = "Operator"
        'DATARECEPTION
        ActionSyntaxDescription(21).FormatCode = "UCDataReception"
        'OPENBRACKETS
        ActionSyntaxDescription(22).FormatCode = "OpenGroup"
        'CLOSEBRACKETS
        ActionSyntaxDescription(23).FormatCode = "CloseGroup"

        'Block Types
        '-----------
        For i = 0 To 7
            ' Entries 0 to 7 and 16 to 20 are I/O actions, 9 to 12 are figures, and 13 to 15 are Z
            ' axis moves. Entry 8 (LP) and entries 21 to 23 are in none of these loops, so their
            ' BlockType keeps the default left by ReDim.
            ActionSyntaxDescription(i).BlockType = BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)
        Next
        For i = 9 To 12
            ActionSyntaxDescription(i).BlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
        Next
        For i = 13 To 15
            ActionSyntaxDescription(i).BlockType = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
        Next


        For i = 16 To 20
            ActionSyntaxDescription(i).BlockType = BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)
        Next
        'Action parameters
        '-----------------
        For i = 0 To 21
            ' Only the bracket entries 22 and 23 take no parameters; every other action regex
            ' captures at least one group.
            ActionSyntaxDescription(i).bParameters = True
        Next
        ActionSyntaxDescription(22).bParameters = False
        ActionSyntaxDescription(23).bParameters = False
        ' FormatActionCodeArray copies the FormatCode values in index order, so its positions
        ' match ActionSyntaxDescription. Reordering one without the other breaks that link.
        ReDim FormatActionCodeArray(iMax)
        For i = 0 To iMax
            FormatActionCodeArray(i) = ActionSyntaxDescription(i).FormatCode
        Next

        'TEXT TYPE PARAMETERS
        '########################################
        iMax = 18
        ' The text-code table has 19 entries, 0 to 18. Several regexes depend on case and
        ' lookahead. (YYYY|YY|Y)(?!S) keeps a year token from taking the Y of YS, the shift code.
        ' Lower-case m{1,2} is minutes, while upper-case MM is month. Free text is anything
        ' between double quotes; variables and counters take one or two digits, database fields
        ' one to three.
        ReDim TextSyntaxDescription(iMax)

        'syntax 
        '------
        'FreeText
        TextSyntaxDescription(0).StringFormat = """(?<1>[^""]*)"""
        'Logo
        TextSyntaxDescription(1).StringFormat = "LOGO"
        'Variable 
        TextSyntaxDescription(2).StringFormat = "V(?<1>\d{1,2})"
        'Counter  
        TextSyntaxDescription(3).StringFormat = "K(?<1>\d{1,2})"
        'Machine code
        TextSyntaxDescription(4).StringFormat = "Q" 'ajouter pour le 4g
        'Database 
        TextSyntaxDescription(5).StringFormat = "F(?<1>\d{1,3})"
        'Year to year 
        TextSyntaxDescription(6).StringFormat = "(?<1>YYYY|YY|Y)(?!S)"
        'Week of the year  
        TextSyntaxDescription(7).StringFormat = "(?<1>(WW))"
        'Day of the year
        TextSyntaxDescription(8).StringFormat = "(?<1>(CCC))"
        'Day of the month
        TextSyntaxDescription(9).StringFormat = "(?<1>(DD))"
        'Hour
        TextSyntaxDescription(10).StringFormat = "(?<1>(hh))"
        'Minute
        TextSyntaxDescription(11).StringFormat = "(?<1>[m]{1,2})"
        'Month
        TextSyntaxDescription(12).StringFormat = "(?<1>(MM))"
        'Second
        TextSyntaxDescription(13).StringFormat = "(?<1>(ss))"
        'Shift 
        TextSyntaxDescription(14).StringFormat = "(?<1>(YS))"
        'Month shift
        TextSyntaxDescription(15).StringFormat = "(?<1>(MS))"
        'Day shift
        TextSyntaxDescription(16).StringFormat = "(?<1>(DS))"
        'Julian shift 
        TextSyntaxDescription(17).StringFormat = "(?<1>(JS))"
        'Space character
        TextSyntaxDescription(18).StringFormat = "(?!\w)_*(?<1>\s+)_*(?!\w)"


        ' format(s)
        '---------
        'FreeText
        TextSyntaxDescription(0).StringParametersReplace = "(?<1>)"
        'Logo
        TextSyntaxDescription(1).StringParametersReplace = "LOGO"
        'Variable 
        TextSyntaxDescription(2).StringParametersReplace = "V(?<1>)"
        'Counter  
        TextSyntaxDescription(3).StringParametersReplace = "K(?<1>)"
        'Machine code
        TextSyntaxDescription(4).StringParametersReplace = "Q" 'ajouter pour le 4g
        'Database
        TextSyntaxDescription(5).StringParametersReplace = "F(?<1>)"
        'Year to year 
        TextSyntaxDescription(6).StringParametersReplace = "(?<1>)"
        'Week of the year  
        TextSyntaxDescription(7).StringParametersReplace = "WW"
        'Day of the year
        TextSyntaxDescription(8).StringParametersReplace = "CCC"
        'Day of the month
        TextSyntaxDescription(9).StringParametersReplace = "DD"
        'Hour
        TextSyntaxDescription(10).StringParametersReplace = "hh"
        'Minute
        TextSyntaxDescription(11).StringParametersReplace = "(?<1>)"
        'Month
        TextSyntaxDescription(12).StringParametersReplace = "MM"
        'Second
        TextSyntaxDescription(13).StringParametersReplace = "ss"
        'Shift 
        TextSyntaxDescription(14).StringParametersReplace = "YS"
        'Month shift
        TextSyntaxDescription(15).StringParametersReplace = "MS"
        'Day shift
        TextSyntaxDescription(16).StringParametersReplace = "DS"
        'Julian shift 
        TextSyntaxDescription(17).StringParametersReplace = "JS"
        'Space
        TextSyntaxDescription(18).StringParametersReplace = " "

        'Action Code(s)
        '--------------
        'FreeText
        TextSyntaxDescription(0).FormatCode = "FreeText"
        'Logo
        TextSyntaxDescription(1).FormatCode = "Logo"
        'Variable 
        TextSyntaxDescription(2).FormatCode = "UCVariable"
        'Counter  
        TextSyntaxDescription(3).FormatCode = "Counter"
        'Machine code
        TextSyntaxDescription(4).FormatCode = "Q"  'ajouter pour le 4g
        'Database
        TextSyntaxDescription(5).FormatCode = "Database"
        'Year to year 
        TextSyntaxDescription(6).FormatCode = "YYYY"
        'Week of the year  
        TextSyntaxDescription(7).FormatCode = "WW"
        'Day of the year
        TextSyntaxDescription(8).FormatCode = "CCC"
        'Day of the month
        TextSyntaxDescription(9).FormatCode = "DD"
        'Hour
        TextSyntaxDescription(10).FormatCode = "hh"
        'Minute
        TextSyntaxDescription(11).FormatCode = "mm"
        'Month
        TextSyntaxDescription(12).FormatCode = "MM"
        'Second
        TextSyntaxDescription(13).FormatCode = "ss"
        'Shift 
        TextSyntaxDescription(14).FormatCode = "YS"
        'Month shift
        TextSyntaxDescription(15).FormatCode = "MS"
        'Day shift
        TextSyntaxDescription(16).FormatCode = "DS"
        'Julian shift 
        TextSyntaxDescription(17).FormatCode = "JS"
        'Space character
        TextSyntaxDescription(18).FormatCode = "Space"


        'TEXT TypE Parameters
        'one parameter 
        TextSyntaxDescription(0).bParameters = True 'FreeText 
        ' bParameters is True where the regex has a capture whose value must be carried: free
        ' text, variable, counter, database field, year form, minute form and space. It is False
        ' for fixed tokens such as LOGO, Q, WW or the shift codes.
        TextSyntaxDescription(1).bParameters = False 'Logo
        TextSyntaxDescription(2).bParameters = True 'UCVariable
        TextSyntaxDescription(3).bParameters = True 'Counter
        TextSyntaxDescription(4).bParameters = False 'Machine code
        TextSyntaxDescription(5).bParameters = True 'Database
        TextSyntaxDescription(6).bParameters = True 'Year to year 
        TextSyntaxDescription(7).bParameters = False 'Week of the year  
        TextSyntaxDescription(8).bParameters = False 'Day of the year
        TextSyntaxDescription(9).bParameters = False 'Day of the month
        TextSyntaxDescription(10).bParameters = False 'Hour
        TextSyntaxDescription(11).bParameters = True 'Minute
        TextSyntaxDescription(12).bParameters = False 'Month
        TextSyntaxDescription(13).bParameters = False 'Second
        TextSyntaxDescription(14).bParameters = False 'Shift 
        TextSyntaxDescription(15).bParameters = False 'Month shift
        TextSyntaxDescription(16).bParameters = False 'Day shift
        TextSyntaxDescription(17).bParameters = False 'Julian shift 
        TextSyntaxDescription(18).bParameters = True 'Space character

        ' Mirrors the TextSyntaxDescription FormatCode values by index. These codes are also the
        ' entry names that ConvertToDatabaseFormat writes into the TEXT column, such as FreeText,
        ' Counter, UCVariable, Database, YYYY and mm.
        ReDim FormatTextCodeArray(iMax)
        For i = 0 To iMax
            FormatTextCodeArray(i) = TextSyntaxDescription(i).FormatCode
        Next
    End Sub

    ''' <summary>
    ''' Recomputes the X, Y, circular, height, diameter and Z limits from CourseX, CourseY, CourseZ
    ''' and the unit. Increments are 0.1 in both units, and decimal places come from
    ''' NumberOfDecimalPlaces.
    ''' </summary>
    Public Overrides Sub SetBoundsAccordingToUnits()
        Dim Tailleencour As Decimal
        If m_Machine.Units = "mm" Then
            Tailleencour = 300 'Taille mini en mm
        Else
            ' The 300 mm margin becomes Math.Round(300 / 25.4, 3) = 11.811. Any unit string other
            ' than "mm" takes this branch.
            Tailleencour = Math.Round(300 / 25.4, 3) 'Taille mini en inch
        End If

        'X characteristics
        With m_Machine.XCharacteristics
            .decMinimum = 0
            .decMaximum = m_Machine.CourseX
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        'Y Characteristics
        With m_Machine.YCharacteristics
            .decMinimum = 0
            .decMaximum = m_Machine.CourseY
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        'X circular characteristics

        With m_Machine.XCircularCharacteristics
            ' A circular block's centre may lie outside the work area by the margin on either
            ' side. Example in mm with CourseX = 100: X runs from -300 to 400.
            .decMinimum = -Tailleencour
            .decMaximum = m_Machine.CourseX + Tailleencour
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        'Y circular characteristics

        With m_Machine.YCircularCharacteristics
            .decMinimum = -Tailleencour
            .decMaximum = m_Machine.CourseY + Tailleencour
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        'Height
        With m_Machine.HeightCharacteristics
            .decMinimum = 0
            If m_Machine.Units = "mm" Then
                .decMaximum = m_Machine.sngMaxHeightmm
            Else
                ' The height maximum comes from sngMaxHeightmm, which the constructors and
                ' GetInformationFromCU set to 80: that gives 80 mm or 3.15 in.
                .decMaximum = Math.Round(m_Machine.sngMaxHeightmm / 25.4, 3)
            End If
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        'diameter
        With m_Machine.DiameterCharacteristics
            .decMinimum = 0
            If m_Machine.Units = "mm" Then
                ' The diameter limit is 600 mm, or Math.Round(600 / 25.4, 3) = 23.622 in.
                .decMaximum = 60 * 10
            Else
                .decMaximum = Math.Round(60 * 10 / 25.4, 3) 'diameter in inch
            End If
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        'Z
        With m_Machine.ZCharacteristics
            .decMinimum = 0
            .decMaximum = m_Machine.CourseZ
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
    End Sub

    ''' <summary>
    ''' The reply to LL is parsed in GetLanguage as a byte index.
    ''' </summary>
    Public Overrides Function instrGetLanguage() As String
        Return "LL"
    End Function

    ''' <summary>
    ''' Builds for example "WL 3" for index 3. SetLanguage sends it without reading a reply.
    ''' </summary>
    Public Overrides Function instrSetLanguage(ByVal byteNumber As Byte) As String
        Return "WL " & byteNumber
    End Function

    Public Overrides Function instrBackToZOrigin() As String
        'return instruction 
        Return "ZO"
    End Function

    ''' <summary>
    ''' Builds the MX command from angle, lines, columns and byteSimY, separated by spaces. The last
    ''' field is 0 when bLtcpp is True and 1 otherwise, the same meaning LTCPP has in the file
    ''' format. Example: (0, 16, 16, 1, True) gives "MX 0 16 16 1 0".
    ''' </summary>
    Public Overrides Function InstrDatamatrixCaracteristics(ByVal sngAngle As Single, ByVal byteLines As Byte, ByVal byteColumns As Byte, ByVal byteSimY As Byte, ByVal bLtcpp As Boolean) As String
        Dim strLtcpp As String
        If bLtcpp Then
            strLtcpp = "0"
        Else
            strLtcpp = "1"
        End If
        'return instruction 
        Return "MX " & sngAngle & " " & byteLines & " " & byteColumns & " " & byteSimY & " " & strLtcpp
    End Function

    Public Overrides Function InstrDatamatrixSpeed(ByVal sngSpeed As Single) As String
        'return  instruction 
        Return "XS " & sngSpeed
    End Function

    ''' <summary>
    ''' Unlike XS, XE has no separating space, so the text is appended directly, as in "XEABC".
    ''' </summary>
    Public Overrides Function InstrDatamatrixMarking(ByVal strText As String) As String
        'return  instruction 
        Return "XE" & strText
    End Function

    ''' <summary>
    ''' Records the counter settings in m_Machine.Counters at index iNumCounter and returns the KT
    ''' command, with no space between KT and the number. Example: counter 2, type 0, current 005,
    ''' start 001, end 999, increment 1, batch 1, reset 999999999999 gives "KT2 0 005 001 999 1 1
    ''' 999999999999". The index must already exist in each Counters array.
    ''' </summary>
    Public Overrides Function SetCounter(ByVal iNumCounter As Integer, ByVal CounterType As String, ByVal Encours As String, ByVal Debut As String, ByVal Fin As String, ByVal Increment As Integer, ByVal Lot As String, ByVal RAZDateTime As String) As String
        'struct affectation
        m_Machine.Counters.Type(iNumCounter) = CounterType
        m_Machine.Counters.Start(iNumCounter) = Debut
        m_Machine.Counters.Final(iNumCounter) = Fin
        m_Machine.Counters.Current(iNumCounter) = Encours
        m_Machine.Counters.Increment(iNumCounter) = Increment
        m_Machine.Counters.Batch(iNumCounter) = Lot
        m_Machine.Counters.Reset(iNumCounter) = RAZDateTime
        'return instruction
        Return "KT" & iNumCounter & " " & CounterType & " " & Encours & " " & Debut & " " & Fin & " " & Increment & " " & Lot & " " & RAZDateTime
    End Function

    ''' <summary>
    ''' Counter query, e.g. "K? 2". Unlike KT, a space separates the command from the number.
    ''' </summary>
    Public Overrides Function GetCounter(ByVal iNumCounter As Integer) As String
        'return instruction
        Return "K? " & iNumCounter
    End Function

    ''' <summary>
    ''' Turns a reset string made only of # characters into the same length of 9s, the never form:
    ''' 13 characters from version 6.5, 12 before. Any other string is left unchanged, including an
    ''' all-# string of the other length. The StringBuilder first holds the # run used for the
    ''' comparison and is then rewritten in place.
    ''' </summary>
    Public Overrides Sub FormatResetString(ByRef strReset As String)
        Dim strBuild As New System.Text.StringBuilder
        If m_Machine.iVersion >= 6.5 Then
            If strReset.Equals(strBuild.Append("#"c, 13).ToString) Then
                strReset = strBuild.Replace("#", "9").ToString
            End If
        Else
            If strReset.Equals(strBuild.Append("#"c, 12).ToString) Then
                strReset = strBuild.Replace("#", "9").ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a counter's reset field. It starts as all 9s: 13 from version 6.5, 12 before. A shift
    ''' reset returns early. If month, day, hour and minutes are all 99, the 9s are returned as the
    ''' never form. Otherwise every 9 becomes # and each given value overwrites its two-character
    ''' slot: month at index 4, day at 6, hour at 8, minutes at 10. Example below 6.5 with hour 7
    ''' and minutes 30: "########0730", which RazSyntax.EachDay matches.
    ''' </summary>
    Public Overrides Function BuildResetstringValue(Optional ByVal iActivated As Char = "0"c, Optional ByVal iTimeValid As Integer = 0, Optional ByVal iInput As Integer = 0, _
    Optional ByVal iMonthValue As Integer = 99, Optional ByVal iDayValue As Integer = 99, Optional ByVal iHourValue As Integer = 99, _
    Optional ByVal iMinutesValue As Integer = 99, Optional ByVal iWeekDayValue As Integer = -1, Optional ByVal bShift As Boolean = False, _
    Optional ByVal u64DateDiff As Long = 0) As String
        'initialise resetstring
        Dim strBuild As New System.Text.StringBuilder

        If m_Machine.iVersion >= 6.5 Then
            strBuild.Append("9"c, 13) '9999999999999
        Else
            strBuild.Append("9"c, 12) '999999999999
        End If

        ' For a shift reset, the character at index 12 becomes 1. With the 13-character form this
        ' gives twelve 9s and a trailing 1, the shape RazSyntax.EachShiftChange matches.
        If bShift Then
            Return strBuild.Replace("9", "1", 12, 1).ToString
        End If

        'All RAZ are set to 99 ?
        If iMonthValue = "99" And iDayValue = "99" And iHourValue = "99" And iMinutesValue = "99" Then
            ' With all four values at 99 no time part is set, so the plain 9s are returned
            ' untouched.
            Return strBuild.ToString
        Else
            ' From here on, # marks the positions that take no part, as the RazSyntax patterns
            ' expect before the first significant field.
            strBuild.Replace("9", "#")

            If iMonthValue <> 99 Then
                ' String.Format("{0,2}") right-aligns the value in two characters, and the space
                ' becomes 0, so 3 becomes "03". Replace with a start index and count only touches
                ' that two-character window. Example: month 3 alone on 12 characters gives
                ' "####03######".
                strBuild.Replace("##", String.Format("{0,2}", iMonthValue).Replace(" ", "0"), 4, 2) '##BBHHMM
            End If

            If iDayValue <> 99 Then
                strBuild.Replace("##", String.Format("{0,2}", iDayValue).Replace(" ", "0"), 6, 2) '##BBHHMM
            End If

            If iHourValue <> 99 Then
                strBuild.Replace("##", String.Format("{0,2}", iHourValue).Replace(" ", "0"), 8, 2) '##BBHHMM
            End If

            If iMinutesValue <> 99 Then
                ' A negative minute value selects the ten-minute form: the second character of its
                ' text is kept after a #, so -5 becomes "#5". With only minutes given on 12
                ' characters, the result is "###########5": eleven # and one digit, as
                ' RazSyntax.EachTenMinutes expects.
                If iMinutesValue < 0 Then
                    strBuild.Replace("##", String.Format("{0,2}", ("#" & Convert.ToString(iMinutesValue).Substring(1, 1))).Replace(" ", "0"), 10, 2) '##BBHHMM-
                Else
                    strBuild.Replace("##", String.Format("{0,2}", iMinutesValue).Replace(" ", "0"), 10, 2) '##BBHHMM
                End If
            End If
            Return strBuild.ToString
        End If
    End Function

    ''' <summary>
    ''' The shift commands depend on the version: below 6, TH sets and VQ reads; from 6 on, TQ sets
    ''' and "TQ ?" reads.
    ''' </summary>
    Public Overrides Function instrSetShift() As String
        'return instruction

        If m_Machine.iVersion < 6 Then
            Return "TH"
        Else
            Return "TQ"
        End If
    End Function

    Public Overrides Function instrGetShift() As String
        'return instruction
        If m_Machine.iVersion < 6 Then
            Return "VQ"
        Else
            Return "TQ ?"
        End If
    End Function

    ''' <summary>
    ''' In mm both speeds are multiplied by 10 before sending; in any other unit they are sent as
    ''' given. Example in mm: 2.5 and 10 give "DV 25 100".
    ''' </summary>
    Public Overrides Function instrDMCSpeed(ByVal sngMarkingSpeed As Single, ByVal sngMovingSpeed As Single) As String
        If m_Machine.Units = "mm" Then
            'return instruction
            Return "DV " & Convert.ToString(sngMarkingSpeed * 10) & " " & Convert.ToString(sngMovingSpeed * 10)
        Else
            'return instruction
            Return "DV " & Convert.ToString(sngMarkingSpeed) & " " & Convert.ToString(sngMovingSpeed)
        End If
    End Function

    ''' <summary>
    ''' Acceleration is sent multiplied by 1000 in every unit, so 0.5 gives "RD 500".
    ''' </summary>
    Public Overrides Function instrDMCAcceleration(ByVal sngAcceleration As Single) As String
        'return instruction
        Return "RD " & Convert.ToString(sngAcceleration * 1000)
    End Function

    Public Overrides Function instrDMCActivation() As String
        'return instruction
        Return "AB"
    End Function

    Public Overrides Function instrDMCDesactivation() As String
        'return instruction
        Return "DB"
    End Function

    Public Overrides Function instrDMCOpenMandrel() As String
        'return instruction
        Return "DP"
    End Function

    Public Overrides Function instrDMCCloseMandrel() As String
        'return instruction
        Return "BP"
    End Function

    ''' <summary>
    ''' The absolute (NA) and relative (ND) moves pass the angle text through unchanged, so the
    ''' caller supplies its format.
    ''' </summary>
    Public Overrides Function instrDMCAbsoluteMoving(ByVal strAngle As String) As String
        'return instruction
        Return "NA " & strAngle
    End Function

    Public Overrides Function instrDMCRelativeMoving(ByVal strAngle As String) As String
        'return instruction
        Return "ND " & strAngle
    End Function

    Public Overrides Function instrDMCOrigin() As String
        'return instruction
        Return "OD"
    End Function

    ''' <summary>
    ''' Input and direction are passed through as given, separated by spaces, e.g. "OE 3 1".
    ''' </summary>
    Public Overrides Function instrDMCRotateUntilInput(ByVal strInput As String, ByVal strDirection As String) As String
        'return instruction
        Return "OE " & strInput & " " & strDirection
    End Function

    ''' <summary>
    ''' Decodes one controller reply into m_CUStatus. The checks run in order: empty text; a
    ''' two-digit numeric status; ESC-prefixed marked text; dL with a block number; H, L or N errors
    ''' with a line number; then a table of fixed codes. An unknown code is stored as the message
    ''' itself. Line errors are mapped to a block through m_colBlockIndexation at the end.
    ''' </summary>
    Public Overrides Sub CodeInterpretation(ByVal strUCCode As String)
        ' An empty reply returns before strLastCodeFromCU and iLineError are touched, so both keep
        ' their previous values.
        If strUCCode = "" Then
            m_CUStatus.strCodeMessage = "Empty"
            Exit Sub
        End If 'setting lastcodefromCU
        ' iLineError is cleared on every non-empty reply, so the block mapping at the end runs
        ' only when this reply carried a line number.
        m_CUStatus.strLastCodeFromCU = strUCCode
        'set liner error as not set
        m_CUStatus.iLineError = -1

        ''Traite les réponse 2 digit
        If (IsNumeric(strUCCode) And strUCCode.Length = 2) Then
            'etats
            m_CUStatus.strStatus = strUCCode
            ' In a two-digit status, the first digit selects the state message (1, 2 or 3) and the
            ' last digit sets bAtOrigins (0 True, 1 False). Example: "21" gives StatusReadyToMark
            ' with bAtOrigins False. Any other digit leaves the message or the flag as it was.
            m_CUStatus.iStatus = m_CUStatus.strStatus
            If m_CUStatus.strStatus.StartsWith("1") Then
                m_CUStatus.strCodeMessage = "StatusWaitingForProgrammation"
            ElseIf m_CUStatus.strStatus.StartsWith("2") Then
                m_CUStatus.strCodeMessage = "StatusReadyToMark"
            ElseIf m_CUStatus.strStatus.StartsWith("3") Then
                m_CUStatus.strCodeMessage = "StatusMarking"
            End If
            If m_CUStatus.strStatus.EndsWith("0") Then
                m_CUStatus.bAtOrigins = True
            ElseIf m_CUStatus.strStatus.EndsWith("1") Then
                m_CUStatus.bAtOrigins = False
            End If
        Else
            ' A reply starting with character 27 carries the marked text. The first character is
            ' removed before the text is stored in strLastCodeFromCU.
            If strUCCode.StartsWith(Chr(27)) Then
                m_CUStatus.strCodeMessage = "MarkedTextReceived"
                m_CUStatus.strLastCodeFromCU = strUCCode.Substring(1, strUCCode.Length - 1)
            Else
                If strUCCode.Length >= 2 Then
                    ' dL followed by digits reports the block directly in iBlockError, so this
                    ' path exits before the line mapping. Example: "dL3" sets iBlockError to 3.
                    If (strUCCode.Substring(0, 2) Like "dL") Then
                        m_CUStatus.strCodeMessage = "MarkingHeadOffLimits"
                        If strUCCode.Substring(2) <> "" And IsNumeric(strUCCode.Substring(2)) Then
                            m_CUStatus.iBlockError = strUCCode.Substring(2)
                        End If
                        Exit Sub
                    End If
                End If
                If (strUCCode.Substring(0, 1) Like "H") Then
                    m_CUStatus.strCodeMessage = "SemanticError"
                    If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) Then
                        m_CUStatus.iLineError = strUCCode.Substring(1)
                    End If
                    GoTo MapLineToBlock
                End If
                If (strUCCode.Substring(0, 1) Like "L") Then
                    m_CUStatus.strCodeMessage = "SyntaxError"
                    If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) Then
                        m_CUStatus.iLineError = strUCCode.Substring(1)
                    End If
                    GoTo MapLineToBlock
                End If
                If (strUCCode.Substring(0, 1) Like "N") Then
                    m_CUStatus.strCodeMessage = "InvalidOption"
                    If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) Then
                        m_CUStatus.iLineError = strUCCode.Substring(1)
                    End If
                    GoTo MapLineToBlock
                End If
                'CU status construction
                Select Case strUCCode
                    'veille
                    Case "FF" : m_CUStatus.strCodeMessage = "AutonomousMode"
                    Case "FD" : m_CUStatus.strCodeMessage = "ResetOpened"
                        'pret marquage 
                    Case "FE" : m_CUStatus.strCodeMessage = "CUInMachineModeAndReadyToMark"
                    Case "dcZ" : m_CUStatus.strCodeMessage = "ZAxisOffLimits"
                    Case "dMX" : m_CUStatus.strCodeMessage = "DatamatrixDefault"
                    Case "dpX" : m_CUStatus.strCodeMessage = "PowerFailureOnXMotor"
                    Case "dpY" : m_CUStatus.strCodeMessage = "PowerFailureOnYMotor"
                    Case "Dpz" : m_CUStatus.strCodeMessage = "SensorDefault"
                    Case "doZ" : m_CUStatus.strCodeMessage = "ZOriginDefault"
                    Case "dX" : m_CUStatus.strCodeMessage = "XOriginDefault"
                    Case "dY" : m_CUStatus.strCodeMessage = "YOriginDefault"
                    Case "dZ" : m_CUStatus.strCodeMessage = "StopInMarkingCycleDetected"
                        'DOWNLOAD
                    Case "RT0" : m_CUStatus.strCodeMessage = "DownloadingComplete"
                    Case "RT1" : m_CUStatus.strCodeMessage = "DownloadingError"
                    Case "RT2" : m_CUStatus.strCodeMessage = "MemoryFull"
                    Case "RT3" : m_CUStatus.strCodeMessage = "MaximumNumberOfLinesExceeded"
                    Case "RT4" : m_CUStatus.strCodeMessage = "SavingError"
                    Case "RT5" : m_CUStatus.strCodeMessage = "LogoSizeTooBig"
                    ' Three cases compare against data-reception codes stored on the machine
                    ' rather than literals. Select Case takes the first matching case in order, so
                    ' if one of these equals a fixed code above it, the fixed meaning wins. Below
                    ' version 6, GetInformationFromCU sets the waiting and received codes to U and
                    ' V.
                    Case m_Machine.DataReception.CodeWhenInvalidChecksumOrForbiddenDataReceived
                        m_CUStatus.strCodeMessage = "DataReceptionDefault"
                    Case "dI" : m_CUStatus.strCodeMessage = "MarkingInterruptionSignal"
                    Case "dM" : m_CUStatus.strCodeMessage = "PCModeExit"
                    Case "dR" : m_CUStatus.strCodeMessage = "ResumeMarkingSignal"
                    Case "dT" : m_CUStatus.strCodeMessage = "PowerOn"
                    Case "OK" : m_CUStatus.strCodeMessage = "CommunicationParametersValidated"
                    Case "P" : m_CUStatus.strCodeMessage = "PauseFromMarking"
                    Case m_Machine.DataReception.CodeWhenMachineWaitingForData
                        m_CUStatus.strCodeMessage = "WaitingForData"
                    Case m_Machine.DataReception.CodeWhenMachineReceivedData
                        m_CUStatus.strCodeMessage = "ReceivedAndSavedDataDuringMarking"
                    Case "W" : m_CUStatus.strCodeMessage = "SpeedChangeValidated"
                    Case "X" : m_CUStatus.strCodeMessage = "ReadyToMark"
                    Case "Y" : m_CUStatus.strCodeMessage = "MarkingComplete"
                    Case "Z" : m_CUStatus.strCodeMessage = "MarkingStopped"
                    Case "ZOF" : m_CUStatus.strCodeMessage = "ZAxisAtOrigin"
                    Case "ZW" : m_CUStatus.strCodeMessage = "ZAxisConfigurationValidated"
                    Case "PW", "RTP" : m_CUStatus.strCodeMessage = "AskingForPassword"
                    Case vbNullChar : m_CUStatus.strCodeMessage = "Null"
                    Case "AnswerAborted"
                        m_CUStatus.strCodeMessage = "AnswerAborted"
                    Case "" : m_CUStatus.strCodeMessage = "NoAnswer"
                    ' An unrecognised reply becomes the message text itself, so callers see the
                    ' raw code.
                    Case Else : m_CUStatus.strCodeMessage = strUCCode

                End Select
                'in error code, look for error block under error line
MapLineToBlock:
                If (m_CUStatus.iLineError <> -1) AndAlso m_colBlockIndexation IsNot Nothing Then
                    For i As Integer = m_colBlockIndexation.Count To 1 Step -1
                        If m_CUStatus.iLineError >= m_colBlockIndexation(i) Then
                            m_CUStatus.iBlockError = CStr(i)
                            Exit For
                        End If
                    Next i
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Full refresh from the controller. It reads status, configuration, parameters and language
    ''' first, then rebuilds the syntax tables and bounds. After that it reads speeds, counters,
    ''' variables and the calendar codes. The last steps run only for the UC4G generation: the
    ''' dialog settings from version 6, or fixed codes before it, then the day-in-month codes.
    ''' </summary>
    Public Overrides Sub GetInformationFromCU()
        'UNITS
        'PARAMETERS
        GetCUStatus()
        ConfigurationInformation()
        ParametersInterrogation()

        'get language
        GetLanguage()

        ' Rebuilding after the queries above lets the block type list and the version-dependent LD
        ' template use the m_Machine values current at this point. The constructor's earlier call
        ' saw older values.
        SyntaxDescriptionInitialisation()
        SetBoundsAccordingToVersion()
        Dim Values() As String
        ' Values is only a holder here: GetSpeedsvalues fills it and copies the four speeds into
        ' m_Machine.CurrentCUSpeeds.
        GetSpeedsvalues(Values)
        GetCountersValues(Nothing, Nothing)
        GetVariablesValues(Nothing)
        GetShiftsCodesValues(Nothing, -1)
        GetYearsCodesValues(Nothing)
        GetMonthsCodesValues(Nothing)
        GetDaysinWeeksCodesValues(Nothing)
        'Get machine mod
        Dim DialogMode() As String
        ' Dialog configuration is read from version 6 on. Older controllers get fixed waiting and
        ' received data codes, which CodeInterpretation compares replies against.
        If (m_Machine.CUGeneration = CUGeneration.UC4G) Then
            If m_Machine.iVersion >= 6 Then
                GetDialogConfiguration(DialogMode)
            Else
                m_Machine.DataReception.CodeWhenMachineWaitingForData = "U"
                m_Machine.DataReception.CodeWhenMachineReceivedData = "V"
            End If
        End If

        ' Day-in-month codes are read only from version 6.12 on.
        If m_Machine.iVersion >= 6.12F And (m_Machine.CUGeneration = CUGeneration.UC4G) Then
            GetDaysinMonthCodesValues(Nothing)
        End If
        ' Set again after the refresh so that later bound calculations use 80 mm, and so speeds
        ' stay machine-wide rather than per block.
        m_Machine.sngMaxHeightmm = 80.0
        'speeds for mark and move are defined by blocks
        m_Machine.CurrentCUSpeeds.SpeedsByBlock = False

    End Sub

    ''' <summary>
    ''' Sends the return-to-origin command and then hands reply handling to CatchAnswersRaiseEvents
    ''' with a timeout argument of 5000.
    ''' </summary>
    Public Overrides Sub GetBackToXYOrigin()
        'return to orgine
        m_CommunicationPort.WriteWithESCAPE_CR(instrBackToOriginFromX(), "", False)
        CatchAnswersRaiseEvents(5000, True)
    End Sub

    ''' <summary>
    ''' Asks for the language with LL and reads one line with a timeout argument of 1000. The reply
    ''' must convert to a Byte; otherwise CType throws and the stored index is not changed.
    ''' </summary>
    Public Overrides Sub GetLanguage()
        Dim strReadData As String
        'ask for the language
        m_CommunicationPort.WriteWithESCAPE_CR(instrGetLanguage(), "", False)
        strReadData = m_CommunicationPort.ThreadReadUntilCR(1000)
        m_Machine.ActualUC4GLanguageIndex = CType(strReadData, Byte)
    End Sub

    ''' <summary>
    ''' Sends WL and records the index at once, without checking any reply.
    ''' </summary>
    Public Overrides Sub SetLanguage(ByVal byteNumber As Byte)
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetLanguage(byteNumber), "", False)
        m_Machine.ActualUC4GLanguageIndex = byteNumber
    End Sub

    ''' <summary>
    ''' Fills strCaracteristics with four speed values and copies them into CurrentCUSpeeds. From
    ''' version 6 they are read from the controller as one space-separated line; before that, fixed
    ''' defaults are used.
    ''' </summary>
    Public Overrides Sub GetSpeedsvalues(ByRef strCaracteristics() As String)
        If m_Machine.iVersion >= 6 Then
            m_CommunicationPort.WriteWithESCAPE_CR(instrGetSpeeds(), "", False)
            strCaracteristics = m_CommunicationPort.ThreadReadUntilCR(500).Split(" ")
            ' In inches, the first two values are divided by 10 when the reply has four fields.
            ' Example: "200 1000 25 28" becomes 20, 100, 25, 28.
            If m_Machine.Units = "inch" AndAlso strCaracteristics.GetUpperBound(0) = 3 Then
                strCaracteristics(1) = CSng(strCaracteristics(1)) / 10
                strCaracteristics(0) = CSng(strCaracteristics(0)) / 10
            End If
        Else
            ' Defaults for older controllers: 20 and 100 in mm, or Math.Round(20 / 25.4, 2) = 0.79
            ' and Math.Round(100 / 25.4, 2) = 3.94 in inches, followed by 25 and 28.
            ReDim strCaracteristics(3)
            If m_Machine.Units = "mm" Then
                strCaracteristics(0) = 20
                strCaracteristics(1) = 100
            Else
                strCaracteristics(0) = Math.Round(20 / 25.4, 2)
                strCaracteristics(1) = Math.Round(100 / 25.4, 2)
            End If
            strCaracteristics(2) = 25
            strCaracteristics(3) = 28
        End If

        'speed of movement, speed of marking,fall time, raising time
        If strCaracteristics.GetUpperBound(0) = 3 Then
            ' Only a four-field answer is applied: field 0 goes to Vm, 1 to Vd, 2 to Tdw and 3 to
            ' Tup. Any other field count leaves the current speeds unchanged.
            m_Machine.CurrentCUSpeeds.Tup = CSng(strCaracteristics(3))
            m_Machine.CurrentCUSpeeds.Tdw = CSng(strCaracteristics(2))
            m_Machine.CurrentCUSpeeds.Vd = CSng(strCaracteristics(1))
            m_Machine.CurrentCUSpeeds.Vm = CSng(strCaracteristics(0))
        End If

    End Sub

    ''' <summary>
    ''' When Tete ends in r, in either case, the stroke list becomes the single value 6. Otherwise,
    ''' or when Tete is Nothing, Strokes is left as it was.
    ''' </summary>
    Public Overrides Sub GetAvailableStrokes()
        Dim Liste() As String = {"6"}

        If Not IsNothing(m_Machine.Tete) Then
            If m_Machine.Tete.ToLower.EndsWith("r") Then
                m_Machine.Strokes = Liste
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty override; calling it has no effect here.
    ''' </summary>
    Public Overrides Sub DECODE_EV()

    End Sub

    Public Overrides Function instrSetSpeeds(ByVal sngMarkingSpeed As Single, ByVal sngMovementSpeed As Single, ByVal sngTpDown As Single, ByVal sngTpUp As Single) As String
        If m_Machine.Units = "mm" Then
            Return "I" & Convert.ToString(sngMarkingSpeed * 10) & " " & Convert.ToString(sngMovementSpeed * 10) & " " & Convert.ToString(sngTpDown) & " " & Convert.ToString(sngTpUp)
        ElseIf m_Machine.Units = "inch" Then
            Return "I" & Convert.ToString(sngMarkingSpeed) & " " & Convert.ToString(sngMovementSpeed) & " " & Convert.ToString(sngTpDown) & " " & Convert.ToString(sngTpUp)
        End If

    End Function

    ''' <summary>
    ''' Reads a key=value marking file into dtrFiles for the file settings and tbBlocks for one row
    ''' per block. Each BLOC line starts a new row, and the keys after it fill that row until the
    ''' next BLOC. Lengths are converted to mm when UNITE is in. TEXTE codes between @ signs become
    ''' text entries of the form code, optional line feed and parameter, then form feed, e.g.
    ''' Counter, vbLf, 1, vbFormFeed. A .CMT file with the same name supplies the comment.
    ''' </summary>
    Public Overrides Sub ConvertToDatabaseFormat(ByVal strFilePath As String, ByRef dtrFiles As DataRow, ByRef tbBlocks As DataTable, ByRef tbCounters As DataTable, ByRef tbFileVariables As DataTable)
        'Block number
        Dim iBlockNumber As Integer = -1
        Dim i As Integer = 0
        Dim strBuffer As String
        Dim strBuffer2 As String
        Dim strText As String

        Dim values() As String
        Dim strLine As String
        Dim bInches As Boolean = False

        ' SoftVersion keeps only the major and minor parts of the running application's product
        ' version, e.g. 3.2 from 3.2.1.0.
        Dim version() As String = System.Windows.Forms.Application.ProductVersion.Split(CType(".", Char))

        dtrFiles("SoftVersion") = version(0) & "." & version(1)
        dtrFiles("MachineId") = m_Machine.Id
        dtrFiles("MachineVersion") = m_Machine.Version
        dtrFiles("NumberOfMarkings") = 1
        dtrFiles("FilePath") = Path.GetDirectoryName(strFilePath)
        dtrFiles("FileName") = Path.GetFileNameWithoutExtension(strFilePath)

        dtrFiles("Opened") = False
        ' Units start as 1 and are replaced by the UNITE value if the file has one. Only UNITE=in
        ' switches length conversion on.
        dtrFiles("Units") = 1

        Dim FileReader As New StreamReader(strFilePath, System.Text.Encoding.Default)

        strLine = FileReader.ReadLine
        ' An empty file closes the reader and returns with only the header fields above set.
        If strLine Is Nothing Then
            FileReader.Close()
            Exit Sub
        End If

        Do Until strLine Is Nothing
            ' Each line is split on "=": the key is the part before the first "=", and the value
            ' is the part after it, up to any second "=".
            values = strLine.Split("=")
            values(0) = values(0).Trim
            If values.GetUpperBound(0) > 0 Then
                values(1) = values(1).Trim
            End If
            ' Keys are upper-cased before matching, so case in the file does not matter. Keys with
            ' no case here are ignored.
            Select Case values(0).ToUpper
                Case "VMARQ" : dtrFiles("Vm") = values(1)
                Case "VDEPL" : dtrFiles("Vd") = values(1)
                Case "GAM" : dtrFiles("MarkingPriority") = values(1)
                Case "TMP1" : dtrFiles("TpUp") = values(1)
                Case "TMP2" : dtrFiles("TpDown") = values(1)
                Case "VDM" : dtrFiles("Vdm") = values(1)
                Case "RAMPE" : dtrFiles("Rampe") = values(1)
                Case "UNITE"
                    ' bInches is True only for the value in, in any case. Every later X, Y, Z,
                    ' CTAILLE, RAYON and DIAM value is then multiplied by 25.4, so 0.5 becomes
                    ' 12.7. UNITE must come before those lines to affect them.
                    dtrFiles("Units") = values(1) '1:mm,2:in
                    bInches = values(1).ToLower = "in"
                    'counters  
                Case "CNUMBER"
                Case "CENCOURS"
                Case "CNA"
                Case "CDEBUT"
                Case "CFIN"
                Case "CINC"
                Case "CLOT"
                Case "CRAZ"
                    'DMC
                Case "DMC_TYPMARK", "TYPMARK" : dtrFiles("DMC_TypMark") = values(1)
                Case "DMC_CAPORG", "CAPORG" : dtrFiles("DMC_CapOrg") = values(1)
                Case "DMC_PASPARTOUR", "PASPARTOUR" : dtrFiles("DMC_PasParTour") = values(1)
                Case "DMC_DAXE", "DAXE" : dtrFiles("DMC_DAxe") = values(1)
                ' DPOS is read against the DAXE value already stored. On X, D means east and G
                ' means west; on Y, D means south and G means north. Any other combination leaves
                ' DMC_DPos as it was, so DAXE must come before DPOS.
                Case "DMC_DPOS", "DPOS"
                    Select Case dtrFiles("DMC_DAxe")
                        Case "X"
                            Select Case values(1)
                                Case "D" : dtrFiles("DMC_DPos") = DmcParam.OrientationEast(RENRENIAWritingMode.Compact)
                                Case "G" : dtrFiles("DMC_DPos") = DmcParam.OrientationWest(RENRENIAWritingMode.Compact)
                            End Select
                        Case "Y"
                            Select Case values(1)
                                Case "D" : dtrFiles("DMC_DPos") = DmcParam.OrientationSouth(RENRENIAWritingMode.Compact)
                                Case "G" : dtrFiles("DMC_DPos") = DmcParam.OrientationNorth(RENRENIAWritingMode.Compact)
                            End Select
                    End Select
                Case "DMC_DSENS", "DSENS" : dtrFiles("DMC_DSens") = values(1)
                Case "DMC_DVM", "DVM" : dtrFiles("DMC_VMar") = values(1)
                Case "DMC_DVD", "DVD" : dtrFiles("DMC_VDep") = values(1)
                Case "DMC_DRMP" : dtrFiles("DMC_DRampe") = values(1)
                    'blocks
                Case "DIMDATA"
                ' LTCPP 0 means continuous and any other value discontinuous;
                ' ConvertToTextFileFormat writes the same codes back.
                Case "LTCPP"
                    If values(1) = "0" Then 'LCONTINUOUS 0, LDISCONTINUOUS 1
                        tbBlocks.Rows(iBlockNumber).Item("LCONTINUOUS") = "LCONTINUOUS"
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("LCONTINUOUS") = "LDISCONTINUOUS"
                    End If
                ' A new block normally gets the next row index. If the previous block was marked
                ' as a function block, its row is removed first and the index is reused. Example:
                ' rows 0 and 1 exist and block 1 was TYPE=4; row 1 is removed and the new row
                ' takes index 1.
                Case "BLOC"
                    If bFunctionBlock Then
                        tbBlocks.Rows.RemoveAt(iBlockNumber)
                        bFunctionBlock = False
                    Else
                        iBlockNumber += 1
                    End If
                    tbBlocks.Rows.Add(tbBlocks.NewRow)
                    ' BLOCKPOSITION is the zero-based row index as text, whatever number follows
                    ' BLOC=.
                    tbBlocks.Rows(iBlockNumber).Item("BLOCKPOSITION") = Convert.ToString(iBlockNumber)
                    tbBlocks.Rows(iBlockNumber).Item("FILEPATH") = Path.GetDirectoryName(strFilePath)
                    tbBlocks.Rows(iBlockNumber).Item("FILENAME") = Path.GetFileName(strFilePath)
                Case "NOM"
                    ' An empty name is stored as Block, the same text as the column default.
                    If values(1) = "" Then
                        tbBlocks.Rows(iBlockNumber).Item("LABEL") = "Block"
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("LABEL") = values(1)
                    End If
                Case "TYPE"
                    ' TYPE codes: 1 and 2 are linear, 3 circular, 4 a function block whose row is
                    ' dropped later, 5 datamatrix stored as a CODE2D block, 6 DMC and 7 Z axis.
                    ' Other numbers leave BLOCKTYPE at its default.
                    Select Case Convert.ToInt32(values(1))
                        Case 1, 2
                            tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                        Case 3
                            tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                        Case 4
                            bFunctionBlock = True
                        Case 5
                            'DataMatrix
                            tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                            tbBlocks.Rows(iBlockNumber).Item("CODETYPE") = CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)

                            ' Datamatrix blocks start with dimensions 0 and cell size 0.25, so a
                            ' later CTAILLE line in the same block is taken as the cell size.
                            tbBlocks.Rows(iBlockNumber).Item("DATAMATRIXDIMENSIONS") = "0"
                            tbBlocks.Rows(iBlockNumber).Item("CELLSIZE") = "0.25"
                        Case 6 : tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                        Case 7 : tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                    End Select
                ' Only N turns a block off; any other value, including an empty one, gives ON.
                Case "SELECT"
                    If values(1).Trim = "N" Then
                        tbBlocks.Rows(iBlockNumber).Item("STATE") = "OFF"
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("STATE") = "ON"
                    End If
                Case "X"
                    ' X, Y and Z are stored as read in mm files and multiplied by 25.4 in inch
                    ' files, so X=2 becomes 50.8.
                    If bInches Then
                        tbBlocks.Rows(iBlockNumber).Item("X") = CDbl(values(1)) * 25.4
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("X") = values(1)
                    End If
                Case "Y"
                    If bInches Then
                        tbBlocks.Rows(iBlockNumber).Item("Y") = CDbl(values(1)) * 25.4
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("Y") = values(1)
                    End If
                    ' With bCn21xSp, i tracks the row with the largest Y so far, starting from row
                    ' 0. That row becomes the reference for the Y recomputation after reading.
                    If bCn21xSp Then
                        i = IIf(CSng(tbBlocks.Rows(iBlockNumber).Item("Y")) > CSng(tbBlocks.Rows(i).Item("Y")), iBlockNumber, i)
                    End If
                Case "Z"
                    If bInches Then
                        tbBlocks.Rows(iBlockNumber).Item("Z") = CDbl(values(1)) * 25.4
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("Z") = values(1)
                    End If
                Case "CTAILLE"
                    ' CTAILLE has two meanings. For a CODE2D block with dimensions 0 it is the
                    ' cell size, and HEIGHT copies it; otherwise it is the height.
                    If tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                        If CInt(tbBlocks.Rows(iBlockNumber).Item("DATAMATRIXDIMENSIONS")) = 0 Then
                            If bInches Then
                                tbBlocks.Rows(iBlockNumber).Item("CELLSIZE") = CDbl(values(1)) * 25.4
                            Else
                                tbBlocks.Rows(iBlockNumber).Item("CELLSIZE") = values(1)
                            End If
                            tbBlocks.Rows(iBlockNumber).Item("HEIGHT") = tbBlocks.Rows(iBlockNumber).Item("CELLSIZE")
                        Else
                            If bInches Then
                                tbBlocks.Rows(iBlockNumber).Item("HEIGHT") = CDbl(values(1)) * 25.4
                            Else
                                tbBlocks.Rows(iBlockNumber).Item("HEIGHT") = values(1)
                            End If
                        End If
                    Else
                        If bInches Then
                            tbBlocks.Rows(iBlockNumber).Item("HEIGHT") = CDbl(values(1)) * 25.4
                        Else
                            tbBlocks.Rows(iBlockNumber).Item("HEIGHT") = values(1)
                        End If
                    End If

                Case "ANGLE"
                    tbBlocks.Rows(iBlockNumber).Item("ANGLE") = values(1)
                    ' The angle is stored in both ANGLE and DMCANGLE, whatever the block type.
                    tbBlocks.Rows(iBlockNumber).Item("DMCANGLE") = values(1)
                Case "RAYON"
                    If bInches Then
                        tbBlocks.Rows(iBlockNumber).Item("DIAMETER") = CDbl(values(1)) * 25.4
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("DIAMETER") = values(1)
                    End If
                ' DIAM fills both the circle and DMC columns, with the radius as half the value.
                ' Example in inches: 1.5 gives diameter 38.1 and radius 19.05.
                Case "DIAM"
                    If bInches Then
                        'cercles
                        tbBlocks.Rows(iBlockNumber).Item("DIAMETER") = CDbl(values(1)) * 25.4
                        'DMC
                        tbBlocks.Rows(iBlockNumber).Item("DMCDIAMETER") = CDbl(values(1)) * 25.4
                        'radius
                        tbBlocks.Rows(iBlockNumber).Item("RADIUS") = ((CDbl(values(1)) * 25.4) / 2)
                        tbBlocks.Rows(iBlockNumber).Item("DMCRADIUS") = ((CDbl(values(1)) * 25.4) / 2)
                    Else
                        'cercles
                        tbBlocks.Rows(iBlockNumber).Item("DIAMETER") = values(1)
                        'dmc
                        tbBlocks.Rows(iBlockNumber).Item("DMCDIAMETER") = values(1)
                        'radius
                        tbBlocks.Rows(iBlockNumber).Item("RADIUS") = values(1) / 2
                        tbBlocks.Rows(iBlockNumber).Item("DMCRADIUS") = values(1) / 2
                    End If
                Case "SENS"
                    'circular
                    If tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                        ' Which branch runs depends on BLOCKTYPE, so TYPE must come before SENS in
                        ' a block. For circular blocks the effect is forced to normal, and SENS 00
                        ' gives clockwise and 10 counter-clockwise; other values leave TRIGO
                        ' unchanged.
                        tbBlocks.Rows(iBlockNumber).Item("EFFECT") = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
                        If values(1) = "00" Then
                            tbBlocks.Rows(iBlockNumber).Item("TRIGO") = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)
                        ElseIf values(1) = "10" Then
                            tbBlocks.Rows(iBlockNumber).Item("TRIGO") = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact)
                        End If
                        'DMC
                    ElseIf tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then
                        ' For DMC blocks the effect codes map to text orientation: normal to down,
                        ' mirrored to right, inverted to up, reflected to left.
                        ' ConvertToTextFileFormat reverses this mapping. Unmatched values are
                        ' stored as read.
                        If values(1) = Effect.NORMAL(RENRENIAWritingMode.Compact) Then
                            values(1) = DMCTextOrientation.Down(RENRENIAWritingMode.Compact)
                        ElseIf values(1) = Effect.MIRRORED(RENRENIAWritingMode.Compact) Then
                            values(1) = DMCTextOrientation.Right(RENRENIAWritingMode.Compact)
                        ElseIf values(1) = Effect.INVERTED(RENRENIAWritingMode.Compact) Then
                            values(1) = DMCTextOrientation.Up(RENRENIAWritingMode.Compact)
                        ElseIf values(1) = Effect.REFLECTED(RENRENIAWritingMode.Compact) Then
                            values(1) = DMCTextOrientation.Left(RENRENIAWritingMode.Compact)
                        End If
                        tbBlocks.Rows(iBlockNumber).Item("DMCTEXTORIENTATION") = values(1)
                    Else
                        ' Other blocks turn the compact effect code into its readable form. 00,
                        ' the circular clockwise code, also counts as normal.
                        If values(1) = Effect.NORMAL(RENRENIAWritingMode.Compact) OrElse values(1) = "00" Then
                            values(1) = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
                        ElseIf values(1) = Effect.MIRRORED(RENRENIAWritingMode.Compact) Then
                            values(1) = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
                        ElseIf values(1) = Effect.INVERTED(RENRENIAWritingMode.Compact) Then
                            values(1) = Effect.INVERTED(RENRENIAWritingMode.HumanReadable)
                        ElseIf values(1) = Effect.REFLECTED(RENRENIAWritingMode.Compact) Then
                            values(1) = Effect.REFLECTED(RENRENIAWritingMode.HumanReadable)
                        End If
                        tbBlocks.Rows(iBlockNumber).Item("EFFECT") = values(1)
                    End If
                Case "CTRAIT"
                    ' CTRAIT levels 0 to 6 are grouped into four strengths: 0 gives 25, 1 and 2
                    ' give 50, 3 to 5 give 75, and 6 gives 100. Other values leave STRENGTH
                    ' unchanged.
                    Select Case values(1)
                        Case "0" : tbBlocks.Rows(iBlockNumber).Item("STRENGTH") = "25"
                        Case "1" : tbBlocks.Rows(iBlockNumber).Item("STRENGTH") = "50"
                        Case "2" : tbBlocks.Rows(iBlockNumber).Item("STRENGTH") = "50"
                        Case "3" : tbBlocks.Rows(iBlockNumber).Item("STRENGTH") = "75"
                        Case "4" : tbBlocks.Rows(iBlockNumber).Item("STRENGTH") = "75"
                        Case "5" : tbBlocks.Rows(iBlockNumber).Item("STRENGTH") = "75"
                        Case "6" : tbBlocks.Rows(iBlockNumber).Item("STRENGTH") = "100"
                    End Select
                Case "CENTRE"
                    If values(1) = "O" Then
                        tbBlocks.Rows(iBlockNumber).Item("JUSTIFICATION") = Justification.CENTER(RENRENIAWritingMode.HumanReadable)
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("JUSTIFICATION") = Justification.LEFT(RENRENIAWritingMode.HumanReadable)
                    End If
                Case "PAUSE"
                    If values(1).Trim = "O" Then
                        tbBlocks.Rows(iBlockNumber).Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable)
                    Else
                        tbBlocks.Rows(iBlockNumber).Item("PAUSE") = PAUSE.CONTINUE(RENRENIAWritingMode.HumanReadable)
                    End If
                Case "COMPRESS"
                    ' Compression and spacing are stored as percentages, so COMPRESS=0.8 becomes
                    ' 80.
                    tbBlocks.Rows(iBlockNumber).Item("COMPRESSION") = CDbl(values(1)) * 100
                Case "INCLI"
                    tbBlocks.Rows(iBlockNumber).Item("ITALIC") = values(1)
                Case "ESPACE"
                    tbBlocks.Rows(iBlockNumber).Item("SPACING") = CDbl(values(1)) * 100
                Case "POLICE"
                    ' Font numbers are padded to three digits with zeros, so 3 becomes 003,
                    ' matching the FONT default format.
                    tbBlocks.Rows(iBlockNumber).Item("FONT") = String.Format("{0,3}", values(1)).Replace(" ", "0")
                Case "TEXTE"
                    ' Without any @, TEXTE is a CIRCLE(...) or LINE(...) figure or plain free
                    ' text. With @, the text mixes literal parts with codes between @ pairs and
                    ' goes through the loop below.
                    If values(1).IndexOf("@") = -1 Then
                        If values(1).StartsWith("CIRCLE(") AndAlso values(1).EndsWith(")") Then
                            ' CIRCLE(x,y,d,ratio,begin,end) takes the figure's X and Y from the
                            ' text. XRADIUS is d/2, and YRADIUS is d/2 times the ratio; a ratio of
                            ' 1 gives d/2 for both. Example: CIRCLE(10,20,8,0.5,0,360) gives radii
                            ' 4 and 2 and angles 0 to 360.
                            Dim Points As String() = values(1).Substring(7, values(1).Length - 8).Split(",")
                            tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                            tbBlocks.Rows(iBlockNumber).Item("FIGURETYPE") = "CIRCLE"
                            tbBlocks.Rows(iBlockNumber).Item("X") = Points(0)
                            tbBlocks.Rows(iBlockNumber).Item("Y") = Points(1)
                            'minor axis
                            If CDbl(Points(3)) > 1 Then
                                tbBlocks.Rows(iBlockNumber).Item("XRADIUS") = CStr(CDbl(Points(2)) / 2)
                                tbBlocks.Rows(iBlockNumber).Item("YRADIUS") = CStr(CDbl(Points(2)) / 2 * CDbl(Points(3)))
                                'major axis
                            ElseIf CDbl(Points(3)) < 1 Then
                                tbBlocks.Rows(iBlockNumber).Item("XRADIUS") = CStr(CDbl(Points(2)) / 2)
                                tbBlocks.Rows(iBlockNumber).Item("YRADIUS") = CStr(CDbl(Points(2)) / 2 * CDbl(Points(3)))
                                'Circle
                            Else
                                tbBlocks.Rows(iBlockNumber).Item("XRADIUS") = CStr(CDbl(Points(2)) / 2)
                                tbBlocks.Rows(iBlockNumber).Item("YRADIUS") = CStr(CDbl(Points(2)) / 2)
                            End If
                            tbBlocks.Rows(iBlockNumber).Item("CIRCLEBEGINANGLE") = Points(4)
                            tbBlocks.Rows(iBlockNumber).Item("CIRCLEENDANGLE") = Points(5)
                        ElseIf values(1).StartsWith("LINE(") AndAlso values(1).EndsWith(")") Then
                            Dim Points As String = values(1).Substring(5, values(1).Length - 6)
                            tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                            tbBlocks.Rows(iBlockNumber).Item("FIGURETYPE") = "LINE"

                            If bCn21xSp Then
                                'for CN21xSp, Y coordinates are inverted
                                tbBlocks.Rows(iBlockNumber).Item("LINES") = ""
                                ' Every odd-position value, the second of each pair, becomes 100
                                ' minus itself, and the list is rebuilt with commas. Example:
                                ' 10,20,30,40 becomes 10,80,30,60.
                                Dim strCoordinates As String() = Points.Split(",")
                                For iCoord As Integer = 0 To strCoordinates.Length - 1
                                    If iCoord Mod 2 <> 0 Then
                                        strCoordinates(iCoord) = 100 - CSng(strCoordinates(iCoord))
                                    End If

                                    tbBlocks.Rows(iBlockNumber).Item("LINES") &= strCoordinates(iCoord)

                                    If iCoord < strCoordinates.Length - 1 Then
                                        tbBlocks.Rows(iBlockNumber).Item("LINES") &= ","
                                    End If
                                Next
                            Else
                                tbBlocks.Rows(iBlockNumber).Item("LINES") = Points
                            End If

                        Else
                            ' Plain text becomes a single FreeText entry: code, line feed, text,
                            ' form feed.
                            tbBlocks.Rows(iBlockNumber).Item("TEXT") = "FreeText" & vbLf & values(1) & vbFormFeed
                            tbBlocks.Rows(iBlockNumber).Item("TEXTINTERPRETED") = "YES"
                        End If
                    Else
                        ' Each pass handles the first @...@ pair: strBuffer is the code between
                        ' them, and any text before the first @ becomes FreeText. The pair is then
                        ' cut off, and the loop repeats while an @ remains. Example: "LOT @K1@
                        ' END" gives FreeText "LOT ", then Counter 1, then FreeText " END" after
                        ' the loop.
                        Do
                            Dim strValue As String = values(1).Substring(values(1).IndexOf("@") + 1)
                            strBuffer = strValue.Substring(0, strValue.IndexOf("@"))
                            ' BRANCH(Ia,b;Ic,d;...) makes a function block. Its IOBRANCH keeps the
                            ' part after the comma of the first two inputs. Example:
                            ' BRANCH(I0,3;I0,5;I*,*;1) gives 3,5.
                            If strBuffer.Length >= 6 AndAlso strBuffer.Substring(0, 6) = "BRANCH" Then
                                strValue = strBuffer.Substring(6).Trim("(").Trim(")")
                                Dim values2 As String() = strValue.Split(";")
                                Dim E As String = values2(0).Substring(values2(0).IndexOf(",") + 1)
                                Dim F As String = values2(1).Substring(values2(1).IndexOf(",") + 1)
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FUNCTIONTYPE") = "BRANCH"
                                tbBlocks.Rows(iBlockNumber).Item("IOBRANCH") = E & "," & F
                            ElseIf strBuffer.Length = 6 AndAlso strBuffer.StartsWith(";RO") Then
                                strValue = strBuffer.Substring(3)
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FUNCTIONTYPE") = "SETOUTPUT"
                                If strValue.StartsWith("0,") Then
                                    strValue = strValue.Substring(2)
                                    Select Case strValue
                                        Case "0"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "1,0,0"
                                        Case "1"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "2,0,0"
                                        Case "2"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "4,0,0"
                                        Case "3"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "8,0,0"
                                    End Select
                                End If
                            ElseIf strBuffer.Length = 6 AndAlso strBuffer.StartsWith(";SO") Then
                                strValue = strBuffer.Substring(3)
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FUNCTIONTYPE") = "SETOUTPUT"
                                If strValue.StartsWith("0,") Then
                                    strValue = strValue.Substring(2)
                                    Select Case strValue
                                        Case "0"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "1,1,0"
                                        Case "1"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "2,2,0"
                                        Case "2"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "4,4,0"
                                        Case "3"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "8,8,0"
                                    End Select
                                End If
                            ElseIf strBuffer.Length = 7 AndAlso strBuffer.StartsWith(";STO") Then
                                strValue = strBuffer.Substring(4)
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FUNCTIONTYPE") = "SETOUTPUT"
                                If strValue.StartsWith("0,") Then
                                    strValue = strValue.Substring(2)
                                    Select Case strValue
                                        Case "0"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "1,1,0"
                                        Case "1"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "2,2,0"
                                        Case "2"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "4,4,0"
                                        Case "3"
                                            tbBlocks.Rows(iBlockNumber).Item("IOOUT") = "8,8,0"
                                    End Select
                                End If
                            ElseIf strBuffer.StartsWith("DELAY(") Then
                                ' For DELAY(n), Substring(5) keeps "(n)" and the trims remove the
                                ' brackets, so DELAY(500) stores 500.
                                strValue = strBuffer.Substring(5).Trim("(").Trim(")")
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FUNCTIONTYPE") = "DELAY"
                                tbBlocks.Rows(iBlockNumber).Item("DELAY") = strValue
                            ElseIf strBuffer.ToUpper.StartsWith("LOGO") Then
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FIGURETYPE") = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                ' LOGO is matched in any case, and everything after its first four
                                ' characters is stored as the logo name.
                                tbBlocks.Rows(iBlockNumber).Item("LOGO") = strBuffer.Substring(4)
                            ElseIf strBuffer.Length >= 2 AndAlso strBuffer.Substring(0, 2) = "CI" Then
                                ' CI(...) uses the same six values and radius rules as CIRCLE(...)
                                ' above.
                                strValue = strBuffer.Substring(2).Trim("(").Trim(")")
                                Dim Points As String() = strValue.Split(",")
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FIGURETYPE") = "CIRCLE"
                                tbBlocks.Rows(iBlockNumber).Item("X") = Points(0)
                                tbBlocks.Rows(iBlockNumber).Item("Y") = Points(1)
                                'minor axis
                                If CDbl(Points(3)) > 1 Then
                                    tbBlocks.Rows(iBlockNumber).Item("XRADIUS") = CStr(CDbl(Points(2)) / 2)
                                    tbBlocks.Rows(iBlockNumber).Item("YRADIUS") = CStr(CDbl(Points(2)) / 2 * CDbl(Points(3)))
                                ElseIf CDbl(Points(3)) < 1 Then
                                    'major axis
                                    tbBlocks.Rows(iBlockNumber).Item("XRADIUS") = CStr(CDbl(Points(2)) / 2)
                                    tbBlocks.Rows(iBlockNumber).Item("YRADIUS") = CStr(CDbl(Points(2)) / 2 * CDbl(Points(3)))
                                Else
                                    'Circle
                                    tbBlocks.Rows(iBlockNumber).Item("XRADIUS") = CStr(CDbl(Points(2)) / 2)
                                    tbBlocks.Rows(iBlockNumber).Item("YRADIUS") = CStr(CDbl(Points(2)) / 2)
                                End If
                                tbBlocks.Rows(iBlockNumber).Item("CIRCLEBEGINANGLE") = Points(4)
                                tbBlocks.Rows(iBlockNumber).Item("CIRCLEENDANGLE") = Points(5)

                            ElseIf strBuffer.Length >= 2 AndAlso strBuffer.Substring(0, 2) = "LI" Then
                                strValue = strBuffer.Substring(2).Trim("(").Trim(")")
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FIGURETYPE") = "LINE"
                                tbBlocks.Rows(iBlockNumber).Item("LINES") = strValue

                            ElseIf strBuffer.Length >= 2 AndAlso strBuffer.Substring(0, 2) = "RE" Then
                                strValue = strBuffer.Substring(2).Trim("(").Trim(")")
                                Dim Points As String() = strValue.Split(",")
                                Dim pa As String = Points(0)
                                Dim pb As String = Points(1)
                                Dim pc As String = Points(2)
                                Dim pd As String = Points(3)

                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FIGURETYPE") = "LINE"
                                ' RE(a,b,c,d) becomes a closed five-point line through (a,b),
                                ' (c,b), (c,d), (a,d) and back to (a,b). Example: RE(0,0,10,5)
                                ' gives 0,0,10,0,10,5,0,5,0,0.
                                tbBlocks.Rows(iBlockNumber).Item("LINES") = pa & "," & pb & "," & pc & "," & pb & "," & pc & "," & pd & "," & pa & "," & pd & "," & pa & "," & pb
                            ElseIf strBuffer.Length > 4 AndAlso strBuffer.StartsWith("VS(") Then
                                ' VS(text;n) sets variable n. The part before the semicolon is
                                ' stored as a FreeText entry and the part after it as the variable
                                ' number.
                                strValue = strBuffer.Substring(3, strBuffer.Length - 4)
                                Dim VarSetParts As String() = strValue.Split(";"c)
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("FUNCTIONTYPE") = "VARSET"
                                'variable is a free text
                                tbBlocks.Rows(iBlockNumber).Item("VARSETVALUE") = "FreeText" & vbLf & VarSetParts(0) & vbFormFeed
                                tbBlocks.Rows(iBlockNumber).Item("VARSET") = VarSetParts(1)

                            ElseIf strBuffer.Length > 3 AndAlso strBuffer.StartsWith("Z(") Then
                                ' In Z(move;mode), a move starting with + or - is relative
                                ' (ZABSOLUTEMOVE N) and any other is absolute. Only the part
                                ' before the semicolon is kept, so Z(+5;1) stores +5.
                                Dim zmove As String = strBuffer.Substring(2, strBuffer.IndexOf(";") - 2)
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("ZUSESENSOR") = "N"
                                If zmove.StartsWith("+") OrElse zmove.StartsWith("-") Then
                                    tbBlocks.Rows(iBlockNumber).Item("ZABSOLUTEMOVE") = "N"
                                Else
                                    tbBlocks.Rows(iBlockNumber).Item("ZABSOLUTEMOVE") = "Y"
                                End If
                                tbBlocks.Rows(iBlockNumber).Item("ZMOVE") = zmove

                            ElseIf strBuffer.Length > 4 AndAlso strBuffer.StartsWith("ZT(") Then
                                ' ZT moves always use the sensor and are always stored as
                                ' relative; only the part before the semicolon is kept.
                                Dim zmove As String = strBuffer.Substring(3, strBuffer.IndexOf(";") - 3)
                                tbBlocks.Rows(iBlockNumber).Item("BLOCKTYPE") = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                                tbBlocks.Rows(iBlockNumber).Item("ZUSESENSOR") = "Y"
                                tbBlocks.Rows(iBlockNumber).Item("ZABSOLUTEMOVE") = "N"
                                tbBlocks.Rows(iBlockNumber).Item("ZMOVE") = zmove

                            Else
                                ' Other codes are tokenised from the front. Each pass tries to
                                ' recognise one token, appends its entry to strBuffer2 and removes
                                ' it from strBuffer; unknown characters are dropped one at a time.
                                ' The loop is bounded by the code's original length and stops once
                                ' the buffer is empty. Example: YYMMDDK1 gives YYYY with YY, then
                                ' MM, DD and Counter 1.
                                For iChar As Integer = 0 To strBuffer.Length - 1
                                    If strBuffer = "" Then Exit For
                                    Select Case strBuffer.Substring(0, 1)
                                        Case "C"
                                            If strBuffer.Length >= 3 AndAlso _
                                            strBuffer.Substring(0, 3) = "CCC" Then
                                                'day of the year
                                                strBuffer2 = strBuffer2 & "CCC" & vbFormFeed
                                                strBuffer = strBuffer.Substring(3)
                                            End If
                                        Case "D"
                                            ' DD is day of month. DS is stored under the JS code.
                                            Select Case strBuffer.Substring(0, 2)
                                                Case "DD"
                                                    'Day of the month
                                                    strBuffer2 = strBuffer2 & "DD" & vbFormFeed
                                                    strBuffer = strBuffer.Substring(2)
                                                Case "DS"
                                                    'Julian shift
                                                    strBuffer2 = strBuffer2 & "JS" & vbFormFeed
                                                    strBuffer = strBuffer.Substring(2)
                                            End Select
                                        Case "F"
                                            '#F changed by database
                                            If CInt(strBuffer.Substring(1, 1)) >= 1 AndAlso CInt(strBuffer.Substring(1, 1)) <= 255 Then
                                                ' The field number is the one to three digits after F, as in the Database syntax.
                                                Dim strField As String = System.Text.RegularExpressions.Regex.Match(strBuffer, "^F(\d{1,3})").Groups(1).Value
                                                ' The field number is taken from up to three digits
                                                ' after F, so F12 gives Database 12 and removes
                                                ' three characters.
                                                strBuffer2 = strBuffer2 & "Database" & vbLf & strField & vbFormFeed
                                                strBuffer = strBuffer.Substring(1 + strField.Length)
                                            End If
                                        Case "h"
                                            If strBuffer.Substring(0, 2) = "hh" Then
                                                'hour
                                                strBuffer2 = strBuffer2 & "hh" & vbFormFeed
                                                strBuffer = strBuffer.Substring(2)
                                            End If
                                        Case "K"
                                            'K counter
                                            If CInt(strBuffer.Substring(1, 1)) >= 0 And CInt(strBuffer.Substring(1, 1)) <= 7 Then
                                                ' Counters take one digit from 0 to 7, so K3 gives
                                                ' Counter 3 and removes two characters.
                                                strBuffer2 = strBuffer2 & "Counter" & vbLf & strBuffer.Substring(1, 1) & vbFormFeed
                                                strBuffer = strBuffer.Substring(2)
                                            End If
                                        Case "M"
                                            Select Case strBuffer.Substring(0, 2)
                                                Case "MM"
                                                    'month
                                                    strBuffer2 = strBuffer2 & "MM" & vbFormFeed
                                                    strBuffer = strBuffer.Substring(2)
                                                Case "MS"
                                                    'Month shift
                                                    strBuffer2 = strBuffer2 & "MS" & vbFormFeed
                                                    strBuffer = strBuffer.Substring(2)
                                            End Select
                                        Case "m"
                                            ' A single m and a double mm are both stored under the
                                            ' mm code, with the run kept as the parameter,
                                            ' matching the minute regex m{1,2}.
                                            If Not strBuffer.Substring(1).StartsWith("m") Then
                                                'minutes
                                                strBuffer2 = strBuffer2 & "mm" & vbLf & "m" & vbFormFeed
                                                strBuffer = strBuffer.Substring(1)
                                            Else
                                                'minutes
                                                strBuffer2 = strBuffer2 & "mm" & vbLf & "mm" & vbFormFeed
                                                strBuffer = strBuffer.Substring(2)
                                            End If
                                            'machine code
                                        Case "Q"
                                            strBuffer2 = strBuffer2 & "Q" & vbFormFeed
                                            strBuffer = strBuffer.Substring(1)
                                        Case "s"
                                            If strBuffer.Substring(0, 2) = "ss" Then
                                                'second
                                                strBuffer2 = strBuffer2 & "ss" & vbFormFeed
                                                strBuffer = strBuffer.Substring(2)
                                            End If
                                        Case "V"
                                            ' V followed by one digit is a variable. Only one
                                            ' digit is read, so V12 gives variable 1 and leaves 2
                                            ' in the buffer.
                                            If IsNumeric(strBuffer.Substring(1, 1)) AndAlso (CInt(strBuffer.Substring(1, 1)) >= 0 And CInt(strBuffer.Substring(1, 1)) <= 9) Then
                                                'V variable
                                                strBuffer2 = strBuffer2 & "UCVariable" & vbLf & strBuffer.Substring(1, 1) & vbFormFeed
                                                strBuffer = strBuffer.Substring(2)
                                            End If
                                        Case "W"
                                            If strBuffer.Substring(0, 2) = "WW" Then
                                                'week number
                                                strBuffer2 = strBuffer2 & "WW" & vbFormFeed
                                                strBuffer = strBuffer.Substring(2)
                                            End If
                                        Case "Y"
                                            ' The year forms recognised are Y alone, YY not
                                            ' followed by another Y, YS (the year shift) and YYYY.
                                            ' The parameter keeps the run length, so YYYY with
                                            ' parameter YY means a two-digit year.
                                            If Not strBuffer.Substring(1).StartsWith("Y") Then
                                                'year
                                                strBuffer2 = strBuffer2 & "YYYY" & vbLf & "Y" & vbFormFeed
                                                strBuffer = strBuffer.Substring(1)
                                            Else
                                                If strBuffer.Substring(0, 2) = "YY" And Not strBuffer.Substring(2).StartsWith("Y") Then
                                                    'year
                                                    strBuffer2 = strBuffer2 & "YYYY" & vbLf & "YY" & vbFormFeed
                                                    strBuffer = strBuffer.Substring(2)
                                                ElseIf strBuffer.Substring(0, 2) = "YS" Then
                                                    'year shift
                                                    strBuffer2 = strBuffer2 & "YS" & vbFormFeed
                                                    strBuffer = strBuffer.Substring(2)
                                                    'YYYY
                                                ElseIf strBuffer.Length >= 4 AndAlso strBuffer.Substring(0, 4) = "YYYY" Then
                                                    strBuffer2 = strBuffer2 & "YYYY" & vbLf & "YYYY" & vbFormFeed
                                                    strBuffer = strBuffer.Substring(4)
                                                End If
                                            End If
                                        ' A double-quoted run becomes FreeText without its quotes;
                                        ' the text up to the closing quote is taken.
                                        Case Chr(34) 'quote
                                            Dim CurLine As String = ""
                                            strBuffer = strBuffer.Substring(1)
                                            CurLine = strBuffer.Substring(0, strBuffer.IndexOf(""""c))
                                            strBuffer2 = strBuffer2 & "FreeText" & vbLf & CurLine & vbFormFeed
                                            strBuffer = strBuffer.Substring(CurLine.Length + 1)
                                        Case "["
                                            ' The "[)>" header is kept as literal FreeText; a lone
                                            ' [ is dropped.
                                            If strBuffer.Length >= 3 AndAlso strBuffer.Substring(0, 3) = "[)>" Then
                                                'GS1 datamatrix matrix Header
                                                strBuffer2 = strBuffer2 & "FreeText" & vbLf & "[)>" & vbFormFeed
                                                strBuffer = strBuffer.Substring(3)
                                            Else
                                                strBuffer = strBuffer.Substring(1)
                                            End If
                                        Case Chr(35)
                                            'special characters
                                            If strBuffer.Length >= 3 Then
                                                ' #30 and #29 each become the single character with
                                                ' that code, as FreeText. #4 becomes the character
                                                ' with code 4, and only two characters are consumed.
                                                ' Any other # is dropped.
                                                If strBuffer.Substring(0, 3) = "#30" OrElse _
strBuffer.Substring(0, 3) = "#29" Then
                                                    strBuffer2 = strBuffer2 & "FreeText" & vbLf & Chr(CInt(strBuffer.Substring(1, 2))) & vbFormFeed
                                                    strBuffer = strBuffer.Substring(3)
                                                    Continue For
                                                End If
                                            End If
                                            If strBuffer.Length >= 2 Then
                                                If (strBuffer.Substring(0, 2) = "#4") Then
                                                    strBuffer2 = strBuffer2 & "FreeText" & vbLf & Chr(CInt(strBuffer.Substring(1, 1))) & vbFormFeed
                                                    strBuffer = strBuffer.Substring(2)
                                                    Continue For
                                                End If
                                            End If
                                            strBuffer = strBuffer.Substring(1)
                                            Continue For
                                        Case Else
                                            ' Unrecognised characters, such as separators between
                                            ' codes, are removed one at a time.
                                            strBuffer = strBuffer.Substring(1)
                                            Continue For
                                    End Select
                                Next
                            End If
                            '1, finds the "@" first of the strring.
                            If values(1).Substring(0, values(1).IndexOf("@")) <> "" Then
                                ' Text before the first @ is added as FreeText ahead of this
                                ' code's entries. strBuffer2 is emptied after each pass so entries
                                ' are not repeated.
                                strText = strText & "FreeText" & vbLf & values(1).Substring(0, values(1).IndexOf("@")) & vbFormFeed & strBuffer2
                            Else
                                strText = strText & strBuffer2
                            End If
                            'all char read -> reset
                            strBuffer2 = ""
                            'clean
                            values(1) = values(1).Substring(values(1).IndexOf("@") + 1)
                            ' The text after the first @ still starts with the code, so cutting
                            ' after the next @ removes it. If that @ is the last character,
                            ' nothing is left.
                            If values(1).IndexOf("@") < values(1).Length - 1 Then
                                values(1) = values(1).Substring(values(1).IndexOf("@") + 1)
                            Else
                                values(1) = ""
                            End If
                        Loop Until values(1).IndexOf("@") = -1
                        ' Text after the last code goes in as free text at the end.
                        If values(1) <> "" Then strText = strText & "FreeText" & vbLf & values(1) & vbFormFeed
                        ' The built entries replace TEXT, and strText is cleared so the next block
                        ' starts empty.
                        tbBlocks.Rows(iBlockNumber).Item("TEXT") = strText
                        strText = ""
                        tbBlocks.Rows(iBlockNumber).Item("TEXTINTERPRETED") = "YES"
                    End If
                Case "VMSUP"
                    ' VMSUP and VDSUP reset the block's maximum speeds to the column defaults,
                    ' which tbBlocksDefaultValues takes from the controller's current speeds.
                    ' Their values in the file are not read.
                    tbBlocks.Rows(iBlockNumber).Item("SPEEDMARKMAX") = tbBlocks.Columns("SPEEDMARKMAX").DefaultValue
                Case "VDSUP"
                    tbBlocks.Rows(iBlockNumber).Item("SPEEDMOVEMAX") = tbBlocks.Columns("SPEEDMOVEMAX").DefaultValue

                Case "TP1SUP" : tbBlocks.Rows(iBlockNumber).Item("TPD") = values(1)
                Case "TP2SUP"
                    tbBlocks.Rows(iBlockNumber).Item("TPU") = values(1)
                    ' TP1SUP fills TPD and TP2SUP fills TPU. A function block is removed at TP2SUP
                    ' and the index is stepped back, so the next BLOC reuses that row index.
                    If bFunctionBlock Then
                        tbBlocks.Rows.RemoveAt(iBlockNumber)
                        iBlockNumber -= 1
                        bFunctionBlock = False
                    End If

            End Select

            strLine = FileReader.ReadLine
        Loop
        FileReader.Close()

        ' With bCn21xSp, each other block's Y becomes HEIGHT(i) - Y(n) + Y(i), measured against
        ' the block with the largest Y, and that block's own Y becomes its height. Example:
        ' reference Y 50 with height 10; a block at Y 20 moves to 40.
        If bCn21xSp Then
            For n As Integer = 0 To iBlockNumber
                If n = i Then Continue For

                tbBlocks.Rows(n).Item("Y") = tbBlocks.Rows(i).Item("HEIGHT") - tbBlocks.Rows(n).Item("Y") + tbBlocks.Rows(i).Item("Y")
            Next
            tbBlocks.Rows(i).Item("Y") = tbBlocks.Rows(i).Item("HEIGHT")
        End If

        'comments
        strFilePath = dtrFiles("FilePath") + "\" + dtrFiles("FileName") + ".CMT"
        ' The comment comes from a .CMT file in the same folder with the same base name; only its
        ' first line is kept.
        If IO.File.Exists(strFilePath) Then
            FileReader = New StreamReader(strFilePath, System.Text.Encoding.Default)
            strLine = FileReader.ReadLine
            If Not strLine Is Nothing Then dtrFiles("FileComments") = strLine
            FileReader.Close()
        End If


    End Sub

    ''' <summary>
    ''' Writes the tables back in the key=value format that ConvertToDatabaseFormat reads: file
    ''' header, one group per counter row, DMC settings, then one group per block row. The block
    ''' keys depend on BLOCKTYPE; any other block type writes only BLOC, NOM, SELECT, CHECKSUM and
    ''' TEXTE. The StreamWriter overwrites an existing file.
    ''' </summary>
    Public Overrides Function ConvertToTextFileFormat(ByVal dtrFile As DataRow, ByVal tbBlocks As DataTable, ByVal tbCounters As DataTable, ByVal tbFileVariables As DataTable, ByVal strFilePath As String, ByVal bSave As Boolean, Optional ByVal bInterpretExternalData As Boolean = False, Optional ByVal iBlockNumber As Integer = -1) As String()
        Dim FileWriter As New StreamWriter(strFilePath, False)
        Dim i As Integer
        Dim tempString As String
        ' VERSION identifies the file format; ConvertToDatabaseFormat has no case for it.
        FileWriter.WriteLine("VERSION=T500W")
        FileWriter.WriteLine("VMARQ=" & dtrFile("Vm"))
        FileWriter.WriteLine("VDEPL=" & dtrFile("Vd"))
        FileWriter.WriteLine("GAM=" & dtrFile("MarkingPriority"))
        FileWriter.WriteLine("TMP1=" & dtrFile("TpUp"))
        FileWriter.WriteLine("TMP2=" & dtrFile("TpDown"))
        FileWriter.WriteLine("RAMPE=" & dtrFile("Rampe"))
        FileWriter.WriteLine("UNITE=" & dtrFile("Units"))

        'counters  
        For i = 0 To tbCounters.Rows.Count - 1
            ' Counter rows are written in table order with their eight fields. The reader
            ' recognises these keys but does not store them.
            FileWriter.WriteLine("CNUMBER=" & tbCounters.Rows(i).Item("KNUMBER"))
            FileWriter.WriteLine("CENCOURS=" & tbCounters.Rows(i).Item("KCURRENT"))
            FileWriter.WriteLine("CNA=" & tbCounters.Rows(i).Item("KTYPE"))
            FileWriter.WriteLine("CDEBUT=" & tbCounters.Rows(i).Item("KBEGINNING"))
            FileWriter.WriteLine("CFIN=" & tbCounters.Rows(i).Item("KEND"))
            FileWriter.WriteLine("CINC=" & tbCounters.Rows(i).Item("KINCREMENT"))
            FileWriter.WriteLine("CLOT=" & tbCounters.Rows(i).Item("KBATCH"))
            FileWriter.WriteLine("CRAZ=" & tbCounters.Rows(i).Item("KRAZ"))
        Next
        'DMC
        FileWriter.WriteLine("TYPMARK=" & dtrFile("DMC_TypMark"))
        FileWriter.WriteLine("CAPORG=" & dtrFile("DMC_CapOrg"))
        FileWriter.WriteLine("PASPARTOUR=" & dtrFile("DMC_PasParTour"))
        FileWriter.WriteLine("DAXE=" & dtrFile("DMC_DAxe"))
        FileWriter.WriteLine("DPOS=" & dtrFile("DMC_DPos"))
        FileWriter.WriteLine("DSENS=" & dtrFile("DMC_DSens"))
        FileWriter.WriteLine("DVD=" & dtrFile("DMC_VDep"))
        'blocks
        For i = 0 To tbBlocks.Rows.Count - 1
            ' BLOC is the one-based position. The reader ignores this number and numbers rows by
            ' their order instead.
            FileWriter.WriteLine("BLOC=" & tbBlocks.Rows(i).Item("BLOCKPOSITION") + 1)
            tempString = tbBlocks.Rows(i).Item("LABEL")
            ' Only the text after the first colon in LABEL is written; a label with no colon is
            ' written whole.
            tempString = tempString.Substring(tempString.IndexOf(":") + 1)
            FileWriter.WriteLine("NOM=" & tempString)
            If tbBlocks.Rows(i).Item("STATE") = "ON" Then
                tempString = "O"
            Else
                tempString = "N"
            End If
            FileWriter.WriteLine("SELECT=" & tempString)

            Select Case tbBlocks.Rows(i).Item("BLOCKTYPE")
                Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.BYPASS(RENRENIAWritingMode.HumanReadable)
                    ' Linear and bypass blocks share TYPE=2, and the reader maps TYPE 2 back to
                    ' linear.
                    FileWriter.WriteLine("TYPE=2")
                    If tbBlocks.Rows(i).Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable) Then
                        tempString = "O"
                    Else
                        tempString = "N"
                    End If
                    ' Pause is written with this casing, but the reader upper-cases keys, so it is
                    ' read back as PAUSE.
                    FileWriter.WriteLine("Pause=" & tempString)
                    FileWriter.WriteLine("X=" & tbBlocks.Rows(i).Item("X"))
                    FileWriter.WriteLine("Y=" & tbBlocks.Rows(i).Item("Y"))
                    FileWriter.WriteLine("CTAILLE=" & tbBlocks.Rows(i).Item("HEIGHT"))
                    Select Case tbBlocks.Rows(i).Item("EFFECT")
                        Case Effect.NORMAL(RENRENIAWritingMode.HumanReadable) : tempString = Effect.NORMAL(RENRENIAWritingMode.Compact)
                        Case Effect.MIRRORED(RENRENIAWritingMode.HumanReadable) : tempString = Effect.MIRRORED(RENRENIAWritingMode.Compact)
                        Case Effect.INVERTED(RENRENIAWritingMode.HumanReadable) : tempString = Effect.INVERTED(RENRENIAWritingMode.Compact)
                        Case Effect.REFLECTED(RENRENIAWritingMode.HumanReadable) : tempString = Effect.REFLECTED(RENRENIAWritingMode.Compact)
                    End Select
                    FileWriter.WriteLine("SENS=" & tempString)
                    FileWriter.WriteLine("CTRAIT=" & tbBlocks.Rows(i).Item("STRENGTH"))
                    If Convert.ToString(tbBlocks.Rows(i).Item("JUSTIFICATION")) = Justification.CENTER(RENRENIAWritingMode.HumanReadable) Then
                        tempString = "O"
                    Else
                        tempString = "N"
                    End If
                    FileWriter.WriteLine("CENTRE=" & tempString)
                    FileWriter.WriteLine("COMPRESS=" & tbBlocks.Rows(i).Item("COMPRESSION"))
                    FileWriter.WriteLine("INCLI=" & tbBlocks.Rows(i).Item("ITALIC"))
                    FileWriter.WriteLine("ESPACE=" & tbBlocks.Rows(i).Item("SPACING"))
                    FileWriter.WriteLine("POLICE=" & tbBlocks.Rows(i).Item("FONT"))
                    FileWriter.WriteLine("ANGLE=" & tbBlocks.Rows(i).Item("ANGLE"))
                Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                    FileWriter.WriteLine("TYPE=3")
                    If tbBlocks.Rows(i).Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable) Then
                        tempString = "O"
                    Else
                        tempString = "N"
                    End If
                    FileWriter.WriteLine("Pause=" & tempString)
                    FileWriter.WriteLine("X=" & tbBlocks.Rows(i).Item("X"))
                    FileWriter.WriteLine("Y=" & tbBlocks.Rows(i).Item("Y"))
                    FileWriter.WriteLine("CTAILLE=" & tbBlocks.Rows(i).Item("HEIGHT"))
                    ' Circular blocks write their direction as SENS 00 or 10, the codes the reader
                    ' turns back into TRIGO. Anything other than clockwise is written as 10.
                    If tbBlocks.Rows(i).Item("TRIGO") = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact) Then
                        tempString = "00"
                    Else
                        tempString = "10"
                    End If
                    FileWriter.WriteLine("SENS=" & tempString)
                    FileWriter.WriteLine("CTRAIT=" & tbBlocks.Rows(i).Item("STRENGTH"))
                    If tbBlocks.Rows(i).Item("JUSTIFICATION") = Justification.CENTER(RENRENIAWritingMode.HumanReadable) Then
                        tempString = "O"
                    Else
                        tempString = "N"
                    End If
                    FileWriter.WriteLine("CENTRE=" & tempString)
                    FileWriter.WriteLine("COMPRESS=" & tbBlocks.Rows(i).Item("COMPRESSION"))
                    FileWriter.WriteLine("INCLI=" & tbBlocks.Rows(i).Item("ITALIC"))
                    FileWriter.WriteLine("ESPACE=" & tbBlocks.Rows(i).Item("SPACING"))
                    FileWriter.WriteLine("POLICE=" & tbBlocks.Rows(i).Item("FONT"))
                    FileWriter.WriteLine("ANGLE=" & tbBlocks.Rows(i).Item("ANGLE"))
                    FileWriter.WriteLine("DIAM=" & tbBlocks.Rows(i).Item("DIAMETER"))
                Case BLOCKTYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                    FileWriter.WriteLine("TYPE=5")
                    If tbBlocks.Rows(i).Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable) Then
                        tempString = "O"
                    Else
                        tempString = "N"
                    End If
                    FileWriter.WriteLine("Pause=" & tempString)
                    FileWriter.WriteLine("X=" & tbBlocks.Rows(i).Item("X"))
                    FileWriter.WriteLine("Y=" & tbBlocks.Rows(i).Item("Y"))
                    FileWriter.WriteLine("CTAILLE=" & tbBlocks.Rows(i).Item("HEIGHT"))
                    Select Case tbBlocks.Rows(i).Item("EFFECT")
                        Case Effect.NORMAL(RENRENIAWritingMode.HumanReadable) : tempString = Effect.NORMAL(RENRENIAWritingMode.Compact)
                        Case Effect.MIRRORED(RENRENIAWritingMode.HumanReadable) : tempString = Effect.MIRRORED(RENRENIAWritingMode.Compact)
                        Case Effect.INVERTED(RENRENIAWritingMode.HumanReadable) : tempString = Effect.INVERTED(RENRENIAWritingMode.Compact)
                        Case Effect.REFLECTED(RENRENIAWritingMode.HumanReadable) : tempString = Effect.REFLECTED(RENRENIAWritingMode.Compact)
                    End Select
                    FileWriter.WriteLine("SENS=" & tempString)
                    FileWriter.WriteLine("CTRAIT=" & tbBlocks.Rows(i).Item("STRENGTH"))
                    If tbBlocks.Rows(i).Item("JUSTIFICATION") = Justification.CENTER(RENRENIAWritingMode.HumanReadable) Then
                        tempString = "O"
                    Else
                        tempString = "N"
                    End If
                    FileWriter.WriteLine("CENTRE=" & tempString)
                    FileWriter.WriteLine("COMPRESS=" & tbBlocks.Rows(i).Item("COMPRESSION"))
                    FileWriter.WriteLine("INCLI=" & tbBlocks.Rows(i).Item("ITALIC"))
                    FileWriter.WriteLine("ESPACE=" & tbBlocks.Rows(i).Item("SPACING"))
                    FileWriter.WriteLine("POLICE=" & tbBlocks.Rows(i).Item("FONT"))
                    FileWriter.WriteLine("ANGLE=" & tbBlocks.Rows(i).Item("ANGLE"))
                    FileWriter.WriteLine("DIAM=" & tbBlocks.Rows(i).Item("DIAMETER"))
                    FileWriter.WriteLine("DIMDATA=" & tbBlocks.Rows(i).Item("DATAMATRIXDIMENSIONS"))
                    ' Datamatrix and CODE2D blocks also write DIMDATA, LTCPP (0 for continuous, 1
                    ' otherwise) and VDM.
                    If tbBlocks.Rows(i).Item("LCONTINUOUS") = "LCONTINUOUS" Then '0
                        tempString = "0"
                    Else '1
                        tempString = "1"
                    End If
                    FileWriter.WriteLine("LTCPP=" & tempString)
                    FileWriter.WriteLine("VDM=" & tbBlocks.Rows(i).Item("VDM"))
                Case BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                    FileWriter.WriteLine("TYPE=6")
                    If tbBlocks.Rows(i).Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable) Then
                        tempString = "O"
                    Else
                        tempString = "N"
                    End If
                    FileWriter.WriteLine("Pause=" & tempString)
                    FileWriter.WriteLine("X=" & tbBlocks.Rows(i).Item("X"))
                    FileWriter.WriteLine("Y=" & tbBlocks.Rows(i).Item("Y"))
                    FileWriter.WriteLine("CTAILLE=" & tbBlocks.Rows(i).Item("HEIGHT"))
                    ' The text orientation goes back as the effect code the reader turns into it; down,
                    ' or no orientation, is normal.
                    Select Case Convert.ToString(tbBlocks.Rows(i).Item("DMCTEXTORIENTATION"))
                        Case DMCTextOrientation.Right(RENRENIAWritingMode.Compact) : tempString = Effect.MIRRORED(RENRENIAWritingMode.Compact)
                        Case DMCTextOrientation.Up(RENRENIAWritingMode.Compact) : tempString = Effect.INVERTED(RENRENIAWritingMode.Compact)
                        Case DMCTextOrientation.Left(RENRENIAWritingMode.Compact) : tempString = Effect.REFLECTED(RENRENIAWritingMode.Compact)
                        Case Else : tempString = Effect.NORMAL(RENRENIAWritingMode.Compact)
                    End Select
                    FileWriter.WriteLine("SENS=" & tempString)
                    FileWriter.WriteLine("CTRAIT=" & tbBlocks.Rows(i).Item("STRENGTH"))
                    If tbBlocks.Rows(i).Item("JUSTIFICATION") = Justification.CENTER(RENRENIAWritingMode.HumanReadable) Then
                        tempString = "O"
                    Else
                        tempString = "N"
                    End If
                    FileWriter.WriteLine("CENTRE=" & tempString)
                    FileWriter.WriteLine("COMPRESS=" & tbBlocks.Rows(i).Item("COMPRESSION"))
                    FileWriter.WriteLine("INCLI=" & tbBlocks.Rows(i).Item("ITALIC"))
                    FileWriter.WriteLine("ESPACE=" & tbBlocks.Rows(i).Item("SPACING"))
                    FileWriter.WriteLine("POLICE=" & tbBlocks.Rows(i).Item("FONT"))
                    FileWriter.WriteLine("ANGLE=" & tbBlocks.Rows(i).Item("ANGLE"))
                    FileWriter.WriteLine("DIAM=" & tbBlocks.Rows(i).Item("DIAMETER"))
            End Select
            ' CHECKSUM is O only when the column holds ON; the column default NO writes N.
            If tbBlocks.Rows(i).Item("CHECKSUM") = "ON" Then
                tempString = "O"
            Else
                tempString = "N"
            End If
            FileWriter.WriteLine("CHECKSUM=" & tempString)
            ' Bypass blocks are written with empty text. Other blocks write their TEXT column
            ' after passing it through GetDataCollectionFromString and DataCollectionToString.
            If tbBlocks.Rows(i).Item("BLOCKTYPE") = BLOCKTYPE.BYPASS(RENRENIAWritingMode.HumanReadable) Then
                FileWriter.WriteLine("TEXTE=")
            Else
                FileWriter.WriteLine("TEXTE=" & DataCollectionToString(GetDataCollectionFromString((tbBlocks.Rows(i).Item("TEXT")), False), False, False))
            End If
        Next
        FileWriter.Close()
    End Function

    ''' <summary>
    ''' Sets the default of each known column in the file-information table; columns with other
    ''' names are left alone. MachineVersion takes the current machine version.
    ''' </summary>
    Public Overrides Sub tbFileInformationsDefaultValues(ByRef tbInfo As DataTable)
        Dim iCol As Integer
        For iCol = 0 To tbInfo.Columns.Count - 1
            Select Case tbInfo.Columns(iCol).ColumnName
                Case "SoftVersion"
                    tbInfo.Columns(iCol).DefaultValue = ""
                Case "MachineId"
                    tbInfo.Columns(iCol).DefaultValue = "0"
                Case "MarkingHead"
                    tbInfo.Columns(iCol).DefaultValue = ""
                Case "MachineVersion"
                    tbInfo.Columns(iCol).DefaultValue = m_Machine.Version
                Case "NumberOfMarkings"
                    tbInfo.Columns(iCol).DefaultValue = "0"
                Case "FilePath"
                    tbInfo.Columns(iCol).DefaultValue = ""
                Case "Opened"
                    tbInfo.Columns(iCol).DefaultValue = "NO"
                Case "Units" 'mm, in
                    tbInfo.Columns(iCol).DefaultValue = "mm"
                Case "Vm"
                    tbInfo.Columns(iCol).DefaultValue = "20"
                Case "Vd"
                    tbInfo.Columns(iCol).DefaultValue = "20"
                Case "MarkingPriority"
                    tbInfo.Columns(iCol).DefaultValue = "1"
                Case "TpUp"
                    tbInfo.Columns(iCol).DefaultValue = "5"
                Case "TpDown"
                    tbInfo.Columns(iCol).DefaultValue = "2"
                Case "Vdm"
                    tbInfo.Columns(iCol).DefaultValue = "20"
                Case "Rampe"
                    tbInfo.Columns(iCol).DefaultValue = "0"
                Case "DatabaseProfile"
                    tbInfo.Columns(iCol).DefaultValue = "Default"
                Case "HistoProfile"
                    tbInfo.Columns(iCol).DefaultValue = "Default"
                Case "HistoActivated"
                    tbInfo.Columns(iCol).DefaultValue = "NO"

                    'file comments
                Case "FileComments"
                    tbInfo.Columns(iCol).DefaultValue = ""

                    'Image loads at the file opening
                Case "Image"
                    tbInfo.Columns(iCol).DefaultValue = ""

                Case "imgX"
                    tbInfo.Columns(iCol).DefaultValue = "0"

                Case "imgY"
                    tbInfo.Columns(iCol).DefaultValue = "0"

                Case "imgWidth"
                    tbInfo.Columns(iCol).DefaultValue = "0"

                Case "imgHeight"
                    tbInfo.Columns(iCol).DefaultValue = "0"
                Case "FileName"
                    tbInfo.Columns(iCol).DefaultValue = ""
                Case "DMC_TypMark"
                    tbInfo.Columns(iCol).DefaultValue = "INDEXED"
                Case "DMC_CapOrg"
                    tbInfo.Columns(iCol).DefaultValue = "NO"
                Case "DMC_PasParTour"
                    tbInfo.Columns(iCol).DefaultValue = "720"
                Case "DMC_DAxe"
                    tbInfo.Columns(iCol).DefaultValue = "X"
                Case "DMC_DPos"
                    tbInfo.Columns(iCol).DefaultValue = "G"
                Case "DMC_DSens"
                    tbInfo.Columns(iCol).DefaultValue = "N"
            End Select
        Next iCol
    End Sub

    ''' <summary>
    ''' Sets the block column defaults. Several columns are assigned twice, and the later line wins.
    ''' DATAMATRIXDIMENSIONS ends up as strDatamatrixDimensions(0), and TPU, TPD, SPEEDMOVEMAX,
    ''' SPEEDMARKMAX and CUGENERATION take the machine's current values. Every column named here
    ''' must exist in tbBlocks.
    ''' </summary>
    Public Overrides Sub tbBlocksDefaultValues(ByRef tbBlocks As DataTable)
        tbBlocks.Columns("BLOCKPOSITION").DefaultValue = "0"
        tbBlocks.Columns("STATE").DefaultValue = "ON"
        tbBlocks.Columns("X").DefaultValue = "0"
        tbBlocks.Columns("Y").DefaultValue = "0"
        tbBlocks.Columns("HEIGHT").DefaultValue = "2.5"
        tbBlocks.Columns("COMPRESSION").DefaultValue = "1"

        tbBlocks.Columns("ITALIC").DefaultValue = "0"
        tbBlocks.Columns("SPACING").DefaultValue = "1"
        tbBlocks.Columns("FONT").DefaultValue = "003"
        tbBlocks.Columns("CONSTANTSTEP").DefaultValue = "NO"
        tbBlocks.Columns("TEXT").DefaultValue = ""
        tbBlocks.Columns("STRENGTH").DefaultValue = "0"
        tbBlocks.Columns("BLOCKTYPE").DefaultValue = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("ANGLE").DefaultValue = "0"
        tbBlocks.Columns("Z").DefaultValue = "0"
        tbBlocks.Columns("FILEPATH").DefaultValue = ""
        tbBlocks.Columns("EFFECT").DefaultValue = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("JUSTIFICATION").DefaultValue = Justification.LEFT(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("DIAMETER").DefaultValue = "40"
        tbBlocks.Columns("TRIGO").DefaultValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)
        tbBlocks.Columns("DATAMATRIXDIMENSIONS").DefaultValue = "Auto"
        tbBlocks.Columns("PAUSE").DefaultValue = PAUSE.CONTINUE(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("LCONTINUOUS").DefaultValue = "LDISCONTINUOUS"
        tbBlocks.Columns("TPU").DefaultValue = "100"
        tbBlocks.Columns("TPD").DefaultValue = "100"
        tbBlocks.Columns("VDM").DefaultValue = "20"
        tbBlocks.Columns("MARKINGPRIORITY").DefaultValue = "1"
        tbBlocks.Columns("TEXTINTERPRETED").DefaultValue = "YES"
        tbBlocks.Columns("DELAY").DefaultValue = "500"
        tbBlocks.Columns("DMCANGLE").DefaultValue = "0"
        tbBlocks.Columns("DMCDIAMETER").DefaultValue = "40"
        tbBlocks.Columns("FILENAME").DefaultValue = ""
        tbBlocks.Columns("L2R").DefaultValue = "L2R"
        tbBlocks.Columns("TSTAB").DefaultValue = "100"
        tbBlocks.Columns("DOTMM").DefaultValue = "3"
        tbBlocks.Columns("SPEEDMOVESTART").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMOVEMAX").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMOVESTOP").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMARKSTART").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMARKMAX").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMARKSTOP").DefaultValue = "100"
        tbBlocks.Columns("LABEL").DefaultValue = "Block"
        tbBlocks.Columns("DATAMATRIXANGLE").DefaultValue = "0"
        tbBlocks.Columns("DATAMATRIXDIMENSIONS").DefaultValue = strDatamatrixDimensions(0)
        tbBlocks.Columns("STATE").DefaultValue = "ON"
        'default values for file display options
        tbBlocks.Columns("YCOEFF").DefaultValue = "100"
        tbBlocks.Columns("TEXTPOSITIONONCIRCLE").DefaultValue = TextPositionOnCircle.OUTSIDE(RENRENIAWritingMode.Compact)
        tbBlocks.Columns("MARKINGSENSE").DefaultValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)
        tbBlocks.Columns("CUGENERATION").DefaultValue = CUGeneration.UC4G
        tbBlocks.Columns("REDIRECTION").DefaultValue = "NONE"
        tbBlocks.Columns("CHECKSUM").DefaultValue = "NO"

        ' These read CurrentCUSpeeds at call time, so after GetSpeedsvalues new rows get the
        ' controller's speeds; ConvertToDatabaseFormat's VMSUP and VDSUP copy them too.
        tbBlocks.Columns("SPEEDMOVEMAX").DefaultValue = m_Machine.CurrentCUSpeeds.Vd
        tbBlocks.Columns("SPEEDMARKMAX").DefaultValue = m_Machine.CurrentCUSpeeds.Vm
        tbBlocks.Columns("TPU").DefaultValue = m_Machine.CurrentCUSpeeds.Tup
        tbBlocks.Columns("TPD").DefaultValue = m_Machine.CurrentCUSpeeds.Tdw
        tbBlocks.Columns("CUGENERATION").DefaultValue = m_Machine.CUGeneration
        tbBlocks.Columns("FUNCTIONAVAILABLE").DefaultValue = "TRUE"
    End Sub

    ''' <summary>
    ''' Counter defaults: K0 counting from 001 to 999 by 1 with batch 1, and a reset of twelve 9s,
    ''' the never form of the reset syntax.
    ''' </summary>
    Public Overrides Sub tbCountersDefaultValues(ByRef tbCounters As DataTable)
        Dim iCol As Integer
        For iCol = 0 To tbCounters.Columns.Count - 1
            Select Case tbCounters.Columns(iCol).ColumnName
                Case "KNUMBER"
                    tbCounters.Columns(iCol).DefaultValue = "K0"
                Case "KTYPE"
                    tbCounters.Columns(iCol).DefaultValue = 0
                Case "KCURRENT"
                    tbCounters.Columns(iCol).DefaultValue = "001"
                Case "KBEGINNING"
                    tbCounters.Columns(iCol).DefaultValue = "001"
                Case "KEND"
                    tbCounters.Columns(iCol).DefaultValue = "999"
                Case "KINCREMENT"
                    tbCounters.Columns(iCol).DefaultValue = "1"
                Case "KBATCH"
                    tbCounters.Columns(iCol).DefaultValue = "1"
                Case "KRAZ"
                    tbCounters.Columns(iCol).DefaultValue = "999999999999"
                Case "KFILEPATH"
                    tbCounters.Columns(iCol).DefaultValue = ""
                Case "KFILENAME"
                    tbCounters.Columns(iCol).DefaultValue = ""
            End Select
        Next iCol
    End Sub

    ''' <summary>
    ''' Variable rows default to number 0 with empty text.
    ''' </summary>
    Public Overrides Sub tbVariablesDefaultValues(ByRef tbVariables As DataTable)
        Dim iCol As Integer
        For iCol = 0 To tbVariables.Columns.Count - 1
            Select Case tbVariables.Columns(iCol).ColumnName
                Case "VNUMBER"
                    tbVariables.Columns(iCol).DefaultValue = "0"
                Case "VTEXT"
                    tbVariables.Columns(iCol).DefaultValue = ""
            End Select
        Next iCol
    End Sub

End Class
