Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The block images read through My.Resources (same resource BlocksUC5G.Images).
    '''</summary>
    Friend Class Images

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BlocksUC5G.Images", GetType(Images).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property batch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("batch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property carriagereturn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("carriagereturn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property code2d() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("code2d", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property copy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("copy", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property cut() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cut", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property endinput() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("endinput", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property filecounter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("filecounter", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property filevariable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("filevariable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property fx() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fx", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gotoblock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gotoblock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property insert() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("insert", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property insert_up() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("insert_up", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property label() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("label", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property linear() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("linear", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property mark_simul() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mark_simul", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property menu_arrow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("menu_arrow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property nblines() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nblines", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property paste() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("paste", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property pause() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pause", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property radial() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("radial", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Raxis() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Raxis", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property remove() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("remove", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property repeat_down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("repeat_down", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property setting() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("setting", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property shape() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shape", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property startinput() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("startinput", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property text() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property timer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("timer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Zaxis() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Zaxis", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
