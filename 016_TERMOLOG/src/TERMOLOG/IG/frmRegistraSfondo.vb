' Lets the user pick one matching point on each of two background images, a reference layer on the
' left and the current layer on the right, and returns their offset through dx and dy. Each
' picture box has its own view state: a screen origin, a screen scale and the image placement, all
' of which the paint, pan, zoom and click handlers read and update. A left click turns the cursor
' position into drawing units and marks the point with a cross, and toolbar buttons or arrow keys
' then nudge it by a typed step. On OK the offset is kept only when both points have been placed;
' otherwise it becomes zero. The caller must set both backgrounds before the form is shown,
' because the Shown handler loads their files and fits each image to its box.
Imports TERMOLOG.Archivi.DXF
Imports System.IO

Namespace TERMOLOG.IG
Public Class frmRegistraSfondo : Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Each background's FileName is read from disk again on every paint and every fit-to-box, so
    ''' the file must stay in place while the form is open.
    ''' </summary>
    Public Property SfondoRiferimento As SfondoDXF
    Public Property SfondoCorrente As SfondoDXF

    ''' <summary>
    ''' Image pixels per drawing unit: an image pixel is drawn at DXFP_ScalaLeft / BMPP_ScalaLeft
    ''' screen pixels.
    ''' </summary>
    Public Property BMPP_ScalaLeft As Single
    ''' <summary>
    ''' Screen pixels per drawing unit; the wheel zoom multiplies it and ZoomTuttoSX recomputes it.
    ''' </summary>
    Public Property DXFP_ScalaLeft As Single
    ''' <summary>
    ''' Screen position of the drawing origin. Screen x is DXFOxZLeft + x * DXFP_ScalaLeft, and
    ''' screen y is DXFOyZLeft - y * DXFP_ScalaLeft, so drawing y grows upward.
    ''' </summary>
    Public Property DXFOxZLeft As Single

    Public Property DXFOyZLeft As Single
    ''' <summary>
    ''' Offset of the image centre from the drawing origin, in drawing units, applied when the image
    ''' rectangle is built.
    ''' </summary>
    Public Property BMPDXLeft As Single
    Public Property BMPDyLeft As Single


    ''' <summary>
    ''' Same meaning as the Left group, but for the right picture box and SfondoCorrente.
    ''' </summary>
    Public Property BMPP_ScalaRight As Single
    Public Property DXFP_ScalaRight As Single
    Public Property DXFOxZRight As Single

    Public Property DXFOyZRight As Single
    Public Property BMPDXRight As Single
    Public Property BMPDyRight As Single


    ''' <summary>
    ''' Clicked points in drawing units with y upward; dx and dy are computed from them.
    ''' </summary>
    Private pxmidLeft, pymidLeft As Single
    Private pxmidRight, pymidRight As Single
    ''' <summary>
    ''' Set by a left click in the matching box; the cross is drawn only when set, and OK keeps the
    ''' points only when both are set.
    ''' </summary>
    Private pPuntoSx As Boolean
    Private pPuntoDx As Boolean

    Private oldxLeft, oldyLeft As Single
    ''' <summary>
    ''' Last mouse position during a pan. Zero means no previous position, so the first move after
    ''' MouseDown or a wheel step only records where the cursor is.
    ''' </summary>
    Private oldxLeft2, oldyLeft2 As Single
    Private oldxRight, oldyRight As Single
    Private oldxRight2, oldyRight2 As Single

    ''' <summary>
    ''' Left point minus right point: with a left x of 10 and a right x of 4, dx is 6. It is 0 when
    ''' OK was pressed with fewer than two points.
    ''' </summary>
    Public ReadOnly Property dx As Single
        Get
            dx = -(pxmidRight - pxmidLeft)
        End Get
    End Property

    Public ReadOnly Property dy As Single
        Get
            dy = -(pymidRight - pymidLeft)
        End Get
    End Property

    Public Sub New()

        InitializeComponent()
        ' Errors from here on are skipped, so a missing resource leaves the rest of the setup
        ' running.
        On Error Resume Next

        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta
        btnUp.ToolTipText = My.Resources.Sposta_in_su_il_disegno
        btnDown.ToolTipText = My.Resources.Sposta_in_giù_il_disegno
        btnLeft.ToolTipText = My.Resources.Sposta_a_sinistra_il_disegno
        btnRight.ToolTipText = My.Resources.Sposta_a_destra_il_disegno
        ' Default nudge step in drawing units for the left point.
        txtSpostaDiSx.Text = 0.01

        ' The origins start at 0, so this puts the drawing origin at each box centre until
        ' ZoomTutto sets it again on Shown.
        DXFOxZLeft += PictureBoxLeft.Width / 2
        DXFOyZLeft += PictureBoxLeft.Height / 2

        DXFOxZRight += PictureBoxRight.Width / 2
        DXFOyZRight += PictureBoxRight.Height / 2

        ' These later assignments replace the tooltips set a few lines above for the same buttons.
        btnUp.ToolTipText = My.Resources.Sposta_in_sù_il_punto_cliccato
        btnDown.ToolTipText = My.Resources.Sposta_in_giù_il_punto_cliccat
        btnUpDx.ToolTipText = My.Resources.Sposta_in_sù_il_punto_cliccato
        btnDownRight.ToolTipText = My.Resources.Sposta_in_giù_il_punto_cliccat
        btnLeft.ToolTipText = My.Resources.Sposta_a_sinistra_il_punto_cli
        btnRight.ToolTipText = My.Resources.Sposta_a_destra_il_punto_clicc
        btnLeftRight.ToolTipText = My.Resources.Sposta_a_sinistra_il_punto_cli
        btnRightRight.ToolTipText = My.Resources.Sposta_a_destra_il_punto_clicc


        btnZoomTutto_Dx.Image = Archivi.My.Resources.Resources.zoom_finestra_16
        btnZoomTutto_Sx.Image = Archivi.My.Resources.Resources.zoom_finestra_16
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Character codes 46 and 44 are the period and the comma; either one is replaced by the
        ' program's decimal separator so typed steps parse the same way.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then

            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If

        End If

    End Sub

    Private Sub frmRegistraSfondo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        ' Arrow keys move only the left point, by pressing its toolbar buttons.
        Select Case e.KeyCode
            Case Keys.Up : btnUp.PerformClick()
            Case Keys.Down : btnDown.PerformClick()
            Case Keys.Left : btnLeft.PerformClick()
            Case Keys.Right : btnRight.PerformClick()
        End Select
    End Sub


    Private Sub frmRegistraSfondo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        On Error Resume Next

        ' Both images are loaded only to check that they exist. Me.Close does not end this method,
        ' so the fit and the hint below still run.
        Dim bmpRiff As Image = CaricaImmagine(Me.SfondoRiferimento.FileName)
        Dim bmpNew As Image = CaricaImmagine(Me.SfondoCorrente.FileName)
        If bmpRiff Is Nothing Then MsgBox(My.Resources.Il_livello_di_riferimento_non_, MsgBoxStyle.Information, My.Resources.Attenzione) : Me.Close()
        If bmpNew Is Nothing Then MsgBox(My.Resources.Il_livello_corrente_non_ha_una, MsgBoxStyle.Information, My.Resources.Attenzione) : Me.Close()

        ZoomTutto()

        PictureBoxLeft.Invalidate()
        PictureBoxRight.Invalidate()

        ' The hint appears at a quarter of the form's size inside TableLayoutPanel2 and stays for
        ' 10000 ms, or until either box gets a mouse press.
        ToolTip1.Show(My.Resources.Clicca_un_punto_sul_livello_di & vbCrLf & My.Resources.Premi_OK_per_confermare_i_due_, TableLayoutPanel2, Me.Width / 4, Me.Height / 4, 10000)

    End Sub

    Private Sub PictureBoxLeft_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBoxLeft.Paint
        On Error Resume Next


        If Not SfondoRiferimento Is Nothing Then
            ' The file is reloaded and disposed on every paint. The colour key makes pure white
            ' transparent.
            Dim bmp As Image = CaricaImmagine(Me.SfondoRiferimento.FileName)
            Dim ia As New System.Drawing.Imaging.ImageAttributes
            ia.SetColorKey(Color.White, Color.White)

            ' Image pixels become drawing units through BMPP_ScalaLeft and then screen pixels
            ' through DXFP_ScalaLeft; the rectangle is centred on the origin plus the image
            ' offset.
            Dim wT As Single = DXFP_ScalaLeft * bmp.Width / BMPP_ScalaLeft
            Dim hT As Single = DXFP_ScalaLeft * bmp.Height / BMPP_ScalaLeft
            ' Rectangle takes whole numbers, so the position and size are rounded to pixels.
            Dim Rettangolo As New Rectangle(DXFOxZLeft + DXFP_ScalaLeft * BMPDXLeft - wT / 2, DXFOyZLeft + DXFP_ScalaLeft * BMPDyLeft - hT / 2, wT, hT)
            'layer
            e.Graphics.DrawImage(bmp, Rettangolo, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, ia)
            bmp.Dispose()
            ia.Dispose()

        End If

        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBoxLeft.Width - 1, PictureBoxLeft.Height - 1)

        Dim pen As New Pen(Color.Black, 2)
        ' A 10-pixel cross centred on the clicked point, converted back to screen coordinates at
        ' the current zoom and pan.
        If pPuntoSx = True Then
            Dim px As Single = convertixLeft(Me.pxmidLeft)
            Dim py As Single = convertiyLeft(Me.pymidLeft)
            e.Graphics.DrawLine(pen, px - 5, py, px + 5, py)
            e.Graphics.DrawLine(pen, px, py - 5, px, py + 5)
        End If
        pen.Dispose()

        ' WinForms sends wheel events to the focused control, so focus is taken on every paint to
        ' keep the wheel zoom working.
        PictureBoxLeft.Focus()

    End Sub

    Private Sub PictureBoxLeft_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxLeft.MouseDown
        Me.ToolTip1.Hide(Me.TableLayoutPanel2)
        ' Any button except the left one starts a pan, shown by the move cursor.
        If e.Button <> Windows.Forms.MouseButtons.Left Then PictureBoxLeft.Cursor = Cursors.SizeAll
        oldxLeft2 = 0
        oldyLeft2 = 0
    End Sub

    Private Sub PictureBoxLeft_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxLeft.MouseMove

        If e.Button = MouseButtons.Middle Or e.Button = MouseButtons.Right Then

            ' Middle or right drag moves the origin by the mouse movement since the last event, so
            ' the image follows the cursor one-to-one.
            If oldxLeft2 <> 0 Then DXFOxZLeft += (e.X - oldxLeft2)
            If oldyLeft2 <> 0 Then DXFOyZLeft += (e.Y - oldyLeft2)

            oldxLeft2 = e.X
            oldyLeft2 = e.Y

            PictureBoxLeft.Invalidate()

        Else
            PictureBoxLeft.Cursor = Cursors.Cross

        End If

    End Sub
    Private Sub PictureBoxLeft_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxLeft.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Inverse of convertixLeft and convertiyLeft. With origin (200, 150), scale 2 and a
            ' click at (260, 110), the point is (30, 20).
            pxmidLeft = (e.X - DXFOxZLeft) / DXFP_ScalaLeft
            pymidLeft = (DXFOyZLeft - e.Y) / DXFP_ScalaLeft
            pPuntoSx = True
            ' Refresh repaints at once, so the cross appears under the cursor without waiting for
            ' the next paint.
            PictureBoxLeft.Refresh()
        End If
        PictureBoxLeft.Cursor = Cursors.Arrow
    End Sub
    Private Sub PictureBoxLeft_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxLeft.MouseWheel
        On Error Resume Next

        oldxLeft = 0
        oldyLeft = 0
        oldxLeft2 = 0
        oldyLeft2 = 0


        Dim fatt As Single

        If My.Computer.Keyboard.CtrlKeyDown Then
            ' Ctrl gives fine steps of 2.5 percent; otherwise each notch zooms by a factor of 1.2,
            ' and scrolling down divides by the same factor.
            fatt = IIf(e.Delta > 0, 1.025, 1 / 1.025)
        Else
            fatt = IIf(e.Delta > 0, 1.2, 1 / 1.2)
        End If

        ' Moving the origin by p * S * (1 - f) keeps the point under the cursor fixed. With origin
        ' 100, scale 2, cursor x 300 and f 1.2: p is 100, the origin becomes 60, the scale 2.4,
        ' and 60 + 100 * 2.4 is still 300.
        Dim px As Single = (e.X - DXFOxZLeft) / DXFP_ScalaLeft
        Dim py As Single = (e.Y - DXFOyZLeft) / DXFP_ScalaLeft

        Dim dxp = px * DXFP_ScalaLeft * (1 - fatt)
        Dim dyp = py * DXFP_ScalaLeft * (1 - fatt)

        DXFP_ScalaLeft *= fatt
        DXFOxZLeft += dxp
        DXFOyZLeft += dyp

        PictureBoxLeft.Invalidate()

    End Sub


    Private Sub PictureBoxRight_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBoxRight.Paint
        On Error Resume Next


        ' Same drawing as the left box, using the right-side view state and SfondoCorrente.
        If Not SfondoCorrente Is Nothing Then
            Dim bmp As Image = CaricaImmagine(Me.SfondoCorrente.FileName)
            Dim ia As New System.Drawing.Imaging.ImageAttributes
            ia.SetColorKey(Color.White, Color.White)
            Dim wT As Single = DXFP_ScalaRight * bmp.Width / BMPP_ScalaRight
            Dim hT As Single = DXFP_ScalaRight * bmp.Height / BMPP_ScalaRight
            Dim Rettangolo As New Rectangle(DXFOxZRight + DXFP_ScalaRight * BMPDXRight - wT / 2, DXFOyZRight + DXFP_ScalaRight * BMPDyRight - hT / 2, wT, hT)
            'layer
            e.Graphics.DrawImage(bmp, Rettangolo, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, ia)
            bmp.Dispose()
            ia.Dispose()

        End If

        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBoxRight.Width - 1, PictureBoxRight.Height - 1)


        Dim pen As New Pen(Color.Black, 2)
        If pPuntoDx = True Then
            Dim px As Single = convertixRight(Me.pxmidRight)
            Dim py As Single = convertiyRight(Me.pymidRight)
            e.Graphics.DrawLine(pen, px - 5, py, px + 5, py)
            e.Graphics.DrawLine(pen, px, py - 5, px, py + 5)
        End If
        pen.Dispose()

        PictureBoxRight.Focus()

    End Sub
    Private Sub PictureBoxRight_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxRight.MouseDown
        Me.ToolTip1.Hide(Me.TableLayoutPanel2)
        If e.Button <> Windows.Forms.MouseButtons.Left Then PictureBoxRight.Cursor = Cursors.SizeAll
        oldxRight2 = 0
        oldyRight2 = 0
    End Sub

    Private Sub PictureBoxRight_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxRight.MouseMove

        If e.Button = MouseButtons.Middle Or e.Button = MouseButtons.Right Then

            ' Right-box pan, working exactly like the left one.
            If oldxRight2 <> 0 Then DXFOxZRight += (e.X - oldxRight2)
            If oldyRight2 <> 0 Then DXFOyZRight += (e.Y - oldyRight2)

            oldxRight2 = e.X
            oldyRight2 = e.Y

            PictureBoxRight.Invalidate()

        Else
            PictureBoxRight.Cursor = Cursors.Cross

        End If

    End Sub


    Private Sub btnZoomTutto_Click(sender As Object, e As EventArgs) Handles btnZoomTutto_Sx.Click
        On Error Resume Next
        ' Refits only the left view; the right view is left as it is.
        ZoomTuttoSX()
        PictureBoxLeft.Invalidate()
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles btnZoomTutto_Dx.Click
        ZoomTuttoDX()
        PictureBoxRight.Invalidate()
    End Sub


    ''' <summary>
    ''' Right-box zoom about the cursor, using the same factors and origin shift as the left box.
    ''' </summary>
    Private Sub PictureBoxRight_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxRight.MouseWheel
        On Error Resume Next

        Dim fatt As Single

        If My.Computer.Keyboard.CtrlKeyDown Then
            fatt = IIf(e.Delta > 0, 1.025, 1 / 1.025)
        Else
            fatt = IIf(e.Delta > 0, 1.2, 1 / 1.2)
        End If

        Dim px As Single = (e.X - DXFOxZRight) / DXFP_ScalaRight
        Dim py As Single = (e.Y - DXFOyZRight) / DXFP_ScalaRight

        Dim dxp = px * DXFP_ScalaRight * (1 - fatt)
        Dim dyp = py * DXFP_ScalaRight * (1 - fatt)

        DXFP_ScalaRight *= fatt
        DXFOxZRight += dxp
        DXFOyZRight += dyp

        oldxRight = 0
        oldyRight = 0
        oldxRight2 = 0
        oldyRight2 = 0

        PictureBoxRight.Invalidate()

    End Sub

    Private Sub PictureBoxRight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxRight.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Same screen-to-drawing inverse as the left click, using the right-side origin and
            ' scale.
            pxmidRight = (e.X - DXFOxZRight) / DXFP_ScalaRight
            pymidRight = (DXFOyZRight - e.Y) / DXFP_ScalaRight
            pPuntoDx = True
            PictureBoxRight.Refresh()
        End If
        PictureBoxRight.Cursor = Cursors.Arrow
    End Sub


    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        ' Left buttons move the left point by the left step box; up adds to y because drawing y
        ' grows upward.
        pymidLeft += SpostaDi()
        PictureBoxLeft.Invalidate()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        pymidLeft -= SpostaDi()
        PictureBoxLeft.Invalidate()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles btnLeft.Click
        pxmidLeft -= SpostaDi()
        PictureBoxLeft.Invalidate()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles btnRight.Click
        pxmidLeft += SpostaDi()
        PictureBoxLeft.Invalidate()
    End Sub

    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles btnUpDx.Click
        ' Right-side buttons use their own step box through SpostaDi2.
        pymidRight += SpostaDi2()
        PictureBoxRight.Invalidate()
    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles btnDownRight.Click
        pymidRight -= SpostaDi2()
        PictureBoxRight.Invalidate()
    End Sub

    Private Sub ToolStripButton3_Click_1(sender As Object, e As EventArgs) Handles btnLeftRight.Click
        pxmidRight -= SpostaDi2()
        PictureBoxRight.Invalidate()
    End Sub

    Private Sub ToolStripButton4_Click_1(sender As Object, e As EventArgs) Handles btnRightRight.Click
        pxmidRight += SpostaDi2()
        PictureBoxRight.Invalidate()
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Both points are needed for a valid offset; otherwise all four values are cleared so dx
        ' and dy return 0.
        If pPuntoSx = True And pPuntoDx = True Then

        Else
            pxmidLeft = 0
            pymidLeft = 0
            pxmidRight = 0
            pymidRight = 0
        End If


        ' The result is OK even when the points were cleared, so callers get a zero offset rather
        ' than a cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function SpostaDi2() As Single
        On Error Resume Next
        ' Text that does not convert raises an error that is skipped, so the value stays 0 and
        ' falls into the fallback below.
        SpostaDi2 = txtSpostaDiDx.Text
        ' Zero, negative or unreadable input becomes 0.01, and the box is rewritten to show it.
        If SpostaDi2 <= 0 Then SpostaDi2 = 0.01 : txtSpostaDiDx.Text = 0.01
    End Function

    Private Function SpostaDi() As Single
        On Error Resume Next
        SpostaDi = txtSpostaDiSx.Text
        If SpostaDi <= 0 Then SpostaDi = 0.01 : txtSpostaDiSx.Text = 0.01
    End Function

    Private Function convertixLeft(ByVal x As Single) As Single
        ' Drawing units to screen pixels; the y version subtracts because screen y grows downward.
        convertixLeft = DXFOxZLeft + x * DXFP_ScalaLeft
    End Function

    Private Function convertiyLeft(ByVal y As Single) As Single
        convertiyLeft = DXFOyZLeft - y * DXFP_ScalaLeft
    End Function

    Private Sub ToolTip1_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup

    End Sub

    Private Sub PictureBoxLeft_Click(sender As Object, e As EventArgs) Handles PictureBoxLeft.Click

    End Sub

    Private Function convertixRight(ByVal x As Single) As Single
        convertixRight = DXFOxZRight + x * DXFP_ScalaRight
    End Function

    Private Function convertiyRight(ByVal y As Single) As Single
        convertiyRight = DXFOyZRight - y * DXFP_ScalaRight
    End Function

    Private Sub ZoomTutto()

        ' Fits both views, first the left and then the right.
        ZoomTuttoSX()
        ZoomTuttoDX()


    End Sub

    Private Sub ZoomTuttoDX()
        On Error Resume Next

        ' If the file is missing, bmpNew is Nothing and each failing line is skipped, so the view
        ' keeps whatever values those lines did not change.
        Dim bmpNew As Image = CaricaImmagine(Me.SfondoCorrente.FileName)

        ' Starts from the box centre, then shifts the origin by the gap between the box centre and
        ' the image centre at the current scale.
        DXFOxZRight = PictureBoxRight.Width / 2
        DXFOyZRight = PictureBoxRight.Height / 2

        Dim wT As Single = DXFP_ScalaRight * bmpNew.Width / BMPP_ScalaRight
        Dim hT As Single = DXFP_ScalaRight * bmpNew.Height / BMPP_ScalaRight

        Dim RettangoloDXF As New Rectangle(DXFOxZRight + DXFP_ScalaRight * BMPDXRight - wT / 2, DXFOyZRight + DXFP_ScalaRight * BMPDyRight - hT / 2, wT, hT)
        '------


        wT = RettangoloDXF.Left + RettangoloDXF.Width / 2
        hT = RettangoloDXF.Top + RettangoloDXF.Height / 2

        ' For example, in a 400 by 300 box with an image centred at (260, 120), dx is -60 and dy
        ' is 30.
        Dim dx As Object = (PictureBoxRight.Width / 2) - wT
        Dim dy As Object = (PictureBoxRight.Height / 2) - hT

        DXFOxZRight += dx
        DXFOyZRight -= dy

        ' Scales so the image width equals the box width: a rectangle 800 pixels wide in a
        ' 400-pixel box halves the scale.
        DXFP_ScalaRight /= (RettangoloDXF.Width / PictureBoxRight.Width)

        wT = DXFP_ScalaRight * bmpNew.Width / BMPP_ScalaRight
        hT = DXFP_ScalaRight * bmpNew.Height / BMPP_ScalaRight
        RettangoloDXF = New Rectangle(DXFOxZRight + DXFP_ScalaRight * BMPDXRight - wT / 2, DXFOyZRight + DXFP_ScalaRight * BMPDyRight - hT / 2, wT, hT)

        ' If the image is still taller than the box at the new scale, the scale shrinks further so
        ' the height fits too.
        If RettangoloDXF.Height > PictureBoxRight.Height Then
            DXFP_ScalaRight /= (RettangoloDXF.Height / PictureBoxRight.Height)
        End If

    End Sub

    ''' <summary>
    ''' Same fit as ZoomTuttoDX, applied to the left view and the reference image.
    ''' </summary>
    Private Sub ZoomTuttoSX()
        On Error Resume Next
        Dim bmp As Image = CaricaImmagine(Me.SfondoRiferimento.FileName)

        DXFOxZLeft = PictureBoxLeft.Width / 2
        DXFOyZLeft = PictureBoxLeft.Height / 2

        Dim wT As Single = DXFP_ScalaLeft * bmp.Width / BMPP_ScalaLeft
        Dim hT As Single = DXFP_ScalaLeft * bmp.Height / BMPP_ScalaLeft

        Dim Rettangolo As New Rectangle(DXFOxZLeft + DXFP_ScalaLeft * BMPDXLeft - wT / 2, DXFOyZLeft + DXFP_ScalaLeft * BMPDyLeft - hT / 2, wT, hT)
        '------


        wT = Rettangolo.Left + Rettangolo.Width / 2
        hT = Rettangolo.Top + Rettangolo.Height / 2

        Dim dx As Single = (PictureBoxLeft.Width / 2) - wT
        Dim dy As Single = (PictureBoxLeft.Height / 2) - hT

        DXFOxZLeft += dx
        DXFOyZLeft -= dy

        DXFP_ScalaLeft /= (Rettangolo.Width / PictureBoxLeft.Width)

        wT = DXFP_ScalaLeft * bmp.Width / BMPP_ScalaLeft
        hT = DXFP_ScalaLeft * bmp.Height / BMPP_ScalaLeft
        Rettangolo = New Rectangle(DXFOxZLeft + DXFP_ScalaLeft * BMPDXLeft - wT / 2, DXFOyZLeft + DXFP_ScalaLeft * BMPDyLeft - hT / 2, wT, hT)

        If Rettangolo.Height > PictureBoxLeft.Height Then
            DXFP_ScalaLeft /= (Rettangolo.Height / PictureBoxLeft.Height)
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing or cannot be read or decoded, because the error is
    ''' skipped and the result stays at its initial value.
    ''' </summary>
    Shared Function CaricaImmagine(ByVal pFile As String) As Image
        On Error Resume Next
        CaricaImmagine = Nothing

        If Not File.Exists(pFile) Then Return Nothing

        ' The whole file is copied into memory and the reader is closed. The image is then decoded
        ' from that memory stream and not from the file.
        Dim fs As New FileStream(pFile, FileMode.Open, FileAccess.Read)
        Dim br As New BinaryReader(CType(fs, Stream))
        Dim memstream As New MemoryStream(br.ReadBytes(CInt(fs.Length)))
        br.Close()
        CaricaImmagine = Image.FromStream(CType(memstream, Stream))

    End Function


End Class
End Namespace
