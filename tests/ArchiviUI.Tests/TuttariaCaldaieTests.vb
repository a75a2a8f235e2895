Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The all-air plant panel of the wizard, the boiler editor's save and the generators' window.
Public Class TuttariaCaldaieTests

    ''' <summary>The shipped archive as the program's own (Programma.Nome_db), which the panels and the editor read.</summary>
    Private Shared Function Archivio() As String
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Delete(db)
        Call New System.Data.SqlServerCe.SqlCeEngine("Data Source=" & db).CreateDatabase()
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            For Each istruzione In File.ReadAllText("archiviogenerale.sql").Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.None)
                Dim testo = String.Join(vbLf, istruzione.Split(ChrW(10)).Where(Function(r) Not r.TrimStart().StartsWith("--")))
                If testo.Trim() <> "" Then Call New System.Data.SqlServerCe.SqlCeCommand(testo, cn).ExecuteNonQuery()
            Next
        End Using
        Return db
    End Function

    Private Shared Function Campo(Of T As Control)(c As Control, nome As String) As T
        Return DirectCast(c.Controls.Find(nome, True)(0), T)
    End Function

    ''' <summary>A new boiler typed in the editor as the user does (brand, model, use, power, flow, efficiency), of the given system.</summary>
    Private Shared Sub NuovaCaldaia(f As ArchiviUI.frmSingoloGeneratore, sistema As Integer)
        Campo(Of ComboBox)(f, "cmbSistemaGenerazione").SelectedIndex = sistema
        Campo(Of TextBox)(f, "txtMarca").Text = "Acme"
        Campo(Of TextBox)(f, "txtModello").Text = "C 24"
        Campo(Of ComboBox)(f, "cmbUtilizzo").SelectedIndex = 0
        Campo(Of TextBox)(f, "txt1Pu100").Text = "24"
        Campo(Of TextBox)(f, "txt1Portata100").Text = "25"
        Campo(Of TextBox)(f, "txt1Eta100").Text = "98"
    End Sub

    ' An all-air plant whose fan power and sharing volume are cleared and left (their LostFocus saves): the panel
    ' saves 0 for both, it did throw an invalid cast.
    <Fact>
    Public Sub Tuttaria_potenza_ventilatore_e_volume_cancellati_salvati_come_zero()
        Archivio()
        Dim d = Path.Combine(Path.GetTempPath(), "i110a_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.prog.IstanzaProprieta.gb_numZone = 1
        ClGlobal.edificio = New Edificio.Edificio(True) With {.CENTRALIZZATO_Riscaldamento = True}
        Dim gen As New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Tuttaria) With {
            .idArchivio = 1, .Sistema = 0, .Servizi = 0, .welutamandata = 150, .ripartito = True, .volServito = 300}
        Dim pannello As New ArchiviUI.ctrWizardImpianti_Tuttaria With {.impianto = New ArchiviUI.clWizardImpianti, .generatoreDiCalore = gen}
        pannello.new_load()
        Campo(Of ComboBox)(pannello, "cmbRipartisci").SelectedIndex = 1
        Campo(Of TextBox)(pannello, "txtPotenzaVentilatore").Text = ""
        Campo(Of TextBox)(pannello, "txtVolume").Text = ""
        Assert.True(pannello.Registra())
        Assert.Equal(0.0F, gen.welutamandata)
        Assert.Equal(0.0F, gen.welutaripresa)
        Assert.True(gen.ripartito)
        Assert.Equal(0.0F, gen.volServito)
    End Sub

    ' A water heat pump of an all-air plant for heating and hot water, or for cooling only, in a building where just those
    ' services are centralised: the plant may be shared out, as the building's settings say (it followed the cooling
    ' setting for the first, the generator type for the second).
    <Theory>
    <InlineData(2, True, True, False)>
    <InlineData(3, False, False, True)>
    Public Sub Tuttaria_ripartibile_se_i_suoi_servizi_sono_centralizzati(servizi As Integer, riscaldamento As Boolean, acs As Boolean, raffrescamento As Boolean)
        Archivio()
        Dim d = Path.Combine(Path.GetTempPath(), "i110a_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.prog.IstanzaProprieta.gb_numZone = 1
        ClGlobal.edificio = New Edificio.Edificio(True) With {.CENTRALIZZATO_Riscaldamento = riscaldamento, .CENTRALIZZATO_ACS = acs, .CENTRALIZZATO_Raffrescamento = raffrescamento}
        Dim gen As New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Tuttaria) With {.Sistema = 1, .Servizi = servizi}
        Dim pannello As New ArchiviUI.ctrWizardImpianti_Tuttaria With {.impianto = New ArchiviUI.clWizardImpianti, .generatoreDiCalore = gen}
        pannello.new_load()
        Assert.Equal(servizi, Campo(Of ComboBox)(pannello, "cmbServizi").SelectedIndex)
        Assert.True(Campo(Of ComboBox)(pannello, "cmbRipartisci").Enabled)
    End Sub

    ' A condensing boiler saved with the type the user picked in the type box it shows: that type is stored (the
    ' hidden biomass box's was).
    <Fact>
    Public Sub Caldaia_a_condensazione_salva_la_tipologia_scelta()
        Dim db = Archivio()
        Dim id As Integer
        Using f As New ArchiviUI.frmSingoloGeneratore(Path.GetTempPath())
            f.Show()
            NuovaCaldaia(f, 1)
            Assert.True(Campo(Of ComboBox)(f, "cmbTipologia").Visible)
            Campo(Of ComboBox)(f, "cmbTipologia").SelectedIndex = 1
            Campo(Of Button)(f, "OK_Button").PerformClick()
            id = f.idGen
        End Using
        Assert.True(id > 0)
        Dim g As New Elementi.Generatore
        g.RetrieveFromId(db, id)
        Assert.Equal(CInt(Elementi.Generatore.E_TIPO_STD_COND.Condensazione), CInt(g.Tipo))
        Assert.Equal(1, CInt(g.Tipologia))
    End Sub

    ' A stored boiler opened and saved again keeps its code with one "Gene_" prefix (each save added one more).
    <Fact>
    Public Sub Caldaia_risalvata_tiene_il_codice()
        Dim db = Archivio()
        Dim id As Integer
        Using f As New ArchiviUI.frmSingoloGeneratore(Path.GetTempPath())
            f.Show()
            NuovaCaldaia(f, 0)
            Campo(Of Button)(f, "OK_Button").PerformClick()
            id = f.idGen
        End Using
        Dim prima As New Elementi.Generatore
        prima.RetrieveFromId(db, id)
        Assert.StartsWith("Gene_", prima.Codice)
        Using f As New ArchiviUI.frmSingoloGeneratore(Path.GetTempPath(), id)
            f.Show()
            Campo(Of Button)(f, "OK_Button").PerformClick()
            Assert.Equal(id, f.idGen)
        End Using
        Dim dopo As New Elementi.Generatore
        dopo.RetrieveFromId(db, id)
        Assert.Equal(prima.Codice, dopo.Codice)
    End Sub

    ' The generators' window opened for cogenerators (as the cogeneration form opens it) selects their list.
    <Fact>
    Public Sub Generatori_aperti_per_i_cogeneratori_ne_mostrano_la_lista()
        Archivio()
        Using f As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COGENERATORI, , True)
            Assert.Equal(CObj(True), Campo(Of Control)(f, "btnCoge").Tag)
        End Using
    End Sub

End Class
