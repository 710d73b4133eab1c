Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class MainToolbar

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
                    resourceMan = New Global.System.Resources.ResourceManager("Gallelio.MainToolbar", GetType(MainToolbar).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property SeldelioSP19074_ODBCmode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SeldelioSP19074_ODBCmode", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property _new() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_new", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property about() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("about", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property admin_pwd() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("admin_pwd", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property barcode_reader() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("barcode_reader", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property cloase_all() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cloase_all", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property connection_config() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connection_config", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property connection_false() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connection_false", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property connection_slave() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connection_slave", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property connection_true() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connection_true", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property database() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("database", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property dmcorigin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dmcorigin", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property global_simul() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("global_simul", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property green_button() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("green_button", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property log_file() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("log_file", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property login() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("login", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property mark_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mark_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property mark_I() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mark_I", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property mark_N() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mark_N", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property open2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property origin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("origin", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property preview2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("preview2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property production_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("production_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property production_N() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("production_N", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property production_batch_integrated() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("production_batch_integrated", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property production_duplicate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("production_duplicate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property production_markingfile() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("production_markingfile", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property production_selection_mode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("production_selection_mode", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property quit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("quit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property recent_files() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("recent_files", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property red_button() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("red_button", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property save2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property save_as() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_as", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property settings2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("settings2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property shortcuts() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shortcuts", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property simplified_simul() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("simplified_simul", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property start_folder_scan() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_folder_scan", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property stop_folder_scan() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stop_folder_scan", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property symerio_startcycle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("symerio_startcycle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property symerio_stopcycle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("symerio_stopcycle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property system_info() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("system_info", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property tablette() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tablette", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property user() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("user", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property user_manual() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("user_manual", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property zorigin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zorigin", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class

End Namespace
