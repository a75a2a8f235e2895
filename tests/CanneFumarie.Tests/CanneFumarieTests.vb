Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.CanneFumarie
Imports Xunit

' The main window's jobs (new, calculation, save/open) are its private IO_/calcola functions, called here as its buttons do.
Public Class CanneFumarieTests

    Private Shared Function Chiama(f As Object, nome As String, ParamArray args() As Object) As Object
        Return f.GetType().GetMethod(nome, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Shared Function NuovaFinestra() As frmMAIN
        Dim f As New frmMAIN With {.FolderTemp = Path.Combine(Path.GetTempPath(), "caf" & Guid.NewGuid().ToString("N"))}
        Directory.CreateDirectory(f.FolderTemp)
        Assert.True(CBool(Chiama(f, "IO_Nuovo", True)))
        Globale.ilProgettoCanna.Crea(1, 0)
        Return f
    End Function

    <Fact>
    Public Sub Nuovo_progetto_semplice_con_un_generatore()
        Using f = NuovaFinestra()
            Assert.Equal(ProgettoCannaFumaria.E_TIPO_PROGETTO.E_CAMINO_SEMPLICE, Globale.ilProgettoCanna.TipoDiProgetto)
            Assert.Equal(1, Globale.ilProgettoCanna.Generatori.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Dati_del_comignolo_registrati_nel_progetto()
        Dim cam As New Camino
        Using c As New ctrComignolo With {.Comignolo = cam}
            c.New_Load()
            c.Controls.Find("txtComignolo_h", True)(0).Text = "2"
            c.Controls.Find("txtComignolo_Press", True)(0).Text = "15"
            Assert.True(c.Registra())
        End Using
        Assert.Equal(2.0, cam.H)
        Assert.Equal(15.0, cam.Pressione)
    End Sub

    <Fact>
    Public Sub Calcolo_da_dodici_risultati()
        Using f = NuovaFinestra()
            Dim g = Globale.ilProgettoCanna.Generatori(0)
            g.mw_max = 0.01
            g.CanaleFumo.diametroIdraulicoInterno = 130
            g.CaminoFumo.diametroIdraulicoInterno = 160
            Dim r = CType(Chiama(f, "calcolaCamino"), List(Of cl_calcola_risultati))
            Assert.Equal(12, r.Count)
        End Using
    End Sub

    ' The calculation with the shipped fuel table (the README's start steps copy it where the program reads it): a 24 kW
    ' methane boiler (flue gas 12 g/s at 140 °C, CO2 8 %) on a 10 m, 160 mm chimney, air at 15 °C, gives the chimney's draught
    ' and the flue gas's velocity; by hand, at the mean temperature Tm: w = m / (rho A), rho = pL / (R Tm), R = 288 (1 + fR sCO2),
    ' and the draught pH = H g (rhoL - rho) (here w 0.68 m/s, pH 25.5 Pa).
    <Fact>
    Public Sub Calcolo_con_i_combustibili_dà_tiraggio_e_velocità()
        Dim combustibili = frmMAIN.FileCombustibili().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(combustibili))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "combustibili"), combustibili, True)
        Try
            Using f = NuovaFinestra()
                Dim g = Globale.ilProgettoCanna.Generatori(0)
                g.Combustibile = GeneratoreCanne.E_COMBUSTIBILE.METANO
                g.mw_max = 0.012 : g.Tw_max = 140 : g.sCO2_max = 8 : g.kf = 2
                g.CanaleFumo.diametroIdraulicoInterno = 130 : g.CanaleFumo.diametroIdraulicoEsterno = 140 : g.CanaleFumo.L = 1 : g.CanaleFumo.H = 1 : g.CanaleFumo.r = 1 : g.CanaleFumo.Rt = 0.1
                g.CaminoFumo.diametroIdraulicoInterno = 160 : g.CaminoFumo.diametroIdraulicoEsterno = 170 : g.CaminoFumo.L = 10 : g.CaminoFumo.H = 10 : g.CaminoFumo.r = 1 : g.CaminoFumo.Rt = 0.1
                Globale.ilProgettoCanna.DatiAmbiente.T1 = 15
                Dim r = CType(Chiama(f, "calcolaCamino"), List(Of cl_calcola_risultati))
                ' the chimney's pair (flue pipe first, chimney second) of the first case; Tm in °C
                Dim camino = r(1)
                ' natural gas's flue gas at 8 % CO2 is a little lighter than air: R about 297 J/kgK
                Assert.InRange(camino.R, 290.0, 300.0)
                Dim rho = camino.PL / (camino.R * (camino.Tm + 273.15))
                Dim w = 0.012 / (rho * Math.PI * 0.08 ^ 2)
                Assert.InRange(camino.wm, 0.95 * w, 1.05 * w)
                Dim pH = 10 * 9.81 * (camino.PL / (288 * 288.15) - rho)
                Assert.InRange(camino.PH, 0.95 * pH, 1.05 * pH)
                Assert.True(camino.PZ > 0)
            End Using
        Finally
            ' the other tests' projects have no chimney geometry (their calculation would not converge with the fuels read)
            File.Delete(combustibili)
        End Try
    End Sub

    ' Outside air pressure falls with the altitude: pL = 97000 Pa * e^(-g z / (R T)).
    <Fact>
    Public Sub Pressione_aria_cala_con_la_quota()
        Dim c As New cl_calcola With {.hslm = 1000, .Taria = 273.15}
        Assert.Equal(97000 * Math.Exp(-9.81 * 1000 / (288 * 273.15)), c.PL(), 6)
    End Sub

    <Fact>
    Public Sub Salva_e_riapri_il_progetto()
        Dim nome = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".CafX")
        Using f = NuovaFinestra()
            Globale.ilProgettoCanna.DatiGenerali.Nome = "Condominio Rossi"
            Globale.nomeFileCannaFumaria = nome
            Chiama(f, "IO_SalvaFile")
            Assert.True(f.IO_ComprimiProgettoCorrente())
            Assert.True(File.Exists(nome))
            f.GetType().GetField("pModo", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, frmMAIN.E_MODO.E_SHOW_LASTFILES)
            Globale.ilProgettoCanna = New ProgettoCannaFumaria
            Chiama(f, "IO_Apri", nome)
        End Using
        Assert.Equal("Condominio Rossi", Globale.ilProgettoCanna.DatiGenerali.Nome)
    End Sub

    <Fact>
    Public Sub Relazione_scrive_la_copertina()
        Using f = NuovaFinestra()
            Dim c As New copertina_PerStampa(f.FolderTemp, Nothing)
            c.Stampa()
            Assert.True(File.Exists(c.nomeFileFinale))
        End Using
    End Sub

    ' The report (Stampa > Relazione tecnica) from the shipped templates, copied into the user's Templates folder as the
    ' README's start steps do: the generator's chapter and the chimney's tables hold the project's figures.
    <Fact>
    Public Sub Relazione_dai_modelli_con_generatore_e_camino()
        Dim combustibili = frmMAIN.FileCombustibili().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(combustibili))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "combustibili"), combustibili, True)
        Dim modelli = Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates()).FullName
        For Each modello In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"))
            File.Copy(modello, Path.Combine(modelli, Path.GetFileName(modello)), True)
        Next
        Try
            Using f = NuovaFinestra()
                Dim g = Globale.ilProgettoCanna.Generatori(0)
                g.Combustibile = GeneratoreCanne.E_COMBUSTIBILE.METANO
                g.mw_max = 0.012 : g.Tw_max = 140 : g.sCO2_max = 8 : g.kf = 2
                g.CanaleFumo.diametroIdraulicoInterno = 130 : g.CanaleFumo.diametroIdraulicoEsterno = 140 : g.CanaleFumo.L = 1 : g.CanaleFumo.H = 1 : g.CanaleFumo.r = 1 : g.CanaleFumo.Rt = 0.1
                g.CaminoFumo.diametroIdraulicoInterno = 160 : g.CaminoFumo.diametroIdraulicoEsterno = 170 : g.CaminoFumo.L = 10 : g.CaminoFumo.H = 10 : g.CaminoFumo.r = 1 : g.CaminoFumo.Rt = 0.1
                Dim r = CType(Chiama(f, "calcolaCamino"), List(Of cl_calcola_risultati))
                Chiama(f, "compila_Relazione", r)
                Using tx As New TXTextControl.TextControl
                    tx.CreateControl()
                    tx.Load(Directory.GetFiles(f.FolderTemp, "Relazione di calcolo_*.doc").Single(), TXTextControl.StreamType.MSWord)
                    ' the generator's chapter, the chimney's data (10 m high; the flue pipe is 1 m) and its results (mean velocity)
                    Assert.Contains("Combustibile: Metano", tx.Text)
                    Assert.Contains("mw: " & Format(0.012, "0.000000"), tx.Text)
                    Assert.Contains("Tw: 140", tx.Text)
                    Assert.Contains("H" & vbTab & "10", tx.Text)
                    Assert.Contains("wm" & vbTab & vbTab & Format(r(1).wm, "0.00"), tx.Text)
                End Using
            End Using
        Finally
            File.Delete(combustibili)
        End Try
    End Sub

    ' The new-project wizard's kinds of calculation, chimney and generator reach the project as picked (what the list
    ' shows is the kind the project carries).
    <Fact>
    Public Sub Wizard_porta_nel_progetto_i_tipi_scelti()
        Globale.ilProgettoCanna = New ProgettoCannaFumaria
        Using w As New frmWizard
            Dim scegli = Function(nome As String, i As Integer)
                             Dim c = CType(w.Controls.Find(nome, True)(0), ComboBox)
                             c.SelectedIndex = i
                             Return c.SelectedItem.ToString()
                         End Function
            Dim calcolo = scegli("cmbTipoDiCalcolo", 1), camino = scegli("cmbTipoCamino", 1), generatore = scegli("cmbTipoGeneratore", 1)
            Chiama(w, "Registra")
            Assert.Equal(ProgettoCannaFumaria.E_TIPO_CALCOLO.PRESSIONE, Globale.ilProgettoCanna.TipoDiCalcolo)
            Assert.Equal(calcolo, Globale.GetEnumDescription(Globale.ilProgettoCanna.TipoDiCalcolo))
            Assert.Equal(ProgettoCannaFumaria.E_TIPO_CAMINO.BILANCIATO, Globale.ilProgettoCanna.TipoCamino)
            Assert.Equal(camino, Globale.GetEnumDescription(Globale.ilProgettoCanna.TipoCamino))
            Assert.Equal(generatore, Globale.GetEnumDescription(Globale.ilProgettoCanna.TipoGeneratore))
            Assert.Equal(Globale.ilProgettoCanna.TipoGeneratore, Globale.ilProgettoCanna.Generatori(0).Tipo)
        End Using
    End Sub
End Class
