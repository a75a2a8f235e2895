' Handles mouse selection and drag-and-drop on the Eyeshot viewport of the drawing control. A
' selection change reads the selected entity's EntityData tag (a letter prefix, then '|'-separated
' fields with the item index in the third field) and shows the matching item of Globale.ilPonte in
' the property grid and in the tree. A drop can carry text holding a model path, a Color, a tree
' node (a material or an opaque structure) or AutoCAD clipboard formats. For colour and material
' drops with nothing selected, SelezionaDaPosizione first selects the polygon under the cursor.
' DragOver stores the snapped cursor position in p_xmm/p_ymm, and Inserisci_Opaca later uses it as
' the default insertion point.
Imports DevComponents.AdvTree
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi
Imports System.Math
Imports devDept.Graphics
Imports System.Windows.Forms
Imports devDept.Eyeshot.Control
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Math
Imports WW.Cad.Drawing
Imports WW.CodeTrace
Imports Microsoft.VisualBasic.FileIO
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici
Imports DevComponents.Tree
Imports System.Data.SqlServerCe
Imports System.Runtime.Remoting
Imports System.Drawing
Imports WW.Cad.Drawing.Gdi
Imports RensaTra
Imports WW.Cad.Base
Imports WW.Cad.IO
Imports WW.Math.Interpolation
Imports TriangleNet
Imports TriangleNet.Geometry
Imports TXTextControl
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi.Infittimento
Imports TERMOLOG.Archivi.Elementi.CalloutPonte
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports TERMOLOG.Calcoli

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    '***** MOUSE *****


    ''' <summary>
    ''' al cambio di stato di selezione, si trova l'elemento selezionato e lo segnala associandolo alla griglia delle presenzazioni
    ''' </summary>
    ''' <remarks>eventualmente puo' essere usata per altri scopi quali l'evidenziazione nella treeview quando l'utente clicca qualcosa</remarks>
    Private Sub viewportLayout1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewportLayout1.SelectionChanged
        ' Any statement that raises an error is skipped and execution goes on, so a tree node that
        ' is not found leaves SelectedNode as Nothing and the following EnsureVisible is simply
        ' skipped.
        On Error Resume Next

        'ignoro questo evento se sto deselezionando qualcosa
        If TypeOf e Is devDept.Eyeshot.Environment.SelectionChangedEventArgs Then
            ' A change that removes items is a deselection, so the grid and tree keep what they
            ' currently show.
            If CType(e, devDept.Eyeshot.Environment.SelectionChangedEventArgs).RemovedItems.Count > 0 Then
                Exit Sub
            End If
        End If

        Dim i As Integer
        ' Entities are scanned in order and the first selected one with a known prefix decides the
        ' result before exiting; e.g. tag "P|abc|3" splits into "P","abc","3", so i=3 and
        ' Poligoni(3) is shown.
        For Each ent As Entity In ViewportLayout1.Entities
            If ent.Selected And ent.EntityData <> "" Then
                ' Partition lines have their index parsed but change nothing, so the grid keeps
                ' its previous object.
                If ent.EntityData.ToString.StartsWith("L|") Then
                    ''''''''''''''' linea di partizione
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    Exit Sub
                ElseIf ent.EntityData.ToString.StartsWith("M|") Then
                    ''''''''''''''' squadratura dei dati di misura
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    propertyGrid1.SelectedObject = Globale.ilPonte.SegmentiDiMisura(i)
                    ' Tree nodes are named with a lowercase prefix plus the index, e.g. "l|3" for
                    ' measurement segment 3.
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName("l|" & i.ToString)
                    AdvTree1.SelectedNode.EnsureVisible()
                    Disegna_SegmentoMisura(i)
                    Exit Sub
                ElseIf ent.EntityData.ToString.StartsWith("C|") Then
                    ''''''''''''''' condizione al contorno
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    propertyGrid1.SelectedObject = Globale.ilPonte.CondizioniAlContorno(i)
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName("c|" & i.ToString)
                    AdvTree1.SelectedNode.EnsureVisible()
                    Disegna_CondizioneSelezionata(i)
                    Exit Sub
                ElseIf ent.EntityData.ToString.StartsWith("I|") Then
                    ''''''''''''''' segmenti di infittimento (per la modellazione ad alta precisione)
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    ' Infill segments and construction lines only update the property grid; no
                    ' tree node is looked up for them.
                    propertyGrid1.SelectedObject = Globale.ilPonte.SegmentiInfittimento(i)
                    Exit Sub
                ElseIf ent.EntityData.ToString.StartsWith("D|") Then
                    ''''''''''''''' linee di costruzione
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    propertyGrid1.SelectedObject = Globale.ilPonte.LineeCostruzione(i)
                    Exit Sub
                ElseIf ent.EntityData.ToString.StartsWith("Q|") Then
                    ''''''''''''''' quote
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    propertyGrid1.SelectedObject = Globale.ilPonte.Quote(i)
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName("q|" & i.ToString)
                    AdvTree1.SelectedNode.EnsureVisible()
                    Exit Sub
                ElseIf ent.EntityData.ToString.StartsWith("W|") Then
                    ''''''''''''''' callout
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    ' Both "W|" and "E|" tags resolve into the Callout collection and differ only
                    ' in the name of the tree node sought.
                    propertyGrid1.SelectedObject = Globale.ilPonte.Callout(i)
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName("w|" & i.ToString)
                    Exit Sub
                ElseIf ent.EntityData.ToString.StartsWith("E|") Then
                    ''''''''''''''' callout
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    propertyGrid1.SelectedObject = Globale.ilPonte.Callout(i)
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName("e|" & i.ToString)
                    Exit Sub
                ElseIf ent.EntityData.ToString.StartsWith("P|") Then
                    ''''''''''''''' poligoni
                    i = CInt(ent.EntityData.ToString.Split("|")(2))
                    propertyGrid1.SelectedObject = Globale.ilPonte.Poligoni(i)
                    ' Keeps the colour combo in step with the polygon material's fill colour,
                    ' which is stored as an ARGB integer.
                    ColorCombControl1.SelectedColor = Color.FromArgb(Globale.ilPonte.Poligoni(i).Materiale.ColoreFill)
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName("p|" & i.ToString)
                    AdvTree1.SelectedNode.EnsureVisible()
                    Disegna_Lettere(i)
                    Exit Sub
                End If
            End If
        Next
        ' Reached when no selected entity carries a recognised prefix, so the grid falls back to
        ' the Griglia object.
        propertyGrid1.SelectedObject = Globale.ilPonte.Griglia

    End Sub

    Private Sub ViewportLayout1_DragEnter(sender As Object, e As DragEventArgs) Handles ViewportLayout1.DragEnter
        ' Every drop effect is accepted whatever the payload; the payload is sorted out in
        ' DragDrop.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ViewportLayout1_DragOver(sender As Object, e As DragEventArgs) Handles ViewportLayout1.DragOver
        On Error Resume Next
        e.Effect = DragDropEffects.All
        Dim PosX, PosY As Single
        Dim Pos As New System.Drawing.Point
        ' e.X and e.Y are screen coordinates, so they are converted to client pixels and then
        ' projected onto the XY plane to get model coordinates.
        Pos = ViewportLayout1.PointToClient(New System.Drawing.Point(e.X, e.Y))

        Dim l As New List(Of System.Drawing.Point)
        l.Add(New System.Drawing.Point(Pos.X, Pos.Y))
        Dim pp3 = ViewportLayout1.ScreenToPlane(l, Plane.XY)
        Dim bool As Boolean
        ' The orthogonal snap runs first, and its output is fed to Snappa with a tolerance of
        ' 0.001; the final point becomes p_xmm/p_ymm for later insertion.
        Snappa_Ortho(CSng(pp3(0).X), CSng(pp3(0).Y), PosX, PosY)
        pp3(0).X = PosX : pp3(0).Y = PosY
        bool = Snappa(CSng(pp3(0).X), CSng(pp3(0).Y), PosX, PosY, 0.001)
        p_xmm = PosX : p_ymm = PosY

        ' The label shows the snapped position with two decimals.
        lblPosMouse.Text = String.Format(My.Resources.Resources.Posizione_0_1_m, p_xmm.ToString("N2"), p_ymm.ToString("N2"))
    End Sub

    Private Sub ViewportLayout1_DragDrop(sender As Object, e As DragEventArgs) Handles ViewportLayout1.DragDrop
        On Error Resume Next
        e.Effect = DragDropEffects.All
        ' Payloads are tested in this order (text, Color, AdvTree node, then AutoCAD formats), and
        ' only the first match is handled.
        If e.Data.GetDataPresent(DataFormats.Text, True) Then
            ''''''''''''' 1) è una stringa di testo in formato ATEER: si aspetta che sia un modello
            Dim Stringa = e.Data.GetData(DataFormats.Text).ToString
            ' Only the second '|' field is used as the path, e.g. "A|file.dxf" imports "file.dxf";
            ' text without '|' is ignored.
            If Stringa.Contains("|") Then
                Stringa = Stringa.Split("|")(1)
                Importa_DXF(Stringa)
            End If
        ElseIf e.Data.GetDataPresent("System.Drawing.Color", True) Then
            ''''''''''''''' 2) è un colore
            Dim NuovoColore As Color = CType(e.Data.GetData("System.Drawing.Color"), Color)
            ' With no current selection, the polygon under the drop point is selected so that
            ' CambiaColore has a target; a False result shows the hint message.
            If Not HoSelezione() Then
                Dim Pos As New System.Drawing.Point
                Pos = ViewportLayout1.PointToClient(New System.Drawing.Point(e.X, e.Y))
                SelezionaDaPosizione(Pos.X, Pos.Y, False, True)
            End If
            If CambiaColore(NuovoColore) = False Then
                MsgBox(My.Resources.Resources.Devi_rilasciare_il_colore_sopr, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            End If
        ElseIf e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            ''''''''''''''' 3) è un nodo dell'albero
            Dim NodoSorgente As DevComponents.AdvTree.Node = CType(e.Data.GetData("DevComponents.AdvTree.Node"), DevComponents.AdvTree.Node)
            If NodoSorgente.Name.StartsWith("M") Then
                ''''''''''''''' 3a) è un materiale
                Dim Materiale As New Elementi.Materiale
                ' The tag's sign is dropped; with an id of 0 the material stays as newly
                ' constructed and nothing is loaded from the database.
                Dim Id As Integer = Abs(CSng(NodoSorgente.Tag))
                If Id > 0 Then Materiale.RetrieveFromId(NomeDB, Id, True)
                If Not HoSelezione() Then
                    Dim Pos As New System.Drawing.Point
                    Pos = ViewportLayout1.PointToClient(New System.Drawing.Point(e.X, e.Y))
                    SelezionaDaPosizione(Pos.X, Pos.Y, False, True)
                End If
                Dim fatto As Boolean
                Dim IdPoli, qtaPoli As Integer
                Dim oldMat As Elementi.Materiale = Nothing
                ' Every selected polygon receives the same Materiale instance, and a single undo
                ' snapshot is pushed before the first change thanks to the fatto flag.
                For Each ent2 As Entity In ViewportLayout1.Entities
                    If ent2.Selected Then
                        If ent2.EntityData.ToString.StartsWith("L|") Then
                        ElseIf ent2.EntityData.ToString.StartsWith("P|") Then
                            If Not fatto Then Undo_Push(True)
                            Id = CInt(ent2.EntityData.ToString.Split("|")(2))
                            ' oldMat keeps a clone of the last changed polygon's material so that
                            ' it can be restored below.
                            oldMat = Globale.ilPonte.Poligoni(Id).Materiale.Clone
                            Globale.ilPonte.Poligoni(Id).Materiale = Materiale
                            fatto = True
                            qtaPoli += 1
                            IdPoli = Id
                        End If
                    End If
                Next
                If Not fatto Then
                    MsgBox(My.Resources.Resources.Devi_rilasciare_il_materiale_s, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Else
                    ' With exactly one polygon changed, Selezione_ModificaStrato is called for the
                    ' index left in Id by the loop; a False result puts the previous material
                    ' back.
                    If qtaPoli = 1 Then
                        ' If contemporaneamente cliccato un p solo oppure no 
                        If Not Selezione_ModificaStrato(Id, False) Then Globale.ilPonte.Poligoni(Id).Materiale = oldMat
                    End If
                    Me.Disegna(True)
                End If
            Else
                ''''''''''''''' 3b) è un'opaca
                Dim IdOpaca As Integer = CInt(NodoSorgente.Tag)
                IdOpaca = Abs(IdOpaca)
                If IdOpaca > 0 Then
                    pOpaca = New Opaca()
                    pOpaca.RetrieveFromId(NomeDB, IdOpaca, True, Nothing)
                    ' The structure type code picks the default angle: codes 1, 4 and 64 give 90,
                    ' code 16 gives 30, and any other code gives 0.
                    If pOpaca.TipoOpaca = 1 Or pOpaca.TipoOpaca = 4 Or pOpaca.TipoOpaca = 64 Then
                        pAngoloOpaca = 90
                    ElseIf pOpaca.TipoOpaca = 16 Then
                        pAngoloOpaca = 30
                    Else
                        pAngoloOpaca = 0
                    End If
                    ' In an empty model the structure is placed at once at the last drag position
                    ' and the view is zoomed to fit; otherwise the id is stored and the editing
                    ' mode defers placement to a later interaction.
                    If Globale.ilPonte.Poligoni.Count = 0 Then
                        Inserisci_Opaca()
                        Me.zoomTutto(False)
                    Else
                        Me.pIdOpaca = IdOpaca
                        Me.Editing = E_EDITING.InserisciOpaca
                    End If
                End If
            End If
        Else
            ' The first format whose name starts with "AutoCAD." hands the whole format list and
            ' the data object to Importa_CAD, once only.
            Dim fmts() As String = e.Data.GetFormats
            Dim f As String
            For Each f In fmts
                If f.StartsWith("AutoCAD.") Then
                    Importa_CAD(fmts, e.Data)
                    Exit For
                End If
            Next
        End If
        ' Raised after every drop branch, even when nothing changed, such as text without '|'.
        RaiseEvent InvalidaCalcolo(Me, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Relies on pOpaca and pAngoloOpaca set by DragDrop and on p_xmm/p_ymm from DragOver. The
    ''' default length is max(1, 3·thickness/1000): a thickness of 300 gives 0.9, so 1, and 500
    ''' gives 1.5. The undo snapshot is pushed only on OK, and the structure is added with the
    ''' values as edited in the dialog.
    ''' </summary>
    Private Sub Inserisci_Opaca()
        On Error Resume Next
        Dim v As New frmStruttura()
        v.X = p_xmm
        v.Y = p_ymm
        v.Gruppo = pOpaca.Nome
        v.L = Math.Max(1, 3 * pOpaca.Spessore / 1000)
        v.Rettangolare = True
        v.Angolo = pAngoloOpaca
        If v.ShowDialog = DialogResult.OK Then ' premuto OK
            Undo_Push(True)
            TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.AggiungiStruttura(Globale.ilPonte, v.X, v.Y, v.L, pOpaca, v.Angolo, v.Rettangolare)
            Disegna(True)
        End If
    End Sub

    Private Sub Panel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        Panel1.MouseUp
        ' Each mouse release on the panel toggles whether the second split panel is collapsed.
        SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
    End Sub


    Public Sub CliccaModifica()
        Selezione_Modifica()
    End Sub

    ''' <summary>
    ''' Returns True as soon as any viewport entity is selected.
    ''' </summary>
    Public Function HoSelezione() As Boolean
        On Error Resume Next
        For Each ent As Entity In ViewportLayout1.Entities
            If ent.Selected Then Return True
        Next
        Return False
    End Function


    ''' <summary>
    ''' Seleziona il poligono alla posizione data se simulato=false.
    ''' ritorna l'ID del poligono se pizzicato, 
    ''' altrimenti -1
    ''' </summary>
    Private Function SelezionaDaPosizione(ByVal x As Single, ByVal y As Single, ByVal simulato As Boolean, ByVal traduciDaPixel As Boolean) As Integer
        ' The point is always projected from pixels; when traduciDaPixel is False, x and y are
        ' taken directly as model coordinates instead. The result stays -1 when no polygon
        ' contains the point.
        On Error Resume Next
        Dim Ritorno As Integer = -1

        Dim screenPoint As New System.Drawing.Point(x, y)

        Dim l As New List(Of System.Drawing.Point)
        l.Add(screenPoint)
        Dim pp = ViewportLayout1.ScreenToPlane(l, Plane.XY)

        If Not traduciDaPixel Then
            pp(0).X = x
            pp(0).Y = y
        End If

        If pp IsNot Nothing AndAlso pp.Length > 0 Then
            Dim p As WW.Math.Geometry.Polygon2D
            ' Every polygon is tested, so when the point lies inside several polygons the last one
            ' in collection order sets the return value, and each one found is selected unless
            ' simulato is set.
            For i As Integer = 0 To Globale.ilPonte.Poligoni.Count - 1
                p = Globale.ilPonte.Poligoni(i).getPoligono(False, False, 4)
                If p.IsInside(New WW.Math.Point2D(pp(0).X, pp(0).Y)) Then
                    For Each ent As Entity In ViewportLayout1.Entities
                        ' The polygon's entity is found by the "P|"+GUID tag prefix; the returned
                        ' index comes from the tag's third field, and Exit For leaves only this
                        ' entity loop.
                        If ent.EntityData IsNot Nothing AndAlso ent.EntityData.ToString.StartsWith("P|" + Globale.ilPonte.Poligoni(i).GUID) Then
                            If Not simulato Then
                                ent.Selected = True
                                ViewportLayout1.Invalidate()
                            End If
                            Ritorno = CInt(ent.EntityData.ToString.Split("|")(2))
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
        Return Ritorno
    End Function
End Class
