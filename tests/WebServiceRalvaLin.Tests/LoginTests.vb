Imports WebServiceRalvaLin
Imports WebServiceRalvaLin.it.logical.www1
Imports Xunit
Imports Servizio = ServiceLogicalServer.ServerServiceLogical

' The ServiceLogical stand-in listens where the part's setting points; a UI timer answers the modal dialogs the forms open.
Public Class LoginTests
    Private Shared ReadOnly server As Net.HttpListener = Servizio.Avvia("http://127.0.0.1:8732/ws/")
    Private ReadOnly visti As New List(Of String)
    Private ReadOnly email As String = Guid.NewGuid().ToString("N") & "@studio.it"

    Private Function Dialoghi() As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If Not f.Modal OrElse f.IsDisposed Then Continue For
                                   visti.Add(f.GetType().Name)
                                   If TypeOf f Is frmNumTelefono Then f.Controls("txtTelefono").Text = "0461 123456" : f.AcceptButton.PerformClick() Else f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Sub Registra(pw As String)
        Dim r As String = "", v As String = clWS.Crittografa("")
        Assert.True(New ServiceLogical().Nuovo_Utente_REGISTRATI(clWS.Crittografa(email), clWS.Crittografa(pw), v, v, v, v, v, v, v, v, v, v, False, r))
    End Sub

    Private Function Registrazione() As frmRegistrazione
        Dim f As New frmRegistrazione()
        f.Show()
        CType(f.Controls.Find("cmbProfessione", True)(0), ComboBox).SelectedIndex = 0
        For Each n In {"txtCognome", "txtNome", "txtIndirizzo", "txtCAP", "txtCitta", "txtProvincia", "txtPw", "txtRipetiPw"}
            f.Controls.Find(n, True)(0).Text = "segreta1"
        Next
        f.Controls.Find("txtEmail", True)(0).Text = email
        CType(f.Controls.Find("CheckBox1", True)(0), CheckBox).Checked = True
        Using Dialoghi()
            CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
            Application.DoEvents()
        End Using
        Return f
    End Function

    <Fact>
    Public Sub Registrazione_NuovoUtente_RegistratoSulServer()
        Assert.Equal(DialogResult.OK, Registrazione().DialogResult)
        Assert.True(New ServiceLogical().Esistono_Username_PW_REGISTRATI(clWS.Crittografa(email), clWS.Crittografa("segreta1")))
    End Sub

    <Fact>
    Public Sub Registrazione_UtenteGiaRegistrato_RestaApertaEInviaPassword()
        Registra("vecchia1")
        Using f As frmRegistrazione = Registrazione()
            Assert.True(f.Visible)
        End Using
        Assert.Contains(email & ": la tua password è vecchia1", Servizio.Posta)
    End Sub

    <Fact>
    Public Sub Login_UtenteRegistrato_AvviaProvaDi30Giorni()
        Registra("segreta1")
        Using f As New frmLogin(), t As Timer = Dialoghi()
            f.SettaProgramma(frmLogin._QualeProgramma._TERMOLOG_EPIX15_1)
            f.Controls("txtUser").Text = email
            f.Controls("txtPW").Text = "segreta1"
            Assert.True(f.TentaLogIn(True))
            Dim tot, rimasti As Integer
            f.GetNumGiorni(tot, rimasti)
            Assert.Equal({30, 30}, {tot, rimasti})
        End Using
        Assert.Contains("frmRichiamami", visti)
    End Sub

    <Fact>
    Public Sub Login_PasswordErrata_Rifiutato()
        Registra("segreta1")
        Using f As New frmLogin(), t As Timer = Dialoghi()
            f.Controls("txtUser").Text = email
            f.Controls("txtPW").Text = "sbagliata"
            Assert.False(f.TentaLogIn(True))
        End Using
        Assert.Equal({"MessageBoxForm"}, visti.ToArray())
    End Sub

    <Fact>
    Public Sub Richiamami_ChiedeRichiamoEOfferta()
        Using f As New frmRichiamami(frmRichiamami.E_COME.AVVIO, email, 5, "TERMOLOG EpiX 15.1", Today.AddDays(12), "2024", 12), t As Timer = Dialoghi()
            f.Show()
            Assert.Equal("Hai ancora 12 giorni per utilizzare TERMOLOG senza limiti funzionali", f.Controls.Find("LabelX1", True)(0).Text)
            Assert.Equal("Ciao " & email, f.Text)
            Clic(f, "LabelX5")
            Assert.Contains(Servizio.Richiami, Function(r) r.StartsWith(email & ";0461 123456;Assistenza;5;TERMOLOG EpiX 15.1;"))
            Clic(f, "LabelX7")
            Assert.True(f.RichiestaOfferta)
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    Private Shared Sub Clic(f As Form, nome As String)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Controls.Find(nome, True)(0), {EventArgs.Empty})
    End Sub
End Class
