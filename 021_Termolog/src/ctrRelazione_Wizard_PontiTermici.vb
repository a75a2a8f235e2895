' A wizard page where the user picks archived thermal bridges for window frames, ceiling, floor
' and corners, and marks whether heating, hot water and cooling are present, centralised or not
' connected. The constructor runs initForm once to fill the four combo boxes. New_Load then copies
' the shared prog.Wizard, prog and edificio values into the controls. Registra writes them back,
' and Crea calls Registra and then copies each selected bridge from the archive into the report.
' While New_Load sets checkboxes, pIgnoraEventi stops the presence handlers from raising
' cambiatoImpianto.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Elementi
Public Class ctrRelazione_Wizard_PontiTermici

    ''' <summary>
    ''' Raised by the three presence checkboxes when the user changes them, but not while New_Load
    ''' is filling them in.
    ''' </summary>
    Public Event cambiatoImpianto()

    Public Property Modificato As Boolean
    ''' <summary>
    ''' initForm sets this to False, so the U textboxes stay hidden and New_Load and Registra skip
    ''' the U values.
    ''' </summary>
    Private pNuovoWizard As Boolean
    ''' <summary>
    ''' True only between the two assignments in New_Load, so that loading values does not look like
    ''' a user change.
    ''' </summary>
    Private pIgnoraEventi As Boolean = False
    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub
    ''' <summary>
    ''' The Enabled update comes before the guard, so the centralised box still follows the presence
    ''' box while New_Load runs.
    ''' </summary>
    Private Sub chkHPresente_CheckedChanged(sender As Object, e As EventArgs) Handles chkHPresente.CheckedChanged
        chkHCentralizzato.Enabled = chkHPresente.Checked
        If pIgnoraEventi Then Exit Sub
        RaiseEvent cambiatoImpianto()
    End Sub
    Private Sub chkWPresente_CheckedChanged(sender As Object, e As EventArgs) Handles chkWPresente.CheckedChanged
        chkWCentralizzato.Enabled = chkWPresente.Checked
        If pIgnoraEventi Then Exit Sub
        RaiseEvent cambiatoImpianto()
    End Sub
    Private Sub chkRaffPresente_CheckedChanged(sender As Object, e As EventArgs) Handles chkRaffPresente.CheckedChanged
        chkCCentralizzato.Enabled = chkRaffPresente.Checked
        If pIgnoraEventi Then Exit Sub
        RaiseEvent cambiatoImpianto()
    End Sub
    ''' <summary>
    ''' One handler serves the three not-connected boxes, and Select Case True takes the branch
    ''' whose box is the sender. When the box is unchecked, the centralised box is enabled again
    ''' only if its presence box is checked. This handler raises no event.
    ''' </summary>
    Private Sub chkHNonCollegato_CheckedChanged(sender As Object, e As EventArgs) Handles chkHNonCollegato.CheckedChanged, chkCNonCollegato.CheckedChanged, chkWNonCollegato.CheckedChanged
        Select Case True
            Case sender Is chkHNonCollegato
                If chkHNonCollegato.Checked Then
                    chkHPresente.Enabled = False
                    chkHCentralizzato.Enabled = False
                Else
                    chkHPresente.Enabled = True
                    chkHCentralizzato.Enabled = chkHPresente.Checked
                End If
            Case sender Is chkWNonCollegato
                If chkWNonCollegato.Checked Then
                    chkWPresente.Enabled = False
                    chkWCentralizzato.Enabled = False
                    ' Only the hot-water branch also switches the service-obligation box.
                    chkWObbligoServ.Enabled = False
                Else
                    chkWPresente.Enabled = True
                    chkWCentralizzato.Enabled = chkWPresente.Checked
                    chkWObbligoServ.Enabled = True
                End If
            Case sender Is chkCNonCollegato
                If chkCNonCollegato.Checked Then
                    chkRaffPresente.Enabled = False
                    chkCCentralizzato.Enabled = False
                Else
                    chkRaffPresente.Enabled = True
                    chkCCentralizzato.Enabled = chkRaffPresente.Checked
                End If
        End Select
    End Sub

    Private Sub initForm()
        ' If a combo box gets no items, setting SelectedIndex to 0 throws. The error is skipped,
        ' and that combo box is left with no selection.
        On Error Resume Next
        pNuovoWizard = False
        Label8.Visible = pNuovoWizard
        txtU_angoli.Visible = pNuovoWizard
        txtU_pavimento.Visible = pNuovoWizard
        txtU_serramenti.Visible = pNuovoWizard
        txtU_soffitto.Visible = pNuovoWizard
        Label13.Image = My.Resources.Resources.acs3_24

        Dim colleziona_Ponti_Termici As New TERMOLOG.Archivi.Elementi.clCollezionePontiTermici
        colleziona_Ponti_Termici.RetrieveFromDB(Programma.Nome_db)
        For i = 0 To colleziona_Ponti_Termici.Count - 1
            ' Only records with Id 192 or higher reach any list.
            If colleziona_Ponti_Termici.Item(i).Id < 192 Then Continue For
            ' Categories are compared in upper case. A record in any other category goes into no
            ' list.
            If colleziona_Ponti_Termici.Item(i).Categoria.ToUpper = "ANGOLI" Then
                cmbAngoli.Items.Add(colleziona_Ponti_Termici.Item(i))
            End If
            If colleziona_Ponti_Termici.Item(i).Categoria.ToUpper = "SERRAMENTI" Then
                cmbSerramenti.Items.Add(colleziona_Ponti_Termici.Item(i))
            End If
            If colleziona_Ponti_Termici.Item(i).Categoria.ToUpper = "PAVIMENTI" Then
                ' "PAVIMENTI" records fill both the ceiling list and the floor list.
                cmbSoffitto.Items.Add(colleziona_Ponti_Termici.Item(i))
                cmbPavimento.Items.Add(colleziona_Ponti_Termici.Item(i))
            End If
        Next

        ' The combo boxes show the Nome property, but SelectedItem is still the PonteTermico whose
        ' Id Registra reads.
        cmbSerramenti.DisplayMember = "Nome"
        cmbAngoli.DisplayMember = "Nome"
        cmbSoffitto.DisplayMember = "Nome"
        cmbPavimento.DisplayMember = "Nome"
        cmbSerramenti.SelectedIndex = 0
        cmbAngoli.SelectedIndex = 0
        cmbSoffitto.SelectedIndex = 0
        cmbPavimento.SelectedIndex = 0

    End Sub

    Private Function Controlla() As Boolean
        On Error GoTo ERR_Controlla
        ' Return True comes before the label, so the function gives True and Registra(False) never
        ' stops at this check.
        Return True

ERR_Controlla:

    End Function

    Public Function Registra(skipTest As Boolean) As Boolean
        ' If a combo box has no selection, CType(Nothing, ...).Id throws, the statement is
        ' skipped, and the stored Id keeps its earlier value.
        On Error Resume Next

        ' When skipTest is True, Controlla is not called.
        If Not skipTest Then If Not Controlla() Then Return False

        prog.Wizard.Ponti_Serramenti = CType(cmbSerramenti.SelectedItem, PonteTermico).Id
        prog.Wizard.Ponti_Soffitto = CType(cmbSoffitto.SelectedItem, PonteTermico).Id
        prog.Wizard.Ponti_Pavimento = CType(cmbPavimento.SelectedItem, PonteTermico).Id
        prog.Wizard.Ponti_Angoli = CType(cmbAngoli.SelectedItem, PonteTermico).Id

        If pNuovoWizard Then
            prog.Wizard.Ponti_Serramenti_U = CType(txtU_serramenti.Text, Double)
            prog.Wizard.Ponti_Soffitto_U = CType(txtU_soffitto.Text, Double)
            prog.Wizard.Ponti_Pavimento_U = CType(txtU_pavimento.Text, Double)
            prog.Wizard.Ponti_Angoli_U = CType(txtU_angoli.Text, Double)
        End If

        ' The "not equipped" flag is set when presence is unchecked or not-connected is checked.
        ' For example, present and not connected together give True. New_Load restores only the
        ' presence box from this flag, so a not-connected choice comes back as presence unchecked.
        TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 = Not chkHPresente.Checked Or chkHNonCollegato.Checked
        edificio.CENTRALIZZATO_Riscaldamento = chkHCentralizzato.Checked
        prog.EdificioNonDotatoDiImpianto_ACS_2013 = Not chkWPresente.Checked Or chkWNonCollegato.Checked
        edificio.CENTRALIZZATO_ACS = chkWCentralizzato.Checked
        prog.EdificioNonDotatoDiImpianto_RAFF_2013 = Not chkRaffPresente.Checked Or chkCNonCollegato.Checked
        edificio.CENTRALIZZATO_Raffrescamento = chkCCentralizzato.Checked

        Return True
    End Function

    ''' <summary>
    ''' Crea returns False only when Registra does. It calls Elimina on File_DB before any copy,
    ''' then takes the Ids that Registra has just stored.
    ''' </summary>
    Public Function Crea() As Boolean
        Dim ret As Boolean = Registra(False)
        If Not ret Then Return False
        Dim l As Long
        Dim l2 As Integer
        TERMOLOG.Archivi.Elementi.clCollezionePontiTermici.Elimina(TERMOLOG.Archivi.ClGlobal.File_DB, -1, False)

        ' New_Load sets each combo box's Enabled state, and only enabled combo boxes are copied. A
        ' disabled ceiling or floor list leaves its _Locale value unchanged.
        If cmbSerramenti.Enabled Then
            l = prog.Wizard.Ponti_Serramenti
            CopiaDaArchivioARelazione_Tabella_STRUTTURE(folderTemp, "pontitermici", l, Programma.Nome_db, True, l2)
            ' The l2 value left by the copy call is stored as the bridge's local id in the report.
            prog.Wizard.Ponti_Serramenti_Locale = l2
        End If
        If cmbSoffitto.Enabled Then
            l = prog.Wizard.Ponti_Soffitto
            CopiaDaArchivioARelazione_Tabella_STRUTTURE(folderTemp, "pontitermici", l, Programma.Nome_db, True, l2)
            prog.Wizard.Ponti_Soffitto_Locale = l2
        End If

        If cmbPavimento.Enabled Then
            l = prog.Wizard.Ponti_Pavimento
            CopiaDaArchivioARelazione_Tabella_STRUTTURE(folderTemp, "pontitermici", l, Programma.Nome_db, True, l2)
            prog.Wizard.Ponti_Pavimento_Locale = l2
        End If

        If cmbAngoli.Enabled Then
            l = prog.Wizard.Ponti_Angoli
            CopiaDaArchivioARelazione_Tabella_STRUTTURE(folderTemp, "pontitermici", l, Programma.Nome_db, True, l2)
            prog.Wizard.Ponti_Angoli_Locale = l2
        End If

        Return True

    End Function

    Public Sub New_Load()
        On Error Resume Next
        cmbSerramenti.Enabled = True
        ' The ceiling list is enabled if any of the three ceiling flags is set, and the floor list
        ' if any of the five floor flags is set.
        cmbSoffitto.Enabled = prog.Wizard.Sof_Esterno Or prog.Wizard.Sof_SottoTetto Or prog.Wizard.Sof_interno
        cmbPavimento.Enabled = prog.Wizard.Pav_Cantina Or prog.Wizard.Pav_Esterno Or prog.Wizard.Pav_Garage Or prog.Wizard.Pav_Terreno Or prog.Wizard.Pav_interno
        cmbAngoli.Enabled = True

        Dim i As Integer
        ' Each loop selects the first item whose Id matches the stored one. If none matches, the
        ' combo box keeps the index 0 set by initForm or its current selection.
        For i = 0 To cmbSerramenti.Items.Count - 1
            If CType(cmbSerramenti.Items.Item(i), Archivi.Elementi.PonteTermico).Id = prog.Wizard.Ponti_Serramenti Then
                cmbSerramenti.SelectedIndex = i
                Exit For
            End If
        Next
        If pNuovoWizard Then txtU_serramenti.Text = prog.Wizard.Ponti_Serramenti_U
        For i = 0 To cmbSoffitto.Items.Count - 1
            If CType(cmbSoffitto.Items.Item(i), Archivi.Elementi.PonteTermico).Id = prog.Wizard.Ponti_Soffitto Then
                cmbSoffitto.SelectedIndex = i
                Exit For
            End If
        Next
        If pNuovoWizard Then txtU_soffitto.Text = prog.Wizard.Ponti_Soffitto_U
        For i = 0 To cmbPavimento.Items.Count - 1
            If CType(cmbPavimento.Items.Item(i), Archivi.Elementi.PonteTermico).Id = prog.Wizard.Ponti_Pavimento Then
                cmbPavimento.SelectedIndex = i
                Exit For
            End If
        Next
        If pNuovoWizard Then txtU_pavimento.Text = prog.Wizard.Ponti_Pavimento_U
        For i = 0 To cmbAngoli.Items.Count - 1
            If CType(cmbAngoli.Items.Item(i), Archivi.Elementi.PonteTermico).Id = prog.Wizard.Ponti_Angoli Then
                cmbAngoli.SelectedIndex = i
                Exit For
            End If
        Next
        If pNuovoWizard Then txtU_angoli.Text = prog.Wizard.Ponti_Angoli_U

        ' Programmatic Checked changes still fire the handlers, so the Enabled states get updated,
        ' but no cambiatoImpianto is raised.
        pIgnoraEventi = True
        chkHPresente.Checked = Not prog.EdificioNonDotatoDiImpianto_RISC_2013
        chkHCentralizzato.Checked = edificio.CENTRALIZZATO_Riscaldamento
        chkWPresente.Checked = Not prog.EdificioNonDotatoDiImpianto_ACS_2013
        chkWCentralizzato.Checked = edificio.CENTRALIZZATO_ACS
        ' This box is always checked on load, whatever was saved.
        chkWObbligoServ.Checked = True
        chkRaffPresente.Checked = Not prog.EdificioNonDotatoDiImpianto_RAFF_2013
        chkCCentralizzato.Checked = edificio.CENTRALIZZATO_Raffrescamento
        pIgnoraEventi = False
        ' The load leaves the page unmodified. Nothing in this class sets Modificato to True.
        Modificato = False
    End Sub

    Private Sub TableLayoutPanel2_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel2.Paint
        ' The rectangle is drawn at Width-1 and Height-1 so the right and bottom edges of the
        ' one-pixel silver border fall inside the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, TableLayoutPanel2.Width - 1, TableLayoutPanel2.Height - 1)
    End Sub

    Private Sub TableLayoutPanel3_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel3.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, TableLayoutPanel3.Width - 1, TableLayoutPanel3.Height - 1)
    End Sub

    Private Sub TableLayoutPanel4_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel4.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, TableLayoutPanel4.Width - 1, TableLayoutPanel4.Height - 1)
    End Sub
End Class
