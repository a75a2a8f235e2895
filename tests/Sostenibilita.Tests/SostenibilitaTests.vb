Imports Xunit
Imports SOSTENIBILITA.Archivio

Public Class SostenibilitaTests
    ' the photo report of a project is saved and read back with its chapters
    <Fact>
    Public Sub DocumentazioneFotografica_SalvaERiapri()
        Dim doc As New clDocumentazioneFotografica With {.Titolo = "Villa", .Descrizione = "rilievo"}
        doc.Capitoli.Add(New clDocumentazioneFotograficaCapitolo("Facciate", "nord", "C1"))
        Dim sb As New Text.StringBuilder
        Using w = Xml.XmlWriter.Create(sb)
            doc.WriteXml(w)
        End Using
        Dim letto As New clDocumentazioneFotografica
        Using r = Xml.XmlReader.Create(New IO.StringReader(sb.ToString))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using
        Assert.Equal("Villa", letto.Titolo)
        Assert.Equal(doc.GUID, letto.GUID)
        Assert.Equal("Facciate", letto.Capitoli.Single.Nome)
    End Sub

    ' the project's data entered are saved and reopened
    <Fact>
    Public Sub Progetto_SalvaERiapri()
        Dim p As New ProgettoSostenibilita.clSostenibilita With {.Sostenibilita_Uso = 4, .Sostenibilita_SetPointH = 19}
        Dim sb As New Text.StringBuilder
        Using w = Xml.XmlWriter.Create(sb)
            p.WriteXml(w)
        End Using
        Dim letto As New ProgettoSostenibilita.clSostenibilita
        Using r = Xml.XmlReader.Create(New IO.StringReader(sb.ToString))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using
        Assert.Equal(4, CInt(letto.Sostenibilita_Uso))
        Assert.Equal(19, CInt(letto.Sostenibilita_SetPointH))
    End Sub

    ' the building use picked in data entry selects the DPR 412 class the calculation uses (offices: E.2)
    <Fact>
    Public Sub Uso_Classificazione()
        Assert.Equal(TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_2, ProgettoSostenibilita.clSostenibilita.ClassificazioneE(4))
    End Sub

    ' a heat pump's COP at -4 °C on radiators (calculation rule of the generators)
    <Fact>
    Public Sub Generatore_CopSuRadiatori()
        Dim g As New ProgettoSostenibilita.clSostenibilita_Generatore With {.COP = 4, .Terminali = 1}
        Assert.Equal(2.88, CSng(g.CalcolaCOP(-4)), 2)
        Assert.Equal(0.25F, g.CorreggiCOP)
    End Sub

    ' calculation: the hot-water daily volume of a 100 m² home (UNI 11300-2: 1.067 * S + 36.67 litres), and none for no area
    <Fact>
    Public Sub Calcolo_VolumeACS()
        Dim p As New ProgettoSostenibilita.clSostenibilita With {.Sostenibilita_Uso = 0}
        p.Calcola_ACS(100)
        Assert.Equal(143.37F, CSng(p.Sostenibilita_pVolACS), 1)
        p.Calcola_ACS(0)
        Assert.Equal(0F, CSng(p.Sostenibilita_pVolACS))
    End Sub

    ' calculation: with no area the monthly hot-water energy falls back to zero, not to the last project's value
    <Fact>
    Public Sub Calcolo_ACSSenzaSuperficieAzzeraIMesi()
        Dim p As New ProgettoSostenibilita.clSostenibilita With {.Sostenibilita_Uso = 0}
        p.Calcola_ACS(100)
        p.Calcola_ACS(0)
        Assert.Equal(0F, p.GetQwnd(0))
    End Sub

    ' geothermal probe: type 2 yields 0.9 times type 1 on every ground, so 0.9 * 14 on dry ground
    <Fact>
    Public Sub Sonda_ResaTerrenoAsciutto()
        Dim g As New ProgettoSostenibilita.clSostenibilita_Generatore With {.TipoSonda = 2, .Tipoterreno = 4}
        Assert.Equal(12.6, CDbl(g.Qter), 3)
    End Sub

    ' the splash window opens
    <Fact>
    Public Sub Splash_SiApre()
        Using f As New frmSplash
            f.Show()
            f.Close()
        End Using
    End Sub
    ' new project from the main window: an empty sustainability project on a new building, not yet calculated
    <Fact>
    Public Sub FrmMain_NuovoProgetto()
        Using f As New frmMain
            Dim nuovo = GetType(frmMain).GetMethod("IO_Nuovo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Assert.True(CBool(nuovo.Invoke(f, New Object() {True})))
            Assert.Equal("Nuovo progetto di sostenibilità", TERMOLOG.Archivi.ClGlobal.prog.NomeProgetto)
            Assert.False(frmMain.ilProgetto.Calcolato)
        End Using
    End Sub

    ' the photo documentation panel of the report opens (its designer reads its tree icons from the resources)
    <Fact>
    Public Sub FotoCollezione_SiApre()
        Using c As New ctrFoto_Collezione
            c.CreateControl()
        End Using
    End Sub
    ' data entry: the project panel shows the new project's data and hands the municipality on to the sustainability project
    <Fact>
    Public Sub DatiGenerali_Registra()
        ' the archive the installation puts in the user's folder
        Dim archivio = IO.Path.Combine(IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Archivi()).FullName, "archiviogenerale.sdf")
        If Not IO.File.Exists(archivio) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
        Using f As New frmMain
            GetType(frmMain).GetMethod("IO_Nuovo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {True})
            TERMOLOG.Archivi.ClGlobal.prog.Comune = "Bolzano"
            Using c As New ctrDatiGenerali
                c.New_Load()
                c.Registra()
            End Using
            Assert.Equal("Bolzano", frmMain.ilProgetto.Comune)
        End Using
    End Sub
    ' report: the cover template's fields filled from the project (the building's address), cover and body joined
    <Fact>
    Public Sub Relazione_DaTemplate()
        ' the cover template as the installation puts it in the user's templates folder: the cover group with the address field
        Dim t As New Syncfusion.DocIO.DLS.WordDocument
        Dim sezione = t.AddSection()
        sezione.AddParagraph().AppendField("BeginGroup:copertina", Syncfusion.DocIO.FieldType.FieldMergeField)
        Dim par = sezione.AddParagraph()
        par.AppendText("Edificio in ")
        par.AppendField("indirizzoEdificio", Syncfusion.DocIO.FieldType.FieldMergeField)
        sezione.AddParagraph().AppendField("EndGroup:copertina", Syncfusion.DocIO.FieldType.FieldMergeField)
        t.Save(IO.Path.Combine(IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates()).FullName, "Green_copertina_sf.docx"), Syncfusion.DocIO.FormatType.Docx)
        Using f As New frmMain
            GetType(frmMain).GetMethod("IO_Nuovo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {True})
            TERMOLOG.Archivi.ClGlobal.prog.Indirizzo = "Via Roma"
            TERMOLOG.Archivi.ClGlobal.prog.NCivico = "3"
            ' the municipality the data entry loads into the project
            TERMOLOG.Archivi.ClGlobal.prog.istanzaComune = New TERMOLOG.Archivi.Elementi.Comune
            Dim relazione = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".docx")
            Call New clStampaRelazione().stampa(relazione)
            Dim letta As New Syncfusion.DocIO.DLS.WordDocument
            letta.Open(relazione, Syncfusion.DocIO.FormatType.Docx)
            Assert.Contains("Edificio in Via Roma 3", letta.GetText())
        End Using
    End Sub
End Class
