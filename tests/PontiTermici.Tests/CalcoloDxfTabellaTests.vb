Imports Xunit
Imports PONTITERMICI
Imports TERMOLOG.Archivi.PontiTermici

' The triangle count the calculation stores, the condition layers of the drawing's DXF export, and a
' pasted coordinate table with its header row.
Public Class CalcoloDxfTabellaTests

    ' the archive in the user's folder (the drawing's materials list reads it); a UI timer closes the messages shown
    Private Shared Function ChiudiMessaggi() As Timer
        Dim archivio = IO.Path.Combine(IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Archivi()).FullName, "archiviogenerale.sdf")
        If Not IO.File.Exists(archivio) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' the wall-with-pillar bridge calculated as frmMain's Calcolo tab runs it: the triangle count of the report and of the
    ' mesh quality is the calculation mesh's number of elements, not its vertices or bandwidth
    <Fact>
    Public Sub CalculationStoresTriangleCount()
        Dim ponte = WizardBridgeTests.PonteDalWizard("btnPareteConPilastro")
        TERMOLOG.Archivi.Globale.ilPonte = ponte
        Using f As New Form With {.Size = New Size(1300, 800)}, c As New ctrCalcolo With {.Dock = DockStyle.Fill}
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            Dim finito = False
            AddHandler c.CalcoloTerminato, Sub() finito = True
            c.New_Load()
            Dim fine = Now.AddSeconds(90)
            Do Until finito OrElse Now > fine
                Application.DoEvents() : Threading.Thread.Sleep(20)
            Loop
            Dim n = c.pLaFemMesh.Elements.Length
            Assert.True(n > 0 AndAlso n <> c.pLaFemMesh.Vertices.Length)
            Assert.Equal(n, ponte.NumTriangoli)
            Assert.Equal(n, ponte.QualitaMESH.NumeroTriangoli)
        End Using
    End Sub

    ' a bridge with an outer and an inner condition exported to DXF: each line lies on the layer named for its side
    <Fact>
    Public Sub DxfExportPutsConditionsOnTheirLayers()
        Dim ponte As New PonteTermicoFEM
        ponte.CondizioniAlContorno.Add(New PonteTermicoFEM_CondizioneAlContorno(0, 0.04, "Esterno", E_POSIZIONE.Esterno) With {
            .PuntoA = New PonteTermicoFEM_Punto(0, 0), .PuntoB = New PonteTermicoFEM_Punto(0, 1)})
        ponte.CondizioniAlContorno.Add(New PonteTermicoFEM_CondizioneAlContorno(20, 0.13, "Interno", E_POSIZIONE.Interno) With {
            .PuntoA = New PonteTermicoFEM_Punto(0.3, 0), .PuntoB = New PonteTermicoFEM_Punto(0.3, 1)})
        TERMOLOG.Archivi.Globale.ilPonte = ponte
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dxf")
        Using t = ChiudiMessaggi(), f As New Form, c As New ctrDisegno
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            c.Esporta_DXF(file)
        End Using
        Dim linee = WW.Cad.IO.DxfReader.Read(file).Entities.OfType(Of WW.Cad.Model.Entities.DxfLine)().ToList()
        Assert.Equal(2, linee.Count)
        Assert.Equal("esterno", linee.Single(Function(l) Math.Abs(l.Start.X) < 0.000001).Layer.Name)
        Assert.Equal("interno", linee.Single(Function(l) Math.Abs(l.Start.X - 0.3) < 0.000001).Layer.Name)
    End Sub

    ' a table pasted with its header row, as the drawing's Excel export writes it: the polygon gets only the three
    ' points of the table
    <Fact>
    Public Sub PastedTableSkipsHeaderRow()
        TERMOLOG.Archivi.Globale.ilPonte = New PonteTermicoFEM
        Using t = ChiudiMessaggi(), f As New Form, c As New ctrDisegno
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            c.Importa_TXT("x [m]" & vbTab & "y [m]" & vbCrLf & "1" & vbTab & "1" & vbCrLf & "2" & vbTab & "1" & vbCrLf & "2" & vbTab & "2" & vbCrLf, False)
        End Using
        Dim punti = TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Single().Punti
        Assert.Equal(3, punti.Count)
        Assert.Equal(1.0, punti(0).x)
        Assert.Equal(1.0, punti(0).y)
    End Sub
End Class
