''' <summary>
''' The splash screen shown while the main window is made.
''' </summary>
Public NotInheritable Class SplashITE
End Class
