' Chooses display colours for plant objects, computes an anchor point on the bounding box of a
' scaled point set, and rebuilds lookup tables of the plant's objects by type. The two colour
' functions apply the same rules, and they also write the Sconnesso and Ghost flags onto each
' object's istanzaDisegno as a side effect. PreparaDizionari and PreparaDizionariMontanti discard
' and refill their dictionaries from Impianto.collOggetti on every call. The keys are the objects'
' indices in that collection, so the tables only match the collection as it stood at the last
' call.
Imports DevDept.Eyeshot.Entities
Imports TERMOLOG.Archivi
Imports System.Collections.Generic
Imports DevDept.Geometry
Imports System.Drawing.Drawing2D
Imports System.Drawing

Namespace TERMOLOG.IG.Disegno
Partial Public Class DrawImpianto
    Private Property pDemo As Boolean
    Public Property Tensione As Single = 0.5
    Public Property VisualizzaCommenti As Int32
    Public Property puntisnap As List(Of System.Drawing.PointF)
    Public Property puntisnap2 As List(Of System.Drawing.PointF)
    Public Property ColoriLogici As Boolean
    Public Property Ghost As Boolean
    Public Property EsecutivoPannelli As Boolean
    ''' <summary>
    ''' Maps each point to screen space with ox + scala*X and oy - scala*Y (Y is flipped), then
    ''' picks a point on that bounding box facing (x1, y1). The Y tests run after the X tests, so
    ''' they win. Example: points (0,0),(10,5), ox=0, oy=100, scala=1 give box x 0..10, y 95..100.
    ''' Then (20,97) gives (10,97), (20,120) gives (20,100), and (5,97) gives the centre (5,97.5). A
    ''' point lying exactly on an edge falls back to (xmin, ymin).
    ''' </summary>
    Private Shared Sub CalcolaIntersezione(ox As Single, oy As Single, scala As Single, punti As List(Of PointF), x1 As Single, y1 As Single, ByRef xi As Single, ByRef yi As Single)
        ' With no points the result is (0,0).
        If punti.Count = 0 Then
            x1 = 0
            y1 = 0
            xi = 0
            yi = 0
        Else
            Dim xmin As Single = Single.MaxValue
            Dim ymin As Single = Single.MaxValue
            Dim xmax As Single = Single.MinValue
            Dim ymax As Single = Single.MinValue
            For Each p As PointF In punti
                xmin = Math.Min(xmin, ox + scala * p.X)
                ymin = Math.Min(ymin, oy - scala * p.Y)
                xmax = Math.Max(xmax, ox + scala * p.X)
                ymax = Math.Max(ymax, oy - scala * p.Y)
            Next
            xi = xmin
            yi = ymin
            If x1 > xmax Then
                xi = xmax
                yi = y1
            End If
            If x1 < xmin Then
                xi = xmin
                yi = y1
            End If
            If y1 > ymax Then
                yi = ymax
                xi = x1
            End If
            If y1 < ymin Then
                yi = ymin
                xi = x1
            End If
            ' Only a point strictly inside the box selects the centre.
            If x1 > xmin And x1 < xmax And y1 > ymin And y1 < ymax Then
                xi = (xmax + xmin) / 2
                yi = (ymax + ymin) / 2
            End If
        End If

    End Sub

    ''' <summary>
    ''' The class-level Ghost flag overrides everything. Otherwise the priority is: disconnected
    ''' uses silver, then zero Portata uses blue, then the object's own Colore. When ColoriLogici is
    ''' off, both flags on the object are cleared, so only its own colour is used.
    ''' </summary>
    Private Function ScegliColore(og As clClasseBase) As Color
        If Ghost Then Return pColoreElementoSconnesso
        If Me.ColoriLogici Then
            Select Case og.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.OGG_GENERATORE
                    ' A generator counts as disconnected from GeneratoreConnesso. Every other type
                    ' counts as disconnected when Link is -1. The zero-flow flag is only
                    ' recomputed for connected objects.
                    og.istanzaDisegno.Sconnesso = Not og.istanzaDisegno.GeneratoreConnesso
                    If Not og.istanzaDisegno.Sconnesso Then
                        og.istanzaDisegno.Ghost = (og.istanzaCalcolo.Portata = 0)
                    End If
                Case Else
                    og.istanzaDisegno.Sconnesso = (og.istanzaDisegno.Link = -1)
                    If Not og.istanzaDisegno.Sconnesso Then
                        og.istanzaDisegno.Ghost = (og.istanzaCalcolo.Portata = 0)
                    End If
            End Select
        Else
            og.istanzaDisegno.Sconnesso = False
            og.istanzaDisegno.Ghost = False
        End If
        If og.istanzaDisegno.Sconnesso Then Return pColoreElementoSconnesso
        If og.istanzaDisegno.Ghost Then Return pColorePortataNulla
        Return og.istanzaDisegno.Colore
    End Function

    ''' <summary>
    ''' Same state rules and side effects as ScegliColore, but the fallback is the object's
    ''' ColoreTesto.
    ''' </summary>
    Private Function ScegliColoreTesto(og As clClasseBase) As Color
        If Ghost Then Return pColoreElementoSconnesso
        If Me.ColoriLogici Then
            Select Case og.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.OGG_GENERATORE
                    og.istanzaDisegno.Sconnesso = Not og.istanzaDisegno.GeneratoreConnesso
                    If Not og.istanzaDisegno.Sconnesso Then
                        og.istanzaDisegno.Ghost = (og.istanzaCalcolo.Portata = 0)
                    End If
                Case Else
                    og.istanzaDisegno.Sconnesso = (og.istanzaDisegno.Link = -1)
                    If Not og.istanzaDisegno.Sconnesso Then
                        og.istanzaDisegno.Ghost = (og.istanzaCalcolo.Portata = 0)
                    End If
            End Select
        Else
            og.istanzaDisegno.Sconnesso = False
            og.istanzaDisegno.Ghost = False
        End If
        If og.istanzaDisegno.Sconnesso Then Return pColoreElementoSconnesso
        If og.istanzaDisegno.Ghost Then Return pColorePortataNulla
        Return og.istanzaDisegno.ColoreTesto
    End Function

    Dim pColorePortataNulla As Color = Color.Blue
    Dim pColoreElementoSconnesso As Color = Color.Silver


    ''' <summary>
    ''' The Int32 keys are indices into Impianto.collOggetti, not object IDs.
    ''' </summary>
    Dim pDizionarioTubi As New Dictionary(Of Int32, clTubo)
    Dim pDizionarioCaloriferi As New Dictionary(Of Int32, clRadiatore)
    Dim pDizionarioVentilconvettori As New Dictionary(Of Int32, clVentilconvettore)
    Dim pDizionarioPannelli As New Dictionary(Of Int32, clPannello)
    Dim pDizionarioCollega As New Dictionary(Of Int32, clCollega)
    ''' <summary>
    ''' Keyed by the IDCollega_Proviene string. Only the first object seen for each ID stores its
    ''' first point, with Z set to 0.
    ''' </summary>
    Dim pDizionarioCollega3D As New Dictionary(Of String, Point3D)
    Dim pDizionarioProviene As New Dictionary(Of Int32, clProviene)
    Dim pDizionarioProviene3D As New Dictionary(Of String, Point3D)
    Dim pDiametriCollegaProviene As New Dictionary(Of String, Single)
    Dim pDizionarioCollettori As New Dictionary(Of Int32, clCollettore)
    ''' <summary>
    ''' Keyed by the index of the pipe a collector links to, so a pipe index looks up its collector.
    ''' </summary>
    Dim pDizionarioCollettori2 As New Dictionary(Of Int32, clCollettore)
    ''' <summary>
    ''' Set from FiExt divided by 1000 for a pipe linked to a generator (28 becomes 0.028). If
    ''' several such pipes exist, the last one in collection order wins.
    ''' </summary>
    Dim pDiamTuboGen As Single
    Dim pColore3dCaldaia As Color = Color.FromArgb(134, 118, 195)
    Dim pColore3dRadiatore As Color = Color.FromArgb(158, 201, 116)
    Dim pColore3dTubi As Color = Color.FromArgb(255, 0, 0)

    Public Sub PreparaDizionari(Impianto As clImpianto2)
        ' Any failing step is skipped and the loop continues, such as a bad Link index or a second
        ' collector linked to the same pipe (a duplicate key in Add). In that case the earlier
        ' entry is kept.
        On Error Resume Next
        pDizionarioTubi = New Dictionary(Of Int32, clTubo)
        pDizionarioCaloriferi = New Dictionary(Of Int32, clRadiatore)
        pDizionarioPannelli = New Dictionary(Of Int32, clPannello)
        pDizionarioVentilconvettori = New Dictionary(Of Int32, clVentilconvettore)
        pDizionarioCollettori = New Dictionary(Of Int32, clCollettore)
        pDizionarioCollettori2 = New Dictionary(Of Int32, clCollettore)

        Dim Og As clClasseBase
        For j As Integer = 0 To Impianto.collOggetti.Count - 1
            Og = Impianto.collOggetti(j)
            Select Case Og.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.OGG_TUBO
                    pDizionarioTubi.Add(j, Og)
                    ' Link is an index into collOggetti, and -1 means no link. AndAlso keeps -1
                    ' from being used as an index.
                    If (Og.istanzaDisegno.Link <> -1) AndAlso (Impianto.collOggetti(Og.istanzaDisegno.Link).TipoOggetto = clClasseBase.E_TIPO_OGGETTO.OGG_GENERATORE) Then
                        pDiamTuboGen = (DirectCast(Og, clTubo).FiExt / 1000)
                    End If
                Case clClasseBase.E_TIPO_OGGETTO.OGG_RADIATORE
                    pDizionarioCaloriferi.Add(j, Og)
                Case clClasseBase.E_TIPO_OGGETTO.OGG_PANNELLO
                    pDizionarioPannelli.Add(j, Og)
                Case clClasseBase.E_TIPO_OGGETTO.OGG_VENTILCONVETTORE
                    pDizionarioVentilconvettori.Add(j, Og)
                Case clClasseBase.E_TIPO_OGGETTO.OGG_COLLETTORE
                    pDizionarioCollettori.Add(j, Og)
                    If (Og.istanzaDisegno.Link <> -1) AndAlso (Impianto.collOggetti(Og.istanzaDisegno.Link).isTubo) Then
                        pDizionarioCollettori2.Add(Og.istanzaDisegno.Link, Og)
                    End If
                ' Generators are matched but not stored in any table.
                Case clClasseBase.E_TIPO_OGGETTO.OGG_GENERATORE
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Gathers the Collega and Proviene objects by collection index. For each IDCollega_Proviene
    ''' value it also records the first point of the first object found, so both ends of a pair can
    ''' be looked up by the shared ID.
    ''' </summary>
    Public Sub PreparaDizionariMontanti(Impianto As clImpianto2)
        On Error Resume Next
        pDiametriCollegaProviene = New Dictionary(Of String, Single)
        pDizionarioCollega = New Dictionary(Of Int32, clCollega)
        pDizionarioCollega3D = New Dictionary(Of String, Point3D)
        pDizionarioProviene = New Dictionary(Of Int32, clProviene)
        pDizionarioProviene3D = New Dictionary(Of String, Point3D)

        Dim Og As clClasseBase
        Dim idProvCoppia As String
        For j As Integer = 0 To Impianto.collOggetti.Count - 1
            Og = Impianto.collOggetti(j)
            Select Case Og.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.OGG_COLLEGA
                    pDizionarioCollega.Add(j, Og)
                    idProvCoppia = DirectCast(Og, clCollega).IDCollega_Proviene
                    If Not pDizionarioCollega3D.ContainsKey(idProvCoppia) Then
                        ' If Punti is empty, the error is skipped and no point is stored, so a
                        ' later object with the same ID can still supply it.
                        pDizionarioCollega3D.Add(idProvCoppia, New Point3D(Og.istanzaDisegno.Punti(0).X, Og.istanzaDisegno.Punti(0).Y, 0))
                    End If
                Case clClasseBase.E_TIPO_OGGETTO.OGG_PROVIENE
                    pDizionarioProviene.Add(j, Og)
                    idProvCoppia = DirectCast(Og, clProviene).IDCollega_Proviene
                    If Not pDizionarioProviene3D.ContainsKey(idProvCoppia) Then
                        pDizionarioProviene3D.Add(idProvCoppia, New Point3D(Og.istanzaDisegno.Punti(0).X, Og.istanzaDisegno.Punti(0).Y, 0))
                    End If
            End Select
        Next
    End Sub
End Class
End Namespace
