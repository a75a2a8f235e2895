' Builds the per-service rows of the primary-energy report tables in a Syncfusion DocIO document.
' Each table routine writes a heading and sets the unit. It then fills the shared twelve-value
' Valore array for one service, through SettaValoreOutput_PerServizio or its per-generator
' variant, and calls Tabella_Riga_PerServizio. That method turns Valore, the shared row texts and
' valoreStagionale into one row of cells. The routines pass data through class fields, chiefly
' qualeTabella, Testo_Riga, Testo_Um and Valore, so each must set them before the row is written;
' clearing Testo_Riga after the first row leaves a group's label only on its first line.
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clDati
Imports Syncfusion.Pdf.Graphics
Imports TERMOLOG.Archivi.clGeneratoreBase_DB

Partial Public Class clStampa_EnergiaPrimaria_sf
    Inherits clGriglia_Base

#Disable Warning BC42105 ' Il valore restituito da una funzione async non prevede che questa restituisca un valore
#Disable Warning BC42106 ' Il valore restituito da una funzione asincrona non prevede che questa restituisca un valore

    ''' <summary>
    ''' Writes one row of the current table: label, service code (or fuel), an empty cell, the unit,
    ''' twelve values from Valore, another empty cell and a final column. The final column is a QR
    ''' percentage computed here when qualeTabella is QR, otherwise valoreStagionale, so callers
    ''' must fill Valore and valoreStagionale before calling.
    ''' </summary>
    Private Sub Tabella_Riga_PerServizio(singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional forzaServizio As String = "")
        ' Accumulators for the QR column; as Double locals they start at 0.
        Dim sommaServizi_rinnovabile As Double
        Dim sommaServizi_totale As Double
        ' Any runtime error jumps to the next statement, so one failing cell write does not stop
        ' the rest of the row.
        On Error Resume Next

        row = table.AddRow(True, False)
        ' Exactly keeps the row at height 8 whatever the cell content.
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8
        Dim coloreCella As System.Drawing.Color
        ' coloreCella is never assigned, so every cell of the row gets the default Color value.
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Testo_Riga, 5, 40, coloreCella, HorizontalAlignment.Left)

        ' The second cell shows the fuel text for the generator-input table and the service code
        ' for every other table.
        Select Case qualeTabella
            Case E_TABELLA.Fabbisogno_Ingresso_Generatori
                TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Testo_Combustibile, 5, 30, coloreCella, HorizontalAlignment.Left)
            Case Else
                TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Me.StringaSingoloServizio(singoloServizio), 5, 30, coloreCella, HorizontalAlignment.Left)
        End Select
        ' A non-empty forzaServizio is written as a further cell after the service cell.
        If forzaServizio <> "" Then TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, forzaServizio, 5, 30, coloreCella, HorizontalAlignment.Left)

        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaVuota(row, 2)
        ' Cost tables print "€"; Testo_Um is a field, so this text stays for later rows until
        ' something reassigns it.
        If TabellaIsCosto(qualeTabella) Then Testo_Um = "€"

        If TabellaIsConsumo(qualeTabella) Then
            ' Consumption tables take the unit from Item3 of the fuel entry keyed by qualeTabella
            ' + 1, e.g. a table value of 7 reads key 8; if there is no such entry the previous
            ' Testo_Um is kept.
            If DatiCombustibili IsNot Nothing AndAlso DatiCombustibili.ContainsKey(qualeTabella + 1) Then
                Testo_Um = DatiCombustibili(qualeTabella + 1).Item3
            End If
        End If

        Call TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Testo_Um, 5, 25, coloreCella, HorizontalAlignment.Center)

        ' Twelve value cells with two decimals, Valore(0) through Valore(11).
        For i As Short = 0 To 11
            Call TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Valore(i).ToString("N2"), 5, 30, coloreCella, HorizontalAlignment.Right)
            If legge90_lombardia Then
                ' With legge90_lombardia, the Ep_rinnovabile, Ep_non_rinnovabile, Ep_totale, QR
                ' and Delivered_OnSite_Energia_elettrica_Pompe tables get a "-" cell after each
                ' value, giving those rows twelve extra cells; the Not around the chain of <>
                ' tests means qualeTabella is one of the first four.
                If Not (qualeTabella <> E_TABELLA.Ep_rinnovabile AndAlso qualeTabella <> E_TABELLA.Ep_non_rinnovabile AndAlso qualeTabella <> E_TABELLA.Ep_totale AndAlso qualeTabella <> E_TABELLA.QR) OrElse qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_Pompe Then
                    Call TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "-", 5, 30, coloreCella, HorizontalAlignment.Right)
                End If
            End If
        Next

        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaVuota(row, 2)

        ' QR's last column is not taken from Valore: the service's Ep_rinnovabile and Ep_totale
        ' series are re-read into local arrays and their twelve-value totals are compared.
        If qualeTabella = E_TABELLA.QR Then
            Dim sommaServiziRinnovabile(11) As Double
            Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServiziRinnovabile, E_TABELLA.Ep_rinnovabile, singoloServizio, Nothing)
            Dim sommaServiziTotale(11) As Double
            Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServiziTotale, E_TABELLA.Ep_totale, singoloServizio, Nothing)

            For i As Short = 0 To 11
                sommaServizi_rinnovabile += sommaServiziRinnovabile(i)
                sommaServizi_totale += sommaServiziTotale(i)
            Next

            ' Renewable share as a percentage, e.g. totals of 30 and 120 give 25.00.
            Dim qr As Double = sommaServizi_rinnovabile / sommaServizi_totale * 100

            ' A zero total makes the Double division give NaN (0/0) or Infinity; a result that
            ' isNumero rejects is printed as 0.
            If TERMOLOG.Strumenti.Programma.isNumero(qr) = False Then qr = 0
            Call TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, qr.ToString("N2"), 5, 30, coloreCella, HorizontalAlignment.Right)
        Else

            ' Every other table prints valoreStagionale, which this method reads but does not
            ' compute.
            Call TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, valoreStagionale.ToString("N2"), 5, 30, coloreCella, HorizontalAlignment.Right)
        End If

    End Sub

    ''' <summary>
    ''' Returns the short service code for the second cell. For H in the sum-of-services tables it
    ''' builds the combined code of the services Tabella_SommaServizi adds up, e.g. a Phv table
    ''' whose building has C and L plant but no V or T gives "H+W+C+L". A service matching no case
    ''' gives "".
    ''' </summary>
    Private Function StringaSingoloServizio(singoloServizio As clDati.E_SINGOLO_SERVIZIO) As String
        On Error Resume Next
        Dim testo As String = ""
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Select Case qualeTabella
                    ' Solar and heat-pump sums cover only H, W and C, matching the reads made in
                    ' Tabella_SommaServizi.
                    Case E_TABELLA.Producibilita_InSitu_SommaServizi_Sol, E_TABELLA.Producibilita_InSitu_SommaServizi_Pompe
                        testo = "H+W"
                        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then testo &= "+C"
                    ' Phv and CG sums may also include L, V and T, each only when its
                    ' EdificioNonDotatoDiImpianto flag is False.
                    Case E_TABELLA.Producibilita_InSitu_SommaServizi_Phv, E_TABELLA.Producibilita_InSitu_SommaServizi_CG
                        testo = "H+W"
                        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then testo &= "+C"
                        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then testo &= "+L"
                        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then testo &= "+V"
                        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then testo &= "+T"
                    Case Else
                        testo = "H"
                End Select
            Case clDati.E_SINGOLO_SERVIZIO.W
                testo = "W"
            Case clDati.E_SINGOLO_SERVIZIO.C
                testo = "C"
            Case clDati.E_SINGOLO_SERVIZIO.L
                testo = "L"
            Case clDati.E_SINGOLO_SERVIZIO.V
                testo = "V"
            Case clDati.E_SINGOLO_SERVIZIO.T
                testo = "T"
        End Select
        Return testo
    End Function

    ''' <summary>
    ''' Writes a single row whose value in each column is the sum over services of one on-site
    ''' production table. Each sum-of-services table is mapped to its per-service counterpart, every
    ''' included service's series is read into its own array, and the arrays are added into Valore.
    ''' </summary>
    Private Sub Tabella_SommaServizi()
        On Error Resume Next
        Call Tabella_Intestazione()
        Call Setta_Um(Um)

        Dim tabellaPerServizio As E_TABELLA
        Select Case qualeTabella
            Case E_TABELLA.Producibilita_InSitu_SommaServizi_Sol
                Testo_Riga = My.Resources.Resources.Energia_termica_da_solare_term
                tabellaPerServizio = E_TABELLA.Producibilita_InSitu_PerServizio_Sol
            Case E_TABELLA.Producibilita_InSitu_SommaServizi_Phv
                Testo_Riga = My.Resources.Resources.Energia_elettrica_da_fotov_min
                tabellaPerServizio = E_TABELLA.Producibilita_InSitu_PerServizio_Phv
            Case E_TABELLA.Producibilita_InSitu_SommaServizi_CG
                Testo_Riga = My.Resources.Resources.Energia_elettrica_da_cogeneraz0
                tabellaPerServizio = E_TABELLA.Producibilita_InSitu_PerServizio_CG
            Case E_TABELLA.Producibilita_InSitu_SommaServizi_Pompe
                Testo_Riga = My.Resources.Resources.Energia_estratta_dalla_pompa_d
                tabellaPerServizio = E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
        End Select

        ' One twelve-value array per service; an array whose service is not read stays at zero.
        Dim sommaServizi_CG_H(11) As Double
        Dim sommaServizi_C(11) As Double
        Dim sommaServizi_W(11) As Double
        Dim sommaServizi_L(11) As Double
        Dim sommaServizi_V(11) As Double
        Dim sommaServizi_T(11) As Double

        Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_CG_H, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.H, Nothing)
        Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_W, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.W, Nothing)
        ' C is read only when the building has cooling plant (flag False); L, V and T are read
        ' only for Phv and CG, each with its own flag.
        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_C, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.C, Nothing)
        If qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Phv Then
            If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_L, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.L, Nothing)
            If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_V, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.V, Nothing)
            If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_T, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.T, Nothing)
        End If
        If qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_CG Then
            If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_L, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.L, Nothing)
            If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_V, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.V, Nothing)
            If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Call SettaValoreOutput_PerServizio(dettagliImpianto, coeff_Um, sommaServizi_T, tabellaPerServizio, clDati.E_SINGOLO_SERVIZIO.T, Nothing)
        End If
        ' Valore is shared with the other tables, so its first twelve entries are reset before the
        ' sum is built.
        Array.Clear(Valore, 0, 12)

        ' Per column, e.g. H 10, W 4 and C 2 give 16 for a solar table; the conditions below
        ' repeat those used when reading, and an unread array would add zero anyway.
        For i As Short = 0 To 11
            Valore(i) = sommaServizi_CG_H(i) + sommaServizi_W(i) + sommaServizi_C(i)

            If qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Phv Then
                If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Valore(i) += sommaServizi_L(i)
                If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Valore(i) += sommaServizi_V(i)
                If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Valore(i) += sommaServizi_T(i)
            End If

            If qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_CG Then
                If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Valore(i) += sommaServizi_L(i)
                If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Valore(i) += sommaServizi_V(i)
                If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Valore(i) += sommaServizi_T(i)
            End If
        Next
        ' Passing H makes StringaSingoloServizio print the combined code, such as "H+W+C", for
        ' this summed row.
        Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.H)
        Call rigaVuota()
    End Sub

    ''' <summary>
    ''' For each central and each stored generator, writes a block for every generator that has a
    ''' matching calculation object: heading, rows labelled with the generator name and fuel, then a
    ''' blank row.
    ''' </summary>
    Private Sub Tabella_PerGeneratore()
        On Error Resume Next
        ' primo marks a generator's first row so its name appears only on that row; it is reset to
        ' True for each generator.
        Dim primo As Boolean 'primo giro

        Call Setta_Um(Um)

        For Each CT As cl_CentraleTermica In dettagliImpianto.CentraliTermiche
            For Each generatore_DB As clGeneratore_DB In CT.generatori_DB
                ' Calculation data are matched by the database ID and XML data by GUID_XML; a
                ' generator with no calculation match produces no rows at all.
                Dim generatore_CALCOLO As clGeneratore_Calcolo_2013 = CT.generatori_CALCOLO.FindBy_ID_DB(generatore_DB.ID)
                primo = True
                If generatore_CALCOLO IsNot Nothing Then
                    Dim generatore_XML As clGeneratoreBase_XML = CT.generatori_XML.FindByGUID_XML(generatore_DB.GUID_XML)

                    ' The heading is repeated for every matched generator, so each one starts its
                    ' own block.
                    Call Tabella_Intestazione()

                    Testo_Riga = generatore_DB.NomeGeneratore
                    Testo_Combustibile = generatore_XML.Combustibile

                    ' The central's service decides the rows: H, W or C give one row, while HW
                    ' gives an H row and then a W row whose label has been cleared.
                    Select Case CT.Servizio
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            If primo = False Then Testo_Riga = ""
                            Call SettaValoreOutput_PerGeneratorePerServizio(generatore_XML, generatore_CALCOLO, qualeTabella, clDati.E_SINGOLO_SERVIZIO.H, False)
                            Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.H)
                            If primo = True Then primo = False
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            If primo = False Then Testo_Riga = ""
                            Call SettaValoreOutput_PerGeneratorePerServizio(generatore_XML, generatore_CALCOLO, qualeTabella, clDati.E_SINGOLO_SERVIZIO.W, False)
                            Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.W)
                            If primo = True Then primo = False
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                            If primo = False Then Testo_Riga = ""
                            Call SettaValoreOutput_PerGeneratorePerServizio(generatore_XML, generatore_CALCOLO, qualeTabella, clDati.E_SINGOLO_SERVIZIO.C, False)
                            Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.C)
                            If primo = True Then primo = False
                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            If primo = False Then Testo_Riga = ""
                            Call SettaValoreOutput_PerGeneratorePerServizio(generatore_XML, generatore_CALCOLO, qualeTabella, clDati.E_SINGOLO_SERVIZIO.H, False)
                            Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.H)
                            If primo = True Then primo = False
                            If primo = False Then Testo_Riga = ""
                            Call SettaValoreOutput_PerGeneratorePerServizio(generatore_XML, generatore_CALCOLO, qualeTabella, clDati.E_SINGOLO_SERVIZIO.W, False)
                            Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.W)
                            If primo = True Then primo = False
                    End Select
                    Call rigaVuota()
                End If
                generatore_CALCOLO = Nothing
            Next
        Next

    End Sub

    ''' <summary>
    ''' Writes the rows of one UI, reading its results from an output object loaded with CaricaDaXML
    ''' from folderTemp by the UI's GUID rather than from dettagliImpianto.
    ''' </summary>
    Private Sub Tabella_PerServizio_SingolaUI(UI As Edificio.UnitàImmobiliare)
        On Error Resume Next
        Call Grid_IntestazioneTabella_SingolaUI()

        Call Setta_Um(Um)

        Testo_Riga = UI.Nome
        Dim tempCosCalcolare As ClGlobal.E_COSA_CALCOLO
        ' tempCosCalcolare goes through OutputXML_IMPIANTO_ParametriDefault before it is passed to
        ' the output constructor.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(tempCosCalcolare)
        Dim xmlUI As New clCertificazione_OUTPUT("", folderTemp, UI.GUID, False, False, False, False, "", tempCosCalcolare, False)
        xmlUI.CaricaDaXML()

        Call Tabella_Riga_PerServizio_SingolaUI(xmlUI, clDati.E_SINGOLO_SERVIZIO.H)

        ' Later rows leave the label empty, so the UI name appears only beside H.
        Testo_Riga = ""
        Call Tabella_Riga_PerServizio_SingolaUI(xmlUI, clDati.E_SINGOLO_SERVIZIO.W)

        ' The C row is written only when EdificioNonDotatoDiImpianto_RAFF_2013 is False.
        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Call Tabella_Riga_PerServizio_SingolaUI(xmlUI, clDati.E_SINGOLO_SERVIZIO.C)

        ' L, V and T rows need both Aggiungi_L_V_T() to be True and the matching
        ' EdificioNonDotatoDiImpianto flag to be False.
        If Aggiungi_L_V_T() Then
            If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Call Tabella_Riga_PerServizio_SingolaUI(xmlUI, clDati.E_SINGOLO_SERVIZIO.L)
            If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Call Tabella_Riga_PerServizio_SingolaUI(xmlUI, clDati.E_SINGOLO_SERVIZIO.V)
            If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Call Tabella_Riga_PerServizio_SingolaUI(xmlUI, clDati.E_SINGOLO_SERVIZIO.T)
        End If

        xmlUI = Nothing

        Call rigaVuota()
    End Sub

    ''' <summary>
    ''' Writes the envelope-demand rows per service from dettagliInvolucro, passing CalcoloOrario to
    ''' the value routine. Each service overwrites Valore just before its own row is written, so
    ''' every fill must stay directly ahead of its Tabella_Riga_PerServizio call.
    ''' </summary>
    Private Sub Tabella_PerServizio_Involucro()
        On Error Resume Next
        Call Tabella_Intestazione()

        Call Setta_Um(Um)

        Select Case qualeTabella
            Case E_TABELLA.Fabbisogno_Involucro
                Testo_Riga = My.Resources.Resources.Fabbisogno_involucro
            ' For Ep,nd, "/m²" is appended to Testo_Um after Setta_Um has run, so a unit text U
            ' prints as U/m².
            Case E_TABELLA.Ep_nd
                Testo_Riga = "Ep,nd"
                Testo_Um &= "/m²"
        End Select
        Call SettaValoreOutput_PerServizio(dettagliInvolucro, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.H, CalcoloOrario)
        Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.H)

        ' Only the first service row carries the table label.
        Testo_Riga = ""
        Call SettaValoreOutput_PerServizio(dettagliInvolucro, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.W, CalcoloOrario)
        Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            Call SettaValoreOutput_PerServizio(dettagliInvolucro, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.C, CalcoloOrario)
            Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.C)
        End If

        If Aggiungi_L_V_T() Then
            If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
                Call SettaValoreOutput_PerServizio(dettagliInvolucro, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.L, CalcoloOrario)
                Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.L)
            End If
            If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
                Call SettaValoreOutput_PerServizio(dettagliInvolucro, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.V, CalcoloOrario)
                Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.V)
            End If
            If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
                Call SettaValoreOutput_PerServizio(dettagliInvolucro, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.T, CalcoloOrario)
                Call Tabella_Riga_PerServizio(clDati.E_SINGOLO_SERVIZIO.T)
            End If
        End If

        Call rigaVuota()
    End Sub

#Enable Warning BC42105 ' Il valore restituito da una funzione async non prevede che questa restituisca un valore
#Enable Warning BC42106 ' Il valore restituito da una funzione asincrona non prevede che questa restituisca un valore
End Class
