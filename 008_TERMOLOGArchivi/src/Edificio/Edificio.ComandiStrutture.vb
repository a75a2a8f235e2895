' Builds the building's structural elements, measures wall and window areas, and tidies room
' groups. Each Comando_Aggiungi_* function creates a Struttura (door, wall, floor, ceiling,
' horizontal overhang, roof or obstacle), gives it a layer and the level name, and appends it to
' Livelli(livello).Strutture. The planar kinds first set their type and Grafica, then share
' Comando_Aggiungi_Planare for points and common properties. QTOParete relies on
' dizionarioLivelloStrutture and dizionarioFinestre, which must already map the wall GUID to its
' level and hosted windows. ArmonizzaGruppi prunes GruppiLocali in two passes, and the file also
' holds the group class and a typed output list searchable by GUID_SI.
Imports TERMOLOG.Archivi
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ElementiGrafici
Imports WW.Cad
Imports WW.Math
Imports C = WW.Cad.Drawing
Imports System.Drawing
Imports System.Collections.Generic
Imports WW.Math.Geometry
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.CalcoloUni

Namespace Global.TERMOLOG.Archivi.Edificio

    Partial Public Class Edificio
        Implements IXmlSerializable, ICloneable

        ''' <summary>
        ''' Layer names written to Grafica.Layer by the builders below; cVersoEsterno is the default
        ''' Verso whenever a caller passes an empty string.
        ''' </summary>
        Private Const cLayerPareti As String = "Pareti"
        Private Const cVersoEsterno As String = "Esterno"
        Private Const cLayerPavimenti As String = "Pavimenti"
        Private Const cLayerSoffitti As String = "Soffitti"
        Private Const cLayerCoperture As String = "Coperture"
        Private Const cLayerPorte = "Porte"
        Private Const cLayerOstacoli = "Ostacoli"

        Public Enum E_Presente
            IMPIANTO_RISCALDAMENTO
            IMPIANTO_ACS
            GENERATORI_ACS
            SOLARE_TERMICO
            SOLARE_FOTOVOLTAICO
        End Enum

        ''' <summary>
        ''' Creates a door hosted by the structure GUIDMadre, centred (MEZZERIA) at distanzadaP1
        ''' from its first point, and appends it to the level; livello must be a valid index into
        ''' Livelli.
        ''' </summary>
        Public Function Comando_Aggiungi_Porta(livello As Integer, nome As String, GUIDMadre As String, distanzadaP1 As Double, tabDb As String, idDB As Integer,
                                               U As Double, Verso As String, H As Double, L As Double, HDaTerra As Double, S As Double) As Struttura
            ' Or evaluates both comparisons; a zero height or width returns Nothing and adds
            ' nothing, so callers must check the result before using it.
            If H = 0 Or L = 0 Then Return Nothing

            ' A zero thickness falls back to 0.3, as for walls, floors, ceilings and roofs;
            ' overhangs and obstacles use 0.01 instead.
            If S = 0 Then S = 0.3
            If Verso = "" Then Verso = cVersoEsterno

            'Disegna porta
            Dim porta As New Struttura With {
                .Grafica = New Primitiva(Primitiva.ETIPO.PORTA),
                .Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA,
                .U = U,
                .GUIDMadre = GUIDMadre,
                .Verso = Verso,
                .Finestra_Allineamento = Struttura.E_TIPO_ALLINEAMENTO_FINESTRA.MEZZERIA,
                .DistanzadaP1 = distanzadaP1,
                .HDaTerra = HDaTerra,
                .idDb = idDB,
                .TabellaDB = tabDb,
                .Spessore = S
                }
            porta.Grafica.Layer = cLayerPorte

            ' The level is stored by its name, not its index, so later lookups match on
            ' Livelli(...).Nome.
            porta.Grafica.Livello = Livelli(livello).Nome
            porta.H = H
            porta.Lunghezza = L

            Livelli(livello).Strutture.Add(porta)
            Return porta
        End Function

        ''' <summary>
        ''' Reads lpunti as pairs: points 0–1 make one wall, 2–3 the next, and so on. All walls get
        ''' identical properties, and only the last one created is returned.
        ''' </summary>
        Public Function Comando_Aggiungi_Parete(livello As Integer, nome As String, lpunti As List(Of PointF), allineamento As Struttura.E_TIPO_ALLINEAMENTO, idDB As Integer, TabDB As String, U As Double, Verso As String,
                                        ColoreExt As Integer, S As Double, versore As Vector3D, Optional ColoreInt As Struttura.E_COLORE_INTERNO = Struttura.E_COLORE_INTERNO.AcciaioInox) As Struttura
            If S = 0 Then S = 0.3
            If Verso = "" Then Verso = cVersoEsterno

            Dim parete As Struttura
            ' With Step 2 and an upper bound of Count - 2, five points give i = 0 and 2, so two
            ' walls, and point 4 is ignored; fewer than two points skip the loop and the function
            ' returns Nothing.
            For i As Integer = 0 To lpunti.Count - 2 Step 2
                'Disegna parete
                parete = New Struttura
                parete.Grafica = New Primitiva(Primitiva.ETIPO.MURO)
                ' New PointF values are copied in, so the wall does not share point storage with
                ' the caller's list.
                parete.Grafica.Punti.Add(New PointF(lpunti(i).X, lpunti(i).Y))
                parete.Grafica.Punti.Add(New PointF(lpunti(i + 1).X, lpunti(i + 1).Y))
                parete.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE
                parete.U = U
                parete.Allineamento = allineamento
                parete.Verso = Verso
                parete.idDb = idDB
                parete.TabellaDB = TabDB
                parete.Proprietà.Schermo = ColoreExt
                parete.Rivestimento_Colore = ColoreInt
                parete.Spessore = S
                parete.Grafica.Layer = cLayerPareti

                parete.Grafica.Livello = Livelli(livello).Nome
                ' Both end heights start at the level height from GetHimp, so a new wall has a
                ' flat top until H1 or H2 is edited.
                parete.H1 = GetHimp(livello, 0, 0)
                parete.H2 = GetHimp(livello, 0, 0)

                Livelli(livello).Strutture.Add(parete)
            Next

            Return parete
        End Function

        ''' <summary>
        ''' Type, Grafica and layer are set before calling Comando_Aggiungi_Planare, because the
        ''' helper writes into Grafica.Punti and needs Grafica to exist already.
        ''' </summary>
        Public Function Comando_Aggiungi_Pavimento(livello As Integer, nome As String, lpunti As List(Of PointF), idDB As Integer, TabDB As String, U As Double, Verso As String,
                                        ColoreExt As Integer, S As Double, Optional ColoreInt As Struttura.E_COLORE_INTERNO = Struttura.E_COLORE_INTERNO.AcciaioInox) As Struttura
            If S = 0 Then S = 0.3
            If Verso = "" Then Verso = cVersoEsterno

            'Disegna pavimento
            Dim pavimento As New Struttura
            pavimento.Nome = nome
            pavimento.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
            pavimento.Grafica = New Primitiva(Primitiva.ETIPO.PAVIMENTO)
            pavimento.Grafica.Layer = cLayerPavimenti
            ' The helper fills in and returns the same object, so the reassignment keeps the same
            ' reference.
            pavimento = Comando_Aggiungi_Planare(livello, lpunti, idDB, TabDB, U, Verso, ColoreExt, S, ColoreInt, pavimento)
            Livelli(livello).Strutture.Add(pavimento)
            Return pavimento

        End Function

        Public Function Comando_Aggiungi_Soffitto(livello As Integer, nome As String, lpunti As List(Of PointF), idDB As Integer, TabDB As String, U As Double, Verso As String,
                                        ColoreExt As Integer, S As Double, Optional ColoreInt As Struttura.E_COLORE_INTERNO = Struttura.E_COLORE_INTERNO.AcciaioInox) As Struttura
            If S = 0 Then S = 0.3
            If Verso = "" Then Verso = cVersoEsterno

            Dim soffitto As New Struttura
            soffitto.Nome = nome
            soffitto.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
            soffitto.Grafica = New Primitiva(Primitiva.ETIPO.SOFFITTO)
            soffitto.Grafica.Layer = cLayerSoffitti
            soffitto = Comando_Aggiungi_Planare(livello, lpunti, idDB, TabDB, U, Verso, ColoreExt, S, ColoreInt, soffitto)
            Livelli(livello).Strutture.Add(soffitto)
            Return soffitto

        End Function

        ''' <summary>
        ''' Builds a horizontal overhang on the obstacles layer with Altezza 0. Unlike the floor,
        ''' ceiling and roof builders, it calls GeneraCodice on the level collection after adding.
        ''' </summary>
        Public Function Comando_Aggiungi_AggettoOrizzontale(livello As Integer, nome As String, lpunti As List(Of PointF), idDB As Integer, TabDB As String, U As Double, Verso As String,
                                        ColoreExt As Integer, S As Double, Optional ColoreInt As Struttura.E_COLORE_INTERNO = Struttura.E_COLORE_INTERNO.AcciaioInox) As Struttura
            If S = 0 Then S = 0.01
            If Verso = "" Then Verso = cVersoEsterno

            Dim aggetto As New Struttura
            'Disegna aggetto

            aggetto.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE
            aggetto.Grafica = New Primitiva(Primitiva.ETIPO.AGGETTOH)
            aggetto.Grafica.Layer = cLayerOstacoli

            aggetto.Altezza = 0
            aggetto = Comando_Aggiungi_Planare(livello, lpunti, idDB, TabDB, U, Verso, ColoreExt, S, ColoreInt, aggetto)

            Livelli(livello).Strutture.Add(aggetto)
            Livelli(livello).Strutture.GeneraCodice()
            Return aggetto

        End Function

        ''' <summary>
        ''' Takes its outline from punti3d instead of lpunti: the caller's lpunti list is cleared
        ''' and refilled with the XY projection, so the caller sees its list overwritten.
        ''' </summary>
        Public Function Comando_Aggiungi_Copertura(livello As Integer, nome As String, lpunti As List(Of PointF), punti3d As Polygon3D, idDB As Integer, TabDB As String, U As Double, Verso As String,
                                        ColoreExt As Integer, S As Double, Z As Double, Optional ColoreInt As Struttura.E_COLORE_INTERNO = Struttura.E_COLORE_INTERNO.AcciaioInox) As Struttura
            If S = 0 Then S = 0.3
            If Verso = "" Then Verso = cVersoEsterno

            Dim copertura As New Struttura
            'Disegna copertura
            copertura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA
            copertura.Grafica = New Primitiva(Primitiva.ETIPO.COPERTURA)
            copertura.Grafica.Layer = cLayerCoperture
            ' Anything the caller put in lpunti is discarded here.
            lpunti.Clear()
            For i As Integer = 0 To punti3d.Count - 1
                lpunti.Add(New PointF(punti3d(i).X, punti3d(i).Y))
            Next
            copertura = Comando_Aggiungi_Planare(livello, lpunti, idDB, TabDB, U, Verso, ColoreExt, S, ColoreInt, copertura)
            For i As Integer = 0 To punti3d.Count - 1
                ' Stores each vertex height relative to Z: a vertex at Z 7.5 with Z = 3 is stored
                ' as 4.5. This must run after Comando_Aggiungi_Planare, which sets the object and
                ' its Grafica.
                copertura.Grafica.Punti3D.Add(New Punto3D(punti3d(i).X, punti3d(i).Y, punti3d(i).Z - Z))
            Next

            Livelli(livello).Strutture.Add(copertura)
            Return copertura

        End Function

        ''' <summary>
        ''' Shared tail of the planar builders. The parameter named pavimento is any Struttura whose
        ''' Grafica was created beforehand. AddRange appends, so existing points stay in front of
        ''' the new ones. H1 and H2 both take the level height.
        ''' </summary>
        Private Function Comando_Aggiungi_Planare(livello As Integer, lpunti As List(Of PointF), idDB As Integer, TabDB As String, U As Double, Verso As String,
                                        ColoreExt As Integer, S As Double, ColoreInt As Struttura.E_COLORE_INTERNO, pavimento As Struttura) As Struttura
            pavimento.Grafica.Punti.AddRange(lpunti.ToArray)
            pavimento.U = U
            pavimento.Verso = Verso
            pavimento.idDb = idDB
            pavimento.TabellaDB = TabDB
            pavimento.Proprietà.Schermo = ColoreExt
            pavimento.Rivestimento_Colore = ColoreInt
            pavimento.Spessore = S
            pavimento.Grafica.Livello = Livelli(livello).Nome
            pavimento.H1 = GetHimp(livello, 0, 0)
            pavimento.H2 = GetHimp(livello, 0, 0)
            Return pavimento
        End Function


        ''' <summary>
        ''' Same flow as the overhang but on its own type, keeping the caller's name and height.
        ''' Altezza is set before the helper, which does not touch it.
        ''' </summary>
        Public Function Comando_Aggiungi_Ostacolo(livello As Integer, nome As String, lpunti As List(Of PointF), altezza As Single, idDB As Integer, TabDB As String, U As Double, Verso As String,
                                        ColoreExt As Integer, S As Double, Optional ColoreInt As Struttura.E_COLORE_INTERNO = Struttura.E_COLORE_INTERNO.AcciaioInox) As Struttura
            If S = 0 Then S = 0.01
            If Verso = "" Then Verso = cVersoEsterno
            Dim ostacolo As New Struttura
            ostacolo.Nome = nome
            ostacolo.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO
            ostacolo.Grafica = New Primitiva(Primitiva.ETIPO.OSTACOLO)
            ostacolo.Grafica.Layer = cLayerOstacoli

            ostacolo.Altezza = altezza
            ostacolo = Comando_Aggiungi_Planare(livello, lpunti, idDB, TabDB, U, Verso, ColoreExt, S, ColoreInt, ostacolo)

            Livelli(livello).Strutture.Add(ostacolo)
            Livelli(livello).Strutture.GeneraCodice()
            Return ostacolo

        End Function

#Region "QTO estrazione superfici"


        ''' <summary>
        ''' Has no declared return type, so the Double comes back as Object. Non-rectangular windows
        ''' use AreaFinestra; others use H × Lunghezza, e.g. 1.2 × 0.8 = 0.96.
        ''' </summary>
        Public Function QTOFinestra(finestra As Struttura)
            'soggetto finestra
            Dim areaFinestra As Double
            If finestra.FinestraNonRettangolare Then
                areaFinestra += finestra.AreaFinestra
            Else
                areaFinestra += finestra.H * finestra.Lunghezza
            End If
            Return areaFinestra
        End Function

        ''' <summary>
        ''' Returns a Double array {gross, net} for a wall, with hosted window area subtracted from
        ''' both. Under On Error Resume Next, a failing statement is skipped and execution continues
        ''' with the next one.
        ''' </summary>
        Public Function QTOParete(parete As Struttura)
            On Error Resume Next

            Dim areaLordoParete As Double
            Dim areaNettaParete As Double
            Dim areaFinestre As Double = 0

            'Soggetto Parete
            Dim idLivello = dizionarioLivelloStrutture(parete.GUID)

            Dim Hnetta As Double = Me.Livelli(idLivello).hNetta

            ' H is the level height used when the wall's dimensions are automatic; Hnetta above is
            ' its net counterpart.
            Dim H As Double = GetHimp(idLivello, 0, 0)
            Dim listaFinestre As List(Of Struttura) = Nothing
            If dizionarioFinestre.ContainsKey(parete.GUID) Then
                listaFinestre = dizionarioFinestre(parete.GUID)
            End If
            ' Adds up the area of every window registered for this wall, using the same rule as
            ' QTOFinestra.
            For i As Integer = 0 To listaFinestre.Count - 1
                If listaFinestre(i).FinestraNonRettangolare Then
                    areaFinestre += listaFinestre(i).AreaFinestra
                Else
                    areaFinestre += listaFinestre(i).H * listaFinestre(i).Lunghezza
                End If
            Next


            'parete lineare
            If parete.Grafica.PoligonoIFC Is Nothing OrElse parete.Grafica.PoligonoIFC.Count = 0 Then
                Dim areaPareteLorda As Double
                ' With manual dimensions, height is HSotto plus the mean of H1 and H2; otherwise
                ' it is the level height. Width is the user value when MisuraManuale is set,
                ' otherwise the drawn length.
                Dim altezzaPareteLorda As Double = IIf(Not parete.DimensioniAuto, parete.HSotto + (parete.H1 + parete.H2) / 2, H)
                Dim larghPareteLorda As Double = IIf(parete.MisuraManuale, parete.ValoreManualeUtente, parete.Grafica.Lunghezza)

                ' Area is width × (height − HSotto). If the two base offsets differ by more than
                ' 0.01, a triangle of |HSotto − HSotto2| × width / 2 is removed. Example: width 4,
                ' height 3, HSotto 0, HSotto2 0.5 gives 12 − 1 = 11.
                areaPareteLorda = larghPareteLorda * (altezzaPareteLorda - parete.HSotto)
                If Math.Abs(parete.HSotto - parete.HSotto2) > 0.01 Then areaPareteLorda -= Math.Abs(parete.HSotto - parete.HSotto2) * larghPareteLorda / 2
                ' Writes the mean clear height back onto the wall as a side effect. In the
                ' example, 3 − 0.25 = 2.75, which matches 11 / 4.
                parete.H = altezzaPareteLorda - (parete.HSotto + parete.HSotto2) / 2

                Dim areaPareteNetta As Double
                ' Net area repeats the gross calculation with the net heights, net length and the
                ' level's hNetta.
                Dim altezzaPareteNetta As Double = IIf(Not parete.DimensioniAuto, parete.HSotto + (parete.H1Netta + parete.H2Netta) / 2, Hnetta)
                Dim larghPareteNetta As Double = IIf(parete.MisuraManuale, parete.L_A_Netta, parete.Grafica.LunghezzaNetta)

                areaPareteNetta = larghPareteNetta * (altezzaPareteNetta - parete.HSotto)
                If Math.Abs(parete.HSotto - parete.HSotto2) > 0.01 Then areaPareteNetta -= Math.Abs(parete.HSotto - parete.HSotto2) * larghPareteNetta / 2
                parete.Hnetta = altezzaPareteNetta - (parete.HSotto + parete.HSotto2) / 2
                areaLordoParete = areaPareteLorda
                areaNettaParete = areaPareteNetta
            Else ' area parete IFC
                ' Walls with an IFC polygon use its area for both gross and net, so the two values
                ' differ only if this branch is not taken.
                areaLordoParete = parete.Grafica.getAreaIFC
                areaNettaParete = areaLordoParete
            End If
            ' The same window total comes off both areas, so a wall with large openings can end up
            ' with a negative result.
            areaLordoParete -= areaFinestre
            areaNettaParete -= areaFinestre
            Return New Double() {areaLordoParete, areaNettaParete}

        End Function

#End Region

        ''' <summary>
        ''' Keeps only room groups with at least two members that are IsLocale structures in the
        ''' same idZona, then names each group after the Codice of its first member.
        ''' </summary>
        Public Sub ArmonizzaGruppi()
            On Error Resume Next

            ' arrivano ad 1 elemento
            ' locali diversi

            If GruppiLocali Is Nothing OrElse GruppiLocali.Count = 0 Then Exit Sub

            Dim listaElementi_To_Segnala_Gruppo_Da_Eliminare As New List(Of String)
            Dim listaGruppiDaEliminare As New List(Of gruppoLocali)

            ' Maps structure GUID to zone and to code for every IsLocale structure. A duplicate
            ' GUID makes Add fail; under On Error Resume Next that statement is skipped, so the
            ' first entry stays.
            Dim dizLocaliPerGUID_Struttura As New Dictionary(Of String, Integer)
            Dim dizCodiceLocalePerGuid_Struttura As New Dictionary(Of String, String)

            Dim nList As Integer
            For l As Integer = 0 To Livelli.Count - 1
                If Livelli(l).Strutture.Count > 0 Then
                    For i As Integer = 0 To Livelli(l).Strutture.Count - 1
                        If Livelli(l).Strutture(i).IsLocale Then
                            dizLocaliPerGUID_Struttura.Add(Livelli(l).Strutture(i).GUID, Livelli(l).Strutture(i).idZona)
                            dizCodiceLocalePerGuid_Struttura.Add(Livelli(l).Strutture(i).GUID, Livelli(l).Strutture(i).Codice)
                        End If
                    Next
                End If
            Next

            ' estraggo gli elementi che appartengono agli stessi locali
            For g As Integer = 0 To GruppiLocali.Count - 1
                ' First pass: members that are not IsLocale structures are dropped. A group left
                ' with fewer than two members, or that had at most one to begin with, is queued
                ' for deletion.
                If GruppiLocali(g).lista.Count > 1 Then
                    ' mi tengo solo quelli che appartengono allo stesso locale 

                    For i As Integer = 0 To GruppiLocali(g).lista.Count - 1
                        If Not dizLocaliPerGUID_Struttura.ContainsKey(GruppiLocali(g).lista(i)) Then
                            listaElementi_To_Segnala_Gruppo_Da_Eliminare.Add(GruppiLocali(g).lista(i))
                        End If
                    Next
                    ' rimuovo gli elementi non associabili
                    If listaElementi_To_Segnala_Gruppo_Da_Eliminare.Count > 0 Then
                        For Each k In listaElementi_To_Segnala_Gruppo_Da_Eliminare
                            GruppiLocali(g).lista.Remove(k)
                        Next
                        If GruppiLocali(g).lista.Count < 2 Then
                            listaGruppiDaEliminare.Add(GruppiLocali(g))
                        End If
                        listaElementi_To_Segnala_Gruppo_Da_Eliminare.Clear()
                    End If
                Else
                    listaGruppiDaEliminare.Add(GruppiLocali(g))
                End If
            Next

            ' Groups are removed after the loop, because removing them inside the indexed loop
            ' would shift the later indexes.
            If listaGruppiDaEliminare.Count > 0 Then
                For Each k In listaGruppiDaEliminare
                    GruppiLocali.Remove(k)
                Next
                listaGruppiDaEliminare.Clear()
            End If
            If GruppiLocali.Count = 0 Then Exit Sub
            For g As Integer = 0 To GruppiLocali.Count - 1
                ' The scratch list is shared across groups, so it is emptied before each one.
                listaElementi_To_Segnala_Gruppo_Da_Eliminare.Clear()
                ' Second pass: the first member's zone is the reference. A(2), B(2), C(5) loses C
                ' and keeps two members; A(5), B(2), C(2) loses B and C, and the group is then
                ' deleted.
                nList = dizLocaliPerGUID_Struttura(GruppiLocali(g).lista(0))
                For i As Integer = 1 To GruppiLocali(g).lista.Count - 1
                    If nList <> dizLocaliPerGUID_Struttura(GruppiLocali(g).lista(i)) Then
                        listaElementi_To_Segnala_Gruppo_Da_Eliminare.Add(GruppiLocali(g).lista(i))
                    End If
                Next
                If listaElementi_To_Segnala_Gruppo_Da_Eliminare.Count > 0 Then
                    For Each k In listaElementi_To_Segnala_Gruppo_Da_Eliminare
                        GruppiLocali(g).lista.Remove(k)
                    Next
                    If GruppiLocali(g).lista.Count < 2 Then
                        listaGruppiDaEliminare.Add(GruppiLocali(g))
                    End If
                End If
            Next
            If listaGruppiDaEliminare.Count > 0 Then
                For Each k In listaGruppiDaEliminare
                    GruppiLocali.Remove(k)
                Next
            End If

            ' imposto le stanze
            For g As Integer = 0 To GruppiLocali.Count - 1
                ' After both passes every remaining group has at least two members, all in one
                ' zone, so lista(0) is always present.
                GruppiLocali(g).nome = dizCodiceLocalePerGuid_Struttura(GruppiLocali(g).lista(0))
            Next

        End Sub

    End Class

    ''' <summary>
    ''' A named group of structure GUIDs with an open flag. Its constructor gives each new instance
    ''' a fresh GUID string.
    ''' </summary>
    <Serializable>
    Public Class gruppoLocali
        Implements ICloneable, IXmlSerializable
        Public nome As String
        Public guid As String

        Public Aperto As Boolean
        Public lista As New List(Of String)
        Public Sub New()
            guid = System.Guid.NewGuid.ToString
        End Sub
        Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml

        End Sub

        Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml

        End Sub

        ''' <summary>
        ''' The clone gets its own copy of lista, so adding or removing members on either side does
        ''' not affect the other; the strings themselves are shared.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim gr As New gruppoLocali()
            gr.nome = nome
            ' Overwrites the fresh GUID from the constructor, so the clone keeps the source's
            ' identity.
            gr.guid = guid
            gr.Aperto = Aperto
            If lista IsNot Nothing Then
                gr.lista = New List(Of String)(lista)
            Else
                gr.lista = Nothing
            End If
            Return gr
        End Function

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' A typed List of output items, serialized under the XML root element USI_Outs; Add, Item and
    ''' Remove just forward to the base list.
    ''' </summary>
    <Serializable()>
    <XmlRoot("USI_Outs")>
    Public Class clUI_Collezione_OUTPUT_PerOgni_SI_2013
        Inherits List(Of clUI_OUTPUT_PerOgni_SI_2013)

        Public Sub New()
        End Sub

#Region "Methods"
        'Add method for the collection item type
        Public Overloads Sub Add(ByVal item As clUI_OUTPUT_PerOgni_SI_2013)
            MyBase.Add(item)
        End Sub

        ' The code below is responsible to bind the collection.
        Public Default Overloads Property Item(ByVal index As Integer) As clUI_OUTPUT_PerOgni_SI_2013
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As clUI_OUTPUT_PerOgni_SI_2013)
                MyBase.Item(index) = value
            End Set
        End Property

        'Remove method for the collection item type
        Public Overloads Function Remove(ByVal item As clUI_OUTPUT_PerOgni_SI_2013) As Boolean
            Return MyBase.Remove(item)
        End Function

        ''' <summary>
        ''' Linear search that returns the first item whose GUID_SI matches exactly, or Nothing if
        ''' none does.
        ''' </summary>
        Public Function FindBy_GUID_SI(ByVal GUID_SI As String) As clUI_OUTPUT_PerOgni_SI_2013
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).GUID_SI = GUID_SI Then Return Me.Item(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Looks up the item at indice and removes it by value, which removes the first equal
        ''' occurrence. An out-of-range index raises an error that On Error Resume Next skips, so
        ''' nothing is removed.
        ''' </summary>
        Public Overloads Sub Remove(ByVal indice As Integer)
            On Error Resume Next
            Me.Remove(MyBase.Item(indice))
        End Sub

#End Region
    End Class

End Namespace
