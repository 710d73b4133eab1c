Imports CommonStructure

''' <summary>
''' The machine's welcome page when it is not connected: software name and version, machine name,
''' series and marking area. FillInterface writes them again (after a language change).
''' </summary>
Public Class UCAbout
    Inherits System.Windows.Forms.UserControl

    Private m_UC As UCTranslation.Uc
    Private m_ApplicationParameters As ApplicationParameters
    Private Globalizer As New NorteDor.CGlobalize
    Private lblSoftware As New Label With {.Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 24, FontStyle.Bold)}
    Private lblMachine As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.TopCenter, .Font = New Font("Arial", 14)}

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal oApplicationParameters As ApplicationParameters)
        MyBase.New()
        m_UC = oUC
        m_ApplicationParameters = oApplicationParameters
        Me.Dock = DockStyle.Fill
        Me.Controls.Add(lblMachine)
        Me.Controls.Add(lblSoftware)
        FillInterface()
    End Sub

    Public Sub FillInterface()
        lblSoftware.Text = m_ApplicationParameters.SoftwareName & " v" & Format(m_ApplicationParameters.OldT500WVersion, "Fixed")
        lblSoftware.ForeColor = m_ApplicationParameters.MainColor
        lblMachine.Text = Globalizer.GetString("frmMachine") & " : " & m_UC.m_Machine.Name & vbCrLf & _
                          m_UC.m_Machine.Serie & vbCrLf & _
                          "X <= " & m_UC.m_Machine.CourseX.ToString & "   Y <= " & m_UC.m_Machine.CourseY.ToString
    End Sub
End Class
