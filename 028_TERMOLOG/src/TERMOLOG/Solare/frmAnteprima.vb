' Shows a print preview of a 2D drawing with a framed title block laid over it, and exports the
' drawing to DXF. On Load the scale list and the printer list are filled first, because Aggiorna
' reads both combo texts. Aggiorna then copies scale, origin and lines from d2dDaStampare into its
' PrintOnPaper object, works out the printable area, builds a new drawSquadratura frame (with an
' optional table from Tabella) and shows the preview. Changing the printer, scale, orientation,
' paper or page setup invalidates the preview and runs Aggiorna again. DXF export has two stages:
' the designer writes the file, then EsportaDXF reads it back, shifts its entities horizontally
' and writes it over the same path.
Imports System.Drawing.Printing
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Grid.Windows
Imports System.Drawing
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Entities
Namespace TERMOLOG.Solare
Public Class frmAnteprima
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Handed unchanged to the designer at each DXF export, together with mColoriDXF.
    ''' </summary>
    Private mNomiLayersPerDXF As New Dictionary(Of String, String)
    Private mColoriDXF As New Dictionary(Of String, Color)

    ''' <summary>
    ''' A composite shape whose child shapes go into the inherited mShapes list. Crea reads the
    ''' text, Croce, Tabella and table-origin properties at the moment it runs, so set them first;
    ''' changing them later adds nothing to shapes that are already built.
    ''' </summary>
    Public Class drawSquadratura
        Inherits XCAD2D.D2D.Entities.Shape

        Public Property TestoSinistra As String
        Public Property TestoDestra As String
        Public Property TestoCentro As String

        Public Property TestoSottoSinistra As String
        Public Property TestoSottoDestra As String
        Public Property TestoSottoCentro As String
        Public Property Tabella As Syncfusion.Windows.Forms.Grid.GridControl


        Public Property OxTabella As Single
        Public Property OyTabella As Single
        Public Property Croce As Boolean

        Public Property nomeGraficoAltoSx As String
        Public Property nomeGraficoAltoDx As String
        Public Property nomeGraficoBassoSx As String
        Public Property nomeGraficoBassoDx As String

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Adds, in order, the outer border, the inner frame, the optional cross, the texts and the
        ''' optional table. Example: ox=10, oy=10, L=100, H=50 gives an outer rectangle at (9.5,
        ''' 9.5) sized 101 x 51, around an inner one at (10, 10) sized 100 x 50. The error handler
        ''' skips any failing step and goes on with the next one.
        ''' </summary>
        Public Sub Crea(ByVal Orizzontale As Boolean, ox As Single, oy As Single, L As Single, H As Single, Optional DisegnaTabella As Boolean = False, Optional LTabella As Single = 0, Optional HTabella As Single = 0)
            On Error Resume Next
            Dim mPenGrigio As New XCAD2D.D2D.Entities.DesignPattern(New Pen(Color.Black, 1), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Brushes.White)
            Dim mPenNero As New XCAD2D.D2D.Entities.DesignPattern(New Pen(Color.Gray, 1), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Brushes.White)
            Dim mRect As XCAD2D.D2D.Entities.D2DRectangle

            Dim DeltaHatch As Single = 0.5

            ' The enlarged rectangle goes in first, so the inner white-filled frame is drawn over
            ' it and only a DeltaHatch-wide band of it shows.
            mRect = New XCAD2D.D2D.Entities.D2DRectangle(ox - DeltaHatch, oy - DeltaHatch, L + DeltaHatch * 2, H + DeltaHatch * 2, mPenNero)
            mShapes.Add(mRect)

            mRect = New XCAD2D.D2D.Entities.D2DRectangle(ox, oy, L, H, mPenGrigio)

            mShapes.Add(mRect)
            ' The cross is two rectangles 0.01 thick through L/2 and H/2, which split the frame
            ' into four quadrants. The nomeGrafico labels in DisegnaTesti are anchored at the
            ' top-left corners of those quadrants.
            If Croce Then

                Dim drect As New D2DRectangle(ox + L / 2, oy, 0.01, H, mPenGrigio)
                mShapes.Add(drect)
                drect = New D2DRectangle(ox, oy + H / 2, L, 0.01, mPenGrigio)
                mShapes.Add(drect)
            End If
            DisegnaTesti(ox, oy, L, H)

            ' If a table is requested but Tabella is Nothing, the frame and texts are kept and
            ' only the table is left out.
            If DisegnaTabella Then
                If Tabella Is Nothing Then Exit Sub
                Call CreaTabella(LTabella, HTabella)

            End If
        End Sub
        ''' <summary>
        ''' Widens the box by the same DeltaHatch that Crea uses, so the labels line up with the
        ''' outer border rather than the inner frame. Example: Ox=10, L=100 becomes Ox=9.5, L=101,
        ''' which puts the centre anchor at 60 and the right anchor at 110.5.
        ''' </summary>
        Private Sub DisegnaTesti(Ox As Single, Oy As Single, L As Single, H As Single)
            On Error Resume Next
            Dim DeltaHatch As Single = 0.5

            Dim mPattern As New DesignPattern(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Brushes.Black)
            Ox -= DeltaHatch
            L += DeltaHatch * 2
            Oy -= DeltaHatch
            H += DeltaHatch * 2

            Dim dTesto As XCAD2D.D2D.Entities.D2DText
            Dim Font As New Font("Verdana", 10, FontStyle.Regular, GraphicsUnit.Point)
            Dim mPuntoIns As New XCAD2D.D2D.Entities.D2DPoint(Ox, Oy, mPattern)

            Dim Sf As New StringFormat
            Sf.Alignment = StringAlignment.Near
            ' Line alignment Far makes the text block end at the anchor's y, so the texts on the
            ' Oy edge sit outside the frame on that side.
            Sf.LineAlignment = StringAlignment.Far

            ' In VB a Nothing string compares equal to "", so both unset and empty properties add
            ' no text.
            If TestoSinistra <> "" Then

                dTesto = New XCAD2D.D2D.Entities.D2DText(TestoSinistra, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)

            End If

            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox + L / 2, Oy, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Center
            Sf.LineAlignment = StringAlignment.Far
            If TestoCentro <> "" Then

                dTesto = New XCAD2D.D2D.Entities.D2DText(TestoCentro, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If

            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox + L, Oy, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Far
            Sf.LineAlignment = StringAlignment.Far
            If TestoDestra <> "" Then

                dTesto = New XCAD2D.D2D.Entities.D2DText(TestoDestra, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If

            ' On the Oy + H edge the line alignment is Near, so the text starts at the edge and
            ' sits outside the frame on the opposite side.
            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox, Oy + H, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Near
            Sf.LineAlignment = StringAlignment.Near
            If TestoSottoSinistra <> "" Then


                dTesto = New XCAD2D.D2D.Entities.D2DText(TestoSottoSinistra, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If

            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox + L / 2, Oy + H, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Center
            Sf.LineAlignment = StringAlignment.Near
            If TestoSottoCentro <> "" Then

                dTesto = New XCAD2D.D2D.Entities.D2DText(TestoSottoCentro, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If

            ' The suffix is appended to a copy, so the bottom-right text is never empty and the
            ' mark is always drawn once, however often DisegnaTesti runs on one instance.
            Dim testoSottoDx As String = TestoSottoDestra & " TERMOLOG®"
            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox + L, Oy + H, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Far
            Sf.LineAlignment = StringAlignment.Near

            If testoSottoDx <> "" Then

                dTesto = New XCAD2D.D2D.Entities.D2DText(testoSottoDx, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If

            ' The quadrant titles use Near/Near, so they start at the anchor and fall inside the
            ' frame. The leading space keeps them clear of the border line.
            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox, Oy, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Near
            Sf.LineAlignment = StringAlignment.Near
            If nomeGraficoAltoSx <> "" Then

                dTesto = New XCAD2D.D2D.Entities.D2DText(" " & nomeGraficoAltoSx, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If

            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox + L / 2, Oy, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Near
            Sf.LineAlignment = StringAlignment.Near
            If nomeGraficoAltoDx <> "" Then

                dTesto = New XCAD2D.D2D.Entities.D2DText(" " & nomeGraficoAltoDx, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If

            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox, Oy + H / 2, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Near
            Sf.LineAlignment = StringAlignment.Near
            If nomeGraficoBassoSx <> "" Then

                dTesto = New XCAD2D.D2D.Entities.D2DText(" " & nomeGraficoBassoSx, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If

            mPuntoIns = New XCAD2D.D2D.Entities.D2DPoint(Ox + L / 2, Oy + H / 2, mPattern)
            Sf = New StringFormat
            Sf.Alignment = StringAlignment.Near
            Sf.LineAlignment = StringAlignment.Near
            If nomeGraficoBassoDx <> "" Then


                dTesto = New XCAD2D.D2D.Entities.D2DText(" " & nomeGraficoBassoDx, Font, mPuntoIns, Sf, mPattern)
                mShapes.Add(dTesto)
            End If


        End Sub

        ''' <summary>
        ''' Draws a white rectangle Lx by Ly at OxTabella/OyTabella, then places each grid cell's
        ''' text at its cell centre, scaling column widths and row heights so the whole grid fills
        ''' that rectangle.
        ''' </summary>
        Public Sub CreaTabella(Lx As Single, Ly As Single)
            On Error Resume Next
            Dim objTabella As Syncfusion.Windows.Forms.Grid.GridControl = Tabella

            Dim OxT = OxTabella
            Dim OyT = OyTabella
            Dim mRows, mCols As Integer
            Dim Pen As New Pen(Color.Black, 1)
            Dim mPattern As New DesignPattern(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Brushes.White)
            Dim mfont As New Font("arial", 10, FontStyle.Regular, GraphicsUnit.Point)

            Dim mPatternCar As New DesignPattern(New Pen(Color.Black, 1), New Pen(Color.Black, 1), New Pen(Color.Black, 1), Brushes.Black, Brushes.Black, Brushes.Black)
            Dim mRect As New D2DRectangle(OxT, OyT, Lx, Ly, mPattern)
            mShapes.Add(mRect)
            Dim x = OxT
            Dim y = OyT

            Dim k As Integer


            Dim mScalaX, mScalaY, LTotTab, HTotTab As Single

            ' Only indices 1 and up are summed and drawn, so the grid's row 0 and column 0 never
            ' appear in the printout.
            For k = 1 To Tabella.ColCount

                LTotTab = LTotTab + Tabella.ColWidths(k)

            Next
            For k = 1 To Tabella.RowCount

                HTotTab = HTotTab + Tabella.RowHeights(k)

            Next
            ' A zero total would make the scale infinite. Exiting here keeps only the background
            ' rectangle.
            If LTotTab = 0.0 Or HTotTab = 0.0 Then Exit Sub

            ' Example: widths 50 and 150 total 200; with Lx=400 the scale is 2. Column 1 is
            ' centred at OxT+50 and column 2 at OxT+250, and x ends at OxT+400.
            mScalaX = Lx / LTotTab
            mScalaY = Ly / HTotTab
            Dim HR, H As Single
            For mRows = 1 To Tabella.RowCount
                x = OxT

                ' y moves half a scaled row before the texts and the other half after them, so
                ' every text in the row is anchored at the row's centre line.
                y = y + (Tabella.RowHeights(mRows) * mScalaY) / 2
                For mCols = 1 To Tabella.ColCount
                    ' Same half-step idea for x: half a column before the text and half after it
                    ' (in the step below), so each text lands at its column centre.
                    x = x + (Tabella.ColWidths(mCols) * mScalaX) / 2

                    Dim Sf As New StringFormat

                    ' Alignment comes from the column style. Any other value leaves StringFormat
                    ' at its default, Near.
                    Select Case Tabella.ColStyles(mCols).HorizontalAlignment
                        Case GridHorizontalAlignment.Center
                            Sf.Alignment = StringAlignment.Center

                        Case GridHorizontalAlignment.Left
                            Sf.Alignment = StringAlignment.Near

                        Case GridHorizontalAlignment.Right
                            Sf.Alignment = StringAlignment.Far

                    End Select
                    Sf.LineAlignment = StringAlignment.Center

                    Dim dTesto = New XCAD2D.D2D.Entities.D2DText(Tabella.Item(mRows, mCols).Text, mfont, New XCAD2D.D2D.Entities.D2DPoint(x, y, mPattern), Sf, mPatternCar)
                    mShapes.Add(dTesto)
                    x = x + Tabella.ColWidths(mCols) * mScalaX / 2
                Next
                y = y + Tabella.RowHeights(mRows) * mScalaY / 2
                H = H + (Tabella.RowHeights(mRows) * mScalaY)
            Next


        End Sub


    End Class

#Region " dichiarazione variabili"


    ''' <summary>
    ''' In Aggiorna these four become the frame's top-left, top-right, bottom-left and bottom-right
    ''' texts. The top centre text is always empty.
    ''' </summary>
    Public Property TestoHSx As String
    Public Property TestoHDx As String
    Public Property TestoBSx As String
    Public Property TestoBDx As String

    ''' <summary>
    ''' When set, Aggiorna reserves a full-width strip 5 * RapC100 high inside the frame and draws
    ''' this grid in it.
    ''' </summary>
    Public Property Tabella As Syncfusion.Windows.Forms.Grid.GridControl

    Public Property Demo As Boolean
    ''' <summary>
    ''' Multiplied by the scale combo value: divided by 1000 for printing, by 100 for DXF export.
    ''' </summary>
    Public Property Scala As Single

    ''' <summary>
    ''' Read only once, on Load, to seed the scale combo text.
    ''' </summary>
    Public Property ScalaEsterna As Single
    Private mDXFFont As New Font("Arial", 10)

    ''' <summary>
    ''' Must be assigned before the form loads. Aggiorna does nothing while it is Nothing.
    ''' </summary>
    Public Property d2dDaStampare As XCAD2D.D2D.Designer.Designer2D

    Public Sub New()
        InitializeComponent()
        On Error Resume Next
    End Sub

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        On Error Resume Next
        My.Settings.Save()
        Me.Close()
    End Sub

#End Region

#Region "  form  "
    ''' <summary>
    ''' The DXF font lives as long as the form, because every export builds its font from it.
    ''' </summary>
    Private Sub frmAnteprima_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        mDXFFont.Dispose()
    End Sub
    ''' <summary>
    ''' Works even when a child control has focus, because Load turns on KeyPreview.
    ''' </summary>
    Private Sub frmAnteprima_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' The order matters: the scale list, printer list and combo text must exist before Aggiorna
    ''' reads them. preImposta then swaps in fresh printer settings and rebuilds the preview a
    ''' second time.
    ''' </summary>
    Private Sub frmAnteprima_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        PrintPreviewControl1.BackColor = Color.White


        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        System.Windows.Forms.Application.DoEvents()

        Me.KeyPreview = True

        RiempiScala()
        LeggiStampanti()
        Me.ToolStripComboBox1.Text = ScalaEsterna


        Aggiorna()
        preImposta()

        Me.TopLevel = True
        System.Windows.Forms.Application.DoEvents()


    End Sub

    ''' <summary>
    ''' Preset scale values only; Aggiorna reads the combo's Text, so a typed value is used as well.
    ''' </summary>
    Private Sub RiempiScala()
        On Error Resume Next

        Me.ToolStripComboBox1.Items.Clear()
        ToolStripComboBox1.Items.Add("5")
        Me.ToolStripComboBox1.Items.Add("10")
        ToolStripComboBox1.Items.Add("15")
        ToolStripComboBox1.Items.Add("20")
        ToolStripComboBox1.Items.Add("25")
        ToolStripComboBox1.Items.Add("30")
        ToolStripComboBox1.Items.Add("35")
        ToolStripComboBox1.Items.Add("40")
        ToolStripComboBox1.Items.Add("45")
        ToolStripComboBox1.Items.Add("50")
        ToolStripComboBox1.Items.Add("60")
        ToolStripComboBox1.Items.Add("70")
        ToolStripComboBox1.Items.Add("80")
        ToolStripComboBox1.Items.Add("90")
        ToolStripComboBox1.Items.Add("100")
        ToolStripComboBox1.Items.Add("150")
        Me.ToolStripComboBox1.Items.Add("200")


    End Sub

    ''' <summary>
    ''' Lists every installed printer by name.
    ''' </summary>
    Private Sub LeggiStampanti()
        On Error Resume Next
        Me.SuspendLayout()

        Me.ComboStampante.Items.Clear()
        Dim i As Integer
        Dim Stampante As String
        For i = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1

            Stampante = System.Drawing.Printing.PrinterSettings.InstalledPrinters(i)

            Me.ComboStampante.Items.Add(Stampante)

        Next
        Me.ComboStampante.Text = 50
        ' Falls back to the first printer. With no printers installed, setting index 0 fails and
        ' the error handler skips it. The change fires ComboStampante_SelectedIndexChanged, so
        ' Aggiorna can already run here during Load.
        If Me.ComboStampante.SelectedIndex = -1 Then Me.ComboStampante.SelectedIndex = 0

        EnumeraFogli()
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Called after every setting change. Each call builds a new frame and hands it to
    ''' PrintOnPaper, so nothing from an earlier frame is carried over.
    ''' </summary>
    Public Sub Aggiorna(Optional CalcolaScala As Boolean = False, Optional IngombroX As Double = 0, Optional IngombroY As Double = 0)
        On Error Resume Next

        If d2dDaStampare Is Nothing Then Exit Sub


        d2dDaStampare.PrintOnPaper.DXFOxZ = d2dDaStampare.DXFOxZ
        d2dDaStampare.PrintOnPaper.DXFOyZ = d2dDaStampare.DXFOyZ

        ' The combo text is converted to a number implicitly. Example: "50" with Scala=1 gives
        ' 0.05. Non-numeric text fails here and the error handler skips the assignment.
        d2dDaStampare.PrintOnPaper.DXFP_Scala = ToolStripComboBox1.Text * Scala / 1000

        If d2dDaStampare.ListaLinee.Count > 0 Then
            ' Clearing before refilling keeps repeated Aggiorna calls from piling up duplicate
            ' lines in PrintOnPaper.
            d2dDaStampare.PrintOnPaper.ListaLinee.Clear()
            Dim OyMin As Single = Single.MaxValue
            Dim OyMax As Single = Single.MinValue

            For i = 0 To d2dDaStampare.ListaLinee.Count - 1
                If OyMin > d2dDaStampare.ListaLinee(i).p1.Y Then OyMin = d2dDaStampare.ListaLinee(i).p1.Y
                If OyMax < d2dDaStampare.ListaLinee(i).p1.Y Then OyMax = d2dDaStampare.ListaLinee(i).p1.Y
                If OyMin > d2dDaStampare.ListaLinee(i).p2.Y Then OyMin = d2dDaStampare.ListaLinee(i).p2.Y
                If OyMax < d2dDaStampare.ListaLinee(i).p2.Y Then OyMax = d2dDaStampare.ListaLinee(i).p2.Y

            Next

            Dim Oy As Single
            Oy = (OyMin + OyMax) / 2

            For k = 0 To d2dDaStampare.ListaLinee.Count - 1

                Dim p1 As New PointF
                p1.X = d2dDaStampare.ListaLinee(k).p1.X
                p1.Y = d2dDaStampare.ListaLinee(k).p1.Y
                Dim p2 As New PointF
                p2.X = d2dDaStampare.ListaLinee(k).p2.X
                p2.Y = d2dDaStampare.ListaLinee(k).p2.Y

                ' Each line is passed with its own colour and thickness; PrintPen below is set
                ' separately.
                d2dDaStampare.PrintOnPaper.ListaLineeAdd(p1, p2, d2dDaStampare.ListaLinee(k).Colore, d2dDaStampare.ListaLinee(k).Spessore)
            Next
        End If

        PrintPreviewControl1.Document.DocumentName = "TERMOLOG E"
        ' The chosen printer name goes into the document settings before those settings are handed
        ' to PrintOnPaper.
        PrintPreviewControl1.Document.PrinterSettings.PrinterName = ComboStampante.Text

        d2dDaStampare.PrintOnPaper.PrinterSettings = PrintPreviewControl1.Document.PrinterSettings
        d2dDaStampare.PrintOnPaper.PrintPen = New Pen(Color.Black, 1)


        If CalcolaScala Then
            If PrintPreviewControl1.Document.DefaultPageSettings.Bounds.Width > PrintPreviewControl1.Document.DefaultPageSettings.Bounds.Height Then
            Else
            End If

        End If

        Dim ScalaPrint, CoeffAreaStampabilePerScala, RapC100, L, H As Single

        ScalaPrint = ToolStripComboBox1.Text
        ' Non-positive values fall back to 50 here. DXFP_Scala above was computed from the raw
        ' text, without this fallback.
        If ScalaPrint <= 0 Then ScalaPrint = 50
        CoeffAreaStampabilePerScala = 1
        ' Example: scale 50 with Scala=1 gives 50 / 1000 = 0.05, the same as DXFP_Scala when the
        ' text is valid.
        d2dDaStampare.PrintOnPaper.ScaleFactor = (ScalaPrint * Scala) / 1000
        d2dDaStampare.PrintOnPaper.ScalaEsterna = Scala

        RapC100 = 10.204082F

        ' Page bounds and hard margins are in hundredths of an inch, so /100*2.54 gives
        ' centimetres, which are then multiplied by RapC100. Example: width 827 with HardMarginX
        ' 12 gives 803/100*2.54 = 20.396, times 10.204082 ≈ 208.13.
        L = RapC100 * (PrintPreviewControl1.Document.DefaultPageSettings.Bounds.Width - (2 * PrintPreviewControl1.Document.DefaultPageSettings.HardMarginX)) / 100 * 2.54
        H = RapC100 * (PrintPreviewControl1.Document.DefaultPageSettings.Bounds.Height - (2 * PrintPreviewControl1.Document.DefaultPageSettings.HardMarginY)) / 100 * 2.54

        Dim sq As New drawSquadratura

        sq.Tabella = Tabella

        Dim HSo, HSi, HSd, HT As Single

        ' Each of the four margins is 1 * RapC100 ≈ 10.20 in the same units as L and H.
        HSo = 1 * RapC100
        HSi = 1 * RapC100
        HSd = 1 * RapC100
        HT = 1 * RapC100



        ' Example: 208.13 - 10.20 - 10.20 ≈ 187.72 left for the frame width.
        L = L - HSo - HSi
        H = H - HSd - HT

        sq.TestoSinistra = TestoHSx
        sq.TestoCentro = ""
        sq.TestoDestra = TestoHDx

        sq.TestoSottoDestra = TestoBDx
        sq.TestoSottoSinistra = TestoBSx

        ' Without a grid, Crea is told not to draw a table at all.
        If Tabella Is Nothing Then
            sq.Crea(False, HSo, HSd, L, H, False)

        Else
            Dim LTabella As Single = L
            ' Example: HTabella ≈ 51.02; with H=250 the table top is at OyTabella ≈ 198.98 and its
            ' left edge at the 10.20 margin.
            Dim HTabella As Single = 5 * RapC100
            sq.OyTabella = H - HTabella
            sq.OxTabella = HSo
            sq.Crea(False, HSo, HSd, L, H, True, LTabella, HTabella)
        End If

        ' The preview control must be set before ShowPreview, which draws into it.
        d2dDaStampare.PrintOnPaper.PreviewControllo = PrintPreviewControl1
        d2dDaStampare.PrintOnPaper.AddedShape = sq


        d2dDaStampare.PrintOnPaper.AddedShapeLocation = XCAD2D.D2D.Printing.PrintOnPaper.LocationEnums.AllWait

        d2dDaStampare.PrintOnPaper.ShowPreview()
    End Sub

    Private Sub ToolStripPanelItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripPanelItem1.Click
        Me.PrintPreviewControl1.Document.Print()

    End Sub

    ''' <summary>
    ''' The chosen printer is saved to settings at once. This also fires when LeggiStampanti or
    ''' preImposta change the selection, not only on user picks.
    ''' </summary>
    Private Sub ComboStampante_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboStampante.SelectedIndexChanged
        On Error Resume Next
        My.Settings.StampanteDefault = Me.ComboStampante.Text
        My.Settings.Save()

        Me.PrintPreviewControl1.InvalidatePreview()
        EnumeraFogli()
        Aggiorna()

    End Sub

    ''' <summary>
    ''' Export is blocked in demo mode with a message. Otherwise the user picks a path, the designer
    ''' writes the DXF, and EsportaDXF rewrites it.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        On Error Resume Next
        If Demo Then
            MsgBox(My.Resources.Funzione_non_disponibile_in_ve, MsgBoxStyle.Information, My.Resources.ATTENZIONE)
            Exit Sub
        End If
        System.Windows.Forms.Application.DoEvents()
        ' NUM = 1 leaves the font size and scale factor below unchanged.
        Dim NUM As Single = 1
        Dim Quota As String = "0"

        Dim PrintDialog1 As New SaveFileDialog()
        PrintDialog1.Filter = "Disegno DXF *.dx|*.dxf"
        PrintDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Strumenti.Programma.Folder_My(False) & "\Temp\"

        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Quota = "0"

            Dim dxfFont As New Font(mDXFFont.Name, mDXFFont.Size * NUM)
            If dxfFont Is Nothing Then dxfFont = New Font("Tahoma", 10)
            ' The colour and layer dictionaries must be in place before EsportaDxf, which runs
            ' next.
            d2dDaStampare.ColoriDXF = mColoriDXF
            d2dDaStampare.NomiLayersPerDXF = mNomiLayersPerDXF

            ' The export scale divides by 100, not 1000 as printing does. Example: Scala=1 with
            ' "50" gives 0.5.
            d2dDaStampare.EsportaDxf(PrintDialog1.FileName, Quota, dxfFont, Scala * ToolStripComboBox1.Text / 100 * NUM, NUM, False)

            ' Post-processes the file just written at the same path.
            EsportaDXF(PrintDialog1.FileName)
        End If
    End Sub


    Private Sub ToolStripComboBox1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ToolStripComboBox1.KeyDown
        On Error Resume Next
        ' Enter applies a typed scale; picking from the list goes through SelectedIndexChanged
        ' instead.
        If e.KeyCode = Keys.Enter Then

            Me.PrintPreviewControl1.InvalidatePreview()
            Aggiorna()

        End If
    End Sub

    Private Sub ToolStripComboBox1_LostFocus(sender As Object, e As System.EventArgs) Handles ToolStripComboBox1.LostFocus


    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Me.PrintPreviewControl1.InvalidatePreview()
        Aggiorna()
    End Sub

    Private Sub EnumeraFogli()
        On Error Resume Next
        Exit Sub
        cmbCarta.Items.Clear()

        For i = 0 To Me.PrintPreviewControl1.Document.PrinterSettings.PaperSizes.Count - 1
            cmbCarta.Items.Add(Me.PrintPreviewControl1.Document.PrinterSettings.PaperSizes(i).PaperName)

        Next
        cmbCarta.Text = Me.PrintPreviewControl1.Document.PrinterSettings.DefaultPageSettings.PaperSize.PaperName
    End Sub

    ''' <summary>
    ''' Clicking either orientation button sets the other one to the opposite state, so exactly one
    ''' stays checked before Gira applies it.
    ''' </summary>
    Private Sub btnPortrait_Click(sender As System.Object, e As System.EventArgs) Handles btnPortrait.Click
        If Me.btnPortrait.Checked Then
            btnLandscape.Checked = False
        Else
            btnLandscape.Checked = True

        End If
        Gira()
    End Sub

    Private Sub Gira()
        ' Orientation is taken from the portrait button alone.
        Me.PrintPreviewControl1.Document.PrinterSettings.DefaultPageSettings.Landscape = Not btnPortrait.Checked
        Me.PrintPreviewControl1.InvalidatePreview()
        Aggiorna()
    End Sub

    Private Sub btnLandscape_Click(sender As System.Object, e As System.EventArgs) Handles btnLandscape.Click
        If Me.btnLandscape.Checked Then
            btnPortrait.Checked = False
        Else
            btnPortrait.Checked = True

        End If
        Gira()
    End Sub

    ''' <summary>
    ''' Looks up the PaperSize whose name matches the combo text; if several match, the last one
    ''' wins.
    ''' </summary>
    Private Sub cmbCarta_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCarta.SelectedIndexChanged
        For i = 0 To cmbCarta.Items.Count - 1
            If cmbCarta.Text = Me.PrintPreviewControl1.Document.PrinterSettings.PaperSizes(i).PaperName Then
                Me.PrintPreviewControl1.Document.PrinterSettings.DefaultPageSettings.PaperSize = Me.PrintPreviewControl1.Document.PrinterSettings.PaperSizes(i)
            End If
        Next

        Me.PrintPreviewControl1.InvalidatePreview()

        Aggiorna()
    End Sub

    ''' <summary>
    ''' Opens page setup on fresh settings. Only OK copies the printer name and settings back and
    ''' rebuilds the preview; Cancel changes nothing.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        On Error Resume Next

        PageSetupDialog1.PageSettings = New System.Drawing.Printing.PageSettings
        PageSetupDialog1.PrinterSettings = New Printing.PrinterSettings
        PageSetupDialog1.ShowNetwork = False
        PageSetupDialog1.AllowOrientation = True
        PageSetupDialog1.Document = Me.PrintPreviewControl1.Document

        Dim Risp As DialogResult
        Risp = PageSetupDialog1.ShowDialog()
        If Risp = Windows.Forms.DialogResult.OK Then
            Me.ComboStampante.Text = PageSetupDialog1.PrinterSettings.PrinterName
            Me.PrintPreviewControl1.Document.PrinterSettings = PageSetupDialog1.PrinterSettings
            Me.PrintPreviewControl1.InvalidatePreview()
            Aggiorna()
        End If
    End Sub

    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton4.Click

    End Sub


    Private Sub PrintPreviewControl1_Click(sender As System.Object, e As System.EventArgs) Handles PrintPreviewControl1.Click


    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub ToolStripComboBox1_Click(sender As Object, e As EventArgs) Handles ToolStripComboBox1.Click

    End Sub

    ''' <summary>
    ''' Does the same as the page setup button without showing the dialog. A new PrinterSettings
    ''' refers to the system default printer, so after Load that printer is selected, replacing the
    ''' first-item fallback.
    ''' </summary>
    Private Sub preImposta()

        PageSetupDialog1.PageSettings = New System.Drawing.Printing.PageSettings
        PageSetupDialog1.PrinterSettings = New Printing.PrinterSettings
        PageSetupDialog1.ShowNetwork = False
        PageSetupDialog1.AllowOrientation = True
        PageSetupDialog1.Document = Me.PrintPreviewControl1.Document

        Me.ComboStampante.Text = PageSetupDialog1.PrinterSettings.PrinterName
        Me.PrintPreviewControl1.Document.PrinterSettings = PageSetupDialog1.PrinterSettings
        Me.PrintPreviewControl1.InvalidatePreview()
        Aggiorna()

    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    Private Sub ToolStripSeparator3_Click(sender As Object, e As EventArgs) Handles ToolStripSeparator3.Click

    End Sub

    Private Sub cmbCarta_Click(sender As Object, e As EventArgs) Handles cmbCarta.Click

    End Sub

    Private Sub ToolStripLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripLabel1.Click

    End Sub

    Private Sub ToolStripSeparator2_Click(sender As Object, e As EventArgs) Handles ToolStripSeparator2.Click

    End Sub

    Private Sub ToolStripSeparator1_Click(sender As Object, e As EventArgs) Handles ToolStripSeparator1.Click

    End Sub

    Private Sub ComboStampante_Click(sender As Object, e As EventArgs) Handles ComboStampante.Click

    End Sub

    ''' <summary>
    ''' Reads back the DXF the designer wrote, shifts every LINE, POLYLINE, TEXT and CIRCLE by
    ''' -ReposX along x, copies all entities into a new AutoCad2000 model and writes it over the
    ''' same file.
    ''' </summary>
    Private Sub EsportaDXF(nomeDXFImpianti As String)
        On Error Resume Next


        Dim OyPen As Single = 0
        Dim Scalarapt As Integer = 1

        Dim dxf As WW.Cad.Model.DxfModel


        Dim DxfOUT As New WW.Cad.Model.DxfModel(WW.Cad.Model.DxfVersion.AutoCad2000)

        ' Example: DXFOxZ=100 and DXFP_Scala=0.05 give a shift of 2000. ReposY is never assigned,
        ' so it stays 0 and y coordinates keep their values.
        Dim ReposX = d2dDaStampare.DXFOxZ / d2dDaStampare.DXFP_Scala
        Dim ReposY As Single
        dxf = New WW.Cad.Model.DxfModel
        dxf = WW.Cad.IO.DxfReader.Read(nomeDXFImpianti)
        For i = 0 To dxf.Entities.Count - 1
            ' Entity kinds are matched by their type name string; any other kind is copied
            ' unshifted.
            If dxf.Entities(i).EntityType = "LINE" Then
                Dim Vect As New WW.Math.Vector3D(-ReposX, -ReposY, 0)


                CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfLine).Start = WW.Math.Point3D.Add(CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfLine).Start, Vect)
                CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfLine).End = WW.Math.Point3D.Add(CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfLine).End, Vect)

            ElseIf dxf.Entities(i).EntityType = "POLYLINE" Then
                For a = 0 To CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfPolyline2D).Vertices.Count - 1
                    CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfPolyline2D).Vertices(a).X += -ReposX
                    CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfPolyline2D).Vertices(a).Y += -ReposY
                Next
            ElseIf dxf.Entities(i).EntityType = "TEXT" Then
                Dim Vect As New WW.Math.Vector3D(-ReposX, -ReposY, 0)

                CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfText).AlignmentPoint1 = WW.Math.Point3D.Add(CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfText).AlignmentPoint1, Vect)
                ' AlignmentPoint2 is read through .Value; if it has none, the error handler skips
                ' this step and the entity is still copied below.
                CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfText).AlignmentPoint2 = WW.Math.Point3D.Add(CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfText).AlignmentPoint2.Value, Vect)

            ElseIf dxf.Entities(i).EntityType = "CIRCLE" Then
                Dim Vect As New WW.Math.Vector3D(-ReposX, -ReposY, 0)
                CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfCircle).Center = WW.Math.Point3D.Add(CType(dxf.Entities(i), WW.Cad.Model.Entities.DxfCircle).Center, Vect)

            End If
            ' Each entity read is added to the output, shifted or not, so the output keeps all of
            ' them.
            DxfOUT.Entities.Add(dxf.Entities(i))
        Next

        dxf = Nothing
        ' The output is written over the input path.
        WW.Cad.IO.DxfWriter.Write(nomeDXFImpianti, DxfOUT)

    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click

    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click

    End Sub
#End Region

End Class
End Namespace
