Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Xunit

Partial Public Class ContabilizzazioneFinestraTests

    ' A building of two flats with known thousandths for heating (the criterion a new project has): the building
    ' panel's grid shows each flat's thousandths in the column's format and their total, the formula of its last row,
    ' as 1.000,000 (the formula read the cells' Italian decimal comma as a thousands separator).
    <Fact>
    Public Sub Edificio_TotaleDeiMillesimi()
        Dim condo As New Condominio With {.Nome = "Millesimi noti"}
        condo.Contabilizzazione.DatiGenerali.ServizioH = True
        Dim edi As New Edificio With {.Nome = "Edificio 1"}
        edi.Appartamenti.Add(New Appartamento With {.Nome = "Interno 1", .Mill_cli = 689.798644755267})
        edi.Appartamenti.Add(New Appartamento With {.Nome = "Interno 2", .Mill_cli = 310.201355244733})
        condo.Edifici.Add(edi)
        Using f As New frmMAIN, finestra As New Form With {.Size = New Size(1600, 1000)}, pannello As New ctrContabilizzazione_Edificio With {.Dock = DockStyle.Fill}
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = condo
            pannello.Condominio = condo
            pannello.Edificio = edi
            finestra.Controls.Add(pannello)
            finestra.Show()
            pannello.New_Load()
            Dim vista As DataGridView = CType(pannello.Controls.Find("gridMIll", True)(0), GridControl)
            Assert.Equal("689,799", vista(5, 0).FormattedValue)
            Assert.Equal("1.000,000", vista(5, 2).FormattedValue)
        End Using
    End Sub

End Class
