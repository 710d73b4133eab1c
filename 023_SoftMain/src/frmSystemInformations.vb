' Shows the computer's name, manufacturer, model, operating system and primary screen resolution
' on a form tinted with the colour passed to the constructor. On load it passes the form to
' NorteDor.CGlobalize, fills the labels from a TorroZa.ComputerSystemInformation instance, then
' colours the table and its panels.
Imports TorroZa
Public Class frmSystemInformations

    Private m_Color As Color

    Public Sub New(ByVal pColor As Color)
        InitializeComponent()
        m_Color = pColor
    End Sub


    Private Sub frmSystemInformations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim CompInfo As New TorroZa.ComputerSystemInformation()

        SetInterfaceLanguage()

        lblComputerName.Text = CStr(CompInfo.ComputerName)
        lblComputerManufacturer.Text = CStr(CompInfo.Manufacturer)
        lblComputerModel.Text = CStr(CompInfo.Model)
        ' The OS name must contain "|": only the text before it is kept, and the first three
        ' characters of the system type are appended, so "A|B" with "x64-based PC" gives "A
        ' (x64)".
        lblOS.Text = CStr(CompInfo.OsName).Substring(0, CStr(CompInfo.OsName).IndexOf("|")) & " (" & CStr(CompInfo.SystemType).Substring(0, 3) & ")"
        ' Uses the full bounds of the primary screen only, so a 1920 by 1080 display reads
        ' "1920*1080".
        lblScreenResolution.Text = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size.Width.ToString & "*" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size.Height.ToString

        tlpInfos.BackColor = m_Color
        ComputerName.BackColor = m_Color
        ComputerManufacturer.BackColor = m_Color
        ComputerModel.BackColor = m_Color
        OperatingSystem.BackColor = m_Color
        ScreenResolution.BackColor = m_Color
    End Sub

    Private Sub SetInterfaceLanguage()
        Dim myGlob As New NorteDor.CGlobalize
        myGlob.Globalize(Me)
    End Sub

    Private Sub btnMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMore.Click
        ' Shell starts the program without waiting for it, so this form stays responsive.
        Shell("msinfo32.exe", AppWinStyle.MinimizedFocus)
    End Sub

End Class
