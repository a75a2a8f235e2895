Imports System.Reflection
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Solare
Imports Xunit

' The photovoltaic window's panels, its bills and a day's electrical loads.
Public Class FotovoltaicoPannelliBolletteTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Sub Esegui(o As Object, nome As String, ParamArray args As Object())
        o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Sub

    Private Shared Function Cartella() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ' Answers the messages as the user does: Yes to a question, OK to a notice.
    Private Shared Function Rispondi() As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim si = Pulsanti(d).FirstOrDefault(Function(b) {"Yes", "Sì", "Si"}.Contains(b.Text.Replace("&", "")))
                                   If si IsNot Nothing Then si.PerformClick() Else d.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Pulsanti(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) Pulsanti(x)))
    End Function

    ' A panel row of 0,3 m2 (the column takes any positive area), then two rows chosen: the area stays 0,3 (it was
    ' read as the integer 0 and set to 1).
    <Fact>
    Public Sub AreaSottoMezzoMetroRestaConPiuRighe()
        Dim d = Cartella()
        Dim t = Rispondi()
        Try
            Using f As New frmSolareFotovoltaico("*.slry", "", d, d)
                f.Show()
                Application.DoEvents()
                Dim g = CType(f.Controls.Find("gridPannelli", True).Single(), GridControl)
                g(1, 2).Text = "0,3"
                CType(f.Controls.Find("cmbNumFile", True).Single(), ComboBox).SelectedIndex = 1
                Assert.Equal(2, g.RowCount)
                Assert.Equal(0.3, CDbl(g(1, 2).Text), 3)
            End Using
        Finally
            t.Dispose()
        End Try
    End Sub

    ' Five monthly bills, January to May 2023, and the same five months of 2024 when asked.
    Private Shared Function Bollette(Optional dueAnni As Boolean = False) As ctrBollette
        GetType(ctrBollette).Assembly.GetType("TERMOLOG.Solare.clGlobal").GetField("impiantoSolareF").SetValue(Nothing, New TERMOLOG.Archivi.Solare.clSolarePhv("", "", Cartella(), False, True))
        Dim c As New ctrBollette With {.Bollette = New TERMOLOG.Archivi.DIAGNOSI.clBollette}
        Dim elenco As New List(Of TERMOLOG.Archivi.DIAGNOSI.clBolletta)
        For Each anno In If(dueAnni, {2023, 2024}, {2023})
            For m = 1 To 5
                elenco.Add(New TERMOLOG.Archivi.DIAGNOSI.clBolletta With {.Dal = New Date(anno, m, 1), .Al = New Date(anno, m, 1).AddMonths(1).AddDays(-1), .Costo1 = 50, .Consumo1 = 100 + m})
            Next
        Next
        c.Importa(elenco)
        Return c
    End Function

    ' The bills of February and April selected and deleted: January, March and May are left (after the first
    ' removal the second took May, the row below April).
    <Fact>
    Public Sub DueRigheSeparateEliminate()
        Using finestra As New Form
            Dim c = Bollette()
            finestra.Controls.Add(c)
            finestra.Show()
            Dim g = CType(Campo(c, "gridBollette"), GridControl)
            g.Selections.Clear()
            g.Selections.Add(GridRangeInfo.Cell(2, 2))
            g.Selections.Add(GridRangeInfo.Cell(4, 2))
            Dim t = Rispondi()
            Try
                c.Riga_Elimina()
            Finally
                t.Dispose()
            End Try
            Assert.Equal({1, 3, 5}, c.Bollette.Select(Function(b) b.Dal.Month).ToArray())
        End Using
    End Sub

    ' A click on the label of 2023 leaves that year's bills out: the bills kept say so, and 2024's stay in.
    <Fact>
    Public Sub AnnoEsclusoDallaSuaEtichetta()
        Using finestra As New Form
            Dim c = Bollette(True)
            finestra.Controls.Add(c)
            finestra.Show()
            Dim etichetta = CType(Campo(c, "lblCosto1"), LinkLabel)
            Assert.Equal(2023, CInt(etichetta.Tag))
            Esegui(c, "lblCosto1_LinkClicked", etichetta, New LinkLabelLinkClickedEventArgs(Nothing))
            Assert.All(c.Bollette.Where(Function(b) b.Dal.Year = 2023), Sub(b) Assert.True(b.Esclusa))
            Assert.All(c.Bollette.Where(Function(b) b.Dal.Year = 2024), Sub(b) Assert.False(b.Esclusa))
        End Using
    End Sub

    ' A day's two appliances (15 and 6 kWh), the first deleted, OK: the total given back is the 6 kWh left.
    <Fact>
    Public Sub TotaleSenzaLaRigaEliminata()
        TERMOLOG.Strumenti.Formattazione.UMEnergia = "kWh"
        Dim p As New TERMOLOG.Archivi.Solare.clSolarePhv("", "", Cartella(), False, True)
        p.ListaUtenzeMensile(1) = New List(Of TERMOLOG.Archivi.Solare.clUtenzaPhv) From {
            New TERMOLOG.Archivi.Solare.clUtenzaPhv With {.Descrizione = "Frigorifero", .Potenza = 100, .Durata = 5, .NggUtilizzo = 30, .Energia = 15},
            New TERMOLOG.Archivi.Solare.clUtenzaPhv With {.Descrizione = "Lavatrice", .Potenza = 2000, .Durata = 0.5, .NggUtilizzo = 6, .Energia = 6}}
        Using f As New frmCaricoElettricoGiornata_Phv(p, 1)
            f.Show()
            CType(f.Controls.Find("ListView", True).Single(), ListView).Items(0).Selected = True
            Dim t = Rispondi()
            Try
                Esegui(f, "LinkElimina_LinkClicked", Nothing, New LinkLabelLinkClickedEventArgs(Nothing))
            Finally
                t.Dispose()
            End Try
            CType(f.Controls.Find("OK_Button", True).Single(), Button).PerformClick()
            Assert.Equal(6.0, CDbl(f.Totale), 2)
        End Using
    End Sub
End Class
