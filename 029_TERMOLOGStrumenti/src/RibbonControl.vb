' Styles DotNetBar controls and builds ribbon buttons for the rest of the program, using only
' Shared members, so nothing is instantiated. ImpostaColori and ImpostaColori2 rewrite the Office
' 2007 color table held by the global renderer. Their effect is therefore process-wide shared
' state, and whichever runs last decides each property both of them set. The init, fix-up and
' tooltip routines each restyle a single control passed in by the caller. Every method except
' getPanelRecentPadding starts with On Error Resume Next, so a statement that throws is skipped
' and the rest of the method still runs.
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti.RibbonControl
''' <summary>
''' All members are Shared and the class declares no fields. Apart from the renderer's color table,
''' the methods keep no state between calls, and callers reach them as RibbonControl.method without
''' creating an instance.
''' </summary>
Public Class RibbonControl

    ''' <summary>
    ''' Has the same parameter list as EventHandler, so AddressOf d.Invoke can be attached to a
    ''' ButtonItem Click event. A click then calls whatever method the caller wrapped in the
    ''' delegate, with the clicked button as sender and the event arguments passed through
    ''' unchanged.
    ''' </summary>
    Public Delegate Sub funzione(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Builds one button whose name is "vis" followed by numero and whose Tag holds numero; for
    ''' example, numero 7 gives name vis7 and Tag 7. The handler receives the button as sender, so
    ''' one delegate shared by many buttons can tell them apart by reading its Tag. The button is
    ''' returned unattached; the caller adds it to a bar or container.
    ''' </summary>
    Public Shared Function getButtonItem(testo As String, numero As Integer, d As funzione) As ButtonItem
        ' Any statement that throws is skipped and execution continues with the next one. If
        ' wiring the handler or setting the Tag fails, the method still reaches Return and hands
        ' back the button.
        On Error Resume Next

        ' The DotNetBar ButtonItem constructor takes the item name first and the displayed text
        ' second. Because the name is built from numero, buttons made with different numbers get
        ' different names.
        Dim b As New ButtonItem(String.Format("vis{0}", numero.ToString), testo)

        ' Invoke has the Click handler signature, so the event calls the caller's delegate
        ' directly. Each call to this method adds exactly one handler to the new button, and
        ' nothing here ever removes it.
        AddHandler b.Click, AddressOf d.Invoke
        ' The Tag carries the same number as the name suffix, boxed as an Integer. A handler can
        ' therefore read it back with CInt on the sender's Tag rather than parsing the name
        ' string.
        b.Tag = numero

        Return b

    End Function

    ''' <summary>
    ''' Makes one button per caption, numbered consecutively from numero in array order. For
    ''' example, testo {"A", "B", "C"} with numero 10 gives buttons vis10, vis11 and vis12 with Tags
    ''' 10, 11 and 12, all sharing the delegate d. An empty array yields an empty list. The returned
    ''' list is new on each call and keeps the order of testo.
    ''' </summary>
    Public Shared Function getButtonItems(testo As String(), numero As Integer, d As funzione) As List(Of ButtonItem)
        On Error Resume Next

        Dim a As New List(Of ButtonItem)
        ' i is not assigned before the loop, so it starts at the VB default of 0 and the first
        ' caption gets numero itself. It counts the captions already turned into buttons and is
        ' incremented only after each button is added to the list.
        Dim i As Integer
        For Each t In testo
            ' Uses the same naming scheme as getButtonItem, with the offset i added so names stay
            ' distinct within one call. Two calls whose ranges overlap, such as numero 10 with
            ' three captions and numero 12 with any captions, produce buttons with the same names
            ' and Tags.
            Dim b As New ButtonItem(String.Format("vis{0}", (numero + i).ToString), t)
            b.Tag = numero + i
            ' Each button gets its own subscription to the same delegate, so a click calls d once,
            ' with that particular button as sender.
            AddHandler b.Click, AddressOf d.Invoke
            a.Add(b)
            i += 1
        Next

        Return a

    End Function

    ''' <summary>
    ''' Rewrites the renderer's shared Office 2007 color table in place, section by section, and
    ''' then styles the optional tab control. The table is global, so its changes reach the controls
    ''' drawn through that renderer rather than any single form. Calling ImpostaColori2 afterwards
    ''' overwrites most of these values, and the reverse order does the same. superTabControl1 may
    ''' be Nothing; only the last block uses it.
    ''' </summary>
    Public Shared Sub ImpostaColori(superTabControl1 As DevComponents.DotNetBar.SuperTabControl)

        ' With this active, a failing assignment, such as one that indexes past the end of
        ' ButtonItemColors or RibbonTabItemColors, is skipped and the remaining colors are still
        ' applied. The method can therefore finish with only part of the table changed and no
        ' error reported to the caller.
        On Error Resume Next

        ' The cast needs the global renderer to be an Office2007Renderer. If it is another
        ' renderer type, the cast throws and ds stays Nothing, so none of the color-table changes
        ' below can take effect.
        Dim ds As DevComponents.DotNetBar.Rendering.Office2007ColorTable = DirectCast(DevComponents.DotNetBar.Rendering.GlobalManager.Renderer, DevComponents.DotNetBar.Rendering.Office2007Renderer).ColorTable

        ' Walks every application-button color scheme the table holds, from index 0 to Count - 1,
        ' so each one gets the same silver default look and GRIGIO_SCURO hover and pressed look.
        ' The bound comes from the table itself, so an empty collection simply skips the loop.
        For i As Integer = 0 To ds.ApplicationButtonColors.Count - 1
            ' The two-argument LinearGradientColorTable with equal start and end colors gives a
            ' flat fill. The one-argument form, used for BottomBackground on the next line, is
            ' given only a start color.
            ds.ApplicationButtonColors(i).[Default].Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
            ds.ApplicationButtonColors(i).[Default].BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
            ds.ApplicationButtonColors(i).[Default].BottomBackgroundHighlight = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
            ds.ApplicationButtonColors(i).[Default].InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
            ds.ApplicationButtonColors(i).[Default].OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
            ' Text stays black in the default, hover and pressed states, so only the background
            ' and border shades change as the mouse moves over or presses the button.
            ds.ApplicationButtonColors(i).[Default].Text = Color.Black
            ds.ApplicationButtonColors(i).MouseOver.Text = Color.Black
            ' Hover parts mix the two constructor forms: Background, BottomBackgroundHighlight and
            ' OuterBorder pass GRIGIO_SCURO once, while BottomBackground and InnerBorder pass it
            ' twice. ImpostaColori2 differs here by using GRIGIO_230 for every hover part.
            ds.ApplicationButtonColors(i).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).MouseOver.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).MouseOver.BottomBackgroundHighlight = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.Text = Color.Black
            ds.ApplicationButtonColors(i).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.BottomBackgroundHighlight = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO)
        Next


        ' Only the expand-arrow color of the combo box is changed, in all four states listed. Its
        ' other colors keep whatever the renderer already had.
        ds.ComboBox.[Default].ExpandText = CostantiColori.GRIGIO_SCURO
        ds.ComboBox.DefaultStandalone.ExpandText = CostantiColori.GRIGIO_SCURO
        ds.ComboBox.DroppedDown.ExpandText = CostantiColori.GRIGIO_SCURO
        ds.ComboBox.MouseOver.ExpandText = CostantiColori.GRIGIO_SCURO

        ' Color.FromArgb(200, 255, 255, 153) is a pale yellow with alpha 200 out of 255, about 78
        ' percent opaque. Start and End are set to the same value, so the gradient has no visible
        ' change across the tooltip.
        ds.SuperTooltip.BackgroundColors.Start = Color.FromArgb(200, 255, 255, 153)
        ds.SuperTooltip.BackgroundColors.End = Color.FromArgb(200, 255, 255, 153)

        ' The form caption gets white text on a flat NERO_CHIARO caption in both active and
        ' inactive states. The inactive caption text is the grey RGB 191,191,191 instead of white,
        ' so only the text color changes when the window loses focus.
        ds.Form.TextColor = System.Drawing.Color.White
        ds.Form.Active.CaptionTopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ds.Form.Active.CaptionBottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ds.Form.Active.CaptionText = Color.White
        ds.Form.Inactive.CaptionTopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ds.Form.Inactive.CaptionBottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ds.Form.Inactive.CaptionText = Color.FromArgb(191, 191, 191)

        ' The loop bound is taken from Active.BorderColors, and the same index is written into
        ' Inactive.BorderColors. It therefore relies on the inactive array being at least as long;
        ' each border line of both states becomes NERO_CHIARO.
        For i As Integer = 0 To ds.Form.Active.BorderColors.Length - 1
            ds.Form.Active.BorderColors(i) = CostantiColori.NERO_CHIARO
            ds.Form.Inactive.BorderColors(i) = CostantiColori.NERO_CHIARO
        Next

        ' The close button and the other caption buttons get the same hover and pressed colors. On
        ' hover they show a NERO_MOUSEOVER background with GRIGIO_CHIARISSIMO glyphs, and when
        ' pressed a GRIGIO_SCURO background. Their default state is not touched here.
        ds.SystemButtonClose.MouseOver.TopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.SystemButtonClose.MouseOver.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.SystemButtonClose.MouseOver.Foreground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO, CostantiColori.GRIGIO_CHIARISSIMO)
        ds.SystemButtonClose.Pressed.TopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.SystemButtonClose.Pressed.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)

        ds.SystemButton.MouseOver.TopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.SystemButton.MouseOver.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.SystemButton.MouseOver.Foreground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO, CostantiColori.GRIGIO_CHIARISSIMO)
        ds.SystemButton.Pressed.TopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.SystemButton.Pressed.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ' The ribbon body, its tab area and the glass tab background are painted flat NERO_CHIARO
        ' inside a silver outer border. This is the same dark color as the form caption above.
        ds.RibbonControl.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
        ds.RibbonControl.PanelTopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ds.RibbonControl.PanelBottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ds.RibbonControl.TabsBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ds.RibbonControl.TabsGlassBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ' Only entry 0 of RibbonTabItemColors is adjusted; any further tab schemes keep their
        ' existing colors. Unselected tabs get grey 191,191,191 text, the selected tab gets dark
        ' grey 51,51,51 text, and hovering a selected tab switches it to flat VERDE_SCURO with
        ' black text.
        ds.RibbonTabItemColors(0).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230)
        ds.RibbonTabItemColors(0).MouseOver.Text = Color.Black
        ds.RibbonTabItemColors(0).Selected.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_CHIARO)
        ds.RibbonTabItemColors(0).Selected.Text = Color.FromArgb(51, 51, 51)
        ds.RibbonTabItemColors(0).[Default].Text = Color.FromArgb(191, 191, 191)
        ds.RibbonTabItemColors(0).SelectedMouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.RibbonTabItemColors(0).SelectedMouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.RibbonTabItemColors(0).SelectedMouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.RibbonTabItemColors(0).SelectedMouseOver.Text = Color.Black
        ' Six button color schemes, entries 0 to 5, are set one by one from here on, so the table
        ' must hold at least six. Each scheme sets Checked, MouseOver, Pressed and Expanded with
        ' Background, InnerBorder and OuterBorder together. All except entry 1 also set the
        ' Default fill and borders.
        ds.ButtonItemColors(0).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ' Scheme 0 hovers with a two-color gradient from GRIGIO_230 to VERDE_CHIARO and green
        ' borders. Its default fill and borders are fully transparent, its checked and pressed
        ' states are flat GRIGIO_230, and expanded is VERDE_CHIARISSIMO.
        ds.ButtonItemColors(0).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(0).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(0).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(0).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARISSIMO, CostantiColori.VERDE_CHIARISSIMO)
        ds.ButtonItemColors(0).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARISSIMO, CostantiColori.VERDE_CHIARISSIMO)
        ds.ButtonItemColors(0).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARISSIMO, CostantiColori.VERDE_CHIARISSIMO)
        ds.ButtonItemColors(0).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(0).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(0).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(0).Default.Text = Color.Black
        ds.ButtonItemColors(0).MouseOver.Text = Color.Black
        ds.ButtonItemColors(0).Pressed.Text = Color.Black
        ' Scheme 1 is all green: checked, pressed and expanded are flat VERDE_SCURO, and hover
        ' runs from VERDE_SCURO to VERDE_CHIARO. It sets no Default fill or border, so those keep
        ' the renderer's values, and only its text colors are forced to black.
        ds.ButtonItemColors(1).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(1).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(1).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(1).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Default.Text = Color.Black
        ds.ButtonItemColors(1).MouseOver.Text = Color.Black
        ds.ButtonItemColors(1).Pressed.Text = Color.Black
        ' Scheme 2 uses grey shades over a transparent default. On hover the fill is
        ' NERO_MOUSEOVER and the text switches to GRIGIO_CHIARISSIMO, while default and pressed
        ' text stay black.
        ds.ButtonItemColors(2).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.ButtonItemColors(2).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.ButtonItemColors(2).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.ButtonItemColors(2).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(2).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(2).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(2).Default.Text = Color.Black
        ds.ButtonItemColors(2).MouseOver.Text = CostantiColori.GRIGIO_CHIARISSIMO
        ds.ButtonItemColors(2).Pressed.Text = Color.Black
        ' Scheme 3 is the only one with white text in every state set here. Its default fill and
        ' borders are BLU_SCURO, and checked, hover, pressed and expanded are all flat BLU_CHIARO.
        ds.ButtonItemColors(3).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_SCURO, CostantiColori.BLU_SCURO)
        ds.ButtonItemColors(3).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_SCURO, CostantiColori.BLU_SCURO)
        ds.ButtonItemColors(3).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_SCURO, CostantiColori.BLU_SCURO)
        ds.ButtonItemColors(3).Default.Text = Color.White
        ds.ButtonItemColors(3).MouseOver.Text = Color.White
        ds.ButtonItemColors(3).Pressed.Text = Color.White
        ' Scheme 4 keeps a GRIGIO_SCURO outer border in the default, checked, hover and expanded
        ' states, but Pressed.OuterBorder is GRIGIO_230 like its fill. It is also the only scheme
        ' that sets Expanded.Text.
        ds.ButtonItemColors(4).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(4).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(4).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_MEDIO, CostantiColori.GRIGIO_MEDIO)
        ds.ButtonItemColors(4).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_MEDIO, CostantiColori.GRIGIO_MEDIO)
        ds.ButtonItemColors(4).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(4).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO, CostantiColori.GRIGIO_CHIARISSIMO)
        ds.ButtonItemColors(4).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO, CostantiColori.GRIGIO_CHIARISSIMO)
        ds.ButtonItemColors(4).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(4).Default.Text = Color.Black
        ds.ButtonItemColors(4).MouseOver.Text = Color.Black
        ds.ButtonItemColors(4).Pressed.Text = Color.Black
        ds.ButtonItemColors(4).Expanded.Text = Color.Black
        ' Scheme 5 repeats scheme 1's green checked, hover, pressed and expanded colors. It adds a
        ' white default fill and white borders, built with the one-argument constructor.
        ds.ButtonItemColors(5).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(5).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(5).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(5).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.White)
        ds.ButtonItemColors(5).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.White)
        ds.ButtonItemColors(5).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.White)
        ds.ButtonItemColors(5).Default.Text = Color.Black
        ds.ButtonItemColors(5).MouseOver.Text = Color.Black
        ds.ButtonItemColors(5).Pressed.Text = Color.Black

        ' Tree selection colors: hot-tracked nodes are WhiteSmoke with black text. Full-row and
        ' highlighted-cell selections are VERDE_CHIARO with black text. Their Inactive variants
        ' get GRIGIO_CHIARISSIMO, and their text color is not set here.
        ds.AdvTree.Selection.NodeHotTracking.Fill = New DevComponents.WinForms.Drawing.SolidFill(System.Drawing.Color.WhiteSmoke)
        ds.AdvTree.Selection.NodeHotTracking.TextColor = System.Drawing.Color.Black
        ds.AdvTree.Selection.FullRowSelect.Fill = New DevComponents.WinForms.Drawing.SolidFill(CostantiColori.VERDE_CHIARO)
        ds.AdvTree.Selection.FullRowSelectInactive.Fill = New DevComponents.WinForms.Drawing.SolidFill(CostantiColori.GRIGIO_CHIARISSIMO)
        ds.AdvTree.Selection.FullRowSelect.TextColor = System.Drawing.Color.Black
        ds.AdvTree.Selection.HighlightCells.Fill = New DevComponents.WinForms.Drawing.SolidFill(CostantiColori.VERDE_CHIARO)
        ds.AdvTree.Selection.HighlightCellsInactive.Fill = New DevComponents.WinForms.Drawing.SolidFill(CostantiColori.GRIGIO_CHIARISSIMO)
        ds.AdvTree.Selection.HighlightCells.TextColor = System.Drawing.Color.Black


        ' ScrollBar and AppScrollBar receive identical track-sign backgrounds: GRIGIO_MEDIO at
        ' rest and GRIGIO_SCURO on hover and press. Nothing else on either scroll bar is changed.
        ds.ScrollBar.[Default].TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_MEDIO, CostantiColori.GRIGIO_MEDIO)
        ds.ScrollBar.MouseOver.TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ScrollBar.Pressed.TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.AppScrollBar.[Default].TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_MEDIO, CostantiColori.GRIGIO_MEDIO)
        ds.AppScrollBar.MouseOver.TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.AppScrollBar.Pressed.TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ' List views select in the same VERDE_CHIARO used for tree selection, with black text.
        ' They draw white column headers with black text and silver separators.
        ds.ListViewEx.SelectionBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ListViewEx.SelectionBorder = CostantiColori.VERDE_CHIARO
        ds.ListViewEx.SelectionForeColor = System.Drawing.Color.Black
        ds.ListViewEx.ColumnBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.White)
        ds.ListViewEx.ColumnForeColor = System.Drawing.Color.Black
        ds.ListViewEx.ColumnSeparator = System.Drawing.Color.Silver

        ' Only the hover state of check boxes gets the green inner fill and border, with a silver
        ' outer check border. Text is black in the default and hover states.
        ds.CheckBoxItem.MouseOver.CheckInnerBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.CheckBoxItem.MouseOver.CheckInnerBorder = CostantiColori.VERDE_CHIARO
        ds.CheckBoxItem.MouseOver.CheckBorder = System.Drawing.Color.Silver
        ds.CheckBoxItem.Default.Text = Color.Black
        ds.CheckBoxItem.MouseOver.Text = Color.Black
        ' The warning box background and both of its warning gradient colors are
        ' VERDE_CHIARISSIMO, so it shows as one flat color.
        ds.WarningBox.BackColor = CostantiColori.VERDE_CHIARISSIMO
        ds.WarningBox.WarningBackColor1 = CostantiColori.VERDE_CHIARISSIMO
        ds.WarningBox.WarningBackColor2 = CostantiColori.VERDE_CHIARISSIMO

        ' Progress bars draw a VERDE_CHIARO chunk on a white background inside silver inner and
        ' outer borders. initCircularProgress uses the same VERDE_CHIARO for its ring, so linear
        ' and circular progress indicators share one color.
        ds.ProgressBarItem.BackgroundColors = New DevComponents.DotNetBar.GradientColorTable(Color.White)
        ds.ProgressBarItem.Chunk = New DevComponents.DotNetBar.GradientColorTable(CostantiColori.VERDE_CHIARO)

        ds.ProgressBarItem.InnerBorder = Color.Silver
        ds.ProgressBarItem.OuterBorder = Color.Silver


        If superTabControl1 IsNot Nothing Then
            superTabControl1.BackColor = CostantiColori.VERDE_SCURO
            superTabControl1.TabStripColor.Background = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
            superTabControl1.TabStripColor.Background.GradientAngle = 0

        End If


        ' Replaces the whole tooltip gradient table set near the start of the method, so the
        ' semi-transparent yellow Start and End values no longer apply. The new table is built
        ' from white, and the text is then set to black.
        ds.SuperTooltip.BackgroundColors = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.White)

        ds.SuperTooltip.TextColor = Color.Black

    End Sub
    ''' <summary>
    ''' Applies the same sequence of color-table changes as ImpostaColori, with the same
    ''' shared-state effect. The dark base is NERO_INTERFACCIA instead of NERO_CHIARO, form text is
    ''' black, both caption states use grey 191,191,191 text, and the application button hover is
    ''' GRIGIO_230. From the button schemes onward every value matches ImpostaColori, so a change to
    ''' a shared color must be made in both routines for them to stay alike.
    ''' </summary>
    Public Shared Sub ImpostaColori2(superTabControl1 As DevComponents.DotNetBar.SuperTabControl)

        ' As in ImpostaColori, a failing statement is skipped, so a short ButtonItemColors or
        ' RibbonTabItemColors array still leaves every other assignment in effect.
        On Error Resume Next

        ' Performs the same cast on the same global table as ImpostaColori. Calling the two
        ' routines one after the other leaves the second one's colors wherever they differ.
        Dim ds As DevComponents.DotNetBar.Rendering.Office2007ColorTable = DirectCast(DevComponents.DotNetBar.Rendering.GlobalManager.Renderer, DevComponents.DotNetBar.Rendering.Office2007Renderer).ColorTable

        ' Here every part of the application button stays on the light GRIGIO_230 shade on hover,
        ' and all pressed parts use the two-argument flat form. In ImpostaColori, hover is
        ' GRIGIO_SCURO and some parts use the one-argument form.
        For i As Integer = 0 To ds.ApplicationButtonColors.Count - 1
            ds.ApplicationButtonColors(i).[Default].Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
            ' The bottom of the default application button uses NERO_INTERFACCIA, the dark base of
            ' this routine, where ImpostaColori uses NERO_CHIARO.
            ds.ApplicationButtonColors(i).[Default].BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA)
            ds.ApplicationButtonColors(i).[Default].BottomBackgroundHighlight = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
            ds.ApplicationButtonColors(i).[Default].InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
            ds.ApplicationButtonColors(i).[Default].OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
            ds.ApplicationButtonColors(i).[Default].Text = Color.Black
            ds.ApplicationButtonColors(i).MouseOver.Text = Color.Black
            ds.ApplicationButtonColors(i).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
            ds.ApplicationButtonColors(i).MouseOver.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
            ds.ApplicationButtonColors(i).MouseOver.BottomBackgroundHighlight = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
            ds.ApplicationButtonColors(i).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
            ds.ApplicationButtonColors(i).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
            ds.ApplicationButtonColors(i).Pressed.Text = Color.Black
            ds.ApplicationButtonColors(i).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.BottomBackgroundHighlight = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
            ds.ApplicationButtonColors(i).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        Next


        ds.ComboBox.[Default].ExpandText = CostantiColori.GRIGIO_SCURO
        ds.ComboBox.DefaultStandalone.ExpandText = CostantiColori.GRIGIO_SCURO
        ds.ComboBox.DroppedDown.ExpandText = CostantiColori.GRIGIO_SCURO
        ds.ComboBox.MouseOver.ExpandText = CostantiColori.GRIGIO_SCURO

        ' These yellow tooltip values match ImpostaColori and are likewise replaced by the white
        ' table assigned at the end of this method.
        ds.SuperTooltip.BackgroundColors.Start = Color.FromArgb(200, 255, 255, 153)
        ds.SuperTooltip.BackgroundColors.End = Color.FromArgb(200, 255, 255, 153)
        ' Black form text replaces ImpostaColori's white. Both the active and inactive captions
        ' use grey 191,191,191, so, unlike ImpostaColori, caption text does not change color with
        ' focus.
        ds.Form.TextColor = System.Drawing.Color.Black
        ds.Form.Active.CaptionTopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ds.Form.Active.CaptionBottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ds.Form.Active.CaptionText = Color.FromArgb(191, 191, 191)

        ds.Form.Inactive.CaptionTopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ds.Form.Inactive.CaptionBottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ds.Form.Inactive.CaptionText = Color.FromArgb(191, 191, 191)


        ' Has the same length rule as the border loop in ImpostaColori: the bound comes from
        ' Active and the same index is written into Inactive. Every border line becomes
        ' NERO_INTERFACCIA.
        For i As Integer = 0 To ds.Form.Active.BorderColors.Length - 1
            ds.Form.Active.BorderColors(i) = CostantiColori.NERO_INTERFACCIA
            ds.Form.Inactive.BorderColors(i) = CostantiColori.NERO_INTERFACCIA
        Next

        ' The close and other caption-button colors are the same as in ImpostaColori.
        ds.SystemButtonClose.MouseOver.TopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.SystemButtonClose.MouseOver.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.SystemButtonClose.MouseOver.Foreground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO, CostantiColori.GRIGIO_CHIARISSIMO)
        ds.SystemButtonClose.Pressed.TopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.SystemButtonClose.Pressed.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)

        ds.SystemButton.MouseOver.TopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.SystemButton.MouseOver.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.SystemButton.MouseOver.Foreground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO, CostantiColori.GRIGIO_CHIARISSIMO)
        ds.SystemButton.Pressed.TopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.SystemButton.Pressed.BottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ' Ribbon panel and tab backgrounds switch to flat NERO_INTERFACCIA, built with the
        ' two-argument form. The silver outer border is the same as in ImpostaColori.
        ds.RibbonControl.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.Silver, System.Drawing.Color.Silver)
        ds.RibbonControl.PanelTopBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ds.RibbonControl.PanelBottomBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ds.RibbonControl.TabsBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ds.RibbonControl.TabsGlassBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ' Ribbon tab entry 0 matches ImpostaColori except that the selected tab's outer border is
        ' NERO_INTERFACCIA.
        ds.RibbonTabItemColors(0).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.RibbonTabItemColors(0).MouseOver.Text = Color.Black

        ds.RibbonTabItemColors(0).Selected.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_INTERFACCIA, CostantiColori.NERO_INTERFACCIA)
        ds.RibbonTabItemColors(0).Selected.Text = Color.FromArgb(51, 51, 51)
        ds.RibbonTabItemColors(0).[Default].Text = Color.FromArgb(191, 191, 191)
        ds.RibbonTabItemColors(0).SelectedMouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.RibbonTabItemColors(0).SelectedMouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.RibbonTabItemColors(0).SelectedMouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.RibbonTabItemColors(0).SelectedMouseOver.Text = Color.Black
        ' The six button schemes from here through the progress bar settings repeat ImpostaColori
        ' value for value, so buttons, trees, lists and progress bars look the same after either
        ' routine.
        ds.ButtonItemColors(0).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(0).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(0).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(0).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(0).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARISSIMO, CostantiColori.VERDE_CHIARISSIMO)
        ds.ButtonItemColors(0).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARISSIMO, CostantiColori.VERDE_CHIARISSIMO)
        ds.ButtonItemColors(0).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARISSIMO, CostantiColori.VERDE_CHIARISSIMO)
        ds.ButtonItemColors(0).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(0).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(0).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(0).Default.Text = Color.Black
        ds.ButtonItemColors(0).MouseOver.Text = Color.Black
        ds.ButtonItemColors(0).Pressed.Text = Color.Black
        ds.ButtonItemColors(1).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(1).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(1).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(1).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(1).Default.Text = Color.Black
        ds.ButtonItemColors(1).MouseOver.Text = Color.Black
        ds.ButtonItemColors(1).Pressed.Text = Color.Black
        ds.ButtonItemColors(2).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.ButtonItemColors(2).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.ButtonItemColors(2).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.NERO_MOUSEOVER, CostantiColori.NERO_MOUSEOVER)
        ds.ButtonItemColors(2).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(2).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(2).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(2).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.Transparent, Color.Transparent)
        ds.ButtonItemColors(2).Default.Text = Color.Black
        ds.ButtonItemColors(2).MouseOver.Text = CostantiColori.GRIGIO_CHIARISSIMO
        ds.ButtonItemColors(2).Pressed.Text = Color.Black
        ds.ButtonItemColors(3).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_CHIARO, CostantiColori.BLU_CHIARO)
        ds.ButtonItemColors(3).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_SCURO, CostantiColori.BLU_SCURO)
        ds.ButtonItemColors(3).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_SCURO, CostantiColori.BLU_SCURO)
        ds.ButtonItemColors(3).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.BLU_SCURO, CostantiColori.BLU_SCURO)
        ds.ButtonItemColors(3).Default.Text = Color.White
        ds.ButtonItemColors(3).MouseOver.Text = Color.White
        ds.ButtonItemColors(3).Pressed.Text = Color.White
        ds.ButtonItemColors(4).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(4).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(4).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_230, CostantiColori.GRIGIO_230)
        ds.ButtonItemColors(4).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_MEDIO, CostantiColori.GRIGIO_MEDIO)
        ds.ButtonItemColors(4).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_MEDIO, CostantiColori.GRIGIO_MEDIO)
        ds.ButtonItemColors(4).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(4).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO, CostantiColori.GRIGIO_CHIARISSIMO)
        ds.ButtonItemColors(4).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO, CostantiColori.GRIGIO_CHIARISSIMO)
        ds.ButtonItemColors(4).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ButtonItemColors(4).Default.Text = Color.Black
        ds.ButtonItemColors(4).MouseOver.Text = Color.Black
        ds.ButtonItemColors(4).Pressed.Text = Color.Black
        ds.ButtonItemColors(4).Expanded.Text = Color.Black
        ds.ButtonItemColors(5).Checked.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Checked.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Checked.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).MouseOver.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(5).MouseOver.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(5).MouseOver.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ButtonItemColors(5).Pressed.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Pressed.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Pressed.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Expanded.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Expanded.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Expanded.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
        ds.ButtonItemColors(5).Default.Background = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.White)
        ds.ButtonItemColors(5).Default.InnerBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.White)
        ds.ButtonItemColors(5).Default.OuterBorder = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.White)
        ds.ButtonItemColors(5).Default.Text = Color.Black
        ds.ButtonItemColors(5).MouseOver.Text = Color.Black
        ds.ButtonItemColors(5).Pressed.Text = Color.Black

        ds.AdvTree.Selection.NodeHotTracking.Fill = New DevComponents.WinForms.Drawing.SolidFill(System.Drawing.Color.WhiteSmoke)
        ds.AdvTree.Selection.NodeHotTracking.TextColor = System.Drawing.Color.Black
        ds.AdvTree.Selection.FullRowSelect.Fill = New DevComponents.WinForms.Drawing.SolidFill(CostantiColori.VERDE_CHIARO)
        ds.AdvTree.Selection.FullRowSelectInactive.Fill = New DevComponents.WinForms.Drawing.SolidFill(CostantiColori.GRIGIO_CHIARISSIMO)
        ds.AdvTree.Selection.FullRowSelect.TextColor = System.Drawing.Color.Black
        ds.AdvTree.Selection.HighlightCells.Fill = New DevComponents.WinForms.Drawing.SolidFill(CostantiColori.VERDE_CHIARO)
        ds.AdvTree.Selection.HighlightCellsInactive.Fill = New DevComponents.WinForms.Drawing.SolidFill(CostantiColori.GRIGIO_CHIARISSIMO)
        ds.AdvTree.Selection.HighlightCells.TextColor = System.Drawing.Color.Black

        ds.ScrollBar.[Default].TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_MEDIO, CostantiColori.GRIGIO_MEDIO)
        ds.ScrollBar.MouseOver.TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ScrollBar.Pressed.TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.AppScrollBar.[Default].TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_MEDIO, CostantiColori.GRIGIO_MEDIO)
        ds.AppScrollBar.MouseOver.TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.AppScrollBar.Pressed.TrackSignBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.GRIGIO_SCURO, CostantiColori.GRIGIO_SCURO)
        ds.ListViewEx.SelectionBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.ListViewEx.SelectionBorder = CostantiColori.VERDE_CHIARO
        ds.ListViewEx.SelectionForeColor = System.Drawing.Color.Black
        ds.ListViewEx.ColumnBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(System.Drawing.Color.White)
        ds.ListViewEx.ColumnForeColor = System.Drawing.Color.Black
        ds.ListViewEx.ColumnSeparator = System.Drawing.Color.Silver

        ds.CheckBoxItem.MouseOver.CheckInnerBackground = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(CostantiColori.VERDE_CHIARO, CostantiColori.VERDE_CHIARO)
        ds.CheckBoxItem.MouseOver.CheckInnerBorder = CostantiColori.VERDE_CHIARO
        ds.CheckBoxItem.MouseOver.CheckBorder = System.Drawing.Color.Silver
        ds.CheckBoxItem.Default.Text = Color.Black
        ds.CheckBoxItem.MouseOver.Text = Color.Black
        ds.WarningBox.BackColor = CostantiColori.VERDE_CHIARISSIMO
        ds.WarningBox.WarningBackColor1 = CostantiColori.VERDE_CHIARISSIMO
        ds.WarningBox.WarningBackColor2 = CostantiColori.VERDE_CHIARISSIMO

        ds.ProgressBarItem.BackgroundColors = New DevComponents.DotNetBar.GradientColorTable(Color.White)
        ds.ProgressBarItem.Chunk = New DevComponents.DotNetBar.GradientColorTable(CostantiColori.VERDE_CHIARO)

        ds.ProgressBarItem.InnerBorder = Color.Silver
        ds.ProgressBarItem.OuterBorder = Color.Silver


        ' Uses the same optional tab-control handling as ImpostaColori, including setting
        ' GradientAngle only after the new gradient table has been assigned.
        If superTabControl1 IsNot Nothing Then
            superTabControl1.BackColor = CostantiColori.VERDE_SCURO
            superTabControl1.TabStripColor.Background = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable(CostantiColori.VERDE_SCURO, CostantiColori.VERDE_SCURO)
            superTabControl1.TabStripColor.Background.GradientAngle = 0

        End If


        ' As in ImpostaColori, this final assignment supersedes the yellow Start and End values
        ' set earlier in the method.
        ds.SuperTooltip.BackgroundColors = New DevComponents.DotNetBar.Rendering.LinearGradientColorTable(Color.White)

        ds.SuperTooltip.TextColor = Color.Black

    End Sub
    ''' <summary>
    ''' Gives a circular progress control a Metro donut look, with a VERDE_CHIARO ring and black
    ''' text. The parameter is ByRef, but the method only sets properties on the passed object and
    ''' never assigns a new control to it, so the caller's variable still refers to the same
    ''' control. A Nothing argument makes each property set fail and be skipped.
    ''' </summary>
    Public Shared Sub initCircularProgress(ByRef progress As DevComponents.DotNetBar.Controls.CircularProgress)
        On Error Resume Next

        progress.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        progress.ProgressBarType = DevComponents.DotNetBar.eCircularProgressType.Donut
        progress.ProgressColor = CostantiColori.VERDE_CHIARO
        progress.ProgressTextColor = Color.Black
    End Sub
    ''' <summary>
    ''' Restyles an ExpandablePanel with a light-grey title bar, a grey bottom border, arrow images
    ''' on the right, left-aligned title text and a white body, then sets its expanded state.
    ''' espandi picks the initial state, mini selects an 8-point title font and a 20-pixel title,
    ''' and modPad applies a 1-pixel padding. The title toggles the panel on click, without
    ''' animation.
    ''' </summary>
    Public Shared Sub initExpandable(controllo As DevComponents.DotNetBar.ExpandablePanel, Optional espandi As Boolean = True, Optional mini As Boolean = False, Optional modPad As Boolean = True)
        On Error Resume Next

        ' Layout is suspended while many properties change, so the panel lays itself out once at
        ' the end. On Error Resume Next lets execution continue past any failing line, so the
        ' matching ResumeLayout is still reached.
        controllo.SuspendLayout()
        ' IIf returns an Object, 8 when mini is True and 11 otherwise, which VB converts to the
        ' Single font size. The title font is regular weight in every case.
        controllo.TitleStyle.Font = New Font("Segoe UI", IIf(mini, 8, 11), FontStyle.Regular)
        controllo.TitleStyle.ForeColor.Color = System.Drawing.Color.FromArgb(51, 51, 51)
        controllo.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(239, 239, 239)
        controllo.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(239, 239, 239)

        controllo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        controllo.TitleStyle.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        controllo.TitleStyle.BorderColor.Color = System.Drawing.Color.FromArgb(191, 191, 191)



        controllo.TitleStyle.Alignment = System.Drawing.StringAlignment.Near

        controllo.TextMarkupEnabled = True
        controllo.ButtonImageCollapse = My.Resources.Resources.chiuso_16
        controllo.ButtonImageExpand = My.Resources.Resources.aperto_16
        controllo.ExpandButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro



        ' A title height of exactly 40 is kept, and any other value, such as 22 or 35, becomes 30.
        ' The mini test then overrides both outcomes: with mini True the height is 20 even if it
        ' was 40.
        If controllo.TitleHeight <> 40 Then
            controllo.TitleHeight = 30
        End If

        If mini Then
            controllo.TitleHeight = 20
        End If

        ' An AnimationTime of 0 makes expanding and collapsing immediate. ExpandOnTitleClick lets
        ' a click on the title toggle the panel as well as the arrow button.
        controllo.AnimationTime = 0
        controllo.ExpandOnTitleClick = True

        controllo.Style.BackColor1.Color = System.Drawing.Color.White
        controllo.Style.BackColor2.Color = System.Drawing.Color.White
        controllo.Style.Border = DevComponents.DotNetBar.eBorderType.None
        controllo.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ExpandGradientBackgrounds
        controllo.Style.ForeColor.ColorSchemePart = 54
        controllo.Style.Font = New Font("SEGOE UI", 10)
        controllo.HideControlsWhenCollapsed = True

        ' The expanded state is applied after the title height and styles are in place. The
        ' caller's espandi argument therefore decides the final state regardless of how the panel
        ' was configured before.
        controllo.Expanded = espandi
        ' Surrounding spaces are trimmed from the title text so the left-aligned title starts at
        ' its first visible character.
        controllo.TitleText = controllo.TitleText.Trim
        controllo.ExpandButtonAlignment = DevComponents.DotNetBar.eTitleButtonAlignment.Right
        ' When modPad is False, the panel's existing Padding is left as the caller or designer set
        ' it.
        If modPad Then
            controllo.Padding = New Padding(1)

        End If

        ' Sets the hand cursor over the title panel, the area that toggles the panel because
        ' ExpandOnTitleClick is on.
        controllo.TitlePanel.Cursor = Cursors.Hand
        controllo.ResumeLayout()

    End Sub

    ''' <summary>
    ''' A second ExpandablePanel style: a borderless near-white (245,245,245) title, title text in
    ''' VERDE_BRILLANTE_TITOLI_EXPANDABLE, and the arrow button on the left instead of the right.
    ''' espandi and modPad mean the same as in initExpandable. mini selects the 8-point font, but
    ''' its height test sets 30, not 20. No body font is set, unlike initExpandable.
    ''' </summary>
    Public Shared Sub initExpandable2(controllo As DevComponents.DotNetBar.ExpandablePanel, Optional espandi As Boolean = True, Optional mini As Boolean = False, Optional modPad As Boolean = True)
        On Error Resume Next

        controllo.SuspendLayout()
        ' The same IIf choice as in initExpandable: 8 points when mini is True, 11 otherwise.
        controllo.TitleStyle.Font = New Font("Segoe UI", IIf(mini, 8, 11), FontStyle.Regular)
        controllo.TitleStyle.ForeColor.Color = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
        controllo.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(245, 245, 245)
        controllo.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(245, 245, 245)

        controllo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.None
        controllo.TitleStyle.BorderSide = DevComponents.DotNetBar.eBorderSide.Right
        controllo.TitleStyle.BorderColor.Color = System.Drawing.Color.White


        controllo.TitleStyle.Alignment = System.Drawing.StringAlignment.Near

        controllo.TextMarkupEnabled = True
        controllo.ButtonImageCollapse = My.Resources.Resources.chiuso_16
        controllo.ButtonImageExpand = My.Resources.Resources.aperto_16
        controllo.ExpandButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro



        ' With mini False, a title height of 40 is kept and any other value becomes 30. With mini
        ' True the second test sets 30 as well, so a 40-pixel title shrinks to 30. For example, 40
        ' with mini False stays 40, 40 with mini True becomes 30, and 25 becomes 30 either way.
        If controllo.TitleHeight <> 40 Then
            controllo.TitleHeight = 30
        End If

        If mini Then
            controllo.TitleHeight = 30
        End If

        controllo.AnimationTime = 0
        controllo.ExpandOnTitleClick = True

        controllo.Style.BackColor1.Color = System.Drawing.Color.White
        controllo.Style.BackColor2.Color = System.Drawing.Color.White
        controllo.Style.Border = DevComponents.DotNetBar.eBorderType.None
        ' Border and text colors both point to the ItemBorderShadow part of the current color
        ' scheme. initExpandable uses ExpandGradientBackgrounds for the border instead.
        controllo.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorderShadow
        controllo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorderShadow


        controllo.HideControlsWhenCollapsed = True

        controllo.Expanded = espandi
        controllo.TitleText = controllo.TitleText.Trim
        ' The expand arrow sits at the left of the title, whereas initExpandable places it on the
        ' right.
        controllo.ExpandButtonAlignment = DevComponents.DotNetBar.eTitleButtonAlignment.Left
        If modPad Then
            controllo.Padding = New Padding(1)

        End If

        controllo.TitlePanel.Cursor = Cursors.Hand
        controllo.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Returns a new white panel, 15 pixels high, docked to the bottom of whatever container it is
    ''' added to. With bottom docking the container sets the width, so the 100 here applies only
    ''' until the panel is docked. Each call makes a separate panel with the same Name, so adding
    ''' two to one container gives two controls sharing that name.
    ''' </summary>
    Public Shared Function getPanelRecentPadding() As Panel
        Dim ps As New Panel
        ps.Dock = DockStyle.Bottom
        ps.Height = 15
        ps.Width = 100
        ps.Name = "PanelRecentPadding"
        ps.BackColor = Color.White
        Return ps
    End Function

    ''' <summary>
    ''' Applies fixed styling to a group of controls: two side panels, two header labels, the tabs
    ''' of a SuperTabControl, the application button and the status strip. Every argument except
    ''' panelDx is checked for Nothing on its own, so callers can pass Nothing for any part they do
    ''' not use.
    ''' </summary>
    Public Shared Sub SistemaSuperTAB(super As DevComponents.DotNetBar.SuperTabControl, panelSx As DevComponents.DotNetBar.PanelEx,
                                      panelDx As DevComponents.DotNetBar.PanelEx, labelSx As DevComponents.DotNetBar.LabelX,
                                      labelDx As DevComponents.DotNetBar.LabelX, ApplicationBut As DevComponents.DotNetBar.ApplicationButton,
                                      status As StatusStrip)
        On Error Resume Next

        If panelSx IsNot Nothing Then

            ' The left panel gets a fixed width of 800 pixels. panelDx is styled inside this
            ' block, so it is recolored only when panelSx is supplied. If panelDx alone is
            ' Nothing, its two lines throw and On Error Resume Next skips them.
            panelSx.Width = 800
            panelSx.Style.BackColor1.Color = System.Drawing.Color.White
            panelSx.Style.BackColor2.Color = System.Drawing.Color.White
            panelDx.Style.BackColor1.Color = System.Drawing.Color.White
            panelDx.Style.BackColor2.Color = System.Drawing.Color.White

        End If

        ' Both labels get identical treatment: a one-pixel light-grey solid bottom border with
        ' square corners, bold 9.75-point DimGray text, and 15 pixels of bottom padding between
        ' the text and that border.
        If labelSx IsNot Nothing Then
            labelSx.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
            labelSx.BackgroundStyle.BorderBottomColor = System.Drawing.Color.LightGray
            labelSx.BackgroundStyle.BorderBottomWidth = 1
            labelSx.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular

            labelSx.Font = New Font("segoe ui", 9.75, FontStyle.Bold, GraphicsUnit.Point, 0)
            labelSx.ForeColor = Color.DimGray
            labelSx.PaddingBottom = 15
        End If

        If labelDx IsNot Nothing Then
            labelDx.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
            labelDx.BackgroundStyle.BorderBottomColor = System.Drawing.Color.LightGray
            labelDx.BackgroundStyle.BorderBottomWidth = 1
            labelDx.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular


            labelDx.Font = New Font("segoe ui", 9.75, FontStyle.Bold, GraphicsUnit.Point, 0)
            labelDx.ForeColor = Color.DimGray
            labelDx.PaddingBottom = 15
        End If

        If super IsNot Nothing Then

            For i As Integer = 0 To super.Controls.Count - 1
                If TypeOf (super.Controls(i)) Is DevComponents.DotNetBar.SuperTabControlPanel Then
                    Dim d = CType(super.Controls(i), DevComponents.DotNetBar.SuperTabControlPanel)
                End If
            Next

            Dim b As DevComponents.DotNetBar.ButtonItem
            ' Tabs holds items of mixed types. ButtonItem entries and SuperTabItem entries are
            ' styled differently, and an item of any other type is left unchanged.
            For i As Integer = 0 To super.Tabs.Count - 1

                If TypeOf (super.Tabs.Item(i)) Is DevComponents.DotNetBar.ButtonItem Then
                    b = CType(super.Tabs.Item(i), DevComponents.DotNetBar.ButtonItem)

                    ' Command buttons get black text, the image-and-text style, the
                    ' BlueWithBackground color table, 18 by 10 pixels of image padding, and
                    ' Stretch set.
                    b.ForeColor = Color.Black
                    b.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                    b.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
                    b.ImagePaddingHorizontal = 18
                    b.ImagePaddingVertical = 10
                    b.Stretch = True
                    ' The tooltip is chosen by the whole caption in lower case, so matching
                    ' ignores case but not spacing. "Salva con nome" and "SALVA" both match, while
                    ' "Salva " with a trailing space does not. Case Else leaves any existing
                    ' tooltip as it was.
                    Select Case b.Text.ToLower

                        Case "nuovo"
                            b.Tooltip = My.Resources.Inizia_un_nuovo_lavoro_Ctrl_N
                        Case "apri"
                            b.Tooltip = My.Resources.Carica_un_lavoro_Ctrl_F12
                        Case "salva con nome"
                            b.Tooltip = My.Resources.Salva_il_lavoro_corrente_con_u
                        Case "salva"
                            b.Tooltip = My.Resources.Salva_il_lavoro_corrente_Maius
                        Case "opzioni"
                            b.Tooltip = My.Resources.Opzioni_del_programma
                        Case "esci"
                            b.Tooltip = My.Resources.Esci_dal_programma_Alt_F4
                        Case "importa"
                            b.Tooltip = My.Resources.Importa_un_documento_esterno
                        Case "scarica pacchetto"
                            b.Tooltip = My.Resources.Scarica_un_pacchetto_di_aggior
                        Case "condividi"
                            b.Tooltip = My.Resources.Condividi_il_lavoro_corrente_C
                        Case Else

                    End Select
                Else
                    ' Every SuperTabItem gets the same tooltip and an 8-point regular font whether
                    ' selected or not. Its text is black in the selected and normal states for all
                    ' four tab-color sets, bottom, default, left and right, so the text stays
                    ' black whichever set the strip uses.
                    If TypeOf (super.Tabs.Item(i)) Is DevComponents.DotNetBar.SuperTabItem Then
                        ' The assignment relies on VB's implicit conversion from the Tabs item
                        ' type to SuperTabItem, which the TypeOf test just above ensures will
                        ' succeed.
                        Dim s As DevComponents.DotNetBar.SuperTabItem = super.Tabs.Item(i)
                        s.Tooltip = My.Resources.Mostra_l_elenco_dei_documenti_
                        s.SelectedTabFont = New Font("segoe ui", 8, FontStyle.Regular)
                        s.TabFont = New Font("segoe ui", 8, FontStyle.Regular)
                        s.TabColor.Bottom.Selected.Text = Color.Black
                        s.TabColor.Bottom.Normal.Text = Color.Black
                        s.TabColor.Default.Selected.Text = Color.Black
                        s.TabColor.Default.Normal.Text = Color.Black
                        s.TabColor.Left.Selected.Text = Color.Black
                        s.TabColor.Left.Normal.Text = Color.Black
                        s.TabColor.Right.Selected.Text = Color.Black
                        s.TabColor.Right.Normal.Text = Color.Black
                    End If
                End If


            Next

        End If

        ' The application button uses the orange color table with image highlighting on hot
        ' tracking, a fixed 16 by 16 image with at most one pixel of padding, and its sub-items
        ' hidden.
        If ApplicationBut IsNot Nothing Then
            ApplicationBut.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
            ApplicationBut.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.HighlightImage
            ApplicationBut.ImageFixedSize = New Size(16, 16)
            ApplicationBut.ImagePaddingHorizontal = 0
            ApplicationBut.ImagePaddingVertical = 1
            ApplicationBut.ShowSubItems = False

        End If

        ' The strip takes the same NERO_INTERFACCIA used as the dark base by ImpostaColori2. Only
        ' ToolStripStatusLabel items are recolored silver, link color included; items of any other
        ' type keep their colors.
        If status IsNot Nothing Then
            status.BackColor = CostantiColori.NERO_INTERFACCIA
            Dim s As ToolStripStatusLabel
            For i As Integer = 0 To status.Items.Count - 1
                If TypeOf (status.Items.Item(i)) Is ToolStripStatusLabel Then
                    s = status.Items.Item(i)

                    s.ForeColor = Color.Silver
                    s.LinkColor = Color.Silver
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Sets a standard tooltip on one ribbon button in two passes. First comes an exact,
    ''' case-insensitive match on the caption, where several captions share one tooltip, such as
    ''' nuovo and nuova or apri and carica. If none matches, a substring search runs on the control
    ''' name in a fixed order. A button matching neither keeps its current tooltip, so repeated
    ''' calls give the same result.
    ''' </summary>
    Public Shared Sub TootipGiusto(btn As DevComponents.DotNetBar.ButtonItem)
        On Error Resume Next


        ' The caption is compared whole, in lower case, so "Salva con nome" reaches its own case
        ' and never the plain "salva" one. A caption with different spacing matches nothing here
        ' and falls through to the name checks.
        Select Case btn.Text.ToLower

            Case "nuovo", "nuova"
                btn.Tooltip = My.Resources.Inizia_un_nuovo_lavoro_Ctrl_N
            Case "apri", "carica"
                btn.Tooltip = My.Resources.Carica_un_lavoro_Ctrl_F12
            Case "salva"
                btn.Tooltip = My.Resources.Salva_il_lavoro_corrente_Maius
            Case "salva con nome"
                btn.Tooltip = My.Resources.Salva_il_lavoro_corrente_con_u
            ' calcola and calcolo share the calculation tooltip, the same resource the name rule
            ' for calc assigns below.
            Case "calcola", "calcolo"
                btn.Tooltip = My.Resources.Effettua_il_calcolo_F5
            Case "stampa"
                btn.Tooltip = My.Resources.Stampa_Ctrl_P
            Case "cloud"
                btn.Tooltip = My.Resources.Accede_alla_Cloud_di_Logical_S

            ' No name rule below covers input grafico, so a button gets this tooltip only through
            ' its caption.
            Case "input grafico"
                btn.Tooltip = My.Resources.Visualizza_l_input_grafico

            Case Else
                ' Name checks run in this order: nuov or new, calc, apr, stamp, salv or sav, then
                ' cloud, and the first hit wins. A button named btnNuovoCalcolo contains both nuov
                ' and calc and gets the new-job tooltip. One named btnSaveAs with caption "Salva
                ' tutto" misses every caption case and gets the save tooltip through sav.
                If btn.Name.ToLower.Contains("nuov") Or btn.Name.ToLower.Contains("new") Then
                    btn.Tooltip = My.Resources.Inizia_un_nuovo_lavoro_Ctrl_N
                Else

                    ' Tested before apr, stamp and the save substrings, so a name containing calc
                    ' together with any of those gets the calculation tooltip.
                    If btn.Name.ToLower.Contains("calc") Then
                        btn.Tooltip = My.Resources.Effettua_il_calcolo_F5
                    Else

                        If btn.Name.ToLower.Contains("apr") Then
                            btn.Tooltip = My.Resources.Carica_un_lavoro_Ctrl_F12
                        Else

                            ' Print names such as btnStampa match here. Save substrings are tested
                            ' only afterwards, so btnStampaSalva gets the print tooltip, not the
                            ' save one.
                            If btn.Name.ToLower.Contains("stamp") Then
                                btn.Tooltip = My.Resources.Stampa_Ctrl_P
                            Else

                                ' Either substring selects the save tooltip; both btnSalva and
                                ' mnuSave match. VB's Or evaluates both Contains calls, which
                                ' affects only cost, not the result.
                                If btn.Name.ToLower.Contains("salv") Or btn.Name.ToLower.Contains("sav") Then
                                    btn.Tooltip = My.Resources.Salva_il_lavoro_corrente_Maius
                                Else
                                    ' cloud is the last check. A name containing none of the
                                    ' substrings, such as btnOpzioni, leaves Tooltip unchanged.
                                    If btn.Name.ToLower.Contains("cloud") Then
                                        btn.Tooltip = My.Resources.Accede_alla_Cloud_di_Logical_S
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
        End Select

    End Sub

End Class
