'''<summary>
'''  The variable pictograms (v0..v9) from the resource UCConfiguration.UCCodes (blank placeholders).
'''</summary>
Namespace My.Resources

Friend Class UCCodes

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("UCConfiguration.UCCodes", GetType(UCCodes).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    Friend Shared ReadOnly Property v0() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v0"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v3() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v3"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v4() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v4"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v5() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v5"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v6() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v6"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v7() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v7"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v8() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v8"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property v9() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("v9"), Global.System.Drawing.Bitmap)
        End Get
    End Property

End Class

End Namespace
