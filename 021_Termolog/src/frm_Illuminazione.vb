' Edits the lighting-energy settings of the project object passed to the constructor. The
' constructor fills the switch-on combo and copies the project's values into the controls; OK
' writes them back, saves the project and closes with DialogResult.OK, while Cancel closes without
' writing anything. Two checkboxes enable or disable the panels of the fields that depend on them,
' and the CENED2 option is shown and kept only when IsLombardia is true. Each handler runs under
' On Error Resume Next, so a failing statement is skipped and the following ones still run.
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi
Public Class frm_Illuminazione
    Private progettoCorrente As clProgetto
    ''' <summary>
    ''' Form-level key handler: a typed period (46) or comma (44) is replaced by the program's
    ''' decimal separator, so either key produces the same separator.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not (e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                e.KeyChar = CChar(TERMOLOG.Strumenti.Programma.Sep_Dec)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Not wired here by Handles; when attached to a text box, a True result from
    ''' txtNumbersWithDecimalOnly marks the key as handled and drops it.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, CChar(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)))

    End Sub
    ''' <summary>
    ''' Order matters: progettoCorrente must be set before CaricaCombo and Mostra read it, and the
    ''' combo must be filled before Mostra sets its SelectedIndex.
    ''' </summary>
    Public Sub New(_progettoCorrente As TERMOLOG.Archivi.clProgetto)
        InitializeComponent()
        Me.progettoCorrente = _progettoCorrente
        chkCened2.Visible = progettoCorrente.IsLombardia
        CaricaCombo()
        Mostra()

    End Sub
    Private Sub CaricaCombo()
        On Error Resume Next
        ' The item order defines the stored value: index 0 is Centralizzato and index 1 is Per
        ' unità immobiliare, since the SelectedIndex itself is saved.
        Me.cmbSistemaAccensione.Items.Clear()
        cmbSistemaAccensione.Items.Add("Centralizzato")
        cmbSistemaAccensione.Items.Add("Per unità immobiliare")
    End Sub
    Private Sub Mostra()
        On Error Resume Next
        With Me
            ' A stored value outside -1 to 1 makes this assignment throw, and On Error Resume Next
            ' skips it, so the remaining fields still load.
            .cmbSistemaAccensione.SelectedIndex = progettoCorrente.Ill_SistemaAccensione
            .chkValutaIlluminazioneEsterna.Checked = progettoCorrente.Ill_boolValutaIlluminazioneEsterna
            .chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.Checked = progettoCorrente.Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna
            ' The power is rounded to one decimal and saved back as shown, so 0.46 is stored as 0.5
            ' after OK even if untouched. The two factors, K2 and K3 keep two decimals.
            .txtPotenzaApparecchi_IlluminazioneEsterna.Text = Format(progettoCorrente.Ill_PotenzaApparecchi_IlluminazioneEsterna, "#,##0.0")
            .chkEdificioFacciataVetrataADoppiaPelle.Checked = progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle
            .txtFattoreTrasmissioneLuminosa.Text = Format(progettoCorrente.Ill_FattoreTrasmissioneLuminosa, "#,##0.00")
            .txtFattoreTelaio.Text = Format(progettoCorrente.Ill_FattoreTelaio, "#,##0.00")
            .txtK2.Text = Format(progettoCorrente.Ill_K2_Utente, "#,##0.00")
            .txtK3.Text = Format(progettoCorrente.Ill_K3_Utente, "#,##0.00")
            .txtAnnoInstallazione.Text = progettoCorrente.Ill_AnnoInstallazione
            .txtCodiceCatasto.Text = progettoCorrente.Ill_CodiceCatasto
            .chkCened2.Checked = progettoCorrente.ill_UsaCENED2

        End With
    End Sub
    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        On Error Resume Next
        With Me
            progettoCorrente.Ill_SistemaAccensione = .cmbSistemaAccensione.SelectedIndex
            progettoCorrente.Ill_boolValutaIlluminazioneEsterna = .chkValutaIlluminazioneEsterna.Checked
            progettoCorrente.Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna = .chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.Checked
            ' Text is converted implicitly to the property's type; if the conversion fails, for
            ' example on empty text for a numeric property, only this line is skipped and the
            ' previous value stays.
            progettoCorrente.Ill_PotenzaApparecchi_IlluminazioneEsterna = .txtPotenzaApparecchi_IlluminazioneEsterna.Text
            progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle = .chkEdificioFacciataVetrataADoppiaPelle.Checked
            progettoCorrente.Ill_FattoreTrasmissioneLuminosa = .txtFattoreTrasmissioneLuminosa.Text
            progettoCorrente.Ill_FattoreTelaio = .txtFattoreTelaio.Text
            progettoCorrente.Ill_K2_Utente = .txtK2.Text
            progettoCorrente.Ill_K3_Utente = .txtK3.Text
            progettoCorrente.Ill_AnnoInstallazione = .txtAnnoInstallazione.Text
            progettoCorrente.Ill_CodiceCatasto = .txtCodiceCatasto.Text
            ' The And keeps CENED2 off for projects outside Lombardia, even though the hidden
            ' checkbox could still be checked.
            progettoCorrente.ill_UsaCENED2 = .chkCened2.Checked And progettoCorrente.IsLombardia
        End With
        ' The project is saved before the dialog reports OK, so the caller receives an already
        ' saved project.
        progettoCorrente.Salva(False)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdAnnulla_Click(sender As Object, e As EventArgs) Handles cmdAnnulla.Click
        On Error Resume Next
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub chkEdificioFacciataVetrataADoppiaPelle_CheckedChanged(sender As Object, e As EventArgs) Handles chkEdificioFacciataVetrataADoppiaPelle.CheckedChanged
        On Error Resume Next
        Me.Panel_DoppiaPelle.Enabled = Me.chkEdificioFacciataVetrataADoppiaPelle.Checked

    End Sub

    Private Sub chkValutaIlluminazioneEsterna_CheckedChanged(sender As Object, e As EventArgs) Handles chkValutaIlluminazioneEsterna.CheckedChanged
        On Error Resume Next
        ' Turning off external lighting disables its panel and also clears the flux-reduction box,
        ' so OK then stores that flag as False too.
        Me.PanelIlluminazioneEsterna.Enabled = Me.chkValutaIlluminazioneEsterna.Checked
        If PanelIlluminazioneEsterna.Enabled = False Then
            chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.Checked = False
        End If
    End Sub

    Private Sub frm_Illuminazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Both the K2 and K3 icons show the same information message.
    ''' </summary>
    Private Sub PictureBoxK2_K3_Click(sender As Object, e As EventArgs) Handles PictureBoxK2.Click, PictureBoxK3.Click

        On Error Resume Next
        MsgBox(My.Resources.Se_non_si_specificano_valori_d, MsgBoxStyle.Information, "TERMOLOG")

    End Sub

    Private Sub PictureBoxPDF_Illuminazione_Click(sender As Object, e As EventArgs) Handles PictureBoxPDF_Illuminazione.Click

        On Error Resume Next
        ' Opens the lighting-needs PDF help by file name through HelpFast.
        Call TERMOLOG.Strumenti.Supporto.HelpFast("Help_fabbisogni_di_energia_per_illuminazione.pdf")

    End Sub

End Class
