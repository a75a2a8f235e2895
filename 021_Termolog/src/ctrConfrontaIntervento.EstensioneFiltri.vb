' Handles the comparison control's structure and filter UI: the structure-type buttons, the
' extension combo with its exposure checkboxes, the choice of the post-intervention project, and
' the options dialog. Most input handlers end by calling Strutture_SimulaIntervento, so the
' simulation follows the current filters. The associated project is kept in lblProgetto.Tag, which
' holds a file path, "-" for a project to be created from the current file, or "Raccolta|" plus a
' scenario GUID. The select, new, collection and open handlers all read this Tag.
' PanelSimulazione.Tag is set to "A" only while the before and after combos are refilled.
Imports Termolog.Archivi.Certificazione
Imports Termolog.Archivi.BACS.BACS

Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Structure kinds. The filter buttons carry these values in their Tag, checkaTipo maps each
    ''' value to one button, and Strutture_SimulaCmbTipo returns one of them.
    ''' </summary>
    Private Enum E_CMBTIPO
        Parete = 0
        Copertura = 1
        Porta = 2
        Pavimento = 3
        Struttura_verso_terreno = 4
        Serramento = 5
        Ponte_termico = 6
        Cassonetto = 7
        Soffitto = 8
    End Enum

    Private Enum E_PASSO
        INIZIO = 0
        SOSTITUZIONE_STRUTTURA = 1
        SOSTITUZIONE_STRUTTURA_ZNR = 2
        SOSTITUZIONE_GENERATORE = 3
        AGGIUNTA_SOLARETERMICO_FOTO = 4
        AGGIUNTA_VALVOLE = 5
        VENTILAZIONE_MECCANICA = 6
        ELIMINAZIONE_SERRE_SOLARI = 7
        RELAMPING = 8
        SCHEDULING = 9
        SOSTITUZIONE_POMPE = 10
        PELLICOLE_SOLARI = 11
        SCHERMATURE_MOBILI = 12
        CONTABILIZZAZIONE = 13
        SOSTITUZIONE_UTA = 14
        BACS = 15
        COLONNINE = 16
        BARRIERE = 17
        VARIANTE = 18
        CHIUSURE_USCURANTI = 19
    End Enum

    ''' <summary>
    ''' sender is late-bound. The line is drawn at height - 1 so it falls on the last visible pixel
    ''' row of the panel.
    ''' </summary>
    Private Sub PanelTop_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelTop.Paint
        Dim g As Graphics = e.Graphics

        g.DrawLine(Pens.Silver, 0, sender.height - 1, sender.Width, sender.height - 1)

    End Sub

    Private Sub CtrConfronta_Costi1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles CtrConfronta_Costi1.Paint

    End Sub

    Private Sub PanelIntervento_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelIntervento.Paint

        Dim g As Graphics = e.Graphics

        g.DrawLine(Pens.Silver, 0, 0, 0, sender.height - 1)


    End Sub

    Private Sub btnBACS_Calcola_Click(sender As Object, e As EventArgs) Handles btnBACS_Calcola.Click

        BACS_Calcola()

    End Sub

    ''' <summary>
    ''' One handler serves five buttons. Each button's Tag holds the class that is passed on.
    ''' </summary>
    Private Sub btnBACS_A_Click(sender As Object, e As EventArgs) Handles btnBACS_A.Click, btnBACS_B.Click, btnBACS_C.Click, btnBACS_D.Click, btnBACS_Normativa.Click

        BACS_ImpostaClasse(sender.tag)

    End Sub

    'Strutture------
    Private Sub cmbEstensione_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbEstensione.SelectionChangeCommitted
        On Error Resume Next

        'Sostituzione Serramento e Sostituzione vetro hanno lo stesso criterio (MASSIMO) quindi non va bene 
        Select Case Strutture_SimulaCmbTipo()
            Case E_CMBTIPO.Serramento, E_CMBTIPO.Porta
                MsgBox("Criterio non applicabile per questa struttura", MsgBoxStyle.Information, My.Resources.Attenzione)
                ' Setting the index back to 0 raises SelectedIndexChanged, which updates
                ' visibility and reruns the simulation with the reset value.
                cmbEstensione.SelectedIndex = 0
        End Select

    End Sub

    ''' <summary>
    ''' The values are implicit, numbered 0 to 18 in declaration order (uta = 6, contabilizzazione =
    ''' 7, chiusure_oscuranti = 18). The order differs from E_PASSO, so values of one enum do not
    ''' carry over to the other.
    ''' </summary>
    Private Enum e_TipoIntervento
        struttura_disperdente
        struttura_znr
        pellicole_solari
        schermature_mobili
        generatori_di_calore
        pompe_di_circolazione
        uta

        contabilizzazione
        pannelli_solari_termici_fotovoltaici
        valvole_di_termoregolazione
        ventilazione_meccanica_controllata
        eliminazione_serre_solari
        relamping
        bacs
        scheduling
        colonnina
        barriere
        variante_progetto
        chiusure_oscuranti

    End Enum

    Private Sub cmbEstensione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEstensione.SelectedIndexChanged
        On Error Resume Next

        ' The list is shown for index 2 and for 4 or higher, and hidden for 0, 1 and 3. For
        ' example, index 2 shows the list and hides the exposure panel, while index 1 does the
        ' opposite.
        listaEstensione.Visible = (cmbEstensione.SelectedIndex > 1) AndAlso cmbEstensione.SelectedIndex <> 3 'il 3 è area locale purchè identica (ma non ha doppia area)

        PanelEsposizione.Visible = (cmbEstensione.SelectedIndex = 1)

        ' The dependent content is refilled before the simulation so the simulation reads the new
        ' entries.
        Strutture_RiempiComboEstensione(cmbEstensione.SelectedIndex)

        Strutture_SimulaIntervento()

    End Sub

    Private Sub listaEstensione_MouseUp(sender As Object, e As MouseEventArgs) Handles listaEstensione.MouseUp
        Strutture_SimulaIntervento()
    End Sub

    ''' <summary>
    ''' Any of the eight compass checkboxes reruns the simulation.
    ''' </summary>
    Private Sub chkEsposizione_CheckedChanged(sender As Object, e As EventArgs) Handles chkEsposizioneNW.CheckedChanged, chkEsposizioneW.CheckedChanged,
        chkEsposizioneSW.CheckedChanged, chkEsposizioneS.CheckedChanged, chkEsposizioneSE.CheckedChanged,
        chkEsposizioneE.CheckedChanged, chkEsposizioneNE.CheckedChanged, chkEsposizioneN.CheckedChanged
        Strutture_SimulaIntervento()

    End Sub

    Private Sub btnProgettoSeleziona_Click(sender As Object, e As EventArgs) Handles btnProgettoSeleziona.Click, lblProgettoSeleziona.Click
        Dim objFileDialog As OpenFileDialog
        objFileDialog = New OpenFileDialog
        objFileDialog.Title = "Seleziona un progetto da utilizzare come stato POST INTERVENTO"

        objFileDialog.InitialDirectory = Strumenti.Programma.Folder_Progetti

        ' Ctrl alone or Shift alone, with a last file recorded, starts the dialog in the last
        ' file's folder. The projects folder is kept when that folder no longer exists.
        If My.Settings.NomeUltimoFile <> "" AndAlso (Control.ModifierKeys = Keys.Control OrElse Control.ModifierKeys = Keys.Shift) Then
            Dim s As String = IO.Path.GetDirectoryName(My.Settings.NomeUltimoFile)
            If IO.Directory.Exists(s) Then
                objFileDialog.InitialDirectory = s
            End If
        End If

        objFileDialog.Filter = "PROGETTO (*.RelX)|*.RelX"
        objFileDialog.DefaultExt = ".RelX"

        If (objFileDialog.ShowDialog() = DialogResult.OK) Then
            ' The full path goes into Tag and only the file name into Text. The open and replace
            ' handlers test Tag. The open button is then placed 10 pixels to the right of the
            ' label.
            lblProgetto.Tag = objFileDialog.FileName
            lblProgetto.Text = IO.Path.GetFileName(objFileDialog.FileName)

            ControllaFileProgetto(lblProgetto.Tag)

            btnProgettoApri.Visible = True
            btnProgettoApri.Location = New Point(lblProgetto.Right + 10, lblProgetto.Top)
        End If
    End Sub

    Public Delegate Sub PerformOKEventHandler()

    Private Sub btnProgettonuovo_Click(sender As Object, e As EventArgs) Handles btnProgettoNuovo.Click, lblProgettoNuovo.Click
        ' An empty Tag or "-" means no file is associated yet, so the user is only informed.
        ' Otherwise the user must confirm the replacement, and "No" returns with nothing changed.
        If String.IsNullOrEmpty(lblProgetto.Tag) OrElse lblProgetto.Tag = "-" Then

            Dim sb As New Text.StringBuilder

            sb.AppendLine("Ora verrà creato un nuovo progetto a partire dal file corrente e verrà associato a questo intervento.")
            sb.AppendLine("Prima di risalvare il file ricordati di:")
            sb.AppendLine("1. Effettuare il calcolo")
            sb.AppendLine("2. Controllare le verifiche di legge")
            sb.AppendLine("3. Stampare la relazione tecnica")
            sb.AppendLine("4. Stampare l’APE convenevlarix")


            MsgBox(sb.ToString, MsgBoxStyle.Information, My.Resources.Attenzione)

        Else
            If MsgBox("Esiste già un progetto associato a questo intervento." & vbCrLf &
                      "Vuoi sostituirlo con uno nuovo?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) <> MsgBoxResult.Yes Then
                Return
            End If
        End If


        ' The "-" marker stands for a new project built from the current file. PerformOK is raised
        ' after it is set.
        lblProgetto.Tag = "-"

        RaiseEvent PerformOK()

    End Sub

    Private Sub btnProgettoRaccolta_Click(sender As Object, e As EventArgs) Handles lblProgettoRaccolta.Click, btnProgettoRaccolta.Click
        If String.IsNullOrEmpty(lblProgetto.Tag) OrElse lblProgetto.Tag = "-" Then

            ' Cancelling the dialog returns without raising PerformOK. Only a scenario that is not
            ' a duplicate is added to Scenari, but the Tag points to the chosen scenario's GUID in
            ' both cases.
            Using frm As New frmConfronta_ScenarioProgettista
                frm.Scenari = Scenari
                frm.ScenarioInsieme = Nothing

                If frm.ShowDialog() = DialogResult.OK Then

                    If Not frm.Duplicato Then
                        Scenari.Add(frm.ScenarioInsieme)
                    End If

                    lblProgetto.Tag = "Raccolta|" & frm.ScenarioInsieme.GUID

                Else
                    Return
                End If
            End Using

            Dim sb As New Text.StringBuilder

            sb.AppendLine("Ora verrà creato un nuovo progetto a partire dalla raccolta di interventi selezionati e verrà associato a questo intervento.")
            sb.AppendLine("Prima di risalvare il file ricordati di:")
            sb.AppendLine("1. Effettuare il calcolo")
            sb.AppendLine("2. Controllare le verifiche di legge")
            sb.AppendLine("3. Stampare la relazione tecnica")
            sb.AppendLine("4. Stampare l’APE convenevlarix")


            MsgBox(sb.ToString, MsgBoxStyle.Information, My.Resources.Attenzione)

        Else
            If MsgBox("Esiste già un progetto associato a questo intervento." & vbCrLf &
                      "Vuoi sostituirlo con uno nuovo?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) <> MsgBoxResult.Yes Then
                Return
            End If

        End If

        RaiseEvent PerformOK()

    End Sub

    Private Sub btnProgettoApri_Click(sender As Object, e As EventArgs) Handles lblProgetto.Click, btnProgettoApri.Click
        ' The "-" marker and a missing file are both refused before the Progettista module is
        ' launched with the path.
        If String.IsNullOrEmpty(lblProgetto.Tag) OrElse lblProgetto.Tag = "-" Then
            MsgBox("Nessun file di progetto selezionato.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return
        End If

        If Not IO.File.Exists(lblProgetto.Tag) Then
            MsgBox("Non trovo il file di progetto selezionato.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return
        End If

        Strumenti.Moduli.ModuloAvvia(Strumenti.Moduli.Modulo.Progettista, lblProgetto.Tag, False)


    End Sub
    '------------

    Private Sub chkTutteStrutture_CheckedChanged(sender As Object, e As EventArgs) Handles chkTutteStrutture.CheckedChanged
        ' Checked selects extension 0 and unchecked selects 1. Either change raises
        ' cmbEstensione.SelectedIndexChanged, with its visibility and simulation updates.
        If sender.checked Then
            cmbEstensione.SelectedIndex = 0
        Else
            cmbEstensione.SelectedIndex = 1
        End If
    End Sub

    Private Sub cmbColore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbColore.SelectedIndexChanged
        ' Colour index 3 unchecks chkColore, and every other index checks it.
        If sender.selectedIndex = 3 Then
            chkColore.Checked = False
        Else
            chkColore.Checked = True
        End If

    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnOpzioni.Click
        Dim frm As New frmConfronta_Opzioni
        ' The dialog starts from the control's current values. Each variation field and its labels
        ' are visible only when the related option is checked and haDispTabellari is nonzero.
        frm.haDispTabellari = haDispTabellari
        frm.chkCalcolaArea.Checked = chkCalcolaArea.Checked
        frm.chkCappottoInterno.Checked = chkCappottoInterno.Checked
        frm.txtVarAreaDisperdente.Text = txtVarAreaDisperdente.Text
        frm.txtVarAreaDisperdente.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari <> 0
        frm.txtVarAreaLocali.Text = txtVarAreaLocali.Text
        frm.txtVarAreaLocali.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari <> 0
        frm.Label126.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari <> 0
        frm.Label127.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari <> 0
        frm.Label128.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari <> 0
        frm.Label129.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari <> 0
        '-------------------------------------------------------------
        'verifico se verso cui disperdo è un locale riscaldato
        Dim minterno As Boolean = False
        ' Only structure replacements are checked. The search stops at the first structure whose
        ' id matches IdPrima, and minterno becomes True when its verso text names a heated space.
        If Sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then

            For index As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
                If pProgettoCorrente.IstanzaProprieta.gb_Strutture(index).id = Sostituzione.IdPrima Then
                    If pProgettoCorrente.IstanzaProprieta.gb_Strutture(index).verso = "Locale interno alla zona" OrElse pProgettoCorrente.IstanzaProprieta.gb_Strutture(index).verso = "Edificio confinante riscaldato" Then
                        minterno = True
                    End If

                    Exit For
                End If
            Next

        End If
        '-------------------------------------------------------------
        Dim tipoStruttura As E_CMBTIPO = Strutture_SimulaCmbTipo()
        ' Area calculation is offered only for walls, floors and ceilings that do not face a
        ' heated space, and it is forced off in every other case. For example, a Parete facing
        ' "Locale interno alla zona" hides the panel and unchecks the option, so pressing OK turns
        ' it off in the control too.
        Select Case tipoStruttura
            Case E_CMBTIPO.Parete, E_CMBTIPO.Pavimento, E_CMBTIPO.Soffitto
                frm.PanelOpzioni_CalcoloArea.Visible = Not minterno
            Case Else
                frm.PanelOpzioni_CalcoloArea.Visible = False
        End Select
        Select Case tipoStruttura
            Case E_CMBTIPO.Parete, E_CMBTIPO.Pavimento, E_CMBTIPO.Soffitto
                If minterno Then frm.chkCalcolaArea.Checked = False
            Case Else
                frm.chkCalcolaArea.Checked = False
        End Select

        ' Values are copied back only on OK, so Cancel leaves the control unchanged. The dialog is
        ' disposed explicitly because it is not in a Using block.
        If frm.ShowDialog = DialogResult.OK Then
            chkCalcolaArea.Checked = frm.chkCalcolaArea.Checked
            chkCappottoInterno.Checked = frm.chkCappottoInterno.Checked
            txtVarAreaDisperdente.Text = frm.txtVarAreaDisperdente.Text
            txtVarAreaLocali.Text = frm.txtVarAreaLocali.Text
        End If

        frm.Dispose()
    End Sub

    Private Sub btnFiltraUtilizzate_CheckedChanged(sender As Object, e As EventArgs) Handles btnFiltraUtilizzate.CheckedChanged
        On Error Resume Next
        ' PanelSimulazione.Tag is "A" only while the combos are refilled and given a default
        ' selection. It is back to empty before cmbPrima_itemSelected is called once at the end.
        PanelSimulazione.Tag = "A"
        Strutture_Mostra_StruttureNeiCombo()
        ' The first item is selected only when nothing is selected and the combo has items.
        If cmbPrima.SelectedIndex = -1 AndAlso cmbPrima.Items.Count > 0 Then
            cmbPrima.SelectedIndex = 0
        End If
        If cmbDopo.SelectedIndex = -1 AndAlso cmbDopo.Items.Count > 0 Then
            cmbDopo.SelectedIndex = 0
        End If

        PanelSimulazione.Tag = ""

        cmbPrima_itemSelected()

    End Sub

    Private Sub btnFiltra1_Click(sender As Object, e As EventArgs) Handles btnFiltraParete.Click, btnFiltraCopertura.Click, btnFiltraPorta.Click, btnFiltraPavimento.Click,
        btnFiltraTerreno.Click, btnFiltraSerramento.Click, btnFiltraPonte.Click, btnFiltraCassonetto.Click,
        btnFiltraSoffitto.Click

        On Error Resume Next

        ' The Tag of each of the nine filter buttons holds the E_CMBTIPO value passed on.
        Strutture_SetCmbTipo(sender.tag)

    End Sub

    Private Sub checkaTipo(index As E_CMBTIPO)

        ' All nine buttons are cleared first, so at most one stays checked. A value outside
        ' E_CMBTIPO leaves all of them unchecked.
        btnFiltraParete.Checked = False
        btnFiltraCopertura.Checked = False
        btnFiltraPorta.Checked = False
        btnFiltraPavimento.Checked = False
        btnFiltraTerreno.Checked = False
        btnFiltraSerramento.Checked = False
        btnFiltraPonte.Checked = False
        btnFiltraCassonetto.Checked = False
        btnFiltraSoffitto.Checked = False

        Select Case index
            Case E_CMBTIPO.Parete : btnFiltraParete.Checked = True
            Case E_CMBTIPO.Copertura : btnFiltraCopertura.Checked = True
            Case E_CMBTIPO.Porta : btnFiltraPorta.Checked = True
            Case E_CMBTIPO.Pavimento : btnFiltraPavimento.Checked = True
            Case E_CMBTIPO.Struttura_verso_terreno : btnFiltraTerreno.Checked = True
            Case E_CMBTIPO.Serramento : btnFiltraSerramento.Checked = True
            Case E_CMBTIPO.Ponte_termico : btnFiltraPonte.Checked = True
            Case E_CMBTIPO.Cassonetto : btnFiltraCassonetto.Checked = True
            Case E_CMBTIPO.Soffitto : btnFiltraSoffitto.Checked = True
        End Select
    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        On Error Resume Next
        ' Opens a web page with the system's default handler, and any error is skipped.
        System.Diagnostics.Process.Start("https://www.youtube.com/watch?v=HN8hAePOuIY")

    End Sub

    ''' <summary>
    ''' Signature for an event that carries a list of cl_SolareFotovoltaico items and a file name.
    ''' </summary>
    Public Delegate Sub CreanImpiantiFotovoltaiciEventHandler(ByVal listaImpianti As List(Of Archivi.cl_SolareFotovoltaico), ByVal nomefileImpianto As String)

    Public Delegate Sub CambiatoTipoRENEventHandler()

End Class
