' Roof (copertura) tools for the building-plan control: they cut walls to the pitch of the roof
' faces above them, split walls where they cross roof outlines, and translate roof faces in the 3D
' view. The context-menu handlers for copy, paste and menu setup also live here.
' Falda_TagliaPareti calls Coperture_CutPareti, which first runs Coperture_SpezzaPareti and then
' asks Coperture_GetHAtP for the roof height under each wall or floor. Every routine works on the
' structures of the current level in pEdificio, and each editing routine calls Undo_Push once
' before its first change, so the whole operation undoes as one step. pModo3D and pModo3D_Entity
' choose between acting on the picked face now and waiting in an interactive 3D mode.
Option Explicit On
Option Strict Off

Imports WW.Cad.Model.Entities
Imports TERMOLOG.Strumenti
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.IG.PianoCartesianoClass

Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Utility
Imports Bralerex.XCAD2D.D2D.Painters
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    '********** COPERTURE
    Private Function Coperture_GetHAtP(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByRef z1 As Single, ByRef z2 As Single) As Boolean

        ' With Resume Next, a failing statement is skipped and the loop moves on, so a roof whose
        ' data throws is passed over rather than stopping the search.
        On Error Resume Next

        Dim trovata As Boolean
        Dim item As Archivi.ElementiGrafici.Struttura

        ' A roof qualifies only when both given points lie inside its polygon; the first one that
        ' gives a non-zero height wins.
        For Each n As Integer In pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.ListaCOPERTURE
            item = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(n)
            If item.PuntoNelPoligono(x1, y1, True) AndAlso item.PuntoNelPoligono(x2, y2, True) Then
                ' The roof plane is built from the first three 3D vertices of its outline, so the
                ' face needs at least three points.
                Dim v1 As New devDept.Geometry.Point3D(item.Grafica.Punti3D(0).X, item.Grafica.Punti3D(0).Y, item.Grafica.Punti3D(0).Z)
                Dim v2 As New devDept.Geometry.Point3D(item.Grafica.Punti3D(1).X, item.Grafica.Punti3D(1).Y, item.Grafica.Punti3D(1).Z)
                Dim v3 As New devDept.Geometry.Point3D(item.Grafica.Punti3D(2).X, item.Grafica.Punti3D(2).Y, item.Grafica.Punti3D(2).Z)

                Dim falda As New devDept.Geometry.Plane(v1, v2, v3)
                ' A zero Z coefficient means the plane is vertical and cannot be solved for a
                ' height, so the user is told that the roof is not drawn.
                If falda Is Nothing OrElse falda.Equation.Z = 0 Then
                    MsgBox(String.Format(My.Resources.La_copertura_0_non_è_disegnata, item.Codice), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                Else
                    ' Solving aX+bY+cZ+d=0 for Z: for z = 0.5x + 1 (a=0.5, b=0, c=-1, d=1) at x=2,
                    ' z = -(1+1)/-1 = 2.
                    z1 = -(falda.Equation.D + falda.Equation.X * x1 + falda.Equation.Y * y1) / falda.Equation.Z
                    z2 = -(falda.Equation.D + falda.Equation.X * x2 + falda.Equation.Y * y2) / falda.Equation.Z

                    ' A roof giving height 0 at both points counts as not found, and the search
                    ' continues with the next roof.
                    If z1 <> 0 Or z2 <> 0 Then
                        trovata = True
                        Exit For
                    End If
                End If
            End If
        Next

        ' z1 and z2 may already hold values from a rejected roof when False is returned, so
        ' callers should read them only on True.
        Return trovata
    End Function

    ''' <summary>
    ''' When selezione is True, only selected walls and floors are changed; otherwise all of them on
    ''' the level are.
    ''' </summary>
    Private Sub Coperture_CutPareti(ByVal selezione As Boolean)
        On Error Resume Next

        Dim p As Archivi.ElementiGrafici.Struttura, hz1 As Single, hz2 As Single, fatto As Boolean
        Dim HImpalcato As Single = Livelli_GetHImpalcato()

        'creo i punti nel muro sul piano della falda
        Coperture_SpezzaPareti(selezione)

        ' The lists are rebuilt after the split, which can add structures, so ListaMURI holds the
        ' new wall pieces.
        pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.CreaDizionari(False)

        Dim taglioOK As Boolean
        Dim trovatoCopertura As Boolean

        For Each n As Integer In pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.ListaMURI
            p = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(n)
            If selezione AndAlso p.Grafica.Selezionata = False Then Continue For

            Dim x1 As Single = p.Grafica.Punti(0).X
            Dim y1 As Single = p.Grafica.Punti(0).Y
            Dim x2 As Single = p.Grafica.Punti(1).X
            Dim y2 As Single = p.Grafica.Punti(1).Y

            ' Rounding to 4 decimals matches the rounding in Coperture_SpezzaPareti.
            x1 = Math.Round(x1, 4)
            y1 = Math.Round(y1, 4)
            x2 = Math.Round(x2, 4)
            y2 = Math.Round(y2, 4)

            ' Undo_Push runs only before the first wall that finds a roof, so nothing is recorded
            ' when nothing changes.
            If Coperture_GetHAtP(x1, y1, x2, y2, hz1, hz2) Then
                If fatto = False Then
                    Undo_Push(True)
                    fatto = True
                End If

                If hz1 <> 0 Or hz2 <> 0 Then
                    ' Wall heights run from HSotto up to the roof plane, offset by the level
                    ' height: HImpalcato 3.0, hz1 0.8, HSotto 0.3 gives H1 = 3.5.
                    p.H1 = HImpalcato + hz1 - p.HSotto
                    p.H2 = HImpalcato + hz2 - p.HSotto

                    p.H1Netta = p.H1
                    p.H2Netta = p.H2

                    p.DimensioniAuto = False

                    taglioOK = True
                End If
                ' trovatoCopertura records that some roof covered a wall even if no height was
                ' written; it chooses which message appears below.
                trovatoCopertura = True
            End If
        Next

        For Each n As Integer In pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.ListaPONTI
            p = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(n)
            If selezione AndAlso p.Grafica.Selezionata = False Then Continue For

            ' Only floors of this type get a roof height; their first point is passed as both
            ' ends, so only hz1 is used.
            If p.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ACCESSIBILE_ORIZZONTALE_SU_AMBIENTE_NON_RISCALDATO Then
                Dim x1 As Single = p.Grafica.Punti(0).X
                Dim y1 As Single = p.Grafica.Punti(0).Y
                x1 = Math.Round(x1, 4)
                y1 = Math.Round(y1, 4)
                If Coperture_GetHAtP(x1, y1, x1, y1, hz1, hz2) Then
                    If fatto = False Then
                        Undo_Push(True)
                        fatto = True
                    End If
                    If hz1 <> 0 Or hz2 <> 0 Then
                        p.MisuraManuale = True
                        ' The same height formula as for walls goes into the manual value, and
                        ' MisuraManuale is set with it.
                        p.ValoreManualeUtente = HImpalcato + hz1 - p.HSotto
                    End If
                End If
            End If
        Next

        ' A message appears only when no wall height was set: one text when no roof matched,
        ' another when a roof matched but nothing was cut.
        If taglioOK = False Then
            If trovatoCopertura = False Then
                MsgBox(My.Resources.Non_ho_trovato_nessuna_copertu, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Else
                MsgBox(My.Resources.Non_ho_trovato_nessuna_parete_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Splits walls at each crossing with a roof outline edge, so each piece can later lie under a
    ''' single roof face.
    ''' </summary>
    Private Sub Coperture_SpezzaPareti(ByVal selezione As Boolean)
        On Error Resume Next

        Dim p As Archivi.ElementiGrafici.Struttura
        Dim c As Archivi.ElementiGrafici.Struttura

        ' Output buffers for Segment2D.GetIntersectionParameters; only the first parameter of the
        ' wall segment is used.
        Dim vX1(10) As Double
        Dim vX2(10) As Double
        Dim pInt As Point2D

        Dim j As Integer
        Dim nCicli As Integer

        Dim fatto As Boolean

' Splitting adds structures and changes the list indexes, so after any split the whole scan
' restarts from here with rebuilt lists.
ricicla:
        pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.CreaDizionari(False)
        ' j stays -1 when a pass splits nothing; it is set to 0 when a split added a structure.
        j = -1

        For i As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.ListaMURI.Count - 1
            Dim n As Integer = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.ListaMURI(i)
            p = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(n)
            If selezione AndAlso p.Grafica.Selezionata = False Then Continue For

            Dim x1 As Single = p.Grafica.Punti(0).X
            Dim y1 As Single = p.Grafica.Punti(0).Y
            Dim x2 As Single = p.Grafica.Punti(1).X
            Dim y2 As Single = p.Grafica.Punti(1).Y

            x1 = Math.Round(x1, 4)
            y1 = Math.Round(y1, 4)
            x2 = Math.Round(x2, 4)
            y2 = Math.Round(y2, 4)

            Dim seg2d As New Segment2D(x1, y1, x2, y2)

            For iCop As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.ListaCOPERTURE.Count - 1
                Dim m As Integer = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.ListaCOPERTURE(iCop)
                c = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(m)

                ' The edges run from vertex k to k+1, and the last index closes the outline back
                ' to vertex 0: with 4 points, the edges are 0-1, 1-2, 2-3 and 3-0.
                Dim nCicliMax As Integer = c.Grafica.Punti3D.Count - 1

                Dim px1 As Single
                Dim py1 As Single
                Dim px2 As Single
                Dim py2 As Single

                For k As Integer = 0 To nCicliMax
                    If k = nCicliMax Then
                        px1 = c.Grafica.Punti3D(k).X
                        py1 = c.Grafica.Punti3D(k).Y
                        px2 = c.Grafica.Punti3D(0).X
                        py2 = c.Grafica.Punti3D(0).Y
                    Else

                        px1 = c.Grafica.Punti3D(k).X
                        py1 = c.Grafica.Punti3D(k).Y
                        px2 = c.Grafica.Punti3D(k + 1).X
                        py2 = c.Grafica.Punti3D(k + 1).Y
                    End If

                    px1 = Math.Round(px1, 4)
                    py1 = Math.Round(py1, 4)
                    px2 = Math.Round(px2, 4)
                    py2 = Math.Round(py2, 4)

                    Dim seg2d2 As New Segment2D(px1, py1, px2, py2)

                    ' Undo_Push happens once, on the first intersection found, before any wall is
                    ' split.
                    If Segment2D.GetIntersectionParameters(seg2d, seg2d2, vX1, vX2) Then
                        If fatto = False Then
                            Undo_Push(True)
                            fatto = True
                        End If

                        ' The point is the wall start plus the parameter times the wall vector:
                        ' wall (0,0)-(4,0) with parameter 0.25 gives (1,0).
                        pInt = seg2d.Start + vX1(0) * seg2d.GetDelta()

                        ' The structure count is taken before the split, so a call that adds
                        ' nothing does not trigger a restart.
                        Dim nConta_n As Integer = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count

                        Modifica_Pareti_Spezza_PareteAtP(CSng(pInt.X), CSng(pInt.Y), p, False, False)

                        ' Exit For leaves only the edge loop; the roof and wall loops go on with
                        ' this pass before the restart below.
                        If nConta_n < pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count Then
                            j = 0
                            Exit For
                        End If
                    End If
                Next

            Next
        Next

        If j = 0 Then
            ' Restarts are capped: nCicli goes from 0 to 101, so at most 101 rescans run before
            ' the routine returns.
            If nCicli > 100 Then
                Exit Sub
            Else
                nCicli = nCicli + 1
                GoTo ricicla
            End If

        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Moves every vertex of the roof face picked in the viewport by an offset typed in the dialog.
    ''' </summary>
    Private Sub Coperture_Trasla()
        On Error Resume Next

        ' The picked viewport entity carries its Struttura in EntityData; if that is Nothing, only
        ' the selection message appears.
        Dim f As Archivi.ElementiGrafici.Struttura = Viewport1.Entities.Item(pModo3D_Entity).EntityData
        Dim lx As Double, ly As Double, lz As Double

        If f IsNot Nothing Then
            Dim frmX As New TERMOLOG.IG.frmEdificio_Punto3D
            frmX.ModoTrasla = True

            If frmX.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                frmX.Dispose()
                Exit Sub
            End If
            ' With Option Strict Off the text boxes are converted to Double implicitly; with
            ' Resume Next, a failing conversion leaves that offset at 0.
            lx = frmX.txtX.Text
            ly = frmX.txtY.Text
            lz = frmX.txtZ.Text
            frmX.Dispose()


            ' The undo snapshot is taken only after the dialog is confirmed, so cancelling leaves
            ' the undo history unchanged.
            Undo_Push(True)

            For j As Integer = 0 To f.Grafica.Punti3D.Count - 1
                f.Grafica.Punti3D(j).X += lx
                f.Grafica.Punti3D(j).Y += ly
                f.Grafica.Punti3D(j).Z += lz
            Next
            ' The 3D scene is redrawn with the current view kept, so the moved face shows at once.
            TRED_AggiornaSenzaCambiareInquadratura(False)
        Else
            MsgBox(My.Resources.Seleziona_una_falda, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If

    End Sub

    ''' <summary>
    ''' Permette di trasaslare tutte le coperture del livelo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Coperture_TraslaTutte()
        ' Same as Coperture_Trasla, but applied to every roof on the current level.
        On Error Resume Next

        Dim lx As Double, ly As Double, lz As Double
        Dim frmX As New TERMOLOG.IG.frmEdificio_Punto3D
        frmX.ModoTrasla = True

        If frmX.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            frmX.Dispose()
            Exit Sub
        End If
        lx = frmX.txtX.Text
        ly = frmX.txtY.Text
        lz = frmX.txtZ.Text
        frmX.Dispose()

        pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.CreaDizionari(False)
        Dim fatto As Boolean

        Dim f As Archivi.ElementiGrafici.Struttura
        For Each n As Integer In pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.ListaCOPERTURE
            f = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(n)
            ' Undo is pushed inside the loop, so a level without roofs records no undo step.
            If fatto = False Then
                fatto = True
                Undo_Push(True)
            End If

            For j As Integer = 0 To f.Grafica.Punti3D.Count - 1
                f.Grafica.Punti3D(j).X += lx
                f.Grafica.Punti3D(j).Y += ly
                f.Grafica.Punti3D(j).Z += lz
            Next
        Next
        TRED_AggiornaSenzaCambiareInquadratura(False)
    End Sub

    Private Sub TornaAllaVisualizzazione2DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TornaAllaVisualizzazione2DToolStripMenuItem.Click
        RaiseEvent Torna2D()
    End Sub
    ''' <summary>
    ''' The menu handlers below only forward to the Falda_* and Coperture_* routines.
    ''' </summary>
    Private Sub SpostaPuntoCoperturaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpostaPuntoCoperturaToolStripMenuItem.Click
        Falda_SpostaPunto()
    End Sub
    Private Sub SpostaFaldaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpostaFaldaToolStripMenuItem.Click
        Falda_Allinea()
    End Sub
    Private Sub TraslaFaldaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TraslaFaldaToolStripMenuItem.Click
        Falda_Trasla()
    End Sub
    Private Sub TraslaTutteLeFaldeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TraslaTutteLeFaldeToolStripMenuItem.Click
        Coperture_TraslaTutte()
    End Sub
    Private Sub InclinaFaldaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InclinaFaldaToolStripMenuItem.Click
        Falda_Inclina()
    End Sub
    Private Sub TagliaPareteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TagliaPareteToolStripMenuItem.Click
        Falda_TagliaPareti()
    End Sub
    ''' <summary>
    ''' Only switches the cursor and pModo3D; no geometry changes here.
    ''' </summary>
    Public Sub Falda_Allinea()
        Viewport1.Cursor = Cursors.Arrow
        pModo3D = E_MODO_3D.DRAG_FALDA
    End Sub
    Public Sub Falda_SpostaPunto()
        Viewport1.Cursor = Cursors.Arrow
        pModo3D = E_MODO_3D.DRAG_PUNTO_FALDA
    End Sub
    ''' <summary>
    ''' If a face is already picked, it is translated at once; otherwise the control enters
    ''' TRASLA_FALDA mode and waits.
    ''' </summary>
    Public Sub Falda_Trasla()
        If pModo3D_Entity <> -1 Then
            Coperture_Trasla()
        Else
            Viewport1.Cursor = Cursors.Arrow
            pModo3D = E_MODO_3D.TRASLA_FALDA
        End If
    End Sub
    ''' <summary>
    ''' sel becomes True when any roof on the level is selected; Coperture_CutPareti then limits
    ''' itself to selected walls and floors, not to that roof.
    ''' </summary>
    Public Sub Falda_TagliaPareti()
        Dim p As Archivi.ElementiGrafici.Struttura
        Dim sel As Boolean

        ' The 3D mode is reset to plain selection before cutting.
        pModo3D = E_MODO_3D.SELEZIONE
        For k As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
            p = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(k)
            If p.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA Then
                If p.Grafica.Selezionata = True Then
                    sel = True
                    Exit For
                End If
            End If
        Next

        Coperture_CutPareti(sel)
        TRED_AggiornaSenzaCambiareInquadratura(False)
    End Sub
    ''' <summary>
    ''' With a picked face, Coperture_InclinaFalda runs with point 0 and index 1; otherwise the
    ''' control enters INCLINA_FALDA mode.
    ''' </summary>
    Public Sub Falda_Inclina()
        On Error Resume Next

        If pModo3D_Entity <> -1 Then
            Dim f As Archivi.ElementiGrafici.Struttura = Viewport1.Entities.Item(pModo3D_Entity).EntityData
            Dim nPunto As Integer = 0
            Dim nInd As Integer = 1
            Coperture_InclinaFalda(nPunto, nInd, f)
            TRED_AggiornaSenzaCambiareInquadratura(False)
        Else
            Viewport1.Cursor = Cursors.Arrow
            pModo3D = E_MODO_3D.INCLINA_FALDA
        End If
    End Sub

    Public Sub Luce_EditPunto()
        Viewport1.Cursor = Cursors.Cross
        pModo3D = E_MODO_3D.PUNTO
    End Sub

    Private Sub RipetiUltimoInserimentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RipetiUltimoInserimentoToolStripMenuItem.Click
        Modo_Cambia(p_UltimoModoInserimento)
    End Sub

    ''' <summary>
    ''' With a selection, the selected structures are saved; otherwise the whole drawing is written
    ''' as a JPG in the temp folder and put on the clipboard as an image.
    ''' </summary>
    Private Sub CopiaToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopiaToolStripMenuItem3.Click
        If Seleziona_QualcosaèSelezionato() Then
            Selezione_SalvaStruttureSelezionate()
        Else
            Dim f As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "_termolog.jpg")
            D2DImpianto.SalvaJPG(f)
            Clipboard.SetImage(Strumenti.Immagini.CaricaImmagine(f))
        End If
    End Sub
    Private Sub IncollaToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncollaToolStripMenuItem3.Click
        ' Paste sources are tried in order: external data first, then an image, then a file list,
        ' then text; the first match ends the paste.
        If incolla_DaEsterno() Then Exit Sub

        If Clipboard.ContainsImage Then
            ' The timestamp becomes a file name with separators replaced by underscores; its
            ' format follows the current culture.
            Dim s As String = Now.ToString

            s = s.Replace("/", "_")
            s = s.Replace(" ", "_")
            s = s.Replace(":", "_")
            s = s.Replace("\", "_")
            s = s.Replace("-", "_")

            s = System.IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), s & ".jpg")

            Dim objImg As Image = Clipboard.GetImage
            ' The image is saved into the projects folder, imported through DXF_Importa, then
            ' deleted, so only the imported drawing remains.
            objImg.Save(s)
            objImg.Dispose()
            Me.Refresh()

            Dim dxfName As String = s
            DXF_Importa(dxfName, 1, False, "")

            If System.IO.File.Exists(s) Then
                System.IO.File.Delete(s)
            End If

        ElseIf Clipboard.ContainsFileDropList Then
            ' Only the first dropped file is used, and its extension is lowercased before
            ' matching.
            Select Case System.IO.Path.GetExtension(Clipboard.GetFileDropList.Item(0)).ToLower
                Case ".dxf", ".dwg"
                    DXF_Importa(Clipboard.GetFileDropList.Item(0))
                Case ".jpg", ".bmp", ".png", ".jpeg", ".gif"
                    DXF_Importa(Clipboard.GetFileDropList.Item(0))
                Case ".relx", ".cerx", ".bonx", ".sntx"
                    Dim x As New TERMOLOG.IG.frmImporrtaCerXRelX
                    x.ShowDialog()
                    ' An empty filedaImportare means no file was chosen, so nothing is imported;
                    ' the dialog is cleaned up either way.
                    If x.filedaImportare <> "" Then
                        DXF_Importa(x.filedaImportare)
                    End If
                    x.EliminatTutto()
                    x.Dispose()
                ' Other extensions are ignored.
                Case Else

            End Select

        ElseIf Clipboard.ContainsText Then
            ' Clipboard text is taken as a coordinate list.
            ClipBoard_ImportaCoordinate(Clipboard.GetText)
        End If

    End Sub


    Private Sub EliminaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaToolStripMenuItem1.Click
        Modifica_Elimina()
    End Sub
    Private Sub ModificaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificaToolStripMenuItem1.Click
        Modifica_Modifica(True)
    End Sub
    ''' <summary>
    ''' Runs on each opening, so these items follow the current mode and the last insertion mode.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next

        AssociaLocaliAlleZoneToolStripMenuItem.Visible = Not (OttimizzaPerImpianti)
        RipetiUltimoInserimentoToolStripMenuItem.Enabled = p_UltimoModoInserimento <> E_MODO_DI_INSERIMENTO.SYS_NONDEFINITO
        ToolStripMenuItem2.Visible = Not (OttimizzaPerImpianti)
    End Sub

    ''' <summary>
    ''' OttimizzaPerImpianti switches the menu between plant items and building items; abilita, true
    ''' when shapes are selected, enables the edit items.
    ''' </summary>
    Private Sub MenuContestuale_Prepara()
        On Error Resume Next

        TuboSplineMenuItem.Visible = OttimizzaPerImpianti
        RipetiUltimoInserimentoToolStripMenuItem.Visible = True
        AttivaDisattivaCommentiToolStripMenuItem.Visible = OttimizzaPerImpianti
        ToolStripMenuItem4.Visible = OttimizzaPerImpianti
        SpezzaTuboToolStripMenuItem.Visible = OttimizzaPerImpianti
        ToolStripMenuItem2.Visible = OttimizzaPerImpianti
        ToolStripMenuItem5.Visible = OttimizzaPerImpianti
        ToolStripMenuItem7.Visible = OttimizzaPerImpianti
        ToolStripMenuItem1.Visible = OttimizzaPerImpianti
        ToolStripMenuItem8.Visible = Not (OttimizzaPerImpianti)

        Dim abilita As Boolean = D2DImpianto.GetSelectedShape.Count > 0

        CopiaToolStripMenuItem3.Image = Archivi.My.Resources.copia_16
        IncollaToolStripMenuItem3.Image = Archivi.My.Resources.incolla
        EliminaToolStripMenuItem1.Image = Archivi.My.Resources.elimina_16
        ModificaToolStripMenuItem1.Image = Archivi.My.Resources.modifica_16

        EliminaToolStripMenuItem1.ToolTipText = My.Resources.Elimina_gli_oggetti_selezionat
        ModificaToolStripMenuItem1.ToolTipText = My.Resources.Modifica_gli_oggetti_seleziona

        EliminaToolStripMenuItem1.Enabled = abilita
        ModificaToolStripMenuItem1.Enabled = abilita

        RicalcolaILocaliToolStripMenuItem.Image = Archivi.My.Resources.risultati_16
        ' The recalculate item appears only when automatic rooms exist; its text says whether it
        ' acts on the selection or on all rooms.
        RicalcolaILocaliToolStripMenuItem.Visible = Locali_HaLocaliAutomatici()

        If abilita Then
            RicalcolaILocaliToolStripMenuItem.Text = My.Resources.Ricalcola_i_locali_automatici_
        Else
            RicalcolaILocaliToolStripMenuItem.Text = My.Resources.Ricalcola_tutti_i_locali_autom
        End If

        RaggruppamentoToolStripMenuItem.Text = My.Resources.Raggruppa_le_strutture_selezio
        RaggruppamentoToolStripMenuItem.ToolTipText = My.Resources.Crea_un_gruppo_di_selezione_a_
        RaggruppamentoToolStripMenuItem.Enabled = abilita
        RaggruppamentoToolStripMenuItem.Visible = Not (OttimizzaPerImpianti)

        PortaInPrimoPianoToolStripMenuItem.ToolTipText = My.Resources.Porta_in_primo_piano_le_strutt
        PortaInSecondoPianoToolStripMenuItem.ToolTipText = My.Resources.Porta_in_secondo_piano_le_stru
        PortaInPrimoPianoToolStripMenuItem.Visible = abilita
        PortaInSecondoPianoToolStripMenuItem.Visible = abilita
        ' This overrides the visibility set for ToolStripMenuItem7 above, so it ends up depending
        ' only on the selection.
        ToolStripMenuItem7.Visible = abilita

        ' Probe items appear only when the project is not certification-only and the dynamic
        ' engine is enabled, and never in plant mode.
        Dim motoreAtivoFlag As Boolean = Not (progettoCorrente.SoloCERTIFICAZIONE) AndAlso Strumenti.AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True)

        If OttimizzaPerImpianti = True Then
            motoreAtivoFlag = False
        End If

        AggiungiSondaToolStripMenuItem.Visible = motoreAtivoFlag
        EliminaSondaToolStripMenuItem.Visible = motoreAtivoFlag
        EliminaTutteLeSondeToolStripMenuItem.Visible = motoreAtivoFlag
        RipristinaPosizioneSondeToolStripMenuItem.Visible = motoreAtivoFlag

        SpostaDisegnoToolStripMenuItem.Visible = Not (OttimizzaPerImpianti)
        SpostaDisegnoToolStripMenuItem.Image = Archivi.My.Resources._16_pan

        ' Extra items are added last, after all visibility settings above.
        menuContestuale_Aggiungi()

    End Sub

End Class
End Namespace
