' Edits one heat-pump generator object (generatoreDiCalore) through a set of combos and text
' boxes, loading its values with new_load and writing them back with Registra. Load sets pEsci to
' True so change events fired while filling the controls cannot write half-loaded values back or
' re-run the enable rules. After loading, edits raise SelectedIndexChanged,
' SelectionChangeCommitted or LostFocus handlers that refill the generator list
' (EsponiGeneratori), re-apply the enable and visibility rules (abilitaDisabilita) and commit
' through Registra, which raises Aggiorna. Controllo validates the choices separately and can warn
' the user. generatoreDiCalore must be assigned before new_load is called.
Imports BRALEREX
Public Class ctrWizardImpianti_PDC
    Public Event Aggiorna(sender As Object, e As EventArgs)
    ''' <summary>
    ''' When True, Registra returns False and abilitaDisabilita exits at once; new_load holds it
    ''' True while it fills the controls.
    ''' </summary>
    Private pEsci As Boolean
    Public generatoreDiCalore As ProgettoPDC.clWizardImpianti_Generatore
    ''' <summary>
    ''' Archive generators last read by EsponiGeneratori; Registra looks up the selected id here, so
    ''' the list must be filled before a commit.
    ''' </summary>
    Dim Generatori As Archivi.Elementi.clCollezioneGeneratori
    Dim Accumuli As Archivi.cl_CollezioneAccumulo
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not DesignMode Then
            ' Database reads and resource setup run only outside design mode.
            EsponiGeneratori()
            EsponiAccumuli()
            ''sistema tooltip
            ArchiviUI.clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)
            btnScegliAccumulo.settaIconaPersonalizzata(My.Resources.archivio)

            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)
            ArchivioToolStripMenuItem.Image = My.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.aggiungi_16
            cmbACSPunta.Items.Clear()
            ' Adds 24 entries, "00:00" to "23:00", so each item's index equals its hour; new_load
            ' and Registra store that index as puntaACS.
            For i As Integer = 0 To 23
                cmbACSPunta.Items.Add(i.ToString("00") & ":00")
            Next
        End If

    End Sub
    Private Sub cmbMantieniTerminali_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMantieniTerminali.SelectedIndexChanged
        ' Index 0 shows the wording for existing terminals; any other index shows the wording for
        ' new emitters.
        If cmbMantieniTerminali.SelectedIndex = 0 Then
            Label8.Text = "Terminali"
            lblTerminali.Text = "Nel menù terminali dovrai inserire i terminali esistenti"
        Else
            Label8.Text = "Nuovi terminali"
            lblTerminali.Text = "Nel menù terminali dovrai inserire i nuovi emettitori"
        End If
    End Sub

    Private Sub pnlAnalisiEco_Paint(sender As Object, e As PaintEventArgs) Handles pnlAnalisiEco.Paint
        ' Subtracting 1 keeps the right and bottom edges of the silver border inside the panel, so
        ' all four sides are drawn.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.width - 1, sender.height - 1)
    End Sub

    Private Sub cmbACSPunta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbACSPunta.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbACSSerpentina_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbACSSerpentina.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub btnScegliAccumulo_Click(sender As Object, e As EventArgs) Handles btnScegliAccumulo.Click
        ' Any error in the dialog or in refilling the list is skipped, and the remaining lines
        ' still run.
        On Error Resume Next

        Dim dlg As New ArchiviUI.frmArchivio_Accumuli_Seleziona
        dlg.ShowDialog()
        ' A nonzero id counts as a selection; the list is reloaded first so the new entry can be
        ' found and selected before the commit.
        If dlg.idSelezione Then
            EsponiAccumuli()
            ArchiviUI.clWizardImpianti_Helper.trovaAccumuloInCombo(dlg.idSelezione, cmbAccumulo)
            Registra()
        End If
        dlg.Dispose()
    End Sub

    Private Sub cmbConAccumulo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbConAccumulo.SelectionChangeCommitted
        ' Switching to index 1 with no storage selected picks the first entry, so Registra has a
        ' tuple to read idAccumulo, volAccumulo and kboll from.
        If cmbConAccumulo.SelectedIndex = 1 AndAlso cmbAccumulo.SelectedIndex = -1 Then cmbAccumulo.SelectedIndex = 0
        Registra()
    End Sub
    Private Sub cmbConAccumulo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbConAccumulo.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next
        Dim idGen As Integer
        ' Only Modifica passes the selected archive id (Item2 of the tuple); for Aggiungi idGen
        ' stays at its default 0.
        If sender Is ModificaToolStripMenuItem Then
            idGen = CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single)).Item2
        End If
        ' The dialog also receives whether the installation combo is set to ESTERNO.
        Using dlg As New ArchiviUI.frmArchivio_PompaDiCalore(Archivi.ClGlobal.folderTemp, idGen, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, cmbInstallazione.SelectedIndex = ProgettoPDC.clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO)

            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' After OK the list is reloaded from the database and the generator returned by
                ' the dialog is selected again.
                EsponiGeneratori()
                ArchiviUI.clWizardImpianti_Helper.trovaGeneratoreInCombo(dlg.idGen, cmbGeneratore)
            End If
        End Using

    End Sub
    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Opens the menu just below the button by converting its bottom-left corner to screen
        ' coordinates.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub
    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbServizi.SelectionChangeCommitted
        EsponiGeneratori()
        Registra()
    End Sub
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged, cmbServizi.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged, cmbTerminale.SelectedIndexChanged
        ' The generator list is filtered by fluidoPozzoCaldo and by the service index, so a change
        ' in either control must rebuild it.
        If sender Is cmbTipoGeneratore OrElse sender Is cmbServizi Then EsponiGeneratori()
        ' Selecting a generator recomputes the suggested intervention cost from the powers
        ' currently held by generatoreDiCalore.
        If sender Is cmbGeneratore Then CalcolaCosto()
        abilitaDisabilita()
    End Sub
    ''' <summary>
    ''' Leaving any of these controls commits the whole form through Registra.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbConAccumulo.LostFocus, cmbServizi.LostFocus, cmbGeneratore.LostFocus, cmbUI.LostFocus, cmbTerminale.LostFocus, cmbTipoGeneratore.LostFocus, txtNumEmettitori.LostFocus, txtPotenzaPompe.LostFocus, txtCostoEE.LostFocus, txtCostoMetano.LostFocus, txtCostoPDC.LostFocus
        Registra()
    End Sub
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles ArchivioToolStripMenuItem.Click, btnTerm.Click, btnUI.Click

        On Error Resume Next
        If sender Is ArchivioToolStripMenuItem Then
            'aggiungi generatore
            Dim dlg As New ArchiviUI.frmArchivio_Generatori_Seleziona
            ' Limits the archive dialog to heat pumps whose fluid matches fluidoPozzoCaldo.
            dlg.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
            If fluidoPozzoCaldo() = Archivi.Elementi.Generatore.E_FLUIDO.Acqua Then
                dlg.CtrArchivio_Generatori_Seleziona1.acqua = True
            Else
                dlg.CtrArchivio_Generatori_Seleziona1.aria = True
            End If
            dlg.ShowDialog()
            If dlg.idSelezione Then
                EsponiGeneratori()
                ArchiviUI.clWizardImpianti_Helper.trovaGeneratoreInCombo(dlg.idSelezione, cmbGeneratore)
                ' The list is filtered by service, so a chosen generator that cannot be found
                ' there leaves no selection, and the user is warned.
                If cmbGeneratore.SelectedIndex = -1 Then ArchiviUI.clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")

                Registra()
                CalcolaCosto()
            End If
            dlg.Dispose()
        Else
            ' For btnUI and btnTerm the click only commits the current values; nothing else runs
            ' when the commit fails.
            If Not Registra() Then Exit Sub

        End If

    End Sub
    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotenzaPompe.KeyPress, txtCostoMetano.KeyPress, txtCostoPDC.KeyPress, txtCostoEE.KeyPress
        ' Keys 46 and 44 are the period and the comma; either one is replaced by the program's
        ' decimal separator before the helper decides whether to reject the key via e.Handled.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not (e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(CType(e.KeyChar, Char), CType(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub
    Private Sub cmbRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles cmbTerminale.EnabledChanged
        Label8.Enabled = cmbTerminale.Enabled
    End Sub

    Private Sub cmbTerminale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTerminale.SelectionChangeCommitted
        ' Terminal indexes 4 and up take the same path as a btnTerm click, which commits through
        ' Registra before the commit below.
        If cmbTerminale.SelectedIndex >= 4 Then btnUI_Click(btnTerm, e)
        Registra()
    End Sub

    Private Sub txtPotenzaPompe__EnabledChanged(sender As Object, e As EventArgs) Handles txtPotenzaPompe.EnabledChanged
        Label1.Enabled = txtPotenzaPompe.Enabled
        Label3.Enabled = txtPotenzaPompe.Enabled
    End Sub
    Private Sub cmbUI_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cmbGeneratore.MouseWheel, cmbUI.MouseWheel, cmbTerminale.MouseWheel, cmbServizi.MouseWheel, cmbInstallazione.MouseWheel, cmbConAccumulo.MouseWheel
        ' Mouse wheel events on these combos all go through one shared helper, so they all behave
        ' the same way.
        ArchiviUI.clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    Private Sub CalcolaCosto()
        ' Errors while reading the powers or writing the text are skipped, leaving the previous
        ' cost text in place.
        On Error Resume Next
        If Not IsNothing(generatoreDiCalore) Then
            ' The larger of the heating and cooling powers is multiplied by a per-type factor;
            ' with Potenza 10 and PotenzaFreddo 12 the default branch gives 12 × 1500 = 18000.
            ' Registra always sets Tipo to PDC, so after a commit the 1500 factor applies.
            Select Case generatoreDiCalore.Tipo
                Case ProgettoPDC.clWizardImpianti_Generatori.E_GENERATORI.Geotermia
                    txtCostoPDC.Text = Math.Max(generatoreDiCalore.Potenza, generatoreDiCalore.PotenzaFreddo) * 2280
                Case Else
                    txtCostoPDC.Text = Math.Max(generatoreDiCalore.Potenza, generatoreDiCalore.PotenzaFreddo) * 1500
            End Select
        End If
    End Sub
    Public Sub new_load()
        ' Blocks Registra and abilitaDisabilita while the controls are filled, since each
        ' assignment below fires change events.
        pEsci = True

        ' A placeholder locale with guid "-" goes at index 0, so project locale i sits at combo
        ' index i + 1.
        Dim Tutti As New ProgettoPDC.clLocale()
        Tutti.nome = "Tutti i locali"
        Tutti.guid = "-"
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        cmbUI.Items.Add(Tutti)
        cmbUI.Items.AddRange(frmMAIN.ilProgetto.locali.ToArray)
        cmbUI.DisplayMember = "nome"
        cmbUI.EndUpdate()

        cmbTipoGeneratore.SelectedIndex = generatoreDiCalore.Sistema
        cmbServizi.SelectedIndex = generatoreDiCalore.Servizi
        ' The list must be rebuilt for the restored type and service before the stored archive id
        ' can be found in it.
        EsponiGeneratori()


        ArchiviUI.clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)
        ' A TUTTE_UI connection selects the placeholder at index 0; otherwise DeMappaUI maps the
        ' first connection's zone guid to its combo index, for example locali(2) gives 3, and an
        ' unknown guid gives 0.
        If (generatoreDiCalore.connessione = ProgettoPDC.clWizardImpianti_Generatore.E_CONNESSIONE.TUTTE_UI) Then cmbUI.SelectedIndex = 0 Else cmbUI.SelectedIndex = DeMappaUI(generatoreDiCalore.Connessioni(0).guidZona)


        cmbTerminale.SelectedIndex = generatoreDiCalore.tipoTerminali
        chkValvole.Checked = generatoreDiCalore.termostatiche
        txtNumEmettitori.Value = generatoreDiCalore.numTerminali
        cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione

        txtPotenzaPompe.Text = generatoreDiCalore.wpompe
        cmbAntiLegionella.SelectedIndex = generatoreDiCalore.Antilegionella
        cmbMantieniTerminali.SelectedIndex = generatoreDiCalore.MantieneTerminali
        txtCostoPDC.Text = generatoreDiCalore.CostoIntervento
        ' Both costs are project-wide values, not generator fields, so Registra writes them back
        ' to the project as well.
        txtCostoEE.Text = frmMAIN.ilProgetto.costocombustibileUnitario
        txtCostoMetano.Text = frmMAIN.ilProgetto.costocombustibileVirtualeUnitario


        cmbACSSerpentina.SelectedIndex = generatoreDiCalore.matSerpentina
        cmbACSPunta.SelectedIndex = generatoreDiCalore.puntaACS
        ' A positive storage id means storage is used (index 1); otherwise storage is set to none
        ' and cleared.
        If generatoreDiCalore.idAccumulo > 0 Then
            cmbConAccumulo.SelectedIndex = 1
            ArchiviUI.clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idAccumulo, cmbAccumulo)
        Else
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
        End If
        ' Cleared before the final abilitaDisabilita so that the enable rules run once on the
        ' fully loaded state.
        pEsci = False
        ' Fuel type 0 uses €/m³ with the methane label; types 1 and 2 use €/kg with the LPG and
        ' diesel labels. Any other value leaves the labels unchanged.
        Select Case frmMAIN.ilProgetto.tipologiaCombustibile
            Case 0
                Label18.Text = "€/m³"
                Label17.Text = "Costo del metano"
            Case 1
                Label18.Text = "€/kg"
                Label17.Text = "Costo del GPL"
            Case 2
                Label18.Text = "€/kg"
                Label17.Text = "Costo del gasolio"
        End Select
        abilitaDisabilita()
    End Sub

    Public Sub soloMacchinaFrigorifera()
        ' Fixes the service at index 3, which Controllo treats as cooling only, and locks the
        ' combo so it cannot change.
        cmbServizi.SelectedIndex = 3
        cmbServizi.Enabled = False

    End Sub
    Public Function Registra() As Boolean
        ' Writes nothing while loading, without a target object or without a selected generator,
        ' and returns False so callers can stop.
        If generatoreDiCalore Is Nothing OrElse pEsci OrElse cmbGeneratore.SelectedItem Is Nothing Then Return False

        generatoreDiCalore.Sistema = cmbTipoGeneratore.SelectedIndex
        ' Item2 of a generator tuple is its archive id, Item1 its display text and Item5 the power
        ' used when the archive data cannot be read.
        generatoreDiCalore.idArchivio = CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single)).Item2
        Try
            Dim pdc As New Archivi.clPompaDiCalore(Archivi.ClGlobal.folderTemp, "", Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE)
            ' The archive record's heat-pump XML is parsed so the nominal powers come from the
            ' full data rather than from the list tuple.
            pdc.FromXMLNew(Generatori.Find(generatoreDiCalore.idArchivio).PompaCalore)
            ' A C service stores cooling power only, HC stores both powers, and any other service
            ' stores Pn heating power with cooling set to 0.
            Select Case pdc.Servizio
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    generatoreDiCalore.Potenza = 0
                    generatoreDiCalore.PotenzaFreddo = pdc.RAFF_PotNom
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                    generatoreDiCalore.Potenza = pdc.PUtileNominale
                    generatoreDiCalore.PotenzaFreddo = pdc.RAFF_PotNom
                Case Else
                    generatoreDiCalore.Potenza = pdc.Pn(False, False)
                    generatoreDiCalore.PotenzaFreddo = 0
            End Select
        Catch ex As Exception
            ' If the lookup or parsing fails, the tuple's Item5 is used for heating power and
            ' PotenzaFreddo keeps its previous value.
            generatoreDiCalore.Potenza = CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single)).Item5
        End Try
        generatoreDiCalore.Text = CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single)).Item1
        generatoreDiCalore.Tipo = ProgettoPDC.clWizardImpianti_Generatori.E_GENERATORI.PDC
        generatoreDiCalore.Descrizione = "PDC"

        generatoreDiCalore.Servizi = cmbServizi.SelectedIndex
        ' The placeholder at index 0 maps to TUTTE_UI with a "-" connection, matching the guid
        ' given to the placeholder in new_load; any other index connects the chosen locale's guid.
        generatoreDiCalore.connessione = IIf(cmbUI.SelectedIndex = 0, ProgettoPDC.clWizardImpianti_Generatore.E_CONNESSIONE.TUTTE_UI, ProgettoPDC.clWizardImpianti_Generatore.E_CONNESSIONE.SELEZIONE_ZONE)
        generatoreDiCalore.Connessioni.Clear()
        If cmbUI.SelectedIndex = 0 Then 'tutte le zone
            generatoreDiCalore.Connessioni = New ProgettoPDC.clWizardImpianti_Connessioni("-")
        Else 'una zona
            generatoreDiCalore.Connessioni = New ProgettoPDC.clWizardImpianti_Connessioni(CType(cmbUI.SelectedItem, ProgettoPDC.clLocale).guid)
        End If

        generatoreDiCalore.tipoTerminali = cmbTerminale.SelectedIndex
        generatoreDiCalore.termostatiche = chkValvole.Checked
        generatoreDiCalore.numTerminali = txtNumEmettitori.Value

        generatoreDiCalore.installazione = CType(cmbInstallazione.SelectedIndex, ProgettoPDC.clWizardImpianti_Generatore.E_INSTALLAZIONE)

        ' A disabled pump-power field stores 0, so a value left in that box does not carry into
        ' the generator.
        If txtPotenzaPompe.Enabled Then generatoreDiCalore.wpompe = txtPotenzaPompe.Text Else generatoreDiCalore.wpompe = 0
        generatoreDiCalore.Antilegionella = cmbAntiLegionella.SelectedIndex
        generatoreDiCalore.MantieneTerminali = cmbMantieniTerminali.SelectedIndex
        generatoreDiCalore.CostoIntervento = txtCostoPDC.Text
        frmMAIN.ilProgetto.costocombustibileUnitario = txtCostoEE.Text
        frmMAIN.ilProgetto.costocombustibileVirtualeUnitario = txtCostoMetano.Text

        generatoreDiCalore.matSerpentina = cmbACSSerpentina.SelectedIndex
        generatoreDiCalore.puntaACS = cmbACSPunta.SelectedIndex
        ' With storage on but nothing selected, the previous idAccumulo, volAccumulo and kboll are
        ' kept; Item4 and Item5 of a storage tuple supply the volume and kboll.
        If cmbConAccumulo.SelectedIndex = 1 Then
            If Not cmbAccumulo.SelectedItem Is Nothing Then
                generatoreDiCalore.idAccumulo = CType(cmbAccumulo.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single)).Item2
                generatoreDiCalore.volAccumulo = CType(cmbAccumulo.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single)).Item4
                generatoreDiCalore.kboll = CType(cmbAccumulo.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single)).Item5
            End If

        Else
            generatoreDiCalore.idAccumulo = 0
        End If
        ' Direct mode is true only for system type index 1.
        generatoreDiCalore.diretto = cmbTipoGeneratore.SelectedIndex = 1
        ' A missing terminal collection is created so later code can add to it without a null
        ' check.
        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New ProgettoPDC.clWizardImpianti_TerminaliDiGeneratore

        generatoreDiCalore.COPsingolo = 1

        ' Every successful commit notifies listeners, with the edited generator as sender.
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)
        Return True


    End Function
    Private Function DeMappaUI(_guid As String) As String
        On Error Resume Next
        Dim i As Integer
        ' Returns i + 1 to skip the "Tutti i locali" placeholder at combo index 0; 0 means no
        ' match, which selects the placeholder.
        For i = 0 To frmMAIN.ilProgetto.locali.Count - 1
            If frmMAIN.ilProgetto.locali(i).guid = _guid Then
                Return i + 1
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Checks run in a fixed order and the first failure returns False; avverti only controls
    ''' whether its message is shown.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean

        ''verifica dati inseriti 
        Dim errore As String = ""

        If generatoreDiCalore Is Nothing Then
            errore = "Seleziona il generatore presente o aggiungine uno nuovo"
            If avverti Then ArchiviUI.clWizardImpianti_Helper.Avverti(errore)
            Return False
        End If
        If Not ArchiviUI.clWizardImpianti_Helper.controllaCombo(cmbUI) Then
            errore = "Seleziona a chi è collegata la centrale"
            If avverti Then ArchiviUI.clWizardImpianti_Helper.Avverti(errore)
            Return False
        End If
        If Not ArchiviUI.clWizardImpianti_Helper.controllaCombo(cmbServizi) Then
            errore = "Seleziona i servizi coperti dalla centrale"
            If avverti Then ArchiviUI.clWizardImpianti_Helper.Avverti(errore)
            Return False
        End If

        If Not ArchiviUI.clWizardImpianti_Helper.controllaCombo(cmbTerminale) Then
            errore = "Seleziona i terminali"
            If avverti Then ArchiviUI.clWizardImpianti_Helper.Avverti(errore)
            Return False
        End If

        If Not ArchiviUI.clWizardImpianti_Helper.controllaCombo(cmbGeneratore) Then
            errore = "Seleziona il generatore"
            If avverti Then ArchiviUI.clWizardImpianti_Helper.Avverti(errore)
            Return False
        End If
        ' An empty string from ControllaServizi means the service choice passes; the hot-water
        ' check below can replace its message.
        errore = ArchiviUI.clWizardImpianti_Helper.ControllaServizi(cmbServizi.SelectedIndex)
        Dim IsAriaAria As Boolean = cmbTipoGeneratore.SelectedIndex = 0
        ' Services 1, 2 and 5 include domestic hot water, which only system type index 0 may
        ' supply.
        Dim ServizioACS As Boolean = cmbServizi.SelectedIndex = 1 OrElse cmbServizi.SelectedIndex = 2 OrElse cmbServizi.SelectedIndex = 5
        If Not IsAriaAria AndAlso ServizioACS Then
            errore = "La tipologia di pompa di calore che hai scelto (" & cmbTipoGeneratore.Text & ") non può produrre l'acqua calda sanitaria"
        End If
        If errore <> "" Then
            If avverti Then ArchiviUI.clWizardImpianti_Helper.Avverti(errore)
            Return False
        End If


        ' For cooling-only service (index 3), terminal index 0 and indexes 4 and up are rejected.
        If cmbServizi.SelectedIndex = 3 + 0 Then
            'raffrescamento
            If cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex >= 4 Then
                errore = "Il tipo di terminale Radiatore non è utilizzabile per il solo servizio di Raffrescamento"
                If avverti Then ArchiviUI.clWizardImpianti_Helper.Avverti(errore)
                Return False
            End If
        End If

        Return True
    End Function
    Private Sub abilitaDisabilita()
        On Error Resume Next
        ' Skipped while loading; new_load calls it once at the end instead.
        If pEsci Then Exit Sub
        Dim IsAriaAria As Boolean = cmbTipoGeneratore.SelectedIndex = 0
        cmbUI.Enabled = True
        ' Zone linking needs a selected generator and more than one zone in the project.
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        ' Terminals can be chosen only when the service is not index 1 and the system type is
        ' index 0.
        cmbTerminale.Enabled = cmbServizi.SelectedIndex <> 1 And IsAriaAria
        cmbMantieniTerminali.Enabled = cmbTerminale.Enabled
        ' The valve checkbox appears for terminal indexes 0, 4 and 5, and only while terminals are
        ' enabled.
        Dim ContieneRAFFR As Boolean = cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5
        ContieneRAFFR = ContieneRAFFR And cmbTerminale.Enabled And IsAriaAria
        chkValvole.Visible = ContieneRAFFR

        ' Despite its name, this flag shows the emitter-count field for terminal indexes 2, 3 and
        ' 5 while terminals are enabled.
        Dim disabiliteEmettitori As Boolean = (cmbTerminale.SelectedIndex = 2 Or cmbTerminale.SelectedIndex = 3 Or cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled
        lblNumTerm.Visible = disabiliteEmettitori
        txtNumEmettitori.Visible = disabiliteEmettitori

        ' Services 3 and 4 cannot keep terminal 0, which becomes 1 on system type index 0 or 2
        ' otherwise; any other service on a type other than index 0 is forced to 2. Each change
        ' raises SelectedIndexChanged, which calls this method again with the corrected value.
        If cmbServizi.SelectedIndex > 2 And cmbServizi.SelectedIndex <= 4 Then
            If cmbTerminale.SelectedIndex = 0 Then
                If IsAriaAria Then
                    cmbTerminale.SelectedIndex = 1
                Else
                    cmbTerminale.SelectedIndex = 2
                End If
            End If
        Else
            If Not IsAriaAria Then
                cmbTerminale.SelectedIndex = 2
            End If
        End If
        ' Service 5 also excludes terminals 0, 4 and 5, with the same replacement rule.
        If cmbServizi.SelectedIndex = 5 Then
            If cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5 Then
                If IsAriaAria Then
                    cmbTerminale.SelectedIndex = 1
                Else
                    cmbTerminale.SelectedIndex = 2
                End If
            End If
        End If

        ' The terminal link button is enabled only for terminal indexes 4 and up.
        btnTerm.Enabled = cmbUI.Enabled AndAlso Not cmbTerminale.SelectedIndex < 4


        cmbAntiLegionella.Enabled = cmbServizi.SelectedIndex = 1 Or cmbServizi.SelectedIndex = 2 Or cmbServizi.SelectedIndex = 5

        ' All storage controls depend on fluidoPozzoCaldo returning Acqua, which happens only for
        ' system type index 0.
        cmbAccumulo.Enabled = fluidoPozzoCaldo() = Archivi.Elementi.Generatore.E_FLUIDO.Acqua And cmbConAccumulo.SelectedIndex = 1

        cmbConAccumulo.Enabled = fluidoPozzoCaldo() = Archivi.Elementi.Generatore.E_FLUIDO.Acqua
        btnScegliAccumulo.Enabled = fluidoPozzoCaldo() = Archivi.Elementi.Generatore.E_FLUIDO.Acqua And cmbConAccumulo.SelectedIndex = 1

        ' A disabled storage combo is reset to no storage, and choosing no storage always clears
        ' the selected item, so Registra then stores idAccumulo 0.
        If Not cmbConAccumulo.Enabled Then
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
        Else
            If cmbConAccumulo.SelectedIndex = 0 Then cmbAccumulo.SelectedIndex = -1
        End If

        ' Texts are reset on every call before the suffix is added, so " (non possibile)" never
        ' builds up across calls.
        ComboItem31.Text = "ACS"
        ComboItem30.Text = "Riscaldamento e ACS"
        ComboItem15.Text = "Riscaldamento, ACS e raffrescamento"
        If Not IsAriaAria Then
            ComboItem31.Text &= " (non possibile)"
            ComboItem30.Text &= " (non possibile)"
            ComboItem15.Text &= " (non possibile)"
            ' Hot-water services are remapped for types other than index 0: 1 and 2 become 0, and
            ' 5 becomes 4. The change re-enters this method through cmbServizi's change handler.
            If cmbServizi.SelectedIndex = 1 Then
                cmbServizi.SelectedIndex = 0
            ElseIf cmbServizi.SelectedIndex = 2 Then
                cmbServizi.SelectedIndex = 0
            ElseIf cmbServizi.SelectedIndex = 5 Then
                cmbServizi.SelectedIndex = 4
            End If
        End If

        ' Pump power is enabled only when every service in the selection is centralised in the
        ' building and the system type is index 0. For example, service 2 with hot water
        ' centralised but heating not gives False, so Registra stores wpompe 0.
        Select Case cmbServizi.SelectedIndex
            Case 0
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
            Case 2
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 3
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 4
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 5
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
        End Select
        disabiliteEmettitori = disabiliteEmettitori And IsAriaAria
        txtPotenzaPompe.Enabled = disabiliteEmettitori
        ' Services 1, 2 and 5 enable the peak-hour and coil combos.
        Dim disabiliteACS As Boolean = False
        Select Case cmbServizi.SelectedIndex
            Case 0
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
                disabiliteACS = True
            Case 2
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
                disabiliteACS = True
            Case 3
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 4
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 5
                disabiliteEmettitori = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
                disabiliteACS = True
        End Select
        cmbACSPunta.Enabled = disabiliteACS

        cmbACSSerpentina.Enabled = disabiliteACS
        ' Any hot-water service forces storage on; this can only occur on system type index 0,
        ' because other types had those services remapped above.
        If disabiliteACS Then cmbConAccumulo.SelectedIndex = 1
    End Sub
    Private Sub EsponiGeneratori()
        ' Each call rereads the archive from the database and refills the combo, so the caller
        ' must select the wanted generator again afterwards.
        Generatori = ArchiviUI.clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        ArchiviUI.clWizardImpianti_Helper.riempiComboGeneratori2(cmbGeneratore, Generatori, fluidoPozzoCaldo(), Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE, cmbServizi.SelectedIndex, 0)
    End Sub
    Private Function fluidoPozzoCaldo() As Archivi.Elementi.Generatore.E_FLUIDO
        ' System type index 0 maps to Acqua and every other index to Aria; this value filters the
        ' generator lists and enables the storage controls.
        Return IIf(cmbTipoGeneratore.SelectedIndex = 0, Archivi.Elementi.Generatore.E_FLUIDO.Acqua, Archivi.Elementi.Generatore.E_FLUIDO.Aria)
    End Function
    Private Sub EsponiAccumuli()
        ' Rereads the storage archive and refills cmbAccumulo, clearing any earlier selection that
        ' callers must restore.
        Accumuli = ArchiviUI.clWizardImpianti_Helper.leggiAccumuliDaDB(True)
        ArchiviUI.clWizardImpianti_Helper.riempiComboAccumuli(cmbAccumulo, Accumuli, 99)
    End Sub
    Private Sub btnTerm_Load(sender As Object, e As EventArgs) Handles btnTerm.Load

    End Sub
End Class
