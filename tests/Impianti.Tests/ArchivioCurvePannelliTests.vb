Imports TERMOLOG.Archivi
Imports TERMOLOG.Impianti
Imports Xunit

Public Class ArchivioCurvePannelliTests

    ' A bend of the archive with a loss coefficient of 0.75, opened in its editor and saved unchanged, keeps 0.75.
    <Fact>
    Public Sub ArchivioCurve_SalvataggioSenzaModificheTieneIlCoefficiente()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim curva As New clCurva With {.Marca = "Esempio", .Modello = "Curva 90", .Descrizione = "Curva normale", .Materiale = "Rame", .Diametro = 16, .Csi = 0.75}
        Dim id = curva.writeOnDB(Nothing, False)
        Assert.True(id > 0, "bend not saved")
        Using f As New frmArchivioCurve_T_Rubinetti_Valvole(id, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.Curve)
            f.Show()
            CType(f.Controls.Find("btnRegistra", True)(0), Button).PerformClick()
        End Using
        Dim letta As New clCurva
        letta.readFromDB(id, Nothing)
        Assert.Equal(0.75, letta.Csi, 6)
    End Sub
    ' A panel's laying depth typed in its grid cell, shown and entered in millimetres (50), is kept in metres (0.05).
    <Fact>
    Public Sub ElencoPannelli_ProfonditaInMillimetri()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Using f As New frmMainImpianti, c As New ctrElencoPannelli
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            Dim pan As New clPannello With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO}
            pan.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
            ig.pImpianto.collOggetti.Add(pan)
            c.pImpianto = ig.pImpianto
            c.pEdificio = ig.pEdificio
            c.New_Load()
            Dim foglio = CType(c.Controls.Find("foglioPAN", True)(0), Syncfusion.Windows.Forms.Grid.GridControl)
            foglio.CurrentCell.MoveTo(2, 7)
            foglio(2, 7).Text = "50"
            GetType(ctrElencoPannelli).GetMethod("foglioPAN_CurrentCellEditingComplete", flags).Invoke(c, {foglio, EventArgs.Empty})
            Assert.Equal(0.05, CDbl(pan.Profondità), 6)
        End Using
    End Sub
End Class
