' A user control edits the origin-return settings of one data row: return before and after the
' cycle, the turn direction for each, and a cycle count. LoadData fills the two direction lists,
' ties each list's Enabled state to its checkbox and copies the row's values into the controls.
' Each handler then turns a control's state into a compact-coded string from DmcParam and raises
' ValueChanged with the row's column name and that string. The direction index order must stay the
' same in LoadData and in both selection handlers.
Imports System.Windows.Forms
Imports CommonStructure
Imports NorteDor

Public Class CDMCOrigin

    ''' <summary>
    ''' Shared scratch value for all handlers, so an index outside 0 to 2 raises whatever string the
    ''' last handler stored.
    ''' </summary>
    Dim strTempo As String
    Dim Globalizer As New CGlobalize

    ''' <summary>
    ''' The property argument is always one of the column names that LoadData reads, so a listener
    ''' can write the value back under the same key.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String)


#Region "************** Form Constructor and Update I/Os ***************"

    Public Sub New()
        InitializeComponent()

        'TOOLTIP mgt
        DMCOriginToolTip.SetToolTip(nupBatch, Globalizer.GetString("CyclesBeforeOriginReturn"))
        DMCOriginToolTip.SetToolTip(chkBeforeOrigin, Globalizer.GetString("OriginReturnAtBeginning"))
        DMCOriginToolTip.SetToolTip(chkAfterOrigin, Globalizer.GetString("OriginReturnAtEnd"))
        DMCOriginToolTip.SetToolTip(cmbBeforeOriginType, Globalizer.GetString("ReturnOriginSelection"))
        DMCOriginToolTip.SetToolTip(cmbAfterOriginType, Globalizer.GetString("ReturnOriginSelection"))
    End Sub

#End Region

    ''' <summary>
    ''' A checked box sends the active code and an unchecked box sends the disabled code, the same
    ''' pair that LoadData compares against.
    ''' </summary>
    Private Sub chkBeforeOrigin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBeforeOrigin.CheckedChanged
        If chkBeforeOrigin.Checked Then
            strTempo = DmcParam.OriginActive(RENRENIAWritingMode.Compact)
        Else
            strTempo = DmcParam.OriginDisabled(RENRENIAWritingMode.Compact)
        End If
        RaiseEvent ValueChanged("BEFOREDMCORIGIN", strTempo)
    End Sub

    Private Sub cmbBeforeOriginType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBeforeOriginType.SelectedIndexChanged
        ' Index 0, 1 and 2 match the ClockWise, CounterClockWise and Fast items added in LoadData.
        Select Case cmbBeforeOriginType.SelectedIndex
            Case 0
                strTempo = DmcParam.OriginClockwize(RENRENIAWritingMode.Compact)
            Case 1
                strTempo = DmcParam.OriginCounterClockwise(RENRENIAWritingMode.Compact)
            Case 2
                strTempo = DmcParam.OriginShortest(RENRENIAWritingMode.Compact)
        End Select
        RaiseEvent ValueChanged("BEFOREDMCORIGINSENSE", strTempo)
    End Sub

    Private Sub chkAfterOrigin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAfterOrigin.CheckedChanged
        If chkAfterOrigin.Checked Then
            strTempo = DmcParam.OriginActive(RENRENIAWritingMode.Compact)
        Else
            strTempo = DmcParam.OriginDisabled(RENRENIAWritingMode.Compact)
        End If
        RaiseEvent ValueChanged("AFTERDMCORIGIN", strTempo)
    End Sub

    Private Sub cmbAfterOriginType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAfterOriginType.SelectedIndexChanged
        Select Case cmbAfterOriginType.SelectedIndex
            Case 0
                strTempo = DmcParam.OriginClockwize(RENRENIAWritingMode.Compact)

            Case 1
                strTempo = DmcParam.OriginCounterClockwise(RENRENIAWritingMode.Compact)

            Case 2
                strTempo = DmcParam.OriginShortest(RENRENIAWritingMode.Compact)

        End Select
        RaiseEvent ValueChanged("AFTERDMCORIGINSENSE", strTempo)
    End Sub


    ''' <summary>
    ''' The count goes out as its decimal text, and LoadData reads it back through
    ''' Convert.ToDecimal.
    ''' </summary>
    Private Sub nupBatch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupBatch.ValueChanged
        RaiseEvent ValueChanged("BEFOREDMCORIGINBATCH", nupBatch.Value.ToString)
    End Sub

    Public Sub LoadData(ByVal RowOfData As DataRow)

        Dim loadGlobalizer As New CGlobalize
        ' Upper bound 2 gives three slots, one per direction.
        Dim tempotab(2) As String

        'MODE COMBOBOX ITEM
        'if one added, do not forget to modify code in cmbBeforeOriginType_SelectedIndexChanged and cmbAfterOriginType_SelectedIndexChanged

        tempotab(0) = loadGlobalizer.GetString("ClockWise")
        tempotab(1) = loadGlobalizer.GetString("CounterClockWise")
        tempotab(2) = loadGlobalizer.GetString("Fast")

        ' Each call appends the items again, so a second call would list every direction twice.
        cmbBeforeOriginType.Items.AddRange(tempotab)
        cmbAfterOriginType.Items.AddRange(tempotab)

        ' The combo stays disabled while its checkbox is unchecked.
        cmbBeforeOriginType.DataBindings.Add("Enabled", chkBeforeOrigin, "Checked")
        cmbAfterOriginType.DataBindings.Add("Enabled", chkAfterOrigin, "Checked")

        ' Setting these controls fires the handlers above, so ValueChanged is raised during
        ' loading whenever a value actually changes.
        chkBeforeOrigin.Checked = (RowOfData("BEFOREDMCORIGIN") = DmcParam.OriginActive(RENRENIAWritingMode.Compact))
        ' A stored code that matches none of the three cases leaves the current selection as it
        ' is, which is no selection on the first load.
        Select Case RowOfData("BEFOREDMCORIGINSENSE")
            Case DmcParam.OriginClockwize(RENRENIAWritingMode.Compact)
                cmbBeforeOriginType.SelectedIndex = 0
            Case DmcParam.OriginCounterClockwise(RENRENIAWritingMode.Compact)
                cmbBeforeOriginType.SelectedIndex = 1
            Case DmcParam.OriginShortest(RENRENIAWritingMode.Compact)
                cmbBeforeOriginType.SelectedIndex = 2
        End Select

        ' A value outside the control's Minimum and Maximum, or a DBNull, throws here, and the
        ' after-cycle fields below are then not loaded.
        nupBatch.Value = Convert.ToDecimal(RowOfData("BEFOREDMCORIGINBATCH"))

        chkAfterOrigin.Checked = (RowOfData("AFTERDMCORIGIN") = DmcParam.OriginActive(RENRENIAWritingMode.Compact))
        Select Case RowOfData("AFTERDMCORIGINSENSE")
            Case DmcParam.OriginClockwize(RENRENIAWritingMode.Compact)
                cmbAfterOriginType.SelectedIndex = 0

            Case DmcParam.OriginCounterClockwise(RENRENIAWritingMode.Compact)
                cmbAfterOriginType.SelectedIndex = 1

            Case DmcParam.OriginShortest(RENRENIAWritingMode.Compact)
                cmbAfterOriginType.SelectedIndex = 2

        End Select

    End Sub



End Class
