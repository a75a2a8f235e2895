' Redraws the control's drawing area. Aggiorna chooses between the 3D viewport and the 2D designer
' D2DImpianto. In 2D it copies the building's scale, origin and grid into the designer and
' rebuilds the layer list and its status button, then draws the background, guides, other levels,
' the current level, click points and any element being moved. Disegna_SfondoDXFDWGBMP loads the
' current level's imported background into the designer's line and text lists, and sorts visible
' line endpoints into a 4×4 grid of hit buckets. Disegna_SfondoBMPAcceso reports whether the image
' background layer is switched on. The shared state is pEdificio, p_Modo and the point lists
' pPuntiOggetti and pLineeOggetti, which Aggiorna resets before drawing and reads afterwards for
' guide intersections.
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports WW.Math
Imports WW.Math.Geometry

Namespace TERMOLOG.IG
    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Hard also discards the designer's buffered graphics before redrawing. Because of On
        ''' Error Resume Next, a failing statement is skipped and the steps after it still run, so a
        ''' partial refresh is possible.
        ''' </summary>
        Public Sub Aggiorna(Optional ByVal Hard As Boolean = False)
            On Error Resume Next
            ' Nothing is touched while pEsci or StopRedraw is set, or when there is no building,
            ' so the previous picture stays on screen.
            If (pEsci) Then Exit Sub
            If (pEdificio Is Nothing) Then Exit Sub
            If (StopRedraw) Then Exit Sub

            ' trasp becomes True if any layer is hidden, and countTrasp counts the visible layers.
            ' fisso becomes True if any layer is not selectable, and countFisso counts the
            ' selectable ones. With 3 layers of which one is hidden, trasp = True and countTrasp =
            ' 2.
            Dim trasp As Boolean
            Dim fisso As Boolean
            Dim countTrasp As Integer
            Dim countFisso As Integer

            If (Not pSostenibilita) Then
                TabControlAdv1.ThemeStyle.TabPanelBackColor = Color.White
            End If
            ItemPanel1.Visible = False


            ' The 3D viewport and the 2D designer are shown one at a time, driven by the same
            ' flag.
            Viewport1.Visible = btnInvolucro_3D_Checked
            D2DImpianto.Visible = Not btnInvolucro_3D_Checked
            If Not ctrVisualizzazione1 Is Nothing Then Visualizzazione_Aggiorna()

            If Viewport1.Visible Then
                If Not ctrViste1 Is Nothing Then
                    ctrViste1.Tred = True
                End If
                TRED_AggiornaSenzaCambiareInquadratura(False)
            Else
                If Not ctrViste1 Is Nothing Then
                    ctrViste1.Tred = False
                End If
                ' Only a Hard refresh invalidates the buffered graphics; normal refreshes reuse
                ' them.
                If (Hard) Then D2DImpianto.invalidateBufferedGraphics()
                ' goSuperFAST is on while an element or a polygon is being entered.
                D2DImpianto.goSuperFAST = (Input_InInserimento() OrElse Input_InInserimentoPoligono())
                D2DImpianto.VisualizzaRettangoloDiSelezione = (p_Modo <> E_MODO.E_PAN)
                ' The designer's screen origin is OxZ + Dx and OyZ + Dy. For example, OxZ = 100
                ' and Dx = 20 give Origine_X = 120. The same sums feed the DXF origin below.
                D2DImpianto.scala_e = pEdificio.Scala
                D2DImpianto.ox_e = pEdificio.OxZ
                D2DImpianto.oy_e = pEdificio.OyZ
                D2DImpianto.dx_e = pEdificio.Dx
                D2DImpianto.dy_e = pEdificio.Dy
                ' The designer grid is in screen units and the user grid in model units. GridX =
                ' 0.5 with Scala = 40 gives a 20-unit screen grid, while GridUtenteX stays 0.5.
                D2DImpianto.GridX = pEdificio.GridX * pEdificio.Scala
                D2DImpianto.GridY = pEdificio.GridY * pEdificio.Scala
                D2DImpianto.GridUtenteX = pEdificio.GridX
                D2DImpianto.GridUtenteY = pEdificio.GridY
                D2DImpianto.Origine_X = pEdificio.OxZ + pEdificio.Dx
                D2DImpianto.Origine_Y = pEdificio.OyZ + pEdificio.Dy

                ' The ruler and the grid are shown only when the structure colour setting is 0,
                ' whatever RighelliON or GridSHOW say.
                D2DImpianto.ShowRuler = pEdificio.RighelliON And (pEdificio.My_Settings_ColoriStrutture = 0)
                D2DImpianto.DXFOxZ = pEdificio.OxZ + pEdificio.Dx
                D2DImpianto.DXFOyZ = pEdificio.OyZ + pEdificio.Dy
                D2DImpianto.DXFP_Scala = pEdificio.Scala
                D2DImpianto.AntiAlias = Archivi.ClGlobal.edificio.My_Settings_TREDAntiAlias
                D2DImpianto.ShowGrid = pEdificio.GridSHOW And (pEdificio.My_Settings_ColoriStrutture = 0)

                ' In EsecutivoPannelli mode both grid colours use alpha 64 and darker greys.
                ' Otherwise the main grid is fainter, at alpha 32.
                If (EsecutivoPannelli) Then
                    D2DImpianto.setColoreGriglia(System.Drawing.Color.FromArgb(64, 100, 100, 100))
                    D2DImpianto.setColoreGrigliaChiaro(System.Drawing.Color.FromArgb(64, 200, 200, 200))


                Else
                    D2DImpianto.setColoreGriglia(System.Drawing.Color.FromArgb(32, 192, 192, 192))
                    D2DImpianto.setColoreGrigliaChiaro(System.Drawing.Color.FromArgb(64, 192, 192, 192))

                End If

                D2DImpianto.ClearClonedShape()

                ' Removes the first layer named "tramezzi" (case-insensitive) from the building's
                ' own list, so the change persists. Exit For stops after one removal so the loop
                ' never indexes past the shortened list.
                For i As Integer = 0 To pEdificio.Layers.Count - 1
                    If (pEdificio.Layers(i).Nome.ToLower = "tramezzi") Then
                        pEdificio.Layers.RemoveAt(i)
                        Exit For
                    End If
                Next
                ' The designer's layers are rebuilt from scratch on every refresh, in the same
                ' order as pEdificio.Layers.
                D2DImpianto.LayerCollection.Clear()
                For i As Integer = 0 To pEdificio.Layers.Count - 1
                    If Not pEdificio.Layers(i).Visibile Then
                        trasp = True
                    Else
                        countTrasp += 1
                    End If
                    If Not pEdificio.Layers(i).Selezionabile Then
                        fisso = True
                    Else
                        countFisso += 1
                    End If
                    ' While a door or window is being inserted, the floor, ceiling, room and roof
                    ' layers are hidden in the designer only. The building's Visibile flags are
                    ' left unchanged.
                    If p_Modo = E_MODO.E_INSERT_PORTA Or p_Modo = E_MODO.E_INSERT_FINESTRA Then
                        If (pEdificio.Layers(i).Nome.ToLower = "pavimenti" Or pEdificio.Layers(i).Nome.ToLower = "soffitti" Or pEdificio.Layers(i).Nome.ToLower = "locali" Or pEdificio.Layers(i).Nome.ToLower = "coperture") Then
                            D2DImpianto.LayerCollection.Add(New Layer(pEdificio.Layers(i).Nome, False))
                        Else
                            D2DImpianto.LayerCollection.Add(New Layer(pEdificio.Layers(i).Nome, pEdificio.Layers(i).Visibile))
                        End If
                    Else
                        D2DImpianto.LayerCollection.Add(New Layer(pEdificio.Layers(i).Nome, pEdificio.Layers(i).Visibile))
                    End If
                Next

                ' countTrasp counts visible layers, so countTrasp = 0 means every layer is hidden.
                ' In the "all" cases the lamp icon is swapped for limiti_16.
                ButtonXLayers.Image = My.Resources.Resources.lampadina
                ' When there are both hidden and locked layers, the "all" text appears only when
                ' no layer is visible and none is selectable.
                If trasp And fisso Then
                    If countTrasp = 0 And countFisso = 0 Then
                        ButtonXLayers.Text = My.Resources.Tutti_i_layer_sono_invisibili_
                        ButtonXLayers.Image = My.Resources.Resources.limiti_16
                    Else
                        ButtonXLayers.Text = My.Resources.Alcuni_layer_sono_invisibili_e
                    End If
                Else
                    ' This case is hidden layers only, with every layer selectable.
                    If trasp And Not fisso Then
                        If countTrasp = 0 Then
                            ButtonXLayers.Text = My.Resources.Tutti_i_layer_sono_invisibili
                            ButtonXLayers.Image = My.Resources.Resources.limiti_16
                        Else
                            ButtonXLayers.Text = My.Resources.Alcuni_layer_sono_invisibili
                        End If
                    Else
                        ' This case is locked layers only, with every layer visible. When neither
                        ' kind exists, the text is left as it was, but the button is hidden below.
                        If Not trasp And fisso Then
                            If countFisso = 0 Then
                                ButtonXLayers.Text = My.Resources.Tutti_i_layer_sono_protetti_da
                                ButtonXLayers.Image = My.Resources.Resources.limiti_16
                            Else
                                ButtonXLayers.Text = My.Resources.Alcuni_layer_sono_protetti
                            End If
                        End If
                    End If
                End If

                If (pSostenibilita) Then
                    ButtonXLayers.Font = TERMOLOG.Strumenti.Programma.fontNuovo12
                    ButtonXLayers.Parent.BackColor = System.Drawing.Color.FromArgb(219, 219, 219)
                    ButtonXLayers.Parent.Parent.BackColor = System.Drawing.Color.FromArgb(219, 219, 219)
                    ButtonXLayers.BackColor = System.Drawing.Color.FromArgb(219, 219, 219)
                Else
                    ButtonXLayers.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
                End If
                ' The fixed width is a starting value; AutoSize with GrowAndShrink then fits the
                ' button to its text.
                ButtonXLayers.Width = 300
                ButtonXLayers.Top = 0
                ButtonXLayers.Height = PanelTAB2.Height - 1
                ButtonXLayers.AutoSize = True
                ButtonXLayers.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                ' The button and its panel appear only when at least one layer is hidden or
                ' locked.
                ButtonXLayers.Visible = (trasp Or fisso)
                PanelTAB2.Visible = (trasp Or fisso)

                ButtonXLayers.Refresh()
                PanelTAB2.Refresh()

                ' Drawing runs only when the selected tab index matches a level. With 3 levels,
                ' tab index 3 skips every drawing step but still refreshes the designer below.
                If Not (TabControlAdv1.SelectedIndex > pEdificio.Livelli.Count - 1) Then

                    ' The background goes in first. The two object point lists are then recreated,
                    ' so they hold only points added during this pass when the intersection step
                    ' below reads them.
                    Disegna_SfondoDXFDWGBMP(D2DImpianto)
                    pPuntiOggetti = New List(Of PointF)
                    pLineeOggetti = New List(Of PointF)
                    Disegna_Guide(D2DImpianto)
                    Disegna_SunChart(D2DImpianto)


                    ' Other levels marked DisegnaInBackGround are drawn with the background flag
                    ' set. The current level is skipped here because it is drawn next with index
                    ' -1.
                    For k As Integer = 0 To pEdificio.Livelli.Count - 1
                        If (pEdificio.Livelli(k).DisegnaInBackGround) Then
                            If k <> Livelli_LivelloCorrente() Then
                                Disegna_Strutture(D2DImpianto, True, k)
                                Disegna_Impianto(D2DImpianto, True, k)
                            End If
                        End If
                    Next

                    Disegna_Impianto(D2DImpianto, False, -1)
                    Disegna_Strutture(D2DImpianto, False, -1)

                    ' A schedule table is drawn only when the current level has abaco set.
                    If (pEdificio.Livelli(Livelli_LivelloCorrente()).abaco) Then
                        Disegna_AbacoStrutture(D2DImpianto, pEdificio.Livelli(Livelli_LivelloCorrente()).tavola_abaco)
                    End If

                    Disegna_Bottoni(D2DImpianto)

                    ' All four designer point lists are emptied before they are refilled. This
                    ' also keeps ListaPuntiCollegati(i) aligned with the loop index below.
                    D2DImpianto.ListaPuntiCollegati.Clear()
                    D2DImpianto.ListaPuntiCollegati2.Clear()
                    D2DImpianto.ListaPunti.Clear()
                    D2DImpianto.ListaPuntiH.Clear()

                    ' Connected-point polygon display is off in the pipe, panel, lengthen, spiral
                    ' and coil modes listed here, and on in every other mode.
                    D2DImpianto.PuntiCollegatiPoligono = (p_Modo <> E_MODO.E_INSERT_TUBO AndAlso _
                                                          p_Modo <> E_MODO.E_INSERT_TUBOSEC AndAlso _
                                                          p_Modo <> E_MODO.E_INSERT_PANNELLO3 AndAlso _
                                                          p_Modo <> E_MODO.E_INSERT_ADDUZIONE AndAlso _
                                                          p_Modo <> E_MODO.E_ALLUNGA_PANNELLO AndAlso _
                                                          p_Modo <> E_MODO.E_ALLUNGA_PANNELLO2 AndAlso _
                                                          p_Modo <> E_MODO.E_INSERT_SPIRALE AndAlso _
                                                          p_Modo <> E_MODO.E_INSERT_SERPENTINA)

                    ' In this panel mode the panel path and its snap points are prepared before
                    ' the click points are copied.
                    If (p_Modo = E_MODO.E_INSERT_PANNELLO3) Then
                        Impianti_CostruisciPercorsoPannello()
                        Impianti_Aggiungisnapp()
                    End If

                    ' Model to screen: x = OxZ + Dx + X·Scala and y = OyZ + Dy − Y·Scala, so Y
                    ' points up in the model. With OxZ + Dx = 120, Scala = 40 and X = 2, x = 200;
                    ' with OyZ + Dy = 300 and Y = 1, y = 260. Each click point is also copied to
                    ' ListaPunti, with height 0 in ListaPuntiH.
                    For i As Integer = 0 To pListaCLIC.Count - 1
                        D2DImpianto.ListaPuntiCollegati.Add(New PointF(pEdificio.OxZ + pEdificio.Dx + pListaCLIC(i).X * pEdificio.Scala, pEdificio.OyZ + pEdificio.Dy - pListaCLIC(i).Y * pEdificio.Scala))
                        D2DImpianto.ListaPunti.Add(D2DImpianto.ListaPuntiCollegati(i))
                        D2DImpianto.ListaPuntiH.Add(0)
                    Next
                    ' The second click list feeds only ListaPuntiCollegati2 and is not added to
                    ' ListaPunti.
                    For i As Integer = 0 To pListaCLIC2.Count - 1
                        D2DImpianto.ListaPuntiCollegati2.Add(New PointF(pEdificio.OxZ + pEdificio.Dx + pListaCLIC2(i).X * pEdificio.Scala, pEdificio.OyZ + pEdificio.Dy - pListaCLIC2(i).Y * pEdificio.Scala))
                    Next

                    ' Room points are appended to ListaPunti after the click points without a
                    ' ListaPuntiH entry, so ListaPunti can be longer than ListaPuntiH.
                    For i As Integer = 0 To pListaPuntiRicLocale.Count - 1
                        D2DImpianto.ListaPunti.Add(New PointF(pEdificio.OxZ + pEdificio.Dx + pListaPuntiRicLocale(i).X * pEdificio.Scala, pEdificio.OyZ + pEdificio.Dy - pListaPuntiRicLocale(i).Y * pEdificio.Scala))
                    Next

                    ' pLineeOggetti is read as pairs: the point at index j is the start and j + 1
                    ' the end. A trailing unpaired point is ignored because the loop stops at
                    ' Count − 2. Each pair is tested against every guide segment.
                    If (p_Modo <> E_MODO.E_NULLA) Then
                        If (pListaSegGuide.Count > 0 AndAlso pLineeOggetti.Count > 0) Then
                            Dim LineaInserimento As Segment2D
                            Dim tmin(0) As Double
                            Dim tmax(0) As Double
                            Dim Punto As Point2D
                            For j As Integer = 0 To pLineeOggetti.Count - 2 Step 2
                                LineaInserimento = New Segment2D(pLineeOggetti(j).X, pLineeOggetti(j).Y, pLineeOggetti(j + 1).X, pLineeOggetti(j + 1).Y)
                                For i As Integer = 0 To pListaSegGuide.Count - 1
                                    If Segment2D.GetIntersectionParameters(LineaInserimento, pListaSegGuide(i), tmin, tmax) Then
                                        ' The hit point is Start + tmin(0)·Delta. For segment
                                        ' (0,0)–(10,0) with tmin(0) = 0.3 this gives (3,0). Its Y
                                        ' is negated before storing in pPuntiOggetti.
                                        Punto = LineaInserimento.Start + tmin(0) * LineaInserimento.GetDelta()
                                        pPuntiOggetti.Add(New PointF(Punto.X, -Punto.Y))
                                    End If
                                Next
                            Next
                        End If
                    End If

                    ' Only the listed insert modes draw the element following the cursor; every
                    ' other mode hides p_Pompa.
                    Select Case p_Modo
                        Case E_MODO.E_INSERT_GENERATORE, _
                             E_MODO.E_INSERT_COLLETTORE, _
                             E_MODO.E_INSERT_RADIATORE, _
                             E_MODO.E_INSERT_PANNELLO, _
                             E_MODO.E_INSERT_CURVA, _
                             E_MODO.E_INSERT_T, _
                             E_MODO.E_INSERT_VALVOLA, _
                             E_MODO.E_INSERT_RUBINETTO, _
                             E_MODO.E_INSERT_COLLEGA, _
                             E_MODO.E_INSERT_PROVIENE, _
                             E_MODO.E_INSERT_VENTILCONVETTORE, _
                             E_MODO.E_INSERT_PANNELLO2
                            Disegna_ElementoInSpostamento()
                        Case Else
                            p_Pompa.Visible = False
                    End Select
                End If

                ' The menu is prepared and the designer repainted only in the 2D branch; the 3D
                ' branch was already handled above.
                Visualizzazione_PreparaMenu()
                D2DImpianto.Refresh()
            End If

        End Sub

        ''' <summary>
        ''' Returns the visibility of the first layer whose lower-cased name contains
        ''' "immagine_di_sfondo", and False when no such layer exists.
        ''' </summary>
        Private Function Disegna_SfondoBMPAcceso() As Boolean
            On Error Resume Next


            For i As Integer = 0 To pEdificio.Layers.Count - 1
                If pEdificio.Layers(i).Nome.ToLower.Contains("immagine_di_sfondo") Then
                    Return pEdificio.Layers(i).Visibile
                End If
            Next
            Return False

        End Function


        ''' <summary>
        ''' c is the alpha used for the grey background colour; it stays 255 unless an attenuation
        ''' is set.
        ''' </summary>
        Private Sub Disegna_SfondoDXFDWGBMP(ByVal dove As Designer2D)
            On Error Resume Next
            Dim Layer As Boolean

            Dim c As Single = 255
            ' During wheel zoom the method leaves before touching anything, so the designer keeps
            ' its earlier lines, texts and hit buckets.
            If (pZoomWheel) Then Exit Sub

            ' The hit buckets are recreated before any later early exit. After such an exit they
            ' are empty lists with no buckets, because the sixteen buckets are added only further
            ' down.
            ListaHit = New List(Of List(Of PointF))
            ListaHitLayer = New List(Of List(Of String))


            Dim LivelloAppogio As Integer = Livelli_LivelloCorrente()
            If LivelloAppogio < 0 Then Exit Sub
            ' Lines, texts and the image file name are cleared first, so a missing or hidden
            ' background leaves the designer showing none of them.
            dove.ListaLinee.Clear()
            dove.ListaTesti.Clear()
            dove.pNomeFileBMP = ""
            If pEdificio.Livelli(LivelloAppogio).SfondoDXF Is Nothing Then Exit Sub
            If Not pEdificio.Livelli(LivelloAppogio).SfondoDXF.Visibile Then Exit Sub
            If (Not pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF Is Nothing) Then
                Dim izz As Integer = (pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF.Count)
            End If

            D2DImpianto.LastSfondo = pEdificio.Livelli(LivelloAppogio).SfondoDXF.GUID

            If Not pEdificio.Livelli(LivelloAppogio).SfondoDXF Is Nothing Then
                If (Not pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF Is Nothing) Then
                    ' pDizionarioLayer takes the background's own dictionary. Each layer's
                    ' Visibile and Snap flags are copied into it by name; with duplicate names,
                    ' the last entry wins.
                    pDizionarioLayer = pEdificio.Livelli(LivelloAppogio).SfondoDXF.DizionarioLayer
                    For i As Integer = 0 To pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF.Count - 1
                        pDizionarioLayer(pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF(i).Nome) = pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF(i).Visibile
                    Next
                    pDizionarioLayerSnap = pEdificio.Livelli(LivelloAppogio).SfondoDXF.DizionarioLayerSnap
                    For i As Integer = 0 To pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF.Count - 1
                        pDizionarioLayerSnap(pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF(i).Nome) = pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF(i).Snap
                    Next
                End If
            End If

            ' For an image background, the scale and offsets are always copied, but the file name
            ' is passed on only when the image layer is visible.
            If pEdificio.Livelli(LivelloAppogio).SfondoDXF.IsBMP Then
                D2DImpianto.BMPP_Scala = pEdificio.Livelli(LivelloAppogio).SfondoDXF.ScalaBMP
                D2DImpianto.BMPDX = pEdificio.Livelli(LivelloAppogio).SfondoDXF.DeltaXBMP
                D2DImpianto.BMPDY = pEdificio.Livelli(LivelloAppogio).SfondoDXF.DeltayBMP
                If (Disegna_SfondoBMPAcceso()) Then
                    dove.pNomeFileBMP = pEdificio.Livelli(LivelloAppogio).SfondoDXF.FileName
                Else
                    dove.pNomeFileBMP = ""
                End If
                ' A zero scale opens the image wizard when the file exists. On OK the chosen scale
                ' is stored in ScalaBMP, Scala and the designer. On cancel ScalaBMP stays 0, so
                ' the next refresh opens the wizard again.
                If D2DImpianto.BMPP_Scala = 0 Then
                    If IO.File.Exists(dove.pNomeFileBMP) Then
                        Dim ff As New frmSfondo_WizImmagine
                        ff.NomeFile = dove.pNomeFileBMP
                        If ff.ShowDialog = Windows.Forms.DialogResult.OK Then
                            pEdificio.Livelli(LivelloAppogio).SfondoDXF.ScalaBMP = ff.Scala
                            pEdificio.Livelli(LivelloAppogio).SfondoDXF.Scala = ff.Scala
                            D2DImpianto.BMPP_Scala = ff.Scala
                        End If
                    End If
                End If
            End If


            ' Lines and texts are processed only when the background has at least one layer.
            If (Not pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF Is Nothing) Then
                If (pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLayerDXF.Count > 0) Then
                    Dim Ox As Single = D2DImpianto.Origine_X
                    Dim Oy As Single = D2DImpianto.Origine_Y
                    Dim scal As Single = D2DImpianto.scala_e
                    Dim Permesso As Boolean
                    Dim Pnt1 As PointF
                    Dim Pnt2 As PointF
                    Dim x1 As Single
                    Dim y1 As Single
                    Dim x2 As Single
                    Dim y2 As Single
                    Dim coloreEdificio As Color
                    Dim ColoreGrigio As Boolean = pEdificio.Livelli(LivelloAppogio).SfondoDXF.UsaColoreGrigio
                    coloreEdificio = pEdificio.Livelli(LivelloAppogio).SfondoDXF.ColoreGrigio

                    ' With grey colouring and an attenuation above 0, the alpha becomes 255 −
                    ' attenuation; an attenuation of 100 gives alpha 155. Otherwise the stored
                    ' colour's own alpha is kept.
                    If ColoreGrigio Then
                        If pEdificio.Livelli(LivelloAppogio).SfondoDXF.ColoreGrigioAttenua > 0 Then
                            c = 255 - pEdificio.Livelli(LivelloAppogio).SfondoDXF.ColoreGrigioAttenua
                            coloreEdificio = Color.FromArgb(CInt(c), coloreEdificio.R, coloreEdificio.G, coloreEdificio.B)

                        End If
                    End If


                    ' These are the quarter lines of the designer. A width of 800 gives l = 200, a
                    ' = 400 and r = 600; a height of 600 gives t = 150, b = 300 and d = 450.
                    Dim l As Single = D2DImpianto.Width / 4
                    Dim a As Single = D2DImpianto.Width / 2
                    Dim r As Single = 3 * D2DImpianto.Width / 4
                    Dim t As Single = D2DImpianto.Height / 4
                    Dim b As Single = D2DImpianto.Height / 2
                    Dim d As Single = 3 * D2DImpianto.Height / 4


                    ' There are 16 buckets, 4 columns by 4 rows, and a point's bucket index is
                    ' column + 4·row.
                    For i As Integer = 0 To 15
                        ListaHit.Add(New List(Of PointF))
                        ListaHitLayer.Add(New List(Of String))
                    Next

                    Dim Riga As TERMOLOG.Archivi.DXF.CoordinatesCollector.LineaDXF = Nothing
                    Dim incr As Integer
                    For i As Integer = 0 To pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLinee.Length - 1
                        Riga = CType(pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListaLinee(i), TERMOLOG.Archivi.DXF.CoordinatesCollector.LineaDXF)
                        ' Lines with no layer name are skipped.
                        If (Riga.Layer = "") Then Continue For
                        ' Layer is reset first so that, if the dictionary lookup raises an error,
                        ' On Error Resume Next continues with Layer still False and the line is
                        ' skipped.
                        Layer = False
                        Layer = pDizionarioLayer(Riga.Layer)

                        If Layer Then
                            ' Pnt1 and Pnt2 stay in drawing units for storage. Only x1, y1, x2 and
                            ' y2 are screen coordinates, using the designer's origin and scala_e.
                            Pnt1 = New PointF(Riga.p1.X, Riga.p1.Y)
                            Pnt2 = New PointF(Riga.p2.X, Riga.p2.Y)
                            x1 = Ox + Pnt1.X * scal
                            y1 = Oy - Pnt1.Y * scal
                            x2 = Ox + Pnt2.X * scal
                            y2 = Oy - Pnt2.Y * scal
                            ' A line is rejected only when both endpoints lie beyond the same
                            ' edge. With width 800, x1 = 900 and x2 = 850 are rejected, while x1 =
                            ' 900 and x2 = 100 are kept because the line crosses the view.
                            Permesso = Not (x1 > D2DImpianto.Width AndAlso x2 > D2DImpianto.Width) AndAlso Not (x1 < 0 AndAlso x2 < 0) AndAlso Not (y1 > D2DImpianto.Height AndAlso y2 > D2DImpianto.Height) AndAlso Not (y1 < 0 AndAlso y2 < 0)


                            If Permesso Then
                                incr = 0
                                ' The column is 3 above r, 2 above a, 1 above l and otherwise 0; a
                                ' point exactly on a boundary goes to the lower column. Off-screen
                                ' points clamp to 0 or 3, so the index stays within 0..15.
                                If (x1 > a) Then
                                    If (x1 > r) Then
                                        incr = 3
                                    Else
                                        incr = 2
                                    End If
                                Else
                                    If (x1 > l) Then
                                        incr = 1
                                    End If
                                End If

                                Dim incry As Integer = 0
                                If (y1 > b) Then
                                    If (y1 > d) Then
                                        incry = 3
                                    Else
                                        incry = 2
                                    End If
                                Else
                                    If (y1 > t) Then
                                        incry = 1
                                    End If
                                End If

                                ' With the example sizes, x1 = 450 gives column 2 and y1 = 500
                                ' gives row 3, so bucket 2 + 12 = 14.
                                incr += 4 * incry

                                ' ListaHit and ListaHitLayer are filled in step, so the same
                                ' bucket and position pair a point with its layer. Each endpoint
                                ' is bucketed separately and can land in a different bucket.
                                ListaHit(incr).Add(Pnt1)
                                ListaHitLayer(incr).Add(Riga.Layer)
                                incr = 0
                                If (x2 > a) Then
                                    If (x2 > r) Then
                                        incr = 3
                                    Else
                                        incr = 2
                                    End If
                                Else
                                    If (x2 > l) Then
                                        incr = 1
                                    End If
                                End If
                                incry = 0
                                If (y2 > b) Then
                                    If (y2 > d) Then
                                        incry = 3
                                    Else
                                        incry = 2
                                    End If
                                Else
                                    If (y2 > t) Then
                                        incry = 1
                                    End If
                                End If
                                incr += 4 * incry
                                ListaHit(incr).Add(Pnt2)
                                ListaHitLayer(incr).Add(Riga.Layer)

                                ' Grey mode uses one shared colour for every line; otherwise each
                                ' line keeps its own DXF colour.
                                If ColoreGrigio Then
                                    dove.ListaLineeAdd(Pnt1, Pnt2, coloreEdificio, Riga.Spessore, Riga.Layer)
                                Else
                                    dove.ListaLineeAdd(Pnt1, Pnt2, Riga.Colore, Riga.Spessore, Riga.Layer)
                                End If
                            End If
                        End If
                    Next
                    ' Texts use the same layer filter and edge test with both corners set to the
                    ' anchor. A text is kept only when its anchor lies within 0..Width and
                    ' 0..Height. Texts never enter the hit buckets.
                    Dim RigaT As TERMOLOG.Archivi.DXF.CoordinatesCollector.TestoDXF = Nothing
                    For i As Integer = 0 To pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListTesti.Count - 1
                        RigaT = CType(pEdificio.Livelli(LivelloAppogio).SfondoDXF.ListTesti(i), TERMOLOG.Archivi.DXF.CoordinatesCollector.TestoDXF)
                        Layer = False
                        Layer = pDizionarioLayer(RigaT.Layer)
                        If Layer Then
                            Dim p1 As New PointF(RigaT.p.X, RigaT.p.Y)
                            x1 = Ox + p1.X * scal
                            y1 = Oy - p1.Y * scal
                            x2 = Ox + p1.X * scal
                            y2 = Oy - p1.Y * scal
                            Permesso = Not (x1 > D2DImpianto.Width AndAlso x2 > D2DImpianto.Width) AndAlso Not (x1 < 0 AndAlso x2 < 0) AndAlso Not (y1 > D2DImpianto.Height AndAlso y2 > D2DImpianto.Height) AndAlso Not (y1 < 0 AndAlso y2 < 0)
                            If Permesso Then
                                If ColoreGrigio Then
                                    dove.ListaTestiAdd(p1, RigaT.Testo, coloreEdificio, RigaT.Font, RigaT.AllineaH, RigaT.AllineaV, RigaT.Rotazione, RigaT.Layer)
                                Else
                                    dove.ListaTestiAdd(p1, RigaT.Testo, RigaT.Colore, RigaT.Font, RigaT.AllineaH, RigaT.AllineaV, RigaT.Rotazione, RigaT.Layer)
                                End If
                            End If
                        End If

                        RigaT = New TERMOLOG.Archivi.DXF.CoordinatesCollector.TestoDXF
                    Next
                End If
            End If

        End Sub

    End Class
End Namespace
