' A dialog that edits a project's summer-load settings: albedo, cooling hours, calculation month
' and, optionally, a design temperature and relative humidity. The constructor fills the three
' combo boxes and then copies the current values from the project object into the controls. OK
' validates the two numbers only when the boundary-conditions checkbox is ticked, writes every
' control back into the same project object, saves it and closes with DialogResult.OK. Cancel
' closes without writing anything back.
Imports TERMOLOG.Strumenti
Public Class frm_CarichiEstivi
    Private progettoCorrente As Archivi.clProgetto
    Private Sub frm_KeyPress(ByVal sender As Object, _
 ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are the period and the comma, so either key is turned into the
        ' program's decimal separator. With a comma separator, typing "." yields ",".
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44) Then
            If Not (e.KeyChar.ToString).Equals(Programma.Sep_Dec) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If
    End Sub
    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtUmidita_C.KeyPress, txtTProgetto_C.KeyPress
        ' When the helper returns True, Handled is set and the keystroke is dropped. It is given
        ' the box's current text and the trimmed separator.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, _
         CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec)))
    End Sub
    Sub New(ByVal _progettoCorrente As Archivi.clProgetto)
        InitializeComponent()
        Me.progettoCorrente = _progettoCorrente
        ' The combos must be filled before Mostra runs, because setting SelectedIndex needs the
        ' items to exist.
        CaricaCombo()
        Mostra()

    End Sub
    Private Sub CaricaCombo()
        ' If any Add call fails, the error is skipped and the remaining items are still added.
        On Error Resume Next
        Me.cmbAlbedo.Items.Clear()
        ' Item position doubles as the enum value. Mostra and cmdOk_Click turn SelectedIndex into
        ' E_ALBEDO and back by a plain numeric cast.
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.GhiaieVerdi))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.Superfici_scure))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.Asfalto_invecchiato))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.Sabbia))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.CementoMolto))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.PietraGialla))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.Superfici_chiare))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.CementoCose))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.Superfici_scure))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.Calcestruzzo_invecchiato))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.Argento))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.Neve))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.TettoVerde_GrigioScuro))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.TettoBianco))
        Me.cmbAlbedo.Items.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.TettoVerde_GrigioMedio))

        Me.cmbOreRaffrescamento.Items.Clear()
        ' The three entries sit at indexes 0, 1 and 2. Those indexes are cast straight to
        ' E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO.
        Me.cmbOreRaffrescamento.Items.Add("12")
        Me.cmbOreRaffrescamento.Items.Add("16")
        Me.cmbOreRaffrescamento.Items.Add("24")
        Me.cmbMeseCalcolo.Items.Clear()
        ' The month is stored as the zero-based index, so Gennaio is 0 and Dicembre is 11.
        Me.cmbMeseCalcolo.Items.Add("Gennaio")
        Me.cmbMeseCalcolo.Items.Add("Febbraio")
        Me.cmbMeseCalcolo.Items.Add("Marzo")
        Me.cmbMeseCalcolo.Items.Add("Aprile")
        Me.cmbMeseCalcolo.Items.Add("Maggio")
        Me.cmbMeseCalcolo.Items.Add("Giugno")
        Me.cmbMeseCalcolo.Items.Add("Luglio")
        Me.cmbMeseCalcolo.Items.Add("Agosto")
        Me.cmbMeseCalcolo.Items.Add("Settembre")
        Me.cmbMeseCalcolo.Items.Add("Ottobre")
        Me.cmbMeseCalcolo.Items.Add("Novembre")
        Me.cmbMeseCalcolo.Items.Add("Dicembre")
    End Sub
    Private Sub Mostra()
        ' An out-of-range stored index raises an error here. That statement is skipped and the
        ' other fields still load.
        On Error Resume Next

        Me.cmbAlbedo.SelectedIndex = CInt(Me.progettoCorrente.CarichiEstivi_Albedo)
        Me.cmbOreRaffrescamento.SelectedIndex = CInt(Me.progettoCorrente.CarichiEstivi_hFunz)
        Me.cmbMeseCalcolo.SelectedIndex = Me.progettoCorrente.CarichiEstivi_mese
        ' Setting Checked raises CheckedChanged when the value differs. That handler enables or
        ' disables the temperature and humidity panel.
        Me.chkImpostaCondizioniContorno.Checked = Me.progettoCorrente.CarichiEstivi_ImpostaCC
        ' The format keeps one decimal with group separators taken from the current culture, so
        ' 1234.56 shows as "1,234.6" under en-US.
        Me.txtTProgetto_C.Text = Format(Me.progettoCorrente.CarichiEstivi_Temp, "#,##0.0")
        Me.txtUmidita_C.Text = Format(Me.progettoCorrente.CarichiEstivi_fiUmi, "#,##0.0")

    End Sub
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        On Error Resume Next
        If Me.chkImpostaCondizioniContorno.Checked Then
            Dim valore As Double = 0
            ' If the text cannot be converted, the assignment is skipped and valore stays 0. The
            ' <= 0 test then rejects it.
            valore = CDbl(Me.txtTProgetto_C.Text)
            If valore <= 0 Then
                MsgBox(My.Resources.Resources.La_temperatura_estiva_di_proge, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Me.txtTProgetto_C.Focus()
                Exit Sub
            End If
            ' The temperature is cleared before the humidity is converted.
            valore = 0
            valore = CDbl(Me.txtUmidita_C.Text)
            ' Relative humidity must lie in the closed range 0 to 100, so 100.0 is accepted and
            ' 100.1 is refused.
            If valore < 0 Or valore > 100 Then
                MsgBox(My.Resources.Resources.La_umidità_relativa_estiva_di_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Me.txtUmidita_C.Focus()
                Exit Sub
            End If

        End If

        Me.progettoCorrente.CarichiEstivi_Albedo = CType(Me.cmbAlbedo.SelectedIndex, Archivi.clProgetto.E_ALBEDO)
        Me.progettoCorrente.CarichiEstivi_hFunz = CType(Me.cmbOreRaffrescamento.SelectedIndex, Archivi.clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO)
        Me.progettoCorrente.CarichiEstivi_mese = Me.cmbMeseCalcolo.SelectedIndex
        Me.progettoCorrente.CarichiEstivi_ImpostaCC = Me.chkImpostaCondizioniContorno.Checked
        ' When the checkbox is off, these values are still converted. A conversion error skips its
        ' assignment, and the project keeps its previous value.
        Me.progettoCorrente.CarichiEstivi_Temp = CDbl(Me.txtTProgetto_C.Text)
        Me.progettoCorrente.CarichiEstivi_fiUmi = CDbl(Me.txtUmidita_C.Text)


        ' The project is saved before the dialog reports OK to its caller.
        Me.progettoCorrente.Salva(False)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        On Error Resume Next
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PictureBox_OreRaffrescamento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_OreRaffrescamento.Click
        On Error Resume Next
        ' The two resource strings are joined with a carriage return, so they appear on separate
        ' lines of one message box.
        MsgBox(My.Resources.Resources.Per_12_ore_di_funzionamento_si & vbCr & My.Resources.Resources.Per_16_ore_di_funzionamento_si, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
    End Sub

    Private Sub chkImpostaCondizioniContorno_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImpostaCondizioniContorno.CheckedChanged
        On Error Resume Next
        ' The panel holding the temperature and humidity boxes is usable only while the checkbox
        ' is ticked.
        Me.Panel_ImpostaCondizioniContorno.Enabled = Me.chkImpostaCondizioniContorno.Checked
        If Me.chkImpostaCondizioniContorno.Checked Then
            Me.txtTProgetto_C.Focus()
        End If
    End Sub

End Class
