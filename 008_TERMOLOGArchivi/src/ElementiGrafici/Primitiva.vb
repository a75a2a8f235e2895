Imports System.Drawing.Drawing2D
Imports WW.Math
Imports System.Math
Imports devDept.Graphics
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports System.Xml.Serialization
Imports ClipperLib

Namespace ElementiGrafici
    ''' <summary>
    ''' Besides the explicit Clone, persistence has two paths: the XmlRoot/XmlAttribute/XmlArray
    ''' names below apply when XmlSerializer handles the type, while ReadXml/WriteXml use their own
    ''' short element names ("k", "g", "l", "pb" and so on) and never consult these attributes.
    ''' </summary>
    <Serializable()>
    <XmlRoot("Primitiva")>
    Public Class Primitiva
        Implements ICloneable


        ''' <summary>
        ''' Values are persisted as numbers: WriteXml stores IlTipo under "g6" and ReadXml reads it
        ''' back with CInt, so giving an existing member a different value changes how saved files
        ''' load. Values are unique except where a member is declared equal to another member.
        ''' </summary>
        Public Enum ETIPO
            POLILINEA = 0
            POLIGONO = 1
            RETTANGOLO = 2
            ELLISSE = 3
            CERCHIO = 4
            GUIDA = 5
            MURO = 6
            FINESTRA = 7
            PAVIMENTO = 8
            SOFFITTO = 9
            LOCALE = 10
            PORTA = 11
            TRAMEZZO = 12
            COPERTURA = 13
            PONTEH = 14
            PONTEV = 15
            NONSO = 16
            ZONANON = 17
            GENERATORE = 18
            BOTTONE_MURO = 19
            BOTTONE_FINESTRA = 20
            BOTTONE_RADIATORE = 21
            BOTTONE_PANNELLO = 22
            OSTACOLO = 23
            AGGETTOH = 24
            AGGETTOV = 25
            WARNING = 26
            MUROVETRATO = 27
            GHOST = 28
            BOTTONE_PORTA = 29
            BOTTONE_PAVIMENTO = 30
            BOTTONE_COPERTURA = 31

            'impianto
            TUBO = 32
            ADDUZIONE = 33
            COLLETTORE = 34
            RADIATORE = 35
            CONNETTORIIMPIANTO = 36
            PANNELLO = 37
            VENTILO = 38
            COLLEGA = 39
            PROVIENE = 40
            TERMINALE = 41
            CENTRALE = 42
            SEZIONE = 43
            BOTTONE_PONTE = 44

            'fv
            PANNELLO_FOTOVOLTAICO = 45
            PANNELLO_TERMICO = 46

            ALBERO = 47
            PILASTRO = 48
            PARAPETTO = 49
            CAMPO_GEOTERMICO = 50
            IMMAGINE = 51
            CALLOUT = 52


            CENTRALE_GENERAZIONE = 53
            COLONNINE = 54


            ACQUE_PIOVANE = 55
            TETTOVERDE = 56

            PONTEVELUX = 57
            AGGETTOINC = 58


            ' named by part 016 (IG)
            _0010_COLONNINA = 59
            _0022_OSTACOLO = 60
            _0023_ALBERO = 61
            _0042_CENTRALE_TERMICA = 62
            _0053_CALLOUT = 63
            _16_PANNELLO_FOTOVOLTAICO = 64
            _17_PANNELLO_SOLARE_TERMICO = 65
            ''' <summary>
            ''' AGGETTO_H, aggetto_V, PannelloFotovoltaico and PannelloTermico reuse the values of
            ''' AGGETTOH, AGGETTOV, PANNELLO_FOTOVOLTAICO and PANNELLO_TERMICO, so they compare
            ''' equal to them and add no new stored value.
            ''' </summary>
            AGGETTO_H = AGGETTOH
            aggetto_inclinato = 66
            aggetto_O = 67
            aggetto_V = AGGETTOV
            altro = 68
            ''' <summary>
            ''' No member has the values 69 or 70; numbering resumes at 71.
            ''' </summary>
            E_T_DINAMICO = 71
            E_VENTILCONVETTORE_DINAMICO = 72
            Geotermico = 73
            GTRC = 74
            illuminazione = 75
            IMAGE = 76
            ImpostaPavimentoInterno = 77
            linea = 78
            LinearePuntuale = 79
            LocaleTrattato = 80
            LWPLINE = 81
            muretto = 82
            muroComune = 83
            muroNonVerticaleNeutro = 84
            PannelloFotovoltaico = PANNELLO_FOTOVOLTAICO
            PannelloTermico = PANNELLO_TERMICO
            Parete = 85
            PATTERN_COPERTURA = 86
            PATTERN_COPERTURAVETRATA = 87
            PATTERN_FINESTRA = 88
            PATTERN_PAVIMENTO = 89
            PATTERN_SOFFITTO = 90
            pavimentoNeutro = 91
            perimetraleNeutro = 92
            pilastro_rettangolare = 93
            POLIGONO_3D = 94
            poligonoRiservato = 95
            POLILINEA3D = 96
            POLIMURO = 97
            POLY = 98
            PonteTermico = 99
            puntoFineDati = 100
            puntoStd = 101
            Ret = 102
            RetPannello = 103
            RIEMPIMENTO = 104
            scossalina = 105
            scossalinaMono = 106
            SERRAMENTO = 107
            SOFFITTO_3D = 108
            soglia = 109
            STRUTTURA_OPACA_COPERTURA = 110
            STRUTTURA_OPACA_MURO = 111
            STRUTTURA_OPACA_PAVIMENTO = 112
            STRUTTURA_OPACA_PONTE_TERMICO_H = 113
            STRUTTURA_OPACA_PONTE_TERMICO_V = 114
            STRUTTURA_OPACA_SOFFITTO = 115
            STRUTTURA_OPACA_TRAMEZZO = 116
            STRUTTURA_TRASPARENTE = 117
            STRUTTURA_TRASPARENTE_AGGETTO_h = 118
            STRUTTURA_TRASPARENTE_AGGETTO_H_inclinato = 119
            STRUTTURA_TRASPARENTE_AGGETTO_V = 120
            STRUTTURA_TRASPARENTE_M = 121
            STRUTTURA_TRASPARENTE_OSTACOLO = 122
            STRUTTURA_TRASPARENTE_PORTA = 123
            TIP_CIRCLE = 124
            TuboInstallazionePannelli = 125
            Zona_Non_Riscaldata = 126
        End Enum

        ''' <summary>
        ''' Layer names are plain strings; the Layer property holds one of them or any other text,
        ''' and nothing in this class checks it against this set.
        ''' </summary>
        Public Const layer_0 As String = "0"

        Public Const layer_Abaco As String = "Abaco"
        Public Const layer_Linee As String = "Linee"
        Public Const layer_Pareti As String = "Pareti"
        Public Const layer_Finestre As String = "Finestre"
        Public Const layer_Porte As String = "Porte"
        Public Const layer_Termotab As String = "Termotab"


        Public Const layer_Pavimenti As String = "Pavimenti"
        Public Const layer_Soffitti As String = "Soffitti"
        Public Const layer_Coperture As String = "Coperture"

        ''' <summary>
        ''' Horizontal thermal bridges have two separate layer names, the second ending in "S";
        ''' vertical bridges have only one.
        ''' </summary>
        Public Const layer_PontiH As String = "PontiTermici_Orizzontali"
        Public Const layer_PontiHS As String = "PontiTermici_OrizzontaliS"

        Public Const layer_Ostacoli As String = "Ostacoli"

        Public Const layer_PontiV As String = "PontiTermici_Verticali"

        Public Const layer_Locali As String = "Locali"
        Public Const layer_Terminali As String = "Terminali"
        Public Const layer_Impianto As String = "Impianto"
        Public Const layer_Sonde As String = "Sonde"

        Public Const layer_Guide As String = "Guide"

        Public Const layer_Zone_non_riscaldate As String = "Zone_non_riscaldate"




        Public Const layer_immaginesfondo As String = "Immagine_di_sfondo"
        Public Const layer_aggettiH As String = "AggettiH"
        Public Const layer_aggettiV As String = "AggettiV"

        Public Const layer_PannelliFV As String = "PannelliFotovoltaici"
        Public Const layer_PannelliTH As String = "PannelliTermici"
        Public Const layer_Collettori As String = "Collettori"
        Public Const layer_Tubi As String = "Tubi"
        Public Const layer_RAdiatori As String = "Radiatori"
        Public Const layer_ventilo As String = "Ventilconvettori"
        Public Const layer_Pannelli As String = "Pannelli"
        Public Const layer_Adduzioni As String = "Adduzioni"
        Public Const layer_Altro As String = "Altro"

        Public Const layer_Alberi As String = "Alberi"
        Public Const layer_Pilastri As String = "Pilastri"

        Public Const layer_Parapetti As String = "Parapetti"
        Public Const layer_geotermico As String = "Geotermia"
        Public Const layer_oscuranti As String = "Oscuranti"


        ''' <summary>
        ''' Optional outline of a thick element. Where the code below uses it, it expects at least
        ''' four vertices, indices 0 to 3, with two opposite sides parallel to the axis
        ''' Punti(0)-Punti(1); an empty list means the element is represented by Punti alone.
        ''' </summary>
        <XmlArray("p1")>
        <XmlArrayItem("p")>
        Public Property Polig As List(Of System.Drawing.PointF)
        ''' <summary>
        ''' Optional 3D polygon loaded under "pif" by ReadXml; getAreaIFC and getPuntoMedioIFC
        ''' return 0 or the origin when it is Nothing or has fewer than three vertices. Clone leaves
        ''' it unset.
        ''' </summary>
        <XmlArray("p2")>
        <XmlArrayItem("p")>
        Public Property PoligonoIFC As WW.Math.Geometry.Polygon3D


        ''' <summary>
        ''' The short "pN" names are used only by XmlSerializer; WriteXml writes Gruppo as "g9"
        ''' instead.
        ''' </summary>
        <XmlAttribute("p3")>
        Public Property Gruppo As String

        <XmlAttribute("p4")>
        Public Property RiconosciutoAutomaticamente As Boolean

        <XmlAttribute("p5")>
        Public Property RiflettiX As Boolean
        <XmlAttribute("p6")>
        Public Property RiflettiY As Boolean


        ''' <summary>
        ''' Selects the default style in New(Tipo) and Modifica and the template file name in
        ''' SalvaDefault. ReadXml sets it to POLILINEA when "g6" is missing, which matches WriteXml
        ''' omitting it for that value.
        ''' </summary>
        <XmlAttribute("p7")>
        Public Property IlTipo As ETIPO

        ''' <summary>
        ''' Stored as "a" by WriteXml; Ruota takes its own angle parameter and does not change this
        ''' property.
        ''' </summary>
        <XmlAttribute("p8")>
        Public Property angolo As Single

        <XmlAttribute("p9")>
        Public Property ToolTip As String

        <XmlAttribute("p10")>
        Public Property SondaSelezionata As Boolean


        <XmlAttribute("p11")>
        Public Property Selezionata As Boolean

        <XmlAttribute("p12")>
        Public Property GUID As String


        ''' <summary>
        ''' Pen for outlines. The framework's shared Pens.* instances cannot be modified, so code
        ''' that needs another width or dash style assigns a new Pen first, as the GUIDA and
        ''' OSTACOLO cases do.
        ''' </summary>
        <XmlElement("p13")>
        Public Property Linea As Pen

        <XmlAttribute("p14")>
        Public Property Testo As String

        <XmlElement("p15")>
        Public Property Font As System.Drawing.Font


        ''' <summary>
        ''' Only SolidBrush and HatchBrush survive WriteXml/ReadXml; for any other brush type the
        ''' "pb" group is written empty.
        ''' </summary>
        <XmlElement("p16")>
        Public Property BrushTesto As Brush

        <XmlElement("p17")>
        Public Property PuntoTesto As System.Drawing.PointF


        <XmlElement("p18")>
        Public Property BrushInterno As Brush

        ''' <summary>
        ''' Main 2D geometry. Length-based methods read only Punti(0) and Punti(1) as an axis, while
        ''' area and polygon methods treat all entries as the vertices of an outline.
        ''' </summary>
        <XmlArray("p19")>
        <XmlArrayItem("p")>
        Public Property Punti As List(Of PointF)


        ''' <summary>
        ''' Secondary 2D point list. Only Modifica, Clone and the XML methods touch it in this
        ''' class, so its meaning lies with the callers.
        ''' </summary>
        <XmlArray("p20")>
        <XmlArrayItem("p")>
        Public Property PuntiRic As List(Of PointF)

        ''' <summary>
        ''' 3D vertices used for sloped surfaces: GetPiano, getMesh, the projected polygons and the
        ''' P1/P2 search all read from this list.
        ''' </summary>
        <XmlArray("p21")>
        <XmlArrayItem("p")>
        Public Property Punti3D As List(Of Punto3D)

        <XmlAttribute("p22")>
        Public Property Livello As String

        ''' <summary>
        ''' Free text, normally one of the layer_* constants; WriteXml omits it when empty and
        ''' ReadXml then restores "".
        ''' </summary>
        <XmlAttribute("p23")>
        Public Property Layer As String

        <XmlAttribute("p24")>
        Public Property Bloccato As Boolean

        <XmlAttribute("p25")>
        Public Property Visibile As Boolean

        <XmlAttribute("p26")>
        Public Property Tag As String

        <XmlAttribute("p27")>
        Public Property AngoloRotazione As Single

        <XmlAttribute("p28")>
        Public Property SimboloDiversoDaPorta As Boolean

        ''' <summary>
        ''' Public field rather than a property, yet still persisted: WriteXml writes it as "ko"
        ''' only when True, ReadXml resets it to False first, and Clone copies it.
        ''' </summary>
        Public coordinateCoperturaManuali As Boolean

        ''' <summary>
        ''' Derived output of TrovaP1P2_3D or TrovaP1P2_3DOLD; XmlIgnore and left out of Clone, so
        ''' it must be recomputed after loading or cloning.
        ''' </summary>
        <XmlIgnore>
        Public Property p1_3d As System.Drawing.PointF

        <XmlIgnore>
        Public Property p2_3d As System.Drawing.PointF

        ''' <summary>
        ''' Fills Punti with a thin four-point strip for an opening of width finestra.Lunghezza
        ''' centred at finestra.DistanzadaP1 along the wall murFin. Example: wall (0,0)-(4,0),
        ''' centred alignment, DistanzadaP1 2, Lunghezza 1: L=4, sinalfa=1, cosalfa=0, x1=1.5,
        ''' x2=2.5, offset 0.001 in Y, giving (1.5,0.001),(1.5,-0.001),(2.5,-0.001),(2.5,0.001).
        ''' </summary>
        Public Sub CreaPuntiFinestraPorta(ByVal murFin As Struttura, ByVal finestra As Struttura)
            ' If murFin.Grafica.Punti has fewer than two points the failing reads leave the
            ' coordinates at 0, so the zero-length test below ends the method with Punti
            ' untouched.
            On Error Resume Next
            Dim x1 As Single = murFin.Grafica.Punti(0).X
            Dim y1 As Single = murFin.Grafica.Punti(0).Y
            Dim x2 As Single = murFin.Grafica.Punti(1).X
            Dim y2 As Single = murFin.Grafica.Punti(1).Y

            Dim spessore As Single = murFin.Spessore
            Dim cosalfa, sinalfa As Single
            Dim Lunghezza As Single = System.Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)
            ' A zero-length wall would divide by zero in the direction terms, so Punti is left as
            ' it was.
            If Lunghezza = 0.0F Then Exit Sub

            Dim deltaY As Single

            ' The names are swapped relative to the usual convention: sinalfa is the X component
            ' and cosalfa the Y component of the wall's unit direction.
            sinalfa = (x2 - x1) / Lunghezza
            cosalfa = (y2 - y1) / Lunghezza

            ' Centred walls use their axis as is; left or right alignment shifts both endpoints by
            ' (cosalfa, sinalfa) times half the thickness, with the sign chosen by the alignment.
            Select Case murFin.Allineamento
                Case Is = Struttura.E_TIPO_ALLINEAMENTO.E_CENTRO
                Case Is = Struttura.E_TIPO_ALLINEAMENTO.E_SINISTRA
                    x1 = x1 - cosalfa * spessore / 2
                    y1 = y1 + (-sinalfa) * spessore / 2
                    x2 = x2 - cosalfa * spessore / 2
                    y2 = y2 + (-sinalfa) * spessore / 2
                Case Is = Struttura.E_TIPO_ALLINEAMENTO.E_DESTRA
                    x1 = x1 + cosalfa * spessore / 2
                    y1 = y1 - (-sinalfa) * spessore / 2
                    x2 = x2 + cosalfa * spessore / 2
                    y2 = y2 - (-sinalfa) * spessore / 2
            End Select


            'x deve essere la pezza
            x1 = x1 + sinalfa * (finestra.DistanzadaP1 - finestra.Lunghezza / 2.0F)
            ' The start point moves along (sinalfa, -cosalfa) by the centre distance minus half
            ' the opening width, and the end point lies one opening width beyond it in the same
            ' direction.
            y1 = y1 - cosalfa * (finestra.DistanzadaP1 - finestra.Lunghezza / 2.0F)
            x2 = x1 + sinalfa * finestra.Lunghezza
            y2 = y1 - cosalfa * finestra.Lunghezza


            ' Half of the 0.002 strip width, split into components; the strip's sides are these
            ' offsets added to and subtracted from both endpoints.
            deltaY = 0.002 * cosalfa / 2
            Dim deltaX As Single = 0.002 * sinalfa / 2

            ' The list is cleared in place, so any other holder of the same list instance sees the
            ' new four points.
            Punti.Clear()
            Punti.Add(New PointF(x1 + deltaY, y1 + deltaX))
            Punti.Add(New PointF(x1 - deltaY, y1 - deltaX))
            Punti.Add(New PointF(x2 - deltaY, y2 - deltaX))
            Punti.Add(New PointF(x2 + deltaY, y2 + deltaX))

        End Sub


        ''' <summary>
        ''' Builds a planar Eyeshot mesh from Punti3D, closing the loop by repeating the first
        ''' vertex. Returns Nothing when meshing fails or when fewer than three vertices exist (a
        ''' closed list of three or fewer entries).
        ''' </summary>
        Public Function getMesh() As Mesh
            On Error Resume Next
            Dim ilPoligono As New List(Of devDept.Geometry.Point3D)

            For i As Integer = 0 To Punti3D.Count - 1
                ilPoligono.Add(New devDept.Geometry.Point3D(Punti3D(i).X, Punti3D(i).Y, Punti3D(i).Z))
            Next
            ' Repeating the first vertex closes the contour, so a triangle becomes four entries
            ' and passes the count check below.
            ilPoligono.Add(New devDept.Geometry.Point3D(Punti3D(0).X, Punti3D(0).Y, Punti3D(0).Z))

            Dim laMesh As Mesh = Mesh.CreatePlanar(ilPoligono, Mesh.natureType.Smooth)
            If laMesh Is Nothing Then
                Return Nothing
            End If
            ' Tested after CreatePlanar, so degenerate input is still handed to the mesher first;
            ' only its result is discarded.
            If Not ilPoligono.Count > 3 Then
                Return Nothing
            End If
            ' Regen with tolerance 0.01 produces the Triangles and Normals arrays that
            ' TrovaP1P2_3D reads.
            laMesh.Regen(0.01)
            Return laMesh
        End Function

        ''' <summary>
        ''' Sets p1_3d and p2_3d to two plan points one unit either side of the surface's area
        ''' centroid, along the horizontal part of the mesh's first normal. Example: rectangle
        ''' (0,0)-(4,2) with that horizontal direction (1,0) gives centroid (2,1), p1 (3,1), p2
        ''' (1,1). Falls back to TrovaP1P2_3DOLD when no valid mesh exists.
        ''' </summary>
        Public Sub TrovaP1P2_3D()
            On Error Resume Next

            ' The mesh must be valid because Triangles, Vertices and Normals(0) are all read
            ' below.
            Dim laMesh As Mesh = getMesh()
            If laMesh Is Nothing OrElse Not laMesh.IsValid() Then
                TrovaP1P2_3DOLD()
                Exit Sub
            End If

            Dim poligono = New WW.Math.Geometry.Polygon2D()
            Dim centroide As WW.Math.Point2D
            Dim sumArea As Single
            Dim v1 As devDept.Geometry.Vector3D

            ' Area-weighted centroid in plan: each triangle is projected to XY and its centroid is
            ' weighted by its absolute area. Example: one triangle (0,0),(2,0),(0,2) has area 2
            ' and centroid (2/3,2/3).
            For i As Integer = 0 To laMesh.Triangles.Length - 1
                poligono.Clear()
                poligono.Add(New WW.Math.Point2D(laMesh.Vertices(laMesh.Triangles(i).V1).X, laMesh.Vertices(laMesh.Triangles(i).V1).Y))
                poligono.Add(New WW.Math.Point2D(laMesh.Vertices(laMesh.Triangles(i).V2).X, laMesh.Vertices(laMesh.Triangles(i).V2).Y))
                poligono.Add(New WW.Math.Point2D(laMesh.Vertices(laMesh.Triangles(i).V3).X, laMesh.Vertices(laMesh.Triangles(i).V3).Y))

                Dim areaGeom As Single = Math.Abs(poligono.GetArea)
                sumArea += areaGeom

                ' The first triangle initialises the running sum instead of adding to it.
                If i = 0 Then
                    centroide = New WW.Math.Point2D(poligono.GetCentroid.Value.X * areaGeom, poligono.GetCentroid.Value.Y * areaGeom)
                Else
                    centroide = New WW.Math.Point2D(centroide.X + (poligono.GetCentroid.Value.X * areaGeom), centroide.Y + (poligono.GetCentroid.Value.Y * areaGeom))
                End If

            Next

            ' Dividing the weighted sum by the total area gives the centroid of the whole surface;
            ' the division happens even when sumArea is 0.
            centroide.X /= sumArea
            centroide.Y /= sumArea

            ' Only Normals(0) is used, so the surface is taken as planar; reversing it and
            ' dropping Z leaves the horizontal direction of the slope.
            v1 = laMesh.Normals(0)
            v1.Reverse()
            v1.Z = 0

            ' A horizontal surface has no horizontal normal part, so the X axis is used to keep
            ' the two points distinct.
            If v1.Length > 0 Then
                v1.Normalize()
            Else
                v1 = New devDept.Geometry.Vector3D(1, 0, 0)
            End If

            ' The two points are exactly two units apart; which end is p1 depends on the normal's
            ' orientation as the mesher produced it.
            p1_3d = New PointF(centroide.X + v1.X * 1, centroide.Y + v1.Y * 1)
            p2_3d = New PointF(centroide.X - v1.X * 1, centroide.Y - v1.Y * 1)

        End Sub

        ''' <summary>
        ''' Older route to p1_3d/p2_3d: it casts a long line through the plan centroid along the
        ''' horizontal normal, intersects it with the footprint's enlarged bounding box and keeps
        ''' the two extreme hits, higher end first. Vertical planes and polygons without a centroid
        ''' fall back to the first two vertices.
        ''' </summary>
        Public Sub TrovaP1P2_3DOLD()
            On Error Resume Next

            Dim poligono3D As WW.Math.Geometry.Polygon3D = Me.GetPoligono3D
            Dim piano As WW.Math.Geometry.Plane3D

            ' Without a centroid no plane can be derived, so the first two vertices stand in for
            ' the direction; an index error there leaves the previous values.
            If Not poligono3D.GetCentroid.HasValue Then
                p1_3d = New PointF(poligono3D(0).X, poligono3D(0).Y)
                p2_3d = New PointF(poligono3D(1).X, poligono3D(1).Y)
                Exit Sub
            Else
                piano = poligono3D.GetPlane.Value
            End If

            Dim v As WW.Math.Vector3D = piano.Normal
            ' A normal with almost no Z component means a vertical plane, whose height above a
            ' plan point is undefined, so the first two vertices are used instead.
            If Math.Abs(v.Z) < 0.0001 Then
                p1_3d = New PointF(poligono3D(0).X, poligono3D(0).Y)
                p2_3d = New PointF(poligono3D(1).X, poligono3D(1).Y)
                Exit Sub
            End If


            ' GetPoligonoProiettato returns a fresh polygon, so the rewriting below does not touch
            ' Punti3D.
            Dim poligonoProiettato As WW.Math.Geometry.Polygon2D = Me.GetPoligonoProiettato
            v = New WW.Math.Vector3D(v.X, v.Y, 0)
            If v.GetLength() > 0 Then
                v.Normalize()
            Else
                v = New WW.Math.Vector3D(1, 0, 0)
            End If

            ' punto and pu2 start at the centroid and are pushed 1000 units each way along v,
            ' making segment s long enough to cross the bounding box for any realistic footprint;
            ' pu1 keeps the centroid itself.
            Dim punto As WW.Math.Point2D = poligonoProiettato.GetCentroid.Value
            Dim pu1 As WW.Math.Point2D = poligonoProiettato.GetCentroid.Value
            pu1 = New WW.Math.Point2D(punto.X, punto.Y)
            Dim pu2 As WW.Math.Point2D = New WW.Math.Point2D(punto.X, punto.Y)

            punto.X += v.X * 1000
            punto.Y += v.Y * 1000
            pu2.X += v.X * -1000
            pu2.Y += v.Y * -1000

            Dim s As WW.Math.Geometry.Segment2D = New WW.Math.Geometry.Segment2D(punto, pu2)

            Dim dijk(10) As Double, lerk(10) As Double
            Dim ImpattiLista As New List(Of WW.Math.Point2D)

            Dim xmin, xmax, ymin, ymax As Single

            ' The min/max start at the opposite extremes so the first vertex sets all four bounds.
            xmax = Single.MinValue
            ymax = Single.MinValue
            xmin = Single.MaxValue
            ymin = Single.MaxValue

            For ji As Integer = 0 To poligonoProiettato.Count - 1
                xmax = Math.Max(poligonoProiettato(ji).X, xmax)
                xmin = Math.Min(poligonoProiettato(ji).X, xmin)
                ymax = Math.Max(poligonoProiettato(ji).Y, ymax)
                ymin = Math.Min(poligonoProiettato(ji).Y, ymin)
            Next

            ' The footprint is replaced by its axis-aligned bounding box, listed from (xmin,ymax)
            ' around to (xmin,ymin), so the hits fall on straight box edges.
            poligonoProiettato.Clear()
            poligonoProiettato.Add(New WW.Math.Point2D(xmin, ymax))
            poligonoProiettato.Add(New WW.Math.Point2D(xmax, ymax))
            poligonoProiettato.Add(New WW.Math.Point2D(xmax, ymin))
            poligonoProiettato.Add(New WW.Math.Point2D(xmin, ymin))

            ' The box is offset by 0.2 with Outset before the intersections are computed.
            poligonoProiettato.Outset(0.2)

            ' Repeating the first corner lets the loop below treat the last side as an ordinary
            ' segment.
            poligonoProiettato.Add(New WW.Math.Point2D(poligonoProiettato(0).X, poligonoProiettato(0).Y))

            ' dijk(0) is the parameter of the hit along s, so Start plus dijk(0) times the delta
            ' gives the hit point; edges that s misses add nothing.
            For ji As Integer = 0 To poligonoProiettato.Count - 2
                Dim b As WW.Math.Geometry.Segment2D = New WW.Math.Geometry.Segment2D(poligonoProiettato(ji), poligonoProiettato(ji + 1))
                If WW.Math.Geometry.Segment2D.GetIntersectionParameters(s, b, dijk, lerk) Then
                    Dim g As WW.Math.Point2D
                    g = s.Start + dijk(0) * s.GetDelta()
                    ImpattiLista.Add(g)
                End If
            Next


            'calcola il piu' vicino
            Dim versoS As New WW.Math.Vector2D(v.X, v.Y)
            ' imin/imax stay -1 when no hits were found, which sends control to the fallback
            ' below.
            Dim imin = -1
            Dim imax = -1
            Dim minLunghezza = Single.MaxValue
            Dim maxLunghezza = Single.MinValue

            ' The dot product of (centroid - hit) with v is negative for hits on the +v side and
            ' positive on the -v side, so the maximum and minimum pick the farthest hit on each
            ' side.
            For i As Integer = 0 To ImpattiLista.Count - 1
                Dim vettore As New WW.Math.Vector2D(pu1.X - ImpattiLista(i).X, pu1.Y - ImpattiLista(i).Y)
                Dim prodotto As Single = WW.Math.Vector2D.DotProduct(versoS, vettore)
                If prodotto > maxLunghezza Then
                    imax = i
                    maxLunghezza = prodotto
                End If
                If prodotto < minLunghezza Then
                    imin = i
                    minLunghezza = prodotto
                End If
            Next

            ' Needs two different hits; a single hit, or none, falls back to the first two box
            ' corners.
            If imax <> -1 And imin <> -1 And imax <> imin Then
                p1_3d = New PointF(ImpattiLista(imax).X, ImpattiLista(imax).Y)
                p2_3d = New PointF(ImpattiLista(imin).X, ImpattiLista(imin).Y)

                'inverti se non e' sullo stesso verso
                Dim pr1 As WW.Math.Point3D = piano.GetIntersection(New WW.Math.Geometry.Segment3D(p1_3d.X, p1_3d.Y, -1000, p1_3d.X, p1_3d.Y, 1000)).Value
                ' Each plan point is lifted onto the plane with a vertical segment from Z -1000 to
                ' 1000; if the first lands lower, the pair is swapped so p1_3d is always the
                ' higher end.
                Dim pr2 As WW.Math.Point3D = piano.GetIntersection(New WW.Math.Geometry.Segment3D(p2_3d.X, p2_3d.Y, -1000, p2_3d.X, p2_3d.Y, 1000)).Value
                If pr1.Z < pr2.Z Then
                    p1_3d = New PointF(ImpattiLista(imin).X, ImpattiLista(imin).Y)
                    p2_3d = New PointF(ImpattiLista(imax).X, ImpattiLista(imax).Y)
                End If

            Else
                ' After Outset and the closing vertex, indices 0 and 1 are two corners of the
                ' enlarged box.
                p1_3d = New PointF(poligonoProiettato(0).X, poligonoProiettato(0).Y)
                p2_3d = New PointF(poligonoProiettato(1).X, poligonoProiettato(1).Y)
            End If

        End Sub

        ''' <summary>
        ''' Removes near-coincident and near-collinear vertices with Clipper's CleanPolygon while
        ''' keeping the survivors in their original order, and writes the result back into the same
        ''' list instance. Coordinates come back rounded to five decimals.
        ''' </summary>
        Public Shared Sub SemplificaPoligono(ByRef listaPunti As List(Of System.Drawing.PointF))
            On Error Resume Next

            Dim p1 As New List(Of ClipperLib.IntPoint)

            For i2 As Integer = 0 To listaPunti.Count - 1
                ' Clipper works on integers: each coordinate is rounded to five decimals and
                ' scaled by 1,000,000, so 1.234567 becomes 1234570 and later returns as 1.23457.
                p1.Add(New ClipperLib.IntPoint(Math.Round(listaPunti(i2).X, 5) * 1000000, Math.Round(listaPunti(i2).Y, 5) * 1000000))
            Next
            ' The distance 1.415 is in scaled units, that is 0.000001415 in the caller's units.
            Dim newpoligono As List(Of IntPoint) = Clipper.CleanPolygon(p1, 1.415)
            listaPunti.Clear()
            Dim trovo As Integer, nuovo As Integer

            Dim ordineOrigine As New List(Of Integer)

            ' Repeated selection of the smallest unused original index rebuilds the survivors in
            ' input order; IndexOf returns the first occurrence, so duplicate coordinates map to a
            ' single index and appear once. The loop ends when every survivor has been taken.
            While True
                trovo = Integer.MaxValue
                For i2 As Integer = 0 To newpoligono.Count - 1
                    nuovo = p1.IndexOf(newpoligono(i2))
                    If Not ordineOrigine.Contains(nuovo) Then
                        trovo = Math.Min(trovo, nuovo)
                    End If

                Next

                If trovo = Integer.MaxValue Then
                    Exit While
                End If

                ordineOrigine.Add(trovo)
            End While

            ' Output is built from the rounded input points found in p1, divided back by the
            ' scale.
            For i2 As Integer = 0 To ordineOrigine.Count - 1
                listaPunti.Add(New System.Drawing.PointF(p1(ordineOrigine(i2)).X / 1000000, p1(ordineOrigine(i2)).Y / 1000000))
            Next

        End Sub

        ''' <summary>
        ''' Splits a possibly self-intersecting outline with Clipper's SimplifyPolygon and keeps the
        ''' largest piece, but only when its area is within 1 square unit of the original's. On
        ''' success the ByRef variable is pointed at a new list, so the caller's old list object
        ''' stays unchanged.
        ''' </summary>
        Public Shared Sub SemplificaPoligonoNew(ByRef listaPunti As List(Of System.Drawing.PointF))
            On Error Resume Next


            Dim newpoligono = New WW.Math.Geometry.Polygon2D
            For i2 As Integer = 0 To listaPunti.Count - 1
                newpoligono.Add(New WW.Math.Point2D(listaPunti(i2).X, listaPunti(i2).Y))
            Next
            ' Reference area of the input outline, unsigned, in the caller's units.
            Dim area1 = CSng(Math.Abs(newpoligono.GetArea()))


            Dim p1 As New List(Of ClipperLib.IntPoint)
            For i2 As Integer = 0 To listaPunti.Count - 1
                p1.Add(New ClipperLib.IntPoint(Math.Round(listaPunti(i2).X, 5) * 1000000, Math.Round(listaPunti(i2).Y, 5) * 1000000))
            Next


            ' Same five-decimal rounding and 1,000,000 scale as SemplificaPoligono.
            Dim newpoligonoClipper As List(Of List(Of IntPoint)) = Clipper.SimplifyPolygon(p1)


            Dim poligonoMigliore As WW.Math.Geometry.Polygon2D
            Dim areaMigliore As Single

            ' Pieces are compared by absolute area; areaMigliore starts at 0, so an empty result
            ' leaves poligonoMigliore unset and the area at 0.
            For i2 As Integer = 0 To newpoligonoClipper.Count - 1
                newpoligono = New WW.Math.Geometry.Polygon2D
                For i As Integer = 0 To newpoligonoClipper(i2).Count - 1
                    newpoligono.Add(New WW.Math.Point2D(newpoligonoClipper(i2)(i).X, newpoligonoClipper(i2)(i).Y))
                Next

                If areaMigliore < Math.Abs(newpoligono.GetArea()) Then
                    areaMigliore = CSng(Math.Abs(newpoligono.GetArea()))
                    poligonoMigliore = newpoligono
                End If
            Next

            ' Area scales with the square of the factor, hence two divisions. Example: a 2 by 2
            ' square scales to 4e12 and comes back as 4.
            areaMigliore /= 1000000
            areaMigliore /= 1000000

            ' Both areas must be positive and close, so a split that drops a large part of the
            ' shape leaves the input untouched.
            If areaMigliore > 0 AndAlso area1 > 0 AndAlso Math.Abs(areaMigliore - area1) < 1 Then
                listaPunti = New List(Of System.Drawing.PointF)
                For i As Integer = 0 To poligonoMigliore.Count - 1
                    listaPunti.Add(New System.Drawing.PointF(poligonoMigliore(i).X / 1000000, poligonoMigliore(i).Y / 1000000))
                Next
            End If

        End Sub

        ''' <summary>
        ''' Distance between the first two points of Punti; with fewer than two points the function
        ''' returns 0, the default Single value.
        ''' </summary>
        Public Function Lunghezza() As Single
            On Error Resume Next
            If Punti.Count > 1 Then
                Dim L As Single = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)
                Return L
            End If
        End Function

        ''' <summary>
        ''' Shifts the axis Punti(0)-Punti(1) when the thickness changes by deltaSpessore on one
        ''' face, then snaps its ends onto adjacent constraint segments. It returns through ByRef
        ''' the indices of the constraints used (-1 for none) and deltaFinestra, the displacement
        ''' projected on the axis direction. A side is moved only when cappottoInterno agrees with
        ''' whether pInt lies on the axis line.
        ''' </summary>
        Public Sub RicalcolaPerCappotto(ByVal cappottoInterno As Boolean, ByVal spessorePrima As Single, ByVal deltaSpessore As Single, ByVal pInt As System.Drawing.PointF, ByVal pEst As System.Drawing.PointF, ByVal listaConstraints As List(Of WW.Math.Geometry.Segment2D), ByRef deltaFinestra As Single, ByRef isegConstraint0 As Integer, ByRef isegConstraint1 As Integer)

            'mi basta sapere quello dell'interno
            On Error Resume Next
            ' okInterno is True when pInt lies within 0.01 of the infinite line through the axis
            ' points.
            Dim pInterno As New WW.Math.Point2D(pInt.X, pInt.Y)
            Dim pEsterno As New WW.Math.Point2D(pEst.X, pEst.Y)

            Dim okInterno As Boolean
            Dim vettoreDelta As WW.Math.Vector2D

            Dim lineaP1P2 As New WW.Math.Geometry.Line2D(Punti(0).X, Punti(0).Y, Punti(1).X - Punti(0).X, Punti(1).Y - Punti(0).Y)
            If Math.Abs(lineaP1P2.GetDistance(pInterno)) < 0.01 Then
                okInterno = True
            End If

            Dim p1 As New WW.Math.Point2D(Punti(0).X, Punti(0).Y)
            Dim p2 As New WW.Math.Point2D(Punti(1).X, Punti(1).Y)

            isegConstraint0 = -1
            isegConstraint1 = -1

            'trovo il constraint adiacente
            For i As Integer = 0 To listaConstraints.Count - 1
                ' A constraint counts as adjacent to an endpoint when its closest point is within
                ' 0.001 in X and Y; later matches overwrite earlier ones until both ends have one.
                Dim projezione As WW.Math.Point2D = listaConstraints(i).GetClosestPoint(p1)
                If Math.Abs(projezione.X - p1.X) < 0.001 AndAlso Math.Abs(projezione.Y - p1.Y) < 0.001 Then
                    isegConstraint0 = i
                End If
                projezione = listaConstraints(i).GetClosestPoint(p2)
                If Math.Abs(projezione.X - p2.X) < 0.001 AndAlso Math.Abs(projezione.Y - p2.Y) < 0.001 Then
                    isegConstraint1 = i
                End If

                ' Once both ends have a constraint the search stops, so a later segment through
                ' the same end is never considered.
                If isegConstraint0 <> -1 AndAlso isegConstraint1 <> -1 Then
                    Exit For
                End If

            Next


            ' deltaFinestra is reset first so every early exit returns 0.
            deltaFinestra = 0

            'senza cappa ripurgare i punti e il poligono
            If Polig.Count = 0 Then
                ' Two-point case: both endpoints move by deltaSpessore along the unit vector from
                ' pInt's (or pEst's) projection on the axis line toward that point; constraints
                ' are neither snapped nor used for deltaFinestra.
                Dim pTmp1 As PointF = New PointF(Punti(0).X, Punti(0).Y)
                Dim pTmp2 As PointF = New PointF(Punti(1).X, Punti(1).Y)


                ' Only one combination moves the line: cappottoInterno with pInt on the axis, or
                ' not cappottoInterno with pInt off it.
                If cappottoInterno Then
                    If okInterno Then
                        Dim proiez As WW.Math.Point2D = lineaP1P2.GetClosestPoint(pInterno)
                        Dim versoP2 As WW.Math.Vector2D = New WW.Math.Vector2D(pInterno.X - proiez.X, pInterno.Y - proiez.Y)
                        versoP2.Normalize()
                        Punti(0) = New PointF(pTmp1.X + versoP2.X * deltaSpessore, pTmp1.Y + versoP2.Y * deltaSpessore)
                        Punti(1) = New PointF(pTmp2.X + versoP2.X * deltaSpessore, pTmp2.Y + versoP2.Y * deltaSpessore)
                    End If
                Else
                    If Not okInterno Then
                        Dim proiez As WW.Math.Point2D = lineaP1P2.GetClosestPoint(pEsterno)
                        Dim versoP2 As WW.Math.Vector2D = New WW.Math.Vector2D(pEsterno.X - proiez.X, pEsterno.Y - proiez.Y)
                        versoP2.Normalize()
                        Punti(0) = New PointF(pTmp1.X + versoP2.X * deltaSpessore, pTmp1.Y + versoP2.Y * deltaSpessore)
                        Punti(1) = New PointF(pTmp2.X + versoP2.X * deltaSpessore, pTmp2.Y + versoP2.Y * deltaSpessore)
                    End If

                End If

                ' Returns before the outline branch, leaving deltaFinestra at 0.
                Exit Sub
            End If

            ' A single-vertex outline cannot be processed; at least four vertices are read below.
            If Polig.Count <= 1 Then Exit Sub

            Dim lung As Single
            lung = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)

            Dim cos, sin As Single
            ' Absolute direction components of the axis and of side 0-3 are compared, so the test
            ' ignores which way each runs; a match within 0.0001 means side 0-3 is parallel to the
            ' axis.
            sin = System.Math.Abs((Punti(1).X - Punti(0).X) / lung)
            cos = System.Math.Abs((Punti(1).Y - Punti(0).Y) / lung)

            ' The division by lung has no zero guard; a degenerate outline yields non-finite
            ' components that fail the comparison below.
            lung = Math.Sqrt((Polig(0).X - Polig(3).X) ^ 2 + (Polig(0).Y - Polig(3).Y) ^ 2)
            Dim sp, cp As Single
            sp = System.Math.Abs((Polig(0).X - Polig(3).X) / lung)
            cp = System.Math.Abs((Polig(0).Y - Polig(3).Y) / lung)

            Dim lpr, lpol As Single
            Dim centroid1 As WW.Math.Point2D

            Dim alfa1, alfa2 As WW.Math.Vector2D

            Dim spr1, spr2 As Single
            Dim scalare As Single


            ' Side 0-3 parallel to the axis: sides 0-1 and 3-2 are the ends. Each end moves by
            ' deltaSpessore scaled by that end's length over spessorePrima, so slanted ends move
            ' further. Example: spessorePrima 0.3, end length 0.3, deltaSpessore 0.1 gives 0.1; an
            ' end of 0.6 gives 0.2.
            If System.Math.Abs(sin - sp) < 0.0001 And System.Math.Abs(cos - cp) < 0.0001 Then
                lpr = (Polig(1).X - Polig(0).X) ^ 2 + (Polig(1).Y - Polig(0).Y) ^ 2
                lpr = Math.Sqrt(lpr)
                lpol = (Polig(2).X - Polig(3).X) ^ 2 + (Polig(2).Y - Polig(3).Y) ^ 2
                lpol = Math.Sqrt(lpol)

                spr1 = deltaSpessore * lpr / spessorePrima
                spr2 = deltaSpessore * lpol / spessorePrima

                ' If the midpoint of side 0-3 lies on the axis line, side 0-3 is the one on the
                ' axis and is pushed away from side 1-2; otherwise side 1-2 is used with the
                ' directions reversed.
                centroid1 = New WW.Math.Point2D((Polig(0).X + Polig(3).X) / 2, (Polig(0).Y + Polig(3).Y) / 2)
                alfa1 = New WW.Math.Vector2D(Polig(0).X - Polig(1).X, Polig(0).Y - Polig(1).Y)
                alfa1.Normalize()
                alfa2 = New WW.Math.Vector2D(Polig(3).X - Polig(2).X, Polig(3).Y - Polig(2).Y)
                alfa2.Normalize()

                Dim pTmp1 As PointF
                Dim pTmp2 As PointF




                If System.Math.Abs(lineaP1P2.GetDistance(centroid1)) < 0.001 Then
                    scalare = (Punti(0).X - Punti(1).X) * (Polig(0).X - Polig(3).X) + (Punti(0).Y - Punti(1).Y) * (Polig(0).Y - Polig(3).Y)
                    pTmp1 = New PointF(Polig(0).X, Polig(0).Y)
                    pTmp2 = New PointF(Polig(3).X, Polig(3).Y)
                Else
                    scalare = (Punti(0).X - Punti(1).X) * (Polig(1).X - Polig(2).X) + (Punti(0).Y - Punti(1).Y) * (Polig(1).Y - Polig(2).Y)
                    alfa1 = -alfa1
                    alfa2 = -alfa2
                    pTmp1 = New PointF(Polig(1).X, Polig(1).Y)
                    pTmp2 = New PointF(Polig(2).X, Polig(2).Y)
                End If

                ' A negative dot product means the chosen side runs opposite to
                ' Punti(0)->Punti(1), so the new points are stored swapped to keep the axis
                ' direction.
                Dim scalare2 As Boolean = (scalare < 0)

                ' vettoreDelta holds the displacement given to the point that becomes Punti(0);
                ' when neither branch runs it stays the zero vector and deltaFinestra ends at 0.
                If cappottoInterno Then
                    If okInterno Then
                        If (scalare2) Then
                            Punti(1) = New PointF(pTmp1.X + alfa1.X * spr1, pTmp1.Y + alfa1.Y * spr1)
                            Punti(0) = New PointF(pTmp2.X + alfa2.X * spr2, pTmp2.Y + alfa2.Y * spr2)
                            vettoreDelta = alfa2 * spr2
                        Else
                            Punti(0) = New PointF(pTmp1.X + alfa1.X * spr1, pTmp1.Y + alfa1.Y * spr1)
                            Punti(1) = New PointF(pTmp2.X + alfa2.X * spr2, pTmp2.Y + alfa2.Y * spr2)
                            vettoreDelta = alfa1 * spr1
                        End If
                    End If
                Else
                    If Not okInterno Then
                        If scalare2 Then
                            Punti(1) = New PointF(pTmp1.X + alfa1.X * spr1, pTmp1.Y + alfa1.Y * spr1)
                            Punti(0) = New PointF(pTmp2.X + alfa2.X * spr2, pTmp2.Y + alfa2.Y * spr2)
                            vettoreDelta = alfa2 * spr2
                        Else
                            Punti(0) = New PointF(pTmp1.X + alfa1.X * spr1, pTmp1.Y + alfa1.Y * spr1)
                            Punti(1) = New PointF(pTmp2.X + alfa2.X * spr2, pTmp2.Y + alfa2.Y * spr2)
                            vettoreDelta = alfa1 * spr1
                        End If
                    End If
                End If

            Else
                ' Side 0-3 not parallel to the axis: the same steps with sides 0-1 and 3-2 as the
                ' long sides and sides 0-3 and 1-2 as the ends, using the vertex pairs and
                ' directions listed here.
                lpr = (Polig(3).X - Polig(0).X) ^ 2 + (Polig(3).Y - Polig(0).Y) ^ 2
                lpr = Math.Sqrt(lpr)
                lpol = (Polig(2).X - Polig(1).X) ^ 2 + (Polig(2).Y - Polig(1).Y) ^ 2
                lpol = Math.Sqrt(lpol)

                spr1 = deltaSpessore * lpr / spessorePrima
                spr2 = deltaSpessore * lpol / spessorePrima

                centroid1 = New WW.Math.Point2D((Polig(2).X + Polig(3).X) / 2, (Polig(2).Y + Polig(3).Y) / 2)
                alfa1 = New WW.Math.Vector2D(Polig(0).X - Polig(3).X, Polig(0).Y - Polig(3).Y)
                alfa1.Normalize()
                alfa2 = New WW.Math.Vector2D(Polig(1).X - Polig(2).X, Polig(1).Y - Polig(2).Y)
                alfa2.Normalize()

                Dim pTmp1 As PointF
                Dim pTmp2 As PointF

                ' Here the midpoint of side 2-3 decides which long side lies on the axis.
                If System.Math.Abs(lineaP1P2.GetDistance(centroid1)) < 0.001 Then
                    scalare = (Punti(0).X - Punti(1).X) * (Polig(2).X - Polig(3).X) + (Punti(0).Y - Punti(1).Y) * (Polig(2).Y - Polig(3).Y)
                    pTmp1 = New PointF(Polig(2).X, Polig(2).Y)
                    pTmp2 = New PointF(Polig(3).X, Polig(3).Y)
                Else
                    scalare = (Punti(0).X - Punti(1).X) * (Polig(0).X - Polig(1).X) + (Punti(0).Y - Punti(1).Y) * (Polig(0).Y - Polig(1).Y)
                    alfa1 = -alfa1
                    alfa2 = -alfa2
                    pTmp1 = New PointF(Polig(0).X, Polig(0).Y)
                    pTmp2 = New PointF(Polig(1).X, Polig(1).Y)
                End If

                Dim scalare2 As Boolean = (scalare < 0)

                If cappottoInterno Then
                    If okInterno Then
                        If scalare2 Then
                            Punti(1) = New PointF(pTmp1.X + alfa1.X * spr1, pTmp1.Y + alfa1.Y * spr1)
                            Punti(0) = New PointF(pTmp2.X + alfa2.X * spr2, pTmp2.Y + alfa2.Y * spr2)
                            vettoreDelta = alfa2 * spr2
                        Else
                            Punti(0) = New PointF(pTmp1.X + alfa1.X * spr1, pTmp1.Y + alfa1.Y * spr1)
                            Punti(1) = New PointF(pTmp2.X + alfa2.X * spr2, pTmp2.Y + alfa2.Y * spr2)
                            vettoreDelta = alfa1 * spr1
                        End If
                    End If
                Else
                    If Not okInterno Then
                        If scalare2 Then
                            Punti(1) = New PointF(pTmp1.X + alfa1.X * spr1, pTmp1.Y + alfa1.Y * spr1)
                            Punti(0) = New PointF(pTmp2.X + alfa2.X * spr2, pTmp2.Y + alfa2.Y * spr2)
                            vettoreDelta = alfa2 * spr2
                        Else
                            Punti(0) = New PointF(pTmp1.X + alfa1.X * spr1, pTmp1.Y + alfa1.Y * spr1)
                            Punti(1) = New PointF(pTmp2.X + alfa2.X * spr2, pTmp2.Y + alfa2.Y * spr2)
                            vettoreDelta = alfa1 * spr1
                        End If
                    End If
                End If

            End If

            ' Unit axis direction after the shift, used both for the parallel test and for
            ' deltaFinestra.
            Dim verso As New WW.Math.Vector2D(Punti(0).X - Punti(1).X, Punti(0).Y - Punti(1).Y)
            verso.Normalize()

            ' Each end is snapped only when its constraint is not parallel to the axis (cross
            ' product above 0.001); a parallel constraint would never give a single meeting point,
            ' so its index is reset to -1 to tell the caller it was not used.
            If Not isegConstraint0 = -1 Then
                Dim versoc0 As WW.Math.Vector2D = listaConstraints(isegConstraint0).GetDelta()
                versoc0.Normalize()
                If WW.Math.Vector3D.CrossProduct(New WW.Math.Vector3D(verso.X, verso.Y, 0), New WW.Math.Vector3D(versoc0.X, versoc0.Y, 0)).GetLength() > 0.001 Then
                    'posizione punto0
                    Dim pt0 As New WW.Math.Point2D(Punti(0).X, Punti(0).Y)
                    Dim dist As Single = listaConstraints(isegConstraint0).GetDistance(pt0)
                    dist = listaConstraints(isegConstraint0).GetProjection(pt0)

                    ' The end is placed at the constraint's Start plus its unit direction times
                    ' the value GetProjection returns for the point; vettoreDelta becomes that
                    ' offset from Start.
                    Punti(0) = New PointF(listaConstraints(isegConstraint0).Start.X + versoc0.X * dist, listaConstraints(isegConstraint0).Start.Y + versoc0.Y * dist)
                    vettoreDelta = versoc0 * dist
                Else
                    isegConstraint0 = -1
                End If
            End If

            If Not isegConstraint1 = -1 Then
                Dim versoc1 As WW.Math.Vector2D = listaConstraints(isegConstraint1).GetDelta()
                versoc1.Normalize()
                If WW.Math.Vector3D.CrossProduct(New WW.Math.Vector3D(verso.X, verso.Y, 0), New WW.Math.Vector3D(versoc1.X, versoc1.Y, 0)).GetLength() > 0.001 Then
                    'posizione punto1
                    Dim pt1 As New WW.Math.Point2D(Punti(1).X, Punti(1).Y)
                    Dim dist As Single = listaConstraints(isegConstraint1).GetDistance(pt1)
                    dist = listaConstraints(isegConstraint1).GetProjection(pt1)

                    Punti(1) = New PointF(listaConstraints(isegConstraint1).Start.X + versoc1.X * dist, listaConstraints(isegConstraint1).Start.Y + versoc1.Y * dist)
                Else
                    isegConstraint1 = -1
                End If
            End If

            ' Positive when vettoreDelta points the same way as Punti(1)->Punti(0).
            deltaFinestra = WW.Math.Vector2D.DotProduct(vettoreDelta, verso)

        End Sub

        ''' <summary>
        ''' Returns the net length of the element: the axis length for a two-point Punti, the
        ''' absolute area for more points without an outline, or the shorter of the two long outline
        ''' sides. Example: axis (0,0)-(4,0), Polig (0,0),(-0.3,0.3),(4.3,0.3),(4,0): sides 0-3 = 4
        ''' and 1-2 = 4.6, result 4.
        ''' </summary>
        Public Function LunghezzaNetta() As Single
            On Error Resume Next

            ' With an empty Polig and fewer than two points nothing is assigned and the result is
            ' 0.
            If Polig.Count = 0 Then
                If Punti.Count = 2 Then
                    LunghezzaNetta = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)
                ElseIf Punti.Count > 2 Then
                    Return Math.Abs(Me.getArea)
                End If
            ElseIf Polig.Count > 1 Then
                Dim lunghezza2 As Single


                ' The function name is reused as a scratch variable for the axis and side lengths
                ' before holding the result.
                LunghezzaNetta = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)
                Dim sin, cos As Single
                sin = System.Math.Abs((Punti(1).X - Punti(0).X) / LunghezzaNetta)
                cos = System.Math.Abs((Punti(1).Y - Punti(0).Y) / LunghezzaNetta)

                LunghezzaNetta = Math.Sqrt((Polig(0).X - Polig(3).X) ^ 2 + (Polig(0).Y - Polig(3).Y) ^ 2)
                Dim sp, cp As Single
                sp = System.Math.Abs((Polig(0).X - Polig(3).X) / LunghezzaNetta)
                cp = System.Math.Abs((Polig(0).Y - Polig(3).Y) / LunghezzaNetta)

                ' Same parallel test as RicalcolaPerCappotto: it decides whether the long sides
                ' are 0-3/1-2 or 0-1/3-2.
                If System.Math.Abs(sin - sp) < 0.0001 And System.Math.Abs(cos - cp) < 0.0001 Then
                    LunghezzaNetta = Math.Sqrt((Polig(0).X - Polig(3).X) ^ 2 + (Polig(0).Y - Polig(3).Y) ^ 2)
                    lunghezza2 = Math.Sqrt((Polig(1).X - Polig(2).X) ^ 2 + (Polig(1).Y - Polig(2).Y) ^ 2)
                Else
                    LunghezzaNetta = Math.Sqrt((Polig(0).X - Polig(1).X) ^ 2 + (Polig(0).Y - Polig(1).Y) ^ 2)
                    lunghezza2 = Math.Sqrt((Polig(3).X - Polig(2).X) ^ 2 + (Polig(3).Y - Polig(2).Y) ^ 2)
                End If

                ' The shorter long side is the net length, since the ends of a slanted outline
                ' make one long side exceed the other.
                LunghezzaNetta = System.Math.Min(LunghezzaNetta, lunghezza2)
                ' A collapsed outline side falls back to the axis length.
                If LunghezzaNetta = 0 And Punti.Count > 1 Then LunghezzaNetta = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)
            End If
        End Function

        ''' <summary>
        ''' Computes, for a thickness change from svecchio to snuovo, the change in length deltaL
        ''' and the added area deltaS of the outline. Both outputs start at 0 and stay there for
        ''' outlines with fewer than two vertices.
        ''' </summary>
        Public Sub CalcoloNuovo(ByRef deltaL As Single, ByRef deltaS As Single, ByVal svecchio As Single, ByVal snuovo As Single)
            On Error Resume Next

            deltaL = 0
            deltaS = 0

            ' Polig indices 0 to 3 are read below, so a real four-vertex outline is required for a
            ' meaningful result.
            If Polig.Count <= 1 Then Exit Sub

            Dim lunghezza1, lunghezza2, angolo1, angolo2, delta1, delta2, sin, cos, sp, cp As Single


            lunghezza1 = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)
            sin = System.Math.Abs((Punti(1).X - Punti(0).X) / lunghezza1)
            cos = System.Math.Abs((Punti(1).Y - Punti(0).Y) / lunghezza1)

            lunghezza1 = Math.Sqrt((Polig(0).X - Polig(3).X) ^ 2 + (Polig(0).Y - Polig(3).Y) ^ 2)
            sp = System.Math.Abs((Polig(0).X - Polig(3).X) / lunghezza1)
            cp = System.Math.Abs((Polig(0).Y - Polig(3).Y) / lunghezza1)

            ' Same parallel test as LunghezzaNetta: it picks which side pair counts as the long
            ' sides.
            If System.Math.Abs(sin - sp) < 0.0001 And System.Math.Abs(cos - cp) < 0.0001 Then
                lunghezza1 = Math.Sqrt((Polig(0).X - Polig(3).X) ^ 2 + (Polig(0).Y - Polig(3).Y) ^ 2)
                lunghezza2 = Math.Sqrt((Polig(1).X - Polig(2).X) ^ 2 + (Polig(1).Y - Polig(2).Y) ^ 2)

                ' Angles come from the two edges meeting at each end of the longer side; a right
                ' angle gives a very small delta, an obtuse one a negative delta.
                If lunghezza1 > lunghezza2 Then 'allora maggiorare i lati corti

                    Dim verso1 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(3).X - Polig(0).X, Polig(3).Y - Polig(0).Y)
                    Dim verso2 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(1).X - Polig(0).X, Polig(1).Y - Polig(0).Y)
                    angolo1 = System.Math.Abs(WW.Math.Vector2D.GetAngle(verso1, verso2))

                    Dim verso3 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(0).X - Polig(3).X, Polig(0).Y - Polig(3).Y)
                    Dim verso4 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(2).X - Polig(3).X, Polig(2).Y - Polig(3).Y)
                    angolo2 = System.Math.Abs(WW.Math.Vector2D.GetAngle(verso3, verso4))

                    ' Each end lengthens by the thickness change divided by the tangent of its
                    ' angle. Example: change 0.1 with 45 degree corners gives 0.1 per end, deltaL
                    ' 0.2.
                    delta1 = (snuovo - svecchio) / System.Math.Tan(angolo1)
                    delta2 = (snuovo - svecchio) / System.Math.Tan(angolo2)

                    deltaL = delta1 + delta2
                    ' Trapezoid area between the old long side and the lengthened one. Example:
                    ' long side 4, change 0.1, deltaL 0.2: 0.1*(8+0.2)/2 = 0.41.
                    deltaS = (snuovo - svecchio) * (2 * verso3.GetLength + deltaL) / 2
                Else
                    Dim verso1 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(0).X - Polig(1).X, Polig(0).Y - Polig(1).Y)
                    Dim verso2 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(2).X - Polig(1).X, Polig(2).Y - Polig(1).Y)
                    angolo1 = System.Math.Abs(WW.Math.Vector2D.GetAngle(verso1, verso2))

                    Dim verso3 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(1).X - Polig(2).X, Polig(1).Y - Polig(2).Y)
                    Dim verso4 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(3).X - Polig(2).X, Polig(3).Y - Polig(2).Y)
                    angolo2 = System.Math.Abs(WW.Math.Vector2D.GetAngle(verso3, verso4))

                    delta1 = (snuovo - svecchio) / System.Math.Tan(angolo1)
                    delta2 = (snuovo - svecchio) / System.Math.Tan(angolo2)

                    deltaL = delta1 + delta2
                    deltaS = (snuovo - svecchio) * (2 * verso3.GetLength + deltaL) / 2
                End If
            Else
                ' Side 0-3 not parallel to the axis: the same formulas on the side pair 0-1 and
                ' 3-2, using the vectors built here.
                lunghezza1 = Math.Sqrt((Polig(0).X - Polig(1).X) ^ 2 + (Polig(0).Y - Polig(1).Y) ^ 2)
                lunghezza2 = Math.Sqrt((Polig(3).X - Polig(2).X) ^ 2 + (Polig(3).Y - Polig(2).Y) ^ 2)

                If lunghezza1 > lunghezza2 Then 'allora maggiorare i lati corti

                    Dim verso1 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(3).X - Polig(0).X, Polig(3).Y - Polig(0).Y)
                    Dim verso2 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(2).X - Polig(3).X, Polig(2).Y - Polig(3).Y)
                    angolo1 = System.Math.Abs(WW.Math.Vector2D.GetAngle(verso1, verso2))

                    Dim verso3 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(1).X - Polig(2).X, Polig(1).Y - Polig(2).Y)
                    Dim verso4 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(3).X - Polig(2).X, Polig(3).Y - Polig(2).Y)
                    angolo2 = System.Math.Abs(WW.Math.Vector2D.GetAngle(verso3, verso4))

                    delta1 = (snuovo - svecchio) / System.Math.Tan(angolo1)
                    delta2 = (snuovo - svecchio) / System.Math.Tan(angolo2)

                    deltaL = delta1 + delta2
                    ' Unlike the other three branches this one takes the base length from verso4.
                    deltaS = (snuovo - svecchio) * (2 * verso4.GetLength + deltaL) / 2
                Else
                    Dim verso1 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(3).X - Polig(0).X, Polig(3).Y - Polig(0).Y)
                    Dim verso2 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(1).X - Polig(0).X, Polig(1).Y - Polig(0).Y)
                    angolo1 = System.Math.Abs(WW.Math.Vector2D.GetAngle(verso1, verso2))

                    Dim verso3 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(0).X - Polig(1).X, Polig(0).Y - Polig(1).Y)
                    Dim verso4 As WW.Math.Vector2D = New WW.Math.Vector2D(Polig(2).X - Polig(1).X, Polig(2).Y - Polig(1).Y)
                    angolo2 = System.Math.Abs(WW.Math.Vector2D.GetAngle(verso3, verso4))

                    delta1 = (snuovo - svecchio) / System.Math.Tan(angolo1)
                    delta2 = (snuovo - svecchio) / System.Math.Tan(angolo2)

                    deltaL = delta1 + delta2
                    deltaS = (snuovo - svecchio) * (2 * verso3.GetLength + deltaL) / 2
                End If
            End If


        End Sub

        ''' <summary>
        ''' Returns the length of the edge of poligono that touches the midpoint of this element's
        ''' shorter long side, divided by that side's length, or 1 when no edge is within 0.0005 of
        ''' that midpoint. Example: side length 4, touching edge length 3, result 0.75.
        ''' </summary>
        Public Function PercentualeRicopertura(ByVal poligono As WW.Math.Geometry.Polygon2D) As Single
            On Error Resume Next

            Dim L As Single, L2 As Single
            Dim pInt1, pInt2 As PointF

            ' Without an outline the axis Punti(0)-Punti(1) is used as the side.
            If Polig.Count = 0 Then 'allora ritorno metà lato
                If Punti.Count > 1 Then
                    pInt1 = Punti(0)
                    pInt2 = Punti(1)
                    L = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)
                End If
            ElseIf Polig.Count > 1 Then
                'ritorno metà corto
                L = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)
                ' Same parallel test as LunghezzaNetta, then the endpoints of the shorter of the
                ' two long sides are kept in pInt1/pInt2.
                Dim sin, cos As Single
                sin = System.Math.Abs((Punti(1).X - Punti(0).X) / L)
                cos = System.Math.Abs((Punti(1).Y - Punti(0).Y) / L)

                L = Math.Sqrt((Polig(0).X - Polig(3).X) ^ 2 + (Polig(0).Y - Polig(3).Y) ^ 2)
                Dim sp, cp As Single
                sp = System.Math.Abs((Polig(0).X - Polig(3).X) / L)
                cp = System.Math.Abs((Polig(0).Y - Polig(3).Y) / L)

                If System.Math.Abs(sin - sp) < 0.0001 And System.Math.Abs(cos - cp) < 0.0001 Then
                    L = Math.Sqrt((Polig(0).X - Polig(3).X) ^ 2 + (Polig(0).Y - Polig(3).Y) ^ 2)
                    L2 = Math.Sqrt((Polig(1).X - Polig(2).X) ^ 2 + (Polig(1).Y - Polig(2).Y) ^ 2)
                    If L < L2 Then
                        pInt1 = Polig(0)
                        pInt2 = Polig(3)
                    Else
                        pInt1 = Polig(1)
                        pInt2 = Polig(2)
                    End If
                Else
                    L = Math.Sqrt((Polig(0).X - Polig(1).X) ^ 2 + (Polig(0).Y - Polig(1).Y) ^ 2)
                    L2 = Math.Sqrt((Polig(3).X - Polig(2).X) ^ 2 + (Polig(3).Y - Polig(2).Y) ^ 2)
                    If L < L2 Then
                        pInt1 = Polig(0)
                        pInt2 = Polig(1)
                    Else
                        pInt1 = Polig(3)
                        pInt2 = Polig(2)
                    End If
                End If

                ' A zero side length falls back to the axis length so the division below has a
                ' non-zero divisor.
                L = System.Math.Min(L, L2)
                If L = 0 And Punti.Count > 1 Then L = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)

            End If

            ' Closes the caller's polygon by appending its first vertex; the vertex is not removed
            ' afterwards, so the caller's polygon keeps it.
            poligono.Add(poligono(0))


            ' Only the midpoint of the chosen side is tested, so a polygon edge that covers part
            ' of the side but not its middle is not found.
            Dim punto As New WW.Math.Point2D((pInt1.X + pInt2.X) / 2.0, (pInt1.Y + pInt2.Y) / 2.0)

            Dim zmin As Double = Double.MaxValue
            Dim distanza As Double
            Dim percentuale As Double = 1

            For i As Integer = 0 To poligono.Count - 2
                Dim seg As New WW.Math.Geometry.Segment2D(poligono(i).X, poligono(i).Y, poligono(i + 1).X, poligono(i + 1).Y)
                distanza = seg.GetDistance(punto)
                ' Among edges passing within 0.0005 of the midpoint the nearest wins.
                If distanza < zmin AndAlso distanza < 0.0005 Then
                    zmin = distanza
                    percentuale = seg.GetLength / L
                End If
            Next


            ' Starts at 1, so a side with no touching edge counts as fully covered.
            Return percentuale
        End Function
        ''' <summary>
        ''' Picks the side pair of the outline that lies farther from poligono when lordo is True,
        ''' or nearer when False, and returns it as P1/P2; without an outline it returns the axis.
        ''' No error trap here, so missing points raise, and a one-vertex Polig leaves P1/P2
        ''' unchanged.
        ''' </summary>
        Public Sub GetP1P2(ByRef P1 As System.Drawing.PointF, ByRef P2 As System.Drawing.PointF, lordo As Boolean, poligono As List(Of PointF))
            ' Requires Punti to hold at least two points.
            If Polig.Count = 0 Then 'allora ritorno metà lato
                P1 = Punti(0)
                P2 = Punti(1)
                Exit Sub
            ElseIf Polig.Count > 1 Then
                'ritorno metà corto
                poligono.Add(poligono(0))


                ' The caller's polygon is closed temporarily here and reopened before returning.
                Dim L As Single

                L = Math.Sqrt((Punti(0).X - Punti(1).X) ^ 2 + (Punti(0).Y - Punti(1).Y) ^ 2)
                Dim sin, cos As Single
                sin = System.Math.Abs((Punti(1).X - Punti(0).X) / L)
                cos = System.Math.Abs((Punti(1).Y - Punti(0).Y) / L)

                L = Math.Sqrt((Polig(0).X - Polig(3).X) ^ 2 + (Polig(0).Y - Polig(3).Y) ^ 2)
                Dim sp, cp As Single
                sp = System.Math.Abs((Polig(0).X - Polig(3).X) / L)
                cp = System.Math.Abs((Polig(0).Y - Polig(3).Y) / L)

                Dim dmin1, dmin2 As Single

                ' Same parallel test as LunghezzaNetta; the two test vertices stand for the two
                ' candidate sides.
                If System.Math.Abs(sin - sp) < 0.0001 And System.Math.Abs(cos - cp) < 0.0001 Then
                    dmin1 = Single.MaxValue
                    dmin2 = Single.MaxValue

                    Dim pt1 As New WW.Math.Point2D(Polig(0).X, Polig(0).Y)
                    Dim pt2 As New WW.Math.Point2D(Polig(1).X, Polig(1).Y)

                    ' Each test vertex gets its smallest distance to any edge of poligono.
                    For i As Integer = 0 To poligono.Count - 2
                        Dim seg As New WW.Math.Geometry.Segment2D(poligono(i).X, poligono(i).Y, poligono(i + 1).X, poligono(i + 1).Y)
                        dmin1 = Math.Min(dmin1, seg.GetDistance(pt1))
                        dmin2 = Math.Min(dmin2, seg.GetDistance(pt2))
                    Next
                    ' With lordo the pair whose test vertex is farther from poligono is returned;
                    ' otherwise the nearer one. Ties go to side 1-2 in the first case and to side
                    ' 1-2 in the second as well.
                    If lordo Then
                        If dmin1 > dmin2 Then
                            P1 = Polig(0)
                            P2 = Polig(3)
                        Else
                            P1 = Polig(1)
                            P2 = Polig(2)
                        End If
                    Else
                        If dmin1 < dmin2 Then
                            P1 = Polig(0)
                            P2 = Polig(3)
                        Else
                            P1 = Polig(1)
                            P2 = Polig(2)
                        End If
                    End If
                Else
                    ' Here Polig(0) and Polig(3) are the test vertices, while the returned pairs
                    ' stay 0-3 and 1-2.
                    dmin1 = Single.MaxValue
                    dmin2 = Single.MaxValue

                    Dim pt1 As New WW.Math.Point2D(Polig(0).X, Polig(0).Y)
                    Dim pt2 As New WW.Math.Point2D(Polig(3).X, Polig(3).Y)

                    For i As Integer = 0 To poligono.Count - 2
                        Dim seg As New WW.Math.Geometry.Segment2D(poligono(i).X, poligono(i).Y, poligono(i + 1).X, poligono(i + 1).Y)
                        dmin1 = Math.Min(dmin1, seg.GetDistance(pt1))
                        dmin2 = Math.Min(dmin2, seg.GetDistance(pt2))
                    Next

                    If lordo Then
                        If dmin1 > dmin2 Then
                            P1 = Polig(0)
                            P2 = Polig(3)
                        Else
                            P1 = Polig(1)
                            P2 = Polig(2)
                        End If
                    Else
                        If dmin1 < dmin2 Then
                            P1 = Polig(0)
                            P2 = Polig(3)
                        Else
                            P1 = Polig(1)
                            P2 = Polig(2)
                        End If
                    End If
                End If

                ' Removes the closing vertex added above so the caller's polygon is left as it
                ' came.
                poligono.RemoveAt(poligono.Count - 1)
                Return
            End If
        End Sub

        ''' <summary>
        ''' Saves this element's style as the template for its IlTipo. The geometry lists of this
        ''' instance are emptied first and not restored, so only style fields reach the file and the
        ''' object loses its points.
        ''' </summary>
        Public Sub SalvaDefault()
            On Error Resume Next

            ' Clearing before WriteXml keeps coordinates out of the template; Modifica and
            ' New(Tipo) also clear lists after reading it.
            PulisciPerPrimitiva()

            ' The file name uses IlTipo.ToString; for values with two names, such as AGGETTOH and
            ' AGGETTO_H, the name ToString returns decides the file.
            Dim FileName As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "Primitiva2_" & IlTipo.ToString & ".ini")
            Dim out As New System.IO.StreamWriter(FileName)
            Dim writer As Xml.XmlTextWriter = New Xml.XmlTextWriter(out)

            ' Output is a bare "k" element with no XML declaration, which is what New(Tipo) and
            ' Modifica expect to read back.
            WriteXml(writer)

            writer.Close()
            out.Close()
        End Sub

        ''' <summary>
        ''' Re-styles this element from the template for Tipo while keeping its four point lists.
        ''' When no template exists, a hard-coded pen, fill and text brush are chosen by Tipo and
        ''' IlTipo is not changed.
        ''' </summary>
        Public Sub Modifica(ByVal Tipo As ETIPO)
            On Error Resume Next

            ' Same file naming as SalvaDefault and New(Tipo).
            Dim FileName As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "Primitiva2_" & Tipo.ToString & ".ini")

            ' Every field that ReadXml reads, GUID, Testo, Layer and IlTipo included, is replaced
            ' by the template's values; only the point lists are copied out and put back.
            If System.IO.File.Exists(FileName) = True Then
                Dim puntiTmp As New List(Of PointF)
                Dim puntiRicTmp As New List(Of PointF)
                Dim pligTmp As New List(Of PointF)
                Dim p3dTmp As New List(Of Punto3D)


                For j As Integer = 0 To Punti.Count - 1
                    puntiTmp.Add(New System.Drawing.PointF(Punti(j).X, Punti(j).Y))
                Next

                For j As Integer = 0 To PuntiRic.Count - 1
                    puntiRicTmp.Add(New System.Drawing.PointF(PuntiRic(j).X, PuntiRic(j).Y))
                Next

                For j As Integer = 0 To Polig.Count - 1
                    pligTmp.Add(New System.Drawing.PointF(Polig(j).X, Polig(j).Y))
                Next

                For j As Integer = 0 To Punti3D.Count - 1
                    p3dTmp.Add(New Punto3D(Punti3D(j).X, Punti3D(j).Y, Punti3D(j).Z))
                Next

                ' The reader is closed only after ReadXml; an error inside it is skipped and the
                ' closes still run.
                Dim input As New System.IO.StreamReader(FileName)
                Dim reader As Xml.XmlTextReader = New Xml.XmlTextReader(input)
                reader.WhitespaceHandling = Xml.WhitespaceHandling.None
                ' A new reader has no current node; one Read moves it to the root so ReadXml finds
                ' "k".
                If reader.Name = "" Then reader.Read()
                ReadXml(reader)

                reader.Close()
                input.Close()


                ' Empties the lists read from the template before the saved copies are added back.
                PulisciPerPrimitiva()

                For j As Integer = 0 To puntiTmp.Count - 1
                    Punti.Add(New System.Drawing.PointF(puntiTmp(j).X, puntiTmp(j).Y))
                Next

                For j As Integer = 0 To puntiRicTmp.Count - 1
                    PuntiRic.Add(New System.Drawing.PointF(puntiRicTmp(j).X, puntiRicTmp(j).Y))
                Next

                For j As Integer = 0 To pligTmp.Count - 1
                    Polig.Add(New System.Drawing.PointF(pligTmp(j).X, pligTmp(j).Y))
                Next


                For j As Integer = 0 To p3dTmp.Count - 1
                    Punti3D.Add(New Punto3D(p3dTmp(j).X, p3dTmp(j).Y, p3dTmp(j).Z))
                Next

            Else
                ' Fallback styles close to those in New(Tipo) but not identical: WARNING hatches
                ' on white instead of transparent, ZONANON is far more opaque, OSTACOLO has a
                ' 2-wide pen, BOTTONE_PONTE and PONTEVELUX appear only here, and the plant types,
                ' POLILINEA, CAMPO_GEOTERMICO and PILASTRO fall to Case Else.
                Select Case Tipo
                    Case ETIPO.CALLOUT
                        ' Only CALLOUT also sets Font here; every other type keeps the current
                        ' font.
                        Linea = System.Drawing.Pens.Orange

                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))

                        BrushTesto = System.Drawing.Brushes.Black

                        Font = New System.Drawing.Font("Segoe UI", 3)

                    Case ETIPO.CENTRALE
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.SEZIONE
                        Linea = System.Drawing.Pens.Black


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Black.R, Color.Black.G, Color.Black.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.TERMINALE
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.GHOST
                        ' Fully opaque light-grey pen with a mostly transparent fill.
                        Linea = New Pen(Color.FromArgb(255, 213, 213, 213))

                        BrushInterno = New SolidBrush(Color.FromArgb(100, 243, 243, 243))

                        BrushTesto = System.Drawing.Brushes.Silver


                    Case ETIPO.WARNING
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LightUpwardDiagonal, Color.Red, Color.White)

                        BrushTesto = System.Drawing.Brushes.Red


                    Case ETIPO.GUIDA
                        ' A new Pen is needed because the shared framework pens reject changes
                        ' such as DashStyle.
                        Linea = New Pen(Color.RoyalBlue)
                        Linea.DashStyle = Drawing.Drawing2D.DashStyle.Dot


                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LightUpwardDiagonal, Color.Gray, Color.White)

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.MURO

                        Linea = New System.Drawing.Pen(Color.FromArgb(73, 73, 73), 1)

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LightUpwardDiagonal, Color.FromArgb(220, 220, 220), Color.Transparent)

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.TETTOVERDE
                        Linea = New System.Drawing.Pen(Color.FromArgb(73, 73, 73), 1)

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.Green.R, Color.Green.G, Color.Green.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.MUROVETRATO
                        Linea = New System.Drawing.Pen(Color.FromArgb(73, 73, 73), 1)

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.Azure.R, Color.Azure.G, Color.Azure.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.TRAMEZZO
                        Linea = New System.Drawing.Pen(Color.FromArgb(73, 73, 73), 1)

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LightUpwardDiagonal, Color.FromArgb(220, 220, 220), Color.Transparent)

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PORTA
                        Linea = New System.Drawing.Pen(Color.FromArgb(160, 60, 0), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(206, 175, 134))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_PORTA
                        Linea = New System.Drawing.Pen(Color.FromArgb(160, 60, 0), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(160, 60, 0))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.FINESTRA
                        Linea = New System.Drawing.Pen(Color.FromArgb(45, 180, 230), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.White)

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_PAVIMENTO
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.Crimson.R, Color.Crimson.G, Color.Crimson.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.LOCALE
                        Linea = New System.Drawing.Pen(Color.FromArgb(150, 150, 150), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(30, 205, 216, 248))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.ZONANON
                        Linea = New System.Drawing.Pen(Color.FromArgb(150, 150, 150), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(200, 210, 210, 210))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.SOFFITTO
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(77, 176, 204, 203))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PAVIMENTO
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(77, 193, 207, 173))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.COPERTURA
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(77, 217, 153, 153))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_COPERTURA
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.RoyalBlue.R, Color.RoyalBlue.G, Color.RoyalBlue.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PONTEH
                        Linea = New System.Drawing.Pen(Color.FromArgb(153, 51, 204), 6)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(153, 51, 204))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PONTEV
                        Linea = New System.Drawing.Pen(Color.FromArgb(153, 51, 204), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(153, 51, 204))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.GENERATORE
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.RoyalBlue.R, Color.RoyalBlue.G, Color.RoyalBlue.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_MURO
                        Linea = System.Drawing.Pens.Silver

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.Silver.R, Color.Silver.G, Color.Silver.B))

                        BrushTesto = System.Drawing.Brushes.Black
                    Case ETIPO.BOTTONE_FINESTRA
                        Linea = System.Drawing.Pens.RoyalBlue

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.RoyalBlue.R, Color.RoyalBlue.G, Color.RoyalBlue.B))
                        BrushTesto = System.Drawing.Brushes.RoyalBlue
                    Case ETIPO.BOTTONE_RADIATORE
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.DarkVertical, Color.FromArgb(100, Color.Black.R, Color.Black.G, Color.Black.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_PANNELLO
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.DiagonalCross, Color.FromArgb(100, Color.Red.R, Color.Red.G, Color.Red.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_PONTE
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.DarkHorizontal, Color.FromArgb(100, Color.Black.R, Color.Black.G, Color.Black.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.OSTACOLO
                        ' A new Pen is created because Width is changed right after; the shared
                        ' Pens.Gray would reject it.
                        Linea = New Pen(Color.Gray)
                        Linea.Width = 2
                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(100, Color.White.R, Color.White.G, Color.White.B))

                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.AGGETTOH
                        Linea = System.Drawing.Pens.Silver

                        BrushInterno = New SolidBrush(Color.FromArgb(100, 199, 175, 177))

                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.AGGETTOV
                        Linea = System.Drawing.Pens.Silver

                        BrushInterno = New SolidBrush(Color.FromArgb(100, 199, 175, 177))

                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.AGGETTOINC
                        Linea = System.Drawing.Pens.Silver

                        BrushInterno = New SolidBrush(Color.FromArgb(100, 199, 175, 177))

                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.PANNELLO_FOTOVOLTAICO
                        Linea = System.Drawing.Pens.Silver
                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.SolidDiamond, Color.FromArgb(100, Color.DarkViolet.R, Color.DarkViolet.G, Color.DarkViolet.B), Color.White)
                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.PANNELLO_TERMICO
                        Linea = System.Drawing.Pens.Silver
                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.DottedDiamond, Color.FromArgb(100, Color.Red.R, Color.Red.G, Color.Red.B), Color.White)
                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.PONTEVELUX
                        Linea = New System.Drawing.Pen(Color.FromArgb(153, 51, 204), 6)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(153, 51, 204))

                        BrushTesto = System.Drawing.Brushes.Black


                    ' Any type not listed, including the named-by-number members at the end of
                    ' ETIPO, gets black lines and a white fill.
                    Case Else
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.White)

                        BrushTesto = System.Drawing.Brushes.Black
                End Select
            End If

        End Sub


        ''' <summary>
        ''' Replaces the fill with a solid brush; the previous brush is not disposed here.
        ''' </summary>
        Sub CreaBrushSolido(ByVal colore As Color)
            BrushInterno = New SolidBrush(colore)
        End Sub


        ''' <summary>
        ''' Hatch in the given colour on a transparent background, so the underlying drawing shows
        ''' between the lines.
        ''' </summary>
        Sub CreaBrushHatch(ByVal colore As Color, ByVal tipo As Drawing2D.HatchStyle)
            BrushInterno = New System.Drawing.Drawing2D.HatchBrush(tipo, colore, Color.Transparent)
        End Sub

        ''' <summary>
        ''' Area of the Punti outline after GetPoligono has dropped consecutive near-duplicates and
        ''' turned it counter-clockwise, so the result is non-negative; 0 for fewer than three
        ''' distinct points.
        ''' </summary>
        Public Function getArea() As Double
            On Error Resume Next
            Dim dx = 0.0, dy = 0.0, rettangolo As New RectangleF
            ' rettangolo is required by the signature but its bounds are not used here.
            Dim poligono As WW.Math.Geometry.Polygon2D = GetPoligono(dx, dy, rettangolo)
            If poligono Is Nothing Then
                Return 0
            End If

            If poligono.Count < 3 Then
                Return 0
            End If

            ' Returned as computed; with ComeInserito left False the orientation makes it
            ' positive.
            Return poligono.GetArea
        End Function

        ''' <summary>
        ''' Area of PoligonoIFC as seen in the vertical plane through the axis Punti(0)-Punti(1):
        ''' the axis direction becomes the 2D X axis and world Z the 2D Y axis. Example: axis along
        ''' X and a face 2 wide and 3 high in the XZ plane gives 6.
        ''' </summary>
        Public Function getAreaIFC() As Double
            On Error Resume Next

            If PoligonoIFC Is Nothing Then
                Return 0
            End If

            If PoligonoIFC.Count < 3 Then
                Return 0
            End If

            ' Requires at least two points in Punti; only their horizontal direction is used.
            Dim verso As WW.Math.Vector3D = New WW.Math.Vector3D(Punti(1).X - Punti(0).X,
                                                    Punti(1).Y - Punti(0).Y, 0)
            verso.Normalize()
            ' Row 0 is the unit axis direction and row 1 is world Z, so the projection yields
            ' (distance along the axis, height).
            Dim matrice As New WW.Math.Matrix4D
            matrice.M00 = verso.X
            matrice.M01 = verso.Y
            matrice.M02 = verso.Z

            matrice.M10 = 0
            matrice.M11 = 0
            matrice.M12 = 1

            ' Row 2, the cross product of the axis and Z, is the horizontal normal of the vertical
            ' plane.
            Dim v1 As WW.Math.Vector3D = WW.Math.Vector3D.CrossProduct(verso, New WW.Math.Vector3D(0, 0, 1))

            matrice.M20 = v1.X
            matrice.M21 = v1.Y
            matrice.M22 = v1.Z

            matrice.M03 = 0
            matrice.M33 = 1

            ' Absolute value, so the winding of PoligonoIFC does not matter.
            Dim poligonoNew = PoligonoIFC.GetProjection2D(matrice)

            Return Math.Abs(poligonoNew.GetArea())

        End Function

        ''' <summary>
        ''' Centroid of PoligonoIFC, or the origin when it is missing or has fewer than three
        ''' vertices.
        ''' </summary>
        Public Function getPuntoMedioIFC() As WW.Math.Point3D
            On Error Resume Next

            If PoligonoIFC Is Nothing Then
                Return WW.Math.Point3D.Zero
            End If

            If PoligonoIFC.Count < 3 Then
                Return WW.Math.Point3D.Zero
            End If

            Return PoligonoIFC.GetCentroid.Value

        End Function


        ''' <summary>
        ''' Plan view of Punti3D, shifted by dx/dy and turned counter-clockwise so its area is
        ''' positive; Z is discarded and near-duplicates are kept. Returns Nothing below three
        ''' points.
        ''' </summary>
        Public Function GetPoligonoProiettato(Optional ByVal dx As Double = 0, Optional ByVal dy As Double = 0) As WW.Math.Geometry.Polygon2D
            On Error Resume Next

            If Punti3D.Count < 3 Then Return Nothing

            Dim poligono As New WW.Math.Geometry.Polygon2D()

            For i As Integer = 0 To Punti3D.Count - 1
                poligono.Add(New WW.Math.Point2D(Punti3D(i).X + dx, Punti3D(i).Y + dy))
            Next
            ' Orientation is fixed here, so callers may rely on positive area and a consistent
            ' vertex order.
            If poligono.GetArea < 0 Then
                poligono.Reverse()
            End If

            Return poligono
        End Function


        ''' <summary>
        ''' Picks three vertices of Punti3D that span a plane: the first, the next one not within
        ''' 0.001 of it on every axis, and the one after that, skipping once more if it coincides.
        ''' Example: (0,0,0),(0,0,0),(1,0,0),(1,1,0) returns (0,0,0),(1,0,0),(1,1,0).
        ''' </summary>
        Public Function GetPiano3D() As List(Of Punto3D)
            On Error Resume Next
            Dim punto1 = New Punto3D(Punti3D(0).X, Punti3D(0).Y, Punti3D(0).Z)
            Dim punto2 = New Punto3D(Punti3D(1).X, Punti3D(1).Y, Punti3D(1).Z)
            Dim punto3 As Punto3D
            Dim pianoNew As New List(Of Punto3D)
            Dim skip As Double = 0.001
            Dim index As Integer
            ' Only one coincident pair is skipped at each step; a list with longer runs of
            ' duplicates or too few vertices makes the index reads fail and leaves default points
            ' in the result.
            If Math.Abs(punto1.X - punto2.X) < skip AndAlso
                Math.Abs(punto1.Y - punto2.Y) < skip AndAlso
                Math.Abs(punto1.Z - punto2.Z) < skip Then
                'cerca un punto differente per il vdeepdatey
                punto2 = New Punto3D(Punti3D(2).X, Punti3D(2).Y, Punti3D(2).Z)
                punto3 = New Punto3D(Punti3D(3).X, Punti3D(3).Y, Punti3D(3).Z)
                index = 3
            Else
                punto3 = New Punto3D(Punti3D(2).X, Punti3D(2).Y, Punti3D(2).Z)
                index = 2
            End If

            ' index holds the position of punto3, so index + 1 is the next candidate.
            If Math.Abs(punto3.X - punto2.X) < skip AndAlso
                Math.Abs(punto3.Y - punto2.Y) < skip AndAlso
                Math.Abs(punto3.Z - punto2.Z) < skip Then
                punto3 = New Punto3D(Punti3D(index + 1).X, Punti3D(index + 1).Y, Punti3D(index + 1).Z)
            End If

            pianoNew.Add(punto1)
            pianoNew.Add(punto2)
            pianoNew.Add(punto3)
            Return pianoNew
        End Function

        ''' <summary>
        ''' Plane through Punti3D(0) whose normal is the cross product of the edges from vertex 0 to
        ''' vertex 1 and to the last vertex. If those three points are collinear the normal is zero.
        ''' </summary>
        Public Function GetPiano() As WW.Math.Geometry.Plane3D
            On Error Resume Next

            Dim v1 As New WW.Math.Vector3D(Punti3D(1).X - Punti3D(0).X, Punti3D(1).Y - Punti3D(0).Y, Punti3D(1).Z - Punti3D(0).Z)
            Dim v2 As New WW.Math.Vector3D(Punti3D(Punti3D.Count - 1).X - Punti3D(0).X, Punti3D(Punti3D.Count - 1).Y - Punti3D(0).Y, Punti3D(Punti3D.Count - 1).Z - Punti3D(0).Z)

            ' With a counter-clockwise plan order the normal points upward; PurgaPoligono3D puts
            ' the vertices in that order.
            Dim v3 As WW.Math.Vector3D = WW.Math.Vector3D.CrossProduct(v1, v2)

            Dim piano As New WW.Math.Geometry.Plane3D(v3, New WW.Math.Point3D(Punti3D(0).X, Punti3D(0).Y, Punti3D(0).Z))

            Return piano
        End Function

        ''' <summary>
        ''' Height of the Punti3D plane above plan point (x, y), found by intersecting a vertical
        ''' line with it. Example: vertices (0,0,0),(1,0,0),(1,1,1),(0,1,1) give the plane z = y, so
        ''' (0.5,0.5) returns 0.5.
        ''' </summary>
        Public Function GetAltezzaAtXY(ByVal x As Single, ByVal y As Single) As Single
            On Error Resume Next

            Dim piano As WW.Math.Geometry.Plane3D = GetPiano()
            Dim linea As New WW.Math.Geometry.Line3D(x, y, 0, 0, 0, 1)

            ' For a vertical plane there is no intersection; reading Value then fails, the
            ' statement is skipped and the function returns 0.
            Dim p1 As WW.Math.Point3D = piano.GetIntersection(linea).Value

            Return p1.Z

        End Function

        ''' <summary>
        ''' Slope of the Punti3D plane from horizontal, in degrees between 0 and 90 whichever way
        ''' the normal points. Example: normal (0,-1,1) gives 45.
        ''' </summary>
        Public Function GetAngoloSuOrizzontale() As Single
            On Error Resume Next


            Dim piano As WW.Math.Geometry.Plane3D = GetPiano()
            ' v2 is the normal's horizontal part and v3 the full normal, both unit length, so
            ' their dot product is the cosine of the normal's elevation from horizontal.
            Dim v2 As New WW.Math.Vector3D(piano.Normal.X, piano.Normal.Y, 0)
            v2.Normalize()
            Dim v3 As New WW.Math.Vector3D(piano.Normal.X, piano.Normal.Y, piano.Normal.Z)
            v3.Normalize()

            Dim coso As Double
            ' The dot product is never negative, because both vectors share the same horizontal
            ' components.
            coso = WW.Math.Vector3D.DotProduct(v3, v2)
            coso = Math.Acos(coso)
            coso *= 180.0
            coso /= Math.PI
            ' The normal's angle from horizontal is subtracted from 90, which equals the plane's
            ' tilt.
            coso = 90 - coso
            ' A flat plane has no horizontal normal part, which can make the math yield NaN; such
            ' results and infinities are reported as 0.
            If Double.IsNaN(coso) OrElse Double.IsInfinity(coso) Then coso = 0
            Return coso

        End Function

        ''' <summary>
        ''' Cleans Punti in place with a 0.005 tolerance per axis: drops a closing vertex equal to
        ''' the first, snaps near-coincident vertices to one position, then removes consecutive
        ''' duplicates. No error trap, so an empty Punti raises. Example:
        ''' (0,0),(1,0),(1.003,0.001),(1,1) becomes (0,0),(1,0),(1,1).
        ''' </summary>
        Public Sub PurgaPoligono2D()
            Dim delta As Single = 0.005
            Dim dx As Single = Math.Abs(Punti(0).X - Punti(Punti.Count - 1).X)
            Dim dy As Single = Math.Abs(Punti(0).Y - Punti(Punti.Count - 1).Y)
            ' The outline is treated as implicitly closed, so a repeated first vertex is
            ' redundant.
            If dx < delta AndAlso dy < delta Then
                Punti.RemoveAt(Punti.Count - 1)
            End If

            Dim newPoligono2D As New List(Of PointF)
            Dim newPoligono2Dpoint As PointF
            Dim todelete As Boolean
            Dim j As Integer
            ' Every ordered pair is compared, so a vertex near several others may be moved more
            ' than once; the last assignment for each index decides its final position.
            For i5 As Integer = 0 To Punti.Count - 1
                For j = 0 To Punti.Count - 1
                    If i5 = j Then Continue For
                    dx = Math.Abs(Punti(i5).X - Punti(j).X)
                    dy = Math.Abs(Punti(i5).Y - Punti(j).Y)
                    If dx < delta AndAlso dy < delta Then
                        Punti(j) = New System.Drawing.PointF(Punti(i5).X, Punti(i5).Y)
                    End If
                Next
            Next


            ' Only adjacent entries are compared here; snapped vertices that are not neighbours
            ' both remain.
            For i5 As Integer = 0 To Punti.Count - 1
                newPoligono2Dpoint = New PointF(Punti(i5).X, Punti(i5).Y)
                todelete = False
                j = newPoligono2D.Count - 1
                If j >= 0 Then
                    If Math.Abs(newPoligono2Dpoint.X - newPoligono2D(j).X) < delta Then
                        If Math.Abs(newPoligono2Dpoint.Y - newPoligono2D(j).Y) < delta Then
                            todelete = True
                        End If
                    End If
                End If
                If Not todelete Then newPoligono2D.Add(newPoligono2Dpoint)


            Next
            Punti.Clear()
            Punti.AddRange(newPoligono2D.ToArray)
        End Sub

        ''' <summary>
        ''' Same cleaning as PurgaPoligono2D on Punti3D, comparing only X and Y, then reorders the
        ''' vertices counter-clockwise in plan. A snapped vertex takes the Z of the vertex it snaps
        ''' to.
        ''' </summary>
        Public Sub PurgaPoligono3D()
            On Error Resume Next

            Dim delta As Single = 0.005
            ' Near-equal in plan is enough to drop the last vertex, even if its Z differs from the
            ' first one.
            Dim dx As Single = Math.Abs(Punti3D(0).X - Punti3D(Punti3D.Count - 1).X)
            Dim dy As Single = Math.Abs(Punti3D(0).Y - Punti3D(Punti3D.Count - 1).Y)
            If dx < delta AndAlso dy < delta Then
                Punti3D.RemoveAt(Punti3D.Count - 1)

            End If

            Dim newPoligono2D As New List(Of Punto3D)
            Dim newPoligono2Dpoint As Punto3D
            Dim todelete As Boolean
            Dim j As Integer

            For i5 As Integer = 0 To Punti3D.Count - 1
                For j = 0 To Punti3D.Count - 1
                    If i5 = j Then Continue For
                    dx = Math.Abs(Punti3D(i5).X - Punti3D(j).X)
                    dy = Math.Abs(Punti3D(i5).Y - Punti3D(j).Y)
                    If dx < delta AndAlso dy < delta Then
                        Punti3D(j) = New Punto3D(Punti3D(i5).X, Punti3D(i5).Y, Punti3D(i5).Z)
                    End If
                Next
            Next

            ' pg1 mirrors the kept vertices in plan so the orientation can be checked.
            Dim pg1 As New WW.Math.Geometry.Polygon2D

            For i5 As Integer = 0 To Punti3D.Count - 1
                newPoligono2Dpoint = New Punto3D(Punti3D(i5).X, Punti3D(i5).Y, Punti3D(i5).Z)
                todelete = False
                j = newPoligono2D.Count - 1
                If j >= 0 Then
                    If Math.Abs(newPoligono2Dpoint.X - newPoligono2D(j).X) < delta AndAlso
                        Math.Abs(newPoligono2Dpoint.Y - newPoligono2D(j).Y) < delta Then
                        todelete = True
                    End If
                End If
                If Not todelete Then
                    newPoligono2D.Add(newPoligono2Dpoint)
                    pg1.Add(New WW.Math.Point2D(newPoligono2Dpoint.X, newPoligono2Dpoint.Y))
                End If


            Next

            ' Counter-clockwise plan order makes GetPiano's normal point upward.
            If pg1.GetArea < 0 Then newPoligono2D.Reverse()


            Punti3D.Clear()
            Punti3D.AddRange(newPoligono2D.ToArray)
        End Sub

        ''' <summary>
        ''' Signed shoelace area of Punti: positive for counter-clockwise order, negative for
        ''' clockwise, 0 for two points or fewer. Example: (0,0),(1,0),(1,1),(0,1) returns 1.
        ''' </summary>
        Public Function AreaConSegno() As Single

            On Error Resume Next


            If Punti.Count <= 2 Then
                Return 0
            End If

            ' The first vertex is appended temporarily to close the ring and removed after the
            ' sum, so Punti is unchanged on return.
            Punti.Add(Punti(0))
            Dim totArea As Single = 0
            For i As Integer = 0 To Punti.Count - 2
                totArea += (Punti(i + 1).X - Punti(i).X) * (Punti(i + 1).Y + Punti(i).Y) / 2
            Next
            Punti.RemoveAt(Punti.Count - 1)
            ' The trapezoid sum is negative for counter-clockwise rings, hence the sign change.
            Return -totArea

        End Function


        ''' <summary>
        ''' Builds a WW.Math polygon from Punti shifted by dx/dy, optionally rounded to three
        ''' decimals, skipping points within 0.001 of the previous kept one. It is turned
        ''' counter-clockwise unless ComeInserito is set, and the bounds are returned in rettangolo.
        ''' Returns Nothing when fewer than three points remain.
        ''' </summary>
        Public Function GetPoligono(Optional ByVal dx As Double = 0, Optional ByVal dy As Double = 0, Optional ByRef rettangolo As RectangleF = Nothing, Optional ByVal Tronca As Boolean = False, Optional ByVal ComeInserito As Boolean = False) As WW.Math.Geometry.Polygon2D
            On Error Resume Next

            ' rettangolo is reset first so an early return leaves an empty rectangle.
            rettangolo = New RectangleF

            If Punti.Count < 3 Then Return Nothing

            Dim minX As Double = Double.MaxValue
            Dim minY As Double = Double.MaxValue
            Dim maxX As Double = Double.MinValue
            Dim maxY As Double = Double.MinValue

            Dim poligono As New WW.Math.Geometry.Polygon2D()
            Dim p As WW.Math.Point2D
            Dim todelete As Boolean
            Dim j As Integer
            For i As Integer = 0 To Punti.Count - 1
                ' Rounding happens before the duplicate test, so Tronca can merge points that
                ' differ only beyond the third decimal.
                If Tronca Then
                    p = New WW.Math.Point2D(Math.Round(Punti(i).X + dx, 3), Math.Round(Punti(i).Y + dy, 3))
                Else
                    p = New WW.Math.Point2D(Punti(i).X + dx, Punti(i).Y + dy)
                End If
                todelete = False
                ' Only neighbouring points are compared; a closing point equal to the first vertex
                ' is kept.
                j = poligono.Count - 1
                If j >= 0 Then
                    If Math.Abs(p.X - poligono(j).X) < 0.001 Then
                        If Math.Abs(p.Y - poligono(j).Y) < 0.001 Then
                            todelete = True
                        End If
                    End If
                End If
                If Not todelete Then
                    poligono.Add(p)
                    minX = Math.Min(p.X, minX)
                    minY = Math.Min(p.Y, minY)
                    maxX = Math.Max(p.X, maxX)
                    maxY = Math.Max(p.Y, maxY)
                End If

            Next

            ' ComeInserito keeps the drawing order for callers that need the original winding.
            If Not ComeInserito Then
                If poligono.GetArea < 0 Then
                    poligono.Reverse()
                End If
            End If

            ' Y-up layout: the origin is at (minX, maxY) and the height is minY - maxY, which is
            ' negative; GetIngombro uses the positive-height form instead.
            rettangolo = New RectangleF(minX, maxY, maxX - minX, minY - maxY)

            ' Dropped duplicates can leave fewer than three vertices even when Punti had three or
            ' more.
            If poligono.Count < 3 Then
                poligono = Nothing
            End If

            Return poligono
        End Function

        ''' <summary>
        ''' Punti3D as a WW.Math 3D polygon shifted in plan by dx/dy, with no duplicate removal or
        ''' reordering; Nothing below three points.
        ''' </summary>
        Public Function GetPoligono3D(Optional ByVal dx As Double = 0, Optional ByVal dy As Double = 0) As WW.Math.Geometry.Polygon3D
            On Error Resume Next

            If Punti3D.Count < 3 Then Return Nothing

            Dim poligono As New WW.Math.Geometry.Polygon3D()


            For i As Integer = 0 To Punti3D.Count - 1
                poligono.Add(New WW.Math.Point3D(Punti3D(i).X + dx, Punti3D(i).Y + dy, Punti3D(i).Z))
            Next

            Return poligono
        End Function


        ''' <summary>
        ''' Returns the outline of Punti3D enlarged by 0.008 in plan, at heights hq2 + z - spessore,
        ''' rounded to numero decimals and closed. zmax receives the highest hq2 + z, without
        ''' subtracting spessore.
        ''' </summary>
        Public Function GetPoligono3DEye(ByVal spessore As Single,
                                  ByVal hq2 As Single,
                                  ByRef zmax As Single,
                                ByVal numero As Integer) As List(Of devDept.Geometry.Point3D)

            On Error Resume Next

            Dim p1 As New List(Of devDept.Geometry.Point3D)

            Dim curvePoly As New WW.Math.Geometry.Polygon2D()
            ' zmax starts at Single.MinValue, so an empty Punti3D leaves it there.
            zmax = Single.MinValue
            For Each pp As Punto3D In Punti3D
                curvePoly.Add(New WW.Math.Point2D(pp.X, pp.Y))
                zmax = System.Math.Max(zmax, hq2 + pp.Z)
            Next
            Dim reversed As Boolean

            ' Outset runs on a counter-clockwise copy; reversed remembers the flip so each offset
            ' vertex can be matched to its original Z.
            If curvePoly.GetArea() < 0 Then
                curvePoly.Reverse()
                reversed = True
            Else
                reversed = False
            End If


            ' The pairing below assumes Outset keeps the vertex count and order.
            curvePoly.Outset(0.008)

            ' Vertices with NaN offset coordinates are skipped; the rest keep their order.
            If Not reversed Then
                For j As Integer = 0 To Punti3D.Count - 1
                    Dim pp As Punto3D = Punti3D(j)

                    If Double.IsNaN(curvePoly.Item(j).X) OrElse Double.IsNaN(curvePoly.Item(j).Y) Then
                        Continue For
                    End If

                    p1.Add(New devDept.Geometry.Point3D(System.Math.Round(curvePoly.Item(j).X, numero),
                                                               System.Math.Round(curvePoly.Item(j).Y, numero),
                                                               System.Math.Round(hq2 + pp.Z - spessore, numero)))


                Next
            Else
                ' The copy was reversed, so curvePoly(j) matches Punti3D(Count-1-j); walking j
                ' downward emits the points in the original Punti3D order.
                For j As Integer = Punti3D.Count - 1 To 0 Step -1
                    Dim pp As Punto3D = Punti3D(Punti3D.Count - 1 - j)

                    If Double.IsNaN(curvePoly.Item(j).X) OrElse Double.IsNaN(curvePoly.Item(j).Y) Then
                        Continue For
                    End If

                    p1.Add(New devDept.Geometry.Point3D(System.Math.Round(curvePoly.Item(j).X, numero),
                                                               System.Math.Round(curvePoly.Item(j).Y, numero),
                                                               System.Math.Round(hq2 + pp.Z - spessore, numero)))


                Next
            End If

            ' The first point is repeated only when the last differs by more than 0.01 on some
            ' axis, so an already closed outline is not doubled.
            If Math.Abs(p1(p1.Count - 1).X - p1(0).X) > 0.01 Or
                Math.Abs(p1(p1.Count - 1).Y - p1(0).Y) > 0.01 Or
                Math.Abs(p1(p1.Count - 1).Z - p1(0).Z) > 0.01 Then
                p1.Add(p1(0))
            End If

            Return p1

        End Function

        ''' <summary>
        ''' Snaps x and y independently to the X or Y of any listed point within 0.01; when several
        ''' match, the last one in the list wins.
        ''' </summary>
        Private Sub TrattaPunto(ByVal x As Double, ByVal y As Double, ByRef x1 As Double, ByRef y1 As Double, lista As List(Of WW.Math.Point2D))
            On Error Resume Next
            x1 = x
            y1 = y
            For i As Integer = 0 To lista.Count - 1
                If Math.Abs(lista(i).X - x) < 0.01F Then
                    x1 = lista(i).X
                End If
                If Math.Abs(lista(i).Y - y) < 0.01F Then
                    y1 = lista(i).Y
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns a new list holding the Polig vertices, or the Punti vertices when Polig is
        ''' empty; the PointF values are copies, so changing the list does not touch this element.
        ''' </summary>
        Public Function GetPoligono2() As List(Of System.Drawing.PointF)
            On Error Resume Next


            Dim p1 As New List(Of System.Drawing.PointF)
            If Polig.Count = 0 Then
                p1.AddRange(Punti.ToArray)
            Else
                p1.AddRange(Polig.ToArray)
            End If

            Return p1
        End Function


        ''' <summary>
        ''' Builds a polygon from Polig, or from Punti when Polig is empty, and offsets it by escidi
        ''' when non-zero. No duplicate removal or orientation fix, unlike GetPoligono.
        ''' </summary>
        Public Function GetPoligonoTrimmato(Optional ByVal escidi As Single = 0) As WW.Math.Geometry.Polygon2D

            On Error Resume Next

            Dim poligono As New WW.Math.Geometry.Polygon2D()
            If Polig.Count = 0 Then
                For i As Integer = 0 To Punti.Count - 1
                    poligono.Add(New WW.Math.Point2D(Punti(i).X, Punti(i).Y))
                Next
            Else
                For i As Integer = 0 To Polig.Count - 1
                    poligono.Add(New WW.Math.Point2D(Polig(i).X, Polig(i).Y))
                Next
            End If

            If escidi <> 0.0 Then
                poligono.Outset(escidi)
            End If

            Return poligono

        End Function

        ''' <summary>
        ''' Rotates Punti by angolo degrees around the centroid of GetPoligono. With the formulas
        ''' below a positive angle turns clockwise in Y-up coordinates: 90 degrees maps a point at
        ''' (+1,0) from the centre to (0,-1).
        ''' </summary>
        Public Sub Ruota(ByVal angolo As Single)
            On Error Resume Next

            Dim points As New List(Of System.Drawing.PointF)

            Dim dx As Double = 0.0, dy As Double = 0.0, rettangolo As New RectangleF
            ' GetPoligono is built twice, once per coordinate. If it returns Nothing (fewer than
            ' three distinct points) the centroid read fails and that coordinate of the centre
            ' stays 0.
            Dim xx As Single = GetPoligono(dx, dy, rettangolo).GetCentroid().Value.X
            dx = 0.0
            dy = 0.0
            rettangolo = New RectangleF
            Dim yy As Single = GetPoligono(dx, dy, rettangolo).GetCentroid().Value.Y

            ' Converted to radians for Cos and Sin.
            angolo = angolo / 180.0F * PI
            Dim xr As Single, yr As Single
            Dim xf As Single, yf As Single
            For i As Integer = 0 To Punti.Count - 1

                xf = Punti(i).X - xx
                yf = Punti(i).Y - yy

                ' Standard 2D rotation with the sine terms signed for clockwise turning.
                xr = xf * System.Math.Cos(angolo) + yf * System.Math.Sin(angolo)
                yr = -xf * System.Math.Sin(angolo) + yf * System.Math.Cos(angolo)

                points.Add(New PointF(xr + xx, yr + yy))
            Next
            Punti.Clear()
            For i As Integer = 0 To points.Count - 1
                Punti.Add(points(i))
            Next

        End Sub

        ''' <summary>
        ''' True when the WW.Math intersection of the two polygons has a first piece with signed
        ''' area of at least 0.01; False when there is no intersection or the call fails.
        ''' </summary>
        Public Shared Function StruttureSovrapposte(ByVal p1 As WW.Math.Geometry.Polygon2D, ByVal p2 As WW.Math.Geometry.Polygon2D) As Boolean
            On Error Resume Next

            Dim polig02 As New List(Of WW.Math.Geometry.Polygon2D)
            Dim polig12 As New List(Of WW.Math.Geometry.Polygon2D)

            polig02.Add(p1)
            polig12.Add(p2)

            Dim poligoniIntersezione As List(Of WW.Math.Geometry.Polygon2D) = WW.Math.Geometry.Polygon2D.GetIntersection(polig02, polig12)

            If poligoniIntersezione Is Nothing Then
                Return False
            End If

            If poligoniIntersezione.Count = 0 Then
                Return False
            End If

            ' Only the first piece is tested, using its signed area.
            If poligoniIntersezione(0).GetArea < 0.01 Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Same overlap test through Eyeshot's PolyRegion2D intersection, converting only the first
        ''' contour of the first result region back to WW.Math for the area check.
        ''' </summary>
        Public Shared Function StruttureSovrapposteAlt(ByVal p1 As WW.Math.Geometry.Polygon2D, ByVal p2 As WW.Math.Geometry.Polygon2D) As Boolean
            On Error Resume Next

            Dim point2D0 As New List(Of devDept.Geometry.Point2D)
            For i = 0 To p1.Count - 1
                point2D0.Add(New devDept.Geometry.Point2D(p1(i).X, p1(i).Y))
            Next

            Dim point2D1 As New List(Of devDept.Geometry.Point2D)
            For i = 0 To p2.Count - 1
                point2D1.Add(New devDept.Geometry.Point2D(p2(i).X, p2(i).Y))
            Next

            Dim generatedPoly0 As New List(Of devDept.Geometry.Polygon2D)
            Dim generatedPoly1 As New List(Of devDept.Geometry.Polygon2D)

            generatedPoly0.Add(New devDept.Geometry.Polygon2D(point2D0))
            generatedPoly1.Add(New devDept.Geometry.Polygon2D(point2D1))

            Dim preg0 As New devDept.Geometry.PolyRegion2D(generatedPoly0)
            Dim preg1 As New devDept.Geometry.PolyRegion2D(generatedPoly1)

            Dim pregOut() As devDept.Geometry.PolyRegion2D = devDept.Geometry.PolyRegion2D.Intersection(preg0, preg1)

            If pregOut Is Nothing Then
                Return False
            End If

            If pregOut.Length = 0 Then
                Return False
            End If

            ' Holes and further contours of the result are ignored.
            Dim pOut0 As New WW.Math.Geometry.Polygon2D
            For i = 0 To pregOut(0).ContourList(0).Points.Length - 1
                pOut0.Add(New WW.Math.Point2D(pregOut(0).ContourList(0).Points(i).X, pregOut(0).ContourList(0).Points(i).Y))
            Next
            If pOut0.GetArea() < 0.01 Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Deep copy: lists, brushes, pen and font are duplicated, so edits to the clone do not
        ''' reach this object. GUID is copied as is, so both share the same identifier. PoligonoIFC,
        ''' p1_3d, p2_3d, pInter1 and pInter2 stay at the new object's defaults.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            ' The colour constructor only gives the copy initial lists and styles, all replaced
            ' below.
            Dim dest As New Primitiva(Color.AliceBlue)

            With dest
                .angolo = Me.angolo
                .AngoloRotazione = Me.AngoloRotazione
                .Bloccato = Me.Bloccato
                .BrushInterno = CType(Me.BrushInterno.Clone, Brush)
                .BrushTesto = CType(Me.BrushTesto.Clone, Brush)
                .Font = CType(Me.Font.Clone, System.Drawing.Font)
                .Gruppo = Me.Gruppo
                .GUID = Me.GUID
                .IlTipo = Me.IlTipo
                .Layer = Me.Layer
                .Linea = CType(Me.Linea.Clone, Pen)
                .Livello = Me.Livello

                ' New PointF entries are added one by one, so the copy owns separate lists.
                .Polig = New List(Of System.Drawing.PointF)

                For i As Integer = 0 To Polig.Count - 1
                    .Polig.Add(New System.Drawing.PointF(Polig(i).X, Polig(i).Y))
                Next

                .Punti = New List(Of System.Drawing.PointF)

                For i As Integer = 0 To Punti.Count - 1
                    .Punti.Add(New System.Drawing.PointF(Punti(i).X, Punti(i).Y))
                Next

                .PuntiRic = New List(Of System.Drawing.PointF)

                For i As Integer = 0 To PuntiRic.Count - 1
                    .PuntiRic.Add(New System.Drawing.PointF(PuntiRic(i).X, PuntiRic(i).Y))
                Next

                .Punti3D = New List(Of Punto3D)

                For i As Integer = 0 To Punti3D.Count - 1
                    .Punti3D.Add(New Punto3D(Punti3D(i).X, Punti3D(i).Y, Punti3D(i).Z))
                Next

                .SimboloDiversoDaPorta = Me.SimboloDiversoDaPorta

                .coordinateCoperturaManuali = Me.coordinateCoperturaManuali
                .PuntoTesto = New System.Drawing.PointF(PuntoTesto.X, PuntoTesto.Y)
                .RiconosciutoAutomaticamente = Me.RiconosciutoAutomaticamente
                .RiflettiX = Me.RiflettiX
                .RiflettiY = Me.RiflettiY
                .Selezionata = Me.Selezionata
                .SondaSelezionata = Me.SondaSelezionata
                .Tag = Me.Tag
                .Testo = Me.Testo
                .ToolTip = Me.ToolTip
                .Visibile = Me.Visibile
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Axis-aligned bounds of Punti with positive height and the origin at the minimum corner.
        ''' With an empty Punti the rectangle is built from the starting extremes.
        ''' </summary>
        Public Function GetIngombro() As RectangleF
            Dim dest As RectangleF
            Dim xmin, xmax, ymin, ymax As Single
            xmin = Single.MaxValue
            ymin = Single.MaxValue
            xmax = Single.MinValue
            ymax = Single.MinValue

            For i As Integer = 0 To Punti.Count - 1
                xmax = Math.Max(Punti(i).X, xmax)
                xmin = Math.Min(Punti(i).X, xmin)
                ymax = Math.Max(Punti(i).Y, ymax)
                ymin = Math.Min(Punti(i).Y, ymin)
            Next

            ' Y-down form, unlike GetPoligono's rettangolo.
            dest = New RectangleF(xmin, ymin, xmax - xmin, ymax - ymin)

            Return dest
        End Function

        ''' <summary>
        ''' Filled by CalcolaSegmento with the crossings of the 45-degree line; pInter2 holds those
        ''' of the 135-degree line.
        ''' </summary>
        Public Property pInter1 As List(Of System.Drawing.PointF)

        Public Property pInter2 As List(Of System.Drawing.PointF)


        ''' <summary>
        ''' Runs CalcolaSegmento through the centroid of the Punti outline only when that centroid
        ''' lies inside it; for shapes where it falls outside, both lists are left empty.
        ''' </summary>
        Public Sub CalcolaSegmento()
            On Error Resume Next
            pInter1 = New List(Of System.Drawing.PointF)
            pInter2 = New List(Of System.Drawing.PointF)
            Dim dx As Double = 0.0, dy As Double = 0.0, rettangolo As New RectangleF
            Dim poligono As WW.Math.Geometry.Polygon2D = GetPoligono(dx, dy, rettangolo)
            Dim cent = poligono.GetCentroid.Value
            ' The lists are recreated first, so stale crossings never survive a call.
            If poligono.IsInside(cent) Then
                CalcolaSegmento(cent.X, cent.Y)
            End If


        End Sub

        ''' <summary>
        ''' Collects the points where two lines through (x, y), with directions (0.707, 0.707) and
        ''' (-0.707, 0.707), cross the closed Punti outline, storing them in pInter1 and pInter2 in
        ''' edge order.
        ''' </summary>
        Public Sub CalcolaSegmento(x As Single, y As Single)
            On Error Resume Next
            pInter1 = New List(Of System.Drawing.PointF)
            pInter2 = New List(Of System.Drawing.PointF)
            Dim dx As Double = 0.0, dy As Double = 0.0, rettangolo As New RectangleF
            Dim poligono As WW.Math.Geometry.Polygon2D = GetPoligono(dx, dy, rettangolo)
            ' GetPoligono returns a new polygon, so appending the closing vertex does not change
            ' Punti.
            poligono.Add(poligono(0))

            ' Despite the variable names, both lines are diagonals at 45 and 135 degrees.
            Dim lineaOrrizontale As WW.Math.Geometry.Line2D = New WW.Math.Geometry.Line2D(x, y, 0.707, 0.707)
            Dim lineaVerticale As WW.Math.Geometry.Line2D = New WW.Math.Geometry.Line2D(x, y, -0.707, 0.707)

            For i As Integer = 0 To poligono.Count - 2
                Dim segmento As WW.Math.Geometry.Segment2D = New WW.Math.Geometry.Segment2D(poligono(i), poligono(i + 1))
                If WW.Math.Geometry.Line2D.Intersects(lineaOrrizontale, segmento) Then
                    Dim pInter As WW.Math.Point2D = WW.Math.Geometry.Line2D.GetIntersection(lineaOrrizontale, segmento).Value
                    pInter1.Add(New System.Drawing.PointF(pInter.X, pInter.Y))
                End If
                If WW.Math.Geometry.Line2D.Intersects(lineaVerticale, segmento) Then
                    Dim pInter As WW.Math.Point2D = WW.Math.Geometry.Line2D.GetIntersection(lineaVerticale, segmento).Value
                    pInter2.Add(New System.Drawing.PointF(pInter.X, pInter.Y))
                End If
            Next


        End Sub
        ''' <summary>
        ''' Gives this object four fresh empty point lists; any other holder of the old lists keeps
        ''' the old contents.
        ''' </summary>
        Private Sub PulisciPerPrimitiva()
            On Error Resume Next


            Punti = New List(Of System.Drawing.PointF)
            PuntiRic = New List(Of System.Drawing.PointF)
            Polig = New List(Of System.Drawing.PointF)
            Punti3D = New List(Of Punto3D)
        End Sub

        ''' <summary>
        ''' Default element: black pen and black solid fill.
        ''' </summary>
        Public Sub New()
            Me.New(Color.Black)

        End Sub
        ''' <summary>
        ''' Sets an 8-point font, empty lists, a solid pen and fill in colore, and black text. GUID
        ''' is not assigned and IlTipo stays POLILINEA.
        ''' </summary>
        Public Sub New(ByVal colore As Color)
            On Error Resume Next
            Font = New System.Drawing.Font("Segoe UI", 8)

            Punti = New List(Of System.Drawing.PointF)
            PuntiRic = New List(Of System.Drawing.PointF)
            Polig = New List(Of System.Drawing.PointF)
            Punti3D = New List(Of Punto3D)

            Linea = New Pen(colore)
            Linea.DashStyle = Drawing.Drawing2D.DashStyle.Solid


            BrushInterno = New SolidBrush(colore)

            BrushTesto = System.Drawing.Brushes.Black

        End Sub
        ''' <summary>
        ''' Gray outline with a transparent fill; the font, text brush and geometry are untouched.
        ''' </summary>
        Public Sub OutLine()

            Linea = New Pen(Color.Gray)
            BrushInterno = New SolidBrush(Color.Transparent)

        End Sub
        ''' <summary>
        ''' Creates an element of type Tipo. If a template file exists, every field comes from it
        ''' (GUID and IlTipo included) and the point lists are emptied. Otherwise a style table
        ''' applies. With SkipPunti the GUID, font and lists are not created, so the caller must set
        ''' the lists before using geometry methods.
        ''' </summary>
        Public Sub New(ByVal Tipo As ETIPO, Optional ByVal SkipPunti As Boolean = False, Optional ByVal SkipFont As Boolean = False)
            On Error Resume Next
            Dim FileName As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "Primitiva2_" & Tipo.ToString & ".ini")

            ' This constructor does not chain to New(colore), so the template branch is the only
            ' place where Punti, Font and the rest get values.
            If System.IO.File.Exists(FileName) = True Then

                Dim inp As New System.IO.StreamReader(FileName)
                Dim reader As Xml.XmlTextReader = New Xml.XmlTextReader(inp)
                reader.WhitespaceHandling = Xml.WhitespaceHandling.None
                If reader.Name = "" Then reader.Read()
                ReadXml(reader)

                reader.Close()
                inp.Close()

                ' Geometry saved in a template is discarded; lists are fresh and empty.
                PulisciPerPrimitiva()


            Else
                ' A new GUID is issued only for real elements; SkipPunti callers keep it empty.
                If SkipPunti = False Then GUID = System.Guid.NewGuid.ToString

                IlTipo = Tipo

                ' This table covers the plant types, POLILINEA, CAMPO_GEOTERMICO and PILASTRO,
                ' which Modifica does not; it lacks BOTTONE_PONTE and PONTEVELUX, which then get
                ' Case Else here.
                Select Case Tipo
                    Case ETIPO.CALLOUT
                        Linea = System.Drawing.Pens.Orange


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                        Font = New System.Drawing.Font("Segoe UI", 3)


                    Case ETIPO.CAMPO_GEOTERMICO
                        Linea = System.Drawing.Pens.Orange


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black


                    Case ETIPO.CENTRALE
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.SEZIONE
                        Linea = System.Drawing.Pens.Black


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Black.R, Color.Black.G, Color.Black.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.TERMINALE
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.TUBO
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.ADDUZIONE
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.RADIATORE
                        Linea = System.Drawing.Pens.Black


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.CONNETTORIIMPIANTO
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PANNELLO
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.VENTILO
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.COLLEGA
                        Linea = System.Drawing.Pens.Black


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PROVIENE
                        Linea = System.Drawing.Pens.Black


                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.GHOST
                        Linea = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 213, 213, 213))

                        BrushInterno = New SolidBrush(Color.FromArgb(100, 243, 243, 243))

                        BrushTesto = System.Drawing.Brushes.Silver

                    Case ETIPO.WARNING
                        Linea = System.Drawing.Pens.Red


                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LightUpwardDiagonal, Color.Red, Color.Transparent)

                        BrushTesto = System.Drawing.Brushes.Red

                    Case ETIPO.POLILINEA
                        Linea = New Pen(Color.Black)

                        BrushInterno = New SolidBrush(Color.FromArgb(Color.Red.R, Color.Red.G, Color.Red.B))

                        BrushTesto = System.Drawing.Brushes.Black


                    Case ETIPO.GUIDA
                        Linea = New Pen(Color.RoyalBlue)
                        Linea.DashStyle = Drawing.Drawing2D.DashStyle.Dot


                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LightUpwardDiagonal, Color.Gray, Color.White)

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.MURO

                        Linea = New System.Drawing.Pen(Color.FromArgb(73, 73, 73), 1)

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LightUpwardDiagonal, Color.FromArgb(220, 220, 220), Color.Transparent)

                        BrushTesto = System.Drawing.Brushes.Black
                    Case ETIPO.MUROVETRATO
                        Linea = New System.Drawing.Pen(Color.FromArgb(73, 73, 73), 1)

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.Azure.R, Color.Azure.G, Color.Azure.B))

                        BrushTesto = System.Drawing.Brushes.Black


                    Case ETIPO.TETTOVERDE
                        Linea = New System.Drawing.Pen(Color.FromArgb(73, 73, 73), 1)

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.Green.R, Color.Green.G, Color.Green.B))

                        BrushTesto = System.Drawing.Brushes.Black


                    Case ETIPO.TRAMEZZO

                        Linea = New System.Drawing.Pen(Color.FromArgb(73, 73, 73), 1)

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.LightUpwardDiagonal, Color.FromArgb(220, 220, 220), Color.Transparent)

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PORTA

                        Linea = New System.Drawing.Pen(Color.FromArgb(160, 60, 0), 1)


                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(206, 175, 134))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_PORTA

                        Linea = New System.Drawing.Pen(Color.FromArgb(160, 60, 0), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(160, 60, 0))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.FINESTRA

                        Linea = New System.Drawing.Pen(Color.FromArgb(45, 180, 230), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.White)

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_PAVIMENTO
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.Crimson.R, Color.Crimson.G, Color.Crimson.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.LOCALE
                        Linea = New System.Drawing.Pen(Color.FromArgb(150, 150, 150), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(30, 205, 216, 248))

                        BrushTesto = System.Drawing.Brushes.Black


                    Case ETIPO.ZONANON
                        Linea = New System.Drawing.Pen(Color.FromArgb(150, 150, 150), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(30, 210, 210, 210))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.SOFFITTO
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(77, 176, 204, 203))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PAVIMENTO
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(77, 193, 207, 173))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.COPERTURA
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(77, 217, 153, 153))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_COPERTURA
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.RoyalBlue.R, Color.RoyalBlue.G, Color.RoyalBlue.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PONTEH
                        Linea = New System.Drawing.Pen(Color.FromArgb(153, 51, 204), 6)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(153, 51, 204))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.PONTEV
                        Linea = New System.Drawing.Pen(Color.FromArgb(153, 51, 204), 1)

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(153, 51, 204))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.GENERATORE
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.RoyalBlue.R, Color.RoyalBlue.G, Color.RoyalBlue.B))


                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_MURO
                        Linea = System.Drawing.Pens.Silver

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.Silver.R, Color.Silver.G, Color.Silver.B))

                        BrushTesto = System.Drawing.Brushes.Black
                    Case ETIPO.BOTTONE_FINESTRA
                        Linea = System.Drawing.Pens.RoyalBlue

                        BrushInterno = New SolidBrush(Color.FromArgb(100, Color.RoyalBlue.R, Color.RoyalBlue.G, Color.RoyalBlue.B))
                        BrushTesto = System.Drawing.Brushes.RoyalBlue
                    Case ETIPO.BOTTONE_RADIATORE
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.DarkVertical, Color.FromArgb(100, Color.Black.R, Color.Black.G, Color.Black.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.BOTTONE_PANNELLO
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.DiagonalCross, Color.FromArgb(100, Color.Red.R, Color.Red.G, Color.Red.B))

                        BrushTesto = System.Drawing.Brushes.Black

                    Case ETIPO.OSTACOLO
                        Linea = System.Drawing.Pens.Gray

                        BrushInterno = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(100, Color.White.R, Color.White.G, Color.White.B))

                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.AGGETTOH
                        Linea = System.Drawing.Pens.Silver

                        BrushInterno = New SolidBrush(Color.FromArgb(100, 199, 175, 177))

                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.AGGETTOV
                        Linea = System.Drawing.Pens.Silver

                        BrushInterno = New SolidBrush(Color.FromArgb(100, 199, 175, 177))

                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.AGGETTOINC
                        Linea = System.Drawing.Pens.Silver

                        BrushInterno = New SolidBrush(Color.FromArgb(100, 199, 175, 177))

                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.PANNELLO_FOTOVOLTAICO
                        Linea = System.Drawing.Pens.Silver
                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.SolidDiamond, Color.FromArgb(100, Color.DarkViolet.R, Color.DarkViolet.G, Color.DarkViolet.B), Color.White)
                        BrushTesto = System.Drawing.Brushes.Gray

                    Case ETIPO.PANNELLO_TERMICO
                        Linea = System.Drawing.Pens.Silver
                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.DottedDiamond, Color.FromArgb(100, Color.Red.R, Color.Red.G, Color.Red.B), Color.White)
                        BrushTesto = System.Drawing.Brushes.Gray


                    Case ETIPO.PILASTRO
                        Linea = System.Drawing.Pens.Silver
                        BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.DiagonalCross, Color.FromArgb(100, Color.Silver.R, Color.Silver.G, Color.Silver.B), Color.White)
                        BrushTesto = System.Drawing.Brushes.Gray

                    Case Else
                        Linea = System.Drawing.Pens.Black

                        BrushInterno = New SolidBrush(Color.White)

                        BrushTesto = System.Drawing.Brushes.Black
                End Select

                ' SkipFont keeps any font already set, such as the 3-point CALLOUT font.
                If SkipPunti = False Then
                    If SkipFont = False Then Font = New System.Drawing.Font("Segoe ui", 8)

                    Punti = New List(Of PointF)
                    PuntiRic = New List(Of PointF)
                    Polig = New List(Of PointF)
                    Punti3D = New List(Of Punto3D)

                End If
            End If
        End Sub

        ''' <summary>
        ''' Reads one element in the exact order WriteXml writes it; each optional element is
        ''' recognised only at its own position, and a missing one resets its field to the default.
        ''' Both short names and older long names are accepted. The reader must be positioned on the
        ''' "k" or "Primitiva" start element and is left after its end tag.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            ' Any other current node leaves the object unchanged.
            If reader.Name = "k" OrElse reader.Name = "Primitiva" Then
                reader.ReadStartElement()

                ' Optional: WriteXml emits "aa" only when it is True.
                If reader.Name = "aa" OrElse reader.Name = "pRiconosciutoAutomaticamente" Then
                    RiconosciutoAutomaticamente = CBool(reader.ReadElementString())
                Else
                    RiconosciutoAutomaticamente = False
                End If

                ' GUID is read unconditionally as the next element, so it must follow "aa" or the
                ' start tag directly.
                GUID = reader.ReadElementString

                Font = New System.Drawing.Font("Arial", 8)

                ' The Arial font set just before remains only if the conversion fails and this
                ' statement is skipped.
                Dim stringa As String = reader.ReadElementString
                Font = TERMOLOG.Strumenti.ControlliStringhe.ConvertiFont(stringa)


                If reader.Name = "a" OrElse reader.Name = "pAngolo" Then
                    angolo = CSng(reader.ReadElementString)
                Else
                    angolo = 0
                End If


                ' Enters the pen group "l"; inside, only the colour is required and width defaults
                ' to 1.
                reader.ReadStartElement()

                Linea = Pens.Black


                Dim c As String = reader.ReadElementString()


                Dim colore As Color = TERMOLOG.Strumenti.ControlliStringhe.ConvertiColore(c)



                Dim wtmp As Single
                Dim estr, esor, dstyle As Integer
                ' Missing end cap, start cap and dash style stay 0, matching WriteXml leaving out
                ' zero values.
                If reader.Name = "w" OrElse reader.Name = "pLinea_Width" Then
                    wtmp = CSng(reader.ReadElementString)
                Else
                    wtmp = 1
                End If
                If reader.Name = "e" OrElse reader.Name = "pLinea_EndCap" Then estr = CInt(reader.ReadElementString)
                If reader.Name = "s" OrElse reader.Name = "pLinea_StartCap" Then esor = CInt(reader.ReadElementString)
                If reader.Name = "d" OrElse reader.Name = "pLinea_DashStyle" Then dstyle = CInt(reader.ReadElementString)

                reader.ReadEndElement()


                ' The pen is rebuilt after the group is read so colour and width are set together.
                Linea = New Pen(colore, wtmp)
                Linea.EndCap = estr
                Linea.StartCap = esor

                Linea.DashStyle = dstyle


                ' Text brush group "pb": a Boolean first, then "c" for a solid brush, or
                ' foreground, background and hatch style for a hatch brush.
                reader.ReadStartElement()
                ' CBool accepts the "True"/"False" text produced by WriteXml.
                Dim typo As Boolean = CBool(reader.ReadElementString)
                If typo Then
                    BrushTesto = New SolidBrush(System.Drawing.Color.Black)
                    c = reader.ReadElementString()
                    CType(BrushTesto, SolidBrush).Color = TERMOLOG.Strumenti.ControlliStringhe.ConvertiColore(c)
                Else
                    Dim c0 As Color, c1 As Color, hatch As Integer
                    BrushTesto = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, Color.Beige)
                    c = reader.ReadElementString()
                    c0 = TERMOLOG.Strumenti.ControlliStringhe.ConvertiColore(c)
                    c = reader.ReadElementString()
                    c1 = TERMOLOG.Strumenti.ControlliStringhe.ConvertiColore(c)

                    hatch = CInt(reader.ReadElementString)
                    BrushTesto = New System.Drawing.Drawing2D.HatchBrush(CType(hatch, System.Drawing.Drawing2D.HatchStyle), c0, c1)
                End If
                reader.ReadEndElement()

                reader.ReadStartElement()
                typo = CBool(reader.ReadElementString)
                If typo Then
                    BrushInterno = New SolidBrush(System.Drawing.Color.Black)
                    c = reader.ReadElementString()
                    CType(BrushInterno, SolidBrush).Color = TERMOLOG.Strumenti.ControlliStringhe.ConvertiColore(c)
                Else
                    Dim c0 As Color, c1 As Color, hatch As Integer
                    BrushInterno = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, Color.Beige)
                    c = reader.ReadElementString()
                    c0 = TERMOLOG.Strumenti.ControlliStringhe.ConvertiColore(c)
                    c = reader.ReadElementString()
                    c1 = TERMOLOG.Strumenti.ControlliStringhe.ConvertiColore(c)
                    hatch = CInt(reader.ReadElementString)
                    BrushInterno = New System.Drawing.Drawing2D.HatchBrush(CType(hatch, System.Drawing.Drawing2D.HatchStyle), c0, c1)
                End If
                reader.ReadEndElement()

                ' Coordinates use Val, which always reads '.' as the decimal separator, matching
                ' Str in WriteXml whatever the current culture.
                Dim x1 As Single, y1 As Single
                x1 = Val(reader.ReadElementString)
                y1 = Val(reader.ReadElementString)

                PuntoTesto = New PointF(x1, y1)

                ' Each point list is reset first, so a missing group leaves an empty list rather
                ' than stale points.
                Punti = New List(Of PointF)
                If reader.Name = "p" OrElse reader.Name = "Punti" Then
                    reader.ReadStartElement()

                    ' Points are read as x then y pairs while the next element is named "x"; a y
                    ' element missing from a pair throws the pairing off.
                    While reader.Name = "x" OrElse reader.Name = "Punto_x"
                        x1 = Val(reader.ReadElementString)
                        y1 = Val(reader.ReadElementString)
                        Dim pp = New PointF(x1, y1)
                        Punti.Add(pp)
                    End While

                    If reader.Name = "p" OrElse reader.Name = "Punti" Then reader.ReadEndElement()
                End If

                PuntiRic = New List(Of PointF)
                If reader.Name = "pr" OrElse reader.Name = "PuntiRic" Then
                    reader.ReadStartElement()

                    While reader.Name = "x" OrElse reader.Name = "Punto_x"
                        x1 = Val(reader.ReadElementString)
                        y1 = Val(reader.ReadElementString)
                        Dim pp = New PointF(x1, y1)
                        PuntiRic.Add(pp)
                    End While

                    If reader.Name = "pr" OrElse reader.Name = "PuntiRic" Then reader.ReadEndElement()
                End If


                Punti3D = New List(Of Punto3D)
                If reader.Name = "p3" OrElse reader.Name = "Punti3D" Then
                    Dim z1 As Single
                    reader.ReadStartElement()

                    While reader.Name = "x" OrElse reader.Name = "Punto3D_x"
                        x1 = Val(reader.ReadElementString)
                        y1 = Val(reader.ReadElementString)
                        z1 = Val(reader.ReadElementString)
                        Dim pp = New Punto3D(x1, y1, z1)
                        Punti3D.Add(pp)
                    End While

                    If reader.Name = "p3" OrElse reader.Name = "Punti3D" Then reader.ReadEndElement()
                End If

                ' The flags below must appear in this order: se, ss, bl, vi, g1 to g9.
                If reader.Name = "se" OrElse reader.Name = "pSelezionata" Then
                    Selezionata = CBool(reader.ReadElementString)
                Else
                    Selezionata = False
                End If

                If reader.Name = "ss" Then
                    SondaSelezionata = CBool(reader.ReadElementString)
                Else
                    SondaSelezionata = False
                End If

                If reader.Name = "bl" OrElse reader.Name = "p_Bloccato" Then
                    Bloccato = CBool(reader.ReadElementString)
                Else
                    Bloccato = False
                End If

                If reader.Name = "vi" OrElse reader.Name = "p_Visibile" Then
                    Visibile = CBool(reader.ReadElementString)
                Else
                    Visibile = False
                End If

                If reader.Name = "g1" OrElse reader.Name = "p_Tag" Then
                    Tag = reader.ReadElementString
                Else
                    Tag = ""
                End If

                If reader.Name = "g2" OrElse reader.Name = "p_AngoloRotazione" Then
                    _AngoloRotazione = CSng(reader.ReadElementString)
                Else
                    AngoloRotazione = 0
                End If


                If reader.Name = "g3" OrElse reader.Name = "pTesto" Then
                    Testo = reader.ReadElementString
                Else
                    Testo = ""
                End If

                If reader.Name = "g4" OrElse reader.Name = "pLivello" Then
                    Livello = reader.ReadElementString
                Else
                    Livello = ""
                End If

                If reader.Name = "g5" OrElse reader.Name = "pLayer" Then
                    Layer = reader.ReadElementString
                Else
                    Layer = ""
                End If

                ' ETIPO is read by number, so the enum values decide what a saved element becomes.
                If reader.Name = "g6" OrElse reader.Name = "pTipo" Then
                    IlTipo = CInt(reader.ReadElementString)
                Else
                    IlTipo = ETIPO.POLILINEA
                End If

                If reader.Name = "g7" OrElse reader.Name = "pRiflettiX" Then
                    RiflettiX = CBool(reader.ReadElementString)
                Else
                    RiflettiX = False
                End If

                If reader.Name = "g8" OrElse reader.Name = "pRiflettiY" Then
                    RiflettiY = CBool(reader.ReadElementString)
                Else
                    RiflettiY = False
                End If

                If reader.Name = "g9" OrElse reader.Name = "pGruppo" Then
                    Gruppo = reader.ReadElementString
                Else
                    Gruppo = ""
                End If




                ' The outline group "pn" follows the flags.
                Polig = New List(Of PointF)
                If reader.Name = "pn" OrElse reader.Name = "PuntiNuovi" Then
                    reader.ReadStartElement()

                    While reader.Name = "x" OrElse reader.Name = "pPolig_x"
                        x1 = Val(reader.ReadElementString)
                        y1 = Val(reader.ReadElementString)
                        Dim pp = New PointF(x1, y1)
                        Polig.Add(pp)
                    End While

                    If reader.Name = "pn" OrElse reader.Name = "PuntiNuovi" Then reader.ReadEndElement()
                End If


                SimboloDiversoDaPorta = False
                If reader.Name = "sd" OrElse reader.Name = "SimboloDiversoDaPorta" Then
                    SimboloDiversoDaPorta = CBool(reader.ReadElementString)
                End If

                coordinateCoperturaManuali = False
                If reader.Name = "ko" Then
                    coordinateCoperturaManuali = CBool(reader.ReadElementString)
                End If


                ' PoligonoIFC is set to Nothing when "pif" is absent, so an older IFC polygon does
                ' not survive a reload.
                If reader.Name = "pif" OrElse reader.Name = "PoligonoIFC" Then

                    PoligonoIFC = New WW.Math.Geometry.Polygon3D

                    reader.ReadStartElement()

                    While reader.Name = "x" OrElse reader.Name = "PoligonoIFC_x"
                        x1 = Val(reader.ReadElementString)
                        y1 = Val(reader.ReadElementString)
                        Dim z1 As Single = Val(reader.ReadElementString)
                        PoligonoIFC.Add(New WW.Math.Point3D(x1, y1, z1))
                    End While

                    reader.ReadEndElement()

                Else

                    ' getAreaIFC and getPuntoMedioIFC treat Nothing as no IFC data.
                    PoligonoIFC = Nothing

                End If


                'Legge l'Element End e lo scarta rendendolo disponibile al prox metodo di Lettura
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes the element as "k" in the fixed order ReadXml expects, omitting optional values
        ''' at their defaults (False flags, empty strings, POLILINEA, width 1, zero caps and dash
        ''' style, empty secondary lists). GUID, font, angle, pen, both brushes, text point, Punti
        ''' and "sd" are always written.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next

            ' ReadXml accepts this short root name or "Primitiva".
            writer.WriteStartElement("k")

            ' Omitted when False, because ReadXml defaults a missing "aa" to False.
            If RiconosciutoAutomaticamente = True Then
                writer.WriteElementString("aa", RiconosciutoAutomaticamente)
            End If

            writer.WriteElementString("g", GUID)

            ' Font is written through the program's string conversion and read back by
            ' ConvertiFont.
            writer.WriteElementString("f", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(Font))

            ' angolo goes through implicit string conversion here and CSng in ReadXml, both
            ' following the current culture, unlike the Str/Val pairs used for coordinates.
            writer.WriteElementString("a", angolo)

            writer.WriteStartElement("l")
            writer.WriteElementString("c", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(Linea.Color))

            ' Width 1 is omitted because ReadXml defaults to it.
            If Not Linea.Width = 1.0F Then
                writer.WriteElementString("w", Linea.Width)
            End If

            If 0 <> Linea.EndCap Then
                writer.WriteElementString("e", Linea.EndCap)
            End If
            If 0 <> Linea.StartCap Then
                writer.WriteElementString("s", Linea.StartCap)
            End If
            If 0 <> Linea.DashStyle Then
                writer.WriteElementString("d", Linea.DashStyle)
            End If


            writer.WriteEndElement()


            ' Only SolidBrush and HatchBrush are written; for other brush types the group stays
            ' empty.
            writer.WriteStartElement("pb")
            If TypeOf (BrushTesto) Is SolidBrush Then
                writer.WriteElementString("s", True)
                Dim br As SolidBrush = BrushTesto
                writer.WriteElementString("c", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(br.Color))
            ElseIf TypeOf (BrushTesto) Is System.Drawing.Drawing2D.HatchBrush Then
                writer.WriteElementString("s", False)
                Dim br As Drawing2D.HatchBrush = BrushTesto
                writer.WriteElementString("c1", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(br.ForegroundColor))
                writer.WriteElementString("c2", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(br.BackgroundColor))
                writer.WriteElementString("h", br.HatchStyle)
            End If
            writer.WriteEndElement()


            writer.WriteStartElement("pbi")
            If TypeOf (BrushInterno) Is SolidBrush Then
                writer.WriteElementString("s", True)
                Dim br As SolidBrush = BrushInterno
                writer.WriteElementString("c", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(br.Color))
            ElseIf TypeOf (BrushInterno) Is System.Drawing.Drawing2D.HatchBrush Then
                writer.WriteElementString("s", False)
                Dim br As Drawing2D.HatchBrush = BrushInterno
                writer.WriteElementString("c1", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(br.ForegroundColor))
                writer.WriteElementString("c2", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(br.BackgroundColor))
                writer.WriteElementString("h", br.HatchStyle)
            End If
            writer.WriteEndElement()


            ' Str always writes '.' as the decimal separator and adds a leading space for positive
            ' numbers, which Trim removes.
            writer.WriteElementString("x1", Str(PuntoTesto.X).Trim)
            writer.WriteElementString("y1", Str(PuntoTesto.Y).Trim)

            ' "p" is written even when Punti is empty, so ReadXml always finds the group.
            writer.WriteStartElement("p")
            For i As Integer = 0 To Punti.Count - 1
                writer.WriteElementString("x", Str(Punti(i).X).Trim)
                writer.WriteElementString("y", Str(Punti(i).Y).Trim)
            Next
            writer.WriteEndElement()


            ' PuntiRic and Punti3D groups are omitted when empty; ReadXml then creates empty
            ' lists.
            If PuntiRic.Count > 0 Then
                writer.WriteStartElement("pr")
                For i As Integer = 0 To PuntiRic.Count - 1
                    writer.WriteElementString("x", Str(PuntiRic(i).X).Trim)
                    writer.WriteElementString("y", Str(PuntiRic(i).Y).Trim)
                Next
                writer.WriteEndElement()
            End If

            If Punti3D.Count > 0 Then
                writer.WriteStartElement("p3")
                For i As Integer = 0 To Punti3D.Count - 1
                    writer.WriteElementString("x", Str(Punti3D(i).X).Trim)
                    writer.WriteElementString("y", Str(Punti3D(i).Y).Trim)
                    writer.WriteElementString("z", Str(Punti3D(i).Z).Trim)
                Next
                writer.WriteEndElement()
            End If

            If Selezionata = True Then
                writer.WriteElementString("se", Selezionata)
            End If

            If SondaSelezionata = True Then
                writer.WriteElementString("ss", SondaSelezionata)
            End If

            If Bloccato = True Then
                writer.WriteElementString("bl", Bloccato)
            End If

            If Visibile = True Then
                writer.WriteElementString("vi", Visibile)
            End If

            If Tag <> "" Then
                writer.WriteElementString("g1", _Tag)
            End If
            If AngoloRotazione <> 0 Then
                writer.WriteElementString("g2", _AngoloRotazione)
            End If


            If Testo <> "" Then
                writer.WriteElementString("g3", Testo)
            End If

            If Livello <> "" Then
                writer.WriteElementString("g4", Livello)
            End If

            If Layer <> "" Then
                writer.WriteElementString("g5", Layer)
            End If

            ' IlTipo is converted to its number; POLILINEA is left out because ReadXml falls back
            ' to it.
            If IlTipo <> ETIPO.POLILINEA Then
                writer.WriteElementString("g6", IlTipo)
            End If

            If RiflettiX <> False Then
                writer.WriteElementString("g7", RiflettiX)
            End If

            If RiflettiY <> False Then
                writer.WriteElementString("g8", RiflettiY)
            End If

            If Gruppo <> "" Then
                writer.WriteElementString("g9", Gruppo)
            End If


            If Polig.Count > 0 Then
                writer.WriteStartElement("pn")
                For i As Integer = 0 To Polig.Count - 1
                    writer.WriteElementString("x", Str(Polig(i).X).Trim)
                    writer.WriteElementString("y", Str(Polig(i).Y).Trim)
                Next
                writer.WriteEndElement()
            End If

            ' "sd" is always written, while ReadXml treats it as optional.
            writer.WriteElementString("sd", SimboloDiversoDaPorta)

            If coordinateCoperturaManuali Then
                writer.WriteElementString("ko", coordinateCoperturaManuali)
            End If

            ' Nothing is written when PoligonoIFC is missing, which makes ReadXml set it back to
            ' Nothing.
            If Not PoligonoIFC Is Nothing Then
                writer.WriteStartElement("pif")
                For i As Integer = 0 To PoligonoIFC.Count - 1
                    writer.WriteElementString("x", Str(PoligonoIFC(i).X).Trim)
                    writer.WriteElementString("y", Str(PoligonoIFC(i).Y).Trim)
                    writer.WriteElementString("z", Str(PoligonoIFC(i).Z).Trim)
                Next
                writer.WriteEndElement()
            End If


            ' Closes "k"; ReadXml's final ReadEndElement consumes it.
            writer.WriteEndElement()

        End Sub


    End Class
End Namespace
