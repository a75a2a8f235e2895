Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

Public Class PrecalcolateTests

    Private Shared Function Controllo(Of T)(f As Object, nome As String) As T
        Return CType(f.GetType().GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), T)
    End Function

    <Fact> Sub Archivio_registra_rilegge_ed_elimina_una_precalcolata()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim finestra = GetType(Termolog.frmViewr).Assembly.GetType("Termolog.frm_Precalcolate")
        Dim parete = [Enum].Parse(GetType(Termolog.frmTermolog).GetNestedType("E_QUALE_STRUTTURA"), "E_PARETE")
        Dim nomeDb = TERMOLOG.Strumenti.Programma.Nome_db()
        Dim id As Integer

        ' a new wall in the archive: name, thickness and U typed in, then saved
        Using f = CType(Activator.CreateInstance(finestra, New Object() {0L, True, Nothing, False, Nothing, parete, -1, ""}), System.Windows.Forms.Form)
            f.Show()
            Controllo(Of System.Windows.Forms.TextBox)(f, "txtNome").Text = "Parete prova"
            Controllo(Of RensaTra.Controlli.LogicalHighlighted)(f, "txtSpessore").TextBox.Value = 300
            Controllo(Of RensaTra.Controlli.LogicalHighlighted)(f, "txtValore").TextBox.Value = 0.35
            Assert.True(CBool(finestra.GetMethod("Struttura_Registra", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)))
            id = CInt(finestra.GetProperty("IDStruttura").GetValue(f))
        End Using
        Assert.True(id > 0)
        Dim p As New Global.TERMOLOG.Archivi.Elementi.Precalcolata()
        p.RetrieveFromId(nomeDb, id)
        Assert.Equal("Parete prova", p.Nome)
        Assert.Equal(Global.TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, p.Tipo)
        Assert.Equal(0.35, p.U, 3)
        Assert.Equal(300.0, p.Spessore)
        Assert.StartsWith("PAR", p.Codice)

        ' as the archive window does: the stored structure is loaded (Mostra) and deleted (Elimina)
        Using f = CType(Activator.CreateInstance(finestra, New Object() {CLng(id), True, Nothing, False, Nothing, parete, -1, ""}), System.Windows.Forms.Form)
            finestra.GetMethod("Mostra").Invoke(f, Nothing)
            Assert.Equal("Parete prova", Controllo(Of System.Windows.Forms.TextBox)(f, "txtNome").Text)
            Assert.Equal(0.35, CDbl(Controllo(Of RensaTra.Controlli.LogicalHighlighted)(f, "txtValore").TextBox.Value), 3)
            Assert.True(CBool(finestra.GetMethod("Elimina").Invoke(f, New Object() {False})))
        End Using
        Assert.False(Global.TERMOLOG.Archivi.Elementi.clCollezionePrecalcolate.EsisteElemento(nomeDb, "Parete prova", 0))
    End Sub

End Class
