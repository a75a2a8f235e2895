' Computes automatic vertical projections for one structure on a building level by scanning that
' level's 2D point cloud on both sides of the structure's outward direction, and finds the tallest
' obstruction that a ray from a point crosses. CalcolaAggettiVerticali_Sinistri fills
' segmentiNuvola(livellomuro) with the level's polygon segments, sorted by starting X, the first
' time that level is used. It then uses those segments to drop cloud points whose line of sight to
' the structure is blocked. On each side it keeps the visible point at the smallest angle, and
' re-checks the two best points when they are the two ends of one segment. It then replaces the
' structure's automatic left and right Aggetto entries with values built from that point's
' distance and angle. GetHLOstruzione reads only level 0 and its obstruction list, and hands back
' its result through the ByRef H and L.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.Edificio
  Partial Public Class Edificio
    Implements ICloneable, System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Each Return in this function gives False, so callers get the outcome only as the Aggetto
    ''' entries it leaves in stru.Proprietà.GliAggetti. Those entries exist only when a side's best
    ''' point was found and its angle is under 89 degrees.
    ''' </summary>
    Public Function CalcolaAggettiVerticali_Sinistri(ByVal stru As TERMOLOG.Archivi.ElementiGrafici.Struttura, ByVal nomelogger As String, ByVal livellomuro As Integer) As Boolean
      ' A failing statement, such as an out-of-range level index or a Nothing list, is skipped and
      ' execution goes on with the next one. Later steps can therefore run on default or stale
      ' values instead of the call stopping.
      On Error Resume Next
      Dim mio_aggetto As TERMOLOG.Archivi.ElementiGrafici.Aggetto
      Dim xp, yp As Single
      Dim puntoMedio As WW.Math.Point3D
      Dim pEstI_1 As WW.Math.Point2D
      Dim i As Integer
      Dim appho1 As Single = 0
      Dim appho2 As Single
      Dim puntoEstCandida1, puntoEstCandida2 As WW.Math.Point2D
      Dim SegmentiOstacoli As List(Of WW.Math.Geometry.Segment2D)
      If stru Is Nothing OrElse Not stru.AccettaAggetto Then
        Return False
      End If
      ' Only structures with a non-empty GUIDLocale and a Verso equal to "esterno" in any letter
      ' case get past this point. All others return False before any existing Aggetto is touched.
      If stru.GUIDLocale <> "" AndAlso stru.Verso.ToLower = "esterno" Then
        If stru.Verso = "" Then Return False
      Else
        Return False
      End If
      mio_aggetto = New TERMOLOG.Archivi.ElementiGrafici.Aggetto
      puntoMedio = Me.GetPuntoMedioStruttura(stru, appho1, livellomuro, Nothing)
      ' pEstI_1 is the origin for every later vector and sight line. E_FINESTRA and E_PORTA
      ' structures replace it with PuntoMedio just below.
      pEstI_1 = New WW.Math.Point2D(stru.PuntoEsterno.X, stru.PuntoEsterno.Y)

      If stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Or
         stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
        pEstI_1 = New WW.Math.Point2D(stru.PuntoMedio.X, stru.PuntoMedio.Y)
      End If

      Dim segm As WW.Math.Geometry.Segment2D = stru.SegmentoUscente(1000, Nothing)
      Dim xdir, ydir, hip As Single
      Dim angolodel As Single
      Dim angpN As WW.Math.Vector2D
      Dim angNext As Single
      Dim angPrev As Single
      Dim rapp As Boolean
      Dim rapp2 As Boolean

      angNext = 90
      angPrev = -90

      SegmentiOstacoli = New List(Of WW.Math.Geometry.Segment2D)()

      ' The outward segment is reduced to a unit direction. For example, a segment from (0,0) to
      ' (0,1000) gives angpN (0,1).
      xdir = CSng(segm.End.X - segm.Start.X)
      ydir = CSng(segm.End.Y - segm.Start.Y)

      hip = CSng(Math.Sqrt(xdir ^ 2 + ydir ^ 2))
      xdir = xdir / hip
      ydir = ydir / hip

      angpN = New WW.Math.Vector2D(xdir, ydir)

      ' The cache is built only while this level's slot is Nothing, so every later call for the
      ' same level reuses the segments gathered here.
      If segmentiNuvola(livellomuro) Is Nothing Then
        Dim lssx As New List(Of WW.Math.Geometry.Segment2D)
        segmentiNuvola(livellomuro) = New List(Of WW.Math.Geometry.Segment2D)
        For i = 0 To Livelli(livellomuro).ListaPoligoni.Count - 1
          WW.Math.Geometry.Polygon2D.GetSegments(Livelli(livellomuro).ListaPoligoni(i), lssx)
        Next
        For ijk = 0 To lssx.Count - 1
          ' Each segment is turned so that Start.X <= End.X before insertion.
          If lssx(ijk).Start.X > lssx(ijk).End.X Then lssx(ijk) = New WW.Math.Geometry.Segment2D(lssx(ijk).End, lssx(ijk).Start)
          Dim startxNI As Single = CSng(Math.Min(lssx(ijk).Start.X, lssx(ijk).End.X))
          Dim iniserted As Boolean = False
          ' This is an insertion sort by starting X. Because the test is a strict <, a segment
          ' with the same X goes after the ones already in the list. For example, starts 5, 2, 5
          ' end up ordered 2, 5, 5, with the first 5 ahead of the second.
          For igs = 0 To segmentiNuvola(livellomuro).Count - 1
            Dim segmentoCn As WW.Math.Geometry.Segment2D = segmentiNuvola(livellomuro)(igs)
            Dim startxFN As Single = CSng(Math.Min(segmentoCn.Start.X, segmentoCn.End.X))
            If startxNI < startxFN Then
              segmentiNuvola(livellomuro).Insert(igs, lssx(ijk))
              iniserted = True
              Exit For
            End If
          Next
          If iniserted = False Then
            segmentiNuvola(livellomuro).Add(lssx(ijk))
          End If
        Next
      End If


      If True Then

        Dim punti_FACS2D As List(Of WW.Math.Point2D)

        punti_FACS2D = New List(Of WW.Math.Point2D)


        Dim SinisA_PSG As New List(Of Single)
        Dim SinisA_DSG As New List(Of Single)

        Dim SinisA_PSGp1 As New List(Of Single)
        Dim SinisA_PSGp2 As New List(Of WW.Math.Point2D)

        Dim SinisA_DsGp1 As New List(Of Single)
        Dim SinisA_DSGp2 As New List(Of WW.Math.Point2D)


        Dim nuvola2d As List(Of WW.Math.Point2D)

        ' E_FINESTRA and E_PORTA structures, as judged by IsFinestra and IsPorta, scan
        ' NuvolaPerSerramenti. Everything else scans Nuvola.
        If stru.IsFinestra(False) OrElse stru.IsPorta() Then
          nuvola2d = Livelli(livellomuro).NuvolaPerSerramenti
        Else
          nuvola2d = Livelli(livellomuro).Nuvola
        End If

        For ijkll = 0 To nuvola2d.Count - 1
          xp = CSng(nuvola2d(ijkll).X - pEstI_1.X)
          yp = CSng(nuvola2d(ijkll).Y - pEstI_1.Y)
          ' Only points strictly in front of the origin, with a positive dot product against the
          ' outward direction, are considered. Points level with the structure or behind it are
          ' skipped.
          If angpN.X * xp + angpN.Y * yp > 0 Then
            Dim vettore As New WW.Math.Vector2D(xp, yp)

            Dim Area_struttura_test As New WW.Math.Geometry.Segment2D(nuvola2d(ijkll).X, nuvola2d(ijkll).Y, pEstI_1.X, pEstI_1.Y)

            Dim delta As WW.Math.Vector2D = Area_struttura_test.GetDelta()
            delta = delta.GetUnit()
            delta = delta * 0.01
            ' The sight line is trimmed by 0.01 at both ends so that segments meeting exactly at
            ' the point or at the origin do not count as crossings. For example, a point at (0,10)
            ' with origin (0,0) is tested from (0,9.99) to (0,0.01).
            Area_struttura_test = New WW.Math.Geometry.Segment2D(nuvola2d(ijkll).X + delta.X, nuvola2d(ijkll).Y + delta.Y, pEstI_1.X - delta.X, pEstI_1.Y - delta.Y)

            Dim intersecaS As Boolean = False

            If (stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA OrElse
                stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA) Then
              ' For E_FINESTRA and E_PORTA a point is dropped only at the second crossing segment,
              ' so one crossing is tolerated. Other structures drop the point at the first
              ' crossing.
              Dim cases As Integer = 0
              ' la mia finestra interseca piu di una struttura escludo
              For numstruhh = 0 To segmentiNuvola(livellomuro).Count - 1
                If WW.Math.Geometry.Segment2D.Intersects(Area_struttura_test, segmentiNuvola(livellomuro)(numstruhh)) Then
                  If cases = 1 Then
                    intersecaS = True
                    Exit For
                  Else
                    cases += 1
                  End If
                End If
              Next
            Else

              For numstruhh = 0 To segmentiNuvola(livellomuro).Count - 1
                If WW.Math.Geometry.Segment2D.Intersects(Area_struttura_test, segmentiNuvola(livellomuro)(numstruhh)) Then
                  intersecaS = True
                  Exit For
                End If
              Next

            End If

            If intersecaS Then Continue For


            ' Every point that survives the sight test is recorded here. The chain walk further
            ' down only advances to segment ends found in this list.
            punti_FACS2D.Add(nuvola2d(ijkll))


            ' The signed angle in degrees to the outward direction picks the side. Positive angles
            ' feed the angNext side and negative angles feed the angPrev side.
            angolodel = CSng(WW.Math.Vector2D.GetAngle(angpN, vettore) * 180 / Math.PI)

            ' angNext holds the smallest positive angle seen so far. When a new point beats it,
            ' the previous best, if any, moves into the SinisA_DsGp1/DSG/DSGp2 lists; otherwise
            ' the new point goes into those lists itself. For example, angles 60, 30, 45 leave 30
            ' as best and {60, 45} as candidates.
            If angolodel > 0 AndAlso angolodel < 90 Then
              If angNext > angolodel Then
                If rapp Then
                  SinisA_DsGp1.Add(angNext)
                  SinisA_DSG.Add(appho1)
                  SinisA_DSGp2.Add(puntoEstCandida1)
                End If

                rapp = True
                angNext = System.Math.Abs(CSng(angolodel))
                appho1 = CSng(vettore.GetLength)
                puntoEstCandida1 = nuvola2d(ijkll)
              Else
                SinisA_DsGp1.Add(CSng(angolodel))
                SinisA_DSG.Add(CSng(vettore.GetLength))
                SinisA_DSGp2.Add(nuvola2d(ijkll))
              End If
            End If


            ' This mirrors the positive side: angPrev keeps the negative angle closest to zero,
            ' and the points it passes over go into the SinisA_PSG lists.
            If angolodel < 0 AndAlso Math.Abs(angolodel) < 90 Then
              If angPrev < angolodel Then
                If rapp2 Then
                  SinisA_PSG.Add(angPrev)
                  SinisA_PSGp1.Add(appho2)
                  SinisA_PSGp2.Add(puntoEstCandida2)
                End If
                rapp2 = True
                angPrev = angolodel
                appho2 = CSng(vettore.GetLength)
                puntoEstCandida2 = nuvola2d(ijkll)
              Else
                SinisA_PSG.Add(angolodel)
                SinisA_PSGp1.Add(CSng(vettore.GetLength))
                SinisA_PSGp2.Add(nuvola2d(ijkll))
              End If
            End If

          End If
        Next

        ' Both sides become magnitudes here. For example, angPrev -30 becomes 30, and a side that
        ' found no point stays at 90.
        angNext = Math.Abs(angNext)
        angPrev = Math.Abs(angPrev)

        Dim AREA_ISP As Boolean = False
        Dim AREA_ISP2 As Boolean = False
        Dim puntoIAP1 As WW.Math.Point2D
        Dim puntoIAP2 As WW.Math.Point2D
        ' This check runs only when both sides found a best point. It looks for a cloud segment
        ' with one end on the positive-side best point, within 0.01 per coordinate, and takes its
        ' other end as punto_Isp.
        If rapp2 AndAlso rapp Then
          puntoIAP2 = New WW.Math.Point2D(puntoEstCandida1.X, puntoEstCandida1.Y)
          'cerco il segmento in cui il punto verso l'interno appartiene ad una struttura
          For ii_U = 0 To segmentiNuvola(livellomuro).Count - 1
            Dim Ae_S As Boolean = False
            Dim punto_Isp As WW.Math.Point2D
            If CSng(Math.Abs(segmentiNuvola(livellomuro)(ii_U).Start.X - puntoIAP2.X)) < 0.01F Then
              If CSng(Math.Abs(segmentiNuvola(livellomuro)(ii_U).Start.Y - puntoIAP2.Y)) < 0.01F Then
                Ae_S = True
                punto_Isp = segmentiNuvola(livellomuro)(ii_U).[End]
              End If
            End If
            If Not Ae_S Then
              If CSng(Math.Abs(segmentiNuvola(livellomuro)(ii_U).[End].X - puntoIAP2.X)) < 0.01F Then
                If CSng(Math.Abs(segmentiNuvola(livellomuro)(ii_U).[End].Y - puntoIAP2.Y)) < 0.01F Then
                  Ae_S = True
                  punto_Isp = segmentiNuvola(livellomuro)(ii_U).Start
                End If
              End If
            End If
            If Ae_S Then
              ' This branch runs when both best points are the two ends of one segment. Each side
              ' is then checked again, and its flag decides whether that side produces an Aggetto.
              If CSng(Math.Abs(punto_Isp.X - puntoEstCandida2.X)) < 0.01F AndAlso CSng(Math.Abs(punto_Isp.Y - puntoEstCandida2.Y)) < 0.01F Then
                ' When no other candidate exists, the point is nudged 0.01 at right angles to its
                ' direction and the sight line is tested again. The side is kept only if that
                ' nudged line is blocked.
                If (SinisA_DSG.Count = 0) Then

                  xp = CSng(puntoEstCandida1.X - pEstI_1.X)
                  yp = CSng(puntoEstCandida1.Y - pEstI_1.Y)

                  Dim vettore_p As New WW.Math.Vector2D(xp, yp)

                  Dim unit_X As Single = vettore_p.X / vettore_p.GetLength
                  Dim unit_Y As Single = vettore_p.Y / vettore_p.GetLength

                  unit_X = unit_X * 0.01F
                  unit_Y = unit_Y * 0.01F

                  ' levert_n is the 0.01-scaled direction turned by -90 degrees. Here it is
                  ' subtracted, while the negative side adds it. For example, a vector (10,0)
                  ' becomes (10,0.01) here and (10,-0.01) on the other side.
                  Dim levert_n As WW.Math.Vector2D = New WW.Math.Vector2D(unit_Y, -unit_X)

                  vettore_p.X -= levert_n.X
                  vettore_p.Y -= levert_n.Y

                  puntoEstCandida1.X = pEstI_1.X + vettore_p.X
                  puntoEstCandida1.Y = pEstI_1.Y + vettore_p.Y

                  Dim Area_struttura As New WW.Math.Geometry.Segment2D(puntoEstCandida1.X, puntoEstCandida1.Y, pEstI_1.X, pEstI_1.Y)

                  Dim delta As WW.Math.Vector2D = Area_struttura.GetDelta()
                  delta = delta.GetUnit()
                  delta = delta * 0.01
                  Area_struttura = New WW.Math.Geometry.Segment2D(puntoEstCandida1.X + delta.X, puntoEstCandida1.Y + delta.Y, pEstI_1.X - delta.X, pEstI_1.Y - delta.Y)

                  Dim intersecaS As Boolean = False

                  For numstruhh = 0 To segmentiNuvola(livellomuro).Count - 1
                    If WW.Math.Geometry.Segment2D.Intersects(Area_struttura, segmentiNuvola(livellomuro)(numstruhh)) Then
                      intersecaS = True
                      Exit For
                    End If
                  Next

                  If intersecaS Then AREA_ISP = True

                Else

                  ' Otherwise the side switches to the candidate with the smallest angle whose
                  ' point differs from the current best. It is dropped only if the midpoint
                  ' between the old and new point lies within 0.01 of a cloud segment. angNext,
                  ' appho1 and puntoEstCandida1 are replaced even when the side is later dropped.
                  angNext = 90


                  puntoIAP1 = New WW.Math.Point2D(puntoEstCandida1.X, puntoEstCandida1.Y)

                  For lllj = 0 To SinisA_DsGp1.Count - 1
                    If angNext > Math.Abs(SinisA_DsGp1(lllj)) Then
                      If (Math.Abs(puntoIAP1.X - SinisA_DSGp2(lllj).X) > 0.01F OrElse Math.Abs(puntoIAP1.Y - SinisA_DSGp2(lllj).Y) > 0.01F) Then
                        angNext = Math.Abs(SinisA_DsGp1(lllj))
                        appho1 = SinisA_DSG(lllj)
                        puntoEstCandida1 = SinisA_DSGp2(lllj)
                      End If
                    End If
                  Next
                  AREA_ISP = True
                  'punto medio segmento 
                  Dim cercapmd As New WW.Math.Point2D((puntoEstCandida1.X + puntoIAP1.X) / 2, (puntoEstCandida1.Y + puntoIAP1.Y) / 2)
                  For num_linj = 0 To segmentiNuvola(livellomuro).Count - 1
                    If Math.Abs(segmentiNuvola(livellomuro)(num_linj).GetDistance(cercapmd)) < 0.01F Then
                      AREA_ISP = False
                      Exit For
                    End If
                  Next

                End If

                ' This mirrors the checks above for the angPrev side, using the SinisA_PSG lists
                ' and the opposite perpendicular nudge.
                If (SinisA_PSG.Count = 0) Then

                  xp = CSng(puntoEstCandida2.X - pEstI_1.X)
                  yp = CSng(puntoEstCandida2.Y - pEstI_1.Y)

                  Dim vettore_p As New WW.Math.Vector2D(xp, yp)

                  Dim unit_X As Single = vettore_p.X / vettore_p.GetLength
                  Dim unit_Y As Single = vettore_p.Y / vettore_p.GetLength

                  unit_X = unit_X * 0.01F
                  unit_Y = unit_Y * 0.01F

                  Dim levert_n As WW.Math.Vector2D = New WW.Math.Vector2D(unit_Y, -unit_X)

                  vettore_p.X += levert_n.X
                  vettore_p.Y += levert_n.Y

                  puntoEstCandida2.X = pEstI_1.X + vettore_p.X
                  puntoEstCandida2.Y = pEstI_1.Y + vettore_p.Y

                  Dim Area_struttura As New WW.Math.Geometry.Segment2D(puntoEstCandida2.X, puntoEstCandida2.Y, pEstI_1.X, pEstI_1.Y)

                  Dim delta As WW.Math.Vector2D = Area_struttura.GetDelta()
                  delta = delta.GetUnit()
                  delta = delta * 0.01
                  Area_struttura = New WW.Math.Geometry.Segment2D(puntoEstCandida2.X + delta.X, puntoEstCandida2.Y + delta.Y, pEstI_1.X - delta.X, pEstI_1.Y - delta.Y)

                  Dim intersecaS As Boolean = False

                  For numstruhh = 0 To segmentiNuvola(livellomuro).Count - 1
                    If WW.Math.Geometry.Segment2D.Intersects(Area_struttura, segmentiNuvola(livellomuro)(numstruhh)) Then
                      intersecaS = True
                      Exit For
                    End If
                  Next

                  If intersecaS Then AREA_ISP2 = True

                Else

                  angPrev = 90


                  puntoIAP1 = New WW.Math.Point2D(puntoEstCandida2.X, puntoEstCandida2.Y)


                  For lllj = 0 To SinisA_PSG.Count - 1
                    If angPrev > Math.Abs(SinisA_PSG(lllj)) Then
                      If (Math.Abs(puntoIAP1.X - SinisA_PSGp2(lllj).X) > 0.01F OrElse Math.Abs(puntoIAP1.Y - SinisA_PSGp2(lllj).Y) > 0.01F) Then
                        angPrev = Math.Abs(SinisA_PSG(lllj))
                        appho2 = SinisA_PSGp1(lllj)
                        puntoEstCandida2 = SinisA_PSGp2(lllj)
                      End If
                    End If
                  Next
                  AREA_ISP2 = True
                  'punto medio segmento 
                  Dim cercapmd As New WW.Math.Point2D((puntoEstCandida2.X + puntoIAP1.X) / 2, (puntoEstCandida2.Y + puntoIAP1.Y) / 2)
                  For num_linj = 0 To segmentiNuvola(livellomuro).Count - 1
                    If Math.Abs(segmentiNuvola(livellomuro)(num_linj).GetDistance(cercapmd)) < 0.01F Then
                      AREA_ISP2 = False
                      Exit For
                    End If
                  Next

                End If

                ' If both sides fail, the function returns before the RemoveAll below, so any
                ' automatic entries already stored on the structure are kept.
                If AREA_ISP = False AndAlso AREA_ISP2 = False Then
                  Return False
                End If
                ' Each side's flag is overwritten with its check result, so a side that fails
                ' produces no Aggetto in the blocks below.
                rapp = AREA_ISP
                rapp2 = AREA_ISP2
              End If


              '' ciclo punti 
              ''TROVA PUNTO TH 
              If True Then

                ' When the far end of the matched segment is a visible point, puntoIAP2 moves to
                ' it. Later segments in the sorted list are then matched against that new end,
                ' which walks along connected segments in list order.
                For puks = 0 To punti_FACS2D.Count - 1
                  If CSng(Math.Abs(punti_FACS2D(puks).X - punto_Isp.X)) < 0.01F Then
                    If CSng(Math.Abs(punti_FACS2D(puks).Y - punto_Isp.Y)) < 0.01F Then
                      puntoIAP2 = New WW.Math.Point2D(punto_Isp.X, punto_Isp.Y)
                      Exit For
                    End If
                  End If
                Next
              End If
            End If

          Next

        End If

      End If


      Dim tabella_aggetti = stru.Proprietà.GliAggetti

      ' Only automatic left and right vertical entries are removed before the new ones are added.
      ' Manual entries and other tipo_Apporto values stay.
      tabella_aggetti.RemoveAll(Function(ele As TERMOLOG.Archivi.ElementiGrafici.Aggetto) ele.Automatico AndAlso (ele.tipo_Apporto = TERMOLOG.Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO OrElse ele.tipo_Apporto = TERMOLOG.Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO))

      ' A side that found no point keeps angle 90 and fails the < 89 test, as does any best point
      ' at 89 degrees or more.
      If rapp And Math.Abs(angNext) < 89 Then

        If stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Or
           stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
          ' b_3 is the structure's width: Lunghezza for E_FINESTRA and E_PORTA, otherwise the
          ' distance between the first two graphic points. For example, points (0,0) and (3,4)
          ' give 5.
          mio_aggetto.b_3 = stru.Lunghezza
        Else
          Dim a1 As Single = CSng(stru.Grafica.Punti(1).X - stru.Grafica.Punti(0).X)
          Dim b1 As Single = CSng(stru.Grafica.Punti(1).Y - stru.Grafica.Punti(0).Y)
          Dim h1 As Single = CSng(Math.Sqrt(a1 ^ 2 + b1 ^ 2))
          mio_aggetto.b_3 = h1
        End If

        If stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Or
           stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
          mio_aggetto.tipo_Apporto = TERMOLOG.Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
          mio_aggetto.descrizione = My.Resources.Resources.Aggetto_verticale_sinistro
          ' d_3 is the best point's distance along the outward direction, and c_3 is its sideways
          ' distance minus half the width. For example, appho1 10 at 30 degrees gives d_3 about
          ' 8.66, and with b_3 4 gives c_3 5 - 2 = 3.
          mio_aggetto.d_3 = appho1 * Math.Cos(System.Math.Abs(Math.PI * angNext / 180))
          mio_aggetto.c_3 = appho1 * Math.Sin(System.Math.Abs(Math.PI * angNext / 180)) - mio_aggetto.b_3 / 2
        Else
          mio_aggetto.tipo_Apporto = TERMOLOG.Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
          mio_aggetto.descrizione = My.Resources.Resources.Aggetto_verticale_sinistro
          mio_aggetto.d_3 = appho1 * Math.Cos(System.Math.Abs(Math.PI * angNext / 180))
          mio_aggetto.c_3 = appho1 * Math.Sin(System.Math.Abs(Math.PI * angNext / 180)) - mio_aggetto.b_3 / 2
          ' Only non-E_FINESTRA, non-E_PORTA structures clamp c_3. For example, b_3 12 with the
          ' values above gives -1, which is stored as 0.
          If mio_aggetto.c_3 < 0.01 Then
            mio_aggetto.c_3 = 0
          End If
        End If


        mio_aggetto.GUID = System.Guid.NewGuid.ToString
        mio_aggetto.Automatico = True
        ' Both entries store the same pair of best points and the same origin.
        mio_aggetto.puntoF1 = New PointF(puntoEstCandida1.X, puntoEstCandida1.Y)
        mio_aggetto.puntoF2 = New PointF(puntoEstCandida2.X, puntoEstCandida2.Y)
        mio_aggetto.puntoE = New PointF(pEstI_1.X, pEstI_1.Y)

        stru.Proprietà.GliAggetti.Add(mio_aggetto)
      End If

      If rapp2 And Math.Abs(angPrev) < 89 Then
        ' A fresh instance is needed only when the left entry already holds mio_aggetto. Otherwise
        ' the unused object created at the start is reused.
        If rapp Then
          mio_aggetto = New TERMOLOG.Archivi.ElementiGrafici.Aggetto
        End If

        If stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Or
           stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
          mio_aggetto.b_3 = stru.Lunghezza
        Else
          Dim a1 As Single = CSng(stru.Grafica.Punti(1).X - stru.Grafica.Punti(0).X)
          Dim b1 As Single = CSng(stru.Grafica.Punti(1).Y - stru.Grafica.Punti(0).Y)
          Dim h1 As Single = CSng(Math.Sqrt(a1 ^ 2 + b1 ^ 2))
          mio_aggetto.b_3 = h1
        End If

        If stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Or
           stru.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
          mio_aggetto.tipo_Apporto = TERMOLOG.Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
          mio_aggetto.descrizione = My.Resources.Resources.Aggetto_verticale_destro
          ' The right entry uses appho2 and the magnitude of angPrev, with the same cosine and
          ' sine split as the left entry.
          mio_aggetto.d_3 = appho2 * Math.Cos(System.Math.Abs(Math.PI * angPrev / 180))
          mio_aggetto.c_3 = appho2 * Math.Sin(System.Math.Abs(Math.PI * angPrev / 180)) - mio_aggetto.b_3 / 2
        Else
          mio_aggetto.tipo_Apporto = TERMOLOG.Archivi.ElementiGrafici.Aggetto.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
          mio_aggetto.descrizione = My.Resources.Resources.Aggetto_verticale_destro
          mio_aggetto.d_3 = appho2 * Math.Cos(System.Math.Abs(Math.PI * angPrev / 180))
          mio_aggetto.c_3 = appho2 * Math.Sin(System.Math.Abs(Math.PI * angPrev / 180)) - mio_aggetto.b_3 / 2
          If mio_aggetto.c_3 < 0.01 Then
            mio_aggetto.c_3 = 0
          End If
        End If


        mio_aggetto.GUID = System.Guid.NewGuid.ToString
        mio_aggetto.Automatico = True
        mio_aggetto.puntoF1 = New PointF(puntoEstCandida1.X, puntoEstCandida1.Y)
        mio_aggetto.puntoF2 = New PointF(puntoEstCandida2.X, puntoEstCandida2.Y)
        mio_aggetto.puntoE = New PointF(pEstI_1.X, pEstI_1.Y)

        stru.Proprietà.GliAggetti.Add(mio_aggetto)
      End If

      Return False
    End Function

    ''' <summary>
    ''' H and L are reset to 0 first, so a call that returns early or crosses no obstruction leaves
    ''' both at 0.
    ''' </summary>
    Public Function GetHLOstruzione(ByVal xbari As Double, ByVal ybari As Double, ByVal zbari As Double, ByVal vx As Double, ByVal vy As Double, ByVal alfa As Double, ByVal Beta As Double, ByVal rotazione As Double, ByRef H As Double, ByRef L As Double) As Boolean
      On Error Resume Next
      Dim i As Integer
      Dim stru As TERMOLOG.Archivi.ElementiGrafici.Struttura
      Dim dist As Single
      Dim char1, char2 As Double
      Dim seez As WW.Math.Geometry.Segment2D
      Dim X As Double
      Dim y As Double
      H = 0
      L = 0
      ' The ray is 1000 units long along alfa - rotazione, with its Y component negated. For
      ' example, alfa - rotazione 0 gives (1000, 0).
      X = 1000 * Math.Cos(alfa - rotazione)
      y = -1000 * Math.Sin(alfa - rotazione)
      ' A ray pointing away from (vx, vy), with a negative dot product, returns False without
      ' testing any obstruction.
      If vx * X + vy * y < 0 Then
        Return False
      End If
      seez = New WW.Math.Geometry.Segment2D(xbari, ybari, xbari + X, ybari + y)
      ' Only level 0 is scanned. Each entry of ListaOSTRUZIONI is used as an index into Strutture.
      For Each i In Livelli(0).Strutture.ListaOSTRUZIONI
        stru = Livelli(0).Strutture(i)
        If stru.IntersecaPoligono(seez, dist, 0, Nothing, 0) Then
          ' char1 is the height the ray reaches at the crossing distance and char2 is the
          ' obstruction's height above zbari. alfa is the solar altitude that the callers pass
          ' (climate.Alfa). With tan(alfa) 0.577 and dist 10, char1 is 5.77. An
          ' Altezza of 12 with zbari 3 gives char2 9, so that obstruction counts.
          char1 = Math.Tan(alfa) * dist
          char2 = stru.Altezza - zbari
          If char1 < char2 Then
            ' H keeps the tallest absolute stru.Altezza found so far
            ' and L its distance.
            If H < stru.Altezza Then
              H = stru.Altezza
              L = dist
            End If
          End If
        End If
      Next
      ' True means only that the ray faced the (vx, vy) side. Whether an obstruction was found
      ' shows in H and L being non-zero.
      Return True
    End Function

  End Class

End Namespace
