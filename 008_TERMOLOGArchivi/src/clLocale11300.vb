' Shared routines that change the Locali, ZoneRiscaldate and Dispersioni tables through
' cl11300.connessioneDB, plus instance properties describing one room. Only SalvaDatiZonaLocale
' and RipristinaDatiZonaLocale open and close the connection themselves; every other routine
' expects it to be open already. Zone and room volume and useful area can be saved to semicolon
' files and written back later, scaled or offset, recomputed from net height, or totalled per
' zone. Every routine runs under On Error Resume Next, so a failing statement is skipped and the
' rest still run.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class clLocale11300
    Inherits cl11300

    Private _GUID As String

    Public Property Descrizione As String
    Public Property Tipologia As Integer
    Public Property Volume As Double
    Public Property Superficie As Double
    Public Property SupUtile As Double
    Public Property Hnetta As Double
    Public Property GUID As String
        Get
            Return _GUID
        End Get
        Set(value As String)
            _GUID = value

        End Set
    End Property
    Public Property Note As String
    Public Property ID As Integer
    Public Property IDZona As Integer

    ''' <summary>
    ''' guid is expected as "GUIDDispersione|idstruttura". The first part is bound as a parameter
    ''' and the second is put into the SQL text. Str writes the area with a period decimal, so the
    ''' SQL does not depend on culture. For example, "abc|7" with 12.5 sets area 12.5 on the row
    ''' with GUID abc and structure 7, unless its TipoStru is 4.
    ''' </summary>
    Public Shared Sub AggiornaSDisperdente(ByVal guid As String, ByVal sup As Single)
        On Error Resume Next
        Dim sql As String
        Dim Identificativo As String()
        Identificativo = guid.Split("|")

        sql = "UPDATE Dispersioni SET area={2} WHERE GUIDDispersione=@guid AND idstruttura={1} AND TipoStru<>4"

        sql = String.Format(sql, Identificativo(0), Identificativo(1), Str(sup))


        Using comand As SqlCeCommand = cl11300.connessioneDB.CreateCommand
            comand.CommandText = sql
            comand.Parameters.AddWithValue("@guid", If(Identificativo(0), ""))
            comand.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Writes one file for zones and one for rooms, deleting any old file first. Each record is
    ''' "id;volume;area;" and a null column leaves its field empty. For example, zone 3 with volume
    ''' 250.5 and a null area gives "3; 250.5;;". The same command is reused for the room query
    ''' after the first reader is closed.
    ''' </summary>
    Public Shared Sub SalvaDatiZonaLocale(ByVal nfz As String, ByVal nfl As String)
        On Error Resume Next
        Dim comand As SqlCeCommand
        Dim reader As SqlCeDataReader
        Dim sql As String
        Dim sb As StringBuilder
        Dim v As Double, su As Double
        cl11300.ApriConnessione(ClGlobal.folderTemp)
        If IO.File.Exists(nfz) Then
            IO.File.Delete(nfz)
        End If

        sb = New StringBuilder
        sql = "SELECT idzona,volume,SupUtile FROM ZoneRiscaldate"

        comand = cl11300.connessioneDB.CreateCommand
        comand.CommandText = sql
        reader = comand.ExecuteReader
        While reader.Read
            sb.Append(reader("idzona"))
            sb.Append(";")
            If IsDBNull(reader("volume")) = False Then
                v = CDbl(reader("volume"))
                sb.Append(Str(v))
            End If
            sb.Append(";")
            If IsDBNull(reader("SupUtile")) = False Then
                su = CDbl(reader("SupUtile"))
                sb.Append(Str(su))
            End If
            sb.Append(";")
        End While
        IO.File.WriteAllText(nfz, sb.ToString)

        reader.Close()

        If IO.File.Exists(nfl) Then
            IO.File.Delete(nfl)
        End If

        sb = New StringBuilder
        sql = "SELECT volume,sutile,idlocale FROM Locali"

        comand.CommandText = sql
        reader = comand.ExecuteReader
        While reader.Read
            sb.Append(reader("idlocale"))
            sb.Append(";")
            If IsDBNull(reader("volume")) = False Then
                v = CDbl(reader("volume"))
                sb.Append(Str(v))
            End If
            sb.Append(";")
            If IsDBNull(reader("Sutile")) = False Then
                su = CDbl(reader("Sutile"))
                sb.Append(Str(su))
            End If
            sb.Append(";")
        End While
        IO.File.WriteAllText(nfl, sb.ToString)

        reader.Close()

        cl11300.ChiudiConnessione()

    End Sub

    ''' <summary>
    ''' Reads back the files written by SalvaDatiZonaLocale three fields at a time. Each record ends
    ''' with ';', so Split leaves a final empty element that stops the loop. For example, "3;
    ''' 250.5;;" splits into "3", " 250.5", "", "", so zone 3 gets volume 250.5 and a null area, and
    ''' the loop then exits at index 3.
    ''' </summary>
    Public Shared Sub RipristinaDatiZonaLocale(ByVal nfz As String, ByVal nfl As String)
        On Error Resume Next
        cl11300.ApriConnessione(ClGlobal.folderTemp)
        Dim sql As String, formato As String
        If IO.File.Exists(nfz) Then
            Dim d As String() = IO.File.ReadAllText(nfz).Split(";")
            formato = "UPDATE ZoneRiscaldate SET SupUtile=@sutile,volume=@volume WHERE idzona=@id"
            For i As Integer = 0 To d.Length - 1 Step 3
                If (d(i) = "") Then Exit For
                sql = formato
                Using comand As SqlCeCommand = cl11300.connessioneDB.CreateCommand
                    comand.CommandText = sql
                    comand.Parameters.AddWithValue("@id", CInt(d(i)))
                    ' Val reads the period decimal written by Str and ignores its leading space.
                    ' An empty field stands for a null value.
                    comand.Parameters.AddWithValue("@volume", If(d(i + 1).Trim = "", CObj(DBNull.Value), CObj(Val(d(i + 1)))))
                    comand.Parameters.AddWithValue("@sutile", If(d(i + 2).Trim = "", CObj(DBNull.Value), CObj(Val(d(i + 2)))))
                    comand.ExecuteNonQuery()
                End Using
            Next

        End If
        If IO.File.Exists(nfl) Then
            Dim d As String() = IO.File.ReadAllText(nfl).Split(";")
            formato = "UPDATE Locali SET Sutile=@sutile,Volume=@volume WHERE idlocale=@id"
            For i As Integer = 0 To d.Length - 1 Step 3
                If (d(i) = "") Then Exit For
                sql = formato
                Using comand As SqlCeCommand = cl11300.connessioneDB.CreateCommand
                    comand.CommandText = sql
                    comand.Parameters.AddWithValue("@id", CInt(d(i)))
                    comand.Parameters.AddWithValue("@volume", If(d(i + 1).Trim = "", CObj(DBNull.Value), CObj(Val(d(i + 1)))))
                    comand.Parameters.AddWithValue("@sutile", If(d(i + 2).Trim = "", CObj(DBNull.Value), CObj(Val(d(i + 2)))))
                    comand.ExecuteNonQuery()
                End Using
            Next
        End If


        cl11300.ChiudiConnessione()
    End Sub

    ''' <summary>
    ''' deltaVPerc is a percentage, so 10 becomes 0.1 and the volume is multiplied by 1.1. Trim
    ''' removes the leading space that Str puts before non-negative numbers.
    ''' </summary>
    Public Shared Sub AggiornaVolumeZonaPerc(ByVal id As Integer, ByVal deltaVPerc As Single)
        On Error Resume Next
        deltaVPerc = deltaVPerc / 100

        Dim sql As String
        sql = "UPDATE ZoneRiscaldate SET volume=volume*(1+{1}) WHERE idzona={0}"
        sql = String.Format(sql, id.ToString, Str(deltaVPerc).Trim)
        Using comand As SqlCeCommand = cl11300.connessioneDB.CreateCommand
            comand.CommandText = sql
            comand.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Adds an absolute amount to the zone volume instead of scaling it as AggiornaVolumeZonaPerc
    ''' does.
    ''' </summary>
    Public Shared Sub AggiornaVolumeZona(ByVal id As Integer, ByVal variazioneVolume As Single)
        On Error Resume Next
        Dim sql As String
        sql = "UPDATE ZoneRiscaldate SET volume=volume+{1} WHERE idzona={0}"
        sql = String.Format(sql, id.ToString, Str(variazioneVolume).Trim)
        Using comand As SqlCeCommand = cl11300.connessioneDB.CreateCommand
            comand.CommandText = sql
            comand.ExecuteNonQuery()
        End Using
    End Sub

    Public Shared Sub AggiornaSutile(ByVal _guid_o_id As String, ByVal su As Single)
        On Error Resume Next
        Dim sql As String, condizioneQuery As String
        If IsNumeric(_guid_o_id) = False Then
            condizioneQuery = "[guid]=@guid"
        Else
            condizioneQuery = "[IDLocale]={0}"
        End If
        sql = "SELECT hnetta FROM Locali WHERE " & condizioneQuery
        sql = String.Format(sql, _guid_o_id)

        Dim reader As SqlCeDataReader
        Dim comand As SqlCeCommand = cl11300.connessioneDB.CreateCommand
        comand.CommandText = sql
        If IsNumeric(_guid_o_id) = False Then
            comand.Parameters.AddWithValue("@guid", If(_guid_o_id, ""))
        End If

        reader = comand.ExecuteReader
        If reader.Read Then
            If IsDBNull(reader("hnetta")) = False Then
                sql = "UPDATE Locali SET Sutile={1},Volume={2} WHERE " & condizioneQuery
                Dim v As Double = reader("hnetta") * su
                sql = String.Format(sql, _guid_o_id, Str(su), Str(v))
                comand.CommandText = sql
                comand.ExecuteNonQuery()
            End If
        End If
        reader.Close()

    End Sub

    ''' <summary>
    ''' Totals room Sutile and Volume per idzona into two dictionaries with the same keys, then
    ''' writes them to suputile and volumenetto. For example, rooms (10, 27) and (15, 40.5) in zone
    ''' 2 give 25 and 67.5. Zones with no rooms keep their old values.
    ''' </summary>
    Public Shared Sub AggiornaZoneDaLocali()
        On Error Resume Next
        Dim sql As String
        sql = "SELECT idzona,sutile,volume FROM Locali ORDER BY idzona"
        Dim reader As SqlCeDataReader
        Dim comand As SqlCeCommand = cl11300.connessioneDB.CreateCommand
        comand.CommandText = sql
        reader = comand.ExecuteReader
        Dim sucollection As New Dictionary(Of Integer, Double)
        Dim voltcollection As New Dictionary(Of Integer, Double)

        While reader.Read
            Dim id As Integer = reader("idzona")
            If sucollection.ContainsKey(id) = False Then
                sucollection.Add(id, 0)
                voltcollection.Add(id, 0)
            End If
            sucollection(id) += Val(reader("sutile"))
            voltcollection(id) += Val(reader("volume"))

        End While
        reader.Close()

        Dim enume As Dictionary(Of Integer, Double).Enumerator
        enume = sucollection.GetEnumerator
        Dim kvp As KeyValuePair(Of Integer, Double)

        While enume.MoveNext()
            kvp = enume.Current
            sql = "UPDATE ZoneRiscaldate SET suputile={1} WHERE idzona={0}"
            sql = String.Format(sql, kvp.Key.ToString, Str(kvp.Value))
            comand.CommandText = sql
            comand.ExecuteNonQuery()
        End While
        enume.Dispose()

        enume = voltcollection.GetEnumerator

        While enume.MoveNext()
            kvp = enume.Current
            sql = "UPDATE ZoneRiscaldate SET volumenetto={1} WHERE idzona={0}"
            sql = String.Format(sql, kvp.Key.ToString, Str(kvp.Value))
            comand.CommandText = sql
            comand.ExecuteNonQuery()
        End While
        enume.Dispose()

    End Sub
    ''' <summary>
    ''' su is a fraction of the room. The function returns room volume × su and shrinks both Sutile
    ''' and Volume by (1 − su). For example, volume 100 with su 0.25 returns 25 and leaves the room
    ''' at 75% of its area and volume.
    ''' </summary>
    Public Shared Function AggiornaSutileLocaleEVolumeLordoZona(ByVal id As Integer, ByVal su As Single) As Double
        On Error Resume Next
        Dim sql As String, condizioneQuery As String
        condizioneQuery = String.Format("[IDLocale]={0}", id.ToString)

        sql = "SELECT Volume,idzona FROM Locali WHERE " & condizioneQuery
        sql = String.Format(sql, id.ToString)

        Dim reader As SqlCeDataReader
        Dim comand As SqlCeCommand = cl11300.connessioneDB.CreateCommand
        comand.CommandText = sql

        reader = comand.ExecuteReader
        reader.Read()
        AggiornaSutileLocaleEVolumeLordoZona = reader("volume") * su
        Dim idZona As Integer = reader("idzona")
        reader.Close()
        sql = "UPDATE Locali SET Sutile=Sutile*(1-{0}),Volume=Volume*(1-{0}) WHERE " & condizioneQuery
        sql = String.Format(sql, Str(su))
        comand.CommandText = sql
        comand.ExecuteNonQuery()

    End Function

    ''' <summary>
    ''' Returns Id unchanged when the connection state is Closed (value 0) or the room is not found.
    ''' Otherwise it returns the id of the new record created by ClGlobal.copiaSingoloRecord, after
    ''' giving that record the supplied guid.
    ''' </summary>
    Public Shared Function Copia(ByVal Id As Integer, ByVal GUID As String, ByVal folderTemp As String) As Integer
        On Error Resume Next
        If cl11300.connessioneDB.State = Nothing Then
            Return Id
        End If
        Dim sql As String
        Dim comand As SqlCeCommand
        Dim reader As SqlCeDataReader
        sql = String.Format("SELECT * FROM Locali WHERE IDLocale={0}", Id.ToString)
        comand = cl11300.connessioneDB.CreateCommand
        comand.CommandText = sql
        reader = comand.ExecuteReader
        If reader.Read Then
            Id = ClGlobal.copiaSingoloRecord(reader, comand, "Locali", "idlocale", 0, 0)
            comand.CommandText = String.Format("UPDATE Locali SET [guid]=@guid WHERE idlocale={0}", Id.ToString)
            comand.Parameters.Clear()
            comand.Parameters.AddWithValue("@guid", If(GUID, ""))
            comand.ExecuteNonQuery()
            If folderTemp <> "" Then
                ' Id already holds the new id here, so the source file name takes its id from the
                ' reader's row.
                Dim localeOldFn As String = Path.Combine(folderTemp, "input\Locale_Collezione_Servizio_Ventilazione_" + CInt(reader("idlocale")).ToString + ".xml")
                Dim localeNewFn As String = Path.Combine(folderTemp, "input\Locale_Collezione_Servizio_Ventilazione_" + Id.ToString + ".xml")
                If IO.File.Exists(localeOldFn) = True Then
                    My.Computer.FileSystem.CopyFile(localeOldFn, localeNewFn)
                    Dim xml As New XmlDocument
                    xml.Load(localeNewFn)
                    ' Every GUID element in the copied ventilation file gets a new value, so the
                    ' copy does not share identifiers with the source.
                    Dim nl As XmlNodeList = xml.GetElementsByTagName("GUID")
                    If nl IsNot Nothing Then
                        For i As Integer = 0 To nl.Count - 1
                            nl(i).InnerText = System.Guid.NewGuid.ToString()
                        Next
                        File.WriteAllText(localeNewFn, xml.InnerXml)
                    End If
                End If
            End If

        End If
        reader.Close()
        reader = Nothing

        Return Id

    End Function

End Class
