' Dialog that edits DMC marking parameters directly in a DataRow supplied by the caller. The
' constructor keeps the row and the software name. Load picks the speed pictures and value label
' by software name, copies travel speed, origin and orientation from the row into the controls,
' then translates the form. Each control handler writes its value straight back into the same row
' as the user changes it, so OK only has to set the dialog result.
Imports UCTranslation
Imports NorteDor
Imports CommonStructure

''' <summary>
''' <para>DMC file parameters dialog</para>
''' </summary>
Public Class frmDMCFileParameters
    Inherits System.Windows.Forms.Form
    Private m_uc As Uc
    ''' <summary>
    ''' Row edited in place: every handler writes into it, so the caller sees changes through its
    ''' own reference to it.
    ''' </summary>
    Private m_dtrFile As DataRow
    Private m_SoftwareName As String
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String)
    Private WithEvents cSpeeds As BlocksUC5G.CSpeedsUC5GQualavik
#Region " Windows Form Designer generated code "

    Public Sub New(ByVal oUC As Uc, ByVal SoftwareName As String, ByRef dtrFile As DataRow)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_uc = oUC
        m_dtrFile = dtrFile
        m_SoftwareName = SoftwareName

    End Sub

#End Region

    Public Sub SetInterfaceLanguage()
        Dim oGlobalizer As New NorteDor.CGlobalize
        oGlobalizer.Globalize(Me)
    End Sub

    Private Sub frmDMCFileParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only "PW05" gets the rabbit and snail pictures with lblValue; "T500W" and any other name
        ' get the single speed picture with lblValueQualavik.
        If m_SoftwareName = "T500W" Then
            pctRabbit.Visible = False
            pctSnail.Visible = False
            pctSpeed.Visible = True
            lblValueQualavik.Visible = True
            lblValue.Visible = False
        Else
            If m_SoftwareName = "PW05" Then
                pctRabbit.Visible = True
                pctSnail.Visible = True
                pctSpeed.Visible = False
                lblValueQualavik.Visible = False
                lblValue.Visible = True
            Else
                pctRabbit.Visible = False
                pctSnail.Visible = False
                pctSpeed.Visible = True
                lblValueQualavik.Visible = True
                lblValue.Visible = False
            End If
        End If

        'travel speed
        trckBarVelsatraSpeeds.Value = Convert.ToInt32(m_dtrFile("DMC_VDep") / 10)
        ' DMC_VDep holds ten times the track bar position, so a stored 250 loads as position 25.
        ' Both labels are set because only one of them is visible.
        lblValue.Text = trckBarVelsatraSpeeds.Value.ToString
        lblValueQualavik.Text = trckBarVelsatraSpeeds.Value.ToString

        'origin
        CdmcOrigin.LoadData(m_dtrFile)

        'orientation
        Select Case m_dtrFile("DMC_DPos")
            ' The stored DMC_DPos is matched against the compact-mode orientation values; a value
            ' matching none leaves all four radio buttons unchecked.
            Case DmcParam.OrientationWest(RENRENIAWritingMode.Compact)
                rdbDMCWest.Checked = True
            Case DmcParam.OrientationNorth(RENRENIAWritingMode.Compact)
                rdbDMCNorth.Checked = True
            Case DmcParam.OrientationEast(RENRENIAWritingMode.Compact)
                rdbDMCEast.Checked = True
            Case DmcParam.OrientationSouth(RENRENIAWritingMode.Compact)
                rdbDMCSouth.Checked = True
        End Select

        SetInterfaceLanguage()

    End Sub

    Private Sub rdbDMCWest_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDMCWest.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well as the one being selected, so
        ' only the newly checked button writes its orientation.
        If rdbDMCWest.Checked Then
            m_dtrFile("DMC_DPos") = DmcParam.OrientationWest(RENRENIAWritingMode.Compact)
        End If
    End Sub

    Private Sub rdbDMCNorth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDMCNorth.CheckedChanged
        If rdbDMCNorth.Checked Then
            m_dtrFile("DMC_DPos") = DmcParam.OrientationNorth(RENRENIAWritingMode.Compact)
        End If
    End Sub

    Private Sub rdbDMCEast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDMCEast.CheckedChanged
        If rdbDMCEast.Checked Then
            m_dtrFile("DMC_DPos") = DmcParam.OrientationEast(RENRENIAWritingMode.Compact)
        End If
    End Sub

    Private Sub rdbDMCSouth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDMCSouth.CheckedChanged
        If rdbDMCSouth.Checked Then
            m_dtrFile("DMC_DPos") = DmcParam.OrientationSouth(RENRENIAWritingMode.Compact)
        End If
    End Sub

    Private Sub CdmcOrigin_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles CdmcOrigin.ValueChanged
        ' The origin control names the column it changed, so its values land in the row under that
        ' column, as strings.
        m_dtrFile(strProperty) = strValue
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Setting DialogResult closes a form shown modally and returns OK to the caller.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub trckBarVelsatraSpeeds_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trckBarVelsatraSpeeds.Scroll
        lblValue.Text = trckBarVelsatraSpeeds.Value.ToString
        lblValueQualavik.Text = trckBarVelsatraSpeeds.Value.ToString
        ' Inverse of the load scaling: position 25 is stored as the string "250".
        m_dtrFile("DMC_VDep") = (trckBarVelsatraSpeeds.Value * 10).ToString
    End Sub

End Class
