' Handlers for the plant-design ribbon form: archive buttons open modal dialogs, drawing and
' rotation buttons forward to Ig1 after setting pModificato, and the import routine builds a new
' plant from a relation (RelX) or certification (CerX) file. The import goes through a fixed
' sequence: it checks the licence and picks the file, extracts it into a temporary folder, and
' loads the drawing. It then loads the project and its winter calculation results, copies new
' thermal bridges into the program database, and fills the plant header and room list. Last, it
' sets which layers show and deletes the temporary folder. After the extraction and after loading
' the drawing, IO_ImportazioneInterrotta turns a pending Err into a cleanup and an early exit.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Archivi.Edificio

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Archivi"

    Private Sub btnArchivio_Generatore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArchivi_Generatori.Click
        On Error Resume Next
        Dim folderT As String = Strumenti.Programma.Folder_Temp2
        Dim prog As New Archivi.clProgetto(folderT)
        Dim frm As New ArchiviUI.frmGeneratoriNew()
        frm.Owner = Me
        ' The comparison is an equality test, so a new record is started at once only when Ctrl is
        ' the sole modifier held; Ctrl+Shift gives False.
        frm.NuovaSubito = ModifierKeys = Keys.Control
        frm.EsciDopoNuova = False
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub btnArchivio_Pavimenti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArchivi_PAvimenti.Click
        controllaChiaveNelProgramma()
        ' Opens the structures archive filtered to floor (pavimento) opaque elements, owned by
        ' this form.
        Dim frm As New Termolog.frmView(Strumenti.Programma.Nome_db, Nothing, Nothing, Termolog.frmView.ETIPOSTRUTTURA.OPACA_PAVIMENTO, Me, "")
        frm.ShowDialog()
    End Sub

#End Region

#Region "Disegno"

    Private Sub btnDisegna_Specchia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Disegna_Specchia.Click
        pModificato = True
        Ig1.Selezione_Specchia()
    End Sub

    Private Sub btnDisegno_Griglia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Disegno_Griglia.Click
        pModificato = True
        Ig1.Stage_ImpostaGriglia()
    End Sub

    Private Sub btnDisegno_Orienta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Disegno_Orienta.Click
        pModificato = True
        Ig1.Stage_CambiaOrientamentoDisegno()
    End Sub

#End Region

#Region "Modifica"

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles btnOrienta_45.Click
        pModificato = True
        Ig1.Impianti_RuotaSelezione(45.0F)
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles btnOrienta_90.Click
        ' Here the rotation runs before pModificato is set, while the sibling handlers set the
        ' flag first.
        Ig1.Impianti_RuotaSelezione(90.0F)
        pModificato = True
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles btnOrienta_180.Click
        pModificato = True
        Ig1.Impianti_RuotaSelezione(180.0F)
    End Sub

    Private Sub AngoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnOrienta_Angolo.Click
        pModificato = True
        ' The free-angle item passes -1 instead of one of the fixed 45/90/180 values used by the
        ' other items.
        Ig1.Impianti_RuotaSelezione(-1.0F)
    End Sub
#End Region

#Region "Import/Export"
    ''' <summary>
    ''' An empty nomeFile means the user is asked for the file; a non-empty one skips the dialog and
    ''' the saving of the last path.
    ''' </summary>
    Public Sub IO_ImportaDaRelazioneOCertificazione(Optional ByVal nomeFile As String = "")
        ' With On Error Resume Next, a failing statement does not stop the import: the next line
        ' runs with whatever state the previous steps left. This holds for the temp-folder cleanup
        ' and later steps; a failure in the extraction or in loading the drawing ends the import.
        ' The project loader keeps an error of its own even for a valid project, so it is not
        ' checked.
        On Error Resume Next
        controllaChiaveNelProgramma()

        ' Trial copies stop only when the trial has expired. Full copies stop when the IMPIANTI
        ' module is not enabled; the call is passed False as its second argument.
        If Strumenti.Programma.IsProva() Then
            If Strumenti.Programma.ProvaScaduta() Then
                Strumenti.Programma.MessaggioDEMO("")
                Exit Sub
            End If
        Else
            If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.IMPIANTI, False) Then
                Return
            End If
        End If

        If nomeFile = "" Then
            ' The last imported path is kept in a text file in the INI folder. When that file
            ' still exists, it sets the starting folder and file name, and selects the second
            ' (CerX) filter if the name ends in "cerx" in any letter case.
            Dim pathUltimaAnteprima As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI(), "impianti_ultima_importazione.txt")
            Dim f As New OpenFileDialog
            Dim cartella As String = Strumenti.Programma.Folder_Progetti
            f.Title = My.Resources.Seleziona_la_relazione_di_TERM
            If System.IO.File.Exists(pathUltimaAnteprima) Then
                Dim ultimoFile As String = System.IO.File.ReadAllText(pathUltimaAnteprima)
                If ultimoFile <> "" AndAlso System.IO.File.Exists(ultimoFile) Then
                    cartella = System.IO.Path.GetDirectoryName(ultimoFile)
                    f.FileName = System.IO.Path.GetFileName(ultimoFile)
                    If ultimoFile.ToLower.EndsWith("cerx") Then
                        f.FilterIndex = 2
                    End If
                End If
            End If
            f.InitialDirectory = cartella
            f.Filter = My.Resources.Progetto_RelX_RelX & "|" & "Certificazione (*.CerX)|*.CerX"
            If f.ShowDialog = DialogResult.OK Then
                nomeFile = f.FileName
                ' The path is remembered only after OK; on cancel the method leaves before any
                ' status form or temporary folder is created.
                System.IO.File.WriteAllText(pathUltimaAnteprima, nomeFile)
            Else
                Exit Sub
            End If
        End If

        Dim frmS As New Strumenti.frmStatus()
        frmS.Maximum = 3
        frmS.Show()
        Application.DoEvents()

        ' Creates FolderTemp\temp and FolderTemp\temp\input, then points di back at temp. That
        ' folder is the extraction target and is deleted at the end or on abort.
        Dim di As String = System.IO.Path.Combine(Me.FolderTemp, "temp")
        System.IO.Directory.CreateDirectory(di)
        di = System.IO.Path.Combine(Me.FolderTemp, "temp\input")
        System.IO.Directory.CreateDirectory(di)
        di = System.IO.Path.Combine(Me.FolderTemp, "temp")

        ' Clearing Err here keeps an error skipped earlier (for example in the dialog or folder
        ' creation) from being taken as an extraction failure by the check below.
        Err.Clear()
        ' The extension passed is everything from the last dot, so "casa.RelX" gives ".RelX". A
        ' False result is turned into a raised error so IO_ImportazioneInterrotta sees it.
        If Not Strumenti.Zip.Decomprimi(di, Mid(nomeFile, InStrRev(nomeFile, ".")), nomeFile, False, False, Nothing) Then Err.Raise(vbObjectError, , "Non riesco a decomprimere " & nomeFile)
        If IO_ImportazioneInterrotta(di, frmS) Then Exit Sub

        frmS.Text = My.Resources.Importazione_disegno_edificio
        frmS.Refresh()
        Application.DoEvents()

        Ig1.IO_CaricaFast(System.IO.Path.Combine(di, "ignew.xml"))
        If IO_ImportazioneInterrotta(di, frmS) Then Exit Sub
        ' The three thermal-bridge layers are looked up by name and hidden right after the drawing
        ' loads.
        Ig1.pEdificio.Layers.Item3("PontiTermici_Orizzontali").Visibile = False
        Ig1.pEdificio.Layers.Item3("PontiTermici_OrizzontaliS").Visibile = False
        Ig1.pEdificio.Layers.Item3("PontiTermici_Verticali").Visibile = False

        frmS.Avanza(1)
        Application.DoEvents()

        Dim idEdificio As String = ""
        ' The project is read from the extracted folder, not from the program's project folder.
        Dim prog As New Archivi.clProgetto(di, False)
        prog.Carica()
        'Se il file è stato creato con una versione inferiore a 12.0 vuol dire che non è partializzato da estrarre
        If prog.VersioneTermologProgressivo <= 12 Then
            MsgBox("Il file selezionato è stato creato con una versione precedente di TERMOLOG e non può essere importato. Devi aprirlo con la nuova versione e salvarlo", vbInformation, "Attenzione")
            System.IO.Directory.Delete(di, True)
            frmS.Dispose()
            Application.DoEvents()
            pModificato = True
            TABRelazione.RaiseClick()
            Exit Sub
        End If
        ' ClGlobal is pointed at the extracted folder and project only while zones and structures
        ' are updated. The folder is then restored to the form's FolderTemp, but ClGlobal.prog
        ' stays on the imported project.
        Archivi.ClGlobal.folderTemp = di
        Archivi.ClGlobal.prog = prog
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(di, prog, True)
        Archivi.ClGlobal.folderTemp = Me.FolderTemp

        idEdificio = Ig1.pEdificio.GUID
        ' Loads the stored winter results. A Nothing outPRO_H_ZoneRiscaldate means there are none,
        ' which triggers the recalculation further down.
        Dim salva As New clSalvataggio_Progetto_H(Archivi.ClGlobal.E_QUANTO_CALCOLO.invernale, Ig1.pEdificio, prog, di, idEdificio)
        salva.CaricaDaXML()

        Dim collezionePontiTermiciDB As New Archivi.Elementi.clCollezioneOpache()
        collezionePontiTermiciDB.RetrieveFromDB(Strumenti.Programma.Nome_db, prog, False, False)

        Dim pathRelazione As String = System.IO.Path.Combine(di, "relazione.rel")
        Dim collezionePontiTermici As New Archivi.Elementi.clCollezioneOpache()
        collezionePontiTermici.RetrieveFromDB(pathRelazione, prog, False, False)

        Dim collezionefinaleTemp As New Archivi.Elementi.clCollezioneOpache()
        ' Only thermal-bridge elements (elemPONTI) from the relation whose GUID is not already in
        ' the program database are collected, so bridges already present are not written twice.
        For Each ponteT In collezionePontiTermici
            If ponteT.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.elemPONTI Then
                If Not collezionePontiTermiciDB.Contains(ponteT.GUID) Then
                    collezionefinaleTemp.Add(ponteT)
                End If
            End If
        Next

        If collezionefinaleTemp.Count > 0 Then
            For k As Integer = 0 To collezionefinaleTemp.Count - 1
                ' Id is reset to 0 before each collected bridge is written to the program
                ' database.
                collezionefinaleTemp(k).Id = 0
                collezionefinaleTemp(k).writeOnDB(Strumenti.Programma.Nome_db, True, False, False, Nothing)
            Next
        End If

        Dim c As New Archivi.Elementi.Comune()
        ' The municipality is read from the extracted relation. Its TRif becomes both the plant's
        ' outdoor design temperature and the external temperature of every imported room.
        c.RetrieveFromDb(prog.Comune, pathRelazione, Nothing)
        Dim tRifCittadiProgetto As Single = c.TRif

        ' Fixed starting values: 80 flow temperature and 15 temperature difference, whatever the
        ' imported project holds.
        Ig1.pImpianto.TMandata = 80.0F
        Ig1.pImpianto.DeltaT = 15.0F
        Ig1.pImpianto.Impianto_CAP = c.CAP
        Ig1.pImpianto.Impianto_Provincia = c.Provincia
        Ig1.pImpianto.Impianto_Comune = c.Nome
        Ig1.pImpianto.Altezza = c.Altezza
        Ig1.pImpianto.TempEsternaProgetto = c.TRif

        Ig1.pImpianto.Impianto_Indirizzo = prog.Indirizzo
        Ig1.pImpianto.Impianto_NumeroCivico = prog.NCivico
        Ig1.pImpianto.Impianto_Data = Now.Date
        Ig1.pImpianto.Impianto_Edificio = prog.Descrizione
        Ig1.pImpianto.Impianto_Immagine = prog.Immagine
        ' The project image is copied into the form's temp folder only if it was in the archive;
        ' otherwise only its name is kept.
        If System.IO.File.Exists(System.IO.Path.Combine(di, prog.Immagine)) Then
            FileCopy(System.IO.Path.Combine(di, prog.Immagine), System.IO.Path.Combine(Me.FolderTemp, prog.Immagine))
        End If
        Ig1.pImpianto.Impianto_Impianto = ""

        If Strumenti.Programma.ImportaAnagraficheinDB Then
            leggiAnagraficheRelazione(prog)
        End If

        'Committente
        Ig1.pImpianto.ID_DirLavImp = prog.IDDirettoreLavoriImpiantiTermici
        Ig1.pImpianto.ID_DirLavISol = prog.IDDirettoreLavoriIsolamentoEdificio
        Ig1.pImpianto.ID_ProgArch = prog.IDProgettistaArchitettonico
        Ig1.pImpianto.ID_ProgImp = prog.IDProgettistaImpiantiTermici
        Ig1.pImpianto.Id_Prop = prog.IDProprietario
        Ig1.pImpianto.Id_Comm = prog.IDCommittente
        ' Client name and address are filled only when the project has a client id; 0 leaves both
        ' fields untouched.
        If Ig1.pImpianto.Id_Comm <> 0 Then
            Dim ac As New Archivi.Elementi.clAnagrafica
            ac.RetrieveFromDbSqlce(Ig1.pImpianto.Id_Comm, False)
            Ig1.pImpianto.Impianto_Committente = CStr(ac.Titolo_Nome_e_Cognome)
            Ig1.pImpianto.Impianto_IndirizzoCommittente = ac.Indirizzo
        End If


        frmS.Text = "Importazione locali..."
        frmS.Refresh()
        Application.DoEvents()

        ' Without stored results, the B_picco of each adjoining building is recomputed and written
        ' to the relation database in the extracted folder. A full winter calculation then runs
        ' without a status window, and the results are loaded again with a fresh saver.
        If IsNothing(salva.outPRO_H_ZoneRiscaldate) Then
            Dim collzonec As New Archivi.Edificio.clCollezione_ZoneConfinanti(prog, di)
            collzonec.RetrieveFromDB_SoloEdificiConfinanti(Nothing, False)
            For Each zc As Archivi.Edificio.clZonaConfinante In collzonec
                Dim bPicco As Double = Archivi.Edificio.clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(False, prog, zc.bool_OccupazioneContinua, zc.bool_StessoFabbricato, zc.Uim, zc.Uem, CInt(zc.Pindex))
                zc.B_picco = bPicco
                zc.WriteOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(di))
            Next
            collzonec = Nothing
            Dim cc As New Termolog.clCalcoloProgetto(Ig1.pEdificio.GUID, Ig1.pEdificio, prog, di, Archivi.ClGlobal.E_QUANTO_CALCOLO.invernale, Nothing, Nothing)
            cc.mostraStato = False
            cc.Calcola()

            salva = New clSalvataggio_Progetto_H(Archivi.ClGlobal.E_QUANTO_CALCOLO.invernale, Ig1.pEdificio, prog, di, idEdificio)
            salva.CaricaDaXML()
        End If

        ' If results are still missing, rooms are taken straight from the drawing's
        ' room-definition structures. They get 0.5 air changes, 20° inside, zero loads, and the
        ' zone name, or the zone id as text when no heated zone with that id is found.
        If IsNothing(salva.outPRO_H_ZoneRiscaldate) Then
            For i As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
                For s As Integer = 0 To Ig1.pEdificio.Livelli(i).Strutture.Count - 1
                    If Ig1.pEdificio.Livelli(i).Strutture(s).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.pDefinizioneLocale Then
                        Dim st As Struttura = Ig1.pEdificio.Livelli(i).Strutture(s)
                        Dim L As New Archivi.clLocaleImpianti
                        L.GUID = st.GUID
                        L.GUIDLivello = Ig1.pEdificio.Livelli(i).GUID
                        Dim zr As New Archivi.Edificio.clZonaRiscaldata_11300(prog, di)
                        zr.readFromDB(Nothing, CInt(st.idZona), False, False)
                        If zr.Id > 0 Then
                            L.NomeZona = zr.Descrizione
                        Else
                            L.NomeZona = st.idZona.ToString()
                        End If
                        L.TempEsterna = tRifCittadiProgetto
                        L.NomeLocale = st.Codice
                        L.NRicambiAria = 0.5
                        L.Volume = st.VolumeNetto
                        L.Area = st.SuperficieUtile
                        L.TempInterna = 20.0F
                        L.Firh = 0
                        L.FiT = 0
                        L.FiV = 0
                        L.Watt = 0
                        L.Importato = True
                        Ig1.pImpianto.collLocali.Add(L)
                    End If
                Next
            Next
        Else
            'Dobbiamo ciclare per una zona, poi prima prendere la zonariscaldata e poi tutti i locali
            Dim NomeZona As String = ""

            For Each zr In salva.outPRO_H_ZoneRiscaldate
                Dim iprop As Integer
                ' Finds the 1-based position of this heated zone in the project's zone table by
                ' matching ids; the room data below is read from that position.
                For iz As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                    If prog.IstanzaProprieta.gb_Zone(iz).id = zr.Id Then
                        iprop = iz
                        Exit For
                    End If
                Next
                For Each loc As clLocale_11300 In zr.collLocali
                    Dim L As New Archivi.clLocaleImpianti
                    Dim VNetto As Double = 0
                    Dim SUtile As Double = 0
                    Dim NMin As Double = 0
                    Dim TProgetto As Double = 0
                    Dim guidLocale As String = ""
                    Dim GUIDUnita As String = ""
                    Dim NomeUnita As String = ""
                    Dim H As Double = 0
                    ' Searches the zone's room arrays (1-based) for the room id. A match with an
                    ' empty GUID gets a fresh one, so every matched room is kept; unmatched rooms
                    ' leave guidLocale empty and are skipped below.
                    For i As Integer = 1 To prog.IstanzaProprieta.gb_Zone(iprop).numLoc
                        If prog.IstanzaProprieta.gb_Zone(iprop).idLocale(i) = loc.Id Then
                            VNetto = prog.IstanzaProprieta.gb_Zone(iprop).Locali_Vnetto(i)
                            SUtile = prog.IstanzaProprieta.gb_Zone(iprop).Locali_Sutile(i)
                            NMin = prog.IstanzaProprieta.gb_Zone(iprop).Locali_NMin(i)
                            TProgetto = prog.IstanzaProprieta.gb_Zone(iprop).Locali_Tprogetto_H(i)
                            guidLocale = prog.IstanzaProprieta.gb_Zone(iprop).Locali_GUID(i)
                            GUIDUnita = prog.IstanzaProprieta.gb_Zone(iprop).GUIDUI_ZR
                            If prog.IstanzaProprieta.gb_Zone(iprop).GUIDUI_ZR <> "" Then
                                ' The unit name is looked up in the drawing only when the zone has
                                ' a unit GUID; otherwise Unita stays empty.
                                NomeUnita = Ig1.pEdificio.UnitàImmobiliari.Find(prog.IstanzaProprieta.gb_Zone(iprop).GUIDUI_ZR).Nome
                            End If
                            H = prog.IstanzaProprieta.gb_Zone(iprop).Locali_Hnetta(i)
                            If guidLocale = "" Then guidLocale = System.Guid.NewGuid.ToString()
                            Exit For
                        End If
                    Next

                    If guidLocale <> "" Then
                        L.GUID = guidLocale
                    Else
                        Continue For
                    End If

                    ' The level defaults to the first one. Exit For leaves only the inner loop, so
                    ' the search carries on through the remaining levels and a later match would
                    ' overwrite it.
                    L.GUIDLivello = Ig1.pEdificio.Livelli(0).GUID
                    For i As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
                        For s As Integer = 0 To Ig1.pEdificio.Livelli(i).Strutture.Count - 1
                            If Ig1.pEdificio.Livelli(i).Strutture(s).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.pDefinizioneLocale Then
                                If Ig1.pEdificio.Livelli(i).Strutture(s).GUID = L.GUID Then
                                    L.GUIDLivello = Ig1.pEdificio.Livelli(i).GUID
                                    Exit For
                                End If
                            End If
                        Next
                    Next

                    L.Unita = NomeUnita
                    L.GUIDUnita = GUIDUnita
                    L.NomeZona = zr.Descrizione
                    L.TempEsterna = tRifCittadiProgetto
                    L.NomeLocale = loc.Descrizione
                    L.NRicambiAria = NMin
                    L.Volume = VNetto
                    L.Area = SUtile
                    L.TempInterna = TProgetto
                    L.Firh = loc.outPRO_H.Fi_rh
                    L.FiT = loc.outPRO_H.Fiw
                    L.FiV = loc.outPRO_H.Fi_v
                    ' The room power is the sum of the three loads, with the transmission load
                    ' taken from Fiw. For example, 300 + 1200 + 500 gives 2000.
                    L.Watt = L.Firh + L.FiV + L.FiT
                    L.HNetta = H
                    L.Importato = True
                    Ig1.pImpianto.collLocali.Add(L)
                Next
            Next
        End If

        frmS.Avanza(1)
        Application.DoEvents()

        ' Building-element layers are hidden so that the plant layers enabled below stand out on
        ' the imported drawing.
        Ig1.pEdificio.Layers.NascondiLayer("Ostacoli")
        Ig1.pEdificio.Layers.NascondiLayer("Alberi")
        Ig1.pEdificio.Layers.NascondiLayer("Pilastri")
        Ig1.pEdificio.Layers.NascondiLayer("Parapetti")
        Ig1.pEdificio.Layers.NascondiLayer("pavimenti")
        Ig1.pEdificio.Layers.NascondiLayer("soffitti")
        Ig1.pEdificio.Layers.NascondiLayer("coperture")
        Ig1.pEdificio.Layers.NascondiLayer("PontiTermici_Orizzontali")
        Ig1.pEdificio.Layers.NascondiLayer("PontiTermici_Verticali")

        For k As Integer = 0 To Ig1.pEdificio.Layers.Count - 1
            ' Names must match exactly; each listed plant layer is made visible, snappable and
            ' selectable, and other layers keep their state.
            Select Case Ig1.pEdificio.Layers(k).Nome

                Case "Impianto",
                  "Collettori",
                  "Tubi",
                  "Radiatori",
                  "Ventilconvettori",
                  "Pannelli",
                  "Adduzioni",
                  "Altro"

                    Ig1.pEdificio.Layers(k).Visibile = True
                    Ig1.pEdificio.Layers(k).Snap = True
                    Ig1.pEdificio.Layers(k).Selezionabile = True
            End Select
        Next

        ' Controls are refreshed and the drawing redrawn before the extracted folder is deleted
        ' and the status form closed.
        Ig1.Edificio_AggiornaControlli()
        Ig1.Aggiorna(True)
        System.IO.Directory.Delete(di, True)

        frmS.Dispose()
        Application.DoEvents()

        pModificato = True
        ' Switches to the calculation tab only when it is not already selected.
        If TABCalcolo IsNot RibbonControl2.SelectedRibbonTabItem Then TABCalcolo.RaiseClick()
    End Sub
#End Region

    ''' <summary>
    ''' Returns False when no error is pending. Otherwise it shows Err.Description, tries to delete
    ''' the temp folder, closes the status form and returns True so the caller exits. Err itself is
    ''' not cleared here.
    ''' </summary>
    Private Function IO_ImportazioneInterrotta(ByVal di As String, ByVal frmS As Strumenti.frmStatus) As Boolean
        If Err.Number = 0 Then Return False
        MsgBox(Err.Description, vbExclamation, "Attenzione")
        ' The folder deletion is wrapped so that a failure to delete does not prevent closing the
        ' status form and returning True.
        Try
            System.IO.Directory.Delete(di, True)
        Catch
        End Try
        frmS.Dispose()
        Application.DoEvents()
        Return True
    End Function

    Private Sub btnZoomTutto_Click(sender As Object, e As EventArgs) Handles btnImpianto_ZoomTutto.Click
        Ig1.Zoom_Tutto()
    End Sub

    Private Sub btnHome_Nuovo_Click(sender As Object, e As EventArgs) Handles btnHome_Nuovo.Click
        Impianto_Nuovo()
    End Sub

    Private Sub btnHome_Apri_Click(sender As Object, e As EventArgs) Handles btnHome_Apri.Click
        ' Opening with an empty path is left to Impianto_Apri to handle.
        Impianto_Apri("")
    End Sub

    Private Sub btnArchivi_ValvoleTermostatiche_Click(sender As Object, e As EventArgs) Handles btnArchivi_ValvoleTermostatiche.Click
        ' Errors from the key check or the dialog are skipped, so the handler returns quietly if
        ' either fails.
        On Error Resume Next
        controllaChiaveNelProgramma()
        ' Opens the archive view for thermostatic valves and lockshields through the E_VIEW
        ' constructor rather than the structure-type one used for floors.
        Dim frm As New frmView(frmView.E_VIEW.VALVOLE_DETENTORI)
        frm.ShowDialog()
    End Sub

    Private Sub btnArchivi_Ripartitori_Click(sender As Object, e As EventArgs) Handles btnArchivi_Ripartitori.Click
        On Error Resume Next
        controllaChiaveNelProgramma()
        ' Same pattern as the valves archive, with the heat cost allocator view.
        Dim frm As New frmView(frmView.E_VIEW.RIPARTITORI)
        frm.ShowDialog()
    End Sub

End Class
End Namespace
