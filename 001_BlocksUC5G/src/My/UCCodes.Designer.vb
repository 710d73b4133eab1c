Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for the pictures of the unit codes in a composed text (resource BlocksUC5G.UCCodes).
    '''</summary>
    Friend Class UCCodes

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BlocksUC5G.UCCodes", GetType(UCCodes).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property _on() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_on", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property all_marking() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("all_marking", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property bs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ccc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ccc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property dd() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dd", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ds() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ds", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property endv() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("endv", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property eot() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("eot", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property fn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property head_name() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("head_name", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property hh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hh", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property hs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ip() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ip", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property js() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("js", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property m() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("m", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property mac() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mac", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property md() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("md", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property mm() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mm", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property mmm() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mmm", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ms() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ms", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property number_marking() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("number_marking", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property pn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property q() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("q", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property rs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property sn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ss() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ss", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property uc_name() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("uc_name", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property vm() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vm", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property vm_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vm_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ww() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ww", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property y1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("y1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property y2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("y2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property y4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("y4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ys() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ys", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
