' Imports a building project archive (a .RelX or .CerX file chosen in the dialog) into the
' condominium held in Globale.ilCondo for heat-cost accounting. The archive is unzipped into
' temporary folders. Its building, zones, registry records, plants and calculation results are
' read through the Archivi classes, and units, rooms, radiators, generators, energy carriers and
' per-unit energy needs are written into the condominium. Crea is the entry point: it records the
' chosen files in a recent-imports list and calls ImportaRelXCerX, which relies on
' leggiAnagraficheRelazione, ArmonizzaAnagrafiche and GetEdificio. The host must set the control
' properties, frmPrincipale and the option flags before Crea runs, because the import reads them
' throughout.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' User control that holds the import options and performs the import. Its option controls come in
''' as properties and its results go into the shared condominium object, so apart from those
''' properties it carries no import data from one call to the next.
''' </summary>
Public Class ctrImportaEpiX_2

    ''' <summary>
    ''' Option controls owned elsewhere and assigned by the host; the import methods read their
    ''' Checked, Text and SelectedIndex values. If one is left as Nothing, each access raises an
    ''' error that On Error Resume Next passes over, and execution moves on to the next statement.
    ''' </summary>
    Public Property txtNomeFilePreventivo As TextBox
    Public Property chkZNR As DevComponents.DotNetBar.Controls.CheckBoxX
    Public Property chkEliminaUI As DevComponents.DotNetBar.Controls.CheckBoxX
    Public Property chkCentrali As DevComponents.DotNetBar.Controls.CheckBoxX
    Public Property cmbEdificio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public Property cmbDiagnosi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public Property cmbTipoDiContab As DevComponents.DotNetBar.Controls.ComboBoxEx

    ''' <summary>
    ''' Selective-update flags, read only when Aggiornamento is True. chkAggiornaFabb refreshes the
    ''' per-unit and building needs taken from the preventivo results. chkAggiornaMillesimi
    ''' refreshes the second set of per-unit needs read from the millesimi results. chkAggiornaGen
    ''' refreshes generator outputs and efficiency, and chkAggiornaComb refreshes energy-carrier
    ''' consumptions.
    ''' </summary>
    Public Property chkAggiornaComb As DevComponents.DotNetBar.Controls.CheckBoxX
    Public Property chkAggiornaGen As DevComponents.DotNetBar.Controls.CheckBoxX
    Public Property chkAggiornaFabb As DevComponents.DotNetBar.Controls.CheckBoxX
    Public Property chkAggiornaMillesimi As DevComponents.DotNetBar.Controls.CheckBoxX

    ''' <summary>
    ''' Main form used to create a new condominium through IO_Nuovo, or to open a support one
    ''' through IO_Apri, before the import writes into Globale.ilCondo.
    ''' </summary>
    Public Property frmPrincipale As frmMAIN
    ''' <summary>
    ''' Path of a support condominium. When it names an existing file other than the one already
    ''' open, ImportaRelXCerX opens it first, and the accounting type chosen in cmbTipoDiContab is
    ''' then not applied to the imported units.
    ''' </summary>
    Public Property nomeContabilità As String = ""

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    ''' <summary>
    ''' Puts the clear and browse icons on the two custom buttons of the millesimi text box, whose
    ''' click handlers are at the end of the class, then fills the box from the import settings
    ''' saved in the condominium.
    ''' </summary>
    Private Sub initForm()
        Me.txtNomeFileMillesimi.ButtonCustom.Image = Archivi.My.Resources.Resources.chiudi_ricerca
        Me.txtNomeFileMillesimi.ButtonCustom2.Image = Archivi.My.Resources.Resources.apri_16
        Mostra()
    End Sub

    ''' <summary>
    ''' When False, ImportaRelXCerX rebuilds the condominium structure: main data, buildings, units,
    ''' rooms, radiators, common spaces, generators and energy carriers. When True it skips all of
    ''' that and only overwrites, on the units, generators and carriers already present, the numeric
    ''' results selected by the chkAggiorna flags.
    ''' </summary>
    Public Property Aggiornamento As Boolean

    ''' <summary>
    ''' Opens a file dialog limited to .RelX and .CerX archives and writes the chosen path into the
    ''' given text box. Returns True when the user confirms and False on cancel, in which case the
    ''' box keeps its text. The first entry of cmbDiagnosi is relabelled to match the kind of file
    ''' picked, because that entry's meaning depends on it.
    ''' </summary>
    Private Function ChiediFile(ByVal dove As TextBox) As Boolean
        On Error Resume Next
        Dim dlg As New OpenFileDialog
        dlg.Title = "Seleziona il file di TERMOLOG"
        dlg.InitialDirectory = Strumenti.Programma.Folder_Progetti
        dlg.Filter = "File di TERMOLOG (*.RelX;*.CerX)|*.RelX;*.CerX|Progetto (*.RelX)|*.RelX|Certificazione (*.CerX)|*.CerX"
        If dlg.ShowDialog = DialogResult.OK Then
            ' The test is case-insensitive, so "Casa.RELX" counts as a project. Any other
            ' confirmed name, .CerX included, gets the certification label.
            If dlg.FileName.ToLower.EndsWith(".relx") Then
                Me.cmbDiagnosi.Items(0) = "Importa i fabbisogni di PROGETTO"
            Else
                Me.cmbDiagnosi.Items(0) = "Importa i fabbisogni di CERTIFICAZIONE"
            End If
            dove.Text = dlg.FileName
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Updates the status label and forces a repaint. The import runs on the UI thread, so without
    ''' Refresh and DoEvents the label would not redraw until the whole import had ended.
    ''' </summary>
    Private Sub Progress_Testo(ByVal testo As String)
        lblProgress.Text = testo
        Me.Refresh()
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Moves the bar one step. Progress_Accendi sets its maximum to 8, which matches the eight
    ''' calls made by a full ImportaRelXCerX run; an update run (Aggiornamento True) makes only
    ''' three of them.
    ''' </summary>
    Private Sub Progress_AvanzaDiUno()
        Me.ProgressBar1.Value += 1
        Me.Refresh()
        Application.DoEvents()
    End Sub
    Private Sub Mostra()
        On Error Resume Next
        If Globale.ilCondo.ImportazioneStep2 <> "" Then
            Dim arr() As String = Globale.ilCondo.ImportazioneStep1.Split("|")
            If arr.Length > 2 Then
                Me.txtNomeFileMillesimi.Text = arr(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the millesimi path followed by a "|" separator in ImportazioneStep2 of the
    ''' condominium, so the choice is stored with the condominium data. For example,
    ''' "C:\p\mill.RelX" is stored as "C:\p\mill.RelX|".
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        Dim sb As New System.Text.StringBuilder
        sb.Append(Me.txtNomeFileMillesimi.Text)
        sb.Append("|")

        Globale.ilCondo.ImportazioneStep2 = sb.ToString
    End Sub

    ''' <summary>
    ''' Entry point of the import. It first updates contab_lastimport.txt in the INI folder. That
    ''' file is a flat list of "preventivo|millesimi|" pairs: the current pair is moved to the head
    ''' and any older pair for the same preventivo file is dropped. It then runs ImportaRelXCerX on
    ''' the two paths and returns its result.
    ''' </summary>
    Public Function Crea() As Boolean 'aggiunto il 20/08/2012
        On Error Resume Next
        'aggiungo il nome del file da importare in una lista che contiene tutti i miei files
        'contabilizzazione più recenti, mi assicuro che ci sia il file in cima alla lista e che non 
        'sia duplicato...
        Dim nomefilelastimport As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "contab_lastimport.txt")
        ' The new pair is written first so that it heads the list; the loop below appends the
        ' older pairs after it.
        Dim testoDaScrivere As String = String.Format("{0}|{1}|", Me.txtNomeFilePreventivo.Text, Me.txtNomeFileMillesimi.Text)
        If IO.File.Exists(nomefilelastimport) Then
            Dim testo As String = IO.File.ReadAllText(nomefilelastimport)
            Dim vet As String() = testo.Split("|")
            ' Each pair ends with "|", so Split leaves an empty last element, and stepping by 2 up
            ' to Length - 2 visits each pair once. Example: "a.relx|m1|b.relx|m2|" splits into
            ' five parts and the loop visits indices 0 and 2. Choosing "A.RelX" with m3 gives
            ' "A.RelX|m3|b.relx|m2|", because the case-insensitive test skips the old a.relx pair.
            For i As Integer = 0 To vet.Length - 2 Step 2
                If vet(i).ToLower <> Me.txtNomeFilePreventivo.Text.ToLower Then
                    testoDaScrivere &= vet(i) & "|" & vet(i + 1) & "|"
                End If
            Next
        End If
        ' WriteAllText replaces the whole file, so after this call the list holds exactly one pair
        ' for the current preventivo path, compared without case.
        IO.File.WriteAllText(nomefilelastimport, testoDaScrivere)

        ' The two paths are passed as typed. An empty or missing millesimi path is handled inside
        ' ImportaRelXCerX, which then reads both data sets from the preventivo archive.
        Return ImportaRelXCerX(Me.txtNomeFilePreventivo.Text, Me.txtNomeFileMillesimi.Text)
    End Function


    ''' <summary>
    ''' Builds accounting units from the drawing data of an archive. It unzips the file, reads
    ''' building and plant from ignew.xml, and inserts each unit into its condominium building in
    ''' floor order, reporting the units already present. Returns False when the file is missing or
    ''' a new condominium cannot be created, and True otherwise.
    ''' </summary>
    Public Function ImportaImpianti(ByVal nomeFile As String)
        On Error Resume Next
        Dim elencoErrori As New System.Text.StringBuilder

        Dim unimmob As Archivi.Contabilizzazione.Appartamento
        Dim anag As Archivi.Elementi.clAnagrafica
        Dim fabbricato As Archivi.Edificio.Edificio
        Dim progetto As Archivi.clImpianto2

        ' This guard runs before any side effect, so an empty or missing path shows a message and
        ' nothing else changes.
        If nomeFile = "" OrElse Not IO.File.Exists(nomeFile) Then
            MsgBox(String.Format("Il file [{0}] non esiste", nomeFile), MsgBoxStyle.Information, "Attenzione")
            Return False
        End If

        ' With chkEliminaUI checked, a new empty condominium is created first. If IO_Nuovo returns
        ' False, the import stops here.
        If Me.chkEliminaUI.Checked Then If Not frmPrincipale.IO_Nuovo(True) Then Return False

        fabbricato = New Archivi.Edificio.Edificio(False)
        progetto = New Archivi.clImpianto2
        'apro il file nella tempdir
        'leggo il fabbricato e salvo unità immobiliari e zone
        'cerco nell'anagrafica il proprietario delle unità immobiliari con codice fiscale analogo

        Progress_Accendi()
        Progress_Testo("Preparazione dell'importazione...")
        ' Unzips into the fixed "temp" subfolder of the global temporary folder, which
        ' ImportaRelXCerX also uses. CreateDirectory does nothing when the folder already exists.
        Dim cartellaTemp = IO.Path.Combine(Globale.folderTemp, "temp")
        IO.Directory.CreateDirectory(cartellaTemp)

        ' Mid from the last "." yields the extension with its dot, so "C:\p\casa.RelX" passes
        ' ".RelX" to the unzipping routine.
        Strumenti.Zip.Decomprimi(cartellaTemp, Mid(nomeFile, InStrRev(nomeFile, ".")), nomeFile, False, False, Nothing)
        Progress_AvanzaDiUno()

        'importo il disegno dell'edificio
        Progress_Testo("Importazione disegno edificio...")
        ' ignew.xml must open with a Progetto element that holds the building followed by the
        ' plant, because both ReadXml calls consume the same reader in that order.
        Dim streamLayout As New System.IO.StreamReader(IO.Path.Combine(cartellaTemp, "ignew.xml"))
        Dim xmllayout As New System.Xml.XmlTextReader(streamLayout)
        ' With XmlResolver set to Nothing the reader resolves no external resources referenced by
        ' the file. Ignoring whitespace means the ReadXml methods meet element nodes directly.
        xmllayout.XmlResolver = Nothing
        xmllayout.WhitespaceHandling = System.Xml.WhitespaceHandling.None
        xmllayout.ReadStartElement("Progetto")
        fabbricato.ReadXml(xmllayout)
        progetto.ReadXml(xmllayout)
        xmllayout.Close()
        streamLayout.Close()

        Progress_AvanzaDiUno()

        'leggo localeimpianti e collegati
        For i As Integer = 0 To progetto.collLocali.Count - 1
            Dim loc As clLocaleImpianti = progetto.collLocali(i)

            loc = Nothing
        Next

        'leggo classebase oggetti collegati
        For i As Integer = 0 To progetto.collOggetti.Count - 1
            Select Case progetto.collOggetti(i).TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.RADIATORE
                    Dim ogg As clRadiatore = progetto.collOggetti(i)
                    Dim element As New Archivi.Contabilizzazione.Radiatore
                    element.Codice = Globale.ilCondo.CodiceRadiatoreNuovo("")
                    element.MetodoCalcolo = Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.Pot_term
                    element.Esponente442 = ogg.n
                    element.NumeroElementi = ogg.numElementi
                    element.Qn = ogg.WattGenerati
                    element.DeltaT = progetto.collOggetti(i).istanzaDisegno.DeltaTemp
                    element.Altezza = ogg.Altezza
                    element.Larghezza = ogg.Larghezza
                    element.Profondità = ogg.Profondità
                Case clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE
                    Dim ogg As clVentilconvettore = progetto.collOggetti(i)
                    Dim element As New Archivi.Contabilizzazione.Radiatore
                    element.Codice = Globale.ilCondo.CodiceRadiatoreNuovo("")
                    element.MetodoCalcolo = Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.Pot_term
                    element.Esponente442 = ogg.n
                    element.NumeroElementi = ogg.numElementi
                    element.Qn = ogg.WattGenerati
                    element.DeltaT = progetto.collOggetti(i).istanzaDisegno.DeltaTemp
                    element.Altezza = ogg.Altezza
                    element.Larghezza = ogg.Larghezza
                    element.Profondità = ogg.Profondità
            End Select
        Next

        'inserisco le unità immobiliari
        Progress_Testo("Importo le unità immobiliari...")

        anag = New Archivi.Elementi.clAnagrafica
        With Globale.ilCondo

            'leggo prima le unità immobiliari
            For i = 0 To fabbricato.UnitàImmobiliari.Count - 1
                ' A unit whose GUID already exists in the condominium under the same name is
                ' skipped and listed in the final report. A GUID match with a different name is
                ' imported under a fresh GUID from CambiaGUID.
                unimmob = .GetElementoByGUID(fabbricato.UnitàImmobiliari(i).GUID)
                If unimmob IsNot Nothing AndAlso fabbricato.UnitàImmobiliari(i).Nome = unimmob.Nome Then
                    elencoErrori.AppendLine(String.Format(" - Importazione di [{0}] non effettuata: nel condominio esiste già.", fabbricato.UnitàImmobiliari(i).Nome))
                    Continue For
                End If
                Dim nuovoAppartamento As New Archivi.Contabilizzazione.Appartamento
                nuovoAppartamento.GUID = fabbricato.UnitàImmobiliari(i).GUID
                If unimmob IsNot Nothing Then
                    nuovoAppartamento.CambiaGUID()
                End If
                nuovoAppartamento.Nome = fabbricato.UnitàImmobiliari(i).Nome
                nuovoAppartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Immobile
                nuovoAppartamento.Note = fabbricato.UnitàImmobiliari(i).Note

                nuovoAppartamento.Piano = fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.NPiano
                nuovoAppartamento.Interno = fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.Interno
                nuovoAppartamento.Scala = fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.Scala

                'ricavo il proprietario con il codice fiscale corrispondente (almeno si spera)
                If fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.IdProprietario > 0 Then
                    ' When the unit has an owner ID, the registry record loaded from the local
                    ' database becomes both owner and occupant, each through its own Clone call,
                    ' and the occupant is flagged as equal to the owner.
                    anag.RetrieveFromDbSqlce(fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.IdProprietario, False)
                    nuovoAppartamento.Proprietario = anag.Clone
                    nuovoAppartamento.Occupante = anag.Clone
                    nuovoAppartamento.OccupanteUgualeProprietario = True
                End If

                With fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi
                    ' The cadastral reference joins sheet, parcel, sub-unit, the two sections and
                    ' the category code with " / ". With empty sections, for example, it reads "12
                    ' / 345 / 6 /  /  / " followed by the category code.
                    nuovoAppartamento.RiferimentoCatastale = .Foglio & " / " & .Particella & " / " & .Subalterno & " / " & .SezAmministrativa & " / " & .SezUrbana & " / " & Archivi.clDati.CategoriaCatastaleDaIndex_SoloCodice(.CategoriaCatastale)

                    nuovoAppartamento.Foglio = .Foglio
                    nuovoAppartamento.Particella = .Particella
                    nuovoAppartamento.Subalterno = .Subalterno
                    nuovoAppartamento.SezAmministrativa = .SezAmministrativa
                    nuovoAppartamento.SezUrbana = .SezUrbana
                    nuovoAppartamento.CategoriaCatastale = .CategoriaCatastale

                    nuovoAppartamento.Foglio = .Foglio
                    nuovoAppartamento.Particella = .Particella
                    nuovoAppartamento.Subalterno = .Subalterno
                    nuovoAppartamento.SezAmministrativa = .SezAmministrativa
                    nuovoAppartamento.SezUrbana = .SezUrbana
                    nuovoAppartamento.CategoriaCatastale = .CategoriaCatastale

                    nuovoAppartamento.Millesimi = .Millesimi

                    ' Only the first survey's date is taken; a unit without surveys keeps the
                    ' default DataRilievo.
                    If .Sopralluoghi.Count > 0 Then
                        nuovoAppartamento.DataRilievo = .Sopralluoghi(0).Data
                    End If
                    nuovoAppartamento.AutoreRilievo = ""

                End With

                'controllo se l'edificio esiste
                Dim centraleTmp As Archivi.Contabilizzazione.Edificio = GetEdificio(fabbricato.UnitàImmobiliari(i).Edificio)

                ' Units are kept in floor order inside their building. A numeric floor goes before
                ' the first unit whose numeric floor is equal or higher. A text floor goes before
                ' the first text floor that compares equal or lower. Units of the other kind are
                ' passed over. Example: floors 1, 2, 3 plus a new unit on "2" give 1, 2(new), 2,
                ' 3.
                If nuovoAppartamento.Piano <> "" Then
                    Dim inserito = False

                    Dim soloNumeri As Boolean = IsNumeric(nuovoAppartamento.Piano)

                    For nP As Integer = 0 To centraleTmp.Appartamenti.Count - 1
                        If soloNumeri Then
                            If IsNumeric(centraleTmp.Appartamenti(nP).Piano) Then
                                If CInt(centraleTmp.Appartamenti(nP).Piano) >= CInt(nuovoAppartamento.Piano) Then
                                    centraleTmp.Appartamenti.Insert(nP, nuovoAppartamento)
                                    inserito = True
                                    Exit For
                                End If
                            End If
                        Else
                            If Not IsNumeric(centraleTmp.Appartamenti(nP).Piano) Then
                                If String.Compare(centraleTmp.Appartamenti(nP).Piano, nuovoAppartamento.Piano) <= 0 Then
                                    centraleTmp.Appartamenti.Insert(nP, nuovoAppartamento)
                                    inserito = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    ' If no place was found, a numeric floor goes to the end and a text floor to
                    ' the front. A new floor "5" among 1, 2, 3 is appended; a floor "T" among only
                    ' numeric floors is put first.
                    If Not inserito Then
                        If soloNumeri Then
                            centraleTmp.Appartamenti.Add(nuovoAppartamento)
                        Else
                            centraleTmp.Appartamenti.Insert(0, nuovoAppartamento)
                        End If
                    End If
                Else 'Se non è indicato il piano verrà inserito in coda
                    centraleTmp.Appartamenti.Add(nuovoAppartamento)
                End If
            Next

        End With

        Progress_AvanzaDiUno()

        For i As Int16 = 0 To progetto.collOggetti.Count - 1
            If progetto.collOggetti(i).TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE Then
            End If
        Next

        ' The unzipped copy is deleted once it has been read; the next import unzips again into
        ' the same folder.
        IO.Directory.Delete(cartellaTemp, True)

        'Elimino forzatamente gli edifici vuoti (PATCH)
        Dim listaEdificiVuoti As New List(Of String)
        ' Buildings left without units are removed in two passes. Their GUIDs are collected first,
        ' then each is looked up and removed with an early exit, so the collection is never
        ' changed while a loop is walking it by index.
        For nedi As Int32 = 0 To Globale.ilCondo.Edifici.Count - 1
            If Globale.ilCondo.Edifici(nedi).Appartamenti.Count = 0 Then listaEdificiVuoti.Add(Globale.ilCondo.Edifici(nedi).GUID)
        Next

        For neli As Int32 = 0 To listaEdificiVuoti.Count - 1
            For nedi As Int32 = 0 To Globale.ilCondo.Edifici.Count - 1
                If Globale.ilCondo.Edifici(nedi).GUID = listaEdificiVuoti(neli) Then
                    Globale.ilCondo.Edifici.RemoveAt(nedi)
                    Exit For
                End If
            Next
        Next

        Progress_Spegni()
        ' The collected skip notices are shown together in one message, after the progress panel
        ' has been hidden.
        If elencoErrori.ToString <> "" Then
            MsgBox(elencoErrori.ToString, MsgBoxStyle.Information, "Importazione")
        End If
        Return True
    End Function
    ''' <summary>
    ''' Main import. It checks the files, optionally prepares a new condominium (chkEliminaUI) or a
    ''' support one, unzips both archives, and reads building, project and registry data. Unless
    ''' Aggiornamento is set, it then rebuilds units, rooms, radiators, common spaces, generators
    ''' and energy carriers. Finally it loads energy needs, generator outputs and consumptions from
    ''' the calculation results. Returns False only when the preventivo file is missing, a new
    ''' condominium cannot be created, or the support condominium cannot be opened.
    ''' </summary>
    Public Function ImportaRelXCerX(ByVal nomeFilePrevCons As String, ByVal nomeFileMillesimi As String) As Boolean
        On Error Resume Next

        If nomeFilePrevCons = "" OrElse Not IO.File.Exists(nomeFilePrevCons) Then
            MsgBox(String.Format("Il file [{0}] non esiste", nomeFilePrevCons), MsgBoxStyle.Information, "Attenzione")
            Return False
        End If

        ' A missing or empty millesimi path falls back to the preventivo file, so a single archive
        ' then supplies both data sets.
        If nomeFileMillesimi = "" OrElse Not IO.File.Exists(nomeFileMillesimi) Then nomeFileMillesimi = nomeFilePrevCons

        'il condominio di appoggio non è necessario che sia aperto:

        If Me.chkEliminaUI.Checked Then If Not frmPrincipale.IO_Nuovo(True) Then Return False

        Dim elencoErrori As New System.Text.StringBuilder

        Dim CondominioDiAppoggio As Boolean
        Dim flagApertura As Boolean
        ' The support condominium is opened only when its path is set, exists, and differs
        ' (ignoring case) from the condominium already loaded. IO_Apri reports through its return
        ' value and through flagApertura, and the import stops only when both are False.
        If nomeContabilità <> "" AndAlso IO.File.Exists(nomeContabilità) AndAlso nomeContabilità.ToLower <> Globale.nomeFileCondo.ToLower Then

            CondominioDiAppoggio = frmPrincipale.IO_Apri(nomeContabilità, flagApertura)
            If Not CondominioDiAppoggio And Not flagApertura Then Return False

            ' la normativa deve coincidere con e tabelle del condominio di appoggio

            Dim normativaCorrente As Archivi.Contabilizzazione.Condominio.E_NORMATIVA = Globale.ilCondo.Normativa
            ' The imported data is expressed under UNI_TS_11300, so the condominium is switched to
            ' it. If it was using another rule set, every radiator's type is converted so that the
            ' field read under the new rule is filled.
            Globale.ilCondo.Normativa = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_TS_11300
            Dim normativaNuova As Archivi.Contabilizzazione.Condominio.E_NORMATIVA = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_TS_11300
            If normativaCorrente <> normativaNuova Then
                For Each ed As Archivi.Contabilizzazione.Edificio In Globale.ilCondo.Edifici
                    For Each app As Archivi.Contabilizzazione.Appartamento In ed.Appartamenti
                        For Each amb As Archivi.Contabilizzazione.Ambiente In app.Ambienti
                            For Each rad As Archivi.Contabilizzazione.Radiatore In amb.Radiatori
                                ' Coming from UNI_11242_1986, the 2018 type field is computed from
                                ' the older field. From any other setting, the older field is
                                ' computed from the 2018 field.
                                If normativaCorrente = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_11242_1986 Then
                                    rad.TipologiaUNI10200_2018 = ctrCondominio.ConvertiRad(normativaCorrente, normativaNuova, rad.TipologiaUNI10200)
                                Else
                                    rad.TipologiaUNI10200 = ctrCondominio.ConvertiRad(normativaCorrente, normativaNuova, rad.TipologiaUNI10200_2018)
                                End If
                            Next
                        Next
                    Next
                Next
            End If

        End If

        ' The comparison is culture-aware and ignores case, so "C:\A.relx" and "c:\a.RELX" count
        ' as the same archive and it is unzipped only once.
        Dim stessoPrevCons_Mig As Boolean = String.Equals(nomeFilePrevCons, nomeFileMillesimi, StringComparison.CurrentCultureIgnoreCase)

        Dim fabbricato As Archivi.Edificio.Edificio = New Archivi.Edificio.Edificio(False)
        Dim progetto As Archivi.clImpianto2 = New Archivi.clImpianto2

        ' The Archivi global building is saved here, and the global project and temporary folder
        ' just below. All three are replaced with the imported ones and restored after the
        ' temporary folders are deleted. No Return statement lies between the swap and the
        ' restore.
        Dim edificioOriginale As Archivi.Edificio.Edificio = Archivi.ClGlobal.edificio

        'apro il file nella tempdir
        'leggo il fabbricato e salvo unità immobiliari e zone
        'cerco nell'anagrafica il proprietario delle unità immobiliari con codice fiscale analogo

        Progress_Accendi()
        Progress_Testo("Preparazione dell'importazione...")

        ' Two fixed subfolders of the global temporary folder: "temp" always receives the
        ' preventivo archive, and "tempMill" receives the millesimi archive only when it is a
        ' different file. Every import reuses them, and both are deleted at the end.
        Dim cartellaTemp = IO.Path.Combine(Globale.folderTemp, "temp")
        Dim cartellaTempMill = IO.Path.Combine(Globale.folderTemp, "tempMill")

        If Not IO.Directory.Exists(cartellaTemp) Then IO.Directory.CreateDirectory(cartellaTemp)
        If Not IO.Directory.Exists(cartellaTempMill) Then IO.Directory.CreateDirectory(cartellaTempMill)

        Strumenti.Zip.Decomprimi(cartellaTemp, Mid(nomeFilePrevCons, InStrRev(nomeFilePrevCons, ".")), nomeFilePrevCons, False, False, Nothing)
        If Not stessoPrevCons_Mig Then ' solo se il file dei millesimi è diverso dal file preventivo/consuntivo viene decompresso
            Strumenti.Zip.Decomprimi(cartellaTempMill, Mid(nomeFileMillesimi, InStrRev(nomeFileMillesimi, ".")), nomeFileMillesimi, False, False, Nothing)
        Else    ' se invece è lo stesso file, si lavora sulla stessa cartella temporanea (no confusione), tanto il files è uno solo da importare
            cartellaTempMill = cartellaTemp
        End If

        'importo il disegno dell'edificio
        Progress_AvanzaDiUno()
        Progress_Testo("Importazione disegno edificio...")
        ' Building and plant always come from ignew.xml of the preventivo archive, read in that
        ' order from its Progetto element. The millesimi archive contributes only calculation
        ' results, through progressConsForMill.
        Dim streamLayout As New System.IO.StreamReader(IO.Path.Combine(cartellaTemp, "ignew.xml"))
        Dim xmllayout As New System.Xml.XmlTextReader(streamLayout)
        xmllayout.XmlResolver = Nothing
        xmllayout.WhitespaceHandling = System.Xml.WhitespaceHandling.None
        xmllayout.ReadStartElement("Progetto")
        fabbricato.ReadXml(xmllayout)
        progetto.ReadXml(xmllayout)
        xmllayout.Close()
        streamLayout.Close()

        'anagrafica del mio condominio
        Progress_AvanzaDiUno()
        Progress_Testo("Importazione dati generali...")

        Dim strIgentrash As String = ""

        ' clProgetto loads the project data from the unzipped folder. The current global project
        ' and temporary folder are kept in local variables so they can be put back at the end.
        Dim prog As Archivi.clProgetto = New Archivi.clProgetto(cartellaTemp, False)
        prog.Carica()
        Dim progOriginale As Archivi.clProgetto = Archivi.ClGlobal.prog
        Dim cartellaTempOriginale As String = Archivi.ClGlobal.folderTemp

        ' From here until the restore near the end, the Archivi globals point at the imported
        ' folder, project and building.
        Archivi.ClGlobal.folderTemp = cartellaTemp
        Archivi.ClGlobal.prog = prog
        Archivi.ClGlobal.edificio = fabbricato

        'importo
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(cartellaTemp, prog, True)

        Progress_AvanzaDiUno()

        ' Registry records in the archive are merged into the local database before anything reads
        ' owner, administrator or responsible IDs. leggiAnagraficheRelazione rewrites those IDs on
        ' the project and on the units so they refer to local records.
        leggiAnagraficheRelazione(prog, fabbricato, cartellaTemp)

        Dim progress As Termolog.clSalvataggio_Progetto_H = New Termolog.clSalvataggio_Progetto_H(Archivi.ClGlobal.E_QUANTO_CALCOLO.SINGOLO_RADIATORE, fabbricato, prog, cartellaTemp, "")
        progress.CaricaDaXML()

        Dim anagTmp As New Archivi.Elementi.clAnagrafica

        ' A service counts as centralized only when the building declares it so and the project
        ' does not mark the building as lacking that plant. These three flags gate every
        ' generator, energy carrier, need and consumption loaded below.
        Dim CENTRALIZZATO_Riscaldamento As Boolean = fabbricato.CENTRALIZZATO_Riscaldamento AndAlso Not prog.EdificioNonDotatoDiImpianto_RISC_2013
        Dim CENTRALIZZATO_Raffrescamento As Boolean = fabbricato.CENTRALIZZATO_Raffrescamento AndAlso Not prog.EdificioNonDotatoDiImpianto_RAFF_2013
        Dim CENTRALIZZATO_ACS As Boolean = fabbricato.CENTRALIZZATO_ACS AndAlso Not prog.EdificioNonDotatoDiImpianto_ACS_2013

        ' Structural import, skipped entirely when Aggiornamento is True.
        If Not Aggiornamento Then

            Progress_Testo("Importo i dati principali...")
            With Globale.ilCondo
                ' Name, address and picture are taken from the project only when the condominium
                ' is being recreated or has no buildings yet, so an existing condominium keeps its
                ' own.
                If chkEliminaUI.Checked OrElse Globale.ilCondo.Edifici.Count = 0 Then
                    .Nome = IO.Path.GetFileName(nomeFilePrevCons)
                    ' The last five characters are removed, which is the extension with its dot:
                    ' "casa.RelX" becomes "casa".
                    .Nome = .Nome.Substring(0, .Nome.Length - 5)
                    .Città.Nome = prog.Comune
                    ' Street and number are joined, then trimmed so that an empty number leaves no
                    ' trailing space: "Via Roma" with "" gives "Via Roma".
                    .Città.Indirizzo = prog.Indirizzo & " " & prog.NCivico
                    .Città.Indirizzo = .Città.Indirizzo.Trim
                    .Città.NCivico = prog.NCivico
                    .Città.Civico = prog.NCivico
                    ' Postal code and province are looked up from the municipality name by the SQL
                    ' CE helper, which receives the Città postal-code and province fields.
                    Archivi.Elementi.Comune.GetCAPeProvincia_SqlCE(prog.Comune, .Città.CAP, .Città.Provincia)
                    ' The picture goes through CtrImage1 to obtain its Base64 form. The file is
                    ' copied into the global temporary folder only when that conversion produced
                    ' data.
                    If IO.File.Exists(IO.Path.Combine(cartellaTemp, prog.Immagine)) Then
                        CtrImage1.NomeImmagine = IO.Path.Combine(cartellaTemp, prog.Immagine)
                        CtrImage1.Registra()
                        .Immagine = CtrImage1.ImmagineBase64
                        If .Immagine <> "" Then
                            FileCopy(IO.Path.Combine(cartellaTemp, prog.Immagine), IO.Path.Combine(Globale.folderTemp, prog.Immagine))
                        End If
                    End If
                End If

                Dim anagraficaCondominio As New Archivi.Elementi.clAnagrafica
                ' The project's administrator is used first, and the first unit's administrator
                ' otherwise; the third-party responsible below follows the same order. These IDs
                ' were mapped to local records by leggiAnagraficheRelazione, so
                ' RetrieveFromDbSqlce reads local data.
                If prog.IDAmministratore > 0 Then
                    anagraficaCondominio.RetrieveFromDbSqlce(prog.IDAmministratore, False)
                    .Amministratore = anagraficaCondominio
                ElseIf fabbricato.UnitàImmobiliari(0).Dati_Aggiuntivi.idAmministratore > 0 Then
                    anagraficaCondominio.RetrieveFromDbSqlce(fabbricato.UnitàImmobiliari(0).Dati_Aggiuntivi.idAmministratore, False)
                    .Amministratore = anagraficaCondominio
                End If

                If prog.IDTerzoResponsabile > 0 Then
                    anagraficaCondominio = New Archivi.Elementi.clAnagrafica
                    anagraficaCondominio.RetrieveFromDbSqlce(prog.IDTerzoResponsabile, False)
                    .ResponsabileImpianti = anagraficaCondominio
                ElseIf fabbricato.UnitàImmobiliari(0).Dati_Aggiuntivi.IdResponsabile > 0 Then
                    anagraficaCondominio = New Archivi.Elementi.clAnagrafica
                    anagraficaCondominio.RetrieveFromDbSqlce(fabbricato.UnitàImmobiliari(0).Dati_Aggiuntivi.IdResponsabile, False)
                    .ResponsabileImpianti = anagraficaCondominio
                End If
            End With
            Progress_AvanzaDiUno()

            '1) controllo prima se c'è almeno un edificio menzionato nel progetto (può capitare un edificio senza unità immobiliari)
            'se non ci sono edifici aggiungo un edificio "tappabuchi".
            Dim unici As New Dictionary(Of String, String)
            ' Collects the distinct building names referenced by the units, leaving out units with
            ' no building. A building given as a GUID is first replaced on the unit by that
            ' building's name, so the later name lookup in GetEdificio can match it.
            For i = 0 To fabbricato.UnitàImmobiliari.Count - 1
                If fabbricato.UnitàImmobiliari(i).Edificio = "" Then Continue For
                If Not unici.ContainsKey(fabbricato.UnitàImmobiliari(i).Edificio) Then
                    Dim gg As Guid
                    If Guid.TryParse(fabbricato.UnitàImmobiliari(i).Edificio, gg) Then
                        fabbricato.UnitàImmobiliari(i).Edificio = fabbricato.Edifici.Find(fabbricato.UnitàImmobiliari(i).Edificio).Nome
                    End If
                    'controllo se l'edificio esiste
                    If Not unici.ContainsKey(fabbricato.UnitàImmobiliari(i).Edificio) Then
                        unici.Add(fabbricato.UnitàImmobiliari(i).Edificio, fabbricato.UnitàImmobiliari(i).Edificio)
                    End If
                End If
            Next

            ' When the condominium is being recreated and no unit names a building, a single
            ' building called "Edificio unico" is created. GetEdificio("") then returns it as the
            ' first building, so units without a building land there.
            If chkEliminaUI.Checked AndAlso unici.Count = 0 Then unici.Add("Edificio unico", "Edificio unico")

            ' Index 0 of cmbEdificio means no target building. When one is picked and the
            ' condominium is not being recreated, no buildings are added and GetEdificio puts
            ' every unit into the picked building. Otherwise one building per collected name is
            ' added, each with a clone of the condominium address.
            Dim edificioSelezionato As Boolean = Me.cmbEdificio.SelectedIndex > 0
            If chkEliminaUI.Checked = False AndAlso edificioSelezionato Then
            Else
                For Each unic As KeyValuePair(Of String, String) In unici
                    Globale.ilCondo.Edifici.Add(unic.Value, Globale.ilCondo.Città.Clone)
                Next
            End If

            Dim ImportazioneOpzioni As New System.Text.StringBuilder
            ImportazioneOpzioni.Append("Preventivo/consuntivo: ")
            ImportazioneOpzioni.Append(nomeFilePrevCons)
            ImportazioneOpzioni.AppendLine()
            Select Case cmbDiagnosi.SelectedIndex
                Case 0
                    'preventivo 
                    ImportazioneOpzioni.AppendLine(" - Fabbisogni di PROGETTO")
                Case 1
                    'consuntivo: fabbisogni di diagnosi STATO DI FATTO
                    ImportazioneOpzioni.AppendLine(" - Fabbisogni di DIAGNOSI: stato di fatto tailored")
                Case 2
                    'consuntivo: fabbisogni di diagnosi STATO MIGLIORE
                    ImportazioneOpzioni.AppendLine(" - Fabbisogni di DIAGNOSI: stato migliorato tailored")
            End Select

            If Not stessoPrevCons_Mig Then
                ImportazioneOpzioni.Append("Calcolo dei millesimi: ")
                ImportazioneOpzioni.Append(nomeFileMillesimi)
                ImportazioneOpzioni.AppendLine()
                ImportazioneOpzioni.AppendLine(" - Fabbisogni di PROGETTO")
                ImportazioneOpzioni.AppendLine()
            End If


            'non condo di appoggio? sbianco il riepilogo pregresso.
            Globale.ilCondo.Importazione = ""
            Globale.ilCondo.ImportazioneOpzioni = ""


            ' Heated zones active for heating are read once here. Their net and gross surface and
            ' volume fill each unit's geometry below, found by zone ID.
            Dim collZR As New Archivi.Edificio.clCollezione_ZoneRiscaldate(prog, cartellaTemp, False)
            collZR.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.AttivatoH_2013, fabbricato, "", False, False, False)

            'leggo prima le unità immobiliari

            Progress_Testo("Importo le unità immobiliari...")

            With Globale.ilCondo

                ' Duplicates are handled as in ImportaImpianti: same GUID and same name is skipped
                ' and reported, same GUID with another name gets a fresh GUID.
                For i = 0 To fabbricato.UnitàImmobiliari.Count - 1
                    Dim unimmob As Archivi.Contabilizzazione.Appartamento = .GetElementoByGUID(fabbricato.UnitàImmobiliari(i).GUID)
                    If unimmob IsNot Nothing AndAlso fabbricato.UnitàImmobiliari(i).Nome = unimmob.Nome Then
                        elencoErrori.AppendLine(String.Format(" - Importazione di [{0}] non effettuata: nel condominio esiste già.", fabbricato.UnitàImmobiliari(i).Nome))
                        Continue For
                    End If

                    Dim appartamento = New Archivi.Contabilizzazione.Appartamento
                    appartamento.GUID = fabbricato.UnitàImmobiliari(i).GUID

                    'patch versione precedente
                    If unimmob IsNot Nothing Then
                        appartamento.CambiaGUID()
                    End If
                    appartamento.Nome = fabbricato.UnitàImmobiliari(i).Nome
                    appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.Immobile

                    appartamento.Note = fabbricato.UnitàImmobiliari(i).Note

                    appartamento.Piano = fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.NPiano
                    appartamento.Interno = fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.Interno
                    appartamento.Scala = fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.Scala

                    'ricavo il proprietario con il codice fiscale corrispondente (almeno si spera)
                    If fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.IdProprietario > 0 Then
                        anagTmp.RetrieveFromDbSqlce(fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi.IdProprietario, False)
                        appartamento.Proprietario = anagTmp.Clone
                        appartamento.Occupante = anagTmp.Clone
                        appartamento.OccupanteUgualeProprietario = True
                    End If

                    ' The accounting type is set only without a support condominium. Indices 0, 1
                    ' and 2 of cmbTipoDiContab select
                    ' Ripartizione_in_base_ai_fabbisogni_energetici,
                    ' Emissione_rilasciata_a_fattor_primo and Solo_fabbisogni_energetici; any
                    ' other index leaves the default.
                    If nomeContabilità = "" Then
                        Select Case cmbTipoDiContab.SelectedIndex
                            Case 0
                                appartamento.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.Ripartizione_in_base_ai_fabbisogni_energetici
                            Case 1
                                appartamento.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.Emissione_rilasciata_a_fattor_primo
                            Case 2
                                appartamento.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.Solo_fabbisogni_energetici
                        End Select
                    End If

                    With fabbricato.UnitàImmobiliari(i).Dati_Aggiuntivi
                        appartamento.RiferimentoCatastale = .Foglio & " / " & .Particella & " / " & .Subalterno & " / " & .SezAmministrativa & " / " & .SezUrbana & " / " & Archivi.clDati.CategoriaCatastaleDaIndex_SoloCodice(.CategoriaCatastale)

                        appartamento.Foglio = .Foglio
                        appartamento.Particella = .Particella
                        appartamento.Subalterno = .Subalterno
                        appartamento.SezAmministrativa = .SezAmministrativa
                        appartamento.SezUrbana = .SezUrbana
                        appartamento.CategoriaCatastale = .CategoriaCatastale

                        appartamento.Millesimi = .Millesimi

                        If .Sopralluoghi.Count > 0 Then
                            appartamento.DataRilievo = .Sopralluoghi(0).Data
                        End If
                        appartamento.AutoreRilievo = ""

                    End With

                    ' Zones belong to a unit through GUIDUI_ZR, and the zone arrays run from 1 to
                    ' gb_numZone. Counting them first decides how the rooms are named in the next
                    ' loop.
                    Dim numeroAmbientiSuAppart As Integer = 0

                    For numZR As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                        If prog.IstanzaProprieta.gb_Zone(numZR).GUIDUI_ZR <> fabbricato.UnitàImmobiliari(i).GUID Then Continue For
                        numeroAmbientiSuAppart += 1
                    Next


                    ' determino qui la superficie utile dell'appartamento
                    Dim potInstC As Double

                    For numZR As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                        If prog.IstanzaProprieta.gb_Zone(numZR).GUIDUI_ZR <> fabbricato.UnitàImmobiliari(i).GUID Then Continue For

                        'carico gli ambienti 
                        For nL As Integer = 1 To prog.IstanzaProprieta.gb_Zone(numZR).numLoc
                            Dim ambiente As New Archivi.Contabilizzazione.Ambiente
                            ' With a single zone, rooms keep their plain names and the unit note
                            ' shows the zone name. With more zones, each room is prefixed with its
                            ' zone, so zone "Z1" and room "Cucina" give "Z1 - Cucina", which keeps
                            ' the names distinct across zones.
                            If numeroAmbientiSuAppart = 1 Then
                                ambiente.Nome = prog.IstanzaProprieta.gb_Zone(numZR).Locali_Nomi(nL)
                                appartamento.Note = "Zona climatizzata: " & prog.IstanzaProprieta.gb_Zone(numZR).Nome
                            Else
                                ambiente.Nome = prog.IstanzaProprieta.gb_Zone(numZR).Nome & " - " & prog.IstanzaProprieta.gb_Zone(numZR).Locali_Nomi(nL)
                            End If

                            appartamento.Ambienti.Add(ambiente)

                        Next


                        ' A zone object is built from the project only to load its heating and
                        ' cooling branches. Its geometry is taken from the matching entry found in
                        ' collZR.
                        Dim zr As New Archivi.Edificio.clZonaRiscaldata_11300(prog, cartellaTemp) 'arrivo da ZR a fabbricato e prog !!!
                        zr.Id = prog.IstanzaProprieta.gb_Zone(numZR).id
                        zr.Recupera_Ramificazioni_2013()

                        Dim zrf = collZR.Find(zr.Id)

                        appartamento.Geometria = True
                        ' Geometry values are stored as text with two decimals in the current
                        ' culture's format: 85.456 becomes "85.46".
                        appartamento.Geometria_SuNetta = zrf.SupUtile.ToString("0.00")
                        appartamento.Geometria_SuLorda = zrf.SupLorda.ToString("0.00")
                        appartamento.Geometria_Vnetto = zrf.VolumeNetto.ToString("0.00")
                        appartamento.Geometria_VLorda_H = zrf.VolumeLordo.ToString("0.00")
                        appartamento.Geometria_VLorda_C = zrf.VolumeLordo.ToString("0.00")
                        appartamento.Geometria_Superficie = fabbricato.UnitàImmobiliari(i).Superficie_2013.ToString("0.00")

                        'carico il dato della zona riscaldata di H alla radice
                        Dim potInstH_zr As Double = 0
                        ' Only active branches in the "STATODIFATTO" state count. Their emission
                        ' terminals become radiators, and their design power Fi_des adds to the
                        ' unit's installed heating power.
                        For nRH As Int32 = 0 To zr.Ramificazioni_H.Count - 1
                            If Not zr.Ramificazioni_H(nRH).Stato = "STATODIFATTO" Then Continue For
                            If Not zr.Ramificazioni_H(nRH).boolAttiva_2013 Then Continue For


                            If zr.Ramificazioni_H(nRH).coll_TerminaliEmissione.Count > 0 Then
                                For numTerm As Int32 = 0 To zr.Ramificazioni_H(nRH).coll_TerminaliEmissione.Count - 1
                                    Dim radiatore As New Archivi.Contabilizzazione.Radiatore
                                    radiatore.Codice = Globale.ilCondo.CodiceRadiatoreNuovo("")
                                    radiatore.MetodoCalcolo = Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.METODOUNIEN442
                                    radiatore.Esponente442 = zr.Ramificazioni_H(nRH).coll_TerminaliEmissione(numTerm).Esponente_curva
                                    ' CoeffMolt becomes the element count through CInt, which
                                    ' rounds to the nearest integer with halves going to even: 2.5
                                    ' gives 2 and 3.5 gives 4.
                                    radiatore.NumeroElementi = CInt(zr.Ramificazioni_H(nRH).coll_TerminaliEmissione(numTerm).CoeffMolt)
                                    radiatore.Qn = zr.Ramificazioni_H(nRH).coll_TerminaliEmissione(numTerm).Potenza_termica_nominale
                                    radiatore.DeltaT = zr.Ramificazioni_H(nRH).DeltaTeta_des
                                    ' Each radiator's derived values are calculated at once, using
                                    ' the condominium's NuovaNorma setting.
                                    radiatore.Calcola(Globale.ilCondo.NuovaNorma)

                                    ' A terminal goes into the room whose name equals its Locale.
                                    ' With no matching room, or no Locale, it goes into the first
                                    ' room. It is added nowhere when the unit has no rooms.
                                    If Not zr.Ramificazioni_H(nRH).coll_TerminaliEmissione(numTerm).Locale = "" Then
                                        Dim trovato As Boolean = False
                                        For nam As Int32 = 0 To appartamento.Ambienti.Count - 1
                                            If appartamento.Ambienti(nam).Nome = zr.Ramificazioni_H(nRH).coll_TerminaliEmissione(numTerm).Locale Then
                                                appartamento.Ambienti(nam).Radiatori.Add(radiatore)
                                                trovato = True
                                                Exit For
                                            End If
                                        Next
                                        If Not trovato Then If appartamento.Ambienti.Count > 0 Then appartamento.Ambienti(0).Radiatori.Add(radiatore)
                                    Else
                                        If appartamento.Ambienti.Count > 0 Then appartamento.Ambienti(0).Radiatori.Add(radiatore)
                                    End If

                                Next
                            End If
                            potInstH_zr += zr.Ramificazioni_H(nRH).Fi_des ' Potenzialità complessiva installata sull'appartamento 
                        Next

                        ' Installed heating power is summed over the unit's zones with += and
                        ' marked as entered rather than automatic. Cooling power is built the same
                        ' way from the active current-state cooling branches.
                        appartamento.PotenzaInstallataAuto = False
                        appartamento.PotenzaInstallataH += potInstH_zr

                        'carico il dato della zona riscaldata di C alla radice
                        potInstC = 0
                        For nRC As Int32 = 0 To zr.Ramificazioni_C.Count - 1
                            If Not zr.Ramificazioni_C(nRC).Stato = "STATODIFATTO" Then Continue For
                            If Not zr.Ramificazioni_C(nRC).boolAttiva_2013 Then Continue For

                            potInstC += zr.Ramificazioni_C(nRC).Fi_des ' Potenzialità complessiva installata sull'appartamento 
                        Next
                        appartamento.PotenzaInstallataC += potInstC

                    Next 'loop delle zone riscaldate sull'unità immobiliare

                    ' GetEdificio returns the building picked in cmbEdificio if there is one.
                    ' Otherwise it returns the building whose name matches the unit's building
                    ' (already converted from GUID to name above), or the first building when that
                    ' name is empty. Insertion then follows the same floor-order rules as in
                    ' ImportaImpianti.
                    Dim centraleTmp As Archivi.Contabilizzazione.Edificio = GetEdificio(fabbricato.UnitàImmobiliari(i).Edificio)
                    If appartamento.Piano <> "" Then
                        Dim inserito = False

                        Dim soloNumeri As Boolean = IsNumeric(appartamento.Piano)

                        For nP As Integer = 0 To centraleTmp.Appartamenti.Count - 1
                            If soloNumeri Then
                                If IsNumeric(centraleTmp.Appartamenti(nP).Piano) Then
                                    If CInt(centraleTmp.Appartamenti(nP).Piano) >= CInt(appartamento.Piano) Then
                                        centraleTmp.Appartamenti.Insert(nP, appartamento)
                                        inserito = True
                                        Exit For
                                    End If
                                End If
                            Else
                                If Not IsNumeric(centraleTmp.Appartamenti(nP).Piano) Then
                                    If String.Compare(centraleTmp.Appartamenti(nP).Piano, appartamento.Piano) <= 0 Then
                                        centraleTmp.Appartamenti.Insert(nP, appartamento)
                                        inserito = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        If Not inserito Then
                            If soloNumeri Then
                                centraleTmp.Appartamenti.Add(appartamento)
                            Else
                                centraleTmp.Appartamenti.Insert(0, appartamento)
                            End If
                        End If
                    Else 'Se non è indicato il piano verrà inserito in coda
                        centraleTmp.Appartamenti.Add(appartamento)
                    End If
                Next ' loop delle ui

            End With


            Progress_AvanzaDiUno()


            ' With chkZNR checked, unheated zones of TipoZNR 0 become public units in the building
            ' returned by GetEdificio(""). Names already present there are skipped, so a repeated
            ' import does not add them twice.
            If (Me.chkZNR.Checked) Then
                Progress_Testo("Importo gli spazi collettivi...")
                'leggo prima le Zone Non Riscaldate

                With Globale.ilCondo
                    'se non esiste il palazzo "spazi collettivi" lo creo
                    Dim edif As Archivi.Contabilizzazione.Edificio = GetEdificio("")
                    Dim lstUI As New List(Of String)
                    For nedif As Int32 = 0 To edif.Appartamenti.Count - 1
                        lstUI.Add(edif.Appartamenti(nedif).Nome)
                    Next

                    ' The unheated-zone arrays are 1-based, like the heated ones, and run to
                    ' gb_numZoneNon.
                    For i = 1 To prog.IstanzaProprieta.gb_numZoneNon
                        If prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR <> 0 Then Continue For
                        If lstUI.Contains(prog.IstanzaProprieta.gb_ZoneNon(i).Nome) Then Continue For

                        Dim znr As New Archivi.Contabilizzazione.Appartamento
                        znr.Nome = prog.IstanzaProprieta.gb_ZoneNon(i).Nome
                        znr.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.PUBBLICO
                        znr.AutoreRilievo = ""
                        znr.DataRilievo = Now
                        znr.Note = ""

                        ' Common spaces get floor 1, which is numeric, so they go before the first
                        ' unit on floor 1 or higher, or to the end. Example: among floors 0 and 2
                        ' the new space lands between them.
                        znr.Piano = 1
                        znr.Interno = ""
                        znr.Scala = ""

                        'inserisco l'appartamento qui:
                        If znr.Piano <> "" Then
                            Dim inserito = False

                            Dim soloNumeri As Boolean = IsNumeric(znr.Piano)

                            For nP As Integer = 0 To edif.Appartamenti.Count - 1
                                If soloNumeri Then
                                    If IsNumeric(edif.Appartamenti(nP).Piano) Then
                                        If CInt(edif.Appartamenti(nP).Piano) >= CInt(znr.Piano) Then
                                            edif.Appartamenti.Insert(nP, znr)
                                            inserito = True
                                            Exit For
                                        End If
                                    End If
                                Else
                                    If Not IsNumeric(edif.Appartamenti(nP).Piano) Then
                                        If String.Compare(edif.Appartamenti(nP).Piano, znr.Piano) <= 0 Then
                                            edif.Appartamenti.Insert(nP, znr)
                                            inserito = True
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            If Not inserito Then
                                If soloNumeri Then
                                    edif.Appartamenti.Add(znr)
                                Else
                                    edif.Appartamenti.Insert(0, znr)
                                End If
                            End If
                        Else 'Se non è indicato il piano verrà inserito in coda
                            edif.Appartamenti.Add(znr)
                        End If

                    Next
                End With

            End If

            Progress_AvanzaDiUno()

            'carico tutto riordinando gli edifici
            Progress_Testo("Riordino elementi...")
            ' Riordina runs after all units and common spaces are placed, and before any generator
            ' is added.
            Globale.ilCondo.Riordina()
            Progress_AvanzaDiUno()

            'per i generatori uso la funzione recuperata da Condominio.vb
            'e la combustibili
            Progress_Testo("Importo i generatori e i combustibili...")

            ' Only plants in the current state are read. Carica_INPUT_Generatori fills
            ' generatori_XML, which the inner loop walks.
            For nCT As Int32 = 0 To fabbricato.CentraliTermiche.Count - 1
                If Not fabbricato.CentraliTermiche(nCT).Stato = "STATODIFATTO" Then Continue For
                fabbricato.CentraliTermiche(nCT).Carica_INPUT_Generatori(fabbricato, prog, cartellaTemp)

                For nG As Int32 = 0 To fabbricato.CentraliTermiche(nCT).generatori_XML.Count - 1
                    With Globale.ilCondo
                        ' With chkCentrali checked, a generator whose name already exists in the
                        ' condominium is skipped, so a plant shared with an earlier import appears
                        ' once.
                        If chkCentrali.Checked Then 'Continuamo a condividere le centrali
                            Dim trovatoGCentrale As Boolean = False
                            For ng2 As Int32 = 0 To .Contabilizzazione.Generatori.Count - 1
                                If .Contabilizzazione.Generatori(ng2).Nome = fabbricato.CentraliTermiche(nCT).generatori_XML(nG).NomeGeneratore Then trovatoGCentrale = True : Exit For
                            Next
                            If trovatoGCentrale Then Continue For
                        End If

                        Dim generatore As New Archivi.Contabilizzazione.Generatore
                        generatore.ServizioH = fabbricato.CentraliTermiche(nCT).Serve_H
                        generatore.ServizioW = fabbricato.CentraliTermiche(nCT).Serve_W
                        generatore.ServizioC = fabbricato.CentraliTermiche(nCT).Serve_C
                        generatore.ServizioV = False


                        'ricavo il combusitbile ad esso afferente
                        Dim leggoCombustibile As New Archivi.clCombustibile
                        ' The fuel is looked up by name in the database. Only a found record (Id
                        ' above 0) produces an energy carrier; a generator with an unknown fuel
                        ' gets no carrier, GUID or service flags in this block.
                        leggoCombustibile.readFromDB(fabbricato.CentraliTermiche(nCT).generatori_XML(nG).Combustibile, Nothing)

                        If leggoCombustibile.Id > 0 Then
                            Dim vettoreEnergeticoNelGen As New Archivi.Contabilizzazione.VettoreEnergetico
                            vettoreEnergeticoNelGen.Nome = leggoCombustibile.NomeCombustibile
                            vettoreEnergeticoNelGen.UM = leggoCombustibile.UM_PotereCalorifico
                            vettoreEnergeticoNelGen.c_ve = leggoCombustibile.Costo
                            ' The fuel category picks the carrier type. The carrier also takes the
                            ' fuel's name, unit, cost and lower heating value.
                            Select Case leggoCombustibile.Categoria
                                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.BIOMASSA_SOLIDA
                                Case Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.BIOMASSA_SOLIDA
                                Case Archivi.clCombustibile.E_CATEGORIA.CARBONE : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.CARBONE
                                Case Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.ENERGIAELETTRICA
                                Case Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GASNATURALE
                                Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GASOLIO
                                Case Archivi.clCombustibile.E_CATEGORIA.GPL : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL
                                Case Archivi.clCombustibile.E_CATEGORIA.GPL : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.OLIO
                                ' Municipal solid waste is stored as district heating with EraRSU
                                ' set. The consumption step uses that flag to read the solid-waste
                                ' quantity instead of the district-heating one.
                                Case Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                                    vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.TELERISCALDAMENTO
                                    vettoreEnergeticoNelGen.EraRSU = True
                                Case Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO : vettoreEnergeticoNelGen.Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.TELERISCALDAMENTO
                                ' Cooling district supply is not accepted as a fuel here: it is
                                ' added to the report and the carrier keeps its default type.
                                Case Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO : elencoErrori.AppendLine("Il combustibile TELERAFFRESCAMENTO non è utilizzabile")
                            End Select
                            vettoreEnergeticoNelGen.PCI = leggoCombustibile.PotereCalorificoInf
                            ' The generator keeps the GUID from the XML, which is how the
                            ' generator step below finds its calculated outputs.
                            generatore.GUID = fabbricato.CentraliTermiche(nCT).generatori_XML(nG).GUID_XML



                            generatore.Combustibile = vettoreEnergeticoNelGen
                            'devo aggiungere questo vettore energetico al condominio, 
                            'ma controllo prima se è già in elenco:

                            Dim trovato As Boolean = False
                            ' Carriers are shared by name. When one already exists it replaces the
                            ' new object, so the service flags below go onto the condominium's own
                            ' carrier.
                            For nve As Int32 = 0 To .Contabilizzazione.VettoriEnergetici.Count - 1
                                If .Contabilizzazione.VettoriEnergetici(nve).Nome = vettoreEnergeticoNelGen.Nome Then
                                    vettoreEnergeticoNelGen = .Contabilizzazione.VettoriEnergetici(nve)
                                    trovato = True
                                    Exit For
                                End If
                            Next


                            ' A new carrier is added according to the services of its generator.
                            ' Heating only, or heating with hot water, requires centralized
                            ' heating; hot water only requires centralized hot water; cooling
                            ' requires centralized cooling.
                            If Not trovato Then
                                If generatore.ServizioH And Not generatore.ServizioW Then
                                    'aggiungo il VE se abilitato il servizio
                                    If CENTRALIZZATO_Riscaldamento Then .Contabilizzazione.VettoriEnergetici.Add(vettoreEnergeticoNelGen)
                                End If

                                If generatore.ServizioW And Not generatore.ServizioH Then
                                    'aggiungo il VE se abilitato il servizio
                                    If CENTRALIZZATO_ACS Then .Contabilizzazione.VettoriEnergetici.Add(vettoreEnergeticoNelGen)
                                End If

                                If generatore.ServizioW And generatore.ServizioH Then
                                    'aggiungo il VE se abilitato il servizio
                                    If CENTRALIZZATO_Riscaldamento Then .Contabilizzazione.VettoriEnergetici.Add(vettoreEnergeticoNelGen)
                                End If

                                If generatore.ServizioC And CENTRALIZZATO_Raffrescamento Then
                                    .Contabilizzazione.VettoriEnergetici.Add(vettoreEnergeticoNelGen)
                                End If
                            End If

                            'rileggo la centrale termica dell'output
                            'segno se ho centralizzati H (riscaldamento) W (acs), C (raffrescamento), V (Ventilazione meccanica)
                            If fabbricato.CentraliTermiche(nCT).Serve_H Then vettoreEnergeticoNelGen.ServizioH = fabbricato.CentraliTermiche(nCT).Serve_H
                            ' The plant's services are added to the carrier and to the
                            ' condominium's general data. Here the flags are only ever set to
                            ' True; at the end of ImportaRelXCerX all three general flags are set
                            ' from the centralized flags.
                            If fabbricato.CentraliTermiche(nCT).Serve_W Then vettoreEnergeticoNelGen.ServizioW = fabbricato.CentraliTermiche(nCT).Serve_W
                            If fabbricato.CentraliTermiche(nCT).Serve_C Then vettoreEnergeticoNelGen.ServizioC = fabbricato.CentraliTermiche(nCT).Serve_C
                            vettoreEnergeticoNelGen.ServizioV = False

                            If vettoreEnergeticoNelGen.ServizioH Then .Contabilizzazione.DatiGenerali.ServizioH = vettoreEnergeticoNelGen.ServizioH
                            If vettoreEnergeticoNelGen.ServizioW Then .Contabilizzazione.DatiGenerali.ServizioW = vettoreEnergeticoNelGen.ServizioW
                            If vettoreEnergeticoNelGen.ServizioC Then .Contabilizzazione.DatiGenerali.ServizioC = vettoreEnergeticoNelGen.ServizioC

                        End If

                        ' The generator type follows the XML category. GRUPPO_TERMICO_DA_FINESTRA,
                        ' like any category not listed, leaves Tipo unchanged.
                        generatore.Nome = fabbricato.CentraliTermiche(nCT).generatori_XML(nG).NomeGeneratore

                        Select Case fabbricato.CentraliTermiche(nCT).generatori_XML(nG).categoria
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_TRADIEVLARIX
                                generatore.Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.caldaia_temperatura_media
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                generatore.Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.POMPADICALORE
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                generatore.Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.CALDAIACONDENSAZIONE
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_A_BASSA_TEMPERATURA
                                generatore.Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.caldaia_a_bassa_temperatura
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GRUPPO_TERMICO_DA_FINESTRA
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA
                                generatore.Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.ibrido
                        End Select
                        ' 0.8 is a starting efficiency. The generator step below replaces it with
                        ' the calculated Eta_gn when that value is nonzero.
                        generatore.RendimentoCOP = 0.8

                        If generatore.ServizioH Then Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH = generatore.ServizioH
                        If generatore.ServizioW Then Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW = generatore.ServizioW
                        If generatore.ServizioC Then Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC = generatore.ServizioC


                        ' Generators join the condominium under the same service and
                        ' centralization rules as their carriers.
                        If generatore.ServizioH And Not generatore.ServizioW Then
                            'aggiungo il VE se abilitato il servizio
                            If CENTRALIZZATO_Riscaldamento Then .Contabilizzazione.Generatori.Add(generatore)
                        End If

                        If generatore.ServizioW And Not generatore.ServizioH Then
                            'aggiungo il VE se abilitato il servizio
                            If CENTRALIZZATO_ACS Then .Contabilizzazione.Generatori.Add(generatore)
                        End If

                        If generatore.ServizioW And generatore.ServizioH Then
                            'aggiungo il VE se abilitato il servizio
                            If CENTRALIZZATO_Riscaldamento Then .Contabilizzazione.Generatori.Add(generatore)
                        End If

                        If generatore.ServizioC And CENTRALIZZATO_Raffrescamento Then
                            .Contabilizzazione.Generatori.Add(generatore)
                        End If

                    End With
                Next
            Next

            ' Solar thermal systems in the current state become generators of type
            ' IMPIANTOSOLARETERMICO, with efficiency 1, serving heating and/or hot water. Their
            ' outputs are matched by name in the generator step.
            For nST As Int32 = 0 To fabbricato.SolariTermici.Count - 1

                If Not fabbricato.SolariTermici(nST).Stato = "STATODIFATTO" Then Continue For
                Dim generatore As New Archivi.Contabilizzazione.Generatore

                generatore.ServizioH = fabbricato.SolariTermici(nST).boolServoH
                generatore.ServizioW = fabbricato.SolariTermici(nST).boolServoW
                generatore.ServizioC = False
                generatore.ServizioV = False

                generatore.GUID = fabbricato.SolariTermici(nST).GUID

                generatore.Nome = fabbricato.SolariTermici(nST).Nome

                generatore.Tipo = Archivi.Contabilizzazione.Generatore.E_TIPO.IMPIANTOSOLARETERMICO
                generatore.RendimentoCOP = 1

                If generatore.ServizioH Then Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH = generatore.ServizioH
                If generatore.ServizioW Then Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW = generatore.ServizioW

                If generatore.ServizioH And Not generatore.ServizioW Then
                    'aggiungo il VE se abilitato il servizio
                    If CENTRALIZZATO_Riscaldamento Then Globale.ilCondo.Contabilizzazione.Generatori.Add(generatore)
                End If

                If generatore.ServizioW And Not generatore.ServizioH Then
                    'aggiungo il VE se abilitato il servizio
                    If CENTRALIZZATO_ACS Then Globale.ilCondo.Contabilizzazione.Generatori.Add(generatore)
                End If

                If generatore.ServizioW And generatore.ServizioH Then
                    'aggiungo il VE se abilitato il servizio
                    If CENTRALIZZATO_Riscaldamento Then Globale.ilCondo.Contabilizzazione.Generatori.Add(generatore)
                End If

            Next

            Progress_AvanzaDiUno()

            ' After the structural import the condominium holds at least one electricity carrier.
            ' When none exists, one is created serving the centralized services and priced from
            ' the "Energia elettrica" fuel record.
            Dim presentioEnergiaElettrica As Boolean = False
            With Globale.ilCondo
                For nve As Int32 = 0 To .Contabilizzazione.VettoriEnergetici.Count - 1
                    If .Contabilizzazione.VettoriEnergetici(nve).Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.ENERGIAELETTRICA Then
                        presentioEnergiaElettrica = True
                        Exit For
                    End If
                Next
                If Not presentioEnergiaElettrica Then
                    'creo un vettore energetico elettrico "dummy"
                    Dim veelettrico = New Archivi.Contabilizzazione.VettoreEnergetico(Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.ENERGIAELETTRICA)
                    veelettrico.ServizioH = CENTRALIZZATO_Riscaldamento
                    veelettrico.ServizioW = CENTRALIZZATO_ACS
                    veelettrico.ServizioC = CENTRALIZZATO_Raffrescamento

                    Dim comben As New Archivi.clCombustibile
                    comben.readFromDB("Energia elettrica", Nothing)
                    veelettrico.c_ve = comben.Costo

                    .Contabilizzazione.VettoriEnergetici.Add(veelettrico)
                End If

            End With
        End If

        ' Index 0 of cmbDiagnosi selects the project needs, while indices 1 and 2 select the
        ' diagnosis results for the current state and the improved state. consuntivo is True only
        ' for index 0.
        Dim consuntivo = (cmbDiagnosi.SelectedIndex = 0)
        'Per prima cosa carico il fabbisogno di acs riscaldamento e raffrescamento dell'edificio in contabilizzazione:

        'Adesso carico il fabbisogno dello stato di fatto dell'edificio:

        Dim datiConsuntivo As Archivi.clCertificazione_OUTPUT = New Archivi.clCertificazione_OUTPUT("", cartellaTemp, fabbricato.GUID, False, False, Not consuntivo, Not consuntivo, "", Archivi.ClGlobal.E_COSA_CALCOLO.PREVENTIVO, False)
        datiConsuntivo.CaricaDaXML()

        '09/09/2013 Il Qh_acs richiama il centralizzato acs sia del consuntivo che per l'edificio in contabilizzazione
        '            quindi lo carico sempre
        If Not Aggiornamento OrElse chkAggiornaFabb.Checked Then Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_acs = datiConsuntivo.Qhw / 3.6

        Dim quantoCalcolo = Archivi.ClGlobal.E_COSA_CALCOLO.PREVENTIVO

        ' progressInv holds the plant results of the preventivo archive, and progressConsForMill
        ' those of the millesimi archive. When the two paths match, progressConsForMill is the
        ' object loaded from the same folder, so that archive is parsed once.
        Dim progressInv As Termolog.clSalvataggio_DettagliImpianto_2013 = New Termolog.clSalvataggio_DettagliImpianto_2013(quantoCalcolo, False, False, "", fabbricato, prog, cartellaTemp, False)
        progressInv.CaricaDaXML()

        Dim progressConsForCostant As Termolog.clSalvataggio_DettagliImpianto_2013 = New Termolog.clSalvataggio_DettagliImpianto_2013(quantoCalcolo, False, False, "", fabbricato, prog, cartellaTemp, False)
        Dim progressConsForMill As Termolog.clSalvataggio_DettagliImpianto_2013 = New Termolog.clSalvataggio_DettagliImpianto_2013(quantoCalcolo, False, False, "", fabbricato, prog, cartellaTempMill, False)

        If Not stessoPrevCons_Mig Then
            progressConsForMill.CaricaDaXML()
        Else
            progressConsForCostant.CaricaDaXML()
            progressConsForMill = progressConsForCostant
        End If

        ' The envelope results supply each zone's QH_nd. They come from the normal results for
        ' index 0 and from the diagnosis files otherwise.
        Dim progressInvInvolucro As Termolog.clSalvataggio_Involucro_2013 = New Termolog.clSalvataggio_Involucro_2013(Archivi.ClGlobal.E_QUANTO_CALCOLO.SINGOLO_RADIATORE, quantoCalcolo, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.UNIFICATO, fabbricato, prog, cartellaTemp, "", False, False, "", False)
        If consuntivo Then
            progressInvInvolucro.CaricaDaXML()
        Else ' Carico i dati calcolati come diagnosi con la flag tailored
            Dim previsto As String
            Dim previsto_truestate As String

            'per DettagliImpianto
            previsto = IO.Path.Combine(cartellaTemp, "Diagnosi_DettagliImpianto.xml")
            ' Diagnosis results are found by fixed file names in the unzipped folder: index 2
            ' reads the Diagnosi_ files and index 1 the _SF_TAILORED variants. When the chosen
            ' plant file is missing, progressInv keeps what CaricaDaXML loaded. In this branch the
            ' envelope results are loaded only from a diagnosis file.
            previsto_truestate = IO.Path.Combine(cartellaTemp, "Diagnosi_DettagliImpianto_SF_TAILORED.xml")

            ' The warning appears only when neither plant diagnosis file exists.
            If Not IO.File.Exists(previsto) And Not IO.File.Exists(previsto_truestate) Then
                MsgBox("Attenzione, non trovo i risultati del calcolo di DIAGNOSI: l'importazione avverrà senza i valori dei fabbisogni di unità immobiliare.", MsgBoxStyle.Information, "Attenzione")
            Else
                If Me.cmbDiagnosi.SelectedIndex = 2 And IO.File.Exists(previsto) Then
                    'Carica lo stato migliore di diagnosi
                    progressInv.CaricaDaXMLDiagnosi(previsto)
                ElseIf Me.cmbDiagnosi.SelectedIndex = 1 And IO.File.Exists(previsto_truestate) Then
                    'Carica lo stato di fatto di diagnosi
                    progressInv.CaricaDaXMLDiagnosi(previsto_truestate)
                End If

            End If

            'per Involucro
            previsto = IO.Path.Combine(cartellaTemp, "Diagnosi_Involucro.xml")
            previsto_truestate = IO.Path.Combine(cartellaTemp, "Diagnosi_Involucro_SF_TAILORED.xml")
            If Me.cmbDiagnosi.SelectedIndex = 2 And IO.File.Exists(previsto) Then
                'Carica lo stato migliore di diagnosi
                progressInvInvolucro.CaricaDaXMLDiagnosi(previsto)
            ElseIf Me.cmbDiagnosi.SelectedIndex = 1 And IO.File.Exists(previsto_truestate) Then
                'Carica lo stato di fatto di diagnosi
                progressInvInvolucro.CaricaDaXMLDiagnosi(previsto_truestate)
            End If
        End If

        ' Per-unit accumulators keyed by unit GUID. conta_QHnd sums the zone envelope needs. The
        ' _Zat maps sum the needs from the preventivo results, and the maps without that suffix
        ' sum the same quantities from the millesimi results. After the loop both are written onto
        ' the units.
        Dim conta_QHnd As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        Dim conta_miglioramento_H_Zat As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        Dim conta_miglioramento_C_Zat As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        Dim conta_miglioramento_W_Zat As Dictionary(Of String, Double) = New Dictionary(Of String, Double)

        Dim conta_miglioramento_H As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        Dim conta_miglioramento_C As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        Dim conta_miglioramento_W As Dictionary(Of String, Double) = New Dictionary(Of String, Double)

        Dim nonTrovata As Int32 ' Se il numero della zona non viene trovata, * la lettura degli impianti di riferimento* non può procedere. A questo segue la mancata importazione dei dati.
        If Not Aggiornamento OrElse chkAggiornaFabb.Checked Then
            Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cli = 0
            Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cle = 0
            Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_acs = 0

            ' For each unit, each of its zones is matched by ID in progressInv, and the inner loop
            ' stops at the first match.
            For nUI As Int32 = 0 To fabbricato.UnitàImmobiliari.Count - 1
                For nZR As Int32 = 1 To prog.IstanzaProprieta.gb_numZone
                    If prog.IstanzaProprieta.gb_Zone(nZR).GUIDUI_ZR <> fabbricato.UnitàImmobiliari(nUI).GUID Then Continue For
                    If progressInv.ZoneRiscaldate Is Nothing Then Continue For

                    For nZRISCPRIN As Int32 = 0 To progressInv.ZoneRiscaldate.Count - 1
                        If Not progressInv.ZoneRiscaldate(nZRISCPRIN).Id = prog.IstanzaProprieta.gb_Zone(nZR).id Then Continue For


                        Dim mioradProG_ZR As Archivi.Edificio.clZonaRiscaldata_11300 = Nothing
                        Dim mioradProG_ZR_Desc As Archivi.Edificio.clZonaRiscaldata_11300 = Nothing

                        ' With two archives, the millesimi zone is found by GUID or, failing that,
                        ' by description. A zone found by neither falls back to the preventivo
                        ' zone.
                        If Not stessoPrevCons_Mig Then

                            For nZRISCPRIN2 As Int32 = 0 To progressConsForMill.ZoneRiscaldate.Count - 1
                                If Not progressConsForMill.ZoneRiscaldate(nZRISCPRIN2).GUID = progressInv.ZoneRiscaldate(nZRISCPRIN).GUID Then Continue For
                                mioradProG_ZR = progressConsForMill.ZoneRiscaldate(nZRISCPRIN2)
                            Next

                            For nZRISCPRIN2 As Int32 = 0 To progressConsForMill.ZoneRiscaldate.Count - 1
                                If Not progressConsForMill.ZoneRiscaldate(nZRISCPRIN2).Descrizione = progressInv.ZoneRiscaldate(nZRISCPRIN).Descrizione Then Continue For
                                mioradProG_ZR_Desc = progressConsForMill.ZoneRiscaldate(nZRISCPRIN2)
                            Next

                            If mioradProG_ZR Is Nothing AndAlso mioradProG_ZR_Desc IsNot Nothing Then mioradProG_ZR = mioradProG_ZR_Desc


                            ' nonTrovata makes the warning appear once. The first miss sets it to
                            ' 1, the message appears and the value jumps to 2, so later misses
                            ' give 3, 4 and so on, and never 1 again.
                            If mioradProG_ZR Is Nothing Then nonTrovata += 1
                            If nonTrovata = 1 Then
                                MsgBox(String.Format("Attenzione, il progetto [{0}] non contiene le stesse zone del progetto [{1}]", IO.Path.GetFileName(nomeFileMillesimi), IO.Path.GetFileName(nomeFilePrevCons)), MsgBoxStyle.Information, "Attenzione")
                                nonTrovata = 2
                            End If

                            If mioradProG_ZR Is Nothing Then mioradProG_ZR = progressInv.ZoneRiscaldate(nZRISCPRIN)
                        Else
                            ' With one archive, the zone is taken at the same index from
                            ' progressConsForMill, which was loaded from the same folder as
                            ' progressInv.
                            If mioradProG_ZR Is Nothing Then mioradProG_ZR = progressConsForMill.ZoneRiscaldate(nZRISCPRIN)
                        End If

                        ' QH_nd is read from the envelope results at the same index as the plant
                        ' zone and divided by 3.6, so 360 becomes 100.
                        If Not conta_QHnd.ContainsKey(fabbricato.UnitàImmobiliari(nUI).GUID) Then conta_QHnd.Add(fabbricato.UnitàImmobiliari(nUI).GUID, 0)
                        conta_QHnd(fabbricato.UnitàImmobiliari(nUI).GUID) += progressInvInvolucro.outINV_ZoneRiscaldate(nZRISCPRIN).outINV.risultatiH.QH_nd_Stagionale / 3.6

                        'patch 15/03/2018
                        If Not Aggiornamento OrElse chkAggiornaFabb.Checked Then
                            Dim conta_zr_miglioramento_H As Double = 0

                            ' Heating need per branch: with analytic distribution in the first
                            ' heating system, the distribution input Qd_in_sc is used, otherwise
                            ' the effective need Qhr. Nothing is added unless heating is
                            ' centralized. Each value is divided by 3.6 and added both to the
                            ' condominium total Qh_cli and to the unit's sum.
                            For Each ramH As Archivi.cl_Ramificazione_H In progressInv.ZoneRiscaldate(nZRISCPRIN).Ramificazioni_H
                                If CENTRALIZZATO_Riscaldamento Then
                                    If fabbricato.SistemiImpiantistici_H.Item(0).Distribuzione_E_Analitica Then
                                        Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cli += ramH.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                        conta_zr_miglioramento_H += ramH.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                    Else
                                        Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cli += ramH.outFABB_EFF_H_2013.Qhr_Stagionale / 3.6
                                        conta_zr_miglioramento_H += ramH.outFABB_EFF_H_2013.Qhr_Stagionale / 3.6
                                    End If
                                End If
                            Next

                            If Not conta_miglioramento_H_Zat.ContainsKey(fabbricato.UnitàImmobiliari(nUI).GUID) Then conta_miglioramento_H_Zat.Add(fabbricato.UnitàImmobiliari(nUI).GUID, 0)
                            conta_miglioramento_H_Zat(fabbricato.UnitàImmobiliari(nUI).GUID) += conta_zr_miglioramento_H
                        End If


                        ' The same sums are taken over the millesimi zone's branches. In update
                        ' mode they are gated by chkAggiornaMillesimi, and they fill the maps
                        ' without the _Zat suffix.
                        If Not Aggiornamento OrElse chkAggiornaMillesimi.Checked Then
                            Dim conta2_zr_miglioramento_H As Double = 0

                            For Each ramH As Archivi.cl_Ramificazione_H In mioradProG_ZR.Ramificazioni_H
                                If CENTRALIZZATO_Riscaldamento Then
                                    If fabbricato.SistemiImpiantistici_H.Item(0).Distribuzione_E_Analitica Then
                                        Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cli += ramH.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                        conta2_zr_miglioramento_H += ramH.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                    Else
                                        Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cli += ramH.outFABB_EFF_H_2013.Qhr_Stagionale / 3.6
                                        conta2_zr_miglioramento_H += ramH.outFABB_EFF_H_2013.Qhr_Stagionale / 3.6
                                    End If

                                End If
                            Next

                            If Not conta_miglioramento_H.ContainsKey(fabbricato.UnitàImmobiliari(nUI).GUID) Then conta_miglioramento_H.Add(fabbricato.UnitàImmobiliari(nUI).GUID, 0)
                            conta_miglioramento_H(fabbricato.UnitàImmobiliari(nUI).GUID) += conta2_zr_miglioramento_H
                        End If

                        'patch 15/03/2018
                        If Not Aggiornamento OrElse chkAggiornaFabb.Checked Then
                            Dim conta_zr_miglioramento_C As Double = 0
                            For Each ramC As Archivi.cl_Ramificazione_C In progressInv.ZoneRiscaldate(nZRISCPRIN).Ramificazioni_C
                                If CENTRALIZZATO_Raffrescamento Then
                                    ' Cooling follows the heating scheme, using the analytic flag
                                    ' of the first cooling system and adding to Qh_cle.
                                    If fabbricato.SistemiImpiantistici_C(0).Distribuzione_E_Analitica Then
                                        Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cle += ramC.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                        conta_zr_miglioramento_C += ramC.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                    Else
                                        Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cle += ramC.outFABB_EFF_C_2013.Qhr_Stagionale / 3.6
                                        conta_zr_miglioramento_C += ramC.outFABB_EFF_C_2013.Qhr_Stagionale / 3.6
                                    End If
                                End If

                            Next

                            If Not conta_miglioramento_C_Zat.ContainsKey(fabbricato.UnitàImmobiliari(nUI).GUID) Then conta_miglioramento_C_Zat.Add(fabbricato.UnitàImmobiliari(nUI).GUID, 0)
                            conta_miglioramento_C_Zat(fabbricato.UnitàImmobiliari(nUI).GUID) += conta_zr_miglioramento_C

                        End If


                        If Not Aggiornamento OrElse chkAggiornaMillesimi.Checked Then
                            Dim conta2_zr_miglioramento_C As Double = 0

                            For Each ramC As Archivi.cl_Ramificazione_C In mioradProG_ZR.Ramificazioni_C
                                If CENTRALIZZATO_Raffrescamento Then
                                    If fabbricato.SistemiImpiantistici_C(0).Distribuzione_E_Analitica Then
                                        Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cle += ramC.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                        conta2_zr_miglioramento_C += ramC.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                    Else
                                        Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_cle += ramC.outFABB_EFF_C_2013.Qhr_Stagionale / 3.6
                                        conta2_zr_miglioramento_C += ramC.outFABB_EFF_C_2013.Qhr_Stagionale / 3.6
                                    End If

                                End If
                            Next

                            If Not conta_miglioramento_C.ContainsKey(fabbricato.UnitàImmobiliari(nUI).GUID) Then conta_miglioramento_C.Add(fabbricato.UnitàImmobiliari(nUI).GUID, 0)
                            conta_miglioramento_C(fabbricato.UnitàImmobiliari(nUI).GUID) += conta2_zr_miglioramento_C
                        End If


                        'per ACS : se la diagnosi è nell'anno base da cui si fa partire la contabilizzazione ci sarà un mio output erogazione da nulla di default
                        'su acs)


                        'patch 15/03/2018
                        If Not Aggiornamento OrElse chkAggiornaFabb.Checked Then
                            Dim conta_zr_miglioramento_W As Double = 0
                            For Each ramW As Archivi.cl_Ramificazione_W In progressInv.ZoneRiscaldate(nZRISCPRIN).Ramificazioni_W
                                ' Hot water is summed month by month over indices 0 to 11. With
                                ' analytic distribution, each month adds the delivery Q_w_er_in
                                ' plus the zone's user-side term for that month; otherwise it adds
                                ' Qhw. Example: 30 and 6 in one month add (30 + 6) / 3.6 = 10.
                                For nMese As Int32 = 0 To 11
                                    If CENTRALIZZATO_ACS Then
                                        If fabbricato.SistemiImpiantistici_W(0).Distribuzione_E_Analitica Then
                                            Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_acs += (ramW.outERO_2013.Q_w_er_in(nMese) + progressInv.ZoneRiscaldate(nZRISCPRIN).outDIS_W_2013.Ql_W_d_utenza(nMese)) / 3.6 ' Q_w_er_in = erogazione corretta da distribuzione acs
                                            conta_zr_miglioramento_W += (ramW.outERO_2013.Q_w_er_in(nMese) + progressInv.ZoneRiscaldate(nZRISCPRIN).outDIS_W_2013.Ql_W_d_utenza(nMese)) / 3.6
                                        Else
                                            Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_acs += ramW.outERO_2013.Qhw(nMese) / 3.6
                                            conta_zr_miglioramento_W += ramW.outERO_2013.Qhw(nMese) / 3.6
                                        End If

                                    End If
                                Next
                            Next

                            If Not conta_miglioramento_W_Zat.ContainsKey(fabbricato.UnitàImmobiliari(nUI).GUID) Then conta_miglioramento_W_Zat.Add(fabbricato.UnitàImmobiliari(nUI).GUID, 0)
                            conta_miglioramento_W_Zat(fabbricato.UnitàImmobiliari(nUI).GUID) += conta_zr_miglioramento_W

                        End If

                        If Not Aggiornamento OrElse chkAggiornaMillesimi.Checked Then
                            Dim conta2_zr_miglioramento_W As Double = 0

                            For Each ramW As Archivi.cl_Ramificazione_W In mioradProG_ZR.Ramificazioni_W
                                For nMese As Int32 = 0 To 11
                                    If CENTRALIZZATO_ACS Then
                                        If fabbricato.SistemiImpiantistici_W(0).Distribuzione_E_Analitica Then
                                            Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_acs += (ramW.outERO_2013.Q_w_er_in(nMese) + mioradProG_ZR.outDIS_W_2013.Ql_W_d_utenza(nMese)) / 3.6 ' Q_w_er_in = erogazione corretta da distribuzione acs
                                            conta2_zr_miglioramento_W += (ramW.outERO_2013.Q_w_er_in(nMese) + mioradProG_ZR.outDIS_W_2013.Ql_W_d_utenza(nMese)) / 3.6
                                        Else
                                            Globale.ilCondo.Contabilizzazione.DatiGenerali.Qh_acs += ramW.outERO_2013.Qhw(nMese) / 3.6
                                            conta2_zr_miglioramento_W += ramW.outERO_2013.Qhw(nMese) / 3.6
                                        End If

                                    End If
                                Next
                            Next

                            If Not conta_miglioramento_W.ContainsKey(fabbricato.UnitàImmobiliari(nUI).GUID) Then conta_miglioramento_W.Add(fabbricato.UnitàImmobiliari(nUI).GUID, 0)
                            conta_miglioramento_W(fabbricato.UnitàImmobiliari(nUI).GUID) += conta2_zr_miglioramento_W
                        End If


                        Exit For
                    Next
                Next
            Next

        End If

        ' The per-unit results are written onto the condominium's units matched by GUID, so units
        ' absent from the maps keep their values. Each building's Qclisysout is reset and then
        ' rebuilt from its units' heating needs.
        If Not Aggiornamento OrElse chkAggiornaFabb.Checked Then
            'vado a prendere ora i residui del raffrescamento/ID del riscaldamento, applico quote di proprietà e carico i dati
            'imposto i fabbisogni delle unità immobiliari di Calcolo (diagnosi, tailored)
            'raggiungo l'unità di calcolo
            Dim multiplier As Double = IIf(prog.EdificioNonDotatoDiImpianto_ACS_2013, 0, 1)

            For Each ed As Archivi.Contabilizzazione.Edificio In Globale.ilCondo.Edifici
                ed.Qclisysout = 0
                For Each nphys As Archivi.Contabilizzazione.Appartamento In ed.Appartamenti

                    ' Q_ui_ fields take the preventivo figure and Qh_ui_ fields the millesimi
                    ' figure of the same unit, each only when that service is centralized.
                    If conta_miglioramento_H_Zat.ContainsKey(nphys.GUID) AndAlso CENTRALIZZATO_Riscaldamento Then

                        nphys.Q_ui_cli = conta_miglioramento_H_Zat(nphys.GUID)
                        nphys.Qh_ui_cli = conta_miglioramento_H(nphys.GUID)
                        ed.Qclisysout += nphys.Q_ui_cli 'calcolo della potenza centralizzata minima (riscaldamento; quella prevista)
                    End If


                    If conta_miglioramento_C_Zat.ContainsKey(nphys.GUID) AndAlso CENTRALIZZATO_Raffrescamento Then
                        nphys.Q_ui_cle = conta_miglioramento_C_Zat(nphys.GUID)
                        nphys.Qh_ui_cle = conta_miglioramento_C(nphys.GUID)
                    End If

                    If conta_miglioramento_W_Zat.ContainsKey(nphys.GUID) AndAlso CENTRALIZZATO_ACS Then
                        nphys.Q_ui_acs = conta_miglioramento_W_Zat(nphys.GUID)
                        nphys.Qh_ui_acs = conta_miglioramento_W(nphys.GUID)
                    End If

                    ' Zone envelope needs are added onto the building's Qh_id_cli.
                    If conta_QHnd.ContainsKey(nphys.GUID) Then
                        ed.Qh_id_cli += conta_QHnd(nphys.GUID)
                    End If
                Next
            Next

        End If

        ' Generator results: each condominium generator is matched to a calculated generator by
        ' XML GUID first, then (with chkCentrali) by name, and, if still unmatched, to a solar
        ' system by name.
        If Not Aggiornamento OrElse chkAggiornaGen.Checked Then

            For Each g As Archivi.Contabilizzazione.Generatore In Globale.ilCondo.Contabilizzazione.Generatori
                Dim mio_trovato As Boolean = False

                For Each c As Archivi.cl_CentraleTermica In progressInv.CentraliTermiche

                    For Each gen As Archivi.clGeneratore_DB In c.generatori_DB
                        Dim gdb As Archivi.clGeneratore_Calcolo_2013 = c.generatori_CALCOLO.FindBy_ID_DB(gen.ID)
                        If gdb Is Nothing Then Continue For

                        If gen.GUID_XML = g.GUID Then

                            ' When the plant's proportioning factor differs from 1, the outputs
                            ' are added to what the generator already holds; with a factor of 1
                            ' they replace it. Every output is divided by 3.6.
                            If c.FattoreDiProporzionamento(Nothing) <> 1 Then
                                g.Q_gn_cli += gdb.outH.Qgn_out_Stagionale / 3.6
                                g.Q_gn_ACS += gdb.outW.Qgn_out_Stagionale / 3.6
                                g.Q_gn_cle += gdb.outC.Qgn_out_Stagionale / 3.6
                            Else
                                g.Q_gn_cli = gdb.outH.Qgn_out_Stagionale / 3.6
                                g.Q_gn_ACS = gdb.outW.Qgn_out_Stagionale / 3.6
                                g.Q_gn_cle = gdb.outC.Qgn_out_Stagionale / 3.6
                            End If

                            ' A zero efficiency from the calculation leaves the current value in
                            ' place, for example the 0.8 set at creation.
                            If gdb.outH.Eta_gn <> 0 Then
                                g.RendimentoCOP = gdb.outH.Eta_gn
                            End If

                            mio_trovato = True
                            Exit For

                        End If
                    Next
                    If mio_trovato Then Exit For
                Next

                ' The name fallback applies the same add-or-replace rule and efficiency update as
                ' the GUID match.
                If Not mio_trovato AndAlso chkCentrali.Checked Then
                    mio_trovato = False
                    For Each c As Archivi.cl_CentraleTermica In progressInv.CentraliTermiche

                        For Each gen As Archivi.clGeneratore_DB In c.generatori_DB
                            Dim gd As Archivi.clGeneratore_Calcolo_2013 = c.generatori_CALCOLO.FindBy_ID_DB(gen.ID)
                            If gd Is Nothing Then Continue For

                            If gen.NomeGeneratore = g.Nome Then

                                If c.FattoreDiProporzionamento(Nothing) <> 1 Then
                                    g.Q_gn_cli += gd.outH.Qgn_out_Stagionale / 3.6
                                    g.Q_gn_ACS += gd.outW.Qgn_out_Stagionale / 3.6
                                    g.Q_gn_cle += gd.outC.Qgn_out_Stagionale / 3.6
                                Else
                                    g.Q_gn_cli = gd.outH.Qgn_out_Stagionale / 3.6
                                    g.Q_gn_ACS = gd.outW.Qgn_out_Stagionale / 3.6
                                    g.Q_gn_cle = gd.outC.Qgn_out_Stagionale / 3.6
                                End If

                                If gd.outH.Eta_gn <> 0 Then
                                    g.RendimentoCOP = gd.outH.Eta_gn
                                End If

                                mio_trovato = True
                                Exit For
                            End If
                        Next
                        If mio_trovato Then Exit For
                    Next
                End If

                ' Solar systems supply heating and hot-water output only, each divided by 3.6.
                If mio_trovato = False Then
                    For Each sol As Archivi.cl_SolareTermico In progressInv.SolariTermici
                        If sol.Nome = g.Nome Then

                            g.Q_gn_cli = sol.outH.Q_sol_out_Stagionale / 3.6
                            g.Q_gn_ACS = sol.outW.Q_sol_out_Stagionale / 3.6

                            mio_trovato = True
                            Exit For
                        End If
                    Next
                End If
            Next

        End If

        ' Consumption per carrier: the carrier type selects which delivered-energy field of the
        ' centralized calculation units is read for heating, hot water and cooling. Each of the
        ' three is read only when that service is centralized.
        If Not Aggiornamento OrElse chkAggiornaComb.Checked Then

            'Per ogni vettore energetico carico il consumo imposto dal progressInv di preventivo

            For Each v As Archivi.Contabilizzazione.VettoreEnergetico In Globale.ilCondo.Contabilizzazione.VettoriEnergetici
                Select Case v.Tipo
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.CARBONE
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_CARBONE_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.BIOMASSA_SOLIDA
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.COMBUSTIBILE_LIQUIDO
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_CARBONE_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.ENERGIAELETTRICA
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_ENERGIA_ELETTRICA
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_ENERGIA_ELETTRICA
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_ENERGIA_ELETTRICA
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GASNATURALE
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GAS_NATURALE_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GAS_NATURALE_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GASOLIO
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GASOLIO_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GASOLIO_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GASOLIO_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL_LIQUIDO
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL_100_PROPANO
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.LEGNA
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.OLIO
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE_Stagionale
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.PELLET
                        If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                        If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                        If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                    ' District heating reads the solid-waste quantity when the carrier came from
                    ' the solid-waste category (EraRSU), and the district-heating quantity
                    ' otherwise.
                    Case Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.TELERISCALDAMENTO
                        If v.EraRSU Then
                            If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale
                            If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale
                            If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale
                        Else
                            If CENTRALIZZATO_Riscaldamento Then v.Qve_cli = progressInv.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO_Stagionale
                            If CENTRALIZZATO_ACS Then v.Qve_acs = progressInv.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO_Stagionale
                            If CENTRALIZZATO_Raffrescamento Then v.Qve_cle = progressInv.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO_Stagionale
                        End If
                End Select
                ' The three consumptions are divided by 3.6 after the selection, so 72 becomes 20.
                v.Qve_cli /= 3.6
                v.Qve_acs /= 3.6
                v.Qve_cle /= 3.6
            Next 'loop della contabilizzazione dei vettori energetici
        End If

        ' Carica i servizi attivati dalla contabilizzazione all'interno del file di progetto (non importa se invernali, estivi ecc.)
        Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH = CENTRALIZZATO_Riscaldamento
        Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW = CENTRALIZZATO_ACS
        Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC = CENTRALIZZATO_Raffrescamento

        ' Allocation criterion 1 is set for all three services, and CalcolaK then runs on the
        ' finished data.
        Globale.ilCondo.Contabilizzazione.DatiGenerali.Criterio_ServizioH = 1
        Globale.ilCondo.Contabilizzazione.DatiGenerali.Criterio_ServizioW = 1
        Globale.ilCondo.Contabilizzazione.DatiGenerali.Criterio_ServizioC = 1
        Globale.ilCondo.CalcolaK()

        'elimino le cartelle temporanee
        If IO.Directory.Exists(cartellaTemp) Then IO.Directory.Delete(cartellaTemp, True)
        ' cartellaTempMill is rebuilt from the global folder because it may have been set to
        ' cartellaTemp. The millesimi folder was created at the start, so it exists here even when
        ' the archive was never unzipped into it.
        cartellaTempMill = IO.Path.Combine(Globale.folderTemp, "tempMill")
        If IO.Directory.Exists(cartellaTempMill) Then IO.Directory.Delete(cartellaTempMill, True)

        ' The Archivi globals go back to the values saved before the import.
        Archivi.ClGlobal.folderTemp = cartellaTempOriginale
        Archivi.ClGlobal.prog = progOriginale
        Archivi.ClGlobal.edificio = edificioOriginale

        'Elimino forzatamente gli edifici vuoti (PATCH)
        Dim listaEdificiVuoti As New List(Of String)
        ' Empty buildings are removed in the same two passes as after the drawing import. This
        ' also drops an "Edificio unico" building when no unit landed in it.
        For nedi As Int32 = 0 To Globale.ilCondo.Edifici.Count - 1
            If Globale.ilCondo.Edifici(nedi).Appartamenti.Count = 0 Then listaEdificiVuoti.Add(Globale.ilCondo.Edifici(nedi).GUID)
        Next

        For neli As Int32 = 0 To listaEdificiVuoti.Count - 1
            For nedi As Int32 = 0 To Globale.ilCondo.Edifici.Count - 1
                If Globale.ilCondo.Edifici(nedi).GUID = listaEdificiVuoti(neli) Then
                    Globale.ilCondo.Edifici.RemoveAt(nedi)
                    Exit For
                End If
            Next
        Next

        ' The summary message appears only when something was reported. The method then returns
        ' True, because every early failure returned False before any data was written.
        Progress_Spegni()
        If elencoErrori.ToString <> "" Then
            MsgBox(elencoErrori.ToString, MsgBoxStyle.Information, "Importazione")
        End If
        Return True

    End Function

    ''' <summary>
    ''' Reads Anagrafiche.xml from the unzipped archive, when present, and merges its registry
    ''' records into the local database. It then links each record to units and to the project by
    ''' role. Records are read one at a time into the same object, and the last UI name and Tipo
    ''' seen stay in effect for the records that follow, so the order of UI, Tipo and Anagrafica
    ''' elements in the file decides the links.
    ''' </summary>
    Private Sub leggiAnagraficheRelazione(ByVal progettoCorrente As Archivi.clProgetto, ByVal pedificio As Archivi.Edificio.Edificio, ByVal cartellaTemp As String)
        On Error Resume Next
        Dim anela As New Archivi.Elementi.clAnagrafica
        Dim tipo As String = ""
        Dim nomeui As String = ""
        ' Dictionary handed to the registry object through dizionarioComunitmp while reading, then
        ' cleared when reading ends.
        Dim dizTmp As New Dictionary(Of String, Archivi.Elementi.ComuneSlim)

        If IO.File.Exists(IO.Path.Combine(cartellaTemp, "Anagrafiche.xml")) Then
            Dim streamAnag As New System.IO.StreamReader(IO.Path.Combine(cartellaTemp, "Anagrafiche.xml"))
            Dim xmlAnag As New System.Xml.XmlTextReader(streamAnag)
            xmlAnag.XmlResolver = Nothing
            xmlAnag.MoveToContent()

            Dim anagGen As New Archivi.Elementi.clCollezione_Anagrafica
            ' All local registry records are loaded once, so each imported record can be checked
            ' by GUID.
            anagGen.RetrieveFromDbSqlce(True)

            anela.dizionarioComunitmp = dizTmp

            While xmlAnag.Read
                If xmlAnag.Name = "UI" Then
                    xmlAnag.MoveToAttribute("nome")
                    nomeui = xmlAnag.Value
                End If
                If xmlAnag.Name = "Tipo" Then
                    xmlAnag.MoveToAttribute("value")
                    tipo = xmlAnag.Value
                End If

                ' A record whose GUID is not yet local gets ID 0 before WriteOnDBSqlce, and a
                ' clone joins the list so that later records with the same GUID are seen as
                ' present. A record already present keeps the ID read from the file;
                ' ArmonizzaAnagrafiche replaces such IDs with local ones at the end.
                If xmlAnag.Name = "Anagrafica" Then
                    anela.ReadXml(xmlAnag)
                    Dim trovatoInAnagImportato As Boolean = False

                    For Each ana As Archivi.Elementi.clAnagrafica In anagGen
                        If ana.GUID = anela.GUID Then
                            trovatoInAnagImportato = True
                            Exit For
                        End If
                    Next
                    If Not trovatoInAnagImportato Then
                        'Memorizzo nel contesto attuale (database dei condomini)
                        anela.ID = 0
                        anela.WriteOnDBSqlce()
                        anagGen.Add(anela.Clone())
                    End If

                    ' A unit-level role sets ID and GUID on every unit whose name equals the last
                    ' UI name read.
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In pedificio.UnitàImmobiliari
                        If UI.Nome = nomeui Then

                            Select Case tipo
                                Case "Amministratore" : UI.Dati_Aggiuntivi.idAmministratore = anela.ID : UI.Dati_Aggiuntivi.GUIDAmministratore = anela.GUID
                                Case "Proprietario" : UI.Dati_Aggiuntivi.IdProprietario = anela.ID : UI.Dati_Aggiuntivi.GUIDProprietario = anela.GUID
                                Case "Proprietario2" : UI.Dati_Aggiuntivi.IdProprietario2 = anela.ID : UI.Dati_Aggiuntivi.GUIDProprietario2 = anela.GUID
                                Case "Proprietario3" : UI.Dati_Aggiuntivi.IdProprietario3 = anela.ID : UI.Dati_Aggiuntivi.GUIDProprietario3 = anela.GUID
                                Case "Proprietario4" : UI.Dati_Aggiuntivi.IdProprietario4 = anela.ID : UI.Dati_Aggiuntivi.GUIDProprietario4 = anela.GUID
                                Case "Responsabile" : UI.Dati_Aggiuntivi.IdResponsabile = anela.ID : UI.Dati_Aggiuntivi.GUIDResponsabile = anela.GUID
                                Case "TecnicoBlower" : UI.Dati_Aggiuntivi.idTecnicoBlower = anela.ID : UI.Dati_Aggiuntivi.GUIDTecnicoBlower = anela.GUID
                            End Select

                        End If

                    Next

                    ' Project-wide roles, marked by the "G" prefix, set ID and GUID on the project
                    ' itself.
                    Select Case tipo
                        Case "GAmministratore" : progettoCorrente.IDAmministratore = anela.ID : progettoCorrente.GUIDAmministratore = anela.GUID
                        Case "GProprietario" : progettoCorrente.IDProprietario = anela.ID : progettoCorrente.GUIDProprietario = anela.GUID
                        Case "GProprietario2" : progettoCorrente.IDProprietario2 = anela.ID : progettoCorrente.GUIDProprietario2 = anela.GUID
                        Case "GProprietario3" : progettoCorrente.IDProprietario3 = anela.ID : progettoCorrente.GUIDProprietario3 = anela.GUID
                        Case "GProprietario4" : progettoCorrente.IDProprietario4 = anela.ID : progettoCorrente.GUIDProprietario4 = anela.GUID
                        Case "GCommittente" : progettoCorrente.IDCommittente = anela.ID : progettoCorrente.GUIDCommittente = anela.GUID
                        Case "GCostruttore" : progettoCorrente.IDCostruttore = anela.ID : progettoCorrente.GUIDCostruttore = anela.GUID
                        Case "GProgettistaImpiantiTermici" : progettoCorrente.IDProgettistaImpiantiTermici = anela.ID : progettoCorrente.GUIDProgettistaImpiantiTermici = anela.GUID
                        Case "GProgettistaArchitettonico" : progettoCorrente.IDProgettistaArchitettonico = anela.ID : progettoCorrente.GUIDProgettistaArchitettonico = anela.GUID
                        Case "GProgettistaIlluminazione" : progettoCorrente.IDProgettistaIlluminazione = anela.ID : progettoCorrente.GUIDProgettistaIlluminazione = anela.GUID
                        Case "GDirettoreLavoriIsolamentoEdificio" : progettoCorrente.IDDirettoreLavoriIsolamentoEdificio = anela.ID : progettoCorrente.GUIDDirettoreLavoriIsolamentoEdificio = anela.GUID
                        Case "GDirettoreLavoriImpiantiTermici" : progettoCorrente.IDDirettoreLavoriImpiantiTermici = anela.ID : progettoCorrente.GUIDDirettoreLavoriImpiantiTermici = anela.GUID
                        Case "GDirettoreLavoriIlluminazione" : progettoCorrente.IDDirettoreLavoriIlluminazione = anela.ID : progettoCorrente.GUIDDirettoreLavoriIlluminazione = anela.GUID
                        Case "GDirettoreLavoriSistemaRicambioAria" : progettoCorrente.IDDirettoreLavoriSistemaRicambioAria = anela.ID : progettoCorrente.GUIDDirettoreLavoriSistemaRicambioAria = anela.GUID
                        Case "GProgettistaStrutture" : progettoCorrente.IDProgettistaStrutture = anela.ID : progettoCorrente.GUIDProgettistaStrutture = anela.GUID
                        Case "GProgettistaIsolamentoTermico" : progettoCorrente.IDProgettistaIsolamentoTermico = anela.ID : progettoCorrente.GUIDProgettistaIsolamentoTermico = anela.GUID
                        Case "GProgettistaSistemaRicambioAria" : progettoCorrente.IDProgettistaSistemaRicambioAria = anela.ID : progettoCorrente.GUIDProgettistaSistemaRicambioAria = anela.GUID
                        Case "GTecnicoCertificatore" : progettoCorrente.IDTecnicoCertificatore = anela.ID : progettoCorrente.GUIDTecnicoCertificatore = anela.GUID
                        Case "GTerzoResponsabile" : progettoCorrente.IDTerzoResponsabile = anela.ID : progettoCorrente.GUIDTerzoResponsabile = anela.GUID
                        Case "GResponsabile" : progettoCorrente.IdResponsabile = anela.ID : progettoCorrente.GUIDResponsabile = anela.GUID
                        Case "GNotaio" : progettoCorrente.IDNotaio = anela.ID : progettoCorrente.GUIDNotaio = anela.GUID
                    End Select
                End If
            End While

            xmlAnag.Close()
            xmlAnag.Dispose()

            dizTmp.Clear()
            dizTmp = Nothing

            ' Once the whole file has been read, the IDs on units and project are replaced with
            ' the IDs of the local records found through their GUIDs.
            ArmonizzaAnagrafiche(anagGen, progettoCorrente, pedificio)
        End If
    End Sub
    ''' <summary>
    ''' Linear search of the list by GUID. On a match, id receives that record's ID and the result
    ''' is True; otherwise id keeps its value and the result is False.
    ''' </summary>
    Private Function RecuperaAnagrafica(ByRef lista As Archivi.Elementi.clCollezione_Anagrafica, ByVal guid As String, ByRef id As Integer) As Boolean
        'cerco l'anagrafica 
        For Each a As Archivi.Elementi.clAnagrafica In lista
            If a.GUID = guid Then
                id = a.ID
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' For each role slot on each unit and on the project, an ID above 0 with a GUID set is
    ''' replaced by the ID of the local record with that GUID. Slots without an ID, or with no local
    ''' match, keep their value. idProg is shared, but it is read only after a successful lookup has
    ''' just set it.
    ''' </summary>
    Private Sub ArmonizzaAnagrafiche(ByVal anagGenColl As Archivi.Elementi.clCollezione_Anagrafica, ByVal progettoCorrente As Archivi.clProgetto, ByVal pEdificio As Archivi.Edificio.Edificio)

        Dim idProg As Integer = 0
        Dim anaEstratto As New Archivi.Elementi.clAnagrafica

        'Aggiorno le unità immobiliari
        For Each us As Archivi.Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari

            If us.Dati_Aggiuntivi.idAmministratore > 0 Then
                If Not IsNothing(us.Dati_Aggiuntivi.GUIDAmministratore) Then
                    If RecuperaAnagrafica(anagGenColl, us.Dati_Aggiuntivi.GUIDAmministratore, idProg) Then
                        us.Dati_Aggiuntivi.idAmministratore = idProg
                    End If
                End If
            End If
            If us.Dati_Aggiuntivi.IdProprietario > 0 Then
                If Not IsNothing(us.Dati_Aggiuntivi.GUIDProprietario) Then
                    If RecuperaAnagrafica(anagGenColl, us.Dati_Aggiuntivi.GUIDProprietario, idProg) Then
                        us.Dati_Aggiuntivi.IdProprietario = idProg
                    End If
                End If
            End If
            If us.Dati_Aggiuntivi.IdProprietario2 > 0 Then
                If Not IsNothing(us.Dati_Aggiuntivi.GUIDProprietario2) Then
                    If RecuperaAnagrafica(anagGenColl, us.Dati_Aggiuntivi.GUIDProprietario2, idProg) Then
                        us.Dati_Aggiuntivi.IdProprietario2 = idProg
                    End If
                End If
            End If
            If us.Dati_Aggiuntivi.IdProprietario3 > 0 Then
                If Not IsNothing(us.Dati_Aggiuntivi.GUIDProprietario3) Then
                    If RecuperaAnagrafica(anagGenColl, us.Dati_Aggiuntivi.GUIDProprietario3, idProg) Then
                        us.Dati_Aggiuntivi.IdProprietario3 = idProg
                    End If
                End If
            End If
            If us.Dati_Aggiuntivi.IdProprietario4 > 0 Then
                If Not IsNothing(us.Dati_Aggiuntivi.GUIDProprietario4) Then
                    If RecuperaAnagrafica(anagGenColl, us.Dati_Aggiuntivi.GUIDProprietario4, idProg) Then
                        us.Dati_Aggiuntivi.IdProprietario4 = idProg
                    End If
                End If
            End If
            If us.Dati_Aggiuntivi.IdResponsabile > 0 Then
                If Not IsNothing(us.Dati_Aggiuntivi.GUIDResponsabile) Then
                    If RecuperaAnagrafica(anagGenColl, us.Dati_Aggiuntivi.GUIDResponsabile, idProg) Then
                        us.Dati_Aggiuntivi.IdResponsabile = idProg
                    End If
                End If
            End If
            If us.Dati_Aggiuntivi.idTecnicoBlower > 0 Then
                If Not IsNothing(us.Dati_Aggiuntivi.GUIDTecnicoBlower) Then
                    If RecuperaAnagrafica(anagGenColl, us.Dati_Aggiuntivi.GUIDTecnicoBlower, idProg) Then
                        us.Dati_Aggiuntivi.idTecnicoBlower = idProg
                    End If
                End If
            End If
        Next

        If progettoCorrente.IDAmministratore > 0 Then If Not IsNothing(progettoCorrente.GUIDAmministratore) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDAmministratore, idProg) Then progettoCorrente.IDAmministratore = idProg
        If progettoCorrente.IDProprietario > 0 Then If Not IsNothing(progettoCorrente.GUIDProprietario) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProprietario, idProg) Then progettoCorrente.IDProprietario = idProg
        If progettoCorrente.IDProprietario2 > 0 Then If Not IsNothing(progettoCorrente.GUIDProprietario2) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProprietario2, idProg) Then progettoCorrente.IDProprietario2 = idProg
        If progettoCorrente.IDProprietario3 > 0 Then If Not IsNothing(progettoCorrente.GUIDProprietario3) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProprietario3, idProg) Then progettoCorrente.IDProprietario3 = idProg
        If progettoCorrente.IDProprietario4 > 0 Then If Not IsNothing(progettoCorrente.GUIDProprietario4) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProprietario4, idProg) Then progettoCorrente.IDProprietario4 = idProg
        If progettoCorrente.IDCommittente > 0 Then If Not IsNothing(progettoCorrente.GUIDCommittente) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDCommittente, idProg) Then progettoCorrente.IDCommittente = idProg
        If progettoCorrente.IDCostruttore > 0 Then If Not IsNothing(progettoCorrente.GUIDCostruttore) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDCostruttore, idProg) Then progettoCorrente.IDCostruttore = idProg
        If progettoCorrente.IDProgettistaImpiantiTermici > 0 Then If Not IsNothing(progettoCorrente.GUIDProgettistaImpiantiTermici) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProgettistaImpiantiTermici, idProg) Then progettoCorrente.IDProgettistaImpiantiTermici = idProg
        If progettoCorrente.IDProgettistaArchitettonico > 0 Then If Not IsNothing(progettoCorrente.GUIDProgettistaArchitettonico) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProgettistaArchitettonico, idProg) Then progettoCorrente.IDProgettistaArchitettonico = idProg
        If progettoCorrente.IDProgettistaIlluminazione > 0 Then If Not IsNothing(progettoCorrente.GUIDProgettistaIlluminazione) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProgettistaIlluminazione, idProg) Then progettoCorrente.IDProgettistaIlluminazione = idProg
        If progettoCorrente.IDDirettoreLavoriIsolamentoEdificio > 0 Then If Not IsNothing(progettoCorrente.GUIDDirettoreLavoriIsolamentoEdificio) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDDirettoreLavoriIsolamentoEdificio, idProg) Then progettoCorrente.IDDirettoreLavoriIsolamentoEdificio = idProg
        If progettoCorrente.IDDirettoreLavoriImpiantiTermici > 0 Then If Not IsNothing(progettoCorrente.GUIDDirettoreLavoriImpiantiTermici) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDDirettoreLavoriImpiantiTermici, idProg) Then progettoCorrente.IDDirettoreLavoriImpiantiTermici = idProg
        If progettoCorrente.IDDirettoreLavoriIlluminazione > 0 Then If Not IsNothing(progettoCorrente.GUIDDirettoreLavoriIlluminazione) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDDirettoreLavoriIlluminazione, idProg) Then progettoCorrente.IDDirettoreLavoriIlluminazione = idProg
        If progettoCorrente.IDDirettoreLavoriSistemaRicambioAria > 0 Then If Not IsNothing(progettoCorrente.GUIDDirettoreLavoriSistemaRicambioAria) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDDirettoreLavoriSistemaRicambioAria, idProg) Then progettoCorrente.IDDirettoreLavoriSistemaRicambioAria = idProg
        If progettoCorrente.IDProgettistaStrutture > 0 Then If Not IsNothing(progettoCorrente.GUIDProgettistaStrutture) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProgettistaStrutture, idProg) Then progettoCorrente.IDProgettistaStrutture = idProg
        If progettoCorrente.IDProgettistaIsolamentoTermico > 0 Then If Not IsNothing(progettoCorrente.GUIDProgettistaIsolamentoTermico) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProgettistaIsolamentoTermico, idProg) Then progettoCorrente.IDProgettistaIsolamentoTermico = idProg
        If progettoCorrente.IDProgettistaSistemaRicambioAria > 0 Then If Not IsNothing(progettoCorrente.GUIDProgettistaSistemaRicambioAria) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDProgettistaSistemaRicambioAria, idProg) Then progettoCorrente.IDProgettistaSistemaRicambioAria = idProg
        If progettoCorrente.IDTecnicoCertificatore > 0 Then If Not IsNothing(progettoCorrente.GUIDTecnicoCertificatore) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDTecnicoCertificatore, idProg) Then progettoCorrente.IDTecnicoCertificatore = idProg
        If progettoCorrente.IDTerzoResponsabile > 0 Then If Not IsNothing(progettoCorrente.GUIDTerzoResponsabile) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDTerzoResponsabile, idProg) Then progettoCorrente.IDTerzoResponsabile = idProg
        If progettoCorrente.IDNotaio > 0 Then If Not IsNothing(progettoCorrente.GUIDNotaio) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDNotaio, idProg) Then progettoCorrente.IDNotaio = idProg
        If progettoCorrente.IdResponsabile > 0 Then If Not IsNothing(progettoCorrente.GUIDResponsabile) Then If RecuperaAnagrafica(anagGenColl, progettoCorrente.GUIDResponsabile, idProg) Then progettoCorrente.IdResponsabile = idProg

    End Sub

    ''' <summary>
    ''' Finds the building that receives units. A building picked in cmbEdificio (index above 0)
    ''' takes precedence, matched by GUID. Otherwise nomeEdificio is matched by name, and an empty
    ''' name means the first building. Returns Nothing when nothing matches.
    ''' </summary>
    Public Function GetEdificio(ByVal nomeEdificio As String) As Archivi.Contabilizzazione.Edificio
        On Error Resume Next
        Dim centraleTmp As Archivi.Contabilizzazione.Edificio = Nothing
        If Me.cmbEdificio.SelectedIndex > 0 Then
            Dim guid As String = DirectCast(Me.cmbEdificio.SelectedItem, Archivi.Contabilizzazione.Edificio).GUID
            For Each ed As Archivi.Contabilizzazione.Edificio In Globale.ilCondo.Edifici
                If ed.GUID = guid Then centraleTmp = ed : Exit For
            Next
        Else
            If nomeEdificio <> "" Then
                For Each ed As Archivi.Contabilizzazione.Edificio In Globale.ilCondo.Edifici
                    If ed.Nome = nomeEdificio Then centraleTmp = ed : Exit For
                Next
            Else
                centraleTmp = Globale.ilCondo.Edifici(0)
            End If
        End If
        Return centraleTmp
    End Function

    ''' <summary>
    ''' Shows the progress panel over the whole control, with the bar at zero and a maximum of 8. It
    ''' then centres the bar and places the full-width label just above it.
    ''' </summary>
    Private Sub Progress_Accendi()
        On Error Resume Next
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Maximum = 8
        Me.PanelProgress.Dock = DockStyle.Fill
        Me.PanelProgress.BringToFront()
        Me.PanelProgress.Visible = True

        'spostamento:
        Me.ProgressBar1.Left = CInt(Me.PanelProgress.Width / 2 - Me.ProgressBar1.Width / 2)
        ' Centring: a panel 600 by 400 with a bar 200 by 20 puts the bar at left 200 and top 190,
        ' and the label's top at 190 minus its own height.
        Me.ProgressBar1.Top = CInt(Me.PanelProgress.Height / 2 - Me.ProgressBar1.Height / 2)

        lblProgress.Left = 0
        lblProgress.Width = Me.PanelProgress.Width
        lblProgress.Top = Me.ProgressBar1.Top - Me.lblProgress.Height
    End Sub

    ''' <summary>
    ''' Hides the progress panel; both import methods call it before showing their summary message.
    ''' </summary>
    Private Sub Progress_Spegni()
        Me.PanelProgress.Visible = False
    End Sub

    ''' <summary>
    ''' Lets the host preset the millesimi path, which Registra and Crea then use.
    ''' </summary>
    Public Sub SettaFile(ByVal nomefile As String)
        Me.txtNomeFileMillesimi.Text = nomefile
    End Sub

    ''' <summary>
    ''' Custom button 2 and a double click both open the file dialog for the millesimi box.
    ''' </summary>
    Private Sub txtNomeFileMillesimi_ButtonCustom2Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomeFileMillesimi.ButtonCustom2Click
        Me.ChiediFile(Me.txtNomeFileMillesimi)
    End Sub

    ''' <summary>
    ''' Clears the millesimi path; an empty path makes ImportaRelXCerX use the preventivo archive
    ''' for millesimi too.
    ''' </summary>
    Private Sub txtNomeFileMillesimi_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeFileMillesimi.ButtonCustomClick
        Me.txtNomeFileMillesimi.Text = ""
    End Sub

    Private Sub txtNomeFileMillesimi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomeFileMillesimi.DoubleClick
        Me.ChiediFile(Me.txtNomeFileMillesimi)
    End Sub
End Class
End Namespace
