Imports TERMOLOG.Archivi
Imports TERMOLOG.Impianti
Imports Xunit

Public Class RadiatoriDispersioniLocaliTests

    Private Shared ReadOnly flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    Private Shared Function Radiatore(locale As String, perc As Single, magg As Single) As clRadiatore
        Return New clRadiatore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE, .GUID_Locale = locale, .Percentuale = perc, .Maggiorazione = magg}
    End Function

    ' The room's radiators dialog: OK without editing keeps a fractional load share and surcharge.
    <Fact>
    Public Sub Radiatori_OkConservaLaQuotaFrazionaria()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim imp As New clImpianto2
        Dim rad = Radiatore("L1", 40.4F, 12.5F)
        imp.collOggetti.Add(rad)
        Using f As New frmRadiatori(imp, "L1", "LV")
            f.Mostra()
            f.Registra()
        End Using
        Assert.Equal(40.4F, rad.Percentuale)
        Assert.Equal(12.5F, rad.Maggiorazione)
    End Sub

    ' The rooms dialog's terminals panel: the share edited for the plant's first object (index 0) is written back,
    ' and a fractional share left alone stays as it was.
    <Fact>
    Public Sub DispersioniLocali_QuoteDelPrimoTerminaleRegistrate()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim imp As New clImpianto2
        imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L1", .NomeLocale = "Soggiorno", .GUIDLivello = "LV", .Watt = 1000})
        Dim rad = Radiatore("L1", 40.4F, 10)
        imp.collOggetti.Add(rad)
        ClGlobal.impi = imp
        Using f As New frmCalcoloDispersioniLocali(IO.Path.GetTempPath(), imp, New Edificio.Edificio, "LV")
            f.MostraRadiatori("L1")
            Dim g = CType(f.Controls.Find("gridTerminali", True)(0), Syncfusion.Windows.Forms.Grid.GridControl)
            g(1, 3).Text = "15"
            f.RegistraRadiatori()
        End Using
        Assert.Equal(40.4F, rad.Percentuale)
        Assert.Equal(15.0F, rad.Maggiorazione)
    End Sub

    ' The rooms dialog: a room added with "Nuovo" and then abandoned with Annulla (confirming) is not left in the plant.
    <Fact>
    Public Sub DispersioniLocali_AnnullaTogliIlLocaleNuovo()
        Dim imp As New clImpianto2
        imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L1", .NomeLocale = "Soggiorno", .GUIDLivello = "LV", .Watt = 1000})
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim m = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
                               If m IsNot Nothing Then m.DialogResult = DialogResult.Yes
                           End Sub
        Using f As New frmCalcoloDispersioniLocali(IO.Path.GetTempPath(), imp, New Edificio.Edificio, "LV")
            GetType(frmCalcoloDispersioniLocali).GetField("pChiedi", flags).SetValue(f, False)
            f.Show()
            CType(GetType(frmCalcoloDispersioniLocali).GetProperty("BtnNuovo", flags).GetValue(f), ToolStripButton).PerformClick()
            Assert.Equal(2, imp.collLocali.Count)
            t.Start()
            CType(f.Controls.Find("butAnnulla", True)(0), Button).PerformClick()
            t.Dispose()
        End Using
        Assert.Equal("L1", imp.collLocali.Single().GUID)
    End Sub

    ' The archive browser: going to another category and back shows the category's tree again instead of
    ' building and adding a new one each time.
    <Fact>
    Public Sub View_UnAlberoPerCategoria()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Using f As New frmView(frmView.E_VIEW.TUBI)
            CType(f.Controls.Find("LinkLabelRadiatori", True)(0), DevComponents.DotNetBar.ButtonX).PerformClick()
            CType(f.Controls.Find("LinkLabelTubi", True)(0), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.Equal(2, f.Controls.Find("PanelMain", True)(0).Controls.OfType(Of ctrAlberoElementi)().Count())
        End Using
    End Sub
End Class
