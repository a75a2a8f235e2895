' Builds and drives the snap and grid controls of the plant drawing ribbon, and routes the
' calculation buttons and the drawing control's requests to dialogs. Interfaccia_CreaIG creates
' the Snap popup and the small grid buttons once, storing every item in DizioPulsanti under a
' string key. Snap_Prepara later finds those items by the same keys each time the popup opens, so
' the keys must match in both places. Every toggle handler only flips a flag on ClGlobal.edificio,
' which is the state shared with the Ig1 drawing control. The remaining handlers react to Ig1
' events by opening modal forms and writing the chosen ids or values back into Ig1 or its plant.
Option Explicit On

Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Modalita IG"
    Private Sub Interfaccia_CreaIG()
        Dim btnSnaps As DevComponents.DotNetBar.ButtonItem
        Dim btnSnapSub As DevComponents.DotNetBar.ButtonItem
        Dim btnSnapsOpzioni As DevComponents.DotNetBar.ButtonItem
        Dim btnSnap As DevComponents.DotNetBar.ButtonItem

        ' Any entry in DizioPulsanti means the buttons already exist, so a second call exits at
        ' once. Without this guard, the Add calls below would throw on duplicate keys and handlers
        ' would be attached twice.
        If DizioPulsanti.Count > 0 Then Exit Sub

        btnSnaps = clStrumenti.creaPulsante("Snap", "btnInvolucro_snap", My.Resources.snap_24, False, True, "Snap di aiuto al disegno", Me.RibbonBarImpianto_Seleziona, Nothing, Nothing)
        ' The popup's check marks are not updated when a flag changes, so Snap_Prepara re-reads
        ' all flags from the building every time the popup opens.
        AddHandler btnSnaps.PopupShowing, AddressOf Snap_Prepara
        DizioPulsanti.Add("btnInvolucro_snap", btnSnaps)

        ' Sub-items receive btnSnaps as their last argument and therefore appear inside the Snap
        ' popup. Their dictionary keys are the ones Snap_Prepara and Snap_OFF rely on.
        btnSnapSub = clStrumenti.creaPulsante("Passo della griglia", "btnInvolucro_grid_step", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnapSub.Click, AddressOf Snap_PassoGriglia
        DizioPulsanti.Add("btnInvolucro_grid_step", btnSnapSub)
        btnSnapSub = clStrumenti.creaPulsante("Mostra/nascondi la griglia", "btnInvolucro_grid", My.Resources.griglia_mostra, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnapSub.Click, AddressOf Snap_AccendiGriglia
        DizioPulsanti.Add("btnInvolucro_grid", btnSnapSub)
        btnSnapSub = clStrumenti.creaPulsante("Imposta griglia generica", "btnInvolucro_griglia_generica", My.Resources.grigliato, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnapSub.Click, AddressOf Snap_grigliagenerica
        DizioPulsanti.Add("btnInvolucro_griglia_generica", btnSnapSub)
        btnSnapSub = clStrumenti.creaPulsante("Ripristina la griglia", "btnInvolucro_griglia_reimposta", My.Resources.elimina_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnapSub.Click, AddressOf Snap_grigliaReset
        DizioPulsanti.Add("btnInvolucro_griglia_reimposta", btnSnapSub)

        btnSnapSub = clStrumenti.creaPulsante("Mostra/nascondi righelli", "btnInvolucro_righelli", My.Resources.righelli_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnapSub.Click, AddressOf Snap_Righelli
        DizioPulsanti.Add("btnInvolucro_righelli", btnSnapSub)

        ' Function keys F7, F3, F4, Shift+F3, F11, F8, F12, F9 and F10 are registered as shortcuts
        ' on the toggle items below. Each shortcut fires the same Click handler as the menu item.
        btnSnap = clStrumenti.creaPulsante("Snap alla griglia", "btnInvolucro_snap_grid", My.Resources.snapSI_16, True, True, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_Griglia
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F7)
        DizioPulsanti.Add("btnInvolucro_snap_grid", btnSnap)

        btnSnap = clStrumenti.creaPulsante("Snap agli oggetti", "btnInvolucro_snap_oggetti", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_Oggetto
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F3)
        DizioPulsanti.Add("btnInvolucro_snap_oggetti", btnSnap)
        btnSnap = clStrumenti.creaPulsante("Snap magnetico", "btnInvolucro_snap_magnetico", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_Magnete2
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F4)
        DizioPulsanti.Add("btnInvolucro_snap_magnetico", btnSnap)
        btnSnap = clStrumenti.creaPulsante("Snap alle linee degli oggetti", "btnInvolucro_snap_vicino", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_Vicino
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.ShiftF3)
        DizioPulsanti.Add("btnInvolucro_snap_vicino", btnSnap)
        btnSnap = clStrumenti.creaPulsante("Snap al disegno di sfondo", "btnInvolucro_snap_dxf", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_DXF
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F11)
        DizioPulsanti.Add("btnInvolucro_snap_dxf", btnSnap)

        btnSnap = clStrumenti.creaPulsante("Snap ortogonale", "btnInvolucro_snap_ortho", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_Ortho
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F8)
        DizioPulsanti.Add("btnInvolucro_snap_ortho", btnSnap)
        btnSnap = clStrumenti.creaPulsante("Snap guide", "btnInvolucro_snap_guide", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_Guide
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F12)
        DizioPulsanti.Add("btnInvolucro_snap_guide", btnSnap)

        btnSnap = clStrumenti.creaPulsante("Snap Orizzontale", "btnInvolucro_snap_x", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_x
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F9)
        DizioPulsanti.Add("btnInvolucro_snap_x", btnSnap)
        btnSnap = clStrumenti.creaPulsante("Snap verticale", "btnInvolucro_snap_y", My.Resources.snapSI_16, True, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_y
        btnSnap.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F10)
        DizioPulsanti.Add("btnInvolucro_snap_y", btnSnap)

        ' This item resets every snap flag at once, but it leaves grid visibility and rulers as
        ' they are.
        btnSnap = clStrumenti.creaPulsante("Disattiva tutti gli snap", "btnInvolucro_snap_ko", My.Resources.elimina_16, False, False, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnap.Click, AddressOf Snap_OFF
        DizioPulsanti.Add("btnInvolucro_snap_ko", btnSnap)
        btnSnapsOpzioni = clStrumenti.creaPulsante("Opzioni", "btnInvolucro_snap_opzioni", My.Resources.modifica_16, False, True, "", Nothing, Nothing, btnSnaps)
        AddHandler btnSnapsOpzioni.Click, AddressOf Snap_Opzioni
        DizioPulsanti.Add("btnInvolucro_snap_opzioni", btnSnapsOpzioni)

        ' This reads back the same object stored under "btnInvolucro_snap" a few lines earlier, so
        ' the Snap button reference is unchanged.
        btnSnaps = DizioPulsanti.Item("btnInvolucro_snap")
        ' The two vertical containers, pItemCont4 and pItemCont5, stack the small grid buttons in
        ' two columns on the ribbon bar. pItemCont4 holds on/off and reset, and pItemCont5 holds
        ' step and generic grid.
        Me.pItemCont4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pItemCont4.Name = "ItemContainer8"
        Me.pItemCont4.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.pItemCont4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Seleziona.Items.Add(Me.pItemCont4)

        Me.pItemCont5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pItemCont5.Name = "ItemContainer9"
        Me.pItemCont5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.pItemCont5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Seleziona.Items.Add(Me.pItemCont5)

        btnImpianto_Grid_OnOff = clStrumenti.creaPulsante("", "btnImpianto_Grid_onoff", My.Resources.griglia_mostra, True, False, "Accendi/spegni la griglia", Nothing, Me.pItemCont4, Nothing)
        ' This handler is tied to CheckedChanged rather than Click, so each change of the button's
        ' checked state flips GridSHOW once more.
        AddHandler Me.btnImpianto_Grid_OnOff.CheckedChanged, AddressOf Snap_AccendiGriglia
        Me.btnImpianto_Grid_Reset = clStrumenti.creaPulsante("", "btnImpianto_Grid_Reset", My.Resources.elimina_16, False, False, "Reimposta la griglia", Nothing, Me.pItemCont4, Nothing)
        ' Snap_grigliaReset and Snap_grigliagenerica take no parameters. Visual Basic's relaxed
        ' delegate conversion still lets AddHandler attach them as event handlers.
        AddHandler Me.btnImpianto_Grid_Reset.Click, AddressOf Snap_grigliaReset
        Me.btnImpianto_Grid_Passo = clStrumenti.creaPulsante("", "btnImpianto_Grid_Passo", My.Resources.snapSI_16, False, False, "Passo della griglia", Nothing, Me.pItemCont5, Nothing)
        AddHandler Me.btnImpianto_Grid_Passo.Click, AddressOf Snap_PassoGriglia
        Me.btnImpianto_Grid_Imposta = clStrumenti.creaPulsante("", "btnImpianto_Grid_Imposta", My.Resources.grigliato, False, False, "Sposta l'origine e la direzione di sviluppo della griglia", Nothing, Me.pItemCont5, Nothing)
        AddHandler Me.btnImpianto_Grid_Imposta.Click, AddressOf Snap_grigliagenerica

    End Sub
    Private Sub Snap_Prepara(sender As Object, e As EventArgs)
        ' Any missing key or failing read is skipped, and the remaining items are still refreshed.
        On Error Resume Next
        ' This only relabels the step item with the current grid value formatted to two decimals.
        ' The step itself is edited through Snap_PassoGriglia.
        DizioPulsanti.Item("btnInvolucro_grid_step").Text = String.Format("Passo della griglia: ({0} x {1}) m", ClGlobal.edificio.GridX.ToString("N2"), ClGlobal.edificio.GridX.ToString("N2"))
        DizioPulsanti.Item("btnInvolucro_grid").Checked = ClGlobal.edificio.GridSHOW
        DizioPulsanti.Item("btnInvolucro_righelli").Checked = ClGlobal.edificio.RighelliON
        DizioPulsanti.Item("btnInvolucro_snap_grid").Checked = ClGlobal.edificio.SnapGriglia
        DizioPulsanti.Item("btnInvolucro_snap_oggetti").Checked = ClGlobal.edificio.SnapOGGETTI
        DizioPulsanti.Item("btnInvolucro_snap_magnetico").Checked = ClGlobal.edificio.SnapMagnete
        DizioPulsanti.Item("btnInvolucro_snap_vicino").Checked = ClGlobal.edificio.SnapVICINO
        DizioPulsanti.Item("btnInvolucro_snap_dxf").Checked = ClGlobal.edificio.SnapDXF
        DizioPulsanti.Item("btnInvolucro_snap_ortho").Checked = ClGlobal.edificio.SnapORTHO
        DizioPulsanti.Item("btnInvolucro_snap_guide").Checked = ClGlobal.edificio.SnapGUIDE

        DizioPulsanti.Item("btnInvolucro_snap_x").Checked = ClGlobal.edificio.SnapORTHO_X
        DizioPulsanti.Item("btnInvolucro_snap_y").Checked = ClGlobal.edificio.SnapORTHO_Y

    End Sub

    Private Sub Snap_PassoGriglia(sender As Object, e As EventArgs)
        ' The grid step is edited entirely inside the drawing control. This form does not read the
        ' result back.
        Ig1.Stage_ImpostaGriglia()
    End Sub
    ''' <summary>
    ''' The ruler and grid-visibility toggles call Aggiorna(False) to redraw at once, while the snap
    ''' toggles below only change flags that matter at the next pointer action.
    ''' </summary>
    Private Sub Snap_Righelli(sender As Object, e As EventArgs)
        ClGlobal.edificio.RighelliON = Not ClGlobal.edificio.RighelliON
        Ig1.Aggiorna(False)
    End Sub
    Private Sub Snap_AccendiGriglia(sender As Object, e As EventArgs)

        ClGlobal.edificio.GridSHOW = Not ClGlobal.edificio.GridSHOW
        Ig1.Aggiorna(False)
    End Sub
    Private Sub Snap_Guide(sender As Object, e As EventArgs)

        ClGlobal.edificio.SnapGUIDE = Not ClGlobal.edificio.SnapGUIDE
    End Sub
    ''' <summary>
    ''' The two flags are flipped independently, so they switch together but any existing difference
    ''' between them is kept.
    ''' </summary>
    Private Sub Snap_Griglia(sender As Object, e As EventArgs)

        ClGlobal.edificio.GridON = Not ClGlobal.edificio.GridON
        ClGlobal.edificio.SnapGriglia = Not ClGlobal.edificio.SnapGriglia
    End Sub
    Private Sub Snap_Oggetto(sender As Object, e As EventArgs)

        ClGlobal.edificio.SnapOGGETTI = Not ClGlobal.edificio.SnapOGGETTI
    End Sub
    Private Sub Snap_Magnete2(sender As Object, e As EventArgs)

        ClGlobal.edificio.SnapMagnete = Not ClGlobal.edificio.SnapMagnete
    End Sub
    Private Sub Snap_DXF(sender As Object, e As EventArgs)

        ClGlobal.edificio.SnapDXF = Not ClGlobal.edificio.SnapDXF
    End Sub
    Private Sub Snap_Ortho(sender As Object, e As EventArgs)

        ClGlobal.edificio.SnapORTHO = Not ClGlobal.edificio.SnapORTHO
    End Sub


    Private Sub Snap_Vicino(sender As Object, e As EventArgs)

        ClGlobal.edificio.SnapVICINO = Not ClGlobal.edificio.SnapVICINO
    End Sub
    Private Sub Snap_x(sender As Object, e As EventArgs)

        ClGlobal.edificio.SnapORTHO_X = Not ClGlobal.edificio.SnapORTHO_X
    End Sub
    Private Sub Snap_y(sender As Object, e As EventArgs)

        ClGlobal.edificio.SnapORTHO_Y = Not ClGlobal.edificio.SnapORTHO_Y
    End Sub
    ''' <summary>
    ''' Errors are ignored so that one failing setter does not stop the rest from being cleared. The
    ''' popup is then refreshed so that its check marks show everything off.
    ''' </summary>
    Private Sub Snap_OFF(sender As Object, e As EventArgs)
        On Error Resume Next
        ClGlobal.edificio.SnapORTHO_Y = False
        ClGlobal.edificio.SnapORTHO_X = False
        ClGlobal.edificio.SnapORTHO = False
        ClGlobal.edificio.SnapOGGETTI = False
        ClGlobal.edificio.SnapMagnete = False
        ClGlobal.edificio.SnapGUIDE = False
        ClGlobal.edificio.SnapGriglia = False
        ClGlobal.edificio.SnapDXF = False
        ClGlobal.edificio.SnapVICINO = False

        Call Snap_Prepara(Me, e)

    End Sub
    ''' <summary>
    ''' The options form starts from the drawing control's current snap mode. On OK, the building's
    ''' snap set is replaced by a new Snapss(True), and Ig1 reselects its snaps according to the
    ''' mode.
    ''' </summary>
    Private Sub Snap_Opzioni(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim fFormOpzioni As New TERMOLOG.IG.frmOpzioniSnaps

        fFormOpzioni.ModoCorrente = Ig1.Snap_GetId
        ' ShowDialog returns a DialogResult, and only an OK result rebuilds the snap set.
        If fFormOpzioni.ShowDialog = DialogResult.OK Then
            ClGlobal.edificio.GliSnaps = New Snapss(True)
            Ig1.Snap_SelezionaInBaseAlModo()


        End If
    End Sub
    ''' <summary>
    ''' Only the drawing mode is changed here. The IG control then takes the grid origin from the
    ''' first left click and the direction from the second, as the help text describes.
    ''' </summary>
    Private Sub Snap_grigliagenerica()
        frmHelpFast.GetHelp("Definisce una griglia generica<br/><br/>1. Definisci l'origine della griglia con un <b>CLIC SINISTRO</b><br/>2. Concludi definendo la direzione con un altro<b>CLIC SINISTRO</b>", frmHelpFast.E_HELP.Help_griglia_generica, True)
        Ig1.Modo_Cambia(IG.IG.E_MODO.GrigliaGen)

    End Sub
    Private Sub Snap_grigliaReset()
        ' The grid is restored by the drawing control and then redrawn without a full reload.
        Ig1.Impianti_ResetGriglia()
        Ig1.Aggiorna(False)


    End Sub

#End Region

    ''' <summary>
    ''' One handler serves five calculation buttons. CalcoloCheckPassi runs first for all of them,
    ''' then Select Case True picks the branch for the button that raised the event. Errors are
    ''' ignored throughout.
    ''' </summary>
    Private Sub btnImpianto_Calcolo_Click(sender As Object, e As EventArgs) Handles btnImpianto_Calcolo_Scenario.Click, btnImpianto_Calcolo_ProgettaEConsolida.Click, btnImpianto_Calcolo_Opzioni.Click, btnImpianto_Calcolo_Verifica.Click, btnImpianto_Calcolo_Progetto.Click
        On Error Resume Next
        Call CalcoloCheckPassi()


        Select Case True
            Case sender Is btnImpianto_Calcolo_Opzioni
                calcoloOpzioni()

            Case sender Is btnImpianto_Calcolo_Progetto
                CalcoloSenzaRisultati(False, False)

            ' After the calculation, the computed sizing of each terminal unit is frozen as an
            ' imposed step. Radiators and fan coils keep their numElementi, panels keep their
            ' PassoDiCalcolo, and every other object in collOggetti is left unchanged.
            Case sender Is btnImpianto_Calcolo_ProgettaEConsolida
                CalcoloSenzaRisultati(False, False)
                For i As Integer = 0 To Ig1.pImpianto.collOggetti.Count - 1
                    Select Case True
                        Case Ig1.pImpianto.collOggetti(i).isRadiatore
                            ' The item from collOggetti is assigned straight to the typed
                            ' variable, relying on an implicit cast that is valid because
                            ' isRadiatore was checked first.
                            Dim Rad As clRadiatore = Ig1.pImpianto.collOggetti(i)
                            Rad.ImponiPasso = True
                            Rad.PassoImposto = Rad.numElementi
                        Case Ig1.pImpianto.collOggetti(i).isPannello
                            Dim pann As clPannello = Ig1.pImpianto.collOggetti(i)
                            pann.ImponiPasso = True
                            pann.PassoImposto = pann.PassoDiCalcolo
                        Case Ig1.pImpianto.collOggetti(i).isVentilConvettore
                            Dim vent As clVentilconvettore = Ig1.pImpianto.collOggetti(i)
                            vent.imponiPasso = True
                            vent.PassoImposto = vent.numElementi
                        Case Else
                    End Select
                Next

            Case sender Is btnImpianto_Calcolo_Verifica
                ' Verification runs its own checks and then a calculation with the first flag
                ' True. The modal frmVerifica shares the same Ig1, and its VisualizzaElemento
                ' event goes to the results handler so that an element can be shown from the
                ' dialog.
                CalcoloCheckVerifica()
                CalcoloSenzaRisultati(True, False)
                Dim frmVerifiche As New frmVerifica

                frmVerifiche.Ig1 = Ig1
                AddHandler frmVerifiche.VisualizzaElemento, AddressOf ctrRisultatiCalcolo1_VisualizzaElemento

                frmVerifiche.ShowDialog()

            Case sender Is btnImpianto_Calcolo_Scenario
                CalcoloScenario()
        End Select
    End Sub
    Private Sub Ig1_ViewStrutture(sender As Object, e As Strumenti.EventArgsImpianti) Handles Ig1.ViewStrutture
        On Error Resume Next


        ' The id chooses the dialog. Zero opens the archive list of floor structures, a positive
        ' id opens the design form for that structure, and a negative id opens the design form
        ' with id 0.
        If e.id = 0 Then
            Dim frmGestione As New Termolog.frmView(Programma.Nome_db, Nothing, Nothing, Termolog.frmView.ETIPOSTRUTTURA.OPACA_PAVIMENTO, Me, "")
            frmGestione.ShowDialog()

        ElseIf e.id > 0 Then
            Dim frmPavimento As New Termolog.frm_Progetta(Me.FolderTemp, e.id, "Pavimento", Programma.Nome_db, Nothing, Me, False, Nothing, False, Nothing, "", "")
            frmPavimento.ShowDialog()


        Else
            Dim frmPavimento As New Termolog.frm_Progetta(Me.FolderTemp, 0, "Pavimento", Programma.Nome_db, Nothing, Me, False, Nothing, False, Nothing, "", "")
            frmPavimento.ShowDialog()


        End If

    End Sub
    Private Sub Ig1_ViewGeneratori(sender As Object, e As Strumenti.EventArgsImpianti) Handles Ig1.ViewGeneratori
        On Error Resume Next
        ' For zero or positive ids, the generator archive opens in selection mode and the chosen
        ' Id is stored in Ig1.idDBSelezionato. For a negative id, the archive is only browsed and
        ' nothing is written back.
        If e.id = 0 Then
            Dim fEleArc As New frmView(frmView.E_VIEW.GENERATORI)
            fEleArc.Seleziona = True
            fEleArc.ShowDialog()
            Ig1.idDBSelezionato = fEleArc.Id

        ElseIf e.id > 0 Then
            Dim fEleArc As New frmView(frmView.E_VIEW.GENERATORI)
            fEleArc.Seleziona = True
            fEleArc.ShowDialog()
            Ig1.idDBSelezionato = fEleArc.Id
        Else

            Dim fEleArc As New frmView(frmView.E_VIEW.GENERATORI)
            fEleArc.ShowDialog()


        End If

    End Sub
    ''' <summary>
    ''' This follows the same id rule as Ig1_ViewGeneratori, with the archive kind taken from
    ''' e.Cosa. This handler has no On Error Resume Next, so exceptions from the form reach the
    ''' caller.
    ''' </summary>
    Private Sub Ig1_ViewElementoArchivio(sender As Object, e As EventArgsImpianti) Handles Ig1.ViewElementoArchivio
        If e.id = 0 Then
            Dim fEleArc As New frmView(e.Cosa)
            fEleArc.Seleziona = True
            fEleArc.ShowDialog()
            Ig1.idDBSelezionato = fEleArc.Id

        ElseIf e.id > 0 Then
            Dim fEleArc As New frmView(e.Cosa)
            fEleArc.Seleziona = True
            fEleArc.ShowDialog()
            Ig1.idDBSelezionato = fEleArc.Id
        Else

            Dim fEleArc As New frmView(e.Cosa)
            fEleArc.ShowDialog()


        End If
    End Sub
    Private Sub Ig1_ViewLocali(sender As Object, e As Strumenti.EventArgsImpianti) Handles Ig1.ViewLocali
        On Error Resume Next

        ' The dispersion form works on the current level only, identified by the GUID of the level
        ' at Ig1.Livelli_LivelloCorrente.
        Dim fCDL As New frmCalcoloDispersioniLocali(Me.FolderTemp, Ig1.pImpianto, Ig1.pEdificio, Ig1.pEdificio.Livelli(Ig1.Livelli_LivelloCorrente).GUID, "")
        If fCDL.ShowDialog = DialogResult.Yes Then
            'qui ho armonizzato anche il nome locare/corpo\ parete
            ArmonizzaNomiLocali()
        End If

    End Sub
    Private Sub Ig1_ViewTubiInSezione(sender As Object, e As EventArgsImpianti) Handles Ig1.ViewTubiInSezione


        On Error Resume Next

        Dim f As New frmScegliPavimento
        ' Depth travels in metres in the event and in millimetres in the form. For example,
        ' Valore1 = 0.05 becomes 50 here and is divided by 1000 again on OK.
        f.ProfonditaPosaPannello = e.Valore1 * 1000
        f.DiametroPannello = e.Valore2
        f.PassoPannello = e.Valore3
        ' The form receives a new Opaca carrying only the id, and SoloAnteprima = True opens the
        ' form in preview mode.
        Dim ele As New Archivi.Elementi.Opaca
        ele.Id = e.id
        f.Struttura = ele
        f.Id = e.id
        f.SoloAnteprima = True

        If f.ShowDialog = DialogResult.OK Then
            Ig1.pImpianto.ProfonditaPannello = f.ProfonditaPosaPannello / 1000
            ' The floor id is copied only when the form still holds a structure. The depth,
            ' however, is always written on OK.
            If Not f.Struttura Is Nothing Then Ig1.pImpianto.iddbPavimento = f.Struttura.Id
            ' The drawing control keeps its own copy of the depth, so it is updated from the plant
            ' value.
            Ig1.ProfPannello = Ig1.pImpianto.ProfonditaPannello
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its values have been read.
        f.Dispose()

    End Sub



    Private Sub btnImpianto_Tubo_Click(sender As Object, e As EventArgs) Handles btnImpianto_Tubo.Click
        On Error Resume Next
        ' The Tag records which pipe command to repeat. In Visual Basic, CStr of an unset Tag
        ' gives "", which opens the dropdown. The value "1" repeats the supply pipe command, "2"
        ' repeats the normal pipe command, and any other value does nothing.
        Select Case CStr(Me.btnImpianto_Tubo.Tag)
            Case ""

                btnImpianto_Tubo.Expanded = True
            Case "1"

                btnImpianto_Tubo_Adduzione.RaiseClick()
            Case "2"

                btnImpianto_Tubo_Normale.RaiseClick()
            Case Else

        End Select

    End Sub
    Private Sub btnImpianto_Tubo_Adduzione_Click(sender As Object, e As EventArgs) Handles btnImpianto_Tubo_Adduzione.Click
        On Error Resume Next
        ' The help popup explains the left-click, right-click and Ctrl+Z sequence before the
        ' drawing control switches to supply-pipe mode.
        frmHelpFast.GetHelp("Disegna un'adduzione<br/><br/>1. Clicca in sequenza i vertici dell'adduzione con un <b>CLIC SINISTRO</b><br/>2. Concludi con <b>CLIC DESTRO</b><br/>3. <b>Ctrl+Z</b> per eliminare l'ultimo punto inserito", frmHelpFast.E_HELP.Help_TuboAdduzione, True)
        Ig1.Modo_Cambia(IG.IG.E_MODO.TuboAdduzione)
        ' The parent pipe button is checked so that it shows a pipe tool is active.
        Me.btnImpianto_Tubo.Checked = True
    End Sub


#Region "Variabili di classe"


#End Region

End Class

End Namespace
