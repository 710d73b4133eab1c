' Checks and sets up connections to the control units listed in a database table. Settings come
' from the database through CDatabase: GetRegisteredCU fills RegisteredCU, and the private loaders
' fill one unit's I/O names and DMC parameters. CheckConnection then opens each unit's RS-232 port
' or TCP/IP link, lets GenericUC build the Uc object, and copies the row's columns into its
' Machine settings. When a unit is inactive or can't be opened, an offline Machine is built from
' the same row and handed to GenericUC instead. DatabasePath must be set before any loader runs,
' because each loader creates its own CDatabase from it.
Imports System.Data
Imports System.Data.OleDb
Imports NorteDor
Imports CommonStructure
Imports Communication
Imports UCTranslation
Imports Database

Public Class CConnection

#Region "Variables"
    ''' <summary>
    ''' Filled by GetRegisteredCU and returned by dtRegisteredCU as the same table object, which
    ''' each GetRegisteredCU call clears and refills.
    ''' </summary>
    Private RegisteredCU As DataTable = New DataTable
    ''' <summary>
    ''' Scratch table of board/number-to-name rows for one unit; GetCUIONames refills it and the
    ''' single-row CheckConnection reads it to name I/O card inputs and outputs.
    ''' </summary>
    Private CUIONames As DataTable = New DataTable
    ''' <summary>
    ''' Scratch table of DMC settings for one unit; GetCUDmcParameters refills it, and the
    ''' single-row CheckConnection reads only its first row.
    ''' </summary>
    Private CUDmcParameters As DataTable = New DataTable
    ''' <summary>
    ''' Every loader builds a fresh CDatabase from this path, so it must be set through DatabasePath
    ''' before GetRegisteredCU or either private loader is called.
    ''' </summary>
    Private m_strDatabasePath As String
    ''' <summary>
    ''' Source of the localized text shown in the port-busy dialogs.
    ''' </summary>
    Private Globalizer As CGlobalize = New CGlobalize

    ''' <summary>
    ''' Passed unchanged to every GenericUC built here; its DataPath is also the root folder for the
    ''' font and logo lookups in the table overload.
    ''' </summary>
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters
#End Region

#Region "Properties"
    Public Property DatabasePath() As String
        Get
            DatabasePath = m_strDatabasePath
        End Get
        Set(ByVal Value As String)
            m_strDatabasePath = Value
        End Set
    End Property

    Public ReadOnly Property dtRegisteredCU() As DataTable
        Get
            dtRegisteredCU = RegisteredCU
        End Get
    End Property


#End Region


#Region "Methods"

    ''' <summary>
    ''' Only stores the parameters; the database path is set separately through DatabasePath.
    ''' </summary>
    Public Sub New(ByVal oApplicationParameters As CommonStructure.ApplicationParameters)
        m_ApplicationParameters = oApplicationParameters
    End Sub

    ''' <summary>
    ''' Clears first so rows from an earlier call are not kept; a False result from the database
    ''' call is turned into an exception rather than returned.
    ''' </summary>
    Public Sub GetRegisteredCU()
        RegisteredCU.Clear()
        Dim CU As CDatabase = New CDatabase(m_strDatabasePath)
        If CU.GetAllConnectedMachines(RegisteredCU) = False Then
            Throw New Exception("Error in GetAllConnectedMachines")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for one unit's I/O names, selected by the unit's Name value.
    ''' </summary>
    Private Sub GetCUIONames(ByVal strName As String)
        CUIONames.Clear()
        Dim Database As CDatabase = New CDatabase(m_strDatabasePath)
        If Database.GetCUIONames(CUIONames, strName) = False Then
            Throw New Exception("Error in GetCUIONames")
        End If
    End Sub

    ''' <summary>
    ''' The table is named and handed to DataTableInitialisation with a new adapter before
    ''' GetCUDmcParameters fills it; a False result throws.
    ''' </summary>
    Private Sub GetCUDmcParameters(ByVal strName As String)
        CUDmcParameters.Clear()
        Dim oCdatabase As CDatabase = New CDatabase(m_strDatabasePath)
        Dim oDbAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        CUDmcParameters.TableName = "TCCUDmc"
        oCdatabase.DataTableInitialisation(CUDmcParameters, oDbAdapter, Nothing, Nothing)
        If oCdatabase.GetCUDmcParameters(CUDmcParameters, strName) = False Then
            Throw New Exception("Error in GetCUDmcParameters")
        End If
    End Sub

    Public Sub CheckRegisteredConnections(ByRef UC() As Uc, Optional ByVal strDatabasePath As String = "")
    End Sub

    ''' <summary>
    ''' Sets up one unit from one database row and handles only RS-232; for any other CommType
    ''' nothing runs and the default False is returned. On an open port it builds a GenericUC and
    ''' loads the unit's I/O names and DMC parameters. It then builds an offline Machine when UC is
    ''' Nothing, or otherwise updates the existing UC's Machine.
    ''' </summary>
    Public Function CheckConnection(ByVal CU2Verify As DataRow, ByRef UC As Uc) As Boolean
        Dim oMachine As CommonStructure.Machine
        Dim oGenericUC As GenericUC

        Select Case CU2Verify.Item("CommType")
            'RS-232 Connection
            Case CommonStructure.CommType.RS232
                Dim RS232 As CRs232 = New CRs232
                ' open returns False when the port named by CommParameters can't be taken, which
                ' leads to the retry dialog further down.
                If RS232.open(CU2Verify("CommParameters")) = True Then

                    UC.m_Machine.Name = CU2Verify("Name")
                    oGenericUC = New GenericUC(RS232, UC, m_ApplicationParameters, CU2Verify("Units"), "", 100)

                    ' Both loaders must run before the update branch, which reads CUIONames and
                    ' the first row of CUDmcParameters; either loader throws if its database call
                    ' fails.
                    GetCUIONames(CU2Verify("Name"))
                    GetCUDmcParameters(CU2Verify("Name"))

                    If UC Is Nothing Then


                        oMachine.Connected = False
                        oMachine.Id = CU2Verify("Id")
                        oMachine.Version = CU2Verify("Version")
                        ' Version is kept both as stored and converted to Single; for example, a
                        ' stored "4.1" becomes 4.1 where the culture uses a dot as decimal
                        ' separator.
                        oMachine.iVersion = Convert.ToSingle(CU2Verify("Version"))
                        oMachine.Name = CU2Verify("Name")
                        oMachine.CommType = CU2Verify("CommType")
                        oMachine.CommParameters = CU2Verify("CommParameters")

                        oMachine.OffLimitsControl = CU2Verify("OffLimitsControl")
                        oMachine.CharacterCase = CU2Verify("CharacterCase")

                        oMachine.Serie = CU2Verify("Serial")

                        oMachine.Id = CU2Verify("Id")
                        oMachine.HPGL = CU2Verify("HPGL")
                        oMachine.DMC = CU2Verify("DMC")
                        oMachine.AxeZ = CU2Verify("AXEZ")

                        oMachine.PasX = CU2Verify("PasX")
                        oMachine.PasY = CU2Verify("PasY")
                        oMachine.VmMaxmm = CU2Verify("VmMax")
                        oMachine.VdMaxmm = CU2Verify("VdMax")
                        oMachine.UCBar = CU2Verify("UCBar")
                        oMachine.PCBar = CU2Verify("PCBar")

                        oMachine.InversY = CU2Verify("InversY")
                        oMachine.Matrix = CU2Verify("Matrix")
                        ' EM is True only when EV is 0; EV 1, or any other value, gives False.
                        oMachine.EM = (CU2Verify("EV") = 0)
                        oMachine.CourseXmm = CU2Verify("CourseX")
                        oMachine.CourseYmm = CU2Verify("CourseY")

                        ' These lists are semicolon-separated in this overload, so "1;3;7" gives
                        ' three entries.
                        oMachine.Fonts.Number = CStr(CU2Verify("AvailableFonts")).Split(";")
                        oMachine.Logos.Number = CStr(CU2Verify("AvailableLogos")).Split(";")
                        oMachine.Strokes = CStr(CU2Verify("AvailableStrokes")).Split(";")


                        oGenericUC = New GenericUC(oMachine, UC, m_ApplicationParameters)
                        UC.SetUnit(CU2Verify("Units"))

                        ' The port was only probed in this branch, so it is closed once the
                        ' offline unit is built; the update branch below leaves it open.
                        RS232.Close()
                        CheckConnection = True

                        'Updating connected machine
                    Else


                        ' Only the connection fields are refreshed on an existing unit; the other
                        ' columns of the row are not copied in this branch.
                        UC.m_Machine.Connected = True
                        UC.m_Machine.Name = CU2Verify("Name")
                        UC.m_Machine.CommType = CU2Verify("CommType")
                        UC.m_Machine.CommParameters = CU2Verify("CommParameters")

                        UC.m_Machine.OffLimitsControl = CU2Verify("OffLimitsControl")
                        UC.m_Machine.CharacterCase = CU2Verify("CharacterCase")


                        ' I/O names are applied only when the Machine already has I/O cards.
                        If UC.m_Machine.IOCard Is Nothing = False Then
                            'Update Connected CU Input names 
                            Dim iCard As Integer
                            Dim iInputNumber As Integer
                            For iCard = 0 To UC.m_Machine.IOCard.GetUpperBound(0)
                                For iInputNumber = 0 To UC.m_Machine.IOCard(iCard).InputsCount - 1
                                    ' The filter is built from the card index and input number, so
                                    ' card 1, input 4 gives "BoardName=1 and Number=4". A name is
                                    ' copied only when exactly one row matches (upper bound 0); no
                                    ' match, or duplicate rows, leaves the current name in place.
                                    Dim row() As DataRow = CUIONames.Select("BoardName=" & Convert.ToString(iCard) & " and Number=" & Convert.ToString(iInputNumber))
                                    If row.GetUpperBound(0) = 0 Then
                                        UC.m_Machine.IOCard(iCard).InputName(iInputNumber) = row(0).Item("InputName")
                                    End If
                                Next

                                For iInputNumber = 0 To UC.m_Machine.IOCard(iCard).OutputsCount - 1
                                    ' Outputs use the same BoardName/Number filter as inputs but
                                    ' take the OutputName column of the matching row.
                                    Dim row() As DataRow = CUIONames.Select("BoardName=" & Convert.ToString(iCard) & " and Number=" & Convert.ToString(iInputNumber))
                                    If row.GetUpperBound(0) = 0 Then
                                        UC.m_Machine.IOCard(iCard).OutputName(iInputNumber) = row(0).Item("OutputName")
                                    End If
                                Next
                            Next
                        End If

                        ' Recherche des param DMC
                        UC.m_Machine.DMCParameters.Capteur_origine = CUDmcParameters.Rows(0).Item("Capteur_origine")
                        ' Needs at least one row in CUDmcParameters, since Rows(0) throws on an
                        ' empty table; any further rows are ignored.
                        UC.m_Machine.DMCParameters.AXE = CUDmcParameters.Rows(0).Item("Axe")
                        UC.m_Machine.DMCParameters.Pas_par_tour = CUDmcParameters.Rows(0).Item("Pas_par_tour")
                        UC.m_Machine.DMCParameters.Position = CUDmcParameters.Rows(0).Item("Position")
                        UC.m_Machine.DMCParameters.Rampe = CUDmcParameters.Rows(0).Item("Rampe")
                        UC.m_Machine.DMCParameters.Sens = CUDmcParameters.Rows(0).Item("Sens")
                        UC.m_Machine.DMCParameters.typ_mark = CUDmcParameters.Rows(0).Item("typ_mark")
                        UC.m_Machine.DMCParameters.Vdep = CUDmcParameters.Rows(0).Item("VDep")
                        UC.m_Machine.DMCParameters.Vmar = CUDmcParameters.Rows(0).Item("VMar")
                        CheckConnection = True

                    End If

                Else

                    ' The dialog title shows the port parameters. Only a Retry answer calls this
                    ' method again for the same row, and its result is returned.
                    If MsgBox(Globalizer.GetString("PortAlreadyOpened"), vbQuestion + vbYesNo + vbCritical + vbOKCancel, CU2Verify("CommParameters")) = vbRetry Then
                        'Loop untill Ok or Cancel press
                        CheckConnection = CheckConnection(CU2Verify, UC)
                    Else
                        ' Any answer other than Retry reports failure for this row.
                        CheckConnection = False
                    End If
                End If

            Case CommonStructure.CommType.TCPIP

            Case CommonStructure.CommType.USB
            Case CommonStructure.CommType.WIFI
        End Select

    End Function

    ''' <summary>
    ''' Sets up every slot of UC from the row with the same index in CU2Verify, so the table needs
    ''' at least as many rows as UC has slots. Each active RS-232 or TCP/IP row that opens fills its
    ''' Uc with the row's settings; otherwise an offline Machine is built from the row and handed to
    ''' GenericUC. The result starts False and is set True by each completed row, and the loop
    ''' returns early after a row that leaves it False.
    ''' </summary>
    Public Function CheckConnection(ByVal CU2Verify As DataTable, ByRef UC() As Uc) As Boolean
        Dim UCFactory As GenericUC

        ' Becomes True once any RS-232 row connects; only TCP/IP rows reached after that point
        ' copy it into their offline Machine, so row order matters.
        Dim RS232ActivatedConnection As Boolean = False


        For i As Integer = 0 To UC.GetUpperBound(0)

            ' Stays True unless a link opened and GenericUC produced a Uc; inactive rows, failed
            ' opens and a Nothing Uc all lead to the offline path.
            Dim bUcNotFound As Boolean = True

            Select Case CU2Verify.Rows(i).Item("CommType")
                'RS-232 Connection
                Case CommonStructure.CommType.RS232
                    Dim oMachine As CommonStructure.Machine
                    Dim RS232 As CRs232 = New CRs232

                    ' Active False skips the open attempt and goes straight to the offline path
                    ' below.
                    If CU2Verify.Rows(i).Item("Active") <> False Then   'Enable or disable this CU

                        If RS232.open(CU2Verify.Rows(i).Item("CommParameters")) = True Then
                            ' Unlike the single-row overload, this passes the row's Name and Id to
                            ' the GenericUC constructor.
                            Dim oGenericUC As GenericUC = New GenericUC(RS232, UC(i), m_ApplicationParameters, CU2Verify.Rows(i).Item("Units"), CU2Verify.Rows(i).Item("Name"), Convert.ToInt32(CU2Verify.Rows(i).Item("Id")))

                            If UC(i) Is Nothing = False Then
                                bUcNotFound = False
                                RS232ActivatedConnection = True

                                ' Set Machine parameters
                                UC(i).m_Machine.Connected = True
                                UC(i).m_Machine.Distri = CU2Verify.Rows(i).Item("Distri")
                                UC(i).m_Machine.Id = CU2Verify.Rows(i).Item("Id")
                                UC(i).m_Machine.Name = CU2Verify.Rows(i).Item("Name")
                                UC(i).m_Machine.CommType = CU2Verify.Rows(i).Item("CommType")
                                UC(i).m_Machine.CommParameters = CU2Verify.Rows(i).Item("CommParameters")
                                ' Units starts as "mm" here, and SetUnit applies the row's Units
                                ' column afterwards.
                                UC(i).m_Machine.Units = "mm"
                                UC(i).m_Machine.OffLimitsControl = CU2Verify.Rows(i).Item("OffLimitsControl")
                                UC(i).m_Machine.CharacterCase = CU2Verify.Rows(i).Item("CharacterCase")
                                UC(i).m_Machine.Id = CU2Verify.Rows(i).Item("Id")
                                UC(i).m_Machine.HPGL = CU2Verify.Rows(i).Item("HPGL")
                                UC(i).m_Machine.DMC = CU2Verify.Rows(i).Item("DMC")
                                UC(i).m_Machine.AxeZ = CU2Verify.Rows(i).Item("AXEZ")
                                UC(i).m_Machine.PasX = CU2Verify.Rows(i).Item("PasX")
                                UC(i).m_Machine.PasY = CU2Verify.Rows(i).Item("PasY")
                                UC(i).m_Machine.VmMaxmm = CU2Verify.Rows(i).Item("VmMax")
                                UC(i).m_Machine.VdMaxmm = CU2Verify.Rows(i).Item("VdMax")
                                UC(i).m_Machine.UCBar = CU2Verify.Rows(i).Item("UCBar")
                                UC(i).m_Machine.PCBar = CU2Verify.Rows(i).Item("PCBar")
                                UC(i).m_Machine.InversY = CU2Verify.Rows(i).Item("InversY")
                                UC(i).m_Machine.Matrix = CU2Verify.Rows(i).Item("Matrix")
                                UC(i).m_Machine.EM = (CU2Verify.Rows(i).Item("EV") = 0)
                                ' The Y travel is tied to the X test, so if CourseXmm is already
                                ' 350, both X and Y keep their current values even when CourseYmm
                                ' is 0.
                                If UC(i).m_Machine.CourseXmm = 0 Then  ' update only if is not "Set with EM"
                                    UC(i).m_Machine.CourseXmm = CU2Verify.Rows(i).Item("CourseX")
                                    UC(i).m_Machine.CourseYmm = CU2Verify.Rows(i).Item("CourseY")
                                End If
                                UC(i).m_Machine.Strokes = CStr(CU2Verify.Rows(i).Item("AvailableStrokes")).Split(";")
                                ' The Id ranges map to generations as follows: -100 and below is
                                ' MMP, -99 to -1 is UMP, 0 to 99 is UC4G, and 100 and up is UC5G.
                                ' For example, -150 gives MMP, -5 gives UMP, 42 gives UC4G and 100
                                ' gives UC5G. The last test always holds when reached.
                                If UC(i).m_Machine.Id < -99 Then
                                    UC(i).m_Machine.CUGeneration = CommonStructure.CUGeneration.IM4000_MMP
                                ElseIf UC(i).m_Machine.Id < 0 Then
                                    UC(i).m_Machine.CUGeneration = CommonStructure.CUGeneration.IM4000_UMP
                                ElseIf UC(i).m_Machine.Id < 100 Then
                                    UC(i).m_Machine.CUGeneration = CommonStructure.CUGeneration.UC4G
                                ElseIf UC(i).m_Machine.Id >= 100 Then
                                    UC(i).m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G
                                End If

                                ' SetUnit runs only after all Machine fields are filled.
                                UC(i).SetUnit(CU2Verify.Rows(i).Item("Units"))


                                CheckConnection = True
                            End If

                        End If
                    End If

                    'Updating not connected machine
                    If bUcNotFound = True Then
                        ' The offline Machine is filled from every column of the row, including
                        ' Version, Serial, fonts and logos, which the connected branch does not
                        ' copy.
                        oMachine.Connected = False
                        oMachine.Distri = CU2Verify.Rows(i).Item("Distri")
                        oMachine.Id = CU2Verify.Rows(i).Item("Id")
                        oMachine.Version = CU2Verify.Rows(i).Item("Version")
                        oMachine.iVersion = Convert.ToSingle(CU2Verify.Rows(i).Item("Version"))
                        oMachine.Name = CU2Verify.Rows(i).Item("Name")
                        oMachine.CommType = CU2Verify.Rows(i).Item("CommType")
                        oMachine.CommParameters = CU2Verify.Rows(i).Item("CommParameters")

                        oMachine.OffLimitsControl = CU2Verify.Rows(i).Item("OffLimitsControl")
                        oMachine.CharacterCase = CU2Verify.Rows(i).Item("CharacterCase")

                        ' A DBNull Serial becomes an empty string here; the TCP/IP offline branch
                        ' assigns the column directly.
                        If CU2Verify.Rows(i).Item("Serial") Is System.DBNull.Value Then
                            oMachine.Serie = ""
                        Else
                            oMachine.Serie = CU2Verify.Rows(i).Item("Serial")
                        End If

                        oMachine.Id = CU2Verify.Rows(i).Item("Id")
                        oMachine.HPGL = CU2Verify.Rows(i).Item("HPGL")
                        oMachine.DMC = CU2Verify.Rows(i).Item("DMC")
                        oMachine.AxeZ = CU2Verify.Rows(i).Item("AXEZ")

                        oMachine.PasX = CU2Verify.Rows(i).Item("PasX")
                        oMachine.PasY = CU2Verify.Rows(i).Item("PasY")
                        oMachine.VmMaxmm = CU2Verify.Rows(i).Item("VmMax")
                        oMachine.VdMaxmm = CU2Verify.Rows(i).Item("VdMax")
                        oMachine.UCBar = CU2Verify.Rows(i).Item("UCBar")
                        oMachine.PCBar = CU2Verify.Rows(i).Item("PCBar")

                        oMachine.InversY = CU2Verify.Rows(i).Item("InversY")
                        oMachine.Matrix = CU2Verify.Rows(i).Item("Matrix")
                        oMachine.EM = (CU2Verify.Rows(i).Item("EV") = 0)
                        oMachine.CourseXmm = CU2Verify.Rows(i).Item("CourseX")
                        oMachine.CourseYmm = CU2Verify.Rows(i).Item("CourseY")

                        ' Fonts and logos are comma-separated in this overload, so "2,5" gives "2"
                        ' and "5"; strokes stay semicolon-separated.
                        oMachine.Fonts.Number = CStr(CU2Verify.Rows(i).Item("AvailableFonts")).Split(",")
                        ' GetFontsNames receives the Machine after Fonts.Number is set, plus the
                        ' folder DataPath & "Fonts\PO3\", so the split happens first; logos follow
                        ' the same order with Logos\LO3\.
                        UCTranslation.GenericUC.GetFontsNames(oMachine, m_ApplicationParameters.DataPath & "Fonts\" & "PO3" & "\")
                        oMachine.Logos.Number = CStr(CU2Verify.Rows(i).Item("AvailableLogos")).Split(",")
                        UCTranslation.GenericUC.GetLogosNames(oMachine, m_ApplicationParameters.DataPath & "Logos\" & "LO3" & "\")
                        oMachine.Strokes = CStr(CU2Verify.Rows(i).Item("AvailableStrokes")).Split(";")

                        ' Uses the same Id-to-generation mapping as the connected branch.
                        If oMachine.Id < -99 Then
                            oMachine.CUGeneration = CommonStructure.CUGeneration.IM4000_MMP
                        ElseIf oMachine.Id < 0 Then
                            oMachine.CUGeneration = CommonStructure.CUGeneration.IM4000_UMP
                        ElseIf oMachine.Id < 100 Then
                            oMachine.CUGeneration = CommonStructure.CUGeneration.UC4G
                        ElseIf oMachine.Id >= 100 Then
                            oMachine.CUGeneration = CommonStructure.CUGeneration.UC5G
                        End If


                        ' The lines after this read UC(i), so they rely on this constructor having
                        ' set it from the offline Machine.
                        UCFactory = New GenericUC(oMachine, UC(i), m_ApplicationParameters)
                        ' Offline RS-232 units always get False here, whatever earlier rows did.
                        UC(i).m_Machine.RS232ActivatedConnection = False
                        UC(i).SetUnit(CU2Verify.Rows(i).Item("Units"))

                        RS232.Close()
                        ' The row counts as handled even though the unit is offline, so the early
                        ' return at the end of the loop is not triggered.
                        CheckConnection = True

                    End If

                Case CommonStructure.CommType.TCPIP
                    Dim oMachine As CommonStructure.Machine
                    Dim [paramArray] As String()

                    Dim TCPIP As CTCPIP = New CTCPIP
                    ' CommParameters is split on commas, and the first two parts, trimmed, are
                    ' passed to open; for example, "host, 5000" gives "host" and "5000". A value
                    ' without a comma leaves index 1 out of range when open is called.
                    [paramArray] = CU2Verify.Rows(i).Item("CommParameters").split(",")

                    If CU2Verify.Rows(i).Item("Active") <> False Then   'Enable or disable this CU

                        ' A Retry answer opens this row again; OK or Cancel leaves it offline.
                        Dim bOpened As Boolean = TCPIP.open([paramArray](0).Trim, [paramArray](1).Trim, True)
                        ' AndAlso means the dialog appears only after a failed open; each Retry
                        ' tries again, and any other answer leaves bOpened False.
                        Do While bOpened = False AndAlso MsgBox(Globalizer.GetString("PortAlreadyOpened"), vbQuestion + vbYesNo + vbCritical + vbOKCancel, CU2Verify.Rows(i).Item("CommParameters")) = vbRetry
                            bOpened = TCPIP.open([paramArray](0).Trim, [paramArray](1).Trim, True)
                        Loop
                        If bOpened = True Then
                            Dim oGenericUC As GenericUC = New GenericUC(TCPIP, UC(i), m_ApplicationParameters, CU2Verify.Rows(i).Item("Units"), CU2Verify.Rows(i).Item("Name"), Convert.ToInt32(CU2Verify.Rows(i).Item("Id")))

                            If UC(i) Is Nothing = False Then
                                ' The TCP/IP connected branch does not change
                                ' RS232ActivatedConnection.
                                bUcNotFound = False

                                ' Set Machine parameters
                                UC(i).m_Machine.Connected = True
                                UC(i).m_Machine.Distri = CU2Verify.Rows(i).Item("Distri")
                                UC(i).m_Machine.Id = CU2Verify.Rows(i).Item("Id")
                                UC(i).m_Machine.Name = CU2Verify.Rows(i).Item("Name")
                                UC(i).m_Machine.CommType = CU2Verify.Rows(i).Item("CommType")
                                UC(i).m_Machine.CommParameters = CU2Verify.Rows(i).Item("CommParameters")
                                UC(i).m_Machine.Units = "mm"
                                UC(i).m_Machine.OffLimitsControl = CU2Verify.Rows(i).Item("OffLimitsControl")
                                UC(i).m_Machine.CharacterCase = CU2Verify.Rows(i).Item("CharacterCase")
                                UC(i).m_Machine.Id = CU2Verify.Rows(i).Item("Id")
                                UC(i).m_Machine.HPGL = CU2Verify.Rows(i).Item("HPGL")
                                UC(i).m_Machine.DMC = CU2Verify.Rows(i).Item("DMC")
                                UC(i).m_Machine.AxeZ = CU2Verify.Rows(i).Item("AXEZ")
                                UC(i).m_Machine.PasX = CU2Verify.Rows(i).Item("PasX")
                                UC(i).m_Machine.PasY = CU2Verify.Rows(i).Item("PasY")
                                UC(i).m_Machine.VmMaxmm = CU2Verify.Rows(i).Item("VmMax")
                                UC(i).m_Machine.VdMaxmm = CU2Verify.Rows(i).Item("VdMax")
                                UC(i).m_Machine.UCBar = CU2Verify.Rows(i).Item("UCBar")
                                UC(i).m_Machine.PCBar = CU2Verify.Rows(i).Item("PCBar")
                                UC(i).m_Machine.InversY = CU2Verify.Rows(i).Item("InversY")
                                UC(i).m_Machine.Matrix = CU2Verify.Rows(i).Item("Matrix")
                                UC(i).m_Machine.EM = (CU2Verify.Rows(i).Item("EV") = 0)
                                If UC(i).m_Machine.CourseXmm = 0 Then  ' update only if is not "Set with EM"
                                    UC(i).m_Machine.CourseXmm = CU2Verify.Rows(i).Item("CourseX")
                                    UC(i).m_Machine.CourseYmm = CU2Verify.Rows(i).Item("CourseY")
                                End If
                                UC(i).m_Machine.Strokes = CStr(CU2Verify.Rows(i).Item("AvailableStrokes")).Split(";")
                                ' Uses the same Id-to-generation mapping as the RS-232 branch.
                                If UC(i).m_Machine.Id < -99 Then
                                    UC(i).m_Machine.CUGeneration = CommonStructure.CUGeneration.IM4000_MMP
                                ElseIf UC(i).m_Machine.Id < 0 Then
                                    UC(i).m_Machine.CUGeneration = CommonStructure.CUGeneration.IM4000_UMP
                                ElseIf UC(i).m_Machine.Id < 100 Then
                                    UC(i).m_Machine.CUGeneration = CommonStructure.CUGeneration.UC4G
                                ElseIf UC(i).m_Machine.Id >= 100 Then
                                    UC(i).m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G
                                End If
                                UC(i).SetUnit(CU2Verify.Rows(i).Item("Units"))


                                CheckConnection = True
                            End If
                        End If
                    End If

                    'Updating not connected machine
                    If bUcNotFound = True Then
                        oMachine.Connected = False
                        oMachine.Distri = CU2Verify.Rows(i).Item("Distri")
                        oMachine.Id = CU2Verify.Rows(i).Item("Id")
                        oMachine.Version = CU2Verify.Rows(i).Item("Version")
                        oMachine.iVersion = Convert.ToSingle(CU2Verify.Rows(i).Item("Version"))
                        oMachine.Name = CU2Verify.Rows(i).Item("Name")
                        oMachine.CommType = CU2Verify.Rows(i).Item("CommType")
                        oMachine.CommParameters = CU2Verify.Rows(i).Item("CommParameters")

                        oMachine.OffLimitsControl = CU2Verify.Rows(i).Item("OffLimitsControl")
                        oMachine.CharacterCase = CU2Verify.Rows(i).Item("CharacterCase")

                        ' Serial goes in unchanged here, with no DBNull check.
                        oMachine.Serie = CU2Verify.Rows(i).Item("Serial")

                        oMachine.Id = CU2Verify.Rows(i).Item("Id")
                        oMachine.HPGL = CU2Verify.Rows(i).Item("HPGL")
                        oMachine.DMC = CU2Verify.Rows(i).Item("DMC")
                        oMachine.AxeZ = CU2Verify.Rows(i).Item("AXEZ")

                        oMachine.PasX = CU2Verify.Rows(i).Item("PasX")
                        oMachine.PasY = CU2Verify.Rows(i).Item("PasY")
                        oMachine.VmMaxmm = CU2Verify.Rows(i).Item("VmMax")
                        oMachine.VdMaxmm = CU2Verify.Rows(i).Item("VdMax")
                        oMachine.UCBar = CU2Verify.Rows(i).Item("UCBar")
                        oMachine.PCBar = CU2Verify.Rows(i).Item("PCBar")

                        oMachine.InversY = CU2Verify.Rows(i).Item("InversY")
                        oMachine.Matrix = CU2Verify.Rows(i).Item("Matrix")
                        oMachine.EM = (CU2Verify.Rows(i).Item("EV") = 0)
                        oMachine.CourseXmm = CU2Verify.Rows(i).Item("CourseX")
                        oMachine.CourseYmm = CU2Verify.Rows(i).Item("CourseY")

                        oMachine.Fonts.Number = CStr(CU2Verify.Rows(i).Item("AvailableFonts")).Split(",")
                        UCTranslation.GenericUC.GetFontsNames(oMachine, m_ApplicationParameters.DataPath & "Fonts\" & "PO3" & "\")
                        oMachine.Logos.Number = CStr(CU2Verify.Rows(i).Item("AvailableLogos")).Split(",")
                        UCTranslation.GenericUC.GetLogosNames(oMachine, m_ApplicationParameters.DataPath & "Logos\" & "LO3" & "\")
                        oMachine.Strokes = CStr(CU2Verify.Rows(i).Item("AvailableStrokes")).Split(";")

                        If oMachine.Id < -99 Then
                            oMachine.CUGeneration = CommonStructure.CUGeneration.IM4000_MMP
                        ElseIf oMachine.Id < 0 Then
                            oMachine.CUGeneration = CommonStructure.CUGeneration.IM4000_UMP
                        ElseIf oMachine.Id < 100 Then
                            oMachine.CUGeneration = CommonStructure.CUGeneration.UC4G
                        ElseIf oMachine.Id >= 100 Then
                            oMachine.CUGeneration = CommonStructure.CUGeneration.UC5G
                        End If

                        UCFactory = New GenericUC(oMachine, UC(i), m_ApplicationParameters)
                        ' Takes the flag left by earlier RS-232 rows; for example, if row 0 was a
                        ' connected RS-232 unit, an offline TCP/IP unit at row 1 gets True.
                        UC(i).m_Machine.RS232ActivatedConnection = RS232ActivatedConnection
                        UC(i).SetUnit(CU2Verify.Rows(i).Item("Units"))
                        ' The TCP/IP link is closed only on the offline path; a connected unit
                        ' keeps it.
                        TCPIP.Close()
                        CheckConnection = True
                    End If

                ' USB and WIFI rows do nothing, so the result stays as the previous rows left it.
                Case CommonStructure.CommType.USB
                Case CommonStructure.CommType.WIFI
            End Select

            ' XF510
            If UC(i).m_Machine.Tete IsNot Nothing Then
                ' For any comm type, a head name of XF510SP or XF510DP, compared after trimming
                ' and uppercasing (so " xf510dp " matches), sets the default of both origin-type
                ' columns of tbFilesInformations to "X". This reads UC(i) for every row, so each
                ' slot must hold a Uc by this point.
                If UC(i).m_Machine.Tete.Trim.ToUpper = "XF510SP" OrElse UC(i).m_Machine.Tete.Trim.ToUpper = "XF510DP" Then
                    UC(i).tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
                    UC(i).tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
                End If
            End If

            ' Once any row has set the result True it is never reset, so the loop then runs to the
            ' end; only a row reached while the result is still False stops it.
            If CheckConnection = False Then
                Return CheckConnection
            End If
        Next i

        Return CheckConnection
    End Function

    ''' <summary>
    ''' Opens the RS-232 port named in oMachine and lets GenericUC build a fresh Uc for it. If none
    ''' is produced, the port is closed and False returned. Otherwise the fresh Uc takes the current
    ''' unit's Machine, is marked connected and replaces the caller's UC, with the port left open.
    ''' Other comm types fall through and return the default False.
    ''' </summary>
    Public Overloads Function TestConnection(ByVal oMachine As CommonStructure.Machine, ByRef UC As Uc) As Boolean
        Select Case oMachine.CommType
            'RS-232 Connection
            Case CommonStructure.CommType.RS232
                Dim RS232 As CRs232 = New CRs232
                If RS232.open(oMachine.CommParameters) = True Then
                    Dim oUC As Uc = Nothing
                    Dim oGenericUC As GenericUC = New GenericUC(RS232, oUC, m_ApplicationParameters, oMachine.Units, oMachine.Id, 100)

                    If oUC Is Nothing = True Then
                        RS232.Close()
                        Return False
                    Else
                        ' The Machine is taken whole from the caller's UC first; the next lines
                        ' then set Connected and copy the connection fields again from the same
                        ' source.
                        oUC.m_Machine = UC.m_Machine
                        oUC.m_Machine.Connected = True
                        oUC.m_Machine.Name = UC.m_Machine.Name
                        oUC.m_Machine.CommType = UC.m_Machine.CommType
                        oUC.m_Machine.CommParameters = UC.m_Machine.CommParameters
                        oUC.m_Machine.Units = UC.m_Machine.Units
                        oUC.m_Machine.OffLimitsControl = UC.m_Machine.OffLimitsControl
                        oUC.m_Machine.CharacterCase = UC.m_Machine.CharacterCase
                        UC = oUC
                        Return True
                    End If
                Else
                    Return False
                End If

            Case CommonStructure.CommType.TCPIP

            Case CommonStructure.CommType.USB

            Case CommonStructure.CommType.WIFI

        End Select
    End Function

#End Region

End Class
