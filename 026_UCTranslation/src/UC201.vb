' Describes one marking controller generation to the shared Uc machinery. It holds the
' regular-expression grammar used to recognise and rebuild program actions and text fields, and
' the command strings sent over the communication port. It also parses the status and error codes
' the controller returns and sets default values for block and variable tables. Construction
' either works offline from a supplied Machine or queries the controller through
' GetInformationFromCU; both paths fill m_Machine, which the other members read for units,
' version, course limits and speeds. The grammar arrays and m_Machine.CUGeneration hold this
' generation's values only after SyntaxDescriptionInitialisation has run.
Imports CommonStructure

Public Class UC201
    Inherits Uc

#Region "Constructors"

    'Constructeur: Initialisation des variables

    'Constructeur 1: Crée une instance de classe SANS communication
    Public Sub New()
        MyBase.New()
    End Sub
    'Constructeur 2: Crée une instance de classe SANS communication
    Public Sub New(ByRef Machine As Machine)
        ' Offline path: nothing is sent to the controller, and the limits come from the supplied
        ' Machine's own units and version.
        Me.m_Machine = Machine
        Me.SetBoundsAccordingToVersion()
        Me.SetUnit(m_Machine.Units)
        ' The height limit is assigned after SetBoundsAccordingToVersion and SetUnit, so anything
        ' those calls read from sngMaxHeightmm sees its earlier value; the online path in
        ' GetInformationFromCU uses 80 instead of 99.5.
        Me.m_Machine.sngMaxHeightmm = 99.5
        ' SpeedsByBlock ends up equal to ELEC.
        If Me.m_Machine.ELEC = True Then
            Me.m_Machine.CurrentCUSpeeds.SpeedsByBlock = True
        Else
            Me.m_Machine.CurrentCUSpeeds.SpeedsByBlock = False
        End If

    End Sub

    'Constructeur 3 : Crée une instance de classe AVEC communication
    Public Sub New(ByVal CommunicationPort As Communication.GenericCommunication, ByRef Machine As Machine)
        ' Online path: the port is assigned before GetInformationFromCU because that method runs
        ' the controller queries next; Id is set to -2 after the query, replacing any Id those
        ' calls left.
        Me.m_CommunicationPort = CommunicationPort
        Me.m_Machine = Machine
        Me.GetInformationFromCU()
        Me.m_Machine.Id = -2
    End Sub

    'Constructeur 4: Crée une instance de classe AVEC communication
    Public Sub New(ByVal CommunicationPort As Communication.GenericCommunication, Optional ByVal strUnits As String = "mm", Optional ByVal CCUName As String = "")
        ' The name is stored before the port and the query, so it is in place while
        ' GetInformationFromCU runs.
        Me.m_Machine.Name = CCUName
        Me.m_CommunicationPort = CommunicationPort
        Me.GetInformationFromCU()
    End Sub

    ''' <summary>
    ''' Fills the parallel action and text grammar tables. Each index ties together a recognition
    ''' pattern (StringFormat), a rebuild template (StringParametersReplace) in which empty
    ''' "(?&lt;n&gt;)" groups mark where captured values go, a FormatCode name, and a flag for
    ''' whether the entry carries parameters. The code arrays at the end are copied from FormatCode
    ''' by index, so reordering or inserting an entry means changing every parallel assignment and
    ''' the counts together.
    ''' </summary>
    Public Sub SyntaxDescriptionInitialisation()
        Dim iBlockIndex As Int32
        ' ReDim takes the upper bound, so 23 gives 24 action entries (0 to 23) and 18 gives 19
        ' text entries; every loop bound using these values is inclusive.
        Dim n_Action As Int32 = 23 'Nombre d'actions du langage
        Dim n_Texte As Int32 = 18 'Nombre de textes du langage

        ' Also records the generation and file extensions on the shared Machine;
        ' tbBlocksDefaultValues later copies CUGeneration into the block defaults.
        m_Machine.CUGeneration = CUGeneration.UC201
        m_Machine.FileExtension = "201"
        m_Machine.FontExtension = "po2"
        m_Machine.LogoExtension = "plt"
        ' Each reset pattern fills twelve character positions, with leading # marking the unused
        ' ones and two-digit groups the rest, plus an optional trailing character. EachYear
        ' matches "####01150830" with groups 1 to 4 as "01", "15", "08", "30", and EachDay matches
        ' "########0830" with "08" and "30". Never is twelve 9s, EachShiftChange is twelve # then
        ' "1", and EachWeek holds a literal marker rather than a pattern.
        RazSyntax.Never = "(9{12})9?"
        RazSyntax.EachYear = "(#{4})(?<1>[0-1][0-9])(?<2>[0-3][0-9])(?<3>[0-2][0-9])(?<4>[0-5][0-9])#?"
        RazSyntax.EachMonth = "(#{6})(?<1>[0-3][0-9])(?<2>[0-2][0-9])(?<3>[0-5][0-9])#?"
        RazSyntax.EachWeek = "Not Exists"
        RazSyntax.EachDay = "(#{8})(?<1>[0-2][0-9])(?<2>[0-5][0-9])#?"
        RazSyntax.EachShiftChange = "(#{12})1"
        RazSyntax.EachHour = "(#{10})(?<1>[0-5][0-9])#?"
        RazSyntax.EachTenMinutes = "(#{11})(?<1>[0-9])?"
        ' The greedy ".*" takes everything between the first and the last @, so "@ab@cd@" captures
        ' "ab@cd".
        FormatSyntax = "(@)(?<1>.*)(@)"
        FormatSyntaxParametersReplace = "@(?<1>)@"

        '--------------------------------------------------------------------
        'Structures functions
        '--------------------------------------------------------------------
        ReDim ActionSyntaxDescription(n_Action)

        ' Entry 0 accepts a read with or without the LD keyword: "LD I1,2", "LDI1,2" and "I1,2"
        ' all capture "I1,2". Inputs and outputs are a letter, one digit, a comma and one digit,
        ' so "I10,2" does not fit.
        ActionSyntaxDescription(0).StringFormat = "(LD\s?(?<1>I\d,\d))|(?<1>I\d,\d)"
        ActionSyntaxDescription(1).StringFormat = "LDN\s?(?<1>I\d,\d)"
        ' The optional leading ";" lets these output actions match with or without a separator
        ' before them, so ";S O1,3" and "S O1,3" both capture "O1,3".
        ActionSyntaxDescription(2).StringFormat = ";?S\s?(?<1>O\d,\d)"
        ActionSyntaxDescription(3).StringFormat = ";?ST\s?(?<1>O\d,\d)"
        ActionSyntaxDescription(4).StringFormat = ";?R\s?(?<1>O\d,\d)"
        ActionSyntaxDescription(5).StringFormat = ";?STN\s?(?<1>O\d,\d)"
        ' BRANCH takes two plain inputs and a third whose digits may be "*", e.g.
        ' "BRANCH(I1,2;I1,3;I*,*;1)" captures "I1,2", "I1,3", "I*,*" and "1".
        ActionSyntaxDescription(6).StringFormat = "BRANCH\((?<1>I\d,\d);(?<2>I\d,\d);(?<3>I[0-9*],[0-9*]);(?<4>\d)\)"
        ActionSyntaxDescription(7).StringFormat = ";?JUMP(?<1>\d+)"
        ' Greedy groups split LP at the last two "@" before the ";", e.g. "LP(a@b@c;2)" captures
        ' "a", "b", "c" and "2"; the final digit is limited to 0 to 3.
        ActionSyntaxDescription(8).StringFormat = "LP\((?<1>.*)[@](?<2>.*)[@](?<3>.*)[;](?<4>[0-3]{1})\)"
        ActionSyntaxDescription(9).StringFormat = "RE\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*)\)"
        ActionSyntaxDescription(10).StringFormat = "LI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*)\)"
        ' Entry 11 only matches when the fifth and sixth values are the literal 0 and 360, e.g.
        ' "CI(10,20,5,5,0,360,3)". Entry 12 accepts any values there, so that same text also fits
        ' 12; FormatCode names them Ellipse and Arc.
        ActionSyntaxDescription(11).StringFormat = "CI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*),0,360,(?<5>\d*)\)"
        ActionSyntaxDescription(12).StringFormat = "CI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*),(?<5>[0-9.]*),(?<6>[0-9.]*),(?<7>\d*)\)"
        ' The value may carry a sign, e.g. "Z(-2.5;1)" captures "-2.5" and "1"; the second value
        ' is one of -1, 0, 1 or 2, and ZT adds a third single-character flag.
        ActionSyntaxDescription(13).StringFormat = "Z\((?<1>[+,-]*[0-9.]*);(?<2>-1|0|1|2)\)"
        ActionSyntaxDescription(14).StringFormat = "ZT\((?<1>[+,-]*[0-9.]*);(?<2>-1|0|1|2);(?<3>[0,1])\)"
        ActionSyntaxDescription(15).StringFormat = "ZO\((?<1>[0-9.]*)\)"
        ' Operator patterns overlap: "AND" also matches the first three letters of "ANDN", and
        ' "OR" matches inside "ORN" and "XOR", so which entry claims an operator depends on the
        ' order in which the patterns are tried.
        ActionSyntaxDescription(16).StringFormat = "\s?(?<1>AND)\s?"
        ActionSyntaxDescription(17).StringFormat = "\s?(?<1>OR)\s?"
        ActionSyntaxDescription(18).StringFormat = "\s?(?<1>XOR)\s?"
        ActionSyntaxDescription(19).StringFormat = "\s?(?<1>ORN)\s?"
        ActionSyntaxDescription(20).StringFormat = "\s?(?<1>ANDN)\s?"
        ' CB takes two numbers, then 0 or 2, 0 or 1, one or two digits, and -1, 0 or 1, e.g.
        ' "CB(1,20,2,0,12,-1)".
        ActionSyntaxDescription(21).StringFormat = "CB\((?<1>\d+),(?<2>\d+),(?<3>0|2),(?<4>0|1),(?<5>\d{1,2}),(?<6>-1|0|1)\)"
        ActionSyntaxDescription(22).StringFormat = "\("
        ActionSyntaxDescription(23).StringFormat = "\)"

        ' The version picks the rebuild form for entry 0: below 6.5 a read is written back as "LD"
        ' followed by the input, otherwise as the input alone, while the pattern above accepts
        ' both forms. iVersion is tested here; instrSetShift tests the Version string instead.
        If (m_Machine.iVersion < 6.5) Then ActionSyntaxDescription(0).StringParametersReplace = "LD(?<1>)" Else ActionSyntaxDescription(0).StringParametersReplace = "(?<1>)"
        ActionSyntaxDescription(1).StringParametersReplace = "LDN(?<1>)"
        ActionSyntaxDescription(2).StringParametersReplace = "S(?<1>)"
        ActionSyntaxDescription(3).StringParametersReplace = "ST(?<1>)"
        ActionSyntaxDescription(4).StringParametersReplace = "R(?<1>)"
        ActionSyntaxDescription(5).StringParametersReplace = "STN(?<1>)"
        ActionSyntaxDescription(6).StringParametersReplace = "BRANCH((?<1>);(?<2>);(?<3>);(?<4>))"
        ActionSyntaxDescription(7).StringParametersReplace = "JUMP(?<1>)"
        ActionSyntaxDescription(8).StringParametersReplace = "LP((?<1>)@(?<2>)@(?<3>);(?<4>))"
        ActionSyntaxDescription(9).StringParametersReplace = "RE((?<1>),(?<2>),(?<3>),(?<4>))"
        ActionSyntaxDescription(10).StringParametersReplace = "LI((?<1>),(?<2>),(?<3>),(?<4>))"
        ActionSyntaxDescription(11).StringParametersReplace = "CI((?<1>),(?<2>),(?<3>),(?<4>),0,360,(?<5>))"
        ActionSyntaxDescription(12).StringParametersReplace = "CI((?<1>),(?<2>),(?<3>),(?<4>),(?<5>),(?<6>),(?<7>))"
        ActionSyntaxDescription(13).StringParametersReplace = "Z((?<1>);(?<2>))"
        ActionSyntaxDescription(14).StringParametersReplace = "ZT((?<1>);(?<2>);(?<3>))"
        ActionSyntaxDescription(15).StringParametersReplace = "ZO((?<1>))"
        ' Operators are rebuilt with one space on each side, whatever spacing the matched text
        ' had.
        ActionSyntaxDescription(16).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(17).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(18).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(19).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(20).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(21).StringParametersReplace = "CB((?<1>),(?<2>),(?<3>),(?<4>),(?<5>),(?<6>))"
        ActionSyntaxDescription(22).StringParametersReplace = "("
        ActionSyntaxDescription(23).StringParametersReplace = ")"

        ActionSyntaxDescription(0).FormatCode = "IORead"
        ActionSyntaxDescription(1).FormatCode = "IOReadInv"
        ActionSyntaxDescription(2).FormatCode = "IOSet"
        ActionSyntaxDescription(3).FormatCode = "IOSetUntil"
        ActionSyntaxDescription(4).FormatCode = "IOReset"
        ActionSyntaxDescription(5).FormatCode = "IOResetUntil"
        ActionSyntaxDescription(6).FormatCode = "Branch"
        ActionSyntaxDescription(7).FormatCode = "Jump"
        ActionSyntaxDescription(8).FormatCode = "TextRedirection"
        ActionSyntaxDescription(9).FormatCode = "Rectangle"
        ActionSyntaxDescription(10).FormatCode = "Line"
        ActionSyntaxDescription(11).FormatCode = "Ellipse"
        ActionSyntaxDescription(12).FormatCode = "Arc"
        ActionSyntaxDescription(13).FormatCode = "ZAxisWithoutSensor"
        ActionSyntaxDescription(14).FormatCode = "ZAxisSensor"
        ActionSyntaxDescription(15).FormatCode = "ZOrigin"
        ActionSyntaxDescription(16).FormatCode = "Operator"
        ActionSyntaxDescription(17).FormatCode = "Operator"
        ActionSyntaxDescription(18).FormatCode = "Operator"
        ActionSyntaxDescription(19).FormatCode = "Operator"
        ActionSyntaxDescription(20).FormatCode = "Operator"
        ActionSyntaxDescription(21).FormatCode = "UCDataReception"
        ActionSyntaxDescription(22).FormatCode = "OpenGroup"
        ActionSyntaxDescription(23).FormatCode = "CloseGroup"

        ' BlockType is assigned to actions 0-7 and 16-20 (IO), 9-12 (FIGURE) and 13-15 (ZAXIS);
        ' entries 8, 21, 22 and 23 keep whatever BlockType they already hold.
        For iBlockIndex = 0 To 7
            ActionSyntaxDescription(iBlockIndex).BlockType = BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)
        Next
        For iBlockIndex = 9 To 12
            ActionSyntaxDescription(iBlockIndex).BlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
        Next
        For iBlockIndex = 13 To 15
            ActionSyntaxDescription(iBlockIndex).BlockType = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
        Next
        For iBlockIndex = 16 To 20
            ActionSyntaxDescription(iBlockIndex).BlockType = BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)
        Next

        ' Only the group brackets, 22 and 23, are flagged as having no parameters.
        For iBlockIndex = 0 To 21
            ActionSyntaxDescription(iBlockIndex).bParameters = True
        Next
        ActionSyntaxDescription(22).bParameters = False
        ActionSyntaxDescription(23).bParameters = False

        ' Built after every FormatCode is assigned, so this index-aligned list mirrors
        ' ActionSyntaxDescription; a later FormatCode change is not reflected unless this copy is
        ' redone.
        ReDim FormatActionCodeArray(n_Action)
        For iBlockIndex = 0 To n_Action
            FormatActionCodeArray(iBlockIndex) = ActionSyntaxDescription(iBlockIndex).FormatCode
        Next

        '------------------------------------------
        'Structures de textes
        '------------------------------------------
        ReDim TextSyntaxDescription(n_Texte)
        ' Free text is any run of non-quote characters between double quotes; the quotes are not
        ' captured, and the template rebuilds only the captured content.
        TextSyntaxDescription(0).StringFormat = """(?<1>[^""]*)"""
        TextSyntaxDescription(1).StringFormat = "LOGO"
        ' V and K take one or two digits and F up to three, e.g. "K12" captures "12" and "F105"
        ' captures "105".
        TextSyntaxDescription(2).StringFormat = "V(?<1>\d{1,2})"
        TextSyntaxDescription(3).StringFormat = "K(?<1>\d{1,2})"
        TextSyntaxDescription(4).StringFormat = "Q"
        TextSyntaxDescription(5).StringFormat = "F(?<1>\d{1,3})"
        ' The lookahead stops the "Y" in "YS" (entry 14) from being read as a year; the
        ' alternation tries YYYY before YY before Y, so "YYYY" is one token rather than four.
        TextSyntaxDescription(6).StringFormat = "(?<1>YYYY|YY|Y)(?!S)"
        TextSyntaxDescription(7).StringFormat = "(?<1>(WW))"
        TextSyntaxDescription(8).StringFormat = "(?<1>(CCC))"
        TextSyntaxDescription(9).StringFormat = "(?<1>(DD))"
        TextSyntaxDescription(10).StringFormat = "(?<1>(hh))"
        ' Lower-case m is one or two letters and is captured, while "MM" (entry 12) is a fixed
        ' upper-case token; .NET regular expressions are case-sensitive unless IgnoreCase is
        ' passed.
        TextSyntaxDescription(11).StringFormat = "(?<1>[m]{1,2})"
        TextSyntaxDescription(12).StringFormat = "(?<1>(MM))"
        TextSyntaxDescription(13).StringFormat = "(?<1>(ss))"
        TextSyntaxDescription(14).StringFormat = "(?<1>(YS))"
        TextSyntaxDescription(15).StringFormat = "(?<1>(MS))"
        TextSyntaxDescription(16).StringFormat = "(?<1>(DS))"
        TextSyntaxDescription(17).StringFormat = "(?<1>(JS))"
        ' Group 1 captures the whitespace, and the rebuild template emits a single space in its
        ' place.
        TextSyntaxDescription(18).StringFormat = "(?!\w)_*(?<1>\s+)_*(?!\w)"

        TextSyntaxDescription(0).StringParametersReplace = "(?<1>)"
        TextSyntaxDescription(1).StringParametersReplace = "LOGO"
        TextSyntaxDescription(2).StringParametersReplace = "V(?<1>)"
        TextSyntaxDescription(3).StringParametersReplace = "K(?<1>)"
        TextSyntaxDescription(4).StringParametersReplace = "Q"
        TextSyntaxDescription(5).StringParametersReplace = "F(?<1>)"
        TextSyntaxDescription(6).StringParametersReplace = "(?<1>)"
        TextSyntaxDescription(7).StringParametersReplace = "WW"
        TextSyntaxDescription(8).StringParametersReplace = "CCC"
        TextSyntaxDescription(9).StringParametersReplace = "DD"
        TextSyntaxDescription(10).StringParametersReplace = "hh"
        TextSyntaxDescription(11).StringParametersReplace = "(?<1>)"
        TextSyntaxDescription(12).StringParametersReplace = "MM"
        TextSyntaxDescription(13).StringParametersReplace = "ss"
        TextSyntaxDescription(14).StringParametersReplace = "YS"
        TextSyntaxDescription(15).StringParametersReplace = "MS"
        TextSyntaxDescription(16).StringParametersReplace = "DS"
        TextSyntaxDescription(17).StringParametersReplace = "JS"
        TextSyntaxDescription(18).StringParametersReplace = " "

        TextSyntaxDescription(0).FormatCode = "FreeText"
        TextSyntaxDescription(1).FormatCode = "Logo"
        TextSyntaxDescription(2).FormatCode = "UCVariable"
        TextSyntaxDescription(3).FormatCode = "Counter"
        TextSyntaxDescription(4).FormatCode = "Q"
        TextSyntaxDescription(5).FormatCode = "Database"
        TextSyntaxDescription(6).FormatCode = "YYYY"
        TextSyntaxDescription(7).FormatCode = "WW"
        TextSyntaxDescription(8).FormatCode = "CCC"
        TextSyntaxDescription(9).FormatCode = "DD"
        TextSyntaxDescription(10).FormatCode = "hh"
        TextSyntaxDescription(11).FormatCode = "mm"
        TextSyntaxDescription(12).FormatCode = "MM"
        TextSyntaxDescription(13).FormatCode = "ss"
        TextSyntaxDescription(14).FormatCode = "YS"
        TextSyntaxDescription(15).FormatCode = "MS"
        TextSyntaxDescription(16).FormatCode = "DS"
        TextSyntaxDescription(17).FormatCode = "JS"
        TextSyntaxDescription(18).FormatCode = "Space"

        ' The entries taking parameters are 0, 2, 3, 5, 6, 11 and 18: those whose template holds a
        ' "(?<1>)" slot, plus Space.
        TextSyntaxDescription(0).bParameters = True
        TextSyntaxDescription(1).bParameters = False
        TextSyntaxDescription(2).bParameters = True
        TextSyntaxDescription(3).bParameters = True
        TextSyntaxDescription(4).bParameters = False
        TextSyntaxDescription(5).bParameters = True
        TextSyntaxDescription(6).bParameters = True
        TextSyntaxDescription(7).bParameters = False
        TextSyntaxDescription(8).bParameters = False
        TextSyntaxDescription(9).bParameters = False
        TextSyntaxDescription(10).bParameters = False
        TextSyntaxDescription(11).bParameters = True
        TextSyntaxDescription(12).bParameters = False
        TextSyntaxDescription(13).bParameters = False
        TextSyntaxDescription(14).bParameters = False
        TextSyntaxDescription(15).bParameters = False
        TextSyntaxDescription(16).bParameters = False
        TextSyntaxDescription(17).bParameters = False
        TextSyntaxDescription(18).bParameters = True

        ' Same index-aligned copy as for actions, here mirroring TextSyntaxDescription.
        ReDim FormatTextCodeArray(n_Texte)
        For iBlockIndex = 0 To n_Texte
            FormatTextCodeArray(iBlockIndex) = TextSyntaxDescription(iBlockIndex).FormatCode
        Next

    End Sub

#End Region

#Region "CU Caracteristics"

    ''' <summary>
    ''' X and Y run from 0 to CourseX and CourseY as stored, with no conversion here, while the
    ''' height and diameter maxima are held in millimetres and converted when the units are not
    ''' "mm".
    ''' </summary>
    Public Overrides Sub SetBoundsAccordingToUnits()

        With m_Machine.XCharacteristics
            .decMinimum = 0
            .decMaximum = m_Machine.CourseX
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        With m_Machine.YCharacteristics
            .decMinimum = 0
            .decMaximum = m_Machine.CourseY
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        With m_Machine.HeightCharacteristics
            .decMinimum = 0
            If m_Machine.Units = "mm" Then
                .decMaximum = m_Machine.sngMaxHeightmm
            Else
                ' In inches the height limit is divided by 25.4 and rounded to three places: 99.5
                ' mm becomes 3.917 and 80 mm becomes 3.15.
                .decMaximum = Math.Round(m_Machine.sngMaxHeightmm / 25.4, 3)
            End If
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        With m_Machine.DiameterCharacteristics
            .decMinimum = 0
            If m_Machine.Units = "mm" Then
                ' The diameter is capped at a fixed 600 mm, or 23.622 in (600 / 25.4 rounded to
                ' three places); any unit other than "mm" takes the inch branch.
                .decMaximum = 600
            Else
                .decMaximum = Math.Round(600 / 25.4, 3)
            End If
            .decIncrement = 0.1
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
    End Sub

#End Region

#Region "Instructions"

    'Retour au zéro de l'axe Z
    Public Overrides Function instrBackToZOrigin() As String
        ' Instruction builders only return command text; writing it to the port is up to the
        ' caller.
        instrBackToZOrigin = "OZ"
    End Function

    'Caractéristique Datamatrix
    Public Overrides Function InstrDatamatrixCaracteristics(ByVal sngAngle As Single, ByVal byteLines As Byte, ByVal byteColumns As Byte, ByVal byteSimY As Byte, ByVal bLtcpp As Boolean) As String

    End Function

    'Vitesse Datamatrix
    Public Overrides Function InstrDatamatrixSpeed(ByVal sngSpeed As Single) As String

    End Function

    'Marquage Datamatrix
    Public Overrides Function InstrDatamatrixMarking(ByVal strText As String) As String

    End Function

    'Définition d'un compteur
    Public Overrides Function SetCounter(ByVal iNumCounter As Integer, ByVal CounterType As String, ByVal Encours As String, ByVal Debut As String, ByVal Fin As String, ByVal Increment As Integer, ByVal Lot As String, ByVal RAZDateTime As String) As String
        ' Fields are joined with single spaces in the given order with no checks: SetCounter(1,
        ' "A", "5", "0", "99", 1, "0", "X") returns "KT 1 A 5 0 99 1 0 X", and an empty argument
        ' leaves two adjacent spaces.
        Return "KT " & iNumCounter & " " & CounterType & " " & Encours & " " & Debut & " " & Fin & " " & Increment & " " & Lot & " " & RAZDateTime
    End Function

    'Retourne le nom d'un compteur
    Public Overrides Function GetCounter(ByVal iNumCounter As Integer) As String
        ' Query form, e.g. GetCounter(3) returns "K? 3".
        Return "K? " & iNumCounter
    End Function

    'Activer une RAZ selon Shift/Pulse/Date/Time
    ' Returns the reset string following the conditions
    Public Overrides Function BuildResetstringValue(Optional ByVal iActivated As Char = "0"c, Optional ByVal iTimeValid As Integer = 0, Optional ByVal iInput As Integer = 0, Optional ByVal iMonthValue As Integer = 99, Optional ByVal iDayValue As Integer = 99, Optional ByVal iHourValue As Integer = 99, Optional ByVal iMinutesValue As Integer = 99, Optional ByVal iWeekDayValue As Integer = -1, Optional ByVal bShift As Boolean = False, Optional ByVal u64DateDiff As Long = 0) As String

    End Function

    'Instruction de modification de la variable système Shift
    Public Overrides Function instrSetShift() As String
        ' Version is a string converted with CSng, so it must parse as a number in the current
        ' culture; "5.2" yields "TH" and 6 or above yields "TQ". SetShiftsCodesValues builds every
        ' shift line on this prefix.
        If CSng(m_Machine.Version) < 6 Then
            Return "TH"
        Else
            Return "TQ"
        End If
    End Function

    'Instruction de consultation de la variable système Shift
    Public Overrides Function instrGetShift() As String
        ' Same threshold as instrSetShift: below 6 the shift is read with "VQ", and from 6 on with
        ' the set command followed by " ?".
        If CSng(m_Machine.Version) < 6 Then
            Return "VQ"
        Else
            Return "TQ ?"
        End If
    End Function

    '----------------------------------------------------------
    'DMC
    '----------------------------------------------------------
    'Vitesses de fonctionnement du mandrin
    Public Overrides Function instrDMCSpeed(ByVal sngMarkingSpeed As Single, ByVal sngMovingSpeed As Single) As String

    End Function

    Public Overrides Function instrDMCAcceleration(ByVal sngAcceleration As Single) As String

    End Function

    'Activation du mandrin
    Public Overrides Function instrDMCActivation() As String
        ' Mandrel activation, deactivation, opening, closing and origin search are fixed
        ' two-letter codes with no arguments.
        Return "AB"
    End Function

    'Désactivation du mandrin
    Public Overrides Function instrDMCDesactivation() As String
        Return "DB"
    End Function

    'Ouverture du mandrin
    Public Overrides Function instrDMCOpenMandrel() As String
        Return "DP"
    End Function

    'Fermeture du mandrin
    Public Overrides Function instrDMCCloseMandrel() As String
        Return "BP"
    End Function

    'Déplacement Absolu du mandrin
    Public Overrides Function instrDMCAbsoluteMoving(ByVal strAngle As String) As String
        ' The angle text is passed through unchanged: "90" gives "NA 90" here and "ND 90" for the
        ' relative move.
        Return "NA " & strAngle
    End Function

    'Déplacement Relatif du mandrin
    Public Overrides Function instrDMCRelativeMoving(ByVal strAngle As String) As String
        Return "ND " & strAngle
    End Function

    'Recherche de l'origine angulaire
    Public Overrides Function instrDMCOrigin() As String
        Return "OD"
    End Function

    'Rotation jusqu'au passage de l'entrée
    Public Overrides Function instrDMCRotateUntilInput(ByVal strInput As String, ByVal strDirection As String) As String
        ' Input "3" and direction "1" give "OE 3 1"; neither value is checked.
        Return "OE " & strInput & " " & strDirection
    End Function

#End Region

#Region "CUSTATUS"

    'Procédure d'interprétation des codes provenant de l'UC
    Public Overrides Sub CodeInterpretation(ByVal strUCCode As String)
        ' An empty reply only sets the message to "Empty" and leaves the last code, status and
        ' error fields as they were.
        If strUCCode = "" Then
            m_CUStatus.strCodeMessage = "Empty"
        Else
            ' Every non-empty reply resets iLineError to -1, so a line number from an earlier
            ' reply never carries over; iBlockError is not reset and keeps its old value unless
            ' set below.
            m_CUStatus.strLastCodeFromCU = strUCCode
            m_CUStatus.iLineError = -1

            'Code leading to the change of a CUSTATUS
            If IsNumeric(strUCCode) = True Then
                ' A numeric reply is a status word: the first digit selects the state and the last
                ' digit the origin flag. "21" gives StatusReadyToMark with bAtOrigins False, and
                ' "30" gives StatusMarking with bAtOrigins True. Other first or last digits leave
                ' strCodeMessage or bAtOrigins unchanged, and no block lookup follows.
                m_CUStatus.strStatus = strUCCode
                m_CUStatus.iStatus = CInt(m_CUStatus.strStatus)
                'We are testing the tenths figure to determine the CUStatus
                If m_CUStatus.strStatus.StartsWith("1") Then
                    m_CUStatus.strCodeMessage = "StatusWaitingForProgrammation"
                ElseIf m_CUStatus.strStatus.StartsWith("2") Then
                    m_CUStatus.strCodeMessage = "StatusReadyToMark"
                ElseIf m_CUStatus.strStatus.StartsWith("3") Then
                    m_CUStatus.strCodeMessage = "StatusMarking"
                End If
                'We are testing the units figure to determine if we are at the origins or not
                If m_CUStatus.strStatus.EndsWith("0") Then
                    m_CUStatus.bAtOrigins = True
                ElseIf m_CUStatus.strStatus.EndsWith("1") Then
                    m_CUStatus.bAtOrigins = False
                End If
                'Code leading to the confirmation of a message
            Else
                'Code interpretation
                'Code leading to the change of a CUCODE
                If strUCCode.StartsWith(Chr(27)) Then
                    ' A reply starting with ESC carries the marked text; ESC is dropped and the
                    ' rest is stored as the last code, so ESC followed by "ABC" stores "ABC".
                    m_CUStatus.strCodeMessage = "MarkedTextReceived"
                    m_CUStatus.strLastCodeFromCU = strUCCode.Substring(1, strUCCode.Length - 1)
                ElseIf strUCCode.Length >= 2 AndAlso strUCCode.Substring(0, 2) Like "dL" Then
                    m_CUStatus.strCodeMessage = "MarkingHeadOffLimits"
                    If strUCCode.Substring(2) <> "" And IsNumeric(strUCCode.Substring(2)) = True Then m_CUStatus.iBlockError = CInt(strUCCode.Substring(2))
                ElseIf strUCCode.Substring(0, 1) Like "H" Then
                    m_CUStatus.strCodeMessage = "SemanticError"
                    If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) = True Then m_CUStatus.iLineError = CInt(strUCCode.Substring(1))
                ElseIf strUCCode.Substring(0, 1) Like "L" Then
                    m_CUStatus.strCodeMessage = "SyntaxError"
                    If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) = True Then m_CUStatus.iLineError = CInt(strUCCode.Substring(1))
                ElseIf strUCCode.Substring(0, 1) Like "N" Then
                    m_CUStatus.strCodeMessage = "InvalidOption"
                    If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) = True Then m_CUStatus.iLineError = CInt(strUCCode.Substring(1))
                Else
                    ' The remaining replies are matched exactly, case included, so "Dpz" and "dpz"
                    ' differ; an unknown reply becomes its own message text, so callers see the
                    ' raw code.
                    Select Case strUCCode
                        Case "FF" : m_CUStatus.strCodeMessage = "AutonomousMode"
                        Case "FD" : m_CUStatus.strCodeMessage = "ResetOpened"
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
                        'Answers to download commands
                        Case "RT0" : m_CUStatus.strCodeMessage = "DownloadingComplete"
                        Case "RT1" : m_CUStatus.strCodeMessage = "DownloadingError"
                        Case "RT2" : m_CUStatus.strCodeMessage = "MemoryFull"
                        Case "RT3" : m_CUStatus.strCodeMessage = "MaximumNumberOfLinesExceeded"
                        Case "RT4" : m_CUStatus.strCodeMessage = "SavingError"
                        Case "RT5" : m_CUStatus.strCodeMessage = "LogoSizeTooBig"
                        Case "T" : m_CUStatus.strCodeMessage = "DataReceptionDefault"
                        Case "dI" : m_CUStatus.strCodeMessage = "MarkingInterruptionSignal"
                        Case "dM" : m_CUStatus.strCodeMessage = "PCModeExit"
                        Case "dR" : m_CUStatus.strCodeMessage = "ResumeMarkingSignal"
                        Case "dT" : m_CUStatus.strCodeMessage = "PowerOn"
                        Case "OK" : m_CUStatus.strCodeMessage = "CommunicationParametersValidated"
                        Case "P" : m_CUStatus.strCodeMessage = "PauseFromMarking"
                        Case "U" : m_CUStatus.strCodeMessage = "WaitingForData"
                        Case "V" : m_CUStatus.strCodeMessage = "ReceivedAndSavedDataDuringMarking"
                        Case "W" : m_CUStatus.strCodeMessage = "SpeedChangeValidated"
                        Case "X" : m_CUStatus.strCodeMessage = "ReadyToMark"
                        Case "Y" : m_CUStatus.strCodeMessage = "MarkingComplete"
                        Case "Z" : m_CUStatus.strCodeMessage = "MarkingStopped"
                        Case "ZOF" : m_CUStatus.strCodeMessage = "ZAxisAtOrigin"
                        Case "ZW" : m_CUStatus.strCodeMessage = "ZAxisConfigurationValidated"
                        Case "PW", "RTP" : m_CUStatus.strCodeMessage = "AskingForPassword"
                        Case Chr(0) : m_CUStatus.strCodeMessage = "Null"
                        'Answers to queries
                        Case "AnswerAborted" : m_CUStatus.strCodeMessage = "AnswerAborted"
                        'Unintelligible code
                        Case "" : m_CUStatus.strCodeMessage = "NoAnswer"
                        Case Else : m_CUStatus.strCodeMessage = strUCCode
                    End Select
                End If
                If m_CUStatus.iLineError <> -1 Then
                    For i = m_colBlockIndexation.Count To 1 Step -1
                        If m_CUStatus.iLineError >= m_colBlockIndexation.Item(i) Then m_CUStatus.iBlockError = i : Exit For
                    Next
                End If
            End If
        End If
    End Sub

#End Region

#Region "Programmation"

    'Mise à jour des vitesses de travail du lecteur
    Public Overrides Sub GetInformationFromCU()
        ' Queries the controller first, then applies the version bounds, then overwrites the
        ' current speeds with fixed values (Tup 4, Tdw 1.1, Vd 110, Vm 33) and the height limit
        ' with 80 mm, replacing whatever the queries stored there. Because sngMaxHeightmm is set
        ' last, anything SetBoundsAccordingToVersion reads from it sees the earlier value.
        Me.GetCUStatus()
        Me.ConfigurationInformation()
        Me.ParametersInterrogation()

        Me.SetBoundsAccordingToVersion()
        Me.m_Machine.CurrentCUSpeeds.Tup = 4
        Me.m_Machine.CurrentCUSpeeds.Tdw = 1.1
        Me.m_Machine.CurrentCUSpeeds.Vd = 110
        Me.m_Machine.CurrentCUSpeeds.Vm = 33

        Me.m_Machine.sngMaxHeightmm = 80
    End Sub

    Public Overrides Function DataCollectionToString(ByVal DataCollection As Collection, ByVal bInterpretExternalData As Boolean, Optional ByVal bSave As Boolean = False) As String

    End Function

    'Envoi des codes d'équipes
    Public Overrides Sub SetShiftsCodesValues(ByVal dtShiftCodesValues As DataTable)
        ' Sends one shift line per row straight to the port. Rows must be grouped by the shift
        ' number in column 0: each time that number changes, a default line "<prefix> <shift> 0000
        ' 0000 0" is sent first, so a shift whose rows are scattered gets its default line again.
        Dim I As Integer, LastShift As Integer = -1, strDate As String, strTime As String
        For I = 0 To dtShiftCodesValues.Rows.Count - 1
            If (dtShiftCodesValues.Rows(I).Item(0) <> LastShift) Then
                LastShift = dtShiftCodesValues.Rows(I).Item(0)
                ' send default value (1900:00:00:00:00)
                Me.m_CommunicationPort.WriteWithESCAPE_CR(Me.instrSetShift & " " & LastShift & " " & "0000" & " " & "0000" & " " & "0", "", False)
            End If

            ' Date and time keep only the first two and last two characters of their text, so
            ' "12/05" becomes "1205" and "08:30" becomes "0830". The fourth column is appended as
            ' is, giving e.g. "TQ 2 1205 0830 1" from version 6 on.
            strDate = Left(dtShiftCodesValues.Rows(I).Item(1), 2) & Right(dtShiftCodesValues.Rows(I).Item(1), 2)
            strTime = Left(dtShiftCodesValues.Rows(I).Item(2), 2) & Right(dtShiftCodesValues.Rows(I).Item(2), 2)

            Me.m_CommunicationPort.WriteWithESCAPE_CR(Me.instrSetShift & " " & LastShift & " " & strDate & " " & strTime & " " & dtShiftCodesValues.Rows(I).Item(3), "", False)
        Next

    End Sub

    Public Overrides Sub GetSpeedsvalues(ByRef strCaracteristics() As String)

        ' Returns four strings (index 0 to 3) and writes the same values back into the current
        ' speeds, so a call replaces the speeds set by GetInformationFromCU. In inches only the
        ' two speed limits are converted, 20 to 0.79 and 100 to 3.94, while 25 and 28 stay as they
        ' are.
        ReDim strCaracteristics(3)
        If Me.m_Machine.Units = "mm" Then
            strCaracteristics(0) = 20      'Vm / Vd Min
            strCaracteristics(1) = 100     'Vm / Vd Max
        Else
            strCaracteristics(0) = Math.Round(20 / 25.4, 2)     'Vm / Vd Min
            strCaracteristics(1) = Math.Round(100 / 25.4, 2)     'Vm / Vd Max
        End If

        strCaracteristics(2) = 25           'Tdw
        strCaracteristics(3) = 28           'Tup

        ' Index 0, the minimum, becomes Vm, and index 1, the maximum, becomes Vd; CSng parses the
        ' strings back using the current culture.
        m_Machine.CurrentCUSpeeds.Tup = CSng(strCaracteristics(3))
        m_Machine.CurrentCUSpeeds.Tdw = CSng(strCaracteristics(2))
        m_Machine.CurrentCUSpeeds.Vd = CSng(strCaracteristics(1))
        m_Machine.CurrentCUSpeeds.Vm = CSng(strCaracteristics(0))
    End Sub

    ''' <summary>
    ''' Rebuilds the fonts, logos and programs lists from the controller's file listing. The input
    ''' buffer is cleared first so stale bytes are not read as listing lines, then lines are read
    ''' one at a time until a read returns empty, which ends the listing.
    ''' </summary>
    Public Overrides Sub GetPolLogPgm()
        Dim strRestAnswer, strLine() As String, strNumber As String
        Dim I As Integer = -1, J As Integer = -1, K As Integer = -1
        Dim Chars() As Char = {Chr(0), Chr(13), Chr(10), Chr(255)}

        Me.m_CommunicationPort.ClearInputBuffer()
        Me.m_CommunicationPort.WriteWithESCAPE_CR(Me.instrDir, "", False)
        strRestAnswer = Me.m_CommunicationPort.ThreadReadUntilCR(500)

        Do While strRestAnswer <> ""
            strLine = strRestAnswer.Split(CChar(","))
            ' The number is the trimmed text before the first "." in the first comma field, so
            ' "12.pol,345" gives "12". Lines with no dot, an empty number, or a number holding
            ' NUL, CR, LF or character 255 are skipped.
            If strLine(0).IndexOf(".") = -1 Then strNumber = "" Else strNumber = strLine(0).Substring(0, strLine(0).IndexOf(".")).Trim
            If (strNumber <> "") And (strNumber.IndexOfAny(Chars) = -1) Then

                'extension tests (Case sensitive)
                Select Case strLine(0).Substring(strLine(0).LastIndexOf(".") + 1).ToLower
                    Case "pol"
                        ' Counters start at -1, so the first hit resizes each array to one
                        ' element, and the whole reply line is stored as the name. A file type
                        ' absent from this listing keeps its previous arrays untouched.
                        I += 1
                        ReDim Preserve m_Machine.Fonts.Name(I)
                        ReDim Preserve m_Machine.Fonts.Number(I)
                        m_Machine.Fonts.Name(I) = strRestAnswer
                        m_Machine.Fonts.Number(I) = strNumber

                    Case "log"
                        J += 1
                        ReDim Preserve m_Machine.Logos.Name(J)
                        ReDim Preserve m_Machine.Logos.Number(J)
                        m_Machine.Logos.Name(J) = strRestAnswer
                        m_Machine.Logos.Number(J) = strNumber

                    Case "pgm"
                        K += 1
                        ReDim Preserve m_Machine.Programs.Name(K)
                        ReDim Preserve m_Machine.Programs.Number(K)
                        ReDim Preserve m_Machine.Programs.Comment(K)
                        ReDim Preserve m_Machine.Programs.Size(K)
                        m_Machine.Programs.Name(K) = strRestAnswer
                        m_Machine.Programs.Number(K) = strNumber
                        m_Machine.Programs.Comment(K) = ""
                        ' The size comes from the second comma field, so a program line needs a
                        ' numeric value after its first comma.
                        m_Machine.Programs.Size(K) = CSng(strLine(1))
                End Select
            End If
            strRestAnswer = Me.m_CommunicationPort.ThreadReadUntilCR(500)
        Loop

    End Sub

    'Recupération de canaux et pistes disponibles
    Public Overrides Sub GetAvailableStrokes()
        ' Only a head name ending in "r" or "R" changes the strokes, to the single channel "6";
        ' any other or missing head name leaves Strokes as it was.
        Dim avChannelHR As String() = {"6"}

        If Not IsNothing(Me.m_Machine.Tete) Then
            If Me.m_Machine.Tete.ToLower.EndsWith("r") Then
                Me.m_Machine.Strokes = avChannelHR
            End If
        End If

    End Sub


    'Gestion de l'encodeur externe
    Public Overrides Sub DECODE_EV()

    End Sub

#End Region

#Region "Conversion Functions"

    Public Overrides Sub ConvertToDatabaseFormat(ByVal strFilePath As String, ByRef dtrFiles As DataRow, ByRef tbBlocks As DataTable, ByRef tbCounters As DataTable, ByRef tbFileVariables As DataTable)

    End Sub

    Public Overrides Function ConvertToTextFileFormat(ByVal dtrFile As DataRow, ByVal tbBlocks As DataTable, ByVal tbCounters As DataTable, ByVal tbFileVariables As DataTable, ByVal strFilePath As String, ByVal bSave As Boolean, Optional ByVal bInterpretExternalData As Boolean = False, Optional ByVal iBlockNumber As Integer = -1) As String()

    End Function

#End Region

#Region " Tables Default Values "

    Public Overrides Sub tbFileInformationsDefaultValues(ByRef tbInfo As DataTable)

    End Sub

    ''' <summary>
    ''' Defaults are set by column name, so every named column must already exist in tbBlocks;
    ''' DataColumnCollection returns Nothing for an unknown name, and the assignment then throws.
    ''' </summary>
    Public Overrides Sub tbBlocksDefaultValues(ByRef tbBlocks As DataTable)

        tbBlocks.Columns("BLOCKPOSITION").DefaultValue = "0"   'Position absolue
        tbBlocks.Columns("X").DefaultValue = "0"               'Axe X
        tbBlocks.Columns("Y").DefaultValue = "0"               'Axe Y
        tbBlocks.Columns("HEIGHT").DefaultValue = "2"          'Hauteur des caractères
        tbBlocks.Columns("COMPRESSION").DefaultValue = "1"     'Tous 2x2
        tbBlocks.Columns("ITALIC").DefaultValue = "0"          'Italique à 0 degrè
        tbBlocks.Columns("COMPRESSION").DefaultValue = "1"     'Espace inter-caractère
        tbBlocks.Columns("FONT").DefaultValue = "003"          'Police par défaut
        tbBlocks.Columns("CONSTANTSTEP").DefaultValue = "N"        'Constant step non-activé
        tbBlocks.Columns("TEXT").DefaultValue = ""             'Mémoire effacée
        tbBlocks.Columns("STRENGTH").DefaultValue = "0"        'Intensité du laser a 0
        ' Most helpers are called with HumanReadable, but TRIGO, TEXTPOSITIONONCIRCLE and
        ' MARKINGSENSE take the Compact form.
        tbBlocks.Columns("BLOCKTYPE").DefaultValue = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) 'Type linéaire
        tbBlocks.Columns("ANGLE").DefaultValue = "0"              'Angle a 0
        tbBlocks.Columns("Z").DefaultValue = "0"               'Axe Z
        tbBlocks.Columns("FILEPATH").DefaultValue = ""              'Chemin vers le fichier
        tbBlocks.Columns("EFFECT").DefaultValue = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)   'Effet normal
        tbBlocks.Columns("JUSTIFICATION").DefaultValue = Justification.LEFT(RENRENIAWritingMode.HumanReadable)     'Justification à gauche
        tbBlocks.Columns("DIAMETER").DefaultValue = "40"      'Diamètre
        tbBlocks.Columns("TRIGO").DefaultValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)          'Sens des aiguilles d'une montre
        tbBlocks.Columns("DATAMATRIXDIMENSIONS").DefaultValue = "Auto"     'Dimensions automatiques pour le datamatrix
        tbBlocks.Columns("PAUSE").DefaultValue = PAUSE.CONTINUE(RENRENIAWritingMode.HumanReadable)    'Sans pause
        tbBlocks.Columns("LCONTINUOUS").DefaultValue = "OFF"    'Marquage conditionné off
        tbBlocks.Columns("TPU").DefaultValue = "100"    'Temps montée de vitesse
        tbBlocks.Columns("TPD").DefaultValue = "100"    'Temps descente de vitesse
        tbBlocks.Columns("VDM").DefaultValue = "20"
        tbBlocks.Columns("MARKINGPRIORITY").DefaultValue = "1"    'Priorité haute
        tbBlocks.Columns("TEXTINTERPRETED").DefaultValue = "YES"    'Texte interprété
        tbBlocks.Columns("DELAY").DefaultValue = "500"             'Délai à 500 ms
        tbBlocks.Columns("DMCANGLE").DefaultValue = "0"           'Angle  a 0 degrés
        tbBlocks.Columns("FILENAME").DefaultValue = ""             'Nom du fichier

        'Valeurs par défaut des blocs DMC
        tbBlocks.Columns("L2R").DefaultValue = "L2R"       'Sens de marquage layer to row
        tbBlocks.Columns("TSTAB").DefaultValue = "100"     'Temps de stabilisation
        tbBlocks.Columns("DOTMM").DefaultValue = "3"       'Espacement des points
        tbBlocks.Columns("SPEEDMOVESTART").DefaultValue = "100"   'Vd min
        tbBlocks.Columns("SPEEDMOVEMAX").DefaultValue = "100"    'Vd max
        tbBlocks.Columns("SPEEDMOVESTOP").DefaultValue = "100"    'Vd fin
        tbBlocks.Columns("SPEEDMARKSTART").DefaultValue = "100"   'Vm min
        tbBlocks.Columns("SPEEDMARKMAX").DefaultValue = "100"    'Vm max
        tbBlocks.Columns("SPEEDMARKSTOP").DefaultValue = "100"    'Vm fin

        tbBlocks.Columns("LABEL").DefaultValue = "Block"            'Label par défaut
        tbBlocks.Columns("DATAMATRIXANGLE").DefaultValue = "0"     'Angle du datamatrix
        tbBlocks.Columns("STATE").DefaultValue = "ON"               'Bloc non masqué
        tbBlocks.Columns("YCOEFF").DefaultValue = "100" 'Coefficient hauteur particulier
        tbBlocks.Columns("TEXTPOSITIONONCIRCLE").DefaultValue = TextPositionOnCircle.OUTSIDE(RENRENIAWritingMode.Compact) 'Positionnement avec texte à l'extérieur
        tbBlocks.Columns("MARKINGSENSE").DefaultValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)			'Sens de marquage
        tbBlocks.Columns("CUGENERATION").DefaultValue = CUGeneration.CUGENERATIONXX0	'Forcément XX0
        tbBlocks.Columns("REDIRECTION").DefaultValue = "NONE"
        ' Valeur DEF des vitesses utilisées par les XX0
        tbBlocks.Columns("SPEEDMOVEMAX").DefaultValue = m_Machine.CurrentCUSpeeds.Vd   'Vd max
        tbBlocks.Columns("SPEEDMARKMAX").DefaultValue = m_Machine.CurrentCUSpeeds.Vm   'Vm max
        tbBlocks.Columns("TPU").DefaultValue = m_Machine.CurrentCUSpeeds.Tup  'Temps montée de vitesse
        tbBlocks.Columns("TPD").DefaultValue = m_Machine.CurrentCUSpeeds.Tdw  'Temps descente de vitesse
        tbBlocks.Columns("CUGENERATION").DefaultValue = m_Machine.CUGeneration  'Génération de l'UC
        tbBlocks.Columns("FUNCTIONAVAILABLE").DefaultValue = "TRUE"
        Exit Sub
    End Sub

    Public Overrides Sub tbCountersDefaultValues(ByRef tbCounters As DataTable)

    End Sub

    Public Overrides Sub tbVariablesDefaultValues(ByRef tbVariables As DataTable)
        Dim iColumnIndex As Integer, strColumnName As String

        ' Walks every column and sets defaults only for VNUMBER ("0") and VTEXT (empty string);
        ' other columns, and a table lacking either name, are left alone without error.
        For iColumnIndex = 0 To tbVariables.Columns.Count - 1
            strColumnName = tbVariables.Columns(iColumnIndex).ColumnName
            Select Case strColumnName
                Case "VNUMBER"
                    tbVariables.Columns(iColumnIndex).DefaultValue = "0"
                Case "VTEXT"
                    tbVariables.Columns(iColumnIndex).DefaultValue = ""
            End Select
        Next
        Exit Sub
    End Sub

#End Region

End Class
