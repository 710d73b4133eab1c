' Shows a dialog for editing one marking file's parameters, which are held in a DataRow. The
' constructor stores the machine, row and parameters and sets up COrigin; Load builds the speed
' control and fills both controls from the row. Both controls raise ValueChanged events, which
' write each edited value straight back into the same row. OK only sets the dialog result.
Imports System.Windows.Forms
Imports System.Data
Imports BlocksUC5G
Imports CommonStructure

Public Class frmMarkingHeadFileParameters

    Private m_uc As UCTranslation.Uc
    ''' <summary>
    ''' Both ValueChanged handlers write into this row, so the caller sees edits as they happen.
    ''' </summary>
    Private m_dtrFile As DataRow
    Private WithEvents cSpeeds As CSpeedsUC5GQualavik
    Private m_ApplicationParameters As ApplicationParameters

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef dtrFile As DataRow, pApplicationParameters As ApplicationParameters)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_uc = oUC
        m_dtrFile = dtrFile
        m_ApplicationParameters = pApplicationParameters

        COrigin.Machine = m_uc.m_Machine

        ' A Distri of 1 selects "PW05"; any other value selects "T500W".
        If m_uc.m_Machine.Distri = 1 Then
            COrigin.SoftwareName = "PW05"
        Else
            COrigin.SoftwareName = "T500W"
        End If
    End Sub

    Private Sub frmFileSpeeds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The speed control exists only from Load onward, so RearrangeControls must run after
        ' Load.
        cSpeeds = New CSpeedsUC5GQualavik(m_uc.m_Machine, m_ApplicationParameters, True)
        tabSpeeds.Controls.Add(cSpeeds)
        cSpeeds.LoadData(m_dtrFile)
        COrigin.LoadData(m_dtrFile, m_uc.m_Machine.Tete)
        SetInterfaceLanguage()
    End Sub

    Public Sub RearrangeControls()
        Dim margin As Integer = 10
        cSpeeds.Top = margin
        cSpeeds.Left = margin

        ' For a speed control 300 wide and 200 high, the button top is 220 and the client width is
        ' 320.
        btnOk.Top = cSpeeds.Top + cSpeeds.Height + margin
        btnOk.Width = cSpeeds.Width
        btnOk.Left = cSpeeds.Left

        Me.ClientSize = New System.Drawing.Size(btnOk.Width + (2 * margin), btnOk.Top + btnOk.Height + margin)
    End Sub

    Public Sub SetInterfaceLanguage()
        Dim g As New NorteDor.CGlobalize
        g.Globalize(Me)
    End Sub

    Private Sub cSpeeds_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cSpeeds.ValueChanged
        ' The property name is used as the column name, so it must match a column of the row.
        m_dtrFile.Item(strProperty) = strValue
    End Sub

    Private Sub COrigin_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles COrigin.ValueChanged
        m_dtrFile.Item(strProperty) = strValue
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
