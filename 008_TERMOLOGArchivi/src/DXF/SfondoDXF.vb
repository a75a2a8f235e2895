' Holds one drawing background: a raster image referenced by file path, vector lines and texts
' imported from a DXF or DWG file, or both, together with its layers and their visibility and snap
' flags. ImportaDXF and ImportaBMP fill the state, and Trasla, ruota and specchia edit it in
' place. Each edit can first call Copia, which appends a duplicate and returns where it starts, so
' that only the duplicate is moved. ReadXml and WriteXml store the same state in one fixed element
' order and must stay in step. The two layer dictionaries are filled lazily from ListaLayerDXF and
' are refilled only after being emptied.
Imports System.IO
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports Resources = TERMOLOG.Archivi.My.Resources.Resources
Imports WW.Cad
Imports WW.Cad.Drawing
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Cad.Model.Tables
Imports WW.Math
Imports WW.Math.Geometry

Namespace DXF

    ''' <summary>
    ''' Two persistence paths coexist. The XmlSerializer attributes give the public members short
    ''' names from s1 to s17, while ReadXml and WriteXml below use their own element names and their
    ''' own order.
    ''' </summary>
    <Serializable()> _
    <Xml.Serialization.XmlRoot("SfondoDXF")> _
    Public Class SfondoDXF
        Implements ICloneable
        Implements IDisposable

        ''' <summary>
        ''' Path of the source drawing or image. ImportaDXF and ImportaBMP set it to the copy inside
        ''' Destinazione, ReadXml sets it from NomeFile, and SetFileName sets it directly.
        ''' EliminaSfondo empties it once neither image nor layers remain.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s1")> _
        Public Property p_nomefile As String

        ''' <summary>
        ''' Only the file-name part of p_nomefile is kept and joined to ClGlobal.folderTemp, so the
        ''' result points into the temporary folder whatever folder p_nomefile named. ruota and
        ''' specchia hand the image at this path, not at p_nomefile, to Immagini.
        ''' </summary>
        Public ReadOnly Property FileName As String
            Get
                Return Path.Combine(ClGlobal.folderTemp, Path.GetFileName(p_nomefile))
            End Get
        End Property

        ''' <summary>
        ''' WriteXml stores this as four separate numbers and ReadXml rebuilds the RectangleF from
        ''' them; Clone copies it as it is.
        ''' </summary>
        <xml.serialization.XmlElement("s2")>
        Public Property BMPSize As RectangleF

        <Xml.Serialization.XmlAttribute("s3")> _
        Public Property IsBMP As Boolean

        ''' <summary>
        ''' True only when at least one layer is listed, so lines or texts without any layer entry
        ''' do not make the background vector. EliminaSfondo uses this to decide whether to forget
        ''' the file name.
        ''' </summary>
        Public ReadOnly Property isVettoriale As Boolean
            Get
                If ListaLayerDXF IsNot Nothing AndAlso ListaLayerDXF.Count > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Fixed-size array resized with ReDim. Some slots can hold default lines whose Layer is
        ''' empty: gaps left by ImportaDXF and the spare last slot from ReadXml or Clone. WriteXml
        ''' skips those entries.
        ''' </summary>
        <xml.serialization.XmlElement("s4")>
        Public ListaLinee() As CoordinatesCollector.LineaDXF

        ''' <summary>
        ''' Texts kept in a List; the transform methods rebuild its entries rather than editing
        ''' them.
        ''' </summary>
        <Xml.Serialization.XmlArray("s5"), Xml.Serialization.XmlArrayItem("s")> _
        Public Property ListTesti As List(Of CoordinatesCollector.TestoDXF)

        <Xml.Serialization.XmlArray("s6"), Xml.Serialization.XmlArrayItem("s")> _
        Public Property ListaLayerDXF As List(Of LayerDXF)

        <Xml.Serialization.XmlIgnore()>
        Private Property pDizionarioLayer As New Dictionary(Of String, Boolean)

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property DizionarioLayer As Dictionary(Of String, Boolean)
            Get
                'va popolato
                On Error Resume Next
                ' Filled only while empty. The first read copies Nome to Visibile for each layer,
                ' keeping the first entry when a name repeats, and later reads return the same
                ' dictionary. A later change to a layer's Visibile therefore shows here only after
                ' the cache is emptied. With no layers the dictionary stays empty and the loop
                ' simply runs again on the next read.
                If pDizionarioLayer.Count = 0 Then
                    If ListaLayerDXF IsNot Nothing Then
                        For i As Integer = 0 To ListaLayerDXF.Count - 1
                            If pDizionarioLayer.ContainsKey(ListaLayerDXF(i).Nome) = False Then pDizionarioLayer.Add(ListaLayerDXF(i).Nome, ListaLayerDXF(i).Visibile)
                        Next
                    End If
                End If
                Return pDizionarioLayer
            End Get
        End Property

        ''' <summary>
        ''' Same kind of cache as pDizionarioLayer, but holding each layer's Snap flag; it is
        ''' emptied and refilled under the same rules.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()>
        Private Property pDizionarioLayerSnap As New Dictionary(Of String, Boolean)

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property DizionarioLayerSnap As Dictionary(Of String, Boolean)
            Get
                'va popolato
                On Error Resume Next
                ' Built exactly like DizionarioLayer, with the first name winning on duplicates,
                ' but from the Snap flag.
                If pDizionarioLayerSnap.Count = 0 Then
                    If ListaLayerDXF IsNot Nothing Then
                        For i As Integer = 0 To ListaLayerDXF.Count - 1
                            If pDizionarioLayerSnap.ContainsKey(ListaLayerDXF(i).Nome) = False Then pDizionarioLayerSnap.Add(ListaLayerDXF(i).Nome, ListaLayerDXF(i).Snap)
                        Next
                    End If
                End If
                Return pDizionarioLayerSnap
            End Get
        End Property

        ''' <summary>
        ''' Scale of the vector import. ImportaDXF sets it from Scalat, and ScalaImmagine sets it
        ''' equal to ScalaBMP.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s7")> _
        Public Property Scala As Single

        ''' <summary>
        ''' WriteXml stores DeltaX and Deltay as deltaXDXF and deltaYDXF. The geometry methods in
        ''' this class never change them; they move the line and text coordinates directly.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s8")> _
        Public Property DeltaX As Single

        <Xml.Serialization.XmlAttribute("s9")> _
        Public Property Deltay As Single

        <Xml.Serialization.XmlAttribute("s10")> _
        Public Property ScalaBMP As Single

        ''' <summary>
        ''' Image offset. Trasla adds dx to DeltaXBMP but subtracts dy from DeltayBMP, and specchia
        ''' stores the mirrored Y with its sign flipped, so in those two methods the image Y runs
        ''' opposite to the vector Y.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s11")> _
        Public Property DeltaXBMP As Single

        <Xml.Serialization.XmlAttribute("s12")> _
        Public Property DeltayBMP As Single

        <Xml.Serialization.XmlAttribute("s13")> _
        Public Property UsaColoreGrigio As Boolean

        <Xml.Serialization.XmlElement("s14")>
        Public Property ColoreGrigio As Color

        ''' <summary>
        ''' When the cga element is missing, ReadXml falls back to the red component of
        ''' ColoreGrigio.
        ''' </summary>
        <Xml.Serialization.XmlElement("s17")>
        Public Property ColoreGrigioAttenua As Integer

        ''' <summary>
        ''' Restituisce o imposta lo sfondo come visibile
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("s15")> _
        Public Property Visibile As Boolean

        ''' <summary>
        ''' Every new instance, clones included, gets a fresh GUID. ReadXml replaces it only when a
        ''' g element is present.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s16")>
        Public Property GUID As String = System.Guid.NewGuid.ToString

        ''' <summary>
        ''' Sets the scale to the distance between the two picked points divided by lunghezza. For
        ''' example, points (0,0) and (300,400) are 500 apart, so with lunghezza 10 both ScalaBMP
        ''' and Scala become 50. With lunghezza 0 the Double division gives infinity, or NaN when
        ''' the points also coincide, rather than an error.
        ''' </summary>
        Public Sub ScalaImmagine(ByVal xp1 As Single, ByVal yp1 As Single, ByVal xp2 As Single, ByVal yp2 As Single, ByVal lunghezza As Single)
            'ridimensiona l'immagine
            On Error Resume Next
            ScalaBMP = Math.Sqrt((xp1 - xp2) ^ 2 + (yp1 - yp2) ^ 2) / lunghezza
            Scala = ScalaBMP
        End Sub

        ''' <summary>
        ''' True when there are more than two lines or at least one text. With both lists Nothing
        ''' the result is False whatever IsBMP is. With only one list Nothing, reading it raises in
        ''' the Else branch and Resume Next lands on Return False. Three lines with ListTesti
        ''' Nothing still return True, because OrElse stops before ListTesti is read.
        ''' </summary>
        Public Function canCopy() As Boolean
            On Error Resume Next
            If Me.ListaLinee Is Nothing AndAlso Me.ListTesti Is Nothing Then
                If Me.IsBMP = True Then Return False
            Else
                If Me.ListaLinee.Length > 2 OrElse Me.ListTesti.Count > 0 Then Return True
                Return False
            End If
            Return False
        End Function

        ''' <summary>
        ''' Asks only when canCopy is True and returns True on Yes. Otherwise the function ends
        ''' without an assignment and returns the Boolean default, False.
        ''' </summary>
        Public Function ChiediCopia() As Boolean
            On Error Resume Next
            If Me.canCopy Then
                Return MsgBox("Vuoi anche copiare lo sfondo vettoriale?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Resources.Attenzione) = MsgBoxResult.Yes
            End If
        End Function

        ''' <summary>
        ''' Moves the vector data by (dx,dy), the image offset, or both. With faicopia, Copia first
        ''' appends an unshifted duplicate and sets i1 and i2 to where it starts, so the loops below
        ''' move only the duplicate. Without it, i1 and i2 stay 0 and everything moves. The image
        ''' branch does not check IsBMP.
        ''' </summary>
        Public Sub Trasla(ByVal dx As Single, ByVal dy As Single, faicopia As Boolean, vettoriale As Boolean, immagine As Boolean)
            'trasla lo sfondo
            'ATTENZIONE NON LO RUOTA NELLA SCRIVANIA
            'Aggiornato senza copia delle linee 19/6/06
            Dim i1, i2 As Integer

            On Error Resume Next

            ' Copia duplicates only lines and texts, so with faicopia the image itself is moved
            ' rather than copied.
            If faicopia = True Then Copia(0, 0, i1, i2)

            'traslo immagine
            On Error Resume Next

            If immagine = True Then
                DeltaXBMP += dx
                DeltayBMP -= dy
            End If

            'traslo vettoriale
            If vettoriale = True Then
                For j As Integer = i1 To ListaLinee.Length - 1
                    Dim xx As Double = ListaLinee(j).p1.X + dx
                    Dim yy As Double = ListaLinee(j).p1.Y + dy

                    ' Each line is read into a local, given both shifted endpoints and stored back
                    ' in the same slot.
                    Dim L = ListaLinee(j)

                    L.p1 = New PointF(xx, yy)

                    xx = ListaLinee(j).p2.X + dx
                    yy = ListaLinee(j).p2.Y + dy

                    L.p2 = New PointF(xx, yy)

                    ListaLinee(j) = L
                Next

                ' Texts are rebuilt into a new list instead of being edited in place. The rebuild
                ' also turns spaces in Layer into underscores and white text into black, as
                ' ImportaDXF does.
                Dim ListaTestiNew As New List(Of CoordinatesCollector.TestoDXF)

                'stessa cosa x i testi
                For j As Integer = i2 To ListTesti.Count - 1
                    Dim xx As Double = ListTesti(j).p.X + dx
                    Dim yy As Double = ListTesti(j).p.Y + dy
                    Dim t As New CoordinatesCollector.TestoDXF
                    t.p = New PointF(xx, yy)
                    t.Colore = ListTesti(j).Colore
                    t.Layer = Replace(ListTesti(j).Layer, " ", "_")
                    t.Rotazione = ListTesti(j).Rotazione
                    t.AllineaH = ListTesti(j).AllineaH
                    t.AllineaV = ListTesti(j).AllineaV
                    If t.Colore = Color.White Then t.Colore = Color.Black
                    t.Font = ListTesti(j).Font
                    t.Testo = ListTesti(j).Testo
                    ListaTestiNew.Add(t)

                Next j

                ' Without a copy, the whole list is replaced by the moved texts. With a copy, only
                ' the tail from i2 onward is swapped. For example, with 3 texts Copia makes 6 and
                ' sets i2 to 3; the loop builds 3 moved texts, RemoveRange(3,3) drops the unmoved
                ' duplicates and AddRange appends the moved ones, leaving the originals first.
                If faicopia = False Then ListTesti.Clear() Else ListTesti.RemoveRange(i2, ListTesti.Count - i2)
                ListTesti.AddRange(ListaTestiNew.ToArray)
            End If
        End Sub

        ''' <summary>
        ''' Rotates the vector data, the image, or both about (xc,yc) by angolo degrees, with the
        ''' same copy-first option as Trasla. The formula x' = dx cos + dy sin, y' = -dx sin + dy
        ''' cos turns (1,0) relative to the centre into (0,-1) when angolo is 90. Only text
        ''' insertion points turn; each text's Rotazione is copied unchanged.
        ''' </summary>
        Public Sub ruota(ByVal xc As Single, ByVal yc As Single, ByVal angolo As Single, faicopia As Boolean, vettoriale As Boolean, immagine As Boolean)
            'ruota lo sfondo rispetto a yc xc di angolo
            'ATTENZIONE NON LO RUOTA NELLA SCRIVANIA
            Dim i1, i2 As Integer

            On Error Resume Next

            If faicopia = True Then Copia(0, 0, i1, i2)

            'ruoto immagine
            If IsBMP = True AndAlso immagine = True Then
                ' Unlike Trasla, the image branch also requires IsBMP. The vector from the image
                ' offset to the centre is rotated with the same formula and added to the centre.
                ' Immagini.RuotaImmagine then receives the temporary-folder file with angolo still
                ' in degrees.
                Dim dx2 As Double = xc - DeltaXBMP
                Dim dy2 As Double = yc - DeltayBMP

                Dim rad As Double = angolo * Math.PI / 180
                Dim x_ As Double = dx2 * Math.Cos(rad) + dy2 * Math.Sin(rad)
                Dim y_ As Double = -dx2 * Math.Sin(rad) + dy2 * Math.Cos(rad)

                DeltaXBMP = xc + x_
                DeltayBMP = yc + y_

                Immagini.RuotaImmagine(Me.FileName, angolo)
            End If

            If vettoriale = True Then
                'angolo in radianti
                angolo *= Math.PI / 180

                For j As Integer = i1 To ListaLinee.Length - 1
                    Dim dx As Double = ListaLinee(j).p1.X - xc
                    Dim dy As Double = ListaLinee(j).p1.Y - yc

                    Dim x_ As Double = dx * Math.Cos(angolo) + dy * Math.Sin(angolo)
                    Dim y_ As Double = -dx * Math.Sin(angolo) + dy * Math.Cos(angolo)

                    x_ += xc
                    y_ += yc

                    Dim L = ListaLinee(j)

                    dx = ListaLinee(j).p2.X - xc
                    dy = ListaLinee(j).p2.Y - yc

                    L.p1 = New PointF(x_, y_)

                    x_ = dx * Math.Cos(angolo) + dy * Math.Sin(angolo)
                    y_ = -dx * Math.Sin(angolo) + dy * Math.Cos(angolo)

                    x_ += xc
                    y_ += yc

                    L.p2 = New PointF(x_, y_)

                    ListaLinee(j) = L

                Next


                'stessa cosa x i testi
                Dim ListaTestiNew As New List(Of CoordinatesCollector.TestoDXF)

                For j As Integer = i2 To ListTesti.Count - 1
                    Dim xx As Double = ListTesti(j).p.X - xc
                    Dim yy As Double = ListTesti(j).p.Y - yc

                    Dim x_ As Double = xx * Math.Cos(angolo) + yy * Math.Sin(angolo)
                    Dim y_ As Double = -xx * Math.Sin(angolo) + yy * Math.Cos(angolo)

                    x_ += xc
                    y_ += yc

                    Dim t As New CoordinatesCollector.TestoDXF
                    t.p = New PointF(x_, y_)
                    t.Colore = ListTesti(j).Colore
                    t.Layer = Replace(ListTesti(j).Layer, " ", "_")
                    t.Rotazione = ListTesti(j).Rotazione
                    t.AllineaH = ListTesti(j).AllineaH
                    t.AllineaV = ListTesti(j).AllineaV
                    If t.Colore = Color.White Then t.Colore = Color.Black
                    t.Font = ListTesti(j).Font
                    t.Testo = ListTesti(j).Testo
                    ListaTestiNew.Add(t)
                Next j

                ' Same tail replacement as in Trasla. The rotated duplicates from i2 onward
                ' replace the unrotated ones, or the whole list is replaced when there is no copy.
                If faicopia = False Then ListTesti.Clear() Else ListTesti.RemoveRange(i2, ListTesti.Count - i2)
                ListTesti.AddRange(ListaTestiNew.ToArray)
            End If
        End Sub

        ''' <summary>
        ''' Mirrors the vector data, the image, or both across the axis L built from the two points.
        ''' Each point P goes to Q + (Q - P), that is 2Q - P, where Q is its closest point on L.
        ''' With L along X through the origin, (2,3) has Q = (2,0) and becomes (2,-3). This method
        ''' has no On Error handler, so a failure in Copia or in the loops reaches the caller.
        ''' </summary>
        Public Sub specchia(ByVal xp1 As Single, ByVal yp1 As Single,
                            ByVal xp2 As Single, ByVal yp2 As Single, faicopia As Boolean, vettoriale As Boolean, immagine As Boolean)
            'specchia lo sfondo rispetto all'asse points.x - points.y (intersezione ortogonale)
            Dim i1, i2 As Integer
            If faicopia = True Then Copia(0, 0, i1, i2)

            Dim xx, yy As Double

            'mi definisco la retta
            Dim L As New Line2D(xp1, yp1, xp2 - xp1, yp2 - yp1)

            If IsBMP = True AndAlso immagine = True Then
                xx = DeltaXBMP
                yy = DeltayBMP

                ' The image offset is mirrored like any point. The angle between the
                ' offset-to-foot vector and the X axis, converted from radians to degrees, goes to
                ' Immagini.Flippa with the temporary-folder file. The new Y offset is stored
                ' negated.
                Dim PuntoCercato = L.GetClosestPoint(New Point2D(xx, yy))

                Dim Vettore = New Vector2D(PuntoCercato.X - DeltaXBMP, PuntoCercato.Y - DeltayBMP)

                Dim angolo As Single = Vector2D.GetAngle(Vettore, Vector2D.XAxis) * 180 / Math.PI

                Immagini.Flippa(Me.FileName, False, angolo)

                DeltaXBMP = PuntoCercato.X + Vettore.X
                DeltayBMP = -(PuntoCercato.Y + Vettore.Y)
            End If

            If vettoriale = True Then

                For j As Integer = i1 To ListaLinee.Length - 1
                    xx = ListaLinee(j).p1.X
                    yy = ListaLinee(j).p1.Y

                    'controparte simmetrica
                    Dim PuntoCercato = L.GetClosestPoint(New Point2D(xx, yy))

                    ' Vettore runs from the point to its foot on the axis, so adding it to the
                    ' foot once more lands on the mirror image.
                    Dim Vettore = New Vector2D(PuntoCercato.X - ListaLinee(j).p1.X, PuntoCercato.Y - ListaLinee(j).p1.Y)

                    Dim LL = ListaLinee(j)
                    LL.p1 = New PointF(PuntoCercato.X + Vettore.X, PuntoCercato.Y + Vettore.Y)

                    'stessa cosa con punto 2
                    xx = ListaLinee(j).p2.X
                    yy = ListaLinee(j).p2.Y

                    'controparte simmetrica
                    PuntoCercato = L.GetClosestPoint(New Point2D(xx, yy))

                    Vettore = New Vector2D(PuntoCercato.X - ListaLinee(j).p2.X, PuntoCercato.Y - ListaLinee(j).p2.Y)

                    LL.p2 = New PointF(PuntoCercato.X + Vettore.X, PuntoCercato.Y + Vettore.Y)

                    'riassegno
                    ListaLinee(j) = LL
                Next

                Dim ListaTestiNew As New List(Of CoordinatesCollector.TestoDXF)

                'stessa cosa per la lista dei testi
                For j As Integer = i2 To ListTesti.Count - 1
                    xx = ListTesti(j).p.X
                    yy = ListTesti(j).p.Y

                    'controparte simmetrica
                    Dim PuntoCercato = L.GetClosestPoint(New Point2D(xx, yy))

                    Dim Vettore = New Vector2D(PuntoCercato.X - ListTesti(j).p.X, PuntoCercato.Y - ListTesti(j).p.Y)

                    Dim t As New CoordinatesCollector.TestoDXF
                    t.p = New PointF(PuntoCercato.X + Vettore.X, PuntoCercato.Y + Vettore.Y)
                    t.Colore = ListTesti(j).Colore
                    t.Layer = Replace(ListTesti(j).Layer, " ", "_")
                    t.Rotazione = ListTesti(j).Rotazione
                    t.AllineaH = ListTesti(j).AllineaH
                    t.AllineaV = ListTesti(j).AllineaV
                    If t.Colore = Color.White Then t.Colore = Color.Black
                    t.Font = ListTesti(j).Font
                    t.Testo = ListTesti(j).Testo
                    ListaTestiNew.Add(t)
                Next

                ' Same tail replacement as in Trasla and ruota.
                If faicopia = False Then ListTesti.Clear() Else ListTesti.RemoveRange(i2, ListTesti.Count - i2)
                ListTesti.AddRange(ListaTestiNew.ToArray)

            End If

        End Sub

        ''' <summary>
        ''' Appends a shifted duplicate of every line and text, and returns in i1 and i2 the index
        ''' where each duplicate run starts. With 4 lines, c is 4, the array grows to 8, and slots 4
        ''' to 7 receive shifted copies of slots 0 to 3, so i1 is 4. An empty array stays empty and
        ''' i1 is 0.
        ''' </summary>
        Public Sub Copia(ByVal dx As Single, ByVal dy As Single, ByRef i1 As Integer, ByRef i2 As Integer)
            'c = conta
            'allarga la scrivania della nuova dimensione
            'in più se esistono testi o linee copiale

            Dim c As Integer

            'allarga l'array di pick fino a che può contenere
            'il numero delle variabili
            c = ListaLinee.Length
            i1 = c

            ReDim Preserve ListaLinee(c * 2 - 1)

            'copiale
            For j As Integer = c To ListaLinee.Length - 1
                ListaLinee(j) = ListaLinee(j - c)


                Dim L = ListaLinee(j)

                L.p1 = New PointF(ListaLinee(j).p1.X + dx, ListaLinee(j).p1.Y + dy)

                L.p2 = New PointF(ListaLinee(j).p2.X + dx, ListaLinee(j).p2.Y + dy)

                ListaLinee(j) = L
            Next

            c = ListTesti.Count
            i2 = c
            ' ToArray takes a snapshot first, so exactly c texts are appended, and the loop then
            ' shifts only the appended items from c onward.
            ListTesti.AddRange(ListTesti.ToArray)

            'x la somma a tutti i punt!
            For j As Integer = c To ListTesti.Count - 1
                'trova i punti
                Dim punt As PointF = ListTesti(j).p
                punt.X += dx
                punt.Y += dy

                Dim t As New CoordinatesCollector.TestoDXF
                t = ListTesti(j)
                t.p = New PointF(punt.X, punt.Y)
                ListTesti(j) = t

            Next

        End Sub

        Public Sub AccendiSpegniLayer(nome As String)
            'se ha eliminato uno layer oppure lo ha spento
        End Sub

        ''' <summary>
        ''' Removes every line, text and layer entry whose layer name matches, ignoring case under
        ''' the current culture. The remaining lines are packed into a new array in their original
        ''' order, and each rebuilt line gets Spessore 1 whatever it had before.
        ''' </summary>
        Public Sub EliminaLayer(layer As String)
            'elimina gli oggetti fisicamente e poi
            'abbassa tutti gli array!!!

            Dim nuovalista As New List(Of CoordinatesCollector.LineaDXF)

            For j As Integer = 0 To Me.ListaLinee.Length - 1
                'se trova il layer lo carica come elemento
                'vivo
                If String.Equals(Me.ListaLinee(j).Layer, layer, StringComparison.CurrentCultureIgnoreCase) = False Then nuovalista.Add(Me.ListaLinee(j))
                'altrimenti non lo carica non lo salva e gli elementi ,
                'vivi successivi saliranno di grado, come si dice,
            Next

            ' ReDim without Preserve drops the old contents, which is fine because the survivors
            ' are already held in nuovalista. When nothing survives, Count - 1 is -1 and the
            ' result is a zero-length array.
            ReDim Me.ListaLinee(nuovalista.Count - 1)

            For j As Integer = 0 To nuovalista.Count - 1
                Dim l As New CoordinatesCollector.LineaDXF
                l.Spessore = 1 'ma proprio uno
                With l
                    .p1 = New PointF(nuovalista(j).p1.X, nuovalista(j).p1.Y)
                    .p2 = New PointF(nuovalista(j).p2.X, nuovalista(j).p2.Y)
                    .Colore = nuovalista(j).Colore
                    .TipoLinea = nuovalista(j).TipoLinea
                    'infine
                    .Layer = nuovalista(j).Layer
                End With
                Me.ListaLinee(j) = l
            Next

            ListTesti.RemoveAll(Function(p) p.Layer.Equals(layer, StringComparison.CurrentCultureIgnoreCase))

            ListaLayerDXF.RemoveAll(Function(p) p.Nome.Equals(layer, StringComparison.CurrentCultureIgnoreCase))
        End Sub

        ''' <summary>
        ''' Finds the centre of the drawing's bounding box in the file's own units. The file is read
        ''' as DXF when its name ends in .dxf in any case, and as DWG otherwise. ImportaDXF
        ''' multiplies the result by Scalat itself.
        ''' </summary>
        Private Sub CalcolaIngombroDXF(scala As Single, ByRef Ox As Single, ByRef Oy As Single)
            On Error Resume Next

            Dim disegno As DxfModel
            If p_nomefile.ToLower.EndsWith(".dxf") = True Then
                disegno = DxfReader.Read(p_nomefile)
            Else
                disegno = DwgReader.Read(p_nomefile)
            End If

            Dim bounds As New BoundsCalculator
            bounds.GetBounds(disegno)

            Ox = bounds.Bounds.Center.X
            Oy = bounds.Bounds.Center.Y
        End Sub

        ''' <summary>
        ''' Imports a DXF or DWG as the vector background. It checks that the file opens, copies it
        ''' into Destinazione, builds the layer list with visibility taken from the exclusion list,
        ''' and then loads lines and texts shifted by DeltaXDXF, DeltaYDXF and, if asked, by the
        ''' scaled drawing centre. Omitted offsets are 0. On success the earlier lines, texts and
        ''' layers are replaced.
        ''' </summary>
        Public Sub ImportaDXF(ByVal nomeFile As String, ByVal Scalat As Single, frm As frmStatus, Destinazione As String, ElencoLayerDaEscludere As String, Optional DeltaXDXF As Single = Nothing, Optional DeltaYDXF As Single = Nothing,
Optional CentraNellOrigine As Boolean = False)

            On Error Resume Next

            ' The drawing is read here only to check that it opens. Error 57 is reported with the
            ' locked-drawing message and a Nothing model with the unrecognised-format message, and
            ' both end the import before any state changes.
            Err.Clear()
            Dim nuovoSfondo As DxfModel
            If nomeFile.ToLower.EndsWith(".dxf") = True Then
                nuovoSfondo = DxfReader.Read(nomeFile)
            Else
                nuovoSfondo = DwgReader.Read(nomeFile)
            End If

            If Err.Number = 57 Then
                MsgBox(Resources.Il_disegno_è_bloccato_da_un_al, MsgBoxStyle.Information, Resources.Importazione_DXF)
                Exit Sub
            ElseIf nuovoSfondo Is Nothing Then
                MsgBox(Resources.Formato_del_disegno_non_ricono, MsgBoxStyle.Information, Resources.Importazione_DXF)
                Exit Sub
            End If

            ' With an empty Destinazione nothing is copied and Path.Combine returns the bare file
            ' name. p_nomefile then holds no folder, and the File.Exists check below resolves it
            ' against the current directory.
            Dim nomedef As String = Path.GetFileName(nomeFile)

            nomedef = System.IO.Path.Combine(Destinazione, nomedef)

            'copia il dxf in application data locale
            If Destinazione <> "" Then FileCopy(nomeFile, nomedef)

            p_nomefile = nomedef

            ' Both layer caches are emptied so that their next read refills them from the new
            ' ListaLayerDXF.
            pDizionarioLayer.Clear()
            pDizionarioLayerSnap.Clear()

            Scala = Scalat

            If File.Exists(Me.p_nomefile) = False Then Exit Sub

            Dim Ox As Single
            Dim Oy As Single

            ' Ox and Oy stay 0 unless centring is asked for. For example, with a centre of
            ' (100,50) and Scalat 0.5, every point below is shifted by (-50,-25) before DeltaXDXF
            ' and DeltaYDXF are added.
            If CentraNellOrigine = True Then CalcolaIngombroDXF(Scalat, Ox, Oy)

            Dim d As New dxf()

            d.ImportaDXF(Me.p_nomefile, 0, 0, frm)

            Dim Ltesti As New List(Of CoordinatesCollector.TestoDXF)
            Dim l As List(Of CoordinatesCollector.LineaDXF)
            l = d.CaricaShapes(frm, Ltesti, Nothing, Scalat, True)

            ListaLayerDXF = New List(Of LayerDXF)

            ' Entries are separated by CR LF, and empty entries are skipped. A layer is marked for
            ' exclusion when its lowercase name contains any entry in lowercase; for example, the
            ' entry dim matches both DIM_1 and OldDims. vis then goes into the LayerDXF
            ' constructor negated.
            Dim elencoLayerDaEscludereSpezzato() As String = Split(ElencoLayerDaEscludere, vbCrLf)

            For j As Integer = 0 To d.ListaLayers.Count - 1
                Dim vis As Boolean = False
                For jj As Integer = 0 To elencoLayerDaEscludereSpezzato.Length - 1
                    If elencoLayerDaEscludereSpezzato(jj) = "" Then Continue For
                    If d.ListaLayers(j).Name.ToLower.Contains(elencoLayerDaEscludereSpezzato(jj).ToLower) = True Then
                        vis = True
                        Exit For
                    End If
                Next

                Dim nuovaLayerDXF As New LayerDXF(d.ListaLayers(j).Name, d.ListaLayers(j).Color.ToSystemDrawingColor,
                                                  Not vis, "", 0)

                ListaLayerDXF.Add(nuovaLayerDXF)
            Next

            ' The array is sized for every returned line, but a line with an empty Layer is
            ' skipped and its slot keeps a default entry, so the array can contain gaps that
            ' WriteXml later skips.
            ReDim ListaLinee(l.Count - 1)

            For j As Integer = 0 To l.Count - 1
                If l(j).Layer = "" Then Continue For

                Dim L1 As New CoordinatesCollector.LineaDXF
                L1.Spessore = 1
                L1.p1 = New PointF(l(j).p1.X + DeltaXDXF - Ox * Scalat, l(j).p1.Y + DeltaYDXF - Oy * Scalat)
                L1.p2 = New PointF(l(j).p2.X + DeltaXDXF - Ox * Scalat, l(j).p2.Y + DeltaYDXF - Oy * Scalat)
                L1.Colore = l(j).Colore
                ' White lines are stored as black and spaces in layer names become underscores,
                ' the same rewrites the transform methods apply to texts.
                If L1.Colore = Color.White Then L1.Colore = Color.Black
                L1.TipoLinea = l(j).TipoLinea
                L1.Layer = Replace(l(j).Layer, " ", "_")
                ListaLinee(j) = L1
            Next
            'caricamento dei testi
            ListTesti = New List(Of CoordinatesCollector.TestoDXF)
            For j As Integer = 0 To Ltesti.Count - 1
                If Ltesti(j).Layer = "" Then Continue For
                Dim L1 As New CoordinatesCollector.TestoDXF
                L1.p = New PointF(Ltesti(j).p.X + DeltaXDXF - Ox * Scalat, Ltesti(j).p.Y + DeltaYDXF - Oy * Scalat)
                L1.Colore = Ltesti(j).Colore
                L1.Layer = Replace(Ltesti(j).Layer, " ", "_")
                L1.Rotazione = Ltesti(j).Rotazione
                L1.AllineaH = Ltesti(j).AllineaH
                L1.AllineaV = Ltesti(j).AllineaV
                If L1.Colore = Color.White Then L1.Colore = Color.Black

                L1.Font = Ltesti(j).Font

                ' Text content is passed through ControlliStringhe.controlloStringaDaRegistrare
                ' before being stored. Texts without a layer are dropped, and because the rest are
                ' appended, the text list has no gaps.
                L1.Testo = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Ltesti(j).Testo, False)
                Me.ListTesti.Add(L1)

            Next
        End Sub

        ''' <summary>
        ''' Records an image background. p_nomefile names the copy in Destinazione, or only the bare
        ''' file name when Destinazione is empty.
        ''' </summary>
        Public Sub ImportaBMP(ByVal nomeFile As String, ByVal Scala As Single, Destinazione As String)

            On Error Resume Next

            Dim nomedef As String = Path.GetFileName(nomeFile)

            nomedef = System.IO.Path.Combine(Destinazione, nomedef)

            'copia il bitmap in application data locale x il semplice motivo che possa essere
            ' unico xestirlo senza problemi
            If Destinazione <> "" And nomeFile.ToLower = nomedef.ToLower = False Then
                ' Reached when Destinazione is not empty and the two paths differ; the chained
                ' comparison reads as (source = target) = False. Any file of the same name is
                ' overwritten.
                File.Copy(nomeFile, nomedef, True)
            End If

            p_nomefile = nomedef
        End Sub

        ''' <summary>
        ''' Drops the image, the vector data, or both. Removing the image only clears IsBMP; the
        ''' file is not deleted. Removing vector data leaves ListaLinee with one default line and
        ''' empties the texts and layers. The file name is forgotten only when neither remains: with
        ''' IsBMP already False and vettoriale True, isVettoriale becomes False and p_nomefile is
        ''' emptied.
        ''' </summary>
        Public Sub EliminaSfondo(vettoriale As Boolean, immagine As Boolean)
            'elimina lo sfondo qualunque
            If immagine = True Then IsBMP = False
            If vettoriale = True Then
                ReDim ListaLinee(0)
                ListTesti.Clear()
                ListaLayerDXF.Clear()
            End If

            'qui rimette a posto anche i nomi dei file
            If Not IsBMP AndAlso Not isVettoriale Then p_nomefile = ""
        End Sub

        ''' <summary>
        ''' Reads the format produced by WriteXml and must follow its element order: NomeFile,
        ''' Scala, optional Layers, Linee and Testi blocks, the fixed image, offset and grey-colour
        ''' elements, and then the optional cga, pVisibile, ScalaBMP group and g. Both short and
        ''' long tag names are accepted. It returns at once when the reader is not on NomeFile.
        ''' Under Resume Next, a fixed element that fails to read has its assignment skipped, and
        ''' reading goes on.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            Dim R As Integer
            Dim G As Integer
            Dim B As Integer
            Dim A As Integer
            Dim FontName As String
            Dim FontSize As Single
            Dim FontBold As Boolean
            Dim FontItalic As Boolean
            Dim FontUnderline As Boolean

            On Error Resume Next
            If reader.Name <> "NomeFile" Then Exit Sub
            Me.p_nomefile = reader.ReadElementString("NomeFile")
            Me.Scala = Val(reader.ReadElementString("Scala"))

            ListaLayerDXF = New List(Of LayerDXF)

            ' After each LayerDXF.ReadXml call, the loop continues only while the reader sits on a
            ' Layer element.
            If reader.Name = "Layers" Then 'ci finisce dentro
                reader.ReadStartElement("Layers")
                While reader.Name = "Layer"
                    Dim l As New LayerDXF
                    l.ReadXml(reader)
                    ListaLayerDXF.Add(l)
                End While
                If reader.Name = "Layers" Then reader.ReadEndElement()
            End If

            ' Without a Linee block the array keeps one default line.
            ReDim Me.ListaLinee(0)
            If reader.Name = "Linee" Then
                Dim Color As Color = Color.Black
                Dim la As String = ""
                Dim sp As Single = 1
                Dim ti As Integer = 0

                reader.ReadStartElement("Linee")
                Dim lamia As String = ""
                ' The item tag is taken from the first child: Testo, or otherwise Linea. Li, the
                ' tag WriteXml writes, is always accepted as well.
                If reader.Name = "Testo" Then lamia = "Testo" Else lamia = "Linea"

                Dim j As Integer = 0

                Err.Clear()
                ' Space for 2,000,001 lines is reserved up front, with a fallback to 1,001 slots
                ' if that allocation fails. The array grows by 1,001 slots whenever it fills,
                ' because ReDim to Length + 1000 sets a new upper bound.
                ReDim Preserve Me.ListaLinee(2000000)
                If Err.Number <> 0 Then ReDim Preserve Me.ListaLinee(1000)
                While reader.Name = lamia Or reader.Name = "Li"
                    Dim L As New CoordinatesCollector.LineaDXF
                    reader.ReadStartElement()
                    ' Colour, layer, thickness and line type live outside the loop, so an item
                    ' that omits them inherits the last value read; this undoes WriteXml, which
                    ' writes each one only when it changes. Before the first item the values are
                    ' black, no layer, thickness 1 and type 0.
                    If reader.Name = "A" Or reader.Name = "ColoreA" Then
                        A = reader.ReadElementString
                        R = reader.ReadElementString
                        G = reader.ReadElementString
                        B = reader.ReadElementString
                        Color = Color.FromArgb(A, R, G, B)
                    End If
                    L.Colore = Color
                    If reader.Name = "L" Or reader.Name = "Layer" Then la = reader.ReadElementString
                    L.Layer = Replace(la, " ", "_")
                    If reader.Name = "S" Or reader.Name = "Spessore" Then sp = reader.ReadElementString()
                    L.Spessore = sp
                    If reader.Name = "T" Or reader.Name = "TipoLinea" Then ti = CInt(reader.ReadElementString)
                    L.TipoLinea = ti
                    Dim P1 As New PointF
                    If reader.Name = "x1" Or reader.Name = "p1x" Then P1.X = Val(reader.ReadElementString())
                    If reader.Name = "y1" Or reader.Name = "p1y" Then P1.Y = Val(reader.ReadElementString())
                    L.p1 = P1
                    Dim P2 As New PointF
                    If reader.Name = "x2" Or reader.Name = "p2x" Then P2.X = Val(reader.ReadElementString())
                    If reader.Name = "y2" Or reader.Name = "p2y" Then P2.Y = Val(reader.ReadElementString())
                    L.p2 = P2
                    If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

                    'ora deve caricare solo le cose valide
                    If L.Layer = "" Then Continue While

                    Me.ListaLinee(j) = L
                    j += 1
                    If j > Me.ListaLinee.Length - 1 Then ReDim Preserve Me.ListaLinee(Me.ListaLinee.Length + 1000)
                    L = Nothing
                End While
                ' j is the count of stored lines, and ReDim Preserve to upper bound j keeps j + 1
                ' slots. For example, three lines give an array of four whose last entry is a
                ' default line with no layer.
                ReDim Preserve ListaLinee(j)
                If reader.Name = "Linee" Then reader.ReadEndElement()
            End If

            Me.ListTesti = New List(Of CoordinatesCollector.TestoDXF)
            If reader.Name = "Testi" Then
                Dim Color As Color = Color.Black
                Dim la As String = ""

                reader.ReadStartElement("Testi")
                Dim Testi As String

                ' The item tag is again taken from the first child: Testi, t (the tag WriteXml
                ' writes), or otherwise Testo.
                If reader.Name = "Testi" Then
                    Testi = "Testi"
                ElseIf reader.Name = "t" Then
                    Testi = "t"
                Else
                    Testi = "Testo"
                End If
                ' The font works like colour and layer: Arial 8 until the first font group, after
                ' which the last font read is reused for items without one.
                Dim fo As New Font("Arial", 8)
                While reader.Name = Testi AndAlso reader.NodeType = Xml.XmlNodeType.Element
                    Dim L As New CoordinatesCollector.TestoDXF
                    reader.ReadStartElement(Testi)
                    If reader.Name = "A" Or reader.Name = "ColoreA" Then
                        A = reader.ReadElementString
                        R = reader.ReadElementString
                        G = reader.ReadElementString
                        B = reader.ReadElementString
                        Color = Color.FromArgb(A, R, G, B)
                    End If
                    L.Colore = Color
                    If reader.Name = "L" Or reader.Name = "Layer" Then la = reader.ReadElementString
                    L.Layer = Replace(la, " ", "_")
                    If reader.Name = "te" Or reader.Name = "Testo" Then L.Testo = reader.ReadElementString()

                    If reader.Name = "f" Or reader.Name = "FontName" Then
                        FontName = reader.ReadElementString()
                        ' The size is read from whatever element follows the name; WriteXml writes
                        ' it as s.
                        FontSize = Val(reader.ReadElementString())

                        ' Style flags are written only when set, so each absent flag reads as
                        ' False. FStile starts as Nothing, which is Regular, and gains Bold,
                        ' Italic or Underline with Or.
                        FontBold = False
                        FontItalic = False
                        FontUnderline = False
                        If reader.Name = "b" Or reader.Name = "FontBold" Then FontBold = reader.ReadElementString()
                        If reader.Name = "i" Or reader.Name = "FontItalic" Then FontItalic = reader.ReadElementString()
                        If reader.Name = "u" Or reader.Name = "FontUnderline" Then FontUnderline = reader.ReadElementString()

                        Dim FStile As FontStyle = Nothing

                        If FontBold Then FStile = FontStyle.Bold
                        If FontItalic Then FStile = FStile Or FontStyle.Italic
                        If FontUnderline Then FStile = FStile Or FontStyle.Underline

                        fo = New Font(FontName, FontSize, FStile)
                    End If
                    L.Font = fo

                    If reader.Name = "h" Or reader.Name = "AllineaH" Then L.AllineaH = CInt(reader.ReadElementString)
                    If reader.Name = "v" Or reader.Name = "AllineaV" Then L.AllineaV = CInt(reader.ReadElementString)

                    Dim P1 As New PointF
                    If reader.Name = "x" Or reader.Name = "p1x" Then P1.X = Val(reader.ReadElementString())
                    If reader.Name = "y" Or reader.Name = "p1y" Then P1.Y = Val(reader.ReadElementString())
                    L.p = New PointF(P1.X, P1.Y)
                    ' Unlike for lines, the text item's end tag is read unconditionally.
                    reader.ReadEndElement()
                    ListTesti.Add(L)

                End While
                If reader.Name = "Testi" Or reader.Name = "t" Then reader.ReadEndElement()
            End If

            ' From here on, elements are read by name. iIsBMP, the four BMPSize values, both
            ' deltas, ColoreGrigio and UsaColoreGrigio must appear in this order.
            IsBMP = reader.ReadElementString("iIsBMP")

            Dim bmpsize_left As Single = Val(reader.ReadElementString("BMPSize_Left"))
            Dim bmpsize_top As Single = Val(reader.ReadElementString("BMPSize_Top"))
            Dim bmpsize_width As Single = Val(reader.ReadElementString("BMPSize_Width"))
            Dim bmpsize_height As Single = Val(reader.ReadElementString("BMPSize_Height"))

            Me.BMPSize = New RectangleF(bmpsize_left, bmpsize_top, bmpsize_width, bmpsize_height)

            Me.DeltaX = Val(reader.ReadElementString("deltaXDXF"))
            Me.Deltay = Val(reader.ReadElementString("deltaYDXF"))

            Me.ColoreGrigio = Strumenti.ControlliStringhe.ConvertiColore(reader.ReadElementString("ColoreGrigio"))
            Me.UsaColoreGrigio = reader.ReadElementString("UsaColoreGrigio")

            If reader.Name = "cga" Then 'può darsi che non esista!
                Me.ColoreGrigioAttenua = reader.ReadElementString()
            Else
                Me.ColoreGrigioAttenua = Me.ColoreGrigio.R
            End If

            ' Missing elements fall back as follows: no pVisibile gives True, no ScalaBMP group
            ' leaves the image scale and offsets unchanged, and no g keeps the constructor's GUID.
            If reader.Name = "pVisibile" Then
                Me.Visibile = reader.ReadElementString("pVisibile")
            Else 'oppure la metto ora
                Me.Visibile = True
            End If

            If reader.Name = "ScalaBMP" Then
                Me.ScalaBMP = Val(reader.ReadElementString("ScalaBMP"))
                Me.DeltaXBMP = Val(reader.ReadElementString("DeltaXBMP"))
                Me.DeltayBMP = Val(reader.ReadElementString("DeltayBMP"))
            End If

            If reader.Name = "g" Then Me.GUID = reader.ReadElementString
        End Sub

        ''' <summary>
        ''' Writes the state in the order ReadXml expects. Numbers go through Str, which always uses
        ''' a period as decimal separator and adds a leading space for non-negative values (trimmed
        ''' for coordinates). ReadXml reads them back with Val, which also expects a period, so the
        ''' text does not depend on the current culture.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next

            writer.WriteElementString("NomeFile", Me.p_nomefile)
            writer.WriteElementString("Scala", Str(Me.Scala))

            Dim Color As Color
            Dim la As String
            Dim sp As Single
            Dim ti As Integer
            If Me.ListaLayerDXF IsNot Nothing Then
                writer.WriteStartElement("Layers")
                For j As Integer = 0 To Me.ListaLayerDXF.Count - 1
                    Me.ListaLayerDXF(j).WriteXml(writer)
                Next
                writer.WriteEndElement()
            End If

            ' Lines are delta-encoded: colour, layer, thickness and type are written only when
            ' they differ from the previous written line, and ReadXml carries the last value
            ' forward. la starts as a single space so that the first line's layer is written.
            ' Later layers are compared ignoring case.
            la = " "
            If Me.ListaLinee IsNot Nothing Then
                writer.WriteStartElement("Linee")
                For j As Integer = 0 To Me.ListaLinee.Length - 1
                    With Me.ListaLinee(j)
                        ' Lines with no layer, such as default gap or tail entries, are skipped;
                        ' ReadXml would drop them in any case.
                        If String.IsNullOrEmpty(.Layer) Then Continue For
                        writer.WriteStartElement("Li")
                        If Color <> .Colore Then
                            writer.WriteElementString("A", .Colore.A)
                            writer.WriteElementString("R", .Colore.R)
                            writer.WriteElementString("G", .Colore.G)
                            writer.WriteElementString("B", .Colore.B)
                        End If
                        If la <> "" AndAlso la.Equals(.Layer, StringComparison.CurrentCultureIgnoreCase) = False Then
                            writer.WriteElementString("L", .Layer)
                        End If
                        If sp <> .Spessore Then writer.WriteElementString("S", .Spessore)
                        If ti <> .TipoLinea Then writer.WriteElementString("T", .TipoLinea)
                        writer.WriteElementString("x1", Str(.p1.X).Trim())
                        writer.WriteElementString("y1", Str(.p1.Y).Trim())
                        writer.WriteElementString("x2", Str(.p2.X).Trim())
                        writer.WriteElementString("y2", Str(.p2.Y).Trim())
                        Color = .Colore
                        la = .Layer
                        sp = .Spessore
                        ti = .TipoLinea
                        writer.WriteEndElement()
                    End With
                Next
                writer.WriteEndElement()
            End If


            Dim fo As Font
            If Me.ListTesti IsNot Nothing Then
                ' The same change-only encoding restarts for texts. Colour and layer are reset, so
                ' the first text writes its layer and, unless its colour is the empty default, its
                ' colour.
                Color = Nothing
                la = ""
                writer.WriteStartElement("Testi")
                Dim L As CoordinatesCollector.TestoDXF
                For j As Integer = 0 To Me.ListTesti.Count - 1

                    L = Me.ListTesti(j)
                    If String.IsNullOrEmpty(L.Layer) Then Continue For
                    writer.WriteStartElement("t")
                    If Color <> L.Colore Then
                        writer.WriteElementString("A", L.Colore.A)
                        writer.WriteElementString("R", L.Colore.R)
                        writer.WriteElementString("G", L.Colore.G)
                        writer.WriteElementString("B", L.Colore.B)
                    End If
                    If la <> L.Layer Then writer.WriteElementString("L", L.Layer)
                    writer.WriteElementString("te", L.Testo)

                    'crea font
                    If Not Equals(fo, L.Font) Then
                        writer.WriteElementString("f", L.Font.Name) 'font
                        writer.WriteElementString("s", Str(L.Font.Size))
                        If L.Font.Bold Then writer.WriteElementString("b", L.Font.Bold)
                        If L.Font.Italic Then writer.WriteElementString("i", L.Font.Italic)
                        If L.Font.Underline Then writer.WriteElementString("u", L.Font.Underline)
                    End If

                    ' Zero alignments are left out and read back as the default 0.
                    If L.AllineaH <> 0 Then writer.WriteElementString("h", L.AllineaH)
                    If L.AllineaV <> 0 Then writer.WriteElementString("v", L.AllineaV)
                    writer.WriteElementString("x", Str(L.p.X).Trim)
                    writer.WriteElementString("y", Str(L.p.Y).Trim)
                    Color = L.Colore
                    la = L.Layer
                    fo = L.Font
                    writer.WriteEndElement()
                    L = Nothing
                Next
                writer.WriteEndElement()
            End If

            ' Booleans are written in their string form, True or False, which ReadXml converts
            ' back on assignment.
            writer.WriteElementString("iIsBMP", Me.IsBMP)

            writer.WriteElementString("BMPSize_Left", Str(Me.BMPSize.Left).Trim)
            writer.WriteElementString("BMPSize_Top", Str(Me.BMPSize.Top).Trim)
            writer.WriteElementString("BMPSize_Width", Str(Me.BMPSize.Width).Trim)
            writer.WriteElementString("BMPSize_Height", Str(Me.BMPSize.Height).Trim)

            writer.WriteElementString("deltaXDXF", Str(Me.DeltaX).Trim)
            writer.WriteElementString("deltaYDXF", Str(Me.Deltay).Trim)

            writer.WriteElementString("ColoreGrigio", ControlliStringhe.ConvertToString(Me.ColoreGrigio))
            writer.WriteElementString("UsaColoreGrigio", Me.UsaColoreGrigio)

            ' cga, pVisibile, the ScalaBMP group and g are always written here, though ReadXml
            ' also accepts input without them.
            writer.WriteElementString("cga", Me.ColoreGrigioAttenua)

            writer.WriteElementString("pVisibile", Me.Visibile)
            ' ScalaBMP and the image offsets are written with Str untrimmed, keeping the leading
            ' space, which Val ignores.
            writer.WriteElementString("ScalaBMP", Str(Me.ScalaBMP))
            writer.WriteElementString("DeltaXBMP", Str(Me.DeltaXBMP))
            writer.WriteElementString("DeltayBMP", Str(Me.DeltayBMP))

            writer.WriteElementString("g", GUID)
        End Sub

        ''' <summary>
        ''' These defaults remain whenever ReadXml or Clone leaves a field unset: black grey colour,
        ''' grey off, zero attenuation and visible. GUID gets a new value from its initializer.
        ''' </summary>
        Public Sub New() 'costruttore
            Me.ColoreGrigio = Color.Black
            Me.UsaColoreGrigio = False
            Me.ColoreGrigioAttenua = 0
            Me.Visibile = True
        End Sub

        ''' <summary>
        ''' Names of the layers that were visible at the last PushLayers call; Nothing until the
        ''' first call.
        ''' </summary>
        Private p_ListaTemp As List(Of String)
        ''' <summary>
        ''' Takes a snapshot, by name, of which layers are visible, so that PopLayers can restore it
        ''' later.
        ''' </summary>
        Public Sub PushLayers()
            'trattiene una copia dei layers
            Me.p_ListaTemp = New List(Of String)
            For j As Integer = 0 To ListaLayerDXF.Count - 1
                Dim l = ListaLayerDXF(j)
                If l.Visibile = True Then p_ListaTemp.Add(l.Nome)
                l = Nothing
            Next
        End Sub

        ''' <summary>
        ''' Sets each current layer visible exactly when its name is in the snapshot, matched
        ''' case-sensitively; layers added since the push therefore end up hidden. Nothing happens
        ''' without a snapshot or with an empty one, so a push taken while every layer was hidden
        ''' leaves later visibility untouched.
        ''' </summary>
        Public Sub PopLayers()
            'ributta fuori quelli visbili nella lista precedentemente registrati
            If Me.p_ListaTemp Is Nothing Then Exit Sub
            If p_ListaTemp.Count = 0 Then Exit Sub
            For j As Integer = 0 To ListaLayerDXF.Count - 1
                Dim l = ListaLayerDXF(j)
                If p_ListaTemp.Contains(l.Nome) Then l.Visibile = True Else l.Visibile = False
                l = Nothing
            Next
        End Sub

        ''' <summary>
        ''' Gives an independent copy: lines and texts are rebuilt and fonts cloned. p_nomefile is
        ''' set to FileName, the path inside the temporary folder. Visibile and GUID are not
        ''' copied, so the clone keeps its constructor values and a new GUID.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim nuovosfondo As New SfondoDXF

            nuovosfondo.ColoreGrigio = Me.ColoreGrigio
            nuovosfondo.p_nomefile = Me.FileName
            nuovosfondo.Scala = Me.Scala
            nuovosfondo.UsaColoreGrigio = Me.UsaColoreGrigio
            nuovosfondo.ColoreGrigioAttenua = Me.ColoreGrigioAttenua

            nuovosfondo.IsBMP = Me.IsBMP
            nuovosfondo.BMPSize = Me.BMPSize
            nuovosfondo.ScalaBMP = Me.ScalaBMP
            nuovosfondo.DeltaXBMP = Me.DeltaXBMP
            nuovosfondo.DeltayBMP = Me.DeltayBMP

            nuovosfondo.ListaLayerDXF = New List(Of LayerDXF)

            ' Each layer is copied through its own Clone.
            For j As Integer = 0 To Me.ListaLayerDXF.Count - 1
                nuovosfondo.ListaLayerDXF.Add(Me.ListaLayerDXF(j).Clone)
            Next

            ' One slot more than the source is allocated. The extra last entry stays a default
            ' line with no layer, which WriteXml skips.
            ReDim nuovosfondo.ListaLinee(Me.ListaLinee.Length)


            For j As Integer = 0 To Me.ListaLinee.Length - 1
                Dim nL As New CoordinatesCollector.LineaDXF

                nL.Colore = Me.ListaLinee(j).Colore
                nL.Layer = Me.ListaLinee(j).Layer
                nL.Spessore = Me.ListaLinee(j).Spessore
                nL.TipoLinea = Me.ListaLinee(j).TipoLinea
                nL.p1 = New PointF(Me.ListaLinee(j).p1.X, Me.ListaLinee(j).p1.Y)
                nL.p2 = New PointF(Me.ListaLinee(j).p2.X, Me.ListaLinee(j).p2.Y)

                nuovosfondo.ListaLinee(j) = nL

            Next

            nuovosfondo.ListTesti = New List(Of CoordinatesCollector.TestoDXF)
            For j As Integer = 0 To Me.ListTesti.Count - 1

                ' Unlike in the transform methods, layer names and white colours are copied as
                ' they are.
                Dim testo As New CoordinatesCollector.TestoDXF

                testo.Colore = Me.ListTesti(j).Colore
                testo.Layer = Me.ListTesti(j).Layer
                testo.AllineaH = Me.ListTesti(j).AllineaH
                testo.AllineaV = Me.ListTesti(j).AllineaV

                testo.p = New PointF(Me.ListTesti(j).p.X, Me.ListTesti(j).p.Y)

                testo.Rotazione = Me.ListTesti(j).Rotazione
                testo.Testo = Me.ListTesti(j).Testo
                testo.Font = CType(Me.ListTesti(j).Font.Clone, Font)

                nuovosfondo.ListTesti.Add(testo)
            Next

            nuovosfondo.DeltaX = Me.DeltaX
            nuovosfondo.Deltay = Me.Deltay

            Return nuovosfondo
        End Function

        ''' <summary>
        ''' Sets the path directly, with no file copy and no change to the layer caches.
        ''' </summary>
        Public Sub SetFileName(Nome As String)
            p_nomefile = Nome
        End Sub

        Private disposedValue As Boolean

        ''' <summary>
        ''' Only drops the references to lines, texts and the two layer caches; the layers and the
        ''' image file are kept. disposedValue is set after the check, so a second call does
        ''' nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    Me.ListaLinee = Nothing
                    Me.ListTesti = Nothing
                    Me.pDizionarioLayer = Nothing
                    Me.pDizionarioLayerSnap = Nothing
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(disposing As Boolean).
            Dispose(True)
        End Sub

    End Class

End Namespace
