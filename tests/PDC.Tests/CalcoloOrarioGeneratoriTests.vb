Imports PDC.ProgettoPDC
Imports TERMOLOG.Archivi
Imports Xunit

Public Class CalcoloOrarioGeneratoriTests

    ' Two rooms heated all day through the hourly calculation (as PDCTests' two-room case): the project's hourly need is
    ' the sum of its rooms'.
    <Fact>
    Public Sub CalcoloOrario_FabbisognoDelProgettoSommaIDueLocali()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim mi As New Elementi.Comune With {.Nome = "Milano", .Nazione = "Italia", .Provincia = "MI", .ZonaClimatica_INDICE = 5, .GradiGiorno = 2404, .Altezza = 122,
            .LatitudineG = 45, .LatitudineM = 28, .LongitudineG = 9, .LongitudineM = 11, .DataInizio = New Date(2010, 10, 15), .DataFine = New Date(2010, 4, 15), .N_GG_Riscaldamento = 183}
        For m = 0 To 11
            mi.Temperatura_MediaMensile_2013(m) = {1.7, 4.2, 9.2, 14, 17.9, 22.5, 25.1, 24.1, 20.4, 14, 7.9, 3.1}(m)
            mi.Irradiazione_Diretta_H_2013(m) = 2
            mi.Irradiazione_Diffusa_H_2013(m) = 2
            mi.Pe_2013(m) = 800
            mi.DeltaTheta_2013(m) = 8
        Next
        Assert.True(mi.WriteOnDBSqlCE(db))
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N"))).FullName
        ClGlobal.folderTemp = cartella
        Dim rel = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel, True)
        Dim parete As New Elementi.Precalcolata With {.Nome = "Muratura", .Tipo = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, .U = 0.8, .Capacita = 150, .DisperdeVerso = "Esterno"}
        parete.writeOnDB(rel)
        ClGlobal.prog = New clProgetto
        Dim p As New clPDC With {.Comune = "Milano"}
        For Each l In {Tuple.Create("Soggiorno", 15.0F), Tuple.Create("Camera", 9.0F)}
            p.locali.Add(New ProgettoPDC.clLocale With {.nome = l.Item1, .S = 20, .V = 54})
            For Each giorno In p.locali.Last.schedH
                For o = 0 To 23
                    giorno(o) = 2
                Next
            Next
            p.dispersioni.Add(New clDispersione With {.locale = l.Item1, .tipo = "Parete", .precalcolata = True, .iddb = parete.Id, .sup = l.Item2, .orienta = "S", .beta = 90, .verso = "Esterno", .U = 0.8})
        Next
        frmMAIN.ilProgetto = p
        frmMAIN.PreparaVariabiliGlobali()
        Dim clima As New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016(True)
        clima.climate = Enumerable.Range(0, 72).Select(Function(i) New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {
            .year = 2010, .month = If(i < 24, 1, 2), .monthday = If(i < 24, 31, i \ 24), .day = If(i < 24, 31, 31 + i \ 24), .hour = 1 + i Mod 24, .week = 5, .tetae_air = 0, .H = 0, .vw = 2}).ToArray()
        clima.SalvaClima(EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.GetXML_DatiClimatici(ClGlobal.prog.istanzaComune.GUID), True, False)
        Using f As New Form With {.Width = 900, .Height = 700}
            Dim pannello As New ctrCalcolo With {.Dock = DockStyle.Fill, .folderTemp = cartella}
            f.Controls.Add(pannello)
            f.Show()
            Application.DoEvents()
            pannello.Calcolo(True)
        End Using
        Dim a = p.locali(0), b = p.locali(1)
        Assert.True(a.fihnd(71) > b.fihnd(71) AndAlso b.fihnd(71) > 0)
        For i = 24 To 71
            Assert.Equal(a.fihnd(i) + b.fihnd(i), p.fihnd(i), 1)
        Next
    End Sub

    ' A project saved before the virtual fuel's unit cost was stored (no S39) loads with the new project's 0,89 €.
    <Fact>
    Public Sub ProgettoSenzaCostoVirtuale_PrendeIlValoreDiUnNuovoProgetto()
        Dim sb As New Text.StringBuilder
        Using w = Xml.XmlWriter.Create(sb, New Xml.XmlWriterSettings With {.OmitXmlDeclaration = True})
            Dim salvato As New clPDC With {.costocombustibileVirtualeUnitario = 1.5F}
            salvato.WriteXml(w)
        End Using
        Dim vecchio = Text.RegularExpressions.Regex.Replace(sb.ToString(), "<S39>[^<]*</S39>", "")
        Dim letto As New clPDC
        Using r = Xml.XmlReader.Create(New IO.StringReader(vecchio))
            letto.ReadXml(r)
        End Using
        Assert.Equal(0.89F, letto.costocombustibileVirtualeUnitario)
    End Sub

    ' A saved list of generators is read up to its end tag, so the element after it is the reader's next.
    <Fact>
    Public Sub ListaGeneratori_LetturaFinoAllaFine()
        Dim sb As New Text.StringBuilder
        Using w = Xml.XmlWriter.Create(sb, New Xml.XmlWriterSettings With {.OmitXmlDeclaration = True})
            w.WriteStartElement("p")
            Call New clPDC().generatori.WriteXml(w)
            w.WriteElementString("dopo", "1")
            w.WriteEndElement()
        End Using
        Dim letti As New clWizardImpianti_Generatori
        Using r = Xml.XmlReader.Create(New IO.StringReader(sb.ToString()))
            r.MoveToContent()
            r.ReadStartElement("p")
            letti.ReadXml(r)
            Assert.Single(letti)
            Assert.Equal("dopo", r.Name)
        End Using
    End Sub
End Class
