Imports TERMOLOG.Solare
Imports Xunit

' The solar thermal window, its project data and its saving.
Public Class SolareTermicoTests

    Private Shared Function campo(f As Object, nome As String) As Object
        Return f.GetType().GetProperty(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    ' A new project on a built-in collector shows the collector's Ust (it showed its optical efficiency, 78).
    <Fact>
    Public Sub CollettorePredefinitoMostraLaSuaUst()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Try
            Using f As New frmSolareTermico_11328_11300("*.slrx", TERMOLOG.Strumenti.Programma.Nome_db(), cartella, cartella)
                f.Show()
                Application.DoEvents()
                Dim s = CType(campo(f, "pIstanzaSolare"), TERMOLOG.Archivi.Solare.clSolare)
                Assert.Equal(Format(s.Ust, "#,##0.000"), CType(campo(f, "txtUst"), Control).Text)
            End Using
        Finally
            t.Dispose()
        End Try
    End Sub

    ' Saving a project that is already on disk leaves no copy of the old archive in the temporary folder (one was left
    ' at every save).
    <Fact>
    Public Sub SalvataggioNonLasciaFileTemporanei()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Try
            Using f As New frmSolareTermico_11328_11300("*.slrx", TERMOLOG.Strumenti.Programma.Nome_db(), cartella, cartella)
                f.Show()
                Application.DoEvents()
                Dim progetto = IO.Path.Combine(IO.Directory.CreateDirectory(cartella & "_p").FullName, "Impianto.slrx")
                ' The temporary folder is the program's second argument (the runner's arguments are not).
                f.GetType().GetProperty("folderTemp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, cartella)
                f.GetType().GetProperty("pNomeFileCorrente", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, progetto)
                Assert.True(f.IO_Comprimi())
                Dim prima = IO.Directory.GetFiles(IO.Path.GetTempPath(), "*.tmp").Length
                Assert.True(f.IO_Comprimi())
                Assert.True(IO.File.Exists(progetto & ".back"))
                Assert.Equal(prima, IO.Directory.GetFiles(IO.Path.GetTempPath(), "*.tmp").Length)
            End Using
        Finally
            t.Dispose()
        End Try
    End Sub

    ' The map command of the project data opens the map of the municipality and address typed, to capture it (it
    ' opened an empty map window made with the panel).
    <Fact>
    Public Sub MappaDelComuneDigitato()
        Dim comune = "", cattura = False
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim m = TryCast(d, TERMOLOG.Strumenti.frmMaps)
                                   If m IsNot Nothing Then
                                       comune = m.Comune & " " & m.Indirizzo
                                       cattura = m.CaptureMaps
                                   End If
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Try
            Using c As New ctrDatiProgettoTermico
                c.Controls.Find("cmbComune", True)(0).Text = "Milano"
                c.Controls.Find("txtIndirizzo", True)(0).Text = "Via Roma"
                c.GetType().GetMethod("ButtonItem36_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {Nothing, EventArgs.Empty})
                Assert.Equal("Milano Via Roma", comune)
                Assert.True(cattura)
            End Using
        Finally
            t.Dispose()
        End Try
    End Sub
End Class
