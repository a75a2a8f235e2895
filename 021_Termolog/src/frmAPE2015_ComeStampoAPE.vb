''' <summary>
''' Dialog that loads the certificate data of the current project and of one building unit into its
''' controls, lets the user edit them, and writes them back. The Shown handler picks the unit and
''' calls Mostra to fill the controls. OK runs Registra, which stores every control in
''' Archivi.ClGlobal.prog and the unit's Dati_Aggiuntivi and builds a header image, then runs
''' Controlla on the stored values. In conventional mode initForm hides most fields and fixes the
''' attested object to the whole building, and with salta set the form stays transparent and
''' confirms itself as soon as it is shown.
''' </summary>
Public Class frmAPE2015_ComeStampoAPE

    Private pOggettoAttestato As Integer
    Private pNumUnitaImm As Integer
    ''' <summary>
    ''' Unit whose owner and improvement notes are read and written; the caller may set it before
    ''' showing the form.
    ''' </summary>
    Public Property UI As Archivi.Edificio.UnitàImmobiliare

    ''' <summary>
    ''' aqe changes only the title. APEConvenevlarix hides the fields a conventional APE doesn't
    ''' use. salta confirms the dialog without showing it.
    ''' </summary>
    Public Sub New(Optional ByVal aqe As Boolean = False, Optional ByVal APEConvenevlarix As Boolean = False, Optional ByVal salta As Boolean = False)

        InitializeComponent()
        If aqe Then
            Me.Text = "Stampa AQE"
        End If
        Me.pAPEConvenevlarix = APEConvenevlarix
        Me.salta = salta
        ' initForm reads salta and pAPEConvenevlarix, so both must be assigned before this call.
        initForm()
    End Sub

    Private pAPEConvenevlarix As Boolean
    Private salta As Boolean

    Private Sub frmAPE2015_ComeStampoAPE_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Without a unit from the caller, the first unit of the global building is used, so Mostra
        ' and Registra always work on some unit.
        If UI Is Nothing Then
            UI = Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(0)
        End If
        Mostra()

        ' Auto-confirm runs only after Mostra has loaded the stored values, so Registra writes
        ' them back unchanged.
        If salta Then
            OK_Button_Click(Nothing, EventArgs.Empty)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Under On Error Resume Next a runtime error in any statement is skipped and execution
        ' continues with the next one.
        On Error Resume Next
        ' Registra must run first: Controlla reads TipoCertificatore and APE2015_OggettoAttestato
        ' from prog, not from the combos. Values are stored even when the check then fails.
        Registra()
        If Controlla() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf salta Then
            Me.Opacity = 1
        End If
    End Sub

    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1.Click
        ' Each of the four ButtonItem handlers overwrites txtIndip with a fixed declaration
        ' carrying a {nome} placeholder, so any manual edit is lost. This one cites comma a) of
        ' art. 3, including non-involvement in design and construction.
        txtIndip.Text = "Il sottoscritto certificatore {nome}, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale ed ai sensi dell’art.3 del DPR 16 aprile 2013, n. 75, al fine di poter svolgere con indipendenza ed imparzialità di giudizio l'attività di Soggetto Certificatore per il sistema edificio/impianto DICHIARA l'assenza di conflitto di interessi, tra l'altro espressa attraverso il non coinvolgimento diretto o indiretto nel processo di progettazione e realizzazione dell'edificio da certificare o con i produttori dei materiali e dei componenti in esso incorporati nonché rispetto ai vantaggi che possano derivarne al richiedente, e di non essere ne' coniuge, ne' parente fino al quarto grado del proprietario ai sensi del comma a), art. 3 del DPR 16 aprile 2013, n. 75"
        Sostituisci()
    End Sub

    Private Sub ButtonItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2.Click
        ' Variant citing comma b) of art. 3, which omits the design and construction clause.
        txtIndip.Text = "Il sottoscritto certificatore {nome}, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale ed ai sensi dell’art.3 del DPR 16 aprile 2013, n. 75, al fine di poter svolgere con indipendenza ed imparzialità di giudizio l'attività di Soggetto Certificatore per il sistema edificio/impianto DICHIARA l'assenza di conflitto di interessi, tra l'altro espressa attraverso il non coinvolgimento diretto o indiretto con i produttori dei materiali e dei componenti in esso incorporati, nonchè rispetto ai vantaggi che possano derivarne al richiedente, e di non essere ne' coniuge, ne' parente fino al quarto grado del proprietario, ai sensi del comma b), art. 3 del DPR 16 aprile 2013, n. 75"
        Sostituisci()
    End Sub

    Private Sub ButtonItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem3.Click
        ' Variant for the case of comma 1 of art. 6.
        txtIndip.Text = "Il sottoscritto certificatore {nome}, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale ed ai sensi dell’art.3 del DPR 16 aprile 2013, n. 75, al fine di poter svolgere con indipendenza ed imparzialità di giudizio l'attività di Soggetto Certificatore per il sistema edificio/impianto DICHIARA di essere nel caso previsto al comma 1, all’art.6 del DPR 16 aprile 2013, n. 75, ovvero di operare in qualità di tecnico abilitato, la cui disciplina dei requisiti è riportata al comma 2, lettera b), dell'articolo 2, dell'impresa di costruzione ovvero installatrice incaricata dei predetti adeguamenti."
        Sostituisci()
    End Sub

    Private Sub ButtonItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem4.Click
        ' Variant for an employee of a public body, where independence is deemed met by the body's
        ' public purpose.
        txtIndip.Text = "Il sottoscritto certificatore {nome}, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale ed ai sensi dell’art.3 del DPR 16 aprile 2013, n. 75, al fine di poter svolgere con indipendenza ed imparzialità di giudizio l'attività di Soggetto Certificatore per il sistema edificio/impianto DICHIARA di operare in qualità di dipendente di ente pubblico ovvero di organismo di diritto pubblico, operante nel settore dell'energia e pertanto dichiara che il requisito di indipendenza di cui all'articolo 3, il comma 1 del D.P.R. 16 aprile 2013, n. 75, si intende superato dalle finalità istituzionali di perseguimento di obiettivi di interesse pubblico proprie di tali enti e organismi."
        Sostituisci()
    End Sub
    ''' <summary>
    ''' Replaces every {nome} in txtIndip with the text of the selected certificatore. It must be
    ''' called after the template is set, and a later change of certificatore does not update the
    ''' text.
    ''' </summary>
    Private Sub Sostituisci()
        On Error Resume Next
        Dim testoTecnico As String = LookupCertificatore.AnagraficaSelezionata.ToString()
        txtIndip.Text = txtIndip.Text.Replace("{nome}", testoTecnico)
    End Sub

    Private Sub initForm()
        On Error Resume Next
        ' Hidden until the Shown handler either confirms the form or, on a failed check, restores
        ' the opacity.
        If salta Then
            Me.Opacity = 0
        End If
        ' Items are added in enum order, so index 0 is EDIFICIO_INTERO, 1 UNITA_IMMOBILIARE and 2
        ' GRUPPO_UNITA. Index 1 is only a default, because Mostra later sets the selection through
        ' Text.
        cmbOggettoAttestato.BeginUpdate()
        cmbOggettoAttestato.Items.Clear()
        cmbOggettoAttestato.Items.Add(Archivi.clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO))
        cmbOggettoAttestato.Items.Add(Archivi.clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE))
        cmbOggettoAttestato.Items.Add(Archivi.clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA))
        cmbOggettoAttestato.SelectedIndex = 1
        cmbOggettoAttestato.EndUpdate()

        cmbTipoCertificatore.BeginUpdate()
        cmbTipoCertificatore.Items.Clear()
        ' Same layout: index 0 Ente_OrganismoPubblico, 1 TecnicoAbilitato (default), 2
        ' EnergyManager.
        cmbTipoCertificatore.Items.Add(Archivi.clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Ente_OrganismoPubblico))
        cmbTipoCertificatore.Items.Add(Archivi.clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato))
        cmbTipoCertificatore.Items.Add(Archivi.clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.EnergyManager))
        cmbTipoCertificatore.SelectedIndex = 1
        cmbTipoCertificatore.EndUpdate()
        ' Both lookups allow only selecting existing records, each suggesting its own subject
        ' type.
        LookupProprietario.AbilitaAggiunta = False
        LookupProprietario.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Proprietario
        LookupCertificatore.AbilitaAggiunta = False
        LookupCertificatore.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Certificatore
        ' Conventional mode hides the owner, code, expiry, independence, improvement and
        ' unit-count fields, relabels the rest, and shrinks the form to fit what is left.
        If pAPEConvenevlarix Then
            Label5.Visible = False
            LookupProprietario.Visible = False
            Label8.Visible = False
            txtCodiceIdentificativo.Visible = False
            Label4.Visible = False
            DateTimePickerScadenza.Visible = False
            ButtonX1.Visible = False
            txtIndip.Visible = False
            Label7.Visible = False
            txtInfoMiglioramento.Visible = False
            Label1.Visible = False
            txtnumunita.Visible = False
            ' Index 0 is EDIFICIO_INTERO, and disabling the combo keeps it there; Mostra sets the
            ' same value again.
            cmbOggettoAttestato.SelectedIndex = 0
            cmbOggettoAttestato.Enabled = False
            Label2.Text = "Oggetto APE convenevlarix"
            Label3.Text = "Data rilascio"
            Label9.Text = "Tecnico"
            Me.Height = 320

            ' This runs after the constructor's title, so with aqe and APEConvenevlarix both True
            ' the title is the conventional one, not "Stampa AQE".
            If Archivi.ClGlobal.prog.SuperBonusProgettista Then Me.Text = "Stampa APE convenevlarix - Post intervento" Else Me.Text = "Stampa APE convenevlarix - Stato di fatto"

        End If

    End Sub
    ''' <summary>
    ''' Checks apply only when IsAosta is set: the certificatore type must be TecnicoAbilitato and
    ''' the attested object must not be GRUPPO_UNITA. A failure shows a message, focuses the
    ''' offending combo and returns False; every other case returns True.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next
        If Archivi.ClGlobal.prog.IsAosta Then
            If Archivi.ClGlobal.prog.TipoCertificatore <> Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato Then
                MsgBox(My.Resources.Il_portale_Regione_Valle_d_Aos, MsgBoxStyle.Information, My.Resources.Attenzione)
                cmbTipoCertificatore.Focus()
                Return False
            End If

            If Archivi.ClGlobal.prog.APE2015_OggettoAttestato = Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA Then
                MsgBox(My.Resources.Il_portale_Regione_Valle_d_Aos0, MsgBoxStyle.Information, My.Resources.Attenzione)
                cmbOggettoAttestato.Focus()
                Return False
            End If
        End If
        Return True
    End Function
    Private Sub Registra()
        On Error Resume Next
        Archivi.ClGlobal.prog.NCertificato = txtCodiceIdentificativo.Text
        ' Combo text is parsed back to the enum, so it must match a string produced by
        ' DaEnumAString_OGGETTO_ATTESTATO_APE2015.
        Archivi.ClGlobal.prog.APE2015_OggettoAttestato = Archivi.clProgetto.DaStringAEnum_OGGETTO_ATTESTATO_APE2015(cmbOggettoAttestato.Text)

        ' txtnumunita is hidden in conventional mode, so the count comes from the building
        ' instead; for example, a building with 4 units stores 4.
        If pAPEConvenevlarix Then
            Archivi.ClGlobal.prog.APE2015_NumeroUnitaImmobiliari = Archivi.ClGlobal.edificio.UnitàImmobiliari.Count
        Else
            Archivi.ClGlobal.prog.APE2015_NumeroUnitaImmobiliari = Convert.ToInt32(txtnumunita.Value)
        End If

        ' The owner is stored per unit, while the certificatore belongs to the whole project.
        UI.Dati_Aggiuntivi.IdProprietario = LookupProprietario.ID
        Archivi.ClGlobal.prog.IDTecnicoCertificatore = LookupCertificatore.ID
        Archivi.ClGlobal.prog.TipoCertificatore = Archivi.clProgetto.DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE(cmbTipoCertificatore.Text)

        Archivi.ClGlobal.prog.Dichiarazione_Indipendenza = txtIndip.Text
        Archivi.ClGlobal.prog.InfoAggiuntive_Attestato = txtInfoAgg.Text
        UI.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = txtInfoMiglioramento.Text


        Archivi.ClGlobal.prog.DataRilascioCertificato = DateTimePickerRilascio.Value
        Archivi.ClGlobal.prog.DataScadenzaCertificato = DateTimePickerScadenza.Value
        ' Last step of every OK, so the header image for this unit's GUID is built even when
        ' Controlla then rejects the data.
        Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.CreaImmagine_Intestazione_APE_AQE(Archivi.ClGlobal.folderTemp, UI.GUID, False, Me.pAPEConvenevlarix)
    End Sub
    ''' <summary>
    ''' Inverse of Registra: copies prog and the unit's data into the controls, including hidden
    ''' ones, so a conventional-mode Registra writes their values back unchanged.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        txtCodiceIdentificativo.Text = Archivi.ClGlobal.prog.NCertificato
        ' Conventional mode shows EDIFICIO_INTERO whatever is stored, matching the locked combo,
        ' so Registra then stores EDIFICIO_INTERO.
        If pAPEConvenevlarix Then
            cmbOggettoAttestato.Text = Archivi.clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(Archivi.clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO)
        Else
            cmbOggettoAttestato.Text = Archivi.clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(Archivi.ClGlobal.prog.APE2015_OggettoAttestato)
        End If
        txtnumunita.Value = Archivi.ClGlobal.prog.APE2015_NumeroUnitaImmobiliari
        LookupCertificatore.ID = Archivi.ClGlobal.prog.IDTecnicoCertificatore
        cmbTipoCertificatore.Text = Archivi.clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(Archivi.ClGlobal.prog.TipoCertificatore)
        LookupProprietario.ID = UI.Dati_Aggiuntivi.IdProprietario
        txtInfoAgg.Text = Archivi.ClGlobal.prog.InfoAggiuntive_Attestato
        txtIndip.Text = Archivi.ClGlobal.prog.Dichiarazione_Indipendenza
        txtInfoMiglioramento.Text = UI.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90
        DateTimePickerRilascio.Value = Archivi.ClGlobal.prog.DataRilascioCertificato
        DateTimePickerScadenza.Value = Archivi.ClGlobal.prog.DataScadenzaCertificato

    End Sub

    Private Sub CANCEL_Button_Click(sender As Object, e As EventArgs) Handles CANCEL_Button.Click

    End Sub
End Class
