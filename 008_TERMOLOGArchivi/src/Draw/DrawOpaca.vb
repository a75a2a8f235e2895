' Draws a cross-section of an Opaca layer stack onto a GDI+ Graphics, with one band for each entry
' of Materiali sized by its Spessore. DisegnaPerStampa, DisegnaFEM and the Rectangle overload of
' Disegna work out an origin and a scale from a target rectangle, store the scale in ScalaPlot and
' call the coordinate overload of Disegna, which does all the painting. inVerticale chooses
' between side-by-side and stacked layers, and the core method repeats fills, break marks, arrow
' and legend for both layouts. Layers whose TipoFill is 8 get procedural textures from Filler,
' kept inside their rectangle by Clippax and Clippay. A draw reads the display properties and
' writes BoxDisegno, ListOfX or ListOfY, and ScalaPlot.
Imports System.Math
Imports LOGICAL.ArchivioBase.clUtility_ADO.clAdoEsitoModifiche.E_TIPO_MOD
Imports LOGICAL.Strumenti.Drawing
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace Draw
''' <summary>
''' Adds display-only state to Opaca. The layer data comes from the base class (Materiali, Spessore,
''' Tipo, Nome, U), and every drawing method reads it at call time. None of these properties are
''' reset between draws, so a flag set for one drawing stays in force for the next.
''' </summary>
Public Class DrawOpaca
    Inherits Elementi.Opaca

    Const RAPPORTO As Double = 1.75

    ''' <summary>
    ''' Colore is used as the layer fill only when OverRideColor is set. A Ghost draw also
    ''' overwrites it with white, so this black default can be lost after the first ghosted draw.
    ''' </summary>
    Sub New()
        Colore = Color.Black
    End Sub
    ''' <summary>
    ''' Passes the project and folder straight to the Opaca constructor before applying the same
    ''' black default as the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal _progettoCorrente As clProgetto, ByVal folder As String)
        MyBase.New(_progettoCorrente, folder)
        Colore = Color.Black
    End Sub

    ''' <summary>
    ''' Copies another Opaca by serialising it with ToXML and loading the result with FromXML.
    ''' Unlike the other constructors, this one does not set Colore. Under On Error Resume Next, any
    ''' exception raised while serialising or loading is swallowed, and the constructor still
    ''' returns an instance. A Nothing argument leaves the instance as default-constructed.
    ''' </summary>
    Public Sub New(ByVal _opaca As Opaca)
        On Error Resume Next
        If _opaca Is Nothing Then Exit Sub
        FromXML(_opaca.ToXML)
    End Sub

    ' proprieta' extender
    Public Property EsternoInterno As Boolean
    ''' <summary>
    ''' When set, the core Disegna adds a translucent gradient arrow across the section. It is grey
    ''' under Ghost and red otherwise.
    ''' </summary>
    Public Property DrawFreccia As Boolean
    ''' <summary>
    ''' Paints layers white with silver outlines and grey pens, and gives the arrow grey tones. The
    ''' core Disegna also turns this on whenever EvidenzaStratoNumero is nonzero, and leaves it on
    ''' after the call.
    ''' </summary>
    Public Property Ghost As Boolean
    ''' <summary>
    ''' Draws one text label per layer of nonzero thickness beside the section, each joined to its
    ''' layer by a leader line drawn with a diamond start cap.
    ''' </summary>
    Public Property Legenda As Boolean
    ''' <summary>
    ''' Prefixes each legend label with a letter and " - ". Letters count only layers of nonzero
    ''' thickness, so they line up with the letters written by NumeraStrati.
    ''' </summary>
    Public Property LegendaConLettere As Boolean
    ''' <summary>
    ''' Enables the extra pass in the side-by-side layout: dashed red lines beside Distanziatore
    ''' layers and framed boxes on aria_intercapedine layers. The stacked layout ignores it.
    ''' </summary>
    Public Property Distanziatore As Boolean
    ''' <summary>
    ''' Skips the fill of every layer except the one chosen by EvidenzaStratoNumero. The boundary
    ''' lines, letters and list entries are still produced.
    ''' </summary>
    Public Property NoFill As Boolean
    ''' <summary>
    ''' Written by the core Disegna: the rectangle of the whole section after the Dx/dy offsets,
    ''' with width and height swapped between the two layouts.
    ''' </summary>
    Public Property BoxDisegno As Rectangle
    ''' <summary>
    ''' Written by the three rectangle-based entry points before they call the core. The ScalaAgg
    ''' multiplier is applied later, inside the core, so this value does not include it.
    ''' </summary>
    Public Property ScalaPlot As Single
    Public Property Colore As Color
    Public Property OverRideColor As Boolean
    ''' <summary>
    ''' Dx and dy are added to the origin inside the core Disegna, so they shift drawings made
    ''' through every entry point.
    ''' </summary>
    Public Property Dx As Single
    Public Property dy As Single
    ''' <summary>
    ''' Multiplies the scale inside the core Disegna. Zero, the default, means no change rather than
    ''' a zero scale.
    ''' </summary>
    Public Property ScalaAgg As Single
    ''' <summary>
    ''' Cleared at the start of every core draw. In the side-by-side layout it receives the left
    ''' edge of each layer followed by the right edge of the section, so it holds Materiali.Count +
    ''' 1 values.
    ''' </summary>
    Public Property ListOfX As New List(Of Single)
    ''' <summary>
    ''' Cleared at the start of every core draw and filled only by the stacked layout: one y for
    ''' each layer, then a closing value. The closing value is the bottom edge in top-down order and
    ''' a repeat of the last layer's top in bottom-up order.
    ''' </summary>
    Public Property ListOfY As New List(Of Single)
    ''' <summary>
    ''' A 1-based layer index. Zero disables it. The chosen layer is filled RoyalBlue even under
    ''' NoFill, and any nonzero value forces Ghost on.
    ''' </summary>
    Public Property EvidenzaStratoNumero As Integer
    ''' <summary>
    ''' A 1-based layer index whose band gets a 120-alpha black overlay and its Nome written on it.
    ''' Zero never matches, because the layer counter starts at 1.
    ''' </summary>
    Public Property RettangoloSuStratoNumero As Integer
    Public Property NumeraStrati As Boolean
    Public Property Titolo As Boolean
    ''' <summary>
    ''' Applied by the Rectangle overload of Disegna and by DisegnaFEM. DisegnaPerStampa forces None
    ''' regardless of this value.
    ''' </summary>
    Public Property smoothingMode As Drawing2D.SmoothingMode = Drawing2D.SmoothingMode.None

    ''' <summary>
    ''' Fits the section into r for printing. In the side-by-side layout the thickness takes 20% of
    ''' r.Width. In the stacked layout it takes 45% of r.Height, and the length is PercScala of
    ''' r.Width. Example, stacked: r is 1000×800 and Spessore is 300, so scala is 0.45·800/300 =
    ''' 1.2, the thickness is 360 px, oy is 400 − 180 = 220 (270 with SpostaDx), xw is 600 and ox is
    ''' 200.
    ''' </summary>
    Public Sub DisegnaPerStampa(ByVal contesto As Graphics, ByVal r As Rectangle, Optional ByVal PercScala As Single = 0.6, Optional ByVal SpostaDx As Boolean = False, Optional ByVal Ricentra As Boolean = False)

        ' Errors here, and errors raised inside the core Disegna (for example indexing an empty
        ' Materiali), are caught by this handler, and execution resumes at the next statement.
        On Error Resume Next
        ' An empty Tipo returns before ScalaPlot is touched, so a previous value survives.
        If Tipo = "" Then Exit Sub
        Dim ox As Single, oy As Single, scala As Single, xw As Single, yh As Single

        ' calcolo scala e origine
        If inVerticale() Then
            ' SpostaDx moves the section 150 px to the left in this layout. In the other layout it
            ' moves it 50 px down.
            scala = 0.2 * r.Width / Spessore
            ox = r.Width / 2 + IIf(SpostaDx, -150, 0) - Spessore * scala / 2
            ' xw is the drawn length along the layers, not a scale. It is passed as the ScalaY
            ' argument of the core, and its centre sits in the middle of r.
            xw = r.Height * PercScala
            oy = r.Height / 2 - xw / 2
        Else
            scala = 0.45 * r.Height / Spessore

            oy = r.Height / 2 + IIf(SpostaDx, 50, 0) - Spessore * scala / 2
            xw = r.Width * PercScala
            ox = r.Width / 2 - xw / 2
        End If
        ' The origin is computed from r's size only, relative to r's own corner. Ricentra adds
        ' r.Left so the drawing follows an r that is not at x = 0. The vertical position never
        ' gets r.Top.
        If Ricentra Then ox += r.Left
        Me.ScalaPlot = scala
        contesto.SmoothingMode = Drawing2D.SmoothingMode.None
        Me.Disegna(contesto, ox, oy, scala, xw)
    End Sub

    ''' <summary>
    ''' Does the same as DisegnaPerStampa, except that in the side-by-side layout the thickness
    ''' takes 45% of r.Width and SpostaDx shifts right by 100 px, and the stacked layout ignores
    ''' SpostaDx. Example, side by side: r.Width is 800 and Spessore is 400, so scala is 0.9, the
    ''' thickness is 360 px and ox is 400 − 180 = 220 (320 with SpostaDx).
    ''' </summary>
    Public Sub Disegna(ByVal contesto As Graphics, ByVal r As Rectangle, Optional ByVal PercScala As Single = 0.6, Optional ByVal SpostaDx As Boolean = False, Optional ByVal Ricentra As Boolean = False)

        On Error Resume Next
        If Tipo = "" Then Exit Sub
        Dim ox As Single, oy As Single, scala As Single, xw As Single, yh As Single

        ' calcolo scala e origine
        If inVerticale() Then
            scala = 0.45 * r.Width / Spessore
            ox = r.Width / 2 + IIf(SpostaDx, 100, 0) - Spessore * scala / 2
            xw = r.Height * PercScala
            oy = r.Height / 2 - xw / 2
            Dim scalaAttuale As Boolean = True
        Else
            scala = 0.45 * r.Height / Spessore
            oy = r.Height / 2 - Spessore * scala / 2
            xw = r.Width * PercScala
            ox = r.Width / 2 - xw / 2
        End If
        If Ricentra Then ox += r.Left
        Me.ScalaPlot = scala
        contesto.SmoothingMode = Me.smoothingMode
        Me.Disegna(contesto, ox, oy, scala, xw)
    End Sub

    ''' <summary>
    ''' Decides the layout used by every drawing method. The result is True when isVerticale is set,
    ''' or when isInclinata is set and Tipo matches neither TIPO_FRM_DB_PARETE nor
    ''' TIPO_FRM_DB_COPERTURA, compared case-insensitively. True means the layers run left to right.
    ''' </summary>
    Private Function inVerticale() As Boolean
        Dim isVerticaleOut As Boolean = isVerticale OrElse (isInclinata And Not (Tipo.ToLower = TIPO_FRM_DB_PARETE.ToLower Or Tipo.ToLower = TIPO_FRM_DB_COPERTURA.ToLower))
        Return isVerticaleOut
    End Function

    ''' <summary>
    ''' Same fitting as Disegna, but with fixed proportions and no shifting or recentring. Side by
    ''' side, the length takes the full r.Height. Stacked, the thickness takes 65% of r.Height and
    ''' the length 80% of r.Width.
    ''' </summary>
    Public Sub DisegnaFEM(ByVal contesto As Graphics, ByVal r As Rectangle)

        On Error Resume Next
        If Tipo = "" Then Exit Sub
        Dim ox As Single, oy As Single, scala As Single, xw As Single, yh As Single
        ' calcolo scala e origine
        If inVerticale() Then
            scala = 0.45 * r.Width / Spessore
            ox = r.Width / 2 - Spessore * scala / 2
            xw = r.Height
            oy = r.Height / 2 - xw / 2
        Else
            scala = 0.65 * r.Height / Spessore
            oy = r.Height / 2 - Spessore * scala / 2
            xw = r.Width * 0.8
            ox = r.Width / 2 - xw / 2
        End If
        Me.ScalaPlot = scala
        contesto.SmoothingMode = Me.smoothingMode
        Me.Disegna(contesto, ox, oy, scala, xw)

    End Sub

    ''' <summary>
    ''' Core painter. (Ox0, Oy0) is the top-left corner of the section, Scala converts Spessore
    ''' units to pixels, and ScalaY is the pixel length along the layers, used as the height side by
    ''' side and as the width when stacked. The method has no error handler of its own, so
    ''' exceptions pass to its caller.
    ''' </summary>
    Public Sub Disegna(ByVal Contesto As Graphics, ByVal Ox0 As Single, ByVal Oy0 As Single, ByVal Scala As Single, ByVal ScalaY As Single)
        ' A zero Spessore makes the wrappers divide by zero, and Single division then gives
        ' Infinity. That case is rejected here before anything is drawn.
        If Single.IsInfinity(Scala) Then Exit Sub
        ' fmt is used only by the legend. Labels that do not fit before the right edge of the
        ' visible clip are cut with an ellipsis and centred vertically in their box.
        Dim fmt As New StringFormat
        fmt.Trimming = StringTrimming.EllipsisCharacter
        fmt.LineAlignment = StringAlignment.Center
        Dim fontTesto As Font
        If Materiali.Count < 10 Then
            fontTesto = New Font("Arial", 8, FontStyle.Regular)
        Else
            fontTesto = New Font("Arial", 8, FontStyle.Regular)
        End If
        ' The offsets and ScalaAgg are applied here, after the wrappers have already recorded
        ' ScalaPlot, so BoxDisegno includes them and ScalaPlot does not.
        Ox0 += Dx
        Oy0 += dy
        If ScalaAgg <> 0 Then Scala *= ScalaAgg

        ' funzione per il disegno vera e propria,
        ' passare un oggetto Form e le coordinate del punto in cui iniziare a disegnare
        ' scala: scala orizzontale, in mm per il plot

        Dim x As Single, y As Single, XX1 As Single, YY1 As Single, xx2 As Single, yy2 As Single
        Dim r As Rectangle
        Dim p1(6) As Point, p2(8) As Point

        Dim i As Integer
        Dim numMateriale As Integer

        ' colori materiali
        Dim bk As New System.Drawing.SolidBrush(Drawing.Color.Azure)
        Dim PenStratiDotted As New System.Drawing.Pen(Drawing.Color.DarkGray, 1)
        Dim PenStratiFULL As New System.Drawing.Pen(Drawing.Color.Black, 1)
        Dim PenCalcolo As New System.Drawing.Pen(Drawing.Color.Black, 1)
        Dim numStrati As Integer = Materiali.Count
        Dim sDx As Single, sDy As Single
        Dim altPieno As Single

        Dim smooth As Single

        ' The zigzag size of the break marks follows the drawn thickness. Example: a thickness of
        ' 250 px gives sDx = 10 and sDy ≈ 11.4.
        sDx = Spessore * Scala / 25
        sDy = Spessore * Scala / 22
        smooth = 5
        ' The share of the available span over which legend labels are spread: 0.7 below six
        ' layers, otherwise 0.9. It is based on the full Materiali count, taken before the two end
        ' adjustments that follow.
        Dim fattoreScala As Single = IIf(numStrati < 6, 0.7, 0.9)

        Dim PenTracciato As New Pen(Color.FromArgb(64, 64, 64), 1)
        PenTracciato.StartCap = Drawing2D.LineCap.DiamondAnchor

        ' se ho un isolante all'esterno disegno il paramento in bianco 
        If Materiali(0).Tipo = 0 Then numStrati -= 1
        If Materiali(Materiali.Count - 1).Tipo = 0 Then numStrati -= 1

        If Me.Ghost Then
            PenStratiDotted.Color = Drawing.Color.Gray
            PenCalcolo.Color = Drawing.Color.Gray
        End If

        x = Ox0
        y = Oy0
        XX1 = x
        YY1 = y
        ' The lists are rebuilt on each call, so after a draw they describe only that draw's
        ' layout.
        Me.ListOfX.Clear()
        Me.ListOfY.Clear()
        ' EvidenzaStratoNumero is an Integer used as a Boolean: any nonzero value counts as True,
        ' so Ghost is set and stays set for later draws.
        If Me.EvidenzaStratoNumero Then Me.Ghost = True



        ' calcolo del tracciato orizzontale
        If inVerticale() Then
            ' Side-by-side layout: xx2 is the total thickness in pixels and yy2 is the length
            ' along the layers.
            xx2 = Spessore * Scala
            yy2 = ScalaY
            Me.BoxDisegno = New Rectangle(Ox0, Oy0, xx2, yy2)
            r = New Rectangle(x - 0, y, 0, yy2)
            If Materiali(0).Tipo = 0 Then Contesto.FillRectangle(bk, r)
            r.Offset(xx2 + 0, 0)
            If Materiali(Materiali.Count - 1).Tipo = 0 Then Contesto.FillRectangle(bk, r)

            XX1 = x
            YY1 = y



            ' i is the 1-based layer counter compared against EvidenzaStratoNumero and
            ' RettangoloSuStratoNumero.
            For Each m As Materiale In Materiali
                i += 1
                ' se ho una anima d'aria nn disegno
                If Not Me.NoFill Or (Me.EvidenzaStratoNumero And i = Me.EvidenzaStratoNumero) Then
                    Dim coloreFill As Color = Drawing.Color.White
                    ' ColoreFill holds a packed ARGB Integer. The next line forces alpha to 255,
                    ' so any transparency stored with the material is ignored.
                    coloreFill = Drawing.Color.FromArgb(m.ColoreFill)
                    coloreFill = Drawing.Color.FromArgb(255, coloreFill.R, coloreFill.G, coloreFill.B)

                    ' override per Ghost
                    If Me.Ghost Then coloreFill = Drawing.Color.White : Me.Colore = coloreFill
                    If Me.OverRideColor Then coloreFill = Me.Colore
                    If Me.EvidenzaStratoNumero And i = Me.EvidenzaStratoNumero Then coloreFill = Drawing.Color.RoyalBlue

                    ' override per linea contorno
                    Dim colorelinea As Color = Drawing.Color.FromArgb(m.ColoreLinea)
                    If Me.OverRideColor Or Me.Ghost Then colorelinea = Drawing.Color.Silver
                    ' A zero-thickness layer does not update r, but it still reaches Filler with
                    ' zero width when its TipoFill is 8.
                    If m.Spessore > 0 Then r = New Rectangle(x, y, m.Spessore * Scala, yy2)
                    If m.TipoFill = 8 Then
                        Me.Filler(Contesto, m.Simbolo, colorelinea, x, y, m.Spessore * Scala, yy2, coloreFill)
                    Else
                        If m.Spessore > 0 Then
                            ' −1 marks "no hatch". Code 0 paints a solid fill and leaves the
                            ' sentinel in place. Any code without a case, 1 for example, paints
                            ' nothing, so the area behind shows through.
                            Dim hs As System.Drawing.Drawing2D.HatchStyle = -1
                            Select Case m.TipoFill
                                Case 0 ' Piena senza tratteggio
                                    Dim bb As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(coloreFill)
                                    Contesto.FillRectangle(bb, r)
                                Case 2 ' Orizzontale
                                    hs = Drawing2D.HatchStyle.Horizontal
                                Case 3 ' Verticale
                                    hs = Drawing2D.HatchStyle.Vertical
                                Case 4 ' Diagonale ascendente
                                    hs = Drawing2D.HatchStyle.ForwardDiagonal
                                Case 5 ' Diagonale discendente
                                    hs = Drawing2D.HatchStyle.BackwardDiagonal
                                Case 6 ' Diagonale incrociata
                                    hs = Drawing2D.HatchStyle.SmallGrid
                                Case 7 ' Tratteggiata incrociata
                                    hs = Drawing2D.HatchStyle.Cross
                                Case 9 ' Puntinata
                                    hs = Drawing2D.HatchStyle.Percent30
                                Case 10 ' Orizzontali
                                    hs = Drawing2D.HatchStyle.Horizontal
                                Case 11 ' grigliato a trama
                                    hs = Drawing2D.HatchStyle.Weave
                            End Select

                            If hs <> -1 Then
                                ' The material's line colour draws the hatch strokes and the fill
                                ' colour forms the hatch background.
                                Dim hb As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(hs, colorelinea, coloreFill)
                                Contesto.FillRectangle(hb, r)
                            End If
                        End If
                    End If

                    ' The overlay covers the whole layer, and its Nome is written just below the
                    ' section at y + yy2.
                    If Me.RettangoloSuStratoNumero = i Then
                        r = New Rectangle(x, y, m.Spessore * Scala, yy2)
                        Contesto.FillRectangle(New SolidBrush(Color.FromArgb(120, 0, 0, 0)), r)
                        Contesto.DrawString(m.Nome, fontTesto, Drawing.Brushes.Black, x, y + yy2)
                    End If

                End If
                ' A boundary line is drawn at the left edge of every layer, including skipped and
                ' zero-thickness ones, and on top of the fill just painted.
                Contesto.DrawLine(PenCalcolo, x, y, x, y + yy2)

                ' numMateriale advances only for layers of nonzero thickness, so the first such
                ' layer gets A, the next B, and so on, centred under each band.
                If Me.NumeraStrati And Not m.Spessore = 0 Then
                    Dim s As New Drawing.StringFormat
                    s.Alignment = Drawing.StringAlignment.Center
                    Contesto.DrawString(Chr(Asc("A"c) + numMateriale), New Font("Arial", 8), Drawing.Brushes.Black, x + m.Spessore * Scala / 2, y + yy2, s)
                    numMateriale += 1
                End If
                ' Each layer's left edge is stored before x moves on. The right edge of the
                ' section is added after the loop.
                ListOfX.Add(x)
                x += m.Spessore * Scala

            Next
            ' Break marks across the top and bottom ends, inset by h = 4 px. The nine points form
            ' a horizontal line with a small S-shaped notch in the middle, and points 0 and 8 turn
            ' up by 2·sDy. Example: XX1 = 100 and xx2 = 250 give sDx = 10, so the mark spans x =
            ' 90 to 360, overlapping the sides by sDx.
            Dim h As Single = 4
            y += h
            p2(0) = New Point(XX1 - sDx, y - sDy * 2)
            p2(1) = New Point(XX1 - sDx, y)
            p2(2) = New Point(XX1 + xx2 / 2 - sDx, y)
            p2(3) = New Point(XX1 + xx2 / 2 - sDx / 2, y - sDy)
            p2(4) = New Point(XX1 + xx2 / 2, y)
            p2(5) = New Point(XX1 + xx2 / 2 + sDx / 2, y + sDy)
            p2(6) = New Point(XX1 + xx2 / 2 + sDx, y)
            p2(7) = New Point(XX1 + xx2 + sDx, y)
            p2(8) = New Point(XX1 + xx2 + sDx, y - sDy * 2)

            ' The white polygon erases the section end. Only segments 1 to 7 are then stroked, so
            ' the short vertical legs at points 0 and 8 stay invisible.
            Contesto.FillPolygon(Drawing.Brushes.White, p2)
            For k As Integer = 1 To 6
                Contesto.DrawLine(PenStratiDotted, p2(k), p2(k + 1))
            Next
            ' The top mark is moved down by yy2 − 2h to the bottom end. Points 0 and 8 are then
            ' rebuilt pointing downward, so the white fill covers the area below the line instead
            ' of the section.
            For k As Integer = 0 To 8
                p2(k) = New Point(p2(k).X, p2(k).Y + yy2 - h * 2)
            Next
            p2(0) = New Point(XX1 - sDx, y + yy2 - h * 2 + sDy * 2)
            p2(8) = New Point(XX1 + xx2 + sDx, y + yy2 - h * 2 + sDy * 2)

            Contesto.FillPolygon(Drawing.Brushes.White, p2)
            For k As Integer = 1 To 6
                Contesto.DrawLine(PenStratiDotted, p2(k), p2(k + 1))
            Next
            ' The outer left and right edges are redrawn solid, only between the two break lines,
            ' because the white polygons painted over the ends of the lines drawn earlier.
            Contesto.DrawLine(PenStratiFULL, XX1, y, XX1, y + yy2 - h * 2)
            Contesto.DrawLine(PenStratiFULL, XX1 + xx2, y, XX1 + xx2, y + yy2 - h * 2)

            y -= h
            ListOfX.Add(x)
            ' eventuali distanziatori
            If Me.Distanziatore Then
                Dim s As Single = 8
                x = XX1
                i = 0
                For Each m As Materiale In Materiali
                    i += 1
                    ' se ho una anima d'aria nn disegno
                    If Not Me.NoFill Or (Me.EvidenzaStratoNumero And i = Me.EvidenzaStratoNumero) Then
                        If m.Spessore > 0 Then

                            ' Red dashed 2 px lines are drawn 2 px outside a Distanziatore layer:
                            ' on its right side when EpsilonEsterno is strictly between 0 and 0.4,
                            ' on its left side when EpsilonInterno is.
                            If m.Tipo = EnumMaterialeTipo.Distanziatore Then
                                Dim Penr As New Pen(Drawing.Color.Red, 2)
                                Penr.DashStyle = Drawing2D.DashStyle.Custom
                                Penr.DashPattern = New Single() {4, 4}
                                If m.EpsilonEsterno < 0.4 And m.EpsilonEsterno > 0 Then Contesto.DrawLine(Penr, x + m.Spessore * Scala + 2, y, x + m.Spessore * Scala + 2, y + yy2)
                                If m.EpsilonInterno < 0.4 And m.EpsilonInterno > 0 Then Contesto.DrawLine(Penr, x - 2, y, x - 2, y + yy2)
                            End If
                        End If
                    End If
                    x += m.Spessore * Scala
                Next

                ' ListOfX has one more entry than Materiali, so index i is both the layer and its
                ' left edge, and i + 1 is its right edge. Example: edges 100 and 160 give an outer
                ' box from x = 101 with width 58 and height 40 at the bottom, and a white inner
                ' box inset by 8 px (width 42).
                Dim ofss As Single = 8
                For i = 0 To ListOfX.Count - 2
                    If Materiali(i).Tipo = EnumMaterialeTipo.aria_intercapedine Then
                        Dim xl As Single = ListOfX(i) + 1
                        Dim wl As Single = ListOfX(i + 1) - xl - 1
                        Contesto.FillRectangle(Brushes.Silver, xl, y + yy2 - 40, wl, 40)
                        Contesto.FillRectangle(Brushes.White, xl + ofss, y + yy2 - 40 + ofss, wl - ofss * 2, 40 - ofss * 2)
                        Contesto.DrawRectangle(Pens.Gray, xl, y + yy2 - 40, wl, 40)
                        Contesto.DrawRectangle(Pens.Gray, xl + ofss, y + yy2 - 40 + ofss, wl - ofss * 2, 40 - ofss * 2)
                    End If
                Next
            End If

            ' freccia di trasmissione 
            If Me.DrawFreccia Then
                Dim hl As Single = 20
                Dim xw As Single = xx2 + hl * 2
                Dim j As Single = hl * 2
                Dim yhh As Single = yy2 * 0.75
                Dim Ky As Single = hl * 2
                x = XX1 - hl
                y = YY1 + yy2 / 2
                p1(0) = New Point(x, y + yhh / 2)
                p1(1) = New Point(x + xw, y + yhh / 2)
                p1(2) = New Point(x + xw, y + yhh / 2 + Ky)
                p1(3) = New Point(x + xw + j, y)
                p1(4) = New Point(x + xw, y - yhh / 2 - Ky)
                p1(5) = New Point(x + xw, y - yhh / 2)
                p1(6) = New Point(x, y - yhh / 2)
                Dim c1 As Color
                If Me.Ghost Then
                    c1 = Drawing.Color.FromArgb(60, 128, 128, 128)
                Else
                    c1 = Drawing.Color.FromArgb(128, 255, 0, 0)
                End If
                Dim c2 As Color
                If Me.Ghost Then
                    c2 = Drawing.Color.FromArgb(60, 192, 192, 192)
                Else
                    c2 = Drawing.Color.FromArgb(20, 255, 0, 0)
                End If
                ' The gradient runs from the arrow tail to its tip, so opacity fades from c1 to c2
                ' along the direction of the arrow.
                Dim pbb As New Drawing2D.LinearGradientBrush(New Point(x, y), p1(3), c1, c2)
                Contesto.FillPolygon(pbb, p1)
                Dim pb As New Pen(c1, 2)
            End If


            ' 2019 - legenda al lato del disegno
            ' calcolo le altezze in base al numero di strati
            If Me.Legenda Then
                Dim xSerie As Single = Ox0
                Dim ySerie As Single = Oy0
                Dim xLineaIniziale As Single = XX1
                Dim xTesto As Single = xLineaIniziale
                Dim xTestoFine As Single
                Dim xSpazioFine As Single
                Dim altTesto As Single
                Dim xCont As Integer = 0
                Dim Space As Integer
                ' Space is an Integer, so the spacing is rounded. Example: yy2 = 408 with four
                ' counted layers gives 0.7·400/3 ≈ 93 px, and the first label sits at Oy0 +
                ' 408·0.3/2 ≈ Oy0 + 61.
                If numStrati > 1 Then Space = fattoreScala * (yy2 - h * 2) / (numStrati - 1)
                Dim xSpace As Single = xx2 * (1 - fattoreScala) / (numStrati - 1)

                ' With a single counted layer, the one label is centred on the length instead of
                ' starting inside the spread band.
                Dim yyy As Single = IIf(numStrati > 1, Oy0 + yy2 * (1 - fattoreScala) / 2, Oy0 + yy2 / 2)
                xTesto = Ox0 + Spessore * 1.05 * Scala

                i = 0
                For Each mat As Materiale In Materiali
                    ' Zero-thickness layers get no label and no letter, but they still add nothing
                    ' to the leader's x position, so later leaders stay aligned with their bands.
                    If mat.Spessore > 0 Then
                        Dim stringaText As String
                        If Me.LegendaConLettere Then
                            stringaText = String.Format("{0} - {1}", Chr(Asc("A"c) + xCont), (mat.Nome).Trim)
                            xCont += 1
                        Else
                            stringaText = (mat.Nome).Trim
                        End If

                        Dim size As SizeF = Contesto.MeasureString(stringaText, fontTesto)
                        ' The label box starts 5 px (smooth) after the leader end and reaches the
                        ' right edge of the visible clip, which is where fmt trims with an
                        ' ellipsis.
                        Dim r1 As New Rectangle(xTesto + smooth, yyy - size.Height / 2, Contesto.VisibleClipBounds.Width - xTesto, size.Height)
                        Contesto.DrawString(stringaText, fontTesto, Drawing.Brushes.Black, r1, fmt)

                        ' The leader x is moved half the layer thickness before drawing and half
                        ' after, so it starts at the centre of the current layer and ends the step
                        ' at that layer's right edge.
                        xLineaIniziale += mat.Spessore * Scala / 2
                        Contesto.DrawLine(PenTracciato, xLineaIniziale, yyy, xTesto, yyy)
                        xLineaIniziale += mat.Spessore * Scala / 2
                        yyy += Space
                    End If
                Next


            End If

        Else
            ' Stacked layout. This local hides the inherited isVerticale and is True for
            ' TIPO_FRM_DB_PARETE, TIPO_FRM_DB_COPERTURA or TIPO_FRM_DB_SOFFITTO. When True, the
            ' first material is drawn at the bottom; otherwise it is drawn at the top.
            Dim isVerticale As Boolean = Me.Tipo.ToLower = TIPO_FRM_DB_PARETE.ToLower Or Me.Tipo.ToLower = TIPO_FRM_DB_COPERTURA.ToLower Or Me.Tipo.ToLower = TIPO_FRM_DB_SOFFITTO.ToLower

            ' yy2 is now the drawn thickness and xx2 the length, the reverse of the side-by-side
            ' branch.
            yy2 = Spessore * Scala
            xx2 = ScalaY
            Me.BoxDisegno = New Rectangle(Ox0, Oy0, xx2, yy2)
            r = New Rectangle(x, y - 0, xx2, 0)
            If Materiali(0).Tipo = 0 Then Contesto.FillRectangle(bk, r)
            r.Offset(0, yy2 + 0)
            If Materiali(Materiali.Count - 1).Tipo = 0 Then Contesto.FillRectangle(bk, r)

            XX1 = x
            YY1 = y

            ' For bottom-up order, y starts at the bottom and each layer moves up by its own
            ' thickness before drawing, so each band spans from y to y + thickness. Example:
            ' layers of 100 px and 50 px from Oy0 = 0 occupy 50–150 and then 0–50.
            If isVerticale Then y += Spessore * Scala
            For Each m As Materiale In Materiali
                If isVerticale Then y -= m.Spessore * Scala
                i += 1
                ' se ho una anima d'aria nn disegno
                If Not Me.NoFill Or (Me.EvidenzaStratoNumero And i = Me.EvidenzaStratoNumero) Then
                    Dim coloreFill As Color = Drawing.Color.White
                    coloreFill = Drawing.Color.FromArgb(m.ColoreFill)
                    coloreFill = Drawing.Color.FromArgb(255, coloreFill.R, coloreFill.G, coloreFill.B)

                    ' override per Ghost
                    If Me.Ghost Then coloreFill = Drawing.Color.White : Me.Colore = coloreFill
                    If Me.OverRideColor Then coloreFill = Me.Colore

                    ' override per linea contorno
                    Dim colorelinea As Color = Drawing.Color.FromArgb(m.ColoreLinea)
                    If Me.OverRideColor Or Me.Ghost Then colorelinea = Drawing.Color.Silver

                    ' Unlike the side-by-side branch, the highlight colour is chosen after the
                    ' outline override, but the fill precedence is the same.
                    If Me.EvidenzaStratoNumero And i = Me.EvidenzaStratoNumero Then coloreFill = Drawing.Color.RoyalBlue
                    If m.TipoFill = 8 Then
                        ' Textured layers span the whole length xx2 and their own thickness.
                        Me.Filler(Contesto, m.Simbolo, colorelinea, x, y, xx2, m.Spessore * Scala, coloreFill)
                    Else
                        If m.Spessore > 0 Then
                            r = New Rectangle(x, y, xx2, m.Spessore * Scala)
                            Dim hs As System.Drawing.Drawing2D.HatchStyle = -1
                            Select Case m.TipoFill
                                Case 0 ' Piena senza tratteggio
                                    Dim bb As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(coloreFill)
                                    Contesto.FillRectangle(bb, r)
                                Case 2 ' Orizzontale
                                    hs = Drawing2D.HatchStyle.Horizontal
                                Case 3 ' Verticale
                                    hs = Drawing2D.HatchStyle.Vertical
                                Case 4 ' Diagonale ascendente
                                    hs = Drawing2D.HatchStyle.ForwardDiagonal
                                Case 5 ' Diagonale discendente
                                    hs = Drawing2D.HatchStyle.BackwardDiagonal
                                Case 6 ' Diagonale incrociata
                                    hs = Drawing2D.HatchStyle.SmallGrid
                                Case 7 ' Tratteggiata incrociata
                                    hs = Drawing2D.HatchStyle.Cross
                                Case 9 ' Puntinata
                                    hs = Drawing2D.HatchStyle.Percent30
                                Case 10 ' Orizzontali
                                    hs = Drawing2D.HatchStyle.Horizontal
                                Case 11 ' grigliato a trama
                                    hs = Drawing2D.HatchStyle.Weave
                            End Select
                            If hs <> -1 Then
                                Dim hb As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(hs, colorelinea, coloreFill)
                                Contesto.FillRectangle(hb, r)
                            End If
                        End If
                    End If
                    ' In this layout the Nome of the overlaid layer is written in white at the
                    ' top-left corner of its band.
                    If Me.RettangoloSuStratoNumero = i Then
                        r = New Rectangle(x, y, xx2, m.Spessore * Scala)
                        Contesto.FillRectangle(New SolidBrush(Color.FromArgb(120, 0, 0, 0)), r)
                        Contesto.DrawString(m.Nome, fontTesto, Drawing.Brushes.White, x, y)
                    End If
                End If
                ' A boundary line runs across the full length at each layer's top edge, and that y
                ' is stored in ListOfY.
                Contesto.DrawLine(PenCalcolo, x, y, x + xx2, y)
                ListOfY.Add(y)
                If Me.NumeraStrati And Not m.Spessore = 0 Then
                    Dim s As New Drawing.StringFormat
                    s.Alignment = Drawing.StringAlignment.Near
                    s.LineAlignment = Drawing.StringAlignment.Center
                    ' The layer letter is placed just past the right end of the section, in a
                    ' smaller 6-point font, vertically centred in its band.
                    Contesto.DrawString(Chr(Asc("A"c) + numMateriale), New Font("Arial", 6), Drawing.Brushes.Black, x + xx2, y + m.Spessore * Scala / 2, s)
                    numMateriale += 1
                End If
                If Not isVerticale Then y += m.Spessore * Scala
            Next
            ListOfY.Add(y)
            ' y returns to the top of the section because the break marks and the arrow measure
            ' from YY1.
            y = YY1

            ' tracciato verticale
            Dim w As Single = 6
            sDy = Spessore * Scala / 25
            sDx = Spessore * Scala / 23
            x += w
            p2(0) = New Point(x - sDx * 4, y - sDy)
            p2(1) = New Point(x, y - sDy)
            p2(2) = New Point(x, y + yy2 / 2 - sDy)
            p2(3) = New Point(x + sDx, y + yy2 / 2 - sDy / 2)
            p2(4) = New Point(x, y + yy2 / 2)
            p2(5) = New Point(x - sDx, y + yy2 / 2 + sDy / 2)
            p2(6) = New Point(x, y + yy2 / 2 + sDy)
            p2(7) = New Point(x, y + yy2 + sDy)
            p2(8) = New Point(x - sDx * 4, y + yy2 + sDy)
            Contesto.FillPolygon(Drawing.Brushes.White, p2)

            For i = 1 To 6
                Contesto.DrawLine(PenStratiDotted, p2(i), p2(i + 1))
            Next
            ' The left mark is moved right by xx2 − 2w. Its end points are then rebuilt pointing
            ' right, so the second white fill covers outside the section.
            For i = 0 To 8
                p2(i) = New Point(p2(i).X + xx2 - w * 2, p2(i).Y)
            Next
            p2(0) = New Point(x + xx2 + sDx * 4, y - sDy)
            p2(8) = New Point(x + xx2 + sDx * 4, y + yy2 + sDy)

            Contesto.FillPolygon(Drawing.Brushes.White, p2)
            For i = 1 To 6
                Contesto.DrawLine(PenStratiDotted, p2(i), p2(i + 1))
            Next

            ' The top and bottom outer edges are redrawn solid between the two break marks, after
            ' the white fills have cut into them. x is restored afterwards.
            Contesto.DrawLine(PenStratiFULL, x + w, y, x + xx2 - w * 2, y)
            Contesto.DrawLine(PenStratiFULL, x + w, y + yy2, x + xx2 - w * 2, y + yy2)
            x -= w


            ' freccia di trasmissione 
            If Me.DrawFreccia Then
                Dim hl As Single = 20
                Dim xw As Single = yy2 + hl * 2
                Dim j As Single = hl * 2
                Dim yhh As Single = xx2 * 0.75
                Dim Ky As Single = hl * 2
                ' Upward arrow for bottom-up stacks. Example: yy2 = 300 gives a body from YY1 +
                ' 320 up to YY1 − 20 and a tip at YY1 − 60, so it crosses the section against the
                ' drawing order.
                If isVerticale Then
                    x = XX1 + xx2 / 2 - yhh / 2
                    y = YY1 + yy2 + hl
                    p1(0) = New Point(x, y)
                    p1(1) = New Point(x, y - xw)
                    p1(2) = New Point(x - j, y - xw)
                    p1(3) = New Point(x + yhh / 2, y - xw - Ky)
                    p1(4) = New Point(x + yhh + j, y - xw)
                    p1(5) = New Point(x + yhh, y - xw)
                    p1(6) = New Point(x + yhh, y)
                Else
                    ' Downward arrow. Example yy2 = 300: body from YY1 - 20 to YY1 + 320, tip at
                    ' YY1 + 360, so it crosses the section.
                    x = XX1 + xx2 / 2 - yhh / 2
                    y = YY1 - hl
                    p1(0) = New Point(x, y)
                    p1(1) = New Point(x, y + xw)
                    p1(2) = New Point(x - j, y + xw)
                    p1(3) = New Point(x + yhh / 2, y + xw + Ky)
                    p1(4) = New Point(x + yhh + j, y + xw)
                    p1(5) = New Point(x + yhh, y + xw)
                    p1(6) = New Point(x + yhh, y)
                End If

                Dim c1 As Color
                If Me.Ghost Then
                    c1 = Drawing.Color.FromArgb(60, 128, 128, 128)
                Else
                    c1 = Drawing.Color.FromArgb(128, 255, 0, 0)
                End If
                Dim c2 As Color
                If Me.Ghost Then
                    c2 = Drawing.Color.FromArgb(60, 192, 192, 192)
                Else
                    c2 = Drawing.Color.FromArgb(20, 255, 0, 0)
                End If
                ' The gradient starts at the centre of the arrow's base and ends at the tip.
                Dim pbb As New Drawing2D.LinearGradientBrush(New Point(x + yhh / 2, y), p1(3), c1, c2)
                Contesto.FillPolygon(pbb, p1)
                Dim pb As New Pen(c1, 2)

            End If


            ' 2019 - legenda al lato del disegno
            If Me.Legenda Then
                Dim xSerie As Single = Ox0
                Dim ySerie As Single = Oy0
                Dim xLineaIniziale As Single = XX1
                Dim xTesto As Single
                Dim yTesto As Single
                Dim xTestoFine As Single
                Dim xSpazioFine As Single
                Dim Space As Integer
                Dim xSpace As Integer
                Dim altTesto As Single
                Dim xCont As Integer
                Dim tLegenda() As String

                Dim offs As Single = 10
                xTesto = IIf(numStrati > 1, Ox0 + xx2 * (1 - fattoreScala) / 2, Ox0 + xx2 / 2)
                yTesto = 0
                xLineaIniziale = 0

                Dim ofss As Single = offs
                If numStrati > 1 Then
                    ' Both steps are Integers. Example: xx2 = 600, YY1 = 200 and four counted
                    ' layers give an xSpace of 0.7·600/3 = 140 and a Space of 0.7·190/3 ≈ 44.
                    xSpace = fattoreScala * xx2 / (numStrati - 1)
                    Space = fattoreScala * (YY1 - ofss) / (numStrati - 1)
                End If
                yTesto += ofss

                Dim revCont As Integer
                ' Bottom-up stacks are labelled top layer first by walking Materiali backwards,
                ' with letters counting down from numStrati − 1. Those letters match NumeraStrati
                ' when every layer has thickness and neither end layer has Tipo 0.
                If isVerticale Then revCont = numStrati - 1
                For i = 0 To Materiali.Count - 1
                    Dim mat As Materiale
                    If isVerticale Then
                        mat = Materiali(Materiali.Count - 1 - i)
                    Else
                        mat = Materiali(i)
                    End If
                    If mat.Spessore > 0 Then
                        Dim stringaText As String
                        If Me.LegendaConLettere Then
                            stringaText = String.Format("{0} - {1}", Chr(Asc("A"c) + revCont), (mat.Nome).Trim)
                            If isVerticale Then revCont -= 1 Else revCont += 1
                        Else
                            stringaText = (mat.Nome).Trim
                        End If

                        Dim size As SizeF = Contesto.MeasureString(stringaText, fontTesto)
                        Dim xbox As Single = Contesto.VisibleClipBounds.Width - xTesto
                        Dim r1 As New Rectangle(xTesto, yTesto, xbox, size.Height)
                        Contesto.DrawString(stringaText, fontTesto, Drawing.Brushes.Black, r1, fmt)

                        ' Here xLineaIniziale holds depth below YY1, accumulated in display order
                        ' from the top. The leader therefore starts at the middle of the layer
                        ' being labelled in either stacking order.
                        xLineaIniziale += mat.Spessore * Scala / 2
                        Contesto.DrawLine(PenTracciato, xTesto, YY1 + xLineaIniziale, xTesto, yTesto + size.Height / 2)

                        xLineaIniziale += mat.Spessore * Scala / 2
                        xTesto += xSpace
                        yTesto += Space
                    End If
                Next

            End If
        End If

        ' The title has two lines, Nome and then the thickness with one decimal and U formatted
        ' with Formattazione.FormatU. It is centred at y = 0 on a point half the drawn thickness
        ' to the right of Ox0.
        If Me.Titolo Then

            Dim stringaText As String = String.Format("{0}{1}Spessore={2} mm - Trasmittanza={3} W/m²K", Nome, vbCrLf, Spessore.ToString("N1"), U.ToString(Formattazione.FormatU))
            Dim f As New Font("Arial", 10, FontStyle.Bold)
            Dim fmtTitolo As New StringFormat
            fmtTitolo.Alignment = StringAlignment.Center
            Contesto.DrawString(stringaText, f, Drawing.Brushes.Black, Ox0 + Spessore * Scala / 2, 0, fmtTitolo)
        End If
    End Sub

    ''' <summary>
    ''' Paints the texture chosen by Tipo into the rectangle (ox, oy, l, h). Line work uses Colore
    ''' and fills use ColoreBack; these parameters hide the properties of the same names. Most
    ''' patterns use l &gt; h to pick a horizontal or vertical arrangement. Random patterns call
    ''' Rnd, so each redraw differs. Enum values without a case draw nothing, and On Error Resume
    ''' Next skips any failing statement.
    ''' </summary>
    Public Sub Filler(ByVal contesto As Graphics, ByVal Tipo As clCollezioneMateriali.E_FILL_STANDARD, ByVal Colore As Color, ByVal ox As Single, ByVal oy As Single, ByVal l As Single, ByVal h As Single, ByVal ColoreBack As Color)
        On Error Resume Next

        Dim xrnd(40) As Single
        Dim yrnd(40) As Single

        Dim ls As Single
        Dim hs As Single
        Dim numsegmenti As Integer
        Dim numSegmentiSuAltezza As Integer, numSegmentiSuBase As Integer

        Dim sep As Single
        Dim radiusPntX As Single, radiusPntY As Single

        Dim sH As Single
        Dim mx As Single, my As Single
        Dim ox2 As Single, oy2 As Single
        Dim sW As Single
        Dim sD As Single
        Dim sAltM2 As Single
        Dim sLM2 As Single
        Dim sDx As Single
        Dim sDy As Single
        Dim cx As Integer
        Dim cy1 As Single, cy2 As Single, horO2 As Single, dxStep As Single, dyStep As Single, xd As Single
        Dim pl As Point, pl2 As Point
        Dim r As Rectangle
        Dim contr As Integer
        Dim a As Integer
        Dim b As Integer
        Dim hh As Single, xx As Single
        Dim hatchSty As Single
        Dim hs1 As Drawing2D.HatchStyle

        Dim x1 As Single
        Dim y1 As Single

        Dim rc As New Rectangle(ox, oy, l, h)
        ' sep converts degrees to radians. Patterns use it as `angle * sep`.
        sep = PI / 180
        Dim BB As New System.Drawing.SolidBrush(ColoreBack)
        Dim pn As New System.Drawing.Pen(Colore, 1)

        ' traccia una texture
        Select Case Tipo
            ' Five tiles separated by gaps of l/50, laid along the longer side. Example: l = 500
            ' and h = 40 give gaps of 10 and tiles 92 wide at x offsets 0, 102, 204, 306 and 408.
            ' ox is passed ByVal, so advancing it does not affect the caller.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PAVIMENTO
                Dim lato As Single = l / 50
                Dim latoPorzione As Integer = 5
                Dim Altezza As Single
                If l > h Then
                    Altezza = h
                    Dim base As Single = (l - (latoPorzione - 1) * lato) / latoPorzione
                    For i = 1 To latoPorzione
                        contesto.FillRectangle(BB, ox, oy, base, Altezza)
                        contesto.DrawRectangle(pn, ox, oy, base, Altezza)
                        ox += base + lato
                    Next
                Else
                    Altezza = l
                    Dim base As Single = (h - (latoPorzione - 1) * lato) / latoPorzione
                    For i = 1 To latoPorzione
                        contesto.FillRectangle(BB, ox, oy, Altezza, base)
                        contesto.DrawRectangle(pn, ox, oy, Altezza, base)
                        oy += base + lato
                    Next
                End If

            ' Drawn only when l > h; a taller rectangle gets no texture. The outline is a top band
            ' h/5 deep with a central downward web 4·(h/5) wide and chamfered corners h/30 in
            ' size. Example: l = 600 and h = 100 give a band of 20, a web of 80, flanks of 260 and
            ' chamfers of about 3.3.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_SOLAIO
                If l > h Then
                    Dim sogliaY As Single = h / 5
                    Dim altezzaFreccia As Single = h - sogliaY
                    Dim sogliaX As Single = 4 * sogliaY
                    Dim larghezzaPiena As Single = (l - sogliaX) / 2
                    Dim sogliaPuntaciutaX As Single = h / 30
                    Dim puntiPoligono As New List(Of PointF)
                    puntiPoligono.Add(New PointF(ox, oy))

                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X + l, puntiPoligono(puntiPoligono.Count - 1).Y)) ' nord-est
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X, puntiPoligono(puntiPoligono.Count - 1).Y + sogliaY)) ' sud-est
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X - (larghezzaPiena - sogliaPuntaciutaX), puntiPoligono(puntiPoligono.Count - 1).Y))
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X - sogliaPuntaciutaX, puntiPoligono(puntiPoligono.Count - 1).Y + sogliaPuntaciutaX)) ' sud
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X, puntiPoligono(puntiPoligono.Count - 1).Y + altezzaFreccia - 2 * sogliaPuntaciutaX))
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X - sogliaPuntaciutaX, puntiPoligono(puntiPoligono.Count - 1).Y + sogliaPuntaciutaX)) ' sud-ovest
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X - (sogliaX - 2 * sogliaPuntaciutaX), puntiPoligono(puntiPoligono.Count - 1).Y))
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X - sogliaPuntaciutaX, puntiPoligono(puntiPoligono.Count - 1).Y - sogliaPuntaciutaX)) ' nord-ovest
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X, puntiPoligono(puntiPoligono.Count - 1).Y - (altezzaFreccia - 2 * sogliaPuntaciutaX))) ' nord
                    puntiPoligono.Add(New PointF(puntiPoligono(puntiPoligono.Count - 1).X - sogliaPuntaciutaX, puntiPoligono(puntiPoligono.Count - 1).Y - sogliaPuntaciutaX))
                    puntiPoligono.Add(New PointF(ox, puntiPoligono(puntiPoligono.Count - 1).Y))

                    contesto.FillPolygon(BB, puntiPoligono.ToArray)
                    contesto.DrawPolygon(pn, puntiPoligono.ToArray)

                    ' Blocks are a third of a flank wide and a sixth of the web depth tall, with
                    ' gaps of a fifth of the band depth. Grids of 10 × 10 are laid out right of
                    ' the web and, mirrored, left of it.
                    Dim larghezzaBlocco As Single = larghezzaPiena / 3
                    Dim altezzaBlocco As Single = altezzaFreccia / 6
                    Dim ox1 As Single = sogliaY / 5

                    ' traccia i rettangoli di sopra
                    For i = 1 To 10
                        For j = 1 To 10
                            Dim xx1 As Rectangle = New Rectangle(ox + (larghezzaPiena + sogliaX) + ox1 + x1, oy + sogliaY + ox1 + y1, larghezzaBlocco, altezzaBlocco)
                            ' Blocks that cross the right edge of the rectangle are shortened to
                            ' end there.
                            If xx1.Right > ox + l Then xx1 = New Rectangle(ox + (larghezzaPiena + sogliaX) + ox1 + x1, oy + sogliaY + ox1 + y1, ox + l - xx1.Left, altezzaBlocco)
                            If xx1.Bottom > oy + h Then xx1 = New Rectangle(xx1.Left, xx1.Top, xx1.Width, oy + h - xx1.Bottom)
                            contesto.DrawRectangle(pn, xx1)
                            x1 += larghezzaBlocco + ox1
                        Next
                        y1 += altezzaBlocco + ox1
                        x1 = 0
                    Next
                    x1 = 0
                    y1 = 0
                    For i = 1 To 10
                        For j = 1 To 10
                            Dim xx1 As Rectangle = New Rectangle(ox + larghezzaPiena - ox1 + x1 - larghezzaBlocco, oy + sogliaY + ox1 + y1, larghezzaBlocco, altezzaBlocco)
                            ' On the left flank, a block that straddles ox is cut to start at ox,
                            ' and a block lying wholly left of ox is skipped.
                            If xx1.Left < ox And xx1.Right > ox Then xx1 = New Rectangle(ox, oy + sogliaY + ox1 + y1, Math.Abs(ox - xx1.Right), altezzaBlocco)
                            If xx1.Bottom > oy + h Then xx1 = New Rectangle(xx1.Left, xx1.Top, xx1.Width, oy + h - xx1.Bottom)
                            If xx1.Left < ox AndAlso xx1.Right < ox Then Continue For
                            contesto.DrawRectangle(pn, xx1)
                            x1 -= larghezzaBlocco + ox1
                        Next
                        y1 += altezzaBlocco + ox1
                        x1 = 0
                    Next


                End If

            ' A Percent10 hatch forms the base. Over it, each grid cell (12 × 5 when wide) gets
            ' one small triangle with sides 1/40 of the short side, at a random point in the cell,
            ' rotated by up to 1.52 rad. Every vertex is clamped to the rectangle.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_CLS
                Dim hb As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent10, Colore, ColoreBack)
                contesto.FillRectangle(hb, rc)

                Dim pntSuX As Integer, pntSuY As Integer, radiusPnt As Single, passoPntX As Single, passoPntY As Single
                Dim lung As Single, pnt1 As Point, pnt2 As Point, xName As Single, yName As Single
                If l > h Then
                    pntSuY = 5
                    pntSuX = 12
                    radiusPnt = h / 40
                Else
                    pntSuY = 12
                    pntSuX = 5
                    radiusPnt = l / 40
                End If
                radiusPntY = radiusPnt
                passoPntX = ox
                passoPntY = oy
                For j = 1 To pntSuY
                    passoPntX = ox
                    For i = 1 To pntSuX
                        pnt1 = New Point(Clippax(passoPntX + l / pntSuX * Rnd(), ox, ox + l), Clippay(passoPntY + h / pntSuY * Rnd(), oy, oy + h))
                        pnt2 = New Point(Clippax(passoPntX + l / pntSuX * Rnd(), ox, ox + l), Clippay(passoPntY + h / pntSuY * Rnd(), oy, oy + h))
                        xrnd(1) = passoPntX + l / pntSuX * Rnd()
                        yrnd(1) = passoPntY + h / pntSuY * Rnd()
                        xrnd(2) = xrnd(1) + radiusPnt
                        yrnd(2) = yrnd(1)
                        xrnd(3) = xrnd(1) + radiusPnt / 2
                        yrnd(3) = yrnd(1) - radiusPntY
                        ' Copying vertex 3 into slot 0 closes the triangle: the k loop draws 0→1,
                        ' 1→2 and 2→3, and Ruota keeps slot 0 consistent with slot 3 because it
                        ' rotates slots 0 to 3.
                        xrnd(0) = xrnd(3)
                        yrnd(0) = yrnd(3)
                        Dim ang As Single = 1.52 * Rnd()
                        Ruota(xrnd, yrnd, ang)
                        For k = 1 To 3
                            pnt1 = New Point(Clippax(xrnd(k - 1), ox, ox + l), Clippay(yrnd(k - 1), oy, oy + h))
                            pnt2 = New Point(Clippax(xrnd(k), ox, ox + l), Clippay(yrnd(k), oy, oy + h))
                            contesto.DrawLine(pn, pnt1, pnt2)
                        Next
                        passoPntX += l / pntSuX
                    Next
                    passoPntY = passoPntY + h / pntSuY
                Next
            ' Ten irregular rings of 25 points around a random centre near the top-left corner,
            ' stretched 1.35× in x and 2× in y, each point pulled inward by up to 1/8. The radius
            ' grows 1.45× per ring. Example: l = 400 starts at 20 and reaches about 570 by the
            ' tenth ring, so outer rings are flattened against the clamped edges.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_LEGNO
                contesto.FillRectangle(BB, rc)

                radiusPntX = 3
                radiusPntY = 3
                Dim pntSuY As Integer
                Dim pntSuX As Integer
                If l > h Then
                    pntSuY = 3
                    pntSuX = 10
                Else
                    pntSuY = 10
                    pntSuX = 3
                End If
                Dim sogliaY As Single
                If l > h Then
                    sogliaY = l / 20
                Else
                    sogliaY = h / 20
                End If
                Dim passoSogliaY As Single = sogliaY
                Dim xoBark As Single = ox + sogliaY * 1.9 * Rnd()
                Dim yoBark As Single = oy + sogliaY * 2.5 * Rnd()
                Dim xoPart As Single = ox
                Dim yoPart As Single = oy
                Dim segno As Single = 1
                Dim deltaRadiusX As Single = 1
                Dim deltaRadiusY As Single = 1
                For nAnelli = 1 To 10
                    Dim alfa As Single = 0
                    For punto = 1 To 25
                        xrnd(punto) = xoBark + sogliaY * Cos(alfa) * (1 - Rnd() / 8) * 1.35
                        yrnd(punto) = yoBark + sogliaY * Sin(alfa) * (1 - Rnd() / 8) * 2
                        alfa += sep * 360 / 25
                    Next
                    xrnd(0) = xrnd(25)
                    yrnd(0) = yrnd(25)
                    For punto = 1 To 25
                        pl = New Point(Clippax(xrnd(punto - 1), ox, ox + l), Clippay(yrnd(punto - 1), oy, oy + h))
                        pl2 = New Point(Clippax(xrnd(punto), ox, ox + l), Clippay(yrnd(punto), oy, oy + h))
                        contesto.DrawLine(pn, pl, pl2)
                    Next
                    sogliaY *= 1.45
                Next
            ' Honeycomb of hexagons with side s1 = short side / 6.5. Example: h = 65 gives s1 =
            ' 10. The pattern is traced vertex by vertex at 60° steps. Below 2 px a LargeConfetti
            ' hatch over white is used instead, ignoring ColoreBack.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_NODOAPE
                contesto.FillRectangle(BB, rc)
                Dim m1 As Single
                Dim m2 As Single
                Dim altezzaSieIsoceleL As Single
                Dim baseSieIsoceleL As Single
                Dim l1 As Single
                Dim h1 As Single
                Dim s1 As Single
                Dim a1 As Single
                Dim puntSuX As Integer
                Dim puntSuY As Integer
                Dim Fact As Single = 1
                sep = PI / 180
                Dim pag2 As Rectangle
                Dim xmm As Single, ymm As Single, xmm2 As Single, ymm2 As Single
                Dim plf As PointF, plf2 As PointF

                If l > h Then
                    s1 = h / (4 + 4 * Sin(30 * sep) + 2 * Sin(30 * sep) * Cos(60 * sep))
                    ' Atan(1)·4 is π, so this is cos 30° written in degrees-to-radians form.
                    baseSieIsoceleL = s1 * Cos(30 * Atan(1) * 4 / 180)
                    puntSuX = l / (s1 * (3 + Sin(30 * sep)))
                    puntSuY = CInt(h / (3 * baseSieIsoceleL)) + 1
                Else
                    s1 = l / (4 + 4 * Sin(30 * sep) + 2 * Sin(30 * sep) * Cos(60 * sep))
                    baseSieIsoceleL = s1 * Cos(30 * Atan(1) * 4 / 180)
                    puntSuY = h / (s1 * (3 + Sin(30 * sep)))
                    puntSuX = CInt(l / (3 * baseSieIsoceleL)) + 1
                End If
                If s1 < 2 Then
                    Dim hat As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.LargeConfetti, Colore, Drawing.Color.White)
                    contesto.FillRectangle(hat, ox, oy, l, h)
                Else
                    Dim alfa As Single = 0
                    Dim j As Integer
                    Dim k As Integer
                    Dim xl2 As Single
                    Dim yl2 As Single

                    xl2 = ox
                    yl2 = oy
                    ox += s1
                    oy += s1 * Cos(30 * sep)
                    Dim segno As Single = 1
                    For i = 1 To puntSuY * (4)
                        segno = 1
                        For k = 1 To puntSuX * 4
                            For j = 1 To 6

                                ' alfa is never reset. After six steps it has gained 360°, so
                                ' every hexagon starts from the same orientation.
                                xmm = ox + s1 * Cos(alfa)
                                ymm = oy + s1 * Sin(alfa)
                                If j > 1 Then
                                    plf = New PointF(Clippax(xmm, xl2, xl2 + l), Clippay(ymm, yl2, yl2 + h))
                                    plf2 = New PointF(Clippax(xmm2, xl2, xl2 + l), Clippay(ymm2, yl2, yl2 + h))
                                    contesto.DrawLine(pn, plf, plf2)
                                End If
                                xmm2 = xmm
                                ymm2 = ymm
                                alfa = alfa + 60 * sep
                            Next
                            ' The sixth edge is closed explicitly, from the last vertex back to
                            ' the angle-0 vertex at (ox + s1, oy).
                            ymm2 = oy
                            plf = New PointF(Clippax(xmm, xl2, xl2 + l), Clippay(ymm, yl2, yl2 + h))
                            plf2 = New PointF(Clippax(ox + s1, xl2, xl2 + l), Clippay(ymm2, yl2, yl2 + h))
                            contesto.DrawLine(pn, plf, plf2)
                            ' Each hexagon steps 1.5·s1 to the right and half a hexagon height up
                            ' or down in turn, which interlocks the columns. The row loop then
                            ' moves down a full hexagon height and stops once the pattern passes
                            ' the bottom of the rectangle.
                            ox += s1 * (1 + Sin(30 * sep))
                            oy += s1 * Cos(30 * sep) * segno
                            segno = -segno
                        Next


                        If segno < 0 Then oy += s1 * Cos(30 * sep) * segno
                        ox = xl2 + s1
                        oy += s1 * Cos(30 * sep) * 2
                        If ox > xl2 + l Then Exit For
                        If oy > yl2 + h Then Exit For
                    Next
                End If
            ' Hatched bricks. When a computed brick would be narrower than it is tall, a single
            ' column of bricks each half as tall as wide is used. Otherwise rows alternate between
            ' bricks (l − 3·l11)/2 wide, with l11 = l/20 and at least 2, and one double brick that
            ' straddles them. Clamping trims any brick past the edges.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEPIENO
                radiusPntX = 3
                radiusPntY = 3
                Dim pntSuY As Integer
                Dim pntSuX As Integer
                If l > h Then
                    pntSuY = 3
                    pntSuX = 10
                Else
                    pntSuY = 10
                    pntSuX = 2
                End If
                Dim l11 As Single = l / pntSuX / 12
                Dim h12 As Single = h / pntSuY / 12
                Dim l12 As Single = (l - l11 * (pntSuX + 1)) / pntSuX
                Dim h11 As Single = (h - h12 * (pntSuY + 1)) / pntSuY
                Dim xTmp As Single
                Dim yTmp As Single
                Dim hb As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, Colore, ColoreBack)

                xTmp = ox
                yTmp = oy
                Dim r1 As Rectangle
                If l12 < h11 Then
                    l11 = l / pntSuX / 6
                    If l11 < 2 Then l11 = 2
                    l12 = l - l11 * 2
                    h11 = l12 / 2
                    Dim conta1 As Integer
                    For j = 1 To pntSuY * 3
                        xTmp = ox + l11
                        For i = 1 To 1
                            Dim p11 As Point = New Point(Clippax(xTmp, ox, ox + l), Clippay(yTmp + h12, oy, oy + h))
                            Dim p12 As Point = New Point(Clippax(xTmp + l12, ox, ox + l), Clippay(yTmp + h12 + h11, oy, oy + h))
                            r1 = New Rectangle(p11.X, p11.Y, p12.X - p11.X, p12.Y - p11.Y)
                            contesto.FillRectangle(hb, r1)
                            contesto.DrawRectangle(pn, r1)
                            xTmp = xTmp + l12 + l11
                        Next
                        xTmp = ox + l11
                        yTmp = yTmp + h11 + l11
                    Next
                Else
                    l11 = l / 20
                    If l11 < 2 Then l11 = 2
                    h12 = l11
                    l12 = (l - l11 * 3) / 2
                    h11 = l12 / 2
                    Dim conta1 As Integer
                    For j = 1 To pntSuY
                        xTmp = ox + l11
                        For i = 1 To pntSuX
                            Dim p11 As Point = New Point(Clippax(xTmp, ox, ox + l), Clippay(yTmp + h12, oy, oy + h))
                            Dim p12 As Point = New Point(Clippax(xTmp + l12, ox, ox + l), Clippay(yTmp + h12 + h11, oy, oy + h))
                            r1 = New Rectangle(p11.X, p11.Y, p12.X - p11.X, p12.Y - p11.Y)
                            contesto.FillRectangle(hb, r1)
                            contesto.DrawRectangle(pn, r1)
                            xTmp = xTmp + l12 + l11
                        Next
                        xTmp = ox + l11
                        yTmp = yTmp + h11 + l11
                        For i = 1 To 1
                            Dim p11 As Point = New Point(Clippax(xTmp, ox, ox + l), Clippay(yTmp + h12, oy, oy + h))
                            Dim p12 As Point = New Point(Clippax(xTmp + l12 * 2 + l11, ox, ox + l), Clippay(yTmp + h12 + h11, oy, oy + h))
                            r1 = New Rectangle(p11.X, p11.Y, p12.X - p11.X, p12.Y - p11.Y)
                            contesto.FillRectangle(hb, r1)
                            contesto.DrawRectangle(pn, r1)
                        Next
                        yTmp = yTmp + h11 + l11
                    Next
                End If
            ' Solid bricks in alternating rows: pntSuX bricks, then one band running from l11 to l
            ' − l11. Example: l = 300 and h = 60 give bricks about 27 wide and 18 tall and a row
            ' pitch of h/3 + h12 ≈ 21.7.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEPIENO_2
                radiusPntX = 3
                radiusPntY = 3
                Dim pntSuY As Integer
                Dim pntSuX As Integer
                If l > h Then
                    pntSuY = 3
                    pntSuX = 10
                Else
                    pntSuY = 10
                    pntSuX = 2
                End If
                Dim l11 As Single = l / pntSuX / 12
                Dim h12 As Single = h / pntSuY / 12
                Dim l12 As Single = (l - l11 * (pntSuX + 1)) / pntSuX
                Dim h11 As Single = (h - h12 * (pntSuY + 1)) / pntSuY
                Dim xTmp As Single
                Dim yTmp As Single
                ox2 = ox
                oy2 = oy
                xTmp = ox
                yTmp = oy
                For j = 1 To pntSuY
                    xTmp = ox + l11
                    For i = 1 To pntSuX
                        Dim p11 As Point = New Point(Clippax(xTmp, ox, ox + l), Clippay(yTmp + h12, oy, oy + h))
                        Dim p12 As Point = New Point(Clippax(xTmp + l12, ox, ox + l), Clippay(yTmp + h12 + h11, oy, oy + h))
                        Dim r1 As Rectangle = New Rectangle(p11.X, p11.Y, p12.X - p11.X, p12.Y - p11.Y)
                        contesto.FillRectangle(BB, r1)
                        contesto.DrawRectangle(pn, r1)
                        xTmp = xTmp + l12 + l11
                    Next
                    xTmp = ox + l11
                    yTmp += h / pntSuY + h12
                    Dim p11b As Point = New Point(Clippax(xTmp, ox, ox + l), Clippay(yTmp + h12, oy, oy + h))
                    ' The right-hand limit of the band is ox + l − l11, so its right margin
                    ' matches the left one.
                    Dim p12b As Point = New Point(Clippax(xTmp + l - l11, ox, ox + l - l11), Clippay(yTmp + h12 + h11, oy, oy + h))
                    Dim r1b As Rectangle = New Rectangle(p11b.X, p11b.Y, p12b.X - p11b.X, p12b.Y - p11b.Y)
                    contesto.FillRectangle(BB, r1b)
                    contesto.DrawRectangle(pn, r1b)
                    yTmp += h / pntSuY + h12
                Next
            ' Hollow bricks with white holes, each clipped to r1 by Intersect. Tall case: l = 120
            ' gives a web of 10, holes 45 × 58.5 in two columns and four rows, and a block height
            ' of 284; each block's loop advances oy by exactly that amount, so the blocks abut.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEFORATO
                ' piazzati
                Dim pag As Single = l / 12
                If pag < 2 Then pag = 2
                Dim r1 As New RectangleF(ox, oy, l, h)
                Dim r2 As RectangleF
                If h > l Then
                    Dim hdx As Single = (l - pag * 3) / 2
                    Dim hdy As Single = hdx * 1.3
                    Dim hob As Single = hdy * 4 + pag * 5

                    For j = 1 To 10
                        r2 = New RectangleF(ox, oy, l, hob)
                        r2.Intersect(r1)
                        contesto.FillRectangle(BB, r2)
                        contesto.DrawRectangle(pn, r2.Left, r2.Top, r2.Width, r2.Height)
                        For i = 1 To 4
                            r2 = New RectangleF(ox + pag, oy + pag, hdx, hdy)
                            r2.Intersect(r1)
                            contesto.FillRectangle(Brushes.White, r2)
                            contesto.DrawRectangle(pn, r2.Left, r2.Top, r2.Width, r2.Height)
                            r2 = New RectangleF(ox + hdx + 2 * pag, oy + pag, hdx, hdy)
                            r2.Intersect(r1)
                            contesto.FillRectangle(Brushes.White, r2)
                            contesto.DrawRectangle(pn, r2.Left, r2.Top, r2.Width, r2.Height)
                            oy += hdy + pag
                        Next
                        oy += pag
                    Next
                Else
                    ' Wide case: here pag is h/12 with no minimum. Each block holds three columns
                    ' of two square holes, and ox advances by the block length 3·hdy + 4·pag.
                    ' Example: h = 60 gives holes of 22.5 and blocks 87.5 long.
                    pag = h / 12
                    Dim hdy As Single = (h - pag * 3) / 2
                    Dim hdx As Single = hdy * 3 + pag * 4
                    For j = 1 To 10
                        r2 = New RectangleF(ox, oy, l, hdx)
                        r2.Intersect(r1)
                        contesto.FillRectangle(BB, r2)
                        contesto.DrawRectangle(pn, r2.Left, r2.Top, r2.Width, r2.Height)
                        For i = 1 To 3
                            r2 = New RectangleF(ox + pag, oy + pag, hdy, hdy)
                            r2.Intersect(r1)
                            contesto.FillRectangle(Brushes.White, r2)
                            contesto.DrawRectangle(pn, r2.Left, r2.Top, r2.Width, r2.Height)
                            r2 = New RectangleF(ox + pag, oy + pag + hdy + pag, hdy, hdy)
                            r2.Intersect(r1)
                            contesto.FillRectangle(Brushes.White, r2)
                            contesto.DrawRectangle(pn, r2.Left, r2.Top, r2.Width, r2.Height)
                            ox += hdy + pag
                        Next
                        ox += pag
                    Next
                End If


            ' Rows of irregular ten-point blobs with a radius of up to 0.9 of the cell size, each
            ' point pulled inward by up to half. segno flips first, so the first row starts at ox
            ' and the second at ox + sogliaY, staggering the rows. Example: l = 500 wide gives 11
            ' blobs of pitch 50 per row.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_ROCCIA
                contesto.FillRectangle(BB, rc)

                radiusPntX = 3
                radiusPntY = 3
                Dim pntSuY As Integer
                Dim pntSuX As Integer
                If l > h Then
                    pntSuY = 3
                    pntSuX = 10
                Else
                    pntSuY = 10
                    pntSuX = 3
                End If
                Dim sogliaY As Single
                If l > h Then
                    sogliaY = l / pntSuX
                Else
                    sogliaY = h / pntSuY
                End If
                Dim passoSogliaY As Single = sogliaY
                Dim xoBark As Single = ox
                Dim yoBark As Single = oy
                Dim xoPart As Single = ox
                Dim yoPart As Single = oy
                Dim segno As Single = 1
                Dim deltaRadiusX As Single = 1
                Dim deltaRadiusY As Single = 1
                For nAnelli = 1 To pntSuY
                    segno = -segno
                    xoBark = ox + sogliaY - IIf(segno = 1, 0, sogliaY)
                    For i = 1 To pntSuX + 1
                        Dim alfa As Single = 0
                        For punto = 1 To 10
                            xrnd(punto) = xoBark + (0.9 * sogliaY) * Cos(alfa) * (1 - Rnd() / 2)
                            yrnd(punto) = yoBark + (0.9 * sogliaY) * Sin(alfa) * (1 - Rnd() / 2)
                            alfa += sep * 36
                        Next
                        xrnd(0) = xrnd(10)
                        yrnd(0) = yrnd(10)
                        For punto = 1 To 10
                            pl = New Point(Clippax(xrnd(punto - 1), ox, ox + l), Clippay(yrnd(punto - 1), oy, oy + h))
                            pl2 = New Point(Clippax(xrnd(punto), ox, ox + l), Clippay(yrnd(punto), oy, oy + h))
                            contesto.DrawLine(pn, pl, pl2)
                        Next
                        xoBark += l / pntSuX
                    Next
                    yoBark = yoBark + h / pntSuY + sogliaY / 2
                Next
            ' Short strokes at 45° (0.7853 rad passed to Cos), in pairs that alternate side with
            ' segno. A stroke is drawn only when both of its ends fall inside the rectangle. In
            ' the tall case s = 0.7·l, strokes descend from the top centre, and the next start
            ' moves down by a random 0.5·s to s.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_VETRO
                contesto.FillRectangle(BB, rc)
                Dim s As Single
                Dim hs0 As Single
                Dim pntSuX As Integer

                If l > h Then
                    xrnd(0) = ox
                    yrnd(0) = oy + h / 2
                    s = 1
                Else
                    xrnd(0) = ox + l / 2
                    yrnd(0) = oy
                    s = l * 0.7
                End If
                Dim segno As Single = 1
                For k = 1 To 2 + 58
                    segno = -segno
                    ls = s * Math.Cos(0.7853) * (1 - Rnd())
                    xrnd(1) = xrnd(0) - ls
                    yrnd(1) = yrnd(0) + ls
                    xrnd(2) = xrnd(0) + ls
                    yrnd(2) = yrnd(0) - ls
                    For i = 2 To 2
                        If xrnd(i) < ox Or xrnd(i) > ox + l Or xrnd(i - 1) < ox Or xrnd(i - 1) > ox + l Then Continue For
                        If yrnd(i) < oy Or yrnd(i) > oy + h Or yrnd(i - 1) < oy Or yrnd(i - 1) > oy + h Then Continue For
                        pl = New Point(Clippax(xrnd(i - 1), ox, ox + l), Clippay(yrnd(i - 1), oy, oy + h))
                        pl2 = New Point(Clippax(xrnd(i), ox, ox + l), Clippay(yrnd(i), oy, oy + h))
                        contesto.DrawLine(pn, pl, pl2)
                    Next
                    If segno = 1 Then
                        yrnd(1) = yrnd(1) + s / 10
                        xrnd(2) = xrnd(0) - ls + ls / 3
                        yrnd(2) = yrnd(0) + ls - ls / 3 + s / 10
                    Else
                        xrnd(1) = xrnd(0) + ls
                        yrnd(1) = yrnd(0) - ls - s / 10
                        xrnd(2) = xrnd(0) + ls - ls / 3
                        yrnd(2) = yrnd(0) - ls + ls / 3 - s / 10
                    End If

                    For i = 2 To 2
                        If xrnd(i) < ox Or xrnd(i) > ox + l Or xrnd(i - 1) < ox Or xrnd(i - 1) > ox + l Then Continue For
                        If yrnd(i) < oy Or yrnd(i) > oy + h Or yrnd(i - 1) < oy Or yrnd(i - 1) > oy + h Then Continue For
                        pl = New Point(Clippax(xrnd(i - 1), ox, ox + l), Clippay(yrnd(i - 1), oy, oy + h))
                        pl2 = New Point(Clippax(xrnd(i), ox, ox + l), Clippay(yrnd(i), oy, oy + h))
                        contesto.DrawLine(pn, pl, pl2)
                    Next

                    If l > h Then
                        xrnd(0) += l / pntSuX
                    Else
                        yrnd(0) += s * (1 - Rnd() / 2)
                    End If
                Next
            ' Twenty parallel lines rising at 45° to the right. They start from (ox − h, oy + h),
            ' are spaced h/numOndulazioni apart horizontally, and run 2·max(l, h) in each axis.
            ' Their endpoints are not passed through Clippax or Clippay.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PLASTICA
                contesto.FillRectangle(BB, rc)
                Dim oDx As Single = ox - h
                Dim oDy As Single = oy + h
                Dim numOndulazioni As Integer
                If l > h Then
                    numOndulazioni = 10
                Else
                    numOndulazioni = 3
                End If
                Dim tmp As Single = IIf(l > h, l, h)
                For i = 1 To 20
                    Dim x1tmp As Single = oDx
                    Dim y1tmp As Single = oDy
                    Dim x2tmp As Single = oDx + tmp * 2
                    Dim y2tmp As Single = oDy - tmp * 2
                    pl = New Point(x1tmp, y1tmp)
                    pl2 = New Point(x2tmp, y2tmp)
                    contesto.DrawLine(pn, pl, pl2)
                    oDx = oDx + h / numOndulazioni
                Next

            ' Spring-like loops of size equal to the longer side / 25, repeated 25 times so they
            ' span that side. Example: l = 500 gives 20 px loops. When radius is under 4 or radius
            ' / Math.Min(l, h) is under 2, a ZigZag hatch is painted instead.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_ISOLANTE
                contesto.FillRectangle(BB, rc)
                Dim ox1 As Single = ox
                Dim oy1 As Single = oy
                Dim pntSuY As Integer = 50
                Dim pntSuX As Integer
                Dim radius As Single
                If l > h Then
                    radius = l / 25
                    pntSuY = 25
                Else
                    radius = h / 25
                    pntSuY = 25
                End If
                If radius < 4 Or (radius / Math.Min(l, h)) < 2 Then
                    Dim hat As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ZigZag, Colore, ColoreBack)
                    contesto.FillRectangle(hat, ox, oy, l, h)
                Else
                    For i = 1 To pntSuY
                        If l > h Then
                            contesto.DrawArc(pn, ox1, oy1, radius, radius, 180, 90)
                            contesto.DrawArc(pn, ox1 + radius / 2, oy1 + h - radius, radius, radius, 180, -180)
                            contesto.DrawLine(pn, ox1 + radius, oy1 + radius / 2, ox1 + radius + radius / 2, oy1 + h - radius / 2)
                            If i = 1 Then contesto.DrawLine(pn, ox1, oy1 + radius / 2, ox1 + radius / 2, oy1 + h - radius / 2)
                            contesto.DrawLine(pn, ox1 + radius, oy1 + radius / 2, ox1 + radius / 2, oy1 + h - radius / 2)
                            ox1 += radius
                            If i <> pntSuY Then contesto.DrawArc(pn, ox1, oy1, radius, radius, 0, -90)
                        Else
                            If i = 1 Then contesto.DrawArc(pn, ox1 + l - radius, oy1 + radius / 2 - radius, radius, radius, +90, -90)
                            contesto.DrawArc(pn, ox1, oy1, radius, radius, +90, +180)
                            contesto.DrawArc(pn, ox1 + l - radius, oy1 + radius / 2, radius, radius, 0, -90)
                            contesto.DrawLine(pn, ox1 + radius / 2, oy1, ox1 + l - radius / 2, oy1 + radius / 2)
                            contesto.DrawLine(pn, ox1 + radius / 2, oy1 + radius, ox1 + l - radius / 2, oy1 + radius / 2)
                            oy1 += radius
                            If i <> pntSuY Then contesto.DrawArc(pn, ox1 + l - radius, oy1 + radius / 2 - radius, radius, radius, +90, -90)
                        End If
                    Next
                End If
            ' Each grid cell (20 × 5 when wide) gets one short segment between two random points
            ' inside the cell, with both ends clamped to the rectangle.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PUNTINATO
                contesto.FillRectangle(BB, rc)

                radiusPntX = 3
                radiusPntY = 3
                Dim pntSuY As Integer
                Dim pntSuX As Integer
                If l > h Then
                    pntSuY = 5
                    pntSuX = 20
                Else
                    pntSuY = 20
                    pntSuX = 5
                End If
                Dim sogliaY As Single
                If l > h Then
                    sogliaY = l / pntSuX
                Else
                    sogliaY = h / pntSuY
                End If
                Dim passoSogliaY As Single = sogliaY
                Dim xoBark As Single = ox
                Dim yoBark As Single = oy
                Dim xoPart As Single = ox
                Dim yoPart As Single = oy
                Dim segno As Single = 1
                Dim deltaRadiusX As Single = 1
                Dim deltaRadiusY As Single = 1
                For nAnelli = 1 To pntSuY
                    xoBark = ox
                    For puntSuRiga = 1 To pntSuX
                        pl = New Point(Clippax(xoBark + (l / pntSuX * Rnd()), ox, ox + l), Clippay(yoBark + (h / pntSuY * Rnd()), oy, oy + h))
                        pl2 = New Point(Clippax(xoBark + (l / pntSuX * Rnd()), ox, ox + l), Clippay(yoBark + (h / pntSuY * Rnd()), oy, oy + h))
                        contesto.DrawLine(pn, pl, pl2)
                        xoBark += l / pntSuX
                    Next
                    yoBark = yoBark + h / pntSuY
                Next
            ' Only tall rectangles are striped: 11 outlined bands of h/11 rounded to an Integer,
            ' with the first unfilled and then alternating black. Example: h = 100 gives bands of
            ' 9 covering 99 px. Rectangles with l ≥ h are left untouched.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_BARRIERA_VAPORE
                Dim nero As Boolean

                Dim hRighe As Integer
                If l < h Then
                    hRighe = h / 11
                    For ii = 1 To 11
                        If nero Then contesto.FillRectangle(Brushes.Black, ox, oy, l, hRighe)
                        contesto.DrawRectangle(pn, ox, oy, l, hRighe)
                        oy += hRighe
                        nero = Not nero
                    Next
                Else

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Clamps x into the range x1..x2. The lower bound is tested first, so if x1 &gt; x2 a value
    ''' below x1 still returns x1.
    ''' </summary>
    Private Shared Function Clippax(ByVal x As Single, ByVal x1 As Single, ByVal x2 As Single) As Single
        If x < x1 Then
            Return x1
        ElseIf x > x2 Then
            Return x2
        End If
        Return x
    End Function

    ''' <summary>
    ''' Same clamp as Clippax, applied to y.
    ''' </summary>
    Private Shared Function Clippay(ByVal y As Single, ByVal y1 As Single, ByVal y2 As Single) As Single
        If y < y1 Then
            Return y1
        ElseIf y > y2 Then
            Return y2
        End If
        Return y
    End Function

    ''' <summary>
    ''' Rotates slots 0 to 3 of the arrays in place about slot 1, which stays fixed because its
    ''' offset is zero. With y pointing down on screen, a positive angle turns points
    ''' counter-clockwise as seen: (1, 0) relative to the pivot goes to (0, −1) at 90°. The caller
    ''' sees the change because arrays are reference types even when passed ByVal.
    ''' </summary>
    Private Shared Sub Ruota(ByVal xx() As Single, ByVal yy() As Single, ByVal angolo As Single)
        Dim xt, yt As Single
        For i = 0 To 3
            xt = (xx(i) - xx(1)) * Cos(angolo) + (yy(i) - yy(1)) * Sin(angolo)
            yt = -(xx(i) - xx(1)) * Sin(angolo) + (yy(i) - yy(1)) * Cos(angolo)
            xx(i) = xx(1) + xt
            yy(i) = yy(1) + yt
        Next
    End Sub
End Class
End Namespace
