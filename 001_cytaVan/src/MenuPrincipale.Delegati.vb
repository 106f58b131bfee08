' Part of a DevExpress ribbon form that declares one parameterless Sub delegate type.
Partial Public Class MenuPrincipale
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm


    ''' <summary>
    ''' Handlers matching this delegate receive no event data.
    ''' </summary>
    Public Delegate Sub _ListaTracciatiChangheEventHandler()
End Class
