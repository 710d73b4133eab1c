''' <summary>
''' Declares the public class frmFenteRio with an empty body, defining no members.
''' </summary>
Public Class frmFenteRio

End Class
