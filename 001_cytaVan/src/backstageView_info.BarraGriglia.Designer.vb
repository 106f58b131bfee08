Partial Class backstageView_info
    Inherits System.Windows.Forms.Form

    Friend WithEvents GalleVel As oblaVex.oblaVex
End Class
