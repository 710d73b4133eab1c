' Converts a DXF drawing into lists of integer points, one list per pen-down stroke, and hands
' them to a CPlt object. Convert first runs GetLTYPETable, GetSTYLETable and GetEntities, each of
' which opens and scans the file on its own, to fill the class arrays; each array keeps one blank
' slot at its end. Convert then turns every entity into Collections of System.Drawing.Point.
' Circles, arcs and bulged polyline segments become delta chords stepped by RayonVertex and
' AngleAbsolu, dashed line types are cut by LineTypes2Instructions, and text is stroked from a
' CFontPO2 font by String2File. Every coordinate passes through NoDecimalX or NoDecimalY, which
' scale by FacteurEchelle, track XMin and YMin, and raise FacteurTropGrand when a value leaves the
' 16-bit range, so Convert discards that pass, halves the scale and starts again.
Option Explicit On
Imports CommonStructure

''' <remarks>
'''attention   cette class ne sait convertir que des fichiers DXF
'''            à partir de la version 13 de Autocad
'''            Certaine compatibilité ascendante ont été mis en place
'''            (LWPOLYLINE -> POLYLINE)
'''</remarks>
Public Class CDxfConverter

#Region "Type Predefini"

    ''' <summary>
    ''' One record of the LTYPE table, filled by GetLTYPETable and found by name in
    ''' LineTypes2Instructions to cut a segment into dashes.
    ''' </summary>
    Private Structure LTYPEElement
        Public Linetype_name As String 'fr
        Public Standard_flag_values As Integer
        Public Descriptive_text_for_linetype As String
        Public Alignment_code As Byte
        ''' <summary>
        ''' When this is zero, LineTypes2Instructions draws the segment solid and never walks
        ''' Dash_length.
        ''' </summary>
        Public Number_of_dash_length_items As Integer
        ''' <summary>
        ''' LineTypes2Instructions lays down whole patterns only while the distance left to the
        ''' segment end is greater than this length, and draws the remainder solid.
        ''' </summary>
        Public Total_pattern_length As Single
        ''' <summary>
        ''' Positive values are drawn dashes, negative values are pen-up gaps, and zero values are
        ''' passed over. After GetLTYPETable trims the array, it holds exactly the group 49 values
        ''' read.
        ''' </summary>
        Public Dash_length() As Single  '  49
    End Structure

    ''' <summary>
    ''' One record of the STYLE table, filled by GetSTYLETable. String2File takes text size and
    ''' angle from the TEXT entity and its own arguments, not from this record.
    ''' </summary>
    Private Structure STYLEElement
        '0
        Public Style_name As String 'fr
        Public Standard_flag_values As Integer
        Public Fixed_text_height As Single
        Public Width_factor As Single
        Public Oblique_angle As Single  ' degrés
        Public Text_generation_flags As Integer
        Public Last_height_used As Single
        Public Primary_font_filename As String
        Public Bigfont_file_name As String
    End Structure

    ''' <summary>
    ''' Groups that every entity reader accepts (6, 38, 39, 62, 67, 210, 220, 230). Convert reads
    ''' only Linetype_name, for LINE and POLYLINE, when line types are present.
    ''' </summary>
    Private Structure CommonGroupsForEntities
        Public Linetype_name As String 'fr
        Public Elevation As Single
        Public Thickness As Single
        Public Color_number As Integer
        Public Entity_Space As Byte
        Public XExtrusion As Single
        Public YExtrusion As Single
        Public ZExtrusion As Single
    End Structure

    Private Structure LINEEntity
        Public Common As CommonGroupsForEntities
        Public XStartPoint As Single
        Public YStartPoint As Single
        Public ZStartPoint As Single
        Public XEndPoint As Single
        Public YEndPoint As Single
        Public ZEndPoint As Single
    End Structure

    Private Structure POINTEntity
        Public Common As CommonGroupsForEntities
        Public X As Single
        Public Y As Single
        Public Z As Single
        Public PDMODEOrientation As Single
    End Structure

    Private Structure CIRCLEEntity
        Public Common As CommonGroupsForEntities
        Public XCenter As Single
        Public YCenter As Single
        Public ZCenter As Single
        Public Radius As Single
    End Structure

    ''' <summary>
    ''' StartAngle and EndAngle stay in degrees as read. Convert turns them into radians and draws
    ''' the arc counterclockwise from the start angle to the end angle.
    ''' </summary>
    Private Structure ARCEntity
        Public Common As CommonGroupsForEntities
        Public XCenter As Single
        Public YCenter As Single
        Public ZCenter As Single
        Public Radius As Single
        Public StartAngle As Single
        Public EndAngle As Single
    End Structure

    Private Structure TEXTEntity
        Public Common As CommonGroupsForEntities
        ''' <summary>
        ''' Convert places text from the insertion point, Height and Rotation_angle. The
        ''' justification groups and the second alignment point are stored, but they do not move the
        ''' text.
        ''' </summary>
        Public XInsertionPoint As Single      ' 10
        Public YInsertionPoint As Single      ' 20
        Public ZInsertionPoint As Single      ' 30
        Public Height As Single               ' 40
        Public Text_value As String 'fr' 1
        Public Rotation_angle As Single   ' 50
        Public Relative_Xscale_factor As Single ' 41
        Public Oblique_angle As Single       ' 51
        Public Text_style_name As String  'fr'  7
        Public Text_generation_flags As Integer ' 71
        Public Horizontal_justification_type As Integer ' 72 0=Left
        ' 1=Centered
        ' 2=Right
        ' 3=Aligned *
        ' 4=Middle *
        ' 5=Fit *
        Public Vertical_justification_type As Integer ' 73 0=Baseline
        ' 1=Bottom
        ' 2=Middle
        ' 3=Top
        Public X1 As Single    '  11 Second alignment point of text
        Public Y1 As Single    '  21
        Public Z1 As Single    '  31
    End Structure

    Private Structure VERTEXEntity
        Public Common As CommonGroupsForEntities
        Public X As Single
        Public Y As Single
        Public Z As Single
        Public Starting_width As Single          ' 40 default 0
        Public Ending_width As Single            ' 41 default Starting_width
        ''' <summary>
        ''' The bulge of the segment that leaves this vertex. Convert takes its included angle as 4
        ''' * Atan(Bulge): a bulge of 1 gives pi, a half circle, and 0 gives a straight segment.
        ''' </summary>
        Public Bulge As Single '42 default 0
        Public Vertex_flags As Integer  ' 70
        Public Curve_fit_tangent_direction As Single   ' 50
    End Structure

    ''' <summary>
    ''' Header of a POLYLINE or LWPOLYLINE. For a POLYLINE, groups 10, 20 and 30 land in the
    ''' elevation fields, and the points come from the VERTEX entities that follow.
    ''' </summary>
    Private Structure POLYLINEEntitiy
        Public Common As CommonGroupsForEntities
        Public Vertices_follow_flag As Integer    '66
        Public XPolylineElevation As Single       ' 10
        Public YPolylineElevation As Single       ' 20
        Public ZPolylineElevation As Single       '  30
        ''' <summary>
        ''' Bit 1 marks a closed polyline. GetEntities then appends a copy of vertex 0 so that the
        ''' last segment returns to the start.
        ''' </summary>
        Public Polyline_flag As Integer           ' 70
        Public Default_starting_width As Single   ' 40 default 0
        Public Default_ending_width As Single     ' 41 default 0
        'si poly face
        Public Polygon_mesh_M_vertex_count As Single ' 71
        'si poly face
        Public Polygon_mesh_N_vertex_count As Single ' 72
        Public Smooth_surface_M_density As Single ' 73 equal 0, Surface not smoothed
        ' equals 2, Quadratic spline surface generated
        ' equals 3, Cubic spline surface generated.
        Public Smooth_surface_N_density As Single ' 74 equal 0, Surface not smoothed
        ' equals 2, Quadratic spline surface generated
        ' equals 3, Cubic spline surface generated

        Public Curves_and_smooth_surface_type As Single '75
        ''' <summary>
        ''' Holds the read vertices followed by one blank slot, so Convert walks vertex 0 to UBound
        ''' - 1.
        ''' </summary>
        Public VertexList() As VERTEXEntity
    End Structure

#End Region

    ''' <summary>
    ''' After a read, this holds the record count from group 70 plus one blank slot. If the file has
    ''' no LTYPE table, it holds the single blank slot, and Convert then treats the drawing as
    ''' having no line types.
    ''' </summary>
    Private LTYPETable() As LTYPEElement
    Private STYLETable() As STYLEElement

    ''' <summary>
    ''' In each entity array the last slot is the blank one that the next entity of that kind fills,
    ''' so UBound equals the number of entities read and UBound &gt; 0 means at least one.
    ''' </summary>
    Private LINEEntities() As LINEEntity
    Private POINTEntities() As POINTEntity
    Private CIRCLEEntities() As CIRCLEEntity
    Private ARCEntities() As ARCEntity
    Private TEXTEntities() As TEXTEntity
    Private POLYLINEEntities() As POLYLINEEntitiy

    ''' <summary>
    ''' Multiplier from drawing units to integer output units. Convert resets it to 1000 at each
    ''' call and halves it after every pass in which a coordinate overflowed.
    ''' </summary>
    Private FacteurEchelle As Single
    ''' <summary>
    ''' Set by NoDecimalX or NoDecimalY when a scaled value falls outside -32768..32767. Convert
    ''' checks it to cut the pass short and to decide whether to repeat.
    ''' </summary>
    Private FacteurTropGrand As Boolean
    ''' <summary>
    ''' Smallest scaled X and Y met in the current pass. They are reset to Integer.MaxValue at the
    ''' start of each pass and passed with every contour to AddContour.
    ''' </summary>
    Private XMin As Integer
    Private YMin As Integer

    Public Sub New()
    End Sub
    ''' <summary>
    ''' delta is the number of chords used for each circle, arc half, or bulged polyline segment.
    ''' bTexte turns on text drawing with the font file strPolice. CoefTextWidth and CoefTextHeight
    ''' scale the glyphs relative to each TEXT entity's height.
    ''' </summary>
    Public Sub Convert(ByVal DXFFilename As String, ByRef HPGLResult As CPlt, Optional ByVal delta As Integer = 64, _
                        Optional ByVal bTexte As Boolean = False, Optional ByVal strPolice As String = "", Optional ByVal CoefTextWidth As Single = 1, Optional ByVal CoefTextHeight As Single = 1)
        Dim j As Integer
        Dim i As Integer
        Dim k As Integer
        Dim x1, y1, x2, y2, a1, a2 As Single
        Dim x_m, y_m As Single
        Dim den, rayon, delta_teta, pas_teta, G, H As Single
        Dim dico As New Collection

        Dim MyFont As New ValsaRia.CFontPO2
        Dim bHatchTypes As Boolean
        Dim ContoursHatch As Collection
        Dim ptPolyline As System.Drawing.Point
        Dim ContoursPolyline As New Collection


        ' The three readers must run before the drawing loop: bHatchTypes, LineTypes2Instructions
        ' and every entity loop below read the arrays they fill.
        GetLTYPETable(DXFFilename)
        GetSTYLETable(DXFFilename)
        GetEntities(DXFFilename)

        If bTexte = True Then
            ' The font file is looked up in the application's startup folder under the name given
            ' in strPolice. It is loaded only when text will be drawn.
            MyFont.Load(System.Windows.Forms.Application.StartupPath & "\" & strPolice)
        End If

        ' True once the file has yielded at least one linetype record. From then on every LINE
        ' segment and every POLYLINE segment goes through LineTypes2Instructions, including those
        ' with no linetype name, and each segment or dash becomes its own contour.
        bHatchTypes = UBound(LTYPETable) > 0
        ' At this scale, a drawing coordinate of 1.0 becomes 1000 output units.
        FacteurEchelle = 1000  'de 1000 jusqu'a 1 mm = 1 tu

        ' Each pass rebuilds every contour at the current scale. Only the pass that completes
        ' without overflow reaches HPGLResult.
        Do
            FacteurTropGrand = False
            ' Reset here so that a discarded pass at a larger scale cannot leave a smaller minimum
            ' behind.
            XMin = Integer.MaxValue
            YMin = Integer.MaxValue

            ' UBound > 0 means at least one LINE was read, because the last slot is always blank.
            ' The same test guards each entity kind below.
            If UBound(LINEEntities) > 0 And FacteurTropGrand = False Then
                For i = 0 To UBound(LINEEntities) - 1
                    If bHatchTypes Then
                        LineTypes2Instructions(LINEEntities(i).XStartPoint, LINEEntities(i).YStartPoint, _
                                   LINEEntities(i).XEndPoint, LINEEntities(i).YEndPoint, _
                                   LINEEntities(i).Common.Linetype_name, ContoursPolyline, True)
                    Else
                        ' Without line types, each LINE becomes one contour of two points: its
                        ' start and its end.
                        ContoursHatch = New Collection
                        ptPolyline = New System.Drawing.Point(NoDecimalX(LINEEntities(i).XStartPoint), NoDecimalY(LINEEntities(i).YStartPoint))
                        ContoursHatch.Add(ptPolyline)
                        ptPolyline = New System.Drawing.Point(NoDecimalX(LINEEntities(i).XEndPoint), NoDecimalY(LINEEntities(i).YEndPoint))
                        ContoursHatch.Add(ptPolyline)

                        ContoursPolyline.Add(ContoursHatch)
                    End If
                Next i
            End If

            If UBound(POINTEntities) > 0 And FacteurTropGrand = False Then
                For i = 0 To UBound(POINTEntities) - 1
                    ' A POINT is written as two equal points, which makes a zero-length stroke at
                    ' that spot.
                    ContoursHatch = New Collection
                    ptPolyline = New System.Drawing.Point(NoDecimalX(POINTEntities(i).X), NoDecimalY(POINTEntities(i).Y))
                    ContoursHatch.Add(ptPolyline)
                    ptPolyline = New System.Drawing.Point(NoDecimalX(POINTEntities(i).X), NoDecimalY(POINTEntities(i).Y))
                    ContoursHatch.Add(ptPolyline)

                    ContoursPolyline.Add(ContoursHatch)
                Next i
            End If

            If UBound(CIRCLEEntities) > 0 And FacteurTropGrand = False Then
                For i = 0 To UBound(CIRCLEEntities) - 1
                    ' The start and the target are both the leftmost point of the circle (center X
                    ' minus radius), so the circle closes where it began. On the first step
                    ' AngleAbsolu therefore sees X1 = X2.
                    x1 = CIRCLEEntities(i).XCenter - CIRCLEEntities(i).Radius
                    y1 = CIRCLEEntities(i).YCenter
                    x2 = CIRCLEEntities(i).XCenter - CIRCLEEntities(i).Radius
                    y2 = CIRCLEEntities(i).YCenter

                    ContoursHatch = New Collection
                    ptPolyline = New System.Drawing.Point(NoDecimalX(x1), NoDecimalY(y1))
                    ContoursHatch.Add(ptPolyline)

                    ' The whole circle is swept in delta equal steps. With delta = 64, a1 = 2 * pi
                    ' / 64, about 0.098 rad.
                    delta_teta = 2 * Math.PI
                    a1 = delta_teta / delta
                    ' This computes delta - 1 intermediate points. The exact end point appended
                    ' afterwards makes delta chords in all.
                    For k = 1 To delta - 1
                        ' Since delta_teta drops by a1 on every step, delta_teta / (delta - k + 1)
                        ' stays at 2 * pi / delta, so each chord has length Radius * Sin(2 * pi /
                        ' delta). For a radius of 10 and delta = 64, that is about 0.98.
                        rayon = CIRCLEEntities(i).Radius * (Math.Sin(delta_teta / (delta - k + 1)))
                        ' On the first step the current point equals the target, so AngleAbsolu
                        ' takes its vertical branch with the target not below. With delta = 64 it
                        ' returns pi / 2 - 63 * pi / 64 = -31 * pi / 64, just right of straight
                        ' down, and the circle is traced counterclockwise from its leftmost point.
                        G = rayon * Math.Cos(AngleAbsolu(x1, y1, x2, y2, delta_teta, k, delta))
                        H = rayon * Math.Sin(AngleAbsolu(x1, y1, x2, y2, delta_teta, k, delta))
                        x1 = x1 + G
                        y1 = y1 + H
                        delta_teta = delta_teta - a1
                        ptPolyline = New System.Drawing.Point(NoDecimalX(x1), NoDecimalY(y1))
                        ContoursHatch.Add(ptPolyline)
                    Next k
                    ' The loop ends on the exact start point instead of relying on the accumulated
                    ' steps, so rounding error cannot leave the circle open.
                    ptPolyline = New System.Drawing.Point(NoDecimalX(x2), NoDecimalY(y2))
                    ContoursHatch.Add(ptPolyline)
                    ContoursPolyline.Add(ContoursHatch)
                Next i
            End If


            If UBound(ARCEntities) > 0 And FacteurTropGrand = False Then
                For i = 0 To UBound(ARCEntities) - 1
                    ' DXF stores arc angles in degrees, while the Math functions work in radians.
                    a1 = ARCEntities(i).StartAngle * Math.PI / 180
                    a2 = ARCEntities(i).EndAngle * Math.PI / 180
                    ' The start point on the circle at the start angle. Stepping continues from
                    ' this point.
                    x1 = ARCEntities(i).XCenter + ARCEntities(i).Radius * Math.Cos(a1)
                    y1 = ARCEntities(i).YCenter + ARCEntities(i).Radius * Math.Sin(a1)

                    ContoursHatch = New Collection
                    ptPolyline = New System.Drawing.Point(NoDecimalX(x1), NoDecimalY(y1))
                    ContoursHatch.Add(ptPolyline)

                    ' The counterclockwise sweep from start to end, folded into (0, 2 * pi]. For
                    ' example, 0 to 90 degrees gives 2.5 * pi, which folds to pi / 2. Equal start
                    ' and end angles give 2 * pi, a full circle.
                    delta_teta = 2 * Math.PI - (a1 - a2)
                    While delta_teta > 2 * Math.PI
                        delta_teta = delta_teta - 2 * Math.PI
                    End While

                    ' A sweep of more than a half turn is split at the point opposite the start.
                    ' Each part is then at most pi, so the chord passed to RayonVertex is never
                    ' zero and Sin(teta / 2) stays positive. For example, 0 to 270 degrees becomes
                    ' pi up to 180 degrees, then pi / 2 up to 270 degrees.
                    If delta_teta > Math.PI Then
                        delta_teta = Math.PI

                        pas_teta = delta_teta / delta
                        ' Cos(a1 - pi) and Sin(a1 - pi) place the point diametrically opposite the
                        ' start; this first half ends there.
                        x_m = ARCEntities(i).XCenter + ARCEntities(i).Radius * Math.Cos(a1 - Math.PI)
                        y_m = ARCEntities(i).YCenter + ARCEntities(i).Radius * Math.Sin(a1 - Math.PI)
                        For k = 1 To delta - 1
                            ' RayonVertex rebuilds the arc radius from the chord between the
                            ' current point and the target and from the remaining angle.
                            ' Multiplying by Sin of the remaining angle over the remaining steps
                            ' gives the length of this step.
                            den = RayonVertex(x1, y1, x_m, y_m, delta_teta) * Math.Sin(delta_teta / (delta + 1 - k))
                            G = den * Math.Cos(AngleAbsolu(x1, y1, x_m, y_m, delta_teta, k, delta))
                            H = den * Math.Sin(AngleAbsolu(x1, y1, x_m, y_m, delta_teta, k, delta))
                            x1 = x1 + G
                            y1 = y1 + H
                            ptPolyline = New System.Drawing.Point(NoDecimalX(x1), NoDecimalY(y1))
                            ContoursHatch.Add(ptPolyline)
                            delta_teta = delta_teta - pas_teta
                        Next k
                        ' The first half ends exactly on the opposite point, and the second half
                        ' starts from that same point.
                        ptPolyline = New System.Drawing.Point(NoDecimalX(x_m), NoDecimalY(y_m))
                        ContoursHatch.Add(ptPolyline)
                        x1 = x_m
                        y1 = y_m

                        ' The full sweep is recomputed and reduced by the pi already drawn,
                        ' leaving the angle still to cover.
                        delta_teta = 2 * Math.PI - (a1 - a2)
                        While delta_teta > 2 * Math.PI
                            delta_teta = delta_teta - 2 * Math.PI
                        End While
                        delta_teta = delta_teta - Math.PI
                    End If
                    ' Step size for the remaining sweep: the whole sweep when no split happened,
                    ' otherwise the part after the half turn.
                    pas_teta = delta_teta / delta

                    ' The end point on the circle at the end angle. Every chord of this part aims
                    ' at this point.
                    x_m = ARCEntities(i).XCenter + ARCEntities(i).Radius * Math.Cos(a2)
                    y_m = ARCEntities(i).YCenter + ARCEntities(i).Radius * Math.Sin(a2)
                    For k = 1 To delta - 1
                        den = RayonVertex(x1, y1, x_m, y_m, delta_teta) * Math.Sin(delta_teta / (delta + 1 - k))
                        G = den * Math.Cos(AngleAbsolu(x1, y1, x_m, y_m, delta_teta, k, delta))
                        H = den * Math.Sin(AngleAbsolu(x1, y1, x_m, y_m, delta_teta, k, delta))
                        x1 = x1 + G
                        y1 = y1 + H
                        ptPolyline = New System.Drawing.Point(NoDecimalX(x1), NoDecimalY(y1))
                        ContoursHatch.Add(ptPolyline)
                        delta_teta = delta_teta - pas_teta
                    Next k
                    ptPolyline = New System.Drawing.Point(NoDecimalX(x_m), NoDecimalY(y_m))
                    ContoursHatch.Add(ptPolyline)

                    ContoursPolyline.Add(ContoursHatch)

                Next i
            End If


            If UBound(POLYLINEEntities) > 0 And FacteurTropGrand = False Then
                For i = 0 To UBound(POLYLINEEntities) - 1
                    ' Stepping starts at vertex 0; each segment then runs from the previous vertex
                    ' to vertex j.
                    x1 = POLYLINEEntities(i).VertexList(0).X
                    y1 = POLYLINEEntities(i).VertexList(0).Y
                    ' Without line types, the whole polyline is one contour. With line types,
                    ' LineTypes2Instructions makes a separate contour for each segment or chord.
                    If bHatchTypes = False Then
                        ContoursHatch = New Collection
                        ptPolyline = New System.Drawing.Point(NoDecimalX(x1), NoDecimalY(y1))
                        ContoursHatch.Add(ptPolyline)
                    End If
                    ' The walk stops at UBound - 1 because of the blank trailing slot. A closed
                    ' polyline already carries the copy of vertex 0 that ends it.
                    For j = 1 To UBound(POLYLINEEntities(i).VertexList) - 1
                        x2 = POLYLINEEntities(i).VertexList(j).X
                        y2 = POLYLINEEntities(i).VertexList(j).Y
                        ' The bulge stored on vertex j - 1 shapes the segment from j - 1 to j. A
                        ' zero bulge gives a straight segment.
                        If POLYLINEEntities(i).VertexList(j - 1).Bulge <> 0 Then
                            ' For example, a bulge of 1 gives pi (a half circle) and a bulge of
                            ' about 0.414 gives pi / 2. A negative bulge gives a negative angle:
                            ' RayonVertex then returns a negative radius and AngleAbsolu turns the
                            ' other way, so the step lengths stay positive and the arc runs
                            ' clockwise.
                            delta_teta = 4 * Math.Atan(POLYLINEEntities(i).VertexList(j - 1).Bulge)
                            a1 = delta_teta / delta
                            For k = 1 To delta - 1
                                ' This is the same step length as for ARC: the radius rebuilt from
                                ' the chord to the vertex and the remaining angle, times Sin of
                                ' one step angle.
                                den = RayonVertex(x1, y1, x2, y2, delta_teta) * Math.Sin(delta_teta / (delta - k + 1))
                                G = den * Math.Cos(AngleAbsolu(x1, y1, x2, y2, delta_teta, k, delta))
                                H = den * Math.Sin(AngleAbsolu(x1, y1, x2, y2, delta_teta, k, delta))
                                If bHatchTypes Then
                                    ' Each chord of the curve is patterned on its own, so dashes
                                    ' follow the bulge piece by piece.
                                    LineTypes2Instructions(x1, y1, x1 + G, y1 + H, _
                                                         POLYLINEEntities(i).Common.Linetype_name, ContoursPolyline, True)
                                End If
                                x1 = x1 + G
                                y1 = y1 + H
                                If bHatchTypes = False Then
                                    ptPolyline = New System.Drawing.Point(NoDecimalX(x1), NoDecimalY(y1))
                                    ContoursHatch.Add(ptPolyline)
                                End If
                                ' Decreasing the angle keeps the ratio in the Sin call equal to
                                ' one step angle, and tells RayonVertex and AngleAbsolu how much
                                ' of the arc is still left before the vertex.
                                delta_teta = delta_teta - a1
                            Next k
                            ' The steps stop one step short of the vertex; the last step goes to
                            ' the vertex itself, and the contour is added once, after its last
                            ' segment.
                            If bHatchTypes Then
                                LineTypes2Instructions(x1, y1, x2, y2, _
                                        POLYLINEEntities(i).Common.Linetype_name, ContoursPolyline, True)
                            Else
                                ptPolyline = New System.Drawing.Point(NoDecimalX(x2), NoDecimalY(y2))
                                ContoursHatch.Add(ptPolyline)
                            End If
                        Else
                            If bHatchTypes Then
                                LineTypes2Instructions(x1, y1, x2, y2, _
                                        POLYLINEEntities(i).Common.Linetype_name, ContoursPolyline, True)
                            Else
                                ptPolyline = New System.Drawing.Point(NoDecimalX(x2), NoDecimalY(y2))
                                ContoursHatch.Add(ptPolyline)
                            End If
                        End If
                        ' The next segment starts exactly on the vertex.
                        x1 = x2
                        y1 = y2

                        ' Once any coordinate has overflowed, the rest of this pass will be thrown
                        ' away, so the remaining vertices are skipped.
                        If FacteurTropGrand Then Exit For
                    Next j

                    If FacteurTropGrand Then Exit For
                    If bHatchTypes = False Then
                        ContoursPolyline.Add(ContoursHatch)
                    End If
                Next i
            End If

            If (UBound(TEXTEntities) > 0) And bTexte And FacteurTropGrand = False Then
                For i = 0 To UBound(TEXTEntities) - 1             'de trace TEXTEntities en trace HPGL
                    ' Both factors are the coefficient divided by 100, times the text height.
                    ' String2File divides glyph coordinates by 100 again, so the glyphs scale with
                    ' each TEXT entity's height.
                    String2File(MyFont, TEXTEntities(i).Text_value, CoefTextWidth / 100 * TEXTEntities(i).Height, CoefTextHeight / 100 * TEXTEntities(i).Height, TEXTEntities(i).Rotation_angle, TEXTEntities(i).XInsertionPoint, TEXTEntities(i).YInsertionPoint, ContoursPolyline)
                Next i
            End If
            If FacteurTropGrand Then
                ' Collection indexes start at 1, so removing item 1 until Count reaches 0 empties
                ' the list before the next pass.
                Do While (ContoursPolyline.Count) > 0
                    ContoursPolyline.Remove(1)
                Loop
                ' For example, a drawing 40 units wide gives 40000 at scale 1000, which is over
                ' 32767. The next pass runs at 500 and gives 20000.
                FacteurEchelle = FacteurEchelle / 2 '  si le facteur est trop grand on recommence une nouvelle fois avec FacteurEchelle /2
            End If
        Loop While FacteurTropGrand

        ' Only the contours of the last, overflow-free pass are handed over, each one with that
        ' pass's XMin and YMin.
        For i = 1 To ContoursPolyline.Count
            HPGLResult.AddContour(ContoursPolyline.Item(i), XMin, YMin)
        Next i

    End Sub
    ''' <summary>
    ''' Cuts one segment into contours according to the linetype named LineTypeName and appends them
    ''' to Contours. When PenUp is True, the first contour begins at (X1, Y1); every call in this
    ''' class passes True.
    ''' </summary>
    Private Sub LineTypes2Instructions(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, _
                                    ByVal LineTypeName As String, ByRef Contours As Collection, ByVal PenUp As Boolean)
        Dim i, k As Integer
        Dim x, y, teta As Single
        Dim Contour As Collection
        Dim ptPolyline As System.Drawing.Point

        ' The search also covers the blank trailing slot. An entity with no group 6 keeps a
        ' Nothing name, which VB string comparison treats as equal to that slot's empty name; that
        ' slot's dash count is zero, so the segment is drawn solid.
        For i = 0 To UBound(LTYPETable)
            If LTYPETable(i).Linetype_name = LineTypeName Then  'Cas divers: vers la droite pour ligne tracte vers le bas pour les autres
                ' Atan cannot take a zero run, so a vertical segment is given straight up or
                ' straight down directly.
                If X1 - X2 = 0 Then
                    If Y1 > Y2 Then
                        teta = -(Math.PI / 2)
                    Else
                        teta = Math.PI / 2
                    End If
                Else
                    ' Atan only returns angles in (-pi/2, pi/2). Adding pi when X2 < X1 turns the
                    ' result toward the end point. For example, (0,0) to (-1,-1) gives Atan(1) =
                    ' pi/4, then 5 * pi / 4.
                    teta = Math.Atan((Y1 - Y2) / (X1 - X2))
                End If
                If teta > Math.PI / 2 Then
                    If X2 > X1 Then
                        teta = teta - Math.PI
                    End If
                Else
                    If X2 < X1 Then
                        teta = teta + Math.PI
                    End If
                End If
                Contour = New Collection
                If PenUp Then
                    ptPolyline = New System.Drawing.Point(NoDecimalX(X1), NoDecimalY(Y1))
                    Contour.Add(ptPolyline)
                End If

                If LTYPETable(i).Number_of_dash_length_items > 0 Then
                    x = X1
                    y = Y1
                    ' Whole patterns are laid down while more than one pattern length is left. For
                    ' example, with dashes 0.5 and -0.25 (total 0.75) on a segment of length 2,
                    ' the pattern runs twice and the last 0.5 is drawn solid by the final point.
                    Do While Math.Sqrt((X2 - x) ^ 2 + (Y2 - y) ^ 2) > LTYPETable(i).Total_pattern_length
                        For k = 0 To UBound(LTYPETable(i).Dash_length)
                            ' A gap moves the position without drawing. It closes the current
                            ' contour and starts a new one at the end of the gap, so the gap stays
                            ' pen-up.
                            If LTYPETable(i).Dash_length(k) < 0 Then
                                x = x + Math.Cos(teta) * (-1) * LTYPETable(i).Dash_length(k)
                                y = y + Math.Sin(teta) * (-1) * LTYPETable(i).Dash_length(k)
                                ' Contour is still Nothing only when PenUp was False and no dash
                                ' has started one yet.
                                If Not (Contour Is Nothing) Then
                                    Contours.Add(Contour)
                                End If
                                Contour = New Collection
                                ptPolyline = New System.Drawing.Point(NoDecimalX(x), NoDecimalY(y))
                                Contour.Add(ptPolyline)
                            ElseIf LTYPETable(i).Dash_length(k) > 0 Then
                                x = x + Math.Cos(teta) * LTYPETable(i).Dash_length(k)
                                y = y + Math.Sin(teta) * LTYPETable(i).Dash_length(k)
                                ptPolyline = New System.Drawing.Point(NoDecimalX(x), NoDecimalY(y))
                                Contour.Add(ptPolyline)
                            End If
                        Next k
                    Loop
                    ' The leftover distance, shorter than one pattern, joins the current contour
                    ' straight to the end point.
                    ptPolyline = New System.Drawing.Point(NoDecimalX(X2), NoDecimalY(Y2))
                    Contour.Add(ptPolyline)
                Else
                    ptPolyline = New System.Drawing.Point(NoDecimalX(X2), NoDecimalY(Y2))
                    Contour.Add(ptPolyline)
                End If
                ' Only the first record with a matching name is used.
                Exit For
            End If
        Next i
        ' A For loop that runs to completion leaves i at UBound + 1, so this branch runs only when
        ' no record matched; the segment is then drawn as a plain line.
        If i > UBound(LTYPETable) Then
            If PenUp Then
                Contour = New Collection
                ptPolyline = New System.Drawing.Point(NoDecimalX(X1), NoDecimalY(Y1))
                Contour.Add(ptPolyline)
            End If
            ptPolyline = New System.Drawing.Point(NoDecimalX(X2), NoDecimalY(Y2))
            Contour.Add(ptPolyline)
        End If
        ' The last open contour is always added, whether or not it ends in a dash.
        Contours.Add(Contour)
    End Sub
    ''' <summary>
    ''' Reads every entity after the ENTITIES marker into the typed arrays. Each entity fills the
    ''' blank last slot of its array, and its closing group 0 opens a new slot.
    ''' </summary>
    Private Function GetEntities(ByVal FileName As String)
        Dim idxFile As Integer
        Dim line As String = ""
        Dim values As String = ""
        Dim Reading As Boolean = True

        ' Each array starts with one blank slot: the one the first entity of that kind will fill.
        ReDim LINEEntities(0)
        ReDim POINTEntities(0)
        ReDim CIRCLEEntities(0)
        ReDim ARCEntities(0)
        ReDim TEXTEntities(0)
        ReDim POLYLINEEntities(0)
        ' recherche de la balise SECTION/ENTITIES
        idxFile = FreeFile()

        FileOpen(idxFile, FileName, OpenMode.Input)

        ' Group code lines and value lines alternate, so the file is read as code/value pairs
        ' until the pair 2 / ENTITIES is found.
        Do Until EOF(idxFile)
            line = LineInput(idxFile)
            line = Trim(line)
            ' A line that is not numeric is taken alone, with no value line. This moves the
            ' reading back onto code/value pairs when the file carries a stray line.
            If IsNumeric(line) Then
                values = LineInput(idxFile)
                values = Trim(values)
            Else
                values = ""
            End If
            If line = "2" And values = "ENTITIES" Then
                Exit Do
            End If
        Loop
        ' lecture des données thématiques 
        Do Until EOF(idxFile)

            ' Each entity reader stops on the group 0 pair that begins the next entity. Reading =
            ' False makes the next turn of the loop use that pair instead of reading past it.
            If Reading Then
                line = LineInput(idxFile)
                line = Trim(line)
                If IsNumeric(line) Then
                    values = LineInput(idxFile)
                    values = Trim(values)
                Else
                    values = ""
                End If
            End If

            Reading = True
            ' A group 0 pair names an entity. Types not listed below are passed over pair by pair
            ' until the next group 0.
            If line = "0" Then
                Select Case values
                    Case "LINE"
                        ' Pairs are read until the next group 0; codes missing from the list below
                        ' are ignored.
                        Do
                            line = LineInput(idxFile)
                            line = Trim(line)
                            values = LineInput(idxFile)
                            values = Trim(values)
                            'common group
                            Select Case line
                                Case "6"
                                    LINEEntities(UBound(LINEEntities)).Common.Linetype_name = values
                                Case "38"
                                    LINEEntities(UBound(LINEEntities)).Common.Elevation = ParseSingle(values)
                                Case "39"
                                    LINEEntities(UBound(LINEEntities)).Common.Thickness = ParseSingle(values)
                                Case "62"
                                    LINEEntities(UBound(LINEEntities)).Common.Color_number = CInt(values)
                                Case "67"
                                    LINEEntities(UBound(LINEEntities)).Common.Entity_Space = CInt(values)
                                Case "210"
                                    LINEEntities(UBound(LINEEntities)).Common.XExtrusion = ParseSingle(values)
                                Case "220"
                                    LINEEntities(UBound(LINEEntities)).Common.YExtrusion = ParseSingle(values)
                                Case "230"
                                    LINEEntities(UBound(LINEEntities)).Common.ZExtrusion = ParseSingle(values)
                                    'specific group
                                Case "10"
                                    LINEEntities(UBound(LINEEntities)).XStartPoint = ParseSingle(values)
                                Case "20"
                                    LINEEntities(UBound(LINEEntities)).YStartPoint = ParseSingle(values)
                                Case "30"
                                    LINEEntities(UBound(LINEEntities)).ZStartPoint = ParseSingle(values)
                                Case "11"
                                    LINEEntities(UBound(LINEEntities)).XEndPoint = ParseSingle(values)
                                Case "21"
                                    LINEEntities(UBound(LINEEntities)).YEndPoint = ParseSingle(values)
                                Case "31"
                                    LINEEntities(UBound(LINEEntities)).ZEndPoint = ParseSingle(values)

                            End Select
                        Loop Until line = "0"
                        ' The entity just read stays in the old last slot, and a new blank slot is
                        ' opened for the next LINE.
                        ReDim Preserve LINEEntities(UBound(LINEEntities) + 1)
                        Reading = False
                    Case "POINT"
                        Do
                            line = LineInput(idxFile)
                            line = Trim(line)
                            values = LineInput(idxFile)
                            values = Trim(values)
                            'common group
                            Select Case line
                                Case "6"
                                    POINTEntities(UBound(POINTEntities)).Common.Linetype_name = values
                                Case "38"
                                    POINTEntities(UBound(POINTEntities)).Common.Elevation = ParseSingle(values)
                                Case "39"
                                    POINTEntities(UBound(POINTEntities)).Common.Thickness = ParseSingle(values)
                                Case "62"
                                    POINTEntities(UBound(POINTEntities)).Common.Color_number = CInt(values)
                                Case "67"
                                    POINTEntities(UBound(POINTEntities)).Common.Entity_Space = CInt(values)
                                Case "210"
                                    POINTEntities(UBound(POINTEntities)).Common.XExtrusion = ParseSingle(values)
                                Case "220"
                                    POINTEntities(UBound(POINTEntities)).Common.YExtrusion = ParseSingle(values)
                                Case "230"
                                    POINTEntities(UBound(POINTEntities)).Common.ZExtrusion = ParseSingle(values)
                                    'specific group
                                Case "10"
                                    POINTEntities(UBound(POINTEntities)).X = ParseSingle(values)
                                Case "20"
                                    POINTEntities(UBound(POINTEntities)).Y = ParseSingle(values)
                                Case "30"
                                    POINTEntities(UBound(POINTEntities)).Z = ParseSingle(values)
                                Case "50"
                                    ' CInt rounds the angle to a whole number before it is stored
                                    ' in the Single field.
                                    POINTEntities(UBound(POINTEntities)).PDMODEOrientation = CInt(values)

                            End Select
                        Loop Until line = "0"
                        ReDim Preserve POINTEntities(UBound(POINTEntities) + 1)
                        Reading = False
                    Case "CIRCLE"
                        Do
                            line = LineInput(idxFile)
                            line = Trim(line)
                            values = LineInput(idxFile)
                            values = Trim(values)
                            'common group
                            Select Case line
                                Case "6"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Common.Linetype_name = values
                                Case "38"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Common.Elevation = ParseSingle(values)
                                Case "39"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Common.Thickness = ParseSingle(values)
                                Case "62"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Common.Color_number = CInt(values)
                                Case "67"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Common.Entity_Space = CInt(values)
                                Case "210"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Common.XExtrusion = ParseSingle(values)
                                Case "220"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Common.YExtrusion = ParseSingle(values)
                                Case "230"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Common.ZExtrusion = ParseSingle(values)
                                    'specific group
                                Case "10"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).XCenter = ParseSingle(values)
                                Case "20"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).YCenter = ParseSingle(values)
                                Case "30"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).ZCenter = ParseSingle(values)
                                Case "40"
                                    CIRCLEEntities(UBound(CIRCLEEntities)).Radius = ParseSingle(values)

                            End Select
                        Loop Until line = "0"
                        ReDim Preserve CIRCLEEntities(UBound(CIRCLEEntities) + 1)
                        Reading = False
                    Case "ARC"
                        Do
                            line = LineInput(idxFile)
                            line = Trim(line)
                            values = LineInput(idxFile)
                            values = Trim(values)
                            'common group
                            Select Case line
                                Case "6"
                                    ARCEntities(UBound(ARCEntities)).Common.Linetype_name = values
                                Case "38"
                                    ARCEntities(UBound(ARCEntities)).Common.Elevation = ParseSingle(values)
                                Case "39"
                                    ARCEntities(UBound(ARCEntities)).Common.Thickness = ParseSingle(values)
                                Case "62"
                                    ARCEntities(UBound(ARCEntities)).Common.Color_number = CInt(values)
                                Case "67"
                                    ARCEntities(UBound(ARCEntities)).Common.Entity_Space = CInt(values)
                                Case "210"
                                    ARCEntities(UBound(ARCEntities)).Common.XExtrusion = ParseSingle(values)
                                Case "220"
                                    ARCEntities(UBound(ARCEntities)).Common.YExtrusion = ParseSingle(values)
                                Case "230"
                                    ARCEntities(UBound(ARCEntities)).Common.ZExtrusion = ParseSingle(values)
                                    'specific group
                                Case "10"
                                    ARCEntities(UBound(ARCEntities)).XCenter = ParseSingle(values)
                                Case "20"
                                    ARCEntities(UBound(ARCEntities)).YCenter = ParseSingle(values)
                                Case "30"
                                    ARCEntities(UBound(ARCEntities)).ZCenter = ParseSingle(values)
                                Case "40"
                                    ARCEntities(UBound(ARCEntities)).Radius = ParseSingle(values)
                                Case "50"
                                    ARCEntities(UBound(ARCEntities)).StartAngle = ParseSingle(values)
                                Case "51"
                                    ARCEntities(UBound(ARCEntities)).EndAngle = ParseSingle(values)

                            End Select
                        Loop Until line = "0"
                        ReDim Preserve ARCEntities(UBound(ARCEntities) + 1)
                        Reading = False
                    ' MTEXT goes through the same reader as TEXT, so only its group 1 value
                    ' becomes the text. Codes missing from the list, such as 3, are skipped.
                    Case "TEXT", "MTEXT"
                        Do 'lire les attributs
                            line = LineInput(idxFile)
                            line = Trim(line)
                            values = LineInput(idxFile)
                            values = Trim(values)
                            'common group
                            Select Case line
                                Case "6"
                                    TEXTEntities(UBound(TEXTEntities)).Common.Linetype_name = values
                                Case "38"
                                    TEXTEntities(UBound(TEXTEntities)).Common.Elevation = ParseSingle(values)
                                Case "39"
                                    TEXTEntities(UBound(TEXTEntities)).Common.Thickness = ParseSingle(values)
                                Case "62"
                                    TEXTEntities(UBound(TEXTEntities)).Common.Color_number = CInt(values)
                                Case "67"
                                    TEXTEntities(UBound(TEXTEntities)).Common.Entity_Space = CInt(values)
                                Case "210"
                                    TEXTEntities(UBound(TEXTEntities)).Common.XExtrusion = ParseSingle(values)
                                Case "220"
                                    TEXTEntities(UBound(TEXTEntities)).Common.YExtrusion = ParseSingle(values)
                                Case "230"
                                    TEXTEntities(UBound(TEXTEntities)).Common.ZExtrusion = ParseSingle(values)
                                    'specific group
                                Case "10"
                                    TEXTEntities(UBound(TEXTEntities)).XInsertionPoint = ParseSingle(values)
                                Case "20"
                                    TEXTEntities(UBound(TEXTEntities)).YInsertionPoint = ParseSingle(values)
                                Case "30"
                                    TEXTEntities(UBound(TEXTEntities)).ZInsertionPoint = ParseSingle(values)
                                Case "40"
                                    TEXTEntities(UBound(TEXTEntities)).Height = ParseSingle(values)
                                Case "1"
                                    TEXTEntities(UBound(TEXTEntities)).Text_value = values
                                Case "50"
                                    TEXTEntities(UBound(TEXTEntities)).Rotation_angle = ParseSingle(values)
                                Case "51"
                                    TEXTEntities(UBound(TEXTEntities)).Oblique_angle = ParseSingle(values)
                                Case "7"
                                    TEXTEntities(UBound(TEXTEntities)).Text_style_name = values
                                Case "71"
                                    TEXTEntities(UBound(TEXTEntities)).Text_generation_flags = CInt(values)
                                Case "72"
                                    ' ParseSingle reads the value as a Single, and assigning it to
                                    ' the Integer field rounds it.
                                    TEXTEntities(UBound(TEXTEntities)).Horizontal_justification_type = ParseSingle(values)
                                Case "73"
                                    TEXTEntities(UBound(TEXTEntities)).Vertical_justification_type = ParseSingle(values)
                                Case "11"
                                    TEXTEntities(UBound(TEXTEntities)).X1 = ParseSingle(values)
                                Case "21"
                                    TEXTEntities(UBound(TEXTEntities)).Y1 = ParseSingle(values)
                                Case "31"
                                    TEXTEntities(UBound(TEXTEntities)).Z1 = ParseSingle(values)
                            End Select
                        Loop Until line = "0"
                        ReDim Preserve TEXTEntities(UBound(TEXTEntities) + 1)
                        Reading = False
                    ' POLYLINE and LWPOLYLINE share this structure and its group codes, but an
                    ' LWPOLYLINE carries its vertices as its own 10, 20 and 42 groups, each group
                    ' 10 opening the next one, and keeps the empty slot at the end.
                    Case "POLYLINE", "LWPOLYLINE"
                        ' LWPOLYLINE vertices come from the header pairs themselves, so the type
                        ' must be known before those pairs are read.
                        Dim bLWPolyline As Boolean = (values = "LWPOLYLINE")
                        ' Leaves one blank slot, which the first group 10 will fill.
                        If bLWPolyline Then ReDim POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(0)
                        Do
                            line = LineInput(idxFile)
                            line = Trim(line)
                            values = LineInput(idxFile)
                            values = Trim(values)
                            'common group
                            Select Case line
                                Case "6"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Common.Linetype_name = values
                                Case "38"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Common.Elevation = ParseSingle(values)
                                Case "39"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Common.Thickness = ParseSingle(values)
                                Case "62"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Common.Color_number = CInt(values)
                                Case "67"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Common.Entity_Space = CInt(values)
                                Case "210"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Common.XExtrusion = ParseSingle(values)
                                Case "220"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Common.YExtrusion = ParseSingle(values)
                                Case "230"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Common.ZExtrusion = ParseSingle(values)
                                    'specific group
                                    ' Entities in LWPOLYLINEEntities
                                Case "66"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Vertices_follow_flag = CInt(values) '66
                                Case "10"
                                    If bLWPolyline Then
                                        ReDim Preserve POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList) + 1)
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList) - 1).X = ParseSingle(values)
                                    Else
                                        ' For a POLYLINE, groups 10 and 20 are the elevation
                                        ' point, not a vertex.
                                        POLYLINEEntities(UBound(POLYLINEEntities)).XPolylineElevation = ParseSingle(values) ' 10
                                    End If
                                Case "20"
                                    If bLWPolyline Then
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList) - 1).Y = ParseSingle(values)
                                    Else
                                        POLYLINEEntities(UBound(POLYLINEEntities)).YPolylineElevation = ParseSingle(values) ' 20
                                    End If
                                Case "42"
                                    If bLWPolyline Then POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList) - 1).Bulge = ParseSingle(values)
                                Case "30"
                                    ' Group 30 always goes to the header, LWPOLYLINE included, so
                                    ' LWPOLYLINE vertices keep Z = 0.
                                    POLYLINEEntities(UBound(POLYLINEEntities)).ZPolylineElevation = ParseSingle(values) '  30
                                Case "70"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Polyline_flag = CInt(values) ' 70
                                Case "40"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Default_starting_width = ParseSingle(values)  ' 40 default 0
                                Case "41"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Default_ending_width = ParseSingle(values) ' 41 default 0
                                    'si poly face
                                Case "71"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Polygon_mesh_M_vertex_count = ParseSingle(values)  ' 71
                                    'si poly face
                                Case "72"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Polygon_mesh_N_vertex_count = ParseSingle(values) ' 72
                                Case "73"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Smooth_surface_M_density = ParseSingle(values) ' 73 equal 0, Surface not smoothed
                                    ' equals 2, Quadratic spline surface generated
                                    ' equals 3, Cubic spline surface generated.
                                Case "74"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Smooth_surface_N_density = ParseSingle(values) ' 74 equal 0, Surface not smoothed
                                    ' equals 2, Quadratic spline surface generated
                                    ' equals 3, Cubic spline surface generated
                                Case "75"
                                    POLYLINEEntities(UBound(POLYLINEEntities)).Curves_and_smooth_surface_type = ParseSingle(values) '75
                            End Select

                        Loop Until line = "0"
                        ' With flag 66 set to 1, or with a VERTEX entity next where the flag is left
                        ' out, the VERTEX entities that follow fill VertexList up to SEQEND. Each
                        ' group 0 line closes the current vertex and opens the next slot.
                        If POLYLINEEntities(UBound(POLYLINEEntities)).Vertices_follow_flag = 1 Or values = "VERTEX" Then
                            ' This loop starts right after the 0 / VERTEX pair, so the first
                            ' vertex's groups fill slot 0.
                            ReDim POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(0)
                            ' lire les entities points
                            Do 'lire les attributs
                                line = LineInput(idxFile)
                                line = Trim(line)
                                values = LineInput(idxFile)
                                values = Trim(values)
                                'common group
                                Select Case line
                                    Case "6"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Common.Linetype_name = values
                                    Case "38"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Common.Elevation = ParseSingle(values)
                                    Case "39"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Common.Thickness = ParseSingle(values)
                                    Case "62"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Common.Color_number = CInt(values)
                                    Case "67"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Common.Entity_Space = CInt(values)
                                    Case "210"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Common.XExtrusion = ParseSingle(values)
                                    Case "220"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Common.YExtrusion = ParseSingle(values)
                                    Case "230"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Common.ZExtrusion = ParseSingle(values)
                                    Case "10"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).X = ParseSingle(values)
                                    Case "20"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Y = ParseSingle(values)
                                    Case "30"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Z = ParseSingle(values)
                                    Case "40"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Starting_width = ParseSingle(values)
                                    Case "41"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Ending_width = ParseSingle(values)
                                    Case "42"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Bulge = ParseSingle(values)
                                    Case "70"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Vertex_flags = CInt(values)
                                    Case "50"
                                        POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList)).Curve_fit_tangent_direction = ParseSingle(values)
                                End Select
                                ' Each group 0 closes the vertex just read and opens a blank slot.
                                ' At SEQEND the loop ends with that blank slot as the trailer
                                ' Convert expects.
                                If line = "0" Then
                                    ReDim Preserve POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList) + 1)
                                    If values = "SEQEND" Then Exit Do
                                End If
                            Loop
                        End If
                        ' A closed polyline (flag 70 bit 1) ends on its first vertex again.
                        If (POLYLINEEntities(UBound(POLYLINEEntities)).Polyline_flag And 1) = 1 Then
                            ReDim Preserve POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList) + 1)
                            ' For example, a square with four vertices has slots 0-3 filled and
                            ' slot 4 blank. Closing grows the list to slot 5, copies vertex 0 into
                            ' slot 4, and Convert then draws four sides.
                            POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(UBound(POLYLINEEntities(UBound(POLYLINEEntities)).VertexList) - 1) = POLYLINEEntities(UBound(POLYLINEEntities)).VertexList(0)
                        End If
                        ' Opens the blank slot for the next polyline, keeping the same trailer
                        ' rule as the other entity arrays.
                        ReDim Preserve POLYLINEEntities(UBound(POLYLINEEntities) + 1)
                        Reading = False
                End Select
            End If
        Loop
        FileClose(idxFile)
        Return vbNull
    End Function

    ''' <summary>
    ''' Fills STYLETable from the first STYLE table in the file. It reads one record for each count
    ''' given by that table's group 70, and each record ends at a group 0.
    ''' </summary>
    Private Function GetSTYLETable(ByVal FileName As String)
        Dim idxFile As Integer, nbre_enregistrement As Integer
        Dim line As String = ""
        Dim values As String = ""
        Dim i As Integer
        ReDim STYLETable(0)

        ' From here on, any statement that raises an error is skipped and execution goes on with
        ' the next one, so bad values or a truncated file do not stop the scan.
        On Error Resume Next
        ' recherche de la balise SECTION/STYLE
        idxFile = FreeFile()
        FileOpen(idxFile, FileName, OpenMode.Input)
        Do Until EOF(idxFile)
            line = LineInput(idxFile)
            line = Trim(line)
            ' Blank lines are skipped one at a time instead of being taken as a group code.
            If line <> "" Then
                values = LineInput(idxFile)
                values = Trim(values)

                If line = "2" And values = "STYLE" Then
                    ' The first group 70 after the table name is taken as the number of records.
                    Do
                        line = LineInput(idxFile)
                        line = Trim(line)
                        values = LineInput(idxFile)
                        values = Trim(values)
                    Loop Until line = "70"
                    nbre_enregistrement = CInt(values)
                    If nbre_enregistrement > 0 Then
                        ' lecture des données thématiques 
                        Do
                            line = LineInput(idxFile)
                            line = Trim(line)
                            values = LineInput(idxFile)
                            values = Trim(values)
                        Loop Until line = "0" And values = "STYLE"
                        i = 0
                        Do
                            line = LineInput(idxFile)
                            line = Trim(line)
                            values = LineInput(idxFile)
                            values = Trim(values)
                            Select Case line
                                Case "2"
                                    STYLETable(i).Style_name = values
                                Case "70"
                                    STYLETable(i).Standard_flag_values = CInt(values)
                                Case "40"
                                    STYLETable(i).Fixed_text_height = ParseSingle(values)
                                Case "41"
                                    STYLETable(i).Width_factor = ParseSingle(values)
                                Case "50"
                                    STYLETable(i).Oblique_angle = ParseSingle(values)
                                Case "71"
                                    STYLETable(i).Text_generation_flags = CInt(values)
                                Case "42"
                                    STYLETable(i).Last_height_used = ParseSingle(values)
                                Case "3"
                                    STYLETable(i).Primary_font_filename = values
                                Case "4"
                                    STYLETable(i).Bigfont_file_name = values
                                ' Each group 0 closes the current record and opens the next slot.
                                ' The closing 0 of the last record leaves one blank slot at the
                                ' end.
                                Case "0"
                                    i = i + 1
                                    ReDim Preserve STYLETable(i)
                            End Select
                        Loop While i <= nbre_enregistrement - 1

                        ' Only the first STYLE table is read; the rest of the file is not scanned.
                        Exit Do
                    End If
                End If
            End If
        Loop
        FileClose(idxFile)

        Return vbNull
    End Function

    ''' <summary>
    ''' Fills LTYPETable from the first LTYPE table, in the same way as GetSTYLETable. It also
    ''' collects each record's group 49 dash lengths into that record's Dash_length array.
    ''' </summary>
    Private Function GetLTYPETable(ByVal FileName As String)
        Dim idxFile As Integer, nbre_enregistrement As Integer
        Dim line As String = ""
        Dim values As String = ""
        Dim i As Integer

        ReDim LTYPETable(0)

        ' recherche de la balise SECTION/LTYPE
        idxFile = FreeFile()
        FileOpen(idxFile, FileName, OpenMode.Input)


        Do Until EOF(idxFile)
            line = LineInput(idxFile)
            line = Trim(line)
            values = LineInput(idxFile)
            values = Trim(values)

            ' This scan reads strict code/value pairs, with no check for blank lines.
            If line = "2" And values = "LTYPE" Then
                Do
                    line = LineInput(idxFile)
                    line = Trim(line)
                    values = LineInput(idxFile)
                    values = Trim(values)
                Loop Until line = "70"
                nbre_enregistrement = CInt(values)
                Do
                    line = LineInput(idxFile)
                    line = Trim(line)
                    values = LineInput(idxFile)
                    values = Trim(values)
                Loop Until line = "0" And values = "LTYPE"
                i = 0
                ' The first record starts with one blank dash slot, ready for its first group 49.
                ReDim LTYPETable(0).Dash_length(0)
                Do
                    line = LineInput(idxFile)
                    line = Trim(line)
                    values = LineInput(idxFile)
                    values = Trim(values)
                    Select Case line
                        Case "2"
                            LTYPETable(i).Linetype_name = values
                        Case "70"
                            LTYPETable(i).Standard_flag_values = CInt(values)
                        Case "3"
                            LTYPETable(i).Descriptive_text_for_linetype = values
                        Case "72"
                            LTYPETable(i).Alignment_code = CByte(values)
                        Case "73"
                            LTYPETable(i).Number_of_dash_length_items = CInt(values)
                        Case "40"
                            LTYPETable(i).Total_pattern_length = ParseSingle(values)
                        Case "49"
                            ' A group 49 value fills the blank last slot, and a new blank slot is
                            ' opened after it.
                            LTYPETable(i).Dash_length(UBound(LTYPETable(i).Dash_length)) = ParseSingle(values)
                            ReDim Preserve LTYPETable(i).Dash_length(UBound(LTYPETable(i).Dash_length) + 1)
                        Case "0"
                            ' The trailing blank slot is dropped. For example, dashes 0.5 and
                            ' -0.25 leave (0.5, -0.25, 0), which is trimmed to (0.5, -0.25). A
                            ' record with no group 49 keeps its single slot.
                            If UBound(LTYPETable(i).Dash_length) > 0 Then
                                ReDim Preserve LTYPETable(i).Dash_length(UBound(LTYPETable(i).Dash_length) - 1)
                            End If
                            i = i + 1
                            ReDim Preserve LTYPETable(i)
                            ' Each new record starts with one blank dash slot.
                            ReDim LTYPETable(i).Dash_length(0)
                    End Select
                Loop Until i > nbre_enregistrement - 1
                Exit Do

            End If

        Loop
        FileClose(idxFile)
        Return vbNull
    End Function
    ''' <summary>
    ''' Radius of the circle that passes through both points and spans the angle teta between them:
    ''' half the chord divided by Sin(teta / 2). For example, points 2 apart with teta = pi give 1;
    ''' points Sqrt(2) apart with teta = pi / 2 also give 1.
    ''' </summary>
    Private Function RayonVertex(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal teta As Single) As Single
        Return CSng(Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)) / 2 / Math.Sin(teta / 2)
    End Function
    Private Function AngleAbsolu(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal teta As Double, ByVal i As Integer, ByVal Finesse As Single) As Double
        ' cette fonction retourne l'angle absolu par rapport à (OX) (>O sens trigo <0 sens horaire) de la droite perpendiculaire
        ' à un Vertex d'un arc et passant par cet Vertex.
        Dim A, delta_teta As Double
        ' Le facteur i représente un ratio de teta
        delta_teta = teta / 2 * (1 - 1 / (Finesse + 1 - i))
        ' cas droite verticale:
        If (X1 - X2) = 0 Then
            ' With the target straight below, the heading is down turned by delta_teta; with the
            ' target above or at the same point, it is up turned back by delta_teta.
            If Y1 > Y2 Then
                A = -Math.PI / 2 + delta_teta
            Else
                A = Math.PI / 2 - delta_teta
            End If
        Else
            ' Slope of the chord from the current point to the target, in (-pi/2, pi/2).
            A = Math.Atan((Y1 - Y2) / (X1 - X2))
            If A > Math.PI / 2 Then
                If X2 > X1 Then
                    A = A - Math.PI + delta_teta
                Else
                    A = A + delta_teta
                End If
            Else
                ' With i the step number and Finesse the step count, teta / (Finesse + 1 - i) is
                ' one step of the remaining angle, and delta_teta is half the remaining angle
                ' minus half a step. Subtracting it from the chord heading gives the direction of
                ' the next chord of a counterclockwise arc. For example, teta = pi / 2, Finesse =
                ' 4 and i = 1 give delta_teta = pi / 4 * (1 - 1/4) = 3 * pi / 16.
                If X2 > X1 Then
                    A = A - delta_teta
                Else
                    ' The target is to the left, so pi is added to point the chord toward it
                    ' before delta_teta is subtracted.
                    A = A + Math.PI - delta_teta
                End If
            End If
        End If
        ' The heading is in radians measured from the X axis. The callers take its Cos and Sin to
        ' move one step.
        Return A

    End Function
    ''' <summary>
    ''' Reads a DXF group value, which is written with a period for its decimals, the same on
    ''' any machine culture: "0.5" is a half.
    ''' </summary>
    Private Function ParseSingle(ByVal value As String) As Single
        Return Single.Parse(value, Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Scales X by FacteurEchelle and rounds down with Int. For example, 12.3456 at scale 1000
    ''' gives 12345, and -0.0004 gives -1.
    ''' </summary>
    Private Function NoDecimalX(ByVal XValue As Single) As Short
        Dim temp As Single
        temp = Int(XValue * FacteurEchelle)
        ' An out-of-range value only raises FacteurTropGrand and returns 0. The point is still
        ' stored, but Convert discards that whole pass.
        If temp > 32767 Or temp < -32768 Then
            FacteurTropGrand = True
            Return 0
        End If
        ' The minimum is taken only from values in range, so it comes from points that can be
        ' kept.
        If temp < XMin Then XMin = CInt(temp)
        Return temp
    End Function
    ''' <summary>
    ''' Same as NoDecimalX, for Y. It updates YMin and raises the same overflow flag.
    ''' </summary>
    Private Function NoDecimalY(ByVal YValue As Single) As Short
        Dim temp As Single
        temp = Int(YValue * FacteurEchelle)
        If temp > 32767 Or temp < -32768 Then
            FacteurTropGrand = True
            Return 0
        End If
        If temp < YMin Then YMin = CInt(temp)
        Return temp
    End Function
    ''' <summary>
    ''' Strokes Text with the glyph contours of PO2Font, scaled by WidthFactor and HeightFactor,
    ''' rotated by Angle (in degrees) about (XPos, YPos), and appends one contour per glyph stroke
    ''' to Contours.
    ''' </summary>
    Private Sub String2File(ByVal PO2Font As ValsaRia.CFontPO2, ByVal Text As String, ByVal WidthFactor As Single, ByVal HeightFactor As Single, _
                            ByVal Angle As Single, ByVal XPos As Single, ByVal YPos As Single, ByRef Contours As Collection)
        Dim Contour As Collection
        Dim ptPolyline As System.Drawing.Point
        Dim i, CodeAsciiCaractere As Integer  'caractere ASCII
        Dim TabulationSuivante, Xpt, Ypt, R, Delta_Teta As Double
        ' Converted once to radians here; every glyph point below is rotated by this angle.
        Angle = Angle * Math.PI / 180


        Xpt = XPos
        Ypt = YPos

        ' Running X offset of the next character along the unrotated baseline, in drawing units.
        TabulationSuivante = 0

        For i = 1 To Len(Text)  'calcul distance entre deux caractères
            ' Each character is looked up in PO2Font.Characters by its code written as a decimal
            ' string.
            CodeAsciiCaractere = Asc(Mid(Text, i, 1))
            ' The character whose code equals CodeASCIIpremiercaractere draws nothing and only
            ' moves the offset forward.
            If CodeAsciiCaractere <> PO2Font.CodeASCIIpremiercaractere Then
                '   complétion avec TabulationSuivante
                For Each Contour In PO2Font.Characters(CodeAsciiCaractere.ToString).Contours
                    ' Collection items start at 1, so Contour(1) is the first point of the stroke.
                    Xpt = TabulationSuivante + (Contour(1).X / 100 * WidthFactor)
                    ' Y is measured from HauteurJambage, so glyph points at that height land on
                    ' the insertion point's Y.
                    Ypt = ((Contour(1).Y - PO2Font.HauteurJambage) / 100) * HeightFactor
                    '   calcul rayon cercle
                    If Xpt = 0 Then
                        Delta_Teta = (Math.PI / 2) + Angle
                    Else
                        ' The point is rotated by Angle about the insertion point: its polar angle
                        ' is increased by Angle and its distance R is kept. The point is then
                        ' rebuilt from R and the new angle.
                        Delta_Teta = Math.Atan(Ypt / Xpt) + Angle
                    End If
                    '   calcul rotation
                    R = Math.Sqrt(Xpt ^ 2 + Ypt ^ 2)
                    Xpt = R * Math.Cos(Delta_Teta)
                    Ypt = R * Math.Sin(Delta_Teta)
                    '   calcul abscisse polaire & ordonnee polaire
                    Dim ContourPolyline As New Collection
                    ' The rotated offset is added to the insertion point only here, after the
                    ' rotation.
                    ptPolyline = New System.Drawing.Point(NoDecimalX(XPos + Xpt), NoDecimalY(YPos + Ypt))
                    ContourPolyline.Add(ptPolyline)
                    ' This loop visits every point of the stroke, the first one included, so the
                    ' stroke's first point is stored twice.
                    For Each ptVertex As System.Drawing.Point In Contour
                        Xpt = TabulationSuivante + (ptVertex.X / 100 * WidthFactor)
                        Ypt = ((ptVertex.Y - PO2Font.HauteurJambage) / 100) * HeightFactor
                        '   calcul rayon cercle
                        If Xpt = 0 Then
                            Delta_Teta = (Math.PI / 2) + Angle
                        Else
                            Delta_Teta = Math.Atan(Ypt / Xpt) + Angle
                        End If
                        '   calcul rotation
                        R = Math.Sqrt(Xpt ^ 2 + Ypt ^ 2)
                        Xpt = R * Math.Cos(Delta_Teta)
                        Ypt = R * Math.Sin(Delta_Teta)
                        '   calcul abscisse polaire & ordonnee polaire
                        ptPolyline = New System.Drawing.Point(NoDecimalX(XPos + Xpt), NoDecimalY(YPos + Ypt))
                        ContourPolyline.Add(ptPolyline)
                    Next ptVertex
                    Contours.Add(ContourPolyline)

                Next
                ' The offset moves by the glyph's Largeur plus two LargeurDemiEspace, in glyph
                ' units divided by 100 and scaled by WidthFactor.
                TabulationSuivante = TabulationSuivante + ((PO2Font.Characters(CodeAsciiCaractere.ToString).Largeur + 2 * PO2Font.LargeurDemiEspace) / 100 * WidthFactor)
            Else
                '   si caractère espace
                TabulationSuivante = TabulationSuivante + ((PO2Font.Characters("33").Largeur + PO2Font.LargeurDemiEspace) / 100 * WidthFactor)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds a byte from two hexadecimal digit strings, high digit first. For example, "3" and "C"
    ''' give 3 * 16 + 12 = 60.
    ''' </summary>
    Private Function Convertdecimal(ByVal hexa1 As String, ByVal hexa2 As String) As Byte
        Dim temp As Byte
        ' An empty digit counts as 0.
        If hexa1 = "" Then hexa1 = "0"
        If hexa2 = "" Then hexa2 = "0"

        ' Only the uppercase letters A to F are matched here. Any other text goes to CByte.
        If hexa1 = "A" Then
            temp = 10 * 16
        ElseIf hexa1 = "B" Then
            temp = 11 * 16
        ElseIf hexa1 = "C" Then
            temp = 12 * 16
        ElseIf hexa1 = "D" Then
            temp = 13 * 16
        ElseIf hexa1 = "E" Then
            temp = 14 * 16
        ElseIf hexa1 = "F" Then
            temp = 15 * 16
        Else
            ' A digit that CByte cannot read, a lowercase letter among them, is caught and adds
            ' nothing to the result.
            Try
                temp = CByte(hexa1) * 16
            Catch ex As Exception
            End Try
        End If
        If hexa2 = "A" Then
            temp = temp + 10
        ElseIf hexa2 = "B" Then
            temp = temp + 11
        ElseIf hexa2 = "C" Then
            temp = temp + 12
        ElseIf hexa2 = "D" Then
            temp = temp + 13
        ElseIf hexa2 = "E" Then
            temp = temp + 14
        ElseIf hexa2 = "F" Then
            temp = temp + 15
        Else
            Try
                temp = temp + CByte(hexa2)
            Catch ex As Exception
            End Try
        End If
        ' The highest result is "F", "F": 15 * 16 + 15 = 255, which still fits in a Byte.
        Return temp
    End Function
End Class
