' Reads, normalizes, edits and writes line drawings kept as plotter pen paths in HPGL-style text.
' CPlt holds the drawing in Contours, a collection of point collections, together with its extents
' XMax and YMax and a loaded flag. Load, ImportFromDXF, ImportFromPostScript and CreateNew each
' call Close to clear the drawing before building a new one and setting the flag. Simplify,
' OptimizeScale, DotPerDot, GetPreview and SaveAs then read or replace that shared state.
' Simplify, OptimizeScale and SaveAs throw when nothing is loaded, so they must follow a
' successful load.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports ValsaRia

Public Class CPlt
    ''' <summary>
    ''' Each item is one contour, a 1-based Collection of Point; SaveAs writes its first point as a
    ''' pen-up move and every later point as a pen-down line.
    ''' </summary>
    Public Contours As New Collection
    ''' <summary>
    ''' Largest coordinates once points are shifted so the smallest lie at zero; Simplify,
    ''' OptimizeScale, DotPerDot and GetPreview all derive their scale from the larger of the two.
    ''' </summary>
    Public XMax As Integer
    Public YMax As Integer
    Private bLoaded As Boolean = False
    ''' <summary>
    ''' Declared without a type, so it is Object; setting it only changes the flag and touches
    ''' neither Contours nor the extents.
    ''' </summary>
    Public Property Loaded()
        Get
            Return bLoaded
        End Get
        Set(ByVal value)
            bLoaded = value
        End Set
    End Property
    ''' <summary>
    ''' Parses an HPGL text file in two passes: first into a list holding only "PUx y;" and "PDx y;"
    ''' commands while tracking the smallest X and Y, then into contours shifted so those minima
    ''' become the origin. On any exception the file is closed and False is returned, and Contours
    ''' may already be partly filled.
    ''' </summary>
    Public Function Load(ByVal sFileName As String) As Boolean

        Dim I As Integer
        Dim J As Integer
        Dim X As Single
        Dim Y As Single
        Dim TempPoint As Point
        Dim TempCollection As Collection
        Dim TempHPGLCommands As New Collection
        Dim h As Integer
        Dim sLine As String
        Dim sCommand As String
        Dim sPosition As String
        Dim sX As Single
        Dim sY As Single
        Dim eX As Single
        Dim eY As Single
        Dim bPenUp As Boolean

        Dim HPGLCommands As Collection = New Collection

        Try
            Close()

            h = FreeFile()
            FileOpen(h, sFileName, OpenMode.Input)

            ' The pen starts up, so a PA before any PD becomes a move.
            bPenUp = True

            ' Minima start at Integer.MaxValue so the first coordinate read replaces them.
            Dim MinX As Single = Integer.MaxValue
            Dim MinY As Single = Integer.MaxValue

            Dim bBeforeFirstContour As Boolean
            Dim BufferHPGL As String()

            While Not EOF(h)
                sLine = LineInput(h)
                ' A line such as "PU;PA100,200;PD;" splits into four parts, the last empty, and is
                ' taken as one move followed by lowering the pen.
                BufferHPGL = sLine.Split(";")

                If BufferHPGL.Length = 4 AndAlso BufferHPGL(0).ToUpper = "PU" AndAlso BufferHPGL(1).ToUpper.StartsWith("PA") AndAlso BufferHPGL(2).ToUpper = "PD" Then
                    J = InStr(BufferHPGL(1), ",")
                    If J Then
                        ' X is the text between "PA" and the comma, Y the rest of the part, which
                        ' has no semicolon left after the split; CLng rounds both to whole units
                        ' when recorded.
                        sX = CSng(Mid(BufferHPGL(1), 3, J - 3))
                        sY = CSng(Mid(BufferHPGL(1), J + 1, Len(BufferHPGL(1)) - J))
                        If sX < MinX Then MinX = sX
                        If sY < MinY Then MinY = sY
                    End If
                    HPGLCommands.Add("PU" & CLng(sX) & " " & CLng(sY) & ";")
                    bPenUp = False
                Else
                    ' Otherwise the line is consumed one semicolon-terminated command at a time;
                    ' only commands whose first two characters are PU, PD or PA are used, so a
                    ' command with leading spaces is ignored.
                    Do
                        J = InStr(sLine, ";")
                        If J Then
                            sCommand = Left(sLine, J)
                            If Left(sCommand, 2) = "PU" Or Left(sCommand, 2) = "PD" Or Left(sCommand, 2) = "PA" Then
                                sCommand = Trim(sCommand)
                                sPosition = Left(sCommand, 2)
                                '*** Séparation des coordonnées
                                J = InStr(sCommand, ",")
                                ' Coordinates may be separated by a comma or, failing that, a
                                ' space.
                                If J = 0 Then
                                    J = InStr(sCommand, " ")
                                End If
                                ' A PU or PD without coordinates only sets the pen state used by
                                ' later PA commands; PU and PD with coordinates are recorded as
                                ' given and leave that state unchanged.
                                If J = 0 Then
                                    If sPosition = "PU" Then
                                        bPenUp = True
                                    ElseIf sPosition = "PD" Then
                                        bPenUp = False
                                    End If
                                Else
                                    sX = CSng(Mid(sCommand, 3, J - 3))
                                    ' Y runs from after the separator up to, but not including,
                                    ' the semicolon: for "PA120,45;" J is 6, X is Mid(s, 3, 3) =
                                    ' "120" and Y is Mid(s, 7, 2) = "45".
                                    sY = CSng(Mid(sCommand, J + 1, Len(sCommand) - J - 1))
                                    If sX < MinX Then MinX = sX
                                    If sY < MinY Then MinY = sY
                                    ' PA becomes PU or PD according to the current pen state, so
                                    ' the list holds only those two forms.
                                    If sPosition = "PA" Then
                                        If bPenUp Then
                                            HPGLCommands.Add("PU" & CLng(sX) & " " & CLng(sY) & ";")
                                        Else
                                            HPGLCommands.Add("PD" & CLng(sX) & " " & CLng(sY) & ";")
                                        End If
                                    Else
                                        If sPosition = "PU" Then
                                            HPGLCommands.Add("PU" & CLng(sX) & " " & CLng(sY) & ";")
                                        ElseIf sPosition = "PD" Then
                                            HPGLCommands.Add("PD" & CLng(sX) & " " & CLng(sY) & ";")
                                        End If
                                    End If
                                End If
                            End If
                            ' Drop the command just handled, semicolon included; when no semicolon
                            ' remains J is zero and the loop ends.
                            J = InStr(sLine, ";")
                            sLine = Right(sLine, Len(sLine) - J)
                        End If
                    Loop Until J = 0
                End If
            End While
            FileClose(h)
            h = 0

            ' If the extents are still Integer.MinValue after this pass no coordinates were found,
            ' and a 1000 by 1000 default is used below.
            XMax = Integer.MinValue
            YMax = Integer.MinValue
            bBeforeFirstContour = True

            ' The last command is left out because each step looks ahead at command I + 1; it is
            ' handled after the loop unless the look-ahead already consumed it.
            For I = 1 To HPGLCommands.Count - 1
                sCommand = HPGLCommands(I)
                sPosition = Left(sCommand, 2)
                ' Normalized commands put a space between X and Y; subtracting the minima means
                ' points spanning X 300 to 900 end up spanning 0 to 600.
                J = InStr(Trim(sCommand), " ")
                If J Then
                    sX = CSng(Mid(sCommand, 3, J - 3))
                    sY = CSng(Mid(sCommand, J + 1, Len(sCommand) - J - 1))

                    sX -= MinX
                    sY -= MinY

                    If sX > XMax Then XMax = CInt(sX)
                    If sY > YMax Then YMax = CInt(sY)
                    sCommand = sPosition & sX & " " & sY & ";"
                End If

                ' Skips a PD that comes before any contour has started, and a PU whose next
                ' command is not a PD, so consecutive moves collapse into the last one and each
                ' contour starts at the move just before drawing.
                If Not (sPosition = "PD" And bBeforeFirstContour) And Not (sPosition = "PU" And Left(HPGLCommands(I + 1), 2) <> "PD") Then
                    If bBeforeFirstContour Then
                        bBeforeFirstContour = False
                    End If

                    ' A PU pushes the contour being built and starts a new one at its point; a PD
                    ' appends to the current one.
                    If sPosition = "PU" Then
                        If TempCollection IsNot Nothing Then Contours.Add(TempCollection)
                        TempCollection = New Collection
                        TempPoint = New Point(CInt(sX), CInt(sY))
                        TempCollection.Add(TempPoint)
                    ElseIf sPosition = "PD" Then
                        TempPoint = New Point(CInt(sX), CInt(sY))
                        TempCollection.Add(TempPoint)
                    End If

                    ' A PU straight after a PD to the same point is skipped by advancing I, so
                    ' lifting and lowering in place does not split the contour: PD10 10; PU10 10;
                    ' PD20 10; stays one contour.
                    J = InStr(Trim(CStr(HPGLCommands(I + 1))), " ")
                    If J Then
                        X = CSng(Mid(HPGLCommands(I + 1), 3, J - 3)) - MinX
                        Y = CSng(Mid(HPGLCommands(I + 1), J + 1, Len(HPGLCommands(I + 1)) - J - 1)) - MinY
                        If sPosition = "PD" And Left(CStr(HPGLCommands(I + 1)), 2) = "PU" And sX = X And sY = Y Then
                            I = I + 1
                        End If
                    End If
                End If
            Next

            If HPGLCommands.Count > 0 AndAlso I <= HPGLCommands.Count Then
                sCommand = HPGLCommands(I)
                sPosition = Left(sCommand, 2)
                J = InStr(Trim(sCommand), " ")
                If J Then
                    sX = CSng(Mid(sCommand, 3, J - 3))
                    sY = CSng(Mid(sCommand, J + 1, Len(sCommand) - J - 1))

                    sX -= MinX
                    sY -= MinY

                    If sX > XMax Then XMax = CInt(sX)
                    If sY > YMax Then YMax = CInt(sY)
                    sCommand = sPosition & sX & " " & sY & ";"
                End If

                If sPosition = "PU" Then
                    If TempCollection IsNot Nothing Then Contours.Add(TempCollection)
                    TempCollection = New Collection
                    TempPoint = New Point(CInt(sX), CInt(sY))
                    TempCollection.Add(TempPoint)
                ElseIf sPosition = "PD" Then
                    TempPoint = New Point(CInt(sX), CInt(sY))
                    TempCollection.Add(TempPoint)
                End If
            End If

            ' Contours are only pushed when the next PU arrives, so the one still being built is
            ' added here.
            If TempCollection IsNot Nothing Then Contours.Add(TempCollection)

            If XMax = Integer.MinValue Or YMax = Integer.MinValue Then
                XMax = 1000
                YMax = 1000
            End If

            bLoaded = True
            ' Rescales so the larger extent ends above 500 and at most 1000.
            OptimizeScale()

        Catch exc As Exception
            If h <> 0 Then FileClose(h)
            bLoaded = False
        End Try

        Return bLoaded

    End Function
    ''' <summary>
    ''' Writes the contours as plotter text, one command per line: a PU to each contour's first
    ''' point, then a PD for each remaining point. Unless bQualavikSimplification is set, the output
    ''' is wrapped in the IN; and SP1; header and the SP0; trailer. Returns False if writing fails,
    ''' and throws if nothing is loaded.
    ''' </summary>
    Public Function SaveAs(ByVal sFileName As String, Optional ByVal bQualavikSimplification As Boolean = False) As Boolean
        If bLoaded = False Then Throw New Exception("No logo loaded !")

        Dim I As Integer
        Dim TempCollection As Collection
        Dim h As Integer
        Try
            ' Attributes are reset to Normal before Kill so a read-only file can still be
            ' replaced.
            If Dir(sFileName) <> "" Then
                IO.File.SetAttributes(sFileName, IO.FileAttributes.Normal)
                Kill(sFileName)
            End If
            h = FreeFile()
            FileOpen(h, sFileName, OpenMode.Output)
            If bQualavikSimplification = False Then
                Print(h, "IN;" & vbCrLf)
                Print(h, "SP1;" & vbCrLf)
            End If
            For Each TempCollection In Contours
                ' Point coordinates are integers, so no decimals are written; a contour with no
                ' points makes Item(1) fail, and the method returns False.
                Print(h, "PU" & TempCollection.Item(1).X & " " & TempCollection.Item(1).Y & ";" & vbCrLf)
                For I = 2 To TempCollection.Count
                    Print(h, "PD" & TempCollection.Item(I).X & " " & TempCollection.Item(I).Y & ";" & vbCrLf)
                Next
            Next
            If bQualavikSimplification = False Then Print(h, "SP0;" & vbCrLf)
            FileClose(h)
            SaveAs = True
        Catch ex As Exception
            If h <> 0 Then FileClose(h)
            SaveAs = False
        End Try
    End Function
    ''' <summary>
    ''' Starts an empty but loaded drawing with the given extents, so AddContour and the other
    ''' methods can be used without reading a file.
    ''' </summary>
    Public Sub CreateNew(ByVal Width As Integer, ByVal Height As Integer)
        Close()
        XMax = Width
        YMax = Height
        bLoaded = True
    End Sub
    ''' <summary>
    ''' Contours is always replaced; the extents return to Integer.MinValue only when something was
    ''' loaded, otherwise they keep their current values.
    ''' </summary>
    Public Sub Close()
        Contours = New Collection
        If bLoaded Then
            bLoaded = False
            XMax = Integer.MinValue
            YMax = Integer.MinValue
        End If
    End Sub
    ''' <summary>
    ''' Clears the drawing, passes this object to CDxfConverter.Convert, then thins points with the
    ''' default two-degree Simplify and rescales; any error is shown in a message box and False is
    ''' returned.
    ''' </summary>
    Public Function ImportFromDXF(ByVal sDXFFilename As String) As Boolean
        Try
            Dim Converter As New CDxfConverter
            Close()
            Converter.Convert(sDXFFilename, Me, 64, False, "", 1, 1)
            bLoaded = True
            Simplify()
            OptimizeScale()
            ImportFromDXF = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ImportFromDXF = False
        End Try
    End Function
    ''' <summary>
    ''' Unlike the DXF import, the result is neither simplified nor rescaled.
    ''' </summary>
    Public Function ImportFromPostScript(ByVal sPSFilename As String) As Boolean
        Try
            Dim Converter As New CPostScriptConverter
            Close()
            Converter.Convert(sPSFilename, Me)
            bLoaded = True
            ImportFromPostScript = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ImportFromPostScript = False
        End Try
    End Function
    ''' <summary>
    ''' Removes points that add little: the middle of three consecutive points is dropped when both
    ''' segments point the same way within Epsilon_degres, or when its two neighbours are closer
    ''' than 1/200 of the larger extent. With extents of 1000 that distance is 5 units, and the
    ''' default 2 degrees is about 0.035 radians.
    ''' </summary>
    Public Sub Simplify(Optional ByVal Epsilon_degres As Single = 2)

        If bLoaded = False Then Throw New Exception("No logo loaded !")

        Dim Angle1 As Single
        Dim Angle2 As Single
        Dim I As Integer
        Dim J As Integer
        Dim Contour As Collection
        Dim Point1 As Point
        Dim Point2 As Point
        Dim Point3 As Point
        Dim Epsilon As Double = Epsilon_degres * Math.PI / 180
        Dim MinVectorLength As Double = Math.Max(XMax, YMax) / 200

        For Each Contour In Contours
            ' Contours of one or two points have no middle point to test.
            If Contour.Count > 2 Then
                I = 1
                J = Contour.Count
                Do While I + 2 < J
                    Point1 = Contour(I)
                    Point2 = Contour(I + 1)
                    Point3 = Contour(I + 2)
                    Angle1 = Pente(Point1, Point2)
                    Angle2 = Pente(Point2, Point3)
                    If Math.Abs(Angle1 - Angle2) <= Epsilon Or GetVectorLength(Point1, Point3) < MinVectorLength Then
                        Contour.Remove(I + 1)
                        J = J - 1
                    Else
                        I = I + 1
                    End If
                    ' DoEvents lets the window process messages while long contours are thinned.
                    System.Windows.Forms.Application.DoEvents()
                Loop
            End If
            System.Windows.Forms.Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Finds a power of two that brings the larger extent above 500 and up to 1000, then multiplies
    ''' every point and both extents by it. For a larger extent of 300 the scale doubles to 4
    ''' (1200), then halves back to 2, giving 600; for 2500 it halves twice, giving 625.
    ''' </summary>
    Public Sub OptimizeScale()
        Dim Contour As Collection
        Dim NewPoint As Point
        Dim NewContour As Collection
        Dim ScaledContour As Collection
        Dim Scale As Double = 1#
        If bLoaded = False Then Throw New Exception("No logo loaded !")
        While Math.Max(XMax, YMax) * Scale < 1000
            Scale *= 2
        End While

        While Math.Max(XMax, YMax) * Scale > 1000
            Scale /= 2
        End While
        ' New collections replace Contours, with each scaled coordinate rounded by CInt.
        If Scale <> 1 Then
            NewContour = New Collection
            For Each Contour In Contours
                ScaledContour = New Collection
                For Each OldPoint As Point In Contour
                    NewPoint = New Point
                    NewPoint.X = CInt(OldPoint.X * Scale)
                    NewPoint.Y = CInt(OldPoint.Y * Scale)
                    ScaledContour.Add(NewPoint)
                Next
                NewContour.Add(ScaledContour)
            Next
            Contours = NewContour
            XMax *= Scale
            YMax *= Scale
        End If

    End Sub


    ''' <summary>
    ''' Replaces every contour by a series of dots, each stored as a two-point contour holding the
    ''' same point twice, so SaveAs writes a move followed by a pen-down in place. Dots are spaced
    ''' about DeltaPercent of the larger extent apart: with extents of 1000 and DeltaPercent 2,
    ''' MaxOffset is 20.
    ''' </summary>
    Public Sub DotPerDot(ByVal DeltaPercent As Integer)
        Dim Length As Double
        Dim PenteCurrent As Double
        Dim offsetX As Double
        Dim offsetY As Double
        Dim OffsetXLeft As Double
        Dim OffsetYRight As Double
        Dim NewContour As New Collection
        Dim OneContour As Collection
        Dim Contour As Collection
        Dim I As Integer
        Dim J As Integer
        Dim MaxOffset As Double = (Math.Max(XMax, YMax) * DeltaPercent) / 100
        Dim CurrentOffset As Double = 0


        For Each Contour In Contours
            ' A single-point contour produces no dots; otherwise the first point gets a dot.
            If Contour.Count > 1 Then
                OneContour = New Collection
                OneContour.Add(New Point(Contour(1).X, Contour(1).y))

                OneContour.Add(New Point(Contour(1).X, Contour(1).y))

                NewContour.Add(OneContour)

                For I = 1 To Contour.Count - 1
                    Length = GetVectorLength(Contour(I), Contour(I + 1))
                    If Length > MaxOffset Then
                        ' Long segments are cut into StepsCount equal parts of Length /
                        ' StepsCount: for Length 50 and MaxOffset 20, Math.Round gives 2 steps,
                        ' Delta is 5, and dots fall 25 and 50 units along, the last on the end
                        ' point.
                        If Length > 2 * MaxOffset Then
                            Dim StepsCount As Long = Math.Round(Length / MaxOffset)
                            Dim Delta As Double = (Length - (MaxOffset * StepsCount)) / StepsCount
                            For J = 1 To StepsCount
                                PenteCurrent = Pente(Contour(I), Contour(I + 1))

                                offsetX = Contour(I).X + J * Math.Cos(PenteCurrent) * (MaxOffset + Delta)
                                offsetY = Contour(I).Y + J * Math.Sin(PenteCurrent) * (MaxOffset + Delta)
                                OneContour = New Collection
                                ' Adding half with the sign of the value before Fix rounds halves
                                ' away from zero: 2.5 becomes 3 and -2.5 becomes -3.
                                OneContour.Add(New Point(CInt(Fix(offsetX + Math.Sign(offsetX) * 0.5)), CInt(Fix(offsetY + Math.Sign(offsetY) * 0.5))))
                                OneContour.Add(New Point(CInt(Fix(offsetX + Math.Sign(offsetX) * 0.5)), CInt(Fix(offsetY + Math.Sign(offsetY) * 0.5))))

                                NewContour.Add(OneContour)
                            Next
                        ElseIf Length > 1.3 * MaxOffset Then
                            offsetX = Contour.Item(I).X + (Contour.Item(I + 1).X - Contour.Item(I).X) / 2
                            offsetY = Contour.Item(I).Y + (Contour.Item(I + 1).Y - Contour.Item(I).Y) / 2
                            OneContour = New Collection
                            OneContour.Add(New Point(CInt(Fix(offsetX + Math.Sign(offsetX) * 0.5)), CInt(Fix(offsetY + Math.Sign(offsetY) * 0.5))))
                            OneContour.Add(New Point(CInt(Fix(offsetX + Math.Sign(offsetX) * 0.5)), CInt(Fix(offsetY + Math.Sign(offsetY) * 0.5))))

                            NewContour.Add(OneContour)

                            OneContour = New Collection
                            OneContour.Add(New Point(CInt(Fix(Contour.Item(I + 1).X + Math.Sign(Contour.Item(I + 1).X) * 0.5)), CInt(Fix(Contour.Item(I + 1).Y + Math.Sign(Contour.Item(I + 1).Y) * 0.5))))
                            OneContour.Add(New Point(CInt(Fix(Contour.Item(I + 1).X + Math.Sign(Contour.Item(I + 1).X) * 0.5)), CInt(Fix(Contour.Item(I + 1).Y + Math.Sign(Contour.Item(I + 1).Y) * 0.5))))
                            NewContour.Add(OneContour)
                        Else
                            OneContour = New Collection
                            OneContour.Add(New Point(CInt(Fix(Contour.Item(I + 1).X + Math.Sign(Contour.Item(I + 1).X) * 0.5)), CInt(Fix(Contour.Item(I + 1).Y + Math.Sign(Contour.Item(I + 1).Y) * 0.5))))
                            OneContour.Add(New Point(CInt(Fix(Contour.Item(I + 1).X + Math.Sign(Contour.Item(I + 1).X) * 0.5)), CInt(Fix(Contour.Item(I + 1).Y + Math.Sign(Contour.Item(I + 1).Y) * 0.5))))
                            NewContour.Add(OneContour)
                        End If
                        ' A long segment restarts the running distance.
                        CurrentOffset = 0
                    Else
                        ' Short segments add up: with MaxOffset 20, three segments of 4 reach 12,
                        ' at least half of 20, so the end of the third gets a dot.
                        CurrentOffset += Length
                        If CurrentOffset >= 0.5 * MaxOffset Then
                            OneContour = New Collection
                            OneContour.Add(New Point(CInt(Fix(Contour.Item(I + 1).X + Math.Sign(Contour.Item(I + 1).X) * 0.5)), CInt(Fix(Contour.Item(I + 1).Y + Math.Sign(Contour.Item(I + 1).Y) * 0.5))))
                            OneContour.Add(New Point(CInt(Fix(Contour.Item(I + 1).X + Math.Sign(Contour.Item(I + 1).X) * 0.5)), CInt(Fix(Contour.Item(I + 1).Y + Math.Sign(Contour.Item(I + 1).Y) * 0.5))))
                            NewContour.Add(OneContour)
                            CurrentOffset = 0
                        End If
                    End If
                Next I
            End If
        Next

        ' The original contours are discarded; the extents are left unchanged.
        Contours = NewContour
    End Sub

    ''' <summary>
    ''' Draws the contours into a square bitmap PreviewWidth + 1 pixels wide, scaling X to
    ''' PreviewWidth and Y to HPreview, and flipping Y so larger plotter Y values appear higher; a
    ''' red 2 by 2 mark shows where each contour starts. Nothing happens when no drawing is loaded,
    ''' and a zero extent yields a 1 by 1 bitmap.
    ''' </summary>
    Public Sub GetPreview(ByRef oResult As Bitmap, Optional ByVal PreviewWidth As Integer = 200)
        Dim I As Integer
        Dim Contour As Collection
        Dim OldPoint As Point
        Dim g As Graphics

        If bLoaded Then
            If XMax = 0 Or YMax = 0 Then
                oResult = New Bitmap(1, 1)
                Exit Sub
            Else
                ' The caller's previous bitmap is disposed before being replaced.
                If oResult IsNot Nothing Then oResult.Dispose()

                ' HPreview keeps the aspect ratio: with XMax 1000, YMax 500 and width 200 it is
                ' 101, and the point (500, 250) is drawn at x 100, y 101 - CInt(50.5) = 51.
                Dim HPreview As Integer = CInt(Math.Round(YMax / XMax * PreviewWidth) + 1)
                oResult = New Bitmap(PreviewWidth + 1, PreviewWidth + 1)
                g = Graphics.FromImage(oResult)
                g.Clear(Color.WhiteSmoke)

                For Each Contour In Contours
                    OldPoint = Contour(1)
                    For I = 2 To Contour.Count
                        g.DrawLine(Pens.Black, CInt(OldPoint.X * PreviewWidth / XMax), HPreview - CInt(OldPoint.Y * HPreview / YMax), CInt(Contour(I).x * PreviewWidth / XMax), HPreview - CInt(Contour(I).y * HPreview / YMax))
                        OldPoint = Contour(I)
                    Next
                    g.FillEllipse(Brushes.Red, (CInt(Contour(1).X * PreviewWidth / XMax) - 1), HPreview - CInt(Contour(1).Y * HPreview / YMax) - 1, 2, 2)
                Next
                g.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends a copy of NewContour with each point shifted by (XMin, YMin), growing XMax and YMax
    ''' to cover it; extents never shrink here, and NewContour itself is not changed.
    ''' </summary>
    Public Sub AddContour(ByRef NewContour As Collection, ByVal XMin As Integer, ByVal YMin As Integer)
        Dim I As Integer
        Dim temp As Collection
        Dim p As Point

        temp = New Collection
        For I = 1 To NewContour.Count
            p = New Point
            p.X = NewContour.Item(I).X - XMin
            p.Y = NewContour.Item(I).Y - YMin
            temp.Add(p)
            If p.X > XMax Then XMax = p.X
            If p.Y > YMax Then YMax = p.Y
        Next
        Contours.Add(temp)

    End Sub
    ''' <summary>
    ''' Euclidean distance between the two points.
    ''' </summary>
    Private Function GetVectorLength(ByVal Point1 As Point, ByVal Point2 As Point) As Double
        Return Math.Sqrt((Point2.Y - Point1.Y) ^ 2 + (Point2.X - Point1.X) ^ 2)
    End Function
    ''' <summary>
    ''' Returns the direction of the vector from Point1 to Point2 in radians, from -pi/2 up to
    ''' 3pi/2: vertical segments give plus or minus pi/2, and when Point2 lies left of Point1 the
    ''' arctangent is shifted by pi, so (0,0) to (-1,0) gives pi.
    ''' </summary>
    Private Function Pente(ByVal Point1 As Point, ByVal Point2 As Point) As Double
        Dim PenteBrute As Double
        If Point1.X - Point2.X = 0 Then
            If Point1.Y > Point2.Y Then
                Pente = -0.5 * Math.PI
            Else
                Pente = 0.5 * Math.PI
            End If
        Else
            PenteBrute = Math.Atan((Point1.Y - Point2.Y) / (Point1.X - Point2.X))
            If PenteBrute > 0.5 * Math.PI Then
                If Point2.X > Point1.X Then
                    Pente = PenteBrute - Math.PI
                Else
                    Pente = PenteBrute
                End If
            ElseIf Point2.X > Point1.X Then
                Pente = PenteBrute
            Else
                Pente = PenteBrute + Math.PI
            End If
        End If
    End Function


End Class
