' Wizard page that gathers the floor, ceiling and wall areas and perimeters, plus the door data,
' of a dwelling toward unheated or external spaces, and exchanges them with the shared prog.Wizard
' object. New_Load copies prog.Wizard into the checkboxes, text boxes and combos. Registra
' validates the inputs through Controlla and copies them back. Crea calls Registra and then
' rebuilds the building's list of bordering zones from the checked boxes. The checkbox handlers
' enable their fields and prefill them from prog.Wizard. The door combos keep the list of
' candidate walls in step with the chosen side and direction.
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ClGlobal.prog

Public Class ctrRelazione_Wizard_ZNC

    ''' <summary>
    ''' Dirty flag: key presses in the numeric boxes and changes of the door side set it, and
    ''' New_Load clears it at the end; nothing in this class reads it.
    ''' </summary>
    Private _Modificato As Boolean
    Public Property Modificato() As Boolean
        Get
            Return _Modificato
        End Get
        Set(ByVal value As Boolean)
            _Modificato = value
        End Set
    End Property
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Inizializzazioni
        Call initForm()
    End Sub
    ''' <summary>
    ''' Maps a typed point (ASCII 46) or comma (ASCII 44) to the program's decimal separator, so
    ''' either key yields the same character.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each floor and ceiling checkbox enables its area and perimeter boxes together, and on
    ''' checking it overwrites the area with SupUtile in "N2" format (e.g. 85.5 shows as "85.50");
    ''' the perimeter is left as it was.
    ''' </summary>
    Private Sub chkPav_Terreno_CheckedChanged(sender As Object, e As EventArgs) Handles chkPav_Terreno.CheckedChanged
        txtPav_Terreno.Enabled = chkPav_Terreno.Checked
        txtPav_Terreno_P.Enabled = chkPav_Terreno.Checked
        If chkPav_Terreno.Checked Then txtPav_Terreno.Text = prog.Wizard.SupUtile.ToString("N2")
    End Sub

    Private Sub chkPav_Cantina_CheckedChanged(sender As Object, e As EventArgs) Handles chkPav_Cantina.CheckedChanged
        txtPav_Cantina.Enabled = chkPav_Cantina.Checked
        txtPav_Cantina_P.Enabled = chkPav_Cantina.Checked
        If chkPav_Cantina.Checked Then txtPav_Cantina.Text = prog.Wizard.SupUtile.ToString("N2")
    End Sub

    Private Sub chkPav_Garage_CheckedChanged(sender As Object, e As EventArgs) Handles chkPav_Garage.CheckedChanged
        txtPav_Garage.Enabled = chkPav_Garage.Checked
        txtPav_Garage_P.Enabled = chkPav_Garage.Checked
        If chkPav_Garage.Checked Then txtPav_Garage.Text = prog.Wizard.SupUtile.ToString("N2")
    End Sub

    Private Sub chkPav_Esterno_CheckedChanged(sender As Object, e As EventArgs) Handles chkPav_Esterno.CheckedChanged
        txtPav_Esterno.Enabled = chkPav_Esterno.Checked
        txtPav_Esterno_P.Enabled = chkPav_Esterno.Checked
        If chkPav_Esterno.Checked Then txtPav_Esterno.Text = prog.Wizard.SupUtile.ToString("N2")
    End Sub

    Private Sub chkSof_SottoTetto_CheckedChanged(sender As Object, e As EventArgs) Handles chkSof_SottoTetto.CheckedChanged
        txtSoff_SottoTetto.Enabled = chkSof_SottoTetto.Checked
        txtSoff_SottoTetto_P.Enabled = chkSof_SottoTetto.Checked
        If chkSof_SottoTetto.Checked Then txtSoff_SottoTetto.Text = prog.Wizard.SupUtile.ToString("N2")
    End Sub

    Private Sub chkSof_Esterno_CheckedChanged(sender As Object, e As EventArgs) Handles chkSof_Esterno.CheckedChanged
        txtSoff_Esterno.Enabled = chkSof_Esterno.Checked
        txtSoff_Esterno_P.Enabled = chkSof_Esterno.Checked
        If chkSof_Esterno.Checked Then txtSoff_Esterno.Text = prog.Wizard.SupUtile.ToString("N2")
    End Sub

    ''' <summary>
    ''' Checking a wall enables its length and height, and prefills only the height with Hnetta; the
    ''' length must still be typed.
    ''' </summary>
    Private Sub chkSof_Vano1_CheckedChanged(sender As Object, e As EventArgs) Handles chkPareti_Vano1.CheckedChanged
        txtPareti_Vano1_L.Enabled = chkPareti_Vano1.Checked
        txtPareti_Vano1_H.Enabled = chkPareti_Vano1.Checked
        If chkPareti_Vano1.Checked Then txtPareti_Vano1_H.Text = prog.Wizard.Hnetta
    End Sub
    Private Sub chkSof_Vano2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPareti_Vano2.CheckedChanged
        txtPareti_Vano2_L.Enabled = chkPareti_Vano2.Checked
        txtPareti_Vano2_H.Enabled = chkPareti_Vano2.Checked
        If chkPareti_Vano2.Checked Then txtPareti_Vano2_H.Text = prog.Wizard.Hnetta
    End Sub

    ''' <summary>
    ''' The door side is set to "Esterno" just before the test, so its first condition always holds
    ''' here: a stored nonzero direction is restored, otherwise "N" (index 1) is selected and
    ''' written back to prog.Wizard.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        ' Porta sul vano SCALE
        cmbPorta.Items.Add("Esterno")
        cmbPorta.Items.Add("Vano scale")
        cmbPorta.SelectedIndex = 0

        ' Direzione della porta
        cmbDirezionePorta.Items.AddRange(New String() {"-", "N", "NE", "E", "SE", "S", "SO", "O", "NO"})
        If cmbPorta.SelectedIndex = 0 AndAlso Not IsNothing(prog.Wizard.DirezionePorta) AndAlso prog.Wizard.DirezionePorta <> 0 Then
            cmbDirezionePorta.SelectedIndex = prog.Wizard.DirezionePorta
        Else
            cmbDirezionePorta.SelectedIndex = 1 ' N
            prog.Wizard.DirezionePorta = 1 ' N
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and the first failure returns False after showing a message, so
    ''' focus lands on the first bad field: floors, ceilings, wall lengths, wall heights, then the
    ''' door width and height.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next
        ' Controllo della coerenza dei dati

        If Not Controlla_Coppia(txtPav_Esterno, chkPav_Esterno) Then Return False
        If Not Controlla_Coppia(txtPav_Garage, chkPav_Garage) Then Return False
        If Not Controlla_Coppia(txtPav_Terreno, chkPav_Terreno) Then Return False
        If Not Controlla_Coppia(txtPav_Cantina, chkPav_Cantina) Then Return False
        If Not Controlla_Coppia(txtPav_interno, chkPav_interno) Then Return False
        If Not Controlla_Coppia(txtSoff_Esterno, chkSof_Esterno) Then Return False
        If Not Controlla_Coppia(txtSoff_SottoTetto, chkSof_SottoTetto) Then Return False
        If Not Controlla_Coppia(txtSoff_interno, chkSof_interno) Then Return False
        If Not Controlla_Coppia(txtPareti_Vano1_L, chkPareti_Vano1) Then Return False
        If Not Controlla_Coppia(txtPareti_Vano2_L, chkPareti_Vano2) Then Return False
        If Not Controlla_Coppia(txtPareti_EC_L, chkPareti_EC) Then Return False
        If Not Controlla_Coppia(txtPareti_Vano1_H, chkPareti_Vano1) Then Return False
        If Not Controlla_Coppia(txtPareti_Vano2_H, chkPareti_Vano2) Then Return False
        If Not Controlla_Coppia(txtPareti_EC_H, chkPareti_EC) Then Return False
        ' The door sizes are checked whatever the checkboxes say, and only for being numeric, so
        ' zero or negative values pass.
        If Not Controlla_Numero(txtPorta_L) Then Return False
        If Not Controlla_Numero(txtPorta_H) Then Return False

        ' With the door on the stairwell, the stairwell wall (Vano1) has to be checked as well.
        If cmbPorta.SelectedIndex = 1 Then
            ' Porta sul vano scale
            If Not chkPareti_Vano1.Checked Then
                ' Non e' stato indicato nessun ambiente sul vano scale
                Using MsgBox As New LogicalMsgBox(My.Resources.La_porta_disperde_verso_il_van, 0)
                    MsgBox.SoloOk()
                    MsgBox.ShowDialog(Me)
                End Using
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Uses IsNumeric on the raw text, so an empty box fails; on failure it shows a message and
    ''' moves focus to the box.
    ''' </summary>
    Private Function Controlla_Numero(txt As TextBox) As Boolean
        If IsNumeric(txt.Text) Then Return True
        Using MsgBox As New LogicalMsgBox(My.Resources.Valore_non_accettabile, 0)
            MsgBox.SoloOk()
            MsgBox.ShowDialog(Me)
        End Using
        txt.Focus()
        Return False
    End Function

    ''' <summary>
    ''' An unchecked pair always passes. For a checked pair, text that CDbl cannot convert leaves
    ''' sup at 0 under On Error Resume Next, so "abc" and "0" are both rejected like any value &lt;=
    ''' 0.
    ''' </summary>
    Private Function Controlla_Coppia(txt As TextBox, chk As DevComponents.DotNetBar.Controls.CheckBoxX) As Boolean
        On Error Resume Next
        If chk.Checked Then
            Dim sup As Double = CDbl(txt.Text)
            If sup <= 0 Then
                Using MsgBox As New LogicalMsgBox(My.Resources.Valore_non_accettabile, 0)
                    MsgBox.SoloOk()
                    MsgBox.ShowDialog(Me)
                End Using
                txt.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' skipTest = True stores the fields without validating them. Past validation the result is
    ''' always True.
    ''' </summary>
    Public Function Registra(skipTest As Boolean) As Boolean
        ' Under On Error Resume Next a text that fails CDbl (for example an empty box of an
        ' unchecked item) leaves that prog.Wizard field holding its previous value, and the
        ' following assignments still run.
        On Error Resume Next
        If Not skipTest Then
            If Not Controlla() Then Return False
        End If
        ' pavimento
        prog.Wizard.Pav_Cantina = chkPav_Cantina.Checked
        prog.Wizard.Pav_Esterno = chkPav_Esterno.Checked
        prog.Wizard.Pav_Garage = chkPav_Garage.Checked
        prog.Wizard.Pav_Terreno = chkPav_Terreno.Checked
        prog.Wizard.Pav_interno = chkPav_interno.Checked

        prog.Wizard.Pav_Sup_Cantina = CDbl(txtPav_Cantina.Text)
        prog.Wizard.Pav_Sup_Esterno = CDbl(txtPav_Esterno.Text)
        prog.Wizard.Pav_Sup_Garage = CDbl(txtPav_Garage.Text)
        prog.Wizard.Pav_Sup_Terreno = CDbl(txtPav_Terreno.Text)
        prog.Wizard.Pav_Sup_interno = CDbl(txtPav_interno.Text)

        prog.Wizard.Pav_Sup_Cantina_Perimetro = CDbl(txtPav_Cantina_P.Text)
        prog.Wizard.Pav_Sup_Esterno_Perimetro = CDbl(txtPav_Esterno_P.Text)
        prog.Wizard.Pav_Sup_Garage_Perimetro = CDbl(txtPav_Garage_P.Text)
        prog.Wizard.Pav_Sup_Terreno_Perimetro = CDbl(txtPav_Terreno_P.Text)
        prog.Wizard.Pav_Sup_interno_Perimetro = CDbl(txtPav_interno_P.Text)

        ' soffitto
        prog.Wizard.Sof_SottoTetto = chkSof_SottoTetto.Checked
        prog.Wizard.Sof_Esterno = chkSof_Esterno.Checked
        prog.Wizard.Sof_interno = chkSof_interno.Checked

        prog.Wizard.Sof_Sup_SottoTetto = CDbl(txtSoff_SottoTetto.Text)
        prog.Wizard.Sof_Sup_Esterno = CDbl(txtSoff_Esterno.Text)
        prog.Wizard.Sof_Sup_interno = CDbl(txtSoff_interno.Text)

        prog.Wizard.Sof_Sup_SottoTetto_Perimetro = CDbl(txtSoff_SottoTetto_P.Text)
        prog.Wizard.Sof_Sup_Esterno_Perimetro = CDbl(txtSoff_Esterno_P.Text)
        prog.Wizard.Sof_interno_Perimetro = CDbl(txtSoff_interno_P.Text)


        ' PARETI

        prog.Wizard.Pareti_Vano1 = chkPareti_Vano1.Checked
        prog.Wizard.Pareti_Vano2 = chkPareti_Vano2.Checked
        prog.Wizard.Parete_EC = chkPareti_EC.Checked

        prog.Wizard.Pareti_L_Vano1 = CDbl(txtPareti_Vano1_L.Text)
        prog.Wizard.Pareti_L_Vano2 = CDbl(txtPareti_Vano2_L.Text)
        prog.Wizard.Parete_L_EC = CDbl(txtPareti_EC_L.Text)

        prog.Wizard.Pareti_H_Vano1 = CDbl(txtPareti_Vano1_H.Text)
        prog.Wizard.Pareti_H_Vano2 = CDbl(txtPareti_Vano2_H.Text)
        prog.Wizard.Parete_H_EC = CDbl(txtPareti_EC_H.Text)

        ' Wall areas are derived as length times height, e.g. L 4.50 by H 2.70 gives 12.15.
        prog.Wizard.Pareti_Sup_Vano1 = prog.Wizard.Pareti_L_Vano1 * prog.Wizard.Pareti_H_Vano1
        prog.Wizard.Pareti_Sup_Vano2 = prog.Wizard.Pareti_L_Vano2 * prog.Wizard.Pareti_H_Vano2
        prog.Wizard.Pareti_Sup_EC = prog.Wizard.Parete_L_EC * prog.Wizard.Parete_H_EC

        ' PORTA
        prog.Wizard.VersoPorta = cmbPorta.SelectedIndex
        prog.Wizard.DirezionePorta = cmbDirezionePorta.SelectedIndex
        prog.Wizard.Porta_L = CDbl(txtPorta_L.Text)
        prog.Wizard.Porta_H = CDbl(txtPorta_H.Text)
        ' Tag1 holds the wall's index in Wizard_struttureDisperdenti; an empty wall list
        ' (stairwell door, or no wall facing the direction) stores -1.
        If Not IsNothing(cmbParetePorta.SelectedItem) Then
            prog.Wizard.indiceParetePorta = CInt(CType(cmbParetePorta.SelectedItem, comboboxCustomItem).Tag1)
        Else
            prog.Wizard.indiceParetePorta = -1
        End If
        Return True
    End Function

    ''' <summary>
    ''' Nothing changes in the bordering zones unless Registra passes validation first.
    ''' </summary>
    Public Function Crea() As Boolean
        ' Registra le modifiche
        Dim ris = Registra(False)
        If ris = False Then
            Return False
        End If

        ' The bordering zones are cleared and rebuilt from scratch on each call, so unchecking an
        ' item removes its zone.
        TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti.PulisciZoneConfinanti()
        ' in base alla configurazione dell'ambiente crea le zone confinanti
        If chkPav_Cantina.Checked Then TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti.CreaZonaNC("cantina", 0, 6)
        If chkPav_Garage.Checked Then TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti.CreaZonaNC("garage", 0, 6)
        If chkSof_SottoTetto.Checked Then TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti.CreaZonaNC("sottotetto", 0, 8)
        If chkPareti_Vano1.Checked Then TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti.CreaZonaNC("vano scale", 0, 1)
        If chkPareti_Vano2.Checked Then TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti.CreaZonaNC("locale non riscaldato", 0, 1)
        ' Any of the three "interno"/EC options leads to a single bordering building, however many
        ' are checked.
        If chkPareti_EC.Checked Or chkPav_interno.Checked Or chkSof_interno.Checked Then TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti.CreaEdificioConfinante("edificio confinante")

        Return True
    End Function

    ''' <summary>
    ''' Checkboxes are set before their text boxes because setting Checked fires the handlers that
    ''' overwrite areas and heights with defaults; the stored values assigned next replace them.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        chkPav_Cantina.Checked = prog.Wizard.Pav_Cantina
        chkPav_Esterno.Checked = prog.Wizard.Pav_Esterno
        chkPav_Garage.Checked = prog.Wizard.Pav_Garage
        chkPav_Terreno.Checked = prog.Wizard.Pav_Terreno
        chkPav_interno.Checked = prog.Wizard.Pav_interno

        txtPav_Cantina.Text = prog.Wizard.Pav_Sup_Cantina
        txtPav_Esterno.Text = prog.Wizard.Pav_Sup_Esterno
        txtPav_Garage.Text = prog.Wizard.Pav_Sup_Garage
        txtPav_Terreno.Text = prog.Wizard.Pav_Sup_Terreno
        txtPav_interno.Text = prog.Wizard.Pav_Sup_interno

        txtPav_Cantina_P.Text = prog.Wizard.Pav_Sup_Cantina_Perimetro
        txtPav_Esterno_P.Text = prog.Wizard.Pav_Sup_Esterno_Perimetro
        txtPav_Garage_P.Text = prog.Wizard.Pav_Sup_Garage_Perimetro
        txtPav_Terreno_P.Text = prog.Wizard.Pav_Sup_Terreno_Perimetro
        txtPav_interno_P.Text = prog.Wizard.Pav_Sup_interno_Perimetro

        chkSof_SottoTetto.Checked = prog.Wizard.Sof_SottoTetto
        chkSof_Esterno.Checked = prog.Wizard.Sof_Esterno
        chkSof_interno.Checked = prog.Wizard.Sof_interno

        txtSoff_SottoTetto.Text = prog.Wizard.Sof_Sup_SottoTetto
        txtSoff_Esterno.Text = prog.Wizard.Sof_Sup_Esterno
        txtSoff_interno.Text = prog.Wizard.Sof_Sup_interno

        txtSoff_SottoTetto_P.Text = prog.Wizard.Sof_Sup_SottoTetto_Perimetro
        txtSoff_Esterno_P.Text = prog.Wizard.Sof_Sup_Esterno_Perimetro
        txtSoff_interno_P.Text = prog.Wizard.Sof_interno_Perimetro

        ' pareti
        chkPareti_Vano1.Checked = prog.Wizard.Pareti_Vano1
        chkPareti_Vano2.Checked = prog.Wizard.Pareti_Vano2
        chkPareti_EC.Checked = prog.Wizard.Parete_EC

        txtPareti_Vano1_L.Text = prog.Wizard.Pareti_L_Vano1
        txtPareti_Vano2_L.Text = prog.Wizard.Pareti_L_Vano2
        txtPareti_EC_L.Text = prog.Wizard.Parete_L_EC

        txtPareti_Vano1_H.Text = prog.Wizard.Pareti_H_Vano1
        txtPareti_Vano2_H.Text = prog.Wizard.Pareti_H_Vano2
        txtPareti_EC_H.Text = prog.Wizard.Parete_H_EC
        ' Fills the wall list once here; setting the side and direction below fires their
        ' handlers, which rebuild it again from the restored values.
        Call aggiornaComboParetiPorta()

        ' porta
        cmbPorta.SelectedIndex = prog.Wizard.VersoPorta
        cmbDirezionePorta.SelectedIndex = prog.Wizard.DirezionePorta
        txtPorta_L.Text = prog.Wizard.Porta_L
        txtPorta_H.Text = prog.Wizard.Porta_H

        ' Selects the wall whose Tag1 equals the stored index; when none matches, the first entry
        ' picked by aggiornaComboParetiPorta stays selected.
        For i = 0 To cmbParetePorta.Items.Count - 1
            If CDbl(CType(cmbParetePorta.Items(i), comboboxCustomItem).Tag1) = prog.Wizard.indiceParetePorta Then
                cmbParetePorta.SelectedIndex = i
                Exit For
            End If
        Next
        ' Cleared last because the door combo handler sets Modificato while the values are being
        ' loaded.
        Modificato = False
    End Sub

    ''' <summary>
    ''' Shared by every numeric box on the page, door sizes included.
    ''' </summary>
    Private Sub txtPareti_Vano1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSoff_SottoTetto.KeyPress, txtSoff_Esterno.KeyPress, txtPav_Terreno.KeyPress, txtPav_Cantina.KeyPress, txtPav_Garage.KeyPress, txtPav_Esterno.KeyPress, txtPareti_Vano2_L.KeyPress, txtPareti_Vano1_L.KeyPress, txtSoff_interno_P.KeyPress, txtSoff_interno.KeyPress, txtPav_interno_P.KeyPress, txtPav_interno.KeyPress, txtPareti_EC_L.KeyPress, txtPareti_EC_H.KeyPress, txtSoff_SottoTetto_P.KeyPress, txtSoff_Esterno_P.KeyPress, txtPav_Terreno_P.KeyPress, txtPav_Cantina_P.KeyPress, txtPav_Garage_P.KeyPress, txtPav_Esterno_P.KeyPress, txtPareti_Vano1_H.KeyPress, txtPareti_Vano2_H.KeyPress, txtPorta_L.KeyPress, txtPorta_H.KeyPress
        Modificato = True
        ' A typed point is turned into the trimmed Programma.Sep_Dec before the filter runs. The filter then checks the
        ' key against the trimmed Programma.Sep_Dec, and a True result drops the key. Modificato
        ' is set even for keys that end up rejected.
        If e.KeyChar = "." Then e.KeyChar = CChar(Trim(Programma.Sep_Dec))
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec)))
    End Sub

    ''' <summary>
    ''' Choosing "Vano scale" resets the direction to "-" and disables it, and that change already
    ''' rebuilds the wall list through its own handler; the list is then rebuilt once more for the
    ''' new side.
    ''' </summary>
    Private Sub cmbPorta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPorta.SelectedIndexChanged
        On Error Resume Next
        If cmbPorta.SelectedIndex = 1 Then cmbDirezionePorta.SelectedIndex = 0
        cmbDirezionePorta.Enabled = (cmbPorta.SelectedIndex = 0)
        Modificato = True
        Call aggiornaComboParetiPorta()
    End Sub

    Private Sub chkPav_interno_CheckedChanged(sender As Object, e As EventArgs) Handles chkPav_interno.CheckedChanged
        txtPav_interno.Enabled = chkPav_interno.Checked
        txtPav_interno_P.Enabled = chkPav_interno.Checked
        If chkPav_interno.Checked Then txtPav_interno.Text = prog.Wizard.SupUtile.ToString("N2")
    End Sub
    Private Sub chkSof_interno_CheckedChanged(sender As Object, e As EventArgs) Handles chkSof_interno.CheckedChanged
        txtSoff_interno.Enabled = chkSof_interno.Checked
        txtSoff_interno_P.Enabled = chkSof_interno.Checked
        If chkSof_interno.Checked Then txtSoff_interno.Text = prog.Wizard.SupUtile.ToString("N2")
    End Sub

    Private Sub chkPareti_EC_CheckedChanged(sender As Object, e As EventArgs) Handles chkPareti_EC.CheckedChanged
        txtPareti_EC_H.Enabled = chkPareti_EC.Checked
        txtPareti_EC_L.Enabled = chkPareti_EC.Checked
        ' Only the height is prefilled, from Hnetta in "N2" format; the length is left to the
        ' user.
        If chkPareti_EC.Checked Then txtPareti_EC_H.Text = prog.Wizard.Hnetta.ToString("N2")
    End Sub

    ''' <summary>
    ''' Rebuilds the door-wall list from scratch. Only for an external door is it shown and filled,
    ''' with the walls whose orientamento equals the direction index minus one. For example "E"
    ''' (index 3) matches orientamento 2, and "-" matches -1.
    ''' </summary>
    Private Sub aggiornaComboParetiPorta()
        Dim listaItems As New List(Of comboboxCustomItem)
        cmbParetePorta.Items.Clear()
        cmbParetePorta.Visible = False

        Select Case cmbPorta.SelectedIndex
            Case 0 ' Esterno
                cmbParetePorta.Visible = True
                For i = 0 To prog.Wizard.Wizard_struttureDisperdenti.Count - 1
                    If prog.Wizard.Wizard_struttureDisperdenti(i).orientamento = (cmbDirezionePorta.SelectedIndex - 1) Then
                        Dim item As New comboboxCustomItem
                        item.Text = prog.Wizard.Wizard_struttureDisperdenti(i).nome
                        item.Tag1 = i
                        listaItems.Add(item)
                    End If
                Next
            Case 1 ' Vano scale
                ' Non posso scegliere una parete
        End Select

        ' The first wall is preselected, so Registra stores a valid index whenever any wall
        ' matches; with no match the combo stays empty.
        If listaItems.Count > 0 Then
            cmbParetePorta.Items.AddRange(listaItems.ToArray)
            cmbParetePorta.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbDirezionePorta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDirezionePorta.SelectedIndexChanged
        Call aggiornaComboParetiPorta()
    End Sub

    ''' <summary>
    ''' Each panel draws a silver 1-pixel border; the -1 on width and height keeps the right and
    ''' bottom edges inside the visible area.
    ''' </summary>
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel1.Width - 1, Panel1.Height - 1)
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel2.Width - 1, Panel2.Height - 1)
    End Sub

    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel3.Width - 1, Panel3.Height - 1)
    End Sub

    Private Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles Panel4.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel4.Width - 1, Panel4.Height - 1)
    End Sub
End Class
