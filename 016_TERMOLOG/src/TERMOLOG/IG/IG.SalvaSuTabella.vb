Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Imports WW
Imports WW.Cad.Base
Imports WW.Cad.Collections
Imports WW.Cad.Drawing
Imports WW.Cad.IO
Imports TERMOLOG
Imports WW.Math
Imports WW.Math.Geometry
Imports WW.Drawing
Imports TERMOLOG.Strumenti
Imports devDept.Eyeshot
Imports System.Data.SqlServerCe
Imports System.IO
Imports DevComponents.DotNetBar.SuperGrid
Imports devDept.Serialization
Imports devDept.Geometry
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports DevComponents.DotNetBar

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

#Region "Query PRE Eyeshot"

#End Region

#Region "Query POST Eyeshot"

    ''' <summary>
    ''' nomeDB is copied into pnomeDB and used for every connection opened here; progressabar gets
    ''' one step per fixed phase plus one per level. analizzaTutto drives three things: the
    ''' five-step ProgressBarAnalisi, the skipping of zero-percentage bridge rows, and the
    ''' validation pass at the end.
    ''' </summary>
    Public Sub Dispersioni_SalvaSuTabella(ByVal nomeDB As String, ByVal TempProgetto As Single, ByVal progetto As clProgetto, ByVal progressabar As Windows.Forms.ToolStripProgressBar, analizzaTutto As Boolean)
        ' With this in force, any run-time error (a failed query, a missing dictionary key, a
        ' duplicate Add) makes execution continue at the next statement. Many dictionary Add calls
        ' below rely on this, so a duplicate key keeps the first value and the routine goes on.
        ' Err.Number is tested explicitly in only one place, around the association update near
        ' the end.
        On Error Resume Next
        ' Maps each library structure id to its GUIDStruttura; handed to generaQTO and
        ' generaQTOPorta, and when two entries share an id the first one wins because of the
        ' ContainsKey test.
        Dim dizioNomiStrutturePercAggettiTemp As New Dictionary(Of Integer, String)
        Dim log As Boolean
        Dim nomeFile As String
        Dim trovata As Boolean
        Dim trovataLocale As Boolean
        If Not IsNothing(clGlobal.prog) Then
            ' Both QTO dictionaries are replaced with empty ones here, before generaQTOEdificio
            ' and the per-structure generaQTO calls below can add to them, so quantities from an
            ' earlier run never mix with this one.
            clGlobal.prog.IstanzaProprieta.dizionarioQTO = New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Single)))
            clGlobal.prog.IstanzaProprieta.dizionarioQTOdisp = New Dictionary(Of String, Dictionary(Of Integer, Dictionary(Of String, Single)))
            ' gb_Strutture is indexed from 1 to gb_numStrutture, as are the other gb_ arrays read
            ' in this routine.
            For i As Integer = 1 To clGlobal.prog.IstanzaProprieta.gb_numStrutture
                If Not dizioNomiStrutturePercAggettiTemp.ContainsKey(clGlobal.prog.IstanzaProprieta.gb_Strutture(i).id) Then
                    dizioNomiStrutturePercAggettiTemp.Add(clGlobal.prog.IstanzaProprieta.gb_Strutture(i).id, clGlobal.prog.IstanzaProprieta.gb_Strutture(i).GUIDStruttura)
                End If
            Next

        End If

        ' Runs after the QTO dictionaries have been reset and before any row is written.
        generaQTOEdificio()

        If analizzaTutto Then
            ' Maximum 5 matches the five increments of ProgressBarAnalisi: after
            ' Dispersioni_SalvaPavimenti, after shading, after the zone update, after the level
            ' loop, and just before the bar is hidden at the end.
            ProgressBarAnalisi.Maximum = 5
            ProgressBarAnalisi.Value = 0
            ProgressBarAnalisi.Visible = True
            Application.DoEvents()
        End If

        ' Timing is recorded only when a file named log.txt already exists in the user folder; its
        ' presence switches on every timing write below.
        nomeFile = IO.Path.Combine(Programma.Folder_My(True), "log.txt")
        log = IO.File.Exists(nomeFile)

        'calcolo tempo dispersioni
        Dim st As New Stopwatch
        st.Reset()
        st.Start()
        Dim tempo_dispersioni As String = IO.Path.Combine(Programma.Folder_My(True), "timing_dispersioni.txt")
        If log Then
            ' The first write passes False and therefore overwrites the timing file; every later
            ' milestone appends the elapsed Stopwatch ticks with True.
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "INIZIO: " & st.ElapsedTicks.ToString() & vbCrLf, False)
        End If

        'pulizia avvertimenti
        pAvvertimenti = New Dictionary(Of String, Integer)
        ' pnomeDB must be set before the connections opened further down, which use it rather than
        ' the nomeDB parameter.
        pnomeDB = nomeDB


        ' Path of the shading log file handed to the three shading calculations in the structure
        ' loop.
        Dim cartellaTemp As String = IO.Path.Combine(pFolderTemp, "aggetti_log.txt")

        progressabar.Value = 0
        ' Seven fixed increments (three before the deletion, three after it and one after the
        ' level loop) plus one per level. With 3 levels the maximum is 10.
        progressabar.Maximum = 7 + pEdificio.Livelli.Count
        If Not progressabar.Owner Is Nothing Then
            ' Refreshing the owning strip makes the reset bar visible before the long work starts
            ' on the UI thread.
            progressabar.Owner.Refresh()
        End If
        Application.DoEvents()


        ' First calculation step; its log line is labelled Dispersioni_SincronizzaDB.
        Dispersioni_AggiornaTrasmittanzaESpessoriH1eH2()
        progressabar.Increment(1)
        Application.DoEvents()

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Dispersioni_SincronizzaDB: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        'imposta nuova associazione struttura
        Dispersioni_AssociaStruttureLocale()
        progressabar.Increment(1)
        Application.DoEvents()

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Calcolo_AssociaStruttureLocale: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If


        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            ' Escludi is cleared on every structure of every level before the floors are saved, so
            ' exclusions left by an earlier run cannot carry over.
            pEdificio.Livelli(i).Strutture.ForEach(Sub(p) p.Escludi = False)
        Next

        Dispersioni_SalvaPavimenti()


        If analizzaTutto = True Then
            ProgressBarAnalisi.Value += 1
            Application.DoEvents()

        End If

        ' pDizioSerre is rebuilt from the unheated zones whose TipoZNR is 1, keyed by name; a
        ' repeated name makes Add fail and the first entry is kept.
        pDizioSerre.Clear()
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
            If progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = 1 Then pDizioSerre.Add(progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).Nome, True)
        Next

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Inizio aggetti: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        progressabar.Increment(1)
        Application.DoEvents()

        If log Then
            ' Written immediately after the "Inizio aggetti" line, so the two timestamps differ
            ' only by the time the progress step took.
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Calcolo_aggetti: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        'imposto queste proprieta a false prima di aggiornarle
        ' e riaggiornare gli aggetti
        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            ' The dictionaries and the building point cloud are prepared once per level, before
            ' any shading is computed for that level's structures.
            pEdificio.Livelli(i).Strutture.CreaDizionari(pEdificio.AggettiAutomatici_CopertureAggettanti)
            pEdificio.GetNuvolaPuntiEdificio(i)
            For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1

                With pEdificio.Livelli(i).Strutture(j)

                    ' These flags are cleared on every structure before shading and saving.
                    ' Passata and GUIDLocale are later set again on the openings that get
                    ' processed.
                    .Passata = False
                    .VersoZNR = False
                    .TipoZNR = 0
                    .GUIDStrutturaAssociataFinestre = ""
                    ' trovataLocale becomes True as soon as any level holds a room; trovata
                    ' becomes True as soon as any level holds any structure. Both are read after
                    ' the old rows are deleted.
                    If .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE Then trovataLocale = True

                    trovata = True
                    ' Shading runs only when both the building-wide and the per-structure
                    ' AggettiAutomatici flags are set, in the order obstructions, horizontal
                    ' overhangs, left vertical fins.
                    If pEdificio.AggettiAutomatici AndAlso .AggettiAutomatici Then
                        pEdificio.CalcolaOstruzioni(pEdificio.Livelli(i).Strutture(j), cartellaTemp, i)
                        pEdificio.CalcolaAggettiOrizzontali(pEdificio.Livelli(i).Strutture(j), cartellaTemp, i)
                        pEdificio.CalcolaAggettiVerticali_Sinistri(pEdificio.Livelli(i).Strutture(j), cartellaTemp, i)
                    End If

                End With
            Next
        Next

        If analizzaTutto = True Then
            ProgressBarAnalisi.Value += 1
            Application.DoEvents()
        End If

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Fine aggetti: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If


        ' The previous graphic loss rows and solar gain rows are deleted inside one transaction,
        ' which is committed before the connection is closed.
        Dim connString As SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(connString, pnomeDB, True)
        Dim transaction As SqlCeTransaction = connString.BeginTransaction()

        Dim query_querysili3 As SqlCeCommand = connString.CreateCommand
        query_querysili3.Transaction = transaction


        clCollezioneDispersioni_11300.EliminaDispersioniGrafiche(query_querysili3)

        clCollezioneApportiSolari.EliminaApportiGrafici(query_querysili3)

        transaction.Commit()
        clHelperDBSqlCE.ChiudiDB(connString)

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Query cancellazione: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        ' With no structure on any level the routine stops here, after the old rows have already
        ' been deleted, without raising AggiornatoDatabase.
        If Not trovata Then
            If ProgressBarAnalisi.Visible Then

                ProgressBarAnalisi.Visible = False
            End If

            Exit Sub
        End If

        ' Structures exist but no room was drawn. The warning dialog appears only when
        ' avviso_dispersioni.txt is missing or empty, and its path is handed to frmAvviso. The
        ' routine then returns without writing any row.
        If Not trovataLocale And trovata Then

            Dim cartella As String = IO.Path.Combine(pFolderTemp, "avviso_dispersioni.txt")

            Dim testo As String = ""
            If IO.File.Exists(cartella) = True Then testo = IO.File.ReadAllText(cartella)

            If testo = "" Then
                Dim frm As New frmAvviso(My.Resources.Attenzione_non_hai_disegnato_i, cartella)
                frm.ShowDialog()
            End If

            If ProgressBarAnalisi.Visible Then

                ProgressBarAnalisi.Visible = False
            End If

            Exit Sub
        End If

        ' Orientation, room records and zone data are updated in this order before the per-level
        ' writes, which read Verso, Orientamento, idZona and idLocale from the structures.
        Dispersioni_RicavaOrientamento()
        progressabar.Increment(1)
        Application.DoEvents()

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Dispersioni_RicavaOrientamento: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        Dispersioni_SalvaLocali(nomeDB)

        progressabar.Increment(1)
        Application.DoEvents()

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Dispersioni_SalvaLocali: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        Dispersioni_Zona_AggiornaDati()

        progressabar.Increment(1)
        Application.DoEvents()

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Dispersioni_Zona_AggiornaDati: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        If analizzaTutto = True Then
            ProgressBarAnalisi.Value += 1
            Application.DoEvents()
        End If

        ' The connection is reopened for all the writes that follow and stays open until the group
        ' merge is finished.
        clHelperDBSqlCE.ApriConnessione(connString, pnomeDB, True)

        Dim dizio_Associazioni_Finestra As New Dictionary(Of String, String)
        'Ricavo le associazioni
        pListaAssFin = New List(Of E_STRUCT_ASS_FIN)
        pListaAssFinPonti = New List(Of E_STRUCT_ASS_FIN)
        ' Ordering by idfinestra and then tipostruttura keeps each window's associations together
        ' in the lists.
        query_querysili3.CommandText = "SELECT L,h,tipostruttura,idstruttura,idfinestra,deltah,DeltaHBar FROM Finestre_Associazioni ORDER BY idfinestra,tipostruttura"
        Dim resulta As SqlCeDataReader = query_querysili3.ExecuteReader()

        Dim DimensioneTemp As Single

        Dim L As Single
        Dim h As Single
        Dim perimetro As WW.Math.Geometry.Polygon2D
        Dim AREAFINESTRA As Single

        Do While resulta.Read

            Dim assFin As New E_STRUCT_ASS_FIN
            assFin.deltaH = resulta(5)
            assFin.deltaHBar = resulta(6)
            L = resulta(0)
            h = resulta(1)

            ' A single zero dimension is replaced by 1 so the product still carries the other one:
            ' L=0, h=2.5 becomes L=1, giving dimensione 2.5. When both are zero both stay zero.
            If L = 0 And h <> 0 Then L = 1
            If h = 0 And L <> 0 Then h = 1

            assFin.tipo = resulta(2)

            assFin.ids = resulta(3)


            assFin.idf = resulta(4)

            ' Bridge associations are linear, so h is set to 1 and dimensione holds the length
            ' alone. Other associations store the area L*h, for example 1.2*1.5 = 1.8.
            If assFin.tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                assFin.h = 1
                assFin.dimensione = L
                pListaAssFinPonti.Add(assFin)
            Else
                assFin.h = h
                assFin.dimensione = L * h
                pListaAssFin.Add(assFin)
            End If


        Loop
        resulta.Close()
        resulta = Nothing

        ' Running row id handed to every SalvaRiga call and increased after each row, starting at
        ' 10000. It grows across all levels and is never reset inside the routine.
        Dim contMAX_assoFinestra_id As Integer = 10000
        Dim contMAX_strut_id As Integer = 10000

        ' dizioPontiGUID maps each saved bridge or radiator row id to a structure GUID; the
        ' association rewrite after the level loop reads it back.
        dizioPontiGUID.Clear()

        Dim dBrowsActual As SqlCeDataReader = Nothing
        Dim datareaderGeneraQTO As SqlCeDataReader = Nothing
        ' Its keys are later looked up in dizioStruttureDB_I, so they must use the same
        ' "zona;locale;GUID" form built below.
        nuovodizionario.Clear()

        Dim GUID_struttura_parete As String = ""

        Dim listaFinestre As List(Of Struttura)
        listaFinestre = New List(Of Struttura)
        ' dizioStruttureDB maps a structure GUID to its first saved row id: positive for walls,
        ' windows and doors, negated for floors and ceilings. dizioStruttureDB_I holds one row id
        ' per room under the key idZona;idLocale;GUID. dizioGUIDstrutture records each saved
        ' GUID's GUIDStrutturaAssociata.
        Dim dizioStruttureDB As New Dictionary(Of String, Integer)
        Dim dizioStruttureDB_I As New Dictionary(Of String, Integer)
        Dim dizioGUIDstrutture As New Dictionary(Of String, String)
        ' In this template {1} is the row id while {0}, {2} and {3} are FLDm, epsilon and psi. In
        ' the Locali template {1} is the room id and the values are RAI, FLDm and Rm.
        Dim queryAggiornaFLDm As String = "UPDATE Dispersioni SET FLDm={0},epsilon={2},psi={3} WHERE id={1}"
        Dim queryAggiornaLocali As String = "UPDATE Locali SET RAI={0},FLDm={2},Rm={3} WHERE IDLocale={1}"

        Dim struttRif As Struttura

        Dim areaNet As Single

        ' Each level goes through these phases in order: room walls, room floors and ceilings with
        ' the FLDm/RAI update, room bridges and radiators, write-back of bridge lists, walls
        ' selected by negative IDZNR, floors under unheated-zone entries, bridges and radiators
        ' selected by negative IDZNR, and finally the count of exposed openings.
        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            Dim tabella As clProprietaProgetto.E_TIPO_STRUTTURA

            pEdificio.Livelli(i).Strutture.RicavaSemi(pSemeAssociazioniPA, pSemeAssociazioniSE, pSemeAssociazioniPV, pSemeAssociazioniPT)


            Dim areaStruttura As Single

            Dim areaRivestStruttura As Single

            Dim dislivello As Single

            ' himp is the level height used as wall height when DimensioniAuto is set, and as the
            ' default radiator height in both radiator passes.
            Dim himp As Single = Livelli_GetHimp(i, 0, 0)

            Dim listastrutture_ZR As List(Of Struttura) = New List(Of Struttura)


            ' Rooms (LOCALE) go to listastrutture_ZR. Every other structure is indexed by GUID in
            ' dizioNonPontiGUID, which later limits bridge associations to GUIDs that exist on
            ' this level.
            listastrutture_ZR.Clear()
            dizioNonPontiGUID.Clear()
            For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                With pEdificio.Livelli(i).Strutture(j)
                    If .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE Then
                        listastrutture_ZR.Add(pEdificio.Livelli(i).Strutture(j)) : Continue For
                    End If
                    dizioNonPontiGUID.Add(.GUID, j)
                End With
            Next

            listaFinestre.Clear()
            Dim listaPavimentiSoffittiFinestre As List(Of Struttura) = New List(Of Struttura)

            listaPavimentiSoffittiFinestre.Clear()

            ' DIZIO_FINESTRE maps a room's index in listastrutture_ZR to the openings found for it
            ' in both passes. It feeds the FLDm and RAI sums.
            Dim DIZIO_FINESTRE As Dictionary(Of Integer, List(Of Struttura)) = New Dictionary(Of Integer, List(Of Struttura))
            'aggiungo una finestra alla volta per vedere se l'area disperdente delle singole strutture è coerente con
            'la somma delle finestre,equivale ad analizzare LE FINESTRE DENTRO LE PARETI
            'PER OGNI STRUTTURA MADRE conto le finestre che ha dentro e le sottraggo l'area finestra della struttura madre

            Dim dizio_strinps As New Dictionary(Of String, Struttura)
            ' dizio_strinps maps a window GUID to the wall that hosts it, dizioPonti counts per
            ' room the structures that added to Rm, and dizioNomi keeps the original GUIDLocale of
            ' floor-type structures so it can be restored after the floor pass removes room GUIDs
            ' from it.
            Dim dizioPonti As New Dictionary(Of Integer, Integer)
            dizioPonti.Clear()
            Dim dizioNomi As New Dictionary(Of Integer, String)
            For ii As Integer = 0 To listastrutture_ZR.Count - 1

                ' The room's totals are cleared before the wall and floor passes add to them.
                listastrutture_ZR(ii).RAI = 0
                listastrutture_ZR(ii).Rm = 0
                listastrutture_ZR(ii).Rivestimento_Superficie = 0

                ' The room outline is passed to PercentualeRicopertura to get the share of each
                ' wall or floor that faces this room.
                perimetro = listastrutture_ZR(ii).Grafica.GetPoligono(0, 0, Nothing, False, False)
                For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                    struttRif = pEdificio.Livelli(i).Strutture(j)
                    'SI FILTRANO LE STRUTTURE DA CALCOLARE

                    If struttRif.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZONA_NON_RISCALDATA Or struttRif.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE Then Continue For

                    ' A structure with negative IDZNR is considered only when it is linked to this
                    ' room. Structures with IDZNR of zero or more pass this filter for every room.
                    If struttRif.IDZNR < 0 AndAlso Not struttRif.GUIDLocale.Contains(listastrutture_ZR(ii).GUID) Then Continue For

                    Select Case struttRif.Tipo
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_SENZA_PAVIMENTO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_SENZA_PAVIMENTO_ZR
                            ' A wall is saved once for each room whose GUID appears in its
                            ' GUIDLocale, so a wall shared by two rooms yields two rows.
                            If struttRif.GUIDLocale.Contains(listastrutture_ZR(ii).GUID) Then
                                AREAFINESTRA = 0
                                ' AREAFINESTRA sums the area of every hosted opening, using
                                ' AreaFinestra for non-rectangular ones and H*Lunghezza otherwise
                                ' (1.2 by 1.5 gives 1.8). For FINESTRA openings it also adds the
                                ' value returned by Dispersioni_AggiungiAssociazioniFinestra. The
                                ' total is passed to the wall row.
                                listaFinestre = pEdificio.Livelli(i).Strutture.GetFinestre(struttRif.GUID, True)

                                For kk As Integer = 0 To listaFinestre.Count - 1
                                    If listaFinestre(kk).FinestraNonRettangolare Then
                                        AREAFINESTRA += listaFinestre(kk).AreaFinestra
                                    Else
                                        AREAFINESTRA += listaFinestre(kk).H * listaFinestre(kk).Lunghezza
                                    End If

                                    If listaFinestre(kk).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA Then
                                        AREAFINESTRA += Dispersioni_AggiungiAssociazioniFinestra(listaFinestre(kk).idDb, listaFinestre(kk).Nome, contMAX_assoFinestra_id, struttRif, query_querysili3, connString, listaFinestre(kk).Proprietà.GliAggetti, False, False)
                                    End If

                                    Dim strettura = progettoCorrente.IstanzaProprieta.GetStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, listaFinestre(kk).idDb, False)

                                    listaFinestre(kk).Passata = True
                                    listaFinestre(kk).GUIDLocale = listastrutture_ZR(ii).GUID


                                    ' psi and epsilon start at 1 so the provisional FLDm product
                                    ' below is not altered; the second pass recomputes them
                                    ' through Dispersioni_SalvaSuTabella_CalcolaPsiEpsilon.
                                    listaFinestre(kk).Rivestimento_psi = 1
                                    listaFinestre(kk).Rivestimento_epsilon = 1


                                    ' Glass area, transmittance, glass-times-transmittance and
                                    ' frame-plus-glass surface are copied from the library window
                                    ' only when it is found. Otherwise the values from earlier
                                    ' runs remain on the structure.
                                    If strettura IsNot Nothing Then
                                        listaFinestre(kk).Rivestimento_Avetro = strettura.Ag

                                        listaFinestre(kk).Rivestimento_T = strettura.trasmtau

                                        listaFinestre(kk).FLDm = strettura.Ag * strettura.trasmtau

                                        listaFinestre(kk).Rivestimento_Superficie = strettura.Af + strettura.Ag


                                    End If


                                    If Not DIZIO_FINESTRE.ContainsKey(ii) Then DIZIO_FINESTRE.Add(ii, New List(Of Struttura))

                                    ' Records the hosting wall for the psi/epsilon step. If the
                                    ' same window is met again for a second room, Add fails and
                                    ' the first wall is kept.
                                    dizio_strinps.Add(listaFinestre(kk).GUID, struttRif)
                                    DIZIO_FINESTRE(ii).Add(listaFinestre(kk))

                                Next


                                ' H is recomputed only in the non-IFC branch; a wall with an IFC
                                ' polygon leaves this pass with H = 0.
                                struttRif.H = 0

                                If struttRif.Grafica.PoligonoIFC Is Nothing OrElse struttRif.Grafica.PoligonoIFC.Count = 0 Then
                                    Dim h_parete As Single
                                    Dim l_parete As Single
                                    ' Gross area = length * (height - HSotto), plus a triangle
                                    ' when HSotto and HSotto2 differ by more than 0.01. Example:
                                    ' l=4, H1=H2=2.7, HSotto=0.3, HSotto2=0.1, DimensioniAuto off
                                    ' gives h=3.0, area 4*2.7 = 10.8, plus 0.2*4/2 = 0.4, total
                                    ' 11.2. IIf evaluates both of its arguments.
                                    h_parete = IIf(Not struttRif.DimensioniAuto, struttRif.HSotto + (struttRif.H1 + struttRif.H2) / 2, himp)
                                    l_parete = IIf(struttRif.MisuraManuale, struttRif.ValoreManualeUtente, struttRif.Grafica.Lunghezza)
                                    areaStruttura = l_parete * (h_parete - struttRif.HSotto)
                                    If System.Math.Abs(struttRif.HSotto - struttRif.HSotto2) > 0.01 Then
                                        areaStruttura += (struttRif.HSotto - struttRif.HSotto2) * l_parete / 2
                                    End If

                                    ' Average clear height: with the example above, 3.0 -
                                    ' (0.3+0.1)/2 = 2.8.
                                    struttRif.H = h_parete - (struttRif.HSotto + struttRif.HSotto2) / 2

                                    Dim h_parete_Net As Single
                                    Dim l_parete_Net As Single
                                    ' The net area repeats the gross formula with the net heights
                                    ' H1Netta/H2Netta, the level's hNetta, and the net lengths
                                    ' L_A_Netta or LunghezzaNetta.
                                    h_parete_Net = IIf(Not struttRif.DimensioniAuto, struttRif.HSotto + (struttRif.H1Netta + struttRif.H2Netta) / 2, pEdificio.Livelli(i).hNetta)
                                    l_parete_Net = IIf(struttRif.MisuraManuale, struttRif.L_A_Netta, struttRif.Grafica.LunghezzaNetta)
                                    areaNet = l_parete_Net * (h_parete_Net - struttRif.HSotto)
                                    If System.Math.Abs(struttRif.HSotto - struttRif.HSotto2) > 0.01 Then
                                        areaNet += (struttRif.HSotto - struttRif.HSotto2) * l_parete_Net / 2
                                    End If

                                    struttRif.Hnetta = h_parete_Net - (struttRif.HSotto + struttRif.HSotto2) / 2

                                Else
                                    ' When the wall has an IFC polygon, its area is used for both
                                    ' the gross and the net value.
                                    areaStruttura = struttRif.Grafica.getAreaIFC
                                    areaNet = areaStruttura
                                End If

                                ' DimensioneTemp keeps the gross wall area so the opening total
                                ' can be subtracted from it after the openings are saved.
                                DimensioneTemp = areaStruttura
                                areaRivestStruttura = areaNet

                                ' The wall's coverage surface is its net area times the share
                                ' facing this room. The room adds the same surface, and the wall's
                                ' reflectance is added to Rm; dizioPonti counts the contribution
                                ' so Rm can later be averaged.
                                struttRif.Rivestimento_Superficie = areaNet * struttRif.Grafica.PercentualeRicopertura(perimetro)
                                listastrutture_ZR(ii).Rm += struttRif.Rivestimento_Riflettanza
                                listastrutture_ZR(ii).Rivestimento_Superficie += areaNet * struttRif.Grafica.PercentualeRicopertura(perimetro)
                                If Not dizioPonti.ContainsKey(ii) Then
                                    dizioPonti.Add(ii, 1)
                                Else
                                    dizioPonti(ii) += 1
                                End If
                                ' idZona holds the room's idLocale and idlocal holds its idZona.
                                ' Passed in this order, SalvaRiga gets the room's idZona first and
                                ' idLocale second, the same order as the floor call further down.
                                ' The dizioStruttureDB_I key uses the same order.
                                Dim idZona As Integer = listastrutture_ZR(ii).idLocale
                                Dim idlocal As Integer = listastrutture_ZR(ii).idZona

                                tabella = Dispersioni_FromTabellaToTipo(struttRif.TabellaDB.ToLower)

                                Dim id_RIGA_TEMP As Integer = contMAX_assoFinestra_id

                                Dim iNewRow As Integer = 0

                                ' The return value is used as the new row's id; 0 is treated as
                                ' "no row", and then the wall's openings are not saved.
                                iNewRow = Dispersioni_SalvaRiga(query_querysili3, connString, idlocal, idZona, contMAX_assoFinestra_id, struttRif.Nome, struttRif.idDb, areaStruttura, struttRif.U, struttRif.Verso, struttRif.Orientamento, "-1", tabella, struttRif.TabellaDB, struttRif, False, AREAFINESTRA, False, 0, 0, 0, areaRivestStruttura, struttRif.Rivestimento_Superficie)

                                generaQTO(struttRif, dizioNomiStrutturePercAggettiTemp, areaStruttura, areaRivestStruttura, AREAFINESTRA, listaFinestre, iNewRow)

                                ' Only the first room that saves a shared wall fixes its id in
                                ' dizioStruttureDB. dizioStruttureDB_I keeps one entry per room
                                ' for the same wall.
                                If Not dizioStruttureDB.ContainsKey(struttRif.GUID) Then
                                    dizioStruttureDB.Add(struttRif.GUID, iNewRow)
                                    dizioGUIDstrutture.Add(struttRif.GUID, struttRif.GUIDStrutturaAssociata)
                                End If

                                dizioStruttureDB_I.Add(idlocal & ";" & idZona & ";" & struttRif.GUID, iNewRow)
                                If log Then
                                    My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva parete: " & st.ElapsedTicks.ToString() & ": " & struttRif.Nome & vbCrLf, True)
                                End If


                                ' After the wall row, each opening gets its own row with the next
                                ' counter value. AREAFINESTRA is rebuilt from the opening areas
                                ' plus the association values, now with the last flag set to True.
                                If iNewRow <> 0 Then
                                    contMAX_assoFinestra_id += 1
                                    AREAFINESTRA = 0
                                    For j2 As Integer = 0 To listaFinestre.Count - 1


                                        If listaFinestre(j2).FinestraNonRettangolare Then
                                            areaStruttura = listaFinestre(j2).AreaFinestra
                                        Else
                                            areaStruttura = listaFinestre(j2).H * listaFinestre(j2).Lunghezza
                                        End If
                                        AREAFINESTRA = AREAFINESTRA + areaStruttura

                                        ' FINESTRA openings are saved with the FINESTRA table type
                                        ' and get their association rows. Every other opening is
                                        ' treated as a door: the KZ table maps to CASSONETTO and
                                        ' all other tables to the literal type 10.
                                        If listaFinestre(j2).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA Then

                                            iNewRow = Dispersioni_SalvaRiga(query_querysili3, connString, idlocal, idZona, contMAX_assoFinestra_id, listaFinestre(j2).Nome, listaFinestre(j2).idDb, areaStruttura, listaFinestre(j2).U, struttRif.Verso, struttRif.Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, struttRif.TabellaDB, listaFinestre(j2), True, 0, False, 0, 0, 0, areaStruttura, areaStruttura)

                                            generaQTOFinestra(struttRif, listaFinestre(j2), iNewRow)

                                            dizioStruttureDB.Add(listaFinestre(j2).GUID, iNewRow)
                                            dizioGUIDstrutture.Add(listaFinestre(j2).GUID, listaFinestre(j2).GUIDStrutturaAssociata)

                                            If log Then
                                                My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva parete finestra: " & st.ElapsedTicks.ToString() & vbCrLf, True)
                                            End If

                                            AREAFINESTRA = AREAFINESTRA + Dispersioni_AggiungiAssociazioniFinestra(listaFinestre(j2).idDb, listaFinestre(j2).Nome, contMAX_assoFinestra_id, struttRif, query_querysili3, connString, listaFinestre(j2).Proprietà.GliAggetti, False, True)

                                            If log Then
                                                My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva parete associazione: " & st.ElapsedTicks.ToString() & vbCrLf, True)
                                            End If

                                        Else
                                            'porta
                                            If listaFinestre(j2).TabellaDB.ToLower = "kz" Then
                                                iNewRow = Dispersioni_SalvaRiga(query_querysili3, connString, idlocal, idZona, contMAX_assoFinestra_id, listaFinestre(j2).Nome, listaFinestre(j2).idDb, areaStruttura, listaFinestre(j2).U, struttRif.Verso, struttRif.Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO, struttRif.TabellaDB, listaFinestre(j2), True, 0, False, 0, 0, 0, areaStruttura, areaStruttura)
                                            Else
                                                iNewRow = Dispersioni_SalvaRiga(query_querysili3, connString, idlocal, idZona, contMAX_assoFinestra_id, listaFinestre(j2).Nome, listaFinestre(j2).idDb, areaStruttura, listaFinestre(j2).U, struttRif.Verso, struttRif.Orientamento, "-1", 10, struttRif.TabellaDB, listaFinestre(j2), True, 0, False, 0, 0, 0, areaStruttura, areaStruttura)
                                            End If

                                            generaQTOPorta(struttRif, dizioNomiStrutturePercAggettiTemp, listaFinestre(j2), iNewRow)

                                            dizioStruttureDB.Add(listaFinestre(j2).GUID, iNewRow)
                                            dizioGUIDstrutture.Add(listaFinestre(j2).GUID, listaFinestre(j2).GUIDStrutturaAssociata)

                                            If log Then
                                                My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva parete non finestra: " & st.ElapsedTicks.ToString() & vbCrLf, True)
                                            End If
                                        End If
                                        contMAX_assoFinestra_id += 1
                                    Next

                                    ' When the openings' total is larger than the wall's gross
                                    ' area, a warning is added. Example: a wall of 11.2 with 12.0
                                    ' of openings gives -0.8. The fields after the message are
                                    ' pipe-separated: Codice, Nome, Tipo number, GUID, level name
                                    ' and level index; every warning in this routine uses the same
                                    ' layout.
                                    If Not AREAFINESTRA = 0 Then
                                        DimensioneTemp -= AREAFINESTRA
                                        If DimensioneTemp < 0 Then
                                            Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_un_area_disper & "|" & pEdificio.Livelli(i).Strutture(j).Codice & "|" & pEdificio.Livelli(i).Strutture(j).Nome & "|" & CInt(pEdificio.Livelli(i).Strutture(j).Tipo).ToString & "|" & pEdificio.Livelli(i).Strutture(j).GUID & "|" & pEdificio.Livelli(i).Nome & "|" & i.ToString, i)
                                        End If
                                    End If

                                End If

                                If log Then
                                    My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva parete end: " & st.ElapsedTicks.ToString() & vbCrLf, True)
                                End If

                            End If

                        ' Structures with these numeric Tipo values are collected once per level
                        ' for the second pass, which sizes them with
                        ' Dispersioni_CalcolaAreaPavimentoSoffitto. Their original GUIDLocale is
                        ' kept in dizioNomi.
                        Case 0, 1, 10, 15, 20
                            If Not listaPavimentiSoffittiFinestre.Contains(struttRif) Then listaPavimentiSoffittiFinestre.Add(struttRif)

                            If Not dizioNomi.ContainsKey(j) Then dizioNomi.Add(j, struttRif.GUIDLocale)
                        Case Else
                    End Select

                Next
                ' Provisional FLDm for each window of an occupied room: T * Superficie * psi *
                ' epsilon / (room surface * (1 - Rm)), with Rm still the unaveraged sum. The
                ' second pass sets the room's FLDm back to 0 and recomputes every window. A zero
                ' denominator gives Infinity or NaN in floating point rather than an exception.
                If listastrutture_ZR(ii).LocaleOccupatoRegolarmente AndAlso DIZIO_FINESTRE.ContainsKey(ii) Then
                    For r As Integer = 0 To DIZIO_FINESTRE(ii).Count - 1
                        With DIZIO_FINESTRE(ii)(r)
                            .FLDm = .Rivestimento_T
                            .FLDm *= .Rivestimento_Superficie
                            .FLDm *= .Rivestimento_psi
                            .FLDm *= .Rivestimento_epsilon
                            .FLDm /= (listastrutture_ZR(ii).Rivestimento_Superficie * (1 - listastrutture_ZR(ii).Rm))



                            listastrutture_ZR(ii).FLDm += .FLDm
                        End With


                    Next
                End If

            Next


            ' Second pass per room: each collected floor-type structure linked to the room is
            ' sized, saved together with its openings, and added to the room's surface and Rm.
            For ii As Integer = 0 To listastrutture_ZR.Count - 1
                struttRif = listastrutture_ZR(ii)
                With listastrutture_ZR(ii)

                    For j As Integer = 0 To listaPavimentiSoffittiFinestre.Count - 1

                        With listaPavimentiSoffittiFinestre(j)
                            AREAFINESTRA = 0
                            ' This overload of GetFinestre also receives the room outline; only
                            ' openings of type FINESTRA_PAVIMENTO get association rows here.
                            listaFinestre = pEdificio.Livelli(i).Strutture.GetFinestre(.GUID, listastrutture_ZR(ii).Grafica.GetPoligono(0, 0, Nothing, False, False), True)

                            For kk As Integer = 0 To listaFinestre.Count - 1
                                If listaFinestre(kk).FinestraNonRettangolare Then
                                    AREAFINESTRA += listaFinestre(kk).AreaFinestra
                                Else
                                    AREAFINESTRA += listaFinestre(kk).H * listaFinestre(kk).Lunghezza
                                End If

                                If listaFinestre(kk).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_PAVIMENTO Then
                                    AREAFINESTRA += Dispersioni_AggiungiAssociazioniFinestra(listaFinestre(kk).idDb, listaFinestre(kk).Nome, contMAX_assoFinestra_id, listaPavimentiSoffittiFinestre(j), query_querysili3, connString, listaFinestre(kk).Proprietà.GliAggetti, False, False)

                                End If

                                listaFinestre(kk).Passata = True
                                listaFinestre(kk).GUIDLocale = listaPavimentiSoffittiFinestre(j).GUIDLocale


                                Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.GetStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, listaFinestre(kk).idDb, False)


                                ' The same library values as in the wall pass are copied onto the
                                ' openings, here without a test for a missing library entry.
                                listaFinestre(kk).Rivestimento_psi = 1
                                listaFinestre(kk).Rivestimento_epsilon = 1


                                listaFinestre(kk).Rivestimento_Avetro = str.Ag

                                listaFinestre(kk).Rivestimento_T = str.trasmtau

                                listaFinestre(kk).Rivestimento_Superficie = str.Af + str.Ag

                                listaFinestre(kk).FLDm = str.Ag * str.trasmtau

                                If Not DIZIO_FINESTRE.ContainsKey(ii) Then DIZIO_FINESTRE.Add(ii, New List(Of Struttura))

                                DIZIO_FINESTRE(ii).Add(listaFinestre(kk))
                            Next

                            areaStruttura = 0
                            areaNet = 0

                            ' A manual value replaces the computed area. areaNet was just set to 0
                            ' and only Dispersioni_CalcolaAreaPavimentoSoffitto supplies a value,
                            ' so a manual entry writes a coverage surface of 0.
                            If .MisuraManuale Then
                                areaStruttura = .ValoreManualeUtente
                            Else
                                areaStruttura = Dispersioni_CalcolaAreaPavimentoSoffitto(listastrutture_ZR(ii).GUID, listaPavimentiSoffittiFinestre(j), i, areaNet)
                            End If

                            ' A floor is saved for a room only when it has a positive area and
                            ' still lists that room's GUID.
                            If areaStruttura > 0 And .GUIDLocale.Contains(listastrutture_ZR(ii).GUID) Then

                                ' While the row is saved, GUIDStrutturaAssociata is narrowed to
                                ' the linked structures that share this room's idLocale, each
                                ' followed by "|"; the original string is put back after the
                                ' openings are saved.
                                Dim straOrig As String = .GUIDStrutturaAssociata
                                If straOrig <> "" Then
                                    Dim affett As String = ""

                                    Dim elenco_GUID_linkati As String() = straOrig.Split("|"c)

                                    For tt As Integer = 0 To elenco_GUID_linkati.Length - 1
                                        If pEdificio.Livelli(i).Strutture(pEdificio.Livelli(i).Strutture.DizionarioGUID_TO_INDEX(elenco_GUID_linkati(tt))).idLocale = listastrutture_ZR(ii).idLocale Then
                                            affett &= elenco_GUID_linkati(tt)
                                            affett &= "|"
                                        End If

                                    Next
                                    .GUIDStrutturaAssociata = affett
                                End If

                                ' The floor's net area counts in full toward the room's coverage
                                ' surface, with no PercentualeRicopertura factor as applied to
                                ' walls.
                                .Rivestimento_Superficie = areaNet
                                listastrutture_ZR(ii).Rm += .Rivestimento_Riflettanza
                                listastrutture_ZR(ii).Rivestimento_Superficie += areaNet

                                If Not dizioPonti.ContainsKey(ii) Then
                                    dizioPonti.Add(ii, 1)
                                Else
                                    dizioPonti(ii) += 1
                                End If

                                tabella = Dispersioni_FromTabellaToTipo(.TabellaDB.ToLower)

                                Dim iNewRow As Integer = 0

                                ' This room's GUID is removed from GUIDLocale so the floor is not
                                ' matched again by the same room; dizioNomi puts the original
                                ' value back after the room loop.
                                .GUIDLocale = .GUIDLocale.Replace(listastrutture_ZR(ii).GUID, "")
                                Dim Newriga As Integer = contMAX_assoFinestra_id
                                ' Argument order here is the room's idZona, then idLocale,
                                ' matching the wall call above.
                                iNewRow = Dispersioni_SalvaRiga(query_querysili3, connString, listastrutture_ZR(ii).idZona, listastrutture_ZR(ii).idLocale, contMAX_assoFinestra_id, .Nome, .idDb, areaStruttura, .U, .Verso, .Orientamento, "-1", tabella, .TabellaDB, listaPavimentiSoffittiFinestre(j), False, AREAFINESTRA, False, 0, 0, 0, areaNet, areaNet)

                                generaQTO(listaPavimentiSoffittiFinestre(j), dizioNomiStrutturePercAggettiTemp, areaStruttura, areaNet, AREAFINESTRA, listaFinestre, iNewRow)


                                If Not dizioStruttureDB.ContainsKey(.GUID) Then
                                    ' A negated row id marks floors and ceilings. The bridge pass
                                    ' uses the sign to fetch the room-specific row from
                                    ' dizioStruttureDB_I instead.
                                    dizioStruttureDB.Add(.GUID, -iNewRow)
                                    dizioGUIDstrutture.Add(.GUID, .GUIDStrutturaAssociata)
                                End If

                                dizioStruttureDB_I.Add(listastrutture_ZR(ii).idZona & ";" & listastrutture_ZR(ii).idLocale & ";" & .GUID, iNewRow)

                                If log Then
                                    My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva pav: " & st.ElapsedTicks.ToString() & ": " & listastrutture_ZR(ii).Nome & vbCrLf, True)
                                End If


                                ' Openings of the floor are saved only when the floor row was
                                ' created; each opening uses the next counter value.
                                If iNewRow <> 0 Then

                                    contMAX_assoFinestra_id += 1

                                    AREAFINESTRA = 0
                                    'aggiungo riga qui finestre della parete
                                    For j2 As Integer = 0 To listaFinestre.Count - 1
                                        If listaFinestre(j2).FinestraNonRettangolare Then
                                            areaStruttura = listaFinestre(j2).AreaFinestra
                                        Else
                                            areaStruttura = listaFinestre(j2).H * listaFinestre(j2).Lunghezza
                                        End If

                                        If listaFinestre(j2).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_PAVIMENTO Then

                                            iNewRow = Dispersioni_SalvaRiga(query_querysili3, connString, listastrutture_ZR(ii).idZona, listastrutture_ZR(ii).idLocale, contMAX_assoFinestra_id, listaFinestre(j2).Nome, listaFinestre(j2).idDb, areaStruttura, listaFinestre(j2).U, .Verso, .Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, .TabellaDB, listaFinestre(j2), True, 0, False, 0, 0, 0, areaStruttura, areaStruttura)

                                            generaQTOFinestra(listaPavimentiSoffittiFinestre(j), listaFinestre(j2), iNewRow)


                                            dizioStruttureDB.Add(listaFinestre(j2).GUID, iNewRow)
                                            dizioGUIDstrutture.Add(listaFinestre(j2).GUID, listaFinestre(j2).GUIDStrutturaAssociata)

                                            ' The floor's zone and room ids are set to the room's
                                            ' while Dispersioni_AggiungiAssociazioniFinestra runs,
                                            ' then put back, so the association rows carry this
                                            ' room's ids.
                                            Dim idZonatemp As Integer
                                            Dim idLocaltemp As Integer

                                            idZonatemp = .idZona
                                            idLocaltemp = .idLocale

                                            .idZona = listastrutture_ZR(ii).idZona

                                            .idLocale = listastrutture_ZR(ii).idLocale

                                            AREAFINESTRA += Dispersioni_AggiungiAssociazioniFinestra(listaFinestre(j2).idDb, listaFinestre(j2).Nome, contMAX_assoFinestra_id, listaPavimentiSoffittiFinestre(j), query_querysili3, connString, listaFinestre(j2).Proprietà.GliAggetti, False, True)

                                            .idZona = idZonatemp

                                            .idLocale = idLocaltemp

                                            ' Unlike the wall pass, only FINESTRA_PAVIMENTO
                                            ' openings add their area here, after their
                                            ' association value.
                                            AREAFINESTRA += areaStruttura
                                        End If

                                        contMAX_assoFinestra_id += 1

                                    Next

                                End If


                                .GUIDStrutturaAssociata = straOrig


                                If log Then
                                    My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva pav end: " & st.ElapsedTicks.ToString() & vbCrLf, True)
                                End If

                            End If
                        End With

                    Next

                    ' Only regularly occupied rooms get the averaged Rm, the recomputed FLDm and
                    ' RAI. Example for Rm: three contributions of 0.7, 0.5 and 0.3 sum to 1.5 and
                    ' average to 0.5.
                    If listastrutture_ZR(ii).LocaleOccupatoRegolarmente Then

                        If dizioPonti.ContainsKey(ii) AndAlso dizioPonti(ii) > 0 Then listastrutture_ZR(ii).Rm /= dizioPonti(ii)

                        listastrutture_ZR(ii).FLDm = 0

                        If DIZIO_FINESTRE.ContainsKey(ii) Then


                            For r As Integer = 0 To DIZIO_FINESTRE(ii).Count - 1
                                ' Openings that never got a row (missing from dizioStruttureDB)
                                ' add nothing to FLDm or RAI.
                                If Not dizioStruttureDB.ContainsKey(DIZIO_FINESTRE(ii)(r).GUID) Then Continue For

                                Dim AreaMuro_Psi As Double = 0
                                Dim myEpsilon As Double = 0

                                ' Openings flagged EscludiSole skip FLDm entirely, but they still
                                ' count toward RAI below.
                                If Not DIZIO_FINESTRE(ii)(r).Proprietà.EscludiSole Then

                                    Dim strutturaMadre As Struttura

                                    If dizio_strinps.ContainsKey(DIZIO_FINESTRE(ii)(r).GUID) Then
                                        strutturaMadre = dizio_strinps(DIZIO_FINESTRE(ii)(r).GUID)
                                    Else
                                        strutturaMadre = Nothing
                                    End If


                                    ' The hosting wall from dizio_strinps, or Nothing for floor
                                    ' openings, is passed together with psi and epsilon.
                                    ' AreaMuro_Psi and myEpsilon start at 0 and are read after
                                    ' this call for the RAI sill correction.
                                    Dispersioni_SalvaSuTabella_CalcolaPsiEpsilon(DIZIO_FINESTRE(ii)(r), strutturaMadre, DIZIO_FINESTRE(ii)(r).Rivestimento_psi, DIZIO_FINESTRE(ii)(r).Rivestimento_epsilon, AreaMuro_Psi, myEpsilon)

                                    ' Final FLDm uses glass area instead of the full surface used
                                    ' in the first pass. Example: T=0.6, Avetro=1.5, psi=epsilon=1
                                    ' gives 0.9; room surface 60 with Rm 0.5 gives a denominator
                                    ' of 30, so FLDm = 0.03.
                                    DIZIO_FINESTRE(ii)(r).FLDm = DIZIO_FINESTRE(ii)(r).Rivestimento_T
                                    DIZIO_FINESTRE(ii)(r).FLDm *= DIZIO_FINESTRE(ii)(r).Rivestimento_Avetro
                                    DIZIO_FINESTRE(ii)(r).FLDm *= DIZIO_FINESTRE(ii)(r).Rivestimento_psi
                                    DIZIO_FINESTRE(ii)(r).FLDm *= DIZIO_FINESTRE(ii)(r).Rivestimento_epsilon
                                    DIZIO_FINESTRE(ii)(r).FLDm /= (listastrutture_ZR(ii).Rivestimento_Superficie * (1 - listastrutture_ZR(ii).Rm))


                                    ' Str formats numbers with a period as decimal separator
                                    ' whatever the culture; the row id is made positive with Abs
                                    ' because floors are stored negated.
                                    Dim query As String = String.Format(queryAggiornaFLDm, Str(DIZIO_FINESTRE(ii)(r).FLDm), System.Math.Abs(dizioStruttureDB(DIZIO_FINESTRE(ii)(r).GUID)).ToString, Str(DIZIO_FINESTRE(ii)(r).Rivestimento_epsilon), Str(DIZIO_FINESTRE(ii)(r).Rivestimento_psi))
                                    query_querysili3.CommandText = query
                                    query_querysili3.ExecuteNonQuery()
                                    listastrutture_ZR(ii).FLDm += DIZIO_FINESTRE(ii)(r).FLDm

                                End If


                                ' RAI adds the openable share of each opening's surface. When
                                ' HDaTerra is under 0.6, the part below 0.6 is removed: with
                                ' HDaTerra 0.4 and Larghezza 120, 0.2*120/100 = 0.24. A surface of
                                ' 2.0 at 50% openable then adds (2.0-0.24)*50/100 = 0.88.
                                Dim strutturaFinestra = progettoCorrente.IstanzaProprieta.GetStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, DIZIO_FINESTRE(ii)(r).idDb, False)

                                Dim RAI_aggiungi As Double = 0


                                If Not strutturaFinestra Is Nothing Then
                                    If strutturaFinestra.PercApribile > 0 AndAlso DIZIO_FINESTRE(ii)(r).Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_PAVIMENTO Then

                                        If DIZIO_FINESTRE(ii)(r).HDaTerra < 0.6 Then
                                            RAI_aggiungi = (0.6 - DIZIO_FINESTRE(ii)(r).HDaTerra) * strutturaFinestra.PrimoGeo.Larghezza / 100
                                        End If
                                        ' When AreaMuro_Psi is at least 1.2, a further strip of
                                        ' ((AreaMuro_Psi/2) - myEpsilon)/3 times the width in
                                        ' metres is removed, only when positive. Floor windows get
                                        ' neither correction.
                                        If AreaMuro_Psi >= 1.2 Then
                                            Dim h_davanzale As Double = (AreaMuro_Psi / 2) - myEpsilon
                                            h_davanzale /= 3
                                            If h_davanzale > 0 Then
                                                RAI_aggiungi += h_davanzale * strutturaFinestra.PrimoGeo.Larghezza / 100
                                            End If
                                        End If
                                    End If
                                    listastrutture_ZR(ii).RAI += ((DIZIO_FINESTRE(ii)(r).Rivestimento_Superficie - RAI_aggiungi) * strutturaFinestra.PercApribile) / 100
                                End If


                            Next


                        End If
                        ' The RAI sum becomes a ratio of the room's SuperficieUtile; a zero useful
                        ' area gives Infinity or NaN.
                        listastrutture_ZR(ii).RAI /= listastrutture_ZR(ii).SuperficieUtile
                    End If


                    ' The Locali row is updated for every room. A room that is not regularly
                    ' occupied keeps the RAI of 0 set at the start of the pass.
                    Dim azionerow = String.Format(queryAggiornaLocali, Str(listastrutture_ZR(ii).RAI), listastrutture_ZR(ii).idLocale.ToString, Str(listastrutture_ZR(ii).FLDm), Str(listastrutture_ZR(ii).Rm))

                    query_querysili3.CommandText = azionerow
                    query_querysili3.ExecuteNonQuery()

                End With
            Next

            ' Restores the GUIDLocale values that the floor pass emptied, so the bridge and
            ' unheated-zone passes below see the full links again.
            For Each kvp In dizioNomi
                pEdificio.Livelli(i).Strutture(kvp.Key).GUIDLocale = kvp.Value
            Next

            Dim areaStruttura_orrig As Single = 1

            Dim listaRegRow As String = ""

            Dim listaReg As New List(Of String)

            ' Dizio_struttReg collects, for each wall or floor row id, the GUIDs of the bridges
            ' saved against it, joined by "|"; it is written to the database after the bridge
            ' pass.
            Dim Dizio_struttReg As New Dictionary(Of Integer, String)
            Dim nonpontigual As New Dictionary(Of String, Double)
            'salvataggio dei ponti termici

            For ii As Integer = 0 To listastrutture_ZR.Count - 1
                For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                    With pEdificio.Livelli(i).Strutture(j)

                        ' Bridges and radiators are handled here only when IDZNR is zero or more
                        ' and the structure is linked to the current room.
                        If .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE OrElse .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZONA_NON_RISCALDATA OrElse .IDZNR < 0 Then Continue For

                        If Not .GUIDLocale.Contains(listastrutture_ZR(ii).GUID) Then Continue For

                        Select Case .Tipo


                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.RADIATORE, Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO
                                Dim ss As Boolean = .GUIDStrutturaAssociata <> ""

                                If ss = True Then

                                    Dim elenco_GUID_linkati As String()
                                    ' Association strings may be split by ";" or by "|". Only
                                    ' GUIDs present on this level as non-room structures are kept,
                                    ' each followed by "|", so the rebuilt string ends with "|".
                                    If .GUIDStrutturaAssociata.Contains(";") Then

                                        elenco_GUID_linkati = .GUIDStrutturaAssociata.Split(";"c)
                                    Else

                                        elenco_GUID_linkati = .GUIDStrutturaAssociata.Split("|"c)
                                    End If

                                    GUID_struttura_parete = ""
                                    'associo al ponte le pareti nuove
                                    For tt As Integer = 0 To elenco_GUID_linkati.Length - 1
                                        If dizioNonPontiGUID.ContainsKey(elenco_GUID_linkati(tt)) Then

                                            GUID_struttura_parete &= elenco_GUID_linkati(tt) & "|"
                                        End If

                                    Next


                                    .GUIDStrutturaAssociata = GUID_struttura_parete

                                End If

                                ' Bridge length is either manual or the slope length sqrt(L² +
                                ' dislivello²): L=3 with H1-H2=4 gives 5. Radiators use either the
                                ' manual value or himp - HSotto.
                                If .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO Then
                                    If .MisuraManuale Then
                                        areaStruttura = .ValoreManualeUtente
                                    Else
                                        dislivello = .H1 - .H2
                                        If Not dislivello = 0 Then
                                            areaStruttura = System.Math.Sqrt(System.Math.Pow(.Grafica.Lunghezza, 2) + System.Math.Pow(dislivello, 2))
                                        Else
                                            areaStruttura = .Grafica.Lunghezza
                                        End If
                                    End If

                                Else


                                    If .MisuraManuale Then
                                        areaStruttura = .ValoreManualeUtente
                                    Else
                                        areaStruttura = himp - .HSotto
                                    End If

                                End If

                                ' An associated bridge is split over its linked structures
                                ' according to PercStrutturaAssociata. With length 5 and
                                ' percentages 60|40, it yields rows of 3 and 2, and each row also
                                ' receives the full length. An empty GUID left by a trailing "|"
                                ' gets a percentage of Val("") = 0 and is skipped.
                                If ss Then
                                    areaNet = areaStruttura

                                    areaStruttura_orrig = 0
                                    'PERC
                                    .SistemaPercentualiPonti()
                                    Dim elenco_GUID_linkati As String()
                                    Dim elenco_perc As String()

                                    elenco_GUID_linkati = .GUIDStrutturaAssociata.Split("|"c)
                                    elenco_perc = .PercStrutturaAssociata.Split("|"c)

                                    nonpontigual = New Dictionary(Of String, Double)


                                    For tt As Integer = 0 To elenco_GUID_linkati.Length - 1
                                        nonpontigual.Add(elenco_GUID_linkati(tt), Val(elenco_perc(tt)))
                                    Next
                                    Dim percLoc As Double
                                    Dim straOrig As String = .GUIDStrutturaAssociata
                                    Dim proprio_guid As String = .GUID

                                    For tt As Integer = 0 To elenco_GUID_linkati.Length - 1

                                        If elenco_GUID_linkati(tt) = "" Then Continue For
                                        If Not dizioStruttureDB.ContainsKey(elenco_GUID_linkati(tt)) Then Continue For
                                        Dim non_ponte As Integer = dizioStruttureDB(elenco_GUID_linkati(tt))

                                        ' The row's zone and room come from the linked structure.
                                        ' When the linked row id is negative (a floor or ceiling),
                                        ' the bridge's own zone and room are used and the row is
                                        ' looked up in dizioStruttureDB_I under the same
                                        ' idZona;idLocale;GUID key.
                                        Dim idZonaTT As Integer = CInt(pEdificio.dizionarioStrutture(elenco_GUID_linkati(tt)).idZona)
                                        Dim idLocaleTT As Integer = CInt(pEdificio.dizionarioStrutture(elenco_GUID_linkati(tt)).idLocale)
                                        Dim keyStr = (.idZona).ToString & ";" & (.idLocale).ToString & ";" & elenco_GUID_linkati(tt)

                                        If non_ponte < 0 Then
                                            non_ponte = dizioStruttureDB_I(keyStr)
                                            idZonaTT = .idZona
                                            idLocaleTT = .idLocale
                                        End If

                                        percLoc = nonpontigual(elenco_GUID_linkati(tt)) / 100

                                        ' While each row is saved, the bridge's association is
                                        ' narrowed to one linked GUID. Its GUID is replaced with a
                                        ' new one after each row, so each row is saved under a
                                        ' different GUID. Both values are restored after the loop.
                                        .GUIDStrutturaAssociata = elenco_GUID_linkati(tt)

                                        Dim verso = .Verso

                                        ' During a full analysis, a link with 0% produces no row.
                                        ' Otherwise a row is written even at 0%, with zero length.
                                        If Not (analizzaTutto And percLoc = 0) Then
                                            Dim nuovoGUIDponte As Integer = Dispersioni_SalvaRiga(query_querysili3, connString, idZonaTT, idLocaleTT, contMAX_assoFinestra_id, .Nome, .idDb, areaStruttura * percLoc, .U, verso, .Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, .TabellaDB, pEdificio.Livelli(i).Strutture(j), False, 0, False, 0, 0, 0, areaNet * percLoc, areaNet)
                                            If nuovoGUIDponte > 0 Then dizioPontiGUID.Add(nuovoGUIDponte, .GUID)
                                        End If

                                        ' The wall or floor row records the bridge GUID whether or
                                        ' not a bridge row was written for that link.
                                        If Not Dizio_struttReg.ContainsKey(non_ponte) Then
                                            Dizio_struttReg.Add(non_ponte, .GUID)
                                        Else
                                            Dizio_struttReg(non_ponte) &= "|" & .GUID
                                        End If

                                        .GUID = System.Guid.NewGuid.ToString

                                        contMAX_assoFinestra_id += 1

                                    Next


                                    .GUID = proprio_guid

                                    .GUIDStrutturaAssociata = straOrig


                                Else
                                    ' An unassociated bridge or radiator gets a single row with
                                    ' its full length and its own zone and room.
                                    areaNet = areaStruttura

                                    Dim nuovoGUIDponte = Dispersioni_SalvaRiga(query_querysili3, connString, .idZona, .idLocale, contMAX_assoFinestra_id, .Nome, .idDb, areaStruttura, .U, .Verso, .Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, .TabellaDB, pEdificio.Livelli(i).Strutture(j), False, 0, False, 0, 0, 0, areaNet, areaNet)

                                    dizioPontiGUID.Add(nuovoGUIDponte, .GUID)

                                    contMAX_assoFinestra_id += 1
                                End If


                        End Select
                    End With

                Next


            Next

            ' Writes the collected bridge GUID lists into the rows of the walls and floors they
            ' belong to, with single quotes doubled.
            For Each kvp In Dizio_struttReg
                query_querysili3.CommandText = String.Format("UPDATE Dispersioni SET GUIDStrutturaAssociata='{0}' WHERE id={1}", kvp.Value.Replace("'", "''"), kvp.Key.ToString)
                query_querysili3.ExecuteNonQuery()
            Next

            For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                With pEdificio.Livelli(i).Strutture(j)
                    ' This pass handles the walls whose IDZNR is negative, saving them with
                    ' Dispersioni_SalvaRigaNON and that IDZNR as the zone argument. Their openings
                    ' are flagged Passata and given the wall's GUIDLocale.
                    If .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZONA_NON_RISCALDATA Or .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE Or .IDZNR >= 0 Then Continue For
                    Select Case .Tipo


                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_SENZA_PAVIMENTO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_SENZA_PAVIMENTO_ZR

                            AREAFINESTRA = 0

                            listaFinestre = pEdificio.Livelli(i).Strutture.GetFinestre(.GUID, True)

                            For kk As Integer = 0 To listaFinestre.Count - 1
                                If listaFinestre(kk).FinestraNonRettangolare Then
                                    AREAFINESTRA += listaFinestre(kk).AreaFinestra
                                Else
                                    AREAFINESTRA += listaFinestre(kk).H * listaFinestre(kk).Lunghezza
                                End If

                                If listaFinestre(kk).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA Then
                                    AREAFINESTRA += Dispersioni_AggiungiAssociazioniFinestra(listaFinestre(kk).idDb, listaFinestre(kk).Nome, contMAX_assoFinestra_id, pEdificio.Livelli(i).Strutture(j), query_querysili3, connString, listaFinestre(kk).Proprietà.GliAggetti, True, False)
                                End If

                                listaFinestre(kk).Passata = True
                                listaFinestre(kk).GUIDLocale = .GUIDLocale

                            Next
                            pEdificio.Livelli(i).Strutture(j).H = 0

                            ' Same gross and net geometry as the room wall pass, including the
                            ' 0.01 tolerance on HSotto versus HSotto2 and the H and Hnetta
                            ' updates.
                            If pEdificio.Livelli(i).Strutture(j).Grafica.PoligonoIFC Is Nothing OrElse pEdificio.Livelli(i).Strutture(j).Grafica.PoligonoIFC.Count = 0 Then
                                Dim h_pareteloc As Single
                                Dim l_pareteloc As Single
                                h_pareteloc = IIf(Not pEdificio.Livelli(i).Strutture(j).DimensioniAuto, pEdificio.Livelli(i).Strutture(j).HSotto + (pEdificio.Livelli(i).Strutture(j).H1 + pEdificio.Livelli(i).Strutture(j).H2) / 2, himp)
                                l_pareteloc = IIf(pEdificio.Livelli(i).Strutture(j).MisuraManuale, pEdificio.Livelli(i).Strutture(j).ValoreManualeUtente, pEdificio.Livelli(i).Strutture(j).Grafica.Lunghezza)
                                areaStruttura = l_pareteloc * (h_pareteloc - pEdificio.Livelli(i).Strutture(j).HSotto)
                                If System.Math.Abs(pEdificio.Livelli(i).Strutture(j).HSotto - pEdificio.Livelli(i).Strutture(j).HSotto2) > 0.01 Then
                                    areaStruttura += (pEdificio.Livelli(i).Strutture(j).HSotto - pEdificio.Livelli(i).Strutture(j).HSotto2) * l_pareteloc / 2
                                End If

                                pEdificio.Livelli(i).Strutture(j).H = h_pareteloc - (pEdificio.Livelli(i).Strutture(j).HSotto + pEdificio.Livelli(i).Strutture(j).HSotto2) / 2


                                Dim h_pareteloc_Net As Single
                                Dim l_pareteloc_Net As Single
                                h_pareteloc_Net = IIf(Not pEdificio.Livelli(i).Strutture(j).DimensioniAuto, pEdificio.Livelli(i).Strutture(j).HSotto + (pEdificio.Livelli(i).Strutture(j).H1Netta + pEdificio.Livelli(i).Strutture(j).H2Netta) / 2, pEdificio.Livelli(i).hNetta)
                                l_pareteloc_Net = IIf(pEdificio.Livelli(i).Strutture(j).MisuraManuale, pEdificio.Livelli(i).Strutture(j).L_A_Netta, pEdificio.Livelli(i).Strutture(j).Grafica.LunghezzaNetta)
                                areaNet = l_pareteloc_Net * (h_pareteloc_Net - pEdificio.Livelli(i).Strutture(j).HSotto)

                                If System.Math.Abs(pEdificio.Livelli(i).Strutture(j).HSotto - pEdificio.Livelli(i).Strutture(j).HSotto2) > 0.01 Then
                                    areaNet += (pEdificio.Livelli(i).Strutture(j).HSotto - pEdificio.Livelli(i).Strutture(j).HSotto2) * l_pareteloc_Net / 2
                                End If

                                pEdificio.Livelli(i).Strutture(j).Hnetta = h_pareteloc_Net - (pEdificio.Livelli(i).Strutture(j).HSotto + pEdificio.Livelli(i).Strutture(j).HSotto2) / 2

                            Else
                                areaStruttura = pEdificio.Livelli(i).Strutture(j).Grafica.getAreaIFC
                                areaNet = areaStruttura
                            End If

                            'calcolo normale dispersioni pareti e porte
                            DimensioneTemp = areaStruttura
                            areaRivestStruttura = areaNet

                            tabella = Dispersioni_FromTabellaToTipo(.TabellaDB.ToLower)
                            Dim Newriga As Integer = contMAX_assoFinestra_id

                            Dim iNewRow As Integer = 0
                            iNewRow = Dispersioni_SalvaRigaNON(query_querysili3, connString, pEdificio.Livelli(i).Strutture(j).IDZNR, pEdificio.Livelli(i).Strutture(j).idLocale, contMAX_assoFinestra_id, pEdificio.Livelli(i).Strutture(j).Nome, pEdificio.Livelli(i).Strutture(j).idDb, areaStruttura, pEdificio.Livelli(i).Strutture(j).U, pEdificio.Livelli(i).Strutture(j).Verso, pEdificio.Livelli(i).Strutture(j).Orientamento, "-1", tabella, pEdificio.Livelli(i).Strutture(j).TabellaDB, pEdificio.Livelli(i).Strutture(j), False, AREAFINESTRA, areaNet)

                            If log Then
                                My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva parete non: " & st.ElapsedTicks.ToString() & ": " & .Nome & vbCrLf, True)
                            End If

                            ' Openings are saved only after a wall row was created. Windows get
                            ' association rows; doors map KZ to CASSONETTO and other tables to
                            ' type 10, and are saved with the wall's structure object.
                            If iNewRow <> 0 Then

                                contMAX_assoFinestra_id += 1

                                AREAFINESTRA = 0

                                For j2 As Integer = 0 To listaFinestre.Count - 1


                                    If listaFinestre(j2).FinestraNonRettangolare Then
                                        areaStruttura = listaFinestre(j2).AreaFinestra
                                    Else
                                        areaStruttura = listaFinestre(j2).H * listaFinestre(j2).Lunghezza
                                    End If
                                    AREAFINESTRA = AREAFINESTRA + areaStruttura

                                    If listaFinestre(j2).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA Then

                                        Dispersioni_SalvaRigaNON(query_querysili3, connString, pEdificio.Livelli(i).Strutture(j).IDZNR, pEdificio.Livelli(i).Strutture(j).idLocale, contMAX_assoFinestra_id, listaFinestre(j2).Nome, listaFinestre(j2).idDb, areaStruttura, listaFinestre(j2).U, pEdificio.Livelli(i).Strutture(j).Verso, pEdificio.Livelli(i).Strutture(j).Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, pEdificio.Livelli(i).Strutture(j).TabellaDB, listaFinestre(j2), True, 0, areaStruttura)

                                        AREAFINESTRA += Dispersioni_AggiungiAssociazioniFinestra(listaFinestre(j2).idDb, listaFinestre(j2).Nome, contMAX_assoFinestra_id, pEdificio.Livelli(i).Strutture(j), query_querysili3, connString, listaFinestre(j2).Proprietà.GliAggetti, True, True)

                                    Else
                                        'porta
                                        If listaFinestre(j2).TabellaDB.ToLower = "kz" Then

                                            Dispersioni_SalvaRigaNON(query_querysili3, connString, pEdificio.Livelli(i).Strutture(j).IDZNR, pEdificio.Livelli(i).Strutture(j).idLocale, contMAX_assoFinestra_id, listaFinestre(j2).Nome, listaFinestre(j2).idDb, areaStruttura, listaFinestre(j2).U, pEdificio.Livelli(i).Strutture(j).Verso, pEdificio.Livelli(i).Strutture(j).Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO, pEdificio.Livelli(i).Strutture(j).TabellaDB, pEdificio.Livelli(i).Strutture(j), True, 0, areaStruttura)
                                        Else
                                            Dispersioni_SalvaRigaNON(query_querysili3, connString, pEdificio.Livelli(i).Strutture(j).IDZNR, pEdificio.Livelli(i).Strutture(j).idLocale, contMAX_assoFinestra_id, listaFinestre(j2).Nome, listaFinestre(j2).idDb, areaStruttura, listaFinestre(j2).U, pEdificio.Livelli(i).Strutture(j).Verso, pEdificio.Livelli(i).Strutture(j).Orientamento, "-1", 10, pEdificio.Livelli(i).Strutture(j).TabellaDB, pEdificio.Livelli(i).Strutture(j), True, 0, areaStruttura)

                                        End If
                                    End If

                                    contMAX_assoFinestra_id += 1

                                Next

                                If log Then
                                    My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva parete non end: " & st.ElapsedTicks.ToString() & vbCrLf, True)
                                End If

                            End If


                        Case Else

                    End Select
                End With

            Next

            For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                With pEdificio.Livelli(i).Strutture(j)
                    ' For each unheated-zone entry on the level, every floor-type structure with
                    ' negative IDZNR whose GUIDLocale lists that zone is saved once under the
                    ' zone's idZona.
                    If Not .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZONA_NON_RISCALDATA Then Continue For

                    Dim GUID_pavim As String = .GUID

                    For k_pav As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                        With pEdificio.Livelli(i).Strutture(k_pav)
                            If .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZONA_NON_RISCALDATA Or .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE Then Continue For
                            If .IDZNR >= 0 Then Continue For

                            Select Case .Tipo

                                Case 0, 1, 10, 15, 20
                                    If Not .GUIDLocale.Contains(GUID_pavim) Then Continue For
                                    ' The zone's GUID is removed here and not restored, so the
                                    ' structure will not match that zone again.
                                    .GUIDLocale = .GUIDLocale.Replace(GUID_pavim, "")
                                    AREAFINESTRA = 0
                                    listaFinestre = pEdificio.Livelli(i).Strutture.GetFinestre(.GUID, True)

                                    For kk As Integer = 0 To listaFinestre.Count - 1
                                        If listaFinestre(kk).FinestraNonRettangolare Then
                                            AREAFINESTRA += listaFinestre(kk).AreaFinestra
                                        Else
                                            AREAFINESTRA += listaFinestre(kk).H * listaFinestre(kk).Lunghezza
                                        End If

                                        If listaFinestre(kk).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_PAVIMENTO Then
                                            AREAFINESTRA += Dispersioni_AggiungiAssociazioniFinestra(listaFinestre(kk).idDb, listaFinestre(kk).Nome, contMAX_assoFinestra_id, pEdificio.Livelli(i).Strutture(k_pav), query_querysili3, connString, listaFinestre(kk).Proprietà.GliAggetti, True, False)
                                        End If
                                        listaFinestre(kk).Passata = True
                                        listaFinestre(kk).GUIDLocale = pEdificio.Livelli(i).Strutture(j).GUIDLocale

                                    Next

                                    tabella = Dispersioni_FromTabellaToTipo(.TabellaDB.ToLower)

                                    ' The manual-area test reads the zone entry, not the floor. In
                                    ' the computed case the area comes from the zone's GUID and
                                    ' the floor.
                                    If pEdificio.Livelli(i).Strutture(j).MisuraManuale Then
                                        areaStruttura = pEdificio.Livelli(i).Strutture(j).ValoreManualeUtente
                                    Else
                                        areaStruttura = Dispersioni_CalcolaAreaPavimentoSoffitto(GUID_pavim, pEdificio.Livelli(i).Strutture(k_pav), i, areaNet)
                                    End If

                                    DimensioneTemp = areaStruttura
                                    areaRivestStruttura = areaNet
                                    Dim iNewRow As Integer = 0
                                    iNewRow = Dispersioni_SalvaRigaNON(query_querysili3, connString, pEdificio.Livelli(i).Strutture(j).idZona, .idLocale, contMAX_assoFinestra_id, .Nome, .idDb, areaStruttura, .U, .Verso, .Orientamento, "-1", tabella, .TabellaDB, pEdificio.Livelli(i).Strutture(k_pav), False, AREAFINESTRA, areaNet)

                                    ' Adds a warning for a ceiling or roof whose NomeZNR is
                                    ' exactly "Verso ESTERNO"; the message names the direction the
                                    ' code expects.
                                    If (.IsSoffitto() OrElse .IsCopertura()) AndAlso Not .NomeZNR = "Verso ESTERNO DA ZONA NON RISCALDATA" AndAlso .NomeZNR = "Verso ESTERNO" Then
                                        Dispersioni_Avvertimenti_Add("Struttura con verso di dispersione non corretto: il verso giusto è [Da zona non riscaldata verso esterno]|" & .Codice & "|" & .Nome & "|" & CInt(.Tipo).ToString & "|" & .GUID & "|" & pEdificio.Livelli(i).Nome & "|" & i.ToString, i)
                                    End If

                                    If log Then
                                        My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva pav non : " & st.ElapsedTicks.ToString() & ": " & pEdificio.Livelli(i).Strutture(j).Nome & vbCrLf, True)
                                    End If


                                    If Not iNewRow = 0 Then

                                        contMAX_assoFinestra_id += 1
                                        AREAFINESTRA = 0
                                        'aggiungo riga qui finestre della parete
                                        For j2 As Integer = 0 To listaFinestre.Count - 1
                                            If listaFinestre(j2).FinestraNonRettangolare Then
                                                areaStruttura = listaFinestre(j2).AreaFinestra
                                            Else
                                                areaStruttura = listaFinestre(j2).H * listaFinestre(j2).Lunghezza
                                            End If


                                            If listaFinestre(j2).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_PAVIMENTO Then

                                                Dispersioni_SalvaRigaNON(query_querysili3, connString, pEdificio.Livelli(i).Strutture(j).idZona, .idLocale, contMAX_assoFinestra_id, listaFinestre(j2).Nome, listaFinestre(j2).idDb, areaStruttura, listaFinestre(j2).U, .Verso, .Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, .TabellaDB, listaFinestre(j2), True, 0, areaStruttura)

                                                AREAFINESTRA += Dispersioni_AggiungiAssociazioniFinestra(listaFinestre(j2).idDb, listaFinestre(j2).Nome, contMAX_assoFinestra_id, pEdificio.Livelli(i).Strutture(k_pav), query_querysili3, connString, listaFinestre(j2).Proprietà.GliAggetti, True, True)

                                            End If
                                            contMAX_assoFinestra_id += 1

                                        Next

                                        If log Then
                                            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva pav non end: " & st.ElapsedTicks.ToString() & vbCrLf, True)
                                        End If
                                    End If
                            End Select
                        End With

                    Next
                End With
            Next


            If log Then
                My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "PONTI TERMICI delle ZONE NON RISCALDATE: " & st.ElapsedTicks.ToString() & vbCrLf, True)
            End If

            For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1


                With pEdificio.Livelli(i).Strutture(j)
                    ' Bridges and radiators with negative IDZNR are saved as bridge-type rows
                    ' under that IDZNR. Radiators here use himp or the manual value, without the
                    ' HSotto subtraction of the room pass.
                    If .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZONA_NON_RISCALDATA Or .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE Or .IDZNR >= 0 Then Continue For

                    Select Case .Tipo
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO
                            If .MisuraManuale Then
                                areaStruttura = .ValoreManualeUtente
                            Else
                                dislivello = .H1 - .H2
                                If Not dislivello = 0 Then
                                    areaStruttura = System.Math.Sqrt(System.Math.Pow(.Grafica.Lunghezza, 2) + System.Math.Pow(dislivello, 2))
                                Else
                                    areaStruttura = .Grafica.Lunghezza
                                End If
                            End If
                            areaNet = areaStruttura
                            Dim nuovoGUIDponte As Integer = Dispersioni_SalvaRigaNON(query_querysili3, connString, .IDZNR, .idLocale, contMAX_assoFinestra_id, .Nome, .idDb, areaStruttura, .U, .Verso, .Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, .TabellaDB, pEdificio.Livelli(i).Strutture(j), False, 0, areaNet)
                            dizioPontiGUID.Add(nuovoGUIDponte, .GUID)
                            contMAX_assoFinestra_id += 1


                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.RADIATORE
                            areaStruttura = IIf(.MisuraManuale, .ValoreManualeUtente, himp)
                            areaNet = areaStruttura

                            Dim nuovoGUIDponte = Dispersioni_SalvaRigaNON(query_querysili3, connString, .IDZNR, .idLocale, contMAX_assoFinestra_id, .Nome, .idDb, areaStruttura, .U, .Verso, .Orientamento, "-1", clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, .TabellaDB, pEdificio.Livelli(i).Strutture(j), False, 0, areaNet)
                            dizioPontiGUID.Add(nuovoGUIDponte, .GUID)

                            contMAX_assoFinestra_id += 1


                        Case Else

                    End Select
                End With

            Next

            If log Then
                My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "fattore di schermatura: " & st.ElapsedTicks.ToString() & vbCrLf, True)
            End If
            For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1

                With pEdificio.Livelli(i).Strutture(j)

                    ' For each room, counts the openings linked to it: every FINESTRA and
                    ' FINESTRA_PAVIMENTO, and a PORTA_FINESTRA only when its Verso equals the
                    ' string for E_VERSO.N.
                    If Not .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE Then Continue For
                    Dim quante_castelletto_porta As Integer = 0
                    For k_pav As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                        With pEdificio.Livelli(i).Strutture(k_pav)
                            If Not .GUIDLocale.Contains(pEdificio.Livelli(i).Strutture(j).GUID) Then Continue For
                            Select Case .Tipo

                                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA_FINESTRA
                                    If .Verso = clGlobal.VERSO_DaEnumAStringa(clGlobal.E_VERSO.N) Then quante_castelletto_porta += 1

                                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_PAVIMENTO
                                    quante_castelletto_porta += 1

                                Case Else


                            End Select
                        End With

                    Next

                    ' The count maps to cmbApertureEsposte and e in Locali: 0 gives 0 and 0, 1
                    ' gives 1 and 0.01, two or more give 2 and 0.02.
                    Select Case quante_castelletto_porta
                        Case 0
                            query_querysili3.CommandText = "UPDATE Locali SET cmbApertureEsposte=0 WHERE GUID='" & pEdificio.Livelli(i).Strutture(j).GUID.Replace("'", "''") & "'"
                            query_querysili3.ExecuteNonQuery()
                            query_querysili3.CommandText = "UPDATE Locali SET e=0 WHERE GUID='" & pEdificio.Livelli(i).Strutture(j).GUID.Replace("'", "''") & "'"
                            query_querysili3.ExecuteNonQuery()
                        Case 1
                            query_querysili3.CommandText = "UPDATE Locali SET cmbApertureEsposte=1 WHERE GUID='" & pEdificio.Livelli(i).Strutture(j).GUID.Replace("'", "''") & "'"
                            query_querysili3.ExecuteNonQuery()
                            query_querysili3.CommandText = "UPDATE Locali SET e=0.01 WHERE GUID='" & pEdificio.Livelli(i).Strutture(j).GUID.Replace("'", "''") & "'"
                            query_querysili3.ExecuteNonQuery()
                        Case Else
                            query_querysili3.CommandText = "UPDATE Locali SET cmbApertureEsposte=2 WHERE GUID='" & pEdificio.Livelli(i).Strutture(j).GUID.Replace("'", "''") & "'"
                            query_querysili3.ExecuteNonQuery()
                            query_querysili3.CommandText = "UPDATE Locali SET e=0.02 WHERE GUID='" & pEdificio.Livelli(i).Strutture(j).GUID.Replace("'", "''") & "'"
                            query_querysili3.ExecuteNonQuery()
                    End Select
                End With

            Next

            progressabar.Increment(1)
            Application.DoEvents()
        Next

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salvataggio db: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        If analizzaTutto = True Then
            ProgressBarAnalisi.Value += 1
            Application.DoEvents()
        End If

        'rimuovo i locali senza dispersioni
        progressabar.Increment(1)
        Application.DoEvents()


        'deve intercettare i locali senza dispersioni
        Dim GUIDLocione As String = "LOCALE UNICO"
        Dim lista_locali As New List(Of Integer)
        With progettoCorrente.IstanzaProprieta

            'lista id dei locali con quella GUID
            For z As Integer = 1 To .gb_numZone
                If .gb_Zone(z).numLoc <= 1 Then Continue For
                For el As Integer = 1 To .gb_Zone(z).numLoc


                    If .gb_Zone(z).Locali_Nomi(el).ToUpper = GUIDLocione Then
                        lista_locali.Add(.gb_Zone(z).idLocale(el))


                    End If

                Next
            Next

        End With

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, " Locali senza dispersioni: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        Dim lista_id_locali_senza_disp As New List(Of Integer)


        For i As Integer = 0 To lista_locali.Count - 1

            ' ExecuteScalar returns the row count, converted with CInt; a result of 0 adds the
            ' room to the list of rooms to delete.
            query_querysili3.CommandText = "SELECT count(id) FROM Dispersioni WHERE idLocale=" & lista_locali(i).ToString
            Dim query = CInt(query_querysili3.ExecuteScalar())
            If query = 0 Then lista_id_locali_senza_disp.Add(lista_locali(i))
        Next

        If Not dBrowsActual Is Nothing Then If dBrowsActual.IsClosed = False Then dBrowsActual.Close()

        For i As Integer = 0 To lista_id_locali_senza_disp.Count - 1
            query_querysili3.CommandText = "DELETE FROM Locali WHERE idlocale=" & lista_id_locali_senza_disp(i).ToString
            query_querysili3.ExecuteNonQuery()
        Next


        'sistema le associazioni

        Dim dizio_varioPonti As New Dictionary(Of Integer, String)

        Dim stringaAss As String

        ' For each nuovodizionario key that matches a saved room row, the row's current
        ' association string is read, joined after the new value in dizio_varioPonti, and the
        ' column is then prefixed with "-". Rows listed in dizio_varioPonti take their string from
        ' there in the rewrite below.
        For Each kvp In nuovodizionario
            If dizioStruttureDB_I.ContainsKey(kvp.Key) Then
                Dim GUIDParete As Integer = System.Math.Abs(dizioStruttureDB_I(kvp.Key))
                stringaAss = kvp.Value
                If GUIDParete > 0 Then


                    query_querysili3.CommandText = "SELECT GUIDStrutturaAssociata FROM Dispersioni WHERE id=" & GUIDParete.ToString
                    datareaderGeneraQTO = query_querysili3.ExecuteReader()

                    Dim stringapreesistente As String = ""
                    If datareaderGeneraQTO.IsClosed = False Then
                        Do While datareaderGeneraQTO.Read
                            stringapreesistente = datareaderGeneraQTO("GUIDStrutturaAssociata")
                            Exit Do
                        Loop
                        dizio_varioPonti.Add(GUIDParete, stringaAss & "|" & stringapreesistente)
                    End If

                    query_querysili3.CommandText = "UPDATE Dispersioni SET GUIDStrutturaAssociata='-' + GUIDStrutturaAssociata  WHERE id=" & GUIDParete.ToString
                    query_querysili3.ExecuteNonQuery()
                End If
            End If

        Next


        'aggiorna i nomi dei ponti termici legati alle pareti
        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Sistema le associazioni: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If
        If Not datareaderGeneraQTO Is Nothing Then
            If datareaderGeneraQTO.IsClosed = False Then datareaderGeneraQTO.Close()
        End If

        ' Every bridge row (tipostru 4, GUIDGRAFICA '-1') gets the code zone_room_counter with
        ' counter values starting at 20001. For example idzona 3 and idlocale 12 give
        ' "0003_0012_20001", since "0000" pads but never cuts. dimoristruttureponti maps the
        ' bridge GUID from dizioPontiGUID to that counter.
        query_querysili3.CommandText = "SELECT * FROM Dispersioni WHERE GUIDStrutturaAssociata<>'' AND tipostru=4  AND GUIDGRAFICA='-1' order by GUIDStrutturaAssociata"
        datareaderGeneraQTO = query_querysili3.ExecuteReader()


        Dim id_globale As Integer = 20001

        Dim dimoristruttureponti As Dictionary(Of String, Integer)

        If datareaderGeneraQTO.IsClosed = False Then
            Dim numTrans = 500


            dimoristruttureponti = New Dictionary(Of String, Integer)
            Dim guid_ponte As String
            While datareaderGeneraQTO.Read
                guid_ponte = dizioPontiGUID(CInt(datareaderGeneraQTO("id")))

                query_querysili3.CommandText = "UPDATE Dispersioni SET GUIDStrutturaAssociata='" & String.Format("{0}_{1}_{2}", CInt(datareaderGeneraQTO("idzona")).ToString("0000"), CInt(datareaderGeneraQTO("idlocale")).ToString("0000"), id_globale.ToString("0000")) & "' WHERE id=" & datareaderGeneraQTO("id").ToString
                query_querysili3.ExecuteNonQuery()
                dimoristruttureponti.Add(guid_ponte, id_globale)
                id_globale += 1

            End While

            datareaderGeneraQTO.Close()

            ' For every other row with associations, only the GUIDs that belong to coded bridges
            ' are kept and replaced by their counters, prefixed with the row's zone and room.
            ' Example: "g1|gX|g2" with g1→20001 and g2→20003 becomes "0003_0012_20001|20003". When
            ' no GUID matches, the column is cleared.
            query_querysili3.CommandText = "SELECT * FROM Dispersioni WHERE GUIDStrutturaAssociata<>'' AND tipostru<>4  AND GUIDGRAFICA='-1' order by GUIDStrutturaAssociata"
            Dim listarow As New List(Of String)

            datareaderGeneraQTO = query_querysili3.ExecuteReader()

            Dim arraystruttureCollegate_Associazioni() As String
            Dim stringafin As String

            While datareaderGeneraQTO.Read
                If dizio_varioPonti.ContainsKey(datareaderGeneraQTO("id")) Then
                    arraystruttureCollegate_Associazioni = dizio_varioPonti(datareaderGeneraQTO("id")).Split("|"c)
                Else
                    arraystruttureCollegate_Associazioni = datareaderGeneraQTO("GUIDStrutturaAssociata").ToString.Split("|"c)
                End If

                stringafin = ""
                For jj As Integer = 0 To arraystruttureCollegate_Associazioni.Length - 1

                    If arraystruttureCollegate_Associazioni(jj) = "" Then Continue For
                    If dimoristruttureponti.ContainsKey(arraystruttureCollegate_Associazioni(jj)) Then
                        If stringafin = "" Then
                            stringafin = arraystruttureCollegate_Associazioni(jj)
                        Else
                            stringafin &= "|" & arraystruttureCollegate_Associazioni(jj)
                        End If

                    End If
                Next
                If Not stringafin = "" Then
                    arraystruttureCollegate_Associazioni = stringafin.Split("|"c)
                    If dimoristruttureponti.ContainsKey(arraystruttureCollegate_Associazioni(0)) Then
                        arraystruttureCollegate_Associazioni(0) = dimoristruttureponti(arraystruttureCollegate_Associazioni(0))

                        stringafin = arraystruttureCollegate_Associazioni(0)
                        For jj As Integer = 1 To arraystruttureCollegate_Associazioni.Length - 1
                            If dimoristruttureponti.ContainsKey(arraystruttureCollegate_Associazioni(jj)) Then

                                arraystruttureCollegate_Associazioni(jj) = dimoristruttureponti(arraystruttureCollegate_Associazioni(jj))
                                stringafin &= "|" & arraystruttureCollegate_Associazioni(jj)
                            End If
                        Next

                        stringafin = String.Format("{0}_{1}_{2}", CInt(datareaderGeneraQTO("idzona")).ToString("0000"), CInt(datareaderGeneraQTO("idlocale")).ToString("0000"), stringafin)
                        ' Err is cleared before this update so an error can be detected. A failed
                        ' statement is saved in listarow and run again once the reader loop is
                        ' over.
                        Err.Clear()
                        query_querysili3.CommandText = "UPDATE Dispersioni SET GUIDStrutturaAssociata='" & stringafin.Replace("'", "''") & "' WHERE id=" & datareaderGeneraQTO("id").ToString
                        query_querysili3.ExecuteNonQuery()

                        If Not Err.Number = 0 Then
                            Dim s As String = String.Format("UPDATE Dispersioni SET GUIDStrutturaAssociata='{0}' WHERE id={1}", stringafin.Replace("'", "''"), datareaderGeneraQTO("id").ToString)
                            listarow.Add(s)
                        End If
                    End If
                Else
                    query_querysili3.CommandText = "UPDATE Dispersioni SET GUIDStrutturaAssociata='' WHERE id=" & datareaderGeneraQTO("id").ToString
                    query_querysili3.ExecuteNonQuery()
                End If


            End While

            If listarow.Count > 0 Then

                For Each ss In listarow
                    query_querysili3.CommandText = ss
                    query_querysili3.ExecuteNonQuery()
                Next

            End If

        End If

        dizio_varioPonti.Clear()


        'bisogna dividere i locali che sono su più livelli, con lo stesso nome verificare se sono collegati 
        'mediante un vano scala se la collimano si possono unire, se non si collimano vanno unificati

        Dim s_area As Double
        Dim s_volume As Double
        Dim s_hnetta_num As Double
        Dim locnet As Integer
        Dim listalocnette As List(Of String)
        ' For each group of more than one room GUID, areas and volumes are summed and hnetta is
        ' averaged by volume. Rooms (20, 54, 2.7) and (10, 30, 3.0) give area 30, volume 84,
        ' hnetta (145.8+90)/84 ≈ 2.807. The first room's idlocale keeps the totals, takes over the
        ' Dispersioni rows of the others, and their Locali rows are deleted.
        If Not pEdificio.GruppiLocali Is Nothing Then
            If pEdificio.GruppiLocali.Count > 0 Then
                pEdificio.ArmonizzaGruppi()
            End If
            listalocnette = New List(Of String)
            For Each gruppo As gruppoLocali In pEdificio.GruppiLocali


                If gruppo.lista.Count > 1 Then

                    s_hnetta_num = 0
                    s_volume = 0
                    s_area = 0

                    'dati a di volume sono a quota 0 di base
                    listalocnette.Clear()
                    For j As Integer = 0 To gruppo.lista.Count - 1


                        query_querysili3.CommandText = "SELECT sutile,volume,hnetta,idlocale FROM Locali WHERE [GUID]='" & gruppo.lista(j).Replace("'", "''") & "'"

                        dBrowsActual = query_querysili3.ExecuteReader()

                        If dBrowsActual.Read Then

                            s_area += dBrowsActual(0)

                            s_volume += dBrowsActual(1)

                            s_hnetta_num += dBrowsActual(1) * dBrowsActual(2)

                            If j = 0 Then locnet = dBrowsActual(3)

                            listalocnette.Add(dBrowsActual(3))

                        End If
                    Next
                    ' When the total volume is zero, the unweighted sum (also zero) is written as
                    ' hnetta, avoiding a division by zero.
                    If Not s_volume = 0 Then s_hnetta_num /= s_volume


                    query_querysili3.CommandText = String.Format("UPDATE Locali SET sutile={0},volume={1},hnetta={2} WHERE [idlocale]='{3}'", Str(s_area), Str(s_volume), Str(s_hnetta_num), locnet.ToString)

                    query_querysili3.ExecuteNonQuery()

                    For j As Integer = 1 To gruppo.lista.Count - 1
                        query_querysili3.CommandText = String.Format("UPDATE Dispersioni SET idlocale={0} WHERE idlocale={1}", locnet.ToString, listalocnette(j))
                        query_querysili3.ExecuteNonQuery()
                    Next

                    'rimuovi dalla tabella Locali le entry dei locali unificati
                    For j As Integer = 1 To gruppo.lista.Count - 1
                        query_querysili3.CommandText = "DELETE FROM Locali WHERE [GUID]='" & gruppo.lista(j).Replace("'", "''") & "'"
                        query_querysili3.ExecuteNonQuery()
                    Next


                End If

            Next
        End If

        ' The connection closes after the merge; radiators are saved after it is closed.
        clHelperDBSqlCE.ChiudiDB(connString)

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "Salva i radiatori: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If

        Dispersioni_SalvaRadiatori()

        If analizzaTutto = True Then

            Dim strutturaNonTrovata As Boolean


            ' Names of the unheated zones with TipoZNR 2, in lower case, used to test the Verso of
            ' structures linked to bridges.
            Dim listaZoneNonRi As New List(Of String)
            For ii As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                With progettoCorrente.IstanzaProprieta.gb_ZoneNon(ii)
                    If .TipoZNR = 2 Then
                        listaZoneNonRi.Add(progettoCorrente.IstanzaProprieta.gb_ZoneNon(ii).Nome.ToLower)
                    End If
                End With
            Next

            For i As Integer = 0 To pEdificio.Livelli.Count - 1

                Dim trovata_soffitto = False
                Dim trovata_pavimento = False
                Dim trovata_serra As Boolean = False
                Dim stringaTrovataMadre As String

                For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                    With pEdificio.Livelli(i).Strutture(j)


                        Dim AREASTRU As String

                        ' Analizza returns a message or an empty string. For unheated-zone
                        ' structures the zone name fills both the Codice and Nome fields of the
                        ' warning.
                        AREASTRU = .Analizza(True, Nothing)

                        stringaTrovataMadre = "|" & .Codice & "|" & .Nome & "|" & CInt(.Tipo).ToString & "|" & .GUID & "|" & pEdificio.Livelli(i).Nome & "|" & i.ToString


                        If Not AREASTRU = "" Then

                            If .IsZonaNon Then
                                Dim ss = progettoCorrente.IstanzaProprieta.GetNomeZonaNon(CInt(.idZona))

                                Dispersioni_Avvertimenti_Add(AREASTRU & "|" & ss & "|" & ss & "|" & CInt(.Tipo).ToString & "|" & .GUID & "|" & pEdificio.Livelli(i).Nome & "|" & i.ToString, i)
                            Else
                                Dispersioni_Avvertimenti_Add(AREASTRU & stringaTrovataMadre, i)
                            End If

                        End If

                        strutturaNonTrovata = False
                        ' Select Case True takes the first check that holds, so a structure
                        ' answering to more than one of these checks is tested only under the
                        ' earliest one.
                        Select Case True
                            Case .IsParete

                                ' The direction check runs only against library entries with the
                                ' same id whose Tipo matches the structure's table code
                                ' (CASSONETTO with KZ, PARETE with KS, PORTA with KP); other
                                ' pairings are skipped.
                                For ww As Integer = 1 To clGlobal.prog.IstanzaProprieta.gb_numStrutture

                                    If clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).id = .idDb Then
                                        Select Case clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).Tipo

                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO
                                                If Not .TabellaDB = "KZ" Then Continue For
                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE
                                                If Not .TabellaDB = "KS" Then Continue For
                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PORTA
                                                If Not .TabellaDB = "KP" Then Continue For
                                            Case Else
                                                Continue For
                                        End Select
                                        Dim avvertimentoAssenson = ""
                                        Dim trovatoAssenso = Dispersioni_SalvaSuTabella_testaCoerenzaVerso(pEdificio.Livelli(i).Strutture(j), clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).versoAbbr, avvertimentoAssenson)
                                        If Not trovatoAssenso Then
                                            Dispersioni_Avvertimenti_Add(avvertimentoAssenson & stringaTrovataMadre, i)
                                        End If
                                    End If
                                Next

                            Case .IsLocale

                                ' Set by any room on the level; the missing floor and ceiling
                                ' warnings at the end of the level depend on it.
                                trovata_serra = True

                                If .VolumeLordo < 0 Or .VolumeNetto < 0 Then
                                    Dispersioni_Avvertimenti_Add("Il locale ha un volume negativo" & stringaTrovataMadre, i)
                                End If

                                If .AreaSoppalco < 0 Then
                                    Dispersioni_Avvertimenti_Add("Per il locale hai specificato un'area a soppalco negativa" & stringaTrovataMadre, i)

                                End If

                                If .AreaMin1p5 < 0 Then
                                    Dispersioni_Avvertimenti_Add("Per il locale hai specificato un'area con h<1,5m negativa" & stringaTrovataMadre, i)
                                End If

                            Case .IsPavimento
                                trovata_pavimento = True
                                For ww As Integer = 1 To clGlobal.prog.IstanzaProprieta.gb_numStrutture

                                    If clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).id = .idDb Then
                                        Select Case clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).Tipo

                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO
                                                If Not .TabellaDB = "KZ" Then Continue For
                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE
                                                If Not .TabellaDB = "KS" Then Continue For
                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PORTA
                                                If Not .TabellaDB = "KP" Then Continue For
                                            Case Else
                                                Continue For
                                        End Select
                                        Dim avvertimentoAssenson = ""
                                        Dim trovatoAssenso = Dispersioni_SalvaSuTabella_testaCoerenzaVerso(pEdificio.Livelli(i).Strutture(j), clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).versoAbbr, avvertimentoAssenson)
                                        If Not trovatoAssenso Then
                                            Dispersioni_Avvertimenti_Add(avvertimentoAssenson & stringaTrovataMadre, i)
                                        End If
                                    End If
                                Next
                            Case .IsSoffitto Or .IsCopertura

                                trovata_soffitto = True


                                For ww As Integer = 1 To clGlobal.prog.IstanzaProprieta.gb_numStrutture

                                    If clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).id = .idDb Then
                                        Select Case clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).Tipo

                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO
                                                If Not .TabellaDB = "KZ" Then Continue For
                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE
                                                If Not .TabellaDB = "KS" Then Continue For
                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PORTA
                                                If Not .TabellaDB = "KP" Then Continue For
                                            Case Else
                                                Continue For
                                        End Select

                                        Dim avvertimentoAssenson = ""
                                        Dim trovatoAssenso = Dispersioni_SalvaSuTabella_testaCoerenzaVerso(pEdificio.Livelli(i).Strutture(j), clGlobal.prog.IstanzaProprieta.gb_Strutture(ww).versoAbbr, avvertimentoAssenson)
                                        If Not trovatoAssenso Then
                                            Dispersioni_Avvertimenti_Add(avvertimentoAssenson & stringaTrovataMadre, i)
                                        End If
                                    End If
                                Next
                            Case .IsOstacolo
                                ' An obstacle drawn on any level above the first gets a warning.
                                If i > 0 Then Dispersioni_Avvertimenti_Add(My.Resources.L_ostacolo_non_è_disegnato_sul & stringaTrovataMadre, i)

                            Case .IsFinestra(False)
                                Dim r As Struttura = pEdificio.Livelli(i).Strutture.GetStruttura(.GUIDMadre)
                                Const soglia As Double = 0.01
                                If Not r Is Nothing Then
                                    If .IsFinestra(True) Then
                                        Dim lunghezza_parete As Single = r.Grafica.Lunghezza
                                        Dim intervallo As Single

                                        ' With a tolerance of 0.01, the opening must start at or
                                        ' after the wall's first point and end within its length.
                                        ' Example: wall 4.0, window 1.2 wide centred at 3.5 ends
                                        ' at 4.1 and is flagged.
                                        intervallo = (.DistanzadaP1 - (.Lunghezza / 2))

                                        If intervallo < -soglia Then
                                            Dispersioni_Avvertimenti_Add(My.Resources.Il_serramento_è_stato_inserito & stringaTrovataMadre, i)
                                        End If

                                        intervallo = (.DistanzadaP1 + (.Lunghezza / 2))

                                        Dim differenza = System.Math.Abs(intervallo - r.Grafica.Lunghezza)
                                        If intervallo > r.Grafica.Lunghezza AndAlso differenza > soglia Then
                                            Dispersioni_Avvertimenti_Add("Il serramento si estende oltre la parete che lo contiene" & stringaTrovataMadre, i)
                                        End If
                                    End If
                                Else
                                    ' An opening with no hosting wall loses its Analizza warning
                                    ' and gets one telling the user to remove it; the direction
                                    ' and height checks are then skipped.
                                    If Not AREASTRU = "" Then
                                        Dispersioni_Avvertimenti_Elimina(AREASTRU & stringaTrovataMadre)
                                    End If

                                    Dispersioni_Avvertimenti_Add("Il Serramento non appartiene a nessuna struttura: RIMUOVILO dal disegno tramite il pannello 'Edificio'" & stringaTrovataMadre, i)
                                    strutturaNonTrovata = True
                                End If
                                If Not strutturaNonTrovata Then
                                    If Not r.Verso = .Verso Then
                                        Dispersioni_Avvertimenti_Add("Il Serramento ha un verso di dispersione diverso da quello della parete che lo ospita" & stringaTrovataMadre, i)
                                    End If

                                    ' A sill higher than 1.2 times the level height is flagged:
                                    ' with himp 2.7 the limit is 3.24.
                                    If .HDaTerra > Livelli_GetHimp(i, 0, 0) * 1.2 Then
                                        Dispersioni_Avvertimenti_Add("Il Serramento ha un'altezza dal pavimento eccessiva" & stringaTrovataMadre, i)
                                    End If
                                End If
                            Case .IsPorta


                                Dim r = pEdificio.Livelli(i).Strutture.GetStruttura(.GUIDMadre)


                                If Not r Is Nothing Then
                                    Const soglia As Double = 0.01
                                    Dim lunghezza_parete As Single = r.Grafica.Lunghezza
                                    Dim intervallo As Single

                                    intervallo = (.DistanzadaP1 - (.Lunghezza / 2))

                                    If intervallo < -soglia Then
                                        Dispersioni_Avvertimenti_Add("La porta è stata inserita fuori dalla parete a cui appartiene" & stringaTrovataMadre, i)
                                    End If

                                    intervallo = (.DistanzadaP1 + (.Lunghezza / 2))

                                    Dim differenza = System.Math.Abs(intervallo - r.Grafica.Lunghezza)
                                    If intervallo > r.Grafica.Lunghezza AndAlso differenza > soglia Then
                                        Dispersioni_Avvertimenti_Add("La porta si estende oltre la parete che la contiene" & stringaTrovataMadre, i)
                                    End If
                                Else
                                    If Not AREASTRU = "" Then

                                        Dispersioni_Avvertimenti_Elimina(AREASTRU & stringaTrovataMadre)
                                    End If

                                    Dispersioni_Avvertimenti_Add("La Porta non appartiene a nessuna struttura: RIMUOVILA dal disegno tramite il pannello 'Edificio'" & stringaTrovataMadre, i)
                                    strutturaNonTrovata = True
                                End If

                                If Not strutturaNonTrovata Then
                                    If Not r.Verso = .Verso Then
                                        Dispersioni_Avvertimenti_Add("La Porta ha un verso di dispersione diverso da quello della parete che lo ospita" & stringaTrovataMadre, i)
                                    End If
                                End If
                            ' Each link with a percentage above 0.0001 is flagged when the linked
                            ' structure loses heat toward the room's interior, or when its Verso
                            ' names one of the TipoZNR 2 zones.
                            Case .IsPonte 'Ponte termico
                                If Not .GUIDStrutturaAssociata = "" Then
                                    Dim elenco_GUID_linkati = .GUIDStrutturaAssociata.Split("|"c)
                                    Dim elenco_percLoc = .PercStrutturaAssociata.Split("|"c)

                                    For tt As Integer = 0 To elenco_GUID_linkati.Length - 1
                                        If elenco_GUID_linkati(tt) = "" Then Continue For
                                        If pEdificio.Livelli(i).Strutture.DizionarioGUID_TO_INDEX.ContainsKey(elenco_GUID_linkati(tt)) Then
                                            Dim r As Struttura = pEdificio.Livelli(i).Strutture(pEdificio.Livelli(i).Strutture.DizionarioGUID_TO_INDEX(elenco_GUID_linkati(tt)))
                                            Dim percLoc As String = ""
                                            percLoc = elenco_percLoc(tt)
                                            If Not percLoc = "" AndAlso CSng(percLoc) > 0.0001 Then
                                                If r.DisperdeVersoInterno Then
                                                    Dispersioni_Avvertimenti_Add("Il ponte è associato alla struttura [" & r.Codice & "] che disperde verso l'interno del locale" & stringaTrovataMadre, i)
                                                ElseIf listaZoneNonRi.Contains(r.Verso.ToLower) Then
                                                    Dispersioni_Avvertimenti_Add("Il ponte è associato alla struttura [" & r.Codice & "] che disperde verso un locale riscaldato da un altro impianto" & stringaTrovataMadre, i)
                                                End If
                                            End If
                                        End If
                                    Next
                                End If

                        End Select
                        ' Structures flagged VersoZNR must name an existing unheated zone
                        ' (compared case-insensitively); Passata is set only for the structures
                        ' that reach this test.
                        If Not .VersoZNR Then Continue For
                        Dim trovatoNOME = False
                        If Not .NomeZNR = "" Then
                            For ww As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                                If progettoCorrente.IstanzaProprieta.gb_ZoneNon(ww).Nome.ToLower = .NomeZNR.ToLower Then

                                    trovatoNOME = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not trovatoNOME Then
                            Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_disperde_verso_un & stringaTrovataMadre, i)
                        End If
                        .Passata = True
                    End With
                Next


                ' A level holding a room but no floor or no ceiling gets a warning whose structure
                ' fields hold "-" and Tipo 0.
                If trovata_serra Then
                    If trovata_pavimento = False Then
                        stringaTrovataMadre = "|" & "-" & "|" & "-" & "|" & "0" & "|-|" & pEdificio.Livelli(i).Nome & "|" & i.ToString
                        Dispersioni_Avvertimenti_Add("Non hai disegnato il pavimento" & stringaTrovataMadre, i)
                    End If
                    If trovata_soffitto = False Then
                        stringaTrovataMadre = "|" & "-" & "|" & "-" & "|" & "0" & "|-|" & pEdificio.Livelli(i).Nome & "|" & i.ToString
                        Dispersioni_Avvertimenti_Add("Non hai disegnato il soffitto" & stringaTrovataMadre, i)
                    End If
                End If

            Next

            ' With warnings, the error panel is built, bound to pAvvertimenti and shown, and the
            ' drawing is resized and zoomed to fit. Without warnings the panel is hidden and a
            ' message is shown.
            If pAvvertimenti.Count > 0 Then
                interfaccia_CreaErrori()
                CtrErrori2.ListaErrori = pAvvertimenti
                CtrErrori2.Visible = True
                CtrErrori2.Mostra()

                Application.DoEvents()

                D2DImpianto.SetPaperSize(D2DImpianto.ClientRectangle.Width - 1, D2DImpianto.ClientRectangle.Height - 1)

                Zoom_Tutto()

                Application.DoEvents()
            Else
                If Not CtrErrori2 Is Nothing Then CtrErrori2.Visible = False
                MsgBox(My.Resources.L_analisi_non_ha_evidenziato_e, MsgBoxStyle.Information, My.Resources.Attenzione)

            End If
        End If

        ' Fifth and last step of ProgressBarAnalisi; the bar is hidden once it is reached.
        If analizzaTutto = True Then
            ProgressBarAnalisi.Value += 1
            Application.DoEvents()
            ProgressBarAnalisi.Visible = False

        End If

        If log Then
            My.Computer.FileSystem.WriteAllText(tempo_dispersioni, "FINE: " & st.ElapsedTicks.ToString() & vbCrLf, True)
        End If
        st.Stop()

        ' Raised only when the routine reaches its end; the two early exits after the deletion do
        ' not raise it.
        RaiseEvent AggiornatoDatabase()

    End Sub

#End Region
End Class
End Namespace
