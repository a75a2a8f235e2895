' Provides the interface side of the IG control: a viewer layout, sizing of combo boxes, a
' shutdown flag for the DXF viewer, a floating "Esporta sezione" button and the control's keyboard
' handler. The button is shown only while at least one cutting plane of the building is active; it
' is placed at the bottom-right of the main drawing panel, and its colours are swapped on mouse
' enter and leave. Me_KeyDown first returns early when an embedded editor or the search box holds
' the focus. It then runs modifier-specific blocks that read the shared state pProgettoAperto,
' OttimizzaPerImpianti and p_Modo to choose between plant (impianto) and building actions. One
' keystroke can pass through several blocks.
Imports TERMOLOG.Strumenti.CostantiColori
Imports Bralerex.XCAD2D.D2DImpianto
Imports TERMOLOG.Archivi.strutture
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiGrafici.MuroImpianto
Imports TERMOLOG.Archivi.ElementiGrafici.PavimentoAPannelli
Imports TERMOLOG.Strumenti.LOG
Imports System.Windows.Forms.DataVisualization.Charting.Series
Imports TERMOLOG.Archivi.clImpianto2
Imports TERMOLOG.Archivi.Valvola
Imports TERMOLOG.Archivi.clRubinetto
Imports TERMOLOG.Archivi.ClGlobal.PannelliConvenzionali
Imports TERMOLOG.Archivi.ClGlobal.Tubi
Imports TERMOLOG.Archivi.ClGlobal.UNINORM2
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports TERMOLOG.IG.ClBrush
Imports TERMOLOG.Strumenti.clColori
Imports Syncfusion.Grid.Grouping
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Vista3D
Imports System.IO
Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "modalità interfaccia"

    ''' <summary>
    ''' Switches the layout to viewer use: it collapses the right split panel, shows the tab panel,
    ''' hides the bottom tools and sets pViewer. Because of On Error Resume Next, a failing step is
    ''' skipped and the remaining steps still run.
    ''' </summary>
    Public Sub Interfaccia_ModalitàViewer()
        On Error Resume Next
        TabControlAdv1.TabPanelBackColor = Color.FromArgb(245, 245, 245)
        TabControlAdv1.ActiveTabColor = Color.FromArgb(225, 225, 225)
        PanelTAB2.BackColor = Color.White
        Me.SplitContainerMain.Panel2Collapsed = True
        Me.PanelTAB2.Visible = True
        Me.PanelBottomTools.Visible = False
        Me.pViewer = True
    End Sub

    ''' <summary>
    ''' Stretches a combo box from its left edge to 20 pixels short of its parent's right edge.
    ''' Errors are suppressed.
    ''' </summary>
    Private Shared Sub Interfaccia_CalcolaLCombo(ByVal combo As System.Windows.Forms.ComboBox)
        On Error Resume Next
        Dim w As Single
        ' For example, a parent 300 wide and a combo at Left 100 give w = 200, so the width
        ' becomes 180.
        w = combo.Parent.Width - combo.Left
        combo.Width = w - 20
    End Sub

#End Region

#Region "chiusura"

    Public Sub Interfaccia_ChiudiTutto()
        ' Only raises the viewer's ShuttingDown flag, and only when the viewer exists. Nothing
        ' here disposes the viewer.
        If ctrDxfViewer3 IsNot Nothing Then
            ctrDxfViewer3.ShuttingDown = True
        End If
    End Sub

#End Region
#Region "keydown"
    Public Function Interfaccia_CanDoKeyDown() As Boolean
        ' Matches the search-box check in Me_KeyDown, so callers can skip shortcut handling while
        ' the user types a search.
        If txtEdificio_Trova.Focused Then Return False
        Return True

    End Function

#End Region

    ''' <summary>
    ''' Shows the section-export button when any cutting plane is active, and hides it otherwise.
    ''' </summary>
    Public Sub mostraNascondiPulsanteSezione()
        Dim piani As Boolean = False
        ' Stops at the first active plane. With no planes the loop does not run and the button is
        ' hidden.
        For i = 0 To ClGlobal.edificio.PianiDiTAglio.Count - 1
            If ClGlobal.edificio.PianiDiTAglio(i).Attivo = True Then
                piani = True
                Exit For
            End If
        Next
        ' The styling is applied on every call. The values here (dark-blue text, border size 2)
        ' are the ones the MouseLeave handler restores.
        If piani Then
            Me.btnFloatEsportaSezione.Text = "Esporta sezione"
            Me.btnFloatEsportaSezione.Width = 100
            Me.btnFloatEsportaSezione.Height = 30
            Me.btnFloatEsportaSezione.ForeColor = BLU_SCURO
            Me.btnFloatEsportaSezione.BackColor = Color.White
            Me.btnFloatEsportaSezione.FlatAppearance.BorderColor = BLU_SCURO
            Me.btnFloatEsportaSezione.FlatAppearance.BorderSize = 2
            Me.btnFloatEsportaSezione.FlatAppearance.MouseOverBackColor = BLU_CHIARO
            Me.btnFloatEsportaSezione.Margin = Padding.Empty
            Me.btnFloatEsportaSezione.FlatStyle = FlatStyle.Flat
            ' The position depends on the button's Width and Height, so it is computed after the
            ' size is set above.
            ricalcolaPosizionePulsanteSezione()
            Me.btnFloatEsportaSezione.Visible = True
            ' The button is added to the UserControl itself, not to a panel, so it can float over
            ' the split container. The Contains check stops it being added twice on repeated
            ' calls.
            If Not Me.Controls.Contains(btnFloatEsportaSezione) Then
                Me.Controls.Add(btnFloatEsportaSezione)
            End If
            ' Brings the button above sibling controls that were added later or that overlap
            ' Panel1.
            Me.btnFloatEsportaSezione.BringToFront()
        Else
            Me.btnFloatEsportaSezione.Visible = False
        End If

    End Sub

    Private Sub ricalcolaPosizionePulsanteSezione()
        ' Anchors the button 10 pixels from the right and 30 pixels from the bottom of Panel1.
        ' Example: Panel1 at (0,0), sized 800x600, with a 100x30 button gives the location (690,
        ' 540). It is not recomputed automatically when the panel resizes.
        Me.btnFloatEsportaSezione.Location = New Point(SplitContainerMain.Panel1.Left + SplitContainerMain.Panel1.Width - Me.btnFloatEsportaSezione.Width - 10, SplitContainerMain.Panel1.Top + SplitContainerMain.Panel1.Height - Me.btnFloatEsportaSezione.Height - 30)

    End Sub

    ''' <summary>
    ''' While hovered, the text turns white and the border is removed. The background comes from the
    ''' MouseOverBackColor set in mostraNascondiPulsanteSezione.
    ''' </summary>
    Private Sub btnProva_MouseEnter(sender As Object, e As EventArgs) Handles btnFloatEsportaSezione.MouseEnter
        Me.btnFloatEsportaSezione.ForeColor = Color.White
        Me.btnFloatEsportaSezione.FlatAppearance.BorderSize = 0
    End Sub

    ''' <summary>
    ''' Restores the resting look set by mostraNascondiPulsanteSezione.
    ''' </summary>
    Private Sub btnProva_MouseLeave(sender As Object, e As EventArgs) Handles btnFloatEsportaSezione.MouseLeave
        Me.btnFloatEsportaSezione.ForeColor = BLU_SCURO
        Me.btnFloatEsportaSezione.FlatAppearance.BorderSize = 2
    End Sub

    Private Sub Me_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        On Error Resume Next
        ' Clears the undo history when the control is disposed. Errors are ignored so that
        ' disposal never throws from here.
        Undo_KillAll()
    End Sub

    ''' <summary>
    ''' Central keyboard dispatcher. Any statement that fails is skipped under On Error Resume Next
    ''' and execution continues with the next one.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        ' Focus guards: when the keystroke belongs to a property panel, the views panel, the level
        ' tree, the DXF viewer, the wall control or the search box, the drawing shortcuts are not
        ' applied, so typing in those controls does not trigger commands.
        If Me.PanelProprietàImpianto IsNot Nothing Then
            If Me.PanelProprietàImpianto.ContainsFocus Then Exit Sub
        End If
        If Me.PanelViste IsNot Nothing Then
            If Me.PanelViste.ContainsFocus Then Exit Sub
        End If
        If [ctrLivelli1] IsNot Nothing Then
            If Me.[ctrLivelli1].trvLivelli.ContainsFocus Then Exit Sub
        End If
        If [ctrLivelli1] IsNot Nothing Then
            If Me.[ctrLivelli1].trvLivelli.ContainsFocus Then Exit Sub
        End If
        If ctrDxfViewer3 IsNot Nothing Then
            If Me.ctrDxfViewer3.ContainsFocus Then Exit Sub
        End If
        If ctrParete1 IsNot Nothing Then
            If Me.ctrParete1.ContainsFocus Then Exit Sub
        End If
        If txtEdificio_Trova.Focused Then Exit Sub
        ' The plant property editors exist only in plant mode, so they are guarded only there.
        If OttimizzaPerImpianti Then
            If ctrPropAdduzione IsNot Nothing Then
                If Me.ctrPropAdduzione.ContainsFocus Then Exit Sub
            End If
            If ctrPropCollega IsNot Nothing Then
                If Me.ctrPropCollega.ContainsFocus Then Exit Sub
            End If
            If ctrPropCollettore IsNot Nothing Then
                If Me.ctrPropCollettore.ContainsFocus Then Exit Sub
            End If
            If ctrPropCurva IsNot Nothing Then
                If Me.ctrPropCurva.ContainsFocus Then Exit Sub
            End If
            If ctrPropGeneratore IsNot Nothing Then
                If Me.ctrPropGeneratore.ContainsFocus Then Exit Sub
            End If
            If ctrPropLocale IsNot Nothing Then
                If Me.ctrPropLocale.ContainsFocus Then Exit Sub
            End If
            If ctrPropPannello IsNot Nothing Then
                If Me.ctrPropPannello.ContainsFocus Then Exit Sub
            End If
            If ctrPropProviene IsNot Nothing Then
                If Me.ctrPropProviene.ContainsFocus Then Exit Sub
            End If
            If ctrPropRadiatore IsNot Nothing Then
                If Me.ctrPropRadiatore.ContainsFocus Then Exit Sub
            End If
            If ctrPropRubinetto IsNot Nothing Then
                If Me.ctrPropRubinetto.ContainsFocus Then Exit Sub
            End If
            If ctrPropT IsNot Nothing Then
                If Me.ctrPropT.ContainsFocus Then Exit Sub
            End If
            If ctrPropTubo IsNot Nothing Then
                If Me.ctrPropTubo.ContainsFocus Then Exit Sub
            End If
            If ctrPropValvola IsNot Nothing Then
                If Me.ctrPropValvola.ContainsFocus Then Exit Sub
            End If
            If ctrPropVentilo IsNot Nothing Then
                If Me.ctrPropVentilo.ContainsFocus Then Exit Sub
            End If
        End If

        ' Alt alone (without Ctrl or Shift) selects a page of the right group bar. Alt+X returns
        ' at once; the other Alt keys fall through to the later blocks.
        If My.Computer.Keyboard.AltKeyDown And Not (My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.ShiftKeyDown) Then
            Select Case e.KeyCode
                Case Keys.M
                Case Keys.E
                    Me.GroupBarDestra.SelectedItem = 0
                Case Keys.X
                    Me.GroupBarDestra.SelectedItem = 1
                    Exit Sub
                Case Keys.L
                    Me.GroupBarDestra.SelectedItem = 3
                Case Keys.O
                    Me.GroupBarDestra.SelectedItem = 2
                Case Keys.H
                    Me.GroupBarDestra.SelectedItem = GROUP_PROPRIETA
                Case Keys.F
                    Me.GroupBarDestra.SelectedItem = GROUP_VISUALIZZA
                Case Keys.R
                    Me.GroupBarDestra.SelectedItem = GROUP_RISULTATI
                Case Keys.K
                    Me.GroupBarDestra.SelectedItem = 9
                Case Keys.V
                    Me.GroupBarDestra.SelectedItem = GROUP_VISTE
                ' Alt+3 acts as a click on btnRight.
                Case Keys.D3
                    btnRight.PerformClick()

            End Select
        End If
        ' Escape closes the showcase panel when it is visible. The Escape case further down also
        ' switches to selection mode, and both run.
        If e.KeyCode = Keys.Escape Then
            If ctrShowCase1 IsNot Nothing Then
                If ctrShowCase1.FlowLayoutPanel1.Visible Then
                    DXF_CloseShowCase()
                End If
            End If
        End If

        If OttimizzaPerImpianti Then
            If e.KeyCode = Keys.Tab Then
                If pProgettoAperto Then
                    ' Tab moves the selection along a link: the first selected object on the
                    ' current level whose istanzaDisegno.Link is not -1 causes
                    ' D2DImpianto_eDeselectAll to be called. The object at index Link is then
                    ' selected and the view is redrawn.
                    For i = 0 To pImpianto.collOggetti.Count - 1
                        ' Objects are matched to the current level by comparing level names, not
                        ' indexes.
                        If pImpianto.collOggetti(i).istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome Then
                            If pImpianto.collOggetti(i).Selezionato = True Then
                                If pImpianto.collOggetti(i).istanzaDisegno.Link <> -1 Then
                                    D2DImpianto_eDeselectAll()
                                    ' Link is used directly as an index into collOggetti. Example:
                                    ' object 5 is selected with Link 2, so object 2 becomes the
                                    ' selection.
                                    pImpianto.collOggetti(pImpianto.collOggetti(i).istanzaDisegno.Link).Selezionato = True
                                    Aggiorna(False)
                                    Exit For
                                End If

                            End If
                        End If
                    Next
                End If

            End If
        End If

        If e.KeyCode = Keys.Space And pProgettoAperto Then
            ' True when p_Modo is E_INSERT_PANNELLO3, E_INSERT_PANNELLO4, E_ALLUNGA_PANNELLO or
            ' E_ALLUNGA_PANNELLO2. In those modes Space reverses the panel laying direction and
            ' returns.
            If Not (p_Modo <> E_MODO.E_INSERT_PANNELLO3 AndAlso p_Modo <> E_MODO.E_INSERT_PANNELLO4 AndAlso p_Modo <> E_MODO.E_ALLUNGA_PANNELLO) OrElse p_Modo = E_MODO.E_ALLUNGA_PANNELLO2 Then
                pImpianto.Direzione = -pImpianto.Direzione
                Me.D2DImpianto.Refresh()
                Exit Sub
            ElseIf p_Modo = E_MODO.E_INSERT_FINESTRA Then
                ' Space with any modifier cycles the glass alignment. A value of 3 moves to 1,
                ' then 1 goes to 2, 2 to 0 and 0 to 1. Both the designer pivot and the combo are
                ' kept in step with the stored default.
                If My.Computer.Keyboard.AltKeyDown Or My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.ShiftKeyDown Then
                    Select Case pEdificio.default_finestra_AllineaVetro
                        Case 3
                            pEdificio.default_finestra_AllineaVetro = 1
                        Case 1
                            pEdificio.default_finestra_AllineaVetro = 2
                        Case 2
                            pEdificio.default_finestra_AllineaVetro = 0
                        Case 0
                            pEdificio.default_finestra_AllineaVetro = 1
                    End Select
                    Me.D2DImpianto.Pivot_Allinea = pEdificio.default_finestra_AllineaVetro
                    cmbInserimentoFinestra_Allineamento.SelectedIndex = pEdificio.default_finestra_AllineaVetro
                Else
                    ' Plain Space cycles the insertion point 0→1→2→0, again mirrored to the pivot
                    ' and the combo.
                    Select Case pEdificio.default_finestra_PuntoInserimento
                        Case 0
                            pEdificio.default_finestra_PuntoInserimento = 1
                        Case 1
                            pEdificio.default_finestra_PuntoInserimento = 2
                        Case 2
                            pEdificio.default_finestra_PuntoInserimento = 0
                    End Select
                    Me.D2DImpianto.Pivot_PuntoInserimento = pEdificio.default_finestra_PuntoInserimento
                    cmbInserimentoFinestra_Riferimento.SelectedIndex = pEdificio.default_finestra_PuntoInserimento
                End If
                Me.D2DImpianto.Refresh()
            ElseIf Input_InInserimento() Or Input_InInserimentoPoligono() Then
                Select Case pEdificio.FiloFisso
                Case E_TIPO_ALLINEAMENTO.E_FILOLIBERO
                    pEdificio.FiloFisso = E_TIPO_ALLINEAMENTO.E_FILOSXPARETE
                    D2DImpianto.LineaCostruzioneAllineamento = XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.E_FILOSXPARETE
                Case E_TIPO_ALLINEAMENTO.E_FILOSXPARETE
                    pEdificio.FiloFisso = E_TIPO_ALLINEAMENTO.E_FILOCENTROPARETE
                    D2DImpianto.LineaCostruzioneAllineamento = XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.E_FILOCENTROPARETE
                Case E_TIPO_ALLINEAMENTO.E_FILOCENTROPARETE
                    pEdificio.FiloFisso = E_TIPO_ALLINEAMENTO.E_FILOLIBERO
                    D2DImpianto.LineaCostruzioneAllineamento = XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.E_FILOLIBERO
                End Select
                ' Control.ModifierKeys must equal Shift exactly, so Shift+Space turns the angle by
                ' 45 and any other combination by 90.
                If Control.ModifierKeys = Keys.Shift Then
                    p_Angolo += 45
                Else
                    p_Angolo += 90
                End If

                If OttimizzaPerImpianti Then
                    Aggiorna(False)
                End If
                Me.D2DImpianto.Refresh()
            Else
                ' Outside every insertion mode, Space swaps the alignment of the selected walls.
                Modifica_SwapFiloParetiSelezionate()
            End If
        End If
        'ShortCut
        If pProgettoAperto Then
            Select Case e.KeyCode
                Case Keys.Add
                    If Not (My.Computer.Keyboard.AltKeyDown) And Not (My.Computer.Keyboard.CtrlKeyDown) And Not (My.Computer.Keyboard.ShiftKeyDown) Then
                        ' The bound is checked before adding, so Passo can pass 0.4 by up to one
                        ' step; for example, 0.39 becomes 0.44.
                        If pImpianto.Passo < 0.4 Then
                            pImpianto.Passo += 0.05
                        End If
                    End If
                Case Keys.Subtract
                    If Not (My.Computer.Keyboard.AltKeyDown) And Not (My.Computer.Keyboard.CtrlKeyDown) And Not (My.Computer.Keyboard.ShiftKeyDown) Then
                        ' The bound is checked before subtracting 0.05, so a value just above
                        ' 0.05 ends near zero. For example, 0.06 becomes 0.01.
                        If pImpianto.Passo > 0.05 Then
                            pImpianto.Passo -= 0.05
                        End If
                    End If
                Case Keys.Escape
                    ' Escape returns to selection mode whatever modifiers are held.
                    Modo_Cambia(E_MODO.E_SELEZIONA)
            End Select

        End If

        ' Single-letter shortcuts with no modifiers. The same letter starts a plant element in
        ' plant mode and a building element otherwise, and several letters act in only one of the
        ' two modes.
        If pProgettoAperto = True And Not (My.Computer.Keyboard.AltKeyDown) And Not (My.Computer.Keyboard.CtrlKeyDown) And Not (My.Computer.Keyboard.ShiftKeyDown) Then
            Select Case e.KeyCode
                Case Keys.A
                    If OttimizzaPerImpianti Then
                        Modo_Cambia(E_MODO.E_INSERT_ADDUZIONE)
                    Else
                        ' During insertion, A cycles the fixed alignment like Space, but does not
                        ' update the designer's construction line or the angle. Outside insertion,
                        ' it aligns the selection.
                        If Input_InInserimento() Then
                            If pEdificio.FiloFisso = E_TIPO_ALLINEAMENTO.E_FILOLIBERO Then
                                pEdificio.FiloFisso = E_TIPO_ALLINEAMENTO.E_FILOSXPARETE
                            ElseIf pEdificio.FiloFisso = E_TIPO_ALLINEAMENTO.E_FILOSXPARETE Then
                                pEdificio.FiloFisso = E_TIPO_ALLINEAMENTO.E_FILOCENTROPARETE
                            Else
                                pEdificio.FiloFisso = E_TIPO_ALLINEAMENTO.E_FILOLIBERO
                            End If

                        Else
                            Modifica_Allinea()
                        End If
                    End If
                Case Keys.Delete
                    Modifica_Elimina()
                Case Keys.C
                    If OttimizzaPerImpianti Then
                        Modo_Cambia(E_MODO.E_INSERT_COLLETTORE)
                    End If
                Case Keys.F
                    If OttimizzaPerImpianti Then
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_FINESTRA)
                    End If
                Case Keys.G
                    If OttimizzaPerImpianti Then
                        Modo_Cambia(E_MODO.E_INSERT_GENERATORE)
                    Else
                    End If
                Case Keys.J
                    If OttimizzaPerImpianti Then
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_FINESTRASUP)
                    End If

                Case Keys.M
                    If OttimizzaPerImpianti Then
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_MURO)
                    End If

                Case Keys.T
                    If OttimizzaPerImpianti Then
                        Modo_Cambia(E_MODO.E_INSERT_TUBO)
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_TRAMEZZO)
                    End If
                Case Keys.L
                    Modo_Cambia(E_MODO.E_INSERT_LOCALE)
                Case Keys.N
                    If OttimizzaPerImpianti Then
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_ZONANON)
                    End If
                Case Keys.P
                    If OttimizzaPerImpianti Then
                        Modo_Cambia(E_MODO.E_INSERT_PANNELLO)
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_PAVIMENTIO)
                    End If
                Case Keys.R
                    If OttimizzaPerImpianti Then
                        Modo_Cambia(E_MODO.E_INSERT_RADIATORE)
                    End If
                Case Keys.S
                    If OttimizzaPerImpianti Then
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_SOFFITTO)
                    End If

                Case Keys.H
                    If OttimizzaPerImpianti Then
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_PONTEH)
                    End If

                Case Keys.V
                    If OttimizzaPerImpianti Then
                        Modo_Cambia(E_MODO.E_INSERT_VENTILCONVETTORE)
                    Else
                        Modo_Cambia(E_MODO.E_INSERT_PONTEV)

                    End If

                Case Keys.Z
                    Zoom_Tutto()

                ' PageDown steps back one level tab and stops at index 0, then redraws the
                ' building.
                Case Keys.PageDown
                    If pProgettoAperto = True Then
                        If TabControlAdv1.SelectedIndex > 0 Then TabControlAdv1.SelectedIndex -= 1
                        Edificio_Mostra()
                    End If

                Case Keys.PageUp
                    If pProgettoAperto Then
                        ' The last tab is never reached by paging: with 5 tabs, PageUp stops at
                        ' index 3 and End jumps to index 3, while Ctrl+Add selects index 4.
                        If TabControlAdv1.SelectedIndex < TabControlAdv1.TabPages.Count - 2 Then TabControlAdv1.SelectedIndex += 1
                        Edificio_Mostra()
                    End If

                Case Keys.Home
                    If pProgettoAperto Then
                        TabControlAdv1.SelectedIndex = 0
                        Edificio_Mostra()
                    End If

                Case Keys.End
                    If pProgettoAperto = True Then
                        TabControlAdv1.SelectedIndex = TabControlAdv1.TabPages.Count - 2
                        Edificio_Mostra()
                    End If
                Case Keys.B

                Case Keys.D

                Case Keys.E

                Case Keys.I

                Case Keys.K

                Case Keys.O

                Case Keys.Q

                Case Keys.U

                Case Keys.W

                Case Keys.X

                Case Keys.Y

            End Select
        End If
        If pProgettoAperto Then
            ' Ctrl-only shortcuts, with Alt and Shift not held.
            If Not (My.Computer.Keyboard.AltKeyDown) And My.Computer.Keyboard.CtrlKeyDown And Not (My.Computer.Keyboard.ShiftKeyDown) Then
                Select Case e.KeyCode
                    Case Keys.A
                        ' After selecting everything, the filter runs again, and in plant mode the
                        ' codes are recalculated before the redraw.
                        Selezione_SelezionaTutto(True)
                        Filtro()
                        If OttimizzaPerImpianti Then
                            pImpianto.RicalcolaCodici()
                        End If
                        Aggiorna(False)
                    Case Keys.Z
                        ' While a polygon is being drawn, Ctrl+Z first removes the last clicked
                        ' point. The real Undo runs only once no points remain.
                        If Input_InInserimentoPoligono() Then
                            If pListaCLIC.Count > 0 Then
                                pListaCLIC.RemoveAt(pListaCLIC.Count - 1)
                                Aggiorna(False)
                            Else
                                Undo()
                            End If
                        Else
                            Undo()
                        End If
                    Case Keys.C
                        ' With a selection, Ctrl+C stores the selected structures. Otherwise it
                        ' copies a picture of the drawing.
                        If Seleziona_QualcosaèSelezionato() Then
                            Selezione_SalvaStruttureSelezionate()
                        Else
                            ' The fixed temporary file name means each copy overwrites the
                            ' previous image, which is reloaded from disk before being placed on
                            ' the clipboard.
                            Dim nomefile As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "_termolog.jpg")
                            D2DImpianto.SalvaJPG(nomefile)
                            Clipboard.SetImage(Strumenti.Immagini.CaricaImmagine(nomefile))
                        End If

                    Case Keys.R
                        Modo_Cambia(E_MODO.E_RUOTA)
                    Case Keys.S
                        Modo_Cambia(E_MODO.E_SPECCHIA)
                    Case Keys.T
                        If OttimizzaPerImpianti Then
                        Else
                            Dim f2 As New frmFind
                            ' The find dialog starts on the current level. On OK, its level is
                            ' used as the tab index.
                            f2.livello = Me.LivelloCorrente
                            If f2.ShowDialog = DialogResult.OK Then
                                Me.TabControlAdv1.SelectedIndex = f2.livello
                                ' DoEvents lets the tab change be processed before the redraw and
                                ' the zoom to the structure found.
                                Application.DoEvents()
                                Aggiorna(True)
                                Zoom_StrutturaSelezionata(f2.StrutturaSelezionata)
                            End If
                            f2.Dispose()
                        End If

                    Case Keys.V
                        'se c'è testo rileva le coordinate
                        Dim FINITO As Boolean = incolla_DaEsterno()
                        ' incolla_DaEsterno takes precedence; when it returns True nothing else is
                        ' pasted.
                        If FINITO Then

                        Else
                            If Clipboard.ContainsImage() Then
                                ' The current date and time are used as the file name. Slashes,
                                ' spaces, colons, backslashes and hyphens become underscores so
                                ' that the text can serve as a file name.
                                Dim nomefile As String = Now.ToString
                                nomefile = nomefile.Replace("/", "_")
                                nomefile = nomefile.Replace(" ", "_")
                                nomefile = nomefile.Replace(":", "_")
                                nomefile = nomefile.Replace("\", "_")
                                nomefile = nomefile.Replace("-", "_")

                                nomefile = System.IO.Path.Combine(Strumenti.Programma.Folder_Progetti, nomefile & ".jpg")
                                Dim objImg As Image = Clipboard.GetImage
                                objImg.Save(nomefile)
                                objImg.Dispose()

                                Refresh()
                                ' The pasted image is imported at scale 1.0 and the temporary file
                                ' in the projects folder is deleted afterwards.
                                DXF_Importa(nomefile, 1.0F, False, "")
                                If System.IO.File.Exists(nomefile) Then
                                    IO.File.Delete(nomefile)
                                End If

                            ElseIf Clipboard.ContainsFileDropList Then
                                ' Only the first file in the drop list is considered, and its
                                ' extension is compared in lower case. CAD and image files are
                                ' imported directly.
                                Select Case System.IO.Path.GetExtension(Clipboard.GetFileDropList(0)).ToLower
                                    Case ".dxf", ".dwg"
                                        DXF_Importa(Clipboard.GetFileDropList(0))
                                    Case ".bmp", ".jpg", ".jpeg", ".png", ".gif"
                                        DXF_Importa(Clipboard.GetFileDropList(0))
                                    Case ".relx", ".cerx", ".bonx", ".sntx"
                                        ' For these four extensions the file to import comes from
                                        ' the dialog's filedaImportare. An empty value imports
                                        ' nothing, and EliminatTutto runs before the dialog is
                                        ' disposed in either case.
                                        Dim fImporta As New frmImporrtaCerXRelX
                                        fImporta.ShowDialog()
                                        If fImporta.filedaImportare <> "" Then
                                            DXF_Importa(fImporta.filedaImportare)
                                        End If
                                        fImporta.EliminatTutto()
                                        fImporta.Dispose()
                                End Select
                            ElseIf Clipboard.ContainsText Then
                                ' Plain clipboard text is read as coordinates.
                                ClipBoard_ImportaCoordinate(Clipboard.GetText)
                            End If
                        End If

                    Case Keys.Add
                        Me.TabControlAdv1.SelectedIndex = TabControlAdv1.TabPages.Count - 1
                    Case Keys.X
                        ' Cut mode is entered only when something is selected.
                        If Me.Seleziona_QualcosaèSelezionato Then
                            Modo_Cambia(E_MODO.E_TAGLIA)
                        End If
                    Case Keys.Y
                        Redo()
                End Select
            End If
        End If
        ' Ctrl+Shift shortcuts, which do not require an open project.
        If Not (My.Computer.Keyboard.AltKeyDown) And My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown Then
            Select Case e.KeyCode
                Case Keys.S
                    ' Ctrl+Shift+S toggles the viewport cursor only when isLogical is set. The
                    ' message is shown only when the cursor is hidden, telling the user how to
                    ' bring it back.
                    If Strumenti.Programma.isLogical Then
                        nascondiCursore = Not nascondiCursore
                        Me.Viewport1.HideCursor(nascondiCursore)
                        If nascondiCursore Then
                            MsgBox("Cursore nascosto, premi CTRL-SHIFT-S per ripristinarlo")
                        Else
                        End If
                    End If


            End Select
        End If
    End Sub

End Class
End Namespace
