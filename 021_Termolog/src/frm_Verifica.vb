' Shows the Glaser condensation check for one opaque structure. The constructor and CaricaForm
' load the structure and its boundary conditions by ID, run VerificaGlaser, and fill the result
' grids, the frsi label and the condensation chart; Load then fills the monthly pressure and
' temperature sheets. aggiornaPicture draws the cross-section diagrams into BufferedGraphics
' buffers, either one large picture for the month chosen in cmbToolMese or twelve monthly
' thumbnails, and the Paint handlers copy those buffers to the screen and add a crosshair showing
' interpolated values. aggiornaPicture also leaves behind state that the Paint handlers and
' fromXToStrato read: the latest layer lists, the per-month copies, and the scale and origin
' fields. pEsci blocks every redraw until Shown, so CaricaForm and Load both run before the first
' aggiornaTutto draws anything.
Imports TERMOLOG.Archivi.Glaser
Imports Syncfusion.Windows.Forms.Chart
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Archivi.Elementi
Imports System.Drawing.Drawing2D
Imports Syncfusion.Drawing

''' <summary>
''' Each instance serves one structure ID; CaricaForm can run again on the same instance and
''' recompute everything for that ID.
''' </summary>
Public Class frm_Verifica
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' While True, aggiornaTutto draws nothing, so selection changes made while loading don't
    ''' redraw. CaricaForm sets it True, and the Shown handler or a reload after the conditions
    ''' editor sets it False.
    ''' </summary>
    Dim pEsci As Boolean

#Region " Variabili disegno strati "
    ''' <summary>
    ''' Set at the end of every aggiornaPicture call from the drawing box. p_OyT is the box bottom
    ''' minus the margin xc, the y where p_Tmin falls, and PicGLASER_Paint maps a temperature T to y
    ''' = p_OyT - p_ScalaT * (T - p_Tmin).
    ''' </summary>
    Dim p_OyT As Single ' coordinata vert della Temp max all'interno del box strati disegnati
    ''' <summary>
    ''' Pixels per temperature unit, computed as (box height - 2 * xc) / (Tmax - Tmin); a 400-pixel
    ''' span with limits -5 and 25 gives 400 / 30 ≈ 13.3.
    ''' </summary>
    Dim p_ScalaT As Single ' metri => pixel
    Dim p_Tmin As Single ' Temperatura minima diagramma verticale
    ''' <summary>
    ''' Same mapping for the pressure diagram, using p_ScalaP and p_Pmin; both origins come from the
    ''' same box and margin, so p_OyT and p_OyP always hold the same value.
    ''' </summary>
    Dim p_OyP As Single ' coordinata vert della Press max all'interno del box strati disegnati
    Dim p_ScalaP As Single ' metri => pixel
    Dim p_Pmin As Single ' Pressione minima diagramma verticale
#End Region

    ''' <summary>
    ''' Contesto del disegno
    ''' </summary>
    ''' <remarks></remarks>

    Dim context As New BufferedGraphicsContext
    ''' <summary>
    ''' Doppio buffer del Contesto
    ''' </summary>
    ''' <remarks></remarks>
    Dim contesto As BufferedGraphics

    ''' <summary>
    ''' Buffer pairs 1 to 12 belong to the thumbnails pct01 to pct12; aggiornaPicture replaces a
    ''' pair on each redraw and PicAltre_Paint renders it, while the unnumbered pair serves
    ''' PicGLASER.
    ''' </summary>
    Dim context1 As New BufferedGraphicsContext
    Dim contesto1 As BufferedGraphics

    Dim context2 As New BufferedGraphicsContext
    Dim contesto2 As BufferedGraphics

    Dim context3 As New BufferedGraphicsContext
    Dim contesto3 As BufferedGraphics

    Dim context4 As New BufferedGraphicsContext
    Dim contesto4 As BufferedGraphics

    Dim context5 As New BufferedGraphicsContext
    Dim contesto5 As BufferedGraphics

    Dim context6 As New BufferedGraphicsContext
    Dim contesto6 As BufferedGraphics

    Dim context7 As New BufferedGraphicsContext
    Dim contesto7 As BufferedGraphics

    Dim context8 As New BufferedGraphicsContext
    Dim contesto8 As BufferedGraphics

    Dim context9 As New BufferedGraphicsContext
    Dim contesto9 As BufferedGraphics

    Dim context10 As New BufferedGraphicsContext
    Dim contesto10 As BufferedGraphics

    Dim context11 As New BufferedGraphicsContext
    Dim contesto11 As BufferedGraphics

    Dim context12 As New BufferedGraphicsContext
    Dim contesto12 As BufferedGraphics

    Private progettoCorrente As clProgetto

    ''' <summary>
    ''' Key passed to RetrieveFromId for both the structure and its boundary conditions, and handed
    ''' to the conditions editor.
    ''' </summary>
    Private IDStruttura As Integer
    Private Orizzontale As Boolean

    ''' <summary>
    ''' Database read by RetrieveFromId; the name given to the CondizioniAlContorno constructor
    ''' comes from Strumenti.Programma.Nome_db instead.
    ''' </summary>
    Private nomeDb As String

    Private pOpaca As Opaca

    ''' <summary>
    ''' Draws the layer cross-section. CaricaForm sets its type, orientation and layers from pOpaca,
    ''' and aggiornaPicture reads BoxDisegno and ScalaPlot after Disegna to place the diagrams and
    ''' gauges.
    ''' </summary>
    Private pDisegno As Archivi.Draw.DrawOpaca


    ''' <summary>
    ''' Holds the monthly results indexed by month 0 to 11 and interface 0 to Materiali.Count. The
    ''' sheets label index 0 as the inner side and index Count as the outer side.
    ''' </summary>
    Private pGlaser As VerificaGlaser

    Private pCC As CondizioniAlContorno
    Dim p_te(7) As Double
    Dim p_ti(7) As Double
    Dim p_Fie(7) As Double
    Dim p_Fii(7) As Double
    Dim p_n(7) As Double
    ''' <summary>
    ''' Offset and extra scale given to pDisegno before each draw; aggiornaPicture replaces a
    ''' p_scala of zero with 1.
    ''' </summary>
    Dim p_dX As Single
    Dim p_dy As Single

    Dim p_scala As Single
    ''' <summary>
    ''' Working folder passed to Opaca, DrawOpaca and the conditions editor.
    ''' </summary>
    Dim folderTemp As String
    ''' <summary>
    ''' Last pointer position over PicGLASER, stored by its MouseMove handler; both Paint handlers
    ''' draw their crosshair from these values.
    ''' </summary>
    Dim p_x As Single
    Dim p_y As Single
    Dim p_listax As New List(Of Single)

    ''' <summary>
    ''' Layer lists built by the most recent aggiornaPicture call. fromXToStrato and PicGLASER_Paint
    ''' read them, so after a thumbnail pass they hold the lists of the twelfth month.
    ''' </summary>
    Dim p_DiagT As DrawTemperatura
    Dim p_DiagP As New DrawPressione()
    ''' <summary>
    ''' Per-month copies indexed 0 to 11, stored only by thumbnail draws (numContesto 1 to 12).
    ''' PicAltre_Paint falls back to p_DiagT and p_DiagP while an entry is still Nothing.
    ''' </summary>
    Dim p_DiagTMesi(11) As DrawTemperatura
    Dim p_DiagPMesi(11) As DrawPressione

    Dim p_Strati As Boolean ' true se gli strati sono disegnati

    ''' <summary>
    ''' Stores the inputs, creates the model, drawing and calculation objects, and loads everything
    ''' through CaricaForm. Because of On Error Resume Next, a step that fails is skipped and the
    ''' remaining steps still run.
    ''' </summary>
    Public Sub New(ByVal _IDStruttura As Integer, ByVal _nomeDB As String, ByVal _progettoCorrente As clProgetto,
                   ByVal folder As String, Optional ByVal _Orizzontale As Boolean = False)
        On Error Resume Next
        ' La chiamata è richiesta da Progettazione grafica.
        InitializeComponent()
        folderTemp = folder
        ' Aggiungere qualsiasi inizializzazione dopo la chiamata a InitializeComponent().
        IDStruttura = _IDStruttura
        Orizzontale = _Orizzontale
        nomeDb = _nomeDB
        progettoCorrente = _progettoCorrente
        ' Fixed starting size; aggiornaPicture allocates each buffer over the form's current Width
        ' and Height.
        Me.Size = New Size(1035, 680)

        ' Gives each of the five result grids a vertical scrollbar.
        f1bookRis.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        f1bookFres.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        f1bookCond.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        foglioPressioni.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        foglioTemperature.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        ' Init finestra con input Opaca
        pOpaca = New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)

        pDisegno = New Archivi.Draw.DrawOpaca(progettoCorrente, folderTemp)

        pGlaser = New Archivi.Glaser.VerificaGlaser()

        pCC = New Archivi.Glaser.CondizioniAlContorno()

        CaricaForm()
    End Sub
    ''' <summary>
    ''' Loads the structure and its conditions, runs the calculation and fills the summary, surface
    ''' and interstitial grids, the frsi label and the chart selector. LinkLabel1_LinkClicked calls
    ''' it again after the conditions editor; the pressure and temperature sheets are filled
    ''' separately in Load.
    ''' </summary>
    Private Sub CaricaForm()
        On Error Resume Next
        ' Set first so that the combo index changes further down, which raise aggiornaTutto, draw
        ' nothing until Shown or the caller clears the flag.
        pEsci = True
        ' Inizializza i fogli dati
        InizializzaGriglie()

        ' Reads the layers, type and orientation of the structure with this ID from nomeDb.
        pOpaca.RetrieveFromId(nomeDb, IDStruttura, False, Nothing)


        Dim comune As String

        ' Without a project, the municipality passed to the conditions is an empty string.
        If Not (progettoCorrente Is Nothing) Then
            comune = progettoCorrente.Comune
        Else
            comune = ""
        End If

        ' Builds boundary conditions tied to the municipality, then loads the ones stored for this
        ' structure.
        pCC = New CondizioniAlContorno(Strumenti.Programma.Nome_db(), comune)
        pCC.RetrieveFromId(nomeDb, IDStruttura, Nothing)

        ' The drawing object receives the type, orientation and layer list; the sheet fillers and
        ' aggiornaPicture read them back through pDisegno.
        pDisegno.Tipo = pOpaca.Tipo
        pDisegno.Orientamento = pOpaca.Orientamento
        pDisegno.Materiali = pOpaca.Materiali

        'carica e calcola i dati
        pGlaser.LaStruttura = pOpaca
        pGlaser.LeCC = pCC
        pGlaser.Calcola()

        ' Selects the first month and diagram choice 2, which shows temperature and pressure
        ' together. Both handlers reach aggiornaTutto, which returns at once because pEsci is
        ' True.
        cmbToolMese.SelectedIndex = 0

        cmbToolGrafici.SelectedIndex = 2

        'Riempe la griglia2bookRis
        pOpaca.grigliaRiepilogoStruttura = f1bookRis
        pOpaca.grigliaCondSuperficiale = f1bookFres
        pOpaca.grigliaCondInterstiziale = f1bookCond

        ' Called before the grids are filled and before FrsiMin is read below.
        pOpaca.CalcolaFattoreTemperatura()
        pOpaca.Riempi_grigliaRiepilogoStruttura()
        pOpaca.Riempi_grigliaCondSuperficiale()

        ' The structure fails when its minimum frsi is below the required maximum. For example,
        ' frsiMax 0.712 and FrsiMin 0.650 give the failing text with "0.712 > frsi: 0.650"; equal
        ' values take the passing branch.
        If pOpaca.FrsiMin < pGlaser.frsiMax Then
            lblfrsimax.Text = My.Resources.Non_verificata_Frsi_max & Format(pGlaser.frsiMax, "0.000") & " > frsi: " & Format(pOpaca.FrsiMin, "0.000")
        Else
            lblfrsimax.Text = My.Resources.Verificata_Frsi_max & Format(pGlaser.frsiMax, "0.000") & " < frsi: " & Format(pOpaca.FrsiMin, "0.000")
        End If
        ' The critical month from the calculation is appended to either message.
        lblfrsimax.Text &= My.Resources._Mese_critico & pGlaser.MesePiùCritico


        pOpaca.Riempi_grigliaCondInterstiziale()

        ' Text1 shows the comment produced while the interstitial condensation grid was filled.
        Text1.Text = pOpaca.Commento_grigliaCondInterstiziale

        ' Ridimensiona le colonne delle griglie
        f1bookCond_sistemaColonne()
        f1bookFres_sistemaColonne()
        f1bookRis_sistemaColonne()


        Dim colonna As Integer = 2
        ComboBox1.Items.Clear()
        ' Adds one entry per pair of columns, reading the header text in row 1 at columns 2, 4, 6
        ' and so on. With ColCount 9 the loop runs (9 - 1) / 2 = 4 times and reads columns 2, 4, 6
        ' and 8.
        For i As Integer = 1 To (f1bookCond.ColCount - 1) / 2
            ComboBox1.Items.Add(f1bookCond.Item(1, colonna).Text)
            colonna += 2
        Next i
        ' Clearing the items left no selection, so setting index 0 raises SelectedIndexChanged and
        ' FaiGrafico draws the chart.
        ComboBox1.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Writes two rows per month into foglioPressioni: vapour pressure in the odd row i and
    ''' saturation pressure in row i + 1. Each column holds one interface, from the inner side (a =
    ''' 0) to the outer side (a = Materiali.Count), and the header row gets labels naming the layers
    ''' on each side.
    ''' </summary>
    Private Sub RiempiFoglioPressioni()
        On Error Resume Next
        Dim b As Integer
        Dim m As Integer
        ' Resets the sheet to 24 rows and Materiali.Count + 2 columns before anything is written.
        Inizializzafogliopressioni()
        b = 1
        m = 1
        foglioPressioni.Item(0, 1).Text = My.Resources.Mese
        foglioPressioni.ListBoxSelectionMode = SelectionMode.One
        ' i runs 1, 3, ..., 23 while m runs 1 to 12, so month m uses rows 2m - 1 and 2m.
        For i As Integer = 1 To 24 Step 2
            foglioPressioni.RowStyles(i).CellType = "Static"

            ' The abbreviated month name goes in the vapour row; the saturation row gets only a
            ' WhiteSmoke background.
            foglioPressioni.Item(i, 1).Text = MonthName(m, True)
            b = 1

            ' Runs Materiali.Count + 1 times, because n layers have n + 1 interfaces; column 2 + a
            ' shows interface a and month m - 1 of the results.
            For a = 0 To pDisegno.Materiali.Count
                ' Pressione vapore
                If pDisegno.Materiali.Item(0).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA Then
                    If a = 0 Then
                        foglioPressioni.Item(i, 2 + a).CellValue = Format(pGlaser.PressioneVaporeStrato(m - 1, a), "#,##0.00")
                        ' Pressione satutazione
                        foglioPressioni.Item(i + 1, 2 + a).CellValue = Format(pGlaser.PressioneSaturazioneStrato(m - 1, a), "#,##0.00")
                    Else
                        foglioPressioni.Item(i, 2 + a).CellValue = Format(pGlaser.PressioneVaporeStrato(m - 1, a + 1), "#,##0.00")
                        ' Pressione satutazione
                        foglioPressioni.Item(i + 1, 2 + a).CellValue = Format(pGlaser.PressioneSaturazioneStrato(m - 1, a + 1), "#,##0.00")
                    End If
                Else
                    foglioPressioni.Item(i, 2 + a).CellValue = Format(pGlaser.PressioneVaporeStrato(m - 1, a), "#,##0.00")
                    ' Pressione satutazione
                    foglioPressioni.Item(i + 1, 2 + a).CellValue = Format(pGlaser.PressioneSaturazioneStrato(m - 1, a), "#,##0.00")
                End If
                foglioPressioni.Item(i, 2 + a).CellValue = Format(pGlaser.PressioneVaporeStrato(m - 1, a), "#,##0.00")
                ' Pressione satutazione
                foglioPressioni.Item(i + 1, 2 + a).CellValue = Format(pGlaser.PressioneSaturazioneStrato(m - 1, a), "#,##0.00")

                foglioPressioni.RowStyles(i + 1).BackColor = Color.WhiteSmoke
                ' Each header names the two sides of an interface. Chr(64 + b) gives A, B and so
                ' on for material layers, "Add" marks an adduttanza layer, and b advances only
                ' past lettered layers. Layers Add, M1, M2, Add (Count 4) give Interno0-Add,
                ' Add-A, A-B, B-Add and Add-Esterno. The same headers are rewritten for every
                ' month.
                If a = 0 Then
                    If pDisegno.Materiali.Item(a).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA Then
                        foglioPressioni.Item(0, 2 + a).Text = My.Resources.Interno0 & "-Add"
                    Else
                        foglioPressioni.Item(0, 2 + a).Text = My.Resources.Interno0 & "-" & Chr(64 + b)
                        b += 1
                    End If
                Else
                    ' The last layer (a = Count - 1) and the closing column (a = Count) both end
                    ' in Esterno unless an adduttanza layer sits there.
                    If a = pDisegno.Materiali.Count - 1 Then
                        If (pDisegno.Materiali.Item(a).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA) Then
                            foglioPressioni.Item(0, 2 + a).Text = Chr(64 + b) & "-Add"
                        Else
                            foglioPressioni.Item(0, 2 + a).Text = Chr(64 + b) & "-" & My.Resources.Esterno
                        End If
                    ElseIf a = pDisegno.Materiali.Count Then
                        If (pDisegno.Materiali.Item(a - 1).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA) Then
                            foglioPressioni.Item(0, 2 + a).Text = "Add-" & My.Resources.Esterno
                        Else
                            foglioPressioni.Item(0, 2 + a).Text = Chr(64 + b) & "-" & My.Resources.Esterno
                        End If
                    Else
                        If (pDisegno.Materiali.Item(a - 1).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA) Then
                            foglioPressioni.Item(0, 2 + a).Text = "Add-" & Chr(64 + b)
                        Else
                            foglioPressioni.Item(0, 2 + a).Text = Chr(64 + b) & "-" & Chr(64 + (b + 1))
                            b += 1
                        End If
                    End If
                End If
            Next
            m += 1
        Next
        ' Widths are set after the fill so they match the ColCount chosen by
        ' Inizializzafogliopressioni.
        fogliopressioni_sistemaColonne()

    End Sub
    ''' <summary>
    ''' Writes one row per month, with the full month name and the temperature at each interface,
    ''' and labels the header row exactly as the pressure sheet does.
    ''' </summary>
    Private Sub RiempiFoglioTemperature()
        On Error Resume Next
        Dim b As Integer
        InizializzafoglioTemperature()
        b = 1
        foglioTemperature.ListBoxSelectionMode = SelectionMode.One
        foglioTemperature.Item(0, 1).Text = My.Resources.Mese
        For i As Integer = 1 To 12
            foglioTemperature.RowStyles(i).CellType = "Static"
            foglioTemperature.Item(i, 1).Text = MonthName(i, False)
            b = 1
            For a = 0 To pDisegno.Materiali.Count
                If 2 * (a Mod 2) = a Then
                    foglioTemperature.RowStyles(i).BackColor = Color.WhiteSmoke
                Else
                    foglioTemperature.RowStyles(i).BackColor = Color.White
                End If
                ' Temperatures show one decimal; the pressure sheet uses two.
                foglioTemperature.Item(i, 2 + a).CellValue = Format(pGlaser.TemperaturaStrato(i - 1, a), "#,##0.0")

                If a = 0 Then
                    If pDisegno.Materiali.Item(a).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA Then
                        foglioTemperature.Item(0, 2 + a).Text = My.Resources.Interno0 & "-Add"
                    Else
                        foglioTemperature.Item(0, 2 + a).Text = My.Resources.Interno0 & "-" & Chr(64 + b)
                        b += 1
                    End If
                Else

                    If a = pDisegno.Materiali.Count - 1 Then
                        If (pDisegno.Materiali.Item(a).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA) Then
                            foglioTemperature.Item(0, 2 + a).Text = Chr(64 + b) & "-Add"
                        Else
                            foglioTemperature.Item(0, 2 + a).Text = Chr(64 + b) & "-" & My.Resources.Esterno
                        End If
                    ElseIf a = pDisegno.Materiali.Count Then
                        If (pDisegno.Materiali.Item(a - 1).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA) Then
                            foglioTemperature.Item(0, 2 + a).Text = "Add-" & My.Resources.Esterno
                        Else
                            foglioTemperature.Item(0, 2 + a).Text = Chr(64 + b) & "-" & My.Resources.Esterno
                        End If
                    Else
                        If (pDisegno.Materiali.Item(a - 1).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA) Then
                            foglioTemperature.Item(0, 2 + a).Text = "Add-" & Chr(64 + b)
                        Else
                            foglioTemperature.Item(0, 2 + a).Text = Chr(64 + b) & "-" & Chr(64 + (b + 1))
                            b += 1
                        End If
                    End If
                End If
            Next
        Next
        ' The shared initialisation created 24 rows; only 12 are used here, so the extra rows are
        ' dropped before the widths are set.
        foglioTemperature.RowCount = 12
        foglioTemperature_sistemaColonne()
    End Sub
    ''' <summary>
    ''' Plots one column of the interstitial condensation grid as a 12-point line. The points are
    ''' reordered to start at the first heating month, and each point's row label becomes its
    ''' tooltip and axis label.
    ''' </summary>
    Private Sub FaiGrafico()
        On Error Resume Next

        Dim pSerie As New ChartSeries("", ChartSeriesType.Line)
        ChartControl1.ShowLegend = False
        Dim lista As New List(Of String)
        Dim valori As New List(Of Double)
        ' Combo entry k reads column 3 + 2k, so entry 0 reads column 3 and entry 1 reads column 5.
        Dim ColComboBox As Integer = 3 + ComboBox1.SelectedIndex * 2
        Dim c As Integer
        ' Three ranges cover the year starting at the heating start. With RowCount 13,
        ' MeseInizioRisc 10 and MeseFineRisc 4, the loops read rows 11 to 13, then 2 to 5, then 6
        ' to 10: twelve rows, each read once.
        For c = 2 + pOpaca.CC.MeseInizioRisc - 1 To f1bookCond.RowCount
            ' Each value is multiplied by 1000 before plotting, and the label text from column 1
            ' is kept at the same index in lista.
            valori.Add(CDbl(f1bookCond.Item(c, ColComboBox).CellValue) * 1000)
            lista.Add(f1bookCond.Item(c, 1).CellValue)

        Next c
        For c = 2 To 2 + (pOpaca.CC.MeseFineRisc - 1)
            valori.Add(CDbl(f1bookCond.Item(c, ColComboBox).CellValue) * 1000)
            lista.Add(f1bookCond.Item(c, 1).CellValue)
        Next c
        ' Adds the months between the end of heating and the next start, completing the year.
        For c = 2 + pOpaca.CC.MeseFineRisc To 2 + pOpaca.CC.MeseInizioRisc - 2
            valori.Add(CDbl(f1bookCond.Item(c, ColComboBox).CellValue) * 1000)
            lista.Add(f1bookCond.Item(c, 1).CellValue)
        Next c

        pSerie.Style.DisplayText = True
        pSerie.Style.TextOrientation = CType(4, ChartTextOrientation)
        pSerie.Style.TextOffset = 30
        pSerie.Style.Font.Facename = "Segoe ui"
        pSerie.Style.Font.Size = 8
        Dim x As Integer = 0
        ' Point x is the x-th month in the reordered sequence, so the x axis counts positions from
        ' the heating start, not calendar months.
        Do While x < valori.ToArray().Length
            pSerie.Points.Add(x, valori(x))
            pSerie.Styles(x).ToolTip = lista(x).ToString
            x += 1
        Loop
        pSerie.ExplodedIndex = 1
        ChartControl1.PrimaryXAxis.DesiredIntervals = 12
        ' A category axis fixed to the range 0 to 11 gives each of the twelve points its own slot.
        ChartControl1.PrimaryXAxis.ValueType = ChartValueType.Category
        Dim gg As New MinMaxInfo(0, 11, 1)
        ChartControl1.PrimaryXAxis.SetRange(gg)
        ChartControl1.Series.Clear()
        ChartControl1.Series.Add(pSerie)
        ChartControl1.PrimaryXAxis.TickLabelsDrawingMode = CType(2, ChartAxisTickLabelDrawingMode)
        ChartControl1.PrimaryXAxis.Labels.Clear()
        ' Labels 1 to 12 read lista(0) to lista(11), so the three loops must have produced at
        ' least 12 entries.
        For x = 1 To 12
            ChartControl1.PrimaryXAxis.Labels.Add(New ChartAxisLabel(lista(x - 1), Color.Black, Strumenti.Programma.fontNuovoPiccolo, x - 1, "", ChartValueType.DateTime))
        Next
        ChartControl1.Series(0).Style.Border.Color = Color.RoyalBlue
        ChartControl1.Series(0).Style.Border.Width = 3

    End Sub
    ''' <summary>
    ''' Stores the pointer position and repaints at once, so the crosshair follows the mouse.
    ''' </summary>
    Private Sub PicGLASER_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicGLASER.MouseMove
        p_x = e.X
        p_y = e.Y
        PicGLASER.Cursor = Cursors.Cross
        PicGLASER.Refresh()
    End Sub
    ''' <summary>
    ''' Copies the prepared buffer to the screen. For structures not oriented horizontally it then
    ''' overlays a crosshair at the pointer, showing the temperature and pressures interpolated
    ''' inside the layer under it and the layer's name.
    ''' </summary>
    Private Sub PicGLASER_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PicGLASER.Paint
        On Error Resume Next
        Dim mese As Integer

        mese = cmbToolMese.SelectedIndex
        ' Uses a local copy of the pointer y so that the offsets added below don't change the
        ' stored position.
        Dim p_y As Single = Me.p_y
        Dim testo As String
        Dim s As Integer
        Dim Pos As Single, dPos As Single
        Dim strFormatoTxt As StringFormat
        Dim minY As Single
        Dim testoStrato As String

        ' Nothing is drawn until aggiornaPicture has allocated contesto.
        If Not (contesto Is Nothing) Then
            contesto.Render(e.Graphics)
            ' For horizontally oriented elements only the buffer is shown.
            If pDisegno.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE Then Exit Sub
            ' Index into the layer lists, or -1 when the pointer is outside every layer.
            s = fromXToStrato(p_x)
            ' Record valorizzato solo se il puntatore o il cursore si trova su uno strato
            If s > -1 And pGlaser.TemperaturaStrato(mese, 0) >= pGlaser.TemperaturaStrato(mese, pDisegno.Materiali.Count) Then

                strFormatoTxt = New StringFormat

                testoStrato = String.Empty
                ' disegno sul diagramma Temperature
                If p_DiagT.Strati.Count > 0 Then
                    ' Layers with no width are skipped, so the interpolations below never divide
                    ' by zero.
                    If p_DiagT.Strati(s).x2 - p_DiagT.Strati(s).x1 > 0 Then
                        ' Temperatura Sup Left
                        Pos = (p_x - p_DiagT.Strati(s).x1) * (p_DiagT.Strati(s).T2 - p_DiagT.Strati(s).T1) / (p_DiagT.Strati(s).x2 - p_DiagT.Strati(s).x1)

                        e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), p_x, 0, p_x, 1600)
                        ' Converts that temperature to a y on the gauge scale: with p_OyT 450,
                        ' p_ScalaT 10 and p_Tmin -5, T = 15 gives 450 - 10 * 20 = 250.
                        dPos = p_OyT - p_ScalaT * (p_DiagT.Strati(s).T1 + Pos - p_Tmin)
                        ' A 60-pixel tick centred on the temperature gauge, which aggiornaPicture
                        ' draws at BoxDisegno.Left / 2.
                        e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), CInt(pDisegno.BoxDisegno.Left / 2) - 30, dPos, CInt(pDisegno.BoxDisegno.Left / 2) + 30, dPos)

                        strFormatoTxt.LineAlignment = StringAlignment.Center
                        strFormatoTxt.Alignment = StringAlignment.Far
                        testo = "T: " & Format(p_DiagT.Strati(s).T1 + Pos, "0.00")
                        e.Graphics.DrawString(testo, Strumenti.Programma.fontNuovoBold, Brushes.RoyalBlue, CInt(pDisegno.BoxDisegno.Left / 2) - 30, dPos, strFormatoTxt)
                        minY = p_y + 35

                        testoStrato = p_DiagT.Strati(s).Nome

                    End If
                End If
                ' The layer index s found from one list is also used for the pressure list.
                ' aggiornaPicture builds both lists with the same entries in the same order, so s
                ' names the same layer in both.
                If p_DiagP.Strati.Count > 0 Then
                    If p_DiagP.Strati(s).x2 - p_DiagP.Strati(s).x1 > 0 Then
                        e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), p_x, 0, p_x, 1600)

                        strFormatoTxt.LineAlignment = StringAlignment.Center
                        strFormatoTxt.Alignment = StringAlignment.Near

                        If p_DiagT.Strati.Count > 0 Then
                            ' This changes a local copy, so the field keeps the MouseMove position.
                            p_y += 22
                        End If

                        ' Saturation and vapour pressures are interpolated the same way and marked
                        ' on the pressure gauge at BoxDisegno.Left + Width + Left / 2, the right
                        ' edge plus half the left margin.
                        Pos = (p_x - p_DiagP.Strati(s).x1) * (p_DiagP.Strati(s).Ps2 - p_DiagP.Strati(s).Ps1) / (p_DiagP.Strati(s).x2 - p_DiagP.Strati(s).x1)
                        dPos = p_OyP - p_ScalaP * (p_DiagP.Strati(s).Ps1 + Pos - p_Pmin)
                        e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), CInt(pDisegno.BoxDisegno.Left + pDisegno.BoxDisegno.Width + pDisegno.BoxDisegno.Left / 2) - 30, dPos, CInt(pDisegno.BoxDisegno.Left + pDisegno.BoxDisegno.Width + pDisegno.BoxDisegno.Left / 2) + 30, dPos)
                        testo = "Psat: " & Format(p_DiagP.Strati(s).Ps1 + Pos, "#,##0")
                        e.Graphics.DrawString(testo, Strumenti.Programma.fontNuovoBold, Brushes.Red, CInt(pDisegno.BoxDisegno.Left + pDisegno.BoxDisegno.Width + pDisegno.BoxDisegno.Left / 2) + 30, dPos, strFormatoTxt)

                        Pos = (p_x - p_DiagP.Strati(s).x1) * (p_DiagP.Strati(s).Pv2 - p_DiagP.Strati(s).Pv1) / (p_DiagP.Strati(s).x2 - p_DiagP.Strati(s).x1)
                        dPos = p_OyP - p_ScalaP * (p_DiagP.Strati(s).Pv1 + Pos - p_Pmin)
                        e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), CInt(pDisegno.BoxDisegno.Left + pDisegno.BoxDisegno.Width + pDisegno.BoxDisegno.Left / 2) - 30, dPos, CInt(pDisegno.BoxDisegno.Left + pDisegno.BoxDisegno.Width + pDisegno.BoxDisegno.Left / 2) + 30, dPos)
                        testo = "Pvap: " & Format(p_DiagP.Strati(s).Pv1 + Pos, "#,##0")
                        e.Graphics.DrawString(testo, Strumenti.Programma.fontNuovoBold, Brushes.RoyalBlue, CInt(pDisegno.BoxDisegno.Left + pDisegno.BoxDisegno.Width + pDisegno.BoxDisegno.Left / 2) + 30, dPos, strFormatoTxt)
                        ' When both diagrams are shown, the layer name goes below the pressure
                        ' labels; otherwise it goes below the temperature label.
                        minY = p_y + 18 + 35
                        testoStrato = p_DiagP.Strati(s).Nome
                    End If
                End If
                ' If neither block drew anything, minY is still 0 and testoStrato is empty.
                e.Graphics.DrawString(testoStrato, Strumenti.Programma.fontNuovoBold, Brushes.RoyalBlue, p_x, minY, strFormatoTxt)

            End If

        End If
    End Sub

    ''' <summary>
    ''' The month comes from the sender's Name, so these strings must match the designer names.
    ''' Each picture reads the layers that aggiornaPicture stored for its own month.
    ''' </summary>
    Private Sub PicAltre_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pct01.Paint, pct02.Paint, pct03.Paint, pct04.Paint,
                                                                                                     pct05.Paint, pct06.Paint, pct07.Paint, pct08.Paint,
                                                                                                     pct09.Paint, pct10.Paint, pct11.Paint, pct12.Paint
        Dim mese As Integer
        On Error Resume Next
        mese = cmbToolMese.SelectedIndex
        If sender.name = "pct01" Then
            mese = 0
            contesto1.Render(e.Graphics)
        ElseIf sender.name = "pct02" Then
            mese = 1
            contesto2.Render(e.Graphics)
        ElseIf sender.name = "pct03" Then
            mese = 2
            contesto3.Render(e.Graphics)
        ElseIf sender.name = "pct04" Then
            mese = 3
            contesto4.Render(e.Graphics)
        ElseIf sender.name = "pct05" Then
            mese = 4
            contesto5.Render(e.Graphics)
        ElseIf sender.name = "pct06" Then
            mese = 5
            contesto6.Render(e.Graphics)
        ElseIf sender.name = "pct07" Then
            mese = 6
            contesto7.Render(e.Graphics)
        ElseIf sender.name = "pct08" Then
            mese = 7
            contesto8.Render(e.Graphics)
        ElseIf sender.name = "pct09" Then
            mese = 8
            contesto9.Render(e.Graphics)
        ElseIf sender.name = "pct10" Then
            mese = 9
            contesto10.Render(e.Graphics)
        ElseIf sender.name = "pct11" Then
            mese = 10
            contesto11.Render(e.Graphics)
        ElseIf sender.name = "pct12" Then
            mese = 11
            contesto12.Render(e.Graphics)
        End If

        ' The crosshair is skipped for horizontally oriented elements, as in the large view.
        If pDisegno.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE Then Exit Sub

        ' Each thumbnail interpolates with its own month's lists; before that thumbnail has been
        ' drawn, it falls back to the latest shared lists.
        Dim p_DiagT As DrawTemperatura = If(p_DiagTMesi(mese), Me.p_DiagT)
        Dim p_DiagP As DrawPressione = If(p_DiagPMesi(mese), Me.p_DiagP)
        Dim p_y As Single = Me.p_y
        ' The layer index comes from fromXToStrato, which searches Me.p_DiagT or Me.p_DiagP, the
        ' lists of the most recent draw.
        Dim s As Integer = fromXToStrato(p_x)
        Dim testo As String
        Dim Pos As Single, dPos As Single
        Dim strFormatoTxt As StringFormat
        Dim testoStrato As String
        Dim minY As Single

        ' Record valorizzato solo se il puntatore o il cursore si trova su uno strato
        If s > -1 And pGlaser.TemperaturaStrato(mese, 0) >= pGlaser.TemperaturaStrato(mese, pDisegno.Materiali.Count) Then

            strFormatoTxt = New StringFormat

            testoStrato = String.Empty
            ' disegno sul diagramma Temperature
            If p_DiagT.Strati.Count > 0 Then
                If p_DiagT.Strati(s).x2 - p_DiagT.Strati(s).x1 > 0 Then

                    e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), p_x, 0, p_x, 600)
                    ' A horizontal guide runs from 100 pixels left of the first layer to the
                    ' pointer, at the pointer's height.
                    e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), p_DiagT.Strati(0).x1 - 100, p_y, p_x, p_y)
                    strFormatoTxt.LineAlignment = StringAlignment.Far
                    strFormatoTxt.Alignment = StringAlignment.Far

                    Pos = (p_x - p_DiagT.Strati(s).x1) * (p_DiagT.Strati(s).T2 - p_DiagT.Strati(s).T1) / (p_DiagT.Strati(s).x2 - p_DiagT.Strati(s).x1)
                    testo = "T: " & Format(p_DiagT.Strati(s).T1 + Pos, "0.00")
                    e.Graphics.DrawString(testo, New Font("Segoe ui", 7, FontStyle.Bold), Brushes.RoyalBlue, p_x, p_y, strFormatoTxt)
                    minY = p_y + 25
                    testoStrato = p_DiagT.Strati(s).Nome
                End If
            End If
            If p_DiagP.Strati.Count > 0 Then
                If p_DiagP.Strati(s).x2 - p_DiagP.Strati(s).x1 > 0 Then
                    e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), p_x, 0, p_x, 600)
                    e.Graphics.DrawLine(New Pen(Color.RoyalBlue, 1), p_DiagP.Strati(0).x1 - 100, p_y, p_x, p_y)
                    strFormatoTxt.LineAlignment = StringAlignment.Far
                    strFormatoTxt.Alignment = StringAlignment.Far
                    If p_DiagT.Strati.Count > 0 Then
                        ' When a temperature label is already drawn at p_y, the pressure texts
                        ' start 15 pixels lower; vapour goes another 15 below saturation.
                        p_y += 15
                    End If

                    Pos = (p_x - p_DiagP.Strati(s).x1) * (p_DiagP.Strati(s).Ps2 - p_DiagP.Strati(s).Ps1) / (p_DiagP.Strati(s).x2 - p_DiagP.Strati(s).x1)
                    testo = "Psat: " & Format(p_DiagP.Strati(s).Ps1 + Pos, "#,##0")
                    e.Graphics.DrawString(testo, New Font("Segoe ui", 7, FontStyle.Bold), Brushes.Red, p_x, p_y, strFormatoTxt)

                    Pos = (p_x - p_DiagP.Strati(s).x1) * (p_DiagP.Strati(s).Pv2 - p_DiagP.Strati(s).Pv1) / (p_DiagP.Strati(s).x2 - p_DiagP.Strati(s).x1)
                    testo = "Pvap: " & Format(p_DiagP.Strati(s).Pv1 + Pos, "#,##0")
                    e.Graphics.DrawString(testo, New Font("Segoe ui", 7, FontStyle.Bold), Brushes.RoyalBlue, p_x, p_y + 15, strFormatoTxt)
                    testoStrato = p_DiagP.Strati(s).Nome
                    minY = p_y + 15 + 25
                End If
            End If
            e.Graphics.DrawString(testoStrato, New Font("Segoe ui", 7, FontStyle.Bold), Brushes.RoyalBlue, p_x, minY, strFormatoTxt)

        End If
    End Sub
    ''' <summary>
    ''' Returns the first layer whose span x1 to x2 contains x, or -1 when none does. It searches
    ''' the temperature list when that list has entries and the pressure list otherwise. A shared
    ''' edge belongs to the earlier layer, and if both lists are empty neither branch runs and the
    ''' result is the default 0.
    ''' </summary>
    Private Function fromXToStrato(ByVal x As Single) As Int16

        On Error Resume Next

        If p_DiagT.Strati.Count > 0 Then
            For s As Integer = 0 To p_DiagT.Strati.Count - 1
                If x >= p_DiagT.Strati(s).x1 And x <= p_DiagT.Strati(s).x2 Then
                    Return (s)
                End If
            Next
            Return (-1)
        ElseIf p_DiagP.Strati.Count > 0 Then
            For s As Integer = 0 To p_DiagP.Strati.Count - 1
                If x >= p_DiagP.Strati(s).x1 And x <= p_DiagP.Strati(s).x2 Then
                    Return (s)
                End If
            Next
            fromXToStrato = -1
        End If

    End Function

    ''' <summary>
    ''' Returns the first layer whose y1 and y2 both lie within 0.001 of y, so only layers whose two
    ''' ends share one y can match. The pressure list is searched only when p_DiagT is Nothing, and
    ''' when both are Nothing the result is the default 0.
    ''' </summary>
    Private Function fromYToStrato(ByVal y As Single) As Int16

        On Error Resume Next

        If Not (p_DiagT Is Nothing) Then
            For s As Integer = 0 To p_DiagT.Strati.Count - 1
                If Math.Abs(y - p_DiagT.Strati(s).y1) < 0.001 And Math.Abs(y - p_DiagT.Strati(s).y2) < 0.001 Then
                    Return (s)
                End If
            Next
            Return (-1)
        ElseIf Not (p_DiagP Is Nothing) Then
            For s As Integer = 0 To p_DiagP.Strati.Count - 1
                If Math.Abs(y - p_DiagP.Strati(s).y1) < 0.001 And Math.Abs(y - p_DiagP.Strati(s).y2) < 0.001 Then
                    Return (s)
                End If
            Next
            fromYToStrato = -1
        End If
    End Function

    ''' <summary>
    ''' A change of month redraws through aggiornaTutto, which does nothing while pEsci is True.
    ''' </summary>
    Private Sub cmbToolMese_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbToolMese.SelectedIndexChanged
        aggiornaTutto()
    End Sub

    ''' <summary>
    ''' The diagram choice is read by aggiornaPicture: 0 draws temperature only, 1 pressure only, 2
    ''' both.
    ''' </summary>
    Private Sub cmbToolGrafici_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbToolGrafici.SelectedIndexChanged
        aggiornaTutto()
    End Sub

    ''' <summary>
    ''' Redraws whichever view is visible: either the large PicGLASER for the selected month, drawn
    ''' into buffer 0, or the twelve thumbnails, each drawn into buffer n for month n - 1.
    ''' </summary>
    Private Sub aggiornaTutto()
        If pEsci Then Exit Sub
        If PicGLASER.Visible = True Then
            aggiornaPicture(PicGLASER, cmbToolMese.SelectedIndex, 0)
        Else
            ' Order matters, because each call replaces p_DiagT, p_DiagP and the scale fields;
            ' after this sequence they hold pct12's values.
            aggiornaPicture(pct01, 0, 1)
            aggiornaPicture(pct02, 1, 2)
            aggiornaPicture(pct03, 2, 3)
            aggiornaPicture(pct04, 3, 4)
            aggiornaPicture(pct05, 4, 5)
            aggiornaPicture(pct06, 5, 6)
            aggiornaPicture(pct07, 6, 7)
            aggiornaPicture(pct08, 7, 8)
            aggiornaPicture(pct09, 8, 9)
            aggiornaPicture(pct10, 9, 10)
            aggiornaPicture(pct11, 10, 11)
            aggiornaPicture(pct12, 11, 12)
        End If
    End Sub
    ''' <summary>
    ''' Redraws one picture into its buffer. It allocates the buffer chosen by numContesto, draws
    ''' the frame, month name and cross-section, and computes temperature and pressure limits over
    ''' all twelve months. It then builds and draws the selected diagrams with gauges and legend for
    ''' month mese, stores the lists and scales used by the Paint handlers, and refreshes dove so
    ''' its Paint copies the buffer to the screen.
    ''' </summary>
    Private Sub aggiornaPicture(ByVal dove As PictureBox, ByVal mese As Integer, ByVal numContesto As Integer)
        On Error Resume Next

        ' Without a structure there is nothing to draw.
        If pOpaca Is Nothing Then Exit Sub
        Dim scala As Single = 0.5
        Err.Clear()
        If Err.Number <> 0 Then
            pOpaca.Tipo = ""
        End If
        Dim fontNomeStrato As Font
        Dim fontSize As Single
        Dim contestoc As Graphics
        Dim ScalaDisegno As Single

        Dim nomeMese = MonthName(mese + 1, False)

        ' The month selector only applies to the large view, so it is disabled while the
        ' thumbnails show.
        cmbToolMese.Enabled = (PicGLASER.Visible = True)
        fontSize = 7.0F
        Dim g As Graphics = Me.CreateGraphics()
        ' numContesto picks the buffer pair: 0 for PicGLASER, 1 to 12 for pct01 to pct12, and any
        ' other value reuses pair 12. Each case disposes the old pair and allocates a new buffer
        ' covering the whole form.
        Select Case numContesto

            Case 0
                If Not (context Is Nothing) Then _
                    context.Dispose()
                If Not (contesto Is Nothing) Then _
                    contesto.Dispose()
                context = BufferedGraphicsManager.Current
                context.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto = context.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto.Graphics
                ' Larger text for the large view; thumbnails keep size 7.
                fontSize = 9
            Case 1
                If Not (context1 Is Nothing) Then _
                    context1.Dispose()
                If Not (contesto1 Is Nothing) Then _
                    contesto1.Dispose()

                context1 = BufferedGraphicsManager.Current
                context1.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto1 = context1.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto1.Graphics
            Case 2
                If Not (context2 Is Nothing) Then _
                    context2.Dispose()
                If Not (contesto2 Is Nothing) Then _
                    contesto2.Dispose()

                context2 = BufferedGraphicsManager.Current
                context2.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto2 = context2.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto2.Graphics
            Case 3
                If Not (context3 Is Nothing) Then _
                    context3.Dispose()
                If Not (contesto3 Is Nothing) Then _
                    contesto3.Dispose()

                context3 = BufferedGraphicsManager.Current
                context3.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto3 = context3.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto3.Graphics
            Case 4
                If Not (context4 Is Nothing) Then _
                    context4.Dispose()
                If Not (contesto4 Is Nothing) Then _
                    contesto4.Dispose()

                context4 = BufferedGraphicsManager.Current
                context4.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto4 = context4.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto4.Graphics
            Case 5
                If Not (context5 Is Nothing) Then _
                    context5.Dispose()
                If Not (contesto5 Is Nothing) Then _
                    contesto5.Dispose()

                context5 = BufferedGraphicsManager.Current
                context5.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto5 = context5.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto5.Graphics
            Case 6
                If Not (context6 Is Nothing) Then _
                    context6.Dispose()
                If Not (contesto6 Is Nothing) Then _
                    contesto6.Dispose()

                context6 = BufferedGraphicsManager.Current
                context6.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto6 = context6.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto6.Graphics
            Case 7
                If Not (context7 Is Nothing) Then _
                    context7.Dispose()
                If Not (contesto7 Is Nothing) Then _
                    contesto7.Dispose()

                context7 = BufferedGraphicsManager.Current
                context7.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto7 = context7.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto7.Graphics
            Case 8
                If Not (context8 Is Nothing) Then _
                    context8.Dispose()
                If Not (contesto8 Is Nothing) Then _
                    contesto8.Dispose()

                context8 = BufferedGraphicsManager.Current
                context8.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto8 = context8.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto8.Graphics
            Case 9
                If Not (context9 Is Nothing) Then _
                    context9.Dispose()
                If Not (contesto9 Is Nothing) Then _
                    contesto9.Dispose()

                context9 = BufferedGraphicsManager.Current
                context9.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto9 = context9.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto9.Graphics
            Case 10
                If Not (context10 Is Nothing) Then _
                    context10.Dispose()
                If Not (contesto10 Is Nothing) Then _
                    contesto10.Dispose()

                context10 = BufferedGraphicsManager.Current
                context10.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto10 = context10.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto10.Graphics
            Case 11
                If Not (context11 Is Nothing) Then _
                    context11.Dispose()
                If Not (contesto11 Is Nothing) Then _
                    contesto11.Dispose()

                context11 = BufferedGraphicsManager.Current
                context11.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto11 = context11.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto11.Graphics
            Case 12
                If Not (context12 Is Nothing) Then _
                    context12.Dispose()
                If Not (contesto12 Is Nothing) Then _
                    contesto12.Dispose()

                context12 = BufferedGraphicsManager.Current
                context12.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto12 = context12.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto12.Graphics
            Case Else
                If Not (context12 Is Nothing) Then _
                    context12.Dispose()
                If Not (contesto12 Is Nothing) Then _
                    contesto12.Dispose()

                context12 = BufferedGraphicsManager.Current
                context12.MaximumBuffer = New Size(dove.Width + 1, dove.Height + 1)
                contesto12 = context12.Allocate(g, New Rectangle(0, 0, Me.Width, Me.Height))
                contestoc = contesto12.Graphics
        End Select
        ' The form's Graphics was only needed to allocate the buffer.
        g.Dispose()

        ' White background plus a one-pixel silver frame along the picture's edges.
        contestoc.Clear(Color.White)
        Dim recblu As New Pen(Color.Silver, 1)
        contestoc.DrawLine(recblu, 0, 0, dove.Width, 0)
        contestoc.DrawLine(recblu, 0, 0, 0, dove.Height)
        contestoc.DrawLine(recblu, dove.Width - 1, 0, dove.Width - 1, dove.Height)
        contestoc.DrawLine(recblu, 0, dove.Height - 1, dove.Width, dove.Height - 1)

        Dim strFormatoTxt As New StringFormat
        ' The month name goes in the top-left corner.
        contestoc.DrawString(nomeMese, New Font("Segoe ui", fontSize), Brushes.RoyalBlue, 1, 1, strFormatoTxt)

        pDisegno.DrawFreccia = False
        pDisegno.Ghost = True
        pDisegno.NoFill = False
        pDisegno.Legenda = False
        ' Layer numbers are drawn only in the large view.
        pDisegno.NumeraStrati = PicGLASER.Visible

        Dim dx, dy As Single

        ' An unset scale is treated as 1 before it is passed to pDisegno.
        If p_scala = 0 Then Me.p_scala = 1

        pDisegno.Dx = p_dX
        pDisegno.dy = p_dy
        pDisegno.ScalaAgg = p_scala

        ' Draws the cross-section inside dove.Bounds. ScalaPlot and BoxDisegno are read only after
        ' this call, and every diagram and gauge below is positioned from BoxDisegno.
        pDisegno.Disegna(contestoc, dove.Bounds(), 0.8, False, False)

        ScalaDisegno = pDisegno.ScalaPlot

        Dim Tmax As Single = Single.MinValue
        Dim Tmin As Single = Single.MaxValue
        ' The limits span all months, so every month's diagram and thumbnail share one axis,
        ' running from the warmest inner-side temperature to the coldest outer-side temperature.
        For i As Integer = 0 To 11
            Tmax = Math.Max(pGlaser.TemperaturaStrato(i, 0), Tmax)
            Tmin = Math.Min(pGlaser.TemperaturaStrato(i, pDisegno.Materiali.Count), Tmin)
        Next
        ' arrotonda per eccesso al multiplo di cinque superiore:
        '   parete 20,3° deve essere 25, mentre deve restare 20 con 15,3
        Tmax = CInt(Tmax / 5 + 0.5) * 5
        ' Tmin rounds down in the same way, and CInt rounds halves to even. For example, -3.2
        ' gives CInt(-1.14) = -1, so -5, while 5.0 gives CInt(0.5) = 0, so 0.
        Tmin = CInt(Tmin / 5 - 0.5) * 5

        Dim Pvmax As Single = Single.MinValue
        Dim Pvmin As Single = Single.MaxValue
        ' The pressure limits take the inner-side maximum and the outer-side minimum over both
        ' vapour and saturation pressures.
        For i As Integer = 0 To 11
            Pvmax = Math.Max(pGlaser.PressioneSaturazioneStrato(i, 0), Pvmax)
            Pvmax = Math.Max(pGlaser.PressioneVaporeStrato(i, 0), Pvmax)
            Pvmin = Math.Min(pGlaser.PressioneSaturazioneStrato(i, pDisegno.Materiali.Count), Pvmin)
            Pvmin = Math.Min(pGlaser.PressioneVaporeStrato(i, pDisegno.Materiali.Count), Pvmin)
        Next
        ' Rounded to multiples of 250: 2337 gives CInt(9.85) = 10, so 2500, and 412 gives
        ' CInt(1.15) = 1, so 250.
        Pvmax = CInt(Pvmax / 250 + 0.5) * 250
        Pvmin = CInt(Pvmin / 250 - 0.5) * 250

        Dim margine As Single = 5
        Dim xcDiag As Single = 4
        ' Legend rows start 14 pixels above the picture's bottom edge and move from there
        ' according to the diagram choice.
        Dim ycDiag As Single = dove.ClientRectangle.Height - 14
        Dim xc As Single
        'Disegna il simbolo del gauge
        p_DiagT = New DrawTemperatura
        ' The temperature diagram is built for choice 0 or 2, and only when the inner temperature
        ' is at least the outer one.
        If (cmbToolGrafici.SelectedIndex = 0 Or cmbToolGrafici.SelectedIndex = 2) And pGlaser.TemperaturaStrato(mese, 0) >= pGlaser.TemperaturaStrato(mese, pDisegno.Materiali.Count) Then
            p_DiagT.TMax = Tmax
            p_DiagT.TMin = Tmin

            ' Aggiungo, nei casi particolari, un primo strato
            If (pOpaca.Tipo.ToLower = "Parete".ToLower And pOpaca.Orientamento = 0) _
               Or pOpaca.TipoOpaca = Opaca.E_TIPO.SOFFITTO _
               Or pOpaca.TipoOpaca = Opaca.E_TIPO.ControTerra Then
                Dim primoStrato As New DrawTemperatura.Strato(pGlaser.TemperaturaStrato(mese, pDisegno.Materiali.Count), 0)
                primoStrato.SpessoreInmm = 0
                p_DiagT.Strati.Add(primoStrato)
                For i As Integer = pDisegno.Materiali.Count - 1 To 0 Step -1
                    Dim strato As New DrawTemperatura.Strato(pGlaser.TemperaturaStrato(mese, i + 1), pDisegno.Materiali(i).Spessore)

                    strato.SpessoreInmm = pDisegno.Materiali(i).Spessore
                    p_DiagT.Strati.Add(strato)
                    p_DiagT.Strati(p_DiagT.Strati.Count - 1).Nome = pDisegno.Materiali(i).Nome & vbCrLf & "s=" & pDisegno.Materiali(i).Spessore & " mm"
                Next
                primoStrato = New DrawTemperatura.Strato(pGlaser.TemperaturaStrato(mese, 0), 0)
                primoStrato.SpessoreInmm = 0
                p_DiagT.Strati.Add(primoStrato)
            Else
                ' Otherwise the list starts from the inside: material i carries
                ' TemperaturaStrato(mese, i), and a zero-thickness entry at the outer temperature
                ' closes it, giving Count + 1 entries.
                For i As Integer = 0 To pDisegno.Materiali.Count - 1
                    Dim strato As New DrawTemperatura.Strato(pGlaser.TemperaturaStrato(mese, i), pDisegno.Materiali(i).Spessore)
                    strato.SpessoreInmm = pDisegno.Materiali(i).Spessore
                    p_DiagT.Strati.Add(strato)
                    p_DiagT.Strati(i).Nome = pDisegno.Materiali(i).Nome & vbCrLf & "s=" & pDisegno.Materiali(i).Spessore & " mm"
                Next
                Dim ultimoStrato As New DrawTemperatura.Strato(pGlaser.TemperaturaStrato(mese, pDisegno.Materiali.Count), 0)
                ultimoStrato.SpessoreInmm = 0
                p_DiagT.Strati.Add(ultimoStrato)
            End If
            ' And binds tighter than Or, so the test reads Orientamento = 1 Or (Orientamento = 2
            ' And Tipo is not a Parete). In that case the diagram runs down the box height;
            ' otherwise it runs across the box width, with a 10 % margin xc at each end.
            If pDisegno.Orientamento = 1 Or pDisegno.Orientamento = 2 And pDisegno.Tipo.ToLower <> "Parete".ToLower Then
                xc = pDisegno.BoxDisegno.Height * 0.1
                p_DiagT.Disegna(contestoc, pDisegno.BoxDisegno.Left, pDisegno.BoxDisegno.Top + xc, pDisegno.BoxDisegno.Height - 2 * xc, ScalaDisegno, False) ' Verticale
            Else
                xc = pDisegno.BoxDisegno.Width * 0.1
                p_DiagT.Disegna(contestoc, pDisegno.BoxDisegno.Left + xc, pDisegno.BoxDisegno.Top, pDisegno.BoxDisegno.Width - 2 * xc, ScalaDisegno, True)  ' Orizzontale 
            End If

            ' Disegna gauge
            Dim gauge As New drawGauge
            gauge.Max = Tmax
            gauge.Min = Tmin
            gauge.Passo = 5
            gauge.PassoPiccolo = 1
            gauge.FontTesti = New Font("Segoe ui", fontSize)
            gauge.FormatoTesto = "#,##0"

            Dim yc As Single = 30 ' Posizione centro gauge giù sotto
            contestoc.SmoothingMode = Drawing2D.SmoothingMode.None
            ' The gauge stands vertically at BoxDisegno.Left / 2, except for horizontal elements,
            ' ControTerra and SOFFITTO, where it lies across the top at BoxDisegno.Top / 2. The
            ' crosshair ticks in PicGLASER_Paint assume the vertical placement.
            If pDisegno.Orientamento <> Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE And
                Not pOpaca.TipoOpaca = Opaca.E_TIPO.ControTerra And
                Not pOpaca.TipoOpaca = Opaca.E_TIPO.SOFFITTO Then


                gauge.Disegna(contestoc, pDisegno.BoxDisegno.Left / 2, pDisegno.BoxDisegno.Top + xc, xcDiag, pDisegno.BoxDisegno.Height - 2 * xc, ScalaDisegno, True)
            Else
                gauge.DisegnaOrizzontale(contestoc, pDisegno.BoxDisegno.Left + xc, pDisegno.BoxDisegno.Top / 2, pDisegno.BoxDisegno.Width - 2 * xc, xcDiag, ScalaDisegno, True)
            End If


            ' Legend positions for a picture of height H: choice 2 puts temperature at H - 39,
            ' vapour at H - 24 and saturation at H - 9, while choice 1 puts vapour at H - 29 and
            ' saturation at H - 14.
            If cmbToolGrafici.SelectedIndex = 2 Then
                ycDiag -= 25
            End If
            ' The legend is drawn only in the large view.
            If PicGLASER.Visible Then
                Dim formatoLegenda = New StringFormat
                formatoLegenda.LineAlignment = StringAlignment.Center
                contestoc.DrawString(My.Resources.Temperatura_C, gauge.FontTesti, Brushes.RoyalBlue, margine + 20, ycDiag, formatoLegenda)
                Dim pen = New Pen(Color.RoyalBlue, 2)
                contestoc.DrawLine(pen, margine, ycDiag, margine + 20, ycDiag)
            End If

        End If


        'Disegna il simbolo del gauge delle pressioni
        p_DiagP = New DrawPressione ' da mettere dopo pDisegno.Disegna
        ' The pressure diagram is built for choice 1 or 2, and only when the inner temperature is
        ' not below the outer one.
        If ((pGlaser.TemperaturaStrato(mese, 0) - pGlaser.TemperaturaStrato(mese, pDisegno.Materiali.Count)) >= 0 And (cmbToolGrafici.SelectedIndex = 1 Or cmbToolGrafici.SelectedIndex = 2)) And pGlaser.TemperaturaStrato(mese, 0) >= pGlaser.TemperaturaStrato(mese, pDisegno.Materiali.Count) Then
            If Pvmax > 4000 Then
                p_DiagP.PVapMax = 4500
                p_DiagP.PSatMax = 4500
            Else
                p_DiagP.PVapMax = 2500
                p_DiagP.PSatMax = 2500
            End If
            p_DiagP.PVapMax = Pvmax
            p_DiagP.PSatMax = Pvmax

            ' The axis runs from the 250-rounded minimum to the 250-rounded maximum computed
            ' above.
            p_DiagP.PVapMin = Pvmin
            p_DiagP.PSatMin = Pvmin
            ' Aggiungo, nei casi particolari, un primo strato
            If (pOpaca.Tipo.ToLower = "Parete".ToLower And pOpaca.Orientamento = 0) _
               Or pOpaca.TipoOpaca = Opaca.E_TIPO.SOFFITTO _
               Or pOpaca.TipoOpaca = Opaca.E_TIPO.ControTerra Then
                Dim PrimoStrato As New DrawPressione.Strato
                PrimoStrato.PressioneVapore = pGlaser.PressioneVaporeStrato(mese, pDisegno.Materiali.Count)
                PrimoStrato.PressioneSaturazione = pGlaser.PressioneSaturazioneStrato(mese, pDisegno.Materiali.Count)
                PrimoStrato.SpessoreInmm = 0
                p_DiagP.Strati.Add(PrimoStrato)
                For i As Integer = pDisegno.Materiali.Count - 1 To 0 Step -1
                    Dim strato As New DrawPressione.Strato
                    strato.PressioneVapore = pGlaser.PressioneVaporeStrato(mese, i + 1)
                    strato.PressioneSaturazione = pGlaser.PressioneSaturazioneStrato(mese, i + 1)
                    strato.SpessoreInmm = pDisegno.Materiali(i).Spessore
                    p_DiagP.Strati.Add(strato)
                    p_DiagP.Strati(p_DiagP.Strati.Count - 1).Nome = pDisegno.Materiali(i).Nome & vbCrLf & "s=" & pDisegno.Materiali(i).Spessore & " mm"
                Next
                PrimoStrato = New DrawPressione.Strato
                PrimoStrato.PressioneVapore = pGlaser.PressioneVaporeStrato(mese, 0)
                PrimoStrato.PressioneSaturazione = pGlaser.PressioneSaturazioneStrato(mese, 0)
                PrimoStrato.SpessoreInmm = 0
                p_DiagP.Strati.Add(PrimoStrato)
            Else
                For i As Integer = 0 To pDisegno.Materiali.Count - 1
                    Dim strato As New DrawPressione.Strato
                    strato.PressioneVapore = pGlaser.PressioneVaporeStrato(mese, i)
                    strato.PressioneSaturazione = pGlaser.PressioneSaturazioneStrato(mese, i)
                    strato.SpessoreInmm = pDisegno.Materiali(i).Spessore
                    p_DiagP.Strati.Add(strato)
                    p_DiagP.Strati(i).Nome = pDisegno.Materiali(i).Nome & vbCrLf & "s=" & pDisegno.Materiali(i).Spessore & " mm"
                Next
                Dim ultimoStrato As New DrawPressione.Strato
                ultimoStrato.PressioneVapore = pGlaser.PressioneVaporeStrato(mese, pDisegno.Materiali.Count)
                ultimoStrato.PressioneSaturazione = pGlaser.PressioneSaturazioneStrato(mese, pDisegno.Materiali.Count)
                ultimoStrato.SpessoreInmm = 0
                p_DiagP.Strati.Add(ultimoStrato)
            End If
            If pDisegno.Orientamento = 1 Or pDisegno.Orientamento = 2 And pDisegno.Tipo.ToLower <> "Parete".ToLower Then
                xc = pDisegno.BoxDisegno.Height * 0.1
                p_DiagP.Disegna(contestoc, pDisegno.BoxDisegno.Left, pDisegno.BoxDisegno.Top + xc, pDisegno.BoxDisegno.Height - 2 * xc, ScalaDisegno, False) ' Verticale
            Else
                xc = pDisegno.BoxDisegno.Width * 0.1
                p_DiagP.Disegna(contestoc, pDisegno.BoxDisegno.Left + xc, pDisegno.BoxDisegno.Top, pDisegno.BoxDisegno.Width - 2 * xc, ScalaDisegno, True) ' Orizzontale
            End If
            ' Disegna gauge
            Dim gauge As New drawGauge
            If Pvmax > 4000 Then
                gauge.Max = 4500
            Else
                gauge.Max = 2500
            End If
            gauge.Max = Pvmax
            gauge.Min = Pvmin
            ' Major ticks every 500 and minor ticks every 100, drawn against the 250-rounded
            ' limits.
            gauge.Passo = 500
            gauge.PassoPiccolo = 100
            gauge.FontTesti = New Font("Segoe ui", fontSize)
            gauge.FormatoTesto = "#,##0"
            gauge.Colore = Color.RoyalBlue
            If pDisegno.Orientamento <> Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE And
                Not pOpaca.TipoOpaca = Opaca.E_TIPO.ControTerra And
                Not pOpaca.TipoOpaca = Opaca.E_TIPO.SOFFITTO Then
                ' The vertical pressure gauge sits right of the box at Right + Left / 2; the
                ' horizontal one goes below the box.
                gauge.Disegna(contestoc, pDisegno.BoxDisegno.Right + pDisegno.BoxDisegno.Left / 2, pDisegno.BoxDisegno.Top + xc, xcDiag, pDisegno.BoxDisegno.Height - 2 * xc, ScalaDisegno, False)
            Else
                gauge.DisegnaOrizzontale(contestoc, pDisegno.BoxDisegno.Left + xc, pDisegno.BoxDisegno.Height + pDisegno.BoxDisegno.Top * 3 / 2, pDisegno.BoxDisegno.Width - 2 * xc, xcDiag, ScalaDisegno, True)
            End If

            ' When temperature is shown too, the pressure legend moves down below its entry;
            ' otherwise it moves up to use the free space.
            If cmbToolGrafici.SelectedIndex = 2 Then
                ycDiag += 15
            Else
                ycDiag -= 15
            End If
            If PicGLASER.Visible Then
                Dim formatoLegenda = New StringFormat
                formatoLegenda.LineAlignment = StringAlignment.Center
                contestoc.DrawString(My.Resources.Pressione_di_vapore_Pa, gauge.FontTesti, Brushes.RoyalBlue, margine + 20, ycDiag, formatoLegenda)
                Dim pen = New Pen(Color.Green, 2)
                contestoc.DrawLine(pen, margine, ycDiag, margine + 20, ycDiag)
                ycDiag += 15
                contestoc.DrawString(My.Resources.Pressione_di_saturazione_Pa, gauge.FontTesti, Brushes.RoyalBlue, margine + 20, ycDiag, formatoLegenda)
                Dim pen1 = New Pen(Color.Red, 2)
                contestoc.DrawLine(pen1, margine, ycDiag, margine + 20, ycDiag)
            End If
        End If

        ' Only thumbnail draws fill the per-month arrays, at index numContesto - 1.
        If numContesto >= 1 And numContesto <= 12 Then
            p_DiagTMesi(numContesto - 1) = p_DiagT
            p_DiagPMesi(numContesto - 1) = p_DiagP
        End If
        ' These fields describe the last picture drawn and feed PicGLASER_Paint's value-to-y
        ' mapping. Both scales use the box height, and xc keeps whatever value the last diagram
        ' branch gave it.
        p_Tmin = Tmin
        p_Pmin = Pvmin
        p_ScalaP = (pDisegno.BoxDisegno.Height - (xc * 2)) / (Pvmax - Pvmin)
        p_ScalaT = (pDisegno.BoxDisegno.Height - (xc * 2)) / (Tmax - Tmin)
        p_OyT = (pDisegno.BoxDisegno.Top + pDisegno.BoxDisegno.Height) - xc
        p_OyP = (pDisegno.BoxDisegno.Top + pDisegno.BoxDisegno.Height) - xc
        ' Refresh raises Paint, which renders the new buffer.
        dove.Refresh()


    End Sub

    ''' <summary>
    ''' Resets the summary grid's style and contents inside SuspendLayout and BeginUpdate, so the
    ''' grid repaints only once.
    ''' </summary>
    Private Sub Inizializzaf1bookRis()
        Me.f1bookRis.SuspendLayout()
        Me.f1bookRis.BeginUpdate()

        Strumenti.Griglia.initGriglia(f1bookRis, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Strumenti.Griglia.PulisciGriglia(f1bookRis)
        Strumenti.Griglia.GrigliaDefaultAlignRight(f1bookRis)

        ' nasconde qualche colonna
        f1bookRis.Model.Cols.Hidden(0) = True

        ' Columns 7 to 56 are hidden, leaving columns 1 to 6 visible beside the hidden column 0.
        For i = 7 To 56
            f1bookRis.Model.Cols.Hidden(i) = True
        Next
        f1bookRis.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        f1bookRis_sistemaColonne()
        Me.f1bookRis.EndUpdate()
        Me.f1bookRis.ResumeLayout()
    End Sub
    ''' <summary>
    ''' 24 rows give two per month. ColCount = Materiali.Count + 2 leaves column 1 for the month and
    ''' one column per interface, so 4 layers give 6 columns.
    ''' </summary>
    Private Sub Inizializzafogliopressioni()
        Me.foglioPressioni.SuspendLayout()
        Me.foglioPressioni.BeginUpdate()

        Strumenti.Griglia.initGriglia(foglioPressioni, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Strumenti.Griglia.PulisciGriglia(foglioPressioni)
        Strumenti.Griglia.GrigliaDefaultAlignRight(foglioPressioni)

        foglioPressioni.RowCount = 24
        foglioPressioni.ColCount = 1 + pOpaca.Materiali.Count + 1
        '' nasconde qualche colonna

        foglioPressioni.Model.Cols.Hidden(0) = True
        foglioPressioni.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        fogliopressioni_sistemaColonne()
        Me.foglioPressioni.EndUpdate()
        Me.foglioPressioni.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Uses the same layout as the pressure sheet; RiempiFoglioTemperature later cuts the rows down
    ''' to 12.
    ''' </summary>
    Private Sub InizializzafoglioTemperature()
        Me.foglioTemperature.SuspendLayout()
        Me.foglioTemperature.BeginUpdate()

        Strumenti.Griglia.initGriglia(foglioTemperature, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Strumenti.Griglia.PulisciGriglia(foglioTemperature)
        Strumenti.Griglia.GrigliaDefaultAlignRight(foglioTemperature)

        foglioTemperature.RowCount = 24
        foglioTemperature.ColCount = 1 + pOpaca.Materiali.Count + 1
        '' nasconde qualche colonna

        foglioTemperature.Model.Cols.Hidden(0) = True
        foglioTemperature.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        foglioTemperature_sistemaColonne()
        Me.foglioTemperature.EndUpdate()
        Me.foglioTemperature.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Resets the surface condensation grid and hides its header column 0 before pOpaca fills it.
    ''' </summary>
    Private Sub Inizializzaf1bookFres()
        Me.f1bookFres.SuspendLayout()
        Me.f1bookFres.BeginUpdate()

        Strumenti.Griglia.initGriglia(f1bookFres, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Strumenti.Griglia.PulisciGriglia(f1bookFres)
        Strumenti.Griglia.GrigliaDefaultAlignRight(f1bookFres)
        ' nasconde qualche colonna


        f1bookFres.Model.Cols.Hidden(0) = True
        f1bookFres.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        f1bookFres_sistemaColonne()
        Me.f1bookFres.EndUpdate()
        Me.f1bookFres.ResumeLayout()
        f1bookFres.Refresh()
    End Sub
    ''' <summary>
    ''' Resets the interstitial condensation grid, which FaiGrafico and the chart selector read
    ''' after pOpaca fills it.
    ''' </summary>
    Private Sub Inizializzaf1bookCond()
        Me.f1bookCond.SuspendLayout()
        Me.f1bookCond.BeginUpdate()
        Strumenti.Griglia.initGriglia(f1bookCond, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Strumenti.Griglia.PulisciGriglia(f1bookCond)
        Strumenti.Griglia.GrigliaDefaultAlignRight(f1bookCond)
        '' nasconde qualche colonna

        f1bookCond.Model.Cols.Hidden(0) = True
        f1bookCond.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        f1bookCond_sistemaColonne()
        Me.f1bookCond.EndUpdate()
        Me.f1bookCond.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Prepares the three grids that CaricaForm fills; the pressure and temperature sheets are
    ''' prepared by their own fill routines.
    ''' </summary>
    Private Sub InizializzaGriglie()
        Inizializzaf1bookRis()
        Inizializzaf1bookFres()
        Inizializzaf1bookCond()
    End Sub
#Region " Gestione griglia_f1bookRis "
    ''' <summary>
    ''' Columns 2 to ColCount get 120 pixels each, and column 1 takes the rest of GridBounds. With
    ''' ColCount 6 and a width of 900, column 1 is 900 - 600 - 2 = 298.
    ''' </summary>
    Private Sub f1bookRis_sistemaColonne()
        On Error Resume Next
        Dim nc As Integer
        Dim wd As Single
        For nc = 2 To f1bookRis.ColCount

            f1bookRis.ColWidths.SetSize(nc, 120)
            wd = wd + 120
        Next
        Dim w = (f1bookRis.GridBounds.Width - wd)
        f1bookRis.ColWidths.SetSize(1, w - 2)
        f1bookRis.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)

    End Sub
    ''' <summary>
    ''' Uses fixed 79-pixel columns, and column 1 also gives up the vertical scrollbar's width.
    ''' Every data cell is then set to the display-only Static type.
    ''' </summary>
    Private Sub fogliopressioni_sistemaColonne()
        On Error Resume Next
        Dim nc As Integer
        Dim wd As Single
        For nc = 2 To foglioPressioni.ColCount

            foglioPressioni.ColWidths.SetSize(nc, 79)
            wd = wd + 79
        Next
        Dim w = (foglioPressioni.Width - wd) - SystemInformation.VerticalScrollBarWidth

        foglioPressioni.ColWidths.SetSize(1, w - 2)
        foglioPressioni.Item(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)

        foglioPressioni.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)

        For i = 1 To foglioPressioni.RowCount
            For j = 1 To foglioPressioni.ColCount
                foglioPressioni.Item(i, j).CellType = "Static"
            Next
        Next

    End Sub
    ''' <summary>
    ''' Uses fixed 80-pixel columns with the remainder, less 5, going to column 1; all data cells
    ''' become Static.
    ''' </summary>
    Private Sub foglioTemperature_sistemaColonne()
        On Error Resume Next
        Dim nc As Integer
        Dim wd As Single
        For nc = 2 To foglioTemperature.ColCount

            foglioTemperature.ColWidths.SetSize(nc, 80)
            wd = wd + 80
        Next
        Dim w = (foglioTemperature.GridBounds.Width - wd)

        foglioTemperature.ColWidths.SetSize(1, w - 5)
        foglioTemperature.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)

        For i = 1 To foglioTemperature.RowCount
            For j = 1 To foglioTemperature.ColCount
                foglioTemperature.Item(i, j).CellType = "Static"
            Next
        Next

    End Sub
    ''' <summary>
    ''' f1bookRis.Resize is also handled by foglioPressioni_Resize, so both handlers run on that
    ''' event.
    ''' </summary>
    Private Sub f1book1Ris_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles f1bookRis.Resize
        f1bookRis_sistemaColonne()
    End Sub
    ''' <summary>
    ''' Bound to the Resize of three grids, but always recomputes the layout of foglioPressioni
    ''' only.
    ''' </summary>
    Private Sub foglioPressioni_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglioPressioni.Resize, foglioTemperature.Resize, f1bookRis.Resize
        fogliopressioni_sistemaColonne()
    End Sub
#End Region
#Region " Gestione griglia_f1bookFres "
    ''' <summary>
    ''' Column 1 also gives up the width of column 0 along with the 5-pixel margin.
    ''' </summary>
    Private Sub f1bookFres_sistemaColonne()
        On Error Resume Next
        Dim nc As Integer
        Dim wd As Single
        For nc = 2 To f1bookFres.ColCount

            f1bookFres.ColWidths.SetSize(nc, 80)
            wd = wd + 80
        Next
        Dim w = (f1bookFres.GridBounds.Width - wd)
        f1bookFres.ColWidths.SetSize(1, w - 5 - f1bookFres.ColWidths.Item(0))
        f1bookFres.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)

        For i = 1 To f1bookFres.RowCount
            For j = 1 To f1bookFres.ColCount
                f1bookFres.Item(i, j).CellType = "Static"
            Next
        Next

    End Sub
#End Region
#Region " Gestione griglia_f1bookCond "
    ''' <summary>
    ''' Uses fixed 85-pixel columns; column 1 absorbs the remaining width.
    ''' </summary>
    Private Sub f1bookCond_sistemaColonne()
        On Error Resume Next
        Dim nc As Integer
        Dim wd As Single
        For nc = 2 To f1bookCond.ColCount

            f1bookCond.ColWidths.SetSize(nc, 85)
            wd = wd + 85
        Next
        Dim w = (f1bookCond.GridBounds.Width - wd)
        f1bookCond.ColWidths.SetSize(1, w - 5)

        f1bookCond.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)

        For i = 1 To f1bookCond.RowCount
            For j = 1 To f1bookCond.ColCount
                f1bookCond.Item(i, j).CellType = "Static"
            Next
        Next
    End Sub
    ''' <summary>
    ''' Keeps column 1 filling the grid as it resizes.
    ''' </summary>
    Private Sub f1bookCond_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles f1bookCond.Resize
        f1bookCond_sistemaColonne()
    End Sub
#End Region
#Region " Procedure comuni a tutte le griglie "
    Private Sub Grid_ResizingColumns(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingColumnsEventArgs) Handles f1bookCond.ResizingColumns, f1bookRis.ResizingColumns
        ' Change to a different border than the default when user is resizing a column.
        e.SizeIndicatorBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), CType(2, Syncfusion.Windows.Forms.Grid.GridBorderWeight))
    End Sub
    Private Sub Grid_ResizingRows(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingRowsEventArgs) Handles f1bookCond.ResizingRows, f1bookRis.ResizingRows
        ' Change to a different border than the default when user is resizing a row.
        e.SizeIndicatorBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), CType(2, Syncfusion.Windows.Forms.Grid.GridBorderWeight))
    End Sub
#End Region


    ''' <summary>
    ''' Drawing starts only once the form is on screen: this clears the pEsci guard set by
    ''' CaricaForm and draws the current view.
    ''' </summary>
    Private Sub frm_Verifica_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        pEsci = False
        aggiornaTutto()
    End Sub


    ''' <summary>
    ''' Every resize of the large picture redraws, because the frame and diagrams are laid out from
    ''' the picture's size.
    ''' </summary>
    Private Sub PicGLASER_Resize(sender As Object, e As EventArgs) Handles PicGLASER.Resize
        aggiornaTutto()
    End Sub

    ''' <summary>
    ''' Releases the model and calculation objects when the form closes.
    ''' </summary>
    Private Sub frm_Verifica_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        pOpaca = Nothing
        pGlaser = Nothing
        pDisegno = Nothing
        pCC = Nothing
    End Sub

    ''' <summary>
    ''' Runs before Shown. It lays PicGLASER exactly over TableLayoutPanel1 so that toggling their
    ''' visibility swaps the large view and the thumbnails in place, then fills both sheets from the
    ''' results computed in the constructor.
    ''' </summary>
    Private Sub frm_Verifica_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PicGLASER.Location = TableLayoutPanel1.Location
        PicGLASER.Size = TableLayoutPanel1.Size
        RiempiFoglioPressioni()
        RiempiFoglioTemperature()
    End Sub
    ''' <summary>
    ''' Redraws on every form resize; before Shown the pEsci guard stops it.
    ''' </summary>
    Private Sub frm_Verifica_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        aggiornaTutto()
    End Sub

    ''' <summary>
    ''' Each chart choice replots the matching condensation column.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        FaiGrafico()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' A click switches views. From a thumbnail it first selects that month and then shows the
    ''' large picture; from the large picture it returns to the thumbnails. A changed month index
    ''' already triggers a redraw while the thumbnails are still showing, and aggiornaTutto runs
    ''' again after the swap.
    ''' </summary>
    Private Sub pct01_MouseUp(sender As Object, e As MouseEventArgs) Handles pct01.MouseUp, pct02.MouseUp, pct03.MouseUp, pct04.MouseUp, pct05.MouseUp, pct06.MouseUp, pct07.MouseUp, pct08.MouseUp, pct09.MouseUp, pct10.MouseUp, pct11.MouseUp, pct12.MouseUp, PicGLASER.MouseUp
        If PicGLASER.Visible = False Then
            If sender.name = "pct01" Then
                cmbToolMese.SelectedIndex = 0
            ElseIf sender.name = "pct02" Then
                cmbToolMese.SelectedIndex = 1
            ElseIf sender.name = "pct03" Then
                cmbToolMese.SelectedIndex = 2
            ElseIf sender.name = "pct04" Then
                cmbToolMese.SelectedIndex = 3
            ElseIf sender.name = "pct05" Then
                cmbToolMese.SelectedIndex = 4
            ElseIf sender.name = "pct06" Then
                cmbToolMese.SelectedIndex = 5
            ElseIf sender.name = "pct07" Then
                cmbToolMese.SelectedIndex = 6
            ElseIf sender.name = "pct08" Then
                cmbToolMese.SelectedIndex = 7
            ElseIf sender.name = "pct09" Then
                cmbToolMese.SelectedIndex = 8
            ElseIf sender.name = "pct10" Then
                cmbToolMese.SelectedIndex = 9
            ElseIf sender.name = "pct11" Then
                cmbToolMese.SelectedIndex = 10
            ElseIf sender.name = "pct12" Then
                cmbToolMese.SelectedIndex = 11
            End If
        End If
        PicGLASER.Visible = Not PicGLASER.Visible
        TableLayoutPanel1.Visible = Not TableLayoutPanel1.Visible
        aggiornaTutto()
    End Sub

    ''' <summary>
    ''' Opens the boundary-conditions editor for this structure. On OK it reloads the conditions,
    ''' runs CaricaForm again and redraws.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim comune As String

        If Not (progettoCorrente Is Nothing) Then
            comune = progettoCorrente.Comune
        Else
            comune = ""
        End If

        ' The editor receives whether the structure loses heat towards "zona non riscaldata"
        ' (case-insensitive equality) and, through DisperdeVersoTerreno, whether its target
        ' contains "terreno".
        Dim frmCC As New frmCC(comune, progettoCorrente, folderTemp, pCC, pOpaca.DisperdeVerso.ToLower = "zona non riscaldata", comune)
        frmCC.NomeDb = nomeDb
        frmCC.DisperdeVersoTerreno = pOpaca.DisperdeVerso.ToLower.Contains("terreno")
        frmCC.nomeArchivio = Strumenti.Programma.Nome_db
        frmCC.idStruttura = IDStruttura
        If frmCC.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Si rilegge le condizioni al contorno
            pCC = New CondizioniAlContorno(Strumenti.Programma.Nome_db(), comune)
            pCC.RetrieveFromId(nomeDb, IDStruttura, Nothing)

            ' pGlaser gets the new conditions before CaricaForm, which builds pCC again from the
            ' database and calls Calcola.
            pGlaser.LeCC = pCC
            CaricaForm()
            ' CaricaForm leaves pEsci True and Shown does not fire again, so the flag is cleared
            ' here for the redraw to run.
            pEsci = False
            aggiornaTutto()
        End If
    End Sub

    ''' <summary>
    ''' When the tab changes, the grids are laid out again so that column 1 fills the bounds each
    ''' grid has now.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        On Error Resume Next
        f1bookCond_sistemaColonne()
        f1bookFres_sistemaColonne()
        f1bookRis_sistemaColonne()
    End Sub
End Class
