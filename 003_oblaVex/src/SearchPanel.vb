''' <summary>
''' A search dialog for a grid object held in _Griglia. The caller sets _Griglia and the caption
''' fields before the form loads, and Load fills the column list from the grid. The Search and
''' Previous buttons then drive the grid's search methods. The caption of btnCerca doubles as the
''' search state: while it shows the Search caption, a click starts a new search; otherwise it asks
''' the grid for the next match. A failed search disables the button until the text or the column
''' choice changes.
''' </summary>
Public Class SearchPanel
    ''' <summary>
    ''' Declared without a type, so every member used on it is resolved late, at run time; it must
    ''' be assigned before Load runs.
    ''' </summary>
    Public _Griglia
    Public _ButtonSearch_TooltipText As String
    Public _ButtonSearch_SearchButtonText As String
    Public _ButtonSearch_SearchNextButtonText As String
    Public _ButtonSearch_CancelButtonText As String
    Public _ButtonSearch_FlagCaseSensitiveText As String
    Public _ButtonSearch_FlagShowResultText As String
    Public _ButtonSearch_Title As String
    Public _ButtonSearch_SearchPreviousButtonText As String

    Private Sub SearchPanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CancelButton.Left = btnCerca.Left
        btnCercaP.Visible = False

        Me.Text = _ButtonSearch_Title
        btnCerca.Text = _ButtonSearch_SearchButtonText
        btnCercaP.Text = _ButtonSearch_SearchPreviousButtonText

        CancelButton.Text = _ButtonSearch_CancelButtonText
        flag_CaseSensitive.Text = _ButtonSearch_FlagCaseSensitiveText
        flag_gotoFoundValue.Text = _ButtonSearch_FlagShowResultText
        flag_gotoFoundValue.Checked = True


        cmbColonne.Properties.Items.Clear()
        ' Item 0 stands for all columns, so grid column r sits at combo index r+1.
        cmbColonne.Properties.Items.Add("Tutte le colonne...")
        For r As Integer = 0 To _Griglia.MaxCols - 1
            cmbColonne.Properties.Items.Add(_Griglia.ActiveSheet.Columns(r).Label)
        Next
        Try
            ' The active grid column number is used directly as the combo index, so ActiveCol 2
            ' selects item 2 (the label of column 1) and ActiveCol 0 selects all columns; if the
            ' assignment throws, the selection falls back to 0.
            cmbColonne.SelectedIndex = _Griglia.ActiveCol
        Catch ex As Exception
            cmbColonne.SelectedIndex = 0
        End Try
        GarvarenTextBOX1.Focus()
    End Sub

    Private Sub GarvarenTextBOX1_Load(sender As Object, e As EventArgs) Handles GarvarenTextBOX1.Load

    End Sub

    Private Sub GarvarenTextBOX1_Change(sender As Object, e As EventArgs) Handles GarvarenTextBOX1.Change
        RipristinaPulsanti()
    End Sub

    ''' <summary>
    ''' This is the only place that re-enables btnCerca after a failed search, so editing the text
    ''' or changing the column always restarts with a fresh search.
    ''' </summary>
    Private Sub RipristinaPulsanti()
        btnCerca.Text = _ButtonSearch_SearchButtonText
        btnCerca.BackColor = Color.White
        btnCerca.Enabled = True
        btnCercaP.Visible = False
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnCerca.Click
        Dim Rit As Boolean = False

        If cmbColonne.SelectedIndex = 0 Then
            ' sto scorrendo tutte le colonne
            If btnCerca.Text = _ButtonSearch_SearchButtonText Then
                Rit = _Griglia.CercaInGriglia(GarvarenTextBOX1.Text, flag_CaseSensitive.Checked, 0, 0, flag_gotoFoundValue.Checked)
            Else
                Rit = _Griglia.CercaInGriglia_Next(flag_CaseSensitive.Checked, flag_gotoFoundValue.Checked)
            End If
        Else
            ' cerco solo in una determinata colonna
            If btnCerca.Text = _ButtonSearch_SearchButtonText Then
                ' The combo index is passed as the column number, carrying the same offset of one
                ' as the combo list built at Load.
                Rit = _Griglia.CercaInColonna(GarvarenTextBOX1.Text, flag_CaseSensitive.Checked, 0, cmbColonne.SelectedIndex, flag_gotoFoundValue.Checked)
            Else
                Rit = _Griglia.CercaInColonna_Next(flag_CaseSensitive.Checked, flag_gotoFoundValue.Checked)
            End If
        End If

        If Rit Then
            ' A hit while already in Next mode only reveals Previous; the first hit switches to
            ' Next mode and keeps Previous hidden.
            If btnCerca.Text = _ButtonSearch_SearchNextButtonText Then
                btnCercaP.Visible = True
                Exit Sub
            End If
            btnCercaP.Visible = False
            btnCerca.Text = _ButtonSearch_SearchNextButtonText
        Else
            ' On no match the button reverts to the Search caption, turns red and is disabled,
            ' while Previous is shown so the user can still step back.
            btnCerca.Text = _ButtonSearch_SearchButtonText
            btnCerca.BackColor = Color.Red
            btnCerca.Enabled = False
            btnCercaP.Visible = True
        End If


    End Sub

    Private Sub btnCercaP_Click(sender As Object, e As EventArgs) Handles btnCercaP.Click
        Dim Rit As Boolean = False

        If cmbColonne.SelectedIndex = 0 Then
            ' sto scorrendo tutte le colonne
            Rit = _Griglia.CercaInGriglia_Previous(flag_CaseSensitive.Checked, flag_gotoFoundValue.Checked)
        Else
            ' cerco solo in una determinata colonna
            Rit = _Griglia.CercaInColonna_Previous(flag_CaseSensitive.Checked, flag_gotoFoundValue.Checked)
        End If

        If Rit Then
            If cmbColonne.SelectedIndex = 0 Then
                ' Previous is hidden once the match lies at row 1 or less; in single-column mode
                ' both the row and the column must be 1 or less.
                If _Griglia.Search_FoundAtRow <= 1 Then
                    btnCerca.Text = _ButtonSearch_SearchNextButtonText
                    btnCercaP.Visible = False
                Else
                    btnCerca.Text = _ButtonSearch_SearchNextButtonText
                    btnCercaP.Visible = True
                End If
            Else
                If _Griglia.Search_FoundAtRow <= 1 And _Griglia.Search_FoundAtCol <= 1 Then
                    btnCerca.Text = _ButtonSearch_SearchNextButtonText
                    btnCercaP.Visible = False
                Else
                    btnCerca.Text = _ButtonSearch_SearchNextButtonText
                    btnCercaP.Visible = True
                End If
            End If

        Else
            ' The button can only be clicked while it is visible, so a failed Previous normally
            ' just hides it and leaves Search enabled.
            If btnCercaP.Visible = False Then
                btnCerca.Text = _ButtonSearch_SearchButtonText
                btnCerca.BackColor = Color.Red
                btnCerca.Enabled = False
                btnCercaP.Visible = False
            Else
                btnCercaP.Visible = False
            End If
        End If
    End Sub

    Private Sub cmbColonne_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbColonne.SelectedIndexChanged
        RipristinaPulsanti()
    End Sub
End Class
