' Wizard form that takes a background raster image, works on a temporary copy of it, lets the user
' edit that copy (brightness, contrast, desaturation, blur, inversion, rotation, crop), sets its
' scale by two clicks plus a real distance, and optionally shifts it against the previous level's
' background. The path being edited lives in Label3.Tag. Every filter reads the file from that
' path, saves it back over the same path, then calls Aggiorna to reload pImmagine and refit the
' view. pctAnteprima (measuring, pan, zoom, offset) and pctImmagine (crop and rotate markers) each
' keep their own origin, scale and pan fields, the second set ending in 2. On Finish, Importa
' needs a nonzero Scala, writes the offsets into Sfonno, applies any pending crop and closes with
' OK.
Option Infer On

Imports WW.Math
Imports TERMOLOG.Archivi
Imports WW.Cad.Model.Entities
Imports TERMOLOG.Archivi.DXF

Namespace TERMOLOG.IG
Public Class frmSfondo_WizImmagine
  Inherits RensaTra.LogicalForm

  ''' <summary>
  ''' Reads and writes the checkbox directly, so there is no separate backing value to keep in sync.
  ''' </summary>
  Public Property NonCancellare As Boolean
    Get
      Return Me.chkNonCancellareSfondoPresente.Checked
    End Get
    Set(ByVal value As Boolean)
      Me.chkNonCancellareSfondoPresente.Checked = value
    End Set
  End Property

  ''' <summary>
  ''' Holds the caller's source path at first, then the path of the temporary working copy once
  ''' CreaCopia has run.
  ''' </summary>
  Public Property NomeFile As String
  ''' <summary>
  ''' H and W are the working image's pixel size, set by Aggiorna from the file on disk.
  ''' </summary>
  Public Property H As Single
  Public Property W As Single
  ''' <summary>
  ''' Calibration result, in image pixels per entered unit: clicks 500 px apart with 5 entered give
  ''' 100. Importa refuses to finish while it is 0.
  ''' </summary>
  Public Property Scala As Single
  ''' <summary>
  ''' Measurement points in image pixels relative to the image centre, rounded because Point stores
  ''' integers; pMdd is the first click and pMuu the second. The paint handlers treat a 0 coordinate
  ''' as not set.
  ''' </summary>
  Private pMdd As New Point
  Private pMuu As New Point
  Private pMdd2 As New Point
  Private pMuu2 As New Point
  ''' <summary>
  ''' pMisura enables point picking; pChiudi is True after the first click while the second is
  ''' awaited. The ...2 pair does the same for crop and rotate.
  ''' </summary>
  Private pMisura As Boolean
  Private pMisura2 As Boolean
  Private pChiudi As Boolean
  Private pChiudi2 As Boolean
  ''' <summary>
  ''' Last real distance entered, printed next to the measurement line.
  ''' </summary>
  Private pMisurare As Single
  Private pMd As PointF
  Private pMd2 As PointF
  ''' <summary>
  ''' Preview mapping: screen = pOx + pDeltaX + imageX * pScalaX, and the same for Y. pScalaX is
  ''' screen pixels per image pixel and pDeltaX/pDeltaY are the pan in screen pixels.
  ''' </summary>
  Private pScalaX As Single
  Private pOx As Single
  Private pOy As Single
  Private pDeltaX As Single
  Private pDeltaY As Single
  ''' <summary>
  ''' Same mapping for pctImmagine, kept apart so zooming the preview does not move the crop and
  ''' rotate markers.
  ''' </summary>
  Private pScalaX2 As Single
  Private pOx2 As Single
  Private pOy2 As Single
  Private pDeltaX2 As Single
  Private pDeltaY2 As Single
  ''' <summary>
  ''' pImmaginePrima is the previous level's background, drawn under the current image while
  ''' calibrating.
  ''' </summary>
  Private pImmagine As Image
  Private pImmaginePrima As Image

  ''' <summary>
  ''' SfonnoPrima comes from the caller and is only read; Sfonno receives the final offsets in
  ''' Importa.
  ''' </summary>
  Public SfonnoPrima As SfondoDXF
  Public Sfonno As SfondoDXF
  ''' <summary>
  ''' Offset of the new image in image pixels. The ...Prima pair shifts the previous background. The
  ''' preview uses both, times pScalaX, only while chkCalibra is checked.
  ''' </summary>
  Public BMPDX As Single
  Public BMPDy As Single
  Public BMPDXPrima As Single
  Public BMPDyPrima As Single
  ''' <summary>
  ''' Last mouse position during a left drag; 0 means there is no previous position, so the first
  ''' move adds nothing.
  ''' </summary>
  Private oldx As Single
  Private oldy As Single
  ''' <summary>
  ''' Crop and rotate modes, kept exclusive by the two CheckedChanged handlers.
  ''' </summary>
  Private pCrop As Boolean
  Private pRotate As Boolean
  ''' <summary>
  ''' Untouched source path that btnRefresh copies back over the working file.
  ''' </summary>
  Private oldNomefile As String

  Public Sub New()
    InitializeComponent()
    ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
    ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta
    btnRuota.Image = My.Resources.Resources.ruota_16
    btnCrop.Image = My.Resources.Resources.taglia_16
    btnRefresh.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
    ' Both origins are the centres of the picture boxes, computed once here, so images are drawn
    ' centred.
    pOx = pctAnteprima.Width / 2
    pOy = pctAnteprima.Height / 2
    pOx2 = pctImmagine.Width / 2
    pOy2 = pctImmagine.Height / 2
    WizardPage2.PageDescription = My.Resources.Clicca_due_punti_di_cui_conosc
  End Sub

  Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    ' 46 and 44 are the ASCII codes of '.' and ','. Either key becomes the program's decimal
    ' separator, so both keys type the same character in numeric boxes.
    If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
      If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec()) Then
        e.KeyChar = Strumenti.Programma.Sep_Dec()
      End If
    End If
  End Sub
  ''' <summary>
  ''' Arrow keys go through the nudge buttons, so they move by the same SpostaDi step as the
  ''' toolbar.
  ''' </summary>
  Private Sub frmRegistraSfondo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    On Error Resume Next
    Select Case e.KeyCode
      Case Keys.Up
        Me.btnUp.PerformClick()
      Case Keys.Down
        Me.btnDown.PerformClick()
      Case Keys.Left
        Me.btnLeft.PerformClick()
      Case Keys.Right
        Me.btnRight.PerformClick()
    End Select
  End Sub
  ''' <summary>
  ''' Clears any earlier points and re-arms measuring. With no file it opens the picker at once;
  ''' otherwise it copies the given file first, so edits never touch the caller's original.
  ''' </summary>
  Private Sub frmImportaImmagineSfondo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    On Error Resume Next

    pMuu = New Point
    pMdd = New Point
    pMuu2 = New Point
    pMdd2 = New Point
    pMisura = True
    pMisura2 = True
    If NomeFile = "" Then
      Me.btnApri.PerformClick()
    Else
      'copia il file in temp file
      oldNomefile = NomeFile
      CreaCopia()
    End If


  End Sub

  Private Sub frmImportaImmagineSfondo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    On Error Resume Next
    pctAnteprima.Image = Nothing
  End Sub

  Private Sub frmImportaImmagineSfondo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    On Error Resume Next
    ' The rotate button is shown only when the licence code equals this value.
    btnRuota.Visible = Strumenti.Abilitazione.CodiceClienteStrong = 61375
    Aggiorna()
    pImmagine = Strumenti.Immagini.CaricaImmagine(NomeFile)
    ' The previous background is loaded only if its file exists. Otherwise calibration is switched
    ' off and the alignment panel and toolbar are hidden, since there is nothing to align against.
    If SfonnoPrima IsNot Nothing Then
      If SfonnoPrima.FileName <> "" Then
        If System.IO.File.Exists(SfonnoPrima.FileName) Then
          pImmaginePrima = Strumenti.Immagini.CaricaImmagine(SfonnoPrima.FileName)
          PanelSfondoAltroLivello.Visible = True
          ToolStrip1.Visible = True
        Else
          chkCalibra.Checked = False
          PanelSfondoAltroLivello.Visible = False
          ToolStrip1.Visible = False
        End If
      Else
        chkCalibra.Checked = False
        PanelSfondoAltroLivello.Visible = False
        ToolStrip1.Visible = False
      End If
    Else
      chkCalibra.Checked = False
      PanelSfondoAltroLivello.Visible = False
      ToolStrip1.Visible = False
    End If
    If Not pImmagine Is Nothing Then
      pScalaX = pctImmagine.Height / pImmagine.Height
      If pImmagine.Width * pScalaX > pctImmagine.Width Then pScalaX *= pctImmagine.Width / pImmagine.Width
    End If
    pScalaX2 = pScalaX

  End Sub

  ''' <summary>
  ''' Unchecking the other button keeps only one mode active, and invalidating redraws the markers
  ''' for the new mode.
  ''' </summary>
  Private Sub btnCrop_CheckedChanged(sender As Object, e As EventArgs) Handles btnCrop.CheckedChanged
    pCrop = Me.btnCrop.Checked
    pctImmagine.Invalidate()
    If pCrop Then btnRuota.Checked = False

  End Sub

  Private Sub btnRuota_CheckedChanged(sender As Object, e As EventArgs) Handles btnRuota.CheckedChanged
    pRotate = Me.btnRuota.Checked
    pctImmagine.Invalidate()
    If pRotate Then btnCrop.Checked = False

  End Sub

  Private Sub pctImmagine_MouseEnter(sender As Object, e As EventArgs) Handles pctImmagine.MouseEnter
    If pCrop OrElse pRotate Then
      pctImmagine.Cursor = Cursors.Cross
    Else
      pctImmagine.Cursor = Cursors.Arrow
    End If
  End Sub

  Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles btnApri.Click
    On Error Resume Next

    Dim percorso As String
    percorso = scegliFile(NomeFile)
    If percorso <> "" Then
      NomeFile = percorso
      oldNomefile = NomeFile
      CreaCopia()
      Aggiorna()
    End If

  End Sub

  Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles btnModifica.Click
    Modifica()
  End Sub

  Private Sub ToolStripButton3_Click_1(sender As Object, e As EventArgs) Handles btnDuplica.Click
    Duplica()

  End Sub

  ''' <summary>
  ''' Up subtracts because screen Y grows downward; the offset is in image pixels.
  ''' </summary>
  Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles btnUp.Click

    BMPDy -= SpostaDi()
    pctAnteprima.Invalidate()

  End Sub

  Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles btnDown.Click
    BMPDy += SpostaDi()
    pctAnteprima.Invalidate()
  End Sub

  Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles btnLeft.Click
    BMPDX -= SpostaDi()
    pctAnteprima.Invalidate()
  End Sub

  Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles btnRight.Click
    BMPDX += SpostaDi()
    pctAnteprima.Invalidate()
  End Sub

  Private Sub pctAnteprima_MouseDown(sender As Object, e As MouseEventArgs) Handles pctAnteprima.MouseDown
    pMd = New PointF(e.X, e.Y)
    oldx = e.X
    oldy = e.Y

  End Sub

  ''' <summary>
  ''' Middle or right drag pans in screen pixels. A left drag while calibrating moves the image
  ''' offset in image pixels: 10 px of mouse travel at pScalaX 0.5 adds 20. While measuring, the
  ''' second point follows the cursor after the first click, giving a rubber-band line.
  ''' </summary>
  Private Sub pctAnteprima_MouseMove(sender As Object, e As MouseEventArgs) Handles pctAnteprima.MouseMove
    If e.Button = MouseButtons.Middle Or e.Button = MouseButtons.Right Then
      pDeltaX += e.X - pMd.X
      pDeltaY += e.Y - pMd.Y
      pMd = New PointF(e.X, e.Y)
      pctAnteprima.Invalidate()
    Else
      If e.Button = MouseButtons.Left AndAlso chkCalibra.Checked Then
        'Sposta alla posizione del mouse
        If oldx <> 0 Then BMPDX += (e.X - oldx) / pScalaX
        If oldy <> 0 Then BMPDy += (e.Y - oldy) / pScalaX
        oldx = e.X
        oldy = e.Y
        pctAnteprima.Invalidate()
      End If
      If pMisura Then
        pctAnteprima.Cursor = Cursors.Cross
        If pChiudi Then
          pMuu.X = (e.X - (pOx + pDeltaX)) / pScalaX
          pMuu.Y = (e.Y - (pOy + pDeltaY)) / pScalaX
        End If
        pctAnteprima.Invalidate()
      Else
        pctAnteprima.Cursor = Cursors.Arrow
      End If
    End If

  End Sub

  ''' <summary>
  ''' A left release places the measurement points in turn. The first sets pMdd and arms pChiudi.
  ''' The second sets pMuu and asks for the real distance, then Scala = pixel distance / entered
  ''' value: (10,20) to (310,420) is 500 px, and 5 entered gives 100. Cancelling keeps the old Scala
  ''' but still resets pChiudi, so the next click starts a new measurement.
  ''' </summary>
  Private Sub pctAnteprima_MouseUp(sender As Object, e As MouseEventArgs) Handles pctAnteprima.MouseUp
    On Error Resume Next
    pMd = New PointF(e.X, e.Y)
    If e.Button = MouseButtons.Middle Or e.Button = MouseButtons.Right Then
      pDeltaX += e.X - pMd.X
      pDeltaY += e.Y - pMd.Y
      pMd = New PointF(e.X, e.Y)
      pctAnteprima.Invalidate()
    Else
      ' While calibrating, a left drag moves the image instead, so clicks place no points.
      If pMisura And chkCalibra.Checked = False Then
        If pChiudi Then
          pMuu.X = (e.X - (pOx + pDeltaX)) / pScalaX
          pMuu.Y = (e.Y - (pOy + pDeltaY)) / pScalaX
          Dim x1 As Single = (e.X - (pOx + pDeltaX)) / pScalaX
          Dim y1 As Single = (e.Y - (pOy + pDeltaY)) / pScalaX
          Dim f As New frmChiediScala
          If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            pMisurare = f.Scala
            Scala = Math.Sqrt((pMdd.X - pMuu.X) ^ 2 + (pMdd.Y - pMuu.Y) ^ 2) / f.Scala

          End If
          pMisura = True
          pChiudi = False
        Else
          pMdd.X = (e.X - (pOx + pDeltaX)) / pScalaX
          pMdd.Y = (e.Y - (pOy + pDeltaY)) / pScalaX
          pChiudi = True

        End If

        pctAnteprima.Invalidate()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Draws the image centred at pScalaX2, then the crop or rotate markers only when one of those
  ''' modes is on. The crop frame starts at the first point and uses absolute width and height;
  ''' rotate draws the line between the two points.
  ''' </summary>
  Private Sub pctImmagine_Paint(sender As Object, e As PaintEventArgs) Handles pctImmagine.Paint
    On Error Resume Next
    If Not pImmagine Is Nothing Then
      ' With pOx2 = 200, W = 600 and pScalaX2 = 0.5, the image's left edge is 200 - 150 = 50.
      Dim xi As Single = pOx2 - W / 2.0F * pScalaX2
      Dim yi As Single = pOy2 - H / 2.0F * pScalaX2
      Dim i As New Rectangle(xi, yi, W * pScalaX2, H * pScalaX2)

      e.Graphics.DrawImage(pImmagine, i, 0, 0, W, H, GraphicsUnit.Pixel)
    End If

    If Not pCrop AndAlso Not pRotate Then Exit Sub
    Dim myRedPen As New Pen(Color.Red, 3)
    Dim cc As Integer = 8
    Dim pu As PointF
    Dim pd As PointF
    Dim rx As Single
    Dim ry As Single
    If pMuu2.X <> Nothing And pMuu2.Y <> Nothing Then
      Dim x1 As Single = pOx2 + pDeltaX2 + pMuu2.X * pScalaX2 + rx
      Dim y1 As Single = pOy2 + pDeltaY2 + pMuu2.Y * pScalaX2 + ry

      pu = New PointF(x1, y1)
      e.Graphics.DrawLine(myRedPen, x1 - cc, y1, x1 + cc, y1)
      e.Graphics.DrawLine(myRedPen, x1, y1 - cc, x1, y1 + cc)
    End If
    If pMdd2.X <> Nothing And pMdd2.Y <> Nothing Then

      Dim x1 As Single = pOx2 + pDeltaX2 + pMdd2.X * pScalaX2 + rx
      Dim y1 As Single = pOy2 + pDeltaY2 + pMdd2.Y * pScalaX2 + ry

      pd = New PointF(x1, y1)
      e.Graphics.DrawLine(myRedPen, x1 - cc, y1, x1 + cc, y1)
      e.Graphics.DrawLine(myRedPen, x1, y1 - cc, x1, y1 + cc)
    End If
    If pMuu2.X <> Nothing And pMuu2.Y <> Nothing And pMdd2.X <> Nothing And pMdd2.Y <> Nothing Then
      Dim myRedPen2 As New Pen(Color.Red, 3)
      myRedPen2.DashStyle = Drawing2D.DashStyle.Dash
      If pCrop Then
        e.Graphics.DrawRectangle(myRedPen2, pd.X, pd.Y, Math.Abs(pd.X - pu.X), Math.Abs(pd.Y - pu.Y))
      Else
        e.Graphics.DrawLine(myRedPen, pu, pd)
      End If
    End If
    ' Focus goes back to the preview box after each repaint.
    pctAnteprima.Focus()

  End Sub

  Private Sub pctImmagine_MouseDown(sender As Object, e As MouseEventArgs) Handles pctImmagine.MouseDown
    pMd2 = New PointF(e.X, e.Y)

  End Sub

  ''' <summary>
  ''' After the first click, the second point tracks the cursor so the frame or line updates live.
  ''' </summary>
  Private Sub pctImmagine_MouseMove(sender As Object, e As MouseEventArgs) Handles pctImmagine.MouseMove

    If pCrop OrElse pRotate Then

      pctImmagine.Cursor = Cursors.Cross
      If pChiudi2 Then
        pMuu2.X = ((e.X - (pOx2 + pDeltaX2)) / pScalaX2)
        pMuu2.Y = ((e.Y - (pOy2 + pDeltaY2)) / pScalaX2)
        pctImmagine.Invalidate()
      End If
    Else
      pctImmagine.Cursor = Cursors.Arrow
    End If
  End Sub

  ''' <summary>
  ''' The first release fixes pMdd2 and the second fixes pMuu2. In rotate mode it offers the angle
  ''' of the line between the points against the X axis, turned from radians into degrees to two
  ''' decimals. On OK it rotates the working file on disk and reloads it. In crop mode the second
  ''' click only fixes the frame; the crop itself is done in Importa.
  ''' </summary>
  Private Sub pctImmagine_MouseUp(sender As Object, e As MouseEventArgs) Handles pctImmagine.MouseUp
    If pCrop OrElse pRotate Then
      If pChiudi2 Then
        pMuu2.X = (e.X - (pOx2 + pDeltaX2)) / pScalaX2
        pMuu2.Y = (e.Y - (pOy2 + pDeltaY2)) / pScalaX2

        If pRotate Then
          'prompt angolo di rotazione
          Dim f As New frmRuota
          Dim v As Vector2D = New Vector2D(pMuu2.X - pMdd2.X, pMuu2.Y - pMdd2.Y)
          f.Angolo = ((180 * Vector2D.GetAngle(v, Vector2D.XAxis) / Math.PI).ToString("N2"))
          If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            btnRuota.Checked = False
            Strumenti.Immagini.RuotaImmagine(Label3.Tag.ToString, f.Angolo)
            Application.DoEvents()
            Aggiorna()
            pctImmagine.Invalidate()
          End If
        End If
        pMisura2 = True
        pChiudi2 = False
      Else
        pMdd2.X = (e.X - (pOx2 + pDeltaX2)) / pScalaX2
        pMdd2.Y = (e.Y - (pOy2 + pDeltaY2)) / pScalaX2
        pChiudi2 = True

      End If
      pctImmagine.Invalidate()
    End If

  End Sub

  ''' <summary>
  ''' Paint order matters. The previous background goes first, then the current image, both with
  ''' white keyed to transparent so the two overlap visibly, and the measurement markers and label
  ''' go on top. rx/ry and the ...Prima shifts stay 0 unless calibrating.
  ''' </summary>
  Private Sub pctAnteprima_Paint(sender As Object, e As PaintEventArgs) Handles pctAnteprima.Paint
    On Error Resume Next
    Dim px As Single
    Dim py As Single
    Dim bw As Single
    Dim rw As Single
    Dim rx As Single
    Dim ry As Single
    Dim SfondoPrimaDX As Single
    Dim SfondoPrimaDy As Single
    If Me.chkCalibra.Checked Then
      SfondoPrimaDX = BMPDXPrima * pScalaX
      SfondoPrimaDy = BMPDyPrima * pScalaX

      rx = BMPDX * pScalaX
      ry = BMPDy * pScalaX
    End If

    If Me.chkCalibra.Checked Then
      If Not pImmaginePrima Is Nothing Then
        ' Same centred mapping as the main image, plus the previous background's own shift times
        ' pScalaX.
        px = pOx + pDeltaX - pImmaginePrima.Width / 2 * pScalaX + SfondoPrimaDX
        py = pOy + pDeltaY - pImmaginePrima.Height / 2 * pScalaX + SfondoPrimaDy
        rw = pImmaginePrima.Width * pScalaX
        bw = pImmaginePrima.Height * pScalaX
        If Not pImmaginePrima Is Nothing Then
          Dim attr As New System.Drawing.Imaging.ImageAttributes
          attr.SetColorKey(Color.White, Color.White)
          Dim i As New Rectangle(px, py, rw, bw)
          e.Graphics.DrawImage(pImmaginePrima, i, 0, 0, pImmaginePrima.Width, pImmaginePrima.Height, GraphicsUnit.Pixel, attr)
          attr.Dispose()
        End If
      End If
    End If

    px = pOx + pDeltaX - W / 2.0F * pScalaX + rx
    py = pOy + pDeltaY - H / 2.0F * pScalaX + ry
    rw = W * pScalaX
    If Not pImmagine Is Nothing Then
      Dim attr As New System.Drawing.Imaging.ImageAttributes
      attr.SetColorKey(Color.White, Color.White)
      Dim i As New Rectangle(px, py, rw, H * pScalaX)
      e.Graphics.DrawImage(pImmagine, i, 0, 0, W, H, GraphicsUnit.Pixel, attr)
      attr.Dispose()
    End If

    Dim myRedPen As New Pen(Color.Red, 3)
    Dim cc As Integer = 8
    Dim pu As PointF
    Dim pd As PointF
    ' Markers use the current offset rx/ry, so the points move with the image while it is dragged.
    If pMuu.X <> Nothing And pMuu.Y <> Nothing Then
      px = pOx + pDeltaX + pMuu.X * pScalaX + rx
      py = pOy + pDeltaY + pMuu.Y * pScalaX + ry

      pu = New PointF(px, py)
      e.Graphics.DrawLine(myRedPen, px - cc, py, px + cc, py)
      e.Graphics.DrawLine(myRedPen, px, py - cc, px, py + cc)
    End If
    If pMdd.X <> Nothing And pMdd.Y <> Nothing Then

      px = pOx + pDeltaX + pMdd.X * pScalaX + rx
      py = pOy + pDeltaY + pMdd.Y * pScalaX + ry

      pd = New PointF(px, py)
      e.Graphics.DrawLine(myRedPen, px - cc, py, px + cc, py)
      e.Graphics.DrawLine(myRedPen, px, py - cc, px, py + cc)
    End If
    If pMuu.X <> Nothing And pMuu.Y <> Nothing And pMdd.X <> Nothing And pMdd.Y <> Nothing Then
      e.Graphics.DrawLine(myRedPen, pu, pd)

      ' Both points are fixed once pChiudi is False. The label sits at the midpoint: below it and
      ' centred when the line is mostly horizontal, to its right and centred vertically when
      ' mostly vertical, so the text stays off the line. For dx 300 and dy 400 the vertical layout
      ' is used.
      If Not pChiudi Then
        'ok lo ha chiuso
        Dim sf As New StringFormat
        Dim dx As Single = Math.Abs(pMuu.X - pMdd.X)
        Dim dy As Single = Math.Abs(pMuu.Y - pMdd.Y)

        If dx = 0 And dy > 0 Then 'verticale
          sf.Alignment = StringAlignment.Near
          sf.LineAlignment = StringAlignment.Center
        Else
          If dx > 0 And dy = 0 Then 'orizzontale
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Near
          Else
            If dx > dy Then
              'quasi orizzontale
              sf.Alignment = StringAlignment.Center
              sf.LineAlignment = StringAlignment.Near
            Else
              'quasi verticale
              sf.Alignment = StringAlignment.Near
              sf.LineAlignment = StringAlignment.Center
            End If
          End If
        End If
        Dim fnt As New Font("Segoe UI", 12.0F, FontStyle.Bold)
        e.Graphics.DrawString(pMisurare.ToString("0.00") & " m", fnt, System.Drawing.Brushes.Black, (pu.X + pd.X) / 2.0F, (pu.Y + pd.Y) / 2.0F, sf)
        fnt.Dispose()
        sf.Dispose()

      End If
    End If

    myRedPen.Dispose()
    pctAnteprima.Focus()
  End Sub

  Private Sub pctAnteprima_Click(sender As Object, e As EventArgs) Handles pctAnteprima.Click
    pctAnteprima.Focus()
  End Sub

  ''' <summary>
  ''' Zooms about the cursor by finding the image point under it and shifting the pan so it stays
  ''' put. With pOx 200, pDeltaX 0, scale 1, cursor 300 and factor 1.2: wx is 100 and dx is -20, and
  ''' 200 - 20 + 100 * 1.2 = 300. Each zoom-out factor is the reciprocal of its zoom-in (Ctrl gives
  ''' 1.025 steps), so one notch in and one out restore the scale.
  ''' </summary>
  Private Sub pctAnteprima_MouseWheel(sender As Object, e As MouseEventArgs) Handles pctAnteprima.MouseWheel
    Dim sf As Single
    If My.Computer.Keyboard.CtrlKeyDown Then
      sf = IIf(e.Delta > 0, 1.025, 0.9756097560975611)
    Else
      sf = IIf(e.Delta > 0, 1.2, 0.8333333333333334)
    End If

    Dim wx = (e.X - pDeltaX - pOx) / pScalaX
    Dim wy = (e.Y - pDeltaY - pOy) / pScalaX

    Dim dx As Single = wx * pScalaX * (1.0F - sf)
    Dim dy As Single = wy * pScalaX * (1.0F - sf)
    pScalaX *= sf
    pDeltaX += dx
    pDeltaY += dy
    pctAnteprima.Invalidate()
  End Sub

  Private Sub Wizard1_FinishButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
    Importa()
  End Sub
  ''' <summary>
  ''' GetTempFileName creates a new temp file and returns its name. The source extension is added so
  ''' that loading and SalvaImmagineModificata can tell the format. Label3.Tag then points at the
  ''' copy, so every later edit writes there.
  ''' </summary>
  Private Sub CreaCopia()
    On Error Resume Next
    Dim ext As String = System.IO.Path.GetExtension(NomeFile)
    Dim tempfilename As String = My.Computer.FileSystem.GetTempFileName & ext
    System.IO.File.Copy(NomeFile, tempfilename, True)
    NomeFile = tempfilename

    Me.Label3.Text = NomeFile
    Me.Label3.Tag = NomeFile
  End Sub
  ''' <summary>
  ''' Reads the nudge step from the text box. A non-numeric entry leaves sp at 0 after the error is
  ''' skipped, so any value of 0 or less is reset to 1, in both the box and the result.
  ''' </summary>
  Private Function SpostaDi() As Single
    On Error Resume Next
    Dim sp As Single = Me.txtSpostaDi.Text
    If sp <= 0 Then
      Me.txtSpostaDi.Text = 1
      sp = 1
    End If
    Return sp
  End Function

  ''' <summary>
  ''' Opens the picker in the current file's folder and returns "" on cancel. On OK it also sets
  ''' Label3 to the picked path, which CreaCopia then replaces with the temp path.
  ''' </summary>
  Private Function scegliFile(ByVal fileName As String) As String
    On Error Resume Next
    Dim ofd As New OpenFileDialog
    scegliFile = ""
    ofd.Filter = "Immagini (*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.wmf)|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.wmf|" & _
   "File Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|TIFF (*.tiff)|*.tiff|GIF (*.gif)|*.gif|PNG (*.png)|*.png|ICO (*.ico)|*.ico|" & _
   "Windows Meta File (*.wmf)|*.wmf"

    If fileName <> "" Then
      ofd.FileName = fileName
      ofd.InitialDirectory = System.IO.Path.GetDirectoryName(fileName)

    End If

    ofd.CheckFileExists = True
    If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then

      'un file scelto, o uno vecchio?
      scegliFile = ofd.FileName
      Me.Label3.Text = scegliFile
      Me.Label3.Tag = scegliFile
    End If
    scegliFile = scegliFile
  End Function

  ''' <summary>
  ''' Copies the working file to "Copia di &lt;name&gt;" in the same folder. On failure it shows the
  ''' error and leaves Tag unchanged. On success Tag points to the copy, so later filters edit the
  ''' copy, and the label shows only its file name.
  ''' </summary>
  Private Sub Duplica()
    On Error Resume Next
    If Me.Label3.Tag.Trim = "" Then
      MsgBox(My.Resources.Seleziona_un_file_prima_di_pre, MsgBoxStyle.Information)
      Me.btnApri.PerformClick()
    Else
      Dim cart As String = System.IO.Path.GetDirectoryName(Me.Label3.Tag)
      Dim n As String = System.IO.Path.GetFileName(Me.Label3.Tag)
      Err.Clear()
      FileCopy(Me.Label3.Tag, System.IO.Path.Combine(cart, "Copia di " & n))
      If Err.Number <> 0 Then
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        Exit Sub
      End If
      Me.Label3.Tag = System.IO.Path.Combine(cart, "Copia di " & n)
      MsgBox(My.Resources.Copia_creata, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
      n = System.IO.Path.GetFileName(Me.Label3.Tag)
      Me.Label3.Text = n

    End If
  End Sub

  ''' <summary>
  ''' Opens the working file with the program the shell links to its type and blocks this form until
  ''' that process exits.
  ''' </summary>
  Private Sub Modifica()
    On Error Resume Next

    If Me.Label3.Tag.Trim = "" Then
      MsgBox(My.Resources.Seleziona_un_file_prima_di_pre, MsgBoxStyle.Information)
      Me.btnApri.PerformClick()
    Else

      Dim d As String = Me.Label3.Tag

      Dim pINFO As New Process()
      pINFO = Process.Start(d)
      pINFO.WaitForExit()
    End If
  End Sub

  ''' <summary>
  ''' Every filter follows the same steps: load from Label3.Tag, apply, save over the same path,
  ''' reload. Each button calls it with a fixed step of plus or minus 10.
  ''' </summary>
  Private Sub filtro_Schiarisci(ByVal quanto As Integer)
    On Error Resume Next

    Me.Cursor = Cursors.WaitCursor
    Dim immagine As Kaliko.ImageLibrary.KalikoImage = GetImmagineDaFiltrare()
    Dim filtro As New Kaliko.ImageLibrary.Filters.BrightnessFilter(quanto)
    immagine.ApplyFilter(filtro)
    SalvaImmagineModificata(immagine)
    Me.Cursor = Cursors.Arrow

  End Sub

  Private Sub filtro_Contrasta(ByVal quanto As Integer)
    On Error Resume Next
    Me.Cursor = Cursors.WaitCursor
    Dim immagine As Kaliko.ImageLibrary.KalikoImage = GetImmagineDaFiltrare()
    Dim filtro As New Kaliko.ImageLibrary.Filters.ContrastFilter(quanto)
    immagine.ApplyFilter(filtro)
    SalvaImmagineModificata(immagine)
    Me.Cursor = Cursors.Arrow

  End Sub

  Private Sub filtro_Desatura(ByVal quanto As Integer)
    On Error Resume Next
    Me.Cursor = Cursors.WaitCursor
    Dim immagine As Kaliko.ImageLibrary.KalikoImage = GetImmagineDaFiltrare()
    Dim filtro As New Kaliko.ImageLibrary.Filters.DesaturationFilter
    immagine.ApplyFilter(filtro)
    SalvaImmagineModificata(immagine)
    Me.Cursor = Cursors.Arrow

  End Sub

  Private Sub filtro_Blur(ByVal raggio As Integer)
    On Error Resume Next
    Me.Cursor = Cursors.WaitCursor
    Dim immagine As Kaliko.ImageLibrary.KalikoImage = GetImmagineDaFiltrare()
    Dim filtro As New Kaliko.ImageLibrary.Filters.GaussianBlurFilter(raggio)
    immagine.ApplyFilter(filtro)
    SalvaImmagineModificata(immagine)
    Me.Cursor = Cursors.Arrow

  End Sub

  Private Sub filtro_Inverti()
    On Error Resume Next
    Me.Cursor = Cursors.WaitCursor
    Dim immagine As Kaliko.ImageLibrary.KalikoImage = GetImmagineDaFiltrare()
    Dim filtro As New Kaliko.ImageLibrary.Filters.InvertFilter
    immagine.ApplyFilter(filtro)
    SalvaImmagineModificata(immagine)
    Me.Cursor = Cursors.Arrow

  End Sub

  ''' <summary>
  ''' Reads a fresh instance from disk on every call, so filters stack on the last saved result.
  ''' </summary>
  Private Function GetImmagineDaFiltrare() As Kaliko.ImageLibrary.KalikoImage
    On Error Resume Next
    Dim immagine As New Kaliko.ImageLibrary.KalikoImage(Me.Label3.Tag.ToString)
    Return immagine
  End Function

  ''' <summary>
  ''' Picks the format from the lowercased extension, with JPEG saved at quality 100. Any other
  ''' extension is not saved, but the view is still reloaded.
  ''' </summary>
  Private Sub SalvaImmagineModificata(ByVal immagine As Kaliko.ImageLibrary.KalikoImage)

    Dim nomeImmagine As String
    nomeImmagine = Me.Label3.Tag.ToString.ToLower

    If nomeImmagine.EndsWith("jpg") Then
      immagine.SaveJpg(nomeImmagine, 100)
    ElseIf nomeImmagine.EndsWith("png") Then
      immagine.SavePng(nomeImmagine)
    ElseIf nomeImmagine.EndsWith("bmp") Then
      immagine.SaveBmp(nomeImmagine)
    ElseIf nomeImmagine.EndsWith("gif") Then
      immagine.SaveGif(nomeImmagine)
    ElseIf nomeImmagine.EndsWith("jpeg") Then
      immagine.SaveJpg(nomeImmagine, 100)
    End If
    Aggiorna()
    pctImmagine.Invalidate()
  End Sub

  ''' <summary>Croppa attuale immagine</summary>
  ''' <param name="x">Coordinata X da cui partire.</param>
  ''' <param name="y">Coordinata Y da cui partire.</param>
  ''' <param name="larghezza">Larghezza immagine.</param>
  ''' <param name="altezza">Altezza immagine.</param>
  Private Sub Croppa(ByVal x As Single, ByVal y As Single, ByVal larghezza As Single, ByVal altezza As Single)
    ' Crops the file at Label3.Tag to the given rectangle in image pixels, measured from the
    ' top-left corner, and saves it back.
    On Error Resume Next
    Me.Cursor = Cursors.WaitCursor
    Dim immagine As Kaliko.ImageLibrary.KalikoImage = GetImmagineDaFiltrare()
    immagine.Crop(x, y, larghezza, altezza)
    SalvaImmagineModificata(immagine)
    Me.Cursor = Cursors.Arrow
  End Sub

  Private Sub btnBrightSu_Click(sender As Object, e As EventArgs) Handles btnBrightSu.Click
    filtro_Schiarisci(10)
  End Sub

  Private Sub btnBrightGiu_Click(sender As Object, e As EventArgs) Handles btnBrightGiu.Click
    filtro_Schiarisci(-10)
  End Sub

  Private Sub btnContrSu_Click(sender As Object, e As EventArgs) Handles btnContrSu.Click
    filtro_Contrasta(10)
  End Sub

  Private Sub btnContrGiu_Click(sender As Object, e As EventArgs) Handles btnContrGiu.Click
    filtro_Contrasta(-10)
  End Sub

  Private Sub btnFiltroInverti_Click(sender As Object, e As EventArgs) Handles btnFiltroInverti.Click
    filtro_Inverti()
  End Sub

  Private Sub btnFiltroBlur_Click(sender As Object, e As EventArgs) Handles btnFiltroBlur.Click
    filtro_Blur(10)
  End Sub

  Private Sub btnDesaturaSu_Click(sender As Object, e As EventArgs) Handles btnDesaturaSu.Click
    filtro_Desatura(10)
  End Sub

  Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
    On Error Resume Next

    Dim percorso As String
    percorso = scegliFile(NomeFile)
    If percorso <> "" Then
      NomeFile = percorso
      oldNomefile = NomeFile
      CreaCopia()
      Aggiorna()
    End If
  End Sub

  Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
    Modifica()
  End Sub

  Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
    Duplica()
  End Sub

  Private Sub btnDesaturaGiu_Click(sender As Object, e As EventArgs)
    filtro_Desatura(-10)
  End Sub

  ''' <summary>
  ''' Answering No keeps all edits.
  ''' </summary>
  Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
    On Error Resume Next
    If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
      Exit Sub
    End If
    ' This copies the source back over the working copy and drops every edit. oldNomefile is set
    ' whenever a new source file is taken.
    System.IO.File.Copy(oldNomefile, NomeFile, True)
    Aggiorna()
    pctImmagine.Invalidate()
  End Sub

  ''' <summary>
  ''' Reloads the working file and disposes the previous image unless the loader returned the same
  ''' object. It then refits both views: a 300 px high box and a 600 px high image give pScalaX 0.5,
  ''' kept if the scaled width fits the box.
  ''' </summary>
  Private Sub Aggiorna()
    On Error Resume Next
    If NomeFile <> "" Then
      If System.IO.File.Exists(NomeFile) Then


        Dim vecchia As Image = pImmagine
        pImmagine = Strumenti.Immagini.CaricaImmagine(NomeFile)
        If vecchia IsNot Nothing AndAlso vecchia IsNot pImmagine Then vecchia.Dispose()
        W = Strumenti.Immagini.GetSizeImmagine(NomeFile).Width
        H = Strumenti.Immagini.GetSizeImmagine(NomeFile).Height
        pScalaX = pctImmagine.Height / pImmagine.Height
        If pImmagine.Width * pScalaX > pctImmagine.Width Then pScalaX *= pctImmagine.Width / pImmagine.Width

        pScalaX2 = pScalaX
        pctImmagine.Refresh()

      End If
    End If
  End Sub

  ''' <summary>
  ''' Scala 0 means no measurement was confirmed. Calibration is then switched off and the wizard
  ''' goes back to the measuring page instead of closing.
  ''' </summary>
  Private Sub Importa()

    On Error Resume Next

    If Me.Scala = 0 Then
      MsgBox(My.Resources.Non_hai_definito_la_scala_del_, MsgBoxStyle.Information, My.Resources.Attenzione)
      If Me.chkCalibra.Checked Then Me.chkCalibra.Checked = False
      Me.Wizard1.SelectedPage = WizardPage2
      Me.Wizard1.Refresh()
      Exit Sub
    End If

    ' Offsets are copied before the crop, so they refer to the image as it was positioned.
    Sfonno.DeltaX = BMPDX
    Sfonno.Deltay = BMPDy
    'ok, adesso se aveva chiesto di fare crop lo fa
    If btnCrop.Checked Then
      'w e h
      Dim whw As Single = Math.Abs(pMuu2.X - pMdd2.X)
      Dim whh As Single = Math.Abs(pMuu2.Y - pMdd2.Y)
      'xy
      Dim xyx As Single = pOx2 + pDeltaX2 + pMdd2.X * pScalaX2
      Dim xyy As Single = pOy2 + pDeltaY2 + pMdd2.Y * pScalaX2
      ' Crop points are relative to the image centre, so adding half the size gives top-left
      ' pixels: W 600, H 400 and pMdd2 (-100,-50) start the crop at (200,150).
      Croppa((W) / 2 + pMdd2.X, (H) / 2 + pMdd2.Y, whw, whh)

    End If
    'esce registrando lo sfondo
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

End Class
End Namespace
