Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports Xunit

' In the demo version (the licence check's outcome, pVersioneDEMO), whose save writes nothing, the
' autosave leaves the project file untouched too.
Public Class SalvataggioDemoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact> Sub Autosave_in_versione_dimostrativa_non_scrive_il_file()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim file = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "demo_" & Guid.NewGuid.ToString("N"))).FullName, "Casa.RelX")
        IO.File.WriteAllBytes(file, {1, 2, 3})
        IO.File.SetLastWriteTime(file, #1/1/2020#)
        Programma.PathRelXCorrente = file
        Dim demo = GetType(Termolog.frmTermolog).GetField("pVersioneDEMO", Tutti)
        Dim interruttore = CType(GetType(Termolog.frmTermolog).GetProperty("btnQuickAutosave", Tutti).GetValue(f), DevComponents.DotNetBar.SwitchButtonItem)
        ' a message the tick may show (the municipality the general data ask) is closed as the user closes it
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        demo.SetValue(f, True)
        t.Start()
        Try
            ' the autosave switched on, then its timer's ticks up to the one that saves
            interruttore.Value = True
            Dim timer = CType(GetType(Termolog.frmTermolog).GetProperty("TimerAutoSave", Tutti).GetValue(f), Timer)
            For i = 0 To Programma.opzioniGenerali.legge10.AutoSave_Minuti
                GetType(Timer).GetMethod("OnTick", Tutti).Invoke(timer, {EventArgs.Empty})
            Next
        Finally
            t.Dispose()
            interruttore.Value = False
            demo.SetValue(f, False)
        End Try
        Assert.Equal({CByte(1), CByte(2), CByte(3)}, IO.File.ReadAllBytes(file))
        Assert.Equal(#1/1/2020#, IO.File.GetLastWriteTime(file))
    End Sub

End Class
