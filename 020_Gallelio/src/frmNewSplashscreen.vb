''' <summary>
''' Splash screen form class that declares no members here.
''' </summary>
Public Class frmNewSplashscreen

End Class
