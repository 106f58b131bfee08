Partial Class Registrazione
    Inherits System.Windows.Forms.Form

End Class
