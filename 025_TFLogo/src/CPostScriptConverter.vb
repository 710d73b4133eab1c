' Converts a PostScript file into plot data: it copies the file to Temp.eps in the application
' folder, runs pstoedit there to write Temp.dxf, and loads that into the caller's CPlt.
' Overlapping calls would clash over these fixed file names.
Imports System.Diagnostics.Process
Imports System.Windows.Forms.Application
Imports CommonStructure
Imports System.Math
Public Class CPostScriptConverter

    Public Function Convert(ByVal PSFilename As String, ByRef HPGLResult As CPlt)
        Dim MyProcess As New Process

        If System.IO.File.Exists(StartupPath & "\pstoedit.exe") = False Then Throw New System.Exception("pstoedit is missing")

        ' Also clears files that an earlier conversion which threw left behind.
        If System.IO.File.Exists(StartupPath & "\Temp.eps") = True Then System.IO.File.Delete(StartupPath & "\Temp.eps")
        If System.IO.File.Exists(StartupPath & "\Temp.plt") = True Then System.IO.File.Delete(StartupPath & "\Temp.plt")
        If System.IO.File.Exists(StartupPath & "\Temp.dxf") = True Then System.IO.File.Delete(StartupPath & "\Temp.dxf")

        System.IO.File.Copy(PSFilename, StartupPath & "\Temp.eps", True)
        ' Drops a read-only flag copied from the source so the final delete works.
        System.IO.File.SetAttributes(StartupPath & "\Temp.eps", System.IO.FileAttributes.Normal)

        MyProcess.StartInfo.FileName = StartupPath & "\pstoedit.exe"
        MyProcess.StartInfo.UseShellExecute = False
        MyProcess.StartInfo.WorkingDirectory = StartupPath
        MyProcess.StartInfo.CreateNoWindow = True
        ' Relative names resolve against the working directory; -psarg passes the resolution to
        ' Ghostscript.
        MyProcess.StartInfo.Arguments = "-f dxf -psarg ""-r10000x10000"" -flat 0.0000000000001 Temp.eps Temp.dxf"
        MyProcess.Start()

        Do
            ' Keeps the UI responsive while waiting.
            DoEvents()
        Loop Until MyProcess.HasExited

        ' Read before Dispose releases the process.
        Dim ExitCode As Integer = MyProcess.ExitCode
        MyProcess.Dispose()
        If ExitCode <> 0 Then Throw New System.Exception("pstoedit failed")

        HPGLResult.ImportFromDXF(StartupPath & "\Temp.dxf")

        If System.IO.File.Exists(StartupPath & "\Temp.eps") = True Then System.IO.File.Delete(StartupPath & "\Temp.eps")
        If System.IO.File.Exists(StartupPath & "\Temp.dxf") = True Then System.IO.File.Delete(StartupPath & "\Temp.dxf")

    End Function

End Class
