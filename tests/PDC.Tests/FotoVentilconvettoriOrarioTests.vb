Imports PDC.ProgettoPDC
Imports Xunit

Public Class FotoVentilconvettoriOrarioTests

    ' A picture picked from the project's photo folder itself is added again: the file stays there.
    <Fact>
    Public Sub FotoPresaDallaCartellaDelleFotoResta()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N"))).FullName
        Dim foto = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "DocumentazioneFotografica")).FullName, "facciata.jpg")
        IO.File.WriteAllBytes(foto, {1, 2, 3})
        Assert.Equal(foto, ctrFoto_Collezione.CopiaFile({foto}, "DocumentazioneFotografica").Replace("\"c, IO.Path.DirectorySeparatorChar))
        Assert.Equal(New Byte() {1, 2, 3}, IO.File.ReadAllBytes(foto))
    End Sub

    ' Fan coils of two rooms: a new row given a name but no room yet is not saved into the room of the row above it.
    <Fact>
    Public Sub VentilconvettoreSenzaLocaleNonFinisceNelLocaleSopra()
        frmMAIN.ilProgetto = New clPDC
        frmMAIN.ilProgetto.locali.Add(New ProgettoPDC.clLocale With {.nome = "Cucina"})
        frmMAIN.ilProgetto.locali.Add(New ProgettoPDC.clLocale With {.nome = "Bagno"})
        frmMAIN.ilProgetto.locali(0).fancoil.Add(New clFanCoil With {.nome = "Ventilconvettore 1"})
        Using f As New Form With {.Width = 1200, .Height = 600}
            Dim griglia As New ctrFanCoilGriglia With {.Dock = DockStyle.Fill}
            f.Controls.Add(griglia)
            f.Show()
            griglia.New_Load()
            Dim foglio = DirectCast(griglia.Controls.Find("foglio", True).Single(), Syncfusion.Windows.Forms.Grid.GridControl)
            foglio(2, 2).Text = "Ventilconvettore 2"
            griglia.Registra()
        End Using
        Assert.Equal("Ventilconvettore 1", Assert.Single(frmMAIN.ilProgetto.locali(0).fancoil).nome)
        Assert.Empty(frmMAIN.ilProgetto.locali(1).fancoil)
    End Sub

    ' Hourly results of 17 days: the first 14 are left out and the table shows the other three days, 72 hours, the
    ' last one included.
    <Fact>
    Public Sub TabellaOrariaMostraAncheLUltimaOra()
        Dim ore = 17 * 24
        Dim motore As New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016(True)
        motore.climate = New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate(ore - 1) {}
        motore.output_t = New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Output_t(ore - 1) {}
        For i = 0 To ore - 1
            Dim d = New Date(2010, 1, 1).AddHours(i)
            motore.climate(i) = New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {.year = 2010, .month = 1, .monthday = d.Day, .hour = d.Hour + 1}
            motore.output_t(i) = New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Output_t
        Next
        Using tabella As New ctrMotoreOrario_TabellaRisOrari With {.MotoreOrario = motore}
            tabella.MostraCalcolo()
            Assert.Equal(72, tabella.gridCalcolo.RowCount)
        End Using
    End Sub
End Class
