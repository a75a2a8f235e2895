' Geometric transformations, naming and measurement helpers for a building element (Struttura)
' whose shape lives in a Grafica object holding several point lists. Translation, rotation and
' mirroring walk the same lists (Punti, Punti3D with only X and Y changed, PuntiRic, Polig,
' PuntoTesto) plus the centre of ALBERO and COLONNINE objects, so a new point list must be handled
' in all three to move with the element. GetUso turns geometry or manual values into a per-type
' measure; the orientation functions and CalcolaGamma convert between compass strings and the
' Gamma angle, and CalcolaBeta sets the tilt, deriving it from the 3D points for roofs. Most
' methods run under On Error Resume Next, so a failing statement is skipped instead of raised.
Imports System
Imports System.Drawing

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports LOGICAL.Archivio
Imports LOGICAL.ArchivioBase
Imports LOGICAL.Strumenti
Imports LOGICAL.ControlliBase
Imports System.Xml.Serialization
Imports System.IO
Imports System.Xml
Imports Newtonsoft.Json.Linq
Imports TERMOLOG.WordProcessor

Namespace ElementiGrafici
Partial Public Class Struttura
    Implements ICloneable


    ''' <summary>
    ''' Offsets the drawn segment x1,y1-x2,y2 sideways by half the wall thickness according to
    ''' Allineamento, using the direction of the first two Punti. On return dx,dy hold the unit
    ''' perpendicular (-Δy, Δx) of that first segment. Example: Punti (0,0)-(4,0) gives dx=0, dy=1;
    ''' Spessore 0.3 and scala 100 give a half-thickness of 15, so E_SINISTRA adds 15 to y1 and y2
    ''' while E_DESTRA subtracts 15; dy comes back as 1.
    ''' </summary>
    Public Sub GetPuntiMuroDraw(ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single, ByRef dx As Single, ByRef dy As Single, ByVal scala As Single)

        ' Any failing statement, for example reading Punti(1) on a list with fewer than two
        ' points, is skipped and execution continues with the next line.
        On Error Resume Next

        'modulo
        Dim modulo As Single
        Dim semiSpessore As Single


        dy = Me.Grafica.Punti(1).X - Me.Grafica.Punti(0).X
        dx = -(Me.Grafica.Punti(1).Y - Me.Grafica.Punti(0).Y)

        'componenti normalizzate sottrazione
        modulo = Math.Sqrt(Math.Pow(dx, 2) + Math.Pow(dy, 2))
        ' A zero-length first segment has no direction: the coordinates are left untouched and
        ' dx,dy are returned as 0, before any division by zero can happen.
        If modulo = 0 Then
            Exit Sub
        End If

        dx = dx / modulo
        dy = dy / modulo


        ' A zero thickness falls back to a half-thickness of 0.3, so the offset is never zero. The
        ' result is then multiplied by scala to turn model units into drawing units.
        semiSpessore = (CType(Me.Spessore, Double) / 2)
        'controllo 
        If semiSpessore = 0 Then
            semiSpessore = 0.3
        End If
        semiSpessore = semiSpessore * scala

        'riscalo per lo spessore
        dx = dx * semiSpessore
        dy = dy * semiSpessore

        ' The same vector is applied to both endpoints, so the offset segment stays parallel to
        ' the original. An alignment not listed here behaves like E_CENTRO.
        Select Case Me.Allineamento


            Case E_TIPO_ALLINEAMENTO.E_CENTRO
                'mantengo le coordinate
            Case E_TIPO_ALLINEAMENTO.E_SINISTRA
                x1 = x1 - dx
                y1 = y1 + dy
                x2 = x2 - dx
                y2 = y2 + dy

            Case E_TIPO_ALLINEAMENTO.E_DESTRA
                x1 = x1 + dx
                y1 = y1 - dy
                x2 = x2 + dx
                y2 = y2 - dy

        End Select

        'riscalo per lo spessore
        dx = dx / semiSpessore
        dy = dy / semiSpessore

    End Sub

    ''' <summary>
    ''' Builds the element code from the type prefix plus the index padded to four digits. For
    ''' example, a wall with indice 7 becomes "pa0007"; indices above 9999 simply produce more
    ''' digits.
    ''' </summary>
    Public Sub GeneraCodice(ByVal indice As Integer)

        On Error Resume Next

        Me.Codice = Struttura.RicavaPreCodice(Me.Tipo) + Format(indice, "0000")
    End Sub

    ''' <summary>
    ''' Several types share a prefix: E_FINESTRA and E_VELUX both give "se", E_TERMINALE_EMISSIONE_H
    ''' and E_PAVIMENTOSUTERRENO both give "te", and the two thermal-bridge types both give "pt".
    ''' Any unlisted type gets "IG", so a code alone does not identify the type.
    ''' </summary>
    Public Shared Function RicavaPreCodice(tipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI) As String
        Select Case tipo
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_TERMINALE_EMISSIONE_H
                Return "te"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_CENTRALE
                Return "ce"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
                Return "se"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_VELUX
                Return "se"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE
                Return "L"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA
                Return "co"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE
                Return "pa"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA
                Return "po"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
                Return "pv"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
                Return "so"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO
                Return "te"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE
                Return "pt"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE
                Return "pt"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO
                Return "fv"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO
                Return "th"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.COLONNINE
                Return "cl"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.ILLUMINAZIONE
                Return "li"
            Case Else
                Return "IG"
        End Select
    End Function

    ''' <summary>
    ''' Maps the element type to a drawing layer name. The grouping differs from RicavaPreCodice
    ''' (E_PARETE_VETRATA joins Pareti, glazed roof surfaces join Coperture), and types not listed,
    ''' such as E_CENTRALE or COLONNINE, fall through to String.Empty.
    ''' </summary>
    Public Function getLayer() As String
        Select Case Me.Tipo

            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA
                Return "Pareti"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_VELUX
                Return "Finestre"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA
                Return "Porte"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_SUPERFICIALE_COPERTURA_VETRATA
                Return "Coperture"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
                Return "Soffitti"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO
                Return "Pavimenti"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SONDE
                Return "Sonde"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE
                Return "PontiTermici_Orizzontali"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE
                Return "PontiTermici_Verticali"

            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE
                Return "Locali"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON
                Return "Zone_non_riscaldate"

            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO,
                    Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_VERTICALE,
                    Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE,
                    Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_INCLINATO
                Return "Ostacoli"

            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO
                Return "PannelliFotovoltaici"
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO
                Return "PannelliTermici"


        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Shifts every point list by (dx, dy). Each entry is replaced with a new value rather than
    ''' edited in place, since PointF and the stored points are read out as copies.
    ''' </summary>
    Public Sub trasla(ByVal dx As Single, ByVal dy As Single)
        On Error Resume Next

        'helper
        Dim x, y, z As Single
        'traslo punto iniziale e finale
        For i As Integer = 0 To Me.Grafica.Punti.Count - 1

            x = Me.Grafica.Punti.Item(i).X + dx
            y = Me.Grafica.Punti.Item(i).Y + dy
            Me.Grafica.Punti(i) = New PointF(x, y)

        Next

        For i As Integer = 0 To Me.Grafica.Punti3D.Count - 1

            x = Me.Grafica.Punti3D.Item(i).X + dx
            y = Me.Grafica.Punti3D.Item(i).Y + dy
            z = Me.Grafica.Punti3D.Item(i).Z

            Me.Grafica.Punti3D(i) = New Punto3D(x, y, z)

        Next

        For i As Integer = 0 To Me.Grafica.PuntiRic.Count - 1

            ' PuntiRic items must be cast to PointF before their coordinates can be read.
            x = CType(Me.Grafica.PuntiRic.Item(i), PointF).X + dx
            y = CType(Me.Grafica.PuntiRic.Item(i), PointF).Y + dy
            Me.Grafica.PuntiRic(i) = New PointF(x, y)


        Next

        For i As Integer = 0 To Me.Grafica.Polig.Count - 1

            x = Me.Grafica.Polig.Item(i).X + dx
            y = Me.Grafica.Polig.Item(i).Y + dy
            Me.Grafica.Polig(i) = New PointF(x, y)

        Next

        'traslo punto testo

        x = Me.Grafica.PuntoTesto.X + dx
        y = Me.Grafica.PuntoTesto.Y + dy
        Me.Grafica.PuntoTesto = New PointF(x, y)

        ' For ALBERO and COLONNINE the centre is moved too. Z values in Punti3D are never changed.
        If Tipo = E_TIPO_OGGETTO_DISPERSIONI.ALBERO OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.COLONNINE Then
            centroAlbero = New WW.Math.Point2D(centroAlbero.X + dx, centroAlbero.Y + dy)
        End If


    End Sub

    ''' <summary>
    ''' Rotates (x, y) in place about (xc, yc) by angoloRot degrees, converted to radians first,
    ''' using the standard rotation matrix (counter-clockwise with Y pointing up). Example: (1,0)
    ''' about (0,0) by 90 becomes about (0,1), up to Single rounding.
    ''' </summary>
    Private Sub ruotaPunto(ByVal xc As Single, ByVal yc As Single, ByRef x As Single, ByRef y As Single, ByVal angoloRot As Single)
        angoloRot = CType(angoloRot * (Math.PI / 180), Single)

        Dim x1, y1, XR, YR As Single

        'valore di spostamento
        x1 = x - xc
        y1 = y - yc
        'trasformazione
        XR = CType((x1 * Math.Cos(angoloRot) - y1 * Math.Sin(angoloRot)), Single)
        YR = CType((x1 * Math.Sin(angoloRot) + y1 * Math.Cos(angoloRot)), Single)

        'nuove coordinate
        x = xc + XR
        y = yc + YR
    End Sub


    ''' <summary>
    ''' Rotates the same point sets that trasla moves, about (xc, yc) by angolo degrees, keeping
    ''' every Z value of Punti3D.
    ''' </summary>
    Public Sub ruota(ByVal xc As Single, ByVal yc As Single, ByVal angolo As Single)
        On Error Resume Next

        'helper
        Dim x, y, z As Single
        For i As Integer = 0 To Me.Grafica.Punti.Count - 1

            x = Me.Grafica.Punti.Item(i).X
            y = Me.Grafica.Punti.Item(i).Y

            Me.ruotaPunto(xc, yc, x, y, angolo)

            Me.Grafica.Punti(i) = New PointF(x, y)

        Next

        For i As Integer = 0 To Me.Grafica.Punti3D.Count - 1

            x = Me.Grafica.Punti3D.Item(i).X
            y = Me.Grafica.Punti3D.Item(i).Y
            z = Me.Grafica.Punti3D.Item(i).Z

            Me.ruotaPunto(xc, yc, x, y, angolo)
            Me.Grafica.Punti3D(i) = New Punto3D(x, y, z)

        Next

        For i As Integer = 0 To Me.Grafica.PuntiRic.Count - 1

            x = CType(Me.Grafica.PuntiRic.Item(i), PointF).X
            y = CType(Me.Grafica.PuntiRic.Item(i), PointF).Y
            Me.ruotaPunto(xc, yc, x, y, angolo)
            Me.Grafica.PuntiRic(i) = New PointF(x, y)

        Next

        For i As Integer = 0 To Me.Grafica.Polig.Count - 1

            x = Me.Grafica.Polig.Item(i).X
            y = Me.Grafica.Polig.Item(i).Y

            Me.ruotaPunto(xc, yc, x, y, angolo)
            Me.Grafica.Polig(i) = New PointF(x, y)

        Next

        x = Me.Grafica.PuntoTesto.X
        y = Me.Grafica.PuntoTesto.Y

        Me.ruotaPunto(xc, yc, x, y, angolo)

        Me.Grafica.PuntoTesto = New PointF(x, y)


        If Tipo = E_TIPO_OGGETTO_DISPERSIONI.ALBERO OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.COLONNINE Then
            x = centroAlbero.X
            y = centroAlbero.Y
            Me.ruotaPunto(xc, yc, x, y, angolo)
            centroAlbero = New WW.Math.Point2D(x, y)
            ' Only ALBERO and COLONNINE accumulate the rotation in Angolo. The sum is not wrapped,
            ' so repeated calls can exceed 360.
            Me.Angolo += angolo
        End If


    End Sub

    ''' <summary>
    ''' Reflects the element across the line through (x1,y1) and (x2,y2); the Line2D is built from a
    ''' start point and a direction vector. Each point X is mapped to 2P−X, where P is its closest
    ''' point on the axis. Example: with axis x=0 and point (3,2), P=(0,2), the offset is (-3,0),
    ''' and the point goes to (-3,2).
    ''' </summary>
    Public Sub Specchia(x1 As Single, y1 As Single, x2 As Single, y2 As Single)

        On Error Resume Next

        'helper
        Dim x, y, z As Single
        ' definisco l'asse 
        Dim asse As WW.Math.Geometry.Line2D = New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)

        Dim puntoTrovato As WW.Math.Point2D
        Dim dx, dy As Single
        ' t is only a temporary used when swapping the H1/H2 pairs.
        Dim t As Double
        For i As Integer = 0 To Me.Grafica.Punti.Count - 1

            x = Me.Grafica.Punti.Item(i).X
            y = Me.Grafica.Punti.Item(i).Y

            puntoTrovato = asse.GetClosestPoint(New WW.Math.Point2D(x, y))

            dx = puntoTrovato.X - x
            dy = puntoTrovato.Y - y

            ' Adding the point-to-axis offset a second time carries the projection as far past the
            ' axis as the point was before it, which produces the mirror image.
            puntoTrovato.X += dx
            puntoTrovato.Y += dy

            Me.Grafica.Punti(i) = New PointF(puntoTrovato.X, puntoTrovato.Y)

        Next
        'inverto i punti
        Me.Grafica.Punti.Reverse()

        For i As Integer = 0 To Me.Grafica.Punti3D.Count - 1

            x = Me.Grafica.Punti3D.Item(i).X
            y = Me.Grafica.Punti3D.Item(i).Y
            z = Me.Grafica.Punti3D.Item(i).Z

            puntoTrovato = asse.GetClosestPoint(New WW.Math.Point2D(x, y))

            dx = puntoTrovato.X - x
            dy = puntoTrovato.Y - y

            puntoTrovato.X += dx
            puntoTrovato.Y += dy

            Me.Grafica.Punti3D(i) = New Punto3D(puntoTrovato.X, puntoTrovato.Y, z)

        Next

        Me.Grafica.Punti3D.Reverse()

        For i As Integer = 0 To Me.Grafica.PuntiRic.Count - 1


            x = CType(Me.Grafica.PuntiRic.Item(i), PointF).X
            y = CType(Me.Grafica.PuntiRic.Item(i), PointF).Y

            puntoTrovato = asse.GetClosestPoint(New WW.Math.Point2D(x, y))

            dx = puntoTrovato.X - x
            dy = puntoTrovato.Y - y

            puntoTrovato.X += dx
            puntoTrovato.Y += dy

            Me.Grafica.PuntiRic(i) = New PointF(puntoTrovato.X, puntoTrovato.Y)

        Next

        Me.Grafica.PuntiRic.Reverse()


        For i As Integer = 0 To Me.Grafica.Polig.Count - 1

            x = Me.Grafica.Polig.Item(i).X
            y = Me.Grafica.Polig.Item(i).Y

            puntoTrovato = asse.GetClosestPoint(New WW.Math.Point2D(x, y))

            dx = puntoTrovato.X - x
            dy = puntoTrovato.Y - y

            puntoTrovato.X += dx
            puntoTrovato.Y += dy

            Me.Grafica.Polig(i) = New PointF(puntoTrovato.X, puntoTrovato.Y)

        Next

        Me.Grafica.Polig.Reverse()

        'specchio punto testo
        x = Me.Grafica.PuntoTesto.X
        y = Me.Grafica.PuntoTesto.Y

        puntoTrovato = asse.GetClosestPoint(New WW.Math.Point2D(x, y))

        dx = puntoTrovato.X - x
        dy = puntoTrovato.Y - y

        puntoTrovato.X += dx
        puntoTrovato.Y += dy

        Me.Grafica.PuntoTesto = New PointF(puntoTrovato.X, puntoTrovato.Y)

        ' The heights are swapped together with the reversed point order, so each height stays
        ' with the end of the element it was paired with.
        t = H1
        H1 = H2
        H2 = t

        t = H1Netta
        H1Netta = H2Netta
        H2Netta = t

        If Tipo = E_TIPO_OGGETTO_DISPERSIONI.ALBERO OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.COLONNINE Then
            x = centroAlbero.X
            y = centroAlbero.Y

            puntoTrovato = asse.GetClosestPoint(New WW.Math.Point2D(x, y))

            dx = puntoTrovato.X - x
            dy = puntoTrovato.Y - y

            puntoTrovato.X += dx
            puntoTrovato.Y += dy

            centroAlbero = New WW.Math.Point2D(puntoTrovato.X, puntoTrovato.Y)
        End If

    End Sub

    ''' <summary>
    ''' Returns the measure used for this element type: an area for walls, floors, ceilings, roofs,
    ''' doors and windows, and a length for thermal bridges. Unlisted types return 0.
    ''' </summary>
    Public Function GetUso(ByVal hImp As Single, ByVal hNetta As Single) As Single

        On Error Resume Next

        Dim u As Single = 0
        Dim areaNetta As Single = 0



        Select Case Me.Tipo

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA

                If Me.Grafica.PoligonoIFC Is Nothing OrElse Me.Grafica.PoligonoIFC.Count = 0 Then
                    ' IIf evaluates both branches before choosing. When DimensioniAuto is off, the
                    ' gross height is HSotto plus the mean of H1 and H2. Example: L=5, H1=3, H2=2,
                    ' HSotto=0.5 gives hLorda 3 and u=5×(3−0.5)=12.5; when DimensioniAuto is on,
                    ' u=L×(hImp−HSotto).
                    Dim hLorda As Single = CType(IIf(Me.DimensioniAuto = False, Me.HSotto + (Me.H1 + Me.H2) / 2, hImp), Single)
                    Dim lLorda As Single = CType(IIf(Me.MisuraManuale = True, Me.ValoreManualeUtente, Me.Grafica.Lunghezza), Single)
                    u = lLorda * (hLorda - Me.HSotto)

                    Dim hNetto As Single = CType(IIf(Me.DimensioniAuto = False, (Me.H1Netta + Me.H2Netta) / 2, hNetta), Single)
                    Dim lNetto As Single = CType(IIf(Me.MisuraManuale = True, Me.L_A_Netta, Me.Grafica.LunghezzaNetta), Single)
                    areaNetta = lNetto * (hNetto - Me.HSotto)

                Else

                    ' With an IFC polygon present, the gross area comes straight from its geometry
                    ' and the length and height rules above are not used.
                    u = CType(Me.Grafica.getAreaIFC(), Single)
                    areaNetta = areaNetta

                End If

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO,
                E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO,
                E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO, E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_SUPERFICIALE_COPERTURA_VETRATA

                If Me.MisuraManuale = True Then
                    u = Me.ValoreManualeUtente
                Else
                    u = Me.Grafica.getArea()
                End If


            Case E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA

                If Me.MisuraManuale = True Then
                    u = Me.ValoreManualeUtente
                Else
                    u = CType(Me.Grafica.getArea(), Single)
                End If

                Dim cos As Double
                cos = 1

                'gestione copertura planare
                If Me.Grafica.Punti3D.Count > 0 Then

                    Dim pts As WW.Math.Geometry.Polygon3D = Me.Grafica.GetPoligono3D(0, 0)
                    Dim p2 As WW.Math.Geometry.Plane3D = WW.Math.Geometry.Polygon3D.GetPlane(pts).Value

                    ' la normale anche normalizzata in qualche caso non viene calcolata perfettamente??
                    p2.Normal.Normalize()
                    cos = Math.Abs(p2.Normal.Z)
                    u = u / cos

                End If

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PORTA

                u = Me.H * Me.Lunghezza

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE

                If Me.MisuraManuale = True Then

                    u = Me.ValoreManualeUtente

                Else

                    ' A horizontal bridge whose end heights differ is measured along the slope.
                    ' Example: plan length 4 with H1−H2=3 gives √(16+9)=5.
                    Dim dH As Single = Me.H1 - Me.H2
                    If dH = 0 Then
                        u = CType(Me.Grafica.Lunghezza(), Single)
                    Else
                        u = CType(Math.Sqrt(Math.Pow(Me.Grafica.Lunghezza(), 2) + Math.Pow(dH, 2)), Single)
                    End If

                End If

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE

                ' A vertical bridge spans the height from HSotto up to hImp, unless a manual value
                ' is set.
                u = CType(IIf(Me.MisuraManuale = True, Me.ValoreManualeUtente, hImp - Me.HSotto), Single)

            Case E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA, E_TIPO_OGGETTO_DISPERSIONI.E_VELUX

                If Me.FinestraNonRettangolare = True Then

                    u = Me.AreaFinestra

                Else

                    u = Me.H * Me.Lunghezza

                End If

        End Select

        ' Any element whose GUIDLocale is blank (Nothing also compares equal to "" in VB) returns
        ' 0, whatever its type or geometry.
        If Me.GUIDLocale = "" Then
            u = 0
        End If

        Return u

    End Function


    ''' <summary>
    ''' Glazed opaque roof surfaces count as roofs here, just as GetUso and getLayer treat them.
    ''' </summary>
    Public Function IsCopertura() As Boolean

        Return Me.Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA OrElse Me.Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_SUPERFICIALE_COPERTURA_VETRATA

    End Function

    Public Function IsSoffitto() As Boolean

        Return Me.Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO

    End Function

    ''' <summary>
    ''' Tipologia is the table and record id joined by a colon. For example, TabellaDB "T" and idDb
    ''' 5 give "T:5".
    ''' </summary>
    Public Sub RicavaTipologia()
        Tipologia = $"{TabellaDB}:{idDb}"
    End Sub


    ''' <summary>
    ''' Converts the angle from north to VersoreEsterno into one of eight compass sectors, each 45°
    ''' wide and centred on multiples of 45°. Positive angles step N, NE, E, SE, S; for example, 50°
    ''' falls in 22.5–67.5 and returns "NE". An angle of exactly 0 returns "N", and "-" is returned
    ''' when no sector matches.
    ''' </summary>
    Public Function GetOrientazione(ByVal DirezioneNord As WW.Math.Vector2D) As String

        On Error Resume Next

        'angolo
        Dim angoloGradi As Single


        angoloGradi = CType(WW.Math.Vector2D.GetAngle(Me.VersoreEsterno, DirezioneNord) * 180 / Math.PI, Single)

        Dim min As Single = -22.5
        Dim max As Single = 22.5

        ' Bounds are inclusive and checked in order, so a boundary value such as 22.5 takes the
        ' earlier sector ("N").
        If angoloGradi > 0 Then

            If angoloGradi >= min And angoloGradi <= max Then
                Return "N"
            Else
                min += 45
                max += 45
            End If

            If angoloGradi >= min And angoloGradi <= max Then
                Return "NE"
            Else
                min += 45
                max += 45
            End If

            If angoloGradi >= min And angoloGradi <= max Then
                Return "E"
            Else
                min += 45
                max += 45
            End If

            If angoloGradi >= min And angoloGradi <= max Then
                Return "SE"
            Else
                min += 45
                max += 45
            End If

            If angoloGradi >= min And angoloGradi <= max Then
                Return "S"
            End If

        ElseIf angoloGradi < 0 Then
            ' Negative angles are mirrored as −(a+180) and then scanned downward through S, SW, W,
            ' NW, N. Example: −100 becomes −80, which lies in −112.5..−67.5, so it returns "W",
            ' symmetric to +100 giving "E".
            angoloGradi += 180
            angoloGradi = -angoloGradi
            If angoloGradi >= min And angoloGradi <= max Then
                Return "S"
            Else
                min -= 45
                max -= 45
            End If

            If angoloGradi >= min And angoloGradi <= max Then
                Return "SW"
            Else
                min -= 45
                max -= 45
            End If

            If angoloGradi >= min And angoloGradi <= max Then
                Return "W"
            Else
                min -= 45
                max -= 45
            End If

            If angoloGradi >= min And angoloGradi <= max Then
                Return "NW"
            Else
                min -= 45
                max -= 45
            End If

            If angoloGradi >= min And angoloGradi <= max Then
                Return "N"
            End If

        Else

            Return "N"

        End If

        Return "-"

    End Function

    ''' <summary>
    ''' Converts a Gamma angle (0 = S, positive towards W, negative towards E, ±180 = N, the same
    ''' convention CalcolaGamma writes) into a compass string. Example: 100 lies in 67.5–112.5 and
    ''' returns "W"; 170 ends in "N"; 0 returns "S". Values beyond ±202.5 match no sector and return
    ''' the unassigned string, Nothing.
    ''' </summary>
    Public Shared Function GetOrientazione(ByVal gamma As Double) As String

        On Error Resume Next

        Dim orientazione As String

        Dim min As Double = -22.5
        Dim max As Double = 22.5

        If gamma > 0 Then

            If gamma >= min And gamma <= max Then
                Return "S"
            Else
                min += 45
                max += 45
            End If

            If gamma >= min And gamma <= max Then
                Return "SW"
            Else
                min += 45
                max += 45
            End If

            If gamma >= min And gamma <= max Then
                Return "W"
            Else
                min += 45
                max += 45
            End If

            If gamma >= min And gamma <= max Then
                Return "NW"
            Else
                min += 45
                max += 45
            End If

            If gamma >= min And gamma <= max Then
                orientazione = "N"
            End If


        ElseIf gamma < 0 Then

            If gamma >= min And gamma <= max Then
                Return "S"
            Else
                min -= 45
                max -= 45
            End If

            If gamma >= min And gamma <= max Then
                Return "SE"
            Else
                min -= 45
                max -= 45
            End If

            If gamma >= min And gamma <= max Then
                Return "E"
            Else
                min -= 45
                max -= 45
            End If

            If gamma >= min And gamma <= max Then
                Return "NE"
            Else
                min -= 45
                max -= 45
            End If

            If gamma >= min And gamma <= max Then
                orientazione = "N"
            End If


        Else

            orientazione = "S"

        End If

        Return orientazione

    End Function

    ''' <summary>
    ''' Sets Gamma in degrees from the Orientamento string, as the inverse of the shared
    ''' GetOrientazione. A manual Gamma is left alone, and an unknown or empty orientation becomes
    ''' 0, the same as "S".
    ''' </summary>
    Public Sub CalcolaGamma()

        On Error Resume Next

        If GammaManuale = True Then
            Exit Sub
        End If


        Select Case Me.Orientamento

            Case "N"
                Gamma = 180
            Case "S"
                Gamma = 0
            Case "W"
                Gamma = 90
            Case "E"
                Gamma = -90
            Case "NE"
                Gamma = -135
            Case "NW"
                Gamma = 135
            Case "SE"
                Gamma = -45
            Case "SW"
                Gamma = 45
            Case Else
                Gamma = 0

        End Select

    End Sub

    ''' <summary>
    ''' Sets the tilt Beta: 90 for vertical walls, doors and windows, 0 for floors, ceilings and
    ''' thermal bridges, and a geometric value for roofs. A manual Beta is never overwritten; with
    ''' EscludiFinestre set, doors and windows keep their current Beta, and unlisted types are not
    ''' touched.
    ''' </summary>
    Public Sub CalcolaBeta(ByVal EscludiFinestre As Boolean)

        If BetaManuale Then Exit Sub

        Select Case Me.Tipo

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PARETE
                Beta = 90

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA
                Beta = 90

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
                Beta = 0

            Case E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
                Beta = 0

            Case E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA
                Me.CalcolaBetaCopertura()

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO
                Beta = 0

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PORTA, E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA, E_TIPO_OGGETTO_DISPERSIONI.E_VELUX
                If EscludiFinestre = False Then Beta = 90

            Case E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE, E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE
                Beta = 0

        End Select

    End Sub

    ''' <summary>
    ''' Computes the roof tilt as the angle between the plane of its 3D points and the plane of the
    ''' same points projected onto Z=0. The dot product of the two plane normals is taken as the
    ''' cosine of that angle; CInt rounds the result, so a roof rising 1 per 1 of horizontal run
    ''' gives 45.
    ''' </summary>
    Public Sub CalcolaBetaCopertura()

        On Error Resume Next

        Dim pts As New WW.Math.Geometry.Polygon3D
        Dim ptsH As New WW.Math.Geometry.Polygon3D

        For i As Integer = 0 To Me.Grafica.Punti3D.Count - 1

            With Me.Grafica.Punti3D.Item(i)
                pts.Add(New WW.Math.Point3D(.X, .Y, .Z))
                ptsH.Add(New WW.Math.Point3D(.X, .Y, 0))
            End With

        Next

        Dim u, uh As WW.Math.Vector3D

        Dim p2 As WW.Math.Geometry.Plane3D = WW.Math.Geometry.Polygon3D.GetPlane(pts).Value
        Dim ph2 As WW.Math.Geometry.Plane3D = WW.Math.Geometry.Polygon3D.GetPlane(ptsH).Value

        u = p2.Normal
        uh = ph2.Normal

        Dim cosAngolo As Double = WW.Math.Vector3D.DotProduct(u, uh)

        Beta = CInt(Math.Acos(cosAngolo) * 180 / Math.PI)

        'se nella copertura tutti i punti hanno la stessa quota allora non è inclinata
        CoperturaPlanare()

    End Sub


    ''' <summary>
    ''' Fits a plane to the roof's 3D points and returns True whatever the points are.
    ''' </summary>
    Public Function CoperturaPlanare() As Boolean

        On Error Resume Next

        Dim ptsH As New WW.Math.Geometry.Polygon3D
        Dim phSopra As WW.Math.Geometry.Plane3D


        For i As Integer = 0 To Me.Grafica.Punti3D.Count - 1

            With Me.Grafica.Punti3D.Item(i)

                ptsH.Add(New WW.Math.Point3D(.X, .Y, .Z))

            End With

        Next


        phSopra = WW.Math.Geometry.Polygon3D.GetPlane(ptsH).Value

        For i As Integer = 0 To Me.Grafica.Punti3D.Count - 1

            With Me.Grafica.Punti3D.Item(i)


            End With

        Next

        Return True

    End Function

    ''' <summary>
    ''' Makes a copy by writing this element with WriteXml to dup.xml in the INI folder and reading
    ''' it back with ReadXml, so only what those two methods handle is carried over. The copy then
    ''' gets a fresh GUID so it is distinct from the source, and the temporary file is deleted.
    ''' </summary>
    Public Function Duplica() As Struttura

        On Error Resume Next

        Dim s As New Struttura

        'scrivo su file la mia struttura
        Dim path As String = IO.Path.Combine(Programma.Folder_INI(), "dup.xml")
        Dim sw As New System.IO.StreamWriter(path)
        Dim xmlW As XmlTextWriter = New XmlTextWriter(sw)
        Me.WriteXml(xmlW)
        xmlW.Close()
        sw.Close()
        'la rileggo
        Dim sr As New System.IO.StreamReader(path)
        Dim xmlR As XmlTextReader = New XmlTextReader(sr)
        ' A new XmlTextReader sits before the first node with an empty Name, so one Read positions
        ' it on the root element that ReadXml expects.
        If xmlR.Name = "" Then xmlR.Read()
        s.ReadXml(xmlR)
        xmlR.Close()
        sr.Close()

        'nuovo GUID 
        s.GUID = System.Guid.NewGuid().ToString

        'cancello il file
        If System.IO.File.Exists(path) Then
            System.IO.File.Delete(path)
        End If

        Return s

    End Function

End Class
End Namespace
