''' <summary>
''' The programs read their splash image and the virtual machines' fonts (Common) from, and write
''' the admin password file ps.ps to, the folder of the running executable (the test host here):
''' what it lacks there is copied from the tests' output for the test and removed afterwards; a
''' password file already there is set aside and put back.
''' </summary>
Friend NotInheritable Class ProgramFolder
    Implements IDisposable

    Private ReadOnly strSplash As String = IO.Path.Combine(Application.StartupPath, "splashscreen_velsatra.jpg")
    Private ReadOnly strPassFile As String = IO.Path.Combine(Application.StartupPath, "ps.ps")
    Private ReadOnly strData As String = IO.Path.Combine(Application.StartupPath, "Common")
    Private ReadOnly bNewSplash As Boolean = Not IO.File.Exists(strSplash)
    Private ReadOnly strOldPass As String = If(IO.File.Exists(strPassFile), IO.File.ReadAllText(strPassFile), Nothing)
    Private ReadOnly bNewData As Boolean = Not IO.Directory.Exists(strData)

    Public Sub New()
        If strOldPass IsNot Nothing Then IO.File.Delete(strPassFile)
        If bNewSplash Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "splashscreen_velsatra.jpg"), strSplash)
        If bNewData Then My.Computer.FileSystem.CopyDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common"), strData)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If bNewSplash Then IO.File.Delete(strSplash)
        If strOldPass IsNot Nothing Then IO.File.WriteAllText(strPassFile, strOldPass) Else IO.File.Delete(strPassFile)
        If bNewData Then IO.Directory.Delete(strData, True)
    End Sub

End Class
