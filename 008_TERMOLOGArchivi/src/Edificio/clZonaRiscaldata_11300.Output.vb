' Partial class for a heated zone. It answers queries over its rooms (collLocali) about
' ventilation flows and heat losses toward a given unheated zone or sunspace, and it holds the
' result objects of each calculation stage in get/set properties. It also loads and saves the zone
' through SQL Server CE, across two tables keyed on the zone id. readFromDB reads ZoneRiscaldate,
' then ZoneRiscaldate2, then optionally the rooms. writeOnDB writes the main row first, gets the
' new identity when inserting, saves dependent data, and only then calls writeOnDB2 for the second
' table, so the id is known before the second row is written.
Imports System.Data.SqlServerCe
Imports System.Linq
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio

Namespace Edificio
Partial Public Class clZonaRiscaldata_11300
    Implements ICloneable

    ''' <summary>
    ''' Scans every room in collLocali and takes its ventilation service of the requested kind. It
    ''' returns True as soon as one room has mechanical ventilation, a direct flow flagged
    ''' boolFlussoEspulsoAmbienteNon, and an IDZNR_Serra equal to the argument. An empty room
    ''' collection gives False.
    ''' </summary>
    Public ReadOnly Property Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione, ByVal IDZNR_Serra As Integer) As Boolean
        Get
            Dim Ris As Boolean = False
            For Each voce As clLocale_11300 In collLocali
                Dim serv As clLocale_Ventilazione_Servizio = voce.collVentilazione_Servizi.FindBy_Servizio(QualeServizio)
                ' Because AndAlso short-circuits, PortataDiretta is only read once both
                ' boolVentilazioneMeccanica and boolHoPortataDiretta are True.
                If serv.boolVentilazioneMeccanica AndAlso serv.boolHoPortataDiretta AndAlso serv.PortataDiretta.boolFlussoEspulsoAmbienteNon AndAlso serv.PortataDiretta.IDZNR_Serra = IDZNR_Serra Then
                    Ris = True
                    ' There is a single loop here, so this Exit For ends the whole search at the
                    ' first matching room.
                    Exit For
                End If
            Next
            Return Ris
        End Get
    End Property

    ''' <summary>
    ''' Sums qvekmn_effettivo_bve1 over every indirect flow of every room whose type is ZNR_SERRA
    ''' and whose ID equals IDZNR_Serra. For example, two rooms with matching flows of 10 and 5.5
    ''' give 15.5, and no match gives 0.
    ''' </summary>
    Public ReadOnly Property Ventilazione2013_Servizio_qvekmn_effettivo_bve1_PortateIndirette_VersoQuestaZNR_SerraSolare(ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione, ByVal IDZNR_Serra As Integer) As Double
        Get
            Dim Ris As Double = 0
            For Each voce As clLocale_11300 In collLocali
                Dim serv As clLocale_Ventilazione_Servizio = voce.collVentilazione_Servizi.FindBy_Servizio(QualeServizio)
                If serv.boolHoPortateIndirette Then
                    For Each portata As clLocale_Ventilazione_PortataIndiretta In serv.collPortateIndirette
                        ' The ID is only compared for ZNR_SERRA flows, so a flow of another type
                        ' that happens to carry the same number is not counted.
                        If portata.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA AndAlso portata.ID = IDZNR_Serra Then
                            Ris += portata.outVENT.qvekmn_effettivo_bve1
                        End If
                    Next
                End If
            Next
            Return Ris
        End Get
    End Property

    ''' <summary>
    ''' Boolean counterpart of the sum above, using the same room, service and flow filter. It stops
    ''' at the first matching indirect flow instead of summing them.
    ''' </summary>
    Public ReadOnly Property Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione, ByVal IDZNR_Serra As Integer) As Boolean
        Get
            Dim Ris As Boolean = False
            For Each voce As clLocale_11300 In collLocali
                Dim serv As clLocale_Ventilazione_Servizio = voce.collVentilazione_Servizi.FindBy_Servizio(QualeServizio)
                If serv.boolHoPortateIndirette Then
                    For Each portata As clLocale_Ventilazione_PortataIndiretta In serv.collPortateIndirette
                        If portata.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA AndAlso portata.ID = IDZNR_Serra Then
                            Ris = True
                            ' This leaves only the inner loop over the flows; the check after the
                            ' inner loop carries the exit out to the room loop.
                            Exit For
                        End If
                    Next
                End If
                ' Without this check the outer loop would keep walking the remaining rooms even
                ' though Ris is already True.
                If (Ris) Then Exit For
            Next
            Return Ris
        End Get
    End Property

    ''' <summary>
    ''' Collezione dei locali inseriti nella zona.
    ''' </summary>
    Public Property collLocali() As clCollezioneLocali_11300
        Get
            Return _collLocali
        End Get
        Set(ByVal Value As clCollezioneLocali_11300)
            _collLocali = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns False when no room collection is assigned; otherwise it hands the question to the
    ''' collection.
    ''' </summary>
    Public ReadOnly Property HaLocaliGrafici As Boolean
        Get
            If (Me.collLocali Is Nothing) Then Return False
            Return (Me.collLocali.HaLocaliGrafici)

        End Get
    End Property

    ''' <summary>
    ''' True when any loss of any room has a Verso equal to nomeZNR_Serra, ignoring case: a Verso of
    ''' "SERRA 1" matches an argument of "Serra 1". The comparison is on the lowered strings, so it
    ''' must match the whole name, not part of it.
    ''' </summary>
    Public ReadOnly Property [HoDispersioniVersoQuestaZNR_SerraSolare](ByVal nomeZNR_Serra As String) As Boolean
        Get
            Dim Ris As Boolean = False
            For Each voce As clLocale_11300 In collLocali
                For Each disp As clDispersione_11300 In voce.collDispersioni
                    If (disp.Verso.ToLower = nomeZNR_Serra.ToLower) Then
                        Ris = True
                        Exit For
                    End If
                Next
                ' Propagates the inner Exit For so the scan stops at the first room that has a
                ' matching loss.
                If (Ris) Then Exit For
            Next
            Return Ris
        End Get
    End Property

    Public Property collApparecchiature_UmDeum() As clZR_Collezione_Apparecchiature_UmDeum
        Get
            Return Me._collApparecchiature_UmDeum
        End Get
        Set(ByVal Value As clZR_Collezione_Apparecchiature_UmDeum)
            Me._collApparecchiature_UmDeum = Value
        End Set
    End Property

    Public Property inEN_ISO_DIS_52016 As clZR_INPUT_EN_ISO_DIS_52016
    Public Property Illuminazione As cl_INPUT_Illuminazione

    ''' <summary>
    ''' Returns 0 when no lighting input is set. Otherwise it evaluates the lighting input with the
    ''' zone's SupUtile and Classificazione and narrows the Double result to Single.
    ''' </summary>
    Public ReadOnly Property PotenzaTotaleIlluminazioneArtificiale As Single
        Get
            If (Me.Illuminazione Is Nothing) Then Return 0
            Dim ris As Double = Me.Illuminazione(Me.SupUtile, Me.Classificazione)
            Return CSng(ris)
        End Get
    End Property

    Public Property outPRO_H() As clZR_OUTPUT_PRO_H
        Get
            Return Me._outPRO_H
        End Get
        Set(ByVal Value As clZR_OUTPUT_PRO_H)
            Me._outPRO_H = Value
        End Set
    End Property

    ''' <summary>
    ''' Serialized storage for the distribution output. It is public so the XML serializer writes
    ''' it, while outINV below is excluded from serialization.
    ''' </summary>
    Public Property poutINV As clZR_OUTPUT_INV

    ''' <summary>
    ''' XmlIgnore stops the value from being written twice, once through this property and once
    ''' through poutINV.
    ''' </summary>
    <XmlIgnore()>
    Public Property outINV() As clZR_OUTPUT_INV
        Get
            ' Created on first read, so outINV never returns Nothing. A read alone therefore
            ' leaves an empty instance in poutINV, which is then serialized.
            If poutINV Is Nothing Then poutINV = New clZR_OUTPUT_INV
            Return poutINV
        End Get
        Set(ByVal Value As clZR_OUTPUT_INV)
            Me.poutINV = Value
        End Set
    End Property

    Public Property coll_OUT_INV_PerOgni_ZNR_SerraSolare() As clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
        Get
            Return Me._coll_OUT_INV_PerOgni_ZNR_SerraSolare
        End Get
        Set(ByVal Value As clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare)
            Me._coll_OUT_INV_PerOgni_ZNR_SerraSolare = Value
        End Set
    End Property

    Public Property coll_OUT_INV_PerOgni_EdificioConfinante_2013() As clZR_Collezione_OUTPUT_INV_PerOgni_EdificioConfinante
        Get
            Return Me._coll_OUT_INV_PerOgni_EdificioConfinante_2013
        End Get
        Set(ByVal Value As clZR_Collezione_OUTPUT_INV_PerOgni_EdificioConfinante)
            Me._coll_OUT_INV_PerOgni_EdificioConfinante_2013 = Value
        End Set
    End Property

    Public Property outINV_UMDEUM() As clZR_OUTPUT_INV_UmDeum
        Get
            Return Me._outINV_UMDEUM
        End Get
        Set(ByVal Value As clZR_OUTPUT_INV_UmDeum)
            Me._outINV_UMDEUM = Value
        End Set
    End Property

    Public Property outINV_VENT_2013() As clZR_OUTPUT_INV_Ventilazione_2013
        Get
            Return Me._outINV_VENT_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_INV_Ventilazione_2013)
            Me._outINV_VENT_2013 = Value
        End Set
    End Property

    Public Property outILL() As cl_OUTPUT_Illuminazione_Esterna
        Get
            Return Me._outILL
        End Get
        Set(ByVal Value As cl_OUTPUT_Illuminazione_Esterna)
            Me._outILL = Value
        End Set
    End Property

    Public Property outTRA() As cl_OUTPUT_Trasporto
        Get
            Return Me._outTRA
        End Get
        Set(ByVal Value As cl_OUTPUT_Trasporto)
            Me._outTRA = Value
        End Set
    End Property

    Public Property coll_OUT_PerOgni_SI_H_2013() As clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013
        Get
            Return Me._coll_OUT_PerOgni_SI_H_2013
        End Get
        Set(ByVal Value As clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013)
            Me._coll_OUT_PerOgni_SI_H_2013 = Value
        End Set
    End Property

    Public Property coll_OUT_PerOgni_SI_C_2013() As clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013
        Get
            Return Me._coll_OUT_PerOgni_SI_C_2013
        End Get
        Set(ByVal Value As clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013)
            Me._coll_OUT_PerOgni_SI_C_2013 = Value
        End Set
    End Property

    Public Property outDURATE_2013() As clZR_OUTPUT_Durate_2013
        Get
            Return Me._outDURATE_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_Durate_2013)
            Me._outDURATE_2013 = Value
        End Set
    End Property


    Public Property outSI_H_2013() As clZR_OUTPUT_SI_H_C_2013
        Get
            Return Me._outSI_H_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_SI_H_C_2013)
            Me._outSI_H_2013 = Value
        End Set
    End Property

    Public Property outSI_C_2013() As clZR_OUTPUT_SI_H_C_2013
        Get
            Return Me._outSI_C_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_SI_H_C_2013)
            Me._outSI_C_2013 = Value
        End Set
    End Property

    ''' <summary>
    ''' These two auto-properties get a new instance at construction, so they start non-Nothing,
    ''' unlike the field-backed outputs around them.
    ''' </summary>
    Public Property outFABB_IDEALE_H As New clZR_OUTPUT_Fabbisogno_IdealeNetto
    Public Property outFABB_IDEALE_C As New clZR_OUTPUT_Fabbisogno_IdealeNetto

    Public Property outFC() As clZR_OUTPUT_FattoriCarico
        Get
            Return Me._outFC
        End Get
        Set(ByVal Value As clZR_OUTPUT_FattoriCarico)
            Me._outFC = Value
        End Set
    End Property

    Public Property outACC_W_2013() As clZR_OUTPUT_Accumulo_W_2013
        Get
            Return Me._outACC_W_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_Accumulo_W_2013)
            Me._outACC_W_2013 = Value
        End Set
    End Property

    Public Property outDISIdro_H_2013() As clZR_OUTPUT_DistribuzioneIdronica_H_C_2013
        Get
            Return Me._outDISIdro_H_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_DistribuzioneIdronica_H_C_2013)
            Me._outDISIdro_H_2013 = Value
        End Set
    End Property

    Public Property outDISIdro_C_2013() As clZR_OUTPUT_DistribuzioneIdronica_H_C_2013
        Get
            Return Me._outDISIdro_C_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_DistribuzioneIdronica_H_C_2013)
            Me._outDISIdro_C_2013 = Value
        End Set
    End Property

    Public Property outDISAria_H_2013() As clZR_OUTPUT_DistribuzioneAeraulica_H_C_2013
        Get
            Return Me._outDISAria_H_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_DistribuzioneAeraulica_H_C_2013)
            Me._outDISAria_H_2013 = Value
        End Set
    End Property

    Public Property outDISAria_C_2013() As clZR_OUTPUT_DistribuzioneAeraulica_H_C_2013
        Get
            Return Me._outDISAria_C_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_DistribuzioneAeraulica_H_C_2013)
            Me._outDISAria_C_2013 = Value
        End Set
    End Property

    Public Property outDISAria_V_2013() As clZR_OUTPUT_DistribuzioneAeraulica_V_2013
        Get
            Return Me._outDISAria_V_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_DistribuzioneAeraulica_V_2013)
            Me._outDISAria_V_2013 = Value
        End Set
    End Property

    Public Property outDIS_W_2013() As clZR_OUTPUT_Distribuzione_W_2013
        Get
            Return Me._outDIS_W_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_Distribuzione_W_2013)
            Me._outDIS_W_2013 = Value
        End Set
    End Property

    Public Property outEMI_H_2013() As clZR_OUTPUT_Emissione_H_C_2013
        Get
            Return Me._outEMI_H_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_Emissione_H_C_2013)
            Me._outEMI_H_2013 = Value
        End Set
    End Property

    Public Property outEMI_C_2013() As clZR_OUTPUT_Emissione_H_C_2013
        Get
            Return Me._outEMI_C_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_Emissione_H_C_2013)
            Me._outEMI_C_2013 = Value
        End Set
    End Property

    Public Property outETA_H_2013() As clZR_OUTPUT_Rendimenti_H_2013
        Get
            Return Me._outETA_H_2013
        End Get
        Set(ByVal Value As clZR_OUTPUT_Rendimenti_H_2013)
            Me._outETA_H_2013 = Value
        End Set
    End Property

    Public Property outSOL() As clZR_OUTPUT_Solare_Termico
        Get
            Return Me._outSOL
        End Get
        Set(ByVal Value As clZR_OUTPUT_Solare_Termico)
            Me._outSOL = Value
        End Set
    End Property

    Public Property outRECUPERO_W() As clZR_OUTPUT_RecuperoW
        Get
            Return Me._outRECUPERO_W
        End Get
        Set(ByVal Value As clZR_OUTPUT_RecuperoW)
            Me._outRECUPERO_W = Value
        End Set
    End Property

    Public Property outINV_CONSIP() As clZR_OUTPUT_CONSIP
        Get
            Return Me._outINV_CONSIP
        End Get
        Set(ByVal Value As clZR_OUTPUT_CONSIP)
            Me._outINV_CONSIP = Value
        End Set
    End Property

#Region "Database Oggetto"
    ''' <summary>
    ''' Loads the zone by id. If no connection is passed, it opens one on nomeDB and closes it in
    ''' the Finally block; a caller's connection is left open. It returns without loading when the
    ''' connection is missing, closed or broken. Rooms are reloaded only when recuperaAncheLocali is
    ''' True, and their losses only when recuperaAncheDispersioni is also True.
    ''' </summary>
    Public Sub readFromDB(ByVal connection As SqlCeConnection, ByVal id As Integer, ByVal recuperaAncheLocali As Boolean, ByVal recuperaAncheDispersioni As Boolean)

        ' A failing statement below stops the load and its exception reaches the caller.
        Dim connIsMine As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomeDB)
            connIsMine = True
        End If

        ' This check runs before the Try, so a missing or unusable connection ends the call with
        ' nothing read and no exception.
        If connection Is Nothing OrElse (connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken) Then Exit Sub
        Try
            Using cmd As SqlCeCommand = connection.CreateCommand

                'Recupero i dati della ZR
                cmd.CommandText = "SELECT * FROM ZoneRiscaldate WHERE idZona=" & id
                ' Only the first row returned is used; if no row matches the id, the fields of
                ' this table are left as they were.
                Dim reader As SqlCeDataReader
                reader = cmd.ExecuteReader
                If reader.Read Then
                    ' The three False flags are passed through to
                    ' RecuperaDatiZR_1TABELLA_e_Locali, so this step reads only the zone row, and
                    ' the rooms are handled further down.
                    RecuperaDatiZR_1TABELLA_e_Locali(connection, reader, False, False, False)
                End If

                ' The reader is closed before the same command gets new text and is executed again
                ' for the second table.
                reader.Close()


                ' The second table shares the zone key idZona; a missing row leaves its fields
                ' untouched.
                cmd.CommandText = "SELECT * FROM ZoneRiscaldate2 WHERE idZona=" & id
                reader = cmd.ExecuteReader
                If reader.Read Then
                    RecuperaDatiZR_2TABELLA(reader)
                End If

                reader.Close()
            End Using


            ' The rooms are emptied even when recuperaAncheLocali is False, so such a call leaves
            ' the zone with no rooms.
            Me.collLocali.Clear()
            'Recupero i dati dei locali..
            If recuperaAncheLocali Then
                Using cmd As SqlCeCommand = connection.CreateCommand
                    ' The filter uses Me.Id, not the id argument, so it depends on the zone's Id
                    ' at this point.
                    cmd.CommandText = "SELECT * FROM Locali WHERE idZona=" & Me.Id
                    Dim reader As SqlCeDataReader
                    reader = cmd.ExecuteReader
                    Do While reader.Read
                        ' Each room is built with the current project and temp folder, filled from
                        ' the current reader row, and appended in reader order.
                        Dim loc As New clLocale_11300(progettoCorrente, folderTemp)
                        ' The dispersion flag is forwarded so each room loads its losses only when
                        ' asked; the False argument is passed through unchanged.
                        loc.RecuperaDatiLocale(connection, reader, recuperaAncheDispersioni, False)
                        Me.collLocali.Add(loc)
                        loc = Nothing
                    Loop
                    reader.Close()
                End Using
            End If
        Finally
            ' Only a connection opened by this method is closed, so a shared connection stays
            ' usable for the caller.
            If connIsMine Then connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the distribution and domestic hot water fields of the first zone table, through
    ''' RecuperaDatiZR_Distribuzione_ACS_1TABELLA. It always opens its own connection on nomeDB, and
    ''' it loads neither the second table nor the rooms.
    ''' </summary>
    Public Sub readFromDB_SoloDistribuzione_1TABELLA(ByVal id As Integer)

        Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
        Try


            Using cmd As SqlCeCommand = connection.CreateCommand

                'Recupero i dati della ZR
                cmd.CommandText = "SELECT * FROM ZoneRiscaldate WHERE idZona=" & id
                Dim reader As SqlCeDataReader
                reader = cmd.ExecuteReader
                If reader.Read Then
                    RecuperaDatiZR_Distribuzione_ACS_1TABELLA(reader)
                End If

                reader.Close()
            End Using


        Finally
            ' The Nothing check keeps the Finally block from throwing when no connection could be
            ' obtained.
            If connection IsNot Nothing Then connection.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Saves the zone. An Id above 0 updates the existing ZoneRiscaldate row; any other Id inserts
    ''' a new row and then reads back its identity. It then saves branches and humidification
    ''' equipment and the second table. It returns the zone id, or 0 when the connection is unusable
    ''' or an error happens before the id is set.
    ''' </summary>
    Private Overloads Function writeOnDB(ByVal connection As SqlCeConnection) As Integer

        Dim connIsMine = False


        If connection Is Nothing Then
            ' A write connection is requested here, unlike the read connection used by readFromDB,
            ' and it is closed in the Finally block only when opened here.
            connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            connIsMine = True
        End If

        ' Leaving here returns the Integer default of 0 without writing anything.
        If connection Is Nothing OrElse (connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken) Then Exit Function

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try

                Dim qry As New System.Text.StringBuilder
                If (Me.Id > 0) Then
                    writeOnDB_Update(qry)
                    cmd.CommandText = qry.ToString
                    ' Only the UPDATE has @_c0, the key in its WHERE clause; saveDataOnRecord then
                    ' adds the value parameters shared by both statements.
                    cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.Id
                Else
                    writeOnDB_Insert(qry)
                    cmd.CommandText = qry.ToString
                End If
                saveDataOnRecord(cmd)

                cmd.ExecuteNonQuery()
                ' Taken before Me.Id is replaced by the new identity. It is True only when Id was
                ' exactly 0, and it tells writeOnDB2 whether to insert or update the second table.
                Dim verificaInsert = Me.Id = 0

                If (Me.Id > 0) Then
                    writeOnDB = Me.Id
                Else
                    ' SELECT @@IDENTITY on the same connection returns the identity created by the
                    ' INSERT just run. For example, a new zone saved as row 42 gets Me.Id = 42,
                    ' and 42 is also the return value.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    writeOnDB = CInt(cmd.ExecuteScalar)
                    Me.Id = writeOnDB

                End If
                ' These saves run after Me.Id is final, so a new zone already has its database id
                ' when its dependent data is written.
                Me.Salva_Ramificazioni_2013()

                Me.Salva_Collezione_Apparecchiature_UmDeum()

                ' Reuses the same connection, so the second table is written before the Finally
                ' block can close it.
                writeOnDB2(connection, verificaInsert)


            Catch ex As Exception
                ' Any failure in the steps above is logged and not rethrown. The caller sees only
                ' the return value, which is 0 if the failure came before an id was assigned.
                TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                If connIsMine Then connection.Close()
            End Try

        End Using

    End Function

    Private Shared Sub writeOnDB_Insert2(ByVal qry As System.Text.StringBuilder)
        qry.Append("INSERT INTO [Zoneriscaldate2] (")
        qry.Append("IDZona,")
        qry.Append("boolUmidificazione_Presente,")
        qry.Append("boolDeumidificazione_Presente,")
        qry.Append("boolUmDeum_Dettagliata,")
        qry.Append("UmDeum_PortataMassica_NCoperti,")
        qry.Append("boolRaffrescamentoPresente,")
        qry.Append("UmDeum_TipoAttivita,")
        qry.Append("boolSI_H_ConPriorita,")
        qry.Append("boolSI_C_ConPriorita,")
        qry.Append("MEMO_TipoAttivitaACS_2013,")
        qry.Append("boolRamificazioni_H_ConPriorita,")
        qry.Append("boolRamificazioni_C_ConPriorita,")
        qry.Append("boolDatiTailored,")
        qry.Append("specificHeatCapacityAirForniture,")
        qry.Append("minHumSetPoint,")
        qry.Append("maxHumSetPoint,")
        qry.Append("convectiveFracInternal,")
        qry.Append("convectiveFracSolar,")
        qry.Append("convectiveFracH,")
        qry.Append("convectiveFracC,")
        qry.Append("FreeFloatingVent,")
        qry.Append("UMVent,")
        qry.Append("FreeFloatingIGains,")
        qry.Append("UMIGains,")
        qry.Append("FreeFloatingMoisture,")
        qry.Append("FreeFloatingAuto,")
        qry.Append("RecuperoCaloreDocce,")
        qry.Append("EffScambiatore,")
        qry.Append("NrDocceRcupero,")
        qry.Append("NrDocceSenzaRcupero,")
        qry.Append("NrVasche,")
        qry.Append("QwSpecificato,")
        qry.Append("Qw1,")
        qry.Append("Qw2,")
        qry.Append("Qw3,")
        qry.Append("Qw4,")
        qry.Append("Qw5,")
        qry.Append("Qw6,")
        qry.Append("Qw7,")
        qry.Append("Qw8,")
        qry.Append("Qw9,")
        qry.Append("Qw10,")
        qry.Append("Qw11,")
        qry.Append("Qw12,")
        qry.Append("boolIlluminazionePresente,")
        qry.Append("boolIlluminazionePresente_DiZona,")
        qry.Append("Ill_PotenzaTotaleIlluminazioneArtificiale,")
        qry.Append("Ill_TipoIlluminamentoAmbiente,")
        qry.Append("Ill_TipoSistemaControlloLuceArtificiale,")
        qry.Append("Ill_TipoSistemaControlloPresenza,")
        qry.Append("Ill_boolAccensioneContemporaneaApparecchi,")
        qry.Append("Ill_TipoVetroSerramenti,")
        qry.Append("Ill_FattoreIlluminamentoCostante,")
        qry.Append("Ill_faPersonale,")
        qry.Append("Ill_impostafaPersonale,")
        qry.Append("ill_UsaCENED2,")
        qry.Append("ill_TipoLampada,")
        qry.Append("boolVentilazione_DiZona,")
        qry.Append("VentilazioneGenerale,")
        qry.Append("VentilazionePercentuale,")
        qry.Append("Chiusa,")
        qry.Append("ill_ModificaOreILL,")
        qry.Append("ill_OreILL,")
        qry.Append("ill_Wp,")
        qry.Append("DIAGNOSI_RiduciQhr,")
        qry.Append("Ill_WpPersonale,")
        qry.Append("Ill_impostaWpPersonale,")
        qry.Append("TipoStruttura,")
        qry.Append("hSett,")
        qry.Append("nGiorni,")
        qry.Append("n50")
        ' A column added to the list needs its @_c name at the same position here, and the same
        ' name in the UPDATE, or the values shift onto the wrong columns.
        qry.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c19,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73,@_c74,@_c75,@_c76,@_c77,@_c78,@_c79,@_c80,@_c81,@_c83,@_c84,@_c85,@_c86,@_c87,@_c88,@_c89,@_c90,@_c91,@_c94,@_c95,@_c96,@_c97,@_c98,@_c99)")

    End Sub
    Private Sub writeOnDB_Update2(ByVal qry As System.Text.StringBuilder)

        qry.Append("UPDATE [Zoneriscaldate2] SET ")
        qry.Append("boolUmidificazione_Presente=@_c2,")
        qry.Append("boolDeumidificazione_Presente=@_c3,")
        qry.Append("boolUmDeum_Dettagliata=@_c4,")
        qry.Append("UmDeum_PortataMassica_NCoperti=@_c5,")
        qry.Append("boolRaffrescamentoPresente=@_c19,")
        qry.Append("UmDeum_TipoAttivita=@_c32,")
        qry.Append("boolSI_H_ConPriorita=@_c33,")
        qry.Append("boolSI_C_ConPriorita=@_c34,")
        qry.Append("MEMO_TipoAttivitaACS_2013=@_c35,")
        qry.Append("boolRamificazioni_H_ConPriorita=@_c36,")
        qry.Append("boolRamificazioni_C_ConPriorita=@_c37,")
        qry.Append("boolDatiTailored=@_c38,")
        qry.Append("specificHeatCapacityAirForniture=@_c39,")
        qry.Append("minHumSetPoint=@_c40,")
        qry.Append("maxHumSetPoint=@_c41,")
        qry.Append("convectiveFracInternal=@_c42,")
        qry.Append("convectiveFracSolar=@_c43,")
        qry.Append("convectiveFracH=@_c44,")
        qry.Append("convectiveFracC=@_c45,")
        qry.Append("FreeFloatingVent=@_c46,")
        qry.Append("UMVent=@_c47,")
        qry.Append("FreeFloatingIGains=@_c48,")
        qry.Append("UMIGains=@_c49,")
        qry.Append("FreeFloatingMoisture=@_c50,")
        qry.Append("FreeFloatingAuto=@_c51,")
        qry.Append("RecuperoCaloreDocce=@_c52,")
        qry.Append("EffScambiatore=@_c53,")
        qry.Append("NrDocceRcupero=@_c54,")
        qry.Append("NrDocceSenzaRcupero=@_c55,")
        qry.Append("NrVasche=@_c56,")
        qry.Append("QwSpecificato=@_c57,")
        qry.Append("Qw1=@_c58,")
        qry.Append("Qw2=@_c59,")
        qry.Append("Qw3=@_c60,")
        qry.Append("Qw4=@_c61,")
        qry.Append("Qw5=@_c62,")
        qry.Append("Qw6=@_c63,")
        qry.Append("Qw7=@_c64,")
        qry.Append("Qw8=@_c65,")
        qry.Append("Qw9=@_c66,")
        qry.Append("Qw10=@_c67,")
        qry.Append("Qw11=@_c68,")
        qry.Append("Qw12=@_c69,")
        qry.Append("boolIlluminazionePresente=@_c70,")
        qry.Append("boolIlluminazionePresente_DiZona=@_c71,")
        qry.Append("Ill_PotenzaTotaleIlluminazioneArtificiale=@_c72,")
        qry.Append("Ill_TipoIlluminamentoAmbiente=@_c73,")
        qry.Append("Ill_TipoSistemaControlloLuceArtificiale=@_c74,")
        qry.Append("Ill_TipoSistemaControlloPresenza=@_c75,")
        qry.Append("Ill_boolAccensioneContemporaneaApparecchi=@_c76,")
        qry.Append("Ill_TipoVetroSerramenti=@_c77,")
        qry.Append("Ill_FattoreIlluminamentoCostante=@_c78,")
        qry.Append("Ill_faPersonale=@_c79,")
        qry.Append("Ill_impostafaPersonale=@_c80,")
        qry.Append("ill_UsaCENED2=@_c81,")
        qry.Append("ill_TipoLampada=@_c83,")
        qry.Append("boolVentilazione_DiZona=@_c84,")
        qry.Append("VentilazioneGenerale=@_c85,")
        qry.Append("VentilazionePercentuale=@_c86,")
        qry.Append("Chiusa=@_c87,")
        qry.Append("ill_ModificaOreILL=@_c88,")
        qry.Append("ill_OreILL=@_c89,")
        qry.Append("ill_Wp=@_c90,")
        qry.Append("DIAGNOSI_RiduciQhr=@_c91,")
        qry.Append("Ill_WpPersonale=@_c94,")
        qry.Append("Ill_impostaWpPersonale=@_c95,")
        qry.Append("TipoStruttura=@_c96,")
        qry.Append("hSett=@_c97,")
        qry.Append("nGiorni=@_c98,")
        qry.Append("n50=@_c99")

        qry.Append(" WHERE ")
        qry.Append("[IDZona]=@_c0")
    End Sub

    ''' <summary>
    ''' Writes the row of the second zone table on the caller's connection, which it neither opens
    ''' nor closes. When nuova is True it runs the INSERT; otherwise it updates the row whose IDZona
    ''' equals Me.Id. Errors are logged and not rethrown, so a failure here does not undo the
    ''' main-table write already done.
    ''' </summary>
    Private Function writeOnDB2(ByVal connection As SqlCeConnection, ByVal nuova As Boolean) As Integer
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try

                Dim qry As New System.Text.StringBuilder
                If (nuova = False) Then
                    writeOnDB_Update2(qry)
                    cmd.CommandText = qry.ToString
                    ' @_c0 is added only for the UPDATE; the INSERT takes the zone id through the
                    ' @_c1 column instead.
                    cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.Id
                Else
                    writeOnDB_Insert2(qry)
                    cmd.CommandText = qry.ToString
                End If
                ' The values for all @_c names shared by the two statements are added here, after
                ' the text is chosen, whichever of the two statements was built.
                saveDataOnRecord2(cmd)

                cmd.ExecuteNonQuery()


            Catch ex As Exception
                TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Finally
            End Try

        End Using

    End Function


#End Region



End Class
End Namespace
