Public Class CSplitter

    Public Sub AddSplitter(ByRef Parent As Control, ByRef control1 As Control, ByRef control2 As Control, ByVal vertical As Boolean)
        'Quick and dirty splitter add routine.  You can set the dock style and splitter size in here '
        'if you want to change it by renaming this procedure to Private.  That way you could change '
        'the order in which the two panes are docked.  Also, if you are using this procedure, you '
        'want to make sure that the control layout is setup correctly in the Designer before you '
        'have your code run this function, otherwise weird things like floating controls on a '
        'control may wind up happening.  For a properly laid-out designer, all you have to do is '
        '.Controls.Add(Splitter) and .Controls.SetChildIndex(Splitter,1)'

        'Z-order fixes for one Control being placed on top of the other

        If Parent.Controls.IndexOf(control2) > Parent.Controls.IndexOf(control1) Then
            ' Index 0 puts control2 at the front of the z-order, so it docks last and Fill takes
            ' only the space left by control1 and the splitter.
            Parent.Controls.SetChildIndex(control2, 0)
        End If

        Dim Splitter As New Splitter()
        Splitter.Dock = DockStyle.Left
        control2.Dock = DockStyle.Fill

        ' True gives side-by-side panes with a 6-pixel-wide bar; False stacks them with a
        ' 6-pixel-high bar.
        If vertical Then
            control1.Dock = DockStyle.Left
            Splitter.Dock = DockStyle.Left
            Splitter.Width = 6
        Else
            control1.Dock = DockStyle.Top
            Splitter.Dock = DockStyle.Top
            Splitter.Height = 6
            Splitter.Cursor = Cursors.HSplit
        End If

        Parent.Controls.Add(Splitter)
        ' Index 1 keeps the splitter just behind the filled pane, so it docks against control1's
        ' edge.
        Parent.Controls.SetChildIndex(Splitter, 1)

    End Sub

End Class
