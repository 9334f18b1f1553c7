''' <summary>
''' Declares no members here; NotInheritable prevents it from being subclassed.
''' </summary>
Public NotInheritable Class SplashWait


End Class
