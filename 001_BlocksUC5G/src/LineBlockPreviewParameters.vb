' Edits a line block's label and its polyline, which is held as one comma-separated "LINES" string
' of alternating X and Y values. LoadData builds one numeric field per value in a flow panel, laid
' out as X then Y on each row. Every edit rebuilds the whole string from the fields in panel order
' and reports it through RaisedParamChangedFromDerivedClass. The field that last got focus sets
' iCurrentPoint, the point that insert and remove act on. bInsertion stops per-field updates while
' an insertion shifts values.
Imports System.Globalization
Imports CommonStructure
Imports TorroZa

Public Class LineBlockPreviewParameters
    Inherits GenericBlockPreviewParamaters

    Dim m_Machine As Machine
    Dim iCurrentPoint As Integer
    Dim bInsertion As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub TextBlockPreviewParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.LoadData()
    End Sub

    Public Overrides Sub LoadData()
        m_Machine = m_UC.m_Machine

        ' The handler is detached while the label is filled, so loading stored data does not
        ' report a change back.
        RemoveHandler Me.txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        Me.txtLabel.Text = CStr(m_BlockParams("LABEL"))
        AddHandler Me.txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        FlowLayoutPanel1.Controls.Clear()
        ' Values are parsed with the invariant culture, matching how RefreshPoints writes them,
        ' e.g. "10.5,20,30,40" gives the points (10.5,20) and (30,40).
        Dim Coords() As String = CStr(m_BlockParams("LINES")).Split(","c)
        For i As Integer = 0 To Coords.GetUpperBound(0)
            Dim gvt As New GVTNumericUpDown()
            gvt.Width = 65
                gvt.Height = 22
                gvt.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
            gvt.Minimum = 0
            gvt.Increment = m_Machine.XCharacteristics.decIncrement
            Me.FlowLayoutPanel1.Controls.Add(gvt)
            ' Even positions are X values and take the X maximum; odd positions are Y values, take
            ' the Y maximum and end the panel row, so each row shows one point.
            If i Mod 2 = 0 Then
                gvt.Maximum = m_Machine.XCharacteristics.decMaximum
            Else
                gvt.Maximum = m_Machine.YCharacteristics.decMaximum
                Me.FlowLayoutPanel1.SetFlowBreak(gvt, True)
            End If
            ' The value is set before the handlers are attached, so loading raises no
            ' CoordChanged.
            gvt.Value = Single.Parse(Coords(i), CultureInfo.InvariantCulture)
            AddHandler gvt.ValueChanged, AddressOf CoordChanged
            AddHandler gvt.GotFocus, AddressOf CoordGotFocus
        Next

        Me.ManageOperatorAccess()
    End Sub


    Private Sub ManageOperatorAccess()
        ' Every editing control follows AdminMode, so outside admin mode the block can only be
        ' viewed.
        Me.txtLabel.Enabled = m_ApplicationParameters.AdminMode
        Me.FlowLayoutPanel1.Enabled = m_ApplicationParameters.AdminMode
        Me.btnAdd.Enabled = m_ApplicationParameters.AdminMode
        Me.btnInsert.Enabled = m_ApplicationParameters.AdminMode
        Me.btnRemove.Enabled = m_ApplicationParameters.AdminMode
    End Sub

    Private Sub txtLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabel.TextChanged
        RaisedParamChangedFromDerivedClass("LABEL", txtLabel.Text)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Appends one point at the end as a zero X field and a zero Y field, then reports the new
        ' string once.
        For i As Integer = 0 To 1
            Dim gvt As New GVTNumericUpDown()
            gvt.Width = 65
            gvt.Height = 22
            gvt.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
            gvt.Minimum = 0
            gvt.Increment = m_Machine.XCharacteristics.decIncrement
            Me.FlowLayoutPanel1.Controls.Add(gvt)
            If i = 0 Then
                gvt.Maximum = m_Machine.XCharacteristics.decMaximum

            Else
                gvt.Maximum = m_Machine.YCharacteristics.decMaximum
                Me.FlowLayoutPanel1.SetFlowBreak(gvt, True)
            End If
            gvt.Value = 0
            AddHandler gvt.ValueChanged, AddressOf CoordChanged
            AddHandler gvt.GotFocus, AddressOf CoordGotFocus
        Next
        RefreshPoints()
    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        ' While this flag is set, CoordChanged does not send a partial string for each value
        ' shifted below.
        bInsertion = True
        For i As Integer = 0 To 1
            Dim gvt As New GVTNumericUpDown()
            gvt.Width = 65
            gvt.Height = 22

            gvt.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
            gvt.Minimum = 0
            gvt.Increment = m_Machine.XCharacteristics.decIncrement

            Me.FlowLayoutPanel1.Controls.Add(gvt)

            If i = 0 Then
                gvt.Maximum = m_Machine.XCharacteristics.decMaximum
            Else
                gvt.Maximum = m_Machine.YCharacteristics.decMaximum
                Me.FlowLayoutPanel1.SetFlowBreak(gvt, True)
            End If
            AddHandler gvt.ValueChanged, AddressOf CoordChanged
            AddHandler gvt.GotFocus, AddressOf CoordGotFocus
        Next

        ' Walks the points from the new last one down to the one just after iCurrentPoint, copying
        ' each point's X and Y from the point before it. For example, with 3 points and focus on
        ' point 1, the panel now holds 8 fields and i runs 3 then 2: point 2 moves to 3, point 1
        ' moves to 2, and point 1 is then zeroed.
        For i As Integer = CInt(Me.FlowLayoutPanel1.Controls.Count / 2 - 1) To iCurrentPoint + 1 Step -1
            DirectCast(Me.FlowLayoutPanel1.Controls.Item(i * 2), GVTNumericUpDown).Value = DirectCast(Me.FlowLayoutPanel1.Controls.Item(i * 2 - 2), GVTNumericUpDown).Value
            DirectCast(Me.FlowLayoutPanel1.Controls.Item(i * 2 + 1), GVTNumericUpDown).Value = DirectCast(Me.FlowLayoutPanel1.Controls.Item(i * 2 + 1 - 2), GVTNumericUpDown).Value
        Next
        DirectCast(Me.FlowLayoutPanel1.Controls.Item(iCurrentPoint * 2), GVTNumericUpDown).Value = 0
        DirectCast(Me.FlowLayoutPanel1.Controls.Item(iCurrentPoint * 2 + 1), GVTNumericUpDown).Value = 0
        RefreshPoints()
        bInsertion = False
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' Removal happens only when more than two points exist, so at least two points always
        ' remain.
        If FlowLayoutPanel1.Controls.Count > 4 Then
            Dim ctlX As Control = FlowLayoutPanel1.Controls.Item(iCurrentPoint * 2)
            Dim ctlY As Control = FlowLayoutPanel1.Controls.Item(iCurrentPoint * 2 + 1)
            ' Removing at the same index twice takes X and then Y, because Y shifts into the slot
            ' X left.
            FlowLayoutPanel1.Controls.RemoveAt(iCurrentPoint * 2)
            FlowLayoutPanel1.Controls.RemoveAt(iCurrentPoint * 2)
            ctlX.Dispose()
            ctlY.Dispose()
            ' If the last point was removed, iCurrentPoint moves to the new last point so later
            ' inserts and removals stay in range.
            If iCurrentPoint * 2 >= FlowLayoutPanel1.Controls.Count Then iCurrentPoint = FlowLayoutPanel1.Controls.Count \ 2 - 1
            RefreshPoints()
        End If
    End Sub

    Private Sub RefreshPoints()
        Dim str As String = ""
        ' The order of the panel's controls is the order of values in the string, so any
        ' reordering of the panel changes the polyline.
        For i As Integer = 0 To Me.FlowLayoutPanel1.Controls.Count - 1
            str &= DirectCast(Me.FlowLayoutPanel1.Controls.Item(i), GVTNumericUpDown).Value.ToString(CultureInfo.InvariantCulture)
            If i < Me.FlowLayoutPanel1.Controls.Count - 1 Then str &= ","
        Next
        RaisedParamChangedFromDerivedClass("LINES", str)
    End Sub

    Private Sub CoordChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not bInsertion Then RefreshPoints()
    End Sub

    Private Sub CoordGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Fields 2k and 2k+1 both map to point k; for example, field 5 gives point 2.
        iCurrentPoint = CInt(Math.Floor(FlowLayoutPanel1.Controls.IndexOf(CType(sender, Control)) / 2))
    End Sub
End Class
