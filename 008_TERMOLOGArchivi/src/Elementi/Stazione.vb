' Describes a weather station that can be serialized to XML under short attribute and element
' names, s1 to s22. It is filled from a database row plus two further lookups. The
' RetrieveFromDbSqlCE overloads decide who owns the connection. RecuperaDatiFromRow copies the
' row, resolves the province abbreviation and, only when Programma.InUso_UNI_10349_2013 is set,
' reads the summer, wind and twelve monthly values.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace Elementi
''' <summary>
''' Questa classe descrive la stazione meteo
''' </summary>
<Serializable()>
<Xml.Serialization.XmlRoot("Stazione")>
Public Class Stazione
    Public Sub New()
        ID = 0
        Nome = ""
        Provincia = ""

        ' ReDim with bound 11 gives 12 zeroed slots. Month 1 maps to index 0 and month 12 to index
        ' 11.
        ReDim Temperatura_MediaMensile(11)

        ReDim Irradiazione_Diretta_H(11)
        ReDim Irradiazione_Diffusa_H(11)

        ReDim Pe(11)
        ReDim DeltaTheta(11)
    End Sub

    ''' <summary>
    ''' The s-names are what XmlSerializer reads and writes, so renaming any of them stops
    ''' previously serialized documents from loading into that member.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("s1")>
    Public Property ID As Integer

    <Xml.Serialization.XmlAttribute("s2")>
    Public Property Nome As String

    <Xml.Serialization.XmlAttribute("s3")>
    Public Property IDProvincia As Integer
    <Xml.Serialization.XmlAttribute("s4")>
    Public Property Provincia As String


    <Xml.Serialization.XmlAttribute("s5")>
    Public Property LongitudineG As Integer
    <Xml.Serialization.XmlAttribute("s6")>
    Public Property LongitudineM As Integer
    <Xml.Serialization.XmlAttribute("s7")>
    Public Property LongitudineS As Integer
    <Xml.Serialization.XmlAttribute("s8")>
    Public Property LatitudineG As Integer
    <Xml.Serialization.XmlAttribute("s9")>
    Public Property LatitudineM As Integer
    <Xml.Serialization.XmlAttribute("s10")>
    Public Property LatitudineS As Integer
    ''' <summary>
    ''' In mt
    ''' </summary>
    <Xml.Serialization.XmlAttribute("s11")>
    Public Property Altezza As Double

    <Xml.Serialization.XmlAttribute("s12")>
    Public Property TMax_Estiva As Double
    <Xml.Serialization.XmlAttribute("s13")>
    Public Property DeltaTMax As Double
    <Xml.Serialization.XmlAttribute("s14")>
    Public Property VelVento As Double
    <Xml.Serialization.XmlAttribute("s15")>
    Public Property DirVento As Integer
    <Xml.Serialization.XmlAttribute("s16")>
    Public Property ZonaVento As Integer

    <Xml.Serialization.XmlAttribute("s17")>
    Public Property WMO As String

    ''' <summary>
    ''' With XmlElement on an array, each value is written as a separate sibling s18 element with no
    ''' wrapper element.
    ''' </summary>
    <Xml.Serialization.XmlElement("s18")>
    Public Temperatura_MediaMensile As Double()


    <Xml.Serialization.XmlElement("s19")>
    Public Irradiazione_Diretta_H As Double()
    <Xml.Serialization.XmlElement("s20")>
    Public Irradiazione_Diffusa_H As Double()
    <Xml.Serialization.XmlElement("s21")>
    Public Pe As Double()
    <Xml.Serialization.XmlElement("s22")>
    Public DeltaTheta As Double()

    ''' <summary>
    ''' Seconds are omitted. For example, G=12 and M=30 give "12°30'".
    ''' </summary>
    Public ReadOnly Property Longitudine_StringaPerStampa As String
        Get
            Return LongitudineG & "°" & LongitudineM & "'"
        End Get
    End Property
    Public ReadOnly Property Latitudine_StringaPerStampa As String
        Get
            Return LatitudineG & "°" & LatitudineM & "'"
        End Get
    End Property

    Public ReadOnly Property Latitudine_sessagesimale As Double
        Get
            ' Converts to decimal degrees while ignoring seconds. For example, 45 + 30/60 = 45.5.
            Return LatitudineG + (LatitudineM / 60)
        End Get
    End Property

    Public ReadOnly Property Longitudine_sessagesimale As Double
        Get
            Return LongitudineG + (LongitudineM / 60)
        End Get
    End Property

    ''' <summary>
    ''' Opens its own connection and closes it in Finally on every path. Exceptions here return
    ''' False without being logged.
    ''' </summary>
    Public Function RetrieveFromDbSqlCE(IDStazione As Integer) As Boolean
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnection()

        Try

            Return RetrieveFromDbSqlCE(IDStazione, cnn)

        Catch ex As Exception
            Return False
        Finally
            clHelperDBSqlCE.ChiudiDB(cnn)
        End Try

    End Function

    ''' <summary>
    ''' Uses a connection owned by the caller and does not close it.
    ''' </summary>
    Public Function RetrieveFromDbSqlCE(IDStazione As Integer, ByRef cnn As SqlCeConnection) As Boolean
        Dim row As DataRow = ArchivioGenerale.DAStazione.GetStazioneFromID(cnn, IDStazione)
        Return RecuperaDatiFromRow(row, cnn)

    End Function

    ''' <summary>
    ''' If cnn is Nothing, a connection is opened and closed here. Because the parameter is ByRef,
    ''' the caller's variable is left referring to that closed connection.
    ''' </summary>
    Public Function RecuperaDatiFromRow(row As DataRow, Optional ByRef cnn As SqlCeConnection = Nothing) As Boolean
        ' A missing row resets ID to 0 but leaves every other field as it was.
        If (row Is Nothing OrElse row.Table.Columns.Count = 0) Then
            ID = 0
            Return False
        End If

        ' Records ownership so that Finally closes only a connection opened by this call.
        Dim cnnInt As Boolean = False
        If cnn Is Nothing Then
            cnn = clHelperDBSqlCE.getConnection()
            cnnInt = True
        End If

        Try

            ID = row.Item("IDStazione")
            Nome = row.Item("Stazione")
            IDProvincia = row.Item("IDProvincia")
            ' The abbreviation comes from a separate lookup that uses the same connection.
            Provincia = ArchivioGenerale.DAComune.GetSiglaProvincia(cnn, IDProvincia)

            LongitudineG = row.Item("LongitudineG")
            LongitudineM = row.Item("LongitudineM")
            LongitudineS = row.Item("LongitudineS")

            LatitudineG = row.Item("LatitudineG")
            LatitudineM = row.Item("LatitudineM")
            LatitudineS = row.Item("LatitudineS")
            Altezza = row.Item("Altezza")

            'in caso di UNI presento i dati dimensionati da UNI
            If Programma.InUso_UNI_10349_2013 Then
                TMax_Estiva = row.Item("TMax")
                DeltaTMax = row.Item("DeltaTMax")
                VelVento = row.Item("velvento")
                DirVento = row.Item("dirvento")
                ZonaVento = row.Item("ZonaVento")

                If (ID > 0) Then

                    Dim tbl As DataTable = ArchivioGenerale.DAStazione.GetTStazione(cnn, ID)
                    If (Not tbl Is Nothing) Then
                        Dim mese As Integer
                        For Each r As DataRow In tbl.Rows
                            ' The value in mese must be between 1 and 12. Any other value throws,
                            ' the exception is logged, and the method returns False with the
                            ' arrays partly filled. Months absent from the table keep their
                            ' earlier values.
                            mese = Convert.ToInt16(r("mese"))
                            Temperatura_MediaMensile(mese - 1) = r("Temperatura")
                            Irradiazione_Diretta_H(mese - 1) = r("irrad_dir_orizz")
                            Irradiazione_Diffusa_H(mese - 1) = r("irrad_dif_oriz")
                            Pe(mese - 1) = r("pa")
                            DeltaTheta(mese - 1) = r("DeltaTheta")
                        Next
                    End If
                End If


            End If

            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            If cnnInt Then
                clHelperDBSqlCE.ChiudiDB(cnn)
            End If
        End Try
    End Function

End Class

End Namespace
