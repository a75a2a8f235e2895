' Saves the rooms and roof or covering elements drawn on each building level into the SQL Server
' CE tables Locali and ZoneNonRiscaldate. It derives each element's usable and gross area and its
' net and gross volume from the drawn polygon. Saving works by mark and sweep: drawn room rows are
' first tagged GUIDGrafica '-2', each room matched or inserted gets '-1', and rows still at '-2'
' are deleted at the end. The resulting room ids and zone ids are then copied onto the remaining
' drawn structures. Small shared helpers snap, de-duplicate, round or close polygon point lists.
Namespace TERMOLOG.IG

Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Runs in a fixed order: repair missing room GUIDs, load the GUID to id map, tag the old rows,
    ''' process the rooms level by level, process the coverings, delete unmatched rows, and finally
    ''' propagate ids in memory. Moving the '-2' tagging after the room loop, or the delete before
    ''' it, would drop rooms that are still drawn.
    ''' </summary>
    Public Sub Dispersioni_SalvaLocali(ByVal nomeDB As String)
        ' With this active, any failing statement is skipped and execution carries on. The insert
        ' step further down depends on this, reading Err.Number instead of catching an exception.
        On Error Resume Next
        ' Holds GUID to idlocale for every drawn room row as it was before this save, and decides
        ' update versus insert. If a GUID appears twice, the second Add fails and is skipped.
        Dim pDicLocaleTmp As New Dictionary(Of String, Integer)
        ' Holds the ids of zones flagged boolGeometriaGrafica. Only rooms in these zones get
        ' SUtile, Volume and HNetta written from the drawing.
        Dim pListaZoneGeometria As New List(Of Integer)
        'le coperture sono piu problematiche le faccio dopo
        Dim j As Integer

        Dim cn As SqlServerCe.SqlCeConnection = Nothing

        Dim cmd As SqlServerCe.SqlCeCommand
        Dim dbTrans As SqlServerCe.SqlCeTransaction
        Dim dr As SqlServerCe.SqlCeDataReader

        Archivi.clHelperDBSqlCE.ApriConnessione(cn, pnomeDB, True)

        cmd = cn.CreateCommand

        ' Turns NULL GUIDs into '' so that the following SELECT on GUID='' catches both cases.
        cmd.CommandText = "UPDATE Locali SET [GUID]='' WHERE GUIDGrafica='-1' AND [GUID] IS NULL"
        cmd.ExecuteNonQuery()

        ' The UPDATE statements are only collected while this reader is open, and they run after
        ' it is closed.
        cmd.CommandText = "SELECT [GUID],GUIDGrafica,idlocale FROM Locali WHERE GUIDGrafica='-1' AND GUID=''"
        dr = cmd.ExecuteReader()

        Dim sguid As String
        Dim lstModifiche As New List(Of String)
        'genero i guid dei locali dove li ho persi
        While dr.Read()
            sguid = ""
            sguid = CType(dr("GUID"), String)
            If sguid Is Nothing OrElse sguid = "" Then
                lstModifiche.Add("UPDATE Locali SET [guid]='" + Guid.NewGuid.ToString + "' WHERE idlocale=" & dr("idlocale"))
            End If
        End While
        dr.Close()

        ' Applies all the GUID repairs in one transaction.
        dbTrans = cn.BeginTransaction
        cmd.Transaction = dbTrans
        For Each Modifica As String In lstModifiche
            cmd.CommandText = Modifica
            cmd.ExecuteNonQuery()
        Next
        dbTrans.Commit()

        'prendo le corrispondenza guidgrafico-->idlocale
        cmd.CommandText = "SELECT [guid],idlocale,guidgrafica FROM Locali WHERE GUIDGrafica='-1'"
        dr = cmd.ExecuteReader

        While dr.Read()
            pDicLocaleTmp.Add(CType(dr("guid"), String), CType(dr("idlocale"), Integer))
        End While
        dr.Close()

        cmd.CommandText = "SELECT idzona,boolGeometriaGrafica FROM ZoneRiscaldate WHERE boolGeometriaGrafica<>0"
        dr = cmd.ExecuteReader
        While dr.Read()
            pListaZoneGeometria.Add(CType(dr("idzona"), Integer))
        End While
        dr.Close()

        dbTrans = cn.BeginTransaction()
        cmd.Transaction = dbTrans
        'scambio i guidgrafica
        cmd.CommandText = "DELETE FROM Locali WHERE GUIDGrafica='-1' and GUID=''"
        cmd.ExecuteNonQuery()
        'metto guidgrafica a 2 dove rigrafico
        cmd.CommandText = "UPDATE Locali SET GUIDGrafica='-2' WHERE GUIDGrafica='-1'"
        cmd.ExecuteNonQuery()
        dbTrans.Commit()


        'per non rifare piu volte il calcolo delle superfici 
        'vad un dizionario con locale->superficie

        Dim pDicLocaleSuperficie As New Dictionary(Of String, Integer)
        Dim pDicLocaleZona As New Dictionary(Of String, Integer)

        'come varivale di appoggio me ne tengo fuori una. cosi se i locali
        'non hanno una superficie potrei aver un himp di supporto

        Dim pElementiCoperture As New Dictionary(Of Integer, List(Of Integer))
        'faccio il giro per passarmi i nuovi valori
        For j = 0 To pEdificio.Livelli.Count - 1
            'prendo l'himp 
            Dim hImp As Single = 0

            Dim himpRif As Single
            Dim hmedio As Single = 0

            hImp = 0
            Dim area As Single = 0

            ' hmedio and himpRif are passed so the call can fill them. himpRif is the height used
            ' below for the rooms' gross volume.
            hImp = Me.Livelli_GetHimp(j, hmedio, himpRif)

            For z As Integer = 0 To pEdificio.Livelli(j).Strutture.Count - 1
                With pEdificio.Livelli(j).Strutture.Item(z)
                    Select Case .Tipo
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE
                            ' Straight apostrophes in the room code are replaced with ´ before the
                            ' code is saved and reused.
                            .Codice = .Codice.Replace("'", "´")

                            ' This flag decides whether the geometric columns are overwritten on
                            ' update and whether they carry real values or zeros on insert.
                            .DimensioniAuto = pListaZoneGeometria.Contains(CType(.idZona, Integer))

                            Dim sExec As String
                            Dim objLocale As Integer
                            'se ho il codice nel dicioniario guid grafico-->idlocle
                            'faccio un update altrimenti una insert anche perdche saranno locali che hanno le geometrie
                            'e quando ho nuovi locali voglio che non abbiano le geometrie
                            'cosi posso costruire delle zone senza locali
                            If pDicLocaleTmp.ContainsKey(.GUID) Then
                                cmd.CommandText = "SELECT idlocale FROM Locali WHERE GUID=@guid"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@guid", If(.GUID, ""))

                                ' The Object result is converted to Integer. When no row is found
                                ' it is Nothing, which becomes 0, so the update is skipped.
                                objLocale = cmd.ExecuteScalar()
                                If objLocale > 0 Then
                                    'la parte inziale è sempre anche se aggiorno una zona
                                    sExec = "UPDATE Locali SET "

                                    sExec += "Locale=@locale,"
                                    sExec += $"idzona={.idZona},"
                                    sExec += $"usoregolare={IIf(.LocaleOccupatoRegolarmente, "1", "0")},"
                                    ' Setting GUIDGrafica back to '-1' saves this row from the
                                    ' final DELETE.
                                    sExec += "GUIDGrafica='-1'"
                                    'Dato che ho il locale dico che la superficie utile=areapoligono
                                    area = 0
                                    ' Usable area is the absolute polygon area, plus the mezzanine
                                    ' area, minus AreaMin1p5. For example, a polygon of 20 with 5
                                    ' of mezzanine and 2 removed gives 23.
                                    If .Grafica.GetPoligono(0, 0, New RectangleF, False, False) IsNot Nothing Then

                                        area = Math.Abs(.Grafica.GetPoligono(0, 0, New RectangleF, False, False).GetArea)
                                    End If

                                    area = area + .AreaSoppalco ' sommo la superficie coperta dal soppalco
                                    area = area - .AreaMin1p5

                                    .SuperficieUtile = area

                                    If .DimensioniAuto Then
                                        ' Str always uses a decimal point, so the SQL receives
                                        ' "23.5" even under a comma locale. The leading space it
                                        ' adds to positive numbers is harmless in SQL.
                                        sExec += $",SUtile={Str(Math.Round(area, 2))}"
                                    End If

                                    ' When the room is handled together with a covering,
                                    ' VolumeNetto is used as left by that call. HNetta is volume
                                    ' divided by area, e.g. 69 / 23 = 3, with 0 used when the area
                                    ' is zero.
                                    If Dispersioni_CalcolaLocaleConCopertura(pEdificio.Livelli(j).Strutture.Item(z), j, False, Nothing) Then
                                        If .DimensioniAuto Then
                                            sExec += $",Volume={Str(.VolumeNetto)}"
                                        End If
                                        If .DimensioniAuto Then
                                            sExec += $",HNetta={Str(If(.SuperficieUtile <> 0, .VolumeNetto / .SuperficieUtile, 0))}"
                                        End If
                                        .SuperficieLorda = area + .AreaStruttureCircostanti
                                    Else
                                        ' Without a covering, net height is the level's hNetta
                                        ' minus the lower and upper deltas. For example, 3.0 - 0.1
                                        ' - 0.2 = 2.7, and 2.7 × 23 = 62.1.
                                        .VolumeNetto = (pEdificio.Livelli(j).hNetta - .deltaHSotto - .deltaHSopra) * area
                                        If .DimensioniAuto Then
                                            sExec += $",Volume={Str(.VolumeNetto)}"
                                        End If
                                        If .DimensioniAuto Then
                                            sExec += $",HNetta={Str(pEdificio.Livelli(j).hNetta - .deltaHSotto - .deltaHSopra)}"
                                        End If
                                        ' Gross volume multiplies himpRif by the usable area plus
                                        ' the area of the surrounding structures.
                                        .VolumeLordo = himpRif * (area + .AreaStruttureCircostanti)
                                        .SuperficieLorda = area + .AreaStruttureCircostanti
                                    End If

                                    .idLocale = objLocale

                                    sExec += " WHERE GUID=@guid"
                                    cmd.CommandText = sExec
                                    ' The parameters are bound by name, so adding @locale after
                                    ' @guid still matches the SQL text.
                                    cmd.Parameters.AddWithValue("@locale", If(.Codice, ""))
                                    cmd.ExecuteNonQuery()
                                End If
                                cmd.Parameters.Clear()
                            Else

                                'se ho i dati di dimensione me li salvo
                                sExec = "INSERT INTO Locali (Locale,idzona,GUIDGrafica,[guid],usoregolare,nmin,tprogetto,ventnaturale,cmbGradiTenutaAria,n50,epsilon,SUtile,Volume,hnetta) VALUES ("
                                sExec += "@locale,"
                                sExec += $"{CStr(.idZona)},"
                                sExec += $"'-1',"
                                sExec += "@guid,"
                                sExec += $"{CStr(IIf(.LocaleOccupatoRegolarmente = True, "1", "0"))},"
                                'questi parametri sono settati di default
                                sExec += "0.5,20,1,1,7,1,"

                                area = 0
                                If .Grafica.GetPoligono(0, 0, New RectangleF, False, False) IsNot Nothing Then
                                    area = Math.Abs(.Grafica.GetPoligono(0, 0, New RectangleF, False, False).GetArea)
                                End If
                                area = area + .AreaSoppalco ' sommo la superficie coperta dal soppalco
                                area = area - .AreaMin1p5
                                .SuperficieUtile = area
                                If .DimensioniAuto Then
                                    sExec += $"{Str(Math.Round(area, 2))},"
                                End If

                                If Dispersioni_CalcolaLocaleConCopertura(pEdificio.Livelli(j).Strutture.Item(z), j, False, Nothing) Then
                                    If .DimensioniAuto Then
                                        sExec += $"{Str(.VolumeNetto)},"
                                        sExec += $"{Str(If(.SuperficieUtile <> 0, .VolumeNetto / .SuperficieUtile, 0))})"
                                    End If
                                    .SuperficieLorda = area + .AreaStruttureCircostanti
                                Else

                                    .VolumeNetto = (pEdificio.Livelli(j).hNetta - .deltaHSotto - .deltaHSopra) * area
                                    If .DimensioniAuto Then
                                        sExec += $"{Str(.VolumeNetto)},"
                                        sExec += $"{Str(pEdificio.Livelli(j).hNetta - .deltaHSotto - .deltaHSopra)})"
                                    End If
                                    .VolumeLordo = himpRif * (area + .AreaStruttureCircostanti)
                                    .SuperficieLorda = area + .AreaStruttureCircostanti
                                End If

                                If Not .DimensioniAuto Then
                                    sExec += $"0,0,0)"
                                End If

                                cmd.CommandText = sExec
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@locale", If(.Codice, ""))
                                cmd.Parameters.AddWithValue("@guid", If(.GUID, ""))
                                ' Clearing Err first makes Err.Number reflect only this INSERT.
                                Err.Clear()
                                cmd.ExecuteNonQuery()
                                Dim inserito As Boolean = (Err.Number = 0)
                                cmd.Parameters.Clear()

                                'prendo l'id del locale da settare
                                cmd.CommandText = "SELECT @@IDENTITY"
                                ' @@IDENTITY gives the last identity generated on this connection.
                                ' It is used only when the insert succeeded, so a failed insert
                                ' never receives an earlier row's id.
                                Dim objid As Object = cmd.ExecuteScalar

                                If inserito AndAlso objid IsNot DBNull.Value Then
                                    .idLocale = CLng(objid)
                                End If

                            End If
                            'memorizzo idlocale-->guidgrafico
                            If Not pDicLocaleSuperficie.ContainsKey(.GUID) Then
                                ' Maps the room GUID to its idLocale. If a GUID repeats, the first
                                ' room's values are kept.
                                pDicLocaleSuperficie.Add(.GUID, CType(.idLocale, Integer))
                            End If
                            'memorizzo idlocale-->idzona
                            If Not pDicLocaleZona.ContainsKey(.GUID) Then
                                pDicLocaleZona.Add(.GUID, CType(.idZona, Integer))
                            End If

                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
                            ' Coverings are only gathered here, as indices per level, so they are
                            ' processed after every room has been saved.
                            If Not pElementiCoperture.ContainsKey(j) Then
                                pElementiCoperture.Add(j, New List(Of Integer))
                            End If
                            pElementiCoperture(j).Add(z)
                    End Select

                End With
            Next

        Next
        'chiudo le caoperture
        cmd.CommandText = "UPDATE ZoneNonRiscaldate SET GUIDGrafica='-2' WHERE boolGeometriaGrafica<>0"
        cmd.ExecuteNonQuery()


        'ora faccio le superfici  
        Dim key As KeyValuePair(Of Integer, List(Of Integer))
        For Each key In pElementiCoperture
            j = key.Key
            Dim hImp As Single = 0

            Dim himpRif As Double = 0
            Dim hmedio As Single = 0


            ' For coverings, the returned hImp, rather than himpRif, drives the gross volume.
            hImp = Me.Livelli_GetHimp(j, hmedio, himpRif)
            Dim area As Single = 0
            For i As Integer = 0 To key.Value.Count - 1
                Dim idstruttura As Integer = key.Value.Item(i)
                Dim strutturaperInserte As Archivi.ElementiGrafici.Struttura =
                    pEdificio.Livelli(j).Strutture.Item(idstruttura)


                area = 0
                If strutturaperInserte.Grafica.GetPoligono(0, 0, New RectangleF, False, False) IsNot Nothing Then

                    area = Math.Abs(strutturaperInserte.Grafica.GetPoligono(0, 0, New RectangleF, False, False).GetArea)
                End If
                strutturaperInserte.SuperficieUtile = area

                'se ho un locale che la interseca area utile esterna
                If (Dispersioni_CalcolaLocaleConCopertura(strutturaperInserte, j, False, Nothing)) Then


                    strutturaperInserte.SuperficieLorda = area + strutturaperInserte.AreaStruttureCircostanti
                Else

                    strutturaperInserte.VolumeLordo = hImp * (area + strutturaperInserte.AreaStruttureCircostanti)
                    strutturaperInserte.VolumeNetto = pEdificio.Livelli(j).hNetta * area
                    strutturaperInserte.SuperficieLorda = area + strutturaperInserte.AreaStruttureCircostanti
                End If


                ' The covering's idZona is used as the idZonaN key of the unheated zone.
                cmd.CommandText = $"UPDATE ZoneNonRiscaldate SET GUIDGrafica='-1' WHERE idZonaN={strutturaperInserte.idZona.ToString} AND boolGeometriaGrafica<>0"
                cmd.ExecuteNonQuery()

            Next
        Next

        'rimuovo quelli da dove ho sbagliato identificatore
        cmd.CommandText = "DELETE FROM Locali WHERE GUIDGrafica='-2'"
        cmd.ExecuteNonQuery()

        ' The database work ends here. The remaining loop only updates objects in memory.
        Archivi.clHelperDBSqlCE.ChiudiDB(cn)

        ' Copies room and zone ids onto the other structures, using their GUIDLocale text.
        For J = 0 To pEdificio.Livelli.Count - 1

            For W = 0 To pEdificio.Livelli(J).Strutture.Count - 1

                With pEdificio.Livelli(J).Strutture.Item(W)

                    Select Case .Tipo
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE,
                             Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
                            ' Rooms and coverings already have their ids, so the inner W loop
                            ' moves on to the next structure.
                            Continue For
                    End Select

                    'setto l'idlocale
                    For Each chiave As KeyValuePair(Of String, Integer) In pDicLocaleSuperficie
                        ' Contains is a substring test, so GUIDLocale may hold several GUIDs. The
                        ' first dictionary entry found inside it wins.
                        If .GUIDLocale <> "" AndAlso .GUIDLocale.Contains(chiave.Key) Then
                            .idLocale = chiave.Value
                            Exit For
                        End If
                    Next


                    For Each chiave As KeyValuePair(Of String, Integer) In pDicLocaleZona
                        If .GUIDLocale <> "" AndAlso .GUIDLocale.Contains(chiave.Key) Then
                            .idZona = chiave.Value
                            Exit For
                        End If
                    Next
                End With
            Next
        Next
    End Sub

    ''' <summary>
    ''' Snaps each vertex of poligonoDaModificare onto the reference polygon. A vertex within 0.05
    ''' of a reference vertex takes that vertex. Otherwise, a vertex within 0.05 of a reference edge
    ''' moves to the closest point on that edge. For example, (1.03, 0) near the vertex (1, 0)
    ''' becomes (1, 0). Distances are always measured from the original point, and a later edge can
    ''' override an earlier snap. The reference polygon is closed temporarily by appending its first
    ''' point, which is removed again at the end.
    ''' </summary>
    Private Shared Sub Dispersioni_CalcolaCoperture_PoligonoChePassaSuiSegmentiDiUnPoligono2D(ByVal poligonoDaModificare As WW.Math.Geometry.Polygon2D, ByVal poligonoRiferimento As WW.Math.Geometry.Polygon2D)
        On Error Resume Next

        'chiudo il poligono di riferimento
        poligonoRiferimento.Add(poligonoRiferimento.Item(0))
        For j = 0 To poligonoDaModificare.Count - 1
            Dim puntoAnalizzato As WW.Math.Point2D = poligonoDaModificare.Item(j)
            Dim puntoMigliore As New WW.Math.Point2D(puntoAnalizzato.X, puntoAnalizzato.Y)
            'cerco se sta sopra ad un segmento di riferimento
            For i = 0 To poligonoRiferimento.Count - 2

                Dim rif As WW.Math.Point2D = poligonoRiferimento.Item(i)
                Dim disTMP As Single = Math.Sqrt((puntoMigliore.X - rif.X) ^ 2 + (puntoMigliore.Y - rif.Y) ^ 2)
                If disTMP <= 0.05 Then
                    'uso coord poligono rif
                    poligonoDaModificare.Item(j) = New WW.Math.Point2D(rif.X, rif.Y)

                Else
                    'non ho un vertice allineato alla locale
                    'cerco se ho un punto vicino ad
                    'un segmento

                    Dim seg As New WW.Math.Geometry.Segment2D(poligonoRiferimento.Item(i),
                                                              poligonoRiferimento.Item(i + 1))
                    Dim PuntoInSegmento As WW.Math.Point2D = seg.GetClosestPoint(puntoMigliore)
                    disTMP = Math.Sqrt((puntoMigliore.X - PuntoInSegmento.X) ^ 2 +
                                       (puntoMigliore.Y - PuntoInSegmento.Y) ^ 2)
                    If disTMP <= 0.05 Then
                        poligonoDaModificare.Item(j) = New WW.Math.Point2D(PuntoInSegmento.X, PuntoInSegmento.Y)
                    End If
                End If
            Next

        Next

        'rimuovo l'ultimo punto aggiunto
        poligonoRiferimento.RemoveAt(poligonoRiferimento.Count - 1)
    End Sub
    ''' <summary>
    ''' If the last point repeats the first within 0.001 on both X and Y, it is removed. The list is
    ''' changed in place.
    ''' </summary>
    Private Shared Sub Dispersioni_CalcolaCoperture_PoligonoNonChiusoSuSeStesso(ByRef Poligono As WW.Math.Geometry.Polygon2D)
        Dim p As WW.Math.Point2D = Poligono.Item(Poligono.Count - 1)
        If Math.Abs(p.X - Poligono.Item(0).X) < 0.001 AndAlso Math.Abs(p.Y - Poligono.Item(0).Y) < 0.001 Then
            Poligono.RemoveAt(Poligono.Count - 1)
        End If
    End Sub
    ''' <summary>
    ''' Rounds each coordinate to numero decimals. For example, with numero = 2, 1.2345 becomes
    ''' 1.23.
    ''' </summary>
    Private Shared Sub Dispersioni_CalcolaCoperture_PoligonoArrotondato(ByRef Poligono As WW.Math.Geometry.Polygon2D, ByVal numero As Integer)
        For G = 0 To Poligono.Count - 1
            Poligono.Item(G) =
            New WW.Math.Point2D(Math.Round(Poligono.Item(G).X, numero),
                                Math.Round(Poligono.Item(G).Y, numero))
        Next
    End Sub

    ''' <summary>
    ''' chiude il poligono se il primo e l'ultimo punto non coincidono
    ''' </summary>
    Private Shared Sub Dispersioni_CalcolaCoperture_PoligonoEyeChiusoBene(ByRef pol3d As List(Of devDept.Geometry.Point3D))
        ' Appends the first point when the last one differs from it by more than 0.01 on any axis.
        ' Or evaluates all three tests, and errors such as an empty list are skipped.
        On Error Resume Next

        If (Math.Abs(pol3d.Item(pol3d.Count - 1).X - pol3d.Item(0).X) > 0.01 Or
                Math.Abs(pol3d.Item(pol3d.Count - 1).Y - pol3d.Item(0).Y) > 0.01 Or
                Math.Abs(pol3d.Item(pol3d.Count - 1).Z - pol3d.Item(0).Z) > 0.01) Then

            pol3d.Add(pol3d.Item(0))
        End If
    End Sub

End Class

End Namespace
