' Drives the right-hand panel of the drawing control. Lock and visibility toggles and selection
' buttons each act on one named Eyeshot layer of ViewportLayout1, and the GroupBar's item painting
' and panel activation are handled here too. Each lock or visibility handler walks all layers and
' sets Locked or Visible on those whose name matches, then refreshes the bounding box and
' repaints. Each selection handler flips a Boolean kept in its own button's Tag and applies it to
' every entity on its layer, so consecutive clicks alternate between select and deselect. Every
' handler first checks the shared pEsci flag and does nothing while it is True.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports BRALEREX.Viewer
Imports Syncfusion
Imports devDept

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    ' Layers

    '----------------------------------------------------------------------------------------------------
    '
    ' GESTIONE PANNELLO DESTRO
    '
    '----------------------------------------------------------------------------------------------------

    Private Sub btnLock_CC_CheckedChanged(sender As Object, e As EventArgs) Handles btnLock_CC.CheckedChanged

        ' While pEsci is True the handler returns at once, so the checkbox can change state
        ' without touching any layer or redrawing.
        If pEsci Then Exit Sub

        ' The lock handlers below all follow this shape and differ only in the layer name compared
        ' and the checkbox read.
        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            ' Layers not named pCC are skipped. If several layers carry that name all of them
            ' change, and if none does the loop changes nothing but the view is still refreshed
            ' below.
            If ll.Name <> pCC Then Continue For

            ' Locked follows the checkbox directly: checked locks the layer, unchecked unlocks it.
            ll.Locked = btnLock_CC.Checked

        Next

        ' The bounding box is recomputed only when the viewport holds at least one entity; with an
        ' empty entity list the call is skipped and only the repaint runs.
        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ' Invalidate asks the viewport to repaint so the new layer state appears on screen.
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Same pattern as the pCC lock handler, applied to the layer named pQuote.
    ''' </summary>
    Private Sub btnLock_Quote_CheckedChanged(sender As Object, e As EventArgs) Handles btnLock_quote.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pQuote Then Continue For

            ll.Locked = btnLock_quote.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnLock_Rif_CheckedChanged(sender As Object, e As EventArgs) Handles btnLock_rif.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            ' This handler matches by a literal layer name rather than a field, so it acts only on
            ' a layer called exactly "Linee di riferimento"; renaming that layer elsewhere
            ' requires changing this string too.
            If ll.Name <> "Linee di riferimento" Then Continue For

            ll.Locked = btnLock_rif.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Same lock pattern for the layer named pSegmentiCalcolo.
    ''' </summary>
    Private Sub btnLock_SegCalc_CheckedChanged(sender As Object, e As EventArgs) Handles btnLock_SegCalc.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pSegmentiCalcolo Then Continue For

            ll.Locked = btnLock_SegCalc.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Same lock pattern for the layer named pContorni.
    ''' </summary>
    Private Sub btnLock_Disegno_CheckedChanged(sender As Object, e As EventArgs) Handles btnLock_Disegno.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pContorni Then Continue For

            ll.Locked = btnLock_Disegno.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Same lock pattern for the layer named pInfittimenti.
    ''' </summary>
    Private Sub btnLock_Inf_CheckedChanged(sender As Object, e As EventArgs) Handles btnLock_Inf.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pInfittimenti Then Continue For

            ll.Locked = btnLock_Inf.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Same lock pattern for the layer named pMateriali.
    ''' </summary>
    Private Sub btnLock_Mat_CheckedChanged(sender As Object, e As EventArgs) Handles btnLock_Mat.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pMateriali Then Continue For

            ll.Locked = btnLock_Mat.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' The visibility handlers mirror the lock handlers but set Layer.Visible instead of Locked.
    ''' </summary>
    Private Sub btnVisibile_Quote_CheckedChanged(sender As Object, e As EventArgs) Handles btnVisibile_quote.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pQuote Then Continue For

            ' Checked shows the layer and unchecked hides it; only the layer flag changes, and no
            ' entity is added to or removed from the entity list.
            ll.Visible = btnVisibile_quote.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnVisibile_Rif_CheckedChanged(sender As Object, e As EventArgs) Handles btnVisibile_Rif.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            ' This visibility toggle targets the layer named pLineeDiCostruzione.
            If ll.Name <> pLineeDiCostruzione Then Continue For

            ll.Visible = btnVisibile_Rif.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnVisibile_CC_CheckedChanged(sender As Object, e As EventArgs) Handles btnVisibile_CC.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pCC Then Continue For

            ll.Visible = btnVisibile_CC.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnVisibile_SegCalc_CheckedChanged(sender As Object, e As EventArgs) Handles btnVisibile_SegCalc.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pSegmentiCalcolo Then Continue For

            ll.Visible = btnVisibile_SegCalc.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnVisibile_Disegno_CheckedChanged(sender As Object, e As EventArgs) Handles btnVisibile_Disegno.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pContorni Then Continue For

            ll.Visible = btnVisibile_Disegno.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnVisibile_Inf_CheckedChanged(sender As Object, e As EventArgs) Handles btnVisibile_Inf.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pInfittimenti Then Continue For

            ll.Visible = btnVisibile_Inf.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnVisibile_Mat_CheckedChanged(sender As Object, e As EventArgs) Handles btnVisibile_Mat.CheckedChanged

        If pEsci Then Exit Sub

        Dim ll As Eyeshot.Layer
        For Each ll In Me.ViewportLayout1.Layers

            If ll.Name <> pMateriali Then Continue For

            ll.Visible = btnVisibile_Mat.Checked

        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' The selection buttons keep no link to the entities' actual state; the value to apply next is
    ''' derived only from the button's Tag.
    ''' </summary>
    Private Sub btnSel_CC_Click(sender As Object, e As EventArgs) Handles btnSel_CC.Click

        If pEsci Then Exit Sub
        ' Tag holds the last applied state as an Object. An unset Tag (Nothing) converts to False,
        ' so the first click makes it True and selects the layer's entities, and the second click
        ' sets it back to False and deselects them.
        Dim selez As Boolean = btnSel_CC.Tag
        ' The flipped value is written back to the Tag before the loop, so the next click starts
        ' from it even when no entity is on the layer.
        selez = Not selez : btnSel_CC.Tag = selez

        Dim e1 As Eyeshot.Entities.Entity
        For Each e1 In ViewportLayout1.Entities
            ' Only entities whose LayerName equals pCC are touched; entities on other layers keep
            ' their current selection.
            If e1.LayerName <> pCC Then Continue For
            ' Every matching entity is forced to the same state, so a mixed selection on the layer
            ' becomes uniform.
            e1.Selected = selez
        Next
        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnSel_Quote_Click(sender As Object, e As EventArgs) Handles btnSel_quote.Click

        If pEsci Then Exit Sub
        Dim selez As Boolean = btnSel_quote.Tag
        ' Because the Tag is not read back from the viewport, manual selection changes are
        ' ignored. If the Tag is True and the user deselects by hand, the next click sets False
        ' and leaves everything deselected, and only the click after that selects again.
        selez = Not selez : btnSel_quote.Tag = selez

        Dim e1 As Eyeshot.Entities.Entity
        For Each e1 In ViewportLayout1.Entities
            If e1.LayerName <> pQuote Then Continue For
            e1.Selected = selez
        Next
        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnSel_SegCalc_Click(sender As Object, e As EventArgs) Handles btnSel_SegCalc.Click

        If pEsci Then Exit Sub
        Dim selez As Boolean = btnSel_SegCalc.Tag
        selez = Not selez : btnSel_SegCalc.Tag = selez

        Dim e1 As Eyeshot.Entities.Entity
        For Each e1 In ViewportLayout1.Entities
            ' Same toggle applied to entities on the pSegmentiCalcolo layer.
            If e1.LayerName <> pSegmentiCalcolo Then Continue For
            e1.Selected = selez
        Next
        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnSel_Mat_Click(sender As Object, e As EventArgs) Handles btnSel_Mat.Click

        If pEsci Then Exit Sub
        Dim selez As Boolean = btnSel_Mat.Tag
        selez = Not selez : btnSel_Mat.Tag = selez

        Dim e1 As Eyeshot.Entities.Entity
        For Each e1 In ViewportLayout1.Entities
            ' Same toggle applied to entities on the pMateriali layer.
            If e1.LayerName <> pMateriali Then Continue For
            e1.Selected = selez
        Next
        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnSel_Inf_Click(sender As Object, e As EventArgs) Handles btnSel_Inf.Click

        If pEsci Then Exit Sub
        Dim selez As Boolean = btnSel_Inf.Tag
        selez = Not selez : btnSel_Inf.Tag = selez

        Dim e1 As Eyeshot.Entities.Entity
        For Each e1 In ViewportLayout1.Entities
            ' Same toggle applied to entities on the pInfittimenti layer.
            If e1.LayerName <> pInfittimenti Then Continue For
            e1.Selected = selez
        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnSel_Disegno_Click(sender As Object, e As EventArgs) Handles btnSel_Disegno.Click

        If pEsci Then Exit Sub
        Dim selez As Boolean = btnSel_Disegno.Tag
        selez = Not selez : btnSel_Disegno.Tag = selez

        Dim e1 As Eyeshot.Entities.Entity
        For Each e1 In ViewportLayout1.Entities
            ' Same toggle applied to entities on the pContorni layer.
            If e1.LayerName <> pContorni Then Continue For
            e1.Selected = selez
        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    Private Sub btnSel_Rif_Click(sender As Object, e As EventArgs) Handles btnSel_Rif.Click

        If pEsci Then Exit Sub
        Dim selez As Boolean = btnSel_Rif.Tag
        selez = Not selez : btnSel_Rif.Tag = selez

        Dim e1 As Eyeshot.Entities.Entity
        For Each e1 In ViewportLayout1.Entities
            ' Same toggle applied to entities on the pLineeDiCostruzione layer.
            If e1.LayerName <> pLineeDiCostruzione Then Continue For
            e1.Selected = selez
        Next

        If ViewportLayout1.Entities.Count > 0 Then ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Supplies the background brush for each GroupBar item as it is drawn. Items other than the
    ''' selected one get the lighter RGB 231,237,228, and the selected item gets the darker
    ''' 208,223,202.
    ''' </summary>
    Private Sub GroupBarRight_GroupBoxBackgroundBrush(ByVal sender As Object, ByVal args As Syncfusion.Windows.Forms.Tools.ProvideGroupBarItemBrushEventArgs) Handles GroupBarRight.ProvideGroupBarItemBrush

        ' On Error Resume Next makes any failure in the comparison or brush creation fall through
        ' to the next statement, so drawing goes on with whatever brush args already holds.
        On Error Resume Next
        If GroupBarRight.SelectedItem <> args.Item Then
            ' A new SolidBrush is created on every call, once per item drawn.
            args.BackgroundBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(231, 237, 228))
        Else
            args.BackgroundBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(208, 223, 202))
        End If

    End Sub

    ''' <summary>
    ''' Runs when a GroupBar item is selected and refreshes the content tied to the chosen index.
    ''' </summary>
    Private Sub GroupBarRight_AttivaPannello(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBarRight.GroupBarItemSelected

        ' With On Error Resume Next, an error inside Aggiorna does not stop the following Focus
        ' call, and no error is reported.
        On Error Resume Next
        Select Case GroupBarRight.SelectedItem
            ' Indices 1, 3 and 4 have empty cases and any unlisted index matches nothing; in both
            ' situations selecting the item does nothing here.
            Case 1
            Case 2
                ' Index 2 first refreshes DxfViewer1, then gives it keyboard focus.
                DxfViewer1.Aggiorna()
                DxfViewer1.Focus()
            Case 3
            Case 4
            Case 0
                ' Index 0 calls Albero_Aggiorna with both arguments True.
                Albero_Aggiorna(True, True)
        End Select

    End Sub


End Class
