Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Shortcuts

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
                    resourceMan = New Global.System.Resources.ResourceManager("Gallelio.Shortcuts", GetType(Shortcuts).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property Alt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Alt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Ctrl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ctrl", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Del() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Del", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F10() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F10", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F11() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F11", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F12() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F12", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F6", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F7", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property F9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F9", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Ins() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ins", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Shift() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Shift", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property leftupdownright() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("leftupdownright", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property pageupdown() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pageupdown", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property updown() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("updown", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class

End Namespace
