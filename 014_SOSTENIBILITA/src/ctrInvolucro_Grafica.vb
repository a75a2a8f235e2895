' A user control edits how the current structure of ig1 is drawn: border color, border width from
' 1 to 10, fill color, and fill style (solid or hatched). New_Load copies the structure's pen and
' brush into the controls. After that, each user change to a color, width or style calls Registra,
' which writes every value back and then runs the ig1 update calls. The two owner-drawn combos
' preview each width and style using the current border color and coloreInterno. ig1 must be
' assigned before either method runs, and On Error Resume Next silences failures throughout.
Imports TERMOLOG.Archivi

Public Class ctrInvolucro_Grafica

    Public Modificato As Boolean
    '-------------------------------------------------- Events
    Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)

    Public ig1 As TERMOLOG.IG.IG

    ''' <summary>
    ''' Fill color shared by Registra, the style preview and the color handler. For a hatched fill
    ''' it holds the brush's ForegroundColor.
    ''' </summary>
    Private coloreInterno As Color

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        initForm()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        Dim i As Integer
        'Aggiunge dieci valori alla combo degli spessori
        For i = 1 To 10
            ' Item index i-1 stands for width i, so index 0 means 1 and index 9 means 10. Registra
            ' and New_Load both rely on this offset.
            cmbBordo.Items.Add(i.ToString)
        Next i

        cmbBordo.AutoItemHeight = False
        cmbBordo.ItemHeight = 30
        cmbBordo.MaxDropDownItems = 10
        cmbBordo.DisableInternalDrawing = True
        'Aggiunge cinquantatre valori alla combo degli stili
        For i = 1 To 53
            ' Index 0 means a solid fill, and any index n from 1 upward means HatchStyle n-1.
            cmbStile.Items.Add(i.ToString)
        Next i

        cmbStile.DisableInternalDrawing = True
        cmbStile.AutoItemHeight = False
        cmbStile.ItemHeight = 30
        cmbStile.MaxDropDownItems = 10

        ctrColoreInterno.BackColor = Color.White
        ctrColoreBordo.BackColor = Color.White

    End Sub

    Public Sub Registra()
        On Error Resume Next
        If Not ctrColoreBordo.SelectedColor.IsEmpty Then
            ig1.StrutturaCorrente.Grafica.Linea.Color = ctrColoreBordo.SelectedColor
        End If
        ' With no selection, SelectedIndex is -1, which gives width 0. The next line raises that
        ' to 1.
        ig1.StrutturaCorrente.Grafica.Linea.Width = cmbBordo.SelectedIndex + 1
        If ig1.StrutturaCorrente.Grafica.Linea.Width = 0 Then ig1.StrutturaCorrente.Grafica.Linea.Width = 1

        ' For example, index 5 gives a HatchBrush of style 4 in coloreInterno over a white
        ' background.
        If cmbStile.SelectedIndex = 0 Then
            ig1.StrutturaCorrente.Grafica.BrushInterno = New SolidBrush(coloreInterno)
        Else
            ig1.StrutturaCorrente.Grafica.BrushInterno = New System.Drawing.Drawing2D.HatchBrush(cmbStile.SelectedIndex - 1, coloreInterno, Color.White)
        End If

        ' These run only after the structure's pen and brush are assigned, so they work on the
        ' updated values.
        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.Modifica_RipetiSuCollezione()

        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        ' Cleared because everything shown is now stored.
        Modificato = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next

        If ig1.StrutturaCorrente Is Nothing OrElse ig1.StrutturaCorrente.Grafica Is Nothing Then
            Exit Sub
        End If

        With ig1.StrutturaCorrente.Grafica
            ' Tag "A" makes the color-changed handler exit. Without it, setting the color here
            ' would call Registra while the other controls still hold stale values.
            ctrColoreBordo.Tag = "A"

            ctrColoreBordo.SelectedColor = ig1.StrutturaCorrente.Grafica.Linea.Color

            ctrColoreBordo.Tag = ""
            ' Inverse of the width mapping: a width of 3 selects index 2.
            cmbBordo.SelectedIndex = (.Linea.Width) - 1

            ctrColoreInterno.Tag = "A"
            If TypeOf (.BrushInterno) Is System.Drawing.SolidBrush Then
                cmbStile.SelectedIndex = 0
                Me.coloreInterno = CType(.BrushInterno, System.Drawing.SolidBrush).Color
                ctrColoreInterno.SelectedColor = CType(.BrushInterno, System.Drawing.SolidBrush).Color
            Else
                Me.coloreInterno = CType(.BrushInterno, System.Drawing.Drawing2D.HatchBrush).ForegroundColor
                ctrColoreInterno.SelectedColor = CType(.BrushInterno, System.Drawing.Drawing2D.HatchBrush).ForegroundColor
                ' A style 4 brush selects item 5, matching the -1 that Registra applies.
                cmbStile.SelectedIndex = CType(.BrushInterno, System.Drawing.Drawing2D.HatchBrush).HatchStyle + 1
            End If
            ctrColoreInterno.Tag = ""

            ' Clicking fires the CheckedChanged handler, which shows the fill panel.
            RadioButton2.PerformClick()
            Modificato = False
        End With
    End Sub

    'Disegna nella combo le linee con lo spessore di ciascuna voce e il colore del contorno
    Private Sub cmbBordo_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbBordo.DrawItem
        On Error Resume Next
        e.DrawBackground()

        If e.Index = -1 Then Exit Sub
        If ig1.StrutturaCorrente Is Nothing OrElse ig1.StrutturaCorrente.Grafica Is Nothing Then
            Exit Sub
        End If

        ' The pen width is e.Index+1, so each item shows its real thickness in the current border
        ' color.
        Dim pen As New System.Drawing.Pen(ig1.StrutturaCorrente.Grafica.Linea.Color, e.Index + 1)
        Dim y As Single
        ' Centers the line vertically within the item's bounds.
        y = e.Bounds.Height / 2
        y = y + e.Bounds.Top
        e.Graphics.DrawLine(pen, 6, y, e.Bounds.Width - 12, y)
        pen.Dispose()
    End Sub

    'Disegna nella combo il campione di ciascuno stile
    Private Sub cmbStile_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbStile.DrawItem
        On Error Resume Next
        e.DrawBackground()

        If e.Index = -1 Then Exit Sub

        'Disegna il retangolo
        Dim aa As System.Drawing.Rectangle
        ' The swatch is inset 3 pixels on every side of the item.
        aa = New System.Drawing.Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, e.Bounds.Width, e.Bounds.Height)
        aa.Height = aa.Height - 6
        aa.Width = aa.Width - 6
        aa.Offset(3, 3)
        ' Uses the same index-to-style mapping as Registra, so the preview matches what is saved.
        If e.Index = 0 Then
            Dim a As System.Drawing.SolidBrush
            a = New System.Drawing.SolidBrush(Me.coloreInterno)
            e.Graphics.FillRectangle(a, aa)
            a.Dispose()
        Else
            Dim a As System.Drawing.Drawing2D.HatchBrush
            a = New System.Drawing.Drawing2D.HatchBrush(e.Index - 1, Me.coloreInterno, System.Drawing.Color.White)
            e.Graphics.FillRectangle(a, aa)
            a.Dispose()
        End If

        Dim p As System.Drawing.Pen
        p = New System.Drawing.Pen(ig1.StrutturaCorrente.Grafica.Linea.Color, 1)
        e.Graphics.DrawRectangle(p, aa)
        p.Dispose()
    End Sub

    Private Sub ColorCombControl1_SelectedColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrColoreBordo.SelectedColorChanged, ctrColoreInterno.SelectedColorChanged
        On Error Resume Next
        ' Tag is read late-bound. It is "A" only while New_Load sets colors.
        If sender.Tag = "A" Then Exit Sub
        ' The fill color is read from its own control whichever control fired. Registra then saves
        ' both colors.
        If Not ctrColoreInterno.SelectedColor.IsEmpty Then
            Me.coloreInterno = ctrColoreInterno.SelectedColor
        End If
        Registra()
    End Sub

    Private Sub ctrInvolucro_Grafica_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        e.Graphics.DrawRectangle(System.Drawing.Pens.Gainsboro, 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Visible = False
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        On Error Resume Next
        ' Only one panel is visible at a time. The active option's label is black and the other is
        ' gray.
        Me.PanelBordo.Visible = Me.RadioButton1.Checked
        Me.PanelInterno.Visible = Me.RadioButton2.Checked

        If Me.RadioButton1.Checked Then
            Me.RadioButton1.ForeColor = Color.Black
            Me.RadioButton2.ForeColor = Color.Gray
        Else
            Me.RadioButton2.ForeColor = Color.Black
            Me.RadioButton1.ForeColor = Color.Gray
        End If

    End Sub

    Private Sub cmbBordo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBordo.SelectionChangeCommitted, cmbStile.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only for user choices, not when New_Load sets
        ' SelectedIndex in code, so loading does not save.
        Registra()
    End Sub


End Class
