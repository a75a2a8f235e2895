' Sets up and drives the photovoltaic design form: the constructor picks the energy unit factor,
' builds the ribbon, panels and grids, then either loads an existing .xml project into a
' clSolarePhv instance or creates an empty one and shares it through impiantoSolareF. Town climate
' data flow one way. Comune_ricalcolaDatiClimatici makes sure the archive holds them,
' pComuneCorrente is reloaded only when the town name changes, and pMotoreOrario's hourly records
' are then tilted and plotted as a heat map. The panel methods copy archive or standard panel data
' into the project and the efficiency grid. The efficiency-versus-temperature chart is saved as an
' image before the report is printed.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Threading.Thread
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Cloud
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.Virtuale
Imports TERMOLOG.Solare.Helper
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Chart
Imports TERMOLOG.Strumenti.Formattazione
Imports TERMOLOG.Strumenti.Griglia
Imports TERMOLOG.Strumenti.miniMeteo
Imports DevComponents.DotNetBar
Imports TERMOLOG.Geometron.LibGeometron
Imports TERMOLOG.Geometron
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Chart

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Variabili"
    ''' <summary>
    ''' Name of the town last loaded into pComuneCorrente; compared with the current town so the
    ''' database read and climate import run only when the town changes.
    ''' </summary>
    Private pLastComune As String = ""
    Private pComuneCorrente As New Comune
    ''' <summary>
    ''' Hourly calculation engine whose climate records are filled from pComuneCorrente and then
    ''' rewritten in place by Comune_ricalcolaDatiClimatici24Ore.
    ''' </summary>
    Private pMotoreOrario As New clEN_ISO_DIS_52016
    Private pNomeFileCorrente As String = ""
    Private p_DB_PerComune As String = ""
    Private pProvincia As String = ""
    Private pGraficojs As New ctrChartJS
    ''' <summary>
    ''' Scratch two-row, twelve-column grid, disposed and rebuilt on each heat map refresh.
    ''' </summary>
    Private Tabella As New GridControl
    Private DizioPulsanti As New Generic.Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
    Private WithEvents BackgroundWorker2 As New System.ComponentModel.BackgroundWorker
    Private pLastComuneInCoda As String = ""
#End Region

    Sub New(ByVal _pNomeFileCorrente As String, ByVal _DB_PerComune As String, ByVal _cartellaDefaultProgetti As String, ByVal folder As String, Optional ByVal _AvviatoDaEsterno As eAvvio = eAvvio.Interno)

        ' With Resume Next, a failing step, such as a missing control or resource, is skipped and
        ' construction goes on, so the form can open only partly set up.
        On Error Resume Next
        pTestoUM = UMEnergia
        Select Case UMEnergia.ToUpper
            ' Energies are scaled from MJ; for kWh the factor is 1/3.6, so 36 MJ shows as 10 kWh.
            ' Any other unit keeps the factor 1.
            Case "KWH" : pCoeffUm = 0.277777777777778
            Case "MJ" : pCoeffUm = 1
            Case Else
                pCoeffUm = 1
        End Select

        ' Chiamata richiesta da Progettazione di Windows Form.
        InitializeComponent()

        ' Picks from the recent-files control are routed to the same handler that opens files from
        ' the home page.
        AddHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile

        'Aggiunge eventuali inizializzazioni dopo la chiamata a InitializeComponent()
        ' Barra degli strumenti Termolog
        RibbonControl1.BackgroundImage = Global.My.Resources.Resources.top_interfaccia_TRM
        TERMOLOG.Strumenti.RibbonControl.ImpostaColori(superTabControl1)
        ApplicationButton1.Cursor = Cursors.Hand
        Me.Cursor = Cursors.WaitCursor

        'tiene conto del sistema: su XP non usa il TextRenderer
        BarUtilities.UseTextRenderer = IIf(isWinXP(), False, True)

        ' The Tag is "A" only while the list is filled and the first entry selected, so the
        ' combo's change handling can skip this programmatic selection, as the comment says; it is
        ' cleared straight after.
        cmbNumFile.Tag = "A" 'per evitare eventcombo
        cmbNumFile.Items.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        cmbNumFile.SelectedIndex = 0
        cmbNumFile.Tag = ""

        ' The panel grid must exist before the project is loaded, since loading and the later
        ' checks read gridPannelli cells.
        Pannello_initGridPannelli()
        PanelDatiGenerali.Dock = DockStyle.Fill
        PanelRisultati.Dock = DockStyle.Fill
        PanelRisultati.BringToFront()
        PanelPannelloFabbisogni.Dock = System.Windows.Forms.DockStyle.Fill

        PanelCartaSolare2.Dock = System.Windows.Forms.DockStyle.Fill
        btnCalcolo_CircularProgressItemCalcolo.Visible = False

        AvviatoDa = _AvviatoDaEsterno
        foldertemp = folder

        p_DB_PerComune = _DB_PerComune

        pNomeFileCorrente = _pNomeFileCorrente

        ' Demo mode is on whenever the solar module is not enabled.
        pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoSolare(True)

        If CopiaFiles_DaEseguibile_AMyTermolog() Then ElementiCloud.CreaGUIDUnivociPerInstallazione()

        ' The form reports Cancel unless a later action explicitly sets another result.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        interfaccia_AggiornaCaptionConPannelloSolare()
        clPannelloFotovoltaico.RiempiComboCollettori(cmbCollettore, True)

        pSkippaStat = AvviatoDaEsterno

        'definisco la variabile per gestire le modifiche dell'utente che può voler uscire dal software senza salvare
        pNuovo = True    ' se .tpm appena creato alla partenza
        ' These fields are reset after the arguments were stored, so pNomeFileCorrente is empty
        ' from here on unless the check below restores it.
        pLastComune = ""
        pComuneCorrente = New Comune
        pMotoreOrario = New clEN_ISO_DIS_52016
        pNomeFileCorrente = ""

        'lo scopo di questa variabile è  quello quando fa il checked iniziale evitare di creare l'impianto
        'quando poi si clicca per il secondo selezionato
        pProgettoAperto = True

        ' Only an .xml path is kept. For example, "progetto.xml" is loaded, while "progetto.tpm"
        ' leaves the name empty and a new blank project is created.
        If _pNomeFileCorrente.ToLower.EndsWith(".xml") Then pNomeFileCorrente = _pNomeFileCorrente

        ' The project is loaded only when a name survived the .xml filter and the file exists;
        ' otherwise a new instance is created with its last flag set to True.
        If pNomeFileCorrente <> "" And File.Exists(pNomeFileCorrente) Then
            'istanzia la classe, apri il progetto (Carica crea anche i pannelli)
            istanzaPhv = New clSolarePhv(pNomeFileCorrente, p_DB_PerComune, foldertemp, AvviatoDaEsterno, False)

            istanzaPhv.Carica()

            ' Adds the project's own panel to the collector combo, so a panel stored only in the
            ' file can be selected.
            clPannelloFotovoltaico.aggiungiPannelloLocale(istanzaPhv, cmbCollettore)

            ' Loads the project a second time through Pannello_CaricaDatiDaFile, which also
            ' refreshes the shared references and calls Mostra.
            Pannello_CaricaDatiDaFile()
        Else
            istanzaPhv = Nothing
            istanzaPhv = New clSolarePhv("", p_DB_PerComune, foldertemp, AvviatoDaEsterno, True)
        End If

        ' impiantoSolareF points at the same instance as istanzaPhv, so code using either one sees
        ' the same project.
        impiantoSolareF = istanzaPhv
        clGlobal.folderTemp = foldertemp

        ' InitForm runs only after istanzaPhv has been assigned in both branches.
        InitForm()

        CtrRisultati.New_Load(Demo(), foldertemp, AvviatoDa)

        btnDati_Condominio.Visible = False

        Me.Cursor = Cursors.Default

        btnCartaSolare_Pan.Image = Global.My.Resources.Resources._16_pan
        btnCartaSolare_Proprieta.Image = Global.My.Resources.Resources.modifica_16
        btncartaSolare_Stampa.Image = Archivi.My.Resources.Resources.stampa_relazione
        btnCartaSolare_ZoomFinestra.Image = Global.My.Resources.Resources.zoom_finestra_16___Copia
        btnCartaSolare_ZoomTutto.Image = Global.My.Resources.Resources.zoom_24
        btnCartaSolare_Undo.Image = Global.My.Resources.Resources.undo_24
        btnCartaSolare_Elimina.Image = Global.My.Resources.Resources.elimina_16
        btnCartaSolare_Nuovo.Image = Global.My.Resources.Resources.nuovo_24
        btnCartaSolare_Redo.Image = Global.My.Resources.Resources.redo_24

        btnHelp_Autoupdate.Visible = False

        init_Form_SistemaRibbonBar(RibbonBarCartaSolare_Strumenti)
        init_Form_SistemaRibbonBar(RibbonBarCartaSolare_Ostacoli)
        init_Form_SistemaRibbonBar(RibbonBarCartaSolare_Stampa)

        ' The heat map chart writes its HTML page into the project temp folder.
        pGraficojs.NomeFile = Path.Combine(foldertemp, "CHART_IrradiazioneDirDifHeatMap.html")

        'visualizzo grafico irradiazione solo se attivato il modulo avanzato
        PanelHeatMap.Visible = AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True)

    End Sub

    ''' <summary>
    ''' Returns True only when every check passes; any failed check, or any error under Resume Next,
    ''' reaches Fine with the result still False. On success it also makes sure the town's climate
    ''' data exist.
    ''' </summary>
    Private Function controllo() As Boolean
        On Error Resume Next
        controllo = False

        'controllo che ci sia il comune
        If Not CtrDatiProgetto1.controllo Then GoTo Fine

        'controllo garantire che l'area sia >0
        Dim areaApert As Double
        Dim areaAlbedo As Double
        ' Sums columns 2 and 1 over every panel row; only the column 2 total must be positive.
        For c As Integer = 1 To gridPannelli.RowCount
            areaApert += gridPannelli(c, 2).CellValue
            areaAlbedo += gridPannelli(c, 1).CellValue
        Next

        ' With no positive column 2 area, the user is sent back to the panel tab with the grid
        ' focused, and validation fails.
        If areaApert <= 0 Then
            MsgBox(My.Resources.L_area_totale_dei_pannelli_è_n, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
            TabPannello.RaiseClick(eEventSource.Code)
            gridPannelli.Focus()
            GoTo Fine
        End If

        ' A non-positive column 1 total does not fail validation. Instead each row whose column 1
        ' is 0 is set to 1; for example, rows holding 0 and 0 both become 1.
        If areaAlbedo <= 0 Then
            For c As Integer = 1 To gridPannelli.RowCount
                If gridPannelli(c, 1).CellValue = 0 Then gridPannelli(c, 1).CellValue = 1
            Next
        End If

        Comune_ricalcolaDatiClimatici()

        controllo = True
Fine:
    End Function

    Private Sub Comune_CalcolaDatiClimatici_2013()
        'chiama Ricalcola dati climatici e carica heat map
        On Error Resume Next

        ' Ensures the archive holds 2013 climate data before the town record is read below.
        Comune_ricalcolaDatiClimatici()

        ' The database read and climate import are skipped when the town is unchanged, so repeated
        ' refreshes reuse the records already in pMotoreOrario.
        If pLastComune <> CtrDatiProgetto1.Comune Then
            pComuneCorrente.RetrieveFromDb(CtrDatiProgetto1.Comune, Nome_db(), Nothing)
            pMotoreOrario.ImportaDatiClimatici(pComuneCorrente, True)
        End If
        pLastComune = CtrDatiProgetto1.Comune

        'crea tabella al volo
        If Tabella IsNot Nothing Then Tabella.Dispose()
        Tabella = New GridControl

        Tabella.RowCount = 2
        Tabella.ColCount = 12

        ' Row 0 gets monthly direct and row 1 monthly diffuse horizontal irradiation; column c
        ' reads array index c-1, so January is element 0.
        For c = 1 To 12
            Tabella(0, c).CellValue = (pComuneCorrente.Irradiazione_Diretta_H_2013(c - 1))
            Tabella(1, c).CellValue = (pComuneCorrente.Irradiazione_Diffusa_H_2013(c - 1))
        Next

        ' The chart control is docked into the sun chart panel and emptied before the new series
        ' is drawn.
        PanelSunChart.Controls.Add(pGraficojs)
        pGraficojs.Dock = DockStyle.Fill
        pGraficojs.Visible = True
        pGraficojs.SvuotaGrafico()

        'mostra heat map annuale
        Comune_MostraHeatMapAnnuale(pGraficojs, Tabella)
    End Sub

    Private Sub Comune_MostraHeatMapAnnuale(ByVal grafico As ctrChartJS, ByVal tabella As GridControl)
        On Error Resume Next
        'crea grafico 
        Dim Serie As String = ""

        Dim ValoriY As New List(Of Double)
        ' The heat map values come from the hourly recalculation, which appends one tilted
        ' irradiation value per processed climate record.
        Comune_ricalcolaDatiClimatici24Ore(ValoriY)

        ' The series spans January to December 2010, the same year passed to the irradiation
        ' routine.
        grafico.SetGrafico_Sonda(Serie, New Date(2010, 1, 1), New Date(2010, 12, 1), ValoriY, 2)
        grafico.CaricaGrafico(False, "", 0)

    End Sub

    ''' <summary>
    ''' Recomputes each hourly climate record for the first panel row's orientation. The azimuth is
    ''' taken from column 3 and negated, and the tilt from column 4. When a list is passed, each
    ''' returned irradiation value is appended to it.
    ''' </summary>
    Private Sub Comune_ricalcolaDatiClimatici24Ore(Optional ByVal serie As List(Of Double) = Nothing)
        On Error Resume Next
        ' Longitude is read from the text box; under Resume Next, a non-numeric entry leaves it at
        ' 0.
        Dim Longitudine As Double = txtRifle.Text
        Dim Latitudine As Integer

        ' The integer passed in the routine's third position is always 1 here.
        Latitudine = 1
        Dim ritorno As Double
        Dim I_sol_Dif As Double
        Dim I_sol_Dir As Double

        Dim AzZero As Double = gridPannelli(1, 3).Text
        Dim Beta As Double = gridPannelli(1, 4).Text
        Dim EseguirolteReale As Boolean = If(serie IsNot Nothing, True, False)
        Dim FineEseguito As Boolean

        If pMotoreOrario IsNot Nothing AndAlso pMotoreOrario.climate IsNot Nothing Then
            ' Leading December records are skipped until the first record of another month
            ' appears. From then on FineEseguito is True and every record is processed, including
            ' later December ones.
            For I = 0 To pMotoreOrario.climate.Length - 1

                If Not FineEseguito Then
                    If EseguirolteReale Then
                        ' When a list is supplied, the skip applies only while the list is still
                        ' empty, which holds exactly until the first non-December record is added.
                        If serie.Count = 0 AndAlso pMotoreOrario.climate(I).month = 12 Then Continue For
                    Else
                        If pMotoreOrario.climate(I).month = 12 Then Continue For
                    End If
                End If

                If Not pMotoreOrario.climate(I).month = 12 Then FineEseguito = True

                With pMotoreOrario.climate(I)

                    ritorno = clEN_ISO_DIS_52016_Climate.irradiazioneBetaGamma2(pComuneCorrente.Latitudine_sessagesimale, pComuneCorrente.Longitudine_sessagesimale, Latitudine, 2010, .month, .monthday, .hour, .I_sol, .I_sol_Dif, .I_sol_Dir, Longitudine, -AzZero, Beta, 0, 0, 0, I_sol_Dif, I_sol_Dir)

                    ' The record's own diffuse and direct components are replaced by the tilted
                    ' results, so later readers of pMotoreOrario.climate see the panel-plane
                    ' values.
                    .I_sol_Dif = I_sol_Dif
                    .I_sol_Dir = I_sol_Dir

                    If EseguirolteReale Then serie.Add(ritorno)
                End With

            Next
        End If

    End Sub

    ''' <summary>
    ''' Checks the SQL CE archive under the normalized town name and forces a silent recalculation
    ''' into the general archive only when the 2013 data are absent. There is no error trap here, so
    ''' exceptions reach the caller.
    ''' </summary>
    Private Sub Comune_ricalcolaDatiClimatici()
        'se non c'È il comune in SqlCE lo creo  
        If Not Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(CtrDatiProgetto1.Comune, False), Nome_db()) Then

            Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(CtrDatiProgetto1.Comune, False), False)

        End If


    End Sub

    Public Sub Comune_VisualizzaArchivio()
        On Error Resume Next
        Dim ID As Integer
        ' A town must have been searched and found in the solar archive before its archive entry
        ' can be opened.
        If CtrDatiProgetto1.MaiCercato Then
            MsgBox(My.Resources.Seleziona_un_comune_prima_di_p, vbInformation, My.Resources.Attenzione0)
            CtrDatiProgetto1.cmbComune.Focus()
        Else
            If Not Comune.Comune_Esiste_Solari_SqlCE(CtrDatiProgetto1.Comune) Then
                MsgBox(My.Resources.Il_comune_che_hai_specificato_, vbInformation, My.Resources.Attenzione0)
                CtrDatiProgetto1.Focus()
            Else
                ' The form is opened by numeric ID looked up from the town name. Afterwards the
                ' project is marked modified, whether or not anything was changed.
                ID = ArchivioGenerale.DAComune.GetIDComuneFromNome(Nome_db(), CtrDatiProgetto1.Comune)
                HelperComune.Mostra_ModificaComune(Me, ID)
                'richiedo la modifica
                pModificato = True
            End If
        End If
    End Sub

    Public Sub Relazione()
        On Error Resume Next
        ' The report is blocked in demo mode.
        If Not TestDemo() Then Exit Sub

        mostraNascondiAttendere(True)
        ' The efficiency chart and the solar chart are redrawn and saved first, so the images the
        ' report uses are up to date.
        Pannello_DiagrammaRendimento()
        CartaSolare_DisegnaESalva()

        Using frmStampa As New frmStampa(Me.istanzaPhv)
            ' Graphs are saved and the report printed only when the print dialog closes with OK;
            ' the wait indicator is hidden in either case.
            If frmStampa.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.CtrRisultati.Salva_Grafici()
                istanzaPhv.Stampa(True, False)
            End If
        End Using
        mostraNascondiAttendere(False)
    End Sub

    Private Sub Pannello_Changed()
        On Error Resume Next
        If istanzaPhv Is Nothing Then Exit Sub
        With istanzaPhv
            ' Creates the wizard lazily, then switches its power calculation to the panel-based
            ' mode.
            If .wizard Is Nothing Then .wizard = New clWizardPhv
            .wizard.Collettore_Potenza = clWizardPhv.ETIPOCALCOLOPOTENZA.Pannelli
        End With
    End Sub

    ''' <summary>
    ''' When the combo holds a standard entry rather than an archive panel, and the project's
    ''' efficiency differs from that standard's default by more than 0.01, it stores a matching
    ''' panel in the archive and selects it. For example, efficiency 0.20 against a default of 0.18
    ''' differs by 0.02, so a panel is created.
    ''' </summary>
    Private Sub Pannello_CreaStandradSeNecessario()
        On Error Resume Next
        'se non ha selezionato nessuno crea uno standard e riempi il wizard
        If Not clServizio.SelezionatoCollettorePhv_DaArchivio(cmbCollettore) Then

            'pannello standard selezionato
            Dim PannelloStandard As clServizio.E_COLLETTORE_STANDARD_fv = CType(CType(cmbCollettore.SelectedItem, clElementoCombo).ID, clServizio.E_COLLETTORE_STANDARD_fv)

            'se modificato manualmente lo standard deve ricreare
            Dim Eff_Standard As Double = clServizio.DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(PannelloStandard)

            If Math.Abs(istanzaPhv.dblEffPannello - Eff_Standard) > 0.01 Then

                'crea standard e assegna
                Dim Pannello As New clPannelloFotovoltaico
                Pannello.Marca = "Pannello Standard"
                Pannello.Modello = clServizio.COLLETTORE_STANDARD_DaEnumAString_fv(PannelloStandard)
                ' The panel type is the absolute value of the standard kind's number.
                Pannello.Tipo = Math.Abs(CInt(PannelloStandard))
                ' The panel is defined as 1000 × 1000 with unit surfaces, and kpv is efficiency ×
                ' 1000. An efficiency of 0.20 gives kpv 200 and the model suffix " kpv 200".
                Pannello.Altezza = 1000
                Pannello.Base = 1000
                Pannello.kpv = istanzaPhv.dblEffPannello * 1000

                Dim idpannello As Integer

                Pannello.Modello &= " kpv " & CInt(Pannello.kpv).ToString

                Pannello.SupApertura = 1
                Pannello.SupAssorbente = 1
                Pannello.SupEsterna = 1

                ' The same brand and model name means the same efficiency, so an earlier record is
                ' reused and only a missing one is written.
                idpannello = clPannelloFotovoltaico.EsistePannello(Nothing, Pannello.Marca, Pannello.Modello)

                If idpannello = 0 Then idpannello = Pannello.writeOnDB(Nothing, False, False)

                ' Only on a valid ID is the combo refilled, the project's local panel re-added and
                ' the new panel selected and assigned to the project.
                If idpannello > 0 Then
                    'aggiorna la combo collettore
                    clPannelloFotovoltaico.RiempiComboCollettori(cmbCollettore, True)
                    clPannelloFotovoltaico.aggiungiPannelloLocale(istanzaPhv, cmbCollettore)

                    ctrWizardFotovoltaico_Passo2.SettaCombo(cmbCollettore, idpannello)

                    istanzaPhv.IdCollettore = idpannello

                End If

            End If

        End If

    End Sub

    Private Sub Pannello_calcolaAltezzaGriglia()
        On Error Resume Next
        ' The grid height is the total of rows 0 through RowCount plus 2 pixels, so every row
        ' shows without a scroll bar.
        Dim altezza As Single = gridPannelli.RowHeights.GetTotal(0, gridPannelli.RowCount)
        gridPannelli.Height = altezza + 2

        'fissa bordo sinistro
        gridPannelli(0, 1).Borders.Left = bordoHeader
        For c As Integer = 1 To gridPannelli.RowCount
            gridPannelli(c, 1).Borders.Left = bordoGriglia
        Next

    End Sub

    Private Sub Pannello_CaricaDatiDaFile()
        On Error Resume Next

        ' pEsci is set before loading, and the shared project and temp-folder references are
        ' refreshed before Mostra displays the data.
        pEsci = True
        istanzaPhv.Carica()

        impiantoSolareF = istanzaPhv
        clGlobal.folderTemp = foldertemp

        Mostra()

    End Sub

    Private Sub Pannello_SelezionaDaArchivio(ByVal id As Long)
        On Error Resume Next

        ' IDs of 0 or below, except -99, select no panel: efficiency entry is disabled and Label29
        ' is shown.
        If id <= 0 AndAlso id <> -99 Then
            txtEffPannello.Enabled = False
            Label29.Visible = True
        Else
            Dim pannello As New clPannelloFotovoltaico
            ' -99 stands for the panel held in the project itself; any other ID is read from the
            ' database.
            If id = -99 Then
                pannello = istanzaPhv.pannelloFv
            Else
                pannello.readFromDB(id, Nothing)
                'rimuove lo standard
                For i = 0 To cmbCollettore.Items.Count - 1
                    If CType(cmbCollettore.Items.Item(i), clElementoCombo).Id = -99 Then
                        cmbCollettore.Items.RemoveAt(i)
                        Exit For
                    End If
                Next
            End If

            istanzaPhv.pannelloFv = pannello
            istanzaPhv.Depliant = pannello.Depliant
            istanzaPhv.Marca = pannello.Marca
            istanzaPhv.Modello = pannello.Modello
            istanzaPhv.Descrizione = IIf(pannello.Note Is Nothing, "", pannello.Note)
            istanzaPhv.SupAss = pannello.SupAssorbente

            txtEffPannello.Enabled = True

            Label29.Visible = False
            ' Efficiency is KpvMq / 1000, the inverse of the kpv = efficiency × 1000 used for
            ' standard panels; for example, KpvMq 180 gives 0.18.
            txtEffPannello.Value = pannello.KpvMq / 1000
            txtVarEffTemp.Value = pannello.K1

            ' Every panel row's column 2, the area that validation sums, is set to the panel's
            ' absorber surface with three decimals.
            For I = 1 To gridPannelli.RowCount
                gridPannelli(I, 2).Text = Format(pannello.SupAssorbente, "0.000")
            Next

            ' Types 0 to 5 set the printed technology text; any other value leaves the previous
            ' text.
            Select Case pannello.Tipo
                Case 0 : istanzaPhv.TipoPannello_PerStampa = "Silicio monocristallino"
                Case 1 : istanzaPhv.TipoPannello_PerStampa = "Silicio policristallino"
                Case 2 : istanzaPhv.TipoPannello_PerStampa = "Film sottile di silicio amorfo"
                Case 3 : istanzaPhv.TipoPannello_PerStampa = "Altri strati di film sottile"
                Case 4 : istanzaPhv.TipoPannello_PerStampa = "Film sottile di diseleniuro di indio-rame-gallio (CIGS)"
                Case 5 : istanzaPhv.TipoPannello_PerStampa = "Film sottile di telluro di cadmio (CdTe)"
            End Select

            pannello = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Draws efficiency against cell temperature and saves the chart as rendimento.bmp in the temp
    ''' folder for the report.
    ''' </summary>
    Private Sub Pannello_DiagrammaRendimento()
        On Error Resume Next
        Dim colori As Integer
        Dim iPunto As Integer
        Dim SecondiPunti As Integer

        Dim sole As New clSole(45)
        Dim Serie As ChartSeries
        Dim s As Integer
        ChartControl2.Series.Clear()

        ChartControl2.Width = 600
        ChartControl2.Height = 175
        Dim u As Integer = 0
        Dim SerieDati As ChartSeries = New ChartSeries("Rendimento")
        Dim Ang_D As Single = 0
        ' Adds one point per degree from 0 to 59 °C and stops at the first non-positive
        ' efficiency. For example, efficiency 0.18 with a 0.4 %/°C loss stays positive up to 70
        ' °C, so all 60 points are kept.
        For Ang As Integer = 1 To 60
            u += 1
            If Pannello_Rendimento(Ang_D) > 0 Then
                SerieDati.Points.Add(u - 1, Pannello_Rendimento(Ang_D))
            Else : Exit For
            End If
            Ang_D += 1
        Next

        ChartControl2.PrimaryXAxis.Title = "T [°C]"
        ChartControl2.PrimaryYAxis.Title = My.Resources.Efficienza2

        ChartControl2.PrimaryXAxis.RangeType = ChartAxisRangeType.Set
        ChartControl2.PrimaryXAxis.Range.Min = 0
        ' The X range ends at the last point, so a series cut short by falling efficiency still
        ' fills the axis.
        ChartControl2.PrimaryXAxis.Range.Max = SerieDati.Points.Count - 1

        'configura assi x 
        ChartControl2.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
        ChartControl2.PrimaryXAxis.Labels.Clear()
        ChartControl2.PrimaryXAxis.LabelRotateAngle = -45
        ChartControl2.PrimaryXAxis.LabelRotate = True


        Ang_D = 0
        ' Every fifth degree is labelled, counting from the first point: SecondiPunti reaches 6 at
        ' indices 5, 10, 15 and so on, where the labels read 5, 10, 15. All other points get empty
        ' labels.
        For Ang As Integer = 0 To u - 1
            SecondiPunti += 1
            If SecondiPunti = 6 Then
                ChartControl2.PrimaryXAxis.Labels.Add(New ChartAxisLabel(Format(Ang_D, "0"), Color.Black, New Font("Verdana", 8), iPunto, "", ChartValueType.Category))
                SecondiPunti = 1
            Else
                ChartControl2.PrimaryXAxis.Labels.Add(New ChartAxisLabel("", Color.Black, New Font("Verdana", 8), iPunto, "", ChartValueType.Category))
            End If
            iPunto += 1
            Ang_D += 1
        Next

        'configura assi y 
        ChartControl2.PrimaryYAxis.RangeType = ChartAxisRangeType.Set
        ' The Y range is fixed at 0 to 0.3 in steps of 0.1.
        ChartControl2.PrimaryYAxis.Range.Interval = 1 * 0.1
        ChartControl2.PrimaryYAxis.Range.Min = 0 * 0.1
        ChartControl2.PrimaryYAxis.Range.Max = 0.3

        iPunto = 0
        Dim YV As Single = 0

        'inizializza valori YAxis
        ChartControl2.PrimaryYAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
        ChartControl2.PrimaryYAxis.Labels.Clear()
        ' Adds custom labels from 0.000 to 1.000 in 0.1 steps, and then a separate label for
        ' 1.000.
        For V = 0 To 10
            ChartControl2.PrimaryYAxis.Labels.Add(New ChartAxisLabel(Format(YV, "0.000"), Color.Black, New Font("Verdana", 8), YV, "", ChartValueType.Category))
            iPunto = iPunto + 1
            YV += 1 * 0.1
        Next
        YV = 1
        ChartControl2.PrimaryYAxis.Labels.Add(New ChartAxisLabel(Format(YV, "0.000"), Color.Black, New Font("Verdana", 8), YV, "", ChartValueType.Category))

        s = 0
        Do While s < SerieDati.Points.Count
            ' Each point carries its Y value as text, but the display text is turned off below.
            SerieDati.Styles(s).Text = String.Format("{0}", SerieDati.Points(s).YValues(0))
            s += 1
        Loop


        SerieDati.Text = SerieDati.Name
        SerieDati.Type = ChartSeriesType.Spline
        ChartControl2.Series.Add(SerieDati)
        ' After the clear, only the efficiency series is present, so only the first colour case
        ' applies here.
        For Each Serie In ChartControl2.Series
            ChartControl2.Series.Item(Serie.Name).Style.DisplayText = False
            ChartControl2.Series.Item(Serie.Name).Style.TextOrientation = ChartTextOrientation.Down

            Select Case colori
                Case 0 : ChartControl2.Series.Item(Serie.Name).Style.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.PatternStyle.ZigZag, Color.White, Color.FromArgb(51, 204, 51))
                Case 1 : ChartControl2.Series.Item(Serie.Name).Style.Interior = New Syncfusion.Drawing.BrushInfo(Color.Red)
            End Select
            colori += 1
        Next Serie

        ChartControl2.ShowToolTips = True
        ChartControl2.Redraw(True)
        ChartControl2.Refresh()

        'salva immagine
        ChartControl2.SaveImage(Path.Combine(foldertemp, "rendimento.bmp"))
    End Sub

    ''' <summary>
    ''' Linear temperature model around 25 °C: the result is the efficiency minus the coefficient
    ''' per degree times (T - 25), with the coefficient entered as a percentage and its sign
    ''' ignored. For example, 0.18 at 0.4 % gives 0.18 - 0.004 × 20 = 0.10 at 45 °C. Non-numeric
    ''' entries count as 0.
    ''' </summary>
    Private Function Pannello_Rendimento(ByVal x As Single) As Single
        On Error Resume Next
        Dim Eff As Single
        If IsNumeric(txtEffPannello.Text) Then Eff = CDbl(txtEffPannello.Value)
        Dim VarEff As Single
        If IsNumeric(txtVarEffTemp.Text) Then VarEff = Math.Abs(CSng(txtVarEffTemp.Value)) / 100
        Pannello_Rendimento = Eff - ((VarEff * (x - 25)))
    End Function

End Class
End Namespace
