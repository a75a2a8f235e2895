' Routes events from the child panels of the main drawing control to the control's own redraw,
' undo, zoom and mode methods. Layer, level, view and property panels mostly end in
' Aggiorna(False) for a light redraw or Aggiorna(True) for a full one, sometimes after an
' Undo_Push or a recalculation. The results, visualisation and wall panels are created on first
' use and docked into their host panels. The display-style menu holds an index in
' ClGlobal.edificio.My_Settings_ColoriStrutture, and that index is matched against the menu items'
' positions to decide which one is checked. Archive lookups pass a chosen id back through the
' shared field idDBSelezionato around a raised event.
Imports TERMOLOG.Archivi.Edificio.Strutture
Imports TERMOLOG.Strumenti.clSTR
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports devDept.Geometry
Imports devDept.Graphics
Imports WW.Math
Imports System.Xml.Serialization
Imports WW.Cad.Model.Entities
Imports Syncfusion.Grid
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti.clSTR3D
Imports WW.Cad.Model
Imports TERMOLOG.Archivi.clSopralluogo
Imports System.Drawing.Drawing2D
Imports DevComponents.DotNetBar

Namespace TERMOLOG.IG

Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Clears Sonda_Pos on the structures of every level, then does a light redraw. On Error Resume
    ''' Next lets the loops go on past a structure that fails.
    ''' </summary>
    Public Sub Sonde_ResetPosizione()
        '' annullo la posizione delle sonde per box 3D, TRED ecc.. 
        ' prima di salvare
        On Error Resume Next
        For i = 0 To pEdificio.Livelli.Count - 1
            For Each s As Struttura In pEdificio.Livelli(i).Strutture
                s.Sonda_Pos = Nothing
            Next
        Next
        Aggiorna(False)
    End Sub

    ''' <summary>
    ''' The three property-window buttons store modes 0, 1 and 2 and save the options at once. Only
    ''' mode 0 checks chkformins.
    ''' </summary>
    Private Sub ButtonItem17_Click(sender As Object, e As EventArgs) Handles ButtonItem17.Click
        '' clicco su icona
        btnFinestraProp.Text = ButtonItem17.Text
        Programma.opzioniGenerali.IG.FinestraProprieta = 0
        OpzioniNew.Salva()
        chkformins.Checked = True
    End Sub

    Private Sub ButtonItem18_Click(sender As Object, e As EventArgs) Handles ButtonItem18.Click
        '' clicco su icona
        btnFinestraProp.Text = ButtonItem18.Text
        Programma.opzioniGenerali.IG.FinestraProprieta = 1
        OpzioniNew.Salva()
        chkformins.Checked = False
    End Sub

    Private Sub ButtonItem19_Click(sender As Object, e As EventArgs) Handles ButtonItem19.Click
        '' clicco su icona
        btnFinestraProp.Text = ButtonItem19.Text
        Programma.opzioniGenerali.IG.FinestraProprieta = 2
        OpzioniNew.Salva()
        chkformins.Checked = False
    End Sub

    ''' <summary>
    ''' Layer panel changes that need only a light redraw.
    ''' </summary>
    Private Sub ctrLayersNew1_AggiornaDisegno(sender As Object, e As EventArgs) Handles ctrLayersNew1.AggiornaDisegno
        Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Layer panel changes that need a full redraw (argument True).
    ''' </summary>
    Private Sub ctrLayersNew1_AggiornaDisegnoHard(sender As Object, e As EventArgs) Handles ctrLayersNew1.AggiornaDisegnoHard
        Aggiorna(True)
    End Sub

    Private Sub ctrLayersNew1_UndoPush(sender As Object, e As EventArgs) Handles ctrLayersNew1.UndoPush
        Undo_Push(True)
    End Sub

    ''' <summary>
    ''' Rebuilds the level list before showing the building, so the redraw works on the current
    ''' levels. After that it flags the project as changed.
    ''' </summary>
    Private Sub ctrLivelli1_Aggiorna(sender As Object, e As EventArgs) Handles ctrLivelli1.Aggiorna
        '' aggiorna il controllo appena passo da un elemento a un altro: senza questo, i calcoli dei reticoli e della canalizzazione non vengono in tempo reale 
        On Error Resume Next
        Edificio_MostraLivelli()
        Edificio_Mostra()
        Aggiorna(False)
        Modificato = True
    End Sub

    Private Sub ctrLivelli1_CambiaLIvello(sender As Object, e As ctrLivelli.EventoLivello) Handles ctrLivelli1.CambiaLivello
        ' Uses the level number directly as the tab index, so the tabs must be in the same order
        ' as pEdificio.Livelli.
        TabControlAdv1.SelectedIndex = e.Livello
    End Sub

    ''' <summary>
    ''' Reading this property has side effects: it creates the results panel if it does not exist
    ''' yet and brings it to the front. The setter ignores the value.
    ''' </summary>
    Public Property gridRisultati As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            Risultati_CreaControllo()
            Return ctrRisultati1.gridRisultati
        End Get
        Set(value As Syncfusion.Windows.Forms.Grid.GridControl)

        End Set
    End Property

    Private Sub Risultati_CreaControllo()
        On Error Resume Next
        If (ctrRisultati1 IsNot Nothing) = False Then
            ctrRisultati1 = New ctrRisultati()
            ctrRisultati1.CreateControl()
            ctrRisultati1.Dock = DockStyle.Fill
            PanelRisultati.Controls.Add(ctrRisultati1)
        End If
        ' Runs on every call, not only when the control is first created, so each access brings
        ' the results panel forward.
        ctrRisultati1.BringToFront()
    End Sub

    Private WithEvents ctrVisualizzazione1 As ctrVisualizzazione
    Private Sub Visualizzazione_PreparaMenu()
        '' inizializza il pulsante generale Visualizza e mostra tutte le tipologie dei disegni 
        On Error Resume Next
        If progettoCorrente Is Nothing Then Exit Sub

        ' Visibility is set before the early exit, so it follows the current project's
        ' SoloBonusFiscali flag on every call.
        ButtonXView.Visible = progettoCorrente.SoloBonusFiscali
        ' The menu is built only once. The entries chosen the first time are kept even if
        ' OttimizzaPerImpianti or the project changes later.
        If ButtonXView.SubItems.Count > 0 Then Exit Sub

        ButtonXView.AutoSize = True
        ButtonXView.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        ButtonXView.TextAlignment = eButtonTextAlignment.Center
        ButtonXView.SubItems.Clear()

        ' In plant mode there are just two entries, tagged 0 and 1. Otherwise there is one entry
        ' per comma-separated style from the resources.
        If OttimizzaPerImpianti Then
            ButtonXView.SubItems.Add(Strumenti.RibbonControl.getButtonItem(My.Resources.Colori_utente, 0, AddressOf Visualizzazione_CambiaColori))
            ButtonXView.SubItems.Add(Strumenti.RibbonControl.getButtonItem(My.Resources.Colori_logici, 1, AddressOf Visualizzazione_CambiaColori))
        Else
            ButtonXView.SubItems.AddRange(Strumenti.RibbonControl.getButtonItems(Visualizzazione_GetStili.ToArray, 0, AddressOf Visualizzazione_CambiaColori).ToArray)
            If (progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonusCertificatore) Then
                ' The extra entry is tagged with the current item count, so it gets the next
                ' position. For example, with 5 styles its tag and index are both 5.
                ButtonXView.SubItems.Add(Strumenti.RibbonControl.getButtonItem("Colori per intervento", ButtonXView.SubItems.Count, AddressOf Visualizzazione_CambiaColori))
            End If
        End If

        '' seleziono il pulsante utilizzato
        Dim index As Integer = ClGlobal.edificio.My_Settings_ColoriStrutture
        ' Checks the saved choice by position. This relies on each item's tag matching its place
        ' in SubItems.
        Visualizzazione_SelezionaCheck(index)
    End Sub
    ''' <summary>
    ''' Menu click handler. The button's Tag is the style index. It is stored in the building
    ''' settings, the visualisation group and colour legend are shown, and AggiornaStrutture is
    ''' raised so listeners can recolour.
    ''' </summary>
    Sub Visualizzazione_CambiaColori(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim btn As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        Dim index As Integer = btn.Tag
        Visualizzazione_SelezionaCheck(index)
        ' Makes sure the clicked button ends up checked even if its tag does not match its
        ' position.
        btn.Checked = True
        ButtonXView.Text = btn.Text
        ClGlobal.edificio.My_Settings_ColoriStrutture = index

        GroupBar_GoTo_Visualizzazione()
        ctrVisualizzazione1.MostraLegendaColori()
        RaiseEvent AggiornaStrutture()
    End Sub
    ''' <summary>
    ''' Checks only the item at position numero and clears all the others. An out-of-range number
    ''' leaves every item unchecked.
    ''' </summary>
    Private Sub Visualizzazione_SelezionaCheck(numero As Integer)
        On Error Resume Next
        Dim btn As DevComponents.DotNetBar.ButtonItem
        For i As Integer = 0 To ButtonXView.SubItems.Count - 1
            btn = CType(ButtonXView.SubItems(i), DevComponents.DotNetBar.ButtonItem)
            btn.Checked = numero = i
        Next
    End Sub

    ''' <summary>
    ''' Creates the visualisation panel the first time only. Later calls return at once.
    ''' </summary>
    Private Sub Visualizzazione_CreaControllo()
        '''' crea il controllo per la visualizzazione con vari menu ... 
        On Error Resume Next
        If ctrVisualizzazione1 IsNot Nothing Then Exit Sub
        ctrVisualizzazione1 = New ctrVisualizzazione
        ctrVisualizzazione1.Dock = DockStyle.Fill
        PanelVisualizzazione.Controls.Add(ctrVisualizzazione1)
    End Sub

    ''' <summary>
    ''' Shared, so it can be used without an instance. Each comma-separated piece of the resource
    ''' string becomes one style name, including empty pieces.
    ''' </summary>
    Public Shared Function Visualizzazione_GetStili() As List(Of String)
        On Error Resume Next
        Dim LST As List(Of String) = New List(Of String)
        LST.AddRange(My.Resources.String36.Split(","))
        Return LST
    End Function
    Private Sub Visualizzazione_Aggiorna()
        On Error Resume Next

        ' Does nothing unless the visualisation group is the one shown on the right.
        If GroupBarDestra.SelectedItem <> GROUP_VISUALIZZA Then
            Exit Sub
        End If

        Visualizzazione_CreaControllo()

        ' The panel is loaded in 3D mode only when the 3D viewport is visible and the 3D view is
        ' not being left.
        Dim isUguale3D As Boolean = Not pEsciDa3D AndAlso Viewport1.Visible
        ctrVisualizzazione1.Livello = Livelli_LivelloCorrente()
        ctrVisualizzazione1.New_Load(isUguale3D, OttimizzaPerImpianti)
    End Sub
    ''' <summary>
    ''' Shared by two panels. sender is late-bound, and the scene's bounding box limits are copied
    ''' onto it. Only the visualisation panel also gets the 3D radius values.
    ''' </summary>
    Private Sub ctrVisualizzazione1_AggiornaAltezza(sender As Object, e As EventArgs) Handles ctrVisualizzazione1.AggiornaAltezza, ctrViste1.AggiornaAltezza
        On Error Resume Next

        sender.MaxZ = Viewport1.Entities.BoxMax.Z
        sender.MinZ = Viewport1.Entities.BoxMin.Z
        sender.MaxX = Viewport1.Entities.BoxMax.X
        sender.MinX = Viewport1.Entities.BoxMin.X
        sender.MaxY = Viewport1.Entities.BoxMax.Y
        sender.MinY = Viewport1.Entities.BoxMin.Y

        If sender Is ctrVisualizzazione1 Then
            sender.Raggio = p3DRaggio
            sender.Raggio_x = p3DRaggio_x
            sender.Raggio_y = p3DRaggio_y
        End If
    End Sub
    Private Sub ctrViste1_EsportaWebGL(sender As Object, e As EventArgs) Handles ctrViste1.EsportaWebGL
        Esporta_WebGL()
    End Sub
    Private Sub ctrViste1_InserisciSezione(sender As Object, e As EventArgs) Handles ctrViste1.InserisciSezione
        Modo_Cambia(E_MODO.E_INSERT_SEZIONE)
    End Sub
    ''' <summary>
    ''' Saves an image, then reloads the views panel.
    ''' </summary>
    Private Sub ctrViste1_Fotografa(sender As Object, e As EventArgs) Handles ctrViste1.Fotografa
        Immagine_Salva(False, False)
        ctrViste1.New_Load()
    End Sub
    Private Sub ctrViste1_EsportaDWG(sender As Object, e As EventArgs) Handles ctrViste1.EsportaDWG
        Esporta_DXF()
    End Sub
    Private Sub ctrVisualizzazione1_AggiornaLuci() Handles ctrVisualizzazione1.AggiornaLuci
        ctrVisualizzazione1.Luci(Viewport1)
    End Sub
    Private Sub ctrVisualizzazione1_AggiornaLuciVere() Handles ctrVisualizzazione1.AggiornaLuciVere
        Tred_AggiornaLuci()
    End Sub
    Private Sub ctrVisualizzazione1_AccendiTuttiLayers() Handles ctrVisualizzazione1.AccendiTuttiLayers
        ' Layer handlers follow one pattern: change layer visibility, refresh the layer panel,
        ' then do a light redraw.
        Setta3D_AccendiTuttiILayers()
        Layers_Mostra()
        Aggiorna(False)
    End Sub
    Private Sub ctrVisualizzazione1_AccendiLayersCopertureLocali() Handles ctrVisualizzazione1.AccendiLayersCopertureLocali
        ' Shows roofs together with local covers. The handler below passes False to show roofs
        ' only.
        Setta3D_CoperturaLocali(True, True)
        Layers_Mostra()
        Aggiorna(False)
    End Sub
    Private Sub ctrVisualizzazione1_AccendiLayersCoperture() Handles ctrVisualizzazione1.AccendiLayersCoperture
        Setta3D_CoperturaLocali(True, False)
        Layers_Mostra()
        Aggiorna(False)
    End Sub
    Private Sub ctrVisualizzazione1_VisualizzaSoloPianoCorrente() Handles ctrVisualizzazione1.VisualizzaSoloPianoCorrente
        ' When set, the redraw shows only the current floor. The OFF handler below clears it.
        p3dSoloPianoCorrente = True
        Aggiorna(False)
    End Sub
    Private Sub ctrVisualizzazione1_VisualizzaSoloPianoCorrenteOFF() Handles ctrVisualizzazione1.VisualizzaSoloPianoCorrenteOFF
        p3dSoloPianoCorrente = False
        Aggiorna(False)
    End Sub
    Private Sub ctrVisualizzazione1_RipristinaStile(sender As Object, e As EventArgs) Handles ctrVisualizzazione1.RipristinaStile
        Modifica_RispristinaStileElementi()
    End Sub
    Private Sub ctrVisualizzazione1_AggiornaColori() Handles ctrVisualizzazione1.AggiornaColori
        ' Structures are told to refresh without redrawing first, then the 3D colours are updated,
        ' and finally a full redraw makes everything agree.
        RaiseEvent AggiornaStruttureSenzaRidisegnare()
        TreD_AggiornaColori()
        Aggiorna(True)
    End Sub
    Private Sub ctrVisualizzazione1_CalcolaAbaco() Handles ctrVisualizzazione1.CalcolaAbaco
        On Error Resume Next
        ' Copies the building's abacus flag to every level.
        For i = 0 To pEdificio.Livelli.Count - 1
            pEdificio.Livelli(i).abaco = pEdificio.My_Settings_Abaco
        Next

        If pEdificio.My_Settings_Abaco Then
            ' The abacus is placed only when the current level has no offset yet (both zero). In
            ' that case every level gets abaco_dx three units past the right edge of the drawing
            ' extent, for example an extent ending at 20 gives 23. abaco_dy is left as it is.
            If pEdificio.Livelli(Livelli_LivelloCorrente()).abaco_dx = 0 AndAlso pEdificio.Livelli(Livelli_LivelloCorrente()).abaco_dy = 0 Then
                Dim r As RectangleF = Zoom_GetIngombro()
                For i = 0 To pEdificio.Livelli.Count - 1
                    pEdificio.Livelli(i).abaco_dx = r.Right + 3
                Next
            End If
        End If
        ' The layer panel is refreshed only if it exists.
        If Not IsNothing(ctrLayersNew1) Then
            ctrLayersNew1.Aggiorna()
        End If
        Aggiorna(False)
    End Sub
    Private Sub ctrVisualizzazione1_Aggiorna() Handles ctrVisualizzazione1.Aggiorna, ctrViste1.Aggiorna
        On Error Resume Next
        ' In 3D, shadows and projection are read from the settings (0 means parallel, anything
        ' else means perspective) and the scene is refreshed without moving the camera. In 2D a
        ' full redraw is done instead.
        If Not pEsciDa3D AndAlso Viewport1.Visible Then
            Viewport1.Shaded.ShadowMode = IIf(ClGlobal.edificio.My_Settings_TREDOmbra, shadowType.Realistic, shadowType.None)
            If pEdificio.My_Settings_Proiezione3D = 0 Then
                Viewport1.ActiveViewport.Camera.ProjectionMode = projectionType.Parallel
            Else
                Viewport1.ActiveViewport.Camera.ProjectionMode = projectionType.Perspective
            End If
            TRED_AggiornaSenzaCambiareInquadratura(False)
        Else
            Aggiorna(True)
        End If
        Visualizzazione_SelezionaCheck(ClGlobal.edificio.My_Settings_ColoriStrutture)
        ' If the stored index is outside the menu, Item fails and On Error Resume Next leaves the
        ' caption as it was.
        ButtonXView.Text = ButtonXView.SubItems.Item(ClGlobal.edificio.My_Settings_ColoriStrutture).Text
    End Sub
    Private Sub ctrVisualizzazione1_AggiornaClipping() Handles ctrViste1.AggiornaClipping
        On Error Resume Next
        ' Clipping is updated in the 3D view when it is visible, otherwise the 2D view gets a
        ' light redraw. The section button's visibility is refreshed in both cases.
        If Not pEsciDa3D AndAlso Viewport1.Visible Then
            TRED_AggiornaClipping()
        Else
            Aggiorna(False)
        End If

        mostraNascondiPulsanteSezione()
    End Sub
    ''' <summary>
    ''' Same 3D refresh as the plain update handler, but with no 2D redraw, followed by a zoom to
    ''' fit the whole drawing in both cases.
    ''' </summary>
    Private Sub ctrVisualizzazione1_AggiornaConZoomFit() Handles ctrVisualizzazione1.AggiornaConZoomFit, ctrViste1.AggiornaConZoomFit
        On Error Resume Next
        If Not pEsciDa3D AndAlso Viewport1.Visible Then
            Viewport1.Shaded.ShadowMode = IIf(ClGlobal.edificio.My_Settings_TREDOmbra, shadowType.Realistic, shadowType.None)
            If pEdificio.My_Settings_Proiezione3D = 0 Then
                Viewport1.ActiveViewport.Camera.ProjectionMode = projectionType.Parallel
            Else
                Viewport1.ActiveViewport.Camera.ProjectionMode = projectionType.Perspective
            End If
            TRED_AggiornaSenzaCambiareInquadratura(False)
        End If
        Zoom_Tutto()
        Visualizzazione_SelezionaCheck(ClGlobal.edificio.My_Settings_ColoriStrutture)
        ButtonXView.Text = ButtonXView.SubItems.Item(ClGlobal.edificio.My_Settings_ColoriStrutture).Text
    End Sub
    Private Sub ctrVisualizzazione1_SpostaPunto(sender As Object, e As EventArgs) Handles ctrVisualizzazione1.SpostaPunto
        Luce_EditPunto()
    End Sub

    Private WithEvents ctrParete1 As ctrParete
    ''' <summary>
    ''' Creates the wall property panel the first time only. Unlike the results panel, it is not
    ''' brought to the front here.
    ''' </summary>
    Private Sub Proprietà_CreaControllo_Parete()
        '''' crea il controllo per l'inserimento e la modifica delle pareti ...
        On Error Resume Next
        If (ctrParete1 IsNot Nothing) = False Then
            ctrParete1 = New ctrParete
            ctrParete1.CreateControl()
            ctrParete1.Dock = DockStyle.Fill
            PanelProprietà.Controls.Add(ctrParete1)
        End If
    End Sub
    Private Sub ctrParete1_SalvaUndo(sender As Object, e As EventArgs) Handles ctrParete1.SalvaUndo
        '''' SALVA STATO ... 
        Undo_Push(True)
    End Sub
    Private Sub ctrParete1_SelezionaElemento(sender As Object, e As EventArgs) Handles ctrParete1.SelezionaElemento
        On Error Resume Next
        ' The sender's string form is used as the GUID of the structure to zoom to.
        Dim guid As String = sender.ToString
        Zoom_StrutturaSelezionata(guid, True)
    End Sub
    Private Sub ctrParete1_Aggiorna(sender As Object, e As EventArgs) Handles ctrParete1.Aggiorna
        '' se manuale lo estendo
        On Error Resume Next
        ' And evaluates both conditions. If the length text is not numeric, the conversion fails,
        ' l stays 0 and the wall is left unchanged.
        If ctrParete1.chkMisuraManuale.Checked _
            And ctrParete1.Struttura.IsParete Then

            Dim pIniziale As PointF = ctrParete1.Struttura.Grafica.Punti(0)
            Dim l As Single = ctrParete1.txtLL.Text
            If l > 0 Then
                ' Unit direction from the first point to the second. For points (0,0) and (3,4)
                ' with l = 10, the direction is (0.6,0.8) and the new end is (6,8).
                Dim r As WW.Math.Vector2D = New WW.Math.Vector2D(ctrParete1.Struttura.Grafica.Punti(1).X - ctrParete1.Struttura.Grafica.Punti(0).X, ctrParete1.Struttura.Grafica.Punti(1).Y - ctrParete1.Struttura.Grafica.Punti(0).Y)
                r.Normalize()
                ' The old second point is removed and the new end is appended to the end of the
                ' list. This leaves it as the second point only when the wall has exactly two
                ' points.
                ctrParete1.Struttura.Grafica.Punti.RemoveAt(1)
                ctrParete1.Struttura.Grafica.Punti.Add(New PointF(pIniziale.X + l * r.X, pIniziale.Y + l * r.Y))
            End If
        End If

        ' The selection is read before the edit is repeated on the other selected elements. Wall
        ' intersections and heat losses are then recalculated on the updated geometry before the
        ' redraw.
        listaOggettiSelezionati = Modifica_GetSelezione()
        '' RIPETI AD ALTRE PARETI UNIRE DIFFERENZA ........
        Modifica_RipetiSuCollezione()
        helper_CalcolaIntersezioniFraMuri(False, -1)

        Dispersioni_Calcola()
        Aggiorna(False)
    End Sub
    Private Sub ctrPropPannello_drawArea(sender As Object, e As EventArgs) Handles ctrPropPannello.drawArea
        On Error Resume Next
        ' Sets panel-drawing mode and redraws, then stores the panel GUID before raising drawArea,
        ' so listeners see the same panel the area-insert mode will use.
        EsecutivoPannelli = True
        Aggiorna(False)
        GUID_PannelloDaDisegnare = ctrPropPannello.oggetto.GUID
        RaiseEvent drawArea(Me, e)
        Modo_Cambia(E_MODO.E_INSERT_PANNELLO_AREA)
    End Sub
    Private Sub ctrPropPannello_ViewStrutture(sender As Object, e As EventArgsImpianti) Handles ctrPropPannello.ViewStrutture
        RaiseEvent ViewStrutture(Me, e)
    End Sub
    Private Sub ctrPropPannello_Undo(sender As Object, e As EventArgs) Handles ctrPropPannello.Undo
        '''' SALVA STATO ... 
        Undo_Push(True)
    End Sub
    Private Sub ctrPropCollega_Visualizza(sender As Object, e As EventArgs) Handles ctrPropCollega.Visualizza
        On Error Resume Next
        Dim c As clCollega = sender
        Dim p As clProviene
        ' Looks for the PROVIENE object with the same link id as the clicked COLLEGA, switches to
        ' its level and zooms to it. It stops at the first match, so the redraw below runs only
        ' when nothing matches.
        For i = 0 To pImpianto.collOggetti.Count - 1
            Select Case pImpianto.collOggetti(i).TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.PROVIENE
                    p = pImpianto.collOggetti(i)
                    If c.IDCollega_Proviene = p.IDCollega_Proviene Then
                        Livelli_Goto(p.istanzaDisegno.Livello)
                        Zoom_StrutturaSelezionata(pImpianto.collOggetti(i))
                        Exit Sub
                    End If
            End Select
        Next
        Aggiorna(False)
    End Sub
    Private Sub ctrPropProviene_Visualizza(sender As Object, e As EventArgs) Handles ctrPropProviene.Visualizza
        On Error Resume Next
        Dim p As clProviene = sender
        Dim c As clCollega
        ' Mirror of the search above: from a PROVIENE to the COLLEGA with the same link id.
        For i = 0 To pImpianto.collOggetti.Count - 1
            Select Case pImpianto.collOggetti(i).TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.COLLEGA
                    c = pImpianto.collOggetti(i)
                    If p.IDCollega_Proviene = c.IDCollega_Proviene Then
                        Livelli_Goto(c.istanzaDisegno.Livello)
                        Zoom_StrutturaSelezionata(pImpianto.collOggetti(i))
                        Exit Sub
                    End If
            End Select
        Next
        Aggiorna(False)
    End Sub
    Private Sub ctrPropAdduzione_Aggiorna(sender As Object, e As EventArgs) Handles ctrPropPannello.Aggiorna,
                                                                                        ctrPropRadiatore.Aggiorna,
                                                                                        ctrPropVentilo.Aggiorna,
                                                                                        ctrPropTubo.Aggiorna,
                                                                                        ctrPropT.Aggiorna,
                                                                                        ctrPropCollettore.Aggiorna,
                                                                                        ctrPropValvola.Aggiorna,
                                                                                        ctrPropCollega.Aggiorna,
                                                                                        ctrPropGeneratore.Aggiorna,
                                                                                        ctrPropAdduzione.Aggiorna
        ' Every listed plant property panel needs only a light redraw.
        Aggiorna(False)
    End Sub
    Private Sub ctrPropLocale_Aggiorna(sender As Object, e As EventArgs) Handles ctrPropLocale.Aggiorna, ctrPropImpianto.Aggiorna
        ' Changes to a room or to the whole plant need a full redraw.
        Aggiorna(True)
    End Sub
    Private Sub ctrPropGeneratore_ViewGeneratori(sender As Object, e As EventArgsImpianti) Handles ctrPropGeneratore.ViewGeneratori
        ' The id is reset before the event is raised. Whatever positive value is left when the
        ' event returns goes to the panel, and any other value becomes 0.
        idDBSelezionato = 0
        RaiseEvent ViewGeneratori(Me, e)
        If idDBSelezionato > 0 Then
            sender.IdIniettato = idDBSelezionato
        Else
            sender.IdIniettato = 0
        End If
    End Sub

    Private Sub ctrPropAdduzione_ViewElementoArchivio(sender As Object, e As EventArgsImpianti) Handles ctrPropAdduzione.ViewElementoArchivio,
                                                                                                  ctrPropPannello.ViewElementoArchivio,
                                                                                                  ctrPropRadiatore.ViewElementoArchivio,
                                                                                                  ctrPropVentilo.ViewElementoArchivio,
                                                                                                  ctrPropTubo.ViewElementoArchivio,
                                                                                                  ctrPropT.ViewElementoArchivio,
                                                                                                  ctrPropCollettore.ViewElementoArchivio,
                                                                                                  ctrPropValvola.ViewElementoArchivio,
                                                                                                  ctrPropCurva.ViewElementoArchivio,
                                                                                                  ctrPropRubinetto.ViewElementoArchivio
        On Error Resume Next
        ' Same id hand-off as for generators, but on archive elements, and protected by On Error
        ' Resume Next.
        idDBSelezionato = 0
        RaiseEvent ViewElementoArchivio(Me, e)
        If idDBSelezionato > 0 Then
            sender.IdIniettato = idDBSelezionato
        Else
            sender.IdIniettato = 0
        End If
    End Sub
End Class

End Namespace
