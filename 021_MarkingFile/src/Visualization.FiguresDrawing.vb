Option Strict Off
Option Explicit On
Imports CTracker
Imports CommonStructure
Partial Public Class Visualization
	Inherits System.Windows.Forms.UserControl
	' Stylus Down Tracker
	' Tracker for selected blocks (two or more)
	' User Control to multi-language
	' System parameters
	' Pens
	' Font to display block number
	' Table coordinates
	' File Status

	Private Sub DrawCircleBlock(ByVal iBlock As Integer)

		Dim sngQuadBeginCourseMin As Single, sngQuadBeginCourseMax As Single, sngQuadEndCourseMin As Single, sngQuadEndCourseMax As Single
		Dim sngXRadius As Single, sngYRadius As Single
		Dim j As Integer
		Dim CircleBeginAngle As Single, CircleEndAngle As Single

		' Hidden OFF blocks leave before their paths are rebuilt, so they keep Modified set until
		' they are shown.
		If m_ApplicationParameters.DisplayDeactivatedBlocks = False Then
			If m_tbBlocks.Rows(iBlock).Item("STATE") = "OFF" Then
				Exit Sub
			End If
		End If

		sngQuadBeginCourseMin = iXPixelOffset
		sngQuadBeginCourseMax = iXPixelOffset + sngXCourse
		sngQuadEndCourseMin = iYPixelOffset
		sngQuadEndCourseMax = iYPixelOffset + sngYCourse

		' Paths are rebuilt only when Modified is set; otherwise the cached pixel path is reused,
		' so a new scale or offset shows only on blocks flagged as modified.
		If Block(iBlock).Modified = True Then
			' Reset Paths
			Block(iBlock).PathStylusDown.Reset()
			Block(iBlock).PathStylusUp.Reset()
			Block(iBlock).TotalPath.Reset()

			' Reset Selection Rectangles
			Block(iBlock).recSelection.Reset()
			Block(iBlock).recBeginPoint.Reset()

			' ExtremPoints is reallocated with four entries, indexes 0 to 3.
			ReDim Block(iBlock).ExtremPoints(3)

			' Calculate new coordinates
			BeginPoint.X = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("X")) * sngPixelConversion
			' Coordinate BeginPoint.X in pixel (9/02/2009)
			BeginPoint.Y = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("Y")) * sngPixelConversion
			' Idem BeginPoint.Y for Y (9/02/2009)

			' X,Y Radius
			sngXRadius = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("XRADIUS")) * sngPixelConversion
			sngYRadius = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("YRADIUS")) * sngPixelConversion

			' Screen X is shifted right by the block parameters panel width. Line points below get
			' the same shift.
			Block(iBlock).RealBeginPoint.X = BeginPoint.X + iXPixelOffset + pnlBlockParameters.Width
			Block(iBlock).RealBeginPoint.Y = BeginPoint.Y + iYPixelOffset

			' Circle begin angle
			CircleBeginAngle = 360 - m_tbBlocks.Rows(iBlock).Item("CIRCLEBEGINANGLE")

			' Circle end angle
			If Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("CIRCLEBEGINANGLE")) > Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("CIRCLEENDANGLE")) Then
				' When the begin angle is above the end angle the arc crosses 0 degrees. For
				' example, begin 300 and end 60 give a start angle of 60 and a sweep of -(60 + 60)
				' = -120, which is 120 degrees counter-clockwise on screen.
				CircleEndAngle = -(m_tbBlocks.Rows(iBlock).Item("CIRCLEENDANGLE") + CircleBeginAngle)
			Else
				' The sweep is negative so the arc runs counter-clockwise on screen. For example,
				' begin 30 and end 120 give a sweep of -90.
				CircleEndAngle = -(m_tbBlocks.Rows(iBlock).Item("CIRCLEENDANGLE") - m_tbBlocks.Rows(iBlock).Item("CIRCLEBEGINANGLE"))
			End If

			With Block(iBlock)
				' The bounding box is the begin point minus each radius, so X,Y is the arc centre
				' and RealBeginPoint holds that centre.
				.PathStylusDown.AddArc(BeginPoint.X + iXPixelOffset + pnlBlockParameters.Width - sngXRadius, BeginPoint.Y + iYPixelOffset - sngYRadius, sngXRadius * 2, sngYRadius * 2, CircleBeginAngle, CircleEndAngle)
				.Modified = False
			End With

		End If

		' Test that block is inside over the quadrilateral
		'----------------------------------------------------------------------
		Block(iBlock).bInLimits = True

		For j = 0 To Block(iBlock).PathStylusDown.PointCount - 1
			' Every path point is tested, and the first point outside the course stops the loop.
			' The X limits move by the block parameters panel width, as the block's path does.
			If Block(iBlock).PathStylusDown.PathPoints(j).X < sngQuadBeginCourseMin + pnlBlockParameters.Width OrElse Block(iBlock).PathStylusDown.PathPoints(j).X > sngQuadBeginCourseMax + pnlBlockParameters.Width OrElse Block(iBlock).PathStylusDown.PathPoints(j).Y < sngQuadEndCourseMin OrElse Block(iBlock).PathStylusDown.PathPoints(j).Y > sngQuadEndCourseMax Then
				Block(iBlock).bInLimits = False
				Exit For
			End If
		Next j

		' STATE is expected to be ON or OFF. Any other value leaves TextPen as it was for the
		' previous block.
		Select Case CStr(m_tbBlocks.Rows(iBlock).Item("STATE"))
			' Block ON
			Case "ON"
				' Define the block color
				If Block(iBlock).bInLimits = True Then
					If Not m_ApplicationParameters.AdminMode Then
						' Operator Mode
						If m_ApplicationParameters.OperatorAccess.Text Then
							' The operator text right highlights every block, or only block 0 when
							' it applies to the first block only.
							If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
								TextPen = OpEnabledTextPen
							Else ' Apply on 1st block only : on
								If iBlock = 0 Then
									TextPen = OpEnabledTextPen
								Else
									TextPen = NormalTextPen
								End If
							End If
						Else
							TextPen = NormalTextPen
						End If
					Else
						' administrator mode: normal text on
						TextPen = NormalTextPen
					End If
				Else
					' Out of limits
					TextPen = OffLimitsTextPen
				End If

				' Block OFF
			Case "OFF"
				TextPen = DeactivatedTextPen
		End Select

		' Draw block object
		'----------------------------------------------------------------------
		m_Graphics.DrawPath(TextPen, Block(iBlock).PathStylusDown)

		' Visualization's selected blocks (single or multi selection)
		'----------------------------------------------------------------------
		If m_FileStatus.iSelectedBlocksPositions Is Nothing Then Exit Sub
		For j = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
			If m_FileStatus.iSelectedBlocksPositions(j) = iBlock Then
				'-------------------------------------------------------------------
				' Select the axis which are able to be changed (administrator / operator with a selected 
				' axis for modification in parameters)
				'-------------------------------------------------------------------
				' If operator mode and (X or Y not modifiable) and apply on first block only
				If Not m_ApplicationParameters.AdminMode Then
					If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
						BlockTracker.XCoordinateCanChange = m_ApplicationParameters.OperatorAccess.X
						BlockTracker.YCoordinateCanChange = m_ApplicationParameters.OperatorAccess.Y
					Else
						If iBlock = 0 Then
							BlockTracker.XCoordinateCanChange = m_ApplicationParameters.OperatorAccess.X
							BlockTracker.YCoordinateCanChange = m_ApplicationParameters.OperatorAccess.Y
						Else
							BlockTracker.XCoordinateCanChange = False
							BlockTracker.YCoordinateCanChange = False
						End If
					End If
				Else
					' Administrator
					BlockTracker.XCoordinateCanChange = True
					BlockTracker.YCoordinateCanChange = True
				End If


				BlockTracker.XCoordinateCanChange = IIf(BlockTracker.XCoordinateCanChange And m_tbBlocks.Rows(iBlock).Item("XINTERPRETED") <> "YES" And m_tbBlocks.Rows(iBlock).Item("YINTERPRETED") <> "YES", True, False)
				BlockTracker.YCoordinateCanChange = IIf(BlockTracker.YCoordinateCanChange And m_tbBlocks.Rows(iBlock).Item("XINTERPRETED") <> "YES" And m_tbBlocks.Rows(iBlock).Item("YINTERPRETED") <> "YES", True, False)

				'-----------------------------------------------------------------
				' Create Tracker class
				BlockTracker = New CCircle(m_Graphics, Block(iBlock).PathStylusDown, Block(iBlock).RealBeginPoint, m_tbBlocks.Rows(iBlock).Item("XRADIUS") * sngPixelConversion, m_tbBlocks.Rows(iBlock).Item("YRADIUS") * sngPixelConversion, m_tbBlocks.Rows(iBlock).Item("CIRCLEBEGINANGLE"), m_tbBlocks.Rows(iBlock).Item("CIRCLEENDANGLE"))

				'-----------------------------------------------------------------
				' Add tracker in the array of selected trackers
				'-----------------------------------------------------------------
				If SelectedBlocksTrackers.GetUpperBound(0) < iBlock Then
					If chkMultiSelection.Checked Then
						ReDim Preserve SelectedBlocksTrackers(iBlock)
					Else
						ReDim SelectedBlocksTrackers(iBlock)
					End If
				End If
				SelectedBlocksTrackers(iBlock) = BlockTracker
			End If
		Next j
	End Sub

	Private Sub DrawLineBlock(ByVal iBlock As Integer)

		Dim sngQuadBeginCourseMin As Single, sngQuadBeginCourseMax As Single, sngQuadEndCourseMin As Single, sngQuadEndCourseMax As Single
		Dim j As Integer

		If m_ApplicationParameters.DisplayDeactivatedBlocks = False Then
			If m_tbBlocks.Rows(iBlock).Item("STATE") = "OFF" Then
				Exit Sub
			End If
		End If

		sngQuadBeginCourseMin = iXPixelOffset
		sngQuadBeginCourseMax = iXPixelOffset + sngXCourse
		sngQuadEndCourseMin = iYPixelOffset
		sngQuadEndCourseMax = iYPixelOffset + sngYCourse

		If Block(iBlock).Modified = True Then
			' Free memory
			'-------------------------------------------------------------------
			Block(iBlock).PathStylusDown.Reset()
			Block(iBlock).PathStylusUp.Reset()
			Block(iBlock).TotalPath.Reset()

			' Reset selection rectangles
			Block(iBlock).recSelection.Reset()
			Block(iBlock).recBeginPoint.Reset()

			ReDim Block(iBlock).ExtremPoints(3)

			Dim splitLineData() As String = Convert.ToString(m_tbBlocks.Rows(iBlock).Item("LINES")).Split(",")

			'-------------------------------------------------------------------
			' Error checking : wrong line - missing coordinates
			'-------------------------------------------------------------------
			Dim div As Integer, remainder As Integer
			' LINES holds comma-separated X,Y pairs and needs at least two points. For example,
			' "0,0,10,5" gives 4 items (div 2, remainder 0), while "0,0,10" gives remainder 1 and
			' is rejected.
			div = System.Math.DivRem(splitLineData.GetUpperBound(0) + 1, 2, remainder)
			If div < 2 OrElse remainder <> 0 Then
				MsgBox("Wrong definition of your lines!")
				' Leaving here skips Modified = False, so the paths stay empty, nothing is drawn
				' and the message returns on every redraw.
				Exit Sub
			End If

			Dim i As Integer = div - 1

			ReDim Points(i)
			Dim PointsConvertedPX(i) As PointF
			For j = 0 To i
				' Coordinates cannot contain commas of their own, because the whole field is split
				' on commas.
				Points(j).X = CSng(splitLineData(j * 2))
				Points(j).Y = CSng(splitLineData(j * 2 + 1))
				' Coordinate BeginPoint.X in pixel (9/02/2009)
				PointsConvertedPX(j).X = iXPixelOffset + pnlBlockParameters.Width + Convert.ToSingle(splitLineData(j * 2)) * sngPixelConversion
				' Idem BeginPoint.Y for Y (9/02/2009)
				PointsConvertedPX(j).Y = iYPixelOffset + Convert.ToSingle(splitLineData(j * 2 + 1)) * sngPixelConversion
			Next j

			' Add multilines to the DrawingPath
			Block(iBlock).PathStylusDown.AddLines(PointsConvertedPX)

			' The label position is the last point of the polyline, not the first.
			Block(iBlock).RealBeginPoint = PointsConvertedPX(PointsConvertedPX.GetUpperBound(0))

			' Modified = False
			'-------------------------------------------------------------------
			Block(iBlock).Modified = False
		End If

		' Test if all pen is only inside the table
		'------------------------------------------
		Block(iBlock).bInLimits = True

		For j = 0 To Block(iBlock).PathStylusDown.PointCount - 1
			If Block(iBlock).PathStylusDown.PathPoints(j).X < sngQuadBeginCourseMin + pnlBlockParameters.Width OrElse Block(iBlock).PathStylusDown.PathPoints(j).X > sngQuadBeginCourseMax + pnlBlockParameters.Width OrElse Block(iBlock).PathStylusDown.PathPoints(j).Y < sngQuadEndCourseMin OrElse Block(iBlock).PathStylusDown.PathPoints(j).Y > sngQuadEndCourseMax Then
				Block(iBlock).bInLimits = False
				Exit For
			End If
		Next j

		Select Case CStr(m_tbBlocks.Rows(iBlock).Item("STATE"))
			' Block ON
			Case "ON"

				' Define the block color
				If Block(iBlock).bInLimits = True Then
					If Not m_ApplicationParameters.AdminMode Then
						' Operator Mode
						If m_ApplicationParameters.OperatorAccess.Text Then
							If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
								TextPen = OpEnabledTextPen
							Else ' Apply on 1st block only : on
								If iBlock = 0 Then
									TextPen = OpEnabledTextPen
								Else
									TextPen = NormalTextPen
								End If
							End If
						Else
							TextPen = NormalTextPen
						End If
					Else
						' administrator mode: normal text on
						TextPen = NormalTextPen
					End If
				Else
					' Out of limits
					TextPen = OffLimitsTextPen
				End If

				' Block OFF
			Case "OFF"
				TextPen = DeactivatedTextPen
		End Select

		' Draw block object
		'----------------------------------------------------------------------
		m_Graphics.DrawPath(TextPen, Block(iBlock).PathStylusDown)

		' Visualization's selected blocks (single or multi selection)
		'----------------------------------------------------------------------
		If m_FileStatus.iSelectedBlocksPositions Is Nothing Then Exit Sub
		For j = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
			If m_FileStatus.iSelectedBlocksPositions(j) = iBlock Then
				' Select the axis which are able to be changed (administrator / operator with a selected 
				' axis for modification in parameters)
				'-------------------------------------------------------------------
				' If operator mode and (X or Y not modifiable) and apply on first block only
				If Not m_ApplicationParameters.AdminMode Then
					If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
						BlockTracker.XCoordinateCanChange = m_ApplicationParameters.OperatorAccess.X
						BlockTracker.YCoordinateCanChange = m_ApplicationParameters.OperatorAccess.Y
					Else
						If iBlock = 0 Then
							BlockTracker.XCoordinateCanChange = m_ApplicationParameters.OperatorAccess.X
							BlockTracker.YCoordinateCanChange = m_ApplicationParameters.OperatorAccess.Y
						Else
							BlockTracker.XCoordinateCanChange = False
							BlockTracker.YCoordinateCanChange = False
						End If
					End If
				Else
					' Administrator
					BlockTracker.XCoordinateCanChange = True
					BlockTracker.YCoordinateCanChange = True
				End If
				'-----------------------------------------------------------------
				' Create Tracker class
				BlockTracker = New CLines(m_Graphics, Block(iBlock).PathStylusDown, Block(iBlock).RealBeginPoint, Convert.ToString(m_tbBlocks.Rows(iBlock).Item("JUSTIFICATION")), Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("ANGLE")), Convert.ToString(m_tbBlocks.Rows(iBlock).Item("EFFECT")), True)

				'-----------------------------------------------------------------
				' Add tracker in the array of selected trackers
				'-----------------------------------------------------------------
				If SelectedBlocksTrackers.GetUpperBound(0) < iBlock Then
					If chkMultiSelection.Checked Then
						ReDim Preserve SelectedBlocksTrackers(iBlock)
					Else
						ReDim SelectedBlocksTrackers(iBlock)
					End If
				End If
				SelectedBlocksTrackers(iBlock) = BlockTracker
			End If
		Next j
	End Sub

	Private Sub PixelConversion()
		'***************************************
		' THIS PROCEDURE CALCULATES THE PIXEL
		' CONVERSION... According to picture
		'***************************************
		Select Case m_UC.m_Machine.Units

			Case "mm"

				sngXCourse = m_sngXCourse
				sngYCourse = m_sngYCourse
				sngGraduationLength = m_sngGraduationLength
				sngGraduationWidth = m_sngGraduationWidth
				m_sngGraduationValue = 5

				If sngXCourse > 100 Then
					' Scale in pixels per unit. For example, with X 200 mm, Y 100 mm, width 1000
					' and offset 20: Y exceeds 200/4, so the scale is 960 / (200 + 100) = 3.2.
					sngPixelConversion = (Me.Width - (2 * iXPixelOffset)) / (sngXCourse + IIf(sngYCourse > m_sngXCourse / 4, sngYCourse, m_sngYCourse * 1.5))

					' For this specification the scale instead fits the Y course to the control
					' height.
					If m_ApplicationParameters.SpecName = "CONTOSO [SP 18276]" Then
						sngPixelConversion = (Me.Height - (iYPixelOffset * 1.5)) / sngYCourse
					End If

				ElseIf sngXCourse < 100 Then
					' Courses under 100 mm scale on height against X plus 30 mm. For example, X
					' 50, height 500 and offset 20 give 460 / 80 = 5.75.
					sngPixelConversion = (Me.Height - (2 * iXPixelOffset)) / (sngXCourse + 30)
				Else
					' Exactly 100 mm fits the larger course to the height.
					sngPixelConversion = (Me.Height - (2 * iXPixelOffset)) / (Math.Max(sngXCourse, sngYCourse))
				End If

			Case "inch"

				sngXCourse = m_sngXCourse
				sngYCourse = m_sngYCourse
				' Graduation sizes are held in mm and divided by 25.4; the courses are used as
				' they are.
				sngGraduationLength = m_sngGraduationLength / 25.4
				sngGraduationWidth = m_sngGraduationWidth / 25.4
				m_sngGraduationValue = 0.25

				' 3.937... is 100 / 25.4, the same 100 mm limit expressed in inches.
				If sngXCourse > 3.937007874015748 Then
					sngPixelConversion = (Me.Width - (2 * iXPixelOffset)) / (sngXCourse + IIf(sngYCourse > Math.Round(m_sngXCourse / 4), sngYCourse, m_sngYCourse * 1.5))

				ElseIf sngXCourse < 3.937007874015748 Then
					' 1.181... is 30 / 25.4, the 30 mm margin expressed in inches.
					sngPixelConversion = (Me.Height - (2 * iXPixelOffset)) / (sngXCourse + 1.1811023622047245)
				Else
					sngPixelConversion = (Me.Height - (2 * iXPixelOffset)) / (Math.Max(sngXCourse, sngYCourse))
				End If

		End Select

		' Pixel conversion without "inch"
		sngXCourse = sngXCourse * sngPixelConversion
		sngYCourse = sngYCourse * sngPixelConversion

		sngGraduationValue = m_sngGraduationValue * sngPixelConversion
		' A byteZoom of zero gives infinite graduation sizes rather than an error.
		sngGraduationLength = (sngGraduationLength * sngPixelConversion) / m_FileStatus.Graphics.byteZoom
		sngGraduationWidth = (sngGraduationWidth * sngPixelConversion) / m_FileStatus.Graphics.byteZoom

		' Calculate the coordinates
		CalculateCoordinates()
	End Sub

	Private Sub DisplaySegmentsStylusUp()
		Dim i As Integer
		' Hdc used to show segment stylus up
		Dim g As Graphics
		' This draws straight onto the window, outside the m_Graphics surface, so the next repaint
		' erases it.
		g = Graphics.FromHwnd(Me.Handle)

		With g
			' STYLUS UP OFF (always)
			For i = 0 To Block.GetUpperBound(0)
				.DrawPath(Pens.Green, Block(i).PathStylusUp)
			Next i
		End With
		g.Dispose()
	End Sub

	Private Sub DisplayBlocksNumbers()
		Dim i As Integer
		Dim GraphicsDisplayBlocksNumbers As Graphics
		' Place where do you want to display the text
		GraphicsDisplayBlocksNumbers = Graphics.FromHwnd(Me.Handle)

		With GraphicsDisplayBlocksNumbers
			' Display the blocks numbers 
			For i = 0 To Block.GetUpperBound(0)

				' Display name only if block is switch on
				If m_tbBlocks.Rows(i).Item("STATE") = "ON" OrElse m_ApplicationParameters.DisplayDeactivatedBlocks Then
					' Display "text" only blocks (Circle, line, barcode, DMtx)
					Select Case CStr(m_tbBlocks.Rows(i).Item("BLOCKTYPE"))
						Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
							' Display only with label on
							If m_tbBlocks.Rows(i).Item("TEXT") <> "" Then
								' Numbers shown are 1-based, so block 0 appears as "#1" at its
								' RealBeginPoint.
								.DrawString("#" + CStr(i + 1) + " - " + m_tbBlocks.Rows(i).Item("LABEL"), fntBlocksNumber, brushBlocksNumber, Block(i).RealBeginPoint)
							End If

						Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
							.DrawString("#" + CStr(i + 1) + " - " + m_tbBlocks.Rows(i).Item("LABEL"), fntBlocksNumber, brushBlocksNumber, Block(i).RealBeginPoint)

						Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
							.DrawString("#" + CStr(i + 1) + " - " + m_tbBlocks.Rows(i).Item("LABEL"), fntBlocksNumber, brushBlocksNumber, Block(i).RealBeginPoint)

					End Select
				End If
			Next i
		End With

		GraphicsDisplayBlocksNumbers.Dispose()
	End Sub

End Class
