' Draws a roof outline, entered as vertex rows in gridPoligono, on the Designer2D1 canvas in three
' views, and wires the form's controls to the current structure and project data. initD2D must run
' first: it creates the layers "P1" and "P2" and resets the pan offsets and scale.
' disegnaCopertura rebuilds both layers from pOx, pOy, pDeltaX, pDeltaY and pScala, and
' Zoom_Finestra changes those values and then redraws. The event handlers switch tabs, images and
' enabled states, fill combo boxes from the project's structure list, and work out end heights
' from a slope angle.
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Grid
Imports RensaTra
Imports System.math
Imports System.Drawing.Printing
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Collections
Imports Syncfusion.Grouping
Imports System.Data.OleDb
Imports Syncfusion.XlsIO
Imports DevComponents.TreeGX
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports TERMOLOG.XCAD2D
Imports System.Drawing

Partial Public Class frmInserisciStrutturaIG
    Inherits LogicalForm

    ''' <summary>
    ''' Clears and rebuilds layer "P2" (the plan outline with numbered vertices, a view using grid
    ''' column 3 as Y, and a view using column 3 as X) and layer "P1" (dashed lines joining each
    ''' plan vertex to its two counterparts). With On Error Resume Next, a statement that fails is
    ''' skipped and drawing continues.
    ''' </summary>
    Private Sub disegnaCopertura()

        On Error Resume Next

        ' The origin is the paper centre shifted by the pan offset. Y values are subtracted from
        ' pOy further down, so larger grid values appear higher on screen.
        pOx = pDeltaX + Designer2D1.PaperWidth / 2
        pOy = pDeltaY + Designer2D1.PaperHeight / 2

        Dim p_BrushInfisso As New SolidBrush(Color.FromArgb(100, 255, 0, 0))
        Dim p_PenInfisso As New Pen(Color.FromArgb(100, 255, 0, 0), 2)
        Dim p_BrushMuro As Brush = New SolidBrush(Color.FromArgb(100, Color.Silver.R, Color.Silver.G, Color.Silver.B))
        Dim p_DesignPatternX As New XCAD2D.D2D.Entities.DesignPattern(Pens.Black, p_PenInfisso, Pens.Black, p_BrushMuro, p_BrushInfisso, p_BrushInfisso)


        Dim p_DesignPatternQ As New XCAD2D.D2D.Entities.DesignPattern(Pens.Black, Pens.Black, Pens.Black, Brushes.Black, Brushes.Black, Brushes.Black)
        Dim p_ListD2DPolyLineF As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim p_ListD2DPolyLineF2 As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim p_ListD2DPolyLineF3 As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim p_ShapeX As New Bralerex.XCAD2D.D2D.Entities.Shape

        ' Each bounding box starts inverted, so the first accepted point sets both its min and its
        ' max.
        Dim P_maxX As Single = Single.MinValue
        Dim P_minX As Single = Single.MaxValue
        Dim P_maxY As Single = Single.MinValue
        Dim P_minY As Single = Single.MaxValue

        Dim P_maxX2 As Single = Single.MinValue
        Dim P_minX2 As Single = Single.MaxValue
        Dim P_maxY2 As Single = Single.MinValue
        Dim P_minY2 As Single = Single.MaxValue

        Dim P_maxX3 As Single = Single.MinValue
        Dim P_minX3 As Single = Single.MaxValue
        Dim P_maxY3 As Single = Single.MinValue
        Dim P_minY3 As Single = Single.MaxValue

        Designer2D1.LayerCollection.LayerSelect("P2")
        Designer2D1.LayerCollection.SelectedLayer.Shapes.Clear()
        p_ListD2DPolyLineF = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        p_ListD2DPolyLineF2 = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        p_ListD2DPolyLineF3 = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)

        ' A row is used only if columns 1 to 3 are all numeric. All three lists get one point per
        ' accepted row, so they always have the same length.
        For p1 = 1 To gridPoligono.RowCount
            If IsNumeric(gridPoligono(p1, 1).Text) AndAlso IsNumeric(gridPoligono(p1, 2).Text) AndAlso IsNumeric(gridPoligono(p1, 3).Text) Then
                ' The last row is dropped when its X and Y match the first row within 0.001, so a
                ' closing vertex the user repeats is not drawn twice. Column 3 is not compared.
                If p1 = gridPoligono.RowCount Then
                    If Math.Abs(gridPoligono(1, 1).CellValue - gridPoligono(p1, 1).CellValue) < 0.001 Then
                        If Math.Abs(gridPoligono(1, 2).CellValue - gridPoligono(p1, 2).CellValue) < 0.001 Then
                            Exit For
                        End If
                    End If
                End If

                ' Plan view is (col1, col2). The second view keeps X from col1 and uses col3 as
                ' its vertical value. The third view uses col2 vertically and negated col3
                ' horizontally.
                p_ListD2DPolyLineF.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(pOx + pScala * gridPoligono(p1, 1).CellValue, pOy - pScala * gridPoligono(p1, 2).CellValue, p_DesignPatternX))
                p_ListD2DPolyLineF2.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(pOx + pScala * gridPoligono(p1, 1).CellValue, pOy - pScala * gridPoligono(p1, 3).CellValue, p_DesignPatternX))
                p_ListD2DPolyLineF3.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(pOx - pScala * gridPoligono(p1, 3).CellValue, pOy - pScala * gridPoligono(p1, 2).CellValue, p_DesignPatternX))

                P_maxX = Math.Max(P_maxX, p_ListD2DPolyLineF(p_ListD2DPolyLineF.Count - 1).X)
                P_minX = Math.Min(P_minX, p_ListD2DPolyLineF(p_ListD2DPolyLineF.Count - 1).X)
                P_maxY = Math.Max(P_maxY, p_ListD2DPolyLineF(p_ListD2DPolyLineF.Count - 1).Y)
                P_minY = Math.Min(P_minY, p_ListD2DPolyLineF(p_ListD2DPolyLineF.Count - 1).Y)


                P_maxX2 = Math.Max(P_maxX2, p_ListD2DPolyLineF2(p_ListD2DPolyLineF2.Count - 1).X)
                P_minX2 = Math.Min(P_minX2, p_ListD2DPolyLineF2(p_ListD2DPolyLineF2.Count - 1).X)
                P_maxY2 = Math.Max(P_maxY2, p_ListD2DPolyLineF2(p_ListD2DPolyLineF2.Count - 1).Y)
                P_minY2 = Math.Min(P_minY2, p_ListD2DPolyLineF2(p_ListD2DPolyLineF2.Count - 1).Y)


                P_maxX3 = Math.Max(P_maxX3, p_ListD2DPolyLineF3(p_ListD2DPolyLineF3.Count - 1).X)
                P_minX3 = Math.Min(P_minX3, p_ListD2DPolyLineF3(p_ListD2DPolyLineF3.Count - 1).X)
                P_maxY3 = Math.Max(P_maxY3, p_ListD2DPolyLineF3(p_ListD2DPolyLineF3.Count - 1).Y)
                P_minY3 = Math.Min(P_minY3, p_ListD2DPolyLineF3(p_ListD2DPolyLineF3.Count - 1).Y)
            End If
        Next

        ' This is the centre of the plan's bounding box in screen units. Labels are pushed away
        ' from it.
        Dim pOVx As Single = (P_maxX + P_minX) / 2.0F
        Dim pOVy As Single = (P_maxY + P_minY) / 2.0F

        For i = 0 To p_ListD2DPolyLineF.Count - 1
            Dim stringFormat As New StringFormat()
            ' Each vertex number is placed on the side away from the centre. A point right of the
            ' centre gets Near, so the text extends rightward. Screen Y grows downward, so a point
            ' below the centre gets LineAlignment Near and its text hangs below the point.
            If p_ListD2DPolyLineF.Item(i).X > pOVx Then
                stringFormat.Alignment = StringAlignment.Near
            Else
                stringFormat.Alignment = StringAlignment.Far
            End If
            If p_ListD2DPolyLineF.Item(i).Y > pOVy Then
                stringFormat.LineAlignment = StringAlignment.Near
            Else
                stringFormat.LineAlignment = StringAlignment.Far
            End If

            p_ShapeX.BaseShapes.Add(new Bralerex.XCAD2D.D2D.Entities.D2DText((i+1).ToString(), me.Font, p_ListD2DPolyLineF.Item(i), stringFormat, p_DesignPatternQ))
        Next



        ' The plan outline goes into the same passive shape as the vertex labels, so they are
        ' added to the layer together.
        Dim p_LineX As New D2DPolyLine(p_ListD2DPolyLineF, p_DesignPatternX)
        p_LineX.Closed = True
        p_ShapeX.Passive = True

        p_ShapeX.BaseShapes.Add(p_LineX)
        Designer2D1.LayerCollection.SelectedLayer.AddNewShape(p_ShapeX)


        Dim P_deltax As Single
        Dim P_deltax2 As Single
        Dim P_deltay As Single

        ' The gap between views is a fifth of the plan's larger side. For example, a plan spanning
        ' 200 units across and 100 down gives a gap of 40.
        P_deltax = Math.Max(Math.Abs(P_maxX - P_minX), Math.Abs(P_maxY - P_minY)) / 5.0F

        ' The second view is moved so its left edge lines up with the plan's and its top sits one
        ' gap below the plan's bottom. With the plan's bottom at 150 and a gap of 40, its top
        ' lands at 190.
        P_deltax2 = P_minX - P_minX2
        P_deltay = P_maxY - P_minY2 + P_deltax

        For i = 0 To p_ListD2DPolyLineF2.Count - 1
            p_ListD2DPolyLineF2(i).X += P_deltax2
            p_ListD2DPolyLineF2(i).Y += P_deltay
        Next

        ' The third view is moved so its left edge sits one gap to the right of the plan's right
        ' edge, and its bottom lines up with the plan's bottom.
        P_deltax2 = P_maxX - P_minX3 + P_deltax
        P_deltay = P_maxY - P_maxY3

        ' The bound comes from the second list, but the lists are filled together, so it equals
        ' the third list's count.
        For i = 0 To p_ListD2DPolyLineF2.Count - 1
            ' The points are moved in place, so the polylines and the projection lines built below
            ' all use the shifted positions.
            p_ListD2DPolyLineF3(i).X += P_deltax2
            p_ListD2DPolyLineF3(i).Y += P_deltay
        Next

        ' Each side view gets its own passive shape on "P2".
        Dim p_LineX2 As New D2DPolyLine(p_ListD2DPolyLineF2, p_DesignPatternX)
        p_LineX2.Closed = True
        p_ShapeX = New Bralerex.XCAD2D.D2D.Entities.Shape
        p_ShapeX.Passive = True

        p_ShapeX.BaseShapes.Add(p_LineX2)

        Designer2D1.LayerCollection.SelectedLayer.Shapes.Add(p_ShapeX)

        Dim p_LineX3 As New D2DPolyLine(p_ListD2DPolyLineF3, p_DesignPatternX)
        p_LineX3.Closed = True
        p_ShapeX = New Bralerex.XCAD2D.D2D.Entities.Shape
        p_ShapeX.Passive = True

        p_ShapeX.BaseShapes.Add(p_LineX3)

        Designer2D1.LayerCollection.SelectedLayer.Shapes.Add(p_ShapeX)

        ' Layer "P1" holds only the dashed silver projection lines and is cleared on every redraw.
        Designer2D1.LayerCollection.LayerSelect("P1")
        Designer2D1.LayerCollection.SelectedLayer.Shapes.Clear()

        '# Linea contorno (grigio tratteggiato)
        Dim p_PenCONTORNO As New Pen(Color.Silver, 1)
        p_PenCONTORNO.DashStyle = DashStyle.Dash

        Dim p_DesignPatternC As New XCAD2D.D2D.Entities.DesignPattern(p_PenCONTORNO, p_PenInfisso, Pens.Black, p_BrushMuro, p_BrushInfisso, p_BrushInfisso)

        p_ShapeX = New Bralerex.XCAD2D.D2D.Entities.Shape
        p_ShapeX.Passive = True
        Dim p_LineX4 As Bralerex.XCAD2D.D2D.Entities.D2DLine

        ' For each vertex index, two lines are drawn from the same point objects used by the
        ' outlines. One goes to the third view and one to the second.
        For kk = 0 To p_ListD2DPolyLineF.Count - 1
            p_LineX4 = New Bralerex.XCAD2D.D2D.Entities.D2DLine(p_ListD2DPolyLineF(kk), p_ListD2DPolyLineF3(kk), p_DesignPatternC)
            p_ShapeX.BaseShapes.Add(p_LineX4)
            p_LineX4 = New Bralerex.XCAD2D.D2D.Entities.D2DLine(p_ListD2DPolyLineF(kk), p_ListD2DPolyLineF2(kk), p_DesignPatternC)
            p_ShapeX.BaseShapes.Add(p_LineX4)
        Next

        Designer2D1.LayerCollection.SelectedLayer.Shapes.Add(p_ShapeX)


        Designer2D1.Refresh()

        ' The fitting window is recorded only at scale 1, when the drawing is unzoomed. It
        ' encloses all three views with half a gap of margin on every side.
        If pScala = 1 Then
            Dim pdeltaX2 As Single = (P_deltax) / 2.0F

            pX1 = P_minX - pdeltaX2
            pY1 = P_minY - pdeltaX2

            ' Right edge: plan right edge, plus the third view's width, plus the gap, plus the
            ' half-gap margin. The bottom edge is built the same way from the second view's
            ' height.
            pX2 = P_maxX + Abs(P_maxX3 - P_minX3) + P_deltax + pdeltaX2
            pY2 = P_maxY + Abs(P_maxY2 - P_minY2) + P_deltax + pdeltaX2
        End If

    End Sub

    ''' <summary>
    ''' Zooms so the rectangle (x1,y1)-(x2,y2) fills the paper and its centre moves to the paper
    ''' centre, then redraws. When inverti is True, the sign of the vertical offset is flipped.
    ''' </summary>
    Private Sub Zoom_Finestra(x1 As Single, y1 As Single, x2 As Single, y2 As Single, ByVal inverti As Boolean)
        On Error Resume Next

        ' Paper size is divided by window size in each direction. With paper 800×600 and a window
        ' 400×100, the ratios are 2 and 6. The smaller ratio, 2, is applied so the whole window
        ' fits. A zero span gives an infinite Single ratio, so the other direction decides.
        Dim rapportoX As Single = Designer2D1.PaperWidth / Math.Abs(x2 - x1)
        Dim rapportoY As Single = Designer2D1.PaperHeight / Math.Abs(y2 - y1)

        Dim oxw, oyw As Single

        ' The window centre is turned into unscaled drawing units before the scale changes, so the
        ' offsets below can be recomputed for the new scale.
        oxw = (((x1 + x2) / 2) - pOx - pDeltaX) / pScala
        oyw = (((y1 + y2) / 2) - pOy - pDeltaY) / pScala

        If rapportoX < rapportoY Then
            pScala *= rapportoX
        Else
            pScala *= rapportoY
        End If

        ' The centre is placed at the new scale by setting the offsets to minus its scaled
        ' position.
        pDeltaX = -oxw * pScala
        pDeltaY = oyw * pScala * IIf(inverti = False, 1, -1)

        ' The buffer is invalidated before the redraw, so the new geometry replaces what is
        ' cached.
        Designer2D1.invalidateBufferedGraphics()
        disegnaCopertura()

    End Sub

    ''' <summary>
    ''' Resets the canvas: one page sized to the control, no scrollbars or keyboard input, a hidden
    ''' origin cross, and the two layers "P1" and "P2" that disegnaCopertura selects by name.
    ''' </summary>
    Public Sub initD2D()
        On Error Resume Next

        Designer2D1.Clear()


        ' The paper is one pixel smaller than the control in each direction.
        p_Config.PaperWidth = Designer2D1.Width - 1
        p_Config.PaperHeight = Designer2D1.Height - 1
        p_Config.RuleStep = 1
        p_Config.ScaleFactor = 1
        p_Config.ScaleUnit = 1000
        p_Config.ScrollFactor = 1
        p_Config.MarginX = 0
        p_Config.MarginY = 0
        p_Config.ShowRuleLine = False
        p_Config.ZoomRatio = 1.0F
        p_Config.ScrollMode = nmScrollMode.PageToPage
        Designer2D1.SetConfiguration(p_Config)

        Designer2D1.ScrollBarStatus = ScrollBars.None
        Designer2D1.AllowDrop = True


        Designer2D1.ListenKeyboard = False

        Designer2D1.ShowRuler = True
        Designer2D1.GridX = 0
        Designer2D1.GridY = 0
        Designer2D1.Origine_X = pOx + pDeltaX
        Designer2D1.Origine_Y = pOy + pDeltaY
        Designer2D1.GridUtenteX = 0
        Designer2D1.GridUtenteY = 0


        Designer2D1.Origine_Mostra = False
        Designer2D1.Origine_LCroce = 20
        Designer2D1.Origine_Penna = New Pen(Color.Silver, 1.0F)

        Designer2D1.VisualizzaDimensioniRettangoloDiSelezione = True
        Designer2D1.ViewScrollBar = False

        ' Any previous layers are removed before "P1" and "P2" are added, so the layer collection
        ' holds exactly these two.
        Designer2D1.LayerCollection.Clear()

        Designer2D1.LayerCollection.Add(New Bralerex.XCAD2D.D2D.Entities.Layer("P1"))
        Designer2D1.LayerCollection.Add(New Bralerex.XCAD2D.D2D.Entities.Layer("P2"))

        ' Pan and zoom go back to identity. These values are then copied into the designer's own
        ' scale and origin fields.
        pDeltaX = 0
        pDeltaY = 0
        pScala = 1

        Designer2D1.scala_e = pScala
        Designer2D1.ox_e = pOx
        Designer2D1.oy_e = pOy
        Designer2D1.dx_e = pDeltaX
        Designer2D1.dy_e = pDeltaY


    End Sub
    ''' <summary>
    ''' Sets the screening combo to the stored value of the structure whose id equals ID.
    ''' </summary>
    Private Sub settaSchermatura()
        On Error Resume Next

        Dim KS, KZ As Boolean
        ' The kind is the text before the first "|" in the selected tree node's name. If the cast
        ' or split fails, the assignment is skipped and KS or KZ stays False.
        KS = Strings.Split(DirectCast(cmbStruttura.SelectedItem, TreeNode).Name, "|")(0) = "KS"
        KZ = Strings.Split(DirectCast(cmbStruttura.SelectedItem, TreeNode).Name, "|")(0) = "KZ"

        Dim ic As Integer, scheda As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        ' The project's structure array is read from index 1 to gb_numStrutture. The first match
        ' ends the search, and a structure of type PONTE matches only when the selection is KS or
        ' KZ.
        For ic = 1 To TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            scheda = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture(ic)
            If (scheda.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or
                scheda.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Or
                (scheda.Tipo = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE And
                    (KS Or KZ))) And scheda.id = ID Then

                'opache
                cmbSchermo_11300.SelectedIndex = scheda.schermo_Opaca
                Exit For

            End If
            scheda = Nothing
        Next ic
    End Sub
    ''' <summary>
    ''' All the actions here run only when ground-facing structures are not calculated analytically.
    ''' </summary>
    Private Sub AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx()
        On Error Resume Next


        If Not TERMOLOG.Archivi.ClGlobal.prog.boolAnalitico_StruttureVersoTerreno Then
            ' A default confining environment is chosen when none is selected.
            If cmbbtrgAmbienteConfinante_11300.SelectedIndex = -1 Then cmbbtrgAmbienteConfinante_11300.SelectedIndex = 0

            If Struttura IsNot Nothing AndAlso
                (Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO Or
                Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_SIMBOLICO) Then
                Exit Sub
            End If

            ' For a balcony, the Btrg controls are enabled.
            If Struttura IsNot Nothing AndAlso Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.BALCONE Then
                AbilitaBtrg(True)
            End If

        End If


    End Sub
    ''' <summary>
    ''' The solar-gains panel is prepared before the overhangs saved on the structure are loaded
    ''' into it.
    ''' </summary>
    Private Sub AbilitaAggetti()
        PreparaSchermoApportiSolari()

        'carica aggetti salvati da struttura
        ApportiSolari()

    End Sub
    ''' <summary>
    ''' chkNonPorta is checked unless some project structure has id idPorta and is of the door
    ''' opaque type.
    ''' </summary>
    Public Sub TestaPorta(idPorta As Integer)
        On Error Resume Next

        Dim chk As Boolean = False

        Dim icc As Integer, schedaS As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        For icc = 1 To TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            schedaS = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture(icc)
            If schedaS.id = idPorta And schedaS.TipoOpaca = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE Then
                chk = True
                Exit For
            End If
            schedaS = Nothing
        Next icc

        ' The tag is set before Checked changes, so any code reacting to that change already sees
        ' "A".
        chkNonPorta.Tag = "A"
        chkNonPorta.Checked = Not chk


    End Sub
    Private Sub Mostra_ImmagineMuro()
        If Struttura Is Nothing Then Exit Sub
        ' The double negation reduces to: visible for a wall, a glazed wall or a roof.
        pctGraficaMuro.Visible = Not (Not Struttura.IsParete() AndAlso Not Struttura.IsPareteVetrata()) OrElse Struttura.IsCopertura()
        If pctGraficaMuro.Visible Then pctGraficaMuro.BringToFront()
        If Struttura.IsCopertura() Then
            ' For a roof, the picture shows either the eaves or the ridge, according to the first
            ' pitch control.
            If CtrFalda1.gronda Then
                pctGraficaMuro.Image = My.Resources.Resources.GRONDA
            Else
                pctGraficaMuro.Image = My.Resources.Resources.COLMO
            End If
        Else
            ' The first wall picture is used only when height is checked and neither manual
            ' measure nor start height is checked.
            If chkAltezza.Checked And Not chkMisuraManuale.Checked And Not chkAltezzaPartenza.Checked Then
                pctGraficaMuro.Image = My.Resources.Resources.form_muro_03
            Else
                pctGraficaMuro.Image = My.Resources.Resources.form_muro2_03
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lets through only keys that keep the text a non-negative decimal. The separator comes from
    ''' the program settings, trimmed. Handled = True discards the key.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtFattoreEsposizione.KeyPress, txtValUtente.KeyPress, txtSpessoreFinestra.KeyPress, txtHSotto.KeyPress, txtValUtenteNetto.KeyPress, txtRilfettanza.KeyPress, txtHSotto2.KeyPress, TextBox1.KeyPress
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub
    ''' <summary>
    ''' Same as the handler above, but a minus sign is also allowed, for heights and angles. Combo
    ''' boxes are cast to the DevComponents type to read their text.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox2(sender As Object, e As KeyPressEventArgs) Handles txtH1.KeyPress, txtH2.KeyPress, cmbAngolo.KeyPress, txtH2Netto.KeyPress, txtH1Netto.KeyPress, cmbAngoloPonte.KeyPress
        If TypeOf (sender) Is TextBox Then
            e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
        Else
            e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
        End If
    End Sub
    ''' <summary>
    ''' The element's key is taken from the sender's text. It is used to mark that structure's
    ''' graphic as selected and is then passed on through MostraStruttura.
    ''' </summary>
    Private Sub ctrPontiAssociati1_SelezionaElemento(sender As Object, e As System.EventArgs) Handles ctrPontiAssociati1.SelezionaElemento
        On Error Resume Next

        Dim K As String
        K = sender.ToString

        TERMOLOG.Archivi.ClGlobal.edificio.dizionarioStrutture(K).Grafica.Selezionata = True

        RaiseEvent MostraStruttura(K, New System.EventArgs)

    End Sub
    ''' <summary>
    ''' Only in bonus-only mode: unchecking removes the intervention tab and checking adds it back
    ''' at the end.
    ''' </summary>
    Private Sub chkNonSostituibile_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkNonSostituibile.CheckedChanged
        On Error Resume Next
        If TERMOLOG.Archivi.ClGlobal.prog.SoloBonusFiscali Then
            If chkNonSostituibile.Checked = False Then
                TabControlImpianti.TabPages.Remove(TabPageIntervento)
            Else
                TabControlImpianti.TabPages.Add(TabPageIntervento)
            End If
        End If
    End Sub

    ''' <summary>
    ''' In the demo version, a double-click shows the demo notice instead of opening the overhang
    ''' editor.
    ''' </summary>
    Private Sub trvAlbero_DoubleClick(sender As Object, e As System.EventArgs) Handles trvAlbero.DoubleClick
        On Error Resume Next
        If TERMOLOG.Strumenti.Programma.VersioneDEMO Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
        Else
            ModificaAggetto()
        End If
    End Sub

    Private Sub GridApporti_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridApporti.CellClick
        On Error Resume Next
        Dim riga As Integer
        riga = GridApporti.CurrentCell.RowIndex

        ' Row 0 is the header. A row is treated as filled if column 1 or column 8 has text, which
        ' is the same test ApportiSolari_LastRow uses.
        If riga <> 0 Then
            If GridApporti(riga, 1).Text <> "" OrElse GridApporti(riga, 8).Text <> "" Then
                ' Rows whose column 1 Tag is "1" cannot be deleted. The same tag switches the
                ' obstruction editor's UM flag on.
                btnEliminaAggettoSuStruttura.Enabled = GridApporti(riga, 1).Text <> "" And GridApporti(riga, 1).Tag <> "1" And riga <> 0 ' RIGA 0 NON MODIFICABILE E NON ELIMINABILE

                Dim app As Archivi.clApportoSolare
                app = FromRigaToApporto(e.RowIndex)

                ' An entry with angle 0 hides the obstruction editor instead of loading it.
                If app.Angolo <> 0 Then

                    CtrOstruzioneAggetto1.Apporto = app
                    If GridApporti(riga, 1).Tag = "1" Then
                        CtrOstruzioneAggetto1.UM = True
                    Else
                        CtrOstruzioneAggetto1.UM = False
                    End If
                    lblNomeAggetto.Text = app.descrizione

                    CtrOstruzioneAggetto1.Visible = True
                    CtrOstruzioneAggetto1.New_Load()
                Else
                    CtrOstruzioneAggetto1.Visible = False

                End If

                ' The grid is adjusted after each click on a filled row.
                SistemaGriglia()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Example: rows 1 to 3 filled and row 4 empty returns 3. An empty row 1 returns 0, and a grid
    ''' with no empty row returns RowCount.
    ''' </summary>
    Public Function ApportiSolari_LastRow() As Integer
        Dim i As Integer
        For i = 1 To GridApporti.RowCount
            ' A row counts as filled if column 1 or 8 has text. The result is the row before the
            ' first empty one, and the last row when no empty row is found.
            If GridApporti(i, 1).Text = "" AndAlso GridApporti(i, 8).Text = "" Then
                ApportiSolari_LastRow = i - 1
                Exit Function
            End If
        Next
        ApportiSolari_LastRow = GridApporti.RowCount
    End Function

    Private Sub chkMisuraManuale_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkMisuraManuale.CheckedChanged
        On Error Resume Next
        ' The picture is refreshed first, because the wall image choice depends on this checkbox.
        Mostra_ImmagineMuro()
        txtValUtente.Enabled = chkMisuraManuale.Checked
        txtValUtenteNetto.Enabled = chkMisuraManuale.Checked

        If txtValUtente.Enabled Then txtValUtente.Focus()
    End Sub

    Private Sub cmbDisperdeVerso_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbDisperdeVerso.SelectedIndexChanged
        On Error Resume Next
        Select Case Struttura.Tipo
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                ' The text is compared without regard to case. For a floor facing the ground, the
                ' confining environment is set to index 1. Btrg is enabled only when analytic
                ' ground calculation is off, and any other choice leaves it unchanged for floors.
                If cmbDisperdeVerso.Text.ToUpper = "Verso terreno".ToUpper Then
                    cmbbtrgAmbienteConfinante_11300.SelectedIndex = 1
                    AbilitaBtrg(Not TERMOLOG.Archivi.clglobal.prog.boolAnalitico_StruttureVersoTerreno)
                End If
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_LOCALE, Struttura.E_TIPO_OGGETTO_DISPERSIONI.BALCONE
                If cmbDisperdeVerso.Text.ToUpper = "Verso terreno".ToUpper Then
                    AbilitaBtrg(Not TERMOLOG.Archivi.ClGlobal.prog.boolAnalitico_StruttureVersoTerreno)
                Else
                    AbilitaBtrg(False)
                End If
        End Select
        ' The highlight is cleared once a direction is chosen. The sun, gamma and E controls are
        ' then re-evaluated, because they depend on the direction.
        If cmbDisperdeVerso.SelectedIndex <> -1 Then cmbDisperdeVerso.BackColor = Color.White

        AbilitaSole()
        AbilitaGamma()
        AbilitaE()

    End Sub

    Private Sub RadioIncludi_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioIncludi.CheckedChanged
        On Error Resume Next
        ' Overhangs are reloaded whichever way the option is set.
        Call AbilitaAggetti()

        If RadioIncludi.Checked Then
            lblSole.Image = My.Resources.sole
            ' When the option is on, the solar-gains tab is inserted as the second tab unless it
            ' is already present. When off, it is removed.
            If Not TabControlImpianti.TabPages.Contains(TabPageApportiSolari) Then TabControlImpianti.TabPages.Insert(1, TabPageApportiSolari)

        Else
            lblSole.Image = My.Resources.luna
            TabControlImpianti.TabPages.Remove(TabPageApportiSolari)
        End If
    End Sub

    ''' <summary>
    ''' Fills the end heights from the start heights, the slope angle in degrees and the structure's
    ''' graphic length. Nothing changes when the length is not positive.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelAngolo.LinkClicked
        On Error Resume Next
        Dim larghezza, angolo As Single

        larghezza = Struttura.Grafica.Lunghezza

        If larghezza > 0 Then
            angolo = CSng(cmbAngolo.Text) * pi / 180

            ' Rise = length × tan(angle). For a length of 4, an angle of 30° and H1 = 2.50, the
            ' result is 2.50 + 2.31 = 4.81. The same rise is added to the net height.
            txtH2.Text = (CSng(txtH1.Text) + larghezza * Tan(angolo)).ToString("N2")
            txtH2Netto.Text = (CSng(txtH1Netto.Text) + larghezza * Tan(angolo)).ToString("N2")
        End If
    End Sub
    ''' <summary>
    ''' Same as the slope calculation above, but for the bridge end height only.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelAngoloPonte.LinkClicked
        On Error Resume Next
        Dim larghezza, angolo As Single

        ' A manually entered measure takes precedence over the graphic length when manual measure
        ' is checked.
        If chkMisuraManuale.Checked Then
            larghezza = CSng(txtValUtente.Text)
        Else
            larghezza = Struttura.Grafica.Lunghezza
        End If

        If larghezza > 0 Then
            angolo = CSng(cmbAngoloPonte.Text) * pi / 180

            txtH2Ponte.Text = (CSng(txtH1Ponte.Text) + larghezza * Tan(angolo)).ToString("N2")
        End If
    End Sub
End Class
