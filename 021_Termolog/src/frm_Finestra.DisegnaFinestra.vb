' Draws a dimensioned preview of a window's geometry and keeps the form's area and transmittance
' boxes in step with the window instance. Geometry edits go through
' DaFormAIstanza_e_Calcola_Geometria. It copies form values into istanzaFinestra, recomputes the
' active half, shows the areas, repaints PictureGeometria, updates automatic association lengths
' and then runs the U calculation. The active half is the first when
' LinkLabelPrimoSecondo_GEOMETRIA.Tag is 1 and the second otherwise. disegnaFinestra draws the
' outline polygons, then the chain and overall dimensions, and last the associations, leaving room
' for delta_h and delta_h1 read from the associations control. Geometry type index 12 gets no
' geometric calculation and no preview, and every method runs under On Error Resume Next, so a
' failing statement is skipped and execution goes on.
Option Compare Text

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Imports TERMOLOG.Db.rev.Dta

Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports System.Drawing.Drawing2D

Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm


    ''' <summary>
    ''' Fits the geometry's bounding box into the canvas and centres it. It then fills and outlines
    ''' the polygons, draws horizontal and vertical chain and overall dimensions, and hands the same
    ''' scale and offsets to DisegnaAssociazioni. Because of On Error Resume Next, a statement that
    ''' fails is skipped and the rest of the drawing still runs.
    ''' </summary>
    Private Sub disegnaFinestra(canvas As Graphics, pct As PictureBox)
        On Error Resume Next

        ' With no geometry type selected there is nothing to draw.
        If cmbTipoGeometria.SelectedIndex = -1 Then Exit Sub

        canvas.SmoothingMode = SmoothingMode.Default

        canvas.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Dim delta_h As Single, delta_h1 As Single

        Dim carattere As New Font("Arial", 7)
        Dim penna As New Pen(CostantiColori.NERO80)
        Dim pennaQuotatura As New Pen(CostantiColori.NERO80)
        Dim sfondoVetro As New SolidBrush(Color.White)


        Dim sfondoAggetto As SolidBrush = New SolidBrush(Color.FromArgb(230, 230, 230))

        Dim OFFSET_X As Single, OFFSET_Y As Single

        Dim adim As Single

        Dim integerListX As List(Of Single) = Nothing
        Dim integerListY As List(Of Single) = Nothing

        Dim geometria As Archivi.Elementi.Finestra.GEOMETRIA = Nothing
        Dim poligonoExt As Archivi.Elementi.Finestra.POLIGONOR = Nothing
        Dim poligonoInt As New List(Of Finestra.POLIGONOR)
        Dim RectangeX As RectangleF
        Dim dx As Single
        Dim dy As Single
        Dim rect1 As Single
        Dim stringa As StringFormat
        Dim lunghezzaStr As Single

        ' Index 12 only shows a centred "preview not available" text in the form's own Font.
        If cmbTipoGeometria.SelectedIndex = 12 Then
            Dim stringa_NO_IMAGE As New StringFormat
            stringa_NO_IMAGE.Alignment = StringAlignment.Center
            stringa_NO_IMAGE.LineAlignment = StringAlignment.Center
            canvas.DrawString(My.Resources.Anteprima_non_disponibile, Font, Brushes.Gray, canvas.VisibleClipBounds.Width / 2, canvas.VisibleClipBounds.Height / 2, stringa_NO_IMAGE)
        Else
            ' The call fills delta_h and delta_h1. The instance control is used when present;
            ' otherwise getDeltaH is called on ctrFinestreAssociazioni with istanzaFinestra passed
            ' in.
            If ctrFinestreAssociazioni1 IsNot Nothing Then
                ctrFinestreAssociazioni1.getDeltaH(delta_h, delta_h1)
            Else
                ctrFinestreAssociazioni.getDeltaH(delta_h, delta_h1, istanzaFinestra)
            End If

            ' Both branches make the same call, so the Tag does not change which geometry is built
            ' here.
            If CDbl(LinkLabelPrimoSecondo_GEOMETRIA.Tag) = 1 Then

                geometria = DaFormAIstanza_GEOMETRIA(False)

            Else

                geometria = DaFormAIstanza_GEOMETRIA(False)

            End If

            RectangeX = Finestra.geometria_GetIngombro(geometria)

            ' A zero-width box leaves nothing to scale, and leaving here also avoids dividing by
            ' Width below.
            If RectangeX.Width = 0 Then Exit Sub

            ' The top is reset to 0, so the Top term in the vertical centring below contributes
            ' nothing.
            RectangeX = New RectangleF(RectangeX.Left, 0, RectangeX.Width, RectangeX.Height)

            If RectangeX.Width <> 0 Then

                ' adim (pixels per geometry unit) first fits the width into 70% of the clip
                ' height. If the height plus delta_h*100 would then exceed that, the height
                ' decides instead. Example: clip height 300, width 150, height 200, delta_h 0.3
                ' gives adim 210/150 = 1.4, but 1.4*(30+200) = 322 > 210, so adim becomes 210/230
                ' ≈ 0.913.
                adim = (canvas.ClipBounds.Height * 0.7 / RectangeX.Width)

                If adim * (delta_h * 100 + RectangeX.Height) > (canvas.ClipBounds.Height * 0.7) Then

                    adim = (canvas.ClipBounds.Height * 0.7 / (delta_h * 100 + RectangeX.Height))

                End If

            End If

            ' Half the clip size minus half the scaled size centres the box. Subtracting Left*adim
            ' keeps a box that starts at a non-zero X centred too.
            OFFSET_X = (canvas.ClipBounds.Width / 2 - RectangeX.Width * adim / 2 - RectangeX.Left * adim)
            OFFSET_Y = (canvas.ClipBounds.Height / 2 - (delta_h * 100 + RectangeX.Height) * adim / 2 - (RectangeX.Top) * adim)

            ' Moves the drawing down by half of (delta_h − delta_h1)*100*adim; with delta_h 0.3,
            ' delta_h1 0.1 and adim 1 that is 10 pixels.
            OFFSET_Y = OFFSET_Y + (delta_h - delta_h1) / 2 * 100 * adim

            ' dx and dy keep these offsets for DisegnaAssociazioni at the end. OFFSET_X and
            ' OFFSET_Y then go into geometria_GetPoligoni, which fills the polygons and the X and
            ' Y breakpoint lists in canvas coordinates.
            dx = OFFSET_X
            dy = OFFSET_Y

            'dobbiamo disegnare la geometria della finestra prima che
            'le associazioni in caso di quello esterno contenga l'ingombro di quello interno

            Finestra.geometria_GetPoligoni(geometria, True, OFFSET_X, OFFSET_Y, adim, poligonoExt, poligonoInt, integerListX, integerListY)

            'here plot the sashes

            If cmbTipoGeometria.SelectedIndex <= 0 Then 'realizuzoa da solo il profilo o tutta la geometria

                ' The outer outline is filled grey first, so the inner polygons are painted over
                ' it.
                canvas.FillPolygon(sfondoAggetto, poligonoExt.punti)

                canvas.DrawPolygon(pennaQuotatura, poligonoExt.punti)

                For K As Integer = 0 To poligonoInt.Count - 1

                    ' Inner polygons whose pt is 0 are not drawn.
                    If poligonoInt(K).pt <> 0 Then

                        ' On the active half, the first inner polygon is grey when SopraLuce and
                        ' SopraluceOpaco are both set, and the last one is grey when Sottoluce and
                        ' SottoluceOpaco are both set. Every other inner polygon is filled white.
                        If (LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1 And istanzaFinestra.primoGeometria.SopraLuce And istanzaFinestra.primoGeometria.SopraluceOpaco And K = 0) Or
                            (LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1 And istanzaFinestra.primoGeometria.Sottoluce And istanzaFinestra.primoGeometria.SottoluceOpaco And K = poligonoInt.Count - 1) Or
                            (LinkLabelPrimoSecondo_GEOMETRIA.Tag <> 1 And istanzaFinestra.secondoGeometria.SopraLuce And istanzaFinestra.secondoGeometria.SopraluceOpaco And K = 0) Or
                            (LinkLabelPrimoSecondo_GEOMETRIA.Tag <> 1 And istanzaFinestra.secondoGeometria.Sottoluce And istanzaFinestra.secondoGeometria.SottoluceOpaco And K = poligonoInt.Count - 1) Then

                            canvas.FillPolygon(sfondoAggetto, poligonoInt(K).punti)

                        Else
                            canvas.FillPolygon(Brushes.White, poligonoInt(K).punti)

                        End If

                        canvas.DrawPolygon(pennaQuotatura, poligonoInt(K).punti)

                    End If

                Next


            Else

                ' Same drawing as the branch above, used for every type index above 0.
                canvas.FillPolygon(sfondoAggetto, poligonoExt.punti)

                canvas.DrawPolygon(pennaQuotatura, poligonoExt.punti)

                For K As Integer = 0 To poligonoInt.Count - 1

                    If poligonoInt(K).pt <> 0 Then

                        If (LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1 And istanzaFinestra.primoGeometria.SopraLuce And istanzaFinestra.primoGeometria.SopraluceOpaco And K = 0) Or
                            (LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1 And istanzaFinestra.primoGeometria.Sottoluce And istanzaFinestra.primoGeometria.SottoluceOpaco And K = poligonoInt.Count - 1) Or
                            (LinkLabelPrimoSecondo_GEOMETRIA.Tag <> 1 And istanzaFinestra.secondoGeometria.SopraLuce And istanzaFinestra.secondoGeometria.SopraluceOpaco And K = 0) Or
                            (LinkLabelPrimoSecondo_GEOMETRIA.Tag <> 1 And istanzaFinestra.secondoGeometria.Sottoluce And istanzaFinestra.secondoGeometria.SottoluceOpaco And K = poligonoInt.Count - 1) Then

                            canvas.FillPolygon(sfondoAggetto, poligonoInt(K).punti)


                        Else
                            canvas.FillPolygon(Brushes.White, poligonoInt(K).punti)

                        End If

                        canvas.DrawPolygon(pennaQuotatura, poligonoInt(K).punti)

                    End If

                Next


            End If

            'definisco le misure in metri dei rettagoli approssiamati all'intero superiore
            Dim distanzaQSupporti As Single = 20 'metro di distanza fra Quota e supporto quote
            ' These distances are added straight to canvas coordinates, so they are in pixels and
            ' do not scale with adim.
            Dim distanzaSupporti As Single = 10 'metro di distanza fra supporto quote l'oggetto da quotare
            ' Half-size of the diagonal tick drawn at each end of a dimension line.
            Dim lunghezzaSupporti As Single = 3


            Dim allungo As Single = 1 'piccolo offset di testo rispetto alla freccia quota

            stringa = New StringFormat()

            '----------------------------------------------------------------------------
            'quotare l 'seudorettangolo minimo a cui la geometria appartiene
            '----------------------------------------------------------------------------------------------------------------------------------
            'provo a quotare - prima la X

            'intero

            rect1 = integerListY(integerListY.Count - 1) + distanzaQSupporti + delta_h1 * 100 * adim


            ' Chain dimension with one segment per pair of consecutive X breakpoints. It sits
            ' below the last Y breakpoint plus the delta_h1 room, with extension lines of ±10
            ' pixels and a tick at both ends.
            For I As Integer = 0 To integerListX.Count - 2

                canvas.DrawLine(penna, integerListX(I), rect1, integerListX(I + 1), rect1)
                canvas.DrawLine(pennaQuotatura, integerListX(I), rect1 - distanzaSupporti, integerListX(I), rect1 + distanzaSupporti)
                canvas.DrawLine(pennaQuotatura, integerListX(I + 1), rect1 - distanzaSupporti, integerListX(I + 1), rect1 + distanzaSupporti)

                canvas.DrawLine(pennaQuotatura, integerListX(I) - lunghezzaSupporti, rect1 + lunghezzaSupporti, integerListX(I) + lunghezzaSupporti, rect1 - lunghezzaSupporti)
                canvas.DrawLine(pennaQuotatura, integerListX(I + 1) - lunghezzaSupporti, rect1 + lunghezzaSupporti, integerListX(I + 1) + lunghezzaSupporti, rect1 - lunghezzaSupporti)

                stringa.Alignment = StringAlignment.Center
                ' Dividing the pixel span by adim turns it back into geometry units; 140 pixels at
                ' adim 1.4 reads 100.
                lunghezzaStr = CInt((integerListX(I + 1) - integerListX(I)) / adim)

                canvas.DrawString(lunghezzaStr.ToString("0"), carattere, Brushes.Black, (integerListX(I) + integerListX(I + 1)) / 2, rect1 + allungo, stringa)

            Next

            ' The overall width dimension lies one spacing further down and runs from the first X
            ' breakpoint to the last.
            rect1 = rect1 + distanzaQSupporti

            canvas.DrawLine(penna, integerListX(0), rect1, integerListX(integerListX.Count - 1), rect1)
            canvas.DrawLine(pennaQuotatura, integerListX(0), rect1 - distanzaSupporti, integerListX(0), rect1 + distanzaSupporti)
            canvas.DrawLine(pennaQuotatura, integerListX(integerListX.Count - 1), rect1 - distanzaSupporti, integerListX(integerListX.Count - 1), rect1 + distanzaSupporti)

            canvas.DrawLine(pennaQuotatura, integerListX(0) - lunghezzaSupporti, rect1 + lunghezzaSupporti, integerListX(0) + lunghezzaSupporti, rect1 - lunghezzaSupporti)
            canvas.DrawLine(pennaQuotatura, integerListX(integerListX.Count - 1) - lunghezzaSupporti, rect1 + lunghezzaSupporti, integerListX(integerListX.Count - 1) + lunghezzaSupporti, rect1 - lunghezzaSupporti)


            stringa.Alignment = StringAlignment.Center
            ' No CInt here; ToString("0") rounds the value for display.
            lunghezzaStr = (integerListX(integerListX.Count - 1) - integerListX(0)) / adim

            canvas.DrawString(lunghezzaStr.ToString("0"), carattere, Brushes.Black, (integerListX(0) + integerListX(integerListX.Count - 1)) / 2, rect1 + allungo, stringa)

            '-------------------------------------------------------------------------------------------------------------
            'Qa questo punto inizio a quotare l'altezza
            '-----------------------------------------------------------------------------------------------------------------

            stringa = New StringFormat()

            ' Height dimensions go left of the first X breakpoint. Their text is right-aligned and
            ' vertically centred beside each segment.
            rect1 = integerListX(0) - distanzaQSupporti

            stringa.LineAlignment = StringAlignment.Center

            For I As Integer = 0 To integerListY.Count - 2

                canvas.DrawLine(penna, rect1, integerListY(I), rect1, integerListY(I + 1))
                canvas.DrawLine(pennaQuotatura, rect1 - distanzaSupporti, integerListY(I), rect1 + distanzaSupporti, integerListY(I))
                canvas.DrawLine(pennaQuotatura, rect1 - distanzaSupporti, integerListY(I + 1), rect1 + distanzaSupporti, integerListY(I + 1))

                canvas.DrawLine(pennaQuotatura, rect1 - lunghezzaSupporti, integerListY(I) + lunghezzaSupporti, rect1 + lunghezzaSupporti, integerListY(I) - lunghezzaSupporti)
                canvas.DrawLine(pennaQuotatura, rect1 - lunghezzaSupporti, integerListY(I + 1) + lunghezzaSupporti, rect1 + lunghezzaSupporti, integerListY(I + 1) - lunghezzaSupporti)

                stringa.Alignment = StringAlignment.Far

                ' Same conversion as for widths: pixel span between consecutive Y breakpoints
                ' divided by adim.
                lunghezzaStr = (integerListY(I + 1) - integerListY(I)) / adim
                canvas.DrawString(lunghezzaStr.ToString("0"), carattere, Brushes.Black, rect1 - allungo, ((integerListY(I) + integerListY(I + 1)) / 2), stringa)

            Next

            ' -------------------------------------------------------------------------------------------------------------------------

            rect1 = rect1 - distanzaQSupporti

            ' The overall height dimension lies one spacing further left, from the first Y
            ' breakpoint to the last.
            canvas.DrawLine(penna, rect1, integerListY(0), rect1, integerListY(integerListY.Count - 1))
            canvas.DrawLine(pennaQuotatura, rect1 - distanzaSupporti, integerListY(0), rect1 + distanzaSupporti, integerListY(0))
            canvas.DrawLine(pennaQuotatura, rect1 - distanzaSupporti, integerListY(integerListY.Count - 1), rect1 + distanzaSupporti, integerListY(integerListY.Count - 1))

            canvas.DrawLine(pennaQuotatura, rect1 - lunghezzaSupporti, integerListY(0) + lunghezzaSupporti, rect1 + lunghezzaSupporti, integerListY(0) - lunghezzaSupporti)
            canvas.DrawLine(pennaQuotatura, rect1 - lunghezzaSupporti, integerListY(integerListY.Count - 1) + lunghezzaSupporti, rect1 + lunghezzaSupporti, integerListY(integerListY.Count - 1) - lunghezzaSupporti)

            stringa.Alignment = StringAlignment.Far

            lunghezzaStr = (integerListY(integerListY.Count - 1) - integerListY(0)) / adim
            canvas.DrawString(lunghezzaStr.ToString("0"), carattere, Brushes.Black, rect1 - allungo, ((integerListY(0) + integerListY(integerListY.Count - 1)) / 2), stringa)

            ' Associations are drawn last, over the window, using the offsets saved before the
            ' polygons and the same scale and bounding box.
            If ctrFinestreAssociazioni1 IsNot Nothing Then
                ctrFinestreAssociazioni1.DisegnaAssociazioni(canvas, dx, dy, pennaQuotatura, adim, RectangeX)
            Else
                ctrFinestreAssociazioni.DisegnaAssociazioni(canvas, dx, dy, pennaQuotatura, adim, RectangeX, istanzaFinestra)

            End If

            ' Releases the font, pen and string format created in this method.
            carattere.Dispose()
            pennaQuotatura.Dispose()
            stringa.Dispose()

            penna.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Re-initialises the form, then re-reads and recomputes the geometry of the half that the link
    ''' label currently selects.
    ''' </summary>
    Public Sub PreparaPerCopia()

        InitForm()
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    ''' <summary>
    ''' Does nothing without an instance or while mantieniValori is set. The geometry is recomputed
    ''' only when controlla_GEOMETRIA accepts the input and the type is not 12. The area boxes are
    ''' filled from the instance either way.
    ''' </summary>
    Private Sub DaFormAIstanza_e_Calcola_Geometria(ByVal primo As Boolean)

        On Error Resume Next

        If istanzaFinestra Is Nothing Then Exit Sub
        If mantieniValori Then Exit Sub

        aggiornaIstanza_GEOMETRIA(False)

        If controlla_GEOMETRIA() And cmbTipoGeometria.SelectedIndex <> 12 Then

            istanzaFinestra.Calcola_Geometria(primo)

        End If

        If primo Then

            If cmbTipoGeometria.SelectedIndex <> 12 Then

                ' The first half shows three decimals here, while the second half below uses two.
                txtAreaVetro.Text = Format(istanzaFinestra.primoGeometria.Ag, "#,##0.000")
                txtAreaTelaio.Text = Format(istanzaFinestra.primoGeometria.Af, "#,##0.000")
                txtLunghSupVetrata.Text = Format(istanzaFinestra.primoGeometria.lg, "#,##0.000")

            End If


            ' The total area adds the upper light area Agu and the lower light area Agd only when
            ' that light is present and opaque. Example: Ag 1.2, Af 0.4, opaque upper Agu 0.3 and
            ' no lower light give 1.900.
            txtAreaTotale.Text = Format(istanzaFinestra.primoGeometria.Ag + istanzaFinestra.primoGeometria.Af +
                                                        IIf(istanzaFinestra.primoGeometria.SopraLuce AndAlso istanzaFinestra.primoGeometria.SopraluceOpaco,
                                                             istanzaFinestra.primoGeometria.Agu, 0) +
                                                        IIf(istanzaFinestra.primoGeometria.Sottoluce AndAlso istanzaFinestra.primoGeometria.SottoluceOpaco,
                                                             istanzaFinestra.primoGeometria.Agd, 0), "#,##0.000")

        Else


            If cmbTipoGeometria.SelectedIndex <> 12 Then

                txtAreaVetro.Text = Format(istanzaFinestra.secondoGeometria.Ag, "#,##0.00")
                txtAreaTelaio.Text = Format(istanzaFinestra.secondoGeometria.Af, "#,##0.00")
                txtLunghSupVetrata.Text = Format(istanzaFinestra.secondoGeometria.lg, "#,##0.00")

            End If


            txtAreaTotale.Text = Format(istanzaFinestra.secondoGeometria.Ag +
                                                        istanzaFinestra.secondoGeometria.Af +
                                                        IIf(istanzaFinestra.secondoGeometria.SopraLuce AndAlso
                                                        istanzaFinestra.secondoGeometria.SopraluceOpaco,
                                                        istanzaFinestra.secondoGeometria.Agu, 0) +
                                                        IIf(istanzaFinestra.secondoGeometria.Sottoluce AndAlso
                                                        istanzaFinestra.secondoGeometria.SottoluceOpaco,
                                                        istanzaFinestra.secondoGeometria.Agd, 0), "#,##0.00")

        End If

        ' Repaints the preview so it matches the recalculated geometry.
        PictureGeometria.Refresh()


        If Me.ctrFinestreAssociazioni1 IsNot Nothing Then

            ' The width text divided by 100 is passed to both updates. A non-numeric text raises
            ' an error that On Error Resume Next skips.
            Me.ctrFinestreAssociazioni1.AggiornaLCassonetto(Me.txtLarghezza.Text / 100)
            Me.ctrFinestreAssociazioni1.AggiornaLParete(Me.txtLarghezza.Text / 100)

        End If

        If istanzaFinestra.Finestre_Associazioni IsNot Nothing Then

            For I As Integer = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1

                ' Thermal bridge entries keep their own length. Other entries marked Automatico
                ' take width/100, so 120 in the box gives 1.2.
                If istanzaFinestra.Finestre_Associazioni(I).Tipo <> Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.PonteTermico Then


                    Dim ass As Finestra.E_ASSOCIAZIONE = istanzaFinestra.Finestre_Associazioni(I)

                    If ass.Automatico Then
                        ass.Lunghezza = Me.txtLarghezza.Text / 100
                        istanzaFinestra.Finestre_Associazioni(I) = ass
                    End If


                End If

            Next

        End If

        ' Ends by recomputing transmittance from the updated instance.
        CalcoloU_AggiornaVerificaTrasmittanza()



    End Sub

    ''' <summary>
    ''' Runs the single or combined calculation only when the needed halves are complete: Ag, Af and
    ''' lg above zero, and Ug, Uf and psiG not equal to -1. It then fills the Uw boxes and the
    ''' schedule values and refreshes the verification.
    ''' </summary>
    Public Sub CalcoloU_AggiornaVerificaTrasmittanza()

        On Error Resume Next

        Dim primoOK As Boolean = False, secondoOK As Boolean = False

        ' If the first half is incomplete, no calculation runs.
        If istanzaFinestra.primoGeometria.Ag > 0 And
           istanzaFinestra.primoGeometria.Af > 0 And
           istanzaFinestra.primoGeometria.lg > 0 And
           istanzaFinestra.primoVetro.Ug <> -1 And istanzaFinestra.primoTelaio.Uf <> -1 And istanzaFinestra.primoVetro.psiG <> -1 Then

            primoOK = True

            ' A double window needs both halves complete before Calcola_Combinato runs.
            If istanzaFinestra.Doppio Then

                If istanzaFinestra.secondoGeometria.Ag > 0 And
                   istanzaFinestra.secondoGeometria.Af > 0 And
                   istanzaFinestra.secondoGeometria.lg > 0 And
                   istanzaFinestra.secondoVetro.Ug <> -1 And istanzaFinestra.secondoTelaio.Uf <> -1 And istanzaFinestra.secondoVetro.psiG <> -1 Then

                    secondoOK = True

                    If primoOK And secondoOK Then

                        'si può fare il calcolo del tutto
                        istanzaFinestra.Calcola_Combinato()

                    Else
                        SvuotaTxt_U()
                    End If

                End If

            Else 'finestra semplice

                'senza prolungato o altro

                If primoOK Then

                    ' A simple window depends on the first half alone.
                    istanzaFinestra.Calcola_Singolo()

                Else

                    SvuotaTxt_U()

                End If

            End If

        End If

        ' Final values entered by the user stay in the boxes; calculated ones are cleared when the
        ' calculation cannot run.
        If Not chkIndicatiDallUtente_ValoriFinali.Checked And (Not primoOK Or (istanzaFinestra.Doppio And Not secondoOK)) Then
            ' Clears the calculated results, including the schedule texts that SvuotaTxt_U does
            ' not touch. The verification is then updated from that empty state before returning.
            SvuotaTxt_U()
            txtSchedule_UwOFF.Text = ""
            txtSchedule_UwON.Text = ""
            AggiornaVerificaTrasmittanza()
            Exit Sub
        End If

        ' Per-half results are shown with three decimals.
        txtUw_Primo.Text = Format(istanzaFinestra.UW1, "#,##0.000")
        txtUw_Secondo.Text = Format(istanzaFinestra.UW2, "#,##0.000")

        ' Uw is set through the control's Value, and its TextChanged handler is then called
        ' directly so that its work runs for the new value.
        txtUw.TextBox.Value = istanzaFinestra.Uw
        txtUw_TextChanged(txtUw, EventArgs.Empty)

        txtUw_corretta.TextBox.Value = istanzaFinestra.U

        ' The schedule boxes show Uw and UprimoW, each with three decimals.
        txtSchedule_UwOFF.Text = Format(istanzaFinestra.Uw, "#,##0.000")
        txtSchedule_UwON.Text = Format(istanzaFinestra.UprimoW, "#,##0.000")


        AggiornaVerificaTrasmittanza() 'Inserito epr l'UE

    End Sub

    ''' <summary>
    ''' Clears only the four U boxes. The schedule boxes are cleared by the caller where needed.
    ''' </summary>
    Private Sub SvuotaTxt_U()
        On Error Resume Next

        txtUw_Primo.Text = ""
        txtUw_Secondo.Text = ""
        txtUw.Text = ""
        txtUw_corretta.Text = ""


    End Sub

End Class
