' Converts one plant element type into 2D drawing primitives. DisegnaElementoImpianto picks a
' branch by TipoOggetto, builds polylines and lines around the given origin sized as fractions of
' scala, appends them to oggetton.BaseShapes, and calls DisegnaPallino or DisegnaIN at the stub
' ends. Each drawing branch follows the same order: shift the origin so the symbol sits beside it,
' add the shapes, rotate them all about a pivot, read the connection ports back from the drawn
' geometry, and return a text anchor through xt, yt and angolo. The pivot is the caller's origin
' in every branch except VALVOLA_4_ZONE. Ports are stored in Porte in scale-free units relative to
' (oxz, oyz), with y negated. Most branches locate shapes by their position in BaseShapes, so the
' list is expected to be empty on entry and the add order inside each branch must be kept.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports TERMOLOG.Archivi
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D
Imports TERMOLOG.IG.Disegno.DrawImpianto
Imports Bralerex.XCAD2D.D2D
Imports Bralerex


Namespace TERMOLOG.IG

    Namespace Disegno
        Partial Public Class DrawImpianto
            '''<summary>
            ''' disegna qualunque oggetto standard...
            '''</summary>
            ''' <param name="oggetton">box che contiene la shape</param>
            ''' <param name="TipoOggetto">tipo oggetto</param>
            ''' <param name="ScegliColore">colore da usare</param>
            ''' <param name="spessoreLinea">spessore wireframe</param>
            ''' <param name="pTubiSpline">tipo linee</param>
            ''' <param name="Porte">set porte da restituire</param>
            ''' <param name="ox">origine x assoluta</param>
            ''' <param name="oy">origine y assoluta</param>
            ''' <param name="Scala">scala per lo zoom</param>
            ''' <param name="oxz">origine x zoom</param>
            ''' <param name="oyz">origine y zoom</param>
            ''' <param name="xt">x testo assoluta</param>
            ''' <param name="yt">y testo assoluta</param>
            ''' <param name="angolo">angolo testo</param>
            ''' <param name="np">se 1 il radiatore viene disegnato solo nella parte del profilo...</param>
            Public Shared Sub DisegnaElementoImpianto(ByRef oggetton As Shape, _
                                                    ByVal TipoOggetto As clClasseBase.E_TIPO_OGGETTO, _
                                                    ByVal ScegliColore As Color, _
                                                    ByVal spessoreLinea As Single, _
                                                    ByVal pTubiSpline As Boolean, _
                                                    ByVal id As String, _
                                                    ByVal p_Rotazione As Single, _
                                                    ByRef Porte As List(Of clPorta), _
                                                    ByVal ox As Single, ByVal oy As Single, _
                                                    ByVal scala As Single, _
                                                    ByVal oxz As Single, ByVal oyz As Single, _
                                                    ByRef xt As Single, ByRef yt As Single, ByRef angolo As Single, _
                                                    Optional ByVal np As Integer = 1, _
                                                    Optional ByVal mostraPorte As Boolean = False, _
                                                    Optional ByVal portealterne As Boolean = False, _
                                                    Optional ByVal lunghElemento As Single = 0, _
                                                    Optional ByVal DisegnaComeLocale As Boolean = False, _
                                                    Optional ByVal xi As Single = 0, _
                                                    Optional ByVal yi As Single = 0, _
                                                    Optional ByVal Ghost As Boolean = False)

                ' With On Error Resume Next, any runtime error skips only the failing statement
                ' and drawing goes on. Examples are a CType of a shape to D2DLine that fails, or
                ' an index past the end of BaseShapes. In those cases a port coordinate can keep
                ' the value a new clPorta starts with, and nothing is raised to the caller.
                On Error Resume Next

                'se scala zero esci
                If (scala = 0) Then
                    Exit Sub
                End If

                ' The id is assigned before the type switch, so the types that draw nothing
                ' (VUOTO, VALVOLA_3_VIE_MAN, VUOTO_STRUMENTALE) still leave oggetton carrying it.
                oggetton.Id = id

                Dim c, nc As Color, b As SolidBrush

                c = ScegliColore
                ' nc, the selection colour, is used only to build pd. pd is the second pen given
                ' to dp, while p, built from the caller's colour c, fills dp's first and third pen
                ' slots.
                nc = DesignPattern.GetSelColor()
                b = New SolidBrush(Color.White)

                'imposto p e pd usati per il disegno..

                Dim p As New Pen(c, spessoreLinea)
                ' Both pens share spessoreLinea, so the outline width chosen by the caller applies
                ' to every shape styled with dp.
                Dim pd As New Pen(nc, spessoreLinea)

                'idDesignPattern degli altri enti per tracciamento linee...
                Dim dp As New DesignPattern(p, pd, p, b, DesignPattern.GetDefaultBrushSel(), DesignPattern.GetDefaultBrushSel())

                ' dpn uses a one-unit pen and a solid brush in the caller's colour for all six
                ' slots. It is passed only to DisegnaPallino and DisegnaIN, unlike dp, whose pens
                ' take spessoreLinea.
                Dim bn As New SolidBrush(c)
                Dim pn As New Pen(c, 1)
                Dim dpn As New DesignPattern(pn, pn, pn, bn, bn, bn)


                ' Porte is ByRef, so a missing list is created here and handed back to the caller.
                ' The drawing branches then call Clear and Add without a null check, while the
                ' branches that return early keep whatever the caller's list already held.
                If (Porte Is Nothing) Then
                    Porte = New List(Of clPorta)
                End If

                ' Wherever a box is drawn, w and h are its half-width and half-height. The outline
                ' spans ox±w by oy±h, so the drawn box is 2w by 2h.
                Dim w, h As Single
                Dim p2d As D2DPolyLine

                Dim po As List(Of D2DPoint)

                'disegna la shape in base al tipo
                Select Case TipoOggetto

                    ' In every branch sizes are fractions of scala, so symbols grow with zoom. The
                    ' y axis grows downwards, so "oy - something" lies above the origin. Any type
                    ' value without a Case here draws nothing and leaves Porte unchanged.
                    Case clClasseBase.E_TIPO_OGGETTO.RADIATORE_TERMOVALVOLA
                        ' With scala = 100 the body starts at h = 50 and w = 15, a box 30 wide and
                        ' 100 high.
                        h = 1 * scala / 2
                        w = 0.3 * scala / 2

                        ' A positive lunghElemento replaces the half-height as given, without
                        ' being multiplied by scala, unlike the scala-based default above.
                        If lunghElemento > 0 Then h = lunghElemento
                        ' ch is zero here, so the two end lines below have zero length. They only
                        ' mark the top and bottom centre points from which the ports are read.
                        Dim ch As Single = 0

                        ' Moving the centre up by h puts the body's bottom edge on the given
                        ' origin. With oy = 0 and h = 50, the centre lands at -50 and the box
                        ' spans -100..0.
                        oy = oy - h - ch

                        Dim dxx As Single
                        ' The body fill comes from the ColoreRadRed setting through dppn; dp's
                        ' white brush is not used for this box.
                        Dim b3 As New SolidBrush(My.Settings.ColoreRadRed)
                        Dim dppn As New DesignPattern(p, p, p, b3, DesignPattern.GetDefaultBrushSel(), DesignPattern.GetDefaultBrushSel())

                        ' The outer body box becomes shape 0.
                        po = New List(Of D2DPoint)
                        po.Add(New D2DPoint(ox - w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy + h, dp))
                        po.Add(New D2DPoint(ox - w, oy + h, dp))

                        ' dppn gives the box the caller's pen and the radiator fill, and Sensibile
                        ' is turned off on both boxes.
                        p2d = New D2DPolyLine(po, dppn)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)


                        ' Shape 1 is the top end line. The port block reads it by this index, so
                        ' it must stay second in the list.
                        Dim d3d As New D2DLine(New D2DPoint(ox, oy - h, dp), New D2DPoint(ox, oy - h - ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)
                        ' Shape 2 is the bottom end line, which sits on the given origin. It must
                        ' stay third in the list for the port block.
                        d3d = New D2DLine(New D2DPoint(ox, oy + h, dp), New D2DPoint(ox, oy + h + ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)


                        ' DisegnaIN is called at both ends of the body with the same dpn and
                        ' scala.
                        DisegnaIN(oggetton, ox, oy - h - ch, dpn, scala)

                        DisegnaIN(oggetton, ox, oy + h + ch, dpn, scala)

                        ' The inner box is inset by w at top and bottom and is half as wide. With
                        ' h = 50 and w = 15 it becomes h = 35 and w = 7.5, and dxx = 70 / 21 ≈
                        ' 3.33.
                        h = h - w
                        w = w / 2
                        dxx = (2 * h) / 21

                        po = New List(Of D2DPoint)
                        po.Add(New D2DPoint(ox - w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy + h, dp))
                        po.Add(New D2DPoint(ox - w, oy + h, dp))

                        p2d = New D2DPolyLine(po, dppn)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)

                        ' Twenty lines, each f·dxx above the inner bottom edge, split the inner
                        ' box into 21 equal bands. The last line sits dxx below the inner top
                        ' edge.
                        Dim f As Integer = 1
                        Do Until f > 20
                            d3d = New D2DLine(New D2DPoint(ox - w, oy + h - (f * dxx), dp), New D2DPoint(ox + w, oy + h - (f * dxx), dp), dp)
                            d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                            oggetton.BaseShapes.Add(d3d)

                            f = f + 1
                        Loop
                        w = w * 2 'perché dopo nei rettangolini con pallini divido per 2... ma qui non è un pallino
                        ' Doubling w first gives back the outer w, so h + w restores the outer
                        ' half-height: 35 + 15 = 50. Both the rotation pivot and xt below depend
                        ' on these restored values.
                        h = h + w

                        ' The pivot (ox, oy + h + ch) is the bottom end, which is the caller's
                        ' origin. A rotated radiator therefore turns about the point where it was
                        ' placed.
                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox, oy + h + ch, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If


                        ' Ports are read after rotation, so they follow the turned shape. The
                        ' bottom end (shape 2) becomes port 0 and the top end (shape 1) becomes
                        ' port 1. Example: RightPoint.X = 150, oxz = 50 and scala = 100 give a
                        ' port x of 1; Y = 30 and oyz = 130 give -(-100) / 100, so y = 1. Port y
                        ' therefore grows upwards.
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.Y - oyz) / scala)

                        Porte.Add(nk)
                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)

                        Porte.Add(nk)
                        nk = Nothing


                        ' xt, yt is the outer left edge at mid-height, taken from unrotated
                        ' values. angolo is 0 even when p_Rotazione is not.
                        xt = ox - w
                        yt = oy
                        angolo = 0
                        ' Both zero-length end lines are dropped once the ports are read. Removing
                        ' index 1 twice takes out shape 1 and then the former shape 2, which has
                        ' slid down to index 1. Reading the ports after this step would find other
                        ' shapes at those indexes.
                        oggetton.BaseShapes.RemoveAt(1)
                        oggetton.BaseShapes.RemoveAt(1)

                    Case clClasseBase.E_TIPO_OGGETTO.GENERATORE
                        Dim ch As Single
                        ' With scala = 100: ch = 20, w = 40, h = 30. An origin of (0, 0) moves the
                        ' centre to (20, 50), the body spans x -20..60 and y 20..80, and the stubs
                        ' rise from y 20 to 0 at x 0 and x 40.
                        ch = 0.2 * scala
                        w = 0.4 * scala
                        h = 0.3 * scala

                        ' The body hangs below two stubs, supply on the left and return on the
                        ' right; the supply stub's end falls on the given origin, the rotation pivot.
                        ox = ox + w / 2
                        oy = oy + h + ch

                        ' dppn fills the body white; the flame triangle below is styled with dp
                        ' instead.
                        Dim b2 As New SolidBrush(Color.White)
                        Dim dppn As New DesignPattern(p, p, p, b2, DesignPattern.GetDefaultBrushSel(), DesignPattern.GetDefaultBrushSel())
                        po = New List(Of D2DPoint)
                        po.Add(New D2DPoint(ox - w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy + h, dp))
                        po.Add(New D2DPoint(ox - w, oy + h, dp))
                        p2d = New D2DPolyLine(po, dppn)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)

                        Dim d3d As New D2DLine(New D2DPoint(ox - w / 2, oy - h, dp), New D2DPoint(ox - w / 2, oy - h - ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)
                        d3d = New D2DLine(New D2DPoint(ox + w / 2, oy - h, dp), New D2DPoint(ox + w / 2, oy - h - ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        ' the flame: a triangle inside the body
                        po = New List(Of D2DPoint)
                        ' The flame's base lies h/2 below the centre and is 2w/3 wide, and its
                        ' apex is h/2 above the centre. At scala 100 the base runs ±13.3 around
                        ' ox, 15 below the centre.
                        po.Add(New D2DPoint(ox - w / 3, oy + h / 2, dp))
                        po.Add(New D2DPoint(ox, oy - h / 2, dp))
                        po.Add(New D2DPoint(ox + w / 3, oy + h / 2, dp))
                        p2d = New D2DPolyLine(po, dp)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)

                        ' The supply end gets DisegnaPallino and the return end gets DisegnaIN.
                        ' These match ports 0 and 1 read below.
                        DisegnaPallino(oggetton, ox - w / 2, oy - h - ch, dpn, scala)
                        DisegnaIN(oggetton, ox + w / 2, oy - h - ch, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                ' The pivot (ox - w/2, oy - h - ch) is the supply stub's end.
                                ' Because ox was moved by w/2 and oy by h + ch, this is the
                                ' caller's original origin.
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox - w / 2, oy - h - ch, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        ' Ports: the supply stub's end (shape 1), then the return stub's end (shape 2).
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing

                        ' The text anchor is the centre of the body's bottom edge.
                        xt = ox
                        yt = oy + h
                        angolo = 0

                    ' Nothing is drawn and Porte is not cleared, so the caller keeps its previous
                    ' ports. xt, yt and angolo are not assigned.
                    Case clClasseBase.E_TIPO_OGGETTO.VUOTO
                        Exit Sub

                    Case clClasseBase.E_TIPO_OGGETTO.RADIATORE
                        Dim ch As Single
                        ' The body is square, with w = h = 0.4·scala. At scala 100 it is an 80 by
                        ' 80 box, and moving oy down by h + ch = 60 puts its top edge ch = 20
                        ' below the origin.
                        ch = 0.2 * scala
                        w = 0.4 * scala

                        h = w

                        oy = oy + h + ch

                        ' In local mode no box or zigzag is drawn. The leader line added further
                        ' down is then the only shape before DisegnaPallino, which makes it shape
                        ' 0.
                        If DisegnaComeLocale Then

                        Else
                            ' The square gets a transparent fill through dppn and becomes shape 0
                            ' in the normal drawing.
                            Dim dppn As New DesignPattern(p, p, p, Brushes.Transparent, DesignPattern.GetDefaultBrushSel(), DesignPattern.GetDefaultBrushSel())
                            po = New List(Of D2DPoint)
                            po.Add(New D2DPoint(ox - w, oy - h, dp))
                            po.Add(New D2DPoint(ox + w, oy - h, dp))
                            po.Add(New D2DPoint(ox + w, oy + h, dp))
                            po.Add(New D2DPoint(ox - w, oy + h, dp))
                            p2d = New D2DPolyLine(po, dppn)
                            p2d.Sensibile = False
                            p2d.Closed = True
                            oggetton.BaseShapes.Add(p2d)
                            Dim ddx As Single
                            ' ddx is one sixth of the box width. With w = 40, ddx ≈ 13.33, so the
                            ' zigzag spans ±26.67 around the centre and leaves a margin of ddx
                            ' inside each edge.
                            ddx = (2 * w) / 6

                            po = New List(Of D2DPoint)
                            ' Ten points trace a serpentine of five vertical runs at -2, -1, 0, +1
                            ' and +2 times ddx from the centre. The runs alternate up and down
                            ' between y = ±2·ddx and are joined by horizontal steps of ddx.
                            po.Add(New D2DPoint(ox - (2 * ddx), oy + (2 * ddx), dp))
                            po.Add(New D2DPoint(ox - (2 * ddx), oy - (2 * ddx), dp))
                            po.Add(New D2DPoint(ox - ddx, oy - (2 * ddx), dp))
                            po.Add(New D2DPoint(ox - ddx, oy + (2 * ddx), dp))
                            po.Add(New D2DPoint(ox, oy + (2 * ddx), dp))
                            po.Add(New D2DPoint(ox, oy - 2 * ddx, dp))
                            po.Add(New D2DPoint(ox + ddx, oy - 2 * ddx, dp))
                            po.Add(New D2DPoint(ox + ddx, oy + 2 * ddx, dp))
                            po.Add(New D2DPoint(ox + 2 * ddx, oy + 2 * ddx, dp))
                            po.Add(New D2DPoint(ox + 2 * ddx, oy - 2 * ddx, dp))
                            Dim parrx As New Pen(Color.Red)
                            ' np = 0 makes the red zigzag pen dashed; any other value leaves it
                            ' solid.
                            If np = 0 Then
                                parrx.DashStyle = Drawing2D.DashStyle.Dash
                            End If
                            Dim dpr As New DesignPattern(parrx, New Pen(Color.Black), New Pen(Color.Red), DesignPattern.GetDefaultBrushSel(), DesignPattern.GetDefaultBrushSel(), DesignPattern.GetDefaultBrushSel())

                            ' The polyline is left open (Closed = False), so its two ends are not
                            ' joined back. It becomes shape 1.
                            p2d = New D2DPolyLine(po, dpr)
                            p2d.Sensibile = False
                            p2d.Closed = False
                            oggetton.BaseShapes.Add(p2d)
                        End If

                        If DisegnaComeLocale Then
                            ' The leader runs from the origin (ox, oy - h - ch, the given point)
                            ' to the caller's xi, yi. DisegnaPallino receives a fixed 4 here in
                            ' place of scala.
                            Dim ld As New D2DLine(New D2DPoint(ox, oy - h - ch, dp), New D2DPoint(xi, yi, dp), dp)
                            ld.LeftPoint.Visible = False : ld.RightPoint.Visible = False
                            oggetton.BaseShapes.Add(ld)
                            'Ancora disegno  uguale degli impianti
                            DisegnaPallino(oggetton, ox, oy - h - ch, dpn, 4)
                        Else
                            ' Shape 2 is this stub, from the box's top edge up to the origin. Its
                            ' end is the element's single port.
                            Dim ld As New D2DLine(New D2DPoint(ox, oy - h, dp), New D2DPoint(ox, oy - h - ch, dp), dp)
                            ld.LeftPoint.Visible = False : ld.RightPoint.Visible = False
                            oggetton.BaseShapes.Add(ld)

                            DisegnaPallino(oggetton, ox, oy - h - ch, dpn, scala)
                        End If


                        ' Local mode skips rotation, so the leader keeps its end at the absolute
                        ' xi, yi.
                        If p_Rotazione <> 0 And DisegnaComeLocale = False Then
                            For Each ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox, oy - h - ch, nmDesigner2DStatus.MULTISELECT, 0)
                                ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        Porte.Clear()
                        Dim nk As New clPorta

                        ' In local mode shape 0 is the leader, whose LeftPoint is the origin.
                        ' Otherwise shape 2 is the stub, whose RightPoint is the origin, and
                        ' rotation about that same point leaves it in place.
                        If DisegnaComeLocale Then
                            nk.x = ((CType(oggetton.BaseShapes(0), D2DLine).LeftPoint.X - oxz) / scala)
                            nk.y = -((CType(oggetton.BaseShapes(0), D2DLine).LeftPoint.Y - oyz) / scala)
                        Else
                            nk.x = ((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.X - oxz) / scala)
                            nk.y = -((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.Y - oyz) / scala)
                        End If


                        Porte.Add(nk)
                        nk = Nothing

                        ' The text anchor is the centre of the box's bottom edge, in both modes.
                        xt = ox
                        yt = oy + h
                        angolo = 0


                    Case clClasseBase.E_TIPO_OGGETTO.SONDA_TERMICA
                        Dim ch As Single
                        ' GetDimensioneDisegno receives w, h, ch and lunghElemento. The next lines
                        ' treat the three sizes as unscaled and multiply each one by scala.
                        GetDimensioneDisegno(w, h, ch, lunghElemento)
                        h = h * scala
                        w = w * scala
                        ch = ch * scala

                        ' Moving up by h + ch puts the bottom stub's end on the given origin,
                        ' which is also the rotation pivot used below.
                        oy -= h + ch

                        po = New List(Of D2DPoint)

                        po.Add(New D2DPoint(ox - w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy + h, dp))
                        po.Add(New D2DPoint(ox - w, oy + h, dp))

                        Dim b2 As New SolidBrush(Color.White)
                        Dim dppn As New DesignPattern(p, p, p, b2, DesignPattern.GetDefaultBrushSel(), DesignPattern.GetDefaultBrushSel())

                        p2d = New D2DPolyLine(po, dppn)
                        p2d.Sensibile = False
                        p2d.Closed = True

                        po(0).Visible = False
                        po(1).Visible = False
                        po(2).Visible = False
                        po(3).Visible = False

                        oggetton.BaseShapes.Add(p2d)

                        ' Shape 1 is the top stub and shape 2 the bottom one. As with the
                        ' thermostatic radiator, the bottom end becomes port 0, and both stubs are
                        ' removed after the ports are read.
                        Dim d3d As New D2DLine(New D2DPoint(ox, oy - h, dp), New D2DPoint(ox, oy - h - ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)
                        d3d = New D2DLine(New D2DPoint(ox, oy + h, dp), New D2DPoint(ox, oy + h + ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        ' DisegnaIN is placed one unit below the bottom stub's end. This offset is
                        ' not multiplied by scala.
                        DisegnaIN(oggetton, ox, oy + h + ch + 1, dpn, scala)

                        Dim dy As Single
                        ' dy splits the body height into 11 bands. With h = 50, dy ≈ 9.09, so the
                        ' ten lines run from 9.09 above the bottom edge up to 9.09 below the top
                        ' edge.
                        dy = (2 * h) / 11
                        ' With np = 0 the cross lines are skipped and the body stays a plain
                        ' outline.
                        If np <> 0 Then
                            Dim f As Integer = 1
                            Do Until f > 10
                                d3d = New D2DLine(New D2DPoint(ox - w, oy + h - (f * dy), dp), New D2DPoint(ox + w, oy + h - (f * dy), dp), dp)
                                d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                                oggetton.BaseShapes.Add(d3d)

                                f = f + 1
                            Loop
                        End If

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox, oy + h + ch, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        ' The ports are read after rotation and before the stubs are removed: the
                        ' bottom end first, then the top end, using the same scale-free conversion
                        ' as the other branches.
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.Y - oyz) / scala)

                        Porte.Add(nk)
                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)

                        Porte.Add(nk)

                        nk = Nothing


                        ' Removing index 1 twice drops both stubs, because the second stub slides
                        ' down to index 1 after the first removal. Any cross lines move down two
                        ' places as a result.
                        oggetton.BaseShapes.RemoveAt(1)
                        oggetton.BaseShapes.RemoveAt(1)

                        ' The text anchor is the body's left edge at mid-height, with angolo fixed
                        ' at 0.
                        xt = ox - w
                        yt = oy
                        angolo = 0

                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_3_VIE_MAN
                        ' Like VUOTO, this returns without drawing anything and without touching
                        ' Porte, xt, yt or angolo.
                        Exit Sub

                    ' A valve is drawn as the shunt valve: the bowtie between two stubs, two ports.
                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_SHUNT, clClasseBase.E_TIPO_OGGETTO.VALVOLA
                        ' With scala = 100: w = 15, h = 7.5, ch = 20, and ox moves right by 35.
                        ' The left stub then runs from x 20 back to the given origin at 0, and the
                        ' right stub from 50 to 70.
                        w = 0.15 * scala
                        h = w / 2
                        Dim ch As Single
                        ch = 0.2 * scala

                        ox = ox + w + ch

                        'parti centrali


                        po = New List(Of D2DPoint)
                        ' Taken in this order, the four points cross the box's diagonals. The
                        ' closed outline is therefore two triangles meeting at the centre, joined
                        ' by vertical left and right sides, rather than a rectangle.
                        po.Add(New D2DPoint(ox - w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy + h, dp))
                        po.Add(New D2DPoint(ox + w, oy - h, dp))
                        po.Add(New D2DPoint(ox - w, oy + h, dp))

                        p2d = New D2DPolyLine(po, dp)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)

                        'linea  valvol

                        Dim d3d As New D2DLine(New D2DPoint(ox - w, oy, dp), New D2DPoint(ox - w - ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        ' Shape 1 is the left stub, ending at the given origin (port 0), and shape
                        ' 2 is the right stub (port 1). The port block reads them by these
                        ' indexes.
                        oggetton.BaseShapes.Add(d3d)

                        d3d = New D2DLine(New D2DPoint(ox + w, oy, dp), New D2DPoint(ox + w + ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        DisegnaPallino(oggetton, ox - w - ch, oy, dpn, scala)
                        DisegnaPallino(oggetton, ox + w + ch, oy, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                ' The pivot is the left stub's end, which is the caller's origin
                                ' because ox was shifted by exactly w + ch.
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox - w - ch, oy, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.Y - oyz) / scala)

                        Porte.Add(nk)
                        nk = Nothing

                        ' The text anchor is the bowtie's left side at the pipe's height.
                        xt = ox - w
                        yt = oy

                        angolo = 0


                    Case clClasseBase.E_TIPO_OGGETTO.CURVA
                        Dim ch As Single
                        ' With scala = 100, ch = 20: the corner is at (ox + 20, oy), and the
                        ' second leg ends at (ox + 20, oy - 20), 20 above the corner.
                        ch = 0.2 * scala

                        ' Two legs at a right angle: the first from the given origin (the rotation
                        ' pivot) to the corner on its right, the second from the corner upwards.
                        Dim d3d As New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox + ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)
                        d3d = New D2DLine(New D2DPoint(ox + ch, oy, dp), New D2DPoint(ox + ch, oy - ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        ' DisegnaPallino is called at both free ends, not at the corner.
                        DisegnaPallino(oggetton, ox, oy, dpn, scala)
                        DisegnaPallino(oggetton, ox + ch, oy - ch, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox, oy, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        ' Ports: the first leg's start (the origin), then the second leg's end.
                        Porte.Clear()
                        Dim nk As New clPorta
                        ' The first port is the pivot itself, so rotation never moves it; the
                        ' second port turns with the leg.
                        nk.x = ((CType(oggetton.BaseShapes(0), D2DLine).LeftPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(0), D2DLine).LeftPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing

                        ' The text anchor is the unrotated corner.
                        xt = ox + ch
                        yt = oy
                        angolo = 0

                    Case clClasseBase.E_TIPO_OGGETTO.T
                        Dim ch As Single
                        ' With scala = 100, ch = 20: the run spans ox..ox + 40, and the branch
                        ' rises from (ox + 20, oy) to (ox + 20, oy - 20).
                        ch = 0.2 * scala

                        ' The run goes right from the given origin (the rotation pivot) for 2 ch; the
                        ' branch rises ch from its middle.
                        Dim d3d As New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox + 2 * ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)
                        d3d = New D2DLine(New D2DPoint(ox + ch, oy, dp), New D2DPoint(ox + ch, oy - ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        ' DisegnaPallino is called at all three free ends, not at the junction.
                        DisegnaPallino(oggetton, ox, oy, dpn, scala)
                        DisegnaPallino(oggetton, ox + 2 * ch, oy, dpn, scala)
                        DisegnaPallino(oggetton, ox + ch, oy - ch, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox, oy, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        ' Ports: the run's two ends (the origin first), then the branch's end.
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(0), D2DLine).LeftPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(0), D2DLine).LeftPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(0), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(0), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing

                        ' The text anchor is the unrotated junction point where the branch meets
                        ' the run.
                        xt = ox + ch
                        yt = oy
                        angolo = 0

                    Case clClasseBase.E_TIPO_OGGETTO.COLLEGA, clClasseBase.E_TIPO_OGGETTO.PROVIENE
                        Dim ch As Single
                        ' With scala = 100, the stub is 20 long and the mark, 20 wide, starts at
                        ' ox + 20. The square is 20 by 20. The triangle has its base on top, from
                        ' (ox + 20, oy - 10) to (ox + 40, oy - 10), and its apex at (ox + 30, oy +
                        ' 10), below the pipe.
                        ch = 0.2 * scala
                        w = 0.1 * scala

                        ' A stub right from the given origin (the rotation pivot, the one port) to a
                        ' mark: a square for the riser link, a triangle for where it comes from.
                        Dim d3d As New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox + ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        po = New List(Of D2DPoint)
                        po.Add(New D2DPoint(ox + ch, oy - w, dp))
                        po.Add(New D2DPoint(ox + ch + 2 * w, oy - w, dp))
                        ' Both marks share the two top points. COLLEGA adds the two lower corners
                        ' to close a square; PROVIENE adds one lower midpoint, giving a triangle
                        ' pointing down.
                        If TipoOggetto = clClasseBase.E_TIPO_OGGETTO.COLLEGA Then
                            po.Add(New D2DPoint(ox + ch + 2 * w, oy + w, dp))
                            po.Add(New D2DPoint(ox + ch, oy + w, dp))
                        Else
                            po.Add(New D2DPoint(ox + ch + w, oy + w, dp))
                        End If
                        p2d = New D2DPolyLine(po, dp)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)

                        DisegnaPallino(oggetton, ox, oy, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox, oy, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        ' There is only one port: the stub's start, which is the pivot and does
                        ' not move on rotation.
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(0), D2DLine).LeftPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(0), D2DLine).LeftPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing

                        ' The text anchor starts at the mark's right edge, 0.4·scala right of the
                        ' origin.
                        xt = ox + ch + 2 * w
                        yt = oy
                        angolo = 0

                    ' No shapes are drawn, and control leaves the Select with Porte, xt, yt and
                    ' angolo unchanged, the same outcome as VUOTO.
                    Case clClasseBase.E_TIPO_OGGETTO.VUOTO_STRUMENTALE

                    ' A tap is drawn as this valve with its handle: two ports, as the pipe it sits on.
                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_4_VIE, clClasseBase.E_TIPO_OGGETTO.RUBINETTO
                        ' This uses the same bowtie and stubs as VALVOLA, plus a handle: a stem
                        ' from the centre up 2h and a crossbar 2h wide across its top. At scala
                        ' 100 both measure 15.
                        w = 0.15 * scala
                        h = w / 2
                        Dim ch As Single
                        ch = 0.2 * scala
                        ox = ox + w + ch
                        po = New List(Of D2DPoint)
                        po.Add(New D2DPoint(ox - w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy + h, dp))
                        po.Add(New D2DPoint(ox + w, oy - h, dp))
                        po.Add(New D2DPoint(ox - w, oy + h, dp))

                        p2d = New D2DPolyLine(po, dp)
                        p2d.Sensibile = False
                        p2d.Closed = True
                        oggetton.BaseShapes.Add(p2d)

                        ' Shapes 1 and 2 are the handle, so the stubs land at indexes 3 (left) and
                        ' 4 (right). Adding the handle after the stubs would shift the indexes the
                        ' port block reads.
                        Dim d3d As New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox, oy - 2 * h, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        d3d = New D2DLine(New D2DPoint(ox - h, oy - 2 * h, dp), New D2DPoint(ox + h, oy - 2 * h, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)


                        d3d = New D2DLine(New D2DPoint(ox - w, oy, dp), New D2DPoint(ox - w - ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        d3d = New D2DLine(New D2DPoint(ox + w, oy, dp), New D2DPoint(ox + w + ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        DisegnaPallino(oggetton, ox - w - ch, oy, dpn, scala)
                        DisegnaPallino(oggetton, ox + w + ch, oy, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox - w - ch, oy, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        ' The port order is the reverse of VALVOLA. Port 0 is the right stub's end
                        ' (shape 4), and port 1 is the left one at the given origin (shape 3).
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(4), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(4), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing

                        nk = Nothing

                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(3), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(3), D2DLine).RightPoint.Y - oyz) / scala)

                        Porte.Add(nk)
                        nk = Nothing

                        xt = ox - w
                        yt = oy
                        angolo = 0


                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_4_VIE_MAN
                        ' With scala = 100, ch = 20 and oy moves up by 20. The centre then sits 20
                        ' above the given origin, and the three arms reach the origin below, a
                        ' point 20 above the centre, and a point 20 to its left.
                        w = 0.1 * scala
                        h = 3 * w
                        Dim ch As Single
                        ch = 0.2 * scala
                        oy = oy - ch

                        'linee valvol
                        po = New List(Of D2DPoint)
                        ' This open polyline goes from the origin up through the centre to the top
                        ' end, back to the centre, and out to the left end. It traces all three
                        ' arms in one stroke.
                        po.Add(New D2DPoint(ox, oy + ch, dp))
                        po.Add(New D2DPoint(ox, oy - ch, dp))
                        po.Add(New D2DPoint(ox, oy, dp))
                        po.Add(New D2DPoint(ox - ch, oy, dp))


                        p2d = New D2DPolyLine(po, dp)
                        p2d.Sensibile = False
                        p2d.Closed = False
                        oggetton.BaseShapes.Add(p2d)

                        ' The three lines repeat the arms, one per port: shape 1 up, shape 2 down
                        ' to the origin, shape 3 left. Each starts at the centre, so its
                        ' RightPoint is the free end.
                        Dim d3d As New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox, oy - ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)


                        d3d = New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox, oy + ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        d3d = New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox - ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        DisegnaPallino(oggetton, ox, oy - ch, dpn, scala)
                        DisegnaPallino(oggetton, ox, oy + ch, dpn, scala)
                        DisegnaPallino(oggetton, ox - ch, oy, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                ' The pivot (ox, oy + ch) is the caller's origin, because oy was
                                ' moved up by ch above.
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox, oy + ch, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        ' The ports, in order, are the top end, the bottom end at the origin, and
                        ' the left end. With origin (0, 0), scala = 100 and oxz = oyz = 0, they
                        ' are (0, 0.4), (0, 0) and (-0.2, 0.2) in port units.
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing

                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(2), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing

                        nk = New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(3), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(3), D2DLine).RightPoint.Y - oyz) / scala)

                        Porte.Add(nk)

                        nk = Nothing
                        ' The text anchor is w = 0.1·scala left of the centre, at the centre's
                        ' height.
                        xt = ox - w
                        yt = oy

                        angolo = 0


                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_4_VIE_ZONA1_MAN
                        w = 0.1 * scala
                        h = 3 * w
                        Dim ch As Single
                        ch = 0.2 * scala
                        ' As in VALVOLA_4_VIE_MAN, the centre sits ch above the origin, but only
                        ' two arms are drawn: down to the origin and right to (ox + ch, oy).
                        oy = oy - ch

                        'linee valvol
                        po = New List(Of D2DPoint)
                        ' A single open polyline runs from the origin to the centre and then out
                        ' to the right end.
                        po.Add(New D2DPoint(ox, oy + ch, dp))
                        po.Add(New D2DPoint(ox, oy, dp))
                        po.Add(New D2DPoint(ox + ch, oy, dp))

                        p2d = New D2DPolyLine(po, dp)
                        p2d.Sensibile = False
                        p2d.Closed = False
                        oggetton.BaseShapes.Add(p2d)
                        DisegnaPallino(oggetton, ox + ch, oy, dpn, scala)
                        DisegnaPallino(oggetton, ox, oy + ch, dpn, scala)

                        ' The pivot is the caller's origin, the polyline's first point.
                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox, oy + ch, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If


                        Dim d3d As New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox, oy + ch, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False

                        d3d = New D2DLine(New D2DPoint(ox, oy, dp), New D2DPoint(ox + ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False

                        Porte.Clear()
                        Dim nk As New clPorta
                        ' Ports come straight from the polyline's first and third points. -((oxz /
                        ' scala) - X / scala) equals (X - oxz) / scala, and oyz / scala - Y /
                        ' scala equals -(Y - oyz) / scala, the same conversion as the other
                        ' branches. Port 0 is the origin and port 1 the right end.
                        nk.x = -((oxz / scala) - (p2d.Points(0).X / scala))
                        nk.y = (oyz / scala) - (p2d.Points(0).Y / scala)
                        Porte.Add(nk)
                        nk = New clPorta
                        nk.x = -(oxz / scala - (p2d.Points(2).X / scala))
                        nk.y = oyz / scala - (p2d.Points(2).Y / scala)
                        Porte.Add(nk)
                        nk = Nothing

                        xt = ox - w
                        yt = oy
                        angolo = 0

                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_4_ZONE
                        Dim h2, ddx, ddy As Single
                        Dim ch As Single
                        ' With scala = 100: h2 = 30, ch = 15, and ox moves left by 30. Around a
                        ' given origin of (0, 0), the body spans x -60..0 and y -15..15, and the
                        ' outlet runs from the right edge at 0 to ex = 15.
                        h2 = 0.3 * scala
                        ch = h2 / 2
                        ox = ox - h2 / 2 - ch

                        h = h2 / 2


                        po = New List(Of D2DPoint)
                        po.Add(New D2DPoint(ox - h2, oy - h, dp))
                        po.Add(New D2DPoint(ox + h2, oy - h, dp))
                        po.Add(New D2DPoint(ox + h2, oy + h, dp))
                        po.Add(New D2DPoint(ox - h2, oy + h, dp))

                        'primo poligono
                        Dim bne As New SolidBrush(My.Settings.ColorePompa)
                        ' The body is filled with the ColorePompa setting, and the outlet polyline
                        ' reuses the same dppn.
                        Dim dppn As New DesignPattern(p, p, p, bne, DesignPattern.GetDefaultBrushSel(), DesignPattern.GetDefaultBrushSel())

                        p2d = New D2DPolyLine(po, dppn)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)

                        'secondo poligono
                        po = New List(Of D2DPoint)
                        ' The second polyline has just two points, from the midpoint of the body's
                        ' right edge to (ex, ey). Its second point is the outlet end.
                        ddx = ox + h2 : ddy = oy
                        po.Add(New D2DPoint(ddx, ddy, dp))
                        Dim ex, ey As Single
                        ex = ox + h2 + ch : ey = oy
                        po.Add(New D2DPoint(ex, ey, dp))


                        p2d = New D2DPolyLine(po, dppn)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)

                        ' DisegnaPallino is called at the outlet end. That end is also the pivot,
                        ' 0.15·scala right of the given origin, unlike the other branches, which
                        ' pivot on the origin itself.
                        DisegnaPallino(oggetton, ex, ey, dpn, scala)
                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ex, ey, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        ' The shape is set to use an insertion point: point 1 of polyline 1 (the
                        ' outlet end), with PuntoInserimento holding a clone of that point taken
                        ' after rotation.
                        oggetton.UsaPuntoInserimento = True
                        oggetton.idPuntoInserimento = 1
                        oggetton.idPolilineaPuntoInserimento = 1
                        oggetton.PuntoInserimento = CType(p2d.Points(1).Clone, D2DPoint)

                        ' The port is taken from ex, ey directly rather than from the shapes. This
                        ' still matches the drawn outlet after rotation, because ex, ey is the
                        ' pivot and does not move.
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((ex - oxz) / scala)
                        nk.y = -((ey - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing


                        ' The text anchor is at (ox, oy + h2). At scala 100 that is 15 below the
                        ' body's bottom edge, since h2 - h = 15.
                        xt = ox
                        yt = oy + h2
                        angolo = 0

                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_4_VIE_ZONA1
                        ' With scala = 100: w = 10, h = 5, ch = 20. The centre is 30 right of the
                        ' origin, the body spans x 20..40, and its right side ends in a tip at x =
                        ' 45 on the pipe line.
                        w = 0.1 * scala
                        h = w / 2
                        Dim ch As Single
                        ch = 0.2 * scala

                        ox = ox + w + ch
                        'linea  valvol
                        po = New List(Of D2DPoint)
                        ' Five points, in order: the upper left corner, the top edge, a tip at (ox
                        ' + w + h, oy) pointing right, the bottom edge, and the lower left corner.
                        ' Closing the polyline forms the left side.
                        po.Add(New D2DPoint(ox - w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w + h, oy, dp))
                        po.Add(New D2DPoint(ox + w, oy + h, dp))
                        po.Add(New D2DPoint(ox - w, oy + h, dp))

                        p2d = New D2DPolyLine(po, dp)
                        p2d.Closed = True
                        p2d.Sensibile = False
                        oggetton.BaseShapes.Add(p2d)


                        ' The left stub, shape 1, is the only stub; its RightPoint is the given
                        ' origin and becomes the single port.
                        Dim d3d As New D2DLine(New D2DPoint(ox - w, oy, dp), New D2DPoint(ox - w - ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        DisegnaPallino(oggetton, ox - w - ch, oy, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox - w - ch, oy, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If

                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing


                        ' The text anchor is the centre of the body's bottom edge, with angolo
                        ' fixed at 0.
                        xt = ox
                        yt = oy + h

                        angolo = 0

                    Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_4_VIE_ZONA2
                        ' Sizes and placement are the same as VALVOLA_4_VIE_ZONA1, but the right
                        ' side is notched inwards instead of pointed.
                        w = 0.1 * scala
                        h = w / 2
                        Dim ch As Single
                        ch = 0.2 * scala

                        ox = ox + w + ch
                        'linea  valvol
                        po = New List(Of D2DPoint)
                        po.Add(New D2DPoint(ox - w, oy - h, dp))
                        po.Add(New D2DPoint(ox + w, oy - h, dp))
                        ' The middle point sits at ox + w - h, inside the right edge. At scala 100
                        ' that is x = 35, against a right edge at 40.
                        po.Add(New D2DPoint(ox + w - h, oy, dp))
                        po.Add(New D2DPoint(ox + w, oy + h, dp))
                        po.Add(New D2DPoint(ox - w, oy + h, dp))

                        p2d = New D2DPolyLine(po, dp)
                        p2d.Sensibile = False
                        p2d.Closed = True
                        oggetton.BaseShapes.Add(p2d)


                        ' The left stub, shape 1, ends at the given origin and gives the single
                        ' port.
                        Dim d3d As New D2DLine(New D2DPoint(ox - w, oy, dp), New D2DPoint(ox - w - ch, oy, dp), dp)
                        d3d.LeftPoint.Visible = False : d3d.RightPoint.Visible = False
                        oggetton.BaseShapes.Add(d3d)

                        DisegnaPallino(oggetton, ox - w - ch, oy, dpn, scala)

                        If p_Rotazione <> 0 Then
                            For Each Ii As D2DShapeBase In oggetton.BaseShapes()
                                Dim Rotate As New RotationFromPoint(p_Rotazione, ox - w - ch, oy, nmDesigner2DStatus.MULTISELECT, 0)
                                Ii.ApplyTransformation(Rotate)
                            Next
                        End If


                        ' There is one port, read from shape 1 after rotation; since it is the
                        ' pivot, it stays on the caller's origin.
                        Porte.Clear()
                        Dim nk As New clPorta
                        nk.x = ((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala)
                        nk.y = -((CType(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala)
                        Porte.Add(nk)
                        nk = Nothing


                        ' The text anchor is the centre of the body's bottom edge, computed from
                        ' unrotated values.
                        xt = ox
                        yt = oy + h

                        angolo = 0

                End Select

            End Sub


        End Class
    End Namespace

End Namespace
