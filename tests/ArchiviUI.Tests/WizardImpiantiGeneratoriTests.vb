Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The plant wizard's generator panels, on the program's archive and a one-zone building.
Public Class WizardImpiantiGeneratoriTests

    ''' <summary>The shipped archive as the program's own, with the generators given as (model, fluid, system); returns their ids.</summary>
    Private Shared Function Archivio(ParamArray generatori As Tuple(Of String, Integer, Integer)()) As List(Of Integer)
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Delete(db)
        Call New SqlCeEngine("Data Source=" & db).CreateDatabase()
        Dim ids As New List(Of Integer)
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            For Each istruzione In File.ReadAllText("archiviogenerale.sql").Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.None)
                Dim testo = String.Join(vbLf, istruzione.Split(ChrW(10)).Where(Function(r) Not r.TrimStart().StartsWith("--")))
                If testo.Trim() <> "" Then Call New SqlCeCommand(testo, cn).ExecuteNonQuery()
            Next
            For Each g In generatori
                Using cmd As New SqlCeCommand("INSERT INTO [Caldaie] ([tipo],[marca],[modello],[utilizzo],[Fluido],[sistemagenerazione],[100Pu1],[PnTarga],[Visibile],[GUID]) VALUES (0,'Generica',@modello,2,@fluido,@sistema,20,20,1,@guid)", cn)
                    cmd.Parameters.AddWithValue("@modello", g.Item1)
                    cmd.Parameters.AddWithValue("@fluido", g.Item2)
                    cmd.Parameters.AddWithValue("@sistema", g.Item3)
                    cmd.Parameters.AddWithValue("@guid", Guid.NewGuid().ToString())
                    cmd.ExecuteNonQuery()
                End Using
                ids.Add(CInt(New SqlCeCommand("SELECT MAX([id]) FROM [Caldaie]", cn).ExecuteScalar()))
            Next
        End Using
        Return ids
    End Function

    ''' <summary>The open project: one zone, heating, hot water and cooling centralised as given.</summary>
    Private Shared Sub Progetto(riscaldamento As Boolean, acs As Boolean, raffrescamento As Boolean)
        Dim d = Path.Combine(Path.GetTempPath(), "wizardimpianti_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.prog.IstanzaProprieta.gb_numZone = 1
        ClGlobal.edificio = New Edificio.Edificio(True) With {.CENTRALIZZATO_Riscaldamento = riscaldamento, .CENTRALIZZATO_ACS = acs, .CENTRALIZZATO_Raffrescamento = raffrescamento}
    End Sub

    Private Shared Function Campo(Of T As Control)(c As Control, nome As String) As T
        Return DirectCast(c.Controls.Find(nome, True)(0), T)
    End Function

    ''' <summary>A panel in a shown form, loaded with a generator of the archive's boiler (id 1) or of the given id.</summary>
    Private Shared Function Generatore(tipo As ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI, Optional id As Integer = 1) As ArchiviUI.clWizardImpianti_Generatore
        Return New ArchiviUI.clWizardImpianti_Generatore(tipo) With {.idArchivio = id, .Sistema = 0, .Servizi = 0}
    End Function

    ' Fan power cleared and left (its LostFocus saves): the primary-air panel saves 0, it did throw an invalid cast.
    <Fact>
    Public Sub AriaPrimaria_potenza_ventilatore_cancellata_salvata_come_zero()
        Archivio()
        Progetto(True, True, False)
        Dim pannello As New ArchiviUI.ctrWizardImpianti_AriaPrimaria With {.impianto = New ArchiviUI.clWizardImpianti,
            .generatoreDiCalore = Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria)}
        pannello.generatoreDiCalore.welutamandata = 150
        Using f As New Form
            f.Controls.Add(pannello)
            f.Show()
            pannello.new_load()
            Campo(Of TextBox)(pannello, "txtPotenzaVentilatore").Text = ""
            Assert.True(pannello.Registra())
            f.Close()
        End Using
        Assert.Equal(0.0F, pannello.generatoreDiCalore.welutamandata)
        Assert.Equal(0.0F, pannello.generatoreDiCalore.welutaripresa)
    End Sub

    ' Cost sharing set to yes with the volume box empty: the check says no (silently when asked so), it did throw.
    <Fact>
    Public Sub AriaPrimaria_ripartizione_senza_volume_non_passa_il_controllo()
        Archivio()
        Progetto(True, True, False)
        Dim pannello As New ArchiviUI.ctrWizardImpianti_AriaPrimaria With {.impianto = New ArchiviUI.clWizardImpianti,
            .generatoreDiCalore = Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria)}
        Using f As New Form
            f.Controls.Add(pannello)
            f.Show()
            pannello.new_load()
            Campo(Of ComboBox)(pannello, "cmbRipartisci").SelectedIndex = 1
            Campo(Of TextBox)(pannello, "txtVolume").Text = ""
            Assert.False(pannello.Controllo(False))
            Campo(Of TextBox)(pannello, "txtVolume").Text = "350"
            Assert.True(pannello.Controllo(False))
            f.Close()
        End Using
    End Sub

    ' Pump power cleared and left: the biomass panel saves 0, it did throw an invalid cast.
    <Fact>
    Public Sub Biomassa_potenza_pompe_cancellata_salvata_come_zero()
        Dim id = Archivio(Tuple.Create("Caldaia a pellet 20 kW", 1, 3)).Single()
        Progetto(True, True, False)
        Dim pannello As New ArchiviUI.ctrWizardImpianti_Biomassa With {.impianto = New ArchiviUI.clWizardImpianti,
            .generatoreDiCalore = Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Biomassa, id)}
        pannello.generatoreDiCalore.wpompe = 80
        Using f As New Form
            f.Controls.Add(pannello)
            f.Show()
            pannello.new_load()
            Dim pompe = Campo(Of TextBox)(pannello, "txtPotenzaPompe")
            Assert.True(pompe.Enabled)
            pompe.Text = ""
            Assert.True(pannello.Registra())
            f.Close()
        End Using
        Assert.Equal(0.0F, pannello.generatoreDiCalore.wpompe)
        Assert.Equal(id, pannello.generatoreDiCalore.idArchivio)
    End Sub

    ' Two hot-air heaters: the volume typed for the first is kept when the user picks the second on the carousel.
    <Fact>
    Public Sub ArieCalde_volume_del_primo_tenuto_scegliendo_il_secondo()
        Dim id = Archivio(Tuple.Create("Generatore di aria calda 20 kW", 0, 0)).Single()
        Progetto(True, True, False)
        Dim impianto As New ArchiviUI.clWizardImpianti
        impianto.generatori_AriaCalda.Add(Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.AriaCalda, id))
        impianto.generatori_AriaCalda.Add(Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.AriaCalda, id))
        Dim pagina As New ArchiviUI.ctrWizardImpianti_ArieCalde With {.Impianto = impianto, .Dock = DockStyle.Fill}
        Using f As New Form With {.Size = New Drawing.Size(1100, 750)}
            f.Controls.Add(pagina)
            f.Show()
            pagina.New_Load()
            Campo(Of ComboBox)(pagina, "cmbRipartisci").SelectedIndex = 1
            Campo(Of TextBox)(pagina, "txtVolume").Focus()
            Campo(Of TextBox)(pagina, "txtVolume").Text = "350"
            Campo(Of ArchiviUI.ctrWizardImpianti_IconaGeneratore)(pagina, "CtrWizardImpianti_IconaGeneratore2").SelezionaRunTime()
            f.Close()
        End Using
        Assert.True(impianto.generatori_AriaCalda(0).ripartito)
        Assert.Equal(350.0F, impianto.generatori_AriaCalda(0).volServito)
        Assert.False(impianto.generatori_AriaCalda(1).ripartito)
    End Sub

    ' Two boilers: the installation chosen for the first is kept when the user picks the second on the carousel.
    <Fact>
    Public Sub Caldaie_installazione_del_primo_tenuta_scegliendo_il_secondo()
        Archivio()
        Progetto(True, True, False)
        Dim impianto As New ArchiviUI.clWizardImpianti
        impianto.generatori_Caldaie.Add(Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia))
        impianto.generatori_Caldaie.Add(Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia))
        Dim pagina As New ArchiviUI.ctrWizardImpianti_Caldaie With {.Impianto = impianto, .Dock = DockStyle.Fill}
        Using f As New Form With {.Size = New Drawing.Size(1100, 750)}
            f.Controls.Add(pagina)
            f.Show()
            pagina.New_Load()
            Campo(Of ComboBox)(pagina, "cmbInstallazione").Focus()
            Campo(Of ComboBox)(pagina, "cmbInstallazione").SelectedIndex = ArchiviUI.clWizardImpianti_Generatore.E_INSTALLAZIONE.CENTRALE
            Campo(Of ArchiviUI.ctrWizardImpianti_IconaGeneratore)(pagina, "CtrWizardImpianti_IconaGeneratore2").SelezionaRunTime()
            f.Close()
        End Using
        Assert.Equal(ArchiviUI.clWizardImpianti_Generatore.E_INSTALLAZIONE.CENTRALE, impianto.generatori_Caldaie(0).installazione)
        Assert.Equal(ArchiviUI.clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO, impianto.generatori_Caldaie(1).installazione)
    End Sub

    ' A water hybrid for cooling only, with fan coils, in a building whose cooling is not centralised but whose hot
    ' water is: neither pump power nor recirculation is offered (they followed the fan-coil count and the hot water).
    <Fact>
    Public Sub Ibrido_solo_raffrescamento_senza_pompe_ne_ricircolo()
        Archivio()
        Progetto(True, True, False)
        Dim gen = Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Ibrido)
        gen.Servizi = ArchiviUI.clWizardImpianti_Generatore.E_SERVIZI.C
        gen.tipoTerminali = 2
        Dim pannello As New ArchiviUI.ctrWizardImpianti_Ibrido With {.impianto = New ArchiviUI.clWizardImpianti, .generatoreDiCalore = gen}
        Using f As New Form
            f.Controls.Add(pannello)
            f.Show()
            pannello.new_load()
            Assert.Equal(3, Campo(Of ComboBox)(pannello, "cmbServizi").SelectedIndex)
            Assert.Equal(2, Campo(Of ComboBox)(pannello, "cmbTerminale").SelectedIndex)
            Assert.False(Campo(Of TextBox)(pannello, "txtPotenzaPompe").Enabled)
            Assert.False(Campo(Of ComboBox)(pannello, "cmbRicircolo").Enabled)
            Assert.False(Campo(Of ComboBox)(pannello, "cmbRipartisci").Enabled)
            ' with the cooling centralised too, pump power and sharing are offered
            ClGlobal.edificio.CENTRALIZZATO_Raffrescamento = True
            Campo(Of ComboBox)(pannello, "cmbServizi").SelectedIndex = 4
            Campo(Of ComboBox)(pannello, "cmbServizi").SelectedIndex = 3
            Assert.True(Campo(Of TextBox)(pannello, "txtPotenzaPompe").Enabled)
            Assert.True(Campo(Of ComboBox)(pannello, "cmbRipartisci").Enabled)
            Assert.False(Campo(Of ComboBox)(pannello, "cmbRicircolo").Enabled)
            f.Close()
        End Using
    End Sub
End Class
