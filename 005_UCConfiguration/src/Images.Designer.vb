'''<summary>
'''  The images the panels show, from the resource UCConfiguration.Images (blank placeholders).
'''</summary>
Friend Class Images

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("UCConfiguration.Images", GetType(Images).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    Friend Shared ReadOnly Property browse() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("browse"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property cancel() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("cancel"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property delete() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("delete"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property download() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("download"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property folder() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("folder"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property green_light() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("green_light"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property manually() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("manually"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property red_light() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("red_light"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property synchronize() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("synchronize"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property upload() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("upload"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property valid() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("valid"), Global.System.Drawing.Bitmap)
        End Get
    End Property

End Class
