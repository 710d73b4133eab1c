Option Strict On
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class Images

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("MarkingFile.Images", GetType(Images).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property _stop() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("_stop", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property cancel() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("cancel", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property down_arrow() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("down_arrow", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property filecounters() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("filecounters", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property filevariables() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("filevariables", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property height() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("height", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Raxis() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Raxis", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property start() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("start", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property up_arrow() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("up_arrow", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property valid() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("valid", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property warning() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("warning", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property x() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("x", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property XYaxis() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("XYaxis", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property y() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("y", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Zaxis() As System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Zaxis", resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property
End Class
