' Turns rows of the block table into block controls, keeps them in the Blocks collection, and
' stacks them in pnlBlocks in row order. BlockInsertion chooses the control class from BLOCKTYPE,
' and for some types from FIGURETYPE or FUNCTIONTYPE. It wires the control's events back to
' handlers on this control and places it at its BLOCKPOSITION. PasteBlock adds a row built from
' copied values to tbBlock, shifts the positions after it and redraws. ChangeBlockType discards
' the current block's control and builds a new one from the same row.
' bWaitForBlockCreationCompletion is raised while each insertion runs.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Math
Imports System.Drawing.Imaging

Partial Public Class MarkingFile
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Inside PasteBlock this field is hidden by that method's own objCopy parameter.
    ''' </summary>
    Dim objCopy() As Object
    ''' <summary>
    ''' Passed unchanged to every block constructor in BlockInsertion.
    ''' </summary>
    Dim m_dtFileCounters As DataTable
    ''' <summary>
    ''' Set True on entry to BlockInsertion and cleared only as its last step, so it reads True
    ''' while a block is being built and wired.
    ''' </summary>
    Dim bWaitForBlockCreationCompletion As Boolean
    ''' <summary>
    ''' Only the FX branch of BlockInsertion writes this, so it holds the width of the most recently
    ''' created function block.
    ''' </summary>
    Dim iFunctionBlockWidht As Integer
    ''' <summary>
    ''' Indexed by block position; BlockInsertion adds at BLOCKPOSITION and ChangeBlockType removes
    ''' by m_FileStatus.iBlockPosition.
    ''' </summary>
    Dim Blocks As BlocksUC5G.CBlockCollection

#Region "UserControls Declaration"

    ''' <summary>
    ''' Declared WithEvents so its events can be handled with Handles clauses on this control.
    ''' </summary>
    Public WithEvents ctrlLogoBlockDetailsUC5G As BlocksUC5G.CLogoBlockDetailsUC5G
#End Region

#Region "UserControls handling"
    ''' <summary>
    ''' Raised through each block's GetNextBlockControl event; focuses the first visible details
    ''' panel in this fixed order, and does nothing if none is visible.
    ''' </summary>
    Public Sub GetDetailsControl()
        If ctrlLinearBlockDetailsUC5G.Visible Then
            ctrlLinearBlockDetailsUC5G.Focus()
        ElseIf ctrlRadialBlockDetailsUC5G.Visible Then
            ctrlRadialBlockDetailsUC5G.Focus()
        ElseIf ctrlLogoBlockDetailsUC5G.Visible Then
            ctrlLogoBlockDetailsUC5G.Focus()
        ElseIf ctrlDatamatrixBlockDetailsUC5G.Visible Then
            ctrlDatamatrixBlockDetailsUC5G.Focus()
        ElseIf ctrlCircleBlockDetailsUC5G.Visible Then
            ctrlCircleBlockDetailsUC5G.Focus()
        ElseIf ctrlLineBlockDetailsUC5G.Visible Then
            ctrlLineBlockDetailsUC5G.Focus()
        ElseIf ctrlDMCBlockDetailsUC5G.Visible Then
            ctrlDMCBlockDetailsUC5G.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Passing bImmediateRefresh False also forces bSelectBlock False, so a caller adding many rows
    ''' can skip selection and count refresh and do them once afterwards.
    ''' </summary>
    Private Sub BlockInsertion(ByRef MyNewRow As DataRow, Optional ByVal bImmediateRefresh As Boolean = True, Optional ByVal bSelectBlock As Boolean = True)
        bWaitForBlockCreationCompletion = True
        If bImmediateRefresh = False Then bSelectBlock = False

        Dim MyBlock As BlocksUC5G.GenBlock
        Dim idx As Integer
        ' The row's BLOCKPOSITION serves as both the collection index and the reference for the
        ' stacking order below.
        idx = MyNewRow.Item("BLOCKPOSITION")

        ' Every branch uses the same constructor arguments except VARTML, whose constructor takes
        ' no NumberOfBlocks.
        Select Case MyNewRow.Item("BLOCKTYPE")
            Case CommonStructure.BLOCKTYPE.LINEAR
                MyBlock = New BlocksUC5G.CLinearBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
            Case CommonStructure.BLOCKTYPE.CIRCULAR
                MyBlock = New BlocksUC5G.CRadialBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
            Case CommonStructure.BLOCKTYPE.FIGURE
                ' Figure blocks are split further by the FIGURETYPE text.
                Select Case MyNewRow.Item("FIGURETYPE")
                    Case "LOGO"
                        MyBlock = New BlocksUC5G.CLogoBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "CIRCLE"
                        MyBlock = New BlocksUC5G.CCircleBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "LINE"
                        MyBlock = New BlocksUC5G.CLineBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                End Select
            ' Both CODE2D and DATAMATRIX produce a CDatamatrixBlock.
            Case CommonStructure.BLOCKTYPE.CODE2D, CommonStructure.BLOCKTYPE.DATAMATRIX
                MyBlock = New BlocksUC5G.CDatamatrixBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
            Case CommonStructure.BLOCKTYPE.FX
                ' Function blocks are split by the FUNCTIONTYPE text; note that "PNCHUCK" builds a
                ' CDMCChuckBlock.
                Select Case MyNewRow.Item("FUNCTIONTYPE")
                    Case "ADD"
                        MyBlock = New BlocksUC5G.CAddBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "BRANCH"
                        MyBlock = New BlocksUC5G.CBranchBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "CSVLIST"
                        MyBlock = New BlocksUC5G.CCsvListBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "CSVTABLE"
                        MyBlock = New BlocksUC5G.CCsvTableBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "DEFAULTBLOCK"
                        MyBlock = New BlocksUC5G.CDefaultBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "DELAY"
                        MyBlock = New BlocksUC5G.CDelayBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "DIALOGYESNO"
                        MyBlock = New BlocksUC5G.CDialogYesNoBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "PNCHUCK"
                        MyBlock = New BlocksUC5G.CDMCChuckBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "FTPGETFILE"
                        MyBlock = New BlocksUC5G.CFTPGetFileBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "GOTOBLOCK"
                        MyBlock = New BlocksUC5G.CGotoBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "IFFUNCTION"
                        MyBlock = New BlocksUC5G.CIfBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "OFFSET"
                        MyBlock = New BlocksUC5G.COffsetBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "SETOUTPUT"
                        MyBlock = New BlocksUC5G.CSetOutputBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "VARBRANCH"
                        MyBlock = New BlocksUC5G.CVarBranchBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "VARCOUNTER"
                        MyBlock = New BlocksUC5G.CVarCounterBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "VARIN"
                        MyBlock = New BlocksUC5G.CVarInBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "VARINPC"
                        MyBlock = New BlocksUC5G.CVarInPcBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "VAROUT"
                        MyBlock = New BlocksUC5G.CVarOutBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "VARSET"
                        MyBlock = New BlocksUC5G.CVarSetBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "VARTML"
                        MyBlock = New BlocksUC5G.CVarRENRENIABlock(m_Uc, MyNewRow, m_ApplicationParameters, m_dtFileCounters)
                    Case "VARXY"
                        MyBlock = New BlocksUC5G.CVarXYBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "WAITINPUT"
                        MyBlock = New BlocksUC5G.CWaitInputBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                    Case "WRITELINE"
                        MyBlock = New BlocksUC5G.CWriteLineBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
                End Select

                iFunctionBlockWidht = MyBlock.Width

            Case CommonStructure.BLOCKTYPE.DMC
                MyBlock = New BlocksUC5G.CDmcBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
            Case CommonStructure.BLOCKTYPE.ZAXIS
                MyBlock = New BlocksUC5G.CZAxisBlock(m_Uc, MyNewRow, NumberOfBlocks, m_ApplicationParameters, m_dtFileCounters)
        End Select

        ' In a read-only file the block is still created and shown, only disabled.
        If m_FileStatus.bReadOnly Then
            MyBlock.Enabled = False
        End If

        ' Selection, type, value and navigation events come back to this control; ChangeBlockType
        ' later detaches four of these from the old control.
        AddHandler MyBlock.BlockSelected, AddressOf SelectBlock
        AddHandler MyBlock.BlockTypeChanged, AddressOf ChangeBlockType
        AddHandler MyBlock.ValueChanged, AddressOf ValueChanged
        AddHandler MyBlock.GetNextBlockControl, AddressOf GetDetailsControl
        AddHandler MyBlock.ValueChangedBlockNumber, AddressOf ValueChangedBlockNumber

        ' Structural edits requested from inside a block are routed to the add, insert, repeat and
        ' delete handlers.
        AddHandler MyBlock.AddNewBlock, AddressOf AddBlock
        AddHandler MyBlock.InsertNewBlock, AddressOf InsertBlock
        AddHandler MyBlock.RepeatBlock, AddressOf RepeatBlock
        AddHandler MyBlock.Delete, AddressOf DeleteBlock

        With m_ApplicationParameters
            If .AccessParameters.ManagementActivated AndAlso .AdminMode Then
            End If

        End With

        Blocks.Add(MyBlock, idx)
        MyBlock.Dock = DockStyle.Top

        If idx > 0 Then
            ' With DockStyle.Top, the control with the higher child index docks first and sits
            ' higher. Giving the new block the index of block idx-1 pushes that block one step
            ' back, so the new one lands just below it. For example, if idx-1 is at index 3, the
            ' new block takes 3 and idx-1 moves to 4. The call requires both controls to be
            ' children of pnlBlocks.
            pnlBlocks.Controls.SetChildIndex(Blocks.Item(idx), pnlBlocks.Controls.GetChildIndex(Blocks.Item(idx - 1)))
        End If

        If bImmediateRefresh Then
            ' Selection comes before the count refresh; both are skipped when the caller defers
            ' refreshing.
            If bSelectBlock Then SelectBlock(idx)
            RefreshNumberOfBlocks()
        End If

        bWaitForBlockCreationCompletion = False
    End Sub

    ''' <summary>
    ''' Pushes the same total into every block; with 5 blocks, NumberOfBlocks() is called 5 times
    ''' and each block gets 5.
    ''' </summary>
    Private Sub RefreshNumberOfBlocks()
        Dim idx As Integer
        For idx = 0 To Blocks.Count - 1
            Blocks.Item(idx).TotalNumberOfBlocks = NumberOfBlocks()
        Next
    End Sub

    ''' <summary>
    ''' Does nothing when objCopy is Nothing or tbBlock already holds MaxNumberOfBlocks rows.
    ''' </summary>
    Public Sub PasteBlock(ByVal objCopy() As Object, Optional bInsert As Boolean = False)

        If tbBlock.Rows.Count < m_Uc.m_Machine.Block.MaxNumberOfBlocks Then
            If objCopy IsNot Nothing Then
                Dim MyRow As DataRow
                Dim idx As Integer
                MyRow = tbBlock.NewRow
                ' The copied values include the source's BLOCKPOSITION, which is overwritten once
                ' the target position is known.
                MyRow.ItemArray = objCopy

                Dim pos As Integer
                If bInsert = False Then
                    ' The anchor is the selected block, read from FileGraphics when in graphics
                    ' mode. A plain paste goes after it and an insert goes at it. For example, if
                    ' the selected block has BlockPosition 2, a paste uses pos 3 and an insert
                    ' uses pos 2.
                    pos = Blocks.Item(IIf(m_bGraphicsMode = False, m_FileStatus.iBlockPosition, FileGraphics.FileStatus.iBlockPosition)).BlockPosition + 1
                Else
                    pos = Blocks.Item(IIf(m_bGraphicsMode = False, m_FileStatus.iBlockPosition, FileGraphics.FileStatus.iBlockPosition)).BlockPosition
                End If

                ' Walks from the last row down to pos, adding 1 to each BLOCKPOSITION. With 5 rows
                ' and pos 3, rows 4 and 3 become 5 and 4, which leaves position 3 free.
                For idx = tbBlock.Rows.Count - 1 To pos Step -1
                    tbBlock.Rows(idx).Item("BLOCKPOSITION") = tbBlock.Rows(idx).Item("BLOCKPOSITION") + 1
                Next
                MyRow.Item("BLOCKPOSITION") = pos
                ' InsertAt puts the row at the same index as its BLOCKPOSITION, keeping row order
                ' and position values in step.
                tbBlock.Rows.InsertAt(MyRow, pos)

                If bInsert = False Then
                    ' The index passed matches where the pasted row now sits: one past the
                    ' selection for a paste, and the selection's own index for an insert.
                    RefreshFileDisplay(IIf(m_bGraphicsMode = False, m_FileStatus.iBlockPosition + 1, FileGraphics.FileStatus.iBlockPosition + 1))
                Else
                    RefreshFileDisplay(IIf(m_bGraphicsMode = False, m_FileStatus.iBlockPosition, FileGraphics.FileStatus.iBlockPosition))
                End If

                If m_bGraphicsMode Then
                    ' In graphics mode the graphic view reloads the whole file so it also shows
                    ' the new row.
                    FileGraphics.LoadMarkingFile()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works only from m_FileStatus.iBlockPosition, not the graphics-mode position, and rebuilds
    ''' the control from the row at that index. The new class therefore follows whatever type fields
    ''' that row holds now.
    ''' </summary>
    Private Sub ChangeBlockType()
        RemoveHandler Blocks.Item(m_FileStatus.iBlockPosition).BlockSelected, AddressOf SelectBlock
        RemoveHandler Blocks.Item(m_FileStatus.iBlockPosition).BlockTypeChanged, AddressOf ChangeBlockType
        RemoveHandler Blocks.Item(m_FileStatus.iBlockPosition).ValueChanged, AddressOf ValueChanged
        RemoveHandler Blocks.Item(m_FileStatus.iBlockPosition).ValueChangedBlockNumber, AddressOf ValueChangedBlockNumber

        ' The old control must leave the collection first so BlockInsertion can add the new one at
        ' the same index; the default arguments then select it and refresh the counts.
        Blocks.Remove(m_FileStatus.iBlockPosition)
        Dim MyNewRow As DataRow = tbBlock.Rows(m_FileStatus.iBlockPosition)
        BlockInsertion(MyNewRow)
    End Sub

#End Region

End Class
