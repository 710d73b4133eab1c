Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for the images of the database and log file screens.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Images

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ExternalData.Images", GetType(Images).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property access() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("access", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property browse() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("browse", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property csv_txt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("csv_txt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property database() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("database", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property delete16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property excel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("excel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property log_file() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("log_file", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property mysql() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mysql", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property oracle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("oracle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property rollback() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rollback", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
