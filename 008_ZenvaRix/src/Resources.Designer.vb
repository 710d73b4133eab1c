Namespace My.Resources
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module Resources
    
    Private resourceMan As Global.System.Resources.ResourceManager
    
    Private resourceCulture As Global.System.Globalization.CultureInfo
    
    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("ZenvaRix.Resources", GetType(Resources).Assembly)
            End If
            Return resourceMan
        End Get
    End Property
    
    '<summary>
    '  Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property
    
    Friend ReadOnly Property [_new]() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("_new", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property addpoint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("addpoint", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property corbeille() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("corbeille", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property dot_per_dot() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("dot_per_dot", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property dxftilo3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("dxftilo3", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property dxftoplt() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("dxftoplt", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property ellipse() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ellipse", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property freepen() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("freepen", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property images() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("images", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property insertpoint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("insertpoint", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property loupe_() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("loupe_", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property loupe_1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("loupe_1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_addpoint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_addpoint", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_close() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_close", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_dot_per_dot() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_dot_per_dot", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_ellipse() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_ellipse", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_freepen() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_freepen", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_insertpoint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_insertpoint", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_keyboard_shortcuts() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_keyboard_shortcuts", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_open() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_open", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_picture() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_picture", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_plttolo3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_plttolo3", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_rectangle() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_rectangle", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_redo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_redo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_save() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_save", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_selection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_selection", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_trash() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_trash", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_undo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_undo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_zoomin() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_zoomin", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property new_zoomout() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_zoomout", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property open() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("open", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property plttolo3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("plttolo3", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property quit() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("quit", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property rectangle() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("rectangle", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property save() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("save", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property selectpoint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("selectpoint", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property shortcuts_help() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("shortcuts_help", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property texte() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("texte", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property undoleft() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("undoleft", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property undoright() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("undoright", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Module
End Namespace
