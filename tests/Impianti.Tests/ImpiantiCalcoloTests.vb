Imports TERMOLOG.Archivi
Imports TERMOLOG.Impianti
Imports Xunit

Public Class ImpiantiCalcoloTests

    ' The design calculation of the plant window (its "Progetto" button, begun behind the licence check): a
    ' generator at 70 °C with a 10 K drop feeds through a 16 mm pipe a radiator in a 1000 W room.
    <Fact>
    Public Sub ProgettoRadiatoreDelLocale()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "impc_" & Guid.NewGuid.ToString("N"))).FullName
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.pImpianto = New clImpianto2 With {.UsaDiametriImpostati = True}
            Dim imp = ig.pImpianto
            imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L1", .NomeLocale = "Soggiorno", .Watt = 1000, .TempInterna = 20})
            Dim gen As New clGeneratore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.GENERATORE}
            Dim rad As New clRadiatore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE, .GUID_Locale = "L1", .Percentuale = 100, .Qn = 100, .n = 1.3, .a = 60, .c = 8, .d = 10}
            gen.istanzaDisegno.Tf = 70 : gen.istanzaDisegno.DeltaTemp = 10
            For Each o As clClasseBase In {gen, rad}
                o.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
                imp.collOggetti.Add(o)
            Next
            gen.istanzaDisegno.Punti.Add(New PointF(0, 0)) : gen.istanzaDisegno.Porte.Add(New clPorta(0, 0))
            rad.istanzaDisegno.Punti.Add(New PointF(5, 0)) : rad.istanzaDisegno.Porte.Add(New clPorta(5, 0))
            ' the pipe drawn from the generator to the radiator, as two clicks give it (its drawing gives it its two ports)
            ig.pListaCLIC = New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0)}
            ig.Aggiungi_Impianto_Tubo(0, 0)
            Dim tubo = imp.collOggetti.OfType(Of clTubo).Single()
            tubo.FiInt = 16
            ' what CalcoloSenzaRisultati does after the licence check
            ig.Impianti_EliminaRisultati()
            ig.Impianti_EliminaTubiNulli()
            ig.Impianti_AggiornaAreePannelli()
            imp.RicalcolaCodici()
            ig.pCalcoliImpianto = New clCalcoliImpianto(imp)
            ig.pCalcoliImpianto.CreaGeneratoreVirtuale()
            ig.pCalcoliImpianto.calcolo_CreaAlbero(False)
            ig.pCalcoliImpianto.EffettuaCalcoloCompleto(imp.Usa442, True, False, False)
            ig.pCalcoliImpianto.EliminaGeneratoreVirtuale()
            ' 1000 W at 10 K: 86 kg/h through pipe and generator; an element gives 100 W x (45 K / 50 K)^1.3 = 87.2 W,
            ' so 12 elements (8 cm each); the pipe loses its unit loss over 5 m of supply and 5 m of return
            Assert.True(ig.pCalcoliImpianto.CalcoloValido)
            Assert.Equal(1000 / 10 / 1.163, tubo.istanzaCalcolo.Portata, 2)
            Assert.Equal(1000 / 10 / 1.163, gen.istanzaCalcolo.Portata, 2)
            Assert.Equal(100 * 0.9 ^ 1.3, rad.Efficienza, 2)
            Assert.Equal(12, rad.numElementi)
            Assert.Equal(96.0F, rad.Larghezza)
            Assert.Equal(1.7, tubo.istanzaCalcolo.PerditaUnitaria, 1) ' 14.68 nu^0.25 rho G^1.75 / d^4.75, turbulent
            Assert.Equal(10 * tubo.istanzaCalcolo.PerditaUnitaria, tubo.istanzaCalcolo.PerditaTot, 3)
            Assert.Equal(tubo.istanzaCalcolo.PerditaTot, gen.istanzaCalcolo.PerditaTot)
        End Using
    End Sub

    ' Editing a drawn radiator (the drawing's Modifica_Radiatore): the radiator archive opens on the archive's radiators
    ' (Caloriferi), the model the user entered there (the archive editor's save) is picked, and the radiator takes its data.
    <Fact>
    Public Sub Radiatore_ModelloSceltoDallArchivio()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        ' the archive as the program's start copies it into the user's folder
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim modello As New clRadiatore With {.Marca = "Esempio", .Modello = "Alluminio 600", .Tipo = "600/80", .Qn = 120, .n = 1.32, .a = 600, .c = 80, .d = 95}
        Dim id = modello.writeOnDB(Nothing, False)
        Assert.True(id > 0, "model not saved")
        Dim rad As New clRadiatore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE}
        ' the user picks the model in the archive's tree and presses OK
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim v = Application.OpenForms.OfType(Of frmView)().FirstOrDefault()
                               If v Is Nothing Then Return
                               Dim albero = FindAll(v).OfType(Of ctrAlberoElementi)().FirstOrDefault(Function(c) c.Visible)
                               If albero Is Nothing Then Return
                               albero.Seleziona(id)
                               If albero.Id <> id Then Return
                               t.Stop()
                               CType(v.Controls.Find("btnOK", True)(0), DevComponents.DotNetBar.ButtonX).PerformClick()
                           End Sub
        t.Start()
        Using f As New frmMainImpianti
            GetType(frmMainImpianti).GetMethod("Ig1_Modifica_Radiatore", flags).Invoke(f, {rad})
        End Using
        t.Dispose()
        Assert.Equal(id, rad.idDB)
        Assert.Equal("Alluminio 600", rad.Modello)
        Assert.Equal(120.0F, rad.Qn)
        Assert.Equal(1.32F, rad.n)
    End Sub

    ' The archive tab's tile Radiatori (its click makes the radiator archive and calls its Nuovo): the archive's new-radiator
    ' editor opens, and the model typed there and registered is among the archive's radiators.
    <Fact>
    Public Sub TesseraRadiatori_ModelloNuovoNellArchivio()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim aperto = False
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim a = Application.OpenForms.OfType(Of TERMOLOG.Impianti.frmArchivioRadiatori)().FirstOrDefault()
                               If a Is Nothing Then Return
                               t.Stop()
                               aperto = True
                               a.Controls.Find("txtMarca", True)(0).Text = "Esempio"
                               a.Controls.Find("cmbMod", True)(0).Text = "Tubolare 900"
                               a.Controls.Find("txtQn", True)(0).Text = "95"
                               a.Controls.Find("txtEsponenteN", True)(0).Text = "1,3"
                               CType(a.Controls.Find("btnRegistra", True)(0), Button).PerformClick()
                               If a.Visible Then a.Close()
                           End Sub
        t.Start()
        Using f As New frmMainImpianti
            GetType(frmMainImpianti).GetMethod("MetroTileItemRadiatori_Click", flags).Invoke(f, {Nothing, EventArgs.Empty})
        End Using
        t.Dispose()
        Assert.True(aperto, "the new-radiator editor did not open")
        Dim archivio As New clCollezioneRadiatori
        archivio.readFromDB(Nothing, "Tubolare 900")
        Assert.Equal(95.0F, archivio.Single().Qn)
    End Sub

    ' A drawn radiator double-clicked in the side bar's tree: the properties section shows the radiator's panel
    ' (ctrRadiatore, with its archive model list), the one the user picks the model in.
    <Fact>
    Public Sub Radiatore_ProprietaNelPannello()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.OttimizzaPerImpianti = True
            Dim rad As New clRadiatore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE}
            rad.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
            ig.pImpianto.collOggetti.Add(rad)
            GetType(TERMOLOG.IG.IG).GetMethod("Impianti_MostraProprietà", flags).Invoke(ig, {rad})
            Dim pannello = FindAll(ig).OfType(Of TERMOLOG.IG.ctrRadiatore)().SingleOrDefault()
            Assert.NotNull(pannello)
            Assert.Same(rad, pannello.Oggetto)
        End Using
    End Sub

    ' A radiator added on the drawing (the Emissione > Radiatore click, Aggiungi_Impianto_Radiatore) is drawn on the
    ' plant's canvas when the drawing is refreshed: its shape, with the radiator's id, lies on the Radiatori layer.
    <Fact>
    Public Sub RadiatoreAggiunto_DisegnatoSulDisegno()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.OttimizzaPerImpianti = True
            ig.Aggiungi_Impianto_Radiatore(0, 0)
            ig.Aggiorna(True)
            Dim rad = ig.pImpianto.collOggetti.OfType(Of clRadiatore)().Single()
            Dim forme = ig.D2DImpianto.LayerCollection.Cast(Of Bralerex.XCAD2D.D2D.Entities.Layer)().Where(Function(l) l.Name = "Radiatori").SelectMany(Function(l) l.Shapes.Cast(Of Bralerex.XCAD2D.D2D.Entities.Shape)())
            Assert.Contains(forme, Function(s) s.Id.StartsWith("R|") AndAlso s.Id.Contains(rad.GUID))
        End Using
    End Sub

    ' The radiator's panel shown again (added on the drawing, then double-clicked in the side bar's tree): its model
    ' list holds each archive model once.
    <Fact>
    Public Sub Radiatore_ModelliUnaVoltaSola()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Assert.True(New clRadiatore With {.Marca = "Esempio", .Modello = "Tubolare 900", .Qn = 95, .n = 1.3}.writeOnDB(Nothing, False) > 0)
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.OttimizzaPerImpianti = True
            Dim rad As New clRadiatore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE}
            rad.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
            ig.pImpianto.collOggetti.Add(rad)
            Dim pannello As TERMOLOG.IG.ctrRadiatore = Nothing
            For volta = 1 To 2
                GetType(TERMOLOG.IG.IG).GetMethod("Impianti_MostraProprietà", flags).Invoke(ig, {rad})
                pannello = FindAll(ig).OfType(Of TERMOLOG.IG.ctrRadiatore)().Single()
                Dim fine = Date.Now.AddSeconds(20)
                Do While Not pannello.Enabled AndAlso Date.Now < fine
                    Application.DoEvents()
                Loop
            Next
            Dim modelli = CType(pannello.Controls.Find("cmbElementoArchivio", True)(0), ComboBox)
            Dim archivio As New clCollezioneRadiatori
            archivio.readFromDB(Nothing, "", " ASC", 0)
            Assert.Equal(archivio.Count, modelli.Items.Count)
        End Using
    End Sub

    ' The button beside the radiator panel's model list opens the plant window's archive on the radiators.
    <Fact>
    Public Sub Radiatore_PulsanteArchivioApreIRadiatori()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.OttimizzaPerImpianti = True
            Dim rad As New clRadiatore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE}
            rad.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
            ig.pImpianto.collOggetti.Add(rad)
            GetType(TERMOLOG.IG.IG).GetMethod("Impianti_MostraProprietà", flags).Invoke(ig, {rad})
            Dim pannello = FindAll(ig).OfType(Of TERMOLOG.IG.ctrRadiatore)().Single()
            Dim fine = Date.Now.AddSeconds(20)
            Do While Not pannello.Enabled AndAlso Date.Now < fine
                Application.DoEvents()
            Loop
            Dim vista As Object = Nothing
            Dim t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   Dim v = Application.OpenForms.OfType(Of frmView)().FirstOrDefault()
                                   If v Is Nothing Then Return
                                   t.Stop()
                                   vista = GetType(frmView).GetField("pView", flags).GetValue(v)
                                   v.Close()
                               End Sub
            t.Start()
            ' the button's click (the window is not shown, so its handler is called as the click calls it)
            GetType(TERMOLOG.IG.ctrRadiatore).GetMethod("Button2_Click", flags).Invoke(pannello, {Nothing, EventArgs.Empty})
            t.Dispose()
            Assert.Equal(frmView.E_VIEW.RADIATORI, vista)
        End Using
    End Sub

    ' The plant window's ribbon at the window's size (1280 wide): the first tab's Emissione button (btnImpianto_Radiatore,
    ' where the radiator is drawn from) lies inside the window, on the ribbon.
    <Fact>
    Public Sub Emissione_NellaBarraDentroLaFinestra()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Using f As New frmMainImpianti, finestra As New Form With {.StartPosition = FormStartPosition.Manual, .Location = Point.Empty, .ClientSize = f.ClientSize}
            Dim emissione = GetType(frmMainImpianti).GetProperty("btnImpianto_Radiatore", flags).GetValue(f)
            Dim ribbon = f.Controls.Find("RibbonControl2", True)(0)
            finestra.Controls.Add(ribbon)
            finestra.Show()
            Application.DoEvents()
            Dim pulsante = FindAll(ribbon).OfType(Of Button)().Single(Function(b) b.Tag Is emissione)
            Dim posto = finestra.RectangleToClient(pulsante.RectangleToScreen(pulsante.ClientRectangle))
            Assert.True(pulsante.Visible)
            Assert.InRange(posto.Right, 1, finestra.ClientSize.Width)
            Assert.InRange(posto.Bottom, 1, ribbon.Bottom)
        End Using
    End Sub

    ' A plant drawn as the user draws it: the generator placed (Centrale), two pipes drawn with the "Tubazione" button (their
    ' clicks, each ended by the right click), a radiator of the plant's default model (110 W an element at 50 K, n 1.3) at
    ' the end of each, each in its room. The calculation the Calcola button runs past the licence check gives each radiator
    ' its room's load at the generator's 10 K drop and the elements of 110 W x (45 K / 50 K)^1.3 = 95.9 W each.
    <Fact>
    Public Sub ImpiantoDisegnato_PortateEdElementiDeiRadiatori()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "impd_" & Guid.NewGuid.ToString("N"))).FullName
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim id = New clRadiatore With {.Marca = "Esempio", .Modello = "Alluminio 600", .Qn = 110, .n = 1.3, .a = 60, .c = 8, .d = 10}.writeOnDB(Nothing, False)
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.OttimizzaPerImpianti = True
            Dim imp = ig.pImpianto
            imp.default_id_radiatore = id
            ig.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.IG_PT_DISEGNA_GENERATORE) ' the Centrale button, then its click
            ig.Aggiungi_Impianto_Generatore(-5, 0)
            Dim gen = imp.collOggetti.OfType(Of clGeneratore)().Single()
            gen.istanzaDisegno.Tf = 70
            For Each tratto In {New PointF() {New PointF(-5, 0), New PointF(0, 0)}, New PointF() {New PointF(0, 0), New PointF(5, 0)}}
                GetType(frmMainImpianti).GetMethod("btnImpianto_Tubo_Normale_Click", flags).Invoke(f, {Nothing, EventArgs.Empty})
                Assert.Equal(TERMOLOG.IG.IG.E_MODO.E_INSERT_TUBO, GetType(TERMOLOG.IG.IG).GetField("p_Modo", flags).GetValue(ig))
                ig.pListaCLIC = tratto.ToList()
                GetType(TERMOLOG.IG.IG).GetMethod("D2DImpianto_eMouseUp", flags).Invoke(ig, {Nothing, New Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)})
            Next
            Dim carichi = {1000.0F, 600.0F}
            For i = 0 To 1
                ig.Aggiungi_Impianto_Radiatore(5 * i, 0)
                imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L" & i, .NomeLocale = "Locale " & i, .Watt = carichi(i), .TempInterna = 20})
                imp.collOggetti.OfType(Of clRadiatore)().Last().GUID_Locale = "L" & i
            Next
            ig.Aggiorna(True)
            Assert.Equal(2, imp.collOggetti.OfType(Of clTubo)().Count())
            Assert.Equal(2, gen.istanzaDisegno.Porte.Count) ' its drawing gives the generator its supply and return
            ' what CalcoloSenzaRisultati does after the licence check
            ig.Impianti_EliminaRisultati()
            ig.Impianti_EliminaTubiNulli()
            ig.Impianti_AggiornaAreePannelli()
            imp.RicalcolaCodici()
            ig.pCalcoliImpianto = New clCalcoliImpianto(imp)
            ig.pCalcoliImpianto.CreaGeneratoreVirtuale()
            ig.pCalcoliImpianto.calcolo_CreaAlbero(False)
            ig.pCalcoliImpianto.EffettuaCalcoloCompleto(imp.Usa442, True, False, False)
            ig.pCalcoliImpianto.EliminaGeneratoreVirtuale()
            Dim radiatori = imp.collOggetti.OfType(Of clRadiatore)().ToList()
            For i = 0 To 1
                Assert.Equal(carichi(i) / 10 / 1.163, radiatori(i).istanzaCalcolo.Portata, 1)
                Assert.Equal(CInt(Math.Ceiling(carichi(i) / (110 * 0.9 ^ 1.3))), radiatori(i).numElementi)
            Next
            Assert.Equal(1600 / 10 / 1.163, gen.istanzaCalcolo.Portata, 1)
        End Using
    End Sub

    ' The properties panels of a pipe, a bend, a tap and a manifold (as the side bar shows them): each lists the models of
    ' its kind in the shipped archive, and the button beside the list opens the plant window's archive of that kind.
    <Fact>
    Public Sub PannelliTuboCurvaRubinettoCollettore_ModelliEArchivio()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim casi = {Tuple.Create(Of clClasseBase, Type, String, frmView.E_VIEW, Integer)(New clTubo With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.TUBO}, GetType(TERMOLOG.IG.ctrTubo), "Button1_Click", frmView.E_VIEW.TUBI, 6),
                    Tuple.Create(Of clClasseBase, Type, String, frmView.E_VIEW, Integer)(New clCurva With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.CURVA}, GetType(TERMOLOG.IG.ctrCurva), "Button1_Click", frmView.E_VIEW.CURVE, 4),
                    Tuple.Create(Of clClasseBase, Type, String, frmView.E_VIEW, Integer)(New clRubinetto With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RUBINETTO}, GetType(TERMOLOG.IG.ctrRubinetto), "Button2_Click", frmView.E_VIEW.RUBINETTI, 3),
                    Tuple.Create(Of clClasseBase, Type, String, frmView.E_VIEW, Integer)(New clCollettore With {.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.COLLETTORE}, GetType(TERMOLOG.IG.ctrCollettore), "Button1_Click", frmView.E_VIEW.COLLETTORI, 3)}
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.OttimizzaPerImpianti = True
            For Each caso In casi
                caso.Item1.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
                ig.pImpianto.collOggetti.Add(caso.Item1)
                GetType(TERMOLOG.IG.IG).GetMethod("Impianti_MostraProprietà", flags).Invoke(ig, {caso.Item1})
                Dim pannello = FindAll(ig).Single(Function(c) c.GetType() Is caso.Item2)
                Dim fine = Date.Now.AddSeconds(20)
                Do While Not pannello.Enabled AndAlso Date.Now < fine
                    Application.DoEvents()
                Loop
                Assert.Equal(caso.Item5, CType(pannello.Controls.Find("cmbElementoArchivio", True)(0), ComboBox).Items.Count)
                Dim vista As Object = Nothing
                Dim t As New Timer With {.Interval = 300}
                AddHandler t.Tick, Sub()
                                       Dim v = Application.OpenForms.OfType(Of frmView)().FirstOrDefault()
                                       If v Is Nothing Then Return
                                       t.Stop()
                                       vista = GetType(frmView).GetField("pView", flags).GetValue(v)
                                       v.Close()
                                   End Sub
                t.Start()
                caso.Item2.GetMethod(caso.Item3, flags).Invoke(pannello, {Nothing, EventArgs.Empty})
                t.Dispose()
                Assert.Equal(caso.Item4, vista)
            Next
        End Using
    End Sub

    ' A tee placed with its ribbon tool splits the drawn plant into two radiator branches: the pipe from the generator
    ' ends on the tee's run, one radiator's pipe leaves the run's other end, the other's the branch. The calculation
    ' gives each branch its radiator's flow and the tee their sum.
    <Fact>
    Public Sub ImpiantoConT_PortateDeiRami()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "impt_" & Guid.NewGuid.ToString("N"))).FullName
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim id = New clRadiatore With {.Marca = "Esempio", .Modello = "Alluminio 600", .Qn = 110, .n = 1.3, .a = 60, .c = 8, .d = 10}.writeOnDB(Nothing, False)
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.OttimizzaPerImpianti = True
            Dim imp = ig.pImpianto
            imp.default_id_radiatore = id
            ig.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.IG_PT_DISEGNA_GENERATORE)
            ig.Aggiungi_Impianto_Generatore(-5, 0)
            imp.collOggetti.OfType(Of clGeneratore)().Single().istanzaDisegno.Tf = 70
            GetType(frmMainImpianti).GetMethod("btnImpianto_T_Click", flags).Invoke(f, {Nothing, EventArgs.Empty})
            ig.Aggiungi_Impianto_T(0, 0) ' its click: the run from (0, 0) to (0.4, 0), the branch up to (0.2, 0.2)
            Dim tee = imp.collOggetti.OfType(Of clT)().Single()
            Dim tratti = {New PointF() {New PointF(-5, 0), New PointF(0, 0)}, New PointF() {New PointF(0.4, 0), New PointF(5, 0)}, New PointF() {New PointF(0.2, 0.2), New PointF(0.2, 5)}}
            For Each tratto In tratti
                GetType(frmMainImpianti).GetMethod("btnImpianto_Tubo_Normale_Click", flags).Invoke(f, {Nothing, EventArgs.Empty})
                ig.pListaCLIC = tratto.ToList()
                GetType(TERMOLOG.IG.IG).GetMethod("D2DImpianto_eMouseUp", flags).Invoke(ig, {Nothing, New Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)})
            Next
            Dim carichi = {1000.0F, 600.0F}
            For i = 0 To 1
                ig.Aggiungi_Impianto_Radiatore(tratti(i + 1)(1).X, tratti(i + 1)(1).Y)
                imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L" & i, .NomeLocale = "Locale " & i, .Watt = carichi(i), .TempInterna = 20})
                imp.collOggetti.OfType(Of clRadiatore)().Last().GUID_Locale = "L" & i
            Next
            ig.Aggiorna(True)
            Assert.Equal(3, tee.istanzaDisegno.Porte.Count) ' its drawing gives the tee its run's two ends and its branch
            ig.Impianti_EliminaRisultati()
            ig.Impianti_EliminaTubiNulli()
            ig.Impianti_AggiornaAreePannelli()
            imp.RicalcolaCodici()
            ig.pCalcoliImpianto = New clCalcoliImpianto(imp)
            ig.pCalcoliImpianto.CreaGeneratoreVirtuale()
            ig.pCalcoliImpianto.calcolo_CreaAlbero(False)
            ig.pCalcoliImpianto.EffettuaCalcoloCompleto(imp.Usa442, True, False, False)
            ig.pCalcoliImpianto.EliminaGeneratoreVirtuale()
            Dim radiatori = imp.collOggetti.OfType(Of clRadiatore)().ToList()
            Dim tubi = imp.collOggetti.OfType(Of clTubo)().ToList()
            For i = 0 To 1
                Assert.Equal(carichi(i) / 10 / 1.163, radiatori(i).istanzaCalcolo.Portata, 1)
                Assert.Equal(carichi(i) / 10 / 1.163, tubi(i + 1).istanzaCalcolo.Portata, 1)
            Next
            Assert.Equal(1600 / 10 / 1.163, tee.istanzaCalcolo.Portata, 1)
            Assert.Equal(1600 / 10 / 1.163, tubi(0).istanzaCalcolo.Portata, 1)
        End Using
    End Sub

    Private Shared Iterator Function FindAll(c As Control) As IEnumerable(Of Control)
        For Each x As Control In c.Controls
            Yield x
            For Each y In FindAll(x)
                Yield y
            Next
        Next
    End Function
End Class
