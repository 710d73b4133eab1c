' Edits one line-type marking block: a strength trackbar, a left-to-right or right-to-left
' direction menu, a panel with one numbered X/Y pair of boxes per polyline point, and embedded
' speed and EM parameter controls. LoadData fills everything from a DataRow and must run before
' the point buttons are used. It splits the comma-separated LINES column into strPoints and calls
' GeneratePoints, which builds the boxes and the Points array. Point edits flow from Points
' through EvaluateString back into strPoints and a rejoined string. Each value edit, including
' those relayed from the two child controls, leaves through ValueChanged tagged with the block
' position.
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Resources
Imports CommonStructure
Imports TorroZa
Partial Public Class CLineBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl
#Region "Variable Declarations"
    Private m_Machine As Machine
    Private m_ApplicationParameters As ApplicationParameters
    Public WithEvents cSpeeds As CSpeedsUC5GQualavik
    Public WithEvents cEMParameters As CEMParameters
    Private Images As ResourceManager = New ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly)
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Sent with every ValueChanged so the host knows which block row changed; LoadData overwrites
    ''' it from the BLOCKPOSITION column.
    ''' </summary>
    Private m_iBlockPosition As Integer
#End Region
#Region "Class Creation And Preparation"
    Public WriteOnly Property BlockPosition() As Integer
        Set(ByVal value As Integer)
            m_iBlockPosition = value
        End Set
    End Property
    ''' <summary>
    ''' strProperty is the DataRow column name (STRENGTH, LINES, L2R, or whatever the child controls
    ''' report), and strValue is its new text.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)
    Public Event FocusFirstControlOfBlock()
    Public Event GetFileSpeeds()

    Public Sub New(ByVal oMachine As Machine, ByVal oApplicationParameters As ApplicationParameters)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_Machine = oMachine
        m_ApplicationParameters = oApplicationParameters
        Me.BackColor = m_ApplicationParameters.clrBlockColor
        ' The child controls are created here rather than by the designer, so Create has to add
        ' them to Controls before RearrangeControls can position them.
        cSpeeds = New CSpeedsUC5GQualavik(m_Machine, m_ApplicationParameters, False)
        cEMParameters = New CEMParameters(m_Machine, m_ApplicationParameters)
        Me.Create()
    End Sub

    Private Sub Create()
        ' EM machines use a 0 to 100 strength scale. Other machines use 0 to 4 steps that LoadData
        ' and tbStrength_ValueChanged scale by 25 to the stored 0 to 100 value.
        If m_Machine.EM Then
            tbStrength.Maximum = 100
            tbStrength.TickFrequency = 25
        Else
            tbStrength.Maximum = 4
            tbStrength.Value = tbStrength.Maximum ' else Mono keeps the designer's 50 and clamps it with a ValueChanged when the handle is made
            tbStrength.TickFrequency = 1
        End If
        Me.Controls.Add(cSpeeds)
        Me.Controls.Add(cEMParameters)
        RearrangeControls()
        ManageAccess()
    End Sub
    Public Sub RearrangeControls()
        ' Centres both child controls vertically and lines them up after the direction combo, with
        ' gaps of 15 and 8 pixels.
        cSpeeds.Top = (Me.Height - cSpeeds.Height) / 2
        cSpeeds.Left = cmbMarkingDirection.Left + cmbMarkingDirection.Width + 15
        cEMParameters.Top = (Me.Height - cEMParameters.Height) / 2
        cEMParameters.Left = cSpeeds.Left + cSpeeds.Width + 8
        ' The EM panel shows only on bUC8 machines that are EM or use the "3DS" stylus.
        cEMParameters.Visible = (m_Machine.bUC8) AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS")
        ' The width still reaches the EM panel's right edge even when that panel is hidden, so the
        ' block keeps the same size either way.
        Me.Width = cEMParameters.Left + cEMParameters.Width
    End Sub
#End Region
#Region "Data Load"
    Public Sub LoadData(ByVal RowOfData As DataRow)
        With New ToolTip
            .AutoPopDelay = 5000
            .InitialDelay = 100
            .ReshowDelay = 100
            m_iBlockPosition = RowOfData("BLOCKPOSITION")
            'LOAD VALUES
            RemoveHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged

            ' Non-EM example: a stored 75 puts the trackbar at 3, while the label still shows the
            ' stored 75.
            tbStrength.Value = IIf(m_Machine.EM, RowOfData("STRENGTH"), RowOfData("STRENGTH") / 25)
            lblStrength.Text = RowOfData("STRENGTH")

            ' Strength controls are hidden for the "Sr" stylus type and the "Impact p" head.
            Dim bVisible As Boolean = (m_Machine.StylusType <> "Sr" AndAlso m_Machine.Tete <> "Impact p")

            tbStrength.Visible = bVisible
            pctStrength.Visible = bVisible
            lblStrength.Visible = bVisible

            AddHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged
            strPoints = Convert.ToString(RowOfData("LINES")).Split(",")
            GeneratePoints()

            ' Only "L2R" and "R2L" change the image; any other value leaves the combo's current
            ' image.
            Select Case CStr(RowOfData("L2R"))
                Case ("L2R")
                    cmbMarkingDirection.Image = mnuL2R.Image
                Case ("R2L")
                    cmbMarkingDirection.Image = mnuR2L.Image
            End Select
            cSpeeds.LoadData(RowOfData)
            ' Speeds can be edited only in admin mode.
            cSpeeds.Enabled = m_ApplicationParameters.AdminMode
            cEMParameters.LoadData(RowOfData)
            Globalizer.GlobalizeContextMenuStrip(cmMarkingDirection)
            ' Each top-level control with an AccessibleName gets a translated tooltip, and image
            ' combos also get the same text in their Tips property.
            For Each objControl As Control In Me.Controls
                If objControl.AccessibleName IsNot Nothing Then
                    HelpTips.SetToolTip(objControl, Globalizer.GetString(objControl.AccessibleName))
                End If
                If objControl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                    CType(objControl, ComboBoxWithImage).Tips = Globalizer.GetString(objControl.AccessibleName)
                End If
            Next
        End With
    End Sub
#End Region
#Region "Pointed Treatment"
    ''' <summary>
    ''' These three arrays and Points are indexed by point number and rebuilt together by
    ''' GeneratePoints, so they always have the same length after a successful build.
    ''' </summary>
    Private lblNumber() As Label
    Private nupX() As NumericUpDown
    Private nupY() As NumericUpDown

    ''' <summary>
    ''' Index of the point whose row is highlighted. Insert and delete act on it, and it is set from
    ''' a box's Tag when that box gets focus.
    ''' </summary>
    Private m_iCurrentPoint As Integer
    ''' <summary>
    ''' Flat X,Y,X,Y... text values parsed from the LINES column, two per point.
    ''' </summary>
    Dim strPoints() As String

    Private Sub GeneratePoints()
        Dim i, rPoints, iPoint, iCoordinateCount As Integer

        ' Needs an even count of at least 4 values (two points). For example, "0,0,10,5" gives 4
        ' values and 2 points. On failure it only shows a message and returns, leaving the
        ' previous boxes and arrays untouched.
        iCoordinateCount = strPoints.GetUpperBound(0) + 1
        iPoint = iCoordinateCount \ 2
        rPoints = iCoordinateCount Mod 2
        If iPoint < 2 OrElse rPoints <> 0 Then
            MsgBox("Wrong definition of your lines!")
            Exit Sub
        End If
        ReDim lblNumber(iCoordinateCount \ 2 - 1)
        ReDim nupX(iCoordinateCount \ 2 - 1)
        ReDim nupY(iCoordinateCount \ 2 - 1)
        ReDim Points(iCoordinateCount \ 2 - 1)
        ' The old boxes are copied out before Clear so they can be disposed; Clear alone would
        ' only detach them.
        Dim oldControls(pnlCoordinates.Controls.Count - 1) As Control
        pnlCoordinates.Controls.CopyTo(oldControls, 0)
        pnlCoordinates.Controls.Clear()
        For Each oldControl As Control In oldControls
            oldControl.Dispose()
        Next
        For i = 0 To iCoordinateCount \ 2 - 1
            lblNumber(i) = New Label
            lblNumber(i).Text = Convert.ToString(i) + 1
            If i = 0 Then
                lblNumber(i).Top = 4
            Else
                ' Height is set to 22 after Top is computed, so each row after the first starts 26
                ' pixels below the previous one.
                lblNumber(i).Top = lblNumber(i - 1).Top + lblNumber(i - 1).Height + 4
            End If
            lblNumber(i).Height = 22
            lblNumber(i).Left = 4
            lblNumber(i).Width = 24

            'X
            nupX(i) = New NumericUpDown
            nupX(i).Name = "X"
            ' Tag holds the point index. nupGotFocus copies it into m_iCurrentPoint, and
            ' nupValueChanged reads it to choose the point to update.
            nupX(i).Tag = i
            nupX(i).Minimum = m_Machine.XCharacteristics.decMinimum
            nupX(i).Maximum = m_Machine.XCharacteristics.decMaximum
            ' A coordinate beyond the machine's X travel is shown as the minimum on a red box.
            ' Points(i).X below still receives the parsed value, not the displayed one.
            If Convert.ToDecimal(strPoints(i * 2), CultureInfo.InvariantCulture) <= m_Machine.CourseXmm Then
                nupX(i).Value = Convert.ToDecimal(strPoints(i * 2), CultureInfo.InvariantCulture)
            Else
                nupX(i).Value = nupX(i).Minimum
                nupX(i).BackColor = Color.Red
            End If
            nupX(i).Top = lblNumber(i).Top
            nupX(i).Height = 22
            nupX(i).Left = lblNumber(i).Left + lblNumber(i).Width + 8
            nupX(i).Width = 56
            nupX(i).DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
            nupX(i).Increment = m_Machine.XCharacteristics.decIncrement
            Points(i).X = Convert.ToSingle(strPoints(i * 2), CultureInfo.InvariantCulture)
            ' Handlers are attached only after Value is set, so building the boxes raises no LINES
            ' events.
            AddHandler nupX(i).GotFocus, AddressOf nupGotFocus
            AddHandler nupX(i).ValueChanged, AddressOf nupValueChanged
            AddHandler nupX(i).Enter, AddressOf nupEnter
            'Y
            nupY(i) = New NumericUpDown
            nupY(i).Name = "Y"
            nupY(i).Tag = i
            nupY(i).Minimum = m_Machine.YCharacteristics.decMinimum
            nupY(i).Maximum = m_Machine.YCharacteristics.decMaximum
            If Convert.ToDecimal(strPoints(i * 2 + 1), CultureInfo.InvariantCulture) <= m_Machine.CourseYmm Then
                nupY(i).Value = Convert.ToDecimal(strPoints(i * 2 + 1), CultureInfo.InvariantCulture)
            Else
                nupY(i).Value = nupY(i).Minimum
                nupY(i).BackColor = Color.Red
            End If
            nupY(i).Top = lblNumber(i).Top
            nupY(i).Height = 22
            nupY(i).Left = nupX(i).Left + nupX(i).Width + 8
            nupY(i).Width = 56
            nupY(i).DecimalPlaces = m_Machine.YCharacteristics.iDecimalPlaces
            nupY(i).Increment = m_Machine.YCharacteristics.decIncrement
            Points(i).Y = Convert.ToSingle(strPoints(i * 2 + 1), CultureInfo.InvariantCulture)
            AddHandler nupY(i).GotFocus, AddressOf nupGotFocus
            AddHandler nupY(i).ValueChanged, AddressOf nupValueChanged
            AddHandler nupY(i).Enter, AddressOf nupEnter

            pnlCoordinates.Controls.Add(lblNumber(i))
            pnlCoordinates.Controls.Add(nupX(i))
            pnlCoordinates.Controls.Add(nupY(i))
        Next
        ' Re-applied because the new boxes would otherwise be created without the access
        ' restriction.
        ManageAccess()
    End Sub


    Private Sub tbStrength_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbStrength.ValueChanged
        ' Non-EM example: trackbar position 3 becomes "75" before it is sent.
        lblStrength.Text = IIf(m_Machine.EM, tbStrength.Value.ToString, (tbStrength.Value * 25).ToString)
        RaiseEvent ValueChanged("STRENGTH", lblStrength.Text, m_iBlockPosition)
    End Sub
    Private Sub cSpeeds_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cSpeeds.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub
    Private Sub cEMParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cEMParameters.ValueChanged
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub
    Protected Sub nupEnter(ByVal sender As Object, ByVal e As EventArgs)
        ' Selects the whole text so typing replaces the value; sender is late-bound.
        sender.Select(0, sender.Text.Length)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter and Tab clamp the focused numeric box into its range and then move focus forward,
        ' wrapping around. Returning True consumes the key.
        If keyData = Keys.Return Or keyData = Keys.Tab Then
            If ActiveControl.GetType.FullName.ToLower = "System.Windows.forms.NumericUpDown".ToLower Then
                With CType(ActiveControl, NumericUpDown)
                    Dim Min As Decimal = .Minimum
                    Dim Max As Decimal = .Maximum
                    Dim Round As Integer = .DecimalPlaces
                    Dim Value As Decimal = .Value
                    If Value < Min Then
                        .Value = Min
                    ElseIf Value > Max Then
                        .Value = Max
                    End If
                End With
            End If
            SelectNextControl(ActiveControl, True, True, True, True)
            Return True
        ElseIf keyData <> Keys.F1 Then
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Private Sub cSpeeds_GetNextBlockControl() Handles cSpeeds.GetNextBlockControl
        RaiseEvent FocusFirstControlOfBlock()
    End Sub

    Public Sub CLineBlockDetailsUC5G_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Frames the left part of the block, from x = 4 to 5 pixels past the direction combo, 188
        ' pixels high.
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(4, 5, cmbMarkingDirection.Left + cmbMarkingDirection.Width + 5, 188))
    End Sub
    Public Sub ManageAccess()
        ' Once management is activated, non-admin users get the whole block disabled.
        If (m_ApplicationParameters.AccessParameters.ManagementActivated And Not (m_ApplicationParameters.AdminMode)) Then
            Me.Enabled = False
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim iNbValues As Integer
        ' This is the value count plus one. For example, 4 values (upper bound 3) give 5, and
        ' ReDim Preserve to 5 makes 6 values, with indexes 4 and 5 set to 0. The limit of 31
        ' allows at most 15 points before the add, so 16 after it.
        iNbValues = strPoints.GetUpperBound(0) + 2
        If iNbValues <= 31 Then
            ReDim Preserve strPoints(iNbValues)
            strPoints(iNbValues - 1) = 0
            strPoints(iNbValues) = 0
            GeneratePoints()
            EvaluateString()
            ' For the example, Floor(5/2) = 2, which is the index of the new point, so its X box
            ' gets focus.
            m_iCurrentPoint = Math.Floor(iNbValues / 2)
            nupX(m_iCurrentPoint).Focus()
        End If
    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim iPoints, i As Integer
        iPoints = Points.GetUpperBound(0) + 1
        ' Same cap as Add: up to 15 existing points, 16 after insertion.
        If iPoints <= 15 Then
            ReDim Preserve Points(iPoints)
            ' Shifts points up from the current index. For example, with 3 points and current 1,
            ' Points(3) gets Points(2), Points(2) gets Points(1), and Points(1) becomes (0,0).
            For i = iPoints To m_iCurrentPoint + 1 Step -1
                Points(i) = Points(i - 1)
            Next
            Points(m_iCurrentPoint).X = 0
            Points(m_iCurrentPoint).Y = 0

            ' strPoints is rebuilt from Points because GeneratePoints reads only strPoints and
            ' recreates Points from it.
            ReDim strPoints((iPoints + 1) * 2 - 1)
            For i = 0 To iPoints
                strPoints(i * 2) = Points(i).X.ToString(CultureInfo.InvariantCulture)
                strPoints(i * 2 + 1) = Points(i).Y.ToString(CultureInfo.InvariantCulture)
            Next
            GeneratePoints()
            EvaluateString()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim iPoints, i As Integer
        ' At least three points are needed, so that two remain and GeneratePoints accepts the
        ' result.
        If Points.Length >= 3 Then
            Dim NewPoints(Points.GetUpperBound(0) - 1) As PointF
            ' This is the new upper bound; the two loops copy every point except the current one.
            iPoints = Points.GetUpperBound(0) - 1
            For i = 0 To m_iCurrentPoint - 1
                NewPoints(i) = Points(i)
            Next
            For i = m_iCurrentPoint To iPoints
                NewPoints(i) = Points(i + 1)
            Next

            ReDim strPoints((iPoints + 1) * 2 - 1)
            For i = 0 To iPoints
                strPoints(i * 2) = NewPoints(i).X.ToString(CultureInfo.InvariantCulture)
                strPoints(i * 2 + 1) = NewPoints(i).Y.ToString(CultureInfo.InvariantCulture)
            Next
            GeneratePoints()
            EvaluateString()
            ' If the last point was deleted, the current index would be past the end. For example,
            ' with 4 points and current 3, it moves to the new last index 2 and that row gets
            ' focus.
            If m_iCurrentPoint = iPoints + 1 Then
                m_iCurrentPoint = iPoints
                nupX(m_iCurrentPoint).Focus()
            End If
        End If
    End Sub

    Private Sub nupGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_iCurrentPoint = CType(sender, NumericUpDown).Tag
        nupEnter(sender, e)
        ' Repaints the panel so the highlight rectangle moves to the focused row.
        pnlCoordinates.Invalidate()
    End Sub
    Private Sub nupValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Name is only "X" or "Y". The point index comes from the box's Tag.
        Select Case sender.name
            Case "X"
                ' The Decimal box value is stored as a Single in the point.
                Points(CInt(sender.Tag)).X = sender.value
            Case "Y"
                Points(CInt(sender.Tag)).Y = sender.value
        End Select
        EvaluateString()
    End Sub
    Private Sub EvaluateString()
        Dim i As Integer
        Dim lines As String
        ' Rewrites strPoints from Points and joins them. For example, points (0,0) and (10,5.5)
        ' give "0,0,10,5.5" once the trailing comma is removed. The lines variable starts as
        ' Nothing, which VB concatenation treats as empty.
        For i = 0 To Points.GetUpperBound(0)
            strPoints(i * 2) = Points(i).X.ToString(CultureInfo.InvariantCulture)
            strPoints(i * 2 + 1) = Points(i).Y.ToString(CultureInfo.InvariantCulture)
            lines += strPoints(i * 2) & "," & strPoints(i * 2 + 1) & ","
        Next
        lines = lines.Remove(lines.Length - 1, 1)
        RaiseEvent ValueChanged("LINES", lines, m_iBlockPosition)
    End Sub

    Private Sub pnlCoordinates_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlCoordinates.Paint
        ' Draws a frame around the current row's label and both boxes. Any error, such as the
        ' arrays not yet being built, is swallowed, so nothing is drawn.
        Try
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(lblNumber(m_iCurrentPoint).Left - 2, lblNumber(m_iCurrentPoint).Top - 2, nupY(m_iCurrentPoint).Left + nupY(m_iCurrentPoint).Width - lblNumber(m_iCurrentPoint).Left + 4, nupY(m_iCurrentPoint).Height + 4))
        Catch
        End Try
    End Sub

    Private Sub cSpeeds_GetFileSpeeds() Handles cSpeeds.GetFileSpeeds
        RaiseEvent GetFileSpeeds()
    End Sub

    Private Sub mnuL2R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuL2R.Click
        cmbMarkingDirection.Image = mnuL2R.Image
        ' Both menu items report under the L2R column, with "L2R" or "R2L" as the value.
        RaiseEvent ValueChanged("L2R", "L2R", m_iBlockPosition)
    End Sub

    Private Sub mnuR2L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuR2L.Click
        cmbMarkingDirection.Image = mnuR2L.Image
        RaiseEvent ValueChanged("L2R", "R2L", m_iBlockPosition)
    End Sub
#End Region
#Region "UI Management"
    ''' <summary>
    ''' Current point coordinates, kept in step with the boxes by nupValueChanged and with strPoints
    ''' by EvaluateString.
    ''' </summary>
    Dim Points() As PointF
#End Region
End Class
