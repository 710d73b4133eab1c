'Nom : Access
'Fichier : Access.vb
Public Class Access
    Public Const Admin = "Admin"
    ''' <summary>
    ''' Brackets are needed because Operator is a Visual Basic keyword.
    ''' </summary>
    Public Const [Operator] As String = "Operator" 'Déclaration avec un mot clé de l'environnement de programmation
End Class
