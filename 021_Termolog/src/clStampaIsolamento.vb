' Builds the insulation annex as one Word file: a cover page, a U-value check table, fabric-loss
' charts, and one page per structure with its associated thermal bridges. The constructor starts
' two background threads right away, one running the project calculation (once for the building
' with centralised heating, else once per unit) and one preparing the structure–bridge
' associations. Readers reach the results through flag-checked properties, which join the thread
' when needed. stampaTutto calls stampaInvolucro, then stampaInvolucroPontiAssociati for the
' building or for each unit, and appends the part files into the result.
Imports System.IO
Imports TERMOLOG.Archivi

''' <summary>
''' Use one instance per printout. The constructor already launches the background work, and the
''' heading fields below carry over from one StampaAssociazioneStruPT call to the next.
''' </summary>
Public Class clStampaIsolamento

    ''' <summary>
    ''' Building, project and temp folder are read from ClGlobal once, when the instance is created.
    ''' Other members still read ClGlobal.edificio and ClGlobal.prog directly, so both must describe
    ''' the same project while a printout runs.
    ''' </summary>
    Private p_ed As Archivi.Edificio.Edificio = Archivi.ClGlobal.edificio
    Private p_prog As Archivi.clProgetto = Archivi.ClGlobal.prog
    Private foldertemp As String = Archivi.ClGlobal.folderTemp
    ''' <summary>
    ''' Unit, zone and locale names from the last association heading. StampaAssociazioneStruPT
    ''' compares against them to blank out a repeated heading, and stampaInvolucroPontiAssociati
    ''' resets them to "" so its first page gets a full heading.
    ''' </summary>
    Private nomeUIPrec As String
    Private nomeZRPrec As String
    Private nomeLocPrec As String
    ''' <summary>
    ''' Optional progress window. Every use is guarded by IsNothing, so passing Nothing just means
    ''' no progress is shown.
    ''' </summary>
    Private frmStatus As frmStatus

    'calcoloRiscaldamento temporaneo per usare le fu Ucorretta e Ulimite
    Private Sub Calcola_istanzaProgetto_Thread()
        ' Errors are passed over rather than raised, so an error does not stop the thread before
        ' it sets istanzaProgetto_Calcolate; an entry for a failed calculation may then be present
        ' or absent.
        On Error Resume Next
        Dim c As clCalcoloProgetto
        If p_ed.CENTRALIZZATO_Riscaldamento Then
            c = New clCalcoloProgetto(p_ed.GUID, p_ed, p_prog, foldertemp, Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Nothing, Nothing)
            ' Status display is turned off for the background calculations.
            c.mostraStato = False
            c.Calcola()
            listaIstanzaProgetto.Add(c.GUID, c)
        Else
            For Each UI As Archivi.Edificio.UnitàImmobiliare In p_ed.UnitàImmobiliari
                c = New clCalcoloProgetto(UI.GUID, p_ed, p_prog, foldertemp, Archivi.ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare, Nothing, Nothing)
                c.mostraStato = False
                c.Calcola()
                listaIstanzaProgetto.Add(c.GUID, c)
            Next
        End If
        c = Nothing

        ' Set after every calculation has been stored, so a reader that sees True can use the
        ' dictionary without joining.
        istanzaProgetto_Calcolate = True
    End Sub

    Private ThreadIstanzaProgetto As Threading.Thread
    ''' <summary>
    ''' Keyed by clCalcoloProgetto.GUID. The constructor creates it empty before starting the
    ''' thread, so the worker and the readers share this one instance.
    ''' </summary>
    Private listaIstanzaProgetto As Dictionary(Of String, clCalcoloProgetto)
    Private istanzaProgetto_Calcolate As Boolean
    ''' <summary>
    ''' Returns the calculation stored for guid. While the flag is still False it first blocks on
    ''' the worker thread until it ends. Returns Nothing when the dictionary has not been created
    ''' yet or has no entry for guid.
    ''' </summary>
    Private ReadOnly Property IstanzaProgetto(guid As String) As clCalcoloProgetto
        Get
            If listaIstanzaProgetto Is Nothing Then Return Nothing

            ' Join returns at once if the thread has already finished, so a late reader does not
            ' wait.
            If istanzaProgetto_Calcolate = False Then ThreadIstanzaProgetto.Join()

            If listaIstanzaProgetto.ContainsKey(guid) Then
                Return listaIstanzaProgetto(guid)
            Else
                Return Nothing
            End If
        End Get
    End Property

    'variabili di istanza AssociazioneStrutturaEPonteTermico
    Private ThreadassociazPT As Threading.Thread
    ''' <summary>
    ''' Structure–bridge associations. The object is built in the constructor and filled in place by
    ''' PreparaPerAssociazioni on ThreadassociazPT; readers go through AssociazioniPT.
    ''' </summary>
    Private associazPT As Archivi.ElencoStruttureEAssociazioniPontiTermici
    Private associazPT_Calcolate As Boolean
    ''' <summary>
    ''' Same pattern as IstanzaProgetto: join the worker while associazPT_Calcolate is False, then
    ''' hand out the shared object.
    ''' </summary>
    Private ReadOnly Property AssociazioniPT As Archivi.ElencoStruttureEAssociazioniPontiTermici
        Get
            If associazPT Is Nothing Then Return Nothing

            If associazPT_Calcolate = False Then ThreadassociazPT.Join()

            Return associazPT
        End Get
    End Property

    Private Sub Calcola_associazPT_Thread()
        ' Errors inside PreparaPerAssociazioni are passed over, so the flag is still set and the
        ' object, possibly only partly prepared, is released to readers.
        On Error Resume Next
        associazPT.PreparaPerAssociazioni()
        associazPT_Calcolate = True
    End Sub

    ''' <summary>
    ''' Detrazioni instance kept between calls of PreparaStrutturePerVerifica, which is called once
    ''' for the building or once per unit.
    ''' </summary>
    Private clDetrazioni As Termolog.BonusFiscali.clIstanzaDetrazioni

    Public Property ApplicaSostituzioniDetrazioni As Boolean = True

    ''' <summary>
    ''' Unit for bonus reports: the only unit when the building has exactly one, otherwise the unit
    ''' stored in the project's UIBonusFiscali.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                Return Archivi.ClGlobal.edificio.UnitàImmobiliari(0).GUID
            Else
                Return Archivi.ClGlobal.prog.UIBonusFiscali
            End If
        End Get
    End Property

    ''' <summary>
    ''' Sets up the optional progress window and starts both background jobs at once. They run while
    ''' the caller goes on, until a print method needs their results.
    ''' </summary>
    Public Sub New(Optional frmStatus As frmStatus = Nothing)

        If Not IsNothing(frmStatus) Then
            Me.frmStatus = frmStatus
            ' The bar maximum grows with the number of units in per-unit mode, in step with the
            ' per-unit loop in stampaTutto. For example, 3 units give 11 + 3 = 14; centralised
            ' heating is fixed at 12.
            If p_ed.CENTRALIZZATO_Riscaldamento Then
                Me.frmStatus.Maximum = 12
            Else
                Me.frmStatus.Maximum = 11 + p_ed.UnitàImmobiliari.Count
            End If
            Me.frmStatus.Show()
            ' DoEvents lets the window paint before the constructor goes on.
            Application.DoEvents()
        End If

        'preparo pt associati
        Me.istanzaProgetto_Calcolate = False
        ' The flag and dictionary must exist before Start: the thread writes into this dictionary
        ' and the property reads the flag.
        Me.listaIstanzaProgetto = New Dictionary(Of String, clCalcoloProgetto)
        If Me.ThreadIstanzaProgetto IsNot Nothing Then Me.ThreadIstanzaProgetto.Abort()
        ' The thread body fills listaIstanzaProgetto and then sets istanzaProgetto_Calcolate.
        Me.ThreadIstanzaProgetto = New Threading.Thread(AddressOf Calcola_istanzaProgetto_Thread)
        Me.ThreadIstanzaProgetto.Start()

        'preparo associazioni
        Me.associazPT_Calcolate = False
        ' Built on the calling thread from the project and temp folder; only the
        ' PreparaPerAssociazioni step runs in the background.
        Me.associazPT = New Archivi.ElencoStruttureEAssociazioniPontiTermici(p_prog, foldertemp)
        If Me.ThreadassociazPT IsNot Nothing Then Me.ThreadassociazPT.Abort()
        Me.ThreadassociazPT = New Threading.Thread(AddressOf Calcola_associazPT_Thread)
        Me.ThreadassociazPT.Start()
    End Sub

    ''' <summary>
    ''' Produces the full annex and returns its path, or "" when no part could be appended. As side
    ''' effects it sets a project print flag and, through stampaInvolucro, the report date.
    ''' </summary>
    Public Function stampaTutto() As String

        ' The final file name is chosen in foldertemp before any part is written.
        Dim nomefinale As String = Strumenti.Programma.NomeProgressivo(foldertemp, "AllegatoIsolamento.doc")

        Dim documentoFinale As Syncfusion.DocIO.DLS.WordDocument = Nothing
        Dim listanomi As New List(Of String)
        'documenti da unire inseriti nell'elenco

        Archivi.ClGlobal.prog.L10_stampa_IsolamentoMostraVerificaU = True 'sempre messa su true la nuova stampa

        If Not IsNothing(frmStatus) Then
            frmStatus.Text = "Stampa dettagli di involucro"
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If

        ' The envelope part is added first, so it opens the final document.
        listanomi.Add(stampaInvolucro())

        ' Association parts follow the same split as the background calculation: one for the
        ' building GUID with centralised heating, otherwise one per unit, in unit order.
        If p_ed.CENTRALIZZATO_Riscaldamento Then
            If Not IsNothing(frmStatus) Then
                frmStatus.Text = "Stampa associazioni ponti termici"
                frmStatus.Avanza(1)
                Application.DoEvents()
            End If

            listanomi.Add(stampaInvolucroPontiAssociati(p_ed.GUID))
        Else
            For Each UI As Archivi.Edificio.UnitàImmobiliare In p_ed.UnitàImmobiliari
                If Not IsNothing(frmStatus) Then
                    frmStatus.Text = "Stampa associazioni ponti termici -" + UI.Nome
                    frmStatus.Avanza(1)
                    Application.DoEvents()
                End If

                listanomi.Add(stampaInvolucroPontiAssociati(UI.GUID))
            Next
        End If



        ' Parts are appended in list order. Names that are "" or not on disk are skipped, and each
        ' appended part is deleted right away.
        For Each nomefile As String In listanomi
            If IO.File.Exists(nomefile) Then
                ' documentoFinale starts as Nothing and is handed to AccodaFile for each part. If
                ' it is still Nothing after the loop, the method returns "".
                Termolog.Strumenti.GestoreSyncfusion.AccodaFile(documentoFinale, nomefile, False)
                IO.File.Delete(nomefile)
            End If
        Next

        If Not IsNothing(documentoFinale) Then
            Termolog.Strumenti.GestoreSyncfusion.ApplicaStile(documentoFinale)
            documentoFinale.Save(nomefinale)
            documentoFinale.Close()

            ' The DocIO result is reopened in a TX Text Control instance to add page numbers, then
            ' saved over the same file. The control is disposed at once.
            Dim TextControl As New TXTextControl.TextControl
            TextControl.CreateControl()
            Strumenti.GestoreTxtControl.CaricaFile(TextControl, nomefinale, True)
            Strumenti.GestoreTxtControl.aggiungiNumeroDiPagina(TextControl)
            Strumenti.GestoreTxtControl.SalvaFile(TextControl, nomefinale)
            TextControl.Dispose()
            Return nomefinale
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Builds the envelope part: cover, U-value verification table and three fabric-loss charts. It
    ''' is saved as AllegatoInvolucro.doc in foldertemp, and that path is returned. Errors are
    ''' passed over throughout, so a failing step is skipped rather than ending the method.
    ''' </summary>
    Public Function stampaInvolucro()
        On Error Resume Next

        '[++] AGGIORNAMENTO_DATA_RELAZIONE--26/09/2022
        ClGlobal.prog.DataRelazioneIsolamento = Now
        '[++] AGGIORNAMENTO_DATA_RELAZIONE--26/09/2022


        Dim coll_INVOLUCRO_ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing
        Dim coll_INVOLUCRO_ZoneNONRiscaldate As Archivi.Edificio.clCollezione_ZoneConfinanti = Nothing
        Dim verifiche_STRUTTURE As Archivi.ElencoStrutturePerVerifica

        ' Bonus projects take the structure checks from the deserialised detrazioni, or an empty
        ' list when there is none. The envelope collections then stay Nothing, which
        ' PreparaStrutturePerVerifica ignores in its bonus branch.
        If ClGlobal.prog.SoloBonusFiscali OrElse ClGlobal.prog.SuperBonus Then
            ' This local shadows the field of the same name, so the cached field is left untouched
            ' here.
            Dim clDetrazioni As Termolog.BonusFiscali.clIstanzaDetrazioni
            clDetrazioni = BonusFiscali.clIstanzaDetrazioni.DeSerialize("")
            If clDetrazioni Is Nothing Then
                verifiche_STRUTTURE = New Archivi.ElencoStrutturePerVerifica()
            Else
                verifiche_STRUTTURE = clDetrazioni.verifiche_STRUTTURE
            End If
        Else

            ' Otherwise the checks are built per unit with legal verifications. The envelope
            ' results that feed the Btrx dictionaries are computed first.
            verifiche_STRUTTURE = New Archivi.ElencoStrutturePerVerifica(Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, "", Archivi.ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge, p_ed, p_prog, foldertemp)

            verifiche_STRUTTURE.StoCompilandoRelazioneIsolamento = True

            Dim QUANTO_CALCOLO_INV As Archivi.ClGlobal.E_QUANTO_CALCOLO
            Dim COSA_CALCOLO_INV As Archivi.ClGlobal.E_COSA_CALCOLO
            Dim COME_CALCOLO_INV As Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO
            Archivi.ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(QUANTO_CALCOLO_INV, COSA_CALCOLO_INV, COME_CALCOLO_INV)
            ' The envelope is computed first. When either collection comes back Nothing, both are
            ' reloaded from the saved XML, so the two always come from the same source.
            Dim clINV As clInvolucro = mdRisultati11300.CalcolaInvolucro(p_ed.GUID, QUANTO_CALCOLO_INV, p_ed, p_prog, ClGlobal.folderTemp)
            coll_INVOLUCRO_ZoneRiscaldate = clINV.ZoneRiscaldate_INV
            coll_INVOLUCRO_ZoneNONRiscaldate = clINV.ZoneNON_e_SerreSolari_INV

            If (coll_INVOLUCRO_ZoneRiscaldate Is Nothing) OrElse (coll_INVOLUCRO_ZoneNONRiscaldate Is Nothing) Then
                Dim Classxml_involucro As New clSalvataggio_Involucro_2013(QUANTO_CALCOLO_INV, COSA_CALCOLO_INV, COME_CALCOLO_INV, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, "", False, False, "", False)
                Classxml_involucro.CaricaDaXML()
                coll_INVOLUCRO_ZoneRiscaldate = Classxml_involucro.outINV_ZoneRiscaldate
                coll_INVOLUCRO_ZoneNONRiscaldate = Classxml_involucro.outINV_ZNR_e_SerreSolari
            End If

            ' The Btrx dictionaries must be set before PreparaPerVerifica, which runs next.
            If coll_INVOLUCRO_ZoneRiscaldate IsNot Nothing Then verifiche_STRUTTURE.DizionarioBtrx = coll_INVOLUCRO_ZoneRiscaldate.GetBtrx("")
            If coll_INVOLUCRO_ZoneNONRiscaldate IsNot Nothing Then verifiche_STRUTTURE.DizionarioBtrxZNR = coll_INVOLUCRO_ZoneNONRiscaldate.GetBtrx()

            verifiche_STRUTTURE.PreparaPerVerifica()
        End If

        ' The part name is fixed, so each call copies the template over the previous file and
        ' fills the copy.
        Dim nomefile As String = Path.Combine(foldertemp, String.Format("AllegatoInvolucro.doc"))
        Dim nomefileTEMPLATE As String = Path.Combine(Termolog.Strumenti.Programma.Folder_Templates, String.Format("L10_Allegato_involucro.doc"))
        File.Copy(nomefileTEMPLATE, nomefile, True)
        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomefile, Syncfusion.DocIO.FormatType.Doc)
        ' Empty groups and paragraphs are removed and unfilled fields are cleared, so template
        ' sections without data leave nothing behind.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()
        ' Each section passes one DictionaryEntry naming its template group. The list is cleared
        ' and refilled for each section.
        Dim dictionary As New ArrayList()


        If Not IsNothing(frmStatus) Then
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If

        'sezione copertina
        Dim newDataSet As DataSet = New DataSet()
        newDataSet.Tables.Add("copertina")
        newDataSet.Tables("copertina").Columns.Add("Comune", GetType(String))
        newDataSet.Tables("copertina").Columns.Add("Provincia", GetType(String))
        dictionary.Clear()
        Dim field As New DictionaryEntry("copertina", String.Empty)
        dictionary.Add(field)
        ' One row: the municipality and its province, taken from the project.
        newDataSet.Tables("copertina").Rows.Add(p_prog.Comune, p_prog.istanzaComune.Provincia)
        doc.MailMerge.ExecuteNestedGroup(newDataSet, dictionary)
        '---

        If Not IsNothing(frmStatus) Then
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If

        'sezione tabella
        newDataSet = New DataSet()
        ' Thirteen columns: the unit name, then value, limit and outcome for opaque walls, floors,
        ' roofs and windows, in that order.
        newDataSet.Tables.Add("Ver_TRAS")
        newDataSet.Tables("Ver_TRAS").Columns.Add("Nome_UI", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Valore_Ver_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Limite_Ver_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Verificato_Ver_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Valore_Pav_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Limite_PAV_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Verificato_Pav_TRAS", GetType(String))

        newDataSet.Tables("Ver_TRAS").Columns.Add("Valore_Cop_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Limite_Cop_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Verificato_Cop_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Valore_Serr_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Limite_Serr_TRAS", GetType(String))
        newDataSet.Tables("Ver_TRAS").Columns.Add("Verificato_Serr_TRAS", GetType(String))

        dictionary.Clear()
        field = New DictionaryEntry("Ver_TRAS", String.Empty)
        dictionary.Add(field)

        ' Set ByRef by PreparaStrutturePerVerifica, once for the building or once per unit.
        Dim strutturePerVerifica As Archivi.ElencoStrutturePerVerifica = Nothing

        If p_ed.CENTRALIZZATO_Riscaldamento Then

            ' Centralised heating: one verification for the whole building, printed as a single
            ' row with an empty unit name.
            PreparaStrutturePerVerifica(strutturePerVerifica, p_ed.GUID, coll_INVOLUCRO_ZoneRiscaldate, coll_INVOLUCRO_ZoneNONRiscaldate)


            Dim Valore_Ver_TRAS = String.Empty
            Dim Valore_Pav_TRAS = String.Empty
            Dim Valore_Cop_TRAS = String.Empty
            Dim Valore_Serr_TRAS = String.Empty


            Dim limite_Ver_TRAS As String
            Dim limite_PAV_TRAS As String
            Dim limite_Cop_TRAS As String
            Dim limite_Serr_TRAS As String

            Dim corretto_Ver_TRAS As String
            Dim corretto_PAV_TRAS As String
            Dim corretto_Cop_TRAS As String
            Dim corretto_Serr_TRAS As String

            ' The corrected U goes to the Valore column and the limit to Limite, both as N3 text
            ' in the current culture (0.28456 gives 0.285). The outcome held in Valore_Ver_TRAS
            ' goes to the Verificato column. Only SI, NO and - are copied, so any other outcome
            ' string leaves the cell "". When the check is not required, all three cells are "-".
            If strutturePerVerifica.VerificaU_Media_Strutture_Verticali_Opache.VerificaDiLegge_Richiesta Then
                Select Case strutturePerVerifica.VerificaU_Media_Strutture_Verticali_Opache.Verifica
                    Case "SI"
                        Valore_Ver_TRAS = "SI"
                    Case "NO"
                        Valore_Ver_TRAS = "NO"
                    Case "-"
                        Valore_Ver_TRAS = "-"
                End Select
                limite_Ver_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Verticali_Opache.Ulimite_dbl.ToString("N3")
                corretto_Ver_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Verticali_Opache.Ucorretta_dbl.ToString("N3")
            Else
                Valore_Ver_TRAS = "-"
                limite_Ver_TRAS = "-"
                corretto_Ver_TRAS = "-"
            End If

            ' Same mapping for floors.
            If strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.VerificaDiLegge_Richiesta Then
                Select Case strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Verifica
                    Case "SI"
                        Valore_Pav_TRAS = "SI"
                    Case "NO"
                        Valore_Pav_TRAS = "NO"
                    Case "-"
                        Valore_Pav_TRAS = "-"
                End Select
                limite_PAV_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ulimite_dbl.ToString("N3")
                corretto_PAV_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ucorretta_dbl.ToString("N3")
            Else
                Valore_Pav_TRAS = "-"
                limite_PAV_TRAS = "-"
                corretto_PAV_TRAS = "-"
            End If

            ' Same mapping for roofs.
            If strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.VerificaDiLegge_Richiesta Then
                Select Case strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Verifica
                    Case "SI"
                        Valore_Cop_TRAS = "SI"
                    Case "NO"
                        Valore_Cop_TRAS = "NO"
                    Case "-"
                        Valore_Cop_TRAS = "-"
                End Select
                limite_Cop_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ulimite_dbl.ToString("N3")
                corretto_Cop_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ucorretta_dbl.ToString("N3")
            Else
                Valore_Cop_TRAS = "-"
                limite_Cop_TRAS = "-"
                corretto_Cop_TRAS = "-"
            End If

            ' Same mapping for windows.
            If strutturePerVerifica.VerificaU_Media_Serramenti.VerificaDiLegge_Richiesta Then
                Select Case strutturePerVerifica.VerificaU_Media_Serramenti.Verifica
                    Case "SI"
                        Valore_Serr_TRAS = "SI"
                    Case "NO"
                        Valore_Serr_TRAS = "NO"
                    Case "-"
                        Valore_Serr_TRAS = "-"
                End Select
                limite_Serr_TRAS = strutturePerVerifica.VerificaU_Media_Serramenti.Ulimite_dbl.ToString("N3")
                corretto_Serr_TRAS = strutturePerVerifica.VerificaU_Media_Serramenti.Ucorretta_dbl.ToString("N3")
            Else
                Valore_Serr_TRAS = "-"
                limite_Serr_TRAS = "-"
                corretto_Serr_TRAS = "-"
            End If

            ''Se l'intervento è di tipo 1 o 3 (Ristrutturazione importante) allora la verifica è negativa 
            If Not (p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione AndAlso
               p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico AndAlso
               p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello AndAlso
               p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello AndAlso
               p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_importante_Ampliamento) OrElse
               p_prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi Then
                ' Reached when the intervention type equals one of the five listed types (Not of a
                ' chain of <> tests) or AltriInterventi. Such rows show values and limits but "-"
                ' in every outcome column. For example,
                ' NN_Nuova_costruzione_o_demolizione_e_ricostruzione prints "-" where an unlisted
                ' type would print SI or NO.
                newDataSet.Tables("Ver_TRAS").Rows.Add("", corretto_Ver_TRAS, limite_Ver_TRAS, "-", corretto_PAV_TRAS, limite_PAV_TRAS, "-", corretto_Cop_TRAS, limite_Cop_TRAS, "-", corretto_Serr_TRAS, limite_Serr_TRAS, "-")
            Else
                ' Any other intervention type prints the outcomes worked out above.
                newDataSet.Tables("Ver_TRAS").Rows.Add("", corretto_Ver_TRAS, limite_Ver_TRAS, Valore_Ver_TRAS, corretto_PAV_TRAS, limite_PAV_TRAS, Valore_Pav_TRAS, corretto_Cop_TRAS, limite_Cop_TRAS, Valore_Cop_TRAS, corretto_Serr_TRAS, limite_Serr_TRAS, Valore_Serr_TRAS)
            End If

            ' The single row is merged into the table group.
            doc.MailMerge.ExecuteNestedGroup(newDataSet, dictionary)
        Else
            ' Per-unit heating: one row per unit, each with its own verification for UI.GUID.
            For Each UI As Archivi.Edificio.UnitàImmobiliare In p_ed.UnitàImmobiliari

                ' The envelope collections are the same for every unit; only the certification
                ' GUID changes.
                PreparaStrutturePerVerifica(strutturePerVerifica, UI.GUID, coll_INVOLUCRO_ZoneRiscaldate, coll_INVOLUCRO_ZoneNONRiscaldate)


                Dim Valore_Ver_TRAS = String.Empty
                Dim Valore_Pav_TRAS = String.Empty
                Dim Valore_Cop_TRAS = String.Empty
                Dim Valore_Serr_TRAS = String.Empty

                Dim limite_Ver_TRAS As String
                Dim limite_PAV_TRAS As String
                Dim limite_Cop_TRAS As String
                Dim limite_Serr_TRAS As String

                Dim corretto_Ver_TRAS As String
                Dim corretto_PAV_TRAS As String
                Dim corretto_Cop_TRAS As String
                Dim corretto_Serr_TRAS As String


                ' Same mapping as in the centralised branch: corrected U and limit as N3 text, and
                ' the outcome copied only when it is SI, NO or -.
                If strutturePerVerifica.VerificaU_Media_Strutture_Verticali_Opache.VerificaDiLegge_Richiesta Then
                    Select Case strutturePerVerifica.VerificaU_Media_Strutture_Verticali_Opache.Verifica
                        Case "SI"
                            Valore_Ver_TRAS = "SI"
                        Case "NO"
                            Valore_Ver_TRAS = "NO"
                        Case "-"
                            Valore_Ver_TRAS = "-"
                    End Select
                    limite_Ver_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Verticali_Opache.Ulimite_dbl.ToString("N3")
                    corretto_Ver_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Verticali_Opache.Ucorretta_dbl.ToString("N3")
                Else
                    Valore_Ver_TRAS = "-"
                    limite_Ver_TRAS = "-"
                    corretto_Ver_TRAS = "-"
                End If

                If strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.VerificaDiLegge_Richiesta Then
                    Select Case strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Verifica
                        Case "SI"
                            Valore_Pav_TRAS = "SI"
                        Case "NO"
                            Valore_Pav_TRAS = "NO"
                        Case "-"
                            Valore_Pav_TRAS = "-"
                    End Select
                    limite_PAV_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ulimite_dbl.ToString("N3")
                    corretto_PAV_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ucorretta_dbl.ToString("N3")
                Else
                    Valore_Pav_TRAS = "-"
                    limite_PAV_TRAS = "-"
                    corretto_PAV_TRAS = "-"
                End If

                If strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.VerificaDiLegge_Richiesta Then
                    Select Case strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Verifica
                        Case "SI"
                            Valore_Cop_TRAS = "SI"
                        Case "NO"
                            Valore_Cop_TRAS = "NO"
                        Case "-"
                            Valore_Cop_TRAS = "-"
                    End Select
                    limite_Cop_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ulimite_dbl.ToString("N3")
                    corretto_Cop_TRAS = strutturePerVerifica.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ucorretta_dbl.ToString("N3")
                Else
                    Valore_Cop_TRAS = "-"
                    limite_Cop_TRAS = "-"
                    corretto_Cop_TRAS = "-"
                End If

                If strutturePerVerifica.VerificaU_Media_Serramenti.VerificaDiLegge_Richiesta Then
                    Select Case strutturePerVerifica.VerificaU_Media_Serramenti.Verifica
                        Case "SI"
                            Valore_Serr_TRAS = "SI"
                        Case "NO"
                            Valore_Serr_TRAS = "NO"
                        Case "-"
                            Valore_Serr_TRAS = "-"
                    End Select
                    limite_Serr_TRAS = strutturePerVerifica.VerificaU_Media_Serramenti.Ulimite_dbl.ToString("N3")
                    corretto_Serr_TRAS = strutturePerVerifica.VerificaU_Media_Serramenti.Ucorretta_dbl.ToString("N3")
                Else
                    Valore_Serr_TRAS = "-"
                    limite_Serr_TRAS = "-"
                    corretto_Serr_TRAS = "-"
                End If

                ''Se l'intervento è di tipo 1 o 3 (Ristrutturazione importante) allora la verifica è negativa 

                If Not (p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione AndAlso
               p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico AndAlso
               p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello AndAlso
               p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello AndAlso
               p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_importante_Ampliamento) OrElse
               p_prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi Then
                    ' Same intervention rule as the centralised branch. In bonus projects the row
                    ' is labelled "Intero edificio" instead of the unit name.
                    newDataSet.Tables("Ver_TRAS").Rows.Add(IIf(ClGlobal.prog.SuperBonus OrElse ClGlobal.prog.SoloBonusFiscali, "Intero edificio", UI.Nome), corretto_Ver_TRAS, limite_Ver_TRAS, "-", corretto_PAV_TRAS, limite_PAV_TRAS, "-", corretto_Cop_TRAS, limite_Cop_TRAS, "-", corretto_Serr_TRAS, limite_Serr_TRAS, "-")
                Else
                    newDataSet.Tables("Ver_TRAS").Rows.Add(IIf(ClGlobal.prog.SuperBonus OrElse ClGlobal.prog.SoloBonusFiscali, "Intero edificio", UI.Nome), corretto_Ver_TRAS, limite_Ver_TRAS, Valore_Ver_TRAS, corretto_PAV_TRAS, limite_PAV_TRAS, Valore_Pav_TRAS, corretto_Cop_TRAS, limite_Cop_TRAS, Valore_Cop_TRAS, corretto_Serr_TRAS, limite_Serr_TRAS, Valore_Serr_TRAS)

                End If

                ' Bonus projects stop after the first unit, so the table holds one row for the
                ' whole building.
                If ClGlobal.prog.SuperBonus OrElse ClGlobal.prog.SoloBonusFiscali Then Exit For
            Next
            ' All unit rows are merged into the group in one call.
            doc.MailMerge.ExecuteNestedGroup(newDataSet, dictionary)
        End If


        ' Two progress steps are taken here, one after the other.
        If Not IsNothing(frmStatus) Then
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If


        If Not IsNothing(frmStatus) Then
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If

        'sezione immagini
        newDataSet = New DataSet()
        ' The columns are typed as images, so the merge places pictures in the three chart fields.
        newDataSet.Tables.Add("Grafici")
        newDataSet.Tables("Grafici").Columns.Add("grafico_Hstru", GetType(Drawing.Image))
        newDataSet.Tables("Grafici").Columns.Add("grafico_Htot", GetType(Drawing.Image))
        newDataSet.Tables("Grafici").Columns.Add("grafico_Hor", GetType(Drawing.Image))

        dictionary.Clear()
        field = New DictionaryEntry("Grafici", String.Empty)
        dictionary.Add(field)

        ' Writes the chart images into the temp folder. The three PNG names below are read right
        ' after this call.
        generaGraficiFabbisognoInv()

        Dim nomefileGrafico1 As String = Path.Combine(foldertemp, "CHART_FABBISOGNO_INVOLUCRO1.png")
        Dim nomefileGrafico2 As String = Path.Combine(foldertemp, "CHART_FABBISOGNO_INVOLUCRO2.png")
        Dim nomefileGrafico3 As String = Path.Combine(foldertemp, "CHART_FABBISOGNO_INVOLUCRO3.png")

        ' Each chart is loaded and passed to Ridimensiona, with 600 for the first chart and 350
        ' for the other two.
        Dim img1 As Object = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(nomefileGrafico1), 600)
        Dim img2 As Object = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(nomefileGrafico2), 350)
        Dim img3 As Object = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(nomefileGrafico3), 350)
        newDataSet.Tables("Grafici").Rows.Add(img1, img2, img3)

        doc.MailMerge.ExecuteNestedGroup(newDataSet, dictionary)

        ' The chart files are removed after the merge. File.Exists covers a chart that was not
        ' produced.
        If IO.File.Exists(nomefileGrafico1) Then IO.File.Delete(nomefileGrafico1)
        If IO.File.Exists(nomefileGrafico2) Then IO.File.Delete(nomefileGrafico2)
        If IO.File.Exists(nomefileGrafico3) Then IO.File.Delete(nomefileGrafico3)

        If Not IsNothing(doc) Then
            ' Saved over the working copy of the template, and that path is returned.
            doc.Save(nomefile)
            doc.Close()
            Return nomefile
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the bridge-association part for one calculation key (the building or a unit GUID).
    ''' Returns its path, or "" when the key has no calculation or no page was produced.
    ''' </summary>
    Public Function stampaInvolucroPontiAssociati(_GUID As String) As String

        ' The key is part of the file name, so per-unit parts do not overwrite each other.
        Dim nomefile As String = Path.Combine(foldertemp, String.Format("AllegatoInvolucroPontiAssociati{0}.doc", _GUID))

        ' Both background jobs must be finished before zones and associations are read.
        If istanzaProgetto_Calcolate = False Then ThreadIstanzaProgetto.Join()
        If associazPT_Calcolate = False Then ThreadassociazPT.Join()
        ' ap is Nothing when no instance was added for _GUID; no part is then produced.
        Dim ap = IstanzaProgetto(_GUID)
        If ap Is Nothing Then Return ""

        Dim listaNomiStampe As New List(Of String)

        'cancella le variabili LOCCALE, UI e ZR stampate persistenti
        nomeLocPrec = ""
        ' Cleared so the first page of this part always prints its full heading.
        nomeUIPrec = ""
        nomeZRPrec = ""

        'creo il documento
        For Each UI As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            ' Zones come from the calculation for _GUID. Only zones belonging to the current unit
            ' are printed under it, so pages are grouped unit by unit in the building's unit
            ' order.
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ap.ZoneRiscaldate
                If ZR.GUID_UI <> UI.GUID Then Continue For

                For Each aSC As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                    'ho un locale

                    Dim E_GiaStampati As New List(Of String)
                    'strutture verticali opache
                    For Each item As Archivi.clElementoStrutturaEAssociazione In
                            AssociazioniPT.Strutture_Verticali_Opache.Where(Function(x) x.IDZona = ZR.Id And
                                                                                        x.IDLocale = aSC.Id)
                        ' E_GiaStampati holds the structure codes already printed for this locale.
                        ' It is shared by the four category loops, so a code found in several
                        ' categories is printed once, under the first category checked: vertical,
                        ' floor, roof, then ground.
                        If E_GiaStampati.Contains(item.Codice_Stru) Then Continue For

                        E_GiaStampati.Add(item.Codice_Stru)

                        Dim struttura = item


                        ' Collects all association rows of this zone, locale and code; each row is
                        ' one bridge of the same structure. For example, rows W1, W1, W2 in one
                        ' locale give two pages: W1 with two bridges and W2 with one.
                        Dim Lista_PT = AssociazioniPT.Strutture_Verticali_Opache.Where(Function(x) x.IDZona = ZR.Id And
                                                                                                   x.IDLocale = aSC.Id And
                                                                                                   x.Codice_Stru = item.Codice_Stru).ToList

                        ' The first row of a code stands for the structure itself; its U and area
                        ' feed the corrected U on the page.
                        Dim pathStruttura = StampaAssociazioneStruPT(ZR, item, Lista_PT, UI.Nome, aSC.Descrizione)
                        listaNomiStampe.Add(pathStruttura)
                    Next

                    'strutture orizzontali opache pavimento
                    For Each item As Archivi.clElementoStrutturaEAssociazione In
                            AssociazioniPT.Strutture_Orizzontali_Opache_Pavimento.Where(Function(x) x.IDZona = ZR.Id And
                                                                                            x.IDLocale = aSC.Id)

                        ' Floors follow the same selection, skipping codes already printed in this
                        ' locale.
                        If E_GiaStampati.Contains(item.Codice_Stru) Then Continue For

                        E_GiaStampati.Add(item.Codice_Stru)

                        Dim struttura = item
                        Dim Lista_PT = AssociazioniPT.Strutture_Orizzontali_Opache_Pavimento.Where(Function(x) x.IDZona = ZR.Id And
                                                                                                   x.IDLocale = aSC.Id And
                                                                                                   x.Codice_Stru = item.Codice_Stru).ToList

                        Dim pathStruttura = StampaAssociazioneStruPT(ZR, item, Lista_PT, UI.Nome, aSC.Descrizione)
                        listaNomiStampe.Add(pathStruttura)
                    Next

                    'strutture orizzontali opache copertura
                    For Each item As Archivi.clElementoStrutturaEAssociazione In
                        AssociazioniPT.Strutture_Orizzontali_Opache_Copertura.Where(Function(x) x.IDZona = ZR.Id And
                                                                                            x.IDLocale = aSC.Id)
                        ' Roofs follow the same selection.
                        If E_GiaStampati.Contains(item.Codice_Stru) Then Continue For

                        E_GiaStampati.Add(item.Codice_Stru)

                        Dim struttura = item
                        Dim Lista_PT = AssociazioniPT.Strutture_Orizzontali_Opache_Copertura.Where(Function(x) x.IDZona = ZR.Id And
                                                                                                   x.IDLocale = aSC.Id And
                                                                                                   x.Codice_Stru = item.Codice_Stru).ToList

                        Dim pathStruttura = StampaAssociazioneStruPT(ZR, item, Lista_PT, UI.Nome, aSC.Descrizione)
                        listaNomiStampe.Add(pathStruttura)
                    Next

                    'struttura vs terreno
                    For Each item As Archivi.clElementoStrutturaEAssociazione In
                        AssociazioniPT.Strutture_vs_Terreno.Where(Function(x) x.IDZona = ZR.Id And
                                                                          x.IDLocale = aSC.Id)

                        ' Structures against the ground follow the same selection.
                        If E_GiaStampati.Contains(item.Codice_Stru) Then Continue For

                        E_GiaStampati.Add(item.Codice_Stru)

                        Dim struttura = item
                        Dim Lista_PT = AssociazioniPT.Strutture_vs_Terreno.Where(Function(x) x.IDZona = ZR.Id And
                                                                                   x.IDLocale = aSC.Id And
                                                                                   x.Codice_Stru = item.Codice_Stru).ToList

                        Dim pathStruttura = StampaAssociazioneStruPT(ZR, item, Lista_PT, UI.Nome, aSC.Descrizione)
                        listaNomiStampe.Add(pathStruttura)
                    Next

                Next
            Next
        Next


        Dim documentoFinale As Syncfusion.DocIO.DLS.WordDocument = Nothing

        ' Pages are appended in creation order, and each page file is deleted once appended.
        ' Missing files are skipped.
        For Each nomeFileStampa As String In listaNomiStampe
            If IO.File.Exists(nomeFileStampa) Then
                Termolog.Strumenti.GestoreSyncfusion.AccodaFile(documentoFinale, nomeFileStampa, False)
                IO.File.Delete(nomeFileStampa)
            End If
        Next

        ' documentoFinale stays Nothing when no page was appended, which gives "".
        If Not IsNothing(documentoFinale) Then
            documentoFinale.Save(nomefile)
            documentoFinale.Close()
            Return nomefile
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Writes one page for a structure and its associated bridges, then returns the saved path. The
    ''' heading depends on the previous call through the *Prec fields, so calls must come in print
    ''' order.
    ''' </summary>
    Private Function StampaAssociazioneStruPT(ZR As Archivi.Edificio.clZonaRiscaldata_11300,
                                              strutturaCorrente As Archivi.clElementoStrutturaEAssociazione,
                                              listaPT As List(Of Archivi.clElementoStrutturaEAssociazione), nomeUI As String, nomeLocale As String) As String

        'seleziono il TEMPLATE dove inserire i dati
        Dim fileTemplate As String = Path.Combine(Termolog.Strumenti.Programma.Folder_Templates, String.Format("L10_Allegato_involucro_Ponti_Associati.doc"))
        ' The name depends on zone GUID, locale description, locale id and structure code, so two
        ' locali of one zone with the same description and code map to different files.
        Dim fileName As String = Path.Combine(foldertemp, Archivi.ClGlobal.pulisciStringa(("AssStruPT_" + ZR.GUID + "_" + nomeLocale + "_" + strutturaCorrente.IDLocale.ToString() + "_" + strutturaCorrente.Codice_Stru + ".doc"), "-"))
        ' Overwrites any page left with the same name by an earlier run.
        File.Copy(fileTemplate, fileName, True)
        'setto i dati
        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(fileName, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()
        Dim dictionary As New ArrayList()

        'sezione Nome edificioZONA
        Dim newDataSet As DataSet = New DataSet()
        newDataSet.Tables.Add("isolamento")
        newDataSet.Tables("isolamento").Columns.Add("NomeUI-NomeZona-NomeLocale", GetType(String))

        dictionary.Clear()
        Dim field As New DictionaryEntry("isolamento", String.Empty)
        dictionary.Add(field)

        ' The "unit - zone - locale" heading is printed only when one of the three differs from
        ' the previous page. A repeat gets a single space, so consecutive pages for the same
        ' locale share one heading. The previous values are updated in both cases.
        If nomeLocale = nomeLocPrec And ZR.Descrizione = nomeZRPrec And nomeUI = nomeUIPrec Then
            newDataSet.Tables("isolamento").Rows.Add(" ")

        Else
            newDataSet.Tables("isolamento").Rows.Add(nomeUI + " - " + ZR.Descrizione + " - " + nomeLocale)
        End If
        nomeLocPrec = nomeLocale
        nomeZRPrec = ZR.Descrizione
        nomeUIPrec = nomeUI

        doc.MailMerge.ExecuteNestedGroup(newDataSet, dictionary)

        'sezione TABELLA PT associati
        newDataSet = New DataSet()
        newDataSet.Tables.Add("Ponte_associazione")
        newDataSet.Tables("Ponte_associazione").Columns.Add("Ponte_codice", GetType(String))
        newDataSet.Tables("Ponte_associazione").Columns.Add("Nome_ponte", GetType(String))
        newDataSet.Tables("Ponte_associazione").Columns.Add("Ponte_trasm", GetType(String))
        newDataSet.Tables("Ponte_associazione").Columns.Add("Ponte_lunghezza", GetType(String))
        newDataSet.Tables("Ponte_associazione").Columns.Add("Ponte_psi_l", GetType(String))
        newDataSet.Tables("Ponte_associazione").Columns.Add("Ponte_Incremento", GetType(String))

        dictionary.Clear()
        field = New DictionaryEntry("Ponte_associazione", String.Empty)
        dictionary.Add(field)


        ' The sum of ψ·L over the listed bridges feeds the corrected U. Each row shows ψ, L and
        ' ψ·L, plus the influence percentage, or "-" when PercentualeInfluenza is -1.
        Dim Trasmittanza_PT As Single
        Dim Somma_PT As Single
        Somma_PT = 0

        For Each element As Archivi.clElementoStrutturaEAssociazione In listaPT

            newDataSet.Tables("Ponte_associazione").Rows.Add(element.Codice_PT, element.Descrizione_PT, element.Psi_PT.ToString("N3"), element.Lunghezza_PT.ToString("N1"), (element.Psi_PT * element.Lunghezza_PT).ToString("N3"), IIf(element.PercentualeInfluenza = -1, "-", element.PercentualeInfluenza.ToString("N1")))

            Somma_PT += element.Psi_PT * element.Lunghezza_PT
        Next

        ' U' = (U·A + Σψ·L) / A. For example, U 0.30 and A 20 with bridges ψ 0.10·L 5 and ψ 0.05·L
        ' 4 give Σ 0.70, so U' = (6.00 + 0.70) / 20 = 0.335. Area_Stru must not be zero.
        Trasmittanza_PT = (strutturaCorrente.U_strutt * strutturaCorrente.Area_Stru + Somma_PT) / strutturaCorrente.Area_Stru


        doc.MailMerge.ExecuteNestedGroup(newDataSet, dictionary)

        'sezione TABELLA STRUTTURE associate
        newDataSet = New DataSet()
        newDataSet.Tables.Add("Stru_Associazione")
        newDataSet.Tables("Stru_Associazione").Columns.Add("Stru_codice", GetType(String))
        newDataSet.Tables("Stru_Associazione").Columns.Add("NomeStru", GetType(String))
        newDataSet.Tables("Stru_Associazione").Columns.Add("Or_stru", GetType(String))
        newDataSet.Tables("Stru_Associazione").Columns.Add("Area_stru", GetType(String))
        newDataSet.Tables("Stru_Associazione").Columns.Add("Trasm_stru", GetType(String))
        newDataSet.Tables("Stru_Associazione").Columns.Add("Trasm_primo_stru", GetType(String))

        dictionary.Clear()
        field = New DictionaryEntry("Stru_Associazione", String.Empty)
        dictionary.Add(field)
        ' Single row: code, description, orientation, area (N1), U (N3) and U' with bridges (N3).
        newDataSet.Tables("Stru_Associazione").Rows.Add(strutturaCorrente.Codice_Stru, strutturaCorrente.Descrizione_Stru, strutturaCorrente.Orientamento_Stru, strutturaCorrente.Area_Stru.ToString("N1"), strutturaCorrente.U_strutt.ToString("N3"), Trasmittanza_PT.ToString("N3"))

        doc.MailMerge.ExecuteNestedGroup(newDataSet, dictionary)

        If Not IsNothing(doc) Then
            doc.Save(fileName)
            doc.Close()
            Return fileName
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' Sets verifiche_STRUTTURE (ByRef) to the verifications for GUID_Certificazione. Bonus
    ''' projects take them from the detrazioni instance, without using the GUID or the two
    ''' collections. Otherwise a new list is built for the whole building (centralised heating) or
    ''' for the unit, given the Btrx dictionaries of the zones passed in, and prepared. Errors are
    ''' passed over rather than raised.
    ''' </summary>
    Private Sub PreparaStrutturePerVerifica(ByRef verifiche_STRUTTURE As Archivi.ElencoStrutturePerVerifica, GUID_Certificazione As String, ZR As Archivi.Edificio.clCollezione_ZoneRiscaldate, ZNR As Archivi.Edificio.clCollezione_ZoneConfinanti)
        On Error Resume Next

        If ClGlobal.prog.SoloBonusFiscali OrElse ClGlobal.prog.SuperBonus Then
            ' The first call deserialises the detrazioni. When the field is already set, a new
            ' clIstanzaDetrazioni(True) replaces it.
            If clDetrazioni Is Nothing Then
                clDetrazioni = BonusFiscali.clIstanzaDetrazioni.DeSerialize("")
            Else
                clDetrazioni = New BonusFiscali.clIstanzaDetrazioni(True)
            End If

            If clDetrazioni Is Nothing Then
                verifiche_STRUTTURE = New Archivi.ElencoStrutturePerVerifica()
            Else
                verifiche_STRUTTURE = clDetrazioni.verifiche_STRUTTURE
            End If
        Else

            ' The initial UI value is overwritten by the If below.
            Dim inputCertificazione = Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                inputCertificazione = Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
            Else
                inputCertificazione = Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI
            End If
            verifiche_STRUTTURE = New Archivi.ElencoStrutturePerVerifica(inputCertificazione, GUID_Certificazione, Archivi.ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)

            'Rev. 695 Modifiche a stampa relazione e tabella tramite elenco naevlarix unico
            verifiche_STRUTTURE.StoCompilandoRelazioneIsolamento = True
            'fine Rev.696

            If ZR IsNot Nothing Then verifiche_STRUTTURE.DizionarioBtrx = ZR.GetBtrx("")
            If ZNR IsNot Nothing Then verifiche_STRUTTURE.DizionarioBtrxZNR = ZNR.GetBtrx()
            ' Runs only after both Btrx dictionaries, where available, have been assigned.
            verifiche_STRUTTURE.PreparaPerVerifica()
        End If
    End Sub

    ''' <summary>
    ''' Builds the fabric-loss charts for the whole building and exports three images to the temp
    ''' folder. Heat-loss coefficients are summed per structure category, per orientation and per
    ''' zone from each locale's dispersions. Nothing is exported when no zone collection is
    ''' available.
    ''' </summary>
    Private Sub generaGraficiFabbisognoInv()
        Dim chart As New Strumenti.Chart.ctrChartJS() With {.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_FABBISOGNO_INVOLUCRO.html")}
        chart.SvuotaGrafico()
        Dim strTotale As String = ""

        Dim coll_INVOLUCRO_ZoneRiscaldate_BTRX As Archivi.Edificio.clCollezione_ZoneRiscaldate

        ' SuperBonus projects read the reference-scenario envelope of the existing state from
        ' saved XML, with the certifier flag choosing the eighth constructor argument. Other
        ' projects compute the envelope.
        If p_prog.SuperBonus Then
            If p_prog.SuperBonusCertificatore Then
                'supercertificatore
                Dim c As New clSalvataggio_Involucro_2013(ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio.GUID, True, False, p_prog.SuperBonus_GUID_Scenario, False)
                c.CaricaDaXML()
                coll_INVOLUCRO_ZoneRiscaldate_BTRX = c.outINV_ZoneRiscaldate
            Else
                'superenduser
                Dim c As New clSalvataggio_Involucro_2013(ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, p_prog.SuperBonus_GUID_Scenario, False)
                c.CaricaDaXML()
                coll_INVOLUCRO_ZoneRiscaldate_BTRX = c.outINV_ZoneRiscaldate
            End If
        Else
            Dim clINV As clInvolucro = mdRisultati11300.CalcolaInvolucro(ClGlobal.edificio.GUID, ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
            coll_INVOLUCRO_ZoneRiscaldate_BTRX = clINV.ZoneRiscaldate_INV
        End If


        If coll_INVOLUCRO_ZoneRiscaldate_BTRX IsNot Nothing Then
            strTotale = ""
            ' Seven slots per series: 0 walls, 1 floors, 2 ceilings and roofs, 3 doors, 4 windows,
            ' 5 unassociated bridges, 6 structures against the ground. Slot 5 of the
            ' associated-bridge series is Nothing, since bridges have no child loop. Limite starts
            ' all Nothing; a slot becomes a number only when a dispersion with btrx > 0 adds to
            ' it.
            Dim dati As New Dictionary(Of String, List(Of Double?))
            dati.Add("Ponti termici associati", New List(Of Double?) From {0, 0, 0, 0, 0, Nothing, 0})
            dati.Add("Coefficiente H", New List(Of Double?) From {0, 0, 0, 0, 0, 0, 0})
            dati.Add("Limite", New List(Of Double?) From {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing})

            Dim listaH_Risc As New List(Of KeyValuePair(Of String, Double))
            Dim listaPercentualiDispersione As New Dictionary(Of String, List(Of Double))
            ' Four series over eight orientations, N to NW (index 0 to 7). New Double(7) {} gives
            ' eight zeros.
            listaPercentualiDispersione.Add("Pareti", New List(Of Double)(New Double(7) {}))
            listaPercentualiDispersione.Add("Serramenti", New List(Of Double)(New Double(7) {}))
            listaPercentualiDispersione.Add("Porte e cassonetti", New List(Of Double)(New Double(7) {}))
            listaPercentualiDispersione.Add("Ponti termici", New List(Of Double)(New Double(7) {}))

            For Each z As Archivi.Edificio.clZonaRiscaldata_11300 In coll_INVOLUCRO_ZoneRiscaldate_BTRX
                ' Zone total of H_Risc(0) over its locali, stored per zone in listaH_Risc.
                Dim H_Risc_ZoneRischaldate = 0.0R
                For Each s As Archivi.Edificio.clLocale_11300 In z.collLocali
                    H_Risc_ZoneRischaldate += s.outINV.H_Risc(0)

                    For Each disp As Archivi.Edificio.clDispersione_11300 In s.collDispersioni
                        ' Dispersions without a structure id are skipped.
                        If disp.IDStruttura = 0 Then Continue For
                        Dim idx_percentualiDispersione As Int16 = 0
                        ' Orientation index for the percentage series. Any other direction string
                        ' gives -1, so the dispersion still counts in dati but in no orientation.
                        Select Case disp.Direzione
                            Case "N"
                                idx_percentualiDispersione = 0
                            Case "NE"
                                idx_percentualiDispersione = 1
                            Case "E"
                                idx_percentualiDispersione = 2
                            Case "SE"
                                idx_percentualiDispersione = 3
                            Case "S"
                                idx_percentualiDispersione = 4
                            Case "SW"
                                idx_percentualiDispersione = 5
                            Case "W"
                                idx_percentualiDispersione = 6
                            Case "NW"
                                idx_percentualiDispersione = 7
                            Case Else
                                idx_percentualiDispersione = -1
                        End Select


                        ' The structure type text picks the category below, and Prop works out the
                        ' legal U limit for this dispersion's verso.
                        Dim strutt = p_prog.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                        Dim strTipologia = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(strutt)
                        Dim btrx = disp.OutINV.btrx_Risc_2013

                        Dim Prop = New Archivi.ULimiteStruttura(foldertemp)
                        Prop.Verso = Archivi.ClGlobal.VERSO_DaStringaAEnum(disp.Verso)
                        Prop.E_UnaStruttura_Relazione(p_prog, p_prog.DataDIA, "")

                        ' For each category, H_Risc(0) goes into the H slot. When btrx > 0,
                        ' AreaNetta × U limit goes into Limite (12 m² × 0.28 = 3.36). The H of
                        ' each bridge that PonteDellaStruttura links to the structure goes into
                        ' the associated-bridge slot and into the bridge orientation series, at
                        ' the structure's orientation.
                        Select Case strTipologia
                            Case "Parete"
                                If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Pareti")(idx_percentualiDispersione) += disp.OutINV.H_Risc(0)
                                dati("Coefficiente H")(0) += disp.OutINV.H_Risc(0)

                                Prop.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                                If btrx > 0 Then
                                    If dati("Limite")(0) Is Nothing Then dati("Limite")(0) = 0
                                    dati("Limite")(0) += disp.AreaNetta * Prop.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                'aggiunta figlio!
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) = False Then
                                    For Each figlio As Archivi.Edificio.clDispersione_11300 In s.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, figlio) Then
                                            If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Ponti termici")(idx_percentualiDispersione) += figlio.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(0) += figlio.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            ' Floors add no orientation share, only slot 1.
                            Case "Pavimento"
                                dati("Coefficiente H")(1) += disp.OutINV.H_Risc(0)

                                Prop.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                                If btrx > 0 Then
                                    If dati("Limite")(1) Is Nothing Then dati("Limite")(1) = 0
                                    dati("Limite")(1) += disp.AreaNetta * Prop.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                'aggiunta figlio!
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) = False Then
                                    For Each figlio As Archivi.Edificio.clDispersione_11300 In s.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, figlio) Then
                                            If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Ponti termici")(idx_percentualiDispersione) += figlio.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(1) += figlio.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            ' Ceilings and roofs share slot 2.
                            Case "Soffitto"
                                dati("Coefficiente H")(2) += disp.OutINV.H_Risc(0)

                                Prop.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                                If btrx > 0 Then
                                    If dati("Limite")(2) Is Nothing Then dati("Limite")(2) = 0
                                    dati("Limite")(2) += disp.AreaNetta * Prop.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                'aggiunta figlio!
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) = False Then
                                    For Each figlio As Archivi.Edificio.clDispersione_11300 In s.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, figlio) Then
                                            If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Ponti termici")(idx_percentualiDispersione) += figlio.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(2) += figlio.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If

                            Case "Copertura"
                                dati("Coefficiente H")(2) += disp.OutINV.H_Risc(0)

                                Prop.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                                If btrx > 0 Then
                                    If dati("Limite")(2) Is Nothing Then dati("Limite")(2) = 0
                                    dati("Limite")(2) += disp.AreaNetta * Prop.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                'aggiunta figlio!
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) = False Then
                                    For Each figlio As Archivi.Edificio.clDispersione_11300 In s.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, figlio) Then
                                            If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Ponti termici")(idx_percentualiDispersione) += figlio.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(2) += figlio.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            Case "Porta"
                                If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Porte e cassonetti")(idx_percentualiDispersione) += disp.OutINV.H_Risc(0)
                                dati("Coefficiente H")(3) += disp.OutINV.H_Risc(0)

                                Prop.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta
                                If btrx > 0 Then
                                    If dati("Limite")(3) Is Nothing Then dati("Limite")(3) = 0
                                    dati("Limite")(3) += disp.AreaNetta * Prop.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                'aggiunta figlio!
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) = False Then
                                    For Each figlio As Archivi.Edificio.clDispersione_11300 In s.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, figlio) Then
                                            If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Ponti termici")(idx_percentualiDispersione) += figlio.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(3) += figlio.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            ' Windows use the window limit and leave CategoriaStruttura unset.
                            Case "Serramento"
                                If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Serramenti")(idx_percentualiDispersione) += disp.OutINV.H_Risc(0)
                                dati("Coefficiente H")(4) += disp.OutINV.H_Risc(0)

                                If btrx > 0 Then
                                    If dati("Limite")(4) Is Nothing Then dati("Limite")(4) = 0
                                    dati("Limite")(4) += disp.AreaNetta * Prop.CalcolaULimite_Finestra(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                'aggiunta figlio!
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) = False Then
                                    For Each figlio As Archivi.Edificio.clDispersione_11300 In s.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, figlio) Then
                                            If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Ponti termici")(idx_percentualiDispersione) += figlio.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(4) += figlio.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If

                            ' Only bridges without an associated structure count here; linked
                            ' bridges enter through their structure's loop above.
                            Case "Ponte termico"
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then dati("Coefficiente H")(5) += disp.OutINV.H_Risc(0)

                            ' Structures against the ground use the floor category for their
                            ' limit.
                            Case "Stru. vs terreno"
                                dati("Coefficiente H")(6) += disp.OutINV.H_Risc(0)

                                Prop.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                                If btrx > 0 Then
                                    If dati("Limite")(6) Is Nothing Then dati("Limite")(6) = 0
                                    dati("Limite")(6) += disp.AreaNetta * Prop.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                'aggiunta figlio!
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) = False Then
                                    For Each figlio As Archivi.Edificio.clDispersione_11300 In s.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, figlio) Then
                                            If idx_percentualiDispersione >= 0 Then listaPercentualiDispersione("Ponti termici")(idx_percentualiDispersione) += figlio.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(6) += figlio.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                        End Select
                        Prop = Nothing
                    Next
                Next

                listaH_Risc.Add(New KeyValuePair(Of String, Double)(z.Descrizione, H_Risc_ZoneRischaldate))
            Next
            ' The chart label is "Intero edificio" whichever branch supplied the zones.
            strTotale = "Intero edificio"

            Dim strTemperatura = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Archivi.LimitiENormative.GETTesto_DaNomeXML(p_prog.Limiti), False)
            chart.SetGrafico_FabbisognoInvolucro(strTotale, strTemperatura, dati, listaH_Risc, listaPercentualiDispersione, True)

            ' The chart is loaded, then indices 1, 2 and 3 are exported one by one.
            ' stampaInvolucro reads CHART_FABBISOGNO_INVOLUCRO1 to 3.png from the temp folder
            ' right after this method returns.
            chart.CaricaGrafico(False, "", 0)
            chart.EsportaPhantom(1600, 0, 0, 1, "", False, False)
            chart.EsportaPhantom(1600, 0, 0, 2, "", False, False)
            chart.EsportaPhantom(1600, 0, 0, 3, "", False, False)


            ' The working collections are emptied once the chart has been exported.
            dati.Clear()
            dati = Nothing
            listaH_Risc.Clear()
            listaH_Risc = Nothing
            listaPercentualiDispersione.Clear()
            listaPercentualiDispersione = Nothing

        End If
    End Sub


End Class
