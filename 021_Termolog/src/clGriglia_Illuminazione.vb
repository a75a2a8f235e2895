' Builds a report on a Syncfusion GridControl of monthly electrical energy needs for lighting and
' for lifts, goods lifts and escalators. CreazioneTabelle is the entry point: it picks sections
' from project flags, sets qualeTabella, then calls one Tabella_* builder per table. Lighting rows
' follow one pattern: a Riga_* method fills the inherited Testo_Riga and Valore buffers and adds
' into TotaliMese, then Tabella_Riga_illuminazione writes them to a new grid row.
' Riga_Totali_illuminazione also sums each table into a per-category total that the final summary
' table reads back. Transport tables first fill DatiTrasporto through CalcolaDatiTrasporto.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Public Class clGriglia_Illuminazione
    Inherits clGriglia_Base

    ''' <summary>
    ''' Heated zones, read once in the constructor from istanzaILL. The parasitic, interior and
    ''' exterior lighting tables all iterate this same collection.
    ''' </summary>
    Private ZoneRiscaldate As clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' Running monthly sum for the table being built. Index 0 is January and 11 is December. It is
    ''' cleared at the start of each zone, unit or summary table, so sums never carry over from one
    ''' table to the next.
    ''' </summary>
    Private TotaliMese(11) As Double
    ''' <summary>
    ''' TotaleParassita, TotaleInterna and TotaleEsterna add up the TOTALE rows of every table in
    ''' one category, chosen by qualeTabella in Riga_Totali_illuminazione.
    ''' Riga_Illuminazione_FABBISOGNO_TOTALE reads them back for the summary table.
    ''' </summary>
    Private TotaleParassita(11) As Double
    Private TotaleInterna(11) As Double
    ''' <summary>
    ''' Written only while the exterior table is built. When Ill_boolValutaIlluminazioneEsterna is
    ''' False, it stays at the zeros set by ResetTotaliIlluminazione.
    ''' </summary>
    Private TotaleEsterna(11) As Double
    ''' <summary>
    ''' Keyed by the integer values of E_RIGA_TABELLA (0 to 21), so Riga_Trasporto can look up
    ''' DatiTrasporto(cosa) directly. Reading a key that is not present throws. ResetAscensore
    ''' therefore creates all 22 keys before every transport item is computed.
    ''' </summary>
    Private DatiTrasporto As Dictionary(Of Integer, Double)

    ''' <summary>
    ''' Set by CreazioneTabelle before each Tabella_* call. Riga_Totali_illuminazione is its only
    ''' reader in this class, and it uses the value to choose which category total receives the
    ''' table's sums.
    ''' </summary>
    Private qualeTabella As E_TABELLA

#Region "Enumeratori"
    ''' <summary>
    ''' Grid column indices are 1-based, and Totale = 18 matches nColonne. The month columns Gen to
    ''' Dic are contiguous (5 to 16), so month index m is written to column m + 5. The Spazio_*
    ''' columns are narrow spacers that the border loops skip.
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1
        Cosa = 2
        Spazio_1 = 3
        Um = 4
        Gen = 5
        Feb = 6
        Mar = 7
        Apr = 8
        Mag = 9
        Giu = 10
        Lug = 11
        Ago = 12
        Sett = 13
        Ott = 14
        Nov = 15
        Dic = 16
        Spazio_2 = 17
        Totale = 18
    End Enum
    ''' <summary>
    ''' Chooses the label in the first header column: blank, "Zona" or "Locale".
    ''' </summary>
    Private Enum E_ILL_ZONA_LOCALE
        NESSUNO = 0
        ZONA = 1
        LOCALE = 2
    End Enum
    ''' <summary>
    ''' Values run 0 to 21 in declaration order and double as DatiTrasporto keys. Reordering members
    ''' changes which stored value each row shows. For example, Nr_corse = 7 pairs with
    ''' DatiTrasporto(7) and Fabb_energetico = 11 pairs with DatiTrasporto(11) in all three
    ''' CalcolaDatiTrasporto overloads.
    ''' </summary>
    Private Enum E_RIGA_TABELLA
        Corsa_media = 0
        Frazione_bilanciata
        Carico_medio
        Coeff_bilanciamento
        Coeff_recupero_salita
        Coeff_recupero_disceca
        Fabb_medio
        Nr_corse
        Fabb_movimento
        Fabb_apparecchiature
        Fabb_illuminazione
        Fabb_energetico
        Fabb_attesa
        Fabb_avvio
        Fabb_bassaV
        Fabb_noCarico
        Fabb_carico
        Potenza_bassa
        Potenza_alta
        Altezza_bassa
        Altezza_alta
        Potenza_noCarico
    End Enum
    ''' <summary>
    ''' Names the section being built. Only the first three members route sums into a category
    ''' total. The others match no Case in Riga_Totali_illuminazione.
    ''' </summary>
    Public Enum E_TABELLA
        Fabbisogno_Energia_elettrica_parassita
        Fabbisogno_Energia_elettrica_interna
        Fabbisogno_Energia_elettrica_esterna
        Fabbisogno_Energia_elettrica_illuminazione
        Fabbisogno_Energia_elettrica_ascensori
        Fabbisogno_Energia_elettrica_montacarichi
        Fabbisogno_Energia_elettrica_scalemobili
    End Enum
#End Region

    Public Sub New(ByVal _Edificio As Edificio, _progettoCorrente As clProgetto, ByVal _folderTemp As String, _Grid As Syncfusion.Windows.Forms.Grid.GridControl, Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)
        ' The base constructor runs first, so istanzaILL is read only after the base part of the
        ' object exists.
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress)

        ' Eighteen columns, equal to E_COLONNA.Totale. The header, row and closing loops all
        ' iterate from 1 to this value.
        nColonne = 18

        ZoneRiscaldate = istanzaILL.ZoneRiscaldate
    End Sub

    ''' <summary>
    ''' Zeroes the 12 monthly sums. It is called at the start of every per-zone, per-unit and
    ''' summary table.
    ''' </summary>
    Private Sub ResetTotaliMese()
        On Error Resume Next

        Array.Clear(TotaliMese, 0, 12)
    End Sub
    ''' <summary>
    ''' Called once per CreazioneTabelle run, before the parasitic table. Without it, a second run
    ''' on the same instance would add onto the previous category totals.
    ''' </summary>
    Private Sub ResetTotaliIlluminazione()
        On Error Resume Next

        Array.Clear(TotaleParassita, 0, 12)
        Array.Clear(TotaleInterna, 0, 12)
        Array.Clear(TotaleEsterna, 0, 12)
    End Sub
    ''' <summary>
    ''' Guarantees keys 0 to 21 exist and hold 0 before each transport item is computed. If a
    ''' calculation step fails and its assignment is skipped under On Error Resume Next, the row
    ''' then shows 0 instead of the previous item's value. Add throws on an existing key, so each
    ''' key is tested first.
    ''' </summary>
    Private Sub ResetAscensore()
        On Error Resume Next

        ' The dictionary is created on first use, not in the constructor.
        If DatiTrasporto Is Nothing Then DatiTrasporto = New Dictionary(Of Integer, Double)

        If DatiTrasporto.Keys.Contains(0) Then
            DatiTrasporto(0) = 0
        Else
            DatiTrasporto.Add(0, 0)
        End If
        If DatiTrasporto.Keys.Contains(1) Then
            DatiTrasporto(1) = 0
        Else
            DatiTrasporto.Add(1, 0)
        End If
        If DatiTrasporto.Keys.Contains(2) Then
            DatiTrasporto(2) = 0
        Else
            DatiTrasporto.Add(2, 0)
        End If
        If DatiTrasporto.Keys.Contains(3) Then
            DatiTrasporto(3) = 0
        Else
            DatiTrasporto.Add(3, 0)
        End If
        If DatiTrasporto.Keys.Contains(4) Then
            DatiTrasporto(4) = 0
        Else
            DatiTrasporto.Add(4, 0)
        End If
        If DatiTrasporto.Keys.Contains(5) Then
            DatiTrasporto(5) = 0
        Else
            DatiTrasporto.Add(5, 0)
        End If
        If DatiTrasporto.Keys.Contains(6) Then
            DatiTrasporto(6) = 0
        Else
            DatiTrasporto.Add(6, 0)
        End If
        If DatiTrasporto.Keys.Contains(7) Then
            DatiTrasporto(7) = 0
        Else
            DatiTrasporto.Add(7, 0)
        End If
        If DatiTrasporto.Keys.Contains(8) Then
            DatiTrasporto(8) = 0
        Else
            DatiTrasporto.Add(8, 0)
        End If
        If DatiTrasporto.Keys.Contains(9) Then
            DatiTrasporto(9) = 0
        Else
            DatiTrasporto.Add(9, 0)
        End If
        If DatiTrasporto.Keys.Contains(10) Then
            DatiTrasporto(10) = 0
        Else
            DatiTrasporto.Add(10, 0)
        End If
        If DatiTrasporto.Keys.Contains(11) Then
            DatiTrasporto(11) = 0
        Else
            DatiTrasporto.Add(11, 0)
        End If
        If DatiTrasporto.Keys.Contains(12) Then
            DatiTrasporto(12) = 0
        Else
            DatiTrasporto.Add(12, 0)
        End If
        If DatiTrasporto.Keys.Contains(13) Then
            DatiTrasporto(13) = 0
        Else
            DatiTrasporto.Add(13, 0)
        End If
        If DatiTrasporto.Keys.Contains(14) Then
            DatiTrasporto(14) = 0
        Else
            DatiTrasporto.Add(14, 0)
        End If
        If DatiTrasporto.Keys.Contains(15) Then
            DatiTrasporto(15) = 0
        Else
            DatiTrasporto.Add(15, 0)
        End If
        If DatiTrasporto.Keys.Contains(16) Then
            DatiTrasporto(16) = 0
        Else
            DatiTrasporto.Add(16, 0)
        End If
        If DatiTrasporto.Keys.Contains(17) Then
            DatiTrasporto(17) = 0
        Else
            DatiTrasporto.Add(17, 0)
        End If
        If DatiTrasporto.Keys.Contains(18) Then
            DatiTrasporto(18) = 0
        Else
            DatiTrasporto.Add(18, 0)
        End If
        If DatiTrasporto.Keys.Contains(19) Then
            DatiTrasporto(19) = 0
        Else
            DatiTrasporto.Add(19, 0)
        End If
        If DatiTrasporto.Keys.Contains(20) Then
            DatiTrasporto(20) = 0
        Else
            DatiTrasporto.Add(20, 0)
        End If
        If DatiTrasporto.Keys.Contains(21) Then
            DatiTrasporto(21) = 0
        Else
            DatiTrasporto.Add(21, 0)
        End If
    End Sub

    ''' <summary>
    ''' Sets fixed widths and splits what remains of a 902-unit budget evenly across the 12 month
    ''' columns.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next

        _Grid.ColWidths(1) = 8
        ' The label column is 150 when the building has no transport system and 250 otherwise.
        _Grid.ColWidths(2) = IIf(progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013, 150, 250)
        _Grid.ColWidths(4) = 50
        _Grid.ColWidths(3) = 10
        _Grid.ColWidths(17) = 10
        ' Only the label column and the 50-wide Um column are subtracted. Example: with the label
        ' at 150, (902 − 150 − 50) / 12 = 58.5 per month; with 250 it is 602 / 12 ≈ 50.17.
        Dim larghezzaSingCol As Double = (902 - _Grid.ColWidths(2) - 50) / 12
        For i As Integer = 5 To 16
            _Grid.ColWidths(i) = larghezzaSingCol
        Next

    End Sub

    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next

        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ' One step for grid initialisation, plus three for the lighting section and three for
            ' the transport section, matching the AvanzaProgress calls below. With both sections
            ' present the maximum is 7; with neither it is 1.
            ProgressBar.Maximum = 1 + IIf(progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013, 0, 3) + IIf(progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013, 0, 3)
        End If

        ' Painting is suspended while every table is drawn. Errors raised inside are resumed in
        ' this method, so EndUpdate at the end is still reached.
        _Grid.BeginUpdate()

        InitGrid()

        AvanzaProgress()

        ' The lighting section is drawn only when the building has a lighting system.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then

            ' The category totals must be cleared before the first lighting table starts adding
            ' into them.
            ResetTotaliIlluminazione()

            ' Titolo della sezione
            TitoloVerde_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_PER_ILLU, "", 2, 18, True)
            Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC1, "", 2, 18)
            ' Tabella relativa
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_parassita
            ' qualeTabella must be set before the builder runs, because Riga_Totali_illuminazione
            ' reads it to route the TOTALE sums.
            Tabella_EnergiaParassita()
            ' An aggiungiRiga with nothing written after it leaves an empty row before the next
            ' title.
            aggiungiRiga()

            AvanzaProgress()

            Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC2, "", 2, 18)
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_interna
            Tabella_EnergiaInterna()
            aggiungiRiga()

            AvanzaProgress()

            ' When exterior lighting is not evaluated, this table is skipped and its summary row
            ' is omitted. The progress step below is taken either way, so the count of three per
            ' section still holds.
            If progettoCorrente.Ill_boolValutaIlluminazioneEsterna Then
                Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC3, "", 2, 18)
                qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_esterna
                Tabella_EnergiaEsterna()
                aggiungiRiga()
            End If
            AvanzaProgress()

            Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC4, "", 2, 18)
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_illuminazione
            ' Must come after the three category tables, because it only reads the totals they
            ' accumulated.
            Tabella_EnergiaIlluminazione()

        End If

        ' The transport section is drawn only when the building has a transport system.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then

            TitoloVerde_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_PER_TRAS, "", 2, 18, True)

            Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_PER_ASCE, "", 2, 18)
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_ascensori
            Tabella_EnergiaAscensori()
            aggiungiRiga()

            AvanzaProgress()

            ' Goods lifts and escalators share the title written for lifts and get no title of
            ' their own.
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_montacarichi
            Tabella_EnergiaMontaCarichi()
            aggiungiRiga()

            AvanzaProgress()

            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_scalemobili
            Tabella_EnergiaScaleMobili()
            aggiungiRiga()
            AvanzaProgress()

        End If
        _Grid.EndUpdate()
    End Sub
    ''' <summary>
    ''' Draws one table per heated zone, titled with the unit name and zone description. Each room
    ''' gives one row of parasitic lighting energy, followed by a bold TOTALE row and a black bottom
    ''' edge. Example: two rooms with January 10 and 5 give TotaliMese(0) = 15 and a TOTALE of 15,
    ''' and TotaleParassita(0) grows by 15.
    ''' </summary>
    Private Sub Tabella_EnergiaParassita()
        On Error Resume Next

        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate

            ResetTotaliMese()
            ' If GetUnitàImmobiliare returns Nothing, reading .Nome throws. The whole title call
            ' is then skipped under On Error Resume Next.
            TitoloTabella(Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione, 2, 18)

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.LOCALE)

            For Each locale As clLocale_11300 In ZR.collLocali

                Riga_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_LOCALE(locale)
                Tabella_Riga_illuminazione()
            Next

            Riga_Totali_illuminazione()
            Tabella_Riga_illuminazione(True)

            Tabella_Chiusura_Illuminazione()
            aggiungiRiga()

        Next

    End Sub
    ''' <summary>
    ''' Same layout as the parasitic table, but it uses each room's Qill_int_m and titles the table
    ''' with the zone description only.
    ''' </summary>
    Private Sub Tabella_EnergiaInterna()
        On Error Resume Next

        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate

            ResetTotaliMese()
            TitoloTabella(ZR.Descrizione, 2, 18)

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.LOCALE)

            For Each locale As clLocale_11300 In ZR.collLocali

                Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_LOCALE(locale)
                Tabella_Riga_illuminazione()
            Next
            Riga_Totali_illuminazione()
            Tabella_Riga_illuminazione(True)
            Tabella_Chiusura_Illuminazione()
            aggiungiRiga()

        Next

    End Sub
    ''' <summary>
    ''' Draws one table per property unit, with one row per heated zone that belongs to it. A unit
    ''' with no zones still gets a header and an all-zero TOTALE row, which adds nothing to
    ''' TotaleEsterna.
    ''' </summary>
    Private Sub Tabella_EnergiaEsterna()
        On Error Resume Next

        For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            ResetTotaliMese()
            TitoloTabella(UI.Nome, 2, 18)

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.ZONA)

            For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate

                ' IsNot compares object identity. A zone matches only when GetUnitàImmobiliare
                ' returns the same instance that is enumerated from UnitàImmobiliari.
                If Edificio.GetUnitàImmobiliare(ZR.GUID_UI) IsNot UI Then Continue For
                Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_ESTERNA(ZR)
                Tabella_Riga_illuminazione()
            Next

            Riga_Totali_illuminazione()
            Tabella_Riga_illuminazione(True)
            Tabella_Chiusura_Illuminazione()
            aggiungiRiga()

        Next
    End Sub
    ''' <summary>
    ''' Builds one summary table with one row per lighting category. Each row adds into TotaliMese,
    ''' so the TOTALE row is their sum. Example: January parasitic 22 and interior 80 give a TOTALE
    ''' of 102.
    ''' </summary>
    Private Sub Tabella_EnergiaIlluminazione()
        On Error Resume Next

        ' TotaliMese still holds the last zone or unit table's sums, so it is cleared before the
        ' summary rows add into it.
        ResetTotaliMese()

        Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.NESSUNO)

        Riga_Illuminazione_FABBISOGNO_TOTALE(E_TABELLA.Fabbisogno_Energia_elettrica_parassita)

        Tabella_Riga_illuminazione()

        Riga_Illuminazione_FABBISOGNO_TOTALE(E_TABELLA.Fabbisogno_Energia_elettrica_interna)

        Tabella_Riga_illuminazione()

        If progettoCorrente.Ill_boolValutaIlluminazioneEsterna Then
            Riga_Illuminazione_FABBISOGNO_TOTALE(E_TABELLA.Fabbisogno_Energia_elettrica_esterna)
            Tabella_Riga_illuminazione()
        End If

        ' qualeTabella is Fabbisogno_Energia_elettrica_illuminazione here. No Case matches it, so
        ' the summary is not added back into any category total.
        Riga_Totali_illuminazione()
        Tabella_Riga_illuminazione(True)
        Tabella_Chiusura_Illuminazione()
        aggiungiRiga()

    End Sub
    ''' <summary>
    ''' For each lift, draws three blocks: an inputs block (keys 0 to 7), a daily needs block (keys
    ''' 8 to 11), and a monthly table with a single row taken from the lift's Fabb array. TotaliMese
    ''' is not used here.
    ''' </summary>
    Private Sub Tabella_EnergiaAscensori()
        On Error Resume Next

        For Each ascensoreCorrente As Ascensore In Edificio.Trasporto_Ascensori

            ' The reset must precede the calculation so that every key read by Riga_Trasporto
            ' exists.
            ResetAscensore()
            CalcolaDatiTrasporto(ascensoreCorrente)

            TitoloTabella(ascensoreCorrente.Nome, 2, 18)

            Riga_Intestazioni_Colonne_Trasporto()

            Riga_Trasporto(E_RIGA_TABELLA.Corsa_media)
            Riga_Trasporto(E_RIGA_TABELLA.Frazione_bilanciata)
            Riga_Trasporto(E_RIGA_TABELLA.Carico_medio)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_bilanciamento)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_recupero_salita)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_recupero_disceca)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_medio)
            Riga_Trasporto(E_RIGA_TABELLA.Nr_corse)
            Tabella_Chiusura_Trasporto()

            aggiungiRiga()

            ' The second block has no header row. A black bottom edge on the empty row in columns
            ' 2, 4 and 5 gives it a top line instead.
            Grid_Cella_RigaSottoNera(nRiga, 2)
            Grid_Cella_RigaSottoNera(nRiga, 4)
            Grid_Cella_RigaSottoNera(nRiga, 5)

            Riga_Trasporto(E_RIGA_TABELLA.Fabb_movimento)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_apparecchiature)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_illuminazione)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_energetico)
            Tabella_Chiusura_Trasporto()

            aggiungiRiga()

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.NESSUNO)

            ' The overload is chosen by the static type Ascensore. The same pattern applies to
            ' MontaCarico and ScalaMobile below.
            Riga_Trasporto_FABBISOGNO_TOTALE(ascensoreCorrente)

            Tabella_Riga_illuminazione()

            Tabella_Chiusura_Illuminazione()
            aggiungiRiga()
        Next

    End Sub
    ''' <summary>
    ''' Same three-block layout as the lifts, over Trasporto_MontaCarichi. The trip-count row here
    ''' shows the item's Cd_input, stored under key 7.
    ''' </summary>
    Private Sub Tabella_EnergiaMontaCarichi()
        On Error Resume Next

        For Each montacaricoCorrente As MontaCarico In Edificio.Trasporto_MontaCarichi
            ResetAscensore()
            CalcolaDatiTrasporto(montacaricoCorrente)

            TitoloTabella(montacaricoCorrente.Nome, 2, 18)

            Riga_Intestazioni_Colonne_Trasporto()

            Riga_Trasporto(E_RIGA_TABELLA.Corsa_media)
            Riga_Trasporto(E_RIGA_TABELLA.Frazione_bilanciata)
            Riga_Trasporto(E_RIGA_TABELLA.Carico_medio)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_bilanciamento)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_recupero_salita)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_recupero_disceca)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_medio)
            Riga_Trasporto(E_RIGA_TABELLA.Nr_corse)
            Tabella_Chiusura_Trasporto()

            aggiungiRiga()

            Grid_Cella_RigaSottoNera(nRiga, 2)
            Grid_Cella_RigaSottoNera(nRiga, 4)
            Grid_Cella_RigaSottoNera(nRiga, 5)

            Riga_Trasporto(E_RIGA_TABELLA.Fabb_movimento)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_apparecchiature)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_illuminazione)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_energetico)

            Tabella_Chiusura_Trasporto()

            aggiungiRiga()


            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.NESSUNO)

            Riga_Trasporto_FABBISOGNO_TOTALE(montacaricoCorrente)

            Tabella_Riga_illuminazione()

            Tabella_Chiusura_Illuminazione()
            aggiungiRiga()
        Next

    End Sub
    ''' <summary>
    ''' Same layout for escalators and moving walkways. The inputs block shows the interpolation
    ''' powers and heights, the no-load power and the trip count. The needs block shows keys 12 to
    ''' 16 and the daily total under key 11.
    ''' </summary>
    Private Sub Tabella_EnergiaScaleMobili()
        On Error Resume Next

        For Each scala As ScalaMobile In Edificio.Trasporto_ScaleMobili

            ResetAscensore()
            CalcolaDatiTrasporto(scala)

            TitoloTabella(scala.Nome, 2, 18)

            Riga_Intestazioni_Colonne_Trasporto()

            Riga_Trasporto(E_RIGA_TABELLA.Potenza_bassa)
            Riga_Trasporto(E_RIGA_TABELLA.Potenza_alta)
            Riga_Trasporto(E_RIGA_TABELLA.Altezza_bassa)
            Riga_Trasporto(E_RIGA_TABELLA.Altezza_alta)
            Riga_Trasporto(E_RIGA_TABELLA.Potenza_noCarico)

            Riga_Trasporto(E_RIGA_TABELLA.Nr_corse)
            Tabella_Chiusura_Trasporto()

            aggiungiRiga()

            Grid_Cella_RigaSottoNera(nRiga, 2)
            Grid_Cella_RigaSottoNera(nRiga, 4)
            Grid_Cella_RigaSottoNera(nRiga, 5)

            Riga_Trasporto(E_RIGA_TABELLA.Fabb_attesa)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_avvio)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_bassaV)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_noCarico)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_carico)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_energetico)
            Tabella_Chiusura_Trasporto()

            aggiungiRiga()

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.NESSUNO)

            Riga_Trasporto_FABBISOGNO_TOTALE(scala)

            Tabella_Riga_illuminazione()

            Tabella_Chiusura_Illuminazione()
            aggiungiRiga()
        Next

    End Sub


    ''' <summary>
    ''' Adds a centred header row. Cosa, Um and Totale get a black left edge. Every non-spacer
    ''' column gets a full black box and a light grey fill.
    ''' </summary>
    Private Sub Riga_Intestazioni_Colonne_Illuminazione(cosa As E_ILL_ZONA_LOCALE)
        On Error Resume Next


        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        Select Case cosa
            Case E_ILL_ZONA_LOCALE.NESSUNO
                Grid(nRiga, E_COLONNA.Cosa).Text = ""
            Case E_ILL_ZONA_LOCALE.LOCALE
                Grid(nRiga, E_COLONNA.Cosa).Text = "Locale"
            Case E_ILL_ZONA_LOCALE.ZONA
                Grid(nRiga, E_COLONNA.Cosa).Text = "Zona"
        End Select
        Grid(nRiga, E_COLONNA.Um).Text = "Um"
        Grid(nRiga, E_COLONNA.Gen).Text = "GEN"
        Grid(nRiga, E_COLONNA.Feb).Text = "FEB"
        Grid(nRiga, E_COLONNA.Mar).Text = "MAR"
        Grid(nRiga, E_COLONNA.Apr).Text = "APR"
        Grid(nRiga, E_COLONNA.Mag).Text = "MAG"
        Grid(nRiga, E_COLONNA.Giu).Text = "GIU"
        Grid(nRiga, E_COLONNA.Lug).Text = "LUG"
        Grid(nRiga, E_COLONNA.Ago).Text = "AGO"
        Grid(nRiga, E_COLONNA.Sett).Text = "SET"
        Grid(nRiga, E_COLONNA.Ott).Text = "OTT"
        Grid(nRiga, E_COLONNA.Nov).Text = "NOV"
        Grid(nRiga, E_COLONNA.Dic).Text = "DIC"
        Grid(nRiga, E_COLONNA.Totale).Text = "TOTALI"

        For col As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne

            If col = E_COLONNA.Cosa OrElse col = E_COLONNA.Um OrElse col = E_COLONNA.Totale Then Grid_Cella_RigaSinistraNera(nRiga, col)

            If col <> E_COLONNA.Spazio_inizio AndAlso col <> E_COLONNA.Spazio_1 AndAlso col <> E_COLONNA.Spazio_2 Then

                Grid_Cella_RigaSopraNera(nRiga, col)
                Grid_Cella_RigaSottoNera(nRiga, col)
                Grid_Cella_RigaDestraNera(nRiga, col)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, col)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Writes the buffers filled by the preceding Riga_* call into a new row. If no Riga_* call
    ''' came before it, the row repeats the previous buffer contents. Testo_Um and ValoreStagionale
    ''' are only read in this class.
    ''' </summary>
    Private Sub Tabella_Riga_illuminazione(Optional grassetto As Boolean = False)
        On Error Resume Next

        aggiungiRiga()

        Grid(nRiga, E_COLONNA.Cosa).Text = Testo_Riga
        Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
        Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center

        Dim nmese As Integer
        Dim ncolonna As Integer
        For nmese = 0 To 11
            ' Month index to grid column. Example: nmese 0 gives column 5 (GEN) and nmese 11 gives
            ' column 16 (DIC).
            ncolonna = nmese + E_COLONNA.Gen
            Grid(nRiga, ncolonna).CellValue = Valore(nmese)
            Grid(nRiga, ncolonna).Format = "#,##0.00"
            Grid(nRiga, ncolonna).HorizontalAlignment = GridHorizontalAlignment.Right
            ' The Double value type makes the grid format "#,##0.00" apply to the cell as a
            ' number.
            Grid(nRiga, ncolonna).CellValueType = GetType(Double)
        Next

        Grid(nRiga, E_COLONNA.Totale).CellValue = ValoreStagionale
        Grid(nRiga, E_COLONNA.Totale).Format = "#,##0.00"
        Grid(nRiga, E_COLONNA.Totale).HorizontalAlignment = GridHorizontalAlignment.Right
        Grid(nRiga, E_COLONNA.Totale).CellValueType = GetType(Double)

        If grassetto Then Grid.RowStyles(nRiga).Font.Bold = True

        For col As Integer = 1 To nColonne

            If col = E_COLONNA.Cosa OrElse col = E_COLONNA.Um OrElse col = E_COLONNA.Totale Then Grid_Cella_RigaSinistraNera(nRiga, col)

            If col <> E_COLONNA.Spazio_inizio AndAlso col <> E_COLONNA.Spazio_1 AndAlso col <> E_COLONNA.Spazio_2 Then

                ' Inner rows get a grey bottom edge. Tabella_Chiusura_Illuminazione later turns
                ' the last row's edge black.
                Grid_Cella_RigaSottoGrigia(nRiga, col)

                Grid_Cella_RigaDestraNera(nRiga, col)

            End If
        Next

    End Sub
    ''' <summary>
    ''' Draws a black bottom edge on the current row, skipping spacer columns. It must follow the
    ''' last data row directly, with no aggiungiRiga in between.
    ''' </summary>
    Private Sub Tabella_Chiusura_Illuminazione()
        On Error Resume Next

        For col As Integer = 1 To nColonne

            If col <> E_COLONNA.Spazio_inizio AndAlso col <> E_COLONNA.Spazio_1 AndAlso col <> E_COLONNA.Spazio_2 Then
                Grid_Cella_RigaSottoNera(nRiga, col)
            End If

        Next

    End Sub

#Region "ENERGIA ELETTRICA PARASSITA E ILLUMINAZIONE INTERNA "
    ''' <summary>
    ''' Loads one room's monthly parasitic lighting energy, scaled by coeff_Um, into Valore and adds
    ''' it into TotaliMese for the table's TOTALE row.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_LOCALE(locale As clLocale_11300)
        On Error Resume Next

        Testo_Riga = locale.Descrizione

        For pedice As Integer = 0 To 11
            Valore(pedice) = locale.outILL.Qill_int_p(pedice) * coeff_Um
            TotaliMese(pedice) += Valore(pedice)
        Next

    End Sub
#End Region

#Region "ENERGIA ELETTRICA ILLUMINAZIONE INTERNA "
    ''' <summary>
    ''' Same as the parasitic row, but reads the room's Qill_int_m monthly values.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_LOCALE(locale As clLocale_11300)
        On Error Resume Next


        Testo_Riga = locale.Descrizione

        For pedice As Integer = 0 To 11

            Valore(pedice) = locale.outILL.Qill_int_m(pedice) * coeff_Um
            TotaliMese(pedice) += Valore(pedice)
        Next

    End Sub
#End Region
#Region "ENERGIA ELETTRICA ILLUMINAZIONE ESTERNA "
    ''' <summary>
    ''' Reads the zone's monthly exterior lighting energy (Qill_est_m), scaled by coeff_Um, and adds
    ''' it into TotaliMese.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_ESTERNA(ZR As clZonaRiscaldata_11300)
        On Error Resume Next

        Testo_Riga = ZR.Descrizione

        For pedice As Integer = 0 To 11
            Valore(pedice) = ZR.outILL.Qill_est_m(pedice) * coeff_Um
            TotaliMese(pedice) += Valore(pedice)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Copies the table's monthly sums into Valore for the bold TOTALE row. It also adds them into
    ''' the category total chosen by qualeTabella. It runs once per table, so a category total is
    ''' the sum over all its tables. Example: zones with January 15 and 7 give TotaleParassita(0) =
    ''' 22.
    ''' </summary>
    Private Sub Riga_Totali_illuminazione()
        On Error Resume Next

        Testo_Riga = "TOTALE"
        For pedice As Integer = 0 To 11
            Valore(pedice) = TotaliMese(pedice)

            Select Case qualeTabella
                Case E_TABELLA.Fabbisogno_Energia_elettrica_parassita
                    TotaleParassita(pedice) += Valore(pedice)
                Case E_TABELLA.Fabbisogno_Energia_elettrica_interna
                    TotaleInterna(pedice) += Valore(pedice)
                Case E_TABELLA.Fabbisogno_Energia_elettrica_esterna
                    TotaleEsterna(pedice) += Valore(pedice)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Chooses the label and the accumulated category array. Its monthly values go into Valore and
    ''' are also added into TotaliMese, so the summary's TOTALE row is the sum of these rows.
    ''' </summary>
    Private Sub Riga_Illuminazione_FABBISOGNO_TOTALE(cosa As E_TABELLA)
        On Error Resume Next

        Dim spest As String = String.Empty
        Dim spest_v(11) As Double


        Select Case cosa
            Case E_TABELLA.Fabbisogno_Energia_elettrica_parassita
                spest = "Illuminazione parassita"
                ' The array is only read. When cosa matches no Case, the label stays empty and the
                ' zero-filled spest_v is used.
                spest_v = TotaleParassita
            Case E_TABELLA.Fabbisogno_Energia_elettrica_interna
                spest = "Illuminazione interna"
                spest_v = TotaleInterna
            Case E_TABELLA.Fabbisogno_Energia_elettrica_esterna
                spest = "Illuminazione esterna"
                spest_v = TotaleEsterna
        End Select


        Testo_Riga = spest
        For pedice As Integer = 0 To 11
            Valore(pedice) = spest_v(pedice)
            TotaliMese(pedice) += Valore(pedice)
        Next

    End Sub

    ''' <summary>
    ''' The transport header spans only columns 1 to 5, because a single value per row sits in the
    ''' Gen column. Only "Um" is labelled.
    ''' </summary>
    Private Sub Riga_Intestazioni_Colonne_Trasporto()
        On Error Resume Next

        aggiungiRiga()


        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        Grid(nRiga, E_COLONNA.Um).Text = "Um"

        For col As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Gen


            If col = E_COLONNA.Cosa OrElse col = E_COLONNA.Um Then Grid_Cella_RigaSinistraNera(nRiga, col)

            If col <> E_COLONNA.Spazio_inizio AndAlso col <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, col)
                Grid_Cella_RigaSottoNera(nRiga, col)
                Grid_Cella_RigaDestraNera(nRiga, col)

                Grid_Cella_RiempimentoGrigioChiaro(nRiga, col)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Adds a row and sets alignment and borders for columns 1 to 5. Riga_Trasporto fills the text
    ''' right after.
    ''' </summary>
    Private Sub Tabella_Riga_trasporto()
        On Error Resume Next

        aggiungiRiga()

        Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center

        Grid(nRiga, E_COLONNA.Gen).HorizontalAlignment = GridHorizontalAlignment.Right

        For col As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Gen

            If col = E_COLONNA.Cosa OrElse col = E_COLONNA.Um Then Grid_Cella_RigaSinistraNera(nRiga, col)

            If col <> E_COLONNA.Spazio_inizio AndAlso col <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoGrigia(nRiga, col)
                Grid_Cella_RigaDestraNera(nRiga, col)
            End If

        Next

    End Sub
    ''' <summary>
    ''' Draws the closing black bottom edge of a transport block across columns 1 to 5, skipping the
    ''' spacer columns.
    ''' </summary>
    Private Sub Tabella_Chiusura_Trasporto()
        On Error Resume Next

        For col As Integer = 1 To E_COLONNA.Gen

            If col <> E_COLONNA.Spazio_inizio AndAlso col <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoNera(nRiga, col)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Adds a row, then writes a resource label, a unit and the value stored under the integer key
    ''' of cosa. Coefficients and trip counts use "#0", which rounds to a whole number, so 0.3 would
    ''' display as "0". All other values show two decimals.
    ''' </summary>
    Private Sub Riga_Trasporto(cosa As E_RIGA_TABELLA)
        On Error Resume Next

        Tabella_Riga_trasporto()

        Select Case cosa
            Case E_RIGA_TABELLA.Corsa_media
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Corsa_media
                Grid(nRiga, E_COLONNA.Um).Text = "m"
                ' The enum value converts to the Integer dictionary key. Example: Corsa_media
                ' reads DatiTrasporto(0), which holds L_c.
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Frazione_bilanciata
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Frazione_bilanciata_della_mass
                Grid(nRiga, E_COLONNA.Um).Text = "%"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Carico_medio
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Carico_medio_sul_supporto_del_
                Grid(nRiga, E_COLONNA.Um).Text = "-"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Coeff_bilanciamento
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Coefficiente_di_bilanciamento_
                Grid(nRiga, E_COLONNA.Um).Text = "-"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#0")

            Case E_RIGA_TABELLA.Coeff_recupero_salita
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Coefficiente_di_recupero_energ
                Grid(nRiga, E_COLONNA.Um).Text = "-"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#0")

            Case E_RIGA_TABELLA.Coeff_recupero_disceca
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Coefficiente_di_recupero_energ0
                Grid(nRiga, E_COLONNA.Um).Text = "-"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#0")

            Case E_RIGA_TABELLA.Fabb_medio
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_per_un_ciclo_con_co
                Grid(nRiga, E_COLONNA.Um).Text = "mWh"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Nr_corse
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Numero_medio_di_corse_giornali
                Grid(nRiga, E_COLONNA.Um).Text = "-"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#0")

            Case E_RIGA_TABELLA.Fabb_movimento
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_di_movimento
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Fabb_apparecchiature
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_delle_apparecchiatu
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Fabb_illuminazione
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_per_illuminazione_d
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Fabb_energetico
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_energetico_giornali
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Fabb_attesa
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_in_condizioni_di_at
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Fabb_avvio
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_in_condizioni_di_av
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Fabb_bassaV
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_in_condizioni_di_ba
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Fabb_noCarico
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_operativo_senza_car
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Fabb_carico
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fabbisogno_operativo_con_caric
                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Potenza_bassa
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Potenza_più_bassa_per_interpol
                Grid(nRiga, E_COLONNA.Um).Text = "kW"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Potenza_alta
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Potenza_più_alta_per_interpola
                Grid(nRiga, E_COLONNA.Um).Text = "kW"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Potenza_noCarico
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Potenza_richiesta_in_condizion
                Grid(nRiga, E_COLONNA.Um).Text = "kW"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Altezza_bassa
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Altezza_più_bassa_per_interpol
                Grid(nRiga, E_COLONNA.Um).Text = "m"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

            Case E_RIGA_TABELLA.Altezza_alta
                Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Altezza_più_alta_per_interpola
                Grid(nRiga, E_COLONNA.Um).Text = "m"
                Grid(nRiga, E_COLONNA.Gen).Text = Format(DatiTrasporto(cosa), "#,##0.00")

        End Select

    End Sub


    ''' <summary>
    ''' Fills Valore from the item's 12 monthly values, scaled by coeff_Um. TotaliMese is not
    ''' touched, so the table has only this row.
    ''' </summary>
    Private Sub Riga_Trasporto_FABBISOGNO_TOTALE(elemento As Ascensore)
        On Error Resume Next

        Testo_Riga = elemento.Nome

        For pedice As Integer = 0 To 11

            Valore(pedice) = elemento.Fabb(pedice) * coeff_Um
        Next

    End Sub
    Private Sub Riga_Trasporto_FABBISOGNO_TOTALE(elemento As MontaCarico)
        On Error Resume Next

        Testo_Riga = elemento.Nome

        For pedice As Integer = 0 To 11

            Valore(pedice) = elemento.Fabb(pedice) * coeff_Um
        Next

    End Sub
    Private Sub Riga_Trasporto_FABBISOGNO_TOTALE(elemento As ScalaMobile)
        On Error Resume Next

        Testo_Riga = elemento.Nome

        For pedice As Integer = 0 To 11

            Valore(pedice) = elemento.Fabb(pedice) * coeff_Um
        Next

    End Sub


    ''' <summary>
    ''' Looks up lift parameters from Ascensore tables. Several lookups use dot-joined keys built
    ''' from the lift's settings. It then derives average travel, braking need, daily travel energy
    ''' and daily total, and stores them under keys 0 to 11 for Riga_Trasporto. The Object locals
    ''' make the arithmetic late-bound.
    ''' </summary>
    Private Sub CalcolaDatiTrasporto(elemento As Ascensore)
        On Error Resume Next

        Dim Nc_c As Single = Ascensore.GetNumCorse(elemento.DestinazioneUso)

        ' Zero-based settings are shifted by one. Example: DestinazioneUso 0 with N_stop 2 gives
        ' the key "1.3".
        Dim FcFoFH_b As Object = String.Format("{0}.{1}", (elemento.DestinazioneUso + 1).ToString(), (elemento.N_stop + 1).ToString())
        Dim Fa_b As Object = Ascensore.GetFrazioneCorsa(FcFoFH_b)

        Dim P_c As Object = IIf(elemento.Tipologia = 0, 0, elemento.P)  'potenza dell'ascensore
        ' Tipologia 0 gives 1. Other types give 0 without a counterweight and 0.3 with one.
        Dim F_b As Object = IIf(elemento.Tipologia = 0, 1, IIf(elemento.PresenzaMassaBilanciamento = Ascensore.E_MASSA_BILANCIAMENTO.SENZA_MASSA, 0, 0.3))  'frazione di massa in bilanciamento
        Dim CmC_b As Object = Ascensore.GetClassificazionePerPortata(elemento.P)
        Dim Mv_c As Single = Ascensore.GetCaricoMedioSupporto(CmC_b) 'carico medio sul supporto
        Dim Cb_c As Single = Ascensore.GetCoeffBilanciamento(elemento.Tipologia) 'coefficiente di bilanciamento
        Dim Eps_a_c As Single = Ascensore.GetCoeffRecuperoSalita(elemento.Tipologia) 'coefficiente di recupero energetico in salita
        Dim Eps_d_c As Single = Ascensore.GetCoeffRecuperoDiscesa(elemento.Tipologia) 'coefficiente di recupero energetico in discesa
        ' 1 with an inverter and 2 without. This value is part of both the efficiency key and the
        ' service-need key.
        Dim StS_b As Object = IIf(elemento.PresenzaInverter, 1, 2) 'condizione di targa dell'ascensore
        Dim CmV_b As Object = Ascensore.GetClassificazionePerVelocita(elemento.DestinazioneUso)
        Dim FiEldAFICdAFSS_b As Object = String.Format("{0}.{1}.{2}.{3}", (elemento.Tipologia + 1).ToString(), (elemento.PresenzaArgano + 1).ToString(), StS_b.ToString(), CmV_b.ToString())
        Dim Ny_b As Object = Ascensore.GetEffGlobale(FiEldAFICdAFSS_b) 'coefficiente di efficienza energetica globale
        Dim Fu_b As Object = Ascensore.GetFabbQuadro(elemento.TipologiaComando)  'valore unitario del fabbiosogno quadro
        Dim CmV_lc As Object = String.Format("{0}.{1}.{2}", (CmC_b.ToString()), (CmV_b.ToString()), (StS_b.ToString()))
        Dim Ful_a As Object = Ascensore.GetFabbEnQuadro(CmV_lc) 'valore unitario del fabbiosogno elettrico dei servizi
        Dim Fsu_b As Single = Ascensore.GetFabbEnSegnalazione(elemento.TipologiaIlluminazione) 'valore unitario del fabbisogno di energia di illuminazione 

        'CALCOLO CORSA MEDIA
        Dim L_c As Object = (Fa_b * elemento.h)                               'Corsa media in metri

        'CALCOLO CARICO MEDIO
        Dim Qr_c As Object = ((1 - F_b + (Mv_c - Cb_c)) * (Eps_a_c - Eps_d_c) * 9.81) / ((2 * Ny_b) * 3.6)    'Fabbisogno frenante specifico

        ' Example: P = 630, L_c = 6 (Fa_b 0.5 times h 12) and Qr_c = 0.01 give Fm_c = 630 × 6 × 2
        ' × 0.01 = 75.6.
        Dim Fm_c As Object = (elemento.P * L_c * 2) * Qr_c
        ' Half of Fm_c times the daily trips, divided by 1,000,000. Continuing the example with
        ' Nc_c = 200: 37.8 × 200 / 1e6 = 0.00756.
        Dim Ec_c As Object = ((Fm_c / 2) * Nc_c) / 1000000

        '(Potenza x corsa media x 2 = carico medio alla massima portata) * 0.5[mtà capienza ][calcolo approx.]* fabbisogno frenante specifico

        'CALCOLO NR CORSE
        'Nc_c = calcolato all'init

        'CALCOLO FABBISOGNO MEDIO GIORNALIERO PER TUTTI GLI ASCENSORI
        Dim Fr_c As Object = Fu_b + Ful_a 'Fabbisogno medio giornaliero

        'CALCOLO FABBISOGNO SEGNALETICA
        Dim Fsu_a As Object = IIf(elemento.SpegimentoIlluminazioneInSosta, 0.1, 1) * Fsu_b 'Fabbisogno della segnalatica in sosta e in movimento

        ' A single lift uses factor 1. A group of more than one uses 0.85 with collective control
        ' and 1.15 without, and only the travel energy Ec_c is scaled by it.
        Dim M_a As Double = 1.0
        If elemento.Nasc > 1 Then
            If elemento.ManovraCollettiva Then
                M_a = 0.85
            Else
                M_a = 1.15
            End If
        End If
        ' The daily total is multiplied by the number of lifts. Example: 2 lifts with collective
        ' control give 2 × (0.85 × Ec_c + Fr_c + Fsu_a).
        Dim Amu_e As Object = elemento.Nasc * ((M_a * Ec_c) + Fr_c + Fsu_a)


        ' Keys follow E_RIGA_TABELLA order. Keys 0 to 7 are stored unscaled, and key 6 holds Fm_c,
        ' shown on the Fabb_medio row. Keys 8 to 11 are multiplied by 3.6 and coeff_Um.
        DatiTrasporto(0) = L_c
        DatiTrasporto(1) = F_b
        DatiTrasporto(2) = Mv_c
        DatiTrasporto(3) = Cb_c
        DatiTrasporto(4) = Eps_a_c
        DatiTrasporto(5) = Eps_d_c
        DatiTrasporto(6) = Fm_c
        DatiTrasporto(7) = Nc_c
        DatiTrasporto(8) = Ec_c * 3.6 * coeff_Um
        DatiTrasporto(9) = Fr_c * 3.6 * coeff_Um
        DatiTrasporto(10) = Fsu_a * 3.6 * coeff_Um
        DatiTrasporto(11) = Amu_e * 3.6 * coeff_Um

    End Sub
    ''' <summary>
    ''' Follows the lift formulas with three differences: the trip count is Cd_input, the average
    ''' load is the constant 0.25, and the group size is Nmont. Keys 8 to 11 are multiplied by
    ''' coeff_Um only, without the 3.6 factor used for lifts.
    ''' </summary>
    Private Sub CalcolaDatiTrasporto(elemento As MontaCarico)
        On Error Resume Next

        Dim Z_c As Single = elemento.Cd_input

        Dim FcFoFH_b As Object = String.Format("{0}.{1}", (elemento.DestinazioneUso + 1).ToString(), (elemento.N_stop + 1).ToString())
        Dim Fa_b As Object = MontaCarico.GetFrazioneCorsa(FcFoFH_b)

        Dim P_c As Object = IIf(elemento.Tipologia = 0, 0, elemento.P)  'potenza dell'ascensore
        Dim F_b As Object = IIf(elemento.Tipologia = 0, 1, IIf(elemento.PresenzaMassaBilanciamento = MontaCarico.E_MASSA_BILANCIAMENTO_MONTACARICO.SENZA_MASSA, 0, 0.3))  'frazione di massa in bilanciamento
        Dim CmC_b As Object = MontaCarico.GetClassificazionePerPortata(elemento.P)
        ' This constant replaces the table-looked-up average load used for lifts, and it is stored
        ' under key 2 for display.
        Dim pmuh_c As Object = 0.25 'peso medio unità di trasporto
        Dim Cb_c As Single = MontaCarico.GetCoeffBilanciamento(elemento.Tipologia) 'coefficiente di bilanciamento
        Dim Eps_a_c As Single = MontaCarico.GetCoeffRecuperoSalita(elemento.Tipologia) 'coefficiente di recupero energetico in salita
        Dim Eps_d_c As Single = MontaCarico.GetCoeffRecuperoDiscesa(elemento.Tipologia) 'coefficiente di recupero energetico in discesa
        Dim StS_b As Object = IIf(elemento.PresenzaInverter, 1, 2) 'condizione di targa dell'ascensore
        Dim CmV_b As Object = MontaCarico.GetClassificazionePerVelocita(elemento.DestinazioneUso)
        Dim FiEldAFICdAFSS_b As Object = String.Format("{0}.{1}.{2}.{3}", (elemento.Tipologia + 1).ToString(), (elemento.PresenzaArgano + 1).ToString(), StS_b.ToString(), CmV_b.ToString())
        Dim Ny_b As Object = MontaCarico.GetEffGlobale(FiEldAFICdAFSS_b) 'coefficiente di efficienza energetica globale
        Dim Fu_b As Object = MontaCarico.GetFabbQuadro(elemento.TipologiaComando)  'valore unitario del fabbiosogno quadro
        Dim CmV_lc As Object = String.Format("{0}.{1}.{2}", (CmC_b.ToString()), (CmV_b.ToString()), (StS_b.ToString()))
        Dim Ful_a As Object = MontaCarico.GetFabbEnQuadro(CmV_lc) 'valore unitario del fabbiosogno elettrico dei servizi
        Dim Fsu_b As Single = MontaCarico.GetFabbEnSegnalazione(elemento.TipologiaIlluminazione) 'valore unitario del fabbisogno di energia di illuminazione 

        'CALCOLO CORSA MEDIA
        Dim L_c As Object = (Fa_b * elemento.h)                               'Corsa media in metri

        'CALCOLO CARICO MEDIO
        Dim Qr_c As Object = ((1 - F_b + (pmuh_c - Cb_c)) * (Eps_a_c - Eps_d_c) * 9.81) / ((2 * Ny_b) * 3.6)    'Fabbisogno frenante specifico
        Dim Fm_c As Object = (elemento.P * L_c * 2) * Qr_c
        Dim Ec_c As Object = ((Fm_c / 2) * Z_c) / 1000000

        '(Potenza x corsa media x 2 = carico medio alla massima portata) * 0.5[mtà capienza ][calcolo approx.]* fabbisogno frenante specifico

        'CALCOLO FABBISOGNO MEDIO GIORNALIERO PER TUTTI GLI ASCENSORI
        Dim Fr_c As Object = Fu_b + Ful_a 'Fabbisogno medio giornaliero

        'CALCOLO FABBISOGNO SEGNALETICA
        Dim Fsu_a As Object = IIf(elemento.SpegimentoIlluminazioneInSosta, 0.1, 1) * Fsu_b 'Fabbisogno della segnalatica in sosta e in movimento

        Dim M_a As Double = 1.0
        If elemento.Nmont > 1 Then
            If elemento.ManovraCollettiva Then
                M_a = 0.85
            Else
                M_a = 1.15
            End If
        End If
        Dim Amu_e As Object = elemento.Nmont * ((M_a * Ec_c) + Fr_c + Fsu_a)


        DatiTrasporto(0) = L_c
        DatiTrasporto(1) = F_b
        DatiTrasporto(2) = pmuh_c
        DatiTrasporto(3) = Cb_c
        DatiTrasporto(4) = Eps_a_c
        DatiTrasporto(5) = Eps_d_c
        DatiTrasporto(6) = Fm_c
        DatiTrasporto(7) = Z_c
        DatiTrasporto(8) = Ec_c * coeff_Um
        DatiTrasporto(9) = Fr_c * coeff_Um
        DatiTrasporto(10) = Fsu_a * coeff_Um
        DatiTrasporto(11) = Amu_e * coeff_Um


    End Sub
    ''' <summary>
    ''' Computes escalator or moving-walkway energy. It derives a class code, reads the power and
    ''' height bounds at that class and at the next one, and gets the installed power from
    ''' PotenzaImpianto. It then adds standby, start-up, low-speed, running and lifting components
    ''' plus E_altri_d.
    ''' </summary>
    Private Sub CalcolaDatiTrasporto(elemento As ScalaMobile)
        On Error Resume Next

        Dim rHoa_c As Object = 9.81     'accelerazione di gravità
        Dim ss_a As Object = 0.2        'passo dei gradini (0.2, 0.4)
        Dim pm_u As Object = 0.3        'peso medio dell'utente su un gradino [kg/gradino] 
        Dim m_u As Object = 75          'massa media dell'utente in kg
        Dim Em_b As Object = 0.75       'efficienza meccanica/frenante
        Dim d_b As Object = 0.05        'differenza de livello tra estremi ("d in metri")
        Dim Nc_c As Single = ScalaMobile.GetNumCorse(elemento.DestinazioneUso)

        Dim Ctp_b As Single = ScalaMobile.CodificaPerClasIIFInf(elemento.Tipologia, elemento.h, elemento.l)
        ' The upper interpolation bound is read at the next class. Example: class 3 reads its
        ' lower bounds at 3 and its upper bounds at 4.
        Dim Ctp_b_Inf1 As Object = Ctp_b + 1
        Dim Pb6_a As Single = ScalaMobile.PotenzaPiuBassaPerInterpolazione(elemento.Tipologia, Ctp_b)
        Dim Pa6_a As Single = ScalaMobile.PotenzaPiuAltaPerInterpolazione(elemento.Tipologia, Ctp_b_Inf1)
        Dim Ab4_b As Single = ScalaMobile.AltezzaPiuBassaPerInterpolazione(elemento.Tipologia, Ctp_b)
        Dim Aa4_b As Single = ScalaMobile.AltezzaPiuAltaPerInterpolazione(elemento.Tipologia, Ctp_b_Inf1)

        Dim Pg_a_codice As Single = ScalaMobile.PotenzaImpianto(elemento.Tipologia, elemento.h, elemento.l, elemento.Vintorno05, elemento.Wcsc, Pb6_a _
                                                                , Pa6_a, Ab4_b, Aa4_b)

        ' These are stored before the energy terms so the inputs block can show the bounds (keys
        ' 17 to 20) and the installed power (key 21).
        DatiTrasporto(17) = Pb6_a
        DatiTrasporto(18) = Pa6_a
        DatiTrasporto(19) = Ab4_b
        DatiTrasporto(20) = Aa4_b

        DatiTrasporto(21) = Pg_a_codice

        DatiTrasporto(7) = Nc_c

        ' Example: h = 5 gives v10_a = 0.2 × 5 = 1.0. With tBvd 2, tAvd 3 and Pg 8, Bda_c = 8 and
        ' Fa_c = 24.
        Dim v10_a As Object = (ss_a * elemento.h)
        Dim y8_a As Object = (elemento.tAutod * pm_u)
        Dim Bda_c As Object = ((elemento.tBvd * Pg_a_codice) / 2)
        Dim Fa_c As Object = (elemento.tAvd * Pg_a_codice)

        ' Daily trips × 75 kg × 9.81. Example: Nc_c = 1000 gives 735,750.
        Dim ggS_a As Single = (Nc_c * m_u * rHoa_c)
        Dim IIFll_b As Object = IIf((Nc_c > 10000) = 0, 0, 0.5)

        ' For an escalator or an inclined walkway, running upward uses h × (1 + d/tan α) divided
        ' by the efficiency. Running downward multiplies by the efficiency and by IIFll_b with (-1 +
        ' d/tan α). That gives zero up to 10,000 trips and a negative value above, whenever the
        ' slope exceeds about 3°. Other types use the width l and the level difference d instead.
        ' alfa is in degrees and is turned into radians, and dividing by 3.6E+06 turns joules into
        ' kWh. Example: ggS_a = 735,750, h = 5, α = 30° gives 735,750 × 5 × 1.0866 / 0.75 /
        ' 3.6E+06 ≈ 1.48.
        Dim v4_a_Grad As Object = IIf((elemento.Tipologia = ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE) Or (elemento.Tipologia = ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_INCLINATO), IIf(elemento.TipoFunzionamento = ScalaMobile.E_TIPO_FUNZIONAMENTO_SCALAMOBILE.IN_SALITA, (((ggS_a * elemento.h) * (1 + (d_b / Math.Tan(elemento.alfa * Math.PI / 180)))) / Em_b) / 3.6E+06, ((((ggS_a * elemento.h) * Em_b) * IIFll_b) * (-1 + (d_b / Math.Tan(elemento.alfa * Math.PI / 180)))) / 3.6E+06), ((((ggS_a * elemento.l) * d_b) / Em_b) / 3.6E+06))

        ' The daily total adds the five components and E_altri_d. It is stored under key 11, so it
        ' shows on the Fabb_energetico row.
        Dim Ba_c As Object = (v10_a + y8_a + Bda_c + Fa_c + v4_a_Grad + elemento.E_altri_d)
        'energia annua dai dati acquisiti

        DatiTrasporto(12) = v10_a * coeff_Um
        ' Keys 12 to 16 hold the components and key 11 holds the total. All of them are scaled by
        ' coeff_Um, while the inputs under keys 7 and 17 to 21 are stored unscaled.
        DatiTrasporto(13) = y8_a * coeff_Um

        DatiTrasporto(14) = Bda_c * coeff_Um
        DatiTrasporto(15) = Fa_c * coeff_Um
        DatiTrasporto(16) = v4_a_Grad * coeff_Um
        DatiTrasporto(11) = Ba_c * coeff_Um
    End Sub

End Class
