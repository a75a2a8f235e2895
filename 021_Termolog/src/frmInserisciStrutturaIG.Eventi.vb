' Event handlers and visibility helpers for the structure insertion form. Picking an entry in
' cmbStruttura parses the selected TreeNode's Name, a "|"-separated record. It fills dimensions
' and the "disperde verso" combo from the bracketed suffix of the combo text. Checkboxes switch
' their inputs on and off, and tab changes set up each page when it is opened. OK validates the
' inputs and copies the record fields and colour settings before Registra decides whether the form
' closes. The pEsci flag, cleared in Shown, gates the structure handler, and tree-to-grid drag and
' drop adds aggetti.
Imports System
Imports syncgrid = Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses.Windows
Imports System.Drawing.Drawing2D

Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Node Name fields are read by index: 1 is the ID, 4 and 5 are dimensions divided by 100. For
    ''' a Name like "x|12|y|300|250|90", txtH gets 2.50 and txtL 0.90, formatted N2 with the current
    ''' culture separator. The bracket tag in the combo text, for example "Muro [Vs Ter]", then
    ''' chooses what cmbDisperdeVerso lists.
    ''' </summary>
    Private Sub cmbStruttura_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbStruttura.SelectedIndexChanged
        ' Any failing conversion or index, such as a Name with too few fields, is skipped silently
        ' and the handler carries on with the next statement.
        On Error Resume Next
        ' Returns at once while pEsci is True; the Shown handler sets it False, and only after
        ' that do selections run this logic.
        If pEsci Then Exit Sub

        Dim valStringa As String
        Dim idStruttura As Integer
        If Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_VERSO_TERRENO Or Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento_contro_terra Or Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PavimentoSuTerreno Then

            ' Only the three ground-floor types take H and L from the node; doors only pass the ID
            ' to TestaPorta.
            txtH.Text = (CDbl(Split(CType(cmbStruttura.SelectedItem, System.Windows.Forms.TreeNode).Name, "|")(4)) / 100).ToString("N2")
            txtL.Text = (CDbl(Split(CType(cmbStruttura.SelectedItem, System.Windows.Forms.TreeNode).Name, "|")(5)) / 100).ToString("N2")

            ' The formatted text, not the raw number, is assigned to Struttura, so the value is
            ' rounded to two decimals.
            Struttura.H = txtH.Text
            Struttura.Lunghezza = txtL.Text

        Else
            If Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Porta Then
                idStruttura = CInt(Split(CType(cmbStruttura.SelectedItem, System.Windows.Forms.TreeNode).Name, "|")(1))
                TestaPorta(idStruttura)
            End If
        End If

        Me.cmbDisperdeVerso.Items.Clear()
        Me.cmbDisperdeVerso.UseCustomBackColor = True
        Me.cmbDisperdeVerso.BackColor = Color.White
        ' Reset so that, if the text has no "[" and Mid raises an error that is skipped, an empty
        ' string is what falls through the Select.
        valStringa = ""

        ' InStrRev finds the last "[", so "A [B] [Vs Est]" gives "[Vs Est]", and both brackets are
        ' then stripped.
        valStringa = Mid(cmbStruttura.Text, InStrRev(cmbStruttura.Text, "["))
        valStringa = Replace(valStringa, "[", "")
        valStringa = Replace(valStringa, "]", "")

        ' Both sides are lowered, so the match ignores case; a tag matching no case is added to
        ' the combo as it stands.
        Select Case valStringa.ToLower
            Case "Vs Est".ToLower
                valStringa = "Verso ESTERNO"
            Case "Vs Ter".ToLower
                valStringa = "Verso TERRENO"
                ' The Btrg controls are only shown here when the analytical ground-structure
                ' option is off; they are never hidden again in this handler.
                If Archivi.ClGlobal.prog.boolAnalitico_StruttureVersoTerreno = False Then AbilitaBtrg(True) 'Abilito il BTR o Fxx
            Case "Vs ZNR".ToLower
                valStringa = "Verso ZONA NON RISCALDATA"
                ' The unheated zone array is read from index 1 to gb_numZoneNon, and only zones of
                ' TipoZNR 0 or 1 are listed here.
                For i As Int16 = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    Dim oz As Archivi.clProprietaProgetto.TIPO_ZONE = Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
                    If oz.TipoZNR = 0 Or oz.TipoZNR = 1 Then
                        Me.cmbDisperdeVerso.Items.Add(oz.Nome)
                    End If

                Next
                ' With no matching zones, setting index 0 on the empty list raises an error that
                ' is skipped, so SelectedIndex stays -1 and the combo turns red.
                cmbDisperdeVerso.SelectedIndex = 0

                If Me.cmbDisperdeVerso.SelectedIndex = -1 Then
                    Me.cmbDisperdeVerso.BackColor = Color.Red
                End If
                AbilitaDispVerso(True)
                ' Leaves early with the combo enabled, so the AbilitaE, AbilitaSole and
                ' schermatura updates below do not run for this tag.
                Exit Sub

            Case "Vs Ed Conf".ToLower
                valStringa = "Verso EDIFICIO CONFINANTE"
                For i As Int16 = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    Dim oz As Archivi.clProprietaProgetto.TIPO_ZONE = Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
                    ' Neighbouring-building tags list only zones of TipoZNR 2, with the same
                    ' empty-list red marking as above.
                    If oz.TipoZNR = 2 Then
                        Me.cmbDisperdeVerso.Items.Add(oz.Nome)
                    End If

                Next
                cmbDisperdeVerso.SelectedIndex = 0

                If Me.cmbDisperdeVerso.SelectedIndex = -1 Then
                    Me.cmbDisperdeVerso.BackColor = Color.Red
                End If
                AbilitaDispVerso(True)
                Exit Sub

            Case "ZNR Vs Est".ToLower
                valStringa = "Verso ESTERNO DA ZONA NON RISCALDATA"
            Case "Vs interno".ToLower
                valStringa = "Verso INTERNO"
        End Select

        ' For the remaining tags the combo holds just the single descriptive text, and it is then
        ' hidden and disabled.
        Me.cmbDisperdeVerso.Items.Add(valStringa)
        cmbDisperdeVerso.SelectedIndex = 0

        AbilitaDispVerso(False)

        AbilitaDisabilita_e()
        AbilitaE()
        AbilitaSole()

        settaSchermatura()
    End Sub

    ''' <summary>
    ''' Refreshes the wall picture and the H1/H2 inputs, and moves focus to H1 only if
    ''' AbilitaH1H2Pareti left it enabled.
    ''' </summary>
    Private Sub chkAltezza_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltezza.CheckedChanged
        On Error Resume Next
        Mostra_ImmagineMuro()
        AbilitaH1H2Pareti()
        If txtH1.Enabled Then txtH1.Focus()

    End Sub

    ''' <summary>
    ''' The exposure factor box and its label follow the checkbox, so the value is only editable
    ''' when the user opts in.
    ''' </summary>
    Private Sub chkFattoreE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFattoreE.CheckedChanged
        On Error Resume Next


        txtFattoreEsposizione.Enabled = chkFattoreE.Checked
        lble.Enabled = chkFattoreE.Checked
        If chkFattoreE.Checked = True Then txtFattoreEsposizione.Focus()
    End Sub

    ''' <summary>
    ''' The beta and gamma checkboxes each enable their text box and label; OK validates the box
    ''' only while its checkbox is checked.
    ''' </summary>
    Private Sub chkSpecificaBeta_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpecificaBeta.CheckedChanged
        txtbeta.Enabled = chkSpecificaBeta.Checked
        Label23.Enabled = chkSpecificaBeta.Checked
        If chkSpecificaBeta.Checked Then txtbeta.Focus()

    End Sub

    Private Sub chkSpecificaGamma_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpecificaGamma.CheckedChanged
        txtgamma.Enabled = chkSpecificaGamma.Checked
        lblGammaPre.Enabled = chkSpecificaGamma.Checked
        If chkSpecificaGamma.Checked Then txtgamma.Focus()

    End Sub

    ''' <summary>
    ''' Shared by the gamma and window-delta boxes, which accept a minus sign; setting e.Handled to
    ''' the helper's result rejects keys it refuses.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox_NEGATIVE(sender As Object, e As KeyPressEventArgs) Handles _
  txtgamma.KeyPress, txtDeltaFinestra.KeyPress
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, Trim(Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub PanelAggetti_Griglia_Paint(sender As Object, e As PaintEventArgs) Handles PanelAggetti_Griglia.Paint
        ' Width and height are reduced by 1 so the right and bottom edges of the border fall
        ' inside the client area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelAggetti_Griglia.Width - 1, PanelAggetti_Griglia.Height - 1)
    End Sub

    Private Sub gridPoligono_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridPoligono.CurrentCellEditingComplete
        Aggiorna()
    End Sub

    Private Sub gridPoligono_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridPoligono.CurrentCellKeyPress
        On Error Resume Next
        ' A "." or "," that differs from the program's decimal separator is swallowed and the real
        ' separator is appended instead. With Sep_Dec "," typing "." in a cell holding "3" yields
        ' "3,".
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                Dim renderer As GridTextBoxCellRenderer
                renderer = gridPoligono.CurrentCell.Renderer
                renderer.ControlText += Strumenti.Programma.Sep_Dec
                ' The caret is moved to the end of the text, so typing continues after the
                ' inserted separator.
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub


    ''' <summary>
    ''' Pages are prepared when selected: the roof page sets up drawing and refreshes, the solar
    ''' page loads its background, and the intervention page builds its control.
    ''' Associazioni_LColonne runs on every tab change.
    ''' </summary>
    Private Sub tabcontrolimpianti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlImpianti.SelectedIndexChanged
        On Error Resume Next
        If Me.TabControlImpianti.SelectedTab Is Me.TabPageCopertura Then
            initD2D()
            Aggiorna()
        ElseIf Me.TabControlImpianti.SelectedTab Is Me.TabPageApportiSolari Then
            Apporti_ImmagineSfondo()
            Me.btnChiudiPannello.Pulse(10)
        ElseIf Me.TabControlImpianti.SelectedTab Is Me.TabPageIntervento Then
            Intervento_creaControllo()
            BonusFiscali_Mostra()

        End If
        Associazioni_LColonne()
    End Sub

    ''' <summary>
    ''' Checks run in order and any failure returns with the form still open. First a pending
    ''' intervention edit is saved instead of closing, then the neighbouring-environment choice,
    ''' gamma in -180..180 and beta in 0..180 are checked.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        If Archivi.ClGlobal.prog.SoloBonusFiscali AndAlso
            Me.TabControlImpianti.SelectedTab Is Me.TabPageIntervento AndAlso
            ctrConfronta_ElencoInterventi.inEditing Then
            ctrConfronta_ElencoInterventi.Salva()
            Exit Sub
        End If

        If cmbbtrgAmbienteConfinante_11300.Visible And cmbbtrgAmbienteConfinante_11300.Enabled And cmbbtrgAmbienteConfinante_11300.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_l_ambiente_confinant, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            cmbbtrgAmbienteConfinante_11300.Focus()

            Exit Sub
        End If

        If chkSpecificaGamma.Checked Then
            If txtgamma.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor39, MsgBoxStyle.Information, "TERMOLOG")
                txtgamma.Focus()
                Exit Sub
            ElseIf CDbl(txtgamma.Text) < -180 OrElse CDbl(txtgamma.Text) > 180 Then
                MsgBox(My.Resources.E_necessario_inserire_un_valor7, MsgBoxStyle.Information, "TERMOLOG")
                txtgamma.Focus()
                Exit Sub
            End If
        End If

        If chkSpecificaBeta.Checked Then
            If txtbeta.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor40, MsgBoxStyle.Information, "TERMOLOG")
                txtbeta.Focus()
                Exit Sub
            ElseIf CDbl(txtbeta.Text) < 0 OrElse CDbl(txtbeta.Text) > 180 Then
                MsgBox(My.Resources.E_necessario_inserire_un_valor10, MsgBoxStyle.Information, "TERMOLOG")
                txtbeta.Focus()
                Exit Sub
            End If
        End If


        ' Field 1 of the node Name is the ID and field 3 is divided by 1000, so 300 gives a
        ' thickness of 0.3.
        ID = CInt(Split(CType(cmbStruttura.SelectedItem, System.Windows.Forms.TreeNode).Name, "|")(1))
        SpessoreStruttura = CDbl(Split(CType(cmbStruttura.SelectedItem, System.Windows.Forms.TreeNode).Name, "|")(3)) / 1000


        ' The colour control's border, width, fill and style are copied into the form's properties
        ' before Registra runs.
        Colore = CtrColore1.ColoreBordo
        Spessore = CtrColore1.Spessore
        ColoreFill = CtrColore1.ColoreRiempiemento
        TipoFill = CtrColore1.Stile

        ' The dialog closes with OK only if Registra returns True.
        If Registra() = False Then Exit Sub

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        On Error Resume Next
        ' While an intervention is being edited, Cancel only drops that edit and keeps the form
        ' open.
        If Archivi.ClGlobal.prog.SoloBonusFiscali AndAlso
            Me.TabControlImpianti.SelectedTab Is Me.TabPageIntervento AndAlso
            ctrConfronta_ElencoInterventi.inEditing Then
            ctrConfronta_ElencoInterventi.Annulla()
        Else
            Me.DialogResult = DialogResult.Cancel
            Me.Close()

        End If
    End Sub


    Private Sub cmbAmbienteConfinante_11300_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbbtrgAmbienteConfinante_11300.SelectedIndexChanged
        On Error Resume Next
        ' Indices 0 and 1 both give 0.45 and index 2 gives 0.8, formatted "#,##0.00" as "0.45" or
        ' "0.80". Any other index, including -1, leaves the text unchanged.
        Select Case cmbbtrgAmbienteConfinante_11300.SelectedIndex
            Case 0
                'Verso Terreno
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")

            Case 1
                'Aria
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 2
                'Interrato
                txtBtrg_11300.Text = Format(0.8, "#,##0.00")

        End Select
    End Sub

    Private Sub btnNuovoAggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoAggetto.Click
        Aggetto_Nuovo()
    End Sub

    Private Sub btnModificaAggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaAggetto.Click
        Aggetto_Modifica()

    End Sub

    Private Sub btnEliminaAggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaAggetto.Click
        'Attenzione, questo elimina l'aggetto dai disponibili. non dalla griglia della struttura che lo riferisce
        Aggetto_Elimina()
    End Sub

    ''' <summary>
    ''' The grid's Delete key handler calls the same removal routine.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaAggettoSuStruttura.Click
        ApportiSolari_EliminaAggettoDaGriglia()
    End Sub

    ''' <summary>
    ''' The grid's drop handler calls the same routine, so dragging and the button add aggetti the
    ''' same way.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiAggettoSuStruttura.Click
        ApportiSolari_AggiungiAggettoAStruttura()
    End Sub

    Private Sub trvAlbero_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles trvAlbero.ItemDrag
        'Set the drag node and initiate the DragDrop
        On Error Resume Next
        ' Root nodes, those with no parent, cannot be dragged; the node is selected before the
        ' drag starts.
        If CType(e.Item, System.Windows.Forms.TreeNode).Parent Is Nothing Then Exit Sub
        trvAlbero.SelectedNode = e.Item
        trvAlbero.Refresh()
        DoDragDrop(e.Item, DragDropEffects.Copy)
    End Sub

    Private Sub trvAlbero_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvAlbero.AfterSelect
        On Error Resume Next
        ' Matches the drag rule: the add button is enabled only when a child node is selected.
        If e.Node.Parent Is Nothing Then
            btnAggiungiAggettoSuStruttura.Enabled = False
        Else
            btnAggiungiAggettoSuStruttura.Enabled = True
        End If
    End Sub

    Private Sub GridApporti_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridApporti.DragDrop
        ApportiSolari_AggiungiAggettoAStruttura()
    End Sub

    ''' <summary>
    ''' Any effect is accepted on enter and over, so the grid takes every drop; the drop handler
    ''' does not read e.Data.
    ''' </summary>
    Private Sub GridApporti_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridApporti.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub GridApporti_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridApporti.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub GridApporti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridApporti.KeyDown
        On Error Resume Next
        ' Delete acts only on rows whose column 1 has text. A row tagged "1" is refused with a
        ' message, and the key is marked handled in both cases.
        If GridApporti(GridApporti.CurrentCell.RowIndex, 1).Text <> "" And (e.KeyCode = Keys.Delete) Then
            If GridApporti(GridApporti.CurrentCell.RowIndex, 1).Tag <> "1" Then
                ApportiSolari_EliminaAggettoDaGriglia()
            Else
                MsgBox(My.Resources.Questo_aggetto_non_può_essere_, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If

            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Both lower-height boxes follow the checkbox, and the wall picture is redrawn to show the
    ''' change.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltezzaPartenza.CheckedChanged

        txtHSotto.Enabled = chkAltezzaPartenza.Checked
        txtHSotto2.Enabled = chkAltezzaPartenza.Checked
        If chkAltezzaPartenza.Checked Then txtHSotto.Focus()

        Mostra_ImmagineMuro()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' After the second panel collapses, SistemaGriglia lays the grid out again for the new
        ' space.
        Me.SplitContainer2.Panel2Collapsed = True
        SistemaGriglia()
    End Sub

    Private Sub ctrColore1_SalvaCombinazione() Handles CtrColore1.SalvaCombinazione
        On Error Resume Next
        ' A clone of the structure's graphic takes the chosen pen and a solid or hatch brush, then
        ' is saved as the default. The same choices are written to My.Settings and flagged as a
        ' saved combination.
        Dim OFC As Archivi.ElementiGrafici.Primitiva = Struttura.Grafica.Clone

        OFC.IlTipo = Struttura.Grafica.IlTipo

        OFC.Linea = New Pen(Me.CtrColore1.ColoreBordo, Me.CtrColore1.Spessore)
        If Me.CtrColore1.Solido Then
            OFC.CreaBrushSolido(Me.CtrColore1.ColoreRiempiemento)
        Else
            OFC.CreaBrushHatch(Me.CtrColore1.ColoreRiempiemento, Me.CtrColore1.Stile)
        End If
        OFC.SalvaDefault()

        My.Settings.IGColoreBordo = Me.CtrColore1.ColoreBordo
        My.Settings.IGColoreRiempimento = Me.CtrColore1.ColoreRiempiemento
        My.Settings.IGSpessore = Me.CtrColore1.Spessore
        My.Settings.IGStile = Me.CtrColore1.Stile
        My.Settings.IGSolido = Me.CtrColore1.Solido
        My.Settings.IGCombinazioneSalvata = True
    End Sub

    Private Sub frmInserisciStrutturaIG_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' pEsci is cleared before the other steps, so structure selections from now on run their
        ' full handler.
        pEsci = False

        On Error Resume Next
        ' Btrg controls are hidden for partitions and for the two ground-floor types tested here.
        If Tramezzo = True Or Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_VERSO_TERRENO Or Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento_contro_terra Then
            AbilitaBtrg(False)
        End If
        AbilitaDisabilita_e()
        AbilitaE()

        ApportiSolari()

        AbilitaColoreInterno()

        AbilitaAltro()
        AbilitaFinestra()

    End Sub

    ''' <summary>
    ''' Position and alignment show only in the detailed mode, while H and L also show for doors.
    ''' </summary>
    Private Sub AbilitaFinestra()
        On Error Resume Next

        Label5.Visible = chkComplicato.Checked
        txtFinPos.Visible = chkComplicato.Checked
        Label10.Visible = chkComplicato.Checked
        cmbFinestra_Allineamento.Visible = chkComplicato.Checked
        Label9.Visible = chkComplicato.Checked Or Struttura.IsPorta
        txtH.Visible = chkComplicato.Checked Or Struttura.IsPorta
        Label7.Visible = chkComplicato.Checked Or Struttura.IsPorta
        txtL.Visible = chkComplicato.Checked Or Struttura.IsPorta

    End Sub

    ''' <summary>
    ''' PanelL is shown in detailed mode for non-doors, and always for roofs.
    ''' </summary>
    Private Sub AbilitaAltro()

        On Error Resume Next

        lblAllineamento.Visible = chkComplicato.Checked And (Struttura.IsParete Or Struttura.IsPareteVetrata)
        cmbAllinea.Visible = chkComplicato.Checked And (Struttura.IsParete Or Struttura.IsPareteVetrata)
        Panele.Visible = chkComplicato.Checked
        PanelBetaGamma.Visible = chkComplicato.Checked
        PanelL.Visible = (chkComplicato.Checked And Not Struttura.IsPorta) Or Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura
        AbilitoTetoEstivo()
    End Sub

    ''' <summary>
    ''' Hidden in certification-only projects, for the two ground-floor types, for VetroCamera and
    ''' for roofs. Otherwise the controls are shown only in detailed mode.
    ''' </summary>
    Private Sub AbilitaColoreInterno()
        On Error Resume Next
        Dim ret As Boolean = True
        If Not (Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE AndAlso
            Struttura.Tipo <> Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_VERSO_TERRENO AndAlso
            Struttura.Tipo <> Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento_contro_terra AndAlso
            Struttura.Tipo <> Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VetroCamera) OrElse
            Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura Then
            ret = False
        End If

        ret = ret And chkComplicato.Checked

        lblColorazioneinterna.Visible = ret
        lblColorazioneinterna_Rifl.Visible = ret
        lblColorazioneinterna_info.Visible = ret
        cmbColorazioneInterna.Visible = ret
        txtRilfettanza.Visible = ret


    End Sub

    ''' <summary>
    ''' Enabled and Visible are set together, so the combo is either fully usable or gone.
    ''' </summary>
    Private Sub AbilitaDispVerso(valore As Boolean)
        On Error Resume Next
        cmbDisperdeVerso.Enabled = valore
        cmbDisperdeVerso.Visible = valore
        lblDisperdeVerso.Visible = valore
    End Sub

    ''' <summary>
    ''' Each control's Visible and Enabled are set together, so OK's check on
    ''' cmbbtrgAmbienteConfinante_11300 only applies while these controls are shown.
    ''' </summary>
    Private Sub AbilitaBtrg(valore As Boolean)
        On Error Resume Next

        txtBtrg_11300.Visible = valore
        lblbtrg.Visible = valore
        lblbtrg2.Visible = valore
        cmbbtrgAmbienteConfinante_11300.Visible = valore

        txtBtrg_11300.Enabled = valore
        lblbtrg.Enabled = valore
        lblbtrg2.Enabled = valore
        cmbbtrgAmbienteConfinante_11300.Enabled = valore
    End Sub
End Class
