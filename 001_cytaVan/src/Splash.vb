Public Class Splash

End Class
