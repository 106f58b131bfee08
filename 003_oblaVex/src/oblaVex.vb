''' <summary>
''' A UserControl that wraps a single vertical ToolStrip. Every button except the zoom pair first
''' raises its cancellable before-event through _ButtonClick_Before, then acts on the grid, then
''' raises its after-event. The grid is held late-bound in _griglia and is reached only through
''' Action and a few named members.
''' </summary>
Public Class oblaVex
    ''' <summary>
    ''' Declared Object so that calls such as Action, ActiveRow and maxrows bind late. Writing this
    ''' public field directly neither updates _griglia_valida nor refreshes the toolbar; only
    ''' Griglia_Base does both.
    ''' </summary>
    Public _griglia As Object
    ''' <summary>
    ''' Decides whether AggiornaToolbar shows the configured buttons or hides every item, and
    ''' whether Load touches the grid at all.
    ''' </summary>
    Dim _griglia_valida As Boolean            ' se la griglia è un oggetto valido lo rendo TRUE
    ''' <summary>
    ''' With a valid grid, these eight flags, all starting True, make search, refresh, cut, copy,
    ''' paste, insert, delete and clean appear by default. AggiornaToolbar copies each flag to its
    ''' ToolStrip item on every refresh. A flag changed while no grid is accepted is stored, and it
    ''' shows only after Griglia_Base accepts a grid.
    ''' </summary>
    Dim _ButtonSearch_Visible As Boolean = True
    Dim _ButtonRefresh_Visible As Boolean = True
    Dim _ButtonCUT_Visible As Boolean = True
    ''' <summary>
    ''' Cut, copy and paste have separate flags, so any one of them can be hidden alone. No
    ''' separator is tied to these three. Only the row group, the navigation group with search, and
    ''' the free group drive separators.
    ''' </summary>
    Dim _ButtonCopy_Visible As Boolean = True
    Dim _ButtonPaste_Visible As Boolean = True
    ''' <summary>
    ''' Insert, delete and clean are the three flags that AggiornaToolbar tests before it shows
    ''' ToolStripSeparator1.
    ''' </summary>
    Dim _ButtonRowInsert_Visible As Boolean = True
    Dim _ButtonRowDelete_Visible As Boolean = True
    Dim _ButtonRowClean_Visible As Boolean = True
    ''' <summary>
    ''' The four row-navigation buttons start hidden, while the other standard buttons start shown.
    ''' </summary>
    Dim _ButtonRowMoveFirst_Visible As Boolean = False
    ''' <summary>
    ''' Previous, next and last start hidden like move-first. A host that wants navigation must set
    ''' each of the four visibility properties. No single switch turns all four on.
    ''' </summary>
    Dim _ButtonRowMovePrevious_Visible As Boolean = False
    Dim _ButtonRowMoveNext_Visible As Boolean = False
    Dim _ButtonRowMovaLast_Visible As Boolean = False
    ''' <summary>
    ''' Default texts are in Italian. Each one has a public property, so a host can replace it.
    ''' </summary>
    Dim _ButtonSearch_TooltipText As String = "Esegue una ricerca all'interno della griglia"
    ''' <summary>
    ''' The seven search texts from here down to the title are never copied to the toolbar.
    ''' SearchPanel_Show copies each one into the SearchPanel field of the same name when it builds
    ''' the dialog.
    ''' </summary>
    Dim _ButtonSearch_SearchButtonText As String = "Cerca"
    Dim _ButtonSearch_SearchNextButtonText As String = "Prossimo"
    Dim _ButtonSearch_SearchPreviousButtonText As String = "Precedente"
    Dim _ButtonSearch_CancelButtonText As String = "Chiudi"
    Dim _ButtonSearch_FlagCaseSensitiveText As String = "Maiuscole/Minuscole"
    Dim _ButtonSearch_FlagShowResultText As String = "Mostra Risultato"
    Dim _ButtonSearch_Title As String = "Cerca..."
    ''' <summary>
    ''' This field backs ButtonRefresh_TooltipText. AggiornaToolbar copies it to
    ''' btn_Refresh.ToolTipText on every refresh while a grid is accepted.
    ''' </summary>
    Dim _ButtonREFRESH_TooltipText As String = "Aggiorna il contenuto della griglia"
    ''' <summary>
    ''' The cut, copy and paste tooltips go to btn_CUT, btn_Copy and btn_Paste in the tooltip block
    ''' of AggiornaToolbar. They are applied even while those buttons are hidden.
    ''' </summary>
    Dim _ButtonCUT_TooltipText As String = "Taglia il contanuto selezionato"
    Dim _ButtonCopy_TooltipText As String = "Copia il contenuto selezionato"
    Dim _ButtonPaste_TooltipText As String = "Incolla"
    Dim _ButtonRowInsert_TooltipText As String = "Inserisce una nuova riga"
    Dim _ButtonRowDelete_TooltipText As String = "Elimina la riga selezionata"
    Dim _ButtonRowClean_TooltipText As String = "Cancella il contenuto della riga selezionata"
    ''' <summary>
    ''' The four move tooltips are copied to btn_First, btn_Previous, btn_Next and btn_Last on each
    ''' refresh, whether or not those buttons are visible. A button shown later therefore already
    ''' carries its text.
    ''' </summary>
    Dim _ButtonRowMoveFirst_TooltipText As String = "Posizione il cursore sulla prima riga"
    Dim _ButtonRowMovePrevious_TooltipText As String = "Posizione il cursore sulla riga precedente"
    Dim _ButtonRowMoveNext_TooltipText As String = "Posizione il cursore sulla riga successiva"
    Dim _ButtonRowMovaLast_TooltipText As String = "Posizione il cursore sull'ultima riga"
    ''' <summary>
    ''' One flag drives both zoomUp and zoomDn. While it stays False, both stay hidden until the
    ''' host sets ButtonZoom_Visible.
    ''' </summary>
    Dim _ButtonZoom_Visible As Boolean = False
    ''' <summary>
    ''' False selects the small layout. AggiornaToolbar then scales images to 20 by 20 and sets the
    ''' strip width to 28.
    ''' </summary>
    Dim _ButtonLarge As Boolean = False

    ' aggiungo 20 bottoni liberi
    Dim _ButtonFree01_Visible As Boolean = False
    ''' <summary>
    ''' Each free button from 01 to 20 has the same five fields: Visible, Image, Text, Enabled and
    ''' TooltipText. Image starts as Nothing, Text and TooltipText start empty, Enabled starts True,
    ''' and Visible starts False. No free button appears until the host sets its visibility
    ''' property.
    ''' </summary>
    Dim _ButtonFree01_Image As Image
    Dim _ButtonFree01_Text As String = ""
    ''' <summary>
    ''' Because Enabled starts True, a free button the host makes visible can be clicked at once. A
    ''' ToolStrip item with Enabled False raises no Click, so neither of its before- or after-events
    ''' fires.
    ''' </summary>
    Dim _ButtonFree01_Enabled As Boolean = True
    Dim _ButtonFree01_TooltipText As String = ""
    ''' <summary>
    ''' The fields for buttons 02 to 20 repeat the pattern and defaults of button 01.
    ''' AggiornaToolbar reads them only through the matching public properties and copies them to
    ''' btn_Free02 to btn_Free20.
    ''' </summary>
    Dim _ButtonFree02_Visible As Boolean = False
    Dim _ButtonFree02_Image As Image
    Dim _ButtonFree02_Text As String = ""
    Dim _ButtonFree02_Enabled As Boolean = True
    Dim _ButtonFree02_TooltipText As String = ""
    Dim _ButtonFree03_Visible As Boolean = False
    Dim _ButtonFree03_Image As Image
    Dim _ButtonFree03_Text As String = ""
    Dim _ButtonFree03_Enabled As Boolean = True
    Dim _ButtonFree03_TooltipText As String = ""
    Dim _ButtonFree04_Visible As Boolean = False
    Dim _ButtonFree04_Image As Image
    Dim _ButtonFree04_Text As String = ""
    Dim _ButtonFree04_Enabled As Boolean = True
    Dim _ButtonFree04_TooltipText As String = ""
    Dim _ButtonFree05_Visible As Boolean = False
    Dim _ButtonFree05_Image As Image
    Dim _ButtonFree05_Text As String = ""
    Dim _ButtonFree05_Enabled As Boolean = True
    Dim _ButtonFree05_TooltipText As String = ""
    Dim _ButtonFree06_Visible As Boolean = False
    Dim _ButtonFree06_Image As Image
    Dim _ButtonFree06_Text As String = ""
    Dim _ButtonFree06_Enabled As Boolean = True
    Dim _ButtonFree06_TooltipText As String = ""
    Dim _ButtonFree07_Visible As Boolean = False
    Dim _ButtonFree07_Image As Image
    Dim _ButtonFree07_Text As String = ""
    Dim _ButtonFree07_Enabled As Boolean = True
    Dim _ButtonFree07_TooltipText As String = ""
    Dim _ButtonFree08_Visible As Boolean = False
    Dim _ButtonFree08_Image As Image
    Dim _ButtonFree08_Text As String = ""
    Dim _ButtonFree08_Enabled As Boolean = True
    Dim _ButtonFree08_TooltipText As String = ""
    Dim _ButtonFree09_Visible As Boolean = False
    Dim _ButtonFree09_Image As Image
    Dim _ButtonFree09_Text As String = ""
    Dim _ButtonFree09_Enabled As Boolean = True
    Dim _ButtonFree09_TooltipText As String = ""
    Dim _ButtonFree10_Visible As Boolean = False
    Dim _ButtonFree10_Image As Image
    Dim _ButtonFree10_Text As String = ""
    Dim _ButtonFree10_Enabled As Boolean = True
    Dim _ButtonFree10_TooltipText As String = ""
    Dim _ButtonFree11_Visible As Boolean = False
    Dim _ButtonFree11_Image As Image
    Dim _ButtonFree11_Text As String = ""
    Dim _ButtonFree11_Enabled As Boolean = True
    Dim _ButtonFree11_TooltipText As String = ""
    Dim _ButtonFree12_Visible As Boolean = False
    Dim _ButtonFree12_Image As Image
    Dim _ButtonFree12_Text As String = ""
    Dim _ButtonFree12_Enabled As Boolean = True
    Dim _ButtonFree12_TooltipText As String = ""
    Dim _ButtonFree13_Visible As Boolean = False
    Dim _ButtonFree13_Image As Image
    Dim _ButtonFree13_Text As String = ""
    Dim _ButtonFree13_Enabled As Boolean = True
    Dim _ButtonFree13_TooltipText As String = ""
    Dim _ButtonFree14_Visible As Boolean = False
    Dim _ButtonFree14_Image As Image
    Dim _ButtonFree14_Text As String = ""
    Dim _ButtonFree14_Enabled As Boolean = True
    Dim _ButtonFree14_TooltipText As String = ""
    Dim _ButtonFree15_Visible As Boolean = False
    Dim _ButtonFree15_Image As Image
    Dim _ButtonFree15_Text As String = ""
    Dim _ButtonFree15_Enabled As Boolean = True
    Dim _ButtonFree15_TooltipText As String = ""
    Dim _ButtonFree16_Visible As Boolean = False
    Dim _ButtonFree16_Image As Image
    Dim _ButtonFree16_Text As String = ""
    Dim _ButtonFree16_Enabled As Boolean = True
    Dim _ButtonFree16_TooltipText As String = ""
    Dim _ButtonFree17_Visible As Boolean = False
    Dim _ButtonFree17_Image As Image
    Dim _ButtonFree17_Text As String = ""
    Dim _ButtonFree17_Enabled As Boolean = True
    Dim _ButtonFree17_TooltipText As String = ""
    Dim _ButtonFree18_Visible As Boolean = False
    Dim _ButtonFree18_Image As Image
    Dim _ButtonFree18_Text As String = ""
    Dim _ButtonFree18_Enabled As Boolean = True
    Dim _ButtonFree18_TooltipText As String = ""
    Dim _ButtonFree19_Visible As Boolean = False
    Dim _ButtonFree19_Image As Image
    Dim _ButtonFree19_Text As String = ""
    Dim _ButtonFree19_Enabled As Boolean = True
    Dim _ButtonFree19_TooltipText As String = ""
    Dim _ButtonFree20_Visible As Boolean = False
    Dim _ButtonFree20_Image As Image
    Dim _ButtonFree20_Text As String = ""
    Dim _ButtonFree20_Enabled As Boolean = True
    Dim _ButtonFree20_TooltipText As String = ""


    'Aggiungo questi eventi per la gestione della larghezza e altezza celle 
    Dim _Column_AutoSaveWidth As Boolean = False
    ''' <summary>
    ''' Both auto-save flags default to False. In that case Load does not leave the grid alone. It
    ''' writes False to the grid's Column_AutoSaveWidth and row_AutoSaveheight, which replaces
    ''' whatever value the grid held before.
    ''' </summary>
    Dim _Row_AutoSaveHeight As Boolean = False


    'Designer Available Controls
    'Introduco le proprietà standard della griglia in modo da renderli visibili nelle proprieà del controllo (non utilizzano gli stessi nomi delle proprità della griglia)
    Event ButtonFree_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs, ByVal Index As Integer)
    ''' <summary>
    ''' Each after-event passes on the sender and EventArgs it received from the ToolStrip Click.
    ''' Sender is therefore the clicked item, such as btn_Search, and not this UserControl.
    ''' </summary>
    Event ButtonSearch_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonRefresh_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonCUT_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonCopy_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonPaste_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' The insert, delete and clean after-events fire once the matching Action assignment on the
    ''' grid has returned. If that late-bound call throws, the after-event is not raised.
    ''' </summary>
    Event ButtonRowInsert_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonRowDelete_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonRowClean_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' The move-first and move-last after-events follow an Action assignment into the active
    ''' column. The previous and next after-events follow one of two assignments, chosen by the row
    ''' bounds check in their handlers.
    ''' </summary>
    Event ButtonRowMoveFirst_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonRowMovePrevious_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonRowMoveNext_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event ButtonRowMovaLast_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised only for a sender outside the named buttons. The specific before-events replace it
    ''' rather than follow it.
    ''' </summary>
    Event ButtonClick_CheckBeforeExecution(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)              ' evento generico prima del click di qualsiasi bottone
    ''' <summary>
    ''' Setting e.Cancel to True here stops ButtonFree_ButtonClick for that click only. Index is the
    ''' same 1 to 20 number.
    ''' </summary>
    Event ButtonFree_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs, ByVal Index As Integer)
    ''' <summary>
    ''' Each before-event receives its own CancelEventArgs. Setting Cancel to True skips the grid
    ''' action and the matching ButtonClick event.
    ''' </summary>
    Event ButtonSearch_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ''' <summary>
    ''' Raised from _ButtonClick_Before for btn_Refresh. The only thing btn_Refresh does is raise
    ''' ButtonRefresh_ButtonClick, so cancelling here makes the whole click do nothing.
    ''' </summary>
    Event ButtonRefresh_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ''' <summary>
    ''' Cancelling the cut, copy or paste before-event skips the Action assignment on the grid as
    ''' well as the matching after-event.
    ''' </summary>
    Event ButtonCUT_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event ButtonCopy_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event ButtonPaste_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ''' <summary>
    ''' For insert, delete and clean, cancelling here is the only way the host can stop the Action
    ''' assignment. The handlers check nothing else before calling the grid.
    ''' </summary>
    Event ButtonRowInsert_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event ButtonRowDelete_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event ButtonRowClean_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ''' <summary>
    ''' Each of the four move before-events gates the Action assignment in its click handler. If one
    ''' is cancelled, no Action call is made and the active row and column are whatever they were
    ''' before.
    ''' </summary>
    Event ButtonRowMoveFirst_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event ButtonRowMovePrevious_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event ButtonRowMoveNext_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event ButtonRowMovaLast_BeforeButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    ''' <summary>
    ''' Typed Control for the designer but stored in an Object field so that later calls bind late.
    ''' Reading it returns Nothing until a grid has been accepted.
    ''' </summary>
    Public Property Griglia_Base() As Control                           ' assegno al control base un oggetto griglia
        Get
            ' Returns the Object field through the Control-typed property. After a rejected value
            ' or a failed assignment, this is Nothing.
            Return _griglia
        End Get
        Set(ByVal value As Control)
            ' If value is Nothing, value.GetType throws. The Catch below then clears the grid, so
            ' a Nothing assignment ends in the same state as a value of the wrong type.
            Try
                ' The grid is accepted by its simple type name alone, so any class called milaBex
                ' passes whatever its namespace. Every member used on it later is resolved at run
                ' time. Any other type clears the grid.
                If value.GetType.Name = "milaBex" Then
                    ' Keeps a reference to the host's own grid object. Later Action, ZoomUp and
                    ' Zoom_Load calls therefore act on the instance the host placed on its form.
                    _griglia = value
                    ' AggiornaToolbar and Load test this flag, not _griglia, to decide whether to
                    ' touch the grid. The click handlers test neither.
                    _griglia_valida = True
                Else
                    ' Assigning a different control type replaces any grid accepted earlier, so a
                    ' second, wrong assignment loses the first grid.
                    _griglia = Nothing
                    _griglia_valida = False
                End If

            Catch ex As Exception
                ' The same outcome as a rejected type: the grid is dropped and the flag cleared
                ' before AggiornaToolbar hides every item.
                _griglia = Nothing
                _griglia_valida = False
            End Try
            ' This runs for both outcomes, so a rejected grid hides every toolbar item at once.
            AggiornaToolbar()
        End Set
    End Property

    ''' <summary>
    ''' The Shadows BackColor getter returns this field and not MyBase.BackColor. A colour set on
    ''' the base class by another path is therefore not reported by this property.
    ''' </summary>
    Private _BackColor As Color = Me.BackColor
    Private _foreColor As Color = Me.ForeColor

    ''' <summary>
    ''' These attributes show the shadowed BackColor in the designer's Control category and let the
    ''' designer serialise it. A colour chosen at design time is then applied through the setter,
    ''' which also colours the strip.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Category("Control")> _
    <System.ComponentModel.Description("Colore di sfondo dell'oggetto")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Shadows Property BackColor() As Color
        Get
            Return _BackColor
        End Get
        Set(ByVal value As Color)
            ' This is stored first so the getter returns the new colour even before the base and
            ' strip assignments below run.
            _BackColor = value
            MyBase.BackColor = value
            ' The strip fills the control, so its colour is set as well; otherwise the base colour
            ' would not show.
            Toolbar.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' These attributes make the flag visible in the designer and serialised into the host form.
    ''' That way it is already set when Load reads it.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    <System.ComponentModel.Category("Control")> _
    <System.ComponentModel.Description("Attiva il caricamento e il salvataggio automatico della larghezza delle colonne")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
       Public Property Griglia_Column_AutoSaveWidth() As Boolean
        Get
            Return _Column_AutoSaveWidth
        End Get
        Set(ByVal value As Boolean)
            ' There is no toolbar refresh here, because the flag changes nothing on the strip. It
            ' matters only to the grid setup that Load performs once.
            _Column_AutoSaveWidth = value

        End Set
    End Property
    ''' <summary>
    ''' Like the column flag, this is read only in the Load handler.
    ''' </summary>
    Public Property Griglia_Row_AutoSaveHeight() As Boolean
        Get
            Return _Row_AutoSaveHeight
        End Get
        Set(ByVal value As Boolean)
            ' Like the column flag, this is stored only. Setting it after Load has run leaves the
            ' grid's row_AutoSaveheight as Load last wrote it.
            _Row_AutoSaveHeight = value
        End Set
    End Property
    ''' <summary>
    ''' The two zoom buttons share this single flag and are always shown or hidden together.
    ''' </summary>
    Public Property ButtonZoom_Visible As Boolean
        Get
            Return _ButtonZoom_Visible
        End Get
        Set(value As Boolean)
            ' Stored before the refresh so that AggiornaToolbar reads the new value for both
            ' zoomUp and zoomDn in the same pass.
            _ButtonZoom_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    ''' <summary>
    ''' Switches between 32 by 32 and 20 by 20 images and also resizes the strip width. It takes
    ''' effect only while a valid grid is set.
    ''' </summary>
    Public Property ButtonLarge As Boolean
        Get
            Return _ButtonLarge
        End Get
        Set(value As Boolean)
            ' While no grid is accepted, the refresh only hides items. The image size and width
            ' are applied by the refresh that Griglia_Base runs when it accepts a grid.
            _ButtonLarge = value
            AggiornaToolbar()
        End Set
    End Property

    ' informazioni da memorizzare / preservare
    Public ReadOnly Property Griglia_Info As Integer
        Get
            ' Nothing is cached here. Each read asks the grid for maxrows again, so the value
            ' follows rows added or removed since Load. It needs a grid in _griglia to bind to.
            Return _griglia.maxrows
        End Get
    End Property

    'Bottoni gestione griglia
    Public Property ButtonSearch_Visible As Boolean
        Get
            Return _ButtonSearch_Visible
        End Get
        Set(value As Boolean)
            ' Each visibility setter stores its flag and then rebuilds the whole toolbar at once.
            ' Setting several flags in a row repeats the full refresh each time. The result is the
            ' same as one refresh at the end.
            _ButtonSearch_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonCUT_Visible As Boolean
        Get
            Return _ButtonCUT_Visible
        End Get
        Set(value As Boolean)
            ' A False here hides btn_CUT on the next refresh. Cut has no separator of its own, so
            ' nothing else on the strip changes.
            _ButtonCUT_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRefresh_Visible As Boolean
        Get
            Return _ButtonRefresh_Visible
        End Get
        Set(value As Boolean)
            _ButtonRefresh_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonCopy_Visible As Boolean
        Get
            Return _ButtonCopy_Visible
        End Get
        Set(value As Boolean)
            _ButtonCopy_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonPaste_Visible As Boolean
        Get
            Return _ButtonPaste_Visible
        End Get
        Set(value As Boolean)
            _ButtonPaste_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowInsert_Visible As Boolean
        Get
            Return _ButtonRowInsert_Visible
        End Get
        Set(value As Boolean)
            ' Turning all three row-edit flags off hides the three buttons. ToolStripSeparator1
            ' keeps whatever visibility an earlier refresh or the designer gave it.
            _ButtonRowInsert_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowDelete_Visible As Boolean
        Get
            Return _ButtonRowDelete_Visible
        End Get
        Set(value As Boolean)
            _ButtonRowDelete_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowClean_Visible As Boolean
        Get
            Return _ButtonRowClean_Visible
        End Get
        Set(value As Boolean)
            _ButtonRowClean_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowMoveFirst_Visible As Boolean
        Get
            Return _ButtonRowMoveFirst_Visible
        End Get
        Set(value As Boolean)
            ' Turning on any one of the four navigation flags, or the search flag, is enough for
            ' AggiornaToolbar to switch ToolStripSeparator2 on.
            _ButtonRowMoveFirst_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowMovePrevious_Visible As Boolean
        Get
            Return _ButtonRowMovePrevious_Visible
        End Get
        Set(value As Boolean)
            _ButtonRowMovePrevious_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowMoveNext_Visible As Boolean
        Get
            Return _ButtonRowMoveNext_Visible
        End Get
        Set(value As Boolean)
            _ButtonRowMoveNext_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowMovaLast_Visible As Boolean
        Get
            Return _ButtonRowMovaLast_Visible
        End Get
        Set(value As Boolean)
            _ButtonRowMovaLast_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    'Proprietà descrizioni bottoni ( le etichette vengono caricate prima e dopo)
    Public Property ButtonSearch_TooltipText() As String
        Get
            Return _ButtonSearch_TooltipText
        End Get
        Set(value As String)
            ' This setter does not refresh the toolbar, so the new tooltip reaches btn_Search the
            ' next time AggiornaToolbar runs.
            _ButtonSearch_TooltipText = value
        End Set
    End Property

    ''' <summary>
    ''' The search dialog texts are read only when SearchPanel_Show builds the dialog, so they take
    ''' effect at the next opening without a toolbar refresh.
    ''' </summary>
    Public Property ButtonSearch_SearchButtonText As String
        Get
            Return _ButtonSearch_SearchButtonText
        End Get
        Set(value As String)
            ' There is no refresh here. The value is only copied into a new SearchPanel the next
            ' time SearchPanel_Show runs, and a dialog already open keeps the old text.
            _ButtonSearch_SearchButtonText = value
        End Set
    End Property
    Public Property ButtonSearch_SearchNextButtonText As String
        Get
            Return _ButtonSearch_SearchNextButtonText
        End Get
        Set(value As String)
            _ButtonSearch_SearchNextButtonText = value
        End Set
    End Property
    Public Property ButtonSearch_SearchPreviousButtonText As String
        Get
            Return _ButtonSearch_SearchPreviousButtonText
        End Get
        Set(value As String)
            _ButtonSearch_SearchPreviousButtonText = value
        End Set
    End Property
    Public Property ButtonSearch_CancelButtonText As String
        Get
            Return _ButtonSearch_CancelButtonText
        End Get
        Set(value As String)
            _ButtonSearch_CancelButtonText = value
        End Set
    End Property
    Public Property ButtonSearch_FlagCaseSensitiveText As String
        Get
            Return _ButtonSearch_FlagCaseSensitiveText
        End Get
        Set(value As String)
            ' The refresh that follows does not touch any search dialog text. The new label
            ' reaches the dialog only when SearchPanel_Show next builds it.
            _ButtonSearch_FlagCaseSensitiveText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonSearch_FlagShowResultText As String
        Get
            Return _ButtonSearch_FlagShowResultText
        End Get
        Set(value As String)
            _ButtonSearch_FlagShowResultText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonSearch_Title As String
        Get
            Return _ButtonSearch_Title
        End Get
        Set(value As String)
            ' The title, like the two flag labels above, is read only by SearchPanel_Show. The
            ' toolbar refresh after it leaves btn_Search unchanged apart from the usual reapplying
            ' of flags.
            _ButtonSearch_Title = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonRefresh_TooltipText() As String
        Get
            Return _ButtonREFRESH_TooltipText
        End Get
        Set(value As String)
            _ButtonREFRESH_TooltipText = value
            ' Unlike ButtonSearch_TooltipText, this setter refreshes at once. With a grid
            ' accepted, btn_Refresh shows the new tooltip immediately.
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonCUT_TooltipText() As String
        Get
            Return _ButtonCUT_TooltipText
        End Get
        Set(value As String)
            _ButtonCUT_TooltipText = value
            ' Each tooltip setter from here on refreshes the toolbar, which also applies any
            ' pending search tooltip stored without a refresh.
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonCopy_TooltipText() As String
        Get
            Return _ButtonCopy_TooltipText
        End Get
        Set(value As String)
            _ButtonCopy_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonPaste_TooltipText() As String
        Get
            Return _ButtonPaste_TooltipText
        End Get
        Set(value As String)
            _ButtonPaste_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowInsert_TooltipText() As String
        Get
            Return _ButtonRowInsert_TooltipText
        End Get
        Set(value As String)
            _ButtonRowInsert_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowDelete_TooltipText() As String
        Get
            Return _ButtonRowDelete_TooltipText
        End Get
        Set(value As String)
            _ButtonRowDelete_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowClean_TooltipText() As String
        Get
            Return _ButtonRowClean_TooltipText
        End Get
        Set(value As String)
            _ButtonRowClean_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property

    Public Property ButtonRowMoveFirst_TooltipText() As String
        Get
            Return _ButtonRowMoveFirst_TooltipText
        End Get
        Set(value As String)
            _ButtonRowMoveFirst_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property


    Public Property ButtonRowMovePrevious_TooltipText() As String
        Get
            Return _ButtonRowMovePrevious_TooltipText
        End Get
        Set(value As String)
            _ButtonRowMovePrevious_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonRowMoveNext_TooltipText() As String
        Get
            Return _ButtonRowMoveNext_TooltipText
        End Get
        Set(value As String)
            _ButtonRowMoveNext_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonRowMovaLast_TooltipText() As String
        Get
            Return _ButtonRowMovaLast_TooltipText
        End Get
        Set(value As String)
            _ButtonRowMovaLast_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property


    'Bottoni di gestione livero (20)
#Region "Bottoni Liberi"
    ''' <summary>
    ''' Every setter in this region rebuilds the whole toolbar through AggiornaToolbar. Setting many
    ''' properties one after another repeats the full refresh each time.
    ''' </summary>
    Public Property ButtonFree01_Visible() As Boolean
        Get
            Return _ButtonFree01_Visible
        End Get
        Set(value As Boolean)
            ' Stored before the refresh, so AggiornaToolbar reads the new value through
            ' ButtonFree01_Visible in the same call.
            _ButtonFree01_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree02_Visible() As Boolean
        Get
            Return _ButtonFree02_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree02_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree03_Visible() As Boolean
        Get
            Return _ButtonFree03_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree03_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree04_Visible() As Boolean
        Get
            Return _ButtonFree04_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree04_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree05_Visible() As Boolean
        Get
            Return _ButtonFree05_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree05_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree06_Visible() As Boolean
        Get
            Return _ButtonFree06_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree06_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree07_Visible() As Boolean
        Get
            Return _ButtonFree07_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree07_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree08_Visible() As Boolean
        Get
            Return _ButtonFree08_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree08_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree09_Visible() As Boolean
        Get
            Return _ButtonFree09_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree09_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree10_Visible() As Boolean
        Get
            Return _ButtonFree10_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree10_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree11_Visible() As Boolean
        Get
            Return _ButtonFree11_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree11_Visible = value
            ' Making any one of the twenty free buttons visible is enough for ToolStripSeparator3
            ' to be switched on at the next refresh.
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree12_Visible() As Boolean
        Get
            Return _ButtonFree12_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree12_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree13_Visible() As Boolean
        Get
            Return _ButtonFree13_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree13_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree14_Visible() As Boolean
        Get
            Return _ButtonFree14_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree14_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree15_Visible() As Boolean
        Get
            Return _ButtonFree15_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree15_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree16_Visible() As Boolean
        Get
            Return _ButtonFree16_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree16_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree17_Visible() As Boolean
        Get
            Return _ButtonFree17_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree17_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree18_Visible() As Boolean
        Get
            Return _ButtonFree18_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree18_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree19_Visible() As Boolean
        Get
            Return _ButtonFree19_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree19_Visible = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree20_Visible() As Boolean
        Get
            Return _ButtonFree20_Visible
        End Get
        Set(value As Boolean)
            _ButtonFree20_Visible = value
            AggiornaToolbar()
        End Set
    End Property

    ''' <summary>
    ''' The Text properties return the stored field. While no grid is accepted the refresh does not
    ''' copy it, so btn_Free01.Text can differ from this value until a grid is set.
    ''' </summary>
    Public Property ButtonFree01_Text() As String
        Get
            Return _ButtonFree01_Text
        End Get
        Set(value As String)
            ' The text reaches btn_Free01.Text only through the free-button block of
            ' AggiornaToolbar, which runs only while _griglia_valida is True.
            _ButtonFree01_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree02_Text() As String
        Get
            Return _ButtonFree02_Text
        End Get
        Set(value As String)
            _ButtonFree02_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree03_Text() As String
        Get
            Return _ButtonFree03_Text
        End Get
        Set(value As String)
            _ButtonFree03_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree04_Text() As String
        Get
            Return _ButtonFree04_Text
        End Get
        Set(value As String)
            _ButtonFree04_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree05_Text() As String
        Get
            Return _ButtonFree05_Text
        End Get
        Set(value As String)
            _ButtonFree05_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree06_Text() As String
        Get
            Return _ButtonFree06_Text
        End Get
        Set(value As String)
            _ButtonFree06_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree07_Text() As String
        Get
            Return _ButtonFree07_Text
        End Get
        Set(value As String)
            _ButtonFree07_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree08_Text() As String
        Get
            Return _ButtonFree08_Text
        End Get
        Set(value As String)
            _ButtonFree08_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree09_Text() As String
        Get
            Return _ButtonFree09_Text
        End Get
        Set(value As String)
            _ButtonFree09_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree10_Text() As String
        Get
            Return _ButtonFree10_Text
        End Get
        Set(value As String)
            _ButtonFree10_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree11_Text() As String
        Get
            Return _ButtonFree11_Text
        End Get
        Set(value As String)
            _ButtonFree11_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree12_Text() As String
        Get
            Return _ButtonFree12_Text
        End Get
        Set(value As String)
            _ButtonFree12_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree13_Text() As String
        Get
            Return _ButtonFree13_Text
        End Get
        Set(value As String)
            _ButtonFree13_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree14_Text() As String
        Get
            Return _ButtonFree14_Text
        End Get
        Set(value As String)
            _ButtonFree14_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree15_Text() As String
        Get
            Return _ButtonFree15_Text
        End Get
        Set(value As String)
            _ButtonFree15_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree16_Text() As String
        Get
            Return _ButtonFree16_Text
        End Get
        Set(value As String)
            _ButtonFree16_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree17_Text() As String
        Get
            Return _ButtonFree17_Text
        End Get
        Set(value As String)
            _ButtonFree17_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree18_Text() As String
        Get
            Return _ButtonFree18_Text
        End Get
        Set(value As String)
            _ButtonFree18_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree19_Text() As String
        Get
            Return _ButtonFree19_Text
        End Get
        Set(value As String)
            _ButtonFree19_Text = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree20_Text() As String
        Get
            Return _ButtonFree20_Text
        End Get
        Set(value As String)
            _ButtonFree20_Text = value
            AggiornaToolbar()
        End Set
    End Property

    ''' <summary>
    ''' Tooltip values behave like the Text values: they are copied to the buttons on each refresh
    ''' with a grid, and ignored while the strip is hidden.
    ''' </summary>
    Public Property ButtonFree01_TooltipText() As String
        Get
            Return _ButtonFree01_TooltipText
        End Get
        Set(value As String)
            _ButtonFree01_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree02_TooltipText() As String
        Get
            Return _ButtonFree02_TooltipText
        End Get
        Set(value As String)
            _ButtonFree02_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree03_TooltipText() As String
        Get
            Return _ButtonFree03_TooltipText
        End Get
        Set(value As String)
            _ButtonFree03_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree04_TooltipText() As String
        Get
            Return _ButtonFree04_TooltipText
        End Get
        Set(value As String)
            _ButtonFree04_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree05_TooltipText() As String
        Get
            Return _ButtonFree05_TooltipText
        End Get
        Set(value As String)
            _ButtonFree05_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree06_TooltipText() As String
        Get
            Return _ButtonFree06_TooltipText
        End Get
        Set(value As String)
            _ButtonFree06_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree07_TooltipText() As String
        Get
            Return _ButtonFree07_TooltipText
        End Get
        Set(value As String)
            _ButtonFree07_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree08_TooltipText() As String
        Get
            Return _ButtonFree08_TooltipText
        End Get
        Set(value As String)
            _ButtonFree08_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree09_TooltipText() As String
        Get
            Return _ButtonFree09_TooltipText
        End Get
        Set(value As String)
            _ButtonFree09_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree10_TooltipText() As String
        Get
            Return _ButtonFree10_TooltipText
        End Get
        Set(value As String)
            _ButtonFree10_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree11_TooltipText() As String
        Get
            Return _ButtonFree11_TooltipText
        End Get
        Set(value As String)
            _ButtonFree11_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree12_TooltipText() As String
        Get
            Return _ButtonFree12_TooltipText
        End Get
        Set(value As String)
            _ButtonFree12_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree13_TooltipText() As String
        Get
            Return _ButtonFree13_TooltipText
        End Get
        Set(value As String)
            _ButtonFree13_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree14_TooltipText() As String
        Get
            Return _ButtonFree14_TooltipText
        End Get
        Set(value As String)
            _ButtonFree14_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree15_TooltipText() As String
        Get
            Return _ButtonFree15_TooltipText
        End Get
        Set(value As String)
            _ButtonFree15_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree16_TooltipText() As String
        Get
            Return _ButtonFree16_TooltipText
        End Get
        Set(value As String)
            _ButtonFree16_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree17_TooltipText() As String
        Get
            Return _ButtonFree17_TooltipText
        End Get
        Set(value As String)
            _ButtonFree17_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree18_TooltipText() As String
        Get
            Return _ButtonFree18_TooltipText
        End Get
        Set(value As String)
            _ButtonFree18_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree19_TooltipText() As String
        Get
            Return _ButtonFree19_TooltipText
        End Get
        Set(value As String)
            _ButtonFree19_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree20_TooltipText() As String
        Get
            Return _ButtonFree20_TooltipText
        End Get
        Set(value As String)
            _ButtonFree20_TooltipText = value
            AggiornaToolbar()
        End Set
    End Property

    ''' <summary>
    ''' While no grid is accepted, Enabled is not copied, so btn_Free01 keeps its designer Enabled
    ''' state until a grid is set and the next refresh runs.
    ''' </summary>
    Public Property ButtonFree01_Enabled() As Boolean
        Get
            Return _ButtonFree01_Enabled
        End Get
        Set(value As Boolean)
            ' A False value disables the button at the next refresh. Its clicks then raise neither
            ' ButtonFree_BeforeButtonClick nor ButtonFree_ButtonClick.
            _ButtonFree01_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree02_Enabled() As Boolean
        Get
            Return _ButtonFree02_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree02_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree03_Enabled() As Boolean
        Get
            Return _ButtonFree03_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree03_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree04_Enabled() As Boolean
        Get
            Return _ButtonFree04_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree04_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree05_Enabled() As Boolean
        Get
            Return _ButtonFree05_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree05_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree06_Enabled() As Boolean
        Get
            Return _ButtonFree06_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree06_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree07_Enabled() As Boolean
        Get
            Return _ButtonFree07_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree07_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree08_Enabled() As Boolean
        Get
            Return _ButtonFree08_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree08_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree09_Enabled() As Boolean
        Get
            Return _ButtonFree09_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree09_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree10_Enabled() As Boolean
        Get
            Return _ButtonFree10_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree10_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree11_Enabled() As Boolean
        Get
            Return _ButtonFree11_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree11_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree12_Enabled() As Boolean
        Get
            Return _ButtonFree12_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree12_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree13_Enabled() As Boolean
        Get
            Return _ButtonFree13_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree13_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree14_Enabled() As Boolean
        Get
            Return _ButtonFree14_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree14_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree15_Enabled() As Boolean
        Get
            Return _ButtonFree15_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree15_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree16_Enabled() As Boolean
        Get
            Return _ButtonFree16_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree16_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree17_Enabled() As Boolean
        Get
            Return _ButtonFree17_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree17_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree18_Enabled() As Boolean
        Get
            Return _ButtonFree18_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree18_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree19_Enabled() As Boolean
        Get
            Return _ButtonFree19_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree19_Enabled = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree20_Enabled() As Boolean
        Get
            Return _ButtonFree20_Enabled
        End Get
        Set(value As Boolean)
            _ButtonFree20_Enabled = value
            AggiornaToolbar()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The stored Image object is the one handed to btn_Free01.Image on every refresh with a grid.
    ''' Setting Nothing clears the button's picture at that refresh.
    ''' </summary>
    Public Property ButtonFree01_Image() As Image
        Get
            Return _ButtonFree01_Image
        End Get
        Set(value As Image)
            ' A new image is shown at once only while a grid is accepted. Otherwise it is stored
            ' and applied by the refresh that follows acceptance.
            _ButtonFree01_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree02_Image() As Image
        Get
            Return _ButtonFree02_Image
        End Get
        Set(value As Image)
            _ButtonFree02_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree03_Image() As Image
        Get
            Return _ButtonFree03_Image
        End Get
        Set(value As Image)
            _ButtonFree03_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree04_Image() As Image
        Get
            Return _ButtonFree04_Image
        End Get
        Set(value As Image)
            _ButtonFree04_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree05_Image() As Image
        Get
            Return _ButtonFree05_Image
        End Get
        Set(value As Image)
            _ButtonFree05_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree06_Image() As Image
        Get
            Return _ButtonFree06_Image
        End Get
        Set(value As Image)
            _ButtonFree06_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree07_Image() As Image
        Get
            Return _ButtonFree07_Image
        End Get
        Set(value As Image)
            _ButtonFree07_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree08_Image() As Image
        Get
            Return _ButtonFree08_Image
        End Get
        Set(value As Image)
            _ButtonFree08_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree09_Image() As Image
        Get
            Return _ButtonFree09_Image
        End Get
        Set(value As Image)
            _ButtonFree09_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree10_Image() As Image
        Get
            Return _ButtonFree10_Image
        End Get
        Set(value As Image)
            _ButtonFree10_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree11_Image() As Image
        Get
            Return _ButtonFree11_Image
        End Get
        Set(value As Image)
            _ButtonFree11_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree12_Image() As Image
        Get
            Return _ButtonFree12_Image
        End Get
        Set(value As Image)
            _ButtonFree12_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree13_Image() As Image
        Get
            Return _ButtonFree13_Image
        End Get
        Set(value As Image)
            _ButtonFree13_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree14_Image() As Image
        Get
            Return _ButtonFree14_Image
        End Get
        Set(value As Image)
            _ButtonFree14_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree15_Image() As Image
        Get
            Return _ButtonFree15_Image
        End Get
        Set(value As Image)
            _ButtonFree15_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree16_Image() As Image
        Get
            Return _ButtonFree16_Image
        End Get
        Set(value As Image)
            _ButtonFree16_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree17_Image() As Image
        Get
            Return _ButtonFree17_Image
        End Get
        Set(value As Image)
            _ButtonFree17_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree18_Image() As Image
        Get
            Return _ButtonFree18_Image
        End Get
        Set(value As Image)
            _ButtonFree18_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree19_Image() As Image
        Get
            Return _ButtonFree19_Image
        End Get
        Set(value As Image)
            _ButtonFree19_Image = value
            AggiornaToolbar()
        End Set
    End Property
    Public Property ButtonFree20_Image() As Image
        Get
            Return _ButtonFree20_Image
        End Get
        Set(value As Image)
            _ButtonFree20_Image = value
            AggiornaToolbar()
        End Set
    End Property


    ''' <summary>
    ''' Griglia_Base, Load and most property setters call this method. It sets the same values on
    ''' every run, so running it twice gives the same state as once. The only exception is the three
    ''' separators, which a run can turn on but never off.
    ''' </summary>
    Private Sub AggiornaToolbar()                               ' aggiorno le proprietà di ogni bottoni in base alle proprietà impostate
        ' Without a valid grid the loop at the end hides every item, separators included. The
        ' branches below run only once a grid has been accepted.
        If _griglia_valida Then
            If _ButtonLarge Then
                ' ImageScalingSize scales every item image in the strip to this size. Free button
                ' images of any size are drawn at 32 by 32 here and at 20 by 20 below. The strip
                ' is 16 pixels wider than the images in large mode (32 to 48) and 8 pixels wider
                ' in small mode (20 to 28).
                Toolbar.ImageScalingSize = New Size(32, 32)
                ' The width is set on the ToolStrip in both branches and follows the image size
                ' chosen just above it. ButtonLarge is the only input that changes it.
                Toolbar.Width = 48
            Else
                Toolbar.ImageScalingSize = New Size(20, 20)
                Toolbar.Width = 28
            End If

            ' Each standard button is set in both directions. A flag switched back to False hides
            ' an item that an earlier refresh showed, unlike the separators below.
            If _ButtonSearch_Visible Then
                btn_Search.Visible = True
            Else
                btn_Search.Visible = False
            End If
            If _ButtonRefresh_Visible Then
                btn_Refresh.Visible = True
            Else
                btn_Refresh.Visible = False
            End If
            If _ButtonCUT_Visible Then
                btn_CUT.Visible = True
            Else
                btn_CUT.Visible = False
            End If
            If _ButtonCopy_Visible Then
                btn_Copy.Visible = True
            Else
                btn_Copy.Visible = False
            End If
            If _ButtonPaste_Visible Then
                btn_Paste.Visible = True
            Else
                btn_Paste.Visible = False
            End If
            If _ButtonRowInsert_Visible Then
                btn_InsertRow.Visible = True
            Else
                btn_InsertRow.Visible = False
            End If
            If _ButtonRowDelete_Visible Then
                btn_DeleteRow.Visible = True
            Else
                btn_DeleteRow.Visible = False
            End If
            If _ButtonRowClean_Visible Then
                btn_CleanRow.Visible = True
            Else
                btn_CleanRow.Visible = False
            End If
            ' Separators are only ever switched on here, never off. Hiding all the buttons of a
            ' group leaves its separator in whatever state it already had.
            If _ButtonRowInsert_Visible Or _ButtonRowDelete_Visible Or _ButtonRowClean_Visible Then
                ToolStripSeparator1.Visible = True
            End If
            If _ButtonRowMoveFirst_Visible Then
                btn_First.Visible = True
            Else
                btn_First.Visible = False
            End If
            If _ButtonRowMovePrevious_Visible Then
                btn_Previous.Visible = True
            Else
                btn_Previous.Visible = False
            End If
            If _ButtonRowMoveNext_Visible Then
                btn_Next.Visible = True
            Else
                btn_Next.Visible = False
            End If
            If _ButtonRowMovaLast_Visible Then
                btn_Last.Visible = True
            Else
                btn_Last.Visible = False
            End If
            ' Separator 2 also counts the search button, which sits just below it in the strip.
            If _ButtonRowMoveFirst_Visible Or _ButtonRowMovePrevious_Visible Or _ButtonRowMoveNext_Visible Or _ButtonRowMovaLast_Visible Or _ButtonSearch_Visible Then
                ToolStripSeparator2.Visible = True
            End If

            ' There is no tooltip assignment for zoomUp or zoomDn anywhere in this method, so both
            ' keep whatever tooltip the designer gave them.
            If _ButtonZoom_Visible Then
                zoomUp.Visible = True
                zoomDn.Visible = True
            Else
                zoomUp.Visible = False
                zoomDn.Visible = False
            End If

            ' Tooltips are copied again on every refresh. A tooltip setter that does not call
            ' AggiornaToolbar takes effect only at the next refresh.
            btn_Search.ToolTipText = _ButtonSearch_TooltipText
            btn_Refresh.ToolTipText = _ButtonREFRESH_TooltipText
            btn_CUT.ToolTipText = _ButtonCUT_TooltipText
            btn_Copy.ToolTipText = _ButtonCopy_TooltipText
            btn_Paste.ToolTipText = _ButtonPaste_TooltipText
            btn_InsertRow.ToolTipText = _ButtonRowInsert_TooltipText
            btn_DeleteRow.ToolTipText = _ButtonRowDelete_TooltipText
            btn_CleanRow.ToolTipText = _ButtonRowClean_TooltipText
            btn_First.ToolTipText = _ButtonRowMoveFirst_TooltipText
            btn_Previous.ToolTipText = _ButtonRowMovePrevious_TooltipText
            btn_Next.ToolTipText = _ButtonRowMoveNext_TooltipText
            btn_Last.ToolTipText = _ButtonRowMovaLast_TooltipText

            ' The free buttons follow the same both-ways rule as the standard buttons. Each
            ' visibility flag is copied whether it is True or False.
            If _ButtonFree01_Visible Then
                btn_Free01.Visible = True
            Else
                btn_Free01.Visible = False
            End If
            If _ButtonFree02_Visible Then
                btn_Free02.Visible = True
            Else
                btn_Free02.Visible = False
            End If
            If _ButtonFree03_Visible Then
                btn_Free03.Visible = True
            Else
                btn_Free03.Visible = False
            End If
            If _ButtonFree04_Visible Then
                btn_Free04.Visible = True
            Else
                btn_Free04.Visible = False
            End If
            If _ButtonFree05_Visible Then
                btn_Free05.Visible = True
            Else
                btn_Free05.Visible = False
            End If
            If _ButtonFree06_Visible Then
                btn_Free06.Visible = True
            Else
                btn_Free06.Visible = False
            End If
            If _ButtonFree07_Visible Then
                btn_Free07.Visible = True
            Else
                btn_Free07.Visible = False
            End If
            If _ButtonFree08_Visible Then
                btn_Free08.Visible = True
            Else
                btn_Free08.Visible = False
            End If
            If _ButtonFree09_Visible Then
                btn_Free09.Visible = True
            Else
                btn_Free09.Visible = False
            End If
            If _ButtonFree10_Visible Then
                btn_Free10.Visible = True
            Else
                btn_Free10.Visible = False
            End If
            If _ButtonFree11_Visible Then
                btn_Free11.Visible = True
            Else
                btn_Free11.Visible = False
            End If
            If _ButtonFree12_Visible Then
                btn_Free12.Visible = True
            Else
                btn_Free12.Visible = False
            End If
            If _ButtonFree13_Visible Then
                btn_Free13.Visible = True
            Else
                btn_Free13.Visible = False
            End If
            If _ButtonFree14_Visible Then
                btn_Free14.Visible = True
            Else
                btn_Free14.Visible = False
            End If
            If _ButtonFree15_Visible Then
                btn_Free15.Visible = True
            Else
                btn_Free15.Visible = False
            End If
            If _ButtonFree16_Visible Then
                btn_Free16.Visible = True
            Else
                btn_Free16.Visible = False
            End If
            If _ButtonFree17_Visible Then
                btn_Free17.Visible = True
            Else
                btn_Free17.Visible = False
            End If
            If _ButtonFree18_Visible Then
                btn_Free18.Visible = True
            Else
                btn_Free18.Visible = False
            End If
            If _ButtonFree19_Visible Then
                btn_Free19.Visible = True
            Else
                btn_Free19.Visible = False
            End If
            If _ButtonFree20_Visible Then
                btn_Free20.Visible = True
            Else
                btn_Free20.Visible = False
            End If
            ' Separator 3 is switched on when at least one of the twenty free buttons is visible.
            If _ButtonFree01_Visible Or _ButtonFree02_Visible Or _ButtonFree03_Visible Or _ButtonFree04_Visible Or _ButtonFree05_Visible Or _ButtonFree06_Visible Or _ButtonFree07_Visible Or _ButtonFree08_Visible Or _ButtonFree09_Visible Or _ButtonFree10_Visible _
                Or _ButtonFree11_Visible Or _ButtonFree12_Visible Or _ButtonFree13_Visible Or _ButtonFree14_Visible Or _ButtonFree15_Visible _
                Or _ButtonFree16_Visible Or _ButtonFree17_Visible Or _ButtonFree18_Visible Or _ButtonFree19_Visible Or _ButtonFree20_Visible Then
                ToolStripSeparator3.Visible = True
            End If

            ' These read the public properties, which return the same fields. Assigning Image
            ' replaces the picture the designer loaded, so a free button whose image was never set
            ' ends up with no image.
            btn_Free01.Text = ButtonFree01_Text
            btn_Free01.Enabled = ButtonFree01_Enabled
            btn_Free01.ToolTipText = ButtonFree01_TooltipText
            btn_Free01.Image = ButtonFree01_Image
            btn_Free02.Text = ButtonFree02_Text
            btn_Free02.Enabled = ButtonFree02_Enabled
            btn_Free02.ToolTipText = ButtonFree02_TooltipText
            btn_Free02.Image = ButtonFree02_Image
            btn_Free03.Text = ButtonFree03_Text
            btn_Free03.Enabled = ButtonFree03_Enabled
            btn_Free03.ToolTipText = ButtonFree03_TooltipText
            btn_Free03.Image = ButtonFree03_Image
            btn_Free04.Text = ButtonFree04_Text
            btn_Free04.Enabled = ButtonFree04_Enabled
            btn_Free04.ToolTipText = ButtonFree04_TooltipText
            btn_Free04.Image = ButtonFree04_Image
            btn_Free05.Text = ButtonFree05_Text
            btn_Free05.Enabled = ButtonFree05_Enabled
            btn_Free05.ToolTipText = ButtonFree05_TooltipText
            btn_Free05.Image = ButtonFree05_Image
            btn_Free06.Text = ButtonFree06_Text
            btn_Free06.Enabled = ButtonFree06_Enabled
            btn_Free06.ToolTipText = ButtonFree06_TooltipText
            btn_Free06.Image = ButtonFree06_Image
            btn_Free07.Text = ButtonFree07_Text
            btn_Free07.Enabled = ButtonFree07_Enabled
            btn_Free07.ToolTipText = ButtonFree07_TooltipText
            btn_Free07.Image = ButtonFree07_Image
            btn_Free08.Text = ButtonFree08_Text
            btn_Free08.Enabled = ButtonFree08_Enabled
            btn_Free08.ToolTipText = ButtonFree08_TooltipText
            btn_Free08.Image = ButtonFree08_Image
            btn_Free09.Text = ButtonFree09_Text
            btn_Free09.Enabled = ButtonFree09_Enabled
            btn_Free09.ToolTipText = ButtonFree09_TooltipText
            btn_Free09.Image = ButtonFree09_Image
            btn_Free10.Text = ButtonFree10_Text
            btn_Free10.Enabled = ButtonFree10_Enabled
            btn_Free10.ToolTipText = ButtonFree10_TooltipText
            btn_Free10.Image = ButtonFree10_Image
            btn_Free11.Text = ButtonFree11_Text
            btn_Free11.Enabled = ButtonFree11_Enabled
            btn_Free11.ToolTipText = ButtonFree11_TooltipText
            btn_Free11.Image = ButtonFree11_Image
            btn_Free12.Text = ButtonFree12_Text
            btn_Free12.Enabled = ButtonFree12_Enabled
            btn_Free12.ToolTipText = ButtonFree12_TooltipText
            btn_Free12.Image = ButtonFree12_Image
            btn_Free13.Text = ButtonFree13_Text
            btn_Free13.Enabled = ButtonFree13_Enabled
            btn_Free13.ToolTipText = ButtonFree13_TooltipText
            btn_Free13.Image = ButtonFree13_Image
            btn_Free14.Text = ButtonFree14_Text
            btn_Free14.Enabled = ButtonFree14_Enabled
            btn_Free14.ToolTipText = ButtonFree14_TooltipText
            btn_Free14.Image = ButtonFree14_Image
            btn_Free15.Text = ButtonFree15_Text
            btn_Free15.Enabled = ButtonFree15_Enabled
            btn_Free15.ToolTipText = ButtonFree15_TooltipText
            btn_Free15.Image = ButtonFree15_Image
            btn_Free16.Text = ButtonFree16_Text
            btn_Free16.Enabled = ButtonFree16_Enabled
            btn_Free16.ToolTipText = ButtonFree16_TooltipText
            btn_Free16.Image = ButtonFree16_Image
            btn_Free17.Text = ButtonFree17_Text
            btn_Free17.Enabled = ButtonFree17_Enabled
            btn_Free17.ToolTipText = ButtonFree17_TooltipText
            btn_Free17.Image = ButtonFree17_Image
            btn_Free18.Text = ButtonFree18_Text
            btn_Free18.Enabled = ButtonFree18_Enabled
            btn_Free18.ToolTipText = ButtonFree18_TooltipText
            btn_Free18.Image = ButtonFree18_Image
            btn_Free19.Text = ButtonFree19_Text
            btn_Free19.Enabled = ButtonFree19_Enabled
            btn_Free19.ToolTipText = ButtonFree19_TooltipText
            btn_Free19.Image = ButtonFree19_Image
            btn_Free20.Text = ButtonFree20_Text
            btn_Free20.Enabled = ButtonFree20_Enabled
            btn_Free20.ToolTipText = ButtonFree20_TooltipText
            btn_Free20.Image = ButtonFree20_Image
        Else
            ' Hides by position across the whole Items collection, so an item added to the strip
            ' later is hidden as well.
            For index As Integer = 0 To Toolbar.Items.Count - 1
                ' Setting Visible on each item leaves the collection itself untouched. A later
                ' refresh with a valid grid shows items again according to their flags, except the
                ' separators, which stay hidden until their conditions hold.
                Toolbar.Items.Item(index).Visible = False
            Next
        End If
    End Sub



    ''' <summary>
    ''' The auto-save flags are read only here. Changing Griglia_Column_AutoSaveWidth or
    ''' Griglia_Row_AutoSaveHeight after Load does not reach the grid.
    ''' </summary>
    Private Sub oblaVex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' aggiorno le proprietà delle toolbar
        AggiornaToolbar()
        ' Without an accepted grid no grid member is touched, and the toolbar stays fully hidden.
        If _griglia_valida Then
            ' Any exception from the width loading is caught here, and auto-save of column widths
            ' is then turned off on the grid.
            Try
                ' The column block and the row block each have their own Try. A failure while
                ' loading widths does not stop heights from loading.
                If _Column_AutoSaveWidth Then
                    ' The flag is set on the grid before its widths are loaded, and Zoom_Load runs
                    ' after them.
                    _griglia.Column_AutoSaveWidth = True
                    ' If ColumnWidth_Load throws, Zoom_Load on the next line is skipped and the
                    ' Catch turns column auto-save off on the grid.
                    _griglia.ColumnWidth_Load()
                    _griglia.Zoom_Load()
                Else
                    ' With the flag off, the grid's own Column_AutoSaveWidth is still written, so
                    ' the host's setting always wins over the grid's default.
                    _griglia.Column_AutoSaveWidth = False
                End If
            Catch ex As Exception
                ' This call sits inside the Catch. If it also throws, that exception leaves Load
                ' instead of being caught here.
                _griglia.Column_AutoSaveWidth = False
            End Try

            Try
                If _Row_AutoSaveHeight Then
                    ' The flag is set on the grid before rowheight_Load, in the same order the
                    ' column block uses for widths.
                    _griglia.row_AutoSaveheight = True
                    _griglia.rowheight_Load()
                    ' With both auto-save flags on, Zoom_Load runs twice: once after the widths
                    ' and once after the heights.
                    _griglia.Zoom_Load()
                Else
                    ' With the row flag off, the grid's row_AutoSaveheight is written False, just
                    ' as the column flag is handled above.
                    _griglia.row_AutoSaveheight = False
                End If
            Catch ex As Exception
                ' Like the column Catch, this turns row auto-save off after any failure in the row
                ' block. Whether Zoom_Load ran depends on where the exception occurred.
                _griglia.row_AutoSaveheight = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every handler for a standard button follows the same shape. It asks _ButtonClick_Before
    ''' first, and only if nothing cancelled does it act on the grid and raise the after-event.
    ''' </summary>
    Private Sub btn_InsertRow_Click(sender As Object, e As EventArgs) Handles btn_InsertRow.Click
        If Not _ButtonClick_Before(sender) Then
            ' Acts on column 1 of the active row. The number assigned is a code of the grid's own
            ' Action property and is passed through unchanged. The after-event is raised as soon
            ' as the assignment returns.
            _griglia.Action(1, _griglia.ActiveRow) = 7
            RaiseEvent ButtonRowInsert_ButtonClick(sender, e)
        End If
    End Sub

    Private Sub btn_DeleteRow_Click(sender As Object, e As EventArgs) Handles btn_DeleteRow.Click
        If Not _ButtonClick_Before(sender) Then
            ' Same pattern as row insert: column 1 of the active row, with the grid's own code
            ' passed through.
            _griglia.Action(1, _griglia.ActiveRow) = 5
            RaiseEvent ButtonRowDelete_ButtonClick(sender, e)
        End If
    End Sub

    Private Sub btn_CleanRow_Click(sender As Object, e As EventArgs) Handles btn_CleanRow.Click
        If Not _ButtonClick_Before(sender) Then
            ' Same pattern: column 1 of the active row, with the grid's own code passed through.
            _griglia.Action(1, _griglia.ActiveRow) = 3
            RaiseEvent ButtonRowClean_ButtonClick(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Search makes no Action call. The dialog opened by SearchPanel_Show receives the grid and
    ''' works on it directly.
    ''' </summary>
    Private Sub btn_Search_Click(sender As Object, e As EventArgs) Handles btn_Search.Click
        If Not _ButtonClick_Before(sender) Then
            SearchPanel_Show()
            RaiseEvent ButtonSearch_ButtonClick(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Public, so a host can open the dialog without a button click; called directly, it raises
    ''' neither the before-event nor the after-event. A new dialog is built on each call, and the
    ''' labels are copied at that moment.
    ''' </summary>
    Public Sub SearchPanel_Show()
        ' A fresh dialog is created on every call. Nothing in this control keeps a reference to it
        ' once ShowDialog returns.
        Dim f As New SearchPanel
        ' The grid reference is passed as it is. The dialog gets Nothing when no grid has been
        ' accepted.
        f._Griglia = _griglia
        f._ButtonSearch_Title = _ButtonSearch_Title
        f._ButtonSearch_SearchButtonText = _ButtonSearch_SearchButtonText
        f._ButtonSearch_SearchNextButtonText = _ButtonSearch_SearchNextButtonText
        f._ButtonSearch_SearchPreviousButtonText = _ButtonSearch_SearchPreviousButtonText
        f._ButtonSearch_CancelButtonText = _ButtonSearch_CancelButtonText
        f._ButtonSearch_FlagCaseSensitiveText = _ButtonSearch_FlagCaseSensitiveText
        f._ButtonSearch_FlagShowResultText = _ButtonSearch_FlagShowResultText
        ' ShowDialog is modal and blocks until the dialog closes. ButtonSearch_ButtonClick in
        ' btn_Search_Click is therefore raised only after the user has closed it.
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Nothing is done to the grid here. The refresh itself is left entirely to handlers of
    ''' ButtonRefresh_ButtonClick, and this happens only when the before-event was not cancelled.
    ''' </summary>
    Private Sub btn_Refresh_Click(sender As Object, e As EventArgs) Handles btn_Refresh.Click
        If Not _ButtonClick_Before(sender) Then
            RaiseEvent ButtonRefresh_ButtonClick(sender, e)
        End If
    End Sub

    Private Sub btn_CUT_Click(sender As Object, e As EventArgs) Handles btn_CUT.Click
        ' As with insert, delete and clean, the Action index pair is column 1 and the active row.
        ' The assigned number is handed to the grid unchanged.
        If Not _ButtonClick_Before(sender) Then
            ' Cut, copy and paste also address column 1 of the active row rather than the active
            ' column.
            _griglia.Action(1, _griglia.ActiveRow) = 23
            RaiseEvent ButtonCUT_ButtonClick(sender, e)
        End If
    End Sub

    Private Sub btn_Copy_Click(sender As Object, e As EventArgs) Handles btn_Copy.Click
        If Not _ButtonClick_Before(sender) Then
            _griglia.Action(1, _griglia.ActiveRow) = 22
            RaiseEvent ButtonCopy_ButtonClick(sender, e)
        End If
    End Sub

    Private Sub btn_Paste_Click(sender As Object, e As EventArgs) Handles btn_Paste.Click
        If Not _ButtonClick_Before(sender) Then
            _griglia.Action(1, _griglia.ActiveRow) = 24
            RaiseEvent ButtonPaste_ButtonClick(sender, e)
        End If
    End Sub

    Private Sub btn_First_Click(sender As Object, e As EventArgs) Handles btn_First.Click
        ' The navigation handlers keep the active column and only choose the row index passed to
        ' Action.
        If Not _ButtonClick_Before(sender) Then
            ' The first Action index is the column and the second is the row, with rows counted
            ' from 1. The active column is kept.
            _griglia.Action(_griglia.activeCol, 1) = 0
            RaiseEvent ButtonRowMoveFirst_ButtonClick(sender, e)
        End If
    End Sub


    Private Sub btn_Last_Click(sender As Object, e As EventArgs) Handles btn_Last.Click
        If Not _ButtonClick_Before(sender) Then
            ' Jumps to row maxrows in the active column. This is the same row count that
            ' Griglia_Info returns.
            _griglia.Action(_griglia.activeCol, _griglia.maxrows) = 0
            RaiseEvent ButtonRowMovaLast_ButtonClick(sender, e)
        End If
    End Sub

    Private Sub btn_Previous_Click(sender As Object, e As EventArgs) Handles btn_Previous.Click
        If Not _ButtonClick_Before(sender) Then
            ' Clamps at the first row: from row 5 it moves to 4, and from row 1 it stays on 1.
            If _griglia.activerow > 1 Then
                ' activerow is read twice, once in the test and once here. ActiveRow, activerow
                ' and activeCol can differ in case between handlers because late-bound member
                ' lookup in VB ignores case.
                _griglia.Action(_griglia.activeCol, _griglia.activerow - 1) = 0
            Else
                ' At row 1 the same row is assigned again rather than skipped, so every
                ' uncancelled click makes one Action call.
                _griglia.Action(_griglia.activeCol, 1) = 0
            End If
            RaiseEvent ButtonRowMovePrevious_ButtonClick(sender, e)
        End If
    End Sub

    Private Sub btn_Next_Click(sender As Object, e As EventArgs) Handles btn_Next.Click
        If Not _ButtonClick_Before(sender) Then
            ' Clamps at the last row: with MaxRows 10, row 9 moves to 10 and row 10 stays on 10.
            If _griglia.activerow < _griglia.MaxRows Then
                ' MaxRows and Maxrows here reach the same member as maxrows in btn_Last, because
                ' late-bound lookup ignores case. Both branches pass the same column.
                _griglia.Action(_griglia.activeCol, _griglia.activerow + 1) = 0
            Else
                ' At the last row the same row is assigned again, matching the clamping in
                ' btn_Previous_Click.
                _griglia.Action(_griglia.activeCol, _griglia.Maxrows) = 0
            End If
            RaiseEvent ButtonRowMoveNext_ButtonClick(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all twenty free buttons, and Index tells them apart.
    ''' </summary>
    Private Sub btn_Free_Click(sender As Object, e As EventArgs) Handles btn_Free01.Click, btn_Free02.Click, btn_Free03.Click, btn_Free04.Click, btn_Free05.Click, btn_Free06.Click, btn_Free07.Click, btn_Free08.Click, btn_Free09.Click, btn_Free10.Click,
        btn_Free11.Click, btn_Free12.Click, btn_Free13.Click, btn_Free14.Click, btn_Free15.Click, btn_Free16.Click, btn_Free17.Click, btn_Free18.Click, btn_Free19.Click, btn_Free20.Click
        ' The index comes from characters 8 and 9 of the button name: "btn_Free07" gives "07", and
        ' Val turns that into 7. Renaming a free button changes its index. A name shorter than 10
        ' characters throws, and a suffix that is not numeric gives 0.
        Dim Index As Integer = CInt(Val(sender.name.ToString.Substring(8, 2)))
        ' Index is worked out again inside _ButtonClick_Before for the before-event, using the
        ' same rule.
        If Not _ButtonClick_Before(sender) Then
            ' Index runs from 1 to 20 and matches the number in the button name.
            RaiseEvent ButtonFree_ButtonClick(sender, e, Index)
        End If
    End Sub

    ''' <summary>
    ''' Every click handler except the zoom pair calls this first, passing its Click sender. The
    ''' returned Boolean decides whether the handler goes on to the grid action and the after-event.
    ''' </summary>
    Private Function _ButtonClick_Before(sender As Object) As Boolean
        ' A new CancelEventArgs is built per call, so a Cancel set during one click never carries
        ' into the next. All handlers attached to the one event raised below share this object,
        ' and the last value written to Cancel decides.
        Dim ec As New System.ComponentModel.CancelEventArgs
        ' Dispatch goes by the item's Name string, read late-bound, and not by which object was
        ' clicked. A renamed designer item no longer matches its case and falls through to Case
        ' Else.
        Select Case sender.name
            ' The index is worked out only in this case, so Substring is never called for the
            ' standard button names.
            Case "btn_Free01", "btn_Free02", "btn_Free03", "btn_Free04", "btn_Free05", "btn_Free06", "btn_Free07", "btn_Free08", "btn_Free09", "btn_Free10", "btn_Free11", "btn_Free12", "btn_Free13", "btn_Free14", "btn_Free15", "btn_Free16", "btn_Free17", "btn_Free18", "btn_Free19", "btn_Free20"
                Dim Index As Integer = CInt(Val(sender.name.ToString.Substring(8, 2)))
                ' Same rule as in btn_Free_Click, so the before-event and the after-event for one
                ' click carry the same Index.
                RaiseEvent ButtonFree_BeforeButtonClick(sender, ec, Index)
            ' Names are compared as whole strings and each name appears in one case only. A click
            ' raises at most one before-event.
            Case "btn_CleanRow"
                RaiseEvent ButtonRowClean_BeforeButtonClick(sender, ec)
            Case "btn_Copy"
                RaiseEvent ButtonCopy_BeforeButtonClick(sender, ec)
            Case "btn_CUT"
                RaiseEvent ButtonCUT_BeforeButtonClick(sender, ec)
            Case "btn_DeleteRow"
                RaiseEvent ButtonRowDelete_BeforeButtonClick(sender, ec)
            Case "btn_First"
                RaiseEvent ButtonRowMoveFirst_BeforeButtonClick(sender, ec)
            Case "btn_InsertRow"
                RaiseEvent ButtonRowInsert_BeforeButtonClick(sender, ec)
            Case "btn_Last"
                RaiseEvent ButtonRowMovaLast_BeforeButtonClick(sender, ec)
            Case "btn_Next"
                RaiseEvent ButtonRowMoveNext_BeforeButtonClick(sender, ec)
            Case "btn_Paste"
                RaiseEvent ButtonPaste_BeforeButtonClick(sender, ec)
            Case "btn_Previous"
                RaiseEvent ButtonRowMovePrevious_BeforeButtonClick(sender, ec)
            Case "btn_Refresh"
                RaiseEvent ButtonRefresh_BeforeButtonClick(sender, ec)
            Case "btn_Search"
                ' Search is the last named case. Its before-event, if not cancelled, lets
                ' btn_Search_Click open the modal dialog.
                RaiseEvent ButtonSearch_BeforeButtonClick(sender, ec)
            Case Else
                ' The generic check event is raised only here, for a sender whose name matches
                ' none of the cases above. A listed button raises its own before-event and not
                ' this one.
                RaiseEvent ButtonClick_CheckBeforeExecution(sender, ec)
        End Select
        ' True means a handler set Cancel, and every caller then skips both the grid action and
        ' the after-click event. A new CancelEventArgs starts with Cancel False, so with no
        ' handler attached the click always goes ahead.
        Return ec.Cancel
    End Function

    ''' <summary>
    ''' The zoom buttons raise no before-event or after-event, so the host cannot cancel them. Both
    ''' act on the grid without checking _griglia_valida.
    ''' </summary>
    Private Sub zoomUp_Click(sender As Object, e As EventArgs) Handles zoomUp.Click
        ' The late-bound call goes straight to the grid with no event before or after it. This
        ' control keeps no record of zoom changes.
        _griglia.ZoomUp()
    End Sub


    Private Sub zoomDn_Click(sender As Object, e As EventArgs) Handles zoomDn.Click
        ' This mirrors zoomUp_Click, calling ZoomDown on whatever object _griglia currently holds.
        _griglia.ZoomDown()
    End Sub
End Class
