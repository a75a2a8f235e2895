' Manages the general-data panel of the home control: it fills the classification list, keeps the
' cover image in the global temp folder, and reacts to edits of the general-data fields. Nearly
' every handler calls FlipModificato(True) to mark the data as changed. Several use the control's
' Tag set to "A" as a guard, so that changes made in code inside a handler do not run that handler
' again. Choosing an intervention can force and lock a decree, and a decree change reruns a fixed
' series of layout routines. Option Compare Text makes the string comparisons below, including the
' Tag checks and the Select Case on combo texts, case-insensitive.
Option Compare Text
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.IO.Compression
Imports System.Linq
Imports System.Web
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.clElemento
Imports TERMOLOG.Archivi.Enumeratori
Imports TERMOLOG.Archivi.Opzioni
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Termo.CalcoloUNI10349

Partial Public Class ctrHOME_DatiGenerali
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Builds the classification strings from the enum values. The first three are always added,
    ''' and the rest only when the host form is not in ApeSmart mode. The list then replaces the
    ''' combo's items in a single batch, so any item selected before is not kept by this method.
    ''' </summary>
    Public Sub init_cmbClassificazione()
        On Error Resume Next
        Dim listaclass As New List(Of String)
        listaclass.Clear()
        listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_1))
        listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_2))
        listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_3))
        ' Defaults to True, so a control that has no parent form yet shows the full list.
        Dim abil_pr10652 As Boolean = True
        If (IsNothing(Me.ParentForm) = False) Then
            ' If the parent form is not a frmTermolog, the cast fails. On Error Resume Next skips
            ' this assignment, and the full list stays enabled.
            abil_pr10652 = Not (CType(Me.ParentForm, TERMOLOG.frmTermolog).ApeSmart)
        End If
        If (abil_pr10652) Then
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_2))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_3))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_4_1))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_4_2))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_4_3))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_5))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_6_1))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_6_2))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_6_3))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_7))
            listaclass.Add(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_8))
        End If

        ' BeginUpdate/EndUpdate hold back repainting while the items are cleared and refilled.
        Me.cmbClassificazione.ComboBox.BeginUpdate()
        Me.cmbClassificazione.ComboBox.Items.Clear()
        Me.cmbClassificazione.ComboBox.Items.AddRange(listaclass.ToArray)
        Me.cmbClassificazione.ComboBox.EndUpdate()

        ' Only the drop-down list is widened to 800 pixels. The combo's own width is unchanged.
        Me.cmbClassificazione.ComboBox.DropDownWidth = 800


    End Sub

    ''' <summary>
    ''' Rebuilds the cover's full path from the temp folder and the stored file name, then loads it
    ''' into the picture box. An empty name or a missing file falls back to Immagine_Elimina, which
    ''' shows the default image. That fallback also marks the data as modified, so a plain refresh
    ''' can set the modified flag.
    ''' </summary>
    Public Sub Immagine_Aggiorna()
        On Error Resume Next

        Dim fcopert As String = Path.Combine(Archivi.ClGlobal.folderTemp, ImmagineCopertinaCorrente)

        If String.IsNullOrEmpty(ImmagineCopertinaCorrente) OrElse File.Exists(fcopert) = False Then
            Call Immagine_Elimina()
            Exit Sub
        End If

        Me.pctCopertina.Image = Immagini.CaricaImmagine(fcopert)

    End Sub

    ''' <summary>
    ''' With no argument, asks the user for an image file; otherwise it uses the given path. The
    ''' image is resampled to the picture box width, and the resampled file is copied into the temp
    ''' folder under the chosen file's name. That name becomes ImmagineCopertinaCorrente. If nothing
    ''' is chosen or resampling returns an empty path, it exits before FlipModificato, so the data
    ''' stays unmodified.
    ''' </summary>
    Private Sub Immagine_Chiedi(Optional ByVal nomeExt As String = "")
        On Error Resume Next
        Dim fileImmagine As String
        Dim NuovaImmagine As String = ""

        If nomeExt = "" Then
            fileImmagine = Programma.ChiediFileImmagine("", False)
        Else
            fileImmagine = nomeExt
        End If

        ' RicampionamentoImmagineNew returns the path of the resampled file, or an empty string,
        ' which is then treated as failure.
        If (fileImmagine <> "") Then NuovaImmagine = Immagini.RicampionamentoImmagineNew(fileImmagine, pctCopertina.Width, False, "")

        If (NuovaImmagine <> "") Then
            ' The file deleted is the one named by prog.Immagine, not by
            ' ImmagineCopertinaCorrente.
            If File.Exists(Path.Combine(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog.Immagine)) Then
                File.Delete(Path.Combine(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog.Immagine))
            End If
            ' The content comes from the resampled file and the name from the source. For example,
            ' picking casa.jpg stores the resampled picture as casa.jpg in the temp folder.
            FileCopy(NuovaImmagine, Path.Combine(Archivi.ClGlobal.folderTemp, Path.GetFileName(fileImmagine)))

            ImmagineCopertinaCorrente = Path.GetFileName(fileImmagine)

            pctCopertina.Image = Immagini.CaricaImmagine(Path.Combine(Archivi.ClGlobal.folderTemp, ImmagineCopertinaCorrente))
        Else
            Exit Sub
        End If

        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' Clears the stored cover name, shows the built-in default cover resource and marks the data
    ''' as modified.
    ''' </summary>
    Private Sub Immagine_Elimina()
        On Error Resume Next

        ImmagineCopertinaCorrente = ""
        pctCopertina.Image = Archivi.My.Resources.copertina
        FlipModificato(True)

    End Sub

    ''' <summary>
    ''' While this cascade runs, Tag is "A", so any new SelectedIndexChanged raised on cmbDecreto
    ''' returns at once. Because errors resume at the next statement, the final Tag reset still runs
    ''' even if one of the layout calls fails.
    ''' </summary>
    Private Sub cmbDecreto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDecreto.SelectedIndexChanged
        On Error Resume Next

        If cmbDecreto.Tag = "A" Then Exit Sub
        cmbDecreto.Tag = "A"
        FlipModificato(True)
        lblNormativa.Text = cmbDecreto.Text

        ' Applies the decree first, then reruns every layout routine that depends on the decree,
        ' in this fixed order.
        Call Setta_Decreto_Legge90()

        'Carichiamo Layout interventi
        Call Carica_TuttigliInterventiRispettoAlDecreto()
        Call Carica_LimitiPossibiliRispettoDecreto()
        Call Mostra_Layout_DataPermessoCostruire()
        Call Mostra_MotivazioneRilascio()
        Call Mostra_Layout_Pratica()
        Call Mostra_Layout_ServizioEnergia()
        Call Mostra_Layout_Impostazioni()
        Call Mostra_Layout_ComuneCatastale()
        ' The intervention layout is rebuilt by converting the current text of cmbIntervento back
        ' into its enum value.
        Call Mostra_layout_Intervento(Archivi.clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(Me.cmbIntervento.Text))
        cmbDecreto.Tag = ""
    End Sub

    ''' <summary>
    ''' For the bonus-only decree, the cadastral municipality fields are hidden. The three help
    ''' tooltips switch to the keys ending in "_RL". Any other decree shows the fields and uses the
    ''' plain keys.
    ''' </summary>
    Private Sub Mostra_Layout_ComuneCatastale()
        If (cmbDecreto.Text = Archivi.clDati.DECRETO_Da_Enum_a_String(clProgetto.eDECRETO.DECRETO_EPE_h2_Bonus, True)) Then
            lblComuneCatastale.Visible = False
            txtComuneCatastale.Visible = False
            Me.PictureBoxMetodoCalcolo.SetMsgTip(Programma.File_Tooltip, "000010_PictureBoxMetodoCalcoloCapacita_RL", Programma.Folder_ImmaginiHelp())
            Me.PictureBoxMetodoCalcoloZNR.SetMsgTip(Programma.File_Tooltip, "000011_PictureBoxMetodoCalcoloZNR_RL", Programma.Folder_ImmaginiHelp())
            Me.PictureBoxFiloFisso.SetMsgTip(Programma.File_Tooltip, "000013_PictureBoxFiloRiferimentoStrutture_RL", Programma.Folder_ImmaginiHelp())
        Else
            lblComuneCatastale.Visible = True
            txtComuneCatastale.Visible = True
            Me.PictureBoxMetodoCalcolo.SetMsgTip(Programma.File_Tooltip, "000010_PictureBoxMetodoCalcoloCapacita", Programma.Folder_ImmaginiHelp())
            Me.PictureBoxMetodoCalcoloZNR.SetMsgTip(Programma.File_Tooltip, "000011_PictureBoxMetodoCalcoloZNR", Programma.Folder_ImmaginiHelp())
            Me.PictureBoxFiloFisso.SetMsgTip(Programma.File_Tooltip, "000013_PictureBoxFiloRiferimentoStrutture", Programma.Folder_ImmaginiHelp())
        End If
    End Sub


    ''' <summary>
    ''' All four controls follow the same SoloBonusFiscali flag, so they are always shown or hidden
    ''' together.
    ''' </summary>
    Private Sub Mostra_Layout_Pratica()

        Me.lblNormativa.Visible = Not (Archivi.ClGlobal.prog.SoloBonusFiscali)
        Me.Label3.Visible = Not (Archivi.ClGlobal.prog.SoloBonusFiscali)

        Me.TableLayoutPanelPratica.Visible = Not (Archivi.ClGlobal.prog.SoloBonusFiscali())
        Me.Label14.Visible = Not (Archivi.ClGlobal.prog.SoloBonusFiscali)
    End Sub

    '   Checked:
    '
    ' Se è attivato il check e il decreto è:
    ' 21    DECRETO_EPE_h1_ter_serramenti
    ' 22    DECRETO_EPE_h2_Bonus                            x
    ' 25    DECRETO_EPE_Umbria                              x
    'Le normative locali della regione in questione, possono, ove richiesto, dare disposizioni per ulteriori zone di
    'rispetto territoriale; allo stesso modo, possono anche imporre limitazioni e
    'tabelle specifiche per particolari classi di edifici, quali per esempio gli edifici pubblici, gli
    'edifici vincolati o gli specifici usi (scuole, ospedali, etc.)
    ' 30    D_CAPACITA_REG_DM_26_06_2015
    Private Sub chkEdificioPubblico_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdificioPubblico.CheckedChanged
        On Error Resume Next

        FlipModificato(True)

        ' The selected decree's InfoAggiuntiva is read as an integer code. Limits are reset only
        ' when the box becomes checked under one of the listed codes. Unchecking, or any other
        ' code, leaves cmbLimiti as it is.
        Select Case CInt(DirectCast(cmbDecreto.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
            Case 21, 22, 23, 25, 30
                If (chkEdificioPubblico.Checked) Then
                    Call PresettaLimitiInBaseAlDecreto()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Asks for the default limit names of the selected decree and takes the first entry, an XML
    ''' name. It converts that name to display text and writes it into cmbLimiti. If the list is
    ''' empty, Item(0) raises an error, the error is skipped, and cmbLimiti keeps its previous text.
    ''' </summary>
    Private Sub PresettaLimitiInBaseAlDecreto()
        On Error Resume Next
        Dim strlimiti As List(Of String)

        strlimiti = Archivi.LimitiENormative.NomeLimitiDefaultRispettoDecreto(DirectCast(cmbDecreto.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
        cmbLimiti.Text = Archivi.LimitiENormative.GETTesto_DaNomeXML(strlimiti.Item(0))
        strlimiti = Nothing
    End Sub

    ''' <summary>
    ''' Follows the same rule as the public-building checkbox, with the same decree codes and the
    ''' same reset of limits when the box becomes checked.
    ''' </summary>
    Private Sub chkEdificioUsoPubblico_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEdificioUsoPubblico.CheckedChanged
        On Error Resume Next

        FlipModificato(True)

        Select Case CInt(DirectCast(cmbDecreto.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
            Case 21, 22, 23, 25, 30
                If (chkEdificioUsoPubblico.Checked) Then
                    Call PresettaLimitiInBaseAlDecreto()
                End If
        End Select
    End Sub

    Private Sub txtComune_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtComune.KeyDown
        On Error Resume Next
        ' Pressing Enter reloads the municipality data right away, without waiting for the
        ' text-change path that compares against pComuneCorrente.
        If e.KeyCode = Keys.Enter Then
            Call Mostra_Comune()

            FlipModificato(True)
        End If
    End Sub


    ''' <summary>
    ''' Looks up the region of the municipality in txtComune. Region code 1 counts as Piemonte.
    ''' </summary>
    Private Sub ControllaPiemonte()
        On Error Resume Next
        Dim com As String = String.Empty
        ' Starts from 21, so if the lookup leaves reg unchanged, the value is not 1 and the
        ' Piemonte controls stay hidden.
        Dim reg As Integer = 21
        Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(Programma.Nome_db, txtComune.Text, reg, com)
        Dim piemonte As Boolean = reg = 1
        ' Shown only in Piemonte, and only when the project is not certification-only or is
        ' SuperBonus. For example, a certification-only project without SuperBonus hides them even
        ' in Piemonte.
        Me.lblTrasmittanzaPiemonte.Visible = piemonte AndAlso (Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE OrElse Archivi.ClGlobal.prog.SuperBonus)
        Me.PanelPiemonte.Visible = piemonte AndAlso (Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE OrElse Archivi.ClGlobal.prog.SuperBonus)

    End Sub

    ''' <summary>
    ''' After the guard, the intervention change marks the data as modified, resets the
    ''' table/analytic bounds, and rebuilds the intervention layout. Then, with Tag "A", it may
    ''' force a decree and lock cmbDecreto, and tick a related checkbox. Any event that cmbDecreto
    ''' raises from the forced text is guarded only by cmbDecreto's own Tag.
    ''' </summary>
    Private Sub cmbIntervento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIntervento.Changed
        On Error Resume Next
        If cmbIntervento.Tag = "A" Then Exit Sub
        FlipModificato(True)
        Call Paletti_MetodoTabellareAnalitico(True)
        Call Mostra_layout_Intervento(Archivi.clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(cmbIntervento.Text))

        ' The guard is set only after the layout calls, so those calls run without it.
        cmbIntervento.Tag = "A"
        Select Case cmbIntervento.Text
            Case Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_INFISSI)
                'Se ho scelto Intervento : sostituzione serramenti allora il DECRETO deve essere DECRETO_EPE_h1_ter_serramenti
                cmbDecreto.Text = Archivi.clDati.DECRETO_Da_Enum_a_String(clProgetto.eDECRETO.DECRETO_EPE_h1_ter_serramenti, True)
                ' Window-replacement interventions lock the decree and tick chkMillesimi. The
                ' envelope and thermal-coat cases below tick chkDiagnosi instead.
                cmbDecreto.Enabled = False
                chkMillesimi.Checked = True
            Case Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.INVOLUCRO_OPACO),
                 Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.SERRAMENTI),
                 Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.CAPPOTTO),
                 Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.INVOLUCRO_TRASPARENTE)
                'Se ho scelto involucro opaco serramenti e cappotto allora il decreto e':  DECRETO_EPE_h1_ter_serramenti
                cmbDecreto.Text = Archivi.clDati.DECRETO_Da_Enum_a_String(clProgetto.eDECRETO.DECRETO_EPE_h1_ter_serramenti, True)
                cmbDecreto.Enabled = False
                chkDiagnosi.Checked = True
            Case Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.CORPO_QUADRANGOLARE)
                'Se ho scelto intervento corpoQuadrangolare allora il  DECRETO deve essere D_CAPACITA_REG_DM_26_06_2015
                cmbDecreto.Text = Archivi.clDati.DECRETO_Da_Enum_a_String(clProgetto.eDECRETO.D_CAPACITA_REG_DM_26_06_2015, True)
                cmbDecreto.Enabled = False
                chkDiagnosi.Checked = True
            ' Any other intervention unlocks the decree combo, but it keeps whatever decree text
            ' was forced earlier.
            Case Else
                cmbDecreto.Enabled = True
        End Select

        cmbIntervento.Tag = ""
    End Sub

#Region "Immagine Copertina"

    ''' <summary>
    ''' LinkLabel1 is hidden after the chooser closes, whether or not an image was picked.
    ''' </summary>
    Private Sub pctCopertina_Click(sender As Object, e As EventArgs) Handles pctCopertina.Click
        Call Immagine_Chiedi()
        LinkLabel1.Visible = False

    End Sub

#End Region   'Controllo Immagine Copertina

    Private Sub txtComune_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComune.GotFocus
        ' Saves the municipality text at focus time as the baseline for the change check below.
        pComuneCorrente = txtComune.Text
    End Sub

    ''' <summary>
    ''' Despite its name, this handles txtComune.Changed. It reloads the municipality only when the
    ''' baseline is not empty and the text differs from it. If the field was empty on focus, only
    ''' Enter reloads. The baseline is not updated here, so every later change that differs from it
    ''' reloads again.
    ''' </summary>
    Private Sub txtComune_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComune.Changed
        On Error Resume Next
        If pComuneCorrente <> "" And pComuneCorrente <> txtComune.Text Then
            Call Mostra_Comune()

            FlipModificato(True)
        End If
    End Sub

    Private Sub cmbClassificazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClassificazione.Changed
        On Error Resume Next

        ' Exits while pEsci is set or while the combo is being filled in code (Tag "A").
        If pEsci Or cmbClassificazione.Tag = "A" Then
            Exit Sub
        End If

        Dim NuovaClassificazione As clProgetto.E_CLASSIFICAZIONE
        NuovaClassificazione = Archivi.clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text)

        ' The school-building code fields appear only for classification E_7. This runs before the
        ' comparison below, so their visibility follows the combo even when the classification has
        ' not changed.
        txtCodiceEdScolastico.Visible = NuovaClassificazione = clProgetto.E_CLASSIFICAZIONE.E_7
        lblCodiceEdScolastico.Visible = NuovaClassificazione = clProgetto.E_CLASSIFICAZIONE.E_7

        ' Selecting the classification already stored in the project does nothing more and does
        ' not mark the data as modified.
        If (NuovaClassificazione = Archivi.ClGlobal.prog.Classificazione) Then
            Exit Sub
        End If

        FlipModificato(True)

        ' With no zones there is nothing to update. With zones, a bonus-only project with exactly
        ' one zone is updated without asking; otherwise the user must confirm.
        If (Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 0) Then
            Dim modificaZone As Boolean = False

            If Archivi.ClGlobal.prog.SoloBonusFiscali AndAlso Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
                modificaZone = True
            Else
                If (MsgBox(My.Resources.Vuoi_assegnare_questa_destinaz & vbCrLf & My.Resources.Si_consiglia_di_verificare_che, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Destinazione_d_uso) = MsgBoxResult.Yes) Then
                    modificaZone = True
                End If
            End If

            If (modificaZone) Then
                ' Applies the new use to the zones in the project database, and then switches
                ' their lighting service on.
                Archivi.Edificio.clCollezione_ZoneRiscaldate.CambiaDestinazioneDUso(Archivi.ClGlobal.File_DB, NuovaClassificazione, 0)
                Archivi.Edificio.clCollezione_ZoneRiscaldate.AttivaServizioIlluminazione(Archivi.ClGlobal.File_DB, True, 0)
            End If

        End If

    End Sub

    Private Sub butREGISTRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butREGISTRA.Click
        ' The panel is hidden only when Registra succeeds. On failure it stays open.
        If (Not Registra(False)) Then Exit Sub
        Me.PanelRegistra.Visible = False
    End Sub

    Private Sub butANNULLA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butANNULLA.Click
        ' Asks for confirmation only when there are unsaved edits. Answering No keeps the panel
        ' open. Closing does not save, and it does not reset the modified flag.
        If (Me.Modificato) Then
            If (MsgBox(My.Resources.Abbandoni_le_modifiche, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo) Then Exit Sub
        End If

        Me.PanelRegistra.Visible = False
    End Sub


    Private Sub txtDescrizione_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIndirizzo.TextChanged, _
        txtNCivico.TextChanged, txtAnnoCostruzione.TextChanged, txtNDIA.TextChanged, txtNVariante.TextChanged, txtNConcedil.TextChanged, _
        txtDescrizione.TextChanged, txtComuneCatastale.TextChanged, txtCoordinateGISLon.TextChanged, _
        txtMotivazioneRilascio_ALTRO.TextChanged, txtComune.TextChanged, txtStruttura_ALTRO_APE_Legge90.TextChanged, _
        txtCopertura_ALTRO_APE_Legge90.TextChanged, txtCodiceEdScolastico.TextChanged, txtCoordinateGISLat.TextChanged
        ' Every listed text box shares this handler, so any typing in them marks the data as
        ' modified.
        FlipModificato(True)
    End Sub

    Private Sub txtCAP_ValueChanged(sender As Object, e As EventArgs) Handles txtCAP.ValueChanged
        ' The postcode is left-padded with zeros to five characters, for example "123" becomes
        ' "00123". Longer text is not cut.
        pCAP = Me.txtCAP.Text.PadLeft(5, "0")
        If Archivi.ClGlobal.edificio.Edifici.Count > 0 Then
            ' Copies the municipality name, province and postcode into the city of every building.
            ' With no buildings, the loop is skipped.
            For i = 0 To Archivi.ClGlobal.edificio.Edifici.Count - 1
                Archivi.ClGlobal.edificio.Edifici(i).Città.Nome = Me.txtComune.Text
                Archivi.ClGlobal.edificio.Edifici(i).Città.Provincia = pProvincia
                Archivi.ClGlobal.edificio.Edifici(i).Città.CAP = pCAP
            Next
        End If
        FlipModificato(True)
    End Sub

    Private Sub ChkEseguiCalcoloRiferimento_CheckedChanged(sender As Object, e As EventArgs) Handles chkEseguiCalcoloProgetto_H.CheckedChanged, _
        ChkEdificioStrumentale.CheckedChanged, ChkAreaNonMetanizzata.CheckedChanged, _
        ChkEdificioVincolato.CheckedChanged, ChkSal.CheckedChanged, ChkReddito.CheckedChanged, _
        chkmanutenzionePiemonte.CheckedChanged, _
        chkEseguiCalcoloProgetto_C.CheckedChanged, chkEdificioEnergiaQuasiZero.CheckedChanged, _
        chkServizioEnergia.CheckedChanged, ChkEdificioInCentroStorico.CheckedChanged, _
        ChkEdificioInZonaCompletamento.CheckedChanged, ChkInterventoTuttiSerramenti.CheckedChanged
        ' These checkboxes have no other effect here than marking the data as modified.
        FlipModificato(True)
    End Sub

    Private Sub ChkCoinvolgeImpianto_CheckedChanged(sender As Object, e As EventArgs) Handles ChkristrRilevante.CheckedChanged, ChkSoloGeneratore.CheckedChanged, ChkCoinvolgeImpianto.CheckedChanged
        On Error Resume Next
        FlipModificato(True)
        ' Which boxes exclude each other depends on the intervention. For generator replacement,
        ' "coinvolge impianto" and "ristrutturazione rilevante" are mutually exclusive; otherwise
        ' "coinvolge impianto" and "solo generatore" are. Clearing the other box raises this
        ' handler again, but that box is now unchecked, so nothing more changes.
        If Archivi.clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(Me.cmbIntervento.Text) = clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE Then
            If sender Is ChkCoinvolgeImpianto Then
                If ChkCoinvolgeImpianto.Checked Then
                    ChkristrRilevante.Checked = False
                End If
            Else
                If sender Is ChkristrRilevante Then
                    If ChkristrRilevante.Checked Then
                        ChkCoinvolgeImpianto.Checked = False
                    End If
                End If
            End If
        Else
            If sender Is ChkCoinvolgeImpianto Then
                If ChkCoinvolgeImpianto.Checked Then
                    ChkSoloGeneratore.Checked = False
                End If
            ElseIf sender Is ChkSoloGeneratore Then
                If ChkSoloGeneratore.Checked Then
                    ChkCoinvolgeImpianto.Checked = False
                End If
            Else
            End If
        End If
    End Sub


    Private Sub ChkMite_CheckedChanged(sender As Object, e As EventArgs) Handles ChkMite.CheckedChanged
        On Error Resume Next
        ' Ignored while the data is being loaded, so loading does not mark the data as modified or
        ' show the notice.
        If Me.StoCaricandoIDati Then Return
        FlipModificato(True)
        If ChkMite.Checked Then
            ' mostro che se ti databile il warning
            If Programma.opzioniGenerali.legge10.WarningMiTE() Then
                Dim msg = "Per eseguire la verifica dei costi specifici introdotta dall’Allegato A del Decreto MiTE ti verranno chieste alcune informazioni nelle strutture e/o centrali oggetto di intervento.<br/>Se li hai già creati aggiungi le informazioni mancanti."
                If Archivi.ClGlobal.prog.SoloCERTIFICAZIONE Then
                    msg = "Per eseguire la verifica dei costi specifici introdotta dall’Allegato A del Decreto MiTE ti verranno chieste alcune informazioni negli scenari previsti nel menù Interventi.<br/>Se li hai già creati aggiungi le informazioni mancanti."
                End If
                Dim fa As New Termolog.Strumenti.frmAvviso(msg)
                If fa.ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.OK Then
                    ' If the user ticks "don't show", WarningMiTE becomes False and the options
                    ' are saved, so later checks skip the dialog. Closing with anything other than
                    ' OK leaves the option unchanged.
                    Programma.opzioniGenerali.legge10.WarningMiTE = Not (fa.NonMostrare)
                    OpzioniNew.Salva()
                End If
                fa.Dispose()
            End If
        End If
        ' The MiTE mode of the SuperBonus control is refreshed on both check and uncheck.
        If Not ctrInterventiSuperbonus Is Nothing Then
            ctrInterventiSuperbonus.ModalitàMiTE = isMiTE()
        End If
    End Sub

    Private Sub DTDataDIA_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTVariante.ValueChanged, DTDataDIA.ValueChanged, DTDataVerbale.ValueChanged, DTConcEdil.ValueChanged
        On Error Resume Next
        ' Pickers tagged "A" are being set in code and are ignored.
        If sender.tag = "A" Then Exit Sub
        FlipModificato(True)
        ' A user change switches the display to day/month/year. Only a change of the DIA date
        ' recomputes the MiTE layout.
        CType(sender, DateTimePicker).CustomFormat = "dd/MM/yyyy"

        If Object.ReferenceEquals(sender, Me.DTDataDIA) Then
            Mostra_Layout_MiTE()
        End If
    End Sub

    Private Sub Mostra_Layout_MiTE()

        ' Visible only with SuperBonus checked and a DIA date strictly earlier than DataMiTE. A
        ' DIA date equal to DataMiTE hides the panel.
        Me.PanelMite.Visible = Me.chkSuperBonus.Checked AndAlso Me.DTDataDIA.Value < Archivi.ClGlobal.prog.DataMiTE
        Me.lblMite.Visible = Me.chkSuperBonus.Checked AndAlso Me.DTDataDIA.Value < Archivi.ClGlobal.prog.DataMiTE
        If Not (ctrInterventiSuperbonus Is Nothing) Then
            ctrInterventiSuperbonus.ModalitàMiTE = isMiTE()
        End If
    End Sub

    Private Sub cmbMotivazioneRilascio_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMotivazioneRilascio.SelectedIndexChanged
        On Error Resume Next
        FlipModificato(True)
        Select Case clProgetto.MotivazioneRilascio_DaStringAEnum(cmbMotivazioneRilascio.Text)
            ' ALTRO shows the free-text box and moves focus to it. Other choices hide the box but
            ' leave its text as it is.
            Case clProgetto.E_MOTIVAZIONE_RILASCIO.ALTRO
                txtMotivazioneRilascio_ALTRO.Visible = True
                Me.txtMotivazioneRilascio_ALTRO.Focus()
            Case Else
                txtMotivazioneRilascio_ALTRO.Visible = False
        End Select
    End Sub

    Private Sub PanelCopertina_Paint(sender As Object, e As PaintEventArgs) Handles PanelCopertina.Paint
        ' Draws a one-pixel gray line along the panel's last visible row, at Height - 1, as a
        ' bottom border.
        e.Graphics.DrawLine(Pens.Gray, 0, PanelCopertina.Height - 1, PanelCopertina.Width - 1, PanelCopertina.Height - 1)
    End Sub

    Private Sub ctrHOME_DatiGenerali_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Refreshing on resize redraws the border line at the panel's new bottom edge.
        PanelCopertina.Refresh()
        PanelGRANDE_SINISTRA.Refresh()
    End Sub

    Private Sub cmbStruttura_APE_Legge90_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStruttura_APE_Legge90.SelectedIndexChanged
        On Error Resume Next
        ' Outside Lombardia this handler returns at once: the data is not marked as modified and
        ' the ALTRO box is not toggled.
        If Not (Archivi.ClGlobal.prog.IsLombardia) Then Return
        FlipModificato(True)

        Select Case clProgetto.E_Struttura_APE_Legge90_GetEnumFromDescription(Me.cmbStruttura_APE_Legge90.Text)
            Case clProgetto.E_Struttura_APE_Legge90.ALTRO
                txtStruttura_ALTRO_APE_Legge90.Visible = True
                Me.txtStruttura_ALTRO_APE_Legge90.Focus()
            Case Else
                txtStruttura_ALTRO_APE_Legge90.Visible = False
        End Select

    End Sub

    Private Sub cmbCostruttiva_APE_Legge90_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCostruttiva_APE_Legge90.SelectedIndexChanged
        On Error Resume Next
        ' This check is the reverse of the structure handler: the construction type reacts only
        ' outside Lombardia.
        If (Archivi.ClGlobal.prog.IsLombardia) Then Return
        FlipModificato(True)

        Select Case clProgetto.E_TipoCostruttiva_APE_Legge90_GetEnumFromDescription(cmbCostruttiva_APE_Legge90.Text)
            Case clProgetto.E_TipoCostruttiva_APE_Legge90.ALTRO
                txtCostruttiva_ALTRO_APE_Legge90.Visible = True
                Me.txtCostruttiva_ALTRO_APE_Legge90.Focus()
            Case Else
                txtCostruttiva_ALTRO_APE_Legge90.Visible = False
        End Select

    End Sub

    Private Sub cmbCopertura_APE_Legge90_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCopertura_APE_Legge90.SelectedIndexChanged
        On Error Resume Next
        FlipModificato(True)
        ' The roof type applies the ALTRO rule for every region.
        Select Case clProgetto.E_Copertura_APE_Legge90_GetEnumFromDescription(cmbCopertura_APE_Legge90.Text)
            Case clProgetto.E_Copertura_APE_Legge90.ALTRO
                txtCopertura_ALTRO_APE_Legge90.Visible = True
                Me.txtCopertura_ALTRO_APE_Legge90.Focus()
            Case Else
                txtCopertura_ALTRO_APE_Legge90.Visible = False
        End Select
    End Sub

    Private Sub pctAlbedo_Click(sender As Object, e As EventArgs) Handles pctAlbedo.Click
        On Error Resume Next
        ' Opens the albedo options dialog on the current project, modally. Only OK marks the data
        ' as modified and refreshes the albedo display. The dialog is disposed either way.
        Dim fa As New frmOpzioni_UNI_2013(Archivi.ClGlobal.prog)
        If fa.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FlipModificato(True)
            Mostra_Albedo()
        End If
        fa.Dispose()
        fa = Nothing
    End Sub

    Private Sub cmbAlbedo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAlbedo.SelectedIndexChanged
        On Error Resume Next
        ' Tag "A" marks the combo as being filled in code.
        If Me.cmbAlbedo.Tag = "A" Then Exit Sub
        ' The tooltip repeats the full selected text, in case the combo cuts it.
        Me.ToolTip1.SetToolTip(Me.cmbAlbedo, cmbAlbedo.Text)
        FlipModificato(True)
        ' The last item opens the options dialog; for example, with four items, selecting index 3
        ' opens it. The handler ignores its arguments, so passing Nothing is enough.
        If cmbAlbedo.SelectedIndex = cmbAlbedo.Items.Count - 1 Then
            pctAlbedo_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub cmbCTAnaliticoTabellare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCTAnaliticoTabellare.SelectedIndexChanged
        On Error Resume Next
        ' Skips marking the data as modified while it is being loaded.
        If StoCaricandoIDati Then Return
        FlipModificato(True)
    End Sub
End Class
