' Builds the on-screen previews for the plant and building drawings: a ghost of the element being
' inserted that follows the cursor, the Termotab buttons of the current level, and the colours of
' structures in the 3D view. Disegna_ElementoInSpostamento must run before Disegna_GhostElemento,
' because it creates both p_Pompa, the visible ghost, and p_Clone, a hidden copy rotated by
' p_Angolo at the origin. Each ghost move then rewrites every point of p_Pompa as the matching
' p_Clone point plus the cursor offset. TreD_AggiornaColori walks the 3D entities and asks
' Disegna_GetGrafica, driven by the structure colour mode setting, for each structure's graphic
' and colour.
Imports System.Drawing.Drawing2D
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Progetti
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.CostantiColori
Imports TERMOLOG.IG.Disegno
Imports TERMOLOG.IG.XCad
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "Variabili"

    '--------------------------------------------- 3D

#End Region

    ''' <summary>
    ''' Moves the ghost to (x, y) by rebuilding its geometry from p_Clone instead of shifting it
    ''' step by step, so repeated calls never add up offsets. Testo is not read.
    ''' </summary>
    Private Sub Disegna_GhostElemento(ByVal x As Single, ByVal y As Single, ByVal Testo As String)

        ' A failing index or cast skips only that statement and the loops go on, so a ghost can be
        ' left partly moved instead of raising an error.
        On Error Resume Next
        ' When the element has an insertion point, the cursor is shifted back by the vector from
        ' the previous polyline point to that point. For example, points (2,3) then (5,7) shift
        ' the cursor by (-3,-4), so that point lands on the cursor and not the shape origin.
        If p_Pompa.UsaPuntoInserimento Then
            x -= DirectCast(p_Pompa.BaseShapes.PolyLines.Item(p_Pompa.idPolilineaPuntoInserimento), D2DPoly).Points.Item(p_Pompa.idPuntoInserimento).X - DirectCast(p_Pompa.BaseShapes.PolyLines.Item(p_Pompa.idPolilineaPuntoInserimento), D2DPoly).Points.Item(p_Pompa.idPuntoInserimento - 1).X
            y -= DirectCast(p_Pompa.BaseShapes.PolyLines.Item(p_Pompa.idPolilineaPuntoInserimento), D2DPoly).Points.Item(p_Pompa.idPuntoInserimento).Y - DirectCast(p_Pompa.BaseShapes.PolyLines.Item(p_Pompa.idPolilineaPuntoInserimento), D2DPoly).Points.Item(p_Pompa.idPuntoInserimento - 1).Y

        End If

        ' Each line's two endpoints are set to the rotated clone's endpoints plus the offset. This
        ' relies on p_Pompa and p_Clone having the same lines in the same order, which holds
        ' because the clone is copied from p_Pompa.
        For i = 0 To p_Pompa.BaseShapes.Lines.Count - 1
            p_Pompa.Lines.Item(i).RightPoint.X = p_Clone.Lines.Item(i).RightPoint.X + x
            p_Pompa.Lines.Item(i).RightPoint.Y = p_Clone.Lines.Item(i).RightPoint.Y + y
            p_Pompa.Lines.Item(i).LeftPoint.X = p_Clone.Lines.Item(i).LeftPoint.X + x
            p_Pompa.Lines.Item(i).LeftPoint.Y = p_Clone.Lines.Item(i).LeftPoint.Y + y
        Next

        ' Same rebuild for every point of every polyline, matched by polyline index and point
        ' index with the clone.
        For i = 0 To p_Pompa.BaseShapes.PolyLines.Count - 1
            For j = 0 To DirectCast(p_Pompa.BaseShapes.PolyLines.Item(i), D2DPoly).Points.Count - 1
                DirectCast(p_Pompa.BaseShapes.PolyLines.Item(i), D2DPoly).Points.Item(j).X = DirectCast(p_Clone.BaseShapes.PolyLines.Item(i), D2DPoly).Points.Item(j).X + x
                DirectCast(p_Pompa.BaseShapes.PolyLines.Item(i), D2DPoly).Points.Item(j).Y = DirectCast(p_Clone.BaseShapes.PolyLines.Item(i), D2DPoly).Points.Item(j).Y + y
            Next
        Next

        ' Ellipse points are also pulled back by half the clone ellipse's width and height. For a
        ' 10 by 6 ellipse and cursor (100, 50), a clone point (0, 0) goes to (95, 47), which
        ' centres the ellipse on the cursor.
        For i = 0 To p_Pompa.BaseShapes.Ellipses.Count - 1
            For j = 0 To DirectCast(p_Pompa.BaseShapes.Ellipses.Item(i), D2DPoly).Points.Count - 1
                DirectCast(p_Pompa.BaseShapes.Ellipses.Item(i), D2DPoly).Points.Item(j).X = DirectCast(p_Clone.BaseShapes.Ellipses.Item(i), D2DPoly).Points.Item(j).X + x - p_Clone.BaseShapes.Ellipses.Item(i).Width / 2
                DirectCast(p_Pompa.BaseShapes.Ellipses.Item(i), D2DPoly).Points.Item(j).Y = DirectCast(p_Clone.BaseShapes.Ellipses.Item(i), D2DPoly).Points.Item(j).Y + y - p_Clone.BaseShapes.Ellipses.Item(i).Height / 2
            Next
        Next
        ' Shown only once all points are placed.
        p_Pompa.Visible = True
    End Sub

    ''' <summary>
    ''' Builds a new ghost for the current insert mode and adds it to the first plant layer. It also
    ''' keeps p_Clone, a hidden copy rotated by p_Angolo, which Disegna_GhostElemento uses as its
    ''' reference.
    ''' </summary>
    Public Sub Disegna_ElementoInSpostamento()
        On Error Resume Next
        ' Starts from an empty shape. The drawing calls below fill this shape, or replace it in
        ' the manifold case.
        p_Pompa = New Shape

        Dim _Tipo As Archivi.clClasseBase.E_TIPO_OGGETTO

        ' Maps the insert mode to the object type to draw. Both panel modes give the same radiant
        ' panel type.
        Select Case p_Modo
            Case E_MODO.E_INSERT_GENERATORE
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.COMPONENTE_TERMICO
            Case E_MODO.E_INSERT_RADIATORE
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.CORPO_SCALDANTE

            Case E_MODO.E_INSERT_VENTILCONVETTORE
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI

            Case E_MODO.E_INSERT_ADDUZIONE
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.ADDUZIONE

            Case E_MODO.E_INSERT_COLLEGA
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.COLLEGA

            Case E_MODO.E_INSERT_COLLETTORE
                _Tipo = Nothing
            Case E_MODO.E_INSERT_CURVA
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.CURVA

            Case E_MODO.E_INSERT_PANNELLO
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.PANNELLO_RADIANTE

            Case E_MODO.E_INSERT_PANNELLO2
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.PANNELLO_RADIANTE

            Case E_MODO.E_INSERT_PROVIENE
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.PROVIENE

            Case E_MODO.E_INSERT_RUBINETTO
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.RUBINETTO

            Case E_MODO.E_INSERT_T
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.TEE

            Case E_MODO.E_INSERT_VALVOLA
                _Tipo = Archivi.clClasseBase.E_TIPO_OGGETTO.VALVOLA_INTERCETTAZIONE_LINEA_ADDUZIONE

            ' Pipe, return pipe and skirting modes set no type, so _Tipo keeps the enum's default
            ' value.
            Case E_MODO.E_INSERT_TUBO
            Case E_MODO.E_INSERT_TUBORITORNO
            Case E_MODO.E_INSERT_BATTISCOPA
        End Select

        ' The manifold has its own drawing routine, which returns a new shape in place of the
        ' empty one.
        If p_Modo = E_MODO.E_INSERT_COLLETTORE Then
            p_Pompa = clDecoratore.disegnaCollettore(0, 0, pEdificio.Scala, New clCollettore, "", Color.Black, Color.Black, 1, False, Nothing, False)
        Else
            DrawImpianto.DisegnaElementoImpianto(p_Pompa, _Tipo, System.Drawing.Color.RoyalBlue, 1, False, "", 0, Nothing, 0, 0, pEdificio.Scala, 0, 0, 0, 0, 0, 1, False, False, 0, False, 0, 0, False)
        End If

        ' The ghost is made passive, so it is a preview and not an ordinary drawn element.
        p_Pompa.Passive = True
        ' Selects layer 0 so that AddNewShape puts the ghost there, whatever layer was selected
        ' before.
        D2DImpianto.LayerCollection.LayerSelect(D2DImpianto.LayerCollection(0).Name)
        D2DImpianto.LayerCollection.SelectedLayer.AddNewShape(p_Pompa)
        ' The clone is taken after the shape is built at the origin. Rotation is then applied only
        ' to the clone, around (0, 0), so later translations from it give a rotated ghost.
        p_Clone = p_Pompa.Clone
        For Each BaseShape As D2DShapeBase In p_Clone.BaseShapes
            Dim Rotazione As New RotationFromPoint(p_Angolo, 0, 0, nmDesigner2DStatus.Rotation, 0)
            BaseShape.ApplyTransformation(Rotazione)
        Next
        ' The clone is only a coordinate template and is never shown.
        p_Clone.Visible = False


    End Sub

    ''' <summary>
    ''' Draws one button shape on layer "Termotab" of the given designer for each button of the
    ''' current level, with its position, size, tooltip and an ID that records the button's kind and
    ''' identity.
    ''' </summary>
    Private Sub Disegna_Bottoni(ByVal dove As Designer2D)
        On Error Resume Next
        ' If the Termotab layer is hidden, nothing is drawn.
        If Not dove.LayerCollection.LayerVisible("Termotab") Then Exit Sub

        Dim x As Single = D2DImpianto.Origine_X
        Dim y As Single = D2DImpianto.Origine_Y
        Dim s As Single = D2DImpianto.scala_e
        Dim x1, y1 As Single

        Dim o As drawBottone
        ' Default half-size is 38 pixels divided by BMPP_Scala. With BMPP_Scala 2 this gives
        ' 38/2/2 = 9.5, which is later multiplied by the scale s.
        Dim Larghezza As Single = 38 / D2DImpianto.BMPP_Scala / 2
        Dim Altezza As Single = 38 / D2DImpianto.BMPP_Scala / 2

        ' Maps each building layer name to its locked flag. The Termotab lock is read from it for
        ' every button.
        Dim _Dizionario As New Dictionary(Of String, Boolean)


        For ñ = 0 To pEdificio.Layers.Count - 1
            _Dizionario.Add(pEdificio.Layers(ñ).Nome, pEdificio.Layers(ñ).Bloccato)
        Next


        ' Makes Termotab the selected layer, because every AddNewShape below adds to the selected
        ' layer.
        dove.LayerCollection.LayerSelect("Termotab")

        ' In any mode other than selection, buttons are drawn passive.
        Dim Solo_Selezionati As Boolean = Me.p_Modo <> E_MODO.E_SELECT


        For b = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Bottoni.Count - 1
            With pEdificio.Livelli(Livelli_LivelloCorrente()).Bottoni.Item(b)

                ' A nonzero pixel width or height from the button replaces the default, converted
                ' the same way (pixels / BMPP_Scala / 2).
                If .LarghezzaPixel <> 0 Then
                    Larghezza = .LarghezzaPixel / D2DImpianto.BMPP_Scala / 2
                End If

                If .AltezzaPixel <> 0 Then
                    Altezza = .AltezzaPixel / D2DImpianto.BMPP_Scala / 2
                End If

                ' The four groups of button types build the shape the same way. They differ only
                ' in the first character of the ID, which records which group the button came
                ' from.
                Select Case .Tipo
                    Case Archivi.Edificio.Bottone.ETIPO_BOTTONE.VARIAZIONE_AMBIENTE_DATOCLIMA, Archivi.Edificio.Bottone.ETIPO_BOTTONE.VARIAZIONE_STRATIGRAFICO_DATO_TAVOLA, Archivi.Edificio.Bottone.ETIPO_BOTTONE.VARIAZIONE_APERTURA_DATO_APERTURA, Archivi.Edificio.Bottone.ETIPO_BOTTONE.VARIAZIONE_APERTURA_DATO_STRUTTURA
                        ' The ID is built as prefix|index|GUID|ID. The index b is the button's
                        ' position in the level's Bottoni list.
                        Dim ID As String = "à" & "|" & b.ToString & "|" & .GUID & "|" & .ID
                        o = New drawBottone
                        ' Button coordinates go from the DXF background's units to screen units.
                        ' With origin x 10, .X 100, s 0.5 and a background scale of 2, x1 = 10 +
                        ' 100*0.5/2 = 35.
                        x1 = x + .X * s / pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Scala
                        y1 = y + .Y * s / pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Scala
                        o.Grafica = .Grafica
                        o.Usato = .Usato
                        ' By De Morgan, a button is passive if the mode is not selection, the
                        ' Termotab filter is off, its graphic is locked, or the Termotab layer is
                        ' locked. Only a button with none of these can be interacted with.
                        o.Passive = Not (Not Solo_Selezionati AndAlso Filtro_Attivo("Termotab") AndAlso Not .Grafica.Bloccato) OrElse _Dizionario.Item("Termotab")
                        o.Id = ID
                        o.Selected = .Grafica.Selezionata

                        o.ToolTipText = My.Resources.Resources.Oggetto_TERMOTAB & vbNewLine & .Nome & vbNewLine & My.Resources.Resources.Clicca_per_disegnare
                        ' Width and height are the half-sizes times s. The last argument is true
                        ' for interactive buttons.
                        o.Disegna(x1, y1, Larghezza * s, Altezza * s, s, .Nome, o.Grafica.Linea.Color, Not o.Passive)
                        o.mViewIconDelete = False
                        o.mViewiconProperty = False
                        dove.LayerCollection.SelectedLayer.AddNewShape(o)
                    Case Archivi.Edificio.Bottone.ETIPO_BOTTONE.VARIAZIONE_SUPERFICIE_DATO_TAVOLA
                        ' Same construction as above, for surface-variation buttons, with its own
                        ' ID prefix.
                        Dim ID As String = "ù" & "|" & b.ToString & "|" & .GUID & "|" & .ID
                        o = New drawBottone
                        x1 = x + .X * s / pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Scala
                        y1 = y + .Y * s / pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Scala
                        o.Grafica = .Grafica
                        o.Usato = .Usato
                        o.Passive = Not (Not Solo_Selezionati AndAlso Filtro_Attivo("Termotab") AndAlso Not .Grafica.Bloccato) OrElse _Dizionario.Item("Termotab")
                        o.Id = ID
                        o.Selected = .Grafica.Selezionata

                        o.ToolTipText = My.Resources.Resources.Oggetto_TERMOTAB & vbNewLine & .Nome & vbNewLine & My.Resources.Resources.Clicca_per_disegnare
                        o.Disegna(x1, y1, Larghezza * s, Altezza * s, s, .Nome, o.Grafica.Linea.Color, Not o.Passive)
                        o.mViewIconDelete = False
                        o.mViewiconProperty = False
                        dove.LayerCollection.SelectedLayer.AddNewShape(o)
                    Case Archivi.Edificio.Bottone.ETIPO_BOTTONE.VARIAZIONE_STRATIGRAFICO_DATO_STRUTTURA, Archivi.Edificio.Bottone.ETIPO_BOTTONE.VARIAZIONE_APERTURA_DATO_TAVOLA
                        ' Same construction, for stratigraphy-by-structure and opening-by-table
                        ' buttons, with a third prefix.
                        Dim ID As String = "è" & "|" & b.ToString & "|" & .GUID & "|" & .ID
                        o = New drawBottone
                        x1 = x + .X * s / pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Scala
                        y1 = y + .Y * s / pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Scala
                        o.Grafica = .Grafica
                        o.Usato = .Usato
                        o.Passive = Not (Not Solo_Selezionati AndAlso Filtro_Attivo("Termotab") AndAlso Not .Grafica.Bloccato) OrElse _Dizionario.Item("Termotab")
                        o.Id = ID
                        o.Selected = .Grafica.Selezionata

                        o.ToolTipText = My.Resources.Resources.Oggetto_TERMOTAB & vbNewLine & .Nome & vbNewLine & My.Resources.Resources.Clicca_per_disegnare
                        o.Disegna(x1, y1, Larghezza * s, Altezza * s, s, .Nome, o.Grafica.Linea.Color, Not o.Passive)
                        o.mViewIconDelete = False
                        o.mViewiconProperty = False
                        dove.LayerCollection.SelectedLayer.AddNewShape(o)
                    Case Archivi.Edificio.Bottone.ETIPO_BOTTONE.EXPORT_TERMOTAB
                        ' Same construction, for the Termotab export button, with a fourth prefix.
                        Dim ID As String = "È" & "|" & b.ToString & "|" & .GUID & "|" & .ID
                        o = New drawBottone
                        x1 = x + .X * s / pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Scala
                        y1 = y + .Y * s / pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Scala
                        o.Grafica = .Grafica
                        o.Usato = .Usato
                        o.Passive = Not (Not Solo_Selezionati AndAlso Filtro_Attivo("Termotab") AndAlso Not .Grafica.Bloccato) OrElse _Dizionario.Item("Termotab")
                        o.Id = ID
                        o.Selected = .Grafica.Selezionata

                        o.ToolTipText = My.Resources.Resources.Oggetto_TERMOTAB & vbNewLine & .Nome & vbNewLine & My.Resources.Resources.Clicca_per_disegnare
                        o.Disegna(x1, y1, Larghezza * s, Altezza * s, s, .Nome, o.Grafica.Linea.Color, Not o.Passive)
                        o.mViewIconDelete = False
                        o.mViewiconProperty = False
                        dove.LayerCollection.SelectedLayer.AddNewShape(o)
                End Select
            End With
        Next

    End Sub

    ''' <summary>
    ''' Returns through Colore the fill colour of the structure's own graphic: the colour of a solid
    ''' brush, or the foreground colour of a hatch brush. Any other brush type makes the hatch cast
    ''' throw, because this method has no error handler.
    ''' </summary>
    Private Sub Disegna_GetGrafica2(struttura As Struttura, ByRef Colore As Drawing.Color)

        Dim _grafica As ElementiGrafici.Primitiva = struttura.Grafica

        If TypeOf _grafica.BrushInterno Is SolidBrush Then
            Colore = DirectCast(_grafica.BrushInterno, SolidBrush).Color
        Else
            Colore = DirectCast(_grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor
        End If

    End Sub

    ''' <summary>
    ''' Recolours every 3D entity that carries a Struttura, using the colour chosen by
    ''' Disegna_GetGrafica, and then redraws the viewport.
    ''' </summary>
    Private Sub TreD_AggiornaColori()
        On Error Resume Next
        Dim _Colore As Color
        Dim _Trasparenza As Integer = ClGlobal.edificio.My_Settings_TREDOpacità
        For Each ent As Entity In Viewport1.Entities
            If TypeOf ent.EntityData Is Struttura Then
                Dim struttura As Struttura = DirectCast(ent.EntityData, Struttura)

                ' _Colore is passed by reference and reused across the loop. When no brush colour
                ' is found, the previous value is kept and only its alpha is reset.
                Disegna_GetGrafica(struttura, _Colore)
                Select Case DirectCast(ent.EntityData, Struttura).Tipo
                    ' Area types (stratified areas, their opening and structure forms, and thermal
                    ' bridge areas) get a fixed alpha of 60 on the chosen RGB, which overrides the
                    ' opacity applied in Disegna_GetGrafica.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.AREA_STRATIFICATA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.AREA_STRATIFICATA_APERTURA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.AREA_STRATIFICATA_STRUTTURA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.AREA_PONTE_TERMICO
                        ent.Color = Color.FromArgb(60, _Colore.R, _Colore.G, _Colore.B)
                    Case Else
                        ent.Color = _Colore
                End Select

            End If
        Next
        ' Forces a repaint so that the new colours are shown.
        Viewport1.Invalidate()
    End Sub

    ''' <summary>
    ''' Picks the graphic for a structure according to the building's structure colour mode, mostly
    ''' by key lookup in DizionarioColore. While the 3D viewport is visible, it also writes the fill
    ''' colour through Colore, with the 3D opacity applied. If nothing is found it returns the
    ''' structure's own graphic.
    ''' </summary>
    Private Function Disegna_GetGrafica(struttura As Struttura, ByRef Colore As Drawing.Color) As Primitiva
        ' A missing dictionary key raises an error that makes only that assignment be skipped.
        ' _grafica then stays as it was, often Nothing, and the final fallback returns
        ' struttura.Grafica.
        On Error Resume Next
        Dim _grafica As Primitiva = Nothing
        Dim _acaso As Single

        ' A mode that matches no case leaves _grafica Nothing, so the structure's own graphic is
        ' returned.
        Select Case pEdificio.My_Settings_ColoriStrutture

            ' DEFAULT
            Case clTavoleTemperature.E_COLORAREA.COLORARE_DEFAULT
                _grafica = struttura.Grafica
            Case clTavoleTemperature.E_COLORAREA.COLORARE_LINK_ABACO
                If ClGlobal.edificio.My_Settings_Abaco AndAlso struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.STRUTTURA_PUNTUALE Then
                    _grafica = struttura.Grafica
                Else
                    ' The key joins the table code and the database id, for example table "KS"
                    ' with id 12 gives "KS12".
                    Dim _chiave As String = struttura.TabellaDB & struttura.idDb.ToString
                    If DizionarioColore.ContainsKey(_chiave) Then
                        _grafica = DizionarioColore.Item(_chiave)
                    End If
                End If

            Case clTavoleTemperature.E_COLORAREA.COLORARE_PER_NOME
                If struttura.Verso <> "" AndAlso DizionarioColore.ContainsKey(struttura.Verso.ToLower) Then
                    ' This one zone name is sent to a fixed key, but only when the structure's
                    ' Verso is already a key in the dictionary.
                    If struttura.NomeZNR = "Verso ESTERNO DA ZONA NON RISCALDATA" Then
                        _grafica = DizionarioColore.Item("esterno da zona non riscaldata")
                    Else
                        _grafica = DizionarioColore.Item(struttura.Verso.ToLower)
                    End If
                Else
                    ' Structures with no Verso, or an unknown one, use the "-" entry if there is
                    ' one, and otherwise their own graphic.
                    If DizionarioColore.ContainsKey("-") Then
                        _grafica = DizionarioColore.Item("-")
                    Else
                        _grafica = struttura.Grafica
                    End If
                End If

            Case clTavoleTemperature.E_COLORAREA.COLORARE_PER_TECNO
                ' Keys "i" and "n" split structures by their Intervento flag.
                If struttura.Intervento Then
                    _grafica = DizionarioColore.Item("i")
                Else
                    _grafica = DizionarioColore.Item("n")
                End If
            Case clTavoleTemperature.E_COLORAREA.COLORARE_PER_ESCLUSI_SOLE
                ' Excluded from sun gives "luna", any overhangs give "nuvola", and otherwise
                ' "sole".
                If struttura.Proprietà.EscludiSole Then
                    _grafica = DizionarioColore.Item("luna")
                Else
                    If struttura.Proprietà.GliAggetti.Count > 0 Then
                        _grafica = DizionarioColore.Item("nuvola")
                    Else
                        _grafica = DizionarioColore.Item("sole")
                    End If
                End If
            Case clTavoleTemperature.E_COLORAREA.COLORARE_PER_SCHERMO
                ' The condition holds for structures not excluded from sun whose table is KS, KA
                ' or KZ. The key is "c" plus the screen value, so Schermo 2 gives "c2". All other
                ' structures get "c3".
                If Not struttura.Proprietà.EscludiSole AndAlso (Not (struttura.TabellaDB <> "KS" AndAlso struttura.TabellaDB <> "KA") OrElse struttura.TabellaDB = "KZ") Then
                    _grafica = DizionarioColore.Item(String.Format("c{0}", struttura.Proprietà.Schermo.ToString))
                Else
                    _grafica = DizionarioColore.Item("c3")
                End If

            Case clTavoleTemperature.E_COLORAREA.COLORARE_STRUTTURE_JOLLY
                ' With an empty dictionary no key is read, so the structure's own graphic is
                ' returned.
                If DizionarioColore.Count > 0 Then
                    _grafica = DizionarioColore.Item("si")
                    '' verifica che non sia una struttura importata da altro edificio 
                    If struttura.GUIDLocale <> "" AndAlso struttura.VersoZNR Then
                        If struttura.NomeZNR <> "" Then
                            If progettoCorrente.IstanzaProprieta.GetNomeZonaNon(Math.Abs(struttura.IDZNR)) = "" Then _grafica = DizionarioColore.Item("no")
                        Else
                            _grafica = DizionarioColore.Item("no")
                        End If
                    End If
                    ' verifica se è default
                    If struttura.idDb <= 0 OrElse DizionarioStrutture.ContainsKey(struttura.TabellaDB & struttura.idDb.ToString) = False Then
                        _grafica = DizionarioColore.Item("no")
                    End If
                End If

            Case clTavoleTemperature.E_COLORAREA.COLORARE_STRUTTURE_U_SCALA
                If (Not (struttura.TabellaDB <> "KS" AndAlso struttura.TabellaDB <> "KA") OrElse struttura.TabellaDB = "KZ") Then
                    ' The ratio is (Umax - U)/(Umax - Umin). With Umax 2, Umin 0.5 and U 1.25 it
                    ' is 0.75/1.5 = 0.5, so U at the minimum gives 1 and U at the maximum gives 0.
                    _acaso = (progettoCorrente.IstanzaProprieta.UOpacheMax - struttura.U) / (progettoCorrente.IstanzaProprieta.UOpacheMax - progettoCorrente.IstanzaProprieta.UOpachemin)
                    ' When Umax equals Umin the division gives NaN or Infinity, and the ratio is
                    ' set to 1.
                    If Single.IsNaN(_acaso) OrElse Single.IsInfinity(_acaso) Then
                        _acaso = 1
                    End If
                    _grafica = New Primitiva(interPolateColor(Color.Red, Color.Yellow, _acaso, 255))
                Else
                    _grafica = DizionarioColore.Item("c3")

                End If
            ' Same ratio as the U scale, with the two colours passed in the other order.
            Case clTavoleTemperature.E_COLORAREA.COLORARE_STRUTTURE_U_SCALA_INV

                If (Not (struttura.TabellaDB <> "KS" AndAlso struttura.TabellaDB <> "KA") OrElse struttura.TabellaDB = "KZ") Then
                    _acaso = (progettoCorrente.IstanzaProprieta.UOpacheMax - struttura.U) / (progettoCorrente.IstanzaProprieta.UOpacheMax - progettoCorrente.IstanzaProprieta.UOpachemin)
                    If Single.IsNaN(_acaso) OrElse Single.IsInfinity(_acaso) Then
                        _acaso = 1
                    End If
                    _grafica = New Primitiva(interPolateColor(Color.Yellow, Color.Red, _acaso, 255))
                Else
                    _grafica = DizionarioColore.Item("c3")

                End If
            Case clTavoleTemperature.E_COLORAREA.COLORARE_STRUTTURE_YIE_SCALA
                If (Not (struttura.TabellaDB <> "KS" AndAlso struttura.TabellaDB <> "KA") OrElse struttura.TabellaDB = "KZ") Then
                    ' Same ratio built from the Yie range and the structure's Yie, for tables KS,
                    ' KA and KZ only.
                    _acaso = (progettoCorrente.IstanzaProprieta.YieOpacheMax - struttura.Yie) / (progettoCorrente.IstanzaProprieta.YieOpacheMax - progettoCorrente.IstanzaProprieta.YieOpachemin)
                    If Single.IsNaN(_acaso) OrElse Single.IsInfinity(_acaso) Then
                        _acaso = 1
                    End If
                    _grafica = New Primitiva(interPolateColor(Color.Red, Color.Yellow, _acaso, 255))
                Else
                    _grafica = DizionarioColore.Item("c3")
                End If
            ' Both modes colour every structure with the "archi" entry.
            Case clTavoleTemperature.E_COLORAREA.COLORARE_STRUTTURE_ASP_DIN, clTavoleTemperature.E_COLORAREA.COLORARE_STRUTTURE_FSOL_EST
                _grafica = DizionarioColore.Item("archi")
            Case clTavoleTemperature.E_COLORAREA.COLORARE_PER_PONTI_TERMICI
                If struttura.TabellaDB = "KT" Then
                    If struttura.GUIDStrutturaAssociata = "" Then
                        _grafica = DizionarioColore.Item("0")
                    Else
                        ' The associated GUIDs are separated by "|", and a trailing separator is
                        ' not counted. "a|b|" splits into 3 parts, minus 1, giving key "2". An
                        ' empty string gives "0", and four or more give "3".
                        Dim _Q As Integer = struttura.GUIDStrutturaAssociata.Split("|"c).Length
                        If struttura.GUIDStrutturaAssociata.EndsWith("|") Then _Q -= 1
                        Select Case _Q
                            Case 1
                                _grafica = DizionarioColore.Item("1")
                            Case 2
                                _grafica = DizionarioColore.Item("2")
                            Case 3
                                _grafica = DizionarioColore.Item("3")
                            Case Else
                                _grafica = DizionarioColore.Item("3")
                        End Select
                    End If
                Else
                    ' Structures outside table KT all use the "a" entry.
                    _grafica = DizionarioColore.Item("a")
                End If

        End Select
        ' Colore is only written while the 3D viewport is visible. Otherwise the caller's colour
        ' is left unchanged.
        If Viewport1.Visible Then
            If _grafica IsNot Nothing AndAlso _grafica.BrushInterno IsNot Nothing Then
                If TypeOf _grafica.BrushInterno Is SolidBrush Then
                    Colore = DirectCast(_grafica.BrushInterno, SolidBrush).Color
                Else
                    Colore = DirectCast(_grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor
                End If
            End If
            ' Solid 3D mode uses the configured opacity as alpha. Otherwise the colour is made
            ' fully opaque.
            If pEdificio.My_Settings_TREDSolido Then
                Colore = Color.FromArgb(pEdificio.My_Settings_TREDOpacità, Colore.R, Colore.G, Colore.B)
            Else
                Colore = Color.FromArgb(255, Colore.R, Colore.G, Colore.B)

            End If
            ' A fully transparent result, such as opacity 0, is replaced by opaque silver so the
            ' entity stays visible.
            If Colore.A = 0 Then
                Colore = Color.Silver
            End If
        End If

        ' The structure's own graphic is returned whenever no graphic was chosen, for example when
        ' a lookup failed.
        If _grafica IsNot Nothing Then
            Return _grafica
        Else
            Return struttura.Grafica
        End If

    End Function

End Class
End Namespace
