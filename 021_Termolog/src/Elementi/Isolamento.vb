' Builds the insulation detail report one chapter at a time: for each chapter index the base class
' asks for, a Word template is loaded into a TX Text Control, its application fields are filled,
' and the result is saved to a temporary .doc whose path is returned, or an empty string when the
' template is missing or no file was produced. The heat-loss figures come from clCalcoloProgetto
' instances computed on a background thread that the constructor starts. There is one instance for
' the whole building when heating is centralized and one per UnitàImmobiliare otherwise.
' Thermal-bridge associations are prepared on a second thread, which InitProgress starts only when
' chapter 2 is selected. The two read-only properties wait on these threads before returning
' results. Nested content is built by loading a sub-template at a marker field and filling only
' the fields that appear from that point on; a closing marker field then moves the insertion point
' so that repeated blocks follow one another.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Stampe
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports TXTextControl

Namespace Elementi

    Public Class Isolamento
        Inherits clStampaCapitoli

        'lista documenti
        Private nomeTemplate_00_CoeffDispersione As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento.doc")
        Private nomeTemplate_01_DispTrasmissione As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniTrasmissione.doc")
        Private nomeTemplate_01_DispTrasmissione_EI As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniTrasmissione_EI.doc")
        Private nomeTemplate_01_DispTrasmissione_Locale As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniTrasmissione_Locale.doc")
        Private nomeTemplate_02_Ponti As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_AssociazioniPT.doc")
        Private nomeTemplate_02_Ponti_EI As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_AssociazioniPT_EI.doc")
        Private nomeTemplate_02_Ponti_ZR As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_AssociazioniPT_ZR.doc")
        Private nomeTemplate_02_Ponti_Tabella As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_AssociazioniPT_Tabella.doc")
        Private nomeTemplate_03_DispVentilazione As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniVentilazione.doc")
        Private nomeTemplate_03_DispVentilazione_EI As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniVentilazione_EI.doc")
        Private nomeTemplate_03_DispVentilazione_ZR As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniVentilazione_ZR.doc")
        Private nomeTemplate_04_PotTermica As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_PotenzaTermicaRipresa.doc")
        Private nomeTemplate_04_PotTermica_EI As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_PotenzaTermicaRipresa_EI.doc")
        Private nomeTemplate_04_PotTermica_ZR As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_PotenzaTermicaRipresa_ZR.doc")
        Private nomeTemplate_05_DispProgetto As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniProgettoCaricoTermicoTotale.doc")
        Private nomeTemplate_05_DispProgetto_EI As String = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniProgettoCaricoTermicoTotale_EI.doc")

        ''' <summary>
        ''' Project whose properties supply the zone count, the structure archive used for Vetrata
        ''' rows and the thermal-bridge list. The background calculation threads also read it.
        ''' </summary>
        Private progettoCorrente As clProgetto
        ''' <summary>
        ''' Cartella temporanea (se disponibile) per caricare/salvare informazioni di favore per evitare conflitti
        ''' </summary>
        ''' <remarks></remarks>
        Private FolderTemp As String = ""
        ''' <summary>
        ''' Building being reported. CENTRALIZZATO_Riscaldamento decides throughout the class
        ''' whether one block is printed for the whole building or one block per UnitàImmobiliare.
        ''' </summary>
        Private Edificio As Archivi.Edificio.Edificio
        ''' <summary>
        ''' Zone count read once in the constructor from gb_numZone. It sets part of the
        ''' progress-bar maximum and is the denominator in the "[k/n]" progress messages.
        ''' </summary>
        Private nrZone As Integer
        ''' <summary>
        ''' Running zone number for progress messages. It is reset at the start of chapters 1 and 2
        ''' and is not reset between certifications. With two units of two zones each, the messages
        ''' therefore count 1 to 4 rather than 1 to 2 twice.
        ''' </summary>
        Private contatoreZone As Integer

        ''' <summary>
        ''' Heated zones and adjoining zones of the envelope. If both are set before chapter 0 runs
        ''' they are reused; otherwise Stampa_CoeffDispersione computes them and keeps them for any
        ''' later call.
        ''' </summary>
        Public ZR As Archivi.Edificio.clCollezione_ZoneRiscaldate
        Public ZNR As Archivi.Edificio.clCollezione_ZoneConfinanti
        ''' <summary>
        ''' Background project calculation. Calcola_istanzaProgetto_Thread fills the dictionary,
        ''' keyed by certification GUID, and sets the flag to True once it has added every entry.
        ''' </summary>
        Private ThreadIstanzaProgetto As Threading.Thread
        Private listaIstanzaProgetto As Dictionary(Of String, clCalcoloProgetto)
        Private istanzaProgetto_Calcolate As Boolean
        ''' <summary>
        ''' Gives out a calculation result only after the background thread has finished. While the
        ''' flag is False the caller blocks on Join, so every lookup sees the complete dictionary.
        ''' An unknown GUID returns Nothing, as does a dictionary that was never created.
        ''' </summary>
        Private ReadOnly Property IstanzaProgetto(ByVal guid As String) As clCalcoloProgetto
            Get
                If listaIstanzaProgetto Is Nothing Then
                    Return Nothing
                Else

                    If Not istanzaProgetto_Calcolate Then
                        ' Join blocks the report thread until the calculation thread ends. Once
                        ' the flag is True, later calls skip the wait entirely.
                        ThreadIstanzaProgetto.Join()
                    End If

                    If listaIstanzaProgetto.ContainsKey(guid) Then
                        Return listaIstanzaProgetto(guid)
                    Else
                        Return Nothing
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Thermal-bridge association list and its worker thread. The object is created in
        ''' InitProgress before the thread starts; the flag turns True when PreparaPerAssociazioni
        ''' has finished.
        ''' </summary>
        Private ThreadassociazPT As Threading.Thread
        Private associazPT As ElencoStruttureEAssociazioniPontiTermici
        Private associazPT_Calcolate As Boolean
        ''' <summary>
        ''' Returns Nothing when InitProgress did not create the list, which happens when chapter 2
        ''' is not selected. Otherwise it waits on the worker thread, if needed, before returning
        ''' the prepared list.
        ''' </summary>
        Private ReadOnly Property AssociazioniPT() As ElencoStruttureEAssociazioniPontiTermici
            Get
                If associazPT Is Nothing Then
                    Return Nothing
                Else


                    If Not associazPT_Calcolate Then
                        ThreadassociazPT.Join()
                    End If


                    Return associazPT
                End If
            End Get
        End Property

        ''' <summary>
        ''' Passes three things to the base class: the chapter list file, the report title, and the
        ''' final document path inside folder. It then stores its inputs and immediately starts the
        ''' project calculation on its own thread, so that the calculation runs while the base class
        ''' prepares and prints the earlier chapters.
        ''' </summary>
        Public Sub New(_Edificio As Archivi.Edificio.Edificio, _progettoCorrente As clProgetto, folder As String)
            MyBase.New(IO.Path.Combine(Programma.Folder_Templates(), "Isolamento_Capitoli.txt"), "Stampa dettagli di isolamento", IO.Path.Combine(folder, "Dettaglio Isolamento" & GestoreTxtControl.puntoESTENSIONE_DOC))

            On Error Resume Next

            Edificio = _Edificio
            FolderTemp = folder

            progettoCorrente = _progettoCorrente
            ' Zone count is taken from the project properties, not from the calculation, so it is
            ' available before the background thread ends.
            nrZone = progettoCorrente.IstanzaProprieta.gb_numZone

            istanzaProgetto_Calcolate = False
            ' The dictionary must exist before the thread starts: the thread adds to it, and the
            ' getter treats a missing dictionary as "no results" and does not wait.
            listaIstanzaProgetto = New Dictionary(Of String, clCalcoloProgetto)

            If ThreadIstanzaProgetto IsNot Nothing Then
                ThreadIstanzaProgetto.Abort()
            End If


            ' The thread reads Edificio, progettoCorrente and FolderTemp, which are assigned
            ' above, so it has to start after those assignments.
            ThreadIstanzaProgetto = New Threading.Thread(AddressOf Calcola_istanzaProgetto_Thread)
            ThreadIstanzaProgetto.Start()

        End Sub

        ''' <summary>
        ''' Sizes the progress bar to the number of AvanzaProgress calls the selected chapters will
        ''' make. Each chapter makes one call, and chapters 1 and 2 add one call per zone. With
        ''' nrZone = 3 and all six chapters selected, the maximum is 1 + 4 + 4 + 1 + 1 + 1 = 12.
        ''' </summary>
        Protected Overrides Sub InitProgress()
            MyBase.InitProgress()

            If PrgBar IsNot Nothing Then
                Dim progMax As Integer = 0
                For i = 0 To Capitoli.Count - 1
                    If Capitoli(i).Stampa Then
                        ' Indexes match CompilaCapitolo: 0 coefficients, 1 transmission, 2 thermal
                        ' bridges, 3 ventilation, 4 reheat power, 5 design losses. Only 1 and 2
                        ' report per zone, which is why only they add nrZone.
                        Select Case i
                            Case 0
                                progMax += 1
                            Case 1
                                progMax += 1 + nrZone
                            Case 2
                                progMax += 1 + nrZone
                            Case 3
                                progMax += 1
                            Case 4
                                progMax += 1
                            Case 5
                                progMax += 1
                        End Select
                    End If
                Next

                PrgBar.Maximum = progMax
            End If

            ' Runs whether or not a progress bar exists. The association list is built only when
            ' the thermal-bridge chapter is selected, so AssociazioniPT stays Nothing otherwise.
            ' The chapter list must hold at least three entries for this index to be valid.
            If Capitoli(2).Stampa Then

                associazPT_Calcolate = False

                ' Assigned on the calling thread before the worker starts. The AssociazioniPT
                ' getter then sees a non-Nothing object and waits on the thread instead of
                ' returning Nothing too early.
                associazPT = New ElencoStruttureEAssociazioniPontiTermici(progettoCorrente, FolderTemp)

                If ThreadassociazPT IsNot Nothing Then
                    ThreadassociazPT.Abort()
                End If

                ThreadassociazPT = New Threading.Thread(AddressOf Calcola_associazPT_Thread)
                ThreadassociazPT.Start()

            End If
        End Sub

        ''' <summary>
        ''' Dispatches a chapter index to the method that builds it. Each method returns the path of
        ''' a temporary .doc, or an empty string when its template is missing or the save produced
        ''' no file. Indexes other than 0 to 5 fall back to the base class.
        ''' </summary>
        Protected Overrides Function CompilaCapitolo(capitolo As Integer) As String

            Select Case capitolo
                Case 0
                    Return Stampa_CoeffDispersione()
                Case 1
                    Return Stampa_DispTrasmissione()
                Case 2
                    Return Stampa_Ponti()
                Case 3
                    Return Stampa_DispVentilazione()
                Case 4
                    Return Stampa_PotTermica()
                Case 5
                    Return Stampa_DispProgetto()
                Case Else
                    Return MyBase.CompilaCapitolo(capitolo)
            End Select

        End Function

        ''' <summary>
        ''' Chapter 0. Loads the coefficient template and hands it to the shared table filler
        ''' together with the cached zone collections, then saves the result to a fixed temp file.
        ''' </summary>
        Private Function Stampa_CoeffDispersione() As String
            AvanzaProgress("Coefficienti di dispersione")

            Dim Template_CoeffDispersione As String = nomeTemplate_00_CoeffDispersione

            If Not IO.File.Exists(Template_CoeffDispersione) Then
                Return String.Empty
            End If

            ' The envelope is computed only when one of the collections is missing. Storing both
            ' here lets later calls reuse them, and because the shared method receives both
            ' non-Nothing, it skips its own XML fallback.
            If ZR Is Nothing OrElse ZNR Is Nothing Then
                Dim INV As clInvolucro = CalcolaInvolucro(Edificio.GUID, Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Edificio, progettoCorrente, FolderTemp)
                ZR = INV.ZoneRiscaldate_INV
                ZNR = INV.ZoneNON_e_SerreSolari_INV
            End If

            ' Fixed file name in the system temp folder, overwritten on every run. The other
            ' chapters use their own fixed names, so chapter files do not collide.
            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "CoeffDispersione.doc")

            Using txText As New TXTextControl.TextControl
                txText.CreateControl()

                GestoreTxtControl.CaricaFile(txText, Template_CoeffDispersione, False)

                SostituisciCampiRelazione_Tabelle(Edificio, progettoCorrente, FolderTemp, txText, ZR, ZNR)

                ' Deleting first means the existence check after saving reflects this save only. A
                ' file left by an earlier run cannot be returned when SalvaFile writes nothing.
                If IO.File.Exists(outPath) Then
                    IO.File.Delete(outPath)
                End If


                GestoreTxtControl.SalvaFile(txText, outPath)

            End Using

            'restituisco il documento
            If IO.File.Exists(outPath) Then
                Return outPath
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Fills the verification tables of a template already loaded in txText. It builds a
        ''' whole-building ElencoStrutturePerVerifica, passes it the btrx dictionaries of the zones,
        ''' prepares the checks, and then scans every application field. For each recognized field
        ''' name, the table around that field grows to one row per checked element. Because the
        ''' method is Public Shared, other reports can call it without an Isolamento instance.
        ''' </summary>
        Public Shared Sub SostituisciCampiRelazione_Tabelle(Edificio As Archivi.Edificio.Edificio, progettoCorrente As clProgetto, folderTemp As String, txText As TXTextControl.TextControl, Optional ZR As Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing, Optional ZNR As Archivi.Edificio.clCollezione_ZoneConfinanti = Nothing)
            On Error Resume Next

            Dim tabella As TXTextControl.Table
            Dim riga As Integer = 0

            ' Checks are built for INTERO_EDIFICIO with VerificheDiLegge.
            ' StoCompilandoRelazioneIsolamento is set before PreparaPerVerifica runs, so the flag
            ' is already in place during preparation.
            Dim EspV_i As New ElencoStrutturePerVerifica(Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, "", ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge, Edificio, progettoCorrente, folderTemp)
            EspV_i.StoCompilandoRelazioneIsolamento = True

            ' Fallback for callers that pass no zones. Default output parameters are returned
            ' ByRef into the three locals, and the saved envelope output is read back with
            ' CaricaDaXML. This branch uses the building, project and temp folder held in
            ' ClGlobal, not the method's own arguments.
            If ZR Is Nothing OrElse ZNR Is Nothing Then
                Dim qualealcolareInvolucro As ClGlobal.E_QUANTO_CALCOLO
                Dim cosaCalcoloInvolucro As ClGlobal.E_COSA_CALCOLO
                Dim comeCalcolareInvolucro As Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO


                Archivi.ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(qualealcolareInvolucro, cosaCalcoloInvolucro, comeCalcolareInvolucro)

                Dim out_INV As New clSalvataggio_Involucro_2013(qualealcolareInvolucro, cosaCalcoloInvolucro, comeCalcolareInvolucro, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, "", False, False, "", False)

                out_INV.CaricaDaXML()
                ZR = out_INV.outINV_ZoneRiscaldate
                ZNR = out_INV.outINV_ZNR_e_SerreSolari
            End If

            ' Each btrx dictionary is assigned only when its collection exists; if either
            ' collection is still Nothing, the matching dictionary is left unassigned.
            If ZR IsNot Nothing Then
                EspV_i.DizionarioBtrx = ZR.GetBtrx("")
            End If

            If ZNR IsNot Nothing Then
                EspV_i.DizionarioBtrxZNR = ZNR.GetBtrx()
            End If

            EspV_i.PreparaPerVerifica()

            ' Every field is visited. Fields whose first parameter matches none of the names below
            ' are left untouched. Matching ignores case because both sides are upper-cased.
            For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                Select Case (CAMPO.Parameters(0).ToUpper)


                    ' Pattern shared by every table case: clear the field text, move the input
                    ' position to the field so that Tables.GetItem returns the table containing
                    ' it, and start writing at row 3. Rows 1 and 2 stay as the template has them.
                    Case "Strutture_Verticali_Opache_VerificaInerziaTermica".ToUpper
                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = 0

                        ' Only the Verticali_Opache entries of the shared inertia list are
                        ' counted; the Count > 0 test just avoids filtering an empty list.
                        If EspV_i.VerificaInerziaTermica_Opache.Count > 0 Then
                            cont = EspV_i.VerificaInerziaTermica_Opache.Where(Function(x) x.tipoOpaca = Archivi.E_TIPOOPACA_INERZIATERMICA.Verticali_Opache).Count
                        End If

                        If cont > 0 Then

                            ' The template table holds one data row, so cont - 1 rows are added.
                            ' With cont = 4, three rows are added and the loop fills rows 3 to 6.
                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If

                            For Each verifica In EspV_i.VerificaInerziaTermica_Opache.Where(Function(x) x.tipoOpaca = Archivi.E_TIPOOPACA_INERZIATERMICA.Verticali_Opache)
                                VerificaInerziaTermica_VerticaliOpache_AggiungiRiga(txText, tabella, riga, verifica)
                                riga += 1
                            Next

                        Else
                            ' When no element matches, row 3 gets a single "Verifica non
                            ' richiesta" in column 1 and the rest of the row stays empty.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            ' The alignment applies to the selection left behind by the cell
                            ' write, so it must come straight after the write it formats. The row
                            ' helpers below follow the same order for each cell.
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        End If

                    ' Same steps as the vertical case, filtered on Inclinate_Orizzontali_Opache
                    ' and written with the four-column layout, which has no mass columns.
                    Case "Strutture_OrizzInclinate_Opache_VerificaInerziaTermica".ToUpper
                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = 0

                        If EspV_i.VerificaInerziaTermica_Opache.Count > 0 Then
                            cont = EspV_i.VerificaInerziaTermica_Opache.Where(Function(x) x.tipoOpaca = Archivi.E_TIPOOPACA_INERZIATERMICA.Inclinate_Orizzontali_Opache).Count
                        End If

                        If cont > 0 Then

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If


                            For Each verifica In EspV_i.VerificaInerziaTermica_Opache.Where(Function(x) x.tipoOpaca = Archivi.E_TIPOOPACA_INERZIATERMICA.Inclinate_Orizzontali_Opache)
                                VerificaInerziaTermica_OrizzontaliInclinateOpache_AggiungiRiga(txText, tabella, riga, verifica)
                                riga += 1
                            Next

                        Else
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        End If


                    ' U-value tables read the pre-filtered lists of ElencoStrutturePerVerifica
                    ' directly, so no Where filter is needed. Rows use the five-column layout that
                    ' includes the corrected U.
                    Case "Strutture_Verticali_Opache_VerificaU".ToUpper
                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = EspV_i.VerificaU_Strutture_Verticali_Opache.Count

                        If cont > 0 Then

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If

                            For Each verifica In EspV_i.VerificaU_Strutture_Verticali_Opache
                                VerificaTrasmittanze_AggiungiRiga(txText, tabella, riga, verifica)
                                riga += 1
                            Next

                        Else
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        End If

                    Case "Strutture_Orizzontali_Opache_Pavimento_VerificaU".ToUpper

                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = EspV_i.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count

                        If cont > 0 Then

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If

                            For Each verifica In EspV_i.VerificaU_Strutture_Orizzontali_Opache_Pavimento
                                VerificaTrasmittanze_AggiungiRiga(txText, tabella, riga, verifica)
                                riga += 1
                            Next

                        Else

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        End If

                    Case "Strutture_Orizzontali_Opache_Copertura_VerificaU".ToUpper

                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = EspV_i.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count

                        If cont > 0 Then

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If

                            For Each verifica In EspV_i.VerificaU_Strutture_Orizzontali_Opache_Copertura
                                VerificaTrasmittanze_AggiungiRiga(txText, tabella, riga, verifica)
                                riga += 1
                            Next

                        Else

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        End If

                    ' The glazing U table always gets one "-" in row 3, and no verification list
                    ' is read for it.
                    Case "Elementi_Trasparenti_VerificaU".ToUpper
                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "-")

                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                    ' Structures toward the ground use the four-column layout shared with windows,
                    ' which has no corrected-U column.
                    Case "StruttureVersoTerreno_VerificaU".ToUpper

                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = EspV_i.VerificaU_StruttureVersoTerreno.Count

                        If cont > 0 Then
                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If


                            For Each verifica In EspV_i.VerificaU_StruttureVersoTerreno
                                VerificaTrasmittanze_Serramenti_Vetri_StruttureVersoTerreno_AggiungiRiga(txText, tabella, riga, verifica)
                                riga += 1
                            Next
                        Else

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        End If


                    Case "Serramenti_VerificaU".ToUpper

                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = EspV_i.VerificaU_Serramenti.Count

                        If cont > 0 Then

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If
                            ' inserimento riga per riga
                            For Each verifica In EspV_i.VerificaU_Serramenti
                                VerificaTrasmittanze_Serramenti_Vetri_StruttureVersoTerreno_AggiungiRiga(txText, tabella, riga, verifica)
                                riga += 1
                            Next

                        Else

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        End If

                    ' Same rows as Serramenti_VerificaU. Column 5 then receives a description of
                    ' the window's permeability class: Permeabilita is cast to
                    ' E_CLASSE_PERMEABILITA so that Globale.GetEnumDescription can resolve it, and
                    ' the cell is centered.
                    Case "Serramenti_tabella".ToUpper

                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = EspV_i.VerificaU_Serramenti.Count

                        If cont > 0 Then

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If
                            ' inserimento riga per riga
                            For Each verifica In EspV_i.VerificaU_Serramenti
                                VerificaTrasmittanze_Serramenti_Vetri_StruttureVersoTerreno_AggiungiRiga(txText, tabella, riga, verifica)
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 5, Globale.GetEnumDescription(CType(verifica.Permeabilita, Archivi.Elementi.Finestra.E_CLASSE_PERMEABILITA)))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                                riga += 1
                            Next

                        Else

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        End If

                    Case "Partizioni_interne_VerificaU".ToUpper
                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = EspV_i.VerificaU_Partizioni_Interne.Count

                        If cont > 0 Then

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If

                            For Each verifica In EspV_i.VerificaU_Partizioni_Interne
                                VerificaTrasmittanze_AggiungiRiga(txText, tabella, riga, verifica)
                                riga += 1
                            Next

                        Else
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        End If

                    ' The row count comes from ContaPonti, while rows are written for each PONTE
                    ' entry of gb_Strutture. The table is exactly filled only when these two
                    ' counts agree.
                    Case "Ponti_termici".ToUpper
                        CAMPO.Text = ""
                        riga = 3

                        txText.InputPosition = New InputPosition(CAMPO.Start)
                        tabella = txText.Tables.GetItem()

                        Dim cont As Integer = progettoCorrente.IstanzaProprieta.ContaPonti()

                        If cont > 0 Then
                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If


                            For Each ponte In progettoCorrente.IstanzaProprieta.gb_Strutture.Where(Function(x) x.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE)
                                VerificaInerziaTermica_PontiTermici_AggiungiRiga(txText, tabella, riga, ponte)
                                riga += 1
                            Next
                        Else

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Verifica non richiesta")

                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        End If


                End Select

            Next

            EspV_i = Nothing

        End Sub


        ''' <summary>
        ''' Six cells per row: Descrizione, Massa, MassaLimite, Y, Ylimite and Verifica. Text is
        ''' left aligned, numbers right aligned and the outcome centered. Values are written as the
        ''' element provides them, with no formatting here.
        ''' </summary>
        Private Shared Sub VerificaInerziaTermica_VerticaliOpache_AggiungiRiga(txText As TXTextControl.TextControl, tabella As TXTextControl.Table, nRiga As Integer, elementoVerifica As clElementoVerifica_InerziaTermica)
            On Error Resume Next

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, elementoVerifica.Descrizione)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left


            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, elementoVerifica.Massa)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, elementoVerifica.MassaLimite)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, elementoVerifica.Y)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, elementoVerifica.Ylimite)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, elementoVerifica.Verifica)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

        End Sub

        ''' <summary>
        ''' Four cells per row (Descrizione, Y, Ylimite, Verifica), the inclined and horizontal
        ''' variant without the mass columns.
        ''' </summary>
        Private Shared Sub VerificaInerziaTermica_OrizzontaliInclinateOpache_AggiungiRiga(txText As TXTextControl.TextControl, tabella As TXTextControl.Table, nRiga As Integer, elementoVerifica As clElementoVerifica_InerziaTermica)
            On Error Resume Next

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, elementoVerifica.Descrizione)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, elementoVerifica.Y)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, elementoVerifica.Ylimite)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, elementoVerifica.Verifica)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

        End Sub

        ''' <summary>
        ''' Five cells per row: description, U_str, Ucorretta_str, Ulimite_str and the outcome. The
        ''' U values arrive already as strings, so no number format is applied.
        ''' </summary>
        Private Shared Sub VerificaTrasmittanze_AggiungiRiga(txText As TXTextControl.TextControl, tabella As TXTextControl.Table, nRiga As Integer, elementoVerifica As clElementoVerifica_U)

            On Error Resume Next

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, elementoVerifica.Descrizione)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, elementoVerifica.U_str)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, elementoVerifica.Ucorretta_str)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, elementoVerifica.Ulimite_str)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, elementoVerifica.Verifica)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

        End Sub

        ''' <summary>
        ''' Four-cell variant that leaves out Ucorretta_str. It is used for windows, the window
        ''' table and structures toward the ground.
        ''' </summary>
        Private Shared Sub VerificaTrasmittanze_Serramenti_Vetri_StruttureVersoTerreno_AggiungiRiga(txText As TXTextControl.TextControl, tabella As TXTextControl.Table, nRiga As Integer, elementoVerifica As clElementoVerifica_U)

            On Error Resume Next

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, elementoVerifica.Descrizione)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, elementoVerifica.U_str)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, elementoVerifica.Ulimite_str)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, elementoVerifica.Verifica)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

        End Sub

        ''' <summary>
        ''' One row per thermal bridge from the project archive: Nome, then Psi_i, Psi_oi and U with
        ''' three decimals and group separators. For example, 0.0456 prints as 0.046, with
        ''' separators that follow the current culture.
        ''' </summary>
        Private Shared Sub VerificaInerziaTermica_PontiTermici_AggiungiRiga(txText As TXTextControl.TextControl, tabella As TXTextControl.Table, nRiga As Integer, ponte As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE)
            On Error Resume Next


            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, ponte.Nome)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left


            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, Format(ponte.Psi_i, "#,##0.000"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format(ponte.Psi_oi, "#,##0.000"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format(ponte.U, "#,##0.000"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

        End Sub

        ''' <summary>
        ''' Chapter 1. The single DispersioniTrasmissione field receives one block per
        ''' certification: the building GUID when heating is centralized, otherwise each
        ''' UnitàImmobiliare in turn. contatoreZone is reset so this chapter's per-zone messages
        ''' start from 1.
        ''' </summary>
        Private Function Stampa_DispTrasmissione() As String

            AvanzaProgress("Dispersioni per trasmissione")

            contatoreZone = 0

            Dim Template_Trasmissione As String = nomeTemplate_01_DispTrasmissione

            If Not IO.File.Exists(Template_Trasmissione) Then
                Return String.Empty
            End If

            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "DispTrasmissione.doc")

            Using txText As New TXTextControl.TextControl
                txText.CreateControl()

                GestoreTxtControl.CaricaFile(txText, Template_Trasmissione, False)

                For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                    Dim visa_Campo As String = CAMPO.Parameters(0).ToUpper

                    If visa_Campo = "DispersioniTrasmissione".ToUpper Then
                        CAMPO.Text = ""

                        ' Collapses the selection at the field start. The nested methods insert
                        ' into txText at its current selection, so this is where the blocks end
                        ' up.
                        txText.Selection.Start = CAMPO.Start
                        txText.Selection.Length = 0

                        If Edificio.CENTRALIZZATO_Riscaldamento Then

                            SostituisciCampi_DispersioniTrasmissione(txText, Edificio.GUID)

                        Else

                            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                                SostituisciCampi_DispersioniTrasmissione(txText, UI.GUID)
                            Next

                        End If

                    End If

                Next

                If IO.File.Exists(outPath) Then
                    IO.File.Delete(outPath)
                End If

                GestoreTxtControl.SalvaFile(txText, outPath)

            End Using

            'restituisco il documento
            If IO.File.Exists(outPath) Then
                Return outPath
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Works in a separate control, txTextEI, loaded with the _EI template. The
        ''' DispersioniTrasmissione_EI field drives one LocalePerLocale call per heated zone in this
        ''' certification's calculation; each call writes a finished zone document to the temp
        ''' folder and adds its losses to Totale_Fit. Afterwards each zone file named after the zone
        ''' GUID is loaded into the caller's txText at its selection and then deleted.
        ''' </summary>
        Private Sub SostituisciCampi_DispersioniTrasmissione(txText As TXTextControl.TextControl, GUID_Certificazione As String)

            On Error Resume Next

            Dim Template_Trasmissione As String = nomeTemplate_01_DispTrasmissione_EI

            If Not IO.File.Exists(Template_Trasmissione) Then
                Exit Sub
            End If

            Dim istProgetto As clCalcoloProgetto = IstanzaProgetto(GUID_Certificazione)

            Using txTextEI As New TXTextControl.TextControl
                txTextEI.CreateControl()

                ' startSelection is captured before Load. Only fields at or after that position,
                ' meaning those brought in by this template, are processed; fields from earlier
                ' content are skipped.
                Dim startSelection As Integer = txTextEI.Selection.Start
                If Template_Trasmissione.ToLower.EndsWith(".docx") Then
                    txTextEI.Selection.Load(Template_Trasmissione, TXTextControl.StreamType.WordprocessingML, ls)
                Else
                    txTextEI.Selection.Load(Template_Trasmissione, TXTextControl.StreamType.MSWord, ls)
                End If

                ' Filled ByRef by the zone calls. It is shown in totale_FIt_EI only if that field
                ' is enumerated after DispersioniTrasmissione_EI; a Double left unassigned in VB
                ' starts at 0.
                Dim Totale_Fit As Double

                For Each CAMPO As TXTextControl.ApplicationField In txTextEI.ApplicationFields

                    If CAMPO.Start >= startSelection Then

                        Select Case CAMPO.Parameters(0).ToUpper

                            Case "EdificioImpianto".ToUpper
                                CAMPO.Text = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)

                            Case "DispersioniTrasmissione_EI".ToUpper
                                CAMPO.Text = ""

                                txTextEI.Selection.Start = CAMPO.Start
                                txTextEI.Selection.Length = 0

                                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In istProgetto.ZoneRiscaldate
                                    ' When Annulla is set the zone loop stops. Files of zones
                                    ' already processed are still merged by the loop further down.
                                    If Annulla Then
                                        Exit For
                                    End If

                                    ' The counter carries over from earlier certifications, so the
                                    ' message reads [k/nrZone] with k counting every zone of the
                                    ' chapter.
                                    contatoreZone += 1
                                    AvanzaProgress(String.Format("Dispersioni per trasmissione di zona [{0}/{1}]", contatoreZone, nrZone))

                                    SostituisciCampi_DispersioniTrasmissione_LocalePerLocale(txTextEI, ZR, Totale_Fit)
                                Next


                            Case "totale_FIt_EI".ToUpper
                                CAMPO.Text = Format(Totale_Fit, "#,##0.00")

                            Case "fine".ToUpper
                                CAMPO.Text = ""

                                txTextEI.Selection.Start = CAMPO.Start
                                txTextEI.Selection.Length = 0

                        End Select

                    End If
                Next


                Dim outTXT As String = ""
                'cancello i file temporanei
                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In istProgetto.ZoneRiscaldate
                    outTXT = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, ZR.GUID & ".doc")

                    If IO.File.Exists(outTXT) Then
                        txText.Selection.Load(outTXT, TXTextControl.StreamType.MSWord, ls)
                        txText.Selection.Length = 0

                        IO.File.Delete(outTXT)
                    End If
                Next


            End Using

        End Sub

        ''' <summary>
        ''' Builds one zone document from per-room blocks. For each room with dispersions it resets
        ''' txTextLocale, loads the _Locale template, fills the names, deltaTeta and the dispersion
        ''' table, and saves the block as "&lt;zone GUID&gt;-&lt;room Id&gt;.doc". The blocks are
        ''' then joined, in room order, in the emptied control and saved as "&lt;zone GUID&gt;.doc",
        ''' which the caller picks up. totale_FIt_EI is ByRef, so each room total flows back to the
        ''' certification total.
        ''' </summary>
        Private Sub SostituisciCampi_DispersioniTrasmissione_LocalePerLocale(txText As TXTextControl.TextControl, ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByRef totale_FIt_EI As Double)

            On Error Resume Next

            Dim Template_Trasmissione As String = nomeTemplate_01_DispTrasmissione_Locale

            If Not IO.File.Exists(Template_Trasmissione) Then
                Exit Sub
            End If


            Dim startSelection As Integer

            Using txTextLocale As New TXTextControl.TextControl
                txTextLocale.CreateControl()

                ' The template extension is checked once for all rooms. A .docx is read as
                ' WordprocessingML, anything else as MSWord.
                Dim ISEXT As Boolean = Template_Trasmissione.ToLower.EndsWith(".docx")

                Dim listdocumenti As New List(Of String)


                For Each LOC As Archivi.Edificio.clLocale_11300 In ZR.collLocali

                    ' Per-room total despite its name. It is set to 0 for every room, so each room
                    ' block shows only its own dispersions.
                    Dim totalezona_FiT As Double = 0

                    ' Rooms without dispersions get no block and no file, and they add nothing to
                    ' the total.
                    If LOC.collDispersioni.Count > 0 Then

                        ' Emptying the control gives each room a fresh copy of the template and
                        ' keeps the previous room's fields from being matched again.
                        txTextLocale.ResetContents()

                        startSelection = txTextLocale.Selection.Start
                        If ISEXT Then
                            txTextLocale.Selection.Load(Template_Trasmissione, TXTextControl.StreamType.WordprocessingML, ls)
                        Else
                            txTextLocale.Selection.Load(Template_Trasmissione, TXTextControl.StreamType.MSWord, ls)
                        End If

                        For Each CAMPO As TXTextControl.ApplicationField In txTextLocale.ApplicationFields

                            If CAMPO.Start >= startSelection Then

                                Dim vis As String = CAMPO.Parameters(0).ToUpper

                                If vis = "NomeZona".ToUpper Then


                                    CAMPO.Text = ZR.Descrizione

                                ElseIf vis = "NomeLocale".ToUpper Then


                                    CAMPO.Text = LOC.Descrizione

                                ElseIf vis = "DTProgetto".ToUpper Then

                                    ' The room's deltaTeta is printed with one decimal; for
                                    ' example, 21.96 becomes 22.0.
                                    CAMPO.Text = Format(LOC.outPRO_H.deltaTeta, "#,##0.0")

                                ElseIf vis = "Dispersione".ToUpper Then

                                    CAMPO.Text = ""
                                    txTextLocale.InputPosition = New TXTextControl.InputPosition(CAMPO.Start)
                                    Dim tabella As TXTextControl.Table = txTextLocale.Tables.GetItem()

                                    Dim riga As Integer = 3

                                    ' One row per dispersion. With 5 dispersions, 4 rows are added
                                    ' and rows 3 to 7 are filled.
                                    Dim nrDisp As Integer = LOC.collDispersioni.Count

                                    If nrDisp > 1 Then
                                        tabella.Rows.Add(TableAddPosition.After, nrDisp - 1)
                                    End If

                                    For Each dispersione In LOC.collDispersioni
                                        DispersioniTrasmissione_AggiungiRiga(txTextLocale, tabella, riga, dispersione)

                                        totalezona_FiT += dispersione.outPRO_H.Fi

                                        riga += 1

                                        ' DoEvents lets pending window messages run between rows
                                        ' of a long table.
                                        Application.DoEvents()
                                    Next


                                ElseIf vis = "totale_FIt_Locale".ToUpper Then
                                    ' Reached only after the Dispersione field has been handled,
                                    ' so the room total is complete. The same value is added once
                                    ' to the caller's running total here, which means this field
                                    ' must exist in the template for the room to count.
                                    CAMPO.Text = Format(totalezona_FiT, "#,##0.00")
                                    totale_FIt_EI += totalezona_FiT

                                ElseIf vis = "fineTrasmLocale".ToUpper Then

                                    CAMPO.Text = ""

                                    txTextLocale.Selection.Start = CAMPO.Start
                                    txTextLocale.Selection.Length = 0

                                End If

                            End If
                        Next

                        ' The room Id keeps each block's file name unique within the zone, and the
                        ' zone GUID keeps it unique across zones.
                        Dim outPath As String = ZR.GUID & "-" & LOC.Id.ToString & ".doc"
                        outPath = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, outPath)

                        GestoreTxtControl.SalvaFile(txTextLocale, outPath)

                        listdocumenti.Add(outPath)

                    End If


                Next

                Application.DoEvents()

                ' Cleared so the merged document holds only the room blocks and not the last
                ' room's working copy.
                txTextLocale.ResetContents()


                ' Setting Start to the text length before the next Load appends each block at the
                ' end, keeping the order in which rooms were saved. Each block file is deleted
                ' once merged.
                For i = 0 To listdocumenti.Count - 1

                    txTextLocale.Selection.Load(listdocumenti(i), TXTextControl.StreamType.MSWord, ls)
                    txTextLocale.Selection.Start = txTextLocale.Selection.Text.Length
                    txTextLocale.Selection.Length = 0

                    IO.File.Delete(listdocumenti(i))

                Next


                ' Saved under the zone GUID alone; the caller looks for exactly this name in the
                ' temp folder.
                Dim outPathT As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, ZR.GUID & ".doc")

                GestoreTxtControl.SalvaFile(txTextLocale, outPathT)


            End Using
        End Sub


        ''' <summary>
        ''' Nine cells per dispersion: element, Verso, Direzione, e, net area, U, Hix, btrx and the
        ''' loss. PONTE rows print "-" as area. Vetrata rows read Uw from the structure archive
        ''' through RecuperaStruttura, use it for both the U cell and the Hix argument, and show Fiw
        ''' in place of Fi. All other rows use the dispersion's own U and Fi.
        ''' </summary>
        Private Sub DispersioniTrasmissione_AggiungiRiga(txText As TXTextControl.TextControl, tabella As TXTextControl.Table, nRiga As Integer, disp As Archivi.Edificio.clDispersione_11300)
            On Error Resume Next

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, disp.Elemento_Disperdente)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, disp.Verso)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, disp.Direzione)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format(disp.e, "#,##0.00"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, "-")
            Else
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format(disp.AreaNetta, "#,##0.00"))
            End If
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            Dim stru As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = Nothing

            ' stru is fetched only in Vetrata rows and reused below for the Hix cell, so both
            ' branches must test the same condition.
            If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Vetrata Then
                stru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Format(stru.Uw, "#,##0.000"))
            Else
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Format(disp.U, "#,##0.000"))
            End If

            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Vetrata Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, Format(disp.Hix(stru.Uw), "#,##0.00"))
            Else
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, Format(disp.Hix(disp.U), "#,##0.00"))

            End If

            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            ' btrx comes from the dispersion's own outPRO_H results and prints with two decimals
            ' for every row type.
            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 8, Format(disp.outPRO_H.btrx, "#,##0.00"))

            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Vetrata Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 9, Format(disp.outPRO_H.Fiw, "#,##0.00"))
            Else
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 9, Format(disp.outPRO_H.Fi, "#,##0.00"))
            End If

            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

        End Sub

        ''' <summary>
        ''' Chapter 2. Reading AssociazioniPT waits for the association thread started in
        ''' InitProgress. When the four association lists are all empty, the field gets the text
        ''' "Assenti" and no certification block is built; otherwise blocks follow per building or
        ''' per unit, as in chapter 1.
        ''' </summary>
        Private Function Stampa_Ponti() As String
            AvanzaProgress("Ponti termici")
            contatoreZone = 0

            Dim Template_Ponti As String = nomeTemplate_02_Ponti

            If Not IO.File.Exists(Template_Ponti) Then
                Return String.Empty
            End If

            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Ponti.doc")

            Using txText As New TXTextControl.TextControl
                txText.CreateControl()

                GestoreTxtControl.CaricaFile(txText, Template_Ponti, False)

                For Each Campo As TXTextControl.ApplicationField In txText.ApplicationFields

                    Dim vis_Campo As String = Campo.Parameters(0).ToUpper

                    If vis_Campo = "PontiTermiciAElementiOpachi".ToUpper Then
                        Campo.Text = ""
                        txText.Selection.Start = Campo.Start
                        txText.Selection.Length = 0

                        ' Total over the four categories the zone blocks print. Any single
                        ' non-empty category is enough to build the certification blocks.
                        Dim cont As Integer = AssociazioniPT.Strutture_Verticali_Opache.Count + AssociazioniPT.Strutture_Orizzontali_Opache_Pavimento.Count + AssociazioniPT.Strutture_Orizzontali_Opache_Copertura.Count + AssociazioniPT.Strutture_vs_Terreno.Count

                        If cont = 0 Then
                            Campo.Text = "Assenti"
                        Else
                            If Edificio.CENTRALIZZATO_Riscaldamento Then

                                SostituisciCampi_PontiTermiciAElementiOpachi(txText, Edificio.GUID)

                            Else

                                For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                                    SostituisciCampi_PontiTermiciAElementiOpachi(txText, UI.GUID)
                                Next

                            End If


                        End If


                    End If
                Next

                If IO.File.Exists(outPath) Then
                    IO.File.Delete(outPath)
                End If
                GestoreTxtControl.SalvaFile(txText, outPath)

            End Using

            'restituisco il documento
            If IO.File.Exists(outPath) Then
                Return outPath
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Builds the _EI block for one certification in its own control and inserts a zone block
        ''' for each heated zone that belongs to it. The block is saved as "&lt;certification
        ''' GUID&gt;.doc", loaded into the caller's document at its selection, and then deleted. Any
        ''' earlier file of that name is removed first, so the Exists check sees only this save.
        ''' </summary>
        Private Sub SostituisciCampi_PontiTermiciAElementiOpachi(txText As TXTextControl.TextControl, GUID_Certificazione As String)


            On Error Resume Next

            Dim Template_Ponti As String = nomeTemplate_02_Ponti_EI

            If Not IO.File.Exists(Template_Ponti) Then
                Exit Sub
            End If

            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, GUID_Certificazione & ".doc")

            If IO.File.Exists(outPath) Then
                IO.File.Delete(outPath)
            End If

            Dim istProgetto As clCalcoloProgetto = IstanzaProgetto(GUID_Certificazione)

            Using txTextEI As New TXTextControl.TextControl
                txTextEI.CreateControl()

                Dim startSelection As Integer = txTextEI.Selection.Start
                If Template_Ponti.ToLower.EndsWith(".docx") Then
                    txTextEI.Selection.Load(Template_Ponti, TXTextControl.StreamType.WordprocessingML, ls)
                Else
                    txTextEI.Selection.Load(Template_Ponti, TXTextControl.StreamType.MSWord, ls)
                End If


                For Each Campo As TXTextControl.ApplicationField In txTextEI.ApplicationFields

                    If Campo.Start >= startSelection Then

                        Select Case Campo.Parameters(0).ToUpper

                            Case "EdificioImpianto".ToUpper
                                Campo.Text = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)


                            Case "AssPT_ZR".ToUpper
                                Campo.Text = ""
                                ' Placing the input position at the field makes each zone block
                                ' load at this point, in zone order.
                                txTextEI.InputPosition = New TXTextControl.InputPosition(Campo.Start)

                                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In istProgetto.ZoneRiscaldate
                                    If Annulla Then
                                        Exit For
                                    End If

                                    contatoreZone += 1
                                    AvanzaProgress(String.Format("Ponti termici di zona [{0}/{1}]", contatoreZone, nrZone))

                                    Dim condizioneMet As Boolean = False

                                    'recupero le strutture
                                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                                        condizioneMet = True
                                    Else
                                        condizioneMet = (ZR.GUID_UI = GUID_Certificazione)
                                    End If

                                    If condizioneMet Then
                                        SostituisciCampi_PontiTermiciAElementiOpachi_ZR(txTextEI, ZR)
                                    End If
                                Next


                            ' "fine" moves the selection to the end marker. The block is then
                            ' saved as it stands and carried into the caller's document.
                            Case "fine".ToUpper
                                Campo.Text = ""
                                txTextEI.Selection.Start = Campo.Start
                                txTextEI.Selection.Length = 0

                        End Select

                    End If

                Next

                GestoreTxtControl.SalvaFile(txTextEI, outPath)

                If IO.File.Exists(outPath) Then
                    txText.Selection.Load(outPath, TXTextControl.StreamType.MSWord, ls)
                    txText.Selection.Length = 0

                    IO.File.Delete(outPath)
                End If

            End Using

        End Sub

        ''' <summary>
        ''' Per-zone block. The four association lists are filtered on IDZona = ZR.Id, and when all
        ''' four are empty the zone gets no block at all. Otherwise the _ZR template is inserted at
        ''' the current selection, and each category field receives a table block only if its list
        ''' has entries; an empty category's field is just cleared.
        ''' </summary>
        Private Sub SostituisciCampi_PontiTermiciAElementiOpachi_ZR(txText As TXTextControl.TextControl, ZR As Archivi.Edificio.clZonaRiscaldata_11300)

            Dim Template_Ponti As String = nomeTemplate_02_Ponti_ZR

            If Not IO.File.Exists(Template_Ponti) Then
                Exit Sub
            End If

            Dim assPTZR_StV As List(Of Archivi.clElementoStrutturaEAssociazione) = AssociazioniPT.Strutture_Verticali_Opache.Where(Function(x) x.IDZona = ZR.Id).ToList
            Dim assPTZR_StOR_pav As List(Of Archivi.clElementoStrutturaEAssociazione) = AssociazioniPT.Strutture_Orizzontali_Opache_Pavimento.Where(Function(x) x.IDZona = ZR.Id).ToList
            Dim assPTZR_StOR_cop As List(Of Archivi.clElementoStrutturaEAssociazione) = AssociazioniPT.Strutture_Orizzontali_Opache_Copertura.Where(Function(x) x.IDZona = ZR.Id).ToList
            Dim assPTZR_StVS_terr As List(Of Archivi.clElementoStrutturaEAssociazione) = AssociazioniPT.Strutture_vs_Terreno.Where(Function(x) x.IDZona = ZR.Id).ToList

            If assPTZR_StV.Count + assPTZR_StOR_pav.Count + assPTZR_StOR_cop.Count + assPTZR_StVS_terr.Count = 0 Then
                Exit Sub
            End If

            Dim startSelection As Integer = txText.Selection.Start
            If Template_Ponti.ToLower.EndsWith(".docx") Then
                txText.Selection.Load(Template_Ponti, TXTextControl.StreamType.WordprocessingML, ls)
            Else
                txText.Selection.Load(Template_Ponti, TXTextControl.StreamType.MSWord, ls)
            End If
            ' Blocks inserted earlier lie before startSelection and are skipped. NomeZona and the
            ' category fields, which repeat in every zone block, are therefore filled only in the
            ' newest block.
            For Each Campo As TXTextControl.ApplicationField In txText.ApplicationFields

                If Campo.Start >= startSelection Then

                    Dim condizioneMet As Boolean

                    condizioneMet = Campo.Parameters(0).ToUpper = "NomeZona".ToUpper
                    If condizioneMet Then
                        Campo.Text = ZR.Descrizione
                    Else

                        condizioneMet = Campo.Parameters(0).ToUpper = "Strutture_Verticali_Opache_AssPT".ToUpper
                        If condizioneMet Then
                            Campo.Text = ""
                            txText.InputPosition = New TXTextControl.InputPosition(Campo.Start)

                            If assPTZR_StV.Count > 0 Then
                                SostituisciCampi_PontiTermiciAElementiOpachi_Tabella(txText, assPTZR_StV, "Strutture verticali opache")
                            End If

                        Else
                            condizioneMet = Campo.Parameters(0).ToUpper = "Strutture_Orizzontali_Opache_Pavimento_AssPT".ToUpper
                            If condizioneMet Then
                                Campo.Text = ""
                                txText.InputPosition = New TXTextControl.InputPosition(Campo.Start)

                                If assPTZR_StOR_pav.Count > 0 Then
                                    SostituisciCampi_PontiTermiciAElementiOpachi_Tabella(txText, assPTZR_StOR_pav, "Strutture orizzontali opache di pavimento")
                                End If

                            Else

                                condizioneMet = Campo.Parameters(0).ToUpper = "Strutture_Orizzontali_Opache_Copertura_AssPT".ToUpper
                                If condizioneMet Then
                                    Campo.Text = ""
                                    txText.InputPosition = New TXTextControl.InputPosition(Campo.Start)

                                    If assPTZR_StOR_cop.Count > 0 Then
                                        SostituisciCampi_PontiTermiciAElementiOpachi_Tabella(txText, assPTZR_StOR_cop, "Strutture orizzontali opache di copertura")
                                    End If

                                Else
                                    condizioneMet = Campo.Parameters(0).ToUpper = "Strutture_Verso_Terreno_AssPT".ToUpper
                                    If condizioneMet Then
                                        Campo.Text = ""
                                        txText.InputPosition = New TXTextControl.InputPosition(Campo.Start)

                                        If assPTZR_StVS_terr.Count > 0 Then
                                            SostituisciCampi_PontiTermiciAElementiOpachi_Tabella(txText, assPTZR_StVS_terr, "Strutture verso terreno")
                                        End If

                                    Else

                                        ' finePT_ZR moves the selection to the end of this zone
                                        ' block, so the next zone block, or the outer "fine",
                                        ' continues after it.
                                        condizioneMet = Campo.Parameters(0).ToUpper = "finePT_ZR".ToUpper
                                        If condizioneMet Then
                                            Campo.Text = ""
                                            txText.Selection.Start = Campo.Start
                                            txText.Selection.Length = 0
                                        End If

                                    End If

                                End If
                            End If
                        End If
                    End If

                End If
            Next

            assPTZR_StV = Nothing
            assPTZR_StOR_pav = Nothing
            assPTZR_StOR_cop = Nothing
            assPTZR_StVS_terr = Nothing

        End Sub

        ''' <summary>
        ''' Inserts the _Tabella template at the current selection, writes the category title and
        ''' grows its table to one association per row. The "finePT" marker then moves the selection
        ''' past the table for whatever the caller inserts next.
        ''' </summary>
        Private Sub SostituisciCampi_PontiTermiciAElementiOpachi_Tabella(txText As TXTextControl.TextControl, assPT As List(Of Archivi.clElementoStrutturaEAssociazione), titolo As String)

            On Error Resume Next

            Dim Template_Ponti As String = nomeTemplate_02_Ponti_Tabella

            If Not IO.File.Exists(Template_Ponti) Then
                Exit Sub
            End If


            Dim tabella As TXTextControl.Table
            Dim riga As Integer = 0

            Dim startSelection As Integer = txText.Selection.Start
            If Template_Ponti.ToLower.EndsWith(".docx") Then
                txText.Selection.Load(Template_Ponti, TXTextControl.StreamType.WordprocessingML, ls)
            Else
                txText.Selection.Load(Template_Ponti, TXTextControl.StreamType.MSWord, ls)
            End If
            For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                If CAMPO.Start >= startSelection Then

                    Select Case CAMPO.Parameters(0).ToUpper

                        Case "Titolo_AssPT".ToUpper
                            CAMPO.Text = titolo

                        Case "Strutture_AssPT".ToUpper
                            CAMPO.Text = ""
                            riga = 3

                            txText.InputPosition = New InputPosition(CAMPO.Start)
                            tabella = txText.Tables.GetItem()

                            Dim cont As Integer = assPT.Count

                            ' Rows are added before the Count > 0 test. With one association the
                            ' template row is used as is. An empty list would leave row 3 blank,
                            ' but every caller passes only non-empty lists.
                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If

                            If cont > 0 Then

                                For Each ass As Archivi.clElementoStrutturaEAssociazione In assPT

                                    AssociazioniPT_AggiungiRiga(txText, tabella, riga, ass)

                                    riga += 1
                                Next

                            End If


                        Case "finePT".ToUpper
                            CAMPO.Text = ""

                            txText.Selection.Start = CAMPO.Start
                            txText.Selection.Length = 0

                    End Select

                End If
            Next

        End Sub

        ''' <summary>
        ''' Seven cells per association: structure code, description, orientation, area, bridge
        ''' description, length and influence percentage. Area and length use one decimal.
        ''' </summary>
        Private Sub AssociazioniPT_AggiungiRiga(txText As TXTextControl.TextControl, tabella As TXTextControl.Table, nRiga As Integer, ByVal associazionePT As Archivi.clElementoStrutturaEAssociazione)
            On Error Resume Next

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, associazionePT.Codice_Stru)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
            txText.Selection.Bold = False

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, associazionePT.Descrizione_Stru)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, associazionePT.Orientamento_Stru)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format(associazionePT.Area_Stru, "#,##0.0"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, associazionePT.Descrizione_PT)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Format(associazionePT.Lunghezza_PT, "#,##0.0"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            ' -1 is printed as "-". Any other value prints with one decimal, and values of 15 or
            ' more are set in bold: 15.0 and 22.4 bold, 14.9 plain.
            If associazionePT.PercentualeInfluenza = -1 Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, "-")
            Else
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, Format(associazionePT.PercentualeInfluenza, "#,##0.0"))
                If associazionePT.PercentualeInfluenza >= 15 Then
                    txText.Selection.Bold = True
                End If
            End If

            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

        End Sub

        ''' <summary>
        ''' Chapter 3. It follows the same layout as chapter 1 (one block per building or unit), but
        ''' reports no per-zone progress, which matches the single step InitProgress counts for it.
        ''' </summary>
        Private Function Stampa_DispVentilazione() As String
            AvanzaProgress("Dispersioni per ventilazione")

            Dim Template_DispVentilazione As String = nomeTemplate_03_DispVentilazione

            If Not IO.File.Exists(Template_DispVentilazione) Then
                Return String.Empty
            End If

            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "DispVentilazione.doc")

            Using txText As New TXTextControl.TextControl
                txText.CreateControl()

                GestoreTxtControl.CaricaFile(txText, Template_DispVentilazione, False)

                For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                    Dim vis_Campo As String = CAMPO.Parameters(0).ToUpper

                    If vis_Campo = "DispersioniVentilazione".ToUpper Then
                        CAMPO.Text = ""

                        txText.Selection.Start = CAMPO.Start
                        txText.Selection.Length = 0

                        If Edificio.CENTRALIZZATO_Riscaldamento Then

                            SostituisciCampi_DispersioniVentilazione(txText, Edificio.GUID)

                        Else

                            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                                SostituisciCampi_DispersioniVentilazione(txText, UI.GUID)
                            Next

                        End If


                    End If
                Next

                If IO.File.Exists(outPath) Then
                    IO.File.Delete(outPath)
                End If
                GestoreTxtControl.SalvaFile(txText, outPath)

            End Using

            'restituisco il documento
            If IO.File.Exists(outPath) Then
                Return outPath
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Builds the _EI block in its own control, then saves it, loads it into the caller's
        ''' document and deletes it, as the thermal-bridge chapter does. The net volume of every
        ''' zone in the calculation is summed before any field is filled, so EdVnetto is correct
        ''' wherever it appears. The other three totals are filled ByRef by the zone calls and need
        ''' their fields placed after DispVentilazione_ZR.
        ''' </summary>
        Private Sub SostituisciCampi_DispersioniVentilazione(txText As TXTextControl.TextControl, GUID_Certificazione As String)

            On Error Resume Next

            Dim Template_DispVentilazione As String = nomeTemplate_03_DispVentilazione_EI

            If Not IO.File.Exists(Template_DispVentilazione) Then
                Exit Sub
            End If

            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, GUID_Certificazione & ".doc")

            If IO.File.Exists(outPath) Then
                IO.File.Delete(outPath)
            End If

            Dim istProgetto As clCalcoloProgetto = IstanzaProgetto(GUID_Certificazione)

            Dim Totale_FIv As Double
            Dim Totale_Hv As Double
            Dim Totale_VPrimoI As Double
            Dim Totale_VEdificioVNTtO As Double

            ' Example: zones of 250.0 and 180.5 give an EdVnetto of 430.5.
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In istProgetto.ZoneRiscaldate
                Totale_VEdificioVNTtO += ZR.VolumeNetto
            Next


            Using txTextEI As New TXTextControl.TextControl
                txTextEI.CreateControl()

                Dim startSelection As Integer = txTextEI.Selection.Start
                If Template_DispVentilazione.ToLower.EndsWith(".docx") Then
                    txTextEI.Selection.Load(Template_DispVentilazione, TXTextControl.StreamType.WordprocessingML, ls)
                Else
                    txTextEI.Selection.Load(Template_DispVentilazione, TXTextControl.StreamType.MSWord, ls)
                End If

                For Each CAMPO As TXTextControl.ApplicationField In txTextEI.ApplicationFields

                    If CAMPO.Start >= startSelection Then


                        Select Case CAMPO.Parameters(0).ToUpper

                            Case "EdificioImpianto".ToUpper
                                CAMPO.Text = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)

                            Case "RigaZona".ToUpper
                                CAMPO.Text = "-"

                            Case "DispVentilazione_ZR".ToUpper
                                CAMPO.Text = ""
                                txTextEI.InputPosition = New TXTextControl.InputPosition(CAMPO.Start)

                                ' Every zone of the calculation is inserted here, with no unit
                                ' filter and no Annulla check.
                                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In istProgetto.ZoneRiscaldate
                                    SostituisciCampi_DispersioniVentilazione_ZR(txTextEI, ZR, Totale_VPrimoI, Totale_Hv, Totale_FIv)
                                Next

                            Case "Totale_Vprimoi".ToUpper
                                CAMPO.Text = Format(Totale_VPrimoI, "#,##0.0")

                            Case "Totale_Hv".ToUpper
                                CAMPO.Text = Format(Totale_Hv, "#,##0.0")

                            Case "Totale_Fiv".ToUpper
                                CAMPO.Text = Format(Totale_FIv, "#,##0.0")

                            Case "EdVnetto".ToUpper
                                CAMPO.Text = Format(Totale_VEdificioVNTtO, "#,##0.0")


                            Case "fine".ToUpper
                                CAMPO.Text = ""

                                txTextEI.Selection.Start = CAMPO.Start
                                txTextEI.Selection.Length = 0

                        End Select


                    End If
                Next

                GestoreTxtControl.SalvaFile(txTextEI, outPath)

                If IO.File.Exists(outPath) Then
                    txText.Selection.Load(outPath, TXTextControl.StreamType.MSWord, ls)
                    txText.Selection.Length = 0

                    IO.File.Delete(outPath)
                End If

            End Using

        End Sub

        ''' <summary>
        ''' Inserts the _ZR template at the current selection, names the zone and fills the Riga
        ''' table with one room per row, adding each room's Vprimo, Hv and Fi_v to the caller's
        ''' totals. For example, rooms with Fi_v of 120.0 and 80.5 add 200.5 to totale_FIv.
        ''' </summary>
        Private Sub SostituisciCampi_DispersioniVentilazione_ZR(txText As TXTextControl.TextControl, ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByRef totale_VPrimoI As Double, ByRef totale_Hv As Double, ByRef totale_FIv As Double)
            On Error Resume Next

            Dim Template_DispVentilazione As String = nomeTemplate_03_DispVentilazione_ZR

            If Not IO.File.Exists(Template_DispVentilazione) Then
                Exit Sub
            End If

            Dim startSelection As Integer = txText.Selection.Start
            If Template_DispVentilazione.ToLower.EndsWith(".docx") Then
                txText.Selection.Load(Template_DispVentilazione, TXTextControl.StreamType.WordprocessingML, ls)
            Else
                txText.Selection.Load(Template_DispVentilazione, TXTextControl.StreamType.MSWord, ls)
            End If


            For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                If CAMPO.Start >= startSelection Then

                    Select Case CAMPO.Parameters(0).ToUpper

                        Case "NomeZona".ToUpper
                            CAMPO.Text = ZR.Descrizione

                        Case "Riga".ToUpper
                            CAMPO.Text = ""
                            txText.InputPosition = New TXTextControl.InputPosition(CAMPO.Start)
                            Dim tabella As TXTextControl.Table = txText.Tables.GetItem()

                            Dim riga As Integer = 3

                            Dim cont As Integer = ZR.collLocali.Count

                            ' One row per room. With no rooms, nothing is added and row 3 stays as
                            ' in the template.
                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If


                            For Each LOC As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                                DispersioniVentilazione_AggiungiRiga(txText, tabella, riga, LOC)

                                totale_VPrimoI += LOC.outPRO_H.Vprimo
                                totale_Hv += LOC.outPRO_H.Hv
                                totale_FIv += LOC.outPRO_H.Fi_v

                                riga += 1

                            Next


                        ' The end marker moves the selection past this zone, so the next zone
                        ' block is inserted after it.
                        Case "fineDispVentilazione".ToUpper
                            CAMPO.Text = ""

                            txText.Selection.Start = CAMPO.Start
                            txText.Selection.Length = 0

                    End Select

                End If
            Next

        End Sub

        ''' <summary>
        ''' Six cells per room: description, VolumeNetto, Vprimo, Hv, deltaTeta and Fi_v, each
        ''' number with one decimal.
        ''' </summary>
        Private Sub DispersioniVentilazione_AggiungiRiga(txText As TXTextControl.TextControl, tabella As TXTextControl.Table, nRiga As Integer, locale As Archivi.Edificio.clLocale_11300)
            On Error Resume Next

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, locale.Descrizione)
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left


            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, Format(locale.VolumeNetto, "#,##0.0"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format(locale.outPRO_H.Vprimo, "#,##0.0"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format(locale.outPRO_H.Hv, "#,##0.0"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format(locale.outPRO_H.deltaTeta, "#,##0.0"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Format(locale.outPRO_H.Fi_v, "#,##0.0"))
            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

        End Sub

        ''' <summary>
        ''' Chapter 4. It follows the same per-building or per-unit pattern as the previous chapters
        ''' and makes a single progress step.
        ''' </summary>
        Private Function Stampa_PotTermica() As String

            AvanzaProgress("Potenza termica di ripresa")

            Dim Template_PotTermica As String = nomeTemplate_04_PotTermica

            If Not IO.File.Exists(Template_PotTermica) Then
                Return String.Empty
            End If

            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "PotTermica.doc")

            Using txText As New TXTextControl.TextControl
                txText.CreateControl()

                GestoreTxtControl.CaricaFile(txText, Template_PotTermica, False)

                For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                    Dim vis_Campo As String = CAMPO.Parameters(0).ToUpper

                    If vis_Campo = "PotenzaTermicaRipresa".ToUpper Then
                        CAMPO.Text = ""

                        txText.Selection.Start = CAMPO.Start
                        txText.Selection.Length = 0

                        If Edificio.CENTRALIZZATO_Riscaldamento Then

                            SostituisciCampi_PotenzaTermicaRipresa(txText, Edificio.GUID)

                        Else

                            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                                SostituisciCampi_PotenzaTermicaRipresa(txText, UI.GUID)
                            Next

                        End If


                    End If
                Next

                If IO.File.Exists(outPath) Then
                    IO.File.Delete(outPath)
                End If

                GestoreTxtControl.SalvaFile(txText, outPath)

            End Using

            'restituisco il documento
            If IO.File.Exists(outPath) Then
                Return outPath
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Builds the _EI block in its own control, inserts one zone block per heated zone
        ''' belonging to this certification, and then transfers the block into the caller's document
        ''' through "&lt;certification GUID&gt;.doc". Totale_Su and Totale_FIrh are filled ByRef by
        ''' the zone calls, so their fields must follow PotTermica_ZR.
        ''' </summary>
        Private Sub SostituisciCampi_PotenzaTermicaRipresa(txText As TXTextControl.TextControl, ByVal GUID_Certificazione As String)

            On Error Resume Next

            Dim Template_PotTermica As String = nomeTemplate_04_PotTermica_EI

            If Not IO.File.Exists(Template_PotTermica) Then
                Exit Sub
            End If

            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, GUID_Certificazione & ".doc")

            If IO.File.Exists(outPath) Then
                IO.File.Delete(outPath)
            End If


            Dim istProgetto As clCalcoloProgetto = IstanzaProgetto(GUID_Certificazione)

            Using txTextEI As New TXTextControl.TextControl
                txTextEI.CreateControl()

                Dim startSelection As Integer = txTextEI.Selection.Start
                If Template_PotTermica.ToLower.EndsWith(".docx") Then
                    txTextEI.Selection.Load(Template_PotTermica, TXTextControl.StreamType.WordprocessingML, ls)
                Else
                    txTextEI.Selection.Load(Template_PotTermica, TXTextControl.StreamType.MSWord, ls)
                End If

                Dim Totale_FIrh As Double
                Dim Totale_Su As Double

                For Each CAMPO As TXTextControl.ApplicationField In txTextEI.ApplicationFields

                    If CAMPO.Start >= startSelection Then


                        Select Case CAMPO.Parameters(0).ToUpper

                            Case "EdificioImpianto".ToUpper
                                CAMPO.Text = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)

                            Case "PotTermica_ZR".ToUpper
                                CAMPO.Text = ""
                                txTextEI.InputPosition = New TXTextControl.InputPosition(CAMPO.Start)

                                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In istProgetto.ZoneRiscaldate

                                    Dim condizioneMet As Boolean = False

                                    ' Same ownership rule as the thermal-bridge chapter: every
                                    ' zone with centralized heating, otherwise only zones whose
                                    ' GUID_UI matches this unit.
                                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                                        condizioneMet = True
                                    Else
                                        condizioneMet = (ZR.GUID_UI = GUID_Certificazione)
                                    End If

                                    If condizioneMet Then
                                        SostituisciCampi_PotenzaTermicaRipresa_ZR(txTextEI, ZR, Totale_Su, Totale_FIrh)
                                    End If

                                Next



                            Case "totale_Su".ToUpper
                                CAMPO.Text = Format(Totale_Su, "#,##0.0")

                            Case "totale_FIrh".ToUpper
                                CAMPO.Text = Format(Totale_FIrh, "#,##0.0")

                            Case "fine".ToUpper
                                CAMPO.Text = ""

                                txTextEI.Selection.Start = CAMPO.Start
                                txTextEI.Selection.Length = 0

                        End Select

                    End If
                Next

                GestoreTxtControl.SalvaFile(txTextEI, outPath)

                If IO.File.Exists(outPath) Then
                    txText.Selection.Load(outPath, TXTextControl.StreamType.MSWord, ls)
                    txText.Selection.Length = 0

                    IO.File.Delete(outPath)
                End If

            End Using

        End Sub

        ''' <summary>
        ''' Inserts the _ZR template, writes the zone name and fRH, and fills one row per room with
        ''' SUtile and Fi_rh, adding both to the caller's totals. For example, rooms of 20.0 and
        ''' 15.5 add 35.5 to totale_Su.
        ''' </summary>
        Private Sub SostituisciCampi_PotenzaTermicaRipresa_ZR(txText As TXTextControl.TextControl, ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByRef totale_Su As Double, ByRef totale_FIrh As Double)
            On Error Resume Next

            Dim Template_PotTermica_ZR As String = nomeTemplate_04_PotTermica_ZR

            If Not IO.File.Exists(Template_PotTermica_ZR) Then
                Exit Sub
            End If

            Dim startSelection As Integer = txText.Selection.Start
            If Template_PotTermica_ZR.ToLower.EndsWith(".docx") Then
                txText.Selection.Load(Template_PotTermica_ZR, TXTextControl.StreamType.WordprocessingML, ls)
            Else
                txText.Selection.Load(Template_PotTermica_ZR, TXTextControl.StreamType.MSWord, ls)
            End If


            For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                If CAMPO.Start >= startSelection Then

                    Select Case CAMPO.Parameters(0).ToUpper

                        Case "NomeZona".ToUpper
                            CAMPO.Text = ZR.Descrizione

                        Case "Frh".ToUpper
                            CAMPO.Text = Format(ZR.fRH, "#,##0.0")

                        Case "Riga".ToUpper
                            CAMPO.Text = ""
                            txText.InputPosition = New TXTextControl.InputPosition(CAMPO.Start)
                            Dim tabella As TXTextControl.Table = txText.Tables.GetItem()

                            Dim riga As Integer = 3

                            Dim cont As Integer = ZR.collLocali.Count

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If

                            ' Rows are written inline here rather than through a helper; the three
                            ' cells are description, SUtile and Fi_rh.
                            For Each LOC As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, LOC.Descrizione)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(LOC.SUtile, "#,##0.0"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, Format(LOC.outPRO_H.Fi_rh, "#,##0.0"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                totale_Su += LOC.SUtile
                                totale_FIrh += LOC.outPRO_H.Fi_rh

                                riga += 1
                            Next

                        Case "finePotTermicaZona".ToUpper
                            CAMPO.Text = ""

                            txText.Selection.Start = CAMPO.Start
                            txText.Selection.Length = 0

                    End Select


                End If
            Next

        End Sub

        ''' <summary>
        ''' Chapter 5. It builds one block per building or unit around the
        ''' DispersioniProgettoCaricoTermicoTotale field and makes a single progress step.
        ''' </summary>
        Private Function Stampa_DispProgetto() As String
            AvanzaProgress("Dispersioni di progetto")

            Dim Template_DispProgetto As String = nomeTemplate_05_DispProgetto

            If Not IO.File.Exists(Template_DispProgetto) Then
                Return String.Empty
            End If

            Dim outPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "DispProgetto.doc")

            Using txText As New TXTextControl.TextControl
                txText.CreateControl()

                GestoreTxtControl.CaricaFile(txText, Template_DispProgetto, False)

                For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                    Dim vis_Campo As String = CAMPO.Parameters(0).ToUpper

                    If vis_Campo = "DispersioniProgettoCaricoTermicoTotale".ToUpper Then
                        CAMPO.Text = ""

                        txText.Selection.Start = CAMPO.Start
                        txText.Selection.Length = 0

                        If Edificio.CENTRALIZZATO_Riscaldamento Then

                            SostituisciCampi_DispersioniProgettoCaricoTermicoTotale(txText, Edificio.GUID)

                        Else

                            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                                SostituisciCampi_DispersioniProgettoCaricoTermicoTotale(txText, UI.GUID)
                            Next

                        End If


                    End If
                Next

                If IO.File.Exists(outPath) Then
                    IO.File.Delete(outPath)
                End If

                GestoreTxtControl.SalvaFile(txText, outPath)

            End Using

            'restituisco il documento
            If IO.File.Exists(outPath) Then
                Return outPath
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Unlike the other chapters, this one loads the _EI template straight into the caller's
        ''' control at its selection, with no separate control and no temp file. The table gets one
        ''' row per zone in the calculation, followed by the certification totals.
        ''' </summary>
        Private Sub SostituisciCampi_DispersioniProgettoCaricoTermicoTotale(txText As TXTextControl.TextControl, GUID_Certificazione As String)

            On Error Resume Next

            Dim Template_DispProgetto As String = nomeTemplate_05_DispProgetto_EI

            If Not IO.File.Exists(Template_DispProgetto) Then
                Exit Sub
            End If

            Dim istProgetto As clCalcoloProgetto = IstanzaProgetto(GUID_Certificazione)

            Dim startSelection As Integer = txText.Selection.Start

            If Template_DispProgetto.ToLower.EndsWith(".docx") Then
                txText.Selection.Load(Template_DispProgetto, TXTextControl.StreamType.WordprocessingML, ls)
            Else
                txText.Selection.Load(Template_DispProgetto, TXTextControl.StreamType.MSWord, ls)
            End If

            ' Certification totals built up across zones. Their fields show the sums only when
            ' they come after the Riga field.
            Dim Totale_FIt As Double
            Dim Totale_FIv As Double
            Dim Totale_FIrh As Double

            Dim Totale_FIhl As Double


            For Each CAMPO As TXTextControl.ApplicationField In txText.ApplicationFields

                If CAMPO.Start >= startSelection Then


                    Select Case CAMPO.Parameters(0).ToUpper

                        Case "EdificioImpianto".ToUpper
                            CAMPO.Text = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)


                        Case "Riga".ToUpper
                            CAMPO.Text = ""
                            txText.InputPosition = New TXTextControl.InputPosition(CAMPO.Start)
                            Dim tabella As TXTextControl.Table = txText.Tables.GetItem()

                            Dim riga As Integer = 3


                            ' One row per zone. With 3 zones, 2 rows are added and rows 3 to 5 are
                            ' filled.
                            Dim cont As Integer = istProgetto.ZoneRiscaldate.Count

                            If cont > 1 Then
                                tabella.Rows.Add(TableAddPosition.After, cont - 1)
                            End If

                            ' The zone sums are reset for each zone. Fi is summed over every
                            ' dispersion of every room, while Fi_v and Fi_rh are taken once per
                            ' room.
                            Dim Totale_FIt_zona As Double
                            Dim Totale_FIv_zona As Double
                            Dim Totale_FIrh_zona As Double
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In istProgetto.ZoneRiscaldate
                                Totale_FIt_zona = 0
                                Totale_FIv_zona = 0
                                Totale_FIrh_zona = 0

                                For Each LOC As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                                    Totale_FIv_zona += LOC.outPRO_H.Fi_v
                                    Totale_FIrh_zona += LOC.outPRO_H.Fi_rh

                                    For Each DISP In LOC.collDispersioni
                                        Totale_FIt_zona += DISP.outPRO_H.Fi
                                    Next
                                Next


                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, ZR.Descrizione)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(Totale_FIt_zona, "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, Format(Totale_FIv_zona, "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format(Totale_FIrh_zona, "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                ' Column 5 is the zone total. For example, 1,200.00 + 350.00 +
                                ' 150.00 prints as 1,700.00, and the same 1,700.00 is added to
                                ' Totale_FIhl.
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 5, Format(Totale_FIt_zona + Totale_FIv_zona + Totale_FIrh_zona, "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                Totale_FIt += Totale_FIt_zona
                                Totale_FIv += Totale_FIv_zona
                                Totale_FIrh += Totale_FIrh_zona

                                Totale_FIhl += Totale_FIt_zona + Totale_FIv_zona + Totale_FIrh_zona

                                riga += 1
                            Next

                        Case "Totale_FIt".ToUpper
                            CAMPO.Text = Format(Totale_FIt, "#,##0.00")

                        Case "Totale_FIv".ToUpper
                            CAMPO.Text = Format(Totale_FIv, "#,##0.00")


                        Case "Totale_FIrh".ToUpper
                            CAMPO.Text = Format(Totale_FIrh, "#,##0.00")

                        Case "Totale_FIhl".ToUpper
                            CAMPO.Text = Format(Totale_FIhl, "#,##0.00")

                        ' The selection is moved to the end marker so that the next unit's block
                        ' is inserted after this one.
                        Case "fine".ToUpper
                            CAMPO.Text = ""

                            txText.Selection.Start = CAMPO.Start
                            txText.Selection.Length = 0

                    End Select

                End If
            Next

        End Sub

        ''' <summary>
        ''' Runs on ThreadIstanzaProgetto. With centralized heating it runs one calculation using
        ''' E_QUANTO_CALCOLO.Tutto for the building; otherwise it runs one Una_Unita_Immobiliare
        ''' calculation per unit. Results are keyed by the instance's GUID, while IstanzaProgetto
        ''' looks them up by building or unit GUID, so a lookup succeeds when the instance keeps the
        ''' GUID given to its constructor.
        ''' </summary>
        Private Sub Calcola_istanzaProgetto_Thread()
            On Error Resume Next

            Dim istanzaProgetto As clCalcoloProgetto
            If Edificio.CENTRALIZZATO_Riscaldamento Then

                istanzaProgetto = New clCalcoloProgetto(Edificio.GUID, Edificio, progettoCorrente, FolderTemp, Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Nothing, Nothing)
                istanzaProgetto.mostraStato = False

                istanzaProgetto.Calcola()
                ' Under On Error Resume Next, a duplicate GUID makes Add fail and the statement is
                ' skipped, so the first calculation stored under that key stays.
                listaIstanzaProgetto.Add(istanzaProgetto.GUID, istanzaProgetto)

            Else

                For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

                    istanzaProgetto = New clCalcoloProgetto(UI.GUID, Edificio, progettoCorrente, FolderTemp, Archivi.ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare, Nothing, Nothing)
                    istanzaProgetto.mostraStato = False

                    istanzaProgetto.Calcola()
                    listaIstanzaProgetto.Add(istanzaProgetto.GUID, istanzaProgetto)

                Next

            End If

            istanzaProgetto = Nothing

            ' Set last, after every Add, so that once IstanzaProgetto sees True it can skip Join
            ' and still read the full dictionary.
            istanzaProgetto_Calcolate = True

        End Sub
        ''' <summary>
        ''' Runs on ThreadassociazPT. PreparaPerAssociazioni fills the lists of the object created
        ''' in InitProgress, and the flag lets AssociazioniPT skip Join afterwards.
        ''' </summary>
        Private Sub Calcola_associazPT_Thread()
            On Error Resume Next

            associazPT.PreparaPerAssociazioni()

            associazPT_Calcolate = True

        End Sub

    End Class

End Namespace
