' Builds the unit-controller object that matches a control unit and hands it back to the caller
' through the ByRef UCType parameter, since constructors cannot return it. One constructor chooses
' the type from an ID read over the port, one from the unit's reply to status polling, and one
' from a stored machine description with no live connection. The polling path also clears some
' unit states by sending commands, and shows a dialog and discards the controller for others. Two
' shared helpers fill font and logo display names from files in a folder.
Imports Communication
Imports NorteDor
Imports System.IO

Public Class GenericUC


    ''' <summary>
    ''' Supplies localized text for the dialogs shown on blocking status codes; the CSV and file
    ''' messages further down are fixed English strings instead.
    ''' </summary>
    Private Globalizer As New CGlobalize

    ''' <summary>
    ''' Machine.Connected is set True before the choice, so an ID below -2 (for example -3) still
    ''' marks the machine connected while UCType keeps whatever the caller passed in.
    ''' </summary>
    Public Sub New(ByVal CommunicationPort As GenericCommunication, ByRef Machine As CommonStructure.Machine, ByRef UCType As UnitController)
        Machine.Id = UnitController.GetID(CommunicationPort)
        Machine.Connected = True

        Select Case Machine.Id
            Case -2 'UC201
                UCType = New UC201(CommunicationPort, Machine)
            Case -1 'UC200
                UCType = New UC200(CommunicationPort, Machine)
            Case Is >= 0
                UCType = New UC4G(CommunicationPort, Machine)
        End Select
    End Sub


    ''' <summary>
    ''' iId of 100 or more (the default) polls the unit with the "st" status request; a lower iId
    ''' uses the UC4G generation query instead.
    ''' </summary>
    Public Sub New(ByVal CommunicationPort As GenericCommunication, ByRef UCType As UnitController, ByVal oApplicationParameters As CommonStructure.ApplicationParameters, _
                   Optional ByVal strUnits As String = "mm", Optional ByVal CCUName As String = "", Optional iId As Integer = 100)
        Dim Response As String
        Dim NbTry As Integer = 0

            'Detect CU Generation
        If iId >= 100 Then 'Detection from CCR
            ' Each pass sets UC5G framing, sends "st" and waits up to 2000 ms. NbTry is never
            ' reset, so an empty reply is retried at most three times (four requests in all),
            ' including after a Continue Do.
            Do

                Response = ""

                CommunicationPort.UCType = CommonStructure.CUGeneration.UC5G
                ' Bytes left over from an earlier exchange would otherwise be read as the status
                ' reply.
                CommunicationPort.ClearInputBuffer()

                CommunicationPort.WriteWithESCAPE_CR("st", "", False)
                    Response = CommunicationPort.ThreadReadUntilCR(2000)

                    'If Response is Nothing, the connection was lost
                If Response Is Nothing Then
                    UCType = Nothing
                    Exit Sub
                End If

                    'If Response is empty, no uc is connected on the the 4G0 cable
                If Response = "" AndAlso NbTry < 3 Then
                    NbTry = NbTry + 1
                Else
                    ' These use StartsWith and run before the controller is built; each command's
                    ' reply is read with a 500 ms timeout and discarded.
                    If Response.ToUpper.StartsWith("ST 1 ") OrElse Response.ToUpper.StartsWith("ST 2 ") Then
                        CommunicationPort.WriteWithESCAPE_CR("AM", "", False)
                        CommunicationPort.ThreadReadUntilCR(500)
                        CommunicationPort.WriteWithESCAPE_CR("AD", "", False)
                        CommunicationPort.ThreadReadUntilCR(500)
                    End If

                    If Response.ToUpper.StartsWith("ST 24 ") Then
                        CommunicationPort.WriteWithESCAPE_CR("AD", "", False)
                        CommunicationPort.ThreadReadUntilCR(500)
                    End If

                    ' A new ControlUnitConfigurator is built on every pass, so a restart through
                    ' Continue Do replaces the previous one. An empty reply after the last retry,
                    ' or one of 100 characters or more, leaves UCType as it was on entry.
                    If Response <> "" AndAlso Response.Length < 100 Then
                        UCType = New ControlUnitConfigurator(CommunicationPort, oApplicationParameters, strUnits, CCUName)
                    End If

                    ' Both flags are written to the controller just built; ResetDefault is True
                    ' whenever "ST 5 " appears anywhere in the reply.
                    If Response <> "" AndAlso Not UCType Is Nothing AndAlso CommonStructure.StatusIO.IndependentMode(Response) = True Then UCType.m_Machine.AutonomousModeActive = True

                    If Response <> "" AndAlso Not UCType Is Nothing Then UCType.m_Machine.ResetDefault = (Response.ToUpper.IndexOf("ST 5 ") <> -1)

                    ' The checks below use IndexOf with a trailing space, so a code matches
                    ' anywhere in the reply but not as a prefix of a longer code: "ST 1 " is not
                    ' found in "ST 12 OK". They are separate Ifs, so a reply holding two codes
                    ' shows two dialogs.
                    If Not UCType Is Nothing Then
                        ' A status message code of "Empty" discards the controller with no dialog.
                        If UCType.m_CUStatus.strCodeMessage = "Empty" Then UCType = Nothing
                        If Response.ToUpper.IndexOf("ST 2 ") <> -1 Then
                            MsgBox(Globalizer.GetString("MarkingInProgress"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 3 ") <> -1 Then
                            ' Answering Yes sends AM then AD and polls again from the top of the
                            ' loop; No discards the controller.
                            If MsgBox(Globalizer.GetString("MarkingPaused") & vbCrLf & Globalizer.GetString("StopIt"), MsgBoxStyle.YesNo, Response.ToUpper) = vbYes Then
                                CommunicationPort.WriteWithESCAPE_CR("AM", "", False)
                                CommunicationPort.ThreadReadUntilCR(500)
                                CommunicationPort.WriteWithESCAPE_CR("AD", "", False)
                                CommunicationPort.ThreadReadUntilCR(500)
                                Continue Do
                            Else
                                UCType = Nothing
                            End If
                        End If

                        If Response.ToUpper.IndexOf("ST 4 ") <> -1 Then
                            MsgBox(Globalizer.GetString("OriginDefault"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 6 ") <> -1 Then
                            MsgBox(Globalizer.GetString("DatamatrixError"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 7 ") <> -1 Then
                            MsgBox(Globalizer.GetString("MarkingOutOfRange"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 8 ") <> -1 Then
                            MsgBox(Globalizer.GetString("CriticalTemperature"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 9 ") <> -1 Then
                            MsgBox(Globalizer.GetString("ErrorOriginX"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 10 ") <> -1 Then
                            MsgBox(Globalizer.GetString("ErrorOriginY"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 11 ") <> -1 Then
                            MsgBox(Globalizer.GetString("ErrorOriginReturn"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 12 ") <> -1 Then
                            MsgBox(Globalizer.GetString("ErrorCOM"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        If Response.ToUpper.IndexOf("ST 13 ") <> -1 Then
                            MsgBox(Globalizer.GetString("ErrorOriginXY"), MsgBoxStyle.Exclamation, Response.ToUpper)
                            UCType = Nothing
                        End If

                        ' Status 14 sends AD and re-polls without a dialog.
                        If Response.ToUpper.IndexOf("ST 14 ") <> -1 Then
                            CommunicationPort.WriteWithESCAPE_CR("AD", "", False)
                            CommunicationPort.ThreadReadUntilCR(500)
                            Continue Do
                        End If
                        ' Reached whenever a controller existed at the check above, even if a
                        ' check then cleared it; the checks after the loop then still run.
                        Exit Do
                    Else
                        ' Leaves when no controller existed at the check above, so the checks
                        ' after the loop are skipped.
                        Exit Sub
                    End If

                End If
            Loop

            ' These checks run once, on the reply that ended the loop, and each one discards the
            ' controller after its dialog.
            If Response.ToUpper.IndexOf("ST 15 ") <> -1 Then
                MsgBox(Globalizer.GetString("CSVFileError"), MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 16 ") <> -1 Then
                MsgBox("No row search in CSV file", MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 17 ") <> -1 Then
                MsgBox("Too row search in CSV file", MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 18 ") <> -1 Then
                MsgBox("Error separator in CSV file", MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 19 ") <> -1 Then
                MsgBox("No file found", MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 20 ") <> -1 Then
                MsgBox("No file counter found", MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 21 ") <> -1 Then
                MsgBox("No numeric value", MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 22 ") <> -1 Then
                MsgBox("Default called", MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 23 ") <> -1 Then
                MsgBox("Incorrect batch in CSV", MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 33 ") <> -1 Then
                MsgBox(Globalizer.GetString("BimanualError"), MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
            End If

            If Response.ToUpper.IndexOf("ST 34 ") <> -1 Then
                MsgBox(Globalizer.GetString("SensorDefault"), MsgBoxStyle.Exclamation, Response.ToUpper)
                UCType = Nothing
                Exit Sub
            End If
        Else
            ' A lower iId uses UC4G framing and asks for the generation number: 1 gives UC201, 0
            ' gives UC200 and 2 gives UC4G. Any other value leaves UCType unchanged. Only UC4G
            ' receives CCUName; the other two get an empty name.
            CommunicationPort.UCType = CommonStructure.CUGeneration.UC4G
            Select Case UnitController.GetCUGeneration(CommunicationPort)
                Case 1
                    UCType = New UC201(CommunicationPort, strUnits, "")
                Case 0
                    UCType = New UC200(CommunicationPort, strUnits, "")
                Case 2
                    UCType = New UC4G(CommunicationPort, strUnits, CCUName)
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Builds a controller for an offline machine from its stored CUGeneration and marks it not
    ''' connected. Only the UC5G case uses oApplicationParameters, and a generation outside the four
    ''' cases leaves UCType unchanged.
    ''' </summary>
    Public Sub New(ByRef Machine As CommonStructure.Machine, ByRef UCType As UnitController, oApplicationParameters As CommonStructure.ApplicationParameters)
        Machine.Connected = False
        Select Case Machine.CUGeneration
            Case CommonStructure.CUGeneration.UC200
                UCType = New UC200(Machine)
            Case CommonStructure.CUGeneration.UC201
                UCType = New UC201(Machine)
            Case CommonStructure.CUGeneration.UC4G
                UCType = New UC4G(Machine)
            Case CommonStructure.CUGeneration.UC5G
                UCType = New ControlUnitConfigurator(Machine, oApplicationParameters)
        End Select
    End Sub


    ''' <summary>
    ''' Fills Fonts.Name and Fonts.Dpd index by index to match Fonts.Number. strPath is joined
    ''' directly to the number, so it needs its own trailing separator: "Fonts\" with number "12"
    ''' gives "Fonts\12.PO3".
    ''' </summary>
    Public Shared Sub GetFontsNames(ByRef Machine As CommonStructure.Machine, ByVal strPath As String)

        ' With no font numbers the Name and Dpd arrays are left as they were.
        If Machine.Fonts.Number Is Nothing Then Exit Sub 'for CU5G with no font returns value
        Dim i, Upp As Integer
        Dim strName As String
        Upp = Machine.Fonts.Number.GetUpperBound(0)

        ' ReDim without Preserve drops earlier values, so every entry is set again in the loop
        ' below.
        ReDim Machine.Fonts.Name(Upp)
        ReDim Machine.Fonts.Dpd(Upp)

        For i = 0 To Upp
            strName = strPath & Machine.Fonts.Number(i) & ".PO3"
            If File.Exists(strName) Then
                Machine.Fonts.Name(i) = ValsaRia.CFontPO3.GetFontName(strName).Trim
                Dim F As New ValsaRia.CFontPO3
                ' Font "0" is never loaded and its Dpd is always False; every other font that is
                ' found has its file loaded to read that flag.
                If Machine.Fonts.Number(i) <> "0" Then F.Load(strName)
                Machine.Fonts.Dpd(i) = IIf(Machine.Fonts.Number(i) = "0", False, F.IsPointParPoint)
            Else
                ' When no file is found, the font number itself becomes the display name, for
                ' example "12".
                Machine.Fonts.Name(i) = Machine.Fonts.Number(i)
                Machine.Fonts.Dpd(i) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as GetFontsNames, but for ".lo3" logo files, and fills only
    ''' Logos.Name. With no logo numbers it returns at once and leaves Name as it was.
    ''' </summary>
    Public Shared Sub GetLogosNames(ByRef Machine As CommonStructure.Machine, ByVal strPath As String)

        If Machine.Logos.Number Is Nothing Then Exit Sub 'for CU5G with no logo returns value
        Dim i, Upp As Integer
        Dim strName As String
        Upp = Machine.Logos.Number.GetUpperBound(0)

        ReDim Machine.Logos.Name(Upp)

        For i = 0 To Upp
            strName = strPath & Machine.Logos.Number(i) & ".lo3"
            If File.Exists(strName) Then
                ' The name is read from the file and trimmed; a missing file makes the logo number
                ' the display name.
                Machine.Logos.Name(i) = TFLogo.CLO3.GetLogoName(strName).Trim
            Else
                Machine.Logos.Name(i) = Machine.Logos.Number(i)
            End If
        Next
    End Sub

End Class
