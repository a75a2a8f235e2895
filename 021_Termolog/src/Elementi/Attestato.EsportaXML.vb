' Partial class code that checks a project's data before an energy certificate (APE) is exported
' as XML, and converts generators into the numeric codes and plant records that export uses.
' EsportaCertificatoXML_Controllo reads the project passed in together with shared state
' (ClGlobal.prog, ClGlobal.edificio, risultati_2013, interoEdificio, folderTemp, the chosen
' scenarios). It returns every problem as a bulleted Italian message, and it also writes default
' values back into the project. TipoXMLAPE turns a generator's category and settings into a
' plant-type code. The two APE2016_RicavaTabellaImpianti overloads call it to fill a plant record
' for one of two schema types.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.PontiTermiciFEM
Imports Termolog.Elementi
Imports TERMOLOG.Solare
Imports TERMOLOG.Strumenti
Imports System.Text.RegularExpressions
Imports TERMOLOG.pdfTabula

Namespace Elementi
Partial Public Class Attestato


#Region "PUBLIC FUNCTIONS"


    ''' <summary>
    ''' Builds one " • " line per failed check and returns their concatenation, so an empty string
    ''' means no check failed. The comune, technician and unit checks always run. superbonus = True
    ''' skips the plant, improvement-scenario and solar checks. marche or bolzano adds the photo and
    ''' improvement-info checks. epgl_nren is the current-state value that each scenario must beat.
    ''' The method also changes prg: it fills in a missing cadastral code, fills in missing
    ''' coordinates and rewrites their decimal separator.
    ''' </summary>
    Public Function EsportaCertificatoXML_Controllo(prg As clProgetto, ui As UnitàImmobiliare, epgl_nren As Double, veneto As Boolean, Lazio As Boolean, marche As Boolean, superbonus As Boolean, bolzano As Boolean) As String
        ' With this active, a statement that raises an error is skipped and the next statement
        ' runs, so one failing check does not stop the checks that follow it.
        On Error Resume Next
        If Not stato Is Nothing Then
            stato.Text = "Controllo dei dati di input"
            stato.Refresh()
        End If
        Dim txt As New StringBuilder
        'REGION COMUNE
        If prg.istanzaComune.CategoriaCatastale = "" Then prg.istanzaComune.CategoriaCatastale = Archivi.Elementi.Comune.GetCategoriaCatastale_SqlCE(prg.istanzaComune.Nome)
        If prg.istanzaComune.CategoriaCatastale = "" Then txt.AppendLine(" • Manca il codice catastale del comune. Il dato deve essere indicato tra i dati climatici.")
        ' Str always writes the number with "." and puts a leading space before a positive value,
        ' so Trim is needed. The comune's coordinates become the GIS default only when the project
        ' has none.
        If prg.CoordinateGISLat = "" Then prg.CoordinateGISLat = Str(prg.istanzaComune.Latitudine_sessagesimale).Trim()
        If prg.CoordinateGISLon = "" Then prg.CoordinateGISLon = Str(prg.istanzaComune.Longitudine_sessagesimale).Trim()
        If prg.CoordinateGISLat = "" Then txt.AppendLine(" • Comune: manca la latitudine GIS")
        If prg.CoordinateGISLon = "" Then txt.AppendLine(" • Comune: manca la longitudine GIS")
        ' Both coordinates are rewritten to use the program's decimal separator so that IsNumeric
        ' below can parse them. For example, "45.4642" becomes "45,4642" when Sep_Dec is ",".
        If Strumenti.Programma.Sep_Dec = "," Then
            prg.CoordinateGISLon = prg.CoordinateGISLon.Replace(".", Strumenti.Programma.Sep_Dec)
            prg.CoordinateGISLat = prg.CoordinateGISLat.Replace(".", Strumenti.Programma.Sep_Dec)
        Else
            prg.CoordinateGISLon = prg.CoordinateGISLon.Replace(",", Strumenti.Programma.Sep_Dec)
            prg.CoordinateGISLat = prg.CoordinateGISLat.Replace(",", Strumenti.Programma.Sep_Dec)
        End If
        ' A coordinate that is not numeric, or that equals zero, counts as incorrect.
        If Not IsNumeric(prg.CoordinateGISLat) OrElse prg.CoordinateGISLat = 0 Then txt.AppendLine(" • Comune: la latitudine non è corretta")
        If Not IsNumeric(prg.CoordinateGISLon) OrElse prg.CoordinateGISLon = 0 Then txt.AppendLine(" • Comune: la longitudine non è corretta")
        If Not prg.IsCoordinateNeiLimiti_Regione Then txt.AppendLine(" • Comune: le coordinate non sono comprese nei limiti regionali imposti da ENEA")

        If prg.Indirizzo = "" Then txt.AppendLine(" • Comune: manca l'indirizzo")
        If prg.NCivico = "" Then txt.AppendLine(" • Comune: manca il numero civico")
        ' The photo must be named and must also exist as a file in folderTemp. A name whose file
        ' is missing is reported the same way as an empty name.
        If marche Or bolzano Then
            If prg.Immagine = "" OrElse File.Exists(Path.Combine(folderTemp, prg.Immagine)) = False Then
                txt.AppendLine(" • Manca la foto nel menù Relazione, o il file non è accessibile.")
            End If
            ' This check is made only for a single unit. When ui is Nothing (the whole building),
            ' it is skipped.
            If ui IsNot Nothing AndAlso String.IsNullOrEmpty(ui.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90) Then
                txt.AppendLine(" • Mancano le informazioni sul  miglioramento energetico.")
            End If
        End If
        'END REGION COMUNE
        'REGION TECNICO
        If prg.IDTecnicoCertificatore <= 0 Then
            txt.AppendLine(" • Manca il tecnico certificatore")
        End If

        ' The school-building code is needed only when the certification's classification is E_7,
        ' and it is read from ClGlobal.prog, not from prg.
        If risultati_2013.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_7 Then
            If IsNothing(ClGlobal.prog.codiceEdificioScolastico) OrElse ClGlobal.prog.codiceEdificioScolastico = String.Empty Then
                txt.AppendLine(" • Manca il codice edificio scolastico. Vai nel menu Relazione e compila il campo nella sezione ""Dati aggiuntivi per la compilazione dell'APE e AQE""")
            Else
                ' Removing every non-digit and comparing the lengths finds any other character.
                ' For example, "12A4" becomes "124", 3 ≠ 4, so the code is reported.
                Dim onlyDigits As String = Regex.Replace(ClGlobal.prog.codiceEdificioScolastico, "[^\d]", "")
                If Not onlyDigits.Length = ClGlobal.prog.codiceEdificioScolastico.Length Then
                    txt.AppendLine(" • Il codice edificio scolastico deve contenere solamente caratteri numerici. Vai nel menu Relazione e correggi il campo nella sezione ""Dati aggiuntivi per la compilazione dell'APE e AQE""")
                End If
            End If
        End If

        'REGION UNITA' IMMOBILIARI
        If Not ui Is Nothing Then
            ' Unit checks need a specific unit. For a whole-building export (ui Nothing), no site
            ' visit or cadastral data is checked here.
            If ui.Dati_Aggiuntivi.Sopralluoghi.Count = 0 Then
                txt.AppendLine(" • Unità immobiliare: manca almeno un sopralluogo")
            End If
            If ui.Dati_Aggiuntivi.Foglio = "" Then
                txt.AppendLine(" • Unità immobiliare: manca il foglio nei dati catastali")
            End If
            If ui.Dati_Aggiuntivi.Particella = "" Then
                txt.AppendLine(" • Unità immobiliare: manca la particella nei dati catastali")
            End If
        End If


        ' The hot-water (ACS) check is skipped when the building is marked as having no ACS system
        ' or the project is a SuperBonus one.
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso ClGlobal.prog.SuperBonus = False Then
            ' For a whole-building certificate, every residential unit that lacks ACS gets its own
            ' message naming the unit. Otherwise only the given unit is checked.
            If interoEdificio Then
                For index = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If ClGlobal.edificio.UnitàImmobiliari(index).E_Residenziale(ClGlobal.prog) AndAlso ClGlobal.edificio.UnitàImmobiliari(index).ACSassente(ClGlobal.prog) Then
                        txt.AppendLine($" • Unità immobiliare: la destinazione d'uso dell'unità {ClGlobal.edificio.UnitàImmobiliari(index).Nome} è residenziale ma non hai inserito l'impianto di ACS. Attiva il servizio di ACS nel menù Zone e poi completa l'impianto nel menù Impianto")
                    End If
                Next
            Else
                If Not IsNothing(ui) AndAlso ui.E_Residenziale(ClGlobal.prog) AndAlso ui.ACSassente(ClGlobal.prog) Then
                    txt.AppendLine(" • Unità immobiliare: la destinazione d'uso è residenziale ma non hai inserito l'impianto di ACS. Attiva il servizio di ACS nel menù Zone e poi completa l'impianto nel menù Impianto")
                End If
            End If
        End If

        'END REGION UNITA' IMMOBILIARI

        'REGION IMPIANTI
        If superbonus = False Then

            ' The call below may set these generator slots. Only the heating (genPr), cooling
            ' (genCooco) and hot-water (genVm) slots are checked afterwards. A slot still Nothing
            ' means no generator of that kind was chosen for the APE.
            Dim genPr As Attestato.cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim genSup As Attestato.cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim genCooco As Attestato.cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim genEa As Attestato.cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim genVm As Attestato.cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim genVs As Attestato.cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            APE2015_Generatori(GUID, genPr, genSup, genCooco, genEa, genVm, False, True)

            ' A heating generator is required unless the project is marked as having no heating
            ' system.
            If prg.EdificioNonDotatoDiImpianto_RISC_2013 = False And genPr Is Nothing Then
                txt.AppendLine(" • Impianti: non hai selezionato il generatore di riscaldamento da includere nell'APE")
            End If
            ' A cooling generator is required unless the project has no cooling system or the
            ' given unit itself lacks cooling. With ui Nothing, only the project flag matters.
            If prg.EdificioNonDotatoDiImpianto_RAFF_2013 = False AndAlso (ui Is Nothing OrElse ui.RAFFassente(ClGlobal.prog) = False) AndAlso genCooco Is Nothing Then
                txt.AppendLine(" • Impianti: non hai selezionato il generatore di raffrescamento da includere nell'APE")
            End If
            ' Same rule as for cooling, applied to the hot-water generator.
            If prg.EdificioNonDotatoDiImpianto_ACS_2013 = False AndAlso (ui Is Nothing OrElse ui.ACSassente(ClGlobal.prog) = False) AndAlso genVm Is Nothing Then
                txt.AppendLine(" • Impianti: non hai selezionato il generatore di produzione dell'acqua calda sanitaria da includere nell'APE")
            End If
        End If

        'END REGION IMPIANTI

        'REGION INTERVENTI MIGLIORATIVI
        If superbonus = False Then
            ' The scenario checks run only when at least one improvement scenario was chosen. Once
            ' one is chosen, the collective scenario must also exist.
            If GliScenariScelti_Legge90.Count > 0 Then

                If LoScenarioCollettivo_Legge90 Is Nothing Then
                    txt.AppendLine(" • Interventi migliorativi: non hai calcolato lo scenario collettivo da includere nell'APE")
                End If

                For index = 0 To GliScenariScelti_Legge90.Count - 1
                    ' Scenarios of these two intervention types are left out of both the "not
                    ' calculated" check and the EPgl,nren comparison.
                    If Not (GliScenariScelti_Legge90(index).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.MODIFICApotenzaFVFerrarese Or GliScenariScelti_Legge90(index).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.modificaDelleCaratteristicheTermicheDegliInvolucri2) Then

                        ' An empty global class is taken to mean the scenario was never
                        ' calculated, so its EpTot2 is not compared.
                        If String.IsNullOrEmpty(GliScenariScelti_Legge90(index).ClasseGLOBALE2) Then
                            txt.AppendLine($" • Intervento migliorativo [{GliScenariScelti_Legge90(index).Descrizione}]: lo scenario non è stato calcolato")
                        Else
                            ' Both values are rounded to two decimals before they are compared, so
                            ' an equal rounded value is reported too. For example, 85.004 and 85.001
                            ' both become 85.00, and the scenario is reported.
                            If Math.Round(GliScenariScelti_Legge90(index).EpTot2, 2) >= Math.Round(epgl_nren, 2) Then
                                txt.AppendLine($" • Intervento migliorativo [{GliScenariScelti_Legge90(index).Descrizione}]: l' EPgl,nren dell'intervento deve essere minore dello stato fatto")
                            End If
                        End If
                    End If
                Next
            End If
        End If
        'REGION SOLARE
        If superbonus = False Then
            ' Only current-state ("STATODIFATTO") photovoltaic systems are checked. Systems on
            ' common parts are skipped, and so, for a single-unit certificate, are systems that do
            ' not serve this certification's unit.
            If ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
                For Each cphv As cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                    If cphv.Stato <> "STATODIFATTO" Then Continue For
                    With cphv
                        If .Stato <> "STATODIFATTO" Then Continue For
                        If .DiPartiComuni Then Continue For
                        If interoEdificio = False AndAlso .ServeUI(risultati_2013.GUID_Certificazione) = False Then Continue For

                        ' The system's own file in folderTemp is loaded to read its installation
                        ' year. A year of 0 after loading is reported as missing.
                        Dim s As New Archivi.Solare.clSolarePhv(cphv.nomeFileSlrY(folderTemp), "", folderTemp, False, True)
                        s.Carica()

                        If s.AnnoInstallazione = 0 Then
                            txt.AppendLine($"Solare fotovoltaico [{cphv.Nome}]: manca l'anno di installazione")
                        End If
                    End With
                Next
            End If

            ' Current-state solar thermal systems are checked the same way. Their file is loaded
            ' with Carica(True), and an installation year of 0 is reported.
            If ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                For Each cst As cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                    With cst
                        If .Stato <> "STATODIFATTO" Then Continue For
                        ' A collector with this exact name is skipped, so it never triggers the
                        ' installation-year message.
                        If .Nome = "Solare termico scenario" Then Continue For

                        Dim s As New Archivi.Solare.clSolare(cst.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
                        s.Carica(True)

                        If s.AnnoInstallazione = 0 Then
                            txt.AppendLine($"Solare termico [{cst.Nome}]: manca l'anno di installazione")
                        End If
                    End With
                Next
            End If
        End If
        'END REGION SOLARE

        If progress IsNot Nothing Then progress.Value += 1 : progress.Refresh()

        ' The returned text is empty when no check appended a line.
        Return txt.ToString
    End Function


    ''' <summary>
    ''' Maps a generator's category to an integer category code by way of the Select below. A
    ''' category with no assignment leaves the result at the Integer default of 0.
    ''' </summary>
    Private Function ConvertiCategoria(tipo As clGeneratoreBase_XML) As Integer
        On Error Resume Next
        Select Case tipo.categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                ConvertiCategoria = 18
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                ConvertiCategoria = 2
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                ConvertiCategoria = 3
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.altro_Gas_Gasolio_Elettrico
                ' Generators of this category are given 0 explicitly, the same value as an
                ' unmapped category.
                ConvertiCategoria = 0
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                'impossibile che un generatore del genere si trovi nel XML prodotto da termolog
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.INDEFINITO
                ' An undefined category gets 20, so it stays apart from the explicit 0 above.
                ConvertiCategoria = 20
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                Dim genOPC = DirectCast(tipo, clPompaDiCalore)
                If genOPC.boolEndotermico = True Then
                    Select Case genOPC.FonteEnergia
                        Case 0 To 2
                            Select Case genOPC.FluidoPompa
                                Case clPompaDiCalore.E_FluidoPompa.x_acqua
                                    ConvertiCategoria = 13
                                Case clPompaDiCalore.E_FluidoPompa.Terra
                                    ConvertiCategoria = 12
                            End Select
                        Case 3 To 7
                            Select Case genOPC.FluidoPompa
                                Case clPompaDiCalore.E_FluidoPompa.x_acqua
                                    ConvertiCategoria = 15
                                Case clPompaDiCalore.E_FluidoPompa.Terra
                                    ConvertiCategoria = 14
                            End Select
                        Case Else
                            ConvertiCategoria = 4
                    End Select
                Else
                    Select Case genOPC.FonteEnergia
                        Case 0 To 2
                            Select Case genOPC.FluidoPompa
                                Case clPompaDiCalore.E_FluidoPompa.x_acqua
                                    ConvertiCategoria = 5
                                Case clPompaDiCalore.E_FluidoPompa.Terra
                                    ConvertiCategoria = 4
                            End Select
                        Case 3 To 7
                            Select Case genOPC.FluidoPompa
                                Case clPompaDiCalore.E_FluidoPompa.x_acqua
                                    ConvertiCategoria = 7
                                Case clPompaDiCalore.E_FluidoPompa.Terra
                                    ConvertiCategoria = 6
                            End Select
                        Case Else
                            ConvertiCategoria = 4
                    End Select
                End If
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                Return 8
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                ConvertiCategoria = 19
        End Select
    End Function

    ''' <summary>
    ''' Returns the APE plant-type code for a generator. Boilers depend on the calculation method
    ''' and the generator-type selector. Heat pumps depend on fluid and energy source. District
    ''' heating and cogeneration have fixed codes. Any combination not matched below returns 0.
    ''' </summary>
    Private Function TipoXMLAPE(gen As clGeneratoreBase_XML) As Integer
        On Error Resume Next
        '''Caldaie
        Select Case gen.categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                Dim generatore = DirectCast(gen, clGeneratore_Biomassa)
                ' Under the DLGS311_2006 method, selector 0 or 4 gives 2, selector 3 gives 1 and
                ' any other gives 0. Under the other two listed methods, a selector below 2 gives
                ' 0 and any other gives 1. For example, selector 3 under UNIEN_11300_2 gives 1.
                ' Any other method leaves 0.
                Select Case generatore.MetodoCalcolo_GeneratoreDiRelazione
                    Case clProgetto.METODO_DI_CALCOLO.METODO_DLGS311_2006
                        If generatore.cmbTipoGeneratore = 0 Or generatore.cmbTipoGeneratore = 4 Then
                            TipoXMLAPE = 2
                        ElseIf generatore.cmbTipoGeneratore = 3 Then
                            TipoXMLAPE = 1
                        Else
                            TipoXMLAPE = 0
                        End If
                    Case clProgetto.METODO_DI_CALCOLO.DAMMI_SOLO_ETAGLOBALESTAGIONALE, clProgetto.METODO_DI_CALCOLO.UNIEN_11300_2
                        If generatore.cmbTipoGeneratore < 2 Then
                            TipoXMLAPE = 0
                        Else
                            TipoXMLAPE = 1
                        End If
                End Select
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                ' A fossil-fuel generator serving the CHP_o_TLR service is coded 36. Every other
                ' service gets 3.
                TipoXMLAPE = IIf(gen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.CHP_o_TLR, 36, 3)
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.altro_Gas_Gasolio_Elettrico
                ' This category is read as a fossil-fuel generator. Under DLGS311_2006, selectors
                ' 0–2 give 0, selector 3 gives 1 and higher selectors give 31. Under the other two
                ' methods, the same split at 2 as for biomass applies.
                Dim generatore = DirectCast(gen, clGeneratore_Gas_CombustibileFossile)
                Select Case generatore.MetodoCalcolo_GeneratoreDiRelazione
                    Case clProgetto.METODO_DI_CALCOLO.METODO_DLGS311_2006
                        If generatore.cmbTipoGeneratore < 3 Then
                            TipoXMLAPE = 0
                        ElseIf generatore.cmbTipoGeneratore = 3 Then
                            TipoXMLAPE = 1
                        Else
                            TipoXMLAPE = 31
                        End If
                    Case clProgetto.METODO_DI_CALCOLO.DAMMI_SOLO_ETAGLOBALESTAGIONALE, clProgetto.METODO_DI_CALCOLO.UNIEN_11300_2
                        If generatore.cmbTipoGeneratore < 2 Then
                            TipoXMLAPE = 0
                        Else
                            TipoXMLAPE = 1
                        End If
                End Select
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                Dim generatore = DirectCast(gen, clPompaDiCalore)
                ' For a water fluid, energy sources 0–2 give 9 and 3–7 give 11. For ground, 0–2
                ' give 8 and 3–7 give 10. Another fluid, or a source outside 0–7, leaves the code
                ' at 0.
                Select Case generatore.FluidoPompa
                    Case clPompaDiCalore.E_FluidoPompa.x_acqua
                        Select Case generatore.FonteEnergia
                            Case 0 To 2
                                TipoXMLAPE = 9
                            Case 3 To 7
                                TipoXMLAPE = 11
                        End Select
                    Case clPompaDiCalore.E_FluidoPompa.Terra
                        Select Case generatore.FonteEnergia
                            Case 0 To 2
                                TipoXMLAPE = 8
                            Case 3 To 7
                                TipoXMLAPE = 10
                        End Select
                End Select
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                Dim generatore = DirectCast(gen, clPompaDiCalore)
                If generatore.boolEndotermico = True Then
                    Select Case generatore.FluidoPompa
                        Case clPompaDiCalore.E_FluidoPompa.x_acqua
                            Select Case generatore.FonteEnergia
                                Case 0 To 2
                                    TipoXMLAPE = 13
                                Case 3 To 7
                                    TipoXMLAPE = 15
                            End Select
                        Case clPompaDiCalore.E_FluidoPompa.Terra
                            Select Case generatore.FonteEnergia
                                Case 0 To 2
                                    TipoXMLAPE = 12
                                Case 3 To 7
                                    TipoXMLAPE = 14
                            End Select
                    End Select
                Else
                    Select Case generatore.FluidoPompa
                        Case clPompaDiCalore.E_FluidoPompa.x_acqua
                            Select Case generatore.FonteEnergia
                                Case 0 To 2
                                    TipoXMLAPE = 5
                                Case 3 To 7
                                    TipoXMLAPE = 7
                            End Select
                        Case clPompaDiCalore.E_FluidoPompa.Terra
                            Select Case generatore.FonteEnergia
                                Case 0 To 2
                                    TipoXMLAPE = 4
                                Case 3 To 7
                                    TipoXMLAPE = 6
                            End Select
                    End Select
                End If
            ' District heating and cogeneration have fixed codes, 18 and 19. These are the same
            ' values ConvertiCategoria gives for these categories.
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                TipoXMLAPE = 18
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                TipoXMLAPE = 19
        End Select
    End Function

    ''' <summary>
    ''' Fills a BonusFiscaliAPEV12 plant record from a generator. Each field is set on its own line,
    ''' so with On Error Resume Next a field that fails is left as it was and the later fields are
    ''' still filled.
    ''' </summary>
    Public Sub APE2016_RicavaTabellaImpianti(gen As clGeneratoreBase_XML, ByRef impianto As Termolog.BonusFiscaliAPEV12.typeImpianto, Optional Priorita_ProduzioneIstantaneaW As Boolean = False)
        On Error Resume Next

        impianto.tipoImpianto = TipoXMLAPE(gen)
        impianto.descrizioneImpianto = GetDescrizioneImpianto(gen.NomeGeneratore, gen.Descrizione)

        impianto.annoInstallazione = gen.AnnoInstallazione

        impianto.codiceCatastoRegionaleImpiantiTermici = gen.CodiceCatastoRegionaleImpiantiTermici

        ' The record lists exactly one energy carrier: the code of the generator's fuel.
        impianto.vettoriEnergeticiUtilizzati = New Byte() {function_TipoCombustibile(gen.Combustibile)}

        ' Pn receives Priorita_ProduzioneIstantaneaW as its second argument. Format uses the
        ' current culture, so 1234.5 becomes "1,234.50" under English settings and "1.234,50"
        ' under Italian ones.
        impianto.potenzaNominale = Format(gen.Pn(False, Priorita_ProduzioneIstantaneaW), "#,##0.00")

    End Sub

    ''' <summary>
    ''' Same filling as the overload above, but for an APEV12 plant record. It adds noCodiceCatasto,
    ''' which blanks the regional plant-registry code instead of copying it from the generator.
    ''' </summary>
    Public Sub APE2016_RicavaTabellaImpianti(gen As clGeneratoreBase_XML, ByRef impianto As Termolog.APEV12.typeImpianto, Optional Priorita_ProduzioneIstantaneaW As Boolean = False, Optional noCodiceCatasto As Boolean = False)
        On Error Resume Next

        impianto.tipoImpianto = TipoXMLAPE(gen)
        impianto.descrizioneImpianto = GetDescrizioneImpianto(gen.NomeGeneratore, gen.Descrizione)
        impianto.annoInstallazione = gen.AnnoInstallazione

        ' When noCodiceCatasto is True, the code is set to an empty string, so whatever value the
        ' record held before is not kept.
        If Not noCodiceCatasto Then
            impianto.codiceCatastoRegionaleImpiantiTermici = gen.CodiceCatastoRegionaleImpiantiTermici
        Else
            impianto.codiceCatastoRegionaleImpiantiTermici = ""
        End If


        impianto.vettoriEnergeticiUtilizzati = New Byte() {function_TipoCombustibile(gen.Combustibile)}

        ' Power is formatted the same way as in the other overload, so both record types show the
        ' same text for the same generator and culture.
        impianto.potenzaNominale = Format(gen.Pn(False, Priorita_ProduzioneIstantaneaW), "#,##0.00")

    End Sub

#End Region
End Class
End Namespace
