' Stand-in for the DevExpress WinForms control suite (a vendor library not to be had here): the
' designer brackets each of these controls with ISupportInitialize.BeginInit/EndInit; the plain
' stand-ins have nothing to defer, so both calls do nothing.
Imports System.ComponentModel

Namespace DevExpress.XtraEditors
    Partial Public Class PanelControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Partial Public Class GroupControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Partial Public Class ListBoxControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Partial Public Class SplitContainerControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Partial Public Class ProgressBarControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Partial Public Class ImageSlider
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTab
    Partial Public Class XtraTabControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraWizard
    Partial Public Class WizardControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    Partial Public Class RibbonControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Partial Public Class BackstageViewControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGauges.Win
    Partial Public Class GaugeControl
        Implements ISupportInitialize

        Private Sub InizioInizializzazione() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub FineInizializzazione() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
