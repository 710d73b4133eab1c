Option Strict On
Option Explicit On

'''<summary>
'''  A strongly-typed resource class for the images of the blocks (resource BlocksUC5G.Images).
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

    Friend Shared ReadOnly Property _double() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("_double", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property absolute() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("absolute", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property add() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("add", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property angle() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("angle", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property angle_end() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("angle_end", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property angle_start() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("angle_start", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property arc() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("arc", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property batch() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("batch", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property cell_size() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("cell_size", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property center() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("center", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property charbetweenrotation() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("charbetweenrotation", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property clockwise() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("clockwise", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property compression() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("compression", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property continueiferror() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("continueiferror", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property counterclockwise() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("counterclockwise", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property delete() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("delete", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property delete_all() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("delete_all", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property dmc_angle() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("dmc_angle", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property dmc_down() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("dmc_down", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property dmc_left() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("dmc_left", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property dmc_right() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("dmc_right", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property dmc_up() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("dmc_up", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property dmx() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("dmx", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property dmxdimensions() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("dmxdimensions", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property dotmm() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("dotmm", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property down_arrow() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("down_arrow", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property fast() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("fast", resourceCulture), System.Drawing.Bitmap)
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

    Friend Shared ReadOnly Property font() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("font", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property gm() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("gm", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property gotoblock() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("gotoblock", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property height() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("height", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property impact_dot() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("impact_dot", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property insert() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("insert", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property inverted() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("inverted", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property iqrcode() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("iqrcode", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property italic() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("italic", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property L2R() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("L2R", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property label() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("label", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property left() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("left", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property marking_speed() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("marking_speed", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property mirrored() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("mirrored", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property move_speed() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("move_speed", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property mqrcode() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("mqrcode", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property nbblocks() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("nbblocks", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property nblines() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("nblines", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property normal() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("normal", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property precise() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("precise", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property qrcode() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("qrcode", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property quality() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("quality", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property R2L() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("R2L", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property radius() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("radius", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property reflected() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("reflected", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property relative() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("relative", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property remove() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("remove", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property right() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("right", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property search() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("search", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sensor_down() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("sensor_down", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sensor_up() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("sensor_up", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property separator() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("separator", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property shape() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("shape", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property simple() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("simple", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property snail() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("snail", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property spacing() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("spacing", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property startline() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("startline", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property strength() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("strength", resourceCulture), System.Drawing.Bitmap)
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

    Friend Shared ReadOnly Property trash() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("trash", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property up_arrow() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("up_arrow", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property x() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("x", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property xradius() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("xradius", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property y() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("y", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property yradius() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("yradius", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property zmove() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("zmove", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property
End Class
