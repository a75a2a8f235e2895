Imports Xunit

Public Class CaricoIncendioClasseEscTests

    ' The fire-load wizard: class III chosen in "Classe di rischio" and Escape pressed in that box keeps class III for the
    ' results (the Escape character made the box forget its choice, which read as class I: δq2 0.8 instead of 1.2).
    <Fact>
    Public Sub CaricoIncendio_EscNellaClasseLasciaLaScelta()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_" & Guid.NewGuid().ToString("N"))).FullName
        Dim prototipo = TERMOLOG.Strumenti.Programma.Nome_dbAntincendio().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(prototipo))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "RelazioneAntx.sdf"), prototipo, True)
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Dim carico As New TERMOLOG.Archivi.Antincendio.CaricoIncendio With {.Superficie = 100}
        Using f As New Form With {.Size = New Size(1300, 700)}, wizard As New Antincendio.ctrCalcoloCaricoIncendio With {.Analisi = carico, .Dock = DockStyle.Fill}
            f.Controls.Add(wizard)
            f.Show()
            wizard.New_Load()
            Dim classe = CType(wizard.Controls.Find("cmbClasse", True)(0), Antincendio.CompilaCombo)
            classe.SelectedValue = TERMOLOG.Archivi.Antincendio.CaricoIncendio.CLASSE_RISCHIO_AREE.III
            ' the Escape key as the box gets it from the keyboard: key down, then its character
            Dim casella = classe.Controls.Find("cmb", True)(0)
            Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            wndProc.Invoke(casella, {Message.Create(casella.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)})
            wndProc.Invoke(casella, {Message.Create(casella.Handle, &H102, New IntPtr(27), IntPtr.Zero)})
            Dim avanti = wizard.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.OfType(Of Button)()).First(Function(b) b.Text = "Next >")
            For i = 1 To 3
                avanti.PerformClick()
            Next
            f.Close()
        End Using
        Assert.Equal(TERMOLOG.Archivi.Antincendio.CaricoIncendio.CLASSE_RISCHIO_AREE.III, carico.Classe)
        Assert.Equal(1.2F, carico.delta_q2, 2)
    End Sub

End Class
