Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

' Issue 88 (E): reports that must come to an end and list the rows that belong to them.
Public Class Issue88ETests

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

End Class
