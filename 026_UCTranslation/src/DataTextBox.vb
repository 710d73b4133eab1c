' Edits a block's data text in one of two modes chosen by m_UC.m_Machine.CUGeneration. For CUOMR,
' CUDUO and CUSM the text is typed freely and re-parsed through the UnitController on each key
' release. A parse that succeeds stores a rebuilt syntax string and keeps the default background;
' one that fails keeps the raw text and turns the box red. For UC5G the content lives in
' colDataToMark, an ordered Collection of item strings. Each edit (typed character, backspace,
' AddSymbol, AddCode) changes that collection, and WriteUC5GString then redraws the whole text
' from it and refills parallel arrays of segment offsets, colours and positions. Blue segments are
' skipped over by the caret, deleted whole by backspace and outlined by OnPaint.
Imports NorteDor
Imports CommonStructure

Public Class DataTextBox

    Public Event WizardAsked()
    Public Event AuthorizationSet()
    Public Event UpdateText()

    ''' <summary>
    ''' Set while WriteUC5GString rebuilds the text, and left set after a key that OnKeyDown marked
    ''' handled, so OnTextChanged and AddSymbol ignore those changes rather than treating them as
    ''' typing.
    ''' </summary>
    Dim m_bDoNotTreat As Boolean

    ''' <summary>
    ''' True only while the box has focus; OnPaint then draws the localized insert-key help text at
    ''' the top right.
    ''' </summary>
    Dim _bDrawInsertHelp As Boolean = False

    Dim sbBlack As New SolidBrush(Color.FromArgb(100, 0, 0, 0))
    ''' <summary>
    ''' Shared by the segment measuring in WriteUC5GString and the help-text drawing in OnPaint,
    ''' which sets its alignment to Far.
    ''' </summary>
    Dim sFormat As New StringFormat

    ''' <summary>
    ''' Supplies the machine generation and the parse and format helpers; OnKeyDown, OnKeyUp,
    ''' OnSelectionChanged and SyntaxVerification dereference it unchecked, so it must be set before
    ''' input arrives.
    ''' </summary>
    Dim m_UC As UnitController

    ''' <summary>
    ''' Cumulative end offsets of the shown segments: slot 0 is 0 and segment k spans characters
    ''' m_StringsCut(k-1) up to m_StringsCut(k)-1, so segments of lengths 3 and 4 give {0, 3, 7}.
    ''' Nothing when the collection renders no segment.
    ''' </summary>
    Dim m_StringsCut As Integer() = {New Integer}
    ''' <summary>
    ''' Parallel to m_StringsCut: -1 for Black segments that can be edited in place, 0 for Blue ones
    ''' that cannot; slot 0 stays 0.
    ''' </summary>
    Dim m_StringsBrowsable As Integer() = {New Integer}
    ''' <summary>
    ''' Measured width and height of each segment's text, used by OnPaint for the outline height and
    ''' for the last segment's width.
    ''' </summary>
    Dim _szStringEnd() As SizeF = {New SizeF}

    ''' <summary>
    ''' Client position of each segment's first character, read before the segment is appended.
    ''' </summary>
    Dim sngStringX() As Single = {New Single}
    Dim sngStringY() As Single = {New Single}

    ''' <summary>
    ''' In the older generations, the parsed syntax or the raw text; in UC5G, every collection item
    ''' each followed by a form feed, as rebuilt by ActualizeRealSyntax.
    ''' </summary>
    Dim m_strRealSyntax As String

    ''' <summary>
    ''' True while OnKeyDown runs, so that selections made by code are not collapsed by
    ''' OnSelectionChanged.
    ''' </summary>
    Dim bSelectionOfTextByCode As Boolean = False
    ''' <summary>
    ''' UC5G content as a 1-based Collection of strings; free-text items are the word FreeText, a
    ''' line feed, then the text. The editing code treats item i and shown segment i as the same
    ''' unit.
    ''' </summary>
    Dim colDataToMark As Collection

    Dim fntBlack As New Font("Arial", 16, FontStyle.Bold)
    Dim fntBlue As New Font("Arial", 16, FontStyle.Bold)
    Dim penBlue As New Pen(Color.Blue, 1.5)
    Dim fntInsertHelp As New Font("Arial", 12)

    Dim Globalizer As New CGlobalize

''' <summary>
''' Assigning does nothing until UC is set. The TextChanged handler is detached while the text is
''' replaced, so the change made by code is not re-verified.
''' </summary>
<System.ComponentModel.Bindable(True), System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(""), System.ComponentModel.Description("Comments of the block")> Property RealSyntax() As String

        Get
            Return Me.m_strRealSyntax
        End Get

        Set(ByVal Value As String)

            If Not m_UC Is Nothing Then

                RemoveHandler Me.TextChanged, AddressOf DataTextBox_TextChanged

                m_strRealSyntax = Value

                Select Case m_UC.m_Machine.CUGeneration

                    Case CUGeneration.CUOMR, CUGeneration.CUDUO, CUGeneration.CUSM
                        ' Reads TextInterpreted, so that must be assigned before RealSyntax: YES
                        ' renders the stored syntax through the UnitController, and anything else
                        ' shows it as typed.
                        If m_TextInterpreted = "YES" Then
                            Me.Text = m_UC.DataCollectionToString(CommonStructure.MethodsProvider.GetDataCollectionFromString(m_strRealSyntax, False), False, False)
                        Else
                            Me.Text = m_strRealSyntax
                        End If
                        DataTextBoxColorisation()

                    ' UC5G rebuilds from scratch with an empty collection and cut arrays reduced
                    ' to the single zero slot. An empty value thus leaves upper bound 0, which
                    ' AddSymbol and AddCode treat as a plain append.
                    Case CUGeneration.UC5G
                        Me.ResetText()
                        colDataToMark = Nothing
                        colDataToMark = New Collection()
                        ReDim m_StringsCut(0)
                        ReDim m_StringsBrowsable(0)
                        m_StringsCut(0) = 0
                        m_StringsBrowsable(0) = 0
                        If m_strRealSyntax <> "" Then
                            colDataToMark = CommonStructure.MethodsProvider.GetDataCollectionFromString(m_strRealSyntax, False)
                            WriteUC5GString()
                        End If

                End Select
                AddHandler Me.TextChanged, AddressOf DataTextBox_TextChanged

            End If
        End Set
    End Property

    Dim m_TextInterpreted As String
    ''' <summary>
    ''' Holds YES or NO as set by SyntaxVerification; read by the RealSyntax setter and
    ''' DataTextBoxColorisation.
    ''' </summary>
    <System.ComponentModel.Bindable(True), System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(""), System.ComponentModel.Description("Comments of the block")> Property TextInterpreted() As String
        Get
            Return Me.m_TextInterpreted
        End Get
        Set(ByVal Value As String)
            m_TextInterpreted = Value
        End Set
    End Property

    Property UC() As UnitController
        Get
            Return m_UC
        End Get

        Set(ByVal Value As UnitController)
            m_UC = Value

            If Not m_UC Is Nothing Then
                ' The length limit comes from the machine's block definition and is applied only
                ' when a controller is given.
                Me.MaxLength = m_UC.m_Machine.Block.MaxTextLength
            End If

        End Set
    End Property

    Sub New()
        InitializeComponent()

        ' Slot 0 is the zero start offset that segment 1 is measured from.
        m_StringsCut(0) = 0
        m_StringsBrowsable(0) = 0
    End Sub


    ''' <summary>
    ''' Older generations only. If the UnitController turns the text into a collection, that
    ''' collection is re-serialized as the real syntax and marked YES; otherwise the raw text is
    ''' kept and marked NO. The background is updated either way.
    ''' </summary>
    Private Sub SyntaxVerification(ByVal strTextInitial As String)

        Select Case m_UC.m_Machine.CUGeneration

            Case CUGeneration.CUOMR, CUGeneration.CUDUO, CUGeneration.CUSM


                Dim colData As New Collection
                Dim strRealSyntax As String
                If m_UC.DataStringToCollection(strTextInitial, colData) Then
                    CommonStructure.MethodsProvider.GetStringFromDataCollection(colData, strRealSyntax)
                    m_strRealSyntax = strRealSyntax
                    m_TextInterpreted = "YES"
                Else
                    m_strRealSyntax = strTextInitial
                    m_TextInterpreted = "NO"
                End If

                DataTextBoxColorisation()

            Case CUGeneration.UC5G
                '' Pas de terminaison du string pendant la saisie

        End Select

    End Sub

    ''' <summary>
    ''' Any value other than YES, including Nothing, gives the red background.
    ''' </summary>
    Private Sub DataTextBoxColorisation()
        If m_TextInterpreted = "YES" Then
            Me.BackColor = Control.DefaultBackColor
        Else
            Me.BackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Re-verifies the whole current text each time TextChanged is raised.
    ''' </summary>
    Private Sub DataTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        SyntaxVerification(Me.Text)
    End Sub


    ''' <summary>
    ''' A click inside a Blue segment moves the caret back to that segment's start; a click at the
    ''' very end is left alone.
    ''' </summary>
    Private Sub DataTextBox_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        If Me.SelectionStart <> Me.TextLength Then
            AdjustCaretLocationDown()
        End If

    End Sub

    ''' <summary>
    ''' Looks at the character left of the caret and finds the first segment ending after it.
    ''' Returns False (the default move) for a Black segment, for no match, or for a caret at 0. For
    ''' a Blue segment it moves the caret to the segment's start and returns True. With cuts {0, 5,
    ''' 9} and segment 2 Blue, caret 9 gives index 8 &lt; 9 at i = 2, so the caret goes to 5. The
    ''' index is never negative, so i = 0 never matches and i - 1 stays valid.
    ''' </summary>
    Private Function AdjustCaretLocationDown() As Boolean
        Dim i As Integer

        If (Me.SelectionStart - 1) < 0 Then
            AdjustCaretLocationDown = False
            Exit Function
        End If

        If Not m_StringsCut Is Nothing Then
            For i = 0 To m_StringsCut.GetUpperBound(0)
                If (Me.SelectionStart - 1) < m_StringsCut(i) Then
                    If m_StringsBrowsable(i) Then
                        AdjustCaretLocationDown = False
                    Else
                        Me.SelectionStart = m_StringsCut(i - 1)
                        AdjustCaretLocationDown = True
                    End If
                    Exit Function
                End If
            Next
        End If


    End Function

    ''' <summary>
    ''' Mirror of AdjustCaretLocationDown for the character right of the caret: a Blue segment sends
    ''' the caret to its end. With cuts {0, 5, 9} and segment 2 Blue, caret 5 gives 6 &lt;= 9 at i =
    ''' 2, so the caret goes to 9.
    ''' </summary>
    Private Function AdjustCaretLocationUp() As Boolean
        Dim i As Integer

        If Not m_StringsCut Is Nothing Then
            For i = 0 To m_StringsCut.GetUpperBound(0)
                If (Me.SelectionStart + 1) <= m_StringsCut(i) Then
                    If m_StringsBrowsable(i) Then
                        AdjustCaretLocationUp = False
                    Else
                        Me.SelectionStart = m_StringsCut(i)
                        AdjustCaretLocationUp = True
                    End If
                    Exit Function
                End If
            Next
        End If


    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)

        ' Cleared here and copied from e.Handled at the end, so only text changes caused by an
        ' unhandled key reach OnTextChanged.
        m_bDoNotTreat = False

        ' Any key pressed with Shift held is swallowed before any other handling.
        If e.Shift Then

            e.Handled = True

            Exit Sub

        End If

        If e.Control AndAlso e.Alt AndAlso e.KeyCode = Keys.O Then

            RaiseEvent AuthorizationSet()

            e.Handled = True

            Exit Sub

        End If

        bSelectionOfTextByCode = True

        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC5G
                Select Case e.KeyData

                    ' Arrow keys are handled only when they must jump a Blue segment; otherwise
                    ' the default move applies.
                    Case Keys.Left

                        e.Handled = AdjustCaretLocationDown()

                    Case Keys.Right

                        e.Handled = AdjustCaretLocationUp()

                    ' Forward delete is never allowed in UC5G.
                    Case Keys.Delete

                        e.Handled = True

                    ' Backspace edits the collection rather than the text. The character at index
                    ' caret-1 belongs to the first segment whose end lies past it.
                    Case Keys.Back

                        Dim objCaretPosition As Object = Me.SelectionStart - 1

                        If objCaretPosition < 0 OrElse m_StringsCut Is Nothing Then Exit Select

                        Dim intNewCaretPosition As Integer

                        Dim i As Integer
                        For i = 1 To m_StringsCut.GetUpperBound(0)

                            If objCaretPosition < m_StringsCut(i) Then

                                ' Black segment: its text without the deleted character replaces
                                ' item i, or the item is dropped if nothing remains. With cuts {0,
                                ' 3, 7}, caret 2 and the text abc, index 1 leaves prefix a and
                                ' suffix c, so item 1 becomes FreeText ac and the caret goes to 1.
                                If m_StringsBrowsable(i) Then

                                    Dim strDataToTreat As String = ""
                                    Dim strPreviousDataToTreat As String = ""
                                    Dim strFollowerDataToTreat As String = ""

                                    If m_StringsCut(i - 1) <> objCaretPosition Then
                                        strPreviousDataToTreat = Me.Text.Substring( _
                                                 Math.Max(m_StringsCut(i - 1), 0), _
                                                 objCaretPosition - Math.Max(m_StringsCut(i - 1), 0))
                                    End If

                                    If objCaretPosition <> m_StringsCut(i) Then
                                        strFollowerDataToTreat = Me.Text.Substring( _
                                            objCaretPosition + 1, _
                                            m_StringsCut(i) - (objCaretPosition + 1))
                                    End If
                                    strDataToTreat = strPreviousDataToTreat & strFollowerDataToTreat

                                    colDataToMark.Remove(i)

                                    If strDataToTreat <> "" Then
                                        ' Inserting before the current item i keeps the new item
                                        ' at position i; when i is past the end, the item is
                                        ' appended instead.
                                        If colDataToMark.Count < i Then
                                            colDataToMark.Add("FreeText" & vbLf & strDataToTreat)
                                        Else
                                            colDataToMark.Add("FreeText" & vbLf & strDataToTreat, , i)
                                        End If
                                    End If

                                    ' On ne se replace qu'après la suppression du caractère précédent
                                    intNewCaretPosition = objCaretPosition

                                Else
                                    ' Blue segment: the whole item goes in one keystroke.
                                    colDataToMark.Remove(i)

                                    ' On se replace au début de la donnée non-modifiable
                                    intNewCaretPosition = Math.Max(m_StringsCut(i - 1), 0)

                                End If

                                ' On écrit le contenu
                                WriteUC5GString()

                                ' The caret is set after WriteUC5GString because the rewrite
                                ' resets the text.
                                Me.SelectionStart = intNewCaretPosition

                                e.Handled = True
                                Exit Select

                            End If
                        Next

                    ' Insert opens the wizard in UC5G; in the older generations F1 does too.
                    Case Keys.Insert
                        RaiseEvent WizardAsked()
                End Select

            Case CUGeneration.CUOMR, CUGeneration.CUDUO, CUGeneration.CUSM
                Select Case e.KeyData
                    Case Keys.Insert, Keys.F1

                        RaiseEvent WizardAsked()

                End Select
        End Select

        m_bDoNotTreat = e.Handled

        bSelectionOfTextByCode = False

    End Sub

    ''' <summary>
    ''' Empty override: since the base method is not called, KeyPress handlers attached to this
    ''' control are not raised.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)

    End Sub

    ''' <summary>
    ''' Older generations re-verify the syntax after each key release; UC5G updates its collection
    ''' in OnTextChanged.
    ''' </summary>
    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)

        If m_UC.m_Machine.CUGeneration <> CUGeneration.UC5G Then

            Me.SyntaxVerification(Me.Text)

        End If

    End Sub

    ''' <summary>
    ''' In UC5G a selection the user makes is collapsed to the start of the text; selections set
    ''' while OnKeyDown runs are kept.
    ''' </summary>
    Protected Overrides Sub OnSelectionChanged(ByVal e As System.EventArgs)

        If m_UC.m_Machine.CUGeneration = CUGeneration.UC5G Then

            If Not bSelectionOfTextByCode Then
                If Me.SelectedText.Length Then
                    Me.Select(0, 0)
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Serializes the collection into RealSyntax and clears the shown text under the m_bDoNotTreat
    ''' guard.
    ''' </summary>
    Private Sub WriteSymbol()

        m_bDoNotTreat = True

        Me.ActualizeRealSyntax()

        Me.Multiline = True

        Me.ResetText()

        m_bDoNotTreat = False

    End Sub

    ''' <summary>
    ''' Rebuilds the entire UC5G text from colDataToMark and recomputes every per-segment array;
    ''' callers set the caret afterwards.
    ''' </summary>
    Private Sub WriteUC5GString()

        m_bDoNotTreat = True

        Dim strDataMarked() As String
        Dim strDataPart() As String

        Dim intStringNumber As Integer = 0

        ' The real syntax is refreshed first, so it always matches the collection being drawn.
        Me.ActualizeRealSyntax()

        Me.Multiline = True

        Me.ResetText()

        ' The visual representation has one segment per line-feed-terminated line. The arrays are
        ' cleared so ReDim Preserve regrows them from a zero-filled slot 0.
        strDataMarked = m_UC.DataCollectionToVisualRepresentation(colDataToMark).Split(CChar(ControlChars.Lf))
        m_StringsCut = Nothing
        m_StringsBrowsable = Nothing
        sngStringX = Nothing
        sngStringY = Nothing
        _szStringEnd = Nothing

        Dim intTextIndex As Integer = 0

        Dim i As Integer
        ' The element after the last line feed is not processed.
        For i = 0 To strDataMarked.GetUpperBound(0) - 1

            intStringNumber = intStringNumber + 1
            ReDim Preserve m_StringsBrowsable(intStringNumber)
            ReDim Preserve sngStringX(intStringNumber)
            ReDim Preserve sngStringY(intStringNumber)
            ReDim Preserve _szStringEnd(intStringNumber)

            ' Fields are separated by character 14: part 0 is the colour name and part 2 the shown
            ' text; part 1 is not read here.
            strDataPart = strDataMarked(i).Split(Chr(14))

            ' Formatting set on the empty selection at the end applies to the AppendText that
            ' follows. A colour other than Black or Blue keeps the previous formatting and leaves
            ' the flag at 0.
            Select Case strDataPart(0)
                Case "Black"

                    Me.SelectionColor = Color.Black
                    Me.SelectionFont = fntBlack

                    m_StringsBrowsable(intStringNumber) = -1

                Case "Blue"

                    Me.SelectionColor = Color.Blue
                    Me.SelectionFont = fntBlue

                    m_StringsBrowsable(intStringNumber) = 0
            End Select

            sngStringX(intStringNumber) = GetPositionFromCharIndex(intTextIndex).X
            sngStringY(intStringNumber) = GetPositionFromCharIndex(intTextIndex).Y

            Dim rtfRectangle As New RectangleF(0, 0, 1000, 1000)

            Dim ranges(1) As CharacterRange

            Dim regions(1) As Region

            ranges(0) = New CharacterRange(0, (strDataPart(2).Length))
            sFormat.SetMeasurableCharacterRanges(ranges)

            regions(0) = New Region()

            Using grMeasure As Graphics = Me.CreateGraphics()
                ' This measures the text before doubled quotes are collapsed; the size only feeds
                ' the outlines drawn in OnPaint.
                rtfRectangle = grMeasure.MeasureCharacterRanges(strDataPart(2), Me.SelectionFont, rtfRectangle, sFormat)(0).GetBounds(grMeasure)
            End Using

            _szStringEnd(intStringNumber).Width = rtfRectangle.Width
            _szStringEnd(intStringNumber).Height = rtfRectangle.Height

            ' A pair of double quotes is shown as one, so a""b shows as a"b, and the offsets below
            ' use the shown length.
            strDataPart(2) = strDataPart(2).Replace("""""", """")

            Me.AppendText(strDataPart(2))
            ReDim Preserve m_StringsCut(intStringNumber)
            ' Each end is the previous end plus the shown length, so {0, 3} plus a 4-character
            ' segment gives {0, 3, 7}.
            m_StringsCut(intStringNumber) = m_StringsCut(intStringNumber - 1) + strDataPart(2).Length


            intTextIndex = intTextIndex + strDataPart(2).Length

        Next
        ' Hosts learn of every rebuild through UpdateText.
        RaiseEvent UpdateText()
        m_bDoNotTreat = False

    End Sub

    ''' <summary>
    ''' Each item is followed by a form feed, so items a and b give a, FF, b, FF; an empty
    ''' collection gives an empty string.
    ''' </summary>
    Private Sub ActualizeRealSyntax()
        Dim i As Integer

        m_strRealSyntax = ""
        For i = 1 To colDataToMark.Count
            m_strRealSyntax = m_strRealSyntax & colDataToMark(i) & ControlChars.FormFeed
        Next


    End Sub

    ''' <summary>
    ''' Inserts a code item at the caret, stored as given and not wrapped as FreeText. It then
    ''' rebuilds the text and, if the new item renders as a Blue segment, moves the caret past it.
    ''' </summary>
    Public Sub AddCode(ByVal strCode)

        Dim intCaretPosition As Integer
        Dim i As Integer

        Dim objVariantTemp(0) As Object
        If m_StringsCut Is Nothing Then

            colDataToMark.Add(strCode)

        Else

            If (m_StringsCut.GetUpperBound(0) = 0) OrElse (Me.SelectionStart = 0) Then

                ' Caret at 0: every item is copied out, the collection emptied, the code added and
                ' the copies re-added, so the code becomes item 1. A one-slot buffer still holding
                ' Nothing marks an empty collection, and then nothing is re-added.
                If Me.SelectionStart = 0 Then

                    For i = 1 To colDataToMark.Count
                        ReDim Preserve objVariantTemp(i - 1)
                        objVariantTemp(i - 1) = colDataToMark(i)
                    Next

                    For i = colDataToMark.Count To 1 Step -1
                        colDataToMark.Remove(i)
                    Next

                    colDataToMark.Add(strCode)

                    If objVariantTemp.Length > 1 OrElse Not objVariantTemp(0) Is Nothing Then

                        For i = 0 To objVariantTemp.Length - 1
                            colDataToMark.Add(objVariantTemp(i))
                        Next

                    End If

                Else
                    ' Upper bound 0 with the caret elsewhere: append.
                    colDataToMark.Add(strCode)
                End If

            Else

                intCaretPosition = Me.SelectionStart

                For i = 1 To m_StringsCut.GetUpperBound(0)

                    ' A caret at the very end of the last segment appends. Otherwise the first
                    ' segment reaching the caret decides, so a caret on a boundary belongs to the
                    ' segment on its left.
                    If i = m_StringsCut.GetUpperBound(0) And intCaretPosition = m_StringsCut(i) Then
                        colDataToMark.Add(strCode)
                        Exit For
                    ElseIf intCaretPosition <= m_StringsCut(i) Then
                        ' Black segment: its text is split at the caret into two FreeText items
                        ' around the code. With cuts {0, 6}, caret 3 and the text abcdef, the
                        ' items become FreeText abc, the code, then FreeText def.
                        If m_StringsBrowsable(i) Then
                            Dim strfirstData, strSecondData As String
                            strfirstData = ""
                            strSecondData = ""
                            If m_StringsCut(i - 1) <> intCaretPosition Then
                                strfirstData = Me.Text.Substring(m_StringsCut(i - 1), intCaretPosition - m_StringsCut(i - 1))
                            End If
                            If intCaretPosition <> m_StringsCut(i) Then
                                strSecondData = Me.Text.Substring(intCaretPosition, m_StringsCut(i) - intCaretPosition)
                            End If

                            colDataToMark.Remove(i)
                            If colDataToMark.Count < i Then
                                colDataToMark.Add("FreeText" & vbLf & strfirstData)
                                colDataToMark.Add(strCode)
                                colDataToMark.Add("FreeText" & vbLf & strSecondData)
                            Else
                                colDataToMark.Add("FreeText" & vbLf & strfirstData, , i)
                                colDataToMark.Add(strCode, , , i)
                                colDataToMark.Add("FreeText" & vbLf & strSecondData, , , i + 1)
                            End If

                        Else
                            ' Blue segment: the code goes right after it.
                            colDataToMark.Add(strCode, , , i)
                        End If

                        Exit For

                    End If
                Next

            End If

        End If

        WriteUC5GString()

        ' intCaretPosition stays 0 unless the segment search ran. In the example above with a
        ' 4-character Blue code, the cuts become {0, 3, 7, 10}, and AdjustCaretLocationUp moves
        ' the caret from 3 to 7.
        Me.SelectionStart = intCaretPosition

        AdjustCaretLocationUp()

    End Sub

    ''' <summary>
    ''' Inserts text at the caret as free text and leaves the caret just after it; ignored while
    ''' m_bDoNotTreat is set.
    ''' </summary>
    Public Sub AddSymbol(ByVal strSymbol As String)

        If m_bDoNotTreat Then Exit Sub

        Dim objCaretPosition As Object = Me.SelectionStart

        If objCaretPosition < 0 Then Exit Sub

        If m_StringsCut Is Nothing Then
            colDataToMark.Add("FreeText" & vbLf & strSymbol)
        Else
            If m_StringsCut.GetUpperBound(0) = 0 Then
                colDataToMark.Add("FreeText" & vbLf & strSymbol)
            Else

                Dim i As Integer

                For i = 1 To m_StringsCut.GetUpperBound(0)

                    ' A caret at the end of a final Blue segment starts a new FreeText item after
                    ' it.
                    If i = m_StringsCut.GetUpperBound(0) And objCaretPosition = m_StringsCut(i) And Not m_StringsBrowsable(i) Then
                        colDataToMark.Add("FreeText" & vbLf & strSymbol)
                        Exit For
                    ElseIf objCaretPosition <= m_StringsCut(i) Then

                        Dim strDataToChange = ""

                        ' Black segment: the symbol is merged into that segment's text at the
                        ' caret. With cuts {0, 4}, the text abcd, caret 2 and the symbol +, item 1
                        ' becomes FreeText ab+cd and the caret goes to 3.
                        If m_StringsBrowsable(i) Then

                            ' Gives up without change when the segment length plus one exceeds the
                            ' text length plus the symbol length.
                            If m_StringsCut(i) - m_StringsCut(i - 1) + 1 > Me.Text.Length + strSymbol.Length Then
                                Exit Sub
                            ElseIf objCaretPosition = Me.Text.Length Then
                                If colDataToMark.Count > 0 Then
                                    strDataToChange = Me.Text.Substring(m_StringsCut(i - 1)) & strSymbol
                                Else
                                    strDataToChange = Me.Text & strSymbol
                                End If
                            Else
                                strDataToChange = Me.Text.Substring(m_StringsCut(i - 1), objCaretPosition - m_StringsCut(i - 1)) & strSymbol & Me.Text.Substring(objCaretPosition, m_StringsCut(i) - objCaretPosition)
                            End If

                            colDataToMark.Remove(i)

                            If colDataToMark.Count < i Then

                                colDataToMark.Add("FreeText" & vbLf & strDataToChange)

                            Else
                                colDataToMark.Add("FreeText" & vbLf & strDataToChange, , i)
                            End If

                        Else

                            ' Blue segment: a new FreeText item goes before it when the caret is
                            ' at its start, and after it otherwise.
                            If objCaretPosition = m_StringsCut(i - 1) Then
                                colDataToMark.Add("FreeText" & vbLf & strSymbol, , i)
                            Else
                                colDataToMark.Add("FreeText" & vbLf & strSymbol, , , i)
                            End If

                        End If

                        Exit For

                    End If
                Next

            End If
        End If

        WriteUC5GString()
        Me.SelectionStart = objCaretPosition + strSymbol.Length

    End Sub

    ''' <summary>
    ''' Outlines every Blue segment in blue, then draws the help text while the box has focus.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        If Not m_StringsBrowsable Is Nothing Then

            Dim intLoop As Integer
            Dim intMaxIndex As Integer = m_StringsBrowsable.GetUpperBound(0)

            For intLoop = 0 To intMaxIndex
                ' Not works here as a boolean test because it is bitwise on these Integer flags,
                ' which only ever hold -1 or 0.
                If Not m_StringsBrowsable(intLoop) Then
                    If intLoop <> intMaxIndex Then
                        ' The width reaches to the next segment's start position; the last segment
                        ' uses its measured width.
                        e.Graphics.DrawRectangle(penBlue, sngStringX(intLoop), sngStringY(intLoop), sngStringX(intLoop + 1) - sngStringX(intLoop), _szStringEnd(intLoop).Height - 1)
                    Else
                        e.Graphics.DrawRectangle(penBlue, sngStringX(intLoop), sngStringY(intLoop), _szStringEnd(intLoop).Width, _szStringEnd(intLoop).Height - 1)
                    End If
                End If
            Next

        End If


        If _bDrawInsertHelp Then

            sFormat.Alignment = StringAlignment.Far

            e.Graphics.DrawString(Globalizer.GetString("InsertKeyHelp"), fntInsertHelp, sbBlack, New RectangleF(0, 0, Me.Width - 15, Me.Height), sFormat)
        End If

    End Sub
    ''' <summary>
    ''' &amp;HF is WM_PAINT. After the control paints itself, OnPaint runs again on a new Graphics
    ''' so the outlines and help text are drawn over the native text.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)

        If m.Msg = &HF Then
            Dim gr As Graphics
            gr = Me.CreateGraphics()
            OnPaint(New System.Windows.Forms.PaintEventArgs(gr, Me.ClientRectangle))
            gr.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Focus shows the help text and losing it hides the text; Invalidate triggers the repaint.
    ''' </summary>
    Private Sub DataTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus

        _bDrawInsertHelp = True
        Me.Invalidate()

    End Sub

    Private Sub DataTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus

        _bDrawInsertHelp = False
        Me.Invalidate()

    End Sub


    ''' <summary>
    ''' Handles a character the control has already inserted in UC5G: the character is moved into
    ''' colDataToMark and the text is rebuilt from the collection. Since the base method is not
    ''' called, the TextChanged event is not raised from here.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)

        If m_bDoNotTreat Then Exit Sub

        If m_UC Is Nothing OrElse m_UC.m_Machine.CUGeneration <> CUGeneration.UC5G Then Exit Sub

        ' Index of the character just typed, one left of the caret.
        Dim objCaretPosition As Object = Me.SelectionStart - 1
        If objCaretPosition < 0 Then Exit Sub

        Dim strCharPressed As Char = Me.Text.Substring(objCaretPosition, 1)

        If m_StringsCut Is Nothing Then
            colDataToMark.Add("FreeText" & vbLf & strCharPressed)
        Else
            If m_StringsCut.GetUpperBound(0) = 0 Then
                colDataToMark.Add("FreeText" & vbLf & strCharPressed)
            Else

                Dim i As Integer

                For i = 1 To m_StringsCut.GetUpperBound(0)

                    ' Same placement rules as AddSymbol, except that the text already holds the
                    ' new character while the offsets do not.
                    If i = m_StringsCut.GetUpperBound(0) And objCaretPosition = m_StringsCut(i) And Not m_StringsBrowsable(i) Then

                        colDataToMark.Add("FreeText" & vbLf & strCharPressed)

                        Exit For

                    ElseIf objCaretPosition <= m_StringsCut(i) Then

                        ' Black segment: reading one character more than the old segment length
                        ' takes in the new one. With cuts {0, 3}, the text abc and x typed after
                        ' a, the text is axbc at index 1, and Substring(0, 4) gives axbc for item
                        ' 1.
                        If m_StringsBrowsable(i) Then
                            Dim strDataToChange = ""
                            If m_StringsCut(i) - m_StringsCut(i - 1) + 1 > Me.Text.Length Then
                                Exit Sub
                            End If
                            strDataToChange = Me.Text.Substring(m_StringsCut(i - 1), m_StringsCut(i) - m_StringsCut(i - 1) + 1)
                            colDataToMark.Remove(i)

                            If colDataToMark.Count < i Then
                                colDataToMark.Add("FreeText" & vbLf & strDataToChange)
                            Else
                                colDataToMark.Add("FreeText" & vbLf & strDataToChange, , i)
                            End If

                        ElseIf objCaretPosition = m_StringsCut(i - 1) Then
                            colDataToMark.Add("FreeText" & vbLf & strCharPressed, , i)
                        Else
                            colDataToMark.Add("FreeText" & vbLf & strCharPressed, , , i)
                        End If
                        Exit For

                    End If

                Next

            End If
        End If

        ' The rebuild replaces the character the control inserted with the collection's rendering,
        ' and the caret goes right after the typed character.
        WriteUC5GString()
        Me.SelectionStart = objCaretPosition + 1

    End Sub
End Class
