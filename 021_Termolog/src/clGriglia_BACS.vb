' Fills a Syncfusion GridControl with the BACS report of a project: an efficiency picture, a class
' table per service with score, class and fbacs factors, then one detail table per service listing
' its active controls. CreazioneTabelle drives the whole build, and every table helper appends
' rows through aggiungiRiga, writing into the shared current row nRiga and looping up to the
' shared last column nColonne from the base class. All data are read through IstanzaBACS, which is
' either the instance handed to the CreazioneTabelle overload or the current project's BACS.
' nColonne is 7 for the picture and class table and is narrowed to 5 while the service tables are
' drawn, so their titles, headers and borders stop at the class column. Most methods run under On
' Error Resume Next, so a failing step is skipped and drawing goes on.
Imports Termolog.Strumenti
Imports System.IO
Imports System.Windows.Forms
Imports Termolog.Archivi
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid

''' <summary>
''' Report grid for the BACS section; the base class owns the grid, the row cursor and the drawing
''' helpers used here.
''' </summary>
Public Class clGriglia_BACS
    Inherits clGriglia_Base
    ''' <summary>
    ''' Stays Nothing unless the CreazioneTabelle overload supplies an instance; once set it is kept
    ''' for every later build of this object.
    ''' </summary>
    Private _BACS As Archivi.BACS.BACS = Nothing
    ''' <summary>
    ''' Starts with nColonne at the last column (F_EL = 7), which the picture and class table rely
    ''' on.
    ''' </summary>
    Public Sub New(ByRef _Grid As GridControl)
        MyBase.New(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, _Grid, Nothing, False, "", False, False, False, False, "", False)
        nColonne = E_COLONNA.F_EL
    End Sub

    ''' <summary>
    ''' Falls back to progettoCorrente.BACS while no explicit instance was given, so each read sees
    ''' the project's current object.
    ''' </summary>
    Private ReadOnly Property IstanzaBACS As Archivi.BACS.BACS
        Get
            If _BACS Is Nothing Then Return progettoCorrente.BACS
            Return _BACS
        End Get
    End Property

    ''' <summary>
    ''' Grid column indexes; the first, SPAZIO_INIZIO, is only an 8-pixel left margin and receives
    ''' no content.
    ''' </summary>
    Private Enum E_COLONNA
        SPAZIO_INIZIO = 1
        CONTROLLO = 2
        SCELTA = 3
        PUNTEGGIO = 4
        CLASSE = 5
        F_TH = 6
        F_EL = 7
    End Enum

    ''' <summary>
    ''' Errors are ignored, so a failed width assignment leaves that column as it was and the rest
    ''' are still set.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next
        _Grid.ColWidths(E_COLONNA.SPAZIO_INIZIO) = 8
        _Grid.ColWidths(E_COLONNA.PUNTEGGIO) = 70
        _Grid.ColWidths(E_COLONNA.CLASSE) = 70
        _Grid.ColWidths(E_COLONNA.F_TH) = 60
        _Grid.ColWidths(E_COLONNA.F_EL) = 60

        ' The two text columns share 640 pixels equally: 640 / 2 = 320 each, on top of 8 + 70 + 70
        ' + 60 + 60 = 268 for the fixed columns.
        Dim lunghezzaRimanente As Integer = 640
        _Grid.ColWidths(E_COLONNA.CONTROLLO) = lunghezzaRimanente / 2
        _Grid.ColWidths(E_COLONNA.SCELTA) = _Grid.ColWidths(E_COLONNA.CONTROLLO)
    End Sub

    ''' <summary>
    ''' Stores the given instance before building, so every table helper reads this instance rather
    ''' than the project's.
    ''' </summary>
    Public Overloads Sub CreazioneTabelle(ByRef BACS As Archivi.BACS.BACS)
        On Error Resume Next
        _BACS = BACS
        CreazioneTabelle()
    End Sub

    ''' <summary>
    ''' Builds the full report from scratch; the picture and class table use all seven columns, the
    ''' service tables only up to the class column.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next

        ' The maximum of 11 matches the steps on the full path: two AvanzaProgress calls here, two
        ' around the service tables, and seven inside CreaTabelleServizi; the path without BACS
        ' systems advances only three times.
        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = 11
        End If

        ' BeginUpdate and EndUpdate bracket all row and style changes so the grid repaints once at
        ' the end.
        _Grid.BeginUpdate()
        InitGrid()
        _Grid.Font = Programma.fontNuovo
        Griglia.GrigliaDefaultAlignCenter(_Grid)

        _Grid.ColStyles(E_COLONNA.CONTROLLO).HorizontalAlignment = GridHorizontalAlignment.Left
        _Grid.ColStyles(E_COLONNA.CONTROLLO).TextMargins.Left = 5

        _Grid.ColStyles(E_COLONNA.SCELTA).HorizontalAlignment = GridHorizontalAlignment.Left
        _Grid.ColStyles(E_COLONNA.SCELTA).TextMargins.Left = 5


        ' The PictureBox cell model is registered only once per grid, so a rebuild does not
        ' register it again.
        If Not _Grid.CellModels.ContainsKey("PictureBox") Then RegisterCellModel.GridCellType(_Grid, CustomCellTypes.PictureBox)

        AvanzaProgress()
        Titolo("Risultato efficienza BACS", "")
        CreaTabellaEfficienza()
        AvanzaProgress()

        ' A building flagged without BACS systems gets only a titled message instead of the class
        ' and service tables.
        If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
            Titolo("Dettagli di calcolo - Classe BACS", "")
            CreaTabellaClasse()
            AvanzaProgress()
            Titolo("Dettagli di calcolo - Punteggio per singolo servizio", "")
            CreaTabelleServizi()
            AvanzaProgress()
            ' Runs after the service tables, so its warning lands below the details title when no
            ' control is active anywhere.
            CreaMessaggioNessunaVoce()
        Else
            Titolo("Dettagli di calcolo", "")
            CreaMessaggioServizioNonAttivo()
            AvanzaProgress()
        End If

        ' Reached even after an error in a step above, since errors resume at the next statement.
        _Grid.EndUpdate()

    End Sub

#Region "TABELLA CLASSE"

    ''' <summary>
    ''' Shows the computed efficiency picture if it exists in folderTemp, otherwise the picture for
    ''' the not-yet-calculated state.
    ''' </summary>
    Private Sub CreaTabellaEfficienza()
        On Error Resume Next
        Me.aggiungiRiga()

        Dim percorso As String = Archivi.BACS.BACS_Immagini.OUTPUT_nomefileImmagine_TabellaEfficienza(folderTemp)
        If Not IO.File.Exists(percorso) Then percorso = Archivi.BACS.BACS_Immagini.INPUT_nomefileImmagine_TabellaEfficienza_NON_CALCOLATO

        ' The picture is copied to a fixed name in the system temp folder, keeping the source
        ' extension, and loaded from that copy.
        Dim percorsoTemp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempBACS" & System.IO.Path.GetExtension(percorso))
        ' File.Copy without overwrite fails when the destination exists, so an earlier copy is
        ' deleted first.
        If IO.File.Exists(percorsoTemp) Then IO.File.Delete(percorsoTemp)

        IO.File.Copy(percorso, percorsoTemp)

        ' Merges the row from CONTROLLO to nColonne (columns 2 to 7 here) so the picture spans the
        ' report width.
        CoveredRanges(Me.nRiga, E_COLONNA.CONTROLLO, nRiga, nColonne)

        Grid.Item(nRiga, E_COLONNA.CONTROLLO).CellType = "PictureBox"
        Dim img As Image = Strumenti.Immagini.CaricaImmagine(percorsoTemp)
        ' Without the picture in the program's Immagini folder the row stays empty (its height and Dispose met Nothing).
        If img Is Nothing Then Exit Sub
        ' The style gets a new Bitmap built from the loaded image, so the original image can be
        ' disposed below while the cell keeps its own copy.
        Dim pbStyle As New PictureBoxStyleProperties(Grid.Item(nRiga, E_COLONNA.CONTROLLO))
        pbStyle.Image = New Bitmap(img)
        pbStyle.SizeMode = PictureBoxSizeMode.CenterImage

        ' Row height follows the picture's pixel height so the centred image is not clipped.
        Grid.RowHeights(nRiga) = img.Height
        img.Dispose()


    End Sub

    ''' <summary>
    ''' One row per service present in the building, in the order heating, hot water, cooling,
    ''' ventilation, lighting.
    ''' </summary>
    Private Sub CreaTabellaClasse()
        On Error Resume Next

        Tabella_IntestazioneClasse()

        ' The project's classification is passed to every factor lookup, so the same class can
        ' give different factors for a different classification.
        Dim ClasseImpostata As Archivi.clProgetto.E_CLASSIFICAZIONE = progettoCorrente.Classificazione

        With IstanzaBACS.Output
            ' Each service is shown only when the building has that plant; a missing plant leaves
            ' no row rather than an empty one.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then _
                aggiungiRigaClasse(My.Resources.Riscaldamento, "MEDIA punteggi (H+Schermature+TBM)", .PunteggioH, .ClasseH, .FTermico(Archivi.clDati.E_SINGOLO_SERVIZIO.H, ClasseImpostata), .FElettrico(Archivi.clDati.E_SINGOLO_SERVIZIO.H, ClasseImpostata))

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then _
                aggiungiRigaClasse(My.Resources.Acqua_calda_sanitaria, "MEDIA punteggi (W+TBM)", .PunteggioW, .ClasseW, .FTermico(Archivi.clDati.E_SINGOLO_SERVIZIO.W, ClasseImpostata), .FElettrico(Archivi.clDati.E_SINGOLO_SERVIZIO.W, ClasseImpostata))

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then _
                aggiungiRigaClasse(My.Resources.Raffrescamento, "MEDIA punteggi (C+Schermature+TBM)", .PunteggioC, .ClasseC, .FTermico(Archivi.clDati.E_SINGOLO_SERVIZIO.C, ClasseImpostata), .FElettrico(Archivi.clDati.E_SINGOLO_SERVIZIO.C, ClasseImpostata))

            ' Ventilation and lighting pass 0 as thermal factor, which aggiungiRigaClasse turns
            ' into "-".
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then _
                aggiungiRigaClasse(My.Resources.Ventilazione, "MEDIA punteggi (V+TBM)", .PunteggioV, .ClasseV, 0, .FElettrico(Archivi.clDati.E_SINGOLO_SERVIZIO.V, ClasseImpostata))

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then _
                aggiungiRigaClasse(My.Resources.Illuminazione, "MEDIA punteggi (L+TBM)", .PunteggioL, .ClasseL, 0, .FElettrico(Archivi.clDati.E_SINGOLO_SERVIZIO.L, ClasseImpostata))

        End With
        Tabella_Chiusura()
    End Sub

    ''' <summary>
    ''' Header row for the class table, written across all columns up to nColonne (7 here),
    ''' including the two fbacs factor columns.
    ''' </summary>
    Private Sub Tabella_IntestazioneClasse()
        On Error Resume Next

        Tabella_Intestazione()
        For i As Integer = E_COLONNA.CONTROLLO To nColonne
            Select Case i
                Case E_COLONNA.CONTROLLO
                    Grid.Item(Me.nRiga, i).Text = Archivi.My.Resources.Impianto
                Case E_COLONNA.SCELTA
                    Grid.Item(Me.nRiga, i).Text = My.Resources.Calcolo
                Case E_COLONNA.PUNTEGGIO
                    Grid.Item(Me.nRiga, i).Text = "Punteggio"
                Case E_COLONNA.CLASSE
                    Grid.Item(Me.nRiga, i).Text = My.Resources.Classe
                Case E_COLONNA.F_TH
                    Grid.Item(Me.nRiga, i).Text = "fbacs,th"
                Case E_COLONNA.F_EL
                    Grid.Item(Me.nRiga, i).Text = "fbacs,el"
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Writes one service row of the class table and boxes it with borders like the other rows.
    ''' </summary>
    Private Sub aggiungiRigaClasse(ByVal testo As String, ByVal calcolo As String, ByVal punteggio As Single, ByVal classe As Archivi.BACS.BACS.E_CLASSE_BACS, ByVal fth As Single, ByVal fel As Single)
        Me.aggiungiRiga()
        Me.Grid.Item(nRiga, E_COLONNA.CONTROLLO).Text = testo

        Me.Grid.Item(nRiga, E_COLONNA.SCELTA).Text = calcolo

        ' The score is rounded to two decimals before display, e.g. 1.8333 shows as 1.83,
        ' formatted with the current culture.
        Me.Grid.Item(nRiga, E_COLONNA.PUNTEGGIO).Text = Math.Round(punteggio, 2).ToString

        ' The class is shown by its enum name, in bold and in the colour mapped for that class.
        Me.Grid.Item(nRiga, E_COLONNA.CLASSE).Text = classe.ToString
        Me.Grid.Item(nRiga, E_COLONNA.CLASSE).Font.Bold = True
        Grid.Item(nRiga, E_COLONNA.CLASSE).TextColor = Archivi.BACS.BACS.CLASSE_BACS_ToColor(classe)

        ' Any factor of zero or below is shown as "-", which covers the 0 passed for services
        ' without a thermal factor.
        Me.Grid.Item(nRiga, E_COLONNA.F_TH).Text = IIf(fth <= 0, "-", fth.ToString)
        Me.Grid.Item(nRiga, E_COLONNA.F_EL).Text = IIf(fel <= 0, "-", fel.ToString)


        ' Left black border only on the first text column, right black border on every cell, grey
        ' line under every cell, so stacked rows form one box.
        For i As Short = E_COLONNA.CONTROLLO To nColonne
            If i = E_COLONNA.CONTROLLO Then Grid_Cella_RigaSinistraNera(nRiga, i)
            Grid_Cella_RigaDestraNera(nRiga, i)
            Grid_Cella_RigaSottoGrigia(nRiga, i)
        Next

    End Sub
#End Region

#Region "TABELLE SERVIZI"
    ''' <summary>
    ''' Narrows the table width to the class column (5) for all service tables, then restores 7 at
    ''' the end so later rows span the full width again.
    ''' </summary>
    Private Sub CreaTabelleServizi()
        On Error Resume Next
        nColonne = E_COLONNA.CLASSE
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then CreaTabellaH()
        ' Progress advances after each step whether or not its table was drawn, keeping the count
        ' at seven to match the maximum set earlier.
        AvanzaProgress()
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then CreaTabellaW()
        AvanzaProgress()
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then CreaTabellaC()
        AvanzaProgress()
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then CreaTabellaV()
        AvanzaProgress()
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then CreaTabellaL()
        AvanzaProgress()
        ' The shading table is tried only when heating or cooling is present, the two services
        ' whose class averages include shading.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 OrElse Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then CreaTabellaFin()
        AvanzaProgress()
        ' The TBM table is tried for every building; it still exits when no TBM control is active.
        CreaTabellaTBM()
        AvanzaProgress()

        nColonne = E_COLONNA.F_EL
    End Sub

    ''' <summary>
    ''' Skips the whole table, title included, when no heating control is active; otherwise lists
    ''' each active control with its chosen option and class, then the total.
    ''' </summary>
    Private Sub CreaTabellaH()
        On Error Resume Next
        If IstanzaBACS.ImpiantoH.ControlliAttivi = 0 Then Exit Sub
        TitoloTabella("Automazione impianto di riscaldamento")
        Tabella_IntestazioneServizio()
        ' Remembers the header row so the resize below covers the header and every control row.
        Dim rigaInizioTabella As Integer = nRiga
        With IstanzaBACS.ImpiantoH
            If .ControlloEmissione_Attivo Then aggiungiRigaControllo("Controllo di emissione", Archivi.BACS.BACS_H.CONTROLLO_EMISSIONE_ToString(.ControlloEmissione), .HEAT_EMIS_CTRL_DEF)
            If .ControlloEmissioneTABS_Attivo Then aggiungiRigaControllo("Controllo di emissione per sistemi con attivazione termica delle masse TABS", Archivi.BACS.BACS_H.CONTROLLO_EMISSIONE_TABS_ToString(.ControlloEmissioneTABS), .HEAT_EMIS_CTRL_TABS)
            If .RegolazioneTemperaturaAcqua_Attivo Then aggiungiRigaControllo("Regolazione della temperatura dell'acqua calda nella rete di distribuzione mandata o ritorno", Archivi.BACS.BACS_H.REGOLAZIONE_T_ACQUA_ToString(.RegolazioneTemperaturaAcqua), .HEAT_DISTR_CTRL_TMP)
            If .ControlloPompeCircolazione_Attivo Then aggiungiRigaControllo("Controllo delle pompe di circolazione della rete", Archivi.BACS.BACS_H.CONTROLLO_POMPE_CIRCOLAZIONE_ToString(.ControlloPompeCircolazione), .HEAT_DISTR_CTRL_PMP)
            If .DistribuzioneBilanciamento_Attivo Then aggiungiRigaControllo("Distribuzione riscaldamento a bilanciamento idronico", Archivi.BACS.BACS_H.DISTRIBUZIONE_BILANCIAMENTO_ToString(.DistribuzioneBilanciamento), .HEAT_DISTR_CTRL_HYDR)
            If .ControlloIntermittenteDistribuzione_Attivo Then aggiungiRigaControllo("Controllo intermittente di emissione e/o distribuzione", Archivi.BACS.BACS_H.CONTROLLO_INTERMITTENTE_ToString(.ControlloIntermittenteDistribuzione), .HEAT_DISTR_CTRL)
            If .ControlloGenerazioneCaldaie_Attivo Then aggiungiRigaControllo("Controllo di generazione per caldaie e teleriscaldamento", Archivi.BACS.BACS_H.GENERAZIONE_CALDAIE_ToString(.ControlloGenerazioneCaldaie), .HEAT_GEN_CTRL_CD)
            If .ControlloGenerazionePDC_Attivo Then aggiungiRigaControllo("Controllo di generazione per pompe di calore", Archivi.BACS.BACS_H.GENERAZIONE_PDC_ToString(.ControlloGenerazionePDC), .HEAT_GEN_CTRL_HP)
            If .ControlloGenerazioneUnita_Attivo Then aggiungiRigaControllo("Controllo di generazione per unità esterne", Archivi.BACS.BACS_H.GENERAZIONE_UNITA_ToString(.ControlloGenerazioneUnita), .HEAT_GEN_CTRL_OU)
            If .GestioneSequenzialeGeneratori_Attivo Then aggiungiRigaControllo("Gestione sequenziale di diversi generatori", Archivi.BACS.BACS_H.GESTIONE_GENERATORI_ToString(.GestioneSequenzialeGeneratori), .HEAT_GEN_CTRL_SEQ)
            If .ControlloAccumulatoreTES_Attivo Then aggiungiRigaControllo("Controllo dell'accumulatore termico TES ", Archivi.BACS.BACS_H.CONTROLLO_TES_ToString(.ControlloAccumulatoreTES), .HEAT_TES_CTRL)
        End With
        ' Fits row heights to the long control descriptions so wrapped text stays visible.
        Grid.RowHeights.ResizeToFit(GridRangeInfo.Rows(rigaInizioTabella, Me.nRiga))

        ' Closes with a black line, the service total and an empty spacer row before the next
        ' table.
        Tabella_ChiusuraServizio(Me.IstanzaBACS.Output.TotaleH)
    End Sub

    ''' <summary>
    ''' Same layout as the heating table, for the hot-water controls and their total.
    ''' </summary>
    Private Sub CreaTabellaW()
        On Error Resume Next
        If IstanzaBACS.ImpiantoW.ControlliAttivi = 0 Then Exit Sub
        TitoloTabella("Automazione impianto per acqua calda sanitaria")
        Tabella_IntestazioneServizio()
        Dim rigaInizioTabella As Integer = nRiga
        With IstanzaBACS.ImpiantoW
            If .ControlloTMediantePDC_Attivo Then aggiungiRigaControllo("Controllo della temperatura di accumulo mediante riscaldatore elettrico integrato o pompa di calore elettrica", Archivi.BACS.BACS_W.CONTROLLO_T_PDC_ToString(.ControlloTMediantePDC), .DHW_STRG_CTRL_EL)
            If .ControlloTMedianteGeneratore_Attivo Then aggiungiRigaControllo("Controllo della temperatura di accumulo dell'acs mediante generatore di calore", Archivi.BACS.BACS_W.CONTROLLO_T_GENERATORE_ToString(.ControlloTMedianteGeneratore), .DHW_STRG_CTRL_HG)
            If .ControlloTMedianteCollettore_Attivo Then aggiungiRigaControllo("Controllo della temperatura di accumulo dell'acs con collettore solare e generatore di calore", Archivi.BACS.BACS_W.CONTROLLO_T_COLLETTORE_ToString(.ControlloTMedianteCollettore), .DHW_STRG_CTRL_SOL)
            If .ControlloPompeCircolazione_Attivo Then aggiungiRigaControllo("Controllo della pompa di circolazione dell'acs", Archivi.BACS.BACS_W.CONTROLLO_POMPE_CIRCOLAZIONE_ToString(.ControlloPompeCircolazione), .DHW_CIRC_CTRL)
        End With
        Grid.RowHeights.ResizeToFit(GridRangeInfo.Rows(rigaInizioTabella, Me.nRiga))

        Tabella_ChiusuraServizio(Me.IstanzaBACS.Output.TotaleW)
    End Sub

    ''' <summary>
    ''' Same layout as the heating table, for the cooling controls and their total.
    ''' </summary>
    Private Sub CreaTabellaC()
        On Error Resume Next
        If IstanzaBACS.ImpiantoC.ControlliAttivi = 0 Then Exit Sub
        TitoloTabella("Automazione impianto di raffrescamento")
        Tabella_IntestazioneServizio()
        Dim rigaInizioTabella As Integer = nRiga
        With IstanzaBACS.ImpiantoC
            If .ControlloEmissione_Attivo Then aggiungiRigaControllo("Controllo di emissione", Archivi.BACS.BACS_C.CONTROLLO_EMISSIONE_ToString(.ControlloEmissione), .CLG_EMIS_CTRL_DEF)
            If .ControlloEmissioneTABS_Attivo Then aggiungiRigaControllo("Controllo di emissione per sistemi con attivazione termica delle masse TABS", Archivi.BACS.BACS_C.CONTROLLO_EMISSIONE_TABS_ToString(.ControlloEmissioneTABS), .CLG_EMIS_CTRL_TABS)
            If .RegolazioneTemperaturaAcqua_Attivo Then aggiungiRigaControllo("Regolazione della temperatura dell'acqua fredda nella rete di distribuzione mandata o ritorno", Archivi.BACS.BACS_C.REGOLAZIONE_T_ACQUA_ToString(.RegolazioneTemperaturaAcqua), .CLG_DISTR_CTRL_TMP)
            If .ControlloPompeDistribuzione_Attivo Then aggiungiRigaControllo("Controllo delle pompe di distribuzione della rete", Archivi.BACS.BACS_C.CONTROLLO_POMPE_DISTRIBUZIONE_ToString(.ControlloPompeDistribuzione), .CLG_DISTR_CTRL_PMP)
            If .DistribuzioneBilanciamento_Attivo Then aggiungiRigaControllo("Distribuzione raffrescamento a bilanciamento idronico", Archivi.BACS.BACS_C.DISTRIBUZIONE_BILANCIAMENTO_ToString(.DistribuzioneBilanciamento), .CLG_DISTR_CTRL_HYDR)
            If .ControlloIntermittenteDistribuzione_Attivo Then aggiungiRigaControllo("Controllo intermittente di emissione e/o distribuzione", Archivi.BACS.BACS_C.CONTROLLO_INTERMITTENTE_ToString(.ControlloIntermittenteDistribuzione), .CLG_DISTR_CTRL)
            If .InterlockSistemiHC_Attivo Then aggiungiRigaControllo("Interconnessione (interlock) tra i sistemi di controllo di emissione e distribuzione degli impianti di riscaldamento e raffrescamento", Archivi.BACS.BACS_C.INTERLOCK_SISTEMI_ToString(.InterlockSistemiHC), .CLG_GEN_CTRL_HC)
            If .ControlloGeneratori_Attivo Then aggiungiRigaControllo("Controllo di diversi generatori per raffrescamento", Archivi.BACS.BACS_C.CONTOLLO_GENERATORI_ToString(.ControlloGeneratori), .CLG_GEN_CTRL)
            If .GestioneSequenzialeGeneratori_Attivo Then aggiungiRigaControllo("Gestione sequenziale di diversi generatori", Archivi.BACS.BACS_C.GESTIONE_GENERATORI_ToString(.GestioneSequenzialeGeneratori), .CLG_GEN_CTRL_SEQ)
            If .ControlloAccumulatoreTES_Attivo Then aggiungiRigaControllo("Controllo dell'accumulatore termico (TES)", Archivi.BACS.BACS_C.GESTIONE_GENERATORI_ToString(.ControlloAccumulatoreTES), .CLG_TES_CTRL)
        End With
        Grid.RowHeights.ResizeToFit(GridRangeInfo.Rows(rigaInizioTabella, Me.nRiga))
        Tabella_ChiusuraServizio(Me.IstanzaBACS.Output.TotaleC)
    End Sub

    ''' <summary>
    ''' Same layout as the heating table, for the ventilation controls and their total.
    ''' </summary>
    Private Sub CreaTabellaV()
        On Error Resume Next
        If IstanzaBACS.ImpiantoV.ControlliAttivi = 0 Then Exit Sub
        TitoloTabella("Automazione impianto di ventilazione")
        Tabella_IntestazioneServizio()
        Dim rigaInizioTabella As Integer = nRiga
        With IstanzaBACS.ImpiantoV
            If .ControlloPortataAmbienti_Attivo Then aggiungiRigaControllo("Controllo della portata d'aria nei singoli ambienti", Archivi.BACS.BACS_V.CONTROLLO_PORTATA_AMBIENTI_ToString(.ControlloPortataAmbienti), .VENT_RMFLOW_CTRL)
            If .ControlloTtuttaria_Attivo Then aggiungiRigaControllo("Controllo della temperatura dell'aria nei locali (sistemi a tutt'aria)", Archivi.BACS.BACS_V.CONTROLLO_T_TUTTARIA_ToString(.ControlloTtuttaria), .VENT_RTEMP_CTRL)
            If .ControlloTmisto_Attivo Then aggiungiRigaControllo("Controllo della temperatura dell'aria nei locali (sistemi misti aria-acqua)", Archivi.BACS.BACS_V.CONTROLLO_T_MISTO_ToString(.ControlloTmisto), .VENT_RTEMP_COORD)
            If .ControlloPortataEsterna_Attivo Then aggiungiRigaControllo("Controllo del flusso d'aria esterno", Archivi.BACS.BACS_V.CONTROLLO_PORTATA_ToString(.ControlloPortataEsterna), .VENT_OAFLOW_CTRL)
            If .ControlloPortataUTA_Attivo Then aggiungiRigaControllo("Controllo della portata d'aria a livello delle UTA", Archivi.BACS.BACS_V.CONTROLLO_PORTATA_UTA_ToString(.ControlloPortataUTA), .VENT_AHUFLOW_CTRL)
            If .ControlloAntiGhiaccio_Attivo Then aggiungiRigaControllo("Protezione dal gelo sul lato di scarico aria dello scambiatore di calore", Archivi.BACS.BACS_V.CONTROLLO_ANTI_GHIACCIO_ToString(.ControlloAntiGhiaccio), .VENT_HRICE_CTRL)
            If .ControlloRecuperatore_Attivo Then aggiungiRigaControllo("Controllo del recuperatore di calore (prevenzione del surriscaldamento)", Archivi.BACS.BACS_V.CONTROLLO_RECUPERATORE_ToString(.ControlloRecuperatore), .VENT_HRHEAT_CTRL)
            If .ModalitàFreeCooling_Attivo Then aggiungiRigaControllo("Raffrescamento per circolazione d'aria (free cooling)", Archivi.BACS.BACS_V.MODALITA_FREECOOLING_ToString(.ModalitàFreeCooling), .VENT_FREECOOL_CTRL)
            If .ControlloTaria_Attivo Then aggiungiRigaControllo("Controllo della temperatura dell'aria in ingresso all'UTA", Archivi.BACS.BACS_V.CONTROLLO_T_ARIA_ToString(.ControlloTaria), .VENT_AHUSAT_CTRL)
            If .ControlloUmidità_Attivo Then aggiungiRigaControllo("Controllo dell'umidità ", Archivi.BACS.BACS_V.CONTROLLO_UMIDITA_ToString(.ControlloUmidità), .VENT_HUM_CTRL)
        End With
        Grid.RowHeights.ResizeToFit(GridRangeInfo.Rows(rigaInizioTabella, Me.nRiga))
        Tabella_ChiusuraServizio(Me.IstanzaBACS.Output.TotaleV)
    End Sub

    ''' <summary>
    ''' Same layout as the heating table, for the two lighting controls and their total.
    ''' </summary>
    Private Sub CreaTabellaL()
        On Error Resume Next
        If IstanzaBACS.ImpiantoL.ControlliAttivi = 0 Then Exit Sub
        TitoloTabella("Automazione impianto di illuminazione")
        Tabella_IntestazioneServizio()
        Dim rigaInizioTabella As Integer = nRiga

        With IstanzaBACS.ImpiantoL
            If .ControlloOccupanti_Attivo Then aggiungiRigaControllo("Regolazione in base alla presenza", Archivi.BACS.BACS_L.CONTROLLO_OCCUPANTI_ToString(.ControlloOccupanti), .LIGHT_OCC_CTRL)
            If .ControlloNaturale_Attivo Then aggiungiRigaControllo("Regolazione in base alla luce diurna", Archivi.BACS.BACS_L.E_CONTROLLO_NATURALE_ToString(.ControlloNaturale), .LIGHT_LEVEL_CTRL)
        End With

        Grid.RowHeights.ResizeToFit(GridRangeInfo.Rows(rigaInizioTabella, Me.nRiga))
        Tabella_ChiusuraServizio(Me.IstanzaBACS.Output.TotaleL)
    End Sub

    ''' <summary>
    ''' Uses the shading counter of ImpiantoAltro, separate from the TBM counter, so each of the two
    ''' tables can appear alone.
    ''' </summary>
    Private Sub CreaTabellaFin()
        On Error Resume Next
        If IstanzaBACS.ImpiantoAltro.ControlliAttiviFin = 0 Then Exit Sub
        TitoloTabella("Automazione schermature esterne")
        Tabella_IntestazioneServizio()
        Dim rigaInizioTabella As Integer = nRiga
        With IstanzaBACS.ImpiantoAltro
            If .ControlloAperture_Attivo Then aggiungiRigaControllo("Controllo delle schermature solari", Archivi.BACS.BACS_Altro.CONTROLLO_APERTURE_ToString(.ControlloAperture), .BLIND_CTRL)
        End With
        Grid.RowHeights.ResizeToFit(GridRangeInfo.Rows(rigaInizioTabella, Me.nRiga))
        Tabella_ChiusuraServizio(Me.IstanzaBACS.Output.TotaleFin)
    End Sub
    ''' <summary>
    ''' Shares ImpiantoAltro with the shading table but checks only the TBM counter and shows the
    ''' TBM total.
    ''' </summary>
    Private Sub CreaTabellaTBM()
        On Error Resume Next
        If IstanzaBACS.ImpiantoAltro.ControlliAttiviTBM = 0 Then Exit Sub
        TitoloTabella("Automazione TBM sistemi di gestione tecnica degli edifici")
        Tabella_IntestazioneServizio()
        Dim rigaInizioTabella As Integer = nRiga
        With IstanzaBACS.ImpiantoAltro
            If .GestioneSetpoint_Attivo Then aggiungiRigaControllo("Gestione del setpoint", Archivi.BACS.BACS_Altro.GESTIONE_SETPOINT_ToString(.GestioneSetpoint), .BMS_SP)
            If .GestioneTempoEsecuzione_Attivo Then aggiungiRigaControllo("Gestione del tempo di esecuzione", Archivi.BACS.BACS_Altro.GESTIONE_T_EXE_ToString(.GestioneTempoEsecuzione), .BMS_RT)
            If .RilevamentoGuasti_Attivo Then aggiungiRigaControllo("Rilevamento dei guasti di sistemi tecnici di costruzione e supporto alla diagnosi dei guasti", Archivi.BACS.BACS_Altro.RILEVAMENTO_GUASTI_ToString(.RilevamentoGuasti), .BMS_FD)
            If .ReportConsumi_Attivo Then aggiungiRigaControllo("Report dei consumi eneregetici e delle condizioni interne", Archivi.BACS.BACS_Altro.REPORT_CONSUMI_ToString(.ReportConsumi), .BMS_RPR)
            If .ProduzioneEnergia_Attivo Then aggiungiRigaControllo("Produzione locale di energia e energie rinnovabili", Archivi.BACS.BACS_Altro.PRODUZIONE_ENERGIA_ToString(.ProduzioneEnergia), .BMS_RES)
            If .RecuperoCalore_Attivo Then aggiungiRigaControllo("Recupero del calore residuo e trasferimento del calore", Archivi.BACS.BACS_Altro.RECUPERO_CALORE_ToString(.RecuperoCalore), .BMS_HRC)
            If .SmartGrid_Attivo Then aggiungiRigaControllo("Integrazione Smart Grid", Archivi.BACS.BACS_Altro.SMARTGRID_ToString(.SmartGrid), .BMS_SG)
        End With
        Grid.RowHeights.ResizeToFit(GridRangeInfo.Rows(rigaInizioTabella, Me.nRiga))
        Tabella_ChiusuraServizio(Me.IstanzaBACS.Output.TotaleTBM)
    End Sub

    ''' <summary>
    ''' Title spans from the first text column to the current nColonne, which is 5 while service
    ''' tables are built.
    ''' </summary>
    Protected Overloads Sub TitoloTabella(ByVal SoggettoTabella As String)
        TitoloTabella(SoggettoTabella, E_COLONNA.CONTROLLO, nColonne)
    End Sub

    ''' <summary>
    ''' Header for service tables; with nColonne at 5 the loop stops at the class column, so no
    ''' factor headers are written.
    ''' </summary>
    Private Sub Tabella_IntestazioneServizio()
        On Error Resume Next

        Tabella_Intestazione()

        For i As Integer = E_COLONNA.CONTROLLO To nColonne

            Select Case i
                Case E_COLONNA.CONTROLLO
                    Grid.Item(Me.nRiga, i).Text = "Sistema installato"

                Case E_COLONNA.SCELTA
                    Grid.Item(Me.nRiga, i).Text = "Tipologia di controllo"

                Case E_COLONNA.PUNTEGGIO
                    Grid.Item(Me.nRiga, i).Text = "Punteggio"

                Case E_COLONNA.CLASSE
                    Grid.Item(Me.nRiga, i).Text = My.Resources.Classe
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Total is shown as an integer; the spacer row added last keeps a blank line between
    ''' consecutive tables.
    ''' </summary>
    Private Sub Tabella_ChiusuraServizio(ByVal totale As Integer)
        On Error Resume Next

        For i As Integer = E_COLONNA.CONTROLLO To nColonne
            Grid_Cella_RigaSottoNera(nRiga, i)
        Next

        aggiungiRigaTotale(totale)
        aggiungiRiga()

    End Sub


    ''' <summary>
    ''' The score column is derived from the class through CLASSE_BACS_ToPunteggio, so row score and
    ''' class always agree; unlike the class table, the class text is not coloured.
    ''' </summary>
    Private Sub aggiungiRigaControllo(ByVal testo As String, ByVal scelta As String, ByVal classe As Archivi.BACS.BACS.E_CLASSE_BACS)
        Me.aggiungiRiga()
        Me.Grid.Item(nRiga, E_COLONNA.CONTROLLO).Text = testo
        Me.Grid.Item(nRiga, E_COLONNA.SCELTA).Text = scelta
        Me.Grid.Item(nRiga, E_COLONNA.PUNTEGGIO).Text = Archivi.BACS.BACS.CLASSE_BACS_ToPunteggio(classe)
        Me.Grid.Item(nRiga, E_COLONNA.CLASSE).Text = classe.ToString
        For i As Short = E_COLONNA.CONTROLLO To nColonne
            If i = E_COLONNA.CONTROLLO Then Grid_Cella_RigaSinistraNera(nRiga, i)
            Grid_Cella_RigaDestraNera(nRiga, i)
            Grid_Cella_RigaSottoGrigia(nRiga, i)
        Next
    End Sub

    ''' <summary>
    ''' Total sits in the score column in bold; right borders on the option and score cells and a
    ''' bottom border on the score cell box it off below the table.
    ''' </summary>
    Private Sub aggiungiRigaTotale(ByVal totale As Integer)
        aggiungiRiga()
        Me.Grid.Item(nRiga, E_COLONNA.PUNTEGGIO).Text = totale
        Me.Grid.Item(nRiga, E_COLONNA.PUNTEGGIO).Font.Bold = True
        Grid_Cella_RigaDestraNera(nRiga, E_COLONNA.SCELTA)
        Grid_Cella_RigaDestraNera(nRiga, E_COLONNA.PUNTEGGIO)
        Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.PUNTEGGIO)
    End Sub

#End Region

    ''' <summary>
    ''' Rechecks the flag so the message is written only for buildings without BACS systems, even if
    ''' called on another path.
    ''' </summary>
    Private Sub CreaMessaggioServizioNonAttivo()
        If progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
            Me.aggiungiRiga()
            ' The literals 2 and 7 equal E_COLONNA.CONTROLLO and E_COLONNA.F_EL.
            ScriviCommento("Il progetto non prevede sistemi di automazione, controllo e monitoraggio finalizzati all’ottenimento di un risparmio energetico per l’edificio.", 2, 7)
        End If

    End Sub

    ''' <summary>
    ''' Warns when every one of the seven control counters is zero, the same counters that make each
    ''' service table exit, so no service table was drawn.
    ''' </summary>
    Private Sub CreaMessaggioNessunaVoce()

        If IstanzaBACS.ImpiantoH.ControlliAttivi = 0 AndAlso IstanzaBACS.ImpiantoW.ControlliAttivi = 0 AndAlso
            IstanzaBACS.ImpiantoC.ControlliAttivi = 0 AndAlso IstanzaBACS.ImpiantoV.ControlliAttivi = 0 AndAlso
            IstanzaBACS.ImpiantoL.ControlliAttivi = 0 AndAlso IstanzaBACS.ImpiantoAltro.ControlliAttiviFin = 0 AndAlso
            IstanzaBACS.ImpiantoAltro.ControlliAttiviTBM = 0 Then

            ' Both lines go after one spacer row, with the same column arguments as the message
            ' for buildings without BACS systems.
            Me.aggiungiRiga()
            ScriviCommento("Non è possibile determinare la classe BACS perché non è stata selezionata alcuna funzione di controllo nelle sezioni Opzioni di calcolo.", 2, 7)
            ScriviCommento("Imposta le funzioni di controllo attive sull’edificio e riesegui il calcolo per determinare la classe di efficienza BACS.", 2, 7)

        End If

    End Sub

End Class
