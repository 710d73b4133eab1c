Imports NorteDor
Imports Xunit

Public Class NorteDorTests
    <Fact>
    Public Sub GetString_TranslatesKnownKeyAndReturnsUnknownKey()
        Dim globalizer As New CGlobalize
        Assert.Equal("Marking file does not exist", globalizer.GetString("MarkingFileDoesNotExist"))
        Assert.Equal("NoSuchKey", globalizer.GetString("NoSuchKey"))
    End Sub

    <Fact>
    Public Sub Globalize_SetsTextOfNamedControls()
        Dim globalizer As New CGlobalize
        Using panel As New Panel With {.Name = "pnlNoKey"}
            Dim label As New Label With {.Name = "lblName", .Text = "x"}
            panel.Controls.Add(label)
            globalizer.Globalize(panel)
            Assert.Equal("Name", label.Text)
            Assert.Equal("", panel.Text)
        End Using
    End Sub
End Class
