Imports System.IO
Imports LogicalTool.Camino
Imports Syncfusion.DocIO.DLS
Imports Xunit

Public Class CaminoFinestraTests

    ' Print from the window: on the Stampa page the description typed there and the power computed from the
    ' values typed on the Calcolo page go into the shipped declaration template's «Asseverazione» group when its button is pressed;
    ' the technician picked there is a contact saved in the archive (the contact editor's save), read back for the print.
    <Fact>
    Public Sub Asseverazione_dalla_pagina_Stampa()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim tecnico As New TERMOLOG.Archivi.Elementi.clAnagrafica With {.Nome = "Mario", .Cognome = "Rossi", .cf = "RSSMRA70A01H501U"}
        tecnico.IDtitolo = TERMOLOG.Archivi.ArchivioGenerale.DAAnagrafica.InsertNewAppellativo(TERMOLOG.Strumenti.Programma.Nome_db(), "Ingegnere", "Ing.")
        Assert.True(tecnico.WriteOnDBSqlce() AndAlso tecnico.ID > 0, "contact not saved")

        ' the shipped template, copied into the user's Templates folder as the README's start steps do
        Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates())
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "Asseverazione_camino_aperto.doc"), Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Asseverazione_camino_aperto.doc"), True)
        Dim out = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2(), "Asseverazione_camino_aperto.doc")
        If File.Exists(out) Then File.Delete(out)

        Using f As New frmPotenzaCamino
            f.Show()
            Application.DoEvents()
            Dim avanti = CType(f.Controls.Find("btnAvanti", True)(0), Button)
            avanti.PerformClick()
            For Each v In {("txtAltitudine", "0"), ("txtArea", "700"), ("txtAltezza", "10"), ("txtCurve", "0"), ("txtLunghezza", "0")}
                CType(f.Controls.Find(v.Item1, True)(0), RensaTra.Controlli.LogicalTextBox).Text = v.Item2
            Next
            CType(f.Controls.Find("cmbCaminetto", True)(0), ComboBox).SelectedIndex = clCalcoloPotenza.TipoCaminetto.Aperto
            CType(f.Controls.Find("cmbCombustibile", True)(0), ComboBox).SelectedIndex = clCalcoloPotenza.TipoCombustibile.Solido
            avanti.PerformClick()
            Dim stampa = f.Controls.Find("btnAsseverazione", True)(0).Parent
            While Not TypeOf stampa Is ctrStampaPotenzaCamino
                stampa = stampa.Parent
            End While
            stampa.Controls.Find("txtDescrizione", True)(0).Text = "Camino del soggiorno"
            Dim cmbTecnico = CType(stampa.Controls.Find("cmbTecnico", True)(0), TERMOLOG.Archivi.Lookup.ComboAnagrafica)
            cmbTecnico.RefreshDB()
            cmbTecnico.ID = tecnico.ID
            Assert.Equal(tecnico.ID, cmbTecnico.ID)
            Try
                GetType(ctrStampaPotenzaCamino).GetMethod("btnAsseverazione_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(stampa, {Nothing, EventArgs.Empty})
            Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is ComponentModel.Win32Exception
                ' the document is written; no program on this machine opens .doc files
            End Try
            f.Close()
        End Using

        Assert.True(File.Exists(out), "no declaration")
        Dim testo = New WordDocument(out).GetText()
        Assert.Contains("Camino del soggiorno", testo)
        Assert.Contains("Ing. Mario Rossi", testo)
        Assert.Contains("RSSMRA70A01H501U", testo)
        Assert.Contains("Aperto", testo)
        ' H = 10 - 1 = 9 m, S = 700 cm²: P = 700 * 3 / 0.03 = 70000 kcal/h = 81.41 kW
        Assert.Contains((70000 * 0.001163).ToString("N2"), testo)
    End Sub
End Class
