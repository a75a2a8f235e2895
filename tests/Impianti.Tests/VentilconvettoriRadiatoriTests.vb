Imports TERMOLOG.Archivi
Imports TERMOLOG.Impianti
Imports Xunit

Public Class VentilconvettoriRadiatoriTests

    ' The fan-coil list: three units share a room's load as 33.4 %, 33.3 % and 33.3 %, which make 100 %.
    <Fact>
    Public Sub Ventilconvettori_QuoteDecimaliDelLocale()
        Dim ed As New TERMOLOG.Archivi.Edificio.Edificio
        ed.Livelli.Add(New TERMOLOG.Archivi.Edificio.Livello With {.Nome = "P1"})
        Dim imp As New clImpianto2
        imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L1", .NomeLocale = "Soggiorno", .Watt = 900})
        For Each quota In {33.4F, 33.3F, 33.3F}
            Dim v As New clVentilconvettore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE, .GUID_Locale = "L1", .Percentuale = quota}
            v.istanzaDisegno.Livello = "P1"
            imp.collOggetti.Add(v)
        Next
        imp.RicalcolaCodici()
        Using c As New ctrElencoVentilconvettore With {.pImpianto = imp, .pEdificio = ed}
            c.New_Load()
            Assert.True(c.checkValori())
        End Using
    End Sub

    ' The radiator archive's editor: a new model saved with its weight box left empty is stored.
    <Fact>
    Public Sub ArchivioRadiatori_PesoVuotoRegistrato()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Using ed As New UcEditRadiatori
            ed.Nuovo()
            ed.Controls.Find("txtMarca", True)(0).Text = "Esempio"
            ed.Controls.Find("cmbMod", True)(0).Text = "Piastra 500"
            ed.Controls.Find("txtQn", True)(0).Text = "80"
            ed.Controls.Find("txtEsponenteN", True)(0).Text = "1,3"
            ed.Controls.Find("txtPeso", True)(0).Text = ""
            Assert.True(ed.Salva())
        End Using
        Dim archivio As New clCollezioneRadiatori
        archivio.readFromDB(Nothing, "Piastra 500")
        Assert.Equal(80.0F, archivio.Single().Qn)
    End Sub
End Class
