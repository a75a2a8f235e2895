' Edits one shading element (a clAggetto passed in by the caller) in a dialog and writes the
' values back into that same object only when OK succeeds. The constructor fills the combos, then
' Mostra copies the object's values into the controls while StoCaricando is raised. The cmbScelta,
' cmbCosa, cmbCome and cmbSu combos cascade into each other. Every change ends in AggiornaTipo,
' which sets tipoAggetto on the object at once and shows the matching picture and fields.
' cmdOk_Click validates the visible fields and the name against the nomeDB database, then calls
' Registra. pModificato drives the unsaved-changes prompt on close.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

Public Class frm_Aggetto

    Private progettoCorrente As clProgetto
    ''' <summary>
    ''' Database name passed to clAggetto.EsisteGiaAggettoConQuestoNome for the
    ''' duplicate-description check on OK.
    ''' </summary>
    Private nomeDB As String = ""
    ''' <summary>
    ''' True only while Mostra copies the object into the controls. AggiornaTipo reads it so that
    ''' combo events raised during loading do not rename an existing record's description.
    ''' </summary>
    Private StoCaricando As Boolean
    ''' <summary>
    ''' Unsaved-edit flag. Key presses, text and combo changes set it. Shown clears it after
    ''' loading, and cmdOk_Click clears it just before a successful close. FormClosing asks for
    ''' confirmation while it is True.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Set by any key pressed in the description box and never cleared. For a new record (Id = 0)
    ''' it stops AggiornaTipo from replacing a non-empty typed description with the default one.
    ''' </summary>
    Private pModificatoAMano As Boolean
    ''' <summary>
    ''' Edited in place. tipoAggetto changes as soon as the combos change, while the other values
    ''' are written only by Registra on a successful OK.
    ''' </summary>
    Public Aggetto As Archivi.Edificio.clAggetto

    '--------------------------------------------------------------------------------------------
    ' VERIFICA SE SONO STATI APPORTATE MODIFICHE PRIMA DI CHIUDERE LA MASCHERA
    '--------------------------------------------------------------------------------------------
    Private Sub frm_Aggetto_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Answering No cancels the close. Cancel from cmdAnnulla does not clear pModificato, so
        ' cancelling after edits still asks here.
        If pModificato Then
            If MsgBox(msgbox_Abbandonare(), MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Both '.' (46) and ',' (44) are rewritten to the separator returned by Sep_Dec. For
        ' example, with Sep_Dec returning ",", typing "." inserts ",", so either key gives the
        ' local decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Sep_Dec) Then
                e.KeyChar = Sep_Dec()
            End If
        End If
        ' Any key reaching this form-level handler counts as a modification, including navigation
        ' characters.
        pModificato = True
    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAggettoVerticale_SX_c.KeyPress,
    txtOstruzioneEsterna_Angolo.KeyPress, txtAggettoVerticale_DX_c.KeyPress, txtAggettoVerticale_DX_B.KeyPress, txtAggettoVerticale_DX_d.KeyPress,
    txtAggettoVerticale_SX_B.KeyPress, txtAggettoVerticale_SX_d.KeyPress, txtAggettoOrizzontale_a.KeyPress, txtAggettoOrizzontale_b.KeyPress, txtAggettoOrizzontale_H.KeyPress
        ' txtNumbersWithDecimalOnly returns True for a key to reject, and setting Handled
        ' suppresses the character. The current text and separator are passed so the function can
        ' judge the key against what is already typed.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Sep_Dec))
    End Sub

    Private Sub CaricaCombo()
        ' The item order below is relied on by index everywhere. cmbCosa: 0 is external
        ' obstruction, 1 is overhang. cmbCome: 0 is horizontal, 1 is left vertical, 2 is right
        ' vertical. cmbSu: 0 is on the wall, 1 is on the window frame.
        On Error Resume Next

        ' carica la combo cosa
        cmbCosa.Items.Clear()
        cmbCosa.Items.Add("Ostruzione esterna")
        cmbCosa.Items.Add("Aggetto")

        ' carica la combo come
        cmbCome.Items.Clear()
        cmbCome.Items.Add("Orizzontale")
        cmbCome.Items.Add("Verticale sinistro")
        cmbCome.Items.Add("Verticale destro")

        'CARICA LA COMBO SU
        cmbSu.Items.Clear()
        cmbSu.Items.Add("Su parete")
        cmbSu.Items.Add("Su serramento")
    End Sub

    'SELEZIONA TEXTBOX QUANDO LO SI SELEZIONA
    Private Sub textBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAggettoVerticale_SX_c.GotFocus, txtOstruzioneEsterna_Angolo.GotFocus,
    txtAggettoVerticale_SX_B.GotFocus, txtAggettoVerticale_SX_d.GotFocus, txtAggettoOrizzontale_a.GotFocus,
    txtAggettoOrizzontale_b.GotFocus, txtAggettoOrizzontale_H.GotFocus
        ' Selecting the whole value on focus lets a new number replace the old one instead of
        ' being appended to it.
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub frm_Aggetto_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Runs on every activation, so returning to the dialog always puts the caret back in the
        ' description.
        txtDescrizione.Focus()
    End Sub

    Private Sub Registra()
        ' Called only from cmdOk_Click after validation. With Resume Next, a CDbl that still fails
        ' skips just that assignment and leaves the object's previous value.
        On Error Resume Next

        Aggetto.descrizione = txtDescrizione.Text
        Aggetto.indexConsideraOstacolo = 0

        ' In d/h mode cmdOk_Click has already recomputed this text from d and h, so the stored
        ' angle always matches the mode in use.
        Aggetto.OstruzioneEsterna_Angolo = CDbl(txtOstruzioneEsterna_Angolo.Text)

        ' When the angle is entered directly, d and h are stored as 0 rather than keeping stale
        ' values from the hidden boxes.
        If Not chkOstruzioneEsterna_SpecificaAngolo.Checked Then
            Aggetto.OstruzioneEsterna_d = CDbl(txtOstruzioneEsterna_d.Text)
            Aggetto.OstruzioneEsterna_h = CDbl(txtOstruzioneEsterna_h.Text)
        Else
            Aggetto.OstruzioneEsterna_d = 0.0
            Aggetto.OstruzioneEsterna_h = 0.0
        End If

        ' The horizontal b and H are copied for every type, but the vertical values below are
        ' copied only for vertical types.
        Aggetto.AggettoOrizzontale_b = CDbl(txtAggettoOrizzontale_b.Text)
        Aggetto.AggettoOrizzontale_H = CDbl(txtAggettoOrizzontale_H.Text)
        ' On the wall (cmbSu index 0) the distance box a is hidden, so the distance is stored as
        ' 0.
        If cmbSu.SelectedIndex = 0 Then
            Aggetto.AggettoOrizzontale_a = 0.0
        Else
            Aggetto.AggettoOrizzontale_a = CDbl(txtAggettoOrizzontale_a.Text)
        End If

        ' The left and right boxes feed the same AggettoVerticale_* properties; the type decides
        ' which set is read.
        If Aggetto.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO Then
            Aggetto.AggettoVerticale_B = CDbl(txtAggettoVerticale_SX_B.Text)
            Aggetto.AggettoVerticale_d = CDbl(txtAggettoVerticale_SX_d.Text)

            If cmbSu.SelectedIndex = 0 Then
                Aggetto.AggettoVerticale_c = 0.0
            Else
                Aggetto.AggettoVerticale_c = CDbl(txtAggettoVerticale_SX_c.Text)
            End If
        ElseIf Aggetto.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO Then
            Aggetto.AggettoVerticale_B = CDbl(txtAggettoVerticale_DX_B.Text)
            Aggetto.AggettoVerticale_d = CDbl(txtAggettoVerticale_DX_d.Text)

            If cmbSu.SelectedIndex = 0 Then
                Aggetto.AggettoVerticale_c = 0.0
            Else
                Aggetto.AggettoVerticale_c = CDbl(txtAggettoVerticale_DX_c.Text)
            End If

        End If

        ' The flag means different things by type. For an external obstruction, True means d and h
        ' were given instead of the angle. For an overhang, True means it sits on the wall (cmbSu
        ' index 0). Mostra decodes it the same way.
        Select Case Aggetto.tipoAggetto
            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                Aggetto.bool_AggettiSuParete_OstruzioneDatiGeo = Not chkOstruzioneEsterna_SpecificaAngolo.Checked
            Case Else
                Aggetto.bool_AggettiSuParete_OstruzioneDatiGeo = (cmbSu.SelectedIndex = 0)
        End Select

    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' Setting the combos below raises their SelectedIndexChanged handlers, and through them
        ' AggiornaTipo, while this flag is True.
        StoCaricando = True

        ' An empty description is not copied. For a new record (Id = 0), AggiornaTipo then fills
        ' in the default, for example "Nuova ostruzione esterna".
        If Aggetto.descrizione <> "" Then txtDescrizione.Text = Aggetto.descrizione

        Select Case Aggetto.tipoAggetto
            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                ' cmbScelta indices pair with cmbCosa/cmbCome/cmbSu as in
                ' cmbScelta_SelectedIndexChanged: 0 is obstruction, 1/2 horizontal on wall/window,
                ' 3/4 left vertical, 5/6 right vertical. Setting cmbScelta fires that handler,
                ' which re-applies the same three indices.
                cmbCosa.SelectedIndex = 0
                cmbScelta.SelectedIndex = 0
                ' The check box is the inverse of the stored flag: flag True means d/h entry, so
                ' the box is unchecked.
                chkOstruzioneEsterna_SpecificaAngolo.Checked = Not Aggetto.bool_AggettiSuParete_OstruzioneDatiGeo
                Sistema_OstruzioneEsterna()
            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 0
                If Aggetto.bool_AggettiSuParete_OstruzioneDatiGeo Then
                    cmbSu.SelectedIndex = 0
                    cmbScelta.SelectedIndex = 1
                Else
                    cmbSu.SelectedIndex = 1
                    cmbScelta.SelectedIndex = 2
                End If
                Sistema_AggettoOrizzontale()
            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 1
                If Aggetto.bool_AggettiSuParete_OstruzioneDatiGeo Then
                    cmbSu.SelectedIndex = 0
                    cmbScelta.SelectedIndex = 3
                Else
                    cmbSu.SelectedIndex = 1
                    cmbScelta.SelectedIndex = 4
                End If
                Sistema_AggettoVerticale_Sinistro()
            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 2
                If Aggetto.bool_AggettiSuParete_OstruzioneDatiGeo Then
                    cmbSu.SelectedIndex = 0
                    cmbScelta.SelectedIndex = 5
                Else
                    cmbSu.SelectedIndex = 1
                    cmbScelta.SelectedIndex = 6
                End If
                Sistema_AggettoVerticale_Destro()
        End Select

        ' Every text box is filled whatever the type, and the left and right vertical boxes
        ' receive the same stored B, c and d. Switching type therefore starts from the stored
        ' numbers.
        txtOstruzioneEsterna_Angolo.Text = Aggetto.OstruzioneEsterna_Angolo
        txtOstruzioneEsterna_d.Text = Aggetto.OstruzioneEsterna_d
        txtOstruzioneEsterna_h.Text = Aggetto.OstruzioneEsterna_h

        txtAggettoOrizzontale_a.Text = Aggetto.AggettoOrizzontale_a
        txtAggettoOrizzontale_b.Text = Aggetto.AggettoOrizzontale_b
        txtAggettoOrizzontale_H.Text = Aggetto.AggettoOrizzontale_H

        txtAggettoVerticale_SX_B.Text = Aggetto.AggettoVerticale_B
        txtAggettoVerticale_SX_c.Text = Aggetto.AggettoVerticale_c
        txtAggettoVerticale_SX_d.Text = Aggetto.AggettoVerticale_d

        txtAggettoVerticale_DX_B.Text = Aggetto.AggettoVerticale_B
        txtAggettoVerticale_DX_c.Text = Aggetto.AggettoVerticale_c
        txtAggettoVerticale_DX_d.Text = Aggetto.AggettoVerticale_d

        ' Lowered only after every control is filled, so later combo changes by the user are
        ' treated as real type changes.
        StoCaricando = False
    End Sub

    Public Sub New(ByVal _progettoCorrente As clProgetto, ByVal _nomeDB As String, ByVal _Aggetto As Archivi.Edificio.clAggetto)
        ' Set before InitializeComponent so any event raised while building the controls sees a
        ' defined value.
        StoCaricando = False 'PER EVITARE CHE GENERI UN FALSO ALLARME
        On Error Resume Next
        InitializeComponent()

        progettoCorrente = _progettoCorrente
        nomeDB = _nomeDB
        Aggetto = _Aggetto

        ' The four diagrams are stacked at one spot. AggiornaTipo makes only the one for the
        ' current type visible.
        PictureAggettoOrizzontale.Location = PictureOstruzioneEsterna.Location
        PictureAggettoVerticale_SX.Location = PictureOstruzioneEsterna.Location
        PictureAggettoVerticale_DX.Location = PictureOstruzioneEsterna.Location

        PictureOstruzioneEsterna.BorderStyle = Windows.Forms.BorderStyle.None
        PictureAggettoOrizzontale.BorderStyle = Windows.Forms.BorderStyle.None
        PictureAggettoVerticale_SX.BorderStyle = Windows.Forms.BorderStyle.None
        PictureAggettoVerticale_DX.BorderStyle = Windows.Forms.BorderStyle.None

        ' CaricaCombo must run before Mostra, because Mostra selects items by index. An index on
        ' an empty combo would raise an error that Resume Next silently skips.
        CaricaCombo()
        Mostra()
    End Sub


    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        On Error Resume Next

        ' Checks run in this order: description, numeric format, type-specific rules, then name
        ' uniqueness. The first failure focuses the offending control and returns without saving.
        If txtDescrizione.Text.Trim = "" Then
            MsgBox(My.Resources.La_descrizione_è_obbligatoria, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtDescrizione.Focus()
            Exit Sub
        End If

        If Not CampiNumericiValidi() Then Exit Sub

        Select Case Aggetto.tipoAggetto
            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                If Not chkOstruzioneEsterna_SpecificaAngolo.Checked Then
                    Dim d As Single, h As Single
                    d = txtOstruzioneEsterna_d.Text
                    h = txtOstruzioneEsterna_h.Text
                    ' A Single used as a condition is True when non-zero, which avoids dividing by
                    ' zero. With d = 0 the angle text is left as it was.
                    If d Then
                        Dim angolo As Single
                        ' Angle in degrees from the height and distance. For example, h = 5 and d
                        ' = 10 gives Atan(0.5) = 26.565°, formatted to "26.6".
                        angolo = Format(Math.Atan(h / d) * 180.0 / Math.PI, "0.0")
                        txtOstruzioneEsterna_Angolo.Text = angolo.ToString("0.0")
                    End If
                End If
                Dim ang As Double = txtOstruzioneEsterna_Angolo.Text
                ' A zero angle is allowed but needs confirmation. Yes continues with the save, No
                ' returns to the angle box.
                If ang = 0 Then
                    If MsgBox(My.Resources.L_angolo_di_ostruzione_è_nullo, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                        txtOstruzioneEsterna_Angolo.Focus()
                        Exit Sub
                    End If
                End If
                ' A negative entry is saved as its magnitude; "-30" becomes "30" before Registra
                ' reads it.
                txtOstruzioneEsterna_Angolo.Text = Math.Abs(CDbl(txtOstruzioneEsterna_Angolo.Text))

            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                Dim a As Double, H As Double, b As Double
                a = txtAggettoOrizzontale_a.Text
                H = txtAggettoOrizzontale_H.Text
                b = txtAggettoOrizzontale_b.Text
                ' b is checked for zero before the absolute value is taken, so a negative b passes
                ' and is stored as positive.
                If b = 0 Then
                    MsgBox(My.Resources.Il_parametro_b_dell_aggetto_è_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    txtAggettoOrizzontale_b.Focus()
                    Exit Sub
                End If
                ' At least one of a and H must be non-zero. On the wall, a is hidden and later
                ' stored as 0, so H alone must be non-zero there.
                If a = 0 And H = 0 Then
                    MsgBox(My.Resources.I_parametri_a_e_H_dell_aggetto, MsgBoxStyle.Information, My.Resources.Attenzione)
                    txtAggettoOrizzontale_a.Focus()
                    Exit Sub
                End If
                txtAggettoOrizzontale_a.Text = Math.Abs(CDbl(txtAggettoOrizzontale_a.Text))
                txtAggettoOrizzontale_H.Text = Math.Abs(CDbl(txtAggettoOrizzontale_H.Text))
                txtAggettoOrizzontale_b.Text = Math.Abs(CDbl(txtAggettoOrizzontale_b.Text))

            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                Dim c As Double, B As Double, d As Double
                c = txtAggettoVerticale_SX_c.Text
                B = txtAggettoVerticale_SX_B.Text
                d = txtAggettoVerticale_SX_d.Text
                ' For vertical overhangs only B and d must be non-zero; c may be 0.
                If B = 0 Then
                    MsgBox(My.Resources.Il_parametro_B_dell_aggetto_è_0, MsgBoxStyle.Information, My.Resources.Attenzione)
                    txtAggettoVerticale_SX_B.Focus()
                    Exit Sub
                End If
                If d = 0 Then
                    MsgBox(My.Resources.Il_parametro_d_dell_aggetto_è_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    txtAggettoVerticale_SX_d.Focus()
                    Exit Sub
                End If
                txtAggettoVerticale_SX_c.Text = Math.Abs(CDbl(txtAggettoVerticale_SX_c.Text))
                txtAggettoVerticale_SX_B.Text = Math.Abs(CDbl(txtAggettoVerticale_SX_B.Text))
                txtAggettoVerticale_SX_d.Text = Math.Abs(CDbl(txtAggettoVerticale_SX_d.Text))

            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                Dim c As Double, B As Double, d As Double
                c = txtAggettoVerticale_DX_c.Text
                B = txtAggettoVerticale_DX_B.Text
                d = txtAggettoVerticale_DX_d.Text
                If B = 0 Then
                    MsgBox(My.Resources.Il_parametro_B_dell_aggetto_è_0, MsgBoxStyle.Information, My.Resources.Attenzione)
                    txtAggettoVerticale_DX_B.Focus()
                    Exit Sub
                End If
                If d = 0 Then
                    MsgBox(My.Resources.Il_parametro_d_dell_aggetto_è_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    txtAggettoVerticale_DX_d.Focus()
                    Exit Sub
                End If
                txtAggettoVerticale_DX_c.Text = Math.Abs(CDbl(txtAggettoVerticale_DX_c.Text))
                txtAggettoVerticale_DX_B.Text = Math.Abs(CDbl(txtAggettoVerticale_DX_B.Text))
                txtAggettoVerticale_DX_d.Text = Math.Abs(CDbl(txtAggettoVerticale_DX_d.Text))
        End Select

        ' Existing records pass their own Id; new ones pass 0. Both branches block the save and
        ' differ only in the message resource shown.
        If clAggetto.EsisteGiaAggettoConQuestoNome(Nothing, nomeDB, txtDescrizione.Text, Aggetto.Id) Then
            If Aggetto.Id = 0 Then
                MsgBox(My.Resources.E_già_presente_un_aggetto_di_n & txtDescrizione.Text & "." & vbCr & My.Resources.E_necessario_scegliere_un_altr, MsgBoxStyle.Information, "TERMOLOG")
            Else
                MsgBox(My.Resources.E_già_presente_un_aggetto_di_n & txtDescrizione.Text & "." & vbCr & My.Resources.E_necessario_scegliere_un_altr0, MsgBoxStyle.Information, "TERMOLOG")
            End If
            Exit Sub
        Else
            ' Cleared before Close so FormClosing does not ask about the changes being saved.
            pModificato = False
            Registra()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Function CampiNumericiValidi() As Boolean
        ' Only visible boxes are checked. In Windows Forms, Visible reads False when the box or
        ' any of its containers is hidden, so fields not used by the current type or mode are
        ' skipped.
        For Each t As TextBox In New TextBox() {txtOstruzioneEsterna_Angolo, txtOstruzioneEsterna_d, txtOstruzioneEsterna_h,
            txtAggettoOrizzontale_a, txtAggettoOrizzontale_b, txtAggettoOrizzontale_H,
            txtAggettoVerticale_SX_B, txtAggettoVerticale_SX_c, txtAggettoVerticale_SX_d,
            txtAggettoVerticale_DX_B, txtAggettoVerticale_DX_c, txtAggettoVerticale_DX_d}
            If t.Visible AndAlso Not IsNumeric(t.Text) Then
                MsgBox("Valore numerico non valido.", MsgBoxStyle.Information, My.Resources.Attenzione)
                t.Focus()
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        ' pModificato is left as is, so FormClosing still asks before discarding edits.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frm_Aggetto_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' Mostra's combo and text assignments set pModificato while loading; clearing it here
        ' means opening and closing without edits does not prompt.
        pModificato = False
        txtDescrizione.Focus()
    End Sub

    Private Sub _Text1_0_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAggettoVerticale_SX_c.TextChanged, txtOstruzioneEsterna_Angolo.TextChanged, txtAggettoVerticale_SX_B.TextChanged, txtAggettoVerticale_SX_d.TextChanged, txtAggettoOrizzontale_a.TextChanged, txtAggettoOrizzontale_b.TextChanged, txtAggettoOrizzontale_H.TextChanged
        pModificato = True
    End Sub

    Private Sub txtDescrizione_TextChanged(sender As Object, e As EventArgs) Handles txtDescrizione.TextChanged
        pModificato = True
        ' Keeps the caption in step with the name, for example "Aggetto: Balcone".
        Me.Text = "Aggetto: " & txtDescrizione.Text
    End Sub

    Private Sub chkAngoloOstruzioneEsterna_CheckedChanged(sender As Object, e As EventArgs) Handles chkOstruzioneEsterna_SpecificaAngolo.CheckedChanged
        On Error Resume Next
        ' Switches between direct angle entry and height/distance entry.
        Sistema_OstruzioneEsterna()
    End Sub

    Private Sub Sistema_OstruzioneEsterna()
        On Error Resume Next
        ' Checked shows only the angle box with its diagram. Unchecked shows only d and h, which
        ' cmdOk_Click converts to an angle.
        If chkOstruzioneEsterna_SpecificaAngolo.Checked Then
            PictureOstruzioneEsterna.BackgroundImage = My.Resources.ostruzione1
            txtOstruzioneEsterna_Angolo.Visible = True
            lblUMOstruzioneEsterna_Angolo.Visible = True
            txtOstruzioneEsterna_d.Visible = False
            lblUMOstruzioneEsterna_d.Visible = False
            txtOstruzioneEsterna_h.Visible = False
            lblUMOstruzioneEsterna_h.Visible = False
        Else
            PictureOstruzioneEsterna.BackgroundImage = My.Resources.ostruzione2
            txtOstruzioneEsterna_Angolo.Visible = False
            lblUMOstruzioneEsterna_Angolo.Visible = False
            txtOstruzioneEsterna_d.Visible = True
            lblUMOstruzioneEsterna_d.Visible = True
            txtOstruzioneEsterna_h.Visible = True
            lblUMOstruzioneEsterna_h.Visible = True
        End If
    End Sub

    Private Sub Sistema_AggettoVerticale_Destro()
        On Error Resume Next
        ' On the wall (index 0) the distance c from the window is hidden. On the window frame
        ' (index 1) it is shown with the window diagram. Index -1 changes nothing.
        Select Case cmbSu.SelectedIndex
            Case = 0
                PictureAggettoVerticale_DX.BackgroundImage = My.Resources.vert_dx
                txtAggettoVerticale_DX_c.Visible = False
                lblUMAggettoVerticale_DX_c.Visible = False
            Case = 1
                PictureAggettoVerticale_DX.BackgroundImage = My.Resources.vert_finestra_dx
                txtAggettoVerticale_DX_c.Visible = True
                lblUMAggettoVerticale_DX_c.Visible = True
        End Select
    End Sub

    Private Sub Sistema_AggettoVerticale_Sinistro()
        On Error Resume Next
        ' Same wall/window switch as the right-side version, applied to the left-side box c and
        ' its diagram.
        Select Case cmbSu.SelectedIndex
            Case = 0
                PictureAggettoVerticale_SX.BackgroundImage = My.Resources.vert
                txtAggettoVerticale_SX_c.Visible = False
                lblUMAggettoVerticale_SX_c.Visible = False
            Case = 1
                PictureAggettoVerticale_SX.BackgroundImage = My.Resources.vert_finestra
                txtAggettoVerticale_SX_c.Visible = True
                lblUMAggettoVerticale_SX_c.Visible = True
        End Select
    End Sub

    Private Sub Sistema_AggettoOrizzontale()
        On Error Resume Next
        ' Same wall/window switch for the horizontal overhang, applied to distance a.
        Select Case cmbSu.SelectedIndex
            Case = 0
                PictureAggettoOrizzontale.BackgroundImage = My.Resources.orizzontale
                txtAggettoOrizzontale_a.Visible = False
                lblUMAggettoOrizzontale_a.Visible = False
            Case = 1
                PictureAggettoOrizzontale.BackgroundImage = My.Resources.orizzontale_finestra
                txtAggettoOrizzontale_a.Visible = True
                lblUMAggettoOrizzontale_a.Visible = True
        End Select
    End Sub

    Private Sub cmbCosa_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCosa.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        ' Choosing obstruction clears cmbCome, whose handler then clears cmbSu. Choosing overhang
        ' defaults cmbCome to 0 if empty, whose handler defaults cmbSu to 0. Each step also runs
        ' AggiornaTipo.
        Select Case cmbCosa.SelectedIndex
            Case = 0
                cmbCome.SelectedIndex = -1
            Case = 1
                If cmbCome.SelectedIndex = -1 Then
                    cmbCome.SelectedIndex = 0
                End If
        End Select
        AggiornaTipo()
        ' Orientation and mounting only apply to overhangs, so they are locked for an external
        ' obstruction.
        Select Case cmbCosa.SelectedIndex
            Case = 0
                cmbCome.Enabled = False
                cmbSu.Enabled = False
            Case = 1
                cmbCome.Enabled = True
                cmbSu.Enabled = True
        End Select
    End Sub

    Private Sub AggiornaTipo()
        On Error Resume Next
        ' The prior type lets an existing record be renamed only when the type really changes.
        Dim tipoPrecedente As Archivi.Edificio.clAggetto.e_TIPOAGGETTO = Aggetto.tipoAggetto

        PictureOstruzioneEsterna.Visible = False
        PictureAggettoOrizzontale.Visible = False
        PictureAggettoVerticale_SX.Visible = False
        PictureAggettoVerticale_DX.Visible = False

        ' With cmbCosa at 1 but cmbCome still at -1, no branch matches and the type stays as it
        ' was.
        Select Case cmbCosa.SelectedIndex
            Case = 0
                Aggetto.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
            Case = 1
                Select Case cmbCome.SelectedIndex
                    Case = 0
                        Aggetto.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                        ' The obstruction layout is not set here; Mostra and the check box handler
                        ' call Sistema_OstruzioneEsterna.
                        Sistema_AggettoOrizzontale()
                    Case = 1
                        Aggetto.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                        Sistema_AggettoVerticale_Sinistro()
                    Case = 2
                        Aggetto.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                        Sistema_AggettoVerticale_Destro()
                End Select
        End Select

        Select Case Aggetto.tipoAggetto
            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                PictureOstruzioneEsterna.Visible = True
                ' New record: the default name replaces the description unless the user typed a
                ' non-empty one. Existing record: the generic name replaces it only on a real type
                ' change outside loading. For example, an existing "Balcone" switched from
                ' horizontal to left vertical becomes "Aggetto verticale sinistro".
                If Aggetto.Id = 0 Then
                    If Not pModificatoAMano OrElse txtDescrizione.Text = "" Then txtDescrizione.Text = "Nuova ostruzione esterna"
                Else
                    If Not StoCaricando AndAlso Aggetto.tipoAggetto <> tipoPrecedente Then txtDescrizione.Text = "Ostruzione esterna"
                End If
                txtDescrizione.Focus()

            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                ' GESTISCE L'AGGETTO ORIZZONTALE 
                PictureAggettoOrizzontale.Visible = True
                If Aggetto.Id = 0 Then
                    If Not pModificatoAMano OrElse txtDescrizione.Text = "" Then txtDescrizione.Text = "Nuovo aggetto orizzontale"
                Else
                    If Not StoCaricando AndAlso Aggetto.tipoAggetto <> tipoPrecedente Then txtDescrizione.Text = "Aggetto orizzontale"
                End If
                txtDescrizione.Focus()

            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                ' GESTISCE L'AGGETTO VERTICALE SINISTRO 
                PictureAggettoVerticale_SX.Visible = True
                If Aggetto.Id = 0 Then
                    If Not pModificatoAMano OrElse txtDescrizione.Text = "" Then txtDescrizione.Text = "Nuovo aggetto verticale sinistro"
                Else
                    If Not StoCaricando AndAlso Aggetto.tipoAggetto <> tipoPrecedente Then txtDescrizione.Text = "Aggetto verticale sinistro"
                End If
                txtDescrizione.Focus()

            Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                ' GESTISCE L'AGGETTO VERTICALE DESTRO 
                PictureAggettoVerticale_DX.Visible = True
                If Aggetto.Id = 0 Then
                    If Not pModificatoAMano OrElse txtDescrizione.Text = "" Then txtDescrizione.Text = "Nuovo aggetto verticale destro"
                Else
                    If Not StoCaricando AndAlso Aggetto.tipoAggetto <> tipoPrecedente Then txtDescrizione.Text = "Aggetto verticale destro"
                End If
                txtDescrizione.Focus()

        End Select
    End Sub

    Private Sub cmbCome_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCome.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        ' Mounting mirrors orientation: cleared for an obstruction, defaulted to wall when an
        ' overhang has none.
        Select Case cmbCosa.SelectedIndex
            Case = 0
                cmbSu.SelectedIndex = -1
            Case = 1
                If cmbSu.SelectedIndex = -1 Then
                    cmbSu.SelectedIndex = 0
                End If
        End Select
        AggiornaTipo()
    End Sub

    Private Sub cmbSu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSu.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        ' AggiornaTipo reruns the matching Sistema_* method, so the diagram and the a or c box
        ' follow the wall/window choice.
        AggiornaTipo()
    End Sub

    Private Sub txtDescrizione_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDescrizione.KeyPress
        ' Only real typing counts as a manual description. Text set by AggiornaTipo raises
        ' TextChanged but not KeyPress, so it leaves this flag False.
        pModificatoAMano = True
    End Sub

    Private Sub cmbScelta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbScelta.SelectedIndexChanged
        ' A single picker that drives the three detailed combos, using the same index pairs as
        ' Mostra. cmbCosa is set first so its handler enables and defaults the others before the
        ' specific indices are applied; each assignment raises its own handler.
        Select Case cmbScelta.SelectedIndex
            Case 0
                cmbCosa.SelectedIndex = 0
            Case 1
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 0
                cmbSu.SelectedIndex = 0
            Case 2
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 0
                cmbSu.SelectedIndex = 1
            Case 3
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 1
                cmbSu.SelectedIndex = 0
            Case 4
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 1
                cmbSu.SelectedIndex = 1
            Case 5
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 2
                cmbSu.SelectedIndex = 0
            Case 6
                cmbCosa.SelectedIndex = 1
                cmbCome.SelectedIndex = 2
                cmbSu.SelectedIndex = 1
        End Select
    End Sub
End Class
