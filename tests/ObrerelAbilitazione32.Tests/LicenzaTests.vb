Imports Microsoft.Win32
Imports Obrerel.Abilitazione32
Imports Xunit

' The licence stand-in (LicenzeServer) listens where the part's setting ServerLicenze points.
Public Class LicenzaTests
    Implements IDisposable

    Private Shared ReadOnly server As Net.HttpListener = LicenzeServer.ServerLicenze.Avvia("http://127.0.0.1:8731/licenze/")
    Private Const CHIAVE As String = "Software\RalvaLin\SoftActivate_Termolog"

    Public Sub New()
        Using k = Registry.CurrentUser.CreateSubKey(CHIAVE)
            k.SetValue("licenza", "ABCDEF-ABCDEF-ABCDEF-ABCDEF-ABCDEF-ABCDEF")
            k.SetValue("fingerPrint", Soft_Activate.getFingerPrint())
            k.SetValue("codiceCliente", 123)
            k.SetValue("Nome", "Studio Rossi")
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree(CHIAVE, False)
    End Sub

    <Fact>
    Public Sub ControlloLicenza_ServerRifiuta_ModuloNonAbilitato()
        Dim prima As Integer = LicenzeServer.ServerLicenze.Richieste
        Dim p32 As New ClAbilitazione32(True, True)
        Assert.Equal(ClGestioneAbi32.T_Abilitato.NonAbilitato, p32.istanzaAbi.Abilitato(ClGestioneAbi32.e_Moduli.m_PontiFEM, 12))
        Assert.True(LicenzeServer.ServerLicenze.Richieste > prima)
    End Sub

    <Fact>
    Public Sub FinestraLicenza_MostraIntestatarioSenzaModuli()
        Using f As New frmLicenza With {.prodottoSoft = "Termolog"}
            f.Show()
            Dim testo As String = f.Controls("txtLicenza").Text
            Assert.Contains("Codice cliente: 123", testo)
            Assert.Contains("Studio Rossi", testo)
            Assert.DoesNotContain("Scadenza", testo)
            Assert.Equal("", f.Controls("txtModuli").Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ControlloLicenza_ElencaSoloIntestatario()
        Using c As New ctrLicenza With {.prodottoSoft = "Termolog"}
            c.New_Load()
            Assert.Equal(0, CType(c.Controls("ListBox1"), ListBox).Items.Count)
            Assert.Contains("Studio Rossi" & vbCrLf, CType(c.Controls("ListBox2"), ListBox).Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub LoginManuale_SalvaCredenziali()
        Using f As New frmLoginManuale With {.prodottoSoft = "Termolog"}
            f.Show()
            f.Controls("txtEmail").Text = "mario@studio.it"
            f.Controls("txtPassword").Text = "segreta"
            CType(f.Controls("btnOK"), Button).PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Assert.Equal("MARIO@STUDIO.IT", Registry.CurrentUser.OpenSubKey(CHIAVE).GetValue("email"))
    End Sub

    <Fact>
    Public Sub AbilitazioneManuale_MostraImprontaEChiaveVuotaAnnulla()
        Using f As New frmAbilitazioneManuale With {.prodottoSoft = "Termolog"}
            f.Show()
            Assert.Contains("Fingerprint: " & Soft_Activate.getFingerPrint(), f.Controls("txtFingerPrint").Text)
            CType(f.Controls("btnOk"), Button).PerformClick()
            Assert.Equal(DialogResult.Cancel, f.DialogResult)
        End Using
    End Sub
End Class
