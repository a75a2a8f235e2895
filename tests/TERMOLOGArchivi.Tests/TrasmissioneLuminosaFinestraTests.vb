Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

' The window's light transmittance τ typed in the window editor is written to the report database
' and read back by the drawn room's FLDm; a τ of 0,72 must come back 0,72 (not 0). A window object
' asked again for an id reads it again after a missing id or from another report.
Public Class TrasmissioneLuminosaFinestraTests

    Private Shared Function Relazione(d As String, nome As String) As String
        Dim db = Path.Combine(d, nome)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)
        Return db
    End Function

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

    ' Window A read, then an id that is not there, then A again: A comes back. The same id read from
    ' another report brings that report's window B.
    <Fact> Sub Finestra_riletta_dopo_un_id_mancante_e_da_un_altra_relazione()
        Dim d = Path.Combine(Path.GetTempPath(), "i26_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim db1 = Relazione(d, "uno.rel"), db2 = Relazione(d, "due.rel")
        Dim a As New Elementi.Finestra(db1, Nothing, d) With {.Nome = "Finestra A"}
        Assert.True(a.writeOnDB(db1))
        Dim b As New Elementi.Finestra(db2, Nothing, d) With {.Nome = "Finestra B"}
        Assert.True(b.writeOnDB(db2))
        Assert.Equal(a.Id, b.Id)

        Dim letta As New Elementi.Finestra(db1, Nothing, d)
        letta.RetrieveFromId(db1, a.Id)
        letta.RetrieveFromId(db1, a.Id + 100)
        Assert.Equal(0, letta.Id)
        letta.RetrieveFromId(db1, a.Id)
        Assert.Equal(a.Id, letta.Id)
        letta.RetrieveFromId(db2, a.Id)
        Assert.Equal("Finestra B", letta.Nome)
    End Sub

End Class
