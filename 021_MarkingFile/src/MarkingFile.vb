' Switches a marking file's view between a panel of per-type block detail controls and a graphical
' preview, FileGraphics, through the GraphicsMode setter. m_FileStatus is the shared state: it
' carries the activation flag, preview size, scroll position and selected block positions. It is
' handed to the preview on entry and read back on exit. Entering graphics mode detaches the detail
' controls' Paint handlers, configures, loads and shows the preview. Leaving reattaches those
' handlers, carries the preview's selection back, removes the preview and redisplays the chosen
' block. Preview modifications are relayed as FileModified only when SaveOnlyOnModifications is
' set.
Imports CommonStructure
Imports CommonStructure.Graphics
Imports CommonStructure.Views
Imports CommonStructure.MarkingFile.DataMatrix
Imports CommonStructure.MarkingFile.QRCode
Imports CommonStructure.MarkingFile
Imports CTracker.CShape
Imports CTracker.CTracker.Alignment_Direction
Imports BlocksUC5G
Imports BlocksUC5G.CAllBlocksDetails
Imports Datamatrix.Datamatrix.BarcodeType
Imports Datamatrix.Datamatrix
Imports CTracker.CTracker
Imports CTracker
Imports CTracker.CShape.HANDLE_DIRECTION
Imports TFFunctions
Imports TFErrorsHeader
Imports TFZCute.ZCuteModule
Imports TFBaseDao

Partial Public Class MarkingFile
    Inherits UserControl

    ''' <summary>
    ''' Block rows of the file, handed to the preview as its tbData when graphics mode is entered.
    ''' </summary>
    Public tbBlock As DataTable
    Dim m_ZodiacConf As ZodiacConfiguration
    Dim m_ApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' File row whose "FileName" item decides whether a launch code is requested; it is also handed
    ''' to the preview.
    ''' </summary>
    Dim m_dtrFileInformation As DataRow
    Private m_Uc As UCTranslation.Uc
    ''' <summary>
    ''' Shared view state, assigned to FileGraphics.FileStatus in graphics mode; its iBlockPosition
    ''' is updated from the preview's selection when leaving it.
    ''' </summary>
    Private m_FileStatus As StructFileStatus
    ''' <summary>
    ''' Set to True once the preview has been fully set up.
    ''' </summary>
    Dim bGraphicsAlreadyLoaded As Boolean

#Region "Block details user controls declaration"
    ''' <summary>
    ''' The Paint handlers of these six detail controls are detached while the preview is shown and
    ''' reattached in list mode.
    ''' </summary>
    Public WithEvents ctrlLinearBlockDetailsUC5G As CLinearBlockDetailsUC5G
    Public WithEvents ctrlRadialBlockDetailsUC5G As CRadialBlockDetailsUC5G
    Public WithEvents ctrlDatamatrixBlockDetailsUC5G As CDatamatrixBlockDetailsUC5G
    Public WithEvents ctrlCircleBlockDetailsUC5G As CCircleBlockDetailsUC5G
    Public WithEvents ctrlLineBlockDetailsUC5G As CLineBlockDetailsUC5G
    Public WithEvents ctrlDMCBlockDetailsUC5G As CDMCBlockDetailsUC5G
#End Region

    Public WithEvents FileGraphics As Visualization

    Friend WithEvents pnlBlocks As Panel
    Friend WithEvents mnu2DCode As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuDataMatrix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQRCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMicroQRCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridMatrix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuiQRCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFunction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRotaryDevice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZAxis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBlocksOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    Private m_bGraphicsMode As Boolean

    Public Property GraphicsMode() As Boolean
        Get
            Return m_bGraphicsMode
        End Get
        Set(ByVal value As Boolean)
            ' The flag is stored in m_FileStatus before that structure is passed to FileGraphics
            ' below, so the preview receives it as activated.
            m_FileStatus.Graphics.bActivated = value
            m_bGraphicsMode = value
            If m_FileStatus.Graphics.bActivated Then
                ' Each of the six detail controls stops running its own Paint handler while the
                ' preview covers them; the Else branch reattaches the same handlers.
                RemoveHandler ctrlLinearBlockDetailsUC5G.Paint, AddressOf ctrlLinearBlockDetailsUC5G.CLinearBlockDetailsUC5G_Paint

                RemoveHandler ctrlRadialBlockDetailsUC5G.Paint, AddressOf ctrlRadialBlockDetailsUC5G.CRadialBlockDetailsUC5G_Paint

                RemoveHandler ctrlDatamatrixBlockDetailsUC5G.Paint, AddressOf ctrlDatamatrixBlockDetailsUC5G.CDatamatrixBlockDetailsUC5G_Paint

                RemoveHandler ctrlLineBlockDetailsUC5G.Paint, AddressOf ctrlLineBlockDetailsUC5G.CLineBlockDetailsUC5G_Paint

                RemoveHandler ctrlCircleBlockDetailsUC5G.Paint, AddressOf ctrlCircleBlockDetailsUC5G.CCircleBlockDetailsUC5G_Paint

                RemoveHandler ctrlDMCBlockDetailsUC5G.Paint, AddressOf ctrlDMCBlockDetailsUC5G.CDMCBlockDetailsUC5G_Paint

                m_Uc.strCurrentDatabaseKeyValue = ""
                m_Uc.bUserStopDatabaseAccess = False
                Me.AutoScroll = True
                ' The minimum scroll area is 20 wide and as tall as the control, e.g. 20×600 for a
                ' 600-pixel-high control.
                Dim sizeScrollValue As Size
                sizeScrollValue.Width = 20
                sizeScrollValue.Height = Me.Height
                Me.AutoScrollMinSize = sizeScrollValue

                FileGraphics.lblCCUNotConnected.Visible = Not m_Uc.m_Machine.Connected

                FileGraphics.tbData = tbBlock
                FileGraphics.dtrFileInformation = m_dtrFileInformation
                ' When the X4 zoom item is already checked, the zoom-in button starts disabled.
                If FileGraphics.mnuZoomX4.Checked Then
                    FileGraphics.btnZoomIn.Enabled = False
                End If

                ' For these two spec names and these three file names, the prompt repeats while
                ' the entry is empty, which includes Cancel because InputBox returns an empty
                ' string then. m_Uc only receives the configuration if collecting it from the
                ' database succeeds.
                If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
                    Select Case CStr(m_dtrFileInformation.Item("FileName"))
                        Case "BAT_ZA", "BAT_WM", "FLOT"
                            Dim strLaunchCode As String
                            Do
                                strLaunchCode = InputBox("Veuillez saisir un code lancement", "Code lancement")
                            Loop While strLaunchCode = ""
                            If m_ZodiacConf.CollectInformationsFromDatabase(strLaunchCode, False) Then
                                m_Uc.ZodiacConf = m_ZodiacConf
                            End If
                    End Select
                End If
                ' Assigned after the launch-code step and before sizing and loading, so the
                ' preview works on the current status.
                FileGraphics.FileStatus = m_FileStatus

                FileGraphics.Left = 0
                FileGraphics.Top = 0
                ' The preview is at least as large as this control, e.g. iWidth 1500 with Width
                ' 800 gives 1500.
                FileGraphics.Width = Math.Max(m_FileStatus.Graphics.iWidth, Me.Width)
                FileGraphics.Height = Math.Max(m_FileStatus.Graphics.iHeight, Me.Height)
                FileGraphics.LoadMarkingFile()

                FileGraphics.tsPreview.Left = 0
                FileGraphics.pnlProperties.Left = 0

                FileGraphics.Visible = True

                ' Selection is reset to one block: a one-element position array holding the
                ' current block, and a tracker array with upper bound -1, i.e. zero elements,
                ' before that block's parameters are filled in.
                FileGraphics.chkMultiSelection.Checked = False
                m_FileStatus.iSelectedBlocksPositions = New Integer(0) {}
                FileGraphics.SelectedBlocksTrackers = New CTracker.CTracker(-1) {}
                m_FileStatus.iSelectedBlocksPositions(0) = m_FileStatus.iBlockPosition
                FileGraphics.SelectedBlocksPositions = m_FileStatus.iSelectedBlocksPositions
                FileGraphics.FillBlockParams(m_FileStatus.iSelectedBlocksPositions(0))

                Me.Controls.Add(FileGraphics)
                FileGraphics.BringToFront()

                ' The Paint handler is off while the scroll position is set, then attached exactly
                ' once. The stored position is negated (X through Abs, Y through 0 minus Y), e.g.
                ' stored (-120,-340) sets (120,340).
                RemoveHandler FileGraphics.Paint, AddressOf FileGraphics_Paint
                Me.AutoScrollPosition = New System.Drawing.Point(Math.Abs(FileGraphics.FileStatus.Graphics.ptAutoScrollPosition.X), 0 - FileGraphics.FileStatus.Graphics.ptAutoScrollPosition.Y)
                AddHandler FileGraphics.Paint, AddressOf FileGraphics_Paint

                ' Removing first keeps repeated entries from attaching the relay twice.
                RemoveHandler FileGraphics.FileModified, AddressOf FileModifiedInPreview
                If m_ApplicationParameters.SaveOnlyOnModifications Then
                    AddHandler FileGraphics.FileModified, AddressOf FileModifiedInPreview
                End If
                bGraphicsAlreadyLoaded = True

            Else
                ' List mode: the blocks panel fills the control and comes to the front.
                pnlBlocks.Dock = DockStyle.Fill
                pnlBlocks.BringToFront()
                AddHandler ctrlLinearBlockDetailsUC5G.Paint, AddressOf ctrlLinearBlockDetailsUC5G.CLinearBlockDetailsUC5G_Paint

                AddHandler ctrlRadialBlockDetailsUC5G.Paint, AddressOf ctrlRadialBlockDetailsUC5G.CRadialBlockDetailsUC5G_Paint

                AddHandler ctrlDatamatrixBlockDetailsUC5G.Paint, AddressOf ctrlDatamatrixBlockDetailsUC5G.CDatamatrixBlockDetailsUC5G_Paint

                AddHandler ctrlLineBlockDetailsUC5G.Paint, AddressOf ctrlLineBlockDetailsUC5G.CLineBlockDetailsUC5G_Paint

                AddHandler ctrlCircleBlockDetailsUC5G.Paint, AddressOf ctrlCircleBlockDetailsUC5G.CCircleBlockDetailsUC5G_Paint

                AddHandler ctrlDMCBlockDetailsUC5G.Paint, AddressOf ctrlDMCBlockDetailsUC5G.CDMCBlockDetailsUC5G_Paint
                ' The preview's first selected block becomes the current block; if that is -1, the
                ' previous position is kept, e.g. previous 3 with preview selection -1 stays 3.
                Dim iLastBlockPosition As Integer = m_FileStatus.iBlockPosition
                If Not FileGraphics.SelectedBlocksPositions Is Nothing Then
                    m_FileStatus.iBlockPosition = FileGraphics.SelectedBlocksPositions(0)
                End If
                If m_FileStatus.iBlockPosition = -1 Then
                    m_FileStatus.iBlockPosition = iLastBlockPosition
                End If
                ' The preview is taken out of the control tree before the list is refreshed at the
                ' current block.
                Me.Controls.Remove(FileGraphics)
                RefreshFileDisplay(m_FileStatus.iBlockPosition)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Relays the preview's FileModified as this control's own FileModified event.
    ''' </summary>
    Private Sub FileModifiedInPreview()
        RaiseEvent FileModified()
    End Sub

    ''' <summary>
    ''' Events raised by this control to its host; among those shown, only FileModified is raised
    ''' here.
    ''' </summary>
    Public Event FileIndependentMode As FileIndependentModeEventHandler
    Public Event FileReadyToBeMarked As FileReadyToBeMarkedEventHandler
    Public Event FileMarkingLaunched As FileMarkingLaunchedEventHandler
    Public Event FileMarkingPaused As FileMarkingPausedEventHandler
    Public Event FileMarkingResumed As FileMarkingResumedEventHandler
    Public Event FileMarkingStopped As FileMarkingStoppedEventHandler
    Public Event FileMarkingStopAcquited As FileMarkingStopAcquitedEventHandler
    Public Event FileMarked As FileMarkedEventHandler
    Public Event FileModified As FileModifiedEventHandler
    Public Event VisualizationRefresh As VisualizationRefreshEventHandler
    Public Event CloseFile As CloseFileEventHandler
End Class
