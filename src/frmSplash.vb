''' <summary>
''' Splash window that Class1.Main shows for about four seconds before the main window opens.
''' </summary>
Public Class frmSplash

End Class
