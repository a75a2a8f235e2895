' Computes and displays a check of the ratio between summed H and net area, per property unit and
' for the whole building, against limit values, with a chart and Word, spreadsheet and print
' output. A VerificaHprimoT comes from the constructor or from the shared Verifica_HprimoT, which
' runs over the heated zones (computing them when needed). Grid_Mostra then writes it into
' GridControlRisultati as a summary table followed by one detail table per zone. While detail rows
' are written, CalcoliGrafico sums their values into dictionaries keyed by unit GUID and by the
' "-1" building key, and VisualizzaGrafico reads these for the unit chosen in cmbUI. The Word
' export copies the summary cells back from the grid rows recorded in dictUI_nRiga, so everything
' is driven from the Shown event after the constructor has prepared the grid and dictionaries.
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Edificio
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Strumenti
Imports System.Drawing.Printing

''' <summary>
''' Every row writer calls Grid_AggiungiRiga first and then writes to row nRiga, so nRiga is
''' expected to point at the newly appended row. Most methods run under On Error Resume Next, so a
''' failing statement is skipped and execution continues with the next one.
''' </summary>
Public Class FrmHprimoT
    ''' <summary>
    ''' Building, project and temp folder are taken from ClGlobal in the constructor and used by
    ''' every calculation and export in the form.
    ''' </summary>
    Private Edificio As Archivi.Edificio.Edificio
    Private progettoCorrente As Archivi.clProgetto
    Private folderTemp As String

    ''' <summary>
    ''' Dictionary key for the whole-building totals. It sits beside the unit GUIDs in every
    ''' dictionary, so it must differ from all of them or Init_Dizionari's Add for it fails.
    ''' </summary>
    Private Const GUID_EDIFICIO As String = "-1"
    ''' <summary>
    ''' Set by EsportaImmagineGrafico so that ChartJS.EsportaGrafico runs at most once per form
    ''' instance.
    ''' </summary>
    Private graficoEsportato As Boolean = False
    ''' <summary>
    ''' List of per-zone running totals with linear lookup by zone name. CalcoliGrafico adds a name
    ''' only when ContainsZona is false, so each name occurs once per list and the first match is
    ''' the only one.
    ''' </summary>
    Private Class collVersoDisp
        Inherits List(Of VersoDisp)
        Public Sub New()
        End Sub
        Public Function ContainsZona(ByVal nomeZn As String) As Boolean
            For Each v As VersoDisp In Me
                If v.NomeZona = nomeZn Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' Returns Nothing when the name is absent, which is why CalcoliGrafico tests ContainsZona
        ''' before calling it.
        ''' </summary>
        Public Function GetDisp(ByVal nomeZn As String) As VersoDisp
            For Each v As VersoDisp In Me
                If v.NomeZona = nomeZn Then Return v
            Next
            Return Nothing
        End Function
    End Class
    ''' <summary>
    ''' Pairs a zone name with the running sum of Hprovisorio that CalcoliGrafico accumulates for
    ''' it; H starts at the first contribution and grows by each later one.
    ''' </summary>
    Private Class VersoDisp
        Public H As Double
        Public NomeZona As String
        Public Sub New(ByVal nomeZN As String, ByVal valoreH As Double)
            Me.NomeZona = nomeZN
            Me.H = valoreH
        End Sub
    End Class
#Region "GRIGLIA:costanti/variabili/funzioni"
    ''' <summary>
    ''' Column indices start at 1 because column 0 is hidden by Grid_Init. The summary table reuses
    ''' these detail columns through covered ranges, so there TIPOLOGIA holds the net area, VERSO
    ''' the H value, Alorda the H'T value, U the limit and Btrx the verdict.
    ''' </summary>
    Private Enum E_COLONNA
        SPAZIO_INIZIO = 1
        CODICE = 2
        ELEMENTO_DISPERDENTE = 3
        SPAZIO_1 = 4
        TIPOLOGIA = 5
        VERSO = 6
        ORIENTAMENTO = 7
        Alorda = 8
        Anetta = 9
        U = 10
        Hix = 11
        Btrx = 12
        H = 13
    End Enum
    ''' <summary>
    ''' Text control for the main Word document. SostituisciCampi calls CreateControl on it before
    ''' loading the first template.
    ''' </summary>
    Private txText As New TXTextControl.TextControl
    ''' <summary>
    ''' Must equal the last E_COLONNA value, since every styling loop runs from SPAZIO_INIZIO to
    ''' this count.
    ''' </summary>
    Private Const nColonneTotali As Integer = 13
    ''' <summary>
    ''' Row cursor shared by all grid writers. Grid_Init resets it to 0, and after Grid_Mostra it
    ''' points at the last filled row, which Esporta_XLS uses.
    ''' </summary>
    Private nRiga As Integer = 1
    ''' <summary>
    ''' Alternates the light grey fill between consecutive rows of one table and is reset to False
    ''' at the start of each table.
    ''' </summary>
    Private rigaGrigia As Boolean

    ''' <summary>
    ''' Result shown by the form. When it is Nothing at Shown time, MostraRisultati computes it;
    ''' SostituisciCampi also reads it directly for the per-zone documents.
    ''' </summary>
    Private Verifica_HprimoT_Dispersioni As VerificaHprimoT
    Private ZoneRiscaldate As clCollezione_ZoneRiscaldate

    ''' <summary>
    ''' Unit GUID to display name, plus the building entry. Its keys drive the rows of the Word
    ''' summary table, and VisualizzaGrafico takes the chart title from it.
    ''' </summary>
    Private dictUI_Nome As New Dictionary(Of String, String)
    ''' <summary>
    ''' Grid row of each unit's summary row, filled by Grid_Mostra. It stays 0 for any key that gets
    ''' no summary row, so the Word export then reads row 0 of the grid.
    ''' </summary>
    Private dictUI_nRiga As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' This and the following Double dictionaries hold chart totals of Hprovisorio, one per
    ''' structure typology or direction. Each has a zero entry per unit and for GUID_EDIFICIO,
    ''' created by Init_Dizionari.
    ''' </summary>
    Private dictparete As New Dictionary(Of String, Double)
    Private dictfinestra As New Dictionary(Of String, Double)
    Private dictponte As New Dictionary(Of String, Double)
    Private dictporta As New Dictionary(Of String, Double)
    Private dictpavimento As New Dictionary(Of String, Double)
    Private dictstru As New Dictionary(Of String, Double)
    Private dictcopertura As New Dictionary(Of String, Double)
    Private dictesterno As New Dictionary(Of String, Double)
    Private dictterreno As New Dictionary(Of String, Double)
    Private dictinterno As New Dictionary(Of String, Double)
    ''' <summary>
    ''' Per unit (and for the building), the totals toward the zones for which the dispersion
    ''' reports Verso_ZNR, keyed by the zone name taken from Verso.
    ''' </summary>
    Private dictzonaNR As New Dictionary(Of String, collVersoDisp)
#End Region
#Region "FORM:init/variabili/funzioni"
    ''' <summary>
    ''' Both arguments are optional. With none given, MostraRisultati computes zones and
    ''' verification on first show; with only zones given, it computes the verification from them.
    ''' </summary>
    Public Sub New(Optional VerificaHprimoT As VerificaHprimoT = Nothing, Optional ZR As clCollezione_ZoneRiscaldate = Nothing)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Edificio = Archivi.ClGlobal.edificio
        progettoCorrente = Archivi.ClGlobal.prog
        folderTemp = Archivi.ClGlobal.folderTemp
        Me.Verifica_HprimoT_Dispersioni = VerificaHprimoT
        Me.ZoneRiscaldate = ZR

        Init()
    End Sub
    ''' <summary>
    ''' Runs before the form is shown: it configures buttons, the chart file and a two-step progress
    ''' panel, fills cmbUI with units, prepares an empty grid and zeroes the chart dictionaries.
    ''' </summary>
    Private Sub Init()
        On Error Resume Next

        btnEsportaXLS.Image = Archivi.My.Resources.xls_24
        btnEsportaDOC.Image = Archivi.My.Resources.stampa_relazione
        btnStampa.Image = Archivi.My.Resources.stampa_
        btnEsportaXLS.Text = ""
        btnEsportaDOC.Text = ""
        btnStampa.Text = ""
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarMain)

        ' The chart is rendered into an HTML file inside the temp folder, so folderTemp must
        ' already be set by the constructor.
        ChartJS.Height = 400
        ChartJS.NomeFile = IO.Path.Combine(folderTemp, "CHART_RISULTATI_HprimoT.html")

        StepProgress.Dock = DockStyle.Fill
        StepProgress.Visible = False
        StepProgress.LabelStato.Text = ""
        ' Step 1 covers calculation and step 2 covers writing the grid, matching the CurrentStep
        ' values set in MostraRisultati.
        StepProgress.MaxStep = 2
        StepProgress.NomeStep(1) = My.Resources.Caricamento
        StepProgress.NomeStep(2) = My.Resources.Esposizione

        ' The cmbUI handler treats index 0 as the whole building and casts every other item to
        ' UnitàImmobiliare, so the combo filled here must keep that layout.
        Edificio.CaricaInCombo_UI_Tutte(cmbUI, True)

        Grid_Init(GridControlRisultati)
        ' Must run before Grid_Mostra, because CalcoliGrafico and VisualizzaGrafico index the
        ' dictionaries without checking for keys.
        Init_Dizionari()
    End Sub
    ''' <summary>
    ''' Hides the main panel behind the progress panel, obtains the verification, fills the grid and
    ''' then restores the panel. There are three starting cases: a verification already given, only
    ''' zones given, or nothing given; in the last case the envelope is computed first.
    ''' </summary>
    Private Sub MostraRisultati()
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        Me.PanelMAIN.Visible = False
        Me.StepProgress.Visible = True
        Me.StepProgress.Progress.Text = My.Resources.Calcolo_e_verifica_H_T
        StepProgress.CurrentStep = 1

        Dim v As VerificaHprimoT = Nothing
        If Verifica_HprimoT_Dispersioni Is Nothing Then
            If ZoneRiscaldate Is Nothing Then
                ' Full envelope calculation for the building. Progress and status are shown on the
                ' StepProgress controls, and only the heated zone collection is kept.
                Dim inv As clInvolucro = mdRisultati11300.CalcolaInvolucro(Edificio.GUID, Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Edificio, progettoCorrente, folderTemp, StepProgress.Progress, StepProgress.LabelStato)
                ZoneRiscaldate = inv.ZoneRiscaldate_INV
                inv = Nothing
            End If
            ' Whole-building mode, so Verifica_HprimoT includes every unit regardless of the GUID
            ' passed.
            Verifica_HprimoT_Dispersioni = Verifica_HprimoT(Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, Archivi.ClGlobal.edificio.GUID, ZoneRiscaldate)
        End If
        v = Verifica_HprimoT_Dispersioni
        ' Reached when a verification was passed without zones. The zones are still computed,
        ' because VisualizzaGrafico shows nothing and the Word export sizes its progress bar from
        ' ZoneRiscaldate.
        If ZoneRiscaldate Is Nothing Then
            Dim inv As clInvolucro = mdRisultati11300.CalcolaInvolucro(Edificio.GUID, Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Edificio, progettoCorrente, folderTemp, StepProgress.Progress, StepProgress.LabelStato)
            ZoneRiscaldate = inv.ZoneRiscaldate_INV
            inv = Nothing
        End If

        StepProgress.CurrentStep = 2
        ' Batches all cell writes of Grid_Mostra into a single repaint.
        GridControlRisultati.BeginUpdate()
        Grid_Mostra(v)
        GridControlRisultati.EndUpdate()

        ' Row heights are set only after all content is in place, so they can follow the written
        ' text.
        Strumenti.Griglia.SettaHGriglia(GridControlRisultati, True, -1)
        GridControlRisultati.Refresh()

        Me.StepProgress.Visible = False
        Me.PanelMAIN.Visible = True
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Clears every dictionary and gives each unit, plus GUID_EDIFICIO, a zero total and an empty
    ''' zone list. Calling it again resets the chart sums; Grid_Mostra adds to them without
    ''' resetting, so filling the grid twice without this call doubles the totals.
    ''' </summary>
    Private Sub Init_Dizionari()
        On Error Resume Next

        dictUI_Nome.Clear()
        dictUI_nRiga.Clear()
        dictparete.Clear()
        dictfinestra.Clear()
        dictponte.Clear()
        dictporta.Clear()
        dictpavimento.Clear()
        dictstru.Clear()
        dictcopertura.Clear()
        dictesterno.Clear()
        dictterreno.Clear()
        dictinterno.Clear()
        dictzonaNR.Clear()

        For i As Integer = 0 To Edificio.UnitàImmobiliari.Count - 1
            Dim guid As String = Edificio.UnitàImmobiliari(i).GUID

            ' A duplicate unit GUID makes Dictionary.Add throw; under On Error Resume Next only
            ' that statement is skipped, so the first unit with that GUID keeps its entries.
            dictUI_Nome.Add(guid, Edificio.UnitàImmobiliari(i).Nome)
            dictUI_nRiga.Add(guid, 0)

            dictparete.Add(guid, 0)
            dictfinestra.Add(guid, 0)
            dictponte.Add(guid, 0)
            dictporta.Add(guid, 0)
            dictpavimento.Add(guid, 0)
            dictstru.Add(guid, 0)
            dictcopertura.Add(guid, 0)
            dictesterno.Add(guid, 0)
            dictterreno.Add(guid, 0)
            dictinterno.Add(guid, 0)

            dictzonaNR.Add(guid, New collVersoDisp)

        Next

        ' The building entry is added after all units and is labelled with a fixed text that the
        ' total row of the summary table displays.
        dictUI_Nome.Add(GUID_EDIFICIO, "Intero edificio")
        dictUI_nRiga.Add(GUID_EDIFICIO, 0)

        dictparete.Add(GUID_EDIFICIO, 0)
        dictfinestra.Add(GUID_EDIFICIO, 0)
        dictponte.Add(GUID_EDIFICIO, 0)
        dictporta.Add(GUID_EDIFICIO, 0)
        dictpavimento.Add(GUID_EDIFICIO, 0)
        dictstru.Add(GUID_EDIFICIO, 0)
        dictcopertura.Add(GUID_EDIFICIO, 0)
        dictesterno.Add(GUID_EDIFICIO, 0)
        dictterreno.Add(GUID_EDIFICIO, 0)
        dictinterno.Add(GUID_EDIFICIO, 0)

        dictzonaNR.Add(GUID_EDIFICIO, New collVersoDisp)
    End Sub
#End Region
#Region "CALCOLI"
    ''' <summary>
    ''' Builds the verification in two passes over the zones. The first pass counts, for each name
    ''' listed in a dispersion's associated-structure field, how many dispersions reference it and
    ''' how many of their structures carry boolxHprimoT. The second pass walks units, zones, rooms
    ''' and dispersions, keeps those that pass the filters, and rescales thermal bridges by those
    ''' counts. Each unit's ratio is then H_UI / A_Netta_UI, and the building ratio is H / A_Netta.
    ''' </summary>
    Public Shared Function Verifica_HprimoT(ByVal _CosaCertificazione As Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE, ByVal _GUID As String, ByVal ZoneRiscaldate As clCollezione_ZoneRiscaldate) As VerificaHprimoT
        On Error Resume Next

        Verifica_HprimoT = New VerificaHprimoT
        Verifica_HprimoT.Verifica_UI = New List(Of VerificaHprimoT.UI_VerificaHprimoT)
        ' The building limit depends on the ratio Superficie_2013 / VolumeLordo_H_2013 of the
        ' whole building; each unit later gets its own limit from its own ratio.
        Verifica_HprimoT.H_Limite = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_HprimoT_Limite(Archivi.ClGlobal.prog, Archivi.ClGlobal.edificio.Superficie_2013 / Archivi.ClGlobal.edificio.VolumeLordo_H_2013)

        ' True for the two listed E_INTERVENTI_LEGGE90 values. In that case the first pass is
        ' skipped, every dispersion that passes the basic filters is included regardless of
        ' boolxHprimoT, and no bridge is rescaled.
        Dim prog_EsisteInterventoNonCoinvolgenteInvolucro As Boolean = (Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore) OrElse (Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto)

        ' Keyed by associated structure name: the latest flag seen, the number of referencing
        ' dispersions and the number of those whose structure is flagged. Only the keys of the
        ' first dictionary are consulted later.
        Dim dictContainsInvolucroTecnico As New Dictionary(Of String, Boolean)
        Dim dictNumeroStruttureAssociate As New Dictionary(Of String, Double)
        Dim dictNumeroStruttureInvolucro As New Dictionary(Of String, Double)
        ' Cache keyed "type-ID", so RecuperaStruttura runs once per structure across both passes.
        Dim dictST As New Dictionary(Of String, Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE)

        Dim PontiTermici_AreaLorda_Elenco As String()
        Dim key As String
        Dim ST As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim nomeSt As String

        If Not prog_EsisteInterventoNonCoinvolgenteInvolucro Then
            For Each zR As clZonaRiscaldata_11300 In ZoneRiscaldate
                For Each locale As clLocale_11300 In zR.collLocali
                    For Each d As clDispersione_11300 In locale.collDispersioni
                        ' Bridges themselves are not counted; only non-bridge dispersions with a
                        ' non-empty associated list contribute to the counts.
                        If d.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then Continue For
                        If String.IsNullOrEmpty(d.GUIDStrutturaAssociata) Then Continue For

                        key = d.tipoStrutt.ToString & "-" & d.IDStruttura.ToString

                        If Not dictST.ContainsKey(key) Then
                            ST = Archivi.ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(d.tipoStrutt, d.IDStruttura, False)
                            dictST.Add(key, ST)
                        Else
                            ST = dictST(key)
                        End If

                        ' The list is split on ";" when that character is present, otherwise on
                        ' "|". A value containing neither yields a single item.
                        If d.GUIDStrutturaAssociata.Contains(";") Then
                            PontiTermici_AreaLorda_Elenco = d.GUIDStrutturaAssociata.Split(";")
                        Else
                            PontiTermici_AreaLorda_Elenco = d.GUIDStrutturaAssociata.Split("|")
                        End If

                        For i As Integer = 0 To PontiTermici_AreaLorda_Elenco.Length - 1
                            If PontiTermici_AreaLorda_Elenco(i) = "" Then Continue For
                            ' An item containing "_" contributes its third "_"-separated part as
                            ' the name, so "a_b_c" gives "c". Other items are used whole, and
                            ' empty items are skipped.
                            If PontiTermici_AreaLorda_Elenco(i).Contains("_") Then
                                nomeSt = PontiTermici_AreaLorda_Elenco(i).Split("_")(2)
                            Else
                                nomeSt = PontiTermici_AreaLorda_Elenco(i)
                            End If

                            ' Example: if three dispersions list the same name and two of their
                            ' structures are flagged, the counts end at 3 referenced and 2
                            ' flagged, and a bridge tied to that name later gets a factor of 2/3.
                            If Not dictContainsInvolucroTecnico.ContainsKey(nomeSt) Then
                                dictContainsInvolucroTecnico.Add(nomeSt, ST.boolxHprimoT)
                                dictNumeroStruttureAssociate.Add(nomeSt, 1)
                                dictNumeroStruttureInvolucro.Add(nomeSt, 0)
                                If ST.boolxHprimoT Then dictNumeroStruttureInvolucro(nomeSt) += 1
                            Else
                                dictContainsInvolucroTecnico(nomeSt) = ST.boolxHprimoT
                                dictNumeroStruttureAssociate(nomeSt) += 1
                                If ST.boolxHprimoT Then dictNumeroStruttureInvolucro(nomeSt) += 1
                            End If
                        Next


                    Next
                Next
            Next
        End If


        For Each UI As UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            ' In single-unit mode, only the unit whose GUID matches _GUID is processed; every
            ' other mode includes all units.
            If (_CosaCertificazione = Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI) AndAlso Not (UI.GUID = _GUID) Then Continue For
            Dim UI_VH As New VerificaHprimoT.UI_VerificaHprimoT
            UI_VH.Descrizione = UI.Nome
            UI_VH.GUID = UI.GUID

            UI_VH.Zone = New List(Of VerificaHprimoT.ZR_VerificaHprimoT)
            ' The unit limit uses the unit's own surface-to-volume ratio.
            UI_VH.H_Limite = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_HprimoT_Limite(Archivi.ClGlobal.prog, UI.Superficie_2013 / UI.VolumeLordo_H_2013)
            For Each zon As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)
                Dim ZR_VH As New VerificaHprimoT.ZR_VerificaHprimoT
                ZR_VH.Descrizione = zon.Descrizione
                ZR_VH.GUID = zon.GUID
                ZR_VH.Dispersioni = New List(Of VerificaHprimoT.Disp_VerificaHprimoT)

                For Each loc As clLocale_11300 In zon.collLocali
                    If loc.collDispersioni.Count > 0 Then
                        For Each dispers As clDispersione_11300 In loc.collDispersioni
                            ' Excluded: dispersions toward rooms inside the same zone, toward an
                            ' adjoining heated building, and those with a zero btrx_Risc_2013.
                            If dispers.Verso = "Locale interno alla zona" Then Continue For 'in caso celle (riscaldate dalla stessa zona)
                            If dispers.Verso_Edificio_Confinante_Riscaldato(Archivi.ClGlobal.prog) Then Continue For
                            If dispers.OutINV.btrx_Risc_2013 = 0 Then Continue For

                            ' Reset to 1 on every run, because the dispersion objects belong to
                            ' the zones and may still carry a factor from an earlier call; only a
                            ' bridge with an associated list changes it below.
                            dispers.moltiplicaHprimoT = 1

                            key = dispers.tipoStrutt.ToString & "-" & dispers.IDStruttura.ToString

                            If Not dictST.ContainsKey(key) Then
                                ST = Archivi.ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(dispers.tipoStrutt, dispers.IDStruttura, False)
                                dictST.Add(key, ST)
                            Else
                                ST = dictST(key)
                            End If

                            ' A dispersion enters the result when the intervention is one of the
                            ' two non-envelope types, or when its structure is found and flagged
                            ' with boolxHprimoT.
                            If prog_EsisteInterventoNonCoinvolgenteInvolucro OrElse (Not ST Is Nothing AndAlso ST.boolxHprimoT) Then
                                Dim VH_D As New VerificaHprimoT.Disp_VerificaHprimoT(dispers, ST)
                                If Not prog_EsisteInterventoNonCoinvolgenteInvolucro Then
                                    If dispers.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then


                                        If String.IsNullOrEmpty(dispers.GUIDStrutturaAssociata) Then
                                            If Not ST.boolxHprimoT Then Continue For
                                        Else
                                            ' The associated list of a bridge is split on "_";
                                            ' when there is more than one part, the third part is
                                            ' the name looked up in the counts from the first
                                            ' pass.
                                            PontiTermici_AreaLorda_Elenco = dispers.GUIDStrutturaAssociata.Split("_")
                                            Dim nomestrutt As String
                                            If PontiTermici_AreaLorda_Elenco.Length > 1 Then nomestrutt = PontiTermici_AreaLorda_Elenco(2) Else nomestrutt = dispers.GUIDStrutturaAssociata
                                            If dictContainsInvolucroTecnico.ContainsKey(nomestrutt) Then
                                                ' The factor is the flagged count over the
                                                ' referenced count. At 2/3 (about 0.667) it differs
                                                ' from 1 by more than 0.0001, so the row gets the
                                                ' asterisk; at 0/2 the bridge is dropped by the next
                                                ' line; at 2/2 it stays unmarked.
                                                dispers.moltiplicaHprimoT = dictNumeroStruttureInvolucro(nomestrutt) / dictNumeroStruttureAssociate(nomestrutt)
                                                If dictNumeroStruttureInvolucro(nomestrutt) = 0 Then Continue For
                                                If Math.Abs(dispers.moltiplicaHprimoT - 1) > 0.0001 Then VH_D.CondizioneAsterisco = True
                                            Else
                                                ' A name never seen in the first pass falls back to
                                                ' the bridge structure's own flag.
                                                If Not ST.boolxHprimoT Then Continue For
                                            End If
                                        End If


                                    Else
                                        If Not ST.boolxHprimoT Then Continue For
                                    End If
                                End If

                                ' Only dispersions that reach this point count toward the zone. A
                                ' zone with none is still added to its unit, with an empty list.
                                ZR_VH.Dispersioni.Add(VH_D)
                            End If
                            ST = Nothing
                        Next
                    End If
                Next
                UI_VH.Zone.Add(ZR_VH)
            Next
            ' With a zero H_UI the ratio is left at its default, which avoids dividing zero by a
            ' possibly zero area.
            If UI_VH.H_UI > 0 Then UI_VH.HprimoT = UI_VH.H_UI / UI_VH.A_Netta_UI
            Verifica_HprimoT.Verifica_UI.Add(UI_VH)
        Next
        ' Same guard as the unit case, using the building sums of H and net area.
        If Verifica_HprimoT.H > 0 Then Verifica_HprimoT.HprimoT = Verifica_HprimoT.H / Verifica_HprimoT.A_Netta
        Return Verifica_HprimoT
    End Function
#End Region
#Region "GRIGLIA:Init/ResizeColonne/Disegna"
    ''' <summary>
    ''' Resets the grid to zero rows with hidden header row and column, left-aligns the text
    ''' columns, sets ellipsis trimming on the element name (whose full text the tooltip in
    ''' QueryCellInfo shows) and makes every cell static.
    ''' </summary>
    Private Sub Grid_Init(ByVal GridRisultati As GridControl)
        On Error Resume Next

        GridRisultati.BeginUpdate()
        Strumenti.Griglia.initGriglia(GridRisultati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridRisultati)
        GridRisultati.Properties.DisplayHorzLines = False
        GridRisultati.Properties.DisplayVertLines = False

        Strumenti.Griglia.GrigliaDefaultAlignRight(GridRisultati)
        GridRisultati.ColStyles(E_COLONNA.CODICE).HorizontalAlignment = GridHorizontalAlignment.Left
        GridRisultati.ColStyles(E_COLONNA.ELEMENTO_DISPERDENTE).HorizontalAlignment = GridHorizontalAlignment.Left
        GridRisultati.ColStyles(E_COLONNA.TIPOLOGIA).HorizontalAlignment = GridHorizontalAlignment.Left
        GridRisultati.ColStyles(E_COLONNA.VERSO).HorizontalAlignment = GridHorizontalAlignment.Left
        GridRisultati.ColStyles(E_COLONNA.ORIENTAMENTO).HorizontalAlignment = GridHorizontalAlignment.Center
        GridRisultati.ColStyles(E_COLONNA.ELEMENTO_DISPERDENTE).Trimming = StringTrimming.EllipsisCharacter

        GridRisultati.HideCols(0) = True
        GridRisultati.HideRows(0) = True
        GridRisultati.ColCount = nColonneTotali
        ' Resetting nRiga here means the first Grid_AggiungiRiga call of Grid_Mostra starts a
        ' fresh table.
        nRiga = 0
        GridRisultati.RowCount = nRiga
        For cCol As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            GridRisultati.Model.ColStyles(cCol).CellType = "Static"
        Next
        Grid_ResizeColonne(GridRisultati)
        GridRisultati.EndUpdate()
    End Sub
    ''' <summary>
    ''' Gives fixed widths to every column except ELEMENTO_DISPERDENTE, which receives what remains
    ''' of a target width of 930, or of the grid width minus 22 on narrower grids.
    ''' </summary>
    Private Sub Grid_ResizeColonne(ByVal GridRisultati As GridControl)
        On Error Resume Next

        Dim larghezza As Single = IIf(GridRisultati.Width > 950, 930, GridRisultati.Width - 22)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.SPAZIO_INIZIO, 8)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.CODICE, 50)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.SPAZIO_1, 10)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.TIPOLOGIA, 90)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.VERSO, 70)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.ORIENTAMENTO, 30)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Alorda, 70)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Anetta, 70)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.U, 70)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Hix, 70)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Btrx, 40)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.H, 70)
        Dim ColTotali As Integer = GridRisultati.ColCount
        ' The fixed widths sum to 648, so a grid wider than 950 leaves 930 - 648 = 282 for the
        ' element column, and an 800 wide grid leaves 778 - 648 = 130. Hidden columns are not
        ' subtracted.
        For i As Integer = 1 To ColTotali
            If (GridRisultati.HideCols(i) = False) And Not i = E_COLONNA.ELEMENTO_DISPERDENTE Then
                larghezza -= GridRisultati.ColWidths(i)
            End If
        Next
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.ELEMENTO_DISPERDENTE, CInt(larghezza))
    End Sub

    Private Sub Grid_AggiungiRiga()
        Strumenti.Griglia.AggiungiRiga(GridControlRisultati, nRiga)
    End Sub
    ''' <summary>
    ''' Titles and free comments all span from CODICE to the last column and advance nRiga
    ''' themselves.
    ''' </summary>
    Private Sub Grid_TitoloVerde(ByVal titolo As String)
        Strumenti.Griglia.Titolo_Verde(GridControlRisultati, titolo, nRiga, E_COLONNA.CODICE, nColonneTotali, True)
    End Sub
    Private Sub Grid_TitoloParagrafo(paragrafo As String, Optional aggiungiSpazio As Boolean = True)
        Strumenti.Griglia.Titolo_ConRettangolo(GridControlRisultati, paragrafo, nRiga, E_COLONNA.CODICE, nColonneTotali, aggiungiSpazio)
    End Sub
    Private Sub Grid_TitoloTabella(Tabella As String)
        Strumenti.Griglia.Titolo_SenzaRettangolo(GridControlRisultati, Tabella, nRiga, E_COLONNA.CODICE, nColonneTotali, True)
    End Sub
    Private Sub Grid_Commento(commento As String)
        Strumenti.Griglia.Commento_Libero(GridControlRisultati, commento, nRiga, E_COLONNA.CODICE, nColonneTotali, True)
    End Sub

    ''' <summary>
    ''' Borders one table row: dark left edges on CODICE and TIPOLOGIA, dark right edges and a light
    ''' bottom line on every column except the two spacer columns, and an optional grey fill. Spacer
    ''' columns stay unstyled, which leaves visual gaps.
    ''' </summary>
    Private Sub Grid_ChiudiRiga(ByVal Grid As GridControl, ByVal nrRiga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        For cColK As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            If (cColK = E_COLONNA.CODICE OrElse cColK = E_COLONNA.TIPOLOGIA) Then Strumenti.Griglia.RigaSinistraGrigioScuro(Grid, nrRiga, cColK)
            If Not (cColK = E_COLONNA.SPAZIO_INIZIO OrElse cColK = E_COLONNA.SPAZIO_1) Then
                Strumenti.Griglia.RigaDestraGrigioScuro(Grid, nrRiga, cColK)
                Strumenti.Griglia.RigaSottoGrigia(Grid, nrRiga, cColK)
                If backColor_Grigio Then Strumenti.Griglia.RiempimentoGrigioChiaro(Grid, nrRiga, cColK)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as Grid_ChiudiRiga except that the bottom line is dark, so it is used on the last
    ''' (total) row to close a table.
    ''' </summary>
    Private Sub Grid_ChiudiTabella(ByVal Grid As GridControl, ByVal nrRiga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        For cColK As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            If (cColK = E_COLONNA.CODICE OrElse cColK = E_COLONNA.TIPOLOGIA) Then Strumenti.Griglia.RigaSinistraGrigioScuro(Grid, nrRiga, cColK)
            If Not (cColK = E_COLONNA.SPAZIO_INIZIO OrElse cColK = E_COLONNA.SPAZIO_1) Then
                Strumenti.Griglia.RigaDestraGrigioScuro(Grid, nrRiga, cColK)
                Strumenti.Griglia.RigaSottoGrigioScuro(Grid, nrRiga, cColK)
                If backColor_Grigio Then Strumenti.Griglia.RiempimentoGrigioChiaro(Grid, nrRiga, cColK)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes the whole report in order: title, summary table of units plus building total, notes,
    ''' one detail table per zone, the asterisk note when needed, and the legend. The progress
    ''' maximum is CountZone + 2: one step after the summary, one per zone and one after the legend.
    ''' </summary>
    Private Sub Grid_Mostra(ByVal Verifica As VerificaHprimoT)
        On Error Resume Next
        If Verifica Is Nothing Then Exit Sub

        StepProgress.Progress.Value = 0
        StepProgress.Progress.Maximum = Verifica.CountZone + 2
        Grid_TitoloVerde(My.Resources.CALCOLO_E_VERIFICA_DEL_COEFFIC)
        Grid_TitoloParagrafo(My.Resources.RISULTATI, True)
        Grid_Intestazione_Risultati()
        rigaGrigia = False

        For Each UI As VerificaHprimoT.UI_VerificaHprimoT In Verifica.Verifica_UI
            Grid_Riga_Risultati(UI, rigaGrigia)
            rigaGrigia = Not rigaGrigia
            ' The summary row of each unit is recorded so the Word export can copy its cells; the
            ' building total row is recorded the same way right after it is written.
            dictUI_nRiga(UI.GUID) = nRiga
        Next
        StepProgress.Progress.Value += 1
        Grid_RigaTotale_Risultati(Verifica, rigaGrigia)
        dictUI_nRiga(GUID_EDIFICIO) = nRiga

        Grid_AggiungiRiga()
        Grid_Commento(My.Resources.Nel_caso_di_intervento_di_nuov)
        Grid_Commento(My.Resources.Nel_caso_di_ristrutturazione_r)
        Grid_Commento(My.Resources.Il_calcolo_del_coefficiente_H_)
        Grid_AggiungiRiga()
        Grid_AggiungiRiga()

        Grid_TitoloParagrafo(My.Resources.DETTAGLI_DI_CALCOLO, True)
        Grid_Commento(My.Resources.Elenco_degli_elementi_disperde)
        Grid_AggiungiRiga()

        ' Same test as in Verifica_HprimoT. Bridges are rescaled only outside these two
        ' intervention types, so the asterisk note is printed only then.
        Dim prog_IntervInvolucro As Boolean = progettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore OrElse progettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto

        Dim Ast As Boolean = False
        For Each UI As VerificaHprimoT.UI_VerificaHprimoT In Verifica.Verifica_UI
            For Each zR As VerificaHprimoT.ZR_VerificaHprimoT In UI.Zone
                StepProgress.LabelStato.Text = UI.Descrizione.ToUpper & " - " & zR.Descrizione
                Grid_TitoloTabella(UI.Descrizione.ToUpper & " - " & zR.Descrizione)
                Grid_Intestazione_Dettagli()
                rigaGrigia = False
                For Each disp As VerificaHprimoT.Disp_VerificaHprimoT In zR.Dispersioni
                    Grid_Riga_Dettagli(disp, rigaGrigia)
                    rigaGrigia = Not rigaGrigia
                    ' Chart totals accumulate only from the dispersions actually listed, so chart
                    ' and grid stay consistent.
                    CalcoliGrafico(disp, UI.GUID)
                    If disp.CondizioneAsterisco Then Ast = True
                Next
                StepProgress.Progress.Value += 1
                Grid_RigaTotale_Dettagli(zR, rigaGrigia)
                Grid_AggiungiRiga()
            Next
        Next
        If Not prog_IntervInvolucro AndAlso Ast Then
            Grid_Commento("* = la lunghezza del ponte termico è stata ricalcolata in base al numero di dispersioni associate che partecipano alla verifica di H'T")
            Grid_AggiungiRiga()
        End If

        Grid_TitoloParagrafo(My.Resources.LEGENDA, False)
        Grid_Riga_Legenda("H'T", My.Resources._Fattore_di_scambio_termico_me)
        Grid_Riga_Legenda(My.Resources.H_T_limite, My.Resources._Valore_di_verifica_di_H_T_W_m)
        Grid_Riga_Legenda(My.Resources.A_o_l_lorde, My.Resources._area_delle_strutture_al_lordo)
        Grid_Riga_Legenda(My.Resources.A_netta, My.Resources._area_delle_strutture_al_netto)
        Grid_Riga_Legenda("U o Ψ", My.Resources._trasmittanza_per_le_strutture)
        Grid_Riga_Legenda("Hix", My.Resources._coefficiente_di_scambio_termi)
        Grid_Riga_Legenda("btr,x", My.Resources._fattore_di_riduzione_equivale)
        Grid_Riga_Legenda("H", My.Resources._coefficiente_globale_di_scamb, True)
        StepProgress.Progress.Value += 1
    End Sub
    ''' <summary>
    ''' Header of the summary table. The covered ranges merge detail columns into five wider fields,
    ''' and those same ranges are repeated on each summary and total row.
    ''' </summary>
    Private Sub Grid_Intestazione_Risultati()
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.CODICE, nRiga, E_COLONNA.ELEMENTO_DISPERDENTE))
        GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = My.Resources.Unità_immobiliare
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).Text = My.Resources.A_netta
        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.VERSO, nRiga, E_COLONNA.ORIENTAMENTO))
        GridControlRisultati(nRiga, E_COLONNA.VERSO).Text = "H"
        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.Alorda, nRiga, E_COLONNA.Anetta))
        GridControlRisultati(nRiga, E_COLONNA.Alorda).Text = "H'T"
        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.U, nRiga, E_COLONNA.Hix))
        GridControlRisultati(nRiga, E_COLONNA.U).Text = My.Resources.H_T_limite
        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.Btrx, nRiga, nColonneTotali))
        GridControlRisultati(nRiga, E_COLONNA.Btrx).Text = My.Resources.Verifica

        For cColK As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            If Not cColK = E_COLONNA.CODICE Then GridControlRisultati(nRiga, cColK).HorizontalAlignment = GridHorizontalAlignment.Center
            If (cColK = E_COLONNA.CODICE OrElse cColK = E_COLONNA.TIPOLOGIA) Then Strumenti.Griglia.RigaSinistraGrigioScuro(GridControlRisultati, nRiga, cColK)
            If Not (cColK = E_COLONNA.SPAZIO_INIZIO OrElse cColK = E_COLONNA.SPAZIO_1) Then
                Strumenti.Griglia.RigaDestraGrigioScuro(GridControlRisultati, nRiga, cColK)
                Strumenti.Griglia.RigaSopraGrigioScuro(GridControlRisultati, nRiga, cColK)
                Strumenti.Griglia.RigaSottoGrigioScuro(GridControlRisultati, nRiga, cColK)
                Strumenti.Griglia.RiempimentoGrigioChiaro(GridControlRisultati, nRiga, cColK)
            End If
        Next
    End Sub
    ''' <summary>
    ''' One summary row per unit: net area with 2 decimals, H with 4, H'T with 3 and the limit with
    ''' 2. The verdict comes from UI.Verifica and is colored with the shared yes and no colors. The
    ''' Word export later copies these formatted texts as they are.
    ''' </summary>
    Private Sub Grid_Riga_Risultati(ByVal UI As VerificaHprimoT.UI_VerificaHprimoT, ByVal backColor_Grigio As Boolean)
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.CODICE, nRiga, E_COLONNA.ELEMENTO_DISPERDENTE))
        GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = UI.Descrizione

        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).Text = Format(UI.A_Netta_UI, "#,##0.00")
        ' Marking the value cells as Double keeps them numeric even though they are written as
        ' formatted text.
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).HorizontalAlignment = GridHorizontalAlignment.Right

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.VERSO, nRiga, E_COLONNA.ORIENTAMENTO))
        GridControlRisultati(nRiga, E_COLONNA.VERSO).Text = Format(UI.H_UI, "#,##0.0000")
        GridControlRisultati(nRiga, E_COLONNA.VERSO).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.VERSO).HorizontalAlignment = GridHorizontalAlignment.Right

        Dim HprimoT = UI.HprimoT

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.Alorda, nRiga, E_COLONNA.Anetta))
        GridControlRisultati(nRiga, E_COLONNA.Alorda).Text = Format(HprimoT, "#,##0.000")
        GridControlRisultati(nRiga, E_COLONNA.Alorda).CellValueType = GetType(Double)

        Dim Hlimite = UI.H_Limite

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.U, nRiga, E_COLONNA.Hix))
        GridControlRisultati(nRiga, E_COLONNA.U).Text = Format(Hlimite, "#,##0.00")
        GridControlRisultati(nRiga, E_COLONNA.U).CellValueType = GetType(Double)

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.Btrx, nRiga, nColonneTotali))
        GridControlRisultati(nRiga, E_COLONNA.Btrx).Text = IIf(UI.Verifica, My.Resources.SI, My.Resources.NO)
        GridControlRisultati(nRiga, E_COLONNA.Btrx).TextColor = IIf(UI.Verifica, clGriglia_Base.colore_SI, clGriglia_Base.colore_NO)
        GridControlRisultati(nRiga, E_COLONNA.Btrx).HorizontalAlignment = GridHorizontalAlignment.Center

        Grid_ChiudiRiga(GridControlRisultati, nRiga, backColor_Grigio)
    End Sub
    ''' <summary>
    ''' Building total row: same layout as a unit row, labelled from dictUI_Nome, shown in bold and
    ''' closed with the dark bottom border.
    ''' </summary>
    Private Sub Grid_RigaTotale_Risultati(ByVal Verifica As VerificaHprimoT, ByVal backColor_Grigio As Boolean)
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.CODICE, nRiga, E_COLONNA.ELEMENTO_DISPERDENTE))
        GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = dictUI_Nome(GUID_EDIFICIO)

        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).Text = Format(Verifica.A_Netta, "#,##0.00")
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).HorizontalAlignment = GridHorizontalAlignment.Right

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.VERSO, nRiga, E_COLONNA.ORIENTAMENTO))
        GridControlRisultati(nRiga, E_COLONNA.VERSO).Text = Format(Verifica.H, "#,##0.0000")
        GridControlRisultati(nRiga, E_COLONNA.VERSO).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.VERSO).HorizontalAlignment = GridHorizontalAlignment.Right

        Dim HprimoT = Verifica.HprimoT

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.Alorda, nRiga, E_COLONNA.Anetta))
        GridControlRisultati(nRiga, E_COLONNA.Alorda).Text = Format(HprimoT, "#,##0.000")
        GridControlRisultati(nRiga, E_COLONNA.Alorda).CellValueType = GetType(Double)

        Dim Hlimite = Verifica.H_Limite

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.U, nRiga, E_COLONNA.Hix))
        GridControlRisultati(nRiga, E_COLONNA.U).Text = Format(Hlimite, "#,##0.00")
        GridControlRisultati(nRiga, E_COLONNA.U).CellValueType = GetType(Double)

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.Btrx, nRiga, nColonneTotali))
        GridControlRisultati(nRiga, E_COLONNA.Btrx).Text = IIf(Verifica.Verifica, My.Resources.SI, My.Resources.NO)
        GridControlRisultati(nRiga, E_COLONNA.Btrx).TextColor = IIf(Verifica.Verifica, clGriglia_Base.colore_SI, clGriglia_Base.colore_NO)
        GridControlRisultati(nRiga, E_COLONNA.Btrx).HorizontalAlignment = GridHorizontalAlignment.Center

        GridControlRisultati.RowStyles(nRiga).Font.Bold = True

        Grid_ChiudiTabella(GridControlRisultati, nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Detail table header with one label per column. Text columns keep left alignment and all
    ''' other columns are centered.
    ''' </summary>
    Private Sub Grid_Intestazione_Dettagli()
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = My.Resources.Codice
        GridControlRisultati(nRiga, E_COLONNA.ELEMENTO_DISPERDENTE).Text = My.Resources.Elemento_disperdente
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).Text = My.Resources.Tipologia
        GridControlRisultati(nRiga, E_COLONNA.VERSO).Text = My.Resources.Verso
        GridControlRisultati(nRiga, E_COLONNA.ORIENTAMENTO).Text = My.Resources._Or
        GridControlRisultati(nRiga, E_COLONNA.Alorda).Text = My.Resources.A_o_l_lorde
        GridControlRisultati(nRiga, E_COLONNA.Anetta).Text = My.Resources.A_netta
        GridControlRisultati(nRiga, E_COLONNA.U).Text = "U o Ψ"
        GridControlRisultati(nRiga, E_COLONNA.Hix).Text = "Hix"
        GridControlRisultati(nRiga, E_COLONNA.Btrx).Text = "btr,x"
        GridControlRisultati(nRiga, E_COLONNA.H).Text = "H"

        For cColK As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            If Not (cColK = E_COLONNA.CODICE OrElse cColK = E_COLONNA.ELEMENTO_DISPERDENTE OrElse cColK = E_COLONNA.TIPOLOGIA OrElse cColK = E_COLONNA.VERSO) Then GridControlRisultati(nRiga, cColK).HorizontalAlignment = GridHorizontalAlignment.Center
            If (cColK = E_COLONNA.CODICE OrElse cColK = E_COLONNA.TIPOLOGIA) Then Strumenti.Griglia.RigaSinistraGrigioScuro(GridControlRisultati, nRiga, cColK)
            If Not (cColK = E_COLONNA.SPAZIO_INIZIO OrElse cColK = E_COLONNA.SPAZIO_1) Then
                Strumenti.Griglia.RigaDestraGrigioScuro(GridControlRisultati, nRiga, cColK)
                Strumenti.Griglia.RigaSopraGrigioScuro(GridControlRisultati, nRiga, cColK)
                Strumenti.Griglia.RigaSottoGrigioScuro(GridControlRisultati, nRiga, cColK)
                Strumenti.Griglia.RiempimentoGrigioChiaro(GridControlRisultati, nRiga, cColK)
            End If
        Next
    End Sub
    ''' <summary>
    ''' One dispersion row. The element name gets " *" when disp.Condizione is set. For thermal
    ''' bridges, the net area cell becomes a String cell showing "-" instead of a number.
    ''' </summary>
    Private Sub Grid_Riga_Dettagli(ByVal disp As VerificaHprimoT.Disp_VerificaHprimoT, ByVal backColor_Grigio As Boolean)
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = disp.Codice
        GridControlRisultati(nRiga, E_COLONNA.ELEMENTO_DISPERDENTE).Text = disp.Elemento_Disperdente
        If disp.Condizione Then
            GridControlRisultati(nRiga, E_COLONNA.ELEMENTO_DISPERDENTE).Text = GridControlRisultati(nRiga, E_COLONNA.ELEMENTO_DISPERDENTE).Text & " *"
        End If
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).Text = disp.Tipologia
        GridControlRisultati(nRiga, E_COLONNA.VERSO).Text = disp.Verso
        GridControlRisultati(nRiga, E_COLONNA.ORIENTAMENTO).Text = disp.Direzione
        GridControlRisultati(nRiga, E_COLONNA.Alorda).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.Anetta).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.Alorda).Text = Format(disp.AreaLorda, "#,##0.00")
        GridControlRisultati(nRiga, E_COLONNA.Anetta).Text = Format(disp.AreaNetta, "#,##0.00")
        If disp.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            GridControlRisultati(nRiga, E_COLONNA.Anetta).CellValueType = GetType(String)
            GridControlRisultati(nRiga, E_COLONNA.Anetta).Text = "-"
        End If

        GridControlRisultati(nRiga, E_COLONNA.U).Text = disp.U_ToString
        GridControlRisultati(nRiga, E_COLONNA.U).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.Hix).Text = disp.Hix_ToString
        GridControlRisultati(nRiga, E_COLONNA.Hix).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.Btrx).Text = Format(disp.Btrx, "#,##0.00")
        GridControlRisultati(nRiga, E_COLONNA.Btrx).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.H).Text = Format(disp.H, "#,##0.0000")
        GridControlRisultati(nRiga, E_COLONNA.H).CellValueType = GetType(Double)
        Grid_ChiudiRiga(GridControlRisultati, nRiga, backColor_Grigio)
    End Sub
    ''' <summary>
    ''' Zone total row: the net area spans TIPOLOGIA to Anetta, and H spans U to the last column.
    ''' </summary>
    Private Sub Grid_RigaTotale_Dettagli(ByVal ZR As VerificaHprimoT.ZR_VerificaHprimoT, ByVal backColor_Grigio As Boolean)
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.CODICE, nRiga, E_COLONNA.ELEMENTO_DISPERDENTE))
        GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = My.Resources.Totale
        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.TIPOLOGIA, nRiga, E_COLONNA.Anetta))
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).Text = Format(ZR.A_Netta_Zona, "#,##0.00")
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).CellValueType = GetType(Double)
        GridControlRisultati(nRiga, E_COLONNA.TIPOLOGIA).HorizontalAlignment = GridHorizontalAlignment.Right

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.U, nRiga, nColonneTotali))
        GridControlRisultati(nRiga, E_COLONNA.U).Text = Format(ZR.H_Zona, "#,##0.0000")
        GridControlRisultati(nRiga, E_COLONNA.U).CellValueType = GetType(Double)

        GridControlRisultati.RowStyles(nRiga).Font.Bold = True
        Grid_ChiudiTabella(GridControlRisultati, nRiga, backColor_Grigio)
    End Sub
    ''' <summary>
    ''' Legend row made of a bold symbol box and a description spanning from SPAZIO_1 to the last
    ''' column. Pass chiudi only on the final row, so its bottom border is dark.
    ''' </summary>
    Private Sub Grid_Riga_Legenda(ByVal simbolo As String, ByVal legenda As String, Optional ByVal chiudi As Boolean = False)

        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.CODICE, nRiga, E_COLONNA.ELEMENTO_DISPERDENTE))
        GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = simbolo
        GridControlRisultati(nRiga, E_COLONNA.CODICE).Font.Bold = True
        Strumenti.Griglia.RigaSinistraGrigioScuro(GridControlRisultati, nRiga, E_COLONNA.CODICE)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridControlRisultati, nRiga, E_COLONNA.CODICE)

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.SPAZIO_1, nRiga, nColonneTotali))
        GridControlRisultati(nRiga, E_COLONNA.SPAZIO_1).Text = legenda
        GridControlRisultati(nRiga, E_COLONNA.SPAZIO_1).HorizontalAlignment = GridHorizontalAlignment.Left
        Strumenti.Griglia.RigaDestraGrigioScuro(GridControlRisultati, nRiga, E_COLONNA.SPAZIO_1)

        If chiudi Then
            Strumenti.Griglia.RigaSottoGrigioScuro(GridControlRisultati, nRiga, E_COLONNA.CODICE)
            Strumenti.Griglia.RigaSottoGrigioScuro(GridControlRisultati, nRiga, E_COLONNA.SPAZIO_1)
        Else
            Strumenti.Griglia.RigaSottoGrigia(GridControlRisultati, nRiga, E_COLONNA.CODICE)
            Strumenti.Griglia.RigaSottoGrigia(GridControlRisultati, nRiga, E_COLONNA.SPAZIO_1)
        End If

    End Sub
#End Region
#Region "GRAFICO"
    ''' <summary>
    ''' Adds disp.Hprovisorio to the unit's and the building's totals twice: once by typology text
    ''' and once by direction text. A Parete toward Esterno with 12.5 adds 12.5 to dictparete and
    ''' dictesterno for both GUID_UI and "-1". Typologies not listed add nothing, and a missing
    ''' GUID_UI key only skips the failing statement.
    ''' </summary>
    Private Sub CalcoliGrafico(ByVal disp As VerificaHprimoT.Disp_VerificaHprimoT, ByVal GUID_UI As String)
        On Error Resume Next

        Dim tipologiaStruttura As String = disp.Tipologia
        Dim H As Double = disp.Hprovisorio
        Select Case tipologiaStruttura
            Case "Parete"
                dictparete(GUID_UI) += H
                dictparete(GUID_EDIFICIO) += H
            Case "Porta"
                dictporta(GUID_UI) += H
                dictporta(GUID_EDIFICIO) += H
            ' Roofs and ceilings share one total.
            Case "Copertura", "Soffitto"
                dictcopertura(GUID_UI) += H
                dictcopertura(GUID_EDIFICIO) += H
            Case "Serramento"
                dictfinestra(GUID_UI) += H
                dictfinestra(GUID_EDIFICIO) += H
            Case "Ponte termico"
                dictponte(GUID_UI) += H
                dictponte(GUID_EDIFICIO) += H
            Case "Pavimento"
                dictpavimento(GUID_UI) += H
                dictpavimento(GUID_EDIFICIO) += H
            Case "Stru. vs terreno"
                dictstru(GUID_UI) += H
                dictstru(GUID_EDIFICIO) += H
        End Select

        Select Case disp.Verso
            Case "Esterno"
                dictesterno(GUID_UI) += H
                dictesterno(GUID_EDIFICIO) += H
            Case "Locale interno alla zona"
                dictinterno(GUID_UI) += H
                dictinterno(GUID_EDIFICIO) += H
            Case "Terreno"
                dictterreno(GUID_UI) += H
                dictterreno(GUID_EDIFICIO) += H
            Case Else
                ' Any other direction counts only when the dispersion reports Verso_ZNR; its total
                ' is then kept under the zone name, creating the entry on first use.
                If disp.Dispersione.Verso_ZNR Then
                    If dictzonaNR(GUID_UI).ContainsZona(disp.Verso) Then
                        dictzonaNR(GUID_UI).GetDisp(disp.Verso).H += H
                    Else
                        dictzonaNR(GUID_UI).Add(New VersoDisp(disp.Verso, H))
                    End If
                    If dictzonaNR(GUID_EDIFICIO).ContainsZona(disp.Verso) Then
                        dictzonaNR(GUID_EDIFICIO).GetDisp(disp.Verso).H += H
                    Else
                        dictzonaNR(GUID_EDIFICIO).Add(New VersoDisp(disp.Verso, H))
                    End If

                End If
        End Select
    End Sub
    ''' <summary>
    ''' Exports the chart image once. Later calls return at once, so the image stays the one shown
    ''' at the first export.
    ''' </summary>
    Private Sub EsportaImmagineGrafico()
        On Error Resume Next

        If graficoEsportato Then Exit Sub
        ChartJS.EsportaGrafico()
        graficoEsportato = True
    End Sub
    ''' <summary>
    ''' Clears the chart and rebuilds it for one key. Both series keep only positive totals in a
    ''' fixed order, and the zone totals follow in insertion order. With no zone collection the
    ''' chart stays empty.
    ''' </summary>
    Private Sub VisualizzaGrafico(guidUI As String)
        On Error Resume Next

        ChartJS.SvuotaGrafico()
        If ZoneRiscaldate Is Nothing Then Exit Sub
        Dim lstV1 As List(Of KeyValuePair(Of String, Double)) = New List(Of KeyValuePair(Of String, Double))
        If dictparete(guidUI) > 0 Then lstV1.Add(New KeyValuePair(Of String, Double)("Pareti", dictparete(guidUI)))
        If dictpavimento(guidUI) > 0 Then lstV1.Add(New KeyValuePair(Of String, Double)("Pavimenti", dictpavimento(guidUI)))
        If dictcopertura(guidUI) > 0 Then lstV1.Add(New KeyValuePair(Of String, Double)("Coperture", dictcopertura(guidUI)))
        If dictporta(guidUI) > 0 Then lstV1.Add(New KeyValuePair(Of String, Double)("Porte e cassonetti", dictporta(guidUI)))
        If dictfinestra(guidUI) > 0 Then lstV1.Add(New KeyValuePair(Of String, Double)("Serramenti", dictfinestra(guidUI)))
        If dictponte(guidUI) > 0 Then lstV1.Add(New KeyValuePair(Of String, Double)("Ponti termici", dictponte(guidUI)))
        If dictstru(guidUI) > 0 Then lstV1.Add(New KeyValuePair(Of String, Double)("Str. vs terreno", dictstru(guidUI)))

        Dim lstV2 As List(Of KeyValuePair(Of String, Double)) = New List(Of KeyValuePair(Of String, Double))
        If dictesterno(guidUI) > 0 Then lstV2.Add(New KeyValuePair(Of String, Double)("Esterno", dictesterno(guidUI)))
        If dictinterno(guidUI) > 0 Then lstV2.Add(New KeyValuePair(Of String, Double)("Locale interno alla zona", dictinterno(guidUI)))
        If dictterreno(guidUI) > 0 Then lstV2.Add(New KeyValuePair(Of String, Double)("Terreno", dictterreno(guidUI)))
        If dictzonaNR(guidUI).Count > 0 Then
            For Each d In dictzonaNR(guidUI)
                lstV2.Add(New KeyValuePair(Of String, Double)(d.NomeZona, d.H))
            Next
        End If


        ' The chart title is the unit name, or the building label for GUID_EDIFICIO.
        ChartJS.SetGrafico_RisultatiHprimoT(dictUI_Nome(guidUI), lstV1, lstV2)
        ChartJS.CaricaGrafico(False, "", 0.0F)

        lstV1.Clear() : lstV1 = Nothing
        lstV2.Clear() : lstV2 = Nothing
    End Sub
#End Region
#Region "ESPORTA/STAMPA"
    ''' <summary>
    ''' Exports the grid together with the chart to a fixed file name in the projects folder. The
    ''' nRiga + 5 argument is derived from the last filled row, so the grid must already be filled.
    ''' </summary>
    Private Sub Esporta_XLS()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim nomeFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "Esportazione_HprimoT.xls")
        Strumenti.Griglia.EsportaXLS_conGrafico(GridControlRisultati, nomeFile, ChartJS, nRiga + 5, 1, False)
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Resolves the template names against the templates folder. The first template becomes the
    ''' main document, and the second is used once per zone by SostituisciCampi_UI.
    ''' </summary>
    Private Sub Esporta_Word()
        On Error Resume Next

        Dim templateFiles As New List(Of String)
        For Each nome As String In StampaGenerica.NomiDOC_Coeff_Scambio_termico_INPUT
            templateFiles.Add(IO.Path.Combine(Strumenti.Programma.Folder_Templates, nome))
        Next
        SostituisciCampi(templateFiles, IO.Path.Combine(folderTemp, StampaGenerica.NomiDOC_Coeff_Scambio_termico_OUTPUT))

        templateFiles.Clear() : templateFiles = Nothing
    End Sub
    ''' <summary>
    ''' Loads the main template and fills its application fields by their first parameter, compared
    ''' case-insensitively: TabVerHT receives the summary table, Immagine1 the chart image, and
    ''' UnitaImmo is followed by one appended document per zone. The result is saved and opened, or
    ''' an error message shows Err.Description.
    ''' </summary>
    Private Sub SostituisciCampi(ByVal nomiFilesInput As List(Of String), ByVal nomeFileOutput As String)
        On Error Resume Next

        txText.CreateControl()
        ' Selecting index 0 returns cmbUI to the whole-building entry, whose handler shows the
        ' building chart.
        cmbUI.SelectedIndex = 0

        Using s As New frmStatus
            s.AnnullaAbilitato = False
            s.StatoVisibile = True
            s.Text = "Esportazione DOC"
            s.Maximum = ZoneRiscaldate.Count + 1
            s.Value = 0
            Application.DoEvents()
            s.Show()

            Dim tcLoad As New TXTextControl.LoadSettings
            tcLoad.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
            txText.Load(nomiFilesInput(0), CType(64, TXTextControl.StreamType), tcLoad)
            txText.Selection.Start = 0

            ' The old output is deleted first, so the existence check after saving reflects only
            ' this run.
            If IO.File.Exists(nomeFileOutput) Then
                IO.File.Delete(nomeFileOutput)
            End If
            s.Avanza(1)
            For Each field As TXTextControl.ApplicationField In txText.ApplicationFields
                Dim nome As String = field.Parameters(0).ToUpper
                If nome = "TabVerHT".ToUpper Then
                    field.Text = ""
                    ' One table row per dictionary key, units plus building. Data starts at row 3
                    ' and the template's row is extended by nUI - 1 rows; with 3 units, 3 rows are
                    ' added and rows 3 to 6 are written.
                    Dim nUI As Integer = dictUI_Nome.Count
                    txText.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim tabel As TXTextControl.Table = txText.Tables.GetItem
                    If nUI > 1 Then
                        tabel.Rows.Add(CType(2, TXTextControl.TableAddPosition), nUI - 1)
                    End If

                    Dim rCount As Integer = 3
                    For Each guidUI As String In dictUI_Nome.Keys

                        ' Each cell is copied from the grid row recorded in dictUI_nRiga: CODICE,
                        ' TIPOLOGIA, VERSO, Alorda, U and Btrx hold name, net area, H, H'T, limit
                        ' and verdict. The building row is bolded.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabel, rCount, 1, GridControlRisultati(dictUI_nRiga(guidUI), E_COLONNA.CODICE).Text)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        If guidUI = GUID_EDIFICIO Then txText.Selection.Bold = True

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabel, rCount, 2, GridControlRisultati(dictUI_nRiga(guidUI), E_COLONNA.TIPOLOGIA).Text)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        If guidUI = GUID_EDIFICIO Then txText.Selection.Bold = True

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabel, rCount, 3, GridControlRisultati(dictUI_nRiga(guidUI), E_COLONNA.VERSO).Text)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        If guidUI = GUID_EDIFICIO Then txText.Selection.Bold = True
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabel, rCount, 4, GridControlRisultati(dictUI_nRiga(guidUI), E_COLONNA.Alorda).Text)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        If guidUI = GUID_EDIFICIO Then txText.Selection.Bold = True

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabel, rCount, 5, GridControlRisultati(dictUI_nRiga(guidUI), E_COLONNA.U).Text)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        If guidUI = GUID_EDIFICIO Then txText.Selection.Bold = True
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabel, rCount, 6, GridControlRisultati(dictUI_nRiga(guidUI), E_COLONNA.Btrx).Text)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        If guidUI = GUID_EDIFICIO Then txText.Selection.Bold = True

                        rCount += 1
                    Next
                    tabel = Nothing

                ElseIf nome = "Immagine1".ToUpper Then
                    field.Text = ""
                    ' The image is inserted only when ChartJS.NomePNG exists, which depends on
                    ' EsportaImmagineGrafico having run before this export.
                    If IO.File.Exists(ChartJS.NomePNG) Then
                        txText.InputPosition = New TXTextControl.InputPosition(field.Start)
                        GestoreTxtControl.InserisciImmagine(txText, ChartJS.NomePNG, True, 72, 90)
                    End If

                ElseIf nome = "UnitaImmo".ToUpper Then
                    field.Text = ""
                    txText.Selection.Start = field.Start

                    ' For each zone of each unit, a separate document is built from the second
                    ' template, appended to the main one, and its temporary file deleted. Each
                    ' zone advances the progress bar by one.
                    Dim nomefileREGOLAZIONE As String = String.Empty
                    For Each u In Verifica_HprimoT_Dispersioni.Verifica_UI
                        For Each zr In u.Zone
                            s.Avanza(1)
                            s.Stato = u.Descrizione.ToUpper & " - " & zr.Descrizione
                            nomefileREGOLAZIONE = SostituisciCampi_UI(zr, u.Descrizione, nomiFilesInput(1))
                            If Not String.IsNullOrEmpty(nomefileREGOLAZIONE) Then
                                GestoreTxtControl.AccodaFile(txText, nomefileREGOLAZIONE, False)
                                IO.File.Delete(nomefileREGOLAZIONE)
                            End If
                        Next
                    Next
                End If
            Next
        End Using

        GestoreTxtControl.SalvaFile(txText, nomeFileOutput)
        If IO.File.Exists(nomeFileOutput) Then
            StampaGenerica.ApriFile(nomeFileOutput, False, False)
        Else
            MsgBox(String.Format(My.Resources.Non_sono_riuscito_a_creare_il_, vbCrLf, vbCrLf, Err.Description), vbCritical, My.Resources.Attenzione)
        End If
    End Sub
    ''' <summary>
    ''' Builds one zone's document in a temp file named after the zone GUID with the template's
    ''' extension, and returns the file path, or an empty string when no file was written.
    ''' </summary>
    Private Function SostituisciCampi_UI(ByVal ZR As VerificaHprimoT.ZR_VerificaHprimoT, ByVal nomeUI As String, ByVal nometemplate As String) As String
        On Error Resume Next
        Dim outputfile As String = IO.Path.Combine(folderTemp, "CoeffScambio_" & ZR.GUID & IO.Path.GetExtension(nometemplate))
        If IO.File.Exists(outputfile) Then
            IO.File.Delete(outputfile)
        End If

        Using tx As New TXTextControl.TextControl
            tx.CreateControl()
            Dim tcLoad As New TXTextControl.LoadSettings
            tcLoad.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
            tx.Selection.Load(nometemplate, CType(64, TXTextControl.StreamType), tcLoad)
            For Each field As TXTextControl.ApplicationField In tx.ApplicationFields
                Dim nome As String = field.Parameters(0).ToUpper
                If nome = "NomeUnita".ToUpper Then

                    ' The heading field combines the upper-cased unit name and the zone
                    ' description.
                    field.Text = nomeUI.ToUpper & " - " & ZR.Descrizione

                ElseIf nome = "Dati".ToUpper Then
                    field.Text = ""

                    ' Data starts at row 3, and nRighe rows are added because the row after the
                    ' last dispersion holds the total. With 4 dispersions, rows 3 to 6 hold data
                    ' and row 7 holds the total.
                    Dim nRighe As Integer = ZR.Dispersioni.Count
                    tx.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim t As TXTextControl.Table = tx.Tables.GetItem
                    If nRighe > 0 Then
                        t.Rows.Add(CType(2, TXTextControl.TableAddPosition), nRighe)
                    End If
                    Dim i As Integer = 3
                    For Each disp In ZR.Dispersioni
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 1, disp.Codice)
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 2, disp.Elemento_Disperdente)
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 3, disp.Tipologia)
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 4, disp.Verso)
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 5, disp.Direzione)
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        ' Unlike the grid, the document shows gross, deducted and net area taken
                        ' directly from the underlying dispersion, and its last column uses
                        ' Hprovisorio.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 6, Format(disp.Dispersione.AreaLorda, "#,##0.00"))
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 7, Format(disp.Dispersione.AreaDetratta, "#,##0.00"))
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 8, Format(disp.Dispersione.AreaNetta, "#,##0.00"))
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 9, disp.U_ToString)
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 10, disp.Hix_ToString)
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 11, Format(disp.Btrx, "#,##0.00"))
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 12, Format(disp.Hprovisorio, "#,##0.0000"))
                        tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        i += 1
                    Next
                    ' The total row fills only the name, net area and H columns, all in bold.
                    GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 1, My.Resources.Totale)
                    tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    tx.Selection.Bold = True
                    GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 8, Format(ZR.A_Netta_Zona, "#,##0.00"))
                    tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    tx.Selection.Bold = True

                    GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, i, 12, Format(ZR.H_Zona, "#,##0.0000"))
                    tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    tx.Selection.Bold = True

                    t = Nothing
                    ' Collapses the selection to its end and inserts two line breaks there.
                    tx.Selection.Start = tx.Selection.Start + tx.Selection.Length
                    tx.Selection.Length = 0
                    tx.Selection.Text = vbCrLf & vbCrLf
                End If
            Next

            GestoreTxtControl.SalvaFile(tx, outputfile)
        End Using

        ' The caller appends the file only when a path is returned.
        If IO.File.Exists(outputfile) Then Return outputfile
        Return String.Empty
    End Function
    ''' <summary>
    ''' Previews the grid for printing in landscape with narrow margins, columns scaled to the page
    ''' width and the grid frame turned off.
    ''' </summary>
    Private Sub Stampa()
        On Error Resume Next
        GridControlRisultati.Model.Properties.PrintFrame = False
        Dim printdoc As New GridPrintDocumentAdv(GridControlRisultati)
        printdoc.ScaleColumnsToFitPage = True
        Using newDialog As New PrintPreviewDialogSelectPrinter
            newDialog.Document = printdoc
            newDialog.OrientamentoDocumento = Strumenti.PrintPreviewDialogSelectPrinter.Orientamento.Orizzontale
            newDialog.MarginiDocumento = Strumenti.PrintPreviewDialogSelectPrinter.Margini.Stretto
            newDialog.ShowDialog()
        End Using
    End Sub
#End Region
#Region "EVENTI"
    ''' <summary>
    ''' Draws a silver line along the top and bottom edges of the panel. Width and Height are read
    ''' from sender as Object through late binding.
    ''' </summary>
    Private Sub Panel_UI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_UI.Paint
        On Error Resume Next
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, 0, sender.Width, 0)
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, sender.Height - 1, sender.Width, sender.Height - 1)
    End Sub

    ''' <summary>
    ''' Blocks re-entry into QueryCellInfo while the handler itself reads a cell of the grid.
    ''' </summary>
    Private norecurs As Boolean
    Private Sub GridControlRisultati_QueryCellInfo(sender As Object, e As GridQueryCellInfoEventArgs) Handles GridControlRisultati.QueryCellInfo
        On Error Resume Next

        If norecurs Then Exit Sub
        If e.RowIndex > 0 Then
            If e.ColIndex = E_COLONNA.ELEMENTO_DISPERDENTE Then
                norecurs = True
                ' Gives the truncated element name column a tooltip with its full text.
                e.Style.CellTipText = GridControlRisultati(e.RowIndex, e.ColIndex).Text
                norecurs = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' The chart image is exported before the grid, because both exports can embed it.
    ''' </summary>
    Private Sub btnEsportaXLS_Click(sender As Object, e As EventArgs) Handles btnEsportaXLS.Click
        EsportaImmagineGrafico()
        Esporta_XLS()
    End Sub
    Private Sub btnEsportaDOC_Click(sender As Object, e As EventArgs) Handles btnEsportaDOC.Click
        EsportaImmagineGrafico()
        Esporta_Word()
    End Sub
    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Stampa()
    End Sub
    ''' <summary>
    ''' Scrolls the chart into view and shows the building chart for index 0, or the selected unit's
    ''' chart otherwise. Before switching to a unit, the chart still on screen is exported; because
    ''' of graficoEsportato, only the first such export takes place.
    ''' </summary>
    Private Sub ComboBoxEx1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next

        PanelRisultati.ScrollControlIntoView(ChartJS)
        Application.DoEvents()
        If cmbUI.SelectedIndex = 0 Then
            VisualizzaGrafico(GUID_EDIFICIO)
        Else
            EsportaImmagineGrafico()
            Dim guidUI As String = CType(Me.cmbUI.SelectedItem, UnitàImmobiliare).GUID
            VisualizzaGrafico(guidUI)
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Marks disallowed keys as handled so the grid ignores them.
    ''' </summary>
    Private Sub GridControlRisultati_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControlRisultati.KeyDown
        On Error Resume Next
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub
    ''' <summary>
    ''' The calculation runs only once the form is visible, so the progress panel can be seen. Index
    ''' 0 is then selected to show the building chart.
    ''' </summary>
    Private Sub FrmHprimoT_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        MostraRisultati()
        cmbUI.SelectedIndex = 0
        Application.DoEvents()
    End Sub
#End Region
End Class
