Imports System.IO
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports Xunit

' The hourly engine's saved generators and occupancy, and its occupancy check.
Public Class MotoreOrarioGeneratoriTests

    Private Shared Function Scrivi(scrittura As Action(Of Xml.XmlWriter)) As String
        Using sw As New StringWriter, w As New Xml.XmlTextWriter(sw)
            scrittura(w)
            w.Flush()
            Return sw.ToString()
        End Using
    End Function

    <Fact> Sub I_generatori_salvati_si_rileggono_tutti_con_i_loro_valori()
        Dim ct As New clEN_ISO_DIS_52016_CentraleTermica With {.GUID = "CT1"}
        ct.Generatori.Add(New clEN_ISO_DIS_52016_Generatore With {.ID = 1, .H_Qgn_in = 1530.25})
        ct.Generatori.Add(New clEN_ISO_DIS_52016_Generatore With {.ID = 2, .W_Qel = 12.5})
        Dim letta As New clEN_ISO_DIS_52016_CentraleTermica
        Using r As New Xml.XmlTextReader(New StringReader(Scrivi(AddressOf ct.WriteXml)))
            r.MoveToContent()
            letta.ReadXml(r)
        End Using
        Assert.Equal({1, 2}, letta.Generatori.Select(Function(g) g.ID).ToArray())
        Assert.Equal(1530.25, letta.Generatori(0).H_Qgn_in)
        Assert.Equal(12.5, letta.Generatori(1).W_Qel)
    End Sub

    <Fact> Sub Un_ora_tolta_dall_occupazione_resta_tolta_dopo_il_salvataggio()
        Dim g As New clEN_ISO_DIS_52016_GeneralData
        Assert.True(g.Occupancy(0, 6))
        g.Occupancy(0, 6) = False
        Dim letta As New clEN_ISO_DIS_52016_GeneralData
        Using r As New Xml.XmlTextReader(New StringReader(Scrivi(AddressOf g.WriteXml)))
            r.MoveToContent()
            letta.ReadXml(r)
        End Using
        Assert.False(letta.Occupancy(0, 6))
        Assert.True(letta.Occupancy(0, 7))
    End Sub

    <Fact> Sub Senza_ore_occupate_HadOccupancy_e_falso()
        Dim m As New clEN_ISO_DIS_52016()
        m.climate = Enumerable.Range(0, 48).Select(Function(i) New clEN_ISO_DIS_52016_Climate With {.hour = 1 + i Mod 24}).ToArray()
        m.schedule = Enumerable.Range(0, 48).Select(Function(i) New clEN_ISO_DIS_52016_Schedule).ToArray()
        Assert.False(m.HadOccupancy)
        m.schedule(0).occupancy = True
        Assert.True(m.HadOccupancy)
    End Sub
End Class
