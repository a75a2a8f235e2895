Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' A new project, edited, is closed by the window's close in the demo version the README's start runs in
' (which saves nothing, so its close asks nothing).
Public Class ChiusuraNuovoProgettoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact> Sub Un_nuovo_progetto_modificato_si_chiude()
        For Each db In {Programma.Nome_dbRelazioneVuota, Programma.Nome_db}
            Directory.CreateDirectory(Path.GetDirectoryName(db))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf")), db, True)
        Next
        AggiornaDB.AggiornaRelazioneSDF(Programma.Nome_dbRelazioneVuota)
        Dim f As New Termolog.frmTermolog
        GetType(Termolog.frmTermolog).GetField("FolderTemp", Tutti).SetValue(f, Programma.GetTempFolder)
        GetType(Termolog.frmTermolog).GetField("pVersioneDEMO", Tutti).SetValue(f, True)
        Assert.True(CBool(GetType(Termolog.frmTermolog).GetMethod("IO_Nuova_Relazione", Tutti).Invoke(f, {True, True})))
        CType(GetType(Termolog.frmTermolog).GetProperty("btnZone_Nuova_Tabellare_1", Tutti).GetValue(f), DevComponents.DotNetBar.BaseItem).RaiseClick()
        Assert.True(ClGlobal.ProgettoModificato)

        Dim avvisi As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   avvisi.Add(d.Text)
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Try
            f.Show()
            f.Close()
        Finally
            t.Dispose()
        End Try
        ' no "can't save" message of the program (Mono's own check of the boxes at a window's close may speak first)
        Assert.DoesNotContain("TERMOLOG", avvisi)
        Assert.True(f.IsDisposed)
    End Sub

End Class
