Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Xunit

Public Class ContabilizzazioneTests

    Private Shared Function Testi(g As GridControl) As List(Of String)
        Dim l As New List(Of String)
        For r As Integer = 1 To g.RowCount
            l.Add(String.Join("|", Enumerable.Range(1, g.ColCount).Select(Function(c) g(r, c).Text)))
        Next
        Return l
    End Function

    ' The pressure-loss table of the computed plant: a building whose loss is above the noise limit gets the note, one at
    ' the limit does not (strictly greater); the distribution row sums its risers; the total row reads the condominium's results.
    <Fact>
    Public Sub TabellaPerditeCarico_SegnalaSoloOltreIlLimite()
        Dim condo As New Condominio With {.HMaxRumore = 3000}
        Dim a As New Edificio With {.Nome = "Scala A"}
        a.Risultati = New RisultatiTermoregolazione With {.G = 1200, .H = 3500}
        Dim b As New Edificio With {.Nome = "Scala B"}
        b.Risultati = New RisultatiTermoregolazione With {.G = 800, .H = 3000}
        condo.Edifici.Add(a)
        condo.Edifici.Add(b)
        condo.Risultati = New RisultatiTermoregolazione With {.G = 2000, .H = 3500}
        Using g As New GridControl
            Dim t As New clGriglia_PerditeCarico(condo, g)
            t.CreazioneTabelle()
            Dim testo = Testi(g)
            Dim rigaA = testo.First(Function(r) r.Contains("Scala A"))
            Dim rigaB = testo.First(Function(r) r.Contains("Scala B"))
            Assert.Contains("Perdita di carico eccessiva", rigaA)
            Assert.DoesNotContain("Perdita di carico eccessiva", rigaB)
            Assert.Contains("Totale perdite edifici", testo.Last(Function(r) r.Contains("Totale")))
        End Using
    End Sub

    ' The print of a season fills the documents' merge fields: the number of units counts the apartments of every
    ' building, and the condominium's name goes where the template names it.
    <Fact>
    Public Sub StampaCampiCondominio_ContaLeUnitaDiTuttiGliEdifici()
        Dim condo As New Condominio With {.Nome = "Condominio Aurora"}
        For Each n In {4, 6}
            Dim edi As New Edificio
            For i As Integer = 1 To n
                edi.Appartamenti.Add(New Appartamento)
            Next
            condo.Edifici.Add(edi)
        Next
        Using tx As New TXTextControl.TextControl
            Dim unita As New TXTextControl.ApplicationField("MERGEFIELD", "NUNITAIMM", {"NUNITAIMM"})
            Dim nome As New TXTextControl.ApplicationField("MERGEFIELD", "condominio", {"condominio"})
            tx.ApplicationFields.Add(unita)
            tx.ApplicationFields.Add(nome)
            HelperStampa.StampaCondominio(tx, unita, condo)
            HelperStampa.StampaCondominio(tx, nome, condo)
            Assert.Equal("10", unita.Text)
            Assert.Equal("Condominio Aurora", nome.Text)
        End Using
    End Sub
End Class

Public Class ImportaFoglioTests

    ' The import of a sheet in the format the program exports: units, common-use units, rooms and radiators come back
    ' as they were written, a radiator with a type gets the dimensional method and its power, and the legend below the
    ' data is not read as a building.
    <Fact>
    Public Sub Crea_RicostruisceIlCondominioDalFoglioEsportato()
        Dim orig As New Condominio
        Dim edi As New Edificio With {.Nome = "Scala A"}
        Dim ui As New Appartamento With {.Nome = "Interno 1", .Millesimi = 600}
        Dim cucina As New Ambiente With {.Nome = "Cucina"}
        Dim rad As New Radiatore With {.Codice = "RAD-1", .MetodoCalcolo = Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE,
                                      .Larghezza = 800, .Altezza = 600, .Profondità = 100, .NumeroElementi = 8}
        rad.Ripartitore.Codice = "R0000001"
        cucina.Radiatori.Add(rad)
        ui.Ambienti.Add(cucina)
        ui.Ambienti.Add(New Ambiente With {.Nome = "Bagno"})
        Dim palestra As New Appartamento With {.Nome = "Palestra", .Tipo = Appartamento.E_TIPO.PUBBLICO, .Millesimi = 400}
        palestra.Ambienti.Add(New Ambiente With {.Nome = "Sala"})
        edi.Appartamenti.Add(ui)
        edi.Appartamenti.Add(palestra)
        orig.Edifici.Add(edi)

        Globale.ilCondo = New Condominio With {.Normativa = Condominio.E_NORMATIVA.UNI_10200_2015}
        Globale.ilCondo.Edifici.Add(New Edificio With {.Nome = "Vecchio"})
        Using g As New GridControl, pagina As New ctrImportaExcel_2
            orig.Esporta(g)
            pagina.gridCondominio = g
            pagina.chkEliminaUI = New DevComponents.DotNetBar.Controls.CheckBoxX With {.Checked = True}
            pagina.New_Load()
            pagina.Crea()
        End Using

        Dim condo = Globale.ilCondo
        Assert.Equal(1, condo.Edifici.Count)
        Dim e As Edificio = condo.Edifici(0)
        Assert.Equal("Scala A", e.Nome)
        Assert.Equal({"Interno 1", "Palestra"}, e.Appartamenti.Cast(Of Appartamento).Select(Function(a) a.Nome).ToArray())
        Dim u As Appartamento = e.Appartamenti(0)
        Assert.False(u.UsoCollettivo)
        Assert.True(CType(e.Appartamenti(1), Appartamento).UsoCollettivo)
        Assert.Equal(600, u.Millesimi)
        Assert.Equal({"Cucina", "Bagno"}, u.Ambienti.Cast(Of Ambiente).Select(Function(a) a.Nome).ToArray())
        Dim r As Radiatore = CType(u.Ambienti(0), Ambiente).Radiatori(0)
        Assert.Equal("RAD-1", r.Codice)
        Assert.Equal("R0000001", r.Ripartitore.Codice)
        Assert.Equal(8, r.NumeroElementi)
        Assert.Equal(Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE, r.MetodoCalcolo)
        Assert.True(r.Q_UNI_60 > 0)
        Assert.Equal(0, CType(u.Ambienti(1), Ambiente).Radiatori.Count)
    End Sub
End Class

Public Class StampaCondominioTests
    Private Class Stampa
        Inherits clStampa_Condominio
        Public Sub New(tx As TXTextControl.TextControl)
            MyBase.New(tx, New Condominio, New List(Of Boolean), Nothing, Nothing)
        End Sub
        Public Sub Radiatore(tx As TXTextControl.TextControl, r As Radiatore)
            Compila_Radiatore(tx, r)
        End Sub
    End Class

    ' The radiator sheet of the condominium's print: the rated output and the element count are printed for a radiator
    ' rated by UNI EN 442 and left as a dash for one rated by the dimensional method, where they play no part.
    <Fact>
    Public Sub CompilaRadiatore_QnENumeroElementiSoloFuoriDalMetodoDimensionale()
        For Each caso In {(Radiatore.E_TIPO_CALCOLO.METODOUNIEN442, "125.50", "8"), (Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE, "-", "-")}
            Using tx As New TXTextControl.TextControl
                Dim qn As New TXTextControl.ApplicationField("MERGEFIELD", "q_n", {"q_n"})
                Dim nel As New TXTextControl.ApplicationField("MERGEFIELD", "n_el", {"n_el"})
                tx.ApplicationFields.Add(qn)
                tx.ApplicationFields.Add(nel)
                Dim r As New Radiatore With {.MetodoCalcolo = caso.Item1, .Qn = 125.5, .NumeroElementi = 8}
                Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
                Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
                Try
                    Call New Stampa(tx).Radiatore(tx, r)
                Finally
                    Threading.Thread.CurrentThread.CurrentCulture = cultura
                End Try
                Assert.Equal(caso.Item2, qn.Text)
                Assert.Equal(caso.Item3, nel.Text)
            End Using
        Next
    End Sub
    ' The main window makes a new condominium, and opens a .CntX project as IO_Salva writes it: the condominium is read
    ' back and the window goes to the open-project mode.
    <Fact>
    Public Sub Apri_LeggeIlCondominioSalvatoEPassaAProgettoAperto()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "condo_" & Guid.NewGuid.ToString("N") & ".CntX")
        Dim condo As New Condominio With {.Nome = "Via Roma 1"}
        Using w As New Xml.XmlTextWriter(New IO.StreamWriter(file))
            w.WriteStartElement("Progetto10200")
            condo.WriteXml(w)
            w.WriteEndElement()
        End Using
        ' the window reads the archive in the user's folder, where the program's setup puts it
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        ' a new condominium, without the wizard, on a window with nothing open
        Using f As New frmMAIN
            Globale.ilCondo = condo
            Assert.True(f.IO_Nuovo(True))
            Assert.NotSame(condo, Globale.ilCondo)
            Assert.Equal("", Globale.nomeFileCondo)
            Assert.Equal(frmMAIN.E_MODO.E_PROGETTO_APERTO, f.Modo)
        End Using
        Using f As New frmMAIN
            f.IO_Apri(file)
            Assert.Equal("Via Roma 1", Globale.ilCondo.Nome)
            Assert.Equal(file, Globale.nomeFileCondo)
            Assert.Equal(frmMAIN.E_MODO.E_PROGETTO_APERTO, f.Modo)
        End Using
    End Sub
End Class
