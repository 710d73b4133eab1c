Partial Class GenBlock
    Inherits System.Windows.Forms.UserControl

    'OVERRIDES
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        m_bDisposing = True

        If disposing Then
            If Not IsNothing(components) Then
                components.Dispose()
            End If

            Me.DataCollection = Nothing

            'added call manual forced to delete the unmanaged code.
            Me.Images.ReleaseAllResources()
            Me.Images = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Friend WithEvents imglstTabs As System.Windows.Forms.ImageList
    Private components As System.ComponentModel.IContainer


    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(GenBlock))
        Me.imglstTabs = New System.Windows.Forms.ImageList(components)
        '
        'imglstTabs
        '
        Me.imglstTabs.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstTabs.ImageStream = CType(resources.GetObject("imglstTabs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstTabs.TransparentColor = System.Drawing.Color.Transparent
        '
        'GenBlock
        '
        Me.Name = "GenBlock"
        Me.Size = New System.Drawing.Size(152, 32)

    End Sub

End Class
