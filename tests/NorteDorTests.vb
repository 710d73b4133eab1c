Imports NorteDor
Imports Xunit

Public Class NorteDorTests
    <Fact>
    Public Sub GetString_TranslatesKnownKeyAndReturnsUnknownKey()
        ' Keys that have a string return its text. An unknown key is returned as it stands.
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
            ' Globalize reaches the label inside the panel, so it walks child controls. The
            ' label's text is looked up by its control name, while the panel's name gives no
            ' string and its text stays empty.
            globalizer.Globalize(panel)
            Assert.Equal("Name", label.Text)
            Assert.Equal("", panel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GlobalizeNode_KeepsTheTextOfANodeWhoseKeyHasNoString()
        Dim node As New TreeNode("Counters") With {.Tag = "NoSuchKey"}
        node.Nodes.Add(New TreeNode("K1") With {.Tag = "NoSuchKeyEither"})
        Dim globalizer As New CGlobalize
        ' The tags serve as keys. With no string for either tag, the parent and its child both
        ' keep their own text.
        globalizer.GlobalizeNode(node)
        Assert.Equal("Counters", node.Text)
        Assert.Equal("K1", node.Nodes(0).Text)
    End Sub
End Class
