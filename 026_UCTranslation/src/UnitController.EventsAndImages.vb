' Declares the events the unit controller raises toward the user interface and fills the image
' lists kept on m_Machine.Images. LoadImagesLists goes through the parameter arrays in
' m_Machine.ParametersValues and uses each entry as a key for images.GetObject. It stores each
' image in a matching array on m_Machine.Images and adds it to a new 32×32 ImageList, so an item's
' index in the parameter array is also its index in the list. It assumes m_Machine, its
' ParametersValues arrays and images are already set. GetID is shared and uses no instance state:
' it sends text queries over a communication port and turns the value after '=' in the reply into
' an integer.
Imports CommonStructure
Partial Public MustInherit Class UnitController

#Region " Fields and Constant Definitions "
#End Region

#Region " Properties "

#End Region

#Region " Events "


    Public Event CUMarking As CUMarkingEventHandler 'utilisé dans UctrlJob, ctrlStep, uctrlPilotage
    Public Event MarkingComplete As MarkingCompleteEventHandler 'utilisé dans prj_general, uctrlButtonOK, UctrlJob, ctrlStep
    Public Event ResetOpen As ResetOpenEventHandler
    Public Event MarkingError As MarkingErrorEventHandler 'utilisé dans prj_general, UctrlJob, UctrlCU, uctrlLigthTower
    Public Event MarkingStopped As MarkingStoppedEventHandler 'utilisé dans UctrlJob, UctrlCU
    Public Event MarkingStopAcquited As MarkingStopAcquitedEventHandler 'utilisé uniquement dans UctrlJob
    Public Event DownloadProgress As DownloadProgressEventHandler 'utilisé dans UctrlDownload, UctrlUSBDownload, prj_general
    Public Event PauseFromMarking As PauseFromMarkingEventHandler 'utilisé dans FormLaser, UctrlJob, uctrlLigthTower
    Public Event MarkingInterruptionSignal As MarkingInterruptionSignalEventHandler 'utilisé dans UcTrlStep
    Public Event ResumeMarkingSignal As ResumeMarkingSignalEventHandler 'Utilisé dans UcStep
    Public Event MarkedTextReceived As MarkedTextReceivedEventHandler 'Utilisé dans UctrlDMTR
    Public Event LastRecordReached As LastRecordReachedEventHandler 'Utilisé dans UctrlGenericCU et formula
#End Region

#Region " Methods "

    ''' <summary>
    ''' Each section does the same thing for one group. It reads the upper bound of a parameter
    ''' array, ReDims the image array to that bound, creates a new ImageList and fills both in index
    ''' order. For example, three BlockType entries give GetUpperBound = 2, so ReDim(2) makes three
    ''' slots and the loop runs 0..2. A zero-length parameter array gives -1, so the image array is
    ''' empty and the loop does not run. Each call replaces the lists instead of adding to them.
    ''' </summary>
    Protected Sub LoadImagesLists()

        Dim i As Integer
        Dim size As Integer

        '#################################################################################################################
        'Cette partie charge dans la liste imglstBlockType du ctrl uctrlData, les images correspondant aux blocs du texte
        size = m_Machine.ParametersValues.BlockType.GetUpperBound(0)
        ReDim m_Machine.Images.BlockType(size)
        m_Machine.Images.imglstBlockType = New ImageList
        m_Machine.Images.imglstBlockType.Images.Clear()
        ' The size is set before anything is added, so every entry in this list is held at 32×32.
        m_Machine.Images.imglstBlockType.ImageSize = New Size(32, 32)
        For i = 0 To size Step 1
            ' The parameter value itself is the resource key, so the strings in
            ' ParametersValues.BlockType must match image names in images.
            m_Machine.Images.BlockType(i) = CType(images.GetObject(m_Machine.ParametersValues.BlockType(i)), Image)
            m_Machine.Images.imglstBlockType.Images.Add(m_Machine.Images.BlockType(i))
        Next i

        '#################################################################################################################
        'Cette partie charge les listes des images utilisées pour les beginframe  qui permettent de modifier les paramètres d'un champ
        size = m_Machine.ParametersValues.Effect.GetUpperBound(0)
        ReDim m_Machine.Images.Effect(size)
        m_Machine.Images.imglstEffect = New ImageList
        m_Machine.Images.imglstEffect.Images.Clear()
        m_Machine.Images.imglstEffect.ImageSize = New Size(32, 32)
        For i = 0 To size Step 1
            m_Machine.Images.Effect(i) = CType(images.GetObject(m_Machine.ParametersValues.Effect(i)), Image)
            m_Machine.Images.imglstEffect.Images.Add(m_Machine.Images.Effect(i))
        Next i

        '#################################################################################################################
        'Cette partie charge les listes des images utilisées pour les beginframe  qui permettent de modifier les paramètres d'un champ
        size = m_Machine.ParametersValues.RadialEffect.GetUpperBound(0)
        ReDim m_Machine.Images.RadialEffect(size)
        m_Machine.Images.imglstRadialEffect = New ImageList
        m_Machine.Images.imglstRadialEffect.Images.Clear()
        m_Machine.Images.imglstRadialEffect.ImageSize = New Size(32, 32)
        For i = 0 To size Step 1
            m_Machine.Images.RadialEffect(i) = CType(images.GetObject(m_Machine.ParametersValues.RadialEffect(i)), Image)
            m_Machine.Images.imglstRadialEffect.Images.Add(m_Machine.Images.RadialEffect(i))
        Next i

        '#################################################################################################################
        'Cette partie charge les images utilisées pour afficher l'aperçu des justifications
        size = m_Machine.ParametersValues.Justification.GetUpperBound(0)
        ReDim m_Machine.Images.Justification(size)
        m_Machine.Images.imglstJustification = New ImageList
        m_Machine.Images.imglstJustification.Images.Clear()
        m_Machine.Images.imglstJustification.ImageSize = New Size(32, 32)
        For i = 0 To size Step 1
            m_Machine.Images.Justification(i) = CType(images.GetObject(m_Machine.ParametersValues.Justification(i)), Image)
            m_Machine.Images.imglstJustification.Images.Add(m_Machine.Images.Justification(i))
        Next i

        '#################################################################################################################
        'Cette partie charge les images utilisées pour afficher l'aperçu des directions d'écriture
        size = m_Machine.ParametersValues.WritingDirection.GetUpperBound(0)
        ReDim m_Machine.Images.WritingDirection(size)
        m_Machine.Images.imglstWritingDirection = New ImageList
        m_Machine.Images.imglstWritingDirection.Images.Clear()
        m_Machine.Images.imglstWritingDirection.ImageSize = New Size(32, 32)
        For i = 0 To size Step 1
            m_Machine.Images.WritingDirection(i) = CType(images.GetObject(m_Machine.ParametersValues.WritingDirection(i)), Image)
            m_Machine.Images.imglstWritingDirection.Images.Add(m_Machine.Images.WritingDirection(i))
        Next i

        ' The two slots are fixed rather than taken from parameters: index 0 is the normal image
        ' and index 1 the mirrored one. The list below keeps the same order.
        ReDim m_Machine.Images.DatamatrixOrientation(1)

        m_Machine.Images.DatamatrixOrientation(0) = CType(images.GetObject("NORMAL"), Image)
        m_Machine.Images.DatamatrixOrientation(1) = CType(images.GetObject("MIRRORED"), Image)

        m_Machine.Images.imglstDatamatrixOrientation = New ImageList
        m_Machine.Images.imglstDatamatrixOrientation.Images.Clear()
        m_Machine.Images.imglstDatamatrixOrientation.ImageSize = New Size(32, 32)
        For i = 0 To m_Machine.Images.DatamatrixOrientation.GetUpperBound(0) Step 1
            m_Machine.Images.imglstDatamatrixOrientation.Images.Add(m_Machine.Images.DatamatrixOrientation(i))
        Next i

        ' Fixed pair: index 0 holds the discontinuous image and index 1 the continuous one. The
        ' list built below follows this order.
        ReDim m_Machine.Images.LContinuous(1)

        m_Machine.Images.LContinuous(0) = CType(images.GetObject("LDISCONTINUOUS"), Image)
        m_Machine.Images.LContinuous(1) = CType(images.GetObject("LCONTINUOUS"), Image)

        m_Machine.Images.imglstLContinuous = New ImageList
        m_Machine.Images.imglstLContinuous.Images.Clear()
        m_Machine.Images.imglstLContinuous.ImageSize = New Size(32, 32)
        For i = 0 To m_Machine.Images.LContinuous.GetUpperBound(0) Step 1
            m_Machine.Images.imglstLContinuous.Images.Add(m_Machine.Images.LContinuous(i))
        Next i

        m_Machine.Images.imglstTrigo = New ImageList
        m_Machine.Images.imglstTrigo.Images.Clear()
        m_Machine.Images.imglstTrigo.ImageSize = New Size(32, 32)

        ' The bound comes from Trigo, but the keys are read from TrigoHumanReadable.
        ' TrigoHumanReadable therefore needs at least as many entries as Trigo, or the loop
        ' indexes past its end.
        size = m_Machine.ParametersValues.Trigo.GetUpperBound(0)
        ReDim m_Machine.Images.Trigo(size)
        For i = 0 To size Step 1
            m_Machine.Images.Trigo(i) = CType(images.GetObject(m_Machine.ParametersValues.TrigoHumanReadable(i)), Image)
            m_Machine.Images.imglstTrigo.Images.Add(m_Machine.Images.Trigo(i))
        Next i

        '#################################################################################################################
        'Cette partie charge les images utilisées dans le paramètres d'orientation du texte DMC.

        ReDim m_Machine.Images.DMCTextOrientation(3)
        ' Four fixed slots in steps of 90 degrees, with index 0 for DMC0 through index 3 for
        ' DMC270. The list loop below hard-codes the bound 3 to match the ReDim.
        m_Machine.Images.DMCTextOrientation(0) = CType(images.GetObject("DMC0"), Image)
        m_Machine.Images.DMCTextOrientation(1) = CType(images.GetObject("DMC90"), Image)
        m_Machine.Images.DMCTextOrientation(2) = CType(images.GetObject("DMC180"), Image)
        m_Machine.Images.DMCTextOrientation(3) = CType(images.GetObject("DMC270"), Image)

        m_Machine.Images.imglstDMCOrientation = New ImageList
        m_Machine.Images.imglstDMCOrientation.Images.Clear()
        m_Machine.Images.imglstDMCOrientation.ImageSize = New Size(32, 32)
        For i = 0 To 3 Step 1
            m_Machine.Images.imglstDMCOrientation.Images.Add(m_Machine.Images.DMCTextOrientation(i))
        Next i

        ' These two images are stored only as single fields and are not added to any ImageList.
        m_Machine.Images.DMCAngle = CType(images.GetObject("DMCANGLE"), Image)
        m_Machine.Images.DMCRadius = CType(images.GetObject("DMCRADIUS"), Image)

        m_Machine.Images.imglstCodeType = New ImageList
        m_Machine.Images.imglstCodeType.Images.Clear()
        m_Machine.Images.imglstCodeType.ImageSize = New Size(32, 32)
        size = m_Machine.ParametersValues.CodeType.GetUpperBound(0)
        ' Only datamatrix, QR code and micro QR code entries add an image; any other CodeType
        ' value adds nothing. Then list indices no longer match CodeType indices. For example,
        ' CodeType {DATAMATRIX, other, QRCODE} gives a two-image list with the QR image at index
        ' 1, not 2.
        For i = 0 To size
            ' Each entry is compared with the human-readable form of the code type name, so
            ' ParametersValues.CodeType is expected to hold those strings.
            If m_Machine.ParametersValues.CodeType(i) = CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable) Then
                m_Machine.Images.imglstCodeType.Images.Add(images.GetObject("DMX"))
            ElseIf m_Machine.ParametersValues.CodeType(i) = CODETYPE.QRCODE(RENRENIAWritingMode.HumanReadable) Then
                m_Machine.Images.imglstCodeType.Images.Add(images.GetObject("QRCODE"))
            ElseIf m_Machine.ParametersValues.CodeType(i) = CODETYPE.MQRCODE(RENRENIAWritingMode.HumanReadable) Then
                m_Machine.Images.imglstCodeType.Images.Add(images.GetObject("MQRCODE"))
            End If
        Next i
        '#################################################################################################################
        'Liste déroulante permettant de choisir le sens de rangement du datamatrix
        m_Machine.Images.imglstDatamatrixDirection = New ImageList
        m_Machine.Images.imglstDatamatrixDirection.Images.Clear()
        m_Machine.Images.imglstDatamatrixDirection.ImageSize = New Size(32, 32)
        size = m_Machine.ParametersValues.DatamatrixDirection.GetUpperBound(0)
        ' For datamatrix direction, only the ImageList is filled; no matching image array is kept
        ' on m_Machine.Images.
        For i = 0 To size
            m_Machine.Images.imglstDatamatrixDirection.Images.Add(images.GetObject(m_Machine.ParametersValues.DatamatrixDirection(i)))
        Next

        '#################################################################################################################
        'Cette partie charge la liste déroulante des images utilisée dans le step proposant une pause ou autre. (ZAxisMove)
        size = m_Machine.ParametersValues.ZAxisMove.GetUpperBound(0)
        ' ZAxisMove follows the same pattern as the first sections: its parameter strings are the
        ' keys, and both the array and the list are filled in the same order.
        ReDim m_Machine.Images.ZAxisMove(size)
        m_Machine.Images.imglstZAxis = New ImageList
        m_Machine.Images.imglstZAxis.Images.Clear()
        m_Machine.Images.imglstZAxis.ImageSize = New Size(32, 32)
        For i = 0 To size Step 1
            m_Machine.Images.ZAxisMove(i) = CType(images.GetObject(m_Machine.ParametersValues.ZAxisMove(i)), Image)
            m_Machine.Images.imglstZAxis.Images.Add(m_Machine.Images.ZAxisMove(i))
        Next i

        '#################################################################################################################
        'Cette partie charge la liste déroulante des images utilisée dans le step proposant une gestion des entrées/sorties
        m_Machine.Images.imglstIO = New ImageList
        m_Machine.Images.imglstIO.Images.Clear()
        m_Machine.Images.imglstIO.ImageSize = New Size(32, 32)
        ' The four IO images are added in a fixed order: IOX, IO0, IO1, then IOINVX, at list
        ' indices 0 to 3.
        m_Machine.Images.imglstIO.Images.Add(images.GetObject("IOX"))
        m_Machine.Images.imglstIO.Images.Add(images.GetObject("IO0"))
        m_Machine.Images.imglstIO.Images.Add(images.GetObject("IO1"))
        m_Machine.Images.imglstIO.Images.Add(images.GetObject("IOINVX"))

        ' The rest are single images kept in named fields for direct use, with no list or index
        ' mapping.
        m_Machine.Images.Speeds.SpeedMoveMax = CType(images.GetObject("SPEEDMOVEMAX"), Image)
        m_Machine.Images.Speeds.SpeedMarkMax = CType(images.GetObject("SPEEDMARKMAX"), Image)
        m_Machine.Images.Speeds.Quality = CType(images.GetObject("QUALITY"), Image)
        m_Machine.Images.X = CType(images.GetObject("X"), Image)
        m_Machine.Images.Y = CType(images.GetObject("Y"), Image)
        m_Machine.Images.Height = CType(images.GetObject("HEIGHT"), Image)
        m_Machine.Images.Diameter = CType(images.GetObject("DIAMETER"), Image)
        m_Machine.Images.Radius = CType(images.GetObject("RADIUS"), Image)
        m_Machine.Images.Pause = CType(images.GetObject("PAUSE"), Image)
        m_Machine.Images.Compression = CType(images.GetObject("COMPRESSION"), Image)
        m_Machine.Images.Spacing = CType(images.GetObject("SPACING"), Image)
        m_Machine.Images.Italic = CType(images.GetObject("ITALIC"), Image)
        m_Machine.Images.Strength = CType(images.GetObject("STRENGTH"), Image)
        m_Machine.Images.Angle = CType(images.GetObject("ANGLE"), Image)
        m_Machine.Images.Font = CType(images.GetObject("FONT"), Image)
        m_Machine.Images.CellSize = CType(images.GetObject("CELLSIZE"), Image)

        m_Machine.Images.XRadius = CType(images.GetObject("XRADIUS"), Image)
        m_Machine.Images.YRadius = CType(images.GetObject("YRADIUS"), Image)
        m_Machine.Images.CircleNoAngle = CType(images.GetObject("CIRCLENOANGLE"), Image)
        m_Machine.Images.CircleBeginAngle = CType(images.GetObject("CIRCLEBEGINANGLE"), Image)
        m_Machine.Images.CircleEndAngle = CType(images.GetObject("CIRCLEENDANGLE"), Image)

    End Sub

    ''' <summary>
    ''' Sends "LE REV" first. A reply value of "FF" gives -2 and "0" gives -1. Any other value leads
    ''' to a second query, "LE TYPE", whose value becomes the result. An empty value gives -9999.
    ''' The revision value only decides which path is taken and is never returned as a number.
    ''' </summary>
    Shared Function GetID(ByVal CommunicationPort As Communication.GenericCommunication) As Integer
        Dim temp As String
        Dim result As Integer
        ' The input buffer is emptied before each write so the following read picks up the reply
        ' to this command and not leftover data.
        CommunicationPort.ClearInputBuffer()

        CommunicationPort.WriteWithESCAPE_CR("LE REV", "", False)
        temp = CommunicationPort.ThreadReadUntilCR(1000)
        ' Drops everything up to and including the first '=', so a reply such as "A=7" leaves "7".
        ' If the reply has no '=', IndexOf returns -1 and Remove(0, 0) leaves the text unchanged.
        temp = temp.Remove(0, temp.IndexOf("=") + 1)
        ' The sentinel values are kept as strings so that the shared conversion at the end turns
        ' them into -2 and -1.
        If temp = "FF" Then
            temp = "-2"
        ElseIf temp = "0" Then
            temp = "-1"
        Else
            'le deuxieme code donne le numéro de modèle de la machine (l'id)
            CommunicationPort.ClearInputBuffer()
            CommunicationPort.WriteWithESCAPE_CR("LE TYPE", "", False)
            temp = CommunicationPort.ThreadReadUntilCR(1000)
            ' Only this second reply can become the returned number, after the same strip up to
            ' the first '='.
            temp = temp.Remove(0, temp.IndexOf("=") + 1)
        End If
        ' An empty value, whether from an empty reply or from text that ended at '=', maps to
        ' -9999 instead of being converted.
        If temp = "" Then
            result = -9999
        Else
            ' CInt accepts numeric text such as "12", which gives 12. Text that is not numeric
            ' makes CInt throw an InvalidCastException, and nothing here catches it.
            result = CInt(temp)
        End If
        Return result
    End Function
#End Region


End Class
