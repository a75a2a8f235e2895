Imports System.IO
Imports System.Reflection
Imports INSTALLAZIONE
Imports TERMOLOG.Strumenti
Imports Xunit

' The licence stand-in (it always refuses) listens where 003's setting points; a UI timer closes the message boxes.
Public Class AbilitaTests
    Private Shared ReadOnly server As Net.HttpListener = LicenzeServer.ServerLicenze.Avvia("http://127.0.0.1:8731/licenze/")
    Private ReadOnly visti As New List(Of String)

    Sub New()
        ' ping.txt in the INI folder keeps ConnessoInternet from probing a host outside this machine.
        File.WriteAllText(Path.Combine(Programma.Folder_INI(), "ping.txt"), "")
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    Private Shared Function C(f As Form, nome As String) As Control
        Return f.Controls.Find(nome, True)(0)
    End Function

    ' Types serial and code in a new frmAbilita and presses OK; with attendi, pumps messages until a message box was closed.
    Private Function Abilita(serie As String, codice As String, attendi As Boolean) As frmAbilita
        Dim f As New frmAbilita()
        f.Show()
        C(f, "txtNserie").Text = serie
        C(f, "txtCodAbilit").Text = codice
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each m As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If m.Modal Then visti.Add(m.Text) : m.Close()
                                   Next
                               End Sub
            t.Start()
            CType(C(f, "btnOk"), Button).PerformClick()
            Dim s = Stopwatch.StartNew()
            While attendi AndAlso visti.Count = 0 AndAlso s.ElapsedMilliseconds < 20000
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
        End Using
        Return f
    End Function

    <Fact> Sub Attivazione_rifiutata_dal_server_tiene_numero_e_codice()
        Dim prima = LicenzeServer.ServerLicenze.Richieste
        Using f = Abilita("24680", "ABCDE12345X", True)
            Assert.Equal({"Abilitazione"}, visti)
            Assert.True(LicenzeServer.ServerLicenze.Richieste > prima)
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
        End Using
        Assert.Equal("ABCDE12345X", Programma.opzioniGenerali.abilitazioni.getPwdFromEmail("24680"))
        Dim n = "", k = ""
        Obrerel.Abilitazione32.ClGestioneAbi32.LeggiCredenziali(n, k)
        Assert.Equal("24680ABCDE12345X", n & k)
        Assert.False(New Obrerel.Abilitazione32.ClAbilitazione32(True, False).istanzaAbi.EsisteAbilitazioneNelRegistry)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\RalvaLin\SoftActivate_Termolog", False)
    End Sub

    <Fact> Sub Elimina_il_numero_di_serie_salvato()
        Programma.opzioniGenerali.abilitazioni.aggiungi("13579", "CODICE13579")
        Using f As New frmAbilita()
            f.Show()
            Dim n = CType(C(f, "txtNserie"), ComboBox)
            Assert.Contains("13579", n.Items.Cast(Of String))
            n.Text = "13579"
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C(f, "btnElimina"), {EventArgs.Empty})
            Assert.DoesNotContain("13579", n.Items.Cast(Of String))
        End Using
        Assert.DoesNotContain("13579", OpzioniNew.Carica().abilitazioni.getListaNumeriDiSerie)
    End Sub

    <Fact> Sub Codice_senza_spazi_e_OK_solo_da_11_caratteri()
        Using f As New frmAbilita()
            f.Show()
            Dim k = C(f, "txtCodAbilit")
            k.Text = "ABC DE FGH IJ"
            Assert.Equal("ABCDEFGHIJ", k.Text)
            Assert.False(C(f, "btnOk").Enabled)
            k.Text &= "K"
            Assert.True(C(f, "btnOk").Enabled)
        End Using
    End Sub

    <Fact> Sub Numero_di_serie_sotto_1000_non_registrato()
        Using f = Abilita("999", "ABCDE12345X", False)
            Assert.Empty(visti)
        End Using
        Assert.DoesNotContain("999", Programma.opzioniGenerali.abilitazioni.getListaNumeriDiSerie)
    End Sub
End Class
