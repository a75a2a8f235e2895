' Routes the main window's keyboard shortcuts and child-control events to the drawing control
' ctrDisegno1, the calculation control ctrCalcolo1, the report control ctrStampa1 and the ribbon
' buttons. Most shortcuts act only on the selected ribbon tab, and many work by raising a button's
' click, so the key and the button run the same handler. The error panel CtrErrori1 raises events
' that edit the ilPonte model, reload the drawing with New_Load and rerun Analizza; some of these
' handlers also hide the panel once its error list is empty. The status-bar snap menu mirrors the
' five snap toggle buttons. The calculation view buttons record the last display mode in
' pLastModoCalcolo so the arrows toggle can apply it again.
Imports System.Security.Permissions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.XML
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports DevComponents
Imports DevComponents.DotNetBar
Imports DevComponents.Schedule
Imports DevComponents.Spreadsheet.Utilities
Imports DevComponents.Tree
Imports Microsoft.Win32
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports System.Security.Cryptography
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Strumenti
Imports BRALEREX.ArchiviUI


Partial Public Class frmMain
    Inherits RibbonForm

#Region "Tastierino"
    ''' <summary>
    ''' Central shortcut dispatcher. Each Case checks the modifier flags and the selected ribbon tab
    ''' before acting. Branches for the Calcolo and Stampa tabs are often empty, so most keys do
    ''' nothing outside the drawing tab.
    ''' </summary>
    Private Sub frmMAIN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Any exception inside the dispatcher is skipped and execution continues with the next
        ' statement, so a failing action never reaches the user as an error.
        On Error Resume Next
        If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
            ' While the materials list inside the drawing control has focus, the whole handler is
            ' left at once, so typing in that list does not trigger drawing shortcuts such as T, X
            ' or Delete.
            If ctrDisegno1.CtrElencoMateriali1.Focused Then Exit Sub
        ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then


        ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
        End If
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape first closes the navigation panel if it is open. Only a second Escape
                ' resets the drawing control to plain Editing with the Seleziona tool.
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    If Me.PanelNavMain.Visible Then
                        Me.PanelNavMain.Visible = False
                    Else
                        ctrDisegno1.Stato = ctrDisegno.E_STATO.Editing
                        ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona

                    End If
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then

                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                End If
            Case Keys.A
                If e.Control Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ctrDisegno1.SelectAll()

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.C
                ' Alt+C is tested before Ctrl+C, so Ctrl+Alt+C opens the colours page and never
                ' copies.
                If e.Alt Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ctrDisegno1.GoToColori()

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If

                ElseIf Control.ModifierKeys = Keys.Control Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ctrDisegno1.CopiaMateriale()

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.L
                ' The Ctrl and Alt tests here are independent Ifs, not ElseIf, so Ctrl+Alt+L both
                ' raises the share button and, on the drawing tab, opens the layers page.
                If e.Control Then
                    Me.btnSuperTab_Condividi.RaiseClick()

                End If
                If e.Alt Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ctrDisegno1.GotoLayers()

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.F

            Case Keys.E
                ' The unlock prompt appears only for Ctrl+Alt+E while the program is in trial
                ' mode, still flagged as demo, and fewer than three wrong codes have been entered.
                If e.Control And e.Alt And Programma.IsProva And pnumProve < 3 And Programma.VersioneDEMO Then
                    Dim resp As String = ""
                    resp = InputBox(My.Resources.Resources.Digita_il_codice_di_sblocco_te, My.Resources.Resources.Codice)
                    ' InputBox returns an empty string on Cancel as well as on an empty entry, so
                    ' both leave without counting a failed attempt.
                    If resp = "" Then Exit Sub


                    ' The expected code is built from today's date parts, concatenated as text,
                    ' converted to Long and multiplied, then turned back to a string for
                    ' comparison.
                    Dim lCode As String = CStr(CLng(Now.Date.Day.ToString & Now.Date.Month.ToString & Now.Date.Year.ToString) * 2)
                    ' One comparison sets both flags: a match clears the demo flag and sets
                    ' pProvaSb; a mismatch keeps demo mode and leaves pProvaSb False.
                    Programma.VersioneDEMO = Not resp = lCode
                    pProvaSb = resp = lCode
                    If Programma.VersioneDEMO Then
                        MsgBox(My.Resources.Resources.Codice_sbagliato, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        ' Only mismatches are counted. When pnumProve reaches 3, the guard above
                        ' stops the prompt from opening again while the counter keeps its value.
                        pnumProve = pnumProve + 1
                        Exit Sub


                    End If

                End If
            Case Keys.I
                If e.Alt Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        If e.Control Then ctrDisegno1.salvaImg()
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                        If e.Control Then ctrCalcolo1.salvaImg()
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.M
                If e.Alt Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ctrDisegno1.GoToMateriali()
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.N
                If e.Control Then
                    ' Ctrl+N calls the same IO_Nuovo(False) as the top New button, on any tab.
                    IO_Nuovo(False)
                End If
            Case Keys.P

                If e.Alt Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ctrDisegno1.GoToPonte()
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.F5
                ' F5 switches to the print tab by simulating a mouse click on it, so the tab's own
                ' click handling runs.
                Me.TABStampa.RaiseClick(eEventSource.Mouse)
            Case Keys.F8
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    ' F8, F3, F4, F6 and F7 each flip one snap button on the drawing tab. The
                    ' status-bar snap menu reads these buttons when it opens, so it shows the new
                    ' states.
                    Me.btnDisegno_Snap_Ortho.Checked = Not Me.btnDisegno_Snap_Ortho.Checked

                End If
            Case Keys.F3
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    Me.btnDisegno_Snap_Disegno.Checked = Not Me.btnDisegno_Snap_Disegno.Checked
                End If
            Case Keys.F4
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    Me.btnDisegno_Snap_XY.Checked = Not Me.btnDisegno_Snap_XY.Checked
                End If
            Case Keys.F6
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    Me.btnDisegno_Snap_Vicino.Checked = Not Me.btnDisegno_Snap_Vicino.Checked
                End If
            Case Keys.F7
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    Me.btnDisegno_Snap_Griglia.Checked = Not Me.btnDisegno_Snap_Griglia.Checked
                End If
            Case Keys.F12
                ' F12 variants are exclusive: Ctrl alone opens, Shift alone saves, Ctrl+Shift
                ' saves as. Any combination that includes Alt does nothing.
                If e.Control And Not (e.Shift Or e.Alt) Then
                    Me.btnSuperTab_Apri.RaiseClick(eEventSource.Keyboard)
                End If
                If e.Shift And Not (e.Control Or e.Alt) Then

                    Me.btnSuperTab_Salva.RaiseClick(eEventSource.Keyboard)
                End If
                If e.Control And e.Shift And Not e.Alt Then
                    Me.btnSupertab_SalvaConNome.RaiseClick(eEventSource.Keyboard)
                End If

            Case Keys.Delete
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    ' The copy button's click is raised before SelectDelete, so whatever that
                    ' button does runs while the selection still exists.
                    Me.btnDisegno_Copia.RaiseClick(eEventSource.Keyboard)
                    ctrDisegno1.SelectDelete()
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    Me.btnStampa_Elimina.RaiseClick(eEventSource.Keyboard)
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                End If
            Case Keys.Add
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    ' Ctrl with the numeric keypad plus or minus moves the slider by one Step up
                    ' or down. Without Ctrl these keys are ignored.
                    If e.Control Then Me.SliderItem1.Increment(Me.SliderItem1.Step)
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                End If
            Case Keys.Subtract
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    If e.Control Then Me.SliderItem1.Increment(-Me.SliderItem1.Step)
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                End If
            Case Keys.R
                If e.Control Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ' Ctrl+Shift+R raises the +90 rotation button and plain Ctrl+R the -90
                        ' one.
                        If e.Shift Then
                            Me.btnDisegno_Ruota_90.RaiseClick()
                        Else
                            Me.btnDisegno_Ruota_meno90.RaiseClick()
                        End If
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.S
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    If e.Alt Then ctrDisegno1.gotoStrutture()
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                End If

            Case Keys.W
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    If e.Control Then Me.btnDisegno_Wizard.RaiseClick()
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                End If
            Case Keys.V
                If e.Control Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ' Paste tries three sources in order: the drawing control's own material
                        ' copy if CanPaste is true, then clipboard text imported as TXT, then any
                        ' other clipboard content through Importa_Clipboard.
                        If ctrDisegno1.CanPaste Then
                            ctrDisegno1.IncollaMateriale(False)
                        Else
                            If Clipboard.ContainsText Then
                                ctrDisegno1.Importa_TXT(Clipboard.GetText, True)
                            Else
                                ctrDisegno1.Importa_Clipboard()
                            End If
                        End If
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.X
                If e.Alt Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ctrDisegno1.GoToDXF()

                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                Else
                    ' Without Alt, X starts adding a mesh refinement on the drawing tab with any
                    ' other modifier held, Ctrl+X included.
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ctrDisegno1.SelectAggiungiInfittimento()
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.T
                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                    ' T reacts on the drawing tab whatever modifiers are held.
                    ctrDisegno1.SelectAggiungiCondizioneAlContorno()
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                End If
            Case Keys.Z
                If e.Control Then
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ' Ctrl+Z depends on the editing mode: in Seleziona it undoes the last
                        ' operation; in any other mode it removes the last point entered in the
                        ' shape being drawn.
                        If ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona Then
                            ctrDisegno1.Undo()
                        Else
                            ctrDisegno1.Edit_EliminaUltimoPunto()
                        End If
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                Else
                    If Me.RibbonControl1.SelectedRibbonTabItem Is TABDisegno Then
                        ' Plain Z zooms to fit. On the drawing tab, holding Shift alone passes
                        ' True to zoomTutto; the calculation view has no such variant.
                        ctrDisegno1.zoomTutto(Control.ModifierKeys = Keys.Shift)
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABCalcolo Then
                        ctrCalcolo1.zoomTutto()
                    ElseIf Me.RibbonControl1.SelectedRibbonTabItem Is TABStampa Then
                    End If
                End If
            Case Keys.Enter
            Case Keys.Insert

        End Select
    End Sub


    ''' <summary>
    ''' Declared but empty; key presses need no handling beyond KeyDown.
    ''' </summary>
    Private Sub frmMain_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub
#End Region

    ''' <summary>
    ''' The error panel asks for the calculation options. The two Boolean arguments here are the
    ''' reverse of the area-options handler further down.
    ''' </summary>
    Private Sub CtrErrori1_MostraOpzioniCalcolo() Handles CtrErrori1.MostraOpzioniCalcolo
        On Error Resume Next
        Opzioni_Mostra(False, True)
    End Sub

    Private Sub CtrErrori1_Chiudi() Handles CtrErrori1.Chiudi
        Me.CtrErrori1.Visible = False
    End Sub

    Private Sub CtrErrori1_AvviaImportaDXF() Handles CtrErrori1.AvviaImportaDXF
        Me.CtrErrori1.Visible = False
        ' The panel is hidden before the DXF import starts, so it does not stay over the drawing
        ' while the file is chosen and loaded.
        ctrDisegno1.Importa_DXF("")
    End Sub

    Private Sub CtrErrori1_MostraStratiSenzaMateriali() Handles CtrErrori1.MostraStratiSenzaMateriali
        Me.CtrErrori1.Visible = False
        ' Layers with no material are shown by raising the ribbon button's click, reusing that
        ' button's handler.
        Me.btnDisegno_Visualizza_NonAssegnati.RaiseClick()
    End Sub

    Private Sub CtrErrori1_AvviaWizard() Handles CtrErrori1.AvviaWizard
        Me.CtrErrori1.Visible = False
        Me.btnDisegno_Wizard.RaiseClick()
    End Sub

    Private Sub CtrErrori1_MostraMateriali() Handles CtrErrori1.MostraMateriali
        Me.CtrErrori1.Visible = False
        ctrDisegno1.GoToMateriali()
    End Sub

    Private Sub CtrErrori1_MostraOpzioniCalcoloArea() Handles CtrErrori1.MostraOpzioniCalcoloArea
        Opzioni_Mostra(True, False)
    End Sub


    ''' <summary>
    ''' The two ids name overlapping layers in ilPonte. After the overlap is resolved in the model,
    ''' New_Load rebuilds the drawing from it and Analizza(False) rechecks it, so the error list
    ''' reflects the change. On the calculation tab nothing happens.
    ''' </summary>
    Private Sub CtrErrori1_RisolviStrati(ByVal id1 As Integer, ByVal id2 As Integer) Handles CtrErrori1.RisolviStrati
        On Error Resume Next
        If TabSelezionata Is TABDisegno Then
            PonteTermicoFEMHelper.RisolviSovrapposizioni(ilPonte, id1, id2)
            ctrDisegno1.New_Load()
            Analizza(False)
        ElseIf TabSelezionata Is TABCalcolo Then

        End If
    End Sub
    Private Sub CtrErrori1_MostraStrato(ByVal id As Integer) Handles CtrErrori1.MostraStrato
        On Error Resume Next
        If TabSelezionata Is TABDisegno Then
            ' Selects the layer with this id in the drawing so the user can see which layer the
            ' error refers to.
            ctrDisegno1.Selezione_SelezionaStratoFromID(id)
        ElseIf TabSelezionata Is TABCalcolo Then

        End If
    End Sub

    Private Sub CtrErrori1_EstendiLinea(ByVal id As Integer) Handles CtrErrori1.EstendiLinea
        On Error Resume Next
        ' From the calculation tab the handler first switches to the drawing tab. DoEvents lets
        ' the tab change finish, and the second If checks that it did; if the drawing tab is still
        ' not selected, nothing is changed.
        If TabSelezionata Is TABCalcolo Then
            Me.TABDisegno.RaiseClick()
            Application.DoEvents()
        End If
        If TabSelezionata Is TABDisegno Then

            ' The calculation-segment layer is switched on first so the extended segment is
            ' visible when it is drawn below.
            ctrDisegno1.accendilayerSegmentiCalcolo()

            ' The model is changed first, then the drawing is reloaded and analysed. Reversing
            ' this order would show and check the old segment.
            ilPonte.EstendiSegmentoDiMisura(id)

            ctrDisegno1.New_Load()
            Analizza(False)

            ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona
            ctrDisegno1.Disegna_SegmentoMisura(id)
            ' The panel hides itself only when the fresh analysis reports no remaining errors;
            ' otherwise it stays open with the updated list.
            If Me.CtrErrori1.Errori.Count = 0 Then Me.CtrErrori1.Visible = False
        End If
    End Sub

    Private Sub CtrErrori1_SpostaLinea(ByVal id As Integer) Handles CtrErrori1.SpostaLinea
        On Error Resume Next
        If TabSelezionata Is TABCalcolo Then
            Me.TABDisegno.RaiseClick()
            Application.DoEvents()
        End If
        If TabSelezionata Is TABDisegno Then
            ' No move happens here. After telling the user to click the new position, the segment
            ' id is stored on the drawing control and it enters Cliccapunto mode; unlike the
            ' extend action, no reload or analysis follows.
            MsgBox("Clicca la nuova posizione del segmento", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            ctrDisegno1.accendilayerSegmentiCalcolo()
            ctrDisegno1.idSegmentoMisura = id
            ctrDisegno1.Editing = ctrDisegno.E_EDITING.Cliccapunto
            ctrDisegno1.Disegna_SegmentoMisura(id)
        End If
    End Sub


    Private Sub CtrErrori1_ModificaStrato(ByVal id As Integer) Handles CtrErrori1.ModificaStrato
        On Error Resume Next
        If TabSelezionata Is TABDisegno Then
            ' The layer is edited through the drawing control's modify dialog, then the bridge is
            ' reanalysed and the panel closes once no errors remain.
            ctrDisegno1.Selezione_ModificaStrato(id, True)
            Analizza(False)
            If Me.CtrErrori1.Errori.Count = 0 Then Me.CtrErrori1.Visible = False
        ElseIf TabSelezionata Is TABCalcolo Then

        End If
    End Sub

    Private Sub ToolStripSnaps_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSnaps.Click
        ' A click on the status-bar label opens its drop-down, so one click is enough to reach the
        ' snap items.
        Me.ToolStripSnaps.ShowDropDown()
    End Sub
    ''' <summary>
    ''' Each time the menu opens, its check marks are copied from the five ribbon snap buttons, so
    ''' changes made with F-keys or the ribbon show up here.
    ''' </summary>
    Private Sub ToolStripStatusLabel2_DropDownOpening(sender As Object, e As EventArgs) Handles ToolStripSnaps.DropDownOpening
        On Error Resume Next
        MagneticoToolStripMenuItem.Checked = btnDisegno_Snap_XY.Checked
        OrtoToolStripMenuItem.Checked = btnDisegno_Snap_Ortho.Checked
        GrigliaToolStripMenuItem.Checked = btnDisegno_Snap_Griglia.Checked
        OggettiToolStripMenuItem.Checked = btnDisegno_Snap_Disegno.Checked
        AltroToolStripMenuItem.Checked = btnDisegno_Snap_Vicino.Checked
    End Sub

    Private Sub AltroToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AltroToolStripMenuItem.Click
        ' Each menu item flips its own check and the matching ribbon button. Because the two were
        ' synchronised when the menu opened, they stay equal after the flip.
        Me.AltroToolStripMenuItem.Checked = Not Me.AltroToolStripMenuItem.Checked
        btnDisegno_Snap_Vicino.Checked = Not btnDisegno_Snap_Vicino.Checked
    End Sub

    Private Sub MagneticoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MagneticoToolStripMenuItem.Click
        Me.MagneticoToolStripMenuItem.Checked = Not Me.MagneticoToolStripMenuItem.Checked
        btnDisegno_Snap_XY.Checked = Not btnDisegno_Snap_XY.Checked

    End Sub

    Private Sub OrtoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrtoToolStripMenuItem.Click
        OrtoToolStripMenuItem.Checked = Not OrtoToolStripMenuItem.Checked
        btnDisegno_Snap_Ortho.Checked = Not btnDisegno_Snap_Ortho.Checked
    End Sub

    Private Sub GrigliaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GrigliaToolStripMenuItem.Click
        GrigliaToolStripMenuItem.Checked = Not GrigliaToolStripMenuItem.Checked
        btnDisegno_Snap_Griglia.Checked = Not btnDisegno_Snap_Griglia.Checked
    End Sub

    Private Sub OggettiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OggettiToolStripMenuItem.Click
        OggettiToolStripMenuItem.Checked = Not OggettiToolStripMenuItem.Checked
        btnDisegno_Snap_Disegno.Checked = Not btnDisegno_Snap_Disegno.Checked
    End Sub

    Private Sub btnDisegno_Seleziona_Finestra_Click(sender As Object, e As EventArgs) Handles btnDisegno_Seleziona_Finestra.Click
        ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona
        ' Window selection: the editing mode goes back to Seleziona, then the viewport's action
        ' mode is set by casting a raw integer to the library's actionType enumeration.
        Me.ctrDisegno1.ViewportLayout1.ActionMode = CType(11, actionType)
    End Sub

    Private Sub ctrCalcolo1_CalcoloTerminato(sender As Object, e As EventArgs) Handles ctrCalcolo1.CalcoloTerminato

    End Sub

    Private Sub ctrCalcolo1_Analizza() Handles ctrCalcolo1.Analizza
        ' A request from the calculation control runs Analizza(False), while the Analizza button
        ' passes True.
        Analizza(False)
    End Sub

    Private Sub btnRelazione_DatiStudio_Click(sender As Object, e As EventArgs) Handles btnRelazione_DatiStudio.Click
        AnagraficaStudio.ModificaDati()
    End Sub

    Private Sub btnRelazione_Filmato_Click(sender As Object, e As EventArgs) Handles btnRelazione_Filmato.Click
        On Error Resume Next
        Dim ConInt As Boolean = True, errorMessage As String = ""
        ' The video opens only if the connectivity check returns True. Any failure to start the
        ' browser is swallowed by On Error Resume Next.
        If Programma.ConnessoInternet(ConInt, errorMessage) Then
            System.Diagnostics.Process.Start("https://youtu.be/FgbSg3LeIcQ")
        End If

    End Sub

    Private Sub btnDisegno_Archivio_Click(sender As Object, e As EventArgs) Handles btnDisegno_Archivio.Click
        AvviaArchivio(False, 0, 0)

    End Sub

    ''' <summary>
    ''' One handler for the three diagram buttons makes them behave like radio buttons: only the
    ''' sender stays checked. The Else branch covers the flux-Y button.
    ''' </summary>
    Private Sub btnCalcolo_Visualizza_T_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Visualizza_T_Temp.Click, btnCalcolo_Visualizza_T_FiX.Click, btnCalcolo_Visualizza_T_FiY.Click
        On Error Resume Next
        Me.btnCalcolo_Visualizza_T_Temp.Checked = sender Is btnCalcolo_Visualizza_T_Temp
        Me.btnCalcolo_Visualizza_T_FiX.Checked = sender Is btnCalcolo_Visualizza_T_FiX
        Me.btnCalcolo_Visualizza_T_FiY.Checked = sender Is btnCalcolo_Visualizza_T_FiY
        If Me.btnCalcolo_Visualizza_T_Temp.Checked Then
            ctrCalcolo1.Diagramma = ctrCalcolo.E_DIAGRAMMA.Temperatura
            Me.btnCalcolo_Visualizza_T.Text = "Temp"
        ElseIf Me.btnCalcolo_Visualizza_T_FiX.Checked Then
            ctrCalcolo1.Diagramma = ctrCalcolo.E_DIAGRAMMA.Sx
            Me.btnCalcolo_Visualizza_T.Text = "Φx"
        Else
            ctrCalcolo1.Diagramma = ctrCalcolo.E_DIAGRAMMA.Sy
            Me.btnCalcolo_Visualizza_T.Text = "Φy"

        End If
        ' The mesh button's caption follows the chosen diagram, e.g. choosing the X flux gives
        ' "Mesh+Φx". RecalcLayout resizes the ribbon bar for the changed captions before the view
        ' is redrawn.
        Me.btnCalcolo_Visualizza_Mesh_T.Text = "Mesh+" & Me.btnCalcolo_Visualizza_T.Text
        Me.RibbonBarCalcolo_Visualizza.RecalcLayout()
        Application.DoEvents()
        ' The view is redrawn with the new diagram, passing whether the PSI calculation button is
        ' checked.
        ctrCalcolo1.Aggiorna(Me.btnCalcolo_Calcolo_PSI.Checked)
    End Sub

    Private Sub btnCalcolo_Img_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Img.Click
        Me.ctrCalcolo1.salvaImg()
    End Sub

    Private Sub ctrCalcolo1_MostraErrori() Handles ctrCalcolo1.MostraErrori
        ' Showing the errors reuses the Analizza button, so it runs Analizza(True).
        Me.btnCalcolo_Analizza.RaiseClick()
    End Sub

    Private Sub btnCalcolo_Analizza_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Analizza.Click
        Analizza(True)
    End Sub

    Private Sub ctrCalcolo1_CambiataVisualizzazione(ByVal quale As ctrCalcolo.E_COSA_VISUALIZZO) Handles ctrCalcolo1.CambiataVisualizzazione
        ' Each display mode reported by the calculation control checks the matching button. When
        ' that changes the Checked value, the button's CheckedChanged handler below calls
        ' Cambia_Visualizzazione and updates pLastModoCalcolo.
        Select Case quale
            Case ctrCalcolo.E_COSA_VISUALIZZO.T
                Me.btnCalcolo_Visualizza_T.Checked = True
            Case ctrCalcolo.E_COSA_VISUALIZZO.TMESH
                Me.btnCalcolo_Visualizza_Mesh_T.Checked = True
            Case ctrCalcolo.E_COSA_VISUALIZZO.TRED
                Me.btnCalcolo_Visualizza_Function_Plot.Checked = True
            Case ctrCalcolo.E_COSA_VISUALIZZO.Mesh
                Me.btnCalcolo_Visualizza_Mesh.Checked = True
        End Select
    End Sub

    Private Sub btnCalcolo_Condizioni_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Condizioni.Click
        On Error Resume Next
        ' Recalculation is offered only when Opzioni_Mostra returns True, and it runs only after a
        ' Yes answer.
        If Opzioni_Mostra(False, False) Then
            If MsgBox(My.Resources.Resources.Vuoi_ricalcolare, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.Yes Then
                ' CalcolaSubito is set before New_Load so the flag is already in place when the
                ' control reloads; the Calcolo button uses the same order.
                ctrCalcolo1.CalcolaSubito = True
                ctrCalcolo1.New_Load()
            End If

        End If
    End Sub
    Private Sub btnCalcolo_Calcolo_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Calcolo.Click
        ctrCalcolo1.CalcolaSubito = True
        ctrCalcolo1.New_Load()
    End Sub

    Private Sub btnCalcolo_Stampa_Raster_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Stampa_Raster.Click

        ctrCalcolo1.Print()

    End Sub

    Private Sub btnCalcolo_Stampa_vector_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Stampa_vector.Click

        ctrCalcolo1.StampaSuStampante()


    End Sub

    ''' <summary>
    ''' Shared by the calculation and print tab buttons. The report text returned by Stampa is
    ''' loaded into the print control after switching to the print tab.
    ''' </summary>
    Private Sub btnCalcolo_Relazione_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Relazione.Click, btnStampa_Relazione.Click
        On Error Resume Next
        If IsNothing(ctrCalcolo1) Then
            MsgBox(My.Resources.Resources.Devi_effettuare_il_calcolo_pri, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        Else
            Dim res As String = ctrCalcolo1.Stampa()
            Application.DoEvents()
            Me.TABStampa.RaiseClick()
            ctrStampa1.Carica(res)
        End If
    End Sub

    Private Sub btnCalcolo_Esporta_DXF_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Esporta_DXF.Click
        On Error Resume Next
        ' Any failure of the export, whether in choosing the file or writing it, is swallowed by
        ' On Error Resume Next; the EMF and XLS exports below behave the same way.
        ctrCalcolo1.Esporta_DXF("")
    End Sub

    Private Sub btnCalcolo_Esporta_EMF_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Esporta_EMF.Click
        On Error Resume Next
        ctrCalcolo1.Esporta_EMF("")
    End Sub

    Private Sub btnCalcolo_Esporta_XLS_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Esporta_XLS.Click
        On Error Resume Next

        ctrCalcolo1.Esporta_XLS("")
    End Sub

    ''' <summary>
    ''' CheckedChanged fires when the button is checked and when it is unchecked, so this runs in
    ''' both cases. The mode is saved in pLastModoCalcolo for the arrows toggle.
    ''' </summary>
    Private Sub btnCalcolo_Visualizza_Function_Plot_CheckedChanged(sender As Object, e As EventArgs) Handles btnCalcolo_Visualizza_Function_Plot.CheckedChanged
        ctrCalcolo1.Cambia_Visualizzazione(ctrCalcolo.E_COSA_VISUALIZZO.TRED, Me.btnCalcolo_Visualizza_Frecce.Checked)
        pLastModoCalcolo = ctrCalcolo.E_COSA_VISUALIZZO.TRED
    End Sub

    Private Sub btnCalcolo_Visualizza_Mesh_CheckedChanged(sender As Object, e As EventArgs) Handles btnCalcolo_Visualizza_Mesh.CheckedChanged
        ctrCalcolo1.Cambia_Visualizzazione(ctrCalcolo.E_COSA_VISUALIZZO.Mesh, btnCalcolo_Visualizza_Frecce.Checked)

        pLastModoCalcolo = ctrCalcolo.E_COSA_VISUALIZZO.Mesh
    End Sub

    Private Sub btnCalcolo_Visualizza_Mesh_T_CheckedChanged(sender As Object, e As EventArgs) Handles btnCalcolo_Visualizza_Mesh_T.CheckedChanged
        ctrCalcolo1.Cambia_Visualizzazione(ctrCalcolo.E_COSA_VISUALIZZO.TMESH, btnCalcolo_Visualizza_Frecce.Checked)
        pLastModoCalcolo = ctrCalcolo.E_COSA_VISUALIZZO.TMESH
    End Sub

    Private Sub btnCalcolo_Visualizza_T_CheckedChanged(sender As Object, e As EventArgs) Handles btnCalcolo_Visualizza_T.CheckedChanged
        ' Skipped while pEsci is set, and the view is changed only if the calculation control
        ' exists. The last mode is recorded even when the control is missing.
        If pEsci Then Exit Sub
        If Not ctrCalcolo1 Is Nothing Then ctrCalcolo1.Cambia_Visualizzazione(ctrCalcolo.E_COSA_VISUALIZZO.T, btnCalcolo_Visualizza_Frecce.Checked)
        pLastModoCalcolo = ctrCalcolo.E_COSA_VISUALIZZO.T
    End Sub

    Private Sub btnCalcolo_Visualizza_Frecce_CheckedChanged(sender As Object, e As EventArgs) Handles btnCalcolo_Visualizza_Frecce.CheckedChanged
        If Not ctrCalcolo1 Is Nothing Then
            ' Unchecking clears HaFrecce explicitly; checking leaves it to Cambia_Visualizzazione.
            ' The last recorded display mode is then applied again with the new arrow setting.
            If Not btnCalcolo_Visualizza_Frecce.Checked Then ctrCalcolo1.HaFrecce = False

            ctrCalcolo1.Cambia_Visualizzazione(pLastModoCalcolo, btnCalcolo_Visualizza_Frecce.Checked)
        End If
    End Sub


    Private Sub btnTop_New_Click(sender As Object, e As EventArgs) Handles btnTop_New.Click
        IO_Nuovo(False)
    End Sub

    Private Sub btnTop_Apri_Click(sender As Object, e As EventArgs) Handles btnTop_Apri.Click
        ' Open is called with empty path arguments and False, the same call used by the
        ' quick-access Open button.
        IO_Apri("", False, "")
    End Sub

End Class
