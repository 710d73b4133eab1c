''' <summary>
''' Defines the user record keys Name, Password and Group, plus the User and CStartFile classes of
''' fixed value words.
''' </summary>
Public Class TUsers

    Public Const Name As String = "Name"
    Public Const Password As String = "Password"
    Public Const Group As String = "Group"

End Class 'TUsers

Public Class User
    Public Const Admin As String = "Admin"
    Public Const [Operator] As String = "Operator"
    Public Const Last As String = "Last"
End Class 'User

Public Class CStartFile
    Public Const None As String = "None"
    Public Const Blank As String = "Blank"
End Class 'CStartFile
