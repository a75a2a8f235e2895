Imports TERMOLOG.Solare
Imports Xunit

' A non-residential need in the hot-water needs dialog (Pannello > Fabbisogni) of the thermal window.
Public Class FabbisogniNonResidenzialiTests

    ' E.2, "Nuova attività", then the activity cell is clicked where the code puts the activity column (what the grid's
    ' width leaves beside the 200 + 50 px of the other two) and "Centri benessere" picked from the list it drops down
    ' (its description follows), its Nu cell 10 guests, OK:
    ' Vw = 200 l/day * 10 at 40 - 15 °C, through ηer 0.95 and ηd 0.926 (a new project's system type 1), in January
    ' 1.162 * 2000 * 25 * 31 / 1000 / 0.95 / 0.926 = 2047.4 kWh. The activity column was 5 px wide (sized from the grid
    ' before it had its size), so the click fell in the description column and the need stayed the offices' 0; and the
    ' grid stand-in showed the ChoiceList cell as a plain text box, whose list never dropped down.
    <Fact>
    Public Sub NonResidentialNeedReachesTheMonthlyTable()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim campo = Function(f As Object, nome As String) f.GetType().GetProperty(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Dim passo = 0
        Dim t As New Timer With {.Interval = 300}
        ' clicks the first row of the grid x px from its left: the cell's editor
        Dim apri = Function(g As DataGridView, x As Integer) As Control
                       Dim r = g.GetRowDisplayRectangle(0, False)
                       Dim hit = g.HitTest(x, r.Top + r.Height \ 2)
                       If hit.ColumnIndex < 0 OrElse hit.RowIndex < 0 Then Return Nothing
                       g.CurrentCell = g(hit.ColumnIndex, hit.RowIndex)
                       g.BeginEdit(True)
                       Return g.EditingControl
                   End Function
        Dim elenco As ComboBox = Nothing, aperto = False, descrizione = ""
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If Not TypeOf d Is frmACS_11328_11300 Then
                                       d.Close()
                                       Continue For
                                   End If
                                   Dim g = CType(d.Controls.Find("Grid_TipoAttivita_ACS", True)(0), DataGridView)
                                   passo += 1
                                   Select Case passo
                                       Case 1
                                           Dim c = CType(d.Controls.Find("cmbClassificazione", True)(0), ComboBox)
                                           c.SelectedIndex = c.FindStringExact("E.2")
                                       Case 2
                                           CType(d.Controls.Find("ToolStripListaTipoAttivita_ACS", True)(0), ToolStrip).Items("btnTipoAttivita_ACS_Nuova").PerformClick()
                                       Case 3
                                           elenco = TryCast(apri(g, (g.ClientSize.Width - 250) \ 2), ComboBox)
                                       Case 4
                                           aperto = elenco IsNot Nothing AndAlso elenco.DroppedDown
                                           If Not aperto Then Continue For
                                           elenco.SelectedIndex = elenco.FindStringExact("Centri benessere")
                                           elenco.DroppedDown = False
                                       Case 5
                                           descrizione = g(1, 0).FormattedValue.ToString()
                                           Dim nu = apri(g, g.ClientSize.Width - 40)
                                           If nu Is Nothing Then Continue For
                                           nu.Text = "10"
                                           g.EndEdit()
                                       Case 6
                                           CType(d.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                       Case Is > 8
                                           d.Close()
                                   End Select
                               Next
                           End Sub
        t.Start()
        Try
            Using f As New frmSolareTermico_11328_11300("*.slrx", TERMOLOG.Strumenti.Programma.Nome_db(), cartella, cartella)
                f.Show()
                Application.DoEvents()
                CType(campo(f, "cmbACS"), ComboBox).SelectedIndex = 1
                f.GetType().GetMethod("btnPannello_Fabbisogni_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
                Assert.Equal(6, passo)
                Assert.True(aperto)
                Assert.Equal("Numero di ospiti", descrizione)
                Dim tabella = CType(campo(f, "CtrDatiAnnualiACS1"), ctrDatiAnnuali)
                Dim atteso = 1.162 * 200 * 10 * 25 * 31 / 1000 / 0.95 / 0.926
                Assert.Equal(atteso, tabella.Valori(0), 1)
            End Using
        Finally
            t.Dispose()
        End Try
    End Sub
End Class
