Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Xunit

Partial Public Class ContabilizzazioneFinestraTests

    ' Heating shared by the terminals' power, hot water switched on after a first visit of the building panel: at the
    ' next visit the upper grid shows the hot-water column, and the thousandths grid the flats' heating thousandths.
    <Fact>
    Public Sub Edificio_ServizioAccesoEMillesimiPotenza()
        Dim condo As New Condominio With {.Nome = "Potenza terminali"}
        condo.Contabilizzazione.DatiGenerali.ServizioH = True
        condo.Contabilizzazione.DatiGenerali.Criterio_ServizioH = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA
        Dim edi As New Edificio With {.Nome = "Edificio 1"}
        edi.Appartamenti.Add(New Appartamento With {.Nome = "Interno 1", .Mill_cli = 600})
        edi.Appartamenti.Add(New Appartamento With {.Nome = "Interno 2", .Mill_cli = 400})
        condo.Edifici.Add(edi)
        Using f As New frmMAIN, finestra As New Form With {.Size = New Size(1600, 1000)}, pannello As New ctrContabilizzazione_Edificio With {.Dock = DockStyle.Fill}
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = condo
            pannello.Condominio = condo
            pannello.Edificio = edi
            finestra.Controls.Add(pannello)
            finestra.Show()
            pannello.New_Load()
            condo.Contabilizzazione.DatiGenerali.ServizioW = True
            pannello.New_Load()
            Dim fabbisogni As DataGridView = CType(pannello.Controls.Find("gridFabbisogni", True)(0), GridControl)
            Dim millesimi As DataGridView = CType(pannello.Controls.Find("gridMIll", True)(0), GridControl)
            Assert.True(fabbisogni.Columns(2).Visible)
            Assert.True(millesimi.Columns(5).Visible)
            Assert.Equal("600,000", millesimi(5, 0).FormattedValue)
        End Using
    End Sub

End Class
