' Extends a list of cl_Accumulo items with lookup by GUID, removal by index, unique name
' generation and a deep copy. It can also fill itself from the Bollitori table of a SQL Server
' Compact database, using a connection from clHelperDBSqlCE that it closes at the end. Both
' loaders add to whatever the list already holds and never clear it first. The fuller loader also
' resolves producer names and can filter rows by free text.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Gestisce una collezione di bollitori, notare che la gestione del file XML 
''' è Manuale e non automatica vista l'alta specializzazione dell'operazione.
''' </summary>
<Serializable()> _
<XmlRoot("Accumuli")> _
Public Class cl_CollezioneAccumulo
    Inherits List(Of cl_Accumulo)
    Implements ICloneable


    Public Overloads Sub Add(ByVal item As cl_Accumulo)
        MyBase.Add(item)
    End Sub

#Region " METODI Public"

    Default Public Overloads Property Item(ByVal index As Int32) As cl_Accumulo
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As cl_Accumulo)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(ByVal item As cl_Accumulo) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' cerca in base all'attributo GUID
    ''' </summary>
    ''' <param name="GUID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Find(ByVal GUID As String) As cl_Accumulo
        ' Linear scan that returns the first item with this GUID, so if two items share a GUID the
        ' later one is never found; returns Nothing when none matches.
        For i As Integer = 0 To Count - 1
            If Item(i).GUID = GUID Then
                Return Item(i)
            End If
        Next
        Return Nothing
    End Function

    Public Overloads Sub Remove(ByVal indice As Integer)

        ' An out-of-range index raises inside Item, and this handler swallows the error, so the
        ' call just does nothing.
        On Error Resume Next

        'trova il componente e lo rimuove
        Remove(Item(indice))
    End Sub


    ''' <summary>
    ''' prende dal database i dati ma senza correggere l'indice dei caricatori, questo 
    ''' perchè è troppo lento.
    ''' </summary>
    ''' <param name="nomeDb"></param>
    ''' <remarks></remarks>
    Public Sub retrieveFromDBFastWizard(ByVal nomeDb As String, ByVal solopreferiti As Boolean)
        On Error Resume Next

        Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDb)

        ' If the helper returns a closed connection, no query runs and the list is left as it was.
        If connection.State = ConnectionState.Closed Then
        Else
            ' The placeholder takes either an extra preferito condition or nothing, so only
            ' visible rows are loaded, sorted by Nome and then Volume.
            Dim select_sql As String = "SELECT * FROM Bollitori WHERE visibile<>0 {0} ORDER BY Nome,Volume"

            If solopreferiti Then
                select_sql = String.Format(select_sql, " AND preferito<>0")
            Else
                select_sql = String.Format(select_sql, "")
            End If

            Dim dbCommand As SqlCeCommand = New SqlCeCommand(select_sql, connection)
            Dim dr As SqlCeDataReader = dbCommand.ExecuteReader()

            If Not (dr Is Nothing) Then
                Do While dr.Read()

                    ' This loader copies only id, name, service, Kboll and volume, and leaves
                    ' Marca unset.
                    Dim Accumulo As New cl_Accumulo

                    'inizializza
                    Accumulo.IDdb = dr("idbollitore")
                    Accumulo.Nome = dr("nome")

                    Accumulo.Servizio = CType(dr("servizio"), cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)

                    Accumulo.Kboll = dr("kboll")
                    Accumulo.VolumeAccumulo = dr("volume")

                    Add(Accumulo)
                Loop
            End If

            dr.Close()
            dbCommand.Dispose()
        End If
        connection.Close()
        connection = Nothing
    End Sub
    ''' <summary>
    ''' prende dal database i dati
    ''' </summary>
    ''' <param name="nomeDb"></param>
    ''' <remarks></remarks>
    Public Sub retrieveFromDBFast(ByVal nomeDb As String, ByVal cerca As String, ByVal solopreferiti As Boolean)
        On Error Resume Next

        Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDb)

        If connection.State = ConnectionState.Closed Then
        Else
            Dim select_sql As String = "SELECT * FROM Bollitori WHERE visibile<>0 {0} ORDER BY Nome,Volume"

            If solopreferiti Then
                select_sql = String.Format(select_sql, " AND preferito<>0")
            Else
                select_sql = String.Format(select_sql, "")
            End If

            'carica tutte le marche che vengono utilizzate
            Dim dbCommand As SqlCeCommand = New SqlCeCommand("SELECT idproduttore,ragionesociale FROM Produttore", connection)
            ' Producers are read once into a map keyed by idproduttore, so each row's brand is
            ' found by lookup instead of a query per row; an id that is not in the map gives "-".
            Dim listaProduttori As New Dictionary(Of Integer, String)
            Dim drProduttori As SqlCeDataReader = dbCommand.ExecuteReader()
            While drProduttori.Read
                listaProduttori.Add(drProduttori(0), drProduttori(1))
            End While
            drProduttori.Close()
            dbCommand.Dispose()

            dbCommand = New SqlCeCommand(select_sql, connection)
            Dim dr As SqlCeDataReader = dbCommand.ExecuteReader()

            ' An empty search text keeps every row. Otherwise the text is lowercased once and
            ' compared without regard to case against name and brand: "ab" keeps a row named
            ' "TankAB" or one whose brand is "Abc".
            Dim condConTesto As Boolean = cerca <> ""
            If condConTesto Then cerca = cerca.ToLower

            If Not (dr Is Nothing) Then
                Do While dr.Read()

                    Dim Accumulo As New cl_Accumulo
                    If listaProduttori.ContainsKey(dr("idproduttore")) Then
                        Accumulo.Marca = listaProduttori.Item(dr("idproduttore"))
                    Else
                        Accumulo.Marca = "-"
                    End If
                    'inizializza
                    Accumulo.Nome = dr("nome")

                    ' The filter runs before the remaining columns are read, so skipped rows are
                    ' never added.
                    If condConTesto Then
                        If Not Accumulo.Nome.ToLower.Contains(cerca) AndAlso
                            Not Accumulo.Marca.ToLower.Contains(cerca) Then

                            Continue Do
                        End If
                    End If

                    Accumulo.IDdb = dr("idbollitore")

                    Accumulo.Servizio = CType(dr("servizio"), cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)

                    Accumulo.Kboll = dr("kboll")
                    Accumulo.VolumeAccumulo = dr("volume")

                    Add(Accumulo)
                Loop
            End If

            dr.Close()
            dbCommand.Dispose()
        End If
        connection.Close()
        connection = Nothing
    End Sub

    Public Function GetNomeNuovo(ByVal prefisso As String) As String
        Dim formatta As String
        ' With a prefix a space comes before the number, for example "Tank 1"; the resource name
        ' gets the number with no space.
        If prefisso <> "" Then
            formatta = prefisso & " {0}"
        Else
            formatta = My.Resources.Accumulo & "{0}"
        End If
        Dim i As Integer
        Dim nn As String = formatta
        Dim numero As Integer = 1
        nn = String.Format(formatta, numero.ToString("0"))
        ' Whenever a name matches, the number goes up and the scan starts again from index 0, so
        ' the result is the lowest number from 1 up that no item uses. With items "Tank 1", "Tank
        ' 3" and "Tank 2" in that order, the candidate goes from 1 to 2 to 3 to 4, and "Tank 4" is
        ' returned.
        While i <= Count - 1
            If Item(i).Nome = nn Then
                numero += 1
                nn = String.Format(formatta, numero.ToString("0"))
                i = 0
            Else
                i += 1
            End If
        End While
        Return nn

    End Function
#End Region

#Region " METODI Private "

#End Region

#Region " FUNZIONI Costruzione "


#End Region

#Region "Implementazione IClone "

    Public Sub New()
        MyBase.New()
    End Sub
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim b As New cl_CollezioneAccumulo

        ' Each item is copied through its own Clone, so the new collection holds separate objects
        ' and changing them does not change this list.
        For Each lrtd As cl_Accumulo In Me
            b.Add(CType(lrtd.Clone, cl_Accumulo))
        Next

        Return b

    End Function
#End Region

End Class
