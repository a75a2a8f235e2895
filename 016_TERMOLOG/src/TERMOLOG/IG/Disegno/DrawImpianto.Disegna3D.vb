' Builds the 3D scene of one level of a heating installation from the objects already placed on
' the 2D drawing. disegna3D walks Impianto.collOggetti in order. It skips objects whose layer is
' hidden in the 2D designer or whose level differs from livellocorrente. For each remaining object
' it creates Eyeshot bars, conical bars or box meshes at height hlivello, turned about the
' object's insertion point by its 2D rotation. Every entity carries its source object in
' EntityData and copies its selected and locked state, so picking in 3D leads back to the plant
' object. The method reads class-level dictionaries that must already hold entries keyed by the
' object's index in collOggetti or by its Link, and the EsecutivoPannelli flag decides how panels
' and supply lines are shown.
Imports System.Windows.Forms.VisualStyles
Imports devDept.Data
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi.DES
Imports TERMOLOG.STRUMENTI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports devDept.Geometry
Imports TERMOLOG.Archivi.clReport
Imports TERMOLOG.Archivi.CLS.ManagerImpianti
Imports WW.Cad.IO
Imports System.Threading.Thread
Imports TERMOLOG.Archivi.DES.ImpiantoDES
Imports TERMOLOG.IG.Disegno.InterfacciaDisegno

Imports System.Drawing.Drawing2D
Imports WW.GeometryRendering
Imports Bralerex.XCAD2D.D2D.Designer

Namespace TERMOLOG.IG.Disegno

    Partial Public Class DrawImpianto

        ''' <summary>
        ''' Returns a new list with the entities for every visible object on the given level, in
        ''' collOggetti order. hlivello is the base elevation added to every Z coordinate, and D2DD
        ''' supplies the layer visibility used as a filter. Besides building the list, the COLLEGA
        ''' and PROVIENE cases write the level height and a pipe radius into class-level
        ''' dictionaries, so calling this method also changes shared state.
        ''' </summary>
        Public Function disegna3D(Impianto As clImpianto2, livellocorrente As String, canvas As Model, hlivello As Single, D2DD As Designer2D) As System.Collections.Generic.List(Of devDept.Eyeshot.Entities.Entity)
            ' With On Error Resume Next, a statement that raises an error is skipped and execution
            ' goes on with the next statement. One object with a missing dictionary entry or too
            ' few points therefore does not end the loop, and the values left in shared locals
            ' such as RaggioTubi or Rot come from the last statement that succeeded.
            On Error Resume Next

            Dim ClasseBaseDisegno As clClasseBaseDisegno
            ' RaggioTubi, Rot and ks are declared once and reused for every object, so each case
            ' sets them before drawing.
            Dim RaggioTubi As Single
            Dim Rot As Single
            Dim ks As Single

            Dim Piano3dMesh As Mesh
            Dim URad As Single
            ' Degrees-to-radians factor (π/180). Rotazione is stored in degrees, so 90 becomes
            ' about 1.5708 rad before it is passed to Rotate.
            Dim conversionUnit As Single = 0.017453292


            ' Accumulates every entity created in the loop and is returned as the result.
            Dim Lista3D As New List(Of Entity)
            Dim npezzi As Integer
            Dim xx As Single
            Dim yy As Single


            ' Fixed sizes in model units for the radiator elements. spRadMarginaleX plus spUrtpY
            ' (0.1 + 0.02) gives the 0.12 step between elements.
            Dim spRadMarginaleX As Single = 0.1
            Dim spPannelloRadiante As Single = 0.8
            Dim spUrtpX As Single = 0.1
            Dim spUrtpY As Single


            ' hUrtpm is both the default vertical riser height when an object has no calculation
            ' length and the Z offset and Y depth of each radiator element.
            Dim hUrtpm As Single = 0.1
            spUrtpY = 0.02
            ' spRadMarginaleZ is used as the Y extent of the fan-coil box, 1.2 units.
            Dim spRadMarginaleZ As Single = 1.2

            ' Fan-coil box footprint and its lift above the floor: the box is 0.5 wide in X, 0.5
            ' tall and starts 0.1 above hlivello.
            Dim FcuLarg As Single = 0.5
            Dim FcuAlt As Single = 0.5
            Dim hFlusso As Single = 0.1


            ' Sizes of the box drawn for the CALDAIA case: 0.6 by 0.3 in plan and 1.2 tall, set on
            ' top of a 1.0 riser (lcaldaia). The panel slab uses wcaldaia and hcaldaia doubled,
            ' giving 0.8 by 0.8.
            Dim Lpannello As Single = 0.6
            Dim wpannello As Single
            Dim hpannello As Single = 1.2
            wpannello = 0.3
            Dim lcaldaia As Single = 1.0
            Dim wcaldaia As Single = 0.4
            Dim hcaldaia As Single = 0.4

            ' wCollettore and lCollettore are reassigned for each collector according to its
            ' style. hCollettore keeps the 0.1 it receives here because it is never recomputed,
            ' and it is also the length of the connection stub in the pipe case.
            Dim wCollettore As Single = 0.1
            Dim lCollettore As Single = wCollettore * 6
            Dim hCollettore As Single = wCollettore
            ' X offset of the boiler riser from the insertion point.
            Dim lv As Single = 0.15

            ' Valve and bend sizes. A valve spans lcurva + 2·hcurva = 0.7 along X, and each bend
            ' leg has length wTee = 0.2.
            Dim lcurva As Single = 0.3
            Dim wcurva As Single = 0.15
            Dim hcurva As Single = 0.2

            ' hTee sets the tee size: the main run is 2·hTee = 0.4 long and the branch starts at
            ' its midpoint.
            Dim lTee As Single = 0.1
            Dim wTee As Single = 0.2
            Dim hTee As Single = 0.2

            ' Typed objects fetched from the per-index dictionaries for the object being
            ' processed.
            Dim dynamicBlock As clRadiatore
            Dim dynamicPannello As clPannello
            Dim dynamicVentilconvettore As clVentilconvettore
            Dim dynamicProviene As clProviene
            Dim dynamicCollega As clCollega
            Dim x, y As Single
            ' Flags set once the supply (trovata) or return (trovata2) end of a panel coil has
            ' been matched to a collector port, so that each end gets at most one riser.
            Dim trovata, trovata2 As Boolean

            Dim obj As clClasseBase

            ' cnt is the key into the dictionaries indexed by object position
            ' (pDizionarioCaloriferi, pDizionarioPannelli, pDizionarioCollega and the others), so
            ' those maps must be built against the same ordering of collOggetti.
            For cnt As Integer = 0 To Impianto.collOggetti.Count - 1
                obj = Impianto.collOggetti(cnt)
                With obj
                    ClasseBaseDisegno = .istanzaDisegno

                    ' Objects on layers hidden in the 2D designer are left out of the 3D view
                    ' entirely.
                    If D2DD.LayerCollection.LayerVisible(obj.istanzaDisegno.LayerName) = False Then
                        Continue For
                    End If

                    ' Only objects on the current level are drawn. The comparison ignores case
                    ' under the current culture, so "Piano1" and "PIANO1" match.
                    If Not String.Equals(ClasseBaseDisegno.Livello, livellocorrente, StringComparison.CurrentCultureIgnoreCase) Then
                        Continue For
                    End If

                    ' Object types without a Case branch add nothing to the result.
                    Select Case obj.TipoOggetto
                        Case clClasseBase.E_TIPO_OGGETTO.CALDAIA

                            ' The general pipe diameter is used, with 16/1000 = 0.016 as the
                            ' fallback when it is zero.
                            RaggioTubi = pDiamTuboGen
                            If RaggioTubi = 0 Then RaggioTubi = 16.0# / 1000.0#


                            ' Vertical bar at X + lv, running from hlivello to hlivello + 1.0. It
                            ' is not rotated because the box below turns about this bar's own
                            ' axis, which leaves the bar unchanged.
                            Dim Tubo = New devDept.Eyeshot.Entities.Bar(ClasseBaseDisegno.Punti(0).X + lv, ClasseBaseDisegno.Punti(0).Y, hlivello, ClasseBaseDisegno.Punti(0).X + lv, ClasseBaseDisegno.Punti(0).Y, hlivello + lcaldaia, RaggioTubi, 24)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Lista3D.Add(Tubo)
                            ' Properties are set through the last list element, so the pattern
                            ' works whether the entity added is the created object itself or a new
                            ' one returned by a conversion.
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi


                            ' The stored rotation is converted to radians. Rotating by its
                            ' negative turns the body clockwise about the vertical axis for a
                            ' positive Rotazione.
                            Rot = ClasseBaseDisegno.Rotazione * conversionUnit
                            Piano3dMesh = Mesh.CreateBox(Lpannello, wpannello, hpannello)
                            ' The box is centred in plan on the riser axis and its bottom sits at
                            ' the riser top. With the sizes above it spans X ± 0.3, Y ± 0.15 and Z
                            ' from hlivello + 1.0 to hlivello + 2.2.
                            Piano3dMesh.Translate(ClasseBaseDisegno.Punti(0).X + lv - Lpannello / 2, ClasseBaseDisegno.Punti(0).Y - wpannello / 2, hlivello + lcaldaia)
                            Piano3dMesh.Rotate(-Rot, New Vector3D(0, 0, 1), New Point3D(ClasseBaseDisegno.Punti(0).X + lv, ClasseBaseDisegno.Punti(0).Y, hlivello))
                            Piano3dMesh.Selected = obj.Selezionato
                            Piano3dMesh.Selectable = Not obj.Bloccato
                            Piano3dMesh.ColorMethod = colorMethodType.byLayer
                            Piano3dMesh.LineWeight = 0.1
                            Piano3dMesh.LineWeightMethod = colorMethodType.byLayer
                            ' ConvertToSolid returns a different entity, so EntityData and colour
                            ' are applied to the list's last element rather than to Piano3dMesh.
                            Lista3D.Add(Piano3dMesh.ConvertToSolid)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dCaldaia

                        Case clClasseBase.E_TIPO_OGGETTO.COLLETTORE

                            ' Inner diameter scaled by 1/1000. It is not used for the body below,
                            ' whose thickness comes from wCollettore.
                            RaggioTubi = CType(obj, clCollettore).DiametroInterno / 1000

                            Dim Tubo As Entities.Bar

                            ' Classic style gives a fixed body 0.6 long. Any other style makes the
                            ' body length grow with the port count.
                            If CType(obj, clCollettore).Stile = clCollettore.E_STILE.CLASSICO Then
                                wCollettore = 0.1
                                lCollettore = wCollettore * 6
                            Else

                                Dim DiamTit As Single = 0.07
                                Dim dPorte As Single = 0.1
                                wCollettore = DiamTit
                                ' Example: NPorte = 4 gives lCollettore = 0.4, so the bar below is
                                ' hCollettore + 0.4 = 0.5 long with radius 0.07.
                                lCollettore = dPorte * CType(obj, clCollettore).NPorte

                            End If

                            ' Horizontal 12-sided bar along +Y from the insertion point, at height
                            ' hlivello + hDaTerra.
                            Tubo = New devDept.Eyeshot.Entities.Bar(ClasseBaseDisegno.Punti(0).X, ClasseBaseDisegno.Punti(0).Y, hlivello + ClasseBaseDisegno.hDaTerra, ClasseBaseDisegno.Punti(0).X, ClasseBaseDisegno.Punti(0).Y + hCollettore + lCollettore, hlivello + ClasseBaseDisegno.hDaTerra, wCollettore, 12)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Rot = ClasseBaseDisegno.Rotazione * conversionUnit
                            ' The pivot Z differs from the bar height, but with a vertical axis
                            ' the rotation depends only on the pivot's X and Y.
                            Tubo.Rotate(-Rot, New Vector3D(0, 0, 1), New Point3D(ClasseBaseDisegno.Punti(0).X, ClasseBaseDisegno.Punti(0).Y, hlivello))
                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi

                        Case clClasseBase.E_TIPO_OGGETTO.VALVOLA_TERMOSTATICA_YLOR, clClasseBase.E_TIPO_OGGETTO.VALVOLA_MISCELATRICE

                            ' The valve's insertion point is kept in x and y for both cones and
                            ' for the pivot.
                            x = ClasseBaseDisegno.Punti(0).X
                            y = ClasseBaseDisegno.Punti(0).Y

                            ' RaggioTubi gets a 8/1000 fallback here, but the cones below use
                            ' fixed end radii of 0.1 and 0.
                            RaggioTubi = CType(obj, clValvola).Diametro / 1000
                            If RaggioTubi = 0 Then RaggioTubi = 8.0# / 1000.0#

                            ' First cone from x to x + 0.35, narrowing from radius 0.1 to a point.
                            ' The second cone mirrors it, so together they form a bow-tie symbol
                            ' 0.7 long.
                            Dim Tubo As Entities.Bar = New Entities.ConicalBar(x, y, hlivello, x + lcurva / 2 + hcurva, y, hlivello, 0.1, 0, 24)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            ' The negative sign is applied here and Rot is passed unchanged, which
                            ' gives the same clockwise turn as the other cases.
                            Rot = -ClasseBaseDisegno.Rotazione * conversionUnit
                            Tubo.Rotate(Rot, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))
                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi

                            ' Second cone from x + 0.35 to x + 0.7, widening from a point back to
                            ' radius 0.1.
                            Tubo = New Entities.ConicalBar(x + lcurva / 2 + hcurva, y, hlivello, x + lcurva + 2 * hcurva, y, hlivello, 0, 0.1, 24)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Rot = -ClasseBaseDisegno.Rotazione * conversionUnit
                            Tubo.Rotate(Rot, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))
                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi


                        Case clClasseBase.E_TIPO_OGGETTO.CORPO_CURVA

                            x = ClasseBaseDisegno.Punti(0).X
                            y = ClasseBaseDisegno.Punti(0).Y

                            ' Bend diameter scaled by 1/1000, with 0.008 as the fallback when it
                            ' is zero.
                            RaggioTubi = CType(obj, clCurva).Diametro / 1000
                            If RaggioTubi = 0 Then RaggioTubi = 8.0# / 1000.0#


                            ' First leg of the bend: 0.2 along +Y from the insertion point.
                            Dim Tubo = New Entities.Bar(x, y, hlivello, x, y + wTee, hlivello, RaggioTubi, 24)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Rot = ClasseBaseDisegno.Rotazione * conversionUnit
                            Tubo.Rotate(-Rot, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))
                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi

                            ' Second leg starts at the end of the first and runs 0.2 along +X,
                            ' giving an L shape before rotation.
                            Tubo = New Entities.Bar(x, y + wTee, hlivello, x + wTee, y + wTee, hlivello, RaggioTubi, 24)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Rot = ClasseBaseDisegno.Rotazione * conversionUnit
                            Tubo.Rotate(-Rot, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))

                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi

                        Case clClasseBase.E_TIPO_OGGETTO.GIUNTO

                            ' The joint reads its diameter through a clCollettore cast, with 0.008
                            ' as the fallback.
                            RaggioTubi = CType(obj, clCollettore).DiametroInterno / 1000
                            If RaggioTubi = 0 Then RaggioTubi = 8.0# / 1000.0#

                            x = ClasseBaseDisegno.Punti(0).X
                            y = ClasseBaseDisegno.Punti(0).Y

                            ' Main run of the tee: a 4-sided bar from y to y + 0.4, which gives it
                            ' a square cross-section.
                            Dim Tubo = New Entities.Bar(x, y, hlivello, x, y + 2 * hTee, hlivello, RaggioTubi, 4)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Rot = ClasseBaseDisegno.Rotazione * conversionUnit
                            Tubo.Rotate(-Rot, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))

                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi

                            ' Branch from the midpoint (y + 0.2) running 0.2 toward −X. It reuses
                            ' the Rot computed for the main run.
                            Tubo = New Entities.Bar(x, y + hTee, hlivello, x - hTee, y + hTee, hlivello, RaggioTubi, 4)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Tubo.Rotate(-Rot, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))
                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi

                        Case clClasseBase.E_TIPO_OGGETTO.TUBO, clClasseBase.E_TIPO_OGGETTO.ADDUZIONE

                            ' Pipes use their outer diameter and supply lines use De, both scaled
                            ' by 1/1000.
                            If obj.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.TUBO Then
                                RaggioTubi = CType(obj, clTubo).FiExt / 1000
                            Else
                                RaggioTubi = CType(obj, clAdduzione).De / 1000
                            End If

                            ' In panel-executive mode, supply lines are not drawn at all, neither
                            ' their segments nor their risers.
                            If EsecutivoPannelli Then
                                If obj.isAdduzione Then Exit Select
                            End If

                            Dim Tubo As Entities.Bar

                            ' A path of n points gives n − 1 flat bars at floor height hlivello.
                            ' With fewer than two points no segment is drawn.
                            For xxx As Integer = 0 To .istanzaDisegno.Punti.Count - 2
                                Tubo = New Entities.Bar(.istanzaDisegno.Punti(xxx).X, .istanzaDisegno.Punti(xxx).Y, hlivello, .istanzaDisegno.Punti(xxx + 1).X, .istanzaDisegno.Punti(xxx + 1).Y, hlivello, RaggioTubi, 24)

                                Tubo.Selected = obj.Selezionato
                                Tubo.Selectable = Not obj.Bloccato
                                Tubo.ColorMethod = colorMethodType.byLayer
                                Tubo.LineWeight = 0.1
                                Tubo.LineWeightMethod = colorMethodType.byLayer
                                Tubo.EntityData = obj
                                Tubo.Color = pColore3dTubi
                                Lista3D.Add(Tubo)
                            Next

                            ' When the pipe's Link names a collector, a connection from the pipe
                            ' end up to the collector height is added.
                            If pDizionarioCollettori.ContainsKey(obj.istanzaDisegno.Link) Then

                                Dim Collettore2 As clCollettore = pDizionarioCollettori(obj.istanzaDisegno.Link)
                                ' Distances in plan from the collector's insertion point to the
                                ' pipe's first and last points. They decide which end connects to
                                ' the collector.
                                Dim DistanzaPrimoPunto As Single = (Math.Sqrt((Collettore2.istanzaDisegno.Punti(0).X - .istanzaDisegno.Punti(0).X) ^ 2 + (Collettore2.istanzaDisegno.Punti(0).Y - .istanzaDisegno.Punti(0).Y) ^ 2))
                                Dim DistanzaUltimoPunto As Single = (Math.Sqrt((Collettore2.istanzaDisegno.Punti(0).X - .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 1).X) ^ 2 + (Collettore2.istanzaDisegno.Punti(0).Y - .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 1).Y) ^ 2))

                                Dim xtubo As Single
                                Dim ytubo As Single
                                Dim xtubo2 As Single
                                Dim ytubo2 As Single

                                ' The end closer to the collector is used, together with its
                                ' neighbouring point; on a tie the first point wins. This needs at
                                ' least two points in the path.
                                If DistanzaPrimoPunto > DistanzaUltimoPunto Then
                                    xtubo = .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 1).X
                                    ytubo = .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 1).Y
                                    xtubo2 = .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 2).X
                                    ytubo2 = .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 2).Y
                                Else
                                    xtubo = .istanzaDisegno.Punti(0).X
                                    ytubo = .istanzaDisegno.Punti(0).Y
                                    xtubo2 = .istanzaDisegno.Punti(1).X
                                    ytubo2 = .istanzaDisegno.Punti(1).Y
                                End If

                                ' Unit direction of the last segment, pointing out of the path at
                                ' the chosen end.
                                Dim vettore As New Vector2D(xtubo - xtubo2, ytubo - ytubo2)
                                vettore.Normalize()


                                If Collettore2.Stile = clCollettore.E_STILE.CLASSICO Then
                                    Rot = Collettore2.istanzaDisegno.Rotazione * conversionUnit
                                    ' For classic collectors the direction is replaced with one
                                    ' taken from the collector's rotation. At Rotazione 0 it is
                                    ' (−1, 0), so the stub runs 0.1 toward −X.
                                    vettore = New Vector2D(-Math.Cos(Rot), Math.Sin(Rot))

                                    ' Horizontal stub of length hCollettore (0.1) at the
                                    ' collector's height, starting at the pipe end.
                                    Tubo = New Entities.Bar(xtubo, ytubo, hlivello + Collettore2.istanzaDisegno.hDaTerra, xtubo + (vettore.X) * hCollettore, ytubo + (vettore.Y) * hCollettore, hlivello + Collettore2.istanzaDisegno.hDaTerra, RaggioTubi, 24)

                                    Tubo.Selected = obj.Selezionato
                                    Tubo.Selectable = Not obj.Bloccato
                                    Tubo.ColorMethod = colorMethodType.byLayer
                                    Tubo.LineWeight = 0.1
                                    Tubo.LineWeightMethod = colorMethodType.byLayer
                                    Tubo.EntityData = obj
                                    Tubo.Color = pColore3dTubi
                                    Lista3D.Add(Tubo)

                                End If

                                ' Vertical riser at the pipe end from the floor up to the
                                ' collector's hDaTerra, drawn for every collector style.
                                Tubo = New Entities.Bar(xtubo, ytubo, hlivello, xtubo, ytubo, hlivello + Collettore2.istanzaDisegno.hDaTerra, RaggioTubi, 24)
                                Tubo.Selected = obj.Selezionato
                                Tubo.Selectable = Not obj.Bloccato
                                Tubo.ColorMethod = colorMethodType.byLayer
                                Tubo.LineWeight = 0.1
                                Tubo.LineWeightMethod = colorMethodType.byLayer
                                Tubo.EntityData = obj
                                Tubo.Color = pColore3dTubi
                                Lista3D.Add(Tubo)


                            End If

                            ' Second collector map, keyed by this pipe's index rather than its
                            ' Link. It adds only the vertical riser, with no stub.
                            If pDizionarioCollettori2.ContainsKey(cnt) Then


                                Dim Collettore2 As clCollettore = pDizionarioCollettori2(cnt)

                                Dim DistanzaPrimoPunto As Single = (Math.Sqrt((Collettore2.istanzaDisegno.Punti(0).X - .istanzaDisegno.Punti(0).X) ^ 2 + (Collettore2.istanzaDisegno.Punti(0).Y - .istanzaDisegno.Punti(0).Y) ^ 2))
                                Dim DistanzaUltimoPunto As Single = (Math.Sqrt((Collettore2.istanzaDisegno.Punti(0).X - .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 1).X) ^ 2 + (Collettore2.istanzaDisegno.Punti(0).Y - .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 1).Y) ^ 2))

                                Dim xtubo As Single
                                Dim ytubo As Single
                                Dim xtubo2 As Single
                                Dim ytubo2 As Single

                                If DistanzaPrimoPunto > DistanzaUltimoPunto Then
                                    xtubo = .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 1).X
                                    ytubo = .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 1).Y
                                    xtubo2 = .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 2).X
                                    ytubo2 = .istanzaDisegno.Punti(.istanzaDisegno.Punti.Count - 2).Y
                                Else
                                    xtubo = .istanzaDisegno.Punti(0).X
                                    ytubo = .istanzaDisegno.Punti(0).Y
                                    xtubo2 = .istanzaDisegno.Punti(1).X
                                    ytubo2 = .istanzaDisegno.Punti(1).Y
                                End If

                                Tubo = New Entities.Bar(xtubo, ytubo, hlivello, xtubo, ytubo, hlivello + Collettore2.istanzaDisegno.hDaTerra, RaggioTubi, 24)
                                Tubo.Selected = obj.Selezionato
                                Tubo.Selectable = Not obj.Bloccato
                                Tubo.ColorMethod = colorMethodType.byLayer
                                Tubo.LineWeight = 0.1
                                Tubo.LineWeightMethod = colorMethodType.byLayer
                                Tubo.EntityData = obj
                                Tubo.Color = pColore3dTubi
                                Lista3D.Add(Tubo)

                            End If

                        Case clClasseBase.E_TIPO_OGGETTO.RADIATORE


                            ' Radiator data comes from the per-index dictionary. When the element
                            ' count is zero, 5 elements are drawn.
                            dynamicBlock = pDizionarioCaloriferi(cnt)
                            npezzi = dynamicBlock.numElementi
                            If npezzi = 0 Then npezzi = 5

                            ' The riser takes its radius from the linked pipe's outer diameter, or
                            ' 0.008 when no pipe is linked.
                            If pDizionarioTubi.ContainsKey(.istanzaDisegno.Link) Then
                                RaggioTubi = pDizionarioTubi(.istanzaDisegno.Link).FiExt / 1000
                            Else
                                RaggioTubi = 8.0# / 1000.0#
                            End If

                            x = ClasseBaseDisegno.Punti(0).X
                            y = ClasseBaseDisegno.Punti(0).Y

                            ' The riser height is the object's calculation length, or 0.1 when
                            ' that length is zero.
                            Dim altezza As Single = obj.istanzaCalcolo.LunghezzaDiCalcolo
                            If altezza = 0 Then altezza = hUrtpm

                            Dim Tubo As Entities.Bar = New Entities.Bar(x, y, hlivello, x, y, hlivello + altezza, RaggioTubi, 24)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dRadiatore

                            ' ks holds the radiator rotation in radians for all of its elements.
                            ' yy is reset so that each radiator starts its element offsets from
                            ' zero.
                            ks = .istanzaDisegno.Rotazione * conversionUnit
                            yy = 0

                            ' Each element is a 0.1 × 0.1 × 0.8 box starting 0.1 above the floor.
                            ' It is added as a mesh, without conversion to a solid.
                            For t As Integer = 1 To npezzi

                                ' blocco centrale
                                Piano3dMesh = Mesh.CreateBox(spUrtpX, hUrtpm, spPannelloRadiante)

                                Piano3dMesh.Translate(x + xx, y + yy, hlivello + hUrtpm)
                                ' All elements turn about the radiator's insertion point, so the
                                ' whole row rotates as one body.
                                Piano3dMesh.Rotate(-ks, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))

                                Piano3dMesh.Selected = obj.Selezionato
                                Piano3dMesh.Selectable = Not obj.Bloccato
                                Piano3dMesh.LineWeight = 0.1
                                Piano3dMesh.LineWeightMethod = colorMethodType.byLayer
                                Lista3D.Add(Piano3dMesh)
                                Lista3D(Lista3D.Count - 1).EntityData = obj
                                Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                                Lista3D(Lista3D.Count - 1).Color = pColore3dRadiatore

                                ' Each element is offset 0.12 further along Y. Five elements sit
                                ' at 0, 0.12, 0.24, 0.36 and 0.48, so the row spans 0.58.
                                yy = yy + spRadMarginaleX + spUrtpY
                            Next

                        Case clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE

                            dynamicVentilconvettore = pDizionarioVentilconvettori(cnt)

                            x = ClasseBaseDisegno.Punti(0).X
                            y = ClasseBaseDisegno.Punti(0).Y

                            ' The riser radius is chosen as for radiators: the linked pipe's outer
                            ' diameter, or 0.008.
                            If pDizionarioTubi.ContainsKey(.istanzaDisegno.Link) Then
                                RaggioTubi = pDizionarioTubi(.istanzaDisegno.Link).FiExt / 1000
                            Else
                                RaggioTubi = 8.0# / 1000.0#
                            End If

                            Dim altezza As Single = obj.istanzaCalcolo.LunghezzaDiCalcolo
                            If altezza = 0 Then altezza = hUrtpm

                            Dim Tubo As Entities.Bar = New Entities.Bar(x, y, hlivello, x, y, hlivello + altezza, RaggioTubi, 24)
                            Tubo.Selected = obj.Selezionato
                            Tubo.Selectable = Not obj.Bloccato
                            Tubo.ColorMethod = colorMethodType.byLayer
                            Tubo.LineWeight = 0.1
                            Tubo.LineWeightMethod = colorMethodType.byLayer
                            Lista3D.Add(Tubo)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dTubi

                            ks = .istanzaDisegno.Rotazione * conversionUnit

                            ' blocco centrale
                            Piano3dMesh = Mesh.CreateBox(FcuAlt, spRadMarginaleZ, FcuLarg)

                            ' The box is centred in X on the insertion point (x − 0.25 to x +
                            ' 0.25), extends 1.2 along +Y and starts 0.1 above hlivello.
                            Piano3dMesh.Translate(x - (FcuAlt / 2), y, hlivello + hFlusso)
                            Piano3dMesh.Rotate(-ks, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))

                            Piano3dMesh.Selected = obj.Selezionato
                            Piano3dMesh.Selectable = Not obj.Bloccato
                            Piano3dMesh.ColorMethod = colorMethodType.byLayer
                            Piano3dMesh.LineWeight = 0.1
                            Piano3dMesh.LineWeightMethod = colorMethodType.byLayer
                            Lista3D.Add(Piano3dMesh)
                            Lista3D(Lista3D.Count - 1).EntityData = obj
                            Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                            Lista3D(Lista3D.Count - 1).Color = pColore3dRadiatore

                        Case clClasseBase.E_TIPO_OGGETTO.PANNELLO


                            ' Collects the outline of the room the panel belongs to, at floor
                            ' height.
                            Dim datoRitorno As New System.Collections.Generic.List(Of Point3D)


                            x = ClasseBaseDisegno.Punti(0).X
                            y = ClasseBaseDisegno.Punti(0).Y

                            dynamicPannello = pDizionarioPannelli(cnt)

                            ks = .istanzaDisegno.Rotazione * conversionUnit

                            ' The room outline is looked up only when the panel names a room and
                            ' panel-executive mode is off.
                            If dynamicPannello.GUID_Locale <> "" Then
                                If Not EsecutivoPannelli Then
                                    Dim locale As clLocaleImpianti = Impianto.collLocali.Find(dynamicPannello.GUID_Locale)
                                    If locale Is Nothing = False Then
                                        ' When the plant's room has no points of its own, the
                                        ' outline is taken from the building structure with the
                                        ' same GUID.
                                        If locale.Punti.Count = 0 Then

                                            Dim st As Struttura = ClGlobal.edificio.GetLocale(dynamicPannello.GUID_Locale)
                                            If st Is Nothing = False Then
                                                For ii As Integer = 0 To st.Grafica.Punti.Count - 1
                                                    datoRitorno.Add(New Point3D(st.Grafica.Punti(ii).X, st.Grafica.Punti(ii).Y, hlivello))
                                                Next
                                            End If
                                        Else
                                            For ii As Integer = 0 To locale.Punti.Count - 1
                                                datoRitorno.Add(New Point3D(locale.Punti(ii).X, locale.Punti(ii).Y, hlivello))
                                            Next
                                        End If
                                    End If
                                End If
                            End If

                            ' Outside panel-executive mode, each panel is shown as a thin
                            ' placeholder slab instead of its coils.
                            If EsecutivoPannelli = False Then


                                Piano3dMesh = Mesh.CreateBox(2 * wcaldaia, 2 * hcaldaia, 0.01)
                                ' The 0.8 × 0.8 × 0.01 slab is centred on the insertion point,
                                ' spanning ±0.4 in X and Y.
                                Piano3dMesh.Translate(x - wcaldaia, y - wcaldaia, hlivello)
                                ks = .istanzaDisegno.Rotazione * conversionUnit

                                Piano3dMesh.Rotate(-ks, New Vector3D(0, 0, 1), New Point3D(x, y, hlivello))

                                Piano3dMesh.Selected = obj.Selezionato
                                Piano3dMesh.Selectable = Not obj.Bloccato
                                Piano3dMesh.ColorMethod = colorMethodType.byLayer
                                Piano3dMesh.LineWeight = 0.1
                                Piano3dMesh.LineWeightMethod = colorMethodType.byLayer
                                Lista3D.Add(Piano3dMesh.ConvertToSolid)
                                Lista3D(Lista3D.Count - 1).EntityData = obj
                                Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                                ' The slab takes the panel's own drawing colour instead of a
                                ' shared 3D colour.
                                Lista3D(Lista3D.Count - 1).Color = .istanzaDisegno.Colore

                            End If


                            ' In panel-executive mode, each coil of the panel is drawn as flat
                            ' bars at floor height, with radius De/1000.
                            If dynamicPannello.Tubi.Count > 0 AndAlso EsecutivoPannelli Then

                                RaggioTubi = dynamicPannello.De / 1000
                                Dim x2, y2 As Single
                                For aa As Integer = 0 To dynamicPannello.Tubi.Count - 1
                                    Dim pannelloSerp As clPannelloSerpentina = dynamicPannello.Tubi(aa)
                                    ' Consecutive points of each coil polyline become one bar
                                    ' each.
                                    Dim punti As List(Of WW.Math.Point2D) = pannelloSerp.GetTubiN(False)
                                    For aaa As Integer = 0 To punti.Count - 2
                                        x = punti(aaa).X
                                        y = punti(aaa).Y
                                        x2 = punti(aaa + 1).X
                                        y2 = punti(aaa + 1).Y

                                        Dim altezza As Single = obj.istanzaCalcolo.LunghezzaDiCalcolo
                                        If altezza = 0 Then altezza = hUrtpm

                                        Dim Tubo As Entities.Bar = New Entities.Bar(x, y, hlivello, x2, y2, hlivello, RaggioTubi, 24)
                                        Tubo.Selected = obj.Selezionato
                                        Tubo.Selectable = Not obj.Bloccato
                                        Tubo.ColorMethod = colorMethodType.byLayer
                                        Tubo.LineWeight = 0.1
                                        Tubo.LineWeightMethod = colorMethodType.byLayer
                                        Lista3D.Add(Tubo)
                                        Lista3D(Lista3D.Count - 1).EntityData = obj
                                        Lista3D(Lista3D.Count - 1).ColorMethod = colorMethodType.byLayer
                                        Lista3D(Lista3D.Count - 1).Color = pColore3dRadiatore

                                    Next
                                    Dim colll As Archivi.clCollettore
                                    trovata = False
                                    trovata2 = False

                                    ' Every port of every collector is searched for one that
                                    ' coincides with the coil's first supply point and one that
                                    ' coincides with its first return point.
                                    For Each ks3 As KeyValuePair(Of Integer, clCollettore) In pDizionarioCollettori
                                        colll = ks3.Value
                                        For XXk As Integer = 0 To colll.istanzaDisegno.Porte.Count - 1
                                            x = pannelloSerp.PuntiMandata(0).X
                                            y = pannelloSerp.PuntiMandata(0).Y
                                            Dim xf As Single = colll.istanzaDisegno.Porte(XXk).x
                                            Dim yf As Single = colll.istanzaDisegno.Porte(XXk).y
                                            If trovata = False Then
                                                ' The match tolerance is 0.01 on each axis
                                                ' separately, so the accepted area is a square, not
                                                ' a circle.
                                                If Math.Abs(x - xf) < 0.01 AndAlso Math.Abs(y - yf) < 0.01 Then
                                                    trovata = True
                                                    ' The riser from the floor up to the matched
                                                    ' collector's hDaTerra is drawn once for the supply
                                                    ' end.
                                                    Dim Tubo As Entities.Bar = New Entities.Bar(x, y, hlivello, x, y, hlivello + colll.istanzaDisegno.hDaTerra, RaggioTubi, 24)
                                                    Tubo.Selected = obj.Selezionato
                                                    Tubo.Selectable = Not obj.Bloccato
                                                    Tubo.ColorMethod = colorMethodType.byLayer
                                                    Tubo.LineWeight = 0.1
                                                    Tubo.LineWeightMethod = colorMethodType.byLayer
                                                    Tubo.EntityData = obj
                                                    Tubo.Color = pColore3dTubi
                                                    Lista3D.Add(Tubo)
                                                End If
                                            End If

                                            x = pannelloSerp.PuntiRitorno(0).X
                                            y = pannelloSerp.PuntiRitorno(0).Y
                                            xf = colll.istanzaDisegno.Porte(XXk).x
                                            yf = colll.istanzaDisegno.Porte(XXk).y
                                            If trovata2 = False Then
                                                If Math.Abs(x - xf) < 0.01 AndAlso Math.Abs(y - yf) < 0.01 Then
                                                    trovata2 = True
                                                    ' The riser for the return end is drawn in the same
                                                    ' way, also once.
                                                    Dim Tubo As Entities.Bar = New Entities.Bar(x, y, hlivello, x, y, hlivello + colll.istanzaDisegno.hDaTerra, RaggioTubi, 24)
                                                    Tubo.Selected = obj.Selezionato
                                                    Tubo.Selectable = Not obj.Bloccato
                                                    Tubo.ColorMethod = colorMethodType.byLayer
                                                    Tubo.LineWeight = 0.1
                                                    Tubo.LineWeightMethod = colorMethodType.byLayer
                                                    Tubo.EntityData = obj
                                                    Tubo.Color = pColore3dTubi
                                                    Lista3D.Add(Tubo)
                                                End If
                                            End If

                                            ' The search stops as soon as both ends are matched.
                                            ' An end with no matching port gets no riser.
                                            If trovata = True AndAlso trovata2 = True Then Exit For
                                        Next
                                        If trovata = True AndAlso trovata2 = True Then Exit For
                                    Next

                                Next

                            End If


                        Case clClasseBase.E_TIPO_OGGETTO.COLLEGA

                            ' COLLEGA markers draw nothing. They record the current level height
                            ' as Z of the shared 3D point for their IDCollega_Proviene.
                            dynamicCollega = pDizionarioCollega(cnt)
                            pDizionarioCollega3D(dynamicCollega.IDCollega_Proviene).Z = hlivello

                            If pDizionarioTubi.ContainsKey(.istanzaDisegno.Link) Then
                                RaggioTubi = pDizionarioTubi(.istanzaDisegno.Link).FiExt / 1000
                            Else
                                RaggioTubi = 12.0# / 1000.0#
                            End If
                            ' Only the first radius recorded for an ID is kept. Later objects with
                            ' the same ID leave it unchanged.
                            If pDiametriCollegaProviene.ContainsKey(dynamicCollega.IDCollega_Proviene) = False Then
                                pDiametriCollegaProviene.Add(dynamicCollega.IDCollega_Proviene, RaggioTubi)
                            End If

                        Case clClasseBase.E_TIPO_OGGETTO.PROVIENE

                            ' PROVIENE markers mirror COLLEGA: they set the level height in their
                            ' own 3D map and share the same radius dictionary.
                            dynamicProviene = pDizionarioProviene(cnt)
                            pDizionarioProviene3D(dynamicProviene.IDCollega_Proviene).Z = hlivello

                            If pDizionarioTubi.ContainsKey(.istanzaDisegno.Link) Then
                                RaggioTubi = pDizionarioTubi(.istanzaDisegno.Link).FiExt / 1000
                            Else
                                RaggioTubi = 12.0# / 1000.0#
                            End If
                            If pDiametriCollegaProviene.ContainsKey(dynamicProviene.IDCollega_Proviene) = False Then
                                pDiametriCollegaProviene.Add(dynamicProviene.IDCollega_Proviene, RaggioTubi)
                            End If


                    End Select

                End With
            Next


            ' The list is returned even if some statements failed, because of On Error Resume
            ' Next.
            disegna3D = Lista3D



        End Function


    End Class
End Namespace
