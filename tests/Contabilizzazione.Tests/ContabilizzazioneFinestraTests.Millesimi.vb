Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Xunit

Partial Public Class ContabilizzazioneFinestraTests

    ' The thousandths table of a building of three flats (UNI 10200 on the heating needs, 3000, 2000 and 1000 kWh):
    ' the grid, sized by the table to its own column widths, shows the mH,i column whole, and its three
    ' values sum to 1000.
    <Fact>
    Public Sub NodoMillesimi_TreAppartamentiLeggibili()
        Dim condo As New Condominio With {.Nome = "Millesimi"}
        With condo.Contabilizzazione.DatiGenerali
            .RipartizioneUNI10200 = True
            .ServizioH = True
            .Criterio_ServizioH = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
        End With
        Dim edi As New Edificio With {.Nome = "Scala A"}
        For Each q In {3000, 2000, 1000}
            edi.Appartamenti.Add(New Appartamento With {.Nome = "Interno " & q, .Qh_ui_cli = q})
        Next
        condo.Edifici.Add(edi)
        Using f As New frmMAIN, finestra As New Form With {.Size = New Size(1280, 800)}, pannello As New ctrContabilizzazione_Millesimi With {.Dock = DockStyle.Fill}
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = condo
            finestra.Controls.Add(pannello)
            finestra.Show()
            pannello.New_Load(True, ctrContabilizzazione_Millesimi.E_COSA.Millesimi)
            Dim g = CType(pannello.Controls.Find("gridMillesimi", True)(0), GridControl)
            Assert.InRange(g.GetColumnDisplayRectangle(9, False).Right, 1, g.ClientSize.Width)
            Dim righe = Enumerable.Range(1, g.RowCount).Where(Function(r) g(r, 2).Text.StartsWith("Interno "))
            Assert.Equal(1000.0, righe.Sum(Function(r) Double.Parse(g(r, 10).Text)), 2)
        End Using
    End Sub

End Class
