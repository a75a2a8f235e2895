' Imports a drawing chosen by the user into the current level of the building. CAD files become a
' background plus, optionally, walls, windows, doors, rooms, floors, ceilings or roofs, columns,
' horizontal overhangs and obstacles read from layers named in the dialog. XML, IFC/JSON and image
' files go to their own importers. DXF_ImportaNEW fills the import dialog, reads the file into a
' fresh SfondoDXF, merges it into the level's background, then runs one region per element type
' that turns rectangles or polygons and their nearest text labels into Struttura objects in the
' level's Strutture list. Walls are built first, and windows, doors and columns are then placed by
' hit-testing against structures already in that list.
#Region "imports"

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Impianto
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi.DWG
Imports TERMOLOG.Archivi.CoperturaLucernario
Imports TERMOLOG.Archivi.FineLavoroSuParallelo
Imports TERMOLOG.Archivi.Formule
Imports TERMOLOG.Archivi.Disegno.ClRiferimentoFunzioni
Imports TERMOLOG.Archivi.FabbricatoIPE
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ASolaretti
Imports TERMOLOG.Archivi.Elementi
Imports Bralerex.XCAD2D
Imports WW
Imports WW.Math.Geometry
Imports WW.Cad.Drawing
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Base
Imports WW.Math
Imports WW.Cad.Drawing.DXF
Imports TERMOLOG.Archivi.CheckList
Imports TERMOLOG.Archivi.FilamentoCopertura
Imports Kaliko.ImageLibrary
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Bralerex.XCAD2D.XEntity
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports Bralerex.XCAD2D.Viste2D

#End Region

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "import_DXF"

    ''' <summary>
    ''' Entry point of the import. Scala is the drawing scale handed to the background, rectangle
    ''' and polygon readers. SaltaUI skips the dialog and keeps the Scala argument.
    ''' nomeLayerSelezionato is passed to the dialog's constructor. Everything is written into the
    ''' level returned by Livelli_LivelloCorrente, which is re-queried at each use rather than
    ''' cached.
    ''' </summary>
    Sub DXF_ImportaNEW(ByVal nomeFile As String,
                       Optional ByVal Scala As Single = 1,
                       Optional ByVal SaltaUI As Boolean = False,
                       Optional ByVal nomeLayerSelezionato As String = "")

        ' Any runtime error in this method resumes at the next statement instead of aborting. A
        ' failed parse, a missing key or an index out of range therefore leaves the affected
        ' variable at its previous or default value, and the import goes on with the following
        ' steps.
        On Error Resume Next

        ' Pairs of zone id and zone name offered to the dialog. Zones are stored one-based, so the
        ' loop runs from 1 to gb_numZone inclusive and is skipped entirely when no project is
        ' loaded.
        Dim lvl As List(Of Tuple(Of Integer, String)) = New List(Of Tuple(Of Integer, String))

        If ClGlobal.prog IsNot Nothing Then
            For Zona As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                lvl.Add(New Tuple(Of Integer, String)(ClGlobal.prog.IstanzaProprieta.gb_Zone(Zona).id, ClGlobal.prog.IstanzaProprieta.gb_Zone(Zona).Nome))
            Next
        End If

        ' Declared As Object, so every member access on the dialog is late bound and resolved at
        ' run time. VB late binding ignores case, which is why both ScalaSelezionata and
        ' scalaselezionata reach the same property further down.
        Dim frmImport As Object = New frmImportaDXFDWG(nomeLayerSelezionato)
        frmImport.LeZone = lvl
        frmImport.LivelloCorrente = Livelli_LivelloCorrente()
        frmImport.nomeFileDisegno = nomeFile

        ' IsDWG ends up True when the file name ends with neither "dxf" nor "dwg", for example an
        ' image or an IFC file. An empty name leaves it False.
        Dim IsDWG As Boolean
        If nomeFile <> "" Then
            IsDWG = Not (nomeFile.ToLower.EndsWith("dxf") Or nomeFile.ToLower.EndsWith("dwg"))
        End If

        frmImport.ScalaSelezionata = Scala

        ' The dialog's background option is enabled only when the current level already has a
        ' background. When one exists, the user chooses whether to keep it. Answering Yes sets
        ' AggiungiSfondo and marks SfondoDimensionato, which later stops the background from being
        ' replaced. Either way the existing background is made visible.
        frmImport.abilitasfondo(pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF IsNot Nothing)
        Dim SfondoDimensionato As Boolean
        If pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF IsNot Nothing Then
            If MsgBox("Nel disegno è già presente uno sfondo. Vuoi mantenerlo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Importa sfondo") = MsgBoxResult.Yes Then
                frmImport.AggiungiSfondo = True
                SfondoDimensionato = True
            Else
                frmImport.AggiungiSfondo = False
            End If
            pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Visibile = True
        End If

        ' This condition equals SaltaUI OrElse IsDWG. When either is True the dialog is never
        ' shown. Otherwise ShowDialog runs, and the import goes ahead only when it returns OK. On
        ' Cancel, control jumps straight to disposing the dialog.
        If Not (SaltaUI = False AndAlso IsDWG = False) OrElse frmImport.ShowDialog = DialogResult.OK Then
            ' When the dialog was skipped, ScalaSelezionata still holds the value assigned before
            ' it, so Scala is unchanged. The file name is always read back from the dialog, which
            ' may have replaced the one passed in.
            If Not SaltaUI Then Scala = frmImport.ScalaSelezionata
            nomeFile = frmImport.nomeFileDisegno

            Dim frmS As frmStatus = Nothing

            ' Temporary container for whatever the chosen file yields. Its lines, texts and layers
            ' are merged into the level's real background further down, so the existing background
            ' is never overwritten wholesale.
            Dim sfondoImportato As New SfondoDXF()

            ' The extension is taken before the existence check. A missing file therefore still
            ' selects its branch by extension, but with an empty name, and the later readers
            ' receive that empty name.
            Dim ext As String = Path.GetExtension(nomeFile).ToLower()
            If Not File.Exists(nomeFile) Then
                nomeFile = ""
            End If

            Dim importLayers As Boolean
            Dim larghezzaImmagine As Single
            Dim altezzaImmagine As Single

            Select Case ext

                ' CAD branch, and the only one that creates the status window frmS. The progress
                ' bars of every later region are driven through this window. In the XML, IFC and
                ' image branches frmS stays Nothing, which is why its disposal at the end is
                ' guarded.
                Case ".dwg", ".dxf"

                    frmS = New frmStatus
                    frmS.Text = My.Resources.Importazione_sfondo_in_corso
                    frmS.TopMost = False
                    frmS.Show(Me)
                    Application.DoEvents()

                    ' Reads lines, texts and layers into sfondoImportato at the given scale,
                    ' skipping the layers the dialog marked for exclusion. The two zero arguments
                    ' and False are passed unchanged to the reader.
                    sfondoImportato.ImportaDXF(nomeFile, Scala, frmS, pFolderTemp, frmImport.layersDaEscludere, 0, 0, False)

                    ' When the level already has structures, the user may choose to align them to
                    ' the new background. This only switches the editor into alignment mode, and
                    ' the actual alignment happens later through user clicks on the background.
                    If pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count > 0 Then
                        If MsgBox(My.Resources.Vuoi_allineare_le_strutture_es, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxSetForeground, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                            MsgBox(My.Resources.Clicca_un_punto_dello_sfondo_e, MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, My.Resources.Attenzione)
                            Modo_Cambia(E_MODO.E_ALLINEA_STRUTTURE_SFONDO)
                        End If
                    End If

                Case ".xml"
                    gbXML_Importa(nomeFile)

                ' IFC and JSON files go to one importer, and SfondoImportato is raised so
                ' listeners can react. The generic background merge below still runs afterwards
                ' with an empty sfondoImportato.
                Case ".ifc", ".json"
                    IFC_ImportaIFC(nomeFile)

                    RaiseEvent SfondoImportato()

                ' Any other extension is treated as an image. When nomeFile comes back empty after
                ' IMG_Importa, the dialog is disposed and the method returns before Undo_Push, so
                ' nothing on the level changes.
                Case Else
                    IMG_Importa( _
                    nomeFile _
                    , Scala _
                    , larghezzaImmagine _
                    , altezzaImmagine _
                    , sfondoImportato _
                    , SfondoDimensionato _
                    )

                    If nomeFile = "" Then
                        frmImport.Dispose()
                        Exit Sub
                    End If

                    ' The image becomes a bitmap background. BMPSize is expressed in drawing units
                    ' by dividing pixel size by scale. For example, a 2000 × 1000 image at scale 2
                    ' gets a 1000 × 500 rectangle. importLayers marks the image case for the
                    ' ImmagineNuova check below.
                    sfondoImportato.ImportaBMP(nomeFile, Scala, pFolderTemp)

                    sfondoImportato.ScalaBMP = Scala

                    sfondoImportato.BMPSize = New RectangleF(0, 0, larghezzaImmagine / Scala, altezzaImmagine / Scala)
                    sfondoImportato.IsBMP = True
                    importLayers = True
                    ' An image file found in the user's local temp folder is deleted once it has
                    ' been imported. Files elsewhere are left in place.
                    If Path.GetDirectoryName(nomeFile).ToLower.EndsWith("appdata\local\temp") Then File.Delete(nomeFile)

            End Select

            ' The undo snapshot is taken before any change to the background or the structures.
            ' Undo therefore restores the level as it was before this import.
            Undo_Push(True)

            ' A brand new background replaces the old one only when the user did not choose to
            ' keep it and no background was kept earlier. In every other case nuovoSfondo is
            ' forced to False, and the imported data is appended to the existing background.
            Dim nuovoSfondo As Boolean = (frmImport.AggiungiSfondo = False)
            If (Not SfondoDimensionato) AndAlso nuovoSfondo Then
                pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF = New SfondoDXF
            Else
                nuovoSfondo = False
            End If

            Dim ImmagineNuova As String = ""

            With pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF
                ' When an image background is kept and the current import is not an image, the old
                ' image file name is remembered before SetFileName overwrites it. It is put back,
                ' with IsBMP, at the end of this block.
                If frmImport.AggiungiSfondo AndAlso èImmagine(.p_nomefile) AndAlso (Not importLayers) Then
                    ImmagineNuova = .p_nomefile
                End If

                .SetFileName(nomeFile)

                .DeltaX = sfondoImportato.DeltaX
                .Deltay = sfondoImportato.Deltay

                Application.DoEvents()

                ' A fresh background starts with a one-slot line array and empty text and layer
                ' lists. The append code below relies on these being non-Nothing.
                If nuovoSfondo Then
                    ReDim .ListaLinee(0)
                    .ListTesti = New List(Of Archivi.DXF.CoordinatesCollector.TestoDXF)
                    .ListaLayerDXF = New List(Of LayerDXF)
                End If


                ' New lines are appended after the existing ones. The array is grown to old length
                ' plus new length, and each new line is copied at offset old length. For example,
                ' after ReDim to index 0 (length 1), three imported lines land at indices 1 to 3.
                If sfondoImportato.ListaLinee IsNot Nothing Then
                    Dim length As Integer = .ListaLinee.Length
                    ReDim Preserve .ListaLinee(sfondoImportato.ListaLinee.Length + length)
                    For i As Integer = 0 To sfondoImportato.ListaLinee.Length - 1
                        .ListaLinee(i + length) = sfondoImportato.ListaLinee(i)
                    Next
                End If


                If sfondoImportato.ListTesti IsNot Nothing Then
                    .ListTesti.AddRange(sfondoImportato.ListTesti.ToArray())
                End If

                ' Checks whether any layer the user left switched on matches, case-insensitively,
                ' an imported layer description. If none match, the list is cleared, so the
                ' visibility loop below is skipped and every imported layer keeps its own Visibile
                ' and Snap values.
                Dim selezioneDiAlmenoUnLayer As Boolean
                If frmImport.LayerAccesi.Count <> 0 Then
                    For i As Integer = 0 To sfondoImportato.ListaLayerDXF.Count - 1
                        Dim l As LayerDXF = sfondoImportato.ListaLayerDXF(i)
                        If frmImport.LayerAccesi.Contains(l.Descrizione.ToLower) Then
                            selezioneDiAlmenoUnLayer = True
                            Exit For
                        Else
                            l = Nothing
                        End If
                    Next
                    If selezioneDiAlmenoUnLayer = False Then
                        frmImport.LayerAccesi.Clear()
                    End If
                End If

                ' Imported layers are appended. When the switched-on list is non-empty, each
                ' imported layer becomes visible and snappable exactly when its lowercase
                ' description is in that list, and hidden and unsnappable otherwise. Layers
                ' already in the background are not touched.
                If sfondoImportato.ListaLayerDXF IsNot Nothing Then
                    .ListaLayerDXF.AddRange(sfondoImportato.ListaLayerDXF.ToArray())
                    If frmImport.LayerAccesi.Count > 0 Then
                        For i As Integer = 0 To sfondoImportato.ListaLayerDXF.Count - 1
                            Dim l As LayerDXF = sfondoImportato.ListaLayerDXF(i)
                            If frmImport.LayerAccesi.Contains(l.Descrizione.ToLower) Then
                                l.Visibile = True
                                l.Snap = True
                            Else
                                l.Visibile = False
                                l.Snap = False
                            End If
                            l = Nothing
                        Next
                    End If
                End If

                ' Monochrome display settings come from the dialog. A missing colour object maps
                ' to Color.Empty rather than to a default grey.
                .UsaColoreGrigio = frmImport.UnicoColore
                Dim ColorObj As Object = frmImport.coloregrigio
                .ColoreGrigio = If(ColorObj Is Nothing, System.Drawing.Color.Empty, CType(ColorObj, System.Drawing.Color))

                ' Bitmap flag and scale follow the imported data. The bitmap scale is copied only
                ' when positive, so a CAD import keeps any earlier image scale.
                .IsBMP = sfondoImportato.IsBMP
                .Scala = sfondoImportato.Scala
                If sfondoImportato.ScalaBMP > 0 Then .ScalaBMP = sfondoImportato.ScalaBMP

                If ImmagineNuova <> "" Then
                    .p_nomefile = ImmagineNuova
                    .IsBMP = True
                End If
            End With

            ' Scale used by every rectangle, polygon and column reader below. It is read again
            ' from the dialog and can differ from Scala when the dialog was skipped for SaltaUI.
            Dim scaladxf_render As Single = frmImport.scalaselezionata

            Dim idMaxPrecFiloMuri As Integer
            ' Running counter for wall codes, starting at 1. Because VB names ignore case, the
            ' later For loops over immaginezione reuse this same variable and restart it at 0 for
            ' each region.
            Dim Immaginezione As Integer = 1
            idMaxPrecFiloMuri = Uso_ContaMuriPresenti()

#Region "Pareti - Importa"

            ' Walls, windows, doors, floors, ceilings, columns, overhangs and obstacles are
            ' imported only when OttimizzaPerImpianti is False. Rooms are imported in both modes.
            If OttimizzaPerImpianti = False Then

                If frmImport.importaMuri <> "" Then

                    Dim trs As New List(Of TestiDXF)
                    ' Reads every rectangle on the wall layer as a flat list of corners, four
                    ' consecutive points per rectangle, and fills trs with the texts found there.
                    ' Wall-face lines are read as a point list without texts. When no face layer
                    ' is chosen, the list is empty, and the face test below is skipped.
                    Dim RettanmuriLeti As List(Of System.Drawing.PointF) = LeggiRettangoli(nomeFile, frmImport.importaMuri, scaladxf_render, trs, False)
                    Dim Filimuri As List(Of System.Drawing.PointF)

                    If frmImport.importaFiloMuri <> "" Then
                        Filimuri = LeggiFiloMuri(nomeFile, frmImport.importaFiloMuri, scaladxf_render, Nothing, False)
                    Else
                        Filimuri = New List(Of System.Drawing.PointF)
                    End If

                    Dim BaseStr As New Struttura
                    Dim ListaVertex As New List(Of Math.Point2D)
                    ' Distance under which two rectangle centroids count as the same point, so a
                    ' rectangle drawn twice produces only one wall.
                    Dim eps As Single = 0.001

                    ' Progress maximum is the number of corner points, and the loop advances by 4
                    ' per rectangle, so the bar fills once per pass.
                    frmS.ProgressBar1.Maximum = RettanmuriLeti.Count
                    frmS.ProgressBar1.Value = 0
                    Dim nomeMurol As String = ""
                    Dim TestiMuri_daLeggereStruttura As Boolean = (trs.Count) > 0

                    Dim MuriDB_Colchiave As New Dictionary(Of String, Elementi.Precalcolata)
                    ' Texts containing "=" define wall types when the dialog asks to read
                    ' structures. Each line gives a key before the first "=" and a name between
                    ' that "=" and the first ";". For example "M1 = Muro esterno; ..." gives key
                    ' M1 and name "Muro esterno". The rest of the line is read by
                    ' DXF_Importa_GetParametro.
                    If TestiMuri_daLeggereStruttura And frmImport.leggistrutture Then

                        For Each testoliberoMuro As TestiDXF In trs

                            If testoliberoMuro.testo.Contains("=") = False Then Continue For

                            ' CRLF is turned into LF first, so the split on Chr(10) separates
                            ' lines whichever line ending the CAD text uses.
                            testoliberoMuro.testo = testoliberoMuro.testo.Replace(vbCrLf, vbLf)
                            Dim testoMurodaCAD() As String = testoliberoMuro.testo.Split(Chr(10))
                            For numriga As Integer = 0 To testoMurodaCAD.Length - 1
                                Dim stringaChiaveMuro As String = testoMurodaCAD(numriga).Split("=")(0).Trim
                                nomeMurol = testoMurodaCAD(numriga).Split(";")(0).Split("=")(1).Trim
                                Dim muroDB As New Elementi.Precalcolata
                                ' The name is looked up in the database. When no record is found
                                ' (Id 0), a precalculated wall is created from the text's
                                ' parameters and written to the database, so repeated imports can
                                ' reuse it.
                                muroDB.RetrieveFromNome(ClGlobal.File_DB, nomeMurol, Nothing)
                                If muroDB.Id = 0 Then
                                    muroDB.Nome = nomeMurol
                                    muroDB.DisperdeVerso = "Esterno"
                                    ' Names containing "intern" or "divisor" in any case disperse
                                    ' toward an internal room of the zone. Every other new wall
                                    ' disperses toward the outside.
                                    If nomeMurol.ToLower().Contains("intern") OrElse nomeMurol.ToLower().Contains("divisor") Then
                                        muroDB.DisperdeVerso = "Locale interno alla zona"
                                    End If
                                    muroDB.Uunica = True
                                    muroDB.Tipo = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                                    ' Thickness is ten times the text's SPESSORE value, and Yie is
                                    ' set to half of U. For example U 0.4 gives Yie 0.2.
                                    muroDB.Spessore = 10 * CDbl(DXF_Importa_GetParametro(testoMurodaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.SPESSORE))
                                    muroDB.U = CDbl(DXF_Importa_GetParametro(testoMurodaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.U))
                                    muroDB.Capacita = CDbl(DXF_Importa_GetParametro(testoMurodaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.C))
                                    muroDB.Yie = 0.5 * muroDB.U
                                    muroDB.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
                                End If
                                ' Dictionary.Add throws on a repeated key. Under On Error Resume
                                ' Next the first definition of a key stays and later ones are
                                ' dropped.
                                MuriDB_Colchiave.Add(stringaChiaveMuro, muroDB)
                            Next
                        Next
                    End If

                    Dim indiceMuro As Integer
                    Dim p1x As Single, p1y As Single, p2x As Single, p2y As Single

                    ' iRett only counts passes. The corners are addressed through indiceMuro,
                    ' which moves by 4 at the end of each pass, so rectangle n uses points 4n to
                    ' 4n+3.
                    For iRett As Integer = 0 To RettanmuriLeti.Count - 1 Step 4
                        frmS.ProgressBar1.Value += 4
                        Application.DoEvents()

                        ' h is the side from corner 0 to corner 1, and k the side from corner 1 to
                        ' corner 2. The longer one is the wall length, the shorter one its
                        ' thickness.
                        Dim h As Single = System.Math.Sqrt((RettanmuriLeti(indiceMuro + 1).X - RettanmuriLeti(indiceMuro + 0).X) ^ 2 + (RettanmuriLeti(indiceMuro + 1).Y - RettanmuriLeti(indiceMuro + 0).Y) ^ 2)
                        Dim k As Single = System.Math.Sqrt((RettanmuriLeti(indiceMuro + 2).X - RettanmuriLeti(indiceMuro + 1).X) ^ 2 + (RettanmuriLeti(indiceMuro + 2).Y - RettanmuriLeti(indiceMuro + 1).Y) ^ 2)

                        ' The centre line joins the midpoints of the two short sides. For corners
                        ' (0,0), (10,0), (10,0.3), (0,0.3), h is 10 and k is 0.3, so p1 is
                        ' (10,0.15) and p2 is (0,0.15).
                        If h > k Then
                            p1x = (RettanmuriLeti(indiceMuro + 2).X + RettanmuriLeti(indiceMuro + 1).X) / 2
                            p1y = (RettanmuriLeti(indiceMuro + 2).Y + RettanmuriLeti(indiceMuro + 1).Y) / 2
                            p2x = (RettanmuriLeti(indiceMuro + 3).X + RettanmuriLeti(indiceMuro + 0).X) / 2
                            p2y = (RettanmuriLeti(indiceMuro + 3).Y + RettanmuriLeti(indiceMuro + 0).Y) / 2
                        Else
                            p1x = (RettanmuriLeti(indiceMuro + 1).X + RettanmuriLeti(indiceMuro + 0).X) / 2
                            p1y = (RettanmuriLeti(indiceMuro + 1).Y + RettanmuriLeti(indiceMuro + 0).Y) / 2
                            p2x = (RettanmuriLeti(indiceMuro + 3).X + RettanmuriLeti(indiceMuro + 2).X) / 2
                            p2y = (RettanmuriLeti(indiceMuro + 3).Y + RettanmuriLeti(indiceMuro + 2).Y) / 2
                        End If

                        BaseStr = New Struttura
                        ' Unit vector of the centre line rotated by a quarter turn, stored as (v2,
                        ' v1). In the example the direction is (-1,0) and the normal is (0,-1).
                        Dim v1 As Single = (p2x - p1x) / System.Math.Max(h, k)
                        Dim v2 As Single = -(p2y - p1y) / System.Math.Max(h, k)
                        ' Thickness is the short side and the code is "pa" plus the four-digit
                        ' counter, for example pa0001. The counter grows only when a wall is
                        ' actually added.
                        BaseStr.Spessore = System.Math.Min(h, k)
                        BaseStr.Codice = "pa" & Format(Immaginezione, "0000")

                        If TestiMuri_daLeggereStruttura Then
                            ' When labels exist, DXF_GetNome picks a name for this centre line
                            ' from the wall texts. If that name is a definition key, the database
                            ' record's name and id replace it.
                            nomeMurol = DXF_GetNome(p1x, p1y, p2x, p2y, trs)
                            If nomeMurol <> "" Then
                                BaseStr.Nome = nomeMurol
                                If MuriDB_Colchiave.ContainsKey(nomeMurol) Then
                                    BaseStr.Nome = MuriDB_Colchiave(nomeMurol).Nome
                                    BaseStr.idDb = MuriDB_Colchiave(nomeMurol).Id
                                End If
                            End If
                        End If

                        BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.MURO, False, False)

                        ' Moves the line by half the thickness along the normal, from the centre
                        ' onto one long edge. In the example both points move to y 0, giving
                        ' (10,0) and (0,0).
                        p1x += v2 * BaseStr.Spessore / 2
                        p2x += v2 * BaseStr.Spessore / 2

                        p1y += v1 * BaseStr.Spessore / 2
                        p2y += v1 * BaseStr.Spessore / 2

                        ' When face lines exist and the moved line is not on one of them, it is
                        ' shifted a full thickness the other way onto the opposite edge. In the
                        ' example it lands at y 0.3.
                        If Filimuri.Count > 0 AndAlso Not DXF_SulFilo(p1x, p1y, p2x, p2y, Filimuri) Then
                            p1x -= v2 * BaseStr.Spessore
                            p2x -= v2 * BaseStr.Spessore
                            p1y -= v1 * BaseStr.Spessore
                            p2y -= v1 * BaseStr.Spessore
                        End If

                        BaseStr.Grafica.Punti.Add(New System.Drawing.PointF(p1x, p1y))
                        BaseStr.Grafica.Punti.Add(New System.Drawing.PointF(p2x, p2y))

                        BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO
                        BaseStr.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.Normale

                        Dim p As Math.Point2D
                        Dim p2 As Math.Point2D
                        Dim p3 As Math.Point2D
                        Dim p4 As Math.Point2D

                        ' GetVertex fills the four corners of the outline the wall gets from its
                        ' line and thickness, and p becomes their centroid. p2 is the centroid of
                        ' the rectangle as drawn.
                        BaseStr.GetVertex(p, p2, p3, p4)

                        Dim pol1 As New Math.Geometry.Polygon2D
                        pol1.Add(p) : pol1.Add(p2) : pol1.Add(p3) : pol1.Add(p4) : p = pol1.GetCentroid.Value

                        Dim pol2 As New Math.Geometry.Polygon2D
                        For riga As Integer = 0 To 3
                            pol2.Add(New Math.Point2D(RettanmuriLeti(indiceMuro + riga).X, RettanmuriLeti(indiceMuro + riga).Y))
                        Next : p2 = pol2.GetCentroid.Value

                        ' A rectangle whose centroid lies within eps of one already handled is
                        ' treated as a duplicate and produces no wall.
                        Dim checkNP As Boolean = False
                        For i As Integer = 0 To ListaVertex.Count - 1
                            If System.Math.Abs(ListaVertex(i).X - p2.X) < eps AndAlso System.Math.Abs(ListaVertex(i).Y - p2.Y) < eps Then
                                checkNP = True : Exit For
                            End If
                        Next

                        If checkNP = False Then

                            ListaVertex.Add(p2)

                            Dim lungMuro As Single _
                                = System.Math.Sqrt((p.X - p2.X) ^ 2 + (p.Y - p2.Y) ^ 2)

                            ' When the outline built from the line does not share the drawn
                            ' rectangle's centroid (gap over 0.001), the endpoints are stored in
                            ' reverse order, and the outline is rebuilt from the reversed line.
                            If lungMuro > 0.001 Then
                                BaseStr.Grafica.Punti.Clear()
                                BaseStr.Grafica.Punti.Add(New System.Drawing.PointF(p2x, p2y))
                                BaseStr.Grafica.Punti.Add(New System.Drawing.PointF(p1x, p1y))
                            End If

                            ' An id of 0 (no database match) becomes -1. The wall's heights both
                            ' come from the level's plant height at the origin.
                            If BaseStr.idDb = 0 Then BaseStr.idDb = -1

                            BaseStr.TabellaDB = "KZ"

                            BaseStr.Grafica.Layer = "Pareti"
                            BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome

                            BaseStr.H1 = Livelli_GetHimp(Livelli_LivelloCorrente(), 0, 0)
                            BaseStr.H2 = Livelli_GetHimp(Livelli_LivelloCorrente(), 0, 0)

                            pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)

                            Immaginezione = Immaginezione + 1

                        End If

                        ' Advances to the next four corners. This must happen even for skipped
                        ' duplicates, or every later rectangle would be read from the wrong
                        ' points.
                        indiceMuro = indiceMuro + 4
                    Next


                    'Pulitura muri

                    Dim lista_MuriDaEliminare_daAppogginoSuPiano As New List(Of Struttura)

                    ' Removes overlapping walls. For each wall not already marked, every other
                    ' wall containing its barycentre and no longer than it is marked. With two
                    ' identical walls A and B, B is marked while checking A, and then skipped as
                    ' the outer wall, so A survives.
                    For Each Struttura_Elem As Struttura In pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture
                        If Struttura_Elem.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO Then Continue For
                        If lista_MuriDaEliminare_daAppogginoSuPiano.Contains(Struttura_Elem) Then Continue For

                        Dim baricentro_MuroAppComp_oppostoAllaPareteDaControllare As WW.Math.Point2D = Struttura_Elem.GetBaricentroParete()
                        For Each Struttura_Elem2 As Struttura In pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture
                            If Struttura_Elem2.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO OrElse Struttura_Elem2.GUID = Struttura_Elem.GUID Then Continue For
                            If Struttura_Elem2.PuntoNelMuro(baricentro_MuroAppComp_oppostoAllaPareteDaControllare.X, baricentro_MuroAppComp_oppostoAllaPareteDaControllare.Y, False) Then
                                If Struttura_Elem2.Grafica.Lunghezza <= Struttura_Elem.Grafica.Lunghezza Then
                                    lista_MuriDaEliminare_daAppogginoSuPiano.Add(Struttura_Elem2)
                                End If
                            End If
                        Next
                    Next

                    For Each muroDaCancellare As Struttura In lista_MuriDaEliminare_daAppogginoSuPiano
                        pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Remove(muroDaCancellare)
                    Next

                    ' Splits walls where other walls' endpoints touch them, in at most two passes.
                    ' The For bound is evaluated once per pass, so pieces created in a pass are
                    ' visited only in the next one. When a pass leaves the structure count
                    ' unchanged, the loop ends early.
                    Dim numeroPannelli As Integer = 2
                    Dim numeroStruttureApplicabili As Integer = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count
                    Do
                        For iStr As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                            Dim MuroConfrontatoSuPiano As Struttura = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(iStr)
                            p1x = MuroConfrontatoSuPiano.Grafica.Punti(0).X
                            p1y = MuroConfrontatoSuPiano.Grafica.Punti(0).Y
                            p2x = MuroConfrontatoSuPiano.Grafica.Punti(1).X
                            p2y = MuroConfrontatoSuPiano.Grafica.Punti(1).Y
                            ' Line2D takes a start point and a direction vector, here the
                            ' difference between the two endpoints. Both ends of every structure
                            ' are offered as split points to the walls around them.
                            Dim linea_Muro As WW.Math.Geometry.Line2D = New WW.Math.Geometry.Line2D(p1x, p1y, (p2x - p1x), (p2y - p1y))
                            Modifica_Pareti_Spezza_ParetiAtXY(Livelli_LivelloCorrente(), p1x, p1y, linea_Muro, True, MuroConfrontatoSuPiano)
                            Modifica_Pareti_Spezza_ParetiAtXY(Livelli_LivelloCorrente(), p2x, p2y, linea_Muro, False, MuroConfrontatoSuPiano)
                        Next
                        If numeroStruttureApplicabili = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count Then Exit Do
                        numeroStruttureApplicabili = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count
                        numeroPannelli -= 1
                    Loop While numeroPannelli > 0

                    ' Walls shorter than 1.25 times their thickness are dropped, typically stubs
                    ' left by splitting. With thickness 0.3, anything under 0.375 is removed.
                    Dim strutt_DaRimuovere As New List(Of Struttura)
                    For Each strutt As Struttura In pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture
                        If strutt.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO Then Continue For
                        Dim lun As Single = System.Math.Sqrt((strutt.Grafica.Punti(0).X - strutt.Grafica.Punti(1).X) ^ 2 + (strutt.Grafica.Punti(0).Y - strutt.Grafica.Punti(1).Y) ^ 2)
                        If lun < (strutt.Spessore * 1.25) Then strutt_DaRimuovere.Add(strutt)
                    Next
                    For Each struttDaRimuovere As Struttura In strutt_DaRimuovere
                        pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Remove(struttDaRimuovere)
                    Next

                    ' Wall intersections are recomputed after all additions, removals and splits
                    ' so that joints match the final wall list.
                    helper_CalcolaIntersezioniFraMuri(False, -1)
                End If

            End If
#End Region

#Region "Finestre - Importa"

            ' Windows are imported from rectangles on their own layer, and nearby texts give them
            ' a code and a sill height. h_serramento holds the distance to the closest label found
            ' so far.
            If OttimizzaPerImpianti = False AndAlso frmImport.importafinestre <> "" Then

                Dim importaFinestre_Labels As New List(Of TestiDXF)
                Dim rettangoliFinestre As List(Of System.Drawing.PointF) = LeggiRettangoli(nomeFile, frmImport.importafinestre, scaladxf_render, importaFinestre_Labels, False)
                Dim nomeFinestra As String = ""
                Dim incidenza_Label_Testo As Double
                Dim h_serramento As Single = Single.MaxValue

                Dim idFinestre As Boolean = (importaFinestre_Labels.Count > 0)

                frmS.ProgressBar1.Maximum = rettangoliFinestre.Count
                frmS.ProgressBar1.Value = 0

                Dim FinestreDB_Colchiave As New Dictionary(Of String, Elementi.Finestra)
                Dim FinestreDB_Colchiave_Altezze As New Dictionary(Of String, Double)

                ' Window definitions follow the same "key = name; ..." line format. A database
                ' window is created only when the name is not found by description. New windows
                ' get fixed frame widths of 8 on every side, single clear glass with g 0.7, and
                ' their geometry is computed before saving.
                If idFinestre And frmImport.leggistrutture Then

                    For Each testoliberoFinestra As TestiDXF In importaFinestre_Labels

                        If testoliberoFinestra.testo.Contains("=") = False Then Continue For

                        testoliberoFinestra.testo = testoliberoFinestra.testo.Replace(vbCrLf, vbLf)
                        Dim testoFinestraDaCAD() As String = testoliberoFinestra.testo.Split(Chr(10))
                        For numriga As Integer = 0 To testoFinestraDaCAD.Length - 1
                            Dim stringaChiaveFinestra As String = testoFinestraDaCAD(numriga).Split("=")(0).Trim
                            nomeFinestra = testoFinestraDaCAD(numriga).Split(";")(0).Split("=")(1).Trim
                            Dim FinestraDB As New Elementi.Finestra
                            FinestraDB.RetrieveFromDescrizione(ClGlobal.File_DB, nomeFinestra, Nothing)
                            If FinestraDB.Id = 0 Then
                                FinestraDB.Nome = nomeFinestra
                                FinestraDB.U = CDbl(DXF_Importa_GetParametro(testoFinestraDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.U))
                                FinestraDB.IndicatiDallUtenteValoriFinali = True
                                FinestraDB.primoGeometria.Larghezza = CDbl(DXF_Importa_GetParametro(testoFinestraDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.L))
                                FinestraDB.primoGeometria.Altezza = CDbl(DXF_Importa_GetParametro(testoFinestraDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.H))
                                FinestraDB.primoGeometria.SpessInf = 8
                                FinestraDB.primoGeometria.SpessSup = 8
                                FinestraDB.primoGeometria.SpessLatSinistro = 8
                                FinestraDB.primoGeometria.SpessLatDestro = 8
                                FinestraDB.primoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.SINGOLO_CHIARO
                                FinestraDB.primoCoeffTrasmSolare.g_gl_n = 0.7
                                FinestraDB.Calcola_Geometria(True)
                                FinestraDB.writeOnDB(ClGlobal.File_DB, False, False, False, Nothing)
                            End If
                            ' Each key also stores its HT parameter divided by 100. When the
                            ' window's nearest label is exactly this key, this height later
                            ' replaces the one parsed from the label.
                            FinestreDB_Colchiave_Altezze.Add(stringaChiaveFinestra, CDbl(DXF_Importa_GetParametro(testoFinestraDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.HT)) / 100.0)
                            FinestreDB_Colchiave.Add(stringaChiaveFinestra, FinestraDB)
                        Next
                    Next
                End If

                Dim indiceFinestra As Integer
                Dim baricentroX As Single
                Dim baricentroY As Single
                ' Same corner layout and centre-line construction as for walls, but the line is
                ' not moved off the centre. The progress bar goes up by 1 per pass while its
                ' maximum is the corner count.
                For iRett As Integer = 0 To rettangoliFinestre.Count - 1 Step 4
                    frmS.ProgressBar1.Value += 1
                    Application.DoEvents()

                    Dim h As Single = System.Math.Sqrt((rettangoliFinestre(indiceFinestra + 1).X - rettangoliFinestre(indiceFinestra + 0).X) ^ 2 + (rettangoliFinestre(indiceFinestra + 1).Y - rettangoliFinestre(indiceFinestra + 0).Y) ^ 2)
                    Dim k As Single = System.Math.Sqrt((rettangoliFinestre(indiceFinestra + 2).X - rettangoliFinestre(indiceFinestra + 1).X) ^ 2 + (rettangoliFinestre(indiceFinestra + 2).Y - rettangoliFinestre(indiceFinestra + 1).Y) ^ 2)
                    Dim p1x As Single, p1y As Single, p2x As Single, p2y As Single

                    If h > k Then
                        p1x = (rettangoliFinestre(indiceFinestra + 2).X + rettangoliFinestre(indiceFinestra + 1).X) / 2
                        p1y = (rettangoliFinestre(indiceFinestra + 2).Y + rettangoliFinestre(indiceFinestra + 1).Y) / 2
                        p2x = (rettangoliFinestre(indiceFinestra + 3).X + rettangoliFinestre(indiceFinestra + 0).X) / 2
                        p2y = (rettangoliFinestre(indiceFinestra + 3).Y + rettangoliFinestre(indiceFinestra + 0).Y) / 2
                    Else
                        p1x = (rettangoliFinestre(indiceFinestra + 1).X + rettangoliFinestre(indiceFinestra + 0).X) / 2
                        p1y = (rettangoliFinestre(indiceFinestra + 1).Y + rettangoliFinestre(indiceFinestra + 0).Y) / 2
                        p2x = (rettangoliFinestre(indiceFinestra + 3).X + rettangoliFinestre(indiceFinestra + 2).X) / 2
                        p2y = (rettangoliFinestre(indiceFinestra + 3).Y + rettangoliFinestre(indiceFinestra + 2).Y) / 2
                    End If

                    ' The midpoint of the centre line is used both to find the nearest label and
                    ' to find the wall hosting the window.
                    baricentroX = (p1x + p2x) / 2
                    baricentroY = (p1y + p2y) / 2

                    If idFinestre Then
                        nomeFinestra = ""
                        incidenza_Label_Testo = 0.0
                        h_serramento = Single.MaxValue
                        ' The label closest to the midpoint wins, and ties keep the earlier label.
                        ' Text after a ";" is a height in hundredths, with comma read as dot, for
                        ' example "F1;90" giving code F1 and height 0.9. A purely numeric label
                        ' such as "120" gives 1.2 and keeps the number as the code.
                        For iLab As Integer = 0 To importaFinestre_Labels.Count - 1
                            Dim distanza_Etichetta_Rettangolo As Single _
                                = System.Math.Sqrt((baricentroX - importaFinestre_Labels(iLab).x) ^ 2 + (baricentroY - importaFinestre_Labels(iLab).y) ^ 2)
                            If h_serramento > distanza_Etichetta_Rettangolo Then
                                h_serramento = distanza_Etichetta_Rettangolo
                                nomeFinestra = importaFinestre_Labels(iLab).testo
                                If InStr(nomeFinestra, ";") <> 0 Then
                                    incidenza_Label_Testo = Val(Split(nomeFinestra, ";")(1).Replace(",", ".")) / 100.0
                                    nomeFinestra = Split(nomeFinestra, ";")(0)
                                Else
                                    If IsNumeric(nomeFinestra) Then incidenza_Label_Testo = CDbl(nomeFinestra) / 100.0
                                End If
                            End If
                        Next
                        ' Negative parsed heights are clamped to 0.
                        If incidenza_Label_Testo < 0 Then incidenza_Label_Testo = 0
                    End If

                    If FinestreDB_Colchiave_Altezze.ContainsKey(nomeFinestra) Then
                        incidenza_Label_Testo = FinestreDB_Colchiave_Altezze(nomeFinestra)
                    End If

                    Dim BaseStr As New Struttura
                    BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.RETTANGOLO, False, False)
                    BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA

                    If nomeFinestra <> "" Then
                        BaseStr.Codice = nomeFinestra
                    Else
                        ' Without a label the code is "fi" plus the corner index, which moves in
                        ' steps of 4, giving fi0000, fi0004, fi0008.
                        BaseStr.Codice = "fi" & Format(iRett, "0000")
                    End If

                    Dim trovatoGuida_Madre As String = ""
                    Dim Distanzadap1 As Single = 0

                    ' Finds the opaque structure under the midpoint, returning its GUID and the
                    ' distance from its first point. A window with no host wall found is discarded
                    ' and never added.
                    hitTest_SonoSuUnaOpacaAtXY(baricentroX, baricentroY, trovatoGuida_Madre, Distanzadap1, True, False, False)

                    If trovatoGuida_Madre <> "" Then

                        BaseStr.TabellaDB = "KF"
                        BaseStr.Grafica.Layer = "Finestre"
                        BaseStr.GUIDMadre = trovatoGuida_Madre
                        BaseStr.DistanzadaP1 = Distanzadap1
                        BaseStr.HDaTerra = incidenza_Label_Testo
                        ' Width is the centre-line length and height starts at 0. A matching
                        ' definition sets the database id and the height as its Altezza divided by
                        ' 100.
                        BaseStr.Lunghezza = System.Math.Sqrt((p2x - p1x) ^ 2 + (p2y - p1y) ^ 2)
                        BaseStr.H = 0
                        BaseStr.Note = nomeFinestra

                        BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome

                        If FinestreDB_Colchiave.ContainsKey(nomeFinestra) Then
                            BaseStr.idDb = FinestreDB_Colchiave(nomeFinestra).Id
                            BaseStr.H = FinestreDB_Colchiave(nomeFinestra).primoGeometria.Altezza / 100.0
                        End If

                        pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)
                    End If

                    indiceFinestra = indiceFinestra + 4
                Next
            End If

#End Region

#Region "Porte - Importa"

            ' Doors follow the window pattern. Definitions create precalculated doors (type PORTA)
            ' that disperse toward the outside, with width, height, ten times the thickness
            ' parameter, U, capacity, and Yie equal to half U.
            If OttimizzaPerImpianti = False Then

                If frmImport.importaporte <> "" Then

                    Dim strMadre As String = ""
                    Dim importaporte_Labels As New List(Of TestiDXF)
                    Dim rettangoliPorte As List(Of PointF) = LeggiRettangoli(nomeFile, frmImport.importaporte, scaladxf_render, importaporte_Labels, False)
                    Dim nomePorta As String = ""
                    Dim idporte As Boolean = (importaporte_Labels.Count > 0)

                    frmS.ProgressBar1.Maximum = rettangoliPorte.Count
                    frmS.ProgressBar1.Value = 0

                    Dim PorteDB_Colchiave As New Dictionary(Of String, Elementi.Precalcolata)
                    If idporte And frmImport.leggistrutture Then

                        For Each testoliberoPorte As TestiDXF In importaporte_Labels
                            If testoliberoPorte.testo.Contains("=") = False Then Continue For
                            testoliberoPorte.testo = testoliberoPorte.testo.Replace(vbCrLf, vbLf)
                            Dim testoPorteDaCAD() As String = testoliberoPorte.testo.Split(Chr(10))
                            For numriga As Integer = 0 To testoPorteDaCAD.Length - 1
                                Dim stringaChiaveMuro As String = testoPorteDaCAD(numriga).Split("=")(0).Trim
                                nomePorta = testoPorteDaCAD(numriga).Split(";")(0).Split("=")(1).Trim
                                Dim portaDB As New Elementi.Precalcolata
                                portaDB.RetrieveFromNome(ClGlobal.File_DB, nomePorta, Nothing)
                                If portaDB.Id = 0 Then
                                    portaDB.Nome = nomePorta
                                    portaDB.DisperdeVerso = "Esterno"
                                    portaDB.Uunica = True
                                    portaDB.Tipo = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                                    portaDB.L = CDbl(DXF_Importa_GetParametro(testoPorteDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.L))
                                    portaDB.H = CDbl(DXF_Importa_GetParametro(testoPorteDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.H))
                                    portaDB.Spessore = 10 * CDbl(DXF_Importa_GetParametro(testoPorteDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.SPESSORE))
                                    portaDB.U = CDbl(DXF_Importa_GetParametro(testoPorteDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.U))
                                    portaDB.Capacita = CDbl(DXF_Importa_GetParametro(testoPorteDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.C))
                                    portaDB.Yie = 0.5 * portaDB.U
                                    portaDB.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
                                End If
                                PorteDB_Colchiave.Add(stringaChiaveMuro, portaDB)
                            Next
                        Next
                    End If

                    Dim indicePorta As Integer
                    Dim distanzaPorta As Single
                    Dim incidenzaPorta As Double
                    Dim baricentroX As Single
                    Dim baricentroY As Single

                    ' Centre line, nearest-label code and sill height are computed exactly as for
                    ' windows. The default code is "po" plus the corner index, for example po0004
                    ' for the second rectangle.
                    For iRett As Integer = 0 To rettangoliPorte.Count - 1 Step 4
                        frmS.ProgressBar1.Value += 1
                        Application.DoEvents()
                        Dim h As Single = System.Math.Sqrt((rettangoliPorte(indicePorta + 1).X - rettangoliPorte(indicePorta + 0).X) ^ 2 + (rettangoliPorte(indicePorta + 1).Y - rettangoliPorte(indicePorta + 0).Y) ^ 2)
                        Dim k As Single = System.Math.Sqrt((rettangoliPorte(indicePorta + 2).X - rettangoliPorte(indicePorta + 1).X) ^ 2 + (rettangoliPorte(indicePorta + 2).Y - rettangoliPorte(indicePorta + 1).Y) ^ 2)
                        Dim p1x As Single, p1y As Single, p2x As Single, p2y As Single

                        If h > k Then
                            p1x = (rettangoliPorte(indicePorta + 2).X + rettangoliPorte(indicePorta + 1).X) / 2
                            p1y = (rettangoliPorte(indicePorta + 2).Y + rettangoliPorte(indicePorta + 1).Y) / 2
                            p2x = (rettangoliPorte(indicePorta + 3).X + rettangoliPorte(indicePorta + 0).X) / 2
                            p2y = (rettangoliPorte(indicePorta + 3).Y + rettangoliPorte(indicePorta + 0).Y) / 2
                        Else
                            p1x = (rettangoliPorte(indicePorta + 1).X + rettangoliPorte(indicePorta + 0).X) / 2
                            p1y = (rettangoliPorte(indicePorta + 1).Y + rettangoliPorte(indicePorta + 0).Y) / 2
                            p2x = (rettangoliPorte(indicePorta + 3).X + rettangoliPorte(indicePorta + 2).X) / 2
                            p2y = (rettangoliPorte(indicePorta + 3).Y + rettangoliPorte(indicePorta + 2).Y) / 2
                        End If

                        baricentroX = (p1x + p2x) / 2
                        baricentroY = (p1y + p2y) / 2

                        If idporte Then
                            nomePorta = ""
                            Dim h_porta As Single = Single.MaxValue
                            incidenzaPorta = 0.0
                            For iLab As Integer = 0 To importaporte_Labels.Count - 1
                                Dim distanza_Etichetta_Rettangolo As Single _
                                                = System.Math.Sqrt((baricentroX - importaporte_Labels(iLab).x) ^ 2 + (baricentroY - importaporte_Labels(iLab).y) ^ 2)
                                If h_porta > distanza_Etichetta_Rettangolo Then
                                    h_porta = distanza_Etichetta_Rettangolo
                                    nomePorta = importaporte_Labels(iLab).testo
                                    If InStr(nomePorta, ";") <> 0 Then
                                        incidenzaPorta = Val(Split(nomePorta, ";")(1).Replace(",", ".")) / 100.0
                                        nomePorta = Split(nomePorta, ";")(0)
                                    Else
                                        If IsNumeric(nomePorta) Then incidenzaPorta = CDbl(nomePorta) / 100.0
                                    End If
                                End If
                            Next
                            If incidenzaPorta < 0 Then incidenzaPorta = 0
                        End If
                        Dim BaseStr As New Struttura
                        BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.RETTANGOLO, False, False)
                        BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA
                        If nomePorta <> "" Then
                            BaseStr.Codice = nomePorta
                        Else
                            BaseStr.Codice = "po" & Format(iRett, "0000")
                        End If
                        ' Only doors lying on an existing opaque structure are added, with the
                        ' host GUID and the distance from its first point.
                        hitTest_SonoSuUnaOpacaAtXY(baricentroX, baricentroY, strMadre, distanzaPorta, True, False, False)
                        If strMadre <> "" Then
                            BaseStr.idDb = 0
                            BaseStr.Lunghezza = System.Math.Sqrt((p2x - p1x) ^ 2 + (p2y - p1y) ^ 2)

                            If idporte Then
                                ' A second lookup by segment through DXF_GetNome overrides the
                                ' label-based name. When it is a definition key, the database id
                                ' is used, and height and width become the record's H and L
                                ' divided by 100, replacing the measured centre-line length.
                                nomePorta = DXF_GetNome(p1x, p1y, p2x, p2y, importaporte_Labels)
                                If nomePorta <> "" Then
                                    BaseStr.Nome = nomePorta
                                    If PorteDB_Colchiave.ContainsKey(nomePorta) Then
                                        BaseStr.Nome = PorteDB_Colchiave(nomePorta).Nome
                                        BaseStr.idDb = PorteDB_Colchiave(nomePorta).Id
                                        BaseStr.H = PorteDB_Colchiave(nomePorta).H / 100.0
                                        BaseStr.Lunghezza = PorteDB_Colchiave(nomePorta).L / 100
                                    End If
                                End If
                            End If

                            BaseStr.TabellaDB = "KZ"
                            BaseStr.Grafica.Layer = "Porte"
                            BaseStr.GUIDMadre = strMadre
                            BaseStr.DistanzadaP1 = distanzaPorta
                            BaseStr.HDaTerra = incidenzaPorta
                            BaseStr.Note = nomePorta
                            BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
                            pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)

                        End If

                        indicePorta = indicePorta + 4
                    Next


                End If
            End If
#End Region

#Region "Locali - Importa"

            ' Rooms are imported in both modes. Each closed polygon on the room layer becomes a
            ' room structure in the zone chosen in the dialog.
            If frmImport.importalocali <> "" Then

                ' Value returned for the plant's municipality. It is used only as the external
                ' temperature of rooms created for the plant model.
                Dim comune As Double = Elementi.Comune.dammi_TRif_Comune_SqlCE(pImpianto.Impianto_Comune, Programma.Nome_db())
                Dim idzona As Integer = frmImport.idZonaSelezionata
                Dim nomeLocale As String = String.Empty
                Dim etichettaLocale As New List(Of TestiDXF)
                Dim locali_poligoni As List(Of Math.Geometry.Polygon2D) = LeggiPoligoni(nomeFile, frmImport.importalocali, scaladxf_render, etichettaLocale, False)
                Dim trovaetichettelocali As Boolean = (etichettaLocale.Count > 0)
                Dim LocaliDB_Colchiave As New Dictionary(Of String, Integer)


                ' Here a definition key maps to a zone id instead of a database record. The name
                ' after "=" must equal a project zone name, ignoring case, or the key is not
                ' registered.
                If trovaetichettelocali Then

                    For Each testoliberoLocale As TestiDXF In etichettaLocale

                        If testoliberoLocale.testo.Contains("=") = False Then Continue For

                        testoliberoLocale.testo = testoliberoLocale.testo.Replace(vbCrLf, vbLf)

                        Dim testoLocaliDaCAD() As String = testoliberoLocale.testo.Split(Chr(10))
                        For numriga As Integer = 0 To testoLocaliDaCAD.Length - 1
                            Dim stringaChiaveLocale As String = testoLocaliDaCAD(numriga).Split("=")(0).Trim
                            nomeLocale = testoLocaliDaCAD(numriga).Split(";")(0).Split("=")(1).Trim
                            Dim zonaCorrente As String = nomeLocale
                            For conte As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                                If progettoCorrente.IstanzaProprieta.gb_Zone(conte).Nome.ToLower = zonaCorrente.ToLower Then
                                    LocaliDB_Colchiave.Add(stringaChiaveLocale, progettoCorrente.IstanzaProprieta.gb_Zone(conte).id)
                                    Exit For
                                End If
                            Next
                        Next
                    Next
                End If

                frmS.ProgressBar1.Maximum = locali_poligoni.Count
                frmS.ProgressBar1.Value = 0

                ' The counter restarts at 0, so codes run locale_0000, locale_0001 and so on.
                ' Points are copied from the polygon and then simplified before the zone is
                ' assigned.
                For immaginezione = 0 To locali_poligoni.Count - 1
                    frmS.ProgressBar1.Value += 1
                    Application.DoEvents()
                    Dim BaseStr As New Struttura
                    BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.POLILINEA, False, False)
                    BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE
                    BaseStr.Codice = "locale_" & Format(immaginezione, "0000")
                    BaseStr.LocaleOccupatoRegolarmente = True
                    For strtrovoc As Integer = 0 To locali_poligoni(immaginezione).Count - 1
                        Dim pt As New System.Drawing.PointF(locali_poligoni(immaginezione)(strtrovoc).X, locali_poligoni(immaginezione)(strtrovoc).Y)
                        BaseStr.Grafica.Punti.Add(pt)
                    Next
                    BaseStr.Grafica.SemplificaPoligono(BaseStr.Grafica.Punti)
                    BaseStr.idZona = idzona
                    BaseStr.Spessore = 0
                    BaseStr.Grafica.Layer = "Locali"
                    BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome

                    pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)

                    ' The closest label's whole text becomes the room code. The zone is overridden
                    ' only when that text equals a definition key exactly.
                    If trovaetichettelocali Then
                        Dim baricentro As WW.Math.Point2D = locali_poligoni(immaginezione).GetCentroid.Value

                        nomeLocale = ""
                        Dim min_h As Single = Single.MaxValue
                        For iLab As Integer = 0 To etichettaLocale.Count - 1
                            Dim distanzaEtichettaLocale As Single = System.Math.Sqrt((baricentro.X - etichettaLocale(iLab).x) ^ 2 + (baricentro.Y - etichettaLocale(iLab).y) ^ 2)
                            If min_h > distanzaEtichettaLocale Then
                                min_h = distanzaEtichettaLocale
                                nomeLocale = etichettaLocale(iLab).testo
                            End If
                        Next
                        If nomeLocale <> "" Then
                            BaseStr.Codice = nomeLocale
                            If LocaliDB_Colchiave.ContainsKey(nomeLocale) Then BaseStr.idZona = LocaliDB_Colchiave(nomeLocale)
                        End If
                    End If

                    ' In plant mode each room is mirrored by a clLocaleImpianti sharing its GUID,
                    ' with internal temperature 20 and 0.5 air changes. A room without a label is
                    ' named "locale" plus its index.
                    If OttimizzaPerImpianti Then
                        'aggiungi locali per impianti
                        Dim loc_nuo As New clLocaleImpianti

                        loc_nuo.GUID = BaseStr.GUID
                        loc_nuo.GUIDGrafica = loc_nuo.GUID
                        loc_nuo.GUIDLivello = pEdificio.Livelli(Livelli_LivelloCorrente()).GUID
                        If nomeLocale <> "" Then
                            loc_nuo.NomeLocale = nomeLocale
                        Else
                            loc_nuo.NomeLocale = "locale " & immaginezione.ToString
                        End If
                        loc_nuo.TempInterna = 20
                        loc_nuo.TempEsterna = comune
                        loc_nuo.NRicambiAria = 0.5


                        ' Volume assumes a height of 2.7 and power is default_fabb_mc times
                        ' volume. For example area 20 gives volume 54.00, and with a default of 30
                        ' the power is 1620.
                        Dim Area As Double = System.Math.Abs(locali_poligoni(immaginezione).GetArea)
                        loc_nuo.Area = Area.ToString("0.00")
                        loc_nuo.Volume = (Area * 2.7).ToString("0.00")
                        loc_nuo.Watt = CInt(pImpianto.default_fabb_mc * loc_nuo.Volume)

                        'aggiungi punti
                        For strtrovoc As Integer = 0 To locali_poligoni(immaginezione).Count - 1
                            Dim pt As New System.Drawing.PointF(locali_poligoni(immaginezione)(strtrovoc).X, locali_poligoni(immaginezione)(strtrovoc).Y)
                            loc_nuo.Punti.Add(pt)
                        Next

                        pImpianto.collLocali.Add(loc_nuo)
                    End If

                Next

            End If

#End Region

#Region "Pavimento - Importa"

            ' Floors come from polygons, filled, with no database id (-1) and the dialog's zone.
            ' The structure is added to the level before its label is resolved, so later
            ' assignments still reach the listed object.
            If OttimizzaPerImpianti = False AndAlso frmImport.importapavimenti <> "" Then

                Dim idzona As Integer = frmImport.idZonaSelezionata
                Dim nomePavimento As String
                Dim etichettaPavimento As New List(Of TestiDXF)
                Dim pavimenti_poligoni As List(Of Math.Geometry.Polygon2D) = LeggiPoligoni(nomeFile, frmImport.importapavimenti, scaladxf_render, etichettaPavimento, False)
                Dim trovaetichettepavim As Boolean = (etichettaPavimento.Count > 0)

                frmS.ProgressBar1.Maximum = pavimenti_poligoni.Count
                frmS.ProgressBar1.Value = 0

                For immaginezione = 0 To pavimenti_poligoni.Count - 1
                    frmS.ProgressBar1.Value += 1
                    Application.DoEvents()
                    Dim BaseStr As New Struttura
                    BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.RIEMPIMENTO, False, False)
                    BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                    BaseStr.Codice = "pav_" & Format(immaginezione, "0000")
                    For strtrovoc As Integer = 0 To pavimenti_poligoni(immaginezione).Count - 1
                        Dim pt As New System.Drawing.PointF(pavimenti_poligoni(immaginezione)(strtrovoc).X, pavimenti_poligoni(immaginezione)(strtrovoc).Y)
                        BaseStr.Grafica.Punti.Add(pt)
                    Next
                    BaseStr.idDb = -1
                    BaseStr.TabellaDB = "KZ"
                    BaseStr.idZona = idzona
                    BaseStr.Spessore = 0
                    BaseStr.Grafica.Layer = "Pavimenti"
                    BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
                    pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)

                    If trovaetichettepavim Then

                        ' The definitions dictionary is rebuilt for every floor polygon that has
                        ' labels. Each rebuild repeats the database lookup and may write records
                        ' for the same names again.
                        Dim PavimentiDB_Colchiave As New Dictionary(Of String, Elementi.Precalcolata)

                        If trovaetichettepavim And frmImport.leggistrutture Then

                            For Each testoliberoPavimento As TestiDXF In etichettaPavimento
                                If testoliberoPavimento.testo.Contains("=") = False Then Continue For
                                testoliberoPavimento.testo = testoliberoPavimento.testo.Replace(vbCrLf, vbLf)
                                Dim testoPavDaCAD() As String = testoliberoPavimento.testo.Split(Chr(10))
                                For numriga As Integer = 0 To testoPavDaCAD.Length - 1
                                    Dim stringaChiaveMuro As String = testoPavDaCAD(numriga).Split("=")(0).Trim
                                    nomePavimento = testoPavDaCAD(numriga).Split(";")(0).Split("=")(1).Trim
                                    Dim PavDB As New Elementi.Precalcolata
                                    PavDB.RetrieveFromNome(ClGlobal.File_DB, nomePavimento, Nothing)
                                    If PavDB.Id = 0 Then
                                        PavDB.Nome = nomePavimento
                                        PavDB.DisperdeVerso = "Esterno"
                                        PavDB.Uunica = True
                                        PavDB.Tipo = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                                        PavDB.Spessore = 10 * CDbl(DXF_Importa_GetParametro(testoPavDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.SPESSORE))
                                        PavDB.U = CDbl(DXF_Importa_GetParametro(testoPavDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.U))
                                        PavDB.Capacita = CDbl(DXF_Importa_GetParametro(testoPavDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.C))
                                        PavDB.Yie = 0.5 * PavDB.U
                                        PavDB.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
                                    End If
                                    PavimentiDB_Colchiave.Add(stringaChiaveMuro, PavDB)
                                Next
                            Next
                        End If

                        ' The centroid of the stored outline picks the nearest label. That label's
                        ' text becomes the code, and a matching definition key sets the floor's
                        ' name and database id.
                        Dim baricentro As WW.Math.Point2D = BaseStr.Grafica.GetPoligono(0, 0, Nothing, False, False).GetCentroid.Value

                        nomePavimento = ""
                        Dim min_h As Single = Single.MaxValue
                        For iLab As Integer = 0 To etichettaPavimento.Count - 1
                            Dim distanzaEtichettaPavimento As Single = System.Math.Sqrt((baricentro.X - etichettaPavimento(iLab).x) ^ 2 + (baricentro.Y - etichettaPavimento(iLab).y) ^ 2)
                            If min_h > distanzaEtichettaPavimento Then
                                min_h = distanzaEtichettaPavimento
                                nomePavimento = etichettaPavimento(iLab).testo
                            End If
                        Next

                        If nomePavimento <> "" Then
                            BaseStr.Codice = nomePavimento
                            If PavimentiDB_Colchiave.ContainsKey(nomePavimento) Then
                                BaseStr.Nome = PavimentiDB_Colchiave(nomePavimento).Nome
                                BaseStr.idDb = PavimentiDB_Colchiave(nomePavimento).Id
                            End If
                        End If

                    End If

                Next
            End If

#End Region

#Region "Soffitti - Importa"

            ' Ceilings follow the floor pattern. A numeric nearest label also turns the ceiling
            ' into a roof built in 3D from the polygon, using the optional roof outline layer.
            If OttimizzaPerImpianti = False AndAlso frmImport.importasoffitti <> "" Then

                Dim idzona As Integer = frmImport.idZonaSelezionata
                Dim nomeSoffitto As String
                Dim etichettaSoffitto As New List(Of TestiDXF)
                Dim soffitti_poligoni As List(Of Math.Geometry.Polygon2D) = LeggiPoligoni(nomeFile, frmImport.importasoffitti, scaladxf_render, etichettaSoffitto, False)
                Dim trovaetichettesoffitti As Boolean = (etichettaSoffitto.Count > 0)

                Dim nomeSoffittoDB As String = ""
                Dim polygono_coperture As List(Of Math.Geometry.Polygon2D) = Nothing

                If frmImport.importaFiloSoffitti <> "" Then
                    polygono_coperture = LeggiPoligoni(nomeFile, frmImport.importaFiloSoffitti, scaladxf_render, Nothing, False)
                End If

                ' Two progress steps per polygon, one before and one after the structure is added,
                ' so the maximum is twice the polygon count.
                frmS.ProgressBar1.Maximum = soffitti_poligoni.Count * 2
                frmS.ProgressBar1.Value = 0

                Dim Spessore_Cop As Single

                For immaginezione = 0 To soffitti_poligoni.Count - 1
                    frmS.ProgressBar1.Value += 1
                    Application.DoEvents()

                    Dim BaseStr As New Struttura
                    BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.SOFFITTO, False, False)
                    BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO
                    BaseStr.Codice = "sof_" & Format(immaginezione, "0000")
                    For strtrovoc As Integer = 0 To soffitti_poligoni(immaginezione).Count - 1
                        Dim pt As New System.Drawing.PointF(soffitti_poligoni(immaginezione)(strtrovoc).X, soffitti_poligoni(immaginezione)(strtrovoc).Y)
                        BaseStr.Grafica.Punti.Add(pt)
                    Next
                    BaseStr.idDb = -1
                    BaseStr.TabellaDB = "KZ"
                    BaseStr.idZona = idzona
                    BaseStr.Spessore = 0
                    BaseStr.Grafica.Layer = "Soffitti"
                    BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome

                    pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)

                    frmS.ProgressBar1.Value += 1
                    Application.DoEvents()

                    ' Without any label in the layer, the ceiling stays plain and the rest of the
                    ' loop body is skipped.
                    If Not trovaetichettesoffitti Then Continue For

                    Dim SoffittiDB_Colchiave As New Dictionary(Of String, Elementi.Precalcolata)

                    If trovaetichettesoffitti And frmImport.leggistrutture Then

                        For Each testoliberoSoffitto As TestiDXF In etichettaSoffitto
                            If testoliberoSoffitto.testo.Contains("=") = False Then Continue For
                            testoliberoSoffitto.testo = testoliberoSoffitto.testo.Replace(vbCrLf, vbLf)
                            Dim testoSoffittoDaCAD() As String = testoliberoSoffitto.testo.Split(Chr(10))
                            For numriga As Integer = 0 To testoSoffittoDaCAD.Length - 1
                                Dim stringaChiaveMuro As String = testoSoffittoDaCAD(numriga).Split("=")(0).Trim
                                nomeSoffittoDB = testoSoffittoDaCAD(numriga).Split(";")(0).Split("=")(1).Trim
                                Dim SoffDB As New Elementi.Precalcolata
                                SoffDB.RetrieveFromNome(ClGlobal.File_DB, nomeSoffittoDB, Nothing)
                                If SoffDB.Id = 0 Then
                                    SoffDB.Nome = nomeSoffittoDB
                                    SoffDB.DisperdeVerso = "Esterno"
                                    SoffDB.Uunica = True
                                    SoffDB.Tipo = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                                    SoffDB.Spessore = 10 * CDbl(DXF_Importa_GetParametro(testoSoffittoDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.SPESSORE))
                                    SoffDB.U = CDbl(DXF_Importa_GetParametro(testoSoffittoDaCAD(numriga), IG.E_TIPO_PARAMETRO_DXF.U))
                                    ' Ceiling definitions take a fixed capacity of 1 instead of
                                    ' reading a C parameter.
                                    SoffDB.Capacita = 1
                                    SoffDB.Yie = 0.5 * SoffDB.U
                                    SoffDB.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
                                End If
                                SoffittiDB_Colchiave.Add(stringaChiaveMuro, SoffDB)
                            Next
                        Next
                    End If

                    Dim baricentro As WW.Math.Point2D = BaseStr.Grafica.GetPoligono(0, 0, Nothing, False, False).GetCentroid.Value

                    nomeSoffitto = ""
                    Spessore_Cop = 0
                    Dim min_h As Single = Single.MaxValue
                    For iLab As Integer = 0 To etichettaSoffitto.Count - 1
                        Dim distanzaEtichettaSoffitto As Single = System.Math.Sqrt((baricentro.X - etichettaSoffitto(iLab).x) ^ 2 + (baricentro.Y - etichettaSoffitto(iLab).y) ^ 2)
                        If min_h > distanzaEtichettaSoffitto Then
                            min_h = distanzaEtichettaSoffitto
                            nomeSoffitto = etichettaSoffitto(iLab).testo
                            Spessore_Cop = 0
                            ' A nearest label that is a number, with comma read as dot, gives the
                            ' roof value. For example "35" gives 35, while a non-numeric label
                            ' leaves it 0, and the ceiling is not turned into a roof.
                            If nomeSoffitto <> "" AndAlso IsNumeric(nomeSoffitto.Replace(",", ".")) Then Spessore_Cop = Val(nomeSoffitto.Replace(",", "."))

                        End If
                    Next

                    If nomeSoffitto <> "" Then
                        BaseStr.Codice = nomeSoffitto
                        If SoffittiDB_Colchiave.ContainsKey(nomeSoffitto) Then
                            BaseStr.Nome = SoffittiDB_Colchiave(nomeSoffitto).Nome
                            BaseStr.idDb = SoffittiDB_Colchiave(nomeSoffitto).Id
                        End If
                    End If

                    'qui abbiamo tutto e possiamo dire che i dati della struttura 
                    'finale sono quelli in BaseStruttura
                    If Spessore_Cop <> 0 Then

                        ' Builds the roof's 3D points from the ceiling outline, the label value,
                        ' the dialog's minimum height, the roof outline polygons and the level's
                        ' ceiling height.
                        Dim coperture_3D As List(Of WW.Math.Point3D) _
                            = Coperture_CreaDaPoligono(BaseStr.Grafica.GetPoligono(0, 0, Nothing, False, False),
                                                        Spessore_Cop,
                                                        frmImport.HMin,
                                                        polygono_coperture,
                                                        pEdificio.Livelli(Livelli_LivelloCorrente()).hSof,
                                                        Livelli_LivelloCorrente())

                        ' When points come back, the graphic is replaced by a 3D polyline holding
                        ' both plan and 3D points, and the type, layer and code switch to roof
                        ' (cop_ plus index). An empty result keeps the plain ceiling.
                        If coperture_3D.Count > 0 Then
                            BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.POLILINEA3D, False, False)
                            BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
                            For pi As Integer = 0 To coperture_3D.Count - 1
                                BaseStr.Grafica.Punti.Add(New System.Drawing.PointF(coperture_3D(pi).X, coperture_3D(pi).Y))
                                BaseStr.Grafica.Punti3D.Add(New Archivi.Punto3D(coperture_3D(pi).X, coperture_3D(pi).Y, coperture_3D(pi).Z))
                            Next
                            BaseStr.Grafica.Layer = "Coperture"
                            BaseStr.Codice = "cop_" & Format(immaginezione, "0000")
                        End If


                    End If

                Next
            End If

#End Region

#Region "Pilastri - Importa"

            ' Columns become vertical thermal bridges placed at each polygon's centroid, with no
            ' database table.
            If OttimizzaPerImpianti = False AndAlso frmImport.importapilastri <> "" Then

                Dim etichettaPilastro As New List(Of TestiDXF)
                Dim pilastri_poligoni As List(Of Math.Geometry.Polygon2D) = LeggiPilastri(nomeFile, frmImport.importapilastri, scaladxf_render, etichettaPilastro, False)
                Dim guidParete As String = ""
                Dim nomePonteTermico As String
                Dim trovaetichettepont As Boolean = (etichettaPilastro.Count > 0)

                frmS.ProgressBar1.Maximum = pilastri_poligoni.Count
                frmS.ProgressBar1.Value = 0

                For immaginezione = 0 To pilastri_poligoni.Count - 1
                    frmS.ProgressBar1.Value += 1
                    Application.DoEvents()

                    Dim BaseStr As New Struttura
                    BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.GTRC, False, False)
                    BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_VERTICALE
                    ' The N0 format adds the current culture's thousand separators from 1000
                    ' upward, so the thousandth column's code is not a plain number.
                    BaseStr.Codice = String.Format("PT_pilastro_{0}", immaginezione.ToString("N0"))
                    BaseStr.Nome = String.Format("Ponte termico pilastro {0}", immaginezione.ToString("N0"))
                    BaseStr.Spessore = 0
                    BaseStr.Altezza = 0
                    Dim baricentro As WW.Math.Point2D = pilastri_poligoni(immaginezione).GetCentroid.Value
                    BaseStr.Grafica.Punti.Add(New System.Drawing.PointF(baricentro.X, baricentro.Y))

                    ' When exactly one wall lies under the column's centre, that wall is split at
                    ' the centre, so the bridge sits on a wall joint. With zero or several walls
                    ' nothing is split.
                    Dim numeroDiStrutture_sovrapposte As Integer = hitTest_ContaMuriAtXY(baricentro.X, baricentro.Y)
                    If numeroDiStrutture_sovrapposte = 1 Then
                        Dim strutt As Struttura
                        If hitTest_SonoSuUnaOpacaAtXY(baricentro.X, baricentro.Y, guidParete, 0, False, False, False) Then
                            strutt = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Find(guidParete)
                            If strutt IsNot Nothing Then
                                Modifica_Pareti_Spezza_PareteAtP(baricentro.X, baricentro.Y, strutt, True, False)
                            End If
                        End If
                    End If
                    BaseStr.idDb = -1
                    BaseStr.TabellaDB = "" 'ora gestisco tutto con le formule custom secondo le regole teoriche
                    BaseStr.Grafica.Layer = "PontiTermici_Verticali"
                    BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
                    pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)

                    If trovaetichettepont Then

                        ' The centroid is recomputed from the one-point graphic, that is the
                        ' column's centre, and the closest label's text replaces the code.
                        baricentro = BaseStr.Grafica.GetPoligono(0, 0, Nothing, False, False).GetCentroid.Value

                        nomePonteTermico = ""
                        Dim min_h As Single = Single.MaxValue
                        For iLab As Integer = 0 To etichettaPilastro.Count - 1
                            Dim distanzaEtichettaPilastro As Single _
                                = System.Math.Sqrt((baricentro.X - etichettaPilastro(iLab).x) ^ 2 + (baricentro.Y - etichettaPilastro(iLab).y) ^ 2)
                            If min_h > distanzaEtichettaPilastro Then
                                min_h = distanzaEtichettaPilastro
                                nomePonteTermico = etichettaPilastro(iLab).testo
                            End If
                        Next
                        If nomePonteTermico <> "" Then BaseStr.Codice = nomePonteTermico

                    End If

                Next

            End If

#End Region

#Region "AggettiH - Importa"

            ' Horizontal overhangs copy each polygon's points with a fixed thickness of 0.3 and
            ' height 0, and take no data from labels.
            If OttimizzaPerImpianti = False AndAlso frmImport.importaaggettih <> "" Then

                Dim etichettaAggetto As New List(Of TestiDXF)
                Dim aggetto_poligoni As List(Of Math.Geometry.Polygon2D) _
                    = LeggiPoligoni(nomeFile, frmImport.importaaggettih, scaladxf_render, etichettaAggetto, False)

                frmS.ProgressBar1.Maximum = aggetto_poligoni.Count
                frmS.ProgressBar1.Value = 0

                For immaginezione = 0 To aggetto_poligoni.Count - 1
                    frmS.ProgressBar1.Value += 1
                    Application.DoEvents()

                    Dim BaseStr As New Struttura
                    BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.AGGETTO_H, False, False)
                    BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.AGGETTO
                    BaseStr.Codice = String.Format("AggH_{0}", immaginezione.ToString("N0"))
                    BaseStr.Nome = String.Format("Aggetto orizzontale {0}", immaginezione.ToString("N0"))
                    BaseStr.Spessore = 0.3
                    BaseStr.Altezza = 0
                    For strtrovoc As Integer = 0 To aggetto_poligoni(immaginezione).Count - 1
                        Dim pt As New System.Drawing.PointF(aggetto_poligoni(immaginezione)(strtrovoc).X, aggetto_poligoni(immaginezione)(strtrovoc).Y)
                        BaseStr.Grafica.Punti.Add(pt)
                    Next

                    Dim baricentro As WW.Math.Point2D = BaseStr.Grafica.GetPoligono(0, 0, Nothing, False, False).GetCentroid.Value

                    BaseStr.idDb = -1
                    BaseStr.TabellaDB = "" 'ora gestisco tutto con le formule custom secondo le regole teoriche 
                    BaseStr.Grafica.Layer = "AggettiH"
                    BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
                    pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)
                Next
            End If

#End Region

#Region "Ostacoli - Importa"

            ' Obstacles start at height 3. When the layer has any label, the nearest one sets the
            ' height, so a label without a number gives height 0.
            If OttimizzaPerImpianti = False AndAlso frmImport.importaostacoli <> "" Then
                Dim nomeOggetto As String = ""
                Dim etichettaOggetto As New List(Of TestiDXF)

                Dim ostacoli_poligoni As List(Of Math.Geometry.Polygon2D) _
                    = LeggiPoligoni(nomeFile, frmImport.importaostacoli, scaladxf_render, etichettaOggetto, False)

                Dim leggistrutture As Boolean = etichettaOggetto.Count > 0

                frmS.ProgressBar1.Maximum = ostacoli_poligoni.Count
                frmS.ProgressBar1.Value = 0

                For immaginezione = 0 To ostacoli_poligoni.Count - 1
                    frmS.ProgressBar1.Value += 1
                    Application.DoEvents()

                    Dim BaseStr As New Struttura
                    BaseStr.Grafica = New Primitiva(Primitiva.ETIPO.OSTACOLO, False, False)
                    BaseStr.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.OSTACOLO

                    BaseStr.Nome = String.Format("Ostruzione {0}", immaginezione.ToString("N0"))
                    For strtrovoc As Integer = 0 To ostacoli_poligoni(immaginezione).Count - 1
                        Dim pt As New System.Drawing.PointF(ostacoli_poligoni(immaginezione)(strtrovoc).X, ostacoli_poligoni(immaginezione)(strtrovoc).Y)
                        BaseStr.Grafica.Punti.Add(pt)
                    Next

                    BaseStr.Altezza = 3
                    If leggistrutture Then
                        Dim baricentro As WW.Math.Point2D = BaseStr.Grafica.GetPoligono(0, 0, Nothing, False, False).GetCentroid.Value

                        nomeOggetto = ""
                        Dim min_h As Single = Single.MaxValue
                        Dim HOstacolo As Single = 0
                        For iLab As Integer = 0 To etichettaOggetto.Count - 1
                            Dim distanzaEtichettaRect As Single _
                              = System.Math.Sqrt((baricentro.X - etichettaOggetto(iLab).x) ^ 2 + (baricentro.Y - etichettaOggetto(iLab).y) ^ 2)
                            If min_h > distanzaEtichettaRect Then
                                min_h = distanzaEtichettaRect
                                nomeOggetto = etichettaOggetto(iLab).testo
                                ' "Albero;8" gives height 8. A purely numeric label such as "6"
                                ' gives height 6. Negative values are clamped to 0.
                                If InStr(nomeOggetto, ";") <> 0 Then
                                    HOstacolo = CSng(Val(Split(nomeOggetto, ";")(1).Replace(",", ".")))
                                    nomeOggetto = Split(nomeOggetto, ";")(0)
                                Else
                                    If IsNumeric(nomeOggetto) Then
                                        nomeOggetto = Val(nomeOggetto.Replace(",", "."))
                                        HOstacolo = CDbl(nomeOggetto)
                                    End If
                                End If
                            End If
                        Next
                        If HOstacolo < 0 Then HOstacolo = 0
                        BaseStr.Altezza = HOstacolo
                    End If

                    ' Code and layer are fixed, and the Nome set before the points were copied is
                    ' cleared here.
                    BaseStr.Codice = String.Format("Ostr_{0}", immaginezione.ToString("N0"))

                    BaseStr.idDb = -1
                    BaseStr.TabellaDB = "" 'ora gestisco tutto con le formule custom secondo le regole teoriche 
                    BaseStr.Spessore = 0
                    BaseStr.Grafica.Layer = "Ostacoli"
                    BaseStr.Nome = ""
                    BaseStr.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
                    pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Add(BaseStr)
                Next
            End If

#End Region

            ' Structures are refreshed for the project once every region has added its elements.
            clDati.AggiornaStrutture(pFolderTemp, progettoCorrente, Nothing)

            ' Automatic association of imported structures runs only outside plant mode and when
            ' the dialog both offers and selects it.
            If OttimizzaPerImpianti = False AndAlso frmImport.AssociaAutoEnabled AndAlso frmImport.AssociaAuto Then
                DXF_AssociaStrutture(False, Nothing)
            End If

            ' Snapping to the background is switched on, and the status window, when one was
            ' created, is closed.
            pEdificio.SnapDXF = True

            If frmS IsNot Nothing Then frmS.Dispose()

            ' Intersections are recomputed again, after the splits caused by columns and the other
            ' additions since the wall region.
            helper_CalcolaIntersezioniFraMuri(False, -1)

            ' Listeners are told to refresh before and after the view is zoomed to fit and the
            ' building is redrawn.
            RaiseEvent AggiornaStrutture()

            Zoom_Tutto()
            Edificio_Mostra()
            RaiseEvent AggiornaStrutture2()
        End If

        ' The dialog is disposed on every path that reaches the end, including Cancel. The image
        ' early exit disposes it itself.
        frmImport.Dispose()

    End Sub


#End Region

End Class

End Namespace
