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
