' Shows a print preview of a 2D drawing (d2dDaStampare) made for either a plant (clImpianto2) or a
' building (Edificio), and can also export it to DXF/DWG. Aggiorna copies the drawing's lines and
' texts into its PrintOnPaper object, sets the scale and printer, builds a title-block frame
' (drawSquadratura) with header and footer texts, and renders the preview. Setup runs once, from a
' timer started in Shown. It loads the margins, fills the scale and printer lists, then calls
' Stampante_PreImposta(True) and Aggiorna. Most UI handlers then run Stampante_PreImposta,
' InvalidatePreview and Aggiorna in that order. On close the margins, scale, orientation and
' printer choice are stored for the next session.
Imports System.Drawing.Printing

Namespace TERMOLOG.IG
Public Class frmAnteprima

    ''' <summary>
    ''' Nothing in this form adds entries, so EsportaDXF hands the drawing whatever this dictionary
    ''' holds, empty by default; the layer-name dictionary below is treated the same way.
    ''' </summary>
    Private mColoriDXF As New Generic.Dictionary(Of String, Color)
    Private mNomiLayersPerDXF As New Generic.Dictionary(Of String, String)
    ''' <summary>
    ''' Base font for DXF/DWG export; EsportaDXF uses 20% of its size, so the 10-point font here
    ''' becomes 2.
    ''' </summary>
    Private mDXFFont As New Font("Arial", 10)

    Public Event MostraDatiGenerali()

    ''' <summary>
    ''' Only one of pImpianto and pEdificio is set, depending on which constructor ran. Aggiorna and
    ''' Button9 test pImpianto Is Nothing to pick where the names and descriptions in the frame
    ''' texts come from.
    ''' </summary>
    Private pImpianto As Archivi.clImpianto2
    Private pEdificio As Archivi.Edificio.Edificio
    Private pfolderTemp As String

    ''' <summary>
    ''' Stays True until Timer1_Tick has finished the first setup. The thickness and frame-checkbox
    ''' handlers exit while it is True, so filling those controls during setup does not start
    ''' redraws.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Margin on each side, in centimetres. Only 0.5, 1 and 1.5 survive margini_Carica, and
    ''' Aggiorna multiplies the value by pixelCM to get preview units.
    ''' </summary>
    Private pMargini As Single
    Private pSquadratura As Archivi.Squadratura

    Public Sub New(ImpiantoDaCalcolare As Archivi.clImpianto2, cartellaTemp As String)
        InitializeComponent()

        pfolderTemp = cartellaTemp
        pImpianto = ImpiantoDaCalcolare

        ' The frame's colour, thickness, type, fonts and visibility are read from, and edited
        ' through, this Squadratura taken from the source object.
        pSquadratura = pImpianto.Squadratura

    End Sub

    ''' <summary>
    ''' Same setup as the plant constructor, but the frame settings come from the building, and
    ''' Aggiorna later takes the names from Edificio's own properties.
    ''' </summary>
    Public Sub New(Edificio As Archivi.Edificio.Edificio, cartellaTemp As String)
        InitializeComponent()

        pfolderTemp = cartellaTemp
        pEdificio = Edificio

        pSquadratura = pEdificio.Squadratura

    End Sub

    Public Property nomeDXF As String
    ''' <summary>
    ''' Drawing length used by Stampante_PreImposta to suggest a scale that fits the page. 0 leaves
    ''' the scale combo as it is.
    ''' </summary>
    Public Property LMax As Single
    Public Property FoglioOrizzontale As Boolean
    ''' <summary>
    ''' Multiplier applied to the scale typed in cmbScala. Aggiorna divides their product by 1000
    ''' for the print scale factors.
    ''' </summary>
    Public Property Scala As Single

    ''' <summary>
    ''' Must be assigned before the form is shown; Aggiorna does nothing while it is Nothing.
    ''' </summary>
    Public Property d2dDaStampare As Bralerex.XCAD2D.D2D.Designer.Designer2D

    Private Sub frmAnteprima_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Errors are skipped here so a failure while saving cannot stop the form from closing. The
    ''' scale is stored as the combo's raw text.
    ''' </summary>
    Private Sub frmAnteprima_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        margini_Registra()

        My.MySettings.Default.StampaScala = cmbScala.Text
        My.MySettings.Default.Save()
    End Sub

    ''' <summary>
    ''' Setup is deferred to Timer1_Tick, about 300 ms after the form first appears. The tick
    ''' disables the timer, so it runs only once.
    ''' </summary>
    Private Sub frmAnteprima_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        Timer1.Interval = 300
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Scale denominators offered to the user. They are stored as strings, and the rest of the form
    ''' reads them back through cmbScala.Text with implicit conversion to numbers.
    ''' </summary>
    Private Sub RiempiScala()
        On Error Resume Next
        Me.cmbScala.Items.Clear()
        Me.cmbScala.Items.Add("5")
        Me.cmbScala.Items.Add("10")
        Me.cmbScala.Items.Add("15")
        Me.cmbScala.Items.Add("20")
        Me.cmbScala.Items.Add("25")
        Me.cmbScala.Items.Add("30")
        Me.cmbScala.Items.Add("35")
        Me.cmbScala.Items.Add("40")
        Me.cmbScala.Items.Add("45")
        Me.cmbScala.Items.Add("50")
        Me.cmbScala.Items.Add("60")
        Me.cmbScala.Items.Add("70")
        Me.cmbScala.Items.Add("80")
        Me.cmbScala.Items.Add("90")
        Me.cmbScala.Items.Add("100")
        Me.cmbScala.Items.Add("150")
        Me.cmbScala.Items.Add("200")
    End Sub

    ''' <summary>
    ''' In base ai tre valori scala, imposta gli oggetti dell'anteprima
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Aggiorna()
        ' Any failing step is skipped and the next one runs, so one bad value, such as non-numeric
        ' scale text, does not stop the preview from being rebuilt with the other settings.
        On Error Resume Next
        If d2dDaStampare Is Nothing Then Exit Sub

        ' The drawing's origin offsets are copied each time, so the printed copy lines up with the
        ' drawing as it currently is.
        d2dDaStampare.PrintOnPaper.DXFOxZ = d2dDaStampare.DXFOxZ
        d2dDaStampare.PrintOnPaper.DXFOyZ = d2dDaStampare.DXFOyZ

        ' Example: scale text 50 with Scala 1 gives 50 × 1 / 1000 = 0.05.
        d2dDaStampare.PrintOnPaper.DXFP_Scala = CSng(cmbScala.Text * Scala / 1000)
        d2dDaStampare.PrintOnPaper.BMPP_Scala = d2dDaStampare.BMPP_Scala

        d2dDaStampare.PrintOnPaper.nomeBMP = d2dDaStampare.pNomeFileBMP

        ' The printed line list is cleared and refilled on every call, so repeated refreshes never
        ' stack duplicate lines.
        If d2dDaStampare.ListaLinee.Count > 0 Then
            d2dDaStampare.PrintOnPaper.ListaLinee.Clear()

            Dim yMin As Single = Single.MaxValue
            Dim yMax As Single = Single.MinValue
            For i As Integer = 0 To d2dDaStampare.ListaLinee.Count - 1

                If yMin > d2dDaStampare.ListaLinee(i).p1.Y Then yMin = d2dDaStampare.ListaLinee(i).p1.Y
                If yMax < d2dDaStampare.ListaLinee(i).p1.Y Then yMax = d2dDaStampare.ListaLinee(i).p1.Y

                If yMin > d2dDaStampare.ListaLinee(i).p2.Y Then yMin = d2dDaStampare.ListaLinee(i).p2.Y
                If yMax < d2dDaStampare.ListaLinee(i).p2.Y Then yMax = d2dDaStampare.ListaLinee(i).p2.Y

            Next

            Dim yCentro As Single = (yMin + yMax) / 2

            ' Each line is copied point by point into new PointF values, with its colour and
            ' thickness, and keeps its original coordinates.
            For I As Integer = 0 To d2dDaStampare.ListaLinee.Count - 1
                Dim p1 As New PointF
                p1.X = d2dDaStampare.ListaLinee(I).p1.X
                p1.Y = d2dDaStampare.ListaLinee(I).p1.Y

                Dim p2 As New PointF
                p2.X = d2dDaStampare.ListaLinee(I).p2.X
                p2.Y = d2dDaStampare.ListaLinee(I).p2.Y

                d2dDaStampare.PrintOnPaper.ListaLineeAdd(p1, p2, d2dDaStampare.ListaLinee(I).Colore, d2dDaStampare.ListaLinee(I).Spessore)
            Next
        Else
            ' With no source lines, the printed list is still cleared, so lines from an earlier
            ' call do not linger in the preview.
            d2dDaStampare.PrintOnPaper.ListaLinee.Clear()
        End If

        ' Texts are copied the same way as lines: position, colour, font, string and both
        ' alignments, with an empty string as the last argument.
        If d2dDaStampare.ListaTesti.Count > 0 Then
            d2dDaStampare.PrintOnPaper.ListaTesti.Clear()

            Dim yMin As Single = Single.MaxValue
            Dim yMax As Single = Single.MinValue
            For i As Integer = 0 To d2dDaStampare.ListaTesti.Count - 1
                If yMin > d2dDaStampare.ListaTesti(i).p.Y Then yMin = d2dDaStampare.ListaTesti(i).p.Y
                If yMax < d2dDaStampare.ListaTesti(i).p.Y Then yMax = d2dDaStampare.ListaTesti(i).p.Y
            Next

            Dim yCentro As Single = (yMin + yMax) / 2

            For I As Integer = 0 To d2dDaStampare.ListaTesti.Count - 1
                Dim p1 As New PointF
                p1.X = d2dDaStampare.ListaTesti(I).p.X
                p1.Y = d2dDaStampare.ListaTesti(I).p.Y

                d2dDaStampare.PrintOnPaper.ListaTestiAdd(p1, d2dDaStampare.ListaTesti(I).Colore, d2dDaStampare.ListaTesti(I).Font, d2dDaStampare.ListaTesti(I).Testo, d2dDaStampare.ListaTesti(I).AllineaH, d2dDaStampare.ListaTesti(I).AllineaV, "")

            Next
        Else
            d2dDaStampare.PrintOnPaper.ListaTesti.Clear()
        End If

        PrintPreviewControl1.Document.DocumentName = "TERMOLOG"
        ' The printer chosen in cmbStampante is applied here on every refresh, which is why the
        ' printer combo handler only needs to call Aggiorna.
        PrintPreviewControl1.Document.PrinterSettings.PrinterName = cmbStampante.Text

        d2dDaStampare.PrintOnPaper.PrinterSettings = PrintPreviewControl1.Document.PrinterSettings
        d2dDaStampare.PrintOnPaper.PrintPen = New Pen(Color.Black, 1)

        ' The combo text is converted implicitly. A zero or negative value falls back to 1:50, so
        ' with Scala 1 the factor is 50 × 1 / 1000 = 0.05; scale 100 would give 0.1.
        Dim ScalaSelezionata As Single = cmbScala.Text
        If ScalaSelezionata <= 0 Then ScalaSelezionata = 50
        d2dDaStampare.PrintOnPaper.ScaleFactor = ScalaSelezionata * Scala / 1000
        d2dDaStampare.PrintOnPaper.ScalaEsterna = Scala

        '10.204082 pixel per cm (in printer document)
        Dim pixelCM As Single = 10.2040816326531

        ' Page bounds and hard margins are in hundredths of an inch, so /100 × 2.54 turns them
        ' into centimetres before scaling to preview units. Example: A4 portrait width 827 with no
        ' hard margin gives 21.0 cm × 10.204 ≈ 214.3.
        Dim wF As Single = pixelCM * (PrintPreviewControl1.Document.DefaultPageSettings.Bounds.Width - (2 * PrintPreviewControl1.Document.DefaultPageSettings.HardMarginX)) / 100 * 2.54
        Dim hF As Single = pixelCM * (PrintPreviewControl1.Document.DefaultPageSettings.Bounds.Height - (2 * PrintPreviewControl1.Document.DefaultPageSettings.HardMarginY)) / 100 * 2.54

        Dim dSq As New drawSquadratura
        dSq.Tabella = Nothing

        ' All four margins use the same value. With pMargini 1, about 10.2 units come off each
        ' side, so the A4 width of 214.3 shrinks to about 193.9.
        Dim marginiX1 As Single = pMargini * pixelCM
        Dim marginiX2 As Single = pMargini * pixelCM
        Dim marginiY1 As Single = pMargini * pixelCM
        Dim marginiY2 As Single = pMargini * pixelCM

        wF = wF - marginiX1 - marginiX2
        hF = hF - marginiY1 - marginiY2


        ' The header form is created only to read its flags and stored texts, not shown. For each
        ' of the six positions, a True flag uses the built-in text and False uses the form's
        ' custom text. Its arguments are the temp folder, the frame settings, the scale and the
        ' people and project names.
        If Not pImpianto Is Nothing Then
            Dim frm As New frmIntestazioniStampe(pfolderTemp, "", pSquadratura, cmbScala.Text, Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.Id_Comm), Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.Id_Prop), pImpianto.Impianto_Edificio, Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.ID_ProgImp))
            If frm.AltoSX Then dSq.TestoSinistra = My.Resources.Progettista & Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.ID_ProgImp) Else dSq.TestoSinistra = frm.AltoSX_Testo
            If frm.AltoCEN Then dSq.TestoCentro = pImpianto.Impianto_Edificio Else dSq.TestoCentro = frm.AltoCEN_Testo
            ' The default right-hand header shows the scale rounded to a whole number, after the
            ' fallback to 50 above; it does not use the raw combo text.
            If frm.AltoDX Then dSq.TestoDestra = "" & My.Resources.Scala_1 & Format(ScalaSelezionata, "0") Else dSq.TestoDestra = frm.AltoDX_Testo
            If frm.BassoSX Then dSq.TestoSottoSinistra = My.Resources.Committente & Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.Id_Comm) & My.Resources._Proprietà & Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.Id_Prop) Else dSq.TestoSottoSinistra = frm.BassoSX_Testo
            If frm.BassoCEN Then dSq.TestoSottoCentro = "" Else dSq.TestoSottoCentro = frm.BassoCEN_Testo
            If frm.BassoDX Then dSq.TestoSottoDestra = "" Else dSq.TestoSottoDestra = frm.BassoDX_Testo
            ' The header form is disposed as soon as its six values have been read.
            frm.Dispose()
        Else
            Dim frm As New frmIntestazioniStampe(pfolderTemp, "", pSquadratura, cmbScala.Text, pEdificio.Committente.ToString, pEdificio.Proprietà.ToString, pEdificio.Descrizione, pEdificio.Progettista.ToString)
            If frm.AltoSX Then dSq.TestoSinistra = My.Resources.Progettista & pEdificio.Progettista.ToString Else dSq.TestoSinistra = frm.AltoSX_Testo
            If frm.AltoCEN Then dSq.TestoCentro = pEdificio.Descrizione Else dSq.TestoCentro = frm.AltoCEN_Testo
            If frm.AltoDX Then dSq.TestoDestra = "" & My.Resources.Scala_1 & Format(ScalaSelezionata, "0") Else dSq.TestoDestra = frm.AltoDX_Testo
            If frm.BassoSX Then dSq.TestoSottoSinistra = My.Resources.Committente & pEdificio.Committente.ToString & My.Resources._Proprietà & pEdificio.Proprietà.ToString Else dSq.TestoSottoSinistra = frm.BassoSX_Testo
            If frm.BassoCEN Then dSq.TestoSottoCentro = "" Else dSq.TestoSottoCentro = frm.BassoCEN_Testo
            If frm.BassoDX Then dSq.TestoSottoDestra = "" Else dSq.TestoSottoDestra = frm.BassoDX_Testo
            frm.Dispose()

        End If


        'per compatibilita', dentro la squadratura compare scritto in cima a sinistra, inclusa di ritorno carrello' "e anche
        '  nel menu' le voci progettista/scala" e, a destra, scala 1/xxx
        'proviamo a cambiare se ci sono gli altri tag.
        Dim CommittenteProprieta As String = ""
        ' CommittenteProprieta is reused below for each placeholder value in turn: client, owner,
        ' project name and designer.
        If Not pImpianto Is Nothing Then
            CommittenteProprieta = Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.Id_Comm)
        Else
            CommittenteProprieta = pEdificio.Committente.ToString
        End If

        ' Each placeholder is replaced in all six frame texts. "[logdata]" is not a substring of
        ' "[logdataestesa]", so the short and long date tags cannot interfere with each other,
        ' whatever order they are replaced in. A substituted value that itself contains a later
        ' tag would also have that tag replaced.
        dSq.TestoSottoDestra = Replace(dSq.TestoSottoDestra, "[logcommittente]", CommittenteProprieta)
        dSq.TestoSottoSinistra = Replace(dSq.TestoSottoSinistra, "[logcommittente]", CommittenteProprieta)
        dSq.TestoSottoCentro = Replace(dSq.TestoSottoCentro, "[logcommittente]", CommittenteProprieta)
        dSq.TestoDestra = Replace(dSq.TestoDestra, "[logcommittente]", CommittenteProprieta)
        dSq.TestoSinistra = Replace(dSq.TestoSinistra, "[logcommittente]", CommittenteProprieta)
        dSq.TestoCentro = Replace(dSq.TestoCentro, "[logcommittente]", CommittenteProprieta)

        If Not pImpianto Is Nothing Then
            CommittenteProprieta = Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.Id_Prop)
        Else
            CommittenteProprieta = pEdificio.Proprietà.ToString
        End If

        dSq.TestoSottoDestra = Replace(dSq.TestoSottoDestra, "[logproprietà]", CommittenteProprieta)
        dSq.TestoSottoSinistra = Replace(dSq.TestoSottoSinistra, "[logproprietà]", CommittenteProprieta)
        dSq.TestoSottoCentro = Replace(dSq.TestoSottoCentro, "[logproprietà]", CommittenteProprieta)
        dSq.TestoDestra = Replace(dSq.TestoDestra, "[logproprietà]", CommittenteProprieta)
        dSq.TestoSinistra = Replace(dSq.TestoSinistra, "[logproprietà]", CommittenteProprieta)
        dSq.TestoCentro = Replace(dSq.TestoCentro, "[logproprietà]", CommittenteProprieta)

        ' The scale tag uses the combo text exactly as typed, without the fallback applied to
        ' ScalaSelezionata.
        dSq.TestoSottoSinistra = Replace(dSq.TestoSottoSinistra, "[logscala]", cmbScala.Text)
        dSq.TestoSottoCentro = Replace(dSq.TestoSottoCentro, "[logscala]", cmbScala.Text)
        dSq.TestoSottoDestra = Replace(dSq.TestoSottoDestra, "[logscala]", cmbScala.Text)
        dSq.TestoSinistra = Replace(dSq.TestoSinistra, "[logscala]", cmbScala.Text)
        dSq.TestoCentro = Replace(dSq.TestoCentro, "[logscala]", cmbScala.Text)
        dSq.TestoDestra = Replace(dSq.TestoDestra, "[logscala]", cmbScala.Text)

        '[lognomeprogetto]

        If Not pImpianto Is Nothing Then
            CommittenteProprieta = pImpianto.Impianto_Edificio
        Else
            CommittenteProprieta = pEdificio.Descrizione
        End If
        dSq.TestoSottoSinistra = Replace(dSq.TestoSottoSinistra, "[lognomeprogetto]", CommittenteProprieta)
        dSq.TestoSottoCentro = Replace(dSq.TestoSottoCentro, "[lognomeprogetto]", CommittenteProprieta)
        dSq.TestoSottoDestra = Replace(dSq.TestoSottoDestra, "[lognomeprogetto]", CommittenteProprieta)
        dSq.TestoSinistra = Replace(dSq.TestoSinistra, "[lognomeprogetto]", CommittenteProprieta)
        dSq.TestoCentro = Replace(dSq.TestoCentro, "[lognomeprogetto]", CommittenteProprieta)
        dSq.TestoDestra = Replace(dSq.TestoDestra, "[lognomeprogetto]", CommittenteProprieta)

        '[lognomeprogettista]
        If Not pImpianto Is Nothing Then
            CommittenteProprieta = Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.ID_ProgImp)
        Else
            CommittenteProprieta = pEdificio.Progettista.ToString
        End If
        dSq.TestoSinistra = Replace(dSq.TestoSinistra, "[lognomeprogettista]", CommittenteProprieta)
        dSq.TestoCentro = Replace(dSq.TestoCentro, "[lognomeprogettista]", CommittenteProprieta)
        dSq.TestoDestra = Replace(dSq.TestoDestra, "[lognomeprogettista]", CommittenteProprieta)

        dSq.TestoSottoSinistra = Replace(dSq.TestoSottoSinistra, "[lognomeprogettista]", CommittenteProprieta)
        dSq.TestoSottoCentro = Replace(dSq.TestoSottoCentro, "[lognomeprogettista]", CommittenteProprieta)
        dSq.TestoSottoDestra = Replace(dSq.TestoSottoDestra, "[lognomeprogettista]", CommittenteProprieta)

        '[logdata]
        dSq.TestoSinistra = Replace(dSq.TestoSinistra, "[logdata]", Now().ToShortDateString)
        dSq.TestoCentro = Replace(dSq.TestoCentro, "[logdata]", Now().ToShortDateString)
        dSq.TestoDestra = Replace(dSq.TestoDestra, "[logdata]", Now().ToShortDateString)

        dSq.TestoSottoSinistra = Replace(dSq.TestoSottoSinistra, "[logdata]", Now().ToShortDateString)
        dSq.TestoSottoCentro = Replace(dSq.TestoSottoCentro, "[logdata]", Now().ToShortDateString)
        dSq.TestoSottoDestra = Replace(dSq.TestoSottoDestra, "[logdata]", Now().ToShortDateString)

        '[logdataestesa]
        dSq.TestoSinistra = Replace(dSq.TestoSinistra, "[logdataestesa]", Now().ToString)
        dSq.TestoCentro = Replace(dSq.TestoCentro, "[logdataestesa]", Now().ToString)
        dSq.TestoDestra = Replace(dSq.TestoDestra, "[logdataestesa]", Now().ToString)

        dSq.TestoSottoSinistra = Replace(dSq.TestoSottoSinistra, "[logdataestesa]", Now().ToString)
        dSq.TestoSottoCentro = Replace(dSq.TestoSottoCentro, "[logdataestesa]", Now().ToString)
        dSq.TestoSottoDestra = Replace(dSq.TestoSottoDestra, "[logdataestesa]", Now().ToString)


        ' Frame style and fonts for the six positions come from pSquadratura, so edits from the
        ' colour, thickness and type controls show up on the next call.
        dSq.ColoreSquadratura = pSquadratura.Colore
        dSq.SpessoreSquadratura = pSquadratura.Spessore
        dSq.TipoSquadratura = pSquadratura.Tipo

        dSq.FontSinistra = pSquadratura.TestoSinistra.Font
        dSq.FontCentro = pSquadratura.TestoCentro.Font
        dSq.FontDestra = pSquadratura.TestoDestra.Font

        dSq.FontSottoSinistra = pSquadratura.TestoSottoSinistra.Font
        dSq.FontSottoCentro = pSquadratura.TestoSottoCentro.Font
        dSq.FontSottoDestra = pSquadratura.TestoSottoDestra.Font

        dSq.ColoreSquadratura = pSquadratura.Colore
        dSq.SpessoreSquadratura = pSquadratura.Spessore
        dSq.TipoSquadratura = pSquadratura.Tipo

        ' The frame starts at the left and top margin offsets and spans the printable width and
        ' height left after the margins are subtracted.
        dSq.Crea(False, marginiX1, marginiY1, wF, hF, False, 0.0F, 0.0F, 1.0F)
        d2dDaStampare.PrintOnPaper.PreviewControllo = PrintPreviewControl1

        ' The frame is attached only while the checkbox is ticked. Unticking sets AddedShape to
        ' Nothing, so no stale frame is left on the page.
        If chkSquadratura.Checked Then
            d2dDaStampare.PrintOnPaper.AddedShape = dSq
            d2dDaStampare.PrintOnPaper.AddedShapeLocation = 999
        Else
            d2dDaStampare.PrintOnPaper.AddedShape = Nothing
        End If

        ' Rendering happens only here, after every setting above has been assigned to
        ' PrintOnPaper.
        d2dDaStampare.PrintOnPaper.ShowPreview()

    End Sub

    ''' <summary>
    ''' prepara compendio del foglio della stampante predefinita
    ''' </summary>
    Private Sub Stampanti_EnumeraFogli()
        ' The paper menu is rebuilt each time it is opened. Each item's Tag holds its index in
        ' PaperSizes, and Stampanti_ScegliFoglio uses that index to pick the paper.
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ContextMenuStrip2.Items.Clear()

        Dim i As Integer
        For i = 0 To PrintPreviewControl1.Document.PrinterSettings.PaperSizes.Count - 1
            Dim pps As PaperSize = PrintPreviewControl1.Document.PrinterSettings.PaperSizes(i)
            Dim tsitm As ToolStripItem = ContextMenuStrip2.Items.Add(pps.PaperName)
            tsitm.Tag = i
            ' The current paper is shown in bold, matched by name without regard to case.
            If PrintPreviewControl1.Document.DefaultPageSettings.PaperSize.PaperName.ToLower = pps.PaperName.ToLower Then
                tsitm.DisplayStyle = ToolStripItemDisplayStyle.Text
                tsitm.Font = New Font(SystemFonts.MenuFont, FontStyle.Bold)
            End If
            AddHandler tsitm.Click, AddressOf Me.Stampanti_ScegliFoglio
        Next i
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' avvenuta selezione foglio di stampa
    ''' </summary>
    Private Sub Stampanti_ScegliFoglio(ByVal sender As Object, ByVal e As EventArgs)
        ' sender is used late-bound: its Font and tag are reached without a cast to ToolStripItem.
        On Error Resume Next
        Dim tsitm_cur As ToolStripItem
        For Each tsitm_cur In ContextMenuStrip2.Items
            ' All items are reset to regular first, so after the click only the chosen paper is
            ' bold.
            tsitm_cur.Font = New Font(SystemFonts.MenuFont, FontStyle.Regular)
        Next tsitm_cur
        sender.Font = New Font(SystemFonts.MenuFont, FontStyle.Bold)
        PrintPreviewControl1.Document.DefaultPageSettings.PaperSize = PrintPreviewControl1.Document.PrinterSettings.PaperSizes(sender.tag)

        ' After the new paper size is set, the page settings are rebuilt and the preview is
        ' redrawn.
        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()

    End Sub

    Private Sub Stampante_PreImposta(Optional forzaFoglio As Boolean = False)
        On Error Resume Next

        ' Fresh PageSettings and PrinterSettings objects are created on each call and then copied
        ' into the preview document below.
        PageSetupDialog1.PageSettings = New Printing.PageSettings
        PageSetupDialog1.PrinterSettings = New Printing.PrinterSettings
        PageSetupDialog1.ShowNetwork = True
        PageSetupDialog1.AllowOrientation = True

        PageSetupDialog1.Document = PrintPreviewControl1.Document
        PageSetupDialog1.PageSettings.Color = chkColore.Checked
        ' Only the first setup passes True, which takes the orientation from FoglioOrizzontale and
        ' saves it in FoglioH. Later calls read FoglioH, which Button7 toggles.
        If forzaFoglio Then
            PageSetupDialog1.PageSettings.Landscape = FoglioOrizzontale
            My.Settings.FoglioH = FoglioOrizzontale
        Else
            PageSetupDialog1.PageSettings.Landscape = My.Settings.FoglioH
        End If

        ' The orientation button's icon follows the orientation that was just applied.
        If PageSetupDialog1.PageSettings.Landscape = True Then
            Button7.Image = Archivi.My.Resources.Resources.LandscapeHS
        Else
            Button7.Image = Archivi.My.Resources.Resources.PortraitHS
        End If

        btnColore.BackColor = pSquadratura.Colore

        If LMax <> 0 Then
            If FoglioOrizzontale Then
                ' PaperSize.Height is in hundredths of an inch, so 0.0254 * Height is the paper
                ' length in cm. Example: LMax 10 on A4 (1169) gives 1000 / 29.7, about 33.7.
                cmbScala.Text = LMax * 100 / (0.0254 * PageSetupDialog1.PageSettings.PaperSize.Height)
            Else
                ' In portrait the scale is fitted to the paper width instead of its height.
                cmbScala.Text = LMax * 100 / (0.0254 * PageSetupDialog1.PageSettings.PaperSize.Width)
            End If
            ' The scale is rounded to a multiple of 5. CInt uses banker's rounding: 33.7 / 5 =
            ' 6.74 becomes 7, giving 35, while 32.5 / 5 = 6.5 becomes 6, giving 30.
            cmbScala.Text = (CInt(cmbScala.Text / 5) * 5)
            ' A result of 0, for a drawing much shorter than the page, becomes the smallest scale,
            ' 5.
            If cmbScala.Text <= 0 Then cmbScala.Text = 5

        End If

        ' The new PrinterSettings object names the system default printer, and that name is shown
        ' in the printer combo.
        cmbStampante.Text = PageSetupDialog1.PrinterSettings.PrinterName

        PrintPreviewControl1.Document.PrinterSettings = PageSetupDialog1.PrinterSettings
        PrintPreviewControl1.Document.DefaultPageSettings = PageSetupDialog1.PageSettings
        ' The colour flag is set again on the document because DefaultPageSettings has just been
        ' replaced.
        PrintPreviewControl1.Document.DefaultPageSettings.Color = chkColore.Checked

        ' Turning on AutoZoom fits the whole page in the control and takes the place of the fixed
        ' 0.9 zoom set during setup.
        PrintPreviewControl1.AutoZoom = True
        PrintPreviewControl1.Update()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()

    End Sub

    ''' <summary>
    ''' Only the first ";"-separated field of Margini.txt is used. A missing file or an unreadable
    ''' value leaves pMargini at its old value, which is 0 at startup and then becomes 1.
    ''' </summary>
    Private Sub margini_Carica()
        On Error Resume Next
        Dim pathMarg As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "Margini.txt")
        If IO.File.Exists(pathMarg) Then

            Dim MargRead As String = System.IO.File.ReadAllText(pathMarg)

            Dim marg() As String = Split(MargRead, ";")
            pMargini = marg(0)

        End If

        ' Values of 0.1 or less count as unset and become the normal margin.
        If pMargini <= 0.1 Then pMargini = 1

        StrettiToolStripMenuItem.Checked = False
        NormaliToolStripMenuItem.Checked = False
        LArghiToolStripMenuItem.Checked = False

        ' Only the three menu values are accepted, within 0.001. Anything else, such as 2, falls
        ' back to 0.5 with "Stretti" checked.
        If Math.Abs(pMargini - 0.5) < 0.001 Then
            StrettiToolStripMenuItem.Checked = True
        ElseIf Math.Abs(pMargini - 1) < 0.001 Then
            NormaliToolStripMenuItem.Checked = True
        ElseIf Math.Abs(pMargini - 1.5) < 0.001 Then
            LArghiToolStripMenuItem.Checked = True
        Else
            pMargini = 0.5
            StrettiToolStripMenuItem.Checked = True
        End If

    End Sub

    Private Sub margini_Registra()
        On Error Resume Next
        If pMargini <= 0.1 Then pMargini = 0.5
        ' The same margin is written four times, for example "1;1;1;1", and the file is
        ' overwritten; margini_Carica reads back only the first field.
        Dim MargToWrite As String = pMargini & ";" & pMargini & ";" & pMargini & ";" & pMargini
        My.Computer.FileSystem.WriteAllText(IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "Margini.txt"), MargToWrite, False)

        ' The orientation is stored here, and FormClosing then saves the settings to disk.
        My.Settings.FoglioH = PrintPreviewControl1.Document.DefaultPageSettings.Landscape
    End Sub

    Private Sub cmbStampante_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStampante.SelectedIndexChanged
        On Error Resume Next
        ' The printer choice is saved at once, so the next setup picks it up through
        ' Stampa.LeggiStampanti.
        My.Settings.StampanteDefault = cmbStampante.Text
        My.Settings.Save()

        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()
    End Sub

    Private Sub cmbScala_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbScala.KeyDown
        On Error Resume Next
        ' A typed scale is applied only when Enter is pressed. Picking from the list applies it at
        ' once, through SelectedIndexChanged.
        If e.KeyCode = Keys.Enter Then
            PrintPreviewControl1.InvalidatePreview()
            Me.Aggiorna()
        End If
    End Sub

    Private Sub cmbScala_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbScala.SelectedIndexChanged
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' On OK only the printer choice is copied back into the preview document before the redraw.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next
        PageSetupDialog1.PageSettings = New Printing.PageSettings
        PageSetupDialog1.PrinterSettings = New Printing.PrinterSettings
        PageSetupDialog1.ShowNetwork = False
        PageSetupDialog1.AllowOrientation = True

        PageSetupDialog1.Document = PrintPreviewControl1.Document
        Dim risultato As DialogResult = PageSetupDialog1.ShowDialog()
        If risultato = Windows.Forms.DialogResult.OK Then
            cmbStampante.Text = PageSetupDialog1.PrinterSettings.PrinterName
            PrintPreviewControl1.Document.PrinterSettings = PageSetupDialog1.PrinterSettings
            PrintPreviewControl1.InvalidatePreview()
            Me.Aggiorna()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        PrintPreviewControl1.Document.Print()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        EsportaDXF()
    End Sub

    Public Sub EsportaDXF()
        On Error Resume Next

        ' This local Scala shadows the form's Scala property, which is passed separately as
        ' Me.Scala.
        Dim Scala As Single = 1
        Dim Squadratura As String = "0"

        Dim bottone As New SaveFileDialog

        bottone.Filter = "Disegno (*.dxf;*.dwg)|*.dxf;*.dwg|Disegno (*.dxf)|*.dxf|Disegno (*.dwg)|*.dwg"
        bottone.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Strumenti.Programma.Folder_My(False) & "\Temp\"
        ' The default file name is the current project path minus its last five characters, plus
        ' ".dwg".
        bottone.FileName = Strumenti.Programma.PathRelXCorrente.Substring(0, Strumenti.Programma.PathRelXCorrente.Length - 5) & ".dwg"
        If bottone.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' True when the chosen name ends in .dwg, in any case; EsportaDxf receives it as a
            ' flag.
            Dim bExportino As Boolean = (bottone.FileName.ToLower.EndsWith(".dwg"))
            'se l'estensione è dwg devo scalare il font della stessa quantità dell'esportazione, in quanto in 
            'quell'esportazione i puntini stanno in una diecina di mm. ugualmente fotogramma la seguente è la scala
            'in uso acadmepsconvert.psf in C:\Programmi\Caddgraf\Pen\
            Squadratura = "0"
            ' Export text is 20% of the base font size, so 10 points becomes 2.
            Dim fnt As Font = New Font(mDXFFont.Name, mDXFFont.Size * 0.2)
            If fnt Is Nothing Then fnt = New Font("Tahoma", 2)

            d2dDaStampare.ColoriDXF = mColoriDXF
            d2dDaStampare.NomiLayersPerDXF = mNomiLayersPerDXF

            d2dDaStampare.EsportaDxf(bottone.FileName, Squadratura, fnt, Me.Scala, Scala, False, False, bExportino, 1)

            ' The offer to open the result appears only if the file exists after the export.
            ' Process.Start opens it with the program associated with its extension.
            If IO.File.Exists(bottone.FileName) Then
                If MsgBox(My.Resources.Vuoi_aprire_il_file_prodotto_i, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Esportazione_effettuata) = MsgBoxResult.No Then Exit Sub
                Process.Start(bottone.FileName)
            End If

        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        On Error Resume Next

        Stampanti_EnumeraFogli()
        ' The paper menu opens just below Button8.
        ContextMenuStrip2.Show(Button8, 0, Button8.Height)

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        ' The stored orientation is toggled before Stampante_PreImposta runs, because that method
        ' reads FoglioH when forzaFoglio is False.
        My.Settings.FoglioH = Not My.Settings.FoglioH

        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()

        ' The tooltip resource is chosen by the new orientation, after the toggle.
        If My.Settings.FoglioH = False Then
            ToolTip1.SetToolTip(Button7, My.Resources.Imposta_il_foglio_di_stampa_in)
        Else
            ToolTip1.SetToolTip(Button7, My.Resources.Imposta_il_foglio_di_stampa_in0)
        End If

    End Sub

    Private Sub btnSquadratura_Click(sender As Object, e As EventArgs) Handles btnSquadratura.Click
        ContextMenuStrip1.Show(btnSquadratura, 0, btnSquadratura.Height)
    End Sub

    Private Sub NormaliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NormaliToolStripMenuItem.Click
        ' Each margin item sets pMargini before the redraw and updates the three checkmarks
        ' afterwards.
        pMargini = 1
        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()

        StrettiToolStripMenuItem.Checked = False
        NormaliToolStripMenuItem.Checked = True
        LArghiToolStripMenuItem.Checked = False
    End Sub

    Private Sub LArghiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LArghiToolStripMenuItem.Click
        pMargini = 1.5
        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()

        StrettiToolStripMenuItem.Checked = False
        NormaliToolStripMenuItem.Checked = False
        LArghiToolStripMenuItem.Checked = True
    End Sub

    Private Sub StrettiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StrettiToolStripMenuItem.Click
        pMargini = 0.5
        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()

        StrettiToolStripMenuItem.Checked = True
        NormaliToolStripMenuItem.Checked = False
        LArghiToolStripMenuItem.Checked = False
    End Sub

    Private Sub btnColore_Click(sender As Object, e As EventArgs) Handles btnColore.Click
        On Error Resume Next
        ColorDialog1.Color = btnColore.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The chosen colour goes to pSquadratura; Stampante_PreImposta sets the button's
            ' colour from it again.
            pSquadratura.Colore = ColorDialog1.Color
            btnColore.BackColor = ColorDialog1.Color

            Stampante_PreImposta()
            PrintPreviewControl1.InvalidatePreview()
            Me.Aggiorna()
        End If
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        On Error Resume Next
        If pEsci = True Then Exit Sub

        ' The thickness is ignored until setup has finished (pEsci False).
        pSquadratura.Spessore = NumericUpDown1.Value

        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()

    End Sub

    Private Sub cmbTipoSquadratura_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoSquadratura.SelectedIndexChanged
        On Error Resume Next

        ' Indexes 0 to 3 map to the four frame types in list order. Any other index, such as -1
        ' with nothing selected, leaves the type unchanged but still redraws.
        Select Case cmbTipoSquadratura.SelectedIndex
            Case 0
                pSquadratura.Tipo = Archivi.Squadratura.E_TIPO.Nessuno
            Case 1
                pSquadratura.Tipo = Archivi.Squadratura.E_TIPO.solo_linea
            Case 2
                pSquadratura.Tipo = Archivi.Squadratura.E_TIPO.con_rientranze
            Case 3
                pSquadratura.Tipo = Archivi.Squadratura.E_TIPO.con_rientranze_e_linea
        End Select

        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Draws a silver separator along the panel's right edge.
        e.Graphics.DrawLine(Pens.Silver, Panel1.Width - 1, 0, Panel1.Width - 1, Panel1.Height)
    End Sub

    Private Sub KeyPress_NumericTextBox2(sender As Object, e As KeyPressEventArgs) _
    Handles cmbScala.KeyPress
        'this event can handle any NumericTextBox control
        '(this allows text entry of numeric data
        'including negatives and decimals)
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).Text, Trim(Mid(1.1, 2, 1)))
    End Sub

    Private Sub chkSquadratura_CheckedChanged(sender As Object, e As EventArgs) Handles chkSquadratura.CheckedChanged
        On Error Resume Next
        If pEsci = True Then Exit Sub

        ' The frame-editing controls are usable only while the frame is shown.
        btnColore.Enabled = chkSquadratura.Checked
        NumericUpDown1.Enabled = chkSquadratura.Checked
        btnSquadratura.Enabled = chkSquadratura.Checked
        btnColore.Enabled = chkSquadratura.Checked

        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()

        btnSquadratura.Enabled = chkSquadratura.Checked
        ' Visibile is updated after the redraw. Aggiorna itself decides whether to show the frame
        ' from the checkbox, not from this property.
        pSquadratura.Visibile = chkSquadratura.Checked

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Archivi.Anagrafiche.helperPersone.ModificaDatiStudio()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' RaiseEvent runs the subscribed handlers before the redraw below, so data they change is
        ' picked up by Aggiorna.
        RaiseEvent MostraDatiGenerali()

        Stampante_PreImposta()
        PrintPreviewControl1.InvalidatePreview()
        Me.Aggiorna()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        On Error Resume Next

        If Not pImpianto Is Nothing Then
            Dim frm As New frmIntestazioniStampe(pfolderTemp, "", pSquadratura, cmbScala.Text, Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.Id_Comm), Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.Id_Prop), pImpianto.Impianto_Edificio, Archivi.clImpianto2.Intestazione_COMPLETA_Persona(pImpianto, pImpianto.ID_ProgImp))
            ' Aggiorna builds the frame texts from a new frmIntestazioniStampe created with these
            ' same arguments, so a redraw is run only when the dialog returns OK.
            If frm.ShowDialog = DialogResult.OK Then
                PrintPreviewControl1.InvalidatePreview()
                Me.Aggiorna()
            End If
            frm.Dispose()
        Else

            Dim frm As New frmIntestazioniStampe(pfolderTemp, "", pSquadratura, cmbScala.Text, pEdificio.Committente.ToString, pEdificio.Proprietà.ToString, pEdificio.Descrizione, pEdificio.Progettista.ToString)
            If frm.ShowDialog = DialogResult.OK Then
                PrintPreviewControl1.InvalidatePreview()
                Me.Aggiorna()
            End If
            frm.Dispose()

        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' The timer is disabled first, so this setup runs only once.
        Timer1.Enabled = False

        ' The margins must be loaded before Stampante_PreImposta and Aggiorna, which both use
        ' pMargini.
        margini_Carica()

        Button8.Image = Archivi.My.Resources.Resources.righelli_16
        btnSquadratura.Image = Archivi.My.Resources.Resources.squadratura

        PrintPreviewControl1.BackColor = Color.WhiteSmoke
        PrintPreviewControl1.Zoom = 0.9
        Me.KeyPreview = True

        RiempiScala()

        ' With no printer saved, the system default printer is stored first, so the printer list
        ' has something to select.
        If My.Settings.StampanteDefault = "" Then
            My.Settings.StampanteDefault = Stampa.GetDefaultPrinter
        End If

        Stampa.LeggiStampanti(cmbStampante, My.Settings.StampanteDefault)

        ' Forcing the sheet applies the caller's FoglioOrizzontale and fits the scale to LMax.
        Stampante_PreImposta(True)

        PrintPreviewControl1.InvalidatePreview()
        ' Handlers gated by pEsci respond only from here on.
        pEsci = False

        Me.Aggiorna()

        Me.Focus()
    End Sub
End Class
End Namespace
