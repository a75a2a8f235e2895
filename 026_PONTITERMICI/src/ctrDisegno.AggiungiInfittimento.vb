' Turns selected polygon edges in the Eyeshot viewport into mesh-refinement segments or boundary
' conditions stored in ilPonte, and rebuilds the AdvTree1 side tree from ilPonte. Both add methods
' read the edge from the EntityData of a selected entity ("L|" + polygon point id + edge index).
' They close the polygon for a moment to reach the edge's end point, add the new object to
' ilPonte, and build a drawing entity for it. The entities are inserted at the head of the
' viewport list, and InvalidaCalcolo is raised. Albero_Aggiorna reuses existing root nodes by
' name, refills them from ilPonte, restores the previous selection by node name and finishes with
' Layers_Aggiorna.
Imports System.Math
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Toolbars
Imports devDept.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.DLGS
Imports TERMOLOG.Archivi.ABACO
Imports TERMOLOG.Archivi.PontiTermiciUI
Imports devDept.Graphics
Imports devDept.Eyeshot.Control
Imports System.Web.Services.Protocols
Imports devComponents
Imports DevComponents.AdvTree

Partial Public Class ctrDisegno
   Inherits System.Windows.Forms.UserControl

#Region "Events"
#End Region

#Region "Variables"
   ''' <summary>
   ''' Layer name given to every refinement bar created by SelectAggiungiInfittimento.
   ''' </summary>
   Private Const pInfittimenti As String = "Infittimenti"
   ''' <summary>
   ''' Text used for the dimensions root node ("Q") when Albero_Aggiorna has to create it.
   ''' </summary>
   Private Const pQuote As String = "Quote"

#End Region

#Region "Methods"
   ''' <summary>
   ''' For each selected polygon edge, stores a PonteTermicoFEM_SegmentoInfittimento with the edge's
   ''' rounded end points and draws a green Bar over it. Under On Error Resume Next a failing
   ''' statement is skipped and the loop goes on with the next statement instead of aborting.
   ''' </summary>
   Public Sub SelectAggiungiInfittimento()
      On Error Resume Next

      Dim tmp As New List(Of Entity)
      ' Leaves without any change or message when HoSelezione returns False.
      If HoSelezione() = False Then Exit Sub
      Dim sel As Entity
      For Each sel In Me.ViewportLayout1.Entities()
         If sel.Selected Then
            ' Only entities whose EntityData starts with "L|" (polygon edges) are used; other
            ' selected entities are ignored.
            If sel.EntityData.ToString.StartsWith("L|") Then

               'esempio: "L|3e60f106-de1b-429d-bd46-caf515db512d|3"  (ultimo valore = indice linea)
               Dim IndexLinea As Integer = CInt(sel.EntityData.ToString.Split("|"c)(2))
               'recupero indice poligono
               Dim IndexPoly As Integer = ilPonte.getIndexOf_PoligonoFromPunto(sel.EntityData.ToString.Split("|"c)(1))
               ' Appending a clone of point 0 closes the ring so that Punti(IndexLinea + 1) exists
               ' even for the last edge: with 4 points, edge 3 runs from Punti(3) to the clone at
               ' Punti(4). The clone is removed again right after the coordinates are read.
               ilPonte.Poligoni(IndexPoly).Punti.Add(CType(ilPonte.Poligoni(IndexPoly).Punti(0).Clone, TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto))

               ' Coordinates are rounded to 5 decimals, e.g. 1.2345678 becomes 1.23457, so the
               ' stored segment matches the edge to that precision.
               Dim xA As Double = System.Math.Round(ilPonte.Poligoni(IndexPoly).Punti(IndexLinea).x, 5)
               Dim yA As Double = System.Math.Round(ilPonte.Poligoni(IndexPoly).Punti(IndexLinea).y, 5)
               Dim xB As Double = System.Math.Round(ilPonte.Poligoni(IndexPoly).Punti(IndexLinea + 1).x, 5)
               Dim yB As Double = System.Math.Round(ilPonte.Poligoni(IndexPoly).Punti(IndexLinea + 1).y, 5)

               'In ogni caso cancello l'ultimo segmento
               ilPonte.Poligoni(IndexPoly).Punti.RemoveAt(ilPonte.Poligoni(IndexPoly).Punti.Count - 1)

               ' The name uses the list count after the add, so the first segment is "Infittimento
               ' 1", the second "Infittimento 2".
               ilPonte.SegmentiInfittimento.Add(New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoInfittimento)
               ilPonte.SegmentiInfittimento(ilPonte.SegmentiInfittimento.Count - 1).Nome = String.Format("Infittimento {0}", ilPonte.SegmentiInfittimento.Count.ToString)
               ilPonte.SegmentiInfittimento(ilPonte.SegmentiInfittimento.Count - 1).PuntoA = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(xA, yA)
               ilPonte.SegmentiInfittimento(ilPonte.SegmentiInfittimento.Count - 1).PuntoB = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(xB, yB)

               ' Bar from A to B at z = 0 with radius 0.005 and 8 slices, giving a thin tube
               ' visible over the edge line.
               Dim b As New Bar(xA, yA, 0, xB, yB, 0, 0.005, 8)

               b.LayerName = pInfittimenti
               ' With byLayer methods the layer's colour and weight drive the display; the
               ' explicit Color and LineWeight apply only if the method is changed.
               b.ColorMethod = colorMethodType.byLayer
               b.Color = Color.Green
               b.LineWeight = 0.1
               b.LineWeightMethod = colorMethodType.byLayer
               ' The "I|" prefix plus the segment GUID ties the bar back to its segment, in the
               ' same tagging scheme as the "L|" edges.
               b.EntityData = "I|" & ilPonte.SegmentiInfittimento(ilPonte.SegmentiInfittimento.Count - 1).GUID
               tmp.Add(b)
            End If
         End If
      Next

      ' Selection is cleared so the processed edges are no longer selected, and the new bars are
      ' inserted at index 0, ahead of the existing entities.
      If tmp.Count > 0 Then
         ViewportLayout1.Entities.ClearSelection()
         ViewportLayout1.Entities.InsertRange(0, tmp)
         ' The bounding box is recomputed only when the viewport holds entities.
         If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
         End If
         ViewportLayout1.Invalidate()
         ' Signals that stored results no longer match the geometry.
         RaiseEvent InvalidaCalcolo(Me, New System.EventArgs)
      Else
         ' Shown when no selected entity was a polygon edge, so nothing was added.
         MsgBox(My.Resources.Resources.Nessun_infittimento_aggiunto, vbInformation, My.Resources.Resources.Attenzione)
      End If

   End Sub

   ''' <summary>
   ''' Opens frmSingolaCC with a prefilled PonteTermicoFEM_CondizioneAlContorno and, on OK, adds one
   ''' clone of it for each selected polygon edge, drawn by Disegna_CreaCondizioneAlContorno.
   ''' </summary>
   Public Sub SelectAggiungiCondizioneAlContorno()
      On Error Resume Next

      Dim tmp As New List(Of Entity)
      If HoSelezione() = False Then Exit Sub

      Dim Xa As Double
      Dim Ya As Double
      Dim Xb As Double
      Dim Yb As Double

      Dim to_insert_a As Boolean = False
      Dim to_insert_b As Boolean = False

      Dim Dlg As New frmSingolaCC
      Dlg.CC = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno

      ' Both flags are reassigned on every pass, so only the last condition in the list decides
      ' them; with an empty list both stay False.
      For i As Integer = 0 To ilPonte.CondizioniAlContorno.Count - 1
         to_insert_a = ilPonte.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Esterno '1
         to_insert_b = ilPonte.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Interno '0
      Next

      ' "And" binds looser than "=", so this reads to_insert_a And (to_insert_b = False). If the
      ' last condition is Esterno, the default is an Interno condition at 20 °C with RSuperficiale
      ' 0.13.
      If to_insert_a And to_insert_b = False Then
         Dlg.CC.RSuperficiale = 0.13
         Dlg.CC.Temperatura = 20
         Dlg.CC.Posizione = E_POSIZIONE.Interno
      Else
         ' If the last condition is Interno, the default is Esterno, with the temperature taken
         ' from VerificaSuperficiale.Tmin; in every other case (empty list, other positions) it
         ' falls back to Interno at 20 °C.
         If to_insert_a = False And to_insert_b Then
            Dlg.CC.RSuperficiale = 0.13
            '***troppo spesso mi capita che la condizione esterna sia errata....
            Dlg.CC.Temperatura = ilPonte.VerificaSuperficiale.Tmin
            Dlg.CC.Posizione = E_POSIZIONE.Esterno
         Else
            Dlg.CC.RSuperficiale = 0.13
            Dlg.CC.Temperatura = 20
            Dlg.CC.Posizione = E_POSIZIONE.Interno
         End If
      End If

      ' Only a horizontal weight direction presets a horizontal flow; otherwise DirezioneFlusso
      ' keeps the value of the new object.
      If ilPonte.DirezionePeso = E_DIREZIONE_PESO.Orizzontale Then
         Dlg.CC.DirezioneFlusso = E_DIREZIONE_FLUSSO.Orizzontale
      End If

      ' Nothing is added unless the dialog returns OK; on cancel tmp stays empty and the final
      ' block is skipped.
      If Dlg.ShowDialog = DialogResult.OK Then
         For Each sel As devDept.Eyeshot.Entities.Entity In Me.ViewportLayout1.Entities()
            If sel.Selected Then
               If sel.EntityData.ToString.StartsWith("L|") Then
                  'esempio: "L|3e60f106-de1b-429d-bd46-caf515db512d|3"  (ultimo valore = indice linea)
                  Dim Indiceriga As Integer = CInt(sel.EntityData.ToString.Split("|"c)(2))
                  'recupero indice poligono
                  Dim Indicepoligono As Integer = ilPonte.getIndexOf_PoligonoFromPunto(sel.EntityData.ToString.Split("|"c)(1))
                  ' Same temporary closing point as in SelectAggiungiInfittimento, so the last
                  ' edge can reach point 0; it is removed once the coordinates are read.
                  ilPonte.Poligoni(Indicepoligono).Punti.Add(CType(ilPonte.Poligoni(Indicepoligono).Punti(0).Clone, TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto))

                  Xa = System.Math.Round(ilPonte.Poligoni(Indicepoligono).Punti(Indiceriga).x, 5)
                  Ya = System.Math.Round(ilPonte.Poligoni(Indicepoligono).Punti(Indiceriga).y, 5)
                  Xb = System.Math.Round(ilPonte.Poligoni(Indicepoligono).Punti(Indiceriga + 1).x, 5)
                  Yb = System.Math.Round(ilPonte.Poligoni(Indicepoligono).Punti(Indiceriga + 1).y, 5)
                  'In ogni caso cancello l'ultimo segmento
                  ilPonte.Poligoni(Indicepoligono).Punti.RemoveAt(ilPonte.Poligoni(Indicepoligono).Punti.Count - 1)

                  ' Each edge gets its own clone with a fresh GUID, so several selected edges
                  ' never share one condition object.
                  Dim tmpCC As PonteTermicoFEM_CondizioneAlContorno = CType(Dlg.CC.Clone, PonteTermicoFEM_CondizioneAlContorno)
                  tmpCC.GUID = Guid.NewGuid.ToString
                  tmpCC.PuntoA = New PonteTermicoFEM_Punto(Xa, Ya)
                  tmpCC.PuntoB = New PonteTermicoFEM_Punto(Xb, Yb)

                  ilPonte.CondizioniAlContorno.Add(tmpCC)

                  ' The index passed is that of the condition just added; the returned entity is
                  ' cast to Line.
                  Dim L As Line = CType(Disegna_CreaCondizioneAlContorno(Xa, Ya, Xb, Yb, tmpCC.Posizione, tmpCC.GUID, ilPonte.CondizioniAlContorno.Count - 1), Line)

                  tmp.Add(L)
               End If
            End If
         Next
      End If
      ' Unlike the refinement command, no message is shown when nothing was added.
      If tmp.Count > 0 Then
         ViewportLayout1.Entities.InsertRange(0, tmp)
         ViewportLayout1.Entities.ClearSelection()
         If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
         End If
         ViewportLayout1.Invalidate()
         RaiseEvent InvalidaCalcolo(Me, New System.EventArgs)
      End If
   End Sub


#End Region


   ''' <summary>
   ''' Rebuilds the tree groups from ilPonte. TieniSelezione reselects the previously selected node
   ''' by name; AggiornaDisegno = False marks that reselection through AdvTree1.Tag.
   ''' </summary>
   Private Sub Albero_Aggiorna(Optional ByVal TieniSelezione As Boolean = False, Optional ByVal AggiornaDisegno As Boolean = True)

      On Error Resume Next

      ' The roots are looked up by name among top-level nodes only; when found they are reused and
      ' emptied rather than recreated.
      Dim RootM() As Node = AdvTree1.Nodes.Find("M", False)
      Dim RootP() As Node = AdvTree1.Nodes.Find("P", False)
      Dim RootC() As Node = AdvTree1.Nodes.Find("C", False)
      Dim RootA() As Node = AdvTree1.Nodes.Find("A", False)
      Dim RootW() As Node = AdvTree1.Nodes.Find("W", False)
      Dim RootE() As Node = AdvTree1.Nodes.Find("E", False)
      Dim RootL() As Node = AdvTree1.Nodes.Find("L", False)
      Dim RootQ() As Node = AdvTree1.Nodes.Find("Q", False)
      Dim RootD() As Node = AdvTree1.Nodes.Find("D", False)

      ' The selected node's name is saved before the children are cleared, because the node
      ' objects are replaced.
      Dim Selezionato As String = ""
      If TieniSelezione Then
         If AdvTree1.SelectedNode IsNot Nothing Then
            Selezionato = AdvTree1.SelectedNode.Name
         End If
      End If

      AdvTree1.FullRowSelect = True
      AdvTree1.HideSelection = False
      ' BeginUpdate holds repainting until EndUpdate at the end of the rebuild.
      AdvTree1.BeginUpdate()

      'Inserisco un nuovo nodo principale...
      Dim sr As Node
      If RootM.Length > 0 Then
         sr = RootM(0)
         sr.Nodes.Clear()
      Else
         sr = New Node
         sr.Text = My.Resources.Materiali_utilizzati 'updater 13
         sr.Name = "M"
         sr.Tag = 0 '0 = materiali utizzati, 1=poligoni, 2=condizione al contorno
         sr.Style = pStileBold
         sr.Tooltip = "Elenco dei soli materiali presenti nel disegno corrente"
         AdvTree1.Nodes.Add(sr)
      End If

      Dim srP As Node
      If RootP.Length > 0 Then
         srP = RootP(0)
         srP.Nodes.Clear()
      Else
         srP = New Node

         srP.Text = My.Resources.Poligoni
         srP.Name = "P"
         srP.Tag = 1
         srP.Style = pStileBold
         srP.Tooltip = "Elenco dei poligoni (strati di materiali) presenti nel disegno corrente"

         AdvTree1.Nodes.Add(srP)
      End If


      ' theNodes collects material nodes, theNodesP one group node per polygon name, and
      ' theMaterialiID the material Ids already listed.
      Dim theNodes As New List(Of Node)
      Dim theNodesP As New List(Of Node)
      Dim theMaterialiID As New List(Of Integer)
      Dim IDM As Integer
      Dim NodeP As Node
      Dim tmpStringaP As String = ""
      Dim NodoP As Node
      Dim stile As New DevComponents.DotNetBar.ElementStyle
      stile.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.None
      ColumnHeader1.Width.AutoSize = False
      ColumnHeader2.Width.AutoSize = False
      ColumnHeader2.Width.Absolute = 70
      ColumnHeader2.CellsBackColor = Color.White
      ' The first column takes the width left over, e.g. a 300 px tree with a 17 px scrollbar
      ' gives 300 - 70 - 17 - 5 = 208 px.
      ColumnHeader1.Width.Absolute = AdvTree1.Width - ColumnHeader2.Width.Absolute - SystemInformation.VerticalScrollBarWidth - 5

      Dim trovatoconduttivitaalta As Boolean
      For i As Integer = 0 To ilPonte.Poligoni.Count - 1

         IDM = ilPonte.Poligoni(i).Materiale.Id 'updater 13
         'Key poligoni
         tmpStringaP = "P" & "|" & "0" & "|" & ilPonte.Poligoni(i).Nome

         NodoP = Nothing
         For nodeIndex As Integer = 0 To theNodesP.Count - 1
            If theNodesP.Item(nodeIndex).Name = tmpStringaP Then
               NodoP = theNodesP.Item(nodeIndex)
               Exit For
            End If
         Next
         'non ho trovato stringa poligoni'
         If NodoP Is Nothing Then
            NodoP = New Node
            NodoP.Text = ilPonte.Poligoni(i).Nome
            NodoP.Tooltip = ilPonte.Poligoni(i).ToString
            NodoP.Style = stile
            NodoP.Name = tmpStringaP
            NodoP.Tag = i
            NodoP.Tooltip = "Poligono: doppio clic per modificare"
            theNodesP.Add(NodoP)
         End If

         NodeP = New Node
         NodeP.Text = String.Format("{0} [{1}]", ilPonte.Poligoni(i).Codice, ilPonte.Poligoni(i).Materiale.Nome)
         ' Polygons with refinement get a second cell reading "infittito" in the 70 px column.
         If ilPonte.Poligoni(i).Infittimento Then
            NodeP.Cells.Add(New Cell("infittito"))
            NodeP.Cells(1).Tooltip = "mesh infittita"
            NodeP.Cells(1).ShowToolTips = True
            NodeP.Cells(1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
            NodeP.Cells(1).StyleNormal.Font = New Font("segoe ui", 8)
            NodeP.Cells(1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
         End If

         NodeP.Tooltip = ilPonte.Poligoni(i).ToString

         ' Key "p|" + index and Tag = index point to the polygon's position in ilPonte.Poligoni.
         NodeP.Name = "p" & "|" & i.ToString
         NodeP.Style = stile
         NodeP.StyleExpanded = stile
         NodeP.Tag = i

         ' A Lambda of 200 or more flags the layer: both the polygon node and its group get the
         ' warning icon, the group is expanded, and the "P" root is expanded after the loop.
         If ilPonte.Poligoni(i).Materiale.Lambda >= 200 Then
            NodeP.Image = My.Resources.Resources.limiti_16
            NodeP.Tooltip &= vbCrLf & My.Resources.La_conduttività_di_questo_stra
            NodoP.Image = My.Resources.Resources.limiti_16
            NodoP.Tooltip = My.Resources.Uno_o_più_strati_hanno_una_con
            NodoP.Expanded = True
            trovatoconduttivitaalta = True
         Else
            NodeP.Image = My.Resources.Resources.generica_TV
         End If

         NodoP.Nodes.Add(NodeP)

         ' A material node is built only for the first polygon that uses each material Id; e.g. if
         ' polygons 0 and 2 both use Id 5, one node named "m|0" is listed.
         If theMaterialiID.Contains(IDM) Then
            Continue For
         End If

         theMaterialiID.Add(IDM)

         NodeP = New Node
         NodeP.Text = ilPonte.Poligoni(i).Materiale.Nome
         NodeP.Name = "m" & "|" & i.ToString
         NodeP.Tooltip = String.Format("Materiale dello strato: {0}", NodeP.Text)
         ' The second cell shows lambda with three decimals, e.g. 0.0351 becomes "λ=0.035"
         ' (separator per current culture).
         NodeP.Cells.Add(New Cell("λ=" & ilPonte.Poligoni(i).Materiale.Lambda.ToString("N3")))
         NodeP.Cells(1).Tooltip = NodeP.Cells(1).Text
         NodeP.Cells(1).ShowToolTips = True


         NodeP.Tag = IDM

         If ilPonte.Poligoni(i).Materiale.Lambda >= 200 Then
            NodeP.Image = My.Resources.Resources.limiti_16
            NodeP.Tooltip = My.Resources.Materiale_a_conduttività_eleva
         Else
            NodeP.Image = My.Resources.Resources.generica_TV
         End If

         theNodes.Add(NodeP)


      Next i
      sr.Nodes.AddRange(theNodes.ToArray)
      srP.Nodes.AddRange(theNodesP.ToArray)
      If trovatoconduttivitaalta Then srP.Expand()


      'METTO TUTTI I BORDI POSSIBILI

      'Inserisco un nuovo nodo principale...

      Dim srC As Node
      If RootC.Length > 0 Then
         srC = RootC(0)
         srC.Nodes.Clear()
      Else
         srC = New Node

         srC.Text = My.Resources.Condizioni_al_contorno 'Aggiornamento versione 13
         srC.Name = "C"
         srC.Tag = 2 '2=condizione al contorno
         srC.Style = pStileBold
         srC.Tooltip = "Elenco delle temperature di bordo (condizioni al contorno) con cui viene calcolato il ponte termico"
         AdvTree1.Nodes.Add(srC)
      End If
      ' theNodes is reused for each group, so it is cleared before it is filled again.
      theNodes.Clear()

      For i As Integer = 0 To ilPonte.CondizioniAlContorno.Count - 1
         Dim CC = ilPonte.CondizioniAlContorno(i)

         NodeP = New Node
         ' Text such as "T=20.0°C", with " - " and the condition name added when the name is not
         ' empty.
         NodeP.Text = String.Format("T={0}°C", CC.Temperatura.ToString("N1"))
         If CC.NomeCondizione <> "" Then
            NodeP.Text &= " - " & CC.NomeCondizione
         End If
         NodeP.Name = "c" & "|" & i.ToString
         NodeP.Tag = i
         NodeP.Image = My.Resources.Resources.generica_TV
         NodeP.Tooltip = "Doppio clic per modificare"
         theNodes.Add(NodeP)
         CC = Nothing
      Next
      srC.Nodes.AddRange(theNodes.ToArray)

      Dim srL As Node
      If RootL.Length > 0 Then
         srL = RootL(0)
         srL.Nodes.Clear()
      Else
         srL = New Node

         srL.Text = "Linee di calcolo"
         srL.Name = "L"
         srL.Tag = 10
         srL.Style = pStileBold
         srL.Tooltip = "Elenco delle linee di calcolo usate per calcolare la trasmittanza del ponte termico"
         AdvTree1.Nodes.Add(srL)
      End If
      theNodes.Clear()

      ' Child nodes use the key "l|" + index into SegmentiDiMisura; the text adds the orientation
      ' word only for vertical or horizontal segments.
      For i As Integer = 0 To ilPonte.SegmentiDiMisura.Count - 1
         Dim si = ilPonte.SegmentiDiMisura(i)
         NodeP = New Node
         NodeP.Text = $"{si.Nome} - {si.Tipo.ToString} "
         If si.isVerticale Then
            NodeP.Text &= My.Resources.verticale
         ElseIf si.isOrizzontale Then
            NodeP.Text &= My.Resources.orizzontale
         End If
         NodeP.Name = "l" & "|" & i.ToString
         NodeP.Tag = i
         NodeP.Image = My.Resources.Resources.generica_TV
         NodeP.Tooltip = "Doppio clic per modificare"
         theNodes.Add(NodeP)
         si = Nothing
      Next
      srL.Nodes.AddRange(theNodes.ToArray)

      Dim srW As Node
      If RootW.Length > 0 Then
         srW = RootW(0)
         srW.Nodes.Clear()
      Else
         srW = New Node

         srW.Text = My.Resources.Commenti
         srW.Name = "W"
         srW.Tag = 0
         srW.Style = pStileBold
         srW.Tooltip = "Elenco dei commenti testuali presenti nel disegno"
         AdvTree1.Nodes.Add(srW)
      End If
      theNodes.Clear()

      ' ilPonte.Callout is split across two groups: SoloTesto items go under "W", the others under
      ' "E". Both keep i as the index into the same list.
      For i As Integer = 0 To ilPonte.Callout.Count - 1
         Dim si = ilPonte.Callout(i)
         If si.SoloTesto Then
            NodeP = New Node
            ' Texts of 20 characters or more are cut, e.g. a 25-character text shows its first 20
            ' characters plus "...".
            If si.Testo.Length < 20 Then
               NodeP.Text = si.Testo
            Else
               NodeP.Text = si.Testo.Substring(0, 20) & "..."
            End If
            NodeP.Name = "w" & "|" & i.ToString
            NodeP.Tag = i
            NodeP.Tooltip = "Doppio clic per modificare"
            NodeP.Image = My.Resources.Resources.generica_TV
            theNodes.Add(NodeP)
            si = Nothing
         End If
      Next
      srW.Nodes.AddRange(theNodes.ToArray)


      Dim srE As Node
      If RootE.Length > 0 Then
         srE = RootE(0)
         srE.Nodes.Clear()
      Else
         srE = New Node

         srE.Text = "Callout"
         srE.Name = "E"
         srE.Tag = 0
         srE.Style = pStileBold
         srE.Tooltip = "Elenco dei callout presenti nel disegno corrente"
         AdvTree1.Nodes.Add(srE)
      End If
      theNodes.Clear()

      For i As Integer = 0 To ilPonte.Callout.Count - 1
         Dim si = ilPonte.Callout(i)
         If Not si.SoloTesto Then
            NodeP = New Node
            If si.Testo.Length < 20 Then
               NodeP.Text = si.Testo
            Else
               NodeP.Text = si.Testo.Substring(0, 20) & "..."
            End If
            NodeP.Name = "e" & "|" & i.ToString
            NodeP.Tag = i
            NodeP.Image = My.Resources.Resources.generica_TV
            NodeP.Tooltip = "Doppio clic per modificare"
            theNodes.Add(NodeP)
            si = Nothing
         End If
      Next
      srE.Nodes.AddRange(theNodes.ToArray)

      Dim srQ As Node
      If RootQ.Length > 0 Then
         srQ = RootQ(0)
         srQ.Nodes.Clear()
      Else
         srQ = New Node

         srQ.Text = pQuote
         srQ.Name = "Q"
         srQ.Tag = 0
         srQ.Style = pStileBold
         srQ.Tooltip = "Elenco delle quotature"
         AdvTree1.Nodes.Add(srQ)
      End If

      theNodes.Clear()

      For i As Integer = 0 To ilPonte.Quote.Count - 1
         Dim si = ilPonte.Quote(i)
         NodeP = New Node
         ' Euclidean distance between the two points, e.g. A(0,0) and B(3,4) give "L=5.00".
         Dim lunghezzaCollegamento As Double = Sqrt(Pow(si.PuntoA.x - si.PuntoB.x, 2) + Pow(si.PuntoA.y - si.PuntoB.y, 2))
         NodeP.Text = String.Format("L={0}", lunghezzaCollegamento.ToString("N2"))
         NodeP.Name = "q" & "|" & i.ToString
         NodeP.Tag = i
         NodeP.Image = My.Resources.Resources.generica_TV
         NodeP.Tooltip = "Doppio clic per modificare"
         theNodes.Add(NodeP)
         si = Nothing
      Next
      srQ.Nodes.AddRange(theNodes.ToArray)

      Dim srD As Node
      If RootD.Length > 0 Then
         srD = RootD(0)
         srD.Nodes.Clear()
      Else
         srD = New Node
         srD.Text = "Linee di costruzione"
         srD.Name = "D"
         srD.Tag = 0
         srD.Style = pStileBold
         srD.Tooltip = "Elenco delle linee di costruzione"
         AdvTree1.Nodes.Add(srD)
      End If

      theNodes.Clear()

      For i As Integer = 0 To ilPonte.LineeCostruzione.Count - 1
         Dim si = ilPonte.LineeCostruzione(i)
         NodeP = New Node
         Dim lunghezzaCollegamento As Double = Sqrt(Pow(si.PuntoA.x - si.PuntoB.x, 2) + Pow(si.PuntoA.y - si.PuntoB.y, 2))
         ' The label shows PuntoC through its ToString.
         NodeP.Text = String.Format("P={0}", si.PuntoC.ToString)
         NodeP.Name = "d" & "|" & i.ToString
         NodeP.Tag = i
         NodeP.Image = My.Resources.Resources.generica_TV
         NodeP.Tooltip = "Doppio clic per modificare"
         theNodes.Add(NodeP)
         si = Nothing
      Next
      srD.Nodes.AddRange(theNodes.ToArray)

      'Cerco il nodo selezionato...
      If Selezionato <> "" Then
         ' The saved name is searched through the whole tree; since keys hold list indexes, the
         ' selection follows the position, not the object.
         RootM = AdvTree1.Nodes.Find(Selezionato, True)
         If RootM.Length > 0 Then
            If AggiornaDisegno = False Then
               ' While AggiornaDisegno is False, AdvTree1.Tag holds "A" for the whole time the
               ' selection is set and made visible, and is emptied afterwards.
               AdvTree1.Tag = "A"
            End If
            AdvTree1.SelectedNode = RootM(0)
            If AdvTree1.SelectedNode.Parent IsNot Nothing Then
               AdvTree1.SelectedNode.Parent.Expand()
            End If
            AdvTree1.SelectedNode.EnsureVisible()
            If AggiornaDisegno = False Then
               AdvTree1.Tag = ""
            End If
         End If
      End If

      AdvTree1.EndUpdate()
      ' Layers_Aggiorna runs after EndUpdate on every rebuild.
      Layers_Aggiorna()

   End Sub

End Class
