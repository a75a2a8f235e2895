' Keeps the Eyeshot 3D viewport of this user control in step with the building data, and adds
' window and door quantities into the project's take-off dictionaries. TRED_Aggiorna copies
' display and light settings into Viewport1 and frames the camera. The other refresh methods
' redraw through TreD_Disegna_EyeShot and bring back a camera saved in prevCamera, which
' TRED_salvaInquadratura fills and TRED_ripristinaInquadratura reads. TRED_Visualizza_3D switches
' between the D2DImpianto panel and the 3D view and saves a thumbnail of the 3D view. The two QTO
' routines fill nested dictionaries keyed by category, then by type GUID or by idDisp.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.Instrumentation
Imports DevComponents.WinForms.Cards
Imports devDept
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports Kaliko.ImageLibrary.Filters
Imports Kaliko.ImageLibrary
Imports RensaTra
Imports Microsoft.Win32
Imports netDxf
Imports Newtonsoft.Json
Imports Syncfusion.GridConverter
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports BRALEREX
Imports BRALEREX.com.io.inout
Imports BRALEREX.Dll
Imports BRALEREX.Util
Imports BRALEREX.Util.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Database
Imports BRALEREX.Core.Utility
Imports TERMOLOG.Archivi.databaseSqlBase
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.log
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clPiano
Imports TERMOLOG.Archivi.clImpianto
Imports TERMOLOG.Archivi.clRegistro
Imports BRALEREX.UI
Imports BRALEREX.UI.FormCorpo
Imports BRALEREX.com.io.inout.legacyV16
Imports BRALEREX.com.io.inout.excel.v1
Imports BRALEREX.com.io
Imports BRALEREX.xml
Imports BRALEREX.xml.Import
Imports TERMOLOG.Strumenti.log.Log
Imports BRALEREX.log.eccezione.Log
Imports TERMOLOG.Archivi.Database.Sql
Imports TERMOLOG.Archivi.Database.Sql.Dispersioni
Imports BRALEREX.Util.Math.ClMath
Imports TERMOLOG.Archivi.ClFunzioni
Imports BRALEREX.com.io.stampa
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports BRALEREX.CAD_Project
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Designer
Imports TERMOLOG.IG

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Exits without changes while pEsciDa3D is set or no pEdificio is loaded. Display settings
    ''' come from ClGlobal.edificio, while light states and colours come from pEdificio.
    ''' </summary>
    Public Sub TRED_Aggiorna()

        ' Any statement that throws is skipped and the next one runs. For example, if Luci has
        ' fewer than four entries, only the failing light assignments are lost.
        On Error Resume Next

        If Me.pEsciDa3D Then Exit Sub
        If pEdificio Is Nothing Then Exit Sub

        Me.Viewport1.Shaded.ShowEdges = ClGlobal.edificio.My_Settings_TREDBordi
        Me.Viewport1.Shaded.ShadowMode = IIf(ClGlobal.edificio.My_Settings_TREDOmbra, shadowType.Accurate, shadowType.None)
        Me.Viewport1.Rendered.ShadowMode = Me.Viewport1.Shaded.ShadowMode
        Me.Viewport1.Rendered.ShowEdges = ClGlobal.edificio.My_Settings_TREDBordi
        Me.Viewport1.AmbientLight = ClGlobal.edificio.My_Settings_TREDColoreLuce
        Me.Viewport1.AntiAliasing = ClGlobal.edificio.My_Settings_TREDAntiAlias
        ' A setting value of 11 selects Rendered mode. Every other value selects Shaded.
        ' Viewports(0) is then given the same mode.
        If ClGlobal.edificio.My_Settings_ColoriStrutture = 11 Then
            Me.Viewport1.ActiveViewport.DisplayMode = displayType.Rendered
        Else
            Me.Viewport1.ActiveViewport.DisplayMode = displayType.Shaded
        End If
        Me.Viewport1.Viewports(0).DisplayMode = Me.Viewport1.ActiveViewport.DisplayMode

        ' Luci is read at indexes 0 to 3, one entry for each of the four viewport lights.
        Me.Viewport1.Light1.Active = Me.pEdificio.Luci(0).Attiva
        Me.Viewport1.Light2.Active = Me.pEdificio.Luci(1).Attiva
        Me.Viewport1.Light3.Active = Me.pEdificio.Luci(2).Attiva
        Me.Viewport1.Light4.Active = Me.pEdificio.Luci(3).Attiva

        Me.Viewport1.Light1.Color = Me.pEdificio.Luci(0).Colore
        Me.Viewport1.Light2.Color = Me.pEdificio.Luci(1).Colore
        Me.Viewport1.Light3.Color = Me.pEdificio.Luci(2).Colore
        Me.Viewport1.Light4.Color = Me.pEdificio.Luci(3).Colore
        Me.Viewport1.Light5.YieldShadow = True

        '----------------------------

        If Not IsNothing(Me.prevCamera) Then
            ' With a saved camera, the previous orientation is restored. Without one, the preset
            ' view stored in the settings is applied.
            TRED_ripristinaInquadratura()
        Else
            Me.Viewport1.SetView(CType(ClGlobal.edificio.My_Settings_TREDVista, viewType))
        End If

        ' Projection is applied after the camera is restored or preset, so it overrides whatever
        ' mode the restored camera carried.
        If Me.pEdificio.My_Settings_Proiezione3D = enumTipoProiezione.Ortogonale Then
            Me.Viewport1.ActiveViewport.Camera.ProjectionMode = projectionType.Orthographic
        Else
            Me.Viewport1.ActiveViewport.Camera.ProjectionMode = projectionType.Perspective
        End If

        ' Near and far planes are recomputed before ZoomFit, so the fitted model is not clipped.
        Me.Viewport1.AdjustNearAndFarPlanes()

        Me.Viewport1.ZoomFit()
        Me.Viewport1.Invalidate()

    End Sub

    ''' <summary>
    ''' Redraws the scene while keeping the user's current viewpoint. The forza flag is passed on to
    ''' TreD_Disegna_EyeShot.
    ''' </summary>
    Private Sub TRED_AggiornaSenzaCambiareInquadratura(Optional forza As Boolean = False)

        On Error Resume Next

        If Me.pEsciDa3D Or Me.pEsci Then Exit Sub

        ' Counted before the redraw. An empty viewport means there is no real viewpoint to keep,
        ' so the code fits the new model instead.
        Dim entCount As Integer = Me.Viewport1.Entities.Count

        Dim qCurrentCam As devDept.Eyeshot.Camera = Nothing
        ' The camera is captured before drawing because TreD_Disegna_EyeShot may replace the
        ' entities and reframe the view.
        Me.Viewport1.SaveView(qCurrentCam)

        Me.TreD_Disegna_EyeShot(forza)

        ' Restores the camera only when the scene had entities before the redraw. The first
        ' drawing into an empty viewport falls through to ZoomFit.
        If Not qCurrentCam Is Nothing AndAlso entCount > 0 Then
            Me.Viewport1.RestoreView(qCurrentCam)
        Else
            Me.Viewport1.ZoomFit()
            Me.Viewport1.Invalidate()
        End If

        Me.Viewport1.Focus()

    End Sub

    ''' <summary>
    ''' Stores the active camera in prevCamera for TRED_ripristinaInquadratura and TRED_Aggiorna.
    ''' Its X, Y and Z location are also copied into the building settings. This method has no error
    ''' trap, so a failure here reaches the caller.
    ''' </summary>
    Public Sub TRED_salvaInquadratura()

        Me.Viewport1.ActiveViewport.SaveView(Me.prevCamera)
        ClGlobal.edificio.My_Settings_CameraX = Me.prevCamera.Location.X
        ClGlobal.edificio.My_Settings_CameraY = Me.prevCamera.Location.Y
        ClGlobal.edificio.My_Settings_CameraZ = Me.prevCamera.Location.Z

    End Sub
    ''' <summary>
    ''' ZoomFit runs even after RestoreView, so the saved orientation is kept but the zoom is
    ''' refitted to the current model.
    ''' </summary>
    Public Sub TRED_ripristinaInquadratura()

        Dim entCount As Integer = Me.Viewport1.Entities.Count

        If Not Me.prevCamera Is Nothing AndAlso entCount > 0 Then

            Me.Viewport1.RestoreView(Me.prevCamera)
            Me.Viewport1.ZoomFit()

        Else
            Me.Viewport1.ZoomFit()
            Me.Viewport1.Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Delegates entirely to TreD_Disegna_EyeShot2.
    ''' </summary>
    Public Sub TRED_CompilaLista()

        Me.TreD_Disegna_EyeShot2()

    End Sub

    ''' <summary>
    ''' The checked flag is stored before the pEsciDa3D exit, so the toggle state is recorded even
    ''' when nothing else changes.
    ''' </summary>
    Public Sub TRED_Visualizza_3D(attiva3d As Boolean)

        On Error Resume Next
        Me.btnInvolucro_3D_Checked = attiva3d

        If Me.pEsciDa3D Then Exit Sub

        Me.D2DImpianto.Visible = Not Me.btnInvolucro_3D_Checked
        ' DoEvents lets the visibility change paint before the heavier Aggiorna(True) call below.
        System.Windows.Forms.Application.DoEvents()
        ' While switching to 3D, the 2D panel stays disabled until the end of the method, so it
        ' takes no input during the refresh.
        If attiva3d Then Me.D2DImpianto.Enabled = False
        If Not Me.Viewport1.Dock = DockStyle.Fill Then Me.Viewport1.Dock = DockStyle.Fill
        Me.Viewport1.Visible = Me.btnInvolucro_3D_Checked
        If Me.Viewport1.Visible Then Me.Viewport1.BringToFront()

        Me.Aggiorna(True)

        If Not Me.Viewport1.Entities Is Nothing AndAlso Me.Viewport1.Entities.Count > 0 Then
            ' Only a non-empty scene produces a thumbnail. It is rendered at 500 by 500 through
            ' the clipboard and written to thumb3d.bmp in pFolderTemp.
            Me.Viewport1.CopyToClipboardRaster(New System.Drawing.Size(500, 500))
            Dim sFile3d As String = System.IO.Path.Combine(Me.pFolderTemp, "thumb3d.bmp")
            Dim imgClip As Drawing.Image = Clipboard.GetImage()
            imgClip.Save(sFile3d)
            imgClip.Dispose()
            ' Scales the 500 pixel width to the viewport's aspect ratio. For example, an 800 by
            ' 600 viewport gives 500 * 600 / 800 = 375, so the crop is CInt(541.67) = 542 by 375.
            Dim x3d As Single = (500 * Me.Viewport1.Height) / Me.Viewport1.Width
            ' The cropped image overwrites the same file, and the clipboard is cleared afterwards.
            Dim bOut As Drawing.Image = Strumenti.Immagini.Crop2(sFile3d, CInt(x3d * 1.4444444444444444), CInt(x3d))
            bOut.Save(sFile3d)
            bOut.Dispose()
            Clipboard.Clear()
        End If

        ' Leaving 3D mode empties blocks, entities, labels and materials, and resizes Viewport(0)
        ' to the control. Each clear is guarded by a null check.
        If Not Me.btnInvolucro_3D_Checked Then
            If Not Me.Viewport1 Is Nothing AndAlso Not Me.Viewport1.Blocks Is Nothing Then
                Me.Viewport1.Blocks.Clear()
            End If
            If Not Me.Viewport1 Is Nothing AndAlso Not Me.Viewport1.Entities Is Nothing Then
                Me.Viewport1.Entities.Clear()
            End If
            If Not Me.Viewport1 Is Nothing AndAlso Not Me.Viewport1.ActiveViewport.Labels Is Nothing Then
                Me.Viewport1.ActiveViewport.Labels.Clear()
            End If
            If Not Me.Viewport1 Is Nothing AndAlso Not Me.Viewport1.Materials Is Nothing Then
                Me.Viewport1.Materials.Clear()
            End If

            If Not Me.Viewport1 Is Nothing Then
                Me.Viewport1.Viewports(0).Size = Me.Viewport1.Size
            End If

            ' Whatever path is taken, entità3d ends up as a new empty list.
            If Not Me.entità3d Is Nothing AndAlso Me.entità3d.Count > 0 Then
                Me.entità3d.Clear()
                Me.entità3d = Nothing
            End If
            Me.entità3d = New List(Of Entity)


        End If

        ' Re-enables the 2D panel that was disabled at the start when switching to 3D.
        If attiva3d Then Me.D2DImpianto.Enabled = True

    End Sub

    ''' <summary>
    ''' Adds one window to the quantity take-off twice: once under its structure GUID and once under
    ''' idDisp. The first occurrence stores dimensions, and later ones only increase the two counts.
    ''' </summary>
    Private Sub generaQTOFinestra(stru As Struttura, finestra As Struttura, idDisp As Integer)

        ' The structure record is found under the key "2|" plus the window's idDb. If that key is
        ' absent, the lookup throws.
        Dim skey = "2|" & finestra.idDb.ToString
        Dim nstru = CType(Me.progettoCorrente.IstanzaProprieta.DizionarioStrutture(skey), clProprietaProgetto.STRUTTURA_STRUTTURE)

        Dim dizionarioQTOtipo = ClGlobal.prog.IstanzaProprieta.dizionarioQTO
        Dim dizionarioQTOdisp = ClGlobal.prog.IstanzaProprieta.dizionarioQTOdisp

        ' Creates the "Serramenti" category in each dictionary on first use, so the later indexing
        ' cannot miss.
        If Not dizionarioQTOtipo.ContainsKey("Serramenti") Then dizionarioQTOtipo.Add("Serramenti", New Dictionary(Of String, Dictionary(Of String, Single)))
        If Not dizionarioQTOdisp.ContainsKey("Serramenti") Then dizionarioQTOdisp.Add("Serramenti", New Dictionary(Of Integer, Dictionary(Of String, Single)))
        ' Base and height are divided by 100, so a base of 120 is stored as 1.2. Imbotte is the
        ' wall thickness of stru times the outer polygon length. For example, 0.3 times 4.8 gives
        ' 1.44.
        If Not dizionarioQTOtipo("Serramenti").ContainsKey(nstru.GUIDStruttura) Then
            dizionarioQTOtipo("Serramenti").Add(nstru.GUIDStruttura, New Dictionary(Of String, Single))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_Area", CSng(nstru.Area))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_Larghezza", CSng(nstru.base / 100))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_Altezza", CSng(nstru.altezza / 100))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_Perimetro", CSng(nstru.poligonoesterno.Lunghezza))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_Imbotte", CSng(stru.Spessore * nstru.poligonoesterno.Lunghezza))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_AreaVetro", CSng(nstru.Ag))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_AreaTelaio", CSng(nstru.Af))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_Numero", 1)
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_Davanzale_Lunghezza", CSng(nstru.base / 100))
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura).Add("Serramento_Davanzale_Numero", 1)
        Else
            ' Later windows of the same GUID only add to Serramento_Numero and
            ' Serramento_Davanzale_Numero. The stored dimensions stay those of the first window.
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura)("Serramento_Numero") += 1
            dizionarioQTOtipo("Serramenti")(nstru.GUIDStruttura)("Serramento_Davanzale_Numero") += 1
        End If
        ' The per-idDisp entry follows the same first-stores, later-counts rule. Windows of
        ' different types under one idDisp therefore keep the dimensions of the first one met.
        If Not dizionarioQTOdisp("Serramenti").ContainsKey(idDisp) Then
            dizionarioQTOdisp("Serramenti").Add(idDisp, New Dictionary(Of String, Single))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_Area", CSng(nstru.Area))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_Larghezza", CSng(nstru.base / 100))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_Altezza", CSng(nstru.altezza / 100))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_Perimetro", CSng(nstru.poligonoesterno.Lunghezza))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_Imbotte", CSng(stru.Spessore * nstru.poligonoesterno.Lunghezza))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_AreaVetro", CSng(nstru.Ag))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_AreaTelaio", CSng(nstru.Af))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_Numero", 1)
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_Davanzale_Lunghezza", CSng(nstru.base / 100))
            dizionarioQTOdisp("Serramenti")(idDisp).Add("Serramento_Davanzale_Numero", 1)
        Else
            dizionarioQTOdisp("Serramenti")(idDisp)("Serramento_Numero") += 1
            dizionarioQTOdisp("Serramenti")(idDisp)("Serramento_Davanzale_Numero") += 1
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless finestra is a Porta whose idDb has a GUID in dizStruttureIDGUID. Door
    ''' lengths are used as given, unlike the window sizes divided by 100.
    ''' </summary>
    Private Sub generaQTOPorta(stru As Struttura, dizStruttureIDGUID As Dictionary(Of Integer, String), finestra As Struttura, idDisp As Integer)

        Dim dizionarioQTOtipo = ClGlobal.prog.IstanzaProprieta.dizionarioQTO
        Dim dizionarioQTOdisp = ClGlobal.prog.IstanzaProprieta.dizionarioQTOdisp

        If finestra.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Porta Then
            If dizStruttureIDGUID.ContainsKey(finestra.idDb) Then

                Dim tpGUID = dizStruttureIDGUID(finestra.idDb)

                If Not dizionarioQTOtipo.ContainsKey("Porte") Then dizionarioQTOtipo.Add("Porte", New Dictionary(Of String, Dictionary(Of String, Single)))
                If Not dizionarioQTOdisp.ContainsKey("Porte") Then dizionarioQTOdisp.Add("Porte", New Dictionary(Of Integer, Dictionary(Of String, Single)))

                ' For example, Lunghezza 0.9 and H 2.1 give an area of 1.89 and an Imbotte of 6.0.
                ' With a wall Spessore of 0.3, Imbotte_Area is 1.8.
                If Not dizionarioQTOtipo("Porte").ContainsKey(tpGUID) Then
                    dizionarioQTOtipo("Porte").Add(tpGUID, New Dictionary(Of String, Single))
                    dizionarioQTOtipo("Porte")(tpGUID).Add("Porta_Area", finestra.Lunghezza * finestra.H)
                    dizionarioQTOtipo("Porte")(tpGUID).Add("Porta_Larghezza", finestra.Lunghezza)
                    dizionarioQTOtipo("Porte")(tpGUID).Add("Porta_Altezza", finestra.H)
                    dizionarioQTOtipo("Porte")(tpGUID).Add("Porta_Imbotte", finestra.Lunghezza * 2 + finestra.H * 2)
                    dizionarioQTOtipo("Porte")(tpGUID).Add("Porta_Imbotte_Area", stru.Spessore * (finestra.Lunghezza * 2 + finestra.H * 2))
                    dizionarioQTOtipo("Porte")(tpGUID).Add("Porta_Numero", 1)
                Else
                    ' Repeated door types only increase Porta_Numero. The first door's measures
                    ' remain stored.
                    dizionarioQTOtipo("Porte")(tpGUID)("Porta_Numero") += 1
                End If
                ' The per-idDisp door totals use the same first-stores, later-counts scheme as the
                ' type totals above.
                If Not dizionarioQTOdisp("Porte").ContainsKey(idDisp) Then
                    dizionarioQTOdisp("Porte").Add(idDisp, New Dictionary(Of String, Single))
                    dizionarioQTOdisp("Porte")(idDisp).Add("Porta_Area", finestra.Lunghezza * finestra.H)
                    dizionarioQTOdisp("Porte")(idDisp).Add("Porta_Larghezza", finestra.Lunghezza)
                    dizionarioQTOdisp("Porte")(idDisp).Add("Porta_Altezza", finestra.H)
                    dizionarioQTOdisp("Porte")(idDisp).Add("Porta_Imbotte", finestra.Lunghezza * 2 + finestra.H * 2)
                    dizionarioQTOdisp("Porte")(idDisp).Add("Porta_Imbotte_Area", stru.Spessore * (finestra.Lunghezza * 2 + finestra.H * 2))
                    dizionarioQTOdisp("Porte")(idDisp).Add("Porta_Numero", 1)
                Else
                    dizionarioQTOdisp("Porte")(idDisp)("Porta_Numero") += 1
                End If
            End If
        End If

    End Sub

End Class
End Namespace
