Imports CommonStructure

''' <summary>
''' Base of the marking fonts (CFontPO2, CFontPO3): the characters, the file name, the version,
''' the parameters panel and the rules both formats share. The file formats, drawing and
''' layout are written by each font.
''' </summary>
Public Class CFont

    ''' <summary>Raised whenever the font's parameters or characters have changed.</summary>
    Public Event HasChanged()

#Region "Variables"
    ' Characters keyed by their code as text, in the order they were added.
    Public Characters As New Collection
    Public FontFilename As String = ""
    Public HVersion As Byte
    Public LVersion As Byte
    Public MyParametersPanel As CtrlFontParameters
    ' Placement of the marking area on screen, used when laying out text blocks.
    Public AxisConfiguration As AxisConfigurationStruct
    ' Points of the last text block laid out by the font.
    Public mExtendedPoint As StructExtendedPoint()

    Protected iMaxWidth As Integer
    Protected iMaxHeight As Integer
#End Region

#Region "Properties"
    ''' <summary>True once a font file has been loaded or a new font created.</summary>
    Public ReadOnly Property FontLoaded() As Boolean
        Get
            Return Not String.IsNullOrEmpty(FontFilename)
        End Get
    End Property
#End Region

#Region "Shared rules"
    Public Function CharsCount() As Integer
        Return Characters.Count
    End Function

    ''' <summary>Number of points of the character at position iChar (1-based).</summary>
    Public Function GetPointsCount(ByVal iChar As Integer) As Integer
        Dim Figure As Collection
        Dim iCount As Integer = 0

        For Each Figure In CType(Characters(iChar), CCharacter).Contours
            iCount += Figure.Count
        Next
        Return iCount
    End Function

    ''' <summary>
    ''' True when every figure of more than one point ends where it starts. Otherwise returns
    ''' False with the position (1-based) of the first open character and figure.
    ''' </summary>
    Public Function IsFillable(ByRef iChar As Integer, ByRef iFigure As Integer) As Boolean
        Dim Figure As Collection
        Dim ptFirst, ptLast As Point

        For iChar = 1 To Characters.Count
            For iFigure = 1 To CType(Characters(iChar), CCharacter).Contours.Count
                Figure = CType(Characters(iChar), CCharacter).Contours(iFigure)
                If Figure.Count > 1 Then
                    ptFirst = Figure(1)
                    ptLast = Figure(Figure.Count)
                    If ptFirst <> ptLast Then Return False
                End If
            Next
        Next
        iChar = 0
        iFigure = 0
        Return True
    End Function

    ''' <summary>Byte written as two hexadecimal ASCII characters, e.g. "0A" gives 10.</summary>
    Public Function Convertdecimal(ByVal HighChar As Byte, ByVal LowChar As Byte) As Byte
        Return Convert.ToByte(Chr(HighChar) & Chr(LowChar), 16)
    End Function
#End Region

#Region "Events"
    Public Sub FontHasChanged()
        RaiseEvent HasChanged()
    End Sub

    Public Sub VersionHasChanged(ByVal HVersion As Byte, ByVal LVersion As Byte)
        Me.HVersion = HVersion
        Me.LVersion = LVersion
    End Sub

    ''' <summary>
    ''' Called before the font's parameters change. The fonts draw every image anew (GetImage),
    ''' so no bitmap is kept that would need clearing.
    ''' </summary>
    Public Sub ClearBitmaps()
    End Sub
#End Region

#Region "Overridable"
    ''' <summary>Empties the font: no characters, no file.</summary>
    Public Overridable Sub ResetParameters()
        Characters = New Collection
        FontFilename = ""
        iMaxWidth = 0
        iMaxHeight = 0
    End Sub

    ''' <summary>Starts a new empty font that will be saved as sFontFileName.</summary>
    Public Overridable Sub CreateNewFont(ByVal sFontFileName As String)
        ResetParameters()
        FontFilename = sFontFileName
    End Sub

    Public Overridable Sub Load(ByVal sFileName As String)
    End Sub

    Public Overridable Sub LoadForT500W(ByVal sFileName As String)
        Load(sFileName)
    End Sub

    Public Overridable Sub SaveAs(ByVal sFilename As String)
    End Sub

    Public Overridable Function DefaultFontFileName() As String
        Return ""
    End Function

    Public Overridable Function MaxCharsCount() As Long
        Return Long.MaxValue
    End Function

    Protected Overridable Function GetMaxWidth() As Integer
        Return iMaxWidth
    End Function

    Public Overridable Function NewChar(ByVal UNICODE_OR_ASCII As Integer) As CCharacter
        Dim NewCharacter As New CCharacter
        NewCharacter.Unicode_or_ASCII_code = UNICODE_OR_ASCII
        Characters.Add(NewCharacter, UNICODE_OR_ASCII.ToString())
        Return NewCharacter
    End Function

    Public Overridable Function IsPointParPoint() As Boolean
        Return False
    End Function

    Public Overridable Function GetPaths(ByRef Path As System.Drawing.Drawing2D.GraphicsPath, _
                                         ByVal sText As String, _
                                         ByVal BeginPoint As PointF, _
                                         ByVal Height As Single, _
                                         ByVal sngSpacing As Single, _
                                         ByVal bCharacterCase As Boolean) As Single
        Return 0
    End Function

    Public Overridable Function GetRealPaths(ByRef PathStylusDown As Drawing.Drawing2D.GraphicsPath, _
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
        Return 0
    End Function

    Public Overridable Function GetRealPathsFromDatarow(ByRef PathStylusDown As System.Drawing.Drawing2D.GraphicsPath, _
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
        Return 0
    End Function

    Public Overridable Sub DrawStringMidalin(ByRef Result As System.Drawing.Graphics, _
                                             ByVal sText As String, _
                                             ByVal BeginPoint As System.Drawing.PointF, _
                                             ByVal Height As Single, _
                                             ByVal Angle As Single, _
                                             ByVal TextPen As System.Drawing.Pen, _
                                             Optional ByVal bCharacterCase As Boolean = False)
    End Sub

    Public Overridable Sub GetStringVectorsMidalin(ByRef Result As Collection, _
                                                   ByVal sText As String, _
                                                   ByVal BeginPoint As System.Drawing.PointF, _
                                                   ByVal Height As Single, _
                                                   Optional ByVal bCharacterCase As Boolean = False)
    End Sub

    Public Overridable Sub DrawChar(ByRef Result As System.Drawing.Graphics, _
                                    ByVal ASCIICode As Integer, _
                                    ByVal Region As System.Drawing.Rectangle, _
                                    Optional ByVal bDrawPU As Boolean = False, _
                                    Optional ByVal bDrawPUWithArrows As Boolean = False, _
                                    Optional ByVal bDrawPDWithArrows As Boolean = False, _
                                    Optional ByVal bDrawPointNumber As Boolean = False)
    End Sub

    Public Overridable Sub GetImage(ByRef Result As System.Drawing.Bitmap, _
                                    ByVal ASCIICode As Integer, _
                                    Optional ByVal bMustRefresh As Boolean = False)
    End Sub

    Public Overridable Sub PrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs, _
                                     ByVal LinesPerDoc As Integer, _
                                     ByVal bPrintPenUps As Boolean, _
                                     ByVal bPrintPUArrows As Boolean, _
                                     ByVal bPrintPDArrows As Boolean, _
                                     ByVal bPrintPointNumber As Boolean, _
                                     ByRef CurrentPrintingIndex As Integer)
    End Sub
#End Region

End Class
