' Opens a saved plant project in the main plant form and refreshes plant components from the
' component archive. Opening unpacks the project into the temp folder and rebuilds the building
' from ignew.xml. It then loads the plant, or creates impiantonew.xml when that file is missing,
' in which case the building levels and DXF backgrounds are rebuilt from the plant's own levels.
' Next it refreshes pipe data, checks the report database and converts it with an external tool
' when it cannot be opened, then rebuilds the calculation tree and the views. Both archive refresh
' routines cache one archive record per idDB and per component kind, so each id is read at most
' once per run.
Imports System.Math
Imports System.Windows.Forms

Imports devDept.Eyeshot.Control

Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Translators
Imports devDept.Serialization
Imports devDept.CommandLine
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports System.IO
Imports TERMOLOG.Archivi.Edificio
Imports System.Diagnostics.Process
Imports TERMOLOG_WP
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi.DXF.CoordinatesCollector
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports System.Xml
Imports devDept.Eyeshot.Labels.LabelStyle
Imports Environment = System.Environment
Imports System.Data.OleDb
Imports TERMOLOG.Moduli
Imports TERMOLOG.Archivi.clHelperDBSqlCE
Imports TERMOLOG.Archivi.Edificio.EdificioSerializzabile
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti.Listini
Imports devDept.Eyeshot.Entities.Mesh
Imports devDept.Geometry.Mesh
Imports devDept.Geometry.Mesh.Polyhedron
Imports devDept.Geometry.Mesh.Polyhedron.Solid
Imports StructureTools.Services.Planarity
Imports StructureTools
Imports StructureTools.Services
Imports TERMOLOG.Strumenti.frmLogica
Imports TERMOLOG.Archivi.clCanale.Vertice
Imports TERMOLOG.Archivi.clCanale.Segmento
Imports TERMOLOG.Archivi.clCanale
Imports devDept.CustomAttributes
Imports devDept.Eyeshot.Translators.WriteFaceted
Imports System.Data.SqlServerCe.SqlCeType
Imports devDept.Geometry.Vector
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.clImpianto2
Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Returns True when the plant has been loaded and shown. An empty filename first closes the
    ''' current plant through Impianto_Chiudi(False), then asks the user for an .ImY file; closing
    ''' refused or dialog cancelled both give False. A name passed in is opened directly, without
    ''' the close step. Each later step reads files from FolderTemp, so the project must be unpacked
    ''' before any XML is read.
    ''' </summary>
    Private Function Impianto_Apri(Optional ByVal filename As String = "") As Boolean

        ' Any failing statement jumps to Errore: the error is shown, a new empty plant replaces the
        ' half-loaded one and the function returns False. Otherwise it returns False only at the
        ' explicit Return False points, and it reaches Return True.
        On Error GoTo Errore
        '************************************************************************************************
        'VERIFICA ESPLICITA DELLA CHIAVE
        '************************************************************************************************

        controllaChiaveNelProgramma()
        '*************************************************************************************************
        '*************************************************************************************************
        ' SCEGLIE IL FILE DI CUI MOSTRARE IL PROGRAMMA
        '*************************************************************************************************
        Dim filnamebasename As Boolean
        ' Both flags start False. nuovoGlobal becomes True only when impiantonew.xml has just been
        ' created, and it triggers the level rebuild below. filnamebasename becomes True only
        ' after a successful format conversion, and it makes the method save the plant at the end.
        Dim nuovoGlobal As Boolean

        Dim fileToOpen = filename
        If filename = "" Then
            If Not Impianto_Chiudi(False) Then
                Return False
            End If
            Dim ofd As New OpenFileDialog
            ofd.Title = My.Resources.Seleziona_l_impianto_da_aprire
            ofd.InitialDirectory = Folder_Progetti()
            ofd.Filter = My.Resources.Impianto_ImY_ImY
            ofd.DefaultExt = ".ImY"
            If Not ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Return False
            Else
                fileToOpen = ofd.FileName
            End If
        End If
        ' The chosen name becomes the current plant before unpacking. A successful conversion
        ' below replaces it with the converted file path, and the error handler resets it to
        ' empty.
        pNomeImpiantoCorrente = fileToOpen

        '*************************************************************************************************
        '*************************************************************************************************
        ' DECOMPRIME IL FILE NELLA CARTELLA SYSTEMP
        '*************************************************************************************************
        IO_DecomprimiProgettoCorrente()

        ' A fresh building is created and cleared before ignew.xml is read, so nothing from the
        ' previously open project stays in Ig1's building.
        Ig1.pEdificio = New Archivi.Edificio.Edificio(False)
        Ig1.IO_PulisciEFormatta()


        Ig1.IO_CaricaFast(IO.Path.Combine(FolderTemp, "ignew.xml"))

        Ig1.Edificio_AggiornaControlli()

        '**********************************************************************************
        ' LEGGE IL MODELLO E STRUTTURA DELL'EDIFICIO DA FILE E ASSEGNA LE ENTITY CON NOME ALLE VARIABILI LOCALI
        '**********************************************************************************


        Ig1.progettoCorrente = New clProgetto(FolderTemp, False)

        Dim fileImpianto = Path.Combine(FolderTemp, "impiantonew.xml")

        ' When impiantonew.xml is already in the temp folder, this branch loads nothing. Otherwise
        ' impianto.xml is copied to the new name and a fresh clImpianto2 is loaded from the copy,
        ' so the original impianto.xml is left as it was.
        If File.Exists(fileImpianto) Then

        Else
            nuovoGlobal = True
            FileCopy(Path.Combine(FolderTemp, "impianto.xml"), fileImpianto)

            Ig1.pImpianto = New clImpianto2()
            Ig1.pImpianto.caricaImpianto(fileImpianto)

        End If


        ' The building's levels are replaced by one new Livello per plant level, in the same
        ' order. Each gets the plant level's name, and its Quota becomes hNetta. A DXF background
        ' is deep-copied only when the plant level has one.
        If nuovoGlobal Then
            Ig1.pEdificio.Livelli.Clear()
            For dd = 0 To Ig1.pImpianto.collLivelli.Count - 1
                Dim nuovoL As New Archivi.Edificio.Livello
                nuovoL.Nome = Ig1.pImpianto.collLivelli(dd).Nome
                nuovoL.hNetta = Ig1.pImpianto.collLivelli(dd).Quota

                If Not Ig1.pImpianto.collLivelli(dd).SfondoDXF Is Nothing Then
                    nuovoL.SfondoDXF = New SfondoDXF
                    nuovoL.SfondoDXF.ColoreGrigio = Ig1.pImpianto.collLivelli(dd).ColoreGrigio
                    nuovoL.SfondoDXF.UsaColoreGrigio = Ig1.pImpianto.collLivelli(dd).UsaColoreGrigio
                    Dim sfSource = Ig1.pImpianto.collLivelli(dd).SfondoDXF.FileName
                    ' Only the file name of the background is kept and re-rooted in the temp
                    ' folder. For example, a source path ending in \old\pianta.dxf becomes
                    ' FolderTemp\pianta.dxf.
                    sfSource = Path.Combine(FolderTemp, System.IO.Path.GetFileName(sfSource))
                    nuovoL.SfondoDXF.SetFileName(sfSource)
                    nuovoL.SfondoDXF.ListaLayerDXF = New List(Of LayerDXF)
                    For layers = 0 To Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLayerDXF.Count - 1
                        Dim nuovoL2 As New LayerDXF()
                        nuovoL2.Bloccato = False
                        nuovoL2.Colore = System.Drawing.Color.Black
                        ' Every copied layer gets a new GUID, black colour and unlocked state.
                        ' Only the name and the visibility come from the source layer.
                        nuovoL2.GUID = System.Guid.NewGuid.ToString
                        nuovoL2.Nome = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLayerDXF(layers).Nome
                        nuovoL2.Visibile = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLayerDXF(layers).Visibile
                        nuovoL.SfondoDXF.ListaLayerDXF.Add(nuovoL2)
                    Next

                    nuovoL.SfondoDXF.ListaLinee = New CoordinatesCollector.LineaDXF(Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee.Count) {}

                    ' Each line is rebuilt as a new LineaDXF with its fields copied one by one, so
                    ' the building's array holds its own line objects rather than the plant's.
                    For c = 0 To Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee.Count - 1
                        Dim pl = New LineaDXF
                        pl.Layer = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee(c).Layer
                        pl.Colore = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee(c).Colore
                        pl.p1 = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee(c).p1
                        pl.p2 = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee(c).p2
                        pl.Spessore = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee(c).Spessore
                        pl.TipoLinea = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee(c).TipoLinea
                        pl.Vista = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListaLinee(c).Vista
                        nuovoL.SfondoDXF.ListaLinee(c) = pl
                    Next
                    nuovoL.SfondoDXF.ListTesti = New List(Of CoordinatesCollector.TestoDXF)
                    ' Texts are copied the same way: a new TestoDXF for each source text, with
                    ' layer, colour, position, font, rotation, alignment and content taken from
                    ' the source.
                    For t = 0 To Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti.Count - 1
                        Dim testo = New CoordinatesCollector.TestoDXF
                        testo.Layer = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti(t).Layer
                        testo.Colore = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti(t).Colore
                        testo.p = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti(t).p
                        testo.Font = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti(t).Font
                        testo.Rotazione = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti(t).Rotazione
                        testo.AllineaH = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti(t).AllineaH
                        testo.AllineaV = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti(t).AllineaV
                        testo.Testo = Ig1.pImpianto.collLivelli(dd).SfondoDXF.ListTesti(t).Testo
                        nuovoL.SfondoDXF.ListTesti.Add(testo)
                    Next
                End If

                Ig1.pEdificio.Livelli.Add(nuovoL)
                ' Rooms that pointed at the old plant level's GUID are re-pointed to the new
                ' building level. For example, every room whose GUIDLivello equals plant level A's
                ' GUID now carries nuovoL.GUID. This must run after nuovoL is created and before
                ' the next level is handled.
                For g = 0 To Ig1.pImpianto.collLocali.Count - 1
                    If Ig1.pImpianto.collLocali(g).GUIDLivello = Ig1.pImpianto.collLivelli(dd).GUID Then
                        Ig1.pImpianto.collLocali(g).GUIDLivello = nuovoL.GUID
                    End If
                Next
            Next
            ' The building controls are refreshed again because Livelli was replaced after the
            ' first refresh.
            Ig1.Edificio_AggiornaControlli()
            Dim ipr = Path.Combine(Global.My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My termolog 2\Archivi")
            ipr = Path.Combine(ipr, "impianti.mdb")

        End If


        ' On every open, pipe data is refreshed from the archive with no prompt and no message,
        ' unlike the full refresh below.
        AggiornaImpiantoDaArchiviSoloTubi()

        ClGlobal.folderTemp = FolderTemp


        ' The report control, when present, gets the loaded plant and the temp folder before
        ' New_Load runs.
        If Not ctrRelazione1 Is Nothing Then
            ctrRelazione1.Impianto = Ig1.pImpianto
            ctrRelazione1.FolderTemp = FolderTemp
            ctrRelazione1.New_Load()
        End If


        Compatibilita_verifica()


        Dim nuovoName = Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp)


        ' The report database is only checked when its file exists in the temp folder. If it
        ' opens, it is closed again at once; if it stays closed, the external conversion below
        ' runs.
        If File.Exists(nuovoName) Then
            Dim oldname = pNomeImpiantoCorrente
            Dim cnew As SqlCeConnection
            ApriConnessione(cnew, nuovoName, True)


            If cnew.State = ConnectionState.Closed Then
                ' Old result markers are deleted first, so the .ok or .ko file found afterwards
                ' can only come from this run of the converter.
                Dim nomeFileKO = Path.Combine(FolderTemp, "traduzione.ko")
                If File.Exists(nomeFileKO) Then
                    File.Delete(nomeFileKO)
                End If
                Dim nomeFileOK = Path.Combine(FolderTemp, "traduzione.ok")
                If File.Exists(nomeFileOK) Then
                    File.Delete(nomeFileOK)
                End If
                Dim p As New Process
                p.StartInfo.FileName = Path.Combine(Global.My.Application.Info.DirectoryPath, "TERMOLOG.OnBoardingFile.exe")
                ' The converter receives the temp folder, the plant name taken before the open
                ' attempt, and 1. WaitForExit blocks the form until the converter ends.
                p.StartInfo.Arguments = """" & FolderTemp & """ """ & oldname & """ 1"""
                p.Start()
                p.WaitForExit()
                ' A .ok marker means success. The converted path is then read from
                ' dbaccess.exe.txt and becomes both PathRelXCorrente and the current plant name,
                ' and the stale temporary report file is deleted.
                If File.Exists(nomeFileOK) Then
                    nuovoName = Path.Combine(FolderTemp, "dbaccess.exe.txt")
                    If File.Exists(nuovoName) Then
                        oldname = File.ReadAllText(nuovoName)
                        If File.Exists(PathRelXCorrente_Temp) Then File.Delete(PathRelXCorrente_Temp)
                        PathRelXCorrente = oldname
                        filnamebasename = True
                        pNomeImpiantoCorrente = oldname
                        'salva tutto il file, così che poi i file temporanei li cancello dalla cartella temp e sono sicuro di non avere problemi
                    End If

                Else
                    ' Without a .ok marker, a new empty plant replaces the half-loaded one and the
                    ' method returns False. The warning is shown only when the converter left a
                    ' .ko marker; with no marker at all the failure is silent.
                    If File.Exists(nomeFileKO) Then
                        MsgBox("Non sono riuscito a tradurre il file nel nuovo formato.", MsgBoxStyle.Exclamation, "Attenzione")
                        Impianto_Nuovo()

                        Return False
                    Else
                        Impianto_Nuovo()

                        Return False
                    End If

                End If
            Else
                ' The open connection was only a probe of the report database, so it is closed
                ' here.
                cnew.Close()
            End If


        End If

        ' The refreshes run only after the plant, the building and the report data are final.
        Armonizza()

        Ig1.Aggiorna(True)

        form_Aggiorna()




        IO_PushFile(False)
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".imy")
        form_AggiornaCaptionMDI()
        'apre il tab calcolo
        Me.TABCalcolo.RaiseClick(eEventSource.Code)
        ' The modified flag is reset after the refresh calls above, so the freshly opened plant
        ' starts as unmodified.
        pModificato = False
        ' The calculation object is built on the final Ig1.pImpianto and its tree is created
        ' before the views are refreshed again.
        Ig1.pCalcoliImpianto = New clCalcoliImpianto(Ig1.pImpianto)
        Ig1.pCalcoliImpianto.calcolo_CreaAlbero(False)
        Ig1.Aggiorna(False)
        Ig1.btnEdificio_Refresh.PerformClick()

        ' Tag is "A" only while Checked is assigned and is cleared right after. Any code that
        ' reads the button's Tag during that change sees the marker.
        btnImpianto_Pannello_Esecutivo.Tag = "A"
        btnImpianto_Pannello_Esecutivo.Checked = Ig1.pImpianto.inEsecutivo
        btnImpianto_Pannello_Esecutivo.Tag = ""
        IG_VisualizzaEsecutivo()
        ' A converted project is saved straight away under the new path taken from
        ' dbaccess.exe.txt.
        If filnamebasename Then
            Impianto_Salva(False)
        End If

        Return True
Errore:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Attenzione")
        pNomeImpiantoCorrente = ""
        Impianto_Nuovo()
        Return False

    End Function

    ''' <summary>
    ''' Asks for confirmation, then overwrites each plant object of a known kind with its archive
    ''' record. Kinds are pipe, bend, T, valve, tap, manifold, radiator, panel and fan coil. Any
    ''' error jumps to Errore, shows its description and skips RicalcolaCodici and the final
    ''' message.
    ''' </summary>
    Private Sub AggiornaImpiantoDaArchivi()
        On Error GoTo Errore


        If MsgBox(My.Resources.String2, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
            Exit Sub
        End If
        ' There is one cache per component kind, keyed by idDB. The same idDB under two kinds is
        ' read twice, once for each kind.
        Dim dizionarioDB2 As Dictionary(Of Integer, clCollettore) = New Dictionary(Of Integer, clCollettore)
        Dim dizDB As Dictionary(Of Integer, clTubo) = New Dictionary(Of Integer, clTubo)
        Dim dizDBCurve As Dictionary(Of Integer, clCurva) = New Dictionary(Of Integer, clCurva)
        Dim dizDBT As Dictionary(Of Integer, clT) = New Dictionary(Of Integer, clT)
        Dim dizDBrub As Dictionary(Of Integer, clRubinetto) = New Dictionary(Of Integer, clRubinetto)
        Dim dizDBVal As Dictionary(Of Integer, clValvola) = New Dictionary(Of Integer, clValvola)
        Dim dizDBVenti As Dictionary(Of Integer, clVentilconvettore) = New Dictionary(Of Integer, clVentilconvettore)
        Dim dizDBRad As Dictionary(Of Integer, clRadiatore) = New Dictionary(Of Integer, clRadiatore)
        Dim dizDBPann As Dictionary(Of Integer, clPannello) = New Dictionary(Of Integer, clPannello)

        For t = 0 To Ig1.pImpianto.collOggetti.Count - 1
            ' Select Case True runs the first case whose flag is True, so an object whose flags
            ' match several kinds is handled only as the first of them.
            Select Case True
                Case Ig1.pImpianto.collOggetti(t).isTubo
                    Dim il1 As clTubo = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clTubo
                    ' Example: three pipes with idDB 12 cause one readFromDB(12). The first pipe
                    ' stores the record in the cache, and the other two reuse it; all three are
                    ' then updated from the same record.
                    If Not dizDB.ContainsKey(il1.idDB) Then
                        tuDB = New clTubo()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDB.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDB.Item(il1.idDB)
                    End If
                    ' As in the pipes-only refresh, the copy happens only when the archive
                    ' record has a positive idDB.
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

                Case Ig1.pImpianto.collOggetti(t).isCurva
                    Dim il1 As clCurva = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clCurva
                    If Not dizDBCurve.ContainsKey(il1.idDB) Then
                        tuDB = New clCurva()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDBCurve.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDBCurve.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

                Case Ig1.pImpianto.collOggetti(t).isT
                    Dim il1 As clT = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clT
                    If Not dizDBT.ContainsKey(il1.idDB) Then
                        tuDB = New clT()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDBT.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDBT.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

                Case Ig1.pImpianto.collOggetti(t).isUnaValvola
                    Dim il1 As clValvola = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clValvola
                    If Not dizDBVal.ContainsKey(il1.idDB) Then
                        tuDB = New clValvola()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDBVal.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDBVal.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

                Case Ig1.pImpianto.collOggetti(t).isRubinetto
                    Dim il1 As clRubinetto = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clRubinetto
                    If Not dizDBrub.ContainsKey(il1.idDB) Then
                        tuDB = New clRubinetto()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDBrub.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDBrub.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

                Case Ig1.pImpianto.collOggetti(t).isCollettore
                    Dim il1 As clCollettore = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clCollettore
                    If Not dizionarioDB2.ContainsKey(il1.idDB) Then
                        tuDB = New clCollettore()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizionarioDB2.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizionarioDB2.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

                Case Ig1.pImpianto.collOggetti(t).isRadiatore
                    Dim il1 As clRadiatore = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clRadiatore
                    If Not dizDBRad.ContainsKey(il1.idDB) Then
                        tuDB = New clRadiatore()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDBRad.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDBRad.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

                Case Ig1.pImpianto.collOggetti(t).isPannello
                    Dim il1 As clPannello = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clPannello
                    If Not dizDBPann.ContainsKey(il1.idDB) Then
                        tuDB = New clPannello()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDBPann.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDBPann.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

                Case Ig1.pImpianto.collOggetti(t).isVentilConvettore
                    Dim il1 As clVentilconvettore = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clVentilconvettore
                    If Not dizDBVenti.ContainsKey(il1.idDB) Then
                        tuDB = New clVentilconvettore()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDBVenti.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDBVenti.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then il1.CopiaDa(tuDB)

            End Select



        Next

        ' Codes are recomputed once, after all copies, and only when the loop finished without
        ' error.
        Ig1.pImpianto.RicalcolaCodici()
        MsgBox(My.Resources.String1, MsgBoxStyle.Information, My.Resources.ATTENZIONE)
        Exit Sub
Errore:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.ATTENZIONE)

    End Sub
    ''' <summary>
    ''' Updates only pipes, with the same per-idDB cache as the full refresh. On Error Resume Next
    ''' skips any failing statement and carries on with the next one, so no error ever leaves this
    ''' routine.
    ''' </summary>
    Private Sub AggiornaImpiantoDaArchiviSoloTubi()
        On Error Resume Next
        Dim dizDB As Dictionary(Of Integer, clTubo) = New Dictionary(Of Integer, clTubo)

        For t = 0 To Ig1.pImpianto.collOggetti.Count - 1
            Select Case True
                Case Ig1.pImpianto.collOggetti(t).isTubo
                    Dim il1 As clTubo = Ig1.pImpianto.collOggetti(t)
                    Dim tuDB As clTubo
                    If Not dizDB.ContainsKey(il1.idDB) Then
                        tuDB = New clTubo()
                        tuDB.readFromDB(Ig1.pImpianto.collOggetti(t).idDB, Nothing)
                        dizDB.Add(il1.idDB, tuDB)
                    Else
                        tuDB = dizDB.Item(il1.idDB)
                    End If
                    If tuDB.idDB > 0 Then
                        il1.CopiaDa(tuDB)
                    End If

                ' Every object that is not a pipe is left untouched.
                Case Else

            End Select
        Next
    End Sub

End Class
End Namespace
