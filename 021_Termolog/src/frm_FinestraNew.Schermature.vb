' Handles the shading, tab-navigation, fixture-selection and validation parts of the
' window-editing form. Shading settings move between the controls and one semicolon-separated
' string. codificaTestoSchermature writes that string, and decodificaTestoSchermature reads it
' back in the same field order. ButtonX3_Click is the single tab switch, reached from the tab
' buttons and from selezionaTab; it saves the tab being left, found by its button Tag still being
' True, before it resets every tab and shows the new one. Controllo checks the shading inputs, and
' the spotlight helpers depend on init_SpotLight having created ctrSpot. Option Compare Text makes
' = and <> between strings here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports RensaTra.Controlli
Imports System.Web
Imports Syncfusion.GridExcelConverter
Imports System.Drawing
Imports Syncfusion.XlsIO
Imports System.Runtime.InteropServices
Imports TERMOLOG.Entita
Imports TERMOLOG.Import_Export
Imports Syncfusion.Drawing
Imports Size = System.Drawing.Size
Imports Syncfusion.GridHelperClasses.Windows
Imports System.Resources
Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm


    ''' <summary>
    ''' Fills the shading controls from the string built by codificaTestoSchermature, by position: 0
    ''' tipo tenda, 1 posizione tenda, 2 trasmissione, 3 posizione schermatura, 4 the Dichiarati
    ''' flag, 5 to 10 the six tau, ro and alfa values, 11 colore, 12 trasparenza. Under On Error
    ''' Resume Next, a field that fails to convert, or an index beyond a shorter string, is skipped,
    ''' and that control keeps its prior value.
    ''' </summary>
    Private Sub decodificaTestoSchermature(ByVal testoSchermatureMobili As String)
        '  [tipo tenda];[posizione tenda];[dichiarati];[tau_e,b];[tau_e,d];[ro_e,b];[ro_e,d];[alfa_e,b];[alfa_e,d];[colore];[trasparenza]

        On Error Resume Next
        If testoSchermatureMobili <> "" Then
            Dim s() As String = Split(testoSchermatureMobili, ";")
            ' The index text is converted implicitly to an integer, so "1" selects the second
            ' item.
            cmbTipoTenda.SelectedIndex = s(0)
            cmbPosizioneTenda.SelectedIndex = s(1)
            cmbTrasmissione.SelectedIndex = s(2)
            cmbPosizioneSchermatura.SelectedIndex = s(3)
            ' Field 4 holds "True" or "False" as written by Boolean.ToString, and the two radio
            ' buttons get opposite values from it.
            RadioDichiarati.Checked = s(4)
            RadioRicavati.Checked = Not CBool(s(4))
            ' Val reads the "." decimal written by Str, so "0.35" becomes 0.35 whatever the
            ' culture. Format then shows it with two decimals and the current culture's
            ' separators.
            txtTau_e_b.Text = Format(Val(s(5)), "#,##0.00")
            txtTau_e_d.Text = Format(Val(s(6)), "#,##0.00")
            txtRo_e_b.Text = Format(Val(s(7)), "#,##0.00")
            txtRo_e_d.Text = Format(Val(s(8)), "#,##0.00")
            txtAlfa_e_b.Text = Format(Val(s(9)), "#,##0.00")
            txtAlfa_e_d.Text = Format(Val(s(10)), "#,##0.00")
            cmbColore.SelectedIndex = s(11)
            cmbTrasparenza.SelectedIndex = s(12)
        Else
            ' An empty string means no saved shading. The defaults select the second tipo tenda
            ' and the first entry elsewhere, switch to Ricavati and zero all six values, while
            ' cmbPosizioneSchermatura keeps its current selection.
            cmbTipoTenda.SelectedIndex = 1
            cmbPosizioneTenda.SelectedIndex = 0
            cmbTrasmissione.SelectedIndex = 0
            RadioDichiarati.Checked = False
            RadioRicavati.Checked = True
            txtTau_e_b.Text = 0
            txtTau_e_d.Text = 0
            txtRo_e_b.Text = 0
            txtRo_e_d.Text = 0
            txtAlfa_e_b.Text = 0
            txtAlfa_e_d.Text = 0
            cmbColore.SelectedIndex = 0
            cmbTrasparenza.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Builds the string read by decodificaTestoSchermature in the same 13-field order. Every field
    ''' is followed by ";", so the result ends with a separator and splits into 14 parts, the last
    ''' one empty.
    ''' </summary>
    Private Function codificaTestoSchermature() As String
        '  [tipo tenda];[posizione tenda];[dichiarati];[tau_e,b];[tau_e,d];[ro_e,b];[ro_e,d];[alfa_e,b];[alfa_e,d];[colore];[trasparenza]

        On Error Resume Next
        Dim strTesto As String = ""
        strTesto = strTesto & cmbTipoTenda.SelectedIndex.ToString & ";"
        strTesto = strTesto & cmbPosizioneTenda.SelectedIndex.ToString & ";"
        strTesto = strTesto & cmbTrasmissione.SelectedIndex.ToString & ";"
        strTesto = strTesto & cmbPosizioneSchermatura.SelectedIndex.ToString & ";"
        strTesto = strTesto & RadioDichiarati.Checked.ToString & ";"
        ' All six numeric boxes follow one rule. Empty or non-numeric text becomes "0". Otherwise
        ' CDbl parses it in the current culture, and Str rewrites it with "." as decimal separator
        ' and a leading space for non-negative numbers, which Trim removes. For example, "1,5"
        ' under a comma-decimal culture gives 1.5, then " 1.5", stored as "1.5".
        If String.IsNullOrEmpty(txtTau_e_b.Text) Then
            strTesto = strTesto & "0;"
        Else
            strTesto = strTesto & If(IsNumeric(txtTau_e_b.Text), Str(CDbl(txtTau_e_b.Text)).Trim(" "c), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtTau_e_d.Text) Then
            strTesto = strTesto & "0;"
        Else
            strTesto = strTesto & If(IsNumeric(txtTau_e_d.Text), Str(CDbl(txtTau_e_d.Text)).Trim(" "c), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtRo_e_b.Text) Then
            strTesto = strTesto & "0;"
        Else
            strTesto = strTesto & If(IsNumeric(txtRo_e_b.Text), Str(CDbl(txtRo_e_b.Text)).Trim(" "c), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtRo_e_d.Text) Then
            strTesto = strTesto & "0;"
        Else
            strTesto = strTesto & If(IsNumeric(txtRo_e_d.Text), Str(CDbl(txtRo_e_d.Text)).Trim(" "c), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtAlfa_e_b.Text) Then
            strTesto = strTesto & "0;"
        Else
            strTesto = strTesto & If(IsNumeric(txtAlfa_e_b.Text), Str(CDbl(txtAlfa_e_b.Text)).Trim(" "c), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtAlfa_e_d.Text) Then
            strTesto = strTesto & "0;"
        Else
            strTesto = strTesto & If(IsNumeric(txtAlfa_e_d.Text), Str(CDbl(txtAlfa_e_d.Text)).Trim(" "c), "0") & ";"
        End If
        ' Indexes are stored as they are, so -1 is written when nothing is selected.
        strTesto = strTesto & cmbColore.SelectedIndex.ToString & ";"
        strTesto = strTesto & cmbTrasparenza.SelectedIndex.ToString & ";"
        Return strTesto
    End Function
    ''' <summary>
    ''' Shared handler for both material combos: the sender decides which lambda box receives the
    ''' selected item's Tag1. The cast requires the selected item to be a comboboxCustomItem.
    ''' </summary>
    Private Sub cmbMaterialeSopra_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbMaterialeSopra.SelectionChangeCommitted, cmbMaterialeSotto.SelectionChangeCommitted
        Select Case True
            Case sender Is cmbMaterialeSopra
                txtLambdaSopraluce.Text = CType(cmbMaterialeSopra.SelectedItem, comboboxCustomItem).Tag1
            Case sender Is cmbMaterialeSotto
                txtLambdaSottoluce.Text = CType(cmbMaterialeSotto.SelectedItem, comboboxCustomItem).Tag1
        End Select
    End Sub

    ''' <summary>
    ''' Single tab switch for the six tab buttons, also called directly by selezionaTab. On entry
    ''' the Tag of the tab being left is still True, so the first blocks save that tab's data before
    ''' the Tags are cleared further down. Moving the reset above them would lose those edits or
    ''' save the wrong tab.
    ''' </summary>
    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles _
        btnTabGeometria.Click,
        btnTabComputo.Click,
        btnTabProfili.Click,
        btnTabVerifiche.Click,
        btnTabCassoPonti.Click,
        btnTabVetroScherm.Click

        'Salva i cambiamenti fatti al cassonetto
        If btnTabCassoPonti.Tag Then ctrFinestreAssociazioni1.registraAssociazioni()

        Application.DoEvents()
        ' Only the tab being left is written back to the instance: the geometry, or the
        ' glass/frame and solar transmission values.
        If btnTabGeometria.Tag = True Then
            aggiornaIstanza_GEOMETRIA(False)
        ElseIf btnTabVetroScherm.Tag = True Then
            aggiornaIstanza_VETRO_TELAIO()
            aggiornaIstanza_COEFF_TRASM_SOLARE()
        End If
        ' Local copy of the form's primoSecondo, passed to every calculation and display call
        ' below.
        Dim primoSecondo = Me.primoSecondo

        ' The listener is suspended around the recalculation and display below and reactivated
        ' straight after, so the control updates in between happen with it off.
        dataListener.SospendiListener()

        If btnTabVetroScherm.Tag = True Then
            ' Psi_g and Uf are recomputed only while chkIndicatiDallUtente_VetroTelaio is
            ' unchecked. g_gl_n is computed only when its box is empty, so a typed value is kept.
            If chkIndicatiDallUtente_VetroTelaio.Checked = False Then
                istanzaFinestra.Calcola_Psi_g(primoSecondo)
                istanzaFinestra.Calcola_Uf(primoSecondo)
            End If
            mostraDati_VETRO_TELAIO(primoSecondo)
            If txtg_gl_n.Text = "" Then
                istanzaFinestra.Calcola_g_gl_n(primoSecondo)
            End If
            mostraDati_COEFF_TRASM_SOLARE(primoSecondo)
        End If
        dataListener.AttivaListener()

        ' Every tab gets the unselected look (white, Tag False) and both of its panels hidden, so
        ' only the sender's tab is active after the Select below.
        btnTabGeometria.BackColor = Color.White
        btnTabVetroScherm.BackColor = Color.White
        btnTabVerifiche.BackColor = Color.White
        btnTabProfili.BackColor = Color.White
        btnTabComputo.BackColor = Color.White
        btnTabCassoPonti.BackColor = Color.White

        btnTabGeometria.Tag = False
        btnTabVetroScherm.Tag = False
        btnTabVerifiche.Tag = False
        btnTabProfili.Tag = False
        btnTabComputo.Tag = False
        btnTabCassoPonti.Tag = False

        panelTabGeometria.Visible = False
        panelTabVetroScherm.Visible = False

        panelTabCassoPonti.Visible = False
        panelTabVerifiche.Visible = False
        panelTabComputo.Visible = False
        panelTabProfili.Visible = False

        pnlGeometria.Visible = False
        pnlVetroScherm.Visible = False

        pnlCassoPonti.Visible = False
        pnlVerifiche.Visible = False
        pnlProfiloUso.Visible = False
        pnlComputo.Visible = False


        Dim c As Color = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
        Select Case True
            ' The chosen tab gets the light grey 240,240,240 background, Tag True and both of its
            ' panels shown.
            Case (sender Is btnTabGeometria)
                btnTabGeometria.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
                btnTabGeometria.Tag = True
                panelTabGeometria.Visible = True
                pnlGeometria.Visible = True
            Case (sender Is btnTabVetroScherm)
                btnTabVetroScherm.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
                btnTabVetroScherm.Tag = True
                panelTabVetroScherm.Visible = True
                pnlVetroScherm.Visible = True
            Case (sender Is btnTabVerifiche)
                btnTabVerifiche.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
                btnTabVerifiche.Tag = True
                panelTabVerifiche.Visible = True
                pnlVerifiche.Visible = True
            Case (sender Is btnTabProfili)
                btnTabProfili.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
                btnTabProfili.Tag = True
                panelTabProfili.Visible = True
                pnlProfiloUso.Visible = True
            Case (sender Is btnTabComputo)
                btnTabComputo.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
                btnTabComputo.Tag = True
                panelTabComputo.Visible = True
                pnlComputo.Visible = True
            Case (sender Is btnTabCassoPonti)
                btnTabCassoPonti.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
                btnTabCassoPonti.Tag = True
                panelTabCassoPonti.Visible = True
                pnlCassoPonti.Visible = True
        End Select

        ' The title is rebuilt on every switch from resource strings, the single/double choice in
        ' cmbTipo, txtNome and cmbDisperdeVerso.
        Text = My.Resources.Resources.Serramento + IIf(cmbTipo.SelectedIndex = 0, My.Resources.Resources.singolo, My.Resources.Resources.doppio) + txtNome.Text + My.Resources.Resources._verso1 + cmbDisperdeVerso.Text + "]"
        ' Panel6 is shown only when cmbTipo is at index 1.
        Panel6.Visible = If(cmbTipo.SelectedIndex = 1, True, False)

        ' The shared drawing panel PanelDisegnoGeometria is moved into the drawing host of the
        ' active tab; the cassonetto block below moves it as well.
        Select Case True
            Case btnTabGeometria.Tag = True
                Geometria_NascondiControlli()
                txtLarghezza.Focus()
                PanelDisegnoGeometria.Parent = PanelDrawGeometria
            Case btnTabVetroScherm.Tag = True
                PanelDisegnoGeometria.Parent = PanelDrawVetroTelaio
        End Select

        If btnTabCassoPonti.Tag = True Then
            ' If the form was unmodified before this block, pModificato is set back to False
            ' afterwards, discarding anything the recalculation and association calls set; a form
            ' that was already modified stays modified.
            Dim pModificatoRim As Boolean = pModificato 'mai modificata finestra

            DaFormAIstanza_e_Calcola_Geometria(Me.primoSecondo)


            Interfaccia_CreaAssociazioni()
            ' The associations control receives the database name and the current instance before
            ' MostraAssociazioni runs.
            ctrFinestreAssociazioni1.nomeDB = nomeDb
            ctrFinestreAssociazioni1.istanzaFinestra = istanzaFinestra
            ctrFinestreAssociazioni1.MostraAssociazioni()

            PanelDisegnoGeometria.Parent = PanelDrawDispersioni
            PanelDrawDispersioni.BringToFront()

            If Not pModificatoRim Then pModificato = False

        End If

        ' Entering the profiles tab lists the schedules and selects the first one when the list
        ' has items. Switching to any other tab saves them through Schedule_Salva.
        If btnTabProfili.Tag = True Then
            Schedule_MostraTutti()


            Application.DoEvents()
            If lstSchedule.Items.Count > 0 Then
                lstSchedule.Items(0).Selected = True
            End If
            ' The schedule panel stays enabled while at least one of the two senza boxes is
            ' unchecked. The Tau panel depends only on chkSenzaSchermatureMobili, and the Uw
            ' panel's visibility only on chkSenzaChiusureOscuranti.
            ExpandablePanelSchedule_Schermature.Enabled = If(chkSenzaSchermatureMobili.Checked = False OrElse chkSenzaChiusureOscuranti.Checked = False, True, False)
            frmFinestraSchedule1.PanelSchedule_Tau.Enabled = If(chkSenzaSchermatureMobili.Checked = False, True, False)
            frmFinestraSchedule1.PanelSchedule_Uw.Visible = If(chkSenzaChiusureOscuranti.Checked = False, True, False)


        Else
            Schedule_Salva()
        End If

        ' On the profiles tab the summer control is also given the current instance and loaded,
        ' after the schedules are set up.
        If btnTabProfili.Tag = True Then
            Interfaccia_CreaEstivo()
            ctrFinestreEstivo1.istanzaFinestra = istanzaFinestra

            ctrFinestreEstivo1.New_Load()
        End If

    End Sub

    ''' <summary>
    ''' Maps a tab index to its button: 0 geometria, 1 vetro/schermature, 2 cassonetto/ponti, 3
    ''' verifiche, 4 profili, 5 computo. This order differs from the Handles list, and any other
    ''' index does nothing.
    ''' </summary>
    Private Sub selezionaTab(indice As Int32)



        Select Case indice
            Case 0
                ButtonX3_Click(btnTabGeometria, EventArgs.Empty)
            Case 1
                ButtonX3_Click(btnTabVetroScherm, EventArgs.Empty)
            Case 2
                ButtonX3_Click(btnTabCassoPonti, EventArgs.Empty)
            Case 3
                ButtonX3_Click(btnTabVerifiche, EventArgs.Empty)
            Case 4
                ButtonX3_Click(btnTabProfili, EventArgs.Empty)
            Case 5
                ButtonX3_Click(btnTabComputo, EventArgs.Empty)
        End Select
    End Sub

    ''' <summary>
    ''' Preset size buttons split their text on lowercase "x", so "90x120" sets width 90 and height
    ''' 120. Text without "x" fails at az(1), and On Error Resume Next leaves the height unchanged.
    ''' </summary>
    Private Sub bi90120_Click(sender As Object, e As EventArgs) Handles bi90120.Click, bi110150.Click,
        bi120130.Click, bi120140.Click, bi120150.Click, bi120220.Click, bi140228.Click, bi60120.Click,
        bi70120.Click, bi70140.Click, bi70220.Click, bi90220.Click, bi110120.Click, bi110220.Click, bi140220.Click
        On Error Resume Next
        Dim az() As String = sender.text.ToString.Split("x"c)
        txtLarghezza.Text = az(0)
        txtAltezza.Text = az(1)
    End Sub

    ''' <summary>
    ''' Switches between the two fixtures. The selected button becomes white with Tag True and the
    ''' other light grey, the reverse of the main tab colours. cambiaSerramento receives True for
    ''' the first fixture and False for the second.
    ''' </summary>
    Private Sub ButtonX8_Click(sender As Object, e As EventArgs) Handles btnSerramento2.Click, btnSerramento1.Click

        Dim coloreSelezionato As Color = Color.White
        btnSerramento1.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
        btnSerramento2.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))
        btnSerramento1.Tag = False
        btnSerramento2.Tag = False

        pnlTabSerramento1.Visible = False
        pnlTabSerramento2.Visible = False

        Select Case True
            Case (sender Is btnSerramento1)
                cambiaSerramento(True)
                btnSerramento1.BackColor = coloreSelezionato
                btnSerramento1.Tag = True
                pnlTabSerramento1.Visible = True
            Case (sender Is btnSerramento2)
                cambiaSerramento(False)
                btnSerramento2.BackColor = coloreSelezionato
                btnSerramento2.Tag = True
                pnlTabSerramento2.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Hover preview: a non-selected button turns white and shows its panel while the pointer is
    ''' over it. The selected button (Tag True) is left alone, and sender is accessed late-bound.
    ''' </summary>
    Private Sub btnSerramento1_MouseEnter(sender As Object, e As EventArgs) Handles btnSerramento2.MouseEnter, btnSerramento1.MouseEnter
        On Error Resume Next
        If sender.tag Then Exit Sub
        sender.BackColor = Color.White

        Select Case True
            Case sender Is btnSerramento1
                pnlTabSerramento1.Visible = True
            Case sender Is btnSerramento2
                pnlTabSerramento2.Visible = True
        End Select

    End Sub

    Private Sub btnSerramento1_MouseLeave(sender As Object, e As EventArgs) Handles btnSerramento2.MouseLeave, btnSerramento1.MouseLeave
        On Error Resume Next
        ' Restores the grey and hides the panel only for the non-selected button, undoing
        ' MouseEnter.
        If sender.tag Then Exit Sub
        sender.BackColor = Color.FromArgb(CType(240, Int32), CType(240, Int32), CType(240, Int32))

        Select Case True
            Case sender Is btnSerramento1
                pnlTabSerramento1.Visible = False
            Case sender Is btnSerramento2
                pnlTabSerramento2.Visible = False
        End Select

    End Sub


    Private Sub LinkLabel16_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel16.LinkClicked
        ExpPanelOpAvanzate.Expanded = Not ExpPanelOpAvanzate.Expanded
    End Sub

    ''' <summary>
    ''' Returns early while dataListener is Nothing, so no refresh or enabling happens before it
    ''' exists.
    ''' </summary>
    Private Sub RadioRicavati_CheckedChanged(sender As Object, e As EventArgs) Handles RadioRicavati.CheckedChanged
        If dataListener Is Nothing Then Exit Sub
        aggiornaCampi()
        PanelDichiarati.Enabled = RadioDichiarati.Checked
        ' Colour and transparency are editable only for derived values, and only when
        ' cmbTipoSchermaturaSolare is neither index 0 nor 6.
        cmbColore.Enabled = Not RadioDichiarati.Checked AndAlso cmbTipoSchermaturaSolare.SelectedIndex <> 0 AndAlso cmbTipoSchermaturaSolare.SelectedIndex <> 6
        cmbTrasparenza.Enabled = Not RadioDichiarati.Checked AndAlso cmbTipoSchermaturaSolare.SelectedIndex <> 0 AndAlso cmbTipoSchermaturaSolare.SelectedIndex <> 6
    End Sub

    ''' <summary>
    ''' Every shading combo, and every value box below, calls aggiornaCampi on each change.
    ''' </summary>
    Private Sub cmbPosizioneSchermatura_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTrasparenza.SelectedIndexChanged, cmbColore.SelectedIndexChanged, cmbPosizioneTenda.SelectedIndexChanged, cmbTrasmissione.SelectedIndexChanged, cmbPosizioneSchermatura.SelectedIndexChanged
        aggiornaCampi()
    End Sub

    Private Sub txtTau_e_b_TextChanged(sender As Object, e As EventArgs) Handles txtAlfa_e_d.TextChanged, txtRo_e_d.TextChanged, txtTau_e_d.TextChanged, txtAlfa_e_b.TextChanged, txtRo_e_b.TextChanged, txtTau_e_b.TextChanged
        aggiornaCampi()
    End Sub

    ''' <summary>
    ''' Checks the shading inputs and stops at the first problem: it shows a message, focuses the
    ''' control and returns False. Exit Function returns rit, which is False at every such exit.
    ''' </summary>
    Private Function Controllo() As Boolean
        Dim rit As Boolean = False
        Dim msg As LogicalMsgBox = Nothing
        ' For cmbTipoSchermaturaSolare index 0, only the tenda, position and transmission combos
        ' are checked, and True is returned without the later checks.
        Select Case cmbTipoSchermaturaSolare.SelectedIndex
            Case 0
                If cmbTipoTenda.SelectedIndex = -1 Then
                    msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_il_ti2, MessageBoxButtons.OK)
                    msg.SoloOk()
                    msg.ShowDialog(Me)
                    cmbTipoTenda.Focus()
                    rit = False
                    Exit Function
                ElseIf cmbPosizioneTenda.SelectedIndex = -1 Then
                    msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_la_po, MessageBoxButtons.OK)
                    msg.SoloOk()
                    msg.ShowDialog(Me)
                    cmbPosizioneTenda.Focus()
                    rit = False
                    Exit Function
                ElseIf cmbTrasmissione.SelectedIndex = -1 Then
                    msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_il_co0, MessageBoxButtons.OK)
                    msg.SoloOk()
                    msg.ShowDialog(Me)
                    cmbTrasmissione.Focus()
                    rit = False
                    Exit Function
                End If
                rit = True
                Return rit

        End Select
        ' Other indexes require a shading position. After that, depending on the radio, all six
        ' declared values must be non-empty (only emptiness is tested, not whether they are
        ' numeric), or a colour and a transparency must be selected. Each b/d pair shares one
        ' message resource.
        If cmbPosizioneSchermatura.SelectedIndex = -1 Then
            msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_la_po0, MessageBoxButtons.OK)
            msg.SoloOk()
            msg.ShowDialog(Me)
            cmbPosizioneSchermatura.Focus()
            rit = False
            Exit Function
        End If
        If RadioDichiarati.Checked Then
            If txtTau_e_b.Text = "" Then
                msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_inserire_il_valor43, MessageBoxButtons.OK)
                msg.SoloOk()
                msg.ShowDialog(Me)
                txtTau_e_b.Focus()
                rit = False
                Exit Function
            End If
            If txtTau_e_d.Text = "" Then
                msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_inserire_il_valor43, MessageBoxButtons.OK)
                msg.SoloOk()
                msg.ShowDialog(Me)
                txtTau_e_d.Focus()
                rit = False
                Exit Function
            End If
            If txtRo_e_b.Text = "" Then
                msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_inserire_il_valor44, MessageBoxButtons.OK)
                msg.SoloOk()
                msg.ShowDialog(Me)
                txtRo_e_b.Focus()
                rit = False
                Exit Function
            End If
            If txtRo_e_d.Text = "" Then
                msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_inserire_il_valor44, MessageBoxButtons.OK)
                msg.SoloOk()
                msg.ShowDialog(Me)
                txtRo_e_d.Focus()
                rit = False
                Exit Function
            End If
            If txtAlfa_e_b.Text = "" Then
                msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_inserire_il_valor45, MessageBoxButtons.OK)
                msg.SoloOk()
                msg.ShowDialog(Me)
                txtAlfa_e_b.Focus()
                rit = False
                Exit Function
            End If
            If txtAlfa_e_d.Text = "" Then
                msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_inserire_il_valor45, MessageBoxButtons.OK)
                msg.SoloOk()
                msg.ShowDialog(Me)
                txtAlfa_e_d.Focus()
                rit = False
                Exit Function
            End If
        End If
        If RadioRicavati.Checked Then
            If cmbColore.SelectedIndex = -1 Then
                msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_il_co1, MessageBoxButtons.OK)
                msg.SoloOk()
                msg.ShowDialog(Me)
                cmbColore.Focus()
                rit = False
                Exit Function
            ElseIf cmbTrasparenza.SelectedIndex = -1 Then
                msg = New LogicalMsgBox(My.Resources.Resources.E_necessario_selezionare_la_tr, MessageBoxButtons.OK)
                msg.SoloOk()
                msg.ShowDialog(Me)
                cmbTrasparenza.Focus()
                rit = False
                Exit Function
            End If
        End If

        rit = True

        Return rit
    End Function

    Private Sub llCoefficienti_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llCoefficienti.LinkClicked
        ExpandablePanelCoeff.Expanded = Not ExpandablePanelCoeff.Expanded
    End Sub

    Private Sub llApertura_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llApertura.LinkClicked
        ExpandablePanelSchedule_Uso.Expanded = Not ExpandablePanelSchedule_Uso.Expanded
    End Sub

    ''' <summary>
    ''' Creates the highlight control for this form once; later calls reuse it.
    ''' </summary>
    Private Sub init_SpotLight()
        On Error Resume Next
        If ctrSpot Is Nothing Then ctrSpot = New LibraryEvidenzia.ctrSpotLight(Me)
    End Sub
    ''' <summary>
    ''' Shows one highlight rectangle at x, y with size w by h, at opacity 50, with no border and a
    ''' 24-pixel caption. On Error Resume Next skips any failure, including ctrSpot not yet being
    ''' created.
    ''' </summary>
    Private Sub MostraSpotlights(x As Integer, y As Integer, w As Integer, h As Integer)
        On Error Resume Next

        Dim spot1 = New LibraryEvidenzia.SpotLight()
        spot1.AreaSpot = New Rectangle(x, y, w, h)

        Dim spotlights = New LibraryEvidenzia.SpotLights()
        spotlights.Add(spot1)

        ctrSpot.Opacity = 50
        ctrSpot.BorderWidth = 0
        ctrSpot.CaptionHeight = 24
        ctrSpot.New_Load(spotlights)

    End Sub
    ''' <summary>
    ''' Requires init_SpotLight to have run first; unlike the other spotlight helpers, it has no
    ''' error suppression.
    ''' </summary>
    Private Sub NascondiSpotlight()


        ctrSpot.Chiudi()

    End Sub

End Class
