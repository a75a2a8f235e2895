' Edits the border and fill of a Primitiva held in dove. New_Load copies its pen width, pen color
' and brush into the controls, the click and change handlers adjust those controls, and Registra
' writes them back, so dove must be set before either is called. The owner-drawn combo box
' previews each hatch style with the current fill color, border color and width; the fill-color
' and width handlers refresh it. ButtonX1 applies the edits, calls SalvaDefault and reports
' success or the exception message.
Namespace TERMOLOG.IG
Public Class ctrStileStruttura
    Private _dove As TERMOLOG.Archivi.ElementiGrafici.Primitiva
    Public Sub Registra()
        ' With On Error Resume Next a failing step is skipped and the later steps still run, so a
        ' style can be only partly applied.
        On Error Resume Next
        dove.Linea.Width = NumericUpDown1.Value
        dove.Linea.Color = butColoreBordo.BackColor
        If chkRiempimentoSolido.Checked = True Then
            dove.BrushInterno = New SolidBrush(butColoreRiempimento.BackColor)
        Else
            ' The combo index is passed directly as the HatchStyle value, so the item order must
            ' follow the HatchStyle enumeration (index 0 gives Horizontal); the hatch background
            ' is always white.
            dove.BrushInterno = New Drawing2D.HatchBrush(cmbStile.SelectedIndex, butColoreRiempimento.BackColor, Color.White)
            butColoreRiempimento.BackColor = CType(dove.BrushInterno, Drawing2D.HatchBrush).ForegroundColor
        End If

    End Sub
    Public Sub New_Load()
        On Error Resume Next
        NumericUpDown1.Value = dove.Linea.Width
        butColoreBordo.BackColor = dove.Linea.Color
        ' Any brush that is not a SolidBrush is treated as a HatchBrush.
        If TypeOf dove.BrushInterno Is SolidBrush Then
            chkRiempimentoSolido.Checked = True
            butColoreRiempimento.BackColor = CType(dove.BrushInterno, SolidBrush).Color
        Else
            chkRiempimentoSolido.Checked = False
            butColoreRiempimento.BackColor = CType(dove.BrushInterno, Drawing2D.HatchBrush).ForegroundColor
            ' This is the reverse of Registra's mapping: the HatchStyle value becomes the selected
            ' combo index.
            cmbStile.SelectedIndex = CType(dove.BrushInterno, Drawing2D.HatchBrush).HatchStyle
        End If

    End Sub
    Public Property dove() As Archivi.ElementiGrafici.Primitiva

        Get
            Return _dove
        End Get
        Set(ByVal value As Archivi.ElementiGrafici.Primitiva)
            _dove = value
        End Set

    End Property
    Private Sub butColoreBordo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butColoreBordo.Click
        On Error Resume Next
        Dim colordialog As New ColorDialog()
        colordialog.Color = butColoreBordo.BackColor
        If colordialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            butColoreBordo.BackColor = colordialog.Color
        End If
    End Sub

    Private Sub butColoreRiempimento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butColoreRiempimento.Click
        On Error Resume Next
        Dim colordialog As New ColorDialog()
        colordialog.Color = butColoreRiempimento.BackColor
        If colordialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            butColoreRiempimento.BackColor = colordialog.Color
            cmbStile.Refresh()

        End If
    End Sub

    Private Sub chkRiempimentoSolido_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRiempimentoSolido.CheckedChanged
        On Error Resume Next
        ' The hatch list only matters for hatched fills, so it is disabled while solid fill is
        ' checked.
        cmbStile.Enabled = Not (chkRiempimentoSolido.Checked)

    End Sub

    Private Sub cmbStile_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbStile.DrawItem
        On Error Resume Next
        e.DrawBackground()
        ' An index of -1 means there is no item to paint, so only the background is drawn.
        If e.Index = -1 Then
            Exit Sub
        End If
        Dim DrawArea As Drawing.Rectangle = New Drawing.Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, e.Bounds.Width, e.Bounds.Height)
        ' With solid fill checked, every item shows the same swatch; otherwise each item's index
        ' is used as its hatch style, as in Registra.
        If chkRiempimentoSolido.Checked Then
            Dim brush As New System.Drawing.SolidBrush(butColoreRiempimento.BackColor)
            e.Graphics.FillRectangle(brush, DrawArea)
            brush.Dispose()
        Else
            Dim brush As New Drawing2D.HatchBrush(e.Index, butColoreRiempimento.BackColor, Color.White)
            e.Graphics.FillRectangle(brush, DrawArea)
            brush.Dispose()
        End If
        ' The border pen uses the NumericUpDown value as its width, so the preview shows the
        ' chosen line width.
        Dim myPen As Pen = New Pen(butColoreBordo.BackColor, NumericUpDown1.Value)
        e.Graphics.DrawRectangle(myPen, DrawArea)
        myPen.Dispose()

    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        cmbStile.Refresh()
    End Sub

    ''' <summary>
    ''' Registra runs first so SalvaDefault stores the values now in the controls. Registra
    ''' suppresses its own errors, so the Catch handles failures raised by SalvaDefault or the
    ''' message box.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        Try
            Registra()
            dove.SalvaDefault()
            MsgBox(My.Resources.Combinazione_salvata, MsgBoxStyle.Information, My.Resources.Attenzione)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.Attenzione)
        End Try
    End Sub
End Class
End Namespace
