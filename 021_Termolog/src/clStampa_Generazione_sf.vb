' Builds a Word report of a building plant's monthly generation results, using Syncfusion DocIO.
' The report has one block per generator of each thermal plant, then per-bin data for heat pumps,
' then the air handling units. Every row goes into the single table created in the constructor;
' CreazioneTabelle is the entry point and ends by saving through salva. Each data row takes two
' steps that share class state. The caller sets qualeTabella, and a CreazioneRiga_* method fills
' the twelve monthly slots of Valore together with Testo_Riga and Testo_legenda. A Tabella_Riga_*
' method then writes them as a row, and for generation and bin rows it also records the legend
' entry that stampaLegenda prints at the end of each section.
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports System.Drawing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Web.UI

Public Class clStampa_Generazione_sf
    Inherits clGriglia_Base

    ''' <summary>
    ''' Cache of heating bin tables, keyed by the generator's GUID_XML. Each value maps a bin number
    ''' to a two-dimensional array: the first index is the month (0 to 11) and the second picks a
    ''' quantity column. Tabella_PompaCalore fills it lazily and it lasts as long as the instance,
    ''' so each generator's file is read once. A Nothing result is cached as well, so a failed read
    ''' is not retried.
    ''' </summary>
    Dim binH As Dictionary(Of String, Dictionary(Of Integer, Double(,))) = Nothing
    ''' <summary>
    ''' Same cache for domestic hot water bin tables. It is filled from LeggiFileBIN_ACS, and only
    ''' in the branch that is not Lombardia.
    ''' </summary>
    Dim binW As Dictionary(Of String, Dictionary(Of Integer, Double(,))) = Nothing

    ''' <summary>
    ''' While true, the SPF of a heat pump that is not electrically driven is divided by 0.46 and
    ''' labelled SPER instead of SPF. Nothing in this class changes it.
    ''' </summary>
    Private terzaSerieFAQ As Boolean = True

    ''' <summary>
    ''' Selector shared by the row builders. It must be set before every CreazioneRiga_* call,
    ''' because that method and the Tabella_Riga_* writer it calls both branch on it to choose the
    ''' values, the unit cell and the total cell.
    ''' </summary>
    Private qualeTabella As E_TABELLA

    ''' <summary>
    ''' Identifies every kind of row the report can print. Tabella_Riga_Generazione relies on the
    ''' declared order: it treats every member from Pdc_BIN_h_t through Pdc_BIN_w_coppl as a bin row
    ''' by a range check. A new bin kind must therefore sit inside that range, and any other kind
    ''' outside it.
    ''' </summary>
    Private Enum E_TABELLA
        Generazione_Qgn_out
        Generazione_FC_gn
        Generazione_Ql_gn
        Generazione_Qgn_in
        Generazione_Qaux_gn
        Generazione_eta_gn
        Pdc_BIN_h_t
        Pdc_BIN_w_t
        Pdc_BIN_h_c
        Pdc_BIN_w_c
        Pdc_BIN_h_h
        Pdc_BIN_w_h
        Pdc_BIN_h_eta
        Pdc_BIN_w_eta
        Pdc_BIN_h_cop
        Pdc_BIN_w_cop
        Pdc_BIN_h_qout
        Pdc_BIN_h_qin
        Pdc_BIN_h_qaux
        Pdc_BIN_h_qint
        Pdc_BIN_w_qout
        Pdc_BIN_w_qin
        Pdc_BIN_w_qaux
        Pdc_BIN_h_f
        Pdc_BIN_w_f
        Pdc_BIN_h_coppl
        Pdc_BIN_w_coppl
        UTA_H_Teta_int_ext
        UTA_H_Teta_in_re
        UTA_H_Teta_out_re
        UTA_H_Massa
        UTA_H_Qh_risc_nd
        UTA_C_Ht
        UTA_C_Qvmh
        UTA_C_Qv
        UTA_Qv_el_Mandata
        UTA_Qv_el_Ripresa
    End Enum

    ''' <summary>
    ''' Grid column numbers of the layout, twenty in all, matching nColonne. January is column 5
    ''' (Gen) and December is 16, so month index i maps to column i + Gen.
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
        Spazio_3 = 19
        Legenda = 20
    End Enum


    ''' <summary>
    ''' Passes the building, project, temp folder, grid and run options on to clGriglia_Base. It
    ''' then opens a new Word document with one section holding the only table that every later row
    ''' is appended to.
    ''' </summary>
    Public Sub New(ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _folderTemp As String, ByVal _Grid As Syncfusion.Windows.Forms.Grid.GridControl, Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional ByVal _orario As Boolean = False, Optional ByVal _TimeStep As String = "", Optional ByVal _diagnosi As Boolean = False, Optional ByVal _StoCalcolandoScenarioMigliorato As Boolean = False, Optional ByVal _GUID_SCENARIO_ As String = "", Optional _tailored2 As Boolean = False)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, _orario, _TimeStep, True, _diagnosi, False, _StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_, _tailored2)

        ' Twenty columns, one per member of E_COLONNA.
        nColonne = 20

        document = New Syncfusion.DocIO.DLS.WordDocument()
        section = document.AddSection()
        table = section.AddTable()

        ' Imposta i padding per la tabella
        table.TableFormat.Paddings.Left = 2 ' Spaziatura a sinistra
        table.TableFormat.Paddings.Right = 2 ' Spaziatura a destra

    End Sub

    ''' <summary>
    ''' Left empty: column widths in the Word table come from the width argument of each scriviCella
    ''' call.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()

    End Sub
#Region "Stampa"

    ''' <summary>
    ''' Document, section and table are set up in the constructor. row always refers to the last row
    ''' added, and every method that writes cells first adds a fresh row and sets its exact height.
    ''' </summary>
    Private document As WordDocument
    Private section As IWSection
    Private table As IWTable
    Private row As WTableRow

    ''' <summary>
    ''' Legend of the current section: the symbol shown in a row label mapped to its description. It
    ''' is recreated at the start of each section and filled by Tabella_Riga_Generazione, keeping
    ''' the first description seen per symbol. stampaLegenda prints it.
    ''' </summary>
    Dim dictLegenda As Dictionary(Of String, String)


    ''' <summary>
    ''' Font size for every cell. Row heights (5 × 1.6 = 8) and cell widths (for example 5 × 6 = 30
    ''' for a month column) are multiples of it, so changing it scales the whole table.
    ''' </summary>
    Const dimensioneFont As Single = 5

    ''' <summary>
    ''' Writes the generation section, the heat pump bin section and the air handling unit section,
    ''' in that order, then saves to nomeFile. Under On Error Resume Next a failing statement is
    ''' skipped and the report goes on with the rows already written.
    ''' </summary>
    Public Overloads Sub CreazioneTabelle(ByVal nomeFile As String)
        On Error Resume Next

        ' With no thermal plant list, nothing is written and no file is saved, not even the air
        ' handling unit section.
        If DettagliImpianto.CentraliTermiche Is Nothing Then Exit Sub

        ' Heat pumps serving heating or hot water, collected by generator name for the bin
        ' section. A later generator with the same name does not replace the first one's XML data.
        Dim generatori As New Dictionary(Of String, clGeneratoreBase_XML)

        dictLegenda = New Dictionary(Of String, String)
        ' Green title opening the generation section; the legend was reset just before it.
        aggiungiTitoloVerde(My.Resources.GENERAZIONE)

        For Each ct As cl_CentraleTermica In DettagliImpianto.CentraliTermiche
            ' Each calculated generator is linked to its database record by ID_DB, and that record
            ' to its XML description by GUID_XML. Generators without an XML description get no
            ' block at all.
            For Each gen_CALCOLO As clGeneratore_Calcolo_2013 In ct.generatori_CALCOLO

                Dim gen_DB As clGeneratore_DB = ct.generatori_DB.FindById(gen_CALCOLO.ID_DB)
                Dim gen_xml As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(gen_DB.GUID_XML)
                If gen_xml Is Nothing Then Continue For

                ' In Lombardia mode the SPF table is printed for every generator, using the SPF
                ' already held in gen_CALCOLO. Otherwise only heat pumps serving H or W print it,
                ' after their SPF is recomputed below.
                Dim stampaPompa As Boolean = legge90_lombardia
                Dim stampaElettrica As Boolean = False

                ' Only vapour-compression heat pumps take this branch.
                If gen_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse gen_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then

                    If gen_xml.Serve_H OrElse gen_xml.Serve_W Then
                        If Not generatori.ContainsKey(gen_DB.NomeGeneratore) Then
                            generatori.Add(gen_DB.NomeGeneratore, gen_xml)
                        End If

                        ' The SPF is recomputed here only outside Lombardia mode, and only for
                        ' heat pumps serving heating or hot water.
                        If Not legge90_lombardia Then
                            stampaPompa = True

                            'devo calcolare il SPF

                            Dim qgn_out As Double = gen_CALCOLO.outH.Qgn_out_Stagionale + gen_CALCOLO.outW.Qgn_out_Stagionale

                            ' The heat pump is loaded from its XML only to learn whether it is
                            ' electrically driven. That decides which seasonal input sum becomes
                            ' the SPF denominator.
                            Dim PDC As New clPompaDiCalore(folderTemp, gen_xml.GUID_appartenenza, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen_xml.Servizio)
                            PDC.CaricaDaXML(gen_xml.GUID_XML, gen_xml.GUID_appartenenza)
                            If PDC.PompaElettrica Then
                                stampaElettrica = True
                                ' SPF is seasonal output (H + W) over seasonal input (H + W). For
                                ' example, output 1000 + 200 = 1200 and electric input 300 + 60 =
                                ' 360 give SPF = 3.33. The denominator is first stored in SPF and
                                ' then replaced by the ratio.
                                gen_CALCOLO.SPF = gen_CALCOLO.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale + gen_CALCOLO.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                            Else
                                gen_CALCOLO.SPF = gen_CALCOLO.outH.Qgn_in_Stagionale + gen_CALCOLO.outW.Qgn_in_Stagionale
                            End If

                            ' When the input sum is zero the division is skipped and SPF stays 0.
                            If gen_CALCOLO.SPF <> 0 Then
                                gen_CALCOLO.SPF = qgn_out / gen_CALCOLO.SPF
                            End If
                            ' Non-electric heat pumps are further divided by 0.46 while
                            ' terzaSerieFAQ is set. With output 1200 and input 800, SPF goes from
                            ' 1.5 to 1.5 / 0.46 = 3.26, and Tabella_IndiceSPF labels it SPER.
                            If terzaSerieFAQ AndAlso Not PDC.PompaElettrica Then
                                gen_CALCOLO.SPF /= 0.46
                            End If
                            PDC = Nothing
                        End If
                    End If

                End If

                ' Each generator block is a blank row, the generator's name as a title and a small
                ' gap. It is followed by the optional SPF and biomass tables and one monthly table
                ' per service served.
                rigaVuota()
                TitoloTabella(gen_DB.NomeGeneratore)
                rigaVuotaPiccola()

                If stampaPompa Then
                    Tabella_IndiceSPF(gen_CALCOLO, stampaElettrica)
                End If

                If gen_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                    ' Biomass generators get the reduction-factor table. The heating system is
                    ' looked up through the plant's GUID_SI_H and may be Nothing; in that case
                    ' Tabella_RiduzioneBiomassa uses the generator's own factor.
                    Tabella_RiduzioneBiomassa(gen_xml, DettagliImpianto.SistemiImpiantistici_H.Find(ct.GUID_SI_H))
                End If

                ' Heating, hot water and cooling each get a header row with the month names,
                ' followed by the generation rows from the matching output set.
                If gen_xml.Serve_H Then
                    Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.H)
                    Tabella_Generazione_PerServizio(gen_xml, clDati.E_SINGOLO_SERVIZIO.H, gen_CALCOLO)
                    rigaVuota()
                End If
                If gen_xml.Serve_W Then
                    Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.W)
                    Tabella_Generazione_PerServizio(gen_xml, clDati.E_SINGOLO_SERVIZIO.W, gen_CALCOLO)
                    rigaVuota()
                End If
                If gen_xml.Serve_C Then
                    Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.C)
                    Tabella_Generazione_PerServizio(gen_xml, clDati.E_SINGOLO_SERVIZIO.C, gen_CALCOLO)
                    rigaVuota()
                End If


            Next

        Next

        ' One legend covers all generator blocks and is printed after the last plant.
        If DettagliImpianto.CentraliTermiche.Count > 0 Then
            stampaLegenda()
        End If

        ' The second section appears only when at least one heat pump serving H or W was found
        ' above. The legend is reset so that it lists only the bin symbols.
        If generatori.Count > 0 Then

            dictLegenda = New Dictionary(Of String, String)
            aggiungiTitoloVerde(My.Resources.POMPE_DI_CALORE & " " & My.Resources.Dati_intermedi_per_BIN)

            For Each nomeGeneratore In generatori.Keys
                TitoloTabella(nomeGeneratore)

                rigaVuotaPiccola()

                ' Bin files are read and cached per generator inside Tabella_PompaCalore, keyed by
                ' GUID_XML rather than by name.
                Tabella_PompaCalore(generatori(nomeGeneratore))

            Next

            stampaLegenda()
        End If

        ' Third section: one block per air handling unit. A unit gets heating tables when it
        ' serves H, cooling tables when it serves C, and fan tables for each fan it has.
        If DettagliImpianto.UTA.Count > 0 Then

            dictLegenda = New Dictionary(Of String, String)
            aggiungiTitoloVerde(My.Resources.UTA)


            For Each uta In DettagliImpianto.UTA

                rigaVuota()
                ' The unit's name heads its block, and the tables below follow under it.
                aggiungiTitoloCommento(uta.Nome)

                ' For heating there are two titled tables: first the heat recovery temperatures,
                ' then the air mass and the coil's heating need.
                If uta.Serve_H Then
                    TitoloTabella(My.Resources.RECUPERATORE_DI_CALORE)
                    rigaVuotaPiccola()
                    Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.H)
                    Tabella_UTA_H_RecuperatoreCalore(uta)
                    rigaVuota()
                    TitoloTabella(My.Resources.FABBISOGNO_DELLA_BATTERIA)
                    rigaVuotaPiccola()
                    Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.H)
                    Tabella_UTA_H_FabbisognoBatteria(uta)
                    rigaVuota()
                End If

                If uta.Serve_C Then
                    ' Cooling rows get no title of their own; the header row marks them as
                    ' cooling.
                    Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.C)
                    CreazioneTabelle_UTA_C(uta)
                    rigaVuota()
                End If


                ' For each service it serves, each fan gets two tables: a one-value table with its
                ' effective flow percentage, then a monthly table of its electric energy. Mandata
                ' = True makes Tabella_UTA_1Colonna read the supply fan values.
                If uta.boolVentilatoreMandata Then
                    TitoloTabella(My.Resources.VENTILATORE_DI_MANDATA)
                    rigaVuotaPiccola()
                    If uta.Serve_H Then
                        Tabella_UTA_1Colonna(uta, clDati.E_SINGOLO_SERVIZIO.H, True)
                        rigaVuota()
                        Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.H)
                        Tabella_UTA_Ventilatori_Mandata(uta, clDati.E_SINGOLO_SERVIZIO.H)
                        rigaVuota()
                    End If
                    If uta.Serve_C Then
                        Tabella_UTA_1Colonna(uta, clDati.E_SINGOLO_SERVIZIO.C, True)
                        rigaVuota()
                        Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.C)
                        Tabella_UTA_Ventilatori_Mandata(uta, clDati.E_SINGOLO_SERVIZIO.C)
                        rigaVuota()
                    End If
                End If

                If uta.boolVentilatoreRipresa Then
                    TitoloTabella(My.Resources.VENTILATORE_DI_RIPRESA)
                    rigaVuotaPiccola()
                    If uta.Serve_H Then
                        Tabella_UTA_1Colonna(uta, clDati.E_SINGOLO_SERVIZIO.H, False)
                        rigaVuota()
                        Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.H)
                        Tabella_UTA_Ventilatori_Ripresa(uta, clDati.E_SINGOLO_SERVIZIO.H)
                        rigaVuota()
                    End If
                    If uta.Serve_C Then
                        Tabella_UTA_1Colonna(uta, clDati.E_SINGOLO_SERVIZIO.C, False)
                        rigaVuota()
                        Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.C)
                        Tabella_UTA_Ventilatori_Ripresa(uta, clDati.E_SINGOLO_SERVIZIO.C)
                        rigaVuota()
                    End If
                End If


            Next

            stampaLegenda()

        End If

        ' Error trapping is switched off before saving, so a failure to write the file reaches the
        ' caller instead of being ignored.
        On Error GoTo 0
        salva(nomeFile)

    End Sub

    ''' <summary>
    ''' Monthly electric energy of the return fan for one service. CreazioneRiga_UTA reads OUT_H or
    ''' OUT_C according to singoloServizio.
    ''' </summary>
    Private Sub Tabella_UTA_Ventilatori_Ripresa(ByVal UTA As cl_UTA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        qualeTabella = E_TABELLA.UTA_Qv_el_Ripresa
        CreazioneRiga_UTA(UTA, singoloServizio)

    End Sub
    ''' <summary>
    ''' Same as the return fan table, but reading the supply fan values.
    ''' </summary>
    Private Sub Tabella_UTA_Ventilatori_Mandata(ByVal UTA As cl_UTA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        qualeTabella = E_TABELLA.UTA_Qv_el_Mandata
        CreazioneRiga_UTA(UTA, singoloServizio)


    End Sub
    ''' <summary>
    ''' Three cooling rows, always in the order Ht, Qvmh, Qv.
    ''' </summary>
    Private Sub CreazioneTabelle_UTA_C(ByVal UTA As cl_UTA)
        On Error Resume Next

        qualeTabella = E_TABELLA.UTA_C_Ht
        CreazioneRiga_UTA_C(UTA)

        qualeTabella = E_TABELLA.UTA_C_Qvmh
        CreazioneRiga_UTA_C(UTA)

        qualeTabella = E_TABELLA.UTA_C_Qv
        CreazioneRiga_UTA_C(UTA)


    End Sub
    ''' <summary>
    ''' Three temperature rows in the order Teta,int,ext, Teta,in,re, Teta,out,re. Tabella_Riga_UTA
    ''' prints them in °C with '-' in the total cell.
    ''' </summary>
    Private Sub Tabella_UTA_H_RecuperatoreCalore(ByVal UTA As cl_UTA)
        On Error Resume Next

        qualeTabella = E_TABELLA.UTA_H_Teta_int_ext
        CreazioneRiga_UTA_H(UTA)

        qualeTabella = E_TABELLA.UTA_H_Teta_in_re
        CreazioneRiga_UTA_H(UTA)

        qualeTabella = E_TABELLA.UTA_H_Teta_out_re
        CreazioneRiga_UTA_H(UTA)

    End Sub
    ''' <summary>
    ''' The air mass row (kg) comes first, then the Qh,risc,nd energy row.
    ''' </summary>
    Private Sub Tabella_UTA_H_FabbisognoBatteria(ByVal UTA As cl_UTA)
        On Error Resume Next

        qualeTabella = E_TABELLA.UTA_H_Massa
        CreazioneRiga_UTA_H(UTA)

        qualeTabella = E_TABELLA.UTA_H_Qh_risc_nd
        CreazioneRiga_UTA_H(UTA)

    End Sub

    ''' <summary>
    ''' Writes the per-bin monthly data of one heat pump. For each bin key it writes a tbin row,
    ''' then a label row carrying the bin number in brackets, then the remaining quantities of that
    ''' bin. In Lombardia mode there is one table with an empty service header, and bins are read by
    ''' ID_Cened. Otherwise separate heating and hot water tables are printed from files read by
    ''' GUID_XML, one for each service served.
    ''' </summary>
    Private Sub Tabella_PompaCalore(ByVal pdc As clGeneratoreBase_XML)
        On Error Resume Next

        If legge90_lombardia Then

            ' The cache is created on first use and reused for later generators.
            If binH Is Nothing Then binH = New Dictionary(Of String, Dictionary(Of Integer, Double(,)))
            Dim bin As Dictionary(Of Integer, Double(,)) = Nothing

            If binH.Keys.Contains(pdc.GUID_XML) Then
                bin = binH.Item(pdc.GUID_XML)
            Else
                bin = clPompaDiCalore.LeggiFileBIN_Cened(folderTemp, pdc.ID_Cened)
                binH.Add(pdc.GUID_XML, bin)
            End If

            ' If the Lombardia bin file cannot be read, the method ends without writing any table.
            If bin Is Nothing Then Exit Sub


            ' Totale matches none of the named cases in Tabella_Intestazione, so this header's
            ' service cell is empty.
            Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.Totale)

            For Each key As Integer In bin.Keys
                qualeTabella = E_TABELLA.Pdc_BIN_h_t
                CreazioneRiga_PompaCalore(bin(key))
                ' In Lombardia mode, a bin whose seasonal value is 0 was already left unwritten by
                ' CreazioneRiga_PompaCalore, and this check skips its remaining rows, so such a
                ' bin leaves no trace.
                If ValoreStagionale = 0 Then Continue For

                row = table.AddRow(True, False)
                row.HeightType = TableRowHeightType.Exactly
                row.Height = dimensioneFont * 1.6

                ' Label row for the bin: with Testo_Riga still 'tbin' and key 3, it shows 'tbin'
                ' padded to 31 characters followed by '[3]'. Its single cell is 5 × 7 = 35 wide.
                GestoreSyncfusion.scriviCella(row, String.Format("{0}[{1}]", Testo_Riga.PadRight(31), key), dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)

                qualeTabella = E_TABELLA.Pdc_BIN_h_c
                CreazioneRiga_PompaCalore(bin(key))

                qualeTabella = E_TABELLA.Pdc_BIN_h_h
                CreazioneRiga_PompaCalore(bin(key))


                qualeTabella = E_TABELLA.Pdc_BIN_h_eta
                CreazioneRiga_PompaCalore(bin(key))

                qualeTabella = E_TABELLA.Pdc_BIN_h_cop
                CreazioneRiga_PompaCalore(bin(key))

                qualeTabella = E_TABELLA.Pdc_BIN_h_qout
                CreazioneRiga_PompaCalore(bin(key))

                ' In Lombardia mode, both the heating and the hot water output rows come from the
                ' same heating bin file, in columns 5 and 6. So do the two load factor rows (7 and
                ' 8) and the two COPPL rows (9 and 10).
                qualeTabella = E_TABELLA.Pdc_BIN_w_qout
                CreazioneRiga_PompaCalore(bin(key))

                qualeTabella = E_TABELLA.Pdc_BIN_h_f
                CreazioneRiga_PompaCalore(bin(key))

                qualeTabella = E_TABELLA.Pdc_BIN_w_f
                CreazioneRiga_PompaCalore(bin(key))

                qualeTabella = E_TABELLA.Pdc_BIN_h_coppl
                CreazioneRiga_PompaCalore(bin(key))

                qualeTabella = E_TABELLA.Pdc_BIN_w_coppl
                CreazioneRiga_PompaCalore(bin(key))
            Next

            rigaVuota()

        Else

            ' The heating bin file is read by GUID_XML and cached in binH. When it comes back
            ' Nothing, the heating table is omitted but hot water is still tried.
            If pdc.Serve_H Then

                If binH Is Nothing Then binH = New Dictionary(Of String, Dictionary(Of Integer, Double(,)))
                Dim bin As Dictionary(Of Integer, Double(,)) = Nothing

                If binH.Keys.Contains(pdc.GUID_XML) Then
                    bin = binH.Item(pdc.GUID_XML)
                Else
                    bin = clPompaDiCalore.LeggiFileBIN_Riscaldamento(folderTemp, pdc.GUID_XML)
                    binH.Add(pdc.GUID_XML, bin)
                End If

                If bin IsNot Nothing Then

                    Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.H)

                    For Each key As Integer In bin.Keys
                        qualeTabella = E_TABELLA.Pdc_BIN_h_t
                        CreazioneRiga_PompaCalore(bin(key))

                        ' Same bin label row as in the Lombardia branch, placed after the tbin
                        ' row.
                        row = table.AddRow(True, False)
                        row.HeightType = TableRowHeightType.Exactly
                        row.Height = dimensioneFont * 1.6

                        GestoreSyncfusion.scriviCella(row, String.Format("{0}[{1}]", Testo_Riga.PadRight(31), key), dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)

                        qualeTabella = E_TABELLA.Pdc_BIN_h_c
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_h_h
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_h_eta
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_h_cop
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_h_qout
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_h_qin
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_h_qaux
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_h_qint
                        CreazioneRiga_PompaCalore(bin(key))


                        qualeTabella = E_TABELLA.Pdc_BIN_h_f
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_h_coppl
                        CreazioneRiga_PompaCalore(bin(key))



                    Next

                    rigaVuota()

                End If

            End If

            ' Hot water uses its own cache, binW, and its own bin file, so the two services never
            ' share arrays.
            If pdc.Serve_W Then

                If binW Is Nothing Then binW = New Dictionary(Of String, Dictionary(Of Integer, Double(,)))
                Dim bin As Dictionary(Of Integer, Double(,)) = Nothing

                If binW.Keys.Contains(pdc.GUID_XML) Then
                    bin = binW.Item(pdc.GUID_XML)
                Else
                    bin = clPompaDiCalore.LeggiFileBIN_ACS(folderTemp, pdc.GUID_XML)
                    binW.Add(pdc.GUID_XML, bin)
                End If


                If bin IsNot Nothing Then
                    Tabella_Intestazione(clDati.E_SINGOLO_SERVIZIO.W)

                    For Each key As Integer In bin.Keys
                        qualeTabella = E_TABELLA.Pdc_BIN_w_t
                        CreazioneRiga_PompaCalore(bin(key))

                        row = table.AddRow(True, False)
                        row.HeightType = TableRowHeightType.Exactly
                        row.Height = dimensioneFont * 1.6

                        GestoreSyncfusion.scriviCella(row, String.Format("{0}[{1}]", Testo_Riga.PadRight(31), key), dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)

                        qualeTabella = E_TABELLA.Pdc_BIN_w_c
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_w_h
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_w_eta
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_w_cop
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_w_qout
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_w_qin
                        CreazioneRiga_PompaCalore(bin(key))


                        qualeTabella = E_TABELLA.Pdc_BIN_w_qaux
                        CreazioneRiga_PompaCalore(bin(key))

                        qualeTabella = E_TABELLA.Pdc_BIN_w_f
                        CreazioneRiga_PompaCalore(bin(key))

                    Next

                    rigaVuota()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills Valore for the twelve months of one bin from bin(month, column), choosing the column
    ''' by qualeTabella, then writes the row. In both modes, columns 0 to 4 hold tbin, θc, θh,
    ''' ηhx,cy and COP. From column 5 on the modes differ. Lombardia: 5/6 hold H/W output, 7/8 H/W
    ''' load factor and 9/10 H/W COPPL. Otherwise: 7 holds output, 8 input, 9 auxiliary, 10
    ''' integration and 6 load factor, and COPPL is fixed. Energies are multiplied by coeff_Um.
    ''' </summary>
    Private Sub CreazioneRiga_PompaCalore(ByVal bin As Double(,))
        On Error Resume Next

        ' Clearing the twelve month slots means that a row whose case does not match, or whose
        ' reads fail under Resume Next, prints zeros rather than the previous row's values.
        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            Case E_TABELLA.Pdc_BIN_w_t, E_TABELLA.Pdc_BIN_h_t
                Testo_Riga = "tbin"
                Testo_legenda = My.Resources.Durata_di_calcolo_del_bin
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 0)
                    Else
                        Valore(i) = bin(i, 0)
                    End If
                Next
                ' In Lombardia mode a bin with a zero seasonal value leaves here before
                ' Tabella_Riga_Generazione, so not even its tbin row is written.
                If legge90_lombardia AndAlso ValoreStagionale = 0 Then Exit Sub


            Case E_TABELLA.Pdc_BIN_h_c, E_TABELLA.Pdc_BIN_w_c
                Testo_Riga = "θc"
                Testo_legenda = My.Resources._Temperatura_della_sorgente_fr
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 1)
                    Else
                        Valore(i) = bin(i, 1)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_h_h, E_TABELLA.Pdc_BIN_w_h
                Testo_Riga = "θh"
                Testo_legenda = My.Resources.Temperatura_del_pozzo_caldo_in
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 2)
                    Else
                        Valore(i) = bin(i, 2)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_h_eta, E_TABELLA.Pdc_BIN_w_eta
                Testo_Riga = "ηhx,cy"
                Testo_legenda = My.Resources._Rendimento_di_secondo_princip
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 3)
                    Else
                        Valore(i) = bin(i, 3)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_h_cop, E_TABELLA.Pdc_BIN_w_cop
                Testo_Riga = "COPvc/ass,x,y"
                Testo_legenda = My.Resources.Coefficiente_di_prestazione_pe
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 4)
                    Else
                        Valore(i) = bin(i, 4)
                    End If
                Next
            ' Energy rows are converted with coeff_Um; the durations, temperatures and ratios
            ' above are not.
            Case E_TABELLA.Pdc_BIN_h_qout
                Testo_Riga = "Qgn,out,H,PdC"
                Testo_legenda = My.Resources.Energia_media_erogata_dal_gene
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 5) * coeff_Um
                    Else
                        Valore(i) = bin(i, 7) * coeff_Um
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_w_qout
                Testo_Riga = "Qgn,out,W,PdC"
                Testo_legenda = My.Resources._Energia_media_erogata_dal_gen
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 6) * coeff_Um
                    Else
                        Valore(i) = bin(i, 7) * coeff_Um
                    End If
                Next

            ' Input, auxiliary and integration energies are read only by the branch that is not
            ' Lombardia, and they use the same columns 8, 9 and 10 for heating and hot water.
            Case E_TABELLA.Pdc_BIN_h_qin
                Testo_Riga = "Qgn,in,H,PdC"
                Testo_legenda = My.Resources._Energia_media_in_ingresso_ric
                For i = 0 To 11
                    Valore(i) = bin(i, 8) * coeff_Um
                Next
            Case E_TABELLA.Pdc_BIN_w_qin
                Testo_Riga = "Qgn,in,W,PdC"
                Testo_legenda = My.Resources._Energia_media_in_ingresso_ric0
                For i = 0 To 11
                    Valore(i) = bin(i, 8) * coeff_Um
                Next

            Case E_TABELLA.Pdc_BIN_h_qaux
                Testo_Riga = "Qgn,aux,H,PdC"
                Testo_legenda = My.Resources.Energia_media_assorbita_dal_ge
                For i = 0 To 11
                    Valore(i) = bin(i, 9) * coeff_Um
                Next
            Case E_TABELLA.Pdc_BIN_w_qaux
                Testo_Riga = "Qgn,aux,W,PdC"
                Testo_legenda = My.Resources._Energia_media_assorbita_dal_g
                For i = 0 To 11
                    Valore(i) = bin(i, 9) * coeff_Um
                Next

            Case E_TABELLA.Pdc_BIN_h_qint
                Testo_Riga = "Qgn,int,H,PdC"
                Testo_legenda = My.Resources.Fabbisogno_di_integrazione_del
                For i = 0 To 11
                    Valore(i) = bin(i, 10) * coeff_Um
                Next

            ' Load factor: column 7 (heating) or 8 (hot water) in Lombardia mode, column 6 for
            ' both services otherwise.
            Case E_TABELLA.Pdc_BIN_h_f
                Testo_Riga = "FCH,i"
                Testo_legenda = My.Resources.Fattore_di_carico_del_generato
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 7)
                    Else
                        Valore(i) = bin(i, 6)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_w_f
                Testo_Riga = "FCW,i"
                Testo_legenda = My.Resources.Fattore_di_carico_del_generato0
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 8)
                    Else
                        Valore(i) = bin(i, 6)
                    End If
                Next

            Case E_TABELLA.Pdc_BIN_h_coppl
                Testo_Riga = "COPPL,H"
                Testo_legenda = My.Resources.Coefficiente_di_prestazione_pe0
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 9)
                    Else
                        ' Outside Lombardia mode COPPL is not read from the file: every month
                        ' shows 5.00.
                        Valore(i) = 5#
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_w_coppl
                Testo_Riga = "COPPL,W"
                Testo_legenda = My.Resources._Coefficiente_di_prestazione_p
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 10)
                    Else
                        Valore(i) = 5#
                    End If
                Next

        End Select

        ' The shared Testo_Riga, Valore and qualeTabella set above are what the writer turns into
        ' the row.
        Tabella_Riga_Generazione()
    End Sub

    ''' <summary>
    ''' Prints one service's generation rows from the matching output set (outH, outW or outC):
    ''' output, load factor, losses, input, auxiliary energy and efficiency, in that order. Any
    ''' other service value leaves OUT as Nothing.
    ''' </summary>
    Private Sub Tabella_Generazione_PerServizio(ByVal gen_XML As clGeneratoreBase_XML, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal gen_CALCOLO As clGeneratore_Calcolo_2013)
        On Error Resume Next

        Dim OUT As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                OUT = gen_CALCOLO.outH
            Case clDati.E_SINGOLO_SERVIZIO.W
                OUT = gen_CALCOLO.outW
            Case clDati.E_SINGOLO_SERVIZIO.C
                OUT = gen_CALCOLO.outC
        End Select

        qualeTabella = E_TABELLA.Generazione_Qgn_out
        CreazioneRiga_Generazione(gen_XML, OUT)

        qualeTabella = E_TABELLA.Generazione_FC_gn
        CreazioneRiga_Generazione(gen_XML, OUT)

        ' The losses row Ql,gn is left out for cogeneration and for heat pumps.
        Dim stampaQl As Boolean = True

        Select Case gen_XML.categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                stampaQl = False
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                stampaQl = False
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                stampaQl = False
        End Select

        If stampaQl Then
            qualeTabella = E_TABELLA.Generazione_Ql_gn
            CreazioneRiga_Generazione(gen_XML, OUT)
        End If

        qualeTabella = E_TABELLA.Generazione_Qgn_in
        CreazioneRiga_Generazione(gen_XML, OUT)

        qualeTabella = E_TABELLA.Generazione_Qaux_gn
        CreazioneRiga_Generazione(gen_XML, OUT)

        qualeTabella = E_TABELLA.Generazione_eta_gn
        CreazioneRiga_Generazione(gen_XML, OUT)

        OUT = Nothing

    End Sub

    ''' <summary>
    ''' Fills Valore with the supply or return fan's monthly electric energy, scaled by coeff_Um. It
    ''' reads OUT_H for H and OUT_C for C; any other service leaves the months at zero. The row is
    ''' written through Tabella_Riga_UTA.
    ''' </summary>
    Private Sub CreazioneRiga_UTA(ByVal UTA As cl_UTA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            Case E_TABELLA.UTA_Qv_el_Mandata
                Testo_Riga = "Qv,el,mandata"
                For i = 0 To 11
                    Select Case singoloServizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            Valore(i) = UTA.OUT_H.Qve_el_Mandata(i) * coeff_Um
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            Valore(i) = UTA.OUT_C.Qve_el_Mandata(i) * coeff_Um
                    End Select
                Next

            Case E_TABELLA.UTA_Qv_el_Ripresa
                Testo_Riga = "Qv,el,ripresa"
                For i = 0 To 11
                    Select Case singoloServizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            Valore(i) = UTA.OUT_H.Qve_el_Ripresa(i) * coeff_Um
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            Valore(i) = UTA.OUT_C.Qve_el_Ripresa(i) * coeff_Um
                    End Select
                Next
        End Select

        Tabella_Riga_UTA(UTA)

    End Sub
    ''' <summary>
    ''' Cooling rows from OUT_C. Ht and Qvmh are copied unscaled and printed in kJ/kg; only Qv is
    ''' multiplied by coeff_Um, so its unit comes from Testo_Um.
    ''' </summary>
    Private Sub CreazioneRiga_UTA_C(ByVal UTA As cl_UTA)
        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            Case E_TABELLA.UTA_C_Ht
                Testo_Riga = "Ht"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_C.Ht(i)
                Next
                Testo_legenda = My.Resources.entalpia_dell_aria_esterna_del

            Case E_TABELLA.UTA_C_Qvmh
                Testo_Riga = "Qvmh"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_C.Qvmh(i)
                Next
                Testo_legenda = My.Resources.fabbisogno_specifico_orario_me

            Case E_TABELLA.UTA_C_Qv
                Testo_Riga = "Qv"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_C.Qv(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.fabbisogno_aggiuntivo_per_vent

        End Select

        Tabella_Riga_UTA(UTA)

    End Sub
    ''' <summary>
    ''' Heating rows from OUT_H. The three temperatures and the air mass are copied unscaled; only
    ''' Qh,risc,nd is multiplied by coeff_Um.
    ''' </summary>
    Private Sub CreazioneRiga_UTA_H(ByVal UTA As cl_UTA)
        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella

            Case E_TABELLA.UTA_H_Teta_int_ext
                Testo_Riga = "Teta,int,ext"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Teta_int_ext(i)
                Next
                Testo_legenda = My.Resources.temperatura_dell_aria_in_ingre
            Case E_TABELLA.UTA_H_Teta_in_re
                Testo_Riga = "Teta,in,re"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Teta_in_re(i)
                Next
                Testo_legenda = My.Resources.temperatura_in_ingresso_al_rec
            Case E_TABELLA.UTA_H_Teta_out_re
                Testo_Riga = "Teta,out,re"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Teta_out_re(i)
                Next
                Testo_legenda = My.Resources.temperatura_in_uscita_dal_recu
            Case E_TABELLA.UTA_H_Massa
                Testo_Riga = "Massa d'aria movimentata"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Massa_aria(i)
                Next
                Testo_legenda = My.Resources.Massa_d_aria_movimentata_dal_v
            Case E_TABELLA.UTA_H_Qh_risc_nd
                Testo_Riga = "Qh,risc,nd"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Qh_risc_nd(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.fabbisogno_di_energia_termica_

        End Select

        Tabella_Riga_UTA(UTA)

    End Sub

    ''' <summary>
    ''' Fills Valore with one monthly quantity of a generator's per-service output, chosen by
    ''' qualeTabella, and writes it through Tabella_Riga_Generazione. Energy rows are scaled by
    ''' coeff_Um; the load factor and the efficiency are ratios and are not.
    ''' </summary>
    Private Sub CreazioneRiga_Generazione(ByVal gen_XML As clGeneratoreBase_XML, ByVal OUT As clGeneratore_Calcolo_2013_OUTPUT_PerServizio)
        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            Case E_TABELLA.Generazione_Qgn_out
                Testo_Riga = "Qgn,out"
                For i = 0 To 11
                    Valore(i) = OUT.Qgn_out(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos
            Case E_TABELLA.Generazione_FC_gn
                Testo_Riga = "FC,gn"
                For i = 0 To 11
                    Valore(i) = OUT.Fc_gn(i)
                Next
                Testo_legenda = My.Resources.fattore_di_carico_del_generato1
            Case E_TABELLA.Generazione_Ql_gn
                Testo_Riga = "Ql,gn"
                For i = 0 To 11
                    Valore(i) = OUT.Ql_gn(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.perdite_del_sottosistema_di_ge
            Case E_TABELLA.Generazione_Qgn_in
                Testo_Riga = "Qgn,in"

                ' The input row shows the electric input for electrically driven heat pumps and
                ' for electric generators, and the ordinary input for every other generator. A
                ' heat pump has to be loaded from XML to tell which applies.
                Dim elettrica As Boolean = False


                If gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                    Dim pdc As New clPompaDiCalore(folderTemp, gen_XML.GUID_appartenenza, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen_XML.Servizio)
                    pdc.CaricaDaXML(gen_XML.GUID_XML, gen_XML.GUID_appartenenza)
                    elettrica = pdc.PompaElettrica
                    pdc = Nothing
                ElseIf gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                    elettrica = True
                End If

                For i = 0 To 11
                    If elettrica Then
                        Valore(i) = OUT.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i) * coeff_Um
                    Else
                        Valore(i) = OUT.Qgn_in(i) * coeff_Um
                    End If
                Next
                Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott

            Case E_TABELLA.Generazione_Qaux_gn
                Testo_Riga = "Qaux,gn"
                For i = 0 To 11
                    Valore(i) = OUT.Qaux_gn(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.fabbisogno_di_energia_elettric0
            Case E_TABELLA.Generazione_eta_gn
                Testo_Riga = "η,gn"

                ' Same electric check as for the input row, so the efficiency divides by the same
                ' input that the table shows.
                Dim elettrica As Boolean = False


                If gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                    Dim pdc As New clPompaDiCalore(folderTemp, gen_XML.GUID_appartenenza, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen_XML.Servizio)
                    pdc.CaricaDaXML(gen_XML.GUID_XML, gen_XML.GUID_appartenenza)
                    elettrica = pdc.PompaElettrica
                    pdc = Nothing
                ElseIf gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                    elettrica = True
                End If


                ' Monthly efficiency is output over input, both scaled by coeff_Um so the unit
                ' cancels; output 500 and input 400 give 1.25. A month with no output shows 0. A
                ' month with output but zero input gets NaN, which the total cell leaves out of
                ' its average.
                For i = 0 To 11
                    If OUT.Qgn_out(i) = 0 Then
                        Valore(i) = 0
                    Else
                        Dim qin As Double
                        If elettrica Then
                            qin = OUT.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i) * coeff_Um
                        Else
                            qin = OUT.Qgn_in(i) * coeff_Um
                        End If
                        If qin = 0 Then
                            Valore(i) = Double.NaN
                        Else
                            Valore(i) = (OUT.Qgn_out(i) * coeff_Um) / qin
                        End If
                    End If
                Next
                Testo_legenda = My.Resources.efficienza_del_sistema_di_gene

        End Select

        Tabella_Riga_Generazione()

    End Sub

    ''' <summary>
    ''' One-value table for a fan: a grey header with the service name and Um, then the effective
    ''' flow row. Mandata picks the supply fan, otherwise the return fan, from OUT_H or OUT_C; other
    ''' services get only the header.
    ''' </summary>
    Private Sub Tabella_UTA_1Colonna(ByVal UTA As cl_UTA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal Mandata As Boolean)
        On Error Resume Next

        Tabella1Colonna_Intestazione(singoloServizio)

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Mandata Then
                    Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "-", UTA.OUT_H.VentilatoreMandata_PercPortataEffettiva)
                Else
                    Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "-", UTA.OUT_H.VentilatoreRipresa_PercPortataEffettiva)
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                If Mandata Then
                    Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "-", UTA.OUT_C.VentilatoreMandata_PercPortataEffettiva)
                Else
                    Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "-", UTA.OUT_C.VentilatoreRipresa_PercPortataEffettiva)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Row of label, spacer, unit and one value with two decimals. The widths (×9, ×0.4, ×5, ×6)
    ''' match Tabella1Colonna_Intestazione, so the cells line up under the header.
    ''' </summary>
    Private Sub Tabella1Colonna_Riga(ByVal Testo As String, ByVal UM As String, ByVal valore As Double)
        On Error Resume Next

        ' Terza riga di intestazione
        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        GestoreSyncfusion.scriviCella(row, Testo, dimensioneFont, dimensioneFont * 9, Color.Empty, HorizontalAlignment.Left)
        GestoreSyncfusion.scriviCellaVuota(row, dimensioneFont * 0.4)
        GestoreSyncfusion.scriviCella(row, UM, dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, valore.ToString("N2"), dimensioneFont, dimensioneFont * 6, Color.Empty, HorizontalAlignment.Right)

    End Sub

    ''' <summary>
    ''' Grey header of the one-value table: service name, spacer, 'Um' and an empty cell above the
    ''' value. Services other than H, W and C get an empty name cell.
    ''' </summary>
    Private Sub Tabella1Colonna_Intestazione(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                GestoreSyncfusion.scriviCella(row, My.Resources.Riscaldamento, dimensioneFont, dimensioneFont * 9, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
            Case clDati.E_SINGOLO_SERVIZIO.W
                GestoreSyncfusion.scriviCella(row, My.Resources.ACS, dimensioneFont, dimensioneFont * 9, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
            Case clDati.E_SINGOLO_SERVIZIO.C
                GestoreSyncfusion.scriviCella(row, My.Resources.Raffrescamento, dimensioneFont, dimensioneFont * 9, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
            Case Else
                GestoreSyncfusion.scriviCella(row, "", dimensioneFont, dimensioneFont * 9, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        End Select
        GestoreSyncfusion.scriviCellaVuota(row, dimensioneFont * 0.4)
        GestoreSyncfusion.scriviCella(row, "Um", dimensioneFont, dimensioneFont * 5, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)

    End Sub

    ''' <summary>
    ''' Writes one monthly row of an air handling unit from Testo_Riga and Valore: label, spacer,
    ''' unit, twelve month cells, spacer and total. The widths repeat those of Tabella_Intestazione.
    ''' </summary>
    Private Sub Tabella_Riga_UTA(ByVal UTA As cl_UTA)
        On Error Resume Next

        Dim stampa As Boolean = True

        ' Quarta riga di dati
        row = table.AddRow(True, False)

        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        GestoreSyncfusion.scriviCella(row, Testo_Riga, dimensioneFont, dimensioneFont * 9, Color.Empty, HorizontalAlignment.Left)
        GestoreSyncfusion.scriviCellaVuota(row, dimensioneFont * 0.4)
        ' The unit is fixed for temperatures (°C), air mass (kg) and Ht/Qvmh (kJ/kg); every other
        ' row takes Testo_Um.
        Select Case qualeTabella
            Case E_TABELLA.UTA_H_Teta_int_ext, E_TABELLA.UTA_H_Teta_in_re, E_TABELLA.UTA_H_Teta_out_re
                GestoreSyncfusion.scriviCella(row, "°C", dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
            Case E_TABELLA.UTA_H_Massa
                GestoreSyncfusion.scriviCella(row, "kg", dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
            Case E_TABELLA.UTA_C_Ht, E_TABELLA.UTA_C_Qvmh
                GestoreSyncfusion.scriviCella(row, "kJ/kg", dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
            Case Else
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
        End Select

        For i = 0 To 11
            Dim colonna As Integer = i + E_COLONNA.Gen

            If stampa Then
                GestoreSyncfusion.scriviCella(row, Valore(i).ToString("N2"), dimensioneFont, dimensioneFont * 6, Color.Empty, HorizontalAlignment.Right)
            Else
                GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, dimensioneFont * 6, Color.Empty, HorizontalAlignment.Right)
            End If
        Next

        GestoreSyncfusion.scriviCellaVuota(row, dimensioneFont * 0.4)

        If stampa Then
            ' Temperature rows show '-' as total; every other row shows ValoreStagionale with two
            ' decimals.
            Select Case qualeTabella
                Case E_TABELLA.UTA_H_Teta_int_ext, E_TABELLA.UTA_H_Teta_in_re, E_TABELLA.UTA_H_Teta_out_re
                    GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, dimensioneFont * 8, Color.Empty, HorizontalAlignment.Right)
                Case Else
                    GestoreSyncfusion.scriviCella(row, ValoreStagionale.ToString("N2"), dimensioneFont, dimensioneFont * 8, Color.Empty, HorizontalAlignment.Right)
            End Select
        Else
            GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, dimensioneFont * 8, Color.Empty, HorizontalAlignment.Left)
        End If

    End Sub

    ''' <summary>
    ''' Writes one monthly row for generator and bin tables from Testo_Riga, Valore and
    ''' qualeTabella, using the same cell widths as Tabella_Intestazione. It then records Testo_Riga
    ''' with its legend text.
    ''' </summary>
    Private Sub Tabella_Riga_Generazione()
        On Error Resume Next

        ' Quarta riga di dati
        row = table.AddRow(True, False)

        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        GestoreSyncfusion.scriviCella(row, Testo_Riga, dimensioneFont, dimensioneFont * 9, Color.Empty, HorizontalAlignment.Left)
        GestoreSyncfusion.scriviCellaVuota(row, dimensioneFont * 0.4)
        ' Unit cell: '-' for ratios (load factors, efficiencies, COP), 'h' for bin durations, '°C'
        ' for bin temperatures and Testo_Um for energies.
        Select Case qualeTabella
            Case E_TABELLA.Generazione_FC_gn, E_TABELLA.Generazione_eta_gn, E_TABELLA.Pdc_BIN_h_eta, E_TABELLA.Pdc_BIN_w_eta, E_TABELLA.Pdc_BIN_h_cop, E_TABELLA.Pdc_BIN_w_cop,
                E_TABELLA.Pdc_BIN_h_f, E_TABELLA.Pdc_BIN_w_f, E_TABELLA.Pdc_BIN_h_coppl, E_TABELLA.Pdc_BIN_w_coppl
                GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
            Case E_TABELLA.Pdc_BIN_h_t, E_TABELLA.Pdc_BIN_w_t
                GestoreSyncfusion.scriviCella(row, "h", dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
            Case E_TABELLA.Pdc_BIN_h_c, E_TABELLA.Pdc_BIN_w_c, E_TABELLA.Pdc_BIN_h_h, E_TABELLA.Pdc_BIN_w_h
                GestoreSyncfusion.scriviCella(row, "°C", dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
            Case Else
                GestoreSyncfusion.scriviCella(row, Testo_Um, dimensioneFont, dimensioneFont * 5, Color.Empty, HorizontalAlignment.Center)
        End Select

        For i = 0 To 11
            Dim colonna As Integer = i + E_COLONNA.Gen
            ' Each month is printed with two decimals. A NaN efficiency is printed as the
            ' formatter renders NaN.
            GestoreSyncfusion.scriviCella(row, Valore(i).ToString("N2"), dimensioneFont, dimensioneFont * 6, Color.Empty, HorizontalAlignment.Right)

            ' Bin rows also flag each non-zero month in the grid at row nRiga. The range test
            ' depends on the enum's order, and colonna = i + Gen puts January in column 5 and
            ' December in 16.
            If qualeTabella >= E_TABELLA.Pdc_BIN_h_t AndAlso qualeTabella <= E_TABELLA.Pdc_BIN_w_coppl AndAlso Valore(i) <> 0 Then Grid_Cella_RiempimentoGrigioChiaro(nRiga, colonna)
        Next

        GestoreSyncfusion.scriviCellaVuota(row, dimensioneFont * 0.4)

        ' Total cell: '-' for the load factor and every bin row, the mean of the valid months for
        ' efficiency, and ValoreStagionale for every other row.
        Select Case qualeTabella
            Case E_TABELLA.Generazione_FC_gn, E_TABELLA.Pdc_BIN_h_t, E_TABELLA.Pdc_BIN_w_t, E_TABELLA.Pdc_BIN_h_c, E_TABELLA.Pdc_BIN_w_c,
                E_TABELLA.Pdc_BIN_h_h, E_TABELLA.Pdc_BIN_w_h, E_TABELLA.Pdc_BIN_h_eta, E_TABELLA.Pdc_BIN_w_eta,
                E_TABELLA.Pdc_BIN_h_cop, E_TABELLA.Pdc_BIN_w_cop, E_TABELLA.Pdc_BIN_h_f, E_TABELLA.Pdc_BIN_w_f, E_TABELLA.Pdc_BIN_h_coppl, E_TABELLA.Pdc_BIN_w_coppl
                GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, dimensioneFont * 8, Color.Empty, HorizontalAlignment.Left)
            Case E_TABELLA.Generazione_eta_gn
                ' Mean over the months with a positive, non-NaN efficiency. For example, 1.2, 1.6,
                ' 0 and NaN give (1.2 + 1.6) / 2 = 1.40. With no such month, '-' is printed.
                Dim cont As Integer = 0
                Dim somma As Double = 0
                For i = 0 To 11
                    If Not Double.IsNaN(Valore(i)) AndAlso Valore(i) > 0 Then
                        cont += 1
                        somma += Valore(i)
                    End If
                Next
                If cont = 0 Then
                    GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, dimensioneFont * 8, Color.Empty, HorizontalAlignment.Right)
                Else
                    GestoreSyncfusion.scriviCella(row, (somma / cont).ToString("N2"), dimensioneFont, dimensioneFont * 8, Color.Empty, HorizontalAlignment.Right)
                End If
            Case Else
                GestoreSyncfusion.scriviCella(row, ValoreStagionale.ToString("N2"), dimensioneFont, dimensioneFont * 8, Color.Empty, HorizontalAlignment.Right)
        End Select


        ' The first legend text stored for a symbol is kept. Rows that share a label, such as
        ' Qgn,out under both H and W, therefore add a single legend line.
        If dictLegenda.ContainsKey(Testo_Riga) = False Then
            dictLegenda.Add(Testo_Riga, Testo_legenda)
        End If

    End Sub


    ''' <summary>
    ''' Grey header row: service name, spacer, 'Um', the twelve month abbreviations GEN to DIC,
    ''' spacer and 'TOTALI'. Its widths (×9, ×0.4, ×5, twelve ×6, ×0.4, ×8) are the ones every
    ''' monthly row repeats, so columns line up only while both sides use the same multiples.
    ''' </summary>
    Private Sub Tabella_Intestazione(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next

        row = table.AddRow(True, False)

        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        ' Prima riga di intestazione
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                GestoreSyncfusion.scriviCella(row, My.Resources.Riscaldamento, dimensioneFont, dimensioneFont * 9, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
            Case clDati.E_SINGOLO_SERVIZIO.W
                GestoreSyncfusion.scriviCella(row, My.Resources.ACS, dimensioneFont, dimensioneFont * 9, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
            Case clDati.E_SINGOLO_SERVIZIO.C
                GestoreSyncfusion.scriviCella(row, My.Resources.Raffrescamento, dimensioneFont, dimensioneFont * 9, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
            Case Else
                GestoreSyncfusion.scriviCella(row, "", dimensioneFont, dimensioneFont * 9, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)

        End Select

        GestoreSyncfusion.scriviCellaVuota(row, dimensioneFont * 0.4)

        ' Prima riga di intestazione
        GestoreSyncfusion.scriviCella(row, "Um", dimensioneFont, dimensioneFont * 5, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "GEN", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "FEB", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "MAR", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "APR", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "MAG", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "GIU", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "LUG", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "AGO", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "SET", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "OTT", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "NOV", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, "DIC", dimensioneFont, dimensioneFont * 6, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)

        GestoreSyncfusion.scriviCellaVuota(row, dimensioneFont * 0.4)
        GestoreSyncfusion.scriviCella(row, "TOTALI", dimensioneFont, dimensioneFont * 8, Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)


    End Sub

    ''' <summary>
    ''' Two-row table of the seasonal index. The first row holds Um, an empty cell and LEGENDA. The
    ''' second holds the label, '-', the SPF with two decimals and its description, and a blank row
    ''' follows.
    ''' </summary>
    Private Sub Tabella_IndiceSPF(ByVal gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal elettrica As Boolean)
        On Error Resume Next

        Dim fattore As Integer = 5 + _Grid.ColWidths(E_COLONNA.Legenda) / _Grid.ColWidths(E_COLONNA.Gen)

        ' Prima riga di intestazione
        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        GestoreSyncfusion.scriviCella(row, My.Resources.Um, dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)
        GestoreSyncfusion.scriviCella(row, "", dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)
        GestoreSyncfusion.scriviCella(row, My.Resources.LEGENDA, dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)

        ' Seconda riga di intestazione
        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        ' 'SPF' for electric heat pumps or when terzaSerieFAQ is off; 'SPER' in the non-electric
        ' case, whose value was divided by 0.46.
        GestoreSyncfusion.scriviCella(row, IIf(elettrica OrElse terzaSerieFAQ = False, "SPF", "SPER"), dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)
        GestoreSyncfusion.scriviCella(row, "-", dimensioneFont, dimensioneFont * 6, Color.Empty, HorizontalAlignment.Center)
        GestoreSyncfusion.scriviCella(row, gen_CALCOLO.SPF.ToString("N2"), dimensioneFont, dimensioneFont * 6, Color.Empty, HorizontalAlignment.Right)
        GestoreSyncfusion.scriviCella(row, My.Resources.fattore_di_rendimento_stagiona, dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)

        rigaVuota()
    End Sub

    ''' <summary>
    ''' Two-row table of the biomass reduction factor as a percentage. The value is written both to
    ''' the Word row and to the grid cell at row nRiga in the January column.
    ''' </summary>
    Private Sub Tabella_RiduzioneBiomassa(ByVal gen_XML As clGeneratoreBase_XML, ByVal SI_H As cl_SistemaImpiantistico_H)
        On Error Resume Next

        Dim fattore As Integer = 5 + _Grid.ColWidths(E_COLONNA.Legenda) / _Grid.ColWidths(E_COLONNA.Gen)

        ' Prima riga di intestazione
        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        GestoreSyncfusion.scriviCella(row, My.Resources.Um, dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)
        Grid(nRiga, E_COLONNA.Gen).Text = ""
        GestoreSyncfusion.scriviCella(row, "", dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)
        GestoreSyncfusion.scriviCella(row, My.Resources.LEGENDA, dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)


        ' The generator is loaded from its XML so that its own reduction can be computed when the
        ' heating system's is not used.
        Dim GEN As New clGeneratore_Biomassa(folderTemp, gen_XML.GUID_appartenenza, gen_XML.Servizio)
        GEN.CaricaDaXML(gen_XML.GUID_XML, gen_XML.GUID_appartenenza)

        ' Seconda riga di intestazione
        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        GestoreSyncfusion.scriviCella(row, My.Resources.Fattore_di_riduzione, dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)
        GestoreSyncfusion.scriviCella(row, "%", dimensioneFont, dimensioneFont * 6, Color.Empty, HorizontalAlignment.Center)
        ' The heating system's factor is used when progettoCorrente.OttimizzaCalcoloPolivalenti is
        ' set, the system exists and it is not hydronic; otherwise the generator's own factor is
        ' used. val starts at 1, so if the chosen call fails under Resume Next the row shows 100.
        Dim val As Single = 1
        If progettoCorrente.OttimizzaCalcoloPolivalenti AndAlso SI_H Is Nothing = False AndAlso SI_H.IsIdronico = False Then
            val = SI_H.RiduzioneBiomassaPolivalente(Edificio, progettoCorrente)
        Else
            val = GEN.RiduzioneBiomassaPolivalente(Edificio, progettoCorrente)
        End If
        ' Fraction to percent with no decimals: 0.85 becomes '85'.
        Grid(nRiga, E_COLONNA.Gen).CellValue = (val * 100).ToString("N0")
        Grid(nRiga, E_COLONNA.Gen).CellValueType = GetType(Double)

        GestoreSyncfusion.scriviCella(row, (val * 100).ToString("N0"), dimensioneFont, dimensioneFont * 6, Color.Empty, HorizontalAlignment.Right)
        GestoreSyncfusion.scriviCella(row, My.Resources.quota_di_energia_fornita_dalla, dimensioneFont, dimensioneFont * 7, Color.Empty, HorizontalAlignment.Left)

        GEN = Nothing

        rigaVuota()
    End Sub

    ''' <summary>
    ''' Saves in the binary Word .doc format, then closes the document. It has no error handler, so
    ''' a save failure propagates to CreazioneTabelle's caller.
    ''' </summary>
    Public Sub salva(ByVal nomeFile As String)
        'Save and close the Word document
        document.Save(nomeFile, Syncfusion.DocIO.FormatType.Doc)
        document.Close()

    End Sub


    ''' <summary>
    ''' Thin wrappers that pass this class's single table to the shared GestoreSyncfusion helpers
    ''' for titles and spacing rows.
    ''' </summary>
    Private Sub aggiungiTitoloCommento(ByVal titolo As String)
        TERMOLOG.Strumenti.GestoreSyncfusion.aggiungiTitoloCommento(table, titolo)

    End Sub
    Private Sub aggiungiTitoloVerde(ByVal titolo As String)
        TERMOLOG.Strumenti.GestoreSyncfusion.aggiungiTitoloVerde(table, titolo)
    End Sub
    Private Sub TitoloTabella(ByVal Titolo As String)
        TERMOLOG.Strumenti.GestoreSyncfusion.titoloTabella(table, Titolo)
    End Sub

    Private Sub rigaVuotaPiccola()
        TERMOLOG.Strumenti.GestoreSyncfusion.rigaVuotaPiccola(table)

    End Sub
    Private Sub rigaVuota()
        TERMOLOG.Strumenti.GestoreSyncfusion.rigaVuota(table)

    End Sub

    ''' <summary>
    ''' Prints the legend collected since the last reset: a 'Legenda' row, then one row per symbol
    ''' with its description, then a blank row. When no entries were recorded nothing is printed.
    ''' Entries appear in dictLegenda's enumeration order.
    ''' </summary>
    Private Sub stampaLegenda()
        If dictLegenda.Count = 0 Then Exit Sub

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = dimensioneFont * 1.6

        GestoreSyncfusion.scriviCellaLegenda(row, "Legenda", dimensioneFont, dimensioneFont * 70, Color.Empty, HorizontalAlignment.Left)

        For Each voce As KeyValuePair(Of String, String) In dictLegenda
            row = table.AddRow(True, False)
            row.HeightType = TableRowHeightType.Exactly
            row.Height = dimensioneFont * 1.6

            ' Symbol cell 5 × 10 = 50 wide and description cell 5 × 60 = 300 wide; together they
            ' match the 350 of the heading cell.
            GestoreSyncfusion.scriviCellaLegenda(row, voce.Key, dimensioneFont, dimensioneFont * 10, Color.Empty, HorizontalAlignment.Left)
            GestoreSyncfusion.scriviCellaLegenda(row, voce.Value, dimensioneFont, dimensioneFont * 60, Color.Empty, HorizontalAlignment.Left)
        Next

        rigaVuota()
    End Sub

#End Region


End Class
