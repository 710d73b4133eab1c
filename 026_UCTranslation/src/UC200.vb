' Describes one controller generation for the shared Uc base. It fills regex syntax tables for
' reset schedules, actions and text, builds short instruction strings, reads the controller's file
' listing, and supplies default values for block and variable tables. Every member works on the
' machine object in m_Machine; the connected constructors and the listing reader also use
' m_CommunicationPort, and both fields are declared on the base class. Constructors that take a
' port store it before calling GetInformationFromCU, which queries the controller and then writes
' fixed speed defaults. GetSpeedsvalues and tbBlocksDefaultValues are linked through
' CurrentCUSpeeds, whose values become column defaults for new block rows.
#Region " Imports "

Imports System.text.RegularExpressions
Imports TorroZa
Imports Communication
Imports CommonStructure


#End Region

''' <summary>
''' Inherits m_Machine and m_CommunicationPort from Uc and fills them in its constructors. Callers
''' reach its behaviour through the Uc overrides below.
''' </summary>
Public Class UC200
    Inherits Uc

    Sub New()
        ' Calls only the base constructor, so no machine, port or bounds are set up. Any member
        ' that reads m_Machine needs a Machine assigned first.
        MyBase.New()
    End Sub


#Region " Constructeurs "

    ''' <summary>
    ''' Builds an offline instance from an existing Machine object; no port is stored and nothing is
    ''' read from a controller. Bounds and units are applied before the 99.5 mm height cap and the
    ''' speed mode are written, so anything those two calls derive from sngMaxHeightmm uses the
    ''' value the machine already held.
    ''' </summary>
    Public Sub New(ByRef Machine As Machine)
        m_Machine = Machine
        SetBoundsAccordingToVersion()
        SetUnit(m_Machine.Units)
        '----------------------------------------------------
        ' Spécifique au 200
        '----------------------------------------------------
        m_Machine.sngMaxHeightmm = 99.5
        ' SpeedsByBlock follows ELEC exactly: True when ELEC is set, False otherwise.
        If m_Machine.ELEC Then
            m_Machine.CurrentCUSpeeds.SpeedsByBlock = True
        Else
            m_Machine.CurrentCUSpeeds.SpeedsByBlock = False
        End If
    End Sub

    ''' <summary>
    ''' The port must be stored before GetInformationFromCU, because that call and the query methods
    ''' it runs talk to the controller through m_CommunicationPort.
    ''' </summary>
    Public Sub New(ByVal CommunicationPort As GenericCommunication, ByRef Machine As Machine)
        m_CommunicationPort = CommunicationPort
        m_Machine = Machine
        GetInformationFromCU()
        ' Id is written after the load, so -1 replaces any Id the load steps may have assigned.
        m_Machine.Id = -1
    End Sub

    ''' <summary>
    ''' Name is set on m_Machine before anything else, so m_Machine must already refer to a Machine
    ''' object when this constructor runs.
    ''' </summary>
    Public Sub New(ByVal CommunicationPort As GenericCommunication, Optional ByVal strUnits As String = "mm", Optional ByVal CCUName As String = "")
        m_Machine.Name = CCUName
        m_CommunicationPort = CommunicationPort
        GetInformationFromCU()
    End Sub

#End Region

#Region "Initialisation Version"

    ''' <summary>
    ''' Builds the lookup tables that translate between program text and this generation's syntax.
    ''' Each element holds parallel fields: StringFormat is the regex read from text, and
    ''' StringParametersReplace repeats its literal parts with an empty (?&lt;n&gt;) slot for each
    ''' captured group. FormatCode names the element, and bParameters marks whether its groups carry
    ''' data. Values read from m_Machine, such as iVersion, are taken at call time, so this must run
    ''' after they are set.
    ''' </summary>
    Public Sub SyntaxDescriptionInitialisation()

        ' Machine ID
        m_Machine.CUGeneration = CUGeneration.UC200

        ' Fichier
        m_Machine.FileExtension = "200"
        m_Machine.FontExtension = "po2"
        m_Machine.LogoExtension = "plt"

        ' RAZ counter regex 
        RazSyntax.Never = "(9{12})9?"
        RazSyntax.EachYear = "(#{4})(?<1>[0-1][0-9])(?<2>[0-3][0-9])(?<3>[0-2][0-9])(?<4>[0-5][0-9])1?"
        RazSyntax.EachMonth = "(#{6})(?<1>[0-3][0-9])(?<2>[0-2][0-9])(?<3>[0-5][0-9])1?"
        ' A plain literal, so this schedule matches only the exact text "Not Exists".
        RazSyntax.EachWeek = "Not Exists"
        RazSyntax.EachDay = "(#{8})(?<1>[0-2][0-9])(?<2>[0-5][0-9])1?"
        ' Here the trailing 1 is required, and any mix of digits and '#' fills the 12 positions.
        RazSyntax.EachShiftChange = "([0-9#]{12})1"
        RazSyntax.EachHour = "(#{10})(?<1>[0-5][0-9])1?"
        RazSyntax.EachTenMinutes = "(#{11})(?<1>[0-9])1?"

        ' Conversion programme
        FormatSyntax = "(@)(?<1>.*)(@)"
        FormatSyntaxParametersReplace = "@(?<1>)@"

        ' UC200 ACTION
        ReDim ActionSyntaxDescription(23)
        ' Accepts both "LD I1,2" and a bare "I1,2", capturing "I1,2" either way. The replacement
        ' depends on iVersion: at 6.4 it is "LD(?<1>)", so the LD prefix is written back; at 6.5
        ' or above only the operand is written.
        ActionSyntaxDescription(0).StringFormat = "(LD\s?(?<1>I\d,\d))|(?<1>I\d,\d)" : ActionSyntaxDescription(0).StringParametersReplace = If(m_Machine.iVersion < 6.5, "LD(?<1>)", "(?<1>)")
        ActionSyntaxDescription(1).StringFormat = "LDN\s?(?<1>I\d,\d)" : ActionSyntaxDescription(1).StringParametersReplace = "LDN(?<1>)"
        ' Entries 2 to 5 allow an optional leading ';' and need the O operand right after the
        ' code, with at most one whitespace character between them. So "ST O1,2" cannot match the
        ' S pattern, because a T follows the S, and "STN O1,2" cannot match the ST pattern.
        ActionSyntaxDescription(2).StringFormat = ";?S\s?(?<1>O\d,\d)" : ActionSyntaxDescription(2).StringParametersReplace = "S(?<1>)"
        ActionSyntaxDescription(3).StringFormat = ";?ST\s?(?<1>O\d,\d)" : ActionSyntaxDescription(3).StringParametersReplace = "ST(?<1>)"
        ActionSyntaxDescription(4).StringFormat = ";?R\s?(?<1>O\d,\d)" : ActionSyntaxDescription(4).StringParametersReplace = "R(?<1>)"
        ActionSyntaxDescription(5).StringFormat = ";?STN\s?(?<1>O\d,\d)" : ActionSyntaxDescription(5).StringParametersReplace = "STN(?<1>)"
        ' The third operand accepts '*' in place of either digit, as in "I*,*", while the first
        ' two need digits. The last argument is a single digit.
        ActionSyntaxDescription(6).StringFormat = "BRANCH\((?<1>I\d,\d);(?<2>I\d,\d);(?<3>I[0-9*],[0-9*]);(?<4>\d)\)" : ActionSyntaxDescription(6).StringParametersReplace = "BRANCH((?<1>);(?<2>);(?<3>);(?<4>))"
        ActionSyntaxDescription(7).StringFormat = ";?JUMP(?<1>\d+)" : ActionSyntaxDescription(7).StringParametersReplace = "JUMP(?<1>)"
        ' Three free fields are split by '@', followed by a mode of one digit from 0 to 3. The
        ' groups are greedy, so an extra '@' falls into the first field: "LP(a@b@c@d;1)" gives
        ' "a@b", "c" and "d".
        ActionSyntaxDescription(8).StringFormat = "LP\((?<1>.*)[@](?<2>.*)[@](?<3>.*)[;](?<4>[0-3]{1})\)" : ActionSyntaxDescription(8).StringParametersReplace = "LP((?<1>)@(?<2>)@(?<3>);(?<4>))"
        ' Rectangle and line take four fields made of digits and dots; each uses *, so empty
        ' fields also match.
        ActionSyntaxDescription(9).StringFormat = "RE\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*)\)" : ActionSyntaxDescription(9).StringParametersReplace = "RE((?<1>),(?<2>),(?<3>),(?<4>))"
        ActionSyntaxDescription(10).StringFormat = "LI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*)\)" : ActionSyntaxDescription(10).StringParametersReplace = "LI((?<1>),(?<2>),(?<3>),(?<4>))"
        ' Entries 11 and 12 both start with "CI(". Entry 11 requires the literal 0,360 pair and
        ' has five groups, while entry 12 has seven free groups. "CI(10,10,5,5,0,360,1)" fits
        ' both, but "CI(10,10,5,5,0,90,1)" fits only entry 12.
        ActionSyntaxDescription(11).StringFormat = "CI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*),0,360,(?<5>\d*)\)" : ActionSyntaxDescription(11).StringParametersReplace = "CI((?<1>),(?<2>),(?<3>),(?<4>),0,360,(?<5>))"
        ActionSyntaxDescription(12).StringFormat = "CI\((?<1>[0-9.]*),(?<2>[0-9.]*),(?<3>[0-9.]*),(?<4>[0-9.]*),(?<5>[0-9.]*),(?<6>[0-9.]*),(?<7>\d*)\)" : ActionSyntaxDescription(12).StringParametersReplace = "CI((?<1>),(?<2>),(?<3>),(?<4>),(?<5>),(?<6>),(?<7>))"
        ' Z takes an optionally signed value and a mode of -1, 0, 1 or 2. ZT adds a third field
        ' from the class [0,1], and ZO takes one unsigned value.
        ActionSyntaxDescription(13).StringFormat = "Z\((?<1>[+,-]*[0-9.]*);(?<2>-1|0|1|2)\)" : ActionSyntaxDescription(13).StringParametersReplace = "Z((?<1>);(?<2>))"
        ActionSyntaxDescription(14).StringFormat = "ZT\((?<1>[+,-]*[0-9.]*);(?<2>-1|0|1|2);(?<3>[0,1])\)" : ActionSyntaxDescription(14).StringParametersReplace = "ZT((?<1>);(?<2>);(?<3>))"
        ActionSyntaxDescription(15).StringFormat = "ZO\((?<1>[0-9.]*)\)" : ActionSyntaxDescription(15).StringParametersReplace = "ZO((?<1>))"
        ' Operators 16 to 20 are rewritten with one space on each side. Pattern 17 also matches
        ' the OR inside "XOR" and "ORN", and pattern 16 matches the AND inside "ANDN". The token
        ' an input yields therefore depends on the order in which the caller tries these entries.
        ActionSyntaxDescription(16).StringFormat = "\s?(?<1>AND)\s?" : ActionSyntaxDescription(16).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(17).StringFormat = "\s?(?<1>OR)\s?" : ActionSyntaxDescription(17).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(18).StringFormat = "\s?(?<1>XOR)\s?" : ActionSyntaxDescription(18).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(19).StringFormat = "\s?(?<1>ORN)\s?" : ActionSyntaxDescription(19).StringParametersReplace = " (?<1>) "
        ActionSyntaxDescription(20).StringFormat = "\s?(?<1>ANDN)\s?" : ActionSyntaxDescription(20).StringParametersReplace = " (?<1>) "
        ' CB takes two integers, then 0 or 2, then 0 or 1, then a one- or two-digit number, then
        ' -1, 0 or 1; for example "CB(12,3,2,0,15,-1)".
        ActionSyntaxDescription(21).StringFormat = "CB\((?<1>\d+),(?<2>\d+),(?<3>0|2),(?<4>0|1),(?<5>\d{1,2}),(?<6>-1|0|1)\)" : ActionSyntaxDescription(21).StringParametersReplace = "CB((?<1>),(?<2>),(?<3>),(?<4>),(?<5>),(?<6>))"
        ' Entries 22 and 23 match a single parenthesis each and capture no groups.
        ActionSyntaxDescription(22).StringFormat = "\(" : ActionSyntaxDescription(22).StringParametersReplace = "("
        ActionSyntaxDescription(23).StringFormat = "\)" : ActionSyntaxDescription(23).StringParametersReplace = ")"

        ' UC200 FORMAT CODE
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

        ' UC200 ACTION - Block type
        For i As Integer = 0 To 7 ' LIO + S + ST + R + STN
            ' Indices 0 to 7 cover the I/O reads, sets and resets together with Branch and Jump.
            ' Index 8 and indices 21 to 23 get no block type in this method, so they keep whatever
            ' value the element already held.
            ActionSyntaxDescription(i).BlockType = BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)
        Next
        For i As Integer = 9 To 12 ' Figure
            ActionSyntaxDescription(i).BlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
        Next
        For i As Integer = 13 To 15 ' Zaxis
            ActionSyntaxDescription(i).BlockType = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
        Next
        For i As Integer = 16 To 20 ' Opérateur
            ActionSyntaxDescription(i).BlockType = BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)
        Next

        ' UC200 ACTION - Paramètre
        For i As Integer = 0 To 21
            ' Only the two parenthesis entries are marked as having no parameters.
            ActionSyntaxDescription(i).bParameters = True
        Next
        ' UC200 ACTION - Absence de paramètre
        ActionSyntaxDescription(22).bParameters = False
        ActionSyntaxDescription(23).bParameters = False

        ReDim FormatActionCodeArray(23)
        For i As Integer = 0 To 23
            ' A flat copy of the action format codes in index order. It is filled after the codes
            ' are set, so every slot holds a code.
            FormatActionCodeArray(i) = ActionSyntaxDescription(i).FormatCode
        Next

        ' UC200 TEXT
        ReDim TextSyntaxDescription(19)
        ' Syntaxe regex
        TextSyntaxDescription(0).StringFormat = """(?<1>[^""]*)""" : TextSyntaxDescription(0).StringParametersReplace = "(?<1>)"   'Text libre
        TextSyntaxDescription(1).StringFormat = "LOGO" : TextSyntaxDescription(1).StringParametersReplace = "LOGO"      'Logo
        ' V and K keep up to two digits, and F up to three. With "V123" the match stops at "V12"
        ' and leaves "3" as following text.
        TextSyntaxDescription(2).StringFormat = "V(?<1>\d{1,2})" : TextSyntaxDescription(2).StringParametersReplace = "V(?<1>)"  'Variable
        TextSyntaxDescription(3).StringFormat = "K(?<1>\d{1,2})" : TextSyntaxDescription(3).StringParametersReplace = "K(?<1>)"  'Counter
        TextSyntaxDescription(4).StringFormat = "Q" : TextSyntaxDescription(4).StringParametersReplace = "Q"        'Sécurité
        TextSyntaxDescription(5).StringFormat = "F(?<1>\d{1,3})" : TextSyntaxDescription(5).StringParametersReplace = "F(?<1>)" 'Database
        ' The alternatives are tried longest first, and (?!S) rejects a Y that is followed by S,
        ' leaving that case to entry 14. On "YYS" the YY form fails the lookahead, so the match
        ' falls back to a single "Y", and the remaining "YS" goes to the YS entry.
        TextSyntaxDescription(6).StringFormat = "(?<1>YYYY|YY|Y)(?!S)" : TextSyntaxDescription(6).StringParametersReplace = "(?<1>)"  'Y
        TextSyntaxDescription(7).StringFormat = "(?<1>(WW))" : TextSyntaxDescription(7).StringParametersReplace = "WW"
        TextSyntaxDescription(8).StringFormat = "(?<1>(CCC))" : TextSyntaxDescription(8).StringParametersReplace = "CCC"
        TextSyntaxDescription(9).StringFormat = "(?<1>(DD))" : TextSyntaxDescription(9).StringParametersReplace = "DD"
        TextSyntaxDescription(10).StringFormat = "(?<1>(hh))" : TextSyntaxDescription(10).StringParametersReplace = "hh"
        ' Matches lower-case m once or twice; upper-case MM is entry 12, because the pattern is
        ' case-sensitive. Both forms get format code "mm", and bParameters True keeps the captured
        ' length.
        TextSyntaxDescription(11).StringFormat = "(?<1>[m]{1,2})" : TextSyntaxDescription(11).StringParametersReplace = "(?<1>)"
        TextSyntaxDescription(12).StringFormat = "(?<1>(MM))" : TextSyntaxDescription(12).StringParametersReplace = "MM"
        TextSyntaxDescription(13).StringFormat = "(?<1>(ss))" : TextSyntaxDescription(13).StringParametersReplace = "ss"
        TextSyntaxDescription(14).StringFormat = "(?<1>(YS))" : TextSyntaxDescription(14).StringParametersReplace = "YS"
        TextSyntaxDescription(15).StringFormat = "(?<1>(MS))" : TextSyntaxDescription(15).StringParametersReplace = "MS"
        TextSyntaxDescription(16).StringFormat = "(?<1>(DS))" : TextSyntaxDescription(16).StringParametersReplace = "DS"
        TextSyntaxDescription(17).StringFormat = "(?<1>(JS))" : TextSyntaxDescription(17).StringParametersReplace = "JS"
        ' The matched whitespace run is written back as one space.
        TextSyntaxDescription(18).StringFormat = "(?!\w)_*(?<1>\s+)_*(?!\w)" : TextSyntaxDescription(18).StringParametersReplace = " "
        TextSyntaxDescription(19).StringFormat = "(?<1>(Vm))" : TextSyntaxDescription(19).StringParametersReplace = "Vm"

        ' Entry 6 gets the code "YYYY" whichever Y form it captured. Its bParameters flag of True
        ' keeps the actual form.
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
        TextSyntaxDescription(19).FormatCode = "Vm"

        ' True marks the entries whose group holds data: free text, V, K, F, the Y forms, the m
        ' forms and spaces.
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
        TextSyntaxDescription(19).bParameters = False

        ReDim FormatTextCodeArray(19)
        For i As Integer = 0 To 19
            ' Mirrors the text format codes in index order, as FormatActionCodeArray does for
            ' actions.
            FormatTextCodeArray(i) = TextSyntaxDescription(i).FormatCode
        Next
    End Sub

#End Region

#Region "Téléchargement d'informations Machine"

    ''' <summary>
    ''' ajuste les bornes en fonction de la course
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub SetBoundsAccordingToUnits()
        ' X and Y limits take CourseX and CourseY unchanged, with no unit conversion here, while
        ' height and diameter are converted. All four axes step by 0.1 and share the machine's
        ' decimal place count.
        With m_Machine.XCharacteristics
            .decMinimum = 0
            .decMaximum = m_Machine.CourseX
            .decIncrement = 0.1D
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        With m_Machine.YCharacteristics
            .decMinimum = 0
            .decMaximum = m_Machine.CourseY
            .decIncrement = 0.1D
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        With m_Machine.HeightCharacteristics
            .decMinimum = 0
            If m_Machine.Units = "mm" Then
                .decMaximum = m_Machine.sngMaxHeightmm
            Else
                ' Any Units value other than "mm" takes this inch branch: a 99.5 mm cap gives
                ' Math.Round(99.5 / 25.4, 3) = 3.917, and an 80 mm cap gives 3.15.
                .decMaximum = Math.Round(m_Machine.sngMaxHeightmm / 25.4, 3)
            End If
            .decIncrement = 0.1D
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
        With m_Machine.DiameterCharacteristics
            .decMinimum = 0
            If m_Machine.Units = "mm" Then
                .decMaximum = 600
            Else
                ' The fixed 600 mm diameter limit becomes 600 / 25.4 = 23.622 after rounding to
                ' three places.
                .decMaximum = Math.Round(600 / 25.4, 3)
            End If
            .decIncrement = 0.1D
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With
    End Sub

#End Region

#Region "Instruction UC - Code UC"

    ''' <summary>
    ''' retourne l'instruction de retour à l'origine des chariots
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrBackToZOrigin() As String
        Return "OZ"
    End Function

    ''' <summary>
    ''' retourne l'instruction de paramétrage du DMC 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function InstrDatamatrixCaracteristics(ByVal sngAngle As Single, ByVal byteLines As Byte, ByVal byteColumns As Byte, ByVal byteSimY As Byte, ByVal bLtcpp As Boolean) As String

    End Function

    ''' <summary>
    ''' retourne l'instruction de la vitesse de marquage du DMC 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function InstrDatamatrixSpeed(ByVal sngSpeed As Single) As String

    End Function

    ''' <summary>
    ''' retourne l'instruction d'ajout d'un message fixe ou variable sur une carte DMC 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function InstrDatamatrixMarking(ByVal strText As String) As String

    End Function

#End Region

#Region "Instruction UC - Code UC - Compteur"

    ''' <summary>
    ''' retourne l'action de mise en place du compteur conformément aux paramètres décrits en entrée de fonction
    ''' </summary>
    ''' <param name="iNumCounter">numéro du compteur</param>
    ''' <param name="CounterType">Binaire, décimal, héxadécimal</param>
    ''' <param name="Encours">valeur en cours du compteur</param>
    ''' <param name="Debut">valeur de début en cas d'arrivée à la fin</param>
    ''' <param name="Fin">valeur de fin du compteur</param>
    ''' <param name="Increment">valeur de décrémentation/incrémentation du compteur</param>
    ''' <returns>La chaine de caractère correspondante</returns>
    ''' <remarks></remarks>
    Public Overrides Function SetCounter(ByVal iNumCounter As Integer, ByVal CounterType As String, ByVal Encours As String, ByVal Debut As String, ByVal Fin As String, ByVal Increment As Integer, ByVal Lot As String, ByVal RAZDateTime As String) As String
        ' Fields are joined with single spaces, except Lot and RAZDateTime, which are joined
        ' directly, so any separator between them must come from the caller. With counter 2, type
        ' "D", values "5", "0" and "99", increment 1, and empty Lot and RAZDateTime, the result is
        ' "KT 2 D 5 0 99 1 " with a trailing space.
        Return "KT " & iNumCounter & " " & CounterType & " " & Encours & " " & Debut & " " & Fin & " " & Increment & " " & Lot & RAZDateTime
    End Function

    ''' <summary>
    ''' retourne l'instruction de lecture d'un compteur
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetCounter(ByVal iNumCounter As Integer) As String
        ' Counter 4 gives "K? 4".
        Return "K? " & iNumCounter
    End Function

    ''' <summary>
    ''' build a string with specified parameters
    ''' </summary>
    ''' <param name="iActivated"></param>
    ''' <param name="iTimeValid"></param>
    ''' <param name="iInput"></param>
    ''' <param name="iMonthValue"></param>
    ''' <param name="iDayValue"></param>
    ''' <param name="iHourValue"></param>
    ''' <param name="iMinutesValue"></param>
    ''' <param name="iWeekDayValue"></param>
    ''' <param name="bShift"></param>
    ''' <param name="i64DateDiff">Décalage par rapport à une date de référence</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function BuildResetstringValue(Optional ByVal iActivated As Char = "0"c, Optional ByVal iTimeValid As Integer = 0, Optional ByVal iInput As Integer = 0, Optional ByVal iMonthValue As Integer = 99, Optional ByVal iDayValue As Integer = 99, Optional ByVal iHourValue As Integer = 99, Optional ByVal iMinutesValue As Integer = 99, Optional ByVal iWeekDayValue As Integer = -1, Optional ByVal bShift As Boolean = False, Optional ByVal i64DateDiff As Long = 0) As String

    End Function

#End Region

#Region "Instruction UC - Code UC - Shift"

    Public Overrides Function instrSetShift() As String
        ' Only the code is returned; no parameters are appended here.
        Return "TH" 'TH J,S1,S2,S3,S4
    End Function

    Public Overrides Function instrGetShift() As String
        Return "VQ"
    End Function

#End Region

#Region "Instruction UC - Code UC - Rotation"

    ''' <summary>
    ''' retourne l'instruction de la vitesse du DMC
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCSpeed(ByVal sngMarkingSpeed As Single, ByVal sngMovingSpeed As Single) As String

    End Function

    ''' <summary>
    ''' retourne l'instruction de la rampe de vitesse
    ''' </summary>
    ''' <param name="sngAcceleration">accélération</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCAcceleration(ByVal sngAcceleration As Single) As String

    End Function

    ''' <summary>
    ''' retourne l'instruction d'activation de la rotation
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCActivation() As String
        ' The activation, deactivation, mandrel and origin instructions are fixed codes with no
        ' arguments.
        Return "AB"
    End Function

    ''' <summary>
    ''' retourne l'instruction de désactivation de la rotation
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCDesactivation() As String
        Return "DB"
    End Function

    ''' <summary>
    ''' retourne l'instruction d'ouverture du mandrin
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCOpenMandrel() As String
        Return "DP"
    End Function

    ''' <summary>
    ''' retourne l'instruction de fermeture du mandrin
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCCloseMandrel() As String
        Return "BP" ' BPXXX
    End Function

    ''' <summary>
    ''' retourne l'instruction de positionnement absolu du mandrin
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCAbsoluteMoving(ByVal strAngle As String) As String
        ' The angle text is inserted unchanged after one space, so its sign and decimal separator
        ' are set by the caller: "45" gives "NA 45".
        Return "NA " & strAngle
    End Function

    ''' <summary>
    ''' retourne l'instruction de positionnement relatif du mandrin
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCRelativeMoving(ByVal strAngle As String) As String
        ' Built the same way as the absolute move: "-10" gives "ND -10".
        Return "ND " & strAngle
    End Function

    ''' <summary>
    ''' retourne l'instruction de retour à l'origine de la rotation
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCOrigin() As String
        Return "OD"
    End Function

    ''' <summary>
    ''' retourne l'instruction de positionnement automatique jusqu'à une entrée
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function instrDMCRotateUntilInput(ByVal strInput As String, ByVal strDirection As String) As String
        ' Input and direction are inserted unchanged and separated by single spaces: "3" and "1"
        ' give "OE 3 1".
        Return "OE " & strInput & " " & strDirection
    End Function

#End Region

#Region "Interprétateur de programme"

    ''' <summary>
    ''' interprétation de code UC UC
    ''' </summary>
    ''' <param name="strUCCode">Code utilisateur</param>
    ''' <remarks></remarks>
    Public Overrides Sub CodeInterpretation(ByVal strUCCode As String)

    End Sub
#End Region

#Region "Téléchargement d'informations CCU"

    ''' <summary>
    ''' Chargement de toutes les données nécessaires du 200 par le port série
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub GetInformationFromCU()
        ' The queries run in a fixed order: status, configuration, parameters, then bounds by
        ' version, so the bounds see the values read just before. The speed defaults and the 80 mm
        ' height cap are written afterwards. They replace whatever the queries stored in
        ' CurrentCUSpeeds and sngMaxHeightmm, and bounds already computed from the height are not
        ' recalculated here.
        GetCUStatus()
        ConfigurationInformation()
        ParametersInterrogation()
        SetBoundsAccordingToVersion()

        '----------------------------------------------
        ' Valeurs des vitesses par défaut
        '----------------------------------------------
        m_Machine.CurrentCUSpeeds.Tup = 4
        m_Machine.CurrentCUSpeeds.Tdw = 1.1
        m_Machine.CurrentCUSpeeds.Vd = 110
        m_Machine.CurrentCUSpeeds.Vm = 33
        m_Machine.sngMaxHeightmm = 80

    End Sub

    ''' <summary>
    ''' Retourne une chaine de caractères décrivant les caractéristiques du 200
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function DataCollectionToString(ByVal DataCollection As Collection, ByVal bInterpretExternalData As Boolean, Optional ByVal bSave As Boolean = False) As String

    End Function

#End Region

#Region "Vitesses par défaut du 200"

    ''' <summary>
    ''' Valeurs des vitesses par défaut
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub GetSpeedsvalues(ByRef strCaracteristics() As String)
        ' Numbers are stored as strings through implicit conversion and read back into the
        ' speeds the same way. The inch values are the mm ones divided by 25.4 and rounded to
        ' two places: 20 becomes 0.79 and 100 becomes 3.94. The array is sized to four slots in
        ' either unit.
        ReDim strCaracteristics(3)
        If m_Machine.Units = "mm" Then
            strCaracteristics(0) = 20
            strCaracteristics(1) = 100
        Else
            strCaracteristics(0) = 0.79
            strCaracteristics(1) = 3.94
        End If

        ' Slots 2 and 3 are the same in both units. The slots are read back in reverse order: 3
        ' goes to Tup, 2 to Tdw, 1 to Vd and 0 to Vm. In mm this gives Tup 28, Tdw 25, Vd 100 and
        ' Vm 20.
        strCaracteristics(2) = 25
        strCaracteristics(3) = 28

        m_Machine.CurrentCUSpeeds.Tup = strCaracteristics(3)
        m_Machine.CurrentCUSpeeds.Tdw = strCaracteristics(2)
        m_Machine.CurrentCUSpeeds.Vd = strCaracteristics(1)
        m_Machine.CurrentCUSpeeds.Vm = strCaracteristics(0)
    End Sub

#End Region

#Region "Charger les fonts et programmes du 200"

    Public Overrides Sub GetPolLogPgm()
        ' Reads the controller's directory listing line by line and sorts each entry into the
        ' machine's font, logo or program lists by file type. chrInvalid holds NUL, CR, LF and
        ' 'ÿ', any of which rejects an entry's number.
        Dim strbuffer, strparameters() As String
        Dim strFontNumber As String
        Dim iFont As Integer = -1
        Dim iLogo As Integer = -1
        Dim iProgram As Integer = -1
        Dim chrInvalid() As Char = {Chr(0), Chr(13), Chr(10), "ÿ"c}

        ' Clearing the input buffer before sending the listing instruction keeps earlier unread
        ' bytes from being parsed as listing lines.
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR(instrDir(), "", False)

        ' Each read waits for a CR-terminated line with a 500 timeout argument. The loop ends at
        ' the first empty result, so an empty line ends the listing just as a read that returns
        ' nothing does.
        strbuffer = m_CommunicationPort.ThreadReadUntilCR(500)
        Do Until strbuffer = ""
            strparameters = strbuffer.Split(","c)
            ' A line without a dot gives no number and is skipped. The type is read after the
            ' last dot, so "003.pol" gives number "003" and type "pol".
            If strparameters(0).IndexOf(".") = -1 Then strFontNumber = "" Else strFontNumber = strparameters(0).Substring(0, strparameters(0).IndexOf(".")).Trim
            ' A line is kept only when the text before the first dot is non-empty after trimming
            ' and contains none of the invalid characters.
            If strFontNumber <> "" And strFontNumber.IndexOfAny(chrInvalid) = -1 Then
                ' Lowercasing makes "003.POL" and "003.pol" both count as fonts. For "1.2.pgm,300"
                ' the number is "1", taken before the first dot, and the type is "pgm", taken
                ' after the last. Types other than pol, log and pgm are ignored.
                Select Case strparameters(0).Substring(strparameters(0).LastIndexOf(".") + 1).ToLower
                    Case "pol"
                        iFont = iFont + 1

                        ' Each counter starts at -1, so the first entry of each type lands at
                        ' index 0, and ReDim Preserve grows the arrays by one per entry. Name
                        ' keeps the whole raw line, and Number keeps the text before the dot.
                        ReDim Preserve m_Machine.Fonts.Name(iFont), m_Machine.Fonts.Number(iFont)
                        m_Machine.Fonts.Name(iFont) = strbuffer
                        m_Machine.Fonts.Number(iFont) = strFontNumber

                    Case "log"

                        iLogo = iLogo + 1

                        ReDim Preserve m_Machine.Logos.Name(iLogo), m_Machine.Logos.Number(iLogo)
                        m_Machine.Logos.Name(iLogo) = strbuffer
                        m_Machine.Logos.Number(iLogo) = strFontNumber

                    Case "pgm"

                        iProgram = iProgram + 1

                        ReDim Preserve m_Machine.Programs.Name(iProgram), m_Machine.Programs.Number(iProgram), m_Machine.Programs.Comment(iProgram), m_Machine.Programs.Size(iProgram)

                        m_Machine.Programs.Name(iProgram) = strbuffer
                        m_Machine.Programs.Number(iProgram) = strFontNumber
                        m_Machine.Programs.Comment(iProgram) = ""
                        ' Size is the second comma field, converted with the current culture, so a
                        ' program line must contain at least one comma: "005.pgm,1200" gives a
                        ' size of 1200.
                        m_Machine.Programs.Size(iProgram) = Convert.ToSingle(strparameters(1))

                End Select
            End If

            ' The next line is read at the end of the body so that the Do Until test sees it.
            strbuffer = m_CommunicationPort.ThreadReadUntilCR(500)
        Loop
    End Sub

#End Region

#Region "Informations tête"

    Public Overrides Sub GetAvailableStrokes()
        Dim acceptedStrokes() As String = {"1", "2"}
        Dim DecimalStrokes() As String = {"1", "2", "3", "4", "5", "6"}
        Dim acceptedStrokesc2() As String = {"0", "2"}
        Dim DecimalStrokesc2() As String = {"0", "2", "4", "6"}
        Dim DecimalStrokesc2r() As String = {"6"}

        ' Décalage d'une course pour les C1 spéciales très longues
        Dim DecimalStrokesTRIGEN() As String = {"0", "1", "2", "3", "4", "5", "6"}

        ' The Nothing check keeps ToLower off a missing head name. Only a name ending in "r" or
        ' "R" changes Strokes, to the single value "6"; any other name leaves Strokes as it was.
        If Not IsNothing(m_Machine.Tete) Then
            If m_Machine.Tete.ToLower.EndsWith("r") Then
                m_Machine.Strokes = DecimalStrokesc2r
            End If
        End If
    End Sub
#End Region

#Region "Décodage des DM"

    Public Overrides Sub DECODE_EV()

    End Sub

#End Region


#Region "UC200 Conversion to database format"

    ''' <summary>
    ''' Return a datarow with windows syntax from a datarow from an UC file
    ''' </summary>
    ''' <param name="strFilePath"></param>
    ''' <param name="dtrFiles"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ConvertToDatabaseFormat(ByVal strFilePath As String, ByRef dtrFiles As DataRow, ByRef tbBlocks As DataTable, ByRef tbCounters As DataTable, ByRef tbFileVariables As DataTable)

    End Sub

#End Region

#Region "UC200 Conversion to text file format"

    ''' <summary>
    ''' Return a datarow with windows syntax from a datarow from an UC file
    ''' </summary>
    ''' <param name="dtrFile"></param>
    ''' <param name="tbBlocks"></param>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToTextFileFormat(ByVal dtrFile As DataRow, ByVal tbBlocks As DataTable, ByVal tbCounters As DataTable, ByVal tbFileVariables As DataTable, ByVal strFilePath As String, ByVal bSave As Boolean, Optional ByVal bInterpretExternalData As Boolean = False, Optional ByVal iBlockNumber As Integer = -1) As String()

    End Function

#End Region

#Region "Datatable Default Values"

    Public Overrides Sub tbFileInformationsDefaultValues(ByRef tbInfo As DataTable)

    End Sub

    ''' <summary>
    ''' Dataset default values
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub tbBlocksDefaultValues(ByRef tbBlocks As DataTable)

        '------------------------------------------
        ' Block position
        '------------------------------------------
        tbBlocks.Columns("BLOCKPOSITION").DefaultValue = "0"

        '------------------------------------------
        ' Coordoonées
        '------------------------------------------
        tbBlocks.Columns("X").DefaultValue = "0"
        ' Column defaults apply to rows created from tbBlocks afterwards. Each named column must
        ' exist, because the Columns indexer returns Nothing for an unknown name and setting
        ' DefaultValue on it throws. Numeric defaults are given as strings.
        tbBlocks.Columns("Y").DefaultValue = "0"

        '------------------------------------------
        ' Spécificités texte
        '------------------------------------------
        tbBlocks.Columns("HEIGHT").DefaultValue = "2"
        ' The text defaults are height 2, compression 1, no italic, font "003" and constant step
        ' "N".
        tbBlocks.Columns("COMPRESSION").DefaultValue = "1"
        tbBlocks.Columns("ITALIC").DefaultValue = "0"
        tbBlocks.Columns("FONT").DefaultValue = "003"
        tbBlocks.Columns("CONSTANTSTEP").DefaultValue = "N"
        tbBlocks.Columns("TEXT").DefaultValue = ""

        '------------------------------------------
        ' Type de bloc
        '------------------------------------------
        tbBlocks.Columns("STRENGTH").DefaultValue = "0"
        ' The block type, effect, justification and pause defaults take the HumanReadable form.
        ' TRIGO, TEXTPOSITIONONCIRCLE and MARKINGSENSE take the Compact form, so the stored text
        ' differs by column.
        tbBlocks.Columns("BLOCKTYPE").DefaultValue = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)

        '------------------------------------------
        ' Angle de base (avant les rotations du message)
        '------------------------------------------
        tbBlocks.Columns("ANGLE").DefaultValue = "0"

        '------------------------------------------
        ' Décalage sur Z
        '------------------------------------------
        tbBlocks.Columns("Z").DefaultValue = "0"

        '------------------------------------------
        ' Programme associé
        '------------------------------------------
        tbBlocks.Columns("FILEPATH").DefaultValue = ""

        '------------------------------------------
        ' Effet
        '------------------------------------------
        tbBlocks.Columns("EFFECT").DefaultValue = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)

        '------------------------------------------
        ' Justification
        '------------------------------------------
        tbBlocks.Columns("JUSTIFICATION").DefaultValue = Justification.LEFT(RENRENIAWritingMode.HumanReadable)

        '------------------------------------------
        ' Diamètre
        '------------------------------------------
        tbBlocks.Columns("DIAMETER").DefaultValue = "40"

        '------------------------------------------
        ' Sens
        '------------------------------------------
        tbBlocks.Columns("TRIGO").DefaultValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)

        '------------------------------------------
        ' DMC
        '------------------------------------------
        tbBlocks.Columns("DATAMATRIXDIMENSIONS").DefaultValue = "Auto"

        '------------------------------------------
        ' Pause
        '------------------------------------------
        tbBlocks.Columns("PAUSE").DefaultValue = PAUSE.CONTINUE(RENRENIAWritingMode.HumanReadable)

        '------------------------------------------
        ' Rectangle continu
        '------------------------------------------
        tbBlocks.Columns("LCONTINUOUS").DefaultValue = "OFF"

        '----------------------------------------------------------
        ' Temps de pause avant et après détection
        '----------------------------------------------------------
        tbBlocks.Columns("TPU").DefaultValue = "100"
        ' The TPU and TPD defaults of 100 are replaced at the end of this method by values from
        ' CurrentCUSpeeds.
        tbBlocks.Columns("TPD").DefaultValue = "100"

        '----------------------------------------------------------
        ' Vitesse de décalage
        '----------------------------------------------------------
        tbBlocks.Columns("VDM").DefaultValue = "20"

        '------------------------------------------
        ' Priorité du marquage
        '------------------------------------------
        tbBlocks.Columns("MARKINGPRIORITY").DefaultValue = "1"

        '------------------------------------------
        ' Texte interprété ?
        '------------------------------------------
        tbBlocks.Columns("TEXTINTERPRETED").DefaultValue = "YES"

        '------------------------------------------
        ' Delais avant marquage
        '------------------------------------------
        tbBlocks.Columns("DELAY").DefaultValue = "500"

        '------------------------------------------
        ' Angle de dmc
        '------------------------------------------
        tbBlocks.Columns("DMCANGLE").DefaultValue = "0"

        '------------------------------------------
        ' Nom de fichier
        '------------------------------------------
        tbBlocks.Columns("FILENAME").DefaultValue = ""

        '------------------------------------------
        ' Mode de marquage
        '------------------------------------------
        tbBlocks.Columns("L2R").DefaultValue = "L2R"

        '------------------------------------------
        ' Temps de stabilisation tête CB
        '------------------------------------------
        tbBlocks.Columns("TSTAB").DefaultValue = "100"

        '------------------------------------------
        ' Variables spécifiques
        '------------------------------------------
        tbBlocks.Columns("DOTMM").DefaultValue = "3"
        ' All six speed columns start at 100. SPEEDMOVEMAX and SPEEDMARKMAX are overwritten at the
        ' end, while the start and stop columns keep 100.
        tbBlocks.Columns("SPEEDMOVESTART").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMOVEMAX").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMOVESTOP").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMARKSTART").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMARKMAX").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMARKSTOP").DefaultValue = "100"

        '------------------------------------------
        ' Label
        '------------------------------------------
        tbBlocks.Columns("LABEL").DefaultValue = "Block"

        '------------------------------------------
        ' Angle du DMC
        '------------------------------------------
        tbBlocks.Columns("DATAMATRIXANGLE").DefaultValue = "0"

        '------------------------------------------
        ' Etat
        '------------------------------------------
        tbBlocks.Columns("STATE").DefaultValue = "ON"

        '------------------------------------------
        ' Coeff écrasement
        '------------------------------------------
        tbBlocks.Columns("YCOEFF").DefaultValue = "100"

        '------------------------------------------
        ' Position du bloc par rapport au cercle
        '------------------------------------------
        tbBlocks.Columns("TEXTPOSITIONONCIRCLE").DefaultValue = TextPositionOnCircle.OUTSIDE(RENRENIAWritingMode.Compact)

        '------------------------------------------
        ' Sens de marquage dans le cercle
        '------------------------------------------
        tbBlocks.Columns("MARKINGSENSE").DefaultValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)

        '------------------------------------------
        ' Génération
        '------------------------------------------
        tbBlocks.Columns("CUGENERATION").DefaultValue = CUGeneration.CUGEN300

        '------------------------------------------
        ' Redirection
        '------------------------------------------
        tbBlocks.Columns("REDIRECTION").DefaultValue = "NONE"

        ' These last assignments replace the earlier fixed defaults, so the effective values come
        ' from the machine. After GetSpeedsvalues in mm, SPEEDMOVEMAX is 100, SPEEDMARKMAX 20, TPU
        ' 28 and TPD 25. CUGENERATION becomes UC200 once SyntaxDescriptionInitialisation has run.
        tbBlocks.Columns("SPEEDMOVEMAX").DefaultValue = m_Machine.CurrentCUSpeeds.Vd
        tbBlocks.Columns("SPEEDMARKMAX").DefaultValue = m_Machine.CurrentCUSpeeds.Vm
        tbBlocks.Columns("TPU").DefaultValue = m_Machine.CurrentCUSpeeds.Tup
        tbBlocks.Columns("TPD").DefaultValue = m_Machine.CurrentCUSpeeds.Tdw
        tbBlocks.Columns("CUGENERATION").DefaultValue = m_Machine.CUGeneration
        tbBlocks.Columns("FUNCTIONAVAILABLE").DefaultValue = "TRUE"

    End Sub

    ''' <summary>
    ''' Dataset default values
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub tbCountersDefaultValues(ByRef tbCounters As DataTable)


    End Sub

    ''' <summary>
    ''' Sets defaults by scanning column names, so a table lacking VNUMBER or VTEXT is accepted, and
    ''' every other column keeps its existing default.
    ''' </summary>
    Public Overrides Sub tbVariablesDefaultValues(ByRef tbVariables As DataTable)
        For i As Integer = 0 To tbVariables.Columns.Count - 1
            Select Case tbVariables.Columns(i).ColumnName
                Case "VNUMBER"
                    tbVariables.Columns(i).DefaultValue = "0"
                Case "VTEXT"
                    tbVariables.Columns(i).DefaultValue = ""
            End Select
        Next
    End Sub

#End Region

End Class
