' Builds the editing surface for one marking file: a panel of block controls, each bound to one
' row of the block DataTable, kept in step so that row index, Blocks index and the BLOCKPOSITION
' column all agree. The constructor wires up the database, translation handlers and a
' Visualization object that shares the file status and parameters. LoadData must run before
' RefreshFileDisplay or any block operation, because it supplies the block table and the file row
' whose FilePath each new row copies. Insert, repeat and delete shift the BLOCKPOSITION of the
' rows after the affected one and copy the new values onto the matching block controls. In
' graphics mode the current position is first read from FileGraphics.
Imports QualavikUserControls5G
Imports TorroZa5G
Imports NorteDor
Imports System.Runtime.InteropServices
Imports System.IO
Imports QualavikDatabase

Partial Public Class MarkingFile
    Inherits System.Windows.Forms.UserControl

#Region "Events"

    Public Event ZODIAC_IncrementXDCPrintLabel As ZODIAC_IncrementXDCPrintLabelEventHandler
    Public Event UserStopDatabaseAccess As UserStopDatabaseAccessEventHandler

#End Region

    ''' <summary>
    ''' Returns the type name of the focused child inside the currently selected block, or "Details"
    ''' when that block has no active control, so m_FileStatus.iBlockPosition must be a valid index
    ''' into Blocks.
    ''' </summary>
    Public ReadOnly Property ControlFocused() As String
        Get
            If Blocks(m_FileStatus.iBlockPosition).ActiveControl Is Nothing Then
                ControlFocused = "Details"
            Else
                ControlFocused = Blocks(m_FileStatus.iBlockPosition).ActiveControl.GetType.Name
            End If
        End Get
    End Property

    ''' <summary>
    ''' The data tables and adapters are created before InitializeComponent, and the block
    ''' collection only after it, because CBlockCollection needs the pnlBlocks instance that
    ''' InitializeComponent creates.
    ''' </summary>
    Public Sub New(ByVal oUc As UCTranslation.Uc, ByRef ApplicationParams As CommonStructure.ApplicationParameters, ByVal FileStatus As CommonStructure.StructFileStatus, ByRef dtFileVariables As DataTable, ByRef dtFileCounters As DataTable)
        tbBlock = New DataTable
        tbBlockSave = New DataTable
        tbKeysUsed = New DataTable
        daKeysUsed = New OleDb.OleDbDataAdapter
        tbExternalDatabase = New DataTable
        daExternalDatabase = New OleDb.OleDbDataAdapter
        isbVerticalValue = -1
        ' Starts unblocked so that the add, insert and repeat operations, which all test this flag
        ' first, are allowed right away.
        bWaitForBlockCreationCompletion = False
        bGraphicsAlreadyLoaded = False
        Globalizer = New NorteDor.CGlobalize

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Together these styles make the control paint itself into a back buffer, which avoids
        ' flicker when many block controls are redrawn.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)

        Blocks = New BlocksUC5G.CBlockCollection(pnlBlocks)

        m_FileStatus = FileStatus
        m_ApplicationParameters = ApplicationParams

        MyDataBase = New Database.CDatabase(Database.CDatabase.DatabaseConnections(""))

        m_Uc = oUc
        ' Translation handlers are attached only when a translation object was given, so a Nothing
        ' oUc simply skips them.
        If m_Uc IsNot Nothing Then
            DefineCUHandlers()
        End If

        ' These fixed block dimensions overwrite whatever the caller supplied, and they are set
        ' before FileGraphics is built so that Visualization receives them.
        m_ApplicationParameters.BlockCaracteristics.Height = 20
        m_ApplicationParameters.BlockCaracteristics.BlockSmallHeight = 35
        m_ApplicationParameters.BlockCaracteristics.Pitch = 7

        m_dtFileVariables = dtFileVariables
        m_dtFileCounters = dtFileCounters

        images = New System.Resources.ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly())

        FileGraphics = New Visualization(m_Uc, m_ApplicationParameters, m_FileStatus, m_dtFileVariables, m_dtFileCounters)

        Me.BackColor = Color.Snow

        Globalizer.GlobalizeToolStripMenuItem(mnuAddBlock)
        Globalizer.GlobalizeToolStripMenuItem(mnuBlocksOrder)

        ' The panel gets its context menu only for versions strictly above 2.03; for example 2.03
        ' gives no right-click menu and 2.04 does.
        If m_ApplicationParameters.OldT500WVersion > 2.03 Then
            pnlBlocks.ContextMenuStrip = cmsMarkingFile
        End If

    End Sub

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The whole cleanup runs inside a Try with an empty Catch, so an exception while disposing
        ' blocks is swallowed and MyBase.Dispose and GC.Collect still run.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
            ' Dispose all blocks to remove them from event handlers ... wich may crash other blocks uc
            Try
                Dim i As Int32
                For i = 0 To Blocks.Count - 1
                    Blocks(i).Dispose()
                Next
                tbBlock.Dispose()

                Blocks = Nothing
                tbBlock = Nothing

                RemoveCUHandlers()

            Catch
            End Try
        End If
        MyBase.Dispose(disposing)
        GC.Collect()

    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlBlocks = New System.Windows.Forms.Panel()
        Me.cmsMarkingFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLinear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCircular = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShape = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCircle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu2DCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataMatrix = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMicroQRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGridMatrix = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuiQRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRotaryDevice = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZAxis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBlocksOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMarkingFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBlocks
        '
        Me.pnlBlocks.AutoScroll = True
        Me.pnlBlocks.Location = New System.Drawing.Point(0, 0)
        Me.pnlBlocks.Name = "pnlBlocks"
        Me.pnlBlocks.Size = New System.Drawing.Size(56, 48)
        Me.pnlBlocks.TabIndex = 0
        '
        'cmsMarkingFile
        '
        Me.cmsMarkingFile.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsMarkingFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddBlock, Me.ToolStripSeparator1, Me.mnuBlocksOrder})
        Me.cmsMarkingFile.Name = "cmsMarkingFile"
        Me.cmsMarkingFile.Size = New System.Drawing.Size(203, 62)
        '
        'mnuAddBlock
        '
        Me.mnuAddBlock.AccessibleName = "mnuAddBlock"
        Me.mnuAddBlock.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLinear, Me.mnuCircular, Me.mnuShape, Me.mnu2DCode, Me.mnuFunction, Me.mnuRotaryDevice, Me.mnuZAxis})
        Me.mnuAddBlock.Name = "mnuAddBlock"
        Me.mnuAddBlock.Size = New System.Drawing.Size(202, 26)
        Me.mnuAddBlock.Text = "Add a block"
        '
        'mnuLinear
        '
        Me.mnuLinear.AccessibleName = "Linear"
        Me.mnuLinear.Name = "mnuLinear"
        Me.mnuLinear.Size = New System.Drawing.Size(174, 26)
        Me.mnuLinear.Text = "Linear"
        '
        'mnuCircular
        '
        Me.mnuCircular.AccessibleName = "Radial"
        Me.mnuCircular.Name = "mnuCircular"
        Me.mnuCircular.Size = New System.Drawing.Size(174, 26)
        Me.mnuCircular.Text = "Circular"
        '
        'mnuShape
        '
        Me.mnuShape.AccessibleName = "Shape"
        Me.mnuShape.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogo, Me.mnuCircle, Me.mnuLine})
        Me.mnuShape.Name = "mnuShape"
        Me.mnuShape.Size = New System.Drawing.Size(174, 26)
        Me.mnuShape.Text = "Shape"
        '
        'mnuLogo
        '
        Me.mnuLogo.Name = "mnuLogo"
        Me.mnuLogo.Size = New System.Drawing.Size(119, 26)
        Me.mnuLogo.Text = "Logo"
        '
        'mnuCircle
        '
        Me.mnuCircle.AccessibleName = "Circle"
        Me.mnuCircle.Name = "mnuCircle"
        Me.mnuCircle.Size = New System.Drawing.Size(119, 26)
        Me.mnuCircle.Text = "Circle"
        '
        'mnuLine
        '
        Me.mnuLine.AccessibleName = "Line"
        Me.mnuLine.Name = "mnuLine"
        Me.mnuLine.Size = New System.Drawing.Size(119, 26)
        Me.mnuLine.Text = "Line"
        '
        'mnu2DCode
        '
        Me.mnu2DCode.AccessibleName = "2DCode"
        Me.mnu2DCode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDataMatrix, Me.mnuQRCode, Me.mnuMicroQRCode, Me.mnuGridMatrix, Me.mnuiQRCode})
        Me.mnu2DCode.Name = "mnu2DCode"
        Me.mnu2DCode.Size = New System.Drawing.Size(174, 26)
        Me.mnu2DCode.Text = "2D code"
        '
        'mnuDataMatrix
        '
        Me.mnuDataMatrix.Name = "mnuDataMatrix"
        Me.mnuDataMatrix.Size = New System.Drawing.Size(182, 26)
        Me.mnuDataMatrix.Text = "DataMatrix"
        '
        'mnuQRCode
        '
        Me.mnuQRCode.Name = "mnuQRCode"
        Me.mnuQRCode.Size = New System.Drawing.Size(182, 26)
        Me.mnuQRCode.Text = "QRCode"
        '
        'mnuMicroQRCode
        '
        Me.mnuMicroQRCode.Name = "mnuMicroQRCode"
        Me.mnuMicroQRCode.Size = New System.Drawing.Size(182, 26)
        Me.mnuMicroQRCode.Text = "Micro QRCode"
        '
        'mnuGridMatrix
        '
        Me.mnuGridMatrix.Name = "mnuGridMatrix"
        Me.mnuGridMatrix.Size = New System.Drawing.Size(182, 26)
        Me.mnuGridMatrix.Text = "Grid Matrix"
        '
        'mnuiQRCode
        '
        Me.mnuiQRCode.Name = "mnuiQRCode"
        Me.mnuiQRCode.Size = New System.Drawing.Size(182, 26)
        Me.mnuiQRCode.Text = "iQRCode"
        '
        'mnuFunction
        '
        Me.mnuFunction.AccessibleName = "Function"
        Me.mnuFunction.Name = "mnuFunction"
        Me.mnuFunction.Size = New System.Drawing.Size(174, 26)
        Me.mnuFunction.Text = "Function"
        '
        'mnuRotaryDevice
        '
        Me.mnuRotaryDevice.AccessibleName = "RotaryDevice"
        Me.mnuRotaryDevice.Name = "mnuRotaryDevice"
        Me.mnuRotaryDevice.Size = New System.Drawing.Size(174, 26)
        Me.mnuRotaryDevice.Text = "Rotary device"
        '
        'mnuZAxis
        '
        Me.mnuZAxis.AccessibleName = "ZAxis"
        Me.mnuZAxis.Name = "mnuZAxis"
        Me.mnuZAxis.Size = New System.Drawing.Size(174, 26)
        Me.mnuZAxis.Text = "Z Axis"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(199, 6)
        '
        'mnuBlocksOrder
        '
        Me.mnuBlocksOrder.AccessibleName = "BlocksOrder"
        Me.mnuBlocksOrder.Name = "mnuBlocksOrder"
        Me.mnuBlocksOrder.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnuBlocksOrder.Size = New System.Drawing.Size(202, 26)
        Me.mnuBlocksOrder.Text = "Blocks order"
        '
        'MarkingFile
        '
        Me.AutoScroll = True
        Me.Controls.Add(Me.pnlBlocks)
        Me.Name = "MarkingFile"
        Me.Size = New System.Drawing.Size(160, 136)
        Me.cmsMarkingFile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#Region "Standard file management (creation ?...)"

    ''' <summary>
    ''' Stores references only, so tbBlock and tbBlockSimulation are the same DataTable object and
    ''' an edit made through one is seen through the other.
    ''' </summary>
    Public Sub LoadData(ByRef otbBlock As DataTable, ByRef odtrFileInformation As DataRow, Optional ByVal otbBlockSave As DataTable = Nothing)
        tbBlock = otbBlock
        tbBlockSave = otbBlockSave
        tbBlockSimulation = otbBlock
        m_dtrFileInformation = odtrFileInformation
    End Sub

    ''' <summary>
    ''' Rebuilds every block control from the table: it removes them from the last index down so the
    ''' remaining indices stay valid, then inserts one per row in table order. An empty table gets
    ''' one new default block from AddBlock. The panel is hidden while blocks are inserted and shown
    ''' again before the requested block is selected.
    ''' </summary>
    Public Sub RefreshFileDisplay(ByVal iBlockToFocus As Int32)
        Dim i As Int32

        For i = Blocks.Count - 1 To 0 Step -1
            Blocks.Remove(i)
        Next

        If tbBlock.Rows.Count = 0 Then
            AddBlock()
        Else
            pnlBlocks.Visible = False
            BlockInsertion(tbBlock.Rows(0), False, False)
            For i = 1 To tbBlock.Rows.Count - 1
                BlockInsertion(tbBlock.Rows(i), False, False)
            Next
            pnlBlocks.Visible = True
        End If

        SelectBlock(iBlockToFocus)
    End Sub

    ''' <summary>
    ''' Converts one column of every row from millimetres to inches, rounded to 3 decimals; for
    ''' example 10 becomes 0.394. Math.Round uses banker's rounding by default.
    ''' </summary>
    Private Sub Mm2Inch(ByVal strColumnName As String)
        Dim i As Int32
        For i = 0 To tbBlock.Rows.Count - 1
            tbBlock.Rows(i).Item(strColumnName) = Math.Round(tbBlock.Rows(i).Item(strColumnName) / 25.4, 3)
        Next
    End Sub

    ''' <summary>
    ''' Converts inches back to millimetres, rounded to 1 decimal; for example 0.394 gives 10.0076,
    ''' stored as 10.0, so a round trip can drift by the rounding steps.
    ''' </summary>
    Private Sub Inch2Mm(ByVal strColumnName As String)
        Dim i As Int32
        For i = 0 To tbBlock.Rows.Count - 1
            tbBlock.Rows(i).Item(strColumnName) = Math.Round(tbBlock.Rows(i).Item(strColumnName) * 25.4, 1)
        Next
    End Sub

    Private Sub OpenMarkingFile()

    End Sub

    ''' <summary>
    ''' Disposes the control together with all its block controls.
    ''' </summary>
    Public Sub Close()
        Dispose(True)
    End Sub

#End Region

#Region "Block management, do not use directly. To add/remove/... a block call the same function in Bloc class that call the function in m_MarkingFileScreen. This to keep block selected"

    ''' <summary>
    ''' Appends a row whose BLOCKPOSITION is the current row count: with 3 rows the new one gets 3,
    ''' the zero-based end. Block, figure and code types are written only when non-empty, so
    ''' otherwise the columns keep their defaults. The call does nothing while a block creation is
    ''' pending.
    ''' </summary>
    Public Sub AddBlock(Optional ByVal Type As String = "", Optional ByVal FigureType As String = "", Optional ByVal CodeType As String = "")
        Dim NewRow As DataRow

        If Not bWaitForBlockCreationCompletion Then
            NewRow = tbBlock.NewRow
            NewRow("BLOCKPOSITION") = tbBlock.Rows.Count
            NewRow("FILEPATH") = m_dtrFileInformation("FilePath")
            If Type <> "" Then
                NewRow("BLOCKTYPE") = Type
            End If
            If FigureType <> "" Then
                NewRow("FIGURETYPE") = FigureType
            End If
            If CodeType <> "" Then
                NewRow("CODETYPE") = CodeType
            End If

            tbBlock.Rows.Add(NewRow)
            BlockInsertion(NewRow, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Inserts an empty block at the current position and pushes that block and every later one
    ''' down by one. For example, with 4 rows and position 1, the positions of rows 3, 2 and 1
    ''' become 4, 3 and 2, and the new row takes position 1 at index 1. The call is refused while a
    ''' creation is pending or when the machine's block limit is reached.
    ''' </summary>
    Public Sub InsertBlock()
        Dim i As Int32
        Dim NewRow As DataRow

        If Not bWaitForBlockCreationCompletion AndAlso tbBlock.Rows.Count < m_Uc.m_Machine.Block.MaxNumberOfBlocks Then
            If GraphicsMode Then
                m_FileStatus.iBlockPosition = FileGraphics.FileStatus.iBlockPosition
            End If

            'ReOrdonne le nouveau numéro des blocs
            For i = tbBlock.Rows.Count - 1 To m_FileStatus.iBlockPosition Step -1
                tbBlock.Rows(i).Item("BLOCKPOSITION") += 1
            Next

            'Insere le block
            NewRow = tbBlock.NewRow
            NewRow("BLOCKPOSITION") = m_FileStatus.iBlockPosition
            NewRow("FILEPATH") = m_dtrFileInformation("FilePath")
            tbBlock.Rows.InsertAt(NewRow, m_FileStatus.iBlockPosition)

            ' The control at this index is still the previously selected block, so it is unfocused
            ' before the new block takes its place.
            Blocks(m_FileStatus.iBlockPosition).UnFocusBlock()
            BlockInsertion(NewRow, True, False)

            ' After the insertion the control indices line up with the table rows again, so each
            ' shifted control copies its new position from its row.
            For i = Blocks.Count - 1 To m_FileStatus.iBlockPosition Step -1
                Blocks(i).BlockPosition = tbBlock.Rows(i).Item("BLOCKPOSITION")
            Next

            SelectBlock(m_FileStatus.iBlockPosition)
            RefreshNumberOfBlocks()
        End If
    End Sub

    ''' <summary>
    ''' Same as InsertBlock, but the new block goes just after the current one. With 4 rows and
    ''' position 1, rows 3 and 2 become 4 and 3, the new row gets position 2 at index 2, and that
    ''' new block is selected.
    ''' </summary>
    Public Sub InsertBlockOnBottom()
        Dim i As Int32
        Dim NewRow As DataRow

        If Not bWaitForBlockCreationCompletion AndAlso tbBlock.Rows.Count < m_Uc.m_Machine.Block.MaxNumberOfBlocks Then
            If GraphicsMode Then
                m_FileStatus.iBlockPosition = FileGraphics.FileStatus.iBlockPosition
            End If

            'ReOrdonne le nouveau numéro des blocs
            For i = tbBlock.Rows.Count - 1 To m_FileStatus.iBlockPosition + 1 Step -1
                tbBlock.Rows(i).Item("BLOCKPOSITION") += 1
            Next

            'Insere le block
            NewRow = tbBlock.NewRow
            NewRow("BLOCKPOSITION") = m_FileStatus.iBlockPosition + 1
            NewRow("FILEPATH") = m_dtrFileInformation("FilePath")
            tbBlock.Rows.InsertAt(NewRow, m_FileStatus.iBlockPosition + 1)

            Blocks(m_FileStatus.iBlockPosition).UnFocusBlock()
            BlockInsertion(NewRow, True, False)

            For i = Blocks.Count - 1 To m_FileStatus.iBlockPosition + 1 Step -1
                Blocks(i).BlockPosition = tbBlock.Rows(i).Item("BLOCKPOSITION")
            Next

            SelectBlock(m_FileStatus.iBlockPosition + 1)
            RefreshNumberOfBlocks()
        End If
    End Sub

    ''' <summary>
    ''' Duplicates the current row through ItemArray, so every column is copied, then sets the
    ''' copy's position to one past the original. Later rows and their controls are shifted in the
    ''' same loop, before the insertion, while their indices still match.
    ''' </summary>
    Public Sub RepeatBlock()
        Dim NewRow As DataRow

        If Not bWaitForBlockCreationCompletion AndAlso tbBlock.Rows.Count < m_Uc.m_Machine.Block.MaxNumberOfBlocks Then
            If GraphicsMode Then
                m_FileStatus.iBlockPosition = FileGraphics.FileStatus.iBlockPosition
            End If

            NewRow = tbBlock.NewRow
            NewRow.ItemArray = tbBlock.Rows(m_FileStatus.iBlockPosition).ItemArray
            NewRow("BLOCKPOSITION") = tbBlock.Rows(m_FileStatus.iBlockPosition).Item("BLOCKPOSITION") + 1

            For i As Int32 = tbBlock.Rows.Count - 1 To m_FileStatus.iBlockPosition + 1 Step -1
                tbBlock.Rows(i).Item("BLOCKPOSITION") += 1
                Blocks(i).BlockPosition = tbBlock.Rows(i).Item("BLOCKPOSITION")
            Next

            tbBlock.Rows.InsertAt(NewRow, m_FileStatus.iBlockPosition + 1)
            BlockInsertion(NewRow, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Places a copy of the current row at the current index with the original's position, while
    ''' the original and every later row move down by one.
    ''' </summary>
    Public Sub RepeatBlockOnTop()
        Dim NewRow As DataRow

        If Not bWaitForBlockCreationCompletion AndAlso tbBlock.Rows.Count < m_Uc.m_Machine.Block.MaxNumberOfBlocks Then
            If GraphicsMode Then
                m_FileStatus.iBlockPosition = FileGraphics.FileStatus.iBlockPosition
            End If

            NewRow = tbBlock.NewRow
            NewRow.ItemArray = tbBlock.Rows(m_FileStatus.iBlockPosition).ItemArray
            NewRow("BLOCKPOSITION") = tbBlock.Rows(m_FileStatus.iBlockPosition).Item("BLOCKPOSITION")

            Blocks(m_FileStatus.iBlockPosition).UnFocusBlock()

            For i As Int32 = tbBlock.Rows.Count - 1 To m_FileStatus.iBlockPosition Step -1
                tbBlock.Rows(i).Item("BLOCKPOSITION") += 1
                Blocks(i).BlockPosition = tbBlock.Rows(i).Item("BLOCKPOSITION")
            Next

            tbBlock.Rows.InsertAt(NewRow, m_FileStatus.iBlockPosition)
            BlockInsertion(NewRow, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Refuses to delete when only one block exists, so a file always keeps a block. Afterwards it
    ''' selects the same index, which now holds the block that followed.
    ''' </summary>
    Public Sub DeleteBlock()
        If Blocks.Count <> 1 Then
            If GraphicsMode Then
                m_FileStatus.iBlockPosition = FileGraphics.FileStatus.iBlockPosition
            End If

            BlockDeletion(m_FileStatus.iBlockPosition)
            RefreshNumberOfBlocks()
            SelectBlock(m_FileStatus.iBlockPosition)
        End If
    End Sub

    ''' <summary>
    ''' Detaches handlers from the control at the current position and removes it, but removes the
    ''' table row at iNumber, so callers pass the current position. Then it renumbers the rows that
    ''' followed: with 5 rows and block 2 deleted, the rows formerly at positions 3 and 4 are now at
    ''' indices 2 and 3 and get positions 2 and 3.
    ''' </summary>
    Public Sub BlockDeletion(ByVal iNumber As Int32)
        RemoveHandler Blocks(m_FileStatus.iBlockPosition).BlockSelected, AddressOf SelectBlock
        RemoveHandler Blocks(m_FileStatus.iBlockPosition).BlockTypeChanged, AddressOf ChangeBlockType
        RemoveHandler Blocks(m_FileStatus.iBlockPosition).ValueChanged, AddressOf ValueChanged

        'Supprime le bloc
        Blocks.Remove(m_FileStatus.iBlockPosition)
        tbBlock.Rows.Remove(tbBlock.Rows(iNumber))

        'ReOrdonne le nouveau numéro des blocs
        For i As Int32 = iNumber To tbBlock.Rows.Count - 1
            tbBlock.Rows(i).Item("BLOCKPOSITION") -= 1
            Blocks(i).BlockPosition = tbBlock.Rows(i).Item("BLOCKPOSITION")
        Next
    End Sub

    ''' <summary>
    ''' Makes the new row's position the current one, then picks the block class by comparing
    ''' BLOCKTYPE with each type's human-readable name. Figures are further split by FIGURETYPE into
    ''' LOGO, CIRCLE or LINE.
    ''' </summary>
    Private Sub BlockCreation(ByRef MyNewRow As DataRow)
        m_FileStatus.iBlockPosition = MyNewRow("BLOCKPOSITION")

        Dim oBlock As BlocksUC5G.GenBlock = Nothing

        Select Case MyNewRow("BLOCKTYPE")
            Case CommonStructure.BLOCKTYPE.LINEAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                oBlock = New BlocksUC5G.CLinearBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
            Case CommonStructure.BLOCKTYPE.CIRCULAR(CommonStructure.RENRENIAWritingMode.HumanReadable)
                oBlock = New BlocksUC5G.CRadialBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
            Case CommonStructure.BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                Select Case MyNewRow("FIGURETYPE")
                    Case "LOGO"
                        oBlock = New BlocksUC5G.CLogoBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "CIRCLE"
                        oBlock = New BlocksUC5G.CCircleBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "LINE"
                        oBlock = New BlocksUC5G.CLineBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                End Select
            Case CommonStructure.BLOCKTYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)
                oBlock = New BlocksUC5G.CDatamatrixBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
            Case CommonStructure.BLOCKTYPE.DMC(CommonStructure.RENRENIAWritingMode.HumanReadable)
                oBlock = New BlocksUC5G.CDmcBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
            Case CommonStructure.BLOCKTYPE.ZAXIS(CommonStructure.RENRENIAWritingMode.HumanReadable)
                oBlock = New BlocksUC5G.CZAxisBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
        End Select

        ' In a read-only file each block is created disabled, so its fields cannot be edited.
        If m_FileStatus.bReadOnly Then
            oBlock.Enabled = False
        End If

        ' These subscriptions are how a block reports selection, type changes and value edits back
        ' to this control.
        AddHandler oBlock.BlockSelected, AddressOf SelectBlock
        AddHandler oBlock.BlockTypeChanged, AddressOf ChangeBlockType
        AddHandler oBlock.ValueChanged, AddressOf ValueChanged
        AddHandler oBlock.ValueChangedBlockNumber, AddressOf ValueChangedBlockNumber
        AddHandler oBlock.GetNextBlockControl, AddressOf GetDetailsControl

        Blocks.Add(oBlock, -1)
    End Sub

#End Region

End Class
