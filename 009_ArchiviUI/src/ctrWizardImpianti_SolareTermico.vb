' Edits one solar thermal panel entry of a plant wizard: it lets the user pick a collector model,
' the central unit it feeds, the storage tank and the panel count, azimuth and tilt, and copies
' them into `generatoreDiCalore`. The caller sets `impianto` and `generatoreDiCalore` and then
' calls `new_load`, which fills the centrale list and shows the stored values while `pEsci` blocks
' saving. After that, committed combo choices, lost focus and the archive dialogs all call
' `Registra`. `Registra` writes the controls back into the object and raises `Aggiorna`.
' `Controllo` checks that the three required combos have a selection.
Imports DevComponents.Editors
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Solare
Public Class ctrWizardImpianti_SolareTermico
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' While True, `Registra` returns False without writing, so the control changes made by
    ''' `new_load` are not saved back half-done.
    ''' </summary>
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    Private Accumuli As TERMOLOG.Archivi.cl_CollezioneAccumulo
    ''' <summary>
    ''' Raised just before a modal dialog opens, and `nascondiSpot` just after it closes, so the
    ''' host can change its display while the dialog is shown.
    ''' </summary>
    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode = False Then
            ' Accumulo and panel lists come from the archive and don't depend on the plant, so
            ' they are filled once here; the centrale list needs `impianto` and is filled in
            ' `new_load`.
            EsponiAccumuli()
            EsponiPannelli()
            clWizardImpianti_Helper.sistemaUI(cmbCentrale)
            clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)
            btnScegliAccumulo.settaIconaPersonalizzata(My.Resources.archivio)
            Me.ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            Me.ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            Me.AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16
        End If
    End Sub
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbServizi.SelectionChangeCommitted, cmbCentrale.SelectionChangeCommitted, cmbGeneratore.SelectionChangeCommitted, cmbAccumulo.SelectionChangeCommitted
        Registra()
    End Sub
    Private Sub btnScegliAccumulo_Click(sender As Object, e As EventArgs) Handles btnScegliAccumulo.Click
        On Error Resume Next
        Dim frmAccumuli As New frmArchivio_Accumuli_Seleziona
        RaiseEvent mostraSpot()
        frmAccumuli.ShowDialog()
        ' An `idSelezione` of 0 means nothing was chosen, so the current choice is kept. Otherwise
        ' the list is reloaded first so an accumulo added in the dialog can be found.
        If frmAccumuli.idSelezione <> 0 Then
            EsponiAccumuli()
            clWizardImpianti_Helper.trovaAccumuloInCombo(frmAccumuli.idSelezione, cmbAccumulo)
            Registra()
        End If
        RaiseEvent nascondiSpot()
        frmAccumuli.Dispose()

    End Sub
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles AggiungiToolStripMenuItem.Click, ModificaToolStripMenuItem.Click
        On Error Resume Next
        Dim id As Integer
        ' Only Modifica passes the selected panel's Id; for Aggiungi `id` keeps its default 0. If
        ' no panel is selected, the cast fails, the error is skipped and `id` also stays 0.
        If sender Is ModificaToolStripMenuItem Then id = DirectCast(cmbGeneratore.SelectedItem, clElementoCombo).Id
        Dim fp As New frmArchivioPannelloSolare(id)
        RaiseEvent mostraSpot()
        If fp.ShowDialog() = DialogResult.OK Then
            EsponiPannelli()
            ' Reloads and then selects the record the dialog saved, by its `idStruttura`.
            trovaPannello(cmbGeneratore, fp.idStruttura)
            Registra()
        End If
        RaiseEvent nascondiSpot()
        fp.Dispose()
    End Sub
    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Opens the menu with its top-left corner at the button's bottom-left corner on screen.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Drawing.Point(0, btnScegliGen.Height)))

    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAccumulo.SelectedIndexChanged, cmbCentrale.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Covers the numeric fields, which have no commit event here, so edits typed into them are
    ''' saved when focus leaves.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles txtNumPannelli.LostFocus, cmbAccumulo.LostFocus, cmbCentrale.LostFocus, txtAzimuth.LostFocus, txtInclinazione.LostFocus, cmbGeneratore.LostFocus
        Registra()
    End Sub

    Private Sub cmbGeneratore_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted, cmbAccumulo.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbAccumulo.MouseWheel, cmbGeneratore.MouseWheel, cmbCentrale.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub
    Public Sub new_load()
        On Error Resume Next
        pEsci = True
        EsponiCentrali()
        trovaPannello(cmbGeneratore, generatoreDiCalore.idArchivio)
        ' The saved position is applied first. `SettaComboCentrale` then overrides it only when
        ' the stored GUID is found, so an unknown GUID leaves this position selected.
        cmbCentrale.SelectedIndex = generatoreDiCalore.connessione
        txtNumPannelli.Value = generatoreDiCalore.numero
        txtAzimuth.Value = generatoreDiCalore.Azimuth
        txtInclinazione.Value = generatoreDiCalore.Inclinazione
        cmbServizi.SelectedIndex = generatoreDiCalore.Servizi
        SettaComboCentrale(generatoreDiCalore.CentraleSolareTermico)
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idAccumulo, cmbAccumulo)
        ' Cleared only after every control is set, so a `Registra` triggered meanwhile writes
        ' nothing.
        pEsci = False
        abilitaDisabilita()
    End Sub
    Public Function Registra() As Boolean

        On Error Resume Next
        ' Also returns False if any of the panel, centrale or accumulo combos has no selection, so
        ' a partly filled form never overwrites the object.
        If pEsci Then Return False
        If cmbGeneratore.SelectedItem Is Nothing Then Return False
        If cmbCentrale.SelectedItem Is Nothing OrElse cmbAccumulo.SelectedItem Is Nothing Then Return False

        If cmbCentrale.SelectedItem IsNot Nothing Then
            Dim temp As clWizardImpianti_Generatore = cmbCentrale.SelectedItem
            ' When the chosen centrale serves only Risc or only ACS, its `Servizi` value is used
            ' as the `cmbServizi` index, forcing that service; any other value keeps the user's
            ' choice.
            Select Case temp.Servizi
                Case clWizardImpianti_Generatore.E_SERVIZI.Risc, clWizardImpianti_Generatore.E_SERVIZI.ACS : cmbServizi.SelectedIndex = temp.Servizi
            End Select

        End If

        generatoreDiCalore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.solareTermico
        generatoreDiCalore.idArchivio = DirectCast(cmbGeneratore.SelectedItem, clElementoCombo).Id
        generatoreDiCalore.areaPannello = CType(cmbGeneratore.SelectedItem, clElementoCombo).Campo1
        ' A collector whose area field is 0 is stored with area 1; e.g. `Campo1` = 0 gives
        ' `areaPannello` = 1.
        If generatoreDiCalore.areaPannello = 0 Then generatoreDiCalore.areaPannello = 1
        generatoreDiCalore.nomepannello = cmbGeneratore.Text
        generatoreDiCalore.Text = DirectCast(cmbGeneratore.SelectedItem, clElementoCombo).Text
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.SolareTermico
        generatoreDiCalore.Descrizione = "Pannello solare termico"
        generatoreDiCalore.Servizi = cmbServizi.SelectedIndex
        generatoreDiCalore.numero = txtNumPannelli.Value
        ' connessione is only the position in cmbCentrale; new_load selects the centrale by the
        ' GUID saved below, so a change in the order of EsponiCentrali does not move it.
        generatoreDiCalore.connessione = cmbCentrale.SelectedIndex
        generatoreDiCalore.Azimuth = txtAzimuth.Value
        generatoreDiCalore.Inclinazione = txtInclinazione.Value

        generatoreDiCalore.CentraleSolareTermico = CType(cmbCentrale.SelectedItem, clWizardImpianti_Generatore).GUID
        ' The accumulo combo items are tuples: Item2 is the archive id, Item4 the volume and Item5
        ' the `kboll` value; Item1 and Item3 are not read here.
        Dim tupla As Tuple(Of String, Integer, Integer, Integer, Single) = cmbAccumulo.SelectedItem
        generatoreDiCalore.idAccumulo = tupla.Item2
        generatoreDiCalore.kboll = tupla.Item5
        generatoreDiCalore.volAccumulo = tupla.Item4


        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore
        ' With no connections yet, the helper is given the centrale index to set up the terminals;
        ' once connections exist, the terminals are only checked against them.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(cmbCentrale.SelectedIndex, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If


        ' The edited generator itself is the sender, so listeners receive the updated object.
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)

        Return True

    End Function
    ''' <summary>
    ''' Checks in a fixed order (panel, centrale, accumulo) and stops at the first gap; the message
    ''' is shown only when `avverti` is True. Numeric fields are not checked.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean
        Dim MsgErrore As String = ""
        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            MsgErrore = "Seleziona il pannello"
            If avverti Then clWizardImpianti_Helper.Avverti(MsgErrore)
            Return False

        End If
        If cmbCentrale.SelectedIndex = -1 Then
            MsgErrore = "Seleziona la centrale a cui il pannello è connesso"
            If avverti Then clWizardImpianti_Helper.Avverti(MsgErrore)
            Return False
        End If

        If cmbAccumulo.SelectedIndex = -1 Then
            MsgErrore = "Seleziona l'accumulo"
            If avverti Then clWizardImpianti_Helper.Avverti(MsgErrore)
            Return False
        End If

        Return True

    End Function
    Private Sub abilitaDisabilita()
        On Error Resume Next
    End Sub
    Private Sub EsponiAccumuli()
        ' Rereads the accumuli from the database on every call and keeps the collection in
        ' `Accumuli`.
        Accumuli = clWizardImpianti_Helper.leggiAccumuliDaDB(True)
        clWizardImpianti_Helper.riempiComboAccumuli(cmbAccumulo, Accumuli, 99)
    End Sub
    Private Sub EsponiPannelli()
        clPannelloSolare.RiempiComboCollettori(cmbGeneratore, True)
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the generator groups chosen for the plant, always in this order:
    ''' Caldaia, Ibrido, Biomassa, PDC, Geotermia, Teleriscaldamento, AriaPrimaria,
    ''' MicroCogenerazione. A centrale's index therefore shifts when an earlier group is added or
    ''' removed.
    ''' </summary>
    Private Sub EsponiCentrali()
        On Error Resume Next

        With cmbCentrale
            ' `BeginUpdate`/`EndUpdate` hold back redrawing while many items are added.
            .BeginUpdate()
            .Items.Clear()
            If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Caldaia) Then RiempiComboCentrali(impianto.generatori_Caldaie, cmbCentrale)
            If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Ibrido) Then RiempiComboCentrali(impianto.generatori_ibridi, cmbCentrale)
            If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Biomassa) Then RiempiComboCentrali(impianto.generatori_Biomassa, cmbCentrale)
            If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.PDC) Then RiempiComboCentrali(impianto.generatori_PDC, cmbCentrale)
            If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Geotermia) Then RiempiComboCentrali(impianto.generatori_PDCGEO, cmbCentrale)
            If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento) Then RiempiComboCentrali(impianto.generatori_Teleriscaldamenti, cmbCentrale)
            If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria) Then RiempiComboCentrali(impianto.generatori_AriaPrimaria, cmbCentrale)
            If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione) Then RiempiComboCentrali(impianto.generatori_Cogeneratori, cmbCentrale)
            .DisplayMember = "Title"
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Adds the generators of one group, leaving out those whose `Servizi` is C and those of system
    ''' `PDCAria`, so these can't be chosen as the panel's centrale.
    ''' </summary>
    Private Sub RiempiComboCentrali(ByVal geni As clWizardImpianti_Generatori, combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        For Each gen As clWizardImpianti_Generatore In geni

            If gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.C Then Continue For
            If gen.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria Then Continue For
            combo.Items.Add(gen)

        Next
    End Sub
    ''' <summary>
    ''' Linear scan by GUID; returns on the first match and gives False for an empty collection.
    ''' </summary>
    Public Function trovaCentrale(ByVal guid As String, ByVal geni As clWizardImpianti_Generatori) As Boolean

        For Each generatore As clWizardImpianti_Generatore In geni
            If generatore.GUID = guid Then Return True

        Next
        Return False
    End Function
    ''' <summary>
    ''' Clears the selection before searching, so an id that no item has leaves the combo with
    ''' nothing selected.
    ''' </summary>
    Public Shared Sub trovaPannello(ByVal dove As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal id As Integer)
        On Error Resume Next

        dove.SelectedIndex() = -1
        For i As Integer = 0 To dove.Items.Count - 1
            If DirectCast(dove.Items(i), clElementoCombo).Id = id Then
                dove.SelectedIndex() = i
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Unlike `trovaPannello`, it doesn't clear the selection, so when no item has the GUID the
    ''' previous selection stays.
    ''' </summary>
    Public Sub SettaComboCentrale(ByVal guid As String)
        On Error Resume Next

        Dim temp As String
        For i As Integer = 0 To cmbCentrale.Items.Count - 1
            temp = CType(cmbCentrale.Items.Item(i), clWizardImpianti_Generatore).GUID
            If temp = guid Then
                cmbCentrale.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub ArchivioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivioToolStripMenuItem.Click
        On Error Resume Next
        Dim sel As New frmArchivio_SolariTermici_Seleziona
        sel.ShowDialog()
        ' As with the accumulo dialog, 0 means no choice, and then the combo and the stored data
        ' are left as they were.
        If sel.idSelezione <> 0 Then
            EsponiPannelli()
            trovaPannello(cmbGeneratore, sel.idSelezione)
            Registra()

        End If
        sel.Dispose()
    End Sub
End Class
