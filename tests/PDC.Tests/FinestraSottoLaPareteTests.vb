Imports PDC.ProgettoPDC
Imports Xunit

Public Class FinestraSottoLaPareteTests

    ' In the envelope grid a wall is taken from the structures list under the room and its L and H are typed (its area
    ' becomes the formula of its row); a window taken under it is indented under the wall, so Registra deducts the
    ' window's area from the wall's. An element put in above them afterwards leaves the wall's area as it was on screen.
    <Fact>
    Public Sub FinestraSottoLaPareteDetrattaEAreeCheSeguonoLeRighe()
        For Each db In {TERMOLOG.Strumenti.Programma.Nome_db(), TERMOLOG.Strumenti.Programma.Nome_dbRelazioneVuota()}
            db = db.Replace("\"c, IO.Path.DirectorySeparatorChar)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf")), db, True)
        Next
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N"))).FullName
        Using m As New frmMAIN
            GetType(frmMAIN).GetMethod("IO_Nuovo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {True})
        End Using
        Using f As New Form With {.Width = 1400, .Height = 700}
            Dim griglia As New ctrDispersioniGriglia With {.Dock = DockStyle.Fill}
            f.Controls.Add(griglia)
            f.Show()
            griglia.New_Load()
            Dim foglio = DirectCast(griglia.Controls.Find("foglio", True).Single(), Syncfusion.Windows.Forms.Grid.GridControl)
            Dim vista As DataGridView = foglio
            Dim selettore = DirectCast(griglia.Controls.Find("CtrSelettoreStrutture1", True).Single(), TERMOLOG.Archivi.ctrSelettoreStrutture)
            ' the structures list's choice, as it hands it on, with the grid's current row where it goes
            Dim scegli = Sub(riga As Integer, tipo As String, nome As String, l As Double, h As Double)
                             foglio.CurrentCell.MoveTo(riga, 2)
                             selettore.selezione = New List(Of Tuple(Of String, String, String, Double, Double, Double, Double)) From {Tuple.Create(tipo, nome, Guid.NewGuid().ToString() & "|X01|Esterno|1|1", 0.0, l, h, 1.0)}
                             GetType(ctrDispersioniGriglia).GetMethod("CtrSelettoreStrutture1_Selezionato", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(griglia, {selettore, EventArgs.Empty})
                         End Sub
            scegli(1, "Parete", "Muratura", 0, 0)
            For Each t In {Tuple.Create(10, "5,2"), Tuple.Create(11, "2,8")}
                vista.CurrentCell = vista(t.Item1 - 1, 1)
                vista.BeginEdit(True)
                vista.EditingControl.Text = t.Item2
                vista.EndEdit()
            Next
            scegli(2, "Finestra", "SER.07", 120, 140)
            scegli(1, "Parete", "Muratura", 0, 0)
            Assert.Equal("14,56", vista(8, 2).FormattedValue)
            griglia.Registra()
        End Using
        Dim d = frmMAIN.ilProgetto.dispersioni
        Assert.Equal(3, d.Count)
        Assert.Equal(14.56, CDbl(d(1).sup), 3)
        Assert.True(d(2).indetrazione)
        Assert.Equal(1.68, CDbl(d(1).detrai), 3)
    End Sub
End Class
