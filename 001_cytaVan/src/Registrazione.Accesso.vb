Partial Public Class Registrazione

    ''' <summary>
    ''' Accesso all'account con nome utente e password della scheda "Accedi" (~ALI, password come
    ''' HASHCODE_Create, come in CreaAccount). Se CaricaDispositivi, a accesso riuscito legge i
    ''' dispositivi dell'account. Aggiorna poi la maschera.
    ''' </summary>
    Private Function _Accedi(CaricaDispositivi As Boolean) As Boolean
        Dim esito As Boolean = False
        Try
            esito = Accedi(textNomeUtente.Text, HASHCODE_Create(textPassword.Text), 0, IIf(chkLIN_SalvaPwd.Checked, 1, 0))
            If esito AndAlso CaricaDispositivi Then
                AccountLeggiDispositivi(RegistrazioneAzienda.Azienda_Progressivo, My.Computer.Name)
            End If
        Catch ex As Exception
            esito = False
        End Try
        CheckFormVisibility()
        Return esito
    End Function

    Private Sub btnAccedi_Click(sender As Object, e As EventArgs) Handles btnAccedi.Click
        _Accedi(True)
    End Sub

    Private Sub btnAttiva_Click(sender As Object, e As EventArgs) Handles btnAttiva.Click
        _Registrazione_Attiva()
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        RegistrazioneAnnulla = True
        Me.Close()
    End Sub

End Class
