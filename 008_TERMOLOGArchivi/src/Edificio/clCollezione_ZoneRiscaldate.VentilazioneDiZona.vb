Imports System.Data.SqlServerCe

Namespace Edificio

    ''' <summary>
    ''' Written from the callers (021's ctrZONA_2013 room and zone saves, frmTermolog's tab
    ''' changes and calculation, clDatabase.ArmonizzaImpianti) and from the zone-level ventilation the zone panel
    ''' stores: with boolVentilazione_DiZona the zone keeps its ventilation services in VentilazioneGenerale (the
    ''' XML of a clLocale_Ventilazione_Collezione_Servizio, as CalcolaVentilazioneConfronta and ctrTabConfronta use
    ''' it), and the room panel is locked; the calculation reads each room's own services file and its Locali row,
    ''' so the zone's services are passed on to every room here.
    ''' </summary>
    Partial Public Class clCollezione_ZoneRiscaldate

        ''' <summary>
        ''' Passes the zone-level ventilation on to the rooms of zone idZona of the working project database, or of
        ''' every zone when idZona is 0 (as CalcolaVentilazioneConfronta). Zones without zone-level ventilation keep
        ''' their rooms' own settings.
        ''' </summary>
        Public Shared Sub CalcolaVentilazione(Optional ByVal idZona As Integer = 0)
            On Error Resume Next
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(ClGlobal.File_DB)
            If connection Is Nothing OrElse connection.State <> ConnectionState.Open Then Exit Sub

            ' The zones are read first: the rooms are then read and written on the same connection.
            Dim zone As New List(Of Object())
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT IDZona,VentilazioneGenerale,boolVentilazione_DiZona,VentilazionePercentuale FROM ZoneRiscaldate2" & IIf(idZona > 0, " WHERE IDZona=@id", "")
                cmd.Parameters.AddWithValue("@id", idZona)
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    If reader("boolVentilazione_DiZona") Is DBNull.Value OrElse Not CBool(reader("boolVentilazione_DiZona")) Then Continue While
                    If reader("VentilazioneGenerale") Is DBNull.Value OrElse CStr(reader("VentilazioneGenerale")) = "" Then Continue While
                    Dim percentuale As Boolean = (reader("VentilazionePercentuale") IsNot DBNull.Value AndAlso CBool(reader("VentilazionePercentuale")))
                    zone.Add(New Object() {CInt(reader("IDZona")), CStr(reader("VentilazioneGenerale")), percentuale})
                End While
                reader.Close()
            End Using

            For Each z As Object() In zone
                ApplicaVentilazioneDiZona_Locali(connection, CInt(z(0)), CStr(z(1)), CBool(z(2)))
            Next
            connection.Close()
        End Sub

        ''' <summary>
        ''' After a zone is saved: passes its zone-level ventilation on to all its rooms in the database nomeDB.
        ''' </summary>
        Public Shared Sub CalcolaVentilazione(ByVal zona As clZonaRiscaldata_11300, ByVal nomeDB As String)
            On Error Resume Next
            If zona Is Nothing OrElse zona.Id = 0 Then Exit Sub
            If Not zona.boolVentilazione_DiZona OrElse String.IsNullOrEmpty(zona.VentilazioneGenerale) Then Exit Sub
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            If connection Is Nothing OrElse connection.State <> ConnectionState.Open Then Exit Sub
            ApplicaVentilazioneDiZona_Locali(connection, zona.Id, zona.VentilazioneGenerale, zona.VentilazionePercentuale)
            connection.Close()
        End Sub

        ''' <summary>
        ''' After a room of the zone is saved: gives it its share of the zone-level ventilation, in the object too.
        ''' The share is the room's VentilazioneQuota (%) when the zone asks for it (VentilazionePercentuale),
        ''' otherwise the room's part of the volume of the zone's rooms.
        ''' </summary>
        Public Shared Sub CalcolaVentilazione(ByVal zona As clZonaRiscaldata_11300, ByVal locale As clLocale_11300)
            On Error Resume Next
            If zona Is Nothing OrElse locale Is Nothing OrElse locale.Id = 0 Then Exit Sub
            If Not zona.boolVentilazione_DiZona OrElse String.IsNullOrEmpty(zona.VentilazioneGenerale) Then Exit Sub
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(ClGlobal.File_DB)
            If connection Is Nothing OrElse connection.State <> ConnectionState.Open Then Exit Sub

            Dim quota As Double
            If zona.VentilazionePercentuale Then
                quota = locale.VentilazioneQuota / 100
            Else
                Dim volumi As Dictionary(Of Integer, Double) = LeggiLocaliZona(connection, zona.Id, Nothing)
                quota = QuotaVolume(volumi, locale.Id)
            End If

            Dim servizi As clLocale_Ventilazione_Collezione_Servizio = ServiziDelLocale(zona.VentilazioneGenerale, quota, locale.Id, locale.Descrizione)
            If servizi IsNot Nothing Then
                locale.collVentilazione_Servizi = servizi
                With servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                    locale.A_Finestre = .A_Finestre
                    locale.boolImponiPortateAriaIndici = .boolImponiPortateAriaIndici
                    locale.qop_UserInput = .qop_UserInput
                    locale.qos_UserInput = .qos_UserInput
                    locale.nBase_UserInput = .nBase_UserInput
                    locale.ns_UserInput = .ns_UserInput
                    locale.fve_t_k_UserInput = .fve_t_k_UserInput
                End With
                SalvaVentilazioneLocale(connection, locale.Id, servizi)
            End If
            connection.Close()
        End Sub

        ''' <summary>
        ''' Names the flows of every room of the working project after the room (CreaNome_Default_PortataDiretta /
        ''' _PortataIndiretta): flows without a name, and flows still carrying a default name made for another room
        ''' (a renamed room, or services copied from the zone). Names the user typed are kept.
        ''' </summary>
        Public Shared Sub CalcolaNomiVentilazione()
            On Error Resume Next
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(ClGlobal.File_DB)
            If connection Is Nothing OrElse connection.State <> ConnectionState.Open Then Exit Sub
            Dim locali As New Dictionary(Of Integer, String)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT IDLocale,Locale FROM Locali"
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    locali(CInt(reader("IDLocale"))) = If(reader("Locale") Is DBNull.Value, "", CStr(reader("Locale")))
                End While
                reader.Close()
            End Using
            connection.Close()

            For Each l As KeyValuePair(Of Integer, String) In locali
                ' A room without a services file has no flows to name.
                If Not IO.File.Exists(clLocale_Ventilazione_Collezione_Servizio.nomeFileXMLUtilizzato(ClGlobal.folderTemp, l.Key)) Then Continue For
                Dim servizi As New clLocale_Ventilazione_Collezione_Servizio(False)
                servizi.CaricaDaXML(ClGlobal.folderTemp, l.Key)
                If AssegnaNomiVentilazione(servizi, l.Value) Then servizi.SalvaXML(ClGlobal.folderTemp, l.Key)
            Next
        End Sub

        ''' <summary>
        ''' Gives every room of the zone its share of the zone's services (percentuale: each room's
        ''' VentilazioneQuota %, otherwise by volume).
        ''' </summary>
        Private Shared Sub ApplicaVentilazioneDiZona_Locali(ByVal connection As SqlCeConnection, ByVal idZona As Integer, ByVal ventilazioneGenerale As String, ByVal percentuale As Boolean)
            On Error Resume Next
            Dim nomi As New Dictionary(Of Integer, String)
            Dim volumi As Dictionary(Of Integer, Double) = LeggiLocaliZona(connection, idZona, nomi)
            Dim quote As Dictionary(Of Integer, Double) = Nothing
            If percentuale Then quote = LeggiLocaliZona(connection, idZona, Nothing, "VentilazioneQuota")
            For Each idLocale As Integer In nomi.Keys
                Dim quota As Double = 0
                If percentuale Then
                    If quote.ContainsKey(idLocale) Then quota = quote(idLocale) / 100
                Else
                    quota = QuotaVolume(volumi, idLocale)
                End If
                Dim servizi As clLocale_Ventilazione_Collezione_Servizio = Nothing
                servizi = ServiziDelLocale(ventilazioneGenerale, quota, idLocale, nomi(idLocale))
                If servizi IsNot Nothing Then SalvaVentilazioneLocale(connection, idLocale, servizi)
            Next
        End Sub

        ''' <summary>
        ''' IDLocale -> Volume (or the column given) of the zone's rooms; their names go into nomi when given.
        ''' </summary>
        Private Shared Function LeggiLocaliZona(ByVal connection As SqlCeConnection, ByVal idZona As Integer, ByVal nomi As Dictionary(Of Integer, String), Optional ByVal colonna As String = "Volume") As Dictionary(Of Integer, Double)
            On Error Resume Next
            Dim d As New Dictionary(Of Integer, Double)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT IDLocale,Locale," & colonna & " FROM Locali WHERE IDZona=@id"
                cmd.Parameters.AddWithValue("@id", idZona)
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim id As Integer = CInt(reader("IDLocale"))
                    d(id) = If(reader(colonna) Is DBNull.Value, 0, CDbl(reader(colonna)))
                    If nomi IsNot Nothing Then nomi(id) = If(reader("Locale") Is DBNull.Value, "", CStr(reader("Locale")))
                End While
                reader.Close()
            End Using
            Return d
        End Function

        ''' <summary>
        ''' The room's part of the zone's volume; with no volume entered, equal parts.
        ''' </summary>
        Private Shared Function QuotaVolume(ByVal volumi As Dictionary(Of Integer, Double), ByVal idLocale As Integer) As Double
            If volumi Is Nothing OrElse volumi.Count = 0 Then Return 1
            Dim totale As Double = 0
            For Each v As Double In volumi.Values
                totale += v
            Next
            If totale <= 0 Then Return 1 / volumi.Count
            If Not volumi.ContainsKey(idLocale) Then Return 0
            Return volumi(idLocale) / totale
        End Function

        ''' <summary>
        ''' The zone's services for one room: the flows, the fans' power and the window areas scaled by quota, the
        ''' flows' GUIDs kept from the room's own file (the plants' emission refers to them; a room without one gets
        ''' new ones, so no two rooms share a GUID), the flows named after the room. Nothing when the XML is empty.
        ''' </summary>
        Private Shared Function ServiziDelLocale(ByVal ventilazioneGenerale As String, ByVal quota As Double, ByVal idLocale As Integer, ByVal nomeLocale As String) As clLocale_Ventilazione_Collezione_Servizio
            On Error Resume Next
            Dim servizi As New clLocale_Ventilazione_Collezione_Servizio(False)
            servizi.FromXML(ventilazioneGenerale)
            If servizi.Count = 0 Then Return Nothing

            Dim precedenti As clLocale_Ventilazione_Collezione_Servizio = Nothing
            If IO.File.Exists(clLocale_Ventilazione_Collezione_Servizio.nomeFileXMLUtilizzato(ClGlobal.folderTemp, idLocale)) Then
                precedenti = New clLocale_Ventilazione_Collezione_Servizio(False)
                precedenti.CaricaDaXML(ClGlobal.folderTemp, idLocale)
            End If

            For Each serv As clLocale_Ventilazione_Servizio In servizi
                serv.Waux *= quota
                serv.A_Finestre *= quota
                RipartisciPortata(serv.PortataDiretta.PortataMeccanica, quota)
                For Each pind As clLocale_Ventilazione_PortataIndiretta In serv.collPortateIndirette
                    RipartisciPortata(pind.PortataMeccanica, quota)
                    pind.Aw *= quota
                Next

                Dim prec As clLocale_Ventilazione_Servizio = Nothing
                If precedenti IsNot Nothing Then prec = precedenti.FindBy_Servizio(serv.QualeServizio)
                If prec IsNot Nothing AndAlso prec.PortataDiretta.GUID <> "" Then
                    serv.PortataDiretta.GUID = prec.PortataDiretta.GUID
                Else
                    serv.PortataDiretta.GUID = System.Guid.NewGuid.ToString
                End If
                For i As Integer = 0 To serv.collPortateIndirette.Count - 1
                    If prec IsNot Nothing AndAlso i < prec.collPortateIndirette.Count AndAlso prec.collPortateIndirette(i).GUID <> "" Then
                        serv.collPortateIndirette(i).GUID = prec.collPortateIndirette(i).GUID
                    Else
                        serv.collPortateIndirette(i).GUID = System.Guid.NewGuid.ToString
                    End If
                Next
            Next

            AssegnaNomiVentilazione(servizi, nomeLocale)
            Return servizi
        End Function

        Private Shared Sub RipartisciPortata(ByVal portata As clLocale_Ventilazione_PortataMeccanica, ByVal quota As Double)
            If portata Is Nothing Then Exit Sub
            portata.qve_sup *= quota
            portata.qve_ext *= quota
            portata.qve_night *= quota
        End Sub

        ''' <summary>
        ''' Writes the room's services file and, in its Locali row, the values the room panel shows under the zone
        ''' (kept by the zone in the heating service): windows' area, imposed air-change indices.
        ''' </summary>
        Private Shared Sub SalvaVentilazioneLocale(ByVal connection As SqlCeConnection, ByVal idLocale As Integer, ByVal servizi As clLocale_Ventilazione_Collezione_Servizio)
            On Error Resume Next
            servizi.SalvaXML(ClGlobal.folderTemp, idLocale)
            Dim h As clLocale_Ventilazione_Servizio = servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
            If h Is Nothing Then Exit Sub
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "UPDATE Locali SET A_Finestre=@a,boolImponiPortateAriaIndici=@b,qop_UserInput=@qop,qos_UserInput=@qos,nBase_UserInput=@nb,ns_UserInput=@ns,fve_t_k_UserInput=@fv WHERE IDLocale=@id"
                cmd.Parameters.Add(New SqlCeParameter("@a", SqlDbType.Decimal)).Value = h.A_Finestre
                cmd.Parameters.Add(New SqlCeParameter("@b", SqlDbType.Bit)).Value = h.boolImponiPortateAriaIndici
                cmd.Parameters.Add(New SqlCeParameter("@qop", SqlDbType.Decimal)).Value = h.qop_UserInput
                cmd.Parameters.Add(New SqlCeParameter("@qos", SqlDbType.Decimal)).Value = h.qos_UserInput
                cmd.Parameters.Add(New SqlCeParameter("@nb", SqlDbType.Decimal)).Value = h.nBase_UserInput
                cmd.Parameters.Add(New SqlCeParameter("@ns", SqlDbType.Decimal)).Value = h.ns_UserInput
                cmd.Parameters.Add(New SqlCeParameter("@fv", SqlDbType.Decimal)).Value = h.fve_t_k_UserInput
                cmd.Parameters.Add(New SqlCeParameter("@id", SqlDbType.Int)).Value = idLocale
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' Default names after nomeLocale for the flows without a name or with a default name of another room.
        ''' True when a name changed.
        ''' </summary>
        Private Shared Function AssegnaNomiVentilazione(ByVal servizi As clLocale_Ventilazione_Collezione_Servizio, ByVal nomeLocale As String) As Boolean
            On Error Resume Next
            Dim cambiato As Boolean = False
            If nomeLocale Is Nothing Then nomeLocale = ""
            Const marcaIndiretta As String = " - Portata Indiretta - "
            For Each serv As clLocale_Ventilazione_Servizio In servizi
                Dim nomeDiretta As String = clLocale_Ventilazione_Portata.CreaNome_Default_PortataDiretta(nomeLocale, serv.QualeServizio)
                If nomeDiretta Is Nothing Then Continue For
                Dim suffisso As String = nomeDiretta.Substring(nomeLocale.Length)
                With serv.PortataDiretta
                    If .Nome <> nomeDiretta AndAlso (String.IsNullOrEmpty(.Nome) OrElse .Nome.EndsWith(suffisso)) Then
                        .Nome = nomeDiretta
                        cambiato = True
                    End If
                End With
                For i As Integer = 0 To serv.collPortateIndirette.Count - 1
                    Dim pind As clLocale_Ventilazione_PortataIndiretta = serv.collPortateIndirette(i)
                    Dim nuovo As String = Nothing
                    If String.IsNullOrEmpty(pind.Nome) Then
                        nuovo = clLocale_Ventilazione_Portata.CreaNome_Default_PortataIndiretta(nomeLocale, serv.QualeServizio, i)
                    ElseIf pind.Nome.Contains(marcaIndiretta) Then
                        nuovo = nomeLocale & pind.Nome.Substring(pind.Nome.LastIndexOf(marcaIndiretta))
                    End If
                    If nuovo IsNot Nothing AndAlso nuovo <> pind.Nome Then
                        pind.Nome = nuovo
                        cambiato = True
                    End If
                Next
            Next
            Return cambiato
        End Function

    End Class

End Namespace
