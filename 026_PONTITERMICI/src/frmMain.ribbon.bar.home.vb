' These are the click and check handlers for the main form's ribbon: file commands, help and
' licence, the drawing tools, view modes, and the application-menu entries. Most handlers forward
' straight to the drawing control ctrDisegno1, to the form's IO_ routines or to helper modules.
' Handlers that change geometry themselves follow one order: Undo_Push, then change
' Globale.ilPonte (the current thermal-bridge model), then Disegna to redraw, then set
' ctrCalcolo1.CalcolaSubito to ask for a new calculation. The shared pEsci flag stops the
' view-mode handlers from re-entering each other while they change the Checked states of sibling
' buttons.
Imports DevComponents.DotNetBar
Imports RensaTra.functions
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Strumenti

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm


#Region "icon tab: Home"


#End Region


#Region "icon tab: Home  group: file"

    ''' <summary>
    ''' Plain save passes False to IO_Salva. The save-as handler btnSupertab_SalvaConNome passes
    ''' True, and that argument is the only difference between the two commands.
    ''' </summary>
    Private Sub btnTop_Salva_Click(sender As Object, e As EventArgs) Handles btnTop_Salva.Click
        IO_Salva(False)
    End Sub


    Private Sub btnHome_New_Click(sender As Object, e As EventArgs) Handles btnHome_New.Click
        IO_Nuovo(False)
    End Sub

    Private Sub btnHome_Opzioni_Click(sender As Object, e As EventArgs) Handles btnHome_Opzioni.Click
        ' Any error while building or showing the options dialog is ignored, so the click simply
        ' does nothing.
        On Error Resume Next
        Using f1 As New frmOpzioni
            f1.ShowDialog()
        End Using
    End Sub


    Private Sub btnInfoProgramma_Click(sender As Object, e As EventArgs) Handles btnHome_softwarea.Click
        Programma.Home_LanciaInfoProgramma(pVersioneDEMO)
    End Sub


    Private Sub btnLicenza_Click(sender As Object, e As EventArgs) Handles btnHome_License.Click
        ' The wait cursor covers the licence check. Application.Exit only starts the shutdown and
        ' returns, so the cursor is still reset on the line after the If.
        Me.Cursor = Cursors.WaitCursor
        ' A True result from Licenza closes the program. The application-menu licence handler
        ' further down calls the same routine but ignores its result.
        If Abilitazione.Licenza() Then
            Application.Exit()
        End If
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub btnManuale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome_Manuale.Click
        ' The manual is looked up by a fixed file name inside the folder returned by
        ' Programma.Folder_Manuale.
        Supporto.Supporto_LanciaManuale(Path.Combine(Programma.Folder_Manuale(), "Manuale_PONTI_TERMICI_FEM.pdf"))
    End Sub


    Private Sub btnNews_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome_NewsSito.Click
        ' The argument chooses the page: True shows the news here, and False shows the FAQ in the
        ' next handler.
        faqNews.MostraFAQNEWS(True)
    End Sub


    Private Sub btnHome_FreqAQ_Click(sender As Object, e As EventArgs) Handles btnHome_FreqAQ.Click
        faqNews.MostraFAQNEWS(False)
    End Sub


    Private Sub btnHome_Videocorso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome_Videocorso.Click
        Supporto.AvviaVideoCorso()
    End Sub


    Private Sub btn_New_Contabilizzazione_Click(sender As Object, e As EventArgs) Handles btn_New_Contabilizzazione.Click

    End Sub

    Private Sub btnHome_Open_Click(sender As Object, e As EventArgs) Handles btnHome_Open.Click
        ' Empty strings and False give IO_Apri no preset file. The application-menu Open entry
        ' makes the same call.
        IO_Apri("", False, "")
    End Sub
    Private Sub btnRelazione_Anagrafica_Click(sender As Object, e As EventArgs) Handles btnRelazione_Anagrafica.Click
        Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)
    End Sub

#End Region


#Region "icon tab: home  group: strumenti"


    Private Sub btnDisegno_Strumenti_Unisci_Click(sender As Object, e As EventArgs) Handles btnDisegno_Strumenti_Unisci.Click
        Me.ctrDisegno1.UnisciPoligoni()
    End Sub

    Private Sub btnDisegno_Strumenti_Taglia_Click(sender As Object, e As EventArgs) Handles btnDisegno_Strumenti_Taglia.Click
        ' This sets the same two-point cut mode as btnDisegno_Strumenti_Taglia_due. The one-point
        ' variant uses TagliaPoligono.
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.TagliaPoligonoDuePunti
    End Sub

    Private Sub btnDisegno_Strumenti_Taglia_due_Click(sender As Object, e As EventArgs) Handles btnDisegno_Strumenti_Taglia_due.Click
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.TagliaPoligonoDuePunti
    End Sub

    Private Sub btnDisegno_Strumenti_Taglia_uno_Click(sender As Object, e As EventArgs) Handles btnDisegno_Strumenti_Taglia_uno.Click
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.TagliaPoligono
    End Sub

    Private Sub btnDisegno_Strumenti_Taglia_segmento_Click(sender As Object, e As EventArgs) Handles btnDisegno_Strumenti_Taglia_segmento.Click
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.TagliaSegmento
    End Sub

    Private Sub btnDisegno_disegna_Poligono_Click(sender As Object, e As EventArgs) Handles btnDisegno_disegna_Poligono.Click
    End Sub


    Private Sub btnDisegno_disegna_Poligono_Qualunque_Click(sender As Object, e As EventArgs) Handles btnDisegno_disegna_Poligono_Qualunque.Click
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.Poligono
    End Sub


    Private Sub btnDisegno_disegna_Poligono_rettangolo_Click(sender As Object, e As EventArgs) Handles btnDisegno_disegna_Poligono_rettangolo.Click
        'def editing
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.disegnaRettangolo
    End Sub

    ''' <summary>
    ''' The parent Estendi button and its Estendi_Estendi sub-item share this handler, so both start
    ''' the extend mode.
    ''' </summary>
    Private Sub btnDisegno_Estendi_Click(sender As Object, e As EventArgs) Handles btnDisegno_Estendi.Click, btnDisegno_Estendi_Estendi.Click
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.Estendi
    End Sub

    ''' <summary>
    ''' One handler serves all five snap toggles and rebuilds the whole Snap value each time, so the
    ''' order of clicks does not matter.
    ''' </summary>
    Private Sub btnDisegno_Snap_Disegno_CheckedChanged(sender As Object, e As EventArgs) Handles btnDisegno_Snap_Vicino.CheckedChanged, btnDisegno_Snap_Disegno.CheckedChanged, btnDisegno_Snap_Griglia.CheckedChanged, btnDisegno_Snap_XY.CheckedChanged, btnDisegno_Snap_Ortho.CheckedChanged
        On Error Resume Next
        ' The check on ctrDisegno1 covers CheckedChanged events that fire before the drawing
        ' control exists.
        If Me.ctrDisegno1 Is Nothing Then Exit Sub
        ' The value is reset to Nessuno first. Punti is then assigned rather than ORed, and the
        ' remaining flags are ORed on top. For example, with only Griglia and Ortho checked the
        ' result is Nessuno Or Griglia Or Ortho.
        Me.ctrDisegno1.Snap = ctrDisegno.E_SNAP.Nessuno
        If Me.btnDisegno_Snap_Disegno.Checked Then Me.ctrDisegno1.Snap = ctrDisegno.E_SNAP.Punti
        If Me.btnDisegno_Snap_Griglia.Checked Then Me.ctrDisegno1.Snap = Me.ctrDisegno1.Snap Or ctrDisegno.E_SNAP.Griglia
        If Me.btnDisegno_Snap_Ortho.Checked Then Me.ctrDisegno1.Snap = Me.ctrDisegno1.Snap Or ctrDisegno.E_SNAP.Ortho
        If Me.btnDisegno_Snap_XY.Checked Then Me.ctrDisegno1.Snap = Me.ctrDisegno1.Snap Or ctrDisegno.E_SNAP.XY
        If Me.btnDisegno_Snap_Vicino.Checked Then Me.ctrDisegno1.Snap = Me.ctrDisegno1.Snap Or ctrDisegno.E_SNAP.Vicino
    End Sub


    Private Sub btnDisegno_Disegna_Infittimento_Click(sender As Object, e As EventArgs) Handles btnDisegno_Disegna_Infittimento.Click
        ' These ribbon buttons fire the drawing control's own context-menu items, so the ribbon
        ' and the right-click menu run the same code.
        Me.ctrDisegno1.AggiungiInfittimentoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnDisegno_Disegna_CC_Click(sender As Object, e As EventArgs) Handles btnDisegno_Disegna_CC.Click
        Me.ctrDisegno1.AggiungiCondizioneAlContornoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnDisegno_Callout_Click(sender As Object, e As EventArgs) Handles btnDisegno_Callout.Click
        Me.ctrDisegno1.AggiungiCalloutToolStripMenuItem.PerformClick()
    End Sub


    Private Sub btnDisegno_Misura_Click(sender As Object, e As EventArgs) Handles btnDisegno_Misura.Click
        Me.ctrDisegno1.MisuraLaDistanzaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnDisegno_Misurau_Click(sender As Object, e As EventArgs) Handles btnDisegno_MisuraU.Click
        Me.ctrDisegno1.MisuraLaTrasmittanzaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnDisegno_Testo_Click(sender As Object, e As EventArgs) Handles btnDisegno_Testo.Click
        Me.ctrDisegno1.AggiungiCommentoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnDisegno_SalvaImg_Click(sender As Object, e As EventArgs) Handles btnDisegno_SalvaImg.Click
        ' salvaImg, Print and StampaSuStampante are methods of the drawing control. This form only
        ' forwards the clicks to them.
        Me.ctrDisegno1.salvaImg()
    End Sub


    Private Sub btnDisegno_CC_Inverti_Click(sender As Object, e As EventArgs) Handles btnDisegno_CC_Inverti.Click
        On Error Resume Next
        ' The undo snapshot is pushed before InvertiCC changes the model, so the inversion can be
        ' undone.
        Me.ctrDisegno1.Undo_Push(True)
        PonteTermicoFEMHelper.InvertiCC(Globale.ilPonte)
        Me.ctrDisegno1.Disegna(True)
        ' ctrCalcolo1 may be Nothing, so the recalculation request is guarded.
        If Me.ctrCalcolo1 IsNot Nothing Then Me.ctrCalcolo1.CalcolaSubito = True
    End Sub

    Private Sub btnDisegno_CC_Opzioni_Click(sender As Object, e As EventArgs) Handles btnDisegno_CC_Opzioni.Click
        On Error Resume Next
        ' The drawing is refreshed only when Opzioni_Mostra returns True. Refreshing is done by
        ' clicking the control's own btnAggiorna button.
        If Opzioni_Mostra(False, False) Then
            Me.ctrDisegno1.btnAggiorna.PerformClick()
        End If
    End Sub


    Private Sub btnDisegno_Stampa_Raster_Click(sender As Object, e As EventArgs) Handles btnDisegno_Stampa_Raster.Click
        Me.ctrDisegno1.Print()
    End Sub

    Private Sub btnDisegno_Stampa_Vector_Click(sender As Object, e As EventArgs) Handles btnDisegno_Stampa_Vector.Click
        Me.ctrDisegno1.StampaSuStampante()
    End Sub

    ''' <summary>
    ''' The wizard builds a new model in a dialog. OK replaces Globale.ilPonte with a clone of the
    ''' wizard's result. Ignore starts a DXF import instead. Abort opens a file and leaves. Any
    ''' other result leaves with nothing changed.
    ''' </summary>
    Private Sub btnDisegno_Wizard_Click(sender As Object, e As EventArgs) Handles btnDisegno_Wizard.Click
        On Error Resume Next
        Using pop As New frmWizard
            pop.ProgettoCorrente = ProgettoCorrente
            pop.nomeDB = pNomeDB
            pop.AvviatoDaProgettistaOCertificatore = pAvviatoDaProgettistaOCertificatore
            pop.Owner = Me
            ' The location comes from the .rel file when the form was given one. Otherwise it
            ' comes from the general options, and Milano/MI is the fallback when those are empty.
            If pNomeDB <> "" AndAlso pNomeDB.ToLower.EndsWith(".rel") Then
                Dim Prov As String = String.Empty
                Dim DatiClimaticiProvincia As Boolean = False
                ' getComune returns the town and fills Prov and DatiClimaticiProvincia through its
                ' arguments.
                Dim c1 As String = clProgetto.getComune(pNomeDB, Prov, DatiClimaticiProvincia)
                pop.Comune = c1
                pop.Provincia = Prov
                pop.DatiClimaticiProvincia = DatiClimaticiProvincia
            Else
                If Programma.opzioniGenerali.Comune.Comune <> "" Then
                    pop.Comune = Programma.opzioniGenerali.Comune.Comune
                    pop.Provincia = Programma.opzioniGenerali.Comune.Provincia
                Else
                    pop.Comune = "Milano"
                    pop.Provincia = "MI"
                End If
            End If
            ' The wizard opens in edit mode when the current model already has polygons.
            pop.Modifica = IIf(Globale.ilPonte.Poligoni.Count = 0, False, True)
            If pop.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim GUID As String = ""
                ' The GUID is read before ilPonte is replaced, so it can be put back on the new
                ' model in the launched mode.
                If pAvviatoDaProgettistaOCertificatore Then
                    GUID = Globale.ilPonte.GUID
                End If
                Globale.ilPonte = CType(pop.PonteTermico.Clone(), PonteTermicoFEM)
                ' Default materials are reset to a fresh object before CaricaDefaultMateriali
                ' reloads them.
                Globale.iMaterialiDefault = New PonteTermicoFEM_DefaultMateriali

                If pAvviatoDaProgettistaOCertificatore Then
                    Globale.ilPonte.GUID = GUID
                End If

                CaricaDefaultMateriali()
                If pAvviatoDaProgettistaOCertificatore Then
                    Dim pathPonte As String = Globale.ilPonte.Nome
                    If pathPonte <> "" Then
                        ' Candidate names are checked in the folder that contains FolderTemp, not
                        ' in FolderTemp itself.
                        Dim pathPonte_cart As String = IO.Path.GetDirectoryName(FolderTemp)
                        Dim pathPonte_agg As String = ""
                        ' The loop finds the first free name. It tries Nome, then "Nome 1", "Nome
                        ' 2" and so on, and appends the first suffix whose path has no existing
                        ' file. Example: if "Muro" exists but "Muro 1" does not, Nome becomes
                        ' "Muro 1". If all 10001 candidates exist, the name is left unchanged.
                        For i1 As Integer = 0 To 10000
                            If i1 <> 0 Then pathPonte_agg = " " & i1.ToString
                            pathPonte = IO.Path.Combine(pathPonte_cart, Globale.ilPonte.Nome & pathPonte_agg)
                            If Not IO.File.Exists(pathPonte) Then
                                Globale.ilPonte.Nome &= pathPonte_agg
                                Exit For
                            End If
                        Next
                    End If
                End If
                If Me.ctrCalcolo1 IsNot Nothing Then Me.ctrCalcolo1.CalcolaSubito = True
            Else
                If pop.DialogResult = Windows.Forms.DialogResult.Ignore Then
                    ' After a DXF import, execution falls through to the regenerate and mode-reset
                    ' steps below, just as it does after OK.
                    ctrDisegno1.Importa_DXF("")
                ElseIf pop.DialogResult = Windows.Forms.DialogResult.Abort Then
                    IO_Apri("", False, "")
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End Using
        ' These steps run only when the wizard returned OK or Ignore. The display is
        ' regenerated and the form is marked as an open, unmodified project.
        If Me.ctrDisegno1 IsNot Nothing Then Me.ctrDisegno1.Stato = ctrDisegno.E_STATO.Rigenera
        Me.Modo = E_MODO.E_PROGETTO_APERTO
        ' In standalone use the stored file name is cleared. When the program was launched by
        ' Progettista or Certificatore, the stored name is kept.
        If Not pAvviatoDaProgettistaOCertificatore Then
            Globale.nomeFilePontiTermici = ""
        End If
        Me.Modo_Cambia()

        Me.Modo_AggiornaCaption()
        TABDisegno.RaiseClick()
        ' Modificato is cleared last, after Modo_Cambia, the caption update and the tab switch
        ' have run.
        Me.Modificato = False
    End Sub

#End Region


    ''' <summary>
    ''' The five view buttons behave like radio buttons. pEsci is raised before the siblings are
    ''' unchecked, so their own CheckedChanged handlers return at once instead of starting another
    ''' redraw.
    ''' </summary>
    Private Sub btnDisegno_Visualizza_ColoriReali_CheckedChanged(sender As Object, e As EventArgs) Handles btnDisegno_Visualizza_ColoriReali.CheckedChanged
        If pEsci OrElse Me.ctrDisegno1 Is Nothing Then Exit Sub
        pEsci = True
        Me.btnDisegno_Visualizza_NonAssegnati.Checked = False
        ' This button is set back to True even when the event came from the user unchecking it, so
        ' one view mode always stays selected.
        Me.btnDisegno_Visualizza_ColoriReali.Checked = True
        Me.btnDisegno_Visualizza_ColoriLambda.Checked = False
        Me.btnDisegno_Visualizza_ColoriMu.Checked = False
        Me.btnDisegno_Visualizza_ColoriWireFrame.Checked = False
        Me.ctrDisegno1.Visualizza = ctrDisegno.E_COSA_VISUALIZZO.coloriReali
        Me.ctrDisegno1.Disegna(True)
        ' The transparency slider is usable only in the colour views. The wireframe and unassigned
        ' views disable it.
        Me.SliderItem1.Enabled = True
        pEsci = False
    End Sub


    Private Sub btnDisegno_Visualizza_ColoriLambda_CheckedChanged(sender As Object, e As EventArgs) Handles btnDisegno_Visualizza_ColoriLambda.CheckedChanged
        If pEsci OrElse Me.ctrDisegno1 Is Nothing Then Exit Sub
        pEsci = True
        Me.btnDisegno_Visualizza_NonAssegnati.Checked = False
        Me.btnDisegno_Visualizza_ColoriReali.Checked = False
        Me.btnDisegno_Visualizza_ColoriLambda.Checked = True
        Me.btnDisegno_Visualizza_ColoriMu.Checked = False
        Me.btnDisegno_Visualizza_ColoriWireFrame.Checked = False
        Me.ctrDisegno1.Visualizza = ctrDisegno.E_COSA_VISUALIZZO.coloriLambda
        Me.ctrDisegno1.Disegna(True)
        Me.SliderItem1.Enabled = True
        pEsci = False
    End Sub


    Private Sub btnDisegno_Visualizza_ColoriMu_CheckedChanged(sender As Object, e As EventArgs) Handles btnDisegno_Visualizza_ColoriMu.CheckedChanged
        If pEsci OrElse Me.ctrDisegno1 Is Nothing Then Exit Sub
        pEsci = True
        Me.btnDisegno_Visualizza_NonAssegnati.Checked = False
        Me.btnDisegno_Visualizza_ColoriReali.Checked = False
        Me.btnDisegno_Visualizza_ColoriLambda.Checked = False
        Me.btnDisegno_Visualizza_ColoriMu.Checked = True
        Me.btnDisegno_Visualizza_ColoriWireFrame.Checked = False
        Me.ctrDisegno1.Visualizza = ctrDisegno.E_COSA_VISUALIZZO.coloriMu
        Me.ctrDisegno1.Disegna(True)
        Me.SliderItem1.Enabled = True
        pEsci = False
    End Sub


    Private Sub btnDisegno_Visualizza_ColoriWireFrame_CheckedChanged(sender As Object, e As EventArgs) Handles btnDisegno_Visualizza_ColoriWireFrame.CheckedChanged
        If pEsci OrElse Me.ctrDisegno1 Is Nothing Then Exit Sub
        pEsci = True
        Me.btnDisegno_Visualizza_NonAssegnati.Checked = False
        Me.btnDisegno_Visualizza_ColoriReali.Checked = False
        Me.btnDisegno_Visualizza_ColoriLambda.Checked = False
        Me.btnDisegno_Visualizza_ColoriMu.Checked = False
        Me.btnDisegno_Visualizza_ColoriWireFrame.Checked = True
        Me.ctrDisegno1.Visualizza = ctrDisegno.E_COSA_VISUALIZZO.wireframe
        Me.ctrDisegno1.Disegna(True)
        ' Wireframe has no filled colours, so the transparency slider is disabled.
        Me.SliderItem1.Enabled = False
        pEsci = False
    End Sub

    Private Sub btnDisegno_Visualizza_NonAssegnati_CheckedChanged(sender As Object, e As EventArgs) Handles btnDisegno_Visualizza_NonAssegnati.CheckedChanged
        If pEsci OrElse Me.ctrDisegno1 Is Nothing Then Exit Sub
        pEsci = True
        Me.btnDisegno_Visualizza_ColoriReali.Checked = False
        Me.btnDisegno_Visualizza_ColoriLambda.Checked = False
        Me.btnDisegno_Visualizza_ColoriMu.Checked = False
        Me.btnDisegno_Visualizza_ColoriWireFrame.Checked = False
        Me.btnDisegno_Visualizza_NonAssegnati.Checked = True
        Me.ctrDisegno1.Visualizza = ctrDisegno.E_COSA_VISUALIZZO.nonassegnati
        Me.ctrDisegno1.Disegna(True)
        ' The unassigned view also disables the slider, like wireframe.
        Me.SliderItem1.Enabled = False
        pEsci = False
    End Sub

    Private Sub SliderItem1_ValueChanged(sender As Object, e As EventArgs) Handles SliderItem1.ValueChanged
        ' The same pEsci guard keeps slider changes from re-entering while a view handler is
        ' running.
        If pEsci OrElse Me.ctrDisegno1 Is Nothing Then Exit Sub
        pEsci = True
        ' Moving the slider also switches the drawing control back to selection mode before the
        ' new transparency is applied and the drawing is redrawn.
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona
        Me.ctrDisegno1.Semitrasparenza = SliderItem1.Value
        Me.ctrDisegno1.Disegna(True)
        pEsci = False
    End Sub


    Private Sub btnDisegno_Seleziona_Uno_Click(sender As Object, e As EventArgs) Handles btnDisegno_Seleziona_Uno.Click
        btnDisegno_Seleziona.Checked = True
        btnDisegno_Seleziona_Uno.Checked = True
        ' Single selection clears the current selection first. Select-all keeps the parent
        ' Seleziona button checked and selects every object.
        Me.ctrDisegno1.DeSelectAll()
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona
    End Sub

    Private Sub btnDisegno_Seleziona_Tutto_Click(sender As Object, e As EventArgs) Handles btnDisegno_Seleziona_Tutto.Click
        btnDisegno_Seleziona.Checked = True
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona
        Me.ctrDisegno1.SelectAll()
    End Sub

    Private Sub btnDisegno_Elimina_Click(sender As Object, e As EventArgs) Handles btnDisegno_Elimina.Click
        Me.ctrDisegno1.SelectDelete()
    End Sub

    Private Sub btnDisegno_Modifica_Click(sender As Object, e As EventArgs) Handles btnDisegno_Modifica.Click
        Me.ctrDisegno1.CliccaModifica()
    End Sub
    'trasla
    Private Sub btnDisegno_Trasla_PuntoPunto_Click(sender As Object, e As EventArgs) Handles btnDisegno_Trasla_PuntoPunto.Click
        Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.TraslaPerPunto
    End Sub

    Private Sub btnDisegno_btnDisegno_Trasla_Dati(sender As Object, e As EventArgs) Handles btnDisegno_Trasla_Dati.Click
        ' Trasla(True) moves the selection by entered data. The point-to-point variant above works
        ' through the TraslaPerPunto editing mode instead.
        Me.ctrDisegno1.Trasla(True)
    End Sub

    ''' <summary>
    ''' Three buttons share this handler. Ruota_90 uses -90 degrees, Ruota_meno90 uses +90, and
    ''' Ruota_Angolo passes 0 with frmAngolo set to True, which is passed on to Ruota.
    ''' </summary>
    Private Sub btnDisegno_Ruota_90_Click(sender As Object, e As EventArgs) Handles btnDisegno_Ruota_90.Click, btnDisegno_Ruota_meno90.Click, btnDisegno_Ruota_Angolo.Click
        On Error Resume Next
        Dim Angolo As Double = -90
        If sender Is Me.btnDisegno_Ruota_meno90 Then Angolo = 90
        Dim frmAngolo As Boolean = (sender Is btnDisegno_Ruota_Angolo)
        If frmAngolo Then Angolo = 0
        ' When Selezione_TrasferisciSelezione returns True, the rotation becomes an interactive
        ' RuotaPerPunto mode with the angle preset. Otherwise Ruota applies it at once.
        If Me.ctrDisegno1.Selezione_TrasferisciSelezione Then
            Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.RuotaPerPunto
            Me.ctrDisegno1.AngoloRotazione = Angolo
        Else
            Me.ctrDisegno1.Ruota(Angolo, frmAngolo)
        End If
    End Sub

    Private Sub btnDisegno_Specchia_X_Click(sender As Object, e As EventArgs) Handles btnDisegno_Specchia_X.Click, btnDisegno_Specchia_Y.Click, btnDisegno_Specchia_45.Click, btnDisegno_Specchia_meno_45.Click, btnDisegno_Specchia_Generico.Click
        On Error Resume Next
        ' With a selection, every mirror button only sets an interactive editing mode. Without
        ' one, every button except Generico mirrors the whole model at once.
        If Me.ctrDisegno1.HoSelezione Then
            Select Case True
                Case sender Is btnDisegno_Specchia_Generico
                    Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.SPECCHIA_GENERICO
                Case sender Is btnDisegno_Specchia_X
                    Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.SPECCHIA_X
                Case sender Is btnDisegno_Specchia_Y
                    Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.SPECCHIA_Y
                Case sender Is btnDisegno_Specchia_45
                    Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.SPECCHIA_QUARANTACINQUE
                Case sender Is btnDisegno_Specchia_meno_45
                    Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.SPECCHIA_MENOQUARANTACINQUE
            End Select
        Else
            If sender Is btnDisegno_Specchia_Generico Then
                Me.ctrDisegno1.Editing = ctrDisegno.E_EDITING.SPECCHIA_GENERICO
            Else

                Dim px As Double, py As Double
                ' The snapshot is pushed before any change. The model is then mirrored about a
                ' line through its centroid (px, py).
                Me.ctrDisegno1.Undo_Push(True)
                PonteTermicoFEMHelper.BaricentroPonte(Globale.ilPonte, px, py)
                Select Case True
                    Case sender Is btnDisegno_Specchia_X
                        ' The second point (px + 1, py) makes the mirror line horizontal. In the
                        ' next case, (px, py + 1) makes it vertical.
                        PonteTermicoFEMHelper.SpecchiaPonteGenerico(Globale.ilPonte, px, py, px + 1, py, False)
                    Case sender Is btnDisegno_Specchia_Y
                        PonteTermicoFEMHelper.SpecchiaPonteGenerico(Globale.ilPonte, px, py, px, py + 1, False)
                    Case Else
                        ' A mirror about the vertical line, followed by a ±90-degree rotation
                        ' about the centroid, equals a single mirror about a diagonal through the
                        ' centroid. Specchia_meno_45 uses +90 and Specchia_45 uses -90.
                        Dim ang As Double = IIf(sender Is btnDisegno_Specchia_meno_45, 90, -90)
                        PonteTermicoFEMHelper.BaricentroPonte(Globale.ilPonte, px, py)
                        PonteTermicoFEMHelper.SpecchiaPonteGenerico(Globale.ilPonte, px, py, px, py + 1, False)
                        PonteTermicoFEMHelper.BaricentroPonte(Globale.ilPonte, px, py)
                        PonteTermicoFEMHelper.RuotaPonte(Globale.ilPonte, px, py, ang, False)
                End Select

                Me.ctrDisegno1.Disegna(True)
                ' After the model changes, the view is redrawn, zoomed to fit everything, and a
                ' recalculation is requested.
                Me.ctrDisegno1.zoomTutto(False)
                If Me.ctrCalcolo1 IsNot Nothing Then Me.ctrCalcolo1.CalcolaSubito = True
            End If
        End If
    End Sub


    Private Sub btnDisegno_Copia_Attributi_Click(sender As Object, e As EventArgs) Handles btnDisegno_Copia_Attributi.Click
        On Error Resume Next
        Dim mat As String
        ' CopiaMateriale returns the copied material's name. The paste button's label is the
        ' generic text when the name is empty, and otherwise names the material.
        mat = ctrDisegno1.CopiaMateriale()
        If mat = "" Then
            btnDisegno_Incolla_Proprietà.Text = My.Resources.Incolla_proprietà_del_material
        Else
            btnDisegno_Incolla_Proprietà.Text = My.Resources.Incolla_proprietà_del_material0 & mat
        End If
    End Sub

    Private Sub btnDisegno_Copia_Strati_Click(sender As Object, e As EventArgs) Handles btnDisegno_Copia_Strati.Click
        ' The layer copy calls the same CopiaMateriale but ignores its result and leaves the paste
        ' label as it is.
        Me.ctrDisegno1.CopiaMateriale()
    End Sub

    Private Sub btnDisegno_Incolla_Proprietà_Click(sender As Object, e As EventArgs) Handles btnDisegno_Incolla_Proprietà.Click
        Me.ctrDisegno1.IncollaMateriale(False)
    End Sub

    Private Sub btnDisegno_Incolla_Elemento_Click(sender As Object, e As EventArgs) Handles btnDisegno_Incolla_Elemento.Click
        ' This handler pastes layers with IncollaStrati, while the button above pastes material
        ' properties with IncollaMateriale.
        Me.ctrDisegno1.IncollaStrati(False)
    End Sub

    Private Sub btnDisegno_Undo_Click(sender As Object, e As EventArgs) Handles btnDisegno_Undo.Click
        Me.ctrDisegno1.Undo()
    End Sub

    Private Sub btnDisegno_Redo_Click(sender As Object, e As EventArgs) Handles btnDisegno_Redo.Click
        Me.ctrDisegno1.Redo()
    End Sub


    Private Sub btnDisegno_Esporta_XLS_Click(sender As Object, e As EventArgs) Handles btnDisegno_Esporta_XLS.Click
        On Error Resume Next
        Me.ctrDisegno1.Esporta_XLS("")
    End Sub

    Private Sub btnDisegno_Esporta_DWG_Click(sender As Object, e As EventArgs) Handles btnDisegno_Esporta_DWG.Click
        On Error Resume Next
        Me.ctrDisegno1.Esporta_DXF("")
    End Sub

    Private Sub btnDisegno_Esporta_EMF_Click(sender As Object, e As EventArgs) Handles btnDisegno_Esporta_EMF.Click
        On Error Resume Next
        Me.ctrDisegno1.Esporta_EMF("")
    End Sub

    Private Sub btnDisegno_Stampa_Click(sender As Object, e As EventArgs) Handles btnDisegno_Stampa.Click
        On Error Resume Next
        ' Stampa returns a value that is handed to the print control after the print tab has been
        ' brought up.
        Dim g As String = Me.ctrDisegno1.Stampa()
        TABStampa.RaiseClick()
        ctrStampa1.Carica(g)
    End Sub

    Private Sub btnDisegno_Importa_Click(sender As Object, e As EventArgs) Handles btnDisegno_Importa.Click
        On Error Resume Next
        Me.ctrDisegno1.Importa_XLS("")
    End Sub


    Private Sub btnDisegno_Analizza_Click(sender As Object, e As EventArgs) Handles btnDisegno_Analizza.Click
        On Error Resume Next
        Dim l As List(Of String) = Nothing
        Dim esito As Boolean
        ' Analizza fills the list l with the problems it finds. The result flag and the list are
        ' both used to decide what is shown.
        esito = PonteTermicoFEMHelper.Analizza(Globale.ilPonte, l)
        CtrErrori1.Errori = l
        ' The error panel opens when the analysis fails or reports any item. A message box is
        ' shown only when both are clean.
        If Not esito Or l.Count > 0 Then
            CtrErrori1.Visible = True
        Else
            MsgBox(My.Resources.Nessun_problema_riscontrato, MsgBoxStyle.Information, My.Resources.Analizza)
        End If
        ' DoEvents lets the panel or message update the screen before the drawing is refreshed and
        ' the error control reloads its list.
        Application.DoEvents()
        ctrDisegno1.btnAggiorna.PerformClick()
        CtrErrori1.New_Load()
    End Sub

    Private Sub ctrDisegno1_Calcola() Handles ctrDisegno1.Calcola
        ' The drawing control's Calcola event moves the user to the calculation tab.
        Me.TABCalcolo.RaiseClick()
    End Sub

    Private Sub ctrDisegno1_Calcola(sender As Object, e As EventArgs) Handles ctrDisegno1.ChiediOpzioni
        ' The ChiediOpzioni event is answered by clicking the calculation-conditions button.
        Me.btnCalcolo_Condizioni.RaiseClick()
    End Sub


    ''' <summary>
    ''' This keeps the ribbon in step with the drawing control's current mode. It clears every tool
    ''' button, then checks only the one for the new mode.
    ''' </summary>
    Private Sub ctrDisegno1_CambiatoModo(modoEdit As ctrDisegno.E_EDITING) Handles ctrDisegno1.CambiatoModo
        On Error Resume Next
        btnDisegno_Strumenti_Taglia.Checked = False
        btnDisegno_Disegna_CC.Checked = False
        btnDisegno_Disegna_Infittimento.Checked = False
        btnDisegno_disegna_Poligono.Checked = False
        btnDisegno_Testo.Checked = False
        btnDisegno_Callout.Checked = False
        btnDisegno_Disegna_LCalcolo.Checked = False
        btnDisegno_Disegna_LCalcolo_Elle.Checked = False
        btnDisegno_Disegna_LCalcolo_U.Checked = False
        btnDisegno_Misura.Checked = False
        btnDisegno_MisuraU.Checked = False
        btnDisegno_Disegna_Infittimento.Checked = False
        btnDisegno_Disegna_CC.Checked = False
        btnDisegno_Estendi.Checked = False
        btnDisegno_Seleziona.Checked = False
        Select Case modoEdit
            Case ctrDisegno.E_EDITING.AggiungiCondizioneAlContorno
                btnDisegno_Disegna_CC.Checked = True
            Case ctrDisegno.E_EDITING.AggiungiInfittimento
                btnDisegno_Disegna_Infittimento.Checked = True
            Case ctrDisegno.E_EDITING.AggiungiCallout
                btnDisegno_Callout.Checked = True
            Case ctrDisegno.E_EDITING.AggiungiCommento
                btnDisegno_Testo.Checked = True
            Case ctrDisegno.E_EDITING.MisuraDistanza
                btnDisegno_Misura.Checked = True
            Case ctrDisegno.E_EDITING.MisuraU
                btnDisegno_MisuraU.Checked = True
            Case ctrDisegno.E_EDITING.Poligono
                btnDisegno_disegna_Poligono.Checked = True
            Case ctrDisegno.E_EDITING.Estendi
                btnDisegno_Estendi.Checked = True
            Case ctrDisegno.E_EDITING.Seleziona
                btnDisegno_Seleziona.Checked = True
            ' Dragging a callout, and any mode not listed here, leaves every tool button
            ' unchecked.
            Case ctrDisegno.E_EDITING.TrascinaCallOut
                'niente
            Case ctrDisegno.E_EDITING.TagliaPoligono, ctrDisegno.E_EDITING.TagliaPoligonoDuePunti
                btnDisegno_Strumenti_Taglia.Checked = True
        End Select
    End Sub

#Region "ribbon:tab home: app button supertab exit"



    Private Sub btnSuperTab_Note_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Note.Click
        On Error Resume Next
        ' The project object is created from FolderTemp the first time it is needed.
        If ClGlobal.prog Is Nothing Then
            ClGlobal.prog = New clProgetto(FolderTemp, False)
        End If
        Using f As New frmNote(FolderTemp)
            f.LeRevisioni = ClGlobal.prog.Revisioni
            f.ShowDialog()
        End Using
        ' The project is saved after the notes dialog closes, whatever button closed it.
        ClGlobal.prog.Salva(False)
    End Sub

    Private Sub btnSuperTab_Licenza_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Licenza.Click
        Me.Cursor = Cursors.WaitCursor
        ' Here the licence result is ignored, unlike in the Home tab handler, which exits on True.
        Abilitazione.Licenza()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSuperTab_VideoCORSO_Click(sender As Object, e As EventArgs) Handles btnSuperTab_VideoCORSO.Click
        Supporto.AvviaVideoCorso()
    End Sub

    Private Sub btnSupertab_Nuovo_Click(sender As Object, e As EventArgs) Handles btnSupertab_Nuovo.Click
        ' Each application-menu handler closes the popup before running its command, so the menu
        ' does not stay open over any dialog the command shows.
        ApplicationButton1.ClosePopup()
        IO_Nuovo(False)
    End Sub

    Private Sub btnSuperTab_Condividi_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Condividi.Click
        On Error Resume Next
        ApplicationButton1.ClosePopup()
        ' Sharing saves first. Only a file that exists after the save is attached to a new mail
        ' through MAPI. Otherwise the user is told to save first.
        IO_Salva(False)
        If File.Exists(Globale.nomeFilePontiTermici) Then
            Me.Cursor = Cursors.WaitCursor
            Dim mMAPI As New SendFileTo.MAPI
            mMAPI.AddAttachment(Globale.nomeFilePontiTermici)
            ' The mail subject is a resource prefix followed by the file name alone, without its
            ' folder.
            mMAPI.SendMailPopup(My.Resources.Condivisione_di & IO.Path.GetFileName(Globale.nomeFilePontiTermici), "")
            Me.Cursor = Cursors.Default
        Else
            MsgBox(My.Resources.Devi_prima_salvare_il_lavoro_c, vbInformation, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub btnSuperTab_Salva_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Salva.Click
        ApplicationButton1.ClosePopup()
        IO_Salva(False)
    End Sub

    Private Sub btnSuperTab_Esci_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Esci.Click
        ApplicationButton1.ClosePopup()
        Application.Exit()
    End Sub


    Private Sub btnSupertab_SalvaConNome_Click(sender As Object, e As EventArgs) Handles btnSupertab_SalvaConNome.Click
        ApplicationButton1.ClosePopup()
        IO_Salva(True)
    End Sub

    Private Sub btnSuperTab_Opzioni_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Opzioni.Click
        ApplicationButton1.ClosePopup()
        ' On Error Resume Next comes after ClosePopup here, so only errors from the options dialog
        ' are ignored.
        On Error Resume Next
        Using f1 As New frmOpzioni
            f1.ShowDialog()
        End Using
    End Sub

    Private Sub btnSuperTab_Apri_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Apri.Click
        ApplicationButton1.ClosePopup()
        IO_Apri("", False, "")
    End Sub

#End Region

    Private Sub btnRecenti_ApriCartellaProgetti_Click(sender As Object, e As EventArgs) Handles btnRecenti_Apri.Click
        ' The recent-files button opens the projects folder through UltimiFilesVarie instead of
        ' opening a file.
        UltimiFilesVarie.ApriCartella()
    End Sub

End Class
