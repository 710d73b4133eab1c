Partial Class lsvPCFiles

#Region " Windows Form Designer generated code "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'lsvPCFiles
        '
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FullRowSelect = True
        Me.HideSelection = False
        Me.View = System.Windows.Forms.View.List

    End Sub

#End Region

End Class
