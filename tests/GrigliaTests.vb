Imports GARVAREN
Imports oblaVex

' La griglia milaBex con la sua barra oblaVex su una form: ogni pulsante fa sulla griglia quel
' che dice la sua descrizione; SearchPanel cerca nella griglia; LeaveCell dà celle a base 1.
Public Class GrigliaTests

    Private Function Griglia(ByVal frm As Form) As milaBex
        Dim g As New milaBex With {.Name = "GrigliaProva", .Dock = DockStyle.Fill}
        g.MaxCols = 2
        g.MaxRows = 4
        Dim lettere() As String = {"a", "b", "c", "d"}
        For r As Integer = 1 To 4
            g.SetText(1, r, lettere(r - 1))
            g.SetText(2, r, r)
        Next
        frm.Controls.Add(g)
        Return g
    End Function

    Private Function Barra(ByVal frm As Form, ByVal g As Control) As oblaVex.oblaVex
        Dim b As New oblaVex.oblaVex With {.Dock = DockStyle.Left}
        b.ButtonRowMoveFirst_Visible = True
        b.ButtonRowMovePrevious_Visible = True
        b.ButtonRowMoveNext_Visible = True
        b.ButtonRowMovaLast_Visible = True
        b.ButtonZoom_Visible = True
        b.ButtonFree01_Visible = True
        b.Griglia_Base = g
        frm.Controls.Add(b)
        Return b
    End Function

    Private Function Colonna(ByVal g As milaBex, ByVal c As Integer) As String
        Dim v As New List(Of String)
        For r As Integer = 1 To g.MaxRows
            v.Add(g.GetText(c, r))
        Next
        Return String.Join(",", v)
    End Function

    Private Function Pulsanti(ByVal b As oblaVex.oblaVex) As ToolStrip
        Return b.Controls.OfType(Of ToolStrip).First
    End Function

    <Theory>
    <InlineData("btn_InsertRow", "a,,b,c,d", 2)>
    <InlineData("btn_DeleteRow", "a,c,d", 2)>
    <InlineData("btn_CleanRow", "a,,c,d", 2)>
    <InlineData("btn_First", "a,b,c,d", 1)>
    <InlineData("btn_Previous", "a,b,c,d", 1)>
    <InlineData("btn_Next", "a,b,c,d", 3)>
    <InlineData("btn_Last", "a,b,c,d", 4)>
    <InlineData("btn_CUT|btn_Last|btn_Paste", "a,,c,b", 4)>
    <InlineData("btn_Copy|btn_Last|btn_Paste", "a,b,c,b", 4)>
    Public Sub PulsanteBarra_CambiaLaGriglia(ByVal sequenza As String, ByVal atteso As String, ByVal rigaAttiva As Integer)
        Using frm As New Form
            Dim g = Griglia(frm)
            Dim b = Barra(frm, g)
            frm.Show()
            g.Action(1, 2) = 0
            For Each p In sequenza.Split("|"c)
                Pulsanti(b).Items(p).PerformClick()
            Next
            Assert.Equal(atteso, Colonna(g, 1))
            Assert.Equal(rigaAttiva, g.ActiveRow)
            If sequenza = "btn_CleanRow" Then Assert.Equal("", g.GetText(2, 2))
        End Using
    End Sub

    <Fact>
    Public Sub PulsantiZoomAggiornaLiberi_FannoIlLoroLavoro()
        Using frm As New Form
            Dim g = Griglia(frm)
            Dim b = Barra(frm, g)
            Dim eventi As New List(Of String)
            AddHandler b.ButtonRefresh_ButtonClick, Sub(s, e) eventi.Add("aggiorna")
            AddHandler b.ButtonFree_ButtonClick, Sub(s, e, i) eventi.Add("libero" & i)
            frm.Show()
            Pulsanti(b).Items("zoomUp").PerformClick()
            Assert.Equal(110, g.Zoom)
            Pulsanti(b).Items("zoomDn").PerformClick()
            Pulsanti(b).Items("zoomDn").PerformClick()
            Assert.Equal(90, g.Zoom)
            Pulsanti(b).Items("btn_Refresh").PerformClick()
            Pulsanti(b).Items("btn_Free01").PerformClick()
            Assert.Equal("aggiorna,libero1", String.Join(",", eventi))
        End Using
    End Sub

    <Fact>
    Public Sub PulsanteCerca_ApreSearchPanelCheTrovaNellaGriglia()
        Using frm As New Form
            Dim g = Griglia(frm)
            Dim b = Barra(frm, g)
            frm.Show()
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim sp = Application.OpenForms.OfType(Of SearchPanel).FirstOrDefault
                                   If sp Is Nothing Then Exit Sub
                                   t.Stop()
                                   CType(sp.Controls.Find("GarvarenTextBOX1", True)(0), Object).Text = "c"
                                   sp.btnCerca.PerformClick()
                                   sp.Close()
                               End Sub
            t.Start()
            Pulsanti(b).Items("btn_Search").PerformClick()
            Assert.Equal(3, g.ActiveRow)
            Assert.Equal(1, g.ActiveCol)
        End Using
    End Sub

    Private Function Pannello(ByVal g As milaBex) As SearchPanel
        Dim sp As New SearchPanel With {._Griglia = g, ._ButtonSearch_SearchButtonText = "Cerca", ._ButtonSearch_SearchNextButtonText = "Prossimo", ._ButtonSearch_SearchPreviousButtonText = "Precedente", ._ButtonSearch_CancelButtonText = "Chiudi"}
        sp.Show()
        Return sp
    End Function

    <Fact>
    Public Sub SearchPanel_TuttiLeColonne_ProssimoPrecedenteNessunRisultato()
        Using frm As New Form
            Dim g = Griglia(frm)
            g.SetText(2, 1, "xb")
            frm.Show()
            Using sp = Pannello(g)
                CType(sp.Controls.Find("cmbColonne", True)(0), Object).SelectedIndex = 0
                CType(sp.Controls.Find("GarvarenTextBOX1", True)(0), Object).Text = "B"
                sp.btnCerca.PerformClick()
                Assert.Equal("1,2", g.Search_FoundAtRow & "," & g.Search_FoundAtCol)
                Assert.Equal("Prossimo", sp.btnCerca.Text)
                sp.btnCerca.PerformClick()
                Assert.Equal(2, g.ActiveRow)
                Assert.True(sp.btnCercaP.Visible)
                sp.btnCercaP.PerformClick()
                Assert.Equal("1,2", g.ActiveRow & "," & g.ActiveCol)
                sp.btnCerca.PerformClick()
                sp.btnCerca.PerformClick()
                Assert.False(sp.btnCerca.Enabled)
                Assert.Equal(Color.Red.ToArgb, sp.btnCerca.BackColor.ToArgb)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SearchPanel_UnaColonna_MaiuscoleMinuscole()
        Using frm As New Form
            Dim g = Griglia(frm)
            g.SetText(2, 3, "C")
            frm.Show()
            Using sp = Pannello(g)
                CType(sp.Controls.Find("cmbColonne", True)(0), Object).SelectedIndex = 2
                CType(sp.Controls.Find("flag_CaseSensitive", True)(0), CheckBox).Checked = True
                CType(sp.Controls.Find("GarvarenTextBOX1", True)(0), Object).Text = "C"
                sp.btnCerca.PerformClick()
                Assert.Equal("3,2", g.ActiveRow & "," & g.ActiveCol)
                sp.btnCerca.PerformClick()
                Assert.False(sp.btnCerca.Enabled)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub GrigliaDiAltroTipo_BarraNascosta()
        Using frm As New Form
            Dim altra As New FarPoint.Win.Spread.FpSpread
            frm.Controls.Add(altra)
            Dim b = Barra(frm, altra)
            frm.Show()
            Assert.Null(b.Griglia_Base)
            Assert.True(Pulsanti(b).Items.Cast(Of ToolStripItem).All(Function(i) Not i.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub LeaveCell_CelleABase1()
        Using frm As New Form
            Dim g = Griglia(frm)
            Dim uscite As New List(Of String)
            AddHandler g.LeaveCell, Sub(s, cancel, c, r, nc, nr) uscite.Add(String.Join(",", c, r, nc, nr))
            frm.Show()
            Dim vista = g.Controls.OfType(Of DataGridView).First
            vista.CurrentCell = vista(1, 2)
            Assert.Equal("1,1,2,3", String.Join("|", uscite))
            Assert.Equal("2,3", g.ActiveCol & "," & g.ActiveRow)
        End Using
    End Sub
End Class
