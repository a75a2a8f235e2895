' Builds an analysis panel for the seasonal global efficiency check of the heating (H), hot water
' (W) and cooling (C) services, and picks one remedy message when the check fails. New_Load fills
' the unit combo from EfficienzaEta. CaricaUI fills the service combo for that unit and caches its
' certification output. CaricaServizio fills a building-versus-reference grid, and CercaSoluzione
' sends control to a per-service search that ends in exactly one SetMessaggio call. Setting a
' combo's Tag to "A" mutes its SelectedIndexChanged handler while the code refills it, so that
' step order must be kept. IndiciPrestazioneEP, EfficienzaEta and RisultatiCertificazione are all
' read with the selected unit GUID as key.
Imports System.ComponentModel
Imports Termolog.Archivi
Imports Termolog.Computi
Imports Termolog.Strumenti

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_Eta
    Inherits ctrAnalisiVerifiche_Base

    ''' <summary>
    ''' Builds the designer controls first, then runs the form setup only at run time, so the grid
    ''' and labels are not configured inside the designer.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        If Not Me.DesignMode Then
            init_Form()
        End If
    End Sub

#Region "Proprietà"
    ''' <summary>
    ''' HTML template for lblDescrizione. {0} takes the service name shown in cmbTipo, {1} the enum
    ''' name (for example "H", giving "EPH,nd"), and {2} a font size one point larger than the
    ''' label's own.
    ''' </summary>
    Private Const TextDescrizione As String = "L’efficienza globale media stagionale per il servizio di {0} è calcolata come<br/>&nbsp;&nbsp;&nbsp;&nbsp;<font size='{2}'>EP{1},nd / (EP{1},nren + EP{1},ren = EP{1},tot)</font><br/>e deve essere superiore al medesimo valore calcolato per l’edificio di riferimento."

    ''' <summary>
    ''' The three dictionaries are hidden from the property grid and from designer serialization,
    ''' because callers set them at run time before New_Load. Each is keyed by the GUID returned by
    ''' GUID_UI.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property IndiciPrestazioneEP As Dictionary(Of String, clVerifica)
    ''' <summary>
    ''' Per-unit efficiency check results. New_Load reads their VerificaRichiesta and Verificata
    ''' flags, and CaricaUI reads their ElementiVerificati, whose Tag begins with the service number
    ''' followed by "|".
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property EfficienzaEta As Dictionary(Of String, clVerifica)
    ''' <summary>
    ''' Certification outputs per unit. CaricaUI creates and fills this on demand, and
    ''' CaricaServizio, GetEtaGn and the H and C searches then read from it.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property RisultatiCertificazione As Dictionary(Of String, Archivi.clCertificazione_OUTPUT)

#Region "Dati vista"
    ''' <summary>
    ''' Key of the unit being analysed. With no selection it falls back to the building GUID, so
    ''' lookups still have a key before the combo is filled.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            Dim selectedSistema = cmbUI.SelectedItem
            If selectedSistema Is Nothing Then Return ClGlobal.edificio.GUID

            ' Each combo item keeps the unit GUID in InfoAggiuntiva, and that is what this
            ' returns.
            Return DirectCast(selectedSistema, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property

    ''' <summary>
    ''' Service chosen in cmbTipo. CaricaUI stores the enum in InfoAggiuntiva, and CInt turns it
    ''' back into the enum here. With no selection it returns the enum value 0.
    ''' </summary>
    Private ReadOnly Property Servizio As Archivi.ClGlobal.E_SERVIZIO
        Get
            Dim selectedTipo = cmbTipo.SelectedItem
            If selectedTipo Is Nothing Then Return 0

            Return CInt(DirectCast(selectedTipo, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva)
        End Get
    End Property
#End Region
#End Region

#Region "Init"
    ''' <summary>
    ''' Errors are skipped line by line, so one failing setup step does not stop the others. PanelUI
    ''' stays hidden until New_Load finds more than one unit to offer.
    ''' </summary>
    Protected Overrides Sub init_Form()
        On Error Resume Next

        MyBase.init_Form()

        PanelUI.Visible = False

        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)

        Grid_Init(Grid_Dati)

        ' The FAQ address is kept in the link's Tag and opened by LinkFAQ_LinkClicked.
        Me.LinkFAQ.Tag = "https://www.faq.example/faq.aspx?faq=1451"
    End Sub

    ''' <summary>
    ''' Lays out a 5-row by 2-column grid. Rows 1 to 5 hold EP,nd, EP,nren, EP,ren, EP,tot and the
    ''' efficiency. Column 1 holds the building and column 2 the reference. Row 0 and column 0 are
    ''' headers. CaricaServizio later overwrites the row captions with the service letter and fills
    ''' in the values.
    ''' </summary>
    Private Sub Grid_Init(GridRisultati As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        ' BeginUpdate and EndUpdate bracket every style change, so the grid repaints once at the
        ' end.
        GridRisultati.BeginUpdate()

        Strumenti.Griglia.initGriglia(GridRisultati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridRisultati)

        GridRisultati.Properties.DisplayHorzLines = True
        GridRisultati.Properties.DisplayVertLines = True
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridRisultati)

        ' ColCount and RowCount exclude the header row and column at index 0, so cells run from
        ' (0,0) to (5,2).
        GridRisultati.ColCount = 2
        GridRisultati.RowCount = 5

        GridRisultati.BaseStylesMap("Header").StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CostantiColori.GRIGIO_MEDIO)
        GridRisultati.BaseStylesMap("Row Header").StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CostantiColori.GRIGIO_MEDIO)
        GridRisultati.BaseStylesMap("Column Header").StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CostantiColori.GRIGIO_MEDIO)

        GridRisultati.ColStyles(0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridRisultati.RowStyles(0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        GridRisultati.DefaultColWidth = 200
        GridRisultati.DefaultRowHeight = 25

        ' The caption column is narrower (100) than the data columns, which use the default width
        ' of 200.
        GridRisultati.ColWidths(0) = 100

        GridRisultati.Item(0, 1).Text = My.Resources.Edificio
        GridRisultati.Item(0, 2).Text = "Riferimento"

        GridRisultati.Item(1, 0).Text = "EP,nd"
        GridRisultati.Item(2, 0).Text = "EP,nren"
        GridRisultati.Item(3, 0).Text = "EP,ren"
        GridRisultati.Item(4, 0).Text = "EP,tot"
        GridRisultati.Item(5, 0).Text = Strumenti.ControlliStringhe.Eta

        ' Data columns use the "Static" cell type, so values appear as display text rather than
        ' editable cells.
        For i = 1 To GridRisultati.ColCount
            GridRisultati.Model.ColStyles(i).CellType = "Static"
        Next

        Strumenti.Griglia.AutoSizeHeight(GridRisultati)

        GridRisultati.EndUpdate()
    End Sub
#End Region

#Region "Load"
    ''' <summary>
    ''' Entry point after the dictionaries have been assigned. It does nothing if EfficienzaEta is
    ''' missing. It lists only the units that need the check and have not passed it, selects the
    ''' first one, computes the heated zones, and then runs the same load sequence as a manual unit
    ''' change.
    ''' </summary>
    Public Overrides Sub New_Load()
        On Error Resume Next

        MyBase.New_Load()

        If EfficienzaEta Is Nothing Then Exit Sub

        ' Tag "A" makes cmbUI_SelectedIndexChanged return at once while the list is rebuilt and
        ' index 0 is set. Otherwise each of these steps would start a full reload before the items
        ' are ready.
        cmbUI.Tag = "A"

        cmbUI.BeginUpdate()

        cmbUI.Items.Clear()

        Dim elem As clElementoComboInfoAggiuntiva
        For Each chiaveUI In EfficienzaEta.Keys
            ' Units with no required check, or with a check already passed, are left out. If none
            ' remain, the list is empty, setting SelectedIndex = 0 raises an error that On Error
            ' Resume Next skips, and GUID_UI falls back to the building GUID.
            If EfficienzaEta(chiaveUI).VerificaRichiesta = False Then Continue For
            If EfficienzaEta(chiaveUI).Verificata Then Continue For

            elem = CreaInfoAggiuntivaUI(chiaveUI)
            cmbUI.Items.Add(elem)
        Next chiaveUI

        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        cmbUI.SelectedIndex = 0

        ' The unit picker is shown only when there is a real choice. With one unit, the prompt
        ' label is reworded to ask for the service instead.
        If cmbUI.Items.Count > 1 Then
            PanelUI.Visible = True
        Else
            lblSeleziona.Text = "Seleziona il servizio da analizzare"
        End If

        cmbUI.Tag = ""

        ' Prepares ZoneRiscaldate, which the branch checks in EtaeRamificazioneH,
        ' EtaURamificazioneW and EtaW_dRamificazioneW loop over, before any solution search runs.
        CalcolaZoneRiscaldate(False, True)

        ' Muting cmbTipo while CaricaUI refills it stops an early CaricaServizio and
        ' CercaSoluzione from running. The two are then called once, in order, after the Tag is
        ' cleared.
        cmbTipo.Tag = "A"
        CaricaUI()
        cmbTipo.Tag = ""
        CaricaServizio()

        CercaSoluzione()
    End Sub

    ''' <summary>
    ''' Fills cmbTipo with the services whose efficiency element has not passed for the current
    ''' unit. It then makes sure RisultatiCertificazione holds that unit's certification output,
    ''' which CaricaServizio and the searches read without checking for it.
    ''' </summary>
    Private Sub CaricaUI()
        On Error Resume Next

        Dim guidUI As String = GUID_UI

        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()

        Dim elem As clElementoComboInfoAggiuntiva
        ' If the unit GUID is not in EfficienzaEta, the lookup error is skipped and the combo
        ' stays empty.
        With EfficienzaEta(guidUI)
            For i As UShort = 0 To .ElementiVerificati.Count - 1
                If CBool(.ElementiVerificati(i).Verificato) Then Continue For

                elem = New clElementoComboInfoAggiuntiva
                ' The service comes from the text before the first "|" in the element Tag. For
                ' example, a Tag of "2|x" gives the enum member with value 2.
                Dim servig As Archivi.ClGlobal.E_SERVIZIO = CInt(.ElementiVerificati(i).Tag.Split("|")(0))
                elem.InfoAggiuntiva = servig
                ' A service other than H, W or C is still added to the list, but with no caption.
                Select Case servig
                    Case Archivi.ClGlobal.E_SERVIZIO.H
                        elem.Text = My.Resources.Riscaldamento

                    Case Archivi.ClGlobal.E_SERVIZIO.W
                        elem.Text = My.Resources.Acqua_calda_sanitaria

                    Case Archivi.ClGlobal.E_SERVIZIO.C
                        elem.Text = My.Resources.Raffrescamento

                End Select
                cmbTipo.Items.Add(elem)
            Next i
        End With
        cmbTipo.DisplayMember = "Text"
        cmbTipo.EndUpdate()

        ' The first service is selected while Tag is still "A", so the change handler does not
        ' react. PanelTipo is shown only when there is more than one service to choose.
        cmbTipo.SelectedIndex = 0
        PanelTipo.Visible = cmbTipo.Items.Count > 1

        ' The prompt and its separator line appear if either combo offers a choice.
        lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1
        Line2.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1

        If RisultatiCertificazione Is Nothing Then RisultatiCertificazione = New Dictionary(Of String, Archivi.clCertificazione_OUTPUT)
        ' Certification is loaded only once per unit and then reused, so switching back to a unit
        ' already seen does not call CaricaCertificazione again.
        If Not RisultatiCertificazione.ContainsKey(guidUI) Then RisultatiCertificazione.Add(guidUI, CaricaCertificazione(guidUI))
    End Sub

#Region "Carica Servizio"
    ''' <summary>
    ''' Fills the description and the grid for the selected unit and service. Row 5 comes from the
    ''' efficiency check element. Rows 1 to 4 come from the cached certification output, picked by
    ''' service.
    ''' </summary>
    Private Sub CaricaServizio()
        On Error Resume Next

        Dim guidUI As String = Me.GUID_UI
        Dim Serv As Archivi.ClGlobal.E_SERVIZIO = Me.Servizio

#Region "Descrizione"
        ' For heating, the template gets the cmbTipo caption, "H" and the label font size plus
        ' one.
        lblDescrizione.Text = String.Format(TextDescrizione, cmbTipo.Text, Serv.ToString(), lblDescrizione.Font.Size + 1)
#End Region

#Region "Dati vista"
        ' Serv.ToString() gives the enum member name, so for W the captions become "EPW,nd" to
        ' "EPW,tot", and row 5 shows the efficiency label followed by "W".
        Dim servString = Serv.ToString()
        Grid_Dati.Item(1, 0).Text = String.Format("EP{0},nd", servString)
        Grid_Dati.Item(2, 0).Text = String.Format("EP{0},nren", servString)
        Grid_Dati.Item(3, 0).Text = String.Format("EP{0},ren", servString)
        Grid_Dati.Item(4, 0).Text = String.Format("EP{0},tot", servString)
        Grid_Dati.Item(5, 0).Text = Strumenti.ControlliStringhe.Eta & servString

        With EfficienzaEta(guidUI)
            For i As UShort = 0 To .ElementiVerificati.Count - 1
                ' Passing the enum where StartsWith expects a String turns it into its numeric
                ' text. This matches the number that CaricaUI parsed before "|". Each matching
                ' element overwrites row 5, so the last match wins.
                If .ElementiVerificati(i).Tag.StartsWith(Serv) Then
                    Grid_Dati.Item(5, 1).Text = .ElementiVerificati(i).Valore.ToString("N3")
                    Grid_Dati.Item(5, 2).Text = .ElementiVerificati(i).Limite.ToString("N3")
                End If
            Next i
        End With

#Region "Certificazione"
        ' If the certification entry is missing, the lookup fails and the skipped errors leave
        ' rows 1 to 4 as they were.
        With RisultatiCertificazione(guidUI)
            Select Case Serv
                Case Archivi.ClGlobal.E_SERVIZIO.H
                    Grid_Dati.Item(1, 1).Text = .Ep_invol_H.ToString("N3")
                    Grid_Dati.Item(1, 2).Text = .Ep_invol_H_limite_PRO.ToString("N3")

                    Grid_Dati.Item(2, 1).Text = .Ep_H_nren.ToString("N3")
                    ' The reference limit for EP,nren uses the CER limit when the project is
                    ' certification-only, and the PRO limit otherwise. IIf evaluates and formats
                    ' both limits before it picks one.
                    Grid_Dati.Item(2, 2).Text = CStr(IIf(prog.SoloCERTIFICAZIONE, .Ep_H_Limite_nren_CER.ToString("N3"), .Ep_H_Limite_nren_PRO.ToString("N3")))

                    Grid_Dati.Item(3, 1).Text = .Ep_H_ren.ToString("N3")
                    Grid_Dati.Item(3, 2).Text = .Ep_H_Limite_ren_PRO.ToString("N3")

                    Grid_Dati.Item(4, 1).Text = .Ep_H_tot.ToString("N3")
                    Grid_Dati.Item(4, 2).Text = .Ep_H_Limite_tot_PRO.ToString("N3")

                Case Archivi.ClGlobal.E_SERVIZIO.W
                    Grid_Dati.Item(1, 1).Text = .Ep_invol_W.ToString("N3")
                    Grid_Dati.Item(1, 2).Text = .Ep_invol_W_limite_PRO.ToString("N3")

                    Grid_Dati.Item(2, 1).Text = .Ep_W_nren.ToString("N3")
                    Grid_Dati.Item(2, 2).Text = CStr(IIf(prog.SoloCERTIFICAZIONE, .Ep_W_Limite_nren_CER.ToString("N3"), .Ep_W_Limite_nren_PRO.ToString("N3")))

                    Grid_Dati.Item(3, 1).Text = .Ep_W_ren.ToString("N3")
                    Grid_Dati.Item(3, 2).Text = .Ep_W_Limite_ren_PRO.ToString("N3")

                    Grid_Dati.Item(4, 1).Text = .Ep_W_tot.ToString("N3")
                    Grid_Dati.Item(4, 2).Text = .Ep_W_Limite_tot_PRO.ToString("N3")

                ' For cooling, the building's EP,nd is recomputed here from the envelope data,
                ' with the existing-state calculation mode and the cooling zone demand, net area
                ' and gross volume. The stored output field is not used.
                Case Archivi.ClGlobal.E_SERVIZIO.C
                    Dim Ep_invol As Single = CSng(clInvolucro.Calcola_Ep_invol_C(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, .Classificazione,
                                                                  .QcndZoneRaf, .SNetta_H, .VLordo_H, True))
                    Grid_Dati.Item(1, 1).Text = Ep_invol.ToString("N3")
                    Grid_Dati.Item(1, 2).Text = .Ep_invol_C_limite_PRO.ToString("N3")

                    Grid_Dati.Item(2, 1).Text = .Ep_C_nren.ToString("N3")
                    Grid_Dati.Item(2, 2).Text = CStr(IIf(prog.SoloCERTIFICAZIONE, .Ep_C_Limite_nren_CER.ToString("N3"), .Ep_C_Limite_nren_PRO.ToString("N3")))

                    Grid_Dati.Item(3, 1).Text = .Ep_C_ren.ToString("N3")
                    Grid_Dati.Item(3, 2).Text = .Ep_C_Limite_ren_PRO.ToString("N3")

                    Grid_Dati.Item(4, 1).Text = .Ep_C_tot.ToString("N3")
                    Grid_Dati.Item(4, 2).Text = .Ep_C_Limite_tot_PRO.ToString("N3")
            End Select
        End With
#End Region
#End Region

    End Sub
#End Region
#End Region

#Region "Soluzione"
    ''' <summary>
    ''' Opens the connection, loads the thermal plants for the selected unit, and hands them to the
    ''' search for the current service. Finally closes the connection even when loading or searching
    ''' throws. The exception is only logged, so the message label keeps whatever text it last held.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try
            ApriConnessione()

            Dim guidUI As String = GUID_UI
            ' The first argument is True only when a unit other than the whole building is
            ' selected. It is paired with that unit's GUID.
            Dim leCentral As cl_CollezioneCentraleTermica = CaricaCentrali(guidUI <> ClGlobal.edificio.GUID, guidUI)

            Select Case Servizio
                Case Archivi.ClGlobal.E_SERVIZIO.H
                    CercaSoluzioneH(leCentral)

                Case Archivi.ClGlobal.E_SERVIZIO.W
                    CercaSoluzioneW(leCentral)

                Case Archivi.ClGlobal.E_SERVIZIO.C
                    CercaSoluzioneC(leCentral)

            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ChiudiConnessione()
        End Try
    End Sub

    ''' <summary>
    ''' True when the project's intervention type is one of the listed new-build, major renovation,
    ''' plant renovation or extension types. The H7, W8 and C5 messages use it to decide whether to
    ''' add the note that the check may be ignored.
    ''' </summary>
    Private Function InterventoRichiesto() As Boolean
        On Error Resume Next

        Select Case prog.TipoIntervento_Legge90
            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione,
                 Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto,
                 Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello,
                 Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello,
                 Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione,
                 Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente

                Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Returns True at once when InterventoRichiesto holds. Otherwise it returns True only if some
    ''' generator marked as part of the intervention serves service s. Missing generator lists are
    ''' loaded on first use.
    ''' </summary>
    Private Function GeneratoriOggettoIntervento(leCen As Archivi.cl_CollezioneCentraleTermica, s As ClGlobal.E_SERVIZIO) As Boolean
        On Error Resume Next

        If InterventoRichiesto() Then Return True

        For Each c As cl_CentraleTermica In leCen
            If c.generatori_XML Is Nothing Then c.Carica_INPUT_Generatori(ClGlobal.edificio, prog, folderTemp, connection:=Nothing)

            For Each gen As clGeneratoreBase_XML In c.generatori_XML
                If gen.OggettoIntervento = False Then Continue For

                Select Case s
                    Case ClGlobal.E_SERVIZIO.H
                        If gen.Serve_H Then Return True

                    Case ClGlobal.E_SERVIZIO.W
                        If gen.Serve_W Then Return True

                    Case ClGlobal.E_SERVIZIO.C
                        If gen.Serve_C Then Return True

                End Select
            Next

        Next c

        Return False
    End Function

    ''' <summary>
    ''' Scans heat-pump and gas or fossil-fuel generators that serve the current service. It returns
    ''' True, with the generator name in pdc, for the first one whose efficiency from GetEtaGn is
    ''' below 3. For example, a heat pump with a seasonal ratio of 2.6 is reported. Because GetEtaGn
    ''' returns 0 when it finds no result, a generator missing from the certification data is also
    ''' reported.
    ''' </summary>
    Private Function EtaGnPdc(leCen As Archivi.cl_CollezioneCentraleTermica, ByRef pdc As String) As Boolean
        On Error Resume Next

        Dim etaGen As Single = 0

        For Each c As cl_CentraleTermica In leCen
            ' Generators are loaded from input only when the plant has none in memory yet. A null
            ' connection is passed on every such load.
            If c.generatori_XML Is Nothing Then c.Carica_INPUT_Generatori(ClGlobal.edificio, prog, folderTemp, connection:=Nothing)

            For iGen = 0 To c.generatori_XML.Count - 1
                With c.generatori_XML(iGen)
                    ' Only the two categories named here are checked. Every other category is left
                    ' to EtaGnGen.
                    If .categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE AndAlso .categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then Continue For

                    Select Case Servizio
                        Case ClGlobal.E_SERVIZIO.H
                            If .Serve_H = False Then Continue For

                        Case ClGlobal.E_SERVIZIO.W
                            If .Serve_W = False Then Continue For

                        Case Archivi.ClGlobal.E_SERVIZIO.C
                            If .Serve_C = False Then Continue For

                    End Select

                    etaGen = GetEtaGn(c.GUID, .GUID_XML)
                    If etaGen < 3 Then
                        pdc = .NomeGeneratore
                        Return True
                    End If
                End With
            Next iGen
        Next c

        Return False
    End Function

    ''' <summary>
    ''' The counterpart of EtaGnPdc. It covers every generator category except heat pumps and gas or
    ''' fossil-fuel generators, and uses a threshold of 0.8. For example, a generator with a
    ''' seasonal efficiency of 0.75 is reported with its name in pdc.
    ''' </summary>
    Private Function EtaGnGen(leCen As Archivi.cl_CollezioneCentraleTermica, ByRef pdc As String) As Boolean
        On Error Resume Next

        Dim etaGen As Single = 0

        For Each c As cl_CentraleTermica In leCen
            If c.generatori_XML Is Nothing Then c.Carica_INPUT_Generatori(ClGlobal.edificio, prog, folderTemp, connection:=Nothing)

            For iGen = 0 To c.generatori_XML.Count - 1
                With c.generatori_XML(iGen)
                    If .categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse .categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then Continue For

                    Select Case Servizio
                        Case ClGlobal.E_SERVIZIO.H
                            If .Serve_H = False Then Continue For

                        Case ClGlobal.E_SERVIZIO.W
                            If .Serve_W = False Then Continue For

                        Case Archivi.ClGlobal.E_SERVIZIO.C
                            If .Serve_C = False Then Continue For

                    End Select

                    etaGen = GetEtaGn(c.GUID, .GUID_XML)
                    If etaGen < 0.8 Then
                        pdc = .NomeGeneratore
                        Return True
                    End If
                End With
            Next iGen
        Next c

        Return False
    End Function

    ''' <summary>
    ''' Finds the certification copy of plant guidCT in the list for the current service, then the
    ''' generator with the same GUID_XML. It returns that generator's efficiency. If the plant, its
    ''' lists or the generator are not found, it returns 0, the default value of Single.
    ''' </summary>
    Private Function GetEtaGn(guidCT As String, GUID_XML As String) As Single
        On Error Resume Next

        Dim centrale As cl_CentraleTermica = Nothing
        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                centrale = RisultatiCertificazione(GUID_UI).CentraliTermiche_H.Find(guidCT)

            Case ClGlobal.E_SERVIZIO.W
                centrale = RisultatiCertificazione(GUID_UI).CentraliTermiche_W.Find(guidCT)

            Case ClGlobal.E_SERVIZIO.C
                centrale = RisultatiCertificazione(GUID_UI).CentraliTermiche_C.Find(guidCT)
        End Select
        If centrale Is Nothing Then Return 0

        If centrale.generatori_XML Is Nothing OrElse centrale.generatori_CALCOLO Is Nothing Then Return 0
        For iXML = 0 To centrale.generatori_XML.Count - 1
            If centrale.generatori_XML(iXML).GUID_XML = GUID_XML Then
                Return GetEtaGn(centrale, iXML)
            End If
        Next iXML

    End Function

    ''' <summary>
    ''' Efficiency of the generator at indexGen is its seasonal output divided by its input. For
    ''' electric generators or pumps, the input is the sum of the 12 monthly input values. For
    ''' example, an output of 12000 over inputs totalling 4000 gives 3.0. For all others, the
    ''' seasonal input total is used directly. The result stays 0 if the calculation entry is
    ''' missing.
    ''' </summary>
    Private Function GetEtaGn(CT As cl_CentraleTermica, indexGen As Integer) As Single
        On Error Resume Next

        If CT.generatori_XML Is Nothing OrElse CT.generatori_CALCOLO Is Nothing Then Return 0

        Dim etaGen As Single = 0
        With CT.generatori_CALCOLO(indexGen)
            If CT.generatori_CALCOLO(indexGen) IsNot Nothing Then
                Dim Qnd As Double
                If CT.generatori_XML(indexGen).GeneratoreElettrico_o_PompaElettrica Then
                    Qnd = 0

                    Select Case Servizio
                        Case ClGlobal.E_SERVIZIO.H
                            ' Months 0 to 11 are summed into Qnd, which is reset to 0 just above,
                            ' so a value left from an earlier case cannot carry over.
                            For m = 0 To 11
                                Qnd += .outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m)
                            Next m
                            etaGen = CSng(.outH.Qgn_out_Stagionale / Qnd)

                        Case ClGlobal.E_SERVIZIO.W
                            For m = 0 To 11
                                Qnd += .outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m)
                            Next m
                            etaGen = CSng(.outW.Qgn_out_Stagionale / Qnd)

                        Case ClGlobal.E_SERVIZIO.C
                            For m = 0 To 11
                                Qnd += .outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m)
                            Next m
                            etaGen = CSng(.outC.Qgn_out_Stagionale / Qnd)

                    End Select
                Else
                    Select Case Servizio
                        Case ClGlobal.E_SERVIZIO.H
                            etaGen = CSng(.outH.Qgn_out_Stagionale / .outH.Qgn_in_Stagionale)

                        Case ClGlobal.E_SERVIZIO.W
                            etaGen = CSng(.outW.Qgn_out_Stagionale / .outW.Qgn_in_Stagionale)

                        Case ClGlobal.E_SERVIZIO.C
                            etaGen = CSng(.outC.Qgn_out_Stagionale / .outC.Qgn_in_Stagionale)

                    End Select

                End If
            End If
        End With

        Return etaGen
    End Function
#End Region

#Region "Immagine"
    ''' <summary>
    ''' Saves a screenshot of the control as verifica_Eta.jpg in the user's Pictures folder and
    ''' returns its path. The same file name is overwritten on each call.
    ''' </summary>
    Public Overrides Function GetImmagine() As String
        Dim path As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_Eta.jpg")

        FotografaSchermo(path)

        Return path
    End Function
#End Region

#Region "Testo"
    ''' <summary>
    ''' Plain-text copy of the panel: unit and service captions, the description, the grid, then the
    ''' chosen message, with the HTML tags removed at the end.
    ''' </summary>
    Public Overrides Function GetTesto() As String
        Dim s As New Text.StringBuilder

        s.AppendLine(cmbUI.Text)
        s.AppendLine(cmbTipo.Text)
        s.AppendLine(lblDescrizione.Text)
        s.AppendLine("")

        s.AppendLine(lblDati.Text)
        s.AppendLine("")

        ' Rows run from 0 up to RowCount inclusive, so the header row is printed too. Columns
        ' start at 1, so the caption column 0 is not printed. Each cell is followed by two tabs.
        For iRow = 0 To Grid_Dati.RowCount
            For iCol = 1 To Grid_Dati.ColCount
                s.Append(Grid_Dati.Item(iRow, iCol).Text)
                s.Append(vbTab & vbTab)
            Next

            s.AppendLine("")
        Next

        s.AppendLine(lblTestoSoluzione.Text)
        s.AppendLine("")

        Return PulisciTestoHtml(s.ToString())
    End Function
#End Region

#Region "Soluzione H"
#Region "CercaSoluzione"
    ''' <summary>
    ''' Heating search. It first sets code H0 as a placeholder. If the building has no plant flag
    ''' and a winter envelope worse than its reference, it shows message 1 or 8 and stops there.
    ''' Otherwise, outside IsCENED mode, it tries in order emission efficiency (9 or 2), then the
    ''' heat-pump check (3), then the generator check (4), and falls back to 7.
    ''' </summary>
    Private Sub CercaSoluzioneH(leCen As Archivi.cl_CollezioneCentraleTermica)
        Dim guidUI As String = GUID_UI
        Dim si As String = String.Empty

        SetMessaggioH(0)

        Dim isPavimentoNonDisp As Boolean
        With RisultatiCertificazione(guidUI)
            ' Message 1 points to the EPH,nd check when that check is required for the unit.
            ' Message 8 covers the case where it is not required.
            If prog.EdificioNonDotatoDiImpianto_VENT_2013 AndAlso .Ep_invol_H > .Ep_invol_H_limite_PRO Then

                If IndiciPrestazioneEP(guidUI).VerificaRichiesta Then
                    SetMessaggioH(1)
                Else
                    SetMessaggioH(8)
                End If

                Exit Sub
            End If
        End With

        ' In IsCENED mode the plant checks are skipped and only the general advice H7 is shown,
        ' with its extra prefix.
        If Not IsCENED Then
            If EtaeRamificazioneH(leCen, si, isPavimentoNonDisp) Then
                If isPavimentoNonDisp Then
                    SetMessaggioH(9, si)
                Else
                    SetMessaggioH(2, si)
                End If

            ElseIf EtaGnPdc(leCen, si) Then
                SetMessaggioH(3, si)

            ElseIf EtaGnGen(leCen, si) Then
                SetMessaggioH(4, si)
            Else
                SetMessaggioH(7)
            End If
        Else
            SetMessaggioH(7)
        End If
    End Sub

    ''' <summary>
    ''' Looks at active existing-state heating branches with floor panels whose system belongs to
    ''' one of the loaded plants and is not a mixed air-water air system. At the first branch with
    ''' emission efficiency below 0.7 (for example 0.65), it returns True with the system name. It
    ''' also sets pavimentoNonDisperdente when one of the branch's embedded structures is not
    ''' horizontal.
    ''' </summary>
    Private Function EtaeRamificazioneH(leCen As Archivi.cl_CollezioneCentraleTermica, ByRef si As String, ByRef pavimentoNonDisperdente As Boolean) As Boolean
        On Error Resume Next

        For Each zR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each r As cl_Ramificazione_H In zR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                If leCen.Find_By_GUID_SI_H(r.GUID_SI, "") Is Nothing Then Continue For
                If Not r.PannelliPavimento Then Continue For

                Dim cSis As cl_SistemaImpiantistico_H = ClGlobal.edificio.SistemiImpiantistici_H.Find(r.GUID_SI)
                If cSis Is Nothing OrElse (cSis.IsAeraulico AndAlso cSis.Aeraulico_bool_ImpiantoMistoAriaAcqua) Then Continue For

                If r.outEMI.Eta_e < 0.7 Then
                    si = cSis.Nome

                    ' The Continue For inside the Select moves on to the next embedded structure,
                    ' so horizontal structures never set the flag. The first non-horizontal one
                    ' with a known ID sets it and ends the loop.
                    For Each [cStr] In r.coll_StruttureAnnegate
                        If [cStr].IDStruttura > 0 Then
                            Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = prog.IstanzaProprieta.GetStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, [cStr].IDStruttura, False)
                            If struttura IsNot Nothing Then
                                Select Case struttura.versoEnum
                                    Case ClGlobal.E_VERSO.Piano, ClGlobal.E_VERSO.ORIZZONTALE, ClGlobal.E_VERSO.ORIZZONTALE
                                        Continue For

                                End Select

                                pavimentoNonDisperdente = True
                                Exit For
                            End If
                        End If
                    Next

                    ' True is returned whether or not an embedded structure set the flag. The flag
                    ' only chooses between messages 9 and 2.
                    Return True
                End If
            Next
        Next

        Return False
    End Function
#End Region

#Region "SetMessaggi"
    ''' <summary>
    ''' Records the answer code as "H" plus the number (for example "H3") and shows a placeholder
    ''' text. It then replaces that text through the matching builder. Codes without a case, such as
    ''' 0, keep "Elaborazione in corso..." on screen.
    ''' </summary>
    Private Sub SetMessaggioH(i As Integer, Optional centrale As String = "")
        On Error Resume Next

        CodiceRispostaAnalisi = "H" & i

        lblTestoSoluzione.Text = "Elaborazione in corso..."
        LinkFAQ.Visible = True

        Select Case i
            Case 1
                SetMessaggioH1()
            Case 2
                SetMessaggioH2(centrale)
            Case 3
                SetMessaggioH3(centrale)
            Case 4
                SetMessaggioH4(centrale)
            Case 7
                SetMessaggioH7()
            Case 8
                SetMessaggioH8()
            Case 9
                SetMessaggioH9(centrale)
        End Select
    End Sub

    Private Sub SetMessaggioH1()
        On Error Resume Next

        lblTestoSoluzione.Text = "L’<b>involucro dell’edificio nel periodo invernale</b> ha una <b>prestazione peggiore</b> rispetto all’edificio di riferimento." &
                                 Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di EPH,nd</b>"
    End Sub

    Private Sub SetMessaggioH2(si As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il <b>sistema impiantistico [{0}]</b> ha un <b>rendimento di emissione scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Se hai impostato un sistema di <b>emissione a pannelli radianti</b> controlla gli strati della struttura o la profondità di posa del pannello: il <b>pannello è immerso in uno strato isolante</b>, quindi la sua <b>resa</b> può essere <b>molto bassa</b>.", si)
    End Sub

    Private Sub SetMessaggioH3(pdc As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "La pompa di calore ha un <b>COP medio in esercizio inferiore a 3</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Ricorda che nel calcolo dei generatori di tipo pompa di calore è necessario conoscere i dati di COP/GUE e di Potenza nominale del generatore a differenti temperature di pozzo freddo e di pozzo caldo." & Strumenti.ControlliStringhe.HTML_BreakLine, pdc)
    End Sub

    Private Sub SetMessaggioH4(gen As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Il generatore di calore ha un <b>rendimento in esercizio inferiore all’80%</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>.", gen)
    End Sub

    Private Sub SetMessaggioH7()
        On Error Resume Next

        lblTestoSoluzione.Text = "Per superare la verifica puoi:" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>ridurre la quantità di energia rinnovabile</b> per ridurre il denominatore della frazione" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>evitare il sovradimensionamento o sottodimensionamento</b> degli impianti" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>diminuire le dispersioni</b> riducendo il fabbisogno termico" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  controllare <b>l’inclinazione e l’orientamento del pannello fotovoltaico o termico</b>"

        ' The note about ignoring this check is added only for intervention types that
        ' InterventoRichiesto does not list.
        If InterventoRichiesto() = False Then
            lblTestoSoluzione.Text &= Strumenti.ControlliStringhe.HTML_BreakLine &
                                      "Se l'intervento <b>non prevede la modifica dell'impianto di climatizzazione invernale</b> puoi ignorare la verifica di rendimento fatta per questo servizio."
        End If

        ' In IsCENED mode the extra details message is put in front of the advice, not after it.
        If IsCENED Then lblTestoSoluzione.Text = MessaggioDettagliCENED & Strumenti.ControlliStringhe.HTML_BreakLine & lblTestoSoluzione.Text
    End Sub

    Private Sub SetMessaggioH8()
        On Error Resume Next

        lblTestoSoluzione.Text = "L’intervento che stai realizzando non prevede modifiche sostanziali dell’involucro." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "Tuttavia la <b>prestazione dell'involucro del tuo edificio è scadente</b> e inferiore a quella dell’edificio di riferimento." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "Per poter rientrare nella verifica <b>controlla di aver correttamente modellato l’involucro</b> e nel caso <b>valuta degli interventi di isolamento</b> per ridurre il fabbisogno termico."
    End Sub

    Private Sub SetMessaggioH9(si As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il <b>sistema impiantistico [{0}]</b> ha un <b>rendimento di emissione scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Hai impostato un sistema di <b>emissione a pannelli radianti</b> e la struttura in cui sono annegati i pannelli ha un verso interno all’ambiente riscaldato." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Ti consiglio di <b>eliminare le strutture non disperdenti</b> dall’elenco presente nel menu Impianto – Climatizzazione invernale.", si)
    End Sub
#End Region
#End Region

#Region "Soluzione W"
#Region "CercaSoluzione"
    ''' <summary>
    ''' Hot water search, tried in order: analytic distribution (1), entered distribution efficiency
    ''' (9), solar thermal together with a heat pump or fossil generator (2), the heat-pump check
    ''' (4), the generator check (5), a combined heating and hot water plant (3), and finally
    ''' general advice (8). Checks 2 and 3 also run in IsCENED mode. The other plant checks do not.
    ''' </summary>
    Private Sub CercaSoluzioneW(leCen As Archivi.cl_CollezioneCentraleTermica)
        Dim guidUI As String = GUID_UI
        Dim si As String = String.Empty

        SetMessaggioW(0)

        If (Not IsCENED) AndAlso EtaURamificazioneW(leCen, si) Then
            SetMessaggioW(1, si)

        ElseIf (Not IsCENED) AndAlso EtaW_dRamificazioneW(leCen, si) Then
            SetMessaggioW(9, si)

        ElseIf CentraleConSolarePdc(leCen, si) Then
            SetMessaggioW(2, si)

        ElseIf (Not IsCENED) AndAlso EtaGnPdc(leCen, si) Then
            SetMessaggioW(4, si)

        ElseIf (Not IsCENED) AndAlso EtaGnGen(leCen, si) Then
            SetMessaggioW(5, si)

        ElseIf CentraleCombinata(leCen, si) Then
            SetMessaggioW(3, si)
        Else
            SetMessaggioW(8)
        End If
    End Sub

    ''' <summary>
    ''' For active hot water branches whose system uses analytic distribution and belongs to a
    ''' loaded plant, it reports the first system whose plant has EtaU for W below 0.7, returning
    ''' True with the system name.
    ''' </summary>
    Private Function EtaURamificazioneW(leCen As Archivi.cl_CollezioneCentraleTermica, ByRef si As String) As Boolean
        On Error Resume Next

        For Each zR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each r As cl_Ramificazione_W In zR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                Dim cen As cl_CentraleTermica = leCen.Find_By_GUID_SI_W(r.GUID_SI, "")
                If cen Is Nothing Then Continue For

                Dim cSis As cl_SistemaImpiantistico_W = ClGlobal.edificio.SistemiImpiantistici_W.Find(r.GUID_SI)
                If cSis Is Nothing Then Continue For

                If cSis.Distribuzione_E_Analitica Then
                    If cen.EtaU(ClGlobal.E_SERVIZIO.W) < 0.7 Then
                        si = cSis.Nome
                        Return True
                    End If
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Same scan as EtaURamificazioneW, but for systems without analytic distribution. It compares
    ''' the distribution efficiency entered for the system with 0.7. Message W9 then points the user
    ''' to that input.
    ''' </summary>
    Private Function EtaW_dRamificazioneW(leCen As Archivi.cl_CollezioneCentraleTermica, ByRef si As String) As Boolean
        On Error Resume Next

        For Each zR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each r As cl_Ramificazione_W In zR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                Dim cen As cl_CentraleTermica = leCen.Find_By_GUID_SI_W(r.GUID_SI, "")
                If cen Is Nothing Then Continue For

                Dim cSis As cl_SistemaImpiantistico_W = ClGlobal.edificio.SistemiImpiantistici_W.Find(r.GUID_SI)
                If cSis Is Nothing Then Continue For

                If cSis.Distribuzione_E_Analitica = False Then
                    If cSis.Distribuzione.EtaW_d < 0.7 Then
                        si = cSis.Nome
                        Return True
                    End If
                End If
            Next
        Next

        Return False
    End Function

    Private Function CentraleConSolarePdc(leCen As Archivi.cl_CollezioneCentraleTermica, ByRef centrale As String) As Boolean
        On Error Resume Next

        '       CASO 2: viene mostrato se il GN è una Pompa che alimenta ACS e se l’utente ha compilato Solare termico ACS.
        For Each solareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
            ' Only solar thermal systems marked as serving hot water are considered, and only when
            ' their hot water system belongs to a loaded plant.
            If solareTermico.boolServoW = False Then Continue For

            Dim c As cl_CentraleTermica = leCen.Find_By_GUID_SI_W(solareTermico.GUID_SI_W, "")
            If c Is Nothing Then Continue For

            If c.generatori_XML Is Nothing Then c.Carica_INPUT_Generatori(ClGlobal.edificio, prog, folderTemp, connection:=Nothing)

            For iGen = 0 To c.generatori_XML.Count - 1
                With c.generatori_XML(iGen)
                    ' Despite the case note above, both heat-pump and gas or fossil-fuel
                    ' generators that serve hot water match here. The plant's name is returned,
                    ' not the generator's.
                    If .categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE AndAlso .categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then Continue For

                    If .Serve_W Then
                        centrale = c.Nome
                        Return True
                    End If
                End With
            Next
        Next solareTermico

        Return False
    End Function

    ''' <summary>
    ''' Returns the first loaded plant that serves both heating and hot water. Because
    ''' CercaSoluzioneW tries it second to last, it is reached only after every other hot water
    ''' check has failed.
    ''' </summary>
    Private Function CentraleCombinata(leCen As Archivi.cl_CollezioneCentraleTermica, ByRef centrale As String) As Boolean
        On Error Resume Next

        '       CASO 3: non è compilato il “solare termico” ma un generatore serve contemporaneamente riscaldamento e ACS (generatori combinati)
        For Each c As cl_CentraleTermica In leCen
            If c.Serve_H AndAlso c.Serve_W Then
                centrale = c.Nome
                Return True
            End If
        Next c

        Return False
    End Function
#End Region

#Region "SetMessaggi"
    ''' <summary>
    ''' Same pattern as SetMessaggioH. The code is "W" plus the number, and unmapped numbers such as
    ''' 0 keep the placeholder text.
    ''' </summary>
    Private Sub SetMessaggioW(i As Integer, Optional centrale As String = "")
        On Error Resume Next

        CodiceRispostaAnalisi = "W" & i

        lblTestoSoluzione.Text = "Elaborazione in corso..."
        LinkFAQ.Visible = True

        Select Case i
            Case 1
                SetMessaggioW1(centrale)
            Case 2
                SetMessaggioW2(centrale)
            Case 3
                SetMessaggioW3(centrale)
            Case 4
                SetMessaggioW4(centrale)
            Case 5
                SetMessaggioW5(centrale)
            Case 8
                SetMessaggioW8()
            Case 9
                SetMessaggioW9(centrale)
        End Select
    End Sub

    Private Sub SetMessaggioW1(si As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il <b>sistema impiantistico [{0}]</b> ha un <b>rendimento di distribuzione scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Controlla la <b>lunghezza dei tratti di rete, il diametro delle tubazioni e la dispersione termica degli accumuli</b> che hai inserito.", si)
    End Sub

    Private Sub SetMessaggioW2(ct As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il <b>sistema di generazione [{0}]</b> prevede per il servizio di ACS sia un solare termico che una pompa di calore." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Per superare la verifica devi cercare di <b>contenere la quota rinnovabile</b> dell’impianto." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Controlla quindi la <b>superficie di solare termico</b> e nel caso <b>riducila</b> per diminuire la quota rinnovabile.", ct)
    End Sub

    Private Sub SetMessaggioW3(ct As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il <b>sistema di generazione [{0}]</b> prevede una <b>generazione combinata</b> per il servizio di riscaldamento e ACS." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Per ottimizzare il funzionamento dell’impianto potrebbe essere opportuno <b>valutare una configurazione impiantistica di produzione separata per sola ACS</b>.", ct)
    End Sub

    Private Sub SetMessaggioW4(pdc As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "La pompa di calore ha un <b>COP medio in esercizio inferiore a 3</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Ricorda che nel calcolo dei generatori di tipo pompa di calore è necessario conoscere i dati di COP/GUE e di Potenza nominale del generatore a differenti temperature di pozzo freddo e di pozzo caldo.", pdc)
    End Sub

    Private Sub SetMessaggioW5(gen As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Il generatore di calore ha un <b>rendimento in esercizio inferiore all’80%</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>.", gen)
    End Sub

    Private Sub SetMessaggioW8()
        On Error Resume Next

        lblTestoSoluzione.Text = "Per superare la verifica puoi:" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>ridurre la quantità di energia rinnovabile</b> per ridurre il denominatore della frazione" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>evitare il sovradimensionamento o sottodimensionamento</b> degli impianti" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>ridurre i tratti di distribuzione analitica</b> di ACS" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  controllare <b>l’inclinazione e l’orientamento del pannello fotovoltaico o termico</b>"

        If InterventoRichiesto() = False Then
            lblTestoSoluzione.Text &= Strumenti.ControlliStringhe.HTML_BreakLine &
                                      "Se l'intervento <b>non prevede la modifica dell'impianto di produzione di acqua calda sanitaria</b> puoi ignorare la verifica di rendimento fatta per questo servizio."
        End If

        If IsCENED Then lblTestoSoluzione.Text = MessaggioDettagliCENED & Strumenti.ControlliStringhe.HTML_BreakLine & lblTestoSoluzione.Text
    End Sub

    Private Sub SetMessaggioW9(si As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il <b>sistema impiantistico [{0}]</b> ha un <b>rendimento di distribuzione scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                       "Controlla nella sezione Impianto - ACS - Distribuzione il <b>valore che hai inserito per ηw,d</b> per questo sistema impiantistico.", si)
    End Sub
#End Region
#End Region

#Region "Soluzione C"
#Region "CercaSoluzione"
    ''' <summary>
    ''' Cooling search. It sets C0, then applies the same envelope test as heating with the cooling
    ''' values (message 1 or 6). Otherwise, outside IsCENED mode, it runs the heat-pump check (2),
    ''' and falls back to general advice (5) in all other cases.
    ''' </summary>
    Private Sub CercaSoluzioneC(leCen As Archivi.cl_CollezioneCentraleTermica)
        Dim guidUI As String = GUID_UI
        Dim si As String = String.Empty

        SetMessaggioC(0)

        Dim r As Archivi.clCertificazione_OUTPUT = RisultatiCertificazione(guidUI)
        If prog.EdificioNonDotatoDiImpianto_VENT_2013 AndAlso r.Ep_invol_C > r.Ep_invol_C_limite_PRO Then
            If IndiciPrestazioneEP(guidUI).VerificaRichiesta Then
                SetMessaggioC(1)
            Else
                SetMessaggioC(6)
            End If

        Else
            r = Nothing
            If IsCENED = False AndAlso EtaGnPdc(leCen, si) Then
                SetMessaggioC(2, si)

            Else
                SetMessaggioC(5)
            End If
        End If

    End Sub
#End Region

#Region "SetMessaggi"
    ''' <summary>
    ''' Same pattern as the other message routers, with the code "C" plus the number. Only 1, 2, 5
    ''' and 6 have their own text.
    ''' </summary>
    Private Sub SetMessaggioC(i As Integer, Optional centrale As String = "")
        On Error Resume Next

        CodiceRispostaAnalisi = "C" & i

        lblTestoSoluzione.Text = "Elaborazione in corso..."
        LinkFAQ.Visible = True

        Select Case i
            Case 1
                SetMessaggioC1()
            Case 2
                SetMessaggioC2(centrale)
            Case 5
                SetMessaggioC5()
            Case 6
                SetMessaggioC6()
        End Select
    End Sub

    Private Sub SetMessaggioC1()
        On Error Resume Next

        lblTestoSoluzione.Text = "L’<b>involucro dell’edificio nel periodo estivo</b> ha una <b>prestazione peggiore</b> rispetto all’edificio di riferimento." &
                                 Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di EPC,nd</b>"
    End Sub

    Private Sub SetMessaggioC2(pdc As String)
        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "La macchina frigorifera ha un <b>EER medio in esercizio inferiore a 3</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                               "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio", pdc)
    End Sub

    Private Sub SetMessaggioC5()
        On Error Resume Next

        lblTestoSoluzione.Text = "Per superare la verifica puoi:" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>ridurre la quantità di energia rinnovabile</b> per ridurre il denominatore della frazione" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>evitare il sovradimensionamento o sottodimensionamento</b> degli impianti" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>aumentare le dispersioni</b> riducendo il fabbisogno termico" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  controllare <b>l’inclinazione e l’orientamento del pannello fotovoltaico</b>"

        If InterventoRichiesto() = False Then
            lblTestoSoluzione.Text &= Strumenti.ControlliStringhe.HTML_BreakLine &
                                      "Se l'intervento <b>non prevede la modifica dell'impianto di climatizzazione estiva</b> puoi ignorare la verifica di rendimento fatta per questo servizio."
        End If

        If IsCENED Then lblTestoSoluzione.Text = MessaggioDettagliCENED & Strumenti.ControlliStringhe.HTML_BreakLine & lblTestoSoluzione.Text

        LinkFAQ.Visible = True
    End Sub

    Private Sub SetMessaggioC6()
        On Error Resume Next

        lblTestoSoluzione.Text = "L’intervento che stai realizzando non prevede modifiche sostanziali dell’involucro." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "Tuttavia la <b>prestazione dell'involucro del tuo edificio è scadente</b> e inferiore a quella dell’edificio di riferimento." & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 "Per rientrare nella verifica <b>controlla di aver correttamente modellato l’involucro</b> e nel caso <b>valuta degli interventi di isolamento</b> per ridurre il fabbisogno termico estivo, come:" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  <b>diminuire l’isolamento</b> delle strutture opache" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  rivedere i <b>ponti termici</b> associati alle strutture disperdenti, facendo attenzione di aver correttamente modellato <b>tutte le configurazioni possibili</b> per l’edificio, in particolare inserisci tutti i ponti di angolo che solitamente sono i più disperdenti" & Strumenti.ControlliStringhe.HTML_BreakLine &
                                 Strumenti.ControlliStringhe.ElencoPuntato & "  aumentare la <b>trasmittanza termica dei serramenti</b>"
    End Sub
#End Region
#End Region

#Region "Eventi"
    ''' <summary>
    ''' Skipped while New_Load is refilling cmbUI. Otherwise it reloads the service list for the new
    ''' unit with cmbTipo muted, then refreshes the grid and the message once.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        If cmbUI.Tag = "A" Then Exit Sub
        cmbTipo.Tag = "A"
        CaricaUI()
        cmbTipo.Tag = ""
        CaricaServizio()
        CercaSoluzione()
    End Sub

    ''' <summary>
    ''' Skipped while CaricaUI is refilling the list. The wait cursor covers the refresh, which may
    ''' load plants and generators.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        If cmbTipo.Tag = "A" Then Exit Sub

        Me.UseWaitCursor = True
        CaricaServizio()
        CercaSoluzione()
        Me.UseWaitCursor = False
    End Sub

    Private Sub LinkFAQ_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkFAQ.LinkClicked
        On Error Resume Next

        ' Opens whatever address init_Form stored in the link's Tag. Late binding reads the Tag
        ' from sender, and any failure to start the process is skipped.
        Process.Start(sender.tag)
    End Sub

#End Region

End Class
End Namespace
