Imports System.Windows.Forms
Imports TERMOLOG.Strumenti

Public Class ctrFinestraSchermature

    ''' <summary>
    ''' Thermal transmittance received through New_Load and passed unchanged to both computation
    ''' routines in Calcolo; this control never changes it.
    ''' </summary>
    Private Ug As Double
    ''' <summary>
    ''' Value received through New_Load and passed, like Ug, only to the routines in the Case Else
    ''' branch of Calcolo.
    ''' </summary>
    Private ggl_n As Double

    ''' <summary>
    ''' Raised whenever a selection, radio choice or numeric text changes, including while Mostra
    ''' fills the controls during loading, so a handler can refresh dependent fields.
    ''' </summary>
    Public Event aggiornaCampi()
    Public Event campoModificato()

    ''' <summary>
    ''' Both '.' (code 46) and ',' (code 44) are replaced with Programma.Sep_Dec, so either key
    ''' enters the separator the program expects.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(Programma.Sep_Dec) = False Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub

#Region "Procedure e funzioni private"

    ''' <summary>
    ''' Shading type chosen by the caller in New_Load: 0 selects the curtain panel and the curtain
    ''' formula, and any other value selects the shading-device panel and data.
    ''' </summary>
    Private cmbTipoSchermaturaSolare_index As Integer = 0

    ''' <summary>
    ''' Fills the fixed lists. Errors are ignored, so a missing resource leaves that list shorter
    ''' without stopping the others.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next
        With cmbTipoTenda
            .Items.Clear()
            .Items.Add(My.Resources.scher_Veneziane_bianche)
            .Items.Add(My.Resources.scher_Tendaggi_bianchi)
            .Items.Add(My.Resources.scher_Tessuti_colorati)
            .Items.Add(My.Resources.scher_Tessuti_con_lamina_di_alluminio)
        End With

        With cmbPosizioneTenda
            .Items.Clear()
            .Items.Add(My.Resources.scher_Interna)
            .Items.Add(My.Resources.scher_Esterna)
        End With

        With cmbPosizioneSchermatura
            .Items.Clear()
            .Items.Add(My.Resources.scher_Schermatura_esterna)
            .Items.Add(My.Resources.scher_Schermatura_interna)
            .Items.Add(My.Resources.scher_Schermatura_integrata_con_intercapedine_non_ventilata)
            .Items.Add(My.Resources.scher_Schermatura_integrata_con_intercapedine_ventilata_e__esterno)
            .Items.Add(My.Resources.scher_Schermatura_integrata_con_intercapedine_ventilata_e__interno)
        End With

        With cmbColore
            .Items.Clear()
            .Items.Add(My.Resources.scher_Bianco)
            .Items.Add(My.Resources.scher_Pastello)
            .Items.Add(My.Resources.scher_Scuro)
            .Items.Add(My.Resources.scher_Nero)
        End With

        With cmbTrasparenza
            .Items.Clear()
            .Items.Add(My.Resources.scher_Opaca)
            .Items.Add(My.Resources.scher_Mediamente_traslucida_o_perforata)
            .Items.Add(My.Resources.scher_Altamente_traslucida_o_perforata)
        End With
    End Sub

    ''' <summary>
    ''' Checks only the fields the current shading type uses. It stops at the first missing one,
    ''' shows a message, moves focus there and returns False.
    ''' </summary>
    Private Function Controllo() As Boolean
        Dim bRet As Boolean = False
        Select Case cmbTipoSchermaturaSolare_index

            ' Curtain case: type, position and transmission coefficient must all be chosen.
            Case 0
                If cmbTipoTenda.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_ti2, MsgBoxStyle.Information, "TERMOLOG")
                    cmbTipoTenda.Focus()
                    Return False
                End If
                If cmbPosizioneTenda.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_la_po, MsgBoxStyle.Information, "TERMOLOG")
                    cmbPosizioneTenda.Focus()
                    Return False
                End If
                If cmbCoefficienteTrasmissione.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_co0, MsgBoxStyle.Information, "TERMOLOG")
                    cmbCoefficienteTrasmissione.Focus()
                    Return False
                End If

            ' For every non-curtain type, the position is always required. The other required
            ' fields depend on which radio button is checked.
            Case Else
                If cmbPosizioneSchermatura.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_la_po0, MsgBoxStyle.Information, "TERMOLOG")
                    cmbPosizioneSchermatura.Focus()
                    Return False
                End If
                ' Declared values: the six text boxes must not be empty. Their numeric content is
                ' not checked here; Registra turns text that is not numeric into 0.
                If RadioDichiarati.Checked = True Then
                    If txtTau_e_b.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor43, MsgBoxStyle.Information, "TERMOLOG")
                        txtTau_e_b.Focus()
                        Return False
                    End If
                    If txtTau_e_d.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor43, MsgBoxStyle.Information, "TERMOLOG")
                        txtTau_e_d.Focus()
                        Return False
                    End If
                    If txtRo_e_b.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor44, MsgBoxStyle.Information, "TERMOLOG")
                        txtRo_e_b.Focus()
                        Return False
                    End If
                    If txtRo_e_d.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor44, MsgBoxStyle.Information, "TERMOLOG")
                        txtRo_e_d.Focus()
                        Return False
                    End If
                    If txtAlfa_e_b.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor45, MsgBoxStyle.Information, "TERMOLOG")
                        txtAlfa_e_b.Focus()
                        Return False
                    End If
                    If txtAlfa_e_d.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor45, MsgBoxStyle.Information, "TERMOLOG")
                        txtAlfa_e_d.Focus()
                        Return False
                    End If
                End If
                ' Derived values: colour and transparency must be chosen instead of the six
                ' numbers.
                If RadioRicavati.Checked = True Then
                    If cmbColore.SelectedIndex = -1 Then
                        MsgBox(My.Resources.E_necessario_selezionare_il_co1, MsgBoxStyle.Information, "TERMOLOG")
                        cmbColore.Focus()
                        Return False
                    End If
                    If cmbTrasparenza.SelectedIndex = -1 Then
                        MsgBox(My.Resources.E_necessario_selezionare_la_tr, MsgBoxStyle.Information, "TERMOLOG")
                        cmbTrasparenza.Focus()
                        Return False
                    End If
                End If
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Saves only after validation succeeds. On failure the previous record and results stay as
    ''' they were.
    ''' </summary>
    Public Sub salva()
        On Error Resume Next
        If Controllo() = False Then Exit Sub
        aggiorna()
    End Sub

    ''' <summary>
    ''' Builds the record first and then recomputes. This method is public and skips Controllo, so
    ''' it can store incomplete input.
    ''' </summary>
    Public Sub aggiorna()
        Registra()
        Calcolo()
    End Sub

    ''' <summary>
    ''' Record of every field in a fixed order, each followed by ';'. Mostra reads the same
    ''' positions back, so the two methods must change together.
    ''' </summary>
    Public testoSchermatureMobili As String = ""

    ''' <summary>
    ''' Rebuilds the record from scratch. Unselected lists are stored as -1, which Mostra restores
    ''' as no selection.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        testoSchermatureMobili = ""
        ' Positions 0 to 3 hold the indexes of the tenda type, tenda position, coefficient and
        ' shading position.
        testoSchermatureMobili += cmbTipoTenda.SelectedIndex.ToString & ";"
        testoSchermatureMobili += cmbPosizioneTenda.SelectedIndex.ToString & ";"
        testoSchermatureMobili += cmbCoefficienteTrasmissione.SelectedIndex.ToString & ";"
        testoSchermatureMobili += cmbPosizioneSchermatura.SelectedIndex.ToString & ";"
        ' Position 4 holds Boolean.ToString of the declared-values radio; CBool in Mostra reads it
        ' back.
        testoSchermatureMobili += RadioDichiarati.Checked.ToString & ";"
        ' Positions 5 to 10 hold the six numbers. Empty or non-numeric text becomes "0". Str
        ' always writes '.' as the separator and adds a leading space for non-negative values,
        ' which Trim removes. Example: "0,35" in a comma locale gives CDbl 0.35, then Str " .35",
        ' then ".35".
        If String.IsNullOrEmpty(txtTau_e_b.Text) Then
            testoSchermatureMobili += "0" & ";"
        Else
            testoSchermatureMobili += If(IsNumeric(txtTau_e_b.Text), Str(CDbl(txtTau_e_b.Text)).Trim(New Char() {CChar(" ")}), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtTau_e_d.Text) Then
            testoSchermatureMobili += "0" & ";"
        Else
            testoSchermatureMobili += If(IsNumeric(txtTau_e_d.Text), Str(CDbl(txtTau_e_d.Text)).Trim(New Char() {CChar(" ")}), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtRo_e_b.Text) Then
            testoSchermatureMobili += "0" & ";"
        Else
            testoSchermatureMobili += If(IsNumeric(txtRo_e_b.Text), Str(CDbl(txtRo_e_b.Text)).Trim(New Char() {CChar(" ")}), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtRo_e_d.Text) Then
            testoSchermatureMobili += "0" & ";"
        Else
            testoSchermatureMobili += If(IsNumeric(txtRo_e_d.Text), Str(CDbl(txtRo_e_d.Text)).Trim(New Char() {CChar(" ")}), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtAlfa_e_b.Text) Then
            testoSchermatureMobili += "0" & ";"
        Else
            testoSchermatureMobili += If(IsNumeric(txtAlfa_e_b.Text), Str(CDbl(txtAlfa_e_b.Text)).Trim(New Char() {CChar(" ")}), "0") & ";"
        End If
        If String.IsNullOrEmpty(txtAlfa_e_d.Text) Then
            testoSchermatureMobili += "0" & ";"
        Else
            testoSchermatureMobili += If(IsNumeric(txtAlfa_e_d.Text), Str(CDbl(txtAlfa_e_d.Text)).Trim(New Char() {CChar(" ")}), "0") & ";"
        End If
        ' Positions 11 and 12 hold colour and transparency; they are written for every type, even
        ' when unused.
        testoSchermatureMobili += cmbColore.SelectedIndex.ToString & ";"
        testoSchermatureMobili += cmbTrasparenza.SelectedIndex.ToString & ";"

    End Sub

    ''' <summary>
    ''' Result for the curtain case only, set directly by the first branch of Calcolo.
    ''' </summary>
    Public ggl_sh_su_ggl As Double
    ''' <summary>
    ''' Result fields for the non-curtain cases. This file only passes them, together with ggl_sh_d,
    ''' as the last arguments of the two routines.
    ''' </summary>
    Public ggl_sh_b As Double
    Public ggl_sh_d As Double

    ''' <summary>
    ''' Chooses the routine by shading type and, for other types, by radio button. Errors are
    ''' ignored, so the previous results remain if a call fails.
    ''' </summary>
    Sub Calcolo()
        On Error Resume Next
        Select Case cmbTipoSchermaturaSolare_index
            Case 0
                ' Arguments are the tenda type, coefficient and position indexes, so the
                ' coefficient index only has meaning together with the type that filled its list.
                ggl_sh_su_ggl = Archivi.Elementi.Finestra.Calcola_ggl_sh_su_ggl(cmbTipoTenda.SelectedIndex, cmbCoefficienteTrasmissione.SelectedIndex, cmbPosizioneTenda.SelectedIndex)
            Case Else
                If RadioRicavati.Checked = True Then
                    ' The comparison passes True only when the shading type is 1. Every other
                    ' non-zero type passes False.
                    Archivi.Elementi.Finestra.Calcola_ggl_sh_Ricavati(cmbPosizioneSchermatura.SelectedIndex, cmbTrasparenza.SelectedIndex, cmbColore.SelectedIndex, cmbTipoSchermaturaSolare_index = 1, Ug, ggl_n, ggl_sh_b, ggl_sh_d)
                Else
                    ' The declared values are passed as the raw text of the boxes, not as parsed
                    ' numbers.
                    Archivi.Elementi.Finestra.Calcola_ggl_sh_Utente(cmbPosizioneSchermatura.SelectedIndex, txtTau_e_b.Text, txtTau_e_d.Text, txtRo_e_b.Text, txtRo_e_d.Text, txtAlfa_e_b.Text, txtAlfa_e_d.Text, Ug, ggl_n, ggl_sh_b, ggl_sh_d)
                End If
        End Select
    End Sub

#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Must run after construction and before salva or aggiorna, because it sets the type, the
    ''' stored record, Ug and ggl_n that those methods use.
    ''' </summary>
    Public Sub New_Load(ByVal _cmbTipoSchermaturaSolare_index As Integer, ByVal _testoSchermatureMobili As String, ByVal _Ug As Double, ByVal _ggl_n As Double)
        ' With type 6 the method returns at once: no fields are set, the lists stay empty and
        ' neither panel is chosen here.
        If _cmbTipoSchermaturaSolare_index = 6 Then Exit Sub
        cmbTipoSchermaturaSolare_index = _cmbTipoSchermaturaSolare_index
        testoSchermatureMobili = _testoSchermatureMobili
        Ug = _Ug
        ggl_n = _ggl_n
        ' The lists must be filled before Mostra, because assigning SelectedIndex on an empty list
        ' fails and the error would be silently skipped.
        CaricaCombo()
        Mostra()

        ' Shows one panel and redraws the picture for the loaded position. This overrides any
        ' image set by the SelectedIndexChanged handlers that fired while Mostra ran.
        Select Case cmbTipoSchermaturaSolare_index
            Case 0
                PanelTenda.Visible = True
                PanelAltro.Visible = False
                Immagine_Tenda()
            Case Else
                PanelTenda.Visible = False
                PanelAltro.Visible = True
                Immagine_Altro()
        End Select
    End Sub

    ''' <summary>
    ''' Restores the fields from the record. Because errors are ignored, a short or malformed record
    ''' leaves the later fields as they were.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        If testoSchermatureMobili <> "" Then
            ' Every field ends with ';', so Split returns 14 items and the last one is empty and
            ' unused.
            Dim arys() As String = Split(testoSchermatureMobili, ";")
            ' The tenda type is set before the coefficient. Its SelectedIndexChanged handler
            ' refills cmbCoefficienteTrasmissione, which arys(2) then indexes into.
            cmbTipoTenda.SelectedIndex = arys(0)
            cmbPosizioneTenda.SelectedIndex = arys(1)
            cmbCoefficienteTrasmissione.SelectedIndex = arys(2)
            cmbPosizioneSchermatura.SelectedIndex = arys(3)
            RadioDichiarati.Checked = CBool(arys(4))
            ' Val always reads '.' as the separator, matching Str in Registra. Format then shows
            ' the value with the current culture, for example ".35" becomes "0,35".
            txtTau_e_b.Text = Format(CDbl(Val(arys(5))), "#,##0.00")
            txtTau_e_d.Text = Format(CDbl(Val(arys(6))), "#,##0.00")
            txtRo_e_b.Text = Format(CDbl(Val(arys(7))), "#,##0.00")
            txtRo_e_d.Text = Format(CDbl(Val(arys(8))), "#,##0.00")
            txtAlfa_e_b.Text = Format(CDbl(Val(arys(9))), "#,##0.00")
            txtAlfa_e_d.Text = Format(CDbl(Val(arys(10))), "#,##0.00")
            cmbColore.SelectedIndex = arys(11)
            cmbTrasparenza.SelectedIndex = arys(12)
        Else
            cmbTipoTenda.SelectedIndex = 1
            cmbPosizioneTenda.SelectedIndex = 0
            cmbCoefficienteTrasmissione.SelectedIndex = 0
            RadioDichiarati.Checked = False
            txtTau_e_b.Text = 0
            txtTau_e_d.Text = 0
            txtRo_e_b.Text = 0
            txtRo_e_d.Text = 0
            txtAlfa_e_b.Text = 0
            txtAlfa_e_d.Text = 0
            cmbColore.SelectedIndex = 0
            cmbTrasparenza.SelectedIndex = 0
        End If
        ' The panel visibility is set here as well as in the CheckedChanged handler, because that
        ' handler does not run when the value assigned is the same as before.
        PanelRicavati.Enabled = RadioRicavati.Checked
        PanelRicavati.Visible = RadioRicavati.Checked
        PanelDichiarati.Enabled = RadioDichiarati.Checked
        PanelDichiarati.Visible = RadioDichiarati.Checked
    End Sub

    ''' <summary>
    ''' Only one panel, derived or declared, is enabled and visible at a time.
    ''' </summary>
    Private Sub RadioRicavati_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioRicavati.CheckedChanged
        PanelRicavati.Enabled = RadioRicavati.Checked
        PanelRicavati.Visible = RadioRicavati.Checked
        PanelDichiarati.Enabled = RadioDichiarati.Checked
        PanelDichiarati.Visible = RadioDichiarati.Checked
        RaiseEvent aggiornaCampi()
    End Sub

    ''' <summary>
    ''' When the helper returns True, e.Handled discards the typed key, so only keys it accepts
    ''' reach the text box.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlfa_e_b.KeyPress, txtAlfa_e_d.KeyPress, txtRo_e_b.KeyPress, txtRo_e_d.KeyPress, txtTau_e_b.KeyPress, txtTau_e_d.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    ''' <summary>
    ''' Rebuilds the coefficient choices for the selected tenda type. Clearing the list also resets
    ''' its selection, so a stored coefficient index must be set after this runs.
    ''' </summary>
    Private Sub cmbTipoTenda_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoTenda.SelectedIndexChanged
        On Error Resume Next
        cmbCoefficienteTrasmissione.Items.Clear()
        ' Each type has its own list, so the same index means a different coefficient for each
        ' type. Type 3 has only one entry, and any other index leaves the list empty.
        Select Case cmbTipoTenda.SelectedIndex
            Case 0
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Poco_traslucida_0_05)
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Mediamente_traslucida_0_1)
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Altamente_traslucida_0_3)
            Case 1
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Opachi_0_5)
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Mediamente_traslucida_0_7)
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Altamente_traslucida_0_9)
            Case 2
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Opachi_0_1)
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Mediamente_traslucida_0_3)
                cmbCoefficienteTrasmissione.Items.Add(My.Resources.scher_Altamente_traslucida_0_5)
            Case 3
                cmbCoefficienteTrasmissione.Items.Add("0,05")
        End Select
        RaiseEvent aggiornaCampi()
    End Sub

    ''' <summary>
    ''' Position index 0 is internal and 1 is external, following the order in CaricaCombo.
    ''' </summary>
    Private Sub Immagine_Tenda()
        On Error Resume Next
        Select Case cmbPosizioneTenda.SelectedIndex
            Case 0
                PictureBox1.Image = Archivi.My.Resources.sing_int
            Case 1
                PictureBox1.Image = Archivi.My.Resources.sing_ext
        End Select
    End Sub

    ''' <summary>
    ''' In this list index 0 is external and 1 is internal, the reverse of cmbPosizioneTenda, so the
    ''' images are swapped compared with Immagine_Tenda.
    ''' </summary>
    Private Sub Immagine_Altro()
        On Error Resume Next
        Select Case cmbPosizioneSchermatura.SelectedIndex
            Case 0
                PictureBox1.Image = Archivi.My.Resources.sing_ext
            Case 1
                PictureBox1.Image = Archivi.My.Resources.sing_int
            Case 2
                PictureBox1.Image = Archivi.My.Resources.no_vent
            Case 3
                PictureBox1.Image = Archivi.My.Resources.vent_ext
            Case 4
                PictureBox1.Image = Archivi.My.Resources.vent_int
        End Select
    End Sub

    Private Sub cmbPosizioneSchermatura_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPosizioneSchermatura.SelectedIndexChanged
        On Error Resume Next
        ' The tooltip repeats the selected text, which may be wider than the list.
        ToolTip1.SetToolTip(cmbPosizioneSchermatura, cmbPosizioneSchermatura.Text)
        RaiseEvent aggiornaCampi()
        Immagine_Altro()
    End Sub

    Private Sub cmbPosizioneTenda_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPosizioneTenda.SelectedIndexChanged
        On Error Resume Next
        RaiseEvent aggiornaCampi()
        Immagine_Tenda()
    End Sub

    Private Sub cmbCoefficienteTrasmissione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTrasparenza.SelectedIndexChanged, cmbColore.SelectedIndexChanged, cmbCoefficienteTrasmissione.SelectedIndexChanged
        RaiseEvent aggiornaCampi()
    End Sub

    Private Sub txtTau_e_b_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTau_e_b.TextChanged, txtRo_e_d.TextChanged, txtTau_e_d.TextChanged, txtRo_e_b.TextChanged, txtAlfa_e_b.TextChanged, txtAlfa_e_d.TextChanged
        RaiseEvent aggiornaCampi()
    End Sub

    ''' <summary>
    ''' Width and height are reduced by 1 so that the silver border's right and bottom edges fall
    ''' inside the picture.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click, Label1.Click

    End Sub
End Class
