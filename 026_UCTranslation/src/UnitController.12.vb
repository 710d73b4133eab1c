Imports System.Text.RegularExpressions

Partial Public MustInherit Class UnitController

    ''' <summary>
    ''' Normalizes one named group of a parsed match and stores it in dtr. The group read is
    ''' strColumn, and the value is written to strColumnDestination, which defaults to
    ''' strColumn. Some columns also set other columns of the same row, so the order in which
    ''' columns are processed matters.
    ''' </summary>
    Public Sub TypeMatching(ByRef dtr As DataRow, strColumn As String, TextMatching As Match, Optional strColumnDestination As String = "")
        Dim sTemp As String
        ' A group name absent from the pattern, or a group that took no part in the match,
        ' yields an empty string rather than an error.
        sTemp = TextMatching.Groups(strColumn).ToString
        If strColumnDestination = "" Then
            strColumnDestination = strColumn
        End If
        ' Doubling runs before the Select, so in inch mode DIAMETER is doubled and then
        ' converted: 10 becomes 20, then 0.787.
        If strColumn = "DIAMETER" Then
            sTemp = Convert.ToString(Convert.ToSingle(sTemp) * 2)
        End If
        Select Case strColumn
            Case "LABEL"
                ' The two-character literal "", an empty quoted label, is stored as an empty
                ' string. Any other label is kept as captured.
                If sTemp = """""" Then
                    sTemp = ""
                End If
            Case "BLOCKTYPE"
                ' Both spellings of each keyword are accepted and stored as the Advanced one.
                ' A value no Case lists falls through unchanged and is still written at the
                ' end.
                Select Case sTemp
                    Case CommonStructure.BLOCKTYPE.BYPASS(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.BYPASS(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.BYPASS(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Advanced)
                        ' On NDynamix a 2D code becomes a CODE2D block plus a CODETYPE, both
                        ' written to fixed column names. Exit Sub then skips the final write,
                        ' so strColumnDestination is ignored on this path.
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.NDynamix Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.Advanced)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Advanced)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Advanced)
                        End If
                    Case CommonStructure.BLOCKTYPE.QRCODE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.QRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.NDynamix Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.Advanced)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.QRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.QRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                        End If
                    Case CommonStructure.BLOCKTYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.NDynamix Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.Advanced)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                        End If
                    Case CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Advanced)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.NDynamix Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.Advanced)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Advanced)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Advanced)
                        End If
                    Case CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.NDynamix Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.Advanced)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.Advanced)
                        End If
                    Case CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.BLOCKTYPE.DELAY(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.DELAY(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.DELAY(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.Advanced)
                    ' LOGO is matched against the FIGURETYPE table, not BLOCKTYPE. On either
                    ' generation the block becomes FIGURE with FIGURETYPE LOGO. Only NDynamix
                    ' exits early; the other path stores FIGURE through strColumnDestination
                    ' at the end.
                    Case CommonStructure.FIGURETYPE.LOGO(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.FIGURETYPE.LOGO(CommonStructure.RENRENIAWritingMode.Advanced)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.NDynamix Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.Advanced)
                            dtr("FIGURETYPE") = CommonStructure.FIGURETYPE.LOGO(CommonStructure.RENRENIAWritingMode.Advanced)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.Advanced)
                            dtr("FIGURETYPE") = CommonStructure.FIGURETYPE.LOGO(CommonStructure.RENRENIAWritingMode.Advanced)
                        End If
                    Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.Advanced)
                End Select
            Case "PAUSE"
                Dim tabPause As String()
                ' Without a comma the whole value is the keyword. With one, as in
                ' "<keyword>,5", the keyword part is normalized into this column and "5" goes
                ' to IMPACTSDOT. Anything after a second comma is dropped.
                If sTemp.IndexOf(",") = -1 Then
                    Select Case sTemp
                        Case CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.Advanced)
                            sTemp = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.Advanced)
                        Case CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.Advanced)
                            sTemp = CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.Advanced)
                    End Select
                Else
                    tabPause = sTemp.Split(",")
                    Select Case tabPause(0)
                        Case CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.Advanced)
                            sTemp = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.Advanced)
                        Case CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.Advanced)
                            sTemp = CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.Advanced)
                    End Select
                    dtr("IMPACTSDOT") = tabPause(1)
                End If
            ' BLOCKTYPE, JUSTIFICATION, EFFECT and DATAMATRIXDIRECTION settle on the Advanced
            ' spelling. This column and the circle, sense, DMC orientation and DMC origin
            ' columns settle on the Compatibility spelling instead. Both spellings are
            ' accepted on input either way.
            Case "CONSTANTSTEP"
                Select Case sTemp
                    Case CommonStructure.ConstantStep.YES(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.ConstantStep.YES(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.ConstantStep.YES(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.ConstantStep.NO(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.ConstantStep.NO(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.ConstantStep.NO(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            Case "JUSTIFICATION"
                Select Case sTemp
                    Case CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.Advanced)
                End Select
            Case "EFFECT"
                Select Case sTemp
                    Case CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.Advanced)
                End Select
            Case "TEXTPOSITIONONCIRCLE"
                Select Case sTemp
                    Case CommonStructure.TextPositionOnCircle.INSIDE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.TextPositionOnCircle.INSIDE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.TextPositionOnCircle.INSIDE(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.TextPositionOnCircle.OUTSIDE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.TextPositionOnCircle.OUTSIDE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.TextPositionOnCircle.OUTSIDE(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            Case "MARKINGSENSE"
                ' MARKINGSENSE, TRIGO and DMCROTATION share the Trigo table, so a change to it
                ' affects all three columns.
                Select Case sTemp
                    Case CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            Case "TRIGO"
                Select Case sTemp
                    Case CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            Case "DMCROTATION"
                Select Case sTemp
                    Case CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            Case "DMCTEXTORIENTATION"
                Select Case sTemp
                    Case CommonStructure.DMCTextOrientation.Down(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DMCTextOrientation.Down(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DMCTextOrientation.Down(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DMCTextOrientation.Left(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DMCTextOrientation.Left(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DMCTextOrientation.Left(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DMCTextOrientation.Up(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DMCTextOrientation.Up(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DMCTextOrientation.Up(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DMCTextOrientation.Right(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DMCTextOrientation.Right(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DMCTextOrientation.Right(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            Case "DATAMATRIXDIRECTION"
                Select Case sTemp
                    Case CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.Advanced)
                    Case CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.Advanced)
                End Select
            Case "BEFOREDMCORIGIN", "AFTERDMCORIGIN"
                Select Case sTemp
                    Case CommonStructure.DmcParam.OriginActive(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OriginActive(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OriginActive(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DmcParam.OriginDisabled(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OriginDisabled(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OriginDisabled(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            Case "BEFOREDMCORIGINSENSE", "AFTERDMCORIGINSENSE"
                Select Case sTemp
                    Case CommonStructure.DmcParam.OriginClockwize(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OriginClockwize(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OriginClockwize(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DmcParam.OriginCounterClockwise(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OriginCounterClockwise(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OriginCounterClockwise(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DmcParam.OriginShortest(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OriginShortest(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OriginShortest(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            Case "DMC_DPos"     'DMC de l'orientation
                Select Case sTemp
                    Case CommonStructure.DmcParam.OrientationEast(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OrientationEast(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OrientationEast(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DmcParam.OrientationNorth(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OrientationNorth(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OrientationNorth(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DmcParam.OrientationWest(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OrientationWest(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OrientationWest(CommonStructure.RENRENIAWritingMode.Compatibility)
                    Case CommonStructure.DmcParam.OrientationSouth(CommonStructure.RENRENIAWritingMode.Compatibility), CommonStructure.DmcParam.OrientationSouth(CommonStructure.RENRENIAWritingMode.Advanced)
                        sTemp = CommonStructure.DmcParam.OrientationSouth(CommonStructure.RENRENIAWritingMode.Compatibility)
                End Select
            ' Lengths are converted from millimetres to inches only when Units is exactly
            ' "inch"; otherwise the captured text passes through. Math.Round rounds half to
            ' even, to 3 places: 12.7 gives 0.5 and 100 gives 3.937.
            Case "X", "Y", "DIAMETER", "DMCDIAMETER", "DMCRADIUS", "HEIGHT", "RADIUS", "Z", "XRADIUS", "YRADIUS"
                If m_Machine.Units = "inch" Then
                    sTemp = Math.Round(CDbl(sTemp) / 25.4, 3)
                End If
            Case "CELLSIZE"
                If m_Machine.Units = "inch" Then
                    sTemp = Math.Round(CDbl(sTemp) / 25.4, 3)
                End If
                ' This reads the DATAMATRIXDIMENSIONS value already in the row, so that column
                ' must be filled before CELLSIZE is handled. HEIGHT receives the converted
                ' value, and a HEIGHT field handled later would overwrite it.
                If dtr("DATAMATRIXDIMENSIONS") = 0 Then     'largeur != hauteur
                    dtr("HEIGHT") = sTemp
                End If
            Case "GMCELLSIZE"
                If m_Machine.Units = "inch" Then
                    sTemp = Math.Round(CDbl(sTemp) / 25.4, 3)
                End If
                ' This forces the row to 0 whatever was captured, so a CELLSIZE handled
                ' afterwards on the same row also copies into HEIGHT.
                dtr("DATAMATRIXDIMENSIONS") = 0
            Case "ZMOVE"
                If m_Machine.Units = "inch" Then
                    sTemp = Math.Round(CDbl(sTemp) / 25.4, 3)
                End If
            Case "LINES"
                If m_Machine.Units = "inch" Then
                    Dim tabLines As String()
                    Dim i As Integer
                    ' Each comma-separated value is converted on its own and rejoined with
                    ' commas. The trailing comma left by the loop is removed afterwards:
                    ' "25.4,50.8" becomes "1,2".
                    tabLines = sTemp.Split(",")
                    i = tabLines.GetUpperBound(0)
                    sTemp = ""
                    For j = 0 To i
                        sTemp = sTemp & Math.Round(CDbl(tabLines(j)) / 25.4, 3) & ","
                    Next
                    sTemp = sTemp.Remove(sTemp.Length - 1, 1)
                End If
            Case "IFFUNCTIONTEXT1", "IFFUNCTIONTEXT2", "WRITELINEFILENAME", "WRITELINETEXT", "VARSETVALUE", "DIALOGYESNOQUESTiON",
                 "CSVTABLEFILENAME", "CSVTABLETXTAPPEND",
                 "ADDPARAMETERA", "ADDPARAMETERB",
                 "VARTMLFILENAME", "VARTMLTEXT0", "VARTMLTEXT1", "VARTMLTEXT2", "VARTMLTEXT3", "VARTMLTEXT4",
                 "FTPGETFILEFILENAME", "VARCOUNTERTEXT"
                Dim colTextAdvanced As New Collection
                Dim t As Integer
                ' Only VARCOUNTERTEXT gets an opening quote prefixed before parsing; the other
                ' columns reach DataStringToCollection as captured.
                If strColumn = "VARCOUNTERTEXT" Then
                    sTemp = """" & sTemp
                End If
                DataStringToCollection(sTemp, colTextAdvanced)
                ' An empty collection still stores an empty string instead of skipping the
                ' write.
                If colTextAdvanced.Count = 0 Then
                    sTemp = ""
                    Exit Select
                End If
                ' Every item, the last one included, is followed by Chr(12), a form feed:
                ' items a and b give "a" & Chr(12) & "b" & Chr(12). Collection indexes start
                ' at 1.
                sTemp = ""
                For t = 1 To colTextAdvanced.Count
                    sTemp += colTextAdvanced(t) + Chr(12)
                Next
            Case "CSVTABLESEPARATOR"
                ' Quotes are added only when no quote appears anywhere in the value, so an
                ' already quoted separator is kept as it is: ; becomes ";".
                If sTemp.IndexOf("""") = -1 Then
                    sTemp = """" & sTemp & """"
                End If
            Case "LOGO"
                ' The stored value comes from the FONT group of the same match, not from the
                ' LOGO group.
                sTemp = TextMatching.Groups("FONT").ToString
        End Select
        ' Every path except the NDynamix 2D code and logo exits writes here, including values
        ' no Case recognized.
        dtr(strColumnDestination) = sTemp
    End Sub

End Class
