' Loads a window by id and draws it to scale on a Graphics surface. disegna sizes and centres the
' chosen frame geometry from its bounding box, then draws the outer frame and each section with an
' outset outline. It can add dimension chains measured between the x and y coordinate lists
' produced by Geometria_GetPoligoni. Boxes for the entries in Finestre_Associazioni are stacked
' above and below the frame, and with Quota set a spacer cross-section for the first glazing is
' drawn near the bottom-right corner. The scale m2 and the offsets PS and PI are computed once and
' reused by the later drawing steps, so their order matters; the FineDisegno label releases the
' pens, brushes, fonts and formats.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.Elementi

  Public Class FinestraPerDisegno
    Inherits Finestra

    ''' <summary>
    ''' Runs the Finestra constructor first, then fills the new instance from the record with this
    ''' id in _nomeDb, so disegna can be called right after construction.
    ''' </summary>
    Public Sub New(id As Integer, _nomeDb As String, _progettoCorrente As clProgetto, folder As String)

      MyBase.New(_nomeDb, _progettoCorrente, folder)

      Me.RetrieveFromId(_nomeDb, id, Nothing)

    End Sub

    ''' <summary>
    ''' LFin and HFin are the size of the drawing area in drawing units. The spacer detail is placed
    ''' from them, while the window itself is scaled from the canvas clip bounds.
    ''' </summary>
    Public Sub disegna(canvas As Graphics, LFin As Single, HFin As Single, Optional Quota As Boolean = False, Optional secondoSerramento As Boolean = False, Optional Distanziatore As Boolean = True)

      ' A runtime error inside this method moves on to the next statement instead of reaching the
      ' caller, so a failing step leaves the drawing incomplete rather than stopping it.
      On Error Resume Next

      canvas.SmoothingMode = Drawing2D.SmoothingMode.Default
      canvas.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

      Dim fontQuota As New Drawing.Font("Arial", 7)
      'definizione pennino a singola riga
      Dim pen1r As New Pen(Color.FromArgb(80, 80, 80))
      Dim pen2r As New Pen(Color.FromArgb(80, 80, 80))

      Dim brushVetro As New SolidBrush(Color.White)
      Dim brushEssenza As New SolidBrush(Color.White)

      Dim r, rr, a, b, c, l As Single
      Dim lx As Single
      Dim LL, HH As Single
      Dim PS, PI As Single
      Dim m2 As Single

      Dim ll2 As Single
      Dim hh2 As Single
      Dim t3, h2, q As Single
      Dim xQuota As Single
      Dim yCornice As Single
      Dim st3, st4 As Single

      Dim x As List(Of Single) = Nothing
      Dim y As List(Of Single) = Nothing

      Dim P As GEOMETRIA

      Dim cornice As POLIGONOR = Nothing
      Dim poligoni As New List(Of POLIGONOR)

      ' Replaces a missing list with an empty one on the instance itself, so the loops and box
      ' drawing below run with zero associations.
      If IsNothing(Finestre_Associazioni) Then Finestre_Associazioni = New List(Of E_ASSOCIAZIONE)

      'calcolo dell'altezza totale delle cornici associate sopra
      For I As Integer = 0 To Finestre_Associazioni.Count - 1
        If Finestre_Associazioni(I).Sopra = False Then Continue For

        q += Finestre_Associazioni(I).Altezza
      Next
      'calcolo dell'altezza totale delle cornici associate
      For I As Integer = 0 To Finestre_Associazioni.Count - 1
        If Finestre_Associazioni(I).Sopra = True Then Continue For

        q += Finestre_Associazioni(I).Altezza
        h2 += Finestre_Associazioni(I).Altezza
      Next

      LL = LFin
      HH = HFin + q * 100

      HH = Math.Max(HH, hh2)

      ' Nothing is drawn when the requested width or the combined height is zero; the jump goes
      ' straight to resource cleanup.
      If LL = 0 Or HH = 0 Then GoTo FineDisegno

      ' From here LL and HH are the selected geometry's own dimensions, not the drawing area's.
      If secondoSerramento = True Then
        LL = secondoGeometria.Larghezza
        HH = secondoGeometria.Altezza

      Else
        LL = primoGeometria.Larghezza
        HH = primoGeometria.Altezza
      End If


      Dim minimo As Single = Math.Min(LFin, HFin)
      Dim fattore As Single = 0.8

      ' Preliminary fit into 80% of the smaller side, keeping the aspect ratio. With LFin 400,
      ' HFin 300 and a 1200 × 1500 geometry, minimo is 300, so rr = 240 and r = 240 × 1200 / 1500
      ' = 192.
      If LL > HH Then
        r = minimo * fattore
        rr = minimo * fattore * HH / LL

      Else
        r = minimo * fattore * LL / HH
        rr = minimo * fattore
        If r > minimo * fattore Then
          r = minimo * fattore * LL / HH
          rr = minimo * fattore

        End If
      End If


      a = r
      b = rr

      c = (LFin - r) / 2
      l = (HFin - rr) / 2

      'quota verticale
      If HH <> 0 Then lx = rr * hh2 / HH

      'rapporto scala
      If LL <> 0 Then m2 = r / LL

      HH -= q

      a = LFin * m2
      b = (HFin + q * 100 / 2) * m2
      b = HFin * m2

      If secondoSerramento = True Then
        'cornice esterna
        P = secondoGeometria
      Else
        'cornice esterna
        P = primoGeometria
      End If


      Dim G As RectangleF

      '*********************************
      'determinazione dell'ingombro con gli elementi
      'reali delta fine elaborazione all'interno del giro

      G = Finestra.Geometria_GetIngombro(P)


      ' A zero-width bounding box ends the drawing here, which also keeps the scale computed below
      ' from dividing by zero.
      If G.Width = 0 Then GoTo FineDisegno

      'calcolo reale rapporto m2 su ingombro esterno
      If G.Width <> 0 Then
        ' The final scale fits the box width to 60% of the clip height. If the frame plus the
        ' associated boxes (q × 100) would then be taller than that same 60%, the height decides
        ' instead. With clip height 500, G 120 × 150 and q 0.5: m2 = 300 / 120 = 2.5, but 2.5 ×
        ' 200 = 500 > 300, so m2 = 300 / 200 = 1.5.
        m2 = canvas.VisibleClipBounds.Height * 0.6 / (G.Width)

        'calcolo in altezza
        If m2 * (q * 100 + (G.Height)) > canvas.VisibleClipBounds.Height * 0.6 Then
          m2 = canvas.VisibleClipBounds.Height * 0.6 / ((q * 100 + (G.Height)))
        End If

      End If

      Dim quotaverticale As Single

      ' A tenth of the clip height is taken off the vertical position, shifting the window up to
      ' leave room for the dimension chains underneath.
      quotaverticale = canvas.VisibleClipBounds.Height / 10


      'centratura della finestra
      PS = canvas.VisibleClipBounds.Width / 2 - (G.Width) * m2 / 2 - (G.Left) * m2
      PI = canvas.VisibleClipBounds.Height / 2 - (G.Height) * m2 / 2 - (G.Top) * m2 - quotaverticale
      ' q − h2 is the height of the boxes above, so the window moves down by half of that stack in
      ' pixels.
      PI += ((q - h2) / 2) * 100 * m2

      ' Keeps the horizontal origin, the height of the boxes below and the vertical origin for
      ' placing the boxes and dimension rows later.
      ll2 = PS
      t3 = h2
      yCornice = PI


      'Cornice completa
      Geometria_GetPoligoni(P, True, PS, PI, m2, cornice, poligoni, x, y)


      ' cornice, poligoni, x and y have just been filled using m2, PS and PI. x and y hold the
      ' canvas coordinates the dimension chains run between.
      Select Case P.Tipo
        Case GEOMETRIA.E_TIPO.PORTAFINESTRA


          canvas.FillPolygon(brushVetro, cornice.punti)
          canvas.DrawPolygon(pen2r, cornice.punti)

          For sez As Integer = 0 To poligoni.Count - 1
            ' Sections with no points are skipped. Each other section is filled white over the
            ' frame and outlined twice, the second time 2 units outward via Polygon2D.Outset.
            If poligoni(sez).pt = 0 Then Continue For

            canvas.FillPolygon(Brushes.White, poligoni(sez).punti)
            canvas.DrawPolygon(pen2r, poligoni(sez).punti)

            'creare bordo uguale su tutto il perimetro
            Dim poly2D As New WW.Math.Geometry.Polygon2D
            For i As Integer = 0 To poligoni(sez).pt - 1

              poly2D.Add(New WW.Math.Point2D(poligoni(sez).punti(i).X, poligoni(sez).punti(i).Y))

            Next

            'ricalcolo
            poly2D.Outset(2)

            'ridefinisco l'array di punti
            Dim arr(poligoni(sez).pt - 1) As PointF
            ' arr has one slot per original vertex, and the outset points are copied into it by
            ' index.
            For i As Integer = 0 To poly2D.Count - 1

              arr(i) = New PointF(poly2D(i).X, poly2D(i).Y)

            Next

            canvas.DrawPolygon(pen2r, arr)

          Next


        Case Else


          canvas.FillPolygon(brushVetro, cornice.punti)
          canvas.DrawPolygon(pen2r, cornice.punti)

          For sez As Integer = 0 To poligoni.Count - 1
            ' Same treatment as the door-window case: empty sections are skipped, and the rest are
            ' filled, outlined and given a second outline offset by 2.
            If poligoni(sez).pt = 0 Then Continue For

            canvas.FillPolygon(Brushes.White, poligoni(sez).punti)
            canvas.DrawPolygon(pen2r, poligoni(sez).punti)

            'creare bordo uguale su tutto il perimetro
            Dim poly2D As New WW.Math.Geometry.Polygon2D
            For i As Integer = 0 To poligoni(sez).pt - 1

              poly2D.Add(New WW.Math.Point2D(poligoni(sez).punti(i).X, poligoni(sez).punti(i).Y))

            Next

            'ricalcolo
            poly2D.Outset(2)

            'ridefinisco l'array di punti
            Dim arr(poligoni(sez).pt - 1) As PointF
            For i As Integer = 0 To poly2D.Count - 1

              arr(i) = New PointF(poly2D(i).X, poly2D(i).Y)

            Next

            canvas.DrawPolygon(pen2r, arr)

          Next


      End Select


      'asse laterale sinistro
      'la dime tra una riga e un'altra
      Dim distanza As Single = 20
      ' gr is the half-length of the tick across each dimension line, and est is the gap between a
      ' line and its label.
      Dim gr As Single = 10
      'la larghezza della riga
      Dim dim3 As Single = 3
      Dim est As Single = 1


      Dim st As New StringFormat




      'quote principali

      '*********************************

      'asse laterale inferiore
      If Quota = True Then


        ' HH now holds the y of the first dimension row. It sits distanza below the last y
        ' coordinate plus the scaled height of the boxes below (t3 × 100 × m2), so the row clears
        ' them.
        HH = y(y.Count - 1) + distanza + t3 * 100 * m2

        Dim test As Single

        'loop per trovare le singole misure
        For w As Integer = 0 To x.Count - 2

          'retta orizz
          canvas.DrawLine(pen1r, x(w), HH, x(w + 1), HH)

          'riga verticale sini
          canvas.DrawLine(pen2r, x(w), HH - gr, x(w), HH + gr)

          'riga verticale destra
          canvas.DrawLine(pen2r, x(w + 1), HH - gr, x(w + 1), HH + gr)

          'retta dimensione sini
          canvas.DrawLine(pen2r, x(w) - dim3, HH + dim3, x(w) + dim3, HH - dim3)

          'retta dimensione destra
          canvas.DrawLine(pen2r, x(w + 1) - dim3, HH + dim3, x(w + 1) + dim3, HH - dim3)

          st.Alignment = StringAlignment.Center


          'testo centrato sopra la riga
          'scala reale
          test = CInt((x(w + 1) - x(w)) / m2)

          ' Each label is the pixel span divided back by m2: x values 100 and 250 at m2 1.5 give
          ' 100. CInt rounds before the "0" format is applied.
          canvas.DrawString(test.ToString("0"), fontQuota, Brushes.Black, (x(w) + x(w + 1)) / 2, HH + est, st)

        Next


        'quota principale di tutta la larghezza

        HH += distanza

        ' The overall row sits a further distanza lower and spans from the first to the last x.
        canvas.DrawLine(pen1r, x(0), HH, x(x.Count - 1), HH)

        'linee verticali delle 2 estreme
        canvas.DrawLine(pen2r, x(0), HH - gr, x(0), HH + gr)
        canvas.DrawLine(pen2r, x(x.Count - 1), HH - gr, x(x.Count - 1), HH + gr)

        canvas.DrawLine(pen2r, x(0) - dim3, HH + dim3, x(0) + dim3, HH - dim3)
        canvas.DrawLine(pen2r, x(x.Count - 1) - dim3, HH + dim3, x(x.Count - 1) + dim3, HH - dim3)

        st.Alignment = StringAlignment.Center

        test = ((x(x.Count - 1) - x(0))) / m2

        canvas.DrawString(test.ToString("0"), fontQuota, Brushes.Black, (x(0) + x(x.Count - 1)) / 2, HH + est, st)
        '*********************************


        'asse laterale sinistro
        'la dime tra una riga e un'altra
        st.Dispose()
        ' A fresh StringFormat for the vertical chain: labels are centred on each segment's
        ' midpoint and right-aligned so they end just left of xQuota.
        st = New StringFormat

        ' The vertical chain runs distanza to the left of the first x coordinate.
        xQuota = x(0) - distanza

        st.LineAlignment = StringAlignment.Center


        For w As Integer = 0 To y.Count - 2

          'retta orizz
          canvas.DrawLine(pen1r, xQuota, y(w), xQuota, y(w + 1))


          'riga verticale sini
          canvas.DrawLine(pen2r, xQuota - gr, y(w), xQuota + gr, y(w))


          'riga verticale destra
          canvas.DrawLine(pen2r, xQuota - gr, y(w + 1), xQuota + gr, y(w + 1))

          'retta dimensione sini
          canvas.DrawLine(pen2r, xQuota - dim3, y(w) + dim3, xQuota + dim3, y(w) - dim3)


          canvas.DrawLine(pen2r, xQuota - dim3, y(w + 1) + dim3, xQuota + dim3, y(w + 1) - dim3)


          st.Alignment = StringAlignment.Far

          'scala reale
          test = ((y(w + 1) - y(w))) / m2
          ' Same conversion as the horizontal labels, but without CInt; the Single is rounded only
          ' by the "0" format.
          canvas.DrawString(test.ToString("0"), fontQuota, Brushes.Black, xQuota - est, (y(w) + y(w + 1)) / 2, st)
        Next


        'quota principale di tutta l'altezza
        xQuota -= distanza

        ' The overall height column sits one distanza further left and runs from the first to the
        ' last y.
        canvas.DrawLine(pen1r, xQuota, y(0), xQuota, y(y.Count - 1))

        'asse verticale sini

        'lato vert sini
        canvas.DrawLine(pen2r, xQuota - gr, y(0), xQuota + gr, y(0))
        'lato vert verso dest
        canvas.DrawLine(pen2r, xQuota - gr, y(y.Count - 1), xQuota + gr, y(y.Count - 1))

        'lato diagonale sini
        canvas.DrawLine(pen2r, xQuota - dim3, y(0) + dim3, xQuota + dim3, y(0) - dim3)
        'lato diagonale dest
        canvas.DrawLine(pen2r, xQuota - dim3, y(y.Count - 1) + dim3, xQuota + dim3, y(y.Count - 1) - dim3)


        st.Alignment = StringAlignment.Far

        test = ((y(y.Count - 1) - y(0))) / m2
        canvas.DrawString(test.ToString("0"), fontQuota, Brushes.Black, xQuota - est, (y(0) + y(y.Count - 1)) / 2, st)

      End If


      'criterio verticale

      PS = ll2 + (G.Left + G.Width / 2) * m2
      ' PS is now the horizontal centre of the bounding box in pixels and PI its top edge; both
      ' anchor the stacked boxes.
      PI = yCornice + G.Top * m2
      yCornice = PI

      'cornici sopra

      Dim testa2 As New StringFormat
      Dim fontCornici As New Font("Tahoma", 7, FontStyle.Regular)

      'entra in ogni elemento delle finestre associate
      testa2.LineAlignment = StringAlignment.Center
      testa2.Alignment = StringAlignment.Center
      ' Box labels are centred both ways and cut at a word with an ellipsis when they do not fit.
      testa2.Trimming = StringTrimming.EllipsisWord

      ' Boxes above the window: each association that is not below and not VUOTO is centred on PS.
      ' yCornice moves up by its height before drawing, so the first one sits on the frame and
      ' later ones stack above it. Lunghezza 1.2 and Altezza 0.3 at m2 1.5 give a 180 × 45 box.
      For Z As Integer = 0 To Finestre_Associazioni.Count - 1


        'sarà ridotto rispetto a 100% del m2
        If Finestre_Associazioni(Z).Sopra = False Or Finestre_Associazioni(Z).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO Then Continue For


        'debite dimensioni con m2  senza X
        st3 = Finestre_Associazioni(Z).Lunghezza * m2 * 100
        st4 = Finestre_Associazioni(Z).Altezza * m2 * 100


        yCornice += -st4
        ' With Option Strict Off, the Single arguments are converted to Integer for Rectangle, so
        ' box edges are rounded to whole units.
        Dim rt As New Rectangle((PS - st3 / 2), yCornice, (st3), (st4))

        canvas.FillRectangle(Brushes.WhiteSmoke, rt)
        canvas.DrawRectangle(pen2r, rt)
        canvas.DrawString(Finestre_Associazioni(Z).Descrizione, fontCornici, System.Drawing.Brushes.Black, rt, testa2)

      Next


      'cornici sotto
      yCornice = PI + G.Height * m2

      ' Boxes below start at the bottom of the bounding box, and yCornice moves down after each
      ' one, so they stack downward in list order. VUOTO entries are not drawn, although their
      ' heights were still counted in q and h2.
      For Z As Integer = 0 To Finestre_Associazioni.Count - 1

        'sarà ridotto rispetto a 100% del m2
        If Finestre_Associazioni(Z).Sopra = True Or Finestre_Associazioni(Z).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO Then Continue For

        'debite dimensioni con m2   X
        st3 = Finestre_Associazioni(Z).Lunghezza * m2 * 100
        st4 = Finestre_Associazioni(Z).Altezza * m2 * 100

        Dim rt As New Rectangle((PS - st3 / 2), yCornice, (st3), (st4))

        canvas.FillRectangle(Brushes.WhiteSmoke, rt)
        canvas.DrawRectangle(pen2r, rt)
        canvas.DrawString(Finestre_Associazioni(Z).Descrizione, fontCornici, System.Drawing.Brushes.Black, rt, testa2)

        yCornice += st4

      Next

      If Quota = True Then
        'distanziatori
        Dim NumeroCamere As Integer
        Dim Leg_A_Grezzo As Single
        Dim Leg_B_Grezzo As Single
        Dim Pos_C_Grezzo As Single
        Dim Leg_C_Grezzo As Single
        Dim Leg_D_Grezzo As Single
        Dim Spess_Grezzo As Single

        ' GetVetro fills the chamber count and the six sizes for the first glazing, which the
        ' profile drawing below depends on.
        GetVetro(NomeDB, primoVetro.NomeOpaca_Vetro, "", NumeroCamere, Leg_A_Grezzo, Leg_B_Grezzo, Pos_C_Grezzo, Leg_C_Grezzo, Leg_D_Grezzo, Spess_Grezzo)
        Dim mmbordo As Single = 10
        Dim pbordo As Single = 25

        Dim z As Single
        Dim spessDistanziatore As Single = 20
        Dim delta As Single = 3

        Dim u As Single = 0

        ' The spacer detail is anchored to the bottom-right corner of the LFin × HFin area, not to
        ' the scaled window.
        r = LFin
        rr = HFin
        'calcolo larghezza visibile
        If NumeroCamere > 0 And Distanziatore = True Then
          ' Single-chamber glazing gets a 10-unit inset at each side of the profile; other counts
          ' get 5.
          If NumeroCamere = 1 Then
            z = 10
          Else
            z = 5
          End If

          ' m2 is reused as the scale of this detail, fitting the sum of the six glass sizes into
          ' pbordo − 4 − 2z. With two chambers z is 5, leaving 11 units, so sizes summing to 22
          ' give m2 = 0.5.
          m2 = (pbordo - 4 - z * 2) / (Leg_A_Grezzo + Leg_B_Grezzo + Pos_C_Grezzo + Leg_C_Grezzo + Leg_D_Grezzo + Spess_Grezzo)

          ' Eight points trace the spacer profile: a rectangle pbordo wide and spessDistanziatore
          ' high, with a notch delta deep between z in from each side. u is 0, so points 3 and 6
          ' share the top edge.
          Dim puntiDistanziatore As PointF() = New PointF(7) {}
          puntiDistanziatore(0) = New PointF(r - mmbordo, rr - mmbordo)
          puntiDistanziatore(1) = New PointF(r - mmbordo - pbordo, rr - mmbordo)
          puntiDistanziatore(2) = New PointF(r - mmbordo - pbordo, rr - mmbordo - spessDistanziatore)
          puntiDistanziatore(3) = New PointF(r - mmbordo - pbordo + z, rr - mmbordo - spessDistanziatore - u)
          puntiDistanziatore(4) = New PointF(r - mmbordo - pbordo + z, rr - mmbordo - spessDistanziatore + delta)
          puntiDistanziatore(5) = New PointF(r - mmbordo - z, rr - mmbordo - spessDistanziatore + delta)
          puntiDistanziatore(6) = New PointF(r - mmbordo - z, rr - mmbordo - spessDistanziatore - u)
          puntiDistanziatore(7) = New PointF(r - mmbordo, rr - mmbordo - spessDistanziatore)

          Dim brushTratteggio As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, Color.Silver, Color.White)
          canvas.FillPolygon(brushTratteggio, puntiDistanziatore)
          brushTratteggio.Dispose()
          canvas.DrawPolygon(pen2r, puntiDistanziatore)

          ' Points 4 and 5 are pulled in and up by 2 to bound a grey strip delta / 2 high inside
          ' the notch. The pane rectangles below are placed from these moved points.
          puntiDistanziatore(4).X += 2
          puntiDistanziatore(5).X -= 2
          puntiDistanziatore(4).Y -= 2
          puntiDistanziatore(5).Y -= 2
          canvas.FillRectangle(Brushes.Gray, puntiDistanziatore(4).X, puntiDistanziatore(4).Y - delta / 2, puntiDistanziatore(5).X - puntiDistanziatore(4).X, delta / 2)
          canvas.DrawRectangle(Pens.Gray, puntiDistanziatore(4).X, puntiDistanziatore(4).Y - delta / 2, puntiDistanziatore(5).X - puntiDistanziatore(4).X, delta / 2)

          ' Pane rectangles are interasse (36) tall and sit directly on top of the grey strip.
          Dim interasse As Single = spessDistanziatore * 1.8

          ' Pane layout by chamber count. With one chamber, a Leg_A pane starts at the left. With
          ' two, a Leg_B pane is also placed ending at the right. With three, the second pane
          ' starts after Leg_A + Leg_C, and a Pos_C-wide pane ends at the right. Other counts draw
          ' no panes.
          Select Case NumeroCamere

            Case 1
              canvas.FillRectangle(Brushes.WhiteSmoke, puntiDistanziatore(4).X, puntiDistanziatore(4).Y - interasse, Leg_A_Grezzo * m2, interasse)
              canvas.DrawRectangle(pen2r, puntiDistanziatore(4).X, puntiDistanziatore(4).Y - interasse, Leg_A_Grezzo * m2, interasse)
            Case 2
              canvas.FillRectangle(Brushes.WhiteSmoke, puntiDistanziatore(4).X, puntiDistanziatore(4).Y - interasse, Leg_A_Grezzo * m2, interasse)
              canvas.DrawRectangle(pen2r, puntiDistanziatore(4).X, puntiDistanziatore(4).Y - interasse, Leg_A_Grezzo * m2, interasse)
              canvas.FillRectangle(Brushes.WhiteSmoke, puntiDistanziatore(5).X - Leg_B_Grezzo * m2, puntiDistanziatore(5).Y - interasse, Leg_B_Grezzo * m2, interasse)
              canvas.DrawRectangle(pen2r, puntiDistanziatore(5).X - Leg_B_Grezzo * m2, puntiDistanziatore(5).Y - interasse, Leg_B_Grezzo * m2, interasse)
            Case 3
              canvas.FillRectangle(Brushes.WhiteSmoke, puntiDistanziatore(4).X, puntiDistanziatore(4).Y - interasse, Leg_A_Grezzo * m2, interasse)
              canvas.DrawRectangle(pen2r, puntiDistanziatore(4).X, puntiDistanziatore(4).Y - interasse, Leg_A_Grezzo * m2, interasse)
              canvas.FillRectangle(Brushes.WhiteSmoke, puntiDistanziatore(4).X + (Leg_A_Grezzo + Leg_C_Grezzo) * m2, puntiDistanziatore(4).Y - interasse, Leg_B_Grezzo * m2, interasse)
              canvas.DrawRectangle(pen2r, puntiDistanziatore(4).X + (Leg_A_Grezzo + Leg_C_Grezzo) * m2, puntiDistanziatore(4).Y - interasse, Leg_B_Grezzo * m2, interasse)
              canvas.FillRectangle(Brushes.WhiteSmoke, puntiDistanziatore(5).X - Pos_C_Grezzo * m2, puntiDistanziatore(5).Y - interasse, Pos_C_Grezzo * m2, interasse)
              canvas.DrawRectangle(pen2r, puntiDistanziatore(5).X - Pos_C_Grezzo * m2, puntiDistanziatore(5).Y - interasse, Pos_C_Grezzo * m2, interasse)
          End Select

          Dim penPunti As New Pen(Color.Black)
          penPunti.DashStyle = Drawing2D.DashStyle.Dot
          ' A dotted line runs along the top edge of the pane rectangles, extending dim3 beyond
          ' each end of the profile.
          canvas.DrawLine(penPunti, puntiDistanziatore(2).X - dim3, puntiDistanziatore(2).Y - interasse + delta - 2, puntiDistanziatore(0).X + dim3, puntiDistanziatore(2).Y - interasse + delta - 2)
          penPunti.Dispose()
        End If

      End If

' Reached both normally and by the two GoTo jumps. A jump taken before st, testa2 or fontCornici
' were created leaves them Nothing, which the IsNot Nothing checks allow for.
FineDisegno:
      If fontQuota IsNot Nothing Then fontQuota.Dispose()
      If pen1r IsNot Nothing Then pen1r.Dispose()
      If pen2r IsNot Nothing Then pen2r.Dispose()
      If brushVetro IsNot Nothing Then brushVetro.Dispose()
      If brushEssenza IsNot Nothing Then brushEssenza.Dispose()
      If st IsNot Nothing Then st.Dispose()
      If testa2 IsNot Nothing Then testa2.Dispose()
      If fontCornici IsNot Nothing Then fontCornici.Dispose()

    End Sub

  End Class


End Namespace
