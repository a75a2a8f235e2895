Imports System.IO
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Xunit

' The coefficient of prospetto 101, the spreadsheet import's columns, the season's
' energy carriers (unit cost, readings that are not numbers) and a project file cut short.
Public Class StagioneVettoriImportaTests

    ''' <summary>Closes each message box as it opens.</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Campo(Of T As Control)(c As Control, nome As String) As T
        Return CType(c.Controls.Find(nome, True)(0), T)
    End Function

    ' Columns on three floors with the insulation missing or badly worn: the dialog gives 0.265, not 0.27.
    <Fact>
    Public Sub Prospetto101_TrePianiIsolamentoDeteriorato_Da0265()
        Using f As New frmContabilizzazione_Prospetto101
            Campo(Of ComboBox)(f, "cmbTipoImpianto").SelectedIndex = 2
            Campo(Of ComboBox)(f, "cmbIsolamento").SelectedIndex = 2
            Assert.Equal(0.265, f.Valore, 6)
        End Using
    End Sub

    ' A CSV whose last row has one field less: the grid keeps the three columns and the first row's value in the third.
    <Fact>
    Public Sub ImportaExcel_CsvConUltimaRigaPiuCorta_TieneTutteLeColonne()
        Dim csv = Path.Combine(Path.GetTempPath(), "i110f_" & Guid.NewGuid.ToString("N") & ".csv")
        File.WriteAllLines(csv, {"Edificio;Appartamento;Millesimi", "Scala A;Interno 1;600", "Scala A;Interno 2"})
        Using c As New ctrImportaExcel_1
            c.SettaFile(csv)
            c.Importa_XLS_CSV()
            Dim g = Campo(Of GridControl)(c, "gridCondominio")
            Assert.Equal(3, g.ColCount)
            Assert.Equal("600", g(2, 3).Text)
        End Using
    End Sub

    ' A season whose energy carrier holds its readings and its spending.
    Private Shared Function Vettori(spesa As Double, l1 As Double, l2 As Double) As ctrStagione_Vettori
        Dim condo As New Condominio With {.Nome = "Vettori"}
        Dim stagione As New Stagione
        Dim vettore As New VettoreEnergetico With {.Nome = "Metano"}
        vettore.LetturaContatore.L1 = l1
        vettore.LetturaContatore.L2 = l2
        vettore.LetturaContatore.Spesa = spesa
        stagione.VettoriEnergetici.Add(vettore)
        condo.Contabilizzazione.Stagioni.Add(stagione)
        Globale.ilCondo = condo
        Dim pannello As New ctrStagione_Vettori With {.Stagione = stagione}
        pannello.New_Load()
        Return pannello
    End Function

    ' Spending of 100 on a carrier whose readings give no consumption: the unit cost is 0, not infinite.
    <Fact>
    Public Sub StagioneVettori_SpesaSenzaConsumo_CostoUnitarioZero()
        Using pannello = Vettori(100, 150, 150)
            pannello.Calcola()
            Dim g = Campo(Of GridControl)(pannello, "gridContVettori")
            Assert.Equal(0.0, CDbl(g(1, 9).CellValue))
        End Using
    End Sub

    ' Spending typed as a word: saving is refused and the carrier keeps its spending of 100.
    <Fact>
    Public Sub StagioneVettori_SpesaNonNumerica_NonRegistra()
        Using pannello = Vettori(100, 100, 150), t = ChiudiMessaggi()
            Campo(Of GridControl)(pannello, "gridContVettori")(1, 8).Text = "cento"
            Assert.False(pannello.Registra())
            Assert.Equal(100.0, pannello.Stagione.VettoriEnergetici(0).LetturaContatore.Spesa)
        End Using
    End Sub

    ' A project file cut short: opening it fails and the condominium open before stays, bound to its own file.
    <Fact>
    Public Sub Apri_FileTroncato_TieneIlCondominioAperto()
        Dim file = Path.Combine(Path.GetTempPath(), "i110f_" & Guid.NewGuid.ToString("N") & ".CntX")
        Dim salvato As New Condominio With {.Nome = "Via Roma 1"}
        salvato.Edifici.Add(New Edificio With {.Nome = "Scala A"})
        Using w As New Xml.XmlTextWriter(New StreamWriter(file))
            w.WriteStartElement("Progetto10200")
            salvato.WriteXml(w)
            w.WriteEndElement()
        End Using
        Dim testo = IO.File.ReadAllText(file)
        IO.File.WriteAllText(file, testo.Substring(0, testo.IndexOf("Scala A")))
        Using f As New frmMAIN, t = ChiudiMessaggi()
            Dim aperto As New Condominio With {.Nome = "Via Verdi 2"}
            Globale.ilCondo = aperto
            Globale.nomeFileCondo = ""
            Assert.False(f.IO_Apri(file))
            Assert.Same(aperto, Globale.ilCondo)
            Assert.Equal("", Globale.nomeFileCondo)
        End Using
    End Sub

End Class
