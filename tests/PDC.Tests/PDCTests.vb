Imports PDC.ProgettoPDC
Imports Xunit

Public Class PDCTests

    ' A new project, as frmMAIN makes it, starts with one heat pump to size.
    <Fact>
    Public Sub NuovoProgettoHaUnaPompaDiCalore()
        Dim p As New clPDC
        Assert.Single(p.generatori)
        Assert.Equal(clWizardImpianti_Generatori.E_GENERATORI.PDC, p.generatori(0).Tipo)
    End Sub

    ' Hot water of a dwelling (use 0) from its floor area: 100 m² need 1.067 * 100 + 36.67 L a day, and January's
    ' heat is 1.162 Wh/(L K) * that volume * 30 K * 31 days, with 7.4% lost in distribution.
    <Fact>
    Public Sub CalcoloACSResidenziale()
        Dim p As New clPDC With {.Uso = 0}
        p.Calcola_ACS(100)
        Assert.Equal(143.37, p.pVolACS, 2)
        Assert.Equal(1.162 * 143.37 * 30 * 31 / 1000 / 0.926, p.GetQwnd(0), 1)
    End Sub

    ' A hotel (use 5) with the per-guest choice is not a dwelling: 65 L for each of its 10 guests.
    <Fact>
    Public Sub CalcoloACSAlbergoPerOspite()
        Dim p As New clPDC With {.Uso = 5, .ACSScelta = 2, .ACSNumero = 10}
        p.Calcola_ACS(100)
        Assert.Equal(650.0F, p.pVolACS)
    End Sub

    ' Data entered (address, use, a room) is saved as the program saves PDCSmart.xml and read back.
    <Fact>
    Public Sub SalvaERiapri()
        Dim p As New clPDC With {.Comune = "Torino", .Indirizzo = "Via Roma", .Uso = 4, .Sup = 120}
        p.locali.Add(New ProgettoPDC.clLocale With {.nome = "Cucina", .S = 20, .V = 54})
        p.locali(0).schedH(0)(7) = 1
        p.locali(0).schedH(0)(8) = 2
        Dim f = IO.Path.GetTempFileName()
        Using w As New Xml.XmlTextWriter(New IO.StreamWriter(f))
            p.WriteXml(w)
        End Using
        Dim q As New clPDC
        Using r As New Xml.XmlTextReader(New IO.StreamReader(f))
            r.XmlResolver = Nothing
            q.ReadXml(r)
        End Using
        IO.File.Delete(f)
        Assert.Equal("Via Roma", q.Indirizzo)
        Assert.Equal(4, q.Uso)
        Assert.Equal(120.0F, q.Sup)
        Assert.Equal("Cucina", Assert.Single(q.locali).nome)
        Assert.Equal(20.0F, q.locali(0).S)
        ' the heating schedule keeps its set-back (1) and set-point (2) hours
        Assert.Equal(CByte(1), q.locali(0).schedH(0)(7))
        Assert.Equal(CByte(2), q.locali(0).schedH(0)(8))
    End Sub

    ' Report: the shipped templates (copied to the user's Templates folder as the start steps copy them) are filled
    ' with the project's address and municipality on the cover and its rooms in chapter 2.
    <Fact>
    Public Sub RelazioneDalModello()
        IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates())
        For Each modello In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"))
            IO.File.Copy(modello, IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), IO.Path.GetFileName(modello)), True)
        Next
        TERMOLOG.Archivi.ClGlobal.prog = New TERMOLOG.Archivi.clProgetto With {.istanzaComune = New TERMOLOG.Archivi.Elementi.Comune}
        frmMAIN.ilProgetto = New clPDC With {.Comune = "Torino", .Indirizzo = "Via Roma", .civico = "7"}
        frmMAIN.ilProgetto.locali.Add(New ProgettoPDC.clLocale With {.nome = "Soggiorno", .S = 24})
        Dim out = IO.Path.Combine(IO.Path.GetTempPath(), "pdc_relazione_test.docx")
        Dim r As New clRelazionePDC With {.BackgroundWorker1 = New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}}
        r.stampa(out)
        Assert.True(IO.File.Exists(out), "no report")
        Dim testo = New Syncfusion.DocIO.DLS.WordDocument(out).GetText()
        Assert.Contains("Via Roma 7", testo)
        Assert.Contains("Torino", testo)
        Assert.Contains("locali: Soggiorno", testo)
    End Sub
    ' Calcolo panel: shown in a window, its chart draws a room's hourly heating (+) and cooling (-) power, as the
    ' calculation does for each room, and writes it as grafico-0.png in the temporary folder for the report.
    <Fact>
    Public Sub PannelloCalcoloDisegnaIlGraficoDelLocale()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Path.Combine(IO.Path.GetTempPath(), "pdc_grafico_test")
        IO.Directory.CreateDirectory(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Dim ore = 72
        Dim p As New clPDC With {.fihnd = New Single(ore - 1) {}, .mese = New Integer(ore - 1) {}}
        Dim locale As New ProgettoPDC.clLocale With {.nome = "Soggiorno", .fihnd = New Single(ore - 1) {}}
        p.locali.Add(locale)
        Dim motore As New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016(True)
        motore.climate = New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate(ore - 1) {}
        For i = 0 To ore - 1
            p.mese(i) = If(i < 24, 1, 2)
            locale.fihnd(i) = CSng(3000 * Math.Sin(i * Math.PI / 12))
            motore.climate(i) = New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {.hour = i Mod 24 + 1}
        Next
        frmMAIN.ilProgetto = p
        ctrCalcolo.MotoreOrarioT = New List(Of EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016) From {motore}
        Dim png = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "grafico-0.png")
        IO.File.Delete(png)
        Using f As New Form With {.Width = 900, .Height = 700}
            Dim pannello As New ctrCalcolo With {.Dock = DockStyle.Fill}
            f.Controls.Add(pannello)
            f.Show()
            Application.DoEvents()
            Dim grafico = pannello.Controls.Find("Chart1", False).Single()
            grafico.Width = 600
            grafico.Height = 300
            ctrRisultati_VerificaPDC.DisegnaIlGrafico(grafico, 0)
            Application.DoEvents()
        End Using
        Using img As New Drawing.Bitmap(png)
            Dim rosso = False, blu = False
            For x = 0 To img.Width - 1
                For y = 0 To img.Height - 1
                    Dim c = img.GetPixel(x, y)
                    rosso = rosso OrElse c.R > c.B + 30
                    blu = blu OrElse c.B > c.R + 30
                Next
            Next
            Assert.True(rosso, "no heating points")
            Assert.True(blu, "no cooling points")
        End Using
    End Sub
End Class
