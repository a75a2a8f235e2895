' Two ToolStripProfessionalRenderer subclasses that give toolbars and menus a flat look. Item text
' is forced to black, separators become single silver lines, and hovered, pressed or checked items
' are painted over with CostantiColori fills, outlines and vertical gradients. Most overrides
' first let the base renderer paint and then draw on top in item-local coordinates: the origin is
' the item's top-left corner, which is why only Bounds.Width and Bounds.Height are used and never
' Bounds.Location. Overrides that only call MyBase keep the professional renderer's default
' drawing. The two classes paint items the same way and differ only in whether the strip border
' and the strip background are drawn.
Imports System.Drawing.Drawing2D

''' <summary>
''' Bordered variant: it keeps the base ToolStrip background and draws its own one-pixel outline
''' around any strip that is not docked Fill.
''' </summary>
Public Class MyRendererToolbarPiatta
    Inherits ToolStripProfessionalRenderer


    ''' <summary>
    ''' Pass-through overrides like this one leave the default professional drawing unchanged.
    ''' </summary>
    Protected Overrides Sub OnRenderArrow(e As ToolStripArrowRenderEventArgs)
        MyBase.OnRenderArrow(e)
    End Sub

    Protected Overrides Sub OnRenderToolStripPanelBackground(e As ToolStripPanelRenderEventArgs)
        MyBase.OnRenderToolStripPanelBackground(e)
    End Sub

    Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)

        ' Setting TextColor before delegating makes the base renderer draw every item's text in
        ' black, whatever ForeColor the item has.
        e.TextColor = Color.Black
        MyBase.OnRenderItemText(e)

    End Sub

    Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)
        ' Any error while drawing the separator is skipped, so this paint step never throws.
        On Error Resume Next


        ' MyBase is not called, so the default etched separator is replaced. A vertical separator
        ' gets a line at x = 0, from the strip's display top down to the item height; for a 6x25
        ' item that is (0, Top) to (0, 25). A horizontal separator gets a line at y = 2, from the
        ' strip's display left to the item width.
        If e.Vertical Then

            e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, e.ToolStrip.DisplayRectangle.Top, 0, e.Item.Bounds.Height)
        Else

            e.Graphics.DrawLine(System.Drawing.Pens.Silver, e.ToolStrip.DisplayRectangle.Left, 2, e.Item.Bounds.Width, 2)
        End If

    End Sub

    Protected Overrides Sub OnRenderLabelBackground(e As ToolStripItemRenderEventArgs)
        MyBase.OnRenderLabelBackground(e)
    End Sub

    Protected Overrides Sub OnRenderToolStripStatusLabelBackground(e As ToolStripItemRenderEventArgs)
        MyBase.OnRenderToolStripStatusLabelBackground(e)
    End Sub

    Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
        On Error Resume Next
        ' Strips docked Fill get no border. Every other strip gets a solid one-pixel outline
        ' around AffectedBounds in RGB 192, 199, 206, which replaces the base border because
        ' MyBase is not called.
        If e.ToolStrip.Dock = DockStyle.Fill Then Exit Sub
        ControlPaint.DrawBorder(e.Graphics, e.AffectedBounds, Color.FromArgb(192, 199, 206), ButtonBorderStyle.Solid)

    End Sub

    Protected Overrides Sub OnRenderToolStripContentPanelBackground(e As ToolStripContentPanelRenderEventArgs)
        MyBase.OnRenderToolStripContentPanelBackground(e)
    End Sub

    ''' <summary>
    ''' The base renderer paints first. Then the Selected (hover), Pressed and Checked states each
    ''' paint the same VERDE_SCURO fill and outline over the whole item. The tests are separate Ifs,
    ''' so when several states are true the same pixels are repainted with the same result.
    ''' </summary>
    Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
        MyBase.OnRenderButtonBackground(e)

        Dim g As Graphics = e.Graphics
        Dim r As Rectangle = New Rectangle

        Dim brush As SolidBrush = Nothing
        Dim pen As Pen = Nothing

        If e.Item.Selected Then

            brush = New SolidBrush(CostantiColori.VERDE_SCURO)
            g.FillRectangle(brush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            brush.Dispose()

            pen = New Pen(CostantiColori.VERDE_SCURO)
            ' The outline is one pixel smaller than the fill because DrawRectangle includes the
            ' right and bottom edge pixels. For a 24x24 button the fill covers 0..23, and the
            ' outline at 0..23 stays inside the item.
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            pen.Dispose()

        End If

        If e.Item.Pressed Then

            r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            Dim lgBrush As SolidBrush = New SolidBrush(CostantiColori.VERDE_SCURO)
            g.FillRectangle(lgBrush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            lgBrush.Dispose()

            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            pen.Dispose()

        End If


        ' Only ToolStripButton and ToolStripMenuItem expose Checked, so each type is tested before
        ' it is cast. Other items get only the hover and pressed painting.
        If TypeOf e.Item Is ToolStripButton Then
            Dim tsb As ToolStripButton = CType(e.Item, ToolStripButton)
            If tsb.Checked = True Then
                r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                Dim lgBrush1 As SolidBrush = New SolidBrush(CostantiColori.VERDE_SCURO)
                g.FillRectangle(lgBrush1, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                lgBrush1.Dispose()

                pen = New Pen(CostantiColori.VERDE_SCURO)
                r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pen, r)
                pen.Dispose()

            End If

        End If

        If TypeOf e.Item Is ToolStripMenuItem Then
            Dim tsb As ToolStripMenuItem = CType(e.Item, ToolStripMenuItem)
            If tsb.Checked = True Then
                r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                Dim lgBrush1 As SolidBrush = New SolidBrush(CostantiColori.VERDE_SCURO)
                g.FillRectangle(lgBrush1, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                lgBrush1.Dispose()

                pen = New Pen(CostantiColori.VERDE_SCURO)
                r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pen, r)
                pen.Dispose()

            End If

        End If

        If Not IsNothing(brush) Then brush.Dispose()
        If Not IsNothing(pen) Then pen.Dispose()
    End Sub

    Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBackground(e)
    End Sub

    ''' <summary>
    ''' Drop-down buttons use a lighter look than plain buttons. On hover they get a VERDE_CHIARO
    ''' fill with a VERDE_SCURO outline. When pressed they get a vertical gradient from VERDE_SCURO
    ''' at the top to white at the bottom. Errors from any drawing call are skipped and execution
    ''' goes on with the next statement.
    ''' </summary>
    Protected Overrides Sub OnRenderDropDownButtonBackground(e As ToolStripItemRenderEventArgs)
        On Error Resume Next
        MyBase.OnRenderDropDownButtonBackground(e)
        Dim g As Graphics = e.Graphics
        Dim r As Rectangle = New Rectangle

        Dim brush As SolidBrush = Nothing
        Dim pen As Pen = Nothing

        If e.Item.Selected Then

            brush = New SolidBrush(CostantiColori.VERDE_CHIARO)
            g.FillRectangle(brush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            brush.Dispose()
            brush.Dispose()


            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            pen.Dispose()

        End If

        ' Pressed is painted after Selected, so when both are true the gradient covers the hover
        ' fill.
        If e.Item.Pressed Then

            r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            ' A gradient brush needs a non-empty rectangle. For a zero-width or zero-height item
            ' the constructor throws, the error is skipped, and no gradient is painted.
            Dim lgBrush As LinearGradientBrush = New LinearGradientBrush(r, CostantiColori.VERDE_SCURO, Color.White, LinearGradientMode.Vertical)
            g.FillRectangle(lgBrush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)

            lgBrush.Dispose()
            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            pen.Dispose()

        End If

        If Not IsNothing(brush) Then brush.Dispose()
    End Sub

    ''' <summary>
    ''' Menu items get the same hover and pressed looks as drop-down buttons. A checked item then
    ''' gets an inverted gradient drawn last, so it covers either of those looks.
    ''' </summary>
    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
        On Error Resume Next
        MyBase.OnRenderMenuItemBackground(e)

        Dim g As Graphics = e.Graphics
        Dim r As Rectangle = New Rectangle
        Dim brush As SolidBrush
        Dim pen As Pen
        Dim menuItem As ToolStripMenuItem
        Dim r1 As Rectangle

        ' For an item that is both hovered and pressed, this light fill is painted first and then
        ' overwritten by the pressed gradient below.
        If e.Item.Selected Then
            brush = New SolidBrush(CostantiColori.VERDE_CHIARO)
            g.FillRectangle(brush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            brush.Dispose()

            pen = New Pen(CostantiColori.VERDE_SCURO)
            r1 = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r1)
            brush.Dispose()
            pen.Dispose()
        End If
        If e.Item.Pressed Then

            r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            Dim lgBrush As LinearGradientBrush = New LinearGradientBrush(r, CostantiColori.VERDE_SCURO, Color.White, LinearGradientMode.Vertical)
            g.FillRectangle(lgBrush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)

            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            lgBrush.Dispose()
            pen.Dispose()

        End If


        ' Checked is read through ToolStripMenuItem, so this cast relies on the rendered item
        ' being a menu item.
        menuItem = CType(e.Item, ToolStripMenuItem)

        If menuItem.Checked = True Then
            r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            ' The colour order is reversed from the pressed gradient: white at the top,
            ' VERDE_SCURO at the bottom. This tells a checked entry apart from one being pressed.
            Dim lgBrush As LinearGradientBrush = New LinearGradientBrush(r, Color.White, CostantiColori.VERDE_SCURO, LinearGradientMode.Vertical)
            g.FillRectangle(lgBrush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)

            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            lgBrush.Dispose()
            pen.Dispose()
        End If

    End Sub

End Class


''' <summary>
''' Borderless variant: item painting is identical to the bordered class, but the renderer draws
''' neither the strip border nor the strip background.
''' </summary>
Public Class MyRendererToolbarPiattaSenzaRiquadro
    Inherits ToolStripProfessionalRenderer


    Protected Overrides Sub OnRenderArrow(e As ToolStripArrowRenderEventArgs)
        MyBase.OnRenderArrow(e)
    End Sub

    Protected Overrides Sub OnRenderToolStripPanelBackground(e As ToolStripPanelRenderEventArgs)
        MyBase.OnRenderToolStripPanelBackground(e)
    End Sub

    Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)

        e.TextColor = Color.Black
        MyBase.OnRenderItemText(e)

    End Sub

    ''' <summary>
    ''' Same silver-line separators as the bordered renderer: x = 0 for vertical, y = 2 for
    ''' horizontal.
    ''' </summary>
    Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)
        On Error Resume Next

        If e.Vertical Then

            e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, e.ToolStrip.DisplayRectangle.Top, 0, e.Item.Bounds.Height)
        Else

            e.Graphics.DrawLine(System.Drawing.Pens.Silver, e.ToolStrip.DisplayRectangle.Left, 2, e.Item.Bounds.Width, 2)
        End If

    End Sub

    Protected Overrides Sub OnRenderLabelBackground(e As ToolStripItemRenderEventArgs)
        MyBase.OnRenderLabelBackground(e)
    End Sub

    Protected Overrides Sub OnRenderToolStripStatusLabelBackground(e As ToolStripItemRenderEventArgs)
        MyBase.OnRenderToolStripStatusLabelBackground(e)
    End Sub

    ''' <summary>
    ''' Empty override: no border is drawn for any Dock style, and the base border is suppressed
    ''' too.
    ''' </summary>
    Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
    End Sub

    Protected Overrides Sub OnRenderToolStripContentPanelBackground(e As ToolStripContentPanelRenderEventArgs)
        MyBase.OnRenderToolStripContentPanelBackground(e)
    End Sub

    ''' <summary>
    ''' Same solid VERDE_SCURO fill and inset outline for the hovered, pressed and checked states as
    ''' the bordered renderer's buttons.
    ''' </summary>
    Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
        MyBase.OnRenderButtonBackground(e)

        Dim g As Graphics = e.Graphics
        Dim r As Rectangle = New Rectangle

        Dim brush As SolidBrush = Nothing
        Dim pen As Pen = Nothing

        If e.Item.Selected Then

            brush = New SolidBrush(CostantiColori.VERDE_SCURO)
            g.FillRectangle(brush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            brush.Dispose()

            pen = New Pen(CostantiColori.VERDE_SCURO)
            ' The outline is inset by one pixel on the right and bottom so it stays inside the
            ' item bounds.
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            pen.Dispose()

        End If

        If e.Item.Pressed Then

            r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            Dim lgBrush As SolidBrush = New SolidBrush(CostantiColori.VERDE_SCURO)
            g.FillRectangle(lgBrush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            lgBrush.Dispose()

            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            pen.Dispose()

        End If


        ' The type check comes before the cast, because Checked exists only on these two item
        ' types.
        If TypeOf e.Item Is ToolStripButton Then
            Dim tsb As ToolStripButton = CType(e.Item, ToolStripButton)
            If tsb.Checked = True Then
                r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                Dim lgBrush1 As SolidBrush = New SolidBrush(CostantiColori.VERDE_SCURO)
                g.FillRectangle(lgBrush1, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                lgBrush1.Dispose()

                pen = New Pen(CostantiColori.VERDE_SCURO)
                r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pen, r)
                pen.Dispose()

            End If

        End If

        If TypeOf e.Item Is ToolStripMenuItem Then
            Dim tsb As ToolStripMenuItem = CType(e.Item, ToolStripMenuItem)
            If tsb.Checked = True Then
                r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                Dim lgBrush1 As SolidBrush = New SolidBrush(CostantiColori.VERDE_SCURO)
                g.FillRectangle(lgBrush1, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                lgBrush1.Dispose()

                pen = New Pen(CostantiColori.VERDE_SCURO)
                r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pen, r)
                pen.Dispose()

            End If

        End If

        If Not IsNothing(brush) Then brush.Dispose()
        If Not IsNothing(pen) Then pen.Dispose()
    End Sub

    ''' <summary>
    ''' Empty override: unlike the bordered class, the renderer paints no strip background at all.
    ''' </summary>
    Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
    End Sub

    ''' <summary>
    ''' Same hover fill and pressed gradient as the bordered renderer. Pressed is drawn last, so it
    ''' wins when both states are true.
    ''' </summary>
    Protected Overrides Sub OnRenderDropDownButtonBackground(e As ToolStripItemRenderEventArgs)
        On Error Resume Next
        MyBase.OnRenderDropDownButtonBackground(e)
        Dim g As Graphics = e.Graphics
        Dim r As Rectangle = New Rectangle

        Dim brush As SolidBrush = Nothing
        Dim pen As Pen = Nothing

        If e.Item.Selected Then

            brush = New SolidBrush(CostantiColori.VERDE_CHIARO)
            g.FillRectangle(brush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            brush.Dispose()
            brush.Dispose()


            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            pen.Dispose()

        End If

        If e.Item.Pressed Then

            r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            Dim lgBrush As LinearGradientBrush = New LinearGradientBrush(r, CostantiColori.VERDE_SCURO, Color.White, LinearGradientMode.Vertical)
            g.FillRectangle(lgBrush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)

            lgBrush.Dispose()
            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            pen.Dispose()

        End If

        If Not IsNothing(brush) Then brush.Dispose()
    End Sub

    ''' <summary>
    ''' Same hover, pressed and checked painting as the bordered renderer's menu items. The checked
    ''' gradient is drawn last.
    ''' </summary>
    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
        On Error Resume Next
        MyBase.OnRenderMenuItemBackground(e)


        Dim g As Graphics = e.Graphics
        Dim r As Rectangle = New Rectangle
        Dim brush As SolidBrush
        Dim pen As Pen
        Dim menuItem As ToolStripMenuItem
        Dim r1 As Rectangle

        If e.Item.Selected Then
            brush = New SolidBrush(CostantiColori.VERDE_CHIARO)
            g.FillRectangle(brush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            brush.Dispose()

            pen = New Pen(CostantiColori.VERDE_SCURO)
            r1 = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r1)
            brush.Dispose()
            pen.Dispose()
        End If
        If e.Item.Pressed Then

            r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            Dim lgBrush As LinearGradientBrush = New LinearGradientBrush(r, CostantiColori.VERDE_SCURO, Color.White, LinearGradientMode.Vertical)
            g.FillRectangle(lgBrush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)

            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            lgBrush.Dispose()
            pen.Dispose()

        End If


        ' The cast relies on the item being a ToolStripMenuItem so that Checked can be read.
        menuItem = CType(e.Item, ToolStripMenuItem)

        If menuItem.Checked = True Then
            r = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
            Dim lgBrush As LinearGradientBrush = New LinearGradientBrush(r, Color.White, CostantiColori.VERDE_SCURO, LinearGradientMode.Vertical)
            g.FillRectangle(lgBrush, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)

            pen = New Pen(CostantiColori.VERDE_SCURO)
            r = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
            g.DrawRectangle(pen, r)
            lgBrush.Dispose()
            pen.Dispose()
        End If

    End Sub

End Class
