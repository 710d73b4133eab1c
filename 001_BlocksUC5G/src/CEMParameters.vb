' Shows and edits two per-dot settings of a data row, DOTMM and IMPACTSDOT, through numeric
' spinners. The constructor takes the machine and the application parameters, and hides the
' impacts-per-dot controls for the 3DS stylus. LoadData must then be called with the row to fill
' the spinners. User edits are not written to the row here; they are reported through the
' ValueChanged event as a column name and the new value as text.
Imports System.ComponentModel
Imports CommonStructure
Imports NorteDor

Public Class CEMParameters

    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String)

    Private m_Machine As Machine
    Private m_ApplicationParameters As ApplicationParameters
    Private m_row As DataRow
    Private Globalizer As New CGlobalize

    ''' <summary>
    ''' The getter reads only the spinner, while the setter shows or hides the spinner together with
    ''' its picture box.
    ''' </summary>
    Public Property DotmmVisible As Boolean
        Get
            Return nudDotmm.Visible
        End Get
        Set(ByVal value As Boolean)
            nudDotmm.Visible = value
            pbDotmm.Visible = value
        End Set
    End Property

    Public Sub New(ByVal oMachine As Machine, ByVal oApplicationParameters As ApplicationParameters)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        BackColor = oApplicationParameters.clrBlockColor

        m_Machine = oMachine
        m_ApplicationParameters = oApplicationParameters

        'Pour la version 3DS, pas de pastille par point et de nb d'impacts par point
        pbImpactsDot.Visible = m_Machine.Stylus <> "3DS"
        nudImpactsDot.Visible = m_Machine.Stylus <> "3DS"

    End Sub

    Public Sub LoadData(ByVal RowOfData As DataRow)

        m_row = RowOfData

        ' Handlers are detached while the spinners are filled, so loading values raises no
        ' ValueChanged; they are reattached below.
        RemoveHandler nudDotmm.ValueChanged, AddressOf NudDotmm_ValueChanged
        RemoveHandler nudImpactsDot.ValueChanged, AddressOf NudImpactsDot_ValueChanged

        ' Out-of-range stored values are clamped for display only: with a Maximum of 10, a stored
        ' 12 shows as 10, while the row keeps 12 until the user edits.
        If RowOfData("DOTMM") < nudDotmm.Minimum Then
            nudDotmm.Value = nudDotmm.Minimum
        ElseIf RowOfData("DOTMM") > nudDotmm.Maximum Then
            nudDotmm.Value = nudDotmm.Maximum
        Else
            nudDotmm.Value = CDec(RowOfData("DOTMM"))
        End If

        If Not m_ApplicationParameters.AdminMode Then
            Me.Enabled = False
        End If

        If RowOfData("IMPACTSDOT") < nudImpactsDot.Minimum Then
            nudImpactsDot.Value = nudImpactsDot.Minimum
        ElseIf RowOfData("IMPACTSDOT") > nudImpactsDot.Maximum Then
            nudImpactsDot.Value = nudImpactsDot.Maximum
        Else
            nudImpactsDot.Value = CDec(RowOfData("IMPACTSDOT"))
        End If

        If Not m_ApplicationParameters.AdminMode Then
            Me.Enabled = False
        End If

        AddHandler nudDotmm.ValueChanged, AddressOf NudDotmm_ValueChanged
        AddHandler nudImpactsDot.ValueChanged, AddressOf NudImpactsDot_ValueChanged

        ' Each child control with an AccessibleName gets that name, translated by the globalizer,
        ' as its tooltip.
        For Each oCtrl As Control In Me.Controls
            If oCtrl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(oCtrl, Globalizer.GetString(oCtrl.AccessibleName))
            End If
        Next

    End Sub

    Private Sub NudDotmm_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudDotmm.ValueChanged
        RaiseEvent ValueChanged("DOTMM", nudDotmm.Value.ToString)
    End Sub

    Private Sub NudImpactsDot_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudImpactsDot.ValueChanged
        RaiseEvent ValueChanged("IMPACTSDOT", nudImpactsDot.Value.ToString)
    End Sub
End Class
