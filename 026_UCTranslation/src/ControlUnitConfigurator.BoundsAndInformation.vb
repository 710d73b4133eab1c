' Sets up the unit-dependent limits for each machine parameter and reads identity, version and
' status data from the control unit over the communication port. Every query sends a command with
' WriteWithESCAPE_CR and reads the reply lines from UC5GAnswer, so each read must follow its own
' write. GetInformationFromCU gets the status first, runs ConfigurationInformation only when a
' reply exists, and then always calls SetBoundsAccordingToVersion. GetInformation fills m_Machine
' fields that later drive the limits, such as the travel courses and the UC8 and legacy flags.
Option Explicit On
Option Strict On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports CommonStructure
Imports CommonStructure.ViewConstants.ParameterUnit
Imports CommonStructure.ViewConstants.ParameterType
Imports CommonStructure.ViewConstants.UC_20_70
Imports Database.DataAccess

Partial Public Class ControlUnitConfigurator
    Inherits Uc

    ''' <summary>
    ''' Units value that selects the millimetre branches below. Any other Units value takes the inch
    ''' branch, where millimetre limits are divided by 25.4.
    ''' </summary>
    Private Const UNIT_MILLIMETER As String = "mm"

    ''' <summary>
    ''' Gives each parameter's characteristics a minimum, maximum, increment and number of decimal
    ''' places, using the current units. Most maxima come from the machine courses, so those must
    ''' already be set.
    ''' </summary>
    Public Overrides Sub SetBoundsAccordingToUnits()

        ' SIZE OF THE HEAD
        Dim iHeadWidthHeight As Decimal
        ' Head size is 999 in millimetres. In inches it is 999 / 25.4 = 39.3307..., rounded to
        ' 39.331.
        If m_Machine.Units = UNIT_MILLIMETER Then
            iHeadWidthHeight = New Decimal(999)
        Else
            iHeadWidthHeight = New Decimal(Math.Round(999 / 25.4, 3))
        End If

        ' APPLICATION X...
        With m_Machine.XCharacteristics
            ' Steps are 0.1 in millimetres and 0.02 in inches. The decimal places always come from
            ' the machine setting.
            If m_Machine.Units = UNIT_MILLIMETER Then
                .decMinimum = New Decimal(0)
                .decIncrement = New Decimal(0.1)
            Else
                .decMinimum = New Decimal(0)
                .decIncrement = New Decimal(0.02)
            End If
            ' The maximum is the full X travel, so the course must be known before this runs.
            .decMaximum = New Decimal(m_Machine.CourseX)
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        ' APPLICATION Y...
        With m_Machine.YCharacteristics
            If m_Machine.Units = UNIT_MILLIMETER Then
                .decMinimum = New Decimal(0)
                .decIncrement = New Decimal(0.1)
            Else
                .decMinimum = New Decimal(0)
                .decIncrement = New Decimal(0.02)
            End If
            .decMaximum = New Decimal(m_Machine.CourseY)
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        ' X CIRCULAR...
        With m_Machine.XCircularCharacteristics
            ' Circular positions may go one head size past either end of the travel. For example,
            ' CourseX 300 in millimetres gives a range from -999 to 1299.
            If m_Machine.Units = UNIT_MILLIMETER Then
                .decMinimum = -iHeadWidthHeight
                .decIncrement = New Decimal(0.1)
            Else
                .decMinimum = -iHeadWidthHeight
                .decIncrement = New Decimal(0.02)
            End If
            ' The head size is converted to Single so it can be added to the course before the sum
            ' becomes a Decimal.
            .decMaximum = New Decimal(m_Machine.CourseX + CType(iHeadWidthHeight, Single))
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        ' Y CIRCULAR...
        With m_Machine.YCircularCharacteristics
            If m_Machine.Units = UNIT_MILLIMETER Then
                .decMinimum = -iHeadWidthHeight
                .decIncrement = New Decimal(0.1)
            Else
                .decMinimum = -iHeadWidthHeight
                .decIncrement = New Decimal(0.02)
            End If
            .decMaximum = New Decimal(m_Machine.CourseY + CType(iHeadWidthHeight, Single))
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        ' HEIGHT...
        With m_Machine.HeightCharacteristics
            ' The minimum height is 0.5 mm. In inches it is 0.5 / 25.4 = 0.019685, rounded to
            ' 0.02.
            If m_Machine.Units = UNIT_MILLIMETER Then
                .decMinimum = New Decimal(0.5)
                .decIncrement = New Decimal(0.1)
            Else
                .decMinimum = New Decimal(Math.Round(0.5 / 25.4, 3))
                .decIncrement = New Decimal(0.02)
            End If
            .decMaximum = New Decimal(m_Machine.CourseY)
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        ' DIAMETER...
        With m_Machine.DiameterCharacteristics
            .decMinimum = 0
            If m_Machine.Units = UNIT_MILLIMETER Then
                .decMaximum = New Decimal(2000)
                .decIncrement = New Decimal(0.1)
            Else
                ' 2000 mm becomes 2000 / 25.4 = 78.740157..., rounded to 78.74.
                .decMaximum = New Decimal(Math.Round(2000 / 25.4, 3))
                .decIncrement = New Decimal(0.02)
            End If
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        ' STRENGTH...
        With m_Machine.StrengthCharacteristics
            .decMinimum = New Decimal(0)
            .decMaximum = New Decimal(100)
            ' With an increment of 25, the only allowed steps are 0, 25, 50, 75 and 100.
            .decIncrement = New Decimal(25)
            .iDecimalPlaces = 0
        End With

        ' SPEED MOVE...
        With m_Machine.SpeedMoveCharacteristics
            .decMinimum = New Decimal(0)
            .decMaximum = New Decimal(100)
            .decIncrement = New Decimal(1)
            .iDecimalPlaces = 0
        End With

        ' SPEED MARK...
        With m_Machine.SpeedMarkCharacteristics
            .decMinimum = New Decimal(0)
            .decMaximum = New Decimal(100)
            .decIncrement = New Decimal(1)
            .iDecimalPlaces = 0
        End With

        ' QUALITY...
        With m_Machine.QualityCharacteristics
            .decMinimum = New Decimal(0)
            .decMaximum = New Decimal(100)
            .decIncrement = New Decimal(1)
            .iDecimalPlaces = 0
        End With

        ' X RADIUS...
        With m_Machine.XRadiusCharacteristics
            ' The radius range is 0.5 to 999 in millimetres, or about 0.02 to 39.331 in inches.
            If m_Machine.Units = UNIT_MILLIMETER Then
                .decMinimum = New Decimal(0.5)
                .decMaximum = New Decimal(999)
                .decIncrement = New Decimal(0.1)
            Else
                .decMinimum = New Decimal(Math.Round(0.5 / 25.4, 3))
                .decMaximum = New Decimal(Math.Round(999 / 25.4, 3))
                .decIncrement = New Decimal(0.02)
            End If
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        ' Y RADIUS...

        With m_Machine.YRadiusCharacteristics
            If m_Machine.Units = UNIT_MILLIMETER Then
                .decMinimum = New Decimal(0.5)
                .decMaximum = New Decimal(999)
                .decIncrement = New Decimal(0.1)
            Else
                .decMinimum = New Decimal(Math.Round(0.5 / 25.4, 3))
                .decMaximum = New Decimal(Math.Round(999 / 25.4, 3))
                .decIncrement = New Decimal(0.02)
            End If
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

        ' Z...
        With m_Machine.ZCharacteristics
            ' Z uses a fixed 0.1 increment in both unit systems, and its maximum is the Z course.
            .decMinimum = New Decimal(0)
            .decMaximum = New Decimal(m_Machine.CourseZ)
            .decIncrement = New Decimal(0.1)
            .iDecimalPlaces = m_Machine.NumberOfDecimalPlaces
        End With

    End Sub

    ''' <summary>
    ''' Builds a comma-separated reset string from the values passed in.
    ''' </summary>
    Public Overrides Function BuildResetstringValue(Optional ByVal iActivated As Char = "0"c, Optional ByVal iTimeValid As Integer = 0, Optional ByVal iInput As Integer = 0, Optional ByVal iMonthValue As Integer = 99, Optional ByVal iDayValue As Integer = 99, Optional ByVal iHourValue As Integer = 99, Optional ByVal iMinutesValue As Integer = 99, Optional ByVal iWeekDayValue As Integer = -1, Optional ByVal bShift As Boolean = False, Optional ByVal i64DateDiff As Long = 0) As String
        ' The order is activated, time valid, input, month, day, hour, minutes, date difference.
        ' With all defaults the result is "0,0,0,99,99,99,99,0".
        Return iActivated.ToString + "," + iTimeValid.ToString + "," + iInput.ToString + _
                "," + iMonthValue.ToString + "," + iDayValue.ToString + "," + iHourValue.ToString + "," + iMinutesValue.ToString + "," + i64DateDiff.ToString
    End Function

    Public Overrides Sub DECODE_EV()

    End Sub

    ''' <summary>
    ''' Asks the unit for its configuration file and saves the reply to variables.conf. It then
    ''' returns the second comma field of the line for counter iNumCounter, or Nothing when no line
    ''' matches or an error occurs.
    ''' </summary>
    Public Overrides Function GetCounter(ByVal iNumCounter As Integer) As String
        Dim strCounter As String = Nothing
        Try
            ' Sends the configuration request. The reply lines are read into UC5GAnswer.
            m_CommunicationPort.WriteWithESCAPE_CR(GetFileConf, "", False)
            m_CommunicationPort.ThreadReadUntilCR(5000)
            Dim i As Integer
            Dim strAnswer() As String = m_CommunicationPort.UC5GAnswer
            ' Overwrites variables.conf in the application folder, using UTF-8 and CRLF line ends.
            Dim swFile As New StreamWriter(Application.StartupPath + "\variables.conf", False, System.Text.Encoding.UTF8)
            swFile.NewLine = vbCrLf
            ' The last element of the reply is left out, both here and in the search below.
            For i = 0 To strAnswer.Length - 2
                swFile.WriteLine(strAnswer(i))
            Next
            swFile.Close()
            For i = 0 To strAnswer.Length - 2
                ' Only the first two characters are compared, so only single-digit counter numbers
                ' can match. A trimmed line shorter than two characters is skipped.
                If strAnswer(i).TrimStart.Length >= 2 AndAlso strAnswer(i).TrimStart.Substring(0, 2) = "K" & iNumCounter Then
                    ' Drops the first three characters and the last character, splits on commas
                    ' and takes field 1. For example, "K1 a,42;" becomes "a,42", which gives "42".
                    ' A line with fewer than two fields throws and is reported by the Catch.
                    strCounter = strAnswer(i).TrimStart.Substring(3, strAnswer(i).TrimStart.Length - 4).Split(","c)(1)
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox("Error while getting K" & iNumCounter & " value : " + ex.ToString, MsgBoxStyle.OkOnly)
        End Try
        ' Returns Nothing when no line matched or an exception was caught before a match.
        Return strCounter
    End Function

#Region " INFORMATIONS ABOUT CU AND CHOICED OPTIONS "

    '-----------------------------------------------------------------------
    ' GETS ALL THE INFORMATIONS ABOUT CU...
    '-----------------------------------------------------------------------
    Public Overrides Sub GetInformationFromCU()
        ' GetStatus passes the reply to CodeInterpretation, which is expected to fill m_CUStatus.
        Me.GetStatus()
        ' With no status text, the first reply element is cleared so the next check skips the
        ' configuration queries.
        If m_CUStatus.strStatus Is Nothing Then
            m_CommunicationPort.UC5GAnswer(0) = ""
            m_CUStatus.strCodeMessage = "Empty"
        End If
        ' Configuration is only requested when the status exchange produced a non-empty first
        ' reply line.
        If m_CommunicationPort.UC5GAnswer(0) <> "" Then
            Me.ConfigurationInformation()
        End If
        ' This runs even when the unit did not answer, so the limits are set in every case.
        Me.SetBoundsAccordingToVersion()
    End Sub

    '-------------------------------------------------------------------------------------------
    ' ASK FOR INFORMATIONS ABOUT CU'S CONFIGURATION
    ' CU'S VERSION TO SEVERALS VARIABLES OF THE APPLICATION.
    Public Overrides Sub ConfigurationInformation()
        ' The three queries run in this order, each with its own request and read on the shared
        ' port.
        Me.GetInformation()
        Me.GetPolLogPgm()
        Me.GetAvailableCUOptions()
    End Sub

    ''' <summary>
    ''' Sends "gi *" and maps each "key: value" reply line onto m_Machine. Fields whose key does not
    ''' appear keep their earlier values.
    ''' </summary>
    Public Sub GetInformation()
        Dim i As Integer
        Dim strAnswer() As String
        ' ASK FOR CONTROL UNIT INFORMATION...
        m_CommunicationPort.WriteWithESCAPE_CR("gi *", "", False)
        m_CommunicationPort.ThreadReadUntilCR(5000)
        strAnswer = m_CommunicationPort.UC5GAnswer
        Try
            Dim longReadAnswer() As String
            Dim longLineCut() As String
            Dim j As Integer
            ' These fields are cleared first because they are appended to, or only set when their
            ' key appears. Without this, values from an earlier call would remain.
            m_Machine.Serie = ""
            m_Machine.bUC8 = False
            m_Machine.bUC500Legacy = False
            m_Machine.Stylus = ""
            m_Machine.MacAddress = ""
            ' FOR EACH INFORMATION THE CU HAS SENT, WE TEST IF IT'S AN INTERESTING ONE...
            For i = 0 To strAnswer.GetUpperBound(0)
                ' The key is the text before the first colon, trimmed and lower-cased, so "Head:"
                ' matches "head". A line without a colon becomes its own key and is ignored. A
                ' recognised key with nothing after the colon throws, which ends the loop.
                longReadAnswer = strAnswer(i).Split(":"c)
                Select Case longReadAnswer(0).Trim.ToLower
                    Case "head" ' HEAD NAME...
                        m_Machine.Tete = longReadAnswer(1).Trim
                    Case "dmc" ' DMC NAME...
                        m_Machine.DMCName = longReadAnswer(1).Trim
                    Case "z" ' Z NAME...
                        m_Machine.AxeZName = longReadAnswer(1).Trim
                    Case "field" ' FIELD...
                        ' A value such as "300*200" sets CourseXmm to 300 and CourseYmm to 200.
                        longLineCut = longReadAnswer(1).Trim.Split("*"c)
                        m_Machine.CourseXmm = Convert.ToSingle(longLineCut(0))
                        m_Machine.CourseYmm = Convert.ToSingle(longLineCut(1))
                    Case "fieldz" ' Z AXIS COURSE...
                        ' The Z course arrives as an integer in millimetres. In inch mode it is
                        ' divided by 25.4, so 320 becomes 12.598....
                        m_Machine.AxeZCourse = CType(IIf(m_ApplicationParameters.Units = UNIT_MILLIMETER, CType(longReadAnswer(1).Trim, Integer), ((CType(longReadAnswer(1).Trim, Integer)) / 25.4)), Single)
                    Case "sn" ' CU'S SERIE...
                        m_Machine.Serie = longReadAnswer(1).Trim
                    Case "vsoftware" ' CU'S VERSION...
                        m_Machine.Version = longReadAnswer(1).Trim
                        ' The first character of the version is skipped and the rest is parsed as
                        ' a number, so "V5.2" gives 5.2.
                        m_Machine.iVersion = CType(m_Machine.Version.Substring(1), Single)
                    Case "date" ' UC'S COMPILED DATE ...
                        ' If the character at position 1 is a digit, day, month and year are read
                        ' from fixed positions 1, 4 and 7. Otherwise positions 5, 8 and 11 are
                        ' used, and the date string is rebuilt as day/month/year.
                        If IsNumeric(longReadAnswer(1).Substring(1, 1)) Then
                            m_Machine.UCDate.Year = CType(longReadAnswer(1).Substring(7, 4), Integer)
                            m_Machine.UCDate.Month = CByte(longReadAnswer(1).Substring(4, 2))
                            m_Machine.UCDate.Day = CByte(longReadAnswer(1).Substring(1, 2))
                            m_Machine.UCDate.DateString = longReadAnswer(1).Substring(1)
                        Else
                            m_Machine.UCDate.Year = CType(longReadAnswer(1).Substring(11, 4), Integer)
                            m_Machine.UCDate.Month = CByte(longReadAnswer(1).Substring(8, 2))
                            m_Machine.UCDate.Day = CByte(longReadAnswer(1).Substring(5, 2))
                            m_Machine.UCDate.DateString = longReadAnswer(1).Substring(5, 2) + _
                                                          "/" + _
                                                          longReadAnswer(1).Substring(8, 2) + _
                                                          "/" + _
                                                          longReadAnswer(1).Substring(11, 4)
                        End If
                    Case "hour" ' UC'S COMPILED DATE ...
                        ' The line was split on every colon, so the hour is in part 1, the minutes
                        ' in part 2 and the seconds in part 3.
                        m_Machine.UCHour.Hour = CByte(longReadAnswer(1).Trim)
                        m_Machine.UCHour.Minute = CByte(longReadAnswer(2))
                        m_Machine.UCHour.Second = CByte(longReadAnswer(3))
                        m_Machine.UCHour.HourString = longReadAnswer(1).Trim + ":" + longReadAnswer(2) + ":" + longReadAnswer(3)

                    Case "mac" ' CU'S MAC ADDRESS...
                        ' The address parts are split on colons and joined back with colons. Every
                        ' part except the last is trimmed, so "mac: a:b:c" gives "a:b:c".
                        For j = 1 To longReadAnswer.GetUpperBound(0) - 1
                            m_Machine.MacAddress += longReadAnswer(j).Trim + ":"
                        Next
                        m_Machine.MacAddress += longReadAnswer(longReadAnswer.GetUpperBound(0))
                    Case "ip" ' CU'S IP ADDRESS...
                        m_Machine.IP = longReadAnswer(1).Trim
                    Case "sram" ' MEMORY...
                        m_Machine.PourcentageMemoireDispo = longReadAnswer(1).Trim
                    Case "i" ' NUMBER OF INPUTS...
                        ' Counts the comma-separated entries and does not count a trailing comma.
                        ' For example, "1,0,1," gives 3 inputs.
                        m_Machine.Entrees = longReadAnswer(1).Split(","c).Length
                        If longReadAnswer(1).EndsWith(",") Then
                            m_Machine.Entrees -= 1
                        End If
                    Case "o" ' NUMBER OF OUTPUTS...
                        m_Machine.Sorties = longReadAnswer(1).Split(","c).Length
                        If longReadAnswer(1).EndsWith(",") Then
                            m_Machine.Sorties -= 1
                        End If
                    ' Only the value "8" sets the flag. Any other value leaves it False, as it was
                    ' reset above.
                    Case "gen_uc" ' NUMBER OF BEAMS...
                        Select Case longReadAnswer(1).Trim
                            Case "8"
                                m_Machine.bUC8 = True
                        End Select

                    Case "stylus"  ' STYLUS...
                        m_Machine.Stylus = longReadAnswer(1).Trim
                End Select
            Next
        Catch ex As Exception
            MsgBox("Error while getting UC's informations : " + ex.ToString, MsgBoxStyle.OkOnly)
        End Try
        ' If no fieldz value was read, the Z course defaults to 320 mm, or 320 / 25.4 = 12.598...
        ' inches.
        If m_Machine.AxeZCourse = 0 Then
            m_Machine.AxeZCourse = CType(IIf(m_ApplicationParameters.Units = UNIT_MILLIMETER, 320, 12.598425196850394), System.Single)
        End If
        ' A series starting with "xcom" or "impact", in any case, is marked legacy unless gen_uc
        ' reported 8.
        If m_Machine.Serie.ToLower.StartsWith("xcom") OrElse m_Machine.Serie.ToLower.StartsWith("impact") Then
            If Not m_Machine.bUC8 Then
                m_Machine.bUC500Legacy = True
            End If
        End If

    End Sub

    '------------------------------------------------------------------------------------------
    ' ASKS FOR THE STATUS OF THE CONTROL UNIT...
    '------------------------------------------------------------------------------------------
    Public Sub GetStatus()
        ' Sends the status command and waits for one reply line, with a shorter wait than the
        ' other queries.
        m_CommunicationPort.WriteWithESCAPE_CR(instrStatus, "", False)
        Dim strStatus As String = m_CommunicationPort.ThreadReadUntilCR(500)
        ' The reply is lower-cased and trimmed before CodeInterpretation reads it.
        Me.CodeInterpretation(strStatus.ToLower.Trim)
    End Sub

#End Region

End Class
