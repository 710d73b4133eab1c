' Takes one named group captured by a regular expression, rewrites its text by a rule chosen from
' the column name, and writes the result into a DataRow column. Keyword columns accept the Compact
' or the HumanReadable spelling from CommonStructure and keep one of the two. Length columns are
' divided by 25.4 and rounded to three decimals when the machine units are "inch". Free-text
' columns are re-split by DataStringToCollection and joined with form-feed characters. Several
' cases also write other columns of the same row directly (IMPACTSDOT, HEIGHT,
' DATAMATRIXDIMENSIONS, FIGURETYPE, CODETYPE), and results depend on m_Machine's CUGeneration and
' Units and, for CELLSIZE, on what the row already holds, so the order in which a caller matches
' columns on one row matters.
Imports System.Text.RegularExpressions

Partial Public MustInherit Class UnitController

    ''' <summary>
    ''' dtr is changed in place. strColumn is both the group read from TextMatching and the key of
    ''' the Select below, while strColumnDestination only names the column of the final write, so a
    ''' group can be read under one name and stored under another.
    ''' </summary>
    Public Sub TypeMatching(ByRef dtr As DataRow, strColumn As String, TextMatching As Match, Optional strColumnDestination As String = "")
        Dim sTemp As String
        ' A group name that did not take part in the match gives an empty string here rather than
        ' an error, so a missing group reaches the cases below as empty text, which the numeric
        ' conversions reject with an exception.
        sTemp = TextMatching.Groups(strColumn).ToString
        ' An empty destination, the default, sends the value back to the column it was read from.
        If strColumnDestination = "" Then
            strColumnDestination = strColumn
        End If
        ' This runs before the Select so that the doubled value is what the inch conversion in the
        ' length case sees: a capture of "5" becomes "10", and with inch units 10 / 25.4 rounds to
        ' 0.394. Convert.ToSingle parses with the current culture and throws on empty or
        ' non-numeric text. DMCDIAMETER is not doubled.
        If strColumn = "DIAMETER" Then
            sTemp = Convert.ToString(Convert.ToSingle(sTemp) * 2)
        End If
        ' The switch is on the source group name, not on strColumnDestination; a name with no Case
        ' here keeps the raw capture.
        Select Case strColumn
            Case "LABEL"
                ' The literal is two double-quote characters, so a label captured as an empty
                ' quoted pair is stored as an empty string, while any other label, quotes
                ' included, is kept as captured.
                If sTemp = """""" Then
                    sTemp = ""
                End If
            Case "BLOCKTYPE"
                ' Both spellings of each keyword are accepted and stored as the HumanReadable one.
                ' A value no Case lists falls through unchanged and is still written at the
                ' end.
                Select Case sTemp
                    Case CommonStructure.BLOCKTYPE.BYPASS(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.BYPASS(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.BYPASS(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        ' On the 5G unit a 2D code becomes a CODE2D block plus a CODETYPE, both
                        ' written to fixed column names. Exit Sub then skips the final write,
                        ' so strColumnDestination is ignored on this path.
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            Exit Sub
                        Else
                            ' Outside the 5G unit a 2D code keeps its own BLOCKTYPE keyword, no
                            ' CODETYPE column is touched, and the keyword goes through the final
                            ' write like the other block types.
                            sTemp = CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        End If
                    Case CommonStructure.BLOCKTYPE.QRCODE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.QRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        ' Same split as the DATAMATRIX case; the QRCODE, MQRCODE, GRIDMATRIX and
                        ' IQRCODE cases differ only in the CODETYPE value written and the keyword
                        ' kept on the other generation.
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.QRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.QRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        End If
                    Case CommonStructure.BLOCKTYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        End If
                    Case CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        End If
                    Case CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.CODE2D(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            dtr("CODETYPE") = CommonStructure.CODETYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        End If
                    Case CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.DATARECEPTION(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.BLOCKTYPE.DELAY(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.DELAY(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.DELAY(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    ' LOGO is matched against the FIGURETYPE table, not BLOCKTYPE. On either
                    ' generation the block becomes FIGURE with FIGURETYPE LOGO. Only the 5G unit
                    ' exits early; the other path stores FIGURE through strColumnDestination
                    ' at the end.
                    Case CommonStructure.FIGURETYPE.LOGO(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.FIGURETYPE.LOGO(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        If m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G Then
                            dtr("BLOCKTYPE") = CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            dtr("FIGURETYPE") = CommonStructure.FIGURETYPE.LOGO(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            Exit Sub
                        Else
                            sTemp = CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            ' FIGURETYPE is written at once to its fixed column and the FIGURE
                            ' block type only at the final write, so the two must target different
                            ' columns for both values to remain in the row.
                            dtr("FIGURETYPE") = CommonStructure.FIGURETYPE.LOGO(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        End If
                    Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.IO(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable)
                End Select
            ' A PAUSE capture is either a bare keyword or a keyword followed by a comma and a
            ' further value that is stored in IMPACTSDOT.
            Case "PAUSE"
                Dim tabPause As String()
                ' With no comma only the keyword is normalized, and IMPACTSDOT keeps whatever the
                ' row already held.
                If sTemp.IndexOf(",") = -1 Then
                    Select Case sTemp
                        Case CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            sTemp = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        Case CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            sTemp = CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    End Select
                Else
                    ' Split cuts at every comma: the first piece is the keyword, the second goes
                    ' to IMPACTSDOT as text, and any pieces after the second are dropped. If the
                    ' first piece matches neither the PAUSE nor the CONTINUE spellings, sTemp
                    ' keeps the whole string with its comma, so an unlisted keyword K with value 3
                    ' is stored as "K,3" while IMPACTSDOT is still set to "3".
                    tabPause = sTemp.Split(",")
                    Select Case tabPause(0)
                        Case CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            sTemp = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        Case CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                            sTemp = CommonStructure.PAUSE.CONTINUE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    End Select
                    dtr("IMPACTSDOT") = tabPause(1)
                End If
            ' BLOCKTYPE, JUSTIFICATION, EFFECT and DATAMATRIXDIRECTION settle on the HumanReadable
            ' spelling. This column and the circle, sense, DMC orientation and DMC origin
            ' columns settle on the Compact spelling instead. Both spellings are
            ' accepted on input either way.
            Case "CONSTANTSTEP"
                Select Case sTemp
                    Case CommonStructure.ConstantStep.YES(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.ConstantStep.YES(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.ConstantStep.YES(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.ConstantStep.NO(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.ConstantStep.NO(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.ConstantStep.NO(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            Case "JUSTIFICATION"
                Select Case sTemp
                    Case CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.HumanReadable)
                End Select
            Case "EFFECT"
                Select Case sTemp
                    Case CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                End Select
            Case "TEXTPOSITIONONCIRCLE"
                Select Case sTemp
                    Case CommonStructure.TextPositionOnCircle.INSIDE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.TextPositionOnCircle.INSIDE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.TextPositionOnCircle.INSIDE(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.TextPositionOnCircle.OUTSIDE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.TextPositionOnCircle.OUTSIDE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.TextPositionOnCircle.OUTSIDE(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            ' MARKINGSENSE, TRIGO and DMCROTATION all use the Trigo table with the same mapping,
            ' each storing the Compact spelling of the clockwise or counter-clockwise keyword;
            ' text matching neither passes through unchanged.
            Case "MARKINGSENSE"
                Select Case sTemp
                    Case CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            Case "TRIGO"
                Select Case sTemp
                    Case CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            Case "DMCROTATION"
                Select Case sTemp
                    Case CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Trigo.CLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.Trigo.COUNTERCLOCKWISE(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            ' Four orientations, each stored in its Compact spelling whichever spelling came in;
            ' anything else is kept as captured.
            Case "DMCTEXTORIENTATION"
                Select Case sTemp
                    Case CommonStructure.DMCTextOrientation.Down(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DMCTextOrientation.Down(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DMCTextOrientation.Down(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DMCTextOrientation.Left(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DMCTextOrientation.Left(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DMCTextOrientation.Left(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DMCTextOrientation.Up(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DMCTextOrientation.Up(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DMCTextOrientation.Up(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DMCTextOrientation.Right(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DMCTextOrientation.Right(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DMCTextOrientation.Right(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            Case "DATAMATRIXDIRECTION"
                Select Case sTemp
                    Case CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DatamatrixDirection._SIMPLE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    Case CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DatamatrixDirection._DOUBLE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                End Select
            ' The before and after variants share one mapping, so a change here affects both
            ' columns.
            Case "BEFOREDMCORIGIN", "AFTERDMCORIGIN"
                Select Case sTemp
                    Case CommonStructure.DmcParam.OriginActive(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OriginActive(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OriginActive(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DmcParam.OriginDisabled(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OriginDisabled(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OriginDisabled(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            ' As with the origin flags, one mapping serves both the before and after sense columns
            ' and stores the Compact spelling of the three choices.
            Case "BEFOREDMCORIGINSENSE", "AFTERDMCORIGINSENSE"
                Select Case sTemp
                    Case CommonStructure.DmcParam.OriginClockwize(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OriginClockwize(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OriginClockwize(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DmcParam.OriginCounterClockwise(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OriginCounterClockwise(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OriginCounterClockwise(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DmcParam.OriginShortest(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OriginShortest(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OriginShortest(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            ' Four compass orientations, each normalized to its Compact spelling; unmatched text
            ' passes through unchanged.
            Case "DMC_DPos"     'DMC de l'orientation
                Select Case sTemp
                    Case CommonStructure.DmcParam.OrientationEast(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OrientationEast(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OrientationEast(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DmcParam.OrientationNorth(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OrientationNorth(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OrientationNorth(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DmcParam.OrientationWest(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OrientationWest(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OrientationWest(CommonStructure.RENRENIAWritingMode.Compact)
                    Case CommonStructure.DmcParam.OrientationSouth(CommonStructure.RENRENIAWritingMode.Compact), CommonStructure.DmcParam.OrientationSouth(CommonStructure.RENRENIAWritingMode.HumanReadable)
                        sTemp = CommonStructure.DmcParam.OrientationSouth(CommonStructure.RENRENIAWritingMode.Compact)
                End Select
            ' Values are taken as millimetres and stored in inches only when Units is exactly
            ' "inch", a case-sensitive comparison; any other setting leaves the captured text
            ' untouched. For example "12.7" becomes 0.5 and "100" becomes 3.937. Math.Round
            ' defaults to rounding half to even, and the Double is turned back into text with the
            ' current culture when assigned to sTemp.
            Case "X", "Y", "DIAMETER", "DMCDIAMETER", "DMCRADIUS", "HEIGHT", "RADIUS", "Z", "XRADIUS", "YRADIUS"
                If m_Machine.Units = "inch" Then
                    sTemp = Math.Round(CDbl(sTemp) / 25.4, 3)
                End If
            ' The conversion comes first so that the copy into HEIGHT below carries the same unit
            ' as CELLSIZE; moving the copy above it would leave millimetres in HEIGHT while
            ' CELLSIZE holds inches.
            Case "CELLSIZE"
                If m_Machine.Units = "inch" Then
                    sTemp = Math.Round(CDbl(sTemp) / 25.4, 3)
                End If
                ' The test reads whatever DATAMATRIXDIMENSIONS holds in the row at this moment,
                ' which the GMCELLSIZE case sets to 0. HEIGHT written here does not go through the
                ' length conversion a second time.
                If dtr("DATAMATRIXDIMENSIONS") = 0 Then     'largeur != hauteur
                    dtr("HEIGHT") = sTemp
                End If
            Case "GMCELLSIZE"
                If m_Machine.Units = "inch" Then
                    sTemp = Math.Round(CDbl(sTemp) / 25.4, 3)
                End If
                ' Forcing the flag to 0 means a CELLSIZE handled after this on the same row copies
                ' its size into HEIGHT, while one handled before it used the earlier flag value.
                dtr("DATAMATRIXDIMENSIONS") = 0
            ' Uses the same millimetre-to-inch rule as the length columns above, kept as a case of
            ' its own.
            Case "ZMOVE"
                If m_Machine.Units = "inch" Then
                    sTemp = Math.Round(CDbl(sTemp) / 25.4, 3)
                End If
            ' A comma-separated list of lengths, each converted on its own; without inch units the
            ' list is kept verbatim.
            Case "LINES"
                If m_Machine.Units = "inch" Then
                    Dim tabLines As String()
                    Dim i As Integer
                    tabLines = sTemp.Split(",")
                    i = tabLines.GetUpperBound(0)
                    sTemp = ""
                    For j = 0 To i
                        ' Each converted value gets a trailing comma, so "25.4,50.8" builds "1,2,"
                        ' before the last comma is cut. An empty entry, as in "1,,2", makes CDbl
                        ' throw.
                        sTemp = sTemp & Math.Round(CDbl(tabLines(j)) / 25.4, 3) & ","
                    Next
                    ' Split always returns at least one piece, so the loop runs at least once and
                    ' there is always a trailing comma to remove.
                    sTemp = sTemp.Remove(sTemp.Length - 1, 1)
                End If
            ' Free-text fields of the advanced functions are re-tokenized by
            ' DataStringToCollection and stored as items separated by Chr(12).
            Case "IFFUNCTIONTEXT1", "IFFUNCTIONTEXT2", "WRITELINEFILENAME", "WRITELINETEXT", "VARSETVALUE", "DIALOGYESNOQUESTiON",
                 "CSVTABLEFILENAME", "CSVTABLETXTAPPEND",
                 "ADDPARAMETERA", "ADDPARAMETERB",
                 "VARTMLFILENAME", "VARTMLTEXT0", "VARTMLTEXT1", "VARTMLTEXT2", "VARTMLTEXT3", "VARTMLTEXT4",
                 "FTPGETFILEFILENAME", "VARCOUNTERTEXT"
                Dim colTextAdvanced As New Collection
                Dim t As Integer
                ' Only VARCOUNTERTEXT gets a double quote put in front before parsing; the other
                ' columns are parsed as captured.
                If strColumn = "VARCOUNTERTEXT" Then
                    sTemp = """" & sTemp
                End If
                DataStringToCollection(sTemp, colTextAdvanced)
                ' Exit Select skips the join but not the final write, so the column is still set,
                ' to an empty string.
                If colTextAdvanced.Count = 0 Then
                    sTemp = ""
                    Exit Select
                End If
                sTemp = ""
                ' Collection indexes start at 1. Every item, the last one included, is followed by
                ' Chr(12), so items A and B are stored as A, Chr(12), B, Chr(12).
                For t = 1 To colTextAdvanced.Count
                    sTemp += colTextAdvanced(t) + Chr(12)
                Next
            Case "CSVTABLESEPARATOR"
                ' The value is wrapped in double quotes only when it holds none anywhere: a bare ;
                ' becomes ";", while a value with a quote in any position is kept as is.
                If sTemp.IndexOf("""") = -1 Then
                    sTemp = """" & sTemp & """"
                End If
            Case "LOGO"
                ' The LOGO capture itself is discarded; the column takes the FONT group of the
                ' same match, which is empty if that group did not take part.
                sTemp = TextMatching.Groups("FONT").ToString
        End Select
        ' Every path reaches this write except the six 5G early exits in the BLOCKTYPE case, five
        ' for 2D codes and one for LOGO. DataRow throws if strColumnDestination names no column of
        ' its table.
        dtr(strColumnDestination) = sTemp
    End Sub

End Class
