' Manages the interaction modes of the drawing control and the small status widgets around its
' Eyeshot viewport. The Editing property is the single switch between modes: each change resets
' construction and snap visuals, sets the viewport action mode, usually clears the selection,
' raises CambiatoModo and may show a help dialog. The property also remembers the previous
' non-zero mode in pLastEditing. The "repeat last command" menu item and UltimoComando both read
' that value. Every viewport invalidation recounts hidden and locked layers to refresh a warning
' label. Typing a digit over the viewport opens an inline numeric input box near the pointer.
Imports System.Drawing.Imaging
Imports TERMOLOG.Archivi.PontiTermici
Imports devDept.Eyeshot.Entities
Imports System.ComponentModel
Imports devDept.Eyeshot
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono
Imports TERMOLOG.Strumenti
Imports devDept.Geometry
Imports TERMOLOG.DXF_Viewer
Imports Triangle
Imports TERMOLOG.Archivi.Documento_2D
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Control
Imports DevComponents.DotNetBar


Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Shared text styles configured in the constructor; they differ only in font size, text color
    ''' or alignment.
    ''' </summary>
    Dim pStileBold As DevComponents.DotNetBar.ElementStyle = New ElementStyle()
    Dim pStileBoldGray As DevComponents.DotNetBar.ElementStyle = New ElementStyle()
    Dim pStileNormale As DevComponents.DotNetBar.ElementStyle = New ElementStyle()
    Dim pStileInfittio As DevComponents.DotNetBar.ElementStyle = New ElementStyle()

    ''' <summary>
    ''' These start as fresh instances rather than Nothing, so code reading them before any
    ''' assignment gets default objects.
    ''' </summary>
    Dim pLastCC As New PonteTermicoFEM_CondizioneAlContorno
    Dim pLastInf As New PonteTermicoFEM_SegmentoInfittimento

    ''' <summary>
    ''' On Error Resume Next lets any failing setup line be skipped silently while the rest still
    ''' runs, so the control can end up only partly styled.
    ''' </summary>
    Public Sub New()
        On Error Resume Next
        InitializeComponent()
        pStileBold.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        pStileBoldGray.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        pStileBoldGray.TextColor = Color.Gray
        pStileNormale.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        pStileInfittio.Font = New Font("segoe ui", 8)
        pStileInfittio.TextAlignment = eStyleTextAlignment.Center
        lblPosMouse.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        ' Centers the mouse position label vertically in Panel4; e.g. a 30 px panel and a 20 px
        ' label give Top = 5.
        lblPosMouse.Top = CInt(Panel4.Height / 2 - lblPosMouse.Height / 2)
        ' lbl2 is created in code rather than by the designer, so it is configured and added to
        ' Panel4 here. It starts hidden until the Invalidated handler decides whether a layer
        ' warning is needed.
        lbl2.CreateControl()
        lbl2.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        lbl2.AutoSize = True
        lbl2.Text = "Alcuni layers sono spenti"
        lbl2.Top = lblPosMouse.Top
        lbl2.Visible = False
        lbl2.Cursor = Cursors.Hand
        ToolTip1.SetToolTip(lbl2, "Clic per l'elenco layers, doppio click per accendere tutti i layers")
        Panel4.Controls.Add(lbl2)
        AdvTree1.SelectionFocusAware = False
    End Sub

    ''' <summary>
    ''' Once the control loads, selects the PontiFEM application mode on the embedded DXF viewer,
    ''' then calls soloDWGDXF on it.
    ''' </summary>
    Private Sub ctrDisegno_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DxfViewer1.Applicazione = TERMOLOG.DXF_Viewer.DXFViewer.E_APPLICAZIONE.PontiFEM

        DxfViewer1.soloDWGDXF()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Click and DoubleClick handlers below attach to this
    ''' runtime-created label.
    ''' </summary>
    Private WithEvents lbl2 As New System.Windows.Forms.Label
    ''' <summary>
    ''' Setting this property is how every command enters its mode; the getter just returns
    ''' pEditing.
    ''' </summary>
    Public Property Editing As E_EDITING
        Set(value As E_EDITING)

            ' An enum compared with Nothing means its zero value. The outgoing mode is remembered
            ' only when it is non-zero, so leaving the zero mode keeps the older remembered
            ' command. Setting the same mode twice makes pLastEditing equal the current mode.
            If pEditing <> Nothing Then pLastEditing = pEditing
            pEditing = value


            ' Each mode change hides the snap markers, the construction line and the viewport
            ' overlays, and empties pListaPunti2. This stops points half-entered in the old mode
            ' from leaking into the new one.
            pSnapHor.Visible = False
            pSnapVer.Visible = False
            If pLineaCostruzione IsNot Nothing Then pLineaCostruzione.Visible = False
            ViewportLayout1.MostraCostruzione = False
            ViewportLayout1.MostraCross = False
            ViewportLayout1.MostraSnap = False
            pListaPunti2.Clear()

            ' A new help form is built on every change. It is shown only at the end, and only
            ' under the conditions checked there, then disposed either way.
            Dim frmH As New frmHelp()

            ' Most branches follow one pattern: raise CambiatoModo, set ActionMode to None so
            ' Eyeshot's built-in picking is off, redraw if something was selected, clear the
            ' selection and pick a help topic.
            Select Case pEditing
                Case E_EDITING.Seleziona
                    RaiseEvent CambiatoModo(E_EDITING.Seleziona)

                    ' Seleziona is the only mode that enables Eyeshot's dynamic pick selection,
                    ' and it redraws unconditionally.
                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.SelectVisibleByPickDynamic
                    Disegna(True)
                    pEntitàSelezionata = Nothing

                ' The five predefined shape modes share one branch and reuse the polygon help
                ' topic.
                Case E_EDITING.disegnaRettangolo, E_EDITING.disegnaT, E_EDITING.disegnaL, E_EDITING.disegnaU, E_EDITING.disegnaCerchio
                    RaiseEvent CambiatoModo(pEditing)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.Poligono

                Case E_EDITING.Poligono
                    RaiseEvent CambiatoModo(E_EDITING.Poligono)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.Poligono

                Case E_EDITING.AggiungiCallout
                    RaiseEvent CambiatoModo(E_EDITING.AggiungiCallout)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.CallOut


                Case E_EDITING.AggiungiCondizioneAlContorno

                    RaiseEvent CambiatoModo(E_EDITING.AggiungiCondizioneAlContorno)


                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing

                    frmH.Aiuto = frmHelp.E_AIUTO.Temperatura

                Case E_EDITING.AggiungiLineaDiCalcolo
                    RaiseEvent CambiatoModo(E_EDITING.AggiungiLineaDiCalcolo)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    ' Both calculation-line modes turn on the calculation segments layer through
                    ' accendilayerSegmentiCalcolo. Here that happens before the redraw; in the
                    ' MisuraU-line branch it happens after.
                    accendilayerSegmentiCalcolo()
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.lineaDiCalcolo
                Case E_EDITING.AggiungiLineaMisuraU
                    RaiseEvent CambiatoModo(E_EDITING.AggiungiLineaMisuraU)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    accendilayerSegmentiCalcolo()
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.lineaDiCalcoloU

                Case E_EDITING.AggiungiInfittimento

                    RaiseEvent CambiatoModo(E_EDITING.AggiungiInfittimento)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None

                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing

                    frmH.Aiuto = frmHelp.E_AIUTO.Infittimento

                Case E_EDITING.AggiungiCommento
                    RaiseEvent CambiatoModo(E_EDITING.AggiungiCommento)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing

                    frmH.Aiuto = frmHelp.E_AIUTO.Testo

                Case E_EDITING.TagliaPoligono

                    RaiseEvent CambiatoModo(E_EDITING.TagliaPoligono)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.TagliaPoligono

                Case E_EDITING.TagliaPoligonoDuePunti
                    RaiseEvent CambiatoModo(E_EDITING.TagliaPoligonoDuePunti)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.TagliaPoligonoDuePunti
                Case E_EDITING.TagliaSegmento
                    RaiseEvent CambiatoModo(E_EDITING.TagliaSegmento)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    ' TagliaSegmento reuses the two-point cut help topic.
                    frmH.Aiuto = frmHelp.E_AIUTO.TagliaPoligonoDuePunti

                ' This branch and the following ones through Estendi clear the selection without
                ' calling Disegna, so an existing highlight is not redrawn away here.
                Case E_EDITING.RuotaPerPunto
                    RaiseEvent CambiatoModo(E_EDITING.RuotaPerPunto)

                    ViewportLayout1.ActionMode = actionType.None
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.ruotaperpunto

                Case E_EDITING.TraslaPerPunto
                    RaiseEvent CambiatoModo(E_EDITING.TraslaPerPunto)

                    ViewportLayout1.ActionMode = actionType.None
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.traslaperpunto

                Case E_EDITING.IncollaPoligoni
                    RaiseEvent CambiatoModo(E_EDITING.IncollaPoligoni)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.IncollaPoligoni

                Case E_EDITING.SpostaPunto
                    RaiseEvent CambiatoModo(E_EDITING.SpostaPunto)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.SpostaPunto

                Case E_EDITING.Cliccapunto
                    RaiseEvent CambiatoModo(E_EDITING.Cliccapunto)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    pEntitàSelezionata = Nothing
                    ' Cliccapunto and Estendi reuse the SpostaPunto help topic.
                    frmH.Aiuto = frmHelp.E_AIUTO.SpostaPunto

                Case E_EDITING.LineaCostruzione
                    RaiseEvent CambiatoModo(E_EDITING.LineaCostruzione)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.lineaCostruzione
                Case E_EDITING.ScegliPuntoPoligono
                    RaiseEvent CambiatoModo(E_EDITING.ScegliPuntoPoligono)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.sceglipunto
                Case E_EDITING.InserisciOpaca
                    RaiseEvent CambiatoModo(E_EDITING.InserisciOpaca)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.InserisciOpaca

                Case E_EDITING.Estendi
                    RaiseEvent CambiatoModo(E_EDITING.Estendi)

                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.SpostaPunto
                Case E_EDITING.MisuraDistanza

                    RaiseEvent CambiatoModo(E_EDITING.MisuraDistanza)
                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.MisuraL

                Case E_EDITING.MisuraU

                    RaiseEvent CambiatoModo(E_EDITING.MisuraU)
                    ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.MisuraU

                ' TrascinaCallOut does nothing here: no event is raised, the action mode is left
                ' as it was and no help topic is set.
                Case E_EDITING.TrascinaCallOut

                ' The generic and X mirror modes leave pEntitàSelezionata untouched. The Y, 45 and
                ' -45 mirror modes below clear it and redraw.
                Case E_EDITING.SPECCHIA_GENERICO

                    RaiseEvent CambiatoModo(E_EDITING.SPECCHIA_GENERICO)
                    ViewportLayout1.ActionMode = actionType.None
                    frmH.Aiuto = frmHelp.E_AIUTO.specchiagenerico

                Case E_EDITING.SPECCHIA_X

                    RaiseEvent CambiatoModo(E_EDITING.SPECCHIA_X)
                    ViewportLayout1.ActionMode = actionType.None
                    frmH.Aiuto = frmHelp.E_AIUTO.specchiax

                Case E_EDITING.SPECCHIA_Y
                    RaiseEvent CambiatoModo(E_EDITING.SPECCHIA_Y)
                    ViewportLayout1.ActionMode = actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.specchiay
                Case E_EDITING.SPECCHIA_QUARANTACINQUE
                    RaiseEvent CambiatoModo(E_EDITING.SPECCHIA_QUARANTACINQUE)
                    ViewportLayout1.ActionMode = actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.specchia45
                Case E_EDITING.SPECCHIA_MENOQUARANTACINQUE
                    RaiseEvent CambiatoModo(E_EDITING.SPECCHIA_MENOQUARANTACINQUE)
                    ViewportLayout1.ActionMode = actionType.None
                    If pEntitàSelezionata IsNot Nothing Then Disegna(True)
                    pEntitàSelezionata = Nothing
                    frmH.Aiuto = frmHelp.E_AIUTO.specchiameno45
            End Select
            ' Forces a repaint, which also fires ViewportLayout1_Invalidated and refreshes the
            ' layer warning label.
            ViewportLayout1.Invalidate()

            ' VB's And evaluates both sides. The help dialog appears modally only when the new
            ' mode is non-zero and the shared frmHelp.Mostra flag is True.
            If pEditing <> Nothing And frmHelp.Mostra = True Then frmH.ShowDialog()
            frmH.Dispose()
        End Set
        Get
            Return pEditing
        End Get

    End Property

    ''' <summary>
    ''' Recomputes the layer warning label after every repaint request. It counts hidden and locked
    ''' layers, builds an Italian message, right-aligns the label in Panel4 and shows it only when
    ''' something is hidden or locked.
    ''' </summary>
    Private Sub ViewportLayout1_Invalidated(sender As Object, e As InvalidateEventArgs) Handles ViewportLayout1.Invalidated
        ' With Resume Next, an error on one layer skips that statement and the loop continues.
        On Error Resume Next
        Dim visible As Boolean = True
        Dim cont, locked As Integer
        Dim lockedLayers As Boolean = False

        For I = 0 To ViewportLayout1.Layers.Count - 1

            ' The pLettere layer is excluded from both the hidden and the locked counts.
            If ViewportLayout1.Layers(I).Name = Me.pLettere Then Continue For
            If ViewportLayout1.Layers(I).Visible = False Then
                visible = False
                cont += 1

            End If
            ' Locked layers are counted whether or not they are visible.
            If ViewportLayout1.Layers(I).Locked Then
                lockedLayers = True
                locked += 1
            End If
        Next
        Dim testo = ""
        If visible = False Then

            ' Counts are compared with the fixed number 6, not with Layers.Count. For example, 2
            ' hidden and 1 locked gives "Alcuni layers sono spenti e alcuni sono bloccati".
            If cont = 6 Then
                testo = "Tutti i layers sono spenti"
            Else
                If cont > 0 Then
                    testo = "Alcuni layers sono spenti"

                    If locked = 6 Then
                        testo &= " e tutti quelli visibili sono bloccati"
                    Else
                        If locked > 0 Then
                            testo &= " e alcuni sono bloccati"
                        End If
                    End If
                End If
            End If
        Else
            ' Reached only when no counted layer is hidden, so the message reports locking alone,
            ' e.g. 3 locked gives "Alcuni layers sono bloccati".
            If locked = 6 Then
                testo = "Tutti i layers sono bloccati"
            Else
                If locked > 0 Then
                    testo = "Alcuni layers sono bloccati"

                End If
            End If

        End If
        ' The nested tests reduce to: show the label when any counted layer is locked or any is
        ' hidden, and hide it only when all are visible and unlocked.
        Dim blinking As Boolean

        If lockedLayers = True And visible = True Then
            blinking = True
        Else
            If lockedLayers = True And visible = False Then
                blinking = True
            Else
                If lockedLayers = False And visible = True Then
                    blinking = False
                Else
                    blinking = True
                End If
            End If
        End If
        ' The leading spaces leave room for the warning icon, which is drawn on the left.
        lbl2.Text = "     " & testo

        ' The icon is loaded only on the first pass; later passes reuse it.
        If lbl2.Image Is Nothing Then lbl2.Image = Global.PONTITERMICI.My.Resources.Resources.warning_16
        lbl2.ImageAlign = ContentAlignment.MiddleLeft

        ' Right-aligns the label with a 10 px margin, using its AutoSize width after the new text.
        ' E.g. Panel4 at 800 px and the label at 200 px give Left = 590.
        lbl2.Left = Panel4.Width - lbl2.Width - 10
        lbl2.Visible = blinking
    End Sub


    ''' <summary>
    ''' A single click opens the layer list through GotoLayers.
    ''' </summary>
    Private Sub lbl2_Click(sender As Object, e As EventArgs) Handles lbl2.Click
        GotoLayers()
    End Sub

    ''' <summary>
    ''' A double click turns every layer on, then invalidates so the handler above re-evaluates and
    ''' hides the label if no layer is locked.
    ''' </summary>
    Private Sub lbl2_DoubleClick(sender As Object, e As EventArgs) Handles lbl2.DoubleClick
        Layers_AccendiTutti()
        ViewportLayout1.Invalidate()
    End Sub

    ''' <summary>
    ''' Replays the remembered mode through the Editing setter, which stores the current mode as the
    ''' new pLastEditing. Repeated use therefore toggles: from Poligono with last TagliaPoligono,
    ''' one click gives TagliaPoligono with last Poligono.
    ''' </summary>
    Private Sub RipetiUltimoComandoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RipetiUltimoComandoToolStripMenuItem.Click
        Editing = pLastEditing
    End Sub


    ''' <summary>
    ''' Refreshes the "repeat" item each time the menu opens, so its caption names the current last
    ''' command.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next

        ' Keeps only the text before the first "(" to drop the previous suffix. E.g. "Ripeti
        ' ultimo comando (Disegna una T)" becomes "Ripeti ultimo comando", then the current
        ' description is appended. An empty description leaves "()".
        Dim part As String = RipetiUltimoComandoToolStripMenuItem.Text.Split(New Char() {"("c})(0).Trim


        RipetiUltimoComandoToolStripMenuItem.Text = part & " " & String.Format("({0})", UltimoComando)


        ' The item is disabled while no non-zero mode has been remembered.
        If pLastEditing = Nothing Then
            RipetiUltimoComandoToolStripMenuItem.Enabled = False
        Else
            RipetiUltimoComandoToolStripMenuItem.Enabled = True
        End If
    End Sub

#Region "context menu"

    ''' <summary>
    ''' Delegates to the btnModifica button, so the menu and the button run the same handler.
    ''' </summary>
    Private Sub CambiaMaterialeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiaMaterialeToolStripMenuItem.Click
        btnModifica.PerformClick()
    End Sub

    Private Sub TagliaStratiLungoUnSegmentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TagliaStratiLungoUnSegmentoToolStripMenuItem.Click
        Editing = E_EDITING.TagliaPoligonoDuePunti
    End Sub

    Private Sub TagliaSratiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TagliaSratiToolStripMenuItem.Click
        Editing = E_EDITING.TagliaPoligono
    End Sub

    Private Sub UnisciStratiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnisciStratiToolStripMenuItem.Click
        UnisciPoligoni()
    End Sub

#End Region

    ''' <summary>
    ''' Numpad digits (96–105), top-row digits (48–57), the numpad decimal key, and Alt with the
    ''' tilde key open the inline input box seeded with the typed character.
    ''' </summary>
    Private Sub ViewportLayout1_KeyDown(sender As Object, e As KeyEventArgs) Handles ViewportLayout1.KeyDown
        If (e.KeyCode >= 96 And e.KeyCode <= 105) Or (e.KeyCode >= 48 And e.KeyCode <= 57) Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemtilde And My.Computer.Keyboard.AltKeyDown = True) Then
            ' While the box is already open, further keystrokes reaching the viewport are ignored
            ' by this handler.
            If txtTextInput.Visible = True Then Exit Sub
            txtTextInput.BringToFront()
            txtTextInput.Width = 60
            ' Converts the screen pointer position to viewport coordinates, then shifts the box 20
            ' px right and half its height up so it sits beside the pointer.
            txtTextInput.Location = ViewportLayout1.PointToClient(MousePosition)
            txtTextInput.Location = New System.Drawing.Point(CInt(txtTextInput.Location.X + 20), CInt(txtTextInput.Location.Y - (txtTextInput.Height / 2)))
            Dim x = txtTextInput.Location.X
            Dim y = txtTextInput.Location.Y
            ' Only the right and bottom edges are clamped. E.g. a 500 px wide viewport and the box
            ' at x = 470 give x = 500 - 60 - 20 = 420.
            If txtTextInput.Location.X + txtTextInput.Width > ViewportLayout1.Width Then x = ViewportLayout1.Width - txtTextInput.Width - 20
            If txtTextInput.Location.Y + txtTextInput.Height > ViewportLayout1.Height Then y = ViewportLayout1.Height - txtTextInput.Height - 20
            txtTextInput.Location = New System.Drawing.Point(x, y)
            txtTextInput.Visible = True

            ' Alt plus tilde seeds "@". The decimal key leaves the box text as it already was.
            If e.KeyCode = Keys.Oemtilde Then
                txtTextInput.Text = "@"
            ElseIf e.KeyCode = Keys.Decimal Then

            ElseIf e.KeyCode >= 96 And e.KeyCode <= 105 Then
                ' Maps the numpad code to its digit character; e.g. NumPad7 (103) gives Chr(48 +
                ' 7) = "7".
                txtTextInput.Text = Chr(48 + e.KeyCode - 96)
            Else
                ' The top-row codes already equal the digit character codes; e.g. D3 (51) gives
                ' "3".
                txtTextInput.Text = Chr(48 + e.KeyCode - 48)
            End If

            ' Puts the caret after the seeded character so further typing appends to it.
            txtTextInput.SelectionLength = 0
            txtTextInput.SelectionStart = 1
            txtTextInput.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Each time the box gains focus, resets the tooltip delays (in milliseconds) and immediately
    ''' shows the String1 resource beside it. ShowAlways lets the tooltip appear even when the form
    ''' is not active.
    ''' </summary>
    Private Sub txtTextInput_GotFocus(sender As Object, e As EventArgs) Handles txtTextInput.GotFocus
        On Error Resume Next
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.InitialDelay = 1000
        ToolTip1.ReshowDelay = 500
        ToolTip1.ShowAlways = True

        ToolTip1.Show(" " & My.Resources.String1, txtTextInput)
    End Sub

#Region "Undo / Redo"



    ''' <summary>
    ''' Describes the remembered mode for the context menu caption. Most modes map to localized
    ''' resources, and the shape and construction line modes map to fixed Italian text. Any other
    ''' mode, such as the mirror, paste or point-move modes, gives an empty string.
    ''' </summary>
    Public ReadOnly Property UltimoComando As String
        Get

            Select Case pLastEditing
                Case E_EDITING.AggiungiCallout
                    Return My.Resources.last_callout
                Case E_EDITING.AggiungiCommento
                    Return My.Resources.last_aggiungicommento
                Case E_EDITING.AggiungiCondizioneAlContorno
                    Return My.Resources.last_cc
                Case E_EDITING.AggiungiLineaDiCalcolo
                    Return My.Resources.String8
                Case E_EDITING.AggiungiLineaMisuraU
                    Return My.Resources.String9
                Case E_EDITING.AggiungiInfittimento
                    Return My.Resources.last_inf
                Case E_EDITING.MisuraDistanza
                    Return My.Resources.last_mis
                Case E_EDITING.MisuraU
                    Return My.Resources.last_U
                Case E_EDITING.Poligono
                    Return My.Resources.last_poli
                Case E_EDITING.Polilinea
                    Return My.Resources.last_pp
                Case E_EDITING.Seleziona
                    Return My.Resources.last_sel
                Case E_EDITING.TagliaPoligono
                    Return My.Resources.last_taglia
                Case E_EDITING.TagliaPoligonoDuePunti
                    Return My.Resources.last_taglia2
                Case E_EDITING.TagliaSegmento
                    Return My.Resources.last_taglia_3
                Case E_EDITING.RuotaPerPunto
                    Return My.Resources.Last_ruota
                Case E_EDITING.TraslaPerPunto
                    Return My.Resources.Last_trasla
                Case E_EDITING.TrascinaCallOut
                    Return My.Resources.last_trasc
                Case E_EDITING.disegnaCerchio
                    Return "Disegna un cerchio"
                Case E_EDITING.disegnaL
                    Return "Disegna una L"
                Case E_EDITING.disegnaRettangolo
                    Return "Disegna un rettangolo"
                Case E_EDITING.disegnaT
                    Return "Disegna una T"
                Case E_EDITING.disegnaU
                    Return "Disegna una U"
                Case E_EDITING.LineaCostruzione
                    Return "Traccia una linea di costruzione"
                Case Else
                    Return String.Empty

            End Select
        End Get
    End Property

#End Region
End Class
