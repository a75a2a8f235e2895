' Builds a set of explanatory notes for the certificate page currently shown, turns them into JSON
' and hands them to a script function in the embedded WebView2 page. inviaGAIA first maps the
' model type and the current page index to flags for groups of notes. Each set flag then adds
' notes that depend on the shared project and building state in ClGlobal, on the region and, for
' recommendations, on improvement scenarios loaded from the temporary folder. SalvaEChiudi only
' waits for leggiJson to finish.
#Region "Imports"

#End Region

Imports System.Linq
Imports System.Web
Imports Microsoft.Web.WebView2.Core
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI

Partial Public Class ctrApeHtml
    Inherits System.Windows.Forms.UserControl


#Region " INTERFACCIA GAIA"

    ''' <summary>
    ''' Async Sub: callers cannot await it, so code that calls it carries on before the script has
    ''' run, and exceptions thrown after the first Await do not reach the caller.
    ''' </summary>
    Public Async Sub inviaGAIA()

        Dim APE As clAPE_GAIA = New clAPE_GAIA
        ' Upper bound 7 gives eight flags, indices 0 to 7, each gating one group of notes below;
        ' all start False.
        Dim iPagine(7) As Boolean
        For i As Integer = 0 To iPagine.Count - 1
            iPagine(i) = False
        Next
        ' Flag choice by model and page: an APE model on page 0 sets flags 0,1,2,3,5,6, so the
        ' intended-use, cooled-area, services, references, validity and cadastral notes are all
        ' considered. APE_TRENTO on page 2, or AQE_ER on pages 0 to 2, sets no flag, and an empty
        ' note list is sent.
        Select Case qualeModello
            Case E_QUALEMODELLO.APE
                Select Case paginaCorrente
                    Case 0
                        iPagine(0) = True
                        iPagine(1) = True
                        iPagine(2) = True
                        iPagine(3) = True
                        iPagine(5) = True
                        iPagine(6) = True
                    Case 1
                        iPagine(4) = True
                        iPagine(5) = True
                    Case 2
                        iPagine(5) = True
                    Case 3
                        iPagine(5) = True
                    Case 4
                        iPagine(5) = True
                    Case 5
                        iPagine(5) = True
                    Case 6
                        iPagine(5) = True
                End Select
            Case E_QUALEMODELLO.APE_TRENTO
                Select Case paginaCorrente
                    Case 0
                        iPagine(0) = True
                        iPagine(1) = True
                    Case 1
                        iPagine(2) = True
                    Case 2
                    Case 3
                        iPagine(4) = True
                    Case 4
                        iPagine(5) = True
                End Select
            Case E_QUALEMODELLO.APE_TRENTO_NR
                Select Case paginaCorrente
                    Case 0
                        iPagine(0) = True
                        iPagine(1) = True
                    Case 1
                        iPagine(2) = True
                    Case 2
                    Case 3
                        iPagine(4) = True
                    Case 4
                        iPagine(5) = True
                End Select
            Case E_QUALEMODELLO.AQE
                Select Case paginaCorrente
                    Case 0
                        iPagine(0) = True
                        iPagine(1) = True
                        iPagine(2) = True
                        iPagine(5) = True
                        iPagine(6) = True
                    Case 1
                        iPagine(5) = True
                    Case 2
                        iPagine(5) = True
                End Select
            Case E_QUALEMODELLO.AQE_ER
                Select Case paginaCorrente
                    Case 0
                    Case 1
                    Case 2
                    Case 3
                        iPagine(4) = True
                End Select
        End Select

        If iPagine(0) = True Then APE.note.Add(New clAPE_GAIA_Elemento(1, "Destinazione d’uso", "L’edificio è valutato e classificato in base alla destinazione d’uso prevalente in termini di volume riscaldato indicato nel menu Zone. Si assume lo stesso criterio anche nella scelta della destinazione d’uso da indicare sul certificato.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
        ' Added only when a cooling plant exists and the cooled useful area is smaller than the
        ' total useful area. Both values go through CDbl, so a text that does not convert raises
        ' an exception before anything is sent.
        If iPagine(1) = True AndAlso ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False AndAlso CDbl(istanzaAPE.pagina1.SUtileRaff) < CDbl(istanzaAPE.pagina1.SUtile) Then APE.note.Add(New clAPE_GAIA_Elemento(1, "Superficie utile raffrescata", "Succede spesso che le zone raffrescate e quelle riscaldate dell’edificio non siano le stesse. La superficie utile totale da utilizzare nella valutazione dell’indice di prestazione è sempre l’unione della superficie utile riscaldata, di quella su cui è prodotta l’acqua calda sanitaria e di quella raffrescata. L’unione significa che nella gran parte dei casi sarà sempre la superficie utile riscaldata: infatti, mentre è comune trovare zone riscaldate ma non raffrescate, è molto meno frequente il contrario.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))

        If iPagine(2) = True Then
            ' One note for a missing heating service, and a separate one for missing hot water
            ' that is added only when the page also marks the building as residential (Res).
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                APE.note.Add(New clAPE_GAIA_Elemento(1, "Servizi energetici presenti", "Nell'APE trovi indicata la presenza del servizio di climatizzazione invernale anche se hai indicato assente questo servizio perché la normativa prevede che siano sempre presenti gli impianti di climatizzazione invernale.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
            End If
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso istanzaAPE.pagina1.Res Then APE.note.Add(New clAPE_GAIA_Elemento(1, "Servizi energetici presenti", "Il tuo modello di calcolo non prevede il servizio di ACS. Tuttavia trovi indicata la presenza di questo servizio perché la normativa prevede che per gli edifici residenziali sia sempre presente l'impianto di produzione di ACS.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
        End If


        If iPagine(3) = True Then
            APE.note.Add(New clAPE_GAIA_Elemento(1, "Riferimenti - se nuovi", "In questa sezione viene riportata la prestazione e la classificazione per gli edifici aventi le stesse caratteristiche dell’immobile oggetto di APE (zona climatica, esposizione, tipologia costruttiva e di utilizzo, ecc.) nel caso che essi siano nuovi (quindi nel rispetto dei requisiti per gli edifici nuovi).", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
            Dim testo As String
            ' Lombardy gets a text saying the real building's class is copied into the cadastre
            ' XML; every other region gets the text saying no value can be shown.
            If Not ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.Lombardia Then
                testo = "In questa sezione dovrebbe essere riportata la prestazione e la classificazione riferita alla media degli edifici esistenti analoghi a quello oggetto di APE. Fino ad oggi ENEA non ha ancora messo a disposizione le informazioni utili all’adempimento di tale obbligo, per cui non è possibile mostrare il valore per gli edifici esistenti simili a quello certificato."
            Else
                testo = "In questa sezione  dovrebbe essere riportata la prestazione e la classificazione riferita alla media degli edifici esistenti analoghi a quello oggetto di APE. Fino ad oggi ENEA non ha ancora messo a disposizione le informazioni utili all’adempimento di tale obbligo, per cui TERMOLOG imposta nell'XML per il catasto la stessa classificazione e prestazione dell'edificio reale. È onere del certificatore modificare questo valore in base alla propria esperienza professionale direttamente all'interno del catasto Ve.Net."
            End If
            APE.note.Add(New clAPE_GAIA_Elemento(1, "Riferimenti - se esistenti", testo, clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
        End If

        If iPagine(4) = True Then
            APE.note.Add(New clAPE_GAIA_Elemento(2, "Raccomandazioni", "Le raccomandazioni sono un elemento invalidante del certificato ed è necessario indicare sempre un intervento possibile. Si riportano tutti gli interventi che abbassano il valore numerico dell’Indice di prestazione non rinnovabile.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
            If ClGlobal.prog.IsLombardia Then APE.note.Add(New clAPE_GAIA_Elemento(2, "Raccomandazioni", "Per edifici in classe A3 o A4, oppure in caso di motivazione relativa a nuova costruzione o ristrutturazione importante è possibile non inserire interventi migliorativi ma compilare solo le note relative al miglioramento della prestazione energetica.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
            ' The note is added when the project has no heating plant, or when a condition on the
            ' hot water plant and the classification holds.
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 OrElse (ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso (ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1 OrElse ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1 OrElse ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1)) Then APE.note.Add(New clAPE_GAIA_Elemento(2, "Raccomandazioni", "Se l'edificio è sprovvisto di impianto termico il certificatore deve inserire almeno le raccomandazioni relative all’involucro, segnando nelle note che l’edificio non è dotato di impianto e fornendo indicazioni circa una possibile soluzione impiantistica riguardante il riscaldamento e, per il residenziale, la produzione di ACS.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))

            ' Picks whose scenarios to read. Outside Lombardy, the first unit's GUID is used only
            ' with central heating and exactly one unit. In Lombardy, one unit is enough. Example:
            ' Lombardy, one unit, independent heating gives the unit's GUID. The same building
            ' elsewhere gives this control's GUID.
            Dim idUI As String
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                idUI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
            Else
                idUI = Me.GUID
            End If
            If ClGlobal.prog.IsLombardia Then
                If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                    idUI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
                Else
                    idUI = Me.GUID
                End If
            End If
            ' Scenarios for the chosen id are loaded from the temporary folder; with none loaded,
            ' the loop adds nothing.
            Dim scenario = New Archivi.Certificazione.Scenari(idUI, ClGlobal.folderTemp)
            scenario.Carica(True, "")
            ' A single warning is enough: Exit For stops at the first scenario not flagged for
            ' inclusion, so two excluded scenarios still yield one warning, not two.
            For i As Integer = 0 To scenario.Count - 1
                If scenario(i).ScenarioScelto192_IncludiAPE90 = False Then
                    APE.note.Add(New clAPE_GAIA_Elemento(2, "Raccomandazioni", "Hai creato degli scenari di miglioramento che non possono essere riportati sull'APE perchè nel menu Raccomandazioni non hai specificato che li volevi includere nel certificato: per poter essere riportati nell'APE devono essere contraddistinti da una stellina. Correggi e riesegui il calcolo", clAPE_GAIA_Elemento.E_TIPO_GAIA.AVVERTIMENTO))
                    Exit For
                End If
            Next
        End If


        If iPagine(5) = True Then
            ' Added for every page that sets flag 5, which covers most APE and AQE pages.
            APE.note.Add(New clAPE_GAIA_Elemento(0, "Valido fino a ", "La validità dell'APE è pari a 10 anni salvo modifiche sull'involucro e/o sull'impianto termico che comportino una variazione della prestazione energetica. Compromettere la validità dell'APE anche la mancanza di manutenzione sull'impianto termico.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
        End If

        If iPagine(6) = True Then
            If ClGlobal.prog.IsLombardia Then
                ' Starts True, so a building with zero units counts as fully filled in and still
                ' gets the cadastral note.
                Dim tuttiCompilati As Boolean = True
                For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    ' One unit with an empty or missing Subalterno is enough to suppress the note.
                    If String.IsNullOrEmpty(ClGlobal.edificio.UnitàImmobiliari(i).Dati_Aggiuntivi.Subalterno) = True Then
                        tuttiCompilati = False
                        Exit For
                    End If
                Next

                If tuttiCompilati = True Then APE.note.Add(New clAPE_GAIA_Elemento(0, "Dati catastali", "Hai calcolato un edificio composto da più unità immobiliari. Se hai commesso degli errori di compilazione torna nel menu Zone e correggi il dato errato sulla corrispettiva unità immobiliare.", clAPE_GAIA_Elemento.E_TIPO_GAIA.INFO))
            End If
        End If


        ' The whole APE object is serialized, so every collected note goes out in one payload, in
        ' the order it was added.
        Dim jsonDatiGaia = JsonConvert.SerializeObject(APE)

        ' The JSON is inserted unquoted as the argument, so the page's compilaGaia receives it as
        ' an object literal rather than a string.
        Dim scriptASSE As String = String.Format("compilaGaia({0});", jsonDatiGaia)
        ' ExecuteScriptAsync returns the script result encoded as JSON; the value is kept in
        ' jReturn but nothing reads it.
        Dim jReturn As String = Await WebView21.ExecuteScriptAsync(scriptASSE)
    End Sub

#End Region

    ''' <summary>
    ''' Completes when leggiJson completes; no other work is done here.
    ''' </summary>
    Public Async Function SalvaEChiudi() As Task
        Await leggiJson()
    End Function

End Class
