Partial Public Class backstageView_info
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

    Private UltimoCampo_Tipo As Integer = 0
    Private UltimoCampo_Scelto As String = ""
    Private UltimaDimensione_SplitterCampi As Integer = 0
    Private UltimaPosizione_SplitterCampi As Integer = 0
    Private UltimaDimensione_SplitterConfigurazione As Integer = 0
    Private UltimaPosizione_SplitterConfigurazione As Integer = 0
    Private UltimaDimensione_SplitterValori As Integer = 0
    Private UltimaPosizione_SplitterValori As Integer = 0
    Private _Nuovo As Boolean = False
    Private _Modificato As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The check is skipped when called from the finalizer with disposing False, and when
            ' no designer components were ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still released even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
