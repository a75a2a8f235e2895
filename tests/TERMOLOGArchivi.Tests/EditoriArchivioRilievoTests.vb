Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' Archive editors and searches (gas, expansion vessels, thermostatic valves), the
' survey's wizard and inspection dates saved and read back, and the make/model list of a missing table.
Public Class EditoriArchivioRilievoTests

    ''' <summary>A copy of the shipped archive where the program keeps it (Programma.Nome_db).</summary>
    Private Shared Function Archivio() As String
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Return db
    End Function

    Private Shared Sub Esegui(db As String, sql As String)
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Call New SqlCeCommand(sql, cn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Closes each message box as it opens.</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' A stored gas opened for editing and saved unchanged is saved, not refused as a duplicate of its own name.
    <Fact> Sub Gas_modificato_e_salvato_senza_rinominarlo()
        Archivio()
        Dim edit As New UcEditGas
        Using t = ChiudiMessaggi(), f As New RensaTra.SearchAndEdit.FormEdit("Modifica gas", edit, 2)
            f.Show()
            Application.DoEvents()
            Assert.True(edit.Salva())
        End Using
    End Sub

    ' A vessel whose maker is no longer in the archive is listed with an empty maker and its own model.
    <Fact> Sub Vaso_senza_produttore_in_elenco_con_le_sue_colonne()
        Dim db = Archivio()
        Esegui(db, "UPDATE VasiEspansione SET IDProduttore = 999 WHERE IDVaso = 1")
        Using r As New UcRicercaVaso
            r.settaRicerca("VE 80")
            Dim nodo = CType(r.Controls.Find("TreeRicerca", True)(0), DevComponents.AdvTree.AdvTree).FindNodeByName("1")
            Assert.Equal("", nodo.Cells(1).Text)
            Assert.Equal("VE 80", nodo.Cells(2).Text)
        End Using
    End Sub

    ' A new thermostatic valve made after typing into another one starts with empty Kv and description.
    <Fact> Sub Valvola_termostatica_nuova_parte_vuota()
        Using edit As New UcEditValvolaTermostatica
            edit.Nuovo()
            CType(edit.Controls.Find("txtKv", True)(0), Control).Text = "0,5"
            CType(edit.Controls.Find("txtDescrizione", True)(0), Control).Text = "Termostatica da 1/2"
            edit.Nuovo()
            Assert.Equal("", CType(edit.Controls.Find("txtKv", True)(0), Control).Text)
            Assert.Equal("", CType(edit.Controls.Find("txtDescrizione", True)(0), Control).Text)
        End Using
    End Sub

    ' The survey wizard's ceiling thermal bridge and its colour come back once saved and read.
    <Fact> Sub Wizard_ponte_dei_soffitti_salvato_e_riletto()
        Dim w As New Wizard With {.IG_Ponti_Soffitti = 7, .IG_Ponti_Soffitti_colore = Drawing.Color.FromArgb(10, 20, 30)}
        Dim sw As New StringWriter
        Using x As New Xml.XmlTextWriter(sw)
            w.WriteXml(x)
        End Using
        Dim letto As New Wizard
        Using r As New Xml.XmlTextReader(New StringReader(sw.ToString()))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using
        Assert.Equal(7, letto.IG_Ponti_Soffitti)
        Assert.Equal(Drawing.Color.FromArgb(10, 20, 30).ToArgb(), letto.IG_Ponti_Soffitti_colore.ToArgb())
    End Sub

    ' An inspection's date and time read back equal to the one saved.
    <Fact> Sub Sopralluogo_data_riletta_uguale()
        Dim s As New clSopralluogo("Primo", 0) With {.Data = New Date(2024, 3, 14, 10, 20, 30, 123, DateTimeKind.Local).AddTicks(4567)}
        Dim sw As New StringWriter
        Using x As New Xml.XmlTextWriter(sw)
            s.WriteXml(x)
        End Using
        Dim letto As New clSopralluogo
        Using r As New Xml.XmlTextReader(New StringReader(sw.ToString()))
            letto.ReadXml(r)
        End Using
        Assert.Equal(s.Data, letto.Data)
    End Sub

    ' Makes and models asked of a table the archive does not hold come back empty, without hanging.
    <Fact> Sub Produttori_e_modelli_di_una_tabella_assente()
        Archivio()
        Dim lettura = Threading.Tasks.Task.Run(Function() clListaOggettiDisponibili.CaricaProduttoriEModelli("TabellaAssente"))
        Assert.True(lettura.Wait(20000))
        Assert.Empty(lettura.Result)
    End Sub

End Class
