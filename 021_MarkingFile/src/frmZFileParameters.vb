' Edits the Z-axis settings held in one DataRow passed in by the caller. The constructor uses the
' machine's bUC8 flag to choose between one speed slider and the acceleration and approach-speed
' sliders. The Load handler then fills whichever set is visible from the row and adds a CZOrigin
' control for the origin columns. Every slider scroll and every origin ValueChanged writes
' straight back into that row, so edits land as they are made rather than on OK.
Imports System.Data.OleDb
Imports System.Math
Imports UCTranslation
Imports TorroZa.TFComponents
Imports BlocksUC5G.CBlock
Imports Communication.CMessageList
Imports Communication.CSerialPort
Imports TFFont.CFont
Imports Communication.CCANPort
Imports Database.CDataBase
Imports BlocksUC5G.CZOrigin
Imports Datamatrix.CDatamatrix


Public Class frmZFileParameters

#Region " Form Declarations "

    Private m_uc As Uc
    Private m_dtrFile As DataRow
    Private m_SoftwareName As String

#End Region


#Region " Events "

    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String)

#End Region


#Region " Methods "


#Region " Constructor "

    ''' <summary>
    ''' The row is kept and edited in place, and the visibility chosen here decides which sliders
    ''' Load fills and which Scroll handlers can fire.
    ''' </summary>
    Public Sub New(ByVal oUC As Uc, ByVal SoftwareName As String, ByRef dtrFile As DataRow)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_uc = oUC
        m_dtrFile = dtrFile
        m_SoftwareName = SoftwareName

        If m_uc.m_Machine.bUC8 Then
            tckbrAcceleration.Visible = False
            lblAcceleration.Visible = False
            tckbrSpeed.Visible = False
            lblApproachSpeed.Visible = False
            pctSnail.Visible = False
            pctRabbit.Visible = False
        Else
            tckbrSpeedT08.Visible = False
            lblSpeedT08.Visible = False
        End If

    End Sub

#End Region

    Sub SetInterfaceLanguage()
        Dim oGlobal As New NorteDor.CGlobalize
        oGlobal.Globalize(Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Only closes the dialog, since the row already holds every change made while it was open.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub


    Private Sub tckbrAcceleration_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tckbrAcceleration.Scroll
        lblAcceleration.Text = tckbrAcceleration.Value.ToString
        m_dtrFile("Z_AccDep") = tckbrAcceleration.Value.ToString
    End Sub

    Private Sub tckbrSpeed_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tckbrSpeed.Scroll
        lblApproachSpeed.Text = tckbrSpeed.Value.ToString
        m_dtrFile("Z_VApp") = tckbrSpeed.Value.ToString
    End Sub

    Private WithEvents cOrigins As BlocksUC5G.CZOrigin
    Private Sub frmZFileParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cOrigins = New BlocksUC5G.CZOrigin(m_uc)
        tabOrigin.Controls.Add(cOrigins)
        cOrigins.LoadData(m_dtrFile)

        If m_uc.m_Machine.bUC8 Then
            ' On bUC8 machines a Z_AccDep above 10 is divided by 10 and written back before
            ' filling the slider, so 50 becomes 5; CInt rounds halves to even, so 45 gives 4 and
            ' 55 gives 6.
            If CInt(m_dtrFile("Z_AccDep")) > 10 Then
                m_dtrFile("Z_AccDep") = CInt(m_dtrFile("Z_AccDep") / 10)
            End If
            tckbrSpeedT08.Value = CInt(m_dtrFile("Z_AccDep"))
            lblSpeedT08.Text = CStr(CInt(m_dtrFile("Z_AccDep")))
        Else
            tckbrAcceleration.Value = CInt(m_dtrFile("Z_AccDep"))
            tckbrSpeed.Value = CInt(m_dtrFile("Z_VApp"))
            lblAcceleration.Text = CStr(CInt(m_dtrFile("Z_AccDep")))
            lblApproachSpeed.Text = CStr(CInt(m_dtrFile("Z_VApp")))
        End If

        SetInterfaceLanguage()
    End Sub

    Private Sub cOrigins_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cOrigins.ValueChanged
        ' The origin control's property names are used directly as column names of the row.
        m_dtrFile(strProperty) = strValue
    End Sub

    ''' <summary>
    ''' Fires on Scroll and writes the same Z_AccDep column that the acceleration slider uses on
    ''' other machines.
    ''' </summary>
    Private Sub tckbrSpeedT08_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tckbrSpeedT08.Scroll
        lblSpeedT08.Text = tckbrSpeedT08.Value.ToString
        m_dtrFile("Z_AccDep") = tckbrSpeedT08.Value.ToString
    End Sub

#End Region

End Class
