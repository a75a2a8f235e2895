' Models a radiant panel both as a catalogue record and as a drawn layout. Its technical data
' moves between the object and the Pannelli table of a SQL Server CE database, and between the
' object and project XML through ReadXml and WriteXml, which must handle elements in the same
' fixed order. The layout is the outline in Punti plus the circuits in Tubi, each a
' clPannelloSerpentina with a PuntiMandata and a PuntiRitorno polyline. The generators shrink a
' polygon with ClipperLib, lay out rows or spiral rings, trim and simplify them, and append the
' circuit to Tubi, while the editing methods hit-test, move, rotate, mirror, tighten and splice
' those point lists in place. Most methods run under On Error Resume Next, so a failing statement
' is skipped and the method carries on with whatever values it holds.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.IO
Imports ClipperLib
Imports WW.Cad.Model
Imports TXTextControl
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports WW.Math

''' <summary>
''' Marked Serializable because Clone copies the whole object, Tubi and CollAdduzioni included,
''' through a BinaryFormatter round trip; any field type added later must be serializable too, or
''' Clone hands back Nothing.
''' </summary>
<Serializable()> Public Class clPannello
    Inherits clClasseBase
    Implements ICloneable

    ''' <summary>
    ''' Scale factor between drawing coordinates and ClipperLib's integer IntPoint: coordinates are
    ''' multiplied by it on the way in and divided by it on the way out, so 1.2346 becomes 1234600
    ''' and back. ShrinkaPoligono also multiplies the padding by it, so offsets stay in the same
    ''' units as the points.
    ''' </summary>
    Private Const m As Double = 1000000

    ''' <summary>
    ''' Starts with empty lists and empty strings rather than Nothing, so the loops in hitTest,
    ''' WriteXml and the generators can run on a fresh panel; Percentuale starts at 100.
    ''' </summary>
    Sub New()
        WizardTipo = E_TIPO_PANNELLO.NONDEFINITO
        Punti = New List(Of PointF)
        Tubi = New List(Of clPannelloSerpentina)
        Pavimento = ""
        GUID_Locale = ""
        Marca = ""
        Modello = ""
        Passi = ""
        Percentuale = 100.0
        CollAdduzioni = New List(Of clAdduzione)
        TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO
    End Sub

    ''' <summary>
    ''' The three wizard settings are saved by WriteXml as the elements p1, p2 and p3 through Str,
    ''' and ReadXml reads them back by position with Val.
    ''' </summary>
    Public Property WizardPasso As Double
    Public Property WizardPadding As Double
    Public Property WizardTipo As E_TIPO_PANNELLO
    ''' <summary>
    ''' Set by ReadXml to whether a Prof element was present; WriteXml always writes Prof, so any
    ''' panel saved by this class reloads with HoProf True.
    ''' </summary>
    Public Property HoProf As Boolean
    '===========
    Public Property Punti As List(Of PointF)
    ''' <summary>
    ''' Pipe circuits of the panel. Hit testing, moving, rotating and mirroring walk them in list
    ''' order, and the generators in this class only append to it, so running a generator twice
    ''' leaves two circuits.
    ''' </summary>
    Public Property Tubi As List(Of clPannelloSerpentina)
    '==========

    Public Property DisegnoComeLocale As Boolean
    ''' <summary>
    ''' DisegnoComeLocale and DisegnoComePannello are written to XML only when True, and ReadXml
    ''' sets each to False when its element is absent.
    ''' </summary>
    Public Property DisegnoComePannello As Boolean
    '==========

    Public Enum E_TIPO_PANNELLO
        NONDEFINITO
        SPIRALE
        SERPENTINA
        MANUALE
    End Enum
    Public Property WattGenerati As Single
    Public Property WattGeneratiScenario As Single
    Public Property WattGeneratiTotali As Single
    Public Property RichiestaIntegrazione As Boolean
    Public Property qPannello As Single
    Public Property qPannelloScenario As Single
    Public Property PortataScenario As Single
    Public Property IdSottoPannello As Long
    Public Property TMax As Single
    Public Property Sm As Single
    Public Property Sp As Single
    Public Property Rp As Single
    Public Property LambdaM As Single
    Public Property Ta As Single 'alfa termica
    Public Property Percentuale As Single
    Public Property Maggiorazione As Single
    Public Property Tp As Single 'Temperatura di ingresso
    Public Property Q As Single 'Portata
    Public Property Infittisci As Boolean
    Public Property Pavimento As String
    Public Property AreaUtileLocale As Single
    Public Property AreaUtileLocaleBloccata As Boolean
    'PROPRIETA' CON UNICO METODO
    Public Property AreaPannello As Single
    ''' <summary>
    ''' When the element for ImponiPasso is missing, ReadXml sets it to False, and a missing
    ''' PassoImposto becomes 30.
    ''' </summary>
    Public Property ImponiPasso As Boolean
    Public Property PassoImposto As Single
    Public Property PannelloDaSolo As Boolean
    Public Property AreaInf As Single ' area utile nel caso di scambiatore inferiore
    Public Property PassoInf As Single ' passo dello scambiatore inferiore

    Public Property Rs As Single 'resistenza termica del rivestimento sovrastante le serpentine
    Public Property PassoDiCalcolo As Single
    ''' <summary>
    ''' Filled by ReadXml from consecutive Adduzione elements and written back by WriteXml as one
    ''' Adduzione element per item.
    ''' </summary>
    Public Property CollAdduzioni As List(Of clAdduzione)
    Public Property Watt As Single
    Public Property WattScenario As Single
    Public Property WattVentilazione As Single
    Public Property Wadd As Single

    'Proprieta' di congruita'
    Public Property GUID_Locale As String
    Public Property Di As Single
    Public Property De As Single
    Public Property LambDat As Single
    Public Property LRotolo As Single
    Public Property Marca As String
    Public Property Modello As String
    Public Property Passi As String
    Public Property Soffitto As Boolean
    ''' <summary>
    ''' Saved as the Prof element through Str, which always uses a dot as decimal separator, and
    ''' read back with Val.
    ''' </summary>
    Public Property Profondità As Single
    ''' <summary>
    ''' Saved and restored under the element name id2; ReadXml uses 0 when that element is missing.
    ''' </summary>
    Public Property idPaVSofCop As Integer
    ''' <summary>
    ''' Sums the straight-line lengths between consecutive points of the list each circuit returns
    ''' from GetTubi(False), using X and Y only. Example: points (0,0), (3,4), (3,10) give 5 + 6 =
    ''' 11. Totals of different circuits are added, but no length is counted between the end of one
    ''' circuit and the start of the next. The running total is a Single, so the returned Double
    ''' carries single precision.
    ''' </summary>
    Public Function LunghezzaTubiEsecutivo() As Double 'calcolo la lunghezza dei tubi del pannello (solo dei segmenti
        'che giacciono sul piano xy
        On Error Resume Next
        Dim somma As Single
        Dim i, j As Integer
        Dim pp As List(Of System.Drawing.PointF)
        For i = 0 To Me.Tubi.Count - 1
            pp = Me.Tubi(i).GetTubi(False)
            ' Stops at Count - 2 because each step pairs point j with point j + 1; a list with one
            ' point or none adds nothing.
            For j = 0 To pp.Count - 2
                somma = somma + Math.Sqrt(Math.Pow(pp(j + 1).X - pp(j).X, 2) + Math.Pow(pp(j + 1).Y - pp(j).Y, 2))
            Next

        Next
        Return somma

    End Function
    ''' <summary>
    ''' Asks each circuit in list order and stops at the first whose own hitTest accepts (x, y);
    ''' xref, yref, idSeg and mandata are passed straight through to that call, and idTubo receives
    ''' the circuit's index. idTubo is set to -1 before anything else, so callers such as the
    ''' one-argument AggiungiPercorsoAPannello can read -1 as a miss, even when Tubi is empty.
    ''' </summary>
    Public Function hitTest(ByVal x As Single, ByVal y As Single, ByRef xref As Single, ByRef yref As Single, Optional ByRef idSeg As Integer = -1, Optional ByRef mandata As Boolean = False, Optional ByRef idTubo As Integer = -1) As Boolean
        On Error Resume Next
        idTubo = -1
        If Me.Tubi Is Nothing Then Return False
        If Me.Tubi.Count = 0 Then Return False

        For i = 0 To Me.Tubi.Count - 1
            If Me.Tubi(i).hitTest(x, y, xref, yref, idSeg, mandata) Then
                idTubo = i
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Offers the point to each circuit in turn and returns at the first whose Spezza reports
    ''' success, so at most one circuit is split per call.
    ''' </summary>
    Public Function Spezza(ByVal x As Double, ByVal y As Double) As Boolean
        On Error Resume Next
        If Me.Tubi Is Nothing Then Return False
        If Me.Tubi.Count = 0 Then Return False

        For i = 0 To Me.Tubi.Count - 1
            If Me.Tubi(i).Spezza(x, y) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Moves the first segment hit at (x, y) by (deltax, deltay) by shifting both of its end
    ''' points. Neighbouring segments share those points and stretch to follow: with mandata points
    ''' (0,0), (10,0), (10,10), a hit on segment 0 and a delta of (0,5), the list becomes (0,5),
    ''' (10,5), (10,10). The mandata flag from hitTest decides which of the two polylines is edited.
    ''' </summary>
    Public Function TraslaSegmento(ByVal x As Single, ByVal y As Single, ByRef deltax As Single, ByRef deltay As Single) As Boolean
        On Error Resume Next
        If Me.Tubi Is Nothing Then Return False
        If Me.Tubi.Count = 0 Then Return False

        Dim mandata As Boolean
        Dim idSeg As Integer
        Dim x1Mandata As Single
        Dim y1Mandata As Single
        Dim x2Mandata As Single
        Dim y2Mandata As Single

        For i = 0 To Me.Tubi.Count - 1
            With Me.Tubi(i)
                ' The reference-point outputs are not needed, so literals are passed; only idSeg,
                ' the index of the segment's first point, and the mandata flag are used.
                If .hitTest(x, y, 0, 0, idSeg, mandata) Then
                    If mandata Then
                        x1Mandata = Me.Tubi(i).PuntiMandata(idSeg).X
                        y1Mandata = Me.Tubi(i).PuntiMandata(idSeg).Y
                        x2Mandata = Me.Tubi(i).PuntiMandata(idSeg + 1).X
                        y2Mandata = Me.Tubi(i).PuntiMandata(idSeg + 1).Y
                        Me.Tubi(i).PuntiMandata(idSeg) = New WW.Math.Point2D(x1Mandata + deltax, y1Mandata + deltay)
                        Me.Tubi(i).PuntiMandata(idSeg + 1) = New WW.Math.Point2D(x2Mandata + deltax, y2Mandata + deltay)
                    Else
                        x1Mandata = Me.Tubi(i).PuntiRitorno(idSeg).X
                        y1Mandata = Me.Tubi(i).PuntiRitorno(idSeg).Y
                        x2Mandata = Me.Tubi(i).PuntiRitorno(idSeg + 1).X
                        y2Mandata = Me.Tubi(i).PuntiRitorno(idSeg + 1).Y
                        Me.Tubi(i).PuntiRitorno(idSeg) = New WW.Math.Point2D(x1Mandata + deltax, y1Mandata + deltay)
                        Me.Tubi(i).PuntiRitorno(idSeg + 1) = New WW.Math.Point2D(x2Mandata + deltax, y2Mandata + deltay)
                    End If
                    ' Returns after the first hit, so overlapping circuits are never moved
                    ' together.
                    Return True
                End If
            End With
        Next

        Return False

    End Function
    ''' <summary>
    ''' Rotates every mandata and ritorno point of every circuit about (xc, yc) by angolo through
    ''' clClasseBaseDisegno.ruotaPunto, taking the rotated coordinates from dx and dy after each
    ''' call. Punti is not touched, so the outline has to be rotated separately to stay aligned with
    ''' the circuits.
    ''' </summary>
    Public Sub ruota(ByVal xc As Single, ByVal yc As Single, angolo As Single)
        On Error Resume Next

        If Me.Tubi Is Nothing Then Exit Sub
        If Me.Tubi.Count = 0 Then Exit Sub

        Dim dx, dy As Single

        For i = 0 To Me.Tubi.Count - 1
            For j = 0 To Me.Tubi(i).PuntiMandata.Count - 1
                dx = Me.Tubi(i).PuntiMandata(j).X
                dy = Me.Tubi(i).PuntiMandata(j).Y
                clClasseBaseDisegno.ruotaPunto(xc, yc, dx, dy, angolo)
                Me.Tubi(i).PuntiMandata(j) = New WW.Math.Point2D(dx, dy)
            Next
            For j = 0 To Me.Tubi(i).PuntiRitorno.Count - 1

                dx = Me.Tubi(i).PuntiRitorno(j).X
                dy = Me.Tubi(i).PuntiRitorno(j).Y
                clClasseBaseDisegno.ruotaPunto(xc, yc, dx, dy, angolo)
                Me.Tubi(i).PuntiRitorno(j) = New WW.Math.Point2D(dx, dy)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Mirrors every circuit across the line through (x1, y1) and (x2, y2). For each point d, the
    ''' closest point c on the line is found, and the result is c + (c - d) = 2c - d: with the x
    ''' axis as mirror, (3, 4) has c = (3, 0) and becomes (3, -4). Each polyline is then reversed,
    ''' so its former last point becomes index 0.
    ''' </summary>
    Public Sub Specchia(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        On Error Resume Next
        If Me.Tubi Is Nothing Then Exit Sub
        If Me.Tubi.Count = 0 Then Exit Sub

        Dim dx, dy As Single
        ' Line2D is built from a point and a direction vector, here (x2 - x1, y2 - y1), so the two
        ' given points must be distinct to define a mirror line.
        Dim line As New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)
        Dim p As WW.Math.Point2D
        Dim deltax, deltay As Single
        For i = 0 To Me.Tubi.Count - 1
            For j = 0 To Me.Tubi(i).PuntiMandata.Count - 1
                dx = Me.Tubi(i).PuntiMandata(j).X
                dy = Me.Tubi(i).PuntiMandata(j).Y

                p = line.GetClosestPoint(New WW.Math.Point2D(dx, dy))
                deltax = p.X - dx
                deltay = p.Y - dy

                ' Adding the offset a second time carries the point past the line to the far side,
                ' at the same distance.
                p.X += deltax
                p.Y += deltay
                Me.Tubi(i).PuntiMandata(j) = New WW.Math.Point2D(p.X, p.Y)
            Next
            Me.Tubi(i).PuntiMandata.Reverse()
            For j = 0 To Me.Tubi(i).PuntiRitorno.Count - 1

                dx = Me.Tubi(i).PuntiRitorno(j).X
                dy = Me.Tubi(i).PuntiRitorno(j).Y


                p = line.GetClosestPoint(New WW.Math.Point2D(dx, dy))
                deltax = p.X - dx
                deltay = p.Y - dy

                p.X += deltax
                p.Y += deltay
                Me.Tubi(i).PuntiRitorno(j) = New WW.Math.Point2D(p.X, p.Y)
            Next
            Me.Tubi(i).PuntiRitorno.Reverse()
        Next
    End Sub
    ''' <summary>
    ''' Copies Punti into a Polygon2D and reverses it when its signed area is negative, so the
    ''' vertices come back with non-negative signed area whatever order the user drew them in.
    ''' </summary>
    Public Function GetPoligonoLocale() As WW.Math.Geometry.Polygon2D
        On Error Resume Next
        Dim pgLocale As New WW.Math.Geometry.Polygon2D
        For i As Integer = 0 To Punti.Count - 1
            pgLocale.Add(New WW.Math.Point2D(Punti(i).X, Punti(i).Y))
        Next
        If pgLocale.GetArea < 0 Then pgLocale.Reverse()
        Return pgLocale
    End Function
    ''' <summary>
    ''' Trims a circuit where its mandata and ritorno stop running side by side. Segment i of each
    ''' polyline is compared through the length of their cross product, |a||b|sin(angle), which must
    ''' stay under 0.001; being unnormalized, it tolerates a smaller angle between longer segments.
    ''' At the first non-parallel pair idTaglio = i, and then mandata keeps points 0 to i + 1 while
    ''' ritorno keeps points 0 to i - 1. Example: mandata of 10 points, ritorno of 9 and a first
    ''' mismatch at i = 3 leave 5 and 3 points.
    ''' </summary>
    Public Sub SistemaPannello(ByRef serpe As clPannelloSerpentina)
        On Error Resume Next
        Dim idTaglio As Integer = -1
        For i As Integer = 0 To serpe.PuntiMandata.Count - 2
            ' When ritorno has no segment i, the walk ends. If mandata has more than two points
            ' beyond ritorno's count, it is cut there: mandata 10 and ritorno 6 give idTaglio 6,
            ' so mandata is cut to 8 points and ritorno keeps its 6.
            If i = serpe.PuntiRitorno.Count - 1 Then
                If serpe.PuntiMandata.Count - serpe.PuntiRitorno.Count > 2 Then
                    idTaglio = serpe.PuntiRitorno.Count
                End If
                Exit For
            End If
            Dim vMandata As New WW.Math.Vector3D(serpe.PuntiMandata(i + 1).X - serpe.PuntiMandata(i).X, serpe.PuntiMandata(i + 1).Y - serpe.PuntiMandata(i).Y, 0)
            Dim vRitorno As New WW.Math.Vector3D(serpe.PuntiRitorno(i + 1).X - serpe.PuntiRitorno(i).X, serpe.PuntiRitorno(i + 1).Y - serpe.PuntiRitorno(i).Y, 0)
            Dim prodotto As Double = WW.Math.Vector3D.CrossProduct(vMandata, vRitorno).GetLength
            If Not (Math.Abs(prodotto) < 0.001) Then
                idTaglio = i
                Exit For
            End If
        Next
        If Not idTaglio = -1 Then
            ' quanti counts the mandata points after index idTaglio + 1, which are dropped;
            ' ritorno then loses every point from index idTaglio on.
            Dim quanti As Integer = serpe.PuntiMandata.Count - idTaglio - 2
            serpe.PuntiMandata.RemoveRange(idTaglio + 2, quanti)
            quanti = serpe.PuntiRitorno.Count - idTaglio
            serpe.PuntiRitorno.RemoveRange(idTaglio, quanti)
        End If
    End Sub
    ''' <summary>
    ''' Builds one spiral circuit in poligono, starting at (ox, oy), and appends it to Tubi. Mandata
    ''' follows rings obtained by offsetting the polygon repeatedly by -2 * passo. Ritorno follows
    ''' the same scheme on the polygon first offset by -passo, so its rings fall between the mandata
    ''' rings. Each ring contributes the end of every edge, and a spiral stops when some edge is no
    ''' longer than passo or after 100 rings. Outset is applied to poligono itself along the way.
    ''' </summary>
    Public Sub Spirale(ByVal poligono As WW.Math.Geometry.Polygon2D, ByVal passo As Double, ByVal ox As Double, ByVal oy As Double)
        On Error Resume Next
        Dim segmenti As New List(Of WW.Math.Geometry.Segment2D)
        WW.Math.Geometry.Polygon2D.GetSegments(poligono, segmenti)
        Dim serpe As New clPannelloSerpentina
        Dim lunghezza As Double
        Dim versore As WW.Math.Vector2D
        Dim xs, ys, xe, ye As Double
        Dim finito As Boolean
        Dim pgCorrente As New WW.Math.Geometry.Polygon2D
        For i As Integer = 0 To poligono.Count - 1
            pgCorrente.Add(New WW.Math.Point2D(poligono(i).X, poligono(i).Y))
        Next
        serpe.PuntiMandata.Add(New WW.Math.Point2D(ox, oy))
        ' The ritorno starts passo back from the origin along the last edge's direction, so the
        ' two ends sit side by side.
        versore = segmenti(segmenti.Count - 1).GetDelta
        versore.Normalize()
        serpe.PuntiRitorno.Add(New WW.Math.Point2D(ox - versore.X * passo, oy - versore.Y * passo))
        ' A hard cap of 100 rings keeps the loop finite even if the offsets never produce a short
        ' edge.
        For giro As Integer = 1 To 100
            For i As Integer = 0 To segmenti.Count - 1
                xs = segmenti(i).Start.X
                ys = segmenti(i).Start.Y
                xe = segmenti(i).End.X
                ye = segmenti(i).End.Y
                lunghezza = Math.Sqrt(Math.Pow(xs - xe, 2) + Math.Pow(ys - ye, 2))
                ' Any edge no longer than passo means the ring has become too small for another
                ' pass; the spiral ends before that ring is used.
                If lunghezza <= passo Then
                    finito = True
                    Exit For
                End If
            Next
            If finito Then Exit For
            For i As Integer = 0 To segmenti.Count - 1
                xe = segmenti(i).End.X
                ye = segmenti(i).End.Y
                ' The last edge's end is pulled back by 2 * passo along that edge, leaving room
                ' for the step inward to the next ring instead of closing onto the ring's own
                ' start. Example: a last edge from (0,10) to (0,0) with passo 1 contributes (0,2).
                If i = segmenti.Count - 1 Then
                    versore = segmenti(i).GetDelta
                    versore.Normalize()
                    lunghezza = 2 * passo
                    xe -= versore.X * lunghezza
                    ye -= versore.Y * lunghezza
                End If
                serpe.PuntiMandata.Add(New WW.Math.Point2D(xe, ye))
            Next
            ' Offsetting by -2 * passo gives the next mandata ring; a 10 by 10 square with passo 1
            ' yields rings of side 10, 6 and 2.
            pgCorrente.Outset(-passo * 2)
            segmenti.Clear()
            WW.Math.Geometry.Polygon2D.GetSegments(pgCorrente, segmenti)
        Next

        pgCorrente = New WW.Math.Geometry.Polygon2D
        finito = False
        ' The ritorno spiral starts from the polygon offset by -passo, half the ring spacing, so
        ' its rings lie between the mandata rings; the same stopping rule and pull-back apply.
        poligono.Outset(-passo)
        For i As Integer = 0 To poligono.Count - 1
            pgCorrente.Add(New WW.Math.Point2D(poligono(i).X, poligono(i).Y))
        Next
        segmenti.Clear()
        WW.Math.Geometry.Polygon2D.GetSegments(pgCorrente, segmenti)
        For giro As Integer = 1 To 100
            For i As Integer = 0 To segmenti.Count - 1
                xs = segmenti(i).Start.X
                ys = segmenti(i).Start.Y
                xe = segmenti(i).End.X
                ye = segmenti(i).End.Y
                lunghezza = Math.Sqrt(Math.Pow(xs - xe, 2) + Math.Pow(ys - ye, 2))
                If lunghezza <= passo Then
                    finito = True
                    Exit For
                End If
            Next
            If finito Then Exit For
            For i As Integer = 0 To segmenti.Count - 1
                xe = segmenti(i).End.X
                ye = segmenti(i).End.Y
                If i = segmenti.Count - 1 Then
                    versore = segmenti(i).GetDelta
                    versore.Normalize()
                    lunghezza = 2 * passo
                    xe -= versore.X * lunghezza
                    ye -= versore.Y * lunghezza
                End If
                serpe.PuntiRitorno.Add(New WW.Math.Point2D(xe, ye))
            Next
            pgCorrente.Outset(-passo * 2)
            segmenti.Clear()
            WW.Math.Geometry.Polygon2D.GetSegments(pgCorrente, segmenti)
        Next
        Tubi.Add(serpe)
    End Sub
    ''' <summary>
    ''' Loads the record with the given id from the Pannelli table and returns its id, or 0 when _id
    ''' is 0, the connection is unusable, no row matches or the read fails. When no connection is
    ''' passed, one is obtained from clHelperDBSqlCE and closed before returning; a caller's
    ''' connection is left open. idDB is reset first, so a missing row leaves idDB at 0 while the
    ''' other fields keep their previous values.
    ''' </summary>
    Public Function readFromDB(ByVal _id As Integer, Optional ByVal connection As SqlCeConnection = Nothing) As Integer
        idDB = 0
        Dim chiudiConnessione As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            chiudiConnessione = True
        End If
        ' The connection must exist and be neither Closed nor Broken, and _id must be non-zero;
        ' OrElse reads State only after the first part has shown the connection is not Nothing.
        If Not (_id <> 0 AndAlso connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then
            If chiudiConnessione AndAlso connection IsNot Nothing Then connection.Close()
            Return 0
        Else
            Using cmd As SqlCeCommand = connection.CreateCommand()
                Try
                    cmd.CommandText = "SELECT * FROM [Pannelli] WHERE [id]=@_c1"
                    cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                    Dim reader As SqlCeDataReader = cmd.ExecuteReader()
                    ' Only the first returned row is mapped onto the properties.
                    If reader.Read() Then readDataFromRecord(reader)
                    reader.Close()
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                    ' A failure reports 0 to the caller even if some fields were already copied
                    ' from the row.
                    idDB = 0
                Finally
                    If chiudiConnessione Then connection.Close()
                End Try
            End Using
            Return CInt(idDB)
        End If
    End Function
    ''' <summary>
    ''' Copies each column into the matching property by column name, skipping DBNull so that a null
    ''' column leaves the current value, constructor defaults included. A column missing from the
    ''' result set makes the reader throw; there is no local error handling, so the exception
    ''' reaches the Catch in readFromDB.
    ''' </summary>
    Public Sub readDataFromRecord(ByVal tabella As SqlCeDataReader)
        If Not tabella("id") Is DBNull.Value Then idDB = CLng(tabella("id"))
        If Not tabella("di") Is DBNull.Value Then Di = CSng(tabella("di"))
        If Not tabella("de") Is DBNull.Value Then De = CSng(tabella("de"))
        If Not tabella("lambdat") Is DBNull.Value Then LambDat = CSng(tabella("lambdat"))
        If Not tabella("lRotolo") Is DBNull.Value Then LRotolo = CSng(tabella("lRotolo"))
        If Not tabella("materiale") Is DBNull.Value Then Materiale = CStr(tabella("materiale"))
        If Not tabella("Marca") Is DBNull.Value Then Marca = CStr(tabella("Marca"))
        If Not tabella("Modello") Is DBNull.Value Then Modello = CStr(tabella("Modello"))
        If Not tabella("Passi") Is DBNull.Value Then Passi = CStr(tabella("Passi"))
        If Not tabella("Preferito") Is DBNull.Value Then Preferito = CBool(tabella("Preferito"))
        If Not tabella("dataModifica") Is DBNull.Value Then DataModifica = CDate(tabella("dataModifica"))
        If Not tabella("note") Is DBNull.Value Then Note = CStr(tabella("note"))
        If Not tabella("immagine") Is DBNull.Value Then Immagine = CStr(tabella("immagine"))
        If Not tabella("guid") Is DBNull.Value Then GUID = CStr(tabella("guid"))
        If Not tabella("Costo") Is DBNull.Value Then Costo = CSng(tabella("Costo"))
        If Not tabella("Autore") Is DBNull.Value Then Autore = CStr(tabella("Autore"))
        If Not tabella("Codice") Is DBNull.Value Then codice = CStr(tabella("Codice"))
        If Not tabella("Protetto") Is DBNull.Value Then Protetto = CBool(tabella("Protetto"))
        If Not tabella("Visibile") Is DBNull.Value Then Visibile = CBool(tabella("Visibile"))
        If Not tabella("Bloccato") Is DBNull.Value Then Bloccato = CBool(tabella("Bloccato"))
        If Not tabella("Programma") Is DBNull.Value Then Programma = CStr(tabella("Programma"))
        If Not tabella("RicavatoDa") Is DBNull.Value Then RicavatoDa = CStr(tabella("RicavatoDa"))
        If Not tabella("Percorso") Is DBNull.Value Then Percorso = CStr(tabella("Percorso"))
        If Not tabella("Cloud") Is DBNull.Value Then Me.Cloud = CBool(tabella("Cloud"))
        If Not tabella("Capitolato") Is DBNull.Value Then Capitolato = CStr(tabella("Capitolato"))
    End Sub
    ''' <summary>
    ''' Copies the catalogue and technical data of another panel, such as pipe data, pitch list,
    ''' cost, brand, model and image, but not idDB, GUID, the outline, the circuits or any computed
    ''' heat values; after the call, the panel carries the other product's data with its own layout
    ''' and identity.
    ''' </summary>
    Public Sub CopiaDa(ByVal elemento As clPannello)
        kv001 = elemento.kv001
        Di = elemento.Di
        De = elemento.De
        LambDat = elemento.LambDat
        LRotolo = elemento.LRotolo
        Passi = elemento.Passi
        Capitolato = elemento.Capitolato
        Csi = elemento.Csi
        Costo = elemento.Costo
        MetodoDiCalcolo = elemento.MetodoDiCalcolo
        Materiale = elemento.Materiale
        Marca = elemento.Marca
        Modello = elemento.Modello
        Immagine = elemento.Immagine
        Descrizione = elemento.Descrizione
    End Sub
    Public Function writeOnDB(ByVal connection As SqlCeConnection, Optional ByVal CercaConGUID As Boolean = False) As Integer
        Dim risultato As Integer
        Dim chiudiConnessione As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            chiudiConnessione = True
        End If
        If Not (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then
            Return 0
        Else
            Using cmd As SqlCeCommand = connection.CreateCommand()
                Try
                    Dim sql As New System.Text.StringBuilder
                    ' Both statements use the same names @_c1 to @_c24, so saveDataOnRecord can
                    ' fill either one; @_c0 belongs only to the WHERE clause of the UPDATE.
                    If idDB > 0 OrElse CercaConGUID Then
                        sql.Append("UPDATE [Pannelli] SET ")
                        sql.Append("di=@_c1,")
                        sql.Append("de=@_c2,")
                        sql.Append("lambdat=@_c3,")
                        sql.Append("lRotolo=@_c4,")
                        sql.Append("materiale=@_c5,")
                        sql.Append("Marca=@_c6,")
                        sql.Append("Modello=@_c7,")
                        sql.Append("Passi=@_c8,")
                        sql.Append("Preferito=@_c9,")
                        sql.Append("dataModifica=@_c10,")
                        sql.Append("note=@_c11,")
                        sql.Append("immagine=@_c12,")
                        sql.Append("guid=@_c13,")
                        sql.Append("Costo=@_c14,")
                        sql.Append("Autore=@_c15,")
                        sql.Append("Codice=@_c16,")
                        sql.Append("Protetto=@_c17,")
                        sql.Append("Visibile=@_c18,")
                        sql.Append("Bloccato=@_c19,")
                        sql.Append("Programma=@_c20,")
                        sql.Append("RicavatoDa=@_c21,")
                        sql.Append("Percorso=@_c22,")
                        sql.Append("Cloud=@_c23,")
                        sql.Append("Capitolato=@_c24")
                        sql.Append(" WHERE ")
                        ' Matching by GUID updates every row carrying that GUID and does not need
                        ' idDB; the value returned is then idDB as it stands, possibly 0.
                        If CercaConGUID Then
                            sql.Append("[GUID]=@_c0")
                            cmd.CommandText = sql.ToString
                            cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                        Else
                            sql.Append("[id]=@_c0")
                            cmd.CommandText = sql.ToString
                            cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = idDB
                        End If
                    Else
                        sql.Append("INSERT INTO [Pannelli] (")
                        sql.Append("di,")
                        sql.Append("de,")
                        sql.Append("lambdat,")
                        sql.Append("lRotolo,")
                        sql.Append("materiale,")
                        sql.Append("Marca,")
                        sql.Append("Modello,")
                        sql.Append("Passi,")
                        sql.Append("Preferito,")
                        sql.Append("dataModifica,")
                        sql.Append("note,")
                        sql.Append("immagine,")
                        sql.Append("[guid],")
                        sql.Append("Costo,")
                        sql.Append("Autore,")
                        sql.Append("Codice,")
                        sql.Append("Protetto,")
                        sql.Append("Visibile,")
                        sql.Append("Bloccato,")
                        sql.Append("Programma,")
                        sql.Append("RicavatoDa,")
                        sql.Append("Percorso,")
                        sql.Append("Cloud,")
                        sql.Append("Capitolato")
                        sql.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24)")
                        cmd.CommandText = sql.ToString
                    End If
                    saveDataOnRecord(cmd)
                    cmd.ExecuteNonQuery()
                    ' For an update the known id is returned without another query.
                    If idDB > 0 OrElse CercaConGUID Then
                        risultato = CInt(idDB)
                    Else
                        ' The same command is reused; its parameters stay attached, but the
                        ' identity query does not reference them.
                        cmd.CommandText = "SELECT @@IDENTITY"
                        risultato = CInt(cmd.ExecuteScalar())
                    End If
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    If chiudiConnessione Then connection.Close()
                End Try
            End Using
            Return risultato
        End If
    End Function
    ''' <summary>
    ''' Adds the 24 parameters shared by the INSERT and UPDATE texts. Text values pass through
    ''' ControlliStringhe.controlloStringaDaRegistrare before saving, while GUID is stored as it is.
    ''' dataModifica always receives the moment of saving, not the DataModifica property. Numbers go
    ''' out as Decimal and flags as Bit.
    ''' </summary>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        On Error Resume Next
        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Decimal)).Value = Di
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.Decimal)).Value = De
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = LambDat
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = LRotolo
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Passi, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Bit)).Value = Preferito
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.DateTime)).Value = DateTime.Now
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.NVarChar)).Value = GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Decimal)).Value = Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.Bit)).Value = Me.Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Capitolato, False)
    End Sub
    ''' <summary>
    ''' No schema is supplied; reading and writing rely on the fixed element order shared by ReadXml
    ''' and WriteXml.
    ''' </summary>
    Public Overrides Function GetSchema() As System.Xml.Schema.XmlSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads the panel in exactly the order WriteXml writes it, after the base class has consumed
    ''' its own part. Mandatory elements are read by name; if one is out of place the read fails,
    ''' that field keeps its value and reading continues. Optional elements are tested through
    ''' reader.Name first and get a default when absent, so files without them still load. Numbers
    ''' have commas turned into dots before Val, because Val stops at a comma: "1,5" becomes 1.5
    ''' rather than 1.
    ''' </summary>
    Public Overrides Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        MyBase.ReadXml(reader)

        Di = Val(Replace(reader.ReadElementString("Di"), ",", "."))
        De = Val(Replace(reader.ReadElementString("De"), ",", "."))
        LambDat = Val(Replace(reader.ReadElementString("LambDat"), ",", "."))
        LRotolo = Val(Replace(reader.ReadElementString("lRotolo"), ",", "."))
        Marca = reader.ReadElementString("Marca")
        Modello = reader.ReadElementString("Modello")
        Passi = reader.ReadElementString("Passi")
        ' Soffitto is written only when True, so its absence means False; the element text becomes
        ' a Boolean by assignment.
        If reader.Name = "Soffitto" Then
            Me.Soffitto = reader.ReadElementString
        Else
            Me.Soffitto = False
        End If
        ' Presence is recorded before Prof is consumed, because reading it moves reader.Name on to
        ' the next element.
        Me.HoProf = reader.Name = "Prof"
        If reader.Name = "Prof" Then
            Profondità = Val(reader.ReadElementString())
        Else
            Profondità = 0
        End If
        If reader.Name = "id2" Then
            Me.idPaVSofCop = Val(reader.ReadElementString)
        Else
            Me.idPaVSofCop = 0
        End If
        Me.AreaUtileLocaleBloccata = False
        ' Abloc appears only when the area lock was on.
        If reader.Name = "Abloc" Then Me.AreaUtileLocaleBloccata = reader.ReadElementString("Abloc")
        Watt = Val(Replace(reader.ReadElementString("Watt"), ",", "."))


        ' Each address is wrapped in its own Adduzione element, whose content clAdduzione.ReadXml
        ' reads; the loop ends at the first sibling with another name, so the number of addresses
        ' is given by the repetition alone.
        While reader.Name = "Adduzione"
            reader.ReadStartElement("Adduzione")
            Dim add As New clAdduzione
            add.ReadXml(reader)
            Me.CollAdduzioni.Add(add)
            add = Nothing
            reader.ReadEndElement()
        End While

        PassoDiCalcolo = Val(Replace(reader.ReadElementString("PassoDiCalcolo"), ",", "."))
        Wadd = Val(Replace(reader.ReadElementString("Wadd"), ",", "."))
        GUID_Locale = reader.ReadElementString("GUID_Locale")
        PassoInf = Val(Replace(reader.ReadElementString("PassoInf"), ",", "."))
        AreaInf = Val(Replace(reader.ReadElementString("AreaInf"), ",", "."))
        Infittisci = reader.ReadElementString("Infittisci")
        AreaUtileLocale = Val(Replace(reader.ReadElementString("AreaUtileLocale"), ",", "."))
        If reader.Name = "Apann" Then AreaPannello = Val(Replace(reader.ReadElementString("Apann"), ",", "."))
        Tp = Val(Replace(reader.ReadElementString("Tp"), ",", "."))
        Q = Val(Replace(reader.ReadElementString("Q"), ",", "."))
        Percentuale = Val(Replace(reader.ReadElementString("Percentuale"), ",", "."))
        Ta = Val(Replace(reader.ReadElementString("Ta"), ",", "."))
        LambdaM = Val(Replace(reader.ReadElementString("LambdaM"), ",", "."))
        Rp = Val(Replace(reader.ReadElementString("Rp"), ",", "."))
        Sm = Val(Replace(reader.ReadElementString("Sm"), ",", "."))
        TMax = Val(Replace(reader.ReadElementString("TMax"), ",", "."))
        Pavimento = reader.ReadElementString("Pavimento")
        Sp = Val(Replace(reader.ReadElementString("Sp"), ",", "."))
        ' The text is converted to Long by assignment without the comma swap, since an integer
        ' value has no separator to replace.
        IdSottoPannello = reader.ReadElementString("IdSottoPannello")
        Rs = Val(Replace(reader.ReadElementString("Rs"), ",", "."))

        If reader.Name = "Maggiorazione" Then
            Maggiorazione = Val(Replace(reader.ReadElementString("Maggiorazione"), ",", "."))
        Else
            Maggiorazione = 0
        End If
        ' Punti is cleared and refilled only when the element exists; otherwise the outline keeps
        ' what it already had.
        If reader.Name = "Punti" Then
            Me.Punti.Clear()
            reader.ReadStartElement("Punti")
            While reader.Name = "Punto"
                reader.ReadStartElement("Punto")
                Dim p As New PointF
                p.X = Val(Replace(reader.ReadElementString("X"), ",", "."))
                p.Y = Val(Replace(reader.ReadElementString("Y"), ",", "."))
                Me.Punti.Add(p)
                reader.ReadEndElement()
            End While
            ' An empty outline is written as a self-closing <Punti /> with no end tag, so the end
            ' element is consumed only when the reader is still on Punti.
            If reader.Name = "Punti" Then reader.ReadEndElement()
        End If

        ' Same scheme for the drawing points of istanzaDisegno, stored under Punti2 with short p
        ' elements.
        If reader.Name = "Punti2" Then
            Me.istanzaDisegno.Punti.Clear()
            reader.ReadStartElement("Punti2")
            While reader.Name = "p"
                reader.ReadStartElement("p")
                Dim p As New PointF
                p.X = Val(Replace(reader.ReadElementString("X"), ",", "."))
                p.Y = Val(Replace(reader.ReadElementString("Y"), ",", "."))
                Me.istanzaDisegno.Punti.Add(p)
                reader.ReadEndElement()
            End While
            If reader.Name = "Punti2" Then reader.ReadEndElement()
        End If

        If reader.Name = "DisegnoComeLocale" Then
            Me.DisegnoComeLocale = reader.ReadElementString("DisegnoComeLocale")
        Else
            Me.DisegnoComeLocale = False
        End If

        If reader.Name = "WattGenerati" Then
            Me.WattGenerati = Val(Replace(reader.ReadElementString("WattGenerati"), ",", "."))
        Else
            Me.WattGenerati = 0
        End If
        If reader.Name = "WattGeneratiTot" Then
            Me.WattGeneratiTotali = Val(Replace(reader.ReadElementString("WattGeneratiTot"), ",", "."))
        Else
            Me.WattGeneratiTotali = 0
        End If
        If reader.Name = "p_qPannello" Then
            Me.qPannello = Val(Replace(reader.ReadElementString("p_qPannello"), ",", "."))
        Else
            Me.qPannello = 0
        End If
        If reader.Name = "PannelloDaSolo" Then
            Me.PannelloDaSolo = reader.ReadElementString
        Else
            Me.PannelloDaSolo = False
        End If
        If reader.Name = "DisegnoComePannello" Then
            Me.DisegnoComePannello = reader.ReadElementString("DisegnoComePannello")
        Else
            Me.DisegnoComePannello = False
        End If
        ' Tubi is replaced before the optional Sviluppo element, so a file without it loads a
        ' panel with no circuits instead of keeping the old ones.
        Me.Tubi = New List(Of clPannelloSerpentina)
        If reader.Name = "Sviluppo" Then
            reader.ReadStartElement("Sviluppo")
            ' The first child holds the circuit count, written under the name p, which the unnamed
            ' ReadElementString accepts; each circuit then reads its own elements through
            ' clPannelloSerpentina.ReadXml.
            Dim cont As Integer = reader.ReadElementString
            For jj As Integer = 1 To cont
                Dim serpe As New clPannelloSerpentina
                serpe.ReadXml(reader)
                Me.Tubi.Add(serpe)
            Next
            reader.ReadEndElement()
        End If
        If reader.Name = "imponi" Then
            ImponiPasso = reader.ReadElementString
        Else
            ImponiPasso = False
        End If
        If reader.Name = "passoim" Then
            PassoImposto = Val(reader.ReadElementString)
        Else
            ' Files saved without an imposed pitch get 30.
            PassoImposto = 30.0
        End If
        ' Only p1 is tested by name: the three unnamed reads take p1, p2 and p3 in that order. Str
        ' writes positive numbers with a leading space, such as " 30" for 30, which Val skips.
        If reader.Name = "p1" Then
            WizardPadding = Val(reader.ReadElementString)
            WizardPasso = Val(reader.ReadElementString)
            WizardTipo = Val(reader.ReadElementString)
        End If
    End Sub
    ''' <summary>
    ''' Writes the base part and then each field in the fixed order ReadXml expects; adding an
    ''' element means adding the matching read at the same position. Values handed straight to
    ''' WriteElementString become text through the current culture, which is why ReadXml swaps
    ''' commas for dots, while values passed through Str always use a dot. Several optional elements
    ''' are written only when True, matching the False defaults in ReadXml.
    ''' </summary>
    Public Overrides Sub WriteXml(ByVal writer As XmlWriter)

        On Error Resume Next

        MyBase.WriteXml(writer)

        writer.WriteElementString("Di", Me.Di)
        writer.WriteElementString("De", Me.De)
        writer.WriteElementString("LambDat", Me.LambDat)
        writer.WriteElementString("lRotolo", Me.LRotolo)
        writer.WriteElementString("Marca", Me.Marca)
        writer.WriteElementString("Modello", Me.Modello)
        writer.WriteElementString("Passi", Me.Passi)
        If Me.Soffitto Then writer.WriteElementString("Soffitto", Me.Soffitto)
        ' Prof is always written, even as " 0", so every reloaded panel gets HoProf True.
        writer.WriteElementString("Prof", Str(Profondità))
        writer.WriteElementString("id2", Me.idPaVSofCop)
        If AreaUtileLocaleBloccata Then writer.WriteElementString("Abloc", Me.AreaUtileLocaleBloccata)
        writer.WriteElementString("Watt", Watt)
        ' One Adduzione wrapper per address; clAdduzione.WriteXml supplies only the content.
        For i As Integer = 0 To Me.CollAdduzioni.Count - 1
            writer.WriteStartElement("Adduzione")
            Me.CollAdduzioni(i).WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteElementString("PassoDiCalcolo", Me.PassoDiCalcolo)
        writer.WriteElementString("Wadd", Me.Wadd)
        writer.WriteElementString("GUID_Locale", Me.GUID_Locale)
        writer.WriteElementString("PassoInf", Me.PassoInf)
        writer.WriteElementString("AreaInf", Me.AreaInf)
        writer.WriteElementString("Infittisci", Me.Infittisci)
        writer.WriteElementString("AreaUtileLocale", Me.AreaUtileLocale)
        writer.WriteElementString("Apann", Me.AreaPannello)
        writer.WriteElementString("Tp", Me.Tp)
        writer.WriteElementString("Q", Me.Q)
        writer.WriteElementString("Percentuale", Me.Percentuale)
        writer.WriteElementString("Ta", Me.Ta)
        writer.WriteElementString("LambdaM", Me.LambdaM)
        writer.WriteElementString("Rp", Me.Rp)
        writer.WriteElementString("Sm", Me.Sm)
        writer.WriteElementString("TMax", Me.TMax)
        writer.WriteElementString("Pavimento", Me.Pavimento)
        writer.WriteElementString("Sp", Me.Sp)
        writer.WriteElementString("IdSottoPannello", Me.IdSottoPannello)
        writer.WriteElementString("Rs", Me.Rs)
        writer.WriteElementString("Maggiorazione", Me.Maggiorazione)
        ' An empty Punti list produces a self-closing element, which the end-tag check in ReadXml
        ' handles.
        writer.WriteStartElement("Punti")
        For Each p As PointF In Me.Punti
            writer.WriteStartElement("Punto")
            writer.WriteElementString("X", p.X)
            writer.WriteElementString("Y", p.Y)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("Punti2")
        For Each p As PointF In Me.istanzaDisegno.Punti
            writer.WriteStartElement("p")
            writer.WriteElementString("X", p.X)
            writer.WriteElementString("Y", p.Y)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
        If DisegnoComeLocale Then
            writer.WriteElementString("DisegnoComeLocale", Me.DisegnoComeLocale)
        End If

        writer.WriteElementString("WattGenerati", Me.WattGenerati)
        writer.WriteElementString("WattGeneratiTot", Me.WattGeneratiTotali)
        writer.WriteElementString("p_qPannello", Me.qPannello)
        writer.WriteElementString("PannelloDaSolo", Me.PannelloDaSolo)

        If DisegnoComePannello Then
            writer.WriteElementString("DisegnoComePannello", Me.DisegnoComePannello)
        End If
        ' Sviluppo is omitted for a panel without circuits; when present, the count goes first so
        ' ReadXml knows how many circuits to read.
        If Me.Tubi.Count > 0 Then
            writer.WriteStartElement("Sviluppo")
            writer.WriteElementString("p", Me.Tubi.Count)
            For i As Integer = 0 To Me.Tubi.Count - 1
                Me.Tubi(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End If
        writer.WriteElementString("imponi", ImponiPasso)
        writer.WriteElementString("passoim", Str(PassoImposto))
        ' The wizard values use Str so they read back with Val in any culture; the enum goes out
        ' as its number.
        writer.WriteElementString("p1", Str(WizardPadding))
        writer.WriteElementString("p2", Str(WizardPasso))
        writer.WriteElementString("p3", Str(WizardTipo))

    End Sub
    ''' <summary>
    ''' Produces the panel's data sheet: it loads the document template from the templates folder,
    ''' fills its application fields from the panel, adds the footer and saves the result as
    ''' Emissione.doc in Folder_Temp2, returning that path. Every run overwrites the same file. The
    ''' template name ends in .doc, so the MSWord stream type is used; a .docx name would be loaded
    ''' as WordprocessingML.
    ''' </summary>
    Public Function Stampa() As String

        On Error Resume Next

        Dim file As String
        Dim strTemplate As String

        strTemplate = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Scheda_pannelli radianti.doc")
        'create an instance of the TextControl and create the window handle
        Dim tc As New TextControl
        tc.CreateControl()
        Dim ls As New LoadSettings

        ls.ApplicationFieldFormat = CType(7, ApplicationFieldFormat)

        If strTemplate.ToLower.EndsWith(".docx") Then
            tc.Load(strTemplate, StreamType.WordprocessingML, ls)
        Else
            tc.Load(strTemplate, StreamType.MSWord, ls)
        End If
        Dim imgFile1 As String
        For Each Field As ApplicationField In tc.ApplicationFields

            ' Every field is blanked first, so fields whose name is not handled below come out
            ' empty.
            Field.Text = System.String.Empty

            ' Field names are matched case-insensitively by upper-casing both the first field
            ' parameter and each label.
            Select Case Field.Parameters(0).ToUpper
                Case "ImmaginePannello".ToUpper

                    imgFile1 = Me.Immagine
                    ' An image name without a backslash is taken as relative to the image folder,
                    ' while a full path is used as it is; a missing file leaves the field empty.
                    If Not imgFile1.Contains("\") Then
                        imgFile1 = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ImmaginiPonti, imgFile1)
                    End If
                    If System.IO.File.Exists(imgFile1) Then
                        tc.Selection.Start = Field.Start
                        Dim img = Immagini.CaricaImmagine(imgFile1)

                        Dim w As Double = tc.Sections.GetItem.Format.PageSize.Width
                        Dim dimImg As Double = img.Width * 0.026458
                        '0,3 del foglio in Cm
                        Dim pp = 100.0 * (0.3 * (w * 0.0254) / dimImg) * GestoreTxtControl.MaggiorazioneCaratteri()

                        GestoreTxtControl.InserisciImmagine(tc, imgFile1, True, CInt(pp), CInt(pp))

                    End If
                Case "ProduttoreEmissione".ToUpper
                    Field.Text = Me.Marca
                Case "ModelloEmissione".ToUpper
                    Field.Text = Me.Modello
                Case "Dint".ToUpper
                    Field.Text = Me.Di.ToString
                Case "Dest".ToUpper
                    Field.Text = Me.De.ToString
                Case "lambdaTUBO".ToUpper
                    Field.Text = Me.LambDat.ToString
                Case "MaterialeTUBO".ToUpper
                    Field.Text = Me.Materiale
                Case "Set_Passi".ToUpper
                    Field.Text = Me.Passi
                Case "Lungh_rotolo".ToUpper
                    Field.Text = Me.LRotolo.ToString
                Case "Costo_Pannello".ToUpper
                    ' Costo is assigned straight to the text, so its formatting follows the
                    ' current culture.
                    Field.Text = Me.Costo
            End Select
        Next

        file = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2, "Emissione.doc")

        ' The footer goes in after all fields are filled and before saving; the control is
        ' disposed once the file is written.
        StampaGenerica.AggiungiPieDiPagina(tc, False, False, Nothing)
        GestoreTxtControl.SalvaFile(tc, file)
        tc.Dispose()
        'ritorno il file di stampa
        Return file
    End Function
    ''' <summary>
    ''' Deep-copies the panel by serializing it into a memory stream and deserializing it back, so
    ''' the copy's circuits, outline and addresses are separate objects. If either step fails,
    ''' execution resumes with X still Nothing, and that is what the caller receives.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim mStream As New MemoryStream()
        Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        binFormatter.Serialize(mStream, Me)
        mStream.Seek(0, SeekOrigin.Begin)
        Dim X As clPannello = binFormatter.Deserialize(mStream)
        mStream.Close()
        Return X
    End Function
    ''' <summary>
    ''' Joins codice, Marca and Modello with hyphens: codice A1, Marca M and Modello T give
    ''' "A1-M-T".
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next
        Dim s As String = "{0}-{1}-{2}"
        s = String.Format(s, Me.codice, Me.Marca, Me.Modello)
        Return s
    End Function
    ''' <summary>
    ''' Splices a user-drawn path tubo into circuit idtubo. Its end points are first inserted as
    ''' vertices of whichever polyline they touch and then located again with
    ''' PuntoOnMandataORitorno, which reports each as on mandata, on ritorno or on neither. Both
    ''' ends on the same polyline replace the stretch between them; one end on each polyline cuts
    ''' both there and lets the path link them; a single touching end makes the path that polyline's
    ''' new beginning. Other combinations return False.
    ''' </summary>
    Public Function AggiungiPercorsoAPannello(ByVal tubo As List(Of WW.Math.Point2D), ByVal idtubo As Integer) As Boolean
        'tubo e il percorso aggiunto al tubotto che ho scelto tramite il tasto sinistro e indicato da idtubo
        On Error Resume Next

        ' Turning both ends into vertices first makes the segment indices found next bracket the
        ' stretch exactly: an inserted point lies at the end of segment i and the start of segment
        ' i + 1, PuntoOnMandataORitorno reports i, and so the point sits at index i + 1.
        AggiungiPuntoSerpentina(tubo(0).X, tubo(0).Y, False, idtubo)
        AggiungiPuntoSerpentina(tubo(tubo.Count - 1).X, tubo(tubo.Count - 1).Y, False, idtubo)
        Dim mandataP0, ritornoP0, mandataP1, ritornoP1 As Boolean
        Dim idInsMandataP0, idInsRitornoP0, idInsMandataP1, idInsRitornoP1 As Integer
        PuntoOnMandataORitorno(tubo(0).X, tubo(0).Y, mandataP0, ritornoP0, idInsMandataP0, idInsRitornoP0, idtubo)
        PuntoOnMandataORitorno(tubo(tubo.Count - 1).X, tubo(tubo.Count - 1).Y, mandataP1, ritornoP1, idInsMandataP1, idInsRitornoP1, idtubo)
        ' Example: mandata A, B, C, D with the path starting on A-B and ending on C-D. After
        ' insertion the list is A, s, B, C, e, D, so P0 = 0 and P1 = 3. RemoveRange(1, 3) drops s,
        ' B and C, leaving A, e, D, and the path is inserted from index 1, in front of e, giving
        ' A, path points, e, D.
        If mandataP0 And Not ritornoP0 And mandataP1 And Not ritornoP1 Then
            If idInsMandataP0 < idInsMandataP1 Then
                If mandataP0 AndAlso mandataP1 Then
                    Tubi(idtubo).PuntiMandata.RemoveRange(idInsMandataP0 + 1, idInsMandataP1 - idInsMandataP0)
                    idInsMandataP0 += 1

                ElseIf mandataP1 Then
                    Tubi(idtubo).PuntiMandata.RemoveRange(0, idInsMandataP1 + 1)
                End If
                For i As Integer = 0 To tubo.Count - 1
                    ' Points are inserted while the position is before the last point and appended
                    ' once it reaches it.
                    If idInsMandataP0 < Tubi(idtubo).PuntiMandata.Count - 1 Then
                        Tubi(idtubo).PuntiMandata.Insert(idInsMandataP0, tubo(i))
                    Else
                        Tubi(idtubo).PuntiMandata.Add(tubo(i))
                    End If
                    idInsMandataP0 += 1
                Next
            Else
                ' When the path was drawn against the polyline's direction, the roles swap: the
                ' stretch is removed from P1 on, and the path is inserted from its last point
                ' backwards, so the points keep the polyline's order.
                If mandataP0 AndAlso mandataP1 Then
                    Tubi(idtubo).PuntiMandata.RemoveRange(idInsMandataP1 + 1, idInsMandataP0 - idInsMandataP1)
                    idInsMandataP1 += 1

                ElseIf mandataP0 Then
                    Tubi(idtubo).PuntiMandata.RemoveRange(0, idInsMandataP0 + 1)
                End If
                For i As Integer = tubo.Count - 1 To 0 Step -1
                    If idInsMandataP1 < Tubi(idtubo).PuntiMandata.Count - 1 Then
                        Tubi(idtubo).PuntiMandata.Insert(idInsMandataP1, tubo(i))
                    Else
                        Tubi(idtubo).PuntiMandata.Add(tubo(i))
                    End If
                    idInsMandataP1 += 1
                Next
            End If

        ElseIf Not mandataP0 AndAlso ritornoP0 AndAlso Not mandataP1 AndAlso ritornoP1 Then
            'esiste il percorso di ritorno
            If idInsRitornoP0 < idInsRitornoP1 Then
                ' The ritorno splice mirrors the mandata one; when either end falls on the first
                ' segment, the points up to the second end are dropped instead.
                If idInsRitornoP0 <> 0 AndAlso idInsRitornoP1 <> 0 Then
                    Tubi(idtubo).PuntiRitorno.RemoveRange(idInsRitornoP0 + 1, idInsRitornoP1 - idInsRitornoP0)
                    idInsRitornoP0 += 1
                Else
                    If ritornoP1 Then Tubi(idtubo).PuntiRitorno.RemoveRange(0, idInsRitornoP1 + 1)
                End If

                For i As Integer = 0 To tubo.Count - 1
                    If idInsRitornoP0 < Tubi(idtubo).PuntiRitorno.Count - 1 Then
                        Tubi(idtubo).PuntiRitorno.Insert(idInsRitornoP0, tubo(i))
                    Else
                        Tubi(idtubo).PuntiRitorno.Add(tubo(i))
                    End If
                    idInsRitornoP0 += 1
                Next
            Else
                If idInsRitornoP0 <> 0 AndAlso idInsRitornoP1 <> 0 Then
                    Tubi(idtubo).PuntiRitorno.RemoveRange(idInsRitornoP1 + 1, idInsRitornoP0 - idInsRitornoP1)
                    idInsRitornoP1 += 1
                Else
                    If ritornoP0 Then Tubi(idtubo).PuntiRitorno.RemoveRange(0, idInsRitornoP0 + 1)
                End If
                For i As Integer = tubo.Count - 1 To 0 Step -1
                    If idInsRitornoP1 < Tubi(idtubo).PuntiRitorno.Count - 1 Then
                        Tubi(idtubo).PuntiRitorno.Insert(idInsRitornoP1, tubo(i))
                    Else
                        Tubi(idtubo).PuntiRitorno.Add(tubo(i))
                    End If
                    idInsRitornoP1 += 1
                Next
            End If

        ElseIf mandataP0 AndAlso Not ritornoP0 AndAlso Not mandataP1 AndAlso ritornoP1 Then
            'esiste il percorso di ritorno
            Tubi(idtubo).PuntiMandata.RemoveRange(idInsMandataP0 + 1, Tubi(idtubo).PuntiMandata.Count - idInsMandataP0 - 1)
            ' With the start on mandata and the end on ritorno, the preceding RemoveRange cut
            ' mandata right after its inserted start vertex; the path is now appended there, and
            ' ritorno is cut after its inserted end vertex, so the path links the two polylines.
            Tubi(idtubo).PuntiMandata.AddRange(tubo.ToArray)
            Tubi(idtubo).PuntiRitorno.RemoveRange(idInsRitornoP1 + 1, Tubi(idtubo).PuntiRitorno.Count - idInsRitornoP1 - 1)

        ElseIf Not mandataP0 AndAlso ritornoP0 AndAlso mandataP1 AndAlso Not ritornoP1 Then
            'esiste il percorso di ritorno
            Tubi(idtubo).PuntiMandata.RemoveRange(idInsMandataP1 + 1, Tubi(idtubo).PuntiMandata.Count - idInsMandataP1 - 1)
            ' Mirror case, with the end on mandata and the start on ritorno: mandata is cut after
            ' its end vertex, ritorno after its start vertex, and the path continues ritorno.
            Tubi(idtubo).PuntiRitorno.RemoveRange(idInsRitornoP0 + 1, Tubi(idtubo).PuntiRitorno.Count - idInsRitornoP0 - 1)
            Tubi(idtubo).PuntiRitorno.AddRange(tubo.ToArray)
        ElseIf mandataP0 AndAlso Not ritornoP0 AndAlso Not mandataP1 AndAlso Not ritornoP1 Then
            tubo.Reverse()
            Tubi(idtubo).PuntiMandata.RemoveRange(0, idInsMandataP0 + 1)
            For i As Integer = 0 To tubo.Count - 1
                Tubi(idtubo).PuntiMandata.Insert(i, tubo(i))
            Next
        ElseIf Not mandataP0 AndAlso Not ritornoP0 AndAlso mandataP1 AndAlso Not ritornoP1 Then
            Tubi(idtubo).PuntiMandata.RemoveRange(0, idInsMandataP1 + 1)
            For i As Integer = 0 To tubo.Count - 1
                Tubi(idtubo).PuntiMandata.Insert(i, tubo(i))
            Next
        ElseIf Not mandataP0 AndAlso ritornoP0 AndAlso Not mandataP1 AndAlso Not ritornoP1 Then

            tubo.Reverse()
            Tubi(idtubo).PuntiRitorno.RemoveRange(0, idInsRitornoP0 + 1)
            For i As Integer = 0 To tubo.Count - 1
                Tubi(idtubo).PuntiRitorno.Insert(i, tubo(i))
            Next
        ElseIf Not mandataP0 AndAlso Not ritornoP0 AndAlso Not mandataP1 AndAlso ritornoP1 Then
            'esiste il percorso di ritorno

            Tubi(idtubo).PuntiRitorno.RemoveRange(0, idInsRitornoP1 + 1)
            ' Only the end lies on ritorno: ritorno's points before the inserted end vertex give
            ' way to the path.
            For i As Integer = 0 To tubo.Count - 1
                Tubi(idtubo).PuntiRitorno.Insert(i, tubo(i))
            Next
        Else
            ' Neither end touches the circuit, or the flags form no handled pair; nothing is
            ' spliced, though the end vertices inserted at the start of the method remain.
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Decides which circuit receives a drawn path by hit-testing its two ends. When both ends hit
    ''' the same circuit, or only the start hits, the path goes to the start's circuit; when only
    ''' the end hits, it goes to the end's circuit. When the ends hit different circuits, the path
    ''' must have exactly two points and the two circuits are merged; otherwise a message is shown.
    ''' False is returned whenever nothing was spliced or merged.
    ''' </summary>
    Public Function AggiungiPercorsoAPannello(ByVal tubo As List(Of WW.Math.Point2D)) As Boolean
        On Error Resume Next
        Dim idTubo0 As Integer
        Dim idTubo1 As Integer
        ' rango is the coordinate tolerance for matching a path end to a circuit's first mandata
        ' or ritorno point.
        Dim rango As Double = 0.001
        Dim collinear As Boolean = False
        Dim x0, y0, dx0, dy0 As Single
        Dim xi0 As Single = 0
        Dim yi0 As Single = 0
        Dim idseg As Integer = 0
        Dim mandata As Boolean = 0
        x0 = tubo(0).X
        y0 = tubo(0).Y
        hitTest(x0, y0, xi0, yi0, idseg, mandata, idTubo0)
        dx0 = tubo(tubo.Count - 1).X
        dy0 = tubo(tubo.Count - 1).Y
        yi0 = 0
        xi0 = 0
        idseg = 0
        mandata = 0
        hitTest(dx0, dy0, yi0, xi0, idseg, mandata, idTubo1)

        If (idTubo0 <> -1 AndAlso idTubo0 = idTubo1) OrElse (idTubo0 <> -1 AndAlso idTubo1 = -1) Then
            Return AggiungiPercorsoAPannello(tubo, idTubo0)
        ElseIf (idTubo0 = -1 AndAlso idTubo1 <> -1) Then
            Return AggiungiPercorsoAPannello(tubo, idTubo1)
        ElseIf idTubo0 <> -1 AndAlso idTubo1 <> -1 AndAlso idTubo0 <> idTubo1 Then
            If tubo.Count = 2 Then
                ' sono collegamenti tra pannelli e devono essere composti da 2 punti
                Dim t2 As New List(Of WW.Math.Point2D)


                ' Direction of the two-point connector, scaled to length 0.01, used below as the
                ' direction of a probe line.
                Dim normMPrec0p2 As WW.Math.Vector2D = New WW.Math.Vector2D(tubo(1).X - tubo(0).X, tubo(1).Y - tubo(0).Y)
                normMPrec0p2.Normalize()
                normMPrec0p2 *= 0.01
                Dim mPrec0p2 As WW.Math.Point2D
                Dim pi As WW.Math.Point2D
                Dim idOrg, idEnd As Integer
                mPrec0p2 = tubo(0)
                ' Finds which end of the connector sits on an inlet or outlet of its circuit
                ' through PuntoSuINOUT, and takes pi as that circuit's opposite first point:
                ' ritorno(0) if the end matched mandata(0), mandata(0) if it matched ritorno(0).
                ' That circuit becomes idEnd, the one to be absorbed, and the other becomes idOrg.
                If Tubi(idTubo0).PuntoSuINOUT(mPrec0p2.X, mPrec0p2.Y, rango, collinear) Then
                    If Math.Abs(Tubi(idTubo0).PuntiMandata(0).X - mPrec0p2.X) < rango AndAlso Math.Abs(Tubi(idTubo0).PuntiMandata(0).Y - mPrec0p2.Y) < rango Then
                        pi = Tubi(idTubo0).PuntiRitorno(0)
                    ElseIf Math.Abs(Tubi(idTubo0).PuntiRitorno(0).X - mPrec0p2.X) < rango AndAlso Math.Abs(Tubi(idTubo0).PuntiRitorno(0).Y - mPrec0p2.Y) < rango Then
                        pi = Tubi(idTubo0).PuntiMandata(0)
                    End If
                    idOrg = idTubo1
                    idEnd = idTubo0
                Else

                    mPrec0p2 = tubo(tubo.Count - 1)
                    If Tubi(idTubo1).PuntoSuINOUT(mPrec0p2.X, mPrec0p2.Y, rango, collinear) Then
                        If Math.Abs(Tubi(idTubo1).PuntiMandata(0).X - mPrec0p2.X) < rango AndAlso Math.Abs(Tubi(idTubo1).PuntiMandata(0).Y - mPrec0p2.Y) < rango Then
                            pi = Tubi(idTubo1).PuntiRitorno(0)
                        ElseIf Math.Abs(Tubi(idTubo1).PuntiRitorno(0).X - mPrec0p2.X) < rango AndAlso Math.Abs(Tubi(idTubo1).PuntiRitorno(0).Y - mPrec0p2.Y) < rango Then
                            pi = Tubi(idTubo1).PuntiMandata(0)
                        End If
                    End If
                    idEnd = idTubo1
                    idOrg = idTubo0
                End If
                t2.Add(New WW.Math.Point2D(pi.X, pi.Y))
                Dim iP As WW.Math.Point2D
                Dim interFound As Boolean

                ' A probe from pi along the connector's direction is intersected with the other
                ' circuit by GetIntersection; iP is where the second connector has to land.
                iP = Tubi(idOrg).GetIntersection(pi.X, pi.Y, pi.X + normMPrec0p2.X, pi.Y + normMPrec0p2.Y, interFound)
                If interFound Then
                    ' Merge order: the connector is spliced into idEnd, then the second connector
                    ' from pi to iP; idEnd's complete point sequence from GetTubiN(False) is then
                    ' spliced into idOrg as a single path, and idEnd is removed. Removing it
                    ' shifts every later circuit's index down by one.
                    AggiungiPercorsoAPannello(tubo, idEnd)
                    t2.Add(New WW.Math.Point2D(iP.X, iP.Y))
                    AggiungiPercorsoAPannello(t2, idEnd)
                    tubo = Tubi(idEnd).GetTubiN(False)
                    AggiungiPercorsoAPannello(tubo, idOrg)
                    Tubi.RemoveAt(idEnd)
                    Return True
                Else
                    MsgBox("Non riesco a collegare entrata ed uscita", MsgBoxStyle.Information, My.Resources.Attenzione)

                End If
            Else


                MsgBox("Percorso troppo complesso, devi collegare i due tracciati con un tubo composto di soli due punti", MsgBoxStyle.Information, My.Resources.Attenzione)
            End If


        End If


        Return False


    End Function
    Public Function PuntoOnMandataORitorno(ByVal x As Double, ByVal y As Double, ByRef mandata As Boolean, ByRef ritorno As Boolean, ByRef idMandata As Integer, ByRef idRitorno As Integer, ByVal idTubo As Integer) As Boolean
        ' COMMENTO: Restituisce le informazioni riguardanti la mandata e il ritorno relativi al tubo identificato da idTubo
        '           - L'oggetto identificato riceve i dati riguardanti il tubo Mandata
        '           - L'oggetto identificato riceve i dati riguardat il tubo Ritorno
        '           - Restituisce il valore vero o false indicando se l'oggetto è stato identficato
        On Error Resume Next
        ' Mandata is searched before ritorno, and the search stops at the first segment within
        ' 0.01 of the point, so a point on both polylines is reported as mandata only and the two
        ' flags are never both True. The index returned is that segment's first point; the index
        ' outputs keep their incoming values when the point is not found.
        mandata = False
        ritorno = False
        Dim newSeg As WW.Math.Geometry.Segment2D
        Dim m As WW.Math.Point2D
        m = New WW.Math.Point2D(x, y)
        For i As Integer = 0 To Tubi(idTubo).PuntiMandata.Count - 2
            With Tubi(idTubo)
                newSeg = New WW.Math.Geometry.Segment2D(.PuntiMandata(i).X, .PuntiMandata(i).Y, .PuntiMandata(i + 1).X, .PuntiMandata(i + 1).Y)
            End With
            If newSeg.GetDistance(m) < 0.01 Then
                idMandata = i
                mandata = True
                Return True
            End If

        Next
        For i As Integer = 0 To Tubi(idTubo).PuntiRitorno.Count - 2
            With Tubi(idTubo)
                newSeg = New WW.Math.Geometry.Segment2D(.PuntiRitorno(i).X, .PuntiRitorno(i).Y, .PuntiRitorno(i + 1).X, .PuntiRitorno(i + 1).Y)
            End With
            If newSeg.GetDistance(m) < 0.01 Then
                idRitorno = i
                ritorno = True
                Return True
            End If

        Next

        Return False
    End Function
    Public Function AggiungiPuntoSerpentina(ByVal x As Double, ByVal y As Double, ByVal simula As Boolean, ByVal idtubo As Integer) As Boolean
        'Se simula = false aggiunge il punto. In ogni caso ritorna !vero! se il punto e sulla serpentina
        On Error Resume Next

        'controllo se il punto m giace su un tubo di mandata
        Dim newSeg As WW.Math.Geometry.Segment2D
        Dim m As WW.Math.Point2D
        m = New WW.Math.Point2D(x, y)
        Dim dist As Double

        ' Segments are tested in order and the first within 0.01 wins, so a point near a shared
        ' vertex goes into the earlier segment.
        For i As Integer = 0 To Tubi(idtubo).PuntiMandata.Count - 2
            With Tubi(idtubo)
                newSeg = New WW.Math.Geometry.Segment2D(.PuntiMandata(i).X, .PuntiMandata(i).Y, .PuntiMandata(i + 1).X, .PuntiMandata(i + 1).Y)
            End With

            dist = newSeg.GetDistance(m)
            If dist < 0.01 Then
                If Not simula Then
                    Tubi(idtubo).PuntiMandata.Insert(i + 1, m)
                End If
                Return True
            End If

        Next
        'Provo sui ritorni
        Tubi(idtubo).PuntiRitorno.Add(Tubi(idtubo).PuntiMandata(Tubi(idtubo).PuntiMandata.Count - 1))
        ' The last mandata point was just appended to ritorno so that the bend joining ritorno's
        ' last point to mandata's end is tested too. Insertions land at i + 1, never after that
        ' temporary point, so it stays last, and both exits remove it with RemoveAt(Count - 1).
        For i As Integer = 0 To Tubi(idtubo).PuntiRitorno.Count - 2
            With Tubi(idtubo)
                newSeg = New WW.Math.Geometry.Segment2D(.PuntiRitorno(i).X, .PuntiRitorno(i).Y, .PuntiRitorno(i + 1).X, .PuntiRitorno(i + 1).Y)
            End With
            dist = newSeg.GetDistance(m)
            If dist < 0.01 Then
                If Not simula Then
                    Tubi(idtubo).PuntiRitorno.Insert(i + 1, m)
                End If
                Tubi(idtubo).PuntiRitorno.RemoveAt(Tubi(idtubo).PuntiRitorno.Count - 1)
                Return True
            End If

        Next
        Tubi(idtubo).PuntiRitorno.RemoveAt(Tubi(idtubo).PuntiRitorno.Count - 1)

        Return False
    End Function
#Region "Funzioni 21 maggio 2018"

    ''' <summary>
    ''' Decides whether a polygon, once TrattaPoligono has stripped any lead-in tail, is a
    ''' quadrilateral with right angles. pgBoundary is a copy, which TrattaPoligono clears and
    ''' refills when a tail is found. Exactly four vertices are required, and consecutive edges must
    ''' meet at 90 degrees, as an absolute value, within 0.001 radians. A closed outline that
    ''' repeats its first vertex counts five points and is rejected unless a tail was stripped.
    ''' </summary>
    Public Function PoligonoIsRettangolare(ByVal pg As WW.Math.Geometry.Polygon2D) As Boolean
        'Implementazione 21 maggio 2018
        On Error Resume Next
        Dim pgBoundary As New WW.Math.Geometry.Polygon2D
        Dim pgTrattato As New WW.Math.Geometry.Polygon2D
        Dim versoreMax As New List(Of WW.Math.Point2D)
        Dim k As Integer
        For i As Integer = 0 To pg.Count - 1
            pgBoundary.Add(New WW.Math.Point2D(pg(i).X, pg(i).Y))
        Next

        ' 0.2 is passed as passoPerDue, so an outline that had a tail also has its closing corner
        ' shifted by 0.2 before the test.
        TrattaPoligono(pgBoundary, pgTrattato, versoreMax, k, 0.2)
        If pgBoundary.Count = 4 Then
            Dim angolo As Double = Math.PI / 2
            pgBoundary.Add(pgBoundary(0))
            Dim ang1, ang2 As WW.Math.Vector2D
            ' The first vertex is appended to close the shape, giving four edges; angles are
            ' compared from the second edge on, so three corners are checked, and three right
            ' angles in a quadrilateral force the fourth.
            For i As Integer = 0 To pgBoundary.Count - 2
                ang1 = New WW.Math.Vector2D(pgBoundary(i + 1).X - pgBoundary(i).X, pgBoundary(i + 1).Y - pgBoundary(i).Y)
                If i > 0 Then
                    If Math.Abs((Math.Abs(WW.Math.Vector2D.GetAngle(ang1, ang2)) - angolo)) > 0.001 Then Return False
                End If

                ang2 = ang1
            Next
        Else
            ' certamente il perimetro è trapezoidale
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Separates a lead-in tail from a closed loop. The last vertex L is where the loop closes; the
    ''' vertices before the first one equal to L, within 0.001, form the tail and are added to coda.
    ''' With a tail, pg2 receives the loop alone, pg is rewritten with it, and the closing corner is
    ''' then moved sideways by passoPerDue. Without a tail, pg2 is a copy and pg is left as it is.
    ''' </summary>
    Private Sub TrattaPoligono(ByVal pg As WW.Math.Geometry.Polygon2D, ByRef pg2 As WW.Math.Geometry.Polygon2D, ByRef coda As List(Of WW.Math.Point2D), ByRef idSeg As Integer, ByVal passoPerDue As Double)
        'Implementazione 21 maggio 2018 Tratta (ressovo) il pericolo  e lo restituisce sovrascrivengo pg 

        On Error Resume Next
        Dim dx0, dys, dx1, dy1, dx, dy As Double
        Dim rango = 0.001
        dx0 = pg(pg.Count - 1).X
        dys = pg(pg.Count - 1).Y
        dx = dx0
        dy = dys
        ' Example: T, A, B, C, A has L = A; T differs and goes into coda, then A matches and the
        ' scan stops, so coda = [T].
        For i As Integer = 0 To pg.Count - 1
            dx1 = pg(i).X
            dy1 = pg(i).Y
            If Math.Abs(dx - dx1) < rango AndAlso Math.Abs(dy - dy1) < rango Then
                Exit For
            Else
                coda.Add(New WW.Math.Point2D(dx1, dy1))
            End If
        Next

        pg2 = New WW.Math.Geometry.Polygon2D
        If coda.Count > 0 Then
            pg2.Add(New WW.Math.Point2D(dx0, dys))
            ' Walks back from the vertex before L until L is met again and reverses the result:
            ' for T, A, B, C, A this gives B, C, A, the loop with L last.
            For i As Integer = pg.Count - 2 To 0 Step -1
                dx1 = pg(i).X
                dy1 = pg(i).Y
                If Math.Abs(dx0 - dx1) < rango AndAlso Math.Abs(dys - dy1) < rango Then
                    Exit For
                Else
                    pg2.Add(New WW.Math.Point2D(pg(i).X, pg(i).Y))
                End If
            Next
            pg2.Reverse()
            '==============================
            pg.Clear()
            For i As Integer = 0 To pg2.Count - 1
                pg.Add(New WW.Math.Point2D(pg2(i).X, pg2(i).Y))
            Next

            '==============================
            dx0 = pg(pg.Count - 2).X
            dys = pg(pg.Count - 2).Y

            dx1 = pg(pg.Count - 1).X
            dy1 = pg(pg.Count - 1).Y

            Dim dxSop = pg(0).X
            Dim dySop = pg(0).Y
            Dim delta As WW.Math.Vector3D = New WW.Math.Vector3D(dxSop - dx1, dySop - dy1, 0)
            ' Crossing the Z axis with the edge (dx, dy) gives (-dy, dx); scaled by -passoPerDue,
            ' it points to the right of the edge. The closing edge, from the last vertex to the
            ' first, is shifted that way; then the edge into the last vertex is shifted by its own
            ' right-hand normal, which overrides the first shift of the last vertex.
            Dim orto = WW.Math.Vector3D.CrossProduct(New WW.Math.Vector3D(0, 0, 1), delta)
            orto.Normalize()
            orto = orto * -passoPerDue
            'Inserisco una coda 
            pg(pg.Count - 1) = New WW.Math.Point2D(dx1 + orto.X, dy1 + orto.Y)
            pg(0) = New WW.Math.Point2D(dxSop + orto.X, dySop + orto.Y)
            delta = New WW.Math.Vector3D(dx1 - dx0, dy1 - dys, 0)
            orto = WW.Math.Vector3D.CrossProduct(New WW.Math.Vector3D(0, 0, 1), delta)
            orto.Normalize()
            orto = orto * -passoPerDue
            ' Instadise il penultimo punto
            pg(pg.Count - 2) = New WW.Math.Point2D(dx0 + orto.X, dys + orto.Y)
            pg(pg.Count - 1) = New WW.Math.Point2D(dx1 + orto.X, dy1 + orto.Y)
        Else
            For i As Integer = 0 To pg.Count - 1
                pg2.Add(New WW.Math.Point2D(pg(i).X, pg(i).Y))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Like TrattaPoligono, splits the lead-in tail into coda and leaves the loop in pgUtente, but
    ''' moves no vertex. After Semplifica, the loop is rotated to start at the segment through the
    ''' closing point L, versore is set from the loop's second vertex to L, and pgUtente becomes
    ''' that loop; this is skipped only when Semplifica removed vertices and L survived as one of
    ''' them. CreaSpirale uses versore to rebuild the tail junction.
    ''' </summary>
    Private Sub TrattaPoligono2(ByRef pgUtente As WW.Math.Geometry.Polygon2D, ByRef pgTrattato As WW.Math.Geometry.Polygon2D, ByRef coda As List(Of WW.Math.Point2D), ByRef versore As WW.Math.Vector2D, ByVal passoPerDue As Double)
        'Implementazione 21 maggio 2018 Mi restituisce il versore orientato verso l'interno del point 0 e una coda 
        On Error Resume Next
        Dim dx0, dys, dx1, dy1, dx, dy As Double
        Dim rango = 0.001
        dx0 = pgUtente(pgUtente.Count - 1).X
        dys = pgUtente(pgUtente.Count - 1).Y
        Dim inclusoZero As Boolean
        For i As Integer = 0 To pgUtente.Count - 1
            dx1 = pgUtente(i).X
            dy1 = pgUtente(i).Y
            If Math.Abs(dx0 - dx1) < rango AndAlso Math.Abs(dys - dy1) < rango Then
                Exit For
            Else
                coda.Add(New WW.Math.Point2D(dx1, dy1))
            End If
        Next

        pgTrattato = New WW.Math.Geometry.Polygon2D
        If coda.Count > 0 Then
            pgTrattato.Add(New WW.Math.Point2D(dx0, dys))
            For i As Integer = pgUtente.Count - 2 To 0 Step -1
                dx1 = pgUtente(i).X
                dy1 = pgUtente(i).Y
                If Math.Abs(dx0 - dx1) < rango AndAlso Math.Abs(dys - dy1) < rango Then
                    Exit For
                Else
                    pgTrattato.Add(New WW.Math.Point2D(pgUtente(i).X, pgUtente(i).Y))
                End If
            Next
            pgTrattato.Reverse()
            '==============================
            pgUtente.Clear()
            For i As Integer = 0 To pgTrattato.Count - 1
                pgUtente.Add(New WW.Math.Point2D(pgTrattato(i).X, pgTrattato(i).Y))
            Next
            '==============================

        Else
            For i As Integer = 0 To pgUtente.Count - 1
                pgTrattato.Add(New WW.Math.Point2D(pgUtente(i).X, pgUtente(i).Y))
            Next
        End If

        Semplifica(pgTrattato)
        If pgUtente.Count <> pgTrattato.Count Then
            For i As Integer = 0 To pgTrattato.Count - 1
                dx1 = pgTrattato(i).X
                dy1 = pgTrattato(i).Y
                If Math.Abs(dx0 - dx1) < rango AndAlso Math.Abs(dys - dy1) < rango Then
                    inclusoZero = True
                    Exit For
                End If
            Next
        End If

        If Not inclusoZero Then
            '=============
            pgTrattato.Add(New WW.Math.Point2D(pgTrattato(0).X, pgTrattato(0).Y))
            Dim targer As WW.Math.Geometry.Segment2D
            Dim distt As Double
            Dim idSeg As Integer = -1
            For i As Integer = 0 To pgTrattato.Count - 2
                targer = New WW.Math.Geometry.Segment2D(pgTrattato(i), pgTrattato(i + 1))
                ' Finds the first loop segment passing within 0.001 of L, and the loop is then
                ' rotated so that segment's start becomes index 0. If L is vertex k with k > 0,
                ' the segment ending at L is found first, so the second vertex is L itself and
                ' versore comes out as zero, which CreaSpirale tests for.
                distt = targer.GetDistance(New WW.Math.Point2D(dx0, dys))
                If distt < rango Then
                    idSeg = i
                    Exit For
                End If
            Next
            pgTrattato.RemoveAt(pgTrattato.Count - 1)
            If Not idSeg = -1 Then
                Dim pgTrattato2 As New WW.Math.Geometry.Polygon2D
                For ij As Integer = idSeg To pgTrattato.Count - 1
                    pgTrattato2.Add(pgTrattato(ij))
                Next
                For ij As Integer = 0 To idSeg - 1
                    pgTrattato2.Add(pgTrattato(ij))
                Next
                pgTrattato = pgTrattato2
            End If
            idSeg = 0
            dx1 = pgTrattato(idSeg).X
            dy1 = pgTrattato(idSeg).Y
            If idSeg = pgTrattato.Count - 1 Then
                dx = pgTrattato(0).X
                dy = pgTrattato(0).Y
                idSeg = 0
            Else
                dx = pgTrattato(idSeg + 1).X
                dy = pgTrattato(idSeg + 1).Y
                idSeg = idSeg + 1
            End If
            ' versore is not normalized: its length is the distance from the rotated loop's second
            ' vertex to L.
            versore = New WW.Math.Vector2D(dx0 - pgTrattato(idSeg).X, dys - pgTrattato(idSeg).Y)
            pgUtente = pgTrattato
        End If

        Semplifica(pgUtente)
    End Sub
    ''' <summary>
    ''' CreaSerpentina calls this first and then drops the last vertex of outlines with up to five
    ''' points, so by then the last vertex has to be the repeated first one.
    ''' </summary>
    Private Sub ControllaPoligono(ByVal pgUtente As WW.Math.Geometry.Polygon2D)
        'Implementazione 14 giugno 2018
        On Error Resume Next

        Dim dx0, dys As Double
        dx0 = pgUtente(pgUtente.Count - 1).X
        dys = pgUtente(pgUtente.Count - 1).Y
        ' The loop returns when the last vertex coincides with an earlier vertex within 0.0001,
        ' so a closed outline or one with a lead-in tail is left as it is.
        For i As Integer = 0 To pgUtente.Count - 2
            Dim dx1 = pgUtente(i).X
            Dim dy1 = pgUtente(i).Y
            If Math.Abs(dx0 - dx1) < 0.0001 AndAlso Math.Abs(dys - dy1) < 0.0001 Then
                Return
            End If
        Next
        ' a questo punto il poligono e' aperto e va chiuso
        Dim px, py As WW.Math.Point2D
        px = pgUtente(0)
        py = pgUtente(pgUtente.Count - 1)
        If Math.Abs(px.X - py.X) > 0.0001 OrElse Math.Abs(px.Y - py.Y) > 0.0001 Then
            pgUtente.Add(New WW.Math.Point2D(px.X, px.Y))
        End If

    End Sub
    ''' <summary>
    ''' Generates a back-and-forth circuit in the outline pgUtente, with rows passo apart kept
    ''' padding inside the edges, and appends it to Tubi. The outline is closed, stripped of a
    ''' lead-in tail when it has more than five points, and shrunk by padding. In the shrunk
    ''' polygon, rows run parallel to edge 1→2 and advance from vertex 1 back toward vertex 0. Only
    ''' PuntiMandata is filled: the path runs from vertex 0 to vertex 1, goes out and back along
    ''' paired rows, and finishes at pc, passo from vertex 0.
    ''' </summary>
    Public Sub CreaSerpentina(ByVal pgUtente As WW.Math.Geometry.Polygon2D, ByVal passo As Double, ByVal padding As Double)
        'Implementazione 16 giugno 2018 
        On Error Resume Next
        ' Fewer than two points give no outline to fill.
        If pgUtente.Count < 2 Then Exit Sub
        Dim idSeg As Integer = -1
        Dim coda As New List(Of WW.Math.Point2D)
        Dim pgTrattato As New WW.Math.Geometry.Polygon2D
        Dim pgUtenteSerpe As New WW.Math.Geometry.Polygon2D
        Dim passoPerDue As Double
        ' A zero passo becomes 0.2, since a zero step would never move the rows toward the end of
        ' the loop below.
        If passo = 0 Then passo = 0.2
        passoPerDue = 2 * passo

        ControllaPoligono(pgUtente)
        Dim tratta As Boolean
        ' A closed four-sided outline has five points including the repeated first one, so only
        ' outlines with more vertices are checked for a tail.
        If pgUtente.Count > 5 Then
            tratta = True
            TrattaPoligono(pgUtente, pgTrattato, coda, idSeg, passoPerDue)
        Else
            ' Without tail handling, every vertex but the closing copy goes to pgTrattato, and the
            ' copy is removed from pgUtente.
            For i As Integer = 0 To pgUtente.Count - 2
                pgTrattato.Add(New WW.Math.Point2D(pgUtente(i).X, pgUtente(i).Y))
            Next
            pgUtente.RemoveAt(pgUtente.Count - 1)

        End If

        For i As Integer = 0 To pgUtente.Count - 1
            pgUtenteSerpe.Add(New WW.Math.Point2D(pgUtente(i).X, pgUtente(i).Y))
        Next
        Dim pgShrink As WW.Math.Geometry.Polygon2D
        pgShrink = ShrinkaPoligono(padding, pgTrattato)
        Dim bounds As New List(Of WW.Math.Geometry.Segment2D)
        Dim scarto As Double = 0.01
        ' The clipping boundary is made of the shrunk edges from vertex 2 to the second-last
        ' vertex, each lengthened by 0.01 at both ends so that a row reaching exactly a corner
        ' still meets a segment; edges 0→1 and 1→2 are left out, and the first row itself runs
        ' along edge 1→2.
        For i As Integer = 2 To pgShrink.Count - 2
            Dim s As New WW.Math.Geometry.Segment2D(pgShrink(i).X, pgShrink(i).Y, pgShrink(i + 1).X, pgShrink(i + 1).Y)
            Dim deltapassetto As WW.Math.Vector2D = s.GetDelta
            deltapassetto.Normalize()
            deltapassetto = deltapassetto * scarto
            Dim pA = WW.Math.Point2D.Add(s.Start, -deltapassetto)
            Dim pB = WW.Math.Point2D.Add(s.End, deltapassetto)

            bounds.Add(New WW.Math.Geometry.Segment2D(pA, pB))
        Next
        ' pi0 is the unit direction of edge 0→1 and p1p2mod that of edge 1→2; their negatives step
        ' rows back toward vertex 0 and reverse along a row.
        Dim pi0 As WW.Math.Vector2D = New WW.Math.Vector2D(pgShrink(1).X - pgShrink(0).X, pgShrink(1).Y - pgShrink(0).Y)
        pi0.Normalize()
        Dim p1p2mod As WW.Math.Vector2D = New WW.Math.Vector2D(pgShrink(2).X - pgShrink(1).X, pgShrink(2).Y - pgShrink(1).Y)
        p1p2mod.Normalize()
        Dim pi0m = New WW.Math.Vector2D(-pi0.X, -pi0.Y)
        Dim p1p2modm = New WW.Math.Vector2D(-p1p2mod.X, -p1p2mod.Y)
        Dim serpe As New clPannelloSerpentina
        Dim pline0 As New WW.Math.Geometry.Line2D(pgShrink(0).X, pgShrink(0).Y, pi0.X, pi0.Y)
        Dim pline1 As New WW.Math.Geometry.Line2D(pgShrink(1).X, pgShrink(1).Y, p1p2mod.X, p1p2mod.Y)
        Dim lunghezza As Double
        lunghezza = Math.Sqrt(Math.Pow(pgShrink(1).X - pgShrink(0).X, 2) + Math.Pow(pgShrink(1).Y - pgShrink(0).Y, 2))
        Dim x10, y10 As Double
        x10 = pgShrink(0).X
        y10 = pgShrink(0).Y
        '---------------------
        Dim dx As Double = passo * pi0m.X
        Dim dy As Double = passo * pi0m.Y
        ' pline1 runs parallel to edge 0→1, passo along p1p2mod from vertex 0; every return row
        ' ends where it meets this line, and pc is its point level with vertex 0.
        pline1 = New WW.Math.Geometry.Line2D(x10 + p1p2mod.X * passo, y10 + p1p2mod.Y * passo, pi0.X, pi0.Y)
        Dim pc As New WW.Math.Point2D(x10 + p1p2mod.X * passo, y10 + p1p2mod.Y * passo)
        serpe.PuntiMandata.Add(New WW.Math.Point2D(x10, y10))
        serpe.PuntiMandata.Add(New WW.Math.Point2D(x10 + pi0.X * lunghezza, y10 + pi0.Y * lunghezza))
        '-----------------------------------------------
        Dim s1, s2 As WW.Math.Geometry.Segment2D
        Dim pr, ilp1, ilp2 As WW.Math.Point2D
        ' The first pair of rows starts at vertex 1: s1 along edge 1→2, and s2 the same ray moved
        ' passo back toward vertex 0. Clippa cuts both at the far boundary, and pr ends the return
        ' row on pline1.
        CostruisciS1S2(pgShrink(1).X, pgShrink(1).Y, p1p2mod, dx, dy, s1, s2)
        Clippa(bounds, s1, s2, ilp1, ilp2)
        serpe.PuntiMandata.Add(ilp1)
        serpe.PuntiMandata.Add(ilp2)
        pline0 = New WW.Math.Geometry.Line2D(ilp2.X, ilp2.Y, p1p2mod.X, p1p2mod.Y)
        ' pline0 follows the return row through ilp2; its intersection with pline1 gives the row's
        ' end point pr.
        pline0.Intersects(pline1, pr, False)
        serpe.PuntiMandata.Add(pr)
        ' Enlarging by 0.0001 lets points lying exactly on the boundary pass IsInside below and in
        ' TrimmaTubo.
        pgShrink.Outset(0.0001)

        ' Each pass steps passo along pline1 from pr, sends a new pair of rows to the boundary and
        ' brings the second back to pline1, so the rows end up passo apart. It stops when no
        ' single boundary segment meets both rays, or when a row end falls outside the polygon.
        Do
            serpe.PuntiMandata.Add(New WW.Math.Point2D(pr.X + pi0m.X * passo, pr.Y + pi0m.Y * passo))
            CostruisciS1S2(serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).X, serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).Y, p1p2mod, dx, dy, s1, s2)
            If Not Clippa(bounds, s1, s2, ilp1, ilp2) Then
                Exit Do
            Else
                serpe.PuntiMandata.Add(ilp1)
                serpe.PuntiMandata.Add(ilp2)
                pline0 = New WW.Math.Geometry.Line2D(ilp2.X, ilp2.Y, p1p2mod.X, p1p2mod.Y)
                pline0.Intersects(pline1, pr, False)
                serpe.PuntiMandata.Add(pr)
                If Not pgShrink.IsInside(pr) Then Exit Do
            End If

        Loop
        TrimmaTubo(serpe, pgShrink)
        ' On the usual exit, the last point is the stepped point on pline1, so replacing it with
        ' pc makes the final leg run back along pline1 to the start side.
        serpe.PuntiMandata(serpe.PuntiMandata.Count - 1) = pc

        Tubi.Add(serpe)
        ' With a stripped tail, a point 2 * passo beyond vertex 0 on the line of edge 0→1 is put
        ' in front of the path, and the tail points from coda are then put in front in their
        ' original order, so the circuit begins at the drawn tail's first point.
        If tratta Then
            '==========================================================================================
            pi0 = New WW.Math.Vector2D(serpe.PuntiMandata(0).X - serpe.PuntiMandata(1).X, serpe.PuntiMandata(0).Y - serpe.PuntiMandata(1).Y)
            pi0.Normalize()
            pi0 = pi0 * passoPerDue
            Dim xnew0, ynew0, x00, y00 As Double

            xnew0 = serpe.PuntiMandata(0).X + pi0.X
            ynew0 = serpe.PuntiMandata(0).Y + pi0.Y
            serpe.PuntiMandata.Insert(0, New WW.Math.Point2D(xnew0, ynew0))
            pi0 = New WW.Math.Vector2D(x00 - pgShrink(idSeg).X, y00 - pgShrink(idSeg).Y)
            Dim dd As Double = pi0.GetLength - padding
            pi0.Normalize()
            pi0 = pi0 * -dd

            xnew0 = serpe.PuntiMandata(0).X + pi0.X
            ynew0 = serpe.PuntiMandata(0).Y + pi0.Y
            serpe.PuntiMandata.Insert(0, New WW.Math.Point2D(xnew0, ynew0))

            For i As Integer = coda.Count - 1 To 0 Step -1
                serpe.PuntiMandata.Insert(0, New WW.Math.Point2D(coda(i).X, coda(i).Y))
            Next

            Dim dx2 As New List(Of Double)
            Dim dy2 As New List(Of Double)
            For i As Integer = coda.Count - 1 To 0 Step -1
                dx2.Add(serpe.PuntiMandata(i).X - xnew0)
                dy2.Add(serpe.PuntiMandata(i).Y - ynew0)
                xnew0 = serpe.PuntiMandata(i).X
                ynew0 = serpe.PuntiMandata(i).Y
            Next
        End If


    End Sub
    ''' <summary>
    ''' Brings successive pipe runs crossed by the selection segment (x1, y1)-(x2, y2) closer
    ''' together. For each circuit, every mandata and ritorno segment the selection crosses,
    ''' including the one from the last point back to the first, is stored under the distance of the
    ''' crossing from (x1, y1). The nearest run stays put, and the k-th one after it moves k *
    ''' spostaDi back toward (x1, y1): runs crossed at right angles at 0, 10, 20 and 30 with
    ''' spostaDi 2 end at 0, 8, 16 and 24. Returns True if any run moved.
    ''' </summary>
    Public Function InfittisciLato(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal spostaDi As Double) As Boolean
        'Implementazione 16  giugno 2018 
        ' il punto entra in InfittisciLato rappresenta il centro della selezione
        On Error Resume Next
        Dim lineaF As New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)
        Dim deltaLineaF As WW.Math.Vector3D = New WW.Math.Vector3D(x2 - x1, y2 - y1, 0)
        deltaLineaF.Normalize()
        Dim ma0, ma1 As WW.Math.Point2D
        Dim mandata As New List(Of WW.Math.Point2D)
        Dim ilparm(10), ilpbm(10) As Double
        ' SortedList keeps the crossings ordered by distance; a second crossing at exactly the
        ' same distance makes Add throw and, with errors resumed, is left out.
        Dim intersections As New SortedList(Of Double, List(Of WW.Math.Point2D))
        Dim iTemp As WW.Math.Geometry.Segment2D
        Dim normTubo As WW.Math.Vector3D
        Dim distanza As Double
        Dim spiazzando = False
        For j = 0 To Tubi.Count - 1
            intersections.Clear()
            Dim jteta1, jteta2 As Integer
            For i As Integer = 0 To Tubi(j).PuntiMandata.Count - 1
                If i = Tubi(j).PuntiMandata.Count - 1 Then
                    ma0 = Tubi(j).PuntiMandata(i)
                    ma1 = Tubi(j).PuntiMandata(0)
                Else
                    ma0 = Tubi(j).PuntiMandata(i)
                    ma1 = Tubi(j).PuntiMandata(i + 1)
                End If
                iTemp = New WW.Math.Geometry.Segment2D(ma0, ma1)

                If WW.Math.Geometry.Segment2D.Intersects(lineaF, iTemp) Then
                    WW.Math.Geometry.Segment2D.GetIntersectionParameters(lineaF, iTemp, ilparm, ilpbm)
                    Dim p As WW.Math.Point2D = lineaF.Start + (ilparm(0) * lineaF.GetDelta())
                    distanza = Math.Sqrt(Math.Pow(p.X - x1, 2) + Math.Pow(p.Y - y1, 2))
                    mandata = New List(Of WW.Math.Point2D)
                    mandata.Add(ma0)
                    mandata.Add(ma1)
                    intersections.Add(distanza, mandata)
                End If
            Next
            For i As Integer = 0 To Tubi(j).PuntiRitorno.Count - 1
                If i = Tubi(j).PuntiRitorno.Count - 1 Then
                    ma0 = Tubi(j).PuntiRitorno(i)
                    ma1 = Tubi(j).PuntiRitorno(0)
                Else
                    ma0 = Tubi(j).PuntiRitorno(i)
                    ma1 = Tubi(j).PuntiRitorno(i + 1)
                End If
                iTemp = New WW.Math.Geometry.Segment2D(ma0, ma1)

                If WW.Math.Geometry.Segment2D.Intersects(lineaF, iTemp) Then
                    WW.Math.Geometry.Segment2D.GetIntersectionParameters(lineaF, iTemp, ilparm, ilpbm)
                    Dim p As WW.Math.Point2D = lineaF.Start + (ilparm(0) * lineaF.GetDelta())
                    distanza = Math.Sqrt(Math.Pow(p.X - x1, 2) + Math.Pow(p.Y - y1, 2))
                    mandata = New List(Of WW.Math.Point2D)
                    mandata.Add(ma0)
                    mandata.Add(ma1)
                    intersections.Add(distanza, mandata)
                End If
            Next
            Dim attraversamento = True
            Dim moltiplicatore As Double = 1
            For Each p As KeyValuePair(Of Double, List(Of WW.Math.Point2D)) In intersections
                ma0 = p.Value(0)
                ma1 = p.Value(1)

                If Not attraversamento Then
                    normTubo = New WW.Math.Vector3D(ma0.X - ma1.X, ma0.Y - ma1.Y, 0)
                    ' The run's normal is its direction crossed with Z, turned if needed to point
                    ' along the selection; subtracting it moves the run toward (x1, y1).
                    normTubo = WW.Math.Vector3D.CrossProduct(normTubo, WW.Math.Vector3D.ZAxis)
                    normTubo.Normalize()
                    If WW.Math.Vector3D.DotProduct(deltaLineaF, normTubo) < 0 Then
                        normTubo = normTubo * -1
                    End If
                    ' Both end points of the run are moved after being located with IndexOf, so
                    ' for a repeated coordinate the first occurrence is the one changed;
                    ' neighbouring runs stretch to follow.
                    If Tubi(j).PuntiMandata.Contains(ma0) Then
                        jteta1 = Tubi(j).PuntiMandata.IndexOf(ma0)
                        jteta2 = Tubi(j).PuntiMandata.IndexOf(ma1)
                        Tubi(j).PuntiMandata(jteta1) = New WW.Math.Point2D(ma0.X - (normTubo.X * spostaDi * moltiplicatore), ma0.Y - (normTubo.Y * spostaDi * moltiplicatore))
                        Tubi(j).PuntiMandata(jteta2) = New WW.Math.Point2D(ma1.X - (normTubo.X * spostaDi * moltiplicatore), ma1.Y - (normTubo.Y * spostaDi * moltiplicatore))

                    Else
                        jteta1 = Tubi(j).PuntiRitorno.IndexOf(ma0)
                        jteta2 = Tubi(j).PuntiRitorno.IndexOf(ma1)
                        Tubi(j).PuntiRitorno(jteta1) = New WW.Math.Point2D(ma0.X - (normTubo.X * spostaDi * moltiplicatore), ma0.Y - (normTubo.Y * spostaDi * moltiplicatore))
                        Tubi(j).PuntiRitorno(jteta2) = New WW.Math.Point2D(ma1.X - (normTubo.X * spostaDi * moltiplicatore), ma1.Y - (normTubo.Y * spostaDi * moltiplicatore))

                    End If
                    moltiplicatore += 1

                    spiazzando = True
                End If
                ' The first crossing in distance order only clears the flag, so it is never moved
                ' and moltiplicatore starts counting from the next one.
                attraversamento = False
            Next

        Next
        Return spiazzando
    End Function
    ''' <summary>
    ''' Builds two parallel rays with direction v scaled by 100: s1 from (x1, y1) and s2 from (x1 +
    ''' dx, y1 + dy). With v = (1, 0), a start of (0, 0) and an offset of (0, -2), s1 is
    ''' (0,0)-(100,0) and s2 is (0,-2)-(100,-2). For a unit v the rays are 100 units long, so a
    ''' boundary farther away is not reached.
    ''' </summary>
    Private Sub CostruisciS1S2(ByVal x1 As Double, ByVal y1 As Double, ByVal v As WW.Math.Vector2D, ByVal dx As Double, ByVal dy As Double, ByRef s1 As WW.Math.Geometry.Segment2D, ByRef s2 As WW.Math.Geometry.Segment2D)
        On Error Resume Next
        v *= 100
        s1 = New WW.Math.Geometry.Segment2D(x1, y1, x1 + v.X, y1 + v.Y)
        x1 += dx
        y1 += dy
        s2 = New WW.Math.Geometry.Segment2D(x1, y1, x1 + v.X, y1 + v.Y)
    End Sub
    Private Function Clippa(ByVal ElencoSegmenti As List(Of WW.Math.Geometry.Segment2D), ByVal segmento1 As WW.Math.Geometry.Segment2D, ByVal segmento2 As WW.Math.Geometry.Segment2D, ByRef ilp1 As WW.Math.Point2D, ByRef ilp2 As WW.Math.Point2D) As Boolean
        On Error Resume Next
        ' Il segmento 1 rappresenta il segmento immagine e il segmento 2 rappresenta il segmento principale, ilp1 e ilp2 sono intersezione piu vicine per il segmento 1 e 2
        Dim ilparm() As Double
        Dim ilpbm() As Double
        Dim distI1, distI2 As Double
        Dim ipm As WW.Math.Point2D
        ' Boundary segments are tried in list order. Each hit cuts that ray's end back to the
        ' crossing, so a later boundary segment counts only if it lies nearer along that ray. The
        ' result is the first boundary segment that both rays cross in the same pass; False means
        ' no single segment does, which ends the rows in CreaSerpentina.
        For i As Integer = 0 To ElencoSegmenti.Count - 1
            distI1 = 0
            distI2 = 0
            If WW.Math.Geometry.Segment2D.Intersects(ElencoSegmenti(i), segmento1) Then
                WW.Math.Geometry.Segment2D.GetIntersectionParameters(ElencoSegmenti(i), segmento1, ilparm, ilpbm)
                ' The crossing point is computed on the boundary segment from its own parameter
                ' ilparm(0).
                ipm = ElencoSegmenti(i).Start + (ilparm(0) * ElencoSegmenti(i).GetDelta())
                segmento1.End = ipm
                distI1 = segmento1.GetLength()
            End If
            If WW.Math.Geometry.Segment2D.Intersects(ElencoSegmenti(i), segmento2) Then
                WW.Math.Geometry.Segment2D.GetIntersectionParameters(ElencoSegmenti(i), segmento2, ilparm, ilpbm)
                ipm = ElencoSegmenti(i).Start + (ilparm(0) * ElencoSegmenti(i).GetDelta())
                segmento2.End = ipm
                distI2 = segmento2.GetLength()
            End If
            If distI1 > 0 AndAlso distI2 > 0 Then
                ilp1 = segmento1.End
                ilp2 = segmento2.End
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns the point allungadi beyond (x1, y1) on the line from (x2, y2) through (x1, y1): (0,
    ''' 0) and (1, 0) with allungadi 1 give (-1, 0).
    ''' </summary>
    Public Function AllungaSegmento(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal allungadi As Double) As WW.Math.Point2D
        On Error Resume Next
        Dim v As New WW.Math.Vector2D(x1 - x2, y1 - y2)
        v.Normalize()
        v *= allungadi
        Return New WW.Math.Point2D(x1 + v.X, y1 + v.Y)
    End Function
    ''' <summary>
    ''' Generates a spiral circuit in pgUtente and appends it to Tubi. TrattaPoligono2 separates any
    ''' lead-in tail and a junction vector pv, and GetListaSpirale then gives rings 2 * passo apart,
    ''' starting padding in from the edge for mandata and padding + passo for ritorno, so the two
    ''' spirals interleave passo apart. Both are trimmed to the outline shrunk by just under
    ''' padding, and the tail is rebuilt when present.
    ''' </summary>
    Public Sub CreaSpirale(ByVal pgUtente As WW.Math.Geometry.Polygon2D, ByVal passo As Double, ByVal padding As Double)
        'Implementazione 18 giugno 2018 
        On Error Resume Next
        'Crea la spirale e Outsetta il poligono di origine di una dimensione pari a passo.
        'Outsetta il poligono di un ammontare di quantità 2*passõ, prima di chiamare GetListaSpirale
        If passo = 0 Then passo = 0.2
        ' A zero padding becomes a tiny positive one so that ShrinkaPoligono takes the Clipper
        ' offset path instead of returning a plain copy.
        If padding = 0 Then padding = 0.00001
        Dim dx1, dy1 As Double
        Dim pgUtente2 As New WW.Math.Geometry.Polygon2D
        Dim pgUser As New WW.Math.Geometry.Polygon2D
        Dim rango = 0.001
        Dim tuboToDel As Integer = -1
        Dim listapgpiroine As List(Of WW.Math.Geometry.Polygon2D)
        Dim passoOrto As Double
        passoOrto = passo * 2
        Dim pv As New WW.Math.Vector2D
        '-----------------------------
        Dim coda As New List(Of WW.Math.Point2D)
        TrattaPoligono2(pgUtente, pgUtente2, coda, pv, passoOrto)
        '======
        Dim serpentina As clPannelloSerpentina
        Dim a0, b0 As Double

        ' pgUser keeps a copy of the loop as TrattaPoligono2 left it, for the final trimming.
        For i As Integer = 0 To pgUtente.Count - 1
            pgUser.Add(New WW.Math.Point2D(pgUtente(i).X, pgUtente(i).Y))
        Next

        listapgpiroine = GetListaSpirale(pgUtente, passoOrto, padding)
        serpentina = New clPannelloSerpentina

        For j As Integer = 0 To listapgpiroine.Count - 1
            ' Each ring is closed by repeating its first point, and that closing point is pulled
            ' back 2 * passo along the step arriving at it, so the ring stops short of its start
            ' and leads into the next ring. Example: a closing step from (0, 10) to (0, 0) with
            ' passo 1 ends the ring at (0, 2).
            listapgpiroine(j).Add(listapgpiroine(j)(0))

            For i As Integer = 0 To listapgpiroine(j).Count - 1
                dx1 = listapgpiroine(j)(i).X
                dy1 = listapgpiroine(j)(i).Y
                If i = listapgpiroine(j).Count - 1 Then
                    Dim vect = New WW.Math.Vector2D(dx1 - a0, dy1 - b0)
                    vect.Normalize()
                    ' If the normalized step has a NaN length, the closing point is kept where it
                    ' is.
                    If Not Double.IsNaN(vect.GetLength) Then
                        dx1 -= (passoOrto * vect.X)
                        dy1 -= (passoOrto * vect.Y)
                    End If
                End If
                serpentina.PuntiMandata.Add(New WW.Math.Point2D(dx1, dy1))
                a0 = dx1
                b0 = dy1
            Next
        Next
        ' The ritorno rings start passo deeper than the mandata rings, halfway between them.
        listapgpiroine = GetListaSpirale(pgUtente, passoOrto, padding + passo)
        For j As Integer = 0 To listapgpiroine.Count - 1
            listapgpiroine(j).Add(listapgpiroine(j)(0))

            For i As Integer = 0 To listapgpiroine(j).Count - 1
                dx1 = listapgpiroine(j)(i).X
                dy1 = listapgpiroine(j)(i).Y
                If i = listapgpiroine(j).Count - 1 Then
                    Dim vect = New WW.Math.Vector2D(dx1 - a0, dy1 - b0)
                    vect.Normalize()
                    dx1 -= (passoOrto * vect.X)
                    dy1 -= (passoOrto * vect.Y)
                End If
                serpentina.PuntiRitorno.Add(New WW.Math.Point2D(dx1, dy1))
                a0 = dx1
                b0 = dy1
            Next
        Next
        ' Ritorno loses its last two points, and its first point is pushed 1.0 away from the
        ' second with AllungaSegmento, extending the outer end before the trimming below.
        serpentina.PuntiRitorno.RemoveAt(serpentina.PuntiRitorno.Count - 1)
        serpentina.PuntiRitorno.RemoveAt(serpentina.PuntiRitorno.Count - 1)
        serpentina.PuntiRitorno(0) = AllungaSegmento(serpentina.PuntiRitorno(0).X, serpentina.PuntiRitorno(0).Y, serpentina.PuntiRitorno(1).X, serpentina.PuntiRitorno(1).Y, 1.0)
        ' The trimming boundary is the loop shrunk by padding - 0.0001, a hair outside the outer
        ' mandata ring, so that ring is kept while anything beyond it is cut.
        pgUser = ShrinkaPoligono(padding - 0.0001, pgUser)
        TrimmaTubo(serpentina, pgUser)
        ' With a tail or a junction vector, each polyline's first point is replaced by one
        ' displaced along pv by pv's length minus padding, and the tail points from coda are put
        ' in front of mandata in their original order.
        If coda.Count > 0 OrElse pv.GetLength > 0 Then
            'Correggo la coda
            serpentina.PuntiMandata.RemoveAt(0)
            serpentina.PuntiRitorno.RemoveAt(0)
            Dim pi0 As WW.Math.Vector2D = New WW.Math.Vector2D(pv.X, pv.Y)
            Dim dd As Double = pi0.GetLength - padding
            pi0.Normalize()
            pi0 = pi0 * dd
            Dim xnew0, ynew0 As Double
            xnew0 = serpentina.PuntiMandata(0).X + pi0.X
            ynew0 = serpentina.PuntiMandata(0).Y + pi0.Y
            serpentina.PuntiMandata.Insert(0, New WW.Math.Point2D(xnew0, ynew0))

            For i As Integer = coda.Count - 1 To 0 Step -1
                serpentina.PuntiMandata.Insert(0, New WW.Math.Point2D(coda(i).X, coda(i).Y))
            Next

            ' dx2 and dy2 record the steps along mandata's rebuilt tail, walking outward from the
            ' junction point.
            Dim dx2 As New List(Of Double)
            Dim dy2 As New List(Of Double)
            For i As Integer = coda.Count - 1 To 0 Step -1
                dx2.Add(serpentina.PuntiMandata(i).X - xnew0)
                dy2.Add(serpentina.PuntiMandata(i).Y - ynew0)
                xnew0 = serpentina.PuntiMandata(i).X
                ynew0 = serpentina.PuntiMandata(i).Y
            Next

            pi0 = New WW.Math.Vector2D(pv.X, pv.Y)
            dd = pi0.GetLength - padding

            pi0.Normalize()
            pi0 = pi0 * dd
            xnew0 = serpentina.PuntiRitorno(0).X + pi0.X
            ynew0 = serpentina.PuntiRitorno(0).Y + pi0.Y
            serpentina.PuntiRitorno.Insert(0, New WW.Math.Point2D(xnew0, ynew0))

            xnew0 = serpentina.PuntiRitorno(0).X
            ynew0 = serpentina.PuntiRitorno(0).Y

            ' Ritorno gets a parallel tail by replaying those steps from its own junction point,
            ' with the outermost step lengthened by passo, inserting each new point at the front.
            For i As Integer = 0 To dx2.Count - 1
                If i = dx2.Count - 1 Then
                    pi0 = New WW.Math.Vector2D(dx2(i), dy2(i))
                    pi0.Normalize()
                    pi0 = pi0 * passo
                    dx2(i) += pi0.X
                    dy2(i) += pi0.Y
                End If
                serpentina.PuntiRitorno.Insert(0, New WW.Math.Point2D(xnew0 + dx2(i), ynew0 + dy2(i)))
                xnew0 = serpentina.PuntiRitorno(0).X
                ynew0 = serpentina.PuntiRitorno(0).Y
            Next
        End If
        ' SistemaPannello cuts the inner ends where the two polylines stop running side by side,
        ' and Migliora then adds the end points that join them.
        SistemaPannello(serpentina)
        Migliora(serpentina)
        Tubi.Add(serpentina)
    End Sub
    ''' <summary>
    ''' Appends one point to each polyline so that both end at a shared spot. c is the midpoint of
    ''' the two last points, and each polyline moves from its last point along the perpendicular of
    ''' its last segment by the projection of the offset toward c. Example: mandata ending
    ''' (0,-5)→(0,0) and ritorno ending (2,-5)→(2,0) give c = (1,0); both perpendiculars are
    ''' (1,0,0), the projections are 1 and -1, and both new points are (1,0).
    ''' </summary>
    Public Sub Migliora(ByVal serpe As clPannelloSerpentina)

        On Error Resume Next

        Dim v1 As WW.Math.Vector3D = New WW.Math.Vector3D(serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).X, serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).Y, 0)
        v1.X -= serpe.PuntiMandata(serpe.PuntiMandata.Count - 2).X
        v1.Y -= serpe.PuntiMandata(serpe.PuntiMandata.Count - 2).Y
        Dim normV1 As WW.Math.Vector3D = New WW.Math.Vector3D(v1.X, v1.Y, 0)
        normV1.Normalize()
        Dim v2 As WW.Math.Vector3D = New WW.Math.Vector3D(serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 1).X, serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 1).Y, 0)
        v2.X -= serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 2).X
        v2.Y -= serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 2).Y
        Dim normV2 As WW.Math.Vector3D = New WW.Math.Vector3D(v2.X, v2.Y, 0)
        normV2.Normalize()
        Dim cx, cy As Double
        cx = serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).X + serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 1).X
        cx = cx / 2
        cy = serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).Y + serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 1).Y
        cy = cy / 2

        Dim dc1 = New WW.Math.Vector3D(cx - serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).X, cy - serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).Y, 0)
        Dim dc2 = New WW.Math.Vector3D(cx - serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 1).X, cy - serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 1).Y, 0)
        ' Crossing a unit direction (x, y, 0) with Z gives (y, -x, 0), its right-hand
        ' perpendicular.
        Dim b1 = WW.Math.Vector3D.CrossProduct(normV1, WW.Math.Vector3D.ZAxis)
        Dim b2 = WW.Math.Vector3D.CrossProduct(normV2, WW.Math.Vector3D.ZAxis)
        Dim f1 As Double = WW.Math.Vector3D.DotProduct(dc1, b1)
        Dim f2 As Double = WW.Math.Vector3D.DotProduct(dc2, b2)

        Dim x0, y0 As Double
        x0 = serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).X
        y0 = serpe.PuntiMandata(serpe.PuntiMandata.Count - 1).Y
        x0 += b1.X * f1
        y0 += b1.Y * f1
        serpe.PuntiMandata.Add(New WW.Math.Point2D(x0, y0))
        x0 = serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 1).X
        y0 = serpe.PuntiRitorno(serpe.PuntiRitorno.Count - 1).Y
        x0 += b2.X * f2
        y0 += b2.Y * f2
        serpe.PuntiRitorno.Add(New WW.Math.Point2D(x0, y0))
    End Sub
    ''' <summary>
    ''' Cuts both polylines of serpe to pgBoundary, segment by segment. When both ends of a segment
    ''' lie outside, its first point is marked for removal; when a segment enters, its outside start
    ''' moves to the boundary crossing given by Trimma; when it leaves, its outside end moves there.
    ''' Marked points are removed by value after the walk, which removes the first equal point, and
    ''' Semplifica then drops duplicate and collinear points.
    ''' </summary>
    Private Sub TrimmaTubo(ByVal serpe As clPannelloSerpentina, ByVal pgBoundary As WW.Math.Geometry.Polygon2D)
        'Implementazione 7 Giugno 2018
        On Error Resume Next

        Dim listap As New List(Of WW.Math.Point2D)
        Dim elSegm As WW.Math.Geometry.Segment2D
        For i As Integer = 0 To serpe.PuntiMandata.Count - 2
            If Not pgBoundary.IsInside(serpe.PuntiMandata(i)) AndAlso Not pgBoundary.IsInside(serpe.PuntiMandata(i + 1)) Then
                listap.Add(serpe.PuntiMandata(i))
            ElseIf Not pgBoundary.IsInside(serpe.PuntiMandata(i)) AndAlso pgBoundary.IsInside(serpe.PuntiMandata(i + 1)) Then
                elSegm = New WW.Math.Geometry.Segment2D(serpe.PuntiMandata(i).X, serpe.PuntiMandata(i).Y, serpe.PuntiMandata(i + 1).X, serpe.PuntiMandata(i + 1).Y)
                ' Moving an end point onto the boundary also changes the start of the next
                ' segment, so the next comparison sees the updated point.
                serpe.PuntiMandata(i) = Trimma(pgBoundary, elSegm, serpe.PuntiMandata(i))
            ElseIf pgBoundary.IsInside(serpe.PuntiMandata(i)) AndAlso Not pgBoundary.IsInside(serpe.PuntiMandata(i + 1)) Then
                elSegm = New WW.Math.Geometry.Segment2D(serpe.PuntiMandata(i).X, serpe.PuntiMandata(i).Y, serpe.PuntiMandata(i + 1).X, serpe.PuntiMandata(i + 1).Y)
                serpe.PuntiMandata(i + 1) = Trimma(pgBoundary, elSegm, serpe.PuntiMandata(i + 1))
            End If
        Next
        For i1 As Integer = 0 To listap.Count - 1
            serpe.PuntiMandata.Remove(listap(i1))
        Next
        Semplifica(serpe.PuntiMandata)
        listap.Clear()
        For i As Integer = 0 To serpe.PuntiRitorno.Count - 2
            If Not pgBoundary.IsInside(serpe.PuntiRitorno(i)) AndAlso Not pgBoundary.IsInside(serpe.PuntiRitorno(i + 1)) Then
                listap.Add(serpe.PuntiRitorno(i))
            ElseIf Not pgBoundary.IsInside(serpe.PuntiRitorno(i)) AndAlso pgBoundary.IsInside(serpe.PuntiRitorno(i + 1)) Then
                elSegm = New WW.Math.Geometry.Segment2D(serpe.PuntiRitorno(i).X, serpe.PuntiRitorno(i).Y, serpe.PuntiRitorno(i + 1).X, serpe.PuntiRitorno(i + 1).Y)
                serpe.PuntiRitorno(i) = Trimma(pgBoundary, elSegm, serpe.PuntiRitorno(i))
            ElseIf pgBoundary.IsInside(serpe.PuntiRitorno(i)) AndAlso Not pgBoundary.IsInside(serpe.PuntiRitorno(i + 1)) Then
                elSegm = New WW.Math.Geometry.Segment2D(serpe.PuntiRitorno(i).X, serpe.PuntiRitorno(i).Y, serpe.PuntiRitorno(i + 1).X, serpe.PuntiRitorno(i + 1).Y)
                serpe.PuntiRitorno(i + 1) = Trimma(pgBoundary, elSegm, serpe.PuntiRitorno(i + 1))

            End If
        Next
        For i1 As Integer = 0 To listap.Count - 1
            serpe.PuntiRitorno.Remove(listap(i1))
        Next
        Semplifica(serpe.PuntiRitorno)

    End Sub
    ''' <summary>
    ''' Removes duplicate and nearly collinear points with Clipper's CleanPolygon while keeping the
    ''' list's original order and starting point. Points are rounded to four decimals and scaled by
    ''' m to integers, so 1.23456 becomes 1234600 and comes back as 1.2346; every output coordinate
    ''' is rounded this way. CleanPolygon may return its survivors in another order, so each is
    ''' located in the scaled input with IndexOf, and the indices are taken in ascending order.
    ''' </summary>
    Public Shared Sub Semplifica(ByRef listaPunti As List(Of WW.Math.Point2D))

        On Error Resume Next

        Dim lp As New List(Of ClipperLib.IntPoint)
        For i As Integer = 0 To listaPunti.Count - 1
            lp.Add(New ClipperLib.IntPoint(Math.Round(listaPunti(i).X, 4) * m, Math.Round(listaPunti(i).Y, 4) * m))
        Next
        Dim cp As List(Of ClipperLib.IntPoint) = ClipperLib.Clipper.CleanPolygon(lp, 1.415)
        Dim id, idp As Integer
        listaPunti.Clear()
        Dim lid As New List(Of Integer)
        ' Each pass picks the smallest input index among survivors not yet taken, and the loop
        ' ends when none is left; survivors with equal coordinates all map to the first such
        ' index, so repeats collapse into one point.
        Do
            id = Integer.MaxValue
            For i As Integer = 0 To cp.Count - 1
                idp = lp.IndexOf(cp(i))
                If lid.Contains(idp) Then
                Else
                    id = Math.Min(id, idp)
                End If
            Next

            If id = Integer.MaxValue Then
                Exit Do
            Else
                lid.Add(id)
            End If
        Loop

        For i As Integer = 0 To lid.Count - 1
            listaPunti.Add(New WW.Math.Point2D(lp(lid(i)).X / m, lp(lid(i)).Y / m))
        Next
    End Sub
    ''' <summary>
    ''' Same procedure for PointF lists such as Punti.
    ''' </summary>
    Public Shared Sub Semplifica(ByRef listaPunti As List(Of PointF))

        On Error Resume Next

        Dim lp As New List(Of ClipperLib.IntPoint)
        For i As Integer = 0 To listaPunti.Count - 1
            lp.Add(New ClipperLib.IntPoint(Math.Round(listaPunti(i).X, 4) * m, Math.Round(listaPunti(i).Y, 4) * m))
        Next
        Dim cp As List(Of ClipperLib.IntPoint) = ClipperLib.Clipper.CleanPolygon(lp, 1.415)
        Dim id, idp As Integer
        listaPunti.Clear()
        Dim lid As New List(Of Integer)
        Do
            id = Integer.MaxValue
            For i As Integer = 0 To cp.Count - 1
                idp = lp.IndexOf(cp(i))
                If lid.Contains(idp) Then
                Else
                    id = Math.Min(id, idp)
                End If
            Next

            If id = Integer.MaxValue Then
                Exit Do
            Else
                lid.Add(id)
            End If
        Loop

        For i As Integer = 0 To lid.Count - 1
            listaPunti.Add(New System.Drawing.PointF(lp(lid(i)).X / m, lp(lid(i)).Y / m))
        Next
    End Sub
    ''' <summary>
    ''' Returns where segmento crosses the polygon pg, or ptorg unchanged when it crosses no edge.
    ''' pg is closed temporarily by repeating its first vertex so that the closing edge is tested
    ''' too, and the edges are tried in vertex order: the first crossed edge decides. When that edge
    ''' overlaps the segment and two parameters come back, the crossing nearer ptorg is chosen.
    ''' </summary>
    Private Function Trimma(ByVal pg As WW.Math.Geometry.Polygon2D, ByVal segmento As WW.Math.Geometry.Segment2D, ByVal ptorg As WW.Math.Point2D) As WW.Math.Point2D
        On Error Resume Next
        pg.Add(pg(0))
        Dim iParam() As Double
        Dim pParam() As Double
        Dim distanza1, distanza2 As Double
        Dim n1 As WW.Math.Point2D = ptorg
        Dim n2 As WW.Math.Point2D

        Dim seg2 As WW.Math.Geometry.Segment2D
        For i = 0 To pg.Count - 2
            seg2 = New WW.Math.Geometry.Segment2D(pg(i).X, pg(i).Y, pg(i + 1).X, pg(i + 1).Y)
            If WW.Math.Geometry.Segment2D.Intersects(segmento, seg2) Then
                WW.Math.Geometry.Segment2D.GetIntersectionParameters(segmento, seg2, iParam, pParam)
                If iParam.Length = 1 Then
                    n1 = segmento.Start + (iParam(0) * segmento.GetDelta())

                Else
                    n1 = segmento.Start + (iParam(0) * segmento.GetDelta())
                    n2 = segmento.Start + (iParam(1) * segmento.GetDelta())
                    distanza1 = (Math.Pow(ptorg.X - n1.X, 2) + Math.Pow(ptorg.Y - n1.Y, 2))
                    distanza2 = (Math.Pow(ptorg.X - n2.X, 2) + Math.Pow(ptorg.Y - n2.Y, 2))
                    If distanza1 > distanza2 Then n1 = n2
                End If
                Exit For
            End If
        Next

        pg.Remove(pg(pg.Count - 1))
        Return n1
    End Function
    Private Function CalcolaIntersezione(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal xn1 As Double, ByVal yn1 As Double, ByVal xn2 As Double, ByVal yn2 As Double) As WW.Math.Point2D
        'Implementazione 18 marzo 2018 Restituisce l'intersezione di due segmenti
        On Error Resume Next
        Dim p As WW.Math.Point2D
        Dim b As Boolean
        Dim line1 = New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)
        Dim line2 = New WW.Math.Geometry.Line2D(xn1, yn1, xn2 - xn1, yn2 - yn1)
        line2.Intersects(line1, p, b)
        Return p
    End Function
    ''' <summary>
    ''' Offsets poligono inward by padding with ClipperLib and returns a new polygon whose vertex k
    ''' corresponds to input vertex k. Coordinates are scaled by m to integers, miter joins with a
    ''' very large miter limit keep corners pointed, and only the first polygon of the result is
    ''' used; the result is empty when that polygon has fewer than three points. A zero padding
    ''' returns a copy.
    ''' </summary>
    Public Shared Function ShrinkaPoligono(ByVal padding As Double, ByVal poligono As WW.Math.Geometry.Polygon2D) As WW.Math.Geometry.Polygon2D
        'Implementazione 18 marzo 2018 Outsetta il poligono a distanza di padding e lo restituisce

        On Error Resume Next
        Dim pgnew As New WW.Math.Geometry.Polygon2D
        If padding <> 0 Then
            Dim p As List(Of ClipperLib.IntPoint)
            p = New List(Of ClipperLib.IntPoint)
            For i As Integer = 0 To poligono.Count - 1
                p.Add(New ClipperLib.IntPoint(poligono(i).X * m, poligono(i).Y * m))
            Next


            Dim solution As List(Of List(Of ClipperLib.IntPoint))
            solution = New List(Of List(Of ClipperLib.IntPoint))
            Dim co As ClipperLib.ClipperOffset = New ClipperLib.ClipperOffset(2.0, 0.25)
            co.AddPath(p, ClipperLib.JoinType.jtMiter, ClipperLib.EndType.etClosedPolygon)
            co.MiterLimit = 1000000000.0
            ' A first Execute with delta 0 returns the unchanged polygon in Clipper's own vertex
            ' order and starting point; indici records, for each output position, which input
            ' vertex it is.
            co.Execute(solution, 0)
            Dim indici As New List(Of Integer)
            For i As Integer = 0 To solution.Count - 1
                For i2 As Integer = 0 To solution(i).Count - 1
                    Dim p2 As New ClipperLib.IntPoint(solution(i)(i2).X, solution(i)(i2).Y)
                    Dim id As Integer = p.IndexOf(p2)
                    indici.Add(id)
                Next
            Next
            ' The real offset, -padding scaled by m, reuses that ordering: output position j is
            ' taken as the shrunk version of input vertex indici(j). Example: the square (0,0),
            ' (10,0), (10,10), (0,10) with padding 1 comes back as (1,1), (9,1), (9,9), (1,9) in
            ' that order, whichever vertex Clipper started from.
            co.Execute(solution, -padding * m)
            If solution.Count > 0 AndAlso solution(0).Count > 2 Then
                For i As Integer = 0 To indici.Count - 1
                    For j As Integer = 0 To indici.Count - 1
                        If indici(j) = i Then
                            pgnew.Add(New WW.Math.Point2D(solution(0)(j).X / m, solution(0)(j).Y / m))
                            Exit For
                        End If
                    Next
                Next
            End If
        Else
            For i As Integer = 0 To poligono.Count - 1
                pgnew.Add(poligono(i))
            Next
        End If
        Return pgnew
    End Function
    Private Function GetListaSpirale(ByVal pg As WW.Math.Geometry.Polygon2D, ByVal passoPerDue As Double, ByVal padding As Double) As List(Of WW.Math.Geometry.Polygon2D)
        'Implementazione 14 Giugno 2018 Restituisce una lista di poligoni che rappresentano le linee della spirale
        'la dimensione passoFondamentale rappresenta la distanza tra le linee della spirale
        On Error Resume Next
        Dim pgShrink As WW.Math.Geometry.Polygon2D
        Dim pgA, pgtemp As WW.Math.Geometry.Polygon2D
        Dim dimensione As Double
        Dim rimossoPunto As Boolean
        Dim s0, b0 As WW.Math.Point2D
        Dim a0 As Double
        Dim listaSpirale As New List(Of WW.Math.Geometry.Polygon2D)
        ' The first ring is pg shrunk by padding; with fewer than three points no ring exists and
        ' an empty list is returned. Each further ring is the previous one shrunk by passoPerDue,
        ' outermost first. Example: a 20 by 20 square with padding 1 and passoPerDue 4 gives rings
        ' of side 18, 10 and 2, and the next shrink leaves nothing, ending the loop.
        pgShrink = ShrinkaPoligono(padding, pg)

        If pgShrink.Count > 2 Then
            listaSpirale.Add(pgShrink)
        Else
            Return listaSpirale
        End If
        '----
        While (True)
            pgShrink = New WW.Math.Geometry.Polygon2D
            For i As Integer = 0 To listaSpirale(listaSpirale.Count - 1).Count - 1
                pgShrink.Add(listaSpirale(listaSpirale.Count - 1)(i))
            Next
            s0 = New WW.Math.Point2D(pgShrink(pgShrink.Count - 1))
            b0 = New WW.Math.Point2D(pgShrink(pgShrink.Count - 2))
            pgShrink = ShrinkaPoligono(passoPerDue, pgShrink)
            ' A shrink that leaves fewer than three points means no further ring fits, and the
            ' loop ends.
            If pgShrink.Count < 3 Then
                Exit While
            End If
            rimossoPunto = False
            pgtemp = New WW.Math.Geometry.Polygon2D
            pgShrink.Add(pgShrink(0))
            For i As Integer = 0 To pgShrink.Count - 2
                dimensione = Math.Sqrt(Math.Pow(pgShrink(i).X - pgShrink(i + 1).X, 2) + Math.Pow(pgShrink(i).Y - pgShrink(i + 1).Y, 2))

                If dimensione < passoPerDue Then
                    rimossoPunto = True
                Else
                    rimossoPunto = False
                End If
                pgtemp.Add(pgShrink(i))
            Next
            If pgShrink.Count > 0 Then pgShrink.RemoveAt(pgShrink.Count - 1)

            If pgtemp.Count > 1 Then
                ' A ring whose first point repeats as its last loses the copy, so rings are stored
                ' open; CreaSpirale closes them itself.
                If pgtemp(0).Equals(pgtemp(pgtemp.Count - 1)) Then
                    pgtemp.RemoveAt(pgtemp.Count - 1)
                End If
            End If
            If pgtemp.Count < 3 Then Exit While

            If pgShrink.Count < 3 Then
                listaSpirale.RemoveAt(listaSpirale.Count - 1)
                Exit While
            End If
            '=====================================================================
            If a0 <> 0 Then
                ' a0 holds the area lost by the previous shrink; if the area change now has the
                ' opposite sign, the last stored ring is dropped and the list ends.
                If a0 * (listaSpirale(listaSpirale.Count - 1).GetArea - pgShrink.GetArea) < 0 Then
                    listaSpirale.RemoveAt(listaSpirale.Count - 1)
                    Exit While
                End If
            End If
            a0 = listaSpirale(listaSpirale.Count - 1).GetArea - pgShrink.GetArea
            '=====================================================================
            pgA = New WW.Math.Geometry.Polygon2D
            For i As Integer = 0 To pgtemp.Count - 1
                pgA.Add(pgtemp(i))
            Next
            listaSpirale.Add(pgA)

            '=====================================================================

        End While
        Return listaSpirale
    End Function
    Private Shared Function GetListaSerpentinaOld(ByVal pg As WW.Math.Geometry.Polygon2D, ByVal passoPerDue As Double) As List(Of WW.Math.Geometry.Polygon2D)
        'Implementazione 18 marzo 2018 Restituisce una lista di poligoni che rappresentano le linee della serpentina
        'la dimensione passoFondamentale rappresenta la distanza tra le linee della serpentina

        On Error Resume Next
        Dim pgShrink, pgcorrente As WW.Math.Geometry.Polygon2D
        Dim dimensione As Double
        Dim listaSerpentina As New List(Of WW.Math.Geometry.Polygon2D)
        Dim rimossoPunto As Boolean
        Dim a0, b0 As WW.Math.Point2D
        Dim pmin1, pmin2, pp As WW.Math.Point2D
        Dim dmin, d12, area0, pmin As Double
        Dim numeroVertici As Integer
        numeroVertici = pg.Count
        pgcorrente = New WW.Math.Geometry.Polygon2D
        For i As Integer = 0 To pg.Count - 1
            pgcorrente.Add(pg(i))
        Next

        listaSerpentina.Add(pgcorrente)

        Do
            pgShrink = New WW.Math.Geometry.Polygon2D
            For i As Integer = 0 To listaSerpentina(listaSerpentina.Count - 1).Count - 1
                pgShrink.Add(listaSerpentina(listaSerpentina.Count - 1)(i))
            Next

            area0 = pgShrink.GetArea
            a0 = New WW.Math.Point2D(pgShrink(pgShrink.Count - 1))
            b0 = New WW.Math.Point2D(pgShrink(pgShrink.Count - 2))
            pgShrink.Outset(-passoPerDue)
            If Math.Abs(area0 - pgShrink.GetArea) < 0.1 Then Exit Do
            If numeroVertici > pgShrink.Count Then
                '+++++++++++++++++++++
                dmin = Double.MaxValue
                For i As Integer = 0 To pgShrink.Count - 1
                    d12 = Math.Sqrt(Math.Pow(a0.X - pgShrink(i).X, 2) + Math.Pow(a0.Y - pgShrink(i).Y, 2))
                    If d12 < dmin Then
                        pmin1 = New WW.Math.Point2D(pgShrink(i))
                        dmin = d12
                    End If
                Next

                pmin2 = New WW.Math.Point2D((b0.X + a0.X) / 2.0, (b0.Y + a0.Y) / 2.0)
                While (True)

                    d12 = Math.Sqrt(Math.Pow(pmin2.X - pmin1.X, 2) + Math.Pow(pmin2.Y - pmin1.X, 2))
                    If pmin <> 0 AndAlso Math.Abs(pmin - d12) < 0.001 Then
                        listaSerpentina(listaSerpentina.Count - 1)(listaSerpentina(listaSerpentina.Count - 1).Count - 1) = New WW.Math.Point2D(pmin2)
                        '++++++++++
                        Exit While
                    End If
                    pmin = d12
                    pp = New WW.Math.Point2D((b0.X + pmin2.X) / 2.0, (b0.Y + pmin2.Y) / 2.0)
                    d12 = Math.Sqrt(Math.Pow(pp.X - pmin1.X, 2) + Math.Pow(pp.Y - pmin1.X, 2))
                    pp = New WW.Math.Point2D((a0.X + pmin2.X) / 2.0, (a0.Y + pmin2.Y) / 2.0)
                    If d12 < Math.Sqrt(Math.Pow(pp.X - pmin1.X, 2) + Math.Pow(pp.Y - pmin1.X, 2)) Then
                        pmin2 = New WW.Math.Point2D((b0.X + pmin2.X) / 2.0, (b0.Y + pmin2.Y) / 2.0)
                    Else
                        pmin2 = New WW.Math.Point2D(pp)

                    End If

                End While
            End If
            numeroVertici = pgShrink.Count
            pgShrink.Add(pgShrink(0))

            pgcorrente = New WW.Math.Geometry.Polygon2D
            rimossoPunto = False

            For i As Integer = 0 To pgShrink.Count - 2
                dimensione = Math.Sqrt(Math.Pow(pgShrink(i).X - pgShrink(i + 1).X, 2) + Math.Pow(pgShrink(i).Y - pgShrink(i + 1).Y, 2))
                If dimensione < passoPerDue Then
                    rimossoPunto = True
                Else
                    If Not rimossoPunto Then pgcorrente.Add(pgShrink(i))
                    rimossoPunto = False
                End If

            Next
            If (pgcorrente.Count > 1) Then
                If pgcorrente(0).Equals(pgcorrente(pgcorrente.Count - 1)) Then
                    pgcorrente.RemoveAt(pgcorrente.Count - 1)
                End If
            End If
            If pgcorrente.Count < 3 Then Exit Do
            listaSerpentina.Add(pgcorrente)

        Loop
        Return listaSerpentina
    End Function
#End Region
End Class
