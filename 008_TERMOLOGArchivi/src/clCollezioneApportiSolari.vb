' Keeps the solar-gain entries of one owner as a list of clApportoSolare. It adds lookup by Id,
' presence checks for each shading type and a one-line text summary. Shared methods delete rows
' from the Apporti table of a SQL Server Compact database by GUID prefix, by exact GUID, or by
' zone and room ids. Carica appends to the list the rows that share one GUIDApporti.
Imports System.Xml.Serialization

''' <summary>
''' XmlRoot names the element used when the whole collection is serialized as the root.
''' </summary>
<Serializable()> <XmlRoot("Apporti")>
Public Class clCollezioneApportiSolari
    Inherits List(Of clApportoSolare)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' A linear scan that returns the first item whose Id matches, so with duplicate Ids the later
    ''' items are never found. It returns Nothing when no item matches or the list is empty.
    ''' </summary>
    Public Function FindByID(ByVal Id As Integer) As clApportoSolare
        Dim appSolare As clApportoSolare
        For Each appSolare In Me
            If appSolare.Id = Id Then Return appSolare
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The function name is set to False before the loop so that falling off the end returns False,
    ''' while Return True exits on the first match. The four checks below follow the same pattern.
    ''' </summary>
    Public Function CiSono_AggettiVerticali_Sinistri() As Boolean
        Dim appSolare As clApportoSolare
        CiSono_AggettiVerticali_Sinistri = False
        For Each appSolare In Me
            If appSolare.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO Then Return True
        Next
    End Function
    Public Function CiSono_AggettiVerticali_Destri() As Boolean
        Dim appSolare As clApportoSolare
        CiSono_AggettiVerticali_Destri = False
        For Each appSolare In Me
            If appSolare.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO Then Return True
        Next
    End Function
    Public Function CiSono_AggettiOrizzontali() As Boolean
        Dim appSolare As clApportoSolare
        CiSono_AggettiOrizzontali = False
        For Each appSolare In Me
            If appSolare.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE Then Return True
        Next
    End Function
    Public Function CiSono_OstruzioniEsterne() As Boolean
        Dim appSolare As clApportoSolare
        CiSono_OstruzioniEsterne = False
        For Each appSolare In Me
            If appSolare.tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA Then Return True
        Next
    End Function
    Public Function CiSono_Alberi() As Boolean
        Dim appSolare As clApportoSolare
        CiSono_Alberi = False
        For Each appSolare In Me
            If appSolare.tipoApporto = clApportoSolare.e_TIPOAPPORTO.ALBERO Then Return True
        Next
    End Function

    ''' <summary>
    ''' Declared Overloads rather than Overrides, so it runs only when called through this class's
    ''' type. Items "A" and "B" give "A. B. ", which Trim turns into "A. B.".
    ''' </summary>
    Public Overloads Function ToString() As String
        On Error Resume Next
        Dim s As New System.Text.StringBuilder
        For i As Integer = 0 To Me.Count - 1
            s.Append(Me.Item(i).Testo_Griglia & ". ")
        Next
        Return s.ToString.Trim()
    End Function

    ''' <summary>
    ''' Reuses the caller's command and replaces its CommandText. SUBSTRING(...,1,4) matches GUIDs
    ''' that begin with "_IG_". Errors are swallowed.
    ''' </summary>
    Public Shared Sub EliminaApportiGrafici(ByVal cmd As SqlServerCe.SqlCeCommand)
        On Error Resume Next
        cmd.CommandText = "DELETE FROM Apporti WHERE SUBSTRING(GUIDApporti,1,4)='_IG_'"
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' A Nothing GUID is sent as an empty string, so only rows with an empty GUIDApporti are
    ''' removed. Errors here propagate to the caller.
    ''' </summary>
    Public Shared Sub EliminaApporti(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal guidApporti As String)
        Dim sQuery As String = "DELETE FROM APPORTI WHERE GUIDApporti = @GUIDApporti"
        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            cmd.CommandText = sQuery
            cmd.Parameters.AddWithValue("@GUIDApporti", If(guidApporti, String.Empty))
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    Public Shared Sub EliminaApporti(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal idzona As Integer, ByVal idlocale As Integer)
        On Error Resume Next
        Dim sQuery As String = "DELETE FROM Apporti WHERE "

        ' With idzona=3 and idlocale=0 the query becomes "DELETE FROM Apporti WHERE  idzona=3". A
        ' negative id in either argument fails all three tests and falls through to Else.
        If idzona > 0 And idlocale = 0 Then
            sQuery = sQuery & String.Format(" idzona={0}", idzona.ToString)

        ElseIf idzona = 0 And idlocale > 0 Then
            sQuery = sQuery & String.Format(" idlocale={0}", idlocale.ToString)

        ElseIf idzona > 0 And idlocale > 0 Then
            sQuery = sQuery & String.Format(" idzona={0} AND idlocale={1}", idzona.ToString, idlocale.ToString)

        Else
            ' Also reached when both ids are zero, and this removes every row in the table.
            sQuery = "DELETE FROM Apporti"
        End If

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            cmd.CommandText = sQuery
            cmd.ExecuteNonQuery()
        End Using
    End Sub


    ''' <summary>
    ''' Appends to the existing items without clearing first, so calling it twice duplicates rows.
    ''' Errors are suppressed, and a Nothing GUID is matched as an empty string.
    ''' </summary>
    Public Sub Carica(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal guidApporti As String)
        On Error Resume Next

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            cmd.CommandText = "SELECT * FROM APPORTI WHERE GUIDApporti = @GUIDApporti"
            cmd.Parameters.AddWithValue("@GUIDApporti", If(guidApporti, String.Empty))
            Dim reader As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
            If reader Is Nothing Then Return
            While reader.Read
                Dim app As New clApportoSolare
                app.RecuperaDati(reader)
                Me.Add(app)
                ' Clears only the local variable; the list still holds the object.
                app = Nothing
            End While
            ' Closes the reader before Using disposes the command that produced it.
            reader.Close()
        End Using
    End Sub

End Class
