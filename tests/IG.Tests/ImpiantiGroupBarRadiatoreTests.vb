Imports TERMOLOG.Archivi
Imports Xunit

Public Class ImpiantiGroupBarRadiatoreTests

    Private Shared ReadOnly flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    Private Shared Function Campo(Of T)(o As Object, nome As String) As T
        Dim f = o.GetType().GetField(nome, flags)
        Return CType(If(f IsNot Nothing, f.GetValue(o), o.GetType().GetProperty(nome, flags).GetValue(o)), T)
    End Function

    ' The plant program's side panel (system mode, without the Insert item): Properties opens the Properties item, both
    ' at start and after a project is opened, and runs the properties logic, not the structure selector's.
    <Fact>
    Public Sub ModoImpianti_ProprietaApreLeProprieta()
        Using ig As New TERMOLOG.IG.IG
            ig.OttimizzaPerImpianti = True
            ig.GroupBar_Sistema()
            Dim barra = Campo(Of Syncfusion.Windows.Forms.Tools.GroupBar)(ig, "GroupBarDestra")
            Dim proprieta = Campo(Of Syncfusion.Windows.Forms.Tools.GroupBarItem)(ig, "GroupBarItemProprieta")
            ig.GroupBar_GoTo_PROPRIETA()
            Assert.Same(proprieta, barra.GroupBarItems(barra.SelectedItem))
            ig.IO_PulisciEFormatta()
            ig.GroupBar_GoTo_PROPRIETA()
            Assert.Same(proprieta, barra.GroupBarItems(barra.SelectedItem))
            Assert.Null(Campo(Of Object)(ig, "ctrSelettore1"))
        End Using
    End Sub

    ' Dragging the first vertex of the first pipe on the drawing (its index in the plant is 0, as is the vertex's):
    ' the vertex moves by the drag.
    <Fact>
    Public Sub EstendiTubo_PrimoVerticeDelPrimoTuboSiSposta()
        Using ig As New TERMOLOG.IG.IG
            Dim tubo As New clTubo With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.TUBO}
            tubo.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
            tubo.istanzaDisegno.Punti.Add(New PointF(0, 0))
            tubo.istanzaDisegno.Punti.Add(New PointF(5, 0))
            ig.pImpianto.collOggetti.Add(tubo)
            ig.pListaCLIC = New List(Of PointF) From {New PointF(0, 0), New PointF(0, 2)}
            GetType(TERMOLOG.IG.IG).GetMethod("Impianti_EstendiTubo", flags).Invoke(ig, {False})
            Assert.Equal(New PointF(0, 2), tubo.istanzaDisegno.Punti(0))
            Assert.Equal(New PointF(5, 0), tubo.istanzaDisegno.Punti(1))
        End Using
    End Sub

    Private Shared Sub CopiaArchivio()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
    End Sub

    Private Shared Sub Attendi(c As Control)
        Dim fine = Date.Now.AddSeconds(20)
        Do While Not c.Enabled AndAlso Date.Now < fine
            Application.DoEvents()
        Loop
    End Sub

    ' Picking another model in the radiator panel's archive list: the radiator takes the model's code and the panel
    ' shows it.
    <Fact>
    Public Sub Radiatore_ModelloSceltoNellaLista()
        CopiaArchivio()
        Dim id = New clRadiatore With {.Marca = "Esempio", .Modello = "Piastra 600", .Codice = "PI-600", .PezzoUnico = True, .Qn = 120, .n = 1.3}.writeOnDB(Nothing, False)
        Assert.True(id > 0)
        Using p As New TERMOLOG.IG.ctrRadiatore With {.Oggetto = New clRadiatore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE}, .pImpianto = New clImpianto2}
            p.CreateControl()
            p.New_Load()
            Attendi(p)
            Dim lista = CType(p.Controls.Find("cmbElementoArchivio", True)(0), ComboBox)
            lista.SelectedItem = lista.Items.Cast(Of ListViewItem)().Single(Function(i) CInt(i.Tag) = id)
            GetType(TERMOLOG.IG.ctrRadiatore).GetMethod("cmbElementoArchivio_SelectionChangeCommitted", flags).Invoke(p, {lista, EventArgs.Empty})
            Assert.Equal("PI-600", p.Oggetto.Codice)
            Assert.Equal("PI-600", p.Controls.Find("txtCodice", True)(0).Text)
        End Using
    End Sub
End Class
