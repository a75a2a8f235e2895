' Builds and refreshes the solar chart inside the Designer2D canvas, and handles the imported DXF
' background. Aggiorna and Disegna are the central redraw path: the canvas is wiped, then either
' the radial chart or the linear chart is rebuilt, depending on pCircolare. The linear chart draws
' the grid, the stage, the sun paths, the obstacles and the title. The drawing helpers all share
' the same scale and origin fields (p_Scala, p_Scalay, p_Ox, p_Oy, p_DeltaX, p_DeltaY), so these
' must be set before shapes are placed. The setters only store values, apart from ImpostaSfondo,
' which also redraws.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities.Common

Namespace TERMOLOG.Solare
Partial Public Class ctrCartaSolare
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' When the pointer leaves a shape, the last hovered shape name and the tooltip are cleared, so
    ''' no stale tooltip stays visible.
    ''' </summary>
    Private Sub D2DF_eMouseLeaveObject() Handles D2DF.eMouseLeaveObject

        Me.p_LastShape = ""
        Me.D2DF.SetToolTip("")

    End Sub
    ''' <summary>
    ''' Sets up the canvas paper to match the control's client area. The 300-unit sheet width is the
    ''' span of the linear chart's azimuth axis, from -150 to +150 degrees.
    ''' </summary>
    Private Sub initD2D(ByVal dove As Bralerex.XCAD2D.D2D.Designer.Designer2D)
        On Error Resume Next

        p_LFoglio = 300

        ' The paper is one pixel smaller than the client rectangle in each direction.
        Me.mDefaultConfiguration.PaperWidth = dove.ClientRectangle.Width - 1
        Me.mDefaultConfiguration.PaperHeight = dove.ClientRectangle.Height - 1
        Me.mDefaultConfiguration.RuleStep = 1


        Me.mDefaultConfiguration.ScaleFactor = 1
        Me.mDefaultConfiguration.ScaleUnit = Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit.mm
        Me.mDefaultConfiguration.ScrollFactor = 1
        Me.mDefaultConfiguration.MarginX = 0
        Me.mDefaultConfiguration.MarginY = 0

        Me.mDefaultConfiguration.ShowRuleLine = True

        Me.mDefaultConfiguration.ZoomRatio = 0.9
        Me.mDefaultConfiguration.ScrollMode = 0

        dove.SetConfiguration(Me.mDefaultConfiguration)

        dove.AllowDrop = True
        dove.ShowCrossHair = False
        dove.AllowMouseWheel = False
        dove.ListenKeyboard = False

        ' In linear mode the 300 degrees fill 80% of the paper width. For example, a PaperWidth of
        ' 999 gives 999 / 300 * 0.8 = 2.664 pixels per degree. Altitude is stretched a further 1.5
        ' times by p_Scalay.
        If Not Me.pCircolare Then
            p_Scala = Me.mDefaultConfiguration.PaperWidth / p_LFoglio * 0.8
            p_gridx = 1
            p_gridy = 1
            p_Scalay = 1.5
        End If
    End Sub


    Private Sub d2df_eIconDeleteClicK(ByVal elem As Bralerex.XCAD2D.D2D.Entities.Shape) Handles D2DF.eIconDeleteClicK
        Me.elimina()
    End Sub

    Private Sub d2df_eIconPropertyClick(ByVal elem As Bralerex.XCAD2D.D2D.Entities.Shape) Handles D2DF.eIconPropertyClick
        Me.Selezione_MostraProprietà()
    End Sub

    ''' <summary>
    ''' Only stores the value; nothing is redrawn until Aggiorna is called.
    ''' </summary>
    Public Sub ImpostaGrigioSfondo(valore As Single)
        pAttenuazioneSfondoInGrigio = valore
    End Sub

    ''' <summary>
    ''' Rotates (x, y) about the origin by angolo radians, and returns the result through x1 and y1.
    ''' Because x and y are passed ByVal, a caller may pass the same variables as input and output:
    ''' the inputs are copied before x1 is overwritten.
    ''' </summary>
    Public Sub Ruota(x As Double, y As Double, xc As Double, yc As Double, angolo As Double, ByRef x1 As Double, ByRef y1 As Double)

        x1 = x * Math.Cos(angolo) - y * Math.Sin(angolo)
        y1 = x * Math.Sin(angolo) + y * Math.Cos(angolo)

    End Sub

    ''' <summary>
    ''' Angles arrive in degrees. Each background point is first rotated back by oldAngolo and then
    ''' forward by Angolo, so the net turn is Angolo - oldAngolo. For example, point (1, 0) with
    ''' oldAngolo 0 and Angolo 90 ends at about (0, 1).
    ''' </summary>
    Public Sub Sfondo_Ruota(Angolo As Double, oldAngolo As Double)
        On Error Resume Next

        If Me.sfondoDaImportare IsNot Nothing Then
            Angolo = Angolo * (Math.PI / 180)
            oldAngolo = oldAngolo * (Math.PI / 180)
            Dim x1 As Double, y1 As Double
            Dim xc As Double, yc As Double

            ' ListaLinee is indexed as an array. Each entry is replaced by a newly built line that
            ' copies colour, layer, thickness and line type, with only the endpoints rotated.
            For t As Integer = 0 To sfondoDaImportare.ListaLinee.Length - 1
                Dim l As New Archivi.DXF.CoordinatesCollector.LineaDXF
                With sfondoDaImportare.ListaLinee(t)
                    l.Colore = .Colore
                    l.Layer = .Layer
                    Ruota(.p1.X, .p1.Y, xc, yc, -oldAngolo, x1, y1)
                    Ruota(x1, y1, xc, yc, Angolo, x1, y1)

                    l.p1 = New PointF(x1, y1)

                    Ruota(.p2.X, .p2.Y, xc, yc, -oldAngolo, x1, y1)
                    Ruota(x1, y1, xc, yc, Angolo, x1, y1)

                    l.p2 = New PointF(x1, y1)
                    l.Spessore = .Spessore
                    l.TipoLinea = .TipoLinea
                    sfondoDaImportare.ListaLinee(t) = l
                End With
            Next

            ' The texts are rebuilt into a fresh list and swapped in at the end. Each text's
            ' anchor point is rotated, but its Rotazione value is copied unchanged.
            Dim nc As New List(Of TERMOLOG.Archivi.DXF.CoordinatesCollector.TestoDXF)()

            For t As Integer = 0 To sfondoDaImportare.ListTesti.Count - 1
                With sfondoDaImportare.ListTesti(t)
                    Dim tt As New TERMOLOG.Archivi.DXF.CoordinatesCollector.TestoDXF
                    tt.Colore = .Colore
                    tt.Layer = .Layer
                    Ruota(.p.X, .p.Y, xc, yc, -oldAngolo, x1, y1)
                    Ruota(x1, y1, xc, yc, Angolo, x1, y1)

                    tt.p = New PointF(x1, y1)
                    tt.AllineaH = .AllineaH
                    tt.AllineaV = .AllineaV
                    tt.Testo = .Testo
                    tt.Font = .Font
                    tt.Rotazione = .Rotazione
                    nc.Add(tt)
                End With
            Next
            sfondoDaImportare.ListTesti = nc
        End If

        ' The redraw runs even when there is no background, so the chart is always refreshed.
        Me.Aggiorna()

    End Sub

    ''' <summary>
    ''' Any answer other than No replaces the background with a new empty SfondoDXF rather than
    ''' Nothing, so later IsNot Nothing checks still pass.
    ''' </summary>
    Public Sub Sfondo_Elimina()
        If MsgBox("ELimino lo sfondo?", vbQuestion + vbYesNo, My.Resources.ATTENZIONE) <> vbNo Then
            sfondoDaImportare = New TERMOLOG.Archivi.DXF.SfondoDXF
            Aggiorna()
        End If
    End Sub
    Public Sub ImpostaSfondo(grigio As Boolean)
        pSfondoGrigio = grigio

        Me.Aggiorna()
    End Sub

    ''' <summary>
    ''' Only stores pRaggioSunChart; the caller must redraw to see the change.
    ''' </summary>
    Public Sub ImpostaScalaSfondo(valore As Single)
        pRaggioSunChart = valore
    End Sub

    ''' <summary>
    ''' Redraws the main canvas D2DF.
    ''' </summary>
    Public Sub Aggiorna()
        Disegna(D2DF)
    End Sub
    ''' <summary>
    ''' Every redraw starts from an empty canvas, so shapes from the previous draw never accumulate.
    ''' The mode flag pCircolare also resets p_Scalay and the grid step, which overrides any values
    ''' set by initD2D.
    ''' </summary>
    Public Sub Disegna(ByVal dove As Designer2D)
        On Error Resume Next

        disegnaCancellaTutto(dove)

        If pCircolare Then
            p_Scalay = 1
            p_gridx = 0.01
            p_gridy = 0.01
            ' Ribbon buttons are disabled in radial mode and enabled in linear mode through this
            ' event.
            RaiseEvent attivaDisattivaBottoniRibbon(False)
            DisegnaSunChart_Radiale(dove)
            DisegnaSfondo(dove)


            ' The stage and the user polygon are drawn only on the on-screen designer, not on any
            ' other target passed in.
            If dove Is D2DF Then
                disegnaStage(dove)
            End If
            dove.Refresh()
        Else
            p_Scalay = 1.5
            p_gridx = 1
            p_gridy = 1
            RaiseEvent attivaDisattivaBottoniRibbon(True)
            ' The grid is added before everything else in linear mode.
            DisegnaSunChart_Lineare_Griglia(dove)

            If dove Is D2DF Then
                disegnaStage(dove)
            End If

            DisegnaSunChart_Lineare(dove)
            DisegnaOstacoli(dove)
            DisegnaTitolo(dove)

            dove.Refresh()
        End If


    End Sub
    ''' <summary>
    ''' Despite its name, this only zooms to fit; it does not rebuild the shapes.
    ''' </summary>
    Public Sub ridisegna()
        Me.ZoomTutto()
    End Sub


    ''' <summary>
    ''' Resets the canvas to exactly two layers, "Layer1" and "Griglia", and empties the line and
    ''' text lists.
    ''' </summary>
    Private Shared Sub disegnaCancellaTutto(dove As Designer2D)
        On Error Resume Next

        dove.AntiAlias = True
        dove.LayerCollection.Clear()
        dove.LayerCollection.Add(New Layer("Layer1"))
        dove.LayerCollection.Add(New Layer("Griglia"))

        dove.ListaLinee.Clear()
        dove.ListaTesti.Clear()

    End Sub

    ''' <summary>
    ''' Places a passive crosshair marker labelled with angolo. Its text font scales with p_Scala: 3
    ''' * p_Scala points of Tahoma.
    ''' </summary>
    Private Sub disegnaCrocino(ByVal dove As Designer2D, ByVal x As Single, ByVal y As Single, ByVal angolo As String)
        On Error Resume Next

        Dim cr As New drawCrocino(x, y, 5, 5, angolo)
        CType(cr.BaseShapes.Item(2), D2DText).DrawFont = New Font("Tahoma", 3 * p_Scala)
        dove.LayerCollection.SelectedLayer.AddNewShape(cr)
        cr.Passive = True

        dove.Refresh()

    End Sub

    ''' <summary>
    ''' With indice = -1 the last segment of p_Poligono is drawn, between its last two points;
    ''' otherwise the segment from indice to indice + 1 is drawn. Chart units are mapped to pixels
    ''' with x times p_Scala, and y times p_Scala * p_Scalay, negated because screen y grows
    ''' downward.
    ''' </summary>
    Private Sub DisegnaLinea(ByVal dove As Designer2D, Optional ByVal indice As Integer = -1)
        On Error Resume Next

        Dim x1, y1, x2, y2 As Single

        If indice = -1 Then
            x1 = p_Poligono.Item(p_Poligono.Count - 2).X
            y1 = p_Poligono.Item(p_Poligono.Count - 2).Y
            x2 = p_Poligono.Item(p_Poligono.Count - 1).X
            y2 = p_Poligono.Item(p_Poligono.Count - 1).Y

        Else
            x1 = p_Poligono.Item(indice).X
            y1 = p_Poligono.Item(indice).Y
            x2 = p_Poligono.Item(indice + 1).X
            y2 = p_Poligono.Item(indice + 1).Y

        End If

        Dim l As String = ""

        Dim l1 As New drawLinea(p_Ox + p_DeltaX + x1 * p_Scala, p_Oy + p_DeltaY - y1 * (p_Scala * p_Scalay), p_Ox + p_DeltaX + x2 * p_Scala, p_Oy + p_DeltaY - y2 * (p_Scala * p_Scalay), l)

        l1.Passive = True
        dove.LayerCollection.SelectedLayer.AddNewShape(l1)
    End Sub

    ''' <summary>
    ''' The early exit on p_LFoglio = 0 keeps the fallback scale below from dividing by zero.
    ''' </summary>
    Public Sub disegnaStage(ByVal dove As Designer2D)
        On Error Resume Next

        If p_LFoglio = 0 Then Exit Sub

        Dim ox As Single = dove.ClientRectangle.Width / 2
        Dim oy As Single = dove.ClientRectangle.Height / 2

        ' A zero or infinite scale falls back to PaperWidth / p_LFoglio, which is the full width
        ' without the 0.8 margin used by initD2D.
        If p_Scala = 0 Or Single.IsPositiveInfinity(p_Scala) Then p_Scala = CSng(dove.PaperWidth / p_LFoglio)

        p_Ox = ox
        p_Oy = oy

        ' The stage sits 45 altitude units below the canvas centre. This is the same baseline that
        ' the chart methods use as their 0-degree line (oy1 += 45 * fy).
        p_TestoPos = New drawStage(ox + p_DeltaX, oy + p_DeltaY + 45 * (p_Scala * p_Scalay), p_Scala)
        dove.LayerCollection.SelectedLayer.AddNewShape(p_TestoPos)
        p_TestoPos.Passive = True
        p_TestoPos.NonRuotabile = True
        p_TestoPos.NonScalabile = True

        If p_Poligono IsNot Nothing Then
            If p_Poligono.Count > 0 Then
                ' Walks vertices 0 to Count - 2, drawing each outgoing segment onto D2DF and a
                ' crosshair at the vertex. The crosshair label is 45 + y rounded to an integer, so
                ' a vertex with y = -15 is labelled "30".
                For t As Integer = 0 To p_Poligono.Count - 2
                    DisegnaLinea(Me.D2DF, t)
                    disegnaCrocino(Me.D2DF, p_Ox + p_DeltaX + (p_Scala * p_Poligono(t).x), p_Oy + p_DeltaY - (p_Scala * p_Scalay * p_Poligono(t).y), Format(45.0 + p_Poligono(t).y, "0"))
                Next

            End If
        End If

        ' The snap steps are one grid cell in pixels, rounded by CInt. With p_Scala 2.4 in linear
        ' mode, the horizontal snap is 2 and the vertical snap is CInt(3.6) = 4. In radial mode
        ' the 0.01 grid usually rounds to 0.
        dove.HorizontalSnap = CInt((p_gridx * p_Scala))
        dove.VerticalSnap = CInt(p_gridy * (p_Scala * p_Scalay))
    End Sub

    ''' <summary>
    ''' Draws the sun-path curves for the 16th of seven months, then the dashed hour lines across
    ''' them. Both use Sole.Alfa for azimuth and Sole.Beta for altitude, converted to degrees with
    ''' 57.29578 (180/π) and then to pixels.
    ''' </summary>
    Public Sub DisegnaSunChart_Lineare(ByVal dove As Designer2D)
        On Error Resume Next

        Dim ox, oy, x, y, OLDX, OLDY, Gamma As Single
        Dim ox1, oy1, xh, yh, a, angoloz, angolow, raggio As Single
        Dim c1, c2 As Boolean
        Dim v(6) As Integer
        Dim nome_mese(6) As String
        Dim colore(6) As Color

        ' 57.29578 is 180/π, converting radians to degrees.
        Dim fattore_conversione As Single = 57.29578
        Dim fx As Single = Me.p_Scala
        Dim fy As Single = Me.p_Scala * p_Scalay
        Dim pend As Single

        Dim MaxY As Single


        ' Without a sheet width or a Sole object there is nothing to plot.
        If p_LFoglio = 0 Or Me.Sole Is Nothing Then Exit Sub

        If p_Scala = 0 Then p_Scala = dove.PaperWidth / p_LFoglio
        ox1 = dove.ClientRectangle.Width / 2 + p_DeltaX
        oy1 = dove.ClientRectangle.Height / 2 + p_DeltaY

        oy1 += 45 * fy

        p_Ox = CSng(dove.ClientRectangle.Width / 2)
        p_Oy = CSng(dove.ClientRectangle.Height / 2)

        ' These are the days of the year for the 16th of each month, for example 47 = 31 + 16 for
        ' February. December (350) is the only month taken from the second half of the year.
        v(0) = 16 : nome_mese(0) = "Gen"
        v(1) = 47 : nome_mese(1) = "Feb"
        v(2) = 75 : nome_mese(2) = "Mar"
        v(3) = 106 : nome_mese(3) = "Apr"
        v(4) = 136 : nome_mese(4) = "Mag"
        v(5) = 167 : nome_mese(5) = "Giu"
        v(6) = 350 : nome_mese(6) = "Dic"

        colore(0) = Color.Blue
        colore(1) = Color.Orange
        colore(2) = Color.Cyan
        colore(3) = Color.Green
        colore(4) = Color.Gray
        colore(5) = Color.Black
        colore(6) = Color.Red

        Dim ih As Integer = 0
        Dim jm As Single
        Dim maxalt, oraalt As Single

        For ih = 0 To 6
            c1 = True

            ' Samples from 3:00 to 21:00 every quarter hour, giving 73 points per curve. c1 marks
            ' the first sample, which has no previous point to join.
            For jm = 3 To 21 Step 0.25
                x = Sole.Alfa(v(ih), jm) * (fattore_conversione) * fx
                y = Sole.Beta(v(ih), jm) * (fattore_conversione) * fy

                ' When a segment crosses the horizon, the end below it is moved along the segment
                ' to y = 0. For example, OLDX = 10, OLDY = -2, x = 14, y = 2 gives pend = 1, so
                ' the old point becomes (12, 0).
                If c1 = False Then
                    pend = (y - OLDY) / (x - OLDX)
                    If OLDY < 0 And y > 0 Then
                        OLDX -= OLDY / pend : OLDY = 0
                    ElseIf OLDY > 0 And y < 0 Then
                        x -= y / pend : y = 0
                    End If
                End If

                Dim l As New drawLinea(ox1 + x, oy1 - y, ox1 + OLDX, oy1 - OLDY, colore(ih), 2, True)
                l.Passive = True
                ' A segment is added only when both of its ends are at or above the horizon.
                If c1 = False And y >= 0 And OLDY >= 0 Then dove.LayerCollection.SelectedLayer.AddNewShape(l)

                ' With a 0.25 step, only jm = 12 passes this test. The noon height stored in MaxY
                ' is later used to place the month label.
                If Math.Abs(jm - 12) < 0.1 Then
                    maxalt = x : MaxY = Math.Max(y, OLDY)
                End If

                OLDX = x : OLDY = y : c1 = False
            Next
            Dim o As New drawTesto
            o.Scala = 20 * p_Scala
            ' The labels for June and January use Far vertical alignment; the other months use
            ' Near.
            If ih = 5 Or ih = 0 Then ' GIUGNO QUINDI ALTEZZA MASSIMA, anche a gennaio (ih=0)
                o.Crea(ox1, oy1 - MaxY, "16 " & nome_mese(ih), StringAlignment.Center, StringAlignment.Far)
            Else
                o.Crea(ox1, oy1 - MaxY, "16 " & nome_mese(ih), StringAlignment.Center, StringAlignment.Near)
            End If
            dove.LayerCollection.SelectedLayer.AddNewShape(o)
            o.Snappabile = False
            o.Passive = True
        Next

        Dim oy2 As Object, oy3
        oy2 = oy1
        oy3 = oy1 - 90 * fy

        Dim ih2, ah2 As Object
        For ih = 0 To 6
            ' Panel azimuth and tilt are converted to radians before the per-month sun-angle
            ' calculation, which also receives the obstacles.
            Call Sole.Calcola_AngoliSole_PerBetaGamma(ih, Me.AzimutPannello / fattore_conversione, Me.BetaPannello / fattore_conversione, Me.Ostacoli)

            ih2 = ox1 + Sole.Omega_primo(ih) * fx
            ah2 = ox1 + Sole.Omega_secondo(ih) * fx

            Dim l1 As New drawLinea(ih2, oy2, ih2, oy3, colore(ih), 2, True)
            l1.Passive = True
            Dim l2 As New drawLinea(ah2, oy2, ah2, oy3, colore(ih), 2, True)
            l2.Passive = True

        Next
        ' The hour lines join the same hour across the seven month curves and are drawn dashed,
        ' from 5:00 to 19:00.
        For t As Single = 5 To 19
            c1 = True
            For ih = 0 To 6

                ' Before the December point is joined, the previous point is reset to January's
                ' point (saved in xh, yh). December therefore connects to January rather than to
                ' June.
                If ih = 6 Then ' correzione grafica, di continuita'
                    OLDX = xh : OLDY = yh
                End If

                x = Sole.Alfa(v(ih), t) * (fattore_conversione) * fx
                y = Sole.Beta(v(ih), t) * (fattore_conversione) * fy

                If c1 = False Then
                    pend = (y - OLDY) / (x - OLDX)
                    If OLDY < 0 And y > 0 Then
                        OLDX -= OLDY / pend : OLDY = 0
                    ElseIf OLDY > 0 And y < 0 Then
                        x -= y / pend : y = 0
                    End If
                End If


                Dim l As New drawLinea(ox1 + x, oy1 - y, ox1 + OLDX, oy1 - OLDY, colore(ih), 2, True, Drawing2D.DashStyle.Dash)
                l.Passive = True
                If c1 = False And y >= 0 And OLDY >= 0 Then dove.LayerCollection.SelectedLayer.AddNewShape(l)

                OLDX = x : OLDY = y

                If ih = 0 Then xh = OLDX : yh = OLDY
                c1 = False

                ' Each hour label is placed at the June point and shows 24 - t. For example, t = 9
                ' gives "h 15". Its horizontal alignment changes at t = 12.
                If ih = 5 Then
                    Dim o As New drawTesto
                    o.Scala = 20 * p_Scala
                    If t = 12 Then
                        o.Crea(ox1 + OLDX, oy1 - OLDY, "h " & CStr(24 - t), StringAlignment.Far, StringAlignment.Far)
                    ElseIf t < 12 Then
                        o.Crea(ox1 + OLDX, oy1 - OLDY, "h " & CStr(24 - t), StringAlignment.Near, StringAlignment.Far)
                    Else
                        o.Crea(ox1 + OLDX, oy1 - OLDY, "h " & CStr(24 - t), StringAlignment.Far, StringAlignment.Far)
                    End If
                    dove.LayerCollection.SelectedLayer.AddNewShape(o)
                    o.Snappabile = False
                    o.Passive = True
                End If

            Next
        Next


    End Sub


    ''' <summary>
    ''' Draws the background grid in light grey. Altitude runs from 0 to 90 degrees upward from
    ''' baseline oy1, and azimuth runs from -150 to +150 degrees horizontally around ox1.
    ''' </summary>
    Private Sub DisegnaSunChart_Lineare_Griglia(ByVal dove As Designer2D)
        On Error Resume Next

        Dim ox1, oy1 As Single

        Dim c As Color = System.Drawing.Color.FromArgb(230, 230, 230)

        If p_Scala = 0 Then p_Scala = dove.PaperWidth / p_LFoglio
        ox1 = dove.ClientRectangle.Width / 2 + p_DeltaX
        oy1 = dove.ClientRectangle.Height / 2 + p_DeltaY

        oy1 += 45 * (p_Scala * p_Scalay)


        p_Ox = CSng(dove.ClientRectangle.Width / 2)
        p_Oy = CSng(dove.ClientRectangle.Height / 2)

        Dim d1 As Double
        Dim x2 As Single
        Dim o As drawTesto
        Dim l As drawLinea

        'CONTORNO
        Dim ddx As Single = 150 * p_Scala
        Dim angolo As Single = 0
        ' Draws 10 horizontal dashed lines, at 0, 10, …, 90 degrees. Each gets a label at the left
        ' edge, except the 0 line.
        Do
            l = New drawLinea(ox1 - ddx, oy1 - angolo * (p_Scala * p_Scalay), ox1 + ddx, oy1 - angolo * (p_Scala * p_Scalay), c, 1, True, Drawing2D.DashStyle.Dash)
            l.Snappabile = False
            l.Passive = True
            dove.LayerCollection.SelectedLayer.AddNewShape(l)


            o = New drawTesto
            o.Scala = 20 * p_Scala
            o.Crea(ox1 - ddx, oy1 - angolo * (p_Scala * p_Scalay), Format(angolo, "") & "°", StringAlignment.Far, StringAlignment.Center)
            If angolo <> 0 Then
                dove.LayerCollection.SelectedLayer.AddNewShape(o)
            End If
            o.Snappabile = False
            o.Passive = True
            angolo += 10
        Loop While angolo <= 90


        ' Draws 31 vertical dashed lines every 10 degrees of azimuth, each with a label rotated by
        ' -90.
        For d As Single = -150 To 150 Step 10
            Dim l1 As New drawLinea(ox1 + d * p_Scala, oy1, ox1 + d * p_Scala, oy1 - 90 * (p_Scala * p_Scalay), c, 1, True, Drawing2D.DashStyle.Dash)
            l1.Snappabile = False
            l1.Passive = True
            dove.LayerCollection.SelectedLayer.AddNewShape(l1)

            o = New drawTesto
            o.Scala = 20 * p_Scala
            o.Crea(ox1 + d * p_Scala, oy1, Format(d, "") & "°", StringAlignment.Far, StringAlignment.Center, -90)
            dove.LayerCollection.SelectedLayer.AddNewShape(o)
            o.Snappabile = False
            o.Passive = True
        Next d

        ' Draws the two panel limits at AzimutPannello ± 90, but only if they fall within the
        ' axis. For example, azimuth -70 gives -160 (skipped) and +20 (drawn).
        d1 = AzimutPannello - 90
        If d1 >= -150 Then
            x2 = ox1 + d1 * p_Scala
            l = New drawLinea(x2, oy1, x2, oy1 - 90 * (p_Scala * p_Scalay), c, 2, True, Drawing2D.DashStyle.Solid)
            l.Snappabile = True
            l.Passive = True
            dove.LayerCollection.SelectedLayer.AddNewShape(l)
        End If

        d1 = AzimutPannello + 90
        If d1 <= 150 Then
            x2 = ox1 + d1 * p_Scala
            l = New drawLinea(x2, oy1, x2, oy1 - 90 * (p_Scala * p_Scalay), c, 2, True, Drawing2D.DashStyle.Solid)
            l.Snappabile = True
            l.Passive = True
            dove.LayerCollection.SelectedLayer.AddNewShape(l)
        End If


        ' The compass labels place east at -90, south at 0 and west at +90 on the azimuth axis.
        o = New drawTesto
        o.Scala = 20 * p_Scala
        o.Crea(ox1 - 90 * p_Scala, oy1 + 5 * (p_Scala * p_Scalay), "Est", StringAlignment.Center, StringAlignment.Near)
        dove.LayerCollection.SelectedLayer.AddNewShape(o)
        o.Snappabile = False
        o.Passive = True
        o = New drawTesto
        o.Scala = 20 * p_Scala
        o.Crea(ox1, oy1 + 5 * (p_Scala * p_Scalay), "Sud", StringAlignment.Center, StringAlignment.Near)
        dove.LayerCollection.SelectedLayer.AddNewShape(o)
        o.Snappabile = False
        o.Passive = True

        o = New drawTesto
        o.Scala = 20 * p_Scala
        o.Crea(ox1, oy1 + 10 * (p_Scala * p_Scalay), "AZIMUT", StringAlignment.Center, StringAlignment.Near)
        dove.LayerCollection.SelectedLayer.AddNewShape(o)
        o.Snappabile = False
        o.Passive = True

        o = New drawTesto
        o.Scala = 20 * p_Scala
        o.Crea(ox1 + 90 * p_Scala, oy1 + 5 * (p_Scala * p_Scalay), "Ovest", StringAlignment.Center, StringAlignment.Near)
        dove.LayerCollection.SelectedLayer.AddNewShape(o)
        o.Snappabile = False
        o.Passive = True

    End Sub

    ''' <summary>
    ''' Places the title centred above the 90-degree line and the latitude label right-aligned at
    ''' the +150 edge.
    ''' </summary>
    Private Sub DisegnaTitolo(ByVal dove As Designer2D)
        On Error Resume Next

        If p_LFoglio = 0 Then Exit Sub

        If p_Scala = 0 Then
            p_Scala = dove.PaperWidth / p_LFoglio
        End If
        Dim ox1, oy1 As Single
        ox1 = dove.ClientRectangle.Width / 2 + p_DeltaX
        oy1 = dove.ClientRectangle.Height / 2 + p_DeltaY

        oy1 += 45 * (p_Scala * p_Scalay)

        p_Ox = CSng(dove.ClientRectangle.Width / 2)
        p_Oy = CSng(dove.ClientRectangle.Height / 2)

        Dim o As New drawTesto
        o.Scala = 20 * p_Scala

        Dim t As String = String.Format(My.Resources.Diagramma_solare_di_0_1, Me.comune, Me.Provincia)
        ' Any empty "()" left in the formatted title is removed.
        t = t.Replace("()", "")

        o.Crea(ox1, oy1 - 90 * (p_Scala * p_Scalay), t, StringAlignment.Center, StringAlignment.Far)

        dove.LayerCollection.SelectedLayer.AddNewShape(o)
        o.Snappabile = False
        o.Passive = True

        o = New drawTesto
        o.Scala = 20 * p_Scala
        Dim s As String = String.Format(My.Resources._0_Latitudine_Nord, p_latitudine.ToString.ToUpper)
        o.Crea(ox1 + 150 * p_Scala, oy1 - 90 * (p_Scala * p_Scalay), s, StringAlignment.Far, StringAlignment.Far)
        dove.LayerCollection.SelectedLayer.AddNewShape(o)
        o.Snappabile = False
        o.Passive = True

    End Sub

End Class
End Namespace
