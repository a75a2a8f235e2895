' A dialog that sets the inside and outside surface thermal resistances from mean surface
' temperature, emissivity, heat-flow direction and wind speed. When the form is shown, Mostra
' loads two material records into the text boxes, or puts defaults in the sections whose checkbox
' stays clear. On OK, Registra checks the ticked sections, copies the text into the public fields
' and runs Calcolo. It then saves each ticked side through clCollezioneMateriali. The results stay
' in the public fields rsi and rse, and the ids of the saved records replace idMaterialeE and
' idMaterialeI.
Option Strict Off

Imports Termolog.Archivi

Public Class frm_ResistenzaSuperficiale
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Results of Calcolo: rsi comes from the inside temperature and emissivity with the convective
    ''' coefficient for the flow direction, and rse from the outside values with the wind-based
    ''' coefficient.
    ''' </summary>
    Public rsi As Double
    Public rse As Double
    ''' <summary>
    ''' Calcolo's inputs, filled from the text boxes and combo in Registra before each save.
    ''' </summary>
    Public EpsilonI_rse_rsi As Double
    Public EpsilonE_rse_rsi As Double
    Public Tmi_rse_rsi As Double
    Public Tme_rse_rsi As Double
    Public cmbDirezioneFlusso_rse_rsi As Integer
    Public VelocitaVento_rse_rsi As Double
    ''' <summary>
    ''' Ids of the records Mostra loads; Registra overwrites them with the ids returned by the save
    ''' calls.
    ''' </summary>
    Public idMaterialeE As Integer
    Public idMaterialeI As Integer
    Public nomeDB As String = ""
    ''' <summary>
    ''' Defaults Mostra writes into a section whose checkbox is clear: the wind speed with two
    ''' decimals and the temperatures with one.
    ''' </summary>
    Public VelocitàImposta As Double
    Public Tint As Double
    Public Test As Double

    Private Sub frmTermolog_KeyPress(ByVal sender As Object, _
                          ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Character codes 46 and 44 are the period and the comma, so either key becomes the
        ' program's decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = Strumenti.Programma.Sep_Dec
        End If

    End Sub

    Private Sub Calcolo()
        On Error Resume Next
        Dim Costante As Double
        Dim hi As Double
        Dim he As Double
        Dim SommaCostante As Double
        Dim RsiCalcolata As Double
        Dim RseCalcolata As Double

        'calcolo la costante di radiazione interna
        Costante = 4 * EpsilonI_rse_rsi * (5.67 * 10 ^ -8) * ((273.15 + Tmi_rse_rsi) ^ 3)

        'calcolo la costante di radiazione esterna
        SommaCostante = 4 * EpsilonE_rse_rsi * (5.67 * 10 ^ -8) * ((273.15 + Tme_rse_rsi) ^ 3)

        'calcolo il coeff di convezione interna come dice la classe
        Select Case cmbDirezioneFlusso_rse_rsi
            Case 0 'Verticale ascendente
                hi = 5
            Case 1 'Verticale discendente
                hi = 0.7
            Case 2 'Orizzontale
                hi = 2.5
        End Select

        'calcolo il coeff di convezione esterna come dice la classe
        he = 4 + 4 * VelocitaVento_rse_rsi


        'calcolo la resistenza termica sup. interna
        RsiCalcolata = 1 / (hi + Costante)

        rsi = RsiCalcolata

        'calcolo la resistenza termica sup. esterna
        RseCalcolata = 1 / (he + SommaCostante)

        rse = RseCalcolata

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        Dim material As New Archivi.Elementi.Materiale
        material.RetrieveFromId(nomeDB, idMaterialeE.ToString, False)
        ' The direction taken from the record is replaced below by one chosen from the record's
        ' name, and any name without either word selects horizontal.
        cmbDirezioneFlusso.SelectedIndex = material.cmbDirezioneFlusso_rse_rsi
        txtTme.Text = material.tm_rse_rsi
        txtEpsilonE.Text = material.Epsilon_rse_rsi
        txtV.Text = material.VelocitaVento_rse_rsi
        ' A record with this norm is user-defined, so its checkbox is ticked and the
        ' CheckedChanged handler enables its panel; nothing here clears the box.
        If material.Norma = "ADDUTTANZE UTENTE" Then
            chkEsterna.Checked = True
        End If

        If material.Nome.ToLower.Contains("discendente") Then
            cmbDirezioneFlusso.SelectedIndex = 1
        ElseIf material.Nome.ToLower.Contains("ascendente") Then
            cmbDirezioneFlusso.SelectedIndex = 0
        Else
            cmbDirezioneFlusso.SelectedIndex = 2
        End If

        material = Nothing

        Dim material2 As New Archivi.Elementi.Materiale
        material2.RetrieveFromId(nomeDB, idMaterialeI.ToString, False)
        txtTmi.Text = material2.tm_rse_rsi
        txtEpsilonI.Text = material2.Epsilon_rse_rsi
        If material2.Norma = "ADDUTTANZE UTENTE" Then
            chkInterna.Checked = True
        End If

        ' A clear checkbox means the loaded outside values are dropped for emissivity 0.9 and the
        ' caller's wind speed and temperature.
        If chkEsterna.Checked = False Then
            txtEpsilonE.Text = 0.9
            txtV.Text = VelocitàImposta.ToString("0.00")
            txtTme.Text = Test.ToString("0.0")
        End If

        If chkInterna.Checked = False Then
            txtEpsilonI.Text = 0.9
            txtTmi.Text = Tint.ToString("0.0")
        End If

    End Sub

    Private Function Registra() As Boolean
        On Error Resume Next

        ' Each check below shows its message, focuses the field and leaves the function returning
        ' False, so the dialog stays open.
        Registra = False

        ' Only a ticked section is checked: inside temperature from 15 to 30 and emissivity from 0
        ' to 1, each tested for empty text, then for non-numeric or too large, then for too small.
        If chkInterna.Checked Then

            If txtTmi.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_tempe6, vbExclamation, My.Resources.Attenzione)
                txtTmi.Focus()
                Exit Function
            End If

            If Not IsNumeric(txtTmi.Text) OrElse CDbl(txtTmi.Text) > 30 Then
                MsgBox(My.Resources.La_temperatura_media_della_sup, vbExclamation, My.Resources.Attenzione)
                txtTmi.Focus()
                Exit Function
            End If

            If CDbl(txtTmi.Text) < 15 Then
                MsgBox(My.Resources.La_temperatura_media_della_sup0, vbExclamation, My.Resources.Attenzione)
                txtTmi.Focus()
                Exit Function
            End If

            If txtEpsilonI.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_l_emissi, vbExclamation, My.Resources.Attenzione)
                txtEpsilonI.Focus()
                Exit Function
            End If

            If Not IsNumeric(txtEpsilonI.Text) OrElse CDbl(txtEpsilonI.Text) > 1 Then
                MsgBox(My.Resources.L_emissività_della_superficie_, vbExclamation, My.Resources.Attenzione)
                txtEpsilonI.Focus()
                Exit Function
            End If

            If CDbl(txtEpsilonI.Text) < 0 Then
                MsgBox(My.Resources.L_emissività_della_superficie_, vbExclamation, My.Resources.Attenzione)
                txtEpsilonI.Focus()
                Exit Function
            End If

        End If

        ' Outside limits: temperature from -15 to 40, emissivity from 0 to 1, wind speed from 0 to
        ' 10.
        If chkEsterna.Checked Then

            If txtTme.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_tempe7, vbExclamation, My.Resources.Attenzione)
                txtTme.Focus()
                Exit Function
            End If

            If Not IsNumeric(txtTme.Text) OrElse CDbl(txtTme.Text) > 40 Then
                MsgBox(My.Resources.La_temperatura_media_della_sup1, vbExclamation, My.Resources.Attenzione)
                txtTme.Focus()
                Exit Function
            End If

            If CDbl(txtTme.Text) < -15 Then
                MsgBox(My.Resources.La_temperatura_media_della_sup2, vbExclamation, My.Resources.Attenzione)
                txtTme.Focus()
                Exit Function
            End If

            If txtEpsilonE.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_l_emissi0, vbExclamation, My.Resources.Attenzione)
                txtEpsilonE.Focus()
                Exit Function
            End If

            If Not IsNumeric(txtEpsilonE.Text) OrElse CDbl(txtEpsilonE.Text) > 1 Then
                MsgBox(My.Resources.L_emissività_della_superficie_0, vbExclamation, My.Resources.Attenzione)
                txtEpsilonE.Focus()
                Exit Function
            End If

            If CDbl(txtEpsilonE.Text) < 0 Then
                MsgBox(My.Resources.L_emissività_della_superficie_0, vbExclamation, My.Resources.Attenzione)
                txtEpsilonE.Focus()
                Exit Function
            End If

            If txtV.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_veloc, vbExclamation, My.Resources.Attenzione)
                txtV.Focus()
                Exit Function
            End If

            If Not IsNumeric(txtV.Text) OrElse CDbl(txtV.Text) > 10 Then
                MsgBox(My.Resources.La_velocità_del_vento_deve_ess, vbExclamation, My.Resources.Attenzione)
                txtV.Focus()
                Exit Function
            End If

            If CDbl(txtV.Text) < 0 Then
                MsgBox(My.Resources.La_velocità_del_vento_deve_ess, vbExclamation, My.Resources.Attenzione)
                txtV.Focus()
                Exit Function
            End If

        End If

        ' Text from a section left unchecked is converted as well; under On Error Resume Next a
        ' failed conversion skips the assignment, so that field keeps its earlier value.
        Tmi_rse_rsi = CDbl(txtTmi.Text)
        Tme_rse_rsi = CDbl(txtTme.Text)
        EpsilonI_rse_rsi = CDbl(txtEpsilonI.Text)
        EpsilonE_rse_rsi = CDbl(txtEpsilonE.Text)
        cmbDirezioneFlusso_rse_rsi = cmbDirezioneFlusso.SelectedIndex
        VelocitaVento_rse_rsi = CDbl(txtV.Text)

        Calcolo()

        ' Clearing here drops errors from the conversions and from Calcolo, so only the two save
        ' calls can make the function fail.
        Err.Clear()
        If chkEsterna.Checked Then
            ' The outside save receives rse and the inside save receives rsi, along with the
            ' shared direction and wind values and the combo's text.
            idMaterialeE = Archivi.Elementi.clCollezioneMateriali.AggiornaAdduttanzeE(nomeDB, Tme_rse_rsi, EpsilonE_rse_rsi, cmbDirezioneFlusso_rse_rsi, VelocitaVento_rse_rsi, cmbDirezioneFlusso.Text, rse)
        End If
        If chkInterna.Checked Then
            idMaterialeI = Archivi.Elementi.clCollezioneMateriali.AggiornaAdduttanzeI(nomeDB, Tmi_rse_rsi, EpsilonI_rse_rsi, cmbDirezioneFlusso_rse_rsi, VelocitaVento_rse_rsi, cmbDirezioneFlusso.Text, rsi)
        End If

        ' An error from either save is shown and the function returns False, even if the other
        ' save already ran.
        If Err.Number <> 0 Then
            MsgBox(Err.Description, vbExclamation, My.Resources.Attenzione)
            Exit Function
        End If

        Registra = True

    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' This first pass uses the field values already held; Registra reads the text boxes and
        ' calculates again before saving.
        Calcolo()   'mi calcolo i valori in qualunque caso
        If Registra() = False Then Exit Sub 'li registro solamente nel caso in cui le condizioni lo consentano

        ' Setting DialogResult before Close lets the caller tell OK from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The order of these items gives the indices 0, 1 and 2 that Calcolo and Mostra rely on.
        cmbDirezioneFlusso.Items.Clear()
        cmbDirezioneFlusso.Items.Add("Verticale ascendente")
        cmbDirezioneFlusso.Items.Add("Verticale discendente")
        cmbDirezioneFlusso.Items.Add("Orizzontale")

    End Sub

    ''' <summary>
    ''' Loading here, not in New, lets the caller assign nomeDB, the ids and the defaults after
    ''' constructing the form.
    ''' </summary>
    Private Sub frm_ResistenzaSuperficiale_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
        txtTmi.Focus()
    End Sub

    Private Sub chkInterna_CheckedChanged(sender As Object, e As EventArgs) Handles chkInterna.CheckedChanged
        PanelInt.Enabled = chkInterna.Checked
    End Sub

    Private Sub chkEsterna_CheckedChanged(sender As Object, e As EventArgs) Handles chkEsterna.CheckedChanged
        PanelEst.Enabled = chkEsterna.Checked
    End Sub

    Private Sub KeyPress_NumericTextBox(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtEpsilonI.KeyPress, txtEpsilonE.KeyPress, txtV.KeyPress

        ' The helper's result goes to Handled, so a True return discards the keystroke; these
        ' boxes hold emissivity and wind speed, which must not be negative.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly( _
                                                           e.KeyChar, _
                                                           DirectCast(sender, TextBox).Text, _
                                                           Trim(Strumenti.Programma.Sep_Dec()) _
                                                           )

    End Sub

    Private Sub KeyPress_NumericTextBox2(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTme.KeyPress, txtTmi.KeyPress
        ' The temperature boxes use a separate check because the outside temperature may go down
        ' to -15.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative( _
                                                           e.KeyChar, _
                                                           DirectCast(sender, TextBox).Text, _
                                                           Trim(Strumenti.Programma.Sep_Dec()) _
                                                           )
    End Sub


End Class
