' Holds the rooms of a project across all of its zones, loads them one zone at a time from a SQL
' Server CE database, and finds them by id, GUID or description. The project reference and temp
' folder, set in the constructor or by SettaProgettoCorrente, are passed to every room this list
' creates. CaricaLocaliDaDB also uses the temp folder to find the current report database when it
' is given no connection.
Imports System.Data
Imports System.Data.SqlServerCe


Namespace Edificio

    ''' <summary>
    ''' è una lista visibile a TUTTI i locali di un progetto, anche se in zone diverse
    ''' quindi funzioni che richiamo da una zona devono filtrarli per Zona
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class clCollezioneLocali_11300
        Inherits System.Collections.Generic.List(Of clLocale_11300)
        Implements ICloneable

        ''' <summary>
        ''' Both fields are XmlIgnore, so after XML deserialization they stay empty until
        ''' SettaProgettoCorrente runs.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Private folderTemp As String = ""
        <Xml.Serialization.XmlIgnore()> Private progettocorrente As clProgetto

        Public Sub New(ByVal _progettocorrente As clProgetto, ByVal _folderTemp As String)
            progettocorrente = _progettocorrente
            folderTemp = _folderTemp
        End Sub

        Public Sub New()
            Me.New(Nothing, String.Empty)
        End Sub

        Public Sub SettaProgettoCorrente(ByVal prog As clProgetto)
            ' If prog is Nothing, reading its folderTemp raises an error and execution resumes at
            ' the loop. folderTemp keeps its old value, but every room still receives Nothing.
            On Error Resume Next
            progettocorrente = prog

            folderTemp = progettocorrente.folderTemp
            For Each locale As clLocale_11300 In Me
                locale.SettaProgettoCorrente(prog)
            Next
        End Sub

       

        Public ReadOnly Property HaLocaliGrafici() As Boolean
            Get
                ' An empty list, or one with no graphic room, gives False.
                Return (Me.Where(Function(x) x.Grafico = True).Count > 0)
            End Get
        End Property

        ''' <summary>
        ''' Linear scan. If several rooms share an Id, the first in list order wins. Nothing means
        ''' no match.
        ''' </summary>
        Public Overloads Function Find(ByVal IdLocale As Integer) As clLocale_11300
            For Each locale As clLocale_11300 In Me
                If locale.Id = IdLocale Then Return locale
            Next
            Return Nothing
        End Function

        Public Overloads Function FindGUID(ByVal guid As String) As clLocale_11300
            For Each locale As clLocale_11300 In Me
                If locale.GUID = guid Then Return locale
            Next
            Return Nothing
        End Function

        Public Overloads Function FindTramiteNome(ByVal DecrizioneLocale As String) As clLocale_11300
            For Each locale As clLocale_11300 In Me
                If locale.Descrizione = DecrizioneLocale Then Return locale
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Raggruppati per Id
        ''' </summary>
        ''' <param name="nomedb"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function readFromDB(ByVal nomedb As String) As List(Of Tuple(Of Integer, Integer))
            ' Because of Resume Next, a failure partway through returns the pairs read so far, and
            ' a failure to connect returns an empty list.
            On Error Resume Next
            Dim lista As New List(Of Tuple(Of Integer, Integer))

            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            Using command As SqlCeCommand = connection.CreateCommand()
                command.CommandText = "SELECT idLocale, idZona FROM Locali"
                Dim rdr As SqlCeDataReader = command.ExecuteReader()
                While rdr IsNot Nothing AndAlso rdr.Read()
                    ' Item1 is the room id and Item2 its zone id, in row order.
                    lista.Add(New Tuple(Of Integer, Integer)(CInt(rdr(0)), CInt(rdr(1))))
                End While
                rdr.Close()
            End Using
            connection.Close()
            Return lista

        End Function

        Public Overloads Sub CaricaLocaliDaDB(ByVal IDzona As Integer, ByVal recuperaAncheDispersioni As Boolean, ByVal connection As SqlCeConnection, _
                                              Optional ByVal Escludi13370 As Boolean = False)
            On Error Resume Next
            Dim dispconnection As Boolean = False
            ' A connection opened here is closed at the end. A connection supplied by the caller
            ' is left open so the caller can reuse it.
            If (connection Is Nothing) Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                dispconnection = True
            End If

            'se è aperta, mantienila aperta
            If Not ((Not connection Is Nothing) AndAlso (Not connection.State = ConnectionState.Closed)) Then Exit Sub
            ' Both early exits happen before Clear, so the list keeps its previous contents when
            ' the connection is unusable.
            If (connection.State = ConnectionState.Broken) Then Exit Sub

            ' Reloading replaces everything, including rooms of other zones.
            Me.Clear()
            Dim local As clLocale_11300
            Using command As SqlCeCommand = connection.CreateCommand()
                command.CommandText = "SELECT * FROM Locali where IDZona=" & IDzona
                Dim rdr As SqlCeDataReader = command.ExecuteReader()
                While rdr IsNot Nothing AndAlso rdr.Read()
                    local = New clLocale_11300(progettocorrente, folderTemp)
                    ' Each room fills itself from the current row and gets the same connection for
                    ' any further reads of its own.
                    local.RecuperaDatiLocale(connection, rdr, recuperaAncheDispersioni, Escludi13370)
                    Me.Add(local)
                End While
                rdr.Close()
            End Using

            If (dispconnection) Then connection.Close()
        End Sub

        ''' <summary>
        ''' Permette di clonare la collezione
        ''' come shallow-copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Shallow copy: the new list holds the same room objects, so a change to a room shows
            ' in both lists.
            On Error Resume Next
            Dim cloned As New clCollezioneLocali_11300(progettocorrente, folderTemp)
            For Each l As clLocale_11300 In Me
                cloned.Add(l)
            Next
            Return cloned
        End Function

    End Class

End Namespace
