''' <summary>
''' ImageList and Image are reference types. Copying this structure shares the same objects, so
''' disposing them through one copy affects every copy.
''' </summary>
Public Structure structImages
    ''' <summary>
    ''' Dim inside a Structure declares Public fields, so any code holding a copy can read or
    ''' replace each list, and each starts as Nothing until assigned.
    ''' </summary>
    Dim imglstBlockType As ImageList
    Dim imglstEffect As ImageList
    Dim imglstRadialEffect As ImageList
    Dim imglstJustification As ImageList
    Dim imglstWritingDirection As ImageList
    Dim imglstDatamatrixOrientation As ImageList
    Dim imglstLContinuous As ImageList
    Dim imglstTrigo As ImageList
    Dim imglstDMCOrientation As ImageList
    Dim imglstZMovement As ImageList
    Dim imglstZScanning As ImageList
    Dim imglstCodeType As ImageList
    Dim imglstDatamatrixDirection As ImageList
    Dim imglstZAxis As ImageList
    Dim imglstIO As ImageList

    ''' <summary>
    ''' Each array member is Nothing until it is filled.
    ''' </summary>
    Dim BlockType() As Image
    Dim X As Image
    Dim Y As Image
    Dim Z As Image
    Dim Height As Image
    Dim Diameter As Image
    Dim Radius As Image
    Dim Font As Image
    Dim Strength As Image
    Dim Angle As Image
    Dim Pause As Image
    ''' <summary>
    ''' An array member must be given an array (ReDim or a new array) before an element is set,
    ''' because setting an element while the member is Nothing throws a NullReferenceException.
    ''' </summary>
    Dim Effect() As Image
    Dim RadialEffect() As Image
    Dim Justification() As Image
    Dim WritingDirection() As Image
    Dim MarkingSense() As Image
    Dim DatamatrixOrientation() As Image
    Dim LContinuous() As Image
    Dim Trigo() As Image
    Dim ZAxisMove() As Image
    Dim DMCAngle As Image
    Dim DMCRadius As Image
    Dim DMCTextOrientation() As Image
    ''' <summary>
    ''' Speeds is a nested structure, so it is copied by value with structImages, and changing
    ''' Speeds.Snail on a copy leaves the other copies' Speeds unchanged.
    ''' </summary>
    Dim Speeds As imgSpeeds
    Dim Compression As Image
    Dim Spacing As Image
    Dim Italic As Image
    Dim CellSize As Image
    Dim XRadius As Image
    Dim YRadius As Image
    Dim CircleNoAngle As Image
    Dim CircleBeginAngle As Image
    Dim CircleEndAngle As Image
End Structure

#Region "Images"
''' <summary>
''' Copies of this structure share the same Image objects but not the fields that refer to them.
''' </summary>
Public Structure imgSpeeds
    Dim SpeedMoveMax As Image
    Dim SpeedMarkMax As Image
    Dim Quality As Image
    Dim Snail As Image
    Dim Rabbit As Image
End Structure
#End Region

#Region "Interface Misc"
''' <summary>
''' Every member is an array of strings that starts as Nothing.
''' </summary>
Public Structure structParametersValues
    ''' <summary>
    ''' Assigning a new array to a member of one copy leaves other copies unchanged, but changing an
    ''' element of an array the copies share is seen through every copy.
    ''' </summary>
    Dim BlockState() As String
    Dim BlockType() As String
    Dim Justification() As String
    Dim WritingDirection() As String
    Dim Effect() As String
    Dim RadialEffect() As String
    Dim ConstantStep() As String
    Dim CircularTextPosition() As String
    Dim CircularTextMarkingDirection() As String
    Dim DatamatrixOrientation() As String
    Dim lContinuous() As String
    Dim Trigo() As String
    Dim TrigoHumanReadable() As String
    Dim DMCTextOrientation() As String
    Dim FigureType() As String
    Dim CodeType() As String
    Dim DatamatrixDirection() As String
    Dim ZAxisMove() As String
    Dim ZMovement() As String
    Dim ZScanning() As String
End Structure
#End Region
