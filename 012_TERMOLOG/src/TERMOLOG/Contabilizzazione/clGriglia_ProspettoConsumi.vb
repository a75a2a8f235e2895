' Builds a consumption summary report in a Syncfusion GridControl: a final report for a given
' season when one is passed in, otherwise a forecast from the condominium's accounting data.
' CreazioneTabelle sets the order: title, an energy carrier table, an optional generator table, a
' unit table per building with a bold building total, an involuntary consumption table and a
' legend. Each table is written as a header row, data rows and a closing call, using base-class
' helpers that work on the current row nRiga. IsStagione, fixed in the constructor, chooses every
' data source. A rule flag (UNI 10200 2018 for a season, NuovaNorma otherwise) chooses the "vol"
' or "ui" labels and how unit heating is computed. Every method except the constructor uses On
' Error Resume Next, so a failing statement is skipped and the rest of the report is still built.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Contabilizzazione
Namespace TERMOLOG.Contabilizzazione
Public Class clGriglia_ProspettoConsumi
    Inherits clGriglia_Base

    ''' <summary>
    ''' Grid column indices 1 to 10. Each service (H, W, C, V) has a pair: a narrow factor column kX
    ''' and a wider quantity column fabbX. The unit, total and involuntary tables merge each pair
    ''' into one cell and write the value into the kX cell.
    ''' </summary>
    Private Enum E_COLONNA As Integer
        Spazio_inizio = 1
        Nome = 2
        kH = 3
        fabbH = 4
        kW = 5
        fabbW = 6
        kC = 7
        fabbC = 8
        kV = 9
        fabbV = 10
    End Enum
    ''' <summary>
    ''' Season shown by the report; Nothing when the report is a forecast.
    ''' </summary>
    Private Stagione As Archivi.Contabilizzazione.Stagione
    ''' <summary>
    ''' Set once in the constructor; every branch tests this flag rather than checking Stagione for
    ''' Nothing again.
    ''' </summary>
    Private IsStagione As Boolean = False
    Public Sub New(ByVal _Condominio As Archivi.Contabilizzazione.Condominio, ByVal _Grid As Syncfusion.Windows.Forms.Grid.GridControl, Optional ByVal _Stagione As Archivi.Contabilizzazione.Stagione = Nothing)
        MyBase.New(_Condominio, _Grid)
        Stagione = _Stagione
        IsStagione = (_Stagione IsNot Nothing)
        ' Ten columns, matching the highest E_COLONNA value, fabbV.
        Me.nColonne = 10
    End Sub

    ''' <summary>
    ''' Sets fixed widths for the ten columns, then sizes the grid control to the total width of its
    ''' visible columns plus a margin.
    ''' </summary>
    Protected Overrides Sub LarghezzaColonne()
        On Error Resume Next
        Grid.Model.ColWidths.SetSize(E_COLONNA.Spazio_inizio, 8)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Nome, 200)
        Grid.Model.ColWidths.SetSize(E_COLONNA.kH, 40)
        Grid.Model.ColWidths.SetSize(E_COLONNA.fabbH, 90)
        Grid.Model.ColWidths.SetSize(E_COLONNA.kW, 40)
        Grid.Model.ColWidths.SetSize(E_COLONNA.fabbW, 90)
        Grid.Model.ColWidths.SetSize(E_COLONNA.kC, 40)
        Grid.Model.ColWidths.SetSize(E_COLONNA.fabbC, 90)
        Grid.Model.ColWidths.SetSize(E_COLONNA.kV, 40)
        Grid.Model.ColWidths.SetSize(E_COLONNA.fabbV, 90)

        ' Starts at a 22 margin. With all ten columns visible: 8 + 200 + 4×40 + 4×90 = 728, plus
        ' 22 gives a control width of 750. Hidden columns add nothing.
        Dim w As Single = 22
        For Col As Integer = 1 To Grid.ColCount
            If Grid.HideCols(Col) = False Then
                w += Grid.ColWidths(Col)
            End If
        Next
        Grid.Width = CInt(w)
    End Sub

    ''' <summary>
    ''' Builds the whole report from top to bottom; each helper appends rows at nRiga, so the call
    ''' order here is the order on screen.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next
        ' InitGrid must run first, before alignment and any row is written.
        Me.InitGrid()
        Strumenti.Griglia.GrigliaDefaultAlignRight(Grid)
        ' BeginUpdate suspends painting while hundreds of cells are set; EndUpdate and Refresh at
        ' the end repaint once.
        Grid.BeginUpdate()
        ' The title says consuntivo (final) for a season and previsionale (forecast) otherwise.
        Me.TitoloneVerde_Commento(IIf(IsStagione, "PROSPETTO CONSUNTIVO CONSUMI", "PROSPETTO PREVISIONALE CONSUMI"), "")
        Me.TitoloParagrafo_Commento("Consumi dei singoli vettori energetici", "")
        Me.IntestazioneTabellaVettori()
        If (IsStagione) Then
            ' Carriers come from the season when there is one, otherwise from the condominium's
            ' accounting data.
            For Each vet As VettoreEnergetico In Stagione.VettoriEnergetici
                RigaVettore(vet)
            Next
        Else
            For Each vet As VettoreEnergetico In Condominio.Contabilizzazione.VettoriEnergetici
                RigaVettore(vet)
            Next
        End If
        ChiusuraTabella()
        aggiungiRiga()

        ' The generator table appears only when HoQGen is true on the generator list that matches
        ' the report kind.
        If ((Me.IsStagione AndAlso Stagione.Generatori.HoQGen) OrElse (Not Me.IsStagione AndAlso Condominio.Contabilizzazione.Generatori.HoQGen)) Then
            Me.TitoloParagrafo_Commento("Contributi di energia termica utile in uscita dai generatori", "")
            IntestazioneTabellaGeneratori()
            If (IsStagione) Then
                For Each genera As Generatore In Stagione.Generatori
                    RigaGeneratore(genera)
                Next
            Else
                For Each genera As Generatore In Condominio.Contabilizzazione.Generatori
                    RigaGeneratore(genera)
                Next
            End If

            ChiusuraTabella()
            aggiungiRiga()
        End If


        Me.TitoloParagrafo_Commento("Consumi di energia termica utile delle singole unità immobiliari", "")
        ' Buildings come from the same source as the carriers: the season or the condominium.
        Dim listaEdifici As Archivi.Contabilizzazione.Edifici
        If (IsStagione) Then
            listaEdifici = Stagione.Edifici
        Else
            listaEdifici = Condominio.Edifici
        End If
        For Each edi As Archivi.Contabilizzazione.Edificio In listaEdifici
            TitoloEdificio(edi.Nome)
            IntestazioneTabellaUI()
            For Each appa As Archivi.Contabilizzazione.Appartamento In edi.Appartamenti
                ' A building that is not Ripartito passes diretto = True. This affects only the
                ' season heating value under the 2018 rule in RigaAppartamento.
                RigaAppartamento(appa, Not edi.Ripartito)
            Next
            ChiusuraTabella()

            ' Called after the unit table is closed, so each total row sits below its building's
            ' units. RigaTotaleEdificio closes its own table.
            RigaTotaleEdificio(edi)
        Next
        aggiungiRiga()
        Me.TitoloParagrafo_Commento("Consumi involontari", "")
        IntestazioneTabellaInvolontario()
        ' Involuntary totals have separate row builders for season and forecast because they read
        ' different objects.
        If (IsStagione) Then
            RigaInvolontarioStagione()
        Else
            RigaInvolontario()
        End If
        ChiusuraTabella()
        aggiungiRiga()

        ' The legend comes last, inside the BeginUpdate/EndUpdate pair, so it is painted in the
        ' same refresh.
        Legenda()
        Grid.EndUpdate()
        Grid.Refresh()
    End Sub

    ''' <summary>
    ''' Writes a small table that explains each symbol used in the report's column headers.
    ''' </summary>
    Private Sub Legenda()
        On Error Resume Next
        IntestazioneLegenda()
        RigaLegenda("H", "Servizio di climatizzazione invernale")
        RigaLegenda("W", "Servizio di produzione di acqua calda sanitaria")
        RigaLegenda("C", "Servizio di climatizzazione estiva")
        RigaLegenda("V", "Servizio di ventilazione")
        RigaLegenda("fX,k", "Fattore di riproporzione della spesa energetica tra i servizi")
        RigaLegenda("QX,ve,k", "Energia consegnata all'edificio dallo specifico combustibile")
        RigaLegenda("QX,gn,k", "Fabbisogno di energia termica utile in uscita dal generatore")
        ' In VB, AndAlso binds tighter than OrElse, so this reads as (season and 2018 rule) or
        ' (forecast and NuovaNorma). It is the same test that RigaAppartamento writes with
        ' explicit brackets.
        Dim n As Boolean = (IsStagione AndAlso Stagione.Normativa = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_10200_2018 OrElse Not IsStagione AndAlso Condominio.NuovaNorma)

        ' Under the newer rule the symbol is QX,vol, otherwise QX,ui, matching the unit table
        ' headers.
        RigaLegenda(String.Format("QX,{0}", IIf(n, "vol", "ui")), "Fabbisogno di energia termica utile di involucro dell'unità immobiliare")
        RigaLegenda("QX,inv", "Consumo involontario per il servizio")
        ChiusuraTabella()
    End Sub

    ''' <summary>
    ''' Header for the carrier table: a factor fX,k and a delivered energy QX,ve,k for each service,
    ''' without units because each carrier's unit is shown in its name.
    ''' </summary>
    Private Sub IntestazioneTabellaVettori()
        On Error Resume Next
        MyBase.IntestazioneTabella()
        Grid(nRiga, E_COLONNA.Nome).Text = "Vettore"
        Grid(nRiga, E_COLONNA.kH).Text = "fH,k"
        Grid(nRiga, E_COLONNA.fabbH).Text = "QH,ve,k"
        Grid(nRiga, E_COLONNA.kW).Text = "fW,k"
        Grid(nRiga, E_COLONNA.fabbW).Text = "QW,ve,k"
        Grid(nRiga, E_COLONNA.kC).Text = "fC,k"
        Grid(nRiga, E_COLONNA.fabbC).Text = "QC,ve,k"
        Grid(nRiga, E_COLONNA.kV).Text = "fV,k"
        Grid(nRiga, E_COLONNA.fabbV).Text = "QV,ve,k"
    End Sub
    ''' <summary>
    ''' Writes one carrier row. For each service it shows the factor and the delivered energy to two
    ''' decimals in the current culture, or "-" when the carrier does not serve it.
    ''' </summary>
    Private Sub RigaVettore(ByVal vet As Archivi.Contabilizzazione.VettoreEnergetico)
        On Error Resume Next
        MyBase.RigaTabella()
        With vet
            ' The name is followed by the carrier's unit from GetUM in square brackets, for
            ' example "Name [unit]".
            Grid(nRiga, E_COLONNA.Nome).Text = String.Format("{0} [{1}]", .Nome, .GetUM())
            Grid(nRiga, E_COLONNA.Nome).Trimming = Drawing.StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.Nome).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            ' IIf is an ordinary function, so both ToString calls run even when the service flag
            ' is False; only the chosen text is shown.
            Grid(nRiga, E_COLONNA.kH).Text = IIf(.ServizioH, .k_cli.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.fabbH).Text = IIf(.ServizioH, .Qve_cli.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.kW).Text = IIf(.ServizioW, .k_acs.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.fabbW).Text = IIf(.ServizioW, .Qve_acs.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.kC).Text = IIf(.ServizioC, .k_cle.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.fabbC).Text = IIf(.ServizioC, .Qve_cle.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.kV).Text = IIf(.ServizioV, .k_v.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.fabbV).Text = IIf(.ServizioV, .Qve_v.ToString("N2"), "-")
        End With
    End Sub

    ''' <summary>
    ''' Header for the generator table. The quantity columns are labelled in kWh.
    ''' </summary>
    Private Sub IntestazioneTabellaGeneratori()
        On Error Resume Next
        MyBase.IntestazioneTabella()
        Grid(nRiga, E_COLONNA.Nome).Text = "Generatore"
        Grid(nRiga, E_COLONNA.kH).Text = "fH,k"
        Grid(nRiga, E_COLONNA.fabbH).Text = "QH,gn,k [kWh]"
        Grid(nRiga, E_COLONNA.kW).Text = "fW,k"
        Grid(nRiga, E_COLONNA.fabbW).Text = "QW,gn,k [kWh]"
        Grid(nRiga, E_COLONNA.kC).Text = "fC,k"
        Grid(nRiga, E_COLONNA.fabbC).Text = "QC,gn,k [kWh]"
        Grid(nRiga, E_COLONNA.kV).Text = "fV,k"
        Grid(nRiga, E_COLONNA.fabbV).Text = "QV,gn,k [kWh]"
    End Sub
    ''' <summary>
    ''' Writes one generator row with the same layout as RigaVettore, but the quantities are useful
    ''' output energies Q_gn_* instead of delivered energy.
    ''' </summary>
    Private Sub RigaGeneratore(ByVal gen As Archivi.Contabilizzazione.Generatore)
        On Error Resume Next
        MyBase.RigaTabella()
        With gen
            Grid(nRiga, E_COLONNA.Nome).Text = .Nome
            Grid(nRiga, E_COLONNA.Nome).Trimming = Drawing.StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.Nome).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            Grid(nRiga, E_COLONNA.kH).Text = IIf(.ServizioH, .k_cli.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.fabbH).Text = IIf(.ServizioH, .Q_gn_cli.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.kW).Text = IIf(.ServizioW, .k_acs.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.fabbW).Text = IIf(.ServizioW, .Q_gn_ACS.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.kC).Text = IIf(.ServizioC, .k_cle.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.fabbC).Text = IIf(.ServizioC, .Q_gn_cle.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.kV).Text = IIf(.ServizioV, .k_v.ToString("N2"), "-")
            Grid(nRiga, E_COLONNA.fabbV).Text = IIf(.ServizioV, .Q_gn_ve.ToString("N2"), "-")
        End With
    End Sub


    ''' <summary>
    ''' Header for a building's unit table. Each service's two columns are merged, and the label is
    ''' QX,vol or QX,ui depending on the rule flag n.
    ''' </summary>
    Private Sub IntestazioneTabellaUI()
        On Error Resume Next
        MyBase.IntestazioneTabella()
        Dim n As Boolean = (IsStagione AndAlso Stagione.Normativa = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_10200_2018 OrElse Not IsStagione AndAlso Condominio.NuovaNorma)

        Grid(nRiga, E_COLONNA.Nome).Text = "Unità immobiliare"
        Me.CoveredRanges(nRiga, E_COLONNA.kH, nRiga, E_COLONNA.fabbH)
        Grid(nRiga, E_COLONNA.kH).Text = IIf(n, "QH,vol [kWh]", "QH,ui [kWh]")
        Me.CoveredRanges(nRiga, E_COLONNA.kW, nRiga, E_COLONNA.fabbW)
        Grid(nRiga, E_COLONNA.kW).Text = IIf(n, "QW,vol [kWh]", "QW,ui [kWh]")
        Me.CoveredRanges(nRiga, E_COLONNA.kC, nRiga, E_COLONNA.fabbC)
        Grid(nRiga, E_COLONNA.kC).Text = IIf(n, "QC,vol [kWh]", "QC,ui [kWh]")
        Me.CoveredRanges(nRiga, E_COLONNA.kV, nRiga, E_COLONNA.fabbV)
        Grid(nRiga, E_COLONNA.kV).Text = IIf(n, "QV,vol [kWh]", "QV,ui [kWh]")
    End Sub
    ''' <summary>
    ''' Writes one unit row with one merged cell per service. The service flags come from the
    ''' season's DatiGenerali or from the condominium's accounting DatiGenerali.
    ''' </summary>
    Private Sub RigaAppartamento(ByVal appa As Archivi.Contabilizzazione.Appartamento, ByVal diretto As Boolean)
        On Error Resume Next
        MyBase.RigaTabella()
        With appa
            Grid(nRiga, E_COLONNA.Nome).Text = .Nome
            Grid(nRiga, E_COLONNA.Nome).Trimming = Drawing.StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.Nome).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            ' The same merges as the header, so each value spans the factor and quantity columns.
            Me.CoveredRanges(nRiga, E_COLONNA.kH, nRiga, E_COLONNA.fabbH)
            Me.CoveredRanges(nRiga, E_COLONNA.kW, nRiga, E_COLONNA.fabbW)
            Me.CoveredRanges(nRiga, E_COLONNA.kC, nRiga, E_COLONNA.fabbC)
            Me.CoveredRanges(nRiga, E_COLONNA.kV, nRiga, E_COLONNA.fabbV)

            ' Newer rule branch: heating is either the unit's own Q_ui_cli or its theoretical
            ' QclivolTeorico.
            If ((Me.IsStagione AndAlso Stagione.Normativa = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_10200_2018) OrElse (Not Me.IsStagione AndAlso Condominio.NuovaNorma)) Then
                If (Me.IsStagione) Then
                    ' For a season, a building that is not Ripartito (diretto) shows Q_ui_cli and
                    ' a Ripartito building shows QclivolTeorico.
                    If (diretto) Then
                        Grid(nRiga, E_COLONNA.kH).Text = IIf(Stagione.DatiGenerali.ServizioH, .Q_ui_cli.ToString("N2"), "-")
                    Else
                        Grid(nRiga, E_COLONNA.kH).Text = IIf(Stagione.DatiGenerali.ServizioH, .QclivolTeorico.ToString("N2"), "-")
                    End If
                    Grid(nRiga, E_COLONNA.kW).Text = IIf(Stagione.DatiGenerali.ServizioW, .Q_ui_acs.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kC).Text = IIf(Stagione.DatiGenerali.ServizioC, .Q_ui_cle.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kV).Text = IIf(Stagione.DatiGenerali.ServizioV, .Q_ui_ve.ToString("N2"), "-")
                Else
                    ' A forecast under the newer rule always shows QclivolTeorico for heating,
                    ' whatever diretto says.
                    Grid(nRiga, E_COLONNA.kH).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, .QclivolTeorico.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kW).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .Q_ui_acs.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kC).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .Q_ui_cle.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kV).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioV, .Q_ui_ve.ToString("N2"), "-")
                End If
            Else
                If (Me.IsStagione) Then
                    Grid(nRiga, E_COLONNA.kH).Text = IIf(Stagione.DatiGenerali.ServizioH, (.Q_ui_cli + .PTub).ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kW).Text = IIf(Stagione.DatiGenerali.ServizioW, .Q_ui_acs.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kC).Text = IIf(Stagione.DatiGenerali.ServizioC, .Q_ui_cle.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kV).Text = IIf(Stagione.DatiGenerali.ServizioV, .Q_ui_ve.ToString("N2"), "-")
                Else
                    Grid(nRiga, E_COLONNA.kH).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, (.Q_ui_cli + .PTub).ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kW).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .Q_ui_acs.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kC).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .Q_ui_cle.ToString("N2"), "-")
                    Grid(nRiga, E_COLONNA.kV).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioV, .Q_ui_ve.ToString("N2"), "-")
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes a bold total row for one building from its Tot_Q_ui_* fields, then closes that
    ''' one-row table. Unlike unit rows under the older rule, no PTub is added here.
    ''' </summary>
    Private Sub RigaTotaleEdificio(ByVal edi As Archivi.Contabilizzazione.Edificio)
        On Error Resume Next
        MyBase.RigaTabella()
        ' Bold is applied through the row style, so every cell in the total row is affected.
        Me.Grid.RowStyles(nRiga).Font.Bold = True
        With edi
            Grid(nRiga, E_COLONNA.Nome).Text = "Totale consumi " & .Nome
            Grid(nRiga, E_COLONNA.Nome).Trimming = Drawing.StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.Nome).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            Me.CoveredRanges(nRiga, E_COLONNA.kH, nRiga, E_COLONNA.fabbH)
            Me.CoveredRanges(nRiga, E_COLONNA.kW, nRiga, E_COLONNA.fabbW)
            Me.CoveredRanges(nRiga, E_COLONNA.kC, nRiga, E_COLONNA.fabbC)
            Me.CoveredRanges(nRiga, E_COLONNA.kV, nRiga, E_COLONNA.fabbV)

            If (Me.IsStagione) Then
                Grid(nRiga, E_COLONNA.kH).Text = IIf(Stagione.DatiGenerali.ServizioH, .Tot_Q_ui_cli.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.kW).Text = IIf(Stagione.DatiGenerali.ServizioW, .Tot_Q_ui_acs.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.kC).Text = IIf(Stagione.DatiGenerali.ServizioC, .Tot_Q_ui_cle.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.kV).Text = IIf(Stagione.DatiGenerali.ServizioV, .Tot_Q_ui_ve.ToString("N2"), "-")
            Else
                Grid(nRiga, E_COLONNA.kH).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioH, .Tot_Q_ui_cli.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.kW).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioW, .Tot_Q_ui_acs.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.kC).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioC, .Tot_Q_ui_cle.ToString("N2"), "-")
                Grid(nRiga, E_COLONNA.kV).Text = IIf(Me.Condominio.Contabilizzazione.DatiGenerali.ServizioV, .Tot_Q_ui_ve.ToString("N2"), "-")
            End If
        End With
        ChiusuraTabella()
    End Sub

    ''' <summary>
    ''' Header for the involuntary table. The name cell is left empty, and each service pair is
    ''' merged under a QX,inv label.
    ''' </summary>
    Private Sub IntestazioneTabellaInvolontario()
        On Error Resume Next
        MyBase.IntestazioneTabella()
        Grid(nRiga, E_COLONNA.Nome).Text = ""
        Me.CoveredRanges(nRiga, E_COLONNA.kH, nRiga, E_COLONNA.fabbH)
        Grid(nRiga, E_COLONNA.kH).Text = "QH,inv [kWh]"
        Me.CoveredRanges(nRiga, E_COLONNA.kW, nRiga, E_COLONNA.fabbW)
        Grid(nRiga, E_COLONNA.kW).Text = "QW,inv [kWh]"
        Me.CoveredRanges(nRiga, E_COLONNA.kC, nRiga, E_COLONNA.fabbC)
        Grid(nRiga, E_COLONNA.kC).Text = "QC,inv [kWh]"
        Me.CoveredRanges(nRiga, E_COLONNA.kV, nRiga, E_COLONNA.fabbV)
        Grid(nRiga, E_COLONNA.kV).Text = "QV,inv [kWh]"
    End Sub

    ''' <summary>
    ''' Forecast involuntary totals for all buildings, read from the condominium's accounting
    ''' object. Services that are switched off show "-".
    ''' </summary>
    Private Sub RigaInvolontario()
        On Error Resume Next
        MyBase.RigaTabella()
        With Condominio.Contabilizzazione
            Grid(nRiga, E_COLONNA.Nome).Text = "Totale edifici"
            Grid(nRiga, E_COLONNA.Nome).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            Me.CoveredRanges(nRiga, E_COLONNA.kH, nRiga, E_COLONNA.fabbH)
            Grid(nRiga, E_COLONNA.kH).Text = IIf(.DatiGenerali.ServizioH, .Qinv_cli_t.ToString("N2"), "-")
            Me.CoveredRanges(nRiga, E_COLONNA.kW, nRiga, E_COLONNA.fabbW)
            Grid(nRiga, E_COLONNA.kW).Text = IIf(.DatiGenerali.ServizioW, .Qinv_acs_t.ToString("N2"), "-")
            Me.CoveredRanges(nRiga, E_COLONNA.kC, nRiga, E_COLONNA.fabbC)
            Grid(nRiga, E_COLONNA.kC).Text = IIf(.DatiGenerali.ServizioC, .Qinv_cle_t.ToString("N2"), "-")
            Me.CoveredRanges(nRiga, E_COLONNA.kV, nRiga, E_COLONNA.fabbV)
            Grid(nRiga, E_COLONNA.kV).Text = IIf(.DatiGenerali.ServizioV, .Qinv_ve_t.ToString("N2"), "-")
        End With
    End Sub

    ''' <summary>
    ''' Season involuntary totals. Heating reads QcliINV, while W, C and V read the Qinv_*_t fields
    ''' of the season.
    ''' </summary>
    Private Sub RigaInvolontarioStagione()
        On Error Resume Next
        MyBase.RigaTabella()
        With Stagione
            Grid(nRiga, E_COLONNA.Nome).Text = "Totale edifici"
            Grid(nRiga, E_COLONNA.Nome).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            Me.CoveredRanges(nRiga, E_COLONNA.kH, nRiga, E_COLONNA.fabbH)
            Grid(nRiga, E_COLONNA.kH).Text = IIf(.DatiGenerali.ServizioH, .QcliINV.ToString("N2"), "-")
            Me.CoveredRanges(nRiga, E_COLONNA.kW, nRiga, E_COLONNA.fabbW)
            Grid(nRiga, E_COLONNA.kW).Text = IIf(.DatiGenerali.ServizioW, .Qinv_acs_t.ToString("N2"), "-")
            Me.CoveredRanges(nRiga, E_COLONNA.kC, nRiga, E_COLONNA.fabbC)
            Grid(nRiga, E_COLONNA.kC).Text = IIf(.DatiGenerali.ServizioC, .Qinv_cle_t.ToString("N2"), "-")
            Me.CoveredRanges(nRiga, E_COLONNA.kV, nRiga, E_COLONNA.fabbV)
            Grid(nRiga, E_COLONNA.kV).Text = IIf(.DatiGenerali.ServizioV, .Qinv_ve_t.ToString("N2"), "-")
        End With
    End Sub
End Class
End Namespace
