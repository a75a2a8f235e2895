' Draws the window preview with its glass, frame and dimension chains, and turns the form's
' geometry inputs into areas, lengths and thermal transmittance values shown on the form. The
' calculation path starts in DaFormAIstanza_e_Calcola_Geometria: it stores the inputs in
' istanzaFinestra, calculates the chosen geometry, writes the results to text boxes, refreshes
' PictureGeometria and ends in CalcoloU_AggiornaVerificaTrasmittanza. disegnaFinestra reads the
' same inputs back through DaFormAIstanza_GEOMETRIA and passes the scale and origin it computes to
' the associations control, so both drawings line up. The primo flag, or the form's primoSecondo,
' picks which of the two geometries of istanzaFinestra is filled and shown.
Option Compare Text

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm


    Private Sub disegnaFinestra(ByVal canvas As Graphics, pct As PictureBox)
        ' Any failing statement is skipped and drawing carries on with the next one, so a missing
        ' list or a bad value leaves a partial picture instead of raising an exception.
        On Error Resume Next
        ' With no geometry type chosen there is nothing to draw.
        If cmbTipoGeometria.SelectedIndex = -1 Then Exit Sub

        canvas.SmoothingMode = Drawing2D.SmoothingMode.Default
        canvas.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        Dim f As New Font("Arial", 7.0!)
        Dim pGuida As New Pen(Strumenti.CostantiColori.NERO80)
        Dim penNero As New Pen(Strumenti.CostantiColori.NERO80)

        Dim pennello As New SolidBrush(Color.White)
        Dim brushColore As New SolidBrush(Color.FromArgb(230, 230, 230))

        Dim proporzione As Single

        Dim scartoH As Single, scartoV As Single

        Dim YInizio As Single
        Dim XInizio As Single
        Dim XOrigine As Single
        Dim YOrigine As Single

        Dim y2 As List(Of Single) = Nothing
        Dim x2 As List(Of Single) = Nothing

        Dim geometria As Archivi.Elementi.Finestra.GEOMETRIA = Nothing
        Dim poligonoVetro As Archivi.Elementi.Finestra.POLIGONOR = Nothing
        Dim poligoniTelaio As New List(Of Archivi.Elementi.Finestra.POLIGONOR)
        Dim minimoRettangolo As RectangleF

        Dim padding As Single
        Dim offsetDimensionamento As Single
        Dim dimCella As Single
        Dim segnoQuotatura As Single
        Dim strFormat As StringFormat
        Dim [dim] As Single

        ' Geometry type 12 gets no preview: only a centred grey message is drawn, using the form's
        ' Font, and every drawing object created above is released before leaving.
        If cmbTipoGeometria.SelectedIndex = 12 Then
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            canvas.DrawString(My.Resources.Resources.Anteprima_non_disponibile, Font, Brushes.Gray, canvas.VisibleClipBounds.Width / 2, canvas.VisibleClipBounds.Height / 2, sf)
            sf.Dispose()
            f.Dispose()
            pGuida.Dispose()
            penNero.Dispose()
            pennello.Dispose()
            brushColore.Dispose()
            Exit Sub
        End If

        ' scartoH and scartoV come from the associations control: the instance one when it exists,
        ' otherwise the shared call with istanzaFinestra. Both are multiplied by 100 wherever they
        ' are combined with geometry sizes below.
        If ctrFinestreAssociazioni1 IsNot Nothing Then
            ctrFinestreAssociazioni1.getDeltaH(scartoH, scartoV)
        Else
            ctrFinestreAssociazioni.getDeltaH(scartoH, scartoV, istanzaFinestra)
        End If

        geometria = DaFormAIstanza_GEOMETRIA(False)

        minimoRettangolo = Archivi.Elementi.Finestra.Geometria_GetIngombro(geometria)

        ' A zero-width outline means there is no usable geometry, so the method releases its
        ' objects and stops. This also keeps the scale division below from running with a zero
        ' width.
        If minimoRettangolo.Width = 0 Then
            f.Dispose()
            pGuida.Dispose()
            penNero.Dispose()
            pennello.Dispose()
            brushColore.Dispose()
            Exit Sub
        End If

        ' The outline keeps its left edge and size but its top is set to 0, so only the left
        ' offset takes part in the centring below.
        minimoRettangolo = New Drawing.RectangleF(minimoRettangolo.Left, 0, minimoRettangolo.Width, minimoRettangolo.Height)

        If minimoRettangolo.Width <> 0 Then
            ' The scale first maps the outline width onto 70% of the canvas height. If the height
            ' plus scartoH*100 would then exceed that same 70%, the scale is taken from the height
            ' instead. Example: canvas height 400 and width 200 give 280/200 = 1.4; with height
            ' 300 and scartoH 0.5, (50+300)*1.4 = 490 > 280, so the scale becomes 280/350 = 0.8.
            proporzione = canvas.ClipBounds.Height * 0.7 / minimoRettangolo.Width
            If proporzione * (scartoH * 100 + minimoRettangolo.Height) > canvas.ClipBounds.Height * 0.7 Then
                proporzione = canvas.ClipBounds.Height * 0.7 / (scartoH * 100 + minimoRettangolo.Height)
            End If
        End If
        ' Centres the scaled outline horizontally, subtracting the scaled left offset so that
        ' geometry coordinates start at this point.
        XInizio = canvas.ClipBounds.Width / 2 - minimoRettangolo.Width * proporzione / 2 - (minimoRettangolo.Left) * proporzione
        ' Centres the scaled height plus the scartoH band vertically, then moves the drawing down
        ' by half of (scartoH - scartoV)*100 at the current scale. When scartoH equals scartoV
        ' there is no shift.
        YInizio = canvas.ClipBounds.Height / 2 - (scartoH * 100 + minimoRettangolo.Height) * proporzione / 2 - (minimoRettangolo.Top) * proporzione
        YInizio += (scartoH - scartoV) / 2 * 100 * proporzione

        ' The origin is saved separately because XInizio and YInizio are reused as dimension-line
        ' positions below, while the associations drawing at the end needs the original values.
        XOrigine = XInizio
        YOrigine = YInizio

        ' Fills the glass polygon, the frame polygons and the x2/y2 break-point lists, already in
        ' canvas pixels, from the origin and scale. x2 and y2 drive the dimension chains below.
        Archivi.Elementi.Finestra.Geometria_GetPoligoni(geometria, True, XInizio, YInizio, proporzione, poligonoVetro, poligoniTelaio, x2, y2)

        '#### Disegna vetro
        canvas.FillPolygon(brushColore, poligonoVetro.punti)
        ' The glass is filled light grey and outlined in black before the frame is drawn over it.
        canvas.DrawPolygon(penNero, poligonoVetro.punti)
        '#### Disegna telaio
        For i As Integer = 0 To poligoniTelaio.Count - 1
            ' Only frame polygons whose pt flag is set are drawn.
            If poligoniTelaio(i).pt Then
                ' And binds tighter than Or, so this is four alternatives. The first polygon is
                ' grey when the current geometry (the first when primoSecondo is set, otherwise
                ' the second) has an opaque upper light. The last polygon is grey when it has an
                ' opaque lower light. All others are white.
                If primoSecondo And istanzaFinestra.primoGeometria.SopraLuce And istanzaFinestra.primoGeometria.SopraluceOpaco And i = 0 _
                    Or primoSecondo And istanzaFinestra.primoGeometria.Sottoluce And istanzaFinestra.primoGeometria.SottoluceOpaco And i = poligoniTelaio.Count - 1 _
                    Or Not primoSecondo And istanzaFinestra.secondoGeometria.SopraLuce And istanzaFinestra.secondoGeometria.SopraluceOpaco And i = 0 _
                    Or Not primoSecondo And istanzaFinestra.secondoGeometria.Sottoluce And istanzaFinestra.secondoGeometria.SottoluceOpaco And i = poligoniTelaio.Count - 1 Then
                    canvas.FillPolygon(brushColore, poligoniTelaio(i).punti)
                Else
                    canvas.FillPolygon(Brushes.White, poligoniTelaio(i).punti)
                End If

                canvas.DrawPolygon(penNero, poligoniTelaio(i).punti)
            End If
        Next

        '#### Disegna quote
        padding = 20
        ' Dimension styling in pixels: offsetDimensionamento is the tick half-length, dimCella the
        ' half-size of the slanted mark, segnoQuotatura the gap between line and text, and padding
        ' the spacing between chains.
        offsetDimensionamento = 10
        dimCella = 3
        segnoQuotatura = 1
        strFormat = New StringFormat
        ' The horizontal chain sits padding pixels below the last y2 point, plus the scaled
        ' scartoV band.
        YInizio = y2(y2.Count - 1) + padding + scartoV * 100 * proporzione
        ' One segment per pair of neighbouring x2 points: a guide line, a tick and a slanted mark
        ' at each end, and the length centred just below.
        For i As Integer = 0 To x2.Count - 2
            canvas.DrawLine(pGuida, x2(i), YInizio, x2(i + 1), YInizio)
            canvas.DrawLine(penNero, x2(i), YInizio - offsetDimensionamento, x2(i), YInizio + offsetDimensionamento)
            canvas.DrawLine(penNero, x2(i + 1), YInizio - offsetDimensionamento, x2(i + 1), YInizio + offsetDimensionamento)
            canvas.DrawLine(penNero, x2(i) - dimCella, YInizio + dimCella, x2(i) + dimCella, YInizio - dimCella)
            canvas.DrawLine(penNero, x2(i + 1) - dimCella, YInizio + dimCella, x2(i + 1) + dimCella, YInizio - dimCella)
            strFormat.Alignment = StringAlignment.Center
            ' Pixel spans are divided by the scale to give back geometry units; e.g. points 100
            ' and 184 at scale 0.8 give 105.
            [dim] = CInt((x2(i + 1) - x2(i)) / proporzione)
            canvas.DrawString([dim].ToString("0"), f, Brushes.Black, (x2(i) + x2(i + 1)) / 2, YInizio + segnoQuotatura, strFormat)
        Next

        ' The overall width chain goes one padding further down and spans from the first to the
        ' last x2 point.
        YInizio += padding
        canvas.DrawLine(pGuida, x2(0), YInizio, x2(x2.Count - 1), YInizio)
        canvas.DrawLine(penNero, x2(0), YInizio - offsetDimensionamento, x2(0), YInizio + offsetDimensionamento)
        canvas.DrawLine(penNero, x2(x2.Count - 1), YInizio - offsetDimensionamento, x2(x2.Count - 1), YInizio + offsetDimensionamento)
        canvas.DrawLine(penNero, x2(0) - dimCella, YInizio + dimCella, x2(0) + dimCella, YInizio - dimCella)
        canvas.DrawLine(penNero, x2(x2.Count - 1) - dimCella, YInizio + dimCella, x2(x2.Count - 1) + dimCella, YInizio - dimCella)

        strFormat.Alignment = StringAlignment.Center
        [dim] = (x2(x2.Count - 1) - x2(0)) / proporzione
        canvas.DrawString([dim].ToString("0"), f, Brushes.Black, (x2(0) + x2(x2.Count - 1)) / 2, YInizio + segnoQuotatura, strFormat)

        strFormat.Dispose()
        ' A fresh StringFormat resets the alignment for the vertical chains. Their labels are
        ' centred on each segment's midpoint and right-aligned, so the text ends just left of the
        ' line.
        strFormat = New StringFormat
        ' Vertical chains start padding pixels left of the first x2 point and mirror the
        ' horizontal ones, with one segment per pair of neighbouring y2 points.
        XInizio = x2(0) - padding
        strFormat.LineAlignment = StringAlignment.Center
        For i As Integer = 0 To y2.Count - 2
            canvas.DrawLine(pGuida, XInizio, y2(i), XInizio, y2(i + 1))
            canvas.DrawLine(penNero, XInizio - offsetDimensionamento, y2(i), XInizio + offsetDimensionamento, y2(i))
            canvas.DrawLine(penNero, XInizio - offsetDimensionamento, y2(i + 1), XInizio + offsetDimensionamento, y2(i + 1))
            canvas.DrawLine(penNero, XInizio - dimCella, y2(i) + dimCella, XInizio + dimCella, y2(i) - dimCella)
            canvas.DrawLine(penNero, XInizio - dimCella, y2(i + 1) + dimCella, XInizio + dimCella, y2(i + 1) - dimCella)
            strFormat.Alignment = StringAlignment.Far
            [dim] = (y2(i + 1) - y2(i)) / proporzione
            canvas.DrawString([dim].ToString("0"), f, Brushes.Black, XInizio - segnoQuotatura, (y2(i) + y2(i + 1)) / 2, strFormat)
        Next

        ' The overall height chain sits one more padding to the left and spans from the first to
        ' the last y2 point.
        XInizio -= padding
        canvas.DrawLine(pGuida, XInizio, y2(0), XInizio, y2(y2.Count - 1))
        canvas.DrawLine(penNero, XInizio - offsetDimensionamento, y2(0), XInizio + offsetDimensionamento, y2(0))
        canvas.DrawLine(penNero, XInizio - offsetDimensionamento, y2(y2.Count - 1), XInizio + offsetDimensionamento, y2(y2.Count - 1))
        canvas.DrawLine(penNero, XInizio - dimCella, y2(0) + dimCella, XInizio + dimCella, y2(0) - dimCella)
        canvas.DrawLine(penNero, XInizio - dimCella, y2(y2.Count - 1) + dimCella, XInizio + dimCella, y2(y2.Count - 1) - dimCella)
        strFormat.Alignment = StringAlignment.Far
        [dim] = (y2(y2.Count - 1) - y2(0)) / proporzione
        canvas.DrawString([dim].ToString("0"), f, Brushes.Black, XInizio - segnoQuotatura, (y2(0) + y2(y2.Count - 1)) / 2, strFormat)

        If ctrFinestreAssociazioni1 IsNot Nothing Then
            ' The associations are drawn last, with the saved origin, the same scale and the
            ' top-zeroed outline, so they match the preview.
            ctrFinestreAssociazioni1.DisegnaAssociazioni(canvas, XOrigine, YOrigine, penNero, proporzione, minimoRettangolo)
        Else
            ctrFinestreAssociazioni.DisegnaAssociazioni(canvas, XOrigine, YOrigine, penNero, proporzione, minimoRettangolo, istanzaFinestra)
        End If

        f.Dispose()
        penNero.Dispose()
        strFormat.Dispose()
        pGuida.Dispose()
        pennello.Dispose()
        brushColore.Dispose()
    End Sub

    ''' <summary>
    ''' Readies the form for a copy by initialising it, then running the full geometry and
    ''' transmittance calculation for the geometry selected by primoSecondo.
    ''' </summary>
    Public Sub PreparaPerCopia()
        InitForm()
        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub

    ''' <summary>
    ''' Moves the geometry inputs into istanzaFinestra, calculates the chosen geometry, shows its
    ''' results, repaints the preview and updates association lengths before recalculating
    ''' transmittance. Failing statements are skipped.
    ''' </summary>
    Private Sub DaFormAIstanza_e_Calcola_Geometria(ByVal primo As Boolean)
        On Error Resume Next

        If istanzaFinestra Is Nothing Then Exit Sub
        ' When mantieniValori is set, the whole refresh is skipped and the instance and boxes stay
        ' as they are.
        If mantieniValori Then Exit Sub

        ' The instance is updated before the check and the calculation, which read from it.
        ' controlla_GEOMETRIA returns True as shown, so only type 12 skips Calcola_Geometria.
        aggiornaIstanza_GEOMETRIA(False)

        '### metodo Finestra.calcola_geometria: verifica valori inseriti nella geometria, assegnamento parziale ma non completo (ad esempio i telaio e le associazioni)
        If controlla_GEOMETRIA() And cmbTipoGeometria.SelectedIndex <> 12 Then istanzaFinestra.Calcola_Geometria(primo)

        ' The first geometry is shown with three decimals, the second with two. Type 12 leaves the
        ' glass, frame and glazing-length boxes untouched but still rewrites the total.
        If primo Then
            If cmbTipoGeometria.SelectedIndex <> 12 Then
                txtAreaVetro.Text = Format(istanzaFinestra.primoGeometria.Ag, "#,##0.000")
                txtAreaTelaio.Text = Format(istanzaFinestra.primoGeometria.Af, "#,##0.000")
                txtLunghSupVetrata.Text = Format(istanzaFinestra.primoGeometria.lg, "#,##0.000")
            End If
            ' The total area adds Agu only when the upper light is present and opaque, and Agd
            ' likewise for the lower light; e.g. Ag 1.2, Af 0.3 and an opaque upper light with Agu
            ' 0.2 give 1.700.
            txtAreaTotale.Text = Format(istanzaFinestra.primoGeometria.Ag + istanzaFinestra.primoGeometria.Af _
                                 + IIf(istanzaFinestra.primoGeometria.SopraLuce AndAlso istanzaFinestra.primoGeometria.SopraluceOpaco, istanzaFinestra.primoGeometria.Agu, 0) _
                                 + IIf(istanzaFinestra.primoGeometria.Sottoluce AndAlso istanzaFinestra.primoGeometria.SottoluceOpaco, istanzaFinestra.primoGeometria.Agd, 0), "#,##0.000")

        Else
            If cmbTipoGeometria.SelectedIndex <> 12 Then
                txtAreaVetro.Text = Format(istanzaFinestra.secondoGeometria.Ag, "#,##0.00")
                txtAreaTelaio.Text = Format(istanzaFinestra.secondoGeometria.Af, "#,##0.00")
                txtLunghSupVetrata.Text = Format(istanzaFinestra.secondoGeometria.lg, "#,##0.00")
            End If
            txtAreaTotale.Text = Format(istanzaFinestra.secondoGeometria.Ag + istanzaFinestra.secondoGeometria.Af _
                                        + IIf(istanzaFinestra.secondoGeometria.SopraLuce AndAlso istanzaFinestra.secondoGeometria.SopraluceOpaco, istanzaFinestra.secondoGeometria.Agu, 0) _
                                        + IIf(istanzaFinestra.secondoGeometria.Sottoluce AndAlso istanzaFinestra.secondoGeometria.SottoluceOpaco, istanzaFinestra.secondoGeometria.Agd, 0), "#,##0.00")

        End If

        ' Refresh repaints the preview at once with the updated values.
        PictureGeometria.Refresh()

        If ctrFinestreAssociazioni1 IsNot Nothing Then
            ' The width is divided by 100 for the box and wall lengths. A non-numeric width makes
            ' CDbl fail, and that statement is skipped.
            ctrFinestreAssociazioni1.AggiornaLCassonetto(CDbl(txtLarghezza.Text) / 100)
            ctrFinestreAssociazioni1.AggiornaLParete(CDbl(txtLarghezza.Text) / 100)
        End If

        If istanzaFinestra.Finestre_Associazioni IsNot Nothing Then
            For i As Integer = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1
                ' Thermal bridges keep their own length. Any other association marked Automatico
                ' takes the window width divided by 100, e.g. 120 gives 1.2.
                If istanzaFinestra.Finestre_Associazioni(i).Tipo <> Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.PonteTermico Then
                    ' The element is read into a local, changed and stored back at the same index,
                    ' so the list holds the new length whether the element is a value or a
                    ' reference type.
                    Dim temp As Archivi.Elementi.Finestra.E_ASSOCIAZIONE = istanzaFinestra.Finestre_Associazioni(i)
                    If temp.Automatico Then
                        temp.Lunghezza = CDbl(txtLarghezza.Text) / 100
                        istanzaFinestra.Finestre_Associazioni(i) = temp
                    End If
                End If
            Next
        End If

        ' Transmittance is recalculated last, once the geometry and association lengths are
        ' current.
        CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

    ''' <summary>
    ''' Recalculates the window's transmittance when the data allow it, fills or clears the U boxes
    ''' and the schedule values, and ends in AggiornaVerificaTrasmittanza on both paths.
    ''' </summary>
    Sub CalcoloU_AggiornaVerificaTrasmittanza()
        On Error Resume Next

        Dim geometriaPrimoOk = False
        Dim geometriaSecondoOk = False

        ' The first glazing is usable when its glass area, frame area and glazing length are
        ' positive and none of its Ug, Uf and psiG equals -1, which this check treats as missing.
        If istanzaFinestra.primoGeometria.Ag > 0 And
            istanzaFinestra.primoGeometria.Af > 0 And
            istanzaFinestra.primoGeometria.lg > 0 And
            istanzaFinestra.primoVetro.Ug <> -1 And
            istanzaFinestra.primoTelaio.Uf <> -1 And
            istanzaFinestra.primoVetro.psiG <> -1 Then

            geometriaPrimoOk = True

            ' A double window needs the second glazing to pass the same test before
            ' Calcola_Combinato runs. If it fails, nothing is calculated, and unless the
            ' user-values box is checked, the block below clears the boxes.
            If istanzaFinestra.Doppio Then

                If istanzaFinestra.secondoGeometria.Ag > 0 And
                    istanzaFinestra.secondoGeometria.Af > 0 And
                    istanzaFinestra.secondoGeometria.lg > 0 And
                    istanzaFinestra.secondoVetro.Ug <> -1 And
                    istanzaFinestra.secondoTelaio.Uf <> -1 And
                    istanzaFinestra.secondoVetro.psiG <> -1 Then

                    geometriaSecondoOk = True

                    If geometriaPrimoOk And geometriaSecondoOk Then
                        istanzaFinestra.Calcola_Combinato()
                    Else
                        SvuotaTxt_U()
                    End If

                End If
            Else
                'verifica trasmittanza con una vetrata
                If geometriaPrimoOk Then
                    ' A single window needs only the first glazing and runs Calcola_Singolo.
                    istanzaFinestra.Calcola_Singolo()
                Else
                    SvuotaTxt_U()
                End If
            End If

        End If

        ' Final values entered by the user stay in the boxes; calculated ones are cleared when the
        ' calculation cannot run.
        If Not chkIndicatiDallUtente_ValoriFinali.Checked And ((Not geometriaPrimoOk) Or (istanzaFinestra.Doppio And Not geometriaSecondoOk)) Then
            ' The schedule boxes are cleared too, and the verification is still refreshed before
            ' leaving.
            SvuotaTxt_U()
            frmFinestraSchedule1.txtSchedule_UwOFF.Text = ""
            frmFinestraSchedule1.txtSchedule_UwON.Text = ""
            AggiornaVerificaTrasmittanza()
            Exit Sub
        End If

        ' The boxes are filled from the instance once the checks above have passed.
        txtUw_Primo.Text = Format(istanzaFinestra.UW1, "#,##0.000")
        ' Both per-glazing values are written with three decimals, then the overall Uw goes into
        ' its numeric box.
        txtUw_Secondo.Text = Format(istanzaFinestra.UW2, "#,##0.000")
        txtUw.TextBox.Value = istanzaFinestra.Uw

        'se non faccio così non mi ricalcola automaticamente la seconda verifica.
        txtUw_TextChanged(txtUw, EventArgs.Empty)

        ' The corrected U is set only after the txtUw handler has run on the new Uw.
        txtUw_corretta.TextBox.Value = istanzaFinestra.U

        ' The schedule shows Uw as the off value and UprimoW as the on value, each with three
        ' decimals.
        frmFinestraSchedule1.txtSchedule_UwOFF.Text = Format(istanzaFinestra.Uw, "#,##0.000")
        frmFinestraSchedule1.txtSchedule_UwON.Text = Format(istanzaFinestra.UprimoW, "#,##0.000")

        AggiornaVerificaTrasmittanza()
    End Sub

    ''' <summary>
    ''' Clears the four U boxes. Any failure is ignored.
    ''' </summary>
    Private Sub SvuotaTxt_U()
        On Error Resume Next

        txtUw_Primo.Text = ""
        txtUw_Secondo.Text = ""
        txtUw.Text = ""
        txtUw_corretta.Text = ""

    End Sub

    ''' <summary>
    ''' Returns True in every case as written, so it never blocks the geometry calculation.
    ''' </summary>
    Private Function controlla_GEOMETRIA() As Boolean
        On Error Resume Next

        controlla_GEOMETRIA = True
    End Function
End Class
