' Checks an energy performance certificate being edited in this control against the project's
' calculation results and against the page fields held in istanzaAPE, and reports what is missing
' or out of range. The single async method first reads global project state (ClGlobal.prog,
' ClGlobal.edificio, ClGlobal.folderTemp) to choose which unit's output XML and improvement
' scenarios apply. It then runs building-level checks on scenarios, thermal bridges, transport,
' hot water, structures and cadastral subunits, and after that walks pages 1 to 4, the registry
' page and the extra page. Each failed check adds an APE_Validazione_Errore to the list for its
' page, keyed by the id of the field it concerns, while a few conditions only raise flags. On
' request the whole result is sent as JSON to the script hosted in WebView21, and two booleans are
' returned; the method relies on the calculation files and the report database being present in
' folderTemp, and it fills the control's disps cache.
Imports devDept.Eyeshot.Translators
Imports System.Data.SqlServerCe
Imports System.Text
Imports System.IO
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Benchmark
Imports devDept.Serialization
Imports devDept.Eyeshot
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Imports Syncfusion.Diagram.Windows.Diagram
Imports Syncfusion.Diagram.Base
Imports TXTextControl
Imports Microsoft.VisualBasic.FileIO
Imports Syncfusion.Windows.Forms
Imports Microsoft.Win32
Imports System.Threading
Imports System.Xml.Serialization

Partial Public Class ctrApeHtml
    Inherits UserControl

    ''' <summary>
    ''' Returns a two-element array. Index 0 is true when any page list or the external list holds
    ''' an error; index 1 is true when a payback-time flag or the registry flag is set. When invia
    ''' is true the errors are also pushed to the page through its valida script. When invia is
    ''' false the method never reaches an Await, so its task completes synchronously.
    ''' </summary>
    Public Async Function valida(ByVal invia As Boolean) As Threading.Tasks.Task(Of Boolean())
        ' Accumulates everything found: one list per page (ErroriPagina1 to ErroriPagina4,
        ' ErroriPaginaAnag, ErroriPaginaExtra), ErroriEsterni for problems fixed outside the form,
        ' and the TR0, TR99 and registry flags with their name lists. The object is serialized
        ' whole at the end, so any member added to it also reaches the script.
        Dim erroriTrovati As APE_Validazione = New APE_Validazione()

        ' Two Lombardy flags coexist: isLombardia compares the municipality's region ID, while
        ' lombardia reads prog.IsLombardia. They are used in different checks (the identification
        ' code and the subalterno rule use isLombardia; transport counting, certifier fields and
        ' text caps use lombardia), so changing how one is computed does not change the other.
        Dim isLombardia As Boolean = ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.LOMBARDIA
        Dim lombardia As Boolean = ClGlobal.prog.IsLombardia
        Dim emiliaromagna As Boolean = ClGlobal.prog.IsEmiliaRomagna
        ' isbolzano is true for the whole Trentino-Alto Adige region, so it covers provinces TN
        ' and BZ alike, while isBZ and isTN below look only at the province code.
        Dim isbolzano As Boolean = ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.TRENTINO_ALTO_ADIGE
        ' True only when the region ID equals E_ID_REGIONE.Calabria; no other region is compared
        ' on this line.
        Dim CalabriaSicilia As Boolean = ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.Calabria
        Dim isVeneto As Boolean = ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.VENETO
        Dim puglia As Boolean = ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.PUGLIA
        ' Leg90 selects the AQE model family (AQE or AQE_ER). Many checks below split on it, and
        ' Emilia-Romagna frequently takes the opposite branch from the other regions.
        Dim Leg90 As Boolean = Me.qualeModello = E_QUALEMODELLO.AQE OrElse Me.qualeModello = E_QUALEMODELLO.AQE_ER
        Dim isBZ As Boolean = ClGlobal.prog.istanzaComune.Provincia = "BZ"
        Dim isTN As Boolean = ClGlobal.prog.istanzaComune.Provincia = "TN"
        ' When the control's GUID equals the building's GUID the certificate covers the whole
        ' building: the first unit becomes the reference, hot water is checked on every unit, and
        ' every transport machine counts whatever its unit list says.
        Dim isStessoEd As Boolean = ClGlobal.edificio.GUID = Me.GUID
        Dim unitaImmobiliare As Archivi.Edificio.UnitàImmobiliare
        ' For a single-unit certificate the unit is looked up by the control's GUID and may come
        ' back as Nothing when no unit matches; the hot-water check below tests for that. In
        ' Lombardy this value is replaced a few steps later.
        If isStessoEd Then unitaImmobiliare = ClGlobal.edificio.UnitàImmobiliari(0) Else unitaImmobiliare = ClGlobal.edificio.UnitàImmobiliari.Find(Me.GUID)

        ' Both the Trentino-Alto Adige region flag and the BZ province flag lead here, so projects
        ' in province TN also need a building photo.
        If isBZ OrElse isbolzano Then
            ' The photo counts as missing when its name is empty or when no file of that name
            ' exists under folderTemp. The error goes to ErroriEsterni because it is fixed in
            ' another menu, not on these pages.
            If ClGlobal.prog.Immagine = "" OrElse File.Exists(IO.Path.Combine(ClGlobal.folderTemp, ClGlobal.prog.Immagine)) = False Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Immagine dell'edificio", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Non hai caricato la foto nel menu Relazione o il file non è accessibile. Controlla e inserisci l'immagini per l'edificio oggetto di calcolo"))
        End If

        ' outputXML holds the calculated results for the current state. Its Ep_gl_nren is the
        ' benchmark for every scenario below, and its Classificazione drives the school-code
        ' requirement on page 1.
        Dim outputXML As clCertificazione_OUTPUT
        Dim QualeCosa As ClGlobal.E_COSA_CALCOLO
        ' QualeCosa goes through ClGlobal.OutputXML_IMPIANTO_ParametriDefault before it reaches
        ' the constructor, so that call has to stay ahead of the creation of outputXML.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(QualeCosa)
        ' Results are read under the building GUID only when heating is centralised and the
        ' building has exactly one unit; in every other case, centralised or not, the control's
        ' own GUID is used. With centralised heating and three units, for example, Me.GUID is
        ' passed to the constructor.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                outputXML = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", QualeCosa, False)
            Else
                outputXML = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, Me.GUID, False, False, False, False, "", QualeCosa, False)
            End If
        Else
            outputXML = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, Me.GUID, False, False, False, False, "", QualeCosa, False)
        End If

        ' Loads the stored results into outputXML; nothing below reads Ep_gl_nren or
        ' Classificazione before this call has run.
        outputXML.CaricaDaXML()

        Dim scenari As Scenari = Nothing
        ' guidUnitaAttivaPerRec names the unit whose scenarios are checked and, in Lombardy, the
        ' unit a transport machine must list to be counted. Outside Lombardy it follows the same
        ' single-unit rule used for outputXML above.
        Dim guidUnitaAttivaPerRec As String
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
            guidUnitaAttivaPerRec = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        Else
            guidUnitaAttivaPerRec = Me.GUID
        End If

        ' Lombardy takes the unit from the last GUID recorded by the CENED export module instead
        ' of the control's GUID. Centralised heating then points the scenarios at the building
        ' GUID, otherwise at that unit when it is found; when it is not found the value chosen
        ' above stays.
        If ClGlobal.prog.IsLombardia Then
            unitaImmobiliare = ClGlobal.edificio.UnitàImmobiliari.Find(CENED20.ClCENED_Plus_2_0.GetLastGUID())
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                guidUnitaAttivaPerRec = ClGlobal.edificio.GUID
            ElseIf Not IsNothing(unitaImmobiliare) Then
                guidUnitaAttivaPerRec = unitaImmobiliare.GUID
            End If
            ' A single-unit export overrides the centralised case: with EsportaSoloUI set and the
            ' unit found, the unit GUID wins even when the building GUID was just assigned.
            If CENED20.ClCENED_Plus_2_0.EsportaSoloUI AndAlso Not IsNothing(unitaImmobiliare) Then guidUnitaAttivaPerRec = unitaImmobiliare.GUID

        End If

        ' Scenarios are read for the chosen GUID from the files in folderTemp; they are inspected
        ' only when the model is not an AQE one.
        scenari = clDati_Confronta.CercaScenariScelti_Legge90(guidUnitaAttivaPerRec, ClGlobal.folderTemp)
        Dim els As StringBuilder = New StringBuilder

        If Leg90 = False AndAlso scenari.Count > 0 Then

            ' Each scenario is checked against the current state. Unassigned scenarios are
            ' skipped, uncalculated ones add one error each, and calculated ones are compared
            ' numerically with outputXML.
            For i As Integer = 0 To scenari.Count - 1
                'qui va gestita anche la eventuale condizione di scenario che è pari alla sola impiantistica o parametri invarianti (ossia non option), ma ne facciamo a meno
                If scenari(i).TipoDiIntervento = Scenario.E_TIPO_REN.NONASSEGNATO Then Continue For
                ' An empty ClasseGLOBALE2 is taken as the sign that the scenario was never
                ' calculated, so its energy values are not compared at all.
                If String.IsNullOrEmpty(scenari(i).ClasseGLOBALE2) Then
                    'qui bisogna dare errore di validazione esterna che indicano scenari non calcolati
                    erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Raccomandazioni", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "L'intervento " & scenari(i).Descrizione & " non è stato calcolato, torna nel menu Raccomandazioni ed esegui il calcolo"))
                Else
                    ' Both indexes are rounded to two decimals before comparing. 85.004
                    ' against 85.001 gives 85.00 on both sides and adds an error.
                    If Math.Round(scenari(i).EpTot2, 2) >= Math.Round(outputXML.Ep_gl_nren, 2) Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Raccomandazioni", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "L'Epgl,nren dell'intervento " & scenari(i).Descrizione & " è superiore o uguale a quello dello stato di fatto. Ritorna nel menu Raccomandazioni e controlla di aver modellato e calcolato correttamente l'intervento. Devi sempre proporre interventi che abbassano il valore numerico dell’Indice di prestazione non rinnovabile"))
                    ' Payback times are rounded to one decimal and only raise flags, which feed
                    ' the second returned value rather than the error lists. A time of 0.04 rounds
                    ' to 0.0 and sets ErroreTR0; 99.96 rounds to 100.0 and sets ErroreTR99. Each
                    ' hit also records the scenario's printable description, and Lombardy skips
                    ' both tests.
                    If Not ClGlobal.prog.IsLombardia AndAlso Math.Round(scenari(i).TempoAmmortamento_numerico, 1) <= 0 Then erroriTrovati.ErroreTR0 = True : erroriTrovati.NomeTR0.Add(scenari(i).DescrizionePerStampa)
                    ' Exactly 100 and anything above it are treated alike; the two ranges do not
                    ' overlap, so one scenario can set at most one of the two flags.
                    If Not ClGlobal.prog.IsLombardia AndAlso Math.Round(scenari(i).TempoAmmortamento_numerico, 1) >= 100 Then erroriTrovati.ErroreTR99 = True : erroriTrovati.NomeTR99.Add(scenari(i).DescrizionePerStampa)
                End If
            Next
        End If

        ' disps is cached on the control: it is read from the report database only when it is not
        ' loaded yet or is empty, so later calls reuse the same collection. A database that yields
        ' no dispersions is read again on every call.
        If IsNothing(disps) OrElse disps.Count = 0 Then
            ' connp starts as Nothing and is handed to ApriConnessione, which opens the current
            ' report database in folderTemp; the same connection serves the read and is then
            ' closed by ChiudiDB.
            Dim connp As SqlCeConnection = Nothing
            Archivi.clHelperDBSqlCE.ApriConnessione(connp, Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp), False)
            disps = New clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
            disps.RetrieveFromDB_TutteLeDispersioni(connp)
            Archivi.clHelperDBSqlCE.ChiudiDB(connp)
        End If

        'se ci sono due o più zone che hanno ponti termici in comune, e se uno di questi ha una lunghezza nulla
        'allora non faccio la validazione Bug 128)
        For i As Integer = 0 To ClGlobal.prog.IstanzaProprieta.gb_numZone - 1

            ' Zone IDs start at 1 while the loop counter starts at 0: with gb_numZone = 3 the loop
            ' checks IDs 1, 2 and 3. Dispersions whose IDZona lies outside that range are never
            ' examined.
            Dim idZona As Integer = i + 1
            Dim listaTemp As New List(Of clDispersione_11300)
            ' Only the dispersions of the current zone are kept; the list created on the line
            ' above is replaced by this query result.
            listaTemp = disps.Where(Function(x) x.IDZona = idZona).ToList()

            For k As Integer = 0 To listaTemp.Count - 1
                ' A net area of exactly zero is reported as a zero-length thermal bridge, one
                ' error per dispersion, with no filter on the kind of dispersion.
                If listaTemp.Item(k).AreaNetta = 0 Then
                    erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Ponti termici con lunghezza nulla", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Il ponte termico " & listaTemp.Item(k).nome & " ha lunghezza nulla, correggi"))
                End If
            Next
        Next

        'controllo sul trasporto 
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
            ' contatoreTrasporto counts the transport machines of all four kinds that belong to
            ' this certificate. The power and trip checks apply to every machine in the building,
            ' not only to the counted ones.
            Dim contatoreTrasporto As Integer = 0
            'vuol dire che c'è un impianto di trasporto, verifico quindi che ci sia almeno una scala mobile o un sollevatore
            If ClGlobal.edificio.Trasporto_ScaleMobili.Count > 0 Then

                For i As Integer = 0 To ClGlobal.edificio.Trasporto_ScaleMobili.Count - 1
                    Dim scala As Archivi.ScalaMobile = ClGlobal.edificio.Trasporto_ScaleMobili(i)
                    ' Escalator power of exactly zero is reported even for machines that belong to
                    ' other units, because this check is not filtered by GUID_UI.
                    If scala.Potenza = 0 Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Potenza scala mobile", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Non hai indicato la potenza per l'impianto di trasporto " & scala.Nome & ". Torna nel menu Impianto, completa i dati mancanti e riesegui il calcolo prima di esportare l'attestato"))

                    If lombardia Then
                        ' GUID_UI holds unit GUIDs separated by "|", and a machine counts when one
                        ' element equals the reference GUID exactly. For GUID_UI "A|B" and
                        ' reference "B" the machine counts; a partial match such as "B1" against
                        ' "B" does not. Lombardy compares with guidUnitaAttivaPerRec, and a
                        ' whole-building certificate counts every machine.
                        If scala.GUID_UI.Split("|").Contains(guidUnitaAttivaPerRec) OrElse isStessoEd Then contatoreTrasporto += 1
                    Else
                        ' Outside Lombardy the control's own GUID is the reference, even when
                        ' centralised heating pointed outputXML at the building.
                        If scala.GUID_UI.Split("|").Contains(Me.GUID) OrElse isStessoEd Then contatoreTrasporto += 1
                    End If
                Next

            End If
            If ClGlobal.edificio.Trasporto_Ascensori.Count > 0 Then

                For i As Integer = 0 To ClGlobal.edificio.Trasporto_Ascensori.Count - 1
                    Dim ascensore As Archivi.Ascensore = ClGlobal.edificio.Trasporto_Ascensori(i)
                    ' Lifts are checked for power and also for daily trips (Cd_input); a lift with
                    ' both at zero adds two separate errors.
                    If ascensore.Potenza = 0 Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Potenza ascensore", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Non hai indicato la potenza per l'impianto di trasporto " & ascensore.Nome & ". Torna nel menu Impianto, completa i dati mancanti e riesegui il calcolo prima di esportare l'attestato"))
                    If ascensore.Cd_input = 0 Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Corse giornaliere", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Non hai indicato correttamente il numero di corse giornaliere per l'impianto di trasporto " & ascensore.Nome & ". Torna nel menu Impianto, completa i dati mancanti e riesegui il calcolo prima di esportare l'attestato"))

                    If lombardia Then
                        If ascensore.GUID_UI.Split("|").Contains(guidUnitaAttivaPerRec) OrElse isStessoEd Then contatoreTrasporto += 1
                    Else
                        If ascensore.GUID_UI.Split("|").Contains(Me.GUID) OrElse isStessoEd Then contatoreTrasporto += 1
                    End If
                Next

            End If

            ' Goods lifts only contribute to the count; no power or trip check is made on them
            ' here.
            If ClGlobal.edificio.Trasporto_MontaCarichi.Count > 0 Then

                For i As Integer = 0 To ClGlobal.edificio.Trasporto_MontaCarichi.Count - 1
                    Dim sollevatore As Archivi.MontaCarico = ClGlobal.edificio.Trasporto_MontaCarichi(i)
                    If lombardia Then
                        If sollevatore.GUID_UI.Split("|").Contains(guidUnitaAttivaPerRec) OrElse isStessoEd Then contatoreTrasporto += 1
                    Else
                        If sollevatore.GUID_UI.Split("|").Contains(Me.GUID) OrElse isStessoEd Then contatoreTrasporto += 1
                    End If

                Next

            End If
            ' Stair lifts, like goods lifts, only add to contatoreTrasporto.
            If ClGlobal.edificio.Trasporto_MontaScale.Count > 0 Then
                For i As Integer = 0 To ClGlobal.edificio.Trasporto_MontaScale.Count - 1
                    Dim sollevatore As Archivi.MontaScala = ClGlobal.edificio.Trasporto_MontaScale(i)

                    If lombardia Then
                        If sollevatore.GUID_UI.Split("|").Contains(guidUnitaAttivaPerRec) OrElse isStessoEd Then contatoreTrasporto += 1
                    Else
                        If sollevatore.GUID_UI.Split("|").Contains(Me.GUID) OrElse isStessoEd Then contatoreTrasporto += 1
                    End If
                Next
            End If
            ' One error is added when transport is active and no machine of any kind matched;
            ' machines that exist but belong only to other units lead here as well.
            If contatoreTrasporto = 0 Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Nessun sistema di trasporto associato", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Hai attivato il servizio di trasporto ma non hai definito nessun ascensore o scala mobile. Il calcolo del servizio di trasporto non è quindi stato svolto. Torna nel menu Impianto, completa i dati mancanti e riesegui il calcolo prima di esportare l'attestato"))
        End If

        ' The hot-water check runs only when the project has an ACS system; residential units
        ' without ACS are then reported.
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then

            ' A whole-building certificate reports each residential unit without ACS separately,
            ' naming it. A single-unit certificate checks only unitaImmobiliare, and nothing at
            ' all when that is Nothing.
            If isStessoEd Then
                For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

                    If ClGlobal.edificio.UnitàImmobiliari(i).E_Residenziale(ClGlobal.prog) AndAlso ClGlobal.edificio.UnitàImmobiliari(i).ACSassente(ClGlobal.prog) Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Unità immobiliare", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "La destinazione d'uso dell'unità " & ClGlobal.edificio.UnitàImmobiliari(i).Nome & " è residenziale ma non hai inserito l'impianto di ACS. Attiva il servizio di ACS nel menù Zone e poi completa l'impianto nel menù Impianto"))

                Next
            Else
                ' In Lombardy unitaImmobiliare is the unit found from the last export GUID, not
                ' the one found from the control's GUID.
                If IsNothing(unitaImmobiliare) = False AndAlso unitaImmobiliare.E_Residenziale(ClGlobal.prog) AndAlso unitaImmobiliare.ACSassente(ClGlobal.prog) Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Unità immobiliare", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "La destinazione d'uso è residenziale ma non hai inserito l'impianto di ACS. Attiva il servizio di ACS nel menù Zone e poi completa l'impianto nel menù Impianto"))
            End If

        End If

        ' The structure and hot-water plant checks run only when isEsteso returns True.
        If Me.isEsteso() = True Then

            For i As Integer = 0 To ClGlobal.prog.IstanzaProprieta.gb_Strutture.Count() - 1
                ' Only structures of Tipo 1 or 10 are examined, and those with TipoOpaca 4 are
                ' left out.
                If (ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).Tipo = 1 Or ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).Tipo = 10) And (Not ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).TipoOpaca = 4) Then
                    Dim tempOpaca As New Archivi.Elementi.Opaca
                    ' Each qualifying structure is loaded in full from the report database by its
                    ' id, so that its layers are available for the count below.
                    tempOpaca.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp), ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).id, False, Nothing)

                    ' A structure is valid when at least one layer that is not an air gap has a
                    ' thermal resistance above zero after rounding to four decimals. A layer with
                    ' R = 0.00004 rounds to 0.0000 and does not count, while one with R = 0.0002
                    ' does.
                    Dim contatoreMat As Integer = 0
                    For k As Integer = 0 To tempOpaca.Materiali.Count - 1
                        If tempOpaca.Materiali(k).Tipo <> Archivi.Elementi.Materiale.E_TIPO_MATERIALE.INTERCAPEDINE Then
                            If Math.Round(tempOpaca.Materiali(k).R, 4) > 0 Then contatoreMat += 1
                        End If
                    Next

                    ' One error per structure whose non-air-gap layers all have zero resistance; a
                    ' structure with no layers at all also ends here.
                    If contatoreMat = 0 Then erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Stratigrafia non valida", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Struttura :" & tempOpaca.Nome & " non ha una stratigrafia valida. Se l´intera struttura è composta da materiali con resistenza termica nulla eliminare la struttura dal menu Strutture"))

                End If
            Next

            ' With hot water active, the building must have at least one active central plant for
            ' the "STATODIFATTO" key; otherwise a single error is added.
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 = False AndAlso ClGlobal.edificio.Get_CentraliTermiche_Attive_W(ClGlobal.prog, "STATODIFATTO").Count = 0 Then
                erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Servizio ACS", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Il servizio di Acqua Calda Sanitaria è attivo ma manca l'impianto"))
            End If
        End If

        If (lombardia) Then
            ' Only a whole-building Lombardy export requires a subalterno on every unit.
            If CENED20.ClCENED_Plus_2_0.EsportaSoloUI = False Then
                For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count() - 1
                    ' The first unit without a subalterno adds one error and Exit For stops the
                    ' scan, so the message appears at most once however many units lack it.
                    If String.IsNullOrEmpty(ClGlobal.edificio.UnitàImmobiliari(i).Dati_Aggiuntivi.Subalterno) Then
                        erroriTrovati.ErroriEsterni.Add(New APE_Validazione_Errore("Numero subalterno", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_ESTERNA, "Non hai inserito il dato del subalterno di alcune unità immobiliari. Torna nel menù zone e controlla di aver compilato i dati catastali correttamente per ciascuna unità immobiliare"))
                        Exit For
                    End If
                Next
            End If
        End If

        '---Se l'istanzaAPE.generali non è nulla, allora ho dai valori da controllare, altrimenti no!---
        If Not IsNothing(Me.istanzaAPE.generali) Then
            ' codiceIdentificativo is required only when the municipality's region ID is Lombardy;
            ' Nothing or an empty string adds NON_COMPILATO.
            If isLombardia Then
                If IsNothing(Me.istanzaAPE.generali.codiceIdentificativo) OrElse Me.istanzaAPE.generali.codiceIdentificativo = "" Then
                    erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("codiceIdentificativo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                ' carNonAmmessi is filled by EsistonoCaratteriVietati and shown in the message.
                ' The character check runs even after a missing-code error, so this one field can
                ' collect two errors.
                Dim carNonAmmessi As String = ""
                If Strumenti.ControlliStringhe.EsistonoCaratteriVietati(Me.istanzaAPE.generali.codiceIdentificativo, carNonAmmessi) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("codiceIdentificativo", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il carattere " & carNonAmmessi & " non è ammesso"))
            End If
            ' validoFino is required outside Lombardy (project flag) and outside province TN; a
            ' date earlier than the year 1900 counts as not filled in.
            If Not lombardia AndAlso Not isTN AndAlso (IsNothing(Me.istanzaAPE.generali.validoFino) OrElse Me.istanzaAPE.generali.validoFino < New Date(1900, 1, 1)) Then
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("validoFino", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            End If
        End If


        ' Page 1 checks run only when pagina1 exists; every error found here goes to ErroriPagina1
        ' under the id of the field to highlight.
        If Not IsNothing(Me.istanzaAPE.pagina1) Then

            'If No Aut, No Cen, No Gup
            If Me.istanzaAPE.pagina1.Aut = False AndAlso Me.istanzaAPE.pagina1.Cen = False AndAlso Me.istanzaAPE.pagina1.Gup = False Then
                ' With none of Aut, Cen and Gup ticked, all three boxes get an error so the page
                ' can mark each of them.
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("Cenck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("Autck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("Gupck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            End If

            ' A Lombardy single-unit export cannot declare a group of units; Gup being ticked is
            ' enough to raise it, whatever the other two boxes say.
            If ClGlobal.prog.IsLombardia AndAlso CENED20.ClCENED_Plus_2_0.EsportaSoloUI AndAlso Me.istanzaAPE.pagina1.Gup Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("Gupck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, "L'oggetto dell'attestato non può essere 'Gruppo di unità immobiliari' nel caso di calcolo di singola unità"))

            ' nUnitaImm must be a number. IsNumeric already rejects an empty string, so an empty
            ' value errs before the Trim test is reached.
            If IsNothing(Me.istanzaAPE.pagina1.nUnitaImm) OrElse Not IsNumeric(Me.istanzaAPE.pagina1.nUnitaImm) OrElse Me.istanzaAPE.pagina1.nUnitaImm.Trim() = "" Then
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("nUnitaImm", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            End If

            ' At least one of the six reasons for the certificate must be ticked; with none, each
            ' of the six boxes gets its own error.
            If Me.istanzaAPE.pagina1.nuovaCostruzione = False AndAlso Me.istanzaAPE.pagina1.passaggioProp = False AndAlso Me.istanzaAPE.pagina1.locazione = False AndAlso Me.istanzaAPE.pagina1.ristruttImp = False AndAlso Me.istanzaAPE.pagina1.riqEner = False AndAlso Me.istanzaAPE.pagina1.altro = False Then
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("nuovaCostruzioneck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("passaggioPropck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("locazioneck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("ristruttImpck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("riqEnerck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("altrock", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            End If

            ' Ticking "altro" makes altroStr mandatory, and a value made only of spaces counts as
            ' empty.
            If Me.istanzaAPE.pagina1.altro = True Then
                If IsNothing(Me.istanzaAPE.pagina1.altroStr) OrElse Me.istanzaAPE.pagina1.altroStr.Trim() = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("altroStr", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            End If

            If IsNothing(Me.istanzaAPE.pagina1.IndirizzoEdificio) OrElse Me.istanzaAPE.pagina1.IndirizzoEdificio.Trim() = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("IndirizzoEdificio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            If IsNothing(Me.istanzaAPE.pagina1.NCivico) OrElse Me.istanzaAPE.pagina1.NCivico.Trim() = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("NCivico", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            ' In Puglia the floor, when given, must be numeric; a floor that is Nothing is not
            ' reported.
            If Not IsNothing(Me.istanzaAPE.pagina1.nPiano) AndAlso puglia AndAlso Not IsNumeric(Me.istanzaAPE.pagina1.nPiano) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("nPiano", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            ' Coordinates are checked in layers: empty, non-numeric, decimal count, then regional
            ' bounds. An empty latitude collects both the NON_COMPILATO and the
            ' VALORE_TROPPO_PICCOLO error, because IsNumeric rejects an empty string.
            If IsNothing(Me.istanzaAPE.pagina1.CoordinateGISLat) OrElse Me.istanzaAPE.pagina1.CoordinateGISLat.Trim() = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CoordinateGISLat", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            If IsNothing(Me.istanzaAPE.pagina1.CoordinateGISLat) OrElse Not IsNumeric(Me.istanzaAPE.pagina1.CoordinateGISLat) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CoordinateGISLat", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, "Non hai compilato la latitudine"))
            If IsNothing(Me.istanzaAPE.pagina1.CoordinateGISLon) OrElse Not IsNumeric(Me.istanzaAPE.pagina1.CoordinateGISLon) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CoordinateGISLon", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, "Non hai compilato la longitudine"))
            ' The count returned by CountCharsAfter for '.' must be exactly 6; any other count
            ' adds VALORE_TROPPO_GRANDE with the six-decimals message, independent of the
            ' emptiness and numeric tests.
            If IsNothing(Me.istanzaAPE.pagina1.CoordinateGISLat) = False AndAlso CountCharsAfter(Me.istanzaAPE.pagina1.CoordinateGISLat, "."c) <> 6 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CoordinateGISLat", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammesse solo 6 cifre decimali"))
            If IsNothing(Me.istanzaAPE.pagina1.CoordinateGISLon) OrElse Me.istanzaAPE.pagina1.CoordinateGISLon.Trim() = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CoordinateGISLon", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            If IsNothing(Me.istanzaAPE.pagina1.CoordinateGISLon) = False AndAlso CountCharsAfter(Me.istanzaAPE.pagina1.CoordinateGISLon, "."c) <> 6 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CoordinateGISLon", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammesse solo 6 cifre decimali"))
            ' Bounds are checked only for numeric values. Val reads the number with '.' as decimal
            ' separator whatever the system culture, and IsLatitudineNeiLimiti_Regione decides
            ' using both the region ID and the province.
            If IsNothing(Me.istanzaAPE.pagina1.CoordinateGISLat) = False AndAlso IsNumeric(Me.istanzaAPE.pagina1.CoordinateGISLat) Then
                If Archivi.Elementi.Comune.IsLatitudineNeiLimiti_Regione(Val(Me.istanzaAPE.pagina1.CoordinateGISLat), ClGlobal.prog.istanzaComune.IDRegione, ClGlobal.prog.istanzaComune.Provincia) = False Then _
                    erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CoordinateGISLat", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Latitudine fuori dai limiti regionali"))
            End If
            ' Longitude follows the same path as latitude, with its own bounds method.
            If IsNothing(Me.istanzaAPE.pagina1.CoordinateGISLon) = False AndAlso IsNumeric(Me.istanzaAPE.pagina1.CoordinateGISLon) Then
                If Archivi.Elementi.Comune.IsLongitudineNeiLimiti_Regione(Val(Me.istanzaAPE.pagina1.CoordinateGISLon), ClGlobal.prog.istanzaComune.IDRegione, ClGlobal.prog.istanzaComune.Provincia) = False Then _
                    erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CoordinateGISLon", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Longitudine fuori dai limiti regionali"))
            End If

            ' The year is required unless annoEdificioNonSo is ticked; that box also switches off
            ' the range checks below.
            If (IsNothing(Me.istanzaAPE.pagina1.annoEdificio) OrElse Me.istanzaAPE.pagina1.annoEdificio.Trim = "") AndAlso (Me.istanzaAPE.pagina1.annoEdificioNonSo = False) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("annoEdificio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            If Not IsNothing(Me.istanzaAPE.pagina1.annoEdificio) AndAlso Me.istanzaAPE.pagina1.annoEdificioNonSo = False Then
                ' Years must lie between 1870 and 2100. Val stops at the first non-numeric
                ' character, so "19xx" reads as 19 and is too small, and an empty string reads as
                ' 0, adding a second error next to NON_COMPILATO.
                If Val(Me.istanzaAPE.pagina1.annoEdificio) < 1870 Then
                    erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("annoEdificio", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, ""))
                End If
                If Val(Me.istanzaAPE.pagina1.annoEdificio) > 2100 Then
                    erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("annoEdificio", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, ""))
                End If
            End If

            'BUG-7631 Scheda Edifici Scolastici dismessa ANIT. Prima scheda non parlante funzionante di riferimento: Cened++ 1.4b
            If (IsNothing(Me.istanzaAPE.pagina1.codiceScuola) OrElse Me.istanzaAPE.pagina1.codiceScuola.Trim = "") AndAlso Not ClGlobal.prog.IsLombardia AndAlso outputXML.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_7 AndAlso Not Leg90 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("codiceScuola", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

            'controllo i sub catastali per quantificarne il numero
            If IsNothing(Me.istanzaAPE.pagina1.comuneCatastale) OrElse Me.istanzaAPE.pagina1.comuneCatastale.Trim = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("comuneCatastale", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            ' The cadastral municipality above and the sheet here are required in every region;
            ' the sheet's format rule then depends on the region.
            If IsNothing(Me.istanzaAPE.pagina1.foglio) OrElse Me.istanzaAPE.pagina1.foglio.Trim = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("foglio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            ' In Lombardy the sheet must be up to four letters or digits. The pattern allows zero
            ' characters, so an empty sheet passes here and is caught only by the emptiness check.
            ' Other regions only cap the length at 255.
            If Not IsNothing(Me.istanzaAPE.pagina1.foglio) Then
                If ClGlobal.prog.IsLombardia Then
                    If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.foglio, "^[0-9A-Za-z]{0,4}$") Then
                        erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("foglio", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere, massimo 4 caratteri"))
                    End If
                Else
                    If Me.istanzaAPE.pagina1.foglio.Length > 255 Then
                        ' Trento uses the key "Foglio" instead of "foglio"; the page receives the
                        ' key exactly as given.
                        If ClGlobal.prog.IsTrento Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("Foglio", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il foglio non può superare i 255 caratteri"))
                        Else
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("foglio", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il foglio non può superare i 255 caratteri"))
                        End If
                    End If
                End If
            End If
            If IsNothing(Me.istanzaAPE.pagina1.particella) OrElse Me.istanzaAPE.pagina1.particella.Trim = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("particella", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            ' Particella length is capped at 255 in every region, Lombardy included; its Lombardy
            ' character rule comes further down.
            If Not IsNothing(Me.istanzaAPE.pagina1.particella) Then
                If Me.istanzaAPE.pagina1.particella.Length > 255 Then
                    If ClGlobal.prog.IsTrento Then
                        erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("Particella", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "La particella non può superare i 255 caratteri"))
                    Else
                        erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("particella", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "La particella non può superare i 255 caratteri"))
                    End If
                End If
            End If

            ' Trento and AQE Emilia-Romagna need only the first subalterno, reported under the key
            ' "Subalterno", with the same 255-character cap.
            If ClGlobal.prog.IsTrento OrElse (Leg90 AndAlso emiliaromagna) Then
                If IsNothing(Me.istanzaAPE.pagina1.subDA1) OrElse Me.istanzaAPE.pagina1.subDA1.Trim = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("Subalterno", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                If Not IsNothing(Me.istanzaAPE.pagina1.subDA1) AndAlso Me.istanzaAPE.pagina1.subDA1.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("Subalterno", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
            Else
                ' Otherwise subDA1 and subA1 are required only when the municipality is not in
                ' Lombardy and either the project is not flagged Lombardy or a single unit is
                ' exported; a municipality in Lombardy never gets this requirement.
                If (ClGlobal.prog.IsLombardia = False OrElse CENED20.ClCENED_Plus_2_0.EsportaSoloUI) AndAlso isLombardia = False Then
                    If IsNothing(Me.istanzaAPE.pagina1.subDA1) OrElse Me.istanzaAPE.pagina1.subDA1.Trim = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA1", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    If IsNothing(Me.istanzaAPE.pagina1.subA1) OrElse Me.istanzaAPE.pagina1.subA1.Trim = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA1", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If
                ' Lombardy limits particella and all subalterno fields to letters and digits. The
                ' pattern allows an empty string, and fields that are Nothing are skipped.
                If ClGlobal.prog.IsLombardia Then
                    If Not IsNothing(Me.istanzaAPE.pagina1.particella) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.particella, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("particella", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If
                    If Not IsNothing(Me.istanzaAPE.pagina1.subDA1) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.subDA1, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA1", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If
                    If Not IsNothing(Me.istanzaAPE.pagina1.subA1) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.subA1, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA1", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If

                    ' The second to fourth subalterno ranges are optional in every region; only
                    ' their characters and length are checked.
                    If Not IsNothing(Me.istanzaAPE.pagina1.subDA2) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.subDA2, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA2", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If
                    If Not IsNothing(Me.istanzaAPE.pagina1.subA2) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.subA2, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA2", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If

                    If Not IsNothing(Me.istanzaAPE.pagina1.subDA3) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.subDA3, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA3", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If
                    If Not IsNothing(Me.istanzaAPE.pagina1.subA3) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.subA3, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA3", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If

                    If Not IsNothing(Me.istanzaAPE.pagina1.subDA4) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.subDA4, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA4", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If
                    If Not IsNothing(Me.istanzaAPE.pagina1.subA4) Then
                        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.subA4, "^[0-9A-Za-z]*$") Then
                            erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA4", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                        End If
                    End If

                    ' Extra subunits are keyed "CATaltri" plus a 1-based number: index 0 gives
                    ' "CATaltri1", index 2 gives "CATaltri3".
                    If Not IsNothing(Me.istanzaAPE.pagina1.altriSub) Then
                        If Me.istanzaAPE.pagina1.altriSub.Count > 0 Then
                            For i As Integer = 0 To Me.istanzaAPE.pagina1.altriSub.Count - 1
                                If Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina1.altriSub(i), "^[0-9A-Za-z]*$") Then
                                    erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CATaltri" & i + 1, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi solo numeri e lettere"))
                                End If
                            Next
                        End If
                    End If

                End If
                ' The 255-character cap applies to every subalterno field in this branch,
                ' independent of the Lombardy character rule, so a long value with symbols can
                ' collect two errors.
                If Not IsNothing(Me.istanzaAPE.pagina1.subDA1) AndAlso Me.istanzaAPE.pagina1.subDA1.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA1", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                If Not IsNothing(Me.istanzaAPE.pagina1.subA1) AndAlso Me.istanzaAPE.pagina1.subA1.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA1", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                If Not IsNothing(Me.istanzaAPE.pagina1.subDA2) AndAlso Me.istanzaAPE.pagina1.subDA2.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA2", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                If Not IsNothing(Me.istanzaAPE.pagina1.subA2) AndAlso Me.istanzaAPE.pagina1.subA2.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA2", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                If Not IsNothing(Me.istanzaAPE.pagina1.subDA3) AndAlso Me.istanzaAPE.pagina1.subDA3.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA3", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                If Not IsNothing(Me.istanzaAPE.pagina1.subA3) AndAlso Me.istanzaAPE.pagina1.subA3.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA3", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                If Not IsNothing(Me.istanzaAPE.pagina1.subDA4) AndAlso Me.istanzaAPE.pagina1.subDA4.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subDA4", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                If Not IsNothing(Me.istanzaAPE.pagina1.subA4) AndAlso Me.istanzaAPE.pagina1.subA4.Length > 255 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("subA4", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                ' Extra subunits use the same 1-based keys as the character check above.
                If Not IsNothing(Me.istanzaAPE.pagina1.altriSub) Then
                    If Me.istanzaAPE.pagina1.altriSub.Count > 0 Then
                        For i As Integer = 0 To Me.istanzaAPE.pagina1.altriSub.Count - 1
                            If Me.istanzaAPE.pagina1.altriSub(i).Length > 255 Then
                                erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("CATaltri" & i + 1, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Sono ammessi massimo 255 caratteri"))
                            End If
                        Next
                    End If
                End If

            End If

            If Leg90 = False Then
                ' In Trento, for non-AQE models, mandatory blower-door testing ("si" in any case,
                ' after ToLower) makes the blower technician's registry subject to checking. A
                ' True result from controllaCampiMinimiAnagrafica is treated as missing data, and
                ' here it only sets erroreAnagrafiche, which reaches the second returned value
                ' rather than a page list.
                If ClGlobal.prog.IsTrento AndAlso Me.istanzaAPE.pagina1.ObbligoBlowerDoorTest.ToLower = "si" Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.pagina1.TecnicoBlower) Then
                        erroriTrovati.erroreAnagrafiche = True
                    End If
                End If
            End If

            ' AQE models need a construction type; -1 stands for no choice, and the error is filed
            ' on page 1.
            If Not IsNothing(Me.istanzaAPE.paginaExtra) AndAlso Leg90 Then
                If Me.istanzaAPE.paginaExtra.TipoCostruttiva_APE_Legge90 = -1 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("TipoCostruttiva_APE_Legge90", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
            End If

            'controlli sulla pagina 1 per l'Emilia
            If Leg90 AndAlso ClGlobal.prog.IsEmiliaRomagna Then
                ' tipCost 0 means nothing chosen, while 1 requires the free text tipCostAltro.
                ' tipEdil follows the same pattern with tipEdilAltro.
                If IsNothing(Me.istanzaAPE.pagina1.tipCost) OrElse Me.istanzaAPE.pagina1.tipCost = 0 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("tipCost", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                If IsNothing(Me.istanzaAPE.pagina1.tipCost) = False AndAlso Me.istanzaAPE.pagina1.tipCost = 1 AndAlso Me.istanzaAPE.pagina1.tipCostAltro.Trim = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("tipCostAltro", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                If IsNothing(Me.istanzaAPE.pagina1.tipEdil) OrElse Me.istanzaAPE.pagina1.tipEdil = 0 Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("tipEdil", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                If IsNothing(Me.istanzaAPE.pagina1.tipEdil) = False AndAlso Me.istanzaAPE.pagina1.tipEdil = 1 AndAlso Me.istanzaAPE.pagina1.tipEdilAltro.Trim = "" Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("tipEdilAltro", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                'se non sono compilati i campi dell'anagrafiche del tecnico certificatore.
                If controllaCampiMinimiAnagrafica(Me.istanzaAPE.pagina4.tecnicoCertificatore) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))

                ' progettista architettonico
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.progArchitettonico) Then
                    ' For each optional role, utenteVuoleCompilare decides whether it is to be
                    ' filled in. If it is, missing minimum fields add a generic "valLocale" error
                    ' to page 1; if not, only erroreAnagrafiche is set. Several failing roles
                    ' share the same key.
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.progArchitettonico) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If
                'progettista impianti
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.progImpianti) Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.progImpianti) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If
                'direzione lavori
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.dirLavori) Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.dirLavori) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If
                'imprenditore
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.costruttore) Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.costruttore) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If

                ' Only the first owner of the first owner group is checked here. Both lists are
                ' indexed directly, so each must hold at least one entry.
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.proprietari(0).proprietari(0)) Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.proprietari(0).proprietari(0)) Then erroriTrovati.ErroriPagina1.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If


            End If


        End If

        '----------Pagina 2----------

        If Not IsNothing(Me.istanzaAPE.pagina2) Then

            '---!!! NOTA IMPORTANTE: queste modifiche vanno anche nella funzione nella JS del FEN ITA
            'perchè sono delle cose che vengono fatte nella validazione e non permettono la stampa---
            If Not IsNothing(Me.istanzaAPE.pagina3) AndAlso Leg90 = True AndAlso ClGlobal.prog.IsEmiliaRomagna = False Then
                'devo controllare qui che:
                'c'è l'anno di installazione

                For i As Integer = 0 To Me.istanzaAPE.pagina3.Impianti.risc.Count - 1
                    ' Installation years for heating, hot water and cooling are checked on page 2
                    ' only for AQE outside Emilia-Romagna, and entries marked noInput are skipped.
                    ' Keys end with the 0-based index, so the first heating system is
                    ' "inputInstH0".
                    If Me.istanzaAPE.pagina3.Impianti.risc(i).noInput = True Then Continue For
                    ' The valid range is 1870 to 2100. An empty year adds NON_COMPILATO and,
                    ' because Val("") is 0, also VALORE_TROPPO_PICCOLO.
                    If Me.istanzaAPE.pagina3.Impianti.risc(i).annoInstallazione.Trim = "" Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstH" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.risc(i).annoInstallazione) < 1870 Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstH" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.risc(i).annoInstallazione) > 2100 Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstH" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, ""))

                Next


                ' Hot-water systems use the "inputInstW" prefix with the same rules.
                For i As Integer = 0 To Me.istanzaAPE.pagina3.Impianti.acs.Count - 1
                    If Me.istanzaAPE.pagina3.Impianti.acs(i).noInput = True Then Continue For
                    If Me.istanzaAPE.pagina3.Impianti.acs(i).annoInstallazione.Trim = "" Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstW" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.acs(i).annoInstallazione) < 1870 Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstW" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.acs(i).annoInstallazione) > 2100 Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstW" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, ""))

                Next

                ' Cooling systems use the "inputInstC" prefix with the same rules.
                For i As Integer = 0 To Me.istanzaAPE.pagina3.Impianti.raff.Count - 1
                    If Me.istanzaAPE.pagina3.Impianti.raff(i).noInput = True Then Continue For
                    If Me.istanzaAPE.pagina3.Impianti.raff(i).annoInstallazione.Trim = "" Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstC" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.raff(i).annoInstallazione) < 1870 Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstC" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.raff(i).annoInstallazione) > 2100 Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("inputInstC" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, ""))

                Next

            End If

            ' AQE Emilia-Romagna caps the BACS description at 200 characters on page 2; the
            ' non-AQE case is handled in the page 4 block.
            If Leg90 AndAlso emiliaromagna Then
                If Not IsNothing(Me.istanzaAPE.pagina2.Desc_SistBACS) AndAlso Me.istanzaAPE.pagina2.Desc_SistBACS.Length > 200 Then erroriTrovati.ErroriPagina2.Add(New APE_Validazione_Errore("Desc_SistBACS", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il testo non può superare i 200 caratteri"))
            End If

        End If


        '----------Pagina 3----------

        If Not IsNothing(Me.istanzaAPE.pagina3) Then

            ' Page 3 repeats the year checks for non-AQE models and for Emilia-Romagna. This
            ' condition is the exact complement of the page 2 one, so each system's year is
            ' reported on one page only.
            If Leg90 = False OrElse ClGlobal.prog.IsEmiliaRomagna Then

                For i As Integer = 0 To Me.istanzaAPE.pagina3.Impianti.risc.Count - 1
                    If Me.istanzaAPE.pagina3.Impianti.risc(i).noInput = True Then Continue For
                    ' Here a year must also consist of digits only. The pattern accepts an empty
                    ' string, so an empty year passes it and is reported by the range check as too
                    ' small. "2O10" with a letter fails the pattern and, read by Val as 2, is also
                    ' too small.
                    If IsNothing(Me.istanzaAPE.pagina3.Impianti.risc(i).annoInstallazione) OrElse Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina3.Impianti.risc(i).annoInstallazione, "^[0-9]*$") Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstH" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.risc(i).annoInstallazione) < 1870 Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstH" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.risc(i).annoInstallazione) > 2100 Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstH" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, ""))

                Next

                ' Hot-water (W) and cooling (C) systems follow the same rules as heating.
                For i As Integer = 0 To Me.istanzaAPE.pagina3.Impianti.acs.Count - 1
                    If Me.istanzaAPE.pagina3.Impianti.acs(i).noInput = True Then Continue For
                    If IsNothing(Me.istanzaAPE.pagina3.Impianti.acs(i).annoInstallazione) OrElse Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina3.Impianti.acs(i).annoInstallazione, "^[0-9]*$") Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstW" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.acs(i).annoInstallazione) < 1870 Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstW" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.acs(i).annoInstallazione) > 2100 Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstW" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, ""))

                Next

                For i As Integer = 0 To Me.istanzaAPE.pagina3.Impianti.raff.Count - 1
                    If Me.istanzaAPE.pagina3.Impianti.raff(i).noInput = True Then Continue For
                    If IsNothing(Me.istanzaAPE.pagina3.Impianti.raff(i).annoInstallazione) OrElse Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina3.Impianti.raff(i).annoInstallazione, "^[0-9]*$") Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstC" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.raff(i).annoInstallazione) < 1870 Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstC" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, ""))
                    If Val(Me.istanzaAPE.pagina3.Impianti.raff(i).annoInstallazione) > 2100 Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstC" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, ""))

                Next


                For i As Integer = 0 To Me.istanzaAPE.pagina3.Impianti.fer.Count - 1
                    If Me.istanzaAPE.pagina3.Impianti.fer(i).noInput = True Then Continue For
                    ' Renewable-source systems get a single NON_COMPILATO for a missing, non-digit
                    ' or non-positive year, with no upper bound; an empty year is caught because
                    ' Val returns 0.
                    If IsNothing(Me.istanzaAPE.pagina3.Impianti.fer(i).annoInstallazione) OrElse Not System.Text.RegularExpressions.Regex.IsMatch(Me.istanzaAPE.pagina3.Impianti.fer(i).annoInstallazione, "^[0-9]*$") OrElse Val(Me.istanzaAPE.pagina3.Impianti.fer(i).annoInstallazione) <= 0 Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstFER" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                Next

                'questo lo prevedo solo per emilia. posso generalizzare. da vedere.
                If (IsNothing(Me.istanzaAPE.paginaExtra.IDSistemaDiDistribuzioneInvernale) OrElse Me.istanzaAPE.paginaExtra.IDSistemaDiDistribuzioneInvernale = -1) AndAlso emiliaromagna Then
                    ' Emilia-Romagna needs a winter distribution system; Nothing or -1 means none
                    ' was chosen.
                    erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("distribuzione", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                ' ID 0 stands for "other" and then needs the free-text description. A description
                ' that is Nothing is not reported; only an empty or blank one is.
                If (Not IsNothing(Me.istanzaAPE.paginaExtra.IDSistemaDiDistribuzioneInvernale) AndAlso Me.istanzaAPE.paginaExtra.IDSistemaDiDistribuzioneInvernale = 0) AndAlso (Not IsNothing(Me.istanzaAPE.paginaExtra.ALTROSistemaDiDistribuzioneInvernale) AndAlso Me.istanzaAPE.paginaExtra.ALTROSistemaDiDistribuzioneInvernale.Trim() = "") AndAlso emiliaromagna Then
                    erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("ALTROdistribuzione", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                'l'input L-0 deve essere gestito poiché si richiede l'illuminazione per Trento
                If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                    ' Outside Lombardy, with lighting installed and at least one entry, only the
                    ' first entry's year is checked. It must be 1900 or later, a higher floor than
                    ' the 1870 used for the other systems.
                    If Not ClGlobal.prog.IsLombardia AndAlso Not IsNothing(Me.istanzaAPE.pagina3.Impianti.ill) AndAlso Me.istanzaAPE.pagina3.Impianti.ill.Count > 0 Then
                        If IsNothing(Me.istanzaAPE.pagina3.Impianti.ill.Item(0).annoInstallazione) OrElse Val(Me.istanzaAPE.pagina3.Impianti.ill.Item(0).annoInstallazione) < 1900 Then erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("inputInstL0", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_PICCOLO, ""))
                    End If
                End If

            End If


            '----------Pagina 3.4----------

            'se non sono compilati i campi dell'anagrafiche del tecnico certificatore.

            If Not IsNothing(Me.istanzaAPE.pagina4) Then

                ' For AQE outside Emilia-Romagna the certifier's data from pagina4 are checked,
                ' but the errors are filed under page 3.
                If Leg90 AndAlso emiliaromagna = False Then

                    ' Each field check reports when the certifier is missing altogether or when
                    ' that field trims to empty, so a missing certifier produces one error per
                    ' field.
                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Nome.Trim = "" Then
                        erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_nome", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Cognome.Trim = "" Then
                        erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_Cognome", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    ' IDtitolo below zero means no title was picked.
                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.IDtitolo < 0 Then
                        erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_Titolo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    ' Outside Lombardy the studio address, contacts and professional register are
                    ' required; Lombardy instead needs the certifiers' register number and the
                    ' study title.
                    If Not lombardia Then
                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.indirizzo_studio.Trim = "" Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_indirizzo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.CivicoStudio.Trim = "" Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_civico", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.cap_studio.Trim = "" Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_cap", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.citta_studio.Trim = "" Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_citta", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.email.Trim = "" Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_email", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                        ' The professional register needs both its text and an IDAlboProfessionale
                        ' above zero; either one missing adds the same error.
                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse String.IsNullOrEmpty(Me.istanzaAPE.pagina4.tecnicoCertificatore.iscrizionealboprofessionale) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.IDAlboProfessionale <= 0 Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_AlboProf", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Niscrizionealboprofessionale.Trim = "" Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_AlboProf_N", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.tel_studio.Trim = "" Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_telefono_studio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If
                    Else
                        'In alternativa ai tre campi precedenti va inserito il numero di iscrizione 
                        'all'albo dei certificatori presso la Pubblica Amministrazione Regionale o sub-Regionale competente;
                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Niscrizionealbocertificatori.Trim = "" Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_AlboCert_N", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                        ' TitoloStudio = -1 means no study title was chosen.
                        If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.TitoloStudio = -1 Then
                            erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("tecnicocertificatore_TitoloStudio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                        End If

                    End If

                    'obbligatorietà della data per la lombardia corretto #9868
                    If Not lombardia AndAlso IsNothing(Me.istanzaAPE.pagina4.Legge90_DataRilascioCertificato) OrElse Me.istanzaAPE.pagina4.Legge90_DataRilascioCertificato < New DateTime(1900, 1, 1) Then
                        ' AndAlso binds tighter than OrElse, so the condition reads (not Lombardy
                        ' and date is Nothing) or date earlier than the year 1900; an early date
                        ' is therefore reported in every region, Lombardy included.
                        erroriTrovati.ErroriPagina3.Add(New APE_Validazione_Errore("Legge90_DataRilascioCertificato", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                End If

            End If

        End If


        '----------Pagina 4----------


        If Not IsNothing(Me.istanzaAPE.pagina4) AndAlso Leg90 = False Then


            ' Non-AQE page 4 splits into Trento and the rest. Trento only gets length and
            ' date-order checks here, since its certifier fields are checked on the registry page.
            If ClGlobal.prog.IsTrento = False Then

                'obbligatorietà della data per la lombardia corretto #9868
                If Not lombardia AndAlso IsNothing(Me.istanzaAPE.pagina4.Legge90_DataRilascioCertificato) OrElse Me.istanzaAPE.pagina4.Legge90_DataRilascioCertificato < New DateTime(1900, 1, 1) Then
                    ' As on page 3, the early-date test applies in every region; only the Nothing
                    ' test is limited to regions other than Lombardy.
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Legge90_DataRilascioCertificato", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                ' The improvement info is required in Trentino-Alto Adige, province BZ, Calabria
                ' and Veneto. The double negation Not (Not a AndAlso Not b AndAlso Not c) reduces
                ' to a OrElse b OrElse c, so a Lombardy project with an empty text gets no error.
                If (IsNothing(Me.istanzaAPE.pagina4.Legge90_InfoMiglioramentoPrestazioneEner) OrElse Me.istanzaAPE.pagina4.Legge90_InfoMiglioramentoPrestazioneEner.Trim = "") AndAlso
                    (Not (Not isbolzano AndAlso Not isBZ AndAlso Not CalabriaSicilia) OrElse isVeneto) Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Legge90_InfoMiglioramentoPrestazioneEner", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If
                ' Outside Lombardy the same text is also capped at 255 characters.
                If Not lombardia Then
                    If Not IsNothing(Me.istanzaAPE.pagina4.Legge90_InfoMiglioramentoPrestazioneEner) AndAlso Me.istanzaAPE.pagina4.Legge90_InfoMiglioramentoPrestazioneEner.Length > 255 Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Legge90_InfoMiglioramentoPrestazioneEner", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il testo non può superare i 255 caratteri"))
                    End If
                End If

                ' At least one of Cert1, Cert2 and Cert3 must be ticked; with none, each box gets
                ' its own error.
                If Me.istanzaAPE.pagina4.Cert1 = False AndAlso Me.istanzaAPE.pagina4.Cert2 = False AndAlso Me.istanzaAPE.pagina4.Cert3 = False Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Cert1ck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Cert2ck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Cert3ck", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                ' These certifier checks repeat those of page 3, filed under ErroriPagina4 for
                ' non-AQE models with the same keys, so a change to one set may need the same
                ' change in the other.
                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Nome.Trim = "" Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_nome", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If


                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Cognome.Trim = "" Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_Cognome", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.IDtitolo < 0 Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_Titolo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                If Not lombardia Then


                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.indirizzo_studio.Trim = "" Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_indirizzo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.CivicoStudio.Trim = "" Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_civico", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If


                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.cap_studio.Trim = "" Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_cap", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.citta_studio.Trim = "" Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_citta", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.email.Trim = "" Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_email", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse String.IsNullOrEmpty(Me.istanzaAPE.pagina4.tecnicoCertificatore.iscrizionealboprofessionale) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.IDAlboProfessionale <= 0 Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_AlboProf", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Niscrizionealboprofessionale.Trim = "" Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_AlboProf_N", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.tel_studio.Trim = "" Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_telefono_studio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                Else
                    'In alternativa ai tre campi precedenti va inserito il numero di iscrizione 
                    'all'albo dei certificatori presso la Pubblica Amministrazione Regionale o sub-Regionale competente;
                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Niscrizionealbocertificatori.Trim = "" Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_AlboCert_N", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If

                    If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.TitoloStudio = -1 Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_TitoloStudio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                    End If
                End If


                ' A company name is required only when Cert1 or Cert3 is ticked.
                If (IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.RagioneSociale.Trim = "") AndAlso (Me.istanzaAPE.pagina4.Cert1 OrElse Me.istanzaAPE.pagina4.Cert3) Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("tecnicocertificatore_ragioneSociale", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                ' Declaring at least one survey is mandatory. Once it is declared its date must be
                ' set, where year 1 is the DateTime default value.
                If Me.istanzaAPE.pagina4.Legge90_EseguitoAlmenoUnSopralluogo = False Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Legge90_EseguitoAlmenoUnSopralluogo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                If Me.istanzaAPE.pagina4.Legge90_EseguitoAlmenoUnSopralluogo = True AndAlso (IsNothing(Me.istanzaAPE.pagina4.dataSopralluogo) OrElse Me.istanzaAPE.pagina4.dataSopralluogo.Year = 1) Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("dataSopralluogo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                If Not lombardia Then
                    If Not IsNothing(Me.istanzaAPE.pagina4.InfoAggiuntive) AndAlso Me.istanzaAPE.pagina4.InfoAggiuntive.Length > 255 Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("InfoAggiuntive", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il testo non può superare i 255 caratteri"))
                    End If
                End If

                ' The issue date must not precede the survey date, and the times of day are
                ' ignored through .Date. A survey the day after issue adds an error under
                ' "dataSopralluogo"; with no survey date (year 1) any real issue date is later, so
                ' nothing is added.
                If Not IsNothing(Me.istanzaAPE.pagina4.Legge90_DataRilascioCertificato) Then
                    If Me.istanzaAPE.pagina4.Legge90_DataRilascioCertificato.Date < Me.istanzaAPE.pagina4.dataSopralluogo.Date Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("dataSopralluogo", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "La data del sopralluogo non può essere successiva alla data di emissione del documento indicata in basso a sinistra"))
                    End If
                End If
            Else
                'Caso Trento


                If Not IsNothing(Me.istanzaAPE.pagina4.Legge90_InfoMiglioramentoPrestazioneEner) AndAlso Me.istanzaAPE.pagina4.Legge90_InfoMiglioramentoPrestazioneEner.Length > 255 Then
                    ' Trento has no required fields on this page, only the 255-character caps and
                    ' the date order.
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Legge90_InfoMiglioramentoPrestazioneEner", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il testo non può superare i 255 caratteri"))
                End If

                If Not IsNothing(Me.istanzaAPE.pagina4.InfoAggiuntive) AndAlso Me.istanzaAPE.pagina4.InfoAggiuntive.Length > 255 Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("InfoAggiuntive", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il testo non può superare i 255 caratteri"))
                End If


                If Not IsNothing(Me.istanzaAPE.pagina4.Legge90_DataRilascioCertificato) Then
                    ' Same date-order rule as above, but Trento files the error under the
                    ' issue-date key instead of the survey-date key.
                    If Me.istanzaAPE.pagina4.Legge90_DataRilascioCertificato.Date < Me.istanzaAPE.pagina4.dataSopralluogo.Date Then
                        erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Legge90_DataRilascioCertificato", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "La data del sopralluogo non può essere successiva alla data di emissione del documento indicata in basso a sinistra"))
                    End If
                End If

            End If

            ' For non-AQE Emilia-Romagna, a BACS text over 200 characters adds two errors: one
            ' carrying the message under "btnNote" and one with an empty message under
            ' "Desc_SistBACS". The AQE case is handled in the page 2 block.
            If emiliaromagna Then
                If Not IsNothing(Me.istanzaAPE.pagina2.Desc_SistBACS) AndAlso Me.istanzaAPE.pagina2.Desc_SistBACS.Length > 200 Then
                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("btnNote", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, "Il testo non può superare i 200 caratteri"))
                    'qua serve un ritocco, perche non ho un campo oggetto per il testo, quindi lo scrivo come se fosse un oggetto

                    erroriTrovati.ErroriPagina4.Add(New APE_Validazione_Errore("Desc_SistBACS", APE_Validazione_Errore.E_APE_Validazione_Errore.VALORE_TROPPO_GRANDE, ""))

                End If
            End If

        End If


        '----------PaginaAnag----------
        If Not IsNothing(Me.istanzaAPE.paginaAnag) AndAlso Leg90 = False Then

            '--aggiungo i controlli della pagina relativa ai proprietari--

            If ClGlobal.prog.IsTrento Then

                ' For the Trento registry page, name and surname may be left empty when a company
                ' name is given. AndAlso binds tighter than OrElse, so the test reads "no
                ' certifier, or both name and company name empty".
                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Nome.Trim = "" AndAlso Me.istanzaAPE.pagina4.tecnicoCertificatore.RagioneSociale.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_nome", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If


                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Cognome.Trim = "" AndAlso Me.istanzaAPE.pagina4.tecnicoCertificatore.RagioneSociale.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_Cognome", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If
                ' The company-name error appears only when name, surname and company name are all
                ' empty, so a certifier with only a company name passes all three checks.
                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.RagioneSociale.Trim = "" AndAlso Me.istanzaAPE.pagina4.tecnicoCertificatore.Nome.Trim = "" AndAlso Me.istanzaAPE.pagina4.tecnicoCertificatore.Cognome.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_ragioneSociale", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If
                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.IDtitolo < 0 Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_Titolo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If


                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.indirizzo_studio.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_indirizzo", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.CivicoStudio.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_civico", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If


                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.cap_studio.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_cap", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If
                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.citta_studio.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_citta", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If


                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.email.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_email", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If


                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse String.IsNullOrEmpty(Me.istanzaAPE.pagina4.tecnicoCertificatore.iscrizionealboprofessionale) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.IDAlboProfessionale <= 0 Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_AlboProf", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If


                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.Niscrizionealboprofessionale.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_AlboProf_N", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If


                If IsNothing(Me.istanzaAPE.pagina4.tecnicoCertificatore) OrElse Me.istanzaAPE.pagina4.tecnicoCertificatore.tel_studio.Trim = "" Then
                    erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("tecnicocertificatore_telefono_studio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                ' progettista architettonico
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.progArchitettonico) Then
                    ' Roles are checked as for AQE Emilia-Romagna on page 1, but errors go to
                    ' ErroriPaginaAnag; declining a role sets erroreAnagrafiche.
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.progArchitettonico) Then erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If

                'progettista impianti
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.progImpianti) Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.progImpianti) Then erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If

                'direzione lavori
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.dirLavori) Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.dirLavori) Then erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If

                'imprenditore
                If Me.utenteVuoleCompilare(Me.istanzaAPE.paginaAnag.costruttore) Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.costruttore) Then erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                Else : erroriTrovati.erroreAnagrafiche = True
                End If

            Else

                ' Other regions check every owner of every owner group with
                ' controllaCampiMinimiAnagrafica, and each incomplete owner adds one generic
                ' "valLocale" error.
                For i As Integer = 0 To Me.istanzaAPE.paginaAnag.proprietari.Count - 1
                    For k As Integer = 0 To Me.istanzaAPE.paginaAnag.proprietari(i).proprietari.Count - 1
                        If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.proprietari(i).proprietari(k)) Then erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                    Next
                Next

                ' The administrator is optional: it is checked only when present.
                If IsNothing(Me.istanzaAPE.paginaAnag.amministratore) = False Then
                    If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.amministratore) Then erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                End If
            End If

            '--fine controlli sulla pagina anag--

            If ClGlobal.prog.IsLombardia Then
                ' Lombardy also checks the person in charge (responsabile) and then verifies that
                ' owners exist for the exported units.
                If controllaCampiMinimiAnagrafica(Me.istanzaAPE.paginaAnag.responsabile) Then erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("valLocale", APE_Validazione_Errore.E_APE_Validazione_Errore.VALIDAZIONE_LOCALE, ""))
                'verifica del numero dei proprietari
                Dim lastGuid As String = CENED20.ClCENED_Plus_2_0.GetLastGUID() '5230 CENNET_BEPS
                '5569 in realtà questo controllo va fatto anche nel caso cennet beps. di conseguenza è meglio rimuoverlo.
                Dim foundProp As Boolean = False
                ' When the last exported GUID is the building's, every unit must have an owner
                ' group with a matching GUIDUnita and at least one owner. foundProp is reset for
                ' each unit, and the scan stops at the first unit without owners, leaving it
                ' False. With no units at all the loop does not run, foundProp stays False and the
                ' error is added.
                If lastGuid = ClGlobal.edificio.GUID Then

                    For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        foundProp = False

                        'qui si vede che se sono stati dichiarati proprietari
                        If Me.istanzaAPE.paginaAnag.proprietari.Count > 0 Then
                            For k As Integer = 0 To Me.istanzaAPE.paginaAnag.proprietari.Count - 1
                                If ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID = Me.istanzaAPE.paginaAnag.proprietari(k).GUIDUnita Then
                                    If Me.istanzaAPE.paginaAnag.proprietari(k).proprietari.Count > 0 Then
                                        foundProp = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                        If foundProp = False Then Exit For
                    Next
                Else

                    foundProp = False
                    ' Otherwise only the unit found by the last GUID must have owners; unita is
                    ' typed Object, so its GUID is read late-bound.
                    Dim unita As Object = ClGlobal.edificio.UnitàImmobiliari.Find(lastGuid)
                    If Me.istanzaAPE.paginaAnag.proprietari.Count > 0 Then
                        For k As Integer = 0 To Me.istanzaAPE.paginaAnag.proprietari.Count - 1
                            If unita.GUID = Me.istanzaAPE.paginaAnag.proprietari(k).GUIDUnita Then
                                If Me.istanzaAPE.paginaAnag.proprietari(k).proprietari.Count > 0 Then
                                    foundProp = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                End If

                ' A single error is added however many units lack owners.
                If foundProp = False Then erroriTrovati.ErroriPaginaAnag.Add(New APE_Validazione_Errore("aggiungiProp", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, "Devi specificare almeno un proprietario per ogni unità immobiliare"))
            End If

        End If


        '----------PaginaExtra----------
        If Not IsNothing(Me.istanzaAPE.paginaExtra) AndAlso Leg90 = False Then

            ' On the extra page, Emilia-Romagna checks its descriptive selections, while other
            ' regions check only building type and construction type.
            If ClGlobal.prog.IsEmiliaRomagna Then

                'Fonte dati utilizzati
                If Me.istanzaAPE.paginaExtra.IDOrigineDati = -1 Then
                    ' In each of these drop-downs -1 means no choice was made.
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("IDOrigineDati", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'Intervento
                If Me.istanzaAPE.paginaExtra.IDInterventoEdilizio = -1 AndAlso ((Me.istanzaAPE.pagina1.nuovaCostruzione = True OrElse Me.istanzaAPE.pagina1.ristruttImp = True OrElse Me.istanzaAPE.pagina1.riqEner = True) OrElse Me.istanzaAPE.pagina1.altro = True) Then
                    ' The building intervention is required only when the reason is new
                    ' construction, plant renovation, energy upgrade or other; sale or rental
                    ' alone do not require it.
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("IDInterventoEdilizio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'Lo do in ogni caso. Tanto è una scelta fondamentale
                If Me.istanzaAPE.paginaExtra.IDCaratteristicheEdilizie = -1 Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("IDCaratteristicheEdilizie", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

                'Chiusure verticali opache
                If Me.istanzaAPE.paginaExtra.IDChiusureVerticaliOpache = -1 Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("IDChiusureVerticaliOpache", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'Chiusure coperture opache
                If Me.istanzaAPE.paginaExtra.IDChiusureCoperturaOpache = -1 Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("IDChiusureCoperturaOpache", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'Chiusure di base
                If Me.istanzaAPE.paginaExtra.IDChiusureBasamento = -1 Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("IDChiusureBasamento", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'Chiusure trasparenti
                If Me.istanzaAPE.paginaExtra.IDChiusureTrasparenti = -1 Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("IDChiusureTrasparenti", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'testo alternativo
                If Me.istanzaAPE.paginaExtra.IDOrigineDati = 0 AndAlso Me.istanzaAPE.paginaExtra.ALTROOrigineDati.Trim() = "" Then
                    ' In each of these lists ID 0 stands for "other" and makes the matching ALTRO
                    ' text mandatory, with blanks counting as empty.
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("ALTROOrigineDati", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'testo alternativo
                If Me.istanzaAPE.paginaExtra.IDCaratteristicheEdilizie = 0 AndAlso Me.istanzaAPE.paginaExtra.ALTROCaratteristicheEdilizie.Trim() = "" Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("ALTROCaratteristicheEdilizie", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'testo alternativo
                If Me.istanzaAPE.paginaExtra.IDChiusureVerticaliOpache = 0 AndAlso Me.istanzaAPE.paginaExtra.ALTROChiusureVerticaliOpache.Trim() = "" Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("ALTROChiusureVerticaliOpache", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'testo alternativo
                If Me.istanzaAPE.paginaExtra.IDChiusureCoperturaOpache = 0 AndAlso Me.istanzaAPE.paginaExtra.ALTROChiusureCoperturaOpache.Trim() = "" Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("ALTROChiusureCoperturaOpache", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'testo alternativo
                If Me.istanzaAPE.paginaExtra.IDChiusureBasamento = 0 AndAlso Me.istanzaAPE.paginaExtra.ALTROChiusureBasamento.Trim() = "" Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("ALTROChiusureBasamento", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If

                'testo alternativo
                If Me.istanzaAPE.paginaExtra.IDChiusureTrasparenti = 0 AndAlso Me.istanzaAPE.paginaExtra.ALTROChiusureTrasparenti.Trim() = "" Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("ALTROChiusureTrasparenti", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))

                End If


                ' SACE table rows are checked one by one, and errors are keyed with the 0-based
                ' row index.
                If Not IsNothing(Me.istanzaAPE.paginaExtra.TabellaStruttureSACE) Then
                    If Me.istanzaAPE.paginaExtra.TabellaStruttureSACE.Count > 0 Then
                        For i As Integer = 0 To Me.istanzaAPE.paginaExtra.TabellaStruttureSACE.Count - 1
                            ' An empty TEXT2 is reported as "selectStrutt" plus the index. "ALTRO"
                            ' in any letter case requires TEXT3, reported as "altro" plus the
                            ' index. The empty test is exact, so a TEXT2 of spaces is not treated
                            ' as empty.
                            If Me.istanzaAPE.paginaExtra.TabellaStruttureSACE.Item(i).TEXT2 = "" Then
                                'obbligatoria la compilazione
                                erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("selectStrutt" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                            ElseIf Me.istanzaAPE.paginaExtra.TabellaStruttureSACE.Item(i).TEXT2.ToUpper = "ALTRO" Then
                                If Me.istanzaAPE.paginaExtra.TabellaStruttureSACE.Item(i).TEXT3.Trim = "" Then
                                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("altro" & i, APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                                End If
                            End If

                        Next
                    End If
                End If

            Else
                ' Outside Emilia-Romagna both building type and construction type must be chosen,
                ' with -1 meaning empty.
                If Me.istanzaAPE.paginaExtra.TipoEdificio = -1 Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("TipoEdificio", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If
                If Me.istanzaAPE.paginaExtra.TipoCostruttiva_APE_Legge90 = -1 Then
                    erroriTrovati.ErroriPaginaExtra.Add(New APE_Validazione_Errore("TipoCostruttiva_APE_Legge90", APE_Validazione_Errore.E_APE_Validazione_Errore.NON_COMPILATO, ""))
                End If

            End If

        End If
        ' The page is updated only when invia is true: the whole error object is serialized with
        ' Json.NET and passed as the argument of the page's valida function through
        ' WebView21.ExecuteScriptAsync. The two booleans returned below do not depend on that
        ' call.
        If invia Then
            Dim errorijson As String = Newtonsoft.Json.JsonConvert.SerializeObject(erroriTrovati)
            Dim errore As String = Await WebView21.ExecuteScriptAsync(String.Format("valida({0});", errorijson))
        End If
        ' Dim array(1) declares two elements, with indexes 0 and 1.
        Dim array(1) As Boolean

        'ritorna true se nei controlli sono stati trovati degli errori, false nel caso in cui non ce ne sono stati
        array(0) = (erroriTrovati.ErroriPagina1.Count > 0 OrElse erroriTrovati.ErroriPagina2.Count > 0 OrElse erroriTrovati.ErroriPagina3.Count > 0 OrElse erroriTrovati.ErroriPagina4.Count > 0 OrElse erroriTrovati.ErroriPaginaAnag.Count > 0 OrElse erroriTrovati.ErroriPaginaExtra.Count > 0 OrElse erroriTrovati.ErroriEsterni.Count > 0)
        ' These flags never count toward array(0): a run where only ErroreTR0 is set returns
        ' {False, True}, so the caller can tell them apart from page errors.
        array(1) = (erroriTrovati.ErroreTR99 OrElse erroriTrovati.ErroreTR0 OrElse erroriTrovati.erroreAnagrafiche)
        Return array
    End Function
End Class
