''' <summary>
''' Declares a form class whose body adds no fields, methods or handlers.
''' </summary>
Public Class frmProgress

End Class
