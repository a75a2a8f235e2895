' Shows a building level's SfondoDXF background in two side-by-side Designer2D panes so the user
' can pick one snapped reference point in each, and exposes the offset between the two points
' through dx and dy. Load configures both panes, but drawing and loading stay switched off through
' pEsci until Shown. Shown then fills each pane via CopiaSfondo and fits it with Zoom_Tutto. Every
' pane keeps its own view state: a scale, a paper centre and a pan offset in pixels. The mouse
' handlers change that state and then call Aggiorna, which pushes it to both designers and redraws
' the picked-point markers.
Imports System.Windows.Forms
Imports Bralerex.XCAD2D.D2D.Entities

Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra


Namespace TERMOLOG.IG
Public Class frmSfondo_AllineaDXFDWGvb
    Inherits LogicalForm

#Region "VARIABILI PUBBLICHE"
    ''' <summary>
    ''' Edificio, LivelloCorrente and IGmain must be set before the form loads. initD2D and Aggiorna
    ''' do nothing while Edificio is Nothing, and LivelloCorrente picks the level shown in both
    ''' combos.
    ''' </summary>
    Public Property Edificio As Archivi.Edificio.Edificio
    Public Property LivelloCorrente As Integer
    Public Property IGmain As IG
#End Region

#Region "VARIABILI PROTETTE"
    ''' <summary>
    ''' One DesignerConfiguration per pane, each filled once by initD2D and applied with
    ''' SetConfiguration.
    ''' </summary>
    Private pConfigLeft As New Bralerex.XCAD2D.D2D.Entities.DesignerConfiguration
    Private pConfigRight As New Bralerex.XCAD2D.D2D.Entities.DesignerConfiguration
    ''' <summary>
    ''' pxmid/pymid hold the last pointer position seen during a middle- or right-button drag, so
    ''' each move pans by the difference from the previous event. pxmid2/pymid2 keep the press
    ''' position, which lets mouse-up tell a click from a drag.
    ''' </summary>
    Private pxmidLeft, pymidLeft As Single
    Private pxmid2Left, pymid2Left As Single
    Private pxmidRight, pymidRight As Single
    Private pxmid2Right, pymid2Right As Single
    ''' <summary>
    ''' Pixel position of the last snapped endpoint, written through hitTest's ByRef outputs. It
    ''' keeps its old value when nothing is within snapping range.
    ''' </summary>
    Private PxpLeft, PypLeft As Single
    Private PxpRight, PypRight As Single
    ''' <summary>
    ''' Picked point for each pane. Mouse-up always clears the list before adding, so it holds at
    ''' most one point, stored as (user X, negated user Y).
    ''' </summary>
    Private pListaCLICLeft As New List(Of PointF)
    Private pListaCLICRight As New List(Of PointF)
    ''' <summary>
    ''' Starts True so that every drawing, loading and hit-testing routine exits early until the
    ''' Shown handler clears it, after the controls and panes have been set up in Load.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' View state per pane. A point (X, Y) is drawn at pixel (oxz + dx + X·scala, oyz + dy −
    ''' Y·scala), so oxz/oyz is the paper centre, dx/dy is the pan in pixels, and scala is pixels
    ''' per user unit.
    ''' </summary>
    Private oxzLeft, oyzLeft, dxLeft, dyLeft As Single
    Private scalaLeft As Single
    Private oxzRight, oyzRight, dxRight, dyRight As Single
    Private scalaRight As Single
#End Region

    ''' <summary>
    ''' Horizontal offset from the right pane's picked point to the left one's, in the stored
    ''' coordinates. For example, left (120.5, 40) and right (100, 30) give dx 20.5 and dy 10. Both
    ''' lists need an entry, which OK_Button_Click checks before closing with OK.
    ''' </summary>
    Public ReadOnly Property dx As Single
        Get
            Return (pListaCLICLeft(0).X - pListaCLICRight(0).X)
        End Get
    End Property

    ''' <summary>
    ''' Same difference as dx for the stored Y values. Those values are already the negated user Y
    ''' produced by mouse-up.
    ''' </summary>
    Public ReadOnly Property dy As Single
        Get
            Return (pListaCLICLeft(0).Y - pListaCLICRight(0).Y)
        End Get
    End Property


    ''' <summary>
    ''' Lists every level name in both combos, in the same order as Edificio.Livelli, so a combo's
    ''' SelectedIndex can index Livelli directly. On Error Resume Next hides an out-of-range
    ''' LivelloCorrente, leaving that combo unselected.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        cmbLeft.Items.Clear()
        cmbRight.Items.Clear()
        For i = 0 To Edificio.Livelli.Count - 1
            cmbLeft.Items.Add(Edificio.Livelli.Item(i).Nome)
            cmbRight.Items.Add(Edificio.Livelli.Item(i).Nome)
        Next
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so no background
        ' is copied here. Shown does that explicitly.
        cmbLeft.SelectedIndex = LivelloCorrente
        cmbRight.SelectedIndex = LivelloCorrente
    End Sub

    ''' <summary>
    ''' Resets one pane to a blank designer sized to its client area. It places the paper centre at
    ''' the middle of the paper, and sets grid spacing and the initial scale. When skipDelta is True
    ''' the existing pan offsets are kept; otherwise they are zeroed so the origin sits exactly at
    ''' the paper centre.
    ''' </summary>
    Private Sub initD2D(ByVal ctrD2D As Designer2D, ByVal pConfig As Bralerex.XCAD2D.D2D.Entities.DesignerConfiguration, skipDelta As Boolean)
        On Error Resume Next
        ctrD2D.Clear()
        If Edificio Is Nothing Then Exit Sub
        ' The minus one keeps the paper inside the client rectangle, the same way PanelMain_Paint
        ' insets its border.
        pConfig.PaperWidth = ctrD2D.ClientRectangle.Width - 1
        pConfig.PaperHeight = ctrD2D.ClientRectangle.Height - 1
        pConfig.RuleStep = 1
        pConfig.ScaleFactor = 1
        pConfig.ScaleUnit = nmScaleUnit.mm
        pConfig.ScrollFactor = 1
        pConfig.MarginX = 0
        pConfig.MarginY = 0
        pConfig.ShowRuleLine = False
        pConfig.ZoomRatio = 1
        pConfig.ScrollMode = nmScrollMode.Pan
        ctrD2D.SetConfiguration(pConfig)
        ctrD2D.ScrollBarStatus = ScrollBars.None
        ctrD2D.AllowDrop = True
        ctrD2D.ListenKeyboard = False
        ctrD2D.ShowRuler = True
        ' The control reference decides which set of view fields is updated, so this routine works
        ' only for the two panes on this form.
        If ctrD2D Is Designer2DLeft Then
            oxzLeft = ctrD2D.PaperWidth / 2
            oyzLeft = ctrD2D.PaperHeight / 2
            If Not skipDelta Then
                dxLeft = 0
                dyLeft = 0
            End If
        Else
            oxzRight = ctrD2D.PaperWidth / 2
            oyzRight = ctrD2D.PaperHeight / 2
            If Not skipDelta Then
                dxRight = 0
                dyRight = 0
            End If
        End If
        ' A scale of zero means it was never set. The default is a fraction of the primary
        ' screen's working width; for example, a width of 1920 gives 48 pixels per user unit. Both
        ' scales are set on the first call, whichever pane it is for.
        If scalaLeft = 0 Then scalaLeft = (Screen.PrimaryScreen.WorkingArea.Width / 40)
        If scalaRight = 0 Then scalaRight = (Screen.PrimaryScreen.WorkingArea.Width / 40)

        ' The settings grid is copied into the building as well as the designer, so the building's
        ' GridX/GridY change as a side effect of opening this form.
        ctrD2D.GridUtenteX = My.Settings.GridX
        ctrD2D.GridUtenteY = My.Settings.GridY
        ctrD2D.Origine_Mostra = True
        ctrD2D.Origine_LCroce = 20
        ctrD2D.Origine_Penna = New System.Drawing.Pen(Color.Silver, 1)
        ctrD2D.VisualizzaDimensioniRettangoloDiSelezione = True
        Edificio.GridX = My.Settings.GridX
        Edificio.GridY = My.Settings.GridY
        ' Grid spacing in pixels is the settings grid times the pane's scale. For example, GridX 1
        ' with scala 48 draws a grid line every 48 pixels.
        If ctrD2D Is Designer2DLeft Then
            ctrD2D.GridX = My.Settings.GridX * scalaLeft
            ctrD2D.GridY = My.Settings.GridY * scalaLeft
            ctrD2D.Origine_X = oxzLeft + dxLeft
            ctrD2D.Origine_Y = oyzLeft + dyLeft
            ctrD2D.scala_e = scalaLeft
            ctrD2D.ox_e = oxzLeft
            ctrD2D.oy_e = oyzLeft
            ctrD2D.dx_e = dxLeft
            ctrD2D.dy_e = dyLeft
        Else
            ctrD2D.GridX = My.Settings.GridX * scalaRight
            ctrD2D.GridY = My.Settings.GridY * scalaRight
            ctrD2D.Origine_X = oxzRight + dxRight
            ctrD2D.Origine_Y = oyzRight + dyRight
            ctrD2D.scala_e = scalaRight
            ctrD2D.ox_e = oxzRight
            ctrD2D.oy_e = oyzRight
            ctrD2D.dx_e = dxRight
            ctrD2D.dy_e = dyRight
        End If
        ctrD2D.Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds one pane's content from the level chosen in its combo. The pane's layers, lines and
    ''' texts are cleared and refilled from Edificio.Layers and that level's SfondoDXF. A progress
    ''' bar advances per copied entity, and Application.DoEvents lets it appear before the copy
    ''' runs.
    ''' </summary>
    Private Sub CopiaSfondo(ByVal dove As Designer2D)
        On Error Resume Next
        ' Does nothing before Shown, so Load-time setup cannot trigger a copy.
        If pEsci Then Exit Sub
        dove.LayerCollection.Clear()
        dove.ListaLinee.Clear()
        dove.ListaTesti.Clear()
        ' Layers are added before any entity so that each line and text can refer to its layer by
        ' name.
        For i = 0 To Edificio.Layers.Count - 1
            dove.LayerCollection.Add(New Layer(Edificio.Layers(i).Nome, Edificio.Layers(i).Visibile))
        Next
        Dim NL As Integer
        If dove Is Designer2DLeft Then
            NL = cmbLeft.SelectedIndex
        Else
            NL = cmbRight.SelectedIndex

        End If
        ProgressBar1.Value = 0
        ' The bar's maximum is the total of lines and texts, because both loops step the same bar.
        ProgressBar1.Maximum = Edificio.Livelli(NL).SfondoDXF.ListaLinee.Length + Edificio.Livelli(NL).SfondoDXF.ListTesti.Count
        ProgressBar1.Visible = True
        Application.DoEvents()

        For i = 0 To Edificio.Livelli(NL).SfondoDXF.ListaLinee.Length - 1
            With Edificio.Livelli(NL).SfondoDXF.ListaLinee(i)
                ' Lines with an empty Layer are skipped here, and also in hitTest and
                ' DXF_Ingombro, so they are neither drawn, snapped to nor counted in the extents.
                If Edificio.Livelli(NL).SfondoDXF.ListaLinee(i).Layer = "" Then
                    Continue For
                End If
                Dim p1 As System.Drawing.PointF = New PointF(.p1.X, .p1.Y)
                Dim p2 As System.Drawing.PointF = New PointF(.p2.X, .p2.Y)
                ' When UsaColoreGrigio is set, every entity is drawn in the single ColoreGrigio
                ' colour instead of its own. Thickness, font and alignment are still copied from
                ' the entity.
                If Edificio.Livelli(NL).SfondoDXF.UsaColoreGrigio Then
                    dove.ListaLineeAdd(p1, p2, Edificio.Livelli(NL).SfondoDXF.ColoreGrigio, .Spessore, .Layer)
                Else
                    dove.ListaLineeAdd(p1, p2, .Colore, .Spessore, .Layer)
                End If
            End With
            ProgressBar1.PerformStep()
        Next

        For i = 0 To Edificio.Livelli(NL).SfondoDXF.ListTesti.Count - 1
            With Edificio.Livelli(NL).SfondoDXF.ListTesti.Item(i)
                Dim p As System.Drawing.PointF = New PointF(.p.X, .p.Y)
                If Edificio.Livelli(NL).SfondoDXF.UsaColoreGrigio Then
                    dove.ListaTestiAdd(p, .Testo, Edificio.Livelli(NL).SfondoDXF.ColoreGrigio, .Font, .AllineaH, .AllineaV, .Rotazione, .Layer)
                Else
                    dove.ListaTestiAdd(p, .Testo, .Colore, .Font, .AllineaH, .AllineaV, .Rotazione, .Layer)
                End If
            End With
            ProgressBar1.PerformStep()
        Next
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Pushes the current view state of both panes to their designers and redraws them. The mouse,
    ''' zoom and splitter handlers all end here, so the field values are the single source of truth
    ''' and the designers only mirror them.
    ''' </summary>
    Private Sub Aggiorna()
        On Error Resume Next
        If pEsci Then Exit Sub

        If Edificio Is Nothing Then Exit Sub

        Designer2DLeft.VisualizzaRettangoloDiSelezione = True
        Designer2DLeft.scala_e = scalaLeft
        Designer2DLeft.ox_e = oxzLeft
        Designer2DLeft.oy_e = oyzLeft
        Designer2DLeft.dx_e = dxLeft
        Designer2DLeft.dy_e = dyLeft
        ' The DXF drawing origin and the visible origin cross both sit at paper centre plus pan.
        ' Both move together with every pan.
        Designer2DLeft.DXFOxZ = oxzLeft + dxLeft
        Designer2DLeft.DXFOyZ = oyzLeft + dyLeft

        Designer2DLeft.Origine_X = oxzLeft + dxLeft
        Designer2DLeft.Origine_Y = oyzLeft + dyLeft

        Designer2DLeft.GridX = My.Settings.GridX * scalaLeft
        Designer2DLeft.GridY = My.Settings.GridY * scalaLeft
        Designer2DLeft.GridUtenteX = Edificio.GridX
        Designer2DLeft.GridUtenteY = Edificio.GridY
        Designer2DLeft.GridON = Edificio.GridON
        Designer2DLeft.ShowRuler = Edificio.RighelliON
        Designer2DLeft.DXFP_Scala = scalaLeft
        Designer2DLeft.AntiAlias = False
        Designer2DLeft.ShowGrid = Edificio.GridSHOW
        ' The marker lists are rebuilt from scratch every time. This way a new pick or a changed
        ' view never leaves a stale marker, and ListaPuntiH gets a parallel 0 for each point.
        Designer2DLeft.ListaPunti.Clear()
        Designer2DLeft.ListaPuntiH.Clear()
        For i = 0 To pListaCLICLeft.Count - 1
            ' Converts a stored pick into pixels. Y is subtracted because screen Y grows downward.
            ' Example: stored (2, 3), oxz 400, oyz 300, pan 0, scala 10 gives the marker at (420,
            ' 270).
            Designer2DLeft.ListaPunti.Add(New PointF(oxzLeft + dxLeft + pListaCLICLeft.Item(i).X * scalaLeft, oyzLeft + dyLeft - pListaCLICLeft.Item(i).Y * scalaLeft))
            Designer2DLeft.ListaPuntiH.Add(0)
        Next
        Designer2DLeft.Refresh()

        Designer2DRight.VisualizzaRettangoloDiSelezione = True
        Designer2DRight.scala_e = scalaRight
        Designer2DRight.ox_e = oxzRight
        Designer2DRight.oy_e = oyzRight
        Designer2DRight.dx_e = dxRight
        Designer2DRight.dy_e = dyRight
        Designer2DRight.DXFOxZ = oxzRight + dxRight
        Designer2DRight.DXFOyZ = oyzRight + dyRight

        Designer2DRight.Origine_X = oxzRight + dxRight
        Designer2DRight.Origine_Y = oyzRight + dyRight
        Designer2DRight.GridX = My.Settings.GridX * scalaRight
        Designer2DRight.GridY = My.Settings.GridY * scalaRight
        Designer2DRight.GridUtenteX = Edificio.GridX
        Designer2DRight.GridUtenteY = Edificio.GridY
        Designer2DRight.GridON = Edificio.GridON
        Designer2DRight.ShowRuler = Edificio.RighelliON
        Designer2DRight.DXFP_Scala = scalaRight
        Designer2DRight.AntiAlias = False
        Designer2DRight.ShowGrid = Edificio.GridSHOW
        Designer2DRight.ListaPunti.Clear()
        Designer2DRight.ListaPuntiH.Clear()
        For i = 0 To pListaCLICRight.Count - 1
            Designer2DRight.ListaPunti.Add(New PointF(oxzRight + dxRight + pListaCLICRight.Item(i).X * scalaRight, oyzRight + dyRight - pListaCLICRight.Item(i).Y * scalaRight))
            Designer2DRight.ListaPuntiH.Add(0)
        Next
        Designer2DRight.Refresh()

    End Sub

    ''' <summary>
    ''' Snaps the pixel position (x, y) to the nearest line endpoint of level Livello's SfondoDXF,
    ''' within 10 screen pixels. On a hit it writes the endpoint's pixel position into xong/yong,
    ''' shows the snap marker and returns True. Otherwise xong/yong keep what the caller passed and
    ''' the function returns False, the default for a Function without a Return.
    ''' </summary>
    Private Function hitTest(ByVal scala As Single,
                             ByVal dove As Designer2D,
                             ByVal Livello As Integer,
                             ByRef x As Single,
                             ByRef y As Single,
                             ByRef xong As Single,
                             ByRef yong As Single,
                             Optional ByRef Over As Boolean = False,
                             Optional ByVal Forzato As Boolean = False) As Boolean
        If pEsci Then Return False
        On Error Resume Next
        Const DELTA As Single = 10
        ' The 10-pixel tolerance becomes user units by dividing by the scale. At scala 50, Delta_W
        ' is 0.2, so endpoints within 0.2 units on both axes qualify.
        Dim Delta_W As Single = DELTA / scala

        dove.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.LINEA_CENTRALE
        Dim xfitt, yfitt As Single
        ' xfitt/yfitt are the cursor in user units. The snap position defaults to the raw pixel
        ' position, and the marker stays hidden until an endpoint is found.
        dove.FromPixelToUser(x, y, xfitt, yfitt)
        dove.PosizioneMouse_Snappato_x = x
        dove.PosizioneMouse_Snappato_y = y
        dove.PosizioneMouse_Snappato_Mostra = False

        If Not Edificio.Livelli(Livello).SfondoDXF Is Nothing Then
            If Edificio.Livelli(Livello).SfondoDXF.Visibile Then
                Dim dx, dy As Single
                Dim Best_Valore As Single
                Dim Best_Index As Integer = -1
                Dim Best_P As Boolean = True


                Dim xx, yy As Single, b1, b2 As Boolean
                Dim firsto As Boolean = True
                For i = 0 To Edificio.Livelli(Livello).SfondoDXF.ListaLinee.Length - 1
                    ' Only lines with a non-empty layer take part, as in CopiaSfondo. Each line
                    ' tests both endpoints.
                    If Edificio.Livelli(Livello).SfondoDXF.ListaLinee(i).Layer = "" Then Continue For

                    If firsto Then
                        With Edificio.Livelli(Livello).SfondoDXF.ListaLinee(i)
                            dx = .p1.X - xfitt
                            ' The cursor's user Y is negated before comparing, so endpoint Y
                            ' values are matched against the sign-flipped designer Y.
                            dy = .p1.Y - -yfitt
                            If Math.Abs(dx) < Delta_W Then
                                If Math.Abs(dy) < Delta_W Then
                                    ' Candidates must lie inside a square of half-side Delta_W,
                                    ' and the winner has the smallest squared distance. The first
                                    ' candidate is taken unconditionally through Best_Index = -1,
                                    ' and on equal distances the earlier one stays. Best_P records
                                    ' whether p2 (True) or p1 (False) won.
                                    If (Best_Valore > (dx * dx + dy * dy)) Or Best_Index = -1 Then
                                        Best_Valore = (dx * dx + dy * dy)
                                        Best_Index = i
                                        Best_P = False
                                    End If
                                End If
                            End If

                            dx = .p2.X - xfitt
                            dy = .p2.Y - -yfitt
                            If Math.Abs(dx) < Delta_W Then
                                If Math.Abs(dy) < Delta_W Then
                                    If (Best_Valore > (dx * dx + dy * dy)) Or Best_Index = -1 Then
                                        Best_Valore = (dx * dx + dy * dy)
                                        Best_Index = i
                                        Best_P = True
                                    End If
                                End If
                            End If
                        End With
                    End If
                Next
                ' The chosen endpoint's user coordinates become pixels through FromUserToPixel.
                ' Those pixels are what the caller later turns back into user units on mouse-up.
                If Best_Index > -1 Then
                    With Edificio.Livelli(Livello).SfondoDXF.ListaLinee(Best_Index)
                        If Not Best_P Then
                            xong = .p1.X
                            b1 = True
                            yong = .p1.Y
                            b2 = True
                        Else
                            xong = .p2.X
                            b1 = True
                            yong = .p2.Y
                            b2 = True
                        End If
                        Dim xq, yq As Single
                        dove.FromUserToPixel(xong, yong, xq, yq)
                        dove.PosizioneMouse_Snappato_x = xq
                        dove.PosizioneMouse_Snappato_y = yq
                        xong = xq
                        yong = yq
                        dove.PosizioneMouse_Snappato_Mostra = True
                        dove.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.NESSUNO
                        Return True
                    End With
                End If

            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the extents of a level's background in its own coordinates. For a bitmap background
    ''' it is a box of the bitmap size centred on the origin. Otherwise it is the min/max over every
    ''' endpoint of lines with a non-empty layer and over every text anchor. For example, a single
    ''' line (0,0)-(10,5) gives RectangleF(0, 0, 10, 5).
    ''' </summary>
    Public Function DXF_Ingombro(ByVal Livelli_LivelloCorrente As Integer) As RectangleF
        On Error Resume Next
        If pEsci Then Return New RectangleF
        Dim x1Temp As Single = Single.MaxValue
        Dim x2Temp As Single = Single.MinValue
        Dim y1Temp As Single = Single.MaxValue
        Dim y2Temp As Single = Single.MinValue
        If Not Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
            ' A hidden background gives the empty rectangle at the origin.
            If Not Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.Visibile Then Return New RectangleF(0, 0, 0, 0)
            ' The bitmap branch uses only BMPSize. A 200×100 bitmap yields the rectangle from
            ' (-100, -50) with size 200×100.
            If Not Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing AndAlso Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.IsBMP Then
                x1Temp = (Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.BMPSize.Width * -1 / 2)
                x2Temp = (Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.BMPSize.Width / 2)
                y1Temp = (Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.BMPSize.Height * -1 / 2)
                y2Temp = (Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.BMPSize.Height / 2)
            Else
                If Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee IsNot Nothing Then
                    For i = 0 To Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee.Length - 1
                        ' Text anchors below are not filtered by layer, unlike lines, so a text on
                        ' an empty layer still widens the extents.
                        If Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).Layer = "" Then Continue For

                        x1Temp = Math.Min(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).p1.X, x1Temp)
                        x2Temp = Math.Max(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).p1.X, x2Temp)
                        y1Temp = Math.Min(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).p1.Y, y1Temp)
                        y2Temp = Math.Max(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).p1.Y, y2Temp)
                        x1Temp = Math.Min(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).p2.X, x1Temp)
                        x2Temp = Math.Max(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).p2.X, x2Temp)
                        y1Temp = Math.Min(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).p2.Y, y1Temp)
                        y2Temp = Math.Max(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLinee(i).p2.Y, y2Temp)
                    Next
                End If
                ' Only the anchor point of each text counts. The glyph size is not included, so
                ' long texts can reach past the returned rectangle.
                If Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti IsNot Nothing Then
                    For i = 0 To Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti.Count - 1
                        x1Temp = Math.Min(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti.Item(i).p.X, x1Temp)
                        x2Temp = Math.Max(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti.Item(i).p.X, x2Temp)
                        y1Temp = Math.Min(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti.Item(i).p.Y, y1Temp)
                        y2Temp = Math.Max(Edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListTesti.Item(i).p.Y, y2Temp)
                    Next
                End If
            End If
        End If
        ' Any bound still at its sentinel means nothing was scanned. It becomes 0, so an empty or
        ' missing background gives a zero-size rectangle at the origin.
        If x1Temp = Single.MaxValue Then x1Temp = 0
        If y1Temp = Single.MaxValue Then y1Temp = 0
        If x2Temp = Single.MinValue Then x2Temp = 0
        If y2Temp = Single.MinValue Then y2Temp = 0
        Return New RectangleF(x1Temp, y1Temp, x2Temp - x1Temp, y2Temp - y1Temp)

    End Function

    ''' <summary>
    ''' Fits a level's whole background into one pane. It takes the extents from DXF_Ingombro,
    ''' enlarges them, and turns them into a pixel rectangle using the pane's current view.
    ''' Zoom_Finestra then rescales and recentres the pane around that rectangle.
    ''' </summary>
    Public Sub Zoom_Tutto(ByVal livello As Integer, ByVal dove As Designer2D)
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim x1, y1, x2, y2 As Single

        Dim rf As RectangleF = DXF_Ingombro(livello)
        ' Inflate grows each side by the given amount, so each axis widens by 10% overall.
        ' Example: (0, 0, 100, 50) becomes (-5, -2.5, 110, 55).
        rf.Inflate(rf.Width * 0.05, rf.Height * 0.05)

        Dim rect As RectangleF
        ' rect is a fresh default RectangleF, whose IsEmpty is True, so it takes the inflated
        ' extents here.
        If rect.IsEmpty Then
            rect = rf
        Else
            rect.Inflate(rect.Width * 0.1, rect.Height * 0.1)
        End If

        ' An empty background would otherwise give zero width or height and a division by zero in
        ' Zoom_Finestra. The fallback gives a 20×20 unit window around the origin.
        If rect.IsEmpty Then rect = New System.Drawing.RectangleF(-10, -10, 20, 20)

        If rf.IsEmpty Then rf = rect

        ' NaN pan values or an infinite or NaN scale from an earlier zoom are reset first, so the
        ' pixel rectangle below is finite.
        If dove Is Designer2DLeft Then
            If Single.IsNaN(dxLeft) Then
                dxLeft = 0
            End If
            If Single.IsNaN(dyLeft) Then
                dyLeft = 0
            End If
            If Single.IsInfinity(scalaLeft) Then
                scalaLeft = 1
            End If
            If Single.IsNaN(scalaLeft) Then
                scalaLeft = 1
            End If

            If Not rect.IsEmpty And rf.IsEmpty Then rf = rect

            ' Each bound is the outer of rect and rf, mapped to pixels with the pane's current
            ' scale and centre. Example: Left -5, oxz 400, dx 0, scala 10 gives x1 = 350. Y is
            ' added without flipping here; Zoom_Finestra's inverti False accounts for the flip.
            x1 = oxzLeft + dxLeft + (IIf(rect.Left < rf.Left, rect.Left, rf.Left) * scalaLeft)
            y1 = oyzLeft + dyLeft + (IIf(rect.Top < rf.Top, rect.Top, rf.Top) * scalaLeft)
            x2 = oxzLeft + dxLeft + (IIf(rect.Right > rf.Right, rect.Right, rf.Right) * scalaLeft)
            y2 = oyzLeft + dyLeft + (IIf(rect.Bottom > rf.Bottom, rect.Bottom, rf.Bottom) * scalaLeft)
        Else
            If Single.IsNaN(dxRight) Then
                dxRight = 0
            End If
            If Single.IsNaN(dyRight) Then
                dyRight = 0
            End If
            If Single.IsInfinity(scalaRight) Then
                scalaRight = 1
            End If
            If Single.IsNaN(scalaRight) Then
                scalaRight = 1
            End If

            If Not rect.IsEmpty And rf.IsEmpty Then rf = rect

            x1 = oxzRight + dxRight + (IIf(rect.Left < rf.Left, rect.Right, rf.Left) * scalaRight)
            y1 = oyzRight + dyRight + (IIf(rect.Top < rf.Top, rect.Top, rf.Top) * scalaRight)
            x2 = oxzRight + dxRight + (IIf(rect.Right > rf.Right, rect.Right, rf.Right) * scalaRight)
            y2 = oyzRight + dyRight + (IIf(rect.Bottom > rf.Bottom, rect.Bottom, rf.Bottom) * scalaRight)

        End If
        ' inverti is False because the Y values above were not flipped.
        Zoom_Finestra(dove, x1, y1, x2, y2, False)
    End Sub

    ''' <summary>
    ''' Zooms a pane so that the pixel rectangle (x1, y1)-(x2, y2) fills the paper, keeping the
    ''' aspect ratio. It multiplies the scale by the smaller of the two paper-to-rectangle ratios
    ''' and moves the paper centre to the middle of the paper. The pan is chosen so the rectangle's
    ''' centre lands on that centre.
    ''' </summary>
    Private Sub Zoom_Finestra(ByVal dove As Designer2D, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal inverti As Boolean)
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim CoeffX As Single
        Dim CoeffY As Single
        ' Example: paper 800×600 and a rectangle 400×100 pixels give CoeffX 2 and CoeffY 6. The
        ' scale is doubled, because the smaller factor is the one that keeps the full width
        ' visible.
        CoeffX = dove.PaperWidth / Math.Abs(x2 - x1)
        CoeffY = dove.PaperHeight / Math.Abs(y2 - y1)

        Dim h, k As Single
        If dove Is Designer2DLeft Then
            ' h and k are the rectangle centre in user units under the current view, computed
            ' before the scale changes.
            h = (((x1 + x2) / 2) - oxzLeft - dxLeft) / scalaLeft
            k = (((y1 + y2) / 2) - oyzLeft - dyLeft) / scalaLeft

            If CoeffX < CoeffY Then
                scalaLeft *= CoeffX
            Else
                scalaLeft *= CoeffY
            End If

            ' With oxz reset to half the paper width, the point h is drawn at oxz − h·scala +
            ' h·scala, which is the paper centre. For Y with inverti False, Aggiorna's oyz + dy −
            ' k·scala also gives the centre.
            dxLeft = -h * scalaLeft
            dyLeft = k * scalaLeft * (IIf(inverti = False, 1, -1))
            oxzLeft = dove.PaperWidth / 2
            oyzLeft = dove.PaperHeight / 2
        Else
            h = (((x1 + x2) / 2) - oxzRight - dxRight) / scalaRight
            k = (((y1 + y2) / 2) - oyzRight - dyRight) / scalaRight

            If CoeffX < CoeffY Then
                scalaRight *= CoeffX
            Else
                scalaRight *= CoeffY
            End If

            dxRight = -h * scalaRight
            dyRight = k * scalaRight * (IIf(inverti = False, 1, -1))
            oxzRight = dove.PaperWidth / 2
            oyzRight = dove.PaperHeight / 2
        End If
        dove.invalidateBufferedGraphics()

        Aggiorna()
    End Sub


    ''' <summary>
    ''' Shown is where the form becomes live. It clears pEsci, loads the first level into the left
    ''' pane and LivelloCorrente into the right, and then locks the right combo. The handlers are
    ''' called directly because setting SelectedIndex in code does not raise
    ''' SelectionChangeCommitted.
    ''' </summary>
    Private Sub frmSfondo_AllineaDXFDWGvb_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        pEsci = False
        Application.DoEvents()
        ' The left pane starts on the first level, whatever initForm selected, while the right one
        ' stays on LivelloCorrente.
        cmbLeft.SelectedIndex = 0
        cmbLeft_SelectionChangeCommitted(Nothing, Nothing)
        cmbRight.SelectedIndex = LivelloCorrente
        cmbRight_SelectionChangeCommitted(Nothing, Nothing)
        cmbRight.Enabled = False
    End Sub

    ''' <summary>
    ''' Splits the window evenly and prepares both panes with zeroed pans. No background is loaded
    ''' yet because pEsci is still True.
    ''' </summary>
    Private Sub frmSfondo_AllineaDXFDWGvb_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        SplitContainer1.SplitterDistance = SplitContainer1.Width / 2
        initForm()
        initD2D(Designer2DLeft, pConfigLeft, False)
        initD2D(Designer2DRight, pConfigRight, False)
    End Sub



    ''' <summary>
    ''' Button1 and Button2 refit their pane to the level chosen in the matching combo, without
    ''' reloading the content.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Zoom_Tutto(cmbLeft.SelectedIndex, Designer2DLeft)
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Zoom_Tutto(cmbRight.SelectedIndex, Designer2DRight)
    End Sub
    ''' <summary>
    ''' A user change of level reloads that pane's content and fits it to the pane, which discards
    ''' the previous pan and zoom. A point already picked stays in pListaCLICLeft.
    ''' </summary>
    Private Sub cmbLeft_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbLeft.SelectionChangeCommitted
        If pEsci Then Exit Sub
        Application.DoEvents()
        CopiaSfondo(Designer2DLeft)
        Zoom_Tutto(cmbLeft.SelectedIndex, Designer2DLeft)
    End Sub
    Private Sub cmbRight_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbRight.SelectionChangeCommitted
        If pEsci Then Exit Sub
        Application.DoEvents()
        CopiaSfondo(Designer2DRight)
        Zoom_Tutto(cmbRight.SelectedIndex, Designer2DRight)
    End Sub


    ''' <summary>
    ''' Zooms by a factor of 1.3 per wheel notch, in or out, about the cursor. Example: scala 10,
    ''' oxz 200, dx 0 and cursor X 300 give user X 10. Zooming in makes the pan −30 and scala 13, so
    ''' user X 10 is drawn at 200 − 30 + 130 = 300, still under the cursor.
    ''' </summary>
    Private Sub Designer2DLeft_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Designer2DLeft.MouseWheel
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim troom As Single
        Dim deltaRoomY As Single = 1.3
        Dim deltaRoomX As Single = 1.3
        If My.Computer.Keyboard.CtrlKeyDown Then
            troom = IIf(e.Delta > 0, deltaRoomY, 1 / deltaRoomY)
        Else
            troom = IIf(e.Delta > 0, deltaRoomX, 1 / deltaRoomX)
        End If
        ' ex/ey are the cursor position in user units, before the scale is changed, and they are
        ' needed to keep the point under the cursor fixed.
        Dim ex As Single = (e.X - dxLeft - oxzLeft) / scalaLeft
        Dim ey As Single = (e.Y - dyLeft - oyzLeft) / scalaLeft
        Dim x As Single = ex * scalaLeft * (1 - troom)
        Dim y As Single = ey * scalaLeft * (1 - troom)
        scalaLeft *= troom
        dxLeft += x
        dyLeft += y
        Designer2DLeft.MostraLineaCostruzione = False
        Designer2DLeft.PosizioneMouse_Snappato_Mostra = False
        Designer2DLeft.invalidateBufferedGraphics()
        Aggiorna()
        Designer2DLeft.Focus()


    End Sub


    ''' <summary>
    ''' Starts a pan with the middle or right button. The current position is recorded both as the
    ''' last drag position and as the press position, which mouse-up compares against.
    ''' </summary>
    Private Sub Designer2DLeft_eMouseDown(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs) Handles Designer2DLeft.eMouseDown
        If pEsci Then Exit Sub
        If (e.Button = System.Windows.Forms.MouseButtons.Middle) Or (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            Designer2DLeft.CursoreCorrente = Cursors.SizeAll
            ' A stored position of 0 on either axis is treated as no previous drag, so the
            ' designer's fast mode is not switched on.
            If Not (pxmidLeft = 0) And Not (pymidLeft = 0) Then
                Designer2DLeft.goFAST = True
                Designer2DLeft.PosizioneMouse_LCroce = 0
                Designer2DLeft.PosizioneMouse_Testo = ""
                If e.X - pxmidLeft <> 0 Or e.Y - pymidLeft <> 0 Then
                    Designer2DLeft.invalidateBufferedGraphics()
                    Aggiorna()
                End If
            End If
            pxmidLeft = e.X
            pymidLeft = e.Y
            pxmid2Left = e.X
            pymid2Left = e.Y
            Designer2DLeft.Focus()
        Else

        End If


    End Sub
    ''' <summary>
    ''' Closes with DialogResult.OK only when each pane holds exactly one picked point, so the
    ''' caller can read dx and dy without an empty-list error. Otherwise it shows a message and the
    ''' form stays open.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        If (pListaCLICLeft.Count = 1) And (pListaCLICRight.Count = 1) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(My.Resources.Devi_selezionare_due_punti_da_, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    ''' <summary>
    ''' On every move, hitTest updates the snap marker and PxpLeft/PypLeft. During a middle- or
    ''' right-button drag the pan also grows by the distance moved since the previous event.
    ''' </summary>
    Private Sub Designer2DLeft_eMouseMove(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs) Handles Designer2DLeft.eMouseMove
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim dx_tmp As Single
        Dim dy_tmp As Single
        Dim over As Boolean

        ' Snapping runs even while panning, so the position a later left click uses comes from the
        ' most recent move or click.
        hitTest(scalaLeft, Designer2DLeft, cmbLeft.SelectedIndex, e.X, e.Y, PxpLeft, PypLeft, over, e.Button = Windows.Forms.MouseButtons.Left)
        If (e.Button = System.Windows.Forms.MouseButtons.Middle) Or (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            Designer2DLeft.CursoreCorrente = Cursors.SizeAll
            If Not (pxmidLeft = 0) And Not (pymidLeft = 0) Then
                Designer2DLeft.goFAST = True
                Designer2DLeft.MostraLineaCostruzione = False
                Designer2DLeft.PosizioneMouse_Snappato_Mostra = False
                dxLeft += (e.X - pxmidLeft)
                dyLeft += (e.Y - pymidLeft)
                If e.X - pxmidLeft <> 0 Or e.Y - pymidLeft <> 0 Then
                    Designer2DLeft.invalidateBufferedGraphics()
                    Aggiorna()
                End If
            End If
            pxmidLeft = e.X
            pymidLeft = e.Y
        Else

        End If
    End Sub

    ''' <summary>
    ''' Ends a pan or records a pick. A middle click without movement zooms in fivefold about the
    ''' cursor, a right click without movement does nothing, and a drag applies its last step. Any
    ''' other button picks the snapped point.
    ''' </summary>
    Private Sub Designer2DLeft_eMouseUp(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs) Handles Designer2DLeft.eMouseUp
        If pEsci Then Exit Sub
        Dim Dxp, Dyp As Single
        If (e.Button = System.Windows.Forms.MouseButtons.Middle) Or (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            Designer2DLeft.CursoreCorrente = Cursors.Arrow
            If Not (pxmidLeft = 0) And Not (pymidLeft = 0) Then
                ' Comparing with the press position, not the last drag position, tells a click
                ' apart from a drag that came back to the start.
                If e.X - pxmid2Left = 0 And e.Y - pymid2Left = 0 And e.Button = Windows.Forms.MouseButtons.Middle Then
                    Dim Coeff As Single = 5.0
                    Dim xt As Single = (e.X - dxLeft - oxzLeft) / scalaLeft
                    Dim yt As Single = (e.Y - dyLeft - oyzLeft) / scalaLeft
                    Dim x As Single = xt * scalaLeft * (1 - Coeff)
                    Dim y As Single = yt * scalaLeft * (1 - Coeff)
                    ' Same fixed-point zoom as the wheel, with factor 5, so the point under the
                    ' cursor stays put.
                    scalaLeft *= Coeff
                    dxLeft += x
                    dyLeft += y

                    Designer2DLeft.invalidateBufferedGraphics()
                    Aggiorna()
                    Designer2DLeft.CursoreCorrente = Cursors.SizeAll
                    Designer2DLeft.goFAST = False
                    Exit Sub

                Else
                    If e.X - pxmid2Left = 0 And e.Y - pymid2Left = 0 Then

                    Else
                        ' Adds the distance since the last move event, so the total pan equals the
                        ' whole drag even if the last move was not handled.
                        dxLeft += (e.X - pxmidLeft)
                        dyLeft += (e.Y - pymidLeft)
                        If e.X - pxmidLeft <> 0 Or e.Y - pymidLeft <> 0 Then
                            pxmidLeft = e.X
                            pymidLeft = e.Y
                            Designer2DLeft.CursoreCorrente = Cursors.SizeAll
                            Designer2DLeft.Focus()
                        End If
                        Designer2DLeft.goFAST = False
                        Designer2DLeft.invalidateBufferedGraphics()
                        Aggiorna()
                    End If
                End If
            End If
        Else
            ' The pick uses the snapped pixel position in PxpLeft/PypLeft. If no endpoint is in
            ' range, that is the last snapped position from an earlier move, not the click
            ' position.
            Dim over As Boolean
            hitTest(scalaLeft, Designer2DLeft, cmbLeft.SelectedIndex, e.X, e.Y, PxpLeft, PypLeft, over, e.Button = Windows.Forms.MouseButtons.Left)
            Designer2DLeft.FromPixelToUser(PxpLeft, PypLeft, Dxp, Dyp)

            ' The list is cleared first, so a new click replaces the old point. Y is negated so
            ' the value matches the sign convention used in hitTest.
            pListaCLICLeft.Clear()
            pListaCLICLeft.Add(New PointF(Dxp, -Dyp))
            Designer2DLeft.goFAST = False
            Designer2DLeft.invalidateBufferedGraphics()
            Aggiorna()
            ' The label shows the user coordinates as returned by FromPixelToUser, with two
            ' decimals, before the Y is negated.
            Label3.Text = String.Format(My.Resources._1_clicca_un_punto_di_riferime, Dxp.ToString("N2"), Dyp.ToString("N2"))

        End If

    End Sub

    ''' <summary>
    ''' Same cursor-centred 1.3× wheel zoom as the left pane, applied to the right pane's fields. It
    ''' runs even before Shown because it has no pEsci check.
    ''' </summary>
    Private Sub Designer2DRight_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Designer2DRight.MouseWheel
        On Error Resume Next
        Dim troom As Single
        Dim deltaRoomY As Single = 1.3
        Dim deltaRoomX As Single = 1.3
        If My.Computer.Keyboard.CtrlKeyDown Then
            troom = IIf(e.Delta > 0, deltaRoomY, 1 / deltaRoomY)
        Else
            troom = IIf(e.Delta > 0, deltaRoomX, 1 / deltaRoomX)
        End If
        Dim ex As Single = (e.X - dxRight - oxzRight) / scalaRight
        Dim ey As Single = (e.Y - dyRight - oyzRight) / scalaRight
        Dim x As Single = ex * scalaRight * (1 - troom)
        Dim y As Single = ey * scalaRight * (1 - troom)

        scalaRight *= troom
        dxRight += x
        dyRight += y
        Designer2DRight.MostraLineaCostruzione = False
        Designer2DRight.PosizioneMouse_Snappato_Mostra = False
        Designer2DLeft.invalidateBufferedGraphics()
        Designer2DRight.invalidateBufferedGraphics()
        Aggiorna()
        Designer2DRight.Focus()


    End Sub


    ''' <summary>
    ''' Starts a pan in the right pane, the same way as the left-pane handler, recording both the
    ''' last drag position and the press position.
    ''' </summary>
    Private Sub Designer2DRight_eMouseDown(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs) Handles Designer2DRight.eMouseDown
        If (e.Button = System.Windows.Forms.MouseButtons.Middle) Or (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            Designer2DRight.CursoreCorrente = Cursors.SizeAll
            If Not (pxmidRight = 0) And Not (pymidRight = 0) Then
                Designer2DRight.goFAST = True
                Designer2DRight.PosizioneMouse_LCroce = 0
                Designer2DRight.PosizioneMouse_Testo = ""
                If e.X - pxmidRight <> 0 Or e.Y - pymidRight <> 0 Then
                    Designer2DRight.invalidateBufferedGraphics()
                    Aggiorna()
                End If
            End If
            pxmidRight = e.X
            pymidRight = e.Y
            pxmid2Right = e.X
            pymid2Right = e.Y
            Designer2DRight.Focus()
        Else
        End If
    End Sub

    ''' <summary>
    ''' Right-pane counterpart of the left move handler: it snaps on every move and pans by the
    ''' distance between events during a middle- or right-button drag.
    ''' </summary>
    Private Sub Designer2DRight_eMouseMove(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs) Handles Designer2DRight.eMouseMove
        On Error Resume Next
        Dim dx_tmp As Single
        Dim dy_tmp As Single
        Dim over As Boolean

        hitTest(scalaRight, Designer2DRight, cmbRight.SelectedIndex, e.X, e.Y, PxpRight, PypRight, over, e.Button = Windows.Forms.MouseButtons.Left)
        If (e.Button = System.Windows.Forms.MouseButtons.Middle) Or (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            Designer2DRight.CursoreCorrente = Cursors.SizeAll
            If Not (pxmidRight = 0) And Not (pymidRight = 0) Then
                Designer2DRight.goFAST = True
                Designer2DRight.MostraLineaCostruzione = False
                Designer2DRight.PosizioneMouse_Snappato_Mostra = False

                dxRight += (e.X - pxmidRight)
                dyRight += (e.Y - pymidRight)
                If e.X - pxmidRight <> 0 Or e.Y - pymidRight <> 0 Then
                    Designer2DRight.invalidateBufferedGraphics()
                    Aggiorna()
                End If
            End If
            pxmidRight = e.X
            pymidRight = e.Y
        Else

        End If
    End Sub

    ''' <summary>
    ''' Right-pane counterpart of the left mouse-up: a middle click zooms fivefold, a drag applies
    ''' its last step, and any other button replaces the single right pick with the snapped point.
    ''' </summary>
    Private Sub Designer2DRight_eMouseUp(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs) Handles Designer2DRight.eMouseUp
        Dim Dxp, Dyp As Single
        If (e.Button = System.Windows.Forms.MouseButtons.Middle) Or (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            Designer2DRight.CursoreCorrente = Cursors.Arrow
            If Not (pxmidRight = 0) And Not (pymidRight = 0) Then
                If e.X - pxmid2Right = 0 And e.Y - pymid2Right = 0 And e.Button = Windows.Forms.MouseButtons.Middle Then
                    Dim Coeff As Single = 5.0
                    Dim xt As Single = (e.X - dxRight - oxzRight) / scalaRight
                    Dim yt As Single = (e.Y - dyRight - oyzRight) / scalaRight
                    Dim x As Single = xt * scalaRight * (1 - Coeff)
                    Dim y As Single = yt * scalaRight * (1 - Coeff)
                    scalaRight *= Coeff
                    dxRight += x
                    dyRight += y
                    Designer2DRight.goFAST = False

                    Designer2DRight.invalidateBufferedGraphics()
                    Aggiorna()
                    Designer2DRight.CursoreCorrente = Cursors.SizeAll
                Else
                    If e.X - pxmid2Right = 0 And e.Y - pymid2Right = 0 Then

                    Else
                        dxRight += (e.X - pxmidRight)
                        dyRight += (e.Y - pymidRight)
                        If e.X - pxmidRight <> 0 Or e.Y - pymidRight <> 0 Then
                            pxmidRight = e.X
                            pymidRight = e.Y
                            Designer2DRight.CursoreCorrente = Cursors.SizeAll
                            Designer2DRight.Focus()
                        End If

                        Designer2DRight.invalidateBufferedGraphics()
                        Designer2DRight.goFAST = False
                        Aggiorna()
                    End If
                End If
            End If
        Else
            Designer2DRight.goFAST = False
            Dim over As Boolean
            hitTest(scalaRight, Designer2DRight, cmbRight.SelectedIndex, e.X, e.Y, PxpRight, PypRight, over, e.Button = Windows.Forms.MouseButtons.Right)
            Designer2DRight.FromPixelToUser(PxpRight, PypRight, Dxp, Dyp)


            ' The right pick uses the same (X, −Y) convention as the left one, so dx and dy
            ' subtract like with like.
            pListaCLICRight.Clear()
            pListaCLICRight.Add(New PointF(Dxp, -Dyp))

            Designer2DRight.invalidateBufferedGraphics()
            Label4.Text = String.Format(My.Resources._2_poi_clicca_un_punto_da_alli, Dxp.ToString("N2"), Dyp.ToString("N2"))
            Aggiorna()
        End If

    End Sub


    ''' <summary>
    ''' The splitter changes the pane sizes, so both cached drawings are invalidated and redrawn
    ''' with the current view state.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved

        Designer2DLeft.invalidateBufferedGraphics()
        Designer2DRight.invalidateBufferedGraphics()
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver border inside the panel. The minus one keeps the right and bottom
    ''' edges visible.
    ''' </summary>
    Private Sub PanelMain_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelMain.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelMain.Width - 1, PanelMain.Height - 1)
    End Sub

    ''' <summary>
    ''' Label5 is shown exactly while the progress bar is, so CopiaSfondo only has to toggle the
    ''' bar.
    ''' </summary>
    Private Sub ProgressBar1_VisibleChanged(sender As Object, e As EventArgs) Handles ProgressBar1.VisibleChanged
        Label5.Visible = ProgressBar1.Visible
    End Sub
End Class
End Namespace
