' Presents diagnosis results in a tree of five nodes, whose tooltips name model calibration,
' errors and warnings, needs per unit, envelope balance and envelope heat exchanges. The
' constructor and New_Load both run initForm to set up the charts. RisultatiNew then starts
' BackgroundWorker1: its DoWork builds the clGriglia_CalibrazioneDiagnosi objects for the summary
' grid and for up to three fuels, and its completion calls Risultati to fill the tables, lay them
' out with SistemaCalibrazione and draw the charts with GraficoCalibrazione. Calibrazione,
' CalibrazioneComb1-3 and Condominio are written by the worker and read on the UI thread. Node
' selection events switch the right-hand panel and create the envelope and needs views only on
' first use, and nearly every method runs under On Error Resume Next, so a failing statement is
' skipped and the method carries on.
Option Explicit On

Imports System.Xml.Serialization
Imports System.IO
Imports Syncfusion.Windows.Forms.Grid
Imports System.Security.Cryptography
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Chart
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti.GestoreTxtControl



''' <summary>
''' Until initForm has reached its last line, okDiagnosi is False and every node except Node1 is
''' refused in BeforeNodeSelect.
''' </summary>
Public Class ctrDiagnosi

    ''' <summary>
    ''' Column indexes of gridDiagnosi used by Stampa, counted from 1; Stampa reads column 5 with a
    ''' literal rather than through SDF_TAILORED.
    ''' </summary>
    Private Enum E_COLONNA
        SPAZIO_INIZIO = 1
        VARIABILE = 2
        UM = 3
        SDF = 4
        SDF_TAILORED = 5
        LEGENDA = 6
    End Enum

    ''' <summary>
    ''' Raised by BeforeNodeSelect when the user agrees to calculate before opening Node5.
    ''' RaiseEvent runs the handlers synchronously, and AfterNodeSelect reads
    ''' istanzaINVOLUCRO_SDF_TAILORED right afterwards, so a handler has to set that property before
    ''' returning for Node5 to load.
    ''' </summary>
    Public Event Calcola As EventHandler

    ''' <summary>
    ''' Both child views stay Nothing until their node is first selected; export and print check for
    ''' Nothing before using them.
    ''' </summary>
    Private ctrRisultati_Involucro1 As ctrRisultati_Involucro
    Private ctrFabbisogno As ctrDISPERSIONI_Fabbisogno
    ''' <summary>
    ''' Bound to gridDiagnosi and created first in DoWork. While it is not Nothing, RisultatiNew
    ''' returns at once, so the worker runs again only after resettacalibrazione.
    ''' </summary>
    Private Calibrazione As clGriglia_CalibrazioneDiagnosi
    ''' <summary>
    ''' One calibration per fuel, bound to gridComb1, gridComb2 and gridComb3. The second and third
    ''' are created only when the fuel collection holds more than one or more than two entries, and
    ''' they are Nothing otherwise.
    ''' </summary>
    Private CalibrazioneComb1 As clGriglia_CalibrazioneDiagnosi
    Private CalibrazioneComb2 As clGriglia_CalibrazioneDiagnosi
    Private CalibrazioneComb3 As clGriglia_CalibrazioneDiagnosi

    ''' <summary>
    ''' Built in DoWork and built again in every Risultati call, so the one from the last Risultati
    ''' is what GraficoCondominio draws.
    ''' </summary>
    Private Condominio As clGriglia_Condominio

    ''' <summary>
    ''' Set only at the end of initForm. Because errors there are skipped, it still becomes True
    ''' after a failing statement.
    ''' </summary>
    Private okDiagnosi As Boolean
    ''' <summary>
    ''' Last error flag returned by MostraErroriCalcolo, refreshed in initForm and MostraRisultati.
    ''' </summary>
    Private pErrori As Boolean


    ''' <summary>
    ''' Declared without a type, so callers receive the Boolean as Object.
    ''' </summary>
    Public ReadOnly Property Errori()
        Get
            Return pErrori
        End Get
    End Property


    ''' <summary>
    ''' When Nothing, GraficoCalibrazione and GraficoCondominio draw nothing; it is also handed to
    ''' every calibration and Condominio constructor.
    ''' </summary>
    Public Property Diagnosi As DIAGNOSI.clDiagnosi

    ''' <summary>
    ''' Passed to each calibration object in DoWork and to the envelope view each time Node4 is
    ''' shown.
    ''' </summary>
    Public Property GUIDEI As String

    ''' <summary>
    ''' Must be set before Node5 is opened: AfterNodeSelect reads its ZoneRiscaldate_INV, and
    ''' BeforeNodeSelect offers a calculation through Calcola while it is Nothing.
    ''' </summary>
    Public Property istanzaINVOLUCRO_SDF_TAILORED() As clInvolucro

    Private pDinamico As Boolean
    ''' <summary>
    ''' Setting it applies the layout at once through settaDinamico. New_Load and MostraRisultati
    ''' also read it to decide which nodes to show.
    ''' </summary>
    Public Property Dinamico() As Boolean
        Get
            Return pDinamico
        End Get
        Set(ByVal value As Boolean)
            pDinamico = value
            settaDinamico()
        End Set
    End Property


    ''' <summary>
    ''' Runs from the constructor and again from New_Load. On each run it first makes four new
    ''' charts, then looks for charts already present in the two panels and uses those instead. A
    ''' repeat call therefore keeps the existing charts and adds none.
    ''' </summary>
    Private Sub initForm()

        ' Any failing statement is skipped, so the method always reaches the line that sets
        ' okDiagnosi.
        On Error Resume Next

        ChartCondominio = New ctrChartJS
        ChartComb3 = New ctrChartJS
        chartComb2 = New ctrChartJS
        Chartcomb1 = New ctrChartJS

        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(ctrDiagnosi))
        ChartCondominio.BackColor = System.Drawing.Color.White
        ChartCondominio.Bordo = False
        resources.ApplyResources(ChartCondominio, "ChartCondominio")
        ChartCondominio.Name = "ChartCondominio"


        ChartComb3.BackColor = System.Drawing.Color.White
        ChartComb3.Bordo = False
        resources.ApplyResources(ChartComb3, "ChartComb3")
        ChartComb3.Name = "ChartComb3"


        chartComb2.BackColor = System.Drawing.Color.White
        chartComb2.Bordo = False
        resources.ApplyResources(chartComb2, "chartComb2")
        chartComb2.Name = "chartComb2"

        Chartcomb1.BackColor = System.Drawing.Color.White
        Chartcomb1.Bordo = False
        resources.ApplyResources(Chartcomb1, "Chartcomb1")
        Chartcomb1.Name = "Chartcomb1"

        ' The three fuel charts get a provisional size and position here. SistemaCalibrazione
        ' later moves them and sets their final width and height.
        ChartCondominio.Dock = System.Windows.Forms.DockStyle.Top
        Chartcomb1.Size = New System.Drawing.Size(400, 150)
        Chartcomb1.Location = New System.Drawing.Point(3, 3)
        Chartcomb1.Padding = New System.Windows.Forms.Padding(3)

        chartComb2.Size = New System.Drawing.Size(400, 150)
        chartComb2.Location = New System.Drawing.Point(3, 3)
        chartComb2.Padding = New System.Windows.Forms.Padding(3)


        ChartComb3.Size = New System.Drawing.Size(400, 150)
        ChartComb3.Location = New System.Drawing.Point(3, 3)
        ChartComb3.Padding = New System.Windows.Forms.Padding(3)

        Dim trovatoCondominio As Boolean
        Dim trovato1 As Boolean
        Dim trovato2 As Boolean
        Dim trovato3 As Boolean

        ' Takes the first ctrChartJS found scanning from the last control backwards, so at most
        ' one chart is reused for PanelCondominio.
        For i As Integer = PanelCondominio.Controls.Count - 1 To 0 Step -1

            If TypeOf PanelCondominio.Controls(i) Is ctrChartJS Then
                ChartCondominio = CType(PanelCondominio.Controls(i), ctrChartJS)
                trovatoCondominio = True
                Exit For
            End If
        Next

        Dim cont As Integer = 0

        ' Maps the matches in the order they are met from the end: first to ChartComb3, second to
        ' chartComb2, third to Chartcomb1, then leaves the loop. After an earlier run, the
        ' BringToFront calls below put Chartcomb1 at index 0, chartComb2 at 1 and ChartComb3 at 2,
        ' each shifted down by the grids placed in front. A backwards scan therefore meets
        ' ChartComb3 first, which is why count 0 maps to it.
        For i As Integer = PanelCalibrazione.Controls.Count - 1 To 0 Step -1

            If TypeOf PanelCalibrazione.Controls(i) Is ctrChartJS Then
                Select Case cont

                    Case 0
                        ChartComb3 = CType(PanelCalibrazione.Controls(i), ctrChartJS)
                        trovato3 = True
                    Case 1
                        chartComb2 = CType(PanelCalibrazione.Controls(i), ctrChartJS)
                        trovato2 = True
                    Case 2
                        Chartcomb1 = CType(PanelCalibrazione.Controls(i), ctrChartJS)
                        trovato1 = True

                        ' Inside Select Case, Exit For leaves the enclosing For loop, so cont is
                        ' not incremented after the third match.
                        Exit For
                End Select
                cont += 1
            End If

        Next

        ' Only charts that were not found are added, so calling initForm twice never leaves
        ' duplicate charts in the panels.
        If Not trovatoCondominio Then
            PanelCondominio.Controls.Add(ChartCondominio)
        End If
        If Not trovato3 Then
            PanelCalibrazione.Controls.Add(ChartComb3)
        End If
        If Not trovato2 Then
            PanelCalibrazione.Controls.Add(chartComb2)
        End If
        If Not trovato1 Then

            PanelCalibrazione.Controls.Add(Chartcomb1)
        End If


        ' BringToFront moves a control to index 0, so the last call wins. The grids end up in
        ' front of every chart, with gridComb1 and Chartcomb1 frontmost in their groups.
        ChartComb3.BringToFront()
        chartComb2.BringToFront()
        Chartcomb1.BringToFront()

        gridComb3.BringToFront()
        gridComb2.BringToFront()
        gridComb1.BringToFront()

        PanelProgress.Dock = DockStyle.Fill

        ' A single style object is shared by all five nodes and gives them black text.
        Dim NodeStyle As New DevComponents.DotNetBar.ElementStyle
        NodeStyle.TextColor = Color.Black

        Node1.Image = My.Resources.Resources.generica_TV
        Node2.Image = My.Resources.Resources.generica_TV
        Node3.Image = My.Resources.Resources.generica_TV
        Node4.Image = My.Resources.Resources.generica_TV
        Node5.Image = My.Resources.Resources.generica_TV


        Node1.Tooltip = "Calibrazione del modello: dettagli di calcolo"
        Node2.Tooltip = "Errori ed avvertimenti"
        Node3.Tooltip = "Fabbisogni di ogni unità immobiliare (A3: calcolo adattato all'utenza o tailored)"
        Node4.Tooltip = "Bilancio di involucro (A3: calcolo adattato all'utenza o tailored)"
        Node5.Tooltip = "Scambi termici dell'involucro (A3: calcolo adattato all'utenza o tailored)"

        ' The Boolean returned by MostraErroriCalcolo decides whether the error node and the
        ' warning box are visible, and it is kept in pErrori for the Errori property.
        CtrIndiciERendimenti1.NascondiCalcoli()
        Dim errori1 As Boolean = CtrIndiciERendimenti1.MostraErroriCalcolo("")
        Node2.Visible = errori1
        pErrori = errori1
        WarningBox1.Visible = pErrori

        Node1.Style = NodeStyle
        Node2.Style = NodeStyle
        Node3.Style = NodeStyle
        Node4.Style = NodeStyle
        Node5.Style = NodeStyle

        PanelCalibrazione.AutoScroll = True

        ' Both stay hidden until Risultati shows the grid and GraficoCondominio shows the chart.
        gridCondominio.Visible = False
        ChartCondominio.Visible = False

        okDiagnosi = True

    End Sub

    ''' <summary>
    ''' Fills each of the three fuel charts with two datasets, "Calcolato" from Consumi and
    ''' "Bollette" from Bollette of the matching calibration object. It walks every fuel category,
    ''' and the chart title is the name of the last category it added. listaZone is never cleared
    ''' between charts, so a category already drawn on an earlier chart is skipped on the later
    ''' ones.
    ''' </summary>
    Private Sub GraficoCalibrazione()
        ' Variabili
        On Error Resume Next

        If Diagnosi Is Nothing Then Exit Sub

        ' all'interno possono essere usati tutti e 3 per commentare i grafici
        Dim chartComb As ctrChartJS = Nothing

        Dim listaLabels As New List(Of String)
        Dim listaDatasets As New Dictionary(Of String, List(Of Double))
        Dim backGrounds As New Dictionary(Of String, String)
        Dim listaZone As New List(Of clCombustibile.E_CATEGORIA)


        Dim categoria_str As String = String.Empty

        For i As Integer = 1 To 3
            Select Case i

                Case 1

                    chartComb = Chartcomb1
                Case 2

                    chartComb = chartComb2
                Case 3

                    chartComb = ChartComb3
            End Select

            chartComb.SvuotaGrafico()
            ' Chart height is twice the first fuel grid's height, the same rule
            ' SistemaCalibrazione applies.
            chartComb.Height = gridComb1.Height * 2

            ' The lists are reused for each chart and emptied first, so data from the previous
            ' chart does not carry over.
            listaLabels.Clear()
            listaDatasets.Clear()
            backGrounds.Clear()

            ' The colours keep their own single quotes and are passed unchanged to
            ' SetGrafico_ColumnMulti.
            listaDatasets.Add("Calcolato", New List(Of Double))
            backGrounds.Add("Calcolato", "'#E0B0AE'")

            listaDatasets.Add("Bollette", New List(Of Double))
            backGrounds.Add("Bollette", "'#10627A'")

            Dim v2 As List(Of KeyValuePair(Of Integer, Double)) = Nothing
            Dim v3 As List(Of KeyValuePair(Of Integer, Double)) = Nothing
            ' Enumerates every E_CATEGORIA value in declaration order.
            Dim enu As IEnumerator = [Enum].GetValues(GetType(clCombustibile.E_CATEGORIA)).GetEnumerator
            While enu.MoveNext
                Dim categoria As clCombustibile.E_CATEGORIA = CType(enu.Current, clCombustibile.E_CATEGORIA)

                Select Case i

                    Case 1
                        ' When a calibration object is Nothing, as happens for the second and
                        ' third charts when there are fewer fuels, every category is skipped and
                        ' that chart is loaded with empty datasets.
                        If CalibrazioneComb1 Is Nothing OrElse CalibrazioneComb1.Consumi(categoria) Is Nothing Then Continue While
                        v2 = CalibrazioneComb1.Consumi(categoria)
                        v3 = CalibrazioneComb1.Bollette(categoria)

                    Case 2
                        If CalibrazioneComb2 Is Nothing OrElse CalibrazioneComb2.Consumi(categoria) Is Nothing Then Continue While
                        v2 = CalibrazioneComb2.Consumi(categoria)
                        v3 = CalibrazioneComb2.Bollette(categoria)

                    Case 3
                        If CalibrazioneComb3 Is Nothing OrElse CalibrazioneComb3.Consumi(categoria) Is Nothing Then Continue While
                        v2 = CalibrazioneComb3.Consumi(categoria)
                        v3 = CalibrazioneComb3.Bollette(categoria)

                End Select
                ' Categories without calculated values add no bars and no title.
                If v2 Is Nothing OrElse v2.Count = 0 Then Continue While
                If listaZone.Contains(categoria) Then Continue While

                ' A category not listed here leaves categoria_str at its previous value.
                Select Case categoria

                    Case clCombustibile.E_CATEGORIA.Gas_naturale
                        categoria_str = My.Resources.Gas_naturale
                    Case clCombustibile.E_CATEGORIA.Gasolio
                        categoria_str = My.Resources.Gasolio
                    Case clCombustibile.E_CATEGORIA.GPL
                        categoria_str = My.Resources.GPL
                    Case clCombustibile.E_CATEGORIA.Olio_combustibile
                        categoria_str = My.Resources.Olio_Combustibile0
                    Case clCombustibile.E_CATEGORIA.Biomassa_solida
                        categoria_str = My.Resources.Biomassa_solida
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        categoria_str = My.Resources.Energia_elettrica0
                    Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                        categoria_str = My.Resources.Teleriscaldamento
                    Case clCombustibile.E_CATEGORIA.Carbone
                        categoria_str = My.Resources.Carbone
                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        categoria_str = My.Resources.Biomassa_liquida_o_gassosa
                    Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                        categoria_str = My.Resources.Rifiuti_solidi_urbani
                    Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                        categoria_str = My.Resources.Teleraffrescamento
                End Select

                ' Keys 0 to 5 give the labels H, W, C, L, V and T, and any other key gives "Tot".
                ' For example, v2 with keys 0, 1 and 6 yields the labels H, W and Tot and three
                ' "Calcolato" values.
                For Each k As KeyValuePair(Of Integer, Double) In v2
                    Select Case k.Key
                        Case 0
                            listaDatasets("Calcolato").Add(k.Value)
                            listaLabels.Add("H")
                        Case 1
                            listaDatasets("Calcolato").Add(k.Value)
                            listaLabels.Add("W")
                        Case 2
                            listaDatasets("Calcolato").Add(k.Value)
                            listaLabels.Add("C")
                        Case 3
                            listaDatasets("Calcolato").Add(k.Value)
                            listaLabels.Add("L")
                        Case 4
                            listaDatasets("Calcolato").Add(k.Value)
                            listaLabels.Add("V")
                        Case 5
                            listaDatasets("Calcolato").Add(k.Value)
                            listaLabels.Add("T")

                        Case Else
                            listaDatasets("Calcolato").Add(k.Value)
                            listaLabels.Add("Tot")
                    End Select
                Next

                ' Every entry of v3 is appended whatever its key, so the "Bollette" bars pair with
                ' the labels only by position, entry for entry with v2.
                If v3 IsNot Nothing Then
                    For Each kvp As KeyValuePair(Of Integer, Double) In v3
                        Select Case kvp.Key
                            Case 0
                                listaDatasets("Bollette").Add(kvp.Value)
                            Case 1
                                listaDatasets("Bollette").Add(kvp.Value)
                            Case 2
                                listaDatasets("Bollette").Add(kvp.Value)
                            Case 3
                                listaDatasets("Bollette").Add(kvp.Value)
                            Case 4
                                listaDatasets("Bollette").Add(kvp.Value)
                            Case 5
                                listaDatasets("Bollette").Add(kvp.Value)
                            Case Else
                                listaDatasets("Bollette").Add(kvp.Value)
                        End Select
                    Next
                End If

                listaZone.Add(categoria)

            End While ' grande
            ' setto grafico
            chartComb.SetGrafico_ColumnMulti(categoria_str, "", "", listaLabels.ToArray, listaDatasets, backGrounds)
            ' carico grafico
            chartComb.CaricaGrafico(False, "", 0.0F)
        Next

        ' Only the first chart is forced visible here; SistemaCalibrazione decides the visibility
        ' of the other two.
        Chartcomb1.Visible = True

        Chartcomb1.Refresh()
        chartComb2.Refresh()
        ChartComb3.Refresh()

    End Sub


    ''' <summary>
    ''' Needs Condominio, which DoWork or Risultati creates. It passes the unit list together with
    ''' the three lists of values to the chart.
    ''' </summary>
    Private Sub GraficoCondominio()

        On Error Resume Next

        If Diagnosi Is Nothing OrElse Condominio Is Nothing Then

            Exit Sub
        End If

        ChartCondominio.SvuotaGrafico()
        ChartCondominio.Visible = True
        ChartCondominio.SetGrafico_Condominio(Condominio.listui, Condominio.listaEPH, Condominio.listaEPC, Condominio.listaEPW)
        ChartCondominio.CaricaGrafico(False, "", 0.0F)

    End Sub

    ''' <summary>
    ''' In dynamic mode the tree panel is collapsed and Node2 to Node5 are hidden, while Node1 keeps
    ''' its current visibility. Turning the mode off shows all four again.
    ''' </summary>
    Private Sub settaDinamico()


        On Error Resume Next
        SplitContainer1.Panel1Collapsed = pDinamico

        Dim mostra As Boolean = Not pDinamico
        Node2.Visible = mostra
        Node3.Visible = mostra
        Node4.Visible = mostra
        Node5.Visible = mostra
    End Sub

    ''' <summary>
    ''' Uses the shared overload with the global temporary folder.
    ''' </summary>
    Public Function NomeXML_Diagnosi(ByVal fase As frmDiagnosi.E_FASE, Optional guidEI As String = "") As String
        On Error Resume Next
        Return NomeXML_Diagnosi(ClGlobal.folderTemp, fase, guidEI)
    End Function
    ''' <summary>
    ''' Returns a path only for the two STATO_DI_FATTO phases; for any other phase the return value
    ''' is never assigned and Nothing is returned. For a phase whose integer value is n, the name is
    ''' Diagnosi_n.xml, or Diagnosi_n_g.xml when guidEI is g.
    ''' </summary>
    Public Shared Function NomeXML_Diagnosi(ByVal folderTemp As String, ByVal fase As frmDiagnosi.E_FASE, Optional guidEI As String = "") As String

        On Error Resume Next

        Select Case fase

            Case frmDiagnosi.E_FASE.STATO_DI_FATTO, frmDiagnosi.E_FASE.STATO_DI_FATTO_TAILORED

                If guidEI = "" Then
                    NomeXML_Diagnosi = Path.Combine(folderTemp, String.Format("Diagnosi_{0}.xml", CInt(fase).ToString))

                Else
                    NomeXML_Diagnosi = Path.Combine(folderTemp, String.Format("Diagnosi_{0}_{1}.xml", CInt(fase).ToString, guidEI))

                End If

        End Select

    End Function

    ''' <summary>
    ''' Same naming through NomeXML_CostiConsumi with the "costi" prefix.
    ''' </summary>
    Public Function NomeXML_Costi(ByVal fase As frmDiagnosi.E_FASE, Optional guidEI As String = "") As String
        On Error Resume Next
        Return NomeXML_CostiConsumi(archivi.ClGlobal.folderTemp, True, fase, guidEI)
    End Function
    ''' <summary>
    ''' Same naming through NomeXML_CostiConsumi with the "consumi" prefix.
    ''' </summary>
    Public Function NomeXML_Consumi(ByVal fase As frmDiagnosi.E_FASE, Optional guidEI As String = "") As String
        On Error Resume Next
        Return NomeXML_CostiConsumi(archivi.ClGlobal.folderTemp, False, fase, guidEI)
    End Function
    ''' <summary>
    ''' Phase handling matches NomeXML_Diagnosi, with the word inserted after "Diagnosi_". For
    ''' example, costi False, phase value n and guidEI g give Diagnosi_consumi_n_g.xml in
    ''' folderTemp.
    ''' </summary>
    Public Shared Function NomeXML_CostiConsumi(ByVal folderTemp As String, ByVal costi As Boolean, ByVal fase As frmDiagnosi.E_FASE, Optional guidEI As String = "") As String

        On Error Resume Next

        Select Case fase

            Case frmDiagnosi.E_FASE.STATO_DI_FATTO, frmDiagnosi.E_FASE.STATO_DI_FATTO_TAILORED

                If guidEI = "" Then
                    NomeXML_CostiConsumi = Path.Combine(folderTemp, String.Format("Diagnosi_{0}_{1}.xml", IIf(costi, "costi", "consumi"), CInt(fase).ToString))
                Else
                    NomeXML_CostiConsumi = Path.Combine(folderTemp, String.Format("Diagnosi_{0}_{1}_{2}.xml", IIf(costi, "costi", "consumi"), CInt(fase).ToString, guidEI))

                End If


        End Select

    End Function


    ''' <summary>
    ''' Resets the progress control to two steps. The step names depend on whether a calculation or
    ''' a load is shown. DoEvents lets it paint before the caller starts the synchronous work that
    ''' follows.
    ''' </summary>
    Public Sub MostraProgress(ByVal calcolo As Boolean)
        On Error Resume Next
        StepProgress.CurrentStep = 0
        StepProgress.MaxStep = 2
        StepProgress.NomeStep(1) = CStr(IIf(calcolo, "STANDARD", My.Resources.Caricamento))
        StepProgress.NomeStep(2) = CStr(IIf(calcolo, "TAILORED", My.Resources.Esposizione))
        StepProgress.LabelStato.Text = ""
        StepProgress.Visible = True

        StepProgress.StepVisibile = True
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork has built the calibration objects, and again each time
    ''' Node1 is selected, so the tables are rebuilt on every visit. It returns at once while
    ''' Calibrazione or CalibrazioneComb1 is still Nothing, for example after resettacalibrazione.
    ''' </summary>
    Public Sub Risultati()
        ' apro, carico e salvo le diagnosi
        On Error Resume Next

        If CalibrazioneComb1 Is Nothing OrElse Calibrazione Is Nothing Then Exit Sub
        ' Always True and passed as vis1, so the first fuel grid and chart are always shown.
        Dim consideraConsumiBollette As Boolean = True

        ' snocciolo le varie combinazioni
        Dim comb As New clCollezioneCombustibili
        ' The fuels are counted again here, so the tables built match those created in DoWork only
        ' while the building's fuels are unchanged.
        comb.CaricaCombustibiliUsati(ClGlobal.edificio, True, True, True)


        CalibrazioneComb1.CreazioneTabelleCombustibili()

        If comb.Count > 1 Then
            CalibrazioneComb2.CreazioneTabelleCombustibili()
        End If

        ' COMB2
        Dim visibile2 As Boolean = (comb.Count > 1) AndAlso (CalibrazioneComb2.GetQdel_Combustibile(CalibrazioneComb2.QualeComb) <> 0)

        If comb.Count > 2 Then
            CalibrazioneComb3.CreazioneTabelleCombustibili()
        End If
        ' COMB3
        Dim visibile3 As Boolean = comb.Count > 2 AndAlso (CalibrazioneComb3.GetQdel_Combustibile(CalibrazioneComb3.QualeComb) <> 0)

        ' The summary grid is built after the fuel tables, and SistemaCalibrazione needs all of
        ' them filled because it sizes the grids from their row counts.
        Calibrazione.CreazioneTabelle()

        SistemaCalibrazione(False, consideraConsumiBollette, visibile2, visibile3)

        AdvTree1.SelectedNode = Node1

        ' Replaces the Condominio built in DoWork with a fresh one and fills gridCondominio.
        Condominio = New clGriglia_Condominio(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, gridCondominio, Nothing, Diagnosi)
        Condominio.CreazioneTabelle()
        gridCondominio.Visible = True

        ' InnerScrollBar is checked first because it can be Nothing.
        If gridCondominio.VScrollBar.InnerScrollBar IsNot Nothing Then
            gridCondominio.VScrollBar.InnerScrollBar.Visible = False
        End If

        GraficoCalibrazione()

        Me.Refresh()

    End Sub

   
    Public Sub Registra()
        Return

    End Sub


    ''' <summary>
    ''' Must be called before the control is shown. It reruns initForm, which reuses the existing
    ''' charts, and sets each fuel chart's HTML file in the temporary folder.
    ''' </summary>
    Public Sub New_Load()
        ' da richiamare prima di mostrare il controllo
        On Error Resume Next


        initForm()

        Chartcomb1.NomeFile = Path.Combine(archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_1.html")
        chartComb2.NomeFile = Path.Combine(archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_2.html")
        ChartComb3.NomeFile = Path.Combine(archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_3.html")

        AdvTree1.SelectedNode = Node1


        ' The per-unit node appears only with centralised heating, more than one building unit and
        ' dynamic mode off.
        Node3.Visible = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count > 1 AndAlso Not Dinamico


    End Sub


    ''' <summary>
    ''' Loads the Word summary template into TextControl1 and replaces every TABELLARISULTATI field
    ''' with the rows of gridDiagnosi. It then adds the footer and saves the result as
    ''' Diagnosi_riepilogo.doc in the temporary folder, overwriting any earlier copy, and returns
    ''' that path.
    ''' </summary>
    Public Function Stampa() As String


        On Error Resume Next


        ' Placed at Left = Me.Width, the editor stays outside the visible area of this control
        ' while Visible is True.
        TextControl1.Left = Me.Width
        TextControl1.Text = ""
        TextControl1.Visible = True
        ' impostazioni durante caricamento
        Dim loadSettings As New TXTextControl.LoadSettings
        loadSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord

        Dim templateFile As String = Path.Combine(Strumenti.Programma.Folder_Templates(), "Diagnosi_riepilogo.doc")
        ' Only fields at or after this position, that is fields from the template just inserted,
        ' are processed.
        Dim StartSelectoTemplate As Integer = TextControl1.Selection.Start


        ' The template name ends in ".doc", so the MSWord stream type is used.
        If templateFile.ToLower.EndsWith(".docx") Then
            TextControl1.Selection.Load(templateFile, TXTextControl.StreamType.WordprocessingML, loadSettings)
        Else
            TextControl1.Selection.Load(templateFile, TXTextControl.StreamType.MSWord, loadSettings)
        End If


        ' inserite tutte le griglie e variabili
        For Each applicationField As TXTextControl.ApplicationField In TextControl1.ApplicationFields
            If applicationField.Start >= StartSelectoTemplate Then

                Select Case applicationField.Parameters(0).ToUpper

                    Case "TABELLARISULTATI"
                        applicationField.Text = ""
                        TextControl1.InputPosition = New TXTextControl.InputPosition(applicationField.Start)

                        ' GetItem without arguments returns the table at the input position just
                        ' set on the field.
                        Dim tabella As TXTextControl.Table = TextControl1.Tables.GetItem()
                        Dim ColonnaW As Integer = 1
                        ' Adds RowCount - 1 rows below, so a template table with one row ends with
                        ' one row per grid row. ColonnaW and i both run from 1 to RowCount and
                        ' serve as the row index of the table and of the grid.
                        tabella.Rows.Add(TXTextControl.TableAddPosition.Below, gridDiagnosi.RowCount - 1)

                        Dim i As Integer = 1
                        For r As Integer = 0 To gridDiagnosi.RowCount - 1

                            ScriviCella_TabelleVariabili(TextControl1, tabella, ColonnaW, 1, gridDiagnosi(i, E_COLONNA.VARIABILE).Text)
                            ' allineamento allineamento allineamento allineamento allineamento allineamento allineamento allineamento
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            ' In the first two rows, columns 3 and 4 are centred; from the third
                            ' row on they are right-aligned, while column 1 is always left-aligned
                            ' and column 2 centred.
                            If i <= 2 Then TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            ScriviCella_TabelleVariabili(TextControl1, tabella, ColonnaW, 2, gridDiagnosi(i, E_COLONNA.UM).Text)
                            ' allineamento allineamento allineamento allineamento allineamento allineamento allineamento allineamento
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            If i <= 2 Then TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            ScriviCella_TabelleVariabili(TextControl1, tabella, ColonnaW, 3, gridDiagnosi(i, E_COLONNA.SDF).Text)
                            ' allineamento allineamento allineamento allineamento allineamento allineamento allineamento allineamento
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            If i <= 2 Then TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            ScriviCella_TabelleVariabili(TextControl1, tabella, ColonnaW, 4, gridDiagnosi(i, 5).Text)
                            ' allineamento allineamento allineamento allineamento allineamento allineamento allineamento allineamento
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            If i <= 2 Then TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            ' Unione delle celle (Merge) delle righe,  se il valore è vuoto nella colonna1
                            If gridDiagnosi(ColonnaW, E_COLONNA.VARIABILE).Text <> "" And gridDiagnosi(ColonnaW, E_COLONNA.UM).Text = "" And gridDiagnosi(ColonnaW, E_COLONNA.SDF).Text = "" Then
                                tabella.Rows.GetItem(ColonnaW).Select()
                                tabella.MergeCells()
                            End If

                            ColonnaW += 1
                            i += 1
                        Next

                End Select
            End If
        Next

        StampaGenerica.AggiungiPieDiPagina(TextControl1, False, True, Nothing)

        Dim NomeOutput As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_riepilogo.doc")
        SalvaFile(TextControl1, NomeOutput)

        Return NomeOutput

    End Function

    ''' <summary>
    ''' Clears only Calibrazione. The next RisultatiNew then runs the worker again, and until it
    ''' finishes Risultati returns at once.
    ''' </summary>
    Public Sub resettacalibrazione()

        Calibrazione = Nothing
    End Sub
    ''' <summary>
    ''' Same error check as initForm, except that in dynamic mode the error node stays hidden. Node4
    ''' and Node5 follow Dinamico, and the method returns the error flag.
    ''' </summary>
    Public Function MostraRisultati() As Boolean


        On Error Resume Next
        CtrIndiciERendimenti1.NascondiCalcoli()
        Dim errori1 As Boolean = CtrIndiciERendimenti1.MostraErroriCalcolo("")

        Node2.Visible = If(Dinamico, False, errori1)
        Node4.Visible = Not Dinamico
        Node5.Visible = Not Dinamico

        pErrori = errori1
        WarningBox1.Visible = pErrori
        Return errori1

    End Function

    ''' <summary>
    ''' Select Case True runs the first case whose condition is True, so the export follows the
    ''' selected node. Files go to the projects folder under fixed names, and an existing file of
    ''' the same name is the converter's concern.
    ''' </summary>
    Public Sub Esporta_Grid()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim nomeprogetto As String
        Select Case True

            ' The calibration export goes through StampaOEsporta, which merges the visible grids
            ' first.
            Case AdvTree1.SelectedNode.Name = "Node1"

                nomeprogetto = IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "Diagnosi_Calibrazione_Modello.xls")
                StampaOEsporta(False, nomeprogetto)

            Case AdvTree1.SelectedNode.Name = "Node2"

                MsgBox("Nessuna esportazione disponibile per questa tabella", MsgBoxStyle.Information, My.Resources.Attenzione)

            Case AdvTree1.SelectedNode.Name = "Node3"

                nomeprogetto = IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "Diagnosi_Fabbisogni_Unità.xls")
                Strumenti.Griglia.EsportaXLS(gridCondominio, nomeprogetto, False, True, Syncfusion.GridExcelConverter.ConverterOptions.RowHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders)


            Case AdvTree1.SelectedNode.Name = "Node4"
                If ctrRisultati_Involucro1 IsNot Nothing Then
                    nomeprogetto = IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "Diagnosi_Involucro.xls")
                    Strumenti.Griglia.EsportaXLS_conGrafico(ctrRisultati_Involucro1.GridRisultatiInvolucro, nomeprogetto, ctrRisultati_Involucro1.ChartJS_Involucro, ctrRisultati_Involucro1.nRigaRisultatiInvolucro + 5, 1, True)
                End If

            Case AdvTree1.SelectedNode.Name = "Node5"

                If ctrFabbisogno IsNot Nothing Then
                    ctrFabbisogno.Esporta_Completa()
                End If


        End Select
        ' Because errors are skipped, the cursor is reset even when an export fails.
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Same node dispatch as Esporta_Grid, but it prints.
    ''' </summary>
    Public Sub Stampa_Grid()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        Select Case True

            Case AdvTree1.SelectedNode.Name = "Node1"

                StampaOEsporta(True, "")

            Case AdvTree1.SelectedNode.Name = "Node2"

                MsgBox("Nessuna stampa disponibile per questa tabella", MsgBoxStyle.Information, My.Resources.Attenzione)

            Case AdvTree1.SelectedNode.Name = "Node3"
                If gridCondominio IsNot Nothing Then
                    Strumenti.Griglia.Stampa(gridCondominio)

                End If


            Case AdvTree1.SelectedNode.Name = "Node4"
                If ctrRisultati_Involucro1 IsNot Nothing Then
                    Strumenti.Griglia.Stampa(ctrRisultati_Involucro1.GridRisultatiInvolucro)
                End If
            Case AdvTree1.SelectedNode.Name = "Node5"

                If ctrFabbisogno IsNot Nothing Then
                    ctrFabbisogno.Stampa()

                End If

        End Select
        Me.Cursor = Cursors.Default


    End Sub


    ''' <summary>
    ''' Builds a temporary grid, adds it to the control so it can be used, merges the visible fuel
    ''' grids and gridDiagnosi into it, then prints or exports it and disposes it. If gridComb3 is
    ''' visible but gridComb2 is not, the last branch is taken and only gridComb1 and gridDiagnosi
    ''' are merged. The function has no return type and returns Nothing.
    ''' </summary>
    Private Function StampaOEsporta(ByVal stampa As Boolean, ByVal varprogetto As String)
        On Error Resume Next
        ' mancano le griglie condominio

        Dim greport As New GridControl
        greport.CreateControl()
        Me.Controls.Add(greport)

        If gridComb2.Visible And Not gridComb3.Visible Then
            Strumenti.Griglia.UnisciGriglie(greport, New GridControl() {gridComb1, gridComb2, gridDiagnosi})
        ElseIf gridComb2.Visible And gridComb3.Visible Then
            Strumenti.Griglia.UnisciGriglie(greport, New GridControl() {gridComb1, gridComb2, gridComb3, gridDiagnosi})
        Else
            Strumenti.Griglia.UnisciGriglie(greport, New GridControl() {gridComb1, gridDiagnosi})
        End If

        If stampa Then
            Strumenti.Griglia.Stampa(greport)
        Else
            Strumenti.Griglia.EsportaXLS(greport, varprogetto, False, True, Syncfusion.GridExcelConverter.ConverterOptions.RowHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders)
        End If

        Me.Controls.Remove(greport)
        greport.Dispose()

    End Function


    ''' <summary>
    ''' Sizes each grid as its row 1 height times its row count and each chart as twice gridComb1's
    ''' height, then places them in one of two layouts. Hidden fuels take no space, because
    ''' positions and the running total depend on vis2 and vis3. When skipvisible is True, as from
    ''' OnResize, the visibility of the controls is left unchanged.
    ''' </summary>
    Private Sub SistemaCalibrazione(ByVal skipvisible As Boolean, ByVal vis1 As Boolean, ByVal vis2 As Boolean, ByVal vis3 As Boolean)
        'sistemo le tre tabelle e i tre grafici con le dimensioni giuste
        On Error Resume Next

        ' Chartcomb1 being Nothing means initForm has not run, so there is nothing to arrange.
        If Chartcomb1 Is Nothing Then Exit Sub


        Dim altezzatotale As Single
        Dim larghezzaGrafici As Single

        'In baso alla visibilità dei combustibili nella griglia

        gridComb1.Height = CInt(gridComb1.RowHeights(1) * gridComb1.RowCount)
        gridComb2.Height = CInt(gridComb2.RowHeights(1) * gridComb2.RowCount)
        gridComb3.Height = CInt(gridComb3.RowHeights(1) * gridComb3.RowCount)

        gridDiagnosi.Height = CInt(gridDiagnosi.RowHeights(1) * gridDiagnosi.RowCount)

        Chartcomb1.Height = gridComb1.Height * 2
        chartComb2.Height = gridComb1.Height * 2
        ChartComb3.Height = gridComb1.Height * 2

        ' Auto-scroll is switched off while controls move and switched back on afterwards.
        PanelCalibrazione.AutoScroll = False


        ' VALORE intero Size.Width per cercare di mantenere proporzioni, i grafici devono essere molto piccoli
        If PanelCalibrazione.Width > 1000 Then

            gridComb1.Location = New Point(0, 0)
            gridComb2.Location = New Point(0, gridComb1.Top + gridComb1.Height)

            gridComb3.Location = New Point(0, CInt(IIf(vis2, gridComb2.Top + gridComb2.Height, gridComb1.Top + gridComb1.Height)))

            altezzatotale = gridComb1.Top + gridComb1.Height
            If vis2 Then altezzatotale += gridComb2.Height
            If vis3 Then altezzatotale += gridComb3.Height

            gridDiagnosi.Location = New Point(0, CInt(altezzatotale))

            Dim largGriglieAssieme As Single = gridDiagnosi.Width

            Chartcomb1.Location = New Point(CInt(largGriglieAssieme), 0)
            chartComb2.Location = New Point(CInt(largGriglieAssieme), Chartcomb1.Top + Chartcomb1.Height)
            ChartComb3.Location = New Point(CInt(largGriglieAssieme), CInt(IIf(vis2, chartComb2.Top + chartComb2.Height, Chartcomb1.Top + Chartcomb1.Height)))

            ' Chart width is the panel width minus the scrollbar, the first grid's width and a 20
            ' px margin.
            larghezzaGrafici = PanelCalibrazione.Width - SystemInformation.VerticalScrollBarWidth - gridComb1.Width - 20
        Else

            ' Narrower panels alternate each grid with its chart in one column, all as wide as
            ' gridComb1. For example, with row height 20 and 10 rows, gridComb1 is 200 px high and
            ' Chartcomb1 400 px; with only one fuel visible, gridDiagnosi starts at 200 + 400 =
            ' 600.
            larghezzaGrafici = gridComb1.Width

            gridComb1.Location = New Point(0, 0)
            Chartcomb1.Location = New Point(0, gridComb1.Height)
            gridComb2.Location = New Point(0, Chartcomb1.Top + Chartcomb1.Height)
            chartComb2.Location = New Point(0, CInt(IIf(vis2, gridComb2.Top + gridComb2.Height, Chartcomb1.Top + Chartcomb1.Height)))
            gridComb3.Location = New Point(0, CInt(IIf(vis2, chartComb2.Top + chartComb2.Height, Chartcomb1.Top + Chartcomb1.Height)))
            ChartComb3.Location = New Point(0, CInt(IIf(vis3, gridComb3.Top + gridComb3.Height, chartComb2.Top + chartComb2.Height)))

            altezzatotale = Chartcomb1.Top + Chartcomb1.Height
            If vis2 Then altezzatotale += gridComb2.Height + chartComb2.Height
            If vis3 Then altezzatotale += gridComb3.Height + ChartComb3.Height

            gridDiagnosi.Location = New Point(0, CInt(altezzatotale))
        End If

        Chartcomb1.Width = CInt(larghezzaGrafici)
        chartComb2.Width = CInt(larghezzaGrafici)
        ChartComb3.Width = CInt(larghezzaGrafici)

        PanelCalibrazione.AutoScroll = True

        If Not skipvisible Then
            gridComb1.Visible = vis1
            gridComb2.Visible = vis2
            gridComb3.Visible = vis3

            gridDiagnosi.Visible = True

            Chartcomb1.Visible = vis1
            chartComb2.Visible = vis2
            ChartComb3.Visible = vis3
        End If


    End Sub


    ''' <summary>
    ''' Does nothing while Calibrazione exists. Otherwise it shows the progress panel, lets it paint
    ''' with DoEvents and builds the calibration objects on the worker thread.
    ''' </summary>
    Public Sub RisultatiNew()
        On Error Resume Next


        If Calibrazione IsNot Nothing Then Exit Sub

        PanelProgress.Visible = True
        Application.DoEvents()
        BackgroundWorker1.RunWorkerAsync()

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        StepProgress.Dock = DockStyle.Fill
        StepProgress.Visible = False
        ' Grids and charts get their first setup here, so the control works even before New_Load
        ' is called.
        initForm()

    End Sub

    ''' <summary>
    ''' Redoes the layout keeping the current visibility. Charts depend on the new sizes, so they
    ''' are redrawn for the node on screen.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        On Error Resume Next
        MyBase.OnResize(e)
        SistemaCalibrazione(True, gridComb1.Visible, gridComb2.Visible, gridComb3.Visible)
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub

        If AdvTree1.SelectedNode.Name = "Node1" Then
            GraficoCalibrazione()
        End If
        If AdvTree1.SelectedNode.Name = "Node3" Then
            GraficoCondominio()

        End If

    End Sub

    ''' <summary>
    ''' The warning box option opens the errors node.
    ''' </summary>
    Private Sub WarningBox1_OptionsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WarningBox1.OptionsClick
        On Error Resume Next

        AdvTree1.SelectedNode = Node2
    End Sub
    ''' <summary>
    ''' Keys that IsKeyPermesso rejects are marked handled, so the grid ignores them; the same
    ''' handler serves both grids.
    ''' </summary>
    Private Sub gridDiagnosi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridCondominio.KeyDown, gridDiagnosi.KeyDown
        On Error Resume Next
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub
    ''' <summary>
    ''' Nodes other than Node1 are refused until initForm has finished. For Node5 without envelope
    ''' data, the user can calculate first: Yes raises Calcola and lets the selection go on, No
    ''' cancels it.
    ''' </summary>
    Private Sub AdvTree1_BeforeNodeSelect(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next

        Dim isODE = e.Node.Name <> "Node1"

        If isODE AndAlso Not okDiagnosi Then

            MsgBox(My.Resources.Resources.Questa_funzione_è_disponibile_0, MsgBoxStyle.Information, My.Resources.Attenzione)
            e.Cancel = True
            Exit Sub
        End If

        If e.Node.Name = "Node5" Then

                If istanzaINVOLUCRO_SDF_TAILORED Is Nothing Then

                    If MsgBox("Per visualizzare i dettagli è necessario eseguire il calcolo." & vbNewLine & My.Resources.Vuoi_calcolare_l_edificio, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        e.Cancel = False
                        RaiseEvent Calcola(Me, System.EventArgs.Empty)
                    Else
                        e.Cancel = True
                    End If

                End If

            End If

    End Sub

    ''' <summary>
    ''' Hides every view and then shows only the one for the selected node. The envelope and needs
    ''' controls are created and docked on first use and reused later. DoEvents after adding a new
    ''' control lets it lay out before it is loaded.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect

        On Error Resume Next

        PanelCondominio.Visible = False
        CtrIndiciERendimenti1.Visible = False
        WarningBox1.Visible = False
        PanelCalibrazione.Visible = False

        If ctrRisultati_Involucro1 IsNot Nothing Then ctrRisultati_Involucro1.Visible = False
        If ctrFabbisogno IsNot Nothing Then ctrFabbisogno.Visible = False
        Application.DoEvents()
        Select Case True

            Case e.Node.Name = "Node1"

                PanelCalibrazione.Visible = True
                Risultati()

            Case e.Node.Name = "Node2"

                CtrIndiciERendimenti1.Visible = True
                CtrIndiciERendimenti1.MostraErroriCalcolo("")


            Case e.Node.Name = "Node4"
                If ctrRisultati_Involucro1 Is Nothing Then
                    ctrRisultati_Involucro1 = New ctrRisultati_Involucro
                    ctrRisultati_Involucro1.BackColor = System.Drawing.Color.White
                    ctrRisultati_Involucro1.Dock = System.Windows.Forms.DockStyle.Fill
                    ctrRisultati_Involucro1.Name = "ctrRisultati_Involucro1"
                    ctrRisultati_Involucro1.Diagnosi = True
                    ctrRisultati_Involucro1.ToolStripVisible = False
                    SplitContainer1.Panel2.Controls.Add(ctrRisultati_Involucro1)
                    ctrRisultati_Involucro1.BringToFront()
                    Application.DoEvents()

                End If
                ctrRisultati_Involucro1.Visible = True
                ' The GUID is assigned before each New_Load, so the view follows any change to
                ' GUIDEI.
                ctrRisultati_Involucro1.GUID_EI_Involucro = GUIDEI


                ctrRisultati_Involucro1.New_Load()

            Case e.Node.Name = "Node5"
                If ctrFabbisogno Is Nothing Then

                    ' The needs view receives this control's StepProgress and reports through it;
                    ' Init runs only once, when the view is created.
                    ctrFabbisogno = New ctrDISPERSIONI_Fabbisogno(StepProgress)
                    ctrFabbisogno.BackColor = System.Drawing.Color.White
                    ctrFabbisogno.Dock = System.Windows.Forms.DockStyle.Fill
                    ctrFabbisogno.Name = "ctrFabbisogno"
                    SplitContainer1.Panel2.Controls.Add(ctrFabbisogno)
                    ctrFabbisogno.BringToFront()
                    Application.DoEvents()
                    ctrFabbisogno.Init(ctrDISPERSIONI_Fabbisogno.E_COSA.Involucro, True)

                End If
                ctrFabbisogno.Visible = True
                ' The progress display covers only the New_Load call and is hidden before the
                ' chart is drawn.
                MostraProgress(False)


                ctrFabbisogno.New_Load(istanzaINVOLUCRO_SDF_TAILORED.ZoneRiscaldate_INV)

                StepProgress.Visible = False
                ctrFabbisogno.VisualizzaGrafico()

            Case e.Node.Name = "Node3"
                PanelCondominio.Visible = True
                GraficoCondominio()
        End Select

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and only builds objects, binding each one to its grid.
    ''' Calibrazione is assigned first, so a RisultatiNew called meanwhile already returns at once.
    ''' The fuel at position 0, 1 or 2 of the collection decides the fuel of each calibration.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next

        Calibrazione = New clGriglia_CalibrazioneDiagnosi(Diagnosi, GUIDEI, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, gridDiagnosi, Nothing)

        ' snocciolo le varie combinazioni
        Dim comb As New clCollezioneCombustibili
        comb.CaricaCombustibiliUsati(ClGlobal.edificio, True, True, True)

        ' COMB1
        CalibrazioneComb1 = New clGriglia_CalibrazioneDiagnosi(Diagnosi, GUIDEI, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, gridComb1, Nothing)
        CalibrazioneComb1.QualeComb = comb(0).Categoria

        If comb.Count > 1 Then
            ' COMB2
            CalibrazioneComb2 = New clGriglia_CalibrazioneDiagnosi(Diagnosi, GUIDEI, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, gridComb2, Nothing)
            CalibrazioneComb2.QualeComb = comb(1).Categoria
        End If

        If comb.Count > 2 Then
            ' COMB3
            CalibrazioneComb3 = New clGriglia_CalibrazioneDiagnosi(Diagnosi, GUIDEI, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, gridComb3, Nothing)
            CalibrazioneComb3.QualeComb = comb(2).Categoria
        End If

        ' Condominio
        Condominio = New clGriglia_Condominio(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, gridCondominio, Nothing, Diagnosi)

    End Sub

    ''' <summary>
    ''' In a Windows Forms application this event is raised on the UI thread, so Risultati can fill
    ''' the grids directly before the progress panel is hidden.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Risultati()
        PanelProgress.Visible = False

    End Sub

End Class
