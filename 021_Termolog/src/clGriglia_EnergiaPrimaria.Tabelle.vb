' Builds the monthly result tables of the primary-energy grid, one routine per kind of table. Each
' routine opens a table with a header and a unit setup, then fills twelve-entry value arrays one
' service at a time through SettaValoreOutput_PerServizio or a related helper. It emits one row
' per service with Tabella_Riga_PerServizio, then closes the table with Tabella_Chiusura and
' aggiungiRiga. The shared field qualeTabella picks the row label and the data to read. Rows for
' cooling, lighting, ventilation and transport appear only when the project's matching "not
' equipped" flag is false. In most routines, lighting, ventilation and transport also need
' Aggiungi_L_V_T to return true.
Imports devDept.Eyeshot.Entities
Imports Termolog.Archivi.Edificio
Imports DevComponents.Editors.ComboItem
Imports System.Windows.Forms
Imports DevComponents.DotNetBar

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports Syncfusion.GridHelperClasses.Windows

Partial Public Class clGriglia_EnergiaPrimaria
    Inherits Termolog.clGriglia_Base



    ''' <summary>
    ''' Returns the short service code for a row label. For W, C, L, V and T it is a single letter.
    ''' For H it depends on qualeTabella: the solar-thermal and heat-pump sum tables give "H+W",
    ''' plus "+C" when the building has cooling. The photovoltaic and cogeneration sum tables can
    ''' also add "+L", "+V" and "+T". Example: a photovoltaic sum table with cooling and lighting,
    ''' but no ventilation or transport, gives "H+W+C+L".
    ''' </summary>
    Private Function StringaSingoloServizio(singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO) As String
        On Error Resume Next

        ' Any service value not matched below returns this empty string.
        StringaSingoloServizio = ""

        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H

                ' These label rules must list the same services that Tabella_SommaServizi adds
                ' together for each sum table. Otherwise the combined code shown for H would not
                ' match the total in the row.
                Select Case qualeTabella
                    Case E_TABELLA.Producibilita_InSitu_SommaServizi_Sol, E_TABELLA.Producibilita_InSitu_SommaServizi_Pompe
                        StringaSingoloServizio = "H+W"

                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then StringaSingoloServizio = StringaSingoloServizio & "+C"

                    Case E_TABELLA.Producibilita_InSitu_SommaServizi_Phv, E_TABELLA.Producibilita_InSitu_SommaServizi_CG
                        StringaSingoloServizio = "H+W"

                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then StringaSingoloServizio = StringaSingoloServizio & "+C"

                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then StringaSingoloServizio = StringaSingoloServizio & "+L"
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then StringaSingoloServizio = StringaSingoloServizio & "+V"
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then StringaSingoloServizio = StringaSingoloServizio & "+T"
                    ' Any table that is not a sum table shows heating as plain "H".
                    Case Else
                        StringaSingoloServizio = "H"
                End Select

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                StringaSingoloServizio = "W"

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                StringaSingoloServizio = "C"

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                StringaSingoloServizio = "L"

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                StringaSingoloServizio = "V"

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                StringaSingoloServizio = "T"

        End Select

    End Function


    ''' <summary>
    ''' Builds a single-row table that totals, entry by entry, the per-service values of one on-site
    ''' source: solar thermal, photovoltaic, cogeneration or heat pumps. Each sum table reads the
    ''' matching per-service table, chosen in the Select below. Heating, hot water and cooling are
    ''' always candidates. Lighting, ventilation and transport count only for photovoltaic and
    ''' cogeneration.
    ''' </summary>
    Private Sub Tabella_SommaServizi()
        On Error Resume Next

        Tabella_Intestazione()
        Setta_Um(Um)
        Dim tabellaDaLeggere As E_TABELLA

        ' Pairs the sum table being drawn with the per-service table its figures come from, and
        ' sets the row label.
        Select Case qualeTabella
            Case E_TABELLA.Producibilita_InSitu_SommaServizi_Sol
                Me.Testo_Riga = My.Resources.Energia_termica_da_solare_term
                tabellaDaLeggere = E_TABELLA.Producibilita_InSitu_PerServizio_Sol
            Case E_TABELLA.Producibilita_InSitu_SommaServizi_Phv
                Me.Testo_Riga = My.Resources.Energia_elettrica_da_fotov_min
                tabellaDaLeggere = E_TABELLA.Producibilita_InSitu_PerServizio_Phv
            Case E_TABELLA.Producibilita_InSitu_SommaServizi_CG
                Me.Testo_Riga = My.Resources.Energia_elettrica_da_cogeneraz0
                tabellaDaLeggere = E_TABELLA.Producibilita_InSitu_PerServizio_CG
            Case E_TABELLA.Producibilita_InSitu_SommaServizi_Pompe
                Me.Testo_Riga = My.Resources.Energia_estratta_dalla_pompa_d
                tabellaDaLeggere = E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
        End Select

        ' One array per service, each with twelve entries (indices 0 to 11). A service that is
        ' skipped below keeps its zeros, so it adds nothing to the total.
        Dim Solare_Riscaldamento(11), Solare_ACS(11), Solare_Raffrescamento(11), Solare_Illuminazione(11), Solare_Ventilazione(11), Solare_Trasporto(11) As Double

        SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_Riscaldamento, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.H, Nothing)
        SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_ACS, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.W, Nothing)
        ' Cooling is read only when the building has cooling. The same flag decides whether
        ' StringaSingoloServizio adds "+C" to the label.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_Raffrescamento, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.C, Nothing)

        ' Lighting, ventilation and transport enter the total only for the photovoltaic and
        ' cogeneration sums. This matches the extra codes StringaSingoloServizio adds for those
        ' two tables.
        If qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Phv Then
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_Illuminazione, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.L, Nothing)
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_Ventilazione, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.V, Nothing)
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_Trasporto, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.T, Nothing)
        End If

        If qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_CG Then
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_Illuminazione, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.L, Nothing)
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_Ventilazione, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.V, Nothing)
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Solare_Trasporto, tabellaDaLeggere, Archivi.clDati.E_SINGOLO_SERVIZIO.T, Nothing)
        End If

        ' Clears the first twelve entries of the shared Valore array before the totals are
        ' written. Any entry whose sum step fails under On Error Resume Next then stays zero
        ' instead of keeping a value from an earlier table.
        Array.Clear(Valore, 0, 12)

        For i As Int16 = 0 To 11
            ' Example: heating 10, hot water 5 and no cooling give 15. On a photovoltaic table
            ' with lighting 2 and no ventilation or transport, the entry becomes 17.
            Valore(i) = Solare_Riscaldamento(i) + Solare_ACS(i) + Solare_Raffrescamento(i)
            If qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Phv Then
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then Valore(i) = Valore(i) + Solare_Illuminazione(i)
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then Valore(i) = Valore(i) + Solare_Ventilazione(i)
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then Valore(i) = Valore(i) + Solare_Trasporto(i)
            End If
            If qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_CG Then
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then Valore(i) = Valore(i) + Solare_Illuminazione(i)
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then Valore(i) = Valore(i) + Solare_Ventilazione(i)
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then Valore(i) = Valore(i) + Solare_Trasporto(i)
            End If
        Next

        ' The total is emitted as the H row. For these sum tables, StringaSingoloServizio expands
        ' H into the combined code of every service included.
        Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.H, "")

        Tabella_Chiusura()
        aggiungiRiga()

    End Sub

    ''' <summary>
    ''' Emits one table per generator of every thermal plant. Only generators with a calculation
    ''' record, found by their database ID, are drawn. Each table is labelled with the generator's
    ''' name and carries the fuel of the XML record that shares its GUID. The plant's service sets
    ''' the rows: one row for H, W or C, and two rows (H then W) for a combined HW plant. A plant
    ''' with any other service value gets a header and closing with no rows.
    ''' </summary>
    Private Sub Tabella_PerGeneratore()
        On Error Resume Next
        Setta_Um(Um)

        Dim GenDB As Archivi.clGeneratore_DB
        Dim GenCalcolo As Archivi.clGeneratore_Calcolo_2013

        For Each centrale As Archivi.cl_CentraleTermica In DettagliImpianto.CentraliTermiche
            For Each GenDB In centrale.generatori_DB
                GenCalcolo = centrale.generatori_CALCOLO.FindBy_ID_DB(GenDB.ID)

                ' Reset for every generator, so the name appears on the first row of each
                ' generator's table and later rows are left blank.
                Dim prima As Boolean = True

                ' Generators with no calculation record produce no table at all.
                If GenCalcolo IsNot Nothing Then
                    Dim GenXML = centrale.generatori_XML.FindByGUID_XML(GenDB.GUID_XML)

                    Tabella_Intestazione()
                    Me.Testo_Riga = GenDB.NomeGeneratore
                    Testo_Combustibile = GenXML.Combustibile

                    Select Case centrale.Servizio
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            If Not prima Then Testo_Riga = ""
                            SettaValoreOutput_PerGeneratorePerServizio(GenXML, GenCalcolo, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.H, False)
                            Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.H, "")
                            If prima Then prima = False
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            If Not prima Then Testo_Riga = ""
                            SettaValoreOutput_PerGeneratorePerServizio(GenXML, GenCalcolo, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.W, False)
                            Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.W, "")
                            If prima Then prima = False
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                            If Not prima Then Testo_Riga = ""
                            SettaValoreOutput_PerGeneratorePerServizio(GenXML, GenCalcolo, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.C, False)
                            Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.C, "")
                            If prima Then prima = False
                        ' A combined plant writes a heating row and then a hot-water row. By the
                        ' second row prima is already False, so Testo_Riga is cleared and the name
                        ' is not repeated.
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            If Not prima Then Testo_Riga = ""
                            SettaValoreOutput_PerGeneratorePerServizio(GenXML, GenCalcolo, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.H, False)
                            Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.H, "")
                            If prima Then prima = False
                            If Not prima Then Testo_Riga = ""
                            SettaValoreOutput_PerGeneratorePerServizio(GenXML, GenCalcolo, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.W, False)
                            Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.W, "")
                            If prima Then prima = False
                    End Select

                    Tabella_Chiusura()
                    aggiungiRiga()
                End If

                ' Cleared so that, if the lookup for the next generator fails under On Error
                ' Resume Next, the stale record is not reused and that generator is skipped.
                GenCalcolo = Nothing
            Next
        Next

    End Sub

    ''' <summary>
    ''' Builds a table for one building unit from its own saved output. It uses the single-unit
    ''' header and closing. The first row carries the unit's name and later rows are left blank.
    ''' Rows follow the same service rules as the whole-building tables: H and W always, C only with
    ''' cooling, and L, V, T only when Aggiungi_L_V_T allows and the building has them.
    ''' </summary>
    Private Sub Tabella_PerServizio_SingolaUI(UI As Archivi.Edificio.UnitàImmobiliare)

        On Error Resume Next

        Grid_IntestazioneTabella_SingolaUI()
        Setta_Um(Um)
        Me.Testo_Riga = UI.Nome

        Dim par As Archivi.ClGlobal.E_COSA_CALCOLO
        ' Default output parameters are prepared first and then passed into the output object,
        ' which is keyed to this unit's GUID and folderTemp.
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(par)
        Dim cOut As New Archivi.clCertificazione_OUTPUT("", folderTemp, UI.GUID, False, False, False, False, "", par, False)

        ' The output must be loaded from XML before any row reads from it.
        cOut.CaricaDaXML()

        Tabella_Riga_PerServizio_SingolaUI(cOut, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
        ' Only the first row shows the unit name.
        Me.Testo_Riga = ""
        Tabella_Riga_PerServizio_SingolaUI(cOut, Archivi.clDati.E_SINGOLO_SERVIZIO.W)
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then Tabella_Riga_PerServizio_SingolaUI(cOut, Archivi.clDati.E_SINGOLO_SERVIZIO.C)
        If Aggiungi_L_V_T() Then
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then Tabella_Riga_PerServizio_SingolaUI(cOut, Archivi.clDati.E_SINGOLO_SERVIZIO.L)
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then Tabella_Riga_PerServizio_SingolaUI(cOut, Archivi.clDati.E_SINGOLO_SERVIZIO.V)
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then Tabella_Riga_PerServizio_SingolaUI(cOut, Archivi.clDati.E_SINGOLO_SERVIZIO.T)
        End If

        cOut = Nothing

        Tabella_Chiusura_SingolaUI()
        aggiungiRiga()

    End Sub


    ''' <summary>
    ''' Builds the envelope-demand table. The source is DettagliInvolucro, with CalcoloOrario passed
    ''' as the last argument. One row per service is drawn under the same service rules as the plant
    ''' table.
    ''' </summary>
    Private Sub Tabella_PerServizio_Involucro()
        On Error Resume Next

        Tabella_Intestazione()
        Setta_Um(Um)

        Select Case qualeTabella
            Case E_TABELLA.Fabbisogno_Involucro
                Testo_Riga = My.Resources.Fabbisogno_involucro
            Case E_TABELLA.Ep_nd
                Testo_Riga = "Ep,nd"
                ' Ep,nd is per square metre, so "/m²" is appended after Setta_Um(Um) has set the
                ' unit. It therefore extends whatever unit text is current at that point.
                Testo_Um &= "/m²"
        End Select


        ' Valore is shared by every row. Each fill is followed at once by the row that shows it,
        ' before the next service's fill writes into the same array.
        SettaValoreOutput_PerServizio(DettagliInvolucro, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.H, CalcoloOrario)

        Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.H, "")

        ' Only the first row carries the table label.
        Me.Testo_Riga = ""

        SettaValoreOutput_PerServizio(DettagliInvolucro, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.W, CalcoloOrario)

        Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.W, "")
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            SettaValoreOutput_PerServizio(DettagliInvolucro, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.C, CalcoloOrario)
            Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.C, "")
        End If

        If Aggiungi_L_V_T() Then
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                SettaValoreOutput_PerServizio(DettagliInvolucro, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.L, CalcoloOrario)
                Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.L, "")
            End If
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                SettaValoreOutput_PerServizio(DettagliInvolucro, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.V, CalcoloOrario)
                Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.V, "")
            End If
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                SettaValoreOutput_PerServizio(DettagliInvolucro, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.T, CalcoloOrario)
                Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.T, "")
            End If
        End If

        Tabella_Chiusura()
        aggiungiRiga()

    End Sub

    ''' <summary>
    ''' Builds the plant-side tables with one row per service. These cover on-site production,
    ''' electricity balances, delivered energy, consumption and cost for each energy carrier, and
    ''' the Ep totals and QR. Data comes from DettagliImpianto, with DatiCombustibili passed as the
    ''' last argument. The same service rules apply as in the envelope table.
    ''' </summary>
    Private Sub Tabella_PerServizio_Impianto()
        On Error Resume Next


        Tabella_Intestazione()
        Setta_Um(Um)

        ' Picks the row label from the table kind. Every quantity that relates to the same carrier
        ' (delivered, consumption, cost and, for the grid, exported) shares one label.
        Select Case qualeTabella
            Case E_TABELLA.Producibilita_InSitu_PerServizio_Sol, E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
                Me.Testo_Riga = My.Resources.Energia_termica_da_solare_term0
            Case E_TABELLA.Producibilita_InSitu_PerServizio_Phv, E_TABELLA.Delivered_OnSite_Energia_elettrica_Phv
                Me.Testo_Riga = My.Resources.Energia_elettrica_da_fotov_min0
            Case E_TABELLA.Producibilita_InSitu_PerServizio_CG, E_TABELLA.Delivered_OnSite_Energia_elettrica_CG
                Me.Testo_Riga = My.Resources.Energia_elettrica_da_cogenerat
            Case E_TABELLA.Producibilita_InSitu_PerServizio_Pompe, E_TABELLA.Delivered_OnSite_Energia_elettrica_Pompe
                Me.Testo_Riga = My.Resources.Energia_estratta_dalla_pompa_d0

            Case E_TABELLA.Fabbisogno_Energia_elettrica_Ausiliari, E_TABELLA.FabbisogniTotali_Energia_elettrica, _
                E_TABELLA.ImmediatamenteUtilizzata_Energia_elettrica, _
                E_TABELLA.Eccesso_Energia_elettrica, E_TABELLA.Integrare_Energia_elettrica
                Me.Testo_Riga = My.Resources.Energia_elettrica0

            Case E_TABELLA.Delivered_Nearby_Energia_elettrica_rete, E_TABELLA.Consumo_Energia_elettrica_rete, _
                     E_TABELLA.Costo_Energia_elettrica_rete, E_TABELLA.Exported_Energia_elettrica_rete
                Me.Testo_Riga = My.Resources.Energia_elettrica_da_rete


            Case E_TABELLA.Delivered_Nearby_GAS_NATURALE, E_TABELLA.Consumo_GAS_NATURALE, _
                     E_TABELLA.Costo_GAS_NATURALE

                Me.Testo_Riga = My.Resources.Gas_naturale

            Case E_TABELLA.Delivered_Nearby_GASOLIO, E_TABELLA.Consumo_GASOLIO, _
                         E_TABELLA.Costo_GASOLIO

                Me.Testo_Riga = My.Resources.Gasolio

            Case E_TABELLA.Delivered_Nearby_GPL, E_TABELLA.Consumo_GPL, _
            E_TABELLA.Costo_GPL

                Me.Testo_Riga = My.Resources.GPL

            Case E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, _
            E_TABELLA.Costo_OLIO_COMBUSTIBILE

                Me.Testo_Riga = My.Resources.Olio_Combustibile0

            Case E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA, E_TABELLA.Consumo_BIOMASSA_SOLIDA, _
            E_TABELLA.Costo_BIOMASSA_SOLIDA

                Me.Testo_Riga = My.Resources.Biomassa_solida

            Case E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO, E_TABELLA.Consumo_TELERISCALDAMENTO, _
                    E_TABELLA.Costo_TELERISCALDAMENTO
                Me.Testo_Riga = My.Resources.Teleriscaldamento

            Case E_TABELLA.Delivered_Nearby_CARBONE, E_TABELLA.Consumo_CARBONE, _
                               E_TABELLA.Costo_CARBONE
                Me.Testo_Riga = My.Resources.Carbone

            Case E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, _
                E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
                Me.Testo_Riga = My.Resources.Biomassa_liquida_o_gassosa

            Case E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, _
                E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
                Me.Testo_Riga = My.Resources.Rifiuti_solidi_urbani

            Case E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO, E_TABELLA.Consumo_TELERAFFRESCAMENTO, _
                    E_TABELLA.Costo_TELERAFFRESCAMENTO
                Me.Testo_Riga = My.Resources.Teleraffrescamento

            Case E_TABELLA.Ep_rinnovabile
                Me.Testo_Riga = My.Resources.Ep_rinnovabile
            Case E_TABELLA.Ep_non_rinnovabile
                Me.Testo_Riga = My.Resources.Ep_non_rinnovabile

            Case E_TABELLA.Ep_totale
                Me.Testo_Riga = My.Resources.Ep_totale
            ' QR replaces the unit set by Setta_Um with "%", whereas Ep,nd in the envelope table
            ' appends to it instead.
            Case E_TABELLA.QR
                Me.Testo_Riga = "QR"
                Me.Testo_Um = "%"
        End Select

        ' Heating and hot water are always drawn. Each fill of the shared Valore array is followed
        ' by its row before the next service overwrites it.
        SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.H, DatiCombustibili)

        Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.H, "")

        ' Later rows are left unlabelled, so the label appears once at the top of the table.
        Me.Testo_Riga = ""

        SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.W, DatiCombustibili)

        Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.W, "")
        ' Cooling appears only when the building has cooling.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.C, DatiCombustibili)
            Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.C, "")
        End If

        ' Lighting, ventilation and transport need both Aggiungi_L_V_T and the building's own flag
        ' for each service.
        If Aggiungi_L_V_T() Then
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.L, DatiCombustibili)
                Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.L, "")
            End If
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.V, DatiCombustibili)
                Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.V, "")
            End If
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.T, DatiCombustibili)
                Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.T, "")
            End If
        End If

        ' The table is closed and its row added only after every service row has been emitted.
        Tabella_Chiusura()
        aggiungiRiga()

    End Sub

End Class
