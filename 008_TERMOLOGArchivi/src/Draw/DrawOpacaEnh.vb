' Draws a scaled cross-section of an Opaca's material strips onto a GDI+ Graphics surface. Disegna
' and Disegna2 each pick an origin and a pixels-per-unit scale from a target rectangle, store that
' scale in ScalaPlot and pass control to DisegnaInterno or DisegnaInterno2. Those methods draw the
' strips either side by side or stacked, then the optional spacer marks, arrow, legend, pipes and
' title. Strips whose TipoFill is 8 are drawn by Filler, which uses Clippax, Clippay and Ruota to
' keep its patterns inside the strip. The public properties configure each call, BoxDisegno,
' ScalaPlot, ListOfX and ListOfY report the result, and Struttura must be set before anything is
' drawn.
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.Elementi

Namespace Draw
Public Class DrawOpacaEnh

    ''' <summary>
    ''' Width-to-thickness ratio of the stacked layout in DisegnaInterno, so a stack drawn 120 px
    ''' thick is drawn 210 px wide. The stacked legend in both interior methods also uses it to work
    ''' out its right-hand label limit.
    ''' </summary>
    Const RAPPORTO = 1.75
    ''' <summary>
    ''' The construction whose Materiali are drawn. Both entry points read it at once without a
    ''' check, so it must be set through this property or the Opaca constructor before drawing.
    ''' </summary>
    Public Property Struttura As Elementi.Opaca
    ''' <summary>
    ''' Read only inside the pipe block of the stacked layout, where it adds a depth dimension to
    ''' the right of the drawing.
    ''' </summary>
    Public Property QuotaTubi As Boolean
    Public Property DrawTubi As Boolean
    ''' <summary>
    ''' Distance from the top face to the top of the pipe circles, in the same units as
    ''' Struttura.Spessore. It is multiplied by the scale for drawing, and it is also printed
    ''' unscaled followed by mm.
    ''' </summary>
    Public Property ProfonditàTubi As Single
    ''' <summary>
    ''' Pipe circle size and centre spacing in Spessore units, scaled at draw time. With a scale of
    ''' 0.4 the defaults give 4.8 px circles placed 30 px apart.
    ''' </summary>
    Public Property DiametroTubi As Single = 12
    Public Property PassoTubi As Single = 75
    Public Property DrawFreccia As Boolean
    ''' <summary>
    ''' Greys the lines and whitens every fill. Drawing with a nonzero EvidenzaStratoNumero sets
    ''' this property to True, and it stays True after the call.
    ''' </summary>
    Public Property Ghost As Boolean
    Public Property Legenda As Boolean
    ''' <summary>
    ''' Prefixes legend labels with the letters A, B and so on. The letters count only strips of
    ''' nonzero thickness, which is the same count NumeraStrati uses.
    ''' </summary>
    Public Property LegendaConLettere As Boolean
    ''' <summary>
    ''' Turns on the extra pass in the side-by-side layout that marks strips of Tipo 101 and 102.
    ''' </summary>
    Public Property Distanziatore As Boolean

    ''' <summary>
    ''' When True, strips get only their divider lines. The strip numbered EvidenzaStratoNumero is
    ''' still filled.
    ''' </summary>
    Public Property NoFill As Boolean

    ''' <summary>
    ''' Output: the origin and pixel size of the drawn strips, rewritten on every draw. Rectangle
    ''' holds integers, so the Single values are rounded when stored.
    ''' </summary>
    Public Property BoxDisegno As Rectangle
    ''' <summary>
    ''' Output: the pixels per Spessore unit chosen by the last Disegna or Disegna2 call, recorded
    ''' before ScalaAgg is applied.
    ''' </summary>
    Public Property ScalaPlot As Single
    ''' <summary>
    ''' The fill used for every strip when OverRideColor is set. Drawing in Ghost mode overwrites it
    ''' with White.
    ''' </summary>
    Public Property Colore As Color = Color.Black
    Public Property OverRideColor As Boolean
    ''' <summary>
    ''' Pixel offsets added to the computed origin before drawing. They move everything, including
    ''' the horizontal centre of the title.
    ''' </summary>
    Public Property Dx As Single
    Public Property dy As Single
    ''' <summary>
    ''' Extra multiplier on the scale, where 0 means none. It grows the drawing away from its
    ''' top-left origin, so a value of 2 doubles the size without recentring it.
    ''' </summary>
    Public Property ScalaAgg As Single
    ''' <summary>
    ''' Output, cleared on each draw. The side-by-side layout fills ListOfX with each strip's left
    ''' edge and then the right face, one entry more than Materiali. The stacked layout fills
    ''' ListOfY with strip tops and one closing value.
    ''' </summary>
    Public Property ListOfX As New List(Of Single)
    Public Property ListOfY As New List(Of Single)

    ''' <summary>
    ''' 1-based index into Materiali of the strip to show in RoyalBlue; 0 turns highlighting off.
    ''' </summary>
    Public Property EvidenzaStratoNumero As Integer
    ''' <summary>
    ''' 1-based index of a strip to darken with a translucent black overlay and label with its Nome.
    ''' Strip ids start at 1, so 0 matches no strip.
    ''' </summary>
    Public Property RettangoloSuStratoNumero As Integer

    ''' <summary>
    ''' Writes a letter beside each strip of nonzero thickness.
    ''' </summary>
    Public Property NumeraStrati As Boolean
    ''' <summary>
    ''' Writes the name, the thickness and U at the top of the drawing surface.
    ''' </summary>
    Public Property Titolo As Boolean

    ''' <summary>
    ''' The entry points apply this to the Graphics before drawing, and it remains set on the
    ''' caller's Graphics afterwards.
    ''' </summary>
    Public Property smoothingMode As SmoothingMode = Drawing2D.SmoothingMode.None
    Sub New()
    End Sub

    ''' <summary>
    ''' Keeps its own Opaca, built from the XML that _opaca produces, instead of holding a reference
    ''' to _opaca. If the argument is Nothing, Struttura stays Nothing and must be set before
    ''' drawing.
    ''' </summary>
    Sub New(_opaca As Opaca)
        ' Errors during the XML copy are suppressed, so they never escape from the constructor.
        On Error Resume Next
        If _opaca Is Nothing Then
            Exit Sub
        End If
        Struttura = New Opaca
        Struttura.FromXML(_opaca.ToXML)
    End Sub
    ''' <summary>
    ''' Sizes the cross-section to fit r and draws it. PercScala is the fraction of r.Height used as
    ''' strip length in the side-by-side layout, SpostaDx moves that layout 100 px right, and
    ''' Ricentra adds r.Left to the origin. r.Top is never added, so the vertical origin is measured
    ''' from the top of the surface.
    ''' </summary>
    Public Sub Disegna(contesto As Graphics, r As Rectangle, Optional PercScala As Single = 0.6, Optional ByVal SpostaDx As Boolean = False, Optional ByVal Ricentra As Boolean = False, Optional ByVal internoEsterno As Boolean = False)
        ' This handler also catches exceptions thrown inside DisegnaInterno, and execution resumes
        ' at the next statement of this method. A drawing can therefore stop part way without an
        ' error reaching the caller.
        On Error Resume Next
        ' An empty Tipo draws nothing and leaves ScalaPlot, BoxDisegno and the lists as the
        ' previous draw left them.
        If Struttura.Tipo = "" Then Exit Sub

        Dim Ox0, Oy0, ScalaX, AltezzaStruttura As Single

        ' The side-by-side layout is used for vertical structures and for inclined ones whose Tipo
        ' is neither Parete nor Copertura, compared case-insensitively. Every other case,
        ' including inclined Parete or Copertura, is stacked. DisegnaInterno repeats this same
        ' test, so the two must change together.
        If Struttura.isVerticale Or (Struttura.isInclinata And Not (Struttura.Tipo.ToLower = "Parete".ToLower Or Struttura.Tipo.ToLower = "Copertura".ToLower)) Then
            '--------------------------------------------------------------
            ScalaX = 0.45 * r.Width / Struttura.Spessore
            ' The total thickness takes 45% of r.Width and is centred horizontally. Example: for r
            ' 400×300 and Spessore 300, ScalaX is 0.6, the thickness is 180 px and Ox0 is 110.
            ' With PercScala 0.6 the strips are 180 px long and Oy0 is 60.
            Ox0 = r.Width / 2 + IIf(SpostaDx, 100, 0) - Struttura.Spessore * ScalaX / 2
            AltezzaStruttura = r.Height * PercScala
            Oy0 = r.Height / 2 - AltezzaStruttura / 2
            '---------------------------------------------------------------

        Else
            ' Stacked layout: the thickness takes 40% of r.Height and the width is RAPPORTO times
            ' that, centred both ways. Example: for r 400×300 and Spessore 300, ScalaX is 0.4, the
            ' stack is 120 px thick and 210 px wide, Ox0 is 95 and Oy0 is 90. AltezzaStruttura
            ' stays 0 because this layout takes its size from the thickness.
            ScalaX = 0.4 * r.Height / Struttura.Spessore
            Ox0 = (r.Width / 2 - Struttura.Spessore * RAPPORTO * ScalaX / 2)
            Oy0 = (r.Height / 2 - Struttura.Spessore * ScalaX / 2)

        End If

        If Ricentra Then
            Ox0 += r.Left
        End If
        ' ScalaPlot receives the scale before ScalaAgg is applied. A Spessore of 0 makes the scale
        ' infinite, and DisegnaInterno then draws nothing.
        ScalaPlot = ScalaX
        contesto.SmoothingMode = smoothingMode
        DisegnaInterno(contesto, Ox0, Oy0, ScalaX, AltezzaStruttura, internoEsterno)

    End Sub
    ''' <summary>
    ''' Draws at origin (Ox0, Oy0) with ScalaX pixels per Spessore unit; AltezzaStruttura is the
    ''' strip length in the side-by-side layout only. Strip fills come first, then divider and
    ''' boundary lines, and then spacer marks, arrow and legend on top. ListOfX or ListOfY is
    ''' rebuilt along the way.
    ''' </summary>
    Private Sub DisegnaInterno(Contesto As Graphics, Ox0 As Single, Oy0 As Single, ScalaX As Single, AltezzaStruttura As Single, Optional ByVal internoEsterno As Boolean = False)
        ' Guards against a zero total thickness, which gives Disegna an infinite scale.
        If Single.IsInfinity(ScalaX) Then Exit Sub
        Dim fn As New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
        Dim sf As New System.Drawing.StringFormat()
        ' Ellipsis trimming only takes effect for legend labels that are drawn into a bounding
        ' rectangle.
        sf.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
        Dim dim1, dim2, x, y As Single
        Dim OxI, OyI As Single

        ' The offsets go into Ox0 and Oy0 themselves, so BoxDisegno and the title position both
        ' include them.
        Ox0 += Dx
        Oy0 += dy

        If ScalaAgg <> 0 Then ScalaX *= ScalaAgg

        Dim OxPlot, OyPlot As Single
        Dim OxFreccia, OyFreccia, LunghezzaFreccia, TestaFreccia As Single

        Dim OxColore, OyColore, SpessoreBarriera As Single
        Dim rx As Rectangle
        Dim vrtx(6) As Point
        Dim id As Integer
        Dim BrushBack As New SolidBrush(Color.Azure)
        Dim PenRAL As New Pen(Color.DarkGray, 1)
        Dim PenMuro As New Pen(Color.Black, 1)
        Dim PenSottoStrato As New Pen(Color.Black, 1)
        ' Ghost greys only the boundary and divider pens; the outer face lines drawn with PenMuro
        ' stay black.
        If Ghost Then
            PenRAL.Color = Color.Gray
            PenSottoStrato.Color = Color.Gray
        End If

        ' OxI and OyI are the cursor that moves over the strips. OxPlot and OyPlot keep the
        ' starting corner for the arrow, pipes and boundary lines.
        OxI = Ox0
        OyI = Oy0
        OxPlot = OxI
        OyPlot = OyI

        ' The lists are cleared here, before any strip is drawn, so a draw that stops part way
        ' leaves only the entries it reached.
        ListOfX.Clear()
        ListOfY.Clear()

        '====================================================================
        If EvidenzaStratoNumero <> 0 Then Ghost = True
        ' num counts lettered strips. When a strip is highlighted, the line above sets Ghost on
        ' the property, where it stays True after this draw. The pens were already chosen, so they
        ' turn grey only on later draws, while this draw's arrow is already grey.
        Dim num As Integer

        ' Side-by-side layout: strips run left to right in Materiali order. Each strip is as wide
        ' as its scaled thickness and AltezzaStruttura tall.
        If Struttura.isVerticale Or (Struttura.isInclinata And Not (Struttura.Tipo.ToLower = "Parete".ToLower Or Struttura.Tipo.ToLower = "Copertura".ToLower)) Then



            '=========================================
            dim1 = Struttura.Spessore * ScalaX
            dim2 = AltezzaStruttura

            ' BoxDisegno covers the strips only, not the overhanging boundary lines, the arrow or
            ' the labels.
            BoxDisegno = New Rectangle(Ox0, Oy0, dim1, dim2)

            rx = New Rectangle(OxI - 0, OyI, 0, dim2)
            If Struttura.Materiali(0).Tipo = 0 Then
                Contesto.FillRectangle(BrushBack, rx)
            End If
            rx.Offset(dim1 + 0, 0)
            If Struttura.Materiali(Struttura.Materiali.Count - 1).Tipo = 0 Then
                Contesto.FillRectangle(BrushBack, rx)
            End If

            ' Overhang of the top and bottom boundary lines beyond each side, one fifteenth of the
            ' total width: 12 px for a section 180 px wide.
            SpessoreBarriera = Struttura.Spessore * ScalaX / 15

            ' OxColore and OyColore keep the starting corner for the legend after OxI has moved
            ' on.
            OxColore = OxI
            OyColore = OyI
            ' id numbers the strips from 1 so it can be compared with EvidenzaStratoNumero and
            ' RettangoloSuStratoNumero.
            For Each Stratotto In Struttura.Materiali
                id += 1
                ' A strip is filled unless NoFill is set, and the highlighted strip is filled even
                ' then. The divider lines below are drawn in every case.
                If Not NoFill Or (EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero) Then
                    Dim scuro As Color = Color.White
                    ' ColoreFill and ColoreLinea are read as packed ARGB integers. Rebuilding the
                    ' fill with alpha 255 draws a stored translucent colour as fully opaque.
                    scuro = Color.FromArgb(Stratotto.ColoreFill)
                    scuro = Color.FromArgb(255, scuro.R, scuro.G, scuro.B)

                    If Ghost Then
                        scuro = Color.White
                        ' Because Colore is written here, a later draw with OverRideColor but
                        ' without Ghost still fills with White unless the caller sets Colore
                        ' again.
                        Colore = scuro
                    End If

                    If OverRideColor Then
                        scuro = Colore
                    End If

                    ' This runs after the overrides. The highlighted layer is RoyalBlue, whatever
                    ' Ghost or OverRideColor say.
                    If EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero Then scuro = Color.RoyalBlue
                    Dim chiaro As Color = Color.FromArgb(Stratotto.ColoreLinea)
                    ' With Ghost or OverRideColor, hatch lines are drawn in Silver.
                    If OverRideColor Or Ghost Then chiaro = Color.Silver

                    ' rx is rebuilt only for strips that have thickness. Every fill that uses rx
                    ' is guarded by the same test, so a zero-thickness strip does not reuse the
                    ' previous strip's rectangle.
                    If Stratotto.Spessore > 0 Then
                        rx = New Rectangle(OxI, OyI, Stratotto.Spessore * ScalaX, dim2)
                    End If
                    ' TipoFill 8 passes the strip to Filler, with Simbolo choosing the pattern,
                    ' the line colour drawing it and the fill colour as background. This call is
                    ' not guarded by thickness.
                    If Stratotto.TipoFill = 8 Then
                        Filler(Contesto, Stratotto.Simbolo, chiaro, OxI, OyI, Stratotto.Spessore * ScalaX, dim2, scuro)
                    Else
                        If Stratotto.Spessore > 0 Then

                            ' HatchBrush takes the line colour first and the background second.
                            ' TipoFill 1, and any value without a Case here, leaves the strip
                            ' unfilled.
                            Select Case Stratotto.TipoFill
                                Case 0 ' [-]
                                    Dim BrushFill As New SolidBrush(scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 1 ' []
                                Case 2 ' [Horizontal]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Horizontal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 3 ' [Vertical]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Vertical, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 4 ' [/]
                                    Dim BrushFill As New HatchBrush(HatchStyle.ForwardDiagonal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 5 ' [\]
                                    Dim BrushFill As New HatchBrush(HatchStyle.BackwardDiagonal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 6 ' [+]
                                    Dim BrushFill As New HatchBrush(HatchStyle.SmallGrid, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 7 ' [x]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Cross, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 9 ' .....
                                    Dim BrushFill As New HatchBrush(HatchStyle.Percent30, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 10 ' ------
                                    Dim BrushFill As New HatchBrush(HatchStyle.Horizontal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 11 ' Weave
                                    Dim BrushFill As New HatchBrush(HatchStyle.Weave, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)

                            End Select

                        End If
                    End If
                    ' The overlay is black at alpha 120 out of 255, and the Nome is written just
                    ' below the bottom edge of the strips.
                    If RettangoloSuStratoNumero = id Then
                        rx = New Rectangle(OxI, OyI, Stratotto.Spessore * ScalaX, dim2)
                        Contesto.FillRectangle(New SolidBrush(Color.FromArgb(120, 0, 0, 0)), rx)
                        Contesto.DrawString(Stratotto.Nome, fn, Brushes.Black, OxI, OyI + dim2)
                    End If
                End If

                ' Left edge of every strip, drawn whether or not the strip was filled.
                Contesto.DrawLine(PenSottoStrato, OxI, OyI, OxI, OyI + dim2)
                ' Letters count only strips of nonzero thickness, so thicknesses 100, 0 and 50 are
                ' lettered A and B. Each letter is centred under its strip.
                If NumeraStrati And Stratotto.Spessore <> 0 Then
                    Dim sf2 As New Drawing.StringFormat()
                    sf2.Alignment = StringAlignment.Center
                    Contesto.DrawString(Chr(Asc("A") + num), New Font("Arial", 8), Brushes.Black, OxI + Stratotto.Spessore * ScalaX / 2, OyI + dim2, sf2)
                    num += 1
                End If

                ' Each strip's left edge is recorded before the cursor moves, so entry k is the
                ' left edge of strip k and entry k + 1 its right edge.
                ListOfX.Add(OxI)
                OxI += Stratotto.Spessore * ScalaX
            Next

            ' Draws the closing line at the right face, then grey boundary lines along the top and
            ' bottom that overhang by SpessoreBarriera, then the black outer faces.
            Contesto.DrawLine(PenSottoStrato, OxI, OyI, OxI, OyI + dim2)
            Contesto.DrawLine(PenRAL, OxPlot - SpessoreBarriera, OyI, OxPlot + dim1 + SpessoreBarriera, OyI)
            Contesto.DrawLine(PenRAL, OxPlot - SpessoreBarriera, OyI + dim2, OxPlot + dim1 + SpessoreBarriera, OyI + dim2)
            Contesto.DrawLine(PenMuro, OxPlot, OyI, OxPlot, OyI + dim2)
            Contesto.DrawLine(PenMuro, OxPlot + dim1, OyI, OxPlot + dim1, OyI + dim2)
            ' The right face is appended last, giving Materiali.Count + 1 entries; the spacer loop
            ' below depends on this.
            ListOfX.Add(OxI)

            ' This second pass walks the strips again from the left face, because OxI now sits at
            ' the right face.
            If Distanziatore Then

                OxI = OxPlot
                id = 0
                For Each Stratotto In Struttura.Materiali
                    id += 1
                    If Not NoFill Or (EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero) Then
                        If Stratotto.Spessore > 0 Then
                            ' A Tipo 101 strip gets a red dashed line, 4 px on and 4 px off, 2 px
                            ' outside each face whose Epsilon value lies strictly between 0 and
                            ' 0.4. EpsilonEsterno marks the right face and EpsilonInterno the left
                            ' face.
                            If Stratotto.Tipo = 101 Then
                                Dim Greek As New Pen(Color.Red, 2)
                                Greek.DashStyle = DashStyle.Custom
                                Greek.DashPattern = New Single() {4, 4}
                                If Stratotto.EpsilonEsterno < 0.4 And Stratotto.EpsilonEsterno > 0 Then
                                    Contesto.DrawLine(Greek, OxI + Stratotto.Spessore * ScalaX + 2, OyI, OxI + Stratotto.Spessore * ScalaX + 2, OyI + dim2)
                                End If
                                If Stratotto.EpsilonInterno < 0.4 And Stratotto.EpsilonInterno > 0 Then
                                    Contesto.DrawLine(Greek, OxI - 2, OyI, OxI - 2, OyI + dim2)
                                End If
                            End If
                        End If
                    End If
                    OxI += Stratotto.Spessore * ScalaX
                Next

                Dim DefaultSize As Single = 8

                ' The loop stops at Count - 2 so that k + 1 is always a valid ListOfX index. k
                ' also indexes Materiali, because the two lists are aligned.
                For k = 0 To ListOfX.Count - 2
                    If Struttura.Materiali(k).Tipo = 102 Then

                        ' A Tipo 102 strip gets a 40 px tall silver frame at the bottom of the
                        ' strip, inset 1 px from each side, with a white centre inset 8 px.
                        ' Example: a strip from x 100 to 130 gives a frame starting at 101, 28 px
                        ' wide, with a white centre 12 px wide.
                        x = ListOfX(k) + 1
                        Dim LarghezzaDistanziatore As Single = ListOfX(k + 1) - x - 1
                        Contesto.FillRectangle(Brushes.Silver, x, OyI + dim2 - 40, LarghezzaDistanziatore, 40)
                        Contesto.FillRectangle(Brushes.White, x + DefaultSize, OyI + dim2 - 40 + DefaultSize, LarghezzaDistanziatore - DefaultSize * 2, 40 - DefaultSize * 2)

                        Contesto.DrawRectangle(Pens.Gray, x, OyI + dim2 - 40, LarghezzaDistanziatore, 40)
                        Contesto.DrawRectangle(Pens.Gray, x + DefaultSize, OyI + dim2 - 40 + DefaultSize, LarghezzaDistanziatore - DefaultSize * 2, 40 - DefaultSize * 2)
                    End If
                Next

            End If

            ' Horizontal arrow across the section. The shaft starts 20 px left of the left face
            ' and ends 20 px past the right face, and its height is three quarters of the strip
            ' length. The head is 40 px long and reaches 40 px beyond the shaft on each side.
            If DrawFreccia Then
                Dim Spessore As Single = 20

                LunghezzaFreccia = dim1 + Spessore * 2
                TestaFreccia = Spessore * 2
                y = dim2 * 0.75
                x = Spessore * 2

                OxFreccia = OxPlot - Spessore
                OyFreccia = OyI + dim2 / 2
                ' The seven vertices run from the shaft's bottom-left corner through the lower
                ' barb, the tip and the upper barb back to the top-left. Point holds integers, so
                ' the coordinates are rounded to whole pixels.
                vrtx(0) = New Point(OxFreccia, OyFreccia + y / 2)
                vrtx(1) = New Point(OxFreccia + LunghezzaFreccia, OyFreccia + y / 2)
                vrtx(2) = New Point(OxFreccia + LunghezzaFreccia, OyFreccia + y / 2 + x)
                vrtx(3) = New Point(OxFreccia + LunghezzaFreccia + TestaFreccia, OyFreccia)
                vrtx(4) = New Point(OxFreccia + LunghezzaFreccia, OyFreccia - y / 2 - x)
                vrtx(5) = New Point(OxFreccia + LunghezzaFreccia, OyFreccia - y / 2)
                vrtx(6) = New Point(OxFreccia, OyFreccia - y / 2)


                ' Normally translucent red, fading from alpha 128 at the tail to 20 at the tip.
                ' Under Ghost, which a highlighted strip switches on, grey tones are used instead.
                Dim verdechiaro As Color
                If Ghost Then
                    verdechiaro = Color.FromArgb(60, 128, 128, 128)
                Else
                    verdechiaro = Color.FromArgb(128, 255, 0, 0)
                End If

                Dim verdescuro As Color
                If Ghost Then
                    verdescuro = Color.FromArgb(60, 192, 192, 192)
                Else
                    verdescuro = Color.FromArgb(20, 255, 0, 0)
                End If
                ' The gradient runs from the tail's mid-point to the tip.
                Dim b As New LinearGradientBrush(New Point(OxFreccia, OyFreccia), vrtx(3), verdechiaro, verdescuro)
                Contesto.FillPolygon(b, vrtx)
                Dim verde As New Pen(verdechiaro, 2)

            End If


            ' Labels sit left of the section, one row for each Materiali entry, spaced evenly down
            ' the strip length. Each label is joined to its strip's centre by a leader line ending
            ' in a dot.
            If Legenda Then

                x = Struttura.Spessore * ScalaX / 2 + OxColore
                y = (Struttura.Spessore * RAPPORTO * ScalaX / 2 + OyColore) * 2
                Dim OyLegenda As Single = OyI
                ' Integer row step: a strip length of 180 px with 4 entries gives 45 px per row.
                ' Zero-thickness entries get no label but still use up their row.
                Dim DeltaY As Integer = dim2 / Struttura.Materiali.Count
                Dim OxLegenda As Integer = 0
                ' xLegenda is the x of the left face, where labels end and leader lines start.
                Dim xLegenda As Single = (OxColore - OxLegenda)

                Dim xLegenda2 As Single = OxLegenda
                Dim k As Int16 = 0
                Dim StringToDisp As String
                For Each Stratotto In Struttura.Materiali
                    If Stratotto.Spessore > 0 Then
                        If LegendaConLettere Then

                            StringToDisp = Chr(Asc("A") + k) & " - " & Stratotto.Nome.Trim
                            k += 1
                        Else
                            StringToDisp = Stratotto.Nome.Trim
                        End If

                        Dim size As SizeF = Contesto.MeasureString(StringToDisp, fn)
                        ' Labels end 5 px before the left face. A label that would start left of x
                        ' 0 is drawn from x 0 into a box ending at the face instead, and trimmed
                        ' with an ellipsis.
                        Dim xLegenda2Left As Single = xLegenda - size.Width - 5

                        If xLegenda2Left < 0 Then
                            Dim r1 As New Rectangle(0, OyLegenda, xLegenda, size.Height)
                            Contesto.DrawString(StringToDisp, fn, Brushes.Black, r1, sf)
                        Else
                            Contesto.DrawString(StringToDisp, fn, Brushes.Black, xLegenda2Left, OyLegenda)
                        End If

                        ' xLegenda2 grows by half a strip before the dot and half a strip after
                        ' it, so each dot lands on its strip's centre measured from the left face.
                        ' Strips 60 and 120 px wide put their dots at 30 and 120.
                        xLegenda2 += Stratotto.Spessore * ScalaX / 2

                        ' The leader starts 10 px left of the face and runs horizontally through
                        ' the vertical centre of the label.
                        Contesto.DrawLine(Pens.SteelBlue, xLegenda - 10, OyLegenda + size.Height / 2, xLegenda + xLegenda2, OyLegenda + size.Height / 2)
                        Contesto.FillEllipse(Brushes.SteelBlue, xLegenda + xLegenda2 - 3, OyLegenda + size.Height / 2 - 3, 6, 6)

                        xLegenda2 += Stratotto.Spessore * ScalaX / 2
                    End If

                    OyLegenda += DeltaY
                Next
            End If
        Else
            ' Stacked layout. For Parete, Copertura and Soffitto (u), the first Materiali entry
            ' sits at the bottom and later entries stack upward; for any other Tipo the first
            ' entry sits at the top.
            Dim u As Boolean = Struttura.Tipo.ToLower = "Parete".ToLower Or Struttura.Tipo.ToLower = "Copertura".ToLower Or Struttura.Tipo.ToLower = "Soffitto".ToLower

            ' The stack thickness is the scaled Spessore, and its width is RAPPORTO times that.
            dim2 = Struttura.Spessore * ScalaX
            dim1 = dim2 * RAPPORTO
            BoxDisegno = New Rectangle(Ox0, Oy0, dim1, dim2)

            rx = New Rectangle(OxI, OyI - 0, dim1, 0)
            If Struttura.Materiali(0).Tipo = 0 Then
                Contesto.FillRectangle(BrushBack, rx)
            End If
            rx.Offset(0, dim2 + 0)
            If Struttura.Materiali(Struttura.Materiali.Count - 1).Tipo = 0 Then
                Contesto.FillRectangle(BrushBack, rx)
            End If
            OxColore = OxI
            OyColore = OyI
            ' For u, the cursor starts at the bottom face and each strip subtracts its thickness
            ' before it is drawn, so OyI is the strip's top while it is drawn. Example: in a 120
            ' px stack, a first strip 20 px thick is drawn from 100 to 120 px below the top face.
            If u Then
                OyI += (Struttura.Spessore * ScalaX)
            End If

            For Each Stratotto In Struttura.Materiali
                If u Then
                    OyI -= (Stratotto.Spessore * ScalaX)
                End If
                id += 1
                ' The fill rule matches the side-by-side loop: NoFill is overridden only for the
                ' highlighted strip.
                If Not NoFill Or (EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero) Then
                    Dim scuro As Color = Color.White
                    scuro = Color.FromArgb(Stratotto.ColoreFill)
                    ' Same colour rules as the side-by-side loop: alpha is forced to 255, Ghost
                    ' whitens the fill and overwrites Colore, and the highlighted layer turns
                    ' RoyalBlue.
                    scuro = Color.FromArgb(255, scuro.R, scuro.G, scuro.B)


                    If Ghost Then
                        scuro = Color.White
                        Colore = scuro
                    End If

                    If OverRideColor Then
                        scuro = Colore
                    End If

                    Dim chiaro As Color = Color.FromArgb(Stratotto.ColoreLinea)
                    If OverRideColor Or Ghost Then chiaro = Color.Silver

                    If EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero Then scuro = Color.RoyalBlue
                    ' Stacked strips pass Filler the full stack width as l and the strip thickness
                    ' as h. Whenever a strip is thinner than 1.75 times Struttura.Spessore, l
                    ' exceeds h and Filler takes its wide branch.
                    If Stratotto.TipoFill = 8 Then
                        Filler(Contesto, Stratotto.Simbolo, chiaro, OxI, OyI, dim1, Stratotto.Spessore * ScalaX, scuro)
                    Else
                        If Stratotto.Spessore > 0 Then
                            rx = New Rectangle(OxI, OyI, dim1, Stratotto.Spessore * ScalaX)
                            Select Case Stratotto.TipoFill
                                Case 0 ' [-]
                                    Dim BrushFill As New SolidBrush(scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 1 ' []
                                Case 2 ' [Horizontal]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Horizontal, scuro, chiaro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 3 ' [Vertical]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Vertical, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 4 ' [/]
                                    Dim BrushFill As New HatchBrush(HatchStyle.ForwardDiagonal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 5 ' [\]
                                    Dim BrushFill As New HatchBrush(HatchStyle.BackwardDiagonal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 6 ' [+]
                                    Dim BrushFill As New HatchBrush(HatchStyle.SmallGrid, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 7 ' [x]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Cross, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 9 ' .....
                                    Dim BrushFill As New HatchBrush(HatchStyle.Percent30, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 10 ' ------
                                    Dim BrushFill As New HatchBrush(HatchStyle.Horizontal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 11 ' Weave
                                    Dim BrushFill As New HatchBrush(HatchStyle.Weave, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)

                            End Select
                        End If
                    End If

                    ' The overlay label is written in white at the strip's top-left corner, inside
                    ' the darkened area.
                    If RettangoloSuStratoNumero = id Then
                        rx = New Rectangle(OxI, OyI, dim1, Stratotto.Spessore * ScalaX)
                        Contesto.FillRectangle(New SolidBrush(Color.FromArgb(120, 0, 0, 0)), rx)
                        Contesto.DrawString(Stratotto.Nome, fn, Brushes.White, OxI, OyI)
                    End If

                End If

                ' Divider along the strip's top edge; in a non-u stack the first divider is the
                ' top face.
                Contesto.DrawLine(PenSottoStrato, OxI, OyI, OxI + dim1, OyI)


                ' In a non-u stack ListOfY gets each strip's top and then the bottom face. In a u
                ' stack it gets the tops from the bottom strip upward, and the closing entry
                ' repeats the last top, which is the top face.
                ListOfY.Add(OyI)


                ' The letter is drawn just right of the right face, at the strip's mid-height, in
                ' 6 pt type.
                If NumeraStrati And Stratotto.Spessore <> 0 Then
                    Dim sfy As New Drawing.StringFormat
                    sfy.Alignment = StringAlignment.Near
                    sfy.LineAlignment = StringAlignment.Center

                    Contesto.DrawString(Chr(Asc("A") + num), New Font("Arial", 6), Brushes.Black, OxI + dim1, OyI + Stratotto.Spessore * ScalaX / 2, sfy)

                    num += 1
                End If

                ' Only a non-u stack moves the cursor down here; a u stack already moved it up at
                ' the start of the iteration.
                If u Then
                Else
                    OyI += (Stratotto.Spessore * ScalaX)
                End If

            Next

            ListOfY.Add(OyI)

            ' Pipe circles are drawn in two series moving outward from the centre, one starting
            ' half a pitch right of it and the other half a pitch left. Each circle's top lies
            ' ProfonditàTubi below the top face.
            If DrawTubi Then
                'Disegno tubi....
                Dim r As Single = DiametroTubi * ScalaX
                Dim i As Integer = 1
                ' r is used as the circle's diameter in pixels. Each crosshair arm reaches 1.2 r
                ' from the centre, past the edge of the circle.
                Dim px As Single = PassoTubi * ScalaX
                ' Subtracting r/2 centres each circle on its position in the series.
                Dim x0 As Single = OxPlot + dim1 / 2 + px / 2 - r / 2
                Dim x1 As Single = OxPlot + dim1 / 2 - px / 2 - r / 2
                Dim y0 As Single = OyPlot + ProfonditàTubi * ScalaX - (r * 3)
                Dim scala As Single = 1.2
                Dim penna As Pen
                penna = New Pen(Color.Black, 2)
                ' Draws at most 10 pairs. The loop stops once the right series passes the right
                ' face less one diameter, and the left series, moving symmetrically, stops with
                ' it. Example: for width 210 px, pitch 30 px and diameter 4.8 px, right circles
                ' sit at 117.6, 147.6 and 177.6 px from the left face, and left ones at 87.6, 57.6
                ' and 27.6.
                For i = 1 To 10
                    rx = New Rectangle(x0, OyPlot + ProfonditàTubi * ScalaX, r, r)
                    Contesto.FillEllipse(Brushes.White, rx)
                    Contesto.DrawEllipse(penna, rx)
                    Dim xc As Single = rx.Left + rx.Width / 2
                    Dim yc As Single = rx.Top + rx.Height / 2
                    Contesto.DrawLine(Pens.Black, xc, yc - r * scala, xc, yc + r * scala)
                    Contesto.DrawLine(Pens.Black, xc - r * scala, yc, xc + r * scala, yc)
                    x0 += px

                    rx = New Rectangle(x1, OyPlot + ProfonditàTubi * ScalaX, r, r)
                    Contesto.FillEllipse(Brushes.White, rx)
                    Contesto.DrawEllipse(penna, rx)
                    xc = rx.Left + rx.Width / 2
                    yc = rx.Top + rx.Height / 2
                    Contesto.DrawLine(Pens.Black, xc, yc - r * scala, xc, yc + r * scala)
                    Contesto.DrawLine(Pens.Black, xc - r * scala, yc, xc + r * scala, yc)
                    x1 -= px
                    If x0 > OxPlot + dim1 - r Then Exit For
                Next
                If QuotaTubi Then
                    Dim quota As Single = 40
                    Dim padding As Single = 5
                    Dim xq As Single = OxPlot + dim1 + (padding * 2)
                    Dim yq As Single = OyPlot
                    Contesto.DrawLine(Pens.Gray, xq, yq, xq + quota, yq)
                    Contesto.DrawLine(Pens.Gray, xq, yq + ProfonditàTubi * ScalaX, xq + quota, yq + ProfonditàTubi * ScalaX)
                    Contesto.DrawLine(Pens.Gray, xq + quota - padding, yq - padding, xq + quota - padding, yq + ProfonditàTubi * ScalaX + padding)
                    Dim sfy As New Drawing.StringFormat
                    sfy.LineAlignment = StringAlignment.Center
                    Contesto.DrawString($"{ProfonditàTubi.ToString} mm", New Font("Arial", 6), Brushes.Black, xq + quota, yq + ProfonditàTubi * ScalaX / 2, sfy)
                End If

            End If

            ' OyI is reset to the top face because the strip loop left it at the bottom (non-u) or
            ' at the top (u). OxI never moves in this layout, so it is still the left face.
            OyI = OyColore
            SpessoreBarriera = Struttura.Spessore * ScalaX / 15
            ' Grey boundary lines on the left and right faces overhang top and bottom by one
            ' fifteenth of the stack thickness. The black lines that follow close the top and
            ' bottom faces.
            Contesto.DrawLine(PenRAL, OxI, OyI - SpessoreBarriera, OxI, OyI + dim2 + SpessoreBarriera)
            Contesto.DrawLine(PenRAL, OxI + dim1, OyI - SpessoreBarriera, OxI + dim1, OyI + dim2 + SpessoreBarriera)

            Contesto.DrawLine(PenMuro, OxI, OyI, OxI + dim1, OyI)
            Contesto.DrawLine(PenMuro, OxI, OyI + dim2, OxI + dim1, OyI + dim2)

            ' Vertical arrow, three quarters of the stack width wide and centred horizontally. The
            ' shaft is the thickness plus 40 px long, and the head adds 40 px of length and a 40
            ' px barb on each side.
            If DrawFreccia Then
                Dim Spessore As Single = 20
                LunghezzaFreccia = dim2 + Spessore * 2
                TestaFreccia = Spessore * 2
                y = dim1 * 0.75
                x = Spessore * 2

                ' For u the shaft starts 20 px below the bottom face and the tip ends 60 px above
                ' the top face. Otherwise the shaft starts 20 px above the top face and the
                ' tip ends 60 px below the bottom face. Example: with dim2 of 120 the shaft starts
                ' 20 px above and the tip lies 180 px below the top face.
                If u Then
                    OxFreccia = OxPlot + dim1 / 2 - y / 2
                    OyFreccia = OyI + dim2 + Spessore
                    vrtx(0) = New Point(OxFreccia, OyFreccia)
                    vrtx(1) = New Point(OxFreccia, OyFreccia - LunghezzaFreccia)
                    vrtx(2) = New Point(OxFreccia - x, OyFreccia - LunghezzaFreccia)
                    vrtx(3) = New Point(OxFreccia + y / 2, OyFreccia - LunghezzaFreccia - TestaFreccia)
                    vrtx(4) = New Point(OxFreccia + y + x, OyFreccia - LunghezzaFreccia)
                    vrtx(5) = New Point(OxFreccia + y, OyFreccia - LunghezzaFreccia)
                    vrtx(6) = New Point(OxFreccia + y, OyFreccia)
                Else
                    OxFreccia = OxPlot + dim1 / 2 - y / 2
                    OyFreccia = OyI - Spessore
                    vrtx(0) = New Point(OxFreccia, OyFreccia)
                    vrtx(1) = New Point(OxFreccia, OyFreccia + LunghezzaFreccia)
                    vrtx(2) = New Point(OxFreccia - x, OyFreccia + LunghezzaFreccia)
                    vrtx(3) = New Point(OxFreccia + y / 2, OyFreccia + LunghezzaFreccia + TestaFreccia)
                    vrtx(4) = New Point(OxFreccia + y + x, OyFreccia + LunghezzaFreccia)
                    vrtx(5) = New Point(OxFreccia + y, OyFreccia + LunghezzaFreccia)
                    vrtx(6) = New Point(OxFreccia + y, OyFreccia)
                End If

                Dim verdechiaro As Color
                If Ghost Then
                    verdechiaro = Color.FromArgb(60, 128, 128, 128)
                Else
                    verdechiaro = Color.FromArgb(128, 255, 0, 0)
                End If

                Dim verdescuro As Color
                If Ghost Then
                    verdescuro = Color.FromArgb(60, 192, 192, 192)
                Else
                    verdescuro = Color.FromArgb(20, 255, 0, 0)
                End If
                ' The gradient runs from the middle of the shaft's base to the tip.
                Dim b As New LinearGradientBrush(New Point(OxFreccia + y / 2, OyFreccia), vrtx(3), verdechiaro, verdescuro)
                Contesto.FillPolygon(b, vrtx)
                Dim verde As New Pen(verdechiaro, 2)
            End If


            ' Labels step diagonally from the top edge of the surface towards the stack's top-left
            ' corner, one step for each Materiali entry. Each label sends a vertical leader down
            ' to a dot at its strip's mid-depth.
            If Legenda Then
                x = Struttura.Spessore * RAPPORTO * ScalaX / 2 + OxColore
                y = (Struttura.Spessore * ScalaX / 2 + OyColore) * 2

                Dim OyLegenda As Single = 0
                ' The row step divides the space above the stack by the entry count, and the
                ' column step divides the stack width; both are rounded to whole pixels. Example:
                ' with OyColore 90, a 210 px stack and 3 entries, labels sit at (OxColore, 0),
                ' (+70, 30) and (+140, 60).
                Dim DeltaY As Integer = OyColore / Struttura.Materiali.Count
                Dim OxLegenda As Single = OxColore
                Dim DeltaX As Integer = dim1 / Struttura.Materiali.Count
                Dim xLegenda As Single = 0
                ' Right limit for labels: twice OxColore plus the stack width. Under Disegna's
                ' centring, with no Dx, ScalaAgg or Ricentra, this equals r.Width.
                Dim OxLegenda2 As Single = (Struttura.Spessore * RAPPORTO * ScalaX / 2 + OxColore) * 2
                Dim StringToDisp As String

                Dim sid As Short
                ' A u stack walks the entries from last to first, that is top strip first, so its
                ' letters start at the count of nonzero strips minus one and fall. With three
                ' strips the top is labelled C, then B, then A, matching NumeraStrati, which
                ' letters from the bottom up.
                If u Then
                    For l = 0 To Struttura.Materiali.Count - 1
                        Dim Mat As Materiale = Struttura.Materiali(Struttura.Materiali.Count - 1 - l)
                        If Mat.Spessore > 0 Then
                            sid += 1
                        End If
                    Next
                    sid -= 1
                Else
                    sid = 0
                End If

                For i = 0 To Struttura.Materiali.Count - 1
                    Dim Mat As Materiale
                    If u Then
                        Mat = Struttura.Materiali(Struttura.Materiali.Count - 1 - i)
                    Else
                        Mat = Struttura.Materiali(i)
                    End If

                    If Mat.Spessore > 0 Then
                        If LegendaConLettere Then
                            StringToDisp = Chr(Asc("A") + sid) & " - " & Mat.Nome.Trim
                            If u Then
                                sid -= 1
                            Else
                                sid += 1
                            End If

                        Else
                            StringToDisp = Mat.Nome.Trim
                        End If

                        Dim size As SizeF = Contesto.MeasureString(StringToDisp, fn)

                        ' A label that runs past OxLegenda2 is drawn into a box ending 1 px before
                        ' that limit, with ellipsis trimming.
                        If OxLegenda + size.Width > OxLegenda2 Then
                            Dim r1 As New Rectangle(OxLegenda, OyLegenda, OxLegenda2 - OxLegenda - 1, size.Height)
                            Contesto.DrawString(StringToDisp, fn, Brushes.Black, r1, sf)
                        Else
                            Contesto.DrawString(StringToDisp, fn, Brushes.Black, OxLegenda, OyLegenda)
                        End If

                        ' xLegenda adds up thickness in label order, so OyColore + xLegenda is the
                        ' centre depth of the current strip measured from the top face.
                        xLegenda += Mat.Spessore * ScalaX / 2

                        ' The leader runs from the label's bottom edge, half a text height right
                        ' of where the label starts, straight down to the dot.
                        Contesto.DrawLine(Pens.SteelBlue, OxLegenda + size.Height / 2, OyLegenda + size.Height, OxLegenda + size.Height / 2, OyColore + xLegenda)
                        Contesto.FillEllipse(Brushes.SteelBlue, OxLegenda + size.Height / 2 - 3, OyColore + xLegenda - 3, 6, 6)
                        xLegenda += Mat.Spessore * ScalaX / 2
                    End If

                    OxLegenda += DeltaX
                    OyLegenda += DeltaY
                Next
            End If

        End If

        ' Two-line title: Nome, then the thickness to one decimal and U to three decimals, so
        ' Spessore 300 and U 0.2854 give s=300.0 mm - U=0.285 W/m²K. It is centred at y 0 over Ox0
        ' plus half the scaled Spessore.
        If Titolo Then
            Dim s As String
            s = Struttura.Nome + vbCrLf + "s=" & Format(Struttura.Spessore, "0.0") & " mm"
            s += " - U=" & Format(Struttura.U, "0.000") & " W/m²K"

            Dim StringFont As New Font("Arial", 10, FontStyle.Bold)
            Dim sfy As New Drawing.StringFormat
            sfy.Alignment = StringAlignment.Center

            Contesto.DrawString(s, StringFont, Brushes.Black, (Ox0 + Struttura.Spessore * ScalaX / 2), 0, sfy)

        End If

    End Sub
    '==============================================================
    Public Sub Disegna2(contesto As Graphics, r As Rectangle, Optional PercScala As Single = 0.6, Optional ByVal SpostaDx As Boolean = False, Optional ByVal Ricentra As Boolean = False, Optional ByVal internoEsterno As Boolean = False)
        ' Fits a section with fixed 3:1 proportions into 80% of r and draws it through
        ' DisegnaInterno2. Errors, including those thrown in DisegnaInterno2, are handled the same
        ' way as in Disegna.
        On Error Resume Next
        If Struttura.Tipo = "" Then Exit Sub

        Dim Ox0, Oy0, ScalaX, AltezzaStruttura As Single
        ' The long side is RapportoFisso times the thickness and takes FattoreOccupazione of the
        ' matching side of r.
        Dim RapportoFisso As Single = 3
        Dim FattoreOccupazione As Single = 0.8


        ' Same layout test as in Disegna and in both interior methods.
        If Struttura.isVerticale Or (Struttura.isInclinata And Not (Struttura.Tipo.ToLower = "Parete".ToLower Or Struttura.Tipo.ToLower = "Copertura".ToLower)) Then
            '--------------------------------------------------------------
            AltezzaStruttura = FattoreOccupazione * r.Height
            ' Example: for r 400×300 and Spessore 300, the strip length is 240 px, ScalaX is about
            ' 0.267, the thickness is 80 px, Ox0 is 160 and Oy0 is 30.
            ScalaX = AltezzaStruttura / (RapportoFisso * Struttura.Spessore)
            Ox0 = (r.Width - Struttura.Spessore * ScalaX) / 2
            Oy0 = (r.Height - AltezzaStruttura) / 2
            '---------------------------------------------------------------

        Else
            ' Stacked: the width is 80% of r.Width, and only r.Width sets the scale. Example: for
            ' r 400×300 and Spessore 300, the width is 320 px, ScalaX is about 0.356, the
            ' thickness is about 106.7 px, Ox0 is 40 and Oy0 is about 96.7.
            AltezzaStruttura = FattoreOccupazione * r.Width
            ScalaX = AltezzaStruttura / (RapportoFisso * Struttura.Spessore)
            Ox0 = (r.Width - AltezzaStruttura) / 2
            Oy0 = (r.Height - Struttura.Spessore * ScalaX) / 2
        End If

        If Ricentra Then
            Ox0 += r.Left
        End If
        ScalaPlot = ScalaX
        contesto.SmoothingMode = smoothingMode
        ' RapportoFisso is passed as ScalaAltraDimensione, the ratio of the other dimension to the
        ' thickness.
        DisegnaInterno2(contesto, Ox0, Oy0, ScalaX, RapportoFisso, internoEsterno)

    End Sub

    ''' <summary>
    ''' Draws in the same way as DisegnaInterno, except that in both layouts the dimension other
    ''' than thickness is ScalaAltraDimensione times the scaled thickness, instead of
    ''' AltezzaStruttura or RAPPORTO. Fills, lists, spacer marks, arrow, legend, pipes and title
    ''' follow the same steps.
    ''' </summary>
    Private Sub DisegnaInterno2(Contesto As Graphics, Ox0 As Single, Oy0 As Single, ScalaX As Single, ScalaAltraDimensione As Single, Optional ByVal internoEsterno As Boolean = False)
        ' Stops when a zero thickness has made the scale infinite in Disegna2.
        If Single.IsInfinity(ScalaX) Then Exit Sub
        Dim fn As New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
        Dim sf As New System.Drawing.StringFormat()
        sf.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
        Dim dim1, dim2, x, y As Single
        Dim OxI, OyI As Single

        Ox0 += Dx
        Oy0 += dy

        ' ScalaAgg is applied after Disegna2 has stored ScalaPlot, so ScalaPlot excludes it here
        ' as well.
        If ScalaAgg <> 0 Then ScalaX *= ScalaAgg

        Dim OxPlot, OyPlot As Single
        Dim OxFreccia, OyFreccia, LunghezzaFreccia, TestaFreccia As Single

        Dim OxColore, OyColore, SpessoreBarriera As Single
        Dim rx As Rectangle
        Dim vrtx(6) As Point
        Dim id As Integer
        Dim BrushBack As New SolidBrush(Color.Azure)
        Dim PenRAL As New Pen(Color.DarkGray, 1)
        Dim PenMuro As New Pen(Color.Black, 1)
        Dim PenSottoStrato As New Pen(Color.Black, 1)
        If Ghost Then
            PenRAL.Color = Color.Gray
            PenSottoStrato.Color = Color.Gray
        End If

        OxI = Ox0
        OyI = Oy0
        OxPlot = OxI
        OyPlot = OyI

        ListOfX.Clear()
        ListOfY.Clear()

        '====================================================================
        If EvidenzaStratoNumero <> 0 Then Ghost = True
        ' As in DisegnaInterno, a highlight has just set the Ghost property permanently, after the
        ' pens were chosen.
        Dim num As Integer

        If Struttura.isVerticale Or (Struttura.isInclinata And Not (Struttura.Tipo.ToLower = "Parete".ToLower Or Struttura.Tipo.ToLower = "Copertura".ToLower)) Then



            '=========================================
            dim1 = Struttura.Spessore * ScalaX
            ' The strip length is ScalaAltraDimensione times the section width: 3 × 80 = 240 px in
            ' Disegna2's example.
            dim2 = dim1 * ScalaAltraDimensione

            BoxDisegno = New Rectangle(Ox0, Oy0, dim1, dim2)

            rx = New Rectangle(OxI - 0, OyI, 0, dim2)
            If Struttura.Materiali(0).Tipo = 0 Then
                Contesto.FillRectangle(BrushBack, rx)
            End If
            rx.Offset(dim1 + 0, 0)
            If Struttura.Materiali(Struttura.Materiali.Count - 1).Tipo = 0 Then
                Contesto.FillRectangle(BrushBack, rx)
            End If

            ' The top and bottom boundary lines overhang by one fifteenth of the section width.
            SpessoreBarriera = Struttura.Spessore * ScalaX / 15

            OxColore = OxI
            OyColore = OyI
            ' Fill, divider and lettering loop, with the same colour and NoFill rules as in
            ' DisegnaInterno.
            For Each Stratotto In Struttura.Materiali
                id += 1
                If Not NoFill Or (EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero) Then
                    Dim scuro As Color = Color.White
                    scuro = Color.FromArgb(Stratotto.ColoreFill)
                    scuro = Color.FromArgb(255, scuro.R, scuro.G, scuro.B)

                    If Ghost Then
                        scuro = Color.White
                        Colore = scuro
                    End If

                    If OverRideColor Then
                        scuro = Colore
                    End If

                    If EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero Then scuro = Color.RoyalBlue
                    Dim chiaro As Color = Color.FromArgb(Stratotto.ColoreLinea)
                    If OverRideColor Or Ghost Then chiaro = Color.Silver

                    If Stratotto.Spessore > 0 Then
                        rx = New Rectangle(OxI, OyI, Stratotto.Spessore * ScalaX, dim2)
                    End If
                    ' Side-by-side strips pass their scaled thickness as l and the full strip
                    ' length as h, so Filler takes its tall branch whenever a strip is narrower
                    ' than the strip length.
                    If Stratotto.TipoFill = 8 Then
                        Filler(Contesto, Stratotto.Simbolo, chiaro, OxI, OyI, Stratotto.Spessore * ScalaX, dim2, scuro)
                    Else
                        If Stratotto.Spessore > 0 Then

                            Select Case Stratotto.TipoFill
                                Case 0 ' [-]
                                    Dim BrushFill As New SolidBrush(scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 1 ' []
                                Case 2 ' [Horizontal]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Horizontal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 3 ' [Vertical]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Vertical, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 4 ' [/]
                                    Dim BrushFill As New HatchBrush(HatchStyle.ForwardDiagonal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 5 ' [\]
                                    Dim BrushFill As New HatchBrush(HatchStyle.BackwardDiagonal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 6 ' [+]
                                    Dim BrushFill As New HatchBrush(HatchStyle.SmallGrid, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 7 ' [x]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Cross, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 9 ' .....
                                    Dim BrushFill As New HatchBrush(HatchStyle.Percent30, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 10 ' ------
                                    Dim BrushFill As New HatchBrush(HatchStyle.Horizontal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 11 ' Weave
                                    Dim BrushFill As New HatchBrush(HatchStyle.Weave, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)

                            End Select

                        End If
                    End If
                    ' The darkened strip's Nome is written just below the bottom edge of the
                    ' section.
                    If RettangoloSuStratoNumero = id Then
                        rx = New Rectangle(OxI, OyI, Stratotto.Spessore * ScalaX, dim2)
                        Contesto.FillRectangle(New SolidBrush(Color.FromArgb(120, 0, 0, 0)), rx)
                        Contesto.DrawString(Stratotto.Nome, fn, Brushes.Black, OxI, OyI + dim2)
                    End If
                End If

                Contesto.DrawLine(PenSottoStrato, OxI, OyI, OxI, OyI + dim2)
                If NumeraStrati And Stratotto.Spessore <> 0 Then
                    Dim sf2 As New Drawing.StringFormat()
                    sf2.Alignment = StringAlignment.Center
                    Contesto.DrawString(Chr(Asc("A") + num), New Font("Arial", 8), Brushes.Black, OxI + Stratotto.Spessore * ScalaX / 2, OyI + dim2, sf2)
                    num += 1
                End If

                ' One left edge per strip is recorded here, and the right face is appended after
                ' the loop.
                ListOfX.Add(OxI)
                OxI += Stratotto.Spessore * ScalaX
            Next

            Contesto.DrawLine(PenSottoStrato, OxI, OyI, OxI, OyI + dim2)
            Contesto.DrawLine(PenRAL, OxPlot - SpessoreBarriera, OyI, OxPlot + dim1 + SpessoreBarriera, OyI)
            Contesto.DrawLine(PenRAL, OxPlot - SpessoreBarriera, OyI + dim2, OxPlot + dim1 + SpessoreBarriera, OyI + dim2)
            Contesto.DrawLine(PenMuro, OxPlot, OyI, OxPlot, OyI + dim2)
            Contesto.DrawLine(PenMuro, OxPlot + dim1, OyI, OxPlot + dim1, OyI + dim2)
            ListOfX.Add(OxI)

            ' The spacer pass restarts from the left face and relies on ListOfX having one entry
            ' more than Materiali.
            If Distanziatore Then

                OxI = OxPlot
                id = 0
                For Each Stratotto In Struttura.Materiali
                    id += 1
                    If Not NoFill Or (EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero) Then
                        If Stratotto.Spessore > 0 Then
                            If Stratotto.Tipo = 101 Then
                                Dim Greek As New Pen(Color.Red, 2)
                                Greek.DashStyle = DashStyle.Custom
                                Greek.DashPattern = New Single() {4, 4}
                                If Stratotto.EpsilonEsterno < 0.4 And Stratotto.EpsilonEsterno > 0 Then
                                    Contesto.DrawLine(Greek, OxI + Stratotto.Spessore * ScalaX + 2, OyI, OxI + Stratotto.Spessore * ScalaX + 2, OyI + dim2)
                                End If
                                If Stratotto.EpsilonInterno < 0.4 And Stratotto.EpsilonInterno > 0 Then
                                    Contesto.DrawLine(Greek, OxI - 2, OyI, OxI - 2, OyI + dim2)
                                End If
                            End If
                        End If
                    End If
                    OxI += Stratotto.Spessore * ScalaX
                Next

                Dim DefaultSize As Single = 8

                ' k + 1 stays within ListOfX, and k indexes the matching strip in Materiali.
                For k = 0 To ListOfX.Count - 2
                    If Struttura.Materiali(k).Tipo = 102 Then

                        x = ListOfX(k) + 1
                        Dim LarghezzaDistanziatore As Single = ListOfX(k + 1) - x - 1
                        Contesto.FillRectangle(Brushes.Silver, x, OyI + dim2 - 40, LarghezzaDistanziatore, 40)
                        Contesto.FillRectangle(Brushes.White, x + DefaultSize, OyI + dim2 - 40 + DefaultSize, LarghezzaDistanziatore - DefaultSize * 2, 40 - DefaultSize * 2)

                        Contesto.DrawRectangle(Pens.Gray, x, OyI + dim2 - 40, LarghezzaDistanziatore, 40)
                        Contesto.DrawRectangle(Pens.Gray, x + DefaultSize, OyI + dim2 - 40 + DefaultSize, LarghezzaDistanziatore - DefaultSize * 2, 40 - DefaultSize * 2)
                    End If
                Next

            End If

            ' With the 3:1 ratio, the shaft is 40 px longer than the section width and 2.25 times
            ' the width tall.
            If DrawFreccia Then
                Dim Spessore As Single = 20

                LunghezzaFreccia = dim1 + Spessore * 2
                TestaFreccia = Spessore * 2
                y = dim2 * 0.75
                x = Spessore * 2

                OxFreccia = OxPlot - Spessore
                OyFreccia = OyI + dim2 / 2
                vrtx(0) = New Point(OxFreccia, OyFreccia + y / 2)
                vrtx(1) = New Point(OxFreccia + LunghezzaFreccia, OyFreccia + y / 2)
                vrtx(2) = New Point(OxFreccia + LunghezzaFreccia, OyFreccia + y / 2 + x)
                vrtx(3) = New Point(OxFreccia + LunghezzaFreccia + TestaFreccia, OyFreccia)
                vrtx(4) = New Point(OxFreccia + LunghezzaFreccia, OyFreccia - y / 2 - x)
                vrtx(5) = New Point(OxFreccia + LunghezzaFreccia, OyFreccia - y / 2)
                vrtx(6) = New Point(OxFreccia, OyFreccia - y / 2)


                Dim verdechiaro As Color
                If Ghost Then
                    verdechiaro = Color.FromArgb(60, 128, 128, 128)
                Else
                    verdechiaro = Color.FromArgb(128, 255, 0, 0)
                End If

                Dim verdescuro As Color
                If Ghost Then
                    verdescuro = Color.FromArgb(60, 192, 192, 192)
                Else
                    verdescuro = Color.FromArgb(20, 255, 0, 0)
                End If
                Dim b As New LinearGradientBrush(New Point(OxFreccia, OyFreccia), vrtx(3), verdechiaro, verdescuro)
                Contesto.FillPolygon(b, vrtx)
                Dim verde As New Pen(verdechiaro, 2)

            End If


            ' The legend sits left of the section, one evenly spaced row per Materiali entry down
            ' the strip length.
            If Legenda Then

                x = Struttura.Spessore * ScalaX / 2 + OxColore
                y = (Struttura.Spessore * RAPPORTO * ScalaX / 2 + OyColore) * 2
                Dim OyLegenda As Single = OyI
                Dim DeltaY As Integer = dim2 / Struttura.Materiali.Count
                Dim OxLegenda As Integer = 0
                Dim xLegenda As Single = (OxColore - OxLegenda)

                Dim xLegenda2 As Single = OxLegenda
                Dim k As Int16 = 0
                Dim StringToDisp As String
                For Each Stratotto In Struttura.Materiali
                    If Stratotto.Spessore > 0 Then
                        If LegendaConLettere Then

                            StringToDisp = Chr(Asc("A") + k) & " - " & Stratotto.Nome.Trim
                            k += 1
                        Else
                            StringToDisp = Stratotto.Nome.Trim
                        End If

                        Dim size As SizeF = Contesto.MeasureString(StringToDisp, fn)
                        Dim xLegenda2Left As Single = xLegenda - size.Width - 5

                        If xLegenda2Left < 0 Then
                            Dim r1 As New Rectangle(0, OyLegenda, xLegenda, size.Height)
                            Contesto.DrawString(StringToDisp, fn, Brushes.Black, r1, sf)
                        Else
                            Contesto.DrawString(StringToDisp, fn, Brushes.Black, xLegenda2Left, OyLegenda)
                        End If

                        xLegenda2 += Stratotto.Spessore * ScalaX / 2

                        Contesto.DrawLine(Pens.SteelBlue, xLegenda - 10, OyLegenda + size.Height / 2, xLegenda + xLegenda2, OyLegenda + size.Height / 2)
                        Contesto.FillEllipse(Brushes.SteelBlue, xLegenda + xLegenda2 - 3, OyLegenda + size.Height / 2 - 3, 6, 6)

                        xLegenda2 += Stratotto.Spessore * ScalaX / 2
                    End If

                    OyLegenda += DeltaY
                Next
            End If
        Else
            ' u chooses bottom-up stacking for Parete, Copertura and Soffitto, compared
            ' case-insensitively.
            Dim u As Boolean = Struttura.Tipo.ToLower = "Parete".ToLower Or Struttura.Tipo.ToLower = "Copertura".ToLower Or Struttura.Tipo.ToLower = "Soffitto".ToLower

            dim2 = Struttura.Spessore * ScalaX
            ' The stack width is ScalaAltraDimensione times the thickness: 3 × 106.7 = 320 px in
            ' Disegna2's example.
            dim1 = dim2 * ScalaAltraDimensione
            BoxDisegno = New Rectangle(Ox0, Oy0, dim1, dim2)

            rx = New Rectangle(OxI, OyI - 0, dim1, 0)
            If Struttura.Materiali(0).Tipo = 0 Then
                Contesto.FillRectangle(BrushBack, rx)
            End If
            rx.Offset(0, dim2 + 0)
            If Struttura.Materiali(Struttura.Materiali.Count - 1).Tipo = 0 Then
                Contesto.FillRectangle(BrushBack, rx)
            End If
            OxColore = OxI
            OyColore = OyI
            ' For u the cursor starts at the bottom face and moves up by each strip's thickness
            ' before drawing it.
            If u Then
                OyI += (Struttura.Spessore * ScalaX)
            End If

            For Each Stratotto In Struttura.Materiali
                If u Then
                    OyI -= (Stratotto.Spessore * ScalaX)
                End If
                id += 1
                If Not NoFill Or (EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero) Then
                    Dim scuro As Color = Color.White
                    scuro = Color.FromArgb(Stratotto.ColoreFill)
                    scuro = Color.FromArgb(255, scuro.R, scuro.G, scuro.B)


                    If Ghost Then
                        scuro = Color.White
                        Colore = scuro
                    End If

                    If OverRideColor Then
                        scuro = Colore
                    End If

                    Dim chiaro As Color = Color.FromArgb(Stratotto.ColoreLinea)
                    If OverRideColor Or Ghost Then chiaro = Color.Silver

                    If EvidenzaStratoNumero <> 0 And id = EvidenzaStratoNumero Then scuro = Color.RoyalBlue
                    ' Filler receives the full stack width as l and the strip thickness as h.
                    If Stratotto.TipoFill = 8 Then
                        Filler(Contesto, Stratotto.Simbolo, chiaro, OxI, OyI, dim1, Stratotto.Spessore * ScalaX, scuro)
                    Else
                        If Stratotto.Spessore > 0 Then
                            rx = New Rectangle(OxI, OyI, dim1, Stratotto.Spessore * ScalaX)
                            Select Case Stratotto.TipoFill
                                Case 0 ' [-]
                                    Dim BrushFill As New SolidBrush(scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 1 ' []
                                Case 2 ' [Horizontal]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Horizontal, scuro, chiaro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 3 ' [Vertical]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Vertical, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 4 ' [/]
                                    Dim BrushFill As New HatchBrush(HatchStyle.ForwardDiagonal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 5 ' [\]
                                    Dim BrushFill As New HatchBrush(HatchStyle.BackwardDiagonal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 6 ' [+]
                                    Dim BrushFill As New HatchBrush(HatchStyle.SmallGrid, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 7 ' [x]
                                    Dim BrushFill As New HatchBrush(HatchStyle.Cross, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 9 ' .....
                                    Dim BrushFill As New HatchBrush(HatchStyle.Percent30, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 10 ' ------
                                    Dim BrushFill As New HatchBrush(HatchStyle.Horizontal, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)
                                Case 11 ' Weave
                                    Dim BrushFill As New HatchBrush(HatchStyle.Weave, chiaro, scuro)
                                    Contesto.FillRectangle(BrushFill, rx)

                            End Select
                        End If
                    End If

                    ' The darkened strip's Nome is written in white inside the overlay.
                    If RettangoloSuStratoNumero = id Then
                        rx = New Rectangle(OxI, OyI, dim1, Stratotto.Spessore * ScalaX)
                        Contesto.FillRectangle(New SolidBrush(Color.FromArgb(120, 0, 0, 0)), rx)
                        Contesto.DrawString(Stratotto.Nome, fn, Brushes.White, OxI, OyI)
                    End If

                End If

                Contesto.DrawLine(PenSottoStrato, OxI, OyI, OxI + dim1, OyI)


                ' ListOfY records the top of each strip in drawing order; for u the closing entry
                ' repeats the top face.
                ListOfY.Add(OyI)


                If NumeraStrati And Stratotto.Spessore <> 0 Then
                    Dim sfy As New Drawing.StringFormat
                    sfy.Alignment = StringAlignment.Near
                    sfy.LineAlignment = StringAlignment.Center

                    Contesto.DrawString(Chr(Asc("A") + num), New Font("Arial", 6), Brushes.Black, OxI + dim1, OyI + Stratotto.Spessore * ScalaX / 2, sfy)

                    num += 1
                End If

                If u Then
                Else
                    OyI += (Stratotto.Spessore * ScalaX)
                End If

            Next

            ListOfY.Add(OyI)

            ' Pipe layout as in DisegnaInterno; the stop test against the right face ends both
            ' series together.
            If DrawTubi Then
                'Disegno tubi....
                Dim r As Single = DiametroTubi * ScalaX
                Dim i As Integer = 1
                Dim px As Single = PassoTubi * ScalaX
                Dim x0 As Single = OxPlot + dim1 / 2 + px / 2 - r / 2
                Dim x1 As Single = OxPlot + dim1 / 2 - px / 2 - r / 2
                Dim y0 As Single = OyPlot + ProfonditàTubi * ScalaX - (r * 3)
                Dim scala As Single = 1.2
                Dim penna As Pen
                penna = New Pen(Color.Black, 2)
                For i = 1 To 10
                    rx = New Rectangle(x0, OyPlot + ProfonditàTubi * ScalaX, r, r)
                    Contesto.FillEllipse(Brushes.White, rx)
                    Contesto.DrawEllipse(penna, rx)
                    Dim xc As Single = rx.Left + rx.Width / 2
                    Dim yc As Single = rx.Top + rx.Height / 2
                    Contesto.DrawLine(Pens.Black, xc, yc - r * scala, xc, yc + r * scala)
                    Contesto.DrawLine(Pens.Black, xc - r * scala, yc, xc + r * scala, yc)
                    x0 += px

                    rx = New Rectangle(x1, OyPlot + ProfonditàTubi * ScalaX, r, r)
                    Contesto.FillEllipse(Brushes.White, rx)
                    Contesto.DrawEllipse(penna, rx)
                    xc = rx.Left + rx.Width / 2
                    yc = rx.Top + rx.Height / 2
                    Contesto.DrawLine(Pens.Black, xc, yc - r * scala, xc, yc + r * scala)
                    Contesto.DrawLine(Pens.Black, xc - r * scala, yc, xc + r * scala, yc)
                    x1 -= px
                    If x0 > OxPlot + dim1 - r Then Exit For
                Next
                ' The dimension text shows ProfonditàTubi unscaled, followed by mm.
                If QuotaTubi Then
                    Dim quota As Single = 40
                    Dim padding As Single = 5
                    Dim xq As Single = OxPlot + dim1 + (padding * 2)
                    Dim yq As Single = OyPlot
                    Contesto.DrawLine(Pens.Gray, xq, yq, xq + quota, yq)
                    Contesto.DrawLine(Pens.Gray, xq, yq + ProfonditàTubi * ScalaX, xq + quota, yq + ProfonditàTubi * ScalaX)
                    Contesto.DrawLine(Pens.Gray, xq + quota - padding, yq - padding, xq + quota - padding, yq + ProfonditàTubi * ScalaX + padding)
                    Dim sfy As New Drawing.StringFormat
                    sfy.LineAlignment = StringAlignment.Center
                    Contesto.DrawString($"{ProfonditàTubi.ToString} mm", New Font("Arial", 6), Brushes.Black, xq + quota, yq + ProfonditàTubi * ScalaX / 2, sfy)
                End If

            End If

            ' OyI returns to the top face before the boundary lines are drawn.
            OyI = OyColore
            SpessoreBarriera = Struttura.Spessore * ScalaX / 15
            Contesto.DrawLine(PenRAL, OxI, OyI - SpessoreBarriera, OxI, OyI + dim2 + SpessoreBarriera)
            Contesto.DrawLine(PenRAL, OxI + dim1, OyI - SpessoreBarriera, OxI + dim1, OyI + dim2 + SpessoreBarriera)

            Contesto.DrawLine(PenMuro, OxI, OyI, OxI + dim1, OyI)
            Contesto.DrawLine(PenMuro, OxI, OyI + dim2, OxI + dim1, OyI + dim2)

            If DrawFreccia Then
                Dim Spessore As Single = 20
                LunghezzaFreccia = dim2 + Spessore * 2
                TestaFreccia = Spessore * 2
                y = dim1 * 0.75
                x = Spessore * 2

                ' The u arrow starts 20 px below the bottom face and points up; the other arrow
                ' starts 20 px above the top face and points down.
                If u Then
                    OxFreccia = OxPlot + dim1 / 2 - y / 2
                    OyFreccia = OyI + dim2 + Spessore
                    vrtx(0) = New Point(OxFreccia, OyFreccia)
                    vrtx(1) = New Point(OxFreccia, OyFreccia - LunghezzaFreccia)
                    vrtx(2) = New Point(OxFreccia - x, OyFreccia - LunghezzaFreccia)
                    vrtx(3) = New Point(OxFreccia + y / 2, OyFreccia - LunghezzaFreccia - TestaFreccia)
                    vrtx(4) = New Point(OxFreccia + y + x, OyFreccia - LunghezzaFreccia)
                    vrtx(5) = New Point(OxFreccia + y, OyFreccia - LunghezzaFreccia)
                    vrtx(6) = New Point(OxFreccia + y, OyFreccia)
                Else
                    OxFreccia = OxPlot + dim1 / 2 - y / 2
                    OyFreccia = OyI - Spessore
                    vrtx(0) = New Point(OxFreccia, OyFreccia)
                    vrtx(1) = New Point(OxFreccia, OyFreccia + LunghezzaFreccia)
                    vrtx(2) = New Point(OxFreccia - x, OyFreccia + LunghezzaFreccia)
                    vrtx(3) = New Point(OxFreccia + y / 2, OyFreccia + LunghezzaFreccia + TestaFreccia)
                    vrtx(4) = New Point(OxFreccia + y + x, OyFreccia + LunghezzaFreccia)
                    vrtx(5) = New Point(OxFreccia + y, OyFreccia + LunghezzaFreccia)
                    vrtx(6) = New Point(OxFreccia + y, OyFreccia)
                End If

                Dim verdechiaro As Color
                If Ghost Then
                    verdechiaro = Color.FromArgb(60, 128, 128, 128)
                Else
                    verdechiaro = Color.FromArgb(128, 255, 0, 0)
                End If

                Dim verdescuro As Color
                If Ghost Then
                    verdescuro = Color.FromArgb(60, 192, 192, 192)
                Else
                    verdescuro = Color.FromArgb(20, 255, 0, 0)
                End If
                Dim b As New LinearGradientBrush(New Point(OxFreccia + y / 2, OyFreccia), vrtx(3), verdechiaro, verdescuro)
                Contesto.FillPolygon(b, vrtx)
                Dim verde As New Pen(verdechiaro, 2)
            End If


            If Legenda Then
                x = Struttura.Spessore * RAPPORTO * ScalaX / 2 + OxColore
                y = (Struttura.Spessore * ScalaX / 2 + OyColore) * 2

                Dim OyLegenda As Single = 0
                Dim DeltaY As Integer = OyColore / Struttura.Materiali.Count
                Dim OxLegenda As Single = OxColore
                Dim DeltaX As Integer = dim1 / Struttura.Materiali.Count
                Dim xLegenda As Single = 0
                Dim OxLegenda2 As Single = (Struttura.Spessore * RAPPORTO * ScalaX / 2 + OxColore) * 2
                Dim StringToDisp As String

                ' For u the letters count down from the number of nonzero strips minus one, so the
                ' top strip gets the last letter.
                Dim sid As Short
                If u Then
                    For l = 0 To Struttura.Materiali.Count - 1
                        Dim Mat As Materiale = Struttura.Materiali(Struttura.Materiali.Count - 1 - l)
                        If Mat.Spessore > 0 Then
                            sid += 1
                        End If
                    Next
                    sid -= 1
                Else
                    sid = 0
                End If

                For i = 0 To Struttura.Materiali.Count - 1
                    Dim Mat As Materiale
                    If u Then
                        Mat = Struttura.Materiali(Struttura.Materiali.Count - 1 - i)
                    Else
                        Mat = Struttura.Materiali(i)
                    End If

                    If Mat.Spessore > 0 Then
                        If LegendaConLettere Then
                            StringToDisp = Chr(Asc("A") + sid) & " - " & Mat.Nome.Trim
                            If u Then
                                sid -= 1
                            Else
                                sid += 1
                            End If

                        Else
                            StringToDisp = Mat.Nome.Trim
                        End If

                        Dim size As SizeF = Contesto.MeasureString(StringToDisp, fn)

                        If OxLegenda + size.Width > OxLegenda2 Then
                            Dim r1 As New Rectangle(OxLegenda, OyLegenda, OxLegenda2 - OxLegenda - 1, size.Height)
                            Contesto.DrawString(StringToDisp, fn, Brushes.Black, r1, sf)
                        Else
                            Contesto.DrawString(StringToDisp, fn, Brushes.Black, OxLegenda, OyLegenda)
                        End If

                        xLegenda += Mat.Spessore * ScalaX / 2

                        Contesto.DrawLine(Pens.SteelBlue, OxLegenda + size.Height / 2, OyLegenda + size.Height, OxLegenda + size.Height / 2, OyColore + xLegenda)
                        Contesto.FillEllipse(Brushes.SteelBlue, OxLegenda + size.Height / 2 - 3, OyColore + xLegenda - 3, 6, 6)
                        xLegenda += Mat.Spessore * ScalaX / 2
                    End If

                    OxLegenda += DeltaX
                    OyLegenda += DeltaY
                Next
            End If

        End If

        ' The title is centred over Ox0 plus half the scaled Spessore, at y 0.
        If Titolo Then
            Dim s As String
            s = Struttura.Nome + vbCrLf + "s=" & Format(Struttura.Spessore, "0.0") & " mm"
            s += " - U=" & Format(Struttura.U, "0.000") & " W/m²K"

            Dim StringFont As New Font("Arial", 10, FontStyle.Bold)
            Dim sfy As New Drawing.StringFormat
            sfy.Alignment = StringAlignment.Center

            Contesto.DrawString(s, StringFont, Brushes.Black, (Ox0 + Struttura.Spessore * ScalaX / 2), 0, sfy)

        End If

    End Sub

    ''' <summary>
    ''' Draws the pattern chosen by Tipo into the rectangle at (ox, oy) of size l × h, with lines in
    ''' Colore and fills in ColoreBack; a Tipo without a Case draws nothing. Most cases choose an
    ''' orientation by comparing l with h. Several use ox and oy as cursors, which changes only this
    ''' call's copies because they are passed by value. Patterns that use Rnd come out different on
    ''' every repaint.
    ''' </summary>
    Public Sub Filler(contesto As Graphics, Tipo As Elementi.clCollezioneMateriali.E_FILL_STANDARD, Colore As Color, ox As Single, oy As Single, ByVal l As Single, ByVal h As Single, ByVal ColoreBack As Color)
        ' Errors inside a pattern are skipped statement by statement rather than stopping the
        ' caller's drawing.
        On Error Resume Next

        ' vx and vy hold the vertices of the jittered shapes; index 0 repeats the last vertex so
        ' that each outline closes.
        Dim vx(40) As Single
        Dim vy(40) As Single
        Dim side As Single
        Dim fine As Single
        Dim numx, numy As Integer
        Dim i As Integer
        ' VB names are case-insensitive, so the locals dx and dy shadow the Dx and dy properties,
        ' and pattern code never moves the drawing offset.
        Dim dy As Single
        Dim m As Integer
        Dim rtt1 As Rectangle
        Dim xo, yo As Single
        Dim xx, yy, xx1, yy1, xx2 As Single
        Dim dimx, dimy As Single
        Dim n As Integer
        Dim dx As Single
        Dim rtt As New Rectangle(ox, oy, l, h)
        ' Degrees-to-radians factor: angles below are written in degrees and multiplied by it.
        Dim pi As Single = 0.017453292
        Dim BrushFill As New System.Drawing.SolidBrush(ColoreBack)
        Dim tt As New Pen(Colore, 1)
        Select Case Tipo
            ' Five equal tiles along the longer side, separated by gaps of l/50; the gap uses l in
            ' both orientations. Example: 200 × 40 gives 4 px gaps and tiles 36.8 px long.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PAVIMENTO 'PAVIMENTO
                Dim dfv As Single = l / 50
                Dim numfv As Integer = 5
                If l > h Then
                    side = h
                    fine = (l - (numfv - 1) * dfv) / numfv
                    For i = 1 To numfv
                        contesto.FillRectangle(BrushFill, ox, oy, fine, side)
                        contesto.DrawRectangle(tt, ox, oy, fine, side)
                        ox = ox + fine + dfv
                    Next
                Else
                    side = l
                    fine = (h - (numfv - 1) * dfv) / numfv
                    For i = 1 To numfv
                        contesto.FillRectangle(BrushFill, ox, oy, side, fine)
                        contesto.DrawRectangle(tt, ox, oy, side, fine)
                        oy = oy + fine + dfv
                    Next
                End If
            ' Drawn only when l is greater than h; otherwise this pattern leaves the rectangle
            ' untouched.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_SOLAIO 'SOLAIO
                If l > h Then
                    Dim di, ldh, pph, pvh As Single
                    Dim ptp As New List(Of PointF)
                    ' di is the depth of a full-width top band (one fifth of h), pph = 4·di is the
                    ' width of a central part reaching the bottom, pvh is the width on each side
                    ' of that part, and dp is the size of the corner chamfers. Example: 300 × 50
                    ' gives di 10, pph 40, pvh 130 and dp about 1.67.
                    di = h / 5
                    ldh = h - di
                    pph = 4 * di
                    pvh = (l - pph) / 2
                    Dim dp As Single = h / 30


                    ' The outline is traced clockwise from the top-left corner. It runs across the
                    ' top and down the right end of the band, then along the band's underside to
                    ' the central part. It then goes down that part to the bottom and back up, and
                    ' along the left underside to the left end.
                    ptp.Add(New PointF(ox, oy))
                    ptp.Add(New PointF(ptp(ptp.Count - 1).X + l, ptp(ptp.Count - 1).Y))

                    ptp.Add(New PointF(ptp(ptp.Count - 1).X, ptp(ptp.Count - 1).Y + di))
                    ptp.Add(New PointF(ptp(ptp.Count - 1).X - (pvh - dp), ptp(ptp.Count - 1).Y))
                    ptp.Add(New PointF(ptp(ptp.Count - 1).X - dp, ptp(ptp.Count - 1).Y + dp))

                    ptp.Add(New PointF(ptp(ptp.Count - 1).X, ptp(ptp.Count - 1).Y + (ldh - 2 * dp)))

                    ptp.Add(New PointF(ptp(ptp.Count - 1).X - dp, ptp(ptp.Count - 1).Y + (dp)))

                    ptp.Add(New PointF(ptp(ptp.Count - 1).X - (pph - 2 * dp), ptp(ptp.Count - 1).Y))

                    ptp.Add(New PointF(ptp(ptp.Count - 1).X - dp, ptp(ptp.Count - 1).Y - dp))

                    ptp.Add(New PointF(ptp(ptp.Count - 1).X, ptp(ptp.Count - 1).Y - (ldh - 2 * dp)))
                    ptp.Add(New PointF(ptp(ptp.Count - 1).X - dp, ptp(ptp.Count - 1).Y - dp))
                    ptp.Add(New PointF(ox, ptp(ptp.Count - 1).Y))

                    contesto.FillPolygon(BrushFill, ptp.ToArray)
                    contesto.DrawPolygon(tt, ptp.ToArray)

                    ' Grids of small rectangles, dpv × dlv with gaps of dlp, fill the spaces under
                    ' the band. These first loops start right of the central part and move right,
                    ' cutting widths at the right edge and heights at the bottom.
                    Dim dpv As Single = pvh / 3
                    Dim dlv As Single = ldh / 6
                    Dim dlp As Single = di / 5
                    For j = 1 To 10
                        For i = 1 To 10
                            rtt1 = New Rectangle(ox + (pvh + pph) + dlp + xx, oy + di + dlp + yy, dpv, dlv)
                            If rtt1.Right > ox + l Then rtt1 = New Rectangle(ox + (pvh + pph) + dlp + xx, oy + di + dlp + yy, ox + l - rtt1.Left, dlv)
                            If rtt1.Bottom > oy + h Then rtt1 = New Rectangle(rtt1.Left, rtt1.Top, rtt1.Width, oy + h - rtt1.Top)
                            contesto.DrawRectangle(tt, rtt1)
                            xx += dpv + dlp
                        Next
                        yy += dlv + dlp
                        xx = 0
                    Next
                    xx = 0
                    yy = 0
                    ' The mirrored grid starts left of the central part and moves left. A
                    ' rectangle straddling the left edge is cut to start at ox, and one lying
                    ' wholly left of it is skipped.
                    For j = 1 To 10
                        For i = 1 To 10
                            Dim rtt4 As Rectangle = New Rectangle(ox + pvh - dlp + xx - dpv, oy + di + dlp + yy, dpv, dlv)
                            If rtt4.Left < ox And rtt4.Right > ox Then rtt4 = New Rectangle(ox, oy + di + dlp + yy, Math.Abs(ox - rtt4.Right), dlv)
                            If rtt4.Bottom > oy + h Then rtt4 = New Rectangle(rtt4.Left, rtt4.Top, rtt4.Width, oy + h - rtt4.Top)
                            If rtt4.Left >= ox And rtt4.Right >= ox Then contesto.DrawRectangle(tt, rtt4)
                            xx -= dpv + dlp
                        Next
                        yy += dlv + dlp
                        xx = 0
                    Next
                End If
            ' A Percent10 hatch forms the base, with a grid of small, randomly placed and rotated
            ' triangles on top. A wide rectangle gets 5 rows of 12 cells and a tall one 12 × 5,
            ' and triangle sides are one fortieth of the shorter side. Example: 400 × 40 gives
            ' 33.3 × 8 px cells and 1 px triangles.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_CLS 'CLS

                Dim hatch As System.Drawing.Drawing2D.HatchBrush
                hatch = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent10, Colore, ColoreBack)
                contesto.FillRectangle(hatch, rtt)

                If l > h Then
                    numx = 5 : numy = 12 : side = h / 40
                Else
                    numx = 12 : numy = 5 : side = l / 40
                End If
                fine = side
                xx = ox
                yy = oy
                For j = 1 To numx
                    xx = ox
                    For i = 1 To numy
                        Dim sp1 As New System.Drawing.Point(Clippax(xx + l / numy * Rnd(), ox, ox + l), Clippay(yy + h / numx * Rnd(), oy, oy + h))
                        Dim sp2 As New System.Drawing.Point(Clippax(xx + l / numy * Rnd(), ox, ox + l), Clippay(yy + h / numx * Rnd(), oy, oy + h))
                        ' Vertex 1 is a random corner inside the cell, vertex 2 lies one side
                        ' length to its right, and vertex 3 is an apex above their midpoint.
                        ' Vertex 0 repeats the apex, so three lines close the triangle.
                        vx(1) = xx + l / numy * Rnd()
                        vy(1) = yy + h / numx * Rnd()
                        vx(2) = vx(1) + fine
                        vy(2) = vy(1)
                        vx(3) = vx(1) + fine / 2
                        vy(3) = vy(1) - side
                        vx(0) = vx(3) : vy(0) = vy(3)
                        ' A random turn of up to 1.52 radians about vertex 1.
                        Dim a As Single = 1.52 * Rnd()
                        Ruota(vx, vy, a)
                        ' Each vertex is clamped into the rectangle, so a triangle crossing an
                        ' edge is flattened onto that edge rather than cut.
                        For k = 1 To 3
                            sp1 = New Point(Clippax(vx(k - 1), ox, ox + l), Clippay(vy(k - 1), oy, oy + h))
                            sp2 = New Point(Clippax(vx(k), ox, ox + l), Clippay(vy(k), oy, oy + h))
                            contesto.DrawLine(tt, sp1, sp2)
                        Next
                        xx += l / numy
                    Next
                    yy += h / numx
                Next

            ' Ten nested rings of 25 jittered points around one random centre near the top-left
            ' corner. The x radius is 1.35·dimx and the y radius 2·dimx, each point is shrunk by
            ' up to an eighth at random, and dimx grows 1.45 times per ring.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_LEGNO

                contesto.FillRectangle(BrushFill, rtt)
                side = 3
                fine = 3
                If l > h Then
                    numx = 3
                    numy = 10
                Else
                    numx = 10
                    numy = 3
                End If
                ' Example: a longer side of 400 gives dimx 20, so the tenth ring's dimx is about
                ' 567 and that ring is almost entirely clamped onto the edges.
                If l > h Then
                    dimx = l / 20
                Else
                    dimx = h / 20
                End If
                xx = ox + dimx * 1.9 * Rnd()
                yy = oy + dimx * 2.5 * Rnd()
                xo = ox
                yo = oy
                n = 1
                For j = 1 To 10
                    dx = 0
                    For i = 1 To 25
                        vx(i) = xx + dimx * Math.Cos(dx) * (1 - Rnd() / 8) * 1.35
                        vy(i) = yy + dimx * Math.Sin(dx) * (1 - Rnd() / 8) * 2
                        ' 25 steps of 14.4 degrees make one full turn.
                        dx += pi * 360 / 25
                    Next
                    vx(0) = vx(25)
                    vy(0) = vy(25)

                    For i = 1 To 25
                        Dim sp1 = New Point(Clippax(vx(i - 1), ox, ox + l), Clippay(vy(i - 1), oy, oy + h))
                        Dim sp2 = New Point(Clippax(vx(i), ox, ox + l), Clippay(vy(i), oy, oy + h))
                        contesto.DrawLine(tt, sp1, sp2)
                    Next
                    dimx = dimx * 1.45
                Next
            ' Grid of hexagons with side dimx. When dimx is below 2 px, a LargeConfetti hatch on
            ' white is drawn instead.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_NODOAPE 'NODO APE
                contesto.FillRectangle(BrushFill, rtt)
                pi = 0.017453292
                With Me
                    n = 1
                    If l > h Then
                        ' The denominator is 4 + 2 + 0.5 = 6.5, and dimy = dimx·cos 30° is the
                        ' hexagon's half-height. Example: h 65 gives dimx 10 and dimy about 8.66,
                        ' and with l 350 this gives ten columns and CInt(2.50) + 1 = 4 rows.
                        dimx = h / (4 + 4 * Math.Sin(30 * pi) + 2 * Math.Sin(30 * pi) * Math.Cos(60 * pi))
                        dimy = dimx * Math.Cos(30 * Math.Atan(1) * 4 / 180)
                        numx = l / (dimx * (3 + Math.Sin(30 * pi)))
                        numy = CInt(h / (3 * dimy)) + 1
                    Else
                        dimx = l / (4 + 4 * Math.Sin(30 * pi) + 2 * Math.Sin(30 * pi) * Math.Cos(60 * pi))
                        dimy = dimx * Math.Cos(30 * Math.Atan(1) * 4 / 180)
                        numy = h / (dimx * (3 + Math.Sin(30 * pi)))
                        numx = CInt(l / (3 * dimy)) + 1
                    End If
                    If dimx < 2 Then
                        Dim hatchApe As System.Drawing.Drawing2D.HatchBrush
                        hatchApe = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LargeConfetti, Colore, Color.White)
                        contesto.FillRectangle(hatchApe, ox, oy, l, h)
                    Else
                        dx = 0
                        xo = ox : yo = oy
                        ' The first centre sits one side length in from the left and one
                        ' half-height down.
                        ox = ox + dimx
                        oy = oy + dimx * Math.Cos(30 * pi)
                        ' The loops run to four times the computed counts. The Exit Sub checks
                        ' below end the whole method once a row start passes the right or bottom
                        ' edge.
                        For k = 1 To numy * 4
                            n = 1
                            For m = 1 To numx * 4
                                ' Six vertices 60 degrees apart, of which five edges are drawn
                                ' here; the line after the loop joins the last vertex to the
                                ' first, at (ox + dimx, oy). dx keeps growing, but each hexagon
                                ' adds a full 360 degrees, so every hexagon starts at angle 0.
                                For i = 1 To 6
                                    xx = ox + dimx * Math.Cos(dx)
                                    yy = oy + dimx * Math.Sin(dx)
                                    If i > 1 Then
                                        Dim s1 As New PointF(Clippax(xx, xo, xo + l), Clippay(yy, yo, yo + h))
                                        Dim s2 As New PointF(Clippax(xx1, xo, xo + l), Clippay(yy1, yo, yo + h))
                                        contesto.DrawLine(tt, s1, s2)
                                    End If
                                    xx1 = xx
                                    yy1 = yy
                                    dx += 60 * pi
                                Next
                                xx2 = oy
                                Dim s1b As New PointF(Clippax(xx, xo, xo + l), Clippay(yy, yo, yo + h))
                                Dim s2b As New PointF(Clippax(ox + dimx, xo, xo + l), Clippay(xx2, yo, yo + h))
                                contesto.DrawLine(tt, s1b, s2b)
                                ' The next centre lies 1.5·dimx to the right and alternately one
                                ' half-height down or up, so neighbouring hexagons share edges.
                                ox = ox + dimx * (1 + Math.Sin(30 * pi))
                                oy = oy + dimx * Math.Cos(30 * pi) * n
                                n = -n
                            Next
                            If n < 0 Then
                                oy = oy + dimx * Math.Cos(30 * pi) * n
                            End If
                            ox = xo + dimx
                            ' Each new row starts one full hexagon height lower.
                            oy = oy + dimx * Math.Cos(30 * pi) * 2
                            If ox > xo + l Then Exit Sub
                            If oy > yo + h Then Exit Sub
                        Next

                    End If
                End With
            ' Hatched rectangles in rows. A first size estimate chooses the layout: if it gives
            ' pieces narrower than they are tall, a single column of pieces is stacked. Otherwise
            ' rows of pieces alternate with rows holding one double-length piece.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEPIENO   'MATTONE PIENO
                side = 3
                fine = 3
                If l > h Then
                    numx = 3 : numy = 10
                Else
                    numx = 10 : numy = 2
                End If
                dx = l / numy / 12
                dy = h / numx / 12

                Dim lMattone = (l - (dx * (numy + 1))) / numy
                Dim hMattone = (h - (dy * (numx + 1))) / numx
                Dim hatch As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Colore, ColoreBack)
                xx = ox : yy = oy
                ' Example: 40 × 400 gives estimates of 17.5 by 36.3, so this branch runs with dx
                ' 3.33 and pieces of 33.3 × 16.7. Up to 30 pieces are stacked with 3.33 px gaps,
                ' and those below the bottom edge are clamped to zero height.
                If lMattone < hMattone Then
                    dx = l / numy / 6
                    If dx < 2 Then dx = 2
                    lMattone = l - (dx * 2)
                    hMattone = lMattone / 2

                    For m = 1 To numx * 3
                        xx = ox + dx
                        For i = 1 To 1
                            ' The corners are clamped before the Rectangle is built, so a piece
                            ' crossing an edge is cut at that edge and a piece wholly outside
                            ' shrinks to zero size.
                            Dim sp1 As New Point(Clippax(xx, ox, ox + l), Clippay(yy + dy, oy, oy + h))
                            Dim sp2 As New Point(Clippax(xx + lMattone, ox, ox + l), Clippay(yy + dy + hMattone, oy, oy + h))
                            rtt = New Rectangle(sp1.X, sp1.Y, sp2.X - sp1.X, sp2.Y - sp1.Y)
                            contesto.FillRectangle(hatch, rtt)
                            contesto.DrawRectangle(tt, rtt)
                            xx = xx + lMattone + dx
                        Next
                        xx = ox + dx
                        yy = yy + hMattone + dx
                    Next

                Else
                    ' Example: 400 × 40 gives estimates of 36.3 by 11.85, so this branch runs with
                    ' dx and dy of 20 and pieces of 170 × 85, cut at the bottom edge. Each row
                    ' draws numy pieces, and those reaching past the right edge are clamped to it.
                    dx = l / 20
                    If dx < 2 Then dx = 2
                    dy = dx
                    lMattone = (l - dx * 3) / 2
                    hMattone = lMattone / 2
                    For m = 1 To numx
                        xx = ox + dx

                        For i = 1 To numy
                            Dim sp1 As New Point(Clippax(xx, ox, ox + l), Clippay(yy + dy, oy, oy + h))
                            Dim sp2 As New Point(Clippax(xx + lMattone, ox, ox + l), Clippay(yy + dy + hMattone, oy, oy + h))
                            rtt = New Rectangle(sp1.X, sp1.Y, sp2.X - sp1.X, sp2.Y - sp1.Y)
                            contesto.FillRectangle(hatch, rtt)
                            contesto.DrawRectangle(tt, rtt)

                            xx = xx + lMattone + dx
                        Next
                        xx = ox + dx
                        yy = yy + hMattone + dy
                        For i = 1 To 1
                            Dim sp1 As New Point(Clippax(xx, ox, ox + l), Clippay(yy + dy, oy, oy + h))
                            Dim sp2 As New Point(Clippax(xx + lMattone * 2 + dx, ox, ox + l), Clippay(yy + dy + hMattone, oy, oy + h))
                            rtt = New Rectangle(sp1.X, sp1.Y, sp2.X - sp1.X, sp2.Y - sp1.Y)
                            contesto.FillRectangle(hatch, rtt)
                            contesto.DrawRectangle(tt, rtt)
                        Next
                        yy = yy + hMattone + dy
                    Next
                End If
            ' The same clamped rows as the previous case, filled with ColoreBack and without a
            ' hatch. Each iteration draws one row of numy pieces and then one wide piece, each
            ' h/numx + dy below the one before.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEPIENO_2    'MATTONE PIENO NO HATCH

                side = 3
                fine = 3
                n = 1
                If l > h Then
                    numx = 3 : numy = 10
                Else
                    numx = 10 : numy = 2
                End If
                dx = l / numy / 12
                dy = h / numx / 12
                Dim lMattone = (l - (dx * (numy + 1))) / numy
                Dim hMattone = (h - (dy * (numx + 1))) / numx
                xx = ox : yy = oy
                For m = 1 To numx

                    xx = ox + dx
                    For i = 1 To numy

                        Dim sp1 As New Point(Clippax(xx, ox, ox + l), Clippay(yy + dy, oy, oy + h))
                        Dim sp2 As New Point(Clippax(xx + lMattone, ox, ox + l), Clippay(yy + dy + hMattone, oy, oy + h))
                        rtt = New Rectangle(sp1.X, sp1.Y, sp2.X - sp1.X, sp2.Y - sp1.Y)
                        contesto.FillRectangle(BrushFill, rtt)
                        contesto.DrawRectangle(tt, rtt)

                        xx = xx + lMattone + dx

                    Next
                    xx = ox + dx
                    yy = yy + h / numx + dy
                    Dim sp1b As New Point(Clippax(xx, ox, ox + l), Clippay(yy + dy, oy, oy + h))
                    ' The wide piece's right corner is clamped dx short of the right edge.
                    Dim sp2b As New Point(Clippax(xx + l - dx, ox, ox + l - dx), Clippay(yy + dy + hMattone, oy, oy + h))
                    rtt = New Rectangle(sp1b.X, sp1b.Y, sp2b.X - sp1b.X, sp2b.Y - sp1b.Y)
                    contesto.FillRectangle(BrushFill, rtt)
                    contesto.DrawRectangle(tt, rtt)

                    yy = yy + h / numx + dy
                Next

            ' Blocks with white cavities separated by webs of thickness xx, one twelfth of l and
            ' at least 2 px. Each block is clipped to the rectangle with Intersect, which gives an
            ' empty rectangle when there is no overlap.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEFORATO    'MATTONE FORATO
                xx = l / 12
                If xx < 2 Then
                    xx = 2
                End If
                Dim rect As New RectangleF(ox, oy, l, h)
                ' Tall case: each block holds two columns of four cavities, side wide and 1.3·side
                ' tall, and is 4·fine + 5·xx long so that blocks abut. Example: l 40 gives xx
                ' 3.33, cavities of 15 × 19.5 and blocks of 94.7 px.
                If h > l Then
                    side = (l - xx * 3) / 2
                    fine = side * 1.3
                    Dim BlocchiDelta As Single = fine * 4 + xx * 5
                    For j = 1 To 10
                        Dim rOuter As New RectangleF(ox, oy, l, BlocchiDelta)
                        rOuter.Intersect(rect)
                        contesto.FillRectangle(BrushFill, rOuter)
                        contesto.DrawRectangle(tt, rOuter.Left, rOuter.Top, rOuter.Width, rOuter.Height)

                        For i = 1 To 4
                            Dim r1 As New RectangleF(ox + xx, oy + xx, side, fine)
                            r1.Intersect(rect)
                            contesto.FillRectangle(Brushes.White, r1)
                            contesto.DrawRectangle(tt, r1.Left, r1.Top, r1.Width, r1.Height)
                            Dim r2 As New RectangleF(ox + side + xx * 2, oy + xx, side, fine)
                            r2.Intersect(rect)
                            contesto.FillRectangle(Brushes.White, r2)
                            contesto.DrawRectangle(tt, r2.Left, r2.Top, r2.Width, r2.Height)
                            oy += fine + xx
                        Next
                        oy += xx
                    Next
                Else
                    ' Wide case: xx is recomputed from h with no minimum, and each block holds two
                    ' rows of three square cavities and is 3·fine + 4·xx long. Example: h 40 gives
                    ' xx 3.33, cavities of 15 px and blocks of 58.3 px.
                    xx = h / 12
                    fine = (h - xx * 3) / 2
                    Dim BlocchiDelta As Single = fine * 3 + xx * 4
                    For j = 1 To 10
                        Dim rOuter As New RectangleF(ox, oy, l, BlocchiDelta)
                        rOuter.Intersect(rect)
                        contesto.FillRectangle(BrushFill, rOuter)
                        contesto.DrawRectangle(tt, rOuter.Left, rOuter.Top, rOuter.Width, rOuter.Height)
                        For i = 1 To 3
                            Dim r1 As New RectangleF(ox + xx, oy + xx, fine, fine)
                            r1.Intersect(rect)
                            contesto.FillRectangle(Brushes.White, r1)
                            contesto.DrawRectangle(tt, r1.Left, r1.Top, r1.Width, r1.Height)
                            Dim r2 As New RectangleF(ox + xx, oy + xx + fine + xx, fine, fine)
                            r2.Intersect(rect)
                            contesto.FillRectangle(Brushes.White, r2)
                            contesto.DrawRectangle(tt, r2.Left, r2.Top, r2.Width, r2.Height)
                            ox += fine + xx
                        Next
                        ox += xx
                    Next
                End If

            ' Ten columns along the longer side, each split across the shorter side into three
            ' jittered ten-point outlines. r1 and r2 are the shorter side divided by a random 3, 4
            ' or 5, and r3 takes the rest, so the three shares fill the side exactly. Example: h
            ' 60 with divisors 3 and 4 gives 20, 15 and 25.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_ROCCIA     'ROCCIA
                Dim dpv, dlp, dpo As Single
                Dim raxis, r1, r2, r3 As Single
                contesto.FillRectangle(BrushFill, rtt)
                numx = 10 : numy = 3
                dx = ox
                dy = oy
                xx1 = dx
                yy1 = dy
                With Me
                    If l > h Then
                        dpv = l / numx
                        dlp = dpv / 2
                        dpo = ox
                        For i = 1 To numx
                            r1 = h / CInt(Int(3 * Rnd() + 3))
                            r2 = h / CInt(Int(3 * Rnd() + 3))
                            r3 = h - (r1 + r2)
                            yy1 = oy + r1 / 2
                            ' dpo moves half a column before and half a column after each column,
                            ' so column centres start half a column in and sit one column apart.
                            dpo += dpv / 2
                            For j = 1 To numy

                                ' Choose is 1-based, so j picks r1, r2 and r3 in turn. Each
                                ' outline's radius across is half its share, its radius along is
                                ' half a column, and each point is shrunk by up to a third at
                                ' random.
                                raxis = Choose(j, r1, r2, r3) / 2
                                dx = 0
                                For k = 1 To 10
                                    vx(k) = dpo + dlp * Math.Cos(dx) * (1 - Rnd() / 3)
                                    vy(k) = yy1 + raxis * Math.Sin(dx) * (1 - Rnd() / 3)
                                    ' 36 degrees per step, so ten steps make a full turn.
                                    dx += pi * 36
                                Next
                                vx(0) = vx(10)
                                vy(0) = vy(10)
                                For k = 1 To 10
                                    Dim sp1 = New Point(Clippax(vx(k - 1), ox, ox + l), Clippay(vy(k - 1), oy, oy + h))
                                    Dim sp2 = New Point(Clippax(vx(k), ox, ox + l), Clippay(vy(k), oy, oy + h))
                                    contesto.DrawLine(tt, sp1, sp2)
                                Next

                                ' Moves the centre from the middle of one share to the middle of
                                ' the next.
                                If j = 1 Then
                                    yy1 = yy1 + r1 / 2 + r2 / 2
                                Else
                                    If j = 2 Then
                                        yy1 = yy1 + r2 / 2 + r3 / 2
                                    End If
                                End If
                            Next

                            dpo = dpo + dpv / 2
                        Next
                    Else
                        ' The tall case mirrors the wide one with the axes swapped; dx still holds
                        ' ox here, and dy serves as the angle.
                        dpv = h / numx
                        dlp = dpv / 2
                        dpo = oy
                        For i = 1 To numx
                            r1 = l / CInt(Int(3 * Rnd() + 3))
                            r2 = l / CInt(Int(3 * Rnd() + 3))
                            r3 = l - (r1 + r2)
                            xx1 = dx + r1 / 2
                            dpo += dpv / 2
                            For j = 1 To numy

                                raxis = Choose(j, r1, r2, r3) / 2
                                dy = 0
                                For k = 1 To 10
                                    vx(k) = xx1 + raxis * Math.Cos(dy) * (1 - Rnd() / 3)
                                    vy(k) = dpo + dlp * Math.Sin(dy) * (1 - Rnd() / 3)
                                    dy += pi * 36
                                Next
                                vx(0) = vx(10)
                                vy(0) = vy(10)
                                For k = 1 To 10
                                    Dim sp1 = New Point(Clippax(vx(k - 1), ox, ox + l), Clippay(vy(k - 1), oy, oy + h))
                                    Dim sp2 = New Point(Clippax(vx(k), ox, ox + l), Clippay(vy(k), oy, oy + h))
                                    contesto.DrawLine(tt, sp1, sp2)
                                Next

                                If j = 1 Then
                                    xx1 = xx1 + r1 / 2 + r2 / 2
                                Else
                                    If j = 2 Then
                                        xx1 = xx1 + r2 / 2 + r3 / 2
                                    End If
                                End If
                            Next

                            dpo = dpo + dpv / 2
                        Next
                    End If
                End With
            ' Short 45-degree strokes along the rectangle's centreline, each followed by a shorter
            ' companion stroke offset by dimy/10 at alternating ends. A stroke is drawn only when
            ' both ends lie inside the rectangle, so nothing is clamped.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_VETRO   'VETRO

                contesto.FillRectangle(BrushFill, rtt)
                n = 1

                ' Wide case: 60 strokes spaced l/60 along the horizontal centreline; dimy is 1, so
                ' each stroke is at most 2 px long. Tall case: strokes run down the vertical
                ' centreline, dimy is 70% of l, and the spacing is a random 50 to 100% of dimy.
                If l > h Then
                    xx = ox
                    yy = oy + h / 2
                    dimy = 1
                    numy = 60
                Else
                    xx = ox + l / 2
                    yy = oy
                    dimy = l * 0.7
                End If
                ' dx only toggles between 1 and -1 to alternate where the companion stroke goes;
                ' the first iteration flips it to -1.
                dx = 1
                For j = 1 To 60
                    dx = -dx
                    dimx = dimy * Math.Cos(0.7853) * (1 - Rnd())
                    vx(1) = xx - dimx
                    vy(1) = yy + dimx
                    vx(2) = xx + dimx
                    vy(2) = yy - dimx
                    For i = 2 To 2
                        If vx(i) < ox Or vx(i) > ox + l Or vx(i - 1) < ox Or vx(i - 1) > ox + l Then

                        Else
                            If vy(i) < oy Or vy(i) > oy + h Or vy(i - 1) < oy Or vy(i - 1) > oy + h Then

                            Else
                                Dim sp1 = New Point(Clippax(vx(i - 1), ox, ox + l), Clippay(vy(i - 1), oy, oy + h))
                                Dim sp2 = New Point(Clippax(vx(i), ox, ox + l), Clippay(vy(i), oy, oy + h))
                                contesto.DrawLine(tt, sp1, sp2)
                            End If
                        End If
                    Next

                    If dx = 1 Then
                        vy(1) = vy(1) + dimy / 10
                        vx(2) = xx - dimx + dimx / 3
                        vy(2) = yy + dimx - dimx / 3 + dimy / 10
                    Else

                        vx(1) = xx + dimx
                        vy(1) = yy - dimx - dimy / 10

                        vx(2) = xx + dimx - dimx / 3
                        vy(2) = yy - dimx + dimx / 3 - dimy / 10
                    End If
                    For i = 2 To 2
                        If vx(i) < ox Or vx(i) > ox + l Or vx(i - 1) < ox Or vx(i - 1) > ox + l Then

                        Else
                            If vy(i) < oy Or vy(i) > oy + h Or vy(i - 1) < oy Or vy(i - 1) > oy + h Then

                            Else
                                Dim sp1 = New Point(Clippax(vx(i - 1), ox, ox + l), Clippay(vy(i - 1), oy, oy + h))
                                Dim sp2 = New Point(Clippax(vx(i), ox, ox + l), Clippay(vy(i), oy, oy + h))
                                contesto.DrawLine(tt, sp1, sp2)
                            End If
                        End If
                    Next

                    If l > h Then
                        xx = xx + l / numy
                    Else
                        yy = yy + dimy * (1 - Rnd() / 2)
                    End If
                Next

            ' Groups of three parallel slanted lines, a third of dimy apart, with a gap of dimy
            ' between groups. dimy is one twentieth of the longer side, so ten groups span it.
            ' Example: l 400 gives dimy 20 and a group every 40 px.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PLASTICA      'PLASTICA
                Dim x0, x1, y0, h0 As Single

                contesto.FillRectangle(BrushFill, rtt)
                xx = ox
                yy = oy
                ' Wide lines run from the top edge, offset dimy to the right, down to the bottom;
                ' tall lines run from the left edge, dimy lower, across to the right.
                If l > h Then
                    dimy = l / 20
                    y0 = oy
                    h0 = oy + h
                    x0 = xx + dimy
                    x1 = xx
                    For j = 1 To 10
                        x0 = xx + dimy
                        x1 = xx
                        xx = xx + dimy / 3
                        Dim s1 = New Point(x0, y0)
                        Dim s2 = New Point(x1, h0)
                        contesto.DrawLine(tt, s1, s2)
                        x0 = xx + dimy
                        x1 = xx
                        xx = xx + dimy / 3
                        s1 = New Point(x0, y0)
                        s2 = New Point(x1, h0)
                        contesto.DrawLine(tt, s1, s2)
                        x0 = xx + dimy
                        x1 = xx
                        xx = xx + dimy / 3
                        s1 = New Point(x0, y0)
                        s2 = New Point(x1, h0)
                        contesto.DrawLine(tt, s1, s2)

                        xx += dimy
                    Next
                Else
                    dimy = h / 20
                    x0 = ox
                    x1 = ox + l
                    y0 = yy + dimy
                    h0 = yy
                    For j = 1 To 10
                        y0 = yy + dimy
                        h0 = yy
                        yy = yy + dimy / 3
                        Dim s1 = New Point(x0, y0)
                        Dim s2 = New Point(x1, h0)
                        contesto.DrawLine(tt, s1, s2)
                        y0 = yy + dimy
                        h0 = yy
                        yy = yy + dimy / 3
                        s1 = New Point(x0, y0)
                        s2 = New Point(x1, h0)
                        contesto.DrawLine(tt, s1, s2)
                        y0 = yy + dimy
                        h0 = yy
                        yy = yy + dimy / 3
                        s1 = New Point(x0, y0)
                        s2 = New Point(x1, h0)
                        contesto.DrawLine(tt, s1, s2)
                        yy += dimy
                    Next

                End If
            ' A chain of arcs and slanting lines along the longer side, in 25 steps of dimy, which
            ' is one twenty-fifth of that side. It is drawn only when the longer side is at least
            ' 100 and at least 50 times the shorter side; otherwise a ZigZag hatch fills the
            ' rectangle. Example: 400 × 40 gives dimy 16 and a ratio of 0.4, so it hatches.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_ISOLANTE  'ISOLANTE
                Dim raggio = 50
                contesto.FillRectangle(BrushFill, rtt)
                xx = ox
                yy = oy
                If l > h Then
                    dimy = l / 25
                    raggio = 25
                Else
                    dimy = h / 25
                    raggio = 25
                End If
                If dimy < 4 Or dimy / Math.Min(l, h) < 2 Then

                    Dim hatch As New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ZigZag, Colore, ColoreBack)
                    contesto.FillRectangle(hatch, ox, oy, l, h)
                Else

                    ' raggio, set to 25 in both branches, serves as the step count here.
                    For i = 1 To raggio

                        If l > h Then
                            contesto.DrawArc(tt, xx, yy, dimy, dimy, 180, 90)
                            contesto.DrawArc(tt, xx + dimy / 2, yy + h - dimy, dimy, dimy, 180, -180)

                            contesto.DrawLine(tt, xx + dimy, yy + dimy / 2, xx + dimy + dimy / 2, yy + h - dimy / 2)

                            If i = 1 Then
                                contesto.DrawLine(tt, xx, yy + dimy / 2, xx + dimy / 2, yy + h - dimy / 2)
                            End If

                            contesto.DrawLine(tt, xx + dimy, yy + dimy / 2, xx + dimy / 2, yy + h - dimy / 2)

                            xx = xx + dimy

                            If i <> raggio Then
                                contesto.DrawArc(tt, xx, yy, dimy, dimy, 0, -90)
                            End If
                        Else
                            If i = 1 Then
                                contesto.DrawArc(tt, xx + l - dimy, yy + dimy / 2 - dimy, dimy, dimy, 90, -90)
                            End If
                            contesto.DrawArc(tt, xx, yy, dimy, dimy, 90, 180)
                            contesto.DrawArc(tt, xx + l - dimy, yy + dimy / 2, dimy, dimy, 0, -90)
                            contesto.DrawLine(tt, xx + dimy / 2, yy, xx + l - dimy / 2, yy + dimy / 2)
                            contesto.DrawLine(tt, xx + dimy / 2, yy + dimy, xx + l - dimy / 2, yy + dimy / 2)

                            yy = yy + dimy

                            If i <> raggio Then
                                contesto.DrawArc(tt, xx + l - dimy, yy + dimy / 2 - dimy, dimy, dimy, 90, -90)
                            End If

                        End If

                    Next

                End If
            ' Grid of short random segments: 5 rows of 20 cells for a wide rectangle and 20 × 5
            ' for a tall one. Each segment joins two random points of its cell and is clamped to
            ' the rectangle.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PUNTINATO 'PUNTINATO

                contesto.FillRectangle(BrushFill, rtt)
                side = 3
                fine = 3
                If l > h Then
                    numx = 5 : numy = 20
                Else
                    numx = 20 : numy = 5
                End If
                xx = ox
                yy = oy
                For j = 1 To numx
                    xx = ox
                    For i = 1 To numy
                        Dim sp1 = New Point(Clippax(xx + l / numy * Rnd(), ox, ox + l), Clippay(yy + h / numx * Rnd(), oy, oy + h))
                        Dim sp2 = New Point(Clippax(xx + l / numy * Rnd(), ox, ox + l), Clippay(yy + h / numx * Rnd(), oy, oy + h))
                        contesto.DrawLine(tt, sp1, sp2)
                        xx = xx + l / numy
                    Next
                    yy = yy + h / numx
                Next
            ' Drawn only for tall rectangles: 11 bands of h/11 rounded to whole pixels. Every band
            ' is outlined, and every second band, starting with the second, is filled black.
            ' Example: h 100 gives 9 px bands covering 99 px; wide rectangles get nothing.
            Case Elementi.clCollezioneMateriali.E_FILL_STANDARD.E_FILL_BARRIERA_VAPORE
                Dim DimRet As Integer
                Dim Pass As Boolean
                If l < h Then
                    DimRet = h / 11
                    For j = 1 To 11
                        If Pass Then
                            contesto.FillRectangle(Brushes.Black, ox, oy, l, DimRet)
                        End If
                        contesto.DrawRectangle(tt, ox, oy, l, DimRet)
                        oy = oy + DimRet
                        Pass = Not Pass
                    Next

                Else
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Clamps x into the range x1 to x2. Patterns use it to move points past an edge onto that
    ''' edge, which flattens shapes there instead of cutting them.
    ''' </summary>
    Private Shared Function Clippax(x As Single, x1 As Single, x2 As Single) As Single
        If x < x1 Then
            Return x1
        Else
            If x > x2 Then
                Return x2
            Else
                Return x
            End If
        End If
    End Function
    ''' <summary>
    ''' The same clamp applied on the y axis.
    ''' </summary>
    Private Shared Function Clippay(y As Single, y1 As Single, y2 As Single) As Single
        If y < y1 Then
            Return y1
        Else
            If y > y2 Then
                Return y2
            Else
                Return y
            End If
        End If
    End Function
    ''' <summary>
    ''' Rotates points 0 to 3 of the arrays in place about point 1 by angolo radians, leaving point
    ''' 1 where it is. With screen y pointing down, a positive angle turns points counterclockwise
    ''' on screen: (1, 0) relative to point 1 moves to (cos a, −sin a).
    ''' </summary>
    Private Shared Sub Ruota(xx() As Single, yy() As Single, angolo As Single)

        For i = 0 To 3
            Dim x, y As Single
            x = ((xx(i) - xx(1)) * Math.Cos(angolo)) + ((yy(i) - yy(1)) * Math.Sin(angolo))
            y = (-(xx(i) - xx(1)) * Math.Sin(angolo)) + ((yy(i) - yy(1)) * Math.Cos(angolo))
            xx(i) = xx(1) + x
            yy(i) = yy(1) + y
        Next
    End Sub



End Class
End Namespace
