' Builds a printable page frame out of drawing entities: border rectangles, an optional centre
' cross, caption texts around the frame, four quadrant titles and, optionally, a copy of a grid's
' cell texts. Callers first set the fonts, texts, border style, colour, thickness and table origin
' through the properties. They then call Crea or CreaNew with the frame origin and size. Both
' methods add rectangles to the inherited mShapes list, call DisegnaTesti for the captions and,
' when asked and a grid is assigned, call CreaTabella. Every method runs under On Error Resume
' Next, so a failing statement is skipped and the following shapes are still added.
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Grid
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.IG
''' <summary>
''' Keeps caption and styling state between the property setters and the drawing methods.
''' DisegnaTesti rewrites some text fields in place, so drawing can change what the properties later
''' return.
''' </summary>
Public Class drawSquadratura
    Inherits Shape

    ''' <summary>
    ''' Border style read only by Crea: E_SINGOLO draws just the outer rectangle, E_DOPPIO adds one
    ''' rectangle, E_TRIPLO adds two, and E_MODERNA adds filled bands at the top and bottom edges.
    ''' CreaNew ignores this value.
    ''' </summary>
    Enum E_TIPO
        E_SINGOLO
        E_DOPPIO
        E_TRIPLO
        E_MODERNA
    End Enum
    Public Sub New()
    End Sub

    Public Property FontSinistra() As Font
        Get
            Return pFontSinistra
        End Get
        Set(ByVal value As Font)
            pFontSinistra = value
        End Set
    End Property
    Public Property FontCentro() As Font
        Get
            Return pFontCentro
        End Get
        Set(ByVal value As Font)
            pFontCentro = value
        End Set
    End Property
    Public Property FontDestra() As Font
        Get
            Return pFontDestra
        End Get
        Set(ByVal value As Font)
            pFontDestra = value
        End Set
    End Property
    Public Property FontSottoSinistra() As Font
        Get
            Return pFontSottoSinistra
        End Get
        Set(ByVal value As Font)
            pFontSottoSinistra = value
        End Set
    End Property
    Public Property FontSottoCentro() As Font
        Get
            Return pFontSottoCentro
        End Get
        Set(ByVal value As Font)
            pFontSottoCentro = value
        End Set
    End Property
    Public Property FontSottoDestra() As Font
        Get
            Return pFontSottoDestra
        End Get
        Set(ByVal value As Font)
            pFontSottoDestra = value
        End Set
    End Property
    Public Property TestoSinistra() As String
        Get
            Return p_TestoSinistra
        End Get
        Set(ByVal value As String)
            p_TestoSinistra = value
        End Set
    End Property
    Public Property TestoDestra() As String
        Get
            Return p_TestoDestra
        End Get
        Set(ByVal value As String)
            p_TestoDestra = value
        End Set
    End Property
    Public Property TestoCentro() As String
        Get
            Return p_TestoCentro
        End Get
        Set(ByVal value As String)
            p_TestoCentro = value
        End Set
    End Property
    Public Property TestoSottoSinistra() As String
        Get
            Return p_TestoSottoSinistra
        End Get
        Set(ByVal value As String)
            p_TestoSottoSinistra = value
        End Set
    End Property
    Public Property TestoSottoDestra() As String
        Get
            Return p_TestoSottoDestra
        End Get
        Set(ByVal value As String)
            p_TestoSottoDestra = value
        End Set
    End Property
    Public Property TestoSottoCentro() As String
        Get
            Return p_TestoSottoCentro
        End Get
        Set(ByVal value As String)
            p_TestoSottoCentro = value
        End Set
    End Property
    ''' <summary>
    ''' Grid whose column widths, row heights, column alignments and cell texts CreaTabella copies
    ''' into drawn text. When it is Nothing, Crea and CreaNew skip the table.
    ''' </summary>
    Public Property Tabella() As GridControl
        Get
            Return p_tabella
        End Get
        Set(ByVal value As GridControl)
            p_tabella = value
        End Set
    End Property
    ''' <summary>
    ''' Top-left corner of the drawn table, used by CreaTabella instead of the frame origin. Set
    ''' this and OyTabella before calling Crea or CreaNew with DisegnaTabella.
    ''' </summary>
    Public Property OxTabella() As Single
        Get
            Return p_OxTab
        End Get
        Set(ByVal value As Single)
            p_OxTab = value
        End Set
    End Property
    Public Property OyTabella() As Single
        Get
            Return p_OyTab
        End Get
        Set(ByVal value As Single)
            p_OyTab = value
        End Set
    End Property
    ''' <summary>
    ''' When True, Crea and CreaNew draw a vertical and a horizontal line through the frame centre,
    ''' splitting it into the four quadrants labelled by the nomeGrafico texts.
    ''' </summary>
    Public Property Croce() As Boolean
        Get
            Return p_Croce
        End Get
        Set(ByVal value As Boolean)
            p_Croce = value
        End Set
    End Property

    Public Property nomeGraficoAltoSx() As String
        Get
            Return p_nomeGraficoAltoSx
        End Get
        Set(ByVal value As String)
            p_nomeGraficoAltoSx = value
        End Set
    End Property
    Public Property nomeGraficoAltoDx() As String
        Get
            Return p_nomeGraficoAltoDx
        End Get
        Set(ByVal value As String)
            p_nomeGraficoAltoDx = value
        End Set
    End Property
    Public Property nomeGraficoBassoSx() As String
        Get
            Return p_nomeGraficoBassoSx
        End Get
        Set(ByVal value As String)
            p_nomeGraficoBassoSx = value
        End Set
    End Property
    Public Property nomeGraficoBassoDx() As String
        Get
            Return p_nomeGraficoBassoDx
        End Get
        Set(ByVal value As String)
            p_nomeGraficoBassoDx = value
        End Set
    End Property

    Private pFontSinistra As Font
    Private pFontCentro As Font
    Private pFontDestra As Font

    Private pFontSottoSinistra As Font
    Private pFontSottoCentro As Font
    Private pFontSottoDestra As Font


    Private p_TestoSinistra As String
    Private p_TestoDestra As String
    Private p_TestoCentro As String

    Private p_TestoSottoSinistra As String
    Private p_TestoSottoDestra As String
    Private p_TestoSottoCentro As String

    Private p_tabella As GridControl
    Private p_OxTab As Single
    Private p_OyTab As Single
    Private p_Croce As Boolean


    Private p_nomeGraficoAltoSx As String
    Private p_nomeGraficoAltoDx As String
    Private p_nomeGraficoBassoSx As String
    Private p_nomeGraficoBassoDx As String

    Private pTipoSquadratura As E_TIPO
    ''' <summary>
    ''' Pen width for every border rectangle drawn by Crea. It does not affect the cross lines,
    ''' which use a width of 1.
    ''' </summary>
    Private pSpessoreSquadratura As Single
    ''' <summary>
    ''' Used both for the border pens and for the fill of the E_MODERNA bands.
    ''' </summary>
    Private pColoreSquadratura As Color

    Public Property TipoSquadratura() As E_TIPO
        Get
            Return pTipoSquadratura
        End Get
        Set(ByVal value As E_TIPO)
            pTipoSquadratura = value
        End Set
    End Property
    Public Property SpessoreSquadratura() As Single
        Get
            Return pSpessoreSquadratura
        End Get
        Set(ByVal value As Single)
            pSpessoreSquadratura = value
        End Set
    End Property
    Public Property ColoreSquadratura() As Color
        Get
            Return pColoreSquadratura
        End Get
        Set(ByVal value As Color)
            pColoreSquadratura = value
        End Set
    End Property

    ''' <summary>
    ''' Draws the frame at (ox, oy) with size L x H in the style given by TipoSquadratura, then adds
    ''' the cross, captions and table.
    ''' </summary>
    Public Sub Crea(ByVal Orizzontale As Boolean, ByVal ox As Single, ByVal oy As Single, ByVal L As Single, ByVal H As Single, Optional ByVal DisegnaTabella As Boolean = False, Optional ByVal LTabella As Single = 0, Optional ByVal HTabella As Single = 0, Optional ByVal Scala As Single = 1)
        On Error Resume Next
        Dim ColoreRiempimento As New SolidBrush(ColoreSquadratura)
        ' The plain and multi-line styles use a transparent fill so inner content stays visible.
        ' Only the modern pattern fills with the border colour.
        Dim pDesignPatternRettangolo As DesignPattern = New DesignPattern(New Pen(ColoreSquadratura, SpessoreSquadratura), Nothing, Nothing, New Pen(ColoreSquadratura, SpessoreSquadratura), Nothing, Nothing, Nothing, Brushes.Transparent)
        Dim pDesignPatternTriplo As DesignPattern = New DesignPattern(New Pen(ColoreSquadratura, SpessoreSquadratura), Nothing, Nothing, New Pen(ColoreSquadratura, SpessoreSquadratura), Nothing, Nothing, Nothing, Brushes.Transparent)
        Dim pDesignPatternModerna As DesignPattern = New DesignPattern(New Pen(ColoreSquadratura, SpessoreSquadratura), Nothing, Nothing, New Pen(ColoreSquadratura, SpessoreSquadratura), Nothing, Nothing, Nothing, ColoreRiempimento)
        Dim p As D2DRectangle

        ' Step by which each extra rectangle grows outward on every side. With ox=10, oy=20,
        ' L=100, H=60, E_TRIPLO adds rectangles at (9.5, 19.5, 101, 61) and (9, 19, 102, 62).
        Dim SpessoreSup As Single = 0.5
        Dim SpessoreDopp As Single = H / 15
        Dim OffsetVert As Single
        Dim OffsetSup As Single
        Dim OffsetInf As Single

        OffsetVert = SpessoreDopp
        OffsetSup = 5
        OffsetInf = 5

        'Rettangolo esterno
        p = New D2DRectangle(ox, oy, L, H, pDesignPatternRettangolo)
        ' The outer rectangle is drawn for every style. The Select below only adds to it.
        mShapes.Add(p)

        Select Case pTipoSquadratura
            Case E_TIPO.E_SINGOLO

            Case E_TIPO.E_DOPPIO
                p = New D2DRectangle(ox - SpessoreSup, oy - SpessoreSup, L + SpessoreSup * 2, H + SpessoreSup * 2, pDesignPatternTriplo)
                mShapes.Add(p)

            Case E_TIPO.E_TRIPLO
                'Rettangolo intermedio
                p = New D2DRectangle(ox - SpessoreSup, oy - SpessoreSup, L + SpessoreSup * 2, H + SpessoreSup * 2, pDesignPatternTriplo)
                mShapes.Add(p)

                'Rettangolo interno
                p = New D2DRectangle(ox - SpessoreSup * 2, oy - SpessoreSup * 2, L + SpessoreSup * 4, H + SpessoreSup * 4, pDesignPatternTriplo)
                mShapes.Add(p)

            ' Two solid bands of height SpessoreSup*5 = 2.5, one flush with the top edge and one
            ' ending at the bottom edge. With oy=20 and H=60 the lower band starts at y=77.5.
            Case E_TIPO.E_MODERNA
                'Rettangolo esterno
                p = New D2DRectangle(ox, oy, L, SpessoreSup * 5, pDesignPatternModerna)
                mShapes.Add(p)

                'Rettangolo interno
                p = New D2DRectangle(ox, oy + H - SpessoreSup * 5, L, SpessoreSup * 5, pDesignPatternModerna)
                mShapes.Add(p)

        End Select

        If p_Croce = True Then
            ' The cross lines get their own 1-unit pen, so a thick border does not thicken them.
            ' Each line is a rectangle 0.01 wide or high, centred at ox+L/2 and oy+H/2.
            pDesignPatternRettangolo = New DesignPattern(New Pen(ColoreSquadratura, 1), Nothing, Nothing, New Pen(ColoreSquadratura, 1), Nothing, Nothing, Nothing, Brushes.Transparent)
            p = New D2DRectangle(ox + L / 2, oy, 0.01, H, pDesignPatternRettangolo)
            mShapes.Add(p)
            p = New D2DRectangle(ox, oy + H / 2, L, 0.01, pDesignPatternRettangolo)
            mShapes.Add(p)
        End If
        DisegnaTesti(ox, oy, L, H)
        ' The table is drawn only when the caller asks for it and a grid has been assigned. Its
        ' position comes from OxTabella and OyTabella, not from ox and oy.
        If DisegnaTabella = True And Not p_tabella Is Nothing Then
            CreaTabella(LTabella, HTabella)
        End If
    End Sub

    ''' <summary>
    ''' Alternative layout with fixed black-on-white styling: a title strip, a body box and a footer
    ''' strip stacked inside the height H. TipoSquadratura, ColoreSquadratura and
    ''' SpessoreSquadratura are not read here.
    ''' </summary>
    Public Sub CreaNew(ByVal Orizzontale As Boolean, ByVal ox As Single, ByVal oy As Single, ByVal L As Single, ByVal H As Single, Optional ByVal DisegnaTabella As Boolean = False, Optional ByVal LTabella As Single = 0, Optional ByVal HTabella As Single = 0, Optional ByVal Scala As Single = 1)

        On Error Resume Next
        Dim pDesignPatternRettBorder As DesignPattern = New DesignPattern(New Pen(Color.Black, 1), Nothing, Nothing, Pens.Black, Nothing, Nothing, Nothing, Brushes.White)
        Dim pDesignPatternRettSelected As DesignPattern = New DesignPattern(New Pen(Color.Gray, 1), Nothing, Nothing, Pens.Black, Nothing, Nothing, Nothing, Brushes.White)
        Dim p As D2DRectangle
        Dim SpessoreAltoTitolo As Single = 0.5


        ' The title strip is 10 high. The body starts 5 below it and ends 5 above the 10-high
        ' footer. For H=200 the title spans oy..oy+10, the body spans oy+15..oy+185, and the
        ' footer spans oy+190..oy+200.
        Dim H_Titolo As Single = 10, OffsetBordi_Sopra_V As Single = H_Titolo
        Dim OffsetBordi_Dx_H As Single = 5, OffsetBordi_Sotto_V As Single = 5

        p = New D2DRectangle(ox, oy, L, H_Titolo, pDesignPatternRettBorder)
        mShapes.Add(p)

        ' The body height is H minus the title, footer and both 5-unit gaps, that is H-30. Frames
        ' with H below 30 give a negative height.
        p = New D2DRectangle(ox, oy + H_Titolo + OffsetBordi_Dx_H, L, H - H_Titolo - OffsetBordi_Sopra_V - OffsetBordi_Sotto_V - OffsetBordi_Dx_H, pDesignPatternRettBorder)
        mShapes.Add(p)

        p = New D2DRectangle(ox, oy + H - OffsetBordi_Sopra_V, L, OffsetBordi_Sopra_V, pDesignPatternRettBorder)
        mShapes.Add(p)


        Dim dtext As D2DText

        Dim p_Font As New Font("Verdana", 16, FontStyle.Bold, GraphicsUnit.Point)
        Dim _Format As New StringFormat
        Dim p_FillBrush As New SolidBrush(Color.Black)
        Dim p_DesingPattern As New DesignPattern(Nothing, Nothing, Nothing, Pens.Black, Nothing, Nothing, Nothing, p_FillBrush)
        Dim p_Point As New D2DPoint(ox, oy, Nothing)

        _Format.Alignment = StringAlignment.Near
        _Format.LineAlignment = StringAlignment.Near
        ' The title text comes from the project resources and is anchored at the frame's top-left
        ' corner in bold Verdana 16 pt, aligned near on both axes so it grows right and down into
        ' the title strip.
        dtext = New D2DText(My.Resources.TITOLO_DELLA_STAMPA, p_Font, p_Point, _Format, p_DesingPattern)
        mShapes.Add(dtext)

        If p_Croce = True Then

            p = New D2DRectangle(ox + L / 2, oy, 0.01, H, pDesignPatternRettBorder)
            mShapes.Add(p)
            p = New D2DRectangle(ox, oy + H / 2, L, 0.01, pDesignPatternRettBorder)
            mShapes.Add(p)
        End If

        ' Captions and the table are added exactly as in Crea, so both layouts share the same text
        ' placement.
        DisegnaTesti(ox, oy, L, H)
        If DisegnaTabella = True And Not p_tabella Is Nothing Then
            CreaTabella(LTabella, HTabella)
        End If
    End Sub

    ''' <summary>
    ''' Places the six caption texts just outside the frame and the four quadrant titles inside it.
    ''' Each text is skipped when it is empty, except the bottom-right caption.
    ''' </summary>
    Private Sub DisegnaTesti(ByVal Ox As Single, ByVal Oy As Single, ByVal L As Single, ByVal H As Single)
        On Error Resume Next
        Dim d As D2DText
        Dim dpd As DesignPattern = New DesignPattern(Nothing, Nothing, Nothing, Pens.Black, Nothing, Nothing, Nothing, Brushes.Black)

        ' Widens the frame by 0.5 on every side before anchoring texts, matching the first extra
        ' rectangle drawn by Crea for E_DOPPIO and E_TRIPLO. With Ox=10 and L=100, anchors use
        ' Ox=9.5 and L=101.
        Dim SpessoreDopp As Single = 0.5
        Ox -= SpessoreDopp
        L += 2 * SpessoreDopp
        Oy -= SpessoreDopp
        H += 2 * SpessoreDopp

        ' A lone "-" means no caption. The stored field itself is cleared, so after drawing the
        ' property returns "" instead of "-".
        If p_TestoSinistra.Trim() = "-" Then
            p_TestoSinistra = ""
        End If
        If p_TestoCentro.Trim() = "-" Then
            p_TestoCentro = ""
        End If
        If p_TestoDestra.Trim() = "-" Then
            p_TestoDestra = ""
        End If
        If p_TestoSottoSinistra.Trim() = "-" Then
            p_TestoSottoSinistra = ""
        End If
        If p_TestoSottoCentro.Trim() = "-" Then
            p_TestoSottoCentro = ""
        End If

        If p_TestoSottoDestra.Trim() = "-" Then
            p_TestoSottoDestra = ""
        End If

        Dim p As D2DPoint
        Dim f As StringFormat

        'Sinistra
        p = New D2DPoint(Ox, Oy, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Near
        f.LineAlignment = StringAlignment.Far
        If p_TestoSinistra <> "" Then
            d = New D2DText(p_TestoSinistra, pFontSinistra, p, f, dpd)
            mShapes.Add(d)
        End If

        'Centro
        p = New D2DPoint(Ox + L / 2, Oy, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Center
        f.LineAlignment = StringAlignment.Far
        If p_TestoCentro <> "" Then
            d = New D2DText(p_TestoCentro, pFontCentro, p, f, dpd)
            mShapes.Add(d)
        End If
        'destra
        p = New D2DPoint(Ox + L, Oy, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Far
        f.LineAlignment = StringAlignment.Far
        If p_TestoDestra <> "" Then
            d = New D2DText(p_TestoDestra, pFontDestra, p, f, dpd)
            mShapes.Add(d)
        End If
        'sotto
        '----------------------

        'Sinistra
        p = New D2DPoint(Ox, Oy + H, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Near
        f.LineAlignment = StringAlignment.Near
        If p_TestoSottoSinistra <> "" Then
            d = New D2DText(p_TestoSottoSinistra, pFontSottoSinistra, p, f, dpd)
            mShapes.Add(d)
        End If

        'Centro
        p = New D2DPoint(Ox + L / 2, Oy + H, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Center
        f.LineAlignment = StringAlignment.Near
        If p_TestoSottoCentro <> "" Then
            d = New D2DText(p_TestoSottoCentro, pFontSottoCentro, p, f, dpd)
            mShapes.Add(d)
        End If

        'destra
        Dim testoSottoDx As String = p_TestoSottoDestra & " BRALEREX® EpiX 5"
        p = New D2DPoint(Ox + L, Oy + H, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Far
        f.LineAlignment = StringAlignment.Near
        If testoSottoDx <> "" Then
            d = New D2DText(testoSottoDx, pFontSottoDestra, p, f, dpd)
            mShapes.Add(d)
        End If

        'nome grafici
        'Altosx
        Dim F1 As Font = pFontSinistra
        ' Titles are centred at a quarter and three quarters of the width. The upper pair sits
        ' just inside the top edge and the lower pair just below the horizontal midline. With
        ' Ox=9.5 and L=101, the left titles are centred at x=34.75 and the right ones at x=85.25.
        p = New D2DPoint(Ox + L / 4, Oy + SpessoreDopp, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Center
        f.LineAlignment = StringAlignment.Near
        If p_nomeGraficoAltoSx <> "" Then
            d = New D2DText(" " & p_nomeGraficoAltoSx, F1, p, f, dpd)
            mShapes.Add(d)
        End If
        'Altodx
        p = New D2DPoint(Ox + 3 * L / 4, Oy + SpessoreDopp, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Center
        f.LineAlignment = StringAlignment.Near
        If p_nomeGraficoAltoDx <> "" Then
            d = New D2DText(" " & p_nomeGraficoAltoDx, F1, p, f, dpd)
            mShapes.Add(d)
        End If
        'bassosx
        p = New D2DPoint(Ox + L / 4, Oy + H / 2, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Center
        f.LineAlignment = StringAlignment.Near
        If p_nomeGraficoBassoSx <> "" Then
            d = New D2DText(" " & p_nomeGraficoBassoSx, F1, p, f, dpd)
            mShapes.Add(d)
        End If
        'basso dx
        p = New D2DPoint(Ox + 3 * L / 4, Oy + H / 2, dpd)
        f = New StringFormat
        f.Alignment = StringAlignment.Center
        f.LineAlignment = StringAlignment.Near
        If p_nomeGraficoBassoDx <> "" Then
            d = New D2DText(" " & p_nomeGraficoBassoDx, F1, p, f, dpd)
            mShapes.Add(d)
        End If

    End Sub

    ''' <summary>
    ''' Draws a white box Lx x Ly at (OxTabella, OyTabella) and writes every grid cell's text into
    ''' it. The cell positions are the grid's column widths and row heights scaled to fit the box.
    ''' </summary>
    Public Sub CreaTabella(ByVal Lx As Single, ByVal Ly As Single)
        On Error Resume Next
        Dim dr As D2DRectangle
        Dim dpd As DesignPattern
        Dim SpessoreLinea As Single = 1
        p_tabella = Tabella
        Dim p_ox As Single = p_OxTab
        Dim p_oy As Single = p_OyTab

        dpd = New DesignPattern(Nothing, Nothing, Nothing, Pens.Black, Nothing, Nothing, Nothing, Brushes.White)
        Dim _Pen As New Pen(Color.Black, SpessoreLinea)

        Dim dt As D2DText
        Dim FTab As Font = New Font("arial", 7, FontStyle.Regular, GraphicsUnit.Point)

        Dim pDesignPattern As New DesignPattern(New Pen(Color.Black, 1), New Pen(Color.Black, 1), New Pen(Color.Black, 1), Brushes.Black, Brushes.Black, Brushes.Black)

        dr = New D2DRectangle(p_ox, p_oy, Lx, Ly, dpd)
        mShapes.Add(dr)

        Dim x As Single = p_ox
        Dim y As Single = p_oy

        Dim DimCell As Single
        Dim DimRow As Single
        Dim Wtot As Single
        Dim Htot As Single
        Dim Altezza As Single

        ' Column and row loops start at 1, so the grid's index-0 column and row are neither
        ' measured nor drawn.
        For c As Integer = 1 To p_tabella.ColCount
            Wtot += p_tabella.ColWidths(c)
        Next
        For r As Integer = 1 To p_tabella.RowCount
            Htot += p_tabella.RowHeights(r)
        Next
        ' An empty or zero-sized grid stops here, before the scale factors would divide by zero.
        ' Only the empty white box remains.
        If Wtot = 0 Or Htot = 0 Then Exit Sub

        ' Scale factors from grid units to drawing units. With Lx=200 and column widths 50, 50 and
        ' 100, Wtot=200 and DimCell=1.
        DimCell = Lx / Wtot
        DimRow = Ly / Htot

        For r As Integer = 1 To p_tabella.RowCount

            x = p_ox
            ' y advances by the whole scaled row height before drawing, so each row's texts are
            ' vertically centred on the row's lower edge, measured from OyTabella.
            y += p_tabella.RowHeights(r) * DimRow

            For col As Integer = 1 To p_tabella.ColCount

                ' Advancing by half a column width, drawing, then advancing by the other half puts
                ' each anchor at a column centre. With the widths above, the anchors are ox+25,
                ' ox+75 and ox+150.
                x += p_tabella.ColWidths(col) * DimCell / 2

                Dim f As New StringFormat
                ' Copies the grid column's horizontal alignment onto the anchor. Any alignment not
                ' listed keeps StringFormat's default of Near.
                Select Case p_tabella.ColStyles(col).HorizontalAlignment
                    Case GridHorizontalAlignment.Center
                        f.Alignment = StringAlignment.Center
                    Case GridHorizontalAlignment.Left
                        f.Alignment = StringAlignment.Near
                    Case GridHorizontalAlignment.Right
                        f.Alignment = StringAlignment.Far
                End Select

                f.LineAlignment = StringAlignment.Center
                ' Cell text is drawn in 7 pt Arial regardless of the grid's own cell fonts.
                dt = New D2DText(p_tabella(r, col).Text, FTab, New D2DPoint(x, y, dpd), f, pDesignPattern)
                mShapes.Add(dt)

                x += p_tabella.ColWidths(col) * DimCell / 2

            Next
            Altezza += p_tabella.RowHeights(r) * DimRow
        Next

    End Sub

End Class
End Namespace
