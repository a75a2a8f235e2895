' Handles the floor levels of the building drawing, imports of a background image and gbXML data,
' and zooming of the 2D view. The current level comes from p_idLivelloCorrente when that is not
' -1, and otherwise from the selected tab; the height and zoom methods rely on it. Every zoom
' method builds a rectangle in paper (screen) coordinates with the mapping OxZ + Dx + world *
' Scala and passes it to the private Zoom_Finestra. Zoom_Finestra then rewrites pEdificio.Scala,
' Dx, Dy, OxZ and OyZ so that rectangle fills the view, and redraws. Zoom_Tutto and
' Zoom_GetIngombro merge the extents of the DXF, the bitmap, the plant and the level drawing.
Imports System.Drawing
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DXF
Imports Bralerex.XCAD2D
Imports TERMOLOG.IG.Disegno
Imports TERMOLOG.Archivi.RadianteBase
Imports WW.Math
Imports WW.Math.Geometry
Imports WW.Cad.Geometry
Imports TERMOLOG.IG.Disegno.DrawPannelli
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entity
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Edificio
Imports Bralerex.XCAD2D.DXF

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl


    ''' <summary>
    ''' Opens the background image wizard. On OK it copies the wizard's bitmap offsets into sfondo
    ''' and returns file name, scale, size and the keep flag through the ByRef arguments. Scala is
    ''' zeroed first, so a cancelled dialog leaves it at 0.
    ''' </summary>
    Public Sub IMG_Importa(ByRef NomeFile As String, ByRef Scala As Single, ByRef W As Single, ByRef H As Single,
   ByVal sfondo As SfondoDXF, ByRef NonCancellare As Boolean)

        On Error Resume Next
        Scala = 0

        Dim wizBMP As New frmSfondo_WizImmagine
        wizBMP.NonCancellare = NonCancellare

        ' Above the first level, the wizard also gets the background and offsets of the level
        ' below, so the new image can be lined up with it.
        If Livelli_LivelloCorrente() > 0 Then

            wizBMP.BMPDXPrima = pEdificio.Livelli(Livelli_LivelloCorrente() - 1).SfondoDXF.DeltaX
            wizBMP.BMPDyPrima = pEdificio.Livelli(Livelli_LivelloCorrente() - 1).SfondoDXF.Deltay
            wizBMP.SfonnoPrima = pEdificio.Livelli(Livelli_LivelloCorrente() - 1).SfondoDXF

        End If

        wizBMP.Sfonno = sfondo
        wizBMP.NomeFile = NomeFile

        If wizBMP.ShowDialog() = Windows.Forms.DialogResult.OK Then

            sfondo.DeltaXBMP = wizBMP.BMPDX
            sfondo.DeltayBMP = wizBMP.BMPDy

            NomeFile = wizBMP.NomeFile

            Scala = wizBMP.Scala
            W = wizBMP.W
            H = wizBMP.H

            NonCancellare = wizBMP.NonCancellare

        Else

            ' An empty name tells the caller the import was cancelled; W, H and NonCancellare are
            ' left unchanged.
            NomeFile = ""

        End If

    End Sub


    ''' <summary>
    ''' Event handlers perform the actual import. Each level is then made current in turn, so
    ''' helper_CalcolaIntersezioniFraMuri works on that level's walls. The roof cut on the walls
    ''' runs once, after the last level has had its intersections computed.
    ''' </summary>
    Public Sub gbXML_Importa(nomeFile As String)

        RaiseEvent importa_gbxml(nomeFile, New EventArgs())

        For i = 0 To pEdificio.Livelli.Count - 1

            ' Setting the override makes Livelli_LivelloCorrente return i whatever tab is
            ' selected.
            Me.p_idLivelloCorrente = i

            Me.helper_CalcolaIntersezioniFraMuri(False, -1)

            If i = pEdificio.Livelli.Count - 1 Then

                Me.Falda_TagliaPareti()

            End If

        Next

    End Sub


    Public Function Livelli_getHLIvelloCorrente() As Double

        Return pEdificio.Livelli(Livelli_LivelloCorrente()).hNetta

    End Function
    Public Function Livelli_GetHImpalcato() As Single

        Return Livelli_GetHimp(Livelli_LivelloCorrente(), 0, 0)

    End Function
    ''' <summary>
    ''' The last two tabs are not levels and map to level 0. For example, with 5 tabs, index 3 or 4
    ''' gives 0 and index 2 gives 2.
    ''' </summary>
    Public Function Livelli_LivelloCorrente() As Integer
        On Error Resume Next
        If p_idLivelloCorrente <> -1 Then Return p_idLivelloCorrente
        Return IIf(TabControlAdv1.SelectedIndex >= TabControlAdv1.TabCount - 2, 0, TabControlAdv1.SelectedIndex)

    End Function
    ''' <summary>
    ''' Selects the tab with the same index as the first level whose name matches. DoEvents lets the
    ''' tab change be processed before returning.
    ''' </summary>
    Public Function Livelli_Goto(ByVal nome As String) As Integer
        On Error Resume Next
        For pp As Integer = 0 To pEdificio.Livelli.Count - 1
            If nome = pEdificio.Livelli(pp).Nome Then
                TabControlAdv1.SelectedIndex = pp
                Application.DoEvents()
                Exit For
            End If
        Next

    End Function
    ''' <summary>
    ''' Selects the tab by index directly, with no check against the level count.
    ''' </summary>
    Public Function Livelli_Goto(ByVal Livello As Integer) As Integer
        On Error Resume Next

        TabControlAdv1.SelectedIndex = Livello
        Application.DoEvents()
    End Function

    Public Sub Livelli_Fotografa()

        Supporto.FotografaSchermo(D2DImpianto.Handle, "IMPIANTI_" & p_Modo.ToString)


    End Sub
    Public Sub Livelli_Aggiorna()

        ctrLivelli1.New_Load("")

    End Sub
    Public Sub Livelli_CreaControllo()
        On Error Resume Next

        If ctrLivelli1 Is Nothing Then
            ctrLivelli1 = New ctrLivelli
            ctrLivelli1.Dock = DockStyle.Fill
            PanelLivelli.Controls.Clear()
            PanelLivelli.Controls.Add(ctrLivelli1)
        End If
        ctrLivelli1.Livelli_LivelloCorrente = Livelli_LivelloCorrente()
        ctrLivelli1.OttimizzaPerImpianti = Me.OttimizzaPerImpianti

    End Sub
    ''' <summary>
    ''' Gross level height: net height plus part of the floor (hPav) and ceiling (hSof) thicknesses.
    ''' A thickness counts in full when its Dove code is 2 or less, and half when it is above 2.
    ''' With fixed heights and several levels, the ground level always takes half the ceiling and
    ''' the top level always takes half the floor. staccatidi returns the floor share, the offset
    ''' above the level base. Example: hNetta 2.7, hPav 0.3 with PavDove 3 gives 0.15; hSof 0.2 with
    ''' SofDove 1 gives 0.2; himp is 3.05 and staccatidi 0.15.
    ''' </summary>
    Public Function Livelli_GetHimp(ByVal piano As Integer,
                   Optional ByRef staccatidi As Single = 0,
                   Optional ByRef hImpSempreLorda As Double = 0) As Single

        On Error Resume Next


        Dim sofdove As Single
        Dim pavdove As Single

        If pEdificio.Livelli(piano).SofDove > 2 Then
            sofdove = 2.0#
        Else
            sofdove = 1.0#
        End If
        If pEdificio.Livelli(piano).PavDove > 2 Then
            pavdove = 2.0#
        Else
            pavdove = 1.0#
        End If

        staccatidi = 0

        Dim himp As Single

        If pEdificio.QuoteLibere Then

            himp = pEdificio.Livelli(piano).hNetta + pEdificio.Livelli(piano).hPav / pavdove + pEdificio.Livelli(piano).hSof / sofdove
            staccatidi = pEdificio.Livelli(piano).hPav / pavdove

        Else

            If pEdificio.Livelli.Count > 1 Then
                If piano = 0 Then
                    himp = pEdificio.Livelli(piano).hNetta + pEdificio.Livelli(piano).hPav / pavdove + pEdificio.Livelli(piano).hSof / 2
                    staccatidi = pEdificio.Livelli(piano).hPav / pavdove
                ElseIf piano = pEdificio.Livelli.Count - 1 Then
                    himp = pEdificio.Livelli(piano).hNetta + pEdificio.Livelli(piano).hPav / 2 + pEdificio.Livelli(piano).hSof / sofdove
                    staccatidi = pEdificio.Livelli(piano).hPav / 2
                Else
                    himp = pEdificio.Livelli(piano).hNetta + pEdificio.Livelli(piano).hPav / pavdove + pEdificio.Livelli(piano).hSof / sofdove
                    staccatidi = pEdificio.Livelli(piano).hPav / pavdove
                End If
            Else
                himp = pEdificio.Livelli(piano).hNetta + pEdificio.Livelli(piano).hPav / pavdove + pEdificio.Livelli(piano).hSof / sofdove
                staccatidi = pEdificio.Livelli(piano).hPav / pavdove
            End If
        End If

        ' Captured before the AlNetto override, so callers can always read the gross value.
        hImpSempreLorda = himp

        ' In net mode the result is just the net height, with no floor offset.
        If AlNetto Then
            himp = pEdificio.Livelli(piano).hNetta
            staccatidi = 0
        End If

        Return himp

    End Function

    ''' <summary>
    ''' x1..y2 are in paper coordinates. Each axis gives the ratio of paper size to window size, and
    ''' the smaller ratio is applied so the whole window fits. Example: with an 800x600 paper and a
    ''' 400x100 window, the ratios are 2 and 6, so Scala doubles. inverti flips the sign of the
    ''' vertical offset.
    ''' </summary>
    Private Sub Zoom_Finestra(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single,
    ByVal y2 As Single, inverti As Boolean)
        On Error Resume Next

        Dim rX1 As Single
        Dim rX2 As Single

        Dim rX As Single
        Dim rY As Single

        rX1 = D2DImpianto.PaperWidth / Math.Abs(x2 - x1)
        rX2 = D2DImpianto.PaperHeight / Math.Abs(y2 - y1)

        ' The window centre is converted back to world coordinates with the old Scala and offsets;
        ' this must happen before Scala changes.
        rX = (((x1 + x2) / 2) - pEdificio.OxZ - pEdificio.Dx) / pEdificio.Scala
        rY = (((y1 + y2) / 2) - pEdificio.OyZ - pEdificio.Dy) / pEdificio.Scala

        If rX1 < rX2 Then
            pEdificio.Scala = pEdificio.Scala * rX1
        Else
            pEdificio.Scala = pEdificio.Scala * rX2
        End If
        ' The new offsets, with the origin moved to the paper centre below, place that world point
        ' in the middle of the view.
        pEdificio.Dx = -(rX * pEdificio.Scala)
        pEdificio.Dy = ((rY * pEdificio.Scala) * IIf(Not inverti, 1, -1))

        pEdificio.OxZ = D2DImpianto.PaperWidth / 2
        pEdificio.OyZ = D2DImpianto.PaperHeight / 2

        D2DImpianto.invalidateBufferedGraphics()

        Me.Aggiorna(True)

    End Sub

    ''' <summary>
    ''' Does nothing while the 3D viewport is shown, unless pEsciDa3D is set. Otherwise it enters
    ''' the window zoom mode, where the user drags the rectangle.
    ''' </summary>
    Public Sub Zoom_Finestra()
        On Error Resume Next

        If Me.pEsciDa3D = False Then If Me.Viewport1.Visible = True Then Exit Sub

        Modo_Cambia(E_MODO.E_ZOOM_FINESTRA)

    End Sub

    Public Sub Zoom_StrutturaSelezionata(ByVal guid As String, ByVal seleziona As Boolean)
        On Error Resume Next

        ' Only structures of the current level are searched; an unknown guid does nothing.
        Dim str As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Find(guid)

        If str IsNot Nothing Then

            str.Grafica.Selezionata = seleziona

            Zoom_StrutturaSelezionata(str)

        End If

    End Sub

    ''' <summary>
    ''' Makes the layer for the structure's type visible so the target is actually drawn. It then
    ''' builds a zoom window from the structure's polygon, or from its points when there is no
    ''' polygon.
    ''' </summary>
    Public Sub Zoom_StrutturaSelezionata(ByVal stru As Archivi.ElementiGrafici.Struttura)

        On Error Resume Next
        Dim rifP As Archivi.ElementiGrafici.Primitiva = stru.Grafica

        Dim x1 As Single
        Dim x2 As Single

        Dim y1 As Single
        Dim y2 As Single

        Dim da As Double = 0
        Dim db As Double = 0

        Dim rett As New Drawing.RectangleF

        Dim pol As Polygon2D

        pol = rifP.GetPoligono(da, db, rett, False, False)

        Select Case stru.Tipo
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.INFISSO
                pEdificio.Layers(2).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LUCERNARIO, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_ORIZZONTALE
                pEdificio.Layers(9).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_SU_TERRA
                pEdificio.Layers(3).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VESPAIO, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PIANO_INTERRATO
                pEdificio.Layers(5).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOLAIO_SU_AMBIENTE_NON_CLIMATIZZATO
                pEdificio.Layers(4).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_CLASSIFICATO, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_SIMBOLICO
                pEdificio.Layers(6).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SERRA
                pEdificio.Layers(7).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VANO_SCALA_ANNESSO
                pEdificio.Layers(8).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.STRUTTURA_TRASPARENTE_SPECIFICA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.STRUTTURA_OPACA_SPECIFICA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_CONTROTERRA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_TRASPARENTE
                pEdificio.Layers(12).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FONDAZIONE_SU_TERRENO
                pEdificio.Layers(10).Visibile = True
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FONDAZIONE_SU_AMBIENTE
                pEdificio.Layers(11).Visibile = True
            ' CURVA forces no layer on.
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.CURVA
        End Select

        If pol IsNot Nothing Then

            ' Bounding box of the polygon vertices in world units, later mapped to paper
            ' coordinates.
            Dim x_m1 As Single = Single.MaxValue
            Dim y_m1 As Single = Single.MaxValue

            Dim x_m2 As Double = Single.MinValue
            Dim y_m2 As Double = Single.MinValue


            For i = 0 To pol.Count - 1

                x_m1 = Math.Min(pol(i).X, x_m1)
                y_m1 = Math.Min(pol(i).Y, y_m1)

                x_m2 = Math.Max(pol(i).X, x_m2)
                y_m2 = Math.Max(pol(i).Y, y_m2)

            Next

            x2 = pEdificio.OxZ + pEdificio.Dx + x_m2 * pEdificio.Scala
            y2 = pEdificio.OyZ + pEdificio.Dy + y_m2 * pEdificio.Scala

            x1 = pEdificio.OxZ + pEdificio.Dx + x_m1 * pEdificio.Scala
            y1 = pEdificio.OyZ + pEdificio.Dy + y_m1 * pEdificio.Scala

            ' Pads the window by 100 paper units on each side. The branch keeps the padding
            ' outward even when the mapped corners come out in reverse order.
            If x1 < x2 Then
                x1 -= 100
                x2 += 100
            Else
                x1 += 100
                x2 -= 100
            End If

            If y1 < y2 Then
                y1 -= 100
                y2 += 100
            Else
                y1 += 100
                y2 -= 100
            End If

        Else
            ' Without a polygon, the window is 5 world units on each side of the single point, or
            ' of the midpoint of the first two points.
            Dim delta As Single = 5
            Dim x As Single
            Dim y As Single

            If stru.Grafica.Punti.Count = 1 Then

                x = stru.Grafica.Punti(0).X
                y = stru.Grafica.Punti(0).Y

            Else

                x = (stru.Grafica.Punti(0).X + stru.Grafica.Punti(1).X) / 2
                y = (stru.Grafica.Punti(0).Y + stru.Grafica.Punti(1).Y) / 2

            End If

            x1 = pEdificio.OxZ + pEdificio.Dx + (x - delta) * pEdificio.Scala
            y1 = pEdificio.OyZ + pEdificio.Dy + (y - delta) * pEdificio.Scala

            x2 = pEdificio.OxZ + pEdificio.Dx + (x + delta) * pEdificio.Scala
            y2 = pEdificio.OyZ + pEdificio.Dy + (y + delta) * pEdificio.Scala

        End If

        ' The paper size is reset to the client area first, because Zoom_Finestra reads PaperWidth
        ' and PaperHeight.
        D2DImpianto.SetPaperSize(D2DImpianto.ClientRectangle.Width - 1, D2DImpianto.ClientRectangle.Height - 1)

        Zoom_Finestra(x1, y1, x2, y2, False)

    End Sub

    ''' <summary>
    ''' For plant objects, the layer is chosen by name from the object type, with unknown types
    ''' going to "Altro". The window is a 2 by 2 world-unit square around the first drawing point,
    ''' then padded by 100 paper units like the structure case.
    ''' </summary>
    Public Sub Zoom_StrutturaSelezionata(ByVal oggetto As clClasseBase)
        On Error Resume Next

        Select Case oggetto.TipoOggetto

            Case clClasseBase.E_TIPO_OGGETTO.ADDUZIONE
                pEdificio.Layers.SetLayerVisibile("Adduzioni", True)
            Case clClasseBase.E_TIPO_OGGETTO.COLLETTORE
                pEdificio.Layers.SetLayerVisibile("Collettori", True)
            Case clClasseBase.E_TIPO_OGGETTO.CIRCUITO
                pEdificio.Layers.SetLayerVisibile("Impianto", True)
            Case clClasseBase.E_TIPO_OGGETTO.RADIANTE, clClasseBase.E_TIPO_OGGETTO.PANNELLO_SOPRAFINESTRA
                pEdificio.Layers.SetLayerVisibile("Pannelli", True)
            Case clClasseBase.E_TIPO_OGGETTO.RADIATORE
                pEdificio.Layers.SetLayerVisibile("Radiatori", True)
            Case clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE
                pEdificio.Layers.SetLayerVisibile("Ventilconvettori", True)
            Case Else
                pEdificio.Layers.SetLayerVisibile("Altro", True)
        End Select

        Dim x1 As Single
        Dim x2 As Single

        Dim y1 As Single
        Dim y2 As Single


        Dim m_x1 As Single = oggetto.istanzaDisegno.Punti(0).X - 1
        Dim m_y1 As Single = oggetto.istanzaDisegno.Punti(0).Y - 1

        Dim m_x2 As Single = m_x1 + 2
        Dim m_y2 As Single = m_y1 + 2

        x2 = pEdificio.OxZ + pEdificio.Dx + (m_x2) * pEdificio.Scala
        y2 = pEdificio.OyZ + pEdificio.Dy + (m_y2) * pEdificio.Scala

        x1 = pEdificio.OxZ + pEdificio.Dx + (m_x1) * pEdificio.Scala
        y1 = pEdificio.OyZ + pEdificio.Dy + (m_y1) * pEdificio.Scala

        If x1 < x2 Then
            x1 -= 100
            x2 += 100
        Else
            x1 += 100
            x2 -= 100
        End If

        If y1 < y2 Then
            y1 -= 100
            y2 += 100
        Else
            y1 += 100
            y2 -= 100
        End If


        D2DImpianto.SetPaperSize(D2DImpianto.ClientRectangle.Width - 1, D2DImpianto.ClientRectangle.Height - 1)

        Zoom_Finestra(x1, y1, x2, y2, False)

    End Sub

    ''' <summary>
    ''' With the 3D viewport shown, only that viewport is fitted. Otherwise the extents of the DXF
    ''' (or bitmap) and of the drawing are merged and passed to Zoom_Finestra.
    ''' </summary>
    Public Sub Zoom_Tutto()
        On Error Resume Next

        If Me.pEsciDa3D = False Then
            If Me.Viewport1.Visible = True Then
                Me.Viewport1.Viewports(0).ZoomFit()
                Viewport1.Invalidate()
                Exit Sub
            End If
        End If

        Dim rett As RectangleF = Me.DXF_Ingombro

        ' Inflate adds the amount to each side, so each dimension grows by 10%.
        rett.Inflate(rett.Width * 0.05, rett.Height * 0.05)

        If Me.D2DImpianto.pNomeFileBMP <> "" Then
            Dim bmp = Immagini.CaricaImmagine(Me.D2DImpianto.pNomeFileBMP)

            Dim delta = 1 / Me.D2DImpianto.BMPP_Scala
            ' When the bitmap loads, it replaces the DXF extent, centred on the origin. Example:
            ' 1000 px wide with BMPP_Scala 100 gives delta 0.01, so the span runs from -5 to 5.
            If bmp IsNot Nothing Then rett = New RectangleF(-delta * bmp.Width / 2, -delta * bmp.Height / 2, delta * bmp.Width, delta * bmp.Height)
        End If

        Dim rett2 As RectangleF

        ' In plant mode, the plant box for the current level is merged with the level drawing and
        ' the background. Otherwise, the current level is merged with every level drawn in the
        ' background.
        If Me.OttimizzaPerImpianti Then

            Dim impianto = DrawImpianto.BoundingBox(Me.pImpianto, Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Nome)
            rett2 = impianto

            Dim piano = Me.Disegno_Ingombro(Livelli_LivelloCorrente)

            If Not piano.IsEmpty Then rett2 = RectangleF.Union(rett2, piano)
            If Not rett.IsEmpty Then rett2 = RectangleF.Union(rett2, rett)
        Else
            rett2 = Me.Disegno_Ingombro(Livelli_LivelloCorrente)
            For t = 0 To Me.pEdificio.Livelli.Count - 1
                If Me.pEdificio.Livelli(t).DisegnaInBackGround = True Then
                    Dim rrr = Me.Disegno_Ingombro(t)
                    rett2 = RectangleF.Union(rett2, rrr)
                End If
            Next
        End If

        If rett2.IsEmpty Then
            rett2 = rett
        Else
            ' The drawing extent gets a margin of 10% of its size on each side.
            rett2.Inflate(rett2.Width * 0.1, rett2.Height * 0.1)
        End If

        ' A 20 by 20 square around the origin is the fallback when nothing has extent or the box
        ' holds NaN.
        If rett2.IsEmpty Then rett2 = New RectangleF(-10, -10, 20, 20)

        If Single.IsNaN(rett2.Left) OrElse Single.IsNaN(rett2.Right) OrElse Single.IsNaN(rett2.Width) OrElse Single.IsNaN(rett2.Height) Then
            rett2 = New RectangleF(-10, -10, 20, 20)
        End If

        ' From here rett is never empty, so the edge picks below combine both boxes.
        If rett.IsEmpty Then rett = rett2

        ' Broken offsets or scale are reset first, so the mapping to paper coordinates gives
        ' finite numbers.
        If Single.IsNaN(pEdificio.Dx) Then pEdificio.Dx = 0
        If Single.IsNaN(pEdificio.Dy) Then pEdificio.Dy = 0

        If Single.IsInfinity(pEdificio.Scala) Then pEdificio.Scala = 1
        If Single.IsNaN(pEdificio.Scala) Then pEdificio.Scala = 1
        If pEdificio.Scala < 0 Then pEdificio.Scala = 1
        If Not rett2.IsEmpty And rett.IsEmpty Then rett = rett2
        ' Each IIf takes the outer edge, so the window spans the union of both boxes.
        Dim x1 As Single = pEdificio.OxZ + pEdificio.Dx + IIf(rett2.Left < rett.Left, rett2.Left, rett.Left) * pEdificio.Scala
        Dim y1 As Single = pEdificio.OyZ + pEdificio.Dy + IIf(rett2.Top < rett.Top, rett2.Top, rett.Top) * pEdificio.Scala

        Dim x2 As Single = pEdificio.OxZ + pEdificio.Dx + IIf(rett2.Right > rett.Right, rett2.Right, rett.Right) * pEdificio.Scala
        Dim y2 As Single = pEdificio.OyZ + pEdificio.Dy + IIf(rett2.Bottom > rett.Bottom, rett2.Bottom, rett.Bottom) * pEdificio.Scala

        Zoom_Finestra(x1, y1, x2, y2, False)


    End Sub

    ''' <summary>
    ''' Runs the same extent merge as Zoom_Tutto but returns the world rectangle without zooming. It
    ''' does not add background levels and has no NaN fallback.
    ''' </summary>
    Public Function Zoom_GetIngombro() As RectangleF
        On Error Resume Next

        Dim rett As RectangleF = DXF_Ingombro()

        rett.Inflate(rett.Width * 0.05, rett.Height * 0.05)

        If Me.D2DImpianto.pNomeFileBMP <> "" Then
            Dim bmp = Immagini.CaricaImmagine(D2DImpianto.pNomeFileBMP)

            Dim delta = 1 / Me.D2DImpianto.BMPP_Scala
            rett = New RectangleF(-delta * bmp.Width / 2, -delta * bmp.Height / 2, delta * bmp.Width, delta * bmp.Height)
        End If

        Dim rett2 As RectangleF

        If Me.OttimizzaPerImpianti Then

            Dim impianto = DrawImpianto.BoundingBox(Me.pImpianto, Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Nome)
            rett2 = impianto

            Dim piano = Disegno_Ingombro(Livelli_LivelloCorrente)

            If Not piano.IsEmpty Then rett2 = RectangleF.Union(rett2, piano)
            If Not rett.IsEmpty Then rett2 = RectangleF.Union(rett2, rett)

        Else
            rett2 = Disegno_Ingombro(Livelli_LivelloCorrente)
        End If

        If rett2.IsEmpty Then
            rett2 = rett
        Else
            rett2.Inflate(rett2.Width * 0.1, rett2.Height * 0.1)
        End If

        If rett2.IsEmpty Then rett2 = New RectangleF(-10, -10, 20, 20)

        If rett.IsEmpty Then rett = rett2
        If Not rett2.IsEmpty And rett.IsEmpty Then rett = rett2

        Return RectangleF.Union(rett, rett2)

    End Function

End Class
End Namespace
