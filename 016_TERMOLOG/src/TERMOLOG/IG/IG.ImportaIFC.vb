#Region "Imports"

Imports devDept.Eyeshot
Imports WW.Math
Imports WW.Math.Geometry
Imports devDept.Graphics
Imports RensaTra
Imports TERMOLOG.Archivi
Imports System.Math
Imports TERMOLOG.Archivi.ElementiGrafici
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports WW.Math.Interpolation
Imports System.Drawing.Drawing2D
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Cad.IO
Imports Newtonsoft.Json
Imports devDept.Compression.ZipLib
Imports System.IO

#End Region

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs the whole import on the UI thread and pumps messages with Application.DoEvents so the
    ''' status form keeps repainting. The caller passes either an .ifc or a .json path. A cancelled
    ''' dialog, a failed converter install or a missing JSON ends the method before the levels are
    ''' touched, although the dialog choices may already have been stored in pEdificio.IFC.
    ''' </summary>
    Public Sub IFC_ImportaIFC(nomeFile As String)
        'controllo se è presente il programma che legge gli ifc.
        '1. estrae in json
        '2. genera un bmp nella directory con la pianta allineata primo piano
        '3. dal bmp genera jpg alla stessa scala.
        'importo il file
        Dim numLivello As Integer
        ' Counters for default record names such as "Serramento (n)" and "Porta (n)". Unlike
        ' numFinestre and numPorte, they grow only when a name has to be made up, and they are not
        ' reset between levels.
        Dim numSerramento As Integer
        Dim numPorta As Integer
        ' Set when a material created from an IFC layer lacks Lambda, Capacita or Ro. It triggers
        ' the warning shown at the very end of the import.
        Dim erroreMateriali As Boolean
        ' Passed to IFC_CreaMaterialeDaStrato and read right after each call: a non-zero value
        ' makes the code load that DB material instead of the freshly built one.
        Dim newIdMateriale As Integer
        ' Position in opaca.Materiali where the next IFC layer is written. It depends on whether
        ' the layers are appended or inserted after the first surface resistance.
        Dim indiceMateriale As Integer
        ' Raised when a level's net height is replaced by a height taken from its rooms or
        ' ceilings.
        Dim myMsgBoxImporta As Boolean

        'carico le variabili IFC così se ho già importato imposto quelle dell'ultima volta
        Dim frmImportaIFC As New frmImportaIFC
        ' The dialog is seeded with the previous import's settings from pEdificio.IFC. An empty
        ' IFC.nomeFile marks a first import: association then defaults to whether the project
        ' already has structures, and deleting the IFC materials is proposed.
        frmImportaIFC.nomeIFC = nomeFile
        frmImportaIFC.Importa_AssociaStrutture = IIf(pEdificio.IFC.nomeFile = "", ClGlobal.prog.IstanzaProprieta.gb_numStrutture > 0, pEdificio.IFC.Associa)
        frmImportaIFC.Importa_EliminaMateriali = pEdificio.IFC.nomeFile = ""
        frmImportaIFC.Importa_UsaDizionarioPerIMateriali = pEdificio.IFC.UsaDizionarioMateriali
        frmImportaIFC.Importa_RiusaMateriali = pEdificio.IFC.SovraScriviMateriali
        frmImportaIFC.Importa_Strutture = pEdificio.IFC.ImportaStratigrafie
        frmImportaIFC.HaStrutture = ClGlobal.prog.IstanzaProprieta.gb_numStrutture > 0
        frmImportaIFC.Importa_Raccorda = pEdificio.IFC.Raccorda
        frmImportaIFC.Importa_Spezza = pEdificio.IFC.Spezza
        frmImportaIFC.Importa_LCatturaIntersezione = pEdificio.IFC.LCatturaIntersezione
        frmImportaIFC.Importa_ViewIFC = pEdificio.IFC.Importa_ViewIFC
        ' Only OK copies the choices back. EliminaMateriali is recomputed from the first-import
        ' test rather than read from the dialog. ImportaSNullo is forced to True, so
        ' zero-thickness slabs and walls are kept with a placeholder thickness instead of being
        ' dropped.
        If frmImportaIFC.ShowDialog = DialogResult.OK Then
            pEdificio.IFC.Associa = frmImportaIFC.Importa_AssociaStrutture
            pEdificio.IFC.ImportaStratigrafie = frmImportaIFC.Importa_Strutture
            pEdificio.IFC.EliminaMateriali = pEdificio.IFC.nomeFile = ""
            pEdificio.IFC.SovraScriviMateriali = frmImportaIFC.Importa_RiusaMateriali
            pEdificio.IFC.UsaDizionarioMateriali = frmImportaIFC.Importa_UsaDizionarioPerIMateriali
            pEdificio.IFC.ImportaSNullo = True
            ' Geometry-only mode holds exactly when neither structure association nor stratigraphy
            ' import was chosen.
            pEdificio.IFC.ImportaSoloLaGeometria = Not pEdificio.IFC.Associa And Not pEdificio.IFC.ImportaStratigrafie
            pEdificio.IFC.Raccorda = frmImportaIFC.Importa_Raccorda
            pEdificio.IFC.Spezza = frmImportaIFC.Importa_Spezza
            pEdificio.IFC.LCatturaIntersezione = frmImportaIFC.Importa_LCatturaIntersezione
            pEdificio.IFC.Importa_ViewIFC = frmImportaIFC.Importa_ViewIFC
        Else
            ' Cancel returns before anything else happens; the saved IFC settings keep their
            ' previous values.
            Exit Sub
        End If

        ' Stays empty when the input is already a JSON file; whatever it holds later becomes
        ' pEdificio.IFC.nomeFile.
        Dim nomeIFC As String = ""  'nome completo file ifc in caso di estensione ifc
        ' Lowercased so that ".IFC" and ".ifc" take the same branch.
        Dim estensione As String = System.IO.Path.GetExtension(nomeFile).ToLower

        If estensione = ".ifc" Then
            'estensione ifc non file json:
            'controllo prima la directory dei programmi 
            'nel caso non ci sia creo la directory e scarico il 
            'viewer/importatore

            Dim fileProgramma As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "ifcy\Logical BIM Viewer.exe")
            Dim dirProgramma As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "ifcy")
            ' The converter is needed only for .ifc input. If its folder or executable is missing,
            ' IFC_Aggiorna is asked to fetch it into that folder, and a False result aborts the
            ' import.
            If Not System.IO.Directory.Exists(dirProgramma) OrElse Not System.IO.File.Exists(System.IO.Path.Combine(dirProgramma, "Logical BIM Viewer.exe")) Then
                MsgBox("Ora scarico e installo il nuovo visualizzatore e importatore di file IFC.", MsgBoxStyle.Information, My.Resources.Attenzione)
                If Not IFC_Aggiorna(dirProgramma) Then Exit Sub
            End If

            'cancello il file json se presente (da un precedente import)
            Dim nomeFileJSON As String = System.IO.Path.ChangeExtension(nomeFile, ".json")
            ' A JSON left by an earlier run is deleted first. That way the existence check after
            ' the converter finishes can only find output produced by this run.
            If System.IO.File.Exists(nomeFileJSON) Then System.IO.File.Delete(nomeFileJSON)

            ' The converter receives the quoted IFC path, fixed numeric switches, a third switch
            ' of 1 or 0 according to Importa_ViewIFC, and the quoted INI folder. WaitForExit
            ' blocks the UI until the process ends.
            Dim proc As System.Diagnostics.Process = System.Diagnostics.Process.Start(fileProgramma, """" & nomeFile & """ 0 " & IIf(pEdificio.IFC.Importa_ViewIFC, "1", "0") & " 1 2 1" & """" & Strumenti.Programma.Folder_INI() & """")
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            proc.WaitForExit()
            ' The second run repeats the first with the third switch forced to 0, and it again
            ' waits for the process to exit.
            If pEdificio.IFC.Importa_ViewIFC Then
                'genero anche il json vuoto poichè altrimenti il programma ci mette ore a finire.
                proc = System.Diagnostics.Process.Start(fileProgramma, """" & nomeFile & """ 0 0 1 2 1""" & Strumenti.Programma.Folder_INI() & """")
                proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                proc.WaitForExit()
            End If
            ' From here on nomeFile names the JSON. The whole path is lowercased before ".ifc" is
            ' replaced, so "C:\A\House.IFC" becomes "c:\a\house.json".
            nomeIFC = nomeFile
            nomeFile = Replace(nomeFile.ToLower, ".ifc", ".json")
        End If

        ' If no JSON exists, for example because the converter produced nothing, the import ends
        ' without a message.
        If Not System.IO.File.Exists(nomeFile) Then Exit Sub
        'genero la copia bmp e jpg
        Dim nomeBmp As String = Replace(nomeFile.ToLower, ".json", ".bmp")
        ' A bitmap left beside the JSON is converted to a JPG with the same base name. A 100x100
        ' thumbnail named "*.thumb.jpg" is then made from that JPG.
        If System.IO.File.Exists(nomeBmp) Then
            Dim nomeJpg As String = Replace(nomeFile.ToLower, ".json", ".jpg")
            Dim nomeThumb As String = Replace(nomeFile.ToLower, ".json", ".thumb.jpg")
            Strumenti.Immagini.ConvertiInJPG(nomeBmp)
            Strumenti.Immagini.CreaThumbNail(nomeJpg, New System.Drawing.Rectangle(0, 0, 100, 100), nomeThumb, 0)
        End If

        ' The whole JSON is expected on its first line. Finally closes the reader even if reading
        ' or deserialization throws, and the exception then leaves the method.
        Dim sRd As New StreamReader(nomeFile)
        Dim myJson As String = ""
        Dim edificio As cl_Json_Edificio = Nothing
        Try
            myJson = sRd.ReadLine  'è una riga sola

            edificio = JsonConvert.DeserializeObject(Of cl_Json_Edificio)(myJson)
        Finally
            sRd.Close()
        End Try

        ' With no buildings an information message is shown. Otherwise only the first child of the
        ' first building is imported, as edificio0 below.
        If edificio.altriedifici.Count = 0 Then
            MsgBox(My.Resources.Il_file_IFC_non_contiene_nessu, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        'creo la prima zona se non è presente
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 0 Then
            RaiseEvent CreaZonaClimatizzata(Me, New System.EventArgs())
            clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, False)
        End If

        ' Records the imported IFC file name, so the next call's dialog treats the import as a
        ' repeat and restores these options.
        pEdificio.IFC.nomeFile = System.IO.Path.GetFileName(nomeIFC)
        'salvo le associazioni dei locali alle zone prima dell'import
        Dim Associazioni_id_GUID As New Dictionary(Of String, String)
        Dim Associazioni_id_nonGUID As New Dictionary(Of String, String)
        If progettoCorrente.IstanzaProprieta.gb_numZone > 0 OrElse progettoCorrente.IstanzaProprieta.gb_numZoneNon > 0 Then
            For Each liv In pEdificio.Livelli
                For Each s In liv.Strutture
                    Dim nome As String = ""
                    If s.IsLocale Then
                        nome = progettoCorrente.IstanzaProprieta.GetGUIDZona(s.idZona)
                        If nome <> "" AndAlso Not Associazioni_id_GUID.ContainsKey(s.GUIDIFC) Then Associazioni_id_GUID.Add(s.GUIDIFC, nome)
                    ElseIf s.IsLocaleNon Then
                        nome = progettoCorrente.IstanzaProprieta.GetGUIDZonaNon(s.idZona)
                        If nome <> "" AndAlso Not Associazioni_id_nonGUID.ContainsKey(s.GUIDIFC) Then Associazioni_id_nonGUID.Add(s.GUIDIFC, nome)
                    End If

                Next s
            Next liv
        End If

        'in questo modo evito di perdere anche tutte le associazioni dei locali a muri ecc.....
        Dim associazioniStrutture As New Dictionary(Of String, String)

        ' Snapshot of every saved structure (non-zero idDb) that has a GUIDIFC, stored as
        ' "idDb|TabellaDB|Spessore", for example "12|KS|0.3". It must be taken before
        ' Livelli.Clear and is later given to DXF_AssociaStrutture, so new structures with the
        ' same GUIDIFC can get their DB links back.
        For Each livello In pEdificio.Livelli
            For Each strut In livello.Strutture
                If strut.idDb <> 0 AndAlso Not strut.GUIDIFC = "" Then   'solo le strutture salvate
                    If Not associazioniStrutture.ContainsKey(strut.GUIDIFC) Then
                        associazioniStrutture.Add(strut.GUIDIFC, strut.idDb.ToString & "|" & strut.TabellaDB & "|" & strut.Spessore.ToString)
                    End If
                End If
            Next
        Next

        ' Modeless status window that owns the progress bar and label updated throughout the
        ' import.
        Dim frm As New Strumenti.frmStatus
        frm.Text = My.Resources.Resources.Importazione_sfondo_in_corso
        frm.TopMost = False
        frm.Show(Me)
        Application.DoEvents()

        ' Livelli.Clear has to follow the two snapshots above, which read the old levels. The bar
        ' maximum reserves six steps beyond the level count for the closing phases.
        Dim edificio0 = edificio.altriedifici(0).altriedifici(0)
        Me.pEdificio.Livelli.Clear()
        frm.ProgressBar1.Maximum = edificio0.livelli.Count + 6
        frm.ProgressBar1.Value = 0
        frm.ProgressBar1.Refresh()
        Application.DoEvents()

        Dim numStrutture As Integer
        Dim numSoffitti As Integer
        ' Door and window counters start at 1, run across all levels and feed the "poNNNN" and
        ' "seNNNN" codes.
        Dim numFinestre As Integer = 1
        Dim numPorte As Integer = 1
        ' Counts the levels as they are built; it is reset to -1 when the import ends.
        p_idLivelloCorrente = 0
        ' Hlivelli(l) will hold the quota gap between level l and the level above it. The top
        ' entry is never assigned and stays 0.
        Dim Hlivelli(edificio0.livelli.Count - 1) As Single
        'sistemo l'ordine dei livelli 
        Dim newLivelli As New List(Of cl_Json_Livello)
        For lx As Integer = 0 To edificio0.livelli.Count - 1
            Dim flag As Boolean = False 'lo devo mettere prima flag=false
            For l1 As Integer = 0 To newLivelli.Count - 1
                If edificio0.livelli(lx).quota < newLivelli(l1).quota Then
                    newLivelli.Insert(l1, edificio0.livelli(lx))
                    flag = True
                    Exit For
                End If
            Next
            If flag = False Then newLivelli.Add(edificio0.livelli(lx))
        Next
        edificio0.livelli = newLivelli
        ' With sorted quotas 0, 3000 and 6000, Hlivelli becomes 3000, 3000 and 0, still in JSON
        ' units.
        For l As Integer = 0 To edificio0.livelli.Count - 2
            Hlivelli(l) = edificio0.livelli(l + 1).quota - edificio0.livelli(l).quota
        Next

        ' f2m scales every JSON length used below. A zero factor falls back to 1, which keeps
        ' coordinates as they are.
        Dim f2m As Single = edificio.da_Lunghezza_a_Metri
        If f2m = 0 Then f2m = 1

        'prima importo l'angolo del nord !!!!!

        pEdificio.AngoloOrientamento = WW.Math.Vector2D.GetAngle(New WW.Math.Vector2D(edificio.Nord.X, edificio.Nord.Y), New WW.Math.Vector2D(0, 1)) * 180 / PI
        If Single.IsNaN(pEdificio.AngoloOrientamento) OrElse Single.IsInfinity(pEdificio.AngoloOrientamento) Then
            pEdificio.AngoloOrientamento = 0
        End If

        pEdificio.QuoteLibere = True
        ' Per-import caches of DB records: opaque structures keyed by the layer-set id (idstrati),
        ' door records and window records keyed by a "widthxheight" string, and materials keyed by
        ' layer GUID or material name. Each record is created or loaded once and then reused by
        ' id.
        Dim collOpache As New clCollezioneOpache
        Dim collPrecalcolate As New clCollezionePrecalcolate

        Dim c As New clCollezioneMateriali
        Dim clColFin As New clCollezioneFinestre(pFolderTemp)
        ' Stored as Autore on every record written by this import.
        Dim codiceCliente = Strumenti.Abilitazione.CodiceClienteStrong().ToString
        ' Minimum window length in scaled units. A window whose length is not above it gets no
        ' Finestra record and is not added to the level.
        Dim s0 As Single = 0.05
        ' Maps each distinct Tipologia found in pEdificio.Livelli to the idDb of its first
        ' structure.
        Dim IFC_Tipologia_definite_in_dialog As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
        For l As Integer = 0 To pEdificio.Livelli.Count - 1
            For i As Integer = 0 To pEdificio.Livelli(l).Strutture.Count - 1
                Dim tipologia As String = pEdificio.Livelli(l).Strutture(i).Tipologia
                If tipologia <> "" AndAlso Not IFC_Tipologia_definite_in_dialog.ContainsKey(tipologia) Then
                    IFC_Tipologia_definite_in_dialog.Add(tipologia, pEdificio.Livelli(l).Strutture(i).idDb)
                End If
            Next
        Next

        ' On a first import, the "IFC" norm entries are removed from the relational DB before the
        ' new materials are written.
        If pEdificio.IFC.EliminaMateriali Then TERMOLOG.Archivi.Elementi.clCollezioneMateriali.EliminaNormaRelazione(nomeDBRel(), "IFC")
        ' Collects the names of materials that miss a thermal property, one per line.
        ' lstwwPoligono holds the current level's room polygons and is cleared for each level.
        Dim sbErrorMat As New System.Text.StringBuilder
        Dim lstwwPoligono As New List(Of WW.Math.Geometry.Polygon2D)

        ' numLivello advances together with lIFC, because every pass ends by incrementing it, so
        ' Hlivelli(numLivello) is the gap above the level being built.
        For lIFC As Integer = 0 To edificio0.livelli.Count - 1
            Dim livelloIFC = edificio0.livelli(lIFC)
            frm.lblStato.Text = String.Format(My.Resources.Resources.Importo_il_livello_0, IFC_TrattaNome(livelloIFC.nome.Trim))
            frm.lblStato.Refresh()
            Application.DoEvents()

            Dim livello As New Archivi.Edificio.Livello
            ' The name is trimmed and passed through IFC_TrattaNome, and then a single trailing
            ' comma is dropped.
            livello.Nome = IFC_TrattaNome(livelloIFC.nome.Trim)
            'tolgo la eventuale virgola finale
            If livello.Nome.EndsWith(",") Then livello.Nome = livello.Nome.Substring(0, livello.Nome.Length - 1)
            ' hNetta starts as the floor-to-floor gap in scaled units and may be lowered later
            ' from room heights. hPav and hSof are set only after this level's slabs are read.
            livello.hNetta = Hlivelli(numLivello) * f2m
            livello.Quota = livelloIFC.quota * f2m
            livello.hPav = 0
            livello.hSof = 0
            livello.GUIDIFC = livelloIFC.guid
            livello.tipoHPav = Archivi.Edificio.Livello.E_H_PAVSOF.fissa
            livello.tipoHSof = Archivi.Edificio.Livello.E_H_PAVSOF.fissa
            ' Provisional heat-loss targets: the lowest level's floor is toward the ground and the
            ' top level's ceiling is marked terra. Both are rewritten after all levels are built.
            If lIFC = 0 Then
                livello.PavDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.terra
            Else
                livello.PavDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.nonDisperde
            End If
            If lIFC = edificio0.livelli.Count - 1 Then
                livello.SofDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.terra
            Else
                livello.SofDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.nonDisperde
            End If

            ' Keeps pEdificio.Livelli ordered by Quota. Because the JSON levels were already
            ' sorted, each new level is normally appended, and equal quotas go after the existing
            ' ones.
            Dim aggiunto As Boolean = False   'lo attacco qui senza leggere strutture senno è troppo complicato
            For j As Integer = 0 To pEdificio.Livelli.Count - 1
                If pEdificio.Livelli(j).Quota > livello.Quota Then
                    pEdificio.Livelli.Insert(j, livello)
                    aggiunto = True
                    Exit For
                End If
            Next j
            If aggiunto = False Then pEdificio.Livelli.Add(livello)

            'leggo i locali
            Dim numLocale As Integer = 1
            Dim altezzaLocaleMax As Single = 0   'uso l'altezza massima visto che poi devo tracciare il pavimento e il soffitto
            lstwwPoligono.Clear()
            For Each lc In livelloIFC.locali
                frm.lblStato.Text = String.Format(My.Resources.Resources.Importo_il_locale_0_del_livell, livello.Nome, lc.nome)
                frm.lblStato.Refresh()
                Application.DoEvents()
                numLocale += 1
                ' Each room is a closed polygon on the "Locali" layer with idDb -1 and an empty
                ' table, so it has no DB record yet. Codice keeps the raw IFC name.
                Dim struttura As New Archivi.ElementiGrafici.Struttura
                If lc.nome.Trim = "" Then lc.nome = String.Format("locale_{0}", Format(numLocale, "0000"))
                struttura.Nome = IFC_TrattaNome(lc.nome.Trim)
                struttura.Codice = lc.nome
                struttura.GUIDIFC = lc.guid
                struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.locale
                struttura.Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.POLIGONO, False, False)
                struttura.LocaleOccupatoRegolarmente = True
                For i As Integer = 0 To lc.poligono.Count - 1
                    struttura.Grafica.Punti.Add(New PointF(lc.poligono(i).X * f2m, lc.poligono(i).Y * f2m))
                Next
                ' A room is given a zone automatically only when exactly one heated zone exists;
                ' otherwise zones are linked later.
                If progettoCorrente.IstanzaProprieta.gb_numZone = 1 Then
                    struttura.idZona = progettoCorrente.IstanzaProprieta.gb_Zone(1).id
                End If
                struttura.idDb = -1
                struttura.TabellaDB = ""
                struttura.Grafica.Layer = "Locali"
                struttura.Grafica.Livello = livello.Nome
                livello.Strutture.Add(struttura)

                ' Tracked in JSON units, unlike hNetta; the check below scales it by f2m.
                altezzaLocaleMax = Max(altezzaLocaleMax, lc.altezza)

                lstwwPoligono.Add(struttura.Grafica.GetPoligono(0, 0, Nothing, False, False))

            Next lc
            ' Example: a 3000 gap and f2m 0.001 give hNetta 3.0. If the tallest room is 2700, then
            ' 3.0 > 2.7 and hNetta becomes 2.7. The top level starts at 0, so it simply takes 2.7.
            If (livello.hNetta = 0 And altezzaLocaleMax > 0) Or (livello.hNetta > 0 And livello.hNetta > altezzaLocaleMax * f2m And altezzaLocaleMax > 0) Then
                livello.hNetta = altezzaLocaleMax * f2m
                myMsgBoxImporta = True
            End If

            'leggo slabs=pavimenti e soffitti e li inserisco come strutture prima dei muri

            'tratto tutti gli strati elencandoli e li cerco nel db.
            If pEdificio.IFC.ImportaStratigrafie Then
                Dim lstIDTrattati As New List(Of Integer)
                For Each sl In livelloIFC.slabs
                    If sl.strati.Count > 0 Then
                        For Each strato In sl.strati
                            Dim nomeStrato As String

                            If strato.guid <> "" Then
                                nomeStrato = strato.guid
                            Else
                                nomeStrato = strato.materiale
                            End If
                            If Not c.Contains(nomeStrato) Then

                                ' A non-zero newIdMateriale after this call selects an existing DB
                                ' material. That material is loaded once per level (lstIDTrattati)
                                ' and given the layer's GUID and thickness, so the later lookup by
                                ' GUID finds it.
                                Dim mat As Materiale = IFC_CreaMaterialeDaStrato(strato, codiceCliente, f2m, nomeStrato, newIdMateriale, frmImportaIFC.Importa_UsaDizionarioPerIMateriali)
                                'aggiungo a c
                                Dim trovato As Boolean = False
                                If newIdMateriale <> 0 Then
                                    If Not lstIDTrattati.Contains(newIdMateriale) Then
                                        Dim mat1 As New Materiale
                                        mat1.RetrieveFromId(nomeDBRel(), newIdMateriale, True)
                                        If mat1.id > 0 Then
                                            lstIDTrattati.Add(newIdMateriale)
                                            mat1.GUID = mat.GUID
                                            mat1.Spessore = mat.Spessore
                                            c.Add(mat1)
                                            trovato = True
                                        End If
                                    End If
                                End If

                                ' When no DB material was taken, the built one is kept anyway. If
                                ' Lambda, Capacita or Ro is 0, its name is also added to the
                                ' report and the end-of-import warning is armed.
                                If Not trovato Then
                                    If mat.Lambda = 0 Or mat.Capacita = 0 Or mat.Ro = 0 Then
                                        erroreMateriali = True
                                        sbErrorMat.AppendLine(String.Format("{0}", mat.Nome))
                                    End If
                                    c.Add(mat)
                                End If

                            End If
                        Next
                    End If
                Next

                ' Same lookup and creation as for the slab layers, applied to the wall layers;
                ' keys already in c from the slabs are skipped.
                For Each sl In livelloIFC.muri
                    If sl.strati.Count > 0 Then
                        For Each strato In sl.strati
                            Dim nomeStrato As String
                            If strato.guid <> "" Then
                                nomeStrato = strato.guid
                            Else
                                nomeStrato = strato.materiale
                            End If
                            If Not c.Contains(nomeStrato) Then
                                Dim mat As Materiale = IFC_CreaMaterialeDaStrato(strato, codiceCliente, f2m, nomeStrato, newIdMateriale, frmImportaIFC.Importa_UsaDizionarioPerIMateriali)

                                'aggiungo a c
                                Dim trovato As Boolean = False
                                If newIdMateriale <> 0 Then
                                    If Not lstIDTrattati.Contains(newIdMateriale) Then
                                        Dim mat1 As New Materiale
                                        mat1.RetrieveFromId(nomeDBRel(), newIdMateriale, True)
                                        If mat1.id > 0 Then
                                            lstIDTrattati.Add(newIdMateriale)
                                            mat1.GUID = mat.GUID
                                            mat1.Spessore = mat.Spessore
                                            c.Add(mat1)
                                            trovato = True
                                        End If
                                    End If
                                End If

                                If Not trovato Then
                                    If mat.Lambda = 0 Or mat.Capacita = 0 Or mat.Ro = 0 Then
                                        erroreMateriali = True
                                        sbErrorMat.AppendLine(String.Format("{0}", mat.Nome))
                                    End If
                                    c.Add(mat)
                                End If

                            End If

                        Next

                    End If
                Next

                ' c lives across levels, so materials gathered on earlier levels are visited again
                ' on every level. With overwrite on, each one is reloaded by name and norm, and
                ' its IFC GUID is restored after the reload.
                For Each mat As Materiale In c
                    If pEdificio.IFC.SovraScriviMateriali = True Then
                        'riscrivo i dati del materiale con anche tutte le proprietà 
                        'aggiuntive ma devo salvare prima il guid 
                        Dim guid As String = mat.GUID
                        mat.RetrieveFromName(nomeDBRel(), mat.Nome, mat.Norma, Nothing)
                        mat.GUID = guid
                    End If
                    ' In dictionary mode only materials without a DB id (0) are written. Otherwise
                    ' every material is written, with automatic save off.
                    If frmImportaIFC.Importa_UsaDizionarioPerIMateriali = False OrElse mat.id = 0 Then
                        mat.writeOnDB(nomeDBRel(), False, False, Nothing)    'il save Automatico è False
                    End If
                Next


            End If
            'soffitti e pavimenti
            Dim dicoTipoTipologia As New Dictionary(Of String, String) 'nome, nome strutture
            Dim tipologia As String = ""
            ' Reused from here on for the ceiling-derived height, which is already in scaled
            ' units.
            altezzaLocaleMax = 0
            numStrutture = 1
            numSoffitti = 1

            ' hPavimento and hSoffitto end up as the thickest floor slab and the thickest other
            ' slab of this level.
            Dim g2p As Double = 0
            Dim hPavimento As Single = 0
            Dim hSoffitto As Single = 0
            For Each sl In livelloIFC.slabs
                frm.lblStato.Text = String.Format(My.Resources.Resources.Importo_i_pavimenti_0, IFC_TrattaNome(sl.nome.Trim))
                frm.lblStato.Refresh()
                Application.DoEvents()
                'scorro sul numero di poligono 3d
                If sl.poligono3d.Count = 0 OrElse (sl.spessore <= 0 AndAlso Not pEdificio.IFC.ImportaSNullo) Then Continue For
                'dentro uso la quota del poligono 3d rispetto alla quota del livello

                Dim [structure] As New Archivi.ElementiGrafici.Struttura

                ' flagUnico is True when any vertex's z differs from the first vertex's z by more
                ' than 0.01, that is, when the slab is sloped rather than flat.
                Dim flagUnico As Boolean = False
                For p1 As Integer = 0 To sl.poligono3d.Count - 1
                    If Abs(sl.poligono3d(0).z - sl.poligono3d(p1).z) > 0.01 Then
                        flagUnico = True
                        Exit For
                    End If
                Next
                ' A flat slab lying more than 1 scaled unit from the level quota is treated as a
                ' roof and lowered by its thickness. Example: quota 0, z 3300, f2m 0.001 gives 3.3
                ' > 1, so it becomes a roof and z is set to 3000 when spessore is 300.
                If (flagUnico = False AndAlso Abs(sl.poligono3d(0).z - livelloIFC.quota) * f2m > 1) Then
                    sl.tiposlab = cl_Json_Muro.e_tiposlab.roof
                    g2p = sl.spessore
                    For p2 As Integer = 0 To sl.poligono3d.Count - 1
                        sl.poligono3d(p2).z -= g2p
                    Next
                End If
                ' Floors and undefined slabs become floor polygons, and roofs become ceiling
                ' polygons. Landings, base slabs and user-defined slabs are not imported.
                Select Case sl.tiposlab
                    Case cl_Json_Muro.e_tiposlab.floor, cl_Json_Muro.e_tiposlab.undefined
                        [structure].Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.POLIGONO_3D, False, False)
                        [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.pavimento
                        [structure].Grafica.Layer = "Pavimenti"
                        tipologia = "PAVIMENTO"
                        numStrutture += 1
                    Case cl_Json_Muro.e_tiposlab.roof
                        [structure] = New Archivi.ElementiGrafici.Struttura
                        [structure].Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.SOFFITTO_3D, False, False)
                        [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.soffitto
                        [structure].Grafica.Layer = "Soffitti"
                        tipologia = "SOFFITTO"
                        numSoffitti += 1
                    Case cl_Json_Muro.e_tiposlab.landing
                        Continue For
                    Case cl_Json_Muro.e_tiposlab.baseslab
                        Continue For
                    Case cl_Json_Muro.e_tiposlab.userdefined
                        Continue For
                End Select
                ' Any error text from the converter is kept in Note; a zero thickness below
                ' replaces it.
                If sl.errore <> "" Then
                    [structure].Note = sl.errore
                End If
                [structure].GUIDIFC = sl.guid
                [structure].Nome = IFC_TrattaNome(sl.nome.Trim)
                ' The code uses numStrutture, which restarts at 1 on each level and is also
                ' advanced by walls, so ceiling codes are numbered with it too.
                [structure].Codice = String.Format("so{0}", Format(numStrutture, "0000"))
                ' A slab with no thickness is kept with 0.3, a red cross hatch and an explanatory
                ' note, so it stands out in the drawing.
                If sl.spessore <= 0 Then
                    [structure].Grafica.BrushInterno = New HatchBrush(HatchStyle.Cross, System.Drawing.Color.Red, System.Drawing.Color.White)
                    [structure].Spessore = 0.3
                    [structure].Note = My.Resources.Resources.Spessore_nullo_in_importazione
                Else
                    [structure].Spessore = sl.spessore * f2m
                End If
                [structure].Tipologia = sl.idstrati
                ' Example: idstrati "A" on the first floor slab gives "PAVIMENTO 0"; a roof with
                ' "B" then gives "SOFFITTO 1"; a later slab with "A" reuses "PAVIMENTO 0". An
                ' empty idstrati is replaced by the new label, so it also works as the map key.
                If [structure].Tipologia = "" OrElse Not dicoTipoTipologia.ContainsKey([structure].Tipologia) Then
                    [structure].Tipologia = String.Format("{0} {1}", tipologia, dicoTipoTipologia.Count.ToString)
                    If sl.idstrati = "" Then sl.idstrati = [structure].Tipologia
                    dicoTipoTipologia.Add(sl.idstrati, [structure].Tipologia)
                End If
                [structure].Tipologia = dicoTipoTipologia(sl.idstrati)
                [structure].TipologiaIFC = sl.idstrati
                ' Flat slab: each vertex is scaled and stored relative to the level quota, and its
                ' X,Y is copied into the 2D outline.
                If Not flagUnico Then
                    For p1 As Integer = 0 To sl.poligono3d.Count - 1
                        Dim flagPunto = False
                        If [structure].Grafica.Punti3D.Count > 0 Then
                            If Abs([structure].Grafica.Punti3D([structure].Grafica.Punti3D.Count - 1).X - sl.poligono3d(p1).x * f2m) < 0.001 And Abs([structure].Grafica.Punti3D([structure].Grafica.Punti3D.Count - 1).Y - sl.poligono3d(p1).y * f2m) < 0.001 Then
                                flagPunto = True
                            End If
                        End If
                        flagPunto = False
                        If flagPunto = False Then
                            [structure].Grafica.Punti3D.Add(New Archivi.Punto3D(sl.poligono3d(p1).x * f2m, sl.poligono3d(p1).y * f2m, sl.poligono3d(p1).z * f2m - livello.Quota))
                            [structure].Grafica.Punti.Add(New PointF([structure].Grafica.Punti3D([structure].Grafica.Punti3D.Count - 1).X, [structure].Grafica.Punti3D([structure].Grafica.Punti3D.Count - 1).Y))
                        End If
                    Next p1
                Else
                    ' Sloped slab: the primitive is replaced by a COPERTURA, filled with the same
                    ' relative points, and typed as a roof on the "Coperture" layer.
                    [structure].Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.COPERTURA, False, False)
                    For p1 As Integer = 0 To sl.poligono3d.Count - 1
                        Dim flagPunto = False
                        If [structure].Grafica.Punti3D.Count > 0 Then
                            If Abs([structure].Grafica.Punti3D([structure].Grafica.Punti3D.Count - 1).X - sl.poligono3d(p1).x * f2m) < 0.001 And Abs([structure].Grafica.Punti3D([structure].Grafica.Punti3D.Count - 1).Y - sl.poligono3d(p1).y * f2m) < 0.001 Then
                                flagPunto = True
                            End If
                        End If
                        flagPunto = False
                        If flagPunto = False Then
                            [structure].Grafica.Punti3D.Add(New Archivi.Punto3D(sl.poligono3d(p1).x * f2m, sl.poligono3d(p1).y * f2m, sl.poligono3d(p1).z * f2m - livello.Quota))
                            [structure].Grafica.Punti.Add(New PointF([structure].Grafica.Punti3D([structure].Grafica.Punti3D.Count - 1).X, [structure].Grafica.Punti3D([structure].Grafica.Punti3D.Count - 1).Y))
                        End If
                    Next p1
                    [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.copertura
                    [structure].Grafica.Layer = "Coperture"
                End If
                ' A slab that produced no outline points is not added.
                If [structure].Grafica.Punti.Count = 0 Then Continue For

                ' Ceiling height is the lowest vertex z above the quota, minus the thickness, then
                ' scaled. Example: z 3000, quota 0, spessore 300 and f2m 0.001 give 2.7.
                If [structure].IsSoffitto Then
                    Dim hSoff As Single = Single.MaxValue
                    For ipp As Integer = 0 To sl.poligono3d.Count - 1
                        hSoff = Min(hSoff, sl.poligono3d(ipp).z - livelloIFC.quota - sl.spessore)
                    Next
                    hSoff *= f2m
                    If hSoff <> Single.MaxValue Then altezzaLocaleMax = Max(altezzaLocaleMax, hSoff)
                End If

                ' idDb -1 with table "KS" marks a structure not yet linked; the stratigraphy step
                ' below may set a real id.
                [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_sinistra
                [structure].idDb = -1
                [structure].TabellaDB = "KS"
                [structure].Grafica.Livello = livello.Nome
                [structure].Verso = IIf(sl.esterno, "Esterno", "Locale interno alla zona")
                'creo locale opaco e lo carico dal db.
                Dim flagSoff = ([structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.copertura)
                If sl.strati.Count > 0 AndAlso pEdificio.IFC.ImportaStratigrafie Then
                    ' One Opaca per idstrati per import. Its layer list is one surface resistance,
                    ' the IFC layers, and a second surface resistance.
                    If Not collOpache.Contains(sl.idstrati.ToString) Then

                        Dim opaca As New Opaca
                        opaca.Nome = sl.idstrati
                        opaca.GUID = sl.idstrati
                        opaca.Codice = [structure].Codice
                        If flagSoff Then
                            opaca.SetTipo(Opaca.E_TIPO.UNI6946r2008_solaio)
                        Else
                            If sl.tiposlab = cl_Json_Muro.e_tiposlab.roof Then
                                opaca.SetTipo(Opaca.E_TIPO.soffitto)
                            Else
                                opaca.SetTipo(Opaca.E_TIPO.pavimento)
                            End If
                        End If
                        opaca.Anno_Struttura = Now.Year
                        opaca.Visibile = True
                        opaca.Autore = codiceCliente
                        opaca.Percorso = "IFC"
                        opaca.DisperdeVerso = [structure].Verso
                        opaca.Materiali.Add(clCTI_r15.dammiAdduttanza(nomeDBRel(), True, True, flagSoff))
                        For Each strato In sl.strati
                            ' With ordinestrati set, layers are appended in IFC order. Otherwise
                            ' each one is inserted at position 1, which reverses them: layers A,
                            ' B, C give [resistance, C, B, A, resistance].
                            If sl.ordinestrati Then
                                opaca.Materiali.Add(New Materiale)
                                indiceMateriale = opaca.Materiali.Count - 1
                            Else
                                opaca.Materiali.Insert(1, New Materiale)
                                indiceMateriale = 1
                            End If
                            opaca.Materiali(indiceMateriale).id = c.Find(strato.guid).id
                            ' Layer thickness is scaled by f2m and then by 1000; for example 200
                            ' with f2m 0.001 stays 200.
                            opaca.Materiali(indiceMateriale).Spessore = 1000 * strato.spessore * f2m
                            opaca.Materiali(indiceMateriale).Nome = c.Find(strato.guid).Nome
                            opaca.Materiali(indiceMateriale).Visibile = True
                        Next

                        opaca.Materiali.Add(clCTI_r15.dammiAdduttanza(nomeDBRel(), False, True, flagSoff))
                        ' With overwrite on, an existing record is looked up by GUID and then by
                        ' description, and the GUID is kept. A match gives a non-zero id, so
                        ' nothing is written below.
                        If pEdificio.IFC.SovraScriviMateriali Then
                            opaca.RetrieveFromGUID(nomeDBRel(), sl.idstrati.ToString)
                            If opaca.id = 0 Then
                                opaca.RetrieveFromDescrizione(nomeDBRel(), opaca.Nome, False, Nothing)
                                opaca.GUID = sl.idstrati.ToString
                            End If
                        End If
                        opaca.CalcolaU()
                        ' A new record is written, read back by its new id, and recomputed for U
                        ' and C, then written again so the stored values come from the reloaded
                        ' layers.
                        If opaca.id = 0 Then
                            opaca.writeOnDB(nomeDBRel(), True, False, False, Nothing)
                            opaca.RetrieveFromId(nomeDBRel(), opaca.id, False, Nothing)
                            opaca.CalcolaU()
                            opaca.CalcolaC()
                            opaca.writeOnDB(nomeDBRel(), True, False, False, Nothing)
                        End If
                        collOpache.Add(opaca)
                    End If

                    ' If the stored Opaca's type does not suit this slab, a variant with the GUID
                    ' suffix "-sof" or "-pav" and a prefixed name is used. For example, an Opaca
                    ' saved as a floor but used by a roof slab leads to "id-sof".
                    If collOpache.Count > 0 Then
                        [structure].idDb = collOpache.Find(sl.idstrati.ToString).id
                        Dim gs As String = sl.idstrati.ToString
                        Dim ss As String = ""
                        If [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.soffitto Then    'se posso lo devo specificare tipo opaco
                            If Not collOpache.Find(sl.idstrati.ToString).TipoOpaca = Opaca.E_TIPO.soffitto Then
                                'aggiungo -sof
                                gs &= "-sof"
                                ss = "Soffitto: "
                            End If
                        ElseIf [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.pavimento Then
                            If collOpache.Find(sl.idstrati.ToString).TipoOpaca <> Opaca.E_TIPO.pavimento Then
                                gs &= "-pav"
                                ss = "Pavimento: "
                            End If
                        ElseIf [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.copertura Then
                            If collOpache.Find(sl.idstrati.ToString).TipoOpaca = Opaca.E_TIPO.pavimento Then
                                gs &= "-sof"
                                ss = "Copertura: "
                            End If
                        End If
                        ' A missing variant is copied from the base record with id 0, retyped,
                        ' renamed and written. In that pass idDb keeps the base id set above, and
                        ' later slabs with the same variant take the variant's id.
                        If gs.EndsWith("-pav") OrElse gs.EndsWith("-sof") Then
                            If Not collOpache.Contains(gs) Then
                                Dim opaca As New Opaca
                                opaca.RetrieveFromId(nomeDBRel(), collOpache.Find(sl.idstrati.ToString).id, False, Nothing)
                                opaca.id = 0
                                Select Case [structure].Tipo
                                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.soffitto,
                                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.copertura
                                        opaca.SetTipo(Opaca.E_TIPO.soffitto)
                                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.pavimento
                                        opaca.SetTipo(Opaca.E_TIPO.pavimento)
                                End Select
                                opaca.GUID = gs
                                opaca.Nome = ss & opaca.Nome
                                opaca.CalcolaU()
                                opaca.CalcolaC()
                                opaca.writeOnDB(nomeDBRel(), True, False, False, Nothing)
                                collOpache.Add(opaca)
                            Else
                                [structure].idDb = collOpache.Find(gs).id
                            End If
                        End If
                    End If
                End If


                ' The slab is added whether or not a DB record was found.
                livello.Strutture.Add([structure])


                ' Non-floor slabs, roofs included, feed hSoffitto.
                If [structure].IsPavimento() Then
                    hPavimento = Max(hPavimento, [structure].Spessore)
                Else
                    hSoffitto = Max(hSoffitto, [structure].Spessore)
                End If
            Next sl
            ' A level still without a net height takes the highest ceiling height found among its
            ' slabs.
            If (livello.hNetta = 0 And altezzaLocaleMax > 0) Then
                livello.hNetta = altezzaLocaleMax
                myMsgBoxImporta = True
            End If


            ' If a level has ceilings but no floor slab, the floor thickness copies the ceiling
            ' thickness.
            If hSoffitto > 0 AndAlso hPavimento = 0 Then hPavimento = hSoffitto

            altezzaLocaleMax = 0
            ' Per-level label maps for walls, windows and doors, keyed by idstrati or by opening
            ' GUID.
            Dim dicoNomePareti As New Dictionary(Of String, String) 'nome, nome strutture
            Dim dicoNomeFinestre As New Dictionary(Of String, String)
            Dim dicoNomePorte As New Dictionary(Of String, String)

            For Each mr In livelloIFC.muri
                ' Columns and beams are not imported as walls.
                If mr.pilastro OrElse mr.trave Then Continue For
                frm.lblStato.Text = String.Format(My.Resources.Resources.Importo_il_muro_0, IFC_TrattaNome(mr.nome.Trim))
                frm.lblStato.Refresh()
                Application.DoEvents()
                Dim [structure] As New Archivi.ElementiGrafici.Struttura
                ' Labels follow the same scheme as the slabs, such as "PARETE 0", one per distinct
                ' idstrati.
                [structure].Tipologia = mr.idstrati
                If Not dicoNomePareti.ContainsKey([structure].Tipologia) Then
                    [structure].Tipologia = String.Format("PARETE {0}", dicoNomePareti.Count.ToString)
                    dicoNomePareti.Add(mr.idstrati, [structure].Tipologia)
                End If
                [structure].Tipologia = dicoNomePareti(mr.idstrati)
                [structure].TipologiaIFC = mr.idstrati
                [structure].GUIDIFC = mr.guid
                [structure].Nome = IFC_TrattaNome(mr.nome.Trim)
                ' Since ImportaSNullo was set to True above, zero-thickness walls are kept at 0.3.
                ' mr.spessore is also set to 300, so openings in this wall later get 300 scaled by
                ' f2m.
                If mr.spessore <= 0 AndAlso pEdificio.IFC.ImportaSNullo = False Then Continue For
                If mr.spessore <= 0 Then
                    [structure].Spessore = 0.3
                    [structure].Note = My.Resources.Resources.Spessore_nullo_in_importazione
                    mr.spessore = 300
                Else
                    [structure].Spessore = mr.spessore * f2m
                End If
                [structure].Codice = String.Format("pa{0}", Format(numStrutture, "0000"))
                [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.muro
                [structure].Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.POLIMURO, False, False)
                ' The wall is a two-point axis from p1 to p2, scaled by f2m.
                [structure].Grafica.Punti.Add(New PointF(mr.p1.X * f2m, mr.p1.Y * f2m))
                [structure].Grafica.Punti.Add(New PointF(mr.p2.X * f2m, mr.p2.Y * f2m))
                Dim p1 As New WW.Math.Point2D([structure].Grafica.Punti(0).X, [structure].Grafica.Punti(0).Y)
                Dim p2 As New WW.Math.Point2D([structure].Grafica.Punti(1).X, [structure].Grafica.Punti(1).Y)
                ' ordinestrati decides which face the wall is aligned to, in step with the layer
                ' order used for its Opaca.
                If mr.ordinestrati Then
                    [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_destra
                Else
                    [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_sinistra
                End If
                ' v3 is the in-plane normal of the axis. For an axis along +X, (1,0,0) × (0,0,1) =
                ' (0,-1,0).
                Dim v1 As New WW.Math.Vector3D([structure].Grafica.Punti(1).X - [structure].Grafica.Punti(0).X, [structure].Grafica.Punti(1).Y - [structure].Grafica.Punti(0).Y, 0)
                v1.Normalize()
                Dim v2 As New WW.Math.Vector3D(0, 0, 1)
                Dim v3 As WW.Math.Vector3D = WW.Math.Vector3D.CrossProduct(v1, v2)
                If [structure].Grafica.Lunghezza = 0 Then Continue For 'non aggiungo

                'CostruisciMuro deve stare dopo il controllo della lunghezza
                IFC_CostruisciMuro([structure])
                ' The 3D outline is used only when the converter supplied one; otherwise the wall
                ' just gets the floor thickness as its lower offsets.
                If mr.poligono3d.Count > 0 Then
                    'devo prima sistemare la Planarità 
                    Dim listaPunti As List(Of pvettore3D) = IFC_PulisciListaPunti(mr.poligono3d, f2m)

                    Dim maxz As Double = Double.MinValue
                    Dim minz As Double = Double.MaxValue
                    For Each p As pvettore3D In listaPunti
                        maxz = Max(p.z, maxz)
                        minz = Min(p.z, minz)
                    Next
                    Dim maxzCount As Integer = 0
                    Dim minzCount As Integer = 0
                    For Each p As pvettore3D In listaPunti
                        If Abs(minz - p.z) < 0.01 Then
                            minzCount += 1
                        End If
                        If Abs(maxz - p.z) < 0.01 Then
                            maxzCount += 1
                        End If
                    Next

                    ' A clean quadrilateral (two vertices at the lowest z and two at the highest)
                    ' is drawn from the axis alone. Its lower offsets take the floor thickness,
                    ' halved when the level's floor does not lose heat.
                    If minzCount = 2 AndAlso maxzCount = 2 Then 'è un quadrilatero normale che quindi so tracciare
                        [structure].HSotto = hPavimento
                        [structure].HSotto2 = hPavimento
                        If livello.PavDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.nonDisperde Then
                            [structure].HSotto /= 2
                            [structure].HSotto2 /= 2
                        End If
                    Else
                        'genero la grafica con i poligoni 3d
                        [structure].Grafica.PoligonoIFC = New WW.Math.Geometry.Polygon3D

                        ' The normal is flipped for right-face alignment, so the offset always
                        ' points toward the aligned face.
                        Dim v3B As WW.Math.Vector3D = v3

                        If mr.ordinestrati Then
                            [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_destra
                        Else
                            [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_sinistra
                        End If

                        If [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_destra Then
                            v3B *= -1
                        End If


                        ' The two offsets add up to -v3B·s/2. With s = 0.3 and v3B = (0,-1,0), a
                        ' vertex moves by +0.15 in Y. Vertices closer than 0.001 to one already
                        ' stored are skipped.
                        For i As Integer = 0 To listaPunti.Count - 1
                            Dim flagPunto = False
                            Dim p3Dw As New WW.Math.Point3D(listaPunti(i).x * f2m, listaPunti(i).y * f2m, listaPunti(i).z * f2m)
                            p3Dw.X += v3B.X * [structure].Spessore / 2
                            p3Dw.Y += v3B.Y * [structure].Spessore / 2
                            p3Dw.X += -v3B.X * [structure].Spessore
                            p3Dw.Y += -v3B.Y * [structure].Spessore

                            If [structure].Grafica.PoligonoIFC.Count > 0 Then
                                For nr1 As Integer = 0 To [structure].Grafica.PoligonoIFC.Count - 1
                                    If Abs([structure].Grafica.PoligonoIFC(nr1).X - p3Dw.X) < 0.001 And Abs([structure].Grafica.PoligonoIFC(nr1).Y - p3Dw.Y) < 0.001 And Abs([structure].Grafica.PoligonoIFC(nr1).Z - p3Dw.Z) < 0.001 Then
                                        flagPunto = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If flagPunto = False Then [structure].Grafica.PoligonoIFC.Add(p3Dw)
                            ' On upper levels this records the gap below the current level; it is
                            ' not scaled here.
                            If numLivello > 0 Then
                                altezzaLocaleMax = Max(altezzaLocaleMax, Hlivelli(numLivello - 1))
                            End If
                        Next
                        ' The polygon centroid is nudged 1 cm along v3B. If that point falls
                        ' outside the wall, the alignment is swapped and the polygon is rebuilt
                        ' with the opposite offset.
                        If [structure].Grafica.PoligonoIFC.Count > 0 Then
                            'verifico anche che non sia un secondo muro interno 
                            'se il centro del muro spostato di 1 cm non cade nel muro inverto l'allineamento
                            Dim pMin As WW.Math.Point3D = [structure].Grafica.PoligonoIFC.GetCentroid().Value
                            pMin.X += v3B.X * 0.01
                            pMin.Y += v3B.Y * 0.01
                            If Not [structure].PuntoNelMuro(pMin.X, pMin.Y, False) Then
                                If mr.ordinestrati = False Then
                                    [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_destra
                                Else
                                    [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_sinistra
                                End If

                                v3B = v3
                                [structure].Grafica.PoligonoIFC.Clear()
                                If [structure].Allineamento = Struttura.E_TIPO_ALLINEAMENTO.allineata_alla_faccia_destra Then
                                    v3B *= -1
                                End If


                                For i As Integer = 0 To listaPunti.Count - 1
                                    Dim flagPunto = False
                                    Dim p3Dw As New WW.Math.Point3D(listaPunti(i).x * f2m, listaPunti(i).y * f2m, listaPunti(i).z * f2m)
                                    p3Dw.X += v3B.X * [structure].Spessore / 2
                                    p3Dw.Y += v3B.Y * [structure].Spessore / 2
                                    p3Dw.X += -v3B.X * [structure].Spessore
                                    p3Dw.Y += -v3B.Y * [structure].Spessore

                                    If [structure].Grafica.PoligonoIFC.Count > 0 Then
                                        For nr1 As Integer = 0 To [structure].Grafica.PoligonoIFC.Count - 1
                                            If Abs([structure].Grafica.PoligonoIFC(nr1).X - p3Dw.X) < 0.001 And Abs([structure].Grafica.PoligonoIFC(nr1).Y - p3Dw.Y) < 0.001 And Abs([structure].Grafica.PoligonoIFC(nr1).Z - p3Dw.Z) < 0.001 Then
                                                flagPunto = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If flagPunto = False Then [structure].Grafica.PoligonoIFC.Add(p3Dw)
                                    If numLivello > 0 Then
                                        altezzaLocaleMax = Max(altezzaLocaleMax, Hlivelli(numLivello - 1))
                                    End If
                                Next
                            End If

                        End If

                    End If

                Else
                    [structure].HSotto = hPavimento
                    [structure].HSotto2 = hPavimento
                End If
                [structure].idDb = -1
                [structure].TabellaDB = "KS"
                [structure].Grafica.Layer = "Pareti"
                [structure].Grafica.Livello = livello.Nome
                [structure].Verso = IIf(mr.esterno, "Esterno", "Locale interno alla zona")
                ' A wall height from the IFC fixes both heights and turns automatic dimensions
                ' off. Without one, both heights come from Livelli_GetHimp for the current level
                ' and the lower offsets are reset to 0.
                If mr.altezza > 0 Then
                    [structure].H1 = mr.altezza * f2m
                    [structure].H2 = mr.altezza * f2m
                    altezzaLocaleMax = Max(altezzaLocaleMax, mr.altezza)
                    [structure].DimensioniAuto = False
                    'dichiaro che ha un H1 e H2 necessariamente e sarà quello
                Else
                    [structure].H1 = Livelli_GetHimp(Livelli_LivelloCorrente, 0, 0)     'gestione Hsopra
                    [structure].H2 = Livelli_GetHimp(Livelli_LivelloCorrente, 0, 0)     'gestione Hsopra
                    [structure].DimensioniAuto = True
                    [structure].HSotto = 0
                    [structure].HSotto2 = 0
                End If

                ' The wall is added before its Opaca is resolved; the Opaca step changes only
                ' idDb.
                livello.Strutture.Add([structure])
                ' Wall Opaca records follow the slab scheme, typed as a vertical "Parete", and
                ' have no "-sof"/"-pav" variants.
                If mr.strati.Count > 0 And pEdificio.IFC.ImportaStratigrafie Then
                    If Not collOpache.Contains(mr.idstrati.ToString) Then
                        Dim opaca As New Opaca
                        opaca.Nome = mr.idstrati
                        opaca.GUID = mr.idstrati
                        opaca.Disposizione = "Verticale"
                        opaca.Codice = [structure].Codice
                        opaca.Tipo = "Parete"
                        opaca.Anno_Struttura = Now.Year
                        opaca.Visibile = True
                        opaca.Autore = codiceCliente
                        opaca.Percorso = "IFC"
                        opaca.DisperdeVerso = [structure].Verso
                        opaca.Materiali.Add(clCTI_r15.dammiAdduttanza(nomeDBRel(), True, False, True))
                        For Each strato In mr.strati
                            If mr.ordinestrati Then
                                opaca.Materiali.Add(New Materiale)
                                indiceMateriale = opaca.Materiali.Count - 1
                            Else
                                opaca.Materiali.Insert(1, New Materiale)
                                indiceMateriale = 1
                            End If
                            opaca.Materiali(indiceMateriale).id = c.Find(strato.guid).id
                            opaca.Materiali(indiceMateriale).Spessore = 1000 * strato.spessore * f2m
                            opaca.Materiali(indiceMateriale).Nome = c.Find(strato.guid).Nome
                            opaca.Materiali(indiceMateriale).Visibile = True
                        Next

                        opaca.Materiali.Add(clCTI_r15.dammiAdduttanza(nomeDBRel(), False, False, True))
                        If pEdificio.IFC.SovraScriviMateriali Then
                            opaca.RetrieveFromGUID(nomeDBRel(), mr.idstrati.ToString)
                            If opaca.id = 0 Then
                                opaca.RetrieveFromDescrizione(nomeDBRel(), opaca.Nome, False, Nothing)
                                opaca.GUID = mr.idstrati.ToString
                            End If
                        End If
                        opaca.CalcolaU()
                        If opaca.id = 0 Then
                            opaca.writeOnDB(nomeDBRel(), True, False, False, Nothing)
                            opaca.RetrieveFromId(nomeDBRel(), opaca.id, False, Nothing)
                            opaca.CalcolaU()
                            opaca.CalcolaC()
                            opaca.writeOnDB(nomeDBRel(), True, False, False, Nothing)
                        End If
                        collOpache.Add(opaca)
                    End If

                    If collOpache.Count > 0 Then
                        [structure].idDb = collOpache.Find(mr.idstrati.ToString).id
                    End If
                End If

                'aggiungo le aperture associate a questo muro
                Dim structureMuro = [structure]
                Dim guidMuro As String = [structure].GUID
                ' Shared with the slab codes, so the numbers of "so" and "pa" codes interleave
                ' within a level.
                numStrutture += 1
                'creo lst con id già trattato 
                Dim lstApertureTrattate As New List(Of cl_Json_Apertura)
                lstApertureTrattate.Clear()
                Dim newLstCoincide As New List(Of Integer)
                newLstCoincide.Clear()
                Dim lstPIvot As New List(Of cl_Json_Apertura)
                For Each apertura In mr.aperture
                    If apertura.tipo = cl_Json_Apertura.e_tipo.e_porta Then
                        If apertura.ascissa = Double.MaxValue Then
                            lstPIvot.Add(apertura)
                        Else
                            If Not newLstCoincide.Contains(CInt(apertura.ascissa)) Then
                                lstApertureTrattate.Add(apertura)
                                newLstCoincide.Add(CInt(apertura.ascissa))
                            End If
                        End If
                    End If
                Next
                For Each apertura In mr.aperture
                    If apertura.tipo = cl_Json_Apertura.e_tipo.e_finestra Then
                        If apertura.ascissa = Double.MaxValue Then
                            lstPIvot.Add(apertura)
                        Else
                            If Not newLstCoincide.Contains(CInt(apertura.ascissa)) Then
                                lstApertureTrattate.Add(apertura)
                                newLstCoincide.Add(CInt(apertura.ascissa))
                            End If
                        End If
                    End If
                Next
                ' Openings with no position (Double.MaxValue) are removed from the wall's list and
                ' never imported.
                If lstPIvot.Count > 0 Then
                    For l As Integer = 0 To lstPIvot.Count - 1
                        mr.aperture.Remove(lstPIvot(l))
                    Next
                End If
                For Each apertura In lstApertureTrattate
                    frm.lblStato.Text = String.Format(My.Resources.Resources.Importo_apertura_0, apertura.nome)
                    frm.lblStato.Refresh()
                    Application.DoEvents()
                    Select Case apertura.tipo
                        Case cl_Json_Apertura.e_tipo.e_porta
                            Select Case apertura.forma
                                Case cl_Json_Apertura.e_forma.e_rettangolo, cl_Json_Apertura.e_forma.e_rettangolo_arrotondato
                                    [structure] = New Archivi.ElementiGrafici.Struttura
                                    [structure].Nome = IFC_TrattaNome(apertura.nome.Trim)
                                    [structure].TipologiaIFC = apertura.guid
                                    'verifico se esistono delle tipologie di porte
                                    [structure].Tipologia = apertura.guid
                                    If Not dicoNomePorte.ContainsKey(apertura.guid) Then
                                        [structure].Tipologia = String.Format("PORTA {0}", dicoNomePorte.Count.ToString)
                                        dicoNomePorte.Add(apertura.guid, [structure].Tipologia)
                                    End If
                                    [structure].Tipologia = dicoNomePorte(apertura.guid)
                                    [structure].Spessore = mr.spessore * f2m
                                    [structure].Codice = String.Format("po{0}", Format(numPorte, "0000"))
                                    [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.porta
                                    [structure].Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.PORTA, False, False)
                                    ' DistanzadaP1 is the opening's centre measured from the
                                    ' wall's first point. Example: ascissa 1000, width 800 and f2m
                                    ' 0.001 give 1.4.
                                    [structure].DistanzadaP1 = (apertura.ascissa + apertura.larghezza / 2) * f2m   'per calibrare comunque il punto di inserimento
                                    [structure].GUIDMadre = guidMuro
                                    [structure].idDb = -1
                                    ' The sill height is taken as an absolute value, so a negative
                                    ' z is treated as positive.
                                    [structure].HDaTerra = Abs(apertura.z * f2m)
                                    [structure].TabellaDB = "KZ"
                                    [structure].Grafica.Layer = "Porte"
                                    [structure].Grafica.Livello = livello.Nome
                                    [structure].H = apertura.Altezza * f2m
                                    [structure].Lunghezza = apertura.larghezza * f2m
                                    [structure].Verso = IIf(mr.esterno, "Esterno", "Locale interno alla zona")
                                    'ricreo la stessa grafica dei serramenti.
                                    [structure].Grafica.CreaPuntiFinestraPorta(structureMuro, [structure])
                                    ' Doors with the same rounded size share one Precalcolata. For
                                    ' example, 800 wide and 2100 high gives the key "800x2100".
                                    Dim str As String = (apertura.larghezza).ToString("0") & "x" & (apertura.Altezza).ToString("0")
                                    If pEdificio.IFC.ImportaStratigrafie Then
                                        If Not collPrecalcolate.Contains(str) Then
                                            Dim precalcolata As New Precalcolata
                                            precalcolata.Nome = IFC_TrattaNome(apertura.nome.Trim)
                                            If precalcolata.Nome = "" Then
                                                numPorta += 1
                                                precalcolata.Nome = String.Format("Porta ({0})", numPorta.ToString)
                                            End If
                                            precalcolata.GUID = str
                                            precalcolata.Codice = [structure].Codice
                                            precalcolata.Anno_Struttura = Now.Year
                                            precalcolata.Visibile = True
                                            precalcolata.Spessore = 50.0#
                                            precalcolata.Capacita = 10.0#
                                            precalcolata.Autore = codiceCliente
                                            precalcolata.Percorso = "IFC"
                                            precalcolata.DisperdeVerso = [structure].Verso
                                            precalcolata.U = apertura.lambda
                                            ' The IFC lambda is used as U; a zero value falls back
                                            ' to 1.
                                            If precalcolata.U = 0 Then precalcolata.U = 1
                                            precalcolata.Uunica = True
                                            precalcolata.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.porta
                                            If pEdificio.IFC.SovraScriviMateriali Then
                                                precalcolata.RetrieveFromGUID(nomeDBRel(), str)    'reimposta anche l'id 
                                                If precalcolata.id = 0 Then
                                                    precalcolata.RetrieveFromNome(nomeDBRel(), precalcolata.Nome, Nothing)
                                                End If
                                            End If
                                            If precalcolata.id = 0 Then precalcolata.writeOnDB(nomeDBRel(), True, False, Nothing)    'lo aggiunge e lo carica
                                            collPrecalcolate.Add(precalcolata)
                                        End If
                                        If collPrecalcolate.Count > 0 Then
                                            If collPrecalcolate.Contains(str) Then
                                                [structure].idDb = collPrecalcolate.Find(str).id
                                            End If
                                        End If
                                    End If

                                    ' Zero-length doors are not added, but the numPorte counter
                                    ' still advances.
                                    If [structure].Lunghezza > 0 Then
                                        livello.Strutture.Add([structure])  'aggiungo le strutture
                                    End If
                                    numPorte += 1
                                Case cl_Json_Apertura.e_forma.e_altro
                                    'non faccio nulla
                            End Select

                        Case cl_Json_Apertura.e_tipo.e_finestra
                            Select Case apertura.forma
                                Case cl_Json_Apertura.e_forma.e_rettangolo, cl_Json_Apertura.e_forma.e_rettangolo_arrotondato
                                    [structure] = New Archivi.ElementiGrafici.Struttura
                                    If apertura.nome <> "" Then
                                        [structure].Nome = IFC_TrattaNome(apertura.nome.Trim)
                                    Else
                                        [structure].Nome = "senza nome"
                                    End If
                                    [structure].TipologiaIFC = apertura.guid
                                    'verifico se esistono delle tipologie di finestre/portefinestre
                                    [structure].Tipologia = apertura.guid
                                    If Not dicoNomeFinestre.ContainsKey(apertura.guid) Then
                                        [structure].Tipologia = String.Format("FINESTRA {0}", dicoNomeFinestre.Count.ToString)
                                        dicoNomeFinestre.Add(apertura.guid, [structure].Tipologia)
                                    End If
                                    [structure].Tipologia = dicoNomeFinestre(apertura.guid)
                                    [structure].Spessore = mr.spessore * f2m
                                    ' Window codes run "se0001", "se0002", … across all levels,
                                    ' because numFinestre is never reset.
                                    [structure].Codice = "se" & Format(numFinestre, "0000")
                                    [structure].Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.serramento
                                    [structure].Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.SERRAMENTO, False, False)
                                    [structure].DistanzadaP1 = (apertura.ascissa + apertura.larghezza / 2) * f2m   'per calibrare comunque il punto di inserimento
                                    [structure].GUIDMadre = guidMuro
                                    [structure].idDb = -1
                                    [structure].HDaTerra = Abs(apertura.z * f2m)
                                    [structure].TabellaDB = "KF"
                                    [structure].Grafica.Layer = "Finestre"
                                    [structure].Grafica.Livello = livello.Nome
                                    [structure].H = apertura.Altezza * f2m
                                    [structure].Lunghezza = apertura.larghezza * f2m
                                    [structure].Verso = IIf(mr.esterno, "Esterno", "Locale interno alla zona")
                                    'ricreo la stessa grafica dei serramenti.
                                    [structure].Grafica.CreaPuntiFinestraPorta(structureMuro, [structure])
                                    Dim str As String = (apertura.larghezza).ToString("0") & "x" & (apertura.Altezza).ToString("0")
                                    ' Window records, keyed by rounded size like the doors, are
                                    ' made only for windows longer than s0 and only when
                                    ' stratigraphies are imported.
                                    If pEdificio.IFC.ImportaStratigrafie AndAlso [structure].Lunghezza > s0 Then
                                        If Not clColFin.Contains(str) Then
                                            Dim finestra As New Finestra
                                            ' An unnamed opening gets "Serramento (n)" written
                                            ' back into the JSON object. A name that
                                            ' IFC_TrattaNome turns into nothing gets a fresh
                                            ' number.
                                            If apertura.nome = "" Then
                                                numSerramento += 1
                                                apertura.nome = String.Format("Serramento ({0})", numSerramento.ToString)
                                            End If
                                            finestra.Nome = IFC_TrattaNome(apertura.nome.Trim)
                                            If finestra.Nome = "" Then
                                                numSerramento += 1
                                                finestra.Nome = String.Format("Serramento ({0})", numSerramento.ToString)
                                            End If
                                            finestra.GUID = str
                                            finestra.Codice = [structure].Codice
                                            finestra.Anno_Struttura = Now.Year
                                            finestra.Visibile = True
                                            finestra.Autore = codiceCliente
                                            finestra.Percorso = "IFC"
                                            finestra.IndicatiDallUtenteValoriFinali = True
                                            finestra.DisperdeVerso = "Esterno"
                                            ' Geometry is entered ×100, so H 1.2 becomes 120. The
                                            ' frame widths are fixed at 8 and the IFC lambda
                                            ' supplies both Uw and U.
                                            finestra.primoGeometria.Altezza = [structure].H * 100
                                            finestra.primoGeometria.Larghezza = [structure].Lunghezza * 100
                                            finestra.primoGeometria.SpessSup = 8
                                            finestra.primoGeometria.SpessInf = 8
                                            finestra.primoGeometria.SpessLatDestro = 8
                                            finestra.primoGeometria.SpessLatSinistro = 8
                                            finestra.boolNessunaSchermaturaMobile = True
                                            finestra.Uw = CSng(apertura.lambda)
                                            finestra.U = CSng(apertura.lambda)
                                            If pEdificio.IFC.SovraScriviMateriali Then
                                                finestra.RetrieveFromGUID(nomeDBRel(), str, Nothing)
                                                If finestra.id = 0 Then finestra.RetrieveFromDescrizione(nomeDBRel(), finestra.Nome, Nothing)
                                            End If
                                            finestra.Calcolo_Completo()
                                            If finestra.id = 0 Then finestra.writeOnDB(nomeDBRel(), True, False, False, Nothing)
                                            clColFin.Add(finestra)
                                        End If
                                        If clColFin.Count > 0 AndAlso clColFin.Contains(str) Then
                                            [structure].idDb = clColFin.Find(str).id
                                        End If
                                    End If

                                    ' Windows at or below s0 are not added, but their counter
                                    ' still advances.
                                    If [structure].Lunghezza > s0 Then
                                        livello.Strutture.Add([structure])  'aggiungo le strutture
                                    End If
                                    numFinestre += 1
                                Case cl_Json_Apertura.e_forma.e_altro
                                    'non faccio nulla
                            End Select
                    End Select
                Next

            Next mr

            'associazione dei livelli
            livello.hPav = hPavimento
            ' The level's floor and ceiling thicknesses are the largest found among its slabs;
            ' neighbouring levels fill in the gaps below.
            livello.hSof = hSoffitto
            frm.ProgressBar1.Value += 1
            frm.ProgressBar1.Refresh()
            Application.DoEvents()
            p_idLivelloCorrente += 1
            numLivello += 1
        Next lIFC
        ' A missing ceiling thickness is taken from the floor of the level above, and a missing
        ' floor thickness from the ceiling of the level below. hNetta then loses the ceiling
        ' thickness, so 3.0 with hSof 0.3 becomes 2.7.
        If pEdificio.Livelli.Count > 1 Then
            For j As Integer = 0 To pEdificio.Livelli.Count - 1
                If j < pEdificio.Livelli.Count - 1 Then
                    If pEdificio.Livelli(j).hSof = 0 AndAlso pEdificio.Livelli(j + 1).hPav > 0 Then
                        pEdificio.Livelli(j).hSof = pEdificio.Livelli(j + 1).hPav
                    End If
                End If
                If j > 0 Then
                    If pEdificio.Livelli(j).hPav = 0 AndAlso pEdificio.Livelli(j - 1).hSof > 0 Then
                        pEdificio.Livelli(j).hPav = pEdificio.Livelli(j - 1).hSof
                    End If
                End If
                ' The first level's floor is set toward the ground and its ceiling to
                ' non-dispersing; the top level gets the reverse. Middle levels keep the values
                ' from the build loop.
                If j = 0 Then
                    pEdificio.Livelli(j).PavDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.terra
                    pEdificio.Livelli(j).SofDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.nonDisperde
                ElseIf j = pEdificio.Livelli.Count - 1 Then
                    pEdificio.Livelli(j).SofDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.terra
                    pEdificio.Livelli(j).PavDove = Archivi.Edificio.Livello.E_DOVE_DISPERDO.nonDisperde
                End If
                'ora sistemo tutti gli H per la quota relativa con h Soffitto con le quote assolute
                pEdificio.Livelli(j).hNetta -= pEdificio.Livelli(j).hSof

            Next
        ElseIf pEdificio.Livelli.Count = 1 Then
            ' A single level only has its ceiling thickness subtracted.
            pEdificio.Livelli(0).hNetta -= pEdificio.Livelli(0).hSof
        End If

        'imposto tutte le quote assolute nei soffitti 
        For Each livelloA In pEdificio.Livelli
            ' Roof points were stored relative to the level quota. Here they are lowered by net
            ' height, ceiling and floor thickness, using the final level values, so this must run
            ' after the height pass above. Example: 2.7, 0.3 and 0.3 lower Z by 3.3.
            For i As Integer = 0 To livelloA.Strutture.Count - 1
                Dim strutAtt = livelloA.Strutture(i)
                If strutAtt.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.copertura Then
                    For p As Integer = 0 To strutAtt.Grafica.Punti3D.Count - 1
                        strutAtt.Grafica.Punti3D(p).Z -= livelloA.hNetta
                        strutAtt.Grafica.Punti3D(p).Z -= livelloA.hSof
                        strutAtt.Grafica.Punti3D(p).Z -= livelloA.hPav
                    Next
                End If
                strutAtt = Nothing
            Next
        Next

        frm.lblStato.Text = My.Resources.Resources.Associo_le_strutture
        frm.ProgressBar1.Value += 1
        frm.Refresh()
        Application.DoEvents()
        'adesso associo le strutture
        If pEdificio.IFC.Associa Then

            ' Uses the snapshot taken before the levels were cleared to restore the DB links by
            ' GUIDIFC.
            DXF_AssociaStrutture(True, associazioniStrutture)
        End If
        ' Refreshes the project's structure data from the temp folder after any re-association.
        clDati.AggiornaStrutture(pFolderTemp, progettoCorrente, Nothing)
        'raccordo le pareti
        frm.lblStato.Text = My.Resources.Resources.Raccordo_le_pareti
        frm.ProgressBar1.Value += 1
        frm.Refresh()
        Application.DoEvents()
        ' Joins wall ends with the capture distance chosen in the dialog.
        If pEdificio.IFC.Raccorda Then Modifica_Pareti_Raccorda_Tutto(pEdificio.IFC.LCatturaIntersezione, False, True)

        frm.lblStato.Text = My.Resources.Resources.Interseco_le_pareti
        frm.ProgressBar1.Value += 1
        frm.Refresh()
        Application.DoEvents()
        ' The bar is rescaled for the per-level pass that follows.
        frm.ProgressBar1.Maximum = pEdificio.Livelli.Count + 1
        ' Each level is made current in turn, because splitting and the wall-intersection helper
        ' act on p_idLivelloCorrente.
        For idLivello As Integer = 0 To pEdificio.Livelli.Count - 1
            p_idLivelloCorrente = idLivello
            If pEdificio.IFC.Spezza Then Modifica_Pareti_Spezza_Livello(idLivello, False)
            helper_CalcolaIntersezioniFraMuri(False, -1)
        Next
        ' No level is current when the drawing is refreshed.
        p_idLivelloCorrente = -1
        Edificio_Mostra()
        Edificio_MostraLivelli()
        frm.lblStato.Text = My.Resources.Resources.Controllo_finale

        frm.Refresh()
        Application.DoEvents()
        'riassocio le zone ai locali solo nel caso ci siano riferimenti
        'questo vale solo per l'associazione dei locali.
        If progettoCorrente.IstanzaProprieta.gb_numZone > 1 Then
            ' The status form is disposed before menuContestuale_AssociaZoneLocali may open
            ' further dialogs.
            frm.Dispose()
            'controllo che i locali associati abbiano tutti idZona associate a zone utili al lavoro.
            Dim flagConta As Boolean = True
            ' Zones are re-associated only if every heated room's zone resolves to an index.
            ' Unheated rooms count as bad only when their zone is not found and their idZona is 0.
            ' Exit For leaves only the inner loop, so later levels are still scanned.
            For l As Integer = 0 To TERMOLOG.Archivi.ClGlobal.edificio.Livelli.Count - 1
                For i As Integer = 0 To TERMOLOG.Archivi.ClGlobal.edificio.Livelli(l).Strutture.Count - 1
                    Dim s = TERMOLOG.Archivi.ClGlobal.edificio.Livelli(l).Strutture(i)
                    If s.IsLocale AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.GetIndexZona(s.idZona) = -1 Then
                        'verifico che la zona sia presente ed ok 
                        flagConta = False
                        Exit For
                    Else
                        If s.IsLocaleNon AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.GetIndexZonaNon(s.idZona) = -1 AndAlso s.idZona = 0 Then
                            'verifico che la zona sia presente ed ok 
                            flagConta = False
                            Exit For
                        End If
                    End If
                Next
            Next
            If flagConta Then menuContestuale_AssociaZoneLocali(Nothing, Nothing)
        End If
        ' This covers the path where the zone block did not run.
        frm.Dispose()
        ' The warning only signals that some material lacked properties; the names collected in
        ' sbErrorMat are not shown in this message.
        If erroreMateriali Then
            MsgBox(My.Resources.I_materiali_presenti_nel_file_, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    '---------------------------------------------------------------

End Class
End Namespace
