' A user control that shows and edits a project's lighting settings, held in the current global
' project. The constructor fills the switching-system combo and registers the control with a
' change listener. Mostra copies project values into the fields while the listener is suspended.
' registra copies the fields back, saves the project and clears the changed flag, so Modificato
' reports only edits made since the last load or save.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli

Public Class ctrIlluminazione
    ''' <summary>
    ''' Tracks edits to the registered child controls. It stays Nothing in design mode, so every
    ''' member using it must handle that case.
    ''' </summary>
    Dim WithEvents dataListener As DataChangeListener

    Private progettoCorrente As clProgetto


    ' Proprietà pubblica per esporre lo stato del listener
    Public ReadOnly Property Modificato As Boolean
        Get
            ' In design mode no listener exists, so the control reports no changes.
            If dataListener Is Nothing Then
                Return False
            End If
            Return dataListener.IsDataChanged
        End Get
    End Property

    Public Sub New()
        InitializeComponent()

        ' Conserviamo la condizione in cui è in modalità Progettazione
        If DesignMode = False Then
            dataListener = New DataChangeListener()
            dataListener.RegistraControllo(Me)
            progettoCorrente = ClGlobal.prog
            CaricaCombo()
        End If
    End Sub


    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are the period and the comma. Whichever one is typed is
        ' replaced with Sep_Dec, so either key enters the configured decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Sep_Dec) Then
                e.KeyChar = CChar(Sep_Dec)
            Else
                'accetta il Carattere 
            End If
        End If
    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The check gets the key, the box's current text and the trimmed separator. When it
        ' returns True, Handled discards the key.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Sep_Dec)))
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        ' The CENED2 option is shown only for Lombardy projects.
        chkCened2.Visible = progettoCorrente.IsLombardia
        Mostra()
    End Sub

    ''' <summary>
    ''' The item order sets the index stored in the project: 0 is centralised, 1 is per housing
    ''' unit.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next
        cmbSistemaAccensione.Items.Clear()
        cmbSistemaAccensione.Items.Add(My.Resources.Centralizzato)
        cmbSistemaAccensione.Items.Add(My.Resources.Per_unità_immobiliare)
    End Sub

    Public Sub Mostra()
        On Error Resume Next

        ' Suspending the listener keeps these programmatic assignments from counting as user
        ' edits.
        dataListener.SospendiListener()

        cmbSistemaAccensione.SelectedIndex = progettoCorrente.Ill_SistemaAccensione
        chkValutaIlluminazioneEsterna.Checked = progettoCorrente.Ill_boolValutaIlluminazioneEsterna
        chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.Checked = progettoCorrente.Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna
        ' One decimal place with grouping in the current culture, so 1234.56 is shown as 1,234.6
        ' with that culture's separators.
        txtPotenzaApparecchi_IlluminazioneEsterna.Text = Format(progettoCorrente.Ill_PotenzaApparecchi_IlluminazioneEsterna, "#,##0.0")
        chkEdificioFacciataVetrataADoppiaPelle.Checked = progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle
        txtFattoreTrasmissioneLuminosa.Text = Format(progettoCorrente.Ill_FattoreTrasmissioneLuminosa, "#,##0.00")
        txtFattoreTelaio.Text = Format(progettoCorrente.Ill_FattoreTelaio, "#,##0.00")
        txtK2.Text = Format(progettoCorrente.Ill_K2_Utente, "#,##0.00")
        txtK3.Text = Format(progettoCorrente.Ill_K3_Utente, "#,##0.00")
        txtAnnoInstallazione.Text = progettoCorrente.Ill_AnnoInstallazione
        txtCodiceCatasto.Text = progettoCorrente.Ill_CodiceCatasto

        chkCened2.Checked = progettoCorrente.ill_UsaCENED2


        dataListener.AttivaListener()

        ' Reactivating and then resetting leaves Modificato False until the user changes a field.
        dataListener.ResetListener()
    End Sub

    Public Function registra() As Boolean
        On Error Resume Next
        progettoCorrente.Ill_SistemaAccensione = cmbSistemaAccensione.SelectedIndex
        progettoCorrente.Ill_boolValutaIlluminazioneEsterna = chkValutaIlluminazioneEsterna.Checked
        progettoCorrente.Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna = chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.Checked
        ' Under On Error Resume Next, text that CDbl cannot convert skips the assignment, the
        ' project keeps its old value, and the function still returns True.
        progettoCorrente.Ill_PotenzaApparecchi_IlluminazioneEsterna = CDbl(txtPotenzaApparecchi_IlluminazioneEsterna.Text)
        progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle = chkEdificioFacciataVetrataADoppiaPelle.Checked
        progettoCorrente.Ill_FattoreTrasmissioneLuminosa = CDbl(txtFattoreTrasmissioneLuminosa.Text)
        progettoCorrente.Ill_FattoreTelaio = CDbl(txtFattoreTelaio.Text)
        progettoCorrente.Ill_K2_Utente = CDbl(txtK2.Text)
        progettoCorrente.Ill_K3_Utente = CDbl(txtK3.Text)
        progettoCorrente.Ill_AnnoInstallazione = txtAnnoInstallazione.Text
        progettoCorrente.Ill_CodiceCatasto = txtCodiceCatasto.Text

        ' The flag is stored only when the box is checked and the project is in Lombardy. A
        ' checked box on a non-Lombardy project saves False.
        progettoCorrente.ill_UsaCENED2 = chkCened2.Checked And progettoCorrente.IsLombardia

        progettoCorrente.Salva(False)

        ' Clearing after the save marks the fields as matching the stored project.
        dataListener.ResetListener()

        Return True
    End Function

    Private Sub Annulla()
        On Error Resume Next
    End Sub

    Private Sub chkEdificioFacciataVetrataADoppiaPelle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEdificioFacciataVetrataADoppiaPelle.CheckedChanged
        On Error Resume Next
        ' The double-skin facade fields are editable only while the facade box is checked.
        Panel_DoppiaPelle.Enabled = chkEdificioFacciataVetrataADoppiaPelle.Checked
    End Sub

    Private Sub chkValutaIlluminazioneEsterna_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkValutaIlluminazioneEsterna.CheckedChanged
        On Error Resume Next

        PanelIlluminazioneEsterna.Enabled = chkValutaIlluminazioneEsterna.Checked
        ' Turning off external lighting also clears the flux-reduction box, so registra stores it
        ' as False.
        If Not PanelIlluminazioneEsterna.Enabled Then chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.Checked = False
    End Sub

    Private Sub PictureBoxK2_K3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxK2.Click, PictureBoxK3.Click
        On Error Resume Next
        ' The same information message serves both the K2 and K3 icons.
        MsgBox(My.Resources.Se_non_si_specificano_valori_d, MsgBoxStyle.Information, "TERMOLOG")
    End Sub


    Private Sub PictureBoxPDF_Illuminazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxPDF_Illuminazione.Click
        Supporto.HelpFast("Help_fabbisogni_di_energia_per_illuminazione.pdf")
    End Sub
End Class
