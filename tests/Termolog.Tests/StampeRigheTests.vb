Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

' Reports that must come to an end and list the rows that belong to them.
Public Class StampeRigheTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i88e_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ' A zone asked for while the peak-loss worker is running, and that the worker ends without printing (here: a
    ' building with no zones): the report gets an empty text once the worker is done, instead of waiting forever.
    <Fact> Sub Stampa_progetto_non_attende_per_sempre_una_zona_che_il_calcolo_non_stampa()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim stampa As New Termolog.clStampa_Progetto(New Edificio.Edificio(True), p, d, "")
        Dim t = GetType(Termolog.clStampa_Progetto)
        ' As InitProgress sets them when chapter 3 is printed, before it starts the worker.
        t.GetField("_stampeDispersioniPicco", Tutti).SetValue(stampa, New Dictionary(Of String, String))
        t.GetField("DispersioniPicco_Calcolate", Tutti).SetValue(stampa, False)
        t.GetField("TempoMedioDispersioniPicco", Tutti).SetValue(stampa, 20)

        Dim letto As String = Nothing
        Dim lettore As New Threading.Thread(Sub() letto = CStr(t.GetProperty("StampaDispersioniPicco", Tutti).GetValue(stampa, {"zona-senza-stampa"}))) With {.IsBackground = True}
        lettore.Start()
        Threading.Thread.Sleep(200)
        t.GetMethod("Stampa_DispersioniPicco_Thread", Tutti).Invoke(stampa, Nothing)

        Assert.True(lettore.Join(TimeSpan.FromSeconds(20)), "the report is still waiting for the zone after the worker ended")
        Assert.Equal("", letto)
    End Sub

    ' Heating ends on 31 March: the last-day table lists the days of March up to the 31st with March's values, not a
    ' single row of April.
    <Fact> Sub Tabella_ultimo_giorno_a_fine_mese_elenca_i_giorni_di_quel_mese()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim zona As New Edificio.clZonaRiscaldata_11300(p, d) With {.GUID_UI = edi.UnitàImmobiliari(0).GUID, .Descrizione = "Alloggio"}
        zona.outINV.ultimoGiornoH = New Date(2023, 3, 31)
        For g = 0 To 30
            zona.outINV.gammaH_day(2, g) = g + 1
            zona.outINV.gammaH_day(3, g) = 100 + g
        Next
        Dim inv As New Termolog.clInvolucro_2017(edi, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)
        inv.ZoneRiscaldate_INV = New Edificio.clCollezione_ZoneRiscaldate(p, d) From {zona}
        Dim xls As New Termolog.clXLS_Involucro(edi, inv, d, True)

        Using motore As New Syncfusion.XlsIO.ExcelEngine
            Dim libro = motore.Excel.Workbooks.Create(1)
            Dim foglio = libro.Worksheets(0)
            foglio.Range("A1").Text = "[LogGiornoFineZona]"
            GetType(Termolog.clXLS_Involucro).GetField("workbook", Tutti).SetValue(xls, libro)
            GetType(Termolog.clXLS_Involucro).GetField("sheet", Tutti).SetValue(xls, foglio)

            GetType(Termolog.clXLS_Involucro).GetMethod("XLS_Durata_ZR_GiorniInizioFine", Tutti).Invoke(xls, {False})

            ' The title sits on the tag's row and the day rows start three rows below it.
            Assert.Equal("1", foglio.Range("A4").Text)
            Assert.Equal(1.0, foglio.Range("B4").Number)
            Assert.Equal("31", foglio.Range("A34").Text)
            Assert.Equal(31.0, foglio.Range("B34").Number)
        End Using
    End Sub

End Class
