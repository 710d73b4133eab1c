' Formats command strings for the unit controller and exchanges them over m_CommunicationPort,
' shared by every method here. The instr* functions only build text; the other methods send it
' with WriteWithESCAPE_CR and, where they expect a reply, read one line with ReadUntilCR or
' ThreadReadUntilCR and a timeout in milliseconds. ParametersInterrogation and
' ConfigurationInformation fill m_Machine from the replies. ConfigureHiddenMenu and the
' InitialisationSequence overloads then read m_Machine fields such as Serie, Units, CUGeneration
' and DMCParameters, so m_Machine must be filled before they are called.
Imports Communication
Imports CommonStructure
Imports CommonStructure.UCParameters
Partial Public MustInherit Class UnitController
#Region "Properties"
#End Region

#Region "LIB"
    ''' <summary>
    ''' Convert.ToString uses the current culture, so 1.5 gives "D 1.5", or "D 1,5" where the
    ''' decimal separator is a comma.
    ''' </summary>
    Public Overridable Function instrDelay(ByVal sngDelay As Single) As String
        Return "D " & Convert.ToString(sngDelay)
    End Function

    Public Overridable Function instrGetUC4GHistoNumber() As String
        Return "R?"
    End Function

    Public Overridable Function instrGetUC4GHisto() As String
        Return "RB 0"
    End Function

    Public Overridable Function instrDeleteUC4GHisto() As String
        Return "RB 1"
    End Function

    ''' <summary>
    ''' Nothing separates the prefix from the number: 3 gives "PB3".
    ''' </summary>
    Public Overridable Function instrProgramBegin(iProgramNumber As Integer) As String
        Return "PB" & iProgramNumber
    End Function

    Public Overridable Function instrProgramEnd(iProgramNumber As Integer) As String
        Return "PE" & iProgramNumber
    End Function

    ''' <summary>
    ''' The program number is zero-padded to three digits, so 7 gives " 007" after the Chr(5).
    ''' Numbers over 999 keep all their digits.
    ''' </summary>
    Public Overridable Function instrMarkOneTime(iProgramNumber As Integer) As String
        Return Chr(5) & " " & Convert.ToString(iProgramNumber).PadLeft(3, "0"c)
    End Function

    Public Overridable Function instrStartCycle() As String
        Return Chr(7)
    End Function

    ''' <summary>
    ''' The marking count comes before the program number: the default count of 0 with "12" gives
    ''' "NB0 12".
    ''' </summary>
    Public Overridable Function IndependentMode(ByVal strProgramNumber As String, Optional ByVal NumberOfMarkings As Integer = 0) As String
        Return "NB" & Convert.ToString(NumberOfMarkings) & " " & strProgramNumber
    End Function

    ''' <summary>
    ''' The step is scaled by 100, so 0.25 becomes "DR25". The remaining fields follow, separated by
    ''' spaces, in the order axis, direction, origin, position.
    ''' </summary>
    Public Overridable Function instrDMCConfiguration(ByVal sngStep As Single, ByVal strAxis As String, ByVal strDirection As String, ByVal strOrigin As String, ByVal strPosition As String) As String
        Return "DR" & Convert.ToString(sngStep * 100) & " " & strAxis & " " & strDirection & " " & strOrigin & " " & strPosition
    End Function

    Public Overridable Function instrDMCMarking(ByVal sngDiameter As Single, ByVal sngAngle As Single, ByVal strType As String) As String
        ' The diameter is multiplied by m_Machine.CurrentUnitFactor and the angle by 10, so an
        ' angle of 45 is sent as 450.
        Return "MM" & Convert.ToString(sngDiameter * m_Machine.CurrentUnitFactor) & " " & Convert.ToString(sngAngle * 10) & " " & strType
    End Function

    Public Overridable Function instrSetZAxisConfiguration(ByVal strVStart As String, _
                                                           ByVal strVAxe As String, _
                                                           ByVal strRampe As String, _
                                                           ByVal strCourse As String, _
                                                           ByVal strSensor As String, _
                                                           ByVal strVSensor As String) As String
        ' Every field, the first included, is preceded by Chr(12), which acts as the field
        ' separator. GetZAxisConfiguration splits its reply on the same character.
        Return "IZ" & Chr(12) & strVStart & Chr(12) & strVAxe & Chr(12) & strRampe & Chr(12) & strCourse & Chr(12) & strSensor & Chr(12) & strVSensor
    End Function

    Public Overridable Function instrGetZAxisConfiguration() As String
        Return "ZI"
    End Function

    Public Overridable Function SetZAxisConfiguration(ByVal strVStart As String, _
                                                           ByVal strVAxe As String, _
                                                           ByVal strRampe As String, _
                                                           ByVal strCourse As String, _
                                                           ByVal strSensor As String, _
                                                           ByVal strVSensor As String) As Boolean
        Dim strAnswer As String
        ' Success requires the exact reply "ZW" within 2000 ms. Any other text, or an empty string
        ' after a timeout, returns False.
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetZAxisConfiguration(strVStart, strVAxe, strRampe, strCourse, strSensor, strVSensor), "", False)
        strAnswer = m_CommunicationPort.ReadUntilCR(2000)
        If strAnswer <> "ZW" Then
            Return False
        End If
        Return True
    End Function

    Public Overridable Function GetZAxisConfiguration(ByRef strCaracteristics() As String) As Boolean
        Dim strResponse As String
        m_CommunicationPort.WriteWithESCAPE_CR(instrGetZAxisConfiguration, "", False)
        ' This reply gets a longer 5000 ms timeout. An empty reply returns False and leaves
        ' strCaracteristics as the caller passed it.
        strResponse = m_CommunicationPort.ReadUntilCR(5000)
        If strResponse = "" Then
            Return False
        End If
        strCaracteristics = strResponse.Split(Chr(12))
        Return True
    End Function

    Public Overridable Function instrGetWearAndTear() As String
        Return "SU?"
    End Function

    Public Overridable Function instrSetWearAndTear(ByVal strTempo As String) As String
        Return "SU" & strTempo
    End Function

    Public Overridable Function instrSetMm() As String
        Return "UU1"
    End Function

    Public Overridable Function instrSetInches() As String
        Return "UU4"
    End Function


    Public Overridable Function instrGetSpeeds() As String
        Return "I?"
    End Function

    Public Overridable Function instrSetSpeeds(ByVal sngMarkingSpeed As Single, ByVal sngMovementSpeed As Single, ByVal sngTpDown As Single, ByVal sngTpUp As Single) As String
        ' Both speeds are scaled by 10 and the two Tp values are sent unscaled, so 12.5 and 30
        ' become "I125 300" followed by the Tp values.
        Return "I" & Convert.ToString(sngMarkingSpeed * 10) & " " & Convert.ToString(sngMovementSpeed * 10) & " " & Convert.ToString(sngTpDown) & " " & Convert.ToString(sngTpUp)
    End Function

    Public Overridable Function InstrSetMarkingPriority(ByVal byteMarkingPriority As Byte) As String
        ' The Byte is appended as decimal text, so 3 gives "DG 3".
        Return "DG " & byteMarkingPriority
    End Function

    Public Overridable Sub SetRS232Parameters(ByVal strParams() As String)
        Dim strTemp As String
        Dim lLoop As Integer
        strTemp = ""
        ' Each parameter is prefixed with a space, so {"9600","N"} becomes " 9600 N", leading
        ' space included. An empty array sends instrSetRS232 an empty string. No reply is read.
        For lLoop = 0 To strParams.GetUpperBound(0)
            strTemp = strTemp & " " & strParams(lLoop)
        Next
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetRS232(strTemp), "", False)
    End Sub
#End Region

#Region "INIT"
    Public Overridable Function ParametersInterrogation() As Boolean
        ' GetCUStatus runs before the characteristics request. An empty reply within 1000 ms sets
        ' the "NoAnswer" code, raises events and returns False.
        GetCUStatus()
        m_CommunicationPort.WriteWithESCAPE_CR(instrCaracteristics(), "", False)
        Dim strResponse As String
        strResponse = m_CommunicationPort.ThreadReadUntilCR(1000)
        If strResponse = "" Then
            m_CUStatus.strCodeMessage = "NoAnswer"
            RaiseEvents()
            Return False
        End If
        ' A reply that is Nothing, or one that does not split on spaces into exactly 14 fields,
        ' leaves m_Machine unchanged and still returns True.
        If strResponse IsNot Nothing Then
            Dim aTab() As String
            aTab = strResponse.Split(" "c)
            ' Field 1 holds the version, fields 8 to 10 day, month and year, and fields 11 to 13
            ' hour, minute and second. A leading "V" or "v" is dropped, so "v2.1" becomes "2.1".
            If aTab.GetUpperBound(0) = 13 Then
                If aTab(1).ToUpper.StartsWith("V") Then
                    m_Machine.Version = aTab(1).Substring(1)
                Else
                    m_Machine.Version = aTab(1)
                End If

                ' CInt and CByte throw on non-numeric text, and CByte also throws on values above
                ' 255.
                m_Machine.UCDate.Year = CInt(aTab(10))
                m_Machine.UCDate.Month = CByte(aTab(9))
                m_Machine.UCDate.Day = CByte(aTab(8))
                ' DateString keeps the raw field text in day/month/year order, and HourString
                ' keeps it in hour:minute:second order.
                m_Machine.UCDate.DateString = aTab(8) & "/" & aTab(9) & "/" & aTab(10)
                m_Machine.UCHour.Hour = CByte(aTab(11))
                m_Machine.UCHour.Minute = CByte(aTab(12))
                m_Machine.UCHour.Second = CByte(aTab(13))
                m_Machine.UCHour.HourString = aTab(11) & ":" & aTab(12) & ":" & aTab(13)
                ' A version that IsNumeric rejects, such as "2.1b", falls back to iVersion 1.
                If IsNumeric(m_Machine.Version) Then
                    m_Machine.iVersion = CSng(m_Machine.Version)
                Else
                    m_Machine.iVersion = 1
                End If
            End If
        End If
        Return True
    End Function


    Public Overridable Sub ConfigureHiddenMenu(ByVal strValue As String)
        Dim strAccessCode As String
        Dim strResponse As String
        ' Both access codes are produced by Code80 keyed on m_Machine.Serie, so
        ' ConfigurationInformation must have set Serie first. The first code carries "PC=1" and
        ' the second carries strValue, and each is followed by a 500 ms read whose reply is
        ' discarded.
        strAccessCode = Code80("PC=1", m_Machine.Serie)
        m_CommunicationPort.WriteWithESCAPE_CR(instrConfigCUHiddenMenu(strAccessCode), "", False)
        m_CommunicationPort.ThreadReadUntilCR(500)
        strAccessCode = Code80(strValue, m_Machine.Serie)
        m_CommunicationPort.WriteWithESCAPE_CR(instrConfigCUHiddenMenu(strAccessCode), "", False)
        m_CommunicationPort.ThreadReadUntilCR(500)
        ' "WE" is sent last, and only an "OK" reply within 1000 ms avoids the failure message box.
        m_CommunicationPort.WriteWithESCAPE_CR("WE", "", False)
        strResponse = m_CommunicationPort.ThreadReadUntilCR(1000)
        If strResponse <> "OK" Then
            MsgBox("La configuration a échoué")
        End If
    End Sub


    Public Overridable Sub ConfigurationInformation()
        Dim aTab() As String
        Dim index As String
        Dim strResponse As String
        ' The reply is a series of "key=value" lines. Reading stops at the first empty line, which
        ' a 500 ms timeout also produces. Keys are compared in lower case and unknown keys are
        ' ignored.
        m_CommunicationPort.WriteWithESCAPE_CR(instrAbout(""), "", False)
        Do
            strResponse = m_CommunicationPort.ThreadReadUntilCR(500)
            ' A line without "=" yields a single element, so a matching key would fail on aTab(1).
            aTab = strResponse.Split("="c)
            index = aTab(0).ToLower
            Select Case index
                Case "serie"
                    m_Machine.Serie = aTab(1)
                Case "tete"
                    m_Machine.Tete = aTab(1)
                Case "coursex"
                    m_Machine.CourseXmm = aTab(1)
                Case "coursey"
                    m_Machine.CourseYmm = aTab(1)
                Case "coursez"
                    m_Machine.CourseZmm = aTab(1)
                Case "pasx"
                    m_Machine.PasX = aTab(1)
                Case "pasy"
                    m_Machine.PasY = aTab(1)
                Case "vdm"
                    m_Machine.VdMaxmm = aTab(1)
                Case "vmm"
                    m_Machine.VmMaxmm = aTab(1)
                Case "matrix"
                    m_Machine.Matrix = aTab(1)
                Case "entrees"
                    m_Machine.Entrees = aTab(1)
                Case "sorties"
                    m_Machine.Sorties = aTab(1)
                Case "dmc"
                    m_Machine.DMC = aTab(1)
                Case "axez"
                    m_Machine.AxeZ = aTab(1)
                Case "hpgl"
                    m_Machine.HPGL = aTab(1)
                Case "cb"
                    m_Machine.UCBar = aTab(1)
                Case "pcbar"
                    m_Machine.PCBar = aTab(1)
                ' "ev" is matched but stores nothing.
                Case "ev"
                Case "type"
                    m_Machine.Id = aTab(1)
                Case "inversy"
                    m_Machine.InversY = aTab(1)
                Case "distri"
                    m_Machine.Distri = aTab(1)
                Case "pc"
                    m_Machine.PC = aTab(1)
            End Select
        Loop Until strResponse = ""
        ' And evaluates both sides. DecodeUC4G runs only when Id is above 0 and PC is "0", while
        ' GetPolLogPgm and DECODE_EV run afterwards in every case.
        If m_Machine.Id > 0 And m_Machine.PC = "0" Then
            DecodeUC4G()
        End If
        GetPolLogPgm()
        DECODE_EV()
    End Sub

#End Region

#Region "MD"


    ''' <summary>
    ''' "*" is sent first, then the unit command. A Units value other than "mm" or "inch" sends no
    ''' unit command. No overload of this sequence reads a reply to these writes.
    ''' </summary>
    Public Overridable Sub InitialisationSequence(ByVal bOffLimitsControl As Boolean, ByVal bCharacterCase As Boolean)
        m_CommunicationPort.WriteWithESCAPE_CR("*", "", False)
        If m_Machine.Units = "mm" Then
            SetMm()
        ElseIf m_Machine.Units = "inch" Then
            SetInches()
        End If
        m_CommunicationPort.WriteWithESCAPE_CR(instrOffLimitsControl(bOffLimitsControl), "", False)
        If bCharacterCase Then
            m_CommunicationPort.WriteWithESCAPE_CR("AJ", "", False)
        Else
            m_CommunicationPort.WriteWithESCAPE_CR("DJ", "", False)
        End If
    End Sub

    ''' <summary>
    ''' The order matches the two-flag overload, with the marking priority inserted between the unit
    ''' command and the off-limits command.
    ''' </summary>
    Public Overridable Sub InitialisationSequence(ByVal byteMarkingPriority As Byte, ByVal bOffLimitsControl As Boolean, ByVal bCharacterCase As Boolean)
        m_CommunicationPort.WriteWithESCAPE_CR("*", "", False)
        If m_Machine.Units = "mm" Then
            SetMm()
        ElseIf m_Machine.Units = "inch" Then
            SetInches()
        End If
        m_CommunicationPort.WriteWithESCAPE_CR(InstrSetMarkingPriority(byteMarkingPriority), "", False)
        m_CommunicationPort.WriteWithESCAPE_CR(instrOffLimitsControl(bOffLimitsControl), "", False)
        If bCharacterCase Then
            m_CommunicationPort.WriteWithESCAPE_CR("AJ", "", False)
        Else
            m_CommunicationPort.WriteWithESCAPE_CR("DJ", "", False)
        End If
    End Sub

    Public Overridable Sub InitialisationSequence(ByVal bOffLimitsControl As Boolean, ByVal bCharacterCase As Boolean, ByVal dtrFileInfo As DataRow)
        Dim strAxisCoder As String
        Dim strSensCoder As String
        Dim strDesactivationCoder As String

        m_CommunicationPort.WriteWithESCAPE_CR("*", "", False)
        If m_Machine.Units = "mm" Then
            SetMm()
        ElseIf m_Machine.Units = "inch" Then
            SetInches()
        End If
        ' The priority comes from the row's "MarkingPriority" column and is sent only to
        ' UC4G-generation controllers.
        If m_Machine.CUGeneration = CUGeneration.UC4G Then
            m_CommunicationPort.WriteWithESCAPE_CR(InstrSetMarkingPriority(dtrFileInfo("MarkingPriority")), "", False)
        End If
        If m_Machine.DMC > 0 Then
            If m_Machine.DMCParameters.AXE = "X" Then
                strAxisCoder = "0"
            ElseIf m_Machine.DMCParameters.AXE = "Y" Then
                strAxisCoder = "1"
            End If
            If m_Machine.DMCParameters.Sens = "N" Then
                strSensCoder = "0"
            ElseIf m_Machine.DMCParameters.Sens = "I" Then
                strSensCoder = "1"
            End If
            If m_Machine.DMCParameters.Position = "G" Then
                strDesactivationCoder = "1"
            ElseIf m_Machine.DMCParameters.Position = "D" Then
                strDesactivationCoder = "0"
            End If
            ' DMC commands go out in this order: activation, configuration, speeds (Vmar and Vdep
            ' scaled by 10), acceleration, then deactivation.
            m_CommunicationPort.WriteWithESCAPE_CR(instrDMCActivation, "", False)
            m_CommunicationPort.WriteWithESCAPE_CR(instrDMCConfiguration(m_Machine.DMCParameters.Pas_par_tour, strAxisCoder, strSensCoder, Convert.ToString(m_Machine.DMCParameters.Capteur_origine), strDesactivationCoder), "", False)
            m_CommunicationPort.WriteWithESCAPE_CR(instrDMCSpeed(m_Machine.DMCParameters.Vmar * 10, m_Machine.DMCParameters.Vdep * 10), "", False)
            m_CommunicationPort.WriteWithESCAPE_CR(instrDMCAcceleration(m_Machine.DMCParameters.Rampe), "", False)
            m_CommunicationPort.WriteWithESCAPE_CR(instrDMCDesactivation, "", False)
        End If

        m_CommunicationPort.WriteWithESCAPE_CR(instrOffLimitsControl(bOffLimitsControl), "", False)
        If bCharacterCase Then
            m_CommunicationPort.WriteWithESCAPE_CR("AJ", "", False)
        Else
            m_CommunicationPort.WriteWithESCAPE_CR("DJ", "", False)
        End If
        ' Vm, Vd, TpDown and TpUp are read from the row with CSng. If the controller does not
        ' confirm them, a message box is shown and the sub still ends normally.
        If Not SetSpeedsValuesWaitForCUConfirmation(CSng(dtrFileInfo("Vm")), CSng(dtrFileInfo("Vd")), CSng(dtrFileInfo("TpDown")), CSng(dtrFileInfo("TpUp"))) Then
            MsgBox("Speed Error")
        End If
    End Sub

#End Region

#Region "GENERAL"

    Public Overridable Function AvailableMemory() As Long
        Dim strResult As String
        ' An empty reply within 500 ms is treated as "0", so a timeout returns 0. Non-numeric text
        ' makes CLng throw.
        m_CommunicationPort.WriteWithESCAPE_CR(InstrAvailableMemory(), "", False)
        strResult = m_CommunicationPort.ThreadReadUntilCR(500)
        If strResult = "" Then
            strResult = "0"
        End If
        Return CLng(strResult)
    End Function
#End Region
End Class
