' Lets the user enter or edit one electrical load (clUtenzaPhv) for a single month and see its
' energy use. The constructor picks the energy unit, shows either the supplied load or blank
' fields, and fills the description combo with the default loads. Picking a default replaces the
' current load and copies its values into the fields. Each edit of power, duration or days
' recomputes the energy box, and OK validates the fields, writes them into UtenzaCorrente and
' closes with DialogResult.OK so the caller can read that property.
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Public Class frmCaricoUtenza_Phv
#Region " Enum"
    Enum E_COSA_FARE
        Nuovo
        Modifica
    End Enum
#End Region

#Region " Variabili"
    Private Property pMeseCorrente As Integer
    ''' <summary>
    ''' Multiplier applied to the energy in MJ: settaUm sets it to 1 for MJ or 1000/3600 for kWh,
    ''' and any other unit leaves it at 0, so the energy then shows 0.
    ''' </summary>
    Private Property coeff_Um As Double
    Private Property testo_Um As String
    ''' <summary>
    ''' Default loads offered in cmbDescrizione; their order is the combo order.
    ''' </summary>
    Private Property pListaDefault As List(Of clUtenzaPhv)
#End Region

#Region " Proprietà "
    ''' <summary>
    ''' The load being edited; a combo selection replaces it, and the fields are written into it
    ''' only when OK passes validation.
    ''' </summary>
    Public Property UtenzaCorrente As clUtenzaPhv
#End Region

#Region " Funzioni"
    Private Sub CaricaDefaultComboDescrizione()
        On Error Resume Next

        cmbDescrizione.Items.Clear()

        For Each utenza As TERMOLOG.Archivi.Solare.clUtenzaPhv In pListaDefault
            cmbDescrizione.Items.Add(utenza)
            ' Items are the load objects themselves, so the combo shows their Descrizione while
            ' SelectedItem still yields the whole clUtenzaPhv.
            cmbDescrizione.DisplayMember = "Descrizione"
        Next

    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Period (46) and comma (44) are both turned into the separator from Programma.Sep_Dec, so
        ' either key types the decimal mark the numeric parsing expects.
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44) Then
            If Not e.KeyChar.ToString().Equals(Programma.Sep_Dec()) Then
                e.KeyChar = CChar(Programma.Sep_Dec())
            End If
        End If

    End Sub

#End Region

#Region " Sub New"
    Sub New(ByVal _ListaDefault As List(Of clUtenzaPhv), ByVal _MeseCorrente As Integer, ByVal cosa As E_COSA_FARE, Optional ByVal utenza As clUtenzaPhv = Nothing)
        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        settaUm()

        pListaDefault = _ListaDefault
        pMeseCorrente = _MeseCorrente

        ' pMeseCorrente goes straight to MonthName, which needs a value from 1 to 12.
        GroupBox1.Text = My.Resources.Dati_di_consumo_mese_di & MonthName(pMeseCorrente)

        ' settaUm has already run because filling the text boxes fires TextChanged, and
        ' AggiornaEnergia needs coeff_Um.
        If utenza IsNot Nothing Then
            UtenzaCorrente = utenza
            MostraUtenza()
        Else
            UtenzaCorrente = New clUtenzaPhv
            PulisciUtenza()
        End If

        CaricaDefaultComboDescrizione()

    End Sub

#End Region

    Private Sub PulisciUtenza()
        On Error Resume Next

        cmbDescrizione.Text = ""
        txtPotenza.Text = Format(0, "#,##0.0")
        txtDurata.Text = Format(0, "#,##0.0")
        txtNggUtilizzo.Text = Format(0, "0")
        txtEnergia.Text = Format(0, "#,##0.0")

    End Sub

    Private Sub MostraUtenza()
        On Error Resume Next

        ' Energy is not set here; the TextChanged handlers on the three boxes recompute it.
        cmbDescrizione.Text = UtenzaCorrente.Descrizione
        txtPotenza.Text = UtenzaCorrente.Potenza.ToString("N1")
        txtDurata.Text = UtenzaCorrente.Durata.ToString("N1")
        txtNggUtilizzo.Text = UtenzaCorrente.NggUtilizzo.ToString("N0")

    End Sub

    Private Sub txtPotenza_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotenza.TextChanged

        AggiornaEnergia()

    End Sub

    Private Sub txtDurata_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDurata.TextChanged

        AggiornaEnergia()

    End Sub

    Private Sub AggiornaEnergia()
        On Error Resume Next

        Dim potenza As Double
        ' A box that is not numeric counts as 0, so the energy shows 0 until every input is valid.
        If IsNumeric(txtPotenza.Text) Then
            potenza = CDbl(txtPotenza.Text)
        End If

        Dim ore As Double
        If IsNumeric(txtDurata.Text) Then
            ore = CDbl(txtDurata.Text)
        End If

        Dim giorni As Double
        If IsNumeric(txtNggUtilizzo.Text) Then
            giorni = CDbl(txtNggUtilizzo.Text)
        End If

        Dim energia As Double

        ' Example: 100 × 2 h × 30 days = 6000, divided by 1000 gives 6, times 3.6 gives 21.6 MJ;
        ' with kWh the coefficient 1000/3600 turns that back into 6.0.
        energia = (potenza * ore * giorni) / 1000 * 3.6 * coeff_Um

        txtEnergia.Text = energia.ToString("N2")


    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDurata.GotFocus, txtPotenza.GotFocus, txtEnergia.GotFocus
        On Error Resume Next

        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' Checks run in field order; the first failure shows its message, focuses that box and
        ' leaves UtenzaCorrente untouched.
        If cmbDescrizione.Text = "" Then
            MsgBox(My.Resources.Inserire_la_descrizione_dell_a, MsgBoxStyle.Information, "TERMOLOG")
            cmbDescrizione.Focus()
            Exit Sub
        End If
        If txtPotenza.Text = "" Then
            MsgBox(My.Resources.Inserire_la_potenza_elettrica_, MsgBoxStyle.Information, "TERMOLOG")
            txtPotenza.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtPotenza.Text) Then
            MsgBox(My.Resources.Inserire_n_valore_numerico_per, MsgBoxStyle.Information, "TERMOLOG")
            txtPotenza.Focus()
            Exit Sub
        End If

        If txtDurata.Text = "" Then
            MsgBox(My.Resources.Inserire_il_tempo_di_funzionam, MsgBoxStyle.Information, "TERMOLOG")
            txtDurata.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtDurata.Text) Then
            MsgBox(My.Resources.Inserire_n_valore_numerico_per0, MsgBoxStyle.Information, "TERMOLOG")
            txtDurata.Focus()
            Exit Sub
        End If

        If txtNggUtilizzo.Text = "" Then
            MsgBox(My.Resources.Inserire_il_numero_dei_giorni_, MsgBoxStyle.Information, "TERMOLOG")
            txtNggUtilizzo.Focus()
            Exit Sub
        End If

        If Not IsNumeric(txtNggUtilizzo.Text) Then
            MsgBox(My.Resources.Inserire_n_valore_numerico_per1, MsgBoxStyle.Information, "TERMOLOG")
            txtNggUtilizzo.Focus()
            Exit Sub
        End If


        UtenzaCorrente.Descrizione = cmbDescrizione.Text
        UtenzaCorrente.Potenza = CDbl(txtPotenza.Text)
        UtenzaCorrente.Durata = CDbl(txtDurata.Text)
        UtenzaCorrente.NggUtilizzo = CInt(txtNggUtilizzo.Text)
        ' Energy is read back from the displayed text, so it keeps the two-decimal rounding of the
        ' N2 format.
        UtenzaCorrente.Energia = CDbl(txtEnergia.Text)

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' On a dialog opened with ShowDialog, setting DialogResult closes the form.
        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub cmbDescrizione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDescrizione.SelectedIndexChanged
        On Error Resume Next

        ' The current load becomes the object held in the combo, and OK later writes the edited
        ' fields onto that object.
        UtenzaCorrente = CType(cmbDescrizione.SelectedItem, clUtenzaPhv)
        MostraUtenza()

    End Sub

    Private Sub txtNggUtilizzo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNggUtilizzo.TextChanged

        AggiornaEnergia()

    End Sub
    Private Sub settaUm()
        On Error Resume Next
        testo_Um = TERMOLOG.Strumenti.Formattazione.UMEnergia
        Select Case TERMOLOG.Strumenti.Formattazione.UMEnergia
            Case "kWh"
                coeff_Um = 1000 / 3600
                ' Unit labels are rewritten by swapping the unit text, so they must contain "MJ"
                ' or "KWh" for the swap to have any effect.
                Me.Label45.Text = Me.Label45.Text.Replace("MJ", "KWh")
                Me.Label3.Text = Me.Label3.Text.Replace("MJ", "KWh")
            Case "MJ"
                coeff_Um = 1
                Me.Label45.Text = Me.Label45.Text.Replace("KWh", "MJ")
                Me.Label3.Text = Me.Label3.Text.Replace("KWh", "MJ")
        End Select

    End Sub

End Class
End Namespace
