Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Xml.Linq
Imports TERMOLOG.Archivi
Imports Xunit

' Plant archive lists, pipe sections copied and exported, cooling branches and
' their terminals, a renovation's date, emitters cleaned from a zone's branch file.
Public Class ArchivioImpiantiTubazioniTests

    ' A renovation's date comes back to the tick once saved and read again.
    <Fact> Sub Data_dell_intervento_riletta_al_tick()
        Dim i As New clIntervento("Cappotto", clIntervento.E_TIPO_Intervento.INVOLUCRO) With {.Data = New Date(638000000000000001L, DateTimeKind.Utc)}
        Dim sw As New StringWriter
        Using w As New Xml.XmlTextWriter(sw)
            i.WriteXml(w)
        End Using
        Dim letto As New clIntervento
        Using r As New Xml.XmlTextReader(New StringReader(sw.ToString()))
            letto.ReadXml(r)
        End Using
        Assert.Equal(i.Data.Ticks, letto.Data.Ticks)
    End Sub

    ' A radiator model without a brand leaves the other brands, the models and the types listed.
    <Fact> Sub Radiatore_senza_marca_non_svuota_le_liste()
        Dim db = Path.Combine(Path.GetTempPath(), "arc106F_" & Guid.NewGuid().ToString("N") & ".sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Using cnn = clHelperDBSqlCE.getConnectionWrite(db), cmd = cnn.CreateCommand()
            cmd.CommandText = "INSERT INTO Caloriferi (Marca, Modello, Tipo) VALUES (NULL, 'M0', NULL), ('Acme', 'M1', 'Piastra')"
            cmd.ExecuteNonQuery()
        End Using
        Dim marche, modelli, tipi As List(Of String)
        Using cnn = clHelperDBSqlCE.getConnection(db)
            clRadiatore.MarcaModelloTipo(cnn, marche, modelli, tipi)
        End Using
        Assert.Equal({"Acme"}, marche.ToArray())
        Assert.Equal({"M0", "M1"}, modelli.ToArray())
        Assert.Equal({"Piastra"}, tipi.ToArray())
    End Sub

    ' A copied pipe section keeps the imposed Ui/Ue and the zones it crosses, and has results of its
    ' own: results changed on the copy leave the original's as they were.
    <Fact> Sub Tubazione_copiata_tiene_Ui_Ue_imposte_e_ha_risultati_propri()
        Dim t As New clTubazione With {.boolUiUeImposte_2013 = True, .Ui_Imposta_2013 = 0.5, .Ue_Imposta_2013 = 0.7}
        t.listaID_ZoneClimatizzate_2013.Add(4)
        t.OUT.U(0) = 1.5
        Dim c = CType(t.Clone(), clTubazione)
        Assert.True(c.boolUiUeImposte_2013)
        Assert.Equal(0.5, c.Ui_Imposta_2013, 6)
        Assert.Equal(0.7, c.Ue_Imposta_2013, 6)
        Assert.Equal({4}, c.listaID_ZoneClimatizzate_2013.ToArray())
        Assert.Equal(1.5, c.OUT.U(0), 6)
        c.OUT.U(0) = 9
        Assert.Equal(1.5, t.OUT.U(0), 6)
    End Sub

    ' A pair of pipes in a wall is exported for the CENED service as coupled.
    <Fact> Sub Tubazioni_in_coppia_esportate_come_accoppiate()
        Dim t As New clTubazione With {.Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_in_coppia_incassata_nella_muratura_o_interrata,
                                       .Disposizione_2013 = clTubazione.E_Disposizione_2013.Incassata_non_isolata}
        Dim file = Path.Combine(Path.GetTempPath(), "cened106F_" & Guid.NewGuid().ToString("N") & ".xml")
        t.ToXML_Cened20(file, False)
        Dim arg = XDocument.Load(file).Descendants().First(Function(e) CStr(e.Attribute("nome")) = "tubazioniAccoppiate")
        Assert.Equal("true", CStr(arg.Attribute("valore")))
    End Sub

    ' A new cooling terminal at 26 °C with fluid at 7/12 °C stores the fluid-room difference, 16.5 K.
    <Fact> Sub Terminale_di_raffrescamento_nuovo_ha_la_differenza_fluido_ambiente()
        Dim t = New cl_Ramificazione_C().CreaTerminale(26)
        Assert.Equal(16.5, t.Differenza_T_media_fluido_ambiente, 6)
    End Sub

    ' A cooling branch's supply temperature of 7.5 °C, saved and read in Italian, stays 7.5.
    <Fact> Sub Mandata_di_raffrescamento_riletta_in_italiano()
        Dim prima = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
            Dim sw As New StringWriter
            Using w As New Xml.XmlTextWriter(sw)
                Call New cl_Ramificazione_C With {.T_f_des_sc = 7.5}.WriteXml(w)
            End Using
            Dim letta As New cl_Ramificazione_C
            Using r As New Xml.XmlTextReader(New StringReader(sw.ToString()))
                r.MoveToContent()
                letta.ReadXml(r)
            End Using
            Assert.Equal(7.5, letta.T_f_des_sc, 6)
        Finally
            Thread.CurrentThread.CurrentCulture = prima
        End Try
    End Sub

    ' In a project folder whose name holds braces, a drawn emitter that no longer exists is taken
    ' out of the zone's branch file, and the one that still exists stays.
    <Fact> Sub Terminale_non_piu_disegnato_tolto_anche_in_cartella_con_graffe()
        Dim cartella = Path.Combine(Path.GetTempPath(), "{" & Guid.NewGuid().ToString("N") & "}")
        Directory.CreateDirectory(Path.Combine(cartella, "input"))
        Dim ram As New cl_Ramificazione_H("SI")
        ram.coll_TerminaliEmissione.Add(New cl_Ramificazione_TerminaleEmissione With {.GUID = "vecchio", .Grafico = True})
        ram.coll_TerminaliEmissione.Add(New cl_Ramificazione_TerminaleEmissione With {.GUID = "esistente", .Grafico = True})
        Dim file = Path.Combine(cartella, "input", "ZR_Ramificazioni_3.xml")
        Using w As New Xml.XmlTextWriter(file, Nothing)
            w.WriteStartElement("Ramificazioni")
            w.WriteStartElement("Ramificazioni_H")
            ram.WriteXml(w)
            w.WriteEndElement()
            w.WriteEndElement()
        End Using

        Assert.True(cl_Ramificazione.Terminale_Pulisci(3, cartella, New List(Of String) From {"esistente"}))
        Dim testo = IO.File.ReadAllText(file)
        Assert.Contains("esistente", testo)
        Assert.DoesNotContain("vecchio", testo)
    End Sub

End Class
