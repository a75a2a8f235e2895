Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

' The window's light transmittance τ typed in the window editor is written to the report database
' and read back by the drawn room's FLDm; a τ of 0,72 must come back 0,72 (not 0).
Public Class TrasmissioneLuminosaFinestraTests

    <Fact> Sub Finestra_con_tau_072_scritta_e_riletta_tiene_072()
        Dim d = Path.Combine(Path.GetTempPath(), "i68b_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim db = Path.Combine(d, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)

        Dim f As New Elementi.Finestra(db, Nothing, d)
        f.Nome = "Finestra 140x150"
        f.TrasmTau = 0.72
        Assert.True(f.writeOnDB(db))

        Dim letta As New Elementi.Finestra(db, Nothing, d)
        letta.RetrieveFromId(db, f.Id)
        Assert.Equal("Finestra 140x150", letta.Nome)
        Assert.Equal(0.72, letta.TrasmTau, 3)
    End Sub

End Class
