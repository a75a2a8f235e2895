Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports Xunit

' The indirect ventilation flow dialog and the floor-on-ground editor.
Public Class VentilazioneIndirettaPavimentoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ''' <summary>A natural indirect flow from the sunspace "Serra" with an opening area of 2.25 m², saved from its
    ''' dialog without touching the area (shown as 2,3): the stored area stays 2.25.</summary>
    <Fact> Sub Portata_indiretta_salvata_senza_modifiche_tiene_l_area_delle_aperture()
        Dim prog As New clProgetto With {.IstanzaProprieta = New clProprietaProgetto With {.gb_numZoneNon = 1}}
        prog.IstanzaProprieta.gb_ZoneNon = {Nothing, New clProprietaProgetto.TIPO_ZONE With {.id = 7, .Nome = "Serra", .TipoZNR = 1}}
        Dim portata As New clLocale_Ventilazione_PortataIndiretta With {.Nome = "Da serra", .ID = 7, .Aw = 2.25,
            .Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA}
        Using f As New Termolog.frm_Locale_Portata(New clLocale_Collezione_Ventilazione_PortataIndiretta, False, True, prog, portata, Nothing, New clLocale_Ventilazione_Servizio, New clLocale_11300)
            Esegui(f, "butRegistra_Click", Nothing, EventArgs.Empty)
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Assert.Equal(2.25, portata.Aw)
    End Sub

    ''' <summary>A stored floor on ground (area 100 m², perimeter 40 m) edited with its area box emptied: saving is
    ''' refused, not reported as done with the old area kept.</summary>
    <Fact> Sub Pavimento_con_area_vuota_non_si_registra()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim messaggi As New Timer With {.Interval = 200}
        AddHandler messaggi.Tick, Sub()
                                      For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                          m.BeginInvoke(New Action(AddressOf m.Close))
                                      Next
                                  End Sub
        messaggi.Start()
        Try
            Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
            Directory.CreateDirectory(Path.GetDirectoryName(db))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
            Dim vuota = Programma.Nome_dbRelazioneVuota
            Directory.CreateDirectory(Path.GetDirectoryName(vuota))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), vuota, True)
            AggiornaDB.AggiornaRelazioneSDF(vuota)
            Dim forms = GetType(Termolog.frmTermolog).Assembly.GetType("Termolog.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
            Dim main = CType(Campo(forms, "frmTermolog"), Termolog.frmTermolog)
            Dim t = Programma.GetTempFolder
            GetType(Termolog.frmTermolog).GetField("FolderTemp", Tutti).SetValue(main, t)
            Campo(Campo(main, "CtrDispersioni1"), "Ig1").pFolderTemp = t
            Assert.True(CBool(Esegui(main, "IO_Nuova_Relazione", True, True)))
            Dim tipo = GetType(Termolog.frmTermolog).Assembly.GetType("Termolog.frm_Pavimento")
            Using p = CType(Activator.CreateInstance(tipo, New Object() {ClGlobal.prog, 0L, main, False, t, Nothing}), Form)
                Campo(p, "txtNome").Text = "Pavimento prova"
                Campo(p, "txtA").Text = "100"
                Campo(p, "txtP").Text = "40"
                Campo(p, "txtz").Text = "0"
                Assert.True(CBool(Esegui(p, "Struttura_Registra")))
            End Using
            Dim id = TERMOLOG.Archivi.Elementi.clCollezionePavimenti.GetNextOrLastID(Programma.Nome_dbRelazioneCorrente(t), True)
            Using p = CType(Activator.CreateInstance(tipo, New Object() {ClGlobal.prog, CLng(id), main, False, t, Nothing}), Form)
                Campo(p, "txtz").Text = "0"
                Campo(p, "txtA").Text = ""
                Assert.False(CBool(Esegui(p, "Struttura_Registra")))
                Assert.False(CBool(Campo(p, "HoRegistrato_Cancellato_Qualcosa")))
            End Using
        Finally
            messaggi.Dispose()
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

End Class
