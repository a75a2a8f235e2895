' Provides the IG control's helpers for importing and exporting drawings, linking building
' structures to database records, flattening IFC blocks, creating side panels on first use, and
' switching the Sonda flag on structures. DXF_AssociaStrutture reads candidate records from the
' database and matches them to the structures in pEdificio by thickness (walls, floors, roofs,
' ceilings) or by width (windows). DXF_GetNome and DXF_SulFilo are geometric tests on imported
' segments: nearest label text and lying on a polyline. DXF_EsportaDXF saves the view state of
' pEdificio, lets a preview form export D2DImpianto, then restores the view and redraws. The
' interfaccia_Crea* methods each build their control once and return early afterwards.
Imports System.IO
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi
Imports TERMOLOG.Netwin
Imports WW.Cad.IO
Imports WW.Math
Imports WW.Math.Geometry
Imports WW.Cad
Imports TERMOLOG.Archivi.ElementiGrafici.W3D
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi.Database
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Designer

Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.ElementiGrafici.Ostacoli

Imports Bralerex.XCAD2D.GEO2D
Imports Bralerex.XCAD2D.GEO2D.Geometries
Imports WW.Drawing
Imports WW.Windows.Forms
Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.SqlServerCe

Imports TERMOLOG.Archivi.clSuperficieDispersante
Imports TERMOLOG.Strumenti
Imports Bralerex.XCAD2D.D2D.Design
Imports Bralerex.XCAD2D.D2D.Serializers

Imports System.Net.Mime.MediaTypeNames
Imports devDept.Eyeshot

Imports devDept.Graphics
Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Archivi.clHelperDBSqlCE
Imports TERMOLOG.Archivi.Costanti
Imports System.Windows.Forms.DataVisualization.Charting
Imports clsUnitaMisura

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Hidden by DXF_EsportaDXF before export so these shapes stay out of the output; nothing shown
    ''' here makes them visible again.
    ''' </summary>
    Private WithEvents p_Clone As Bralerex.XCAD2D.D2D.Entities.Shape
    Private WithEvents p_Pompa As Bralerex.XCAD2D.D2D.Entities.Shape
    ''' <summary>
    ''' A new preview form is created for each export and disposed when it finishes.
    ''' </summary>
    Private WithEvents frmAnte As frmAnteprima

    ''' <summary>
    ''' Only the listed extensions count as images, compared in lower case, so "A.PNG" is true; an
    ''' empty name or a name without an extension returns False.
    ''' </summary>
    Private Function èImmagine(ByVal p_nomefile As String) As Boolean
        If p_nomefile = "" Then Return False
        Select Case System.IO.Path.GetExtension(p_nomefile).ToLower
            Case ".jpg", ".png", ".gif", ".jpeg", ".bmp"
                Return True
            Case Else
                Return False
        End Select
    End Function

#Region "VARIABILI DXF"

    ''' <summary>
    ''' Dato un segmento, individua il nome della struttura più vicino
    ''' </summary>
    Private Function DXF_GetNome(X1 As Single, Y1 As Single, X2 As Single, Y2 As Single, listaNomi As List(Of TestiDXF)) As String
        ' A failing statement is skipped, and the function still returns whatever nome holds,
        ' which is "" if no text was accepted.
        On Error Resume Next
        Dim s1 As New WW.Math.Geometry.Segment2D(X1, Y1, X2, Y2)
        ' Starting at MaxValue lets the first eligible text win; the strict ">" keeps the earlier
        ' text when two are equally distant.
        Dim distanza As Single = Single.MaxValue
        Dim d As Single
        Dim nome As String = ""
        For I = 0 To listaNomi.Count - 1
            d = s1.GetDistance(New WW.Math.Point2D(listaNomi(I).x, listaNomi(I).y))
            ' Texts containing "=" are never candidates, however close they are to the segment.
            If distanza > d And Not listaNomi(I).testo.Contains("=") Then
                distanza = d
                nome = listaNomi(I).testo
                ' InStr gives a nonzero position when ";" is present, and only the part before the
                ' first ";" is kept, so "P1;30" becomes "P1".
                If InStr(nome, ";") Then
                    nome = Split(nome, ";")(0)
                End If
            End If

        Next
        Return nome
    End Function

    ''' <summary>
    ''' Controlla se un punto è su un polilinea
    ''' </summary>
    Private Shared Function DXF_SulFilo(X1 As Single, Y1 As Single, X2 As Single, Y2 As Single, fili As List(Of PointF)) As Boolean

        Dim xa, ya, xb, yb As Single
        Dim xm, ym As Single
        ' Only the segment's midpoint is tested; for (0,0)-(2,0) the point checked is (1,0), so a
        ' segment whose ends stray off the polyline can still pass.
        xm = (X1 + X2) / 2
        ym = (Y1 + Y2) / 2
        Dim p As New WW.Math.Point2D(xm, ym)
        Dim distanza As Single
        Dim seg As WW.Math.Geometry.Segment2D
        ' Consecutive points form the polyline's segments; with fewer than two points the loop
        ' does not run and the result is False.
        For I = 0 To fili.Count - 2
            xa = fili(I).X
            ya = fili(I).Y
            xb = fili(I + 1).X
            yb = fili(I + 1).Y
            ' Any pair that contains a NaN coordinate produces no segment, so a NaN point splits
            ' the list into separate runs.
            If Not (Single.IsNaN(xa) Or Single.IsNaN(ya) Or Single.IsNaN(xb) Or Single.IsNaN(yb)) Then
                seg = New WW.Math.Geometry.Segment2D(xa, ya, xb, yb)
                distanza = seg.GetDistance(p)
                ' Returns on the first segment within 0.01 drawing units of the midpoint.
                If distanza < 0.01 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Associa le strutture del database a quelle dell'impianto verificando spessore e dimensioni
    ''' </summary>
    Private Sub DXF_AssociaStrutture(tuttiLivelli As Boolean, dizioStrutture As Dictionary(Of String, String))
        ' Any failing statement, such as a malformed dictionary value, is skipped and the loop
        ' moves on, so a structure can be left partly updated.
        On Error Resume Next

        ' The dictionary is optional; without it every structure goes through thickness matching.
        Dim trovatoDaDizionario As Boolean = dizioStrutture IsNot Nothing
        Dim splitStruttura() As String
        Dim idstruttura As Integer, livelloIND As Integer, i As Integer
        Dim differenza As Single 'confronto differenza
        Dim ID As Integer
        Dim spessoreDB As Double

        Dim conn As SqlCeConnection = Nothing
        ' The connection stays open for all the queries below and is closed at the end of the
        ' method.
        TERMOLOG.Archivi.clHelperDBSqlCE.ApriConnessione(conn, nomeDBRel(), False)
        Dim cm As SqlCeCommand = conn.CreateCommand
        ' With tuttiLivelli the levels 0 to Count-1 are processed; otherwise only the current
        ' level, with livelloIND and i equal.
        If tuttiLivelli Then
            livelloIND = 0
            i = pEdificio.Livelli.Count - 1
        Else
            livelloIND = Livelli_LivelloCorrente()
            i = livelloIND
        End If
        Dim reader, reader2 As SqlCeDataReader

        Dim disp As Struttura.E_TIPO_OGGETTO_DISPERSIONI
        Dim query As String
        Dim listaMurituttiTemp As New List(Of Tuple(Of Single, Integer))
        Dim listaprecalcolatetemp As New List(Of Tuple(Of Single, Integer))
        Dim spessore, Hstruttura As Double
        Dim listaNegativi As List(Of Tuple(Of Single, Single, Integer))
        ' Each pass pairs one database filter with one structure type; pass 3 reads horizontal
        ' "Parete" records and applies them to COPERTURA structures.
        For tipoStruttura As Integer = 1 To 4
            listaMurituttiTemp.Clear()
            query = "Select * FROM Struttura WHERE disposizione='{0}' AND tipo='{1}'"
            Select Case tipoStruttura
                Case 1
                    cm.CommandText = String.Format(query, "Verticale", "Parete")
                    disp = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE
                Case 2
                    cm.CommandText = String.Format(query, "Orizzontale", "Pavimento")
                    disp = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                Case 3
                    cm.CommandText = String.Format(query, "Orizzontale", "Parete")
                    disp = Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
                Case 4
                    cm.CommandText = String.Format(query, "Orizzontale", "Soffitto")
                    disp = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO
            End Select


            ' Struttura records form the KS candidates as (thickness, id) pairs; their thickness
            ' is compared below with s.Spessore * 1000.
            reader = cm.ExecuteReader()
            listaMurituttiTemp.Clear()
            While reader.Read
                listaMurituttiTemp.Add(Tuple.Create(CSng(reader("spessore")), CInt(reader("idstruttura"))))
            End While
            reader.Close()
            ' Precalcolate records form the KZ candidates, aliased so that the id column reads
            ' like idstruttura; the tipo codes 0, 1, 2 and 5 follow the same four passes.
            query = "SELECT id as idstruttura,* FROM Precalcolate WHERE tipo={0}"
            Select Case tipoStruttura
                Case 1
                    cm.CommandText = String.Format(query, "0")
                    disp = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE
                Case 2
                    cm.CommandText = String.Format(query, "1")
                    disp = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                Case 3
                    cm.CommandText = String.Format(query, "2")
                    disp = Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
                Case 4
                    cm.CommandText = String.Format(query, "5")
                    disp = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO
            End Select

            reader2 = cm.ExecuteReader

            listaprecalcolatetemp.Clear()
            While reader2.Read()
                listaprecalcolatetemp.Add(Tuple.Create(CSng(reader2("spessore")), CInt(reader2("idstruttura"))))
            End While
            reader2.Close()

            ' When neither table has records for this type, the pass changes no structure.
            If listaMurituttiTemp.Count = 0 AndAlso listaprecalcolatetemp.Count = 0 Then
            Else
                For c As Integer = livelloIND To i
                    For index As Integer = 0 To pEdificio.Livelli.Item(c).Strutture.Count - 1
                        Dim s As Struttura = pEdificio.Livelli.Item(c).Strutture(index)
                        If s.Tipo <> disp Then Continue For
                        ' A dictionary entry keyed by the IFC GUID has the form
                        ' "id|table|thickness" and overrides any id already set.
                        If trovatoDaDizionario AndAlso s.GUIDIFC <> "" AndAlso dizioStrutture.ContainsKey(s.GUIDIFC) Then
                            'cerco e linko in base alla tabella dei link
                            splitStruttura = dizioStrutture.Item(s.GUIDIFC).Split("|")
                            s.idDb = CLng(splitStruttura(0))
                            s.TabellaDB = splitStruttura(1)
                            s.Spessore = CDbl(splitStruttura(2))
                        Else
                            ' Only structures still at idDb = -1 are matched by thickness.
                            If s.idDb = -1 Then
                                differenza = Single.MaxValue
                                Dim conta As Integer = 0
                                Dim negativo As Boolean = False
                                For Each slot In listaMurituttiTemp
                                    ' Picks the positive KS thickness closest to the structure's;
                                    ' for s.Spessore 0.3 (300) and candidates 280 and 310, 310
                                    ' wins with differenza 10.
                                    If Math.Abs(slot.Item1 - s.Spessore * 1000) < differenza And slot.Item1 > 0 Then
                                        'DOBBIAMO CERCARE IL MINORE, MA DEVE ESSERE POSITIVO!
                                        differenza = Math.Abs(slot.Item1 - s.Spessore * 1000)
                                        spessore = slot.Item1
                                        ID = slot.Item2
                                    End If
                                    conta += 1
                                Next
                                ' conta counts every KS record, so exactly one record is assigned
                                ' outright, with no tolerance check and whatever its thickness.
                                If conta = 1 Then
                                    spessore = listaMurituttiTemp(0).Item1
                                    ID = listaMurituttiTemp(0).Item2
                                    s.Spessore = spessore / 1000
                                    s.idDb = ID
                                    s.TabellaDB = "KS"
                                    Continue For
                                End If
                                ' differenza is not reset, so a precalculated record wins only if
                                ' it is strictly closer than the best KS record; negativo marks
                                ' that case.
                                conta = 0
                                For Each slot In listaprecalcolatetemp
                                    If Math.Abs(slot.Item1 - s.Spessore * 1000) < differenza And slot.Item1 > 0 Then
                                        'DOBBIAMO CERCARE IL MINORE, MA DEVE ESSERE POSITIVO!
                                        differenza = Math.Abs(slot.Item1 - s.Spessore * 1000)
                                        spessore = slot.Item1
                                        ID = slot.Item2
                                        negativo = True
                                    End If
                                    conta += 1
                                Next
                                ' This is reached only when the KS list does not hold exactly one
                                ' entry. When the KS list is empty, a single precalculated type is
                                ' assigned without a tolerance check.
                                If conta = 1 AndAlso listaMurituttiTemp.Count = 0 Then
                                    'non esistono strutture del database con lo stesso spessore
                                    'ma esistono negative
                                    negativo = True 'La lascia in K_Z quando conosce la struttura
                                    spessore = listaprecalcolatetemp(0).Item1
                                    ID = listaprecalcolatetemp(0).Item2
                                    s.Spessore = spessore / 1000
                                    s.idDb = ID
                                    s.TabellaDB = "KZ"
                                    Continue For
                                End If
                                ' And binds tighter than OrElse: a positive thickness is accepted
                                ' within 20 (e.g. 0.26 to 0.275, diff 15, but 0.25 to 0.275, diff
                                ' 25, is rejected), and a zero thickness takes the closest record
                                ' at any distance.
                                If differenza <> Single.MaxValue AndAlso (differenza <= 20 And s.Spessore > 0 OrElse s.Spessore = 0) Then
                                    s.Spessore = spessore / 1000
                                    s.idDb = ID
                                    ' The table tag records where the winning record came from: KZ
                                    ' when a precalculated record won, KS otherwise.
                                    If Not negativo Then s.TabellaDB = "KS" Else s.TabellaDB = "KZ"
                                End If
                            End If

                        End If
                        ' Clears only the local reference; the structure stays in the level's
                        ' collection.
                        s = Nothing
                    Next index
                Next c
            End If
        Next

        ' Window candidates are read as (Larghezza1, Altezza1, idfinestra).
        cm.CommandText = "Select Larghezza1,Altezza1,idfinestra FROM Finestre"
        reader = cm.ExecuteReader()
        listaNegativi = New List(Of Tuple(Of Single, Single, Integer))
        If Not reader.IsClosed Then
            listaprecalcolatetemp.Clear()
            While reader.Read
                listaNegativi.Add(Tuple.Create(CSng(reader(0)), CSng(reader(1)), CInt(reader(2))))
            End While
            reader.Close()
            For c As Integer = livelloIND To i
                For index As Integer = 0 To pEdificio.Livelli.Item(c).Strutture.Count - 1
                    Dim s As Struttura = pEdificio.Livelli.Item(c).Strutture(index)
                    If s.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA Then Continue For
                    If trovatoDaDizionario AndAlso s.GUIDIFC <> "" AndAlso dizioStrutture.ContainsKey(s.GUIDIFC) Then
                        'cerco e linko in base alla tabella dei link
                        splitStruttura = dizioStrutture.Item(s.GUIDIFC).Split("|")
                        s.idDb = CLng(splitStruttura(0))
                        s.TabellaDB = splitStruttura(1)
                        s.Spessore = CDbl(splitStruttura(2))
                    Else
                        ' Windows count as unassigned at any idDb of zero or below, while walls
                        ' and slabs above require exactly -1.
                        If s.idDb <= 0 Then
                            'cerco per spessore altrimenti creo
                            differenza = Single.MaxValue
                            For Each slot In listaNegativi
                                ' s.Lunghezza * 100 is compared with Larghezza1; for a length of
                                ' 1.2 (120) and a record at 121, differenza is 1.
                                If Math.Abs(slot.Item1 - s.Lunghezza * 100) < differenza And slot.Item1 > 0 Then
                                    differenza = Math.Abs(slot.Item1 - s.Lunghezza * 100)
                                    spessore = slot.Item1
                                    Hstruttura = slot.Item2
                                    ID = slot.Item3
                                End If
                            Next
                            ' Only widths within 2 of the structure's are accepted; otherwise the
                            ' window keeps its own size and id.
                            If differenza <> Single.MaxValue AndAlso differenza <= 2 Then
                                'inserisco lo spessore del DB: se è troppo differente, lo scarto
                                s.Lunghezza = spessore / 100
                                ' The height comes from the matched record too, even though only
                                ' the width was compared.
                                s.H = Hstruttura / 100
                                s.idDb = ID
                            End If
                        End If
                    End If
                    s = Nothing
                Next index

            Next c
            reader.Close()
        End If

        If Not reader.IsClosed Then reader.Close()
        ' Closes the connection opened at the start of the method.
        TERMOLOG.Archivi.clHelperDBSqlCE.ChiudiDB(conn)

    End Sub

#End Region

#Region "DXF EXPORT"

    ''' <summary>
    ''' Hides the panel built by interfaccia_CreaShowCase.
    ''' </summary>
    Public Sub DXF_CloseShowCase()
        GroupBarPanelShowCase.Visible = False
    End Sub

    Public Sub DXF_EsportaDXF()
        ' Errors are skipped, so the view state saved below is restored even when an export step
        ' fails.
        On Error Resume Next
        frmAnte = New frmAnteprima(pEdificio, pFolderTemp)

        ' Zoom_Tutto and the preview change the origin, offsets and scale, so they are saved here
        ' and written back after the export.
        Dim OxZ As Single = pEdificio.OxZ
        Dim OyZ As Single = pEdificio.OyZ
        Dim Dx As Single = pEdificio.Dx
        Dim Dy As Single = pEdificio.Dy
        Dim Scala As Single = pEdificio.Scala

        '#8917
        Zoom_Tutto()

        p_Pompa.Visible = False
        p_Clone.Visible = False

        ' The control's width divided by the scale gives the visible length in drawing units.
        frmAnte.LMax = D2DImpianto.Width / pEdificio.Scala
        frmAnte.Scala = pEdificio.Scala

        frmAnte.nomeDXF = ""

        frmAnte.Owner = Me.Parent
        frmAnte.d2dDaStampare = Me.D2DImpianto


        frmAnte.FoglioOrizzontale = True
        frmAnte.Button6.Visible = False

        ' The form exports the drawing it was given in d2dDaStampare and is disposed straight
        ' after.
        frmAnte.EsportaDXF()

        frmAnte.Dispose()

        pEdificio.OxZ = OxZ
        pEdificio.OyZ = OyZ
        pEdificio.Dx = Dx
        pEdificio.Dy = Dy
        pEdificio.Scala = Scala

        ' The buffered image still shows the zoomed view, so it is invalidated before Aggiorna
        ' redraws with the restored values.
        D2DImpianto.invalidateBufferedGraphics()


        Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Maps each structure type to a layer name; any type not listed falls to "Altro".
    ''' </summary>
    Private Function DXFDammiLayer(ByVal tipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI) As String

        Select Case tipo
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE
                Return "Pareti"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA
                Return "Finestre"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA
                Return "Porte"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                Return "Pavimenti"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO
                Return "Soffitti"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
                Return "Coperture"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_ISOLANTE_ORIZZONTALE
                Return "PontiOrizzontali"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_ISOLANTE_VERTICALE
                Return "PontiVerticali"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.OSTACOLO
                Return "Ostacoli"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE
                Return "Locali"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Terminali
                Return "Terminali"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Generatori
                Return "Impianti"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.SONDA
                Return "Sonde"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZONA_NON_RISCALDATA
                Return "ZoneNonRiscaldate"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoOrizzontale
                Return "AggettiOrizzontali"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoVerticale
                Return "AggettiVerticali"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PannelloFotovoltaico
                Return "PannelliFotovoltaici"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PannelloTermico
                Return "PannelliTermici"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Collettore
                Return "Collettori"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tubo
                Return "Tubi"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Albero
                Return "Alberi"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilastro
                Return "Pilastri"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parapetto
                Return "Parapetti"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Geotermia
                Return "Geotermia"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_Inclinato
                Return "AggettiInclinati"
            Case Else
                Return "Altro"

        End Select
    End Function

#End Region

#Region "CODICE IFC"

    ''' <summary>
    ''' Recursively appends every non-block entity reached from ent to elist, paired with a
    ''' transformation; each referenced block name must exist in model.Blocks, because First throws
    ''' when none matches.
    ''' </summary>
    Private Sub explodeBlock(ByVal model As devDept.Eyeshot.Model, ByVal ent As devDept.Eyeshot.Entities.Entity, ByRef elist As List(Of KeyValuePair(Of devDept.Eyeshot.Entities.Entity, devDept.Geometry.Transformation)), ByVal t As devDept.Geometry.Transformation)
        ' IfcBlockReference is tested before BlockReference; an IFC reference nested in an IFC
        ' block receives the outer reference's full transformation, not its own.
        If TypeOf ent Is devDept.Eyeshot.Translators.IfcBlockReference Then
            For Each ent2 As devDept.Eyeshot.Entities.Entity In model.Blocks.Where(Function(x) x.Name = DirectCast(ent, devDept.Eyeshot.Entities.BlockReference).BlockName).First.Entities
                If TypeOf ent2 Is devDept.Eyeshot.Translators.IfcBlockReference Then
                    explodeBlock(model, ent2, elist, DirectCast(ent, devDept.Eyeshot.Entities.BlockReference).GetFullTransformation(model.Blocks))
                Else
                    explodeBlock(model, ent2, elist, t)
                End If
            Next
        ElseIf TypeOf ent Is devDept.Eyeshot.Entities.BlockReference Then
            ' Inside a plain block, nested references of either kind receive their own full
            ' transformation.
            For Each ent2 As devDept.Eyeshot.Entities.Entity In model.Blocks.Where(Function(x) x.Name = DirectCast(ent, devDept.Eyeshot.Entities.BlockReference).BlockName).First.Entities
                If TypeOf ent2 Is devDept.Eyeshot.Translators.IfcBlockReference Then
                    explodeBlock(model, ent2, elist, DirectCast(ent2, devDept.Eyeshot.Entities.BlockReference).GetFullTransformation(model.Blocks))
                ElseIf TypeOf ent2 Is devDept.Eyeshot.Entities.BlockReference Then
                    explodeBlock(model, ent2, elist, DirectCast(ent2, devDept.Eyeshot.Entities.BlockReference).GetFullTransformation(model.Blocks))
                Else
                    ' Leaf entities inherit t unchanged, so an entity directly inside a block is
                    ' paired with the caller's transformation rather than with the block
                    ' reference's.
                    explodeBlock(model, ent2, elist, t)
                End If

            Next
        Else
            ' Only non-reference entities reach the list, so elist never holds a block reference.
            Dim entt As New KeyValuePair(Of devDept.Eyeshot.Entities.Entity, devDept.Geometry.Transformation)(ent, t)
            elist.Add(entt)
        End If
    End Sub

#End Region

#Region "X Variabili CREAZIONE IMPIANTO"



#End Region

#Region "X Errori"

    ''' <summary>
    ''' The error control is built once; later calls return at once.
    ''' </summary>
    Private Sub interfaccia_CreaErrori()
        If CtrErrori2 IsNot Nothing Then Exit Sub
        'Creo controllo errori
        CtrErrori2 = New ctrErrori
        CtrErrori2.BackColor = Color.White
        CtrErrori2.Name = "CtrErrori2"
        CtrErrori2.Dock = DockStyle.Bottom
        CtrErrori2.Height = 200
        SplitContainerMain.Panel1.Controls.Add(CtrErrori2)
        ' Index 1 sets the control's z-order among Panel1's children, which decides how its bottom
        ' docking combines with its siblings.
        SplitContainerMain.Panel1.Controls.SetChildIndex(CtrErrori2, 1)
    End Sub

#End Region

#Region "X Impianto - Creazione"

    ''' <summary>
    ''' aggiorna reports whether a viewer was just created: False when one already exists.
    ''' </summary>
    Private Sub interfaccia_CreaViewerDXF1(ByRef aggiorna As Boolean)
        On Error Resume Next

        aggiorna = False
        ' Returns early on later calls, so the Importa handler is attached only once.
        If ctrDxfViewer3 IsNot Nothing Then Exit Sub

        'Creo ed istanzio l'oggeto vuoto ctrPannelloDXF
        'Latest versione
        '#7640
        ctrDxfViewer3 = New ctrDXFDWG()

        ctrDxfViewer3.BackColor = Color.White
        ctrDxfViewer3.Name = "DxfViewer3"
        ctrDxfViewer3.Dock = DockStyle.Fill
        GroupBarpanelDXF1.Controls.Add(ctrDxfViewer3)

        'Gestione segnali dei controllo DXF
        AddHandler ctrDxfViewer3.Importa, AddressOf DXF_Importa

        ' Errors are skipped above, so aggiorna is set True even if a setup step failed.
        aggiorna = True

        Exit Sub

    End Sub

    Private Sub interfaccia_CreaShowCase()
        On Error Resume Next
        ' The guard checks the showcase control, not the panel around it.
        If ctrShowCase1 IsNot Nothing Then Exit Sub

        'Creo ed istanzio l'oggeto vuoto ctrShowCase
        GroupBarPanelShowCase = New Panel
        GroupBarPanelShowCase.CreateControl()
        GroupBarPanelShowCase.BackColor = Color.White
        GroupBarPanelShowCase.Size = New System.Drawing.Size(177, 86)
        ' The panel stays hidden until another method shows it; DXF_CloseShowCase hides it again.
        GroupBarPanelShowCase.Visible = False
        GroupBarPanelShowCase.Dock = DockStyle.Fill

        ctrShowCase1 = New ctrShowCase
        ctrShowCase1.BackColor = Color.White
        ctrShowCase1.Name = "ctrShowCase1"
        ctrShowCase1.Dock = DockStyle.Fill
        ' Gives the showcase control a back-reference to this IG control.
        ctrShowCase1.IG1 = Me

        GroupBarPanelShowCase.Controls.Add(ctrShowCase1)

        SplitContainerMain.Panel1.Controls.Add(GroupBarPanelShowCase)

    End Sub

#End Region

#Region "SONDE"

    ''' <summary>
    ''' Menu handlers only forward to the public Sonde_* methods, which can also be called directly.
    ''' </summary>
    Private Sub AggiungiSondaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiungiSondaToolStripMenuItem.Click
        Sonde_Aggiungi()
    End Sub

    Private Sub EliminaSondaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaSondaToolStripMenuItem.Click
        Sonde_Elimina()
    End Sub

    Private Sub EliminaTutteLeSondeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaTutteLeSondeToolStripMenuItem.Click
        Sonde_EliminaTutte()
    End Sub

    Private Sub RipristinaPosizioneSondeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RipristinaPosizioneSondeToolStripMenuItem.Click
        Sonde_ResetPosizione()
    End Sub

    ''' <summary>
    ''' Applies valore to every selected structure; with nothing selected it falls back to the shape
    ''' last picked from the tree view on the current level.
    ''' </summary>
    Private Sub Sonde_Toggle(ByVal valore As Boolean)
        On Error Resume Next

        If Seleziona_QualcosaèSelezionato() Then
            'ho già gli oggetti selezionati
            For Each s In listaOggettiSelezionati
                s.Sonda = valore
            Next
        Else
            If p_LastShape <> "" Then
                'ho selezionato tramite tree view
                Dim la As Bralerex.XCAD2D.D2D.Entities.Layer = D2DImpianto.LayerCollection.GetLayerByShapeBase(p_LastShape)
                Dim shp As Bralerex.XCAD2D.D2D.Entities.Shape = la.GetShapeByBaseShape(p_LastShape)
                If shp Is Nothing Then Exit Sub
                ' The third "|" field of the shape Id is the structure's id, so "a|b|123" looks up
                ' "123".
                Dim s As Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(Split(shp.Id, "|")(2))
                If s Is Nothing Then Exit Sub
                s.Sonda = valore
            End If
        End If
        ' Redraws so the Sonda change shows at once.
        Aggiorna(False)
    End Sub

    Public Sub Sonde_Aggiungi()
        Sonde_Toggle(True)
    End Sub

    Public Sub Sonde_Elimina()
        Sonde_Toggle(False)
    End Sub

    ''' <summary>
    ''' Clears the flag on every structure of every level, not only the current one.
    ''' </summary>
    Public Sub Sonde_EliminaTutte()
        On Error Resume Next
        For I As Integer = 0 To pEdificio.Livelli.Count - 1
            For c As Integer = 0 To pEdificio.Livelli(I).Strutture.Count - 1
                pEdificio.Livelli(I).Strutture(c).Sonda = False
            Next
        Next
        Aggiorna(False)
    End Sub

#End Region

End Class
End Namespace
