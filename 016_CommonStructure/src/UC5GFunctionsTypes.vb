''' <summary>
''' Holds the upper-case type strings for the function blocks, one for each member of
''' UC5GFunctionsNames with the same member name. Most are the display name upper-cased with spaces
''' removed; for example, "Set Output" becomes "SETOUTPUT".
''' </summary>
Public Class UC5GFunctionsTypes

#Region "Functions types"

   Public Const Add As String = "ADD"
   Public Const Branch As String = "BRANCH"
   Public Const CsvList As String = "CSVLIST"
   Public Const CsvTable As String = "CSVTABLE"
   Public Const DefaultFunction As String = "DEFAULTBLOCK"
   Public Const Delay As String = "DELAY"
   Public Const DialogYesNo As String = "DIALOGYESNO"
   Public Const FTPGetFile As String = "FTPGETFILE"
   Public Const GoToBlock As String = "GOTOBLOCK"
   ''' <summary>
   ''' IfFunction, DefaultFunction and VarRENRENIA break that pattern ("IFFUNCTION", "DEFAULTBLOCK",
   ''' "VARTML"), so converting between the two classes must go by member, not by reshaping the
   ''' text.
   ''' </summary>
   Public Const IfFunction As String = "IFFUNCTION"
   Public Const Offset As String = "OFFSET"
   Public Const PNChuck As String = "PNCHUCK"
   Public Const SetOutput As String = "SETOUTPUT"
   Public Const VarBranch As String = "VARBRANCH"
   Public Const VarCounter As String = "VARCOUNTER"
   Public Const VarIn As String = "VARIN"
   Public Const VarInPc As String = "VARINPC"
   Public Const VarSet As String = "VARSET"
   Public Const VarOut As String = "VAROUT"
   Public Const VarRENRENIA As String = "VARTML"
   Public Const VarXY As String = "VARXY"
   Public Const WaitInput As String = "WAITINPUT"
   Public Const WriteLine As String = "WRITELINE"

#End Region
   
End Class
