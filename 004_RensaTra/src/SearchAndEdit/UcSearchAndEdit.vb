' Hosts a search list and its editor in one panel and switches between them with a shared toolbar
' and context menu. The mode field decides where a command goes. Every button, menu click or
' keyboard shortcut is first offered to the child that is in front (EseguiComando). If that child
' does not report it handled, EseguiComandoDaRicerca or EseguiComandoDaModifica runs the default
' flow. The children can ask for buttons to be enabled or checked, and the search child decides at
' load which buttons are visible. Saves, deletes and leaving the editor return to search mode and
' reload the list.
Imports DevComponents.DotNetBar
Imports RensaTra.HelperUserControl

Namespace SearchAndEdit
Public Class UcSearchAndEdit


#Region " DICHIARAZIONE DI VARIABILI O COSTANTI "

    'DECLARE SEARCH AND EDIT CONTROL FOR THE SE
    Private WithEvents _search As SearchControlBase
    ''' <summary>
    ''' Both children are docked Fill in pnlSearchAndEdit. Switching mode never adds or removes
    ''' either one; it only changes which one is brought to the front.
    ''' </summary>
    Private WithEvents _edit As EditControlBase
    ''' <summary>
    ''' Holds the active side. Every click handler, TabChanged and CanClose read it to pick the
    ''' search or edit path, and only CambiaModalita writes it.
    ''' </summary>
    Private _mode As Modalita

    ''' <summary>
    ''' Children pass these values to request buttons and receive them as commands. Only the first
    ''' fourteen, Indietro through Telefono, map to a button in GetBottoneFromEnum.
    ''' </summary>
    Public Enum BottoniToolbar
        Indietro
        Nuovo
        Modifica
        Elimina
        Duplica
        Salva
        Condividi
        Importa
        Stampa
        AggiornaMAC
        EsportaXML
        DatiStudio
        Email
        Telefono
        ' Names the other search controls ask for; they have no button here, so they are ignored.
        Aggiungi
        AnteprimaApriVe
        AnteprimaStampaVe
        azioni_in_sequenza
        btCancella
        btCopyNav
        btMailNav
        btModifica
        btNuovo
        btPrint
        btStampaAnteprima
        Cancella
        Chiama
        Clona
        Cloud
        cmdCopia
        cmdDettaglio
        cmdElimina
        cmdModifica
        cmdNuovo
        cmdStampa
        Dettaglio
        EliminaPreferito
        filtro
        Galleria
        InviaMail
        MENU_AZIONI
        MENU_STAMPA
        MostraDatiStudio
        pdf
        preferiti
        Qr
        segnaSistemazione
        Seleziona
        Separatore
        TASTO_DETTAGLIO
        TASTO_ELIMINA
        TASTO_MODIFICA
        TASTO_NUOVO
        Apri
        DocCollegati
        Preferito
        ' Names part 009's search panels use for the same buttons; the last two have no button here.
        BtnNuovo = Nuovo
        BtnNuovoElemento = Nuovo
        BtnEliminaElemento = Elimina
        BtnEditDettaglio = Modifica
        BtnStampaElemento = Stampa
        BtnImportaDatiClimaticiOrari = Importa
        ''' <summary>
        ''' Preferito is 55, so BtnRefresh is 56 and the implicit members after it are 57 to 59.
        ''' GestioneRapida and Silenzia become 60 and 61, and the explicit RICERCA = 62 follows on
        ''' with no value shared.
        ''' </summary>
        BtnRefresh = Preferito + 1
        BtnApriSchedaEliminaRicerca
        Annulla
        Conferma
        GestioneRapida = Conferma + 1
        Silenzia = Conferma + 2
        ' named by part 019's search panel
        RICERCA = 62
        DETTAGLI = 63
    End Enum

    ''' <summary>
    ''' Ricerca is 0 and Modifica is 1. Those values matter because cambiataModalità passes the mode
    ''' on as a Boolean.
    ''' </summary>
    Public Enum Modalita
        Ricerca
        Modifica
    End Enum

#End Region

#Region " EVENTI "

    Public Event KeyDownShortcut(ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event RichiestaShowCloud()
    ''' <summary>
    ''' RaiseEvent passes the Modalita field, so handlers get False for Ricerca (0) and True for
    ''' Modifica (1).
    ''' </summary>
    Public Event cambiataModalità(ByVal modalita As Boolean)

#End Region

#Region " COSTRUTTORI "

    ''' <summary>
    ''' Private, so callers must use the constructor that supplies both children. The Load handler
    ''' reads _search and would have nothing to read without it.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        InitializeComponent()

        ' The toolbar is set up only after InitializeComponent has created the bars and buttons it
        ' styles.
        If Not Me.DesignMode Then
            '' PER VISUALIZZARLO IN PROGETTAZIONE
            Call InitToolBar()
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. The search child is placed and configured first, then the editor, and
    ''' only then does CambiaModalita bring the search child to the front and set the starting
    ''' enabled state of the toolbar.
    ''' </summary>
    Public Sub New(ByVal searchControl As SearchControlBase, ByVal editControl As EditControlBase)
        Me.New() '' Chiama il costruttore senza parametri

        ''=====================================================================
        ''PER L'INIZIALIZZAZIONE DEL CONTROLLO DI RICERCA
        ''=====================================================================
        If searchControl Is Nothing Then
            Throw New ArgumentNullException("searchControl")
        End If

        Me._search = searchControl

        Me.pnlSearchAndEdit.Controls.Add(Me._search)

        Me._search.Dock = DockStyle.Fill

        ' The search child receives this control's context menu. Its items are kept in line with
        ' the toolbar by ContextMenuStrip_Opening and AbilitaBottone.
        Me._search.SetContextMenu(ContextMenu)

        Me._search.nascondiPannelloRicerca(True)
        ''=====================================================================

        ''=====================================================================
        ''PER L'INIZIALIZZAZIONE DEL CONTROLLO DI MODIFICA
        ''=====================================================================
        If editControl Is Nothing Then
            Throw New ArgumentNullException("editControl")
        End If

        Me._edit = editControl

        Me.pnlSearchAndEdit.Controls.Add(Me._edit)

        Me._edit.Dock = DockStyle.Fill
        ''=====================================================================

        '' SETTA LA MODALITA DI DEFAULT IN AVVIO
        Me.CambiaModalita(Modalita.Ricerca)

    End Sub

#End Region

#Region " EVENTI DI SEARCH AND EDIT "

    Private Sub UcSearchAndEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Visibility is decided once, at load, and only from the search child's dictionary. The
        ' editor has no say in which buttons exist.
        Me.ImpostaVisibilitaBottoni(Me._search.GetVisibilitaBottoni())
    End Sub

#Region " EVENTI DI TOOL BAR "

#Region " EVENTI DI CLICK DEL BUTTONIMENU "

    ''' <summary>
    ''' Shared by every toolbar button and by the public nuovo, salva and indietro methods. The
    ''' button's Name is turned into a BottoniToolbar value, and the child in front gets the first
    ''' chance to handle it. The default handling runs only when cmdEseguito stays False.
    ''' </summary>
    Private Sub btnToolBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnduplica.Click, _
                                                                                                     btnSalva.Click, _
                                                                                                     btnNuovo.Click, _
                                                                                                     btnModifica.Click, _
                                                                                                     btnIndietro.Click, _
                                                                                                     btnstampa.Click, _
                                                                                                     btnElimina.Click, _
                                                                                                     btnCondividi.Click, _
                                                                                                     btnAggiornaMAC.Click, _
                                                                                                     btnEsportaXML.Click, _
                                                                                                     btnImporta.Click, _
                                                                                                     btnStudio.Click, _
                                                                                                     btnMail.Click, _
                                                                                                     btnChiama.Click
        Dim cmdEseguito As Boolean
        Select Case Me._mode
            Case Modalita.Ricerca
                Me._search.EseguiComando(Me.GetEnumFromBottone(DirectCast(sender, ButtonItem).Name), cmdEseguito)
                If Not cmdEseguito Then
                    Me.EseguiComandoDaRicerca(Me.GetEnumFromBottone(DirectCast(sender, ButtonItem).Name))
                End If
            Case Modalita.Modifica
                Me._edit.EseguiComando(Me.GetEnumFromBottone(DirectCast(sender, ButtonItem).Name), cmdEseguito)
                If Not cmdEseguito Then
                    Me.EseguiComandoDaModifica(Me.GetEnumFromBottone(DirectCast(sender, ButtonItem).Name))
                End If
        End Select
    End Sub

#End Region

#Region "EVENTI DI CLICK DEI MENU"

    ''' <summary>
    ''' CambiaModalita sets button Enabled directly, bypassing AbilitaBottone. Copying each button's
    ''' state here, just before the menu shows, keeps the eight menu items matching the toolbar.
    ''' </summary>
    Private Sub ContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu.Opening

        ToolStripNuovo.Enabled = btnNuovo.Enabled
        ToolStripModifica.Enabled = btnModifica.Enabled
        ToolStripElimina.Enabled = btnElimina.Enabled
        ToolStripDuplica.Enabled = btnduplica.Enabled

        ToolStripCondividi.Enabled = btnCondividi.Enabled

        ToolStripStampa.Enabled = btnstampa.Enabled

        ToolStripEmail.Enabled = btnMail.Enabled

        ToolStripTelefono.Enabled = btnChiama.Enabled

    End Sub
    ''' <summary>
    ''' Same routing as btnToolBar_Click, but the item name goes through GetEnumFromToolStrip. The
    ''' menu has no entries for Indietro, Salva, Importa, AggiornaMAC, EsportaXML or DatiStudio.
    ''' </summary>
    Private Sub ToolStripItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripElimina.Click, _
                                                                                                         ToolStripDuplica.Click, _
                                                                                                         ToolStripCondividi.Click, _
                                                                                                         ToolStripModifica.Click, _
                                                                                                         ToolStripStampa.Click, _
                                                                                                         ToolStripNuovo.Click, _
                                                                                                         ToolStripEmail.Click, _
                                                                                                         ToolStripTelefono.Click
        Dim cmdEseguito As Boolean
        Select Case Me._mode
            Case Modalita.Ricerca
                Me._search.EseguiComando(Me.GetEnumFromToolStrip(DirectCast(sender, ToolStripMenuItem).Name), cmdEseguito)
                If Not cmdEseguito Then
                    Me.EseguiComandoDaRicerca(Me.GetEnumFromToolStrip(DirectCast(sender, ToolStripMenuItem).Name))
                End If
            Case Modalita.Modifica
                Me._edit.EseguiComando(Me.GetEnumFromToolStrip(DirectCast(sender, ToolStripMenuItem).Name), cmdEseguito)
                If Not cmdEseguito Then
                    Me.EseguiComandoDaModifica(Me.GetEnumFromToolStrip(DirectCast(sender, ToolStripMenuItem).Name))
                End If
        End Select
    End Sub

#End Region

#End Region

#Region " EVENTI DI SEARCH "

    Private Sub SearchDoubleClick(ByVal idElemento As Integer) Handles _search.ElementoDoubleClick
        ' Only positive ids open the editor. The simulated click goes through btnToolBar_Click, so
        ' the search child still gets its chance to handle Modifica first.
        If idElemento > 0 Then
            '' CYRRE L'EVENTO CLICK DI TOOLBAR_CLICK
            Me.btnModifica.RaiseClick(eEventSource.Mouse)
        End If
    End Sub

    ''' <summary>
    ''' Both children raise this request. AbilitaBottone also mirrors the state onto the matching
    ''' context menu item, if there is one.
    ''' </summary>
    Private Sub RichiestaAbilitazioneBottoni(ByVal bottone As BottoniToolbar, ByVal enable As Boolean) Handles _search.RichiestaAbilitazioneBottoni, _edit.RichiestaAbilitazioneBottoni
        ' The names only other search controls ask for have no button here (Nothing): they are ignored.
        Dim btn As ButtonItem = Me.GetBottoneFromEnum(bottone)
        If btn IsNot Nothing Then AbilitaBottone(btn, enable)
    End Sub

    Private Sub RichiestaCheckBottoni(ByVal bottone As BottoniToolbar, ByVal check As Boolean) Handles _edit.RichiestaCheckBottoni
        CheckBottone(Me.GetBottoneFromEnum(bottone), check)
    End Sub

    ''' <summary>
    ''' Relays the search child's cloud request to whatever hosts this control.
    ''' </summary>
    Private Sub RichiestaShowCloudControlli() Handles _search.RichiestaShowCloud
        RaiseEvent RichiestaShowCloud()
    End Sub

#End Region

#Region " EVENTI GENERICI "

    ''' <summary>
    ''' Each shortcut fires only when its button is visible and enabled. Enter, D and S also need
    ''' Ctrl, and X needs Alt; Backspace, Insert and Delete need no modifier. A key that matches a
    ''' case but fails its test is consumed: plain Enter, for example, is neither acted on nor
    ''' passed on. Only keys outside these seven reach the host through KeyDownShortcut.
    ''' </summary>
    Private Sub KeyDownShortcutControlli(ByVal e As System.Windows.Forms.KeyEventArgs) Handles _search.KeyDownShortcut, _edit.KeyDownShortcut
        Select Case e.KeyCode
            Case Keys.Back  ''INDIETRO (BACKSPACE)
                If Me.btnIndietro.Visible AndAlso Me.btnIndietro.Enabled Then
                    ' The click asks, once, before leaving the editor with unsaved changes.
                    '' CYRRE L'EVENTO CLICK DI TOOLBAR_CLICK
                    Me.btnIndietro.RaiseClick(eEventSource.Keyboard)
                End If
            Case Keys.Insert ''NUOVO (INS)
                If Me.btnNuovo.Visible AndAlso Me.btnNuovo.Enabled Then
                    '' CYRRE L'EVENTO CLICK DI TOOLBAR_CLICK
                    Me.btnNuovo.RaiseClick(eEventSource.Keyboard)
                End If
            Case Keys.Enter  ''MODIFICA (ENTER)
                If Me.btnModifica.Visible AndAlso Me.btnModifica.Enabled Then
                    If e.Control Then
                        '' CYRRE L'EVENTO CLICK DI TOOLBAR_CLICK
                        Me.btnModifica.RaiseClick(eEventSource.Keyboard)
                    End If
                End If
            Case Keys.Delete ''ELIMINA (CANC)
                If Me.btnElimina.Visible AndAlso Me.btnElimina.Enabled Then
                    '' CYRRE L'EVENTO CLICK DI TOOLBAR_CLICK
                    Me.btnElimina.RaiseClick(eEventSource.Keyboard)
                End If
            Case Keys.D ''DUPLICA (CTRL+D)
                If Me.btnduplica.Visible AndAlso Me.btnduplica.Enabled Then
                    If e.Control Then
                        '' CYRRE L'EVENTO CLICK DI TOOLBAR_CLICK
                        Me.btnduplica.RaiseClick(eEventSource.Keyboard)
                    End If
                End If
            Case Keys.S ''SALVA (CTRL+S)
                If Me.btnSalva.Visible AndAlso Me.btnSalva.Enabled Then
                    If e.Control Then
                        '' CYRRE L'EVENTO CLICK DI TOOLBAR_CLICK
                        Me.btnSalva.RaiseClick(eEventSource.Keyboard)
                    End If
                End If
            Case Keys.X ''EXPLORER (ALT+X)
                If Me.btnImporta.Visible AndAlso Me.btnImporta.Enabled Then
                    If e.Alt Then
                        '' CYRRE L'EVENTO CLICK DI TOOLBAR_CLICK
                        Me.btnImporta.RaiseClick(eEventSource.Keyboard)
                    End If
                End If
            Case Else
                RaiseEvent KeyDownShortcut(e)
        End Select
    End Sub

#End Region

#End Region

#Region " METODI "

    ''' <summary>
    ''' Styles the five ribbon bars and attaches localized tooltips. Which bars actually show is
    ''' decided later by ControllaVisibilitaBarre.
    ''' </summary>
    Private Sub InitToolBar()
        '' BARRA DI BASE
        HelperDevComponent.InitRibbonBar(Me.barBase)
        HelperDevComponent.SetToolTip(Me.btnIndietro, My.Resources.Torna_al_pannello_di_ricerca_t0)
        HelperDevComponent.SetToolTip(Me.btnNuovo, My.Resources.Crea_un_nuovo_elemento_tasto_I0)
        HelperDevComponent.SetToolTip(Me.btnModifica, My.Resources.Modifica_l_elemento_selezionat0)
        HelperDevComponent.SetToolTip(Me.btnElimina, My.Resources.Elimina_l_elemento_selezionato0)
        HelperDevComponent.SetToolTip(Me.btnduplica, My.Resources.Duplica_l_elemento_selezionato0)
        HelperDevComponent.SetToolTip(Me.btnSalva, My.Resources.Salva_l_elemento_corrente_Ctrl0)

        '' BARRA DI THE CLOUD
        HelperDevComponent.InitRibbonBar(Me.barCloud)
        HelperDevComponent.SetToolTip(Me.btnCondividi, My.Resources.Condividi_l_elemento_seleziona0)
        HelperDevComponent.SetToolTip(Me.btnImporta, My.Resources.Importa_una_o_più_elementi_dal0)

        '' BARRA DI STAMPA
        HelperDevComponent.InitRibbonBar(Me.barStampa)
        HelperDevComponent.SetToolTip(Me.btnstampa, My.Resources.Stampa_l_elemento_selezionato0)

        '' BARRA DI AGGIORNAMENTO DATI
        HelperDevComponent.InitRibbonBar(Me.barAggiorna)
        HelperDevComponent.SetToolTip(Me.btnAggiornaMAC, My.Resources.Aggiorna_le_anteprime_delle_im0)
        HelperDevComponent.SetToolTip(Me.btnEsportaXML, My.Resources.Esporta_l_archivio_per_REVIT_A0)

        '' BARRA DELL'ANAGRAFICA
        HelperDevComponent.InitRibbonBar(Me.barAnagrafica)
        HelperDevComponent.SetToolTip(Me.btnStudio, My.Resources.Modifica_i_dati_anagrafici_del0)
        HelperDevComponent.SetToolTip(Me.btnMail, My.Resources.Scrivi_una_email_al_contatto_s0)
        HelperDevComponent.SetToolTip(Me.btnChiama, My.Resources.Effettua_una_chiamata_al_conta0)
    End Sub

#Region " ABILITAZIONE SINGOLA BOTTONE "
    ''comunicaResta il bottone, quindi il controlloFiglio deve avvisare il padre
    Private Sub ImpostaVisibilitaBottoni(ByVal dictionary As Dictionary(Of BottoniToolbar, Boolean))
        ' The same rule applies to every button: if its key is present, the value sets Visible; if
        ' the key is absent, the button is hidden. For example, a dictionary holding only
        ' Nuovo=True and Stampa=False leaves btnNuovo as the only visible button.
        If dictionary.Keys.Contains(BottoniToolbar.Indietro) Then
            Me.btnIndietro.Visible = dictionary(BottoniToolbar.Indietro)
        Else
            Me.btnIndietro.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Nuovo) Then
            Me.btnNuovo.Visible = dictionary(BottoniToolbar.Nuovo)
        Else
            Me.btnNuovo.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Modifica) Then
            Me.btnModifica.Visible = dictionary(BottoniToolbar.Modifica)
        Else
            Me.btnModifica.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Elimina) Then
            Me.btnElimina.Visible = dictionary(BottoniToolbar.Elimina)
        Else
            Me.btnElimina.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Duplica) Then
            Me.btnduplica.Visible = dictionary(BottoniToolbar.Duplica)
        Else
            Me.btnduplica.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Salva) Then
            Me.btnSalva.Visible = dictionary(BottoniToolbar.Salva)
        Else
            Me.btnSalva.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Condividi) Then
            Me.btnCondividi.Visible = dictionary(BottoniToolbar.Condividi)
        Else
            Me.btnCondividi.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Importa) Then
            Me.btnImporta.Visible = dictionary(BottoniToolbar.Importa)
        Else
            Me.btnImporta.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Stampa) Then
            Me.btnstampa.Visible = dictionary(BottoniToolbar.Stampa)
        Else
            Me.btnstampa.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.AggiornaMAC) Then
            Me.btnAggiornaMAC.Visible = dictionary(BottoniToolbar.AggiornaMAC)
        Else
            Me.btnAggiornaMAC.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.EsportaXML) Then
            Me.btnEsportaXML.Visible = dictionary(BottoniToolbar.EsportaXML)
        Else
            Me.btnEsportaXML.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.DatiStudio) Then
            Me.btnStudio.Visible = dictionary(BottoniToolbar.DatiStudio)
        Else
            Me.btnStudio.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Email) Then
            Me.btnMail.Visible = dictionary(BottoniToolbar.Email)
        Else
            Me.btnMail.Visible = False
        End If

        If dictionary.Keys.Contains(BottoniToolbar.Telefono) Then
            Me.btnChiama.Visible = dictionary(BottoniToolbar.Telefono)
        Else
            Me.btnChiama.Visible = False
        End If

        ' The bars and menu are updated only after all fourteen buttons are set, since both read
        ' the buttons' final Visible values.
        Me.ControllaVisibilitaBarre()

        Me.ControllaVisibilitaToolStrip()
    End Sub

    ''' <summary>
    ''' A ribbon bar stays visible if at least one of its items is visible. Because the flag starts
    ''' False, a bar with no items, or with all items hidden, is hidden. Only RibbonBars that are
    ''' direct children of panelBase are checked.
    ''' </summary>
    Private Sub ControllaVisibilitaBarre()
        For Each ctrl As Control In Me.panelBase.Controls
            If TypeOf ctrl Is RibbonBar Then
                Dim visible As Boolean = False
                For Each itm As BaseItem In CType(ctrl, RibbonBar).Items
                    visible = visible Or itm.Visible
                Next
                ctrl.Visible = visible
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each menu item copies its button's visibility. A separator is shown when any item in its
    ''' group is visible; the Modifica group counts three buttons and the Anagrafica group counts
    ''' Mail and Chiama.
    ''' </summary>
    Private Sub ControllaVisibilitaToolStrip()
        Me.ToolStripNuovo.Visible = Me.btnNuovo.Visible
        Me.SeparatoreNuovo.Visible = Me.btnNuovo.Visible

        Me.ToolStripModifica.Visible = Me.btnModifica.Visible
        Me.ToolStripElimina.Visible = Me.btnElimina.Visible
        Me.ToolStripDuplica.Visible = Me.btnduplica.Visible

        Me.SeparatoreModifica.Visible = Me.btnModifica.Visible OrElse Me.btnElimina.Visible OrElse Me.btnduplica.Visible

        Me.ToolStripCondividi.Visible = Me.btnCondividi.Visible
        Me.SeparatoreCondividi.Visible = Me.btnCondividi.Visible

        Me.ToolStripStampa.Visible = Me.btnstampa.Visible
        Me.SeparatoreStampa.Visible = Me.btnstampa.Visible

        Me.ToolStripEmail.Visible = Me.btnMail.Visible

        Me.ToolStripTelefono.Visible = Me.btnChiama.Visible
        Me.SeparatoreAnagrafica.Visible = Me.btnMail.Visible OrElse Me.btnChiama.Visible
    End Sub

    ''' <summary>
    ''' Matches by reference, not by name. Only the eight buttons that have a menu counterpart
    ''' update a ToolStrip item; the rest change only the ribbon button.
    ''' </summary>
    Private Sub AbilitaBottone(ByRef btn As ButtonItem, ByVal enable As Boolean)
        btn.Enabled = enable

        If btn Is Me.btnNuovo Then
            ToolStripNuovo.Enabled = enable
        End If
        If btn Is Me.btnModifica Then
            ToolStripModifica.Enabled = enable
        End If
        If btn Is Me.btnElimina Then
            ToolStripElimina.Enabled = enable
        End If
        If btn Is Me.btnduplica Then
            ToolStripDuplica.Enabled = enable
        End If

        If btn Is Me.btnCondividi Then
            ToolStripCondividi.Enabled = enable
        End If

        If btn Is Me.btnstampa Then
            ToolStripStampa.Enabled = enable
        End If

        If btn Is Me.btnMail Then
            ToolStripEmail.Enabled = enable
        End If
        If btn Is Me.btnChiama Then
            ToolStripTelefono.Enabled = enable
        End If

    End Sub

    ''' <summary>
    ''' Only the ribbon button's Checked state changes. No context menu item is updated.
    ''' </summary>
    Private Sub CheckBottone(ByRef btn As ButtonItem, ByVal check As Boolean)
        btn.Checked = check
    End Sub

#End Region

#Region " INTERFACCIA "

    ''' <summary>
    ''' _mode is written first, so handlers reached while the toolbar changes already see the new
    ''' mode. In both modes Elimina is enabled, and Nuovo, Stampa, Mail and Chiama are left
    ''' untouched. btnStudio is unchecked only on the way back to search.
    ''' </summary>
    Private Sub CambiaModalita(ByVal modalita As Modalita)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Me._mode = modalita

        Select Case modalita
            Case Modalita.Ricerca
                ''Impostazione TOOLBAR
                Me.btnIndietro.Enabled = False
                Me.btnModifica.Enabled = True
                Me.btnduplica.Enabled = True
                Me.btnElimina.Enabled = True
                Me.btnSalva.Enabled = False
                Me.btnCondividi.Enabled = True
                Me.btnImporta.Enabled = True
                Me.btnAggiornaMAC.Enabled = True
                Me.btnEsportaXML.Enabled = True
                Me.btnStudio.Checked = False
                Me._search.BringToFront()
            Case Modalita.Modifica
                ''Impostazione TOOLBAR
                Me.btnIndietro.Enabled = True
                Me.btnModifica.Enabled = False
                Me.btnduplica.Enabled = False
                Me.btnElimina.Enabled = True
                Me.btnSalva.Enabled = True
                Me.btnCondividi.Enabled = False
                Me.btnImporta.Enabled = False
                Me.btnAggiornaMAC.Enabled = False
                Me.btnEsportaXML.Enabled = False
                ' Bringing the editor to the front is what makes it the visible side, since both
                ' children fill the same panel.
                Me._edit.BringToFront()
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Raised last, after the toolbar and the front child have both been switched.
        RaiseEvent cambiataModalità(Me._mode)

    End Sub

    ''' <summary>
    ''' Inverse of GetEnumFromBottone for the fourteen buttons. Any other value, including the
    ''' aliases past Telefono that carry values of their own, returns Nothing, which
    ''' RichiestaAbilitazioneBottoni checks for.
    ''' </summary>
    Private Function GetBottoneFromEnum(ByVal bottone As BottoniToolbar) As ButtonItem
        Select Case bottone
            Case BottoniToolbar.Indietro
                Return Me.btnIndietro
            Case BottoniToolbar.Nuovo
                Return Me.btnNuovo
            Case BottoniToolbar.Modifica
                Return Me.btnModifica
            Case BottoniToolbar.Elimina
                Return Me.btnElimina
            Case BottoniToolbar.Duplica
                Return Me.btnduplica
            Case BottoniToolbar.Salva
                Return Me.btnSalva
            Case BottoniToolbar.Condividi
                Return Me.btnCondividi
            Case BottoniToolbar.Importa
                Return Me.btnImporta
            Case BottoniToolbar.Stampa
                Return Me.btnstampa
            Case BottoniToolbar.AggiornaMAC
                Return Me.btnAggiornaMAC
            Case BottoniToolbar.EsportaXML
                Return Me.btnEsportaXML
            Case BottoniToolbar.DatiStudio
                Return Me.btnStudio
            Case BottoniToolbar.Email
                Return Me.btnMail
            Case BottoniToolbar.Telefono
                Return Me.btnChiama
            Case Else
                Return Nothing   ''NON DOVREBBE MAI CAPITARE
        End Select
    End Function

    ''' <summary>
    ''' Compares against the live Name of each button. Renaming a button in the designer keeps this
    ''' mapping working without edits.
    ''' </summary>
    Private Function GetEnumFromBottone(ByVal nomeBottone As String) As BottoniToolbar
        Select Case nomeBottone
            Case Me.btnIndietro.Name
                Return BottoniToolbar.Indietro
            Case Me.btnNuovo.Name
                Return BottoniToolbar.Nuovo
            Case Me.btnModifica.Name
                Return BottoniToolbar.Modifica
            Case Me.btnElimina.Name
                Return BottoniToolbar.Elimina
            Case Me.btnduplica.Name
                Return BottoniToolbar.Duplica
            Case Me.btnSalva.Name
                Return BottoniToolbar.Salva
            Case Me.btnCondividi.Name
                Return BottoniToolbar.Condividi
            Case Me.btnImporta.Name
                Return BottoniToolbar.Importa
            Case Me.btnstampa.Name
                Return BottoniToolbar.Stampa
            Case Me.btnAggiornaMAC.Name
                Return BottoniToolbar.AggiornaMAC
            Case Me.btnEsportaXML.Name
                Return BottoniToolbar.EsportaXML
            Case Me.btnStudio.Name
                Return BottoniToolbar.DatiStudio
            Case Me.btnMail.Name
                Return BottoniToolbar.Email
            Case Me.btnChiama.Name
                Return BottoniToolbar.Telefono
            Case Else
                Return Nothing   ''NON DOVREBBE MAI CAPITARE
        End Select
    End Function

    ''' <summary>
    ''' Maps the eight context menu item names onto the same values the toolbar uses, so menu and
    ''' toolbar commands run identical code.
    ''' </summary>
    Private Function GetEnumFromToolStrip(ByVal nomeBottone As String) As BottoniToolbar
        Select Case nomeBottone
            Case Me.ToolStripNuovo.Name
                Return BottoniToolbar.Nuovo
            Case Me.ToolStripModifica.Name
                Return BottoniToolbar.Modifica
            Case Me.ToolStripElimina.Name
                Return BottoniToolbar.Elimina
            Case Me.ToolStripDuplica.Name
                Return BottoniToolbar.Duplica
            Case Me.ToolStripCondividi.Name
                Return BottoniToolbar.Condividi
            Case Me.ToolStripStampa.Name
                Return BottoniToolbar.Stampa
            Case Me.ToolStripEmail.Name
                Return BottoniToolbar.Email
            Case Me.ToolStripTelefono.Name
                Return BottoniToolbar.Telefono
            Case Else
                Return Nothing   ''NON DOVREBBE MAI CAPITARE
        End Select
    End Function

#End Region

#Region " PER INVIARE COMANDO AI CONTROLLI"

    ''' <summary>
    ''' The selected id is read once, before the Select, even for commands that do not need it. A
    ''' value of -1 means no selection; every command that acts on one element checks for it and
    ''' shows a message instead.
    ''' </summary>
    Private Sub EseguiComandoDaRicerca(ByVal bottone As BottoniToolbar)
        Dim idElemento As Integer = Me._search.GetIDElementoSelezionato()
        Select Case bottone
            Case BottoniToolbar.Indietro
                Return
            Case BottoniToolbar.Nuovo
                ' CambiaModalita enables Elimina for edit mode, so it is disabled again straight
                ' after, because a new, unsaved element has nothing to delete. Nuovo must run
                ' before New_Load.
                Call Me.CambiaModalita(Modalita.Modifica)

                '' PER NON FAR AVVENIRE FORZANDO NON UN EVENTO DI SELECTION CHANGED
                Me.btnElimina.Enabled = False

                '' CREA UN NUOVO ELEMENTO IN MODIFICA
                Me._edit.Nuovo()
                Me._edit.New_Load()
            Case BottoniToolbar.Modifica
                If idElemento = -1 Then
                    Me.ShowMsgElementoNonValido()
                Else
                    Call Me.CambiaModalita(Modalita.Modifica)

                    '' MODIFICA L'ELEMENTO SELEZIONATO
                    Me._edit.Modifica(idElemento)
                    Me._edit.New_Load()
                End If
            Case BottoniToolbar.Elimina
                If idElemento = -1 Then
                    Me.ShowMsgElementoNonValido()
                Else
                    If Me.ShowMsgConfermaElimina() = DialogResult.No Then
                        Return
                    End If

                    ' Deletion happens in search mode through the search child, and the list is
                    ' reloaded. The mode stays Ricerca.
                    Call Me._search.Elimina()

                    Call Me._search.Reload()
                End If
            Case BottoniToolbar.Duplica
                If idElemento = -1 Then
                    Me.ShowMsgElementoNonValido()
                Else
                    Call Me.CambiaModalita(Modalita.Modifica)

                    ''MODIFICA L'ELEMENTO SELEZIONATO
                    Me._edit.Duplica(idElemento)
                    Me._edit.New_Load()
                End If
            Case BottoniToolbar.Salva
                Return
            Case BottoniToolbar.Condividi
                If idElemento = -1 Then
                    Me.ShowMsgElementoNonValido()
                Else
                    ''GESTISCI CONDIVISIONE
                    Me._search.Condividi()
                End If
            ' Importa, AggiornaMAC and EsportaXML act on the whole archive, so they skip the
            ' selection check.
            Case BottoniToolbar.Importa
                ''GESTISCI IMPORTA
                Me._search.Importa()
            Case BottoniToolbar.Stampa
                If idElemento = -1 Then
                    Me.ShowMsgElementoNonValido()
                Else
                    ''STAMPA L'ELEMENTO SELEZIONATO
                    Me._search.Stampa()
                End If
            Case BottoniToolbar.AggiornaMAC
                ''Aggiorna MAC
                Me._search.AggiornaMAC()
            Case BottoniToolbar.EsportaXML
                ''ESPORTA XML
                Me._search.EsportaXML()
            Case BottoniToolbar.DatiStudio
                ' Switches to the editor with no selection check and shows the studio data there.
                ' EseguiComandoDaModifica closes the same view with MostraDatiStudio(False).
                Me.CambiaModalita(Modalita.Modifica)
                '' MOSTRA I DATI DELLO STUDIO SEMPRE IN MODIFICA
                Me._edit.MostraDatiStudio(True)
            Case BottoniToolbar.Email
                If idElemento = -1 Then
                    Me.ShowMsgElementoNonValido()
                Else
                    ''INVIA MAIL ALL'ELEMENTO SELEZIONATO 
                    Me._search.InviaMail()
                End If
            Case BottoniToolbar.Telefono
                If idElemento = -1 Then
                    Me.ShowMsgElementoNonValido()
                Else
                    ''CHIAMA L'ELEMENTO SELEZIONATO
                    Me._search.Chiama()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The empty cases need no handling because CambiaModalita disables Modifica, Duplica,
    ''' Condividi, Importa, AggiornaMAC and EsportaXML on entering edit mode.
    ''' </summary>
    Private Sub EseguiComandoDaModifica(ByVal bottone As BottoniToolbar)
        Select Case bottone
            Case BottoniToolbar.Indietro
                ' The question is asked only when the editor reports changes; an unchanged editor
                ' returns to search at once.
                If Me._edit.Modificato Then
                    If Me.ShowMsgAbbandonaModifiche() = DialogResult.No Then
                        Return   ''EXIT SE VUOLE CONLSIDERARE LE MODIFICHE
                    End If
                End If
                Me.CambiaModalita(Modalita.Ricerca)
            Case BottoniToolbar.Nuovo
                ''CREA UN NUOVO ELEMENTO IN MODIFICA
                Me._edit.Nuovo()
                Me._edit.New_Load()
            Case BottoniToolbar.Modifica
            Case BottoniToolbar.Elimina
                If Me.ShowMsgConfermaElimina() = DialogResult.No Then
                    Return
                End If
                ' Leaves the editor only when the child's Elimina returns True. Otherwise the user
                ' stays in edit mode with the element still loaded.
                If Me._edit.Elimina Then
                    Me.CambiaModalita(Modalita.Ricerca)

                    Me._search.Reload()
                End If
            Case BottoniToolbar.Duplica
            Case BottoniToolbar.Salva
                ''SALVA LA MODIFICA/INSERIMENTO
                If Me._edit.Salva() Then
                    Me.CambiaModalita(Modalita.Ricerca)

                    Me._search.Reload()
                End If
            Case BottoniToolbar.Condividi
            Case BottoniToolbar.Importa
            Case BottoniToolbar.Stampa
                Me._edit.Stampa()
            Case BottoniToolbar.AggiornaMAC
            Case BottoniToolbar.EsportaXML
            Case BottoniToolbar.DatiStudio
                Me._edit.MostraDatiStudio(False)
            Case BottoniToolbar.Email
                Me._edit.InviaMail()
            Case BottoniToolbar.Telefono
                Me._edit.Chiama()
        End Select
    End Sub

#End Region

#Region " PER VISUALZZARE MSGBOX"

    ''' <summary>
    ''' Shared by every command in search mode that needs a selected element.
    ''' </summary>
    Private Sub ShowMsgElementoNonValido()
        MsgBox(My.Resources.Nessun_elemento_valido_selezio2, MsgBoxStyle.Information, My.Resources.Attenzione0)
    End Sub

    Private Function ShowMsgAbbandonaModifiche() As DialogResult
        ' MsgBox returns MsgBoxResult, which uses the same numbers as DialogResult (Yes is 6, No
        ' is 7). That is why callers can compare the result against DialogResult values.
        Return MsgBox(My.Resources.Sono_presenti_modifiche_non_sa0, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione0)
    End Function

    Private Function ShowMsgConfermaElimina() As DialogResult
        Return MsgBox(My.Resources.Eliminare_l_elemento_seleziona0, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione0)
    End Function

#End Region

#Region " METODO PER SAPERE SE POSSO CHIUDERE LA FINESTRA"

    ''' <summary>
    ''' For the host form's closing logic. Returns True without asking when in search mode or when
    ''' nothing is modified. Otherwise only a Yes, which discards the changes, allows closing.
    ''' </summary>
    ''' <summary>Shows a search list beside its editor in a FormSearchAndEdit.</summary>
    Public Shared Function MostraInForm(ByVal search As SearchControlBase, ByVal edit As EditControlBase, ByVal titolo As String) As DialogResult
        ' The Using block disposes the form once ShowDialog returns; the dialog result is returned
        ' to the caller.
        Using f As New FormSearchAndEdit(titolo, search, edit)
            Return f.ShowDialog()
        End Using
    End Function

    Public Function CanClose() As Boolean
        If Me._mode = Modalita.Modifica AndAlso Me._edit.Modificato Then
            Return Me.ShowMsgAbbandonaModifiche() = DialogResult.Yes
        Else
            Return True
        End If
    End Function

#End Region

#Region " PER IL CLOUD "

    Public Sub SetCloudControl(ByRef cloud As UserControl)
        Me._search.SetCloudControl(cloud)
    End Sub

    ''' <summary>
    ''' In edit mode a tab change is ignored, so neither a reload nor a cloud switch disturbs the
    ''' element being edited.
    ''' </summary>
    Public Sub TabChanged(ByVal tab As FormSearchAndEdit.TabFromSE)
        Select Case Me._mode
            Case Modalita.Ricerca
                Me.TabChangedDaRicerca(tab)
            Case Modalita.Modifica
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Selecting the archive tab reloads the list, and selecting the cloud tab notifies the search
    ''' child. Any other tab does nothing.
    ''' </summary>
    Private Sub TabChangedDaRicerca(ByVal tab As FormSearchAndEdit.TabFromSE)
        Select Case tab
            Case FormSearchAndEdit.TabFromSE.Archivio
                Me._search.Reload()
            Case FormSearchAndEdit.TabFromSE.Cloud
                Me._search.TabCloudSelected()
        End Select
    End Sub

#End Region

#Region " METODI RICHIAMATI DAL MAINFORM"

    Public Sub settaImmagineUtente()
    End Sub

    Public Sub settaRicerca(ByVal stringa As String)
        ' Passes the search text straight to the search child, if there is one.
        If Not IsNothing(Me._search) Then Me._search.settaRicerca(stringa)
    End Sub
    Public Sub nuovo()
        ' Goes through btnToolBar_Click, so routing by mode and the child's first refusal apply.
        ' Unlike the keyboard shortcuts, no Visible or Enabled test is made first.
        btnToolBar_Click(Me.btnNuovo, System.EventArgs.Empty)
    End Sub
    Public Sub salva()
        btnToolBar_Click(Me.btnSalva, System.EventArgs.Empty)
    End Sub
    Public Sub indietro()
        ' In edit mode this reaches EseguiComandoDaModifica, so the unsaved-changes question still
        ' comes up before returning to search.
        btnToolBar_Click(Me.btnIndietro, System.EventArgs.Empty)
    End Sub

#End Region

#End Region


End Class
End Namespace
