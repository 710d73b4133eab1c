' Manages the block list of a marking file: selecting a block, editing comments, keeping block
' widths in step with the control, moving focus inside the current block, and starting a marking.
' SelectBlock is the core. It collapses the previously selected block, then stretches the new one
' and places the matching detail editor inside the extra height. SelectPrevious and SelectNext
' step through blocks by calling it. The selected index is kept in m_FileStatus.iBlockPosition and
' shared by every routine here. StandardMarking first checks the controller's status over the
' serial link and then hands off to one of two marking routines.
#Region " Imports "


Imports CommonStructure
Imports BlocksUC5G
Imports NorteDor
Imports UCConfiguration
Imports UCTranslation

#End Region

Partial Public Class MarkingFile
    Inherits UserControl

#Region " Fields "

#End Region

#Region " Properties "

    ''' <summary>
    ''' Supplies the translated texts for the message boxes that StandardMarking shows.
    ''' </summary>
    Private Globalizer As CGlobalize

#Region " Data Blocks "

    ''' <summary>
    ''' Editor for function blocks. SelectBlock hides it on every selection and shows it again only
    ''' for FX blocks whose width reaches the screen width.
    ''' </summary>
    Public WithEvents ctrlFunctionsBlockDetailsUC5G As CFunctionsBlockDetailsUC5G

#End Region

#End Region

#Region " Blocks Handling "

    ''' <summary>
    ''' Hides all eight editors first so that at most one is visible after the call. The previous
    ''' block is collapsed to its SmallHeight only when its stored index is within the list.
    ''' </summary>
    Private Sub SelectBlock(ByVal iNumber As Integer)

        ctrlLinearBlockDetailsUC5G.Visible = False
        ctrlRadialBlockDetailsUC5G.Visible = False
        ctrlLogoBlockDetailsUC5G.Visible = False
        ctrlDatamatrixBlockDetailsUC5G.Visible = False
        ctrlCircleBlockDetailsUC5G.Visible = False
        ctrlLineBlockDetailsUC5G.Visible = False
        ctrlDMCBlockDetailsUC5G.Visible = False
        ctrlFunctionsBlockDetailsUC5G.Visible = False

        If m_FileStatus.iBlockPosition > -1 And m_FileStatus.iBlockPosition < Blocks.Count Then
            Blocks(m_FileStatus.iBlockPosition).UnFocusBlock()
            Blocks(m_FileStatus.iBlockPosition).Height = Blocks(m_FileStatus.iBlockPosition).SmallHeight
        End If

        ' Indexes past the end are clamped to the last block. No lower bound is applied here.
        If iNumber >= Blocks.Count Then iNumber = Blocks.Count - 1

        m_FileStatus.iBlockPosition = iNumber
        ' Layout is suspended while the editor is moved and the block resized, so the form is laid
        ' out once at ResumeLayout.
        SuspendLayout()

        Select Case Blocks(m_FileStatus.iBlockPosition).RowOfData("BLOCKTYPE")

            Case BLOCKTYPE.LINEAR
                ' Detail editors are shown only on UC5G units. On other units the block stays
                ' at its small height with no editor. DMC blocks are the only type without
                ' this check.
                If m_Uc.m_Machine.CUGeneration = CUGeneration.UC5G Then
                    ' The editor starts at the block's current bottom edge. The block then grows
                    ' by the editor height plus 10. Example: Top 200, Height 40 and editor Height
                    ' 150 put the editor at 240 and make the block 200 high.
                    ctrlLinearBlockDetailsUC5G.Top = Blocks(m_FileStatus.iBlockPosition).Top + _
                        Blocks(m_FileStatus.iBlockPosition).Height
                    ctrlLinearBlockDetailsUC5G.Left = Blocks(m_FileStatus.iBlockPosition).Left + 1
                    Blocks(m_FileStatus.iBlockPosition).Height += ctrlLinearBlockDetailsUC5G.Height + 10
                    ctrlLinearBlockDetailsUC5G.LoadData(Blocks(m_FileStatus.iBlockPosition).RowOfData)
                    ctrlLinearBlockDetailsUC5G.Visible = True
                End If

            Case BLOCKTYPE.CIRCULAR
                If m_Uc.m_Machine.CUGeneration = CUGeneration.UC5G Then
                    ctrlRadialBlockDetailsUC5G.Top = Blocks(m_FileStatus.iBlockPosition).Top + _
                    Blocks(m_FileStatus.iBlockPosition).Height
                    ctrlRadialBlockDetailsUC5G.Left = Blocks(m_FileStatus.iBlockPosition).Left + 1
                    Blocks(m_FileStatus.iBlockPosition).Height += ctrlRadialBlockDetailsUC5G.Height + 10
                    ctrlRadialBlockDetailsUC5G.LoadData(Blocks(m_FileStatus.iBlockPosition).RowOfData)
                    ctrlRadialBlockDetailsUC5G.Visible = True
                End If

            Case BLOCKTYPE.FIGURE
                If m_Uc.m_Machine.CUGeneration = CUGeneration.UC5G Then

                    ' A figure type other than LOGO, CIRCLE or LINE gets no editor. The block then
                    ' keeps its height and is only focused.
                    Select Case Blocks(m_FileStatus.iBlockPosition).RowOfData("FIGURETYPE")

                        Case "LOGO"
                            ctrlLogoBlockDetailsUC5G.Top = Blocks(m_FileStatus.iBlockPosition).Top + _
                                                                           Blocks(m_FileStatus.iBlockPosition).Height
                            ctrlLogoBlockDetailsUC5G.Left = Blocks(m_FileStatus.iBlockPosition).Left + 1
                            Blocks(m_FileStatus.iBlockPosition).Height += ctrlLogoBlockDetailsUC5G.Height + 10
                            ctrlLogoBlockDetailsUC5G.LoadData(Blocks(m_FileStatus.iBlockPosition).RowOfData)
                            ctrlLogoBlockDetailsUC5G.Visible = True

                        Case "CIRCLE"
                            ctrlCircleBlockDetailsUC5G.Top = Blocks(m_FileStatus.iBlockPosition).Top + _
                                                                           Blocks(m_FileStatus.iBlockPosition).Height
                            ctrlCircleBlockDetailsUC5G.Left = Blocks(m_FileStatus.iBlockPosition).Left + 1
                            Blocks(m_FileStatus.iBlockPosition).Height += ctrlCircleBlockDetailsUC5G.Height + 10
                            ctrlCircleBlockDetailsUC5G.LoadData(Blocks(m_FileStatus.iBlockPosition).RowOfData)
                            ctrlCircleBlockDetailsUC5G.Visible = True

                        Case "LINE"
                            ctrlLineBlockDetailsUC5G.Top = Blocks(m_FileStatus.iBlockPosition).Top + _
                                                                           Blocks(m_FileStatus.iBlockPosition).Height
                            ctrlLineBlockDetailsUC5G.Left = Blocks(m_FileStatus.iBlockPosition).Left + 1
                            Blocks(m_FileStatus.iBlockPosition).Height += ctrlLineBlockDetailsUC5G.Height + 10
                            ctrlLineBlockDetailsUC5G.LoadData(Blocks(m_FileStatus.iBlockPosition).RowOfData)
                            ctrlLineBlockDetailsUC5G.Visible = True

                    End Select
                End If

            Case BLOCKTYPE.CODE2D
                If m_Uc.m_Machine.CUGeneration = CUGeneration.UC5G Then

                    ctrlDatamatrixBlockDetailsUC5G.Top = Blocks(m_FileStatus.iBlockPosition).Top + _
                                                                   Blocks(m_FileStatus.iBlockPosition).Height
                    ctrlDatamatrixBlockDetailsUC5G.Left = Blocks(m_FileStatus.iBlockPosition).Left + 1
                    Blocks(m_FileStatus.iBlockPosition).Height += ctrlDatamatrixBlockDetailsUC5G.Height + 10

                    ' bOnSelection is true only while LoadData runs and is cleared straight after,
                    ' so the editor can tell this load from later changes.
                    ctrlDatamatrixBlockDetailsUC5G.bOnSelection = True
                    ctrlDatamatrixBlockDetailsUC5G.LoadData(Blocks(m_FileStatus.iBlockPosition).RowOfData)
                    ctrlDatamatrixBlockDetailsUC5G.bOnSelection = False
                    ctrlDatamatrixBlockDetailsUC5G.Visible = True

                End If

            Case BLOCKTYPE.FX
                If m_Uc.m_Machine.CUGeneration = CUGeneration.UC5G Then

                    Select Case Blocks(m_FileStatus.iBlockPosition).RowOfData("FUNCTIONTYPE")

                        ' These function types get the current block count before reloading. Their
                        ' block content depends on how many blocks the file holds.
                        Case "DIALOGYESNO", "GOTOBLOCK", "IFFUNCTION", "WAITINPUT", "OFFSET", "VARXY"
                            Blocks(m_FileStatus.iBlockPosition).m_iTotalNumberOfBlocks = NumberOfBlocks
                            Blocks(m_FileStatus.iBlockPosition).LoadData()
                    End Select

                    ' Unlike the other editors, this one is placed without the 1-pixel left offset
                    ' and without the 10-pixel gap. It is sized to iFunctionBlockWidht + 1 and is
                    ' not given the row's data.
                    If iFunctionBlockWidht >= m_ApplicationParameters.ScreenResolution.Width Then
                        ctrlFunctionsBlockDetailsUC5G.Top = Blocks(m_FileStatus.iBlockPosition).Top + Blocks(m_FileStatus.iBlockPosition).Height
                        ctrlFunctionsBlockDetailsUC5G.Left = Blocks(m_FileStatus.iBlockPosition).Left
                        ctrlFunctionsBlockDetailsUC5G.Width = iFunctionBlockWidht + 1
                        Blocks(m_FileStatus.iBlockPosition).Height += ctrlFunctionsBlockDetailsUC5G.Height
                        ctrlFunctionsBlockDetailsUC5G.Visible = True
                    End If

                End If

            ' DMC blocks show their editor whatever the controller generation.
            Case BLOCKTYPE.DMC
                ctrlDMCBlockDetailsUC5G.Top = Blocks(m_FileStatus.iBlockPosition).Top + Blocks(m_FileStatus.iBlockPosition).Height
                ctrlDMCBlockDetailsUC5G.Left = Blocks(m_FileStatus.iBlockPosition).Left + 1
                Blocks(m_FileStatus.iBlockPosition).Height += ctrlDMCBlockDetailsUC5G.Height + 10
                ctrlDMCBlockDetailsUC5G.LoadData(Blocks(m_FileStatus.iBlockPosition).RowOfData)
                ctrlDMCBlockDetailsUC5G.Visible = True
        End Select

        ResumeLayout()
        ' Focus is given only after layout resumes, once the block has its final height.
        Blocks(m_FileStatus.iBlockPosition).FocusBlock()
    End Sub

    Public Sub SelectPrevious()
        ' Does nothing on the first block, so the index never goes below zero.
        If m_FileStatus.iBlockPosition > 0 Then SelectBlock(m_FileStatus.iBlockPosition - 1)
    End Sub

    Public Sub SelectNext()
        ' The next index must stay under both the machine's block limit and the number of rows in
        ' tbBlock.
        If m_FileStatus.iBlockPosition < m_Uc.m_Machine.Block.MaxNumberOfBlocks - 1 _
        AndAlso m_FileStatus.iBlockPosition + 1 < tbBlock.Rows.Count Then
            SelectBlock(m_FileStatus.iBlockPosition + 1)
        End If
    End Sub

    Public Sub ChangeActivation()
        ' In graphics mode the block index comes from FileGraphics instead of this control's own
        ' status.
        Blocks(CInt(IIf(GraphicsMode, FileGraphics.FileStatus.iBlockPosition, m_FileStatus.iBlockPosition))).ChangeActivation()
    End Sub

    Public Sub ChangePause()
        ' Blocks whose function type is VARINPC never have their pause toggled.
        If Blocks(CInt(IIf(GraphicsMode, FileGraphics.FileStatus.iBlockPosition, m_FileStatus.iBlockPosition))).RowOfData("FUNCTIONTYPE") <> "VARINPC" Then
            Blocks(CInt(IIf(GraphicsMode, FileGraphics.FileStatus.iBlockPosition, m_FileStatus.iBlockPosition))).ChangePause()
        End If
    End Sub

    Public Sub EditComments()

    End Sub

    Public Sub EditFileComments()
        ' The dialog opens with the stored file comment. The value is written back only when the
        ' user confirms with OK, and the dialog is disposed in either case.
        Dim frmEdit As New frmComments(CStr(m_dtrFileInformation.Item("FileComments")), False, -1)
        If frmEdit.ShowDialog() = DialogResult.OK Then
            m_dtrFileInformation.Item("FileComments") = frmEdit.Comments
        End If
        frmEdit.Dispose()
    End Sub

    Public Sub SetSpeeds()

    End Sub

    Public Sub AdjustmentWizard()

    End Sub

    Public Sub TextWizard()

    End Sub

    Public Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)

    End Sub

#End Region

#Region " Blocks Behaviour "


    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        ' Keeps every block exactly as wide as this control. Nothing is done before Blocks is
        ' created or while it is empty.
        If Not Blocks Is Nothing AndAlso Blocks.Count > 0 Then
            Dim i As Integer
            For i = 0 To Blocks.Count - 1
                Blocks(i).Width = Width
            Next
        End If
    End Sub

    Public Sub Simulation()

    End Sub

    Public Sub GlobalOffset()

    End Sub

    Public Sub SelectNextBlockControl()
        Try
            If Blocks Is Nothing Then Exit Sub
            If Blocks.Count = 0 Then Exit Sub
            If Blocks(m_FileStatus.iBlockPosition).ActiveControl Is Nothing Then Exit Sub
            ' Moves focus forward among the current block's child controls and wraps at the end.
            ' Any exception is swallowed.
            Blocks(m_FileStatus.iBlockPosition).SelectNextControl(Blocks(m_FileStatus.iBlockPosition).ActiveControl, True, True, True, True)
        Catch
            'tu as perdu le focus...
        End Try
    End Sub

    Public Sub ControlValidation()
        Try
            If Blocks Is Nothing Then Exit Sub
            If Blocks.Count = 0 Then Exit Sub
            If Blocks(m_FileStatus.iBlockPosition).ActiveControl Is Nothing Then Exit Sub
            ' Stepping forward and then back normally returns focus to the starting control.
            ' Leaving it on the way makes the control run its focus-change validation.
            Blocks(m_FileStatus.iBlockPosition).SelectNextControl(Blocks(m_FileStatus.iBlockPosition).ActiveControl, True, True, True, True)
            Blocks(m_FileStatus.iBlockPosition).SelectNextControl(Blocks(m_FileStatus.iBlockPosition).ActiveControl, False, True, True, True)
        Catch
            'tu as perdu le focus...
        End Try
    End Sub


    Public Sub MarkBlock()
        ' Moving focus first makes the control being edited give up focus before the marking data
        ' is handed over.
        SelectNextBlockControl()
        m_Uc.tbDataToMark = tbMarkingData
        m_Uc.InitialisationSequence(m_Uc.m_Machine.OffLimitsControl, m_Uc.m_Machine.CharacterCase, dtrFileInformation)
        ' Marking starts from the selected block's index.
        m_Uc.SendFileAndManageMarking(m_FileStatus.iBlockPosition)
    End Sub

    Public Sub StandardMarking(ByRef ApplicationParameters As ApplicationParameters, ByVal iNumberOfMarkings As Integer, Optional ByVal eSimulationMode As SimulationEnum = SimulationEnum.No, Optional ByVal bProduction As Boolean = False)

        'check PC is slave
        m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("st")
        Dim sLine As String = m_Uc.m_CommunicationPort.ThreadReadUntilCR(500)
        If sLine = "" Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_Uc.m_Machine.Name)
            Exit Sub
        End If

        If m_Uc.m_Machine.bUC8 Then
            ' On UC8 machines, only replies starting with "ST " are checked for controlled mode.
            ' Any other non-empty reply lets the marking go ahead.
            If sLine.StartsWith("ST ") Then
                If Not CommonStructure.StatusIO.ControlledMode(sLine) Then
                    MsgBox(Globalizer.GetString("CCUNotInControlledMode"), MsgBoxStyle.Exclamation, m_Uc.m_Machine.Name)
                    Exit Sub
                End If
            End If
        End If

        ' The routine is chosen from the m_ApplicationParameters field, not from the
        ' ApplicationParameters argument. That argument is only passed on to the chosen routine.
        If m_ApplicationParameters.SpecName = "SP 20152" Then
            StandardMarkingNew(ApplicationParameters, iNumberOfMarkings, eSimulationMode, bProduction)
        Else
            StandardMarkingOld(ApplicationParameters, iNumberOfMarkings, eSimulationMode, bProduction)
        End If

    End Sub

#End Region

End Class
