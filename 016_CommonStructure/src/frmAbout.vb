' Builds an about dialog from the application parameters: the software name selects one of two
' logo files and brand strings, while the version, beta flag, custom name and colour fill the
' labels. Clicking either URL label opens that label's text through the shell.
Partial Public Class frmAbout

    Public Sub New(ByVal pApplicationParams As CommonStructure.ApplicationParameters, ByVal strTitle As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.Text = strTitle.Trim(New Char() {"&"c})


        ' Logo files are read from the startup folder, and FromFile throws if the file is missing.
        If pApplicationParams.SoftwareName = "T500W" Then
            pbLogo.Image = System.Drawing.Image.FromFile(IO.Path.Combine(Application.StartupPath, "splashscreen_qualavik.jpg"))
        Else
            pbLogo.Image = System.Drawing.Image.FromFile(IO.Path.Combine(Application.StartupPath, "splashscreen_velsatra.jpg"))
        End If
        lblSoftwareName.Text = IIf(pApplicationParams.SoftwareName = "T500W", "QUALAVIK", "VELSATRA") & " " & pApplicationParams.SoftwareName

        lblSoftwareName.ForeColor = pApplicationParams.MainColor

        lblSoftwareVersion.Text = "Version " & Format(pApplicationParams.OldT500WVersion, "Fixed") & IIf(pApplicationParams.bBetaVersion, " beta", "")

        lblCopyright.Text &= Now.Year.ToString
        lblCopyright.ForeColor = Color.Gray

        lblCustomName.Text = pApplicationParams.SpecName

        lblManufacturerURL.Text = IIf(pApplicationParams.SoftwareName = "T500W", "http://www.qualavik.com", "http://www.velsatra.com")

        ' Width follows the version label's right edge plus 20 pixels, so Left 100 and Width 180
        ' give 300.
        Me.Width = lblSoftwareVersion.Left + lblSoftwareVersion.Width + 20

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Dispose()

    End Sub

    Private Sub lblManufacturerURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblManufacturerURL.Click
        ' The label text itself is the target handed to the shell.
        Process.Start(lblManufacturerURL.Text)
    End Sub

    Private Sub lblDalretixURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDalretixURL.Click
        Process.Start(lblDalretixURL.Text)
    End Sub

End Class
