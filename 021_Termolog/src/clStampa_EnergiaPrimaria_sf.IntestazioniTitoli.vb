' Builds the header rows and shared helpers for the primary-energy report tables, which are
' written into a Syncfusion DocIO Word document. Each header routine appends one row to the
' class-level table through the shared row field and fills it with grey cells via
' GestoreSyncfusion. Tabella_Intestazione picks its first two captions from qualeTabella, so that
' field must be set before the call. MostraTabella decides whether a table has any data to print,
' and salva writes the finished document to disk and closes it.
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Termolog.Archivi.clDati
Imports TERMOLOG.Strumenti
Partial Public Class clStampa_EnergiaPrimaria_sf
    Inherits clGriglia_Base

#Region "Enumerazioni"
    ''' <summary>
    ''' Column layout of a monthly table: a leading spacer, two label columns, a spacer, the unit,
    ''' the twelve months, a spacer and the yearly total, numbered from 1.
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1
        Cosa = 2
        Servizio = 3
        Spazio_1 = 4
        Um = 5
        Gen = 6
        Feb = 7
        Mar = 8
        Apr = 9
        Mag = 10
        Giu = 11
        Lug = 12
        Ago = 13
        Sett = 14
        Ott = 15
        Nov = 16
        Dic = 17
        Spazio_2 = 18
        Totale = 19
    End Enum
    ''' <summary>
    ''' Row indexes for a per-service table, with the service caption row at 0.
    ''' </summary>
    Private Enum E_RIGA
        Servizio = 0
        H = 1
        W = 2
        C = 3
        V = 4
        L = 5
    End Enum
    ''' <summary>
    ''' Identifies which report table is being built; the numbered comments group the members. No
    ''' member has an explicit value, so they are numbered from 0 in declaration order, and
    ''' inserting a member shifts every value after it.
    ''' </summary>
    Public Enum E_TABELLA
        '1
        Fabbisogno_Involucro

        '2
        Ep_nd
        Fabbisogno_Uscita_Generatori

        '3
        Fabbisogno_Energia_elettrica_Ausiliari

        '4
        Fabbisogno_Ingresso_Generatori

        '5
        FabbisogniTotali_Energia_elettrica


        '6
        Producibilita_InSitu_SommaServizi_Sol
        Producibilita_InSitu_SommaServizi_Phv
        Producibilita_InSitu_SommaServizi_CG
        Producibilita_InSitu_SommaServizi_Pompe
        Producibilita_InSitu_PerServizio_Sol
        Producibilita_InSitu_PerServizio_Phv
        Producibilita_InSitu_PerServizio_CG
        Producibilita_InSitu_PerServizio_Pompe

        '7
        ImmediatamenteUtilizzata_Energia_elettrica
        Eccesso_Energia_elettrica
        Integrare_Energia_elettrica

        '8 - 9 - 10 - 11 
        Delivered_OnSite_Energia_elettrica_Sol
        Delivered_OnSite_Energia_elettrica_Phv
        Delivered_OnSite_Energia_elettrica_CG
        Delivered_OnSite_Energia_elettrica_Pompe

        '12 - 13 - 14 - 15
        '13 - 16 - 19 - 22 - 25 - 28 - 31
        '14 - 17 - 20 - 23 - 26 - 29 - 32
        '15 - 18 - 21 - 24 - 27 - 30 - 33
        Delivered_Nearby_GAS_NATURALE
        Consumo_GAS_NATURALE
        Costo_GAS_NATURALE
        Delivered_Nearby_GASOLIO
        Consumo_GASOLIO
        Costo_GASOLIO
        Delivered_Nearby_GPL
        Consumo_GPL
        Costo_GPL
        Delivered_Nearby_OLIO_COMBUSTIBILE
        Consumo_OLIO_COMBUSTIBILE
        Costo_OLIO_COMBUSTIBILE
        Delivered_Nearby_BIOMASSA_SOLIDA
        Consumo_BIOMASSA_SOLIDA
        Costo_BIOMASSA_SOLIDA
        Delivered_Nearby_TELERISCALDAMENTO
        Consumo_TELERISCALDAMENTO
        Costo_TELERISCALDAMENTO
        Delivered_Nearby_CARBONE
        Consumo_CARBONE
        Costo_CARBONE
        Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
        Consumo_BIOMASSA_LIQUIDA_GASSOSA
        Costo_BIOMASSA_LIQUIDA_GASSOSA
        Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
        Consumo_RIFIUTI_SOLIDI_URBANI
        Costo_RIFIUTI_SOLIDI_URBANI
        Delivered_Nearby_TELERAFFRESCAMENTO
        Consumo_TELERAFFRESCAMENTO
        Costo_TELERAFFRESCAMENTO

        '35 - 36 - 37 
        Delivered_Nearby_Energia_elettrica_rete
        Consumo_Energia_elettrica_rete
        Costo_Energia_elettrica_rete
        Exported_Energia_elettrica_rete

        '39 - 40
        Ep_rinnovabile
        Ep_non_rinnovabile

        '41
        Ep_totale
        QR
    End Enum

#End Region

    '************************************************************************
    '
    '************************************************************************
    Private Sub Grid_IntestazioneTabella_SingolaUI()
        ' Any failing cell write is skipped silently, so the row can end up with fewer cells
        ' instead of stopping the report.
        On Error Resume Next

        ' Replaces the shared row field, so later cell writes in this class go to this new header
        ' row.
        row = table.AddRow(True)
        ' An exact height of 8 points keeps the header row from growing to fit its text.
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8.0F

        ' The first cell is a blank 40-point label column. It is followed by the service, a
        ' 2-point spacer, the unit, and four 40-point result columns: renewable, non-renewable,
        ' total and Qr percentage.
        GestoreSyncfusion.scriviCella(row, "", 5.0, 40.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.Servizio, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCellaVuota(row, 2.0F)
        GestoreSyncfusion.scriviCella(row, My.Resources.Um, 5.0, 25.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.Ep_rinnovabile, 5.0, 40.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.Ep_non_rinnovabile, 5.0, 40.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.Ep_totale, 5.0, 40.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, "Qr [%]", 5.0, 40.0F, Drawing.Color.FromArgb(213, 213, 213))
    End Sub

    '************************************************************************
    '
    '************************************************************************
    Private Sub Tabella_Intestazione()
        On Error Resume Next

        ' A new exact-height row of 8 points, like the other header rows.
        row = table.AddRow(True)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8.0F

        ' Only the two generator tables get a caption in the first column; every other table
        ' leaves it blank but keeps the 40-point width so the columns still line up.
        Select Case qualeTabella
            Case E_TABELLA.Fabbisogno_Uscita_Generatori, E_TABELLA.Fabbisogno_Ingresso_Generatori
                GestoreSyncfusion.scriviCella(row, My.Resources.Generatore, 5.0, 40.0F, Drawing.Color.FromArgb(213, 213, 213))

            Case Else
                GestoreSyncfusion.scriviCella(row, "", 5.0, 40.0F, Drawing.Color.FromArgb(213, 213, 213))
        End Select

        ' The fuel-input generator table labels its second column by fuel, and every other table
        ' labels it by service.
        Select Case qualeTabella
            Case E_TABELLA.Fabbisogno_Ingresso_Generatori
                GestoreSyncfusion.scriviCella(row, My.Resources.Combustibile, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
            Case Else
                GestoreSyncfusion.scriviCella(row, My.Resources.Servizio, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        End Select

        ' A narrow 2-point spacer separates the label columns from the unit and the months.
        GestoreSyncfusion.scriviCellaVuota(row, 2.0F)

        GestoreSyncfusion.scriviCella(row, My.Resources.Um, 5.0, 25.0F, Drawing.Color.FromArgb(213, 213, 213))
        ' Twelve month columns of 30 points each. The full row is 40 + 30 + 2 + 25 + 12×30 + 2 +
        ' 30 = 489 points wide.
        GestoreSyncfusion.scriviCella(row, My.Resources.GEN0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.FEB0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.MAR0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.APR0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.MAG0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.GIU0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.LUG0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.AGO0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources._SET0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.OTT0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.NOV0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
        GestoreSyncfusion.scriviCella(row, My.Resources.DIC0, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))

        GestoreSyncfusion.scriviCellaVuota(row, 2.0F)

        ' The totals column sits after a second 2-point spacer, keeping it apart from the monthly
        ' values.
        GestoreSyncfusion.scriviCella(row, My.Resources.TOTALI, 5.0, 30.0F, Drawing.Color.FromArgb(213, 213, 213))
    End Sub

    '*********************************************************************
    '
    '*********************************************************************
    Private Function MostraTabella() As Boolean
        ' The result stays False unless some service yields a seasonal value above zero, so a
        ' table whose values are all zero or negative is hidden.
        MostraTabella = False

        'Solo se c'è un qualche valore
        SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, Valore, qualeTabella, E_SINGOLO_SERVIZIO.H, Nothing)
        If Me.ValoreStagionale > 0 Then
            MostraTabella = True
            ' The GoTo jumps to the end as soon as one service has data, so the services after it
            ' are never computed.
            GoTo Return1
        End If

        SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, Valore, qualeTabella, E_SINGOLO_SERVIZIO.W, Nothing)
        If Me.ValoreStagionale > 0 Then
            MostraTabella = True
            GoTo Return1
        End If

        ' The first two services are always checked. The other four are checked only when the
        ' project flags do not mark the building as lacking that plant.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, Valore, qualeTabella, E_SINGOLO_SERVIZIO.C, Nothing)
            If Me.ValoreStagionale > 0 Then
                MostraTabella = True
                GoTo Return1
            End If
        End If

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, Valore, qualeTabella, E_SINGOLO_SERVIZIO.L, Nothing)
            If Me.ValoreStagionale > 0 Then
                MostraTabella = True
                GoTo Return1
            End If
        End If

        ' Ventilation is checked after lighting, in a different order from the E_RIGA row numbers.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, Valore, qualeTabella, E_SINGOLO_SERVIZIO.V, Nothing)
            If Me.ValoreStagionale > 0 Then
                MostraTabella = True
                GoTo Return1
            End If
        End If

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, Valore, qualeTabella, E_SINGOLO_SERVIZIO.T, Nothing)
            If Me.ValoreStagionale > 0 Then
                ' This is the last check, so no jump is needed.
                MostraTabella = True
            End If
        End If

Return1:

    End Function

    ''' <summary>
    ''' Saves in the legacy binary Word format and then closes the document. Save errors are not
    ''' trapped here, so they reach the caller. The document should not be written to after this
    ''' call.
    ''' </summary>
    Sub salva(nomeFile As String)
        document.Save(nomeFile, FormatType.Doc)
        document.Close()

    End Sub

    ''' <summary>
    ''' These thin wrappers pass the current shared table to GestoreSyncfusion, so titles and blank
    ''' rows are appended to whatever table is being built.
    ''' </summary>
    Private Sub aggiungiTitoloCommento(titolo As String)
        GestoreSyncfusion.aggiungiTitoloCommento(table, titolo)
    End Sub

    Private Sub aggiungiTitoloVerde(titolo As String)
        GestoreSyncfusion.aggiungiTitoloVerde(table, titolo)
    End Sub

    ''' <summary>
    ''' The title text is passed through unchanged, and its formatting is left to GestoreSyncfusion.
    ''' </summary>
    Private Sub TitoloTabella(ByVal Titolo As String)
        GestoreSyncfusion.titoloTabella(table, Titolo)
    End Sub

    ''' <summary>
    ''' Appends a small blank spacer row to the current table through the shared helper.
    ''' </summary>
    Private Sub rigaVuotaPiccola()
        GestoreSyncfusion.rigaVuotaPiccola(table)
    End Sub

    ''' <summary>
    ''' Appends a standard blank spacer row to the current table through the shared helper.
    ''' </summary>
    Private Sub rigaVuota()
        GestoreSyncfusion.rigaVuota(table)
    End Sub

End Class
