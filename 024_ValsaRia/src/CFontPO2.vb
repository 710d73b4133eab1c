' Handles stroke fonts stored as POL files, one byte per value, or PO2 files, where PutOctet
' writes each value as two hexadecimal text characters; GetOctet and PutOctet hide that difference
' from every reader and writer. Load and LoadForT500W parse a header, an offset table and signed
' move records into CCharacterPO2 objects in the inherited Characters collection, keyed by code
' text and held in code order. SaveAs writes them back after sorting. The layout and drawing
' methods scale glyph points by Height / HauteurMajuscule and walk a cursor along the text, so a
' loader or CreateNewFont must set the header fields first. Convert2PO3 copies the glyphs into a
' CFontPO3.
Imports CommonStructure

Public Class CFontPO2
    Inherits CFont

#Region "Variables"

    ''' <summary>
    ''' Capital height in font units. Every layout method divides by it to turn font units into
    ''' output units (Height / HauteurMajuscule), so it must be non-zero before drawing.
    ''' ResetParameters sets it to 0 and CreateNewFont to 40, and SaveAs also writes it as the width
    ''' of filler characters.
    ''' </summary>
    Public HauteurMajuscule As Integer
    ''' <summary>
    ''' Accent height. Only DrawChar, GetImage and PrintPage use it, adding it to the capital and
    ''' descender heights to get the full glyph box height.
    ''' </summary>
    Public HauteurAccent As Integer
    ''' <summary>
    ''' Descender height in font units. Lowercase layout adds it to flipped Y values,
    ''' GetRealPathsFromDatarow adds it to the circle radius for uppercase text, and Convert2PO3
    ''' subtracts it from every Y.
    ''' </summary>
    Public HauteurJambage As Integer
    ''' <summary>
    ''' Half of the gap between characters. GetPaths and the GetRealPaths methods add it, times the
    ''' spacing factor, once before each drawn character after the first and once after each width.
    ''' GetStringVectors adds it once per character, and Convert2PO3 doubles it into the PO3 space
    ''' width.
    ''' </summary>
    Public LargeurDemiEspace As Integer
    ''' <summary>
    ''' First character code held by the font. Glyph i of Characters (1-based) has code
    ''' CodeASCIIpremiercaractere + i - 1, which is how the layout methods turn a code into a
    ''' collection index.
    ''' </summary>
    Public CodeASCIIpremiercaractere As Integer
    ''' <summary>
    ''' Last code, set only by the two loaders as first + count - 1. The layout methods skip any
    ''' code outside first..last, and CreateNewFont, ResetParameters and NewChar leave it unchanged.
    ''' </summary>
    Public CodeASCIIderniercaractere As Integer
    Public TypePolice As Integer ' 0->Trait continu - 1->Point par point
    Public PoliceRemplissable As Integer ' 0 - Non remplissable 1 - remplissable
    ''' <summary>
    ''' Free text kept in the 32-byte header field at logical positions 14 to 45. SaveAs pads it
    ''' with spaces or cuts it to 32 bytes, and Convert2PO3 uses it as the PO3 font name.
    ''' </summary>
    Public Commentaire As String

#End Region

#Region "Init"
    ''' <summary>
    ''' Each font owns a parameters panel built around this instance. The panel's FontHasChanged
    ''' event is handled by this font's FontHasChanged, so edits made in the panel go through the
    ''' same notification as a load.
    ''' </summary>
    Public Sub New()
        MyParametersPanel = New CtrlFontPO2Parameters(Me)

        'Event handlers
        AddHandler MyParametersPanel.FontHasChanged, AddressOf FontHasChanged
    End Sub
#End Region

#Region "Load/save functions"

    ''' <summary>Loads a PO2/POL font</summary>
    ''' <param name="sFileName">File to load</param>
    ''' <remarks></remarks>
    Public Overrides Sub Load(ByVal sFileName As String)
        ' Logical layout read through GetOctet: positions 4 to 8 hold the heights, the fillable
        ' flag and the half-space width; 11 holds the first code, 12 the character count, 13 the
        ' font type and 14 to 45 the comment. From 46 comes one two-byte little-endian entry per
        ' character holding its data position minus one. Each character's data is a two-byte width
        ' followed by move records up to the next character's start. Pen-down runs become contours
        ' flagged True in PenDown, and pen-up positions become one-point contours flagged False.
        Dim FichierCaractere As Integer

        Dim TypeFichier As String

        Dim octet1 As Byte
        Dim octet2 As Byte
        Dim dPH As Integer
        Dim dPV As Integer
        Dim PointCourant As Point
        Dim PositionCourante As Long

        ' Receives the 32 comment bytes read from positions 14 to 45 before they are decoded.
        Dim EnTetePOL(0 To 31) As Byte

        Dim i, j, k As Long

        Dim Octet_Entete As Byte

        Dim NouvelleFigure As Collection
        Dim DebutEnCours As Boolean
        Dim FinEnCours As Boolean

        ' ASCIIEncoding turns any byte above 127 into '?', so comment characters outside 7-bit
        ' ASCII do not survive a load and save.
        Dim ASCIIencoding As System.Text.Encoding = New System.Text.ASCIIEncoding()

        Try
            'Font initialization
            ResetParameters()

            'File type
            TypeFichier = UCase(Right(sFileName, 3))
            ' Only the last three characters of the name, upper-cased, pick the format. Anything
            ' other than POL or PO2 is refused with a message after ResetParameters has already
            ' cleared the font.
            If TypeFichier <> "POL" And TypeFichier <> "PO2" Then
                MsgBox("Unmanaged format : " & TypeFichier)
                Exit Sub
            End If

            'File opening
            FichierCaractere = FreeFile()

            Try
                ' The file is opened read-only in Binary mode, so FileGet reads raw bytes at
                ' 1-based positions. If the open fails, a message is shown and the load stops with
                ' the font left reset.
                FileOpen(FichierCaractere, sFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            Catch ex As Exception
                MsgBox("Erreur durant l'accès au fichier (" & ex.Message & ")" & vbCrLf & _
                        "Le fichier est peut-être ouvert par un autre utilisateur" & vbCrLf & _
                        "Chargement de la police impossible", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)

                Exit Sub
            End Try

            'Header information
            Dim Taillefichier As Long = LOF(FichierCaractere)

            ' Each header value is one logical byte, 0 to 255. Positions 1 to 3, 9 and 10 are not
            ' read here; SaveAs writes them as zero.
            HauteurMajuscule = GetOctet(FichierCaractere, 4, TypeFichier)
            HauteurAccent = GetOctet(FichierCaractere, 5, TypeFichier)
            HauteurJambage = GetOctet(FichierCaractere, 6, TypeFichier)

            PoliceRemplissable = GetOctet(FichierCaractere, 7, TypeFichier)

            LargeurDemiEspace = GetOctet(FichierCaractere, 8, TypeFichier)

            CodeASCIIpremiercaractere = GetOctet(FichierCaractere, 11, TypeFichier)
            ' NbCar is a Byte, so a file describes at most 255 characters, the value MaxCharsCount
            ' returns. The offset table that follows has exactly NbCar two-byte entries.
            Dim NbCar As Byte = GetOctet(FichierCaractere, 12, TypeFichier)
            TypePolice = GetOctet(FichierCaractere, 13, TypeFichier)

            For i = 14 To 45 'Lecture du commentaire (32 octets)
                octet1 = GetOctet(FichierCaractere, i, TypeFichier)
                EnTetePOL(i - 14) = octet1
            Next

            Commentaire = ASCIIencoding.GetString(EnTetePOL)

            ' Characters are rebuilt in table order, so glyph i gets code first + i - 1. The
            ' collection therefore stays in ascending code order with no gaps, which the index
            ' lookups in the layout methods rely on.
            For i = 1 To NbCar

                DebutEnCours = False

                ' Since we browse the characters array, we have to set the ASCII int to the char, and we wil find the corresponding car in font file
                Dim MonCaractere As New CCharacterPO2()

                ' Entry i sits at logical positions 2i + 44 (low byte) and 2i + 45 (high byte), so
                ' entry 1 is at 46 and 47, right after the comment.
                octet1 = GetOctet(FichierCaractere, 2 * i + 44, TypeFichier)
                octet2 = GetOctet(FichierCaractere, 2 * i + 45, TypeFichier)

                ' The table stores the data position minus one, so j is where the width starts.
                ' Example: bytes 164 and 0 give j = 165, the first data position SaveAs uses for a
                ' 59-character font.
                j = octet1 + 256 * octet2 + 1
                ' The next entry's start k bounds this character's records. The last character
                ' instead runs to the end of the data, measured in logical bytes.
                If (i < NbCar) Then
                    'recherche de l'adresse du suivant
                    octet1 = GetOctet(FichierCaractere, 2 * (i + 1) + 44, TypeFichier)
                    octet2 = GetOctet(FichierCaractere, 2 * (i + 1) + 45, TypeFichier)

                    k = octet1 + 256 * octet2 + 1
                Else
                    If TypeFichier = "POL" Then
                        k = Taillefichier
                    Else 'PO2
                        ' A PO2 file holds two text characters per logical byte, so its logical
                        ' length is half the file length: a 400-byte PO2 file gives k = 200.
                        k = Taillefichier / 2
                    End If
                End If

                ' Equal starts mean no bytes are stored for this code, not even a width. The
                ' character keeps no contours and gets width 1.
                If k <> j Then 'lecture du caractère
                    octet1 = GetOctet(FichierCaractere, j, TypeFichier)
                    octet2 = GetOctet(FichierCaractere, j + 1, TypeFichier)
                    ' The width is little-endian. A stored 0 is raised to 1, so every loaded
                    ' character passes the Largeur > 0 tests in the layout methods.
                    MonCaractere.Largeur = octet1 + 256 * octet2
                    If MonCaractere.Largeur = 0 Then
                        MonCaractere.Largeur = 1
                    End If
                    PointCourant.X = 0
                    PointCourant.Y = 0
                    ' Records start after the two width bytes, and each carries its own pen state.
                    ' The cursor starts at the glyph origin (0, 0), and every move is relative to
                    ' the previous position.
                    PositionCourante = j + 2
                    While PositionCourante < k
                        'Recopie dans variable temp
                        FinEnCours = DebutEnCours

                        ' Header bits used below: &H4 skips the record without reading operand
                        ' bytes; &H8 means pen down; &H10 marks a partial step whose move adds to
                        ' the following ones without recording a point; bits 0-1 give the operand
                        ' format. At this point FinEnCours holds the previous record's pen-down
                        ' state.
                        Octet_Entete = GetOctet(FichierCaractere, PositionCourante, TypeFichier)

                        PositionCourante += 1

                        If (Octet_Entete And &H4) <> 4 Then 'Hors fin du tracé
                            ' The figure follows the change between the previous and current pen
                            ' state. Up then down opens a new figure, down then up commits the
                            ' open one with PenDown True, and down then down keeps adding to it.
                            DebutEnCours = ((Octet_Entete And &H8) = &H8)

                            If DebutEnCours Then 'Début de tracé
                                If Not FinEnCours Then
                                    NouvelleFigure = New Collection
                                    ' A continuous-stroke font (TypePolice 0) starts the figure at
                                    ' the pen's current position, so the first drawn segment has
                                    ' an origin. A point-by-point font records only the positions
                                    ' reached by pen-down moves.
                                    If TypePolice = 0 Then ' Police en trait continu : on ajoute un point
                                        NouvelleFigure.Add(New Point(PointCourant.X, PointCourant.Y))
                                    End If
                                End If
                            Else ' Fin de tracé
                                ' The pen has just been lifted, so the open figure is complete and
                                ' is committed with PenDown True. A figure still open when the
                                ' data ends is committed after the loop.
                                If FinEnCours Then
                                    'The figure is valid; we add it !
                                    MonCaractere.Contours.Add(NouvelleFigure)
                                    'dans tous les cas, on ajoute le pen down here !
                                    MonCaractere.PenDown.Add(True)
                                End If
                            End If

                            ' Operand formats: 0 is one signed byte of X, 1 is one signed byte of
                            ' Y, 2 is one byte with X in the high nibble and Y in the low nibble,
                            ' and 3 is two signed bytes, X then Y. PositionCourante advances past
                            ' each operand byte so the next header is found.
                            Select Case Octet_Entete And &H3
                                Case 0 'codage X sur 8 bits
                                    octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                    PositionCourante += 1
                                    ' Bytes are two's complement: 200 becomes 200 - 256 = -56, so
                                    ' each 8-bit move lies in -128..127.
                                    If (octet1 > 127) Then
                                        dPH = octet1 - 256
                                    Else
                                        dPH = octet1
                                    End If
                                    dPV = 0
                                Case 1 'codage Y sur 8 bits
                                    octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                    PositionCourante += 1
                                    dPH = 0
                                    If (octet1 > 127) Then
                                        dPV = octet1 - 256
                                    Else
                                        dPV = octet1
                                    End If
                                Case 2 'codage X et Y sur 4 bits
                                    octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                    PositionCourante += 1
                                    ' Nibbles are signed 4-bit values. Byte &H3E gives Y = 14 - 16
                                    ' = -2 from the low nibble and X = 3 from the high nibble, a
                                    ' move of (3, -2).
                                    octet2 = octet1 And &HF
                                    If (octet2 > 7) Then
                                        dPV = octet2 - 16
                                    Else
                                        dPV = octet2
                                    End If
                                    ' The division by 16 yields a Double that is exact for a
                                    ' masked high nibble, so the conversion back to Byte loses
                                    ' nothing.
                                    octet1 = (octet1 And &HF0) / 16
                                    If (octet1 > 7) Then
                                        dPH = octet1 - 16
                                    Else
                                        dPH = octet1
                                    End If
                                Case 3 'codage X et Y sur 8 bits
                                    octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                    PositionCourante += 1
                                    If (octet1 > 127) Then
                                        dPH = octet1 - 256
                                    Else
                                        dPH = octet1
                                    End If
                                    octet2 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                    PositionCourante += 1
                                    If (octet2 > 127) Then
                                        dPV = octet2 - 256
                                    Else
                                        dPV = octet2
                                    End If
                            End Select

                            ' The cursor moves for every record that is not skipped, whether the
                            ' pen is up or down and whether the step is partial, so partial steps
                            ' add up to the full displacement.
                            PointCourant.X += dPH
                            PointCourant.Y += dPV

                            'We check the stylus state
                            FinEnCours = ((Octet_Entete And &H10) = &H10)

                            ' FinEnCours now holds this record's &H10 partial-step bit. A pen-down
                            ' record without that bit ends a full step and adds the cursor
                            ' position to the open figure.
                            If DebutEnCours Then   'START POINT
                                If Not FinEnCours Then
                                    'We add the point to the figure, anyhow
                                    NouvelleFigure.Add(New Point(PointCourant.X, PointCourant.Y))
                                End If
                            Else   'END POINT
                                ' A pen-up record that completes its move leaves a one-point
                                ' contour flagged False at the new position. The second test also
                                ' keeps a first record with a single operand byte (header at j +
                                ' 2, operand at j + 3), even when it is partial.
                                If (Not FinEnCours) Or (PositionCourante = (j + 4)) Then
                                    'On a point de départ et point d'arrivée, pas de point stylo bas
                                    NouvelleFigure = New Collection
                                    NouvelleFigure.Add(New Point(PointCourant.X, PointCourant.Y))
                                    MonCaractere.Contours.Add(NouvelleFigure)
                                    'on AJOUTE POINT STYLO HAUT
                                    MonCaractere.PenDown.Add(False)
                                End If
                            End If ' Of IF DEBUT ENCOURS
                        End If

                    End While

                    ' The last record drew with the pen down, so its figure is still open.
                    If DebutEnCours Then
                        MonCaractere.Contours.Add(NouvelleFigure)
                        MonCaractere.PenDown.Add(True)
                    End If

                Else ' character has got any vectors, so it's empty, so it's width is 1
                    MonCaractere.Largeur = 1
                End If

                ' Codes are positional: the character in table slot i always gets first + i - 1,
                ' whether or not it has data.
                MonCaractere.Unicode_or_ASCII_code = CodeASCIIpremiercaractere + i - 1
                ' The key is the code as text, the form used by every Characters(code.ToString())
                ' lookup in this class.
                Characters.Add(MonCaractere, MonCaractere.Unicode_or_ASCII_code.ToString())
            Next ' for each character

            ' With no characters this is one below the first code, so the range tests of the
            ' layout methods match nothing.
            CodeASCIIderniercaractere = CodeASCIIpremiercaractere + NbCar - 1

            'Should occur at end of function
            FontFilename = sFileName
            ' FontHasChanged is raised only after the header, the characters and the file name are
            ' all set. A load that is refused or fails returns before this point.
            FontHasChanged()

        Catch
        Finally
            ' The empty Catch ends the load silently on any exception, including conversion
            ' errors, and keeps whatever was parsed so far. Finally closes the file number on
            ' every path, including the early Exit Sub.
            FileClose(FichierCaractere)
        End Try

    End Sub

    ''' <summary>Loads font from selected file</summary>
    ''' <param name="sFileName">Selected file</param>
    ''' <remarks>Loads font from selected file, adding exit point to each character next char's entering point</remarks>
    Public Overrides Sub LoadForT500W(ByVal sFileName As String)
        ' Reads the same file layout as Load but builds contours differently. Each pen-down run
        ' becomes one polyline, and partial steps (&H10) are summed into a single point. A pen-up
        ' move that does not close a run leaves a one-point contour at its starting position. At
        ' the end, either the still-open run or a one-point contour at the final pen position is
        ' appended, which gives each character an exit point. This loader records no PenDown
        ' flags. Header parsing, the offset table and error handling match Load.
        Dim FichierCaractere As Integer

        Dim octet1 As Byte
        Dim octet2 As Byte
        Dim dPH As Integer
        Dim dPV As Integer
        Dim NouvelEllementPolyline As Point
        Dim ptCourant As Point
        Dim PositionCourante As Long

        Dim TypeFichier As String

        Dim EnTetePOL(0 To 31) As Byte

        Dim i, j, k As Long

        Dim Octet_Entete As Byte

        Dim DebutEnCours As Boolean

        Dim ASCIIencoding As System.Text.Encoding = New System.Text.ASCIIEncoding()

        Dim dXTotal As Long
        Dim dYTotal As Long
        Dim PolylineTempo As Collection

        Try
            'Font initialization
            ResetParameters()

            'File type
            TypeFichier = UCase(Right(sFileName, 3))
            If TypeFichier <> "POL" And TypeFichier <> "PO2" Then
                MsgBox("Unmanaged format : " & TypeFichier)
                Exit Sub
            End If

            'File opening
            FichierCaractere = FreeFile()

            Try
                FileOpen(FichierCaractere, sFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            Catch ex As Exception
                MsgBox("Erreur durant l'accès au fichier (" & ex.Message & ")" & vbCrLf & _
                "Le fichier est peut-être ouvert par un autre utilisateur" & vbCrLf & _
                "Chargement de la police impossible", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)

                Exit Sub
            End Try

            'Header information
            Dim Taillefichier As Long = LOF(FichierCaractere)
            HauteurMajuscule = GetOctet(FichierCaractere, 4, TypeFichier)
            HauteurAccent = GetOctet(FichierCaractere, 5, TypeFichier)
            HauteurJambage = GetOctet(FichierCaractere, 6, TypeFichier)

            PoliceRemplissable = GetOctet(FichierCaractere, 7, TypeFichier)

            LargeurDemiEspace = GetOctet(FichierCaractere, 8, TypeFichier)

            CodeASCIIpremiercaractere = GetOctet(FichierCaractere, 11, TypeFichier)
            Dim NbCar As Byte = GetOctet(FichierCaractere, 12, TypeFichier)
            TypePolice = GetOctet(FichierCaractere, 13, TypeFichier)

            For i = 14 To 45 'Lecture du commentaire (32 octets)
                octet1 = GetOctet(FichierCaractere, i, TypeFichier)
                EnTetePOL(i - 14) = octet1
            Next

            Commentaire = ASCIIencoding.GetString(EnTetePOL)

            For i = 1 To NbCar
                ' True means no polyline is open, so the character's first pen-down record opens
                ' one at the current position.
                DebutEnCours = True ' Marker for start of the figure

                Dim MonCaractere As New CCharacterPO2()

                octet1 = GetOctet(FichierCaractere, 2 * i + 44, TypeFichier)
                octet2 = GetOctet(FichierCaractere, 2 * i + 45, TypeFichier)

                j = octet1 + 256 * octet2 + 1
                If (i < NbCar) Then
                    'recherche de l'adresse du suivant
                    octet1 = GetOctet(FichierCaractere, 2 * (i + 1) + 44, TypeFichier)
                    octet2 = GetOctet(FichierCaractere, 2 * (i + 1) + 45, TypeFichier)

                    k = octet1 + 256 * octet2 + 1
                Else
                    If TypeFichier = "POL" Then
                        k = Taillefichier
                    Else 'PO2
                        k = Taillefichier / 2
                    End If
                End If

                If k <> j Then 'lecture du caractère
                    octet1 = GetOctet(FichierCaractere, j, TypeFichier)
                    octet2 = GetOctet(FichierCaractere, j + 1, TypeFichier)
                    MonCaractere.Largeur = octet1 + 256 * octet2
                    If MonCaractere.Largeur = 0 Then
                        MonCaractere.Largeur = 1
                    End If
                    ptCourant.X = 0
                    ptCourant.Y = 0
                    PositionCourante = j + 2

                    While PositionCourante < k
                        Octet_Entete = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                        PositionCourante += 1
                        If (Octet_Entete And &H4) <> 4 Then 'Hors fin du tracé
                            ' Pen-down record: it opens a polyline at the current position if none
                            ' is open, then reads the move with the same operand formats as Load.
                            If (Octet_Entete And &H8) = 8 Then  'programme PO2 d'origine=&h8
                                'Tracé stylo bas
                                If DebutEnCours Then
                                    dXTotal = 0
                                    dYTotal = 0
                                    PolylineTempo = New Collection
                                    NouvelEllementPolyline = New Point
                                    NouvelEllementPolyline.X = ptCourant.X
                                    NouvelEllementPolyline.Y = ptCourant.Y
                                    PolylineTempo.Add(NouvelEllementPolyline)
                                    DebutEnCours = False
                                End If

                                Select Case Octet_Entete And &H3
                                    Case 0 'codage X sur 8 bits
                                        octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        If (octet1 > 127) Then
                                            dPH = octet1 - 256
                                        Else
                                            dPH = octet1
                                        End If
                                        dPV = 0

                                    Case 1 'codage Y sur 8 bits
                                        octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        dPH = 0
                                        If (octet1 > 127) Then
                                            dPV = octet1 - 256
                                        Else
                                            dPV = octet1
                                        End If
                                    Case 2 'codage X et Y sur 4 bits
                                        octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        octet2 = octet1 And &HF
                                        If (octet2 > &H7) Then
                                            dPV = octet2 - 16
                                        Else
                                            dPV = octet2
                                        End If
                                        octet1 = (octet1 And &HF0) / &H10
                                        If (octet1 > &H7) Then
                                            dPH = octet1 - 16
                                        Else
                                            dPH = octet1
                                        End If
                                    Case 3 'codage X et Y sur 8 bits
                                        octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        If (octet1 > 127) Then
                                            dPH = octet1 - 256
                                        Else
                                            dPH = octet1
                                        End If
                                        octet2 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        If (octet2 > 127) Then
                                            dPV = octet2 - 256
                                        Else
                                            dPV = octet2
                                        End If
                                End Select

                                ' Moves are summed until a record without the &H10 bit arrives;
                                ' only then is one point added at the total displacement and
                                ' ptCourant advanced. Example: SaveAs splits a 300-unit X move
                                ' into 127 and 127 flagged partial, then 46 unflagged, which gives
                                ' one point 300 units on.
                                dXTotal += dPH
                                dYTotal += dPV
                                If (Octet_Entete And &H10) <> 16 Then  'programme PO2 d'origine=&h10
                                    NouvelEllementPolyline = New Point
                                    NouvelEllementPolyline.X = ptCourant.X + dXTotal
                                    NouvelEllementPolyline.Y = ptCourant.Y + dYTotal
                                    ptCourant.X = NouvelEllementPolyline.X
                                    ptCourant.Y = NouvelEllementPolyline.Y
                                    PolylineTempo.Add(NouvelEllementPolyline)
                                    dXTotal = 0
                                    dYTotal = 0
                                End If
                            Else
                                'Tracé stylo haut
                                If Not DebutEnCours Then
                                    ' A pen-up record after a pen-down run completes that run,
                                    ' which becomes a contour. No point is added for the move
                                    ' itself.
                                    DebutEnCours = True
                                    MonCaractere.Contours.Add(PolylineTempo)
                                ElseIf ((Octet_Entete And &H10) <> 16) Or (PositionCourante = j + 4) Then
                                    'On a point de départ et point d'arrivée, pas de point stylo bas
                                    PolylineTempo = New Collection
                                    ' A pen-up move that does not close a run records the position
                                    ' it starts from as a one-point contour, unless it has the
                                    ' &H10 bit and PositionCourante differs from j + 4.
                                    NouvelEllementPolyline = New Point
                                    NouvelEllementPolyline.X = ptCourant.X
                                    NouvelEllementPolyline.Y = ptCourant.Y
                                    PolylineTempo.Add(NouvelEllementPolyline)
                                    MonCaractere.Contours.Add(PolylineTempo)
                                End If
                                ' Pen-up moves update ptCourant directly, so partial pen-up steps
                                ' simply add up.
                                Select Case Octet_Entete And &H3
                                    Case 0 'codage X sur 8 bits
                                        octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        If (octet1 > 127) Then
                                            dPH = octet1 - 256
                                        Else
                                            dPH = octet1
                                        End If
                                        dPV = 0

                                    Case 1 'codage Y sur 8 bits
                                        octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        dPH = 0
                                        If (octet1 > 127) Then
                                            dPV = octet1 - 256
                                        Else
                                            dPV = octet1
                                        End If
                                    Case 2 'codage X et Y sur 4 bits
                                        octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        octet2 = octet1 And &HF
                                        If (octet2 > &H7) Then
                                            dPV = octet2 - 16
                                        Else
                                            dPV = octet2
                                        End If
                                        octet1 = (octet1 And &HF0) / &H10
                                        If (octet1 > &H7) Then
                                            dPH = octet1 - 16
                                        Else
                                            dPH = octet1
                                        End If
                                    Case 3 'codage X et Y sur 8 bits
                                        octet1 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        If (octet1 > 127) Then
                                            dPH = octet1 - 256
                                        Else
                                            dPH = octet1
                                        End If
                                        octet2 = GetOctet(FichierCaractere, PositionCourante, TypeFichier)
                                        PositionCourante += 1
                                        If (octet2 > 127) Then
                                            dPV = octet2 - 256
                                        Else
                                            dPV = octet2
                                        End If
                                End Select
                                ptCourant.X += dPH
                                ptCourant.Y += dPV
                            End If
                        End If 'Of IF Octet_Entete and &H4 <> 4 THEN
                    End While ' TANT QUE

                    'AJOUT DERNIER ELEMENT
                    If DebutEnCours Then
                        ' If the pen is up at the end, the final position becomes a fresh
                        ' one-point contour; otherwise PolylineTempo is still the open run. Either
                        ' way, the Add after this block appends it as the character's last
                        ' contour.
                        PolylineTempo = New Collection
                        NouvelEllementPolyline = New Point
                        NouvelEllementPolyline.X = ptCourant.X
                        NouvelEllementPolyline.Y = ptCourant.Y
                        PolylineTempo.Add(NouvelEllementPolyline)
                    End If
                    'FIN AJOUT DERNIER ELEMENT
                    MonCaractere.Contours.Add(PolylineTempo)
                Else
                    ' No data for this code: width 1 and no contours, as in Load.
                    MonCaractere.Largeur = 1
                End If

                MonCaractere.Unicode_or_ASCII_code = CodeASCIIpremiercaractere + i - 1
                Characters.Add(MonCaractere, MonCaractere.Unicode_or_ASCII_code.ToString())
            Next

            CodeASCIIderniercaractere = CodeASCIIpremiercaractere + NbCar - 1

            FontFilename = sFileName
            FontHasChanged()

        Catch

        Finally
            FileClose(FichierCaractere)
        End Try
    End Sub


    ''' <summary>Saved font to selected path</summary>
    ''' <param name="sFilename">Saving path</param>
    ''' <remarks></remarks>
    Public Overrides Sub SaveAs(ByVal sFilename As String)
        ' Writes the font in the format chosen by the extension, at the same logical positions
        ' Load reads. It may first add exit points (asking the user) and refuses a fillable font
        ' that fails IsFillable. It also warns about characters over 600 points, sorts Characters
        ' by code, and recomputes the first code and count from the codes present. Missing codes
        ' in the range get filler entries, so the offset table has one entry per code. After
        ' closing, a warning is shown if the file exceeds the size the messages give for download.
        Dim i As Integer
        Dim char_num As Integer
        Dim offset As Long
        Dim Position As Integer
        Dim decalh As Byte
        Dim decalb As Byte
        Dim decalc As Byte
        Dim ptCourant As Point
        Dim dXAvant As Single
        Dim dYAvant As Single ' pour chaque figure = ligne brisée de la figure
        Dim k As Integer
        Dim iPoint As Integer
        Dim AngleRadian As Single
        Dim dxReel As Single
        Dim dyReel As Single
        Dim FileType As String
        Dim Figure As Collection

        Dim CommentBytes(31) As Byte

        Dim ASCIIencoding As System.Text.Encoding = New System.Text.ASCIIEncoding()

        Dim DebutASCII As Short
        Dim FinASCII As Short
        Dim RetourNTailleASCII As Integer

        Dim j As Short ' ne sert à obtenir l'offset du premier caractere de la fonte...
        Dim SavedFileInfo As System.IO.FileInfo

        ' Unlike Load, an unsupported extension throws instead of showing a message; nothing has
        ' been changed yet.
        FileType = UCase(Right(sFilename, 3))
        If FileType <> "POL" And FileType <> "PO2" Then
            Throw New Exception("Unknown font file extension : '" & FileType & "'")
        End If

        ' AddExitPoint(True) asks about each character whose last contour does not start at the
        ' bottom right. Cancel stops the save before the file is touched, and Yes changes the
        ' character in memory, not only in the file.
        If Not AddExitPoint(True) Then Exit Sub

        If PoliceRemplissable = 1 Then
            If Not IsFillable(char_num, 0) Then
                MsgBox("Tous les contours du caractère " & CStr(char_num + CodeASCIIpremiercaractere - 1) & " ne sont pas fermés : l'enregistrement en tant que police remplissable est impossible!", _
                        MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)
                Exit Sub
            End If
        End If

        ' This is only a warning: characters above 600 points are still saved. GetPointsCount is
        ' called with the collection position.
        For char_num = 1 To CharsCount()

            RetourNTailleASCII = GetPointsCount(char_num)
            If (RetourNTailleASCII > 600) Then
                MsgBox("Attention ! le caractère " & (char_num + CodeASCIIpremiercaractere - 1).ToString & " contient plus de 600 points(" & RetourNTailleASCII.ToString & "). Vous rencontrerez des erreurs lors du téléchargement de la police dans l'UC.", _
                       MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)
            End If
        Next

        ' Ouverture du fichier en mode binaire.
        Position = FreeFile()
        Try
            ' Any existing file is deleted first, because Binary-mode FilePut overwrites in place
            ' and would leave old bytes beyond the new end.
            If Dir(sFilename) <> "" Then Kill(sFilename)

            FileOpen(Position, sFilename, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, -1)
        Catch ex As Exception
            MsgBox("Erreur durant l'accès au fichier (" & ex.Message & ")" & vbCrLf & _
            "Le fichier est peut-être protégé en écriture" & vbCrLf & _
            "Enregistrement impossible", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)

            Exit Sub
        End Try

        '  AVANT CONVERSION
        'REMISE DANS LE BON ORDRE DES CARACTERES EN FONCTION DU CODE ASCII
        SortCharactersByUnicode()

        'AFFECTATION DES PARAMETRES GENERAUX DE LA FONTE(CODE ASCII DE DEPART,NBRE DE CARACTERES)
        FinASCII = 0
        ' Sorting first makes the table loop below visit codes in ascending order, which the gap
        ' filling and the running offset depend on. 255 and 0 seed the minimum and maximum.
        ' Example: codes 32, 33 and 90 give first code 32 and a count of 90 - 32 + 1 = 59, so gaps
        ' are counted.
        DebutASCII = 255
        For i = 1 To CharsCount()
            If DebutASCII > CType(Characters(i), CCharacter).Unicode_or_ASCII_code Then DebutASCII = CType(Characters(i), CCharacter).Unicode_or_ASCII_code
            If FinASCII < CType(Characters(i), CCharacter).Unicode_or_ASCII_code Then FinASCII = CType(Characters(i), CCharacter).Unicode_or_ASCII_code
        Next
        ' With no characters, the first code falls back to 0 and the count to 0.
        If DebutASCII <> 255 Then
            CodeASCIIpremiercaractere = DebutASCII
        Else
            CodeASCIIpremiercaractere = 0
        End If

        If FinASCII <> 0 Then
            RetourNTailleASCII = FinASCII - CodeASCIIpremiercaractere + 1
        Else
            RetourNTailleASCII = 0
        End If


        ' The header goes at logical positions 1 to 13, and bytes 1 to 3, 9 and 10 are always
        ' zero. CByte throws OverflowException for values outside 0..255, so every header field
        ' must fit in a byte.
        PutOctet(Position, 1, FileType, 0)
        PutOctet(Position, 2, FileType, 0)
        PutOctet(Position, 3, FileType, 0)

        PutOctet(Position, 4, FileType, CByte(HauteurMajuscule))
        PutOctet(Position, 5, FileType, CByte(HauteurAccent))
        PutOctet(Position, 6, FileType, CByte(HauteurJambage))

        PutOctet(Position, 7, FileType, CByte(PoliceRemplissable))

        PutOctet(Position, 8, FileType, CByte(LargeurDemiEspace))
        'Reserve à la largeur de l'espace
        PutOctet(Position, 9, FileType, 0)
        'Reserve au delta Y espace
        PutOctet(Position, 10, FileType, 0)
        'Reserve au code ASCII du premier caractère
        PutOctet(Position, 11, FileType, CByte(CodeASCIIpremiercaractere))
        'Nombre de caractères
        PutOctet(Position, 12, FileType, CByte(RetourNTailleASCII))

        PutOctet(Position, 13, FileType, CByte(TypePolice))

        ' The comment is ASCII-encoded and padded with spaces (&H20) to 32 bytes. Only bytes 0 to
        ' 31 are written, so a longer comment is cut.
        CommentBytes = ASCIIencoding.GetBytes(Commentaire)

        While (UBound(CommentBytes) < 31)
            ReDim Preserve CommentBytes(UBound(CommentBytes) + 1)
            CommentBytes(UBound(CommentBytes)) = &H20
        End While

        For i = 0 To 31
            PutOctet(Position, 14 + i, FileType, CommentBytes(i))
        Next

        Dim DebutOffset As Long
        ' DebutOffset walks the offset table from position 46, and offset is the first data
        ' position, one past the end of the table. Example: 59 characters give a table at 46..163
        ' and offset = 46 + 118 + 1 = 165.
        DebutOffset = 32 + 14
        'après la table des adresses des caractères, on met les données des caractères
        offset = 32 + 14 + 2 * RetourNTailleASCII + 1

        ' j holds the last code written, seeded with first - 1. For each character, codes j + 1 to
        ' code - 1 get filler entries. Example: after code 32, a character with code 35 makes k
        ' run over 32..33, producing entries for codes 33 and 34.
        j = CodeASCIIpremiercaractere - 1
        For i = 1 To CharsCount()
            ' ***DEBUT** ON REMPLIT LES ELEMENTS DE LA TABLE QUI N'EXISTENT PAS CAR NON REMPLIS OU VECTEURS TROP LONGS
            For k = j To CType(Characters(i), CCharacter).Unicode_or_ASCII_code - 2

                ' Table entries hold the data position minus one, so offset is lowered for the
                ' split and restored afterwards; Load adds the one back.
                offset -= 1
                ' The low byte is written first, then the high byte: 300 gives 300 - 1 * 256 = 44
                ' and 1.
                decalh = CByte(offset - Int(offset / &H100) * &H100)
                decalb = CByte(Int(offset / &H100))
                PutOctet(Position, DebutOffset, FileType, decalh)
                DebutOffset += 1
                PutOctet(Position, DebutOffset, FileType, decalb)
                DebutOffset += 1

                offset += 1

                ' A filler character is just a two-byte width equal to HauteurMajuscule, with no
                ' move records. Load later reads it as a blank character of that width.
                decalh = CByte(HauteurMajuscule - Int(HauteurMajuscule / &H100) * &H100)
                decalb = CByte(Int(HauteurMajuscule / &H100))

                PutOctet(Position, offset, FileType, decalh)
                offset += 1
                PutOctet(Position, offset, FileType, decalb)
                offset += 1
            Next
            ' FIN DAU REMPLISSAGE DE LA TABLE

            j = CType(Characters(i), CCharacter).Unicode_or_ASCII_code

            'ON MET LE CODE BEGIN

            offset -= 1

            decalh = CByte(offset - Int(offset / &H100) * &H100)
            decalb = CByte(Int(offset / &H100))
            PutOctet(Position, DebutOffset, FileType, decalh)

            DebutOffset += 1

            PutOctet(Position, DebutOffset, FileType, decalb)
            DebutOffset += 1
            offset += 1
            'on met la largeur puis la hauteur
            If Characters(i).Largeur >= 0 Then

                ' The width is written low byte first, as Load reads it. A negative width writes
                ' no data at all, so Load finds the next entry at the same position and reads this
                ' character as empty.
                decalh = Characters(i).Largeur - Int(Characters(i).Largeur / &H100) * &H100
                decalb = Int(Characters(i).Largeur / &H100)
                PutOctet(Position, offset, FileType, decalh)
                offset += 1
                PutOctet(Position, offset, FileType, decalb)
                offset += 1

                Dim ptCourantZA As Point

                '***DEBUT VECTEUR***
                'ON ECRIT LE TRACE LIGNE BRISEE CORRESPONDANT A UNE FIGURE

                ptCourantZA.X = 0
                ' Moves are relative and start from the glyph origin (0, 0), as in Load.
                ' ptDernierPointPrecedent is the pen position after the previous figure.
                ptCourantZA.Y = 0
                Dim ptDernierPointPrecedent As Point
                ptDernierPointPrecedent = ptCourantZA
                For k = 1 To Characters(i).Contours.Count

                    Figure = Characters(i).Contours(k)
                    ' Each figure's first point is reached with pen-up records (no &H8 bit), so a
                    ' one-point contour such as an exit point becomes a pure pen-up move.
                    ptCourant = CType(Figure(1), Point)

                    dXAvant = ptCourant.X - ptDernierPointPrecedent.X
                    dYAvant = ptCourant.Y - ptDernierPointPrecedent.Y

                    ' Single division by zero gives infinity rather than throwing, so a vertical
                    ' move yields an angle of ±π/2. The loop below never runs for a zero move, so
                    ' the 0/0 case is not used.
                    AngleRadian = System.Math.Atan(dYAvant / dXAvant)


                    ' The move is split into chunks that fit a signed byte. Every chunk clamped to
                    ' ±127 on some axis gets the &H10 partial bit in decalh, and the final chunk,
                    ' which fits, does not. Example: with angle 0 and tan 0 = 0, the move (300, 0)
                    ' is written as 127 and 127 with the bit, then 46 without it.
                    While Not (dXAvant = 0 And dYAvant = 0)
                        decalh = 0

                        ' When both axes exceed 127, the longer axis is clamped to 127 and the
                        ' other follows the slope; equal magnitudes clamp both.
                        If System.Math.Abs(dXAvant) > 127 Then
                            decalh = 16

                            If System.Math.Abs(dYAvant) > 127 Then
                                'Max = (127*cos(angle),127*sin(angle)) angle=arctan(y/x)
                                If System.Math.Abs(dXAvant) > System.Math.Abs(dYAvant) Then
                                    dxReel = System.Math.Sign(dXAvant) * 127
                                    dyReel = CSng(dxReel * System.Math.Tan(AngleRadian))
                                Else
                                    If System.Math.Abs(dXAvant) < System.Math.Abs(dYAvant) Then
                                        dyReel = System.Math.Sign(dYAvant) * 127
                                        dxReel = CSng(dyReel / System.Math.Tan(AngleRadian))
                                    Else
                                        dxReel = System.Math.Sign(dXAvant) * 127
                                        dyReel = System.Math.Sign(dYAvant) * 127
                                    End If
                                End If
                            Else
                                dxReel = System.Math.Sign(dXAvant) * 127
                                dyReel = CSng(dxReel * System.Math.Tan(AngleRadian))
                            End If
                        Else
                            ' When only Y is too long, Y is clamped and X follows from the slope.
                            ' For a vertical move tan(±π/2) is huge, so X rounds to 0.
                            If System.Math.Abs(dYAvant) > 127 Then
                                decalh = 16
                                dyReel = System.Math.Sign(dYAvant) * 127
                                dxReel = CSng(dyReel / System.Math.Tan(AngleRadian))
                            Else
                                dxReel = dXAvant
                                dyReel = dYAvant
                            End If
                        End If

                        'ANNULATION DES DECIMALES

                        dxReel = CSng(System.Math.Round(dxReel))
                        ' Chunks are rounded to integers; Math.Round sends halves to the even
                        ' neighbour. Whatever rounding drops stays in dXAvant and dYAvant for a
                        ' later chunk, so the total move written is exact.
                        dyReel = CSng(System.Math.Round(dyReel))

                        ' The smallest encoding is chosen for each chunk: code 0 for X only, 1 for
                        ' Y only, 2 when both fit in -7..7, otherwise 3 with two bytes. decalb is
                        ' the header and decalh/decalc the operands.
                        If dyReel = 0 Then
                            'code 2 ecran
                            decalb = CByte(decalh + 0)
                            If dxReel < 0 Then
                                decalh = CByte(dxReel + 256)
                            Else
                                decalh = CByte(dxReel)
                            End If
                            PutOctet(Position, offset, FileType, decalb)
                            offset += 1
                            PutOctet(Position, offset, FileType, decalh)
                            offset += 1
                        Else
                            If dxReel = 0 Then
                                decalb = CByte(decalh + 1)
                                If dyReel < 0 Then
                                    decalh = CByte(dyReel + 256)
                                Else
                                    decalh = CByte(dyReel)
                                End If

                                PutOctet(Position, offset, FileType, decalb)
                                offset += 1
                                PutOctet(Position, offset, FileType, decalh)
                                offset += 1
                            Else
                                ' X is packed in the high nibble and Y in the low nibble as 4-bit
                                ' two's complement. Example (3, -2): 3 * 16 = 48, then 48 + (-2 +
                                ' 16) = 62 = &H3E, which Load decodes back to (3, -2).
                                If System.Math.Abs(dxReel) <= 7 And System.Math.Abs(dyReel) <= 7 Then
                                    decalb = CByte(decalh + 2)
                                    If dxReel < 0 Then
                                        decalh = CByte((dxReel + 16) * 16)
                                    Else
                                        decalh = CByte(dxReel * 16)
                                    End If
                                    If dyReel < 0 Then
                                        decalh = CByte(decalh + dyReel + 16)
                                    Else
                                        decalh = CByte(decalh + dyReel)
                                    End If
                                    PutOctet(Position, offset, FileType, decalb)
                                    offset += 1
                                    PutOctet(Position, offset, FileType, decalh)
                                    offset += 1

                                Else
                                    decalb = CByte(decalh + 3)
                                    If dxReel < 0 Then
                                        decalh = CByte(dxReel + 256)
                                    Else
                                        decalh = CByte(dxReel)
                                    End If
                                    If dyReel < 0 Then
                                        decalc = CByte(dyReel + 256)
                                    Else
                                        decalc = CByte(dyReel)
                                    End If
                                    PutOctet(Position, offset, FileType, decalb)
                                    offset += 1
                                    PutOctet(Position, offset, FileType, decalh)
                                    offset += 1
                                    PutOctet(Position, offset, FileType, decalc)
                                    offset += 1
                                End If
                            End If
                        End If
                        ' Only the part actually written is subtracted, so the loop ends exactly
                        ' at the target point.
                        dXAvant = dXAvant - dxReel
                        dYAvant = dYAvant - dyReel
                    End While
                    ptDernierPointPrecedent = ptCourant
                    ' The remaining points of the figure are pen-down moves, written with the same
                    ' encoding.
                    For iPoint = 2 To Figure.Count
                        ptCourant = CType(Figure(iPoint), Point)
                        dXAvant = ptCourant.X - ptDernierPointPrecedent.X
                        dYAvant = ptCourant.Y - ptDernierPointPrecedent.Y

                        AngleRadian = System.Math.Atan(dYAvant / dXAvant)
                        While Not (dXAvant = 0 And dYAvant = 0)
                            decalh = 0

                            If System.Math.Abs(dXAvant) > 127 Then
                                decalh = 16
                                If System.Math.Abs(dYAvant) > 127 Then
                                    'Max = (127*cos(angle),127*sin(angle)) angle=arctan(y/x)
                                    If System.Math.Abs(dXAvant) > System.Math.Abs(dYAvant) Then
                                        dxReel = System.Math.Sign(dXAvant) * 127
                                        dyReel = CSng(dxReel * System.Math.Tan(AngleRadian))
                                    Else
                                        If System.Math.Abs(dXAvant) < System.Math.Abs(dYAvant) Then
                                            dyReel = System.Math.Sign(dYAvant) * 127
                                            dxReel = CSng(dyReel / System.Math.Tan(AngleRadian))
                                        Else
                                            dxReel = System.Math.Sign(dXAvant) * 127
                                            dyReel = System.Math.Sign(dYAvant) * 127
                                        End If
                                    End If
                                Else
                                    dxReel = System.Math.Sign(dXAvant) * 127
                                    dyReel = CSng(dxReel * System.Math.Tan(AngleRadian))
                                End If
                            Else
                                If System.Math.Abs(dYAvant) > 127 Then
                                    decalh = 16
                                    dyReel = System.Math.Sign(dYAvant) * 127
                                    dxReel = CSng(dyReel / System.Math.Tan(AngleRadian))
                                Else
                                    dxReel = dXAvant
                                    dyReel = dYAvant
                                End If
                            End If

                            'ANNULATION DES DECIMALES
                            dxReel = CSng(System.Math.Round(dxReel))
                            dyReel = CSng(System.Math.Round(dyReel))


                            ' These headers add 8, the bit Load reads as pen down. Example: a
                            ' clamped X-only pen-down chunk has header 16 + 8 + 0 = 24.
                            If dyReel = 0 Then
                                'code 2 ecran
                                decalb = CByte(decalh + 8 + 0)
                                If dxReel < 0 Then
                                    decalh = CByte(dxReel + 256)
                                Else
                                    decalh = CByte(dxReel)
                                End If
                                PutOctet(Position, offset, FileType, decalb)
                                offset += 1
                                PutOctet(Position, offset, FileType, decalh)
                                offset += 1
                            Else
                                If dxReel = 0 Then
                                    decalb = CByte(decalh + 8 + 1)
                                    If dyReel < 0 Then
                                        decalh = CByte(dyReel + 256)
                                    Else
                                        decalh = CByte(dyReel)
                                    End If
                                    PutOctet(Position, offset, FileType, decalb)
                                    offset += 1
                                    PutOctet(Position, offset, FileType, decalh)
                                    offset += 1
                                Else
                                    If System.Math.Abs(dxReel) <= 7 And System.Math.Abs(dyReel) <= 7 Then
                                        decalb = CByte(decalh + 8 + 2)
                                        If dxReel < 0 Then
                                            decalh = CByte((dxReel + 16) * 16)
                                        Else
                                            decalh = CByte(dxReel * 16)
                                        End If
                                        If dyReel < 0 Then
                                            decalh = CByte(decalh + dyReel + 16)
                                        Else
                                            decalh = CByte(decalh + dyReel)
                                        End If
                                        PutOctet(Position, offset, FileType, decalb)
                                        offset += 1
                                        PutOctet(Position, offset, FileType, decalh)
                                        offset += 1
                                    Else
                                        decalb = CByte(decalh + 8 + 3)
                                        If dxReel < 0 Then
                                            decalh = CByte(dxReel + 256)
                                        Else
                                            decalh = CByte(dxReel)
                                        End If
                                        If dyReel < 0 Then
                                            decalc = CByte(dyReel + 256)
                                        Else
                                            decalc = CByte(dyReel)
                                        End If
                                        PutOctet(Position, offset, FileType, decalb)
                                        offset += 1
                                        PutOctet(Position, offset, FileType, decalh)
                                        offset += 1
                                        PutOctet(Position, offset, FileType, decalc)
                                        offset += 1
                                    End If
                                End If
                            End If 'End of if dyreel =0
                            dXAvant = dXAvant - dxReel
                            dYAvant = dYAvant - dyReel
                        End While 'While Not (dXAvant = 0 And dYAvant = 0)
                        ptDernierPointPrecedent = ptCourant
                    Next
                Next k
                '***FIN VECTEUR***
            End If
        Next
        ' Closing before measuring lets FileInfo see the final length.
        FileClose(Position)

        SavedFileInfo = New System.IO.FileInfo(sFilename)
        ' A file over the limits in the messages, 2 * (64 * 1024 - 1) bytes for PO2 or 64 * 1024 -
        ' 1 bytes for POL, only triggers a warning; the file is kept.
        If FileType = "PO2" Then
            If SavedFileInfo.Length > 2 * (64 * 1024 - 1) Then
                MsgBox("Attention ! Le fichier PO2 généré a une taille supérieure à 128 ko. Vous ne pourrez pas le télécharger dans l'UC", _
                            MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)
            End If
        ElseIf FileType = "POL" Then
            If SavedFileInfo.Length > 64 * 1024 - 1 Then
                MsgBox("Attention ! Le fichier POL généré a une taille supérieure à 64 ko. Vous ne pourrez pas le télécharger dans l'UC", _
                            MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)
            End If
        End If


    End Sub

    ''' <summary>Function that returns font's default filename. Applies to PO2</summary>
    ''' <returns>Font's default filename</returns>
    ''' <remarks>Applies to PO2 fonts</remarks>
    Public Overrides Function DefaultFontFileName() As String
        ' Through this extension, new fonts default to the PO2 encoding when SaveAs picks the
        ' format.
        Return "Newfont.PO2"
    End Function

    ''' <summary>
    ''' Selection sort by code. Each pass moves the smallest remaining code from Characters into a
    ''' new collection keyed by that code, until Characters is empty; then the new collection
    ''' replaces it. The work grows with the square of the character count.
    ''' </summary>
    Private Sub SortCharactersByUnicode()
        Dim i As Integer
        Dim iPlusPetit As Integer
        Dim iPointeurPlusPetitCar As Integer
        Dim SortedCharacters As Collection

        SortedCharacters = New Collection()
        While Characters.Count <> 0
            ' on cherche le plus petit ascii du forum de caracteres
            iPlusPetit = Integer.MaxValue
            iPointeurPlusPetitCar = -1
            For i = 1 To Characters.Count
                ' Strict < keeps the first of any equal codes; a second equal code would then make
                ' Add throw on the duplicate key.
                If CType(Characters(i), CCharacterPO2).Unicode_or_ASCII_code < iPlusPetit Then
                    iPlusPetit = CType(Characters(i), CCharacterPO2).Unicode_or_ASCII_code
                    iPointeurPlusPetitCar = i
                End If
            Next
            If iPointeurPlusPetitCar <> -1 Then
                SortedCharacters.Add(Characters(iPointeurPlusPetitCar), iPlusPetit.ToString())
                Characters.Remove(iPointeurPlusPetitCar)
            End If
        End While
        Characters = SortedCharacters
    End Sub

    ''' <summary>Returns maximal number of characters in PO2 fonts</summary>
    ''' <returns>Maximal number of characters (255)</returns>
    ''' <remarks>Max number of characters in PO2 font</remarks>
    Public Overrides Function MaxCharsCount() As Long
        ' 255 matches the one-byte character count in the file header.
        Return 255
    End Function

    ''' <summary>Returns the largest character width of the font</summary>
    ''' <returns>Largest width</returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetMaxWidth() As Integer
        Dim Caractere As CCharacterPO2
        ' The result is 0 for an empty font. GetImage sizes its working bitmap and line thickness
        ' from it.
        Dim iMaxWidth As Integer = 0

        For Each Caractere In Characters
            If Caractere.Largeur > iMaxWidth Then
                iMaxWidth = Caractere.Largeur
            End If
        Next

        Return iMaxWidth
    End Function

    ''' <summary>Adds a new empty character to the font</summary>
    ''' <param name="UNICODE_OR_ASCII">Code of the new character</param>
    ''' <returns>The new character</returns>
    ''' <remarks>The new character's width is the capital height</remarks>
    Public Overrides Function NewChar(ByVal UNICODE_OR_ASCII As Integer) As CCharacter
        ' The new character has no contours and a width equal to the capital height, as SaveAs
        ' writes for filler codes. Collection.Add throws if the code key already exists. The
        ' first..last range tested by the layout methods is not changed here.
        Dim NewCharacter As New CCharacterPO2()

        NewCharacter.Unicode_or_ASCII_code = UNICODE_OR_ASCII
        NewCharacter.Largeur = HauteurMajuscule
        Characters.Add(NewCharacter, UNICODE_OR_ASCII.ToString())

        ' The panel's character-count text is increased by one; CDbl throws if that text is not
        ' numeric.
        With CType(MyParametersPanel, CtrlFontPO2Parameters).txtNombreCaracteres
            .Text = CStr(CDbl(.Text) + 1)
        End With

        Return NewCharacter
    End Function

    ''' <summary>Tells if the font is drawn point by point</summary>
    ''' <returns>True if the font is a point by point font</returns>
    ''' <remarks></remarks>
    Public Overrides Function IsPointParPoint() As Boolean
        Return TypePolice = 1
    End Function

    ''' <summary>Creates a new empty font with default parameters</summary>
    ''' <param name="sFontFileName">Filename of the new font</param>
    ''' <remarks></remarks>
    Public Overrides Sub CreateNewFont(ByVal sFontFileName As String)
        ' The base setup runs first, then the defaults: capital height 40, accent and descender
        ' 20, half space 8, first code 32, continuous strokes, not fillable. FontHasChanged is
        ' raised last, after all values are set.
        MyBase.CreateNewFont(sFontFileName)

        HauteurMajuscule = 40
        HauteurAccent = 20
        HauteurJambage = 20
        PoliceRemplissable = 0
        LargeurDemiEspace = 8
        CodeASCIIpremiercaractere = 32
        TypePolice = 0
        Commentaire = ""

        FontHasChanged()
    End Sub

    ''' <summary>Resets font's parameters</summary>
    ''' <remarks></remarks>
    Public Overrides Sub ResetParameters()
        ' Header fields are zeroed after the base reset. HauteurMajuscule becomes 0, so nothing
        ' can be laid out until a load or CreateNewFont sets it again; CodeASCIIpremiercaractere
        ' is zeroed, but CodeASCIIderniercaractere is left as is.
        MyBase.ResetParameters()

        HauteurMajuscule = 0
        HauteurAccent = 0
        HauteurJambage = 0
        PoliceRemplissable = 0
        LargeurDemiEspace = 0
        CodeASCIIpremiercaractere = 0
        TypePolice = 0
        Commentaire = ""
    End Sub

    ''' <summary>Adds an exit point at the bottom right of the characters that need one</summary>
    ''' <param name="bAskForModify">If true, the user is asked before each correction</param>
    ''' <returns>False if the user cancelled</returns>
    ''' <remarks></remarks>
    Public Function AddExitPoint(Optional ByVal bAskForModify As Boolean = False) As Boolean
        ' For each character with contours, the first point of its last contour is checked. When
        ' its X differs from the width and its Y differs from 0 (both must differ), a one-point
        ' pen-up contour at (Largeur, 0) is appended. With bAskForModify, No skips that character
        ' and Cancel returns False at once, keeping corrections already made. When no font is
        ' loaded, nothing changes and True is returned.
        Dim ExitFigure As Collection
        Dim i As Integer
        Dim ptExitPoint As Point

        If FontLoaded Then
            For i = 1 To Characters.Count
                If Characters(i).Contours.count > 0 Then
                    ptExitPoint = Characters(i).Contours.Item(Characters(i).Contours.Count).item(1)

                    If ptExitPoint.X <> Characters(i).Largeur And ptExitPoint.Y <> 0 Then
                        If bAskForModify Then
                            Select Case MsgBox("Le point de sortie du caractère " & CType(Characters(i), CCharacter).Unicode_or_ASCII_code.ToString() & " n'est pas en bas à droite. Corriger ?", _
                                               MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground)
                                Case MsgBoxResult.Cancel
                                    Return False
                                Case MsgBoxResult.Yes
                                    ExitFigure = New Collection
                                    ExitFigure.Add(New Point(CInt(Characters(i).Largeur), 0))
                                    Characters(i).Contours.add(ExitFigure)
                                    Characters(i).PenDown.add(False)
                            End Select
                        Else
                            ExitFigure = New Collection
                            ExitFigure.Add(New Point(CInt(Characters(i).Largeur), 0))
                            Characters(i).Contours.add(ExitFigure)
                            Characters(i).PenDown.add(False)
                        End If
                    End If
                End If
            Next
        End If

        Return True
    End Function

#End Region 'Functions

#Region "Drawing"

    ''' <summary>Overrides CFont's GetPaths function</summary>
    ''' <param name="Path">Path that will hold the string</param>
    ''' <param name="sText">String to draw</param>
    ''' <param name="BeginPoint">Starting point</param>
    ''' <param name="Height">String's height (X value of points)</param>
    ''' <param name="sngSpacing">Spacing between characters (1 is the 'normal', increasing value is increasing spacing)</param>
    ''' <param name="bCharacterCase">Character's casing : True is Up-style, False is Down-style (having jambage)</param>
    ''' <remarks></remarks>
    Public Overrides Function GetPaths(ByRef Path As System.Drawing.Drawing2D.GraphicsPath, _
                                       ByVal sText As String, _
                                       ByVal BeginPoint As PointF, _
                                       ByVal Height As Single, _
                                       ByVal sngSpacing As Single, _
                                       ByVal bCharacterCase As Boolean) As Single

        ' Adds the glyph outlines of sText to Path, scaled by Height / HauteurMajuscule, with the
        ' top line at BeginPoint.Y - Height. Returns the rightmost drawn X relative to
        ' BeginPoint.X, or 0 when nothing is drawn or no font is loaded. The cursor gains one half
        ' space before and one after each drawn character, so adjacent characters are separated by
        ' two half spaces times sngSpacing.
        Dim iRetour As Single = 0
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim Result As Collection
        Dim ptBeginMid As PointF
        Dim ptCurrent As PointF
        Dim ptTemp As PointF

        If Not FontLoaded Then Exit Function

        ' Font Y grows upward and screen Y downward, so a point is placed (HauteurMajuscule - y)
        ' below this top line: y = HauteurMajuscule lands on the top line and y = 0 on
        ' BeginPoint.Y.
        ptBeginMid.X = BeginPoint.X
        ptBeginMid.Y = BeginPoint.Y - Height

        ptCurrent = ptBeginMid
        For i = 0 To (sText.Length - 1)
            ' Strings.Asc gives the code in the system ANSI code page. Codes outside the font's
            ' first..last range are skipped without moving the cursor. The exception is 13, which
            ' moves down unless it lies in that range, in which case it is looked up as a glyph.
            l = Strings.Asc(sText.Substring(i, 1))
            If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
                ' The width is looked up by code key but the contours by position l - first + 1.
                ' Both name the same glyph only while Characters holds one entry per code in
                ' ascending order, as the loaders build it.
                If Characters(l.ToString()).Largeur > 0 Then
                    If i > 0 Then
                        ' The first character of the text gets no leading half space, so the text
                        ' starts exactly at BeginPoint.X.
                        ptBeginMid.X += Convert.ToSingle((LargeurDemiEspace * Height * sngSpacing) / HauteurMajuscule)
                    End If

                    For j = 1 To Characters(l - CodeASCIIpremiercaractere + 1).Contours.Count
                        ' Each contour is its own figure, so GraphicsPath does not join one
                        ' contour's end to the next contour's start.
                        Path.StartFigure()

                        Result = Characters(l - CodeASCIIpremiercaractere + 1).Contours(j)
                        For k = 1 To Result.Count

                            ptTemp = New PointF()

                            ' Example: Height 20, HauteurMajuscule 40, uppercase point (10, 30)
                            ' gives X = cursor + 10 * 20 / 40 = +5 and Y = top + (40 - 30) * 20 /
                            ' 40 = +5. Lowercase adds the descender height before scaling, so the
                            ' whole glyph moves down by HauteurJambage * Height /
                            ' HauteurMajuscule.
                            ptTemp.X = ptBeginMid.X + Convert.ToSingle((Result.Item(k).x * Height) / HauteurMajuscule)
                            If bCharacterCase Then
                                ptTemp.Y = ptBeginMid.Y + Convert.ToSingle(((HauteurMajuscule - Result.Item(k).y) * Height) / HauteurMajuscule)

                            Else
                                ptTemp.Y = ptBeginMid.Y + Convert.ToSingle((((HauteurMajuscule - Result.Item(k).y) + HauteurJambage) * Height) / HauteurMajuscule)

                            End If

                            ' The first point only positions the figure and lines start from the
                            ' second point, so a one-point contour adds nothing to the path.
                            If k > 1 Then
                                Path.AddLine(ptCurrent, ptTemp)
                                ' Only line end points count toward the returned extent.
                                iRetour = Math.Max(iRetour, ptTemp.X - BeginPoint.X)

                            End If
                            ptCurrent = ptTemp
                        Next ' Of For des figures
                    Next ' Dessin des figures
                End If

                ' Advance is (width + half space * spacing), scaled. Example: width 30, half space
                ' 8, spacing 1, Height 20 and HauteurMajuscule 40 move the cursor (30 + 8) * 20 /
                ' 40 = 19 units. A character that is not drawn still advances.
                ptBeginMid.X = ptBeginMid.X + ((Characters(l.ToString()).Largeur + (LargeurDemiEspace * sngSpacing)) * Height) / HauteurMajuscule
            ElseIf l = 13 Then 'Return
                ' A carriage return only moves down by 1.5 times Height; X keeps its value.
                ptBeginMid.Y += 1.5 * Height
            End If
        Next 'For i ....
        Return iRetour
    End Function


    ''' <summary>Gets a real string path, taking GYJ parameters account</summary>
    ''' <param name="PathStylusDown">Path of penned paths</param>
    ''' <param name="PathStylusUp">Path of unpenned paths</param>
    ''' <param name="TotalPath">TotalPath</param>
    ''' <param name="sText">String to draw</param>
    ''' <param name="BeginPoint">Starting Point</param>
    ''' <param name="Height">String's height (X value of points)</param>
    ''' <param name="sngSpacing">Spacin between characters</param>
    ''' <param name="sngCompression">String's compression factor</param>
    ''' <param name="sngInclination">String's inclination factor</param>
    ''' <param name="sngAngle">String's drawing angle</param>
    ''' <param name="iCentered">If the string is centered</param>
    ''' <returns></returns>
    ''' <remarks>Returns the real path of a string, taking justification, angle, compression, rotation, radius into account</remarks>
    Public Overrides Overloads Function GetRealPaths(ByRef PathStylusDown As Drawing.Drawing2D.GraphicsPath, _
                                                     ByRef PathStylusUp As Drawing.Drawing2D.GraphicsPath, _
                                                     ByRef TotalPath As Drawing.Drawing2D.GraphicsPath, _
                                                     ByVal sText As String, _
                                                     ByRef BeginPoint As System.Drawing.PointF, _
                                                     ByVal Height As Single, _
                                                     ByVal sngSpacing As Single, _
                                                     ByVal sngCompression As Single, _
                                                     ByVal sngInclination As Single, _
                                                     ByVal sngAngle As Single, _
                                                     ByVal iCentered As Integer, _
                                                     ByVal bCharacterCase As Boolean, _
                                                     ByRef bInLimits As Boolean) As Single

        ' Lays sText out in device space with compression, italic shear, rotation and optional
        ' centering. Pen-down segments go to PathStylusDown and the pen-up jump to each contour's
        ' first point goes to PathStylusUp. bInLimits reports whether the start point and every
        ' pen-down end point lie inside the AxisConfiguration box. BeginPoint is ByRef and is
        ' converted to device coordinates in place. Returns the measured text width, not the drawn
        ' extent.
        Dim iRetour As Single = 0
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim Result As Collection
        Dim ptBeginMid As PointF
        Dim ptTemp As PointF
        Dim ptCurrent As PointF

        Dim sngSinAngle As Single, sngCosAngle As Single, sngTanItal As Single
        Dim dx As Single
        Dim OrthoVect As System.Drawing.PointF
        Dim BeginXBound As Single, EndXBound As Single, BeginYBound As Single, EndYBound As Single

        If Not FontLoaded Then Exit Function

        ' The first pass measures the text. Each character but the last counts its width plus two
        ' half spaces, and the last only its width, all times compression and Height /
        ' HauteurMajuscule. Example: widths 30 and 20, half space 8, spacing and compression 1,
        ' Height = HauteurMajuscule give 30 + 16 + 20 = 66. sText must hold at least one
        ' character, because Substring(Length - 1, 1) throws on an empty string.
        For i = 0 To (sText.Length - 2)
            l = Strings.Asc(sText.Substring(i, 1))
            If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
                dx = ((Characters(l.ToString()).Largeur * sngCompression) + (2 * LargeurDemiEspace * sngSpacing * sngCompression)) * Height / HauteurMajuscule
                iRetour += dx
            End If
        Next i

        'For the last character, only the width is taken
        l = Strings.Asc(sText.Substring(sText.Length - 1, 1))
        If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
            dx = ((Characters(l.ToString()).Largeur * sngCompression) * Height / HauteurMajuscule)
            iRetour += dx
        End If

        ' Angles arrive in degrees. The italic tangent and the sine are negated, so sngSinAngle
        ' holds -sin(angle) and the rotation and cursor steps below use that sign.
        sngTanItal = CSng(System.Math.Tan((-sngInclination * System.Math.PI) / 180))
        sngSinAngle = CSng(-System.Math.Sin((sngAngle * System.Math.PI) / 180))
        sngCosAngle = CSng(System.Math.Cos((sngAngle * System.Math.PI) / 180))

        bInLimits = True
        ' Setting limits
        If (AxisConfiguration.bInvertedAxis) Then
            ' With inverted axes, Y is mirrored inside the travel as Y' = offset + course - Y, so
            ' Y = 0 maps to the far Y edge of the box; X is only shifted.
            BeginPoint.X = BeginPoint.X + AxisConfiguration.iXPixelOffset
            BeginPoint.Y = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse - BeginPoint.Y
        Else
            BeginPoint.X = BeginPoint.X + AxisConfiguration.iXPixelOffset
            BeginPoint.Y = BeginPoint.Y + AxisConfiguration.iYPixelOffset
        End If
        ' The limit box spans from the pixel offset to offset plus course on each axis.
        BeginXBound = AxisConfiguration.iXPixelOffset
        EndXBound = AxisConfiguration.iXPixelOffset + AxisConfiguration.sngXCourse
        BeginYBound = AxisConfiguration.iYPixelOffset
        EndYBound = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse


        ' The text origin is moved Height across the baseline and, when centered, back by half the
        ' measured width along it. Example at angle 0: centered text of width 66 starts 33 units
        ' left of BeginPoint.X and Height above it.
        If iCentered = 1 Then
            ptBeginMid.X = BeginPoint.X + Height * sngSinAngle - iRetour * sngCosAngle / 2
            ptBeginMid.Y = BeginPoint.Y - Height * sngCosAngle - iRetour * sngSinAngle / 2
        Else
            ptBeginMid.X = BeginPoint.X + Height * sngSinAngle
            ptBeginMid.Y = BeginPoint.Y - Height * sngCosAngle
        End If

        ptCurrent = ptBeginMid
        ' This first test covers only the origin. Afterwards each pen-down end point can only turn
        ' bInLimits False, never back to True.
        bInLimits = ptBeginMid.X >= BeginXBound And ptBeginMid.X <= EndXBound And _
               ptBeginMid.Y >= BeginYBound And ptBeginMid.Y <= EndYBound

        For i = 0 To (sText.Length - 1)
            l = Strings.Asc(sText.Substring(i, 1))
            If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
                If Characters(l.ToString()).Largeur > 0 Then
                    ' As in GetPaths, the first character gets no leading half space. The step
                    ' follows the text angle.
                    If i > 0 Then
                        dx = Convert.ToSingle(LargeurDemiEspace * Height * sngSpacing * sngCompression / HauteurMajuscule)
                        ptBeginMid.X = ptBeginMid.X + dx * sngCosAngle
                        ptBeginMid.Y = ptBeginMid.Y + dx * sngSinAngle
                    End If

                    For j = 1 To Characters(l - CodeASCIIpremiercaractere + 1).Contours.Count
                        PathStylusDown.StartFigure()

                        Result = Characters(l - CodeASCIIpremiercaractere + 1).Contours(j)
                        For k = 1 To Result.Count

                            ptTemp = New PointF()
                            If bCharacterCase Then
                                ptTemp.Y = ptBeginMid.Y + Convert.ToSingle( _
                                            ((HauteurMajuscule - Result.Item(k).y) * Height) / HauteurMajuscule)
                            Else
                                ' For lowercase, a point whose y is below HauteurJambage keeps the
                                ' uppercase placement, and the others move down by the descender.
                                ' Example with HauteurMajuscule 40 and HauteurJambage 10: y = 5
                                ' gives 35 + 10 = 45 > 40, so no shift; y = 20 gives 30, so it
                                ' shifts by 10.
                                If (HauteurMajuscule - Result.Item(k).y) + HauteurJambage > HauteurMajuscule Then
                                    ptTemp.Y = ptBeginMid.Y + Convert.ToSingle( _
                                                ((HauteurMajuscule - Result.Item(k).y) * Height) / HauteurMajuscule)
                                Else
                                    ptTemp.Y = ptBeginMid.Y + Convert.ToSingle(((((HauteurMajuscule - Result.Item(k).y) + HauteurJambage) * Height) / HauteurMajuscule))
                                End If
                            End If

                            ptTemp.X = ptBeginMid.X + Convert.ToSingle(((Result.Item(k).x * Height * sngCompression) / HauteurMajuscule))
                            ' Italic shear moves X by the vertical distance from the converted
                            ' BeginPoint times tan(-inclination), so the slant is measured from
                            ' the text's start line.
                            ptTemp.X = ptTemp.X + (ptTemp.Y - BeginPoint.Y) * sngTanItal

                            ' The point is rotated about the character origin ptBeginMid by the
                            ' text angle. Compression and shear were already applied to X, so both
                            ' follow the rotated glyph.
                            OrthoVect.X = ptTemp.X - ptBeginMid.X
                            OrthoVect.Y = ptTemp.Y - ptBeginMid.Y
                            ptTemp.X = ptBeginMid.X + OrthoVect.X * sngCosAngle - OrthoVect.Y * sngSinAngle
                            ptTemp.Y = ptBeginMid.Y + OrthoVect.X * sngSinAngle + OrthoVect.Y * sngCosAngle

                            ' The first point of a contour is reached with the pen up. A line from
                            ' the previous pen position goes to PathStylusUp in its own figure and
                            ' is not checked against the limits.
                            If k = 1 Then
                                PathStylusUp.StartFigure()
                                PathStylusUp.AddLine(ptCurrent, ptTemp)
                            Else
                                If bInLimits Then _
                                    bInLimits = ptTemp.X >= BeginXBound And ptTemp.X <= EndXBound And _
                                                ptTemp.Y >= BeginYBound And ptTemp.Y <= EndYBound

                                PathStylusDown.AddLine(ptCurrent, ptTemp)
                            End If

                            ptCurrent = ptTemp
                        Next
                    Next
                End If

                'Moving cursor
                If i = sText.Length - 1 Then
                    ' Dernier caractère -> on ne met pas le demi espace
                    dx = Characters(l.ToString()).Largeur * sngCompression * Height / HauteurMajuscule
                Else
                    ' Characters other than the last advance by width plus one half space. The
                    ' other half space comes before the next drawn character, which matches the
                    ' two half spaces counted in the width pass.
                    dx = ((Characters(l.ToString()).Largeur * sngCompression) + (LargeurDemiEspace * sngSpacing * sngCompression)) * Height / HauteurMajuscule
                End If

                ' The step follows the text direction, using cos and the negated sine.
                ptBeginMid.X = ptBeginMid.X + dx * sngCosAngle
                ptBeginMid.Y = ptBeginMid.Y + dx * sngSinAngle

            ElseIf l = 13 Then 'Return
                ' A carriage return moves down 1.5 × Height in screen Y, not across the rotated
                ' baseline, and X is kept.
                ptBeginMid.Y += 1.5 * Height
            End If

        Next
        Return iRetour
    End Function


    ''' <summary>Gets a real string path, taking GYJ parameters account</summary>
    ''' <param name="PathStylusDown">Path of penned paths</param>
    ''' <param name="PathStylusUp">Path of unpenned paths</param>
    ''' <param name="TotalPath">TotalPath</param>
    ''' <param name="dtrBlock">Datarow of the block to draw</param>
    ''' <param name="bCharacterCase">Character's case : Upper if true, lower if false</param>
    ''' <returns></returns>
    ''' <remarks>Returns the real path of a string, taking justification, angle, compression, rotation, radius into account</remarks>
    Public Overrides Overloads Function GetRealPathsFromDatarow(ByRef PathStylusDown As System.Drawing.Drawing2D.GraphicsPath, _
                                                                ByRef PathStylusUp As System.Drawing.Drawing2D.GraphicsPath, _
                                                                ByRef TotalPath As System.Drawing.Drawing2D.GraphicsPath, _
                                                                ByVal dtrBlock As System.Data.DataRow, _
                                                                ByVal bCharacterCase As Boolean, _
                                                                ByRef bInLimits As Boolean, _
                                                                ByRef BeginPoint As System.Drawing.PointF, _
                                                                ByRef ExtremPoints As System.Drawing.PointF(), _
                                                                ByRef StartAngle As Single, _
                                                                ByRef SweepAngle As Single, _
                                                                Optional ByVal strText As String = "", _
                                                                Optional ByRef bDpdFont As Boolean = False) As Single

#Region "Declarations"

        ' Same layout as GetRealPaths, but every parameter comes from a block DataRow. Mirror
        ' effects are applied, characters can be placed on a circle, and point-by-point fonts
        ' produce 1×1 ellipses instead of lines. StartAngle is always filled; circular blocks also
        ' get SweepAngle and the arc corners in ExtremPoints. Returns the measured text width, or
        ' 0 when nothing was laid out.
        Dim sText As String

        'Les données du bloc
        Dim OpHeight As Single
        Dim OpSpacing As Single
        Dim OpCompression As Single
        Dim OpInclination As Single
        Dim OpAngle As Single
        Dim iJustification As Integer

        Dim iRetour As Single = 0
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim iCharCount As Integer
        Dim Result As Collection

        ' Points pen down distincts des points pen up
        Dim ptTemp As PointF
        Dim sngSinAngle As Single, sngCosAngle As Single, sngTanItal As Single
        Dim sngHorizontalMirror As Integer, sngVerticalMirror As Integer
        Dim dx As Single
        Dim MiddlePoint As System.Drawing.PointF
        Dim NextPoint As System.Drawing.PointF
        Dim MaximizeCorrectionAngle As Single
        Dim OrthoVect As System.Drawing.PointF
        Dim BeginXBound As Single, EndXBound As Single, BeginYBound As Single, EndYBound As Single

        Dim sngHauteurJambage As Single


#End Region 'Declarations

#Region "Parameters"

        ' When strText is Nothing or empty, the block's own TEXT column is used.
        If strText Is Nothing Then strText = ""
        If strText = "" Then
            sText = Convert.ToString(dtrBlock("TEXT"))
        Else
            sText = strText
        End If

        ' Lengths are converted to pixels with sngPixelConversion and angles from degrees to
        ' radians. A circular block negates its angle, and StartAngle receives that value.
        OpHeight = Convert.ToSingle(dtrBlock("HEIGHT")) * AxisConfiguration.sngPixelConversion
        OpSpacing = Convert.ToSingle(dtrBlock("SPACING"))
        OpCompression = Convert.ToSingle(dtrBlock("COMPRESSION"))
        OpInclination = Convert.ToSingle(dtrBlock("ITALIC")) * System.Math.PI / 180
        OpAngle = Convert.ToSingle(dtrBlock("ANGLE")) * System.Math.PI / 180
        If DirectCast(dtrBlock("BLOCKTYPE"), String) = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.Classic) Then OpAngle = -OpAngle
        StartAngle = OpAngle
        ' X and Y get the same pixel conversion, offset and inverted-axis mirroring as in
        ' GetRealPaths. BeginPoint is ByRef, so the caller receives the device position, which
        ' circular blocks use as the circle center.
        BeginPoint.X = Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion
        BeginPoint.Y = Convert.ToSingle(dtrBlock("Y")) * AxisConfiguration.sngPixelConversion

        BeginPoint.X = BeginPoint.X + AxisConfiguration.iXPixelOffset
        If AxisConfiguration.bInvertedAxis Then
            BeginPoint.Y = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse - BeginPoint.Y
        Else
            BeginPoint.Y = BeginPoint.Y + AxisConfiguration.iYPixelOffset
        End If

        ' The radius and descender are scaled like the height, and uppercase text adds the scaled
        ' descender to the radius.
        Dim sngRadius As Single = Convert.ToSingle(dtrBlock("RADIUS")) * AxisConfiguration.sngPixelConversion
        sngHauteurJambage = HauteurJambage * OpHeight / HauteurMajuscule
        If bCharacterCase Then sngRadius += sngHauteurJambage
        ' Mirror signs: NORMAL is (1, 1), MIRRORED (-1, 1), INVERTED (-1, -1) and REFLECTED (1,
        ' -1). Any other EFFECT value leaves both at 0, which collapses every glyph point onto the
        ' glyph origin.
        Select Case DirectCast(dtrBlock("EFFECT"), String)
            Case Effect.NORMAL(RENRENIAWritingMode.Classic)
                sngHorizontalMirror = 1
                sngVerticalMirror = 1
            Case Effect.MIRRORED(RENRENIAWritingMode.Classic)
                sngHorizontalMirror = -1
                sngVerticalMirror = 1
            Case Effect.INVERTED(RENRENIAWritingMode.Classic)
                sngHorizontalMirror = -1
                sngVerticalMirror = -1
            Case Effect.REFLECTED(RENRENIAWritingMode.Classic)
                sngHorizontalMirror = 1
                sngVerticalMirror = -1
        End Select

        ' LEFT gives 0 and CENTER 1. iJustification multiplies half the measured width when the
        ' start point is placed, so any other value behaves as left.
        Select Case DirectCast(dtrBlock("JUSTIFICATION"), String)
            Case Justification.LEFT(RENRENIAWritingMode.Classic) : iJustification = 0
            Case Justification.CENTER(RENRENIAWritingMode.Classic) : iJustification = 1
        End Select


#End Region 'Parameters

        ' Calcul de la largeur du premier parcours avant E/S
        If FontLoaded And (strText <> "") Then
            ' Layout runs only when a font is loaded and a non-empty strText was passed; text
            ' taken from the TEXT column alone leaves the paths and ExtremPoints untouched and
            ' returns 0. Unlike GetRealPaths, codes come from AscW (the UTF-16 value).
            For i = 0 To (sText.Length - 2)
                l = Strings.AscW(sText.Substring(i, 1))
                If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
                    dx = ((Characters(l.ToString()).Largeur * OpCompression) + (2 * LargeurDemiEspace * OpSpacing * OpCompression)) * OpHeight / HauteurMajuscule
                    iRetour += dx
                End If
            Next i

            'For the last character, only the width is taken
            l = Strings.AscW(sText.Substring(sText.Length - 1, 1))
            If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
                dx = ((Characters(l.ToString()).Largeur * OpCompression) * OpHeight / HauteurMajuscule)
                iRetour += dx
            End If

            ' ITALIC is already in radians here, and the shear uses tan(-inclination).
            sngTanItal = CSng(System.Math.Tan(-OpInclination))

            bInLimits = True
            ' Setting limits
            BeginXBound = AxisConfiguration.iXPixelOffset
            EndXBound = AxisConfiguration.iXPixelOffset + AxisConfiguration.sngXCourse
            BeginYBound = AxisConfiguration.iYPixelOffset
            EndYBound = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse

            ' Traçage
            iCharCount = -1
            ' iCharCount counts in-range characters seen so far. The value 0 marks the first one,
            ' which fixes the start point for linear blocks.
            For i = 0 To sText.Length - 1

                ' Extraction de la lettre
                l = Strings.AscW(sText.Substring(i, 1))

                ' Si c'est possible de tracer la lettre
                If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
                    iCharCount += 1

                    If Characters(l.ToString()).Largeur > 0 Then

                        If DirectCast(dtrBlock("BLOCKTYPE"), String) = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.Classic) Then
                            ' Point de départ sur le cercle
                            MiddlePoint.X = BeginPoint.X + sngRadius * System.Math.Cos(OpAngle)
                            ' For circular placement, MiddlePoint starts on the circle at the
                            ' current angle. The angle then advances by half the character's
                            ' angular width, atan2(width, 2 * (radius - descender)) in scaled
                            ' units, so the character's middle sits on that direction.
                            MiddlePoint.Y = BeginPoint.Y + sngRadius * System.Math.Sin(OpAngle)
                            MaximizeCorrectionAngle = System.Math.Atan2(CSng(Characters(l.ToString()).Largeur * OpHeight * OpCompression / HauteurMajuscule), 2 * (sngRadius - sngHauteurJambage))
                            OpAngle += MaximizeCorrectionAngle
                            ' On the circle the glyph baseline follows the tangent, so sngSinAngle
                            ' and sngCosAngle receive cos and -sin of the angle and the rotation
                            ' below aligns each glyph with the circle.
                            sngSinAngle = CSng(System.Math.Cos(OpAngle))
                            sngCosAngle = CSng(-System.Math.Sin(OpAngle))
                            ' NextPoint is the glyph origin: MiddlePoint moved OpHeight across the
                            ' baseline, back by half the text width when centered, and shifted by
                            ' the italic offset OpHeight * tan(inclination).
                            NextPoint.X = MiddlePoint.X + OpHeight * sngSinAngle - iJustification * iRetour * sngCosAngle / 2 + OpHeight * System.Math.Tan(OpInclination) * sngCosAngle
                            NextPoint.Y = MiddlePoint.Y - OpHeight * sngCosAngle - iJustification * iRetour * sngSinAngle / 2 + OpHeight * System.Math.Tan(OpInclination) * sngSinAngle
                            MiddlePoint = NextPoint
                        ElseIf iCharCount = 0 Then
                            ' Calcul du point de départ, que nous centrons ou laissons a gauche
                            sngSinAngle = CSng(-System.Math.Sin(OpAngle))
                            sngCosAngle = CSng(System.Math.Cos(OpAngle))
                            ' For the first linear character, the start point uses the same terms
                            ' with signs set by the effect. MIRRORED swaps the direction of the
                            ' centering and italic terms; INVERTED and REFLECTED flip the side of
                            ' the height offset.
                            Select Case DirectCast(dtrBlock("EFFECT"), String)
                                Case Effect.NORMAL(RENRENIAWritingMode.Classic)
                                    NextPoint.X = BeginPoint.X + OpHeight * sngSinAngle - iJustification * iRetour * sngCosAngle / 2 + OpHeight * System.Math.Tan(OpInclination) * sngCosAngle
                                    NextPoint.Y = BeginPoint.Y - OpHeight * sngCosAngle - iJustification * iRetour * sngSinAngle / 2 + OpHeight * System.Math.Tan(OpInclination) * sngSinAngle
                                Case Effect.MIRRORED(RENRENIAWritingMode.Classic)
                                    NextPoint.X = BeginPoint.X + OpHeight * sngSinAngle + iJustification * iRetour * sngCosAngle / 2 - OpHeight * System.Math.Tan(OpInclination) * sngCosAngle
                                    NextPoint.Y = BeginPoint.Y - OpHeight * sngCosAngle + iJustification * iRetour * sngSinAngle / 2 - OpHeight * System.Math.Tan(OpInclination) * sngSinAngle
                                Case Effect.INVERTED(RENRENIAWritingMode.Classic)
                                    NextPoint.X = BeginPoint.X - OpHeight * sngSinAngle + iJustification * iRetour * sngCosAngle / 2 - OpHeight * System.Math.Tan(OpInclination) * sngCosAngle
                                    NextPoint.Y = BeginPoint.Y + OpHeight * sngCosAngle + iJustification * iRetour * sngSinAngle / 2 - OpHeight * System.Math.Tan(OpInclination) * sngSinAngle
                                Case Effect.REFLECTED(RENRENIAWritingMode.Classic)
                                    NextPoint.X = BeginPoint.X - OpHeight * sngSinAngle - iJustification * iRetour * sngCosAngle / 2 + OpHeight * System.Math.Tan(OpInclination) * sngCosAngle
                                    NextPoint.Y = BeginPoint.Y + OpHeight * sngCosAngle - iJustification * iRetour * sngSinAngle / 2 + OpHeight * System.Math.Tan(OpInclination) * sngSinAngle
                            End Select
                            MiddlePoint = NextPoint
                        Else
                            ' Inter character
                            dx = sngHorizontalMirror * Convert.ToSingle(LargeurDemiEspace * OpHeight * OpSpacing * OpCompression / HauteurMajuscule)
                            ' Later characters get the leading half space, negated when mirrored
                            ' so the text runs the other way. Circular blocks never reach this
                            ' branch, because they recompute NextPoint for every character.
                            NextPoint.X = NextPoint.X + dx * sngCosAngle
                            NextPoint.Y = NextPoint.Y + dx * sngSinAngle
                        End If


                        ' Adding all the contours of the letter
                        For j = 1 To Characters(l - CodeASCIIpremiercaractere + 1).Contours.Count

                            ' MiddlePoint is the pen position shared across contours and
                            ' characters, so each contour's first point becomes a pen-up segment
                            ' from the previous contour's end.
                            PathStylusDown.StartFigure()
                            Result = Characters(l - CodeASCIIpremiercaractere + 1).Contours(j)
                            For k = 1 To Result.Count

                                ptTemp = New PointF

                                If bCharacterCase Then
                                    ' test de la casse 0,0 est toujours en haut à gauche de la lettre donc on inverse l'y (majuscules)
                                    ptTemp.Y = NextPoint.Y + Convert.ToSingle(((HauteurMajuscule - Result.Item(k).y) * OpHeight) / HauteurMajuscule)
                                ElseIf k = 1 Then
                                    ' For lowercase, only a contour's first point gets the
                                    ' below-descender test (no shift when y < HauteurJambage).
                                    ' Later points are always shifted down by the descender.
                                    If (HauteurMajuscule - Result.Item(k).y) + HauteurJambage > HauteurMajuscule Then
                                        ptTemp.Y = NextPoint.Y + Convert.ToSingle(((HauteurMajuscule - Result.Item(k).y) * OpHeight) / HauteurMajuscule)
                                    Else
                                        ptTemp.Y = NextPoint.Y + Convert.ToSingle((((HauteurMajuscule - Result.Item(k).y) + HauteurJambage) * OpHeight) / HauteurMajuscule)
                                    End If
                                Else
                                    ptTemp.Y = NextPoint.Y + Convert.ToSingle((((HauteurMajuscule - Result.Item(k).y) + HauteurJambage) * OpHeight) / HauteurMajuscule)
                                End If

                                ' On peut contour sur les X
                                ptTemp.X = NextPoint.X + Convert.ToSingle(((Result.Item(k).x * OpHeight * OpCompression) / HauteurMajuscule))
                                ' The shear is measured from NextPoint.Y, the glyph's own origin,
                                ' while GetRealPaths measures it from BeginPoint.Y.
                                ptTemp.X = ptTemp.X + (ptTemp.Y - NextPoint.Y) * sngTanItal
                                ' Mirror signs flip the offsets from the glyph origin before
                                ' rotation: -1 on X mirrors horizontally and -1 on Y mirrors
                                ' vertically.
                                OrthoVect.X = sngHorizontalMirror * (ptTemp.X - NextPoint.X)
                                OrthoVect.Y = sngVerticalMirror * (ptTemp.Y - NextPoint.Y)
                                ptTemp.X = NextPoint.X + OrthoVect.X * sngCosAngle - OrthoVect.Y * sngSinAngle
                                ptTemp.Y = NextPoint.Y + OrthoVect.X * sngSinAngle + OrthoVect.Y * sngCosAngle

                                ' A zero-length pen-up move, where the pen is already on the first
                                ' point, is not added to PathStylusUp.
                                If k = 1 Then
                                    'First point of the figure must be put in pen up path
                                    If MiddlePoint.Equals(NextPoint) = False Then
                                        PathStylusUp.StartFigure()
                                        PathStylusUp.AddLine(MiddlePoint, ptTemp)
                                        If i = 0 Then
                                            ' On the text's first character, the start-angle
                                            ' corners are set: ExtremPoints(3) on the radius and
                                            ' ExtremPoints(0) at radius + OpHeight, measured from
                                            ' BeginPoint. ExtremPoints needs at least four
                                            ' elements.
                                            ExtremPoints(3).X = BeginPoint.X + sngRadius * System.Math.Cos(StartAngle)
                                            ExtremPoints(3).Y = BeginPoint.Y + sngRadius * System.Math.Sin(StartAngle)
                                            ExtremPoints(0).X = BeginPoint.X + (sngRadius + OpHeight) * System.Math.Cos(StartAngle)
                                            ExtremPoints(0).Y = BeginPoint.Y + (sngRadius + OpHeight) * System.Math.Sin(StartAngle)
                                        End If
                                    End If
                                Else
                                    ' Each pen-down end point can turn bInLimits False, and the
                                    ' guarding If keeps it False once set.
                                    If bInLimits Then _
                                        bInLimits = ptTemp.X >= BeginXBound And ptTemp.X <= EndXBound And _
                                                    ptTemp.Y >= BeginYBound And ptTemp.Y <= EndYBound

                                    ' TypePolice 0 draws segments. Any other type adds a 1×1
                                    ' ellipse at the rounded point, one dot per pen-down point.
                                    If TypePolice = 0 Then
                                        PathStylusDown.AddLine(MiddlePoint, ptTemp)
                                    Else
                                        PathStylusDown.AddEllipse(Convert.ToInt32(ptTemp.X - 0.5), Convert.ToInt32(ptTemp.Y - 0.5), 1, 1)
                                    End If
                                End If

                                ' The pen position moves to every point, drawn or not, so the next
                                ' contour's pen-up segment starts here.
                                MiddlePoint = ptTemp
                            Next
                        Next 'Dessin des figures
                    End If

                    ' Advance depends on the block type, and any other BLOCKTYPE value leaves the
                    ' cursor where it is.
                    Select Case DirectCast(dtrBlock("BLOCKTYPE"), String)
                        Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.Classic)
                            ' Alignement linéaire des caractères
                            If i = sText.Length - 1 Then
                                ' Dernier caractère -> on ne met pas le demi espace
                                dx = sngHorizontalMirror * Characters(l.ToString()).Largeur * OpCompression * OpHeight / HauteurMajuscule
                            Else
                                ' Linear advance matches GetRealPaths: width plus half space
                                ' (width only for the last character), times the mirror sign,
                                ' along the text direction.
                                dx = sngHorizontalMirror * ((Characters(l.ToString()).Largeur * OpCompression) + (LargeurDemiEspace * OpSpacing * OpCompression)) * OpHeight / HauteurMajuscule
                            End If

                            NextPoint.X = NextPoint.X + dx * sngCosAngle
                            NextPoint.Y = NextPoint.Y + dx * sngSinAngle

                        Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.Classic)

                            If i = sText.Length - 1 Then
                                ' Last character
                                OpAngle = OpAngle + MaximizeCorrectionAngle
                                ' For the last character, the angle gets the second half of its
                                ' angular width and SweepAngle is the total from StartAngle.
                                ' ExtremPoints(2) and (1) mark the end corners at the radius and
                                ' at radius + OpHeight.
                                SweepAngle = OpAngle - StartAngle

                                ExtremPoints(2).X = BeginPoint.X + sngRadius * System.Math.Cos(OpAngle)
                                ExtremPoints(2).Y = BeginPoint.Y + sngRadius * System.Math.Sin(OpAngle)
                                ExtremPoints(1).X = BeginPoint.X + (sngRadius + OpHeight) * System.Math.Cos(OpAngle)
                                ExtremPoints(1).Y = BeginPoint.Y + (sngRadius + OpHeight) * System.Math.Sin(OpAngle)
                            Else
                                ' Other characters add their second half-width angle.
                                OpAngle = OpAngle + MaximizeCorrectionAngle

                                ' A half-space angle atan2(dx, radius - descender) is then added
                                ' twice, one for each half space that separates characters.
                                dx = LargeurDemiEspace * OpSpacing * OpCompression * OpHeight / HauteurMajuscule
                                MaximizeCorrectionAngle = System.Math.Atan2(dx, (sngRadius - sngHauteurJambage))
                                OpAngle = OpAngle + 2 * MaximizeCorrectionAngle
                            End If

                    End Select

                ElseIf l = 13 Then 'Return

                    ' A carriage return moves NextPoint down 1.5 × OpHeight in screen Y. Circular
                    ' blocks recompute NextPoint for their next drawn character, so the move does
                    ' not carry over there.
                    NextPoint.Y = NextPoint.Y + 1.5 * OpHeight
                End If
            Next

        End If
        Return iRetour
    End Function

    ''' <summary>Draws a string in a graphic object</summary>
    ''' <param name="Result">Graphic object where to draw</param>
    ''' <param name="sText">String to draw</param>
    ''' <param name="X">Horizontal offset where to draw the string</param>
    ''' <param name="Y">Vertical offset where to draw the string</param>
    ''' <param name="Height">Height of the string</param>
    ''' <remarks></remarks>
    Public Sub DrawString(ByRef Result As System.Drawing.Graphics, _
                          ByVal sText As String, _
                          ByVal X As Integer, _
                          ByVal Y As Integer, _
                          ByVal Height As Integer)

        ' Draws sText in black on Result using the integer vectors from GetStringVectors. Each
        ' figure is drawn as connected segments, and one-point figures such as exit points draw
        ' nothing.
        Dim VectorsList As New Collection()
        Dim Figure As Collection
        Dim ptBeginningVector As Point
        Dim ptEndingVector As Point
        Dim DrawingPen As New System.Drawing.Pen(System.Drawing.Color.Black)

        GetStringVectors(VectorsList, sText, X, Y, Height)

        Dim j As Integer

        For Each Figure In VectorsList
            If Figure.Count > 1 Then
                ptBeginningVector = CType(Figure(1), Point)
                For j = 2 To Figure.Count
                    ptEndingVector = CType(Figure(j), Point)

                    Result.DrawLine(DrawingPen, ptBeginningVector, ptEndingVector)
                    ptBeginningVector = ptEndingVector
                Next j
            End If
        Next
    End Sub

    ''' <summary>Gets vectors list for a string</summary>
    ''' <param name="Result">Collection that will contain vectors list</param>
    ''' <param name="sText">String to draw</param>
    ''' <param name="X">Horizontal offset where to draw the string</param>
    ''' <param name="Y">Vertical offset where to draw the string</param>
    ''' <param name="Height">Height of the string</param>
    ''' <remarks>Gets points list for <param name="sText">, must be applied to PO2 fonts</remarks>
    Public Overloads Sub GetStringVectors(ByRef Result As Collection, _
                                          ByVal sText As String, _
                                          ByVal X As Integer, _
                                          ByVal Y As Integer, _
                                          ByVal Height As Single)

        ' Builds one Collection of integer Points per contour of each character and appends them
        ' to Result, with the text's top at Y - Height. Coordinates use uppercase placement only,
        ' with no descender shift. Nothing is added when no font is loaded.
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim res As Collection
        Dim NewFigure As Collection
        Dim ptPointCourant As Point
        Dim ptBeginMid As Point

        If FontLoaded Then
            ptBeginMid.X = X
            ptBeginMid.Y = Y - Height

            For i = 0 To (sText.Length - 1)
                l = Strings.Asc(sText.Substring(i, 1))
                If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
                    If Characters(l.ToString()).Largeur > 0 Then
                        For j = 1 To Characters(l - CodeASCIIpremiercaractere + 1).Contours.Count
                            res = Characters(l - CodeASCIIpremiercaractere + 1).Contours(j)

                            NewFigure = New Collection()
                            For k = 1 To res.Count
                                ' Each coordinate is scaled and rounded to whole pixels with CInt:
                                ' x = 10, Height 20 and HauteurMajuscule 40 give an offset of 5.
                                ptPointCourant = New Point With {.X = ptBeginMid.X + CInt(res.Item(k).x * Height / HauteurMajuscule), _
                                                                 .Y = ptBeginMid.Y + CInt((HauteurMajuscule - res.Item(k).y) * Height / HauteurMajuscule)}
                                NewFigure.Add(ptPointCourant)
                            Next k
                            Result.Add(NewFigure)
                        Next
                    End If

                    ' Advance is the width plus a single half space, with no spacing factor. The
                    ' sum is rounded back to an Integer after every character.
                    ptBeginMid.X = ptBeginMid.X + (Characters(l.ToString()).Largeur + LargeurDemiEspace) * Height / HauteurMajuscule

                ElseIf l = 13 Then
                    ptBeginMid.Y = ptBeginMid.Y + 1.5 * Height
                End If
            Next
        End If

    End Sub
    ''' <summary>Overrides CFont's DrawString function</summary>
    ''' <param name="Result">Graphic object where to draw</param>
    ''' <param name="sText">String to draw</param>
    ''' <param name="BeginPoint">Starting point of the string</param>
    ''' <param name="Height">Height of the string</param>
    ''' <param name="Angle">Angle of the string (midalin mode)</param>
    ''' <param name="TextPen">Pen to be used to draw the string</param>
    ''' <param name="bCharacterCase">Character's case</param>
    ''' <remarks></remarks>
    Public Overrides Sub DrawStringMidalin(ByRef Result As System.Drawing.Graphics, _
                                       ByVal sText As String, _
                                       ByVal BeginPoint As System.Drawing.PointF, _
                                       ByVal Height As Single, _
                                       ByVal Angle As Single, _
                                       ByVal TextPen As System.Drawing.Pen, _
                                       Optional ByVal bCharacterCase As Boolean = False)

        ' Retrieving the vectors collection, then drawing the lines of each figure

        Dim strVectorsList As Collection
        ' Draws sText with floating-point vectors from GetStringVectorsMidalin, using a black pen
        ' 0.1 wide and skipping single-point figures. False is passed as the case flag, so the
        ' lowercase descender shift is always applied.
        strVectorsList = New Collection()

        Dim Figure As Collection

        Dim ptBeginningVector As PointF
        Dim ptEndingVector As PointF
        Dim DrawingPen As System.Drawing.Pen

        DrawingPen = New System.Drawing.Pen(System.Drawing.Color.Black)
        DrawingPen.Width = 0.1

        ' Obtenir les vecteurs
        GetStringVectorsMidalin(strVectorsList, sText, BeginPoint, Height, False)

        Dim j As Integer

        For Each Figure In strVectorsList

            ' Drawing the figure
            If Figure.Count > 1 Then
                ptBeginningVector = Figure.Item(1)
                For j = 2 To Figure.Count
                    ptEndingVector = Figure.Item(j)

                    Result.DrawLine(DrawingPen, ptBeginningVector, ptEndingVector)
                    ptBeginningVector = ptEndingVector

                Next j

            End If
        Next

    End Sub

    ''' <summary>Gets vectors list for a string, in floating point coordinates</summary>
    ''' <param name="Result">Collection that will contain vectors list</param>
    ''' <param name="sText">String to draw</param>
    ''' <param name="BeginPoint">Starting point of the string</param>
    ''' <param name="Height">Height of the string</param>
    ''' <param name="bCharacterCase">Character's case : Upper if true, lower if false</param>
    ''' <remarks></remarks>
    Public Overrides Sub GetStringVectorsMidalin(ByRef Result As Collection, _
                                             ByVal sText As String, _
                                             ByVal BeginPoint As System.Drawing.PointF, _
                                             ByVal Height As Single, _
                                             Optional ByVal bCharacterCase As Boolean = False)

        ' PointF counterpart of GetStringVectors with no rounding. With bCharacterCase False,
        ' HauteurJambage is added before scaling, which moves every point down by the scaled
        ' descender height.
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim res As Collection
        Dim NewFigure As Collection
        Dim ptPointCourant As PointF
        Dim ptBeginMid As PointF

        If FontLoaded Then
            ptBeginMid.X = BeginPoint.X
            ptBeginMid.Y = BeginPoint.Y - Height

            For i = 0 To (sText.Length - 1)
                l = Strings.Asc(sText.Substring(i, 1))
                If l >= CodeASCIIpremiercaractere And l <= CodeASCIIderniercaractere Then
                    If Characters(l.ToString()).Largeur > 0 Then
                        For j = 1 To Characters(l - CodeASCIIpremiercaractere + 1).Contours.Count
                            res = Characters(l - CodeASCIIpremiercaractere + 1).Contours(j)

                            NewFigure = New Collection()
                            For k = 1 To res.Count
                                ptPointCourant = New PointF()
                                ptPointCourant.X = ptBeginMid.X + CSng(res.Item(k).x * Height / HauteurMajuscule)
                                If bCharacterCase Then
                                    ptPointCourant.Y = ptBeginMid.Y + CSng((HauteurMajuscule - res.Item(k).y) * Height / HauteurMajuscule)
                                Else
                                    ptPointCourant.Y = ptBeginMid.Y + CSng(((HauteurMajuscule - res.Item(k).y) + HauteurJambage) * Height / HauteurMajuscule)
                                End If
                                NewFigure.Add(ptPointCourant)
                            Next k
                            Result.Add(NewFigure)
                        Next
                    End If

                    ' Same advance as GetStringVectors, width plus one half space, kept in
                    ' floating point.
                    ptBeginMid.X = ptBeginMid.X + (Characters(l.ToString()).Largeur + LargeurDemiEspace) * Height / HauteurMajuscule

                ElseIf l = 13 Then
                    ptBeginMid.Y = ptBeginMid.Y + 1.5 * Height
                End If
            Next
        End If

    End Sub

    ''' <summary>Draws a character in graphic field</summary>
    ''' <param name="Result">Graphic object holding the character</param>
    ''' <param name="ASCIICode">Character's ASCII code</param>
    ''' <param name="Region">Limit rectangle in which the character should be drawn</param>
    ''' <param name="bDrawPU">If true, the PU of the character is drawn</param>
    ''' <param name="bDrawPUWithArrows">If true, the stylus-up vectors are drawn with arrows heads</param>
    ''' <param name="bDrawPDWithArrows">If true, the stylus-down vectors are drawn with arrows heads</param>
    ''' <param name="bDrawPointNumber">If true, point numbers are drawn above the point, in order to know the char's construction.</param>
    ''' <remarks></remarks>
    Public Overrides Sub DrawChar(ByRef Result As System.Drawing.Graphics, _
                                  ByVal ASCIICode As Integer, _
                                  ByVal Region As System.Drawing.Rectangle, _
                                  Optional ByVal bDrawPU As Boolean = False, _
                                  Optional ByVal bDrawPUWithArrows As Boolean = False, _
                                  Optional ByVal bDrawPDWithArrows As Boolean = False, _
                                  Optional ByVal bDrawPointNumber As Boolean = False)

        ' Draws one glyph stretched to fill Region: X is scaled by Region.Width / width, and Y by
        ' Region.Height / (capital + accent + descender), flipped from the bottom of Region.
        ' Continuous fonts draw pen-down segments in black, optional dotted red pen-up moves and
        ' optional blue point numbers; point-by-point fonts draw 4-pixel dots. The character for
        ' ASCIICode must exist, since the keyed lookup throws otherwise.
        Dim i As Integer
        Dim j As Integer
        Dim iCharacterHeight As Integer
        Dim Figure As Collection
        Dim Points As Short
        Dim BeginPoint As Point
        Dim EndPoint As Point

        If Not FontLoaded Then Exit Sub

#Region "Initialisations"
        ' Corection du facteur d'échelle
        iCharacterHeight = HauteurMajuscule + HauteurAccent + HauteurJambage
        ' Facteur de taille des points
        Points = 4
        Dim PenStylusDown As System.Drawing.Pen
        Dim PenStylusUp As System.Drawing.Pen
        PenStylusDown = New System.Drawing.Pen(System.Drawing.Color.Black)
        PenStylusUp = New System.Drawing.Pen(System.Drawing.Color.Red)
        Dim iPointNumber As Integer = 0
        PenStylusDown.Width = 1
        PenStylusUp.Width = 1
        PenStylusUp.DashStyle = Drawing2D.DashStyle.Dot
        If bDrawPUWithArrows Then
            PenStylusUp.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(3, 3)
        End If
        If bDrawPDWithArrows Then
            PenStylusDown.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(3, 3)
        End If

#End Region 'Initialisations

        If Characters(ASCIICode.ToString()).Largeur > 0 Then
            Region.X = Region.X + 1
            Region.Y = Region.Y + 1

            ' Ajout de toutes les figures que comprend le caractere
            For i = 1 To Characters(ASCIICode - CodeASCIIpremiercaractere + 1).Contours.Count
                Figure = Characters(ASCIICode - CodeASCIIpremiercaractere + 1).Contours(i)
                ' Ajout de tous les points de la figure
                If TypePolice = 0 Then

                    ' Example: Region 100 × 120 at the origin, width 50 and total height 80 put
                    ' point (25, 40) at X = 1 + 50 and Y = 1 + (120 - 60) = 61, after the
                    ' one-pixel shift.
                    BeginPoint.X = Region.X + CInt(Figure.Item(1).x * Region.Width / Characters(ASCIICode.ToString()).Largeur)
                    BeginPoint.Y = Region.Y + CInt(Region.Height - (Figure.Item(1).y * Region.Height / iCharacterHeight))

                    ' Si on veut obtenir l'ordre dans lequel sont place les points
                    If bDrawPointNumber Then
                        'On ajoute un element au nombre de points
                        iPointNumber += 1
                        Result.DrawString(CStr(iPointNumber), New System.Drawing.Font("Courier New", 6), New System.Drawing.SolidBrush(System.Drawing.Color.Blue), BeginPoint.X, BeginPoint.Y)
                    End If

                    ' On dessine le déplacement stylo haut
                    If i > 1 And bDrawPU Then
                        ' EndPoint holds the last point of the previous contour, so pen-up moves
                        ' link contours in drawing order. The i > 1 test keeps the first contour
                        ' from drawing a line from the default (0, 0).
                        Result.DrawLine(PenStylusUp, EndPoint, BeginPoint)
                    End If

                    For j = 2 To Figure.Count

                        EndPoint.X = Region.X + CInt(Figure.Item(j).x * Region.Width / Characters(ASCIICode.ToString()).Largeur)
                        EndPoint.Y = Region.Y + CInt(Region.Height - (Figure.Item(j).y * Region.Height / iCharacterHeight))

                        ' Si on veut obtenir l'ordre dans lequel sont place les points
                        If bDrawPointNumber Then
                            'On ajoute un element au nombre de points
                            iPointNumber += 1
                            Result.DrawString(CStr(iPointNumber), New System.Drawing.Font("Courier New", 6), New System.Drawing.SolidBrush(System.Drawing.Color.Blue), EndPoint.X, EndPoint.Y)
                        End If

                        ' Tracé
                        Result.DrawLine(PenStylusDown, BeginPoint, EndPoint)
                        BeginPoint = EndPoint
                    Next
                    ' For a one-point contour the inner loop does not run, and this sets EndPoint
                    ' to that point, so exit points still appear as pen-up targets.
                    EndPoint = BeginPoint

                Else
                    ' Cas d'un vecteur stylo bas
                    For j = 2 To Figure.Count
                        ' Point-by-point fonts get dots of Points pixels centred on each point
                        ' from the second one on; no pen-up moves or numbers are drawn.
                        Result.FillEllipse(New SolidBrush(Color.Black), _
                                Region.X + CInt(Figure.Item(j).X * Region.Width / Characters(ASCIICode.ToString()).Largeur - Points / 2), _
                                Region.Y + CInt(Region.Height - (Figure.Item(j).Y * Region.Height / iCharacterHeight) - Points / 2), _
                                Points, Points)
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>Gets an image of a character</summary>
    ''' <param name="Result">Image to return</param>
    ''' <param name="ASCIICode">Character's ASCII code</param>
    ''' <param name="bMustRefresh">Defined if the image bust be refresh, or is must simply return the actual Result image</param>
    ''' <remarks></remarks>
    Public Overrides Sub GetImage(ByRef Result As System.Drawing.Bitmap, _
                                  ByVal ASCIICode As Integer, _
                                  Optional ByVal bMustRefresh As Boolean = False)

        ' Renders one glyph into Result. The glyph is drawn unscaled on a working bitmap sized to
        ' the widest character and the full glyph height plus margins, then stretched onto Result
        ' with bicubic interpolation. Result is cleared to white first, so a character that is not
        ' drawn leaves a blank image.
        If Not FontLoaded Then Exit Sub

        Dim i As Integer
        Dim iThickness As Integer = 2
        Dim iScale As Single = 1
        Dim iCharacterHeight As Integer = HauteurMajuscule + HauteurAccent + HauteurJambage ' Hauteur majuscule + Hauteur accent + Hauteur Jambage
        Dim g As System.Drawing.Graphics

        Dim Character As CCharacter
        Dim currentfigure As Integer
        Dim ptDrawingStartPoint As Point
        Dim ptDrawingEndPoint As Point

        g = System.Drawing.Graphics.FromImage(Result)
        Dim iMaxWidth As Integer = GetMaxWidth()

        g.Clear(System.Drawing.Color.White)

        ' Pleine capacité de dessin
        iThickness = CType(Int(iMaxWidth / Result.Width), Integer)
        ' Thickness is the widest width divided by Result's width, at least 1, so strokes grow
        ' with the shrink ratio. Example: widest 200 and Result 32 wide give Int(6.25) = 6, and
        ' widest 60 gives 1.
        If iThickness < 1 Then
            iThickness = 1
        End If

        If Characters(ASCIICode.ToString()).Largeur > 0 Then
            Dim Bm As System.Drawing.Bitmap
            'Creation du Bitmap
            Bm = New Bitmap(iMaxWidth + (2 * iThickness) + 2, CInt(iCharacterHeight * iScale) + (2 * iThickness) + 2)
            'création du graphics
            Dim Gr As Graphics

            ' The working bitmap has 2 * iThickness + 2 extra pixels on each axis. Points are
            ' offset by 1, and Y is flipped against the full glyph height.
            Gr = Graphics.FromImage(Bm)

            'Dessin des figures
            Character = CType(Characters(ASCIICode.ToString()), CCharacter)
            'Dessin d'une lettre
            For currentfigure = 1 To Character.Contours.Count

                ' Ajout de tous les points de la figure
                If TypePolice = 0 Then

                    ptDrawingStartPoint = CType(Character.Contours.Item(currentfigure).Item(1), Point)
                    For i = 2 To Character.Contours.Item(currentfigure).Count
                        ptDrawingEndPoint = CType(Character.Contours.Item(currentfigure).item(i), Point)

                        'trace densité points
                        Gr.DrawLine(New Pen(Color.Black, iThickness), _
                                        (ptDrawingStartPoint.X * iScale) + 1, _
                                        ((iCharacterHeight - ptDrawingStartPoint.Y) * iScale) + 1, _
                                        (ptDrawingEndPoint.X * iScale) + 1, _
                                        ((iCharacterHeight - ptDrawingEndPoint.Y) * iScale) + 1)


                        'On affecte le point d'arrivée au point aller
                        ptDrawingStartPoint = CType(Character.Contours.Item(currentfigure).Item(i), Point)
                    Next
                Else
                    ' Cas d'un vecteur stylo bas
                    If Character.PenDown(currentfigure) Then
                        ' Point-by-point fonts draw only contours flagged True in PenDown, as dots
                        ' of diameter 2 * iThickness + 1 centred on each point. PenDown must
                        ' therefore hold one flag per contour, as Load provides.
                        For i = 1 To Character.Contours.Item(currentfigure).Count
                            ptDrawingStartPoint = CType(Character.Contours.Item(currentfigure).item(i), Point)
                            Gr.FillEllipse(New SolidBrush(Color.Black), _
                                    (ptDrawingStartPoint.X * iScale) + 1 - iThickness, _
                                    ((iCharacterHeight - ptDrawingStartPoint.Y) * iScale) + 1 - iThickness, _
                                    (2 * iThickness) + 1, (2 * iThickness) + 1)
                        Next
                    End If
                End If
            Next

            ' These settings apply only to the final DrawImage that stretches the working bitmap
            ' onto Result.
            g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.None
            g.SmoothingMode = Drawing2D.SmoothingMode.None
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

            g.DrawImage(Bm, New Rectangle(0, 0, Result.Width, Result.Height))

            'fermeture du bitmap et du graphics
            Bm.Dispose()
            Gr.Dispose()
            g.Dispose()
        End If
    End Sub

    ''' <summary>Drawning function for window printing</summary>
    ''' <param name="ev">Current print window info</param>
    ''' <remarks></remarks>
    Public Overrides Sub PrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs, _
                                   ByVal LinesPerDoc As Integer, _
                                   ByVal bPrintPenUps As Boolean, _
                                   ByVal bPrintPUArrows As Boolean, _
                                   ByVal bPrintPDArrows As Boolean, _
                                   ByVal bPrintPointNumber As Boolean, _
                                   ByRef CurrentPrintingIndex As Integer)
        ' Prints a font sheet page by page. CurrentPrintingIndex carries the next code between
        ' pages: a negative value starts a new job with a header of font properties, and it is set
        ' back to -1 after the last character. Each character is drawn by DrawChar in a cell whose
        ' height fits LinesPerDoc rows per page and whose width follows the glyph's proportions,
        ' with its code written below.
        Dim xLeft, yTop As Integer
        Dim CurrentY As Integer
        Dim curHeight As Integer
        Dim CharacterHeightToPrint As Integer
        Dim i As Integer
        Dim ColumnWidth As Integer
        Dim FontNumber As New Font("Courier New", 9)
        Dim FontLegende As New Font("Arial", 12)

        ' Rows are separated by 20 units. Example: margin height 1000 and 5 lines give (1000 - 4 *
        ' 20) / 5 = 184 per row.
        CharacterHeightToPrint = CInt(Int((ev.MarginBounds.Height - ((LinesPerDoc - 1) * 20)) / LinesPerDoc))
        xLeft = ev.MarginBounds.Left
        yTop = ev.MarginBounds.Top

        'Print the header
        If CurrentPrintingIndex < 0 Then
            CurrentPrintingIndex = CodeASCIIpremiercaractere

            ' Header lines are spaced by the legend font size + 5 and counted in CurrentY. The
            ' first line is a fixed title in italics and is followed by two line steps.
            ev.Graphics.DrawString("GaldaRio v0.01 (c) QUALAVIK 2004", _
                New Font(FontLegende, FontStyle.Italic), _
                New Drawing.SolidBrush(Color.Black), _
                xLeft, _
                yTop + (CurrentY * (FontLegende.Size + 5)))
            CurrentY += 2

            ev.Graphics.DrawString(FontFilename, _
                FontLegende, _
                New Drawing.SolidBrush(Color.Black), _
                xLeft, _
                yTop + (CurrentY * (FontLegende.Size + 5)))
            CurrentY += 1

            ev.Graphics.DrawString("Commentaires : " & Commentaire, _
                FontLegende, _
                New Drawing.SolidBrush(Color.Black), _
                xLeft, _
                yTop + (CurrentY * (FontLegende.Size + 5)))
            CurrentY += 1

            ev.Graphics.DrawString("Nombre de caractères : " & CharsCount(), _
                FontLegende, _
                New Drawing.SolidBrush(Color.Black), _
                xLeft, _
                yTop + (CurrentY * (FontLegende.Size + 5)))
            CurrentY += 1

            ev.Graphics.DrawString("Hauteur majuscule : " & HauteurMajuscule, _
                FontLegende, _
                New Drawing.SolidBrush(Color.Black), _
                xLeft, _
                yTop + (CurrentY * (FontLegende.Size + 5)))
            CurrentY += 1

            ev.Graphics.DrawString("Hauteur accent : " & HauteurAccent, _
                FontLegende, _
                New Drawing.SolidBrush(Color.Black), _
                xLeft, _
                yTop + (CurrentY * (FontLegende.Size + 5)))
            CurrentY += 1

            ev.Graphics.DrawString("Hauteur jambage : " & HauteurJambage, _
                FontLegende, _
                New Drawing.SolidBrush(Color.Black), _
                xLeft, _
                yTop + (CurrentY * (FontLegende.Size + 5)))
            CurrentY += 1

            ev.Graphics.DrawString("Largeur 1/2 espace : " & LargeurDemiEspace, _
                FontLegende, _
                New Drawing.SolidBrush(Color.Black), _
                xLeft, _
                yTop + (CurrentY * (FontLegende.Size + 5)))
            CurrentY += 1

            If PoliceRemplissable = 0 Then
                ev.Graphics.DrawString("Police remplissable : Non", _
                    FontLegende, _
                    New Drawing.SolidBrush(Color.Black), _
                    xLeft, _
                    yTop + (CurrentY * (FontLegende.Size + 5)))
                CurrentY += 1
            Else
                ev.Graphics.DrawString("Police remplissable : Oui", _
                    FontLegende, _
                    New Drawing.SolidBrush(Color.Black), _
                    xLeft, _
                    yTop + (CurrentY * (FontLegende.Size + 5)))
                CurrentY += 1
            End If

            If TypePolice = 0 Then
                ev.Graphics.DrawString("Type de police : Trait continu", _
                    FontLegende, _
                    New Drawing.SolidBrush(Color.Black), _
                    xLeft, _
                    yTop + (CurrentY * (FontLegende.Size + 5)))
            Else
                ev.Graphics.DrawString("Type de police : Point par Point", _
                    FontLegende, _
                    New Drawing.SolidBrush(Color.Black), _
                    xLeft, _
                    yTop + (CurrentY * (FontLegende.Size + 5)))
            End If
            ' After the header, the character rows start below its last line.
            CurrentY += 1

            'Establishing initial point
            yTop = yTop + (CurrentY * (FontLegende.Size + 5))
        End If

        For i = CurrentPrintingIndex To (CodeASCIIpremiercaractere + CharsCount() - 1)
            'Drawin char
            curHeight = CInt(Int(CharacterHeightToPrint * (Characters(i.ToString()).largeur / (HauteurAccent + HauteurJambage + HauteurMajuscule))))

            ' curHeight is the cell width: the row height times width / (accent + descender +
            ' capital), so DrawChar keeps the glyph's proportions. Codes run from
            ' CurrentPrintingIndex to first + count - 1 and are looked up by code key.
            DrawChar(ev.Graphics, i, New Rectangle(xLeft, yTop, curHeight, CharacterHeightToPrint), bPrintPenUps, bPrintPUArrows, bPrintPDArrows, bPrintPointNumber)

            'Writing ASCII code below the square. this solution allows that ASCII code takes necessary space without overlooking the square
            Dim StrASCII As String = "ASCII " & CStr(i)
            Dim widthDep As Integer = CInt(ev.Graphics.MeasureString(StrASCII, FontNumber).Width)
            ' The column is as wide as the wider of the cell and the code label, and a label
            ' narrower than the cell is centred under it.
            If curHeight <= widthDep Then
                ev.Graphics.DrawString(StrASCII, _
                                    FontNumber, _
                                    New Drawing.SolidBrush(Color.Black), _
                                    xLeft, _
                                    yTop + CharacterHeightToPrint + 10)
                ColumnWidth = widthDep
            Else
                ev.Graphics.DrawString(StrASCII, _
                                    FontNumber, _
                                    New Drawing.SolidBrush(Color.Black), _
                                    xLeft + ((curHeight - widthDep) / 2), _
                                    yTop + CharacterHeightToPrint + 10)
                ColumnWidth = curHeight
            End If


            ' Wrapping: when the column passes MarginBounds.Width, the next row starts at the left
            ' margin if another row of height + 30 fits within MarginBounds.Height. Otherwise the
            ' page ends with HasMorePages set and the index moved to the next code.
            If (xLeft + ColumnWidth) > ev.MarginBounds.Width Then
                If yTop + CharacterHeightToPrint + 30 > ev.MarginBounds.Height Then
                    ev.HasMorePages = True
                    CurrentPrintingIndex = i + 1
                    Return
                Else
                    xLeft = ev.MarginBounds.Left
                    yTop = yTop + (CharacterHeightToPrint + 30)
                End If
            Else
                xLeft = xLeft + (ColumnWidth + 20) 'Leaving the end margin
            End If
        Next i

        ' Reaching the last code ends the job and resets the index to -1, so the next print starts
        ' with the header.
        ev.HasMorePages = False
        CurrentPrintingIndex = -1

    End Sub

#End Region 'Drawing

#Region "Conversions"

    ''' <summary>Converts PO2 font to PO3 font</summary>
    ''' <param name="sPO3FileName">The new Po3 filename</param>
    ''' <remarks>Method convert2PO3 that does'nt erase the original collection of characters</remarks>
    Public Sub Convert2PO3(ByVal sPO3FileName As String)
        ' Builds a fresh CFontPO3 with a full header copy and saves it under sPO3FileName. Nothing
        ' happens when no font is loaded.
        If FontLoaded Then
            Dim nFont As New CFontPO3()
            Convert2PO3(nFont, False, 0)
            nFont.SaveAs(sPO3FileName)
        End If
    End Sub

    ''' <summary>Converts PO2 font to PO3 font</summary>
    ''' <param name="MyNewFont">New font object</param>
    ''' <param name="bAddVectorsOnly">If true, adds vectors to MyNewFont, else fills MyNewFont's parameters</param>
    ''' <param name="ASCIIOffset">Must be equals to 0 for PO2 and ASCIICode for CPO</param>
    ''' <returns>The last converted character code</returns>
    ''' <remarks>Using the MyNewFont Parameter to the method, we can decide to add a PO2 to a existing PO3 or to append collection of characters</remarks>
    Public Function Convert2PO3(ByRef MyNewFont As CFontPO3, Optional ByVal bAddVectorsOnly As Boolean = False, Optional ByVal ASCIIOffset As Integer = 0) As Integer
        ' Copies the glyphs into MyNewFont, and the header too unless bAddVectorsOnly is set. Only
        ' contours flagged True in PenDown are copied, so one-point exit contours are dropped.
        ' Every Y is lowered by HauteurJambage, and a character reaching below 0 is shifted back
        ' up, with YRef recording the shift. Characters left without contours are not added.
        ' Returns the code of the last character processed, or -1 when there was none.
        Dim j As Short
        Dim l As Short
        Dim k As Short
        Dim N As Short
        Dim ptCurrent As Point
        Dim CurChar As CCharacterPO3
        Dim TempChar As CCharacterPO2
        Dim PointList As Collection
        Dim ptTempPoint As Point
        Dim iMinY As Integer
        Dim iMaxY As Integer

        If FontLoaded Then
            If Not bAddVectorsOnly Then
                MyNewFont.Name = Commentaire
                MyNewFont.HVersion = 1
                MyNewFont.LVersion = 0
                ' A fillable font maps to TraitContinuRemplissable whatever its type. Otherwise
                ' type 0 maps to continuous and 1 to point-by-point, and any other type leaves
                ' MyNewFont.Type unchanged.
                If PoliceRemplissable <> 1 Then
                    Select Case TypePolice
                        Case 0 : MyNewFont.Type = CFontPO3.FontTypes.TraitContinu
                        Case 1 : MyNewFont.Type = CFontPO3.FontTypes.PointParPoint
                    End Select
                Else
                    MyNewFont.Type = CFontPO3.FontTypes.TraitContinuRemplissable
                End If
                MyNewFont.EncodingFormat = CFontPO3.EncodingFormats.VectorielSimple
                ' Convert.ToUInt16 throws OverflowException for a negative half space or capital
                ' height.
                MyNewFont.SpaceWidth = Convert.ToUInt16(LargeurDemiEspace * 2)
                MyNewFont.ReferenceCharHeight = Convert.ToUInt16(HauteurMajuscule)
            End If

            ' for every character
            N = CType(CharsCount(), Short)
            For i As Short = 1 To N
                TempChar = CType(Characters(i), CCharacterPO2)
                CurChar = New CCharacterPO3()
                ' With a positive ASCIIOffset, character i gets ASCIIOffset + i; otherwise it gets
                ' i + first - 1, as in Load.
                If ASCIIOffset > 0 Then
                    ' When converting from CPO which is first char = space
                    CurChar.Unicode_or_ASCII_code = ASCIIOffset + i
                Else
                    ' Standard PO2
                    CurChar.Unicode_or_ASCII_code = i + CodeASCIIpremiercaractere - 1
                End If


                CurChar.XRef = 0
                CurChar.YRef = 0
                ' XMax is the character width; the conversion to Short throws beyond 32767.
                CurChar.XMax = CType(TempChar.Largeur, Short)

                CurChar.Contours = New Collection()
                CurChar.VectorsCount = 0
                'We init those var that we can know the light line to draw from yref and ymax, so will know the current height
                iMinY = 0
                iMaxY = 0
                For j = 1 To CType(TempChar.Contours.Count, Short)
                    ' PenDown(j) is indexed like Contours, so the two collections must hold one
                    ' entry each per contour.
                    If TempChar.PenDown(j) = True Then
                        PointList = CType(TempChar.Contours(j), Collection)

                        If PointList.Count > 0 Then
                            Dim NewPointList As New Collection()
                            l = 1

                            For k = l To CType(PointList.Count, Short)

                                ptCurrent = PointList(k)

                                ptTempPoint = New Point(ptCurrent.X, ptCurrent.Y)

                                ' Example: HauteurJambage 10 and points with y from 0 to 50 become
                                ' -10 to 40, so iMinY is -10, iMaxY is 40 and YMax is 50. Both
                                ' bounds start at 0, so iMinY never exceeds 0 and iMaxY is never
                                ' below 0.
                                ptTempPoint.Y = ptTempPoint.Y - HauteurJambage
                                iMinY = Math.Min(iMinY, ptTempPoint.Y)
                                iMaxY = Math.Max(iMaxY, ptTempPoint.Y)

                                CurChar.VectorsCount += 1
                                NewPointList.Add(ptTempPoint)
                            Next

                            CurChar.Contours.Add(NewPointList)
                            CurChar.PenDown.Add(True)
                        End If
                    End If
                Next
                CurChar.YMax = CType(iMaxY - iMinY, Short)

                ' Translating the character
                If iMinY < 0 Then
                    ' The loop runs Count times, each pass removing the first contour and
                    ' appending a translated copy. After one full turn every contour has moved up
                    ' by -iMinY and the order is unchanged. Continuing the example, -10..40
                    ' becomes 0..50 and YRef is -10.
                    Dim Reserve As Collection
                    For k = 1 To CurChar.Contours.Count
                        Reserve = New Collection()
                        For l = 1 To CType(CurChar.Contours.Item(1), Collection).Count
                            ptTempPoint = CType(CType(CurChar.Contours.Item(1), Collection)(l), Point)
                            ptTempPoint = New Point(ptTempPoint.X, ptTempPoint.Y)
                            ptTempPoint.Y = ptTempPoint.Y - iMinY
                            Reserve.Add(ptTempPoint)
                        Next
                        CurChar.Contours.Remove(1)
                        CurChar.Contours.Add(Reserve)
                    Next

                    CurChar.YRef = CType(iMinY, Short)

                End If

                ' On ajoute pas un caractere vide pour un PO2
                If (CurChar.Contours.Count > 0) Then
                    ' Characters without pen-down contours are left out. The key is the code text,
                    ' so a code already in MyNewFont makes Add throw.
                    MyNewFont.Characters.Add(CurChar, CurChar.Unicode_or_ASCII_code.ToString())
                End If

            Next
        End If

        ' CurChar keeps the last character built, even one that was not added. It stays Nothing
        ' only when no font is loaded or the font has no characters.
        If Not CurChar Is Nothing Then
            Convert2PO3 = CurChar.Unicode_or_ASCII_code
        Else
            Convert2PO3 = -1
        End If

    End Function

#End Region 'Conversions

#Region "internals"

    ''' <summary>Gets a byte in the font file at following position</summary>
    ''' <param name="FileNumber">Font file in which we read byte</param>
    ''' <param name="Position">Byte reading position in file (in bytes)</param>
    ''' <param name="TypePolice">PO2 or POL font</param>
    ''' <returns></returns>
    ''' <remarks>Gets a byte at <paramref name="Position"></paramref> in the font file <paramref name="FileNumber"></paramref></remarks>
    Private Function GetOctet(ByVal FileNumber As Integer, _
                              ByVal Position As Long, _
                              ByVal FileType As String) As Integer
        ' POL reads the byte at the given 1-based position. PO2 stores each logical byte as two
        ' characters, so logical position P reads file bytes 2P - 1 and 2P (P = 4 reads 7 and 8),
        ' and the pair goes through Convertdecimal. Any read error returns -1 instead of throwing,
        ' and any other type string returns 0.
        Dim octet1 As Byte
        Dim highoctet As Byte, LowOctet As Byte

        Try
            If FileType = "POL" Then
                FileGet(FileNumber, octet1, Position)
            ElseIf FileType = "PO2" Then
                FileGet(FileNumber, highoctet, 2 * Position - 1)
                FileGet(FileNumber, LowOctet, 2 * Position)

                octet1 = Convertdecimal(highoctet, LowOctet)
            End If

            ' The Integer return keeps the -1 error value apart from every byte value 0..255.
            GetOctet = octet1
        Catch
            GetOctet = -1
        End Try

    End Function

    ''' <summary>Put a byte in the font file at position <paramref name="Position">Position</paramref></summary>
    ''' <param name="FileNumber">Font file in which we write the byte</param>
    ''' <param name="Position">Byte's writing position in font file</param>
    ''' <param name="FileType">Defines if font is PO2 or POL</param>
    ''' <param name="value">Byte to write</param>
    ''' <remarks>Puts one char</remarks>
    Private Sub PutOctet(ByVal FileNumber As Integer, _
                         ByVal Position As Long, _
                         ByVal FileType As String, _
                         ByVal value As Byte)
        ' POL writes the value itself. PO2 writes its two-digit uppercase hexadecimal text as two
        ' ASCII bytes at 2P - 1 and 2P, so a PO2 file is twice the size of the POL one. Example:
        ' &H3E at P = 4 writes '3' and 'E' at file bytes 7 and 8. Any other type string writes
        ' nothing.
        Dim tempo As String
        Dim ascii As New System.Text.ASCIIEncoding()

        If FileType = "POL" Then
            FilePut(FileNumber, value, Position)
        ElseIf FileType = "PO2" Then
            tempo = Hex(value)

            ' Hex gives one digit below 16, so a leading zero keeps exactly two characters per
            ' value.
            If Len(tempo) = 1 Then tempo = "0" & tempo

            Dim TempArray() As Byte
            TempArray = ascii.GetBytes(tempo)

            FilePut(FileNumber, TempArray(0), 2 * Position - 1)
            FilePut(FileNumber, TempArray(1), 2 * Position)
        End If
    End Sub

#End Region 'internals

End Class
