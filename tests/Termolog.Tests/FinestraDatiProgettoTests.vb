Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The project's data as a user enters them in the main window: the municipality with its climate data, a wall made of
' the archive's materials, the project saved. Each begins behind the demo check, as FinestraTests does.
Public Class FinestraDatiProgettoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' The main window as the program starts it, on a new project ("Termolog.exe *.relx"), with the shipped archive as
    ' the user's archive and the shipped empty report.
    Private Shared Function NuovoProgetto() As Termolog.frmTermolog
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim vuota = Programma.Nome_dbRelazioneVuota
        Directory.CreateDirectory(Path.GetDirectoryName(vuota))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), vuota, True)
        AggiornaDB.AggiornaRelazioneSDF(vuota)
        Dim forms = GetType(Termolog.frmTermolog).Assembly.GetType("Termolog.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim f = CType(Campo(forms, "frmTermolog"), Termolog.frmTermolog)
        Dim t = Programma.GetTempFolder
        GetType(Termolog.frmTermolog).GetField("FolderTemp", Tutti).SetValue(f, t)
        Campo(Campo(f, "CtrDispersioni1"), "Ig1").pFolderTemp = t
        Assert.True(CBool(Esegui(f, "IO_Nuova_Relazione", True, True)))
        Return f
    End Function

    Private Shared Sub InItaliano(azione As Action)
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            azione()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ' The relation ribbon's "Comune" (MostraComuneRelazione): the municipality editor on the project's municipality,
    ' filled as a user fills it (Italian: region, then one of its provinces; foreign: the country) with its monthly
    ' climate data, and saved with its OK.
    Private Shared Sub ComuneDallaFinestra(nome As String, regione As Integer, sigla As String)
        Using c As New ArchiviUI.Comune.frm_Comune(nome)
            Esegui(c, "frm_Comune_Load", Nothing, EventArgs.Empty)
            ' a municipality the report does not hold yet is named in the editor's own box
            Assert.False(CType(Campo(c, "txtComune"), TextBox).ReadOnly)
            Campo(c, "txtComune").Text = nome
            If regione > 0 Then
                Campo(c, "chkItalia").Checked = True
                Campo(c, "cmbRegione").SelectedValue = regione
                Dim province = CType(Campo(c, "cmbProvincia"), ComboBox)
                province.SelectedIndex = province.FindStringExact(sigla)
                Campo(c, "cmbZonaGeo").SelectedIndex = 0
                Campo(c, "cmbZonaClimatica").SelectedIndex = 3
            Else
                Campo(c, "chkItalia").Checked = False
                Campo(c, "txtNazione").Text = "Francia"
            End If
            Campo(c, "cmbZonaVento").SelectedIndex = 1
            Campo(c, "cmbDirezioneVento").SelectedIndex = 0
            Esegui(c, "DatiClimatici_CreaControlli", False, False)
            ' the monthly grid's rows are on screen: its panel is as high as the grid
            Dim ctrMensili = CType(Campo(c, "CtrComune_DatiClimatici1"), Control)
            Assert.True(ctrMensili.Height >= CType(Campo(ctrMensili, "Tabella2013"), Control).Bottom)
            Dim mensili = Campo(Campo(c, "CtrComune_DatiClimatici1"), "Tabella2013")
            For m = 1 To 12
                mensili(1, m).CellValue = Te(m - 1).ToString()
            Next
            Esegui(c, "cmdRegistra_Click", Nothing, EventArgs.Empty)
            Assert.Equal(DialogResult.OK, c.DialogResult)
        End Using
    End Sub

    Private Shared ReadOnly Te As Double() = {1.5, 3.2, 7.1, 10.9, 15.4, 19.6, 22.3, 22.0, 18.2, 13.5, 8.1, 3.4}

    ' An Italian municipality entered with its monthly climate data (Pescara: Abruzzo lists its four provinces) is
    ' chosen in the general data: its province comes from the archive, and the general data's save takes it with its
    ' climate into the project.
    <Fact> Sub Comune_italiano_inserito_e_scelto_nei_dati_generali()
        InItaliano(
            Sub()
                Dim f = NuovoProgetto()
                Assert.Equal({"AQ", "CH", "PE", "TE"}, CType(TERMOLOG.Archivi.Elementi.Comune.GetTabellaProvince(TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Abruzzo), DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("Sigla").ToString))
                ComuneDallaFinestra("Pescara", TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Abruzzo, "PE")

                Dim dg = Campo(f, "ctrHOME_datiGenerali1")
                Campo(dg, "txtComune").Text = "Pescara"
                Esegui(dg, "Mostra_Comune")
                Assert.Equal("PE", CStr(Campo(dg, "txtProvincia").Text))
                Campo(dg, "cmbIntervento").ComboBox.SelectedIndex = 0
                Assert.True(CBool(dg.Registra(False)))
                Assert.Equal("Pescara", ClGlobal.prog.Comune)
                Assert.Equal("PE", ClGlobal.prog.istanzaComune.Provincia)
                Assert.Equal(Te, ClGlobal.prog.istanzaComune.Temperatura_MediaMensile_2013)
            End Sub)
    End Sub

    ' A municipality abroad (no region, the province abroad) written by the editor is read back as the window reads
    ' the project's municipality after it (MostraComuneRelazione's AggiornaDati_Comune_Zone_Strutture).
    <Fact> Sub Comune_estero_riletto_dopo_il_salvataggio()
        InItaliano(
            Sub()
                NuovoProgetto()
                ClGlobal.prog.Comune = "Parigi"
                ComuneDallaFinestra("Parigi", 0, "")
                clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)
                Dim c = ClGlobal.prog.istanzaComune
                Assert.Equal({"Parigi", "Francia", "-"}, {c.Nome, c.Nazione, c.Provincia})
                Assert.Equal(111, c.IDProvincia)
                Assert.Equal(Te, c.Temperatura_MediaMensile_2013)
            End Sub)
    End Sub

    ' The Structures tab's new wall (STRUTTURA_Esistente_Mostra's editor on the project's database) of a new project:
    ' the materials panel lists the archive's materials, the wall begins between the inside and outside surface
    ' resistances, and four layers dropped from the panel with their thicknesses give each layer's R and U = 1/(Rsi + Rse + sum d/lambda).
    ' Saved, the wall reads back with its six layers.
    <Fact> Sub Parete_di_materiali_dell_archivio_con_le_resistenze_superficiali()
        InItaliano(
            Sub()
                Dim f = NuovoProgetto()
                Dim t = ClGlobal.folderTemp
                Dim id As Integer, r As Double
                Using p As New Termolog.frm_Progetta(t, 0, "Parete", Programma.Nome_dbRelazioneCorrente(t), ClGlobal.prog, f, False, CType(Campo(f, "CtrDispersioni1"), Termolog.ctrDispersioni), False, Nothing, "", "")
                    p.Show()
                    Campo(p, "TabControlAdvMain").SelectedIndex = 1
                    Dim albero = CType(Campo(p, "TWElencoMateriali"), DevComponents.AdvTree.AdvTree)
                    If albero.Nodes.Count = 0 Then Esegui(p, "Materiali_Carica")
                    Dim materiali = albero.Nodes.Cast(Of DevComponents.AdvTree.Node).SelectMany(Function(n) n.Nodes.Cast(Of DevComponents.AdvTree.Node)).ToDictionary(Function(n) n.Text, Function(n) CInt(n.Tag))
                    Dim foglio = Campo(p, "foglio")
                    Assert.Equal({"Adduttanza interna (flusso orizzontale)", "", "Adduttanza esterna (flusso orizzontale)"}, {CStr(foglio(1, 1).Text), CStr(foglio(2, 1).Text), CStr(foglio(3, 1).Text)})

                    Dim aggiungi = p.GetType().GetMethod("Materiale_Aggiungi", Tutti, Nothing, {GetType(Integer), GetType(Integer), GetType(Boolean)}, Nothing)
                    Dim strati = {("Intonaco interno", 15.0, 0.7), ("Blocchi in laterizio (30 cm)", 300.0, 0.24), ("Polistirene espanso (EPS)", 100.0, 0.035), ("Intonaco esterno", 20.0, 0.9)}
                    r = 1 / 7.69 + 1 / 25.0
                    For i = 0 To strati.Length - 1
                        aggiungi.Invoke(p, New Object() {2 + i, materiali(strati(i).Item1), False})
                        Esegui(p, "Struttura_AggiornaRiga", 2 + i, CSng(strati(i).Item2), False)
                        r += strati(i).Item2 / 1000 / strati(i).Item3
                    Next
                    Assert.Equal(1 / r, CDbl(Campo(p, "lblU").Text), 3)
                    ' Each layer's R (column 3) shows its number, formatted from the value column 24 keeps as a number.
                    Assert.Equal((0.015 / 0.7).ToString("#,##0.000"), CStr(foglio(2, 3).Text))
                    Campo(p, "txtNome").Text = "Parete in laterizio isolata"
                    Assert.True(CBool(Esegui(p, "Struttura_Registra")))
                    id = CInt(Campo(p, "IDStruttura"))
                End Using
                Dim letta As New TERMOLOG.Archivi.Elementi.Opaca
                letta.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(t), id, False, Nothing)
                Assert.Equal(6, letta.Materiali.Count)
                Assert.True(letta.Materiali.All(Function(m) m.Id > 0))
                ' The 11300 calculation's periodic transmittance of the wall (its layers' heat capacities): a number.
                Dim sf As New TERMOLOG.Archivi.Sfasamento.Sfasamento_Calcolo(letta, 0, Programma.Nome_dbRelazioneCorrente(t), letta.Esposizione_Stringa, True)
                sf.Calcola(24)
                Dim y12 = sf.Risultati.Y12.Modulo()
                Assert.True(y12 > 0 AndAlso y12 < 1 / r, y12.ToString)
            End Sub)
    End Sub

    ' The program as the README starts it runs in demo mode (the licence check's outcome, pVersioneDEMO): the
    ' application menu's save says so and writes no file. Before, it packed the report without its building
    ' (ignew.xml) and the file, opened again, lost its zones (ArmonizzaInvolucro drops zones whose unit the building
    ' lacks). Behind the check FinestraTests saves the project and opens it again.
    <Fact> Sub Salva_in_versione_dimostrativa_non_scrive_il_file()
        Dim f = NuovoProgetto()
        Dim file = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "demo_" & Guid.NewGuid.ToString("N"))).FullName, "Casa.RelX")
        Programma.PathRelXCorrente = file
        Dim demo = GetType(Termolog.frmTermolog).GetField("pVersioneDEMO", Tutti)
        Dim avvisi = 0
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   avvisi += 1
                                   d.Close()
                               Next
                           End Sub
        demo.SetValue(f, True)
        t.Start()
        Try
            Assert.False(f.IO_Salva())
        Finally
            t.Dispose()
            demo.SetValue(f, False)
        End Try
        Assert.Equal(1, avvisi)
        Assert.False(IO.File.Exists(file))
    End Sub

End Class
