Imports System.IO
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.Classi
Imports TERMOLOG.Computi
Imports TERMOLOG.Computi.ComputiCloud
Imports TERMOLOG.Computi.LoginCloud
Imports Xunit

Public Class ComputiTests
    Private Shared ReadOnly cloud As Net.HttpListener = Avvia()

    ' The cloud stand-in with one user and one price list (chapter 01 with a window and its fitting).
    Private Shared Function Avvia() As Net.HttpListener
        CPMServer.ServerCPM.Utenti.Add(New CPMServer.Utente With {.Licenza = 7, .Username = "mario", .Password = "segreta"})
        CPMServer.ServerCPM.AggiungiListino(New Catalogo With {.ID = "L1", .Codice = "DEI2024", .Descrizione = "Prezzario prova", .Tipo = "INTERNO", .Autore = "TRM"},
            New Prodotti From {New Prodotto With {.ID = "C1", .Codice = "01", .Descrizione = "Serramenti", .haFiglie = True},
                               New Prodotto With {.ID = "P1", .Codice = "01.001", .Descrizione = "Finestra", .UnitàMisura = "m2", .Prezzo = "250,00", .Padre = "C1"},
                               New Prodotto With {.ID = "P2", .Codice = "01.002", .Descrizione = "Posa", .UnitàMisura = "h", .Prezzo = "40,00", .Padre = "C1"}})
        Return CPMServer.ServerCPM.Avvia("http://127.0.0.1:8735/cpm/")
    End Function

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Assert.True(clCPM.Login(7, "mario", "segreta"))
    End Sub

    ' A folder with the wizard's instructions: 4 m2 of windows and 2,5 h of fitting.
    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "computi_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        File.WriteAllLines(Path.Combine(d, "Computo_CIC.txt"), {"DEI2024|01.001| 4|0|&&&&", "DEI2024|01.002| 2.5|0|&&&&"})
        Return d
    End Function

    ' Answers the dialogs the code opens, in turn: True with OK, False with Annulla.
    Private Shared Sub Rispondi(ParamArray risposte As Boolean())
        Dim coda As New Queue(Of Boolean)(risposte)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                               If f Is Nothing OrElse coda.Count = 0 Then Return
                               CType(If(coda.Dequeue(), f.AcceptButton, f.CancelButton), Button).PerformClick()
                               If coda.Count = 0 Then t.Stop()
                           End Sub
        t.Start()
    End Sub

    <Fact> Sub Computo_dalle_istruzioni_del_wizard_salvato_e_totalizzato()
        Dim d = Cartella(), guid = System.Guid.NewGuid().ToString()
        Using f As New frmComputo("Villa Rossi.trm", "Scenario 1|Finestre", d, guid, "", "", False, Nothing)
            f.Show()
            Application.DoEvents()
            CType(f.AcceptButton, Button).PerformClick()
        End Using
        Assert.Equal(0, Environment.ExitCode)
        Dim conIva As Double
        Assert.Equal(1100.0, HelperComputi.calcolaTotale(guid, d, conIva), 3)
        Assert.Equal(1210.0, conIva, 3)
    End Sub

    <Fact> Sub Computo_salvato_sul_cloud_e_reimportato()
        Dim d = Cartella(), guid = System.Guid.NewGuid().ToString()
        Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Log()) ' made at the program's start (its log), where the upload logs
        Dim c As New ctrCompilaComputo("Casa Bianchi.trm", "Scenario 2|Finestre", d, guid, "", "", False) With {.noUI = True}
        c.generaComputoDaTXT(Path.Combine(d, "Computo_CIC.txt"))
        c.registraESincronizza(False)
        Dim t = clCPM.Token
        Dim progetto = t.GetProgetti().Progetti.Single(Function(p) p.MnemonicId = "Casa Bianchi")
        Dim preventivo = t.GetPreventivi(progetto.ProjectId).Preventivi.Single()
        Assert.Equal("Finestre", preventivo.Description)
        Assert.Equal(1100.0, t.GetTotalePreventivo(preventivo.EstimateId).EstimateMeasurement_BaseAmount, 3)

        Dim r As New ctrCompilaComputo("Casa Bianchi.trm", "Scenario 2|Finestre", Cartella(), guid, "", "", False) With {.noUI = True}
        r.ImportaDaCIC()
        r.Salva(Path.Combine(d, "prev_reimportato.xml"))
        Assert.Equal(1100.0, HelperComputi.calcolaTotale("reimportato", d, Nothing), 3)
    End Sub

    <Fact> Sub Computo_MITE_sul_cloud_con_calcolo_fallito_ripristina_i_raggruppatori()
        Dim d = Cartella()
        Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Log())
        Dim c As New ctrCompilaComputo("Casa Verdi.trm", "Scenario 3|Finestre", d, System.Guid.NewGuid().ToString(), "", "", True) With {.noUI = True}
        c.generaComputoDaTXT(Path.Combine(d, "Computo_CIC.txt"))
        CPMServer.ServerCPM.ErroreMiTE = "Calcolo non riuscito"
        Try
            c.registraESincronizza(False)
        Finally
            CPMServer.ServerCPM.ErroreMiTE = Nothing
        End Try
        Dim t = clCPM.Token
        Dim progetto = t.GetProgetti().Progetti.Single(Function(p) p.MnemonicId = "Casa Verdi")
        Assert.Equal({"UNITÀ IMMOBILIARE", "TIPO INTERVENTO", "BONUS"}, t.GetRaggruppatori(progetto.ProjectId).Values.Select(Function(g) g.Description))
    End Sub

    <Fact> Sub Listini_letti_dal_cloud()
        Assert.Equal({"Prezzario prova|DEI2024|L1|TRM"}, HelperComputi.caricaListini(True))
    End Sub

    <Fact> Sub Login_con_le_credenziali_salvate()
        HelperLogin.LoginSetCredenziali(7, "mario", "segreta", False, True)
        File.Delete(Path.Combine(Path.GetTempPath(), "biscottini.txt"))
        Rispondi(True)
        Assert.True(HelperLogin.Login(True))
        Assert.Equal(clCPM.Token.Sessione, File.ReadAllText(Path.Combine(Path.GetTempPath(), "biscottini.txt")))
    End Sub

    <Fact> Sub Login_rifiutato_con_password_errata_e_finestra_annullata()
        HelperLogin.LoginSetCredenziali(7, "mario", "sbagliata", False, False)
        Rispondi(True, False)
        Assert.False(HelperLogin.Login(True))
    End Sub

    <Fact> Sub Quantita_da_una_formula_di_proprieta_del_QTO()
        Dim f As New clInterprete(New List(Of String) From {"superficie * 2", "riga(1) + 3"}, New Dictionary(Of String, Single) From {{"superficie", 10}})
        f.interpreta()
        Assert.Equal(23.0F, f.risultato)
    End Sub

    <Fact> Sub Totale_di_piu_computi_con_IVA_solo_dove_indicata()
        Dim d = Cartella()
        File.WriteAllText(Path.Combine(d, "prev_a.xml"), "<Computo><NumeroVoci>1</NumeroVoci><Codice1>x</Codice1><Prezzo1>100</Prezzo1><Quantita1>2</Quantita1><IVA1>22</IVA1></Computo>")
        File.WriteAllText(Path.Combine(d, "prev_b.xml"), "<Computo><NumeroVoci>1</NumeroVoci><Codice1>y</Codice1><Prezzo1>50</Prezzo1><Quantita1>1</Quantita1><IVA1></IVA1></Computo>")
        Dim conIva As Double
        Assert.Equal(250.0, HelperComputi.calcolaTotale("a|b|c", d, conIva), 3)
        Assert.Equal(244.0, conIva, 3)
    End Sub

    <Fact> Sub Programma_con_argomenti_mancanti_esce_con_errore()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TERMOLOG.Computi.exe")
        Using p = Process.Start(New ProcessStartInfo("mono", """" & exe & """ solo-uno") With {.UseShellExecute = False})
            p.WaitForExit()
            Assert.Equal(255, p.ExitCode)
        End Using
    End Sub
End Class
