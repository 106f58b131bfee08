''' <summary>
''' Fills and configures a six-column grid that summarizes hours per card and per day, and collects
''' punch times into per-card, per-day entries. _riepilogo_ConfiguraGriglia sets up the columns and
''' headers. _riepilogo_CaricaGriglia then writes one row for each Riepilogo entry, fills in names
''' from utenti, marks error rows and updates the Programma.ipsStat counters. _RiepilogoOrari_Add
''' groups times in RiepilogoOrari by card and date. Each routine catches and discards its
''' exceptions.
''' </summary>
Module modRiepilogo

    Public Const Griglia_RiepilogoCols As Integer = 6
    Public Sub _riepilogo_CaricaGriglia(ByVal OggettoGriglia As GARVAREN.milaBex)

        ' Setting MaxRows to 0 first clears the old rows. Grid rows start at 1, so item i goes to
        ' row i+1.
        OggettoGriglia.MaxRows = 0
        OggettoGriglia.MaxRows = Riepilogo.Count
        Programma.ipsStat.NumeroGiorniErrori = 0
        Try


            'carico la griglia coi dati
            Dim i As Integer
            For i = 0 To Riepilogo.Count - 1
                OggettoGriglia.SetText(2, i + 1, Riepilogo.Item(i).CardID.ToString)
                ' A failed name lookup is swallowed here, so the rest of the row is still filled.
                Try

                    ' If the entry has no name, it gets the looked-up user name, or "" when
                    ' Utenti_TrovaCodice returns a negative index. The entry is copied, changed
                    ' and written back into Riepilogo.
                    If Riepilogo.Item(i).Nome Is Nothing OrElse Riepilogo.Item(i).Nome.Length = 0 Then
                        Dim IDUtente As Integer = Utenti_TrovaCodice(Riepilogo.Item(i).CardID)
                        Dim Elemento As ipsRiepilogo = Riepilogo.Item(i)
                        Elemento.Nome = If(IDUtente >= 0, utenti.Item(IDUtente).UserName, "")
                        If Riepilogo.Item(i).Nome <> Elemento.Nome Then
                            Riepilogo.Item(i) = Elemento
                        End If

                        OggettoGriglia.SetText(3, i + 1, Riepilogo.Item(i).Nome)
                    Else
                        ' The stored name stays unchanged in the list, but the grid shows the
                        ' current user name whenever the card is found.
                        Dim IDUtente1 As Integer = Utenti_TrovaCodice(Riepilogo.Item(i).CardID)
                        OggettoGriglia.SetText(3, i + 1, If(IDUtente1 >= 0, utenti.Item(IDUtente1).UserName, Riepilogo.Item(i).Nome))
                    End If

                Catch ex As Exception

                End Try
                OggettoGriglia.SetText(1, i + 1, Riepilogo.Item(i).Data.ToString("d"))

                OggettoGriglia.SetText(4, i + 1, Riepilogo.Item(i).Ore100)
                OggettoGriglia.SetText(5, i + 1, Riepilogo.Item(i).Ore60)


                ' An error row gets a note in column 6 and a red background, and it counts toward
                ' NumeroGiorniErrori.
                If Riepilogo.Item(i).Errore Then
                    OggettoGriglia.SetText(6, i + 1, "Dati incompleti")
                    OggettoGriglia.rowColor(i + 1, Color.Red, Color.White)
                    Programma.ipsStat.NumeroGiorniErrori += 1
                Else
                    OggettoGriglia.SetText(5, i + 1, Riepilogo.Item(i).Ore60)
                End If
            Next
            ' NumeroGiorni comes from the grid's data row count, not from Riepilogo.Count.
            Programma.ipsStat.NumeroGiorni = OggettoGriglia.DataRowCnt

            MenuPrincipale.Lista_CaricaInfo()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub _RiepilogoOrari_Add(ByVal Data As Date, ByVal CardID As Integer, ByVal Orario As Date, ByVal Nome As String)

        Dim Eseguito As Boolean = False
        Dim n As ipsOrari
        Dim Orari As New List(Of DateTime)

        Try


            For Each r As ipsOrari In RiepilogoOrari
                'trovato il card e data, aggiungo solamente l'orario
                If r.CardID = CardID AndAlso r.Data.ToShortDateString = Data.ToShortDateString Then
                    Eseguito = True
                    ' Orari is the entry's existing Ora list, so the new time is appended to it.
                    ' CampoSort is the card padded to eight digits followed by yyyyMMdd, so card
                    ' 42 starts with "00000042".
                    Orari = r.Ora
                    Orari.Add(Orario)
                    r.Ora = Orari
                    r.CampoSort = r.CardID.ToString("00000000") & r.Data.ToString("yyyyMMdd")
                    Exit For
                End If
            Next
            If Not Eseguito Then
                n.CardID = CardID
                ' Converting through the short date string drops the time, leaving the date at
                ' midnight.
                n.Data = CDate(Data.ToShortDateString)
                Orari.Clear()
                Orari.Add(Orario)
                n.Ora = Orari
                n.Nome = Nome
                n.CampoSort = n.CardID.ToString("00000000") & n.Data.ToString("yyyyMMdd")
                RiepilogoOrari.Add(n)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub _riepilogo_ConfiguraGriglia(ByVal OggettoGriglia As GARVAREN.milaBex)

        Try

            OggettoGriglia.MaxCols = Griglia_RiepilogoCols
            OggettoGriglia.MaxRows = 0

            OggettoGriglia.ColHeader_SetText(1, "Data")
            OggettoGriglia.ColHeader_SetText(2, "ID")
            OggettoGriglia.ColHeader_SetText(3, "Nome")
            OggettoGriglia.ColHeader_SetText(4, "Ore/100")
            OggettoGriglia.ColHeader_SetText(5, "Ore/60")
            OggettoGriglia.ColHeader_SetText(6, "Annotazioni")
            CType(OggettoGriglia, FarPoint.Win.Spread.FpSpread).Tag = "3"

        Catch ex As Exception

        End Try
        ' Column widths load in their own Try block, so a failure while setting headers does not
        ' skip them.
        Try
            OggettoGriglia.ColumnWidth_Load()
        Catch ex As Exception

        End Try
    End Sub
End Module
