Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi.DIAGNOSI
Imports Xunit

' The dates of a consumption reading and of a bill, saved and read back on a machine in Italy.
Public Class LettureBolletteDateTests

    Private Shared Function InItalia(Of T)(azione As Func(Of T)) As T
        Dim prima = Environment.GetEnvironmentVariable("TZ")
        Environment.SetEnvironmentVariable("TZ", "Europe/Rome")
        TimeZoneInfo.ClearCachedData()
        Try
            Return azione()
        Finally
            Environment.SetEnvironmentVariable("TZ", prima)
            TimeZoneInfo.ClearCachedData()
        End Try
    End Function

    Private Shared Function Salvato(scrivi As Action(Of XmlWriter)) As String
        Dim sw As New StringWriter()
        Using w = XmlWriter.Create(sw)
            scrivi(w)
        End Using
        Return sw.ToString()
    End Function

    Private Shared Function Lettore(xml As String) As XmlReader
        Dim r = XmlReader.Create(New StringReader(xml))
        r.MoveToContent()
        Return r
    End Function

    Private Shared Function Gennaio() As clConsumo
        Return New clConsumo With {.Dal = New Date(2024, 1, 1), .Al = New Date(2024, 1, 31)}
    End Function

    <Fact> Sub Lettura_riletta_resta_nel_suo_giorno()
        Dim c = InItalia(Function()
                             Dim xml = Salvato(Sub(w) Gennaio().WriteXml(w))
                             Dim riletta As New clConsumo
                             riletta.ReadXml(Lettore(xml))
                             Return riletta
                         End Function)
        Assert.Equal(New Date(2024, 1, 1), c.Dal)
        Assert.Equal(New Date(2024, 1, 31), c.Al)
    End Sub

    ' A reading saved before keeps its date: "Z" is how those files marked it.
    <Fact> Sub Lettura_salvata_prima_resta_nel_suo_giorno()
        Dim xml = Salvato(Sub(w) Gennaio().WriteXml(w))
        xml = xml.Replace("2024-01-01T00:00:00<", "2024-01-01T00:00:00Z<").Replace("2024-01-31T00:00:00<", "2024-01-31T00:00:00Z<")
        Assert.Contains("<Dal>2024-01-01T00:00:00Z</Dal>", xml)
        Dim c = InItalia(Function()
                             Dim riletta As New clConsumo
                             riletta.ReadXml(Lettore(xml))
                             Return riletta
                         End Function)
        Assert.Equal(New Date(2024, 1, 1), c.Dal)
        Assert.Equal(New Date(2024, 1, 31), c.Al)
    End Sub

    <Fact> Sub Bolletta_riletta_resta_nel_suo_giorno()
        Dim b = InItalia(Function()
                             Dim xml = Salvato(Sub(w) Call New clBolletta("01/03/2024", "31/03/2024", 100, 50).WriteXml(w))
                             Dim riletta As New clBolletta
                             riletta.ReadXml(Lettore(xml))
                             Return riletta
                         End Function)
        Assert.Equal(New Date(2024, 3, 1), b.Dal)
        Assert.Equal(New Date(2024, 3, 31), b.Al)
    End Sub

End Class
