''' <summary>
''' Declares a public class with an empty body, adding no members or behavior.
''' </summary>
Public Class frmEvnerelReadingCommand

End Class
