Imports CommonDisplaying
Imports Xunit

Public Class CommonDisplayingTests
    <Fact>
    Public Sub ErrorForm_ListsDiagnosticsAndSolutions()
        ' The test expects the title from the first argument, and each diagnostic and solution
        ' prefixed with an arrow, the lines joined by CRLF.
        Using form As New frmError("UC1", "Head error", {"cable", "power"}, {"check"}, "3")
            Assert.Equal("UC1", form.Text)
            Assert.Equal("->cable" & vbCrLf & "->power", form.Controls.Find("txtDiagnostic", True)(0).Text)
            Assert.Equal("->check", form.Controls.Find("txtSolutions", True)(0).Text)
        End Using
    End Sub
End Class
