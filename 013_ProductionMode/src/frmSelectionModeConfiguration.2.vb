Partial Public Class frmSelectionModeConfiguration
    Inherits System.Windows.Forms.Form

End Class
