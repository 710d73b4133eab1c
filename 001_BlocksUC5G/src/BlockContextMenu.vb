''' <summary>
''' The drop-down menu of a block's image combo boxes (ComboBoxWithImage shows it under the box).
''' </summary>
Public Class BlockContextMenu
    Inherits ContextMenuStrip
End Class
