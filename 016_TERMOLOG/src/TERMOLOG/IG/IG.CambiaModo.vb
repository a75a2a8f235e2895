' Switches the IG drawing editor into a new interaction mode and prepares the user interface for
' it. Modo_Cambia first records the outgoing mode and refreshes wall-intersection snapping. It
' then clears the per-mode state (construction lines, click lists, MostraTesto flags, panels) so
' that each mode starts from the same baseline. A Select Case on the new mode sets only what that
' mode needs: the side group shown, the text in p_StringaUltimoInserimento, the lblLivello prompt
' and, for structure insertion, the structure combo filled through raised events. A shared tail
' runs only when a building is loaded; it syncs property-window options and construction-line
' alignment, calls the layer, color, form and combo helpers, and repaints.
Imports System.ComponentModel
Imports Bralerex.XCAD2D
Imports Termolog.XCAD.D2D
Imports Termolog.XCAD.D2D.Designer
Imports Termolog.XCAD.D2D.Entities
Imports Termolog.XCAD.Classi
Imports Termolog.WF
Imports System.Math
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Microsoft.VisualBasic
Imports Termolog.XCAD
Imports Termolog.Webs
Imports Termolog.Archivi
Imports Termolog.Archivi.ListExtension
Imports Termolog.Viewer
Imports Termolog.Archivi.Errore
Imports GrupS
Imports Termolog.XCAD.D2D.DesignerGL.Entity
Imports Termolog.TermologCalcolo
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports Termolog.Strumenti
Imports Termolog.Archivi.ElementiGrafici
Imports Termolog.TermologCalcolo.Energetica.App.Common
Imports Termolog.Archivi.AppEnumeration
Imports System.Drawing.Drawing2D
Imports devDept.Eyeshot.Entities.Endo
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Autoparametriche
Imports Syncfusion.XlsIO


Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

#Region "Modo principale 2d"

    ''' <summary>
    ''' Cambia il Modo di gestione del disegno
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Modo_Cambia(Quale As E_MODO)
        ' Every statement below runs under Resume Next. An exception from any call, including the
        ' handlers of the events raised in the branches, is dropped and execution continues with
        ' the following statement. A failure in one step therefore never stops the remaining UI
        ' resets.
        On Error Resume Next
        ' p_Modo still holds the outgoing mode here, so it must be copied to
        ' p_UltimoModoInserimento before the assignment further down. E_NULL is never recorded, so
        ' the last real mode survives a pass through the null mode. Wall intersections for
        ' snapping are recomputed only when leaving a real mode.
        If p_Modo <> E_MODO.E_NULL Then
            Snap_calcolaIntersezioniFraiMuri(False)
            p_UltimoModoInserimento = p_Modo
        End If
        ' MostraSconnessi is turned off on every mode change, and no branch below turns it back
        ' on.
        MostraSconnessi = False

        ' The remembered plant GUID is forgotten on every switch, whatever the new mode is.
        p_LastGUIDImpianti = ""

        ' From here on p_Modo and Quale are equal, and the Select Case below branches on p_Modo.
        p_Modo = Quale
        ' The local recognition point list and both construction lines are reset so the new mode
        ' never sees points or guides left by the previous one.
        pListaPuntiRicLocale.Clear()
        D2DImpianto.LineaCostruzione_Off()
        D2DImpianto.LineaCostruzione2_Off()

        ' This is the baseline for all modes. The pump and clone elements, the termopad flag, the
        ' MostraTesto flags and the window panel are switched off. The branches below turn back on
        ' only what their mode needs; for example, E_INSERT_COPERTURA sets MostraTestoGronda and
        ' E_INSERT_FINESTRA shows PanelElementi_Finestra.
        p_Pompa.Visible = False
        p_Clone.Visible = False
        pDaOggettoTermopad = False
        D2DImpianto.MostraTestoGuida = False
        D2DImpianto.MostraTestoGronda = False
        D2DImpianto.MostraTestoAttaccoParete = False
        D2DImpianto.MostraTestoVelux = False
        D2DImpianto.MostraTestoCopia = False
        D2DImpianto.MostraTestoSpecchia = False
        D2DImpianto.MostraTestoRuota = False
        D2DImpianto.MostraTestoSpostaDXF = False
        ' MostraTestoSpostaDXFPrimo is the one flag reset to True rather than False, so it starts
        ' True in every mode. The alignment branch sets it True again together with
        ' MostraTestoSpostaDXF.
        D2DImpianto.MostraTestoSpostaDXFPrimo = True
        D2DImpianto.MostraTestoGeotermia = False
        D2DImpianto.MostraTestoGrondaSolare = False
        PanelElementi_Finestra.Visible = False

        ' The Viewport1 tooltip is cleared only while the viewport is shown. Entering selection
        ' mode there also deselects the drawing, which the E_SELEZIONA branch below repeats.
        If Viewport1.Visible Then
            ToolTip1.SetToolTip(Viewport1, "")

            If Quale = E_MODO.E_SELEZIONA Then Edificio_DeselezionaDisegno()
        End If

        ' Every mode deselects except the ones listed. Null, zoom, pan, copy, cut, mirror, rotate
        ' and the three polygon vertex and area edits keep the current selection. E_SELEZIONA is
        ' not in the list, so it deselects here as well. The comparisons use And, so all of them
        ' are evaluated every time.
        If Quale <> E_MODO.E_NULL And
            Quale <> E_MODO.E_ZOOM_FINESTRA And
            Quale <> E_MODO.E_ZOOM_ROTELLA And
            Quale <> E_MODO.E_PAN And
            Quale <> E_MODO.E_COPIA And
            Quale <> E_MODO.E_TAGLIA And
            Quale <> E_MODO.E_SPECCHIA And
            Quale <> E_MODO.E_RUOTA And
            Quale <> E_MODO.E_POLIGONO_ERASE_PUNTO And
            Quale <> E_MODO.E_POLIGONO_ERASE_AREA And
            Quale <> E_MODO.E_POLIGONO_INSERT_PUNTO Then
            Edificio_DeselezionaDisegno()
        End If

        '//////////////////////

        If Input_InInserimento() Then
        Else
            ' This runs only when no insertion is in progress. The group bar item is pointed at
            ' the plant property panel or the general one according to OttimizzaPerImpianti, and
            ' its title is reset. During an insertion the panel is left as it is.
            If OttimizzaPerImpianti = True Then
                Me.GroupBarItemProprieta.Client = Me.PanelProprietàImpianto
            Else
                Me.GroupBarItemProprieta.Client = Me.PanelProprietà
            End If

            GroupBarItemProprieta.Text = My.Resources.Proprietà_Alt_H
        End If

        ' Visual Basic Select Case does not fall through. A Case with no body, such as
        ' E_ALLUNGA_PANNELLO, runs nothing and gets only the common reset above and the tail
        ' below. Most branches follow one pattern: choose the side group, set
        ' p_StringaUltimoInserimento and the lblLivello prompt, then reset D2DImpianto.LFinestra
        ' to 0.
        Select Case p_Modo
            Case E_MODO.E_SELEZIONA
                ' Selection is the full reset. The right-click timer and its tag are cleared, both
                ' 3D entity indices go back to -1, and the 3D sub-mode returns to SELEZIONE before
                ' the used buttons are refreshed.
                ctrTimerClicDestro.Stop()
                ctrTimerClicDestro.Tag = ""
                pModo3D_Entity = -1
                pModo3D_Entity2 = -1
                pModo3D = E_MODO_3D.SELEZIONE

                Disegna_AggiornaBottoniUsati()

                ' The designer gets a plain arrow cursor with no position readout, construction
                ' line or DX/DY display before RestoreToNormal is called.
                D2DImpianto.CursoreCorrente = Cursors.Arrow
                D2DImpianto.PosizioneMouse_Mostra = False
                D2DImpianto.MostraLineaCostruzione = False
                D2DImpianto.MostraDXDYCostruzione = False
                D2DImpianto.RestoreToNormal()

                ' All three click lists are emptied so a later mode starts counting clicks from
                ' zero. The property display is refreshed after the deselection, so it reflects
                ' the empty selection.
                pTermopad = False
                Edificio_DeselezionaDisegno()
                pListaCLIC.Clear()
                pListaCLIC2.Clear()
                pListaCLIC3D.Clear()
                selezione_MostraProprietà()

                ' In plant mode only the group currently open on the right is refreshed:
                ' properties with Nothing as the object, or results. Any other open group is left
                ' untouched.
                If OttimizzaPerImpianti = True Then
                    If GroupBarDestra.SelectedItem = GROUP_PROPRIETA Then
                        Impianti_MostraProprietà(Nothing)
                    End If

                    If GroupBarDestra.SelectedItem = GROUP_RISULTATI Then
                        Impianti_MostraRisultati()
                    End If
                End If

                ' Selection gets the standard click-to-select prompt and resets LFinestra like the
                ' insertion modes.
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_selezionare_
                D2DImpianto.LFinestra = 0

            Case E_MODO.E_INSERT_PANNELLO3

                ' Unlike the other plant branches, this one creates the panel immediately at (0,
                ' 0) and selects it, instead of drawing an element that follows the cursor.
                Dim pannelloNuovo As TERMOLOG.Archivi.clPannello = Impianti_CreaNuovoPannello(0, 0, True)

                Impianti_Selezione_Mostra_Pannello(pannelloNuovo)

                GroupBarDestra.SelectedItem = GROUP_PROPRIETA
                ' The plant step is the new panel's imposed step divided by 100; for example, a
                ' PassoImposto of 15 gives a Passo of 0.15.
                pImpianto.Passo = pannelloNuovo.PassoImposto / 100

            ' Plant element insertion opens the properties group, sets the prompt, and calls
            ' Disegna_ElementoInSpostamento to draw the element being placed. Here LFinestra is
            ' reset before that call, while the sibling branches reset it after.
            Case E_MODO.E_INSERT_GENERATORE
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_GENERATORE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_
                D2DImpianto.LFinestra = 0
                Disegna_ElementoInSpostamento()
            Case E_MODO.E_INSERT_ADDUZIONE
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_ADDUZIONE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_il_

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_COLLEGA
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_COLLEGA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_0

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_COLLETTORE
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_COLLETTORE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_1

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_CURVA
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_CURVA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_2

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            ' Both panel variants share this branch, so they get the same prompt and stored text.
            Case E_MODO.E_INSERT_PANNELLO, E_MODO.E_INSERT_PANNELLO2
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_PANNELLO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_3

                Disegna_ElementoInSpostamento()

                D2DImpianto.LFinestra = 0
            Case E_MODO.E_ALLUNGA_PANNELLO
            Case E_MODO.E_INSERT_PROVIENE
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_PROVIENE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_0
                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_RADIATORE
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_RADIATORE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_4
                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_VENTILCONVETTORE
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA
                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_VENTILCONVETT
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_5
                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_RUBINETTO
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_RUBINETTO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_6

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_T
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_T
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_7

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            ' The spiral, serpentine and area panel modes have empty branches. Because Select Case
            ' does not fall through, they do not share the tube branch that follows.
            Case E_MODO.E_INSERT_SPIRALE
            Case E_MODO.E_INSERT_SERPENTINA
            Case E_MODO.E_INSERT_PANNELLO_AREA
            ' The secondary tube mode uses the same stored text and prompt as the primary one.
            Case E_MODO.E_INSERT_TUBO, E_MODO.E_INSERT_TUBOSEC
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_TUBO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_8

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            ' Breaking a tube also goes through Disegna_ElementoInSpostamento, like the insertion
            ' modes above.
            Case E_MODO.E_SPEZZA_TUBO
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_SPEZZA_TUBO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_9

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_VALVOLA
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_VALVOLA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_la_10

                Disegna_ElementoInSpostamento()
                D2DImpianto.LFinestra = 0
            ' Section insertion opens the views group instead of properties and shows the section
            ' help window.
            Case E_MODO.E_INSERT_SEZIONE
                GroupBarDestra.SelectedItem = GROUP_VISTE

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_SEZIONE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_ogni_vertice
                D2DImpianto.LFinestra = 0

                frmHelpFast.GetHelp(My.Resources.CLIC_SINISTRO_per_sezion, frmHelpFast.E_HELP.E_SEZIONE, False)
            ' Structure insertion follows a pattern. The Aggiorna_Muri event fills
            ' cmbStrutturaInInserimento. If the combo stays empty, the user is told, the structure
            ' selection handler is called directly with Nothing arguments, and the combo is
            ' refilled. If it is still empty the Sub exits: p_Modo is already E_INSERT_MURO, but
            ' the tail that refreshes layers, colors, form, combos and the viewport does not run.
            Case E_MODO.E_INSERT_MURO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Muri(cmbStrutturaInInserimento)
                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_strutture_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Muri(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_PARETE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_ogni_vertice
                D2DImpianto.LFinestra = 0

            ' Emission terminals also fill the combo through Aggiorna_Muri, but without the empty
            ' check, so this branch never exits early.
            Case E_MODO.E_INSERT_TERMINALE_EMISSIONE_h
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Muri(cmbStrutturaInInserimento)
                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_TERMINALE_EMI
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_inserire_un_

                D2DImpianto.LFinestra = 0

            ' The help window for copy, cut, mirror and rotate is shown only outside plant mode.
            ' In plant mode the prompt is simply cleared.
            Case E_MODO.E_COPIA

                lblLivello.Text = ""
                D2DImpianto.LFinestra = 0
                If OttimizzaPerImpianti = False Then
                    frmHelpFast.GetHelp(My.Resources.Clicca_punto_base_e_poi_punto_, frmHelpFast.E_HELP.E_COPIA, False)
                End If

            Case E_MODO.E_SPECCHIA

                lblLivello.Text = ""
                D2DImpianto.LFinestra = 0
                If OttimizzaPerImpianti = False Then
                    frmHelpFast.GetHelp(My.Resources.Clicca_due_punti_per_definire_, frmHelpFast.E_HELP.E_SPECCHIA, False)
                End If
            ' Background DXF operations group their plain, vector and image variants into one
            ' branch per operation. Each branch only clears the prompt and turns on its own
            ' designer text: copy, mirror or rotate.
            Case E_MODO.E_TRASLA_SFONDODXF,
                E_MODO.E_COPIA_SFONDODXF, E_MODO.E_COPIA_TRASLA_SFONDODXF,
                E_MODO.E_TRASLA_SFONDODXFVETT, E_MODO.E_TRASLA_SFONDODXFIMG

                lblLivello.Text = ""
                D2DImpianto.LFinestra = 0
                D2DImpianto.MostraTestoCopia = True
            Case E_MODO.E_SPECCHIA_SFONDODXF,
                E_MODO.E_COPIA_SPECCHIA_SFONDODXF,
                E_MODO.E_SPECCHIA_SFONDODXFVETT, E_MODO.E_SPECCHIA_SFONDODXFIMG

                lblLivello.Text = ""
                D2DImpianto.LFinestra = 0
                D2DImpianto.MostraTestoSpecchia = True
            Case E_MODO.E_RUOTA_SFONDODXF, E_MODO.E_COPIA_RUOTA_SFONDODXF,
                E_MODO.E_RUOTA_SFONDODXFVETT, E_MODO.E_RUOTA_SFONDODXFIMG

                lblLivello.Text = ""
                D2DImpianto.LFinestra = 0
                D2DImpianto.MostraTestoRuota = True
            Case E_MODO.E_TAGLIA

                lblLivello.Text = ""
                D2DImpianto.LFinestra = 0
                If OttimizzaPerImpianti = False Then
                    frmHelpFast.GetHelp(My.Resources.Clicca_punto_base_e_poi_punto_, frmHelpFast.E_HELP.E_TAGLIA, False)
                End If

            Case E_MODO.E_RUOTA

                lblLivello.Text = ""
                D2DImpianto.LFinestra = 0
                If OttimizzaPerImpianti = False Then
                    frmHelpFast.GetHelp(My.Resources.Clicca_punto_di_rotazione_poi_, frmHelpFast.E_HELP.E_RUOTA, False)
                End If
            ' Length measurement is not in the keep-selection list above, so it always starts with
            ' nothing selected.
            Case E_MODO.E_MISURA_L

                p_StringaUltimoInserimento = My.Resources.Ripeti_MISURA_LUNGHEZZA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_misurare_CLI
                D2DImpianto.LFinestra = 0

            ' Probe insertion shows its help whatever the value of OttimizzaPerImpianti.
            Case E_MODO.E_INSERISCI_SONDA

                lblLivello.Text = ""
                D2DImpianto.LFinestra = 0
                frmHelpFast.GetHelp(My.Resources.Clicca_la_struttura_a_cui_vuoi, frmHelpFast.E_HELP.E_SONDA, False)

            ' Glazed walls reuse the structure pattern, with Aggiorna_MuriVetrati as the filler
            ' event for both attempts.
            Case E_MODO.E_INSERT_MURO_VETRATO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_MuriVetrati(cmbStrutturaInInserimento)
                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_strutture_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_MuriVetrati(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_PARETE_VETRAT
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_ogni_vertice
                D2DImpianto.LFinestra = 0
            ' Doors prompt for a click on a wall. This branch does not reset LFinestra, so it
            ' keeps the value it already had.
            Case E_MODO.E_INSERT_PORTA
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Porte(cmbStrutturaInInserimento)
                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_strutture_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Porte(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_PORTA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_su_una_parete_pe
            Case E_MODO.E_INSERT_TRAMEZZO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Tramezzi(cmbStrutturaInInserimento)
                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_strutture_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Tramezzi(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_TRAMEZZO
                D2DImpianto.LFinestra = 0
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_ogni_vertice
            ' Both obstacle kinds share text and prompt. Tree insertion below reuses the obstacle
            ' prompt with its own literal stored text.
            Case E_MODO.E_INSERT_OSTACOLO, E_MODO.E_INSERT_OSTACOLO_POLIGONALE
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_OSTACOLO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_posizioni_l_osta
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_ALBERO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                p_StringaUltimoInserimento = "Inserisci albero"
                lblLivello.Text = My.Resources.CLIC_SINISTRO_posizioni_l_osta
                D2DImpianto.LFinestra = 0
            ' The geothermal field enables MostraTestoGeotermia. Pillar and parapet below use
            ' literal prompts instead of resources.
            Case E_MODO.E_INSERT_CAMPO_GEOTERMICO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                p_StringaUltimoInserimento = "Inserisci campo geotermico"
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_vert
                D2DImpianto.LFinestra = 0
                D2DImpianto.MostraTestoGeotermia = True
            Case E_MODO.E_INSERT_PILASTRO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                p_StringaUltimoInserimento = "Inserisci pilastro"
                lblLivello.Text = "CLIC SINISTRO posizioni il pilastro; ti sarà richiesto l'angolo di rotazione"
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_INSERT_PARAPETTO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                p_StringaUltimoInserimento = "Inserisci parapetto"
                lblLivello.Text = "CLIC SINISTRO traccia sezione del parapetto"
                D2DImpianto.LFinestra = 0
            ' Both alignment variants show the DXF move text and set MostraTestoSpostaDXFPrimo
            ' True, which the common reset has already done.
            Case E_MODO.E_ALLINEA_STRUTTURE_SFONDO, E_MODO.E_ALLINEA_STRUTTURE_SFONDO2
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                p_StringaUltimoInserimento = My.Resources.Ripeti_ALLINEA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_i_d
                D2DImpianto.LFinestra = 0
                D2DImpianto.MostraTestoSpostaDXF = True
                D2DImpianto.MostraTestoSpostaDXFPrimo = True
            Case E_MODO.E_INSERT_AGGETTOH
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_AGGETTO_ORIZZ
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_primo_vertic
                D2DImpianto.LFinestra = 0
            ' Vertical overhangs set InputSpessoreStruttura to 0.3 on every entry, replacing any
            ' value left from a previous mode.
            Case E_MODO.E_INSERT_AGGETTOV
                GroupBarDestra.SelectedItem = GROUP_INSERISCI
                InputSpessoreStruttura = 0.3

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_AGGETTO_VERTI
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_punto_di_ini
                D2DImpianto.LFinestra = 0
            ' Inclined overhangs reuse the horizontal overhang prompt and add
            ' MostraTestoAttaccoParete.
            Case E_MODO.E_INSERT_AGGETTOINCLINATO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                p_StringaUltimoInserimento = "INSERISCI AGGETTO INCLINATO"
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_primo_vertic
                D2DImpianto.LFinestra = 0
                D2DImpianto.MostraTestoAttaccoParete = True
            Case E_MODO.E_INSERT_SOFFITTO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                ' This branch uses the same empty-list rule as walls. The list is filled with
                ' ceilings, and the retry after the selection dialog refills it through
                ' Aggiorna_Soffitti.
                RaiseEvent Aggiorna_Soffitti(cmbStrutturaInInserimento)
                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_strutture_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Soffitti(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_SOFFITTO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_vert
                D2DImpianto.LFinestra = 0
            ' Roofs, plain or by angle, fill the combo through Aggiorna_Soffitti, the same event
            ' used for ceilings, and also turn on MostraTestoGronda.
            Case E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO

                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Soffitti(cmbStrutturaInInserimento)

                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_strutture_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Soffitti(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_COPERTURA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_vert
                D2DImpianto.LFinestra = 0
                D2DImpianto.MostraTestoGronda = True

            ' Glazed roofs take their combo entries from Aggiorna_MuriVetrati, the same filler
            ' used for glazed walls.
            Case E_MODO.E_INSERT_COPERTURA_VETRATA

                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_MuriVetrati(cmbStrutturaInInserimento)

                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_strutture_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_MuriVetrati(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_COPERTURA_VET
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_vert
                D2DImpianto.LFinestra = 0

            ' Floors pass True as the second argument of Aggiorna_Pavimenti on both the first fill
            ' and the retry.
            Case E_MODO.E_INSERT_PAVIMENTIO
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Pavimenti(cmbStrutturaInInserimento, True)

                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_strutture_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Pavimenti(cmbStrutturaInInserimento, True)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_PAVIMENTO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_vert
                D2DImpianto.LFinestra = 0
            ' Thermal bridges use their own empty-list message and store no text in
            ' p_StringaUltimoInserimento. The prompt depends on whether the mode is
            ' E_INSERT_PONTEH or E_INSERT_PONTEV.
            Case E_MODO.E_INSERT_PONTEH, E_MODO.E_INSERT_PONTEV
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Ponti(cmbStrutturaInInserimento)
                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_i_ponti_termi, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Ponti(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                If p_Modo = E_MODO.E_INSERT_PONTEH Then
                    lblLivello.Text = My.Resources.CLIC_SINISTRO_per_primo_vertic0
                Else
                    lblLivello.Text = My.Resources.CLIC_SINISTRO_per_stabilire_la
                End If
                D2DImpianto.LFinestra = 0
            ' Only this branch makes PanelElementi_Finestra visible again after the common reset.
            ' The panel is shown before the empty check, so it stays visible even if the branch
            ' exits early. The alignment and reference combos are then set from the building's
            ' default window settings.
            Case E_MODO.E_INSERT_FINESTRA
                PanelElementi_Finestra.Visible = True
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Finestre(cmbStrutturaInInserimento)
                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_finestre_d, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Finestre(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                cmbInserimentoFinestra_Allineamento.SelectedIndex = pEdificio.default_finestra_AllineaVetro
                cmbInserimentoFinestra_Riferimento.SelectedIndex = pEdificio.default_finestra_PuntoInserimento

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_FINESTRA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_su_una_parete_pe0
            ' Roof windows use the same window combos and defaults but keep the panel hidden. They
            ' also reset LFinestra and show MostraTestoVelux.
            Case E_MODO.E_INSERT_FINESTRASUP
                GroupBarDestra.SelectedItem = GROUP_INSERISCI

                RaiseEvent Aggiorna_Finestre(cmbStrutturaInInserimento)
                If cmbStrutturaInInserimento.Items.Count = 0 Then
                    MsgBox(My.Resources.Devi_selezionare_le_finestre_d, MsgBoxStyle.Information, My.Resources.Attenzione)
                    LinkLabelSelezionaAltreStrutture_LinkClicked(Nothing, Nothing)
                    RaiseEvent Aggiorna_Finestre(cmbStrutturaInInserimento)
                    If cmbStrutturaInInserimento.Items.Count = 0 Then Exit Sub
                End If

                cmbInserimentoFinestra_Allineamento.SelectedIndex = pEdificio.default_finestra_AllineaVetro
                cmbInserimentoFinestra_Riferimento.SelectedIndex = pEdificio.default_finestra_PuntoInserimento

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_FINESTRA_SUPE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_su_un_pavimento_
                D2DImpianto.LFinestra = 0
                D2DImpianto.MostraTestoVelux = True

            ' Photovoltaic and thermal panels turn on MostraTestoGrondaSolare. These two and image
            ' insertion leave LFinestra unchanged.
            Case E_MODO.E_INSERT_PANNELLO_FOTOVOLTAICO
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA
                p_StringaUltimoInserimento = "Ripeti Inserisci pannello fotovoltaico"
                lblLivello.Text = My.Resources.CLIC_SINISTRO_su_un_pavimento_
                D2DImpianto.MostraTestoGrondaSolare = True
            Case E_MODO.E_INSERT_IMMAGINE

                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = "Ripeti Inserisci immagine"
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_punto_di_ini
            Case E_MODO.E_INSERT_PANNELLO_TERMICO
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA
                p_StringaUltimoInserimento = "Ripeti Inserisci pannello termico"
                lblLivello.Text = My.Resources.CLIC_SINISTRO_su_un_pavimento_
                D2DImpianto.MostraTestoGrondaSolare = True
            Case E_MODO.E_INSERT_POLILINEA

                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_polilinea
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_vert
                D2DImpianto.LFinestra = 0
            ' The room modes fill the combo through Aggiorna_Locali without the empty check, so
            ' they never exit early.
            Case E_MODO.E_INSERT_LOCALE
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                RaiseEvent Aggiorna_Locali(cmbStrutturaInInserimento)

                p_StringaUltimoInserimento = My.Resources.Ripeti_INSERISCI_LOCALE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_vert
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_RICONOSCI_LOCALE_DAPUNTI
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                RaiseEvent Aggiorna_Locali(cmbStrutturaInInserimento)

                p_StringaUltimoInserimento = My.Resources.Ripeti_RICONOSCI_LOCALE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_punt
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_RICONOSCI_LOCALE_DADXF
                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

                RaiseEvent Aggiorna_Locali(cmbStrutturaInInserimento)

                p_StringaUltimoInserimento = My.Resources.Ripeti_RICONOSCI_LOCALE_DA_DXF
                lblLivello.Text = My.Resources.CLIC_SINISTRO_aggiungi_un_punt
                D2DImpianto.LFinestra = 0
            ' The view and polygon edit modes below only set text and prompt. Pan, zoom window and
            ' the polygon edits kept the current selection in the check above.
            Case E_MODO.E_PAN

                p_StringaUltimoInserimento = My.Resources.Ripeti_PAN
                lblLivello.Text = My.Resources.CLIC_SINISTRO_e_trascina_ESC_p
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_ZOOM_FINESTRA

                p_StringaUltimoInserimento = My.Resources.Ripeti_PAN
                lblLivello.Text = My.Resources.CLIC_SINISTRO_e_trascina_per_d
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_SPEZZA_MURO

                p_StringaUltimoInserimento = My.Resources.Ripeti_SPEZZA_MURO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_sul_profilo_del_
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_POLIGONO_INSERT_PUNTO

                p_StringaUltimoInserimento = My.Resources.Ripeti_SPEZZA_POLIGONO
                lblLivello.Text = My.Resources.CLIC_SINISTRO_sul_poligono_in_
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_POLIGONO_ERASE_PUNTO

                p_StringaUltimoInserimento = My.Resources.Ripeti_ELIMINA_VERTICE
                lblLivello.Text = My.Resources.CLIC_SINISTRO_sul_vertice_da_e
                D2DImpianto.LFinestra = 0
            Case E_MODO.E_POLIGONO_ERASE_AREA

                p_StringaUltimoInserimento = My.Resources.Ripeti_ELIMINA_AREA
                lblLivello.Text = My.Resources.CLIC_SINISTRO_per_definire_l_a
                D2DImpianto.LFinestra = 0
            ' E_DRAW_GRID_LOCALE and any mode not named in a Case get only the common reset and
            ' the tail.
            Case E_MODO.E_DRAW_GRID_LOCALE
            Case Else
        End Select

        ' Everything below reads pEdificio or the general options. Without a building the tail is
        ' skipped, so no alignment, layer, combo or repaint update happens.
        If pEdificio Is Nothing Then Exit Sub

        ' The property-window button takes the caption of the menu item that matches the
        ' configured option, and an unmatched value leaves the caption unchanged. The check box is
        ' ticked only for DiLato.
        Select Case TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.FinestraProprieta
            Case E_FINESTRAPROPRIETA.DiLato
                btnFinestraProp.Text = ButtonItem17.Text
            Case E_FINESTRAPROPRIETA.Piccola
                btnFinestraProp.Text = ButtonItem18.Text
            Case E_FINESTRAPROPRIETA.Grande
                btnFinestraProp.Text = ButtonItem19.Text
            Case Else
        End Select

        chkformins.Checked = (TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.FinestraProprieta = E_FINESTRAPROPRIETA.DiLato)

        ' The building's fixed line is mapped one-to-one onto the designer enum used by
        ' construction lines. Any value other than the three handled leaves the previous alignment
        ' in place.
        Select Case pEdificio.FiloFisso
            Case E_TIPO_ALLINEAMENTO.FILO_ESTERNO
                D2DImpianto.LineaCostruzioneAllineamento = Bralerex.XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.FILO_ESTERNO
            Case E_TIPO_ALLINEAMENTO.FILO_INTERNO
                D2DImpianto.LineaCostruzioneAllineamento = Bralerex.XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.FILO_INTERNO
            Case E_TIPO_ALLINEAMENTO.FILO_MEZZERIA
                D2DImpianto.LineaCostruzioneAllineamento = Bralerex.XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.FILO_MEZZERIA

        End Select
        ' These helpers run after the branch, so they see the new p_Modo and the combo as filled
        ' above.
        Modo_AssicuraLayerAcceso()
        Modo_MostraColoriStrutture()
        Modo_SistemaForm()
        Modo_SistemaComboStrutture()
        ' The error control is hidden only while an insertion is in progress. AndAlso keeps
        ' Visible from being touched when CtrErrori2 is Nothing.
        If (Input_InInserimento()) AndAlso
           (CtrErrori2 IsNot Nothing) Then
            CtrErrori2.Visible = False
        End If

        ' A visible Viewport1 is only invalidated so that it repaints. Otherwise Aggiorna(True) is
        ' called instead.
        If Viewport1.Visible Then
            Viewport1.Invalidate()
        Else
            Aggiorna(True)
        End If
    End Sub

#End Region

End Class
End Namespace
