''' <summary>
''' Tablet screen: the marking files of the opening folder as large buttons; a touch opens that
''' file in the machine's control and closes the screen.
''' </summary>
Public Class frmTablet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept so that File_Click can open the chosen file.
    ''' </summary>
    Private m_CCUControl As CCUControl

    Public Sub New(ByVal oApplicationParameters As CommonStructure.ApplicationParameters, ByVal oCCUControl As CCUControl)
        MyBase.New()
        m_CCUControl = oCCUControl
        Me.Text = "Tablet"
        Me.WindowState = FormWindowState.Maximized

        Dim flpFiles As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        ' If the folder is empty or missing, no file buttons are added and only Close is shown.
        If oApplicationParameters.OpeningFolder <> "" AndAlso IO.Directory.Exists(oApplicationParameters.OpeningFolder) Then
            For Each strFile As String In IO.Directory.GetFiles(oApplicationParameters.OpeningFolder, "*.renrenia")
                ' Tag keeps the full path for File_Click, while the caption shows only the bare
                ' file name.
                Dim btnFile As New Button With {.Text = IO.Path.GetFileNameWithoutExtension(strFile), .Tag = strFile, .Width = 220, .Height = 80}
                AddHandler btnFile.Click, AddressOf File_Click
                flpFiles.Controls.Add(btnFile)
            Next
        End If
        Dim btnClose As New Button With {.Text = "Close", .Dock = DockStyle.Bottom, .Height = 60, .DialogResult = DialogResult.Cancel}
        Me.Controls.Add(flpFiles)
        Me.Controls.Add(btnClose)
    End Sub

    Private Sub File_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' If OpenSpecificStartFile throws, DialogResult is not set and the screen stays open.
        m_CCUControl.OpenSpecificStartFile(CStr(CType(sender, Button).Tag))
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
