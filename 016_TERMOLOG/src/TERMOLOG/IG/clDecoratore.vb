' Builds the drawing for a collettore from the Archivi model, together with its label text.
' disegnaCollettore maps model coordinates to screen coordinates using the origin oxz/oyz and
' scala, with y flipped. It then assembles polylines and arrow lines according to Stile, rotates
' them, and writes the port end points back into istanzaDisegno.Porte in model units. The label is
' built as a separate Shape, filled in by CambiaTesto and Disegna_Testo and handed back through
' the ByRef testo; DisegnaIN adds the small end markers. Every method runs under On Error Resume
' Next, so a failing statement is skipped rather than raised.
Imports Bralerex.XCAD2D.D2D.Entities
Imports System.Drawing.Drawing2D

Namespace TERMOLOG.IG
''' <summary>
''' Holds only Shared members and no fields, so every input arrives through parameters and the model
''' objects passed in.
''' </summary>
Public Class clDecoratore
    ''' <summary>
    ''' Screen point = (oxz + x*scala, oyz - y*scala). For example, model point (2,1) with oxz 100,
    ''' oyz 500 and scala 50 lands at (200,450). Besides returning the symbol, it rewrites
    ''' collettore.istanzaDisegno.Porte, copies style onto istanzaDisegnoTesto and replaces testo
    ''' with the label shape.
    ''' </summary>
    Public Shared Function disegnaCollettore(oxz As Single, oyz As Single, scala As Single, collettore As Archivi.clCollettore, guidLivello As String,
                                             ScegliColore As Color, ScegliColoreTesto As Color, conta As Integer, passivo As Boolean, ByRef testo As Shape, esecutivoPannelli As Boolean) As Shape
        On Error Resume Next
        ' Returning here leaves Porte and the text instance untouched. It also keeps the later
        ' division by scala, used when converting ports back to model units, from ever running
        ' with zero.
        If scala = 0 Then Return Nothing
        Dim cx As Single
        Dim cy As Single
        ' Only the first point of Punti anchors the symbol; with no points cx and cy stay 0, the
        ' screen origin.
        If collettore IsNot Nothing AndAlso collettore.istanzaDisegno IsNot Nothing AndAlso collettore.istanzaDisegno.Punti.Count > 0 Then
            cy = oyz - collettore.istanzaDisegno.Punti.Item(0).Y * scala
            cx = oxz + collettore.istanzaDisegno.Punti.Item(0).X * scala
        End If
        Dim oggetton As New Shape
        ' The trailing guidLivello|GUID|conta also appears in the "B|..." id given to the label at
        ' the end, which pairs the two shapes.
        oggetton.Id = String.Format("C|{0}|{1}|{2}", guidLivello, collettore.GUID, conta)
        Dim coloreLinea As Color = ScegliColore
        Dim testoX, testoY As Single
        Dim pnLinea As New Pen(coloreLinea, collettore.istanzaDisegno.SpessoreLinea)
        Dim pnSel As New Pen(DesignPattern.GetSelColor, collettore.istanzaDisegno.SpessoreLinea)
        Dim bianco As New SolidBrush(Color.White)
        ' pnPPall gives white-filled points; pnPPallT, built next, fills with the line colour for
        ' the markers; pntPallTrasparente uses a transparent fill so the body rectangle shows as
        ' an outline.
        Dim pnPPall As New DesignPattern(pnLinea, pnSel, pnLinea, bianco, DesignPattern.GetDefaultBrushSel, DesignPattern.GetDefaultBrushSel)
        Dim bkT As New SolidBrush(coloreLinea)
        Dim pnT As New Pen(coloreLinea, 1)
        pnT.LineJoin = LineJoin.Round
        Dim pnPPallT As New DesignPattern(pnT, pnT, pnT, bkT, bkT, bkT)
        Dim tr = New System.Drawing.SolidBrush(Color.Transparent)
        Dim pntPallTrasparente As New DesignPattern(pnLinea, pnLinea, pnLinea, tr, DesignPattern.GetDefaultBrushSel, DesignPattern.GetDefaultBrushSel)
        Dim RPDX, RPDY As Single
        Dim pnPPP As List(Of D2DPoint)
        Dim rectangletto As D2DPolyLine
        Dim line As D2DLine
        Dim porta As Archivi.clPorta
        Dim PenDash As New Pen(coloreLinea, collettore.istanzaDisegno.SpessoreLinea)
        ' The arrow sits at each port line's RightPoint, which is the end later read back as the
        ' port position.
        PenDash.EndCap = LineCap.ArrowAnchor

        Dim pnPPallFreccia As New DesignPattern(PenDash, PenDash, PenDash, bianco, bianco, bianco)

        Dim NPorte = collettore.NPorte
        ' Hiding ports draws a single port, while the tooltip and the [nporte] placeholder still
        ' report collettore.NPorte.
        If Not collettore.MostraPorte Then NPorte = 1
        If collettore.istanzaDisegno.Punti IsNot Nothing AndAlso collettore.istanzaDisegno.Punti.Count > 0 Then
            'se ho un punto 
            testoY = oyz - collettore.istanzaDisegno.Punti.Item(0).Y * scala
            testoX = oxz + collettore.istanzaDisegno.Punti.Item(0).X * scala
        End If
        Select Case collettore.Stile
            Case Archivi.clCollettore.E_STILE.stile_orizzontale
                ' Half-width RPDX, half-height RPDY = 6*RPDX and stub length y2. With scala 100
                ' these are 5, 30 and 10, and cy moves up 40 so the stub under the body ends
                ' exactly on the anchor.
                RPDX = 0.05 * scala
                RPDY = 6 * RPDX
                Dim y2 As Single = 0.1 * scala
                cy = cy - (RPDY + y2)
                pnPPP = New List(Of D2DPoint)
                pnPPP.Add(New D2DPoint(cx - RPDX, cy - RPDY, pnPPall))
                pnPPP.Add(New D2DPoint(cx + RPDX, cy - RPDY, pnPPall))
                pnPPP.Add(New D2DPoint(cx + RPDX, cy + RPDY, pnPPall))
                pnPPP.Add(New D2DPoint(cx - RPDX, cy + RPDY, pnPPall))
                rectangletto = New D2DPolyLine(pnPPP, pntPallTrasparente)
                rectangletto.Sensibile = False
                rectangletto.Closed = True
                ' Adding the rectangle first and the stub second makes BaseShapes(1) the stub; the
                ' rotation pivot and the main port both read that index.
                oggetton.BaseShapes.Add(rectangletto)
                line = New D2DLine(New D2DPoint(cx, cy + RPDY, pnPPall), New D2DPoint(cx, cy + RPDY + y2, pnPPall), pnPPall)
                line.LeftPoint.Visible = False
                line.RightPoint.Visible = False
                oggetton.BaseShapes.Add(line)
                ' Ports split the full height 2*RPDY into NPorte+1 equal gaps. With NPorte 3 and
                ' RPDY 30 the step is 15, giving ports at cy-15, cy and cy+15.
                Dim rpRpdXIniziale = (2 * RPDY) / (NPorte + 1)
                Dim rybRpdYIniziale = (2 * RPDY) / (NPorte + 1)
                For a = 1 To NPorte
                    ' With PorteAlterne, ports past CInt(NPorte/2) point left. CInt rounds halves
                    ' to even, so NPorte 5 gives 2 (ports 3-5 left) and NPorte 3 gives 2 (port 3
                    ' left).
                    If a > CInt(NPorte / 2) And collettore.PorteAlterne Then 'disegna sinistra
                        line = New D2DLine(New D2DPoint(cx - RPDX, cy - RPDY + rpRpdXIniziale + (a - 1) * rybRpdYIniziale, pnPPall), New D2DPoint(cx - RPDX - y2, cy - RPDY + rpRpdXIniziale + (a - 1) * rybRpdYIniziale, pnPPall), pnPPallFreccia)
                    Else
                        line = New D2DLine(New D2DPoint(cx + RPDX, cy - RPDY + rpRpdXIniziale + (a - 1) * rybRpdYIniziale, pnPPall), New D2DPoint(cx + RPDX + y2, cy - RPDY + rpRpdXIniziale + (a - 1) * rybRpdYIniziale, pnPPall), pnPPallFreccia)
                    End If

                    line.Id = "pp"
                    line.LeftPoint.Visible = False
                    line.RightPoint.Visible = False
                    oggetton.BaseShapes.Add(line)
                    ' A marker is drawn at the arrow tip of each port.
                    DisegnaIN(oggetton, line.RightPoint.X, line.RightPoint.Y, pnPPallT, scala)
                Next
                ' This final marker sits on the stub's lower end, which is the anchor point.
                DisegnaIN(oggetton, cx, cy + RPDY + y2, pnPPallT, scala)
            Case Archivi.clCollettore.E_STILE.stile_verticale
                Dim rx, ry, y2 As Single
                ' Sizes here are in model units before scaling, and body height grows by ry per
                ' port. With scala 100 and NPorte 4 the values are RPDX 1.75, RPDY 20, ry 10, rx
                ' 3.5 and miniX 5.
                rx = 0.07
                ry = 0.1
                RPDX = rx / 4
                RPDY = ry * NPorte / 2
                ' With y2 at zero, the stub and port lines are one unit long; their RightPoint
                ' still gives the positions stored in Porte.
                y2 = 0
                RPDX = RPDX * scala
                RPDY = RPDY * scala
                ry = ry * scala
                rx = rx * scala / 2
                Dim miniX As Single = ry / 2
                Dim miniY As Single = ry / 2
                ' Shifting up by RPDY puts the bottom of the first body on the anchor.
                cy = cy - RPDY - y2
                ' Two bodies are drawn. After each pass cx moves left by rx and cy up by miniY, so
                ' the second body sits diagonally behind the first (3.5 left and 5 up in the
                ' example above).
                For b = 1 To 2
                    pnPPP = New List(Of D2DPoint)
                    pnPPP.Add(New D2DPoint(cx - RPDX, cy - RPDY, pnPPall))
                    pnPPP.Add(New D2DPoint(cx + RPDX, cy - RPDY, pnPPall))
                    pnPPP.Add(New D2DPoint(cx + RPDX, cy + RPDY, pnPPall))
                    pnPPP.Add(New D2DPoint(cx - RPDX, cy + RPDY, pnPPall))
                    rectangletto = New D2DPolyLine(pnPPP, pntPallTrasparente)
                    rectangletto.Sensibile = False
                    rectangletto.Closed = True
                    oggetton.BaseShapes.Add(rectangletto)
                    line = New D2DLine(New D2DPoint(cx, cy + RPDY + 1, pnPPall), New D2DPoint(cx, cy + RPDY + y2, pnPPall), pnPPall)
                    line.LeftPoint.Visible = False
                    line.RightPoint.Visible = False
                    oggetton.BaseShapes.Add(line)
                    ' Skipping the second body's ports also leaves them out of Porte, so the port
                    ' count depends on esecutivoPannelli.
                    If Not esecutivoPannelli And b = 2 Then
                        'il secondo collettore ha le porte solo negli esecutivi pannelli
                    Else
                        For a = 1 To NPorte
                            ' Port a is centred in its ry-tall slot: with RPDY 20 and ry 10 the
                            ' offsets from cy are -15, -5, 5 and 15.
                            line = New D2DLine(New D2DPoint(cx, cy - RPDY + miniX + (a - 1) * ry + 1, pnPPall), New D2DPoint(cx + y2, cy - RPDY + miniX + (a - 1) * ry, pnPPall), pnPPallFreccia)
                            line.Id = "pp"
                            line.LeftPoint.Visible = False
                            line.RightPoint.Visible = False
                            oggetton.BaseShapes.Add(line)
                            DisegnaIN(oggetton, line.RightPoint.X, line.RightPoint.Y, pnPPallT, scala)
                        Next
                        ' Only the first body gets the anchor marker.
                        If b = 1 Then DisegnaIN(oggetton, cx, cy + RPDY + y2, pnPPallT, scala)
                    End If
                    cx = cx - rx
                    cy = cy - miniY
                Next
        End Select
        'ruoto
        If collettore.istanzaDisegno.Rotazione <> 0 Then
            ' Every shape turns about the stub's lower end. cx and cy are overwritten with that
            ' pivot, and the label position below reuses it.
            For Each forma In oggetton.BaseShapes
                Dim pnP As D2DLine = oggetton.BaseShapes(1)
                cx = pnP.RightPoint.X
                cy = pnP.RightPoint.Y
                Dim rotation = New RotationFromPoint(collettore.istanzaDisegno.Rotazione, cx, cy, Common.nmDesigner2DStatus.RotationByPoint, 0)
                forma.ApplyTransformation(rotation)
            Next
        End If
        ' Porte is rebuilt on every draw by inverting the screen mapping. For example, (200,450)
        ' with oxz 100, oyz 500 and scala 50 becomes (2,1).
        collettore.istanzaDisegno.Porte = New List(Of Archivi.clPorta)
        'recupero le ris fine porte
        For Each forma In oggetton.BaseShapes
            ' Only the "pp" port arrows are collected, in the order they were added, so the second
            ' vertical body's ports follow the first body's.
            If forma.Id = "pp" Then
                porta = New Archivi.clPorta
                porta.x = (DirectCast(forma, D2DLine).RightPoint.X - oxz) / scala
                porta.y = -(DirectCast(forma, D2DLine).RightPoint.Y - oyz) / scala
                collettore.istanzaDisegno.Porte.Add(porta)
                porta = Nothing
            End If
        Next
        'porta principale
        porta = New Archivi.clPorta
        ' The stub end becomes the main port and is inserted at index 0, so port arrows start at
        ' index 1.
        porta.x = (DirectCast(oggetton.BaseShapes(1), D2DLine).RightPoint.X - oxz) / scala
        porta.y = -(DirectCast(oggetton.BaseShapes(1), D2DLine).RightPoint.Y - oyz) / scala
        collettore.istanzaDisegno.Porte.Insert(0, porta)
        porta = Nothing
        'secondo testo
        Dim lastcx As Single
        Dim lastcy As Single
        Dim angolo As Single



        ' The label anchor takes whatever cx and cy hold now: the rotation pivot when Rotazione is
        ' non-zero, otherwise the position left by the style branch.
        lastcx = cx - RPDX
        lastcy = cy
        angolo = 0

        ' The label instance inherits layer, colours, rotation and type from the symbol, so it
        ' always follows the symbol's settings.
        collettore.istanzaDisegnoTesto.Spessore = collettore.istanzaDisegno.Spessore
        collettore.istanzaDisegnoTesto.LayerName = collettore.istanzaDisegno.LayerName
        collettore.istanzaDisegnoTesto.Rotazione = collettore.istanzaDisegno.Rotazione
        collettore.istanzaDisegnoTesto.SpessoreLinea = collettore.istanzaDisegno.SpessoreLinea
        collettore.istanzaDisegnoTesto.ColoreFill = collettore.istanzaDisegno.ColoreFill
        collettore.istanzaDisegnoTesto.Colore = collettore.istanzaDisegno.Colore
        collettore.istanzaDisegnoTesto.ColoreTesto = collettore.istanzaDisegno.ColoreTesto
        collettore.istanzaDisegnoTesto.TipoOggetto = collettore.istanzaDisegno.TipoOggetto
        ' The offsets are added on screen, so a positive Commento_SpostaY moves the label down,
        ' opposite to how model y maps.
        lastcx += (collettore.istanzaDisegno.Commento_SpostaX * scala)
        lastcy += (collettore.istanzaDisegno.Commento_SpostaY * scala)
        ' The unshifted anchor is kept as the near end of the leader line drawn in Disegna_Testo.
        Dim oldCX = testoX
        Dim oldCy = testoY
        'sposto anche il testo del commento
        testoX += collettore.istanzaDisegno.Commento_SpostaX * scala
        testoY += collettore.istanzaDisegno.Commento_SpostaY * scala
        Dim TestoT = ""
        ' Passing real values with no locale leaves any [T] or [locale] placeholders in the text.
        TestoT = CambiaTesto(collettore.istanzaDisegno.Commento, collettore, Nothing, False)
        collettore.istanzaDisegnoTesto.Id = String.Format("B|{0}|{1}|{2}", guidLivello, collettore.GUID, conta)
        ' Disegna_Testo places the text and the leader's far end at lastcx/lastcy, takes
        ' oldCX/oldCy as the leader's near end, and receives angolo 0, so its "move everything"
        ' rotation does not run from here.
        Disegna_Testo(testo, ScegliColoreTesto, collettore.istanzaDisegno.AllineaH, collettore.istanzaDisegno.AllineaV, collettore.istanzaDisegnoTesto.Id, collettore.istanzaDisegno.Ghost, collettore.istanzaDisegno.Rotazione, collettore.istanzaDisegno.Porte, testoX, testoY, lastcx, lastcy, angolo, scala, oldCX, oldCy, TestoT, collettore.istanzaDisegno.Font _
            , collettore.istanzaDisegno.LineaCommento, collettore.istanzaDisegno.ColoreLineaCommento, collettore.istanzaDisegno.SpessoreLineaCommento, collettore.istanzaDisegno.TipoLineaCommento _
            , collettore.istanzaDisegno.RuotaCommento)

        oggetton.Selected = collettore.Selezionato
        oggetton.mViewIconDelete = True
        oggetton.mViewiconProperty = False
        oggetton.Passive = passivo
        ' The tooltip always shows the full NPorte, with the singular word chosen only when NPorte
        ' is 1 or less.
        oggetton.ToolTipText = collettore.codice & String.Format(" - Ø = {0} ({1} {2})", collettore.DiametroCommerciale, collettore.NPorte.ToString, (IIf(collettore.NPorte > 1, "porte", "porta")))
        Return oggetton
    End Function


    ''' <summary>
    ''' Replaces bracketed placeholders with values from oggetto, first the common calculation ones,
    ''' then the ones for its TipoOggetto, and prefixes the code. For example, "[nporte] / [fi]" on
    ''' a collettore with codice C1, NPorte 6 and DiametroCommerciale 1 gives "C1: 6 / 1".
    ''' </summary>
    Private Shared Function CambiaTesto(Originale As String, oggetto As Archivi.clClasseBase, locale As Archivi.clLocaleImpianti, pDemo As Boolean) As String
        On Error Resume Next
        If pDemo Then
            Originale = Replace(Originale, "[g]", "demo l/h")
            Originale = Replace(Originale, "[h]", "demo mmH2O")
            Originale = Replace(Originale, "[l]", "demo m")
        Else
            ' The format applies the current culture; for example, 1234.56 becomes "1,234.6" where
            ' comma groups thousands.
            Originale = Replace(Originale, "[g]", Format(oggetto.istanzaCalcolo.Portata, "#,##0.0") & " l/h")
            ' For a generatore, [h] and [l] are left here so the generatore case can fill them
            ' with Altezza and Larghezza; in demo mode they are already replaced above.
            If oggetto.TipoOggetto <> Archivi.clClasseBase.E_TIPO_OGGETTO.generatore Then
                Originale = Replace(Originale, "[h]", Format(oggetto.istanzaCalcolo.PerditaTot, "#,##0.0") & " mmH2O")
                Originale = Replace(Originale, "[l]", Format(oggetto.istanzaCalcolo.LunghezzaDiCalcolo, "#,##0.00") & " m")
            End If
        End If
        Select Case oggetto.TipoOggetto
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.adduzione
                ' Numeric properties become text by implicit conversion under the current culture.
                Originale = Replace(Originale, "[fi]", CType(oggetto, Archivi.clAdduzione).De)
                Originale = Replace(Originale, "[passo]", CType(oggetto, Archivi.clAdduzione).Passo)
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clAdduzione).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clAdduzione).Modello)
                Originale = Replace(Originale, "[materiale]", CType(oggetto, Archivi.clAdduzione).Materiale)
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.collega
                Originale = Replace(Originale, "[descrizione]", CType(oggetto, Archivi.clCollega).IDCollega_Proviene)
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.collettore
                Originale = Replace(Originale, "[nporte]", CType(oggetto, Archivi.clCollettore).NPorte)
                Originale = Replace(Originale, "[fi]", CType(oggetto, Archivi.clCollettore).DiametroCommerciale)
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clCollettore).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clCollettore).Descrizione)
                Originale = Replace(Originale, "[materiale]", CType(oggetto, Archivi.clCollettore).Materiale)
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.curva
                Originale = Replace(Originale, "[fi]", CType(oggetto, Archivi.clCurva).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clCurva).Marca)
                Originale = Replace(Originale, "[materiale]", CType(oggetto, Archivi.clCurva).Modello)
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.generatore
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clGeneratore).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clGeneratore).Modello)
                Originale = Replace(Originale, "[potenza]", CType(oggetto, Archivi.clGeneratore).Pot)
                Originale = Replace(Originale, "[h]", CType(oggetto, Archivi.clGeneratore).Altezza)
                Originale = Replace(Originale, "[l]", CType(oggetto, Archivi.clGeneratore).Larghezza)
                Originale = Replace(Originale, "[p]", CType(oggetto, Archivi.clGeneratore).Profondita)


            Case Archivi.clClasseBase.E_TIPO_OGGETTO.pannello
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clPannello).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clPannello).Modello)
                Originale = Replace(Originale, "[a-utile]", CType(oggetto, Archivi.clPannello).AreaUtileLocale)
                Originale = Replace(Originale, "[a-infittimento]", CType(oggetto, Archivi.clPannello).AreaInf)
                Originale = Replace(Originale, "[fi]", CType(oggetto, Archivi.clPannello).De)
                Originale = Replace(Originale, "[materiale]", CType(oggetto, Archivi.clPannello).Materiale)
                If pDemo Then
                    Originale = Replace(Originale, "[passo]", "demo")
                Else
                    ' "[passo]" with its closing bracket cannot match inside
                    ' "[passo-infittimento]", so the order of these two replacements does not
                    ' matter.
                    Originale = Replace(Originale, "[passo]", CType(oggetto, Archivi.clPannello).PassoDiCalcolo)
                End If
                Originale = Replace(Originale, "[passo-infittimento]", CType(oggetto, Archivi.clPannello).PassoInf)
                Originale = Replace(Originale, "[pavimento]", CType(oggetto, Archivi.clPannello).Pavimento)
                Originale = Replace(Originale, "[w]", CType(oggetto, Archivi.clPannello).Watt)
                Originale = Replace(Originale, "[potenza]", CType(oggetto, Archivi.clPannello).Watt)
                If pDemo Then
                    Originale = Replace(Originale, "[resa]", "demo")
                    Originale = Replace(Originale, "[t-pavimento]", "demo")
                Else
                    Originale = Replace(Originale, "[resa]", CType(oggetto, Archivi.clPannello).Q)
                    Originale = Replace(Originale, "[t-pavimento]", CType(oggetto, Archivi.clPannello).Tp)
                End If
                Originale = Replace(Originale, "[t-max]", CType(oggetto, Archivi.clPannello).TMax)
                Originale = Replace(Originale, "[perc]", CType(oggetto, Archivi.clPannello).Percentuale)
                If locale IsNot Nothing Then
                    ' Replace compares case-sensitively by default, so "[T]" never touches
                    ' "[t-max]" or "[t-pavimento]".
                    Originale = Replace(Originale, "[T]", locale.TempInterna)
                    Originale = Replace(Originale, "[locale]", locale.NomeLocale)
                End If
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.proviene
                Originale = Replace(Originale, "[descrizione]", CType(oggetto, Archivi.clProviene).IDCollega_Proviene)
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.radiatore
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clRadiatore).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clRadiatore).Modello)
                If pDemo Then
                    Originale = Replace(Originale, "[elementi]", "demo")
                Else
                    Originale = Replace(Originale, "[elementi]", CType(oggetto, Archivi.clRadiatore).numElementi)
                End If
                Originale = Replace(Originale, "[perc]", CType(oggetto, Archivi.clRadiatore).Percentuale)
                Originale = Replace(Originale, "[w]", CType(oggetto, Archivi.clRadiatore).Watt)
                Originale = Replace(Originale, "[potenza]", CType(oggetto, Archivi.clRadiatore).Watt)
                Originale = Replace(Originale, "[a]", CType(oggetto, Archivi.clRadiatore).a)
                Originale = Replace(Originale, "[b]", CType(oggetto, Archivi.clRadiatore).b)
                Originale = Replace(Originale, "[c]", CType(oggetto, Archivi.clRadiatore).c)
                If locale IsNot Nothing Then
                    Originale = Replace(Originale, "[T]", locale.TempInterna)
                    Originale = Replace(Originale, "[locale]", locale.NomeLocale)
                End If
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.ventilconvettore
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clVentilconvettore).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clVentilconvettore).Modello)
                If pDemo Then
                    Originale = Replace(Originale, "[elementi]", "demo")
                Else
                    Originale = Replace(Originale, "[elementi]", CType(oggetto, Archivi.clVentilconvettore).numElementi)
                End If
                Originale = Replace(Originale, "[perc]", CType(oggetto, Archivi.clVentilconvettore).Percentuale)
                Originale = Replace(Originale, "[w]", CType(oggetto, Archivi.clVentilconvettore).Watt)
                Originale = Replace(Originale, "[potenza]", CType(oggetto, Archivi.clVentilconvettore).Watt)
                Originale = Replace(Originale, "[a]", CType(oggetto, Archivi.clVentilconvettore).a)
                Originale = Replace(Originale, "[b]", CType(oggetto, Archivi.clVentilconvettore).b)
                Originale = Replace(Originale, "[c]", CType(oggetto, Archivi.clVentilconvettore).c)
                If locale IsNot Nothing Then
                    Originale = Replace(Originale, "[T]", locale.TempInterna)
                    Originale = Replace(Originale, "[locale]", locale.NomeLocale)
                End If
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.rubinetto
                Originale = Replace(Originale, "[fi]", CType(oggetto, Archivi.clRubinetto).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clRubinetto).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clRubinetto).Modello)
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.T
                Originale = Replace(Originale, "[fi]", CType(oggetto, Archivi.clT).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clT).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clT).Modello)
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.tubo
                Originale = Replace(Originale, "[fi]", CType(oggetto, Archivi.clTubo).FiExt.ToString("N0"))
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.valvola
                Originale = Replace(Originale, "[fi]", CType(oggetto, Archivi.clValvola).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clValvola).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clValvola).Modello)
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.ValvoleDetentori
                Originale = Replace(Originale, "[filettatura]", CType(oggetto, Archivi.clValvoleDetentori).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, Archivi.clValvoleDetentori).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, Archivi.clValvoleDetentori).Modello)
            ' Types outside this list return an empty string with no code prefix.
            Case Else
                Return ""
        End Select
        ' A template that ends up empty still yields the bare code.
        If Originale <> "" Then
            Originale = oggetto.codice & ": " & Originale
        Else
            Originale = oggetto.codice
        End If
        Return Originale
    End Function

    ''' <summary>
    ''' Adds a square of side 2*dim1 centred on (ox,oy) plus a point there, but only when Scala is
    ''' at least 40, since r = Scala*0.05 must reach 2.
    ''' </summary>
    Public Shared Sub DisegnaIN(oggetton As Shape, ox As Single, oy As Single,
            pnPPall As DesignPattern, Scala As Single)
        On Error Resume Next
        Dim r As Single = (Scala * 0.05)
        If r < 2 Then Return
        Dim pr As Single = 4
        If r < 3.5 Then pr = 2

        Dim dim1 As Single
        ' The square side grows with scale but never drops below 2: Scala 100 gives 0.4, raised to
        ' 1, so a 2x2 square; Scala 500 gives a 4x4 square.
        dim1 = (0.004 * Scala)
        If dim1 < 1 Then dim1 = 1
        Dim c As New D2DRectangle(ox - dim1, oy - dim1, dim1 * 2, dim1 * 2, pnPPall)

        oggetton.BaseShapes.Add(c)
        oggetton.BaseShapes.Add(New D2DPoint(ox, oy, pnPPall))
    End Sub


    ''' <summary>
    ''' Replaces oggetton with a new Shape holding an optional leader line and the text. Ghost draws
    ''' the text in grey; the leader keeps its own colour.
    ''' </summary>
    Public Shared Sub Disegna_Testo(ByRef oggetton As Shape, ScegliColore As Color, AllineaH As StringAlignment, AllineaV As StringAlignment, id As String, Ghost As Boolean, p_Rotazione As Single, ByRef Porte As List(Of Archivi.clPorta),
                                    ox As Single, oy As Single, xt As Single, yt As Single, angolo As Single, scala As Single, oxz As Single, oyz As Single,
                                    Testo As String, fontC As Font, linea As Boolean, colorelinea As Color, spessorelinea As Single, tipolinea As Drawing2D.DashStyle, ruota As Boolean)
        On Error Resume Next
        oggetton = New Shape
        oggetton.Id = id

        Dim coloreBase As Color = ScegliColore
        If Ghost Then coloreBase = Color.Gray
        If linea Then
            Dim PenDash As New Pen(colorelinea, spessorelinea)
            PenDash.DashStyle = tipolinea

            Dim brush As New System.Drawing.SolidBrush(colorelinea)
            Dim pnlinea As New DesignPattern(PenDash, PenDash, PenDash, brush, brush, brush)
            Dim dx As Single
            Dim dy As Single
            Dim d As Single

            ' The leader runs from the text anchor (xt,yt) to (oxz,oyz), with both ends pulled
            ' inward by 0.05*scala. For example, (0,0) to (30,40) at scala 100 has d 50 and offset
            ' (3,4), giving a line from (3,4) to (27,36).
            dx = oxz - xt
            dy = oyz - yt
            d = Math.Sqrt(dx ^ 2 + dy ^ 2)
            ' Coincident ends give a zero offset instead of dividing by zero.
            If d > 0 Then
                dx = dx / d
                dy = dy / d
                dx = dx * (0.05 * scala)
                dy = dy * (0.05 * scala)
            Else
                dx = 0
                dy = 0
            End If
            Dim ppX = New D2DPoint(xt + dx, yt + dy, pnlinea)
            Dim ppY = New D2DPoint(oxz - dx, oyz - dy, pnlinea)
            ' The "nr" id keeps these parts out of the angolo rotation at the end.
            ppX.Id = "nr"
            ppY.Id = "nr"
            Dim oL = New D2DLine(ppX, ppY, pnlinea)
            oL.Id = "nr"
            oggetton.BaseShapes.Add(oL)
        End If

        ' The leader has already used the original scala; the fallback of 1 only keeps the font
        ' size from becoming zero.
        If scala = 0 Then scala = 1
        Dim pn As New Pen(coloreBase, 1)
        Dim bk As New SolidBrush(coloreBase)
        Dim normalPattern As New DesignPattern(pn, pn, pn, bk, bk, Brushes.Black)

        ' Font size scales by scala/40: size 10 at scala 80 becomes 20.
        Dim f1 As New Font(fontC.FontFamily, fontC.Size * scala / 40, fontC.Style, fontC.Unit)
        Dim SF1 As New StringFormat()
        Dim pp As New D2DPoint(xt, yt, normalPattern)
        pp.Id = "nr"
        SF1.Alignment = AllineaH
        SF1.LineAlignment = AllineaV
        ' SF1 aligns the text relative to the anchor point pp according to AllineaH and AllineaV.
        Dim DDD = New D2DText(Testo, f1, pp, SF1, normalPattern)
        DDD.Bordo = True

        DDD.Id = id


        oggetton.BaseShapes.Add(DDD)

        'ruoto
        If ruota Then
            Dim rotation = New RotationFromPoint(p_Rotazione, xt, yt, Common.nmDesigner2DStatus.RotationByPoint, 0)
            DDD.ApplyTransformation(rotation)
        End If



        'sposto tutto 
        If angolo <> 0 Then
            ' Everything except "nr" parts turns about the anchor. The text keeps its own id
            ' rather than "nr", so it turns here too, after any ruota rotation.
            For Each forma In oggetton.BaseShapes
                If forma.Id <> "nr" Then
                    Dim rotation = New RotationFromPoint(angolo, xt, yt, Common.nmDesigner2DStatus.RotationByPoint, 0)
                    forma.ApplyTransformation(rotation)
                End If
            Next
        End If

    End Sub


End Class
End Namespace
