Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports CommonStructure
Imports UCTranslation
Imports Xunit

Public Class UCTranslationTests

    ''' <summary>
    ''' A unit on 127.0.0.1 that answers each command line with what Answer returns for it.
    ''' </summary>
    Private Class LoopbackUnit
        Implements IDisposable
        ''' <summary>
        ''' Port 0 makes TcpListener take a free port, which the Port property reads back once the
        ''' listener has started.
        ''' </summary>
        Private ReadOnly m_Listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly m_Answer As Func(Of String, String)
        Private m_Client As TcpClient
        ''' <summary>
        ''' The serving thread adds to this list; readers take a lock on the same list.
        ''' </summary>
        Public ReadOnly Received As New List(Of String)

        Public Sub New(ByVal Answer As Func(Of String, String))
            m_Answer = Answer
            ' The listener is started in the constructor, so Port is valid and a client can
            ' connect as soon as New returns.
            m_Listener.Start()
            Dim t As New Thread(AddressOf Serve)
            ' A background thread does not keep the test process alive if Dispose is never called.
            t.IsBackground = True
            t.Start()
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                ' After Start, LocalEndpoint holds the actual port and not the 0 that was asked
                ' for.
                Return CType(m_Listener.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Private Sub Serve()
            Try
                ' AcceptTcpClient is called once, so each LoopbackUnit serves a single connection.
                m_Client = m_Listener.AcceptTcpClient()
                Dim stream As NetworkStream = m_Client.GetStream()
                Dim line As New Text.StringBuilder
                ' ReadByte returns -1 when the client closes, which ends the loop.
                Dim b As Integer = stream.ReadByte()
                While b >= 0
                    ' Both CR and LF end a command, and empty lines are skipped, so "st" CR LF
                    ' gives a single "st".
                    If b = 13 OrElse b = 10 Then
                        If line.Length > 0 Then
                            Dim command As String = line.ToString()
                            line.Clear()
                            SyncLock Received
                                Received.Add(command)
                            End SyncLock
                            ' Answer runs on the serving thread. A Nothing reply sends nothing,
                            ' which imitates a unit that stays silent.
                            Dim reply As String = m_Answer(command)
                            If reply IsNot Nothing Then
                                ' The reply is sent exactly as given, with no terminator added, so
                                ' the answer functions supply their own CR or prompt.
                                Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(reply)
                                stream.Write(bytes, 0, bytes.Length)
                            End If
                        End If
                    Else
                        ' Each byte becomes one character, which keeps ASCII commands intact but
                        ' would split a multi-byte UTF-8 character into several.
                        line.Append(ChrW(b))
                    End If
                    b = stream.ReadByte()
                End While
            Catch
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                ' Closing the client ends Serve's read loop. If Dispose comes before any
                ' connection, Stop makes AcceptTcpClient throw, which Serve catches.
                If m_Client IsNot Nothing Then m_Client.Close()
            Catch
            End Try
            m_Listener.Stop()
        End Sub
    End Class

    Private Shared Function Connect(ByVal unit As LoopbackUnit) As Communication.CTCPIP
        Dim port As New Communication.CTCPIP
        Assert.True(port.open("127.0.0.1", unit.Port, False))
        Return port
    End Function

    ''' <summary>
    ''' Makes the call on an STA thread whose timer answers each modal box with its first button,
    ''' and gives back how many boxes it answered. The call has 20 s to end.
    ''' </summary>
    Private Shared Function CallAnsweringBoxes(ByVal action As Action) As Integer
        ' Both lambdas capture boxes. It is changed only on the STA thread and read after Join has
        ' returned.
        Dim boxes As Integer = 0
        Dim t As New Thread(Sub()
                                ' A WinForms timer ticks on the thread that created it, and only
                                ' while that thread pumps messages, which happens inside the modal
                                ' loop of each box that action shows.
                                Using tmr As New System.Windows.Forms.Timer With {.Interval = 100}
                                    AddHandler tmr.Tick, Sub()
                                                             Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal)
                                                             ' In a single-line If, both statements after the
                                                             ' colon belong to the If, so a box is counted only
                                                             ' when one is found and its first button is pressed.
                                                             If f IsNot Nothing Then boxes += 1 : f.Controls.OfType(Of Button).First().PerformClick()
                                                         End Sub
                                    tmr.Start()
                                    action()
                                End Using
                            End Sub)
        t.IsBackground = True
        ' An STA thread is used because WinForms expects an STA thread for its modal boxes.
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ' The 20 s Join makes a call that never ends fail the test rather than hang it; the
        ' background thread is then left behind.
        Assert.True(t.Join(20000))
        Return boxes
    End Function

    ''' <summary>
    ''' The answers of a 5G unit: status, information, directory and options; anything else gets
    ''' the bare prompt.
    ''' </summary>
    Private Shared Function Unit5G(ByVal status As String) As Func(Of String, String)
        Return Function(command As String) As String
                   ' Commands are matched exactly, in lower case, and each answer ends with the
                   ' ">" prompt.
                   Select Case command
                       Case "st" : Return status & vbCrLf & ">"
                       ' The fields of the gi * answer are separated by CR.
                       Case "gi *" : Return "sn: 4711" & vbCr & "vsoftware: V3.10" & vbCr & "head: M1" & vbCr & ">"
                       Case "op" : Return "DATAMATRIX" & vbCr & "ETHERNET" & vbCr & ">"
                       Case Else : Return ">"
                   End Select
               End Function
    End Function

    <Fact>
    Public Sub GenericUC_StatusAnswerGivesA5GControllerWithTheUnitsInformation()
        ' "ST 0 0" is the status that makes GenericUC build a 5G controller, waiting for a program
        ' to be loaded.
        Using unit As New LoopbackUnit(Unit5G("ST 0 0"))
            Dim port As Communication.CTCPIP = Connect(unit)
            Dim uc As Uc = Nothing
            Dim params As New ApplicationParameters
            params.Units = "mm"
            ' Building the controller sends st and gi *, and fills the machine from their answers.
            Dim generic As New GenericUC(port, uc, params, "mm", "Line 1")

            Assert.IsType(Of ControlUnitConfigurator)(uc)
            Assert.Equal(CUGeneration.UC5G, uc.m_Machine.CUGeneration)
            Assert.Equal(CUGeneration.UC5G, port.UCType)
            Assert.Equal("Line 1", uc.m_Machine.Name)
            Assert.Equal("4711", uc.m_Machine.Serie)
            ' The version text "V3.10" becomes 3.1 as a Single.
            Assert.Equal(3.1F, uc.m_Machine.iVersion)
            Assert.False(uc.m_Machine.ResetDefault)
            ' The op answer lists DATAMATRIX but not QRCODE, so only that option is on.
            Assert.True(uc.m_Machine.AvailableOptions.Datamatrix)
            Assert.False(uc.m_Machine.AvailableOptions.QRCode)
            Assert.Equal("StatusWaitingForProgrammation", uc.m_CUStatus.strCodeMessage)
            Assert.Contains("st", unit.Received)
            Assert.Contains("gi *", unit.Received)
            port.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GenericUC_ResetStatusMarksTheMachineResetDefault()
        ' The first status field is 5 here instead of 0, which is the case that turns on
        ' ResetDefault.
        Using unit As New LoopbackUnit(Unit5G("ST 5 0"))
            Dim port As Communication.CTCPIP = Connect(unit)
            ' The controller is declared as the base UnitController, and GenericUC fills it all
            ' the same.
            Dim uc As UnitController = Nothing
            Dim generic As New GenericUC(port, uc, New ApplicationParameters, "mm", "")

            Assert.NotNull(uc)
            Assert.True(uc.m_Machine.ResetDefault)
            port.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UC5G_BlockToProgramTextAndBack()
        Dim uc As New UC5G
        Dim file As DataRow = uc.tbFilesInformations.NewRow()
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim block As DataRow = blocks.NewRow()
        block("BLOCKPOSITION") = "0"
        Dim freeText As New Collection
        ' A Collection item is a kind and a value joined by LF, the same form the expected strings
        ' of UC4G_BlockText_ReadAsItsItems use.
        freeText.Add("FreeText" & vbLf & "AB-12")
        Dim text As String = Nothing
        MethodsProvider.GetStringFromDataCollection(freeText, text)
        block("TEXT") = text
        block("X") = "12.5"
        block("Y") = "7"
        block("HEIGHT") = "4"
        ' The effect is stored under its human-readable name, and the same name must come back.
        block("EFFECT") = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
        blocks.Rows.Add(block)

        ' A GUID in the name keeps parallel runs from sharing a file, and Finally deletes the
        ' file.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "uctranslation_" & Guid.NewGuid().ToString("N") & ".renrenia")
        Try
            uc.ConvertToTextFileFormat(file, blocks, uc.tbCounters.Clone(), uc.tbVariables.Clone(), path, False)
            Dim program As String = IO.File.ReadAllText(path)
            ' The free text appears in the program in double quotes.
            Assert.Contains("""AB-12""", program)

            Dim fileBack As DataRow = uc.tbFilesInformations.NewRow()
            Dim blocksBack As DataTable = uc.tbBlocks.Clone()
            uc.ConvertToDatabaseFormat(path, fileBack, blocksBack, uc.tbCounters.Clone(), uc.tbVariables.Clone())

            Assert.Equal(1, blocksBack.Rows.Count)
            Dim back As DataRow = blocksBack.Rows(0)
            Assert.Equal(text, CStr(back("TEXT")))
            Assert.Equal(12.5, CDbl(back("X")))
            Assert.Equal(7.0, CDbl(back("Y")))
            Assert.Equal(4.0, CDbl(back("HEIGHT")))
            ' BLOCKTYPE was never set on the written block, yet it reads back as LINEAR.
            Assert.Equal(BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), CStr(back("BLOCKTYPE")))
            Assert.Equal(Effect.MIRRORED(RENRENIAWritingMode.HumanReadable), CStr(back("EFFECT")))
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' A 16 * 16 DataMatrix block 4 high (the editor keeps the cell size, 4 / 16) comes back from the
    ''' 5G unit's program text as it was saved.
    ''' </summary>
    <Fact>
    Public Sub UC5G_DatamatrixBlockSavedAndReadBackWithItsSize()
        Dim uc As New UC5G
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim block As DataRow = blocks.NewRow()
        block("BLOCKPOSITION") = "0"
        block("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
        block("CODETYPE") = CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)
        ' DATAMATRIXDIMENSIONS holds an index into strDatamatrixDimensions, stored as text, and
        ' not the size label itself.
        block("DATAMATRIXDIMENSIONS") = Array.IndexOf(uc.strDatamatrixDimensions, "16 * 16").ToString
        ' The cell size is 4 / 16 = 0.25, the height of 4 shared by 16 cells.
        block("CELLSIZE") = "0.25"
        blocks.Rows.Add(block)

        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "uctranslation_" & Guid.NewGuid().ToString("N") & ".renrenia")
        Try
            uc.ConvertToTextFileFormat(uc.tbFilesInformations.NewRow(), blocks, uc.tbCounters.Clone(), uc.tbVariables.Clone(), path, False)
            Dim blocksBack As DataTable = uc.tbBlocks.Clone()
            uc.ConvertToDatabaseFormat(path, uc.tbFilesInformations.NewRow(), blocksBack, uc.tbCounters.Clone(), uc.tbVariables.Clone())

            Dim back As DataRow = blocksBack.Rows(0)
            Assert.Equal(BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable), CStr(back("BLOCKTYPE")))
            Assert.Equal(CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable), CStr(back("CODETYPE")))
            ' The index that comes back is mapped through the same array, so "16 * 16" is
            ' expected.
            Assert.Equal("16 * 16", uc.strDatamatrixDimensions(CInt(back("DATAMATRIXDIMENSIONS"))))
            Assert.Equal(0.25, CDbl(back("CELLSIZE")))
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub UC5G_CircularCentreBoundsInInches_StartAtMinusTheHeadSize()
        Dim uc As New UC5G
        uc.m_Machine.Units = "in"
        ' The bounds are set only after Units is changed, so they take inches into account.
        uc.SetBoundsAccordingToUnits()
        Assert.Equal(-39.331D, uc.m_Machine.XCircularCharacteristics.decMinimum)
        Assert.Equal(-39.331D, uc.m_Machine.YCircularCharacteristics.decMinimum)
    End Sub

    <Fact>
    Public Sub UC4G_CircularCentreBoundsInInches_StartAtMinusTheHeadSize()
        Dim machine As New Machine
        machine.Units = "in"
        Dim uc As New UC4G(machine)
        uc.SetBoundsAccordingToUnits()
        ' The 4G minimum differs from the 5G one above for the same "in" units.
        Assert.Equal(-11.811D, uc.m_Machine.XCircularCharacteristics.decMinimum)
        Assert.Equal(-11.811D, uc.m_Machine.YCircularCharacteristics.decMinimum)
    End Sub

    <Fact>
    Public Sub UC200AndUC201_SpeedsInInches_FillAnUnsizedArray()
        For Each uc As UnitController In {New UC200(), New UC201()}
            ' These controllers are given "inch", the spelling the 4G test below also uses.
            uc.m_Machine.Units = "inch"
            Dim values() As String = Nothing
            ' values goes in as Nothing, and the call sizes the array itself, to four entries.
            uc.GetSpeedsvalues(values)
            Assert.Equal(4, values.Length)
            Assert.Equal(0.79F, uc.m_Machine.CurrentCUSpeeds.Vm)
            Assert.Equal(3.94F, uc.m_Machine.CurrentCUSpeeds.Vd)
            Assert.Equal(28.0F, uc.m_Machine.CurrentCUSpeeds.Tup)
        Next
    End Sub

    ''' <summary>
    ''' A 4G unit in inches that leaves the speeds unanswered: the empty reply is given back and nothing throws.
    ''' </summary>
    <Fact>
    Public Sub UC4G_SpeedsUnansweredInInches_GiveTheEmptyReply()
        ' Answer returns Nothing for every command, so the unit never replies.
        Using unit As New LoopbackUnit(Function(command As String) Nothing)
            Dim uc As New UC4G(New Machine)
            uc.m_Machine.Units = "inch"
            ' The version is set to 6, which fixes the path GetSpeedsvalues takes for this
            ' machine.
            uc.m_Machine.iVersion = 6
            uc.m_CommunicationPort = Connect(unit)
            Dim values() As String = Nothing
            uc.GetSpeedsvalues(values)
            ' The single element is the empty reply read after the wait.
            Assert.Equal({""}, values)
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A 4G file with a DataMatrix block, loaded, saved and loaded again, keeps the block's type and place.
    ''' </summary>
    <Fact>
    Public Sub UC4G_DatamatrixFileSavedAndLoadedAgain_KeepsTheBlock()
        Dim machine As New Machine
        machine.Units = "mm"
        Dim uc As New UC4G(machine)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "uctranslation_" & Guid.NewGuid().ToString("N") & ".200")
        Try
            ' TYPE=5 is read as a CODE2D block, and CTAILLE gives its CELLSIZE.
            IO.File.WriteAllLines(path, {"UNITE=mm", "BLOC=1", "NOM=A", "TYPE=5", "X=12", "Y=7", "CTAILLE=0.5", "TEXTE=AB"})
            ' The second pass reads the file the first pass wrote, so saving must keep every key
            ' that loading needs.
            For Each pass As Integer In {1, 2}
                Dim info As DataRow = uc.tbFilesInformations.NewRow()
                Dim blocks As DataTable = uc.tbBlocks.Clone()
                uc.ConvertToDatabaseFormat(path, info, blocks, uc.tbCounters.Clone(), uc.tbVariables.Clone())
                Assert.Equal(BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable), CStr(blocks.Rows(0)("BLOCKTYPE")))
                Assert.Equal(12.0, CDbl(blocks.Rows(0)("X")))
                Assert.Equal(0.5, CDbl(blocks.Rows(0)("CELLSIZE")))
                uc.ConvertToTextFileFormat(info, blocks, uc.tbCounters.Clone(), uc.tbVariables.Clone(), path, False)
            Next
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' A 4G DMC block's text orientation, saved and loaded again, stays as it was read.
    ''' </summary>
    <Fact>
    Public Sub UC4G_DmcFileSavedAndLoadedAgain_KeepsTheTextOrientation()
        Dim uc As New UC4G(New Machine)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "uctranslation_" & Guid.NewGuid().ToString("N") & ".200")
        Try
            ' SENS=M is read as DMCTextOrientation.Right().
            IO.File.WriteAllLines(path, {"BLOC=1", "NOM=A", "TYPE=6", "SENS=M", "TEXTE=AB"})
            For Each pass As Integer In {1, 2}
                Dim info As DataRow = uc.tbFilesInformations.NewRow()
                Dim blocks As DataTable = uc.tbBlocks.Clone()
                uc.ConvertToDatabaseFormat(path, info, blocks, uc.tbCounters.Clone(), uc.tbVariables.Clone())
                ' The check runs in both passes, so the orientation must also survive the save in
                ' between.
                Assert.Equal(DMCTextOrientation.Right(), CStr(blocks.Rows(0)("DMCTEXTORIENTATION")))
                uc.ConvertToTextFileFormat(info, blocks, uc.tbCounters.Clone(), uc.tbVariables.Clone(), path, False)
            Next
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' A 4G block text gives each code once as its item: plain text after the last code is the last
    ''' free text item, and a database code takes its field number alone, leaving the codes after it.
    ''' </summary>
    <Theory>
    <InlineData("AB@K1@CD", "FreeText" & vbLf & "AB" & vbFormFeed & "Counter" & vbLf & "1" & vbFormFeed & "FreeText" & vbLf & "CD" & vbFormFeed)>
    <InlineData("@F12K2@", "Database" & vbLf & "12" & vbFormFeed & "Counter" & vbLf & "2" & vbFormFeed)>
    Public Sub UC4G_BlockText_ReadAsItsItems(ByVal text As String, ByVal expected As String)
        Dim uc As New UC4G(New Machine)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "uctranslation_" & Guid.NewGuid().ToString("N") & ".200")
        Try
            ' Only BLOC, NOM and TEXTE are given, so the block text is the only thing under test.
            IO.File.WriteAllLines(path, {"BLOC=1", "NOM=A", "TEXTE=" & text})
            Dim blocks As DataTable = uc.tbBlocks.Clone()
            uc.ConvertToDatabaseFormat(path, uc.tbFilesInformations.NewRow(), blocks, uc.tbCounters.Clone(), uc.tbVariables.Clone())
            ' Each item ends with a form feed. "@F12K2@" splits into field 12 and counter 2, while
            ' "AB@K1@CD" gives free text, counter 1 and free text again.
            Assert.Equal(expected, CStr(blocks.Rows(0)("TEXT")))
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' The unit reports the stop but never answers the reset that follows: the wait for that
    ''' answer ends with its timeout and the stop is taken as acknowledged.
    ''' </summary>
    <Fact>
    Public Sub UC5G_StopWhoseResetIsNeverAnswered_EndsAfterTheTimeout()
        Using unit As New LoopbackUnit(Function(command As String) As String
                                           ' The "am" command is answered with the stop, and "st"
                                           ' with an idle status; any other command, the reset
                                           ' included, gets no answer.
                                           If command = "am" Then Return "go s" & vbCr
                                           If command = "st" Then Return "ST 0 0" & vbCr
                                           Return Nothing
                                       End Function)
            Dim uc As New UC5G
            uc.m_CommunicationPort = Connect(unit)
            ' am is written before the catching loop starts, so its answer is already waiting on
            ' the socket.
            uc.m_CommunicationPort.WriteWithESCAPE_CR("am", "", False)
            ' The loop gets 2000 as its first argument, and the 15 s Join bounds the whole wait.
            Dim t As New Thread(Sub() uc.CatchAnswersRaiseEvents(2000, False))
            t.IsBackground = True
            t.Start()
            Assert.True(t.Join(15000))
            ' The expected message is written exactly as the code spells it.
            Assert.Equal("MarkingStopAcquited", uc.m_CUStatus.strCodeMessage)
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A start on a unit that never answers the status: the asking ends, as on RS232, with the
    ''' no-file message.
    ''' </summary>
    <Fact>
    Public Sub UC5G_MarkWhoseStatusIsNeverAnswered_EndsAsNoFileLoaded()
        Using unit As New LoopbackUnit(Function(command As String) As String
                                           Return Nothing
                                       End Function)
            Dim uc As New UC5G
            uc.m_CommunicationPort = Connect(unit)
            ' Any box MarkAndCatchAnswer shows is closed with its first button; the number of
            ' boxes is not checked.
            CallAnsweringBoxes(Sub() uc.MarkAndCatchAnswer())
            Assert.Equal("NoFile", uc.m_CUStatus.strCodeMessage)
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A parameter the block leaves empty is written empty, not with the value of the one before.
    ''' </summary>
    <Fact>
    Public Sub UC5G_MoveOfABlockWithoutY_WritesYEmpty()
        Dim uc As New UC5G
        Dim block As DataRow = uc.tbBlocks.Clone().NewRow()
        block("X") = "12.5"
        block("Y") = DBNull.Value
        ' A DBNull Y leaves nothing between the comma and the closing parenthesis.
        Assert.EndsWith("(12.5,)", uc.ConstructRENRENIAFunctions(RENRENIAFunctions.Move, block))
    End Sub

    ''' <summary>
    ''' Runs the unlock exchange against a unit that sends challenge and answers reply to every
    ''' WK line, and gives back the WK lines it received.
    ''' </summary>
    Private Shared Function Unlock(ByVal serial As String, ByVal challenge As String, ByVal reply As String, ByRef unlocked As Boolean) As List(Of String)
        ' RK is answered with the challenge, and every WK line with the same reply, so a refusal
        ' repeats on each try.
        Using unit As New LoopbackUnit(Function(command As String) As String
                                           If command = "RK" Then Return challenge & vbCr
                                           If command.StartsWith("WK") Then Return reply & vbCr
                                           Return Nothing
                                       End Function)
            Dim port As Communication.CTCPIP = Connect(unit)
            Dim machine As New Machine
            machine.Units = "mm"
            machine.Serie = serial
            Dim uc As New UC4G(machine)
            uc.m_Machine.Serie = serial
            uc.m_CommunicationPort = port
            ' DecodeUC4G returns True once the unit has accepted a WK line.
            unlocked = uc.DecodeUC4G()
            port.Close()
            ' The port is closed first, and the WK lines are then read under the list's lock.
            SyncLock unit.Received
                Return unit.Received.Where(Function(c) c.StartsWith("WK")).ToList()
            End SyncLock
        End Using
    End Function

    <Fact>
    Public Sub UC4G_UnlockAnswerFollowsChallengeAndSerial()
        Dim unlocked As Boolean
        Dim first As List(Of String) = Unlock("123456", "AB0123456789CD", "OK", unlocked)
        Assert.True(unlocked)
        Assert.Single(first)
        ' The WK line is WK followed only by uppercase hexadecimal digits.
        Assert.Matches("^WK[0-9A-F]+$", first(0))

        Dim again As List(Of String) = Unlock("123456", "AB0123456789CD", "OK", unlocked)
        ' The same challenge and serial give the same line again.
        Assert.Equal(first(0), again(0))

        ' Changing only the last character of the challenge changes the line.
        Dim otherChallenge As List(Of String) = Unlock("123456", "AB0123456789CE", "OK", unlocked)
        Assert.NotEqual(first(0), otherChallenge(0))

        ' Changing only the serial changes the line too.
        Dim otherSerial As List(Of String) = Unlock("123457", "AB0123456789CD", "OK", unlocked)
        Assert.NotEqual(first(0), otherSerial(0))
    End Sub

    <Fact>
    Public Sub UC4G_UnlockRefusedGivesFalseAfterItsRetries()
        Dim unlocked As Boolean = True
        Dim tries As List(Of String) = Unlock("123456", "AB0123456789CD", "NO", unlocked)
        Assert.False(unlocked)
        ' With every reply refused, six WK lines are sent before False is returned.
        Assert.Equal(6, tries.Count)
    End Sub
    <Fact>
    Public Sub Forms_KeyEntryAndTextEntryShowWithTheirResources()
        Using keyForm As New frmKeyValue("Serial", New String() {"A1", "B2"})
            keyForm.Show()
            ' The first argument becomes the window title.
            Assert.Equal("Serial", keyForm.Text)
            keyForm.Close()
        End Using
        Using typeForm As New frmType(8, "Operator", "Batch")
            typeForm.Show()
            ' frmType takes its title from the third argument and the label lblV from the second.
            Assert.Equal("Batch", typeForm.Text)
            Assert.Equal("OK", typeForm.Controls.Find("btnOk", True)(0).Text)
            Assert.Equal("Operator", typeForm.Controls.Find("lblV", True)(0).Text)
            typeForm.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Two-key database: the operator types a key already used where that is forbidden, is told
    ''' so, and cancels the key box asked again; the text is then built without a third box.
    ''' </summary>
    <Fact>
    Public Sub UC4G_UsedKeyRefusedThenCancelled_EndsTheKeyEntry()
        ' The profile forbids a key used twice and already lists K1 as used.
        Dim profiles() As DatabaseProfileStruct = {New DatabaseProfileStruct With {.Name = "line1", .SequentialMode = False, .DoubleKeyForbidden = True, .KeysUsed = {"K1"}, .ConditionnalFieldName = "KEY"}}
        Dim machine As New Machine
        machine.Units = "mm"
        Dim uc As New UC4G(machine)
        uc.DatabaseProfiles = profiles
        uc.SetDatabaseProfile = "line1"
        Dim data As New Collection
        ' A single Database item is enough for the build to ask for a key.
        data.Add("Database" & vbLf & "1")
        Dim handled As New List(Of Form)
        Using tmr As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     ' The timer fires again and again while a box is open, so
                                     ' handled makes sure each box is answered only once.
                                     Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal AndAlso Not handled.Contains(o))
                                     If f Is Nothing Then Exit Sub
                                     handled.Add(f)
                                     ' A box of the type named MessageBoxForm is closed with its
                                     ' first button.
                                     If f.GetType.Name = "MessageBoxForm" Then
                                         f.Controls.OfType(Of Button).First().PerformClick()
                                     ElseIf handled.Count = 1 Then
                                         ' The first key box is given K1, a key the profile
                                         ' already lists as used.
                                         f.Controls.Find("txtValue", True)(0).Text = "K1"
                                         DirectCast(f.Controls.Find("btnOk", True)(0), Button).PerformClick()
                                     Else
                                         ' A key box asked a third time lets the key through, so that the test fails rather than hangs.
                                         If handled.Count > 3 Then profiles(0).DoubleKeyForbidden = False
                                         DirectCast(f.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                                     End If
                                 End Sub
            tmr.Start()
            uc.DataCollectionToString(data, True)
        End Using
        ' Exactly three boxes appear, in order: the key box, the message, then the key box again.
        Assert.Equal({"frmKeyValue", "MessageBoxForm", "frmKeyValue"}, handled.Select(Function(f) f.GetType.Name).ToArray())
    End Sub
    ''' <summary>
    ''' The unit answers a counter's request with its fields: they are stored in the machine and in
    ''' the table, with no error box.
    ''' </summary>
    <Fact>
    Public Sub UC4G_CountersValuesReadFromTheUnitsAnswer()
        Using unit As New LoopbackUnit(Function(command As String) As String
                                           ' The answer has eight fields. The row keeps fields 1
                                           ' to 7 and puts K0 in front, while the machine takes
                                           ' Current from field 2 and Final from field 4.
                                           If command = "K? 0" Then Return "0 0 005 001 999 1 1 999999999999" & vbCr
                                           Return Nothing
                                       End Function)
            Dim machine As New Machine
            machine.Units = "mm"
            ' Each array holds one empty entry, so that index 0 exists for counter 0.
            machine.Counters.Count = 1
            machine.Counters.Type = {""} : machine.Counters.Current = {""} : machine.Counters.Start = {""} : machine.Counters.Final = {""}
            machine.Counters.Increment = {""} : machine.Counters.Batch = {""} : machine.Counters.Reset = {""} : machine.Counters.ResetType = {""}
            Dim uc As New UC4G(machine)
            uc.m_CommunicationPort = Connect(unit)
            Dim table As New DataTable
            ' Eight untyped columns match the eight values stored in the row.
            For iColumn As Integer = 0 To 7
                table.Columns.Add()
            Next
            ' No box may be shown while the counters are read.
            Assert.Equal(0, CallAnsweringBoxes(Sub() uc.GetCountersValues(table, Nothing)))
            Assert.Equal("005", uc.m_Machine.Counters.Current(0))
            Assert.Equal("999", uc.m_Machine.Counters.Final(0))
            Assert.Equal("Never", uc.m_Machine.Counters.ResetType(0))
            Assert.Equal({"K0", "0", "005", "001", "999", "1", "1", "999999999999"}, table.Rows(0).ItemArray.Select(Function(o) CStr(o)).ToArray())
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Theory>
    <InlineData("REV=FF", "", 2)>
    <InlineData("REV=0", "", 1)>
    <InlineData("REV=3", "TYPE=CU2001", 0)>
    <InlineData("REV=3", "TYPE=", -9999)>
    Public Sub GetCUGeneration_RevisionAnswerGivesTheGenerationGenericUCBuilds(ByVal rev As String, ByVal type As String, ByVal expected As Integer)
        Using unit As New LoopbackUnit(Function(command As String) As String
                                           ' The revision answer decides the generation alone when
                                           ' it is FF or 0. With 3, the TYPE answer decides:
                                           ' CU2001 gives 0 and an empty type gives -9999.
                                           If command = "LE REV" Then Return rev & vbCr
                                           If command = "LE TYPE" Then Return type & vbCr
                                           Return Nothing
                                       End Function)
            Dim port As Communication.CTCPIP = Connect(unit)
            Assert.Equal(expected, UnitController.GetCUGeneration(port))
            port.Close()
        End Using
    End Sub
End Class
