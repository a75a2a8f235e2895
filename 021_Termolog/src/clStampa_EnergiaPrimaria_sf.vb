' Builds a Word report of envelope and plant energy demand, on-site production, electric balance,
' delivered and exported energy and primary energy, laying every section's rows into one
' Syncfusion DocIO table. The constructor creates the document with its single section and table.
' CreazioneTabelle then walks the sections in a fixed order, setting qualeTabella before each
' parameterless Tabella_* call so that call knows which quantity to print, and finally saves
' through salva. Which sections appear depends on CalcoloOrario, legge90_lombardia and, for fuels,
' MostraTabella. The fuel tables actually printed are recorded in TabelleCombustibili so the
' hourly consumption and cost sections repeat exactly those vectors.
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti


Partial Public Class clStampa_EnergiaPrimaria_sf
    Inherits clGriglia_Base

    Private Testo_Combustibile As String = ""

    ''' <summary>
    ''' Delivered-fuel tables printed in the current report, in print order. The fuel pass fills it
    ''' and the hourly consumption and cost loops read it back, so it must be filled before those
    ''' loops run.
    ''' </summary>
    Private TabelleCombustibili As New List(Of E_TABELLA)

    ''' <summary>
    ''' Keyed by table kind, each entry holding two numbers and a text. It is cleared together with
    ''' TabelleCombustibili before the fuel pass, so nothing carries over from an earlier call.
    ''' </summary>
    Private DatiCombustibili As New Generic.Dictionary(Of E_TABELLA,
                        Tuple(Of Double, Double, String))

    ''' <summary>
    ''' Every Tabella_* call in CreazioneTabelle is preceded by setting this field, which is how the
    ''' table kind reaches those parameterless methods; forgetting to set it reprints the previous
    ''' kind.
    ''' </summary>
    Private qualeTabella As E_TABELLA

#Region "dichiaraione elementi privati"

    ''' <summary>
    ''' All sections share this one document, section and table. Titles, blank rows and data rows
    ''' are appended to the same table in call order.
    ''' </summary>
    Private document As WordDocument
    Private section As IWSection
    Private table As IWTable

    ''' <summary>
    ''' Row currently being filled; each row writer replaces it with a new row before adding cells.
    ''' </summary>
    Private row As WTableRow

    ''' <summary>
    ''' Font size passed to every cell written in this class.
    ''' </summary>
    Private Const dimensioneFont As Single = 5

#End Region


    Private pNoRicorsione As Boolean


    Sub New(_Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As TERMOLOG.Archivi.clProgetto, _folderTemp As String, orario As Boolean, _Grid As GridControl,
                   Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional _fileTimeStep As String = "", Optional _diagnosi As Boolean = False, Optional _StoCalcolandoScenarioMigliorato As Boolean = False, Optional _GUID_SCENARIO_ As String = "", Optional _tailored2 As Boolean = False)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, orario, _fileTimeStep, True, _diagnosi, False, _StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_, _tailored2)

        ' Set after the base constructor has run, so the value of 19 stored in the inherited field
        ' is not overwritten by the base.
        nColonne = 19

        'inizializzazione WORD
        document = New Syncfusion.DocIO.DLS.WordDocument()
        ' Only one section and one table are created, and CreazioneTabelle never resets them, so a
        ' second call on the same instance appends a second report below the first.
        section = document.AddSection
        table = section.AddTable
        With table.TableFormat

            ' Two points of left and right padding apply to every cell of the single table.
            .Paddings.Left = 2
            .Paddings.Right = 2

        End With

    End Sub
    ''' <summary>
    ''' Writes every section of the report into the shared table, then saves it to nomeFile.
    ''' Envelope sections need CalcoloOrario; plant and production sections are skipped only for
    ''' legge90_lombardia without hourly calculation; electric balance, delivered, exported and
    ''' primary energy always appear.
    ''' </summary>
    Public Overloads Sub CreazioneTabelle(nomeFile As String)
        ' Any failing title or table is skipped and execution resumes at the next statement, so a
        ' partial report is still produced. When outINV_ZoneRiscaldate is Nothing nothing is
        ' written, but the empty document is still saved.
        On Error Resume Next
        If DettagliInvolucro.outINV_ZoneRiscaldate IsNot Nothing Then

            'prima parte: fabbisogni di energia

            If CalcoloOrario Then
                ' Envelope demand and the useful thermal energy indices are printed only for
                ' hourly calculation.
                aggiungiTitoloVerde(My.Resources.FABBISOGNO_DI_INVOLUCRO) 'INVOLUCRO
                rigaVuota()
                TitoloTabella(My.Resources.FABBISOGNO_DI_ENERGIA_DI_INVOL) 'fabbisogno di energia termica
                rigaVuotaPiccola()

                qualeTabella = E_TABELLA.Fabbisogno_Involucro
                Tabella_PerServizio_Involucro()

                rigaVuota()
                TitoloTabella(My.Resources.INDICI_DI_ENERGIA_TERMICA_UTIL)
                rigaVuotaPiccola()

                qualeTabella = E_TABELLA.Ep_nd
                Tabella_PerServizio_Involucro()

            End If

            ' Skipped only when legge90_lombardia is set and the calculation is not hourly.
            If Not legge90_lombardia OrElse CalcoloOrario Then

                'impianto
                aggiungiTitoloVerde(My.Resources.FABBISOGNO_DI_ENERGIA) 'IMPIANTO

                rigaVuota()

                TitoloTabella(My.Resources.FABBISOGNO_DI_ENERGIA_IN_USCIT) 'fabbisogno di energia termica
                rigaVuotaPiccola()

                qualeTabella = E_TABELLA.Fabbisogno_Uscita_Generatori
                Tabella_PerGeneratore()


                rigaVuota()

                TitoloTabella(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC) 'fabbisogno di energia elettrica
                rigaVuotaPiccola()

                qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_Ausiliari
                Tabella_PerServizio_Impianto()

                rigaVuota()

                TitoloTabella(My.Resources.FABBISOGNO_DI_ENERGIA_IN_INGRE) 'fabbisogno di energia in ingresso dai generatori
                rigaVuotaPiccola()

                qualeTabella = E_TABELLA.Fabbisogno_Ingresso_Generatori
                Tabella_PerGeneratore()


                rigaVuota()

                TitoloTabella(My.Resources.FABBISOGNI_TOTALI_DI_ENERGIA_E)
                rigaVuotaPiccola()

                qualeTabella = E_TABELLA.FabbisogniTotali_Energia_elettrica
                Tabella_PerServizio_Impianto()
            End If

            If Not legge90_lombardia OrElse CalcoloOrario Then

                aggiungiTitoloVerde(My.Resources.PRODUCIBILITA_DEGLI_IMPIANTI_I) 'Produzione


                rigaVuota()

                TitoloTabella(My.Resources.PRODUCIBILITA_DEGLI_IMPIANTI_I)
                rigaVuotaPiccola()

                'grandezze rinnovabili
                qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Sol
                ' Solar thermal, photovoltaic, cogeneration and heat pump production come first
                ' summed over services, then the same four sources split per service under the
                ' next title.
                Tabella_SommaServizi()

                qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Phv
                Tabella_SommaServizi()

                qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_CG
                Tabella_SommaServizi()

                qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Pompe
                Tabella_SommaServizi()

                rigaVuota()

                TitoloTabella(My.Resources.PRODUCIBILITA_DEGLI_IMPIANTI_I0)
                rigaVuotaPiccola()

                qualeTabella = E_TABELLA.Producibilita_InSitu_PerServizio_Sol
                Tabella_PerServizio_Impianto()

                qualeTabella = E_TABELLA.Producibilita_InSitu_PerServizio_Phv
                Tabella_PerServizio_Impianto()

                qualeTabella = E_TABELLA.Producibilita_InSitu_PerServizio_CG
                Tabella_PerServizio_Impianto()

                qualeTabella = E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
                Tabella_PerServizio_Impianto()
            End If


            ' Printed regardless of CalcoloOrario and legge90_lombardia.
            aggiungiTitoloVerde(My.Resources.BILANCIO_DI_ENERGIA_ELETTRICA) 'Bilancio elettrico


            rigaVuota()

            TitoloTabella(My.Resources.ENERGIA_ELETTRICA_IMMEDIATAMEN)
            rigaVuotaPiccola()

            Me.qualeTabella = E_TABELLA.ImmediatamenteUtilizzata_Energia_elettrica
            Tabella_PerServizio_Impianto()

            rigaVuota()

            TitoloTabella(My.Resources.ENERGIA_ELETTRICA_IN_ECCESSO)
            rigaVuotaPiccola()

            Me.qualeTabella = E_TABELLA.Eccesso_Energia_elettrica
            Tabella_PerServizio_Impianto()

            rigaVuota()

            TitoloTabella(My.Resources.ENERGIA_ELETTRICA_DA_INTEGRARE)
            rigaVuotaPiccola()

            Me.qualeTabella = E_TABELLA.Integrare_Energia_elettrica
            Tabella_PerServizio_Impianto()

            aggiungiTitoloVerde(My.Resources. _
                                    BILANCIO_DI_ENERGIA_TOTALE_DEL) 'Bilancio
            rigaVuota()
            TitoloTabella(My.Resources.DELIVERED_FROM_ON_SITE_ENERGIA)
            rigaVuotaPiccola()

            Me.qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
            Tabella_PerServizio_Impianto()

            Me.qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_Phv
            Tabella_PerServizio_Impianto()

            Me.qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_CG
            Tabella_PerServizio_Impianto()

            ' Heat pumps appear among the on-site sources only under legge90_lombardia, while the
            ' other three sources always appear.
            If legge90_lombardia Then

                Me.qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_Pompe
                Tabella_PerServizio_Impianto()

            End If

            ' Reset here because the fuel pass below rebuilds the list of printed vectors from
            ' scratch.
            TabelleCombustibili.Clear()
            DatiCombustibili.Clear()

            rigaVuota()
            TitoloTabella(My.Resources.DELIVERED_FROM_NEARBY_OR_DISTA)
            rigaVuotaPiccola()

            ' Each fuel table is printed and recorded only when MostraTabella accepts the current
            ' qualeTabella; the blank separator row is added only for printed tables.
            Me.qualeTabella = E_TABELLA.Delivered_Nearby_GAS_NATURALE
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()
            End If

            Me.qualeTabella = E_TABELLA.Delivered_Nearby_GASOLIO
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()
            End If


            Me.qualeTabella = E_TABELLA.Delivered_Nearby_GPL
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()
            End If


            Me.qualeTabella = E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()

            End If


            Me.qualeTabella = E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()

            End If


            Me.qualeTabella = E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()

            End If


            Me.qualeTabella = E_TABELLA.Delivered_Nearby_CARBONE
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()
            End If

            Me.qualeTabella = E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()

            End If

            Me.qualeTabella = E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()

            End If

            Me.qualeTabella = E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                rigaVuota()

            End If

            ' Grid electricity is printed and recorded with no MostraTabella check, so
            ' TabelleCombustibili holds at least this entry when the hourly loops run.
            Me.qualeTabella = E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
            TabelleCombustibili.Add(qualeTabella)
            Tabella_PerServizio_Impianto()
            rigaVuota()

            TitoloTabella(My.Resources.EXPORTED_ENERGIA_ESPORTATA)
            rigaVuotaPiccola()

            Me.qualeTabella = E_TABELLA.Exported_Energia_elettrica_rete
            Tabella_PerServizio_Impianto()


            'energia prinaria
            rigaVuota()
            TitoloTabella(My.Resources.ENERGIA_PRIMARIA)
            rigaVuotaPiccola()

            ' Renewable, non-renewable and total primary energy, then QR, each split per service.
            Me.qualeTabella = E_TABELLA.Ep_rinnovabile
            Tabella_PerServizio_Impianto()

            Me.qualeTabella = E_TABELLA.Ep_non_rinnovabile
            Tabella_PerServizio_Impianto()

            Me.qualeTabella = E_TABELLA.Ep_totale
            Tabella_PerServizio_Impianto()

            Me.qualeTabella = E_TABELLA.QR
            Tabella_PerServizio_Impianto()

            If CalcoloOrario Then


                rigaVuota()
                TitoloTabella("CONSUMO TEORICO PER VETTORE ENERGETICO")
                rigaVuotaPiccola()

                ' Each recorded delivered table is mapped to the E_TABELLA value one position
                ' after it, so the printed rows depend on the enum's declaration order. Example:
                ' if only gas and grid electricity were recorded, exactly two tables follow, in
                ' that order.
                For Each tab In TabelleCombustibili

                    qualeTabella = CType(tab + 1, E_TABELLA)
                    Tabella_PerServizio_Impianto()
                Next


                'costi
                rigaVuota()
                TitoloTabella(My.Resources.COSTO_TEORICO_PER_VETTORE_ENER)
                rigaVuotaPiccola()

                ' Same walk with an offset of two, so the cost tables follow the same vectors and
                ' order as the consumption tables.
                For Each tab In TabelleCombustibili
                    qualeTabella = CType(tab + 2, E_TABELLA)
                    Tabella_PerServizio_Impianto()
                Next

            Else

                ' Without hourly calculation, primary energy is split per unit only for
                ' centralised heating with more than one unit and outside legge90_lombardia;
                ' otherwise nothing follows.
                If Edificio.CENTRALIZZATO_Riscaldamento AndAlso Edificio.UnitàImmobiliari.Count > 1 AndAlso Not legge90_lombardia Then
                    'ripartire l'energia tra le diverse unità immobiliari
                    rigaVuota()
                    TitoloTabella(My.Resources.RIPARTIZIONE_DELL_ENERGIA_PRIM)
                    rigaVuotaPiccola()

                    For Each UI In Edificio.UnitàImmobiliari

                        Tabella_PerServizio_SingolaUI(UI)


                    Next

                End If

            End If

        End If

        ' Error trapping is turned off before saving, so a failure in salva reaches the caller
        ' instead of being skipped.
        On Error GoTo 0
        salva(nomeFile)

    End Sub
    ''' <summary>
    ''' True only for the eleven Consumo_ members listed, one for each delivered vector
    ''' CreazioneTabelle can record, grid electricity included; every other value gives False.
    ''' </summary>
    Private Shared Function TabellaIsConsumo(qualeTabella As E_TABELLA) As Boolean

        Select Case qualeTabella

            Case E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Consumo_GPL, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Consumo_TELERISCALDAMENTO,
         E_TABELLA.Consumo_CARBONE, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_TELERAFFRESCAMENTO,
         E_TABELLA.Consumo_Energia_elettrica_rete

                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' True only for the eleven Costo_ members, matching the same vectors as TabellaIsConsumo;
    ''' everything else gives False.
    ''' </summary>
    Private Shared Function TabellaIsCosto(qualeTabella As E_TABELLA) As Boolean

        Select Case qualeTabella
            Case E_TABELLA.Costo_GAS_NATURALE, E_TABELLA.Costo_GASOLIO, E_TABELLA.Costo_GPL, E_TABELLA.Costo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_BIOMASSA_SOLIDA, E_TABELLA.Costo_TELERISCALDAMENTO,
         E_TABELLA.Costo_CARBONE, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_TELERAFFRESCAMENTO,
         E_TABELLA.Costo_Energia_elettrica_rete

                Return True

            Case Else
                Return False
        End Select
    End Function

    'stampa riga singolo servizio
    Private Sub Tabella_Riga_PerServizio_SingolaUI(risultatiUI As TERMOLOG.Archivi.clCertificazione_OUTPUT, singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        ' A failing cell write skips to the next statement, so a row can end up with fewer cells
        ' than the others.
        On Error Resume Next

        ' The new row copies the previous row's format but starts without cells; the scriviCella
        ' calls append them left to right.
        row = table.AddRow(True, False)

        ' Exact height keeps every data row at 8 points whatever the text.
        row.HeightType = Syncfusion.DocIO.DLS.TableRowHeightType.Exactly
        row.Height = 8


        ' Column widths here must line up with the other rows of the shared table.
        GestoreSyncfusion.scriviCella(row, Testo_Riga, dimensioneFont, 40)



        GestoreSyncfusion.scriviCella(row, StringaSingoloServizio(singoloServizio), dimensioneFont, 30)


        GestoreSyncfusion.scriviCellaVuota(row, 2)
        GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, 25, , Syncfusion.DocIO.DLS.HorizontalAlignment.Center)

        ' Stays 0 for a service outside the six cases below; such a row then lacks the three value
        ' cells but still gets a 0.00 share.
        Dim EpRinnovabile As Double = 0

        Select Case singoloServizio

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                ' The three printed values use the Qp_ fields scaled by coeff_Um, while the share
                ' below is computed from the Ep_ fields.
                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_H_ren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_H_nren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_H_tot * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)
                ' coeff_Um cancels in the ratio, so the share is unit-independent: Ep_H_ren 30 and
                ' Ep_H_tot 120 give 30 / 120 × 100 = 25, printed as 25.00.
                EpRinnovabile = risultatiUI.Ep_H_ren * coeff_Um / (risultatiUI.Ep_H_tot * coeff_Um) * 100

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_W_ren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_W_nren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_W_tot * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)
                EpRinnovabile = risultatiUI.Ep_W_ren * coeff_Um / (risultatiUI.Ep_W_tot * coeff_Um) * 100

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_C_ren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_C_nren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_C_tot * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                EpRinnovabile = risultatiUI.Ep_C_ren * coeff_Um / (risultatiUI.Ep_C_tot * coeff_Um) * 100

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_L_ren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                            Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_L_nren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_L_tot * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                EpRinnovabile = risultatiUI.Ep_L_ren * coeff_Um / (risultatiUI.Ep_L_tot * coeff_Um) * 100

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_V_ren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                           Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_V_nren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_V_tot * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                EpRinnovabile = risultatiUI.Ep_V_ren * coeff_Um / (risultatiUI.Ep_V_tot * coeff_Um) * 100
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_T_ren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                           Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_T_nren * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

                GestoreSyncfusion.scriviCella(row, (risultatiUI.Qp_T_tot * coeff_Um).ToString("N2"), dimensioneFont, 40, ,
                             Syncfusion.DocIO.DLS.HorizontalAlignment.Right)
                EpRinnovabile = risultatiUI.Ep_T_ren * coeff_Um / (risultatiUI.Ep_T_tot * coeff_Um) * 100
        End Select


        ' A zero total makes the Double division yield NaN or Infinity instead of raising an
        ' error; any value Programma.isNumero rejects is printed as 0.00.
        If Not Programma.isNumero(EpRinnovabile) Then EpRinnovabile = 0

        GestoreSyncfusion.scriviCella(row, EpRinnovabile.ToString("N2"), dimensioneFont, 40, , Syncfusion.DocIO.DLS.HorizontalAlignment.Right)


    End Sub

End Class
