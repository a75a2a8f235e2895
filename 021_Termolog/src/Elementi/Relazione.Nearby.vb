' Computes the yearly value of one energy quantity for one building service, as a single Double
' for the primary-energy grid. CalcolaNearby first asks Edificio whether the service is
' centralized. If it is, most quantities are copied from the single UnitaCalcolo..._CENTRALIZZATA
' object of that service in Risultati_DettagliImpianto_2013. If it is not, they are added up over
' each UnitàImmobiliare in UnitàImmobiliari. Both routes fill a twelve-slot monthly array, and the
' yearly result is the sum of those slots, except for QR, whose yearly figure is rebuilt from two
' recursive calls for renewable and total primary energy. The method only reads results already
' stored on the report, so those results must be filled before the call for its figures to mean
' anything.
Option Strict Off

Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.TAB_Utility
Imports TERMOLOG.Strumenti.Nota
Imports TERMOLOG.Solare.ListaParametri
Imports TERMOLOG.Strumenti.RigaDiritta
Imports TERMOLOG.Archivi.RisultatoVerificaAllegatoA.RisultatoSingolo

Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.UnitàImmobiliare

Imports TERMOLOG.pdfTabula

Imports System
Imports TXTextControl
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports Syncfusion.PdfViewer.Windows

Imports TERMOLOG.Strumenti.Programma

Imports TERMOLOG.Elementi.Relazione.GrigliaGraduatoria

Namespace Elementi
Partial Public Class Relazione


    ''' <summary>
    ''' Returns the yearly total of the quantity chosen by qualeTabella for the service
    ''' singoloServizio, built from twelve monthly values. If no case matches the table or the
    ''' service, the monthly array stays at zero and the result is 0. Example: twelve monthly values
    ''' of 10 each give 120. For QR the result is a percentage taken from two further calls to this
    ''' same method, so a QR request costs two extra full passes over the data.
    ''' </summary>
    Private Function CalcolaNearby(singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, qualeTabella As TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA) As Double
        ' With this handler, any runtime error makes execution continue at the next statement
        ' instead of failing. Examples are a unit whose result object is Nothing, or an index past
        ' the end of a result array. The failing term is simply not added, so a broken unit lowers
        ' the total silently rather than stopping the report. The handler also applies inside the
        ' recursive calls made for QR.
        On Error Resume Next

        ' Twelve monthly slots, indices 0 to 11, all starting at 0. The independent branch adds
        ' into them. Most centralized cases overwrite them with the centralized unit's value.
        Dim res(11) As Double

        ' True when the service is centralized; it decides which of the two large branches
        ' supplies the data. Any service not listed in the Select below, T included, keeps False
        ' and is handled as independent.
        Dim ce As Boolean = False
        Select Case singoloServizio
            ' Each service reads its own flag on Edificio, so H and W can take different routes in
            ' the same building.
            Case E_SINGOLO_SERVIZIO.H : ce = Edificio.CENTRALIZZATO_Riscaldamento
            Case E_SINGOLO_SERVIZIO.W : ce = Edificio.CENTRALIZZATO_ACS
            Case E_SINGOLO_SERVIZIO.C : ce = Edificio.CENTRALIZZATO_Raffrescamento
            ' L and V use CENTRALIZZATO_Riscaldamento, the same flag as H. Switching that flag
            ' therefore moves H, L and V together between the two branches.
            Case E_SINGOLO_SERVIZIO.L : ce = Edificio.CENTRALIZZATO_Riscaldamento
            Case E_SINGOLO_SERVIZIO.V : ce = Edificio.CENTRALIZZATO_Riscaldamento
        End Select

        ' Centralized route. Apart from grid electricity, every case reads the centralized
        ' calculation object of the service and copies its monthly values. T has no case in this
        ' branch, but it never arrives here because ce is always False for T.
        If ce Then
            'centralizzato
            Select Case qualeTabella

                ' Grid electricity is taken from each unit's outPhv_..._2013 result even when the
                ' service is centralized. This case therefore sums over units exactly like the
                ' independent one, except that it has no T line.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete

                    ' With an empty UnitàImmobiliari collection this loop does nothing, and every
                    ' month stays at 0.
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i As Integer = 0 To 11
                            ' The service is tested inside the month loop, so only one of the five
                            ' lines runs for a given call, once per unit and month.
                            Select Case singoloServizio
                                ' Each unit's monthly value is divided by 3.6 before being added.
                                ' Example: two units holding 36 and 18 in the same month give 10 +
                                ' 5 = 15 for that month. This division appears only in the grid
                                ' electricity tables, not in the fuel or primary-energy tables.
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.outPhv_H_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.outPhv_W_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.outPhv_C_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.outPhv_L_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.outPhv_V_2013.Qel_ScopertoDaPhv(i) / 3.6
                            End Select
                        Next
                    Next


                ' Fuel tables here use plain assignment. The month's value is the centralized
                ' unit's Qdel_i_ figure for that fuel, with no sum over units, so any values
                ' stored on the individual units for this service are not read.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                    ' The loop runs once per month, reading slot i of the chosen centralized array
                    ' into slot i of res. Month 0 of the source always lands in month 0 of the
                    ' result.
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            ' The five lines differ only in the centralized object read. H, W, C,
                            ' L and V each have their own UnitaCalcolo object, even where they
                            ' share the heating flag.
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                        End Select
                    Next

                ' Same pattern as natural gas, copying the centralized unit's Qdel_i_GASOLIO month
                ' by month.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                        End Select
                    Next

                ' GPL follows the same copy pattern. A zero in the centralized array gives a zero
                ' month, which adds nothing to the yearly sum.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GPL(i)
                        End Select
                    Next


                ' Copies Qdel_i_OLIO_COMBUSTIBILE from the centralized unit of the service.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                        End Select
                    Next


                ' Solid biomass is copied from Qdel_i_BIOMASSA_SOLIDA. It is kept apart from the
                ' liquid and gaseous biomass table further down.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                        End Select
                    Next

                ' Copies Qdel_i_TELERISCALDAMENTO. The same five services are covered here as in
                ' every other centralized case.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                        End Select
                    Next


                ' Copies Qdel_i_CARBONE from the centralized unit.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_CARBONE(i)
                        End Select
                    Next

                ' Liquid and gaseous biomass share one array, Qdel_i_BIOMASSA_LIQUIDA_GASSOSA, and
                ' one table.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                        End Select
                    Next

                ' Copies Qdel_i_RIFIUTI_SOLIDI_URBANI month by month.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI


                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                        End Select
                    Next

                ' Copies Qdel_i_TELERAFFRESCAMENTO. It is read for every service, not only C.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO


                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                        End Select
                    Next

                ' The pumps production table reads Qos_POMPE. Like the delivered tables, it is
                ' copied per month and summed into the yearly value at the end.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Pompe

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qos_POMPE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qos_POMPE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qos_POMPE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qos_POMPE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qos_POMPE(i)
                        End Select
                    Next

                ' Two different tables share this case and so return the same figure, the
                ' centralized unit's Q_sol_out. Changing this case changes both tables at once.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Sol, TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out(i)
                        End Select
                    Next

                ' Renewable primary energy from Qp_ren. Besides its own use, this case supplies
                ' the numerator of the yearly QR ratio through the recursive call at the end.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Ep_rinnovabile

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i)
                        End Select
                    Next

                ' Non-renewable primary energy from Qp_nren. It takes no part in the yearly QR
                ' ratio, which uses only the renewable and total figures.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Ep_non_rinnovabile

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_nren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_nren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_nren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_nren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_nren(i)
                        End Select
                    Next


                ' Total primary energy from QpTot. The QR recursion calls this case for the
                ' denominator, so a zero total here makes the yearly QR come out as 0.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Ep_totale


                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QpTot(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QpTot(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QpTot(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QpTot(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QpTot(i)
                        End Select
                    Next

                ' The monthly QR percentages stored on the centralized unit are copied as they
                ' are. The yearly figure is handled separately after this Select, by the check for
                ' QR.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.QR

                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QR(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QR(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QR(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QR(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) = Me.Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QR(i)
                        End Select
                    Next

            End Select
        Else
            'Range indipendente

            Select Case qualeTabella

                ' Independent route. Every case walks all units and adds their monthly values, so
                ' each month is the building-wide total for the service. Unlike the centralized
                ' branch, every table here also has a line for T.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete

                    ' The unit loop is outside and the month loop inside, so each unit contributes
                    ' all twelve months before the next unit is read.
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.outPhv_H_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.outPhv_W_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.outPhv_C_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.outPhv_L_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.outPhv_V_2013.Qel_ScopertoDaPhv(i) / 3.6
                                ' T reaches only this branch, since no flag sets ce for it. The
                                ' same division by 3.6 applies.
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.outPhv_T_2013.Qel_ScopertoDaPhv(i) / 3.6
                            End Select
                        Next
                    Next


                ' Fuel amounts are accumulated across units. Example: two units with 4 and 6 of
                ' natural gas in month 0 give res(0) = 10, and each further unit adds its own
                ' amount.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE

                    ' Each UnitàImmobiliare carries its own out_UnitaCalcolo..._2013 object per
                    ' service; these per-unit objects are what this branch reads.
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_GAS_NATURALE(i)
                            End Select
                        Next
                    Next


                ' Gas oil is summed over units from each unit's Qdel_i_GASOLIO.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_GASOLIO(i)
                            End Select
                        Next
                    Next

                ' GPL is summed over units. A unit without GPL contributes its stored values,
                ' normally zero, and leaves the total unchanged.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_GPL(i)
                            End Select
                        Next

                    Next


                ' Sums Qdel_i_OLIO_COMBUSTIBILE over all units for the chosen service.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                            End Select
                        Next

                    Next

                ' Sums solid biomass over all units. It stays separate from the liquid and gaseous
                ' biomass table.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                            End Select
                        Next
                    Next

                ' District heating is summed over units from Qdel_i_TELERISCALDAMENTO, for any of
                ' the six services.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_TELERISCALDAMENTO(i)
                            End Select
                        Next

                    Next


                ' Sums Qdel_i_CARBONE over all units.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_CARBONE(i)
                            End Select
                        Next
                    Next

                ' Liquid and gaseous biomass are summed together, since the unit holds a single
                ' array for both.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            End Select
                        Next
                    Next


                ' Sums Qdel_i_RIFIUTI_SOLIDI_URBANI over all units.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            End Select
                        Next
                    Next


                ' Sums Qdel_i_TELERAFFRESCAMENTO over all units. It is read for every service, not
                ' only C.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                            End Select
                        Next
                    Next

                ' Pump production Qos_POMPE is summed over units, in the same units as stored on
                ' each unit.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Pompe

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qos_POMPE(i)
                            End Select
                        Next

                    Next

                ' As in the centralized branch, both tables return the same per-unit Q_sol_out
                ' sum.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Sol, TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Q_sol_out(i)
                            End Select
                        Next
                    Next

                ' Sum of Qp_ren over units. The yearly QR recursion relies on this case for its
                ' numerator.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Ep_rinnovabile

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qp_ren(i)
                            End Select
                        Next

                    Next

                ' Sum of Qp_nren over units. It is independent of the QR calculation.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Ep_non_rinnovabile

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.Qp_nren(i)
                            End Select
                        Next

                    Next
                ' Sum of QpTot over units. The yearly QR recursion uses this case as its
                ' denominator.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Ep_totale

                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari

                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : res(i) += UI.out_UnitaCalcoloH_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : res(i) += UI.out_UnitaCalcoloW_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : res(i) += UI.out_UnitaCalcoloC_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : res(i) += UI.out_UnitaCalcoloL_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : res(i) += UI.out_UnitaCalcoloV_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : res(i) += UI.out_UnitaCalcoloT_2013.QpTot(i)
                            End Select
                        Next

                    Next

                ' The month loop is outside and the unit loop inside, the reverse of the other
                ' cases. Both sums for a month must be complete before the division, and this
                ' order lets the ratio be taken once per month right after its sums finish.
                Case TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.QR
                    'VA FATTO LA RINNOVABILE * 100 / IL FABBISOGNO TOTALE

                    Dim fabbisogno(11) As Double
                    ' Both arrays are local to this case and start at zero. Each slot is written
                    ' only during its own month's pass.
                    Dim fabbisognoRinnovabile(11) As Double

                    For i As Integer = 0 To 11

                        ' Every unit is visited again for each month, so the units are read twelve
                        ' times here instead of once.
                        For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Risultati_DettagliImpianto_2013.UnitàImmobiliari
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : fabbisogno(i) += UI.out_UnitaCalcoloH_2013.QpTot(i) : fabbisognoRinnovabile(i) += UI.out_UnitaCalcoloH_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : fabbisogno(i) += UI.out_UnitaCalcoloW_2013.QpTot(i) : fabbisognoRinnovabile(i) += UI.out_UnitaCalcoloW_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : fabbisogno(i) += UI.out_UnitaCalcoloC_2013.QpTot(i) : fabbisognoRinnovabile(i) += UI.out_UnitaCalcoloC_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L : fabbisogno(i) += UI.out_UnitaCalcoloL_2013.QpTot(i) : fabbisognoRinnovabile(i) += UI.out_UnitaCalcoloL_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V : fabbisogno(i) += UI.out_UnitaCalcoloV_2013.QpTot(i) : fabbisognoRinnovabile(i) += UI.out_UnitaCalcoloV_2013.Qp_ren(i)
                                ' T takes part here too, so an independent T request gets a
                                ' monthly QR like the other services.
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T : fabbisogno(i) += UI.out_UnitaCalcoloT_2013.QpTot(i) : fabbisognoRinnovabile(i) += UI.out_UnitaCalcoloT_2013.Qp_ren(i)
                            End Select
                        Next

                        ' Example: units totalling 300 renewable and 1200 total in a month give
                        ' 300 / 1200 * 100 = 25. A month where every unit has a zero total gives 0
                        ' / 0, which in Double arithmetic is NaN rather than an error, so the
                        ' error handler never sees it.
                        res(i) = fabbisognoRinnovabile(i) / fabbisogno(i) * 100

                        ' A ratio that isNumero rejects, such as that NaN or an infinity from a
                        ' zero total, is replaced by 0 so the month still shows a number.
                        If Not isNumero(res(i)) Then res(i) = 0

                    Next

            End Select
        End If

        ' The yearly figure is the sum of the twelve monthly values. For QR the yearly figure is
        ' the yearly renewable primary energy * 100 / the yearly total primary energy.
        If qualeTabella = TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.QR Then
            ' The yearly QR is not the sum of monthly percentages: twelve months at 25 would sum
            ' to 300. Instead the method calls itself for the yearly renewable and total primary
            ' energy and takes their ratio times 100. Those calls pass Ep_rinnovabile and
            ' Ep_totale, which fail this QR check, so the recursion stops after one level.
            ' Example: 3000 over 12000 gives 25.
            CalcolaNearby = CalcolaNearby(singoloServizio, TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Ep_rinnovabile) / CalcolaNearby(singoloServizio, TERMOLOG.clGriglia_EnergiaPrimaria.E_TABELLA.Ep_totale) * 100
            ' A zero yearly total makes the division give NaN or infinity. If isNumero rejects the
            ' value, 0 is returned in its place.
            If Not isNumero(CalcolaNearby) Then CalcolaNearby = 0
            ' Leaving here keeps the monthly QR values held in res from being added on top of the
            ' yearly ratio.
            Exit Function
        End If
        ' For every other table the yearly value is the plain sum of the twelve slots. It starts
        ' from the function variable's default of 0, so a call where no case matched returns 0.
        For i As Integer = 0 To 11
            ' Accumulates straight into the function name, which is the value returned when the
            ' method ends.
            CalcolaNearby += res(i)
        Next

    End Function

End Class

End Namespace
