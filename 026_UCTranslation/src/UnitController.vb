' Holds the shared state and abstract contract for a controller that turns marking programs into
' instruction strings, and leaves the instruction building, parsing and default-value routines to
' derived classes through MustOverride members. Callers push configuration in through write-only
' properties, most of which write into fields of m_ApplicationParameters, and read it back through
' GetApplicationParams. External marking data reaches m_dtExternalDatabase by one of two paths.
' LoadDatabaseInformations fills it from an OLE DB table chosen by profile.
' LoadMellaroDatabaseInformations fills it from a stored procedure keyed by job number, and it
' must run before StoreMarkingTimeStamp, which reuses the CDatabase object and job number it
' stores.
Imports NorteDor.CGlobalize
Imports System.IO
Imports System.Resources.ResourceManager
Imports System.Math
Imports System.Enum
Imports CommonStructure.GlobalStrings
Imports Communication.CCommunication


Partial Public MustInherit Class UnitController
    Protected bMibetroLornerenMarkingCancel As Boolean = False
    ''' <summary>
    ''' Resources named "UCTranslation.Images" are looked up in the executing assembly when a
    ''' resource is requested, not when this field is created.
    ''' </summary>
    Dim images As New System.Resources.ResourceManager("UCTranslation.Images", System.Reflection.Assembly.GetExecutingAssembly())
    Public m_ZodiacConf As CommonStructure.ZodiacConfiguration
    WriteOnly Property ZodiacConf() As CommonStructure.ZodiacConfiguration
        Set(ByVal value As CommonStructure.ZodiacConfiguration)
            ' Only the reference is stored, so later changes to the caller's configuration object
            ' are seen here as well.
            Me.m_ZodiacConf = value
        End Set
    End Property
    ''' <summary>
    ''' LoadDatabaseInformations overwrites DatabaseCurrentProfile with the name it resolves, so a
    ''' value set here may be replaced by "Default".
    ''' </summary>
    WriteOnly Property SetDatabaseProfile() As String
        Set(ByVal value As String)
            Me.m_ApplicationParameters.DatabaseCurrentProfile = value
        End Set
    End Property
    WriteOnly Property BraroviaCurrentLine() As String()
        Set(ByVal value As String())
            ' Arrays are reference types, so the caller's array itself is stored and not a copy of
            ' it.
            Me.m_ApplicationParameters.Brarovia.CurrentLine = value
        End Set
    End Property
    WriteOnly Property BelbefenDatas() As String()
        Set(ByVal value As String())
            Me.m_ApplicationParameters.Belbefen.Datas = value
        End Set
    End Property
    WriteOnly Property DatabaseProfiles() As CommonStructure.DatabaseProfileStruct()
        Set(ByVal value As CommonStructure.DatabaseProfileStruct())
            Me.m_ApplicationParameters.DatabaseProfiles = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the parameters after the setters above and LoadDatabaseInformations have written
    ''' into them.
    ''' </summary>
    ReadOnly Property GetApplicationParams() As CommonStructure.ApplicationParameters
        Get

            Return Me.m_ApplicationParameters

        End Get
    End Property


#Region "Marking management"
    ''' <summary>
    ''' A VB array bound of 9 gives ten elements, indexed 0 to 9.
    ''' </summary>
    Public iCountersEOBIncrement(9) As Integer
    ''' <summary>
    ''' A bound of 4 gives five elements, indexed 0 to 4.
    ''' </summary>
    Public iFileCountersEOBIncrement(4) As Integer
    Public strMarkingData As String
#End Region

#Region "Translations and Datamatrix Characterictics"


    Protected Globalizer As New NorteDor.CGlobalize()
    Protected m_ApplicationParameters As CommonStructure.ApplicationParameters
    Protected bModeFusion As Boolean = False
    ''' <summary>
    ''' Starts as "Latin1" until a caller or derived class changes it.
    ''' </summary>
    Protected m_TableName As String = "Latin1"
    Protected m_tbTranslation As New DataTable
    Protected m_daTranslation As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Entry 0 is "Auto". It is followed by 24 square sizes from 10 to 144 and then six rectangular
    ''' sizes, 31 entries in all.
    ''' </summary>
    Public strDatamatrixDimensions() As String = {"Auto", "10 * 10", "12 * 12", "14 * 14", "16 * 16", "18 * 18", "20 * 20", "22 * 22", "24 * 24", "26 * 26", "32 * 32", "36 * 36", "40 * 40", "44 * 44", "48 * 48", "52 * 52", "64 * 64", "72 * 72", "80 * 80", "88 * 88", "96 * 96", "104 * 104", "120 * 120", "132 * 132", "144 * 144", "8 * 18", "8 * 32", "12 * 26", "12 * 36", "16 * 36", "16 * 48"}
    ''' <summary>
    ''' Holds the same "Auto" entry and square sizes as strDatamatrixDimensions but none of its
    ''' rectangular ones, 25 entries in all.
    ''' </summary>
    Public strUIDDatamatrixDimensions() As String = {"Auto", "10 * 10", "12 * 12", "14 * 14", "16 * 16", "18 * 18", "20 * 20", "22 * 22", "24 * 24", "26 * 26", "32 * 32", "36 * 36", "40 * 40", "44 * 44", "48 * 48", "52 * 52", "64 * 64", "72 * 72", "80 * 80", "88 * 88", "96 * 96", "104 * 104", "120 * 120", "132 * 132", "144 * 144"}
    ''' <summary>
    ''' After "Auto" come sizes from 21 to 177 in steps of 4, so entry n for n of 1 or more is (17 +
    ''' 4n) squared, e.g. entry 2 is "25 * 25".
    ''' </summary>
    Public strQRCodeDimensions() As String = {"Auto", "21 * 21", "25 * 25", "29 * 29", "33 * 33", "37 * 37", "41 * 41", "45 * 45", "49 * 49", "53 * 53", "57 * 57", "61 * 61", "65 * 65", "69 * 69", "73 * 73", "77 * 77", "81 * 81", "85 * 85", "89 * 89", "93 * 93", "97 * 97", "101 * 101", "105 * 105", "109 * 109", "113 * 113", "117 * 117", "121 * 121", "125 * 125", "129 * 129", "133 * 133", "137 * 137", "141 * 141", "145 * 145", "149 * 149", "153 * 153", "157 * 157", "161 * 161", "165 * 165", "169 * 169", "173 * 173", "177 * 177"}
    ''' <summary>
    ''' After "Auto" come sizes from 11 to 17 in steps of 2.
    ''' </summary>
    Public strMQRCodeDimensions() As String = {"Auto", "11 * 11", "13 * 13", "15 * 15", "17 * 17"}
    ''' <summary>
    ''' Offers only "Auto", so no explicit size is listed for this symbology.
    ''' </summary>
    Public striQRCodeDimensions() As String = {"Auto"}
    Public strGridMatrixCodeDimensions() As String = {"Auto"}
    ''' <summary>
    ''' Holds four orientation names, indexed 0 to 3 in the order shown.
    ''' </summary>
    Public strOrientation() As String = {"Normal", "Mirror", "Inverted", "Reflected"}
#End Region

#Region "Variables in PC"
    Public strVarInPcVariableNumber() As String
    Public strVarInPcBatch() As String
    Public strVarinPcComments() As String
    Public CurrentVarInPc As Integer
    Public MarkingsCount As Integer
#End Region

#Region "Counters"

    Public strCountersTypes() As String
    Public strCountersBatchTypes() As String
    Public strCountersIncrementTypes() As String
    Public strCountersRAZTypes() As String

#End Region


#Region "Syntaxes"


    Protected ActionSyntaxDescription() As Syntax
    Protected TextSyntaxDescription() As Syntax
    Protected FormatSyntax As String
    Protected FormatSyntaxParametersReplace As String
    Protected FormatTextCodeArray() As String
    Protected FormatActionCodeArray() As String
    Protected RENRENIA() As RENRENIADescription
    Public RazSyntax As RazStruct

#End Region

#Region "PC Logic"
    Protected TextMatches() As structTextMatches
    Protected LastValues As LastValuesStruct
    Protected bStopReading As Boolean
    Protected bPCMarkOrder As Boolean
    Protected bPCCancelOrder As Boolean
    Protected bMarkingPaused As Boolean
#End Region

#Region "Communications"
    Protected strCBVariableFromRS232() As String
    Protected iRS232DataReception As Integer

#End Region

#Region "Read txt file"
    ''' <summary>
    ''' Starts False and is public, so any holder of the controller can read or set it.
    ''' </summary>
    Public bExternalDatabaseEOF As Boolean = False
    Protected m_tbDataToMark As New DataTable
    Private m_colDataToMark As New Collection
    Private m_strFilePath As String
    Private m_iNumberOfMarkings As Integer

    ''' <summary>
    ''' The setter replaces the whole table reference, so any earlier reference to the old table no
    ''' longer sees the new data.
    ''' </summary>
    Property tbDataToMark() As DataTable
        Get
            Return m_tbDataToMark
        End Get
        Set(ByVal value As DataTable)
            m_tbDataToMark = value
        End Set
    End Property

    Property FilePath() As String
        Get
            Return m_strFilePath
        End Get
        Set(ByVal value As String)
            m_strFilePath = value
        End Set
    End Property

    Property NumberOfMarkings() As Integer
        Get
            Return m_iNumberOfMarkings
        End Get
        Set(ByVal value As Integer)
            m_iNumberOfMarkings = value
        End Set
    End Property
#End Region

#Region "Instance Variables"
    Public m_CUStatus As CUStatus
    Public m_FileToTransfer As FileToTransfer
    Public m_CommunicationPort As Communication.GenericCommunication
    Public m_Machine As CommonStructure.Machine
    Public m_PCConfiguration As CommonStructure.PCVariables

    ''' <summary>
    ''' Reads iStatus from m_CUStatus. The two properties below read strLastCodeFromCU and
    ''' iLineError from the same object.
    ''' </summary>
    ReadOnly Property CUState() As Integer
        Get
            Return m_CUStatus.iStatus
        End Get
    End Property

    ReadOnly Property LastCode() As String
        Get
            Return m_CUStatus.strLastCodeFromCU
        End Get
    End Property

    ReadOnly Property LineError() As Integer
        Get
            Return m_CUStatus.iLineError
        End Get
    End Property
#End Region

#Region "Database"
    ''' <summary>
    ''' The database methods below read the columns "DatabaseSource", "DatabaseStoredProcedureName"
    ''' and "DatabaseStoredUpdateProcedureName" from this row and write "DatabaseCurrentRow" into
    ''' it.
    ''' </summary>
    Protected m_dtrDatabaseInformation As DataRow
    ''' <summary>
    ''' Both loaders fill this table. Reset clears its rows and its schema, so each load starts from
    ''' an empty table.
    ''' </summary>
    Protected m_dtExternalDatabase As New DataTable
    Protected MellaroDatabase As Database.CDatabase
    Protected MellaroDataAdapter As New OleDb.OleDbDataAdapter
    Protected MellaroSerialNumber As String
    Protected MellaroJobNumber As String
    Protected bExternalDatabase As Boolean
    Protected bFusionModeUsedInMarkingFile As Boolean
    ''' <summary>
    ''' Holds the index of the last row rather than the row count, e.g. 3 loaded rows give 2. An
    ''' empty result or a failed OLE DB load gives -1.
    ''' </summary>
    Protected iExternalDatabaseNumberOfRows As Integer
    Public strCurrentDatabaseKeyValue As String
    Public bUserStopDatabaseAccess As Boolean
    Protected bBlankKeyValue As Boolean
    Protected m_tbKeysUsed As New DataTable
    Protected bDoubleKey As Boolean

    Protected m_colBlockIndexation As Collection
    ''' <summary>
    ''' Bounds of 25, 35 and 15 give arrays of 26, 36 and 16 elements.
    ''' </summary>
    Private strCaracAlphabetic(25) As String
    Private strCaracAlphanumeric(35) As String
    Private strCaracHexadecimal(15) As String

    ''' <summary>
    ''' Returns True only when the profile, or the "Default" fallback, is found with a non-empty
    ''' FilePath and the table loads. It returns False when there are no profiles, when neither name
    ''' is found, when FilePath is empty, or when the load throws.
    ''' </summary>
    Public Function LoadDatabaseInformations(ByVal strProfile As String) As Boolean
        If m_ApplicationParameters.DatabaseProfiles Is Nothing Then
            Return False
        End If

        Dim iProfileIndex As Integer = -1
        ' Runs at most twice, once for the requested name and once for "Default". For example, a
        ' request for "Line2" with only "default" present fails the first pass, matches on the
        ' second pass and leaves strProfile as "Default".
        Do
            For i As Integer = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
                ' Profile names are registry key names, compared without case as the registry
                ' does (Mono's registry hands them back in lower case, "default").
                If String.Compare(m_ApplicationParameters.DatabaseProfiles(i).Name, strProfile, True) = 0 Then
                    iProfileIndex = i
                    Exit For
                End If
            Next
            If iProfileIndex <> -1 Then
                Exit Do
            End If
            ' Stops the loop when the "Default" pass also finds nothing, so a missing default
            ' profile ends in False and the loop does not run again.
            If strProfile = "Default" Then
                Return False
            End If
            strProfile = "Default"
        Loop

        ' The name stored is the one that matched as written by the caller, or "Default", and not
        ' the spelling held in the profile array.
        m_ApplicationParameters.DatabaseCurrentProfile = strProfile

        ' With no file path the table is emptied and False is returned.
        ' iExternalDatabaseNumberOfRows is left as it was in this branch.
        If m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath = String.Empty Then
            m_dtExternalDatabase.Reset()
            Return False
        Else
            m_dtExternalDatabase.Reset()
            Try
                ' The connection is never opened here. DataAdapter.Fill opens a closed connection
                ' for the fill and closes it afterwards.
                Dim conn As New OleDb.OleDbConnection(Database.CDatabase.BuildConnectionString(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider, m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Password, m_ApplicationParameters.DatabaseProfiles(iProfileIndex).User, m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath, m_ApplicationParameters.DatabaseProfiles(iProfileIndex).IncludeFirstRow, ""))
                Dim cmd As OleDb.OleDbCommand
                Dim adapter As New OleDb.OleDbDataAdapter

                ' Providers 2 and 3 get the table name in brackets with any "]" doubled, e.g. My
                ' Table becomes [My Table] and a]b becomes [a]]b]. Other providers get the name
                ' exactly as configured.
                Select Case m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider
                    Case 2
                        cmd = New OleDb.OleDbCommand("SELECT * FROM [" & m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table.Replace("]", "]]") & "]", conn)
                    Case 3
                        cmd = New OleDb.OleDbCommand("SELECT * FROM [" & m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table.Replace("]", "]]") & "]", conn)
                    Case Else
                        cmd = New OleDb.OleDbCommand("SELECT * FROM " & m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table, conn)
                End Select

                ' Sets the wait for the SELECT to 30 seconds before the command fails into the
                ' Catch below.
                cmd.CommandTimeout = 30
                adapter.SelectCommand = cmd
                ' AddWithKey copies primary key information into the filled table's schema.
                ' Passthrough keeps the source column names unmapped.
                adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                adapter.MissingMappingAction = MissingMappingAction.Passthrough
                ' BeginLoadData suspends notifications, index upkeep and constraints during Fill.
                ' EndLoadData turns them back on and checks constraints, so a constraint failure
                ' lands in the Catch.
                m_dtExternalDatabase.BeginLoadData()
                adapter.Fill(m_dtExternalDatabase)
                m_dtExternalDatabase.EndLoadData()
                iExternalDatabaseNumberOfRows = m_dtExternalDatabase.Rows.Count - 1
            Catch ex As Exception
                ' Reset discards any partial load. EndLoadData then takes the table out of load
                ' mode so later loads and edits behave normally.
                m_dtExternalDatabase.Reset()
                m_dtExternalDatabase.EndLoadData()
                iExternalDatabaseNumberOfRows = -1
                Return False
            End Try
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reports problems by showing a message box and raising LastRecordReached instead of returning
    ''' a status. Callers therefore learn of a failure only through that event.
    ''' </summary>
    Public Sub LoadMellaroDatabaseInformations(ByVal JobNumber As String)
        m_dtExternalDatabase.Reset()
        MellaroJobNumber = JobNumber
        Try
            ' Creates a new CDatabase on each call, and StoreMarkingTimeStamp later reuses it.
            MellaroDatabase = New Database.CDatabase(CStr(m_dtrDatabaseInformation("DatabaseSource")))
            ' The DBNull test has to come first because CStr throws on DBNull, and OrElse skips
            ' CStr when the value is null. A name that is only spaces also counts as missing.
            If m_dtrDatabaseInformation("DatabaseStoredProcedureName").GetType() Is GetType(DBNull) OrElse CStr(m_dtrDatabaseInformation("DatabaseStoredProcedureName")).Trim() = "" Then
                MsgBox("Value Lookup SQL not define in the database configuration", MsgBoxStyle.Critical, "Problem on database's configuration")
                RaiseEvent LastRecordReached()
                Exit Sub
            End If
            ' The job number is passed as the procedure's argument and the result rows fill
            ' m_dtExternalDatabase.
            MellaroDatabase.ExecuteDatabaseStoredProcedure2DataTable(m_dtExternalDatabase, CStr(m_dtrDatabaseInformation("DatabaseStoredProcedureName")), JobNumber)
            ' Gives -1 when the procedure returns nothing, the same sentinel the OLE DB loader
            ' uses on failure.
            iExternalDatabaseNumberOfRows = m_dtExternalDatabase.Rows.Count - 1
            ' No Exit Sub here, so an empty result still raises the event and then resets the
            ' current row below.
            If m_dtExternalDatabase.Rows.Count = 0 Then
                MsgBox("No job number in the database for this marking file", MsgBoxStyle.Exclamation, "No job number found")
                RaiseEvent LastRecordReached()
            End If
            ' Sets reading back to the first row on every successful call, even when no rows came
            ' back.
            m_dtrDatabaseInformation("DatabaseCurrentRow") = 0
        Catch ex As Exception
            ' Any exception, including a DBNull DatabaseSource failing CStr, is shown as its own
            ' message and then treated as the end of the records.
            MsgBox(ex.Message)
            RaiseEvent LastRecordReached()
        End Try
    End Sub

    ''' <summary>
    ''' This runs the update procedure named in DatabaseStoredUpdateProcedureName with the time
    ''' stamp, the job number and the serial number. It needs LoadMellaroDatabaseInformations to
    ''' have run first, so that MellaroDatabase and MellaroJobNumber are set. A missing procedure
    ''' name raises LastRecordReached and nothing is written.
    ''' </summary>
    Public Sub StoreMarkingTimeStamp(ByVal iRowNumber As Integer)
        If m_dtrDatabaseInformation("DatabaseStoredUpdateProcedureName").GetType() Is GetType(DBNull) OrElse CStr(m_dtrDatabaseInformation("DatabaseStoredUpdateProcedureName")).Trim() = "" Then
            MsgBox("Time Stamp SQL not define in the database configuration", MsgBoxStyle.Critical, "Problem on database's configuration")
            RaiseEvent LastRecordReached()
        Else
            Dim strTimeStamp As String
            ' Parts are written without zero padding, so day 5, month 3, hour 9, minute 7 and
            ' second 3 give "5/3/" followed by the year and then " 9:7:3".
            strTimeStamp = Now.Date.Day.ToString() & "/" & Now.Date.Month.ToString() & "/" & Now.Date.Year.ToString() & " " & Now.Hour.ToString() & ":" & Now.Minute.ToString() & ":" & Now.Second.ToString()
            ' Passes the procedure name, the time stamp, the job number from the last Mellaro
            ' load, and whatever MellaroSerialNumber holds at that moment.
            MellaroDatabase.ExecuteNonStoredQuery(CStr(m_dtrDatabaseInformation("DatabaseStoredUpdateProcedureName")), strTimeStamp, MellaroJobNumber, MellaroSerialNumber)
        End If
    End Sub

    ReadOnly Property DatabaseInformation() As DataRow
        Get
            Return m_dtrDatabaseInformation
        End Get
    End Property

    Property DatabaseKeysUsed() As DataTable
        Get
            Return m_tbKeysUsed
        End Get
        Set(ByVal value As DataTable)
            m_tbKeysUsed = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_daDatabaseKeysUsed, which is declared further down. In VB a field's position in
    ''' the class does not matter.
    ''' </summary>
    Property daDatabaseKeysUsed() As OleDb.OleDbDataAdapter
        Get
            Return m_daDatabaseKeysUsed
        End Get
        Set(ByVal value As OleDb.OleDbDataAdapter)
            m_daDatabaseKeysUsed = value
        End Set
    End Property


#End Region

#Region "Engine parameters"

    ''' <summary>
    ''' A new controller starts as not virtual, as master of the connection, and in the writing mode
    ''' whose enum value is 0.
    ''' </summary>
    Public bVirtualCU As Boolean = False
    Public bConnectionIsMaster As Boolean = True
    Public m_Mode As CommonStructure.RENRENIAWritingMode = 0

    Public SeldelioMode As CommonStructure.SeldelioSP19074Modes

    ''' <summary>
    ''' Last date when marking was launched
    ''' </summary>
    ''' <remarks>
    ''' Its format has to respect local format
    ''' </remarks>
    Public strMarkingLaunchDate As String

    ''' <summary>
    ''' Last time when marking was launched
    ''' </summary>
    ''' <remarks>
    ''' Its format has to respect local format
    ''' </remarks>
    Public strMarkingLaunchTime As String

#End Region

#Region "Simulation parameters"
    ''' <summary>
    ''' Unlike the other tables, m_tbDatabaseInfos is not created with New, so this returns Nothing
    ''' until the setter assigns a table.
    ''' </summary>
    Property DatabaseInfos() As DataTable

        Get
            Return m_tbDatabaseInfos
        End Get
        Set(ByVal value As DataTable)
            m_tbDatabaseInfos = value
        End Set

    End Property
    Property daDatabaseInfos() As OleDb.OleDbDataAdapter

        Get
            Return m_daDatabaseInfos
        End Get
        Set(ByVal value As OleDb.OleDbDataAdapter)
            m_daDatabaseInfos = value
        End Set

    End Property
    Protected m_tbDatabaseInfos As DataTable
    Protected m_daDatabaseInfos As New OleDb.OleDbDataAdapter
    Private m_daDatabaseKeysUsed As New OleDb.OleDbDataAdapter
    Protected eSimulationMode As CommonStructure.SimulationEnum
    Property SimulationMode() As CommonStructure.SimulationEnum
        Get
            Return eSimulationMode
        End Get
        Set(ByVal value As CommonStructure.SimulationEnum)
            eSimulationMode = value
        End Set
    End Property
#End Region

#Region " Events management "

#Region " Events on marking "
    ''' <summary>
    ''' These events belong to this class, so only code inside it can raise them, while derived
    ''' classes and callers subscribe.
    ''' </summary>
    Public Event CUIndependentMode As CUIndependentModeEventHandler
    Public Event HeadNotAtOrigins As HeadNotAtOriginsEventHandler
    Public Event WaitingForProgrammation As WaitingForProgrammationEventHandler
    Public Event ProgramUploaded As ProgramUploadedEventHandler
    Public Event CUReadyToMark As CUReadyToMarkEventHandler

    ''' <summary>
    ''' Each manager looks up strings by key in its own embedded resource set of the executing
    ''' assembly, split into answers, diagnostics, solutions and general strings.
    ''' </summary>
    Protected AnswersStrings As System.Resources.ResourceManager = New System.Resources.ResourceManager("UCTranslation.Answers", System.Reflection.Assembly.GetExecutingAssembly())
    Protected DiagnosticsStrings As System.Resources.ResourceManager = New System.Resources.ResourceManager("UCTranslation.Diagnostics", System.Reflection.Assembly.GetExecutingAssembly())
    Protected SolutionsStrings As System.Resources.ResourceManager = New System.Resources.ResourceManager("UCTranslation.Solutions", System.Reflection.Assembly.GetExecutingAssembly())
    Protected Strings As System.Resources.ResourceManager = New System.Resources.ResourceManager("UCTranslation.Strings", System.Reflection.Assembly.GetExecutingAssembly())

#End Region

#End Region

#Region " Variables from DB "
    Public IArResultGetCUStatus As System.IAsyncResult
    Public tbFilesInformations As New DataTable
    Public dtrFileInformations As DataRow
    Public tbBlocks As New DataTable
    Public tbCounters As New DataTable
    Public tbVariables As New DataTable
#End Region

#Region " Binary Functions "
    ''' <summary>
    ''' Declare binds these names to functions exported by the native TLBINF32 library, and the
    ''' binding resolves on the first call. LoByte and HiByte map to its lobyte and hibyte entries.
    ''' </summary>
    Private Declare Function LoByte Lib "TLBINF32" Alias "lobyte" (ByVal Word As Integer) As Byte
    Private Declare Function HiByte Lib "TLBINF32" Alias "hibyte" (ByVal Word As Integer) As Byte
    Private Declare Function loword Lib "TLBINF32" (ByVal DWord As Long) As Integer
    Private Declare Function hiword Lib "TLBINF32" (ByVal DWord As Long) As Integer
#End Region

#Region " MustOverride "

    ''' <summary>
    ''' Derived classes must implement every MustOverride member below, which is why the class
    ''' itself is MustInherit.
    ''' </summary>
    Public MustOverride Sub SetBoundsAccordingToUnits()
    Public MustOverride Function InstrDatamatrixCaracteristics(ByVal sngAngle As Single, ByVal byteLines As Byte, ByVal byteColumns As Byte, ByVal byteSimY As Byte, ByVal bLtcpp As Boolean) As String
    Public MustOverride Function InstrDatamatrixSpeed(ByVal sngSpeed As Single) As String
    Public MustOverride Function InstrDatamatrixMarking(ByVal strText As String) As String
    Public MustOverride Function SetCounter(ByVal iNumCounter As Integer, ByVal CounterType As String, ByVal Encours As String, ByVal Debut As String, ByVal Fin As String, ByVal Increment As Integer, ByVal Lot As String, ByVal RAZDateTime As String) As String
    Public MustOverride Function GetCounter(ByVal iNumCounter As Integer) As String
    ''' <summary>
    ''' Every argument is optional, so a call with none uses the defaults shown, such as 99 for
    ''' month, day, hour and minutes and -1 for the weekday.
    ''' </summary>
    Public MustOverride Function BuildResetstringValue(Optional ByVal iActivated As Char = "0"c, Optional ByVal iTimeValid As Integer = 0, Optional ByVal iInput As Integer = 0, Optional ByVal iMonthValue As Integer = 99, Optional ByVal iDayValue As Integer = 99, Optional ByVal iHourValue As Integer = 99, Optional ByVal iMinutesValue As Integer = 99, Optional ByVal iWeekDayValue As Integer = -1, Optional ByVal bShift As Boolean = False, Optional ByVal i64DateDiff As Int64 = 0) As String
    Public MustOverride Function instrSetShift() As String
    Public MustOverride Function instrGetShift() As String
#End Region

#Region " DMC Functions "
    Public MustOverride Function instrDMCSpeed(ByVal sngMarkingSpeed As Single, ByVal sngMovingSpeed As Single) As String
    Public MustOverride Function instrDMCAcceleration(ByVal sngAcceleration As Single) As String
    Public MustOverride Function instrDMCActivation() As String
    Public MustOverride Function instrDMCDesactivation() As String
    Public MustOverride Function instrDMCOpenMandrel() As String
    Public MustOverride Function instrDMCCloseMandrel() As String
    Public MustOverride Function instrDMCAbsoluteMoving(ByVal strAngle As String) As String
    Public MustOverride Function instrDMCRelativeMoving(ByVal strAngle As String) As String
    Public MustOverride Function instrDMCOrigin() As String
    Public MustOverride Function instrDMCRotateUntilInput(ByVal strInput As String, ByVal strDirection As String) As String
#End Region

#Region " Syntax manipulation "

    'Interpret the code UC. It converts an FOR code in a ROS code, or a RENRENIA code in a FOR code.

    Public MustOverride Sub CodeInterpretation(ByVal strUCCode As String)

#End Region

#Region " File manipulation "

    ''' <summary>
    ''' Actually launch the read on the CU's current buffer
    ''' </summary>
    ''' <remarks>
    ''' This function can be overrided to find information at any position in the FOR code from the CU.
    ''' </remarks>
    Public MustOverride Sub GetInformationFromCU()

    ''' <summary>
    ''' Convert the program which is displayed on the text to DatabasePrograms
    ''' </summary>
    Public MustOverride Sub ConvertToDatabaseFormat(ByVal strFilePath As String, ByRef dtrFiles As System.Data.DataRow, ByRef tbBlocks As DataTable, ByRef tbCounters As DataTable, ByRef tbFileVariables As DataTable)

    ''' <summary>
    ''' Converts a dataTable in PC mode with all information about the file (written in a database file for example) in a string ready to be wrote in a txt file
    ''' </summary>
    ''' <param name="dtrFile">Information about files (version, name, font definition...)</param>
    ''' <param name="tbBlocks">Information about the blocks to mark (text, level D, Matrix...)</param>
    ''' <param name="tbCounters">Information about counters start value, end value, increment...</param>
    ''' <param name="strFilePath">Full path for the file</param>
    ''' <param name="bSave">True if we are acutally saving a file, False otherwise</param>
    ''' <returns>The renrenia code as a table of lines.</returns>
    Public MustOverride Function ConvertToTextFileFormat(ByVal dtrFile As DataRow, ByVal tbBlocks As DataTable, ByVal tbCounters As DataTable, ByVal tbFileVariables As DataTable, ByVal strFilePath As String, ByVal bSave As Boolean, Optional ByVal bInterpretExternalData As Boolean = False, Optional ByVal iBlockNumber As Integer = -1) As String()
    ''' <summary>
    ''' Receives the array ByRef, so an implementation may replace the caller's array and not only
    ''' its elements.
    ''' </summary>
    Public MustOverride Sub GetSpeedsvalues(ByRef strCaracteristics As String())

#End Region

#Region " Label Head Engraving Machine Management "

    ''' <summary>
    ''' Decode the received string and label the data in the interpreted string.
    ''' </summary>
    ''' <remarks>
    ''' This function is intended to use with a label Head Engraving Machine.
    ''' </remarks>
    Public MustOverride Sub DECODE_EV()

    ''' <summary>
    ''' Set the default values of every variables of the datatable entered. 
    ''' It affects the default values of the information about the file
    ''' </summary>
    ''' <param name="tbInfo">Datatable on which the file information we want is stored.</param>  
    Public MustOverride Sub tbFileInformationsDefaultValues(ByRef tbInfo As DataTable)


    ''' <summary>
    ''' Set the default values of every variables of the datatable entered. 
    ''' It affects the default values of the information about the blocks
    ''' </summary>
    ''' <param name="tbBlocks">Datatable on which the blocks information we want is stored.</param>  
    Public MustOverride Sub tbBlocksDefaultValues(ByRef tbBlocks As DataTable)

    ''' <summary>
    ''' Set the default values of every variables of the datatable entered. 
    ''' It affects the default values of the information about counters.
    ''' </summary>
    ''' <param name="tbCounters">Datatable on which the counters information we want are stored.</param>  
    Public MustOverride Sub tbCountersDefaultValues(ByRef tbCounters As DataTable)

#End Region

#Region " Variables management "

    ''' <summary>
    ''' Set the default values of every variables of the datatable entered. 
    ''' </summary>
    ''' <param name="tbVariables">Datatable on which the variables information we want are stored.</param>  
    Public MustOverride Sub tbVariablesDefaultValues(ByRef tbVariables As DataTable)


#End Region

End Class
