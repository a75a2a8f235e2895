Imports TERMOLOG.Solare
Imports Xunit

' The photovoltaic results page, and the self-consumption exchange page.
Public Class FotovoltaicoRisultatiTests

    Private Const NP = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Private Shared Function campo(f As Object, nome As String) As Object
        Return f.GetType().GetProperty(nome, NP).GetValue(f)
    End Function

    ' One group of 20 m2 of panels on a municipality's monthly irradiation, calculated.
    Private Shared Function Calcolato(cartella As String) As TERMOLOG.Archivi.Solare.clSolarePhv
        Dim p As New TERMOLOG.Archivi.Solare.clSolarePhv(IO.Path.Combine(cartella, "datipannellofotovoltaico.xml"), "", cartella, False, False)
        Dim c As New TERMOLOG.Archivi.Elementi.Comune With {.LatitudineG = 45}
        For m = 0 To 11
            c.Irradiazione_Diretta_H_2013(m) = 2 + 12 * Math.Sin(Math.PI * m / 11)
            c.Irradiazione_Diffusa_H_2013(m) = 4
            c.Temperatura_MediaMensile_2013(m) = 5 + m
        Next
        p.RecuperoDatiComune(c)
        p.Pannelli = New List(Of TERMOLOG.Archivi.Solare.clSolare.SingoloPannello) From {New TERMOLOG.Archivi.Solare.clSolare.SingoloPannello With {.Area = 20, .Numero = 1, .Azimut = 0, .Inclinazione = 30}}
        p.Ostacoli = New TERMOLOG.Archivi.Solare.clOstacoli
        p.boolCalcoloAutomaticoEfficienza = True
        p.dblEffPannello = 0.15
        p.Calcola()
        Return p
    End Function

    ' The results of a plant that obstructions shade from 1500 to 1350 MJ/m2 a year: the summary's yearly irradiation on
    ' the plane is the monthly table's total (it lacked the kWh factor 3.6 and read 3.6 times less), and the irradiation
    ' pie's title gives the free share of the whole, 1350 / 1500 = 90.0 % (it divided by the shaded remainder: 88.9 %).
    <Fact>
    Public Sub RisultatiIrradiazioneAnnuaEQuotaLibera()
        TERMOLOG.Strumenti.Formattazione.UMEnergia = "kWh"
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim p = Calcolato(cartella)
        For m = 0 To 11
            p.Sole.H_MM_SenzaOstruzioni(m) = 125
            p.Sole.H_MM_ConOstruzioni(m) = 112.5
        Next
        ' the Html folder installed in the user's folder, as the README's start steps do
        For Each h In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Html"))
            IO.File.Copy(h, IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_PagineHtml(), IO.Path.GetFileName(h)), True)
        Next
        Using f As New Form With {.Size = New Drawing.Size(1200, 800)}, r As New ctrPannelloFotovoltaico_Risultati With {.Dock = DockStyle.Fill}
            f.Controls.Add(r)
            f.Show()
            r.New_Load(False, cartella, 0)
            r.Mostra_Risultati(p)
            Assert.Equal(CStr(campo(r, "gridMensile").Item(13, 3).CellValue), CStr(campo(r, "gridRisultati").Item(1, 2).CellValue))
            Assert.Contains(90.0.ToString("N1") & " %", IO.File.ReadAllText(IO.Path.Combine(cartella, "CHART_DiagrammaPHV3.html")))
        End Using
    End Sub

    ' The self-consumption share raised from 10 to 50 % on the on-site exchange page: the plant keeps the energy charge
    ' the page shows for it (the page recalculated it, but the plant kept the one of 10 %).
    <Fact>
    Public Sub ScambioSulPostoAutoconsumoRegistrato()
        Dim p = Calcolato(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName)
        For m = 1 To 12
            p.CaricoElettricoMensile(m) = 300
        Next
        GetType(ctrFotovoltaicoSSP).Assembly.GetType("TERMOLOG.Solare.clGlobal").GetField("impiantoSolareF").SetValue(Nothing, p)
        Using c As New ctrFotovoltaicoSSP
            c.New_Load()
            Dim prima = p.ScambioSulPosto.Oe
            campo(c, "txtAutoconsumo").Text = "50"
            Assert.NotEqual(prima, CDbl(campo(c, "txtOe").Text), 2)
            Assert.Equal(CDbl(campo(c, "txtOe").Text), p.ScambioSulPosto.Oe, 2)
        End Using
    End Sub
End Class
