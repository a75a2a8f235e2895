' A wizard form that collects the data for a Cilas record, shows it in its controls, then saves it
' and passes the saved file to an importer. The constructor calls initForm, which either reloads
' the record from an XML file in the temp folder or builds defaults from the building and project
' data. It also scans the first SuperBonus scenario for work descriptions and "trainati" units.
' The Load event then copies pCilas into the controls through New_Load, and the Finish button runs
' Registra, which rebuilds pCilas from the controls and saves it before the importer reads the
' same file. Most methods run under On Error Resume Next, so a failing step is skipped and the
' next one still runs.
Imports Termolog
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi

Namespace Global.Termolog
Public Class frmCILAS_Wizard

    ''' <summary>
    ''' Shared record: initForm loads or seeds it, New_Load reads it into the controls, and Registra
    ''' overwrites it from them and saves it.
    ''' </summary>
    Private pCilas As Cilas = New Cilas
    ''' <summary>
    ''' Path in ClGlobal.folderTemp. Whether this file exists decides if initForm reloads earlier
    ''' answers, and the same path is later handed to the importer on Finish.
    ''' </summary>
    Private nfCilas As String = IO.Path.Combine(ClGlobal.folderTemp, "cilas.xml")
    ''' <summary>
    ''' GUIDs of units with at least one present intervention in the SuperBonus spend evaluation.
    ''' ScopriInterventi fills it without duplicates, and Registra uses it to pick which units go
    ''' into pCilas.unitaimmobiliari.
    ''' </summary>
    Private ListaGUIDUI As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Runs from the constructor before the Load event, so pCilas is complete by the time New_Load
    ''' copies it into the controls.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next


        Panel4.BackgroundImageLayout = ImageLayout.Center
        Panel6.BackgroundImageLayout = ImageLayout.Center

        Panel4.BackgroundImage = Archivi.My.Resources.Resources.freccia_cilas
        Panel6.BackgroundImage = Archivi.My.Resources.Resources.freccia_cilas


        ' Subtitles are cleared for the three person controls.
        ctrProcuratore.SottoTitolo = ""
        ctrTitolare.SottoTitolo = ""
        ctrProgettista.SottoTitolo = ""
        ' A saved file takes priority; the defaults below are built only when no earlier answers
        ' exist.
        If IO.File.Exists(nfCilas) Then
            pCilas.carica(nfCilas)
        Else
            ' Condominium is assumed when the building has 8 or more units: 8 units gives True, 7
            ' gives False.
            pCilas.Condominio = ClGlobal.edificio.UnitàImmobiliari.Count >= 8
            Dim soggetto As Archivi.Elementi.clAnagrafica = New Archivi.Elementi.clAnagrafica
            If pCilas.Condominio Then
                ' The condominium name comes from the first entry in Edifici only.
                pCilas.Condominio_nome = ClGlobal.edificio.Edifici(0).Nome
                cmbTitolare.SelectedIndex = 0
                ' The administrator is loaded into the owner control only when the project has a
                ' positive administrator id.
                If ClGlobal.prog.IDAmministratore > 0 Then
                    soggetto.RetrieveFromDbSqlce(ClGlobal.prog.IDAmministratore, False)
                    ctrTitolare.SetFromIstanza(soggetto)
                End If
            Else
                ' Non-condominium default selects index 2. The SelectedIndexChanged handler copies
                ' the chosen text into ctrTitolare.Titolo.
                cmbTitolare.SelectedIndex = 2
            End If
            ' A fresh instance is used so the designer's data is not read on top of the
            ' administrator's. It is retrieved with id 0 and True and copied into
            ' pCilas.progettista.
            soggetto = New Archivi.Elementi.clAnagrafica
            soggetto.RetrieveFromDbSqlce(0, True)
            traduciSoggetto(pCilas.progettista, soggetto)


        End If

        ' Only the first scenario flagged CalcolatoInSuperBonus is used and later ones are
        ' ignored. If none is flagged, ScopriInterventi does not run, so DescrizioneLavori and
        ' haTrainati keep their loaded or default values.
        Dim elencoScenari As New Scenari(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        Dim scenario As Scenario = Nothing
        elencoScenari.Carica(True, "")
        For i = 0 To elencoScenari.Count - 1
            If elencoScenari(i).CalcolatoInSuperBonus Then
                scenario = elencoScenari(i)
                Exit For
            End If
        Next
        If scenario IsNot Nothing Then
            ScopriInterventi(scenario)
        End If

        ' BeginUpdate and EndUpdate suspend redrawing while the 50 category items are added. Index
        ' 0 (A/1) is the default until New_Load restores the saved text.
        cmbCatCatasto.BeginUpdate()

        cmbCatCatasto.Items.Clear()
        cmbCatCatasto.Items.Add("A/1 Abitazione di tipo signorile.")
        cmbCatCatasto.Items.Add("A/2 Abitazione di tipo civile.")
        cmbCatCatasto.Items.Add("A/3 Abitazioni di tipo economico")
        cmbCatCatasto.Items.Add("A/4 Abitazioni di tipo popolari")
        cmbCatCatasto.Items.Add("A/5 Abitazioni di tipo ultrapopolare")
        cmbCatCatasto.Items.Add("A/6 Abitazione di tipo rurale")
        cmbCatCatasto.Items.Add("A/7 Abitazione in villini")
        cmbCatCatasto.Items.Add("A/8 Abitazione in villa")
        cmbCatCatasto.Items.Add("A/9 Castelli, palazzi di eminenti pregi artistici o storici")
        cmbCatCatasto.Items.Add("A/10 Uffici e studi privati")
        cmbCatCatasto.Items.Add("A/11 Abitazioni o alloggi tipici dei luoghi")
        cmbCatCatasto.Items.Add("B/1 Collegi e convitti, educandati, ricoveri, orfanotrofi, ospizi, conventi, seminari, caserme")
        cmbCatCatasto.Items.Add("B/2 Case di cura e ospedali senza fine di lucro")
        cmbCatCatasto.Items.Add("B/3 Prigioni e riformatori")
        cmbCatCatasto.Items.Add("B/4 Uffici Pubblici")
        cmbCatCatasto.Items.Add("B/5 Scuole e laboratori scientifici")
        cmbCatCatasto.Items.Add("B/6 Biblioteche, pinacoteche, musei, gallerie, accademie che non hanno sede In edifici della categoria")
        cmbCatCatasto.Items.Add("B/7 Cappelle ed oratori non destinati all'esercizio pubblico del culto")
        cmbCatCatasto.Items.Add("B/8 Magazzini sotterranei per depositi di derrate")
        cmbCatCatasto.Items.Add("C/1 Negozi e Botteghe")
        cmbCatCatasto.Items.Add("C/2 Magazzini e locali di Deposito")
        cmbCatCatasto.Items.Add("C/3 Laboratori per arti e mestieri")
        cmbCatCatasto.Items.Add("C/4 Fabbricati e locali per esercizi sportivi (senza fine di lucro)")
        cmbCatCatasto.Items.Add("C/5 Stabilimenti balneari e di acque curative (senza fine di lucro)")
        cmbCatCatasto.Items.Add("C/6 Stalle, scuderie, rimesse, autorimesse")
        cmbCatCatasto.Items.Add("C/7 Tettoie chiuse od aperte")
        cmbCatCatasto.Items.Add("D/1 Opifici")
        cmbCatCatasto.Items.Add("D/2 Alberghi e pensioni (con fine di lucro)")
        cmbCatCatasto.Items.Add("D/3 Teatri, cinematografi, sale per concerti e spettacoli e simili (con fine di lucro)")
        cmbCatCatasto.Items.Add("D/4 Case di cura ed ospedali (con fine di lucro)")
        cmbCatCatasto.Items.Add("D/5 Istituto di credito, cambio e assicurazione (con fine di lucro)")
        cmbCatCatasto.Items.Add("D/6 Fabbricati e locali per esercizi sportivi (con fine di lucro)")
        cmbCatCatasto.Items.Add("D/7 Fabbricati costruiti o adattati per le speciali esigenze di un'attività industriale e non suscettibili di destinazione diversa senza radicali trasformazioni")
        cmbCatCatasto.Items.Add("D/8 Fabbricati costruiti o adattati per le speciali esigenze di un'attività commerciale e non suscettibili di destinazione diversa senza radicali trasformazioni")
        cmbCatCatasto.Items.Add("D/9 Edifici galleggianti o sospesi assicurati a punti fissi del suolo, ponti privati soggetti a pedaggio")
        cmbCatCatasto.Items.Add("D/10 Fabbricati per funzioni produttive connesse alle attività agricole")
        cmbCatCatasto.Items.Add("E/1 Stazioni per servizi di trasporto, terrestri, marittimi ed aerei")
        cmbCatCatasto.Items.Add("E/2 Ponti comunali e provinciali soggetti a pedaggio")
        cmbCatCatasto.Items.Add("E/3 Costruzioni e fabbricati per speciali esigenze pubbliche")
        cmbCatCatasto.Items.Add("E/4 Recinti chiusi per speciali esigenze pubbliche")
        cmbCatCatasto.Items.Add("E/5 Fabbricati costituenti fortificazioni e loro dipendenze")
        cmbCatCatasto.Items.Add("E/6 Fari, semafori, torri per rendere d'uso pubblico l’orologio comunale")
        cmbCatCatasto.Items.Add("E/7 Fabbricati destinati all'esercizio pubblico dei culti")
        cmbCatCatasto.Items.Add("E/8 Fabbricati e costruzioni nei cimiteri, esclusi i colombari, i sepolcri e le tombe di famiglia")
        cmbCatCatasto.Items.Add("E/9 Edifici a destinazione particolare non compresi nelle categorie precedenti del gruppo E")
        cmbCatCatasto.Items.Add("F/1 Area urbana")
        cmbCatCatasto.Items.Add("F/2 Unità collabenti")
        cmbCatCatasto.Items.Add("F/3 Unità in corso di costruzione")
        cmbCatCatasto.Items.Add("F/4 Unità in corso di definizione")
        cmbCatCatasto.Items.Add("F/5 Lastrico solare")
        cmbCatCatasto.SelectedIndex = 0
        cmbCatCatasto.EndUpdate()

    End Sub

    ''' <summary>
    ''' Builds pCilas.DescrizioneLavori from the scenario's substitutions and marks which units have
    ''' "trainati" interventions. It runs after any file load in initForm, so it overwrites the
    ''' loaded description.
    ''' </summary>
    Private Sub ScopriInterventi(scenario As Scenario)
        On Error Resume Next

        Dim Stringa As String = String.Empty
        Dim stringF As String = String.Empty
        Dim stringI As String = String.Empty
        Dim stringP As String = String.Empty


        ' Each phrase variable is overwritten, not appended. Several substitutions of the same
        ' kind give one phrase, and for solar the subtype of the last one wins.
        For Each elemSostituzione As Sostituzione In scenario.Sostituzioni
            ' Select Case takes the first matching branch. E_STRUTTURA and E_RIQUALIFICAZIONE set
            ' the envelope phrase, and E_GENERATORE lands in an empty branch and adds no text.
            Select Case elemSostituzione.Tipo

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE
                    stringF = "Interventi di riqualificazione dell'involucro"
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    stringP = "Installazione di impianto "
                    Select Case elemSostituzione.SottoTipo
                        Case Sostituzione.E_SOTTOTIPO.SolareFoto
                            stringP &= "fotovoltaico"
                        Case Sostituzione.E_SOTTOTIPO.SolareTermo
                            stringP &= "solare termico"
                        Case Else
                            stringP &= "fotovoltaico e solare termico"
                    End Select


                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA ' serr. Canonici
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE

                ' Any type not listed above counts as a systems intervention.
                Case Else
                    stringI = "Interventi di riqualificazione degli impianti"
            End Select
        Next

        ' Combines the envelope and systems phrases. With both set, the systems phrase is
        ' lowercased and "interventi di riqualificazione" is removed, leaving " degli impianti"
        ' after " e ", so the prefix is not repeated.
        If stringF <> "" And stringI = "" Then
            Stringa = stringF
        ElseIf stringF = "" And stringI <> "" Then
            Stringa = stringI
        ElseIf stringF <> "" And stringI <> "" Then
            Stringa = stringF & " e " & stringI.ToLower.Replace("interventi di riqualificazione", "")
        End If

        ' The solar phrase is appended, with the ". " separator only when some text already
        ' exists. With solar alone, Stringa is just stringP.
        If stringP <> "" Then
            Stringa &= If(Stringa = "", "", ". ") & stringP
        End If

        ' The scenario is handed to the detractions control and its evaluation refreshed with
        ' ClGlobal.Compenso, so the loop below reads figures computed just now.
        BonusFiscali.ctrDetrazioni.SettaDatiScenario(scenario)
        scenario.AggiornaValutazioneDetrazioni(False, ClGlobal.Compenso)
        ' For each unit in the SuperBonus spend evaluation, any present intervention checks the
        ' Yes radio, sets haTrainati and records the unit GUID once. haTrainati is only ever set
        ' to True here, never cleared.
        For Each massimaleUnita As MassimaleUI In scenario.ValutazioneMassimaliSpesa(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SuperBonus).MassimaliUI.Values
            For Each massimale As MassimaleIntervento In massimaleUnita.Interventi.Values
                If Not massimaleUnita.InterventoPresente(massimale.TipoIntervento) Then Continue For

                radioInterventi_Si.Checked = True
                pCilas.haTrainati = True
                If Not ListaGUIDUI.Contains(massimaleUnita.GUID) Then
                    ListaGUIDUI.Add(massimaleUnita.GUID)
                End If
            Next
        Next
        If pCilas.haTrainati Then
            ' Singular or plural follows the building's total unit count, not ListaGUIDUI: 3 units
            ' gives "sulle unità immobiliari", 1 gives "sull'unità immobiliare".
            Stringa &= ". Interventi trainati " & IIf(ClGlobal.edificio.UnitàImmobiliari.Count > 1, "sulle unità immobiliari", "sull'unità immobiliare")
        End If

        pCilas.DescrizioneLavori = Stringa


    End Sub

    ''' <summary>
    ''' Copies pCilas into the controls. It is called from the Load event after initForm has filled
    ''' pCilas.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        ' No is checked as the complement of Yes, which also fires the handler that enables or
        ' disables the condominium fields.
        radioCondo_Si.Checked = pCilas.Condominio
        radioCondo_No.Checked = Not radioCondo_Si.Checked
        txtCondo_Nome.Text = pCilas.Condominio_nome
        txtCondo_CodiceFiscale.Text = pCilas.Condominio_codiceFiscale
        cmbTitolare.SelectedIndex = pCilas.Titolare
        Dim soggetto As New Archivi.Elementi.clAnagrafica
        ' The administrator takes precedence. Only when its id is not positive is the first owner
        ' shown, and any further owners are not displayed.
        If pCilas.amministratore.id > 0 Then
            soggetto.RetrieveFromDbSqlce(pCilas.amministratore.id, False)
            ctrTitolare.SetFromIstanza(soggetto)
        Else
            If pCilas.titolari.Count > 0 Then
                If pCilas.titolari(0).id > 0 Then
                    soggetto.RetrieveFromDbSqlce(pCilas.titolari(0).id, False)
                    ctrTitolare.SetFromIstanza(soggetto)
                End If
            End If
        End If

        ' Designer and proxy are loaded from the database by their stored id only when it is
        ' positive; otherwise their controls keep whatever initForm or the designer set.
        If pCilas.progettista.id > 0 Then
            soggetto.RetrieveFromDbSqlce(pCilas.progettista.id, False)
            ctrProgettista.SetFromIstanza(soggetto)
        End If

        If pCilas.procuratore.id > 0 Then
            soggetto.RetrieveFromDbSqlce(pCilas.procuratore.id, False)
            ctrProcuratore.SetFromIstanza(soggetto)
        End If

        ' Each other technician is routed to a control by lowercase substring tests on Incarico.
        ' The fixed role texts written by Registra contain both keywords, so they come back into
        ' the same four controls, and roles matching none of the tests are left out.
        If pCilas.altriTecnici.Count > 0 Then
            For i = 0 To pCilas.altriTecnici.Count - 1
                Select Case True

                    Case pCilas.altriTecnici(i).Incarico.ToLower.Contains("direttore") And pCilas.altriTecnici(i).Incarico.ToLower.Contains("isolamento")
                        soggetto.RetrieveFromDbSqlce(pCilas.altriTecnici(i).id, False)
                        CtrPersona4.SetFromIstanza(soggetto)
                    Case pCilas.altriTecnici(i).Incarico.ToLower.Contains("progettista") And pCilas.altriTecnici(i).Incarico.ToLower.Contains("isolamento")
                        soggetto.RetrieveFromDbSqlce(pCilas.altriTecnici(i).id, False)
                        CtrPersona3.SetFromIstanza(soggetto)
                    Case pCilas.altriTecnici(i).Incarico.ToLower.Contains("direttore") And pCilas.altriTecnici(i).Incarico.ToLower.Contains("impianti")
                        soggetto.RetrieveFromDbSqlce(pCilas.altriTecnici(i).id, False)
                        CtrPersona2.SetFromIstanza(soggetto)
                    Case pCilas.altriTecnici(i).Incarico.ToLower.Contains("progettista") And pCilas.altriTecnici(i).Incarico.ToLower.Contains("impianti")
                        soggetto.RetrieveFromDbSqlce(pCilas.altriTecnici(i).id, False)
                        CtrPersona1.SetFromIstanza(soggetto)

                    Case Else
                        ' nulla da aggiungere
                End Select
            Next
        End If

        ' Restores the category text that Registra stored from the combo box.
        cmbCatCatasto.Text = pCilas.progetto.DestinazioneUso

    End Sub

    ''' <summary>
    ''' Rebuilds pCilas from the controls and the global project data, then writes it to nfCilas.
    ''' The Finish handler calls it before importing.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        pCilas.Condominio = radioCondo_Si.Checked
        pCilas.Condominio_nome = txtCondo_Nome.Text
        pCilas.Condominio_codiceFiscale = txtCondo_CodiceFiscale.Text
        pCilas.Titolare = cmbTitolare.SelectedIndex
        ' The administrator is reset each time, so it stays empty unless the condominium branch
        ' fills it.
        pCilas.amministratore = New Cilas.clAnagrafica
        pCilas.haTrainati = radioInterventi_Si.Checked

        Dim soggetto As New Archivi.Elementi.clAnagrafica
        ' Owners are rebuilt from scratch. In a condominium the single owner is the administrator
        ' taken from ctrTitolare.
        pCilas.titolari.Clear()
        If radioCondo_Si.Checked Then
            '-------------------------------------------------------------------------------------------
            'qui aggiungo le anagrafiche uniche trovate
            soggetto = ctrTitolare.getIstanza
            traduciSoggetto(pCilas.amministratore, soggetto)
            pCilas.titolari.Add(New Cilas.clAnagrafica)
            traduciSoggetto(pCilas.titolari(pCilas.titolari.Count - 1), soggetto)
        Else
            '-------------------------------------------------------------------------------------------
            'qui aggiungo le anagrafiche uniche trovate
            For Each ui As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
                If ui.Dati_Aggiuntivi.IdProprietario > 0 Then
                    soggetto = New Archivi.Elementi.clAnagrafica
                    soggetto.RetrieveFromDbSqlce(ui.Dati_Aggiuntivi.IdProprietario, False)
                    pCilas.titolari.Add(New Cilas.clAnagrafica)
                    traduciSoggetto(pCilas.titolari(pCilas.titolari.Count - 1), soggetto)
                End If
                If ui.Dati_Aggiuntivi.IdProprietario2 > 0 Then
                    soggetto = New Archivi.Elementi.clAnagrafica
                    soggetto.RetrieveFromDbSqlce(ui.Dati_Aggiuntivi.IdProprietario2, False)
                    pCilas.titolari.Add(New Cilas.clAnagrafica)
                    traduciSoggetto(pCilas.titolari(pCilas.titolari.Count - 1), soggetto)
                End If
                If ui.Dati_Aggiuntivi.IdProprietario3 > 0 Then
                    soggetto = New Archivi.Elementi.clAnagrafica
                    soggetto.RetrieveFromDbSqlce(ui.Dati_Aggiuntivi.IdProprietario3, False)
                    pCilas.titolari.Add(New Cilas.clAnagrafica)
                    traduciSoggetto(pCilas.titolari(pCilas.titolari.Count - 1), soggetto)
                End If
                If ui.Dati_Aggiuntivi.IdProprietario4 > 0 Then
                    soggetto = New Archivi.Elementi.clAnagrafica
                    soggetto.RetrieveFromDbSqlce(ui.Dati_Aggiuntivi.IdProprietario4, False)
                    pCilas.titolari.Add(New Cilas.clAnagrafica)
                    traduciSoggetto(pCilas.titolari(pCilas.titolari.Count - 1), soggetto)
                End If
            Next
        End If

        '----------------------------------------------------------------------------------------------------------------------
        soggetto = ctrProcuratore.getIstanza
        ' Proxy and designer are copied from their controls whatever their ID, unlike the four
        ' technicians below.
        traduciSoggetto(pCilas.procuratore, soggetto)

        'qui i dati del progettista
        soggetto = ctrProgettista.getIstanza
        traduciSoggetto(pCilas.progettista, soggetto)

        pCilas.Comune = ClGlobal.prog.Comune
        pCilas.AnnoCostruzione = ClGlobal.prog.AnnoCostruzione

        pCilas.progetto.DestinazioneUso = cmbCatCatasto.Text
        pCilas.progetto.Note = ClGlobal.prog.Descrizione
        ' The project name is the file-name part of the current project path.
        pCilas.progetto.Nome = My.Computer.FileSystem.GetName(Strumenti.Programma.PathRelXCorrente)

        pCilas.progetto.Residenza.Citta = ClGlobal.prog.Comune
        pCilas.progetto.Residenza.NumeroCivico = ClGlobal.prog.NCivico
        pCilas.progetto.Residenza.Indirizzo = ClGlobal.prog.Indirizzo
        pCilas.progetto.Residenza.Provincia = ClGlobal.prog.istanzaComune.Provincia
        pCilas.progetto.Residenza.CAP = ClGlobal.prog.istanzaComune.CAP
        pCilas.progetto.Residenza.Nazione = ClGlobal.prog.istanzaComune.Nazione

        ' Cadastral fields come from the first unit only. If the building has no units, each of
        ' these lines fails and is skipped, leaving the previous values.
        pCilas.progetto.Scala = ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Scala
        pCilas.progetto.Piano = ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.NPiano
        pCilas.progetto.Interno = ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Interno
        pCilas.progetto.Foglio = ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Foglio
        pCilas.progetto.Subalterno = ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Subalterno
        pCilas.progetto.SezioneUrbana = ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.SezUrbana

        '----------------------------------------------------------------------------------------------------------------------
        pCilas.unitaimmobiliari.Clear()
        ' Units are listed only when haTrainati is set and their GUID is in ListaGUIDUI. If
        ' haTrainati came from the file but no scenario was scanned, the list is empty and no
        ' units are added.
        If pCilas.haTrainati Then
            For Each ui As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
                If Not ListaGUIDUI.Contains(ui.GUID) Then Continue For
                Dim UniImmobiliare As New Cilas.UI
                UniImmobiliare.foglio = ui.Dati_Aggiuntivi.Foglio
                UniImmobiliare.particella = ui.Dati_Aggiuntivi.Particella
                UniImmobiliare.subalt = ui.Dati_Aggiuntivi.Subalterno

                ' Beneficiary name, surname and tax code go into three parallel lists that share
                ' the same index for each beneficiary.
                For a = 0 To ui.BeneficiariBonus.Count - 1
                    soggetto = New Archivi.Elementi.clAnagrafica
                    soggetto.RetrieveFromDbSqlce(ui.BeneficiariBonus(a).idAnagrafica, False)
                    UniImmobiliare.beneficiari_nome.Add(soggetto.Nome)
                    UniImmobiliare.beneficiari_cognome.Add(soggetto.Cognome)
                    UniImmobiliare.beneficiari_codicefiscale.Add(soggetto.cf)


                Next
                pCilas.unitaimmobiliari.Add(UniImmobiliare)
            Next
        End If

        ' The four managed roles are removed before being re-added from the controls, so repeated
        ' saves do not duplicate them and technicians with other roles are kept. Removal is
        ' gathered first because removing inside the For Each would break the enumeration.
        Dim toDelete As New List(Of Cilas.clAnagrafica)
        For Each antec As Cilas.clAnagrafica In pCilas.altriTecnici
            Select Case True
                Case antec.Incarico.ToLower.Contains("direttore") And antec.Incarico.ToLower.Contains("isolamento")
                    toDelete.Add(antec)
                Case antec.Incarico.ToLower.Contains("progettista") And antec.Incarico.ToLower.Contains("isolamento")
                    toDelete.Add(antec)
                Case antec.Incarico.ToLower.Contains("direttore") And antec.Incarico.ToLower.Contains("impianti")
                    toDelete.Add(antec)
                Case antec.Incarico.ToLower.Contains("progettista") And antec.Incarico.ToLower.Contains("impianti")
                    toDelete.Add(antec)

                Case Else
                    ' nulla da aggiungere
            End Select
        Next
        For i = 0 To toDelete.Count - 1
            pCilas.altriTecnici.Remove(toDelete(i))

        Next


        ' A technician is added only when the control's person has a positive ID. The fixed
        ' Incarico text matches the substring tests in New_Load.
        soggetto = CtrPersona1.getIstanza
        If soggetto.ID > 0 Then
            pCilas.altriTecnici.Add(New Cilas.clAnagrafica)
            traduciSoggetto(pCilas.altriTecnici(pCilas.altriTecnici.Count - 1), soggetto)
            pCilas.altriTecnici(pCilas.altriTecnici.Count - 1).Incarico = "Progettista degli impianti"
        End If

        soggetto = CtrPersona2.getIstanza
        If soggetto.ID > 0 Then
            pCilas.altriTecnici.Add(New Cilas.clAnagrafica)
            traduciSoggetto(pCilas.altriTecnici(pCilas.altriTecnici.Count - 1), soggetto)
            pCilas.altriTecnici(pCilas.altriTecnici.Count - 1).Incarico = "Direttore dei lavori degli impianti"
        End If

        soggetto = CtrPersona3.getIstanza
        If soggetto.ID > 0 Then
            pCilas.altriTecnici.Add(New Cilas.clAnagrafica)
            traduciSoggetto(pCilas.altriTecnici(pCilas.altriTecnici.Count - 1), soggetto)
            pCilas.altriTecnici(pCilas.altriTecnici.Count - 1).Incarico = "Progettista dell'isolamento"
        End If

        soggetto = CtrPersona4.getIstanza
        If soggetto.ID > 0 Then
            pCilas.altriTecnici.Add(New Cilas.clAnagrafica)
            traduciSoggetto(pCilas.altriTecnici(pCilas.altriTecnici.Count - 1), soggetto)
            pCilas.altriTecnici(pCilas.altriTecnici.Count - 1).Incarico = "Direttore dei lavori dell'isolamento"
        End If


        ' Termolog is set to True on every save.
        pCilas.Termolog = True

        ' The file written here is the one the Finish handler passes to the importer and the one
        ' initForm reloads next time.
        pCilas.salva(nfCilas)

    End Sub

    ''' <summary>
    ''' Copies the archive person's fields into the given Cilas person in place, so callers pass the
    ''' instance already stored in pCilas or its lists. A failing field read is skipped and the rest
    ''' are still copied.
    ''' </summary>
    Private Sub traduciSoggetto(elementocilas As Cilas.clAnagrafica, elementoArchivio As Archivi.Elementi.clAnagrafica)
        On Error Resume Next


        elementocilas.Nome = elementoArchivio.Nome
        elementocilas.Cognome = elementoArchivio.Cognome
        elementocilas.CodiceFiscale = elementoArchivio.cf
        elementocilas.CittaNatale.Citta = elementoArchivio.Comune_Nascita.Nome
        elementocilas.CittaNatale.Provincia = elementoArchivio.Comune_Nascita.Provincia
        elementocilas.CittaNatale.Nazione = elementoArchivio.Comune_Nascita.Nazione

        elementocilas.DataNascita = elementoArchivio.data_nascita
        elementocilas.Residenza.Citta = elementoArchivio.citta_abitazione
        elementocilas.Residenza.Provincia = elementoArchivio.prov_abitazione
        elementocilas.Residenza.Nazione = elementoArchivio.StatoAbitazione
        elementocilas.Residenza.Indirizzo = elementoArchivio.indirizzo_abitazione
        elementocilas.Residenza.NumeroCivico = elementoArchivio.CivicoAbitazione
        elementocilas.Residenza.CAP = elementoArchivio.cap_abitazione

        elementocilas.Email = elementoArchivio.email
        elementocilas.Telefono = elementoArchivio.Telefono
        ' If Telefono is Nothing, Trim throws and this line is skipped, leaving the untrimmed
        ' value.
        elementocilas.Telefono = elementocilas.Telefono.Trim
        elementocilas.id = elementoArchivio.ID
        elementocilas.GUID = elementoArchivio.GUID


    End Sub


    ''' <summary>
    ''' Handles both radio buttons. The condominium name and tax code, the interventions choice and
    ''' the owner selector are usable only while Yes is checked.
    ''' </summary>
    Private Sub radioCondo_Si_CheckedChanged(sender As Object, e As EventArgs) Handles radioCondo_Si.CheckedChanged,
                                                                                       radioCondo_No.CheckedChanged
        On Error Resume Next
        txtCondo_CodiceFiscale.Enabled = radioCondo_Si.Checked
        txtCondo_Nome.Enabled = radioCondo_Si.Checked

        Label5.Enabled = radioCondo_Si.Checked
        radioInterventi_No.Enabled = radioCondo_Si.Checked
        radioInterventi_Si.Enabled = radioCondo_Si.Checked

        Label4.Enabled = radioCondo_Si.Checked

        cmbTitolare.Enabled = radioCondo_Si.Checked
        ctrTitolare.Enabled = radioCondo_Si.Checked

    End Sub

    ''' <summary>
    ''' Saves first so the importer reads the current answers from nfCilas together with the current
    ''' project path. Because errors are ignored, the dialog still closes with Yes even if a step
    ''' fails.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        On Error Resume Next
        Registra()

        Dim importatore As New gestioneFileCilas
        importatore.ApriCILAS(nfCilas, Strumenti.Programma.PathRelXCorrente, True)

        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()



    End Sub

    ''' <summary>
    ''' The owner control's title follows the combo text, including when initForm or New_Load set
    ''' the index from code.
    ''' </summary>
    Private Sub cmbTitolare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTitolare.SelectedIndexChanged
        On Error Resume Next
        ctrTitolare.Titolo = cmbTitolare.Text


    End Sub

    ''' <summary>
    ''' Load runs after the constructor's initForm, so pCilas is already filled when it is copied
    ''' into the controls.
    ''' </summary>
    Private Sub frmCILAS_Wizard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        New_Load()
    End Sub
    ''' <summary>
    ''' InitializeComponent must come first, because initForm sets properties on the
    ''' designer-created controls.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub

    ''' <summary>
    ''' Cancel closes with No without calling Registra, so nothing is saved to nfCilas.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
End Class
End Namespace
