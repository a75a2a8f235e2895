Imports TERMOLOG.Archivi
Imports TERMOLOG.Impianti
Imports Xunit

Public Class SalvaApriImpiantoTests

    Private Shared ReadOnly flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ' The pitch check before a calculation: a panel whose imposed pitch has no list to snap to keeps its own pitch, not
    ' the one snapped for the panel before it.
    <Fact>
    Public Sub CheckPassi_PannelloSenzaElencoTieneIlSuoPasso()
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            Dim primo As New clPannello With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO, .PassoImposto = 12, .Passi = "10;20"}
            Dim secondo As New clPannello With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO, .PassoImposto = 15, .Passi = ""}
            ig.pImpianto.collOggetti.Add(primo)
            ig.pImpianto.collOggetti.Add(secondo)
            GetType(frmMainImpianti).GetMethod("CalcoloCheckPassi", flags).Invoke(f, Nothing)
            Assert.Equal(10.0F, primo.PassoImposto)
            Assert.Equal(15.0F, secondo.PassoImposto)
        End Using
    End Sub

    ' Saving a plant whose file already exists copies it aside for the ".back"; that copy leaves no file in the temp folder.
    <Fact>
    Public Sub Salva_NessunaCopiaRestaNellaCartellaTemporanea()
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "imp_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(cartella & "_progetti").FullName, "casa.ImY")
        Using f As New frmMainImpianti
            GetType(frmMainImpianti).GetProperty("FolderTemp", flags).SetValue(f, cartella)
            GetType(frmMainImpianti).GetProperty("pNomeImpiantoCorrente", flags).SetValue(f, file)
            IO.File.WriteAllText(IO.Path.Combine(cartella, "impianto.xml"), "<Impianto/>")
            Assert.True(f.IO_ComprimiProgettoCorrente())
            Dim prima = IO.Directory.GetFiles(IO.Path.GetTempPath()).Length
            Assert.True(f.IO_ComprimiProgettoCorrente())
            Assert.Equal(prima, IO.Directory.GetFiles(IO.Path.GetTempPath()).Length)
        End Using
    End Sub

    ' Closing a plant whose save fails (its file cannot be written): the close stops and the working folder keeps the
    ' unsaved work.
    <Fact>
    Public Sub Chiudi_SalvataggioFallitoNonSvuotaLaCartella()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "imp_" & Guid.NewGuid.ToString("N"))).FullName
        ClGlobal.folderTemp = cartella
        Dim lavoro = IO.Path.Combine(cartella, "impianto.xml")
        IO.File.WriteAllText(lavoro, "<Impianto/>")
        Using f As New frmMainImpianti
            GetType(frmMainImpianti).GetProperty("FolderTemp", flags).SetValue(f, cartella)
            GetType(frmMainImpianti).GetProperty("pNomeImpiantoCorrente", flags).SetValue(f, IO.Path.Combine(cartella, "manca", "casa.ImY"))
            Dim messaggi = 0
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                           messaggi += 1
                                           m.BeginInvoke(New Action(AddressOf m.Close))
                                       Next
                                   End Sub
                t.Start()
                Assert.False(CBool(GetType(frmMainImpianti).GetMethod("Impianto_ChiudiImpiantoCorrente", flags).Invoke(f, {False})))
            End Using
            Assert.True(messaggi > 0)
            Assert.True(IO.File.Exists(lavoro))
        End Using
    End Sub

    ' Opening a plant file that holds no plant data: the open says so and returns False, and the file does not stay
    ' open as the current plant.
    <Fact>
    Public Sub Apri_FileSenzaImpiantoNonRestaAperto()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "imp_" & Guid.NewGuid.ToString("N"))).FullName
        Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(cartella & "_progetti").FullName, "casa.ImY")
        ClGlobal.folderTemp = cartella
        IO.File.WriteAllText(IO.Path.Combine(cartella, "note.txt"), "note")
        Using f As New frmMainImpianti
            GetType(frmMainImpianti).GetProperty("FolderTemp", flags).SetValue(f, cartella)
            GetType(frmMainImpianti).GetProperty("pNomeImpiantoCorrente", flags).SetValue(f, file)
            Assert.True(f.IO_ComprimiProgettoCorrente())
            Dim messaggi = 0
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                           messaggi += 1
                                           m.BeginInvoke(New Action(AddressOf m.Close))
                                       Next
                                   End Sub
                t.Start()
                Assert.False(CBool(GetType(frmMainImpianti).GetMethod("Impianto_Apri", flags).Invoke(f, {file})))
            End Using
            Assert.True(messaggi > 0)
            Assert.NotEqual(file, GetType(frmMainImpianti).GetProperty("pNomeImpiantoCorrente", flags).GetValue(f))
        End Using
    End Sub
End Class
