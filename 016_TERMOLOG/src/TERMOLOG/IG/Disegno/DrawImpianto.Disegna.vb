' Renders the plant objects that lie on the current level as shapes on a Designer2D, reporting
' flow figures in l/h and head in mm c.a in their tooltips. Disegna walks Impianto.collOggetti
' once and refreshes each object's disconnected and ghost flags. For objects on LivelloCorrente it
' branches on TipoOggetto to draw a symbol, a pipe run, a panel outline or panel coils, and sets
' each shape's pipe-separated Id, tooltip, selection and passive state. It can also add a second
' shape carrying the comment text. Every AddNewShape targets whichever layer LayerSelect picked
' last, so each add follows a LayerSelect. Port coordinates are appended to the caller's
' listapunti and listalineeOggetti, while the class-level puntisnap and puntisnap2 are rebuilt on
' every call.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clGruppo
Imports TERMOLOG.IG
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Designer
Imports System.Math
Imports System.Drawing.Drawing2D


Namespace TERMOLOG.IG.Disegno
    Partial Public Class DrawImpianto


        ''' <summary>
        ''' oxz and oyz are the screen origin and scala the factor that maps model units to pixels.
        ''' GUIDLivello becomes the second field of every Id built here. When Passivo is True, the
        ''' shapes that read it are non-interactive. The two point lists are only ever appended to,
        ''' never cleared here, so whether they start empty on each redraw is up to the caller.
        ''' </summary>
        Public Sub Disegna(ByVal Impianto As clImpianto2, ByVal D2DD As D2D.Designer.Designer2D, _
                ByVal oxz As Single, ByVal oyz As Single, ByVal scala As Single, _
                ByVal LivelloCorrente As String, demo As Boolean, ByVal GUIDLivello As String, ByVal Passivo As Boolean, _
                ByVal listapunti As List(Of PointF), ByVal listalineeOggetti As List(Of PointF), ByVal MostraSconnessi As Boolean)
            ' With this in force, any runtime error (a failed cast, a member read on Nothing, an
            ' index past the end of Punti or Porte) is skipped and execution resumes at the next
            ' statement. A malformed object therefore yields a partial or missing shape, or an
            ' unchanged tooltip, instead of stopping the loop.
            On Error Resume Next

            ' pDemo is stored before the Nothing check below, so it is updated even when there is
            ' nothing to draw.
            pDemo = demo

            ' This exit comes before the snap lists are recreated, so in that case puntisnap and
            ' puntisnap2 keep whatever the previous call left in them.
            If Impianto.collOggetti Is Nothing Then Exit Sub

            ' Both snap lists start empty on every full pass. Only the panel-executive part of the
            ' PANNELLO branch adds to them, so after any other redraw they remain empty.
            puntisnap = New List(Of PointF)
            puntisnap2 = New List(Of PointF)

            Dim oxo As Single, oyo As Single 'Old X e Y
            Dim px As Single, py As Single 'punto X e Y
            ' ptX, ptY and ptZ are passed to the drawing helpers and later shifted by the comment
            ' offset. They are declared once for the whole loop, so any value a helper does not
            ' overwrite carries over from the previous object.
            Dim ptX As Single, ptY As Single, ptZ As Single
            Dim x1 As Single, x2 As Single, y1 As Single, y2 As Single
            Dim testo As String
            Dim Indice As Integer
            Dim pannello As clPannello
            Dim pPassivo As Boolean

            ' formadisegnoLinea receives a fresh Shape for every object on the current level.
            ' formadisegnoLineaTuboCentrale starts as Nothing and is only handed to the collector
            ' decorator.
            Dim formadisegnoLinea As D2D.Entities.Shape = Nothing
            Dim formadisegnoLineaTuboCentrale As D2D.Entities.Shape = Nothing
            Dim pPassivoReal As Boolean

            ' pPassivoReal keeps the caller's Passivo before the panel-executive override below.
            ' Only the panel-executive part of the PANNELLO branch reads it, so in that mode panel
            ' outlines and coils follow the caller's choice while the other shapes, which read
            ' Passivo, become passive.
            pPassivoReal = Passivo

            Dim tcompleta As String = ""

            Dim TuboAdd As clTubo 'Variabile per ricevere l'oggetto tubo sullo switch-case
            Dim adduz As clAdduzione 'Variabile per ricevere l'oggetto adduzione sullo switch-case
            Dim generatore As clGeneratore

            ' In panel-executive mode Passivo is overwritten with True. Every Passive expression
            ' that starts with Passivo then evaluates to True without consulting Filtro_Attivo.
            If EsecutivoPannelli = True Then
                Passivo = True
            End If

            ' The layer-visibility test wraps everything else. Objects on hidden layers get no
            ' flag refresh, no shape, no tooltip and no entries in listapunti.
            For Each oggetto As Archivi.clClasseBase In Impianto.collOggetti
                If D2DD.LayerCollection.LayerVisible(oggetto.istanzaDisegno.LayerName) Then

                    ' Indice is the object's position in collOggetti and becomes the last field of
                    ' its Ids (coil Ids append one more field). Inserting or removing an object
                    ' earlier in the collection therefore changes the Ids of the objects after it.
                    Indice = (Impianto.collOggetti.IndexOf(oggetto))

                    ' With ColoriLogici on, the flags are recomputed from connection state and
                    ' flow; with it off, both are cleared. This runs before the level check, so
                    ' objects on other levels are updated too.
                    If ColoriLogici Then
                        Select Case oggetto.TipoOggetto
                            Case clClasseBase.E_TIPO_OGGETTO.GENERATORE
                                ' Generators take their disconnected state from
                                ' GeneratoreConnesso. Ghost is written only when the generator is
                                ' connected, so a disconnected one keeps the Ghost value it had
                                ' before.
                                oggetto.istanzaDisegno.Sconnesso = Not (oggetto.istanzaDisegno.GeneratoreConnesso)
                                If Not (oggetto.istanzaDisegno.Sconnesso) Then
                                    oggetto.istanzaDisegno.Ghost = (oggetto.istanzaCalcolo.Portata = 0)
                                End If


                            Case Else
                                ' Any other object counts as disconnected when Link equals -1. A
                                ' connected object is ghosted only when Portata is exactly 0:
                                ' Portata 0 gives Ghost True, Portata 0.01 gives False.
                                oggetto.istanzaDisegno.Sconnesso = (oggetto.istanzaDisegno.Link = -1)
                                If Not (oggetto.istanzaDisegno.Sconnesso) Then
                                    oggetto.istanzaDisegno.Ghost = (oggetto.istanzaCalcolo.Portata = 0)
                                End If


                        End Select
                    Else
                        oggetto.istanzaDisegno.Sconnesso = False
                        oggetto.istanzaDisegno.Ghost = False
                    End If

                    ' tcompleta is the flow summary that most branches append to the tooltip. For
                    ' example, Portata 123.456 and PerditaTot 7.5 give two line breaks followed by
                    ' "G=123.46 l/h" and "H=7.50 mm c.a", with separators taken from the current
                    ' culture. For zero or negative flow it is empty and nothing is appended.
                    If oggetto.istanzaCalcolo.Portata > 0 Then
                        tcompleta = vbNewLine & vbNewLine & _
                                    "G=" & oggetto.istanzaCalcolo.Portata.ToString("N2") & " l/h" & vbNewLine & _
                                    "H=" & oggetto.istanzaCalcolo.PerditaTot.ToString("N2") & " mm c.a"
                    Else
                        tcompleta = ""
                    End If
                    ' codiceCompleto is the tooltip prefix, the object code followed by " - ", so
                    ' code "R12" yields "R12 - ".
                    Dim codiceCompleto As String = oggetto.codice & " - "

                    ' Both sides are lower-cased, so "PianoTerra" and "pianoterra" match.
                    ' Non-matching objects draw nothing but keep the flags set above.
                    If oggetto.istanzaDisegno.Livello.ToLower = LivelloCorrente.ToLower Then
                        'SWITCH TIPOOGGETTO
                        formadisegnoLinea = New D2D.Entities.Shape
                        ' pPassivo folds together passivity, the locked state and panel-executive
                        ' mode. Only the collector branch reads it; the other branches build their
                        ' Passive value inline.
                        pPassivo = Passivo Or oggetto.istanzaDisegno.Bloccato Or EsecutivoPannelli
                        ' Most branches follow the same order: compute the screen anchor, build
                        ' the Id, draw the element, set selection, icons, Passive and tooltip, and
                        ' add the shape to the element layer. They then record ports, copy style
                        ' to the text instance, shift the comment anchor, and draw the comment and
                        ' add it if allowed. The adduzione, collector, radiator and panel branches
                        ' differ in the ways noted at each of them.
                        Select Case oggetto.TipoOggetto
                            Case clClasseBase.E_TIPO_OGGETTO.GENERATORE
                                generatore = oggetto

                                ' The anchor maps model coordinates to screen with Y flipped. With
                                ' oxz 100, oyz 500, scala 50 and Punti(0) = (2, 3), px is 100 +
                                ' 2*50 = 200 and py is 500 - 3*50 = 350.
                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                ' An Id is the type letter, level GUID, object GUID and collection
                                ' index joined with "|". GUIDLivello "L1", GUID "G7" and Indice 4
                                ' give "Q|L1|G7|4". Each branch uses its own letter, so the first
                                ' field tells which branch produced a shape. Here the Id is built
                                ' before the draw call that receives it.
                                oggetto.istanzaDisegno.Id = "Q|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, _
                                                  ptX, ptY, ptZ, 1, False, False)

                                ' This branch copies the element Id onto the shape explicitly
                                ' after drawing it.
                                formadisegnoLinea.Id = oggetto.istanzaDisegno.Id
                                formadisegnoLinea.Selected = oggetto.Selezionato
                                ' Each branch shows the delete icon and hides the property icon,
                                ' except the panel outline, which shows delete only when the panel
                                ' has no coils.
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                ' Or and OrElse share one precedence level and bind left to right,
                                ' so this reads (Passivo Or Bloccato) OrElse Not
                                ' Filtro_Attivo(...). When either flag is True, the filter is not
                                ' queried. Each branch passes its own category name to
                                ' Filtro_Attivo.
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Impianto"))
                                ' N0 rounds both temperatures to whole degrees. Code "G1" with Tf
                                ' 70.4 and DeltaTemp 9.6 gives "G1 - Tf = 70 °C - ∆T = 10 °C",
                                ' followed by tcompleta when there is flow.
                                formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("Tf = {0} °C - {1}T = {2} °C", generatore.istanzaDisegno.Tf.ToString("N0"), "∆", generatore.istanzaDisegno.DeltaTemp.ToString("N0"))
                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If

                                ' AddNewShape goes to SelectedLayer, so the LayerSelect must come
                                ' first; without it the shape would land on whatever layer the
                                ' previous object selected.
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                ' The generator records only its first port in listapunti, while
                                ' the other symbol branches loop over all their ports.
                                listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(0).x, oggetto.istanzaDisegno.Porte(0).y))

                                ' The text instance takes the element's thickness, layer,
                                ' rotation, colours and type. Because LayerName is copied too, the
                                ' "text layer" selected later is the element's own layer.
                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ' The comment offset is scaled like a coordinate but added to py,
                                ' not subtracted as in the anchor formula. oxo and oyo keep the
                                ' unshifted anchor so Disegna_Testo receives both positions. With
                                ' scala 50 and offset (0.4, -0.2), px grows by 20 and py drops by
                                ' 10.
                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                ' CambiaTesto produces the displayed comment from the stored
                                ' Commento and the object. An empty result means the text shape is
                                ' built but not added.
                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                ' The text Id repeats the element's level GUID, object GUID and
                                ' index under the "B" prefix, so the comment and its element can
                                ' be matched on those fields.
                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                ' The comment is drawn through formadisegnoLinea after that
                                ' variable's shape was already added to the element layer.
                                ' Alignment, font and leader-line settings are read from
                                ' istanzaDisegno, not from istanzaDisegnoTesto.
                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)

                                ' The text is added only when it is non-empty, comments are
                                ' globally on, and this object does not hide its text. VB's And
                                ' evaluates all three operands.
                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If
                            Case clClasseBase.E_TIPO_OGGETTO.TUBO
                                ' Tubes take the plant-wide spline setting, overwriting the
                                ' object's own TubiSpline on every redraw.
                                oggetto.istanzaDisegno.TubiSpline = Impianto.DisegnaSpline
                                TuboAdd = oggetto
                                oggetto.istanzaDisegno.Id = "T|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                ' A tube passes its whole Punti list with oxz and oyz standing in
                                ' the single-anchor position. It passes FiExt as its size, along
                                ' with its Ritorno and MandataERitorno flags.
                                DisegnaTuboAdduzione(formadisegnoLinea, TuboAdd.FiExt, ScegliColore(oggetto), _
                                                      oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, oggetto.istanzaDisegno.Id, _
                                                      oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                      oxz, oyz, oggetto.istanzaDisegno.Punti, scala, oxz, oyz, _
                                                      oggetto.Bollino, ptX, ptY, ptZ, TuboAdd.Ritorno, TuboAdd.MandataERitorno)

                                ' Tubes do not copy the Id onto the shape here; the Id reaches the
                                ' shape only as an argument to DisegnaTuboAdduzione.
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Tubi"))
                                ' Diametro and Materiale are formatted with their default
                                ' ToString, e.g. "T3 - Ø = 20 (PEX)" before any flow lines.
                                formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("Ø = {0} ({1})", TuboAdd.Diametro, oggetto.Materiale)
                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If
                                formadisegnoLinea.Selected = oggetto.Selezionato
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                ' listapunti receives each port unchanged. listalineeOggetti
                                ' receives it with Y negated, and interior ports twice, so
                                ' consecutive pairs form segments. Ports P0..P3 yield
                                ' P0,P1,P1,P2,P2,P3, which is segments P0-P1, P1-P2 and P2-P3. A
                                ' single-port tube adds one unpaired point.
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                    listalineeOggetti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, -oggetto.istanzaDisegno.Porte(jj).y))

                                    ' The first and last ports are excluded from duplication
                                    ' because they each end only one segment.
                                    If jj > 0 AndAlso jj < (oggetto.istanzaDisegno.Porte.Count - 1) Then
                                        listalineeOggetti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, -oggetto.istanzaDisegno.Porte(jj).y))
                                    End If

                                Next

                                ' Alignment is set on the text instance as horizontally centred
                                ' and vertically at the far edge. The Disegna_Testo call below
                                ' still reads AllineaH and AllineaV from istanzaDisegno.
                                oggetto.istanzaDisegnoTesto.AllineaH = StringAlignment.Center
                                oggetto.istanzaDisegnoTesto.AllineaV = StringAlignment.Far
                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto


                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)
                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                ' Here the layer is selected unconditionally and only the add is
                                ' conditional, whereas the generator branch selects inside the
                                ' condition. Either way, the next object selects its own layer
                                ' before adding.
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If

                                'SE L'OGGETTO è ADDUZIONE
                            Case clClasseBase.E_TIPO_OGGETTO.ADDUZIONE

                                ' The spline setting is written before the Exit Select check, so
                                ' adduzioni skipped in panel-executive mode still have TubiSpline
                                ' overwritten.
                                oggetto.istanzaDisegno.TubiSpline = Impianto.DisegnaSpline
                                adduz = oggetto

                                ' In panel-executive mode an adduzione produces nothing further:
                                ' no shape, no ports in either list, and no text.
                                If EsecutivoPannelli Then Exit Select

                                oggetto.istanzaDisegno.Id = "A|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                ' Adduzioni pass De as their size and the fixed flags False and
                                ' True where a tube passes its own Ritorno and MandataERitorno.
                                DisegnaTuboAdduzione(formadisegnoLinea, adduz.De, ScegliColore(oggetto), _
                                                      oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, oggetto.istanzaDisegno.Id, _
                                                      oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                      oxz, oyz, oggetto.istanzaDisegno.Punti, scala, oxz, oyz, _
                                                      oggetto.Bollino, ptX, ptY, ptZ, False, True)

                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Adduzioni"))
                                ' Passo is shown with one decimal, so 15 becomes "passo = 15.0
                                ' mm", using the current culture's separator.
                                formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("passo = {0} mm", adduz.Passo.ToString("N1"))
                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If

                                formadisegnoLinea.Selected = oggetto.Selezionato
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                ' This uses the same segment-pair scheme as tubes. Tubes and
                                ' adduzioni are the only branches that feed listalineeOggetti.
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                    listalineeOggetti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, -oggetto.istanzaDisegno.Porte(jj).y))

                                    If jj > 0 AndAlso jj < (oggetto.istanzaDisegno.Porte.Count - 1) Then
                                        listalineeOggetti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, -oggetto.istanzaDisegno.Porte(jj).y))
                                    End If

                                Next

                                oggetto.istanzaDisegnoTesto.AllineaH = StringAlignment.Center
                                oggetto.istanzaDisegnoTesto.AllineaV = StringAlignment.Far
                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)
                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                             oggetto.istanzaDisegno.AllineaH, _
                                             oggetto.istanzaDisegno.AllineaV, _
                                             oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                             scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)
                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If
                            Case clClasseBase.E_TIPO_OGGETTO.COLLETTORE
                                ' The collector adds its category filter to pPassivo and hands
                                ' everything to the decorator. That call returns the main shape
                                ' and receives formadisegnoLineaTuboCentrale, the second shape
                                ' added below.
                                pPassivo = pPassivo Or Not (Me.Filtro_Attivo("Collettori"))
                                formadisegnoLinea = clDecoratore.disegnaCollettore(oxz, oyz, scala, oggetto, GUIDLivello, ScegliColore(oggetto), ScegliColoreTesto(oggetto), Indice, pPassivo, formadisegnoLineaTuboCentrale, EsecutivoPannelli)


                                ' Apart from appending tcompleta, this branch sets no Id,
                                ' selection, icons or tooltip text on the returned shape.
                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If

                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                ' The second shape goes to the text layer whenever comments are on
                                ' and not hidden for this object. Unlike other branches, there is
                                ' no test for empty text.
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)
                                If VisualizzaCommenti Then

                                    If Not (oggetto.istanzaDisegno.NascondiTesto) Then
                                        D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLineaTuboCentrale)
                                    End If

                                End If


                                Dim jj As Integer
                                ' Collector ports reach listapunti only after both shapes have
                                ' been handled.
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next

                            Case clClasseBase.E_TIPO_OGGETTO.TEE

                                ' A tee uses the same anchor formula as the generator, and its Id
                                ' below is built before the draw call receives it.
                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                oggetto.istanzaDisegno.Id = "H|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, _
                                                  ptX, ptY, ptZ, 1, False, False)

                                formadisegnoLinea.Selected = oggetto.Selezionato
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Altro"))
                                ' DiametroCommerciale is rendered by its default ToString through
                                ' the {0} placeholder, after a cast of the object to clT.
                                formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("{0}", CType(oggetto, clT).DiametroCommerciale)
                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If

                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next


                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If
                            Case clClasseBase.E_TIPO_OGGETTO.VALVOLA

                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                ' Assigning the base-typed oggetto to a clValvola variable is an
                                ' implicit narrowing conversion, which VB accepts only with Option
                                ' Strict Off.
                                Dim valvola As clValvola = oggetto

                                ' Tees, valves, curves and RUBINETTO objects share the "Altro"
                                ' filter but use distinct Id letters (H, V, Y, J), so their shapes
                                ' can still be told apart.
                                oggetto.istanzaDisegno.Id = "V|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, _
                                                  ptX, ptY, ptZ, 1, False, False)

                                formadisegnoLinea.Selected = oggetto.Selezionato
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Altro"))
                                formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("{0}", valvola.DiametroCommerciale)
                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If

                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next


                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If
                            Case clClasseBase.E_TIPO_OGGETTO.CURVA

                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                ' The curve branch is identical to the tee branch except for the
                                ' Id letter and the cast to clCurva.
                                oggetto.istanzaDisegno.Id = "Y|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, _
                                                  ptX, ptY, ptZ, 1, False, False)

                                formadisegnoLinea.Selected = oggetto.Selezionato
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Altro"))
                                formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("{0}", CType(oggetto, clCurva).DiametroCommerciale)
                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next


                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If
                            Case clClasseBase.E_TIPO_OGGETTO.RUBINETTO

                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                ' RUBINETTO objects use the Id letter J and cast to clRubinetto
                                ' for their commercial diameter; otherwise they follow the tee
                                ' pattern.
                                oggetto.istanzaDisegno.Id = "J|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, _
                                                  ptX, ptY, ptZ, 1, False, False)

                                formadisegnoLinea.Selected = oggetto.Selezionato
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Altro"))
                                formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("{0}", CType(oggetto, clRubinetto).DiametroCommerciale)
                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next

                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If
                            Case clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE
                                Dim ventil As clVentilconvettore = oggetto

                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                Dim Larghezza_M As Single

                                ' Larghezza_M is non-zero only when the object asks to be drawn to
                                ' scale, and it is then passed to DisegnaElementoImpianto.
                                If ventil.DisegnaScala Then

                                    ' The width is divided by 1000 and multiplied by scala:
                                    ' Larghezza 800 with scala 50 gives 0.8 * 50 = 40.
                                    Larghezza_M = (ventil.Larghezza / 1000.0F) * scala
                                Else
                                    Larghezza_M = 0
                                End If

                                ' This Id inserts GUID_Locale between the level and object GUIDs,
                                ' so K Ids have five fields instead of four; R, P and § Ids do the
                                ' same. With no room assigned, that field is empty, as in
                                ' "K|L1||G7|4".
                                oggetto.istanzaDisegno.Id = "K|" & GUIDLivello & "|" & ventil.GUID_Locale & "|" & oggetto.GUID & "|" & Indice
                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, _
                                                  ptX, ptY, ptZ, 1, False, False, Larghezza_M, False, 0.0, 0.0, ventil.GUID_Locale = "")

                                ' The extra arguments pass the scaled width, two fixed values, and
                                ' whether GUID_Locale is empty.
                                formadisegnoLinea.Selected = oggetto.Selezionato
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Ventilconvettori"))

                                ' The room name is looked up only when the plant has rooms.
                                ' Percentuale is rounded by format "0", so 33.6 shows as "34",
                                ' e.g. "V2 - Room A - 34%".
                                If Impianto.collLocali.Count > 0 Then
                                    formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("{0} - {1}%", Impianto.collLocali.Find(ventil.GUID_Locale).NomeLocale, ventil.Percentuale.ToString("0"))
                                Else
                                    formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("{0}%", ventil.Percentuale.ToString("0"))
                                End If


                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next


                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If

                                'SE L'OGGETTO è UN RADIATORE

                            Case clClasseBase.E_TIPO_OGGETTO.RADIATORE
                                Dim radiatore As clRadiatore = oggetto
                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                Dim Larghezza_M As Single

                                ' Here the width is only divided by 1000 and not multiplied by
                                ' scala, so Larghezza 1200 gives 1.2 at any zoom.
                                If radiatore.DisegnaScala Then
                                    Larghezza_M = (radiatore.Larghezza / 1000.0F)
                                Else
                                    Larghezza_M = 0
                                End If

                                oggetto.istanzaDisegno.Id = "R|" & GUIDLivello & "|" & radiatore.GUID_Locale & "|" & oggetto.GUID & "|" & Indice
                                ' The radiator passes ImponiPasso where most branches pass 1.
                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, _
                                                  ptX, ptY, ptZ, radiatore.ImponiPasso, False, False, Larghezza_M, False, 0.0, 0.0, radiatore.GUID_Locale = "")

                                formadisegnoLinea.Selected = oggetto.Selezionato
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Radiatori"))

                                ' The room lookup additionally requires a non-empty GUID_Locale;
                                ' otherwise only the percentage is shown.
                                If Impianto.collLocali.Count > 0 AndAlso radiatore.GUID_Locale <> "" Then
                                    formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("{0} - {1}%", Impianto.collLocali.Find(radiatore.GUID_Locale).NomeLocale, radiatore.Percentuale.ToString("0"))
                                Else
                                    formadisegnoLinea.ToolTipText = codiceCompleto & String.Format("{0}%", radiatore.Percentuale.ToString("0"))
                                End If

                                ' The message depends on PassoImposto being non-zero, whereas the
                                ' draw call above received ImponiPasso.
                                If radiatore.PassoImposto <> 0 Then
                                    formadisegnoLinea.ToolTipText &= vbCrLf & "Numero di elementi imposto da utente"
                                Else
                                    formadisegnoLinea.ToolTipText &= vbCrLf & "Numero di elementi calcolato da TERMOLOG"
                                End If

                                ' The element count is prepended to the flow summary, so tcompleta
                                ' is never empty here and the test below always passes. For 12
                                ' elements and no flow, it is a line break, "12 elements" and
                                ' another line break.
                                tcompleta = vbNewLine & radiatore.numElementi.ToString & " elementi" & vbNewLine & tcompleta

                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If

                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))

                                Next

                                ' In this branch the whole text block is conditional. When the
                                ' text is hidden or empty, the style is not copied, the offsets
                                ' are not applied and the text Id is not refreshed, so ptX and ptY
                                ' keep their unshifted values.
                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)
                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                    oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                    oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                    oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                    oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                    oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                    oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                    oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                    ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                    ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                    oxo = px
                                    oyo = py
                                    px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                    py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                    oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                    Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                         oggetto.istanzaDisegno.AllineaH, _
                                         oggetto.istanzaDisegno.AllineaV, _
                                         oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                         scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)

                                    D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If

                                'SE L'OGGETTO è un PANNELLO

                            Case clClasseBase.E_TIPO_OGGETTO.PANNELLO
                                ' Panels have two modes. In panel-executive mode they draw the
                                ' real outline and coils when they have at least three outline
                                ' points. Otherwise they draw a symbol at the anchor, like the
                                ' other element branches.
                                pannello = CType(oggetto, clPannello)
                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                Dim formaPannello As DrawPannello

                                If EsecutivoPannelli Then
                                    Dim proceed As Boolean = False

                                    ' Ports are cleared and rebuilt only from the coils drawn
                                    ' below, so in this mode Porte holds coil end points rather
                                    ' than symbol ports.
                                    oggetto.istanzaDisegno.Porte.Clear()
                                    ptX = px
                                    ptY = py

                                    ' Fewer than three points cannot enclose an area, so the panel
                                    ' falls back to its symbol at the anchor, with the same
                                    ' tooltip as the non-executive case.
                                    If oggetto.istanzaDisegno.PuntiPannello.Count < 3 Then
                                        DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                    oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                    oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                    px, py, scala, oxz, oyz, ptX, ptY, ptZ, _
                                                    pannello.ImponiPasso, False, False)
                                        ' The Id is rebuilt after the draw call, which received
                                        ' the value istanzaDisegno.Id held before this line.
                                        oggetto.istanzaDisegno.Id = "P|" & GUIDLivello & "|" & pannello.GUID_Locale & "|" & oggetto.GUID & "|" & Indice

                                        formadisegnoLinea.Selected = oggetto.Selezionato
                                        formadisegnoLinea.mViewIconDelete = True
                                        formadisegnoLinea.mViewiconProperty = False
                                        formadisegnoLinea.Passive = pPassivoReal Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Pannelli"))
                                        formadisegnoLinea.ToolTipText = codiceCompleto & pannello.Marca & " - " & pannello.Modello & " - Ø: " & pannello.De.ToString("0")

                                        ' In executive mode the fallback symbol appends the passo
                                        ' to the tooltip. PassoImposto 15 with no flow turns
                                        ' "Passo imposto da utente: " into "Passo imposto da
                                        ' utente: 15 cm".
                                        If pannello.ImponiPasso Then
                                            formadisegnoLinea.ToolTipText = formadisegnoLinea.ToolTipText & vbCrLf & "Passo imposto da utente: "
                                            tcompleta = pannello.PassoImposto.ToString & " cm" & tcompleta
                                        Else
                                            formadisegnoLinea.ToolTipText = formadisegnoLinea.ToolTipText & vbCrLf & "Passo calcolato da TERMOLOG: "
                                            tcompleta = pannello.PassoDiCalcolo.ToString & " cm" & tcompleta
                                        End If

                                        If tcompleta <> "" Then
                                            formadisegnoLinea.ToolTipText &= tcompleta
                                        End If

                                        D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                        D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                    Else
                                        ' GetBoundingBox fills x1, x2, y1, y2 in screen
                                        ' coordinates from the same origin and scale as the
                                        ' anchor.
                                        oggetto.istanzaDisegno.GetBoundingBox(x1, x2, y1, y2, oxz, oyz, scala)

                                        ' A panel is skipped only when its box lies wholly beyond
                                        ' one edge on either axis. Width 800 with x1 850 and x2
                                        ' 900 is skipped, while x1 -20 and x2 30 straddles the
                                        ' edge and is drawn. Because both ends are tested
                                        ' together, the order of x1 and x2 does not matter.
                                        If (x1 > D2DD.Width AndAlso x2 > D2DD.Width) Or (x1 < 0 AndAlso x2 < 0) Then
                                            proceed = False
                                        ElseIf (y1 > D2DD.Height AndAlso y2 > D2DD.Height) Or (y1 < 0 AndAlso y2 < 0) Then
                                            proceed = False
                                        Else
                                            proceed = True
                                        End If

                                        If proceed Then

                                            formaPannello = New DrawPannello()

                                            ' A panel with coils gets a transparent shingle hatch
                                            ' so the coils drawn over it stay visible. A panel
                                            ' without coils gets a divot hatch on a
                                            ' semi-transparent blue fill (alpha 120 of 255).
                                            If pannello.Tubi.Count > 0 Then

                                                formaPannello.TipoFill = HatchStyle.Shingle
                                                formaPannello.ColoreFill = Color.Transparent

                                                proceed = True

                                            Else

                                                formaPannello.TipoFill = HatchStyle.Divot
                                                formaPannello.ColoreFill = Color.FromArgb(120, 0, 0, 192)

                                                proceed = True
                                            End If


                                            formaPannello.Colore = Color.RoyalBlue
                                            formaPannello.spessore = 3
                                            formaPannello.spessoreLinea = 2

                                            ' proceed is True in both fill cases above by the time
                                            ' it is passed here.
                                            formaPannello.Disegna(oxz, oyz, scala, oggetto.istanzaDisegno.PuntiPannello, oggetto.codice, proceed)

                                            formaPannello.Id = "§|" & GUIDLivello & "|" & pannello.GUID_Locale & "|" & oggetto.GUID & "|" & Indice
                                            ' The outline offers delete only while the panel has
                                            ' no coils.
                                            formaPannello.mViewIconDelete = pannello.Tubi.Count = 0
                                            formaPannello.mViewiconProperty = False
                                            formaPannello.Passive = pPassivoReal Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Pannelli"))
                                            formaPannello.Selected = oggetto.Selezionato
                                            formaPannello.ToolTipText = codiceCompleto & pannello.Marca & " - " & pannello.Modello & " - Ø: " & pannello.De.ToString("0")

                                            If tcompleta <> "" Then
                                                formaPannello.ToolTipText &= tcompleta
                                            End If

                                            oggetto.istanzaDisegno.Id = "P|" & GUIDLivello & "|" & pannello.GUID_Locale & "|" & oggetto.GUID & "|" & Indice
                                            D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                            D2DD.LayerCollection.SelectedLayer.AddNewShape(formaPannello)
                                            ' Outline vertices become snap points, and Id letter
                                            ' "§" marks outline shapes.
                                            puntisnap.AddRange(oggetto.istanzaDisegno.PuntiPannello.ToArray)

                                        End If

                                    End If

                                    ' Coils are drawn on every pass in executive mode, whether or
                                    ' not the outline itself passed the visibility test.
                                    If pannello.Tubi.Count > 0 Then


                                        For j As Integer = 0 To pannello.Tubi.Count - 1
                                            Dim tp As clPannelloSerpentina = pannello.Tubi(j)

                                            ' Each coil is culled independently with the same rule
                                            ' as the outline. A culled coil adds no port, so Porte
                                            ' and listapunti then list only coils that intersect
                                            ' the view.
                                            tp.GetBoundingBox(x1, x2, y1, y2, oxz, oyz, scala)

                                            If (x1 > D2DD.Width AndAlso x2 > D2DD.Width) Or (x1 < 0 AndAlso x2 < 0) Then
                                                Continue For
                                            End If

                                            If (y1 > D2DD.Height AndAlso y2 > D2DD.Height) Or (y1 < 0 AndAlso y2 < 0) Then
                                                Continue For
                                            End If

                                            formaPannello = New DrawPannello()

                                            formaPannello.Colore = tp.Colore
                                            formaPannello.spessoreLinea = tp.Spessore
                                            formaPannello.Disegna(oxz, oyz, scala, tp.PuntiMandata, tp.PuntiRitorno, "")

                                            ' Coil Ids append the coil index j, giving six fields.
                                            ' The third coil of panel G7 at index 4 on level L1 in
                                            ' room RM has Id "ç|L1|RM|G7|4|2".
                                            formaPannello.Id = "ç|" & GUIDLivello & "|" & pannello.GUID_Locale & "|" & oggetto.GUID & "|" & Indice & "|" & j.ToString
                                            formaPannello.Selected = pannello.Tubi(j).Selezionato

                                            formaPannello.mViewIconDelete = True
                                            formaPannello.mViewiconProperty = False
                                            formaPannello.Passive = pPassivoReal Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Pannelli"))
                                            formaPannello.ToolTipText = codiceCompleto & pannello.Marca & " - " & pannello.Modello & " - Ø: " & pannello.De.ToString("0")

                                            D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)

                                            D2DD.LayerCollection.SelectedLayer.AddNewShape(formaPannello)

                                            ' Each coil's first delivery point becomes a port, and
                                            ' its first return point becomes another only if the
                                            ' return list has points.
                                            Dim pPort As New clPorta()
                                            pPort.x = tp.PuntiMandata(0).X
                                            pPort.y = tp.PuntiMandata(0).Y
                                            oggetto.istanzaDisegno.Porte.Add(pPort)

                                            If tp.PuntiRitorno.Count > 0 Then
                                                pPort = New clPorta()
                                                pPort.x = tp.PuntiRitorno(0).X
                                                pPort.y = tp.PuntiRitorno(0).Y
                                                oggetto.istanzaDisegno.Porte.Add(pPort)
                                            End If

                                            ' The two coil helpers feed the two snap lists:
                                            ' GetTubi2 goes to puntisnap2, and GetTubi(False) is
                                            ' added to puntisnap next to the outline vertices.
                                            puntisnap2.AddRange(tp.GetTubi2().ToArray)

                                            puntisnap.AddRange(tp.GetTubi(False).ToArray)

                                        Next


                                    End If
                                Else
                                    ' Outside executive mode the panel is a symbol at its anchor,
                                    ' and its existing Porte are kept, not rebuilt.
                                    DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                 px, py, scala, oxz, oyz, _
                                                 ptX, ptY, ptZ, pannello.ImponiPasso, False, False)


                                    ' As in the executive fallback, the Id is refreshed only after
                                    ' the draw call has used the stored one.
                                    oggetto.istanzaDisegno.Id = "P|" & GUIDLivello & "|" & pannello.GUID_Locale & "|" & oggetto.GUID & "|" & Indice

                                    formadisegnoLinea.Selected = oggetto.Selezionato
                                    formadisegnoLinea.mViewIconDelete = True
                                    formadisegnoLinea.mViewiconProperty = False
                                    ' Outside executive mode Passivo still equals the caller's
                                    ' value, so using it here matches pPassivoReal.
                                    formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Pannelli"))
                                    formadisegnoLinea.ToolTipText = codiceCompleto & pannello.Marca & " - " & pannello.Modello & " - Ø: " & pannello.De.ToString("0")

                                    ' ImponiPasso chooses between the user-imposed passo and the
                                    ' computed PassoDiCalcolo. The value and " cm" are prepended
                                    ' to the flow summary so they follow the label directly.
                                    If pannello.ImponiPasso Then
                                        formadisegnoLinea.ToolTipText = formadisegnoLinea.ToolTipText & vbCrLf & "Passo imposto da utente: "
                                        tcompleta = pannello.PassoImposto.ToString & " cm" & tcompleta
                                    Else
                                        formadisegnoLinea.ToolTipText = formadisegnoLinea.ToolTipText & vbCrLf & "Passo calcolato da TERMOLOG: "
                                        tcompleta = pannello.PassoDiCalcolo.ToString & " cm" & tcompleta
                                    End If

                                    If tcompleta <> "" Then
                                        formadisegnoLinea.ToolTipText &= tcompleta
                                    End If

                                    D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If

                                ' In executive mode these are the coil ports rebuilt above;
                                ' otherwise they are the stored symbol ports.
                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next

                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ' In executive mode with an outline, ptX and ptY were set to the
                                ' anchor above, so the comment offset is measured from the anchor.
                                ' Otherwise it is measured from what the draw call left.
                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py

                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)

                                ' Only the panel branch stamps the text Id onto the shape before
                                ' the conditional add.
                                formadisegnoLinea.Id = oggetto.istanzaDisegnoTesto.Id

                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                ' When the outline was drawn as a DrawPannello, formadisegnoLinea
                                ' was never added as an element, so this text add is its only use.
                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If

                                'SE L'OGGETTO è COLLEGA MONTANTE/DISCENDENTE

                            Case clClasseBase.E_TIPO_OGGETTO.COLLEGA
                                ' Collega objects use the generic symbol draw. Like the proviene
                                ' branch, the Id is rebuilt after the call that received the old
                                ' value.
                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, ptX, ptY, ptZ, 1, False, False)
                                oggetto.istanzaDisegno.Id = "Z|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                formadisegnoLinea.Selected = oggetto.Selezionato
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Altro"))
                                ' The tooltip joins the code, the Montante resource text and
                                ' IDCollega_Proviene. For proviene objects the Collegato_a
                                ' resource takes its place.
                                formadisegnoLinea.ToolTipText = codiceCompleto & My.Resources.Montante & CType(oggetto, clCollega).IDCollega_Proviene


                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next
                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If

                            Case clClasseBase.E_TIPO_OGGETTO.PROVIENE
                                px = oxz + oggetto.istanzaDisegno.Punti(0).X * scala
                                py = oyz - oggetto.istanzaDisegno.Punti(0).Y * scala

                                DisegnaElementoImpianto(formadisegnoLinea, oggetto.TipoOggetto, ScegliColore(oggetto), _
                                                  oggetto.istanzaDisegno.SpessoreLinea, oggetto.istanzaDisegno.TubiSpline, _
                                                  oggetto.istanzaDisegno.Id, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, _
                                                  px, py, scala, oxz, oyz, ptX, ptY, ptZ, 1, False, False)

                                ' Proviene shapes use Id letter X; apart from that letter, the
                                ' tooltip text and the cast, the branch matches the collega
                                ' branch.
                                oggetto.istanzaDisegno.Id = "X|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice
                                formadisegnoLinea.Selected = oggetto.Selezionato
                                formadisegnoLinea.mViewIconDelete = True
                                formadisegnoLinea.mViewiconProperty = False
                                formadisegnoLinea.Passive = Passivo Or oggetto.istanzaDisegno.Bloccato OrElse Not (Me.Filtro_Attivo("Altro"))
                                ' The cast to clProviene supplies the linked identifier, which is
                                ' appended without a separator after the resource string.
                                formadisegnoLinea.ToolTipText = codiceCompleto & My.Resources.Collegato_a & CType(oggetto, clProviene).IDCollega_Proviene

                                If tcompleta <> "" Then
                                    formadisegnoLinea.ToolTipText &= tcompleta
                                End If
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegno.LayerName)
                                D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)

                                Dim jj As Int16
                                For jj = 0 To oggetto.istanzaDisegno.Porte.Count - 1
                                    listapunti.Add(New PointF(oggetto.istanzaDisegno.Porte(jj).x, oggetto.istanzaDisegno.Porte(jj).y))
                                Next
                                oggetto.istanzaDisegnoTesto.Spessore = oggetto.istanzaDisegno.Spessore
                                oggetto.istanzaDisegnoTesto.LayerName = oggetto.istanzaDisegno.LayerName
                                oggetto.istanzaDisegnoTesto.Rotazione = oggetto.istanzaDisegno.Rotazione
                                oggetto.istanzaDisegnoTesto.SpessoreLinea = oggetto.istanzaDisegno.SpessoreLinea
                                oggetto.istanzaDisegnoTesto.ColoreFill = oggetto.istanzaDisegno.ColoreFill
                                oggetto.istanzaDisegnoTesto.Colore = oggetto.istanzaDisegno.Colore
                                oggetto.istanzaDisegnoTesto.ColoreTesto = oggetto.istanzaDisegno.ColoreTesto
                                oggetto.istanzaDisegnoTesto.TipoOggetto = oggetto.istanzaDisegno.TipoOggetto

                                ptX += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                ptY += (oggetto.istanzaDisegno.Commento_SpostaY * scala)
                                oxo = px
                                oyo = py
                                px += (oggetto.istanzaDisegno.Commento_SpostaX * scala)
                                py += (oggetto.istanzaDisegno.Commento_SpostaY * scala)

                                testo = CambiaTesto(Impianto, oggetto.istanzaDisegno.Commento, oggetto)

                                oggetto.istanzaDisegnoTesto.Id = "B|" & GUIDLivello & "|" & oggetto.GUID & "|" & Indice

                                Disegna_Testo(formadisegnoLinea, ScegliColoreTesto(oggetto), _
                                 oggetto.istanzaDisegno.AllineaH, _
                                 oggetto.istanzaDisegno.AllineaV, _
                                 oggetto.istanzaDisegnoTesto.Id, oggetto.istanzaDisegno.Ghost, oggetto.istanzaDisegno.Rotazione, oggetto.istanzaDisegno.Porte, px, py, ptX, ptY, ptZ, _
                                 scala, oxo, oyo, testo, oggetto.istanzaDisegno.Font, oggetto.istanzaDisegno.LineaCommento, oggetto.istanzaDisegno.ColoreLineaCommento, oggetto.istanzaDisegno.SpessoreLineaCommento, oggetto.istanzaDisegno.TipoLineaCommento, oggetto.istanzaDisegno.RuotaCommento)
                                D2DD.LayerCollection.LayerSelect(oggetto.istanzaDisegnoTesto.LayerName)

                                ' The last branch ends like the others. Once the Select ends,
                                ' control returns to the loop for the next object; no shape or
                                ' list is finalised after the loop.
                                If testo <> "" And VisualizzaCommenti And (Not (oggetto.istanzaDisegno.NascondiTesto)) Then
                                    D2DD.LayerCollection.SelectedLayer.AddNewShape(formadisegnoLinea)
                                End If


                        End Select


                    End If
                End If
            Next

        End Sub


    End Class

End Namespace
