Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for the images of the production mode forms.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Images

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ProductionMode.Images", GetType(Images).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property access() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("access", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property barcode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("barcode", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property browse() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("browse", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property excel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("excel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property folderscanning() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folderscanning", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property hand() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hand", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property io() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("io", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property txt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("txt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
