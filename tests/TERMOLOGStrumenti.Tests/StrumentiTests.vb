Imports System.IO
Imports Microsoft.Win32
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class StrumentiTests
    Private Shared ReadOnly server As Net.HttpListener = LicenzeServer.ServerLicenze.Avvia("http://127.0.0.1:8731/licenze/")

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "strum_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact> Sub LogWriter_scrive_il_messaggio_nel_log()
        ' .NET's log listener makes its folder; Mono's does not, so the folder is made here as the installation would.
        Directory.CreateDirectory(Programma.Folder_Log())
        LogWriter.Log.WriteMessage("prova-log-029")
        Trace.Flush()
        Dim testo = String.Join("", Directory.GetFiles(Programma.Folder_Log(), "LogTermolog*.log").Select(Function(f) File.ReadAllText(f)))
        Assert.Contains("prova-log-029", testo)
    End Sub

    <Fact> Sub FileRecenti_salvati_e_riletti_in_ordine_senza_doppioni()
        Dim d = Cartella(), xml = Path.Combine(d, "recenti.xml")
        Dim a As New Archivi.ArchivioFileRecenti
        For Each n In {"a.trm", "b.trm", "a.trm"}
            a.PushNome(Path.Combine(d, n))
        Next
        a.SalvaArchivio(xml)
        Dim b As New Archivi.ArchivioFileRecenti
        b.CaricaArchivio(xml)
        Assert.Equal({"a.trm", "b.trm"}, b.Select(Function(f) Path.GetFileName(f.FilePath)))
    End Sub

    <Fact> Sub Zip_comprime_e_decomprime_una_cartella_di_progetto()
        Dim d = Cartella(), z = Path.Combine(Cartella(), "progetto.zip"), fuori = Cartella()
        File.WriteAllText(Path.Combine(d, "ProgettoCorrente.xml"), "<p/>")
        File.WriteAllText(Path.Combine(d, "note.txt"), "ciao")
        Assert.True(Zip.Comprimi(d, "*.*", z, False))
        Assert.True(Zip.Decomprimi(fuori, ".zip", z))
        Assert.Equal("ciao", File.ReadAllText(Path.Combine(fuori, "note.txt")))
        Assert.True(RensaTra.ZipSystem.DecomprimiSingoloFile(z, Cartella(), "ProgettoCorrente.xml", True))
        Assert.False(RensaTra.ZipSystem.DecomprimiSingoloFile(z, fuori, "manca.xml", True))
    End Sub

    <Fact> Sub Licenza_nel_registro_rifiutata_dal_server()
        Using k = Registry.CurrentUser.CreateSubKey("Software\RalvaLin\SoftActivate_Termolog")
            k.SetValue("licenza", "ABCDEF-ABCDEF") : k.SetValue("fingerPrint", FingerPrint.Value) : k.SetValue("codiceCliente", 77)
        End Using
        Try
            Dim prima = LicenzeServer.ServerLicenze.Richieste
            Abilitazione.rigenera()
            Assert.Equal(77, Abilitazione.CodiceClienteStrong())
            Assert.False(Abilitazione.AbilitatoCertificatore(True))
            Assert.False(Abilitazione.Academy())
            Assert.True(LicenzeServer.ServerLicenze.Richieste > prima)
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("Software\RalvaLin\SoftActivate_Termolog", False)
        End Try
    End Sub

    <Fact> Sub Abbonamento_da_file_locale_non_accettato()
        Dim f = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin", "utente.xml")
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllText(f, Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("0|2099-01-01")))
        Try
            Assert.False(Abilitazione.Abbonamento_UtenteAbbonato(Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG))
            Assert.True(CBool(Abilitazione.Abbonamento_Scaduto(Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG)))
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact> Sub Opzioni_salvate_e_rilette()
        Programma.opzioniGenerali.Comune.Comune = "Bologna"
        OpzioniNew.Salva()
        Assert.Equal("Bologna", OpzioniNew.Carica().Comune.Comune)
    End Sub

    <Fact> Sub Finestra_messaggio_si_apre()
        Using f As New frmMsgBox(frmMsgBox.E_MESSAGGIO.DIAGNOSI_NORMALIZZA, "Titolo", "Testo del messaggio")
            f.Show()
            Assert.True(f.Visible)
            f.Close()
        End Using
    End Sub

    <Fact> Sub Bundle_contiene_i_moduli_dei_bundle_inclusi()
        Dim m = Abilitazione.E_MODULI_BUNDLE(Abilitazione.E_BUNDLE.PROGETTISTA_GREEN)
        Assert.Contains(Abilitazione.E_MODULI_DALNOTIX.Certificatore, m)
        Assert.Contains(Abilitazione.E_MODULI_DALNOTIX.PontiFEM, m)
        Assert.Contains(Abilitazione.E_BUNDLE.APE_L10, Abilitazione.E_BUNDLE_MODULI(Abilitazione.E_MODULI_DALNOTIX.Estivo))
        Assert.DoesNotContain(Abilitazione.E_BUNDLE.APE, Abilitazione.E_BUNDLE_MODULI(Abilitazione.E_MODULI_DALNOTIX.Estivo))
    End Sub

    <Fact> Sub Prezzo_mai_arrotondato_per_difetto()
        Assert.Equal(1.24.ToString("N2"), ControlliStringhe.ArrotondaPrezzo(1.231F))
        Assert.Equal(2.5.ToString("N2"), 2.5.ArrotondaPrezzo())
    End Sub

    <Fact> Sub Griglia_esportata_in_Excel_e_riletta()
        Dim g As New Syncfusion.Windows.Forms.Grid.GridControl
        g.ColCount = 2 : g.RowCount = 2
        g(1, 1).Text = "Parete" : g(1, 2).Text = "0,35"
        Dim x = Path.Combine(Cartella(), "g.xlsx")
        Griglia.GridToExcel(g, x, Syncfusion.GridExcelConverter.ConverterOptions.Default)
        Dim letta As New Syncfusion.Windows.Forms.Grid.GridControl
        Call New Syncfusion.GridExcelConverter.GridExcelConverterControl().ExcelToGrid(x, letta.Model)
        Assert.Equal("Parete", letta(1, 1).Text)
        Assert.Equal(0.35, Double.Parse(letta(1, 2).Text, Globalization.CultureInfo.CurrentCulture), 3)
    End Sub

    ' The demo notice and the start wizard's questions are the messages their callers show, not the resource's placeholder.
    <Fact> Sub Avviso_demo_e_domande_del_wizard_hanno_il_loro_testo()
        Assert.Contains("DEMO", Programma.StringaDemo())
        Dim domande = [Enum].GetValues(GetType(Wizard.TipoIntervento)).Cast(Of Wizard.TipoIntervento).SelectMany(Function(i) Wizard.clDomande.DomandePerIntervento(i))
        Assert.NotEmpty(domande)
        Assert.DoesNotContain(domande, Function(d) Wizard.clDomande.DomandaToString(d) = "String")
    End Sub
End Class
