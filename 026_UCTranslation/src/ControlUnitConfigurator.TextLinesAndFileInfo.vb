' Text lines for a translated file are collected, and the file-information table gets its column
' defaults. Both GetLinesOfTextFileFormat overloads share the class counter iLinesCount with the
' caller's strLines array: each call advances the counter and writes exactly one slot. One
' overload builds the line with ConstructRENRENIAFunctions from a function code and a block row;
' the other stores given text, tagging unavailable-function messages with their block number.
' tbFileInformationsDefaultValues matches each column of the information table by name and assigns
' a default, some of them read from m_Machine, DmcParam and ZParam.
Imports System.IO
Imports System.Data.SqlClient
Imports CommonStructure.Barcode.Classes.Backend.Instructions
Imports CommonStructure.Barcode.Classes.Backend.Geometry
Imports CommonStructure.Barcode.Enums.Backend.Instructions
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing
Imports System
Imports CommonStructure

Partial Public Class ControlUnitConfigurator
    Inherits Uc

#Region "TranslateRENRENIABlock"

    'Increment i each time a text line is added to an array

    ''' <summary>
    ''' Get a text file format 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetLinesOfTextFileFormat(ByRef strLines As String(), ByVal RENRENIAFunction As Integer, ByVal dtrBlock As DataRow)
        ' The counter is advanced before the write, so after the call it holds the index of the
        ' line just stored. The caller must size strLines beyond the counter's current value, or
        ' the assignment throws IndexOutOfRangeException.
        iLinesCount += 1
        ' The returned string is stored as it is, and both Boolean arguments are always False from
        ' this overload.
        strLines(iLinesCount) = ConstructRENRENIAFunctions(RENRENIAFunction, dtrBlock, False, False)
    End Sub

    ''' <summary>
    ''' Parse and get a text file format
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetLinesOfTextFileFormat(ByRef strLines As String(), ByVal strText As String, Optional ByVal iBlockNumber As Integer = 0)
        ' Same counter rule as the other overload: every call uses one slot, whether or not the
        ' text is tagged below.
        iLinesCount += 1
        ' The marker can appear anywhere in the text, not only at its start. For example, block 3
        ' with "!T500WFunctionUnavailable:X" is stored as "Block 3
        ' !T500WFunctionUnavailable:X". If iBlockNumber is omitted, the prefix reads "Block 0". A
        ' Nothing strText throws here.
        If strText.IndexOf("!T500WFunctionUnavailable:") <> -1 Then
            strText = "Block " & iBlockNumber.ToString() & "    " & strText
        End If
        strLines(iLinesCount) = strText
    End Sub


#End Region

#Region "tbFileInformations"

    'set the default value of each column
    Public Overrides Sub tbFileInformationsDefaultValues(ByRef tbInfo As DataTable)
        ' A DataColumn default applies only to rows created after it is set. Rows already in
        ' tbInfo keep their values, so this should run before rows are added.
        For iInd As Integer = 0 To tbInfo.Columns.Count - 1
            Dim strColumnName As String = tbInfo.Columns(iInd).ColumnName

            Select Case strColumnName
                Case "SoftVersion"
                    tbInfo.Columns(iInd).DefaultValue = ""
                Case "MachineId"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "MarkingHead"
                    tbInfo.Columns(iInd).DefaultValue = ""
                Case "MachineVersion"
                    ' m_Machine must already be assigned when this runs, since its Version is read
                    ' at this point.
                    tbInfo.Columns(iInd).DefaultValue = m_Machine.Version
                Case "NumberOfMarkings"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "FilePath"         ' file path must be updated when file is saved
                    tbInfo.Columns(iInd).DefaultValue = ""
                Case "Opened"
                    tbInfo.Columns(iInd).DefaultValue = "NO"
                Case "Units"
                    tbInfo.Columns(iInd).DefaultValue = "mm"
                Case "Vm"
                    ' Vm, Vd and Vdm all start at 20, the same value as the SPEEDMOVEMAX and
                    ' SPEEDMARKMAX defaults further down.
                    tbInfo.Columns(iInd).DefaultValue = "20"
                Case "Vd"
                    tbInfo.Columns(iInd).DefaultValue = "20"
                Case "MarkingPriority"
                    tbInfo.Columns(iInd).DefaultValue = "1"
                Case "TpUp"
                    tbInfo.Columns(iInd).DefaultValue = "5"
                Case "TpDown"
                    tbInfo.Columns(iInd).DefaultValue = "2"
                Case "Vdm"
                    tbInfo.Columns(iInd).DefaultValue = "20"
                Case "Rampe"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "DatabaseProfile"
                    tbInfo.Columns(iInd).DefaultValue = "Default"
                Case "HistoProfile"
                    tbInfo.Columns(iInd).DefaultValue = "Default"
                Case "HistoActivated"
                    tbInfo.Columns(iInd).DefaultValue = "NO"

                    'for each file there is a comment
                Case "FileComments"
                    tbInfo.Columns(iInd).DefaultValue = ""

                    'image
                Case "Image"
                    tbInfo.Columns(iInd).DefaultValue = ""  'image path
                Case "imgX"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "imgY"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "imgWidth"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "imgHeight"
                    tbInfo.Columns(iInd).DefaultValue = "0"

                    'each file name has to be unique
                Case "FileName"
                    tbInfo.Columns(iInd).DefaultValue = ""  'only file name and without the extension

                    'DMC
                Case "DMC_TypMark"
                    tbInfo.Columns(iInd).DefaultValue = "INDEXED"
                Case "DMC_CapOrg"
                    tbInfo.Columns(iInd).DefaultValue = "NO"
                Case "DMC_PasParTour"
                    tbInfo.Columns(iInd).DefaultValue = "720"
                Case "DMC_DAxe"
                    tbInfo.Columns(iInd).DefaultValue = "X"
                Case "DMC_DPos"
                    ' Unlike the literal defaults, this one and the other DmcParam and ZParam
                    ' defaults come from helper calls in Compact writing mode. They are evaluated
                    ' each time this method runs.
                    tbInfo.Columns(iInd).DefaultValue = DmcParam.OrientationWest(RENRENIAWritingMode.Compact)
                Case "DMC_DSens"
                    tbInfo.Columns(iInd).DefaultValue = "N"
                Case "DMC_VDep"
                    ' Some defaults here are Integers and others are Strings. DataColumn converts
                    ' the default to the column's DataType, and it throws if the conversion is not
                    ' possible.
                    tbInfo.Columns(iInd).DefaultValue = 50
                Case "Z_AccDep"
                    tbInfo.Columns(iInd).DefaultValue = 10
                Case "Z_VApp"
                    tbInfo.Columns(iInd).DefaultValue = 10


                    'Advanced
                Case "SPEEDMOVESTART"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "SPEEDMOVEMAX"
                    tbInfo.Columns(iInd).DefaultValue = 20
                Case "SPEEDMOVESTOP"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "SPEEDMARKSTART"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "SPEEDMARKMAX"
                    tbInfo.Columns(iInd).DefaultValue = 20
                Case "SPEEDMARKSTOP"
                    tbInfo.Columns(iInd).DefaultValue = "0"

                    'settings
                Case "QUALITY"
                    tbInfo.Columns(iInd).DefaultValue = "100"
                Case "TEMPO"
                    tbInfo.Columns(iInd).DefaultValue = "100"

                    'ORIGIN
                Case "BEFOREORIGIN"
                    tbInfo.Columns(iInd).DefaultValue = "A"
                Case "BEFOREORIGINTYPE"
                    ' The choice of value depends on m_ApplicationParameters, which must already
                    ' be set before this method runs.
                    If m_ApplicationParameters.SoftwareName = "PW05" Then
                        tbInfo.Columns(iInd).DefaultValue = "Y"
                    Else
                        tbInfo.Columns(iInd).DefaultValue = "Y"
                    End If
                Case "BEFOREORIGINOPTION"
                    ' Before and after origins differ in their defaults: option 2 with batch "1"
                    ' before, and option 0 with an empty batch after. The same pattern repeats for
                    ' the DMC and Z origins below.
                    tbInfo.Columns(iInd).DefaultValue = "2"
                Case "BEFOREORIGINBATCH"
                    tbInfo.Columns(iInd).DefaultValue = "1"
                Case "AFTERORIGIN"
                    tbInfo.Columns(iInd).DefaultValue = "A"
                Case "AFTERORIGINTYPE"
                    If m_ApplicationParameters.SoftwareName = "PW05" Then
                        tbInfo.Columns(iInd).DefaultValue = "Y"
                    Else
                        tbInfo.Columns(iInd).DefaultValue = "Y"
                    End If
                Case "AFTERORIGINOPTION"
                    tbInfo.Columns(iInd).DefaultValue = "0"
                Case "AFTERORIGINBATCH"
                    tbInfo.Columns(iInd).DefaultValue = ""

                    'opacity
                Case "imgOpacity"
                    ' Stored as the string "0.5". Whatever reads it has to convert it to a number,
                    ' and that conversion depends on the decimal separator it expects.
                    tbInfo.Columns(iInd).DefaultValue = "0.5"

                Case "BEFOREDMCORIGIN"
                    ' The before and after DMC origins share the same active and sense defaults
                    ' and differ only in their batch default.
                    tbInfo.Columns(iInd).DefaultValue = DmcParam.OriginActive(RENRENIAWritingMode.Compact)
                Case "BEFOREDMCORIGINSENSE"
                    tbInfo.Columns(iInd).DefaultValue = DmcParam.OriginClockwize(RENRENIAWritingMode.Compact)
                Case "BEFOREDMCORIGINBATCH"
                    tbInfo.Columns(iInd).DefaultValue = "1"

                Case "AFTERDMCORIGIN"
                    tbInfo.Columns(iInd).DefaultValue = DmcParam.OriginActive(RENRENIAWritingMode.Compact)
                Case "AFTERDMCORIGINSENSE"
                    tbInfo.Columns(iInd).DefaultValue = DmcParam.OriginClockwize(RENRENIAWritingMode.Compact)
                Case "AFTERDMCORIGINBATCH"
                    tbInfo.Columns(iInd).DefaultValue = ""

                Case "BEFOREZORIGIN"
                    ' The Z origin follows the general origin pattern, but its option defaults (2
                    ' before, 0 after) are Integers rather than Strings.
                    tbInfo.Columns(iInd).DefaultValue = ZParam.OriginActive(RENRENIAWritingMode.Compact)
                Case "BEFOREZORIGINTYPE"
                    tbInfo.Columns(iInd).DefaultValue = ZParam.OriginLow(RENRENIAWritingMode.Compact)
                Case "BEFOREZORIGINOPTION"
                    tbInfo.Columns(iInd).DefaultValue = 2
                Case "BEFOREZORIGINBATCH"
                    tbInfo.Columns(iInd).DefaultValue = "1"
                Case "AFTERZORIGIN"
                    tbInfo.Columns(iInd).DefaultValue = ZParam.OriginActive(RENRENIAWritingMode.Compact)
                Case "AFTERZORIGINTYPE"
                    tbInfo.Columns(iInd).DefaultValue = ZParam.OriginLow(RENRENIAWritingMode.Compact)
                Case "AFTERZORIGINOPTION"
                    tbInfo.Columns(iInd).DefaultValue = 0
                Case "AFTERZORIGINBATCH"
                    tbInfo.Columns(iInd).DefaultValue = ""

                ' All four variable and counter "open enabled" flags start as "NO", using the same
                ' "YES"/"NO" text style as Opened and HistoActivated.
                Case "VARIABLESOPENABLED"
                    tbInfo.Columns(iInd).DefaultValue = "NO"
                Case "COUNTERSOPENABLED"
                    tbInfo.Columns(iInd).DefaultValue = "NO"
                Case "FILEVARIABLESOPENABLED"
                    tbInfo.Columns(iInd).DefaultValue = "NO"
                Case "FILECOUNTERSOPENABLED"
                    tbInfo.Columns(iInd).DefaultValue = "NO"

                ' Columns whose names match no case keep whatever default they already had, so new
                ' columns added to the table need a case here to get a default.
                Case Else
            End Select
        Next
    End Sub

#End Region
End Class
