Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Xunit
Imports RensaTra
Imports RensaTra.Classi
Imports RensaTra.Controlli
Imports RensaTra.SearchAndEdit

Public Class RensaTraTests

    Private Shared Function Temp(ext As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ext)
    End Function

    Private Shared Function TestoNumerico(tipo As TipoArrotondamento, decimali As Integer) As LogicalTextBox
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Return New LogicalTextBox With {.TipoInputTestuale = TipoInputTesto.Numerico, .StileNumerico = StileTestoNumerico.Normale,
                                        .NumeroDecimali = decimali, .TipoArrotondamento = tipo}
    End Function

    Public Class Dati
        Public Property Nome As String
        Public Property Anni As Integer
        Public Property Giorno As DayOfWeek
    End Class

    <Fact> Sub Serializzatore_salva_rilegge_e_clona()
        Dim leg As New Legenda.Legenda()
        leg.Add("U", "Trasmittanza")
        Dim f = Temp(".xml")
        Serializzatore.Serialize(leg, f)
        Dim letta = CType(Serializzatore.DeSerialize(GetType(Legenda.Legenda), f), Legenda.Legenda)
        Assert.Equal("Trasmittanza", letta(0).Descrizione)
        Dim colore = CType(Serializzatore.Clone(New SerializableColor(Color.Red), GetType(SerializableColor)), SerializableColor)
        Assert.Equal(Color.Red.ToArgb(), CType(colore, Color).ToArgb())
    End Sub

    <Fact> Sub Serializzatore_file_mancante_o_illeggibile_da_Nothing()
        Assert.Null(Serializzatore.DeSerialize(GetType(clErrore), Temp(".xml")))
        Dim f = Temp(".xml")
        File.WriteAllText(f, "non xml")
        Assert.Null(Serializzatore.DeSerialize(GetType(clErrore), f))
    End Sub

    <Fact> Sub Convertitore_copia_proprieta_per_nome()
        Dim a As New Dati With {.Nome = "l'anno", .Anni = 3, .Giorno = DayOfWeek.Friday}
        Dim b As Object = New Dati
        Convertitore.CopiaProperty(a, b, {"Anni"})
        Assert.Equal({"l'anno", "0", "Friday"}, {b.Nome, CStr(b.Anni), b.Giorno.ToString()})
        Assert.Equal("l`anno", Convertitore.GetProperty(a, "NOME"))
        Assert.Equal(5, Convertitore.GetProperty(a, "giorno"))
        Convertitore.SetProperty(b, "anni", "12")
        Assert.Equal(12, b.Anni)
        Dim g, m, s As Double
        Convertitore.CoordinateToGradi(45.5125, g, m, s)
        Assert.Equal({45.0, 30.0, 45.0}, {g, m, s})
        Assert.Equal(45.5125, Convertitore.CoordinateToDouble(g, m, s), 6)
    End Sub

    <Fact> Sub CSVReader_con_e_senza_intestazione()
        Dim f = Temp(".csv")
        File.WriteAllText(f, "nome;valore" & vbLf & "a;1" & vbLf)
        Dim t = Excel.CSVReader.CSV_toTable(f, True, ";")
        Assert.Equal({"nome", "valore"}, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal("1", t.Rows(0)("valore"))
        t = Excel.CSVReader.CSV_toTable(f, False, ";")
        Assert.Equal({"A", "B"}, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal("AA", Excel.CSVReader.GetColumnName(27))
    End Sub

    ' Un'intestazione con un nome ripetuto non deve far perdere le righe.
    <Fact> Sub CSVReader_intestazione_con_nome_ripetuto()
        Dim f = Temp(".csv")
        File.WriteAllText(f, "nome;nome;valore" & vbLf & "a;b;1" & vbLf)
        Dim t = Excel.CSVReader.CSV_toTable(f, True, ";")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("1", t.Rows(0)("valore"))
    End Sub

    <Fact> Sub Excel_e_TipHandler_leggono_il_foglio_dei_tip()
        Dim dt As New DataTable("tip")
        For Each c In {"codice", "titolo", "descrizione", "approfondimento", "link", "immagine"}
            dt.Columns.Add(c)
        Next
        dt.Rows.Add(Tip.CodiceTip.RELAZIONE_txtComune, "Comune", "Scegli il comune", "", "", "")
        Dim x = Temp(".xlsx")
        Excel.CSVReader.Table_toExcel(dt, x, True)
        Dim letta = Excel.CSVReader.Excel_toTable(x, "tip", True)
        Assert.Equal("Scegli il comune", letta.Rows(0)("descrizione"))
        Dim h As New Tip.TipHandler(x, Path.GetTempPath())
        h.ReadCodice("l'altro")
        Assert.False(h.IsCodiceSettato)
        h.ReadCodice(Tip.CodiceTip.RELAZIONE_txtComune)
        Assert.True(h.IsCodiceSettato)
    End Sub

    <Fact> Sub LogicalTextBox_formatta_e_legge_il_numero()
        Dim t = TestoNumerico(TipoArrotondamento.Automatico, 2)
        t.Value = 1234.567
        Assert.Equal("1.234,57", t.Text)
        Assert.Equal(1234.57, CDbl(t.Value))
        t.Text = "-"
        Assert.Equal(0.0, CDbl(t.Value))
    End Sub

    <Theory>
    <InlineData(TipoArrotondamento.Difetto, 2, 1.231, 1.24)>
    <InlineData(TipoArrotondamento.Eccesso, 2, -1.239, -1.23)>
    <InlineData(TipoArrotondamento.Euro, 0, 1.495, 2.0)>
    <InlineData(TipoArrotondamento.Matematico, 0, 2.5, 2.0)>
    <InlineData(TipoArrotondamento.Automatico, 2, 0.125, 0.12)>
    <InlineData(TipoArrotondamento.Nessuno, 2, 1.5, 1.5)>
    <InlineData(TipoArrotondamento.Difetto, 2, 1.1, 1.1)>
    <InlineData(TipoArrotondamento.Eccesso, 2, 0.29, 0.29)>
    Sub LogicalTextBox_regole_di_arrotondamento(tipo As TipoArrotondamento, decimali As Integer, valore As Double, atteso As Double)
        Dim t = TestoNumerico(tipo, decimali)
        t.Value = valore
        Assert.Equal(atteso, CDbl(t.Value), 9)
    End Sub

    ' Un valore già esatto ai decimali richiesti non perde né guadagna un centesimo.
    <Theory>
    <InlineData(TipoArrotondamento.Difetto, 0.29)>
    <InlineData(TipoArrotondamento.Eccesso, 1.1)>
    Sub LogicalTextBoxEx_valore_esatto_resta_uguale(tipo As TipoArrotondamento, valore As Double)
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Using t As New LogicalTextBoxEx With {.TipoInputTestuale = TipoInputTesto.Numerico, .StileNumerico = StileTestoNumerico.Normale,
                                              .NumeroDecimali = 2, .TipoArrotondamento = tipo}
            t.Value = valore
            Assert.Equal(valore, CDbl(t.Value), 9)
        End Using
    End Sub

    <Fact> Sub LogicalMsgBox_si_apre_e_OK_chiude()
        Using f As New LogicalMsgBox("Salvare le modifiche?", "Sì", "No")
            f.Show()
            Application.DoEvents()
            Assert.Equal("Sì", f.BottoneOKText)
            f.AcceptButton.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    <Fact> Sub frmStatusX_avanza_in_percentuale()
        Using f As New frmStatusX()
            f.Show()
            f.Maximum = 8
            f.Avanza("Calcolo", 2)
            Assert.Equal("Calcolo", f.Stato)
            Assert.Equal("25 %", f.GetProgressBar().Text)
            f.Close()
        End Using
    End Sub

    <Fact> Sub Paragrafi_serializzati_in_lista()
        Dim p As New Paragrafo.Paragrafo With {.ID = 7, .Nome = "Premessa", .Descrizione = "testo"}
        Dim q = Paragrafo.Paragrafo.Deserialize(p.Serialize())
        Assert.Equal({"7", "Premessa", "testo"}, {CStr(q.ID), q.Nome, q.Descrizione})
        Using uc As New Paragrafo.UcParagrafi()
            uc.SetListaParagrafi(p.Serialize() & "|" & New Paragrafo.Paragrafo With {.ID = 8, .Nome = "Fine"}.Serialize())
            Assert.Equal(2, uc.GetListaParagrafi().Split("|"c).Count(Function(s) s.Contains("""Nome""")))
        End Using
    End Sub

    <Fact> Sub DataChangeListener_segna_i_controlli_modificati()
        Using f As New Form(), l As New DataChangeListener()
            Dim tb As New LogicalTextBoxEx(), chk As New CheckBox()
            f.Controls.Add(New Panel())
            f.Controls(0).Controls.AddRange({tb, chk})
            l.RegistraControllo(f)
            l.SospendiListener()
            tb.Text = "caricato"
            Assert.False(l.IsDataChanged)
            l.AttivaListener()
            chk.Checked = True
            Assert.True(l.HaModifiche(f.Controls(0)))
            chk.Enabled = False
            l.ResetListener()
            chk.Checked = False
            Assert.False(l.IsDataChanged)
        End Using
    End Sub

    ' Un controllo aggiunto mentre il listener è sospeso va seguito anche dopo AttivaListener.
    <Fact> Sub DataChangeListener_segue_i_controlli_aggiunti_durante_la_sospensione()
        Using f As New Form(), l As New DataChangeListener()
            Dim p As New Panel()
            f.Controls.Add(p)
            p.Controls.Add(New CheckBox())
            l.RegistraControllo(f)
            l.SospendiListener()
            Dim chk As New CheckBox()
            p.Controls.Add(chk)
            l.AttivaListener()
            chk.Checked = True
            Assert.True(l.IsDataChanged)
        End Using
    End Sub

    <Fact> Sub ctrErrori_mostra_una_riga_per_errore()
        Using c As New ctrErrori()
            c.SettaErrori({New clErrore("manca il comune"), "manca la data"}, True)
            Assert.Equal(2, c.Controls(0).Controls.Count)
        End Using
    End Sub

    <Fact> Sub HelperImmagini_da_immagine_a_byte_e_ritorno()
        Using b As New Bitmap(12, 7)
            Dim img = HelperImmagini.CaricaImmagine(HelperImmagini.ToByte(b))
            Assert.Equal(New Size(12, 7), img.Size)
        End Using
        Assert.Null(HelperImmagini.CaricaImmagine(New Byte() {1, 2, 3}))
    End Sub

    <Fact> Sub Legenda_elenca_le_voci()
        Dim leg As New Legenda.Legenda()
        leg.Add("U", "Trasmittanza")
        leg.Add("R", "Resistenza")
        Assert.Contains("Resistenza", leg.ToString())
        Using f As New Legenda.frmLegenda(leg)
            f.Show()
            f.Close()
        End Using
    End Sub

    ' Ricerca ad albero e modifica: un doppio clic sul nodo selezionato apre l'elemento in modifica.
    Private Class Ricerca
        Inherits SearchControlTree
        Protected Overrides Sub RicercaNodi(ByRef nodi As DevComponents.AdvTree.NodeCollection, Optional campo As String = "", Optional preferiti As Boolean = False, Optional ordine As Integer = -1)
            HelperUserControl.HelperDevComponent.GetNodoPercorso(nodi, "Pareti\Esterne", False).Tag = 42
            HelperUserControl.HelperDevComponent.GetNodoPercorso(nodi, "Pareti\Interne", False).Tag = 43
        End Sub
        Protected Overrides Function GetIDElementoNodo(nodo As DevComponents.AdvTree.Node) As Integer
            Return If(nodo Is Nothing OrElse Not TypeOf nodo.Tag Is Integer, -1, CInt(nodo.Tag))
        End Function
        Sub Scegli(percorso As String)
            TreeRicerca.SelectedNode = TreeRicerca.FindNodeByName(percorso)
            RaiseEleElementoDoubleClick()
        End Sub
        ReadOnly Property Radici As Integer
            Get
                Return TreeRicerca.Nodes.Count
            End Get
        End Property
    End Class

    Private Class Modifica
        Inherits EditControlBase
        Public Aperto As Integer = -1
        Public Overrides Sub Modifica(id As Integer)
            Aperto = id
        End Sub
    End Class

    <Fact> Sub SearchAndEdit_doppio_clic_apre_in_modifica()
        Dim r As New Ricerca(), m As New Modifica()
        Using f As New FormSearchAndEdit("Archivio", r, m, False)
            f.Show()
            r.Reload()
            Assert.Equal(1, r.Radici)
            r.Scegli("Pareti\Interne")
            Assert.Equal(43, m.Aperto)
            f.Close()
        End Using
    End Sub

    ' La ricerca delle anagrafiche chiede di abilitare bottoni che la barra non ha (Cloud): la lista si riempie lo stesso.
    Private Class RicercaConCloud
        Inherits Ricerca
        Protected Overrides Sub RicercaNodi(ByRef nodi As DevComponents.AdvTree.NodeCollection, Optional campo As String = "", Optional preferiti As Boolean = False, Optional ordine As Integer = -1)
            RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Cloud, True)
            MyBase.RicercaNodi(nodi, campo, preferiti, ordine)
        End Sub
    End Class

    <Fact> Sub SearchAndEdit_bottone_senza_barra_non_ferma_la_ricerca()
        Dim r As New RicercaConCloud()
        Using f As New FormSearchAndEdit("Archivio Anagrafiche", r, New Modifica())
            f.Show()
            r.Reload()
            Assert.Equal(1, r.Radici)
            f.Close()
        End Using
    End Sub

End Class
