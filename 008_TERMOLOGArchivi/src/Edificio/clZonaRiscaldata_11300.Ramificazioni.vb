' Loads a heated zone's fields from one database row, and maintains zone-related rows in a SQL
' Server Compact database through shared methods that open a write connection, run SQL commands
' and close it. Instance members then walk the zone's rooms and their dispersions, and filter the
' zone's heating (H), hot-water (W) and cooling (C) branch lists by state, active flag and plant
' GUID. Filters always return a new collection, empty rather than Nothing. The loader must run
' before the queries, because it fills the rooms and ends by calling Recupera_Ramificazioni_2013.
Imports System.Data.SqlServerCe

Namespace Edificio

    Partial Public Class clZonaRiscaldata_11300
        Implements ICloneable

        'APRILE 2012
        Public Sub RecuperaDatiZR_1TABELLA_e_Locali(ByVal connection As SqlCeConnection, ByVal rsZone As SqlCeDataReader, ByVal recuperaAncheLocali As Boolean, ByVal recuperaAncheDispersioni As Boolean, Optional ByVal StoCalcolando_DIAGNOSI As Boolean = False)
            ' With On Error Resume Next, a missing column or failed cast skips only that
            ' statement, so the remaining fields still load and the field keeps its earlier value.
            On Error Resume Next

            ' Id is set first because CaricaLocaliDaDB below receives it to pick this zone's
            ' rooms.
            Id = rsZone("IDZona")
            If rsZone("Descrizione") IsNot System.DBNull.Value Then Descrizione = rsZone("Descrizione")
            If rsZone("Classificazione") IsNot System.DBNull.Value Then Classificazione = rsZone("Classificazione")
            If rsZone("SubClassificazione") IsNot System.DBNull.Value Then SubClassificazione = rsZone("SubClassificazione")
            ' A missing or negative subclassification falls back to the residential-building
            ' value, so later code always sees a valid enum member.
            If SubClassificazione < 0 Then SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali
            If rsZone("VolumeNetto") IsNot System.DBNull.Value Then VolumeNetto = rsZone("VolumeNetto")
            If rsZone("cmbClasseSchermatura") IsNot System.DBNull.Value Then cmbClasseSchermatura = rsZone("cmbClasseSchermatura")
            If rsZone("cmbTipoCostruzione") IsNot System.DBNull.Value Then cmbTipoCostruzione = rsZone("cmbTipoCostruzione")
            If rsZone("cmbMassaEdificio") IsNot System.DBNull.Value Then cmbMassaEdificio = rsZone("cmbMassaEdificio")
            If rsZone("cmbCadutaTempAttenuazione") IsNot System.DBNull.Value Then cmbCadutaTempAttenuazione = rsZone("cmbCadutaTempAttenuazione")
            If rsZone("cmbTempoRipresa") IsNot System.DBNull.Value Then cmbTempoRipresa = rsZone("cmbTempoRipresa")
            If rsZone("fRH") IsNot System.DBNull.Value Then fRH = rsZone("fRH")
            ' Rooms, and optionally their dispersions, are loaded only on request. Otherwise
            ' collLocali keeps whatever it held before, which the dispersion properties and the
            ' wall query below iterate.
            If recuperaAncheLocali Then
                collLocali = New clCollezioneLocali_11300(progettoCorrente, folderTemp)
                collLocali.CaricaLocaliDaDB(Id, recuperaAncheDispersioni, connection, False)
            End If
            If rsZone("GUID_UI") IsNot System.DBNull.Value Then
                GUID_UI = rsZone("GUID_UI")
            End If
            If rsZone("boolACSassente") IsNot System.DBNull.Value Then boolACSassente = rsZone("boolACSassente")
            If rsZone("GUID") IsNot System.DBNull.Value Then '01/03/2023
                GUID = rsZone("GUID")
            End If
            ' An empty GUID, whether from a null column or a stored empty string, is replaced with
            ' a freshly generated one, so each loaded zone ends up with a non-empty identifier.
            If GUID = "" Then GUID = System.Guid.NewGuid.ToString '01/03/2023
            If rsZone("boolGeometriaGrafica") IsNot System.DBNull.Value Then boolGeometriaGrafica = rsZone("boolGeometriaGrafica") 'SPOSTATO QUI AL068 NON AVEVA SENSO MESSO SOTTO!
            If rsZone("Volume") IsNot System.DBNull.Value Then VolumeLordo = rsZone("Volume")
            If rsZone("supUtile") IsNot System.DBNull.Value Then SupUtile = rsZone("supUtile")
            If rsZone("supLorda") IsNot System.DBNull.Value Then SupLorda = rsZone("supLorda")
            If rsZone("Hmedia") IsNot System.DBNull.Value Then HMediaNetta = rsZone("Hmedia")
            If rsZone("HmediaLorda") IsNot System.DBNull.Value Then HMediaLorda = rsZone("HmediaLorda")
            If rsZone("TInt") IsNot System.DBNull.Value Then TempIntRiscaldamento = rsZone("TInt")
            If rsZone("TIntEstivo") IsNot System.DBNull.Value Then TempIntRaffrescamento = rsZone("TIntEstivo")
            If rsZone("CPLUS_Umidita_Estiva") IsNot System.DBNull.Value Then Umidita_Estiva = rsZone("CPLUS_Umidita_Estiva")
            If rsZone("CPLUS_Umidita_Invernale") IsNot System.DBNull.Value Then Umidita_Invernale = rsZone("CPLUS_Umidita_Invernale")
            If rsZone("Qint_11300") IsNot System.DBNull.Value Then QInt_2012_e_DIAGNOSI = rsZone("Qint_11300")
            If rsZone("tetaEr_11300") IsNot System.DBNull.Value Then tetaEr = rsZone("tetaEr_11300")
            If rsZone("tetaO_11300") IsNot System.DBNull.Value Then _tetaO = rsZone("tetaO_11300")

            ' The tabular heat capacity is read from the row only when the project does not
            ' compute it analytically. In analytic mode the input is forced to 0, so a stale
            ' stored value cannot be used.
            If Not progettoCorrente.boolAnalitico_CapacitaTermica Then
                CmTabellare_INPUT_kJ_m2K = (rsZone("Cm_11300")) '25/02/2021
            Else
                CmTabellare_INPUT_kJ_m2K = 0
            End If

            ' Distribution and hot-water fields come from the same reader row, so this call must
            ' happen while rsZone is still positioned on the zone's record.
            RecuperaDatiZR_Distribuzione_ACS_1TABELLA(rsZone)

            If rsZone("cmbIntonaco_11300") IsNot System.DBNull.Value Then cmbIntonaco_11300 = rsZone("cmbIntonaco_11300")
            If rsZone("cmbIsolamento_11300") IsNot System.DBNull.Value Then cmbIsolamento_11300 = rsZone("cmbIsolamento_11300")
            If rsZone("cmbParetiEsterne_11300") IsNot System.DBNull.Value Then cmbParetiEsterne_11300 = rsZone("cmbParetiEsterne_11300")
            If rsZone("cmbPavimenti_11300") IsNot System.DBNull.Value Then cmbPavimenti_11300 = rsZone("cmbPavimenti_11300")
            If rsZone("cmbNPiani_11300") IsNot System.DBNull.Value Then cmbNPiani_11300 = rsZone("cmbNPiani_11300")
            If rsZone("cmbPermeabilitaInvolucro") IsNot System.DBNull.Value Then cmbPermeabilitaInvolucro_2013 = rsZone("cmbPermeabilitaInvolucro")
            If rsZone("cmbEsposizione") IsNot System.DBNull.Value Then cmbEsposizione_2013 = rsZone("cmbEsposizione")

            ' The stored hot-water need is kept only for a diagnosis calculation. Every other load
            ' resets it to 0, even when the column holds a value.
            If StoCalcolando_DIAGNOSI Then
                If rsZone("QhW_11300") IsNot System.DBNull.Value Then Qh_w_kWh_2012_e_DIAGNOSI = rsZone("QhW_11300")
            Else
                Qh_w_kWh_2012_e_DIAGNOSI = 0
            End If

            ' Branches are rebuilt last, after every zone field above has been assigned.
            Recupera_Ramificazioni_2013()
        End Sub


        ''' <summary>
        ''' Sets the lighting-present flag on each listed zone and clears the per-zone lighting flag
        ''' on the same rows. An empty list opens and closes the connection without running any
        ''' update.
        ''' </summary>
        Public Shared Sub Illuminazione_AdeguaAlControlloDiZona(ByVal nomeDB As String, ByVal listaId As Generic.List(Of Integer), ByVal illuminazionePresente As Boolean)
            On Error Resume Next

            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

            Dim cmdsql As String
            Dim strValore As String
            ' The boolean is written as the literal 1 or 0, because the value is placed directly
            ' into the SQL text.
            If illuminazionePresente Then strValore = "1" Else strValore = "0"

            ' Each zone gets its own UPDATE, and a failing one is skipped by On Error Resume Next
            ' without stopping the rest.
            For i = 0 To listaId.Count - 1
                cmdsql = String.Format("UPDATE ZoneRiscaldate2 SET boolIlluminazionePresente={0}, boolIlluminazionePresente_DiZona=0  WHERE IdZona ={1}", strValore, listaId(i).ToString)
                Using comando As SqlCeCommand = connection.CreateCommand
                    comando.CommandText = cmdsql
                    comando.ExecuteNonQuery() 'execute query
                End Using
            Next
            connection.Close()
        End Sub


        ''' <summary>
        ''' 21/02/2018
        ''' cancella tutte le tracce di zone riscaldata e locali
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub EliminaTracce_ZR_LOCALI(ByVal Edificio As Edificio, ByVal progettoCorrente As clProgetto, ByVal IDZona As Integer, ByVal folderTemp As String, ByVal nomeDB As String)
            ' Non-positive IDs are rejected before any connection is opened, so nothing is deleted
            ' for an unsaved zone.
            On Error Resume Next
            If IDZona <= 0 Then Exit Sub

            '13/05/2020
            Dim connection As SqlCeConnection
            connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

            ' The zone is stored across two tables, ZoneRiscaldate and ZoneRiscaldate2, and both
            ' rows are deleted by IdZona.
            Using comando As SqlCeCommand = connection.CreateCommand

                'Elimino la zona
                comando.CommandText = "DELETE FROM ZoneRiscaldate WHERE IdZona = " & IDZona
                comando.ExecuteNonQuery()
                comando.CommandText = "DELETE FROM ZoneRiscaldate2 WHERE IdZona = " & IDZona
                comando.ExecuteNonQuery()
            End Using

            Elimina_XMLUmDeum(folderTemp, IDZona) '11/05/2020

            'Elimino i Locali
            Dim rsLocale As SqlCeDataReader
            ' Room rows are read before they are deleted, because each room's ventilation XML file
            ' is removed using its IdLocale, which is gone once the rows are deleted.
            Using comando As SqlCeCommand = connection.CreateCommand
                comando.CommandText = "SELECT * FROM Locali WHERE idZona=" & IDZona
                rsLocale = comando.ExecuteReader()
                Do While rsLocale.Read
                    clLocale_11300.Elimina_XMLVentilazione(folderTemp, rsLocale("IdLocale"))
                Loop
                rsLocale.Close()
            End Using

            Using comando As SqlCeCommand = connection.CreateCommand
                comando.CommandText = "DELETE FROM Locali WHERE IdZona = " & IDZona
                comando.ExecuteNonQuery()
            End Using

            ' Solar gains for the zone are removed on the same open connection, before the
            ' dispersion rows.
            clCollezioneApportiSolari.EliminaApporti(connection, IDZona, 0)

            'Elimino le dispersioni
            Using comando As SqlCeCommand = connection.CreateCommand
                comando.CommandText = "DELETE FROM Dispersioni WHERE IdZona = " & IDZona
                comando.ExecuteNonQuery()
            End Using

            '21/02/2018 ELIMINA COMPOSIZIONE
            Edificio.Tubazioni_ACQUA_Utenza_Secondario_H.EliminaTubazioni_EliminataZonaRiscaldata_2013(IDZona)
            ' Pipes tied to the zone are removed from every building-level water network:
            ' secondary H, W and C, and tertiary H and C.
            Edificio.Tubazioni_ACQUA_Terziario_H.EliminaTubazioni_EliminataZonaRiscaldata_2013(IDZona)
            Edificio.Tubazioni_ACQUA_Utenza_Secondario_W.EliminaTubazioni_EliminataZonaRiscaldata_2013(IDZona)
            Edificio.Tubazioni_ACQUA_Utenza_Secondario_C.EliminaTubazioni_EliminataZonaRiscaldata_2013(IDZona)
            Edificio.Tubazioni_ACQUA_Terziario_C.EliminaTubazioni_EliminataZonaRiscaldata_2013(IDZona)
            ' Hot-water plants also carry their own distribution pipes, so each plant's list is
            ' cleaned too.
            For Each SI In Edificio.SistemiImpiantistici_W
                SI.Distribuzione.Tubazioni.EliminaTubazioni_EliminataZonaRiscaldata_2013(IDZona)
            Next

            'elimino le ramificazioni
            Elimina_XMLRamificazioni(folderTemp, IDZona)

            ' The connection was opened here, so it is closed here after all the deletions and
            ' file removals.
            connection.Close()
        End Sub


        ''' <summary>
        ''' Writes net usable area and net volume for one zone. A caller's connection is reused and
        ''' left open. Without one, a connection is opened here and closed at the end.
        ''' </summary>
        Public Shared Sub AggiornaSuVn(ByVal Su As Double, ByVal Vn As Double, ByVal idzona As Integer, ByVal nomeDB As String, Optional ByVal connection As SqlCeConnection = Nothing)
            On Error Resume Next
            ' aperta_qui records ownership, so only a connection opened in this method is closed
            ' by it.
            Dim aperta_qui As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                aperta_qui = True
            End If

            ' A missing, closed or broken connection ends the method silently without writing
            ' anything.
            If connection Is Nothing OrElse connection.State = System.Data.ConnectionState.Closed OrElse connection.State = System.Data.ConnectionState.Broken Then Exit Sub

            Using comando As SqlCeCommand = connection.CreateCommand
                ' Str always uses a period as decimal separator and adds a leading space for
                ' non-negative numbers. For example, Su = 12.5 gives " 12.5", which Trim turns
                ' into "12.5" for the SQL text.
                comando.CommandText = "UPDATE ZoneRiscaldate SET supUtile=" & Str(Su).Trim & ", VolumeNetto=" & Str(Vn).Trim & " WHERE idZona=" & idzona.ToString
                comando.ExecuteNonQuery()
            End Using

            If aperta_qui Then connection.Close()
        End Sub


        ''' <summary>
        ''' Same ownership rule as AggiornaSuVn, but writes all six geometry values: net and gross
        ''' area, net and gross volume, and net and gross mean height.
        ''' </summary>
        Public Shared Sub AggiornaSV(ByVal Su As Double, ByVal Vn As Double, ByVal Sl As Double, ByVal Vl As Double, ByVal Hn As Double, ByVal Hl As Double, ByVal idzona As Integer, ByVal nomeDB As String, Optional ByVal connection As SqlCeConnection = Nothing)
            On Error Resume Next

            Dim aperta_qui As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                aperta_qui = True
            End If

            If connection Is Nothing OrElse connection.State = System.Data.ConnectionState.Closed OrElse connection.State = System.Data.ConnectionState.Broken Then Exit Sub

            Using comando As SqlCeCommand = connection.CreateCommand
                Dim cmdsql As String = "UPDATE ZoneRiscaldate SET supUtile={0},SupLorda={1}, VolumeNetto={2},Volume={3}, Hmedia={4},HmediaLorda={5} WHERE idZona={6}"
                ' These Str values are not trimmed. The leading space Str adds still leaves a
                ' valid SQL number, for example "supUtile= 12.5".
                cmdsql = String.Format(cmdsql, Str(Su), Str(Sl), Str(Vn), Str(Vl), Str(Hn), Str(Hl), idzona.ToString)
                comando.CommandText = cmdsql
                comando.ExecuteNonQuery()
            End Using

            If aperta_qui Then connection.Close()
        End Sub


        ''' <summary>
        ''' True as soon as any room has at least one dispersion. An empty room collection gives
        ''' False.
        ''' </summary>
        Public ReadOnly Property HaDispersioni() As Boolean
            Get
                Dim dispersione As clLocale_11300
                For Each dispersione In collLocali
                    If dispersione.collDispersioni.Count > 0 Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property


        ''' <summary>
        ''' A dispersion counts when its direction matches the external or ground direction,
        ''' ignoring case, or when it faces an unheated zone. The first match returns True.
        ''' </summary>
        Public ReadOnly Property HaDispersioniDisperdenti() As Boolean
            Get
                Dim locale As clLocale_11300
                For Each locale In collLocali
                    For Each disp As clDispersione_11300 In locale.collDispersioni
                        '20/09/2023
                        'e uno che disperde!
                        If disp.Verso.ToLower = TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(TERMOLOG.Archivi.ClGlobal.E_VERSO.ESTERNO).ToLower Then
                            Return True
                        End If
                        If disp.Verso.ToLower = TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(TERMOLOG.Archivi.ClGlobal.E_VERSO.TERRENO).ToLower Then
                            Return True
                        End If
                        '21/11/2018 aff.termica maggiori
                        If disp.Verso_ZNR Then
                            Return True
                        End If
                    Next
                Next
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Returns on the first opaque dispersion whose structure is flagged as a Trombe wall, and
        ''' hands that dispersion back through the ByRef parameter.
        ''' </summary>
        Public Function PresenteAlmenoUnMuroTrombe(Optional ByRef dispMuroTrombe As clDispersione_11300 = Nothing) As Boolean
            On Error Resume Next
            Dim presente As Boolean = False
            ' The out parameter is reset first, so a False result always comes with Nothing.
            dispMuroTrombe = Nothing

            For Each locale In collLocali
                For Each disp As clDispersione_11300 In locale.collDispersioni
                    If disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                        ' Only opaque structures are looked up in the project properties. Other
                        ' dispersion types are skipped without a lookup.
                        Dim strutt As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                        If strutt.muroTrombe = True Then
                            dispMuroTrombe = disp
                            presente = True
                            Return presente
                        End If
                        strutt = Nothing
                    End If
                Next
            Next
            Return presente
        End Function

        ''' <summary>
        ''' Active cooling branches in the given state. A zone without cooling gets an empty
        ''' collection whatever branches it stores.
        ''' </summary>
        Public Function Get_Ramificazioni_C_Attive(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_C
            Dim collezione As New cl_Collezione_Ramificazioni_C

            If Not boolRaffrescamentoPresente Then
                Return collezione
            End If

            If Ramificazioni_C Is Nothing Then
                Return collezione
            End If

            ' The branch must match both the state string and the active flag.
            collezione.AddRange(From _Ramificazione_C As cl_Ramificazione_C In Me.Ramificazioni_C Where _Ramificazione_C.Stato = _Stato_ And _Ramificazione_C.boolAttiva_2013 = True)

            Return collezione
        End Function
        ''' <summary>
        ''' Unlike the active version, this returns every branch in the state, active or not, and
        ''' does not check whether the zone has cooling.
        ''' </summary>
        Public Function Get_Ramificazioni_C(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_C
            Dim collezione As New cl_Collezione_Ramificazioni_C

            If Ramificazioni_C Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_C As cl_Ramificazione_C In Me.Ramificazioni_C Where _Ramificazione_C.Stato = _Stato_)

            Return collezione
        End Function
        ''' <summary>
        ''' The loop runs backwards so that RemoveAt does not shift items not yet visited. With
        ''' states A, B, B and STATO = B, indices 2 and then 1 are removed, leaving A.
        ''' </summary>
        Public Sub Remove_Ramificazioni_C(ByVal STATO As String)
            On Error Resume Next
            For i = Ramificazioni_C.Count - 1 To 0 Step -1
                If Ramificazioni_C(i).Stato = STATO Then Ramificazioni_C.RemoveAt(i)
            Next
        End Sub

        ''' <summary>
        ''' When hot water is marked absent, on the zone or on the whole project, only
        ''' non-residential zones get an empty result. Residential zones still return their active
        ''' branches. For example, boolACSassente True with E_Residenziale True still reaches the
        ''' filter.
        ''' </summary>
        Public Function Get_Ramificazioni_W_Attive(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_W
            Dim collezione As New cl_Collezione_Ramificazioni_W

            If boolACSassente OrElse ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                If Not E_Residenziale Then
                    Return collezione
                End If
            End If

            If Ramificazioni_W Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_W As cl_Ramificazione_W In Me.Ramificazioni_W Where _Ramificazione_W.Stato = _Stato_ And _Ramificazione_W.boolAttiva_2013 = True)

            Return collezione
        End Function
        ''' <summary>
        ''' Returns every hot-water branch in the state, with no check on the active flag or on
        ''' hot-water absence.
        ''' </summary>
        Public Function Get_Ramificazioni_W(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_W
            Dim collezione As New cl_Collezione_Ramificazioni_W

            If Ramificazioni_W Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_W As cl_Ramificazione_W In Me.Ramificazioni_W Where _Ramificazione_W.Stato = _Stato_)

            Return collezione
        End Function
        Public Sub Remove_Ramificazioni_W(ByVal STATO As String)
            On Error Resume Next
            For i = Ramificazioni_W.Count - 1 To 0 Step -1
                If Ramificazioni_W(i).Stato = STATO Then Ramificazioni_W.RemoveAt(i)
            Next
        End Sub

        ''' <summary>
        ''' Heating branches have no presence check, only the null check and the state and active
        ''' filters.
        ''' </summary>
        Public Function Get_Ramificazioni_H_Attive(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_H
            Dim collezione As New cl_Collezione_Ramificazioni_H

            If Ramificazioni_H Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_H As cl_Ramificazione_H In Me.Ramificazioni_H Where _Ramificazione_H.Stato = _Stato_ And _Ramificazione_H.boolAttiva_2013 = True)

            Return collezione
        End Function
        Public Function Get_Ramificazioni_H(Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_H
            Dim collezione As New cl_Collezione_Ramificazioni_H

            If Ramificazioni_H Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_H As cl_Ramificazione_H In Me.Ramificazioni_H Where _Ramificazione_H.Stato = _Stato_)

            Return collezione
        End Function
        ''' <summary>
        ''' Backward removal, as in Remove_Ramificazioni_C.
        ''' </summary>
        Public Sub Remove_Ramificazioni_H(ByVal STATO As String)
            On Error Resume Next
            For i = Ramificazioni_H.Count - 1 To 0 Step -1
                If Ramificazioni_H(i).Stato = STATO Then Ramificazioni_H.RemoveAt(i)
            Next
        End Sub

        ''' <summary>
        ''' Returns the first active hot-water branch in the state, or Nothing. Unlike
        ''' Get_Ramificazioni_W_Attive, only the zone's own absence flag is checked, so a
        ''' residential zone without hot water also gets Nothing.
        ''' </summary>
        Public Function Get_Ramificazione_W_Attiva(Optional _Stato_ As String = "STATODIFATTO") As cl_Ramificazione_W
            '20/02/2018
            On Error Resume Next
            If boolACSassente Then Return Nothing
            If Ramificazioni_W Is Nothing Then Return Nothing
            For Each Ramificazione As cl_Ramificazione_W In Ramificazioni_W
                If Ramificazione.Stato = _Stato_ Then
                    If Ramificazione.boolAttiva_2013 Then
                        Return Ramificazione
                    End If
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The GUID of the hot-water plant serving the zone, taken from the first active branch.
        ''' When no branch qualifies, the result is an empty string.
        ''' </summary>
        Public Function Get_SIW(Optional _Stato_ As String = "STATODIFATTO") As String
            '20/02/2018
            On Error Resume Next
            Dim ramific As cl_Ramificazione_W = Get_Ramificazione_W_Attiva(_Stato_)
            If ramific IsNot Nothing Then Return ramific.GUID_SI
            Return ""
        End Function

        ''' <summary>
        ''' True when at least one active branch in the state points to the plant. These helpers
        ''' inherit each filter's gating, so a zone without cooling never uses a cooling plant.
        ''' </summary>
        Public Function Get_Utilizza_Un_SI_W(ByVal GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As Boolean
            Return Me.Get_Ramificazioni_W_Attive_Di_Un_SI_W(GUID_SI, _Stato_).Count > 0
        End Function
        Public Function Get_Utilizza_Un_SI_C(ByVal GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As Boolean
            Return Me.Get_Ramificazioni_C_Attive_Di_Un_SI_C(GUID_SI, _Stato_).Count > 0
        End Function
        Public Function Get_Utilizza_Un_SI_H(ByVal GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As Boolean
            Return Me.Get_Ramificazioni_H_Attive_Di_Un_SI_H(GUID_SI, _Stato_).Count > 0
        End Function

        ''' <summary>
        ''' Branches linked to the plant in any state, active or not.
        ''' </summary>
        Public Function Get_Ramificazioni_H_Di_Un_SI_H(ByVal GUID_SI As String) As cl_Collezione_Ramificazioni_H
            Dim collezione As New cl_Collezione_Ramificazioni_H

            If Ramificazioni_H Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_H As cl_Ramificazione_H In Me.Ramificazioni_H Where _Ramificazione_H.GUID_SI = GUID_SI)

            Return collezione
        End Function
        ''' <summary>
        ''' Combines all three filters: state, plant GUID and active flag.
        ''' </summary>
        Public Function Get_Ramificazioni_H_Attive_Di_Un_SI_H(ByVal GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_H
            Dim collezione As New cl_Collezione_Ramificazioni_H

            If Ramificazioni_H Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_H As cl_Ramificazione_H In Me.Ramificazioni_H Where _Ramificazione_H.Stato = _Stato_ And _Ramificazione_H.GUID_SI = GUID_SI And _Ramificazione_H.boolAttiva_2013 = True)

            Return collezione
        End Function
        ''' <summary>
        ''' Hot-water branches of the plant in any state, ignoring the active flag and hot-water
        ''' absence.
        ''' </summary>
        Public Function Get_Ramificazioni_W_Di_Un_SI_W(ByVal GUID_SI As String) As cl_Collezione_Ramificazioni_W
            Dim collezione As New cl_Collezione_Ramificazioni_W

            If Ramificazioni_W Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_W As cl_Ramificazione_W In Me.Ramificazioni_W Where _Ramificazione_W.GUID_SI = GUID_SI)

            Return collezione
        End Function
        ''' <summary>
        ''' Unlike Get_Ramificazioni_W_Attive, the zone's hot-water absence flag here empties the
        ''' result even for residential zones.
        ''' </summary>
        Public Function Get_Ramificazioni_W_Attive_Di_Un_SI_W(ByVal GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_W
            Dim collezione As New cl_Collezione_Ramificazioni_W

            If boolACSassente Then Return collezione
            If Ramificazioni_W Is Nothing Then Return collezione

            collezione.AddRange(From _Ramificazione_W As cl_Ramificazione_W In Me.Ramificazioni_W Where _Ramificazione_W.Stato = _Stato_ And _Ramificazione_W.GUID_SI = GUID_SI And _Ramificazione_W.boolAttiva_2013 = True)

            Return collezione
        End Function
        ''' <summary>
        ''' Cooling branches of the plant in any state, with no check on whether cooling is present.
        ''' </summary>
        Public Function Get_Ramificazioni_C_Di_Un_SI_C(ByVal GUID_SI As String) As cl_Collezione_Ramificazioni_C
            Dim collezione As New cl_Collezione_Ramificazioni_C

            If Ramificazioni_C Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_C As cl_Ramificazione_C In Me.Ramificazioni_C Where _Ramificazione_C.GUID_SI = GUID_SI)

            Return collezione
        End Function
        ''' <summary>
        ''' Needs cooling present on the zone, then filters by state, plant GUID and active flag.
        ''' </summary>
        Public Function Get_Ramificazioni_C_Attive_Di_Un_SI_C(ByVal GUID_SI As String, Optional _Stato_ As String = "STATODIFATTO") As cl_Collezione_Ramificazioni_C
            Dim collezione As New cl_Collezione_Ramificazioni_C

            If Not boolRaffrescamentoPresente Then
                Return collezione
            End If

            If Ramificazioni_C Is Nothing Then
                Return collezione
            End If

            collezione.AddRange(From _Ramificazione_C As cl_Ramificazione_C In Me.Ramificazioni_C Where _Ramificazione_C.Stato = _Stato_ And _Ramificazione_C.GUID_SI = GUID_SI And _Ramificazione_C.boolAttiva_2013 = True)

            Return collezione
        End Function

        ''' <summary>
        ''' A heating plant counts as used when the zone has an active heating branch in the state
        ''' pointing to the plant's GUID_SI_H.
        ''' </summary>
        Public Function Get_Utilizza_Una_CT_H(ByVal CT As cl_CentraleTermica, Optional _Stato_ As String = "STATODIFATTO") As Boolean

            If Get_Utilizza_Un_SI_H(CT.GUID_SI_H, _Stato_) Then Return True

            Return False
        End Function

    End Class
End Namespace
