' Edits one electric consumption entry (a clUtenzaPhv) held in carico. New_Load copies the entry
' into the text boxes, the radio buttons, the common-parts check box and the unit tree. After
' that, each edit calls Registra to write the controls back to the entry and raises Cambiato. The
' handlers share the pEsci flag so that filling the controls during loading does not trigger
' saves. The caller must set carico, numGiorniMese and pMeseCorrente before calling New_Load; a
' separate link copies the entry into all twelve monthly lists and then raises Aggiorna.
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Solare
Public Class ctrFabbisognoElettrico_Diretto

    Public Event Aggiorna(sender As Object, e As EventArgs)
    Public Event Cambiato(sender As Object, e As EventArgs)
    Public Event InvioValore(sender As Object, e As EventArgs)
    Public Event InvioDescrizione(sender As Object, e As EventArgs)

    Public Property Valore As Double
    Public Property Descrizione As String
    ''' <summary>
    ''' True while New_Load fills the controls. Every saving handler exits early while it is set, so
    ''' the partly loaded controls are not written back into carico.
    ''' </summary>
    Private pEsci As Boolean

    ''' <summary>
    ''' Joins the text of the checked unit nodes with ";" and drops the trailing one. For example,
    ''' checking A and B gives "A;B;" and then "A;B". The label is shown only when more than one
    ''' node is checked.
    ''' </summary>
    Private Sub multisel()
        On Error Resume Next
        lblmulti.Text = ""
        Dim sb As New Text.StringBuilder
        Dim n As Integer
        For Each nod As Node In cmbUnita2.Nodes
            If nod.Checked Then
                sb.Append(nod.Text)
                sb.Append(";")
                n += 1

            End If
        Next
        lblmulti.Text = sb.ToString

        If lblmulti.Text <> "" Then
            If lblmulti.Text.EndsWith(";") Then
                lblmulti.Text = lblmulti.Text.Substring(0, lblmulti.Text.Length - 1)
            End If
        End If

        lblmulti.Visible = n > 1
    End Sub

    Private Sub initForm()
        RadioButton1.Image = My.Resources.Resources.riscaldamento_16
        RadioButton2.Image = My.Resources.Resources.acs_16
        RadioButton3.Image = My.Resources.Resources.raffrescamento16
        RadioButton4.Image = My.Resources.Resources.ventilazione_meccanica_vent_16
        RadioButton5.Image = My.Resources.Resources.illuminazione_tab
        RadioButton6.Image = My.Resources.Resources.ascensore_16
        RadioButton7.Image = My.Resources.Resources.colonnina_16

        RadioButton1.Text = ""
        RadioButton2.Text = ""
        RadioButton3.Text = ""
        RadioButton4.Text = ""
        RadioButton5.Text = ""
        RadioButton6.Text = ""
        RadioButton7.Text = ""

        LinkLabel3.Image = My.Resources.Resources.elimina_16

    End Sub

    ''' <summary>
    ''' The entry being edited, shared by reference with the caller, so Registra changes the
    ''' caller's object directly.
    ''' </summary>
    Public carico As clUtenzaPhv
    ''' <summary>
    ''' Day count used to turn monthly energy into an hourly power.
    ''' </summary>
    Public numGiorniMese As Integer
    Public pMeseCorrente As Integer
    ''' <summary>
    ''' The order of steps matters. pEsci is raised first because setting txtValore.Text, the radio
    ''' buttons and chkCOmune fires handlers that would otherwise call Registra before every control
    ''' holds its loaded value. The unit controls are shown only when the building type is
    ''' Condominio.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        pEsci = True
        txtDescrizione.Text = carico.Descrizione
        txtValore.Text = carico.Energia.ToString("N3")
        chkCOmune.Checked = carico.CaricoPartiComuni
        setTipoCarico(carico.TipoCarico)
        RiempiComboUnita(cmbUnita2, carico.GUIDUnita)
        Dim b As Boolean = impiantoSolareF.TipoEdificio = clWizardPhv.ETIPOEDIFICIO.Condominio
        LinkLabel3.Visible = b
        cmbUnita2.Visible = b
        Label4.Visible = b
        txtDescrizione.Focus()
        multisel()
        pEsci = False
    End Sub
    ''' <summary>
    ''' Lists every Appartamento of every building as an item, displayed by Nome. The index is reset
    ''' to -1 so that nothing stays selected when GUIDui is empty or matches no GUID; otherwise the
    ''' first item whose GUID equals GUIDui is selected.
    ''' </summary>
    Public Shared Sub RiempiComboUnita(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, GUIDui As String)
        On Error Resume Next
        cmb.BeginUpdate()
        cmb.Items.Clear()
        For i = 0 To impiantoSolareF.Condominio.Edifici.Count - 1
            cmb.Items.AddRange(impiantoSolareF.Condominio.Edifici(i).Appartamenti.ToArray)
        Next
        If cmb.Items.Count > 0 Then
            cmb.SelectedIndex = -1
            If GUIDui <> "" Then
                For i = 0 To cmb.Items.Count - 1
                    If (DirectCast(cmb.Items(i), Appartamento).GUID = GUIDui) Then
                        cmb.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        End If
        cmb.DisplayMember = "Nome"
        cmb.EndUpdate()
    End Sub
    ''' <summary>
    ''' Adds one checkable node per apartment, with its GUID as the node name. A node is checked
    ''' when GUIDui contains its name, which fits the "guid;guid;" list written by Registra. The
    ''' first match also becomes the selected node.
    ''' </summary>
    Public Shared Sub RiempiComboUnita(cmb As DevComponents.DotNetBar.Controls.ComboTree, GUIDui As String)
        On Error Resume Next
        cmb.Nodes.Clear()
        For i = 0 To impiantoSolareF.Condominio.Edifici.Count - 1
            For Each u As Appartamento In impiantoSolareF.Condominio.Edifici(i).Appartamenti
                cmb.Nodes.Add(New Node(u.Nome))
                cmb.Nodes(cmb.Nodes.Count - 1).Name = u.GUID
                cmb.Nodes(cmb.Nodes.Count - 1).CheckBoxVisible = True
            Next
        Next
        If cmb.Nodes.Count > 0 Then
            cmb.SelectedIndex = -1
            If GUIDui <> "" Then
                For i = 0 To cmb.Nodes.Count - 1
                    If GUIDui.Contains(cmb.Nodes(i).Name) Then
                        cmb.Nodes(i).Checked = True
                        If cmb.SelectedNode Is Nothing Then cmb.SelectedNode = cmb.Nodes(i)
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the controls back into carico. The power is the energy spread evenly over every hour
    ''' of the month: for example, 720 over 30 days gives 24 per day and then 1 per hour. Because of
    ''' On Error Resume Next, a non-numeric txtValore makes the Energia assignment fail and be
    ''' skipped, so Energia keeps its old value.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If carico Is Nothing Then Exit Sub
        carico.Tipo = clUtenzaPhv.ETIPOUTENZA.CONSUMO_ELETTRICO
        carico.Descrizione = txtDescrizione.Text
        carico.Energia = txtValore.Text
        carico.Potenza = carico.Energia / numGiorniMese
        carico.Durata = 24
        carico.Potenza = carico.Potenza / 24
        carico.CaricoPartiComuni = chkCOmune.Checked
        carico.TipoCarico = getTipoCarico()
        ' Rebuilt from scratch on every save as each checked node's GUID followed by ";". No
        ' checked nodes leaves it empty.
        carico.GUIDUnita = ""
        For i = 0 To cmbUnita2.Nodes.Count - 1
            If cmbUnita2.Nodes(i).Checked Then
                carico.GUIDUnita &= cmbUnita2.Nodes(i).Name & ";"
            End If
        Next

    End Sub

    Public Sub FocusDescrizione()
        txtDescrizione.Focus()
    End Sub
    Public Sub FocusValore()
        txtValore.Focus()
    End Sub

    ''' <summary>
    ''' The first checked button in order wins. If none is checked, the result is GENERICO, the same
    ''' as RadioButton7.
    ''' </summary>
    Private Function getTipoCarico() As clUtenzaPhv.ETIPOCARICO
        Select Case True
            Case RadioButton1.Checked : Return clUtenzaPhv.ETIPOCARICO.ServizioH
            Case RadioButton2.Checked : Return clUtenzaPhv.ETIPOCARICO.ServizioW
            Case RadioButton3.Checked : Return clUtenzaPhv.ETIPOCARICO.ServizioC
            Case RadioButton4.Checked : Return clUtenzaPhv.ETIPOCARICO.ServizioV
            Case RadioButton5.Checked : Return clUtenzaPhv.ETIPOCARICO.ServizioL
            Case RadioButton6.Checked : Return clUtenzaPhv.ETIPOCARICO.ServizioT
            Case RadioButton7.Checked : Return clUtenzaPhv.ETIPOCARICO.GENERICO

            Case Else : Return clUtenzaPhv.ETIPOCARICO.GENERICO
        End Select
    End Function

    ''' <summary>
    ''' Any value not listed falls back to RadioButton1, so loading and then saving such an entry
    ''' stores it as ServizioH.
    ''' </summary>
    Private Sub setTipoCarico(COSA As clUtenzaPhv.ETIPOCARICO)
        Select Case COSA
            Case clUtenzaPhv.ETIPOCARICO.ServizioH : RadioButton1.Checked = True
            Case clUtenzaPhv.ETIPOCARICO.ServizioW : RadioButton2.Checked = True
            Case clUtenzaPhv.ETIPOCARICO.ServizioC : RadioButton3.Checked = True
            Case clUtenzaPhv.ETIPOCARICO.ServizioV : RadioButton4.Checked = True
            Case clUtenzaPhv.ETIPOCARICO.ServizioL : RadioButton5.Checked = True
            Case clUtenzaPhv.ETIPOCARICO.ServizioT : RadioButton6.Checked = True
            Case clUtenzaPhv.ETIPOCARICO.GENERICO : RadioButton7.Checked = True

            Case Else : RadioButton1.Checked = True
        End Select
    End Sub

    Private Sub chkCOmune_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkCOmune.CheckedChanged
        ' A load for the common parts does not belong to specific units, so the unit tree is
        ' disabled while the box is checked. This handler has no pEsci guard, so it also runs
        ' during loading.
        cmbUnita2.Enabled = Not chkCOmune.Checked
    End Sub

    Private Sub LinkLabel3_Click(sender As Object, e As EventArgs) Handles LinkLabel3.Click
        On Error Resume Next
        If cmbUnita2.Nodes.Count > 0 Then
            ' The checks and the selection are cleared, and Registra saves the empty unit list.
            For Each nod As Node In cmbUnita2.Nodes
                nod.Checked = False
            Next
            cmbUnita2.SelectedNode = Nothing
        End If
        ' The checks are cleared even during loading; only the save and the notification are
        ' skipped.
        If pEsci Then Exit Sub
        Registra()
        multisel()
        RaiseEvent Cambiato(Nothing, e)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The dialog opens on the current month with CheckBox1 already checked.
        Dim f As New frmCaricoElettricoGiornata_Phv(impiantoSolareF, pMeseCorrente)
        f.CheckBox1.Checked = True
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The combo index is zero-based and months are 1 to 12, so index 0 becomes month 1.
            pMeseCorrente = f.ComboBox1.SelectedIndex + 1
            ' Setting the text fires txtValore_TextChanged, which saves the total into carico and
            ' raises Cambiato.
            txtValore.Text = f.Totale
        End If
    End Sub

    ''' <summary>
    ''' A single handler covers text edits and all seven radio buttons. Switching buttons raises
    ''' CheckedChanged on both the old and the new button, so Registra may run twice in a row.
    ''' </summary>
    Private Sub txtValore_TextChanged(sender As Object, e As System.EventArgs) Handles txtValore.TextChanged, txtDescrizione.TextChanged, RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged, RadioButton7.CheckedChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Registra()
        RaiseEvent Cambiato(Nothing, e)
    End Sub

    Private Sub chkComune_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOmune.CheckedChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Registra()
        RaiseEvent Cambiato(Nothing, e)
    End Sub

    ''' <summary>
    ''' Enter is reported to the host through InvioValore, with this control as the sender.
    ''' </summary>
    Private Sub txtValore_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtValore.KeyDown
        If e.KeyCode = Keys.Enter Then
            RaiseEvent InvioValore(Me, e)
        End If
    End Sub

    Private Sub txtValore_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtValore.KeyPress
        'verifço la presenza del separatore decimale
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            'se il separatore non è quello corretto lo sostituisco 
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = False
                e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
            End If
        End If
    End Sub

    Private Sub txtDescrizione_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDescrizione.KeyDown
        If e.KeyCode = Keys.Enter Then
            RaiseEvent InvioDescrizione(Me, e)
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next

        ' The value is checked before any month is touched, so an invalid number leaves every list
        ' unchanged.
        If Not IsNumeric(txtValore.Text) Then
            MsgBox("Valore non valido", MsgBoxStyle.Exclamation, My.Resources.ATTENZIONE)
            Exit Sub
        End If
        If MsgBox("Copio il valore su tutti i mesi?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = vbNo Then Exit Sub
        ' Records the months where at least one matching entry was updated. A month can be added
        ' more than once, which does not matter because only Contains is used afterwards.
        Dim nasp As New List(Of Integer)
        For m = 1 To 12
            For Each u As clUtenzaPhv In impiantoSolareF.ListaUtenzeMensile(m)
                If u.Tipo = clUtenzaPhv.ETIPOUTENZA.CONSUMO_ELETTRICO Then
                    ' Entries are matched only by consumption type and exact description, so every
                    ' entry in a month with the same description is overwritten.
                    If u.Descrizione = txtDescrizione.Text Then
                        u.Energia = txtValore.Text
                        ' Every month uses this control's numGiorniMese, not that month's own day
                        ' count.
                        u.Potenza = u.Energia / numGiorniMese / 24
                        u.TipoCarico = getTipoCarico()
                        u.CaricoPartiComuni = chkCOmune.Checked
                        u.GUIDUnita = ""
                        For i = 0 To cmbUnita2.Nodes.Count - 1
                            If cmbUnita2.Nodes(i).Checked Then
                                u.GUIDUnita &= cmbUnita2.Nodes(i).Name & ";"
                            End If
                        Next
                        nasp.Add(m)
                    End If
                End If
            Next
        Next

        ' Months with no matching entry get a new one built from the same values as Registra,
        ' including Durata 24.
        For m = 1 To 12
            If nasp.Contains(m) Then
            Else
                Dim u As New clUtenzaPhv
                u.Tipo = clUtenzaPhv.ETIPOUTENZA.CONSUMO_ELETTRICO
                u.Descrizione = txtDescrizione.Text
                u.Energia = txtValore.Text
                u.Potenza = u.Energia / numGiorniMese
                u.Durata = 24
                u.Potenza /= 24
                u.CaricoPartiComuni = chkCOmune.Checked
                u.TipoCarico = getTipoCarico()
                u.GUIDUnita = ""
                For i = 0 To cmbUnita2.Nodes.Count - 1
                    If cmbUnita2.Nodes(i).Checked Then
                        u.GUIDUnita &= cmbUnita2.Nodes(i).Name & ";"
                    End If
                Next

                impiantoSolareF.ListaUtenzeMensile(m).Add(u)
            End If
        Next

        ' Aggiorna, not Cambiato, is raised so the host reloads all months after the bulk change.
        RaiseEvent Aggiorna(Me, e)

    End Sub

    ''' <summary>
    ''' The checks are saved only when the popup closes, not on each click, and the label is
    ''' refreshed from the new checks.
    ''' </summary>
    Private Sub cmbUnita2_PopupClose(sender As Object, e As EventArgs) Handles cmbUnita2.PopupClose
        On Error Resume Next
        If pEsci Then Exit Sub
        Registra()
        multisel()
        RaiseEvent Cambiato(Nothing, e)
    End Sub

    ''' <summary>
    ''' initForm runs after InitializeComponent because it replaces images and text on controls that
    ''' the designer creates.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

End Class
End Namespace
