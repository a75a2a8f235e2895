Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe

Namespace Edificio

    ''' <summary>
    ''' List of the heated zones (tables ZoneRiscaldate and ZoneRiscaldate2), each with its rooms
    ''' and their heat-loss structures when asked. The project and temp folder given here are passed
    ''' on to every zone it loads.
    ''' </summary>
    Public Class clCollezione_ZoneRiscaldate
        Inherits List(Of clZonaRiscaldata_11300)

        Public Enum E_FILTRO
            NESSUN_FILTRO = 0
            ''' <summary>only the zones of the real-estate unit whose GUID is given</summary>
            UI = 1
            ' named by part 012 (heat accounting)
            AttivatoH_2013 = 2
            ' named by part 021 (the design calculation of one heated zone): only the zone whose GUID is given
            ZR = 3
            ' named by part 021 (the buildings' summary): the zones of the building given; the project's database holds that one building, so every zone
            per_EDIFICIO = 4
            ' used by 021 ctrImpianto_Wizard_H.vb, clStampaDiagnosiConsip.vb
            _05_Per_TipoEdificio = 5
            SOLO_RISCALDAMENTO = 6
        End Enum

        Private progettocorrente As clProgetto
        Private folderTemp As String = ""
        Private StoCalcolando_DIAGNOSI As Boolean

        ''' <summary>
        ''' With StoCalcolando_DIAGNOSI the zones also read their stored QhW, as for a diagnosis.
        ''' </summary>
        Public Sub New(ByVal _progettocorrente As clProgetto, ByVal _folderTemp As String, Optional ByVal _StoCalcolando_DIAGNOSI As Boolean = False)
            MyBase.New()
            progettocorrente = _progettocorrente
            folderTemp = _folderTemp
            StoCalcolando_DIAGNOSI = _StoCalcolando_DIAGNOSI
        End Sub

        ''' <summary>
        ''' Loads the zones of the current report database (or of the given connection, which stays
        ''' open): all of them, or with E_FILTRO.UI those whose GUID_UI is guid. Rooms and their
        ''' dispersions are loaded only when asked; ordina sorts by IDZona.
        ''' </summary>
        Public Sub RetrieveFromDB(ByVal connection As SqlCeConnection, ByVal filtro As E_FILTRO, ByVal edificio As Edificio, Optional ByVal guid As String = "",
                                  Optional ByVal recuperaAncheLocali As Boolean = False, Optional ByVal recuperaAncheDispersioni As Boolean = False, Optional ByVal ordina As Boolean = False)
            On Error Resume Next
            Clear()

            Dim isConnectionLocal As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(Programma.Nome_dbRelazioneCorrente(folderTemp))
                isConnectionLocal = True
            End If
            If Not (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return

            Using cmd = connection.CreateCommand
                cmd.CommandText = "SELECT * FROM ZoneRiscaldate"
                If filtro = E_FILTRO.UI Then
                    cmd.CommandText &= " WHERE GUID_UI=@guid"
                    cmd.Parameters.AddWithValue("@guid", guid & "")
                ElseIf filtro = E_FILTRO.ZR Then
                    cmd.CommandText &= " WHERE GUID=@guid"
                    cmd.Parameters.AddWithValue("@guid", guid & "")
                End If
                If ordina Then cmd.CommandText &= " ORDER BY IDZona ASC"
                Dim reader = cmd.ExecuteReader
                While reader.Read
                    Dim z As New clZonaRiscaldata_11300(progettocorrente, folderTemp)
                    z.RecuperaDatiZR_1TABELLA_e_Locali(connection, reader, recuperaAncheLocali, recuperaAncheDispersioni, StoCalcolando_DIAGNOSI)
                    Me.Add(z)
                End While
                reader.Close()

                ' The remaining settings of each zone are in ZoneRiscaldate2, keyed by the same IDZona.
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT * FROM ZoneRiscaldate2 WHERE IDZona=@id"
                cmd.Parameters.Add("@id", SqlDbType.Int)
                For Each z In Me
                    cmd.Parameters("@id").Value = z.Id
                    reader = cmd.ExecuteReader
                    If reader.Read Then z.RecuperaDatiZR_2TABELLA(reader)
                    reader.Close()
                Next
            End Using

            If isConnectionLocal Then connection.Close()
        End Sub

        ''' <summary>
        ''' The first loaded zone with this Id, or Nothing (as clCollezione_ZoneConfinanti.Find; List.Find(Predicate) stays).
        ''' </summary>
        Public Overloads Function Find(ByVal Id As Integer) As clZonaRiscaldata_11300
            For i = 0 To Me.Count - 1
                If Me(i).Id = Id Then Return Me(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The loaded zones that belong to the real-estate unit with this GUID.
        ''' </summary>
        Public Function Get_Zone_DiUI(ByVal guidUI As String) As List(Of clZonaRiscaldata_11300)
            Return Me.FindAll(Function(z) z.GUID_UI = guidUI)
        End Function

        ''' <summary>
        ''' Dispersions of the rooms of every loaded zone, or of the zones of one unit when guidUI
        ''' is not empty.
        ''' </summary>
        Public Function GetDispersioni(ByVal guidUI As String) As clCollezioneDispersioni_11300
            Dim coll As New clCollezioneDispersioni_11300(progettocorrente, folderTemp)
            For Each z In If(String.IsNullOrEmpty(guidUI), Me, Get_Zone_DiUI(guidUI))
                For Each l As clLocale_11300 In z.collLocali
                    coll.AddRange(l.collDispersioni)
                Next
            Next
            Return coll
        End Function

        Public Function GetDispersioni(ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal guidUI As String) As List(Of clDispersione_11300)
            Return GetDispersioni(guidUI).FindAll(Function(d) d.tipoStrutt = tipo)
        End Function

        Public Function GetDispersioni(ByVal IDStruttura As Integer, ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal guidUI As String) As List(Of clDispersione_11300)
            Return GetDispersioni(guidUI).FindAll(Function(d) d.tipoStrutt = tipo AndAlso d.IDStruttura = IDStruttura)
        End Function

        ''' <summary>
        ''' Heating btr,x of each dispersion (key IDDispersione) of the zones of guidUI, or of all
        ''' zones when guidUI is empty. A repeated id keeps its first value.
        ''' </summary>
        Public Function GetBtrx(ByVal guidUI As String) As Dictionary(Of Integer, Double)
            Dim d As New Dictionary(Of Integer, Double)
            For Each disp As clDispersione_11300 In GetDispersioni(guidUI)
                If Not d.ContainsKey(disp.IDDispersione) Then d.Add(disp.IDDispersione, disp.OutINV.btrx_Risc_2013)
            Next
            Return d
        End Function

        ''' <summary>
        ''' Applies a scenario's general ventilation setting to zone idZona of the working project
        ''' database, or to every zone when idZona is 0.
        ''' </summary>
        Public Shared Sub CalcolaVentilazioneConfronta(ByVal ventilazioneGenerale As String, ByVal guidScenario As String, ByVal idZona As Integer)
            On Error Resume Next
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(ClGlobal.File_DB)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "UPDATE ZoneRiscaldate2 SET VentilazioneGenerale=@v" & IIf(idZona > 0, " WHERE IDZona=@id", "")
                cmd.Parameters.AddWithValue("@v", ventilazioneGenerale & "")
                cmd.Parameters.AddWithValue("@id", idZona)
                cmd.ExecuteNonQuery()
            End Using
            connection.Close()
        End Sub

        ''' <summary>
        ''' The loaded zones with hot water (boolACSassente not set), as a collection of the same project.
        ''' </summary>
        Public Function Get_Zone_conACS() As clCollezione_ZoneRiscaldate
            Dim coll As New clCollezione_ZoneRiscaldate(progettocorrente, folderTemp, StoCalcolando_DIAGNOSI)
            coll.AddRange(Me.FindAll(Function(z) Not z.boolACSassente))
            Return coll
        End Function

        ''' <summary>
        ''' The loaded zones with cooling (boolRaffrescamentoPresente), as a collection of the same project.
        ''' </summary>
        Public Function Get_Zone_conRaffrescamento() As clCollezione_ZoneRiscaldate
            Dim coll As New clCollezione_ZoneRiscaldate(progettocorrente, folderTemp, StoCalcolando_DIAGNOSI)
            coll.AddRange(Me.FindAll(Function(z) z.boolRaffrescamentoPresente))
            Return coll
        End Function

        ''' <summary>
        ''' Called by 021's envelope calculation once the zones are loaded, before the rooms get their
        ''' ventilation data: the list is not added to afterwards, so its spare capacity is given back.
        ''' </summary>
        Public Sub Strippa()
            Me.TrimExcess()
        End Sub

    End Class

End Namespace
