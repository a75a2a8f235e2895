Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The municipality search and its monthly grid, the hourly climate panel and its CSV import,
' and the plant wizard's saved state.
Public Class ComuniClimaOrarioTests

    Private Const NP = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>The shipped archive, made from its script, where the program keeps it (Programma.Nome_db).</summary>
    Private Shared Function Archivio() As String
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Delete(db)
        Call New SqlCeEngine("Data Source=" & db).CreateDatabase()
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            For Each istruzione In File.ReadAllText("archiviogenerale.sql").Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.None)
                Dim sql = String.Join(vbLf, istruzione.Split(ChrW(10)).Where(Function(r) Not r.TrimStart().StartsWith("--")))
                If sql.Trim() <> "" Then Call New SqlCeCommand(sql, cn).ExecuteNonQuery()
            Next
        End Using
        Return db
    End Function

    ''' <summary>Closes each message box as it opens.</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim t = o.GetType()
        While t IsNot Nothing
            Dim p = t.GetProperty(nome, NP Or Reflection.BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(o)
            Dim c = t.GetField(nome, NP Or Reflection.BindingFlags.DeclaredOnly)
            If c IsNot Nothing Then Return c.GetValue(o)
            t = t.BaseType
        End While
        Throw New MissingMemberException(nome)
    End Function

    ' Two towns of one name, the first protected: a click on each in the search tree locks the editing of the
    ' protected one alone.
    <Fact> Sub Comuni_omonimi_bloccato_solo_quello_protetto()
        Dim db = Archivio()
        Dim protetto As New Elementi.Comune With {.Nome = "Gemona", .Nazione = "Italia", .CAP = "33013", .IDRegione = 7, .IDProvincia = 102, .Protetto = True}
        Assert.True(protetto.WriteOnDBSqlCE(db))
        Dim libero As New Elementi.Comune With {.Nome = "Gemona", .Nazione = "Italia", .CAP = "33013", .IDRegione = 7, .IDProvincia = 102}
        Assert.True(libero.WriteOnDBSqlCE(db))
        Assert.NotEqual(protetto.ID, libero.ID)
        Dim modifica As New Dictionary(Of Integer, Boolean)
        Dim r As New ArchiviUI.Comune.UcRicercaComune
        Dim ultimo As Boolean
        AddHandler r.RichiestaAbilitazioneBottoni, Sub(b, abilita) If b = RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.BtnEditDettaglio Then ultimo = abilita
        Using f As New Form
            f.Controls.Add(r)
            f.Show()
            r.settaRicerca("Gemona")
            Dim albero = CType(r.Controls.Find("TreeRicerca", True)(0), DevComponents.AdvTree.AdvTree)
            For Each id In {libero.ID, protetto.ID}
                albero.SelectedNode = albero.FindNodeByName(id.ToString())
                modifica(id) = ultimo
            Next
            f.Close()
        End Using
        Assert.True(modifica(libero.ID))
        Assert.False(modifica(protetto.ID))
    End Sub

    ' A month's temperature typed and then emptied before the save: the grid still holds a change to save, so
    ' closing the municipality asks before dropping it.
    <Fact> Sub Dati_mensili_con_cella_vuota_restano_da_salvare()
        Dim comune As New Elementi.Comune With {.Nome = "Sondrio"}
        For m = 0 To 11
            comune.Temperatura_MediaMensile_2013(m) = m
        Next
        Dim mensili As New ArchiviUI.Comune.ctrDatiClimaticiMensili
        Using f As New Form
            f.Controls.Add(mensili)
            f.Show()
            mensili.New_Load(comune)
            Dim griglia = CType(Campo(mensili, "Tabella2013"), Syncfusion.Windows.Forms.Grid.GridControl)
            GetType(ArchiviUI.Comune.ctrDatiClimaticiMensili).GetMethod("Tabella2013_CurrentCellKeyPress", NP).Invoke(mensili, {griglia, New KeyPressEventArgs("7"c)})
            griglia(1, 3).CellValue = ""
            mensili.Registra(comune)
            Assert.True(mensili.Modificato)
            f.Close()
        End Using
    End Sub

    ' The week link on a Sunday (10 January 2010) shows the week from its Monday, the 4th, from the first hour of
    ' that day (index 72 of data starting on 1 January).
    <Fact> Sub Settimana_da_una_domenica_parte_dal_lunedi_alla_prima_ora()
        Dim clima(40 * 24 - 1) As EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate
        For i = 0 To clima.Length - 1
            Dim giorno = New Date(2010, 1, 1).AddDays(i \ 24)
            clima(i) = New EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {.year = 2010, .month = giorno.Month, .monthday = giorno.Day,
                .day = CInt(giorno.DayOfWeek), .hour = i Mod 24 + 1, .week = i \ 168 + 1, .tetae_air = i Mod 24}
        Next
        Dim pannello As New ArchiviUI.MotoreOrario.ctrMotoreOrario_DatiClimatici With {.MotoreOrario = New EN_ISO_DIS_52016.clEN_ISO_DIS_52016 With {.climate = clima}}
        Using f As New Form With {.Size = New Drawing.Size(1100, 750)}
            f.Controls.Add(pannello)
            f.Show()
            Dim inizio = CType(Campo(pannello, "MonthCalendar2"), MonthCalendar)
            inizio.SelectionStart = New Date(2010, 1, 10)
            inizio.SelectionEnd = New Date(2010, 1, 10)
            pannello.Ready = True
            GetType(ArchiviUI.MotoreOrario.ctrMotoreOrario_DatiClimatici).GetMethod("LinkLabel3_LinkClicked", NP).Invoke(pannello, {Nothing, Nothing})
            Assert.Equal(New Date(2010, 1, 4), inizio.SelectionStart.Date)
            Dim grafico = CType(Campo(pannello, "ChartControl1"), Syncfusion.Windows.Forms.Chart.ChartControl)
            Assert.Equal(72.0, grafico.Series(0).Points(0).X)
            f.Close()
        End Using
    End Sub

    ' A CSV of two days whose row for 1 January at 5 has no hour: the import stops there and brings in nothing,
    ' instead of writing that row as a second 4 o'clock. With the hour in its place the file is imported.
    <Fact> Sub Import_CSV_con_un_ora_vuota_non_importa_nulla()
        Dim d = Path.Combine(Path.GetTempPath(), "i108e_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        For Each vuota In {True, False}
            Dim csv = Path.Combine(d, "clima.csv")
            Dim righe As New List(Of String) From {"anno;mese;giorno;ora;Te,air;vw;h;isol h"}
            For g = 1 To 2
                For h = 1 To 24
                    righe.Add(String.Join(";", "2010", "1", g.ToString(), If(vuota AndAlso g = 1 AndAlso h = 5, "", h.ToString()), "5", "2", "4", If(h > 8 AndAlso h < 17, "300", "0")))
                Next
            Next
            File.WriteAllLines(csv, righe)
            Using t = ChiudiMessaggi(), f As New ArchiviUI.MotoreOrario.frmMotoreOrario_ImportaDatiClimatici(ArchiviUI.MotoreOrario.frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Csv)
                f.Comune = New Elementi.ComuneCalcoloDatiOrari With {.Nome = "Sondrio", .Latitudine = 46.17, .Longitudine = 9.87, .TimeZone = 1}
                f.Show()
                CType(Campo(f, "lblnomefile"), Control).Text = csv
                Dim wizard = CType(Campo(f, "Wizard1"), DevComponents.DotNetBar.Wizard)
                wizard.NavigateNext()
                wizard.NavigateNext()
                Assert.Equal(If(vuota, DialogResult.Cancel, DialogResult.OK), f.DialogResult)
                Assert.Equal(vuota, f.ComuneImportato Is Nothing)
            End Using
        Next
    End Sub

    ' The plant wizard's state file cut short (a boiler whole, the heat pumps' section broken off): the wizard
    ' opens on a new plant, not on the part read before the cut.
    <Fact> Sub Wizard_impianti_con_stato_troncato_riparte_da_nuovo()
        Dim d = Path.Combine(Path.GetTempPath(), "i108e_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(d, "script"))
        ClGlobal.folderTemp = d
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.prog.IstanzaProprieta.gb_numZone = 1
        ClGlobal.edificio = New Edificio.Edificio(True)
        Archivio()
        Dim stato As New ArchiviUI.clWizardImpianti()
        stato.generatori_Caldaie.Add(New ArchiviUI.clWizardImpianti_Generatore With {.Nome = "Caldaia 1", .Descrizione = "Caldaia a condensazione"})
        stato.generatori_PDC.Add(New ArchiviUI.clWizardImpianti_Generatore With {.Nome = "Pompa di calore 1"})
        Dim file = Path.Combine(d, "script", "wizardimpianto.txt")
        stato.salva(file)
        Dim testo = IO.File.ReadAllText(file)
        IO.File.WriteAllText(file, testo.Substring(0, testo.IndexOf("Pompa di calore 1")))
        Using f As New ArchiviUI.frmWizardImpianti_WizardCircuiti
            f.Show()
            Assert.Empty(f.Impianto.generatori_Caldaie)
            Assert.Empty(f.Impianto.generatori_PDC)
        End Using
    End Sub
End Class
