' Part of the drawing user control that wires the D2DImpianto canvas to the building model held in
' pEdificio and to the plant model in pImpianto. initD2D sizes the canvas, places the origin at
' the paper centre plus the building's pan offset, and derives the grid in pixels from the
' building scale, so it has to run once pEdificio is set. Canvas events pass through here:
' resizing, icon clicks, double click, compass changes, hover tooltips and drops. A drop either
' imports a background file or writes a database id into model objects. Guide lookups and
' additions always work on the current level, and every model change is preceded by Undo_Push.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Xml.Serialization
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports Termolog.Strumenti
Imports Termolog.Viewer.UI
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports WW.Cad.IO
Imports WW.Math
Imports WW.Math.Geometry
Imports TS = Termolog.Archivi.ElementiGrafici.Struttura

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' When True, hovering over shapes shows no tooltip at all.
    ''' </summary>
    Private Property pViewer As Boolean
    ''' <summary>
    ''' One-shot flag read by the resize handler: the next resize with the error panel hidden runs
    ''' Zoom_Tutto once and then clears it.
    ''' </summary>
    Private Property pinchiusura As Boolean
    ''' <summary>
    ''' Drops of plant-part letters are handled only while this is True; otherwise those drops do
    ''' nothing.
    ''' </summary>
    Public Property OttimizzaPerImpianti As Boolean
    ''' <summary>
    ''' When True, the resize handler returns at once, so no zoom runs while the control is closing.
    ''' </summary>
    Public Property pEsci As Boolean
    ''' <summary>
    ''' Guid of the shape under the mouse, set on mouse enter and emptied on mouse leave.
    ''' </summary>
    Private Property p_LastShape As String
    ''' <summary>
    ''' One configuration object that initD2D fills in again on every call before passing it to the
    ''' canvas.
    ''' </summary>
    Private Property p_Config As New Bralerex.XCAD2D.D2D.Entities.DesignerConfiguration

    '###############################################################################################
    '###############################################################################################
    '************************ INPUT ****************************************
    '###############################################################################################
    '###############################################################################################
    Public Function Input_InInserimentoPoligono() As Boolean
        ' Returns False for the listed modes (selection, zoom, pan, guides, wall and window
        ' insertion, background transforms, room and zone recognition) and True for any other
        ' mode; the hover handler hides tooltips when this or Input_InInserimento is True.
        On Error Resume Next
        Select Case p_Modo
            Case E_MODO.E_INSERT_GUIDA_V, E_MODO.E_INSERT_GUIDA_H,
                 E_MODO.E_SELEZIONA, E_MODO.E_ZOOM_FINESTRA, E_MODO.E_ZOOM_ROTELLA, E_MODO.E_PAN,
                 E_MODO.E_RUOTA_SFONDODXF, E_MODO.E_MISURA_L,
                 E_MODO.E_GUIDA_V, E_MODO.E_GUIDA_H, E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_INSERT_MURO, E_MODO.E_INSERT_FINESTRA,
                 E_MODO.E_INSERT_PONTEV, E_MODO.E_RICONOSCI_LOCALE_DADXF, E_MODO.E_INSERT_MURO_VETRATO, E_MODO.E_INSERT_SOFFITTO_VETRATO,
                 E_MODO.E_INSERT_COPERTURA_VETRATA,
                 E_MODO.E_COPIA, E_MODO.E_TAGLIA, E_MODO.E_RICONOSCI_LOCALE_DAPUNTI,
                 E_MODO.E_SPECCHIA_SFONDODXF, E_MODO.E_TRASLA_SFONDODXF, E_MODO.E_COPIA_SFONDODXF, E_MODO.E_COPIA_RUOTA_SFONDODXF, E_MODO.E_COPIA_SPECCHIA_SFONDODXF, E_MODO.E_COPIA_TRASLA_SFONDODXF, E_MODO.E_RUOTA_SFONDODXFVETT, E_MODO.E_RUOTA_SFONDODXFIMG, E_MODO.E_SPECCHIA_SFONDODXFVETT, E_MODO.E_SPECCHIA_SFONDODXFIMG, E_MODO.E_TRASLA_SFONDODXFVETT, E_MODO.E_TRASLA_SFONDODXFIMG, E_MODO.E_RICONOSCI_ZNR_DAPUNTO, E_MODO.E_RICONOSCI_ZNR_DAPUNTI, E_MODO.E_RICONOSCI_ZNR_DADXF, E_MODO.E_INSERT_TETTOVERDE

                Return False
            Case Else

                Return True
        End Select
    End Function

    ''' <summary>
    ''' Divides the segment's components by its length and stores them crossed: x2-x1 goes to dy and
    ''' y2-y1 goes to dx. For (0,0)-(3,4) the length is 5, so dy=0.6 and dx=0.8. A zero-length
    ''' segment exits early and leaves dx and dy as they were.
    ''' </summary>
    Private Shared Sub Input_GetVersoreNormale(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single,
                                              ByRef dx As Single, ByRef dy As Single)
        On Error Resume Next
        Dim ln As Single = CSng(Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2))
        If (ln = 0) Then Exit Sub
        dy = (x2 - x1) / ln
        dx = (y2 - y1) / ln
    End Sub

    ''' <summary>
    ''' Returns the first guide on the current level whose infinite line lies within 0.005 drawing
    ''' units of (x,y), and snaps the point onto it through xref/yref. A Verticale guide is measured
    ''' as the line x=X1 with direction (0,1); any other type is measured as the horizontal line
    ''' y=Y1. If no guide matches, the result is Nothing and xref/yref stay unchanged.
    ''' </summary>
    Private Function Guide_GetClosest(ByVal x As Single, ByVal y As Single, ByRef xref As Single, ByRef yref As Single) As Guida
        Const pixelTol As Double = 0.005
        On Error Resume Next
        Dim gd As Guida

        Dim colG As List(Of Guida) = pEdificio.Livelli(Livelli_LivelloCorrente).LineeGuida

        Dim pt As New Point2D(x, y)

        For i = 0 To colG.Count - 1
            gd = colG(i)
            Dim asVert As Boolean = (gd.Tipo = Guida.eTipo.Verticale)
            ' Line2D gets a point and a direction here, so only X1/Y1 of the guide matter; X2/Y2
            ' are ignored.
            Dim line As Line2D = New Line2D(gd.X1, gd.Y1, CType(IIf(asVert, 0, 1), Double), CType(IIf(asVert, 1, 0), Double))
            If (line.GetDistance(pt) < pixelTol) Then
                If (asVert) Then
                    xref = gd.X1 : yref = y
                Else
                    xref = x : yref = gd.Y1
                End If
                Return gd
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Turns a single click into a long segment through the point, running from -10000 to +10000 on
    ''' the free axis, and passes it to the four-coordinate overload.
    ''' </summary>
    Private Sub Guide_Aggiungi(ByVal x As Single, ByVal y As Single, ByVal verticale As Boolean)
        On Error Resume Next
        If (verticale) Then
            Guide_Aggiungi(x, -10000, x, +10000)
        Else
            Guide_Aggiungi(-10000, y, +10000, y)
        End If
    End Sub

    ''' <summary>
    ''' Always creates a construction guide and lets the user edit it in the dialog. It is added
    ''' only on OK; the undo snapshot is taken before Add, so undoing removes the new guide, and
    ''' Cancel leaves undo and the level untouched.
    ''' </summary>
    Private Sub Guide_Aggiungi(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        On Error Resume Next
        Dim gd As New Guida()
        gd.X1 = x1 : gd.Y1 = y1
        gd.X2 = x2 : gd.Y2 = y2
        gd.Tipo = Guida.eTipo.Costruzione
        Dim frm As New frmLineaCostruzione
        frm.guida = gd
        If (frm.ShowDialog() = DialogResult.OK) Then
            Undo_Push(True)
            pEdificio.Livelli(Livelli_LivelloCorrente).LineeGuida.Add(gd)
        End If
    End Sub

    ''' <summary>
    ''' Zooms to fit at most once per setting of pinchiusura, and only when the error panel
    ''' CtrErrori2 is absent or hidden.
    ''' </summary>
    Private Sub D2DImpianto_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles D2DImpianto.SizeChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim bzoomTutto As Boolean = True
        If Not (CtrErrori2 Is Nothing) Then bzoomTutto = Not (CtrErrori2.Visible)
        If (bzoomTutto AndAlso pinchiusura) Then
            pinchiusura = False
            ' Lets pending layout and paint messages run first, so Zoom_Tutto works with the
            ' canvas's final size.
            Application.DoEvents()
            Zoom_Tutto()
        End If
    End Sub

    Private Sub D2DImpianto_eIconDeleteClicK(elem As Shape) Handles D2DImpianto.eIconDeleteClicK
        Modifica_Elimina()
    End Sub
    Private Sub D2DImpianto_eIconPropertyClick(elem As Shape) Handles D2DImpianto.eIconPropertyClick
        ' The flag passed is the inverse of pSostenibilita, while a double click always passes
        ' True.
        Modifica_Modifica(Not pSostenibilita)
    End Sub

    Private Sub D2DImpianto_eIconSoleClick(elem As Shape) Handles D2DImpianto.eIconSoleClick
        Modifica_OnOffSole()
    End Sub

    ''' <summary>
    ''' Rebuilds the canvas from pEdificio. Clear runs before the null check, so with no building
    ''' the canvas is left empty. The paper is the client area minus one pixel, and the building
    ''' origin OxZ/OyZ is its centre. SkipDelta keeps the current pan offset (Dx, Dy); without it
    ''' the pan is reset to zero. The mode always returns to selection.
    ''' </summary>
    Sub initD2D(Optional SkipDelta As Boolean = False)
        On Error Resume Next
        D2DImpianto.Clear()
        If (pEdificio Is Nothing) Then Exit Sub

        p_Config.PaperWidth = D2DImpianto.ClientRectangle.Width - 1
        p_Config.PaperHeight = D2DImpianto.ClientRectangle.Height - 1
        p_Config.RuleStep = 1
        p_Config.ScaleFactor = 1
        p_Config.ScaleUnit = Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit.mm
        p_Config.ScrollFactor = 1
        p_Config.MarginX = 0
        p_Config.MarginY = 0
        p_Config.ShowRuleLine = False
        p_Config.ZoomRatio = 1
        p_Config.ScrollMode = nmScrollMode.PageToPage
        D2DImpianto.SetConfiguration(p_Config)

        D2DImpianto.ScrollBarStatus = ScrollBars.None
        D2DImpianto.AllowDrop = True
        D2DImpianto.ListenKeyboard = False
        D2DImpianto.ShowRuler = True

        pEdificio.OxZ = D2DImpianto.PaperWidth / 2
        pEdificio.OyZ = D2DImpianto.PaperHeight / 2
        If Not SkipDelta Then
            pEdificio.Dx = 0
            pEdificio.Dy = 0
        End If
        ' An unset scale defaults to one fortieth of the primary screen's working width, e.g. 1920
        ' px gives 48 px per drawing unit.
        If pEdificio.Scala = 0 Then pEdificio.Scala = (Screen.PrimaryScreen.WorkingArea.Width / 40)

        ' The grid in pixels is the user grid times the scale: with GridX = 0.5 and Scala = 48,
        ' the canvas grid is 24 px, while GridUtenteX keeps 0.5.
        D2DImpianto.GridX = My.Settings.GridX * pEdificio.Scala
        D2DImpianto.GridY = My.Settings.GridY * pEdificio.Scala
        D2DImpianto.Origine_X = pEdificio.OxZ + pEdificio.Dx
        D2DImpianto.Origine_Y = pEdificio.OyZ + pEdificio.Dy


        D2DImpianto.GridUtenteX = My.Settings.GridX
        D2DImpianto.GridUtenteY = My.Settings.GridY

        D2DImpianto.Origine_Mostra = True
        D2DImpianto.Origine_LCroce = 20
        D2DImpianto.Origine_Penna = New Pen(Color.Silver, 1)

        D2DImpianto.VisualizzaDimensioniRettangoloDiSelezione = True

        pEdificio.GridX = My.Settings.GridX
        pEdificio.GridY = My.Settings.GridY
        ' Copies the building's scale, origin and pan to the canvas, so the canvas can convert
        ' between pixels and building coordinates without reading pEdificio.
        D2DImpianto.scala_e = pEdificio.Scala
        D2DImpianto.ox_e = pEdificio.OxZ
        D2DImpianto.oy_e = pEdificio.OyZ
        D2DImpianto.dx_e = pEdificio.Dx
        D2DImpianto.dy_e = pEdificio.Dy

        p_Modo = E_MODO.E_SELEZIONA

        D2DImpianto.Refresh()
    End Sub

    Private Sub D2DImpianto_DoubleClick(sender As Object, e As System.EventArgs) Handles D2DImpianto.DoubleClick
        Modifica_Modifica(True)
    End Sub

    Private Sub D2DImpianto_importaSfondo(sender As Object, e As System.EventArgs) Handles D2DImpianto.importaSfondo
        On Error Resume Next
        DXF_Importa("")
    End Sub

    ''' <summary>
    ''' Stores the new compass angle on the building, then has the orientation derived again from
    ''' it.
    ''' </summary>
    Private Sub D2DImpianto_CambiatoAngoloCompass(Angolo As Single) Handles D2DImpianto.CambiatoAngoloCompass
        pEdificio.AngoloOrientamento = Angolo
        Dispersioni_RicavaOrientamento()
    End Sub

    ''' <summary>
    ''' Drop data is text split on "|", and the first token chooses the action. Without text the
    ''' token is "-", which leads to the branch that checks for a file from the shell. "colore"
    ''' carries an ARGB integer in the second token. "materiale", "sezione", "analisi", "gruppo",
    ''' "liv" and tokens starting with "K" are accepted but do nothing.
    ''' </summary>
    Private Sub d2dimpianto_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles D2DImpianto.DragDrop
        On Error Resume Next
        Dim pm() As String
        If Not (e.Data.GetData(DataFormats.Text) Is Nothing) Then
            pm = Split(e.Data.GetData(DataFormats.Text).ToString, "|")
        Else
            ReDim pm(0)
            pm(0) = "-"
        End If
        Select Case pm(0)
            Case "colore"
                Dim c As Color = Color.FromArgb(CInt(pm(1)))
                Selezione_ApplicaColore(c)
            Case "materiale"
            Case "sezione"
            Case "analisi"
            Case "gruppo"
            Case Else
                If (pm(0).StartsWith("K")) Then

                Else
                    ' A file dragged from the shell is rewritten to the same token form: the
                    ' extension without its dot becomes the action and the full path becomes the
                    ' second token. "dwg" maps to "dxf", so both go through the same branch.
                    If (e.Data.GetFormats(False)(0) = "Shell IDList Array") Then
                        ReDim pm(1)
                        pm(1) = e.Data.GetData("FileDrop", True)(0).ToString
                        pm(0) = System.IO.Path.GetExtension(pm(1))
                        pm(0) = Mid(pm(0), 2)
                        If (pm(0).ToLower = "dwg") Then pm(0) = "dxf"
                    End If

                    Dim nomeFileModello As String = ""
                    Select Case pm(0)
                        Case "pdf"
                            ' Lets the user pick one page image from the PDF and imports it as a
                            ' background at scale 1.
                            Dim print As New Strumenti.frmSelezioneImgPDF(pFolderTemp, pm(1))
                            If print.ShowDialog() = DialogResult.OK Then
                                Dim s As String = print.ctrImmaginiPDF1.immagineSelezionata
                                If (s <> "") Then DXF_Importa(s, 1, False, nomeFileModello) : Aggiorna(False)
                            End If
                        Case "dxf"
                            ' Dxf, dwg, json, ifc and xml only refresh the control here and then
                            ' go on to the shared import call below. A pdf path imports and leaves
                            ' the handler directly.
                            If (pm(1).ToLower.EndsWith(".dxf") Or pm(1).ToLower.EndsWith(".dwg")) Then
                                Me.Refresh()
                            ElseIf (pm(1).ToLower.EndsWith(".json") Or pm(1).ToLower.EndsWith(".ifc")) Then
                                Me.Refresh()
                            ElseIf (pm(1).ToLower.EndsWith(".xml")) Then
                                Me.Refresh()
                            ElseIf (pm(1).ToLower.EndsWith(".pdf")) Then
                                Dim print As New Strumenti.frmSelezioneImgPDF(pFolderTemp, pm(1))
                                If print.ShowDialog() = DialogResult.OK Then
                                    Dim s As String = print.ctrImmaginiPDF1.immagineSelezionata
                                    If (s <> "") Then
                                        DXF_Importa(s, 1, False, nomeFileModello)
                                        Aggiorna(False)
                                        D2DImpianto.Focus()
                                        Exit Sub
                                    End If
                                Else
                                    Exit Sub
                                End If
                            ElseIf (pm(1).ToLower.StartsWith("£")) Then

                                ' Text of the form "£name|path" means the second token (without
                                ' "£") is the model name and the third token is the file to
                                ' import.
                                nomeFileModello = pm(1).Substring(1)
                                pm(1) = pm(2)
                            Else
                                Dim msg As String = My.Resources.N_B_al_termine_dell_importazio
                                Me.Refresh()
                            End If

                            ' Holding Shift at the moment of the drop is passed to DXF_Importa as
                            ' its third argument.
                            DXF_Importa(pm(1), 1, ModifierKeys = Keys.Shift, nomeFileModello)
                        Case "liv"
                        Case "Z"

                            ' Assigns the dropped database id to every Pavimento structure on the
                            ' current level. If the id does not parse, Err is set under Resume
                            ' Next and the branch stops before any change. Undo is pushed once,
                            ' before the first floor is changed.
                            Dim s As TS
                            Dim mustUndo As Boolean = True
                            Err.Clear()
                            Dim id As Integer = CInt(pm(1))
                            If (Err.Number <> 0) Then Exit Select
                            For i = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
                                s = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i)
                                If (s.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento) Then
                                    If (mustUndo) Then Undo_Push(True) : mustUndo = False
                                    s.idDb = id
                                End If
                            Next

                        Case "C", "G", "T", "P", "R", "V", "W", "U"

                            Dim mustUndo As Boolean

                            If (OttimizzaPerImpianti) Then
                                ' The drop position comes in screen coordinates and is converted
                                ' to canvas client coordinates, so the object under the cursor
                                ' gets selected first. The loop then acts on every selected object
                                ' of the current level, not only on that one.
                                Dim pt As Point = D2DImpianto.PointToClient(New Point(e.X, e.Y))
                                Impianti_SelezionaDaPosMouse(pt.X, pt.Y)
                                Dim id As Integer = CInt(pm(1))
                                For i = 0 To pImpianto.collOggetti.Count - 1
                                    If (pImpianto.collOggetti(i).istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome) Then
                                        If (pImpianto.collOggetti(i).Selezionato) Then
                                            ' mustUndo starts False here. Undo_Push runs once,
                                            ' before the first matching object is changed. After
                                            ' that the flag only records that something was changed.
                                            ' The dropped letter must match the object type: G
                                            ' Generatore (idDB only, no readFromDB), C Collettore,
                                            ' T Tubo, P Pannello, R Radiatore, K Ventilconvettore,
                                            ' V Valvola, W Terna, U Curva.
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Generatore And pm(0) = "G") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id
                                            End If
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Collettore And pm(0) = "C") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id : CType(pImpianto.collOggetti(i), Termolog.Archivi.clCollettore).readFromDB(id, Nothing)
                                            End If
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Tubo And pm(0) = "T") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id : CType(pImpianto.collOggetti(i), Termolog.Archivi.clTubo).readFromDB(id, Nothing)
                                            End If
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Pannello And pm(0) = "P") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id : CType(pImpianto.collOggetti(i), Termolog.Archivi.clPannello).readFromDB(id, Nothing)
                                            End If
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Radiatore And pm(0) = "R") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id : CType(pImpianto.collOggetti(i), Termolog.Archivi.clRadiatore).readFromDB(id, Nothing)
                                            End If
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Ventilconvettore And pm(0) = "K") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id : CType(pImpianto.collOggetti(i), Termolog.Archivi.clVentilconvettore).readFromDB(id, Nothing)
                                            End If
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Valvola And pm(0) = "V") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id : CType(pImpianto.collOggetti(i), Termolog.Archivi.clValvola).readFromDB(id, Nothing)
                                            End If
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Terna And pm(0) = "W") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id : CType(pImpianto.collOggetti(i), Termolog.Archivi.clT).readFromDB(id, Nothing)
                                            End If
                                            If (pImpianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.Curva And pm(0) = "U") Then
                                                If Not (mustUndo) Then Undo_Push(True)
                                                mustUndo = True : pImpianto.collOggetti(i).idDB = id : CType(pImpianto.collOggetti(i), Termolog.Archivi.clCurva).readFromDB(id, Nothing)
                                            End If
                                        End If
                                    End If
                                Next
                                ' mustUndo is True here only if at least one object had its id
                                ' changed; in that case the view is refreshed, otherwise the user
                                ' is told that nothing matched.
                                If (mustUndo) Then
                                    Aggiorna(False)
                                Else
                                    MsgBox(My.Resources.Non_ho_trovato_nessun_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
                                End If

                            End If

                    End Select
                End If
        End Select

        ' Gives focus back to the canvas after every drop, whatever the branch.
        D2DImpianto.Focus()
    End Sub

    Private Sub d2dimpianto_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles D2DImpianto.DragOver
        On Error Resume Next
        ' Every drag over the canvas is accepted with all effects, whatever its data; filtering
        ' happens only at drop time.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub d2dimpianto_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles D2DImpianto.DragEnter
        On Error Resume Next
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Shows the hovered shape's tooltip when the mouse is over a shape and no insert mode is
    ''' active, or whenever Control is held. The canvas is given new text only when it differs from
    ''' plasttoolstring, so moving over the same shape does not reset the tooltip each time. A shape
    ''' missing from its layer exits without touching the tooltip.
    ''' </summary>
    Private Sub D2DImpianto_eMouseEnterObject(e As Bralerex.XCAD2D.D2D.Entities.SelectedObjectEventArgs) Handles D2DImpianto.eMouseEnterObject
        On Error Resume Next
        If (pViewer) Then Exit Sub
        p_LastShape = e.ObjectGuid
        If (p_LastShape <> "" And Not (Input_InInserimento() Or Input_InInserimentoPoligono())) Or ModifierKeys = Keys.Control Then
            Dim ly As Bralerex.XCAD2D.D2D.Entities.Layer
            ly = D2DImpianto.LayerCollection.GetLayerByShapeBase(p_LastShape)
            Dim l As Bralerex.XCAD2D.D2D.Entities.Shape

            l = ly.GetShapeByBaseShape(p_LastShape)

            If (l Is Nothing) Then Exit Sub
            If (l.ToolTipText <> "") Then
                If (plasttoolstring <> l.ToolTipText) Then
                    D2DImpianto.SetToolTip(l.ToolTipText)
                End If
            Else
                D2DImpianto.SetToolTip("")
            End If
            plasttoolstring = l.ToolTipText
        End If
    End Sub

    ''' <summary>
    ''' Clears the shape guid, the tooltip and the cached text together, so entering a shape with
    ''' the same tooltip text sets the tooltip again.
    ''' </summary>
    Private Sub D2DImpianto_eMouseLeaveObject() Handles D2DImpianto.eMouseLeaveObject
        On Error Resume Next

        p_LastShape = ""
        D2DImpianto.SetToolTip("")
        plasttoolstring = ""
    End Sub

End Class
End Namespace
