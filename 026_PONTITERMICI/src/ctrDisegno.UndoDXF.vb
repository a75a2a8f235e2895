' Connects the drawing control to the thermal-bridge model in Globale.ilPonte: it copies the
' viewport selection back to model items, merges selected polygons, keeps file-based undo and
' redo, and imports or exports CAD and EMF drawings. Viewport entities are tied to model items by
' EntityData strings of the form prefix|…|index, where the prefix letter picks the collection and
' the third field is the position in it. Undo and redo are two stacks of temporary file names,
' each file a full XML snapshot written by IO_SalvaFast and read back by IO_CaricaFast, so an edit
' must call Undo_Push before it changes Globale.ilPonte. Every routine except Undo_CanUndo and
' Undo_CanRedo runs under On Error Resume Next, so a failing statement is skipped and the routine
' goes on.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Graphics
Imports devDept.Graphics.CustomEntities
Imports devDept.Serialization
Imports GeometriaSemplice
Imports Meta.Numerics.Analysis
Imports Meta.Numerics.Statistics
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Stratigrafie
Imports TERMOLOG.Archivi.PontiTermici
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

#Region "Selezione"

    ''' <summary>
    ''' Mirrors the viewport selection onto the Selezionato flags of the model items and returns
    ''' True when at least one tagged entity is selected; untagged entities and an empty viewport
    ''' give False.
    ''' </summary>
    Public Function Selezione_TrasferisciSelezione() As Boolean
        On Error Resume Next

        ' All six collections are reset first so that only entities selected right now can set a
        ' flag below.
        Globale.ilPonte.SegmentiInfittimento.ForEach(Sub(p) p.Selezionato = False)
        Globale.ilPonte.CondizioniAlContorno.ForEach(Sub(p) p.Selezionato = False)
        Globale.ilPonte.Poligoni.ForEach(Sub(p) p.Selezionato = False)
        Globale.ilPonte.Callout.ForEach(Sub(p) p.Selezionato = False)
        Globale.ilPonte.SegmentiDiMisura.ForEach(Sub(p) p.Selezionato = False)
        Globale.ilPonte.LineeCostruzione.ForEach(Sub(p) p.Selezionato = False)

        Dim Indice As Integer
        Dim EntitaSelezionata As Boolean
        For Each ent In ViewportLayout1.Entities
            ' Entities with no tag, or a tag without a separator, belong to no model item and are
            ' skipped.
            If ent.EntityData Is Nothing OrElse Not ent.EntityData.ToString.Contains("|") Then Continue For
            ' The index is the third field, so a tag such as "P|a|3" addresses Poligoni(3).
            Indice = CInt(ent.EntityData.ToString.Split("|")(2))
            If ent.EntityData.ToString.StartsWith("I|") Then
                ' The flag is OR-ed rather than assigned, so when several entities map to the same
                ' item, any one of them being selected keeps the item selected.
                Globale.ilPonte.SegmentiInfittimento(Indice).Selezionato = Globale.ilPonte.SegmentiInfittimento(Indice).Selezionato Or ent.Selected
            ElseIf ent.EntityData.ToString.StartsWith("C|") Then
                Globale.ilPonte.CondizioniAlContorno(Indice).Selezionato = Globale.ilPonte.CondizioniAlContorno(Indice).Selezionato Or ent.Selected
            ElseIf ent.EntityData.ToString.StartsWith("P|") Then
                Globale.ilPonte.Poligoni(Indice).Selezionato = Globale.ilPonte.Poligoni(Indice).Selezionato Or ent.Selected
            ElseIf ent.EntityData.ToString.StartsWith("W|") Then
                ' Both the W and E prefixes address the Callout collection.
                Globale.ilPonte.Callout(Indice).Selezionato = Globale.ilPonte.Callout(Indice).Selezionato Or ent.Selected
            ElseIf ent.EntityData.ToString.StartsWith("E|") Then
                Globale.ilPonte.Callout(Indice).Selezionato = Globale.ilPonte.Callout(Indice).Selezionato Or ent.Selected
            ElseIf ent.EntityData.ToString.StartsWith("M|") Then
                Globale.ilPonte.SegmentiDiMisura(Indice).Selezionato = Globale.ilPonte.SegmentiDiMisura(Indice).Selezionato Or ent.Selected
            ElseIf ent.EntityData.ToString.StartsWith("D|") Then
                Globale.ilPonte.LineeCostruzione(Indice).Selezionato = Globale.ilPonte.LineeCostruzione(Indice).Selezionato Or ent.Selected
            End If
            If ent.Selected Then EntitaSelezionata = True
        Next

        Return EntitaSelezionata

    End Function


    ''' <summary>
    ''' Merges the selected polygons into one base polygon by repeated geometric union, removes the
    ''' polygons absorbed into it and redraws; fewer than two selected polygons only shows a
    ''' message.
    ''' </summary>
    Public Sub UnisciPoligoni()
        On Error Resume Next
        Dim PoligoniSelezionati As New List(Of PonteTermicoFEM_Poligono)
        For Each ent As Entity In ViewportLayout1.Entities
            If ent.Selected Then
                ' Selected entities with prefixes other than P contribute nothing; only polygons
                ' are gathered.
                If ent.EntityData.ToString.StartsWith("I|") Then
                ElseIf ent.EntityData.ToString.StartsWith("C|") Then
                Else
                    If ent.EntityData.ToString.StartsWith("P|") Then
                        Dim indice As Integer = ent.EntityData.ToString.Split("|")(2)
                        PoligoniSelezionati.Add(Globale.ilPonte.Poligoni(indice))

                    ElseIf ent.EntityData.ToString.StartsWith("W|") Then
                    ElseIf ent.EntityData.ToString.StartsWith("E|") Then
                    ElseIf ent.EntityData.ToString.StartsWith("M|") Then
                    End If
                End If
            End If
        Next

        If PoligoniSelezionati.Count > 1 Then
            Dim frmPoligoni As New frmUnisci With {.PoligoniSelezionati = PoligoniSelezionati}
            ' Collects the distinct material ids of the selection to decide whether the user must
            ' choose which polygon survives.
            Dim elencoMateriali As New List(Of Integer)
            For Each pol In PoligoniSelezionati
                If Not elencoMateriali.Contains(pol.Materiale.Id) Then
                    elencoMateriali.Add(pol.Materiale.Id)
                End If
            Next
            ' With a single material the dialog is skipped and the first selected polygon is the
            ' base; otherwise the dialog sets idPoligono and a non-OK result abandons the merge.
            If elencoMateriali.Count = 1 OrElse frmPoligoni.ShowDialog() = DialogResult.OK Then
                If elencoMateriali.Count = 1 Then frmPoligoni.idPoligono = 0

                Dim daCancellare As New List(Of Integer)
                Dim poligoni As New List(Of WW.Math.Geometry.Polygon2D)
                Dim pol2 As New List(Of WW.Math.Geometry.Polygon2D)
                Dim uni As List(Of WW.Math.Geometry.Polygon2D) = Nothing
                ' The base polygon's outline starts the running union; every other selected
                ' polygon is then united with it in turn.
                poligoni.Add(PoligoniSelezionati(frmPoligoni.idPoligono).getPoligono(False, True, 8))
                For c As Integer = 0 To PoligoniSelezionati.Count - 1
                    If c = frmPoligoni.idPoligono Then Continue For
                    pol2.Clear()
                    pol2.Add(PoligoniSelezionati(c).getPoligono(False, True, 8))
                    ' GetUnion returns one polygon when the shapes touch and more when they stay
                    ' apart.
                    uni = WW.Math.Geometry.Polygon2D.GetUnion(poligoni, pol2)
                    poligoni.Clear()
                    If uni IsNot Nothing AndAlso uni.Count > 0 Then
                        ' A result with more than one polygon means polygon c did not join; c is
                        ' recorded and the element at index 1 is dropped, so the running union
                        ' keeps its first polygon.
                        If uni.Count > 1 Then
                            daCancellare.Add(c)
                            uni.RemoveAt(1)
                        End If
                        poligoni = uni
                    End If
                Next
                ' The snapshot is taken after the geometry is computed but before any model
                ' collection changes, so Undo restores the unmerged polygons.
                Undo_Push(True)

                For c As Integer = 0 To PoligoniSelezionati.Count - 1
                    If c = frmPoligoni.idPoligono Then Continue For
                    ' Polygons recorded as disjoint stay in the model; only those absorbed into
                    ' the union are removed.
                    If daCancellare.Contains(c) Then Continue For
                    Globale.ilPonte.Poligoni.Remove(PoligoniSelezionati(c))
                Next

                ' The base polygon keeps its identity and material but takes the points of the
                ' first outline of the last union result; Exit For stops after that outline.
                PoligoniSelezionati(frmPoligoni.idPoligono).Punti.Clear()
                For p1 As Integer = 0 To uni.Count - 1
                    For p2 As Integer = 0 To uni(p1).Count - 1
                        PoligoniSelezionati(frmPoligoni.idPoligono).Punti.Add(New PonteTermicoFEM_Punto(uni(p1)(p2).X, uni(p1)(p2).Y))
                    Next
                    Exit For
                Next

                Disegna(True)
            End If
            frmPoligoni.Dispose()
        Else
            MsgBox(My.Resources.Devi_selezionare_almeno_due_po, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

    ''' <summary>
    ''' Makes the pSegmentiCalcolo layer visible and editable, then calls Layers_Aggiorna.
    ''' </summary>
    Public Sub accendilayerSegmentiCalcolo()
        On Error Resume Next
        ViewportLayout1.Layers(pSegmentiCalcolo).Visible = True
        ViewportLayout1.Layers(pSegmentiCalcolo).Locked = False
        Layers_Aggiorna()
    End Sub

#End Region

#Region "Undo-Redo"

    ''' <summary>
    ''' Deletes every snapshot file and empties both stacks, leaving nothing to undo or redo.
    ''' </summary>
    Public Sub Undo_Clear()
        On Error Resume Next
        Undo_KillAll()
        If pUndoRedo.Count > 0 Then pUndoRedo.Clear()
        If pUndoRedoShadow.Count > 0 Then pUndoRedoShadow.Clear()
    End Sub

    ''' <summary>
    ''' Records the current model as an undo point; the caller then changes Globale.ilPonte.
    ''' </summary>
    Public Sub Undo_Push(Optional AncheGriglia As Boolean = True)
        On Error Resume Next
        ' GetTempFileName creates a new empty file, which IO_SalvaFast then fills with the
        ' snapshot.
        Dim nomeFileUndo As String = My.Computer.FileSystem.GetTempFileName
        pUndoRedo.Push(nomeFileUndo)
        IO_SalvaFast(nomeFileUndo)
        ' A new edit makes the redo history meaningless, so its files are deleted and the redo
        ' stack emptied.
        For Each nomeFileRedo As String In pUndoRedoShadow
            If IO.File.Exists(nomeFileRedo) Then IO.File.Delete(nomeFileRedo)
        Next
        pUndoRedoShadow.Clear()
    End Sub

    ''' <summary>
    ''' Discards the newest undo point without restoring it, deleting its file.
    ''' </summary>
    Public Sub Undo_KillLast()
        On Error Resume Next
        Dim nomeFileUndo As String = pUndoRedo.Pop
        If IO.File.Exists(nomeFileUndo) Then IO.File.Delete(nomeFileUndo)
    End Sub

    ''' <summary>
    ''' Restores the latest undo point; an empty stack only beeps.
    ''' </summary>
    Public Sub Undo()
        On Error Resume Next
        If pUndoRedo.Count = 0 Then
            Beep()
        Else
            Dim nomeFileUndo As String = pUndoRedo.Pop
            ' The current state is saved to a new file on the redo stack before loading, so Redo
            ' can return to it.
            Dim nomeFileUndoShadow As String = My.Computer.FileSystem.GetTempFileName
            pUndoRedoShadow.Push(nomeFileUndoShadow)
            IO_SalvaFast(nomeFileUndoShadow)
            If IO.File.Exists(nomeFileUndo) Then
                ' Loading replaces Globale.ilPonte with a fresh object, after which the tree and
                ' drawing are rebuilt from it.
                IO_CaricaFast(nomeFileUndo)
                IO.File.Delete(nomeFileUndo)
                Me.Cursor = Cursors.Arrow
                Albero_Aggiorna(False, True)
                Disegna(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of Undo: pops a redo snapshot, saves the current state as an undo point, then loads
    ''' the snapshot.
    ''' </summary>
    Public Sub Redo()
        On Error Resume Next
        If pUndoRedoShadow.Count = 0 Then
            Beep()
        Else
            Dim nomeFile As String = pUndoRedoShadow.Pop

            If IO.File.Exists(nomeFile) Then
                Me.Cursor = Cursors.WaitCursor
                Dim nomeFileUndo As String = My.Computer.FileSystem.GetTempFileName
                pUndoRedo.Push(nomeFileUndo)
                IO_SalvaFast(nomeFileUndo)
                IO_CaricaFast(nomeFile)
                IO.File.Delete(nomeFile)
                Albero_Aggiorna(False, True)
                Disegna(True)
                Me.Cursor = Cursors.Arrow
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes Globale.ilPonte as XML wrapped in a PONTEFEM root element; an empty name writes
    ''' Progetto.xml in the temporary folder.
    ''' </summary>
    Public Sub IO_SalvaFast(Optional nome As String = "")
        On Error Resume Next
        If nome = "" Then
            nome = System.IO.Path.Combine(ClGlobal.folderTemp, "Progetto.xml")
        End If

        Dim sw As New System.IO.StreamWriter(nome)
        Dim writer As New System.Xml.XmlTextWriter(sw)
        ' IO_CaricaFast expects exactly this root element, so its name must match in both
        ' routines.
        writer.WriteStartElement("PONTEFEM")
        Globale.ilPonte.WriteXml(writer)
        writer.WriteEndElement()
        writer.Close() : sw.Close()

    End Sub

    ''' <summary>
    ''' Replaces Globale.ilPonte with a model read from a file written by IO_SalvaFast; an empty
    ''' name reads the default Progetto.xml.
    ''' </summary>
    Public Sub IO_CaricaFast(Optional nome As String = "")
        On Error Resume Next
        If nome = "" Then nome = System.IO.Path.Combine(ClGlobal.folderTemp, "Progetto.xml")
        ' A missing file leaves the current model untouched.
        If Not IO.File.Exists(nome) Then Exit Sub
        If Not Globale.ilPonte Is Nothing Then Globale.ilPonte = Nothing
        Globale.ilPonte = New PonteTermicoFEM
        Dim sr As New System.IO.StreamReader(nome)
        Dim reader As New System.Xml.XmlTextReader(sr)
        ' Whitespace is skipped so ReadStartElement and ReadXml see only element nodes.
        reader.WhitespaceHandling = System.Xml.WhitespaceHandling.None
        reader.ReadStartElement("PONTEFEM")
        Globale.ilPonte.ReadXml(reader)
        reader.ReadEndElement()
        reader.Close() : sr.Close()

    End Sub

    ''' <summary>
    ''' Reports whether Undo has a snapshot to restore.
    ''' </summary>
    Public Function Undo_CanUndo() As Boolean
        Return pUndoRedo.Count > 0
    End Function

    Public Function Undo_CanRedo() As Boolean
        Return pUndoRedoShadow.Count > 0
    End Function

    ''' <summary>
    ''' Pops and deletes every file on both stacks.
    ''' </summary>
    Public Function Undo_KillAll()
        On Error Resume Next
        Dim nomeFileRedo As String

        ' The loop bound is fixed when the loop starts, so popping inside it still visits every
        ' entry once.
        For i = 0 To pUndoRedo.Count - 1
            nomeFileRedo = pUndoRedo.Pop
            If IO.File.Exists(nomeFileRedo) Then IO.File.Delete(nomeFileRedo)
        Next
        For i = 0 To pUndoRedoShadow.Count - 1
            nomeFileRedo = pUndoRedoShadow.Pop
            If IO.File.Exists(nomeFileRedo) Then IO.File.Delete(nomeFileRedo)
        Next

    End Function

#End Region

#Region "DXF e DWG"

    ''' <summary>
    ''' Asks for a file when no name is given, checks that it reads as DXF or DWG, and passes the
    ''' name to frmImportaDXF; a confirmed dialog triggers a redraw.
    ''' </summary>
    Public Sub Importa_DXF(nomeFile As String)
        On Error Resume Next

        If nomeFile = "" Then
            Dim openFileDialog As New OpenFileDialog
            openFileDialog.Title = My.Resources.Seleziona_il_ponte_termico_da_
            openFileDialog.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti
            openFileDialog.Filter = My.Resources.DISEGNO_CAD_dxf_dxf_dwg_dwg
            openFileDialog.DefaultExt = ".dxf"
            openFileDialog.CheckPathExists = True
            openFileDialog.FileName = ""
            If openFileDialog.ShowDialog() = DialogResult.OK Then
                nomeFile = openFileDialog.FileName
            Else
                Exit Sub
            End If
        End If

        ' A cancelled dialog or missing file ends the import quietly.
        If Not IO.File.Exists(nomeFile) Then Exit Sub

        ' The error state is cleared so that Err.Number below reflects only the reader call.
        Err.Clear()
        Dim model As WW.Cad.Model.DxfModel
        ' Any extension other than .dxf is read as DWG.
        If nomeFile.ToLower.EndsWith(".dxf") Then
            model = WW.Cad.IO.DxfReader.Read(nomeFile)
        Else
            model = WW.Cad.IO.DwgReader.Read(nomeFile)
        End If
        If Err.Number <> 0 Then
            MsgBox(String.Format(My.Resources.Errore_durante_l_apertura_del_, Err.Description), MsgBoxStyle.Information, My.Resources.Attenzione0)
        ElseIf model Is Nothing Then
            MsgBox(String.Format(My.Resources.Errore_durante_l_apertura_del_0, Err.Description), MsgBoxStyle.Information, My.Resources.Attenzione0)
        Else
            ' The model read above only proves the file opens; the form receives just the file
            ' name.
            Using frmImportaDWG As New frmImportaDXF With {.nomeFile = nomeFile}
                If frmImportaDWG.ShowDialog = DialogResult.OK Then
                    Disegna(False)
                End If
            End Using
        End If


    End Sub

    ''' <summary>
    ''' Builds a CAD model from the polygons, dimensions and boundary conditions and writes it as
    ''' DWG or DXF; a given file name skips the save dialog.
    ''' </summary>
    Public Sub Esporta_DXF(filename As String)
        On Error Resume Next

        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.Title = My.Resources.Salva_il_ponte_termico_in_form
        SaveFileDialog.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti
        SaveFileDialog.Filter = My.Resources.DISEGNO_PONTE_TERMICO_dwg_dwg_
        SaveFileDialog.DefaultExt = ".dwg"
        SaveFileDialog.CheckPathExists = True

        If filename <> "" Then
            SaveFileDialog.FileName = filename
        Else
            SaveFileDialog.FileName = Globale.ilPonte.Nome & ".dwg"
        End If

        ' The dialog is shown only when no file name was passed in.
        If filename <> "" OrElse SaveFileDialog.ShowDialog() = DialogResult.OK Then

            Dim dxfModel As New WW.Cad.Model.DxfModel(WW.Cad.Model.DxfVersion.Dxf15)
            ' Layers are added in this order so that indices 1 to 5 used below select contorni,
            ' esterno, interno, terreno and quote, with index 0 left to the model's default layer.
            Dim ll As DxfLayer = New DxfLayer("contorni") With {.Color = WW.Cad.Model.Entities.EntityColor.CreateFrom(Color.Black)}
            dxfModel.Layers.Add(ll)
            ll = New DxfLayer("esterno") With {.Color = WW.Cad.Model.Entities.EntityColor.CreateFrom(Color.Blue)}
            dxfModel.Layers.Add(ll)
            ll = New DxfLayer("interno") With {.Color = WW.Cad.Model.Entities.EntityColor.CreateFrom(Color.Red)}
            dxfModel.Layers.Add(ll)
            ll = New DxfLayer("terreno") With {.Color = WW.Cad.Model.Entities.EntityColor.CreateFrom(Color.Red)}
            dxfModel.Layers.Add(ll)
            ll = New DxfLayer("quote") With {.Color = WW.Cad.Model.Entities.EntityColor.CreateFrom(Color.Black)}
            dxfModel.Layers.Add(ll)

            Dim dxfTextStyle As New DxfTextStyle("MYSTYLE", "arial.ttf") With {.FixedHeight = 0.01}
            dxfModel.TextStyles.Add(dxfTextStyle)

            ' Each model polygon becomes a closed 2D polyline on the contorni layer, one vertex
            ' per stored point.
            For c As Integer = 0 To Globale.ilPonte.Poligoni.Count - 1
                Dim snake As New DxfPolyline2D With {.Layer = dxfModel.Layers(1)}
                For i As Integer = 0 To Globale.ilPonte.Poligoni(c).Punti.Count - 1
                    snake.Vertices.Add(New WW.Math.Point2D(Globale.ilPonte.Poligoni(c).Punti(i).x, Globale.ilPonte.Poligoni(c).Punti(i).y))
                    snake.Color = EntityColors.Black
                Next
                snake.Closed = True
                dxfModel.Entities.Add(snake)
            Next

            For c As Integer = 0 To Globale.ilPonte.Quote.Count - 1
                ' Each dimension becomes an aligned dimension on the quote layer: PuntoA and
                ' PuntoB are the measured ends and PuntoC places the dimension line.
                Dim d As New DxfDimension.Aligned(New DxfDimensionStyle(dxfModel)) With {
                        .Layer = dxfModel.Layers(5),
                        .ExtensionLine1StartPoint = New WW.Math.Point3D(Globale.ilPonte.Quote(c).PuntoA.x, Globale.ilPonte.Quote(c).PuntoA.y, Globale.ilPonte.Quote(c).PuntoA.z),
                        .ExtensionLine2StartPoint = New WW.Math.Point3D(Globale.ilPonte.Quote(c).PuntoB.x, Globale.ilPonte.Quote(c).PuntoB.y, Globale.ilPonte.Quote(c).PuntoB.z),
                        .DimensionLineLocation = New WW.Math.Point3D(Globale.ilPonte.Quote(c).PuntoC.x, Globale.ilPonte.Quote(c).PuntoC.y, Globale.ilPonte.Quote(c).PuntoC.z)
               }
                ' Style overrides set tick size and text height on each dimension and drop
                ' trailing decimal zeroes.
                d.DimensionStyleOverrides.ZeroHandling = WW.Cad.Model.ZeroHandling.SuppressDecimalTrailingZeroes
                d.DimensionStyleOverrides.TickSize = 0.01
                d.DimensionStyleOverrides.TextHeight = 0.03
                dxfModel.Entities.Add(d)
            Next

            ' Each boundary condition becomes a line from PuntoA to PuntoB; esterno goes to layer
            ' 2, interno to layer 3 and any other position to the terreno layer.
            For c As Integer = 0 To Globale.ilPonte.CondizioniAlContorno.Count - 1
                Dim p1 As New WW.Math.Point2D(Globale.ilPonte.CondizioniAlContorno(c).PuntoA.x, Globale.ilPonte.CondizioniAlContorno(c).PuntoA.y)
                Dim p2 As New WW.Math.Point2D(Globale.ilPonte.CondizioniAlContorno(c).PuntoB.x, Globale.ilPonte.CondizioniAlContorno(c).PuntoB.y)
                Dim line As New DxfLine(p1, p2)
                If Globale.ilPonte.CondizioniAlContorno(c).Posizione = E_POSIZIONE.esterno Then
                    line.Layer = dxfModel.Layers(2)
                ElseIf Globale.ilPonte.CondizioniAlContorno(c).Posizione = E_POSIZIONE.interno Then
                    line.Layer = dxfModel.Layers(3)
                Else
                    line.Layer = dxfModel.Layers(4)
                End If
                dxfModel.Entities.Add(line)
            Next


            ' Cleared so that Err.Number reports only a failure of the writer call.
            Err.Clear()
            ' The chosen extension decides the format: .dwg writes DWG, anything else writes DXF.
            If SaveFileDialog.FileName.ToLower.EndsWith(".dwg") Then
                WW.Cad.IO.DwgWriter.Write(SaveFileDialog.FileName, dxfModel)
            Else
                WW.Cad.IO.DxfWriter.Write(SaveFileDialog.FileName, dxfModel, False)
            End If
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            ElseIf System.IO.File.Exists(SaveFileDialog.FileName) Then
                ' After a successful write the user may open the file; Process.Start hands it to
                ' the application the system associates with it.
                If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    Process.Start(SaveFileDialog.FileName)
                End If
            End If
        End If

    End Sub

#End Region

#Region "EMF"

    ''' <summary>
    ''' Saves the viewport content as an EMF vector image, asking for a file name only when none is
    ''' passed in.
    ''' </summary>
    Public Sub Esporta_EMF(filename As String)
        On Error Resume Next

        Dim SaveFileDialog As New SaveFileDialog

        SaveFileDialog.Title = My.Resources.Salva_il_ponte_termico_in_form0
        SaveFileDialog.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti
        SaveFileDialog.Filter = My.Resources.DISEGNO_VETTORIALE_emf_emf
        SaveFileDialog.DefaultExt = ".emf"
        SaveFileDialog.CheckPathExists = True
        SaveFileDialog.OverwritePrompt = True
        If filename <> "" Then
            SaveFileDialog.FileName = filename
        Else
            SaveFileDialog.FileName = Globale.ilPonte.Nome & ".emf"
        End If

        If filename <> "" OrElse SaveFileDialog.ShowDialog() = DialogResult.OK Then
            ' The viewport writes its current view directly to the chosen file.
            ViewportLayout1.WriteToFileVector(True, SaveFileDialog.FileName)
        End If

    End Sub

#End Region

End Class
