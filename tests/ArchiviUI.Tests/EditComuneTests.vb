Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' The municipality editor's monthly climate (UcEditComune, as 028's "modifica comune" opens it).
Public Class EditComuneTests

    ' The monthly grid lies whole in its panel (58 px showed its header alone), and the temperatures typed into it are
    ' saved with the municipality and read back, with its region.
    <Fact>
    Public Sub MonthlyClimateTypedSavedAndReadBack()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        Dim sql = File.ReadAllText("archiviogenerale.sql")
        File.Delete(db)
        Call New System.Data.SqlServerCe.SqlCeEngine("Data Source=" & db).CreateDatabase()
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            For Each istruzione In sql.Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.None)
                Dim testo = String.Join(vbLf, istruzione.Split(ChrW(10)).Where(Function(r) Not r.TrimStart().StartsWith("--")))
                If testo.Trim() <> "" Then Call New System.Data.SqlServerCe.SqlCeCommand(testo, cn).ExecuteNonQuery()
            Next
        End Using
        Dim comune As New TERMOLOG.Archivi.Elementi.Comune With {.Nome = "Sondrio", .Nazione = "Italia", .CAP = "23100",
            .ZonaGeografica = "ITALIA SETTENTRIONALE TRANSPADANA", .LatitudineG = 46, .LongitudineG = 9}
        Assert.True(comune.WriteOnDBSqlCE(db))
        Dim temperature = {-1.5, 1.2, 5.8, 10.1, 14.6, 18.3, 20.7, 19.9, 16.1, 10.9, 4.7, 0.2}
        Dim edit As New ArchiviUI.Comune.UcEditComune
        Using f As New RensaTra.SearchAndEdit.FormEdit("Modifica comune", edit, comune.ID)
            f.Show()
            Application.DoEvents()
            ' the region chosen as a user chooses it (its province list follows)
            CType(edit.Controls.Find("cmbRegione", True)(0), ComboBox).SelectedValue = 4
            CType(edit.Controls.Find("cmbProvincia", True)(0), ComboBox).SelectedValue = 93
            For Each nome In {"cmbZonaVento", "cmbDirezioneVento", "cmbZonaClimatica"}
                CType(edit.Controls.Find(nome, True)(0), ComboBox).SelectedIndex = 1
            Next
            Dim mensili = edit.Controls.Find("ExpandablePanelMensili", True)(0).Controls.OfType(Of ArchiviUI.Comune.ctrDatiClimaticiMensili).Single()
            Dim griglia = CType(mensili.Controls.Find("Tabella2013", True)(0), Syncfusion.Windows.Forms.Grid.GridControl)
            Assert.True(griglia.Bottom <= mensili.ClientSize.Height, "grid bottom " & griglia.Bottom & " in " & mensili.ClientSize.Height)
            For m = 1 To 12
                griglia(1, m).CellValue = temperature(m - 1)
            Next
            Assert.True(edit.Salva())
            f.Close()
        End Using
        Dim riletto As New TERMOLOG.Archivi.Elementi.Comune
        riletto.RetrieveFromDbSqlCE(comune.ID, db)
        Assert.Equal(temperature, riletto.Temperatura_MediaMensile_2013)
        ' reopened, the editor shows the stored region (an enum value found no row in Mono's combo)
        Using f As New RensaTra.SearchAndEdit.FormEdit("Modifica comune", New ArchiviUI.Comune.UcEditComune, comune.ID)
            f.Show()
            Assert.Equal(4, CType(f.Controls.Find("cmbRegione", True)(0), ComboBox).SelectedValue)
        End Using
    End Sub
End Class
