' Paints toolbars, menus and their items with flat fills, outlines and vertical gradients instead
' of the professional renderer's default look. Each override handles one paint hook and many call
' the base first, so the custom shapes are drawn over the stock rendering. Item state is checked
' in a fixed order: selected, then pressed, then checked or button-pressed. Each later state
' paints over the earlier ones, so the last state that applies decides the look. Colors come from
' the shared CostantiColori properties. The split-button and menu-item hooks cast the item to one
' concrete type.
Imports System.Drawing.Drawing2D

''' <summary>
''' Has no members of its own and only groups the nested renderer.
''' </summary>
Public Class clRenderer

    ''' <summary>
    ''' Derives from ToolStripProfessionalRenderer, so any hook not overridden here keeps the base
    ''' appearance.
    ''' </summary>
    Public Class MyRendererToolbarPiatta
        Inherits ToolStripProfessionalRenderer

        ''' <summary>
        ''' Like the panel, label, status-label and content-panel hooks below, this only calls the
        ''' base and draws nothing extra.
        ''' </summary>
        Protected Overrides Sub OnRenderArrow(e As System.Windows.Forms.ToolStripArrowRenderEventArgs)
            MyBase.OnRenderArrow(e)
        End Sub

        Protected Overrides Sub OnRenderToolStripPanelBackground(e As System.Windows.Forms.ToolStripPanelRenderEventArgs)
            MyBase.OnRenderToolStripPanelBackground(e)
        End Sub

        Protected Overrides Sub OnRenderItemText(e As System.Windows.Forms.ToolStripItemTextRenderEventArgs)
            ' Set before the base call so the base draws the text in black, whatever the item's
            ' own ForeColor is.
            e.TextColor = Color.Black
            MyBase.OnRenderItemText(e)
        End Sub

        Protected Overrides Sub OnRenderSeparator(e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs)
            ' Any exception while drawing is swallowed and the next statement runs, so a failed
            ' separator draws nothing and does not raise an error.
            On Error Resume Next
            ' A vertical separator is a line at x = 0 down to the item's height. A horizontal one
            ' is a line at y = 2 across to the item's width, starting at the strip's display left.
            If e.Vertical Then
                e.Graphics.DrawLine(Pens.Silver, 0, e.ToolStrip.DisplayRectangle.Top, 0, e.Item.Bounds.Height)
            Else
                e.Graphics.DrawLine(Pens.Silver, e.ToolStrip.DisplayRectangle.Left, 2, e.Item.Bounds.Width, 2)
            End If
        End Sub

        Protected Overrides Sub OnRenderLabelBackground(e As System.Windows.Forms.ToolStripItemRenderEventArgs)
            MyBase.OnRenderLabelBackground(e)
        End Sub

        Protected Overrides Sub OnRenderToolStripStatusLabelBackground(e As System.Windows.Forms.ToolStripItemRenderEventArgs)
            MyBase.OnRenderToolStripStatusLabelBackground(e)
        End Sub

        Protected Overrides Sub OnRenderToolStripBorder(e As System.Windows.Forms.ToolStripRenderEventArgs)
            On Error Resume Next
            ' Strips docked with Fill get no border. All others get a one-pixel solid border of
            ' RGB (192,199,206) around the affected bounds.
            If e.ToolStrip.Dock = DockStyle.Fill Then Exit Sub
            ControlPaint.DrawBorder(e.Graphics, e.AffectedBounds, Color.FromArgb(192, 199, 206), ButtonBorderStyle.Solid)
        End Sub

        Protected Overrides Sub OnRenderToolStripContentPanelBackground(e As System.Windows.Forms.ToolStripContentPanelRenderEventArgs)
            MyBase.OnRenderToolStripContentPanelBackground(e)
        End Sub

        Protected Overrides Sub OnRenderButtonBackground(e As System.Windows.Forms.ToolStripItemRenderEventArgs)
            ' Coordinates start at 0,0 and span the item's Bounds size, so every shape covers the
            ' item's own area. A selected item gets a VERDE_CHIARO fill. A pressed or checked item
            ' is then refilled with VERDE_SCURO.
            MyBase.OnRenderButtonBackground(e)
            Dim g As Graphics
            Dim re As Rectangle
            Dim br As SolidBrush
            Dim pe As Pen
            g = e.Graphics
            If e.Item.Selected Then
                br = New SolidBrush(CostantiColori.VERDE_CHIARO)
                g.FillRectangle(br, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                br.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                ' DrawRectangle with a one-pixel pen covers width+1 by height+1 pixels, hence the
                ' -1. For a 24x22 item the outline runs from 0..23 by 0..21 and stays inside the
                ' item.
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)
                pe.Dispose()
            End If
            If e.Item.Pressed Then
                re = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                br = New SolidBrush(CostantiColori.VERDE_SCURO)
                g.FillRectangle(br, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                br.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)
                pe.Dispose()
            End If

            ' Only ToolStripButton and ToolStripMenuItem carry a Checked state here. Other item
            ' types skip these two blocks.
            If TypeOf e.Item Is ToolStripButton Then
                Dim tsp As ToolStripButton
                tsp = CType(e.Item, ToolStripButton)
                If tsp.Checked Then
                    re = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                    br = New SolidBrush(CostantiColori.VERDE_SCURO)
                    g.FillRectangle(br, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                    br.Dispose()

                    pe = New Pen(CostantiColori.VERDE_SCURO)
                    re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                    g.DrawRectangle(pe, re)
                    pe.Dispose()
                End If
            End If
            If TypeOf e.Item Is ToolStripMenuItem Then
                Dim tsp As ToolStripMenuItem
                tsp = CType(e.Item, ToolStripMenuItem)
                If tsp.Checked Then
                    re = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                    br = New SolidBrush(CostantiColori.VERDE_SCURO)
                    g.FillRectangle(br, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                    br.Dispose()

                    pe = New Pen(CostantiColori.VERDE_SCURO)
                    re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                    g.DrawRectangle(pe, re)
                    pe.Dispose()
                End If
            End If
        End Sub

        Protected Overrides Sub OnRenderToolStripBackground(e As System.Windows.Forms.ToolStripRenderEventArgs)
            MyBase.OnRenderToolStripBackground(e)
            Dim g As Graphics
            Dim br As LinearGradientBrush
            g = e.Graphics
            ' Start and end colors are both e.BackColor, so the gradient gives a uniform fill. It
            ' covers whatever the base call painted in the affected bounds.
            br = New LinearGradientBrush(e.AffectedBounds, e.BackColor, e.BackColor, LinearGradientMode.Vertical)
            g.FillRectangle(br, e.AffectedBounds)
            br.Dispose()
        End Sub

        Protected Overrides Sub OnRenderDropDownButtonBackground(e As System.Windows.Forms.ToolStripItemRenderEventArgs)
            MyBase.OnRenderDropDownButtonBackground(e)
            Dim g As Graphics
            Dim re As Rectangle
            Dim br As SolidBrush = Nothing
            Dim pe As Pen
            Dim g2 As LinearGradientBrush
            g = e.Graphics
            ' A selected drop-down button gets a flat VERDE_CHIARO fill. If it is also pressed,
            ' that fill is replaced by the gradient below.
            If e.Item.Selected Then
                br = New SolidBrush(CostantiColori.VERDE_CHIARO)
                g.FillRectangle(br, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                br.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)
                pe.Dispose()
            End If
            If e.Item.Pressed Then
                re = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                ' The vertical gradient runs from VERDE_SCURO at the top to white at the bottom.
                g2 = New LinearGradientBrush(re, CostantiColori.VERDE_SCURO, Color.White, LinearGradientMode.Vertical)
                g.FillRectangle(g2, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                g2.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)
                pe.Dispose()
            End If
        End Sub

        Protected Overrides Sub OnRenderSplitButtonBackground(e As System.Windows.Forms.ToolStripItemRenderEventArgs)
            MyBase.OnRenderSplitButtonBackground(e)
            Dim g As Graphics
            Dim re As Rectangle
            Dim br As SolidBrush = Nothing
            Dim pe As Pen
            Dim g2 As LinearGradientBrush
            Dim tssb As ToolStripSplitButton

            g = e.Graphics

            ' The item is split into a main part of width-11 and a 10-pixel drop part at x =
            ' width-11. For a 40-pixel item the main part spans 0..29 and the drop part starts at
            ' x = 29, so their outlines share the column x = 29.
            If e.Item.Selected Then
                br = New SolidBrush(CostantiColori.VERDE_CHIARO)
                g.FillRectangle(br, 0, 0, e.Item.Bounds.Width - 11, e.Item.Bounds.Height - 1)
                br.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 11, e.Item.Bounds.Height - 1)
                ' The same pen is kept for the drop part's outline and disposed only after the
                ' second DrawRectangle.
                g.DrawRectangle(pe, re)

                Dim x As Single
                x = e.Item.Bounds.Width - 11
                br = New SolidBrush(CostantiColori.VERDE_CHIARO)
                ' The drop part has a fixed height of 21, independent of the item's height.
                g.FillRectangle(br, x, 0, 10, 21)
                br.Dispose()
                re = New Rectangle(CInt(x), 0, 10, 21)

                g.DrawRectangle(pe, re)
                pe.Dispose()
                Dim i As Icon
                i = My.Resources.freccettina
                ' The arrow icon is placed 3 pixels left of the drop part and 3 pixels down. For a
                ' 40-pixel item that is (26,3).
                g.DrawIcon(i, CInt(x - 3), 3)

            End If
            ' Pressed repaints both parts with the top-to-bottom VERDE_SCURO-to-white gradient and
            ' redraws the arrow icon over them.
            If e.Item.Pressed Then
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 11, e.Item.Bounds.Height - 1)
                g2 = New LinearGradientBrush(re, CostantiColori.VERDE_SCURO, Color.White, LinearGradientMode.Vertical)
                g.FillRectangle(g2, 0, 0, e.Item.Bounds.Width - 11, e.Item.Bounds.Height - 1)
                g2.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 11, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)

                Dim x As Single
                x = e.Item.Bounds.Width - 11
                re = New Rectangle(CInt(x), 0, 10, 21)
                g2 = New LinearGradientBrush(re, CostantiColori.VERDE_SCURO, Color.White, LinearGradientMode.Vertical)
                g.FillRectangle(g2, x, 0, 10, 21)
                g2.Dispose()

                re = New Rectangle(CInt(x), 0, 10, 21)

                g.DrawRectangle(pe, re)
                pe.Dispose()
                Dim i As Icon
                i = My.Resources.freccettina
                g.DrawIcon(i, CInt(x - 3), 3)
            End If
            ' Assumes the item is a ToolStripSplitButton. CType throws InvalidCastException for
            ' any other item type.
            tssb = CType(e.Item, ToolStripSplitButton)
            ' When only the main button half is pressed, the gradient is reversed (white at top)
            ' and painted over the main part alone, leaving the drop part as it was.
            If tssb.ButtonPressed Then
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 11, e.Item.Bounds.Height - 1)
                g2 = New LinearGradientBrush(re, Color.White, CostantiColori.VERDE_SCURO, LinearGradientMode.Vertical)
                g.FillRectangle(g2, 0, 0, e.Item.Bounds.Width - 11, e.Item.Bounds.Height - 1)
                g2.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 11, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)
                pe.Dispose()
            End If
        End Sub

        Protected Overrides Sub OnRenderMenuItemBackground(e As System.Windows.Forms.ToolStripItemRenderEventArgs)
            MyBase.OnRenderMenuItemBackground(e)

            Dim g As Graphics
            Dim re As Rectangle
            Dim br As SolidBrush
            Dim pe As Pen
            g = e.Graphics
            ' A selected menu item gets a flat fill with an outline.
            If e.Item.Selected Then
                br = New SolidBrush(CostantiColori.VERDE_CHIARO)
                g.FillRectangle(br, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                br.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)
                pe.Dispose()
            End If

            ' A pressed item gets a gradient running from VERDE_SCURO at the top down to white.
            If e.Item.Pressed Then
                re = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)

                Dim g2 As LinearGradientBrush
                g2 = New LinearGradientBrush(re, CostantiColori.VERDE_SCURO, Color.White, LinearGradientMode.Vertical)
                g.FillRectangle(g2, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                g2.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)
                pe.Dispose()
            End If
            Dim tsp As ToolStripMenuItem
            ' Assumes the item is a ToolStripMenuItem. CType throws InvalidCastException for any
            ' other item type that reaches this hook.
            tsp = CType(e.Item, ToolStripMenuItem)
            ' A checked item gets the reversed gradient (white at top), painted last, so it
            ' overrides the selected and pressed fills.
            If tsp.Checked Then
                re = New Rectangle(0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                Dim g2 As LinearGradientBrush
                g2 = New LinearGradientBrush(re, Color.White, CostantiColori.VERDE_SCURO, LinearGradientMode.Vertical)
                g.FillRectangle(g2, 0, 0, e.Item.Bounds.Width, e.Item.Bounds.Height)
                g2.Dispose()

                pe = New Pen(CostantiColori.VERDE_SCURO)
                re = New Rectangle(0, 0, e.Item.Bounds.Width - 1, e.Item.Bounds.Height - 1)
                g.DrawRectangle(pe, re)
                pe.Dispose()
            End If

        End Sub

    End Class
End Class
