Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The Structures tab's editors on a new project (as FinestraDatiProgettoTests opens them, behind the demo check).
Public Class EditoriStruttureTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' The main window on a new project ("Termolog.exe *.relx"), the shipped archive as the user's archive and the shipped
    ' empty report, in the Italian culture.
    Private Shared Function NuovoProgetto() As Termolog.frmTermolog
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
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

    ' The structure editor on the project's database: a new wall as the Structures tab opens it, a new glass as its
    ' glass tab does (frmView: glazing-only, SoloVetro).
    Private Shared Function Editor(f As Termolog.frmTermolog, tipo As String) As Termolog.frm_Progetta
        Dim t = ClGlobal.folderTemp
        If tipo <> "Vetro" Then Return New Termolog.frm_Progetta(t, 0, tipo, Programma.Nome_dbRelazioneCorrente(t), ClGlobal.prog, f, False, CType(Campo(f, "CtrDispersioni1"), Termolog.ctrDispersioni), False, Nothing, "", "")
        Dim p As New Termolog.frm_Progetta(t, 0, tipo, Programma.Nome_dbRelazioneCorrente(t), ClGlobal.prog, f, False, Nothing, True)
        p.SoloVetro = True
        Return p
    End Function

    ' 59.2: a new glass (Strutture > Rel Vetro) opens the glazing wizard; it lists the archive's gases and glasses, and
    ' a double glazing 4-16-4 of float glass and argon (uncoated, emissivity 0.89) gives the Ug of UNI EN 673 by hand:
    ' 1/Ug = 1/hi + 1/he + 2 s/lambda + 1/(hr + hg) = 0.13 + 0.04 + 0.008 + 1/(3.70 + 1.16), 2.61 W/m2K.
    <Fact> Sub Vetrocamera_dal_wizard_con_gas_e_vetri_dell_archivio()
        Dim f = NuovoProgetto()
        Dim gas As String() = Nothing, vetri As String() = Nothing, u As String = Nothing
        Using p = Editor(f, "Vetro")
            ' the glass tab opens the editor as a dialog, which opens the wizard as its own
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim w = Application.OpenForms.OfType(Of Termolog.frm_Progetta_Vetro).FirstOrDefault()
                                   If w IsNot Nothing Then
                                       gas = CType(Campo(w, "cmbGas").Items, IEnumerable).Cast(Of Object).Select(Function(c) CStr(c.Text)).ToArray()
                                       vetri = CType(Campo(w, "cmbVetro").Items, IEnumerable).Cast(Of Object).Select(Function(c) CStr(c.Text)).ToArray()
                                       Campo(w, "cmbGas").SelectedIndex = Array.IndexOf(gas, "Argon")
                                       Campo(w, "cmbVetro").SelectedIndex = Array.IndexOf(vetri, "Vetro float")
                                       Campo(w, "cmbNumVetri").SelectedIndex = 1
                                       Campo(w, "txtSInter").Value = 16
                                       Esegui(w, "OK_Button_Click", w, EventArgs.Empty)
                                   ElseIf p.Visible AndAlso Not CBool(Campo(p, "pEsci")) Then
                                       ' shown (Shown's calculation done): its U, then closed without the question on leaving a new glass
                                       t.Stop()
                                       u = CStr(Campo(p, "lblU").Text)
                                       p.GetType().GetField("pModificato", Tutti).SetValue(p, False)
                                       p.Close()
                                   End If
                               End Sub
            t.Start()
            p.ShowDialog()
            t.Dispose()
        End Using
        Assert.Equal({"Argon", "Aria", "Esafluoruro di zolfo (SF6)", "Kripton", "Xenon"}, gas)
        Assert.Contains("Vetro float", vetri)
        Assert.Equal(2.61, CDbl(u), 2)
    End Sub

    ' 59.3: a new insulation made in the materials editor (category Isolanti, lambda 0.038) is saved with the kind of
    ' the category's materials, so in a wall it has its thickness: 100 mm give U = 1/(1/7.69 + 1/25 + 0.1/0.038).
    <Fact> Sub Materiale_nuovo_prende_il_tipo_della_categoria()
        Dim f = NuovoProgetto()
        Dim t = ClGlobal.folderTemp
        Dim id As Integer
        Using m As New TERMOLOG.Archivi.frm_Materiale(ClGlobal.prog, Programma.Nome_dbRelazioneCorrente(t), 0, t)
            m.Show()
            m.PreparaPerNuovo()
            Campo(m, "txtNome").Text = "Isolante nuovo"
            Campo(m, "txtLambda").Text = "0,038"
            Campo(m, "txtLambdaM").Text = "0,038"
            Campo(m, "txtRo").Text = "160"
            Campo(m, "txtCapacita").Text = "2,1"
            Campo(m, "txtS").Text = "100"
            Dim categoria = CType(Campo(m, "cmbCategoria"), ComboBox)
            categoria.SelectedItem = categoria.Items.Cast(Of clElementoComboInfoAggiuntiva).First(Function(c) c.Text = "Isolanti")
            Assert.True(CBool(Esegui(m, "Materiale_Registra")))
            id = CInt(Campo(m, "IDMateriale"))
        End Using
        Using p = Editor(f, "Parete")
            p.Show()
            Dim aggiungi = p.GetType().GetMethod("Materiale_Aggiungi", Tutti, Nothing, {GetType(Integer), GetType(Integer), GetType(Boolean)}, Nothing)
            aggiungi.Invoke(p, New Object() {2, id, False})
            Esegui(p, "Struttura_AggiornaRiga", 2, 100.0F, False)
            Assert.Equal(1 / (1 / 7.69 + 1 / 25.0 + 0.1 / 0.038), CDbl(Campo(p, "lblU").Text), 3)
        End Using
    End Sub

End Class
