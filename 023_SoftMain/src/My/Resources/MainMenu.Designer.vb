Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for the images of the main menu's language flags (resource SoftMain.MainMenu).
    '''</summary>
    Friend Class MainMenu

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SoftMain.MainMenu", GetType(MainMenu).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property br() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("br", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property cn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property cz() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cz", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property da() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("da", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property de() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("de", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property es() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("es", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property fr() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fr", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gb() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gb", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property it() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("it", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property jp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("jp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ko() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ko", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property pl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pl", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ro() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ro", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ru() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ru", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property tr() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tr", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property us() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("us", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Class
End Namespace
