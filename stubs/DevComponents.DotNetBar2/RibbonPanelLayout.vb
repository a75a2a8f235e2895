' Stand-in for the way DevComponents.DotNetBar.RibbonPanel fits its ribbon bars: the bars docked left stand side by side
' as docking puts them; when they pass the right edge of the panel that fills the ribbon, each bar that does not fit
' starts a new row (a bar laying its items in a row and wider than the panel wraps its own items), and the ribbon grows
' to show every row; bars laying their items in columns are as tall as the ribbon's own panel space plus their titles.
Namespace DevComponents.DotNetBar
    Friend Class RibbonPanelLayout
        Inherits System.Windows.Forms.Layout.LayoutEngine

        Private ReadOnly aggancio As System.Windows.Forms.Layout.LayoutEngine
        Private ReadOnly barreAcapo As New HashSet(Of RibbonBar)

        Public Sub New(aggancio As System.Windows.Forms.Layout.LayoutEngine)
            Me.aggancio = aggancio
        End Sub

        Public Overrides Function Layout(container As Object, e As System.Windows.Forms.LayoutEventArgs) As Boolean
            Dim p = DirectCast(container, RibbonPanel)
            ' the bars wrapped on an earlier layout are laid in one row again before docking measures them
            For Each b In barreAcapo
                b.WrapContents = False
            Next
            barreAcapo.Clear()
            Dim risultato = aggancio.Layout(container, e)
            Dim ribbon = TryCast(p.Parent, RibbonControl)
            If ribbon Is Nothing OrElse ribbon.PannelloMostrato IsNot p OrElse Not p.Visible OrElse p.Dock <> System.Windows.Forms.DockStyle.Fill Then Return risultato
            If Not ribbon.Items.OfType(Of RibbonTabItem)().Any(Function(t) t.Panel Is p AndAlso t.Checked) Then Return risultato
            ' the width the ribbon gives the panel (its own bounds may not follow the ribbon's yet)
            Dim r = p.DisplayRectangle
            r.Width = ribbon.DisplayRectangle.Width - p.Padding.Horizontal
            Dim barre = p.Controls.OfType(Of RibbonBar)().Where(Function(b) b.Visible AndAlso b.Dock = System.Windows.Forms.DockStyle.Left).OrderBy(Function(b) b.Left).ToList()
            Dim colonne = barre.Where(Function(b) b.FlowDirection <> System.Windows.Forms.FlowDirection.LeftToRight).ToList()
            Dim titolo = If(colonne.Count = 0, 0, colonne.Max(Function(b) b.AltezzaTitolo))
            If barre.Count = 0 OrElse (barre.Max(Function(b) b.Right) <= r.Right AndAlso titolo = 0) Then
                ribbon.AltezzaPerPannello(0)
                Return risultato
            End If
            Dim altezzaColonne = ribbon.SpazioPannello() - p.Padding.Vertical + titolo
            Dim x = r.Left, y = r.Top, altezzaRiga = 0
            For Each b In barre
                Dim w = b.Width
                If colonne.Contains(b) Then
                    ' (the flow panel's measure starts a new column one pixel before its layout does)
                    w = b.GetPreferredSize(New System.Drawing.Size(0, altezzaColonne + 1)).Width
                ElseIf w > r.Width AndAlso Not b.WrapContents Then
                    b.WrapContents = True
                    barreAcapo.Add(b)
                    w = r.Width
                End If
                Dim h = If(colonne.Contains(b), altezzaColonne, b.GetPreferredSize(New System.Drawing.Size(w, 0)).Height)
                If x > r.Left AndAlso x + w > r.Right Then
                    x = r.Left
                    y += altezzaRiga
                    altezzaRiga = 0
                End If
                b.SetBounds(x, y, w, h)
                x += w
                altezzaRiga = Math.Max(altezzaRiga, h)
            Next
            ribbon.AltezzaPerPannello(y + altezzaRiga + p.Height - r.Bottom)
            Return risultato
        End Function
    End Class
End Namespace
