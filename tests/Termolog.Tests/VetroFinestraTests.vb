Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' A glazing chosen in a new window (Strutture > Rel Serramento > Vetro e Schermature > Struttura), on a new project.
Public Class VetroFinestraTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' The main window on a new project, the shipped archive as the user's archive, in the Italian culture.
    Private Shared Function NuovoProgetto() As Termolog.frmTermolog
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Return FinestraPulsantiTests.FinestraConNuovoProgetto()
    End Function

    ' A new window 120 x 150 cm (frames 10 cm: glass 1.3 m2, frame 0.5 m2) with the glazing of the list chosen as the
    ' user picks it.
    Private Shared Function Finestra(f As Termolog.frmTermolog, vetro As String) As Termolog.frm_FinestraNew
        Dim w As New Termolog.frm_FinestraNew(False, 0, ClGlobal.edificio, ClGlobal.prog, f, False, ClGlobal.folderTemp, Nothing)
        w.Show()
        Campo(w, "txtLarghezza").Text = "120"
        Campo(w, "txtAltezza").Text = "150"
        Dim c = CType(Campo(w, "cmbNomeOpaca_Vetro"), ComboBox)
        c.SelectedIndex = c.Items.IndexOf(vetro)
        Esegui(w, "cmbNomeOpaca_Vetro_SelectionChangeCommitted", c, EventArgs.Empty)
        Return w
    End Function

    ' 64.1: a glazing made with the wizard (double, tempered 6 mm, krypton 14 mm, inner pane low-e 0.04) and saved is in
    ' the window's list; its Ug reaches Uw = (Ag Ug + Af Uf + lg psi_g) / A (lg 4.6 m).
    <Fact> Sub Vetro_del_wizard_scelto_nella_finestra()
        Dim f = NuovoProgetto()
        Dim nome As String = Nothing, u As String = Nothing, salvato As Boolean
        Dim t = ClGlobal.folderTemp
        Using p As New Termolog.frm_Progetta(t, 0, "Vetro", Programma.Nome_dbRelazioneCorrente(t), ClGlobal.prog, f, False, Nothing, True)
            p.SoloVetro = True
            Dim tm As New Timer With {.Interval = 200}
            AddHandler tm.Tick, Sub()
                                    Dim v = Application.OpenForms.OfType(Of Termolog.frm_Progetta_Vetro).FirstOrDefault()
                                    If v IsNot Nothing Then
                                        Campo(v, "cmbNumVetri").SelectedIndex = 1
                                        Campo(v, "cmbVetro").SelectedItem = CType(Campo(v, "cmbVetro").Items, IEnumerable).Cast(Of Object).First(Function(c) c.Text = "Vetro temprato")
                                        Campo(v, "cmbGas").SelectedItem = CType(Campo(v, "cmbGas").Items, IEnumerable).Cast(Of Object).First(Function(c) c.Text = "Kripton")
                                        Campo(v, "txtsVetro").Value = 6
                                        Campo(v, "txtSInter").Value = 14
                                        Campo(v, "CheckBox1").Checked = True
                                        Campo(v, "txtEpsiloninterno").Text = "0,04"
                                        Esegui(v, "OK_Button_Click", v, EventArgs.Empty)
                                    ElseIf p.Visible AndAlso Not CBool(Campo(p, "pEsci")) Then
                                        tm.Stop()
                                        salvato = CBool(Esegui(p, "Struttura_Registra"))
                                        nome = CStr(Campo(p, "txtNome").Text)
                                        u = CStr(Campo(p, "lblU").Text)
                                        p.Close()
                                    End If
                                End Sub
            tm.Start()
            p.ShowDialog()
            tm.Dispose()
        End Using
        Assert.True(salvato)
        Assert.Equal("Vetro6-14-6 (Kripton)", nome)
        Using w = Finestra(f, nome)
            Dim ug = CDbl(Campo(w, "txtUg").Value)
            Assert.Equal(CDbl(u), ug, 3)
            Dim i = w.istanzaFinestra
            Assert.Equal((1.3 * ug + 0.5 * i.primoTelaio.Uf + 4.6 * i.primoVetro.psiG) / 1.8, i.Uw, 0.001)
        End Using
    End Sub

    ' 64.2: the list's "vetro doppio (4-12-4) argon" is made of the archive's float glass and argon (UNI EN 673, panes
    ' of emissivity 0.89): 1/Ug = 1/hi + 1/he + 2 s/lambda + 1/(hr + hg) = 0.13 + 0.04 + 0.008 + 1/(3.70 + 0.01684/0.012).
    <Fact> Sub Vetro_doppio_argon_della_lista()
        Dim f = NuovoProgetto()
        Using w = Finestra(f, "vetro doppio (4-12-4) argon")
            Assert.Equal(1 / (0.13 + 0.04 + 0.008 + 1 / (3.7 + 0.01684 / 0.012)), CDbl(Campo(w, "txtUg").Value), 0.01)
        End Using
    End Sub

    ' Strutture > Opzioni > Copia ticked: the archive tree's root "---" and the structures under it stay ticked (the tree's
    ' AfterCheck reads the node's tick from its first cell).
    <Fact> Sub Copia_spunta_l_archivio_e_la_spunta_resta()
        Dim f = NuovoProgetto()
        Campo(f, "newTabStrutture").RaiseClick()
        Dim archivio = FinestraSchedeTests.ArchivioRiletto(Campo(f, "SelezioneStrutture"))
        CType(Campo(f, "chkStrutture_Copia"), DevComponents.DotNetBar.CheckBoxItem).Checked = True

        Assert.True(archivio.FindNodeByName("---").Checked)
        Assert.True(archivio.FindNodeByText("Parete in mattoni pieni isolata").Checked)
    End Sub

End Class
