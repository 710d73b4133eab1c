' Shows the computer's name, manufacturer, model, operating system and primary screen size, read
' on Load from a ComputerSystemInformation object and the Screen class. The colour given to the
' constructor is kept in m_Color and painted on the table and its labels during Load, after the
' interface text is localised.
Imports TorroZa
Imports NorteDor


Public Class frmSystemInformations

#Region "Variables"

    '************************************************************************************************
    '*   GLOBAL VARIABLES                                                                           *
    '************************************************************************************************
    Private m_Color As Color 'Color of the quick menu used to call this part 14/07/2011


#End Region

#Region "Constructors & destructor"
    Public Sub New(ByVal pColor As Color)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_Color = pColor
    End Sub
#End Region

#Region "Form Management"
    Private Sub frmSystemInformations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim systemInfos As ComputerSystemInformation = New ComputerSystemInformation

        SetInterfaceLanguage()
        lblComputerName.Text = systemInfos.ComputerName
        lblComputerManufacturer.Text = systemInfos.Manufacturer
        lblComputerModel.Text = systemInfos.Model

        ' Keeps OsName up to its first "|" and the first three characters of SystemType, so "A|B"
        ' with "x64-based PC" gives "A (x64)"; without a "|" Substring throws.
        lblOS.Text = CStr(systemInfos.OsName).Substring(0, CStr(systemInfos.OsName).IndexOf("|")) + " (" + CStr(systemInfos.SystemType).Substring(0, 3) + ")"

        ' Width and height in pixels, for example "1920*1080".
        lblScreenResolution.Text = Screen.PrimaryScreen.Bounds.Size.Width.ToString + "*" + Screen.PrimaryScreen.Bounds.Size.Height.ToString()

        tlpInfos.BackColor = m_Color

        ComputerName.BackColor = m_Color
        ComputerManufacturer.BackColor = m_Color
        ComputerModel.BackColor = m_Color
        OperatingSystem.BackColor = m_Color
        ScreenResolution.BackColor = m_Color

    End Sub
#End Region

#Region "Interface Language"
    Private Sub SetInterfaceLanguage()
        Dim g As CGlobalize = New CGlobalize

        g.Globalize(Me)
    End Sub
#End Region


    Private Sub btnMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMore.Click
        ' Shell starts the system information tool and returns without waiting for it.
        Shell("msinfo32.exe")
    End Sub
End Class
