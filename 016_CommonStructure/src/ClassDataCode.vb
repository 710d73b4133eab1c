''' <summary>
''' Holds the fixed names and tokens that identify data sources, date and time fields, device
''' fields, symbols and block functions in stored text, plus the two separator characters. Every
''' member is Const, so values are compiled into callers and cannot change at run time. CCUCodes
''' holds Shared String fields for many of the same date, time and device tokens, and TCounterType
''' gives integer codes for counter kinds.
''' </summary>
Public Class DataCode

#Region "All DataCode names in 5am"

   Public Const TextRedirection As String = "TextRedirection"
   Public Const FreeText As String = "FreeText"
   Public Const PCVariable As String = "PCVariable"
   Public Const UCVariable As String = "UCVariable"
   Public Const Counter As String = "Counter"
   Public Const FileVariable As String = "FileVariable"
   Public Const FileCounter As String = "FileCounter"
   Public Const Shift As String = "Q"

   Public Const DateCode As String = "DateCode"

   Public Const MarkingData As String = "MD"
   Public Const LastMarkedBlockText As String = "Vm"
   Public Const Production As String = "Production"

   ''' <summary>
   ''' The date codes all end in "S" (YS, MS, JS, DS, HS), and CCUCodes has fields with these same
   ''' names.
   ''' </summary>
   Public Const YearCode As String = "YS"
   Public Const MonthCode As String = "MS"
   Public Const DayCodeInMonth As String = "JS"
   Public Const DayCodeInWeek As String = "DS"
   Public Const HourCode As String = "HS"

   ''' <summary>
   ''' Tokens differ by letter case: "MM" is Month, "mm" is Minute and "hh" is Hour, so any
   ''' comparison against them must keep case, or Month and Minute fall together.
   ''' </summary>
   Public Const Year As String = "YYYY"
   Public Const Year2Digits As String = "YY"
   Public Const Year1Digit As String = "Y"
   Public Const Month As String = "MM"
   Public Const DayInYear As String = "CCC"
   Public Const DayInMonth As String = "DD"
   Public Const WeekNumber As String = "WW"
   Public Const Hour As String = "hh"
   Public Const Minute As String = "mm"
   Public Const Minute1Digit As String = "m"
   Public Const Second As String = "ss"

   ''' <summary>
   ''' The combined formats join the single tokens above with "/" between date parts, ":" between
   ''' time parts and one space between date and time; for example, DDMMYYYYhhmm is DD + "/" + MM +
   ''' "/" + YYYY + " " + hh + ":" + mm.
   ''' </summary>
   Public Const DDMMYYYY As String = "DD/MM/YYYY"
   Public Const DDMMYY As String = "DD/MM/YY"
   Public Const hhmmss As String = "hh:mm:ss"
   Public Const hhmm As String = "hh:mm"
   Public Const DDMMYYYYhhmmss As String = "DD/MM/YYYY hh:mm:ss"
   Public Const DDMMYYYYhhmm As String = "DD/MM/YYYY hh:mm"

   Public Const Database As String = "Database"
   Public Const Logo As String = "Logo"

   ''' <summary>
   ''' MAC, IP, SN, UN, HN, CM and NM match the names of CCUCodes fields, while OperatorName has no
   ''' CCUCodes counterpart.
   ''' </summary>
   Public Const MacAddress As String = "MAC"
   Public Const IP As String = "IP"
   Public Const SerialNumber As String = "SN"
   Public Const UCName As String = "UN"
   Public Const HeadName As String = "HN"
   Public Const OperatorName As String = "OperatorName"
   Public Const NumberOfMarkingsDone As String = "CM"
   Public Const TotalNumberOfMarkings As String = "NM"

   Public Const Symbol As String = "Symbol"

   Public Const SymbolDiameter As String = "Ø"
   Public Const SymbolEuro As String = "€"
   Public Const SymbolLivre As String = "£"
   Public Const SymbolYen As String = "¥"
   Public Const SymbolTradeMark As String = "™"
   Public Const SymbolCopyright As String = "©"
   Public Const SymbolMarqueDeposee As String = "®"
   Public Const SymbolCarre As String = "²"
   Public Const SymbolCube As String = "³"
   Public Const SymbolQuart As String = "¼"
   Public Const SymbolDemi As String = "½"
   Public Const SymbolTroisQuart As String = "¾"
   Public Const SymbolPlusMoins As String = "±"
   Public Const SymbolOmega As String = "Ω"
   ''' <summary>
   ''' SymbolPi is the lower-case letter while CCUCodes.Pi is the capital, so the two do not compare
   ''' equal.
   ''' </summary>
   Public Const SymbolPi As String = "π"
   Public Const SymbolCelsius As String = "°C"
   Public Const SymbolMu As String = "µ"
   Public Const SymbolSimpleQuoteOuvrante As String = "‘"
   Public Const SymbolSimpleQuoteFermante As String = "’"
   Public Const SymbolDoubleQuoteOuvrante As String = "«"
   Public Const SymbolDoubleQuoteFermante As String = "»"
   ''' <summary>
   ''' Built with Chr so the quote needs no doubled literal; a Const accepts Chr when its argument
   ''' is constant.
   ''' </summary>
   Public Const SymbolDoubleQuote As String = Chr(34)

   Public Const UID As String = "UID"

   Public Const BS As String = "[)>"         ' Begin of Structure
   Public Const GS As String = "GS"         ' Group Separator
   Public Const RS As String = "RS"         ' Record Separator
   Public Const EOT As String = "EOT"       ' End of marker

   Public Const ZAxis As String = "ZAxis"
   Public Const ZAxisSensor As String = "ZAxisSensor"
   Public Const ZAxisWithoutSensor As String = "ZAxisWithoutSensor"

   Public Const ZOrigin As String = "ZOrigin"

    Public Const Inputs As String = "Inputs"


   Public Const IORead As String = "IORead"
   Public Const IOReadInv As String = "IOReadInv"
   Public Const IOSet As String = "IOSet"
   Public Const IOSetUntil As String = "IOSetUntil"
   Public Const IOReset As String = "IOReset"
   Public Const IOResetUntil As String = "IOResetUntil"

   Public Const Branch As String = "Branch"
   Public Const Jump As String = "Jump"

   ''' <summary>
   ''' The brackets let the constant use the keyword Operator as its name; callers still write
   ''' DataCode.Operator.
   ''' </summary>
   Public Const [Operator] As String = "Operator"
   Public Const OpenGroup As String = "OpenGroup"
   Public Const CloseGroup As String = "CloseGroup"

   Public Const Space As String = "Space"

   ''' <summary>
   '''    hỗ trợ giao tiếp logo với máy chủ
   ''' </summary>
   Public Const AsciiCode As String = "AsciiCode"

   Public Const Delay As String = "Delay"

	Public Const Figure As String = "Figure"
	Public Const Rectangle As String = "Rectangle"
	Public Const Ellipse As String = "Ellipse"
	Public Const Arc As String = "Arc"
	Public Const Line As String = "Line"

	Public Const UCDataReception As String = "UCDataReception"
	Public Const PCDataReception As String = "PCDataReception"

   ''' <summary>
   ''' Separator and FieldSeparator are the only Char members and are different characters, so text
   ''' split on one is not cut by the other.
   ''' </summary>
   Public Const Separator As Char = vbLf

   Public Const FieldSeparator As Char = Chr(12)

#End Region

End Class

''' <summary>
''' Each Shared field holds one value for the whole process. The date, time and device fields have
''' no initializer and stay Nothing until code sets them, while the symbol fields start with their
''' characters. None of them are ReadOnly, so any code can overwrite them, and readers get whatever
''' was last assigned.
''' </summary>
Public Class CCUCodes

   Public Shared YS As String
   Public Shared MS As String
   Public Shared DS As String
   Public Shared JS As String
   Public Shared HS As String

   Public Shared DD As String
   Public Shared MM As String
   Public Shared YYYY As String
   Public Shared YY As String

   Public Shared Y As String

   Public Shared LowerHH As String
   Public Shared LowerMM As String
   Public Shared LowerM As String
   Public Shared LowerSS As String
   Public Shared LowerS As String 'based on second

   Public Shared WW As String
   Public Shared CCC As String

   Public Shared DDMMYYYY As String
   Public Shared DDMMYY As String
   Public Shared hhmmss As String
   Public Shared hhmm As String
   Public Shared DDMMYYYYhhmmss As String
   Public Shared DDMMYYYYhhmm As String

   Public Shared MAC As String
   Public Shared IP As String
   Public Shared SN As String
   Public Shared UN As String
   Public Shared HN As String

   Public Shared CM As String
   Public Shared NM As String

   Public Shared OBarreOblique As String = "Ø"
   Public Shared Euro As String = "€"
   Public Shared Livre As String = "£"
   Public Shared Yen As String = "¥"
   Public Shared TradeMark As String = "™"
   Public Shared Copyright As String = "©"
   Public Shared MarqueDeposee As String = "®"
   Public Shared DoubleQuote As String = Chr(34)
   Public Shared Apostrophe As String = "'"
   Public Shared Quart As String = "¼"
   Public Shared TroisQuart As String = "¾"
   Public Shared PlusMoins As String = "±"
   Public Shared Omega As String = "Ω"
   Public Shared Pi As String = "Π"
   Public Shared DegreCelsius As String = "°C"
   ''' <summary>
   ''' Mu here and DataCode.SymbolMu are written with different characters, so they do not compare
   ''' equal even though they look alike.
   ''' </summary>
   Public Shared Mu As String = "μ"
   Public Shared GuillemetOuvrant As String = "«"
   Public Shared GuillemetFermant As String = "»"
End Class


''' <summary>
''' Counter kinds are plain Integer constants from 0 to 3, not an Enum, so any Integer is accepted
''' where a kind is expected and only these four values name one.
''' </summary>
Public Class TCounterType
   Public Const Numeric As Integer = 0
   Public Const Alphabetic As Integer = 1
   Public Const Alphanumeric As Integer = 2
   Public Const Hexadecimal As Integer = 3
End Class
