' Handles the ribbon commands of the system drawing: radiant floor panels, the executive panel
' view, editing modes, connecting emitters, moving between levels, the 2D/3D switch and the
' ribbon's icons. Most handlers put the Ig1 drawing control into a mode through Modo_Cambia, often
' showing a GetHelp tip first. Panel commands call ChiediPavimento first, so the user is asked for
' the floor data when the system has no element of type PAVIMENTO. The Checked state of
' btnImpianto_Pannello_Esecutivo is shared state. It decides which tips appear, and
' IG_VisualizzaEsecutivo copies it into the ribbon layout and into Ig1.EsecutivoPannelli.
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports TERMOLOG.Archivi
Imports TERMOLOG.IG.IG
Imports TERMOLOG.LICENZA.clLicenza
Imports TERMOLOG.Libreria.clsSubTemperature
Imports TERMOLOG.Archivi.frmHelpFast

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Opens the floor dialog only when the system's object collection holds no element of type
    ''' PAVIMENTO. The dialog starts from the stored panel depth, and its values are written back
    ''' once it closes.
    ''' </summary>
    Private Sub ChiediPavimento()
        ' Any error in a step is skipped and execution goes on with the next line, so a missing
        ' system or a failing dialog never stops the calling command.
        On Error Resume Next

        If (Ig1.pImpianto.collOggetti.GetElemento(clClasseBase.E_TIPO_OGGETTO.PAVIMENTO, False) Is Nothing) Then
            Dim frm As New frmScegliPavimento
            frm.ProfonditaPosaPannello = Ig1.pImpianto.ProfonditaPannello
            ' The dialog result is not inspected, so the depth is written back however the dialog
            ' was closed.
            frm.ShowDialog()
            Ig1.pImpianto.ProfonditaPannello = frm.ProfonditaPosaPannello / 1000
            ' When no structure was picked, iddbPavimento keeps its previous value.
            If Not frm.Struttura Is Nothing Then
                Ig1.pImpianto.iddbPavimento = frm.Struttura.Id
            End If
            frm.Dispose()
        End If
    End Sub
    Private Sub IG_Pannello_Area(sender As Object, e As EventArgs)
        Ig1.GroupBar_GoTo_PROPRIETA()
        ' Pending window messages are processed so that the properties panel is painted before
        ' ChiediPavimento may open its modal dialog.
        Application.DoEvents()

        ' The floor check runs before the selection check, so the dialog can appear even when no
        ' panel is selected.
        ChiediPavimento()

        If btnImpianto_Pannello_Esecutivo.Checked Then
            GetHelp("Area del pannello.<br/><br/>1. Clicca In sequenza i vertici.<br/>2. Ctrl+Z per annullare l'ultimo punto inserito", E_HELP.PANNELLI_AREA_OCCUPATA_DA_PANNELLI, True)
        End If

        ' The area mode is entered only with a panel selected; otherwise the current mode is left
        ' unchanged after the message.
        If Not Ig1.Impianti_SelezionatoPannello() Then
            MsgBox("Seleziona un pannello", MsgBoxStyle.Information, "Attenzione")
        Else
            Ig1.Modo_Cambia(IG.IG.E_MODO.PANNELLO_AREA)
        End If
    End Sub
    ''' <summary>
    ''' sender is late-bound, so Tag and Checked are read at run time; any failure there is
    ''' swallowed by On Error Resume Next.
    ''' </summary>
    Private Sub IG_Pannello_Commenti(sender As Object, e As EventArgs)
        On Error Resume Next

        ' A sender whose Tag is "A" is ignored completely, so setting that tag lets the button's
        ' state change without touching the drawing.
        If sender.tag = "A" Then Exit Sub

        Ig1.pEdificio.My_Settings_TREDNomi = sender.checked
        ' The setting stores the checked state, while the toggle receives its negation as the
        ' second argument. Aggiorna then redraws with the new comment state.
        Ig1.Impianti_ToggleComment(False, Not sender.checked)
        Ig1.Aggiorna(False)
    End Sub
    Private Sub IG_Pannello_Esecutivo(sender As Object, e As EventArgs)
        On Error Resume Next

        If sender.tag = "A" Then Exit Sub
        ' The warning does not stop the switch: the executive view is still applied below even
        ' when the system has no PAVIMENTO element.
        If btnImpianto_Pannello_Esecutivo.Checked Then
            If Not Ig1.pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.PAVIMENTO) Then
                MsgBox("Non ci sono pannelli radianti nell'impianto", vbInformation, "TERMOLOG")
            End If
        End If
        ' The layout is switched before the tip is shown, so the tip appears over the executive
        ' ribbon.
        IG_VisualizzaEsecutivo()
        If btnImpianto_Pannello_Esecutivo.Checked Then
            GetHelp("Disegno esecutivo dei pannelli radianti.<br/><br/>1. Definisci l'area occupata da ciascun pannello.<br/>2. Traccia o modifica il percorso delle tubazioni dei pannelli", E_HELP.PANNELLI_DISEGNO, True)
        End If
    End Sub
    ''' <summary>
    ''' Swaps the ribbon between two layouts from the executive button's state. Checked shows the
    ''' three panel containers and hides the twelve element buttons; unchecked does the reverse. It
    ''' then passes the same state to Ig1 and redraws.
    ''' </summary>
    Private Sub IG_VisualizzaEsecutivo()
        On Error Resume Next
        If btnImpianto_Pannello_Esecutivo.Checked Then
            Ig1.GroupBar_GoTo_PROPRIETA()
        End If
        ' Layout is suspended so the fifteen visibility changes are laid out once, not after each
        ' one.
        RibbonBarImpianto_Elementi.SuspendLayout()
        pItemCont1.Visible = btnImpianto_Pannello_Esecutivo.Checked
        pItemCont2.Visible = btnImpianto_Pannello_Esecutivo.Checked
        pItemCont3.Visible = btnImpianto_Pannello_Esecutivo.Checked

        Dim pV As Boolean = Not btnImpianto_Pannello_Esecutivo.Checked

        btnImpianto_Calcolo.Visible = pV
        btnImpianto_Pannello_Semplice.Visible = pV
        btnImpianto_Emettitore_Radiatore.Visible = pV
        btnImpianto_Emettitore_Ventilo.Visible = pV
        btnImpianto_Generatore.Visible = pV
        btnImpianto_Collettore.Visible = pV
        btnImpianto_Collega.Visible = pV
        btnImpianto_Tubo.Visible = pV
        btnImpianto_Tee.Visible = pV
        btnImpianto_Radiatore.Visible = pV
        btnImpianto_Locale_Dispersioni.Visible = pV
        btnImpianto_Locale.Visible = pV
        RibbonBarImpianto_Elementi.Width = 1000

        RibbonBarImpianto_Elementi.ResumeLayout()
        ' After ResumeLayout, RecalcLayout and Refresh resize and repaint the bar to fit the
        ' buttons now visible.
        RibbonBarImpianto_Elementi.RecalcLayout()
        RibbonBarImpianto_Elementi.Refresh()

        ' The drawing flag is set from the same Checked value as the ribbon, keeping the two views
        ' consistent.
        Ig1.EsecutivoPannelli = btnImpianto_Pannello_Esecutivo.Checked
        Ig1.Aggiorna(False)

    End Sub
    ''' <summary>
    ''' Opens the default graphic options for the current system and its calculation in a modal
    ''' dialog. It redraws after closing so that changed defaults show on the drawing.
    ''' </summary>
    Private Sub IG_OpzioniEmettitori(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim c As New frmDefaultGrafico
        c.Impianto = Ig1.pImpianto
        c.CalcoloImpianto = Ig1.pCalcoliImpianto
        c.MostraDefault = True
        c.ShowDialog()
        c.Dispose()
        Ig1.Aggiorna(False)

    End Sub
    ''' <summary>
    ''' The simple panel shows no tip and does not depend on the executive view; it only ensures
    ''' floor data before switching mode.
    ''' </summary>
    Private Sub IG_Pannello_Semplice(sender As Object, e As EventArgs)
        ChiediPavimento()
        Ig1.Modo_Cambia(IG.IG.E_MODO.PANNELLO_SEMPLICE)
    End Sub
    ''' <summary>
    ''' Order is tip, then floor dialog, then drawing mode. The tip appears only in the executive
    ''' view; the spiral mode is entered in either view.
    ''' </summary>
    Private Sub IG_Pannello_Manuale_Spirale(sender As Object, e As EventArgs)
        If btnImpianto_Pannello_Esecutivo.Checked Then
            GetHelp("Pannello a spirale.<br/>" & "<br/>" & "1. Clicca in sequenza i vertici dell'area occupata dal pannello. Il primo punto definisce l'ingresso.<br/>" & "2. Ctrl+Z per annullare l'ultimo punto inserito<br/>" & "3. Per chiudere clicca il primo punto inserito", E_HELP.PANNELLO_A_SPIRALE, True)
        End If
        ChiediPavimento()
        Ig1.Modo_Cambia(IG.IG.E_MODO.PANNELLO_MANUALE_SPIRALE)
    End Sub
    ''' <summary>
    ''' Same sequence as the spiral panel, ending in the serpentine mode.
    ''' </summary>
    Private Sub IG_Pannello_Manuale_Serpentina(sender As Object, e As EventArgs)
        If btnImpianto_Pannello_Esecutivo.Checked Then
            GetHelp("Pannello a serpentina.<br/>" & "<br/>" & "1. Clicca in sequenza i vertici dell'area occupata dal pannello. Il primo punto definisce l'ingresso.<br/>" & "2. Ctrl+Z per annullare l'ultimo punto inserito<br/>" & "3. Per chiudere clicca il primo punto inserito", E_HELP.PANNELLO_A_SERPENTINA, True)
        End If
        ChiediPavimento()

        Ig1.Modo_Cambia(IG.IG.E_MODO.PANNELLO_MANUALE_SERPENTINA)
    End Sub

    ''' <summary>
    ''' The editing commands below switch mode first and show their tip afterwards, the reverse of
    ''' the panel commands.
    ''' </summary>
    Private Sub IG_Taglia()
        Ig1.Modo_Cambia(IG.IG.E_MODO.TAGLIA)
        GetHelp("Taglia gli elementi selezionati", E_HELP.TAGLIA, True)
    End Sub
    Private Sub IG_Copia()
        Ig1.Modo_Cambia(IG.IG.E_MODO.COPIA)
        GetHelp("Copia gli elementi selezionati", E_HELP.COPIA, True)
    End Sub
    Private Sub IG_Specchia()
        Ig1.Modo_Cambia(IG.IG.E_MODO.SPECCHIA)
        GetHelp("Specchia gli elementi selezionati", E_HELP.SPECCHIA, True)
    End Sub
    Private Sub IG_Ruota()
        Ig1.Modo_Cambia(IG.IG.E_MODO.RUOTA)
        GetHelp("Ruota gli elementi selezionati", E_HELP.RUOTA, True)
    End Sub
    Private Sub IG_EstenditUBOaDDUZIONE()
        Ig1.Modo_Cambia(IG.IG.E_MODO.ADDUZIONE_ESTENDI)
        GetHelp("Estendi un tubo o un'adduzione", E_HELP.ADDUZIONE_ESTENDI, True)
    End Sub
    ''' <summary>
    ''' The panel editing commands below show their tip only in the executive view, yet always
    ''' switch to their mode.
    ''' </summary>
    Private Sub IG_EstendiPannello()
        If btnImpianto_Pannello_Esecutivo.Checked Then
            GetHelp("Estendi o modifica i tubi di un pannello.<br/>" & "<br/>" & "1. Clicca il nuovo percorso della tubazione.<br/>" & "2. Ctrl+Z per annullare l'ultimo punto inserito<br/>" & "3. Clic destro per completare", E_HELP.PANNELLI_CORRENTE, True)
        End If
        Ig1.Modo_Cambia(IG.IG.E_MODO.PANNELLO_CORRENTE)
    End Sub
    Private Sub IG_RegolaPannello()
        If btnImpianto_Pannello_Esecutivo.Checked Then
            GetHelp("Regola la distanza fra due tratti di tubo.<br/>" & "<br/>" & "1. Clicca un punto del primo tubo.<br/>" & "2. Clicca un punto del tubo che vuoi spostare<br/>" & "3. Digita lo spostamento", E_HELP.PANNELLI_REGOLA, True)
        End If
        Ig1.Modo_Cambia(IG.IG.E_MODO.PANNELLO_REGOLA)
    End Sub
    Private Sub IG_InfittisciPannello()
        If btnImpianto_Pannello_Esecutivo.Checked Then
            GetHelp("Infittisci una parte di pannello.<br/>" & "<br/>" & "1. Con due punti deinisci un segmento che interseca le tubazioni che intendi infittire.<br/>" & "2. Digita di quanto vuoi infittire le tubazioni", E_HELP.PANNELLI_INFITTISCI, True)
        End If
        Ig1.Modo_Cambia(IG.IG.E_MODO.PANNELLO_INFITTISCI)
    End Sub
    ''' <summary>
    ''' Counts selected collectors and selected emitters (radiators, fan coils and PAVIMENTO
    ''' elements). The counts only decide whether the usage tip is shown; the connection is
    ''' attempted in every case. With one collector and two radiators selected the sum is 2 and no
    ''' tip appears; with no collector selected the tip appears.
    ''' </summary>
    Private Sub IG_Connetti()
        Dim pConta0 As Integer = Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, clClasseBase.E_TIPO_OGGETTO.COLLETTORE)
        Dim pConta1 As Integer = Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, clClasseBase.E_TIPO_OGGETTO.GENERATORE)
        Dim pConta2 As Integer = Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, clClasseBase.E_TIPO_OGGETTO.RADIATORE)
        Dim pConta3 As Integer = Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE)
        Dim pConta4 As Integer = Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, clClasseBase.E_TIPO_OGGETTO.PAVIMENTO)
        Dim pSommacontaTerminali As Integer = pConta2 + pConta3 + pConta4

        If pConta0 = 0 OrElse pSommacontaTerminali = 0 Then
            GetHelp("Collega uno o più elementi emettitori al collettore<br/>" & "1. Seleziona il collettore<br/>" & "2. Seleziona uno o più elementi emettitori<br/>" & "3. Seleziona questo comando", E_HELP.EMISSIONI_CONNETTI, True)
        End If

        ' Called whatever the counts, so the connection routine itself handles a selection with no
        ' collector or no emitters.
        Ig1.Impianti_ConnettiTerminali()

    End Sub

    ''' <summary>
    ''' Enters the same mode as IG_RegolaPannello, but never shows the tip.
    ''' </summary>
    Private Sub IG_Regola()
        Ig1.Modo_Cambia(IG.IG.E_MODO.PANNELLO_REGOLA)

    End Sub

    ''' <summary>
    ''' The tip depends only on the count of selected collectors, called here with True rather than
    ''' the False used in IG_Connetti. When that count is zero the tip is shown, and the move upward
    ''' is requested anyway.
    ''' </summary>
    Private Sub IG_SpostaLivelloSup()
        If Ig1.pImpianto.collOggetti.ContaElementiSelezionati(True, clClasseBase.E_TIPO_OGGETTO.COLLETTORE) = 0 Then
            GetHelp("Sposta gli elementi selezionati al livello superiore<br/>" & "1. Seleziona gli elementi che vuoi spostare<br/>" & "2. Seleziona questo comando", E_HELP.SPOSTA_IN_ALTO, False)
        End If
        ' True requests the move to the level above; IG_SpostaLivelloInf passes False for the
        ' level below.
        Ig1.Selezione_SpostaCopia_Oggetti_In_Su_Giu(True)
    End Sub
    Private Sub IG_Foto()
        Ig1.Livelli_Fotografa()
    End Sub


    Private Sub IG_SpostaLivelloInf()
        ' Same test as IG_SpostaLivelloSup, with the tip for the lower level.
        If Ig1.pImpianto.collOggetti.ContaElementiSelezionati(True, clClasseBase.E_TIPO_OGGETTO.COLLETTORE) = 0 Then
            GetHelp("Sposta gli elementi selezionati al livello inferiore<br/>" & "1. Seleziona gli elementi che vuoi spostare<br/>" & "2. Seleziona questo comando", E_HELP.SPOSTA_IN_BASSO, False)
        End If
        Ig1.Selezione_SpostaCopia_Oggetti_In_Su_Giu(False)
    End Sub
    Private Sub Tred_SalvaFoto(sender As Object, e As EventArgs)

        ' Both options are passed as False.
        Ig1.Immagine_Salva(False, False)
    End Sub

    ''' <summary>
    ''' The button reads "2D" while checked and "3D" while unchecked. The same Checked value is
    ''' passed to TRED_Visualizza_3D, so checked requests the 3D view.
    ''' </summary>
    Private Sub Tred_DisegnaEyeShot(sender As Object, e As EventArgs)
        If btnInvolucro_3D2D.Checked = False Then
            btnInvolucro_3D2D.Image = Archivi.My.Resources._3D_24
            btnInvolucro_3D2D.Text = "3D"

        Else
            btnInvolucro_3D2D.Image = Archivi.My.Resources._2D_24
            btnInvolucro_3D2D.Text = "2D"
        End If
        Ig1.TRED_Visualizza_3D(btnInvolucro_3D2D.Checked)
    End Sub
    ''' <summary>
    ''' Sets the images, texts and styles of the ribbon buttons. Images come from both the Archivi
    ''' resources and this project's own resources. Because of On Error Resume Next, a missing
    ''' resource skips only its own assignment and the rest still run.
    ''' </summary>
    Private Sub initForm_Icone()
        On Error Resume Next
        btnTop_Calcolo.Image = Archivi.My.Resources.risultati_16
        btnImpianto_Stampa_Esporta.Image = Archivi.My.Resources.esporta_bim_16
        btnImpianto_Stampa_Relazione.Image = Archivi.My.Resources.computo_16
        btnImpianto_Stampa_Stampa.Image = Archivi.My.Resources.stampa_
        btnImpianto_Stampa.Text = "Stampa"
        ' The report button gets its image but is hidden right away.
        btnImpianto_Stampa_Relazione.Visible = False

        btnImpianto_Disegno_Tubo_TogliPunto.Image = Archivi.My.Resources.elimina_16
        btnImpianto_Disegno_Misura.Image = Archivi.My.Resources.misura_16
        btnImpianto_Disegno_Livello.Image = Archivi.My.Resources.aggiungi_piano_16
        btnImpianto_Disegno_Dispersioni.Image = Archivi.My.Resources.nuovo_
        btnImpianto_Disegno_AttivaCommenti.Image = My.Resources.commenti_attiva
        btnImpianto_Disegno_EliminaSfondo.Image = Archivi.My.Resources.elimina_16
        btnImpianto_Disegno_CentraSfondo.Image = My.Resources.centra_sfondo_16
        btnImpianto_Disegno_DisegnaSPline.Image = My.Resources.tubo_spline
        btnImpianto_Disegno_SpezzaTubo.Image = My.Resources.tubo_spezza_16
        btnImpianto_Disegno_Tubi_Unisci.Image = My.Resources.tubo_unisci_16
        btnImpianto_Disegno_Tubi_Paralleli.Image = My.Resources.tubo_allinea_16
        btnImpianto_Disegno_Tubi_H.Image = My.Resources.tubo_orizzontale_16
        btnImpianto_Disegno_Tubi_V.Image = My.Resources.tubo_verticale_16


        btnHelp_UpLoad.Image = Archivi.My.Resources.condividi_16
        btnHelp_AssistenzaRemota.Image = Archivi.My.Resources.Team_Viewer_icon
        btnImpianto_Strumenti.Image = Archivi.My.Resources.modifica_disegno_24
        ' The rotate, grid and orient captions come from resource strings, while the mirror
        ' caption is a literal.
        btnImpianto_Disegna_Ruota.Text = My.Resources.Ruota_elementi_selezionati
        btnImpianto_Disegna_Specchia.Text = "Specchia gli elementi selezionati"
        btnImpianto_Disegno_Griglia.Text = My.Resources.Imposta_la_griglia_di_disegno0
        btnImpianto_Disegno_Orienta.Text = My.Resources.Orienta_il_disegno0

        btnRecenti_Apri.Image = Archivi.My.Resources.apri_16
        btnRecenti_Cartella.Image = Archivi.My.Resources.modifica_16
        btnRecenti_Elimina.Image = Archivi.My.Resources.elimina_16
        btnRecenti_Aggiorna.Image = Archivi.My.Resources.RefreshArrow_Green_16x16_72
        btnImpianto_Calcolo.Image = Archivi.My.Resources.calcola_24
        btnImpianto_Stampa.Image = Archivi.My.Resources.esporta_24
        btnImpianto_Seleziona.Image = My.Resources.seleziona
        btnImpianto_Cancella.Image = Archivi.My.Resources.elimina_16
        btnImpianto_Modifica.Image = Archivi.My.Resources.modifica_16
        btnImpianto_ZoomFinestra.Image = Archivi.My.Resources.zoom_finestra_16___Copia
        btnImpianto_ZoomTutto.Image = Archivi.My.Resources.zoom_24
        btnImpianto_Pan.Image = Archivi.My.Resources._16_pan
        btnImpianto_Disegno_Orienta.Image = Archivi.My.Resources.orientamento2_16
        btnImpianto_Disegno_Griglia.Image = My.Resources.grigliato
        btnImpianto_Annulla.Image = Archivi.My.Resources.undo_24
        btnImpianto_Ripeti.Image = Archivi.My.Resources.redo_24
        btnImpianto_Disegna_Ruota.Image = My.Resources.ruota
        btnImpianto_Disegna_Specchia.Image = My.Resources.specchia
        btnImpianto_Altro_Curva.Image = My.Resources.tubo_curva_24
        btnImpianto_Radiatore.Image = My.Resources.radiatore_impianto_24
        btnImpianto_Emettitore_PAnnello.Image = My.Resources.pannelli_radianti_impianto_24
        btnImpianto_Emettitore_Ventilo.Image = My.Resources.ventilconvettore_impianto_24
        btnImpianto_Emettitore_Radiatore.Image = My.Resources.radiatore_impianto_24
        btnImpianto_Collega.Image = My.Resources.montante_24
        btnImpianto_Montante_Collega.Image = My.Resources.montante_su_24
        btnImpianto_Montante_Proviene.Image = My.Resources.montante_giu_24
        btnImpianto_Tee.Image = My.Resources.tubo_T_24
        btnImpianto_Altro_Curva.Image = My.Resources.tubo_curva_24
        btnImpianto_Altro_Rubinetto.Image = My.Resources.rubinetto_impianto_24
        btnImpianto_Altro_T.Image = My.Resources.tubo_T_24
        btnImpianto_Altro_Valvola.Image = My.Resources.valvola_impianto_24

        btnImpianto_Locale_Dispersioni.Image = Archivi.My.Resources.locale2_16
        btnImpianto_Generatore.Image = My.Resources.generatore_impianto_24
        ' Six element buttons are given an image above the text and an image-and-text style, so
        ' their captions appear on the ribbon; the captions are set just below.
        btnImpianto_Radiatore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnImpianto_Collega.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnImpianto_Tee.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnImpianto_Generatore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnImpianto_Collettore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnImpianto_Tubo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnImpianto_Radiatore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnImpianto_Collega.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnImpianto_Tee.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnImpianto_Generatore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnImpianto_Collettore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnImpianto_Tubo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        ' These captions differ from the button names: the radiator button reads "Emissione", the
        ' connect button "Montante" and the tee button "Raccordi".
        btnImpianto_Radiatore.Text = "Emissione"
        btnImpianto_Collega.Text = "Montante"
        btnImpianto_Tee.Text = "Raccordi"
        btnImpianto_Generatore.Text = "Centrale"
        btnImpianto_Collettore.Text = "Collettore"
        btnImpianto_Tubo.Text = "Tubo"
        btnHome_Manuale.Image = Archivi.My.Resources.manuale_24
        btnHome_News.Image = Archivi.My.Resources.news_24
        btnHome_FAQ.Image = Archivi.My.Resources.faq_24
        btnHome_Licenza.Image = Archivi.My.Resources.licenza_24
        btnHome_Info.Image = Archivi.My.Resources.info_24
        btnHome_Opzioni.Image = Archivi.My.Resources.dati_generali_24
        btnHome_Apri.Image = Archivi.My.Resources.apri_24
        btnHome_Nuovo.Image = Archivi.My.Resources.nuovo_24

        ' Archive buttons reuse several of the system element icons, so the same component type
        ' shows the same picture in both places.
        btnArchivi_Anagrafiche.Image = Archivi.My.Resources.anagrafica
        btnArchivi_Generatori.Image = My.Resources.generatore_impianto_24
        btnArchivi_PAvimenti.Image = Archivi.My.Resources.pavimenti_24
        btnArchivi_Collettori.Image = My.Resources.raccordo_24
        btnArchivi_Curve.Image = My.Resources.tubo_curva_24
        btnArchivi_Detentori.Image = My.Resources.detentore_24
        btnArchivi_Pannelli.Image = My.Resources.pannelli_radianti_impianto_24
        btnArchivi_Raccordi.Image = My.Resources.tubo_curva_24
        btnArchivi_RAdiatori.Image = My.Resources.radiatore_impianto_24
        btnArchivi_Rubinetti.Image = My.Resources.rubinetto_impianto_24
        btnArchivi_T.Image = My.Resources.tubo_T_24
        btnArchivi_Tubi.Image = My.Resources.tubo_impianto_24
        btnArchivi_Valvole.Image = My.Resources.valvola_impianto_24
        btnArchivi_Ventil.Image = My.Resources.ventilconvettore_impianto_24
        btnArchivi_ValvoleTermostatiche.Image = Archivi.My.Resources.valvola_termostatica_24
        btnArchivi_Ripartitori.Image = Archivi.My.Resources.ripartitore_24
    End Sub
End Class
End Namespace
