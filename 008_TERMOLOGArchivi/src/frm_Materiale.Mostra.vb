' Loads a material from the archive into the form's controls, decides which fields and buttons can
' be edited, and draws a preview of its section fill. Materiale_Mostra reads the record, fills
' every control, locks fields when the material's norm is in listaNormeProtette, then calls
' Materiale_DisegnaRiempimento and Documenti_Mostra. Materiale_DisegnaRiempimento takes its
' colours, fill type and symbol either from the database record or from the current controls, and
' renders a 3D section or a flat swatch onto a new bitmap. Option Compare Text makes every =
' string comparison here case-insensitive, including the protected-norm match. Clippax, Clippay
' and Ruota are small geometry helpers for clamping and rotating points.
Option Compare Text

Imports TERMOLOG.Strumenti.ControlliStringhe
Imports Servizi
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Public Class frm_Materiale
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Under On Error Resume Next a failing statement is skipped and the rest still runs, so a bad
    ''' field leaves its control as pulisciform left it instead of aborting the load.
    ''' </summary>
    Public Sub Materiale_Mostra(ByRef IDMateriale As Long)
        On Error Resume Next

        ' pEsci stays True while the controls are being filled and is cleared only at the very
        ' end.
        pEsci = True

        Dim m As New Archivi.Elementi.Materiale
        m.RetrieveFromId(pathDBSuCuiLavorare, IDMateriale, False)
        pulisciform()

        ' The category list is filled only the first time, so repeated calls keep the items and
        ' only change the displayed text.
        If cmbCategoria.Items.Count = 0 Then
            riempiComboCategorie()
        End If

        ' An Id of 0 means no record was loaded; the controls stay cleared, but the preview and
        ' Documenti_Mostra below still run.
        If m.Id <> 0 Then
            If m.Norma <> "" Then
                txtAppartieneANorma.Text = controlloStringaDaVisualizzare(m.Norma)
                pNorma = controlloStringaDaVisualizzare(m.Norma)
            End If
            If m.Codice <> "" Then
                txtCodice.Text = controlloStringaDaVisualizzare(m.Codice)
            End If
            If m.Nome <> "" Then
                txtNome.Text = controlloStringaDaVisualizzare(m.Nome)
            End If
            If m.Categoria <> "" Then
                cmbCategoria.Text = controlloStringaDaVisualizzare(m.Categoria)
            End If
            If m.Produttore <> "" Then
                txtProduttore.Text = controlloStringaDaVisualizzare(m.Produttore)
            End If
            If m.Note <> "" Then
                ' Unlike the other text fields, Note is shown as stored, without going through
                ' controlloStringaDaVisualizzare.
                txtNote.Text = m.Note
            End If

            chkSync.Checked = m.Sync

            ' Beam materials show white swatches. Other types rebuild the stored colours with
            ' alpha forced to 255, so a stored value with a zero alpha byte still shows as an
            ' opaque colour rather than a transparent one.
            If m.TipoFill = MateriaFillType.Beam Then
                PicColore.BackColor = Color.White
                PicColore3.BackColor = Color.White
            Else
                Dim tmp As Color = Color.FromArgb(m.ColoreFill)
                tmp = Color.FromArgb(255, tmp.R, tmp.G, tmp.B)
                PicColore3.BackColor = tmp

                tmp = Color.FromArgb(m.ColoreLinea)
                tmp = Color.FromArgb(255, tmp.R, tmp.G, tmp.B)
                PicColore.BackColor = tmp
            End If
            PicColore.Refresh()
            ' The combo index is the MateriaFillType value itself, so the combo items must stay in
            ' the same order as the enumeration.
            cmbRiempimento.SelectedIndex = m.TipoFill

            If m.TipoFill = MateriaFillType.Standard Then
                cmbSimbolo.Enabled = True
                ' Simbolo is 1-based while the combo is 0-based: Simbolo 3 selects index 2.
                ' Materiale_DisegnaRiempimento adds the 1 back.
                cmbSimbolo.SelectedIndex = m.Simbolo - 1
            Else
                cmbSimbolo.Enabled = False
                cmbSimbolo.SelectedIndex = -1
            End If


            txtS.Text = "0"
            txtS.Text = m.Spessore

            ' Rinnovabile
            chkRinnovabile.Checked = m.Rinnovabile

            ' Rivestimento e/o tessuto
            chkRivestimento.Checked = m.Rivestimento

            ' Distanza produzione
            cmbDistanzaProduzione.SelectedIndex = m.DistanzaProduzione

            ' Immagine
            If m.Immagine <> "" Then
                txtImmagineAlternativa.Text = m.Immagine
            Else
                txtImmagineAlternativa.Text = ""
            End If
            pctImmagine.Image = Nothing
            Immagine_Anteprima(txtImmagineAlternativa.Text)

            ' momento = ctl valore
            ' 0: Lambda
            ' 1: MuA, MuU...
            '    Rigidita Dinamica
            If m.Tipo = Materiale.Proprieta.Lambda Then
                txtAdduttanza.Text = m.Lambda
            Else
                ' MU
                txtMuA.Text = Format(m.MuA, "0.00")
                txtMuU.Text = Format(m.MuU, "0.00")

                ' deltaA, deltaU
                txtDeltaA.Text = Format(m.DeltaA, "0.0000")
                txtDeltaU.Text = Format(m.DeltaU, "0.0000")

                ' LambdaM
                ComboBox1.SelectedIndex = 1
                ' ComboBox1 is set to index 1 before txtLambdaM is written.
                txtLambdaM.Text = CStr(Format(m.LambdaM, Formattazione.FormatU))

                ' M
                txtM.Text = Format(m.M, "0.0")

                ' ADD
                txtLambda.Text = Format(m.Lambda, Formattazione.FormatU)

                ' RIGIDITA DINAMICA
                txtRig.Text = m.RigiditàDinamica.ToString("N3")

                ' Ro
                txtRo.Text = m.Ro

                ' Capacita
                txtCapacita.Text = m.Capacita

                ' Costo
                txtCosto.Text = m.Costo


                txtS.Text = "0"
                txtS.Text = m.Spessore

                ' Categoria CAM
                For Each tmp As clElementoCombo In cmbCategoriaCAM.Items
                    If tmp.Id = m.CategoriaCAM Then
                        cmbCategoriaCAM.SelectedItem = tmp
                        Exit For
                    End If
                Next

                ' Riciclato
                chkRiciclato.Checked = m.Riciclato
                txtRiciclo.Text = Format(m.IndiceRiciclo, "0.00")

                ' Riciclabile
                chkRiciclabile.Checked = m.Riciclabile
                txtRiciclabilità.Text = Format(m.IndiceRiciclabilità, "0.00")

                ' EPD
                If m.fileEPD <> "" Then
                    labelFileEPD.Text = m.fileEPD
                End If

                ' Rinnovabile
                chkRinnovabile.Checked = m.Rinnovabile

                ' Rivestimento e/o tessuto
                chkRivestimento.Checked = m.Rivestimento

                ' Distanza produzione
                cmbDistanzaProduzione.SelectedIndex = m.DistanzaProduzione

                ' Viscosita Dinamica
                TXTmu.Text = m.ViscositaDinamica

                ChkPreferito.Checked = m.Preferito

                chkStrutturale.Checked = m.Strutturale
            End If

            Dim url As String = m.Immagine


            ' Every editable field is enabled first, and the branches below then lock fields
            ' according to norm protection.
            txtNome.Enabled = True
            txtLambda.Enabled = True
            txtDeltaU.Enabled = True
            txtDeltaA.Enabled = True
            txtCapacita.Enabled = True
            txtAdduttanza.Enabled = True
            txtM.Enabled = True
            txtMuA.Enabled = True
            txtMuU.Enabled = True
            txtProduttore.Enabled = True
            txtRo.Enabled = True
            txtS.Enabled = True
            txtLambdaM.Enabled = True
            TXTmu.Enabled = True
            txtRig.Enabled = True

            cmbCategoria.Enabled = True
            ComboBox1.Enabled = True
            TXTmu.Enabled = True

            ' Both branches end with the same field locking and set cmdRegistra True. In the
            ' non-archive branch, butElimina and the image buttons are first set False and then
            ' set again from isNormaProtetta, so the only net difference is that butDuplica stays
            ' disabled.
            If LavoroSuArchivio Then

                ' Duplicating is offered only for a saved material with a non-zero id.
                butDuplica.Enabled = (IDMateriale <> 0)

                Dim isNormaProtetta As Boolean = False
                Dim isNormaWeb As Boolean = False
                ' A material is protected when its norm text equals any entry of
                ' listaNormeProtette, ignoring case. The loop stops at the first match.
                For Each norma As String In listaNormeProtette
                    If txtAppartieneANorma.Text = norma Then
                        isNormaProtetta = True
                        isNormaWeb = (norma.ToLower = "materiali web")
                        Exit For
                    End If
                Next
                ' The protection result is kept in pMaterialeProtetto so other members of the form
                ' can check it after loading.
                pMaterialeProtetto = isNormaProtetta

                TXTmu.Enabled = Not isNormaProtetta

                ComboBox1.Enabled = Not isNormaProtetta

                txtLambdaM.Enabled = Not isNormaProtetta

                cmbCategoria.Enabled = Not isNormaProtetta

                txtNome.Enabled = Not isNormaProtetta

                txtLambda.Enabled = Not isNormaProtetta
                txtDeltaU.Enabled = Not isNormaProtetta
                txtDeltaA.Enabled = Not isNormaProtetta

                txtCapacita.Enabled = Not isNormaProtetta

                ' Dynamic stiffness stays editable even for protected materials.
                txtRig.Enabled = True

                ' When the capacity is 0 its field is re-enabled even on a protected norm. Empty
                ' or non-numeric text makes CDbl fail, valore stays 0 under Resume Next, and the
                ' field is re-enabled too.
                Dim valore As Double = CDbl(txtCapacita.Text)
                If (valore = 0) And Not txtCapacita.Enabled Then
                    txtCapacita.Enabled = True
                End If

                txtAdduttanza.Enabled = Not isNormaProtetta

                txtM.Enabled = Not isNormaProtetta

                txtMuA.Enabled = Not isNormaProtetta

                txtMuU.Enabled = Not isNormaProtetta

                txtProduttore.Enabled = Not isNormaProtetta

                txtRo.Enabled = Not isNormaProtetta

                txtS.Enabled = Not isNormaProtetta

                TXTmu.Enabled = Not isNormaProtetta

                butElimina.Enabled = Not isNormaProtetta
                cmdRegistra.Enabled = True

                btnCancellaImg.Enabled = Not isNormaProtetta
                btnModificaImg.Enabled = Not isNormaProtetta
                btnScegliImg.Enabled = Not isNormaProtetta
            Else
                'Se non siamo in modalità modifica è inutile poter cliccare il pulsante di scelta img
                cmdRegistra.Enabled = False
                butDuplica.Enabled = False
                butElimina.Enabled = False
                btnCancellaImg.Enabled = False
                btnModificaImg.Enabled = False
                btnScegliImg.Enabled = False

                Dim isNormaProtetta = False
                Dim isNormaWeb = False
                For Each norma As String In listaNormeProtette
                    If txtAppartieneANorma.Text = norma Then
                        isNormaProtetta = True
                        isNormaWeb = (norma.ToLower = "materiali web")
                        Exit For
                    End If
                Next
                ' Same protection check as in the archive branch, applied to the same set of
                ' controls.
                pMaterialeProtetto = isNormaProtetta

                TXTmu.Enabled = Not isNormaProtetta

                ComboBox1.Enabled = Not isNormaProtetta

                txtLambdaM.Enabled = Not isNormaProtetta

                cmbCategoria.Enabled = Not isNormaProtetta

                txtNome.Enabled = Not isNormaProtetta

                txtLambda.Enabled = Not isNormaProtetta

                txtRig.Enabled = True

                txtDeltaU.Enabled = Not isNormaProtetta
                txtDeltaA.Enabled = Not isNormaProtetta
                txtCapacita.Enabled = Not isNormaProtetta

                ' Same zero-capacity exception as above.
                Dim valore As Double = CDbl(txtCapacita.Text)
                If (valore = 0) And Not txtCapacita.Enabled Then
                    txtCapacita.Enabled = True
                End If

                txtAdduttanza.Enabled = Not isNormaProtetta

                txtM.Enabled = Not isNormaProtetta

                txtMuA.Enabled = Not isNormaProtetta

                txtMuU.Enabled = Not isNormaProtetta

                txtProduttore.Enabled = Not isNormaProtetta

                txtRo.Enabled = Not isNormaProtetta

                txtS.Enabled = Not isNormaProtetta

                TXTmu.Enabled = Not isNormaProtetta

                butElimina.Enabled = Not isNormaProtetta
                cmdRegistra.Enabled = True

                btnCancellaImg.Enabled = Not isNormaProtetta
                btnModificaImg.Enabled = Not isNormaProtetta
                btnScegliImg.Enabled = Not isNormaProtetta
            End If

            ' Printing is available for any loaded material, protected or not.
            butStampa.Enabled = True
        End If
        m = Nothing

        ' The preview is drawn from the database record rather than from the controls just filled,
        ' which is why daCombo is False.
        Materiale_DisegnaRiempimento(False)
        Documenti_Mostra()

        ' The modified flag is cleared only after every control has been populated and the preview
        ' redrawn.
        pModificato = False
        pEsci = False

        ' Focus moves to the name only when it is editable; on a protected norm txtNome is
        ' disabled and keeps no focus.
        If txtNome.Enabled Then
            txtNome.Focus()
        End If
    End Sub

    ''' <summary>
    ''' With daCombo False, the data comes from the record with the form's IDMateriale and the
    ''' drawing is a 3D section. With True, it comes from the colour pictures and the fill and
    ''' symbol combos, and the drawing is a flat swatch.
    ''' </summary>
    Private Sub Materiale_DisegnaRiempimento(Optional daCombo As Boolean = False)
        On Error Resume Next

        Dim altezzaT As Single
        Dim spessore_in_pagina As Single
        Dim fcolorefill As Integer
        Dim fcolorelinea As Integer
        Dim tipofill As Integer
        Dim simbolo As Integer

        If daCombo = False Then
            Dim m As New Archivi.Elementi.Materiale
            m.RetrieveFromId(pathDBSuCuiLavorare, IDMateriale, False)

            ' The section width is a third of Picture1's client width, whatever the material's
            ' real thickness. The change is made only on this local copy.
            m.Spessore = Picture1.ClientRectangle.Width / 3

            altezzaT = m.Spessore

            fcolorefill = m.ColoreFill
            fcolorelinea = m.ColoreLinea
            tipofill = m.TipoFill
            simbolo = m.Simbolo
        Else
            ' The on-screen swatch colours are reused as ARGB integers; the alpha is forced back
            ' to 255 below.
            fcolorefill = PicColore3.BackColor.ToArgb
            fcolorelinea = PicColore.BackColor.ToArgb
            tipofill = cmbRiempimento.SelectedIndex
            simbolo = cmbSimbolo.SelectedIndex + 1
        End If

        Dim col2 As Color = PicColore.BackColor

        Dim col As Color = Color.White
        col = Color.FromArgb(fcolorefill)
        col = Color.FromArgb(255, col.R, col.G, col.B)

        Dim disegno_in_scala As Single = 1

        Dim t As PictureBox
        ' With an alternative image the preview goes into Picture1 at full height; otherwise it
        ' goes into pctImmagine at 75% height, and a combo swatch there is an eighth of its width.
        If txtImmagineAlternativa.Text <> "" Then
            t = Picture1
            Picture1.Visible = True
            spessore_in_pagina = 1
            If daCombo = True Then
                altezzaT = t.ClientRectangle.Width
            End If
        Else
            t = pctImmagine
            Picture1.Visible = False
            spessore_in_pagina = 0.75
            If daCombo = True Then
                altezzaT = t.ClientRectangle.Width / 8
            End If
        End If
        Dim altezza As Single = t.ClientRectangle.Height * spessore_in_pagina

        ' Centres the shape. For a 400x300 pctImmagine with a combo swatch: altezza = 225,
        ' altezzaT = 50, x = 175, y = 37.5.
        Dim x As Single = t.ClientRectangle.Width / 2 - altezzaT / 2
        Dim y As Single = t.ClientRectangle.Height / 2 - altezza / 2
        ' The bitmap is a new image each call; it replaces the control's current image at the end.
        Dim b As New Bitmap(t.Width, t.Height)

        Dim g As Graphics = Graphics.FromImage(b)


        g.Clear(Color.White)
        g.SmoothingMode = SmoothingMode.Default
        ' HighQuality pixel offset places lines on pixel centres, which keeps the one-pixel
        ' outlines of the faces aligned.
        g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality


        Dim colore As Color = Color.FromArgb(fcolorelinea)
        colore = Color.FromArgb(255, colore.R, colore.G, colore.B)

        Dim r As Rectangle

        'Il disegno in sezione 3D è il medesimo delle stratigrafie mentre nel caso delle combo è di fatto un rettangolo da 10 pixel (può variare)
        If daCombo = False Then

            'Opzione Nuova Stratigrafie (Double Section)
            Dim ammontareX As Single = 60
            ' The depth offsets give the oblique faces 60 pixels to the right and 30 pixels up.
            Dim ammontareY As Single = 30

            ' Moves the front face left by half the horizontal depth and down by half the vertical
            ' depth, so the whole prism stays centred: x - 30, y + 15.
            x -= (ammontareX / 2)
            y += (ammontareY / 2)

            ' The front face is the only part that gets filled; the top and side faces are
            ' outlines only.
            r = New Rectangle(x, y, altezzaT * disegno_in_scala, altezza)

            ' Top face: a parallelogram from the front face's top edge, pushed back by the depth
            ' offsets.
            Dim pArray(3) As PointF
            pArray(0) = New PointF(x, y)
            pArray(1) = New PointF(x + ammontareX, y - ammontareY)
            pArray(2) = New PointF(x + ammontareX + altezzaT, y - ammontareY)
            pArray(3) = New PointF(x + altezzaT, y)

            'Defined color for stroke (black)
            g.DrawPolygon(Pens.Black, pArray)

            'PICTURE 2
            pArray(0) = New PointF(x + altezzaT, y)
            ' Side face: from the front face's right edge back to the top face's far corner,
            ' reaching down the full height.
            pArray(1) = New PointF(x + altezzaT + ammontareX, y - ammontareY)
            pArray(2) = New PointF(x + ammontareX + altezzaT, y + altezza - ammontareY)
            pArray(3) = New PointF(x + altezzaT, y + altezza)


            'Defined color for stroke (black)
            g.DrawPolygon(Pens.Black, pArray)

        Else
            ' A combo preview is a single rectangle without depth faces.
            r = New Rectangle(x, y, altezzaT * disegno_in_scala, altezza)
        End If


        'prendi tipo di collezione materiali selezionata e disegna relativamente
        If tipofill = MateriaFillType.Standard Then
            ' Symbol 13 replaces the geometry with a band 100 pixels tall across the whole control
            ' width, centred vertically, and also moves the outline rectangle r there.
            If simbolo = 13 Then
                'disegna strutturale
                x = 0
                y = t.Height / 2 - (100 / 2)
                altezzaT = t.Width
                altezza = 100
                r = New Rectangle(x, y, altezzaT * disegno_in_scala, altezza)
            End If
            ' Standard symbols are drawn by Filler, with the line colour as foreground and the
            ' fill colour as background.
            Filler(g, CType(simbolo, clCollezioneMateriali.E_FILL_STANDARD), colore, x, y, altezzaT * disegno_in_scala, altezza, col)
        Else
            'Backfill
            Select Case tipofill
                ' Empty fills the face with plain fill colour.
                Case MateriaFillType.Empty
                    Dim sBackFill As New SolidBrush(col)
                    g.FillRectangle(sBackFill, r)
                    sBackFill.Dispose()
                ' Beam draws nothing inside, so only the black outline below appears.
                Case MateriaFillType.Beam

                ' For each hatched type the line colour draws the pattern and the fill colour is
                ' the background between the lines.
                Case MateriaFillType.HorizontalBrick
                    'HatchBrush(Style, ForeColor, BackColor)
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.Horizontal, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

                Case MateriaFillType.DiagonalBrick
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.Vertical, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

                Case MateriaFillType.ForwardDiagonal
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.WideDownwardDiagonal, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

                Case MateriaFillType.BackwardDiagonal
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.WideUpwardDiagonal, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

                Case MateriaFillType.Rhomb
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.SmallGrid, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

                Case MateriaFillType.Graph
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.Cross, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

                Case MateriaFillType.PConc
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent30, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

                Case MateriaFillType.VConc
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.Horizontal, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

                Case MateriaFillType.CanIntr
                    Dim HB As New HatchBrush(System.Drawing.Drawing2D.HatchStyle.Weave, colore, col)
                    g.FillRectangle(HB, r)
                    HB.Dispose()

            End Select
        End If


        ' The outline is drawn last so it sits on top of the fill.
        g.DrawRectangle(Pens.Black, r)

        ' The new bitmap is assigned before the old one is disposed, so the control never refers
        ' to a disposed image, and each redraw frees the previous bitmap.
        Dim oldImg As Image = t.Image
        t.Image = b
        If oldImg IsNot Nothing Then oldImg.Dispose()

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Clamps x into the range x1 to x2: with range 0 to 3, x = 5 gives 3 and x = -1 gives 0. If x1
    ''' is greater than x2, a value below x1 returns x1.
    ''' </summary>
    Private Function Clippax(ByVal x As Single, ByVal x1 As Single, ByVal x2 As Single) As Single
        If x < x1 Then
            Clippax = x1
        ElseIf x > x2 Then
            Clippax = x2
        Else
            Clippax = x
        End If
    End Function

    ''' <summary>
    ''' Same clamp as Clippax, for the vertical coordinate.
    ''' </summary>
    Private Function Clippay(ByVal y As Single, ByVal y1 As Single, ByVal y2 As Single) As Single
        If y < y1 Then
            Clippay = y1
        ElseIf y > y2 Then
            Clippay = y2
        Else
            Clippay = y
        End If
    End Function

    ''' <summary>
    ''' Rotates the first four points around point 1 by angolo radians. The arrays need at least
    ''' four items, and since arrays are reference types the caller's arrays are changed in place.
    ''' </summary>
    Private Sub Ruota(ByVal xx() As Single, ByVal yy() As Single, ByVal angolo As Single)
        Dim i As Integer, x2, y2 As Single


        ' Point 1 moves by zero in its own iteration, so the pivot stays the same for the later
        ' points.
        For i = 0 To 3
            ' With y growing downward on screen, a point one unit right of the pivot rotated by
            ' pi/2 gives x2 = 0, y2 = -1, so it moves above the pivot.
            x2 = (xx(i) - xx(1)) * Math.Cos(angolo) + (yy(i) - yy(1)) * Math.Sin(angolo)
            y2 = -(xx(i) - xx(1)) * Math.Sin(angolo) + (yy(i) - yy(1)) * Math.Cos(angolo)
            xx(i) = xx(1) + x2
            yy(i) = yy(1) + y2
        Next
    End Sub


End Class
