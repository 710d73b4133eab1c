Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for the images of the status bar (resource SoftMain.MainStatusbar).
    '''</summary>
    Friend Class MainStatusbar

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SoftMain.MainStatusbar", GetType(MainStatusbar).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property connected() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connected", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ethernet() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ethernet", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property lock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property not_connected() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("not_connected", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property serialport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("serialport", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property unlock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("unlock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property warning() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("warning", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Class
End Namespace
