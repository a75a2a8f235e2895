' Builds one chapter of a diagnosis report and saves it back over the Word file passed in as
' Template. Syncfusion DocIO mail merge fills the chapter template and several copies of fixed
' subtemplates from DataSets, whose table names pick the merge groups to fill. Each finished file
' path is appended to Componi in the order it must appear. TXTextControl then loads the first
' file, appends the others and saves the result over Template, after which ctrChartJS renders
' chart images into the temp folders. A last TXTextControl pass replaces the photo, chart and
' group-marker fields of that saved document and saves it once more. The data comes from class
' state such as pProgettoCorrente, ClGlobal.edificio, pChiamatoDa, pDiagnosi and prog.
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports TERMOLOG.Strumenti
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports System.ComponentModel.Design
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports TERMOLOG.Archivi.Edificio
Imports Syncfusion.Windows.Forms.Tools
Imports System.Linq
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports TERMOLOG.Archivi
Imports Syncfusion.Reporting.Gdi
Imports Syncfusion.Windows.Controls
Imports TERMOLOG.Archivi.Impianto
Imports TERMOLOG.Strumenti.Chart
Imports TERMOLOG.Strumenti.Chart.ChartJS
Imports TXTextControl
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Risultati
Imports TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300


Partial Public Class clDiagnosiPerStampa
    ''' <summary>
    ''' Template is both input and output: it must be an existing .doc with the chapter's merge
    ''' groups, and on return it holds the composed chapter with its images. The subtemplates are
    ''' copied by fixed name from Programma.Folder_Templates into folderTemp. Chart images are read
    ''' from pFoldertemp. The order of the sections is the order in which their files reach Componi.
    ''' </summary>
    Private Sub stampaCap4Relazione(ByVal Template As String)
        Dim GUIDUI As String
        ' These four totals start at zero and are only changed in the DIAGNOSI chart branch, where
        ' they feed SetGrafico_RisultatiInvolucro.
        Dim dQHH_trasm, dQHH_EFF As Double
        Dim dQHC_trasm, dQHC_EFF As Double
        Dim QC_nd_Mensile_Chart, Temp_mensile_Chart, QH_nd_Mensile_Chart As Double
        ' No statement assigns this variable, so the envelope calculation at the CalcolaInvolucro
        ' call receives the enum's zero value.
        Dim ImpiantoACw As ClGlobal.E_QUANTO_CALCOLO
        ' With On Error Resume Next, any runtime error in the steps below makes execution continue
        ' at the next statement. A failed open, merge or image step therefore leaves its part
        ' missing or unchanged instead of stopping the report.
        On Error Resume Next
        ' tx is the control into which every file listed in Componi is loaded or appended before
        ' the composite is saved over Template.
        Dim tx As New TXTextControl.TextControl
        '------------inserisco testo dal template prestampato
        tx.CreateControl()
        ' True until the first existing file in Componi has been loaded. That first file replaces
        ' the control's content and every later file is appended after it.
        Dim bTemplate As Boolean = True
        ' Ordered list of the merged files to join: the chapter template first, then the
        ' generator, air handling unit and mechanical ventilation subdocuments, each added only if
        ' its file exists after saving.
        Dim Componi As New List(Of String)
        Dim p1 As New Syncfusion.DocIO.DLS.WordDocument
        ' The chapter template is opened in the legacy binary Word format, and the same format is
        ' used for every subtemplate below.
        p1.Open(Template, Syncfusion.DocIO.FormatType.Doc)

        ' These options are set on this document only, so they are set again after each new
        ' WordDocument is opened. Groups that get no rows are removed, paragraphs left empty are
        ' dropped, and fields without matching data are cleared rather than left in the output.
        p1.MailMerge.RemoveEmptyGroup = True
        p1.MailMerge.RemoveEmptyParagraphs = True
        p1.MailMerge.ClearFields = True
        p1.MailMerge.MappedFields.Clear()
        ' Each merge passes one DictionaryEntry whose key is the DataSet table name, which is also
        ' the group name looked up in the template. The value is an empty command string. The list
        ' is cleared before each new table so that only one group is merged per call.
        Dim fields As New ArrayList
        Dim table As DictionaryEntry
        Dim ds As New DataSet

'-----inserisco Pag 4 CAP2 ------------------
        ds.Tables.Add("gDesc")
        ds.Tables("gDesc").Columns.Add("Desc_involucro", GetType(String))
        ds.Tables("gDesc").Columns.Add("Desc_impianto", GetType(String))
        fields.Clear()
        table = New DictionaryEntry("gDesc", String.Empty)
        fields.Add(table)
        ' A single row is added, so the gDesc group is filled once with the envelope and plant
        ' descriptions taken from dictDatiForm.
        ds.Tables("gDesc").Rows.Add(New Object() {dictDatiForm("DescrizioneInvolucro"), dictDatiForm("DescrizioneImpianto")})

        ' Merging now, before the DataSet is replaced, fills the gDesc group. The following
        ' sections build a new DataSet each time so that earlier tables are not merged again.
        p1.MailMerge.ExecuteNestedGroup(ds, fields)

        ds = New DataSet
        ds.Tables.Add("UISeV")
        ds.Tables("UISeV").Columns.Add("UISeV", GetType(String))
        ds.Tables("UISeV").Columns.Add("S", GetType(String))
        ds.Tables("UISeV").Columns.Add("V", GetType(String))
        ds.Tables("UISeV").Columns.Add("SeV", GetType(String))
        ds.Tables("UISeV").Columns.Add("Su", GetType(String))
        ds.Tables("UISeV").Columns.Add("Su_C", GetType(String))
        fields.Clear()
        table = New DictionaryEntry("UISeV", String.Empty)
        fields.Add(table)

        ' One row per building unit: name, surface, gross volume, surface-to-volume ratio, and the
        ' net surfaces from Calcola_SuperficieNetta_H and Calcola_SuperficieNetta_C called with
        ' mode 0 and the unit's GUID. "N2" gives two decimals with group separators of the current
        ' culture.
        For Each ui As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            ds.Tables("UISeV").Rows.Add(ui.Nome, ui.Superficie_2013.ToString("N2"), ui.VolumeLordo_H_2013.ToString("N2"), ui.SsuV_2013.ToString("N2"), pProgettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_H(0, ui.GUID, ClGlobal.edificio).ToString("N2"), pProgettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_C(0, ui.GUID, ClGlobal.edificio).ToString("N2"))
        Next
        ' The closing summary row for the whole building uses the building totals and calls the
        ' net-surface methods with mode 2 and an empty GUID instead of a unit GUID.
        ds.Tables("UISeV").Rows.Add("Intero ClGlobal.edificio", ClGlobal.edificio.Superficie_2013.ToString("N2"), ClGlobal.edificio.VolumeLordo_H_2013.ToString("N2"), ClGlobal.edificio.SsuV_2013.ToString("N2"), pProgettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_H(2, "", ClGlobal.edificio).ToString("N2"), pProgettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_C(2, "", ClGlobal.edificio).ToString("N2"))

        p1.MailMerge.ExecuteNestedGroup(ds, fields)
'------------------------------------------------------
'-----inserisco Pag 9 Tab 3.2 -------------------------

        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then

            ' s3_1 serves only as a holder for the monthly QH_nd and QC_nd arrays and for the grid
            ' that the primary-energy object fills. It is used only in the DIAGNOSI_DINAMICA
            ' branch.
            Dim s3_1 As New ctrMotoreOrario_Calcolo

            ' Twelve monthly totals, indexes 0 to 11 for January to December, for the hot-water
            ' row of the table.
            Dim ListOre(11) As Double

            ' griglieEnergia is declared As Object, so its members below are resolved at run time.
            ' It fills s3_1.GrigliaEnergie, and its Salvataggio_DettagliInvolucro gives the zones
            ' read by the loop that follows.
            Dim griglieEnergia As Object = New clGriglia_EnergiaPrimaria(ClGlobal.edificio, prog, folderTemp, True, s3_1.GrigliaEnergie, Nothing, "", False, False, "", False)
            griglieEnergia.Setta_Um(clGriglia_Base.E_UM.kWh)
            griglieEnergia.CreazioneTabelle()
            ' The grid height is set to the row count times the height of row 1. For example, 10
            ' rows of 20 give 200, so every row fits without scrolling.
            s3_1.GrigliaEnergie.Height = s3_1.GrigliaEnergie.RowCount * s3_1.GrigliaEnergie.RowHeights(1)

            ' When the grid produced no zones, the monthly arrays and the three totals stay at
            ' zero, and the table below is still merged with zero values.
            If Not griglieEnergia.Salvataggio_DettagliInvolucro.outINV_ZoneRiscaldate Is Nothing Then

                For Each z1 As clZonaRiscaldata_11300 In griglieEnergia.Salvataggio_DettagliInvolucro.outINV_ZoneRiscaldate
                    For i As Int16 = 0 To 11 Step 1
                        ' Each zone's monthly heating and cooling needs are divided by 3.6 and
                        ' summed over all zones. For example, 36 and 54 from two zones in the same
                        ' month give 10 + 15 = 25.
                        s3_1.QH_nd(i) += z1.outINV.risultatiH.QH_nd(i) / 3.6
                        s3_1.QC_nd(i) += z1.outINV.risultatiC.QC_nd(i) / 3.6
                        ' A monthly hot-water profile is used only for dynamic hourly projects and
                        ' only for zones that specify one. Every other zone spreads its yearly
                        ' value over the months.
                        If pProgettoCorrente.IsDinamicoOrario AndAlso z1.QwSpecificato Then
                            ListOre(i) += z1.Qwnd_mensile(i) / 3.6
                        Else
                            ' The yearly value is spread by days in the month of the non-leap year
                            ' 2010, so February always counts 28 days. For example, Qhw_2013 =
                            ' 3650 gives 3650 / 365 × 31 / 3.6 = 86.11 for January and 77.78 for
                            ' February.
                            ListOre(i) += z1.outINV.Qhw_2013 / 365 * Date.DaysInMonth(2010, i + 1) / 3.6
                        End If
                    Next
                Next
                ' The yearly totals for the Q13 column are the sums of the twelve already
                ' converted monthly values, so they match the printed months.
                For i As Int16 = 0 To 11 Step 1
                    QH_nd_Mensile_Chart = QH_nd_Mensile_Chart + s3_1.QH_nd(i)
                    QC_nd_Mensile_Chart = QC_nd_Mensile_Chart + s3_1.QC_nd(i)
                    Temp_mensile_Chart = Temp_mensile_Chart + ListOre(i)
                Next
            End If
            ' The chart gets the same heating and cooling arrays that fill the table, and it is
            ' called even when no zones were found, with all twelve values at zero.
            esportaGraficoEnergie(s3_1.QH_nd, s3_1.QC_nd)

            ds = New DataSet
            ds.Tables.Add("Q")
            ds.Tables("Q").Columns.Add("servizio", GetType(String))
            ds.Tables("Q").Columns.Add("Q1", GetType(String))
            ds.Tables("Q").Columns.Add("Q2", GetType(String))
            ds.Tables("Q").Columns.Add("Q3", GetType(String))
            ds.Tables("Q").Columns.Add("Q4", GetType(String))
            ds.Tables("Q").Columns.Add("Q5", GetType(String))
            ds.Tables("Q").Columns.Add("Q6", GetType(String))
            ds.Tables("Q").Columns.Add("Q7", GetType(String))
            ds.Tables("Q").Columns.Add("Q8", GetType(String))
            ds.Tables("Q").Columns.Add("Q9", GetType(String))
            ds.Tables("Q").Columns.Add("Q10", GetType(String))
            ds.Tables("Q").Columns.Add("Q11", GetType(String))
            ds.Tables("Q").Columns.Add("Q12", GetType(String))
            ds.Tables("Q").Columns.Add("Q13", GetType(String))
            fields.Clear()
            table = New DictionaryEntry("Q", String.Empty)
            fields.Add(table)
            ' Three rows in fixed order, heating H, hot water W and cooling C. Q1 to Q12 hold the
            ' months and Q13 the yearly total.
            ds.Tables("Q").Rows.Add("H", s3_1.QH_nd(0).ToString("N2"), s3_1.QH_nd(1).ToString("N2"), s3_1.QH_nd(2).ToString("N2"), s3_1.QH_nd(3).ToString("N2"), s3_1.QH_nd(4).ToString("N2"), s3_1.QH_nd(5).ToString("N2"), s3_1.QH_nd(6).ToString("N2"), s3_1.QH_nd(7).ToString("N2"), s3_1.QH_nd(8).ToString("N2"), s3_1.QH_nd(9).ToString("N2"), s3_1.QH_nd(10).ToString("N2"), s3_1.QH_nd(11).ToString("N2"), QH_nd_Mensile_Chart.ToString("N2"))
            ds.Tables("Q").Rows.Add("W", ListOre(0).ToString("N2"), ListOre(1).ToString("N2"), ListOre(2).ToString("N2"), ListOre(3).ToString("N2"), ListOre(4).ToString("N2"), ListOre(5).ToString("N2"), ListOre(6).ToString("N2"), ListOre(7).ToString("N2"), ListOre(8).ToString("N2"), ListOre(9).ToString("N2"), ListOre(10).ToString("N2"), ListOre(11).ToString("N2"), Temp_mensile_Chart.ToString("N2"))
            ds.Tables("Q").Rows.Add("C", s3_1.QC_nd(0).ToString("N2"), s3_1.QC_nd(1).ToString("N2"), s3_1.QC_nd(2).ToString("N2"), s3_1.QC_nd(3).ToString("N2"), s3_1.QC_nd(4).ToString("N2"), s3_1.QC_nd(5).ToString("N2"), s3_1.QC_nd(6).ToString("N2"), s3_1.QC_nd(7).ToString("N2"), s3_1.QC_nd(8).ToString("N2"), s3_1.QC_nd(9).ToString("N2"), s3_1.QC_nd(10).ToString("N2"), s3_1.QC_nd(11).ToString("N2"), QC_nd_Mensile_Chart.ToString("N2"))
            p1.MailMerge.ExecuteNestedGroup(ds, fields)

        End If
'------------------------------------------------------
'----------------- Pag 16 Tab 3.7 pareti--
        Dim collFinestre As New Archivi.Elementi.clCollezioneFinestre(pFoldertemp)
        ' The windows are read from the current report database in natural order. They are needed
        ' only by the window table, which matches them to the used window structures by id.
        collFinestre.RetrieveFromDB(Programma.Nome_dbRelazioneCorrente(pFoldertemp), pProgettoCorrente, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.naturale, "", False, False)
        ds = New DataSet
        ds.Tables.Add("pareti")
        ds.Tables("pareti").Columns.Add("NomeStruttura", GetType(String))
        ds.Tables("pareti").Columns.Add("DirezStrutt", GetType(String))
        ds.Tables("pareti").Columns.Add("SpStrutt", GetType(String))
        ds.Tables("pareti").Columns.Add("TrasmStrutt", GetType(String))
        ds.Tables("pareti").Columns.Add("CStrutt", GetType(String))
        fields.Clear()
        table = New DictionaryEntry("pareti", String.Empty)
        fields.Add(table)
        Dim trovato As Boolean = False

        ' First pass over the project structures: used opaque structures of wall type. A second
        ' pass appends the precalculated walls, so opaque walls always come before precalculated
        ' ones in the table.
        For i As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
            If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.PARETE Then
                If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    ' Columns: name, orientation, and thickness, U and C each formatted to two
                    ' decimals. The same five columns are used for roofs and floors below.
                    ds.Tables("pareti").Rows.Add(pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Nome, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).verso, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).spessore.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).U.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).C.ToString("N2"))
                    trovato = True
                End If
            End If
        Next

        For i As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
            If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE Then
                If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    ds.Tables("pareti").Rows.Add(pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Nome, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).verso, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).spessore.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).U.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).C.ToString("N2"))
                    trovato = True
                End If
            End If
        Next
        ' trovato is True only if at least one row was added. Only then is the pareti group
        ' merged. Otherwise the cancPareti branch runs instead.
        If trovato = True Then 'riempie la tabella con i dati caricati
            p1.MailMerge.ExecuteNestedGroup(ds, fields)
        Else
            'va ameno cancellare la tabella
            ds = New DataSet
            ' This table has no rows. Because RemoveEmptyGroup is set, merging it removes the
            ' cancPareti group region of the template, which takes the empty wall table out of the
            ' document. The same pattern is used for roofs, floors and windows.
            ds.Tables.Add("cancPareti")
            ds.Tables("cancPareti").Columns.Add("nullo", GetType(String))
            fields.Clear()
            table = New DictionaryEntry("cancPareti", String.Empty)
            fields.Add(table)
            p1.MailMerge.ExecuteNestedGroup(ds, fields)
        End If

        '----------------Cop--------------
        ds = New DataSet
        ds.Tables.Add("coperture")
        ds.Tables("coperture").Columns.Add("NomeStruttura", GetType(String))
        ds.Tables("coperture").Columns.Add("DirezStrutt", GetType(String))
        ds.Tables("coperture").Columns.Add("SpStrutt", GetType(String))
        ds.Tables("coperture").Columns.Add("TrasmStrutt", GetType(String))
        ds.Tables("coperture").Columns.Add("CStrutt", GetType(String))
        fields.Clear()
        table = New DictionaryEntry("coperture", String.Empty)
        fields.Add(table)
        ' trovato is reset before each table, so the choice between filling and removing a group
        ' depends only on the rows of that table.
        trovato = False

        For i As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
            If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.COPERTURA Then
                If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    ds.Tables("coperture").Rows.Add(pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Nome, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).verso, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).spessore.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).U.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).C.ToString("N2"))
                    trovato = True
                End If
            End If
        Next

        For i As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
            If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA Then
                If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    ds.Tables("coperture").Rows.Add(pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Nome, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).verso, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).spessore.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).U.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).C.ToString("N2"))
                    trovato = True
                End If
            End If
        Next
        If trovato = True Then 'riempie la tabella con i dati caricati
            p1.MailMerge.ExecuteNestedGroup(ds, fields)
        Else
            'va ameno cancellare la tabella
            ds = New DataSet
            ds.Tables.Add("cancCoperture")
            ds.Tables("cancCoperture").Columns.Add("nullo", GetType(String))
            fields.Clear()
            table = New DictionaryEntry("cancCoperture", String.Empty)
            fields.Add(table)
            p1.MailMerge.ExecuteNestedGroup(ds, fields)
        End If
        '------------solai--------------
        ds = New DataSet
        ds.Tables.Add("solai")
        ds.Tables("solai").Columns.Add("NomeStruttura", GetType(String))
        ds.Tables("solai").Columns.Add("DirezStrutt", GetType(String))
        ds.Tables("solai").Columns.Add("SpStrutt", GetType(String))
        ds.Tables("solai").Columns.Add("TrasmStrutt", GetType(String))
        ds.Tables("solai").Columns.Add("CStrutt", GetType(String))
        fields.Clear()
        table = New DictionaryEntry("solai", String.Empty)
        fields.Add(table)
        trovato = False
        'controlla se è inserita almeno una struttura opaca
        For i As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
            ' Ceilings and floors share the single solai table. Any used opaque structure of
            ' either type adds a row.
            If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso (pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO OrElse pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO) Then
                If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    ds.Tables("solai").Rows.Add(pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Nome, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).verso, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).spessore.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).U.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).C.ToString("N2"))
                    trovato = True
                End If
            End If
        Next
        'stessa cosa per le precalcolate
        For i As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
            ' The second pass over the same list adds used precalculated structures that meet this
            ' condition after all opaque ones, so the same ordering rule as for walls applies.
            If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso (pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO OrElse pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO) Then
                If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    ds.Tables("solai").Rows.Add(pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Nome, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).verso, pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).spessore.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).U.ToString("N2"), pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).C.ToString("N2"))
                    trovato = True
                End If
            End If
        Next
        If trovato = True Then 'riempie la tabella con i dati caricati
            p1.MailMerge.ExecuteNestedGroup(ds, fields)
        Else
            'va ameno cancellare la tabella
            ds = New DataSet
            ds.Tables.Add("cancSolai")
            ds.Tables("cancSolai").Columns.Add("nullo", GetType(String))
            fields.Clear()
            table = New DictionaryEntry("cancSolai", String.Empty)
            fields.Add(table)
            p1.MailMerge.ExecuteNestedGroup(ds, fields)
        End If
        '-----Serr

        ds = New DataSet
        ds.Tables.Add("serr")
        ds.Tables("serr").Columns.Add("NomeSerr", GetType(String))
        ds.Tables("serr").Columns.Add("VersoSerr", GetType(String))
        ds.Tables("serr").Columns.Add("TipoSerr", GetType(String))
        ds.Tables("serr").Columns.Add("LargFin1", GetType(String))
        ds.Tables("serr").Columns.Add("AltFin1", GetType(String))
        ds.Tables("serr").Columns.Add("TrasmStrutt", GetType(String))
        fields.Clear()
        table = New DictionaryEntry("serr", String.Empty)
        fields.Add(table)
        trovato = False
        'controlla se è inserita almeno un serramento
        For i As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
            ' Only structures of window type that are marked as used are considered. Their details
            ' come from the Finestra objects loaded into collFinestre, not from the structure
            ' list.
            If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    For Each fin As Archivi.Elementi.Finestra In collFinestre
                        ' Matching is by id. Exit For stops at the first window with that id, so
                        ' each used structure adds at most one row. A structure with no matching
                        ' window adds no row and leaves trovato unchanged.
                        If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).id = fin.Id Then

                            ' The row holds the name, loss orientation, a text for single or
                            ' double frame, the first geometry's width and height as stored, and
                            ' Uw to two decimals. IIf evaluates both texts but returns only the
                            ' one selected by Doppio.
                            ds.Tables("serr").Rows.Add(fin.Nome, fin.DisperdeVerso, IIf(fin.Doppio, "Serramento doppio", "Serramento singolo"), fin.primoGeometria.Larghezza, fin.primoGeometria.Altezza, fin.Uw.ToString("N2"))
                            trovato = True
                            Exit For
                        End If
                    Next
                End If
            End If
        Next

        If trovato = True Then 'riempie la tabella con i dati caricati
            p1.MailMerge.ExecuteNestedGroup(ds, fields)
        Else
            'va ameno cancellare la tabella
            ds = New DataSet
            ds.Tables.Add("cancSerr")
            ds.Tables("cancSerr").Columns.Add("nullo", GetType(String))
            fields.Clear()
            table = New DictionaryEntry("cancSerr", String.Empty)
            fields.Add(table)
            p1.MailMerge.ExecuteNestedGroup(ds, fields)
        End If
        ' Saving overwrites the caller's template file with the merged chapter. It is then added
        ' as the first entry of Componi, so it becomes the base document that the subdocuments are
        ' appended to.
        p1.Save(Template)
        p1.Close()
        If IO.File.Exists(Template) Then
            Componi.Add(Template)
        End If

        ' A copy from the templates folder replaces any previous temporary file of the same name,
        ' so data from an earlier run is never merged again. The fileGenerRisc variable is reused
        ' as the path of each later subdocument.
        Dim fileGenerRisc As String = IO.Path.Combine(folderTemp, "Diagnosi_gen_risc.doc")
        If IO.File.Exists(fileGenerRisc) Then
            IO.File.Delete(fileGenerRisc)
        End If
        IO.File.Copy(IO.Path.Combine(Programma.Folder_Templates, "Diagnosi_gen_risc.doc"), fileGenerRisc, True)
        '-----inserisco Pag 18 Tab 3.8.1
        p1 = New Syncfusion.DocIO.DLS.WordDocument()
        p1.Open(fileGenerRisc, Syncfusion.DocIO.FormatType.Doc)

        ' A new WordDocument starts with its own merge settings, so the same four options are
        ' applied again before merging.
        p1.MailMerge.RemoveEmptyGroup = True
        p1.MailMerge.RemoveEmptyParagraphs = True
        p1.MailMerge.ClearFields = True
        p1.MailMerge.MappedFields.Clear()

        ds = New DataSet
        ds.Tables.Add("gen_risc1")
        ds.Tables("gen_risc1").Columns.Add("Nomegeneratore", GetType(String))
        ds.Tables("gen_risc1").Columns.Add("MarcaCaldaia", GetType(String))
        ds.Tables("gen_risc1").Columns.Add("ModelloCaldaia", GetType(String))
        ds.Tables("gen_risc1").Columns.Add("CombustGen", GetType(String))
        ds.Tables("gen_risc1").Columns.Add("FluidoGen", GetType(String))
        ds.Tables("gen_risc1").Columns.Add("PnGen", GetType(String))
        ds.Tables("gen_risc1").Columns.Add("Rend100", GetType(String))
        fields.Clear()
        table = New DictionaryEntry("gen_risc1", String.Empty)
        fields.Add(table)
        Dim fluido1 As String = ""
        ' Only heating plants marked STATODIFATTO with a generator list contribute rows. Each
        ' generator in them adds one row whether or not its fluid is found.
        For Each CT As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
            If CT.Serve_H AndAlso CT.Stato = "STATODIFATTO" Then
                If Not IsNothing(CT.generatori_XML) Then
                    For Each gen As clGeneratoreBase_XML In CT.generatori_XML
                        ' The fluid label is found through two lookups: the plant whose GUID
                        ' equals the generator's GUID_appartenenza, then the heating system whose
                        ' GUID equals that plant's GUID_SI_H. Both loops stop at the first match.
                        For Each CTb In ClGlobal.edificio.CentraliTermiche
                            If CTb.GUID = gen.GUID_appartenenza Then
                                For Each SIH In ClGlobal.edificio.SistemiImpiantistici_H
                                    If SIH.GUID = CTb.GUID_SI_H Then
                                        ' Only the three known types set a label: Aeraulico gives
                                        ' Aria, Idronico gives Acqua and Diretto gives Diretto.
                                        ' With any other type, or when no plant or system matches,
                                        ' fluido1 keeps the value of the previous generator, which
                                        ' is empty before the first one.
                                        Select Case SIH.Tipologia
                                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                fluido1 = "Aria"
                                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                fluido1 = "Acqua"
                                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                fluido1 = "Diretto"
                                        End Select
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                        ' The row holds the generator's name, make, model and fuel, the fluid
                        ' label, Pn(False, False) and Eta100, with the last two to two decimals.
                        ds.Tables("gen_risc1").Rows.Add(gen.NomeGeneratore, gen.Marca, gen.Modello, gen.Combustibile, fluido1, gen.Pn(False, False).ToString("N2"), gen.Eta100().ToString("N2"))
                    Next
                End If
            End If
        Next
        p1.MailMerge.ExecuteNestedGroup(ds, fields)

        p1.MailMerge.ExecuteNestedGroup(ds, fields)

        p1.Save(fileGenerRisc)
        p1.Close()
        If IO.File.Exists(fileGenerRisc) Then
            Componi.Add(fileGenerRisc)
        End If
'------inserisco Pag 18 Tab 3.8.1 RAFFRESCAMENTO

        If (Not pDiagnosi Is Nothing AndAlso pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Or (pDiagnosi Is Nothing AndAlso prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then
            'verifica se sono state indicate dei generatori attivi per il raffrescamento
            Dim almenoUno_raff As Boolean = False
            ' This block runs only when the no-cooling flag is False. The flag is read from
            ' pDiagnosi when pDiagnosi is set and from prog otherwise. The scan looks for any
            ' cooling plant with at least one generator, whatever its state.
            For Each CT As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                If CT.Serve_C AndAlso Not IsNothing(CT.generatori_XML) AndAlso CT.generatori_XML.Count > 0 Then
                    almenoUno_raff = True
                End If
            Next
            ' The cooling subdocument is built only if such a plant exists. Its rows still come
            ' only from STATODIFATTO plants, so the table can be merged with no rows.
            If almenoUno_raff = True Then
                ''----Parte per generatori raffresc
                fileGenerRisc = IO.Path.Combine(folderTemp, "Diagnosi_gen_raff.doc")
                If IO.File.Exists(fileGenerRisc) Then
                    IO.File.Delete(fileGenerRisc)
                End If
                IO.File.Copy(IO.Path.Combine(Programma.Folder_Templates, "Diagnosi_gen_raff.doc"), fileGenerRisc, True)
                p1 = New Syncfusion.DocIO.DLS.WordDocument()
                p1.Open(fileGenerRisc, Syncfusion.DocIO.FormatType.Doc)
                p1.MailMerge.RemoveEmptyGroup = True
                p1.MailMerge.RemoveEmptyParagraphs = True
                p1.MailMerge.ClearFields = True
                p1.MailMerge.MappedFields.Clear()

                ds = New DataSet
                ds.Tables.Add("gen_raff1")
                ds.Tables("gen_raff1").Columns.Add("Nomegeneratore", GetType(String))
                ds.Tables("gen_raff1").Columns.Add("MarcaCaldaia", GetType(String))
                ds.Tables("gen_raff1").Columns.Add("ModelloCaldaia", GetType(String))
                ds.Tables("gen_raff1").Columns.Add("CombustGen", GetType(String))
                ds.Tables("gen_raff1").Columns.Add("FluidoGen", GetType(String))
                ds.Tables("gen_raff1").Columns.Add("PnGen", GetType(String))
                ds.Tables("gen_raff1").Columns.Add("Rend100", GetType(String))
                fields.Clear()
                table = New DictionaryEntry("gen_raff1", String.Empty)
                fields.Add(table)
                fluido1 = ""
                For Each CT As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                    ' This mirrors the heating table, except that plants are chosen by Serve_C and
                    ' the fluid comes from the cooling systems through GUID_SI_C.
                    If CT.Serve_C AndAlso CT.Stato = "STATODIFATTO" Then
                        If Not IsNothing(CT.generatori_XML) Then
                            For Each gen As clGeneratoreBase_XML In CT.generatori_XML
                                For Each CTc In ClGlobal.edificio.CentraliTermiche
                                    If CTc.GUID = gen.GUID_appartenenza Then
                                        For Each SIh In ClGlobal.edificio.SistemiImpiantistici_C
                                            If SIh.GUID = CTc.GUID_SI_C Then
                                                Select Case SIh.Tipologia
                                                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                        fluido1 = "Aria"
                                                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                        fluido1 = "Acqua"
                                                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                        fluido1 = "Diretto"
                                                End Select
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                ds.Tables("gen_raff1").Rows.Add(gen.NomeGeneratore, gen.Marca, gen.Modello, gen.Combustibile, fluido1, gen.Pn(False, False).ToString("N2"), gen.Eta100().ToString("N2"))
                            Next
                        End If
                    End If
                Next
                p1.MailMerge.ExecuteNestedGroup(ds, fields)

                p1.Save(fileGenerRisc)
                p1.Close()
                If IO.File.Exists(fileGenerRisc) Then
                    Componi.Add(fileGenerRisc)
                End If
            End If
        End If
'-----inserisco Pag 19 Tab 3.8.1 UTA riscaldamento
        'se qualche UTA in RISCALDAMENTO ha PRE o POST RISC INSERISCI TABELLA
        Dim almeno_1_Tipo_prepostRiscUTA As Boolean = False
        Dim almeno_1_Tipo_preraffUTA As Boolean = False
        ' A single scan over the air handling units sets two flags: one for any unit in
        ' STATODIFATTO state serving heating, one for any serving cooling. The loop stops early
        ' once both are True, since further units cannot change them.
        For Each uta In ClGlobal.edificio.UTA
            If uta.Stato = "STATODIFATTO" Then
                If uta.Serve_H = True Then
                    almeno_1_Tipo_prepostRiscUTA = True
                End If
                If uta.Serve_C = True Then
                    almeno_1_Tipo_preraffUTA = True
                End If
            End If
            If almeno_1_Tipo_preraffUTA And almeno_1_Tipo_prepostRiscUTA Then Exit For
        Next
        ' The heating subdocument for air handling units is built only when at least one such unit
        ' serves heating. It uses the same copy, open and merge steps as the generator tables.
        If almeno_1_Tipo_prepostRiscUTA Then 'inserisci la tabella del template
            fileGenerRisc = IO.Path.Combine(folderTemp, "Diagnosi_UTA_risc.doc")
            If IO.File.Exists(fileGenerRisc) Then
                IO.File.Delete(fileGenerRisc)
            End If
            IO.File.Copy(IO.Path.Combine(Programma.Folder_Templates, "Diagnosi_UTA_risc.doc"), fileGenerRisc, True)
            p1 = New Syncfusion.DocIO.DLS.WordDocument()
            p1.Open(fileGenerRisc, Syncfusion.DocIO.FormatType.Doc)
            p1.MailMerge.RemoveEmptyGroup = True
            p1.MailMerge.RemoveEmptyParagraphs = True
            p1.MailMerge.ClearFields = True
            p1.MailMerge.MappedFields.Clear()

            ds = New DataSet
            ds.Tables.Add("UTA_risc")
            ds.Tables("UTA_risc").Columns.Add("UTAname", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("portataUTA", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Sirecupero", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Etarecup", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Auxmand", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Auxrit", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Tipobattrisc", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Tipobattraff", GetType(String))
            fields.Clear()
            table = New DictionaryEntry("UTA_risc", String.Empty)
            fields.Add(table)
            ' Units are filtered again here by Serve_H and STATODIFATTO state, so the rows match
            ' the condition that set the flag.
            For Each uta In ClGlobal.edificio.UTA
                If uta.Serve_H And uta.Stato = "STATODIFATTO" Then 'la serve!
                    ' Both helper methods turn the unit's stored type index into text for the
                    ' battery columns. Each row carries both the heating and the cooling type.
                    Dim tipoPreriscUTA As String = tipoPreriscUTAdaIndiceAStringa(uta.PrePostRiscaldamento_Tipo)
                    Dim tipoPreraffUTA As String = tipoPreraffUTAdaIndiceAStringa(uta.PreRaffrescamento_Tipo)
                    ' When heat recovery is off, the row shows NO and a dash for efficiency
                    ' instead of the stored percentage. Supply and exhaust fan electric powers are
                    ' always shown to two decimals.
                    ds.Tables("UTA_risc").Rows.Add(uta.Nome, uta.VentilatoreMandata_PortataNom.ToString("N2"), IIf(uta.boolRecuperoCalore, "SI", "NO"), IIf(uta.boolRecuperoCalore, uta.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), uta.VentilatoreMandata_AssEle.ToString("N2"), uta.VentilatoreRipresa_AssEle.ToString("N2"), tipoPreriscUTA, tipoPreraffUTA)
                End If
            Next
            p1.MailMerge.ExecuteNestedGroup(ds, fields)

            p1.MailMerge.ExecuteNestedGroup(ds, fields)

            p1.Save(fileGenerRisc)
            p1.Close()
            If IO.File.Exists(fileGenerRisc) Then
                Componi.Add(fileGenerRisc)
            End If
        End If
'-----inserisco Pag 19 Tab 3.8.1 UTA raffrescamento
        'se qualche UTA in RAFFRESCAMENTO ha PRE o POST RAFF INSERISCI TABELLA
        If almeno_1_Tipo_preraffUTA And ((Not pDiagnosi Is Nothing AndAlso pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Or (pDiagnosi Is Nothing AndAlso prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False)) Then
            ' The cooling table for air handling units needs both a unit serving cooling and the
            ' same no-cooling flag check used for the cooling generators.
            fileGenerRisc = IO.Path.Combine(folderTemp, "Diagnosi_UTA_raff.doc")
            If IO.File.Exists(fileGenerRisc) Then
                IO.File.Delete(fileGenerRisc)
            End If
            IO.File.Copy(IO.Path.Combine(Programma.Folder_Templates, "Diagnosi_UTA_raff.doc"), fileGenerRisc, True)
            p1 = New Syncfusion.DocIO.DLS.WordDocument()
            p1.Open(fileGenerRisc, Syncfusion.DocIO.FormatType.Doc)
            p1.MailMerge.RemoveEmptyGroup = True
            p1.MailMerge.RemoveEmptyParagraphs = True
            p1.MailMerge.ClearFields = True
            p1.MailMerge.MappedFields.Clear()

            ds = New DataSet
            ds.Tables.Add("UTA_raff")
            ds.Tables("UTA_raff").Columns.Add("UTAname", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("portataUTA", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Sirecupero", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Etarecup", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Auxmand", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Auxrit", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Tipobattrisc", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Tipobattraff", GetType(String))
            fields.Clear()
            table = New DictionaryEntry("UTA_raff", String.Empty)
            fields.Add(table)
            For Each uta In ClGlobal.edificio.UTA
                If uta.Serve_C And uta.Stato = "STATODIFATTO" Then 'la serve!
                    Dim tipoPreriscUTA As String = tipoPreriscUTAdaIndiceAStringa(uta.PrePostRiscaldamento_Tipo)
                    Dim tipoPreraffUTA As String = tipoPreraffUTAdaIndiceAStringa(uta.PreRaffrescamento_Tipo)
                    ds.Tables("UTA_raff").Rows.Add(uta.Nome, uta.VentilatoreMandata_PortataNom.ToString("N2"), IIf(uta.boolRecuperoCalore, "SI", "NO"), IIf(uta.boolRecuperoCalore, uta.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), uta.VentilatoreMandata_AssEle.ToString("N2"), uta.VentilatoreRipresa_AssEle.ToString("N2"), tipoPreriscUTA, tipoPreraffUTA)
                End If
            Next
            p1.MailMerge.ExecuteNestedGroup(ds, fields)

            p1.MailMerge.ExecuteNestedGroup(ds, fields)

            p1.Save(fileGenerRisc)
            p1.Close()
            If IO.File.Exists(fileGenerRisc) Then
                Componi.Add(fileGenerRisc)
            End If
        End If

'-----inserisco Pag 20 Tab 3.8.5
        If (Not pDiagnosi Is Nothing AndAlso pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013 = False) Or (pDiagnosi Is Nothing AndAlso prog.EdificioNonDotatoDiImpianto_VENT_2013 = False) Then

            ' The mechanical ventilation subdocument depends on the no-ventilation flag, read from
            ' pDiagnosi when present and from prog otherwise.
            fileGenerRisc = IO.Path.Combine(folderTemp, "Diagnosi_VMC.doc")
            If IO.File.Exists(fileGenerRisc) Then
                IO.File.Delete(fileGenerRisc)
            End If
            IO.File.Copy(IO.Path.Combine(Programma.Folder_Templates, "Diagnosi_VMC.doc"), fileGenerRisc, True)

            p1 = New Syncfusion.DocIO.DLS.WordDocument()
            p1.Open(fileGenerRisc, Syncfusion.DocIO.FormatType.Doc)

            p1.MailMerge.RemoveEmptyGroup = True
            p1.MailMerge.RemoveEmptyParagraphs = True
            p1.MailMerge.ClearFields = True
            p1.MailMerge.MappedFields.Clear()

            ds = New DataSet
            ds.Tables.Add("gVMC")
            ds.Tables("gVMC").Columns.Add("zona", GetType(String))
            ds.Tables("gVMC").Columns.Add("locale", GetType(String))
            ds.Tables("gVMC").Columns.Add("Pot_el_ventilatori", GetType(String))
            ds.Tables("gVMC").Columns.Add("u.m.", GetType(String))
            ds.Tables("gVMC").Columns.Add("portata_in", GetType(String))
            ds.Tables("gVMC").Columns.Add("portata_ext", GetType(String))
            ds.Tables("gVMC").Columns.Add("periodo", GetType(String))
            ds.Tables("gVMC").Columns.Add("etaV", GetType(String))
            fields.Clear()
            table = New DictionaryEntry("gVMC", String.Empty)
            fields.Add(table)
            ' Here the heated zones are loaded from the database with no filter for the whole
            ' building, separately from the zone collections used by the charts.
            Dim collZone = New clCollezione_ZoneRiscaldate(pProgettoCorrente, pFoldertemp, False)
            collZone.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, False, False)
            Dim totale As Integer = 0
            For Each ZR As clZonaRiscaldata_11300 In collZone
                For Each LOC As clLocale_11300 In ZR.collLocali
                    For Each V In LOC.collVentilazione_Servizi
                        ' Only ventilation services with mechanical ventilation whose type is
                        ' controlled mechanical ventilation add a row. totale counts these rows.
                        If V.boolVentilazioneMeccanica AndAlso V.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata Then
                            ' Flow rates are multiplied by 3600 and labelled m³/h when mch is
                            ' True, otherwise shown unchanged as m³/s. For example, 0.05 becomes
                            ' 180 m³/h. Choose maps QualeServizio 0, 1 and 2 to H, C and V, and
                            ' gives Nothing for any other value.
                            ds.Tables("gVMC").Rows.Add(ZR.Descrizione, LOC.Descrizione, V.Waux.ToString("N2"), IIf(V.PortataDiretta.PortataMeccanica.mch, "m³/h", "m³/s"), V.PortataDiretta.PortataMeccanica.qve_sup * IIf(V.PortataDiretta.PortataMeccanica.mch, 3600, 1), V.PortataDiretta.PortataMeccanica.qve_ext * IIf(V.PortataDiretta.PortataMeccanica.mch, 3600, 1), Choose(V.QualeServizio + 1, "H", "C", "V"), V.PortataDiretta.PortataMeccanica.Eta_hru_eff.ToString("N2"))
                            totale += 1
                        End If
                    Next
                Next
            Next
            ' When no ventilation row qualified, the copied file is neither saved nor added to
            ' Componi, so the report has no ventilation section.
            If totale > 0 Then
                p1.MailMerge.ExecuteNestedGroup(ds, fields)

                p1.Save(fileGenerRisc)
                p1.Close()
                If IO.File.Exists(fileGenerRisc) Then
                    Componi.Add(fileGenerRisc)
                End If
            End If

        End If

        '--------Inserisce tutti i contenuti dei file riuniti in Componi
        For Each nf As String In Componi
            ' Files missing at this point are skipped, and the first existing one becomes the base
            ' document.
            If Not IO.File.Exists(nf) Then Continue For
            If bTemplate Then
                ' When nf is already a rooted path, as the paths built with folderTemp are when
                ' folderTemp is rooted, Path.Combine returns nf unchanged.
                GestoreTxtControl.CaricaFile(tx, IO.Path.Combine(folderTemp, nf), False)
                bTemplate = False
            Else
                GestoreTxtControl.AccodaFile(tx, IO.Path.Combine(folderTemp, nf), True)
            End If
        Next
        ' The merged chapter file is deleted before the composite, which includes it as its first
        ' part, is saved under the same path.
        If IO.File.Exists(Template) Then
            IO.File.Delete(Template)
        End If
        GestoreTxtControl.SalvaFile(tx, Template)
        tx.Dispose()
        ' The first entry is normally the chapter template, which now holds the composed output.
        ' Removing it leaves only the subdocument copies in the list passed to pulisciTemp.
        Componi.RemoveAt(0)
        pulisciTemp(Componi)
        Dim DescNomeutente = ""
        ' Each list starts with two zeros: index 0 collects heating values and index 1 cooling
        ' values for the envelope balance chart.
        Dim HC As New List(Of Double)(New Double(1) {})
        Dim vals As New List(Of Double)(New Double(1) {})
        Dim Sol_e_vals As New List(Of Double)(New Double(1) {})
        Dim sol_i_vals As New List(Of Double)(New Double(1) {})
        Dim Q_i_vals As New List(Of Double)(New Double(1) {})

        ' The envelope balance chart is produced only for the DIAGNOSI report type. For other
        ' types, the grafico_bilancio field later finds no image and is only emptied.
        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
            '-----inserisco CHART_RISULTATI_INVOLUCRO----------------------------------------------

            Dim collZoneRiscaldate As clCollezione_ZoneRiscaldate = frmDiagnosi.GetDettagliInvolucro().outINV_ZoneRiscaldate
            Dim ChartClass As New ctrChartJS

            ChartClass.NomeFile = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_INVOLUCRO.html")
            ' Reading the first building unit's GUID requires at least one unit. Zones are then
            ' kept if heating is centralised, or otherwise only if they belong to that first unit.
            GUIDUI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
            For Each zr As clZonaRiscaldata_11300 In collZoneRiscaldate
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse zr.GUID_UI = GUIDUI Then

                    ' Signs are set per season: heating transmission and ventilation are added at
                    ' index 0 and subtracted at index 1 for cooling. Solar and internal gains are
                    ' subtracted for heating and added for cooling. Every value is divided by 3.6
                    ' first.
                    HC(0) += zr.outINV.risultatiH.QH_tr_Stagionale / 3.6
                    HC(1) -= zr.outINV.risultatiC.QC_tr_Stagionale / 3.6
                    vals(0) += zr.outINV.risultatiH.QHv_EFF_Stagionale / 3.6
                    vals(1) -= zr.outINV.risultatiC.QCv_EFF_Stagionale / 3.6

                    Sol_e_vals(0) -= zr.outINV.risultatiH.Qsol_e_Stagionale / 3.6
                    Sol_e_vals(1) += zr.outINV.risultatiC.Qsol_e_Stagionale / 3.6
                    sol_i_vals(0) -= zr.outINV.risultatiH.Qsol_i_Stagionale / 3.6
                    sol_i_vals(1) += zr.outINV.risultatiC.Qsol_i_Stagionale / 3.6
                    Q_i_vals(0) -= zr.outINV.risultatiH.Qi_Stagionale / 3.6
                    Q_i_vals(1) += zr.outINV.risultatiC.Qi_Stagionale / 3.6
                    ' For each included zone, the heating term is minus (Qsol_i + Qi) / 3.6 times
                    ' (QH_ht_EFF − QH_nd) / Qgn. For example, gains of 36, a difference of 20 and
                    ' Qgn of 100 give −10 × 0.2 = −2.
                    dQHH_trasm -= (zr.outINV.risultatiH.Qsol_i_Stagionale + zr.outINV.risultatiH.Qi_Stagionale) / 3.6 * (zr.outINV.risultatiH.QH_ht_EFF_Stagionale - zr.outINV.risultatiH.QH_nd_Stagionale) / zr.outINV.risultatiH.Qgn_Stagionale
                    ' The cooling term is (QC_tr + QCv_RIF) / 3.6 times (QC_nd − Qsol_i − Qi) /
                    ' QC_ht_EFF, summed over the included zones.
                    dQHC_trasm += (zr.outINV.risultatiC.QC_tr_Stagionale + zr.outINV.risultatiC.QCv_RIF_Stagionale) / 3.6 * (zr.outINV.risultatiC.QC_nd_Stagionale - zr.outINV.risultatiC.Qsol_i_Stagionale - zr.outINV.risultatiC.Qi_Stagionale) / zr.outINV.risultatiC.QC_ht_EFF_Stagionale
                End If
                ' This runs for every zone, included or not, so the chart label is the description
                ' of the last zone in the collection.
                DescNomeutente = zr.Descrizione

            Next
            ' A NaN, for example from a zone where the divisor and numerator are both 0, becomes
            ' 0. Other values are rounded to one decimal before the percentages are worked out.
            If Double.IsNaN(dQHH_trasm) Then
                dQHH_trasm = 0
            Else
                dQHH_trasm = Math.Round(dQHH_trasm, 1)
            End If
            If Double.IsNaN(dQHC_trasm) Then
                dQHC_trasm = 0
            Else
                dQHC_trasm = Math.Round(dQHC_trasm, 1)
            End If
            ' Each percentage divides the rounded term by the season's related sum. With
            ' dQHH_trasm = −5 and sol_i_vals(0) + Q_i_vals(0) = −50, dQHH_EFF = 10. The cooling
            ' one uses HC(1) + vals(1).
            dQHH_EFF = dQHH_trasm / (sol_i_vals(0) + Q_i_vals(0)) * 100
            dQHC_EFF = dQHC_trasm / (HC(1) + vals(1)) * 100
            If Double.IsNaN(dQHH_EFF) Then
                dQHH_EFF = 0
            Else
                dQHH_EFF = Math.Round(dQHH_EFF, 1)
            End If
            If Double.IsNaN(dQHC_EFF) Then
                dQHC_EFF = 0
            Else
                dQHC_EFF = Math.Round(dQHC_EFF, 1)
            End If


            ' The chart gets the chart title from resources, the last zone's description, the five
            ' two-element series, the four rounded values and the project's IsLombardia flag.
            ChartClass.SetGrafico_RisultatiInvolucro(My.Resources.Bilancio_termico_di_involucro_, DescNomeutente, HC, vals, Sol_e_vals, sol_i_vals, Q_i_vals, dQHH_trasm, dQHH_EFF, dQHC_trasm, dQHC_EFF, prog.IsLombardia, True)
            ChartClass.CaricaGrafico(False, "", 0F)
            ' The chart is exported with width 1600 and index 0. The grafico_bilancio case later
            ' reads RISULTATI_CHART_INVOLUCRO.png from pFoldertemp, the folder this chart's html
            ' file is in.
            ChartClass.EsportaPhantom(1600, 0, 0F, 0, "", False, False)
            HC = Nothing
            vals = Nothing
            Sol_e_vals = Nothing
            sol_i_vals = Nothing
            Q_i_vals = Nothing
        End If
        '*----------------FABBISOGNO DI INVOLUCRO & bilancio semestrale---------

        Dim ChartClassFabbisogno As New ctrChartJS

        ' The envelope-need chart is built for every report type. Only the source of its zones
        ' differs.
        ChartClassFabbisogno.NomeFile = IO.Path.Combine(folderTemp, "CHART_FABBISOGNO_INVOLUCRO.html")

        ChartClassFabbisogno.SvuotaGrafico()
        Dim collZoneRiscaldateHtot As clCollezione_ZoneRiscaldate
        ' DIAGNOSI reuses the zones already held in istanzaINVOLUCRO_SDF_TAILORED. Other types
        ' compute the envelope afresh with CalcolaInvolucro for the whole building.
        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
            collZoneRiscaldateHtot = istanzaINVOLUCRO_SDF_TAILORED.ZoneRiscaldate_INV
        Else
            Dim _ris_Involucro = mdRisultati11300.CalcolaInvolucro(ClGlobal.edificio.GUID, ImpiantoACw, ClGlobal.edificio, prog, folderTemp)
            collZoneRiscaldateHtot = _ris_Involucro.ZoneRiscaldate_INV
        End If

        If Not collZoneRiscaldateHtot Is Nothing Then
            Dim coeffH As Dictionary(Of String, List(Of Double?))
            Dim serie As List(Of KeyValuePair(Of String, Double))
            Dim ripartizione As Dictionary(Of String, List(Of Double))
            DescNomeutente = ""

            coeffH = New Dictionary(Of String, List(Of Double?))
            ' Seven columns: 0 walls, 1 floors, 2 ceilings and roofs, 3 doors, 4 windows, 5
            ' stand-alone thermal bridges, 6 structures toward ground. The bridges row has Nothing
            ' at index 5 because stand-alone bridges are counted in the coefficient row there.
            coeffH.Add("Ponti termici associati", New List(Of Double?)(New Double?() {0, 0, 0, 0, 0, Nothing, 0}))
            coeffH.Add("Coefficiente H", New List(Of Double?)(New Double?() {0, 0, 0, 0, 0, 0, 0}))
            ' Limit values start as Nothing and become numbers only when a structure of that
            ' column adds one. A column with no contribution passes Nothing to the chart rather
            ' than zero.
            coeffH.Add("Limite", New List(Of Double?)(New Double?() {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}))
            serie = New List(Of KeyValuePair(Of String, Double))
            ripartizione = New Dictionary(Of String, List(Of Double))
            ' Eight orientation slots per category, indexes 0 to 7 for N, NE, E, SE, S, SW, W and
            ' NW, filled from each loss's direction.
            ripartizione.Add("Pareti", New List(Of Double)(New Double(7) {}))
            ripartizione.Add("Serramenti", New List(Of Double)(New Double(7) {}))
            ripartizione.Add("Porte e cassonetti", New List(Of Double)(New Double(7) {}))
            ripartizione.Add("Ponti termici", New List(Of Double)(New Double(7) {}))

            For Each zr As clZonaRiscaldata_11300 In collZoneRiscaldateHtot
                Dim Hz As Double = 0

                For Each loc As clLocale_11300 In zr.collLocali
                    ' Hz sums the first H_Risc value of every room in the zone and becomes that
                    ' zone's entry in serie, independently of the per-structure breakdown.
                    Hz += loc.outINV.H_Risc(0)

                    For Each disp As clDispersione_11300 In loc.collDispersioni
                        Dim coord As Short = 0
                        ' Any direction text other than the eight listed gives −1. Such losses
                        ' still count in coeffH but are left out of every orientation slot.
                        Select Case disp.Direzione
                            Case "N"
                                coord = 0
                            Case "NE"
                                coord = 1
                            Case "E"
                                coord = 2
                            Case "SE"
                                coord = 3
                            Case "S"
                                coord = 4
                            Case "SW"
                                coord = 5
                            Case "W"
                                coord = 6
                            Case "NW"
                                coord = 7
                            Case Else
                                coord = -1
                        End Select
                        ' The structure is looked up by type and id to get its generic type text,
                        ' and that text picks the column used below.
                        Dim myObj = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                        Dim tipoGenerico = clProprietaProgetto.Stringa_TipologiaStruttura(myObj)
                        ' Only losses with a positive btrx_Risc_2013 add a limit contribution.
                        ' Others add to the coefficient but not to the limit.
                        Dim Ulimiteoriginale As Double = disp.OutINV.btrx_Risc_2013

                        ' A new limit calculator is made for each loss, with its orientation and
                        ' the project's relation data. Each case then sets the structure category
                        ' before asking for the limit value.
                        Dim u As New ULimiteStruttura(pFoldertemp)
                        u.Verso = VERSO_DaStringaAEnum(disp.Verso)
                        u.E_UnaStruttura_Relazione(pProgettoCorrente, pProgettoCorrente.DataDIA, "")
                        Select Case tipoGenerico
                            Case "Parete"
                                ' A wall adds its H to its orientation slot and to column 0. Its
                                ' limit adds net area times the limit U. For example, 12 m² at 0.3
                                ' adds 3.6.
                                If coord >= 0 Then ripartizione("Pareti")(coord) += disp.OutINV.H_Risc(0)
                                coeffH("Coefficiente H")(0) += disp.OutINV.H_Risc(0)
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                                If Ulimiteoriginale > 0 Then
                                    ' The first contribution turns Nothing into 0 so that += can
                                    ' sum from there. Without this step the sum would start from
                                    ' Nothing.
                                    If coeffH("Limite")(0) Is Nothing Then coeffH("Limite")(0) = 0
                                    coeffH("Limite")(0) += disp.AreaNetta * u.CalcolaULimite_Struttura(0)
                                End If

                                ' Only structures with an associated-structure GUID look for their
                                ' own thermal bridges. Every loss in the same room that
                                ' PonteDellaStruttura matches adds its H to the bridges
                                ' orientation slot and to the associated-bridges row.
                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If coord >= 0 Then ripartizione("Ponti termici")(coord) += ponte.OutINV.H_Risc(0)
                                            coeffH("Ponti termici associati")(0) += ponte.OutINV.H_Risc(0)

                                        End If
                                    Next
                                End If
                            Case "Pavimento"
                                coeffH("Coefficiente H")(1) += disp.OutINV.H_Risc(0)
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                                If Ulimiteoriginale > 0 Then
                                    If coeffH("Limite")(1) Is Nothing Then coeffH("Limite")(1) = 0
                                    coeffH("Limite")(1) += disp.AreaNetta * u.CalcolaULimite_Struttura(0)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If coord >= 0 Then ripartizione("Ponti termici")(coord) += ponte.OutINV.H_Risc(0)
                                            coeffH("Ponti termici associati")(1) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            Case "Soffitto"
                                coeffH("Coefficiente H")(2) += disp.OutINV.H_Risc(0)
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                                If Ulimiteoriginale > 0 Then
                                    If coeffH("Limite")(2) Is Nothing Then coeffH("Limite")(2) = 0
                                    coeffH("Limite")(2) += disp.AreaNetta * u.CalcolaULimite_Struttura(0)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If coord >= 0 Then ripartizione("Ponti termici")(coord) += ponte.OutINV.H_Risc(0)
                                            coeffH("Ponti termici associati")(2) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            ' Roofs use the same column 2 as ceilings but the Copertura category
                            ' for their limit, so both kinds are summed together.
                            Case "Copertura"
                                coeffH("Coefficiente H")(2) += disp.OutINV.H_Risc(0)
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                                If Ulimiteoriginale > 0 Then
                                    If coeffH("Limite")(2) Is Nothing Then coeffH("Limite")(2) = 0
                                    coeffH("Limite")(2) += disp.AreaNetta * u.CalcolaULimite_Struttura(0)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If coord >= 0 Then ripartizione("Ponti termici")(coord) += ponte.OutINV.H_Risc(0)
                                            coeffH("Ponti termici associati")(2) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            Case "Porta"
                                If coord >= 0 Then ripartizione("Porte e cassonetti")(coord) += disp.OutINV.H_Risc(0)
                                coeffH("Coefficiente H")(3) += disp.OutINV.H_Risc(0)
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
                                If Ulimiteoriginale > 0 Then
                                    If coeffH("Limite")(3) Is Nothing Then coeffH("Limite")(3) = 0
                                    coeffH("Limite")(3) += disp.AreaNetta * u.CalcolaULimite_Struttura(0)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If coord >= 0 Then ripartizione("Ponti termici")(coord) += ponte.OutINV.H_Risc(0)
                                            coeffH("Ponti termici associati")(3) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            Case "Serramento"
                                If coord >= 0 Then ripartizione("Serramenti")(coord) += disp.OutINV.H_Risc(0)
                                coeffH("Coefficiente H")(4) += disp.OutINV.H_Risc(0)
                                ' Windows set no category and take their limit from
                                ' CalcolaULimite_Finestra rather than from the structure limit.
                                If Ulimiteoriginale > 0 Then
                                    If coeffH("Limite")(4) Is Nothing Then coeffH("Limite")(4) = 0
                                    coeffH("Limite")(4) += disp.AreaNetta * u.CalcolaULimite_Finestra(0)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If coord >= 0 Then ripartizione("Ponti termici")(coord) += ponte.OutINV.H_Risc(0)
                                            coeffH("Ponti termici associati")(4) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            Case "Ponte termico"
                                ' Only thermal bridges without an associated-structure GUID are
                                ' summed in column 5. Bridges matched to a structure are added
                                ' through the associated-bridges loops instead. Bridges have no
                                ' limit contribution.
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    coeffH("Coefficiente H")(5) += disp.OutINV.H_Risc(0)
                                End If

                            Case "Stru. vs terreno"
                                ' Structures toward ground use column 6 but take their limit with
                                ' the Pavimento category, like floors.
                                coeffH("Coefficiente H")(6) += disp.OutINV.H_Risc(0)
                                u.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                                If Ulimiteoriginale > 0 Then
                                    If coeffH("Limite")(6) Is Nothing Then coeffH("Limite")(6) = 0
                                    coeffH("Limite")(6) += disp.AreaNetta * u.CalcolaULimite_Struttura(0)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If coord >= 0 Then ripartizione("Ponti termici")(coord) += ponte.OutINV.H_Risc(0)
                                            coeffH("Ponti termici associati")(6) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                        End Select
                        u = Nothing
                    Next
                Next
                ' One entry per zone, with the zone description and its summed room H.
                serie.Add(New KeyValuePair(Of String, Double)(zr.Descrizione, Hz))
            Next

            ' The label for the chart is fixed to the whole building, replacing any earlier zone
            ' description.
            DescNomeutente = "Intero edificio"

            ' The legend text is the name of the project's limits set, passed through
            ' controlloStringaDaRegistrare.
            Dim legendaSigla As String = ControlliStringhe.controlloStringaDaRegistrare(LimitiENormative.GETTesto_DaNomeXML(pProgettoCorrente.Limiti), False)
            ChartClassFabbisogno.SetGrafico_FabbisognoInvolucro(DescNomeutente, legendaSigla, coeffH, serie, ripartizione, True)
            ChartClassFabbisogno.CaricaGrafico(False, "", 0F)
            ' The three exports use indexes 1, 2 and 3. The final pass reads
            ' CHART_FABBISOGNO_INVOLUCRO1.png for grafico_Hstru, CHART_FABBISOGNO_INVOLUCRO2.png
            ' for grafico_Htot and CHART_FABBISOGNO_INVOLUCRO3.png for grafico_Hor.
            ChartClassFabbisogno.EsportaPhantom(1600, 0, 0F, 1, "", False, False)
            ChartClassFabbisogno.EsportaPhantom(1600, 0, 0F, 2, "", False, False)
            ChartClassFabbisogno.EsportaPhantom(1600, 0, 0F, 3, "", False, False)

            coeffH.Clear()
            coeffH = Nothing
            serie.Clear()
            serie = Nothing
            ripartizione.Clear()
            ripartizione = Nothing
        End If

        ' Eight flags passed to esportaGraficoLungo. The two hourly charts differ only in which
        ' single position is True.
        Dim arial10bold As New List(Of Boolean)
        Dim f1 As New TXTextControl.TextControl
        f1.CreateControl()

        ' The composite saved over Template is loaded again so that its application fields can be
        ' replaced by images and text.
        GestoreTxtControl.CaricaFile(f1, Template, False)

        Dim pathImmagineDaInserire As String
        Dim textFieldEnumerator As TextFieldCollectionBase.TextFieldEnumerator = f1.ApplicationFields.GetEnumerator()
        While textFieldEnumerator.MoveNext()
            Dim applicationField As ApplicationField = textFieldEnumerator.Current
            ' Parameters(0) and each literal are both upper-cased, so field names match regardless
            ' of case.
            Select Case applicationField.Parameters(0).ToUpper
                Case "fotoInv1".ToUpper
                    ' With no photos the field is only emptied. Otherwise the loop below clears it
                    ' on its first pass.
                    If dictRilievoFotoInv.Count = 0 Then
                        applicationField.Text = ""
                    End If
                    ' Each photo is inserted at the field's start position. The dictionary keys
                    ' are used as file paths and the values as captions, in the dictionary's
                    ' order.
                    For i As Integer = 1 To dictRilievoFotoInv.Count
                        'Inserisce la foto
                        f1.Selection.Start = applicationField.Start
                        applicationField.Text = ""
                        f1.Selection.Text = ControlChars.VerticalTab
                        ' A missing photo file still leaves the vertical tab already written, but
                        ' no image or caption.
                        If IO.File.Exists(dictRilievoFotoInv.Keys(i - 1)) Then
                            Dim larghezzaImg As Integer
                            Dim oldImg = Immagini.CaricaImmagine(dictRilievoFotoInv.Keys(i - 1))
                            Dim larghA3 = f1.Sections.GetItem.Format.PageSize.Width
                            Dim larghImage = (oldImg.Width * 0.026458)
                            ' Width = 100 × (0.85 × page width × 0.0254) / (pixel width ×
                            ' 0.026458), truncated to Integer. A page width of 800 and an image
                            ' 1000 pixels wide give 17.272 / 26.458 × 100, about 65.
                            larghezzaImg = (100 * ((0.85 * (larghA3 * 0.0254)) / larghImage))
                            InserisciImmagine(f1, dictRilievoFotoInv.Keys(i - 1), True, larghezzaImg, larghezzaImg)

                            ' inserisco l'immagine e la descrizione associata
                            f1.Selection.Text = ControlChars.VerticalTab
                            ' The caption is written between two vertical tabs, so each photo and
                            ' its caption sit on their own lines.
                            f1.Selection.Text = dictRilievoFotoInv.Values(i - 1)
                            f1.Selection.Text = ControlChars.VerticalTab

                        End If
                    Next

                Case "fotoImp1".ToUpper
                    If dictRilievoFotoImp.Count = 0 Then
                        applicationField.Text = ""
                    End If
                    For i As Integer = 1 To dictRilievoFotoImp.Count
                        'Inserisce la foto
                        f1.Selection.Start = applicationField.Start
                        applicationField.Text = ""
                        f1.Selection.Text = ControlChars.VerticalTab
                        If IO.File.Exists(dictRilievoFotoImp.Keys(i - 1)) Then
                            Dim larghezzaImg As Integer
                            Dim oldImg = Immagini.CaricaImmagine(dictRilievoFotoImp.Keys(i - 1))
                            Dim larghA3 = f1.Sections.GetItem.Format.PageSize.Width
                            Dim larghImage = (oldImg.Width * 0.026458)
                            larghezzaImg = (100 * ((0.85 * (larghA3 * 0.0254)) / larghImage))
                            InserisciImmagine(f1, dictRilievoFotoImp.Keys(i - 1), True, larghezzaImg, larghezzaImg)

                            ' inserisco l'immagine e la descrizione associata
                            f1.Selection.Text = ControlChars.VerticalTab
                            f1.Selection.Text = dictRilievoFotoImp.Values(i - 1)
                            f1.Selection.Text = ControlChars.VerticalTab

                        End If
                    Next
                ' The balance chart exists only when the DIAGNOSI branch exported it. In every
                ' case the field text is cleared afterwards, and the image file is deleted after
                ' it is inserted.
                Case "grafico_bilancio".ToUpper
                    pathImmagineDaInserire = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_INVOLUCRO.png")
                    If IO.File.Exists(pathImmagineDaInserire) Then
                        f1.Selection.Start = applicationField.Start
                        Dim immagine = Immagini.CaricaImmagine(pathImmagineDaInserire)

                        Dim larghA3 As Double = f1.Sections.GetItem.Format.PageSize.Width
                        Dim larghImage As Double = (immagine.Width * 0.026458)
                        ' Chart widths use the same formula as the photos, multiplied by
                        ' MaggiorazioneCaratteri() and kept as Double.
                        Dim larghezzaImg As Double = (100 * ((0.85 * (larghA3 * 0.0254)) / larghImage)) * MaggiorazioneCaratteri()
                        InserisciImmagine(f1, pathImmagineDaInserire, True, larghezzaImg, larghezzaImg)
                        eliminaFile(pathImmagineDaInserire)
                    End If
                    applicationField.Text = ""
                Case "grafico_Hstru".ToUpper
                    pathImmagineDaInserire = IO.Path.Combine(pFoldertemp, "CHART_FABBISOGNO_INVOLUCRO1.png")
                    If IO.File.Exists(pathImmagineDaInserire) Then
                        f1.Selection.Start = applicationField.Start
                        Dim immagine = Immagini.CaricaImmagine(pathImmagineDaInserire)

                        Dim larghA3 As Double = f1.Sections.GetItem.Format.PageSize.Width
                        Dim larghImage As Double = (immagine.Width * 0.026458)
                        Dim larghezzaImg As Double = (100 * ((0.85 * (larghA3 * 0.0254)) / larghImage)) * MaggiorazioneCaratteri()
                        InserisciImmagine(f1, pathImmagineDaInserire, True, larghezzaImg, larghezzaImg)
                        eliminaFile(pathImmagineDaInserire)
                    End If
                    applicationField.Text = ""
                Case "grafico_Htot".ToUpper
                    pathImmagineDaInserire = IO.Path.Combine(pFoldertemp, "CHART_FABBISOGNO_INVOLUCRO2.png")
                    If IO.File.Exists(pathImmagineDaInserire) Then
                        f1.Selection.Start = applicationField.Start
                        Dim immagine = Immagini.CaricaImmagine(pathImmagineDaInserire)

                        Dim larghA3 As Double = f1.Sections.GetItem.Format.PageSize.Width
                        Dim larghImage As Double = (immagine.Width * 0.026458)
                        ' The per-structure and orientation charts use a 0.4 factor instead of
                        ' 0.85, so each is placed at less than half the width of the full-width
                        ' charts.
                        Dim larghezzaImg As Double = (100 * ((0.4 * (larghA3 * 0.0254)) / larghImage)) * MaggiorazioneCaratteri()
                        InserisciImmagine(f1, pathImmagineDaInserire, True, larghezzaImg, larghezzaImg)
                        eliminaFile(pathImmagineDaInserire)
                    End If
                    applicationField.Text = ""
                Case "grafico_Hor".ToUpper
                    pathImmagineDaInserire = IO.Path.Combine(pFoldertemp, "CHART_FABBISOGNO_INVOLUCRO3.png")
                    If IO.File.Exists(pathImmagineDaInserire) Then
                        f1.Selection.Start = applicationField.Start
                        Dim immagine = Immagini.CaricaImmagine(pathImmagineDaInserire)

                        Dim larghA3 As Double = f1.Sections.GetItem.Format.PageSize.Width
                        Dim larghImage As Double = (immagine.Width * 0.026458)
                        Dim larghezzaImg As Double = (100 * ((0.4 * (larghA3 * 0.0254)) / larghImage)) * MaggiorazioneCaratteri()
                        InserisciImmagine(f1, pathImmagineDaInserire, True, larghezzaImg, larghezzaImg)
                        eliminaFile(pathImmagineDaInserire)
                    End If
                    applicationField.Text = ""
                Case "grafico_energia".ToUpper

                    ' The energy and temperature charts both write
                    ' RISULTATI_CHART_DIAGRAMMA_ORARIO.png. Each case regenerates the file before
                    ' inserting it and deletes it afterwards, so neither field picks up the
                    ' other's image.
                    arial10bold.Clear()
                    arial10bold.AddRange(New Boolean() {False, False, False, False, True, False, False, False})
                    esportaGraficoLungo(1, 4, "Fabbisogno di energia (HC;nd)", "", arial10bold)
                    pathImmagineDaInserire = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_DIAGRAMMA_ORARIO.png")
                    If IO.File.Exists(pathImmagineDaInserire) Then
                        f1.Selection.Start = applicationField.Start
                        Dim immagine = Immagini.CaricaImmagine(pathImmagineDaInserire)
                        Dim larghA3 As Double = f1.Sections.GetItem.Format.PageSize.Width
                        Dim larghImage As Double = (immagine.Width * 0.026458)
                        Dim larghezzaImg As Double = (100 * ((0.85 * (larghA3 * 0.0254)) / larghImage)) * MaggiorazioneCaratteri()

                        InserisciImmagine(f1, pathImmagineDaInserire, True, larghezzaImg, larghezzaImg)
                        eliminaFile(pathImmagineDaInserire)
                    End If
                    applicationField.Text = ""
                Case "grafico_temp".ToUpper

                    arial10bold.Clear()
                    arial10bold.AddRange(New Boolean() {False, False, False, True, False, False, False, False})
                    ' This hourly chart uses the index-0 series and the internal air temperature
                    ' title. The energy case used index 1.
                    esportaGraficoLungo(0, 4, "Temperatura interna dell\'aria (θint;a)", "", arial10bold)
                    pathImmagineDaInserire = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_DIAGRAMMA_ORARIO.png")
                    If IO.File.Exists(pathImmagineDaInserire) Then
                        f1.Selection.Start = applicationField.Start
                        Dim immagine = Immagini.CaricaImmagine(pathImmagineDaInserire)

                        Dim larghA3 As Double = f1.Sections.GetItem.Format.PageSize.Width
                        Dim larghImage As Double = (immagine.Width * 0.026458)
                        Dim larghezzaImg As Double = (100 * ((0.85 * (larghA3 * 0.0254)) / larghImage)) * MaggiorazioneCaratteri()

                        InserisciImmagine(f1, pathImmagineDaInserire, True, larghezzaImg, larghezzaImg)
                        eliminaFile(pathImmagineDaInserire)
                    End If
                    applicationField.Text = ""

                Case "grafico_Qnd".ToUpper
                    ' This image is only read here, never generated in this method, and it is
                    ' deleted after it is inserted.
                    pathImmagineDaInserire = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_ENERGIE_ORARIO.png")
                    If IO.File.Exists(pathImmagineDaInserire) Then
                        f1.Selection.Start = applicationField.Start
                        Dim immagine = Immagini.CaricaImmagine(pathImmagineDaInserire)
                        Dim larghA3 As Double = f1.Sections.GetItem.Format.PageSize.Width
                        Dim larghImage As Double = (immagine.Width * 0.026458)
                        Dim larghezzaImg As Double = (100 * ((0.85 * (larghA3 * 0.0254)) / larghImage)) * MaggiorazioneCaratteri()
                        InserisciImmagine(f1, pathImmagineDaInserire, True, larghezzaImg, larghezzaImg)
                        eliminaFile(pathImmagineDaInserire)
                    End If
                    applicationField.Text = ""
                ' Any start or end marker field of the four removal groups that is still in the
                ' document is emptied, so no marker text stays in the report.
                Case "BeginGroup:cancPareti".ToUpper
                    applicationField.Text = ""
                Case "EndGroup:cancPareti".ToUpper
                    applicationField.Text = ""

                Case "BeginGroup:cancCoperture".ToUpper
                    applicationField.Text = ""
                Case "EndGroup:cancCoperture".ToUpper
                    applicationField.Text = ""

                Case "BeginGroup:cancSolai".ToUpper
                    applicationField.Text = ""
                Case "EndGroup:cancSolai".ToUpper
                    applicationField.Text = ""

                Case "BeginGroup:cancSerr".ToUpper
                    applicationField.Text = ""
                Case "EndGroup:cancSerr".ToUpper
                    applicationField.Text = ""
            End Select
        End While

        ' Saving over Template again gives the caller the final chapter with images and captions
        ' in place.
        GestoreTxtControl.SalvaFile(f1, Template)
        f1.Dispose()
    End Sub
End Class
