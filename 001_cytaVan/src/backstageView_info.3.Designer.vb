Partial Class backstageView_info
    Inherits System.Windows.Forms.Form

End Class
