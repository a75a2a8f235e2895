Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

' The overhang dialog, the simplified plan's wall letters and the Itaca take-off.
Public Class AggettoPiantaItacaTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' The overhang dialog for a new item of the given type, shown, with its message boxes answered OK; OK pressed.
    Private Shared Function ConfermaAggetto(tipo As clAggetto.e_TIPOAGGETTO, valori As Dictionary(Of String, String)) As Termolog.frm_Aggetto
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim db = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".sdf")
        Dim f As New Termolog.frm_Aggetto(Nothing, db, New clAggetto With {.tipoAggetto = tipo})
        f.Show()
        For Each kv In valori
            CType(GetType(Termolog.frm_Aggetto).GetProperty(kv.Key, Tutti).GetValue(f), TextBox).Text = kv.Value
        Next
        Dim ok As New Timer With {.Interval = 200}
        AddHandler ok.Tick, Sub()
                                For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                    Dim b = m.Controls.OfType(Of Button).First()
                                    m.BeginInvoke(New Action(AddressOf b.PerformClick))
                                Next
                            End Sub
        ok.Start()
        Try
            f.cmdOk.PerformClick()
        Finally
            ok.Dispose()
        End Try
        Return f
    End Function

    ''' <summary>A right vertical overhang with B = 0, and a horizontal one on the wall with H = 0: the dialog warns and
    ''' stays open without saving (before, the right one was saved unchecked and the horizontal one was saved after the
    ''' warning, both closing with OK).</summary>
    <Fact> Sub Aggetto_non_valido_resta_aperto_e_non_si_registra()
        Using f = ConfermaAggetto(clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO, New Dictionary(Of String, String) From {{"txtAggettoVerticale_DX_B", "0"}, {"txtAggettoVerticale_DX_d", "2"}})
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.Equal(0.0, f.Aggetto.AggettoVerticale_d)
        End Using
        Using f = ConfermaAggetto(clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE, New Dictionary(Of String, String) From {{"txtAggettoOrizzontale_b", "1,5"}, {"txtAggettoOrizzontale_H", "0"}})
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.Equal(0.0, f.Aggetto.AggettoOrizzontale_b)
        End Using
    End Sub

    ' The next wall letter of the simplified plan after the given walls, as the form computes it on opening.
    Private Shared Function ProssimaLettera(dict As Dictionary(Of String, Point())) As String
        Dim ig = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Termolog.IGSemplificato))
        GetType(Termolog.IGSemplificato).GetField("dictCoppiePunti", Tutti).SetValue(ig, dict)
        GetType(Termolog.IGSemplificato).GetMethod("initProgressivoLettera", Tutti).Invoke(ig, Nothing)
        Return CStr(GetType(Termolog.IGSemplificato).GetMethod("dammiLettera", Tutti).Invoke(ig, Nothing))
    End Function

    ''' <summary>Walls A, B, C, B deleted and D traced, then the plan reopened: the next wall is E (it was D again, and
    ''' Add dropped it). Walls up to Z: the next is AA (it was "[").</summary>
    <Fact> Sub Lettera_della_prossima_parete_segue_la_piu_alta()
        Dim muri As New Dictionary(Of String, Point())
        For Each l In {"A", "B", "C"}
            muri.Add(l & "|3,00", {New Point(0, 0), New Point(1, 1)})
        Next
        muri.Remove("B|3,00")
        muri.Add("D|2,00", {New Point(0, 0), New Point(1, 1)})
        Assert.Equal("E", ProssimaLettera(muri))

        Dim fino_a_Z As New Dictionary(Of String, Point())
        For c = Asc("A") To Asc("Z")
            fino_a_Z.Add(Chr(c) & "|1,00", {New Point(0, 0), New Point(1, 1)})
        Next
        Assert.Equal("AA", ProssimaLettera(fino_a_Z))
    End Sub

    ' A take-off over one dispersion of the given kind, its quantities in the project's dispersion dictionary.
    Private Shared Function Computo(codice As String, verso As String, tipo As clProprietaProgetto.E_TIPO_STRUTTURA, categoria As String, voci As Dictionary(Of String, Single)) As Termolog.Itaca.clComputo
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        ClGlobal.prog = New clProgetto With {.IstanzaProprieta = New clProprietaProgetto()}
        ClGlobal.prog.IstanzaProprieta.dizionarioQTOdisp.Add(categoria, New Dictionary(Of Integer, Dictionary(Of String, Single)) From {{7, voci}})
        Dim disp As New clCollezioneDispersioni_11300()
        disp.Add(New clDispersione_11300 With {.IDDispersione = 7, .IDStruttura = 1, .Codice = codice, .Verso = verso, .Direzione = "N", .AreaLorda = 10, .tipoStrutt = tipo})
        Return New Termolog.Itaca.clComputo(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".sdf"), disp)
    End Function

    ''' <summary>A window record of 3 windows 1.2 m wide with 3 sills: lintel and sill lengths are 3.6 m (they were
    ''' 1.2 m), outside and on its orientation.</summary>
    <Fact> Sub Architravi_e_davanzali_contano_ogni_finestra()
        Dim c = Computo("SE1", "Esterno", clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, "Serramenti", New Dictionary(Of String, Single) From {
            {"Serramento_Numero", 3}, {"Serramento_Larghezza", 1.2F}, {"Serramento_Davanzale_Numero", 3}})
        c.CalcolaPerTipologia("", "", "")
        Dim fin = CType(c.VociTipologia("Finestre"), Termolog.Itaca.FinestraQTO)
        Assert.Equal(3, fin.NArchitravi.Esterno)
        Assert.Equal(3.6, fin.LArchitravi.Esterno, 4)
        Assert.Equal(3.6, fin.LArchitravi.N, 4)
        Assert.Equal(3.6, fin.LDavanzali.Esterno, 4)
    End Sub

    ''' <summary>Itaca over a dispersion from an unheated zone towards outside (the program's own Verso text): it is left
    ''' out of the outside-only surface (it was counted: the literal never matched).</summary>
    <Fact> Sub Itaca_verso_esterno_da_ZNR_escluso_dalla_superficie_solo_esterna()
        Dim verso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO)
        Dim c = Computo("PT1", verso, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, "Ponti", New Dictionary(Of String, Single))
        c.Calcola(True)
        Assert.Equal(0.0, c.SuperficieSoloEsterno)
        c = Computo("PT1", "Esterno", clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, "Ponti", New Dictionary(Of String, Single))
        c.Calcola(True)
        Assert.Equal(10.0, c.SuperficieSoloEsterno)
    End Sub
End Class
