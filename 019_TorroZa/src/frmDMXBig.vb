''' <summary>
''' Public class with no members declared here, so this declaration adds no state, methods or
''' events.
''' </summary>
Public Class frmDMXBig

End Class
