' Handles panning of the central view, clipboard copy, cut and paste of shapes, select-all,
' switching the active layer, and export of the drawing to an HTML-wrapped SVG and to DXF or DWG.
' Copy turns each selected shape into its XML string inside a CutPasteCollection on the clipboard.
' Paste rebuilds each shape with Shape.Deserialize, gives it new ids if they clash, moves it by
' one shared Translation and adds it to the selected layer. EsportaDxf lets every shape emit its
' own entities, then writes ListaLinee and ListaTesti, getting DXF layer indexes from CercaLayer,
' which creates each layer on first use from mNomiLayersPerDXF and mColoriDXF. ContaLayerSpenti is
' shared: EsportaDxf resets it, CercaLayer and EsportaSVG increase it, and EsportaDxf reads it at
' the end.
Option Explicit On

Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports Bralerex.XCAD2D.D2D.Entities.Abaco
Imports Bralerex.XCAD2D.Common.Interfaces
Imports WW.Cad.Model
Imports WW.Cad.Model.Tables
Imports WW.Cad.Model.Entities
Imports WW.Cad.IO
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI
Imports System.Xml
Imports WW.Math
Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.IO

Imports Bralerex.XCAD2D.Common.Interfaces.D2D
Imports Bralerex.XCAD2D.D2D.Paths
Imports Bralerex.XCAD2D.Common.Interfaces.Messages

Namespace Designer

    Partial Public Class Designer2D
        Inherits System.Windows.Forms.UserControl

        ''' <summary> Allinea le scroll bar in base allo zoom del progetto </summary>
        ''' <remarks></remarks>
        Public Sub AdjustScrollBar()
            ' Both scroll bars are adjusted before either rb control is repainted, so the repaint
            ' shows the final state of both axes.
            Try
                AdjustVerticalScrollBar()
                AdjustHorizontalScrollBar()

                rbVertical.Refresh()
                rbHorizontal.Refresh()

            Catch ex As Exception
                ' Any failure is rethrown as a plain Exception whose message starts with the
                ' method name; the caught exception is not attached as InnerException.
                Throw New Exception("Designer2D.AdjustScrollBar: " & ex.Message)
            End Try
        End Sub

        ''' <summary>Abilita lo scroll verticale della vista centrale in base al valore passato</summary>
        ''' <param name="piValue">Valore</param>
        ''' <remarks></remarks>
        Public Sub PanVertical(ByVal piValue As Integer)
            Try
                ' Clamps the scroll position to the range 0..100. For example, a current value of
                ' 95 with piValue 10 gives 105, which is stored as 100, and 3 with -5 is stored as
                ' 0. A negative piValue scrolls toward 0.
                If sbVertical.CurrentValue + piValue < 0 Then
                    sbVertical.CurrentValue = 0
                ElseIf sbVertical.CurrentValue + piValue > 100 Then
                    sbVertical.CurrentValue = 100
                Else
                    sbVertical.CurrentValue = sbVertical.CurrentValue + piValue
                End If

                ' The view is updated only after the clamped value is stored, so it never sees a
                ' position outside 0..100.
                AdjustVerticalView()

                ' Gives focus back to picMain, because calling this from another control would
                ' otherwise leave focus there.
                picMain.Focus()

            Catch ex As Exception
                Throw New Exception("Designer2D.PanVertical: " & ex.Message)
            End Try
        End Sub
        ''' <summary>Abilita lo scroll orizzontale della vista centrale in base al valore passato</summary>
        ''' <param name="piValue">Valore</param>
        ''' <remarks></remarks>
        Public Sub PanHorizontal(ByVal piValue As Integer)
            Try
                ' Same clamping to 0..100 as PanVertical, applied to the horizontal bar.
                If sbHorizontal.CurrentValue + piValue < 0 Then
                    sbHorizontal.CurrentValue = 0
                ElseIf sbHorizontal.CurrentValue + piValue > 100 Then
                    sbHorizontal.CurrentValue = 100
                Else
                    sbHorizontal.CurrentValue = sbHorizontal.CurrentValue + piValue
                End If

                AdjustHorizontalView()

                picMain.Focus()

            Catch ex As Exception
                Throw New Exception("Designer2D.PanHorizontal: " & ex.Message)
            End Try
        End Sub

        Private Sub picMain_Resize(sender As Object, e As EventArgs) Handles picMain.Resize

            ' Errors raised while resizing are ignored and execution moves to the next statement,
            ' so a failure in one adjustment does not stop the other adjustment or the refresh.
            On Error Resume Next

            'Se sono sicuro che il disegno sia stato inizializzato
            If mFlagInit Then
                ' mFlagInit keeps the view code from running before the drawing is set up; resize
                ' events fired earlier in the control's life do nothing.
                AdjustVerticalView()
                AdjustHorizontalView()

                Refresh()
            End If

        End Sub

        ''' <summary>Copia nella clipboard la forma selezionata</summary>
        ''' <remarks></remarks>
        Public Sub Copy()
            ' Copies the current selection; an empty selection is harmless because the overload
            ' does nothing when Count is 0.
            Try
                Copy(GetSelectedShape)
            Catch ex As Exception
                Throw New Exception("Designer2D.Copy: " & ex.Message)
            End Try
        End Sub
        ''' <summary>Copia nella clipboard il pezzo selezionato</summary>
        ''' <remarks></remarks>
        Public Sub Copy(ByVal piShapeCollection As ShapeCollection)
            Try

                ' An empty collection leaves the clipboard unchanged and raises no eCopy.
                If piShapeCollection.Count > 0 Then

                    Dim objCollection As New CutPasteCollection

                    For i As Integer = 0 To piShapeCollection.Count - 1
                        ' Each shape goes in as its XML text, which is the form Paste hands back
                        ' to Shape.Deserialize.
                        objCollection.Add(piShapeCollection(i).GetXml)
                    Next

                    ' The collection is stored under DataFormats.Serializable, the same format
                    ' Paste reads back, and it replaces whatever the clipboard held before.
                    Clipboard.SetData(DataFormats.Serializable, objCollection)

                    ' eCopy is raised only after the clipboard write succeeded.
                    RaiseEvent eCopy()
                End If

            Catch ex As Exception
                Throw New Exception("Designer2D.Copy: " & ex.Message)
            End Try
        End Sub

        ''' <summary>Taglia la forma selezionata</summary>
        ''' <remarks></remarks>
        Public Sub Cut()
            Try
                ' Cut does all its work through DeleteSelected with True as the argument; this
                ' method does not write the clipboard itself.
                DeleteSelected(True)

            Catch ex As Exception
                Throw New Exception("Designer2D.Copy: " & ex.Message)
            End Try
        End Sub

        ''' <summary>Incolla nel disegno la forma precedentemente tagliata o copiata</summary>
        ''' <remarks></remarks>
        Public Sub Paste()
            Try
                ' Collects the final ids of the pasted shapes, after any renewal, for the ePasted
                ' event.
                Dim lstIdPasted As New List(Of String)

                'Eseguo la traslazione, parto sempre da 0,0
                Dim objTransf As New BaseTransformation(New PointF(10, 10), New PointF(0, 0), nmDesigner2DStatus.Moving)

                ' The transformation and its snap settings are built once and reused for every
                ' pasted shape, so all shapes move by the same offset and keep their positions
                ' relative to one another. DefaultSnap is applied to both axes.
                Dim objSnapArgs As New SnapArgs
                objSnapArgs.HorizontalSnap = DefaultSnap
                objSnapArgs.VerticalSnap = DefaultSnap

                Dim objTrasl As New Translation(objTransf, nmDesigner2DStatus.Moving, True, objSnapArgs)

                ' When CanPaste is False the method returns without deselecting anything.
                If Me.CanPaste Then
                    Dim obj As Object = Clipboard.GetDataObject.GetData(DataFormats.Serializable)

                    If obj IsNot Nothing Then

                        ' Only an object of exactly type CutPasteCollection is accepted; any other
                        ' clipboard content is ignored without an error.
                        If obj.GetType Is GetType(CutPasteCollection) Then

                            ' Deselects first so that, once the paste finishes, only the pasted
                            ' shapes are selected.
                            DeselectAllShape()

                            Dim objCollection As CutPasteCollection = obj

                            For i As Integer = 0 To objCollection.Count - 1

                                Dim objXMLDoc As New XmlDocument
                                ' Malformed XML throws here and reaches the outer Catch. Shapes
                                ' already added earlier in the loop stay in the layer, and later
                                ' entries are not pasted.
                                objXMLDoc.LoadXml(objCollection(i))

                                'Carico la forma
                                Dim objShape As Shape = Shape.Deserialize(objXMLDoc)

                                If objShape IsNot Nothing Then

                                    ' When a shape with the same id already exists in any layer,
                                    ' for example when pasting twice from one copy, RenewAllId
                                    ' gives it new ids so they do not clash with the shape already
                                    ' in the drawing.
                                    If mLayers.ExistShape(objShape.Id) Then
                                        objShape.RenewAllId()
                                    End If

                                    ' The translation is applied to the base geometry and to the
                                    ' region points separately, so the region stays lined up with
                                    ' the shape it belongs to.
                                    For k As Integer = 0 To objShape.BaseShapes.Count - 1
                                        objShape.BaseShapes(k).ApplyTransformation(objTrasl)
                                    Next

                                    For k As Integer = 0 To objShape.RegionPoint.Count - 1
                                        objShape.RegionPoint(k).ApplyTransformation(objTrasl)
                                    Next
                                    objShape.Selected = True 'seleziono l'oggetto
                                    ' The id is read after RenewAllId, so the list holds the id
                                    ' the shape really has in the drawing.
                                    lstIdPasted.Add(objShape.Id)

                                    ' Every shape goes into the currently selected layer, whatever
                                    ' layer it was copied from.
                                    mLayers.SelectedLayer.AddNewShape(objShape)

                                End If

                                ' Only the first clipboard entry can set mFlagFirstSelectedShape,
                                ' and only if it deserialized; if entry 0 is Nothing, the flag is
                                ' left unchanged.
                                If i = 0 AndAlso objShape IsNot Nothing Then
                                    mFlagFirstSelectedShape = objShape.Id
                                End If

                            Next

                            ' The pasted flag is set before CheckSelection and before ePasted are
                            ' raised.
                            mFlagPasted = True

                            CheckSelection()

                            ' Ids are listed in clipboard order, skipping entries that did not
                            ' deserialize.
                            RaiseEvent ePasted(lstIdPasted)

                        End If
                    End If
                End If
            Catch ex As Exception
                Throw New Exception("Designer2D.Paste: " & ex.Message)
            End Try
        End Sub

        Private Sub picMain_GotFocus(sender As Object, e As EventArgs) Handles picMain.GotFocus
            ' Passes picMain's focus on to listeners of the control as eGotFocus.
            RaiseEvent eGotFocus()
        End Sub


        ''' <summary>
        ''' A Nothing layer means every layer in mLayers. piShowHiddenShape is passed unchanged to
        ''' each layer's own SelectAllShape.
        ''' </summary>
        Public Sub SelectAllShape(ByVal piLayer As Layer,
                                  ByVal piShowHiddenShape As Boolean)
            Try
                'Prima deseleziono tutte le forme
                DeselectAllShape()

                'Se non è stato indicato nessun layer, seleziono tutti i layer
                If piLayer Is Nothing Then
                    For Each iLayer As Layer In mLayers
                        iLayer.SelectAllShape(piShowHiddenShape)
                    Next
                Else
                    piLayer.SelectAllShape(piShowHiddenShape)
                End If

                picMain.Refresh()

                ' The flag is set right before CheckSelection, so that check runs with the reset
                ' request already in place.
                mFlagResetCenterSelection = True
                CheckSelection()

            Catch ex As Exception
                Throw New Exception("Designer2D.SelectAllShape: " & ex.Message)
            End Try
        End Sub

        Private Sub picMain_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles picMain.DragEnter
            ' Forwards the event with picMain as the sender and the original DragEventArgs, so
            ' handlers can set e.Effect for the drop.
            RaiseEvent DragEnter(sender, e)
        End Sub

        ''' <summary>
        ''' Creates the named layer if it is missing and then selects it, so calling this twice with
        ''' the same name adds only one layer.
        ''' </summary>
        Public Sub CambiaLayer(NomeLayer As String)
            If Not LayerCollection.LayerExists(NomeLayer) Then
                LayerCollection.Add(New Layer(NomeLayer))
            End If
            LayerCollection.LayerSelect(NomeLayer)

        End Sub

        ''' <summary>
        ''' Writes an HTML page with one svg element whose height and width are five times those of
        ''' re, rounded by CInt; for example, re of 100 wide by 40 high gives height 200 and width
        ''' 500.
        ''' </summary>
        Public Sub EsportaSVG(ByVal nomefile As String, ByVal ScalaDisegno As Single, ByVal re As RectangleF)

            Dim Debug As Boolean = False

            Try
                Dim testo As New StringBuilder
                testo.AppendLine("<!DOCTYPE html>")
                testo.AppendLine("<html>")
                testo.AppendLine("<body>")
                testo.AppendLine(String.Format("<svg height=""{0}"" width=""{1}"">", CInt(5 * re.Height).ToString, CInt(5 * re.Width).ToString))
                For Each lay As Layer In mLayers
                    ' Hidden layers add to ContaLayerSpenti. This method never resets it, so the
                    ' count adds to whatever an earlier export left there.
                    If Not lay.Visible Then
                        ContaLayerSpenti += 1
                        Continue For
                    End If
                    For Each sh As Shape In lay.Shapes
                        ' Skips Nothing entries, invisible shapes and shapes without base
                        ' geometry.
                        If sh Is Nothing OrElse Not sh.Visible OrElse sh.BaseShapes.Count = 0 Then Continue For
                        ' Each shape produces its own SVG markup from the drawing scale and the
                        ' rectangle re.
                        testo.AppendLine(sh.ToSVG(ScalaDisegno, re))
                    Next
                Next

                Dim FormatoLinea As String = "<line x1=""{0}"" y1=""{1}"" x2=""{2}"" y2=""{3}"" style=""stroke:rgb({4},{5},{6});stroke-width:{7};{8}"" />"
                Dim Formato_Testo As String = "<text x=""{0}"" y=""{1}"" text-anchor=""{2}"" vertical-align=""{3}"" {4} fill=rgb({5},{6},{7}) {8}>{9}</text>"
                Dim FormattoOpacita As String = "stroke-opacity:{0}"
                Dim FormatoOpacitaFill As String = "fill-opacity:{0}"

                Dim strSpessoreRaggio As String = "1"
                Dim strFormaPartenza As String = ""
                Dim x1, y1, x2, y2 As Integer
                Dim Stringa As String
                Dim strr, strg, strb As String

                For t As Integer = 0 To -1
                    x1 = ScalaDisegno * ListaLinee(t).p1.X
                    y1 = ScalaDisegno * ListaLinee(t).p1.Y
                    x2 = ScalaDisegno * ListaLinee(t).p2.X
                    y2 = ScalaDisegno * ListaLinee(t).p2.Y

                    x1 -= re.Left
                    y1 -= re.Top
                    x2 -= re.Left
                    y2 -= re.Top

                    strr = ListaLinee(t).Colore.R.ToString
                    strg = ListaLinee(t).Colore.G.ToString
                    strb = ListaLinee(t).Colore.B.ToString
                    Stringa = String.Format(FormatoLinea, x1.ToString, y1.ToString, x2.ToString, y2.ToString, strr, strg, strb, strSpessoreRaggio, strFormaPartenza)
                    testo.AppendLine(Stringa)
                Next

                testo.AppendLine("</svg>")
                testo.AppendLine("</body>")
                testo.AppendLine("</html>")

                ' WriteAllText creates the file or overwrites an existing one.
                IO.File.WriteAllText(nomefile, testo.ToString)
            Catch ex As Exception
                ' Errors are only written to the console and not rethrown, so the caller gets no
                ' sign that the export failed.
                Console.WriteLine("CreaSVG : " & ex.Message)
            End Try

        End Sub

        ''' <summary> Crea Disegno DXF </summary>
        ''' <param name="nomefile"> Salva file con questo nome </param>     
        ''' <param name="DXFFont"> Font progetto </param>
        ''' <param name="ScalaDisegno">Scala della progettazione 2D</param>
        ''' <param name="ScalaTesti">Scala del testo (1 se disegno in scala 1:1, le parti a time hanno il testo non scalato)</param>
        ''' <returns>Messaggi di validazione del modello</returns>
        ''' <remarks></remarks>
        Public Function EsportaDxf(nomefile As String, StringaFormatoNumeri As String, DXFFont As Font,
                                   Optional ScalaDisegno As Single = 1, Optional ScalaTesti As Single = 1,
                          Optional SkipShapes As Boolean = False, Optional quoteComeTesto As Boolean = False,
                          Optional DWG As Boolean = False,
                                   Optional MoltiplicaStile As Double = 1) As WW.Cad.Base.DxfMessage()
            Dim Debug As Boolean = False
            Try

                ' A DWG export recreates the model with the version cast from K_Cross; any other
                ' export uses AutoCad2010.
                Dim modello As New DxfModel(DxfVersion.AutoCad2010)
                If DWG Then
                    modello = New DxfModel(CType(K_Cross, DxfVersion))

                End If
                ' Drawing units are set to centimeters in the header.
                modello.Header.InsUnits = DrawingUnits.Centimeters

                'Crea i tipi di linea
                Dim indiceTipoLinea As Integer = 0
                ' The array has upper bound 2, so it holds three line types: index 0 continuous, 1
                ' dashed, 2 dash-dot. GetTipoLinea relies on this order.
                Dim StiliDiLinea(2) As DxfLineType

                ' Pattern lengths are scaled by 0.001 times MoltiplicaStile, with positive values
                ' for dashes and negative values for gaps. With MoltiplicaStile 1 the dashed
                ' pattern is a 0.2 dash and a 0.1 gap; with 2 it becomes 0.4 and 0.2.
                Dim pattern1 As Double() = {10 * 0.001 * MoltiplicaStile}
                Dim newLineType1 As DxfLineType = New DxfLineType("LineaContinua", pattern1)
                StiliDiLinea.SetValue(newLineType1, indiceTipoLinea)
                indiceTipoLinea += 1
                modello.LineTypes.Add(newLineType1)

                Dim pattern2 As Double() = {200 * 0.001 * MoltiplicaStile, -100 * 0.001 * MoltiplicaStile}
                Dim newLineType2 As DxfLineType = New DxfLineType("LineaTratteggiata", pattern2)
                StiliDiLinea.SetValue(newLineType2, indiceTipoLinea)
                indiceTipoLinea += 1
                modello.LineTypes.Add(newLineType2)

                Dim pattern4 As Double() = {100 * 0.001 * MoltiplicaStile, -100 * 0.001 * MoltiplicaStile, 10 * 0.001 * MoltiplicaStile, -100 * 0.001 * MoltiplicaStile}
                Dim newLineType4 As DxfLineType = New DxfLineType("LineaTrattoPunto", pattern4)
                StiliDiLinea.SetValue(newLineType4, indiceTipoLinea)
                indiceTipoLinea += 1
                modello.LineTypes.Add(newLineType4)

                ' Reset here so the closing reminder counts only layers that CercaLayer disables
                ' during this export.
                ContaLayerSpenti = 0

                Dim FontName As String = ""
                ' An empty font name falls back to Arial for the DXF text style.
                If DXFFont.Name = "" Then
                    FontName = "Arial"
                Else
                    FontName = DXFFont.Name
                End If
                Dim textStyle As New DxfTextStyle("StileTesto", FontName)
                modello.TextStyles.Add(textStyle)

                'Esporto le shape
                If SkipShapes = False Then
                    For Each layer As Layer In mLayers
                        'Non trasporto negli altri file dwg i layers spenti:
                        If (layer.Visible And layer.Name <> "Quote") Or (layer.Visible And layer.Name = "Quote" And
                            quoteComeTesto = True) Then
                            For Each objshape As Shape In layer.Shapes
                                If objshape IsNot Nothing Then
                                    If objshape.Visible And objshape.BaseShapes.Count > 0 Then
                                        ' When mNomeLayerDXFPerQuoteFerriEsplosi is set, shapes on
                                        ' layers whose name starts with "Ferri" get the index of
                                        ' that extra DXF layer as an additional argument.
                                        If mNomeLayerDXFPerQuoteFerriEsplosi <> "" And layer.Name.StartsWith("Ferri") Then
                                            objshape.ToDxfEntity(modello, Me.Height, ScalaDisegno, CercaLayer(modello, layer.Name, StiliDiLinea), textStyle, ScalaTesti, StringaFormatoNumeri, DXFFont, CercaLayer(modello, mNomeLayerDXFPerQuoteFerriEsplosi, StiliDiLinea), DWG)

                                        Else
                                            ' Other shapes get -1 in that position, plus the index
                                            ' of the "Testi" DXF layer, or -1 when the layer is
                                            ' named "abaco" in any letter case.
                                            objshape.ToDxfEntity(modello, Me.Height, ScalaDisegno, CercaLayer(modello, layer.Name, StiliDiLinea), textStyle, ScalaTesti, StringaFormatoNumeri, DXFFont, -1, DWG, If(layer.Name.ToLower() <> "abaco", CercaLayer(modello, "Testi", StiliDiLinea), -1))
                                        End If

                                    End If
                                End If
                            Next
                        End If
                    Next
                End If

                ' Each point is shifted by the origin offsets divided by the drawing scale. With
                ' DXFOxZ 50 and scale 2, X moves by +25; with DXFOyZ 300, Height 500 and scale 2,
                ' Y gets minus (300-500)/2, that is +100.
                For t As Integer = 0 To ListaLinee.Count - 1
                    Dim p1dxf = New WW.Math.Point3D(ListaLinee(t).p1.X + DXFOxZ / ScalaDisegno, ListaLinee(t).p1.Y - (DXFOyZ - Me.Height) / ScalaDisegno, 0)
                    Dim p2dxf = New WW.Math.Point3D(ListaLinee(t).p2.X + DXFOxZ / ScalaDisegno, ListaLinee(t).p2.Y - (DXFOyZ - Me.Height) / ScalaDisegno, 0)
                    Dim objDxfEntity As New WW.Cad.Model.Entities.DxfLine(p1dxf, p2dxf)
                    objDxfEntity.Thickness = ListaLinee(t).Spessore
                    ' The line-type scale is the inverse of the text scale; ScalaTesti 2 gives
                    ' 0.5.
                    objDxfEntity.LineTypeScale = 1 / ScalaTesti

                    ' CercaLayer creates the DXF layer the first time its name appears and returns
                    ' the index of the existing layer after that.
                    objDxfEntity.Layer = modello.Layers(CercaLayer(modello, ListaLinee(t).LayerName, StiliDiLinea))
                    modello.Entities.Add(objDxfEntity)
                    objDxfEntity = Nothing
                Next

                'Esporto i testi
                For tt As Integer = 0 To ListaTesti.Count - 1

                    Dim p1dxf As WW.Math.Point3D
                    Dim testo As String
                    Dim LineeTesto() As String
                    Dim contaH As Single = 0

                    testo = ListaTesti(tt).Testo
                    ' Each line of a multi-line text becomes its own DxfText. contaH moves every
                    ' later line down in Y by the font size, so three lines at 10 points sit at
                    ' offsets 0, 10 and 20.
                    LineeTesto = Split(testo, vbCrLf)
                    For Each lin As String In LineeTesto
                        p1dxf = New WW.Math.Point3D(ListaTesti(tt).p.X + DXFOxZ / ScalaDisegno, ListaTesti(tt).p.Y + contaH - (DXFOyZ - Me.Height) / ScalaDisegno, 0)

                        testo = lin
                        Dim newText As New DxfText(testo, p1dxf, ListaTesti(tt).Font.SizeInPoints)
                        ' Both alignment points start at the insertion point. The Far and Near
                        ' cases below copy AlignmentPoint2 into AlignmentPoint1, and the Center
                        ' cases leave AlignmentPoint1 untouched.
                        newText.AlignmentPoint2 = p1dxf

                        ' Maps the horizontal StringAlignment to DXF: Center stays Center, Far
                        ' becomes Right, Near becomes Left.
                        Select Case ListaTesti(tt).AllineaH
                            Case StringAlignment.Center
                                newText.HorizontalAlignment = TextHorizontalAlignment.Center

                            Case StringAlignment.Far
                                newText.HorizontalAlignment = TextHorizontalAlignment.Right
                                newText.AlignmentPoint2 = New WW.Math.Point3D(newText.AlignmentPoint2.Value.X, newText.AlignmentPoint2.Value.Y, newText.AlignmentPoint2.Value.Z)
                                newText.AlignmentPoint1 = New WW.Math.Point3D(newText.AlignmentPoint2.Value.X, newText.AlignmentPoint2.Value.Y, newText.AlignmentPoint2.Value.Z)
                            Case StringAlignment.Near
                                newText.HorizontalAlignment = TextHorizontalAlignment.Left

                                newText.AlignmentPoint2 = New WW.Math.Point3D(newText.AlignmentPoint2.Value.X, newText.AlignmentPoint2.Value.Y, newText.AlignmentPoint2.Value.Z)
                                newText.AlignmentPoint1 = New WW.Math.Point3D(newText.AlignmentPoint2.Value.X, newText.AlignmentPoint2.Value.Y, newText.AlignmentPoint2.Value.Z)
                        End Select

                        ' Maps the vertical StringAlignment to DXF: Center becomes Middle, Far
                        ' becomes Bottom, Near becomes Baseline.
                        Select Case ListaTesti(tt).AllineaV
                            Case StringAlignment.Center
                                newText.VerticalAlignment = TextVerticalAlignment.Middle

                            Case StringAlignment.Far
                                newText.VerticalAlignment = TextVerticalAlignment.Bottom
                                newText.AlignmentPoint2 = New WW.Math.Point3D(newText.AlignmentPoint2.Value.X, newText.AlignmentPoint2.Value.Y, newText.AlignmentPoint2.Value.Z)
                                newText.AlignmentPoint1 = New WW.Math.Point3D(newText.AlignmentPoint2.Value.X, newText.AlignmentPoint2.Value.Y, newText.AlignmentPoint2.Value.Z)

                            Case StringAlignment.Near
                                newText.VerticalAlignment = TextVerticalAlignment.Baseline
                                newText.AlignmentPoint2 = New WW.Math.Point3D(newText.AlignmentPoint2.Value.X, newText.AlignmentPoint2.Value.Y, newText.AlignmentPoint2.Value.Z)
                                newText.AlignmentPoint1 = New WW.Math.Point3D(newText.AlignmentPoint2.Value.X, newText.AlignmentPoint2.Value.Y, newText.AlignmentPoint2.Value.Z)

                        End Select

                        ' Thickness is fixed. Height is the font size in points and is not
                        ' multiplied by ScalaTesti here.
                        newText.Thickness = 0.4
                        newText.Style = textStyle
                        newText.Height = ListaTesti(tt).Font.SizeInPoints
                        newText.Rotation = ListaTesti(tt).Rotazione 'Cercare la rotazione della forma

                        newText.Layer = modello.Layers(CercaLayer(modello, ListaTesti(tt).LayerName, StiliDiLinea))
                        modello.Entities.Add(newText)

                        contaH += ListaTesti(tt).Font.SizeInPoints
                    Next

                Next

                ' Starts as a one-element array; this array, after it is passed to Validate, is
                ' what the function returns.
                Dim errorReport As WW.Cad.Base.DxfMessage() = New WW.Cad.Base.DxfMessage(0) {}

                ' The file is written only when Validate returns True; otherwise nothing is
                ' written and the report is still returned.
                If modello.Validate(errorReport) Then
                    Try

                        If DWG Then
                            ' Only a DWG file gets an active viewport, centred on the origin with
                            ' height 15, added before writing.
                            Dim vp As WW.Cad.Model.Tables.DxfVPort = WW.Cad.Model.Tables.DxfVPort.CreateActiveVPort()
                            vp.Center = New WW.Math.Point2D(0, 0)
                            vp.Height = 15
                            modello.VPorts.Add(vp)

                            DwgWriter.Write(nomefile, modello)
                        Else
                            DxfWriter.Write(nomefile, modello)
                        End If

                    Catch ex As Exception
                        ' A failed write shows a message box and is not propagated; the method
                        ' still returns errorReport.
                        MsgBox(My.Resources.Non_riesco_a_salvare_il_file_V, MsgBoxStyle.Critical, My.Resources.Attenzione)
                    End Try
                    ' Reminds the user how many layers were disabled or skipped, using the count
                    ' built up during this export.
                    If ContaLayerSpenti > 0 Then
                        MsgBox(My.Resources.Ti_ricordiamo_che_il_DXF_appen & ContaLayerSpenti & My.Resources._layers_spenti & vbCr & vbCr &
            My.Resources.Per_una_visualizzazione_comple)

                    End If

                End If
                Return errorReport

            Catch ex As Exception
                ' Any other error goes to the console and the function returns Nothing, so callers
                ' must handle a Nothing result.
                Console.WriteLine("CreaDxf : " & ex.Message)
            End Try

            Return Nothing
        End Function

        Private Function CercaLayer(modello As DxfModel, NomeLayer As String, StiliDiLinea() As DxfLineType) As Integer
            Try
                Dim IndiceLayer As Integer = -1
                Dim newName As String
                ' Spaces become underscores before any lookup, so keys in mNomiLayersPerDXF and
                ' mColoriDXF and the names in GetTipoLinea must use underscores; "Bordo pilastro"
                ' becomes "Bordo_pilastro".
                NomeLayer = Replace(NomeLayer, " ", "_")

                ' The mapped name has its spaces replaced again and is cut to its first 30
                ' characters.
                newName = GetNomeLayerDXF(NomeLayer)
                newName = Replace(newName, " ", "_")
                'IL NOME DEL LAYER DEVE ESSERE LUNGO AL MASSIMO 30 CARATTERI,
                'PER CUI LA STRINGA VIENE TRONCATA
                If newName.Length > 30 Then
                    newName = Microsoft.VisualBasic.Left(newName, 30)
                End If

                ' Linear search that runs to the end of the list, so if several layers share the
                ' name, the last one wins.
                For IndiceSearch As Integer = 0 To modello.Layers.Count - 1
                    If modello.Layers(IndiceSearch).Name = newName Then
                        IndiceLayer = IndiceSearch
                    End If
                Next

                If IndiceLayer = -1 Then
                    Dim objDxfLayer As New DxfLayer(newName)
                    ' The colour comes from mColoriDXF, or white when the name has no entry.
                    objDxfLayer.Color = WW.Cad.Model.Entities.EntityColor.CreateFrom(GetColore(NomeLayer))
                    objDxfLayer.Enabled = True
                    If mNomiLayersPerDXF.Count > 0 AndAlso
                        mNomiLayersPerDXF.ContainsKey(NomeLayer) AndAlso
                        mNomiLayersPerDXF(NomeLayer).Contains("|") Then
                        ' A mapping value such as "Pilastri|0" gives the DXF layer the name before
                        ' the bar, disables the layer and counts it in ContaLayerSpenti.
                        If mNomiLayersPerDXF(NomeLayer).Split("|"c)(1) = "0" Then objDxfLayer.Enabled = False : ContaLayerSpenti += 1 ' 2.Disattivo il layer
                    End If
                    objDxfLayer.LineType = GetTipoLinea(NomeLayer, StiliDiLinea)
                    objDxfLayer.Name = objDxfLayer.Name.Replace(" ", "_")
                    modello.Layers.Add(objDxfLayer)
                    ' The new layer was appended last, so its index is Count - 1.
                    Return modello.Layers.Count - 1
                Else
                    Return IndiceLayer
                End If
            Catch ex As Exception
                ' After an exception nothing is returned explicitly, so the Integer default 0
                ' comes back and callers use the first DXF layer.
                Console.WriteLine("CercaLayer : " & ex.Message)
            End Try
        End Function

        Private Function GetNomeLayerDXF(ByVal NomeLayer As String) As String
            Try
                Dim NomeNew As String
                ' A value containing "|" gives the text before the bar. A value without "|" is
                ' ignored and the project name is kept, so "Asse_pilastro" mapped to "Assi" stays
                ' "Asse_pilastro".
                If mNomiLayersPerDXF.ContainsKey(NomeLayer) Then
                    NomeNew = mNomiLayersPerDXF(NomeLayer)
                    If NomeNew.Contains("|") Then
                        NomeNew = NomeNew.Split("|"c)(0)
                    Else
                        NomeNew = NomeLayer
                    End If
                Else
                    NomeNew = NomeLayer
                End If
                GetNomeLayerDXF = NomeNew
            Catch ex As Exception
                Console.WriteLine("GetNomeLayerDXF : " & ex.Message)
                ' On failure an empty string is returned.
                Return ""
            End Try
        End Function

        Private Function GetTipoLinea(NomeLayer As String, StiliDiLinea() As DxfLineType) As DxfLineType
            ' Layer names are compared after spaces have become underscores: "Asse_pilastro" gets
            ' dash-dot, "Bordo_pilastro" gets dashed, and every other layer gets continuous.
            Select Case NomeLayer
                Case "Asse_pilastro"
                    Return StiliDiLinea(2)
                Case "Bordo_pilastro"
                    Return StiliDiLinea(1)
                Case Else
                    Return StiliDiLinea(0)
            End Select
        End Function
        Private Function GetColore(NomeLayer As String) As System.Drawing.Color
            Dim colore As System.Drawing.Color = System.Drawing.Color.White
            ' Names without an entry, or an empty map, get white.
            If mColoriDXF.Count = 0 Or Not mColoriDXF.ContainsKey(NomeLayer) Then
                colore = System.Drawing.Color.White
            Else
                colore = mColoriDXF(NomeLayer)
            End If
            Return colore
        End Function

        Public Function GetGraphics() As Graphics
            ' Each call creates a new Graphics object for picMain, which the caller is responsible
            ' for disposing.
            Return picMain.CreateGraphics
        End Function

        Public Property Griglie_PassoHigh As List(Of Boolean)
            Get
                Return _Griglie_PassoHigh
            End Get
            Set(value As List(Of Boolean))
                _Griglie_PassoHigh = value
            End Set
        End Property
    End Class
End Namespace
