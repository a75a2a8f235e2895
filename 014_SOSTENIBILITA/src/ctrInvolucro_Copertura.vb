' Edits one roof structure taken from the graphics editor and keeps it in sync with the form.
' Assigning Struttura either shows the no-selection panel or loads the fields through Mostra.
' Field changes call Registra, which writes the name, the direction and a semicolon-separated
' property string back onto the same object and passes it to ig1. New_Load fills the structure
' dropdown, whose buttons set idDb and Spessore when clicked. The events hand redraw and edit
' requests to the host.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi
Imports TERMOLOG.IG
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti

Public Class ctrInvolucro_Copertura
#Region "Eventi"

    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event AggiornaStile(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Modifica(ByVal guid As String, ByVal idDB As Integer)

#End Region

#Region "Proprietà"

    ''' <summary>
    ''' The structure being edited; Registra changes this same object in place rather than building
    ''' a new one.
    ''' </summary>
    Private pOggetto As TERMOLOG.Archivi.ElementiGrafici.Struttura
    ''' <summary>
    ''' Set by edits to the name box and cleared after each save or reload, so the host can tell
    ''' whether unsaved edits exist.
    ''' </summary>
    Public Modificato As Boolean

    ''' <summary>
    ''' Null or non-roof values only bring up the overlay; a roof structure immediately reloads
    ''' every field.
    ''' </summary>
    Public Property Struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Get
            Return pOggetto
        End Get
        Set(value As TERMOLOG.Archivi.ElementiGrafici.Struttura)
            pOggetto = value
            'controllo che tipo di struttura è
            If pOggetto Is Nothing OrElse Not pOggetto.IsCopertura Then
                'se è la selezione non c'è allora mostro il controllo che informa che non c'è selezione
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            Else
                'mostro il contenuto del controllo
                CtrNoSelezione1.Visible = False
                Mostra()
            End If
        End Set
    End Property
    ''' <summary>
    ''' The editor that receives saved structures; it must be assigned before any field changes,
    ''' since Registra and the link handler use it directly.
    ''' </summary>
    Public ig1 As IG
    ''' <summary>
    ''' True only while Mostra fills the fields, so the change handlers' calls to Registra return
    ''' early instead of saving half-loaded values.
    ''' </summary>
    Private pEsci As Boolean

#End Region

    Public Sub New()
        MyBase.New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent()
        initForm()
    End Sub

    Private Sub initForm()
        On Error Resume Next

        'popolo il controllo con il contenuto

        cmbIsolante.Items.AddRange(New String() {"Nessun cappotto", "Lana di roccia", "Lana di vetro", "Lana di legno",
                                                 "Polistirene espanso", "Sughero naturale",
                                                 "Calcestruzzo aerato autoclavato", "Isolanti riflettenti"})
        cmbPosIsolante.Items.AddRange(New String() {"Esterno", "Interno", "Insufflaggio"})
        cmbColore.Items.AddRange(New String() {"Chiaro", "Medio", "Scuro"})
        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill

        ' The two check boxes draw on/off images for their states instead of the default tick.
        chkCAM.CheckBoxImageChecked = My.Resources.on_24
        chkCAM.CheckBoxImageUnChecked = My.Resources.off_24
        chkCambiaColore.CheckBoxImageChecked = My.Resources.on_24
        chkCambiaColore.CheckBoxImageUnChecked = My.Resources.off_24


        Tooltip.Tooltip_CreaSuper(cmbIsolante, "CAPPOTTO", "Tipo di isolante usato per applicare un cappotto", Nothing)
        Tooltip.Tooltip_CreaSuper(cmbPosIsolante, "POSIZIONE ISOLANTE", "Posizione dell'isolante", Nothing)
        Tooltip.Tooltip_CreaSuper(cmbColore, "COLORE", "Colore esterno della copertura", Nothing)
        Tooltip.Tooltip_CreaSuper(chkCAM, "CAM", "Spunta se i materiali rispettano i criteri CAM", Nothing)
        Tooltip.Tooltip_CreaSuper(chkCambiaColore, "COLORE", "Spunta se l'applicazione del cappotto cambia il colore", Nothing)
        Tooltip.Tooltip_CreaSuper(txtNome, "NOME", "Nome della struttura", Nothing)
        Tooltip.Tooltip_CreaSuper(cmbVerso, "VERSO DI DISPERSIONE", "Indica il verso di dispersione della struttura", Nothing)
    End Sub


    Public Sub Registra()
        'ora salvo le proprietà aggiuntive:
        On Error Resume Next
        If pOggetto Is Nothing Then Exit Sub
        If pEsci Then Exit Sub
        '19/6/23 --> metto il salvataggio nelle proprietà del dizionario
        '-> faccio update dei dati, associandoli a me stessa.

        pOggetto.Codice = txtNome.Text
        pOggetto.Verso = cmbVerso.Text
        'isolante; ISOLPOS; ISOLCOL; CAM; cambia colore
        Dim mydati$
        ' Indexes are stored, not texts, so an empty list writes -1; e.g. Lana di vetro (2),
        ' Esterno (0), Medio (1), CAM on, colour change off gives "2;0;1;1;0" before the last
        ' field.
        mydati = String.Join(";", cmbIsolante.SelectedIndex.ToString, cmbPosIsolante.SelectedIndex.ToString, cmbColore.SelectedIndex.ToString)
        If chkCAM.Checked Then
            mydati &= ";1"
        Else
            mydati &= ";0"
        End If
        If chkCambiaColore.Checked Then
            mydati &= ";1"
        Else
            mydati &= ";0"
        End If
        ' The sixth field is always 0, keeping the same layout that Mostra splits.
        mydati &= ";" & "0" 'non uso altezza intonaco

        pOggetto.Proprietà.Dizionario = mydati
        ' Making this the current structure before rebuilding the selection list lets the editor
        ' refresh the element even while it is selected.
        ig1.StrutturaCorrente = pOggetto
        'aggiorno l'elemento anche se selezionato
        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Modificato = False
    End Sub
    Public Sub New_Load()
        'carica l'elenco delle strutture, le strutture
        ' carica i dati salvati in campo
        'e poi aggiorna la label sul bottone
        On Error Resume Next
        btnStruttura.SubItems.Clear()
        Dim cstrutture As New clStrutture
        ' Only the "solai" archive is loaded, and each entry becomes one submenu button.
        cstrutture.Carica("solai")
        'ORA POPOLO IL BOTTONE
        For i As Integer = 0 To cstrutture.Count - 1
            Dim str As clStruttura = cstrutture.Item(i)
            Dim btn As New DevComponents.DotNetBar.ButtonItem("btn" & str.id.ToString, str.Nome)
            btn.Tag = str.id
            ' The thickness is packed into the button name after "b|" so the click handler can
            ' recover it without another lookup.
            btn.Name = "b|" & str.Spessore.ToString
            btnStruttura.SubItems.Add(btn)
            AddHandler btn.Click, AddressOf premutoClick
        Next
        Mostra()
        Modificato = False
    End Sub
    Private Sub premutoClick(sender As Object, e As System.EventArgs)
        On Error Resume Next
        Dim btn As DevComponents.DotNetBar.ButtonItem = sender
        pOggetto.idDb = btn.Tag
        ' A name of "b|25" splits to "25", which is then divided by 100, giving 0.25.
        pOggetto.Spessore = btn.Name.Split("|")(1)
        pOggetto.Spessore /= 100

        btnStruttura.Text = btn.Text
        ' The structure is passed as sender so the host knows which element to redraw.
        RaiseEvent Aggiorna(pOggetto, New System.EventArgs)
    End Sub
    Private Sub Mostra()
        On Error Resume Next
        If pOggetto Is Nothing Then Exit Sub
        pEsci = True
        ' Clearing first ensures no value from the previously shown structure lingers in a field
        ' this structure does not set.
        Reset()
        Dim idStr As Integer
        idStr = pOggetto.idDb
        txtNome.Text = pOggetto.Codice
        cmbVerso.Text = pOggetto.Verso

        ' The caption comes from the submenu button whose Tag equals idDb; if none matches, the
        ' caption keeps its previous text.
        For i As Integer = 0 To btnStruttura.SubItems.Count - 1
            If TypeOf btnStruttura.SubItems(i) Is DevComponents.DotNetBar.ButtonItem Then
                Dim btn As DevComponents.DotNetBar.ButtonItem = btnStruttura.SubItems(i)
                If btn.Tag = idStr Then
                    btnStruttura.Text = btn.Text
                    Exit For
                End If
            End If
        Next


        'ORA MANCANO I DATI DA PRENDERE NEL DIZIONARIO
        'isola; pos; col
        Dim stmp() As String
        ' Fields follow Registra's order: insulation, position, colour, CAM flag, colour-change
        ' flag.
        stmp = pOggetto.Proprietà.Dizionario.Split(";")
        If stmp IsNot Nothing AndAlso stmp.Length > 2 Then
            cmbIsolante.SelectedIndex = CInt(stmp(0))
            cmbPosIsolante.SelectedIndex = CInt(stmp(1))
            cmbColore.SelectedIndex = CInt(stmp(2))
            ' Only "1" checks a box; any other value leaves it clear.
            chkCAM.Checked = (stmp(3) = "1")
            chkCambiaColore.Checked = (stmp(4) = "1")
        End If

        ' Cleared last so that changes the user makes from now on are saved again.
        pEsci = False
    End Sub
    ''' <summary>
    ''' Lets the host know whether the user is typing or choosing in one of the listed fields.
    ''' </summary>
    Public Function hafocus() As Boolean
        'serve per capire se uno che è in selezione ha il focus...
        On Error Resume Next
        If txtNome.Focused Then Return True
        If btnStruttura.Focused Then Return True
        If cmbIsolante.Focused Then Return True
        If cmbPosIsolante.Focused Then Return True
        If cmbColore.Focused Then Return True
        If cmbVerso.Focused Then Return True

        Return False
    End Function
    ''' <summary>
    ''' Clears the fields without touching the structure itself.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next
        txtNome.Text = ""
        cmbIsolante.SelectedIndex = -1
        cmbPosIsolante.SelectedIndex = -1
        cmbColore.SelectedIndex = -1
        chkCAM.Checked = False
        chkCambiaColore.Checked = False
        cmbVerso.SelectedIndex = -1
    End Sub


    Private Sub txtNome_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNome.TextChanged
        ' Only marks the change; the save happens when the box loses focus.
        Modificato = True
    End Sub
    Private Sub txtNome_LostFocus(sender As Object, e As System.EventArgs) Handles txtNome.LostFocus
        Registra()
    End Sub

    Private Sub cmbIsolante_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbIsolante.SelectedIndexChanged, _
    cmbVerso.SelectedIndexChanged, cmbPosIsolante.SelectedIndexChanged, cmbColore.SelectedIndexChanged
        'se lo spunto è deselezionato, disabilita
        'anche il combo_cappotto
        On Error Resume Next
        ' Index 0 is "Nessun cappotto", so position, CAM and colour change are disabled when there
        ' is no insulation, and also when none is selected (-1).
        Dim bln As Boolean = (cmbIsolante.SelectedIndex > 0)
        cmbPosIsolante.Enabled = bln
        chkCAM.Enabled = bln
        chkCambiaColore.Enabled = bln
        ' The colour list needs both a real insulation and the colour-change box, so with "Nessun
        ' cappotto" it stays disabled whatever the box shows.
        cmbColore.Enabled = bln And chkCambiaColore.Checked
        ' Every list change saves at once; while Mostra is loading, pEsci makes this call return.
        Registra()

    End Sub
    Private Sub chkCAM_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCAM.CheckedChanged, chkCambiaColore.CheckedChanged
        On Error Resume Next
        ' The same colour rule as the list handler, applied when either box is toggled.
        Dim bln As Boolean = (cmbIsolante.SelectedIndex > 0) And Me.chkCambiaColore.Checked
        cmbColore.Enabled = bln
        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As System.Object, e As System.EventArgs) Handles Me.BackColorChanged
        ' Keeps the overlay panel the same colour as the control behind it.
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        'VERSIONE 2023
        On Error Resume Next
        'ho premuto sul link di applicazione a selezione...
        Registra()
        ig1.StrutturaCorrente = pOggetto
        ig1.Modifica_CostruisciElencoSelezionate()
        ' Copies the direction and the whole property string to each selected roof element; other
        ' element types, and the name and chosen structure, are left unchanged.
        For Each elem1 In ig1.listaOggettiSelezionati
            If elem1.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA Then
                elem1.Verso = Me.Struttura.Verso
                elem1.Proprietà.Dizionario = Me.Struttura.Proprietà.Dizionario
            End If
        Next
        ' Intersections are recalculated once, after all selected elements have been updated.
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        RaiseEvent Aggiorna(pOggetto, New System.EventArgs)
    End Sub

    Private Sub cmbIsolante_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbIsolante.SelectionChangeCommitted
        ' Fires only on a user-committed choice, not when Mostra sets the index in code.
        RaiseEvent AggiornaStile(Me, e)
    End Sub

    Private Sub btnAltriDati_Click(sender As Object, e As EventArgs) Handles btnAltriDati.Click
        ' The host gets the GUID and archive id so it can open the full data editor for this
        ' structure.
        RaiseEvent Modifica(pOggetto.GUID, pOggetto.idDb)
    End Sub
End Class
