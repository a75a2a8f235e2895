' Builds a Word report of monthly electricity needs for lighting and for lifts, goods lifts and
' escalators, and saves it as a .doc file. CreazioneTabelle is the single entry point: it runs the
' table builders in a fixed order and then calls salva. Each builder loads one row of data into
' the inherited Testo_Riga, Valore and Testo_Um fields through a Riga_ method, then writes it with
' Tabella_Riga_illuminazione or Riga_Trasporto. Per-table sums collect in TotaliMese, while
' TotaleParassita, TotaleInterna and TotaleEsterna carry category totals to the final lighting
' summary. Transport figures are computed per device into DatiTrasporto before its rows are
' printed.
Imports System.Drawing
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Termolog.Strumenti

''' <summary>
''' Everything is appended to one shared Word table. Rows therefore appear in the order the builder
''' methods run, and the base class supplies the per-row buffers that each row writer reads.
''' </summary>
Public Class clStampa_Illuminazione_sf
    Inherits clGriglia_Base

    ''' <summary>
    ''' Column positions from 1 to 18: a leading spacer, the label, a spacer, the unit, the twelve
    ''' months at 5 to 16, a spacer and the total. Its values are passed as column indexes to
    ''' Grid_Cella_RigaSottoNera.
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
    ''' Picks the caption of the first header cell: blank for NESSUNO, "Locale" for per-room tables
    ''' and "Zona" for per-zone tables.
    ''' </summary>
    Private Enum E_ILL_ZONA_LOCALE
        NESSUNO = 0
        ZONA = 1
        LOCALE = 2
    End Enum
    ''' <summary>
    ''' Each value doubles as the Integer key into DatiTrasporto, so Riga_Trasporto(cosa) reads
    ''' DatiTrasporto(cosa). ResetAscensore seeds keys 0 to 21 to match these 22 values, and any new
    ''' member needs a matching key there.
    ''' </summary>
    Private Enum E_RIGA_TABELLA
        Corsa_media = 0 'Immissione manuale
        Frazione_bilanciata = 1 'Immissione manuale
        Carico_medio = 2 'Calcolata
        Coeff_bilanciamento = 3 'Tabella D.26 CTI R10 Parte 4^
        Coeff_recupero_salita = 4 'Tabella D.24 CTI R10 Parte 4^
        Coeff_recupero_disceca = 5 'Tabella D.24 CTI R10 Parte 4^
        Fabb_medio = 6 'Calcolata
        Nr_corse = 7 'Tabella D.25 CTI R10 Parte 4^
        Fabb_movimento = 8 'Calcolata
        Fabb_apparecchiature = 9 'Calcolata
        Fabb_illuminazione = 10 'Calcolata
        Fabb_energetico = 11 'Calcolata
        Fabb_attesa = 12 'Calcolata
        Fabb_avvio = 13 'Calcolata
        Fabb_bassaV = 14 'Calcolata
        Fabb_noCarico = 15 'Calcolata
        Fabb_carico = 16 'Calcolata
        Potenza_bassa = 17 'Tabella D.29 CTI R10 Parte 4^
        Potenza_alta = 18 'Tabella D.29 CTI R10 Parte 4^
        Altezza_bassa = 19 'Tabella D.29 CTI R10 Parte 4^
        Altezza_alta = 20 'Tabella D.29 CTI R10 Parte 4^
        Potenza_noCarico = 21 'Immissione manuale
    End Enum
    ''' <summary>
    ''' qualeTabella holds one of these values. Only the first three (parasitic, interior, exterior)
    ''' have a category accumulator that Riga_Totali_illuminazione feeds; the other values add to
    ''' none.
    ''' </summary>
    Public Enum E_TABELLA
        Fabbisogno_Energia_elettrica_parassita = 0
        Fabbisogno_Energia_elettrica_interna
        Fabbisogno_Energia_elettrica_esterna
        Fabbisogno_Energia_elettrica_illuminazione
        Fabbisogno_Energia_elettrica_ascensori
        Fabbisogno_Energia_elettrica_montacarichi
        Fabbisogno_Energia_elettrica_scalemobili
    End Enum

    ''' <summary>
    ''' Taken from istanzaILL in the constructor. It stays Nothing when the constructor returns
    ''' early.
    ''' </summary>
    Private ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' Twelve months, index 0 = January. Holds the running sum of the table being built, and is
    ''' cleared at the start of each zone, unit or summary table.
    ''' </summary>
    Private TotaliMese() As Double = New Double(11) {}
    ''' <summary>
    ''' TotaleParassita, TotaleInterna and TotaleEsterna gather the TOTALE rows of every table in
    ''' their category. Tabella_EnergiaIlluminazione then prints them as the rows of the final
    ''' summary.
    ''' </summary>
    Private TotaleParassita() As Double = New Double(11) {}
    Private TotaleInterna() As Double = New Double(11) {}
    Private TotaleEsterna() As Double = New Double(11) {}

    ''' <summary>
    ''' Holds the figures computed for the current lift, goods lift or escalator, keyed by
    ''' E_RIGA_TABELLA value. It is zeroed and refilled for every device before its rows are
    ''' written.
    ''' </summary>
    Private DatiTrasporto As Dictionary(Of Integer, Double)
    ''' <summary>
    ''' Must be set before each Tabella_ call, because Riga_Totali_illuminazione reads it to choose
    ''' which category array receives the table's totals.
    ''' </summary>
    Private qualeTabella As E_TABELLA

    ''' <summary>
    ''' The document, its section and its table exist only when the constructor reaches the end.
    ''' Every row writer appends to the shared table.
    ''' </summary>
    Private document As WordDocument
    Private section As IWSection
    Private table As IWTable
    ''' <summary>
    ''' The last row added. Each row writer replaces it with a new row and then fills it cell by
    ''' cell.
    ''' </summary>
    Private row As WTableRow
    ''' <summary>
    ''' Replaced with an empty dictionary at the start of the lighting section and again at the
    ''' start of the transport section. stampaLegenda prints it at the end of each section, only
    ''' when it is not empty.
    ''' </summary>
    Private dictLegenda As Dictionary(Of String, String)

    ''' <summary>
    ''' The font size passed to every cell written in this report.
    ''' </summary>
    Const dimensioneFont As Single = 5

    ''' <summary>
    ''' Sets up the base class with the building, project, temp folder, grid and optional progress
    ''' bar, and then prepares an empty Word document holding one section and one table.
    ''' </summary>
    Public Sub New(_Edificio As Archivi.Edificio.Edificio, _progettoCorrente As Archivi.clProgetto, _folderTemp As String, _Grid As Syncfusion.Windows.Forms.Grid.GridControl, Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress)
        ' Matches the 18 positions of E_COLONNA.
        nColonne = 18
        ' Without lighting input or zones, the method returns before the document is created.
        ' salva then returns without writing a file.
        If istanzaILL Is Nothing OrElse istanzaILL.ZoneRiscaldate Is Nothing Then Return

        ZoneRiscaldate = istanzaILL.ZoneRiscaldate

        ' A single section with a single table is created here. All titles, blank lines and data
        ' rows later go into this one table.
        document = New WordDocument()
        section = document.AddSection()
        table = section.AddTable()
        ' Gives every cell 2 points of padding on the left and the right.
        table.TableFormat.Paddings.Left = 2
        table.TableFormat.Paddings.Right = 2
    End Sub

    ''' <summary>
    ''' Zeroes the 12 monthly sums. Each table calls it first, so the TOTALE row covers only the
    ''' rows of that table.
    ''' </summary>
    Private Sub ResetTotaliMese()
        On Error Resume Next

        Array.Clear(TotaliMese, 0, 12)
    End Sub
    ''' <summary>
    ''' Clears the three category accumulators. It runs once at the start of the lighting section,
    ''' so the summary covers only the tables of this run.
    ''' </summary>
    Private Sub ResetTotaliIlluminazione()
        On Error Resume Next

        Array.Clear(TotaleParassita, 0, 12)
        Array.Clear(TotaleInterna, 0, 12)
        Array.Clear(TotaleEsterna, 0, 12)
    End Sub

    ''' <summary>
    ''' Makes sure keys 0 to 21 exist and hold 0. Riga_Trasporto can then index any E_RIGA_TABELLA
    ''' value without a missing key. Keys that a CalcolaDatiTrasporto overload never sets also print
    ''' as 0 rather than as a previous device's value.
    ''' </summary>
    Private Sub ResetAscensore()
        On Error Resume Next

        If DatiTrasporto Is Nothing Then
            DatiTrasporto = New Dictionary(Of Integer, Double)
        End If

        ' For each key, an existing key is overwritten and a missing one is added. The first call
        ' therefore creates the dictionary's entries, and later calls only reset them.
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
    ''' Left empty. Widths are passed instead to each scriviCella call (40 for labels, 25 for units,
    ''' 30 for months, 45 for transport labels).
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()

    End Sub

    ''' <summary>
    ''' Writes the lighting section and then the transport section, each only when the project has
    ''' the matching system, and saves the document to nomeFile. Inside the sections, an error in
    ''' one statement moves on to the next.
    ''' </summary>
    Public Overloads Sub CreazioneTabelle(nomeFile As String)
        On Error Resume Next

        ' Skips the whole lighting section when the project is flagged as having no lighting
        ' system.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            dictLegenda = New Dictionary(Of String, String)

            ' Clears the category totals before any lighting table runs. The parasitic, interior
            ' and exterior tables must all come before Tabella_EnergiaIlluminazione, which reads
            ' those totals.
            ResetTotaliIlluminazione()
            aggiungiTitoloVerde(My.Resources.FABBISOGNO_DI_ENERGIA_PER_ILLU)
            rigaVuota()
            aggiungiTitoloCommento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC1)
            ' Set before the table so that its TOTALE rows go into TotaleParassita. Interior and
            ' exterior follow the same pattern.
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_parassita
            Tabella_EnergiaParassita()
            'Illuminazione Interna
            rigaVuota()
            rigaVuota()
            aggiungiTitoloCommento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC2)
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_interna
            Tabella_EnergiaInterna()
            rigaVuota()
            ' Exterior lighting is built only when the project asks for it. Otherwise
            ' TotaleEsterna stays at zero, and the summary also leaves out that row under the same
            ' flag.
            If progettoCorrente.Ill_boolValutaIlluminazioneEsterna Then
                'Illuminazione esterna
                rigaVuota()
                aggiungiTitoloCommento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC3)
                qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_esterna
                Tabella_EnergiaEsterna()
                rigaVuota()
            End If
            rigaVuota()

            'Illuminazione
            aggiungiTitoloCommento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC4)
            ' The summary table must come last in the lighting section, because it prints the
            ' category totals gathered by the three tables above.
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_illuminazione
            Tabella_EnergiaIlluminazione()
            stampaLegenda()
        End If

        ' The transport section is written for lifts, goods lifts and escalators in that order,
        ' unless the project is flagged as having no transport system.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            ' A fresh dictionary, so this section's legend does not repeat entries from the
            ' lighting section.
            dictLegenda = New Dictionary(Of String, String)

            aggiungiTitoloVerde(My.Resources.FABBISOGNO_DI_ENERGIA_PER_TRAS)

            'Ascensore
            rigaVuota()
            aggiungiTitoloCommento(My.Resources.FABBISOGNO_DI_ENERGIA_PER_ASCE)
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_ascensori
            Tabella_EnergiaAscensori()
            'Montacarichi
            rigaVuota()
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_montacarichi
            Tabella_EnergiaMontaCarichi()
            'Scale mobili
            rigaVuota()
            qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_scalemobili
            Tabella_EnergiaScaleMobili()
            rigaVuota()

            stampaLegenda()
        End If

        ' Turns error skipping off, so a failure while saving reaches the caller instead of
        ' passing silently.
        On Error GoTo 0
        ' Must be the last call, since salva closes the document.
        salva(nomeFile)
    End Sub

    ''' <summary>
    ''' Writes one table per heated zone, titled with the zone's property unit name and the zone
    ''' description, for example "Unit 1 - Ground floor". It has one row per room of parasitic
    ''' lighting energy and a TOTALE row.
    ''' </summary>
    Private Sub Tabella_EnergiaParassita()
        On Error Resume Next

        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            ' Each zone's TOTALE starts from zero.
            ResetTotaliMese()

            ' The unit is looked up by the zone's GUID_UI.
            TitoloTabella(Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione)

            rigaVuotaPiccola()
            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.LOCALE)
            For Each locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                ' Each Riga_ method fills the row buffers and adds to TotaliMese.
                ' Tabella_Riga_illuminazione must then follow at once to write the row, before the
                ' next room overwrites the buffers.
                Riga_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_LOCALE(locale)
                Tabella_Riga_illuminazione()
            Next

            ' Copies the zone sum into the row and adds it to the category chosen by qualeTabella.
            ' For example, rooms of 1.5 and 2.5 in January give 4.0, and a second zone of 3.0
            ' raises TotaleParassita(0) to 7.0.
            Riga_Totali_illuminazione()
            ' True is passed for the bold flag, but the row writer does not use that parameter.
            Tabella_Riga_illuminazione(True)

            rigaVuota()
        Next
    End Sub
    ''' <summary>
    ''' Same layout as the parasitic table, using each room's interior lighting values, with only
    ''' the zone description as the title.
    ''' </summary>
    Private Sub Tabella_EnergiaInterna()
        On Error Resume Next

        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            ResetTotaliMese()

            TitoloTabella(ZR.Descrizione)

            rigaVuotaPiccola()
            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.LOCALE)
            For Each locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_LOCALE(locale)
                Tabella_Riga_illuminazione()
            Next

            Riga_Totali_illuminazione()
            Tabella_Riga_illuminazione(True)

            rigaVuota()
        Next
    End Sub

    ''' <summary>
    ''' Exterior lighting is recorded per zone rather than per room. Tables are therefore grouped by
    ''' property unit, with one row per zone of that unit.
    ''' </summary>
    Private Sub Tabella_EnergiaEsterna()
        On Error Resume Next
        For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
            ResetTotaliMese()

            TitoloTabella(UI.Nome)

            rigaVuotaPiccola()
            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.ZONA)
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                ' Compares object references, so a zone is listed only under the exact unit object
                ' that GetUnitàImmobiliare returns for its GUID_UI.
                If Edificio.GetUnitàImmobiliare(ZR.GUID_UI) IsNot UI Then Continue For
                Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_ESTERNA(ZR)
                Tabella_Riga_illuminazione()
            Next

            Riga_Totali_illuminazione()
            Tabella_Riga_illuminazione(True)

            rigaVuota()
        Next
    End Sub

    ''' <summary>
    ''' Prints one row per category from the accumulated totals and a grand TOTALE row. For example,
    ''' 7.0 parasitic plus 20.0 interior in January gives a TOTALE of 27.0.
    ''' </summary>
    Private Sub Tabella_EnergiaIlluminazione()
        On Error Resume Next

        ' The summary rows add themselves to TotaliMese, so the monthly sum must start at zero.
        ResetTotaliMese()

        ' NESSUNO leaves the first header cell blank, since the rows here are categories rather
        ' than rooms or zones.
        Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.NESSUNO)
        Riga_Illuminazione_FABBISOGNO_TOTALE(E_TABELLA.Fabbisogno_Energia_elettrica_parassita)
        Tabella_Riga_illuminazione()
        Riga_Illuminazione_FABBISOGNO_TOTALE(E_TABELLA.Fabbisogno_Energia_elettrica_interna)
        Tabella_Riga_illuminazione()
        ' Uses the same flag as CreazioneTabelle, so the exterior row appears exactly when its
        ' tables were built.
        If progettoCorrente.Ill_boolValutaIlluminazioneEsterna Then
            Riga_Illuminazione_FABBISOGNO_TOTALE(E_TABELLA.Fabbisogno_Energia_elettrica_esterna)
            Tabella_Riga_illuminazione()
        End If

        ' At this point qualeTabella holds the illumination value, which has no accumulator. The
        ' grand total is therefore printed without being added back into any category.
        Riga_Totali_illuminazione()
        Tabella_Riga_illuminazione(True)

        rigaVuota()
    End Sub

    ''' <summary>
    ''' For each lift: zero the figures, compute them, write the input rows, the daily energy rows,
    ''' and then a monthly row from the lift's Fabb values.
    ''' </summary>
    Private Sub Tabella_EnergiaAscensori()
        On Error Resume Next

        For Each LalScale As Archivi.Ascensore In Edificio.Trasporto_Ascensori

            ' The reset must come before the calculation. The calculation fills keys 0 to 11, and
            ' the reset keeps the unused keys at 0.
            ResetAscensore()
            CalcolaDatiTrasporto(LalScale)

            TitoloTabella(LalScale.Nome)

            rigaVuotaPiccola()
            Riga_Intestazioni_Colonne_Trasporto()
            ' Each row prints one DatiTrasporto value next to its label and unit. The order of
            ' these calls is the order of the rows.
            Riga_Trasporto(E_RIGA_TABELLA.Corsa_media)
            Riga_Trasporto(E_RIGA_TABELLA.Frazione_bilanciata)
            Riga_Trasporto(E_RIGA_TABELLA.Carico_medio)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_bilanciamento)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_recupero_salita)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_recupero_disceca)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_medio)
            Riga_Trasporto(E_RIGA_TABELLA.Nr_corse)

            rigaVuota()
            ' The three columns passed here (label, unit, January) are the positions where the
            ' transport rows below carry content.
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Cosa)
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Um)
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Gen)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_movimento)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_apparecchiature)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_illuminazione)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_energetico)

            rigaVuota()
            ' The monthly row reuses the lighting header and row writer, so it follows the
            ' 12-month layout rather than the single-value transport layout.
            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.NESSUNO)
            Riga_Trasporto_FABBISOGNO_TOTALE(LalScale)
            Tabella_Riga_illuminazione()

            rigaVuota()
        Next
    End Sub
    ''' <summary>
    ''' Same sequence as the lifts, with the goods-lift overloads of CalcolaDatiTrasporto and
    ''' Riga_Trasporto_FABBISOGNO_TOTALE.
    ''' </summary>
    Private Sub Tabella_EnergiaMontaCarichi()
        On Error Resume Next

        For Each LalScale As Archivi.MontaCarico In Edificio.Trasporto_MontaCarichi

            ResetAscensore()
            CalcolaDatiTrasporto(LalScale)

            TitoloTabella(LalScale.Nome)

            rigaVuotaPiccola()
            Riga_Intestazioni_Colonne_Trasporto()
            Riga_Trasporto(E_RIGA_TABELLA.Corsa_media)
            Riga_Trasporto(E_RIGA_TABELLA.Frazione_bilanciata)
            Riga_Trasporto(E_RIGA_TABELLA.Carico_medio)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_bilanciamento)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_recupero_salita)
            Riga_Trasporto(E_RIGA_TABELLA.Coeff_recupero_disceca)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_medio)
            Riga_Trasporto(E_RIGA_TABELLA.Nr_corse)

            rigaVuota()
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Cosa)
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Um)
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Gen)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_movimento)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_apparecchiature)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_illuminazione)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_energetico)

            rigaVuota()
            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.NESSUNO)
            Riga_Trasporto_FABBISOGNO_TOTALE(LalScale)
            Tabella_Riga_illuminazione()

            rigaVuota()
        Next
    End Sub
    ''' <summary>
    ''' Escalators print a different set of rows: the interpolation bounds, the no-load power and
    ''' the number of runs, then the daily terms from standby to loaded operation, and the daily
    ''' total.
    ''' </summary>
    Private Sub Tabella_EnergiaScaleMobili()
        On Error Resume Next

        For Each LalScale As Archivi.ScalaMobile In Edificio.Trasporto_ScaleMobili

            ResetAscensore()
            CalcolaDatiTrasporto(LalScale)

            TitoloTabella(LalScale.Nome)

            rigaVuotaPiccola()
            Riga_Intestazioni_Colonne_Trasporto()
            Riga_Trasporto(E_RIGA_TABELLA.Potenza_bassa)
            Riga_Trasporto(E_RIGA_TABELLA.Potenza_alta)
            Riga_Trasporto(E_RIGA_TABELLA.Altezza_bassa)
            Riga_Trasporto(E_RIGA_TABELLA.Altezza_alta)
            Riga_Trasporto(E_RIGA_TABELLA.Potenza_noCarico)
            Riga_Trasporto(E_RIGA_TABELLA.Nr_corse)

            rigaVuota()
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Cosa)
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Um)
            Grid_Cella_RigaSottoNera(nRiga, E_COLONNA.Gen)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_attesa)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_avvio)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_bassaV)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_noCarico)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_carico)
            Riga_Trasporto(E_RIGA_TABELLA.Fabb_energetico)

            rigaVuota()
            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.NESSUNO)
            Riga_Trasporto_FABBISOGNO_TOTALE(LalScale)
            Tabella_Riga_illuminazione()

            rigaVuota()
        Next
    End Sub

    ''' <summary>
    ''' Adds a grey header row. Its cells follow the data row layout: first cell 40 wide, two empty
    ''' cells, unit 25, twelve month cells 30, two empty cells, total 40.
    ''' </summary>
    Private Sub Riga_Intestazioni_Colonne_Illuminazione(cosa As E_ILL_ZONA_LOCALE)
        On Error Resume Next

        ' Every row in this report has an exact height of 8, so longer text does not make the row
        ' grow.
        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8

        Select Case cosa
            Case E_ILL_ZONA_LOCALE.NESSUNO
                ' All three cases write a cell with the same width and colour, and differ only in
                ' the caption.
                GestoreSyncfusion.scriviCella(row, "", dimensioneFont, 40, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Cosa/locale
            Case E_ILL_ZONA_LOCALE.LOCALE
                GestoreSyncfusion.scriviCella(row, "Locale", dimensioneFont, 40, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Cosa/locale
            Case E_ILL_ZONA_LOCALE.ZONA
                GestoreSyncfusion.scriviCella(row, "Zona", dimensioneFont, 40, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Cosa/locale
        End Select
        ' The two empty cells here and before TOTALI match the two empty cells that
        ' Tabella_Riga_illuminazione writes, which keeps the columns aligned.
        GestoreSyncfusion.scriviCellaVuota(row, 2)
        GestoreSyncfusion.scriviCella(row, "Um", dimensioneFont, 25, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Um
        GestoreSyncfusion.scriviCella(row, "GEN", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "FEB", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "MAR", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "APR", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "MAG", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "GIU", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "LUG", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "AGO", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "SET", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "OTT", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "NOV", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCella(row, "DIC", dimensioneFont, 30, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese
        GestoreSyncfusion.scriviCellaVuota(row, 2)
        GestoreSyncfusion.scriviCella(row, "TOTALI", dimensioneFont, 40, Color.FromArgb(213, 213, 213), DLS.HorizontalAlignment.Center) 'Intestazioni Mese

    End Sub

    ''' <summary>
    ''' Writes one data row from the buffers that the last Riga_ method filled: Testo_Riga as the
    ''' label, Testo_Um as the unit, Valore(0) to Valore(11) as the months and ValoreStagionale as
    ''' the last cell.
    ''' </summary>
    Private Sub Tabella_Riga_illuminazione(Optional ByVal grassetto As Boolean = False)
        On Error Resume Next

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8

        GestoreSyncfusion.scriviCella(row, Testo_Riga, dimensioneFont, 40, Nothing, DLS.HorizontalAlignment.Left) 'Cosa/locale
        GestoreSyncfusion.scriviCellaVuota(row, 2)
        GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center) 'Um

        Dim i As Integer = 0
        ' Twelve passes, i = 0 to 11, one per month, in January-to-December order.
        While i <= 11
            Dim MeseCorrente As Integer = i + 5
            ' "N2" uses the current culture's separators and two decimals, so 1234.5 prints as
            ' 1,234.50 under an English culture.
            GestoreSyncfusion.scriviCella(row, Valore(i).ToString("N2"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            i += 1
        End While
        GestoreSyncfusion.scriviCellaVuota(row, 2)
        ' ValoreStagionale is read as it stands. None of the Riga_ methods in this class assign
        ' it.
        GestoreSyncfusion.scriviCella(row, ValoreStagionale.ToString("N2"), dimensioneFont, 40, Nothing, DLS.HorizontalAlignment.Right) 'Valori Stagionale
    End Sub

    '******** ILLUMINAZIONE ********
    'Parassita
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_LOCALE(locale As Archivi.Edificio.clLocale_11300)
        On Error Resume Next

        Testo_Riga = locale.Descrizione
        For mese As Integer = 0 To 11
            'Spostendo qui le tre colonne invece di valorizzarle successivamente
            'elimino il problema della concatenazione delle stesse su più locali

            Dim valoreMese = locale.outILL.Qill_int_p(mese) * coeff_Um
            Valore(mese) = valoreMese
            ' Assigning Valore and adding to TotaliMese in the same loop keeps each row's figures
            ' separate while the zone sum grows.
            TotaliMese(mese) += valoreMese
        Next
    End Sub
    'Interna
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_LOCALE(locale As Archivi.Edificio.clLocale_11300)
        On Error Resume Next

        Testo_Riga = locale.Descrizione
        For mese As Integer = 0 To 11
            'Spostendo qui le tre colonne invece di valorizzarle successivamente
            'elimino il problema della concatenazione delle stesse su più locali

            Dim valoreMese = locale.outILL.Qill_int_m(mese) * coeff_Um
            Valore(mese) = valoreMese
            TotaliMese(mese) += valoreMese
        Next
    End Sub
    'Esterna
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_ESTERNA(ZR As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        Testo_Riga = ZR.Descrizione
        For mese As Integer = 0 To 11
            'Spostendo qui le tre colonne invece di valorizzarle successivamente
            'elimino il problema della concatenazione delle stesse su più locali

            Dim valoreMese = ZR.outILL.Qill_est_m(mese) * coeff_Um
            Valore(mese) = valoreMese
            TotaliMese(mese) += valoreMese
        Next
    End Sub

    ''' <summary>
    ''' Turns the current table's monthly sum into the TOTALE row and adds it to the category named
    ''' by qualeTabella.
    ''' </summary>
    Private Sub Riga_Totali_illuminazione()
        On Error Resume Next

        Testo_Riga = "TOTALE"

        For mese As Integer = 0 To 11
            Dim valoreMese = TotaliMese(mese)
            Valore(mese) = valoreMese
            ' For the illumination, lift, goods-lift and escalator values no case matches, so the
            ' totals are printed but added to no category.
            Select Case qualeTabella
                Case E_TABELLA.Fabbisogno_Energia_elettrica_parassita
                    TotaleParassita(mese) += valoreMese
                Case E_TABELLA.Fabbisogno_Energia_elettrica_interna
                    TotaleInterna(mese) += valoreMese
                Case E_TABELLA.Fabbisogno_Energia_elettrica_esterna
                    TotaleEsterna(mese) += valoreMese
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Loads a summary row for one category from its accumulated totals and adds it into TotaliMese
    ''' for the grand total. The values are already scaled by coeff_Um, so no second scaling is
    ''' applied.
    ''' </summary>
    Private Sub Riga_Illuminazione_FABBISOGNO_TOTALE(cosa As E_TABELLA)
        On Error Resume Next

        Dim testo As String = String.Empty
        ' If cosa matches no case, aTotali keeps these twelve zeros and the row prints zeros under
        ' an empty label.
        Dim aTotali(11) As Double
        Select Case cosa
            Case E_TABELLA.Fabbisogno_Energia_elettrica_parassita
                testo = "Illuminazione parassita"
                ' Arrays are reference types, so aTotali points at the accumulator itself rather
                ' than a copy. The loop below only reads it.
                aTotali = TotaleParassita
            Case E_TABELLA.Fabbisogno_Energia_elettrica_interna
                testo = "Illuminazione interna"
                aTotali = TotaleInterna
            Case E_TABELLA.Fabbisogno_Energia_elettrica_esterna
                testo = "Illuminazione esterna"
                aTotali = TotaleEsterna
        End Select
        Testo_Riga = testo
        For mese As Integer = 0 To 11
            Dim valoreMese = aTotali(mese)
            Valore(mese) = valoreMese
            ' Adding to TotaliMese here lets the TOTALE row that follows add the category rows
            ' together.
            TotaliMese(mese) += valoreMese
        Next
    End Sub

    '********* TRASPORTI ***********
    Private Sub Riga_Intestazioni_Colonne_Trasporto()
        On Error Resume Next

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8

        GestoreSyncfusion.scriviCella(row, "Um", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center) 'Um
    End Sub
    ''' <summary>
    ''' Adds a row with a label from resources (45 wide), two empty cells, a unit (25 wide) and one
    ''' value (30 wide) read from DatiTrasporto by the row's key. A value with no matching case
    ''' leaves the row empty.
    ''' </summary>
    Private Sub Riga_Trasporto(cosa As E_RIGA_TABELLA)
        On Error Resume Next

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8

        Select Case cosa
            Case E_RIGA_TABELLA.Corsa_media
                GestoreSyncfusion.scriviCella(row, My.Resources.Corsa_media, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "m", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                ' The enum value is the dictionary key. A key missing because ResetAscensore did
                ' not run would throw, and that row's value cell would then be skipped.
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Frazione_bilanciata
                GestoreSyncfusion.scriviCella(row, My.Resources.Frazione_bilanciata_della_mass, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "%", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Carico_medio
                GestoreSyncfusion.scriviCella(row, My.Resources.Carico_medio_sul_supporto_del_, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Coeff_bilanciamento
                GestoreSyncfusion.scriviCella(row, My.Resources.Coefficiente_di_bilanciamento_, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                ' "#0" rounds to a whole number. For example, a coefficient of 0.75 prints as 1,
                ' while lengths and energies use "#,##0.00".
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#0"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Coeff_recupero_salita
                GestoreSyncfusion.scriviCella(row, My.Resources.Coefficiente_di_recupero_energ, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#0"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Coeff_recupero_disceca
                GestoreSyncfusion.scriviCella(row, My.Resources.Coefficiente_di_recupero_energ0, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#0"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_medio
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_per_un_ciclo_con_co, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "mWh", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Nr_corse
                GestoreSyncfusion.scriviCella(row, My.Resources.Numero_medio_di_corse_giornali, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#0"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_movimento
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_di_movimento, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                ' The energy rows take their unit from Testo_Um, because their values were scaled
                ' by coeff_Um during the calculation.
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_apparecchiature
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_delle_apparecchiatu, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_illuminazione
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_per_illuminazione_d, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_energetico
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_energetico_giornali, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_attesa
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_in_condizioni_di_at, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_avvio
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_in_condizioni_di_av, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_bassaV
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_in_condizioni_di_ba, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_noCarico
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_operativo_senza_car, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Fabb_carico
                GestoreSyncfusion.scriviCella(row, My.Resources.Fabbisogno_operativo_con_caric, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Potenza_bassa
                GestoreSyncfusion.scriviCella(row, My.Resources.Potenza_più_bassa_per_interpol, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "kW", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Potenza_alta
                GestoreSyncfusion.scriviCella(row, My.Resources.Potenza_più_alta_per_interpola, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "kW", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Potenza_noCarico
                GestoreSyncfusion.scriviCella(row, My.Resources.Potenza_richiesta_in_condizion, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "kW", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Altezza_bassa
                GestoreSyncfusion.scriviCella(row, My.Resources.Altezza_più_bassa_per_interpol, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "m", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
            Case E_RIGA_TABELLA.Altezza_alta
                GestoreSyncfusion.scriviCella(row, My.Resources.Altezza_più_alta_per_interpola, dimensioneFont, 45, Nothing, DLS.HorizontalAlignment.Left)
                GestoreSyncfusion.scriviCellaVuota(row, 2)
                GestoreSyncfusion.scriviCella(row, "m", dimensioneFont, 25, Nothing, DLS.HorizontalAlignment.Center)
                GestoreSyncfusion.scriviCella(row, Format(DatiTrasporto(cosa), "#,##0.00"), dimensioneFont, 30, Nothing, DLS.HorizontalAlignment.Right)
        End Select
    End Sub
    ''' <summary>
    ''' Loads a lift's monthly row from elemento.Fabb, scaled by coeff_Um. TotaliMese is not
    ''' touched, so transport tables have no TOTALE row. The other two overloads do the same for
    ''' goods lifts and escalators.
    ''' </summary>
    Private Sub Riga_Trasporto_FABBISOGNO_TOTALE(ByVal elemento As Archivi.Ascensore)
        On Error Resume Next

        Testo_Riga = elemento.Nome

        For mese As Integer = 0 To 11
            ' Month index 0 to 11 maps to January to December, as in the lighting rows.
            Dim valoreMese = elemento.Fabb(mese) * coeff_Um
            Valore(mese) = valoreMese
        Next
    End Sub
    Private Sub Riga_Trasporto_FABBISOGNO_TOTALE(ByVal elemento As Archivi.MontaCarico)
        On Error Resume Next

        Testo_Riga = elemento.Nome

        For mese As Integer = 0 To 11
            Dim valoreMese = elemento.Fabb(mese) * coeff_Um
            Valore(mese) = valoreMese
        Next
    End Sub
    Private Sub Riga_Trasporto_FABBISOGNO_TOTALE(ByVal elemento As Archivi.ScalaMobile)
        On Error Resume Next

        Testo_Riga = elemento.Nome

        For mese As Integer = 0 To 11
            Dim valoreMese = elemento.Fabb(mese) * coeff_Um
            Valore(mese) = valoreMese
        Next
    End Sub
    ''' <summary>
    ''' Computes a lift's daily figures from its data and lookup tables, and stores them under keys
    ''' 0 to 11 for Riga_Trasporto. It uses the travel distance, the balancing terms, the movement
    ''' energy per day, the fixed energy of the controller and signals, and the group factor.
    ''' </summary>
    Private Sub CalcolaDatiTrasporto(ByVal elemento As Archivi.Ascensore)
        On Error Resume Next

        ' The number of daily runs comes from the intended-use lookup, not from a value entered
        ' for the lift.
        Dim NumCorseG As Single = Archivi.Ascensore.GetNumCorse(elemento.DestinazioneUso)
        ' Builds a lookup key from the intended-use and stop-count enum values, each plus one. For
        ' example, use 0 with N_stop 2 gives "1.3".
        Dim CodificaDestinazioneUso = String.Format("{0}.{1}", (elemento.DestinazioneUso + 1).ToString, (elemento.N_stop + 1).ToString)
        Dim FrazioneCorsa = Archivi.Ascensore.GetFrazioneCorsa(CodificaDestinazioneUso)

        Dim PercMassaBilanciamento = IIf(elemento.Tipologia = Archivi.Ascensore.E_TIPOLOGIA.IMPIANTI_IDRAULICI, 0, elemento.P)
        ' Hydraulic systems get 1. Otherwise the value is 0 without a counterweight and 0.3 with
        ' one. This value is stored under key 1 and printed on the balanced-fraction row.
        Dim PerTempoBilanciamento = IIf(elemento.Tipologia = Archivi.Ascensore.E_TIPOLOGIA.IMPIANTI_IDRAULICI, 1, IIf(elemento.PresenzaMassaBilanciamento = Archivi.Ascensore.E_MASSA_BILANCIAMENTO.SENZA_MASSA, 0, 0.3))
        Dim ClasPortata = Archivi.Ascensore.GetClassificazionePerPortata(elemento.P)
        Dim CM As Single = Archivi.Ascensore.GetCaricoMedioSupporto(ClasPortata)
        Dim CB As Single = Archivi.Ascensore.GetCoeffBilanciamento(elemento.Tipologia)
        Dim CRS As Single = Archivi.Ascensore.GetCoeffRecuperoSalita(elemento.Tipologia)
        Dim CRD As Single = Archivi.Ascensore.GetCoeffRecuperoDiscesa(elemento.Tipologia)
        ' 1 when an inverter is present and 2 otherwise. The number becomes part of the two lookup
        ' keys below.
        Dim Inverter = IIf(elemento.PresenzaInverter = True, 1, 2)

        'Tavola B.43
        Dim ClasVelocita = Archivi.Ascensore.GetClassificazionePerVelocita(elemento.DestinazioneUso)
        'Tavola D.20 e D.23
        Dim CodificaTipologia = String.Format("{0}.{1}.{2}.{3}", (elemento.Tipologia + 1).ToString, (elemento.PresenzaArgano + 1).ToString, Inverter.ToString, ClasVelocita.ToString)
        Dim EffGlob = Archivi.Ascensore.GetEffGlobale(CodificaTipologia)
        Dim FabbO = Archivi.Ascensore.GetFabbQuadro(elemento.TipologiaComando)
        'Tavola D.21
        Dim CodificaQuadro = String.Format("{0}.{1}.{2}", ClasPortata.ToString, ClasVelocita.ToString, Inverter.ToString)
        ' The controller key joins load class, speed class and inverter. For example, load class
        ' 3, speed class 2 and inverter 2 give "3.2.2".
        Dim FabbEn = Archivi.Ascensore.GetFabbEnQuadro(CodificaQuadro)
        Dim FabbS As Single = Archivi.Ascensore.GetFabbEnSegnalazione(elemento.TipologiaIlluminazione)

        ' Average travel is the lookup fraction of the height h. For example, 0.5 of 20 m gives 10
        ' m, stored under key 0.
        Dim Td = FrazioneCorsa * elemento.h
        ' Per-unit movement term: the balancing and load terms times the difference of the
        ' recovery coefficients, times 9.81, divided by 2 × efficiency × 3.6. An efficiency of 0
        ' from the lookup makes the denominator zero.
        Dim WCSC = ((1 - PerTempoBilanciamento) + (CM - CB)) * (CRS - CRD) * 9.81 / (2 * EffGlob * 3.6)
        ' The energy for one start is P × Td × 2 × WCSC. The result is stored under key 6.
        Dim Wavv = elemento.P * Td * 2 * WCSC
        ' Daily movement energy: half of Wavv times the daily runs, divided by 1,000,000. For
        ' example, Wavv 4,000 with 300 runs gives 0.6.
        Dim WYj = (Wavv / 2) * NumCorseG / 1000000
        Dim FabsF = FabbO + FabbEn
        ' The signal figure drops to a tenth when lighting is switched off in standby. For
        ' example, FabbS 2.0 gives 0.2.
        Dim FabsS = IIf(elemento.SpegimentoIlluminazioneInSosta, 0.1, 1) * FabbS
        ' With more than one car, each car's movement energy is scaled by 0.85 for collective
        ' control or 1.15 otherwise. A single car keeps 1.
        Dim Nasc As Double = 1
        If elemento.Nasc > 1 Then
            If elemento.ManovraCollettiva Then : Nasc = 0.85
            Else : Nasc = 1.15
            End If
        End If
        ' Daily total for the whole group: the car count times (Nasc × WYj + FabsF + FabsS). For
        ' example, 2 cars with WYj 0.6, FabsF 1.0 and FabsS 0.2 give 2 × (0.51 + 1.2) = 3.42.
        Dim Fabb As Object = elemento.Nasc * (Nasc * WYj + FabsF + FabsS)

        ' Keys 0 to 7 hold the inputs and intermediate values, printed as they are.
        DatiTrasporto(0) = Td
        DatiTrasporto(1) = PerTempoBilanciamento
        DatiTrasporto(2) = CM
        DatiTrasporto(3) = CB
        DatiTrasporto(4) = CRS
        DatiTrasporto(5) = CRD
        DatiTrasporto(6) = Wavv
        DatiTrasporto(7) = NumCorseG

        'Sistemato il 22-09-2015 / reso industriale per poter ancora variare anche Um
        DatiTrasporto(8) = WYj * 3.6 * coeff_Um
        ' Keys 8 to 11 are multiplied by 3.6 and then by coeff_Um. For example, 3.42 becomes
        ' 12.312 before the unit factor.
        DatiTrasporto(9) = FabsF * 3.6 * coeff_Um
        DatiTrasporto(10) = FabsS * 3.6 * coeff_Um
        DatiTrasporto(11) = Fabb * 3.6 * coeff_Um
    End Sub
    ''' <summary>
    ''' The same calculation as for lifts, with three differences: the daily runs are entered on the
    ''' goods lift, the average load is fixed, and Nmont is the group count. The stored energies are
    ''' also not multiplied by 3.6.
    ''' </summary>
    Private Sub CalcolaDatiTrasporto(ByVal elemento As Archivi.MontaCarico)
        On Error Resume Next

        ' Cd_input supplies the daily runs directly, so no intended-use lookup is made for them.
        Dim NumCorseG As Single = elemento.Cd_input
        Dim CodificaDestinazioneUso = String.Format("{0}.{1}", (elemento.DestinazioneUso + 1).ToString, (elemento.N_stop + 1).ToString)
        Dim FrazioneCorsa = Archivi.MontaCarico.GetFrazioneCorsa(CodificaDestinazioneUso)

        Dim PercMassaBilanciamento = IIf(elemento.Tipologia = Archivi.MontaCarico.E_TIPOLOGIA_MONTACARICO.IMPIANTI_IDRAULICI, 0, elemento.P)
        Dim PerTempoBilanciamento = IIf(elemento.Tipologia = Archivi.MontaCarico.E_TIPOLOGIA_MONTACARICO.IMPIANTI_IDRAULICI, 1, IIf(elemento.PresenzaMassaBilanciamento = Archivi.MontaCarico.E_MASSA_BILANCIAMENTO_MONTACARICO.SENZA_MASSA, 0, 0.3))
        Dim ClasPortata = Archivi.MontaCarico.GetClassificazionePerPortata(elemento.P)
        ' The average load is a fixed 0.25 here. Lifts look it up from the load class.
        Dim CM = 0.25
        Dim CB As Single = Archivi.MontaCarico.GetCoeffBilanciamento(elemento.Tipologia)
        Dim CRS As Single = Archivi.MontaCarico.GetCoeffRecuperoSalita(elemento.Tipologia)
        Dim CRD As Single = Archivi.MontaCarico.GetCoeffRecuperoDiscesa(elemento.Tipologia)
        Dim Inverter = IIf(elemento.PresenzaInverter = True, 1, 2)

        'Tavola B.43
        Dim ClasVelocita = Archivi.MontaCarico.GetClassificazionePerVelocita(elemento.DestinazioneUso)
        'Tavola D.20 e D.23
        Dim CodificaTipologia = String.Format("{0}.{1}.{2}.{3}", (elemento.Tipologia + 1).ToString, (elemento.PresenzaArgano + 1).ToString, Inverter.ToString, ClasVelocita.ToString)
        Dim EffGlob = Archivi.MontaCarico.GetEffGlobale(CodificaTipologia)
        Dim FabbO = Archivi.MontaCarico.GetFabbQuadro(elemento.TipologiaComando)
        'Tavola D.21
        Dim CodificaQuadro = String.Format("{0}.{1}.{2}", ClasPortata.ToString, ClasVelocita.ToString, Inverter.ToString)
        Dim FabbEn = Archivi.MontaCarico.GetFabbEnQuadro(CodificaQuadro)
        Dim FabbS As Single = Archivi.MontaCarico.GetFabbEnSegnalazione(elemento.TipologiaIlluminazione)

        Dim Td = FrazioneCorsa * elemento.h
        Dim WCSC = ((1 - PerTempoBilanciamento) + (CM - CB)) * (CRS - CRD) * 9.81 / (2 * EffGlob * 3.6)
        Dim Wavv = elemento.P * Td * 2 * WCSC
        Dim WYj = (Wavv / 2) * NumCorseG / 1000000
        Dim FabsF = FabbO + FabbEn
        Dim FabsS = IIf(elemento.SpegimentoIlluminazioneInSosta, 0.1, 1) * FabbS
        Dim Nasc As Double = 1
        ' With more than one goods lift, 0.85 applies for collective control and 1.15 otherwise,
        ' as for lifts.
        If elemento.Nmont > 1 Then
            If elemento.ManovraCollettiva Then : Nasc = 0.85
            Else : Nasc = 1.15
            End If
        End If
        Dim Fabb As Object = elemento.Nmont * (Nasc * WYj + FabsF + FabsS)

        DatiTrasporto(0) = Td
        DatiTrasporto(1) = PerTempoBilanciamento
        DatiTrasporto(2) = CM
        DatiTrasporto(3) = CB
        DatiTrasporto(4) = CRS
        DatiTrasporto(5) = CRD
        DatiTrasporto(6) = Wavv
        DatiTrasporto(7) = NumCorseG

        Rem sistemato il 04-09-2015 dalla nuova formula per il calcolo giornaliero dei MONTACARICHI, dove occorreva togliere il fattore 1000000
        DatiTrasporto(8) = WYj * coeff_Um
        ' Keys 8 to 11 are multiplied only by coeff_Um here. The same daily result therefore
        ' prints 3.6 times smaller than it would for a lift.
        DatiTrasporto(9) = FabsF * coeff_Um
        DatiTrasporto(10) = FabsS * coeff_Um
        DatiTrasporto(11) = Fabb * coeff_Um
    End Sub

    ''' <summary>
    ''' Computes an escalator's or moving walkway's daily energy from fixed factors, an installed
    ''' power found by interpolating between two table classes, and several time-weighted terms. It
    ''' writes keys 7 and 11 to 21. The lift-only keys 0 to 6 and 8 to 10 stay at the zero set by
    ''' ResetAscensore.
    ''' </summary>
    Private Sub CalcolaDatiTrasporto(ByVal elemento As Archivi.ScalaMobile)
        On Error Resume Next

        ' Fixed factors for this method. The local WCSC is the constant 0.2, separate from the
        ' elemento.Wcsc passed to PotenzaImpianto.
        Dim G = 9.81 'accelerazione gravità
        Dim WCSC = 0.2
        Dim SinEndFac = 0.3
        Dim PnL = 75
        Dim CfF_7 = 0.75
        Dim hadj = 0.05

        ' The daily runs come from the intended-use lookup, as for lifts.
        Dim NumCorseG As Single = Archivi.ScalaMobile.GetNumCorse(elemento.DestinazioneUso)
        ' The lower class is found from type, height h and length l. The upper class is the next
        ' one, and the two give the bounds for the interpolation below.
        Dim Classificaz As Single = Archivi.ScalaMobile.CodificaPerClasIIFInf(elemento.Tipologia, elemento.h, elemento.l)
        Dim ClassificazioneSup = Classificaz + 1
        '**** Le prossime quattro variabili servono per l'interpolazione su due punti
        Dim PotPiuBassaPerInterpolazione As Single = Archivi.ScalaMobile.PotenzaPiuBassaPerInterpolazione(elemento.Tipologia, Classificaz)
        Dim PotPiuAltaPerInterpolazione As Single = Archivi.ScalaMobile.PotenzaPiuAltaPerInterpolazione(elemento.Tipologia, ClassificazioneSup)
        Dim AltezzaPiuBassa As Single = Archivi.ScalaMobile.AltezzaPiuBassaPerInterpolazione(elemento.Tipologia, Classificaz)
        Dim AltezzaPiuAlta As Single = Archivi.ScalaMobile.AltezzaPiuAltaPerInterpolazione(elemento.Tipologia, ClassificazioneSup)

        ' PnMTS is the installed power. It is interpolated between the two bounds from h, l and
        ' the other inputs, then stored under key 21 and used by the start and low-speed terms.
        Dim PnMTS As Single = Archivi.ScalaMobile.PotenzaImpianto(elemento.Tipologia, elemento.h, elemento.l, elemento.Vintorno05, elemento.Wcsc, PotPiuBassaPerInterpolazione, PotPiuAltaPerInterpolazione, AltezzaPiuBassa, AltezzaPiuAlta)

        '"Fabbisogno giornaliero
        Dim GestioneOperativo As Object = WCSC * elemento.h
        ' The daily terms: operation is 0.2 × h, standby is tAutod × 0.3, start-up is tBvd × PnMTS
        ' / 2 and low speed is tAvd × PnMTS. For example, tBvd 2 with PnMTS 10 gives 10.
        Dim GestioneAttesa As Object = elemento.tAutod * SinEndFac
        Dim GestioneAvvio As Object = (elemento.tBvd * PnMTS) / 2
        Dim GestioneBassaV As Object = (elemento.tAvd * PnMTS)

        '*************************************************************
        'Fabbisogno orario di movimento
        Rem solo quello dell'avvio è resistente al cambiamento tecnologico
        Dim FabbAvv = IIf(NumCorseG <= 10000, 0, 0.5)
        ' FabbAvv is 0 up to 10,000 runs and 0.5 above. PnAPS is runs × 75 × 9.81, so 5,000 runs
        ' gives 3,678,750.
        Dim PnAPS_semplificato As Single = NumCorseG * PnL * G

        ' Escalators and inclined walkways moving up: PnAPS × h × (1 + 0.05/tan α) / 0.75 /
        ' 3,600,000, so 5,000 runs, h 5 and α 30° give about 7.40. Moving other than up: PnAPS × h
        ' × 0.75 × FabbAvv × (−1 + 0.05/tan α) / 3,600,000, which is 0 at or below 10,000 runs.
        ' Other types use PnAPS × l × 0.05 / 0.75 / 3,600,000. IIf evaluates all branches.
        Dim PmAFGCC_Giornaliero As Object = IIf(elemento.Tipologia = Archivi.ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE Or elemento.Tipologia = Archivi.ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_INCLINATO, IIf(elemento.TipoFunzionamento = Archivi.ScalaMobile.E_TIPO_FUNZIONAMENTO_SCALAMOBILE.IN_SALITA, ((PnAPS_semplificato * elemento.h) * (1 + (hadj / Math.Tan(elemento.alfa * Math.PI / 180)))) / CfF_7 / 3600000, ((PnAPS_semplificato * elemento.h * CfF_7 * FabbAvv) * ((-1) + (hadj / Math.Tan(elemento.alfa * Math.PI / 180)))) / 3600000), (PnAPS_semplificato * elemento.l * hadj) / CfF_7 / 3600000)

        ' The daily total is the sum of the four timed terms, the movement term and E_altri_d.
        Dim Fabb As Object = GestioneOperativo + GestioneAttesa + GestioneAvvio + GestioneBassaV + PmAFGCC_Giornaliero + elemento.E_altri_d

        ' Keys 17 to 21 and 7 hold the inputs shown in the first block of escalator rows.
        DatiTrasporto(17) = PotPiuBassaPerInterpolazione
        DatiTrasporto(18) = PotPiuAltaPerInterpolazione
        DatiTrasporto(19) = AltezzaPiuBassa
        DatiTrasporto(20) = AltezzaPiuAlta
        DatiTrasporto(21) = PnMTS
        DatiTrasporto(7) = NumCorseG

        'Sistemato il 23-09-2015 (ciò moltiplicava Um due volte
        DatiTrasporto(12) = GestioneOperativo * coeff_Um
        ' Keys 12 to 16 and 11 are multiplied by coeff_Um once. The totals row reads
        ' elemento.Fabb, not these values.
        DatiTrasporto(13) = GestioneAttesa * coeff_Um
        DatiTrasporto(14) = GestioneAvvio * coeff_Um
        DatiTrasporto(15) = GestioneBassaV * coeff_Um
        DatiTrasporto(16) = PmAFGCC_Giornaliero * coeff_Um
        DatiTrasporto(11) = Fabb * coeff_Um
    End Sub

    ''' <summary>
    ''' Writes the document only if the constructor created it.
    ''' </summary>
    Public Sub salva(nomeFile As String)
        If document Is Nothing Then Return

        ' Saved in the binary Word .doc format. Close follows, so salva can run only once per
        ' instance and must come last.
        document.Save(nomeFile, Syncfusion.DocIO.FormatType.Doc)
        document.Close()
    End Sub

    ''' <summary>
    ''' Each of these helpers passes the shared table to the matching GestoreSyncfusion routine,
    ''' which appends the title or blank row to it.
    ''' </summary>
    Private Sub aggiungiTitoloCommento(ByVal titolo As String)

        Strumenti.GestoreSyncfusion.aggiungiTitoloCommento(table, titolo)

    End Sub
    Private Sub aggiungiTitoloVerde(ByVal titolo As String)
        Strumenti.GestoreSyncfusion.aggiungiTitoloVerde(table, titolo)
    End Sub
    Private Sub TitoloTabella(ByVal Titolo As String)
        Strumenti.GestoreSyncfusion.titoloTabella(table, Titolo)
    End Sub
    Private Sub rigaVuotaPiccola()
        Strumenti.GestoreSyncfusion.rigaVuotaPiccola(table)
    End Sub
    Private Sub rigaVuota()
        Strumenti.GestoreSyncfusion.rigaVuota(table)
    End Sub
    ''' <summary>
    ''' Appends a "Legenda" heading row (350 wide) and then one row per entry, with the key 50 wide
    ''' and the text 300 wide, followed by a blank line.
    ''' </summary>
    Private Sub stampaLegenda()
        ' An empty legend adds nothing, not even the heading.
        If dictLegenda.Count = 0 Then Exit Sub

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8
        GestoreSyncfusion.scriviCellaLegenda(row, "Legenda", dimensioneFont, 350, Nothing, DLS.HorizontalAlignment.Left)
        ' Entries print in the dictionary's enumeration order. Since each key appears once, a term
        ' is described at most once per section.
        For Each elem As KeyValuePair(Of String, String) In dictLegenda
            row = table.AddRow(True, False)
            row.HeightType = TableRowHeightType.Exactly
            row.Height = 8
            GestoreSyncfusion.scriviCellaLegenda(row, elem.Key, dimensioneFont, 50, Nothing, DLS.HorizontalAlignment.Left)
            GestoreSyncfusion.scriviCellaLegenda(row, elem.Value, dimensioneFont, 300, Nothing, DLS.HorizontalAlignment.Left)
        Next
        rigaVuota()
    End Sub
End Class
