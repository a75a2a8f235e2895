' Builds a Syncfusion grid report of heating energy results, laid out for one of three CONSIP
' appendices chosen from the current project's intervention type. CreazioneTabelle loads the
' heated-zone archive and initialises the grid. Inside a BeginUpdate/EndUpdate pair it writes a
' title, then building, unit and zone tables. Every table is made from the same helpers: a header,
' body rows and a closing. There are two layouts, a single-value one over columns Cosa..Totale and
' a monthly one that adds Val1..Val12. All helpers write at the shared row cursor nRiga, which
' aggiungiRiga advances, so calls must follow header, rows, closing order. Each routine uses On
' Error Resume Next, so a failing statement is skipped and drawing continues with the next one.
Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.SqlServerCe

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Public Class clGriglia_Consip
    Inherits clGriglia_Base

    ''' <summary>
    ''' Grid column indices, 1-based. The Spazio_* columns are narrow spacers that never get
    ''' borders. Val1..Val12 are the twelve months, so a month's 0-based index is its column minus
    ''' Val1 (Val1 = 8 gives index 0).
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1
        Cosa = 2
        Descrizione = 3
        Spazio_1 = 4
        Um = 5
        Totale = 6
        Spazio_2 = 7
        Val1 = 8
        Val2 = 9
        Val3 = 10
        Val4 = 11
        Val5 = 12
        Val6 = 13
        Val7 = 14
        Val8 = 15
        Val9 = 16
        Val10 = 17
        Val11 = 18
        Val12 = 19
    End Enum

    ''' <summary>
    ''' Zone archive records read in CaricaDati. CreaTabella_ZR looks up each zone here by Id to get
    ''' its description and input data.
    ''' </summary>
    Private ZoneArchivio As clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' Set once in the constructor. They pick the report title and decide whether the fh row
    ''' appears in zone tables. Consip3 is checked first when both are tested.
    ''' </summary>
    Private Consip2 As Boolean = False
    Private Consip3 As Boolean = False
    Sub New(_Grid As GridControl, Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)
        MyBase.New(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, _Grid, progress, False, String.Empty, True, False, True, False, String.Empty, False)
        ' 19 equals the last enum value, Val12, so the loops that run to nColonne cover all month
        ' columns.
        nColonne = 19
        Consip2 = (progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2)
        Consip3 = (progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3)
    End Sub

    ''' <summary>
    ''' Columns 1, 4 and 7 are the spacer columns, column 3 holds the long descriptions, and every
    ''' column from 8 on is a month value column.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next
        Dim colonne As Integer = nColonne
        Dim c As Integer
        For c = 1 To colonne
            Select Case c
                Case 1
                    _Grid.ColWidths(c) = 8
                Case 2
                    _Grid.ColWidths(c) = 60
                Case 3
                    _Grid.ColWidths(c) = 300
                Case 4, 7
                    _Grid.ColWidths(c) = 10
                Case 5
                    _Grid.ColWidths(c) = 55
                Case 6
                    _Grid.ColWidths(c) = 90
                Case Else
                    _Grid.ColWidths(c) = 70
            End Select
        Next
    End Sub


    Overrides Sub CreazioneTabelle()
        On Error Resume Next

        ' The maximum counts one step for grid initialisation plus one per heated zone. This
        ' matches the AvanzaProgress call after InitGrid and the one after each zone table.
        If (ProgressBar IsNot Nothing) Then
            ProgressBar.Value = 0
            'calcolo numero delle zone
            ProgressBar.Maximum = 1 + DettagliInvolucro.outINV_ZoneRiscaldate.Count
        End If

        ' Must run before the tables are built, because CreaTabella_ZR reads ZoneArchivio.
        CaricaDati()

        ' Grid updates are suspended while rows are added. Row heights are auto-sized only after
        ' EndUpdate, once all content is in place.
        _Grid.BeginUpdate()
        InitGrid()
        AvanzaProgress()
        CreaTabella_Risultati()
        _Grid.EndUpdate()

        AutoSizeHeight()
    End Sub

    Private Sub CaricaDati()
        On Error Resume Next
        ' Reads every heated zone of the building, with no filter, so that any zone found in the
        ' computed results can be matched by Id.
        ZoneArchivio = New clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
        ZoneArchivio.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, String.Empty, False, False, False)
    End Sub

#Region "Tabelle generiche"
    ''' <summary>
    ''' Header row of a single-value table. The title is merged across Cosa..Descrizione. Cells
    ''' Cosa..Totale get black top, bottom and right borders and a light grey fill, except spacer
    ''' column Spazio_1. Left borders are drawn at Cosa and Um to close the label and unit blocks.
    ''' </summary>
    Private Sub Tabella_Intestazione_Valore(ByVal titolo As String)
        On Error Resume Next
        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        CoveredRanges(nRiga, E_COLONNA.Cosa, nRiga, E_COLONNA.Descrizione)
        Grid.Item(nRiga, E_COLONNA.Cosa).Text = titolo
        Grid.Item(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid.Item(nRiga, E_COLONNA.Um).Text = My.Resources.Um

        For colonna As E_COLONNA = E_COLONNA.Cosa To E_COLONNA.Totale
            Select Case colonna
                Case E_COLONNA.Cosa, E_COLONNA.Um
                    Grid_Cella_RigaSinistraNera(nRiga, colonna)
            End Select
            Select Case colonna
                Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1
                    'non le disegno
                Case Else
                    Grid_Cella_RigaSopraNera(nRiga, colonna)
                    Grid_Cella_RigaSottoNera(nRiga, colonna)
                    Grid_Cella_RigaDestraNera(nRiga, colonna)
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, colonna)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Adds one body row to a single-value table. Symbol and name are copied into tooltips so
    ''' truncated text can still be read. Rows are separated by grey bottom borders; the closing
    ''' routine turns the last one black.
    ''' </summary>
    Private Sub CreazioneRiga_Valore(ByVal simbolo As String,
                               ByVal nome As String,
                               ByVal um As String,
                               ByVal valore As String)
        On Error Resume Next

        aggiungiRiga()

        Grid.Item(nRiga, E_COLONNA.Cosa).Text = simbolo
        Grid.Item(nRiga, E_COLONNA.Cosa).CellTipText = Grid.Item(nRiga, E_COLONNA.Cosa).Text
        Grid.Item(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Right

        Grid.Item(nRiga, E_COLONNA.Descrizione).Text = nome
        Grid.Item(nRiga, E_COLONNA.Descrizione).CellTipText = Grid.Item(nRiga, E_COLONNA.Descrizione).Text
        Grid.Item(nRiga, E_COLONNA.Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid.Item(nRiga, E_COLONNA.Um).Text = um
        Grid.Item(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center

        Grid.Item(nRiga, E_COLONNA.Totale).Text = valore
        Grid.Item(nRiga, E_COLONNA.Totale).HorizontalAlignment = GridHorizontalAlignment.Right

        For c = E_COLONNA.Cosa To E_COLONNA.Totale
            Select Case c
                Case E_COLONNA.Cosa, E_COLONNA.Um
                    Grid_Cella_RigaSinistraNera(nRiga, c)
            End Select
            Select Case c
                Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1
                    'non le disegno
                Case Else
                    Grid_Cella_RigaSottoGrigia(nRiga, c)
                    Grid_Cella_RigaDestraNera(nRiga, c)
            End Select

        Next
    End Sub

    ''' <summary>
    ''' Gives the last written row a black bottom border, so it must follow the last row of the
    ''' table. It then adds an empty row as a gap before the next table.
    ''' </summary>
    Private Sub Tabella_Chiusura_Valore()
        On Error Resume Next
        For c = E_COLONNA.Cosa To E_COLONNA.Totale
            Select Case c
                Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1
                    'non le disegno
                Case Else
                    Grid_Cella_RigaSottoNera(nRiga, c)
            End Select
        Next
        aggiungiRiga()
    End Sub

    ''' <summary>
    ''' Monthly header row, drawn over Cosa..nColonne with all three spacers skipped. Val1 gets a
    ''' left border to set the months apart from the total. Month labels come from MonthName in
    ''' abbreviated form, upper-cased in the current culture. For example, column Val1 (8) gives 8 -
    ''' 8 + 1 = 1, the first month.
    ''' </summary>
    Private Sub Tabella_Intestazione_Mensile(ByVal titolo As String)
        On Error Resume Next
        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        CoveredRanges(nRiga, E_COLONNA.Cosa, nRiga, E_COLONNA.Descrizione)
        Grid.Item(nRiga, E_COLONNA.Cosa).Text = titolo
        Grid.Item(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid.Item(nRiga, E_COLONNA.Um).Text = My.Resources.Um
        Grid.Item(nRiga, E_COLONNA.Totale).Text = My.Resources.Totale

        For colonna As E_COLONNA = E_COLONNA.Cosa To CType(nColonne, E_COLONNA)
            Select Case colonna
                Case E_COLONNA.Cosa, E_COLONNA.Um, E_COLONNA.Val1
                    Grid_Cella_RigaSinistraNera(nRiga, colonna)
            End Select
            Select Case colonna
                Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Spazio_2
                    'non le disegno
                Case Else
                    Grid_Cella_RigaSopraNera(nRiga, colonna)
                    Grid_Cella_RigaSottoNera(nRiga, colonna)
                    Grid_Cella_RigaDestraNera(nRiga, colonna)
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, colonna)
            End Select

            If colonna >= E_COLONNA.Val1 AndAlso colonna <= E_COLONNA.Val12 Then
                Grid.Item(nRiga, colonna).Text = MonthName(colonna - E_COLONNA.Val1 + 1, True).ToUpper
            End If

        Next
    End Sub

    ''' <summary>
    ''' Body row of a monthly table. valori must hold at least 12 entries, read at indices 0..11 as
    ''' c - Val1. If an entry is missing, its assignment fails, is skipped, and the cell stays
    ''' empty. bold affects only the total cell.
    ''' </summary>
    Private Sub CreazioneRiga_Mensile(ByVal simbolo As String,
                                ByVal nome As String,
                                ByVal um As String,
                                ByVal valori() As String,
                                ByVal totale As String,
                                Optional ByVal bold As Boolean = False)
        On Error Resume Next

        aggiungiRiga()

        Grid.Item(nRiga, E_COLONNA.Cosa).Text = simbolo
        Grid.Item(nRiga, E_COLONNA.Cosa).CellTipText = Grid.Item(nRiga, E_COLONNA.Cosa).Text
        Grid.Item(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Right

        Grid.Item(nRiga, E_COLONNA.Descrizione).Text = nome
        Grid.Item(nRiga, E_COLONNA.Descrizione).CellTipText = Grid.Item(nRiga, E_COLONNA.Descrizione).Text
        Grid.Item(nRiga, E_COLONNA.Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid.Item(nRiga, E_COLONNA.Um).Text = um
        Grid.Item(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center

        Grid.Item(nRiga, E_COLONNA.Totale).Text = totale
        Grid.Item(nRiga, E_COLONNA.Totale).HorizontalAlignment = GridHorizontalAlignment.Right
        If bold Then
            Grid.Item(nRiga, E_COLONNA.Totale).Font.Bold = True
        End If

        For c = E_COLONNA.Cosa To nColonne
            Select Case c
                Case E_COLONNA.Cosa, E_COLONNA.Um, E_COLONNA.Val1
                    Grid_Cella_RigaSinistraNera(nRiga, c)
            End Select
            Select Case c
                Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Spazio_2
                    'non le disegno
                Case Else
                    Grid_Cella_RigaSottoGrigia(nRiga, c)
                    Grid_Cella_RigaDestraNera(nRiga, c)
            End Select

            If c >= E_COLONNA.Val1 AndAlso c <= E_COLONNA.Val12 Then
                Grid.Item(nRiga, c).Text = valori(c - E_COLONNA.Val1)
                Grid.Item(nRiga, c).HorizontalAlignment = GridHorizontalAlignment.Right
            End If
        Next
    End Sub

    ''' <summary>
    ''' Monthly counterpart of Tabella_Chiusura_Valore. It draws black bottom borders across every
    ''' non-spacer column up to nColonne, then adds a gap row.
    ''' </summary>
    Private Sub Tabella_Chiusura_Mensile()
        On Error Resume Next
        For c = E_COLONNA.Cosa To nColonne
            Select Case c
                Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Spazio_2
                    'non le disegno
                Case Else
                    Grid_Cella_RigaSottoNera(nRiga, c)
            End Select
        Next
        aggiungiRiga()
    End Sub

    ''' <summary>
    ''' Formats each value. With zero decimals, CInt rounds half to even, so 12.5 gives "12".
    ''' Otherwise the value is rounded and formatted as "N" with group separators of the current
    ''' culture; for example, 1234.567 with 2 decimals shows as 1,234.57 under an English culture.
    ''' </summary>
    Private Function ValoriMensili_ToString(ByVal valori() As Single, ByVal decimali As UInt16) As String()
        On Error Resume Next
        Dim ValoriOut(valori.Length - 1) As String

        For r As Int16 = 0 To valori.Length - 1
            If decimali = 0 Then
                ValoriOut(r) = CInt(valori(r)).ToString
            Else
                ValoriOut(r) = Math.Round(valori(r), decimali).ToString("N" & CStr(decimali))
            End If
        Next

        Return ValoriOut
    End Function

    ''' <summary>
    ''' Overload for one value shown in all twelve month columns. It is used for seasonal figures
    ''' such as the plant efficiency: 0.85432 with 3 decimals puts "0.854" in every month.
    ''' </summary>
    Private Function ValoriMensili_ToString(ByVal valore As Single, ByVal decimali As UInt16) As String()
        On Error Resume Next
        Dim ValoriOut(11) As String

        If decimali = 0 Then
            ValoriOut(0) = CInt(valore).ToString
        Else
            ValoriOut(0) = Math.Round(valore, decimali).ToString("N" & CStr(decimali))
        End If

        For r As Int16 = 1 To 11
            ValoriOut(r) = ValoriOut(0)
        Next

        Return ValoriOut
    End Function

    ''' <summary>
    ''' Adds up the values after rounding each one, so the total matches the sum of the displayed
    ''' monthly figures. For example, 1.004 and 2.004 at 2 decimals give 1.00 + 2.00 = 3.00, whereas
    ''' rounding the raw sum 3.008 would show 3.01.
    ''' </summary>
    Private Function ValoreStagionale(ByVal valori() As Single, ByVal decimali As UInt16) As String
        On Error Resume Next
        Dim TR As Single = 0

        For r As Int16 = 0 To valori.Length - 1
            TR += Math.Round(valori(r), decimali)
        Next

        Return TR.ToString("N" & CStr(decimali))
    End Function
#End Region
    ''' <summary>
    ''' The title suffix follows the flags: Consip3 gives the SIE 3 appendix, else Consip2 gives
    ''' Mies II, else SIE Mies. If plant or envelope details are missing, only the title is shown.
    ''' </summary>
    Private Sub CreaTabella_Risultati()
        On Error Resume Next

        Dim Titolo As String = "Calcolo fabbisogno di energia primaria - "
        If Consip3 Then
            Titolo &= "Appendice 9 Capitolato tecnico CONSIP (SIE 3)"
        Else
            If Consip2 Then
                Titolo &= "Appendice 11 Capitolato tecnico CONSIP (Mies II)"
            Else
                Titolo &= "Appendice 12 Capitolato tecnico CONSIP (SIE Mies)"
            End If
        End If
        TitoloVerde_Commento(Titolo, String.Empty, E_COLONNA.Cosa, nColonne, False)


        If DettagliImpianto Is Nothing Then Exit Sub
        If DettagliInvolucro Is Nothing Then Exit Sub


        ' With centralised heating there is one full building table, which includes its zones.
        ' Otherwise a short building table appears only when there is more than one unit, and then
        ' each unit gets its own table with its own zones. With a single unit, no building table
        ' is written.
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            CreaTabella_Edificio(False)
        Else
            If DettagliImpianto.UnitàImmobiliari.Count > 1 Then
                CreaTabella_Edificio(True)
            End If
            For Each UI As UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                CreaTabella_UI(UI)
            Next
        End If


    End Sub

    ''' <summary>
    ''' corta = True drops the efficiency row (Not corta is passed as mostraRendimento) and leaves
    ''' out the zone tables, because those zones are listed under each unit instead.
    ''' </summary>
    Private Sub CreaTabella_Edificio(ByVal corta As Boolean)
        On Error Resume Next
        TitoloTabella(My.Resources.Edificio, E_COLONNA.Cosa, E_COLONNA.Totale)

        Tabella_Intestazione_Mensile("Risultati globali di edificio")

        CreaTabella_Risultati(DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA, Not corta)

        Tabella_Chiusura_Mensile()

        '*******************************************************************************************
        '*                                Zone
        '*******************************************************************************************
        If corta Then Exit Sub
        If DettagliInvolucro.outINV_ZoneRiscaldate Is Nothing Then Exit Sub

        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In DettagliInvolucro.outINV_ZoneRiscaldate
            CreaTabella_ZR(ZR)
            AvanzaProgress()
        Next
    End Sub

    ''' <summary>
    ''' Unit results come from out_UnitaCalcoloH_2013, and the efficiency row is always shown here.
    ''' Only zones whose owner matches UI.GUID are listed after the unit table.
    ''' </summary>
    Private Sub CreaTabella_UI(ByVal UI As Archivi.Edificio.UnitàImmobiliare)
        On Error Resume Next
        TitoloTabella(UI.Nome, E_COLONNA.Cosa, E_COLONNA.Totale)

        Tabella_Intestazione_Mensile("Risultati di unità")

        CreaTabella_Risultati(UI.out_UnitaCalcoloH_2013, True)

        Tabella_Chiusura_Mensile()

        '*******************************************************************************************
        '*                                Zone
        '*******************************************************************************************
        If DettagliInvolucro.outINV_ZoneRiscaldate Is Nothing Then Exit Sub
        For Each ZR In DettagliInvolucro.outINV_ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)
            CreaTabella_ZR(ZR)
            AvanzaProgress()
        Next

    End Sub

    ''' <summary>
    ''' Writes energy rows into an already open monthly table. If UnitaCalcolo is Nothing, no rows
    ''' are written, but the caller still draws the header and closing. Dividing by 3.6 converts MJ
    ''' to kWh: 360 becomes 100.00 kWh.
    ''' </summary>
    Private Sub CreaTabella_Risultati(ByVal UnitaCalcolo As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio, ByVal mostraRendimento As Boolean)
        On Error Resume Next
        If UnitaCalcolo Is Nothing Then Exit Sub
        Dim readValue() As Single                        'Elenco dei valori che verranno riportati nelle colonne mesi

        'calcolo mensili (kWh)
        readValue = UnitaCalcolo.QHmens.Select(Function(x) CSng(x / 3.6)).ToArray
        CreazioneRiga_Mensile("Qhmens", "Fabbisogno Termico dell’involucro edilizio", "kWh", ValoriMensili_ToString(readValue, 2), ValoreStagionale(readValue, 2), True)

        If mostraRendimento Then
            ' The efficiency is a single seasonal value, so the same rounded figure fills every
            ' month column and the total column.
            CreazioneRiga_Mensile("η", "Rendimento di impianto", "-", ValoriMensili_ToString(UnitaCalcolo.Eta_tot, 3), Math.Round(UnitaCalcolo.Eta_tot, 3).ToString("N3"), True)
        End If

        readValue = UnitaCalcolo.Jmens.Select(Function(x) CSng(x / 3.6)).ToArray
        CreazioneRiga_Mensile("J", "Fabbisogno di energia primaria stagionale", "kWh", ValoriMensili_ToString(readValue, 2), ValoreStagionale(readValue, 2), True)

    End Sub

    Private Sub CreaTabella_ZR(ByVal ZR As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        ' Input data (description, floor area, structure factor, weekly hours) come from the
        ' archive record, while the computed outputs come from ZR.outINV and ZR.outINV_CONSIP.
        Dim ZoneRiscaldateArchivio As Archivi.Edificio.clZonaRiscaldata_11300 = Me.ZoneArchivio.Find(ZR.Id)

        TitoloTabella(ZoneRiscaldateArchivio.Descrizione, E_COLONNA.Cosa, E_COLONNA.Totale)

        '******************************************************************************
        '               DATI GENERALI
        '******************************************************************************
        Tabella_Intestazione_Valore(My.Resources.Dati_generali0)

        'Aggiunto dicembre 2016 (alla rilettura delle specifiche MiSE del marzo 2016)
        CreazioneRiga_Valore("Af", "Superficie climatizzata", "m²", Math.Round(ZoneRiscaldateArchivio.SupUtile, 2).ToString("N2"))

        ' FattoreStrutturaConsip is divided by 1000 to show kJ, so 165000 is shown as 165.00
        ' kJ/m²K. Cm_J_K is scaled the same way, from J/K to kJ/K.
        CreazioneRiga_Valore("X", "Capacità termica interna", "kJ/m²K", CDbl(ZoneRiscaldateArchivio.FattoreStrutturaConsip / 1000).ToString("N2"))
        CreazioneRiga_Valore("hsett", "Ore di riscaldamento settimanali", "h", CStr(ZoneRiscaldateArchivio.hSettConsip))

        CreazioneRiga_Valore("Cm", "Capacità termica interna della zona", "kJ/K", Math.Round(ZR.outINV.Cm_J_K / 1000, 2).ToString("N2"))

        Call Tabella_Chiusura_Valore()

        Call Tabella_Intestazione_Mensile("Valori intermedi")
        Dim readValue() As Single                        'Elenco dei valori che verranno riportati nelle colonne mesi

        'aggiunto partire dal 15.06.2020
        readValue = ZR.outINV.risultatiH.gammaH_EFF
        ' Ratios and time constants get "-" in the total column instead of a seasonal sum.
        CreazioneRiga_Mensile("γH", "Rapporto tra apporti e dispersioni", "-", ValoriMensili_ToString(readValue, 2), "-")


        'aggiunto partire dal 15.06.2020
        readValue = ZR.outINV.tau_Risc
        CreazioneRiga_Mensile("t", "Costante di tempo", "-", ValoriMensili_ToString(readValue, 2), "-")

        'aggiunto partire dal 15.06.2020
        readValue = ZR.outINV.risultatiH.QH_nd.Select(Function(x) CSng(x / 3.6)).ToArray
        ' Continuous-operation need, converted to kWh like the unit totals. It is shown next to
        ' the intermittent QHmens row for comparison.
        CreazioneRiga_Mensile("QHnd", "Fabbisogno termico in condizioni continue", "kWh", ValoriMensili_ToString(readValue, 2), ValoreStagionale(readValue, 2))

        ' Shown only when neither Consip2 nor Consip3 is set. fh is a single value turned into a
        ' percentage, so 0.75 appears as "75" in every month and in the total.
        If Not Consip2 AndAlso Not Consip3 Then
            CreazioneRiga_Mensile("fh", "Ore di riscaldamento settimanali", "%", ValoriMensili_ToString(ZR.outINV_CONSIP.fh * 100, 0), Math.Round(ZR.outINV_CONSIP.fh * 100, 0).ToString)
        End If

        'effetto intermittenza
        readValue = ZR.outINV_CONSIP.a_star_H
        CreazioneRiga_Mensile("aH*", "Effetto intermittenza", "-", ValoriMensili_ToString(readValue, 2), "-")


        'calcolo mensili (kWh)
        readValue = ZR.outINV_CONSIP.QHmens.Select(Function(x) CSng(x / 3.6)).ToArray
        ' Intermittent-operation need per month, with its seasonal total computed from the rounded
        ' monthly values.
        CreazioneRiga_Mensile("QHmens", "Fabbisogno termico con funzionamento intermittente", "kWh", ValoriMensili_ToString(readValue, 2), ValoreStagionale(readValue, 2))


        Call Tabella_Chiusura_Mensile()
    End Sub

End Class
