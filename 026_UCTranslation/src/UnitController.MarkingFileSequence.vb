' Turns the rows of a marking DataTable into an ordered Collection of instruction entries for the
' marking controller. The sequence opens with a program-begin entry and closes with a program-end
' entry. Mark operations also get an entry from instrBackToOriginFromX at both ends. Each active
' row adds a "BB"/"MN" header, then the setting, movement and text entries for its block type. The
' text entries are paired as raw and UnicodeToCCUCode forms. While it runs, the method resets and
' fills shared instance state: LastValues, m_colBlockIndexation, iRS232DataReception,
' strCBVariableFromRS232 and bBlankKeyValue.
Imports System.IO.File
Imports System.IO.Directory
Imports System.Math
Imports TorroZa.TACustomControl
Imports NorteDor.STRTF
Imports CommonStructure.ClassCapacity
Imports CommonStructure.ClassDataPrinter
Imports CommonStructure.ClassMarkingBlockClass
Imports CommonStructure.ClassMarkingBlock
Imports CommonStructure.ClassAutomatic
Imports CommonStructure.ClassPopMessage
Imports CommonStructure.ClassPrintHead
Imports UCTranslation.ClassTimerHMI
Imports System.Security.Cryptography
Imports System.Collections.ObjectModel
Imports CommonStructure.ClassLogo
Imports TFFont.TFFont
Imports System.Data.DataSet
Imports CDMC2

Partial Public MustInherit Class UnitController

    ''' <summary>
    ''' Returns a 1-based Collection whose items are mostly instruction strings, plus two-element
    ''' Object arrays for marked text. With iBlockNumber at -1 every row is processed. Any other
    ''' value processes only the row at that zero-based index, and an index outside the table makes
    ''' Rows() throw.
    ''' </summary>
    Public Overridable Function colMarkingFileSequence(ByVal MarkingData As DataTable, _
                                                ByVal iNumberToAttribute As Integer, _
                                                ByVal Operation As CommonStructure.MachineOperationType, _
                                                Optional ByVal FileUnits As String = "mm", _
                                                Optional ByVal iBlockNumber As Integer = -1) As Collection
        'à la CNC donc en mm dans la tfcommon
        'Génération d une collection de data contenant la sequence de library à l écriture
        Dim LogoType As Byte
        Dim ScriptLine As String
        Dim MarkingEffect As String
        Dim ColInstr As New Collection
        Dim iStartingBlock As Integer
        Dim iEndingBlock As Integer
        Dim iBlockDataIndex As Integer
        Dim DataRow As DataRow

        ' Starting at -1 lets the first DATARECEPTION row raise the counter to 0 and allocate a
        ' fresh one-element array, so values from an earlier call are not kept.
        iRS232DataReception = -1
        strCurrentDatabaseKeyValue = ""
        ' Code run while building the rows can set this flag, and it is checked after each row;
        ' resetting it keeps a previous call from emptying this one.
        bBlankKeyValue = False
        ' Clearing the remembered settings to "" makes the first comparison against each column
        ' differ, so the first active block emits its compression, size, force, position, font and
        ' spacing entries.
        Me.LastValues.Angle = ""
        Me.LastValues.Compression = ""
        Me.LastValues.Font = ""
        Me.LastValues.Height = ""
        Me.LastValues.Italic = ""
        Me.LastValues.Spacing = ""
        Me.LastValues.Stroke = ""
        Me.LastValues.X = ""
        Me.LastValues.Y = ""


        ' Rebuilt on every call so that it lists only the blocks of this sequence.
        m_colBlockIndexation = New Collection

        ' The program-begin entry is item 1, so block positions recorded later always start at 2
        ' or higher.
        ColInstr.Add(Me.instrProgramBegin(iNumberToAttribute))

        If Operation = CommonStructure.MachineOperationType.MarkFile Or Operation = CommonStructure.MachineOperationType.MarkBlock Then
            'Back to origine
            ColInstr.Add(Me.instrBackToOriginFromX)
        End If

        ' Both bounds are inclusive, so an empty table gives the range 0 To -1 and no iterations,
        ' leaving only the opening and closing entries.
        If iBlockNumber = -1 Then
            iStartingBlock = 0
            iEndingBlock = MarkingData.Rows.Count - 1
        Else
            iStartingBlock = iBlockNumber
            iEndingBlock = iBlockNumber
        End If

        For iBlockDataIndex = iStartingBlock To iEndingBlock

            ScriptLine = ""
            ' A new array is created for each row. The Collection keeps a reference to it, and
            ' sharing one array would make every text entry show the last row's text.
            Dim arr(1) As Object

            DataRow = MarkingData.Rows(iBlockDataIndex)

            ' AndAlso stops before STATE is read on a deleted row, since reading a column of a
            ' deleted DataRow throws. Rows whose STATE is not "ON" add nothing, but the blank-key
            ' check below still runs for them.
            If DataRow.RowState <> DataRowState.Deleted AndAlso DataRow("STATE") = "ON" Then 'Only treatment of the Checked Row
                ColInstr.Add("BB")
                ' Records the Collection position of the "BB" just added. With begin at 1 and
                ' back-to-origin at 2, the first block's "BB" is item 3, so 3 is stored.
                m_colBlockIndexation.Add(ColInstr.Count)
                ColInstr.Add("MN")
                ' The "" is written back into the DataTable row itself, so the caller's data is
                ' changed, not only a local copy.
                If DataRow("TEXT") Is DBNull.Value Then DataRow("TEXT") = "" 'evite les erreurs lors du UnicodeToCCUCode

                ' This first Select only builds ScriptLine, the text part of the block. The second
                ' Select below emits the settings and places the text after them.
                Select Case DataRow("BLOCKTYPE")
                    Case CommonStructure.BLOCKTYPE.LINEAR
                        'Writing text

                        If DataRow("TEXTINTERPRETED") = "YES" Then

                            ' A block is a logo when the text before the first form feed is
                            ' exactly "Logo". A text with no form feed is compared as a whole.
                            If (Convert.ToString(DataRow("TEXT")).Split(ControlChars.FormFeed)(0)) = "Logo" Then
                                ' FONT below 100 marks the text as "?" after the direction prefix
                                ' (LogoType 1). FONT 100 or more uses instrLogo with the numeric
                                ' EFFECT (LogoType 2), which later suppresses the font
                                ' instruction.
                                If (Convert.ToInt32(DataRow("FONT"))) < 100 Then
                                    LogoType = 1
                                    ScriptLine = Me.instrDirection(DataRow("EFFECT")) & "?"
                                Else
                                    LogoType = 2
                                    ScriptLine = Me.instrLogo(Convert.ToByte(DataRow("EFFECT")), Convert.ToInt32(DataRow("FONT")))
                                End If
                            Else
                                LogoType = 0
                                ' Interpreted text is parsed into a data collection and rebuilt by
                                ' DataCollectionToString. Raw text goes through UnicodeToCCUCode
                                ' instead.
                                ScriptLine = Me.instrDirection(DataRow("EFFECT")) & DataCollectionToString(CommonStructure.MethodsProvider.GetDataCollectionFromString(DataRow("TEXT"), False), True, False)
                            End If
                        Else
                            LogoType = 0
                            ScriptLine = Me.instrDirection(DataRow("EFFECT")) & UnicodeToCCUCode(DataRow("TEXT"))
                        End If

                    ' Circular blocks ignore the EFFECT column: the direction is always NORMAL and
                    ' instrLogo receives 0.
                    Case CommonStructure.BLOCKTYPE.CIRCULAR
                        'Writing text

                        If DataRow("TEXTINTERPRETED") = "YES" Then
                            If (Convert.ToString(DataRow("TEXT")).Split(ControlChars.FormFeed)(0)) = "Logo" Then
                                If (Convert.ToInt32(DataRow("FONT"))) < 100 Then
                                    LogoType = 1
                                    ScriptLine = Me.instrDirection(CommonStructure.Effect.NORMAL) & "?"
                                Else
                                    LogoType = 2
                                    ScriptLine = Me.instrLogo(0, Convert.ToInt32(DataRow("FONT")))
                                End If
                            Else
                                LogoType = 0
                                ScriptLine = Me.instrDirection(CommonStructure.Effect.NORMAL) & DataCollectionToString(CommonStructure.MethodsProvider.GetDataCollectionFromString(DataRow("TEXT"), False), True, False)
                            End If
                        Else
                            LogoType = 0
                            ScriptLine = Me.instrDirection(CommonStructure.Effect.NORMAL) & UnicodeToCCUCode(DataRow("TEXT"))
                        End If

                    ' Datamatrix text gets no direction prefix, only the InstrDatamatrixMarking
                    ' wrapper.
                    Case CommonStructure.BLOCKTYPE.DATAMATRIX
                        'Writing text

                        If DataRow("TEXTINTERPRETED") = "YES" Then
                            ScriptLine = Me.InstrDatamatrixMarking(DataCollectionToString(CommonStructure.MethodsProvider.GetDataCollectionFromString(DataRow("TEXT"), False), True, False))
                        Else
                            ScriptLine = Me.InstrDatamatrixMarking(DataRow("TEXT"))
                        End If

                    Case CommonStructure.BLOCKTYPE.DMC
                        ' The 90 and 270 cases add the 270 angle entry straight into ColInstr,
                        ' ahead of every setting entry from the second Select. An EFFECT outside
                        ' these four cases leaves MarkingEffect with the value from an earlier DMC
                        ' row in this call, or Nothing if there was none.
                        Select Case DataRow("EFFECT")
                            Case "DMC0"
                                MarkingEffect = CommonStructure.Effect.NORMAL
                            Case "DMC90"
                                'Rotation inverse de 90
                                ColInstr.Add(Me.instrMarkingAngle(270))
                                MarkingEffect = CommonStructure.Effect.NORMAL
                            Case "DMC180"
                                MarkingEffect = CommonStructure.Effect.INVERTED
                            Case "DMC270"
                                'Rotation inverse de 270
                                ColInstr.Add(Me.instrMarkingAngle(270))
                                MarkingEffect = CommonStructure.Effect.INVERTED
                        End Select

                        If DataRow("TEXTINTERPRETED") = "YES" Then
                            ScriptLine = Me.instrDirection(MarkingEffect) & DataCollectionToString(CommonStructure.MethodsProvider.GetDataCollectionFromString(DataRow("TEXT"), False), True, False)
                        Else
                            ScriptLine = Me.instrDirection(MarkingEffect) & DataRow("TEXT")
                        End If

                End Select

                ' Slot 0 keeps the script as built and slot 1 holds its UnicodeToCCUCode
                ' conversion. For DATAMATRIX, DMC and interpreted text, slot 1 is the first
                ' conversion; for raw linear or circular text it is converted a second time.
                arr(0) = ScriptLine
                arr(1) = UnicodeToCCUCode(ScriptLine)

                Select Case DataRow("BLOCKTYPE")
                    Case CommonStructure.BLOCKTYPE.LINEAR

                        ' Each setting is emitted only when its column text differs from the
                        ' remembered LastValues text, so unchanged settings are not repeated.
                        If Me.LastValues.Compression <> Convert.ToString(DataRow("COMPRESSION")) Then ColInstr.Add(Me.instrCompression(DataRow("COMPRESSION")))
                        If Me.LastValues.Italic <> Convert.ToString(DataRow("ITALIC")) Then
                            ' An ITALIC value of 0 emits nothing, even when it differs from the
                            ' remembered value. A nonzero value emits "SM1" followed by the
                            ' inclination entry.
                            If DataRow("ITALIC") <> 0 Then
                                ColInstr.Add("SM1") 'deactivate italic instruction
                                ColInstr.Add(Me.instrInclination(DataRow("ITALIC")))
                            End If
                        End If
                        If Me.LastValues.Height <> Convert.ToString(DataRow("HEIGHT")) Then
                            ColInstr.Add(Me.instrSize(DataRow("HEIGHT")))
                        End If

                        ' For mark operations the row's STRENGTH is used when it has changed.
                        ' Every other operation adds instrForce(-1) for every such block, whatever
                        ' its STRENGTH.
                        If Operation = CommonStructure.MachineOperationType.MarkFile Or Operation = CommonStructure.MachineOperationType.MarkBlock Then
                            If Me.LastValues.Stroke <> Convert.ToString(DataRow("STRENGTH")) Then
                                ColInstr.Add(Me.instrForce(CInt(DataRow("STRENGTH"))))
                            End If
                        Else
                            ColInstr.Add(Me.instrForce(-1))
                        End If
                        ' A change in either coordinate alone is enough to emit the absolute move
                        ' to both.
                        If Me.LastValues.X <> Convert.ToString(DataRow("X")) Or Me.LastValues.Y <> Convert.ToString(DataRow("Y")) Then
                            ColInstr.Add(Me.instrAbsoluteXYMoving(DataRow("X"), DataRow("Y"), "mm"))
                        End If

                        If Me.LastValues.Font <> Convert.ToString(DataRow("FONT")) Then
                            ' LogoType 2 (FONT 100 or more) emits no font instruction.
                            If LogoType <= 1 Then ColInstr.Add(Me.instrFont(DataRow("FONT")))
                        End If
                        If Me.LastValues.Spacing <> Convert.ToString(DataRow("SPACING")) Then ColInstr.Add(Me.instrSpacing(CSng(DataRow("SPACING"))))

                        ' Angle 0 never produces an entry, so a block at 0 after an angled block
                        ' adds no angle instruction.
                        If Me.LastValues.Angle <> Convert.ToString(DataRow("ANGLE")) And DataRow("ANGLE") <> 0 Then ColInstr.Add(Me.instrMarkingAngle(DataRow("ANGLE")))
                        ' DirectCast needs JUSTIFICATION to hold a String; any other stored type
                        ' throws InvalidCastException.
                        If DirectCast(DataRow("JUSTIFICATION"), String) = CommonStructure.Justification.CENTER Then ColInstr.Add("CA") 'Centered
                        ' The text pair is added last, so it follows every setting chosen for this
                        ' block.
                        ColInstr.Add(arr)

                    Case CommonStructure.BLOCKTYPE.CIRCULAR
                        If Me.LastValues.Compression <> Convert.ToString(DataRow("COMPRESSION")) Then ColInstr.Add(Me.instrCompression(DataRow("COMPRESSION")))
                        If Me.LastValues.Italic <> Convert.ToString(DataRow("ITALIC")) Then
                            If DataRow("ITALIC") <> 0 Then
                                ColInstr.Add("SM1") 'deactivate italic instruction
                                ColInstr.Add(Me.instrInclination(DataRow("ITALIC")))
                            End If
                        End If
                        If Me.LastValues.Height <> Convert.ToString(DataRow("HEIGHT")) Then
                            ColInstr.Add(Me.instrSize(DataRow("HEIGHT")))
                        End If

                        If Operation = CommonStructure.MachineOperationType.MarkFile Or Operation = CommonStructure.MachineOperationType.MarkBlock Then
                            If Me.LastValues.Stroke <> Convert.ToString(DataRow("STRENGTH")) Then
                                ColInstr.Add(Me.instrForce(CInt(DataRow("STRENGTH"))))
                            End If
                        Else
                            ColInstr.Add(Me.instrForce(-1))
                        End If
                        If Me.LastValues.Font <> Convert.ToString(DataRow("FONT")) Then ColInstr.Add(Me.instrFont(DataRow("FONT")))
                        If Me.LastValues.Spacing <> Convert.ToString(DataRow("SPACING")) Then ColInstr.Add(Me.instrSpacing(CSng(DataRow("SPACING"))))

                        ' The radius is half the DIAMETER column: 40 gives 20. The centre comes
                        ' from X and Y here, so circular blocks get no separate absolute move.
                        ColInstr.Add(Me.instrCircularMarking(DataRow("X"), DataRow("Y"), DataRow("DIAMETER") / 2, DataRow("ANGLE"), 1, DataRow("TRIGO"), 1, 1, 100))
                        If DirectCast(DataRow("JUSTIFICATION"), String) = CommonStructure.Justification.CENTER Then ColInstr.Add("CA") 'Centered
                        ColInstr.Add(arr)


                    Case CommonStructure.BLOCKTYPE.DATAMATRIX

                        If Me.LastValues.Height <> Convert.ToString(DataRow("HEIGHT")) Then
                            ColInstr.Add(Me.instrSize(DataRow("HEIGHT")))
                        End If

                        If Operation = CommonStructure.MachineOperationType.MarkFile Or Operation = CommonStructure.MachineOperationType.MarkBlock Then
                            If Me.LastValues.Stroke <> Convert.ToString(DataRow("STRENGTH")) Then
                                ColInstr.Add(Me.instrForce(CInt(DataRow("STRENGTH"))))
                            End If
                        Else
                            ColInstr.Add(Me.instrForce(-1))
                        End If

                        If Me.LastValues.X <> Convert.ToString(DataRow("X")) Or Me.LastValues.Y <> Convert.ToString(DataRow("Y")) Then
                            ColInstr.Add(Me.instrAbsoluteXYMoving(DataRow("X"), DataRow("Y"), "mm"))
                        End If

                        ' The dimension text must have the form "a*b". "12*36" splits into "12"
                        ' and "36", and "Auto" becomes "0*0", giving 0 and 0. Values above 255 or
                        ' non-numeric parts make CByte throw.
                        Dim strTmp As String = strDatamatrixDimensions(DataRow("DATAMATRIXDIMENSIONS"))
                        If strTmp = "Auto" Then strTmp = "0*0"
                        Dim strDimension() As String = strTmp.Split("*"c)
                        ColInstr.Add(InstrDatamatrixCaracteristics(CSng(DataRow("ANGLE")), CByte(strDimension(0).Trim), CByte(strDimension(1).Trim), CByte(DataRow("EFFECT")), CBool(DataRow("LCONTINUOUS"))))
                        ColInstr.Add(InstrDatamatrixSpeed(CSng(DataRow("VDM"))))

                        ColInstr.Add(arr)

                    ' The move is emitted every time, with no LastValues check and no text entry.
                    Case CommonStructure.BLOCKTYPE.BYPASS
                        ColInstr.Add(Me.instrAbsoluteXYMoving(DataRow("X"), DataRow("Y"), "mm"))

                    ' The instruction is added as a single string, not as a raw/converted pair.
                    Case CommonStructure.BLOCKTYPE.IO
                        If DataRow("TEXTINTERPRETED") = "YES" Then
                            ColInstr.Add(Me.instrDirection(0) & DataCollectionToString(CommonStructure.MethodsProvider.GetDataCollectionFromString(DataRow("TEXT"), False), True, False))
                        Else
                            ColInstr.Add(Me.instrDirection(0) & DataRow("TEXT"))
                        End If

                    Case CommonStructure.BLOCKTYPE.DMC
                        If Me.LastValues.Compression <> Convert.ToString(DataRow("COMPRESSION")) Then ColInstr.Add(Me.instrCompression(DataRow("COMPRESSION")))
                        If Me.LastValues.Italic <> Convert.ToString(DataRow("ITALIC")) Then
                            If DataRow("ITALIC") <> 0 Then
                                ColInstr.Add("SM1") 'deactivate italic instruction
                                ColInstr.Add(Me.instrInclination(DataRow("ITALIC")))
                            End If
                        End If
                        If Me.LastValues.Height <> Convert.ToString(DataRow("HEIGHT")) Then
                            ColInstr.Add(Me.instrSize(DataRow("HEIGHT")))
                        End If

                        If Operation = CommonStructure.MachineOperationType.MarkFile Or Operation = CommonStructure.MachineOperationType.MarkBlock Then
                            If Me.LastValues.Stroke <> Convert.ToString(DataRow("STRENGTH")) Then
                                ColInstr.Add(Me.instrForce(CInt(DataRow("STRENGTH"))))
                            End If
                        Else
                            ColInstr.Add(Me.instrForce(-1))
                        End If

                        If Me.LastValues.X <> Convert.ToString(DataRow("X")) Or Me.LastValues.Y <> Convert.ToString(DataRow("Y")) Then
                            ColInstr.Add(Me.instrAbsoluteXYMoving(DataRow("X"), DataRow("Y"), "mm"))
                        End If

                        If Me.LastValues.Font <> Convert.ToString(DataRow("FONT")) Then ColInstr.Add(Me.instrFont(DataRow("FONT")))
                        If Me.LastValues.Spacing <> Convert.ToString(DataRow("SPACING")) Then ColInstr.Add(Me.instrSpacing(CSng(DataRow("SPACING"))))


                        ' The DMC text pair is placed between the activation and deactivation
                        ' entries. DMCDIAMETER and DMCANGLE go through a string before CSng, so
                        ' the text is parsed with the current culture.
                        ColInstr.Add(Me.instrDMCActivation)
                        ColInstr.Add(Me.instrDMCMarking(CSng(Convert.ToString(DataRow("DMCDIAMETER"))), CSng(Convert.ToString(DataRow("DMCANGLE"))), "0"))
                        If DirectCast(DataRow("JUSTIFICATION"), String) = CommonStructure.Justification.CENTER Then ColInstr.Add("CA") 'Centered

                        ColInstr.Add(arr)

                        ColInstr.Add(Me.instrDMCDesactivation)

                    ' The move is emitted only when X or Y changed, and the text follows it as a
                    ' plain string.
                    Case CommonStructure.BLOCKTYPE.ZAXIS

                        If Me.LastValues.X <> Convert.ToString(DataRow("X")) Or Me.LastValues.Y <> Convert.ToString(DataRow("Y")) Then
                            ColInstr.Add(Me.instrAbsoluteXYMoving(DataRow("X"), DataRow("Y"), "mm"))
                        End If

                        If DataRow("TEXTINTERPRETED") = "YES" Then
                            ColInstr.Add(Me.instrDirection(0) & DataCollectionToString(CommonStructure.MethodsProvider.GetDataCollectionFromString(DataRow("TEXT"), False), True, False))
                        Else
                            ColInstr.Add(Me.instrDirection(0) & DataRow("TEXT"))
                        End If

                    Case CommonStructure.BLOCKTYPE.DELAY
                        ColInstr.Add(Me.instrDelay(DataRow("DELAY")))

                    ' Here STRENGTH is used on every figure block, with no comparison against
                    ' LastValues.
                    Case CommonStructure.BLOCKTYPE.FIGURE
                        If Operation = CommonStructure.MachineOperationType.MarkFile Or Operation = CommonStructure.MachineOperationType.MarkBlock Then
                            ColInstr.Add(Me.instrForce(DataRow("STRENGTH")))
                        Else
                            ColInstr.Add(Me.instrForce(-1))
                        End If
                        If DataRow("TEXTINTERPRETED") = "YES" Then
                            ColInstr.Add(Me.instrDirection(CommonStructure.Effect.NORMAL) & DataCollectionToString(CommonStructure.MethodsProvider.GetDataCollectionFromString(DataRow("TEXT"), False), True, False))
                        Else
                            ColInstr.Add(Me.instrDirection(CommonStructure.Effect.NORMAL) & DataRow("TEXT"))
                        End If

                    Case CommonStructure.BLOCKTYPE.DATARECEPTION
                        If DataRow("TEXTINTERPRETED") = "YES" Then
                            Dim ColData As New Collection
                            ColData = CommonStructure.MethodsProvider.GetDataCollectionFromString(DataRow("TEXT"), False)
                            Dim sVariable() As String
                            ' The first item of the parsed collection is split on line feeds and
                            ' needs at least six fields. When field 3 equals 0, field 5 is
                            ' appended to strCBVariableFromRS232. The first such row allocates
                            ' index 0, and each later one grows the array by one with ReDim
                            ' Preserve, keeping earlier entries.
                            sVariable = Convert.ToString(ColData.Item(1)).Split(ControlChars.Lf)
                            If sVariable(3) = 0 Then
                                iRS232DataReception += 1
                                If iRS232DataReception = 0 Then
                                    ReDim strCBVariableFromRS232(0)
                                Else
                                    ReDim Preserve strCBVariableFromRS232(iRS232DataReception)
                                End If
                                strCBVariableFromRS232(iRS232DataReception) = sVariable(5)
                            End If

                            ColInstr.Add(Me.instrDirection(CommonStructure.Effect.NORMAL) & DataCollectionToString(ColData, True, False))
                        Else
                            ColInstr.Add(Me.instrDirection(CommonStructure.Effect.NORMAL) & DataRow("TEXT"))
                        End If

                End Select

                ' The pause entry comes after all of the block's other entries, so the block is
                ' complete before it.
                If DataRow("PAUSE") = CommonStructure.PAUSE.PAUSE Then ColInstr.Add(Me.instrPause)

            End If

            ' When bBlankKeyValue has been set during the rows, every entry is removed from the
            ' end backwards and the empty Collection is returned, with no program-end entry.
            If bBlankKeyValue Then
                For iBlockIndex As Integer = ColInstr.Count To 1 Step -1
                    ColInstr.Remove(iBlockIndex)
                Next
                Return ColInstr
            End If

        Next


        If Operation = CommonStructure.MachineOperationType.MarkFile Or Operation = CommonStructure.MachineOperationType.MarkBlock Then
            'Back to origine
            ColInstr.Add(Me.instrBackToOriginFromX)
        End If

        ' Uses the same iNumberToAttribute as the opening entry, so the pair brackets the whole
        ' sequence.
        ColInstr.Add(Me.instrProgramEnd(iNumberToAttribute))

        ' Only the counter goes back to -1; the strCBVariableFromRS232 values gathered during this
        ' call stay in place.
        iRS232DataReception = -1

        Return ColInstr

    End Function

End Class
