' A toolbar-and-search user control for an archive view: it turns button clicks and an Enter press
' in the search box into public events, and exposes the search text, sort choice and filter
' toggles as properties for the host to read when handling them. The constructor runs
' InitializeComponent and then initForm, which sets up autocomplete, icons, tooltips, default
' checks and the Tag index of each sort button. The twelve sort buttons act as one single-choice
' group feeding pOrdine, and both sort clicks and filter toggles raise Aggiorna.
Imports TERMOLOG

Public Class ctrArchivio_PulsantieRicerca
    ' === PROPRIETA ===
    Public Property testoDaCercare() As String
        Get
            Return txtCercaGenerale.Text
        End Get
        Set(ByVal value As String)
            txtCercaGenerale.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the Tag of the last clicked sort button (0 to 11); initForm sets it to 1, matching
    ''' btnOpzioni_Ordina2 being checked.
    ''' </summary>
    Private pOrdine As Integer
    Public ReadOnly Property Ordine() As Integer
        Get
            Return pOrdine
        End Get
    End Property

    ''' <summary>
    ''' Checked is Boolean converted to Integer, and in VB True becomes -1, so this and H, C and W
    ''' return -1 or 0.
    ''' </summary>
    Public ReadOnly Property Preferiti() As Integer
        Get
            Return btnOpzioni_Preferiti.Checked
        End Get
    End Property

    Public ReadOnly Property H() As Integer
        Get
            Return btnOpzioni_H.Checked
        End Get
    End Property

    Public ReadOnly Property C() As Integer
        Get
            Return btnOpzioni_C.Checked
        End Get
    End Property

    Public ReadOnly Property W() As Integer
        Get
            Return btnOpzioni_W.Checked
        End Get
    End Property

    ' === EVENTI === 
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Like Aggiorna, each of these events is raised with the control itself as sender, not the
    ''' clicked button.
    ''' </summary>
    Public Event Condividi(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Importa(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Nuovo(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Elimina(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Modifica(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Duplica(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Cerca(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' InitializeComponent must run first, because initForm sets properties on the designer-created
    ''' controls.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' Sets one Enabled state on Modifica, Elimina, Duplica, Stampa and Condividi; Nuovo and
    ''' Importa are not touched.
    ''' </summary>
    Public Sub abilitaPulsanti(ByVal cond As Boolean)

        btnModifica.Enabled = cond
        btnElimina.Enabled = cond
        btnDuplica.Enabled = cond
        btnStampa.Enabled = cond
        btnCondividi.Enabled = cond
    End Sub

    Private Sub initForm()

        txtCercaGenerale.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtCercaGenerale.AutoCompleteMode = AutoCompleteMode.Suggest
        ' The suggestion list comes from ElencoMarche with Nome_db and an empty second argument,
        ' and it is loaded only once, here.
        txtCercaGenerale.AutoCompleteCustomSource = Archivi.Elementi.clCollezioneGeneratori.ElencoMarche(Strumenti.Programma.Nome_db, "")
        Strumenti.Tooltip.Tooltip_Crea(txtCercaGenerale, Archivi.My.Resources.Resources.TROVA, Archivi.My.Resources.Resources.Digita_il_testo_da_cercare_e_p, "", False)

        ' Setting Checked here can fire CheckedChanged and so raise Aggiorna while the constructor
        ' is still running, before a host has attached handlers.
        pOrdine = 1
        btnOpzioni_Ordina2.Checked = True
        btnOpzioni_H.Checked = True
        btnOpzioni_W.Checked = True
        btnOpzioni_C.Checked = True

        ' Tag carries the zero-based sort index that the click handler copies into pOrdine, e.g.
        ' clicking btnOpzioni_Ordina5 makes Ordine return 4.
        btnOpzioni_Ordina1.Tag = 0
        btnOpzioni_Ordina2.Tag = 1
        btnOpzioni_Ordina3.Tag = 2
        btnOpzioni_Ordina4.Tag = 3
        btnOpzioni_Ordina5.Tag = 4
        btnOpzioni_Ordina6.Tag = 5
        btnOpzioni_Ordina7.Tag = 6
        btnOpzioni_Ordina8.Tag = 7
        btnOpzioni_Ordina9.Tag = 8
        btnOpzioni_Ordina10.Tag = 9
        btnOpzioni_Ordina11.Tag = 10
        btnOpzioni_Ordina12.Tag = 11

        btnDuplica.Image = Archivi.My.Resources.Resources.duplica_24
        btnModifica.Image = Archivi.My.Resources.Resources.modifica_24
        btnStampa.Image = Archivi.My.Resources.Resources.stampa_relazione
        btnElimina.Image = Archivi.My.Resources.Resources.elimina_24
        btnNuovo.Image = Archivi.My.Resources.Resources.nuovo_24
        btnImporta.Image = Archivi.My.Resources.Resources.importa_24

        btnDuplica.Tooltip = Archivi.My.Resources.Resources.Duplica_il_generatore_selezion
        btnElimina.Tooltip = Archivi.My.Resources.Resources.Elimina_il_generatore_selezion
        btnImporta.Tooltip = "Importa da archivio di una precedente versione"
        btnModifica.Tooltip = Archivi.My.Resources.Resources.Modifica_il_generatore_selezio
        btnStampa.Tooltip = "Stampa dettagli del generatore selezionato"
        btnNuovo.Tooltip = Archivi.My.Resources.Resources.Aggiungi_un_nuovo_generatore_a

        btnCondividi.Image = Archivi.My.Resources.Resources.condividi_24
        btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCondividi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnCondividi.Tooltip = Archivi.My.Resources.Resources.Condividi_l_elemento_seleziona
    End Sub

    Private Sub btnOpzioni_Ordina1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpzioni_Ordina9.Click, btnOpzioni_Ordina8.Click, btnOpzioni_Ordina7.Click, btnOpzioni_Ordina6.Click, btnOpzioni_Ordina5.Click, btnOpzioni_Ordina4.Click, btnOpzioni_Ordina3.Click, btnOpzioni_Ordina12.Click, btnOpzioni_Ordina11.Click, btnOpzioni_Ordina10.Click, btnOpzioni_Ordina2.Click, btnOpzioni_Ordina1.Click

        ' If sender is not a ButtonItem, the casts fail silently, pOrdine keeps its old value and
        ' no button is left checked.
        On Error Resume Next

        ' Clearing all twelve before checking the sender keeps exactly one sort button checked.
        btnOpzioni_Ordina1.Checked = False
        btnOpzioni_Ordina2.Checked = False
        btnOpzioni_Ordina3.Checked = False
        btnOpzioni_Ordina4.Checked = False
        btnOpzioni_Ordina5.Checked = False
        btnOpzioni_Ordina6.Checked = False
        btnOpzioni_Ordina7.Checked = False
        btnOpzioni_Ordina8.Checked = False
        btnOpzioni_Ordina9.Checked = False
        btnOpzioni_Ordina10.Checked = False
        btnOpzioni_Ordina11.Checked = False
        btnOpzioni_Ordina12.Checked = False

        pOrdine = CType(sender, DevComponents.DotNetBar.ButtonItem).Tag
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = True

        ' Error trapping is switched off before raising, so exceptions from the host's Aggiorna
        ' handlers propagate normally.
        On Error GoTo 0
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' This handles CheckedChanged, not Click, so a change to Checked made in code also raises
    ''' Aggiorna.
    ''' </summary>
    Private Sub btnOpzioni_Preferiti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpzioni_W.CheckedChanged, btnOpzioni_H.CheckedChanged, btnOpzioni_C.CheckedChanged, btnOpzioni_Preferiti.CheckedChanged
        On Error Resume Next

        ' This is a late-bound Tag access. A Nothing Tag compares equal to "" in VB, so an
        ' untagged toggle goes on to raise Aggiorna, while any non-empty Tag suppresses the event.
        If sender.tag <> "" Then Exit Sub

        On Error GoTo 0
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' These handlers only forward the click, replacing the button with Me as sender.
    ''' </summary>
    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        RaiseEvent Nuovo(Me, e)
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        RaiseEvent Modifica(Me, e)
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        RaiseEvent Elimina(Me, e)
    End Sub

    Private Sub btnDuplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplica.Click
        RaiseEvent Duplica(Me, e)
    End Sub

    Private Sub btnCondividi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCondividi.Click
        RaiseEvent Condividi(Me, e)
    End Sub

    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta.Click
        RaiseEvent Importa(Me, e)
    End Sub

    Private Sub txtCercaGenerale_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaGenerale.KeyDown
        ' Only Enter raises Cerca, and it passes the KeyEventArgs on as e; ordinary typing raises
        ' nothing.
        If e.KeyCode = Keys.Enter Then
            RaiseEvent Cerca(Me, e)
        End If
    End Sub
End Class
