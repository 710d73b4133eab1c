Option Strict On
Option Explicit On

'''<summary>
'''  A strongly-typed resource class for the images of this part (resource TorroZa.Images).
'''</summary>
Friend Class Images

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("TorroZa.Images", GetType(Images).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    Friend Shared ReadOnly Property admin_pwd() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("admin_pwd", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

End Class
