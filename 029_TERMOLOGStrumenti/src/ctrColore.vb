' Provides a user control for editing a drawing style: border colour, fill colour, line thickness,
' hatch pattern and solid fill. The two colours are stored in the BackColor of the two colour
' buttons. Thickness and pattern are stored in the SelectedIndex of the two combo boxes, so the
' public properties read and write those controls directly. Both combo boxes paint their own items
' as previews in the current colours, so each colour change refreshes the matching combo. User
' edits raise Modificato, and the extra button raises SalvaCombinazione for the host to act on.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class ctrColore
    ''' <summary>
    ''' Raised only when Button1 is clicked; it carries no data, so handlers read the current values
    ''' through the properties.
    ''' </summary>
    Public Event SalvaCombinazione()

    ''' <summary>
    ''' Raised after user edits only; the colour and thickness property setters neither raise it nor
    ''' refresh the previews.
    ''' </summary>
    Public Event Modificato(sender As Object, e As EventArgs)
    Public Property ColoreBordo As Color
        Get
            Return btnColoreBordo.BackColor
        End Get
        Set(value As Color)
            btnColoreBordo.BackColor = value
        End Set
    End Property
    Public Property ColoreRiempiemento As Color
        Get
            Return btnColoreRiempimento.BackColor
        End Get
        Set(value As Color)
            btnColoreRiempimento.BackColor = value
        End Set
    End Property
    ''' <summary>
    ''' Maps a one-based thickness onto the zero-based list index: index 0 is thickness 1, and
    ''' setting 3 selects index 2.
    ''' </summary>
    Public Property Spessore As Single
        Get
            Return cmbSpessore.SelectedIndex + 1
        End Get
        Set(value As Single)
            cmbSpessore.SelectedIndex = value - 1
        End Set
    End Property
    ''' <summary>
    ''' Index 0 to 52 matches the HatchStyle value of the same number, and 53 means solid fill. The
    ''' setter updates the checkbox before the index. If the check state changes, its handler raises
    ''' Modificato, and when checked it has already selected 53.
    ''' </summary>
    Public Property Stile As Integer
        Get
            Return cmbStile.SelectedIndex
        End Get
        Set(value As Integer)
            If value = 53 Then
                chkRiempimentoSolido.Checked = True
            Else
                chkRiempimentoSolido.Checked = False
            End If
            cmbStile.SelectedIndex = value
        End Set
    End Property
    Public Property Solido As Boolean
        Get
            Return chkRiempimentoSolido.Checked
        End Get
        Set(value As Boolean)
            chkRiempimentoSolido.Checked = value
        End Set
    End Property
    Public Property NoSalva As Boolean
        Get
            Return Not Button1.Visible
        End Get
        Set(value As Boolean)
            Button1.Visible = value
        End Set
    End Property
    Public Property TestoPulsante As String
        Get
            Return Button1.Text
        End Get
        Set(value As String)
            Button1.Text = value
        End Set
    End Property
    Public Sub New()
        InitializeComponent()
        ' Item position matters: DrawItem passes the index itself as the HatchStyle, so the labels
        ' are only text and are never used for drawing.
        cmbStile.Items.Clear()
        cmbStile.Items.Add("Stile(Horizontal = 0)")
        cmbStile.Items.Add("Stile(Vertical = 1)")
        cmbStile.Items.Add("Stile(ForwardDiagonal = 2)")
        cmbStile.Items.Add("Stile(BackwardDiagonal = 3)")
        cmbStile.Items.Add("Stile(Cross = 4)")
        cmbStile.Items.Add("Stile(DiagonalCross = 5)")
        cmbStile.Items.Add("Stile 05Percent = 6")
        cmbStile.Items.Add("Stile 10Percent = 7")
        cmbStile.Items.Add("Stile 20Percent = 8")
        cmbStile.Items.Add("Stile 25Percent = 9")
        cmbStile.Items.Add("Stile 30Percent = 10")
        cmbStile.Items.Add("Stile 40Percent = 11")
        cmbStile.Items.Add("Stile 50Percent = 12")
        cmbStile.Items.Add("Stile 60Percent = 13")
        cmbStile.Items.Add("Stile 70Percent = 14")
        cmbStile.Items.Add("Stile 75Percent = 15")
        cmbStile.Items.Add("Stile 80Percent = 16")
        cmbStile.Items.Add("Stile 90Percent = 17")
        cmbStile.Items.Add("Stile(LightDownwardDiagonal = 18)")
        cmbStile.Items.Add("Stile(LightUpwardDiagonal = 19)")
        cmbStile.Items.Add("Stile(DarkDownwardDiagonal = 20)")
        cmbStile.Items.Add("Stile(DarkUpwardDiagonal = 21)")
        cmbStile.Items.Add("Stile(WideDownwardDiagonal = 22)")
        cmbStile.Items.Add("Stile(WideUpwardDiagonal = 23)")
        cmbStile.Items.Add("Stile(LightVertical = 24)")
        cmbStile.Items.Add("Stile(LightHorizontal = 25)")
        cmbStile.Items.Add("Stile(NarrowVertical = 26)")
        cmbStile.Items.Add("Stile(NarrowHorizontal = 27)")
        cmbStile.Items.Add("Stile(DarkVertical = 28)")
        cmbStile.Items.Add("Stile(DarkHorizontal = 29)")
        cmbStile.Items.Add("Stile(DashedDownwardDiagonal = 30)")
        cmbStile.Items.Add("Stile(DashedUpwardDiagonal = 311)")
        cmbStile.Items.Add("Stile(DashedHorizontal = 32)")
        cmbStile.Items.Add("Stile(DashedVertical = 33)")
        cmbStile.Items.Add("Stile(SmallConfetti = 34)")
        cmbStile.Items.Add("Stile(LargeConfetti = 35)")
        cmbStile.Items.Add("Stile(ZigZag = 36)")
        cmbStile.Items.Add("Stile(Wave = 37)")
        cmbStile.Items.Add("Stile(DiagonalBrick = 38)")
        cmbStile.Items.Add("Stile(HorizontalBrick = 39)")
        cmbStile.Items.Add("Stile(Weave = 40)")
        cmbStile.Items.Add("Stile(Plaid = 41)")
        cmbStile.Items.Add("Stile(Divot = 42)")
        cmbStile.Items.Add("Stile(DottedGrid = 43)")
        cmbStile.Items.Add("Stile(DottedDiamond = 44)")
        cmbStile.Items.Add("Stile(Shingle = 45)")
        cmbStile.Items.Add("Stile(Trellis = 46)")
        cmbStile.Items.Add("Stile(Sphere = 47)")
        cmbStile.Items.Add("Stile(SmallGrid = 48)")
        cmbStile.Items.Add("Stile(SmallCheckerBoard = 49)")
        cmbStile.Items.Add("Stile(LargeCheckerBoard = 50)")
        cmbStile.Items.Add("Stile(OutlinedDiamond = 51)")
        cmbStile.Items.Add("Stile(SolidDiamond = 52)")
        ' Appended last so it lands at index 53, the one index every handler treats as solid.
        cmbStile.Items.Add("Solido")
    End Sub
    ''' <summary>
    ''' Paints each list entry as a swatch of its pattern, using the current fill colour.
    ''' </summary>
    Private Sub cmbStile_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cmbStile.DrawItem
        ' Any drawing error is skipped silently, and painting continues with the next statement.
        On Error Resume Next
        Dim rect As Rectangle
        Dim Pen As Pen

        e.DrawBackground()

        rect = New Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, e.Bounds.Width, e.Bounds.Height)

        ' The solid entry is previewed as a plain fill, because it has no hatch style.
        If e.Index = 53 Then
            Dim Riempimento As SolidBrush
            Riempimento = New SolidBrush(btnColoreRiempimento.BackColor)
            e.Graphics.FillRectangle(Riempimento, rect)
            Riempimento.Dispose()
        Else
            ' Index -1 means there is no item to show, so only the background drawn above remains.
            If e.Index = -1 Then Exit Sub
            ' The index becomes the HatchStyle, drawn in the fill colour over white; for example,
            ' index 4 draws a cross pattern.
            Dim Riempimento As HatchBrush = New HatchBrush(e.Index, btnColoreRiempimento.BackColor, Color.White)
            e.Graphics.FillRectangle(Riempimento, rect)
            Riempimento.Dispose()
        End If
        ' Pens.Gray is a shared stock pen, so it is not disposed like the brushes are.
        Pen = Drawing.Pens.Gray
        e.Graphics.DrawRectangle(Pen, rect)
    End Sub
    ''' <summary>
    ''' Previews each thickness as a horizontal line in the border colour, with its number at the
    ''' left.
    ''' </summary>
    Private Sub cmbSpessore_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cmbSpessore.DrawItem
        e.DrawBackground()
        Dim x1 As Single, x2 As Single, y As Single
        x1 = 20
        x2 = e.Bounds.Width - 20
        ' Vertical centre of the item; bounds with Top 40 and Height 20 give y = 50.
        y = e.Bounds.Top + (e.Bounds.Height / 2)

        Dim pen As Pen
        ' Pen width is index + 1, so index 2 draws a 3-pixel line labelled "3". The label sits at
        ' x = 2 and the line starts at x = 20, leaving room for the number.
        pen = New Pen(btnColoreBordo.BackColor, e.Index + 1)
        e.Graphics.DrawLine(pen, x1, y, x2, y)

        Dim sf As StringFormat
        sf = New StringFormat()
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString((e.Index + 1).ToString(), Me.Font, Brushes.Black, 2, y, sf)

        sf.Dispose()
        pen.Dispose()
    End Sub
    ''' <summary>
    ''' Opens a colour dialog seeded with the current border colour.
    ''' </summary>
    Private Sub butColoreBordo_Click(sender As System.Object, e As System.EventArgs) Handles btnColoreBordo.Click
        On Error Resume Next
        Dim Col As New ColorDialog()
        Col.AllowFullOpen = True
        Col.FullOpen = True
        Col.SolidColorOnly = False
        Col.Color = btnColoreBordo.BackColor
        ' Cancelling leaves the colour unchanged and raises no event.
        If Col.ShowDialog() = DialogResult.OK Then
            btnColoreBordo.BackColor = Col.Color
            ' Repaints the thickness previews, which draw with the border colour.
            cmbSpessore.Refresh()
            RaiseEvent Modificato(Me, New EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the border colour, but it repaints the style swatches that use the fill colour.
    ''' </summary>
    Private Sub butColoreRiempimento_Click(sender As System.Object, e As System.EventArgs) Handles btnColoreRiempimento.Click
        On Error Resume Next
        Dim Col As New ColorDialog()
        Col.Color = btnColoreRiempimento.BackColor
        Col.AllowFullOpen = True
        Col.FullOpen = True
        Col.SolidColorOnly = False
        If Col.ShowDialog() = DialogResult.OK Then
            btnColoreRiempimento.BackColor = Col.Color
            cmbStile.Refresh()
            RaiseEvent Modificato(Me, New EventArgs())
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        RaiseEvent SalvaCombinazione()
    End Sub

    Private Sub chkRiempimentoSolido_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkRiempimentoSolido.CheckedChanged
        ' Unchecking leaves the current pattern selected; only checking forces the solid entry.
        If chkRiempimentoSolido.Checked Then
            cmbStile.SelectedIndex = 53
        End If
        RaiseEvent Modificato(Me, New EventArgs())
    End Sub

    Private Sub cmbSpessore_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbSpessore.SelectionChangeCommitted
        RaiseEvent Modificato(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user picks, not for SelectedIndex set in code, so it
    ''' never loops with the checkbox handler.
    ''' </summary>
    Private Sub cmbStile_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbStile.SelectionChangeCommitted
        On Error Resume Next
        ' If this changes the checkbox, its CheckedChanged handler also raises Modificato, so
        ' switching to or from Solido notifies listeners twice.
        chkRiempimentoSolido.Checked = cmbStile.SelectedIndex = 53
        RaiseEvent Modificato(Me, New EventArgs())
    End Sub
End Class
