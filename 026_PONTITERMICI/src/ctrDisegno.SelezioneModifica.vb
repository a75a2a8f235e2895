' Captures the viewport as an image, opens edit dialogs for the tree node selected in AdvTree1,
' selects a polygon by index and applies orthogonal snapping. The image routines pass through the
' clipboard: the viewport copies a raster there, the image is read back, saved and the clipboard
' is cleared. The edit routines choose a dialog from the first character of the selected node's
' Name and use its Tag as an index into the matching ilPonte collection. Each edit pushes an undo
' snapshot before its dialog opens, removes it with Undo_KillLast when the dialog is cancelled,
' and on OK refreshes the tree and viewport.
Imports DevComponents.AdvTree
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports BRALEREX
Imports TERMOLOG.Archivi.PontiTermici

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    Public Sub salvaImg()
        ' With On Error Resume Next, a failing statement is skipped and execution continues at the
        ' next one, so no error reaches the caller.
        On Error Resume Next

        Dim allegati As New TERMOLOG.Archivi.Allegati.clCollezione_Allegati
        Dim fileAllegato As String = IO.Path.Combine(TERMOLOG.Archivi.Globale.folderTemp, "Allegati\Allegati.xml")

        ' Loads the existing attachment list first so that the new attachment is added to it, and
        ' saving does not overwrite earlier entries.
        If IO.File.Exists(fileAllegato) Then allegati.Carica(fileAllegato)
        ViewportLayout1.CopyToClipboardRaster()
        Dim fileImmagine As String = IO.Path.Combine(TERMOLOG.Archivi.Globale.folderTemp, "Allegati\immagine_{0}.png")
        Dim fileNuovo As String
        ' Tries names from immagine_001 upward; n.ToString("000") pads to three digits, so n=7
        ' gives immagine_007.png, and the first name with no existing file is kept.
        For n As Integer = 1 To 1000
            fileNuovo = String.Format(fileImmagine, n.ToString("000"))
            If IO.File.Exists(fileNuovo) = False Then
                fileImmagine = fileNuovo
                Exit For
            End If
        Next
        If IO.Directory.Exists(IO.Path.GetDirectoryName(fileImmagine)) = False Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(fileImmagine))
        End If

        ' Reads back the raster that CopyToClipboardRaster placed on the clipboard above.
        Dim img As System.Drawing.Image = Clipboard.GetImage()
        img.Save(fileImmagine, System.Drawing.Imaging.ImageFormat.Png)
        img.Dispose()
        Clipboard.Clear()

        Dim allegato As TERMOLOG.Archivi.Allegati.clAllegato
        ' On success the record is appended and the whole list is rewritten to the same XML file;
        ' if no record comes back, the image just written is deleted.
        allegato = TERMOLOG.Archivi.ctrAllegati.NuovoAllegato(TERMOLOG.Archivi.Globale.folderTemp, fileImmagine, "Dettaglio di disegno")
        If allegato IsNot Nothing Then
            allegati.Add(allegato)
            allegati.Salva(fileAllegato)
        Else
            IO.File.Delete(fileImmagine)
        End If
    End Sub

    ''' <summary>
    ''' Writes a JPEG of the current viewport to the given path, deleting any file already there
    ''' first.
    ''' </summary>
    Public Sub salvaImgThumb(ByVal fileImmagine As String)
        On Error Resume Next
        If IO.File.Exists(fileImmagine) Then
            IO.File.Delete(fileImmagine)
        End If

        ViewportLayout1.CopyToClipboardRaster()
        Dim img As System.Drawing.Image = Clipboard.GetImage()
        img.Save(fileImmagine, System.Drawing.Imaging.ImageFormat.Jpeg)
        img.Dispose()
        Clipboard.Clear()

    End Sub

#Region "Selezione"

    ''' <summary>
    ''' Visual Basic Select Case does not fall through, so the empty cases "M", "m" and "P" reach
    ''' Return False; only a name starting with lowercase "p" returns True.
    ''' </summary>
    Public Function Selezione_isStratoSelezionato() As Boolean
        On Error Resume Next

        Dim n As DevComponents.AdvTree.Node = AdvTree1.SelectedNode

        Dim tipo As String = ""
        Select Case n.Name.Substring(0, 1)
            Case "M"
            Case "m"
            Case "P"
            Case "p"
                Return True
            Case "e"
            Case "w"
            Case "c"
            Case "q"
            Case "i"
        End Select
        Return False

    End Function

    ''' <summary>
    ''' The Tag of the node is converted to an Integer index. Names starting with "M" or "P" do
    ''' nothing. "e" and "w" both open the callout dialog, and any unlisted first character shows a
    ''' message instead.
    ''' </summary>
    Public Sub Selezione_Modifica()
        On Error Resume Next

        Dim n As DevComponents.AdvTree.Node = AdvTree1.SelectedNode

        Dim tipo As String = ""
        Select Case n.Name.Substring(0, 1)
            Case "M"
            Case "P"
            Case "m"
                Dim id As Integer = n.Tag
                ' Negative tags are skipped here, and Selezione_ModifcaMateriale additionally
                ' rejects 0.
                If id >= 0 Then
                    Selezione_ModifcaMateriale(id)
                End If
            Case "p"
                Dim id As Integer = n.Tag
                Selezione_ModificaStrato(id, True)
            Case "e", "w"
                Dim id As Integer = n.Tag
                Selezione_ModificaCommento(id)
            Case "q"
                Dim id As Integer = n.Tag
                Selezione_ModificaQuota(id)

            Case "d"
                Dim id As Integer = n.Tag
                Selezione_ModificaLineaCostruzione(id)
            Case "c"
                Dim id As Integer = n.Tag
                Selezione_ModificaCC(id)

            Case "l"
                Dim id As Integer = n.Tag
                Selezione_ModificaSegmentoMisura(id)

            Case Else
                If HoSelezione() Then
                    MsgBox("Seleziona un solo elemento", vbInformation, My.Resources.Attenzione)
                Else
                    MsgBox(My.Resources.nessuna_selezione, vbInformation, My.Resources.Attenzione)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' WithEvents lets this class handle the form's events through Handles clauses.
    ''' </summary>
    Private WithEvents fpFrmStrato As frmStrato
    ''' <summary>
    ''' Returns True only when the dialog closes with OK. With Undo False no snapshot is pushed
    ''' before the dialog opens.
    ''' </summary>
    Public Function Selezione_ModificaStrato(id As Integer, Undo As Boolean) As Boolean
        On Error Resume Next
        If Undo Then Undo_Push()
        fpFrmStrato = New frmStrato
        fpFrmStrato.Poligono = TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Item(id)
        Disegna_Lettere(id)
        fpFrmStrato.nomeDB = NomeDB
        ' The polygon is edited in place through the Poligono property. Cancel deselects
        ' everything and pops the last undo snapshot.
        If fpFrmStrato.ShowDialog() <> DialogResult.OK Then
            DeSelectAll()
            Undo_KillLast()
            Selezione_ModificaStrato = False
        Else
            ' Clears Selezionato on every polygon before redrawing.
            TERMOLOG.Archivi.Globale.ilPonte.Poligoni.ForEach(Sub(p) p.Selezionato = False)
            Disegna(True)
            Albero_Aggiorna()
            ' Among the edit routines here, only this one raises InvalidaCalcolo, to signal that
            ' earlier calculation results no longer match the geometry.
            RaiseEvent InvalidaCalcolo(Me, New EventArgs())
            Selezione_ModificaStrato = True
        End If
    End Function

    Public Sub Selezione_ModificaCommento(id As Integer)
        On Error Resume Next
        Undo_Push()
        Dim frmCO As New frmCallOut
        frmCO.CallOut = TERMOLOG.Archivi.Globale.ilPonte.Callout(id)
        If frmCO.ShowDialog() <> DialogResult.OK Then
            Undo_KillLast()
        Else
            Disegna(True)
            ' Tree is rebuilt keeping its selection, while the viewport selection is then cleared.
            Albero_Aggiorna(TieniSelezione:=True)
            ViewportLayout1.Entities.ClearSelection()
            ViewportLayout1.Invalidate()

        End If
    End Sub

    Public Sub Selezione_ModificaLineaCostruzione(id As Integer)
        On Error Resume Next
        Undo_Push()
        Dim frmLC As New frmLineaCostruzione
        frmLC.Linea = TERMOLOG.Archivi.Globale.ilPonte.LineeCostruzione(id)
        If frmLC.ShowDialog() <> DialogResult.OK Then
            Undo_KillLast()
        Else
            Disegna(True)
            Albero_Aggiorna(TieniSelezione:=True)
            ViewportLayout1.Entities.ClearSelection()
            ViewportLayout1.Invalidate()

        End If
    End Sub

    Public Sub Selezione_ModificaQuota(id As Integer)
        On Error Resume Next
        Undo_Push()
        Dim frmQ As New frmQuota
        frmQ.Quota = TERMOLOG.Archivi.Globale.ilPonte.Quote(id)
        If frmQ.ShowDialog() <> DialogResult.OK Then
            Undo_KillLast()
        Else
            Disegna(True)
            Albero_Aggiorna(TieniSelezione:=True)
            ViewportLayout1.Entities.ClearSelection()
            ViewportLayout1.Invalidate()

        End If
    End Sub

    Public Sub Selezione_ModificaSegmentoMisura(id As Integer)
        On Error Resume Next
        Undo_Push()
        Dim frmM As New frmMisura
        frmM.Segmento = TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura(id)
        If frmM.ShowDialog() <> DialogResult.OK Then
            Undo_KillLast()
        Else
            Disegna(True)
            Albero_Aggiorna(TieniSelezione:=True)
            ViewportLayout1.Entities.ClearSelection()
            ViewportLayout1.Invalidate()
        End If
    End Sub

    Public Sub Selezione_ModificaCC(id As Integer)
        On Error Resume Next
        Undo_Push()
        Dim frmCC As New frmSingolaCC
        frmCC.CC = TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno(id)

        ' Highlights the chosen boundary condition while its dialog is open.
        Disegna_CondizioneSelezionata(id)

        ' Position is recorded before the dialog so a change can be detected afterwards.
        Dim _Pos As E_POSIZIONE = frmCC.CC.Posizione
        If frmCC.ShowDialog() <> DialogResult.OK Then
            Undo_KillLast()
        Else
            ' When the position was not changed, the new temperature is copied to every boundary
            ' condition with the same position. For example, setting one condition to 20 gives
            ' every condition at that position a temperature of 20.
            If _Pos = frmCC.CC.Posizione Then
                For Each _CC As PonteTermicoFEM_CondizioneAlContorno In TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno
                    If (_CC.Posizione = frmCC.CC.Posizione) Then _
                        _CC.Temperatura = frmCC.CC.Temperatura
                Next
            End If
            Albero_Aggiorna(TieniSelezione:=True)
            ViewportLayout1.Entities.ClearSelection()
            ViewportLayout1.Invalidate()
        End If
    End Sub


    Private Sub AggiungiCommentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiungiCommentoToolStripMenuItem.Click
        ' These menu handlers only switch the editing mode; nothing is drawn at the click itself.
        Editing = E_EDITING.AggiungiCommento
    End Sub

    Private Sub MisuraLaDistanzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MisuraLaDistanzaToolStripMenuItem.Click
        Editing = E_EDITING.MisuraDistanza
    End Sub
    Private Sub MisuraLaTrasmittanzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MisuraLaTrasmittanzaToolStripMenuItem.Click
        Editing = E_EDITING.MisuraU
    End Sub

    Public Sub Selezione_ModifcaMateriale(id As Integer)
        On Error Resume Next
        ' The snapshot is pushed before the id check, so both the cancel path and the rejected-id
        ' path must pop it.
        Undo_Push()
        ' Ids of 0 or less are rejected with a message.
        If id > 0 Then

            Dim frmMt As New TERMOLOG.Archivi.frm_Materiale(Nothing, NomeDB, id, TERMOLOG.Archivi.Globale.folderTemp)
            If frmMt.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Albero_Aggiorna(TieniSelezione:=True)
                ViewportLayout1.Entities.ClearSelection()
                ViewportLayout1.Invalidate()

            Else
                Undo_KillLast()
            End If


        Else
            Undo_KillLast()
            MsgBox(My.Resources.Il_materiale_non_appartiene_al, vbInformation, My.Resources.Attenzione)
        End If
    End Sub


    Public Sub Selezione_SelezionaStratoFromID(id As Integer)
        On Error Resume Next

        ViewportLayout1.Entities.ClearSelection()

        ' The key must match the EntityData format "P|GUID|index"; the tree node looked up below
        ' uses "p|index".
        Dim key As String = "P|" & TERMOLOG.Archivi.Globale.ilPonte.Poligoni(id).GUID & "|" & id.ToString
        For n As Integer = 0 To ViewportLayout1.Entities.Count - 1
            If ViewportLayout1.Entities(n).EntityData = key Then
                ViewportLayout1.Entities.Item(n).Selected = True
                ' The matching entity is replaced by a selected clone appended at the end of
                ' Entities. Because removal shifts later indexes, the loop exits right after.
                Dim nuovo As Entity = ViewportLayout1.Entities.Item(n).Clone
                nuovo.Selected = True
                ViewportLayout1.Entities.Add(nuovo)
                ViewportLayout1.Entities.RemoveAt(n)
                AdvTree1.SelectedNode = AdvTree1.FindNodeByName("p|" & id.ToString)
                AdvTree1.SelectedNode.EnsureVisible()

                ' Zooms the view to fit the selected entity before leaving the loop.
                ViewportLayout1.ZoomFitSelectedLeaves(100)
                Exit For

            End If
        Next

        ViewportLayout1.Invalidate()

    End Sub

    Public Function GetEntitàSelezionata() As Entity
        ' Returns the first selected entity in list order, or Nothing when none is selected.
        For a As Integer = 0 To ViewportLayout1.Entities.Count - 1
            If ViewportLayout1.Entities.Item(a).Selected Then
                Return ViewportLayout1.Entities.Item(a)
            End If
        Next
        Return Nothing
    End Function

#End Region

#Region "SnapOrtho"

    ''' <summary>
    ''' Returns the possibly adjusted point through xsnappato and ysnappato. The result is False
    ''' when Ortho is on but pListaPunti2 is empty; the point then passes through unchanged.
    ''' </summary>
    Public Function Snappa_Ortho(ByVal x As Single, ByVal y As Single, ByRef xsnappato As Double, ByRef ysnappato As Double) As Boolean
        On Error Resume Next
        Dim Dx, Dy As Single
        Dim _ok As Boolean
        If (Snap And E_SNAP.Ortho) = E_SNAP.Ortho Then
            If pListaPunti2.Count > 0 Then
                Dx = Math.Abs(x - pListaPunti2(pListaPunti2.Count - 1).X)
                Dy = Math.Abs(y - pListaPunti2(pListaPunti2.Count - 1).Y)
                ' Locks the axis with the smaller movement to the last point. For example, from
                ' (0,0) a cursor at (5,2) gives Dx=5 and Dy=2, so y becomes 0 and the result is
                ' (5,0). A tie locks x.
                If Dx > Dy Then
                    y = pListaPunti2(pListaPunti2.Count - 1).Y
                    _ok = True
                Else
                    x = pListaPunti2(pListaPunti2.Count - 1).X
                    _ok = True
                End If
            End If
        Else
            ' With Ortho off, the point is returned unchanged and the result is True.
            _ok = True
        End If

        xsnappato = x
        ysnappato = y

        Snappa_Ortho = _ok

    End Function

#End Region

End Class
