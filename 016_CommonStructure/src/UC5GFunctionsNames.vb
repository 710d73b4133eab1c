''' <summary>
''' Holds the display names of the function blocks, several with spaces, such as "GoTo Block".
''' UC5GFunctionsTypes has a constant with the same member name for each one, giving its upper-case
''' type string.
''' </summary>
Public Class UC5GFunctionsNames

#Region "Functions names "

   Public Const Add As String = "Add"
   Public Const Branch As String = "Branch"
   Public Const CsvList As String = "CsvList"
   Public Const CsvTable As String = "CsvTable"
   ''' <summary>
   ''' DefaultFunction's name is "Fault" while its type is "DEFAULTBLOCK", so a name cannot be
   ''' turned into a type by upper-casing it.
   ''' </summary>
   Public Const DefaultFunction As String = "Fault"
   Public Const Delay As String = "Delay"
   Public Const DialogYesNo As String = "DialogYesNo"
   Public Const FTPGetFile As String = "FTP Get File"
   Public Const GoToBlock As String = "GoTo Block"
   Public Const IfFunction As String = "If"
   Public Const Offset As String = "Offset"
   Public Const PNChuck As String = "PN Chuck"
   Public Const SetOutput As String = "Set Output"
   Public Const VarBranch As String = "Var Branch"
   Public Const VarCounter As String = "Var Counter"
   Public Const VarIn As String = "Var In"
   Public Const VarInPc As String = "Var In PC"
   Public Const VarSet As String = "Var Set"
   Public Const VarOut As String = "Var Out"
   Public Const VarRENRENIA As String = "Var RENRENIA"
   Public Const VarXY As String = "Var XY"
   Public Const WaitInput As String = "Wait Input"
   Public Const WriteLine As String = "Write Line"

#End Region

End Class
