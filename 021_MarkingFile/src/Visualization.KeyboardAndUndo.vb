' Applies keyboard edits to the blocks of the open marking file and keeps undo, redo and selection
' state in step with them. Visualization_KeyDown turns key combinations into changes on rows of
' m_tbBlocks for every selected block, then marks those blocks modified, repaints and raises
' FileModified. Undo and Redo move whole row snapshots between _alUndo and _alRedo; both insert at
' index 0 and take from index 0, so each list works as a stack, and each call saves the row's
' current values to the other list before overwriting it. The other handlers repaint after events
' from the block dialog, edit a block's text on double-click, set display options at load, and
' reset the selection array when multi-selection is toggled. In iSelectedBlocksPositions, -1 marks
' an empty slot, and every loop over that array skips it.
Option Strict Off
Option Explicit On

Imports CTracker.CTracker
Imports CommonStructure
Imports BlocksUC5G

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' The modifiers are tested in an ElseIf chain: Shift first, then Alt, then Control. A
    ''' combination such as Shift+Ctrl therefore runs only the Shift branch. Keys pressed with no
    ''' modifier do something only for PageUp and PageDown. Nothing runs unless a block is current
    ''' (iBlockPosition &lt;&gt; -1).
    ''' </summary>
    Public Sub Visualization_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'si aucun fichier ouvert, on quitte
        If Me.m_FileStatus.iBlockPosition = -1 Then Exit Sub
        Dim lCount As Integer, bChanges As Boolean, bRedoUndo As Boolean
        Dim sngNewAngleValue As Single
        Dim bAngle As Boolean, bHeight As Boolean, bX As Boolean, bY As Boolean

        ' Works out which properties may be edited. Admin mode allows all four. Otherwise the
        ' operator flags apply, but when ApplyOnFirstBlockOnly is set they apply only while the
        ' current block is at position 0, and on any other block all four are False.
        If Not m_ApplicationParameters.AdminMode Then
            If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                bHeight = m_ApplicationParameters.OperatorAccess.Height
                bAngle = m_ApplicationParameters.OperatorAccess.Angle
                bX = m_ApplicationParameters.OperatorAccess.X
                bY = m_ApplicationParameters.OperatorAccess.Y
            Else
                If m_FileStatus.iBlockPosition = 0 Then
                    bHeight = m_ApplicationParameters.OperatorAccess.Height
                    bAngle = m_ApplicationParameters.OperatorAccess.Angle
                    bX = m_ApplicationParameters.OperatorAccess.X
                    bY = m_ApplicationParameters.OperatorAccess.Y
                Else
                    bHeight = False
                    bAngle = False
                    bX = False
                    bY = False
                End If
            End If
        Else
            bHeight = True
            bAngle = True
            bX = True
            bY = True
        End If

        bChanges = False
        bRedoUndo = False
        ' PageUp and PageDown move the list box selection one step and stay inside 0..Count-1. For
        ' example, PageUp at index 0 gives 0-1 = -1, which fails the > -1 test, so the index stays
        ' at 0. bChanges stays False, so the repaint at the end of the handler does not run for
        ' these keys.
        If Not e.Shift AndAlso Not e.Control AndAlso Not e.Alt Then
            Select Case e.KeyCode
                Case Keys.PageUp
                    If lbBlocks.Visible Then
                        If lbBlocks.SelectedIndex - 1 > -1 Then
                            lbBlocks.SelectedIndex -= 1
                        End If
                    End If
                Case Keys.PageDown
                    If lbBlocks.Visible Then
                        If lbBlocks.SelectedIndex + 1 < lbBlocks.Items.Count Then
                            lbBlocks.SelectedIndex += 1
                        End If
                    End If
            End Select
        ElseIf e.Shift Then
            ' The height permission also covers cell size and circle radius. Shift edits nothing
            ' when it is off.
            If Not bHeight Then Exit Sub
            Select Case e.KeyCode
                Case Keys.Up, Keys.Add
                    For lCount = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                        ' 2D code blocks change their cell size by a fixed 0.01 instead of a
                        ' machine increment. Grid matrix codes, in either writing mode, keep their
                        ' cell size in GMCELLSIZE and all other code types in CELLSIZE.
                        If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 AndAlso m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                            If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                                Select Case m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("CODETYPE")
                                    Case CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable), CODETYPE.GRIDMATRIX(RENRENIAWritingMode.Compact)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("GMCELLSIZE") += 0.01
                                    Case Else
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("CELLSIZE") += 0.01
                                End Select
                            End If
                        Else
                            If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                                ' A circle grows both radii, each by its own axis increment.
                                ' Growth, like the HEIGHT growth below, is applied without
                                ' comparing against any maximum.
                                If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) AndAlso m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("FIGURETYPE") = "CIRCLE" Then
                                    'CERCLE seulement (on peut imaginer une épaisseur de ligne plus tard...)
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("XRADIUS") += m_UC.m_Machine.XRadiusCharacteristics.decIncrement
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("YRADIUS") += m_UC.m_Machine.YRadiusCharacteristics.decIncrement
                                Else
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("HEIGHT") += m_UC.m_Machine.HeightCharacteristics.decIncrement
                                End If
                            End If
                        End If
                    Next
                    ' Set once the key is recognised, even if no selected slot was edited. The
                    ' repaint and FileModified still happen.
                    bChanges = True
                Case Keys.Down, Keys.Subtract
                    For lCount = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                        ' Shrinking a 2D code takes 0.01 off the cell size with no lower-limit
                        ' comparison, unlike the radius and height branches below.
                        If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 AndAlso m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                            If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                                Select Case m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("CODETYPE")
                                        'beta5|18 Aug 2010|Datamatrix |
                                    Case CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable), CODETYPE.GRIDMATRIX(RENRENIAWritingMode.Compact)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("GMCELLSIZE") -= 0.01
                                    Case Else
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("CELLSIZE") -= 0.01
                                End Select
                            End If
                        Else
                            If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                                If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) AndAlso m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("FIGURETYPE") = "CIRCLE" Then
                                    'CERCLE seulement (on peut imaginer une épaisseur de ligne plus tard...)
                                    If (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("XRADIUS") - m_UC.m_Machine.XRadiusCharacteristics.decIncrement >= m_UC.m_Machine.XRadiusCharacteristics.decMinimum) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("XRADIUS") -= m_UC.m_Machine.XRadiusCharacteristics.decIncrement
                                    End If
                                    If (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("YRADIUS") - m_UC.m_Machine.YRadiusCharacteristics.decIncrement >= m_UC.m_Machine.YRadiusCharacteristics.decMinimum) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("YRADIUS") -= m_UC.m_Machine.YRadiusCharacteristics.decIncrement
                                    End If
                                Else
                                    ' Height shrinks under the same rule: the step is refused when
                                    ' height - increment would drop below decMinimum.
                                    If (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("HEIGHT") - m_UC.m_Machine.HeightCharacteristics.decIncrement >= m_UC.m_Machine.HeightCharacteristics.decMinimum) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("HEIGHT") -= m_UC.m_Machine.HeightCharacteristics.decIncrement
                                    End If
                                End If
                            End If
                        End If
                    Next
                    bChanges = True
            End Select
        ElseIf e.Alt Then
            ' Alt+Up/Add or Alt+Down/Subtract computes one new angle from the current block
            ' (iBlockPosition) and writes it to every selected block. All selected blocks
            ' therefore end up at the same angle; they are not each rotated from their own value.
            If Not bAngle Then Exit Sub
            'ALT
            Select Case e.KeyCode
                Case Keys.Up, Keys.Add
                    sngNewAngleValue = m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("ANGLE") + m_UC.m_Machine.AngleCharacteristics.decIncrement
                    bChanges = True
                Case Keys.Down, Keys.Subtract
                    sngNewAngleValue = m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("ANGLE") - m_UC.m_Machine.AngleCharacteristics.decIncrement
                    bChanges = True
            End Select
            If bChanges Then
                ' Brings the result back into [0, 360) with a single correction. For example, 0 -
                ' 5 = -5 becomes 355, and 358 + 5 = 363 becomes 3. A single correction is enough
                ' only while the increment is below 360.
                If sngNewAngleValue < 0 Then
                    sngNewAngleValue = sngNewAngleValue + 360
                ElseIf sngNewAngleValue >= 360 Then
                    sngNewAngleValue = sngNewAngleValue - 360
                End If
                For lCount = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                    If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("ANGLE") = sngNewAngleValue
                Next
            End If
        ElseIf e.Control Then
            ' The first Select handles Control commands. The X and Y Selects after it then run
            ' separately on the same key code. Their keys (Left, Right, Up, Down) are not in the
            ' first Select, so one keypress never triggers both parts.
            Select Case e.KeyCode
                Case Keys.F1
                    Dim iPoint As Integer = 0
                    ' Ctrl+F1 reports a width only in single selection and only for a LINEAR
                    ' block. The width is max X minus min X over the stylus-down path points,
                    ' divided by sngPixelConversion to give millimetres. For example, X values
                    ' 120, 80 and 300 with 10 px per mm give (300-80)/10 = 22.00 mm. The "Fixed"
                    ' format shows two decimals.
                    Dim iPos As Integer = m_FileStatus.iSelectedBlocksPositions(0)
                    Dim iMinX, iMaxX As Integer
                    If Not chkMultiSelection.Checked Then
                        'beta5|15 Jun 2011|Calcul longueur bloc|
                        If iPos <> -1 AndAlso m_tbBlocks.Rows(iPos)("BLOCKTYPE") = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                            'afficher l’épaisseur du block sélectionné
                            iMinX = Block(iPos).PathStylusDown.PathPoints(0).X
                            ' iMinX starts from the first point and iMaxX from 0. Under Option
                            ' Strict Off, each Single X is converted implicitly to Integer.
                            iMaxX = 0
                            For iPoint = 0 To Block(iPos).PathStylusDown.PathPoints.Length - 1
                                If Block(iPos).PathStylusDown.PathPoints(iPoint).X < iMinX Then
                                    iMinX = Block(iPos).PathStylusDown.PathPoints(iPoint).X
                                End If
                                If Block(iPos).PathStylusDown.PathPoints(iPoint).X > iMaxX Then iMaxX = Block(iPos).PathStylusDown.PathPoints(iPoint).X
                            Next
                            MsgBox(Globalizer.GetString("TotalWidthBlock") & vbTab & Format((iMaxX - iMinX) / sngPixelConversion, "Fixed") & " mm", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Globalizer.GetString("Block") & " #" & CStr(iPos + 1) & "-" & m_tbBlocks.Rows(iPos)("LABEL"))
                        End If
                    End If
                Case Keys.Escape
                    If chkMultiSelection.Checked Then
                        ' Escape clears a multi-selection and leaves one empty -1 slot, plus a
                        ' tracker array of one element. In single-selection mode it does nothing.
                        ReDim m_FileStatus.iSelectedBlocksPositions(0)
                        m_FileStatus.iSelectedBlocksPositions(0) = -1
                        ReDim SelectedBlocksTrackers(0)
                        If SelectedBlocksTrackers(0) IsNot Nothing Then SelectedBlocksTrackers(0).ActualAction = ActualActionEnumeration.None
                        Me.Cursor = MyCursors.cursorArrow
                        Me.Refresh()
                    End If
                Case Keys.Add
                    ' Zoom goes through the buttons, so it follows their Enabled state and
                    ' whatever their click handlers do.
                    If btnZoomIn.Enabled Then btnZoomIn.PerformClick()
                Case Keys.Subtract
                    If btnZoomOut.Enabled Then btnZoomOut.PerformClick()
                Case Keys.Z
                    ' Undo and Redo set bRedoUndo, not bChanges. The end of the handler then does
                    ' a full refresh and reloads the parameters of the current block, instead of
                    ' invalidating one region.
                    If _alUndo.Count > 0 Then Undo() : bRedoUndo = True
                Case Keys.Y
                    If _alRedo.Count > 0 Then Redo() : bRedoUndo = True
                Case Keys.G
                    mnuDisplayGrid.PerformClick()
                Case Keys.M
                    ' Toggling the box raises chkMultiSelection_CheckedChanged, which resets or
                    ' seeds the selection array.
                    chkMultiSelection.Checked = Not chkMultiSelection.Checked
            End Select

            If bX Then
                Select Case e.KeyCode
                    Case Keys.Left
                        For lCount = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                                ' A left move is refused when it would take X below 0. For
                                ' example, X = 0.3 with increment 0.5 gives -0.2, so X stays 0.3.
                                ' A right move is refused when the result would pass decMaximum.
                                If Not (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("X") - m_UC.m_Machine.XCharacteristics.decIncrement < 0) Then
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("X") -= m_UC.m_Machine.XCharacteristics.decIncrement
                                End If
                            End If
                        Next
                        bChanges = True
                    Case Keys.Right
                        For lCount = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                                If Not (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("X") + m_UC.m_Machine.XCharacteristics.decIncrement > m_UC.m_Machine.XCharacteristics.decMaximum) Then
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("X") += m_UC.m_Machine.XCharacteristics.decIncrement
                                End If
                            End If
                        Next
                        bChanges = True
                End Select
            End If

            ' bInvertedAxis swaps which key raises Y. With inversion, Up adds the increment and
            ' Down subtracts it; without it, the opposite happens. Either way the result is kept
            ' between 0 and decMaximum.
            If bY Then
                Select Case e.KeyCode
                    Case Keys.Up
                        For lCount = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                                If bInvertedAxis Then
                                    If Not (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("Y") + m_UC.m_Machine.YCharacteristics.decIncrement > m_UC.m_Machine.YCharacteristics.decMaximum) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("Y") += m_UC.m_Machine.YCharacteristics.decIncrement
                                    End If
                                Else
                                    If Not (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("Y") - m_UC.m_Machine.YCharacteristics.decIncrement < 0) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("Y") -= m_UC.m_Machine.YCharacteristics.decIncrement
                                    End If
                                End If
                            End If
                        Next
                        bChanges = True
                    Case Keys.Down
                        For lCount = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                                If bInvertedAxis Then
                                    If Not (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("Y") - m_UC.m_Machine.YCharacteristics.decIncrement < 0) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("Y") -= m_UC.m_Machine.YCharacteristics.decIncrement
                                    End If
                                Else
                                    If Not (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("Y") + m_UC.m_Machine.YCharacteristics.decIncrement > m_UC.m_Machine.YCharacteristics.decMaximum) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(lCount))("Y") += m_UC.m_Machine.YCharacteristics.decIncrement
                                    End If
                                End If
                            End If
                        Next
                        bChanges = True
                End Select
            End If

        End If
        ' rtBounds is overwritten for each selected slot, so only the last selected block's bounds
        ' decide the invalidated rectangle. It is padded by 40 px on every side. For example,
        ' bounds (100, 50, 200, 30) become (60, 10, 280, 110).
        If bChanges Then
            bRefresh = True
            Dim rtBounds As New RectangleF
            Dim rcBloc As Rectangle
            For lCount = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                If m_FileStatus.iSelectedBlocksPositions(lCount) <> -1 Then
                    Me.Block(m_FileStatus.iSelectedBlocksPositions(lCount)).Modified = True
                    rtBounds = Me.Block(m_FileStatus.iSelectedBlocksPositions(lCount)).PathStylusDown.GetBounds()
                End If
            Next

            rcBloc.X = Convert.ToInt32(rtBounds.X) - 40
            rcBloc.Y = Convert.ToInt32(rtBounds.Y) - 40
            rcBloc.Width = Convert.ToInt32(rtBounds.Width) + 80
            rcBloc.Height = Convert.ToInt32(rtBounds.Height) + 80

            Me.Invalidate(rcBloc)
            Me.Refresh()
            ' The parameters panel reloads only if it exists and is visible, so its fields show
            ' the values just changed by the keys.
            If pnlProperties.Visible AndAlso BlockParamsPanel IsNot Nothing Then
                BlockParamsPanel.LoadData()
            End If
            RaiseEvent FileModified()
        ElseIf bRedoUndo Then
            bRefresh = True
            Me.Refresh()
            FillBlockParams(Me.m_FileStatus.iBlockPosition)
            RaiseEvent FileModified()
        End If
    End Sub

    ''' <summary>
    ''' Raised by frmBlock. Marks the current block modified before the repaint, so the drawing is
    ''' rebuilt from the row.
    ''' </summary>
    Private Sub frmBlock_NeedRefresh() Handles frmBlock.NeedRefresh
        bRefresh = True
        Me.Block(Me.m_FileStatus.iBlockPosition).Modified = True
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' DataEvaluation(-1) runs before the block is marked and repainted, so the repaint uses the
    ''' re-evaluated text.
    ''' </summary>
    Private Sub frmBlock_RefreshText() Handles frmBlock.RefreshText
        bRefresh = True
        Me.DataEvaluation(-1)
        Me.Block(Me.m_FileStatus.iBlockPosition).Modified = True
        Me.Refresh()
    End Sub

    Private Sub Visualization_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim rtBounds As New RectangleF
        Dim rcBloc As Rectangle
        If Me.m_FileStatus.iBlockPosition = -1 Then Exit Sub

        ' Only blocks whose TEXTOPENABLED is "YES" can be edited this way. The current text is
        ' passed as the InputBox title, and the default answer is empty. An empty answer (Cancel
        ' or the box closed) keeps the current text.
        If Me.m_tbBlocks.Rows(Me.m_FileStatus.iBlockPosition)("TEXTOPENABLED") = "YES" Then
            Dim strText As String = InputBox("Entrez le nouveau texte:", Me.m_tbBlocks.Rows(Me.m_FileStatus.iBlockPosition)("TEXT"), "")
            If strText <> "" Then Me.m_tbBlocks.Rows(Me.m_FileStatus.iBlockPosition)("TEXT") = strText
            ' These steps run even when the answer was empty and the text did not change. The
            ' block is still marked modified and its padded region invalidated. Invalidate only
            ' queues the repaint; it happens on the next paint.
            bRefresh = True
            Me.Block(Me.m_FileStatus.iBlockPosition).Modified = True
            rtBounds = Me.Block(Me.m_FileStatus.iBlockPosition).PathStylusDown.GetBounds()
            ' Same 40 px padding as in Visualization_KeyDown.
            rcBloc.X = Convert.ToInt32(rtBounds.X) - 40
            rcBloc.Y = Convert.ToInt32(rtBounds.Y) - 40
            rcBloc.Width = Convert.ToInt32(rtBounds.Width) + 80
            rcBloc.Height = Convert.ToInt32(rtBounds.Height) + 80
            Me.Invalidate(rcBloc)
        End If
    End Sub

    Private Sub Visualization_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The menu check is set to the opposite of the stored setting, the toolbar button is made
        ' to match, and then the menu item is clicked. The display option therefore takes whatever
        ' state that click handler produces from this starting value.
        mnuDisplayBlocksNumber.Checked = Not (Me.m_ApplicationParameters.DisplayBlockNumberLabel)
        Me.btnNumberLabel.Checked = mnuDisplayBlocksNumber.Checked
        mnuDisplayBlocksNumber.PerformClick()
        Me.pnlBlockParameters.BackColor = Me.m_ApplicationParameters.MainColor
    End Sub

    ''' <summary>
    ''' The redo snapshot must be taken before the row is overwritten, or the values being undone
    ''' would be lost. NewRow only provides a detached row to hold the ItemArray copy; it is not
    ''' added to the table. For example, if the row's HEIGHT is 5 and the undo entry holds 4,
    ''' afterwards the row holds 4 and the front of _alRedo holds 5.
    ''' </summary>
    Private Sub Undo()
        If _alUndo.Count > 0 Then
            _UndoData = CType(_alUndo.Item(0), structUndo)
            ' _UndoData and _RedoData are shared fields. Each call overwrites them before storing
            ' a copy in the lists.
            _RedoData.iBlockPosition = _UndoData.iBlockPosition
            _RedoData.dtrCurrent = m_tbBlocks.NewRow
            _RedoData.dtrCurrent.ItemArray = m_tbBlocks.Rows(_RedoData.iBlockPosition).ItemArray
            _alRedo.Insert(0, _RedoData)
            m_tbBlocks.Rows(_UndoData.iBlockPosition).ItemArray = _UndoData.dtrCurrent.ItemArray
            _alUndo.RemoveAt(0)
            Block(_UndoData.iBlockPosition).Modified = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Undo. It saves the current row at the front of _alUndo, restores the row from the
    ''' front of _alRedo, then removes that entry. The Modified flag makes the block be rebuilt on
    ''' the next repaint.
    ''' </summary>
    Private Sub Redo()
        If _alRedo.Count > 0 Then
            _RedoData = CType(_alRedo.Item(0), structUndo)
            _UndoData.iBlockPosition = _RedoData.iBlockPosition
            _UndoData.dtrCurrent = m_tbBlocks.NewRow()
            _UndoData.dtrCurrent.ItemArray = m_tbBlocks.Rows(_UndoData.iBlockPosition).ItemArray
            _alUndo.Insert(0, _UndoData)
            m_tbBlocks.Rows(_RedoData.iBlockPosition).ItemArray = _RedoData.dtrCurrent.ItemArray
            _alRedo.RemoveAt(0)
            Block(_RedoData.iBlockPosition).Modified = True
        End If
    End Sub

    ''' <summary>
    ''' The toolbar buttons forward to the menu items, so button and menu run the same handler.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        mnuUndo.PerformClick()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        mnuRedo.PerformClick()
    End Sub

    ''' <summary>
    ''' Sends key-up events from the check box to the control's key handler. M is skipped because
    ''' Ctrl+M would toggle chkMultiSelection a second time.
    ''' </summary>
    Private Sub chkMultiSelection_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode <> Keys.M Then    'beta5 07 Dec 2010 Bug M !
            Call Visualization_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Turning multi-selection off resets the selection to one -1 slot and the trackers to a single
    ''' element. Turning it on shrinks the array to one slot while keeping its first entry, then
    ''' puts the current block there if there is one.
    ''' </summary>
    Private Sub chkMultiSelection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMultiSelection.CheckedChanged
        If Not chkMultiSelection.Checked Then
            ReDim SelectedBlocksTrackers(0)
            ReDim m_FileStatus.iSelectedBlocksPositions(0)
            m_FileStatus.iSelectedBlocksPositions(0) = -1
            Me.Refresh()
        Else
            ReDim Preserve m_FileStatus.iSelectedBlocksPositions(0)
            If m_FileStatus.iBlockPosition <> -1 Then m_FileStatus.iSelectedBlocksPositions(0) = m_FileStatus.iBlockPosition
        End If
    End Sub
End Class
