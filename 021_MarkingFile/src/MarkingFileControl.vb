' Partial UserControl that edits a marking file as a table of blocks, with a detail panel for each
' block type. On load it sets the block row height from the controller generation. On UC5G it also
' creates the detail panels and wires each panel's ValueChanged event to this control's
' ValueChanged. That handler stores the property in a block row, keeps 2D-code height and cell
' size in step, adjusts which fields the panels show and raises FileModified. Menu items funnel
' into AddBlock, and the order dialog replaces tbBlock before redrawing. Other helpers run modal
' selection dialogs over tbBlock, snapshot and restore it, log a port reply to a monthly file and
' copy the marking file beside itself.
Imports System.ComponentModel
Imports System.IO
Imports CommonStructure
Imports BlocksUC5G
Imports TFLogo
Imports TorroZa

Partial Public Class MarkingFile
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Snapshot of tbBlock, filled by SeldelioSaveOriginaltbBlock and copied back by
    ''' SeldelioRestoreOriginaltbBlock. It stays Nothing until the save runs, so the save must come
    ''' before any restore.
    ''' </summary>
    Private Original_tbBlock As DataTable

    ''' <summary>
    ''' Each delegate here takes no arguments, so a handler bound to one receives no data with the
    ''' call.
    ''' </summary>
    Public Delegate Sub CloseFileEventHandler()
    Public Delegate Sub FileIndependentModeEventHandler()
    Public Delegate Sub FileMarkedEventHandler()
    Public Delegate Sub FileMarkingLaunchedEventHandler()
    Public Delegate Sub FileMarkingPausedEventHandler()
    Public Delegate Sub FileMarkingResumedEventHandler()
    Public Delegate Sub FileMarkingStopAcquitedEventHandler()
    Public Delegate Sub FileMarkingStoppedEventHandler()
    Public Delegate Sub FileModifiedEventHandler()
    Public Delegate Sub FileReadyToBeMarkedEventHandler()
    Public Delegate Sub UserStopDatabaseAccessEventHandler()
    Public Delegate Sub VisualizationRefreshEventHandler()
    Public Delegate Sub ZODIAC_IncrementXDCPrintLabelEventHandler()

    ''' <summary>
    ''' Groups one DateTime with its date and time parts, each held as a separate string.
    ''' </summary>
    Private Structure PCDateStruct
        Public PCDate As DateTime
        Public PCDateString As String
        Public PCHour As String
        Public Year As String
        Public Month As String
        Public DayOfMonth As String
        Public WeekOfYear As String
        Public DayOfYear As String
        Public Hours As String
        Public Minutes As String
        Public Seconds As String
    End Structure

    ''' <summary>
    ''' Assign a new value to specified property in the block
    ''' </summary>
    Private Sub ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)

        ' The raw string is stored in the block at the iBlockPosition argument. Every check and
        ' recalculation below instead reads and writes the block at m_FileStatus.iBlockPosition.
        Blocks.Item(iBlockPosition).RowOfData(strProperty) = strValue
        Dim strCELLSIZE As String
        ' logoType keeps its enum default unless a writable logo file is found and read below.
        Dim logoType As TFLogo.CLO3.eLogoType

        Select Case strProperty
            ' All four size properties lead into the same recalculation, which runs only when the
            ' current block's BLOCKTYPE is CODE2D.
            Case "DATAMATRIXDIMENSIONS", "HEIGHT", "CELLSIZE", "GMCELLSIZE"
                If Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("BLOCKTYPE") = BLOCKTYPE.CODE2D Then
                    ' Picks the dimension label for the code type. DATAMATRIX, QRCODE and MQRCODE
                    ' look it up by the block's DATAMATRIXDIMENSIONS value, while IQRCODE and
                    ' GRIDMATRIX always take entry 0.
                    Select Case Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CODETYPE")
                        Case CODETYPE.DATAMATRIX
                            strCELLSIZE = m_Uc.strDatamatrixDimensions(CInt(Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("DATAMATRIXDIMENSIONS")))
                        Case CODETYPE.QRCODE
                            strCELLSIZE = m_Uc.strQRCodeDimensions(CInt(Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("DATAMATRIXDIMENSIONS")))
                        Case CODETYPE.MQRCODE
                            strCELLSIZE = m_Uc.strMQRCodeDimensions(CInt(Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("DATAMATRIXDIMENSIONS")))
                        Case CODETYPE.IQRCODE
                            strCELLSIZE = m_Uc.striQRCodeDimensions(0)
                        Case CODETYPE.GRIDMATRIX
                            strCELLSIZE = m_Uc.strGridMatrixCodeDimensions(0)
                    End Select
                    ' The linked height and cell-size logic runs only for a DATAMATRIXDIMENSIONS
                    ' value above 0 and a code type other than GRIDMATRIX or IQRCODE. A value of
                    ' 0, or either of those two types, goes to the Else branch, where no module
                    ' count is used.
                    If (Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("DATAMATRIXDIMENSIONS") > 0 And Not Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CODETYPE") = CODETYPE.GRIDMATRIX And Not Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CODETYPE") = CODETYPE.IQRCODE) Then
                        ctrlDatamatrixBlockDetailsUC5G.nupCellSize.Enabled = True
                        ctrlDatamatrixBlockDetailsUC5G.Refresh()

                        ' The module count is the number before the first "*" in the dimension
                        ' label; for example, a label "16*16" gives 16. The part before the "*"
                        ' must parse as an integer, or Convert.ToInt32 throws.
                        Dim ReferenceNumberDimensions As Integer = Convert.ToInt32(strCELLSIZE.Split("*")(0).Trim())
                        ' Height and cell size are tied by CELLSIZE = HEIGHT / modules. With 16
                        ' modules, entering HEIGHT 8 sets CELLSIZE to 0.5, and entering CELLSIZE
                        ' 0.5 sets HEIGHT back to 8. strValue is a String, so these divisions and
                        ' products rely on implicit numeric conversion and throw on non-numeric
                        ' text.
                        Select Case strProperty
                            Case "DATAMATRIXDIMENSIONS"
                                ' A dimension change recomputes the cell size from the stored
                                ' height, but only when CELLSIZE already holds a value. A DBNull
                                ' cell size is left as it is.
                                If Not IsDBNull(Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CELLSIZE")) Then
                                    Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CELLSIZE") = Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("HEIGHT") / ReferenceNumberDimensions
                                    ctrlDatamatrixBlockDetailsUC5G.UpdateCellSize(Blocks.Item(m_FileStatus.iBlockPosition).RowOfData)
                                End If
                            Case "HEIGHT"
                                Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CELLSIZE") = (strValue / ReferenceNumberDimensions)
                                ctrlDatamatrixBlockDetailsUC5G.UpdateCellSize(Blocks.Item(m_FileStatus.iBlockPosition).RowOfData)
                            Case "CELLSIZE"
                                Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("HEIGHT") = (strValue * ReferenceNumberDimensions)
                                ' A new HEIGHT here came from the cell size, so the block control
                                ' reloads its row to show it. The other two cases only refresh the
                                ' panel's cell-size field.
                                Blocks.Item(m_FileStatus.iBlockPosition).LoadData()
                        End Select
                    Else

                        ' Without a module count, a dimension or height change simply copies the
                        ' height into CELLSIZE, and GMCELLSIZE is written back as entered.
                        Select Case strProperty
                            Case "DATAMATRIXDIMENSIONS"
                                If Not IsDBNull(Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CELLSIZE")) Then
                                    Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CELLSIZE") = Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("HEIGHT")
                                End If
                            Case "HEIGHT"
                                '=>En cas de 2DCode 5G et MicroQRCode changement de la cellsize
                                Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CELLSIZE") = strValue
                            Case "GMCELLSIZE"
                                'Grid Matrix cellsize
                                Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("GMCELLSIZE") = strValue
                        End Select
                        ' Cell-size entry stays disabled here except for GRIDMATRIX. The panel
                        ' then reloads the whole row so every field shows the values just written.
                        ctrlDatamatrixBlockDetailsUC5G.nupCellSize.Enabled = False
                        If Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CODETYPE") = CODETYPE.GRIDMATRIX Then
                            ctrlDatamatrixBlockDetailsUC5G.nupCellSize.Enabled = True
                        End If
                        ctrlDatamatrixBlockDetailsUC5G.LoadData(Blocks.Item(m_FileStatus.iBlockPosition).RowOfData)
                        ctrlDatamatrixBlockDetailsUC5G.Refresh()

                    End If

                End If
            ' The error-level combo is hidden only for DATAMATRIX, and the cell-size field is
            ' hidden only for IQRCODE.
            Case "CODETYPE"
                If Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("BLOCKTYPE") = BLOCKTYPE.CODE2D Then
                    ctrlDatamatrixBlockDetailsUC5G.cmbQRecLevel.Visible = Not (Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CODETYPE") = CODETYPE.DATAMATRIX)
                    ctrlDatamatrixBlockDetailsUC5G.nupCellSize.Visible = Not (Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("CODETYPE") = CODETYPE.IQRCODE)
                End If
            ' Applies only when both m_Uc.m_Machine.bUC8 and m_Uc.m_Machine.EM are set. The logo
            ' is looked up by name as a .lo3 file under DataPath\Logos\LO3\.
            Case "LOGO"
                If m_Uc.m_Machine.bUC8 AndAlso m_Uc.m_Machine.EM Then
                    Dim strLogoPath As String = m_ApplicationParameters.DataPath & "Logos\LO3\" & strValue & ".lo3"
                    If File.Exists(strLogoPath) Then
                        ' Read-only logo files are not opened, so for them, as for a missing file,
                        ' logoType keeps its default value.
                        If (File.GetAttributes(strLogoPath) And FileAttributes.ReadOnly) <> FileAttributes.ReadOnly Then
                            Dim ReadingFile As New FileStream(strLogoPath, FileMode.Open, FileAccess.Read)
                            ' The whole file is read into memory. It must be at least 38 bytes
                            ' long, or the read of FileData(37) throws.
                            Dim NumBytes As Integer = CInt(ReadingFile.Length)
                            Dim Lecteur As New BinaryReader(ReadingFile)
                            Dim FileData() As Byte = Lecteur.ReadBytes(NumBytes)
                            Lecteur.Close()
                            ReadingFile.Close()
                            logoType = FileData(37)
                        End If
                    End If
                    ' The dot-size field is shown only when the type byte equals
                    ' logoTypeMacroMarking; any other value, including the default, hides it.
                    ctrlLogoBlockDetailsUC5G.cEMParameters.DotmmVisible = (logoType = logoType.logoTypeMacroMarking)
                End If

            ' Choosing CIRCLE or LINE turns on the dot-size field of the matching panel. This code
            ' only ever turns it on, never off.
            Case "FIGURETYPE"
                If m_Uc.m_Machine.bUC8 AndAlso m_Uc.m_Machine.EM Then
                    Select Case strValue
                        Case "CIRCLE"
                            ctrlCircleBlockDetailsUC5G.cEMParameters.DotmmVisible = True
                        Case "LINE"
                            ctrlLineBlockDetailsUC5G.cEMParameters.DotmmVisible = True
                    End Select
                End If
            ' On those machines, TEMPO is set equal to STRENGTH each time STRENGTH changes.
            Case "STRENGTH"
                If m_Uc.m_Machine.bUC8 AndAlso m_Uc.m_Machine.EM Then
                    Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("TEMPO") = Blocks.Item(m_FileStatus.iBlockPosition).RowOfData("STRENGTH")
                End If
        End Select

        ' FileModified is raised for every property change, including properties that none of the
        ' cases above handle.
        RaiseEvent FileModified()

    End Sub
    ''' <summary>
    ''' Stores the value in the block at the given position and raises FileModified. It skips all
    ''' the dependent-field handling that ValueChanged performs.
    ''' </summary>
    Private Sub ValueChangedBlockNumber(ByVal iBlockNumber As Integer, ByVal strProperty As String, ByVal strValue As String)

        Blocks.Item(iBlockNumber).RowOfData(strProperty) = strValue
        RaiseEvent FileModified()

    End Sub


    ''' <summary>
    ''' Loads the same m_dtrFileInformation data into the speed section of six detail panels; the
    ''' DMC and functions panels are not among them. These panels are created only on UC5G, so this
    ''' needs that generation to have loaded.
    ''' </summary>
    Public Sub RefreshCurrentBlockFileSpeed()

        ctrlLinearBlockDetailsUC5G.cSpeeds.LoadData(m_dtrFileInformation)
        ctrlRadialBlockDetailsUC5G.cSpeeds.LoadData(m_dtrFileInformation)
        ctrlLogoBlockDetailsUC5G.cSpeeds.LoadData(m_dtrFileInformation)
        ctrlDatamatrixBlockDetailsUC5G.cSpeeds.LoadData(m_dtrFileInformation)
        ctrlCircleBlockDetailsUC5G.cSpeeds.LoadData(m_dtrFileInformation)
        ctrlLineBlockDetailsUC5G.cSpeeds.LoadData(m_dtrFileInformation)

    End Sub

    ''' <summary>
    ''' A request from any of the seven panels, including the DMC panel, refreshes all six speed
    ''' sections together.
    ''' </summary>
    Private Sub cSpeeds_GetFileSpeeds() Handles _
    ctrlLinearBlockDetailsUC5G.GetFileSpeeds, _
    ctrlRadialBlockDetailsUC5G.GetFileSpeeds, _
    ctrlLogoBlockDetailsUC5G.GetFileSpeeds, _
    ctrlDatamatrixBlockDetailsUC5G.GetFileSpeeds, _
    ctrlCircleBlockDetailsUC5G.GetFileSpeeds, _
        ctrlLineBlockDetailsUC5G.GetFileSpeeds, _
        ctrlDMCBlockDetailsUC5G.GetFileSpeeds

        RefreshCurrentBlockFileSpeed()

    End Sub

    ''' <summary>
    ''' Each panel's request to focus its first control is answered the same way: the block control
    ''' at the current block position takes focus. The handlers below follow the same pattern.
    ''' </summary>
    Private Sub ctrlLinearBlockDetailsUC5G_FocusFirstControlOfBlock() Handles ctrlLinearBlockDetailsUC5G.FocusFirstControlOfBlock

        Me.Blocks.Item(m_FileStatus.iBlockPosition).Focus()

    End Sub
    Private Sub ctrlLogoBlockDetailsUC5G_FocusFirstControlOfBlock() Handles ctrlLogoBlockDetailsUC5G.FocusFirstControlOfBlock

        Me.Blocks.Item(m_FileStatus.iBlockPosition).Focus()

    End Sub
    Private Sub ctrlRadialBlockDetailsUC5G_FocusFirstControlOfBlock() Handles ctrlRadialBlockDetailsUC5G.FocusFirstControlOfBlock

        Me.Blocks.Item(m_FileStatus.iBlockPosition).Focus()

    End Sub
    Private Sub ctrlDatamatrixBlockDetailsUC5G_FocusFirstControlOfBlock() Handles ctrlDatamatrixBlockDetailsUC5G.FocusFirstControlOfBlock

        Me.Blocks.Item(m_FileStatus.iBlockPosition).Focus()

    End Sub
    Private Sub ctrlCircleBlockDetailsUC5G_FocusFirstControlOfBlock() Handles ctrlCircleBlockDetailsUC5G.FocusFirstControlOfBlock

        Me.Blocks.Item(m_FileStatus.iBlockPosition).Focus()

    End Sub
    Private Sub ctrlLineBlockDetailsUC5G_FocusFirstControlOfBlock() Handles ctrlLineBlockDetailsUC5G.FocusFirstControlOfBlock

        Me.Blocks.Item(m_FileStatus.iBlockPosition).Focus()

    End Sub
    Private Sub ctrlDMCBlockDetailsUC5G_FocusFirstControlOfBlock() Handles ctrlDMCBlockDetailsUC5G.FocusFirstControlOfBlock
        Me.Blocks.Item(m_FileStatus.iBlockPosition).Focus()
    End Sub

    ''' <summary>
    ''' Runs when the control loads. It fills the parent and scrolls, then sets the block row height
    ''' to 75 for UC4G or 115 for UC5G; any other generation leaves BlockHeight unchanged.
    ''' </summary>
    Private Sub MarkingFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.Dock = DockStyle.Fill
        Me.AutoScroll = True

        ''''''''''''''''''''''''''''''
        '' Blocks Visualization
        ''''''''''''''''''''''''''''''

        '===> To display all blocks within the screen
        Select Case m_Uc.m_Machine.CUGeneration
            Case CUGeneration.UC4G
                m_ApplicationParameters.BlockCaracteristics.BlockHeight = 75
            ' The detail controls are created only for UC5G. On other generations these fields
            ' stay Nothing, so code that uses them assumes a UC5G machine.
            Case CUGeneration.UC5G
                m_ApplicationParameters.BlockCaracteristics.BlockHeight = 115

                ' Each panel is created with the shared objects and has its ValueChanged wired to
                ' this control. It is added to pnlBlocks unless SpecName equals one specific
                ' value; in that case the panel exists and is wired but is never shown.
                ctrlLinearBlockDetailsUC5G = New BlocksUC5G.CLinearBlockDetailsUC5G(Me.m_Uc, Me.m_ApplicationParameters)
                AddHandler ctrlLinearBlockDetailsUC5G.ValueChanged, AddressOf Me.ValueChanged
                If m_ApplicationParameters.SpecName <> "GALTATO D13186" Then Me.pnlBlocks.Controls.Add(Me.ctrlLinearBlockDetailsUC5G)

                ctrlRadialBlockDetailsUC5G = New BlocksUC5G.CRadialBlockDetailsUC5G(Me.m_Uc, Me.m_ApplicationParameters)
                AddHandler ctrlRadialBlockDetailsUC5G.ValueChanged, AddressOf Me.ValueChanged
                If m_ApplicationParameters.SpecName <> "GALTATO D13186" Then Me.pnlBlocks.Controls.Add(Me.ctrlRadialBlockDetailsUC5G)

                ctrlLogoBlockDetailsUC5G = New BlocksUC5G.CLogoBlockDetailsUC5G(Me.m_Uc, Me.m_ApplicationParameters)
                AddHandler ctrlLogoBlockDetailsUC5G.ValueChanged, AddressOf Me.ValueChanged
                If m_ApplicationParameters.SpecName <> "GALTATO D13186" Then Me.pnlBlocks.Controls.Add(Me.ctrlLogoBlockDetailsUC5G)

                ctrlDatamatrixBlockDetailsUC5G = New BlocksUC5G.CDatamatrixBlockDetailsUC5G(Me.m_Uc, Me.m_ApplicationParameters)
                AddHandler ctrlDatamatrixBlockDetailsUC5G.ValueChanged, AddressOf Me.ValueChanged
                If m_ApplicationParameters.SpecName <> "GALTATO D13186" Then Me.pnlBlocks.Controls.Add(Me.ctrlDatamatrixBlockDetailsUC5G)

                ' The circle, line and functions panels receive m_Uc.m_Machine rather than m_Uc.
                ctrlCircleBlockDetailsUC5G = New BlocksUC5G.CCircleBlockDetailsUC5G(Me.m_Uc.m_Machine, Me.m_ApplicationParameters)
                AddHandler ctrlCircleBlockDetailsUC5G.ValueChanged, AddressOf Me.ValueChanged
                If m_ApplicationParameters.SpecName <> "GALTATO D13186" Then Me.pnlBlocks.Controls.Add(Me.ctrlCircleBlockDetailsUC5G)

                ctrlLineBlockDetailsUC5G = New BlocksUC5G.CLineBlockDetailsUC5G(Me.m_Uc.m_Machine, Me.m_ApplicationParameters)
                AddHandler ctrlLineBlockDetailsUC5G.ValueChanged, AddressOf Me.ValueChanged
                If m_ApplicationParameters.SpecName <> "GALTATO D13186" Then Me.pnlBlocks.Controls.Add(Me.ctrlLineBlockDetailsUC5G)

                ctrlDMCBlockDetailsUC5G = New BlocksUC5G.CDMCBlockDetailsUC5G(Me.m_Uc, Me.m_ApplicationParameters)
                AddHandler ctrlDMCBlockDetailsUC5G.ValueChanged, AddressOf Me.ValueChanged
                If m_ApplicationParameters.SpecName <> "GALTATO D13186" Then Me.pnlBlocks.Controls.Add(Me.ctrlDMCBlockDetailsUC5G)

                ctrlFunctionsBlockDetailsUC5G = New BlocksUC5G.CFunctionsBlockDetailsUC5G(Me.m_Uc.m_Machine, Me.m_ApplicationParameters)
                AddHandler ctrlFunctionsBlockDetailsUC5G.ValueChanged, AddressOf Me.ValueChanged
                If m_ApplicationParameters.SpecName <> "GALTATO D13186" Then Me.pnlBlocks.Controls.Add(Me.ctrlFunctionsBlockDetailsUC5G)
        End Select

    End Sub

    ''' <summary>
    ''' Every menu item adds a block through AddBlock. It passes a BLOCKTYPE value first, a figure
    ''' type second and a CODETYPE value third, with empty strings where a part does not apply. The
    ''' linear item passes an empty block type.
    ''' </summary>
    Private Sub mnuLinear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLinear.Click

        AddBlock("", "", "")

    End Sub
    Private Sub mnuCircular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCircular.Click

        AddBlock(BLOCKTYPE.CIRCULAR, "", "")

    End Sub
    Private Sub mnuLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogo.Click

        AddBlock(BLOCKTYPE.FIGURE, FIGURETYPE.LOGO, "")

    End Sub
    Private Sub mnuCircle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCircle.Click

        AddBlock(BLOCKTYPE.FIGURE, "CIRCLE", "")

    End Sub
    Private Sub mnuLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLine.Click

        AddBlock(BLOCKTYPE.FIGURE, "LINE", "")

    End Sub

    Private Sub mnuDataMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDataMatrix.Click

        AddBlock(BLOCKTYPE.CODE2D, "", CODETYPE.DATAMATRIX)

    End Sub
    Private Sub mnuQRCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQRCode.Click

        AddBlock(BLOCKTYPE.CODE2D, "", CODETYPE.QRCODE)

    End Sub
    Private Sub mnuMicroQRCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMicroQRCode.Click

        AddBlock(BLOCKTYPE.CODE2D, "", CODETYPE.MQRCODE)

    End Sub
    Private Sub mnuGridMatrix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGridMatrix.Click

        AddBlock(BLOCKTYPE.CODE2D, "", CODETYPE.GRIDMATRIX)

    End Sub
    Private Sub mnuiQRCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiQRCode.Click

        AddBlock(BLOCKTYPE.CODE2D, "", CODETYPE.IQRCODE)

    End Sub
    Private Sub mnuFunction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFunction.Click

        AddBlock(BLOCKTYPE.FX, "", "")

    End Sub
    Private Sub mnuRotaryDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRotaryDevice.Click

        AddBlock(BLOCKTYPE.DMC, "", "")

    End Sub

    Private Sub mnuZAxis_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZAxis.Click
        AddBlock(BLOCKTYPE.ZAXIS, "", "")
    End Sub

    ''' <summary>
    ''' The order dialog works on the current tbBlock. Only on OK does its reordered table become
    ''' tbBlock, after which the display is redrawn from block 0; any other result leaves tbBlock
    ''' untouched.
    ''' </summary>
    Private Sub mnuBlocksOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBlocksOrder.Click

        Dim frmBlocksOrder As New frmBlocksOrder(Me.tbBlock)
        If frmBlocksOrder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.tbBlock = frmBlocksOrder.BlocksDataTable
            Me.RefreshFileDisplay(0)
        End If

    End Sub

    Private Sub MibetroLornerenMalaisie_VINAsking()

    End Sub

    Private Sub MibetroLornerenMalaisie_SaveVIN()

        ' Writes the string from m_Uc.instrGetVar(9) to the port, then waits for a CR-terminated
        ' reply with 10000 as the read limit.
        m_Uc.m_CommunicationPort.WriteWithESCAPE_CR(m_Uc.instrGetVar(9), "", False)
        Dim strVINBack As String = m_Uc.m_CommunicationPort.ThreadReadUntilCR(10000)
        ' The VINHISTO folder under the application folder is created on first use, so the
        ' StreamWriter below can open its file.
        If Directory.Exists(Application.StartupPath & "\VINHISTO") = False Then
            Directory.CreateDirectory(Application.StartupPath & "\VINHISTO")
        End If
        ' The file name is the two-digit month followed by the two-digit year, so every reply
        ' within one month goes into the same file. Append mode adds one line per call.
        Dim sw As New StreamWriter(Application.StartupPath & "\VINHISTO\" & Format(Now, "MMyy") & ".txt", True)
        sw.WriteLine(strVINBack)
        sw.Close()

    End Sub

#Region "SELDELIO VDSI xYZ"

#Region "Parameter Query"

    ''' <summary>
    ''' Created once and kept for reuse; later calls only hand it the current tbBlock before showing
    ''' it again.
    ''' </summary>
    Private SeldelioManualInput As TorroZa.frmSeldelioManualMode

    ''' <summary>
    ''' Returns True only when the dialog closes with OK. On first use, if InitForm finds no
    ''' keyword, the user is told and the dialog is disposed and cleared so the next call builds it
    ''' anew; the function then returns False.
    ''' </summary>
    Private Function SeldelioManualMode() As Boolean
        If SeldelioManualInput Is Nothing Then
            SeldelioManualInput = New TorroZa.frmSeldelioManualMode(Me.tbBlock)
            SeldelioManualInput.InitForm()
            If Not SeldelioManualInput.AtLeastOneKeyword Then
                MsgBox("No keyword found in marking program!" & vbCrLf & "Please mark it in standard T500W mode", MsgBoxStyle.Information, "Information")
                SeldelioManualInput.Dispose()
                SeldelioManualInput = Nothing
                Return False
            End If
        Else
            SeldelioManualInput.BlockDataTable = Me.tbBlock
        End If

        If SeldelioManualInput.ShowDialog = Windows.Forms.DialogResult.OK Then Return True Else Return False
    End Function

    Private Sub SeldelioSaveOriginaltbBlock()
        ' DataTable.Copy duplicates structure and rows, so later edits to tbBlock leave the
        ' snapshot unchanged. Restoring copies again, so one snapshot can be restored more than
        ' once.
        Original_tbBlock = Me.tbBlock.Copy
    End Sub
    Private Sub SeldelioRestoreOriginaltbBlock()
        Me.tbBlock = Original_tbBlock.Copy
    End Sub

#End Region

#Region "SN Selection"


    Private SeldelioSNSelection As TorroZa.frmSeldelioODBCMode

    ''' <summary>
    ''' Follows the same reuse pattern as the keyword dialog: built once from tbBlock and given the
    ''' current table on later calls. It returns True only when the dialog closes with OK.
    ''' </summary>
    Private Function SeldelioODBCMode() As Boolean
        If SeldelioSNSelection Is Nothing Then
            SeldelioSNSelection = New TorroZa.frmSeldelioODBCMode(Me.tbBlock)
        Else
            SeldelioSNSelection.BlockDataTable = Me.tbBlock
        End If
        If SeldelioSNSelection.ShowDialog = Windows.Forms.DialogResult.OK Then Return True
        Return False
    End Function

    Private Sub CreateMarkingFileCopyZALNOLIAMarkSN(ByVal strPath As String)
        ' The copy goes in the same folder with "@" in front of the file name; for example,
        ' dir\job.xml gives dir\@job.xml.
        Dim strFileCopyPath As String = Path.GetDirectoryName(strPath) & "\" & "@" & Path.GetFileName(strPath)
        Try
            ' An existing copy is overwritten. Any failure is reported in an error box and is not
            ' passed on to the caller.
            System.IO.File.Copy(strPath, strFileCopyPath, True)
        Catch ex As Exception
            MsgBox("Error on marking file local copy", MsgBoxStyle.Critical, "ZALNOLIA MARKSN")
            Exit Sub
        End Try
    End Sub

#End Region


#End Region

End Class
