' Lets the user choose, for each kind of thermal-bridge location (inner and outer corners, inner
' walls, pillars, floors, ceilings, windows and skylights), a bridge from the project's bridge
' archive and a highlight colour, then writes those choices into the shared ClGlobal.prog.Wizard
' settings. The constructor fills the two "apply to" combos, and Load fills the eight bridge
' combos through initForm and MostraPonti before running Mostra, which needs those items already
' present to restore the saved ids and colours. Each checkbox switches its combo's Enabled flag in
' chk_CheckedChanged, and Controlla and Registra read that flag, not the checkbox, to decide
' whether a category is active. OK runs Controlla and then Registra, while btnCalcolaPonti opens a
' bridge calculator and afterwards reloads the combos.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli

''' <summary>
''' Finestra della procedura guidata per l'inserimento dei ponti termici in modo grafico su pianta
''' </summary>
''' <remarks></remarks>
Partial Public Class frmWizard_PontiTermiciGrafici

    ''' <summary>
    ''' This property and the next three only read and write their checkbox. Registra does not copy
    ''' them into the Wizard settings, so their values exist only in the checkboxes while the form
    ''' is alive.
    ''' </summary>
    Public Property tuttiIlivelli() As Boolean
        Get
            Return chkTuttiILivelli.Checked
        End Get
        Set(ByVal value As Boolean)
            chkTuttiILivelli.Checked = value
        End Set
    End Property

    Public Property SoloSelezionate() As Boolean
        Get
            Return chkSoloSelezionate.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSoloSelezionate.Checked = value
        End Set
    End Property

    Public Property SoloEsterno() As Boolean
        Get
            Return chkSoloEsterno.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSoloEsterno.Checked = value
        End Set
    End Property

    Public Property EliminaPonti() As Boolean
        Get
            Return chkEliminaPonti.Checked
        End Get
        Set(ByVal value As Boolean)
            chkEliminaPonti.Checked = value
        End Set
    End Property


    ''' <summary>
    ''' The initializer runs before the constructor body, so the archive path is fixed from
    ''' ClGlobal.prog.folderTemp when the form is created. Every MostraPonti call reads the bridges
    ''' from this path.
    ''' </summary>
    Private pNomeDB As String = Programma.Nome_dbRelazioneCorrente(ClGlobal.prog.folderTemp)

    Public Sub New()

        InitializeComponent()

        ' Each initCombo call only appends items, so each of the two "apply to" combos must be
        ' filled exactly once, here, before Mostra sets their SelectedIndex from the saved modes.
        initCombo()
        initCombo(lucernario:=True)
    End Sub

    Private Sub frmWizard_PontiTermiciGrafici_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The order matters because Mostra looks up saved bridge ids among combo items that
        ' initForm has just loaded. Running Mostra first would find empty lists and restore
        ' nothing.
        initForm()

        Mostra()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' With On Error Resume Next, an error raised while saving does not stop the form from
        ' setting DialogResult.OK and closing.
        On Error Resume Next
        ' Controlla returns False both when no category is enabled and when an enabled combo has
        ' no selection, so both cases show the same message and keep the form open.
        If Controlla() = False Then
            MsgBox(My.Resources.Non_hai_selezionato_i_ponti_te, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Registra()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared handler for the eight category checkboxes. It maps the sender to its bridge combo and
    ''' ties the combo's Enabled flag to the check state. Registra later reads that flag to decide
    ''' between a real id and -1.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAngoloInterno.CheckedChanged, chkAngoloEsterno.CheckedChanged, chkPareteInterna.CheckedChanged, chkPilastro.CheckedChanged, chkPavimento.CheckedChanged, chkSoffitto.CheckedChanged, chkLucernario.CheckedChanged, chkSerramento.CheckedChanged
        On Error Resume Next

        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = Nothing
        ' The sender name is lowered so it can be compared with the all-lower-case Case labels
        ' regardless of how the designer cased the control name.
        Select Case DirectCast(sender, CheckBox).Name.ToLower
            Case "chkangolointerno".ToLower
                cmb = cmbAngoloInterno
            Case "chkangoloesterno"
                cmb = cmbAngoloEsterno
            Case "chkbalcone"
            Case "chkpareteinterna"
                cmb = cmbPareteInterna
            Case "chkpilastro"
                cmb = cmbPilastro
            Case "chkserramento"
                cmb = cmbSerramento
                ' Only the window and skylight categories also have an "apply to" combo, which is
                ' enabled together with its bridge combo.
                lblApplicaA.Enabled = DirectCast(sender, CheckBox).Checked
                cmbApplicaA.Enabled = DirectCast(sender, CheckBox).Checked
            Case "chklucernario"
                cmb = cmbLucernario
                lblApplicaALucernario.Enabled = DirectCast(sender, CheckBox).Checked
                cmbApplicaALucernario.Enabled = DirectCast(sender, CheckBox).Checked
            Case "chkpavimento"
                cmb = cmbPavimento
            Case "chksoffitto"
                cmb = cmbSoffitto
        End Select
        ' An unmatched name leaves cmb as Nothing, and under On Error Resume Next the lines that
        ' use it are then passed over.
        cmb.Enabled = DirectCast(sender, CheckBox).Checked
        ' A newly enabled combo with no choice gets its first item so Controlla will accept it. On
        ' an empty combo, setting index 0 raises an error that On Error Resume Next skips, and the
        ' combo stays without a selection.
        If cmb.SelectedIndex = -1 Then
            cmb.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills either the window or the skylight "apply to" combo. Item positions are the mode codes
    ''' saved as IG_Ponti_Serramenti_modo or IG_Ponti_Lucernari_modo: 0 applies to the whole frame
    ''' perimeter, 1 to the sill (or the base for skylights), and 2 to the side reveals.
    ''' </summary>
    Private Sub initCombo(Optional ByVal lucernario As Boolean = False)
        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx

        If lucernario Then
            cmb = cmbApplicaALucernario
        Else
            cmb = cmbApplicaA
        End If

        cmb.BeginUpdate()
        cmb.Items.Add("a tutto il perimetro del serramento")
        ' Only the wording of item 1 differs between the two combos; the positions and their
        ' meanings stay the same.
        cmb.Items.Add(IIf(lucernario, "solo alla base", "solo al davanzale"))
        cmb.Items.Add("alle mazzette laterali")
        cmb.EndUpdate()
        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Reloads one bridge combo with the archive bridges that suit a location group. It adds the
    ''' PonteTermico objects themselves, so callers can read Id and PsiE from SelectedItem.
    ''' </summary>
    Private Sub MostraPonti(ByVal categoria As String, ByVal combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        ' The Enabled state is saved here and put back at the end, so a refill never changes
        ' whether the category counts as active.
        Dim enabled As Boolean = combo.Enabled
        combo.BeginUpdate()
        combo.Items.Clear()

        Dim ponti As New clCollezionePontiTermici()
        ' Bridges are read ordered by ascending id, so combo order, and therefore the default
        ' first item, follows the archive ids.
        ponti.RetrieveFromDB(pNomeDB, clCollezionePontiTermici.E_ORDINA_PONTI.id_asc, "", False, False, False)

        For i As Integer = 0 To ponti.Count - 1
            ' Each group accepts a fixed list of lower-cased bridge categories, plus any bridge
            ' whose category equals the group name itself. Categoria is lowered before comparing,
            ' so the archive's casing does not matter.
            Select Case categoria
                Case "ANGOLI INTERNI"
                    ' For example, a bridge with Categoria "Pilastri" becomes "pilastri" and
                    ' matches here, and also in the ANGOLI ESTERNI and PILASTRI groups, so it is
                    ' offered in three combos.
                    Dim selezionabile As Boolean = ponti.Item(i).Categoria.ToLower = "angolo rientrante con e senza pilastro" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete esterna con altra parete" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "angoli" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pilastri" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete con pilastro"
                    If selezionabile OrElse ponti.Item(i).Categoria.ToLower = categoria.ToLower Then
                        combo.Items.Add(ponti.Item(i))
                    End If

                Case "ANGOLI ESTERNI"
                    Dim selezionabile As Boolean = ponti.Item(i).Categoria.ToLower = "angolo sporgente con e senza pilastro" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete esterna con altra parete" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "angolo sporgente tra pareti diverse" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "angoli" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pilastri" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete con pilastro"
                    If selezionabile OrElse ponti.Item(i).Categoria.ToLower = categoria.ToLower Then
                        combo.Items.Add(ponti.Item(i))
                    End If

                Case "PILASTRI"
                    Dim selezionabile As Boolean = ponti.Item(i).Categoria.ToLower = "parete con pilastro" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pilastri"
                    If selezionabile OrElse ponti.Item(i).Categoria.ToLower = categoria.ToLower Then
                        combo.Items.Add(ponti.Item(i))
                    End If

                Case "PARETI INTERNE"
                    Dim selezionabile As Boolean = ponti.Item(i).Categoria.ToLower = "parete esterna con parete interna" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pareti interne"
                    If selezionabile OrElse ponti.Item(i).Categoria.ToLower = categoria.ToLower Then
                        combo.Items.Add(ponti.Item(i))
                    End If

                ' The SERRAMENTI group and the LUCERNARI group below accept the same category
                ' list, so windows and skylights offer the same bridges.
                Case "SERRAMENTI"
                    Dim selezionabile As Boolean = ponti.Item(i).Categoria.ToLower = "parete con serramento" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete-cassonetto" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "solaio-cassonetto" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "serramenti"
                    If selezionabile OrElse ponti.Item(i).Categoria.ToLower = categoria.ToLower Then
                        combo.Items.Add(ponti.Item(i))
                    End If

                Case "LUCERNARI"
                    Dim selezionabile As Boolean = ponti.Item(i).Categoria.ToLower = "parete con serramento" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete-cassonetto" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "solaio-cassonetto" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "serramenti"
                    If selezionabile OrElse ponti.Item(i).Categoria.ToLower = categoria.ToLower Then
                        combo.Items.Add(ponti.Item(i))
                    End If

                Case "PAVIMENTI"
                    ' The "pavimento su terreno" test appears twice in this list; the second
                    ' occurrence adds no matches.
                    Dim selezionabile As Boolean = ponti.Item(i).Categoria.ToLower = "parete verticale con solaio" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete verticale con balcone" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pavimento su terreno" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "balconi" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pavimenti" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pavimento su terreno" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pavimenti su vespaio" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete su seminterrato" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete esterna-seminterrato" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "sbalzi" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pavimenti su terreno"
                    If selezionabile OrElse ponti.Item(i).Categoria.ToLower = categoria.ToLower Then
                        combo.Items.Add(ponti.Item(i))
                    End If

                Case "SOFFITTI"
                    Dim selezionabile As Boolean = ponti.Item(i).Categoria.ToLower = "parete verticale con solaio" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete verticale con balcone" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete con copertura inclinata" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "compluvi e displuvi" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "parete con copertura piana" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "coperture" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "balconi" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "pavimenti" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "tetto piano con gronda" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "tetto piano con parapetto" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "tetto piano senza gronda" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "tetto spiovente" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "tetto spiovente con timpano" OrElse
                                                   ponti.Item(i).Categoria.ToLower = "sbalzi"
                    If selezionabile OrElse ponti.Item(i).Categoria.ToLower = categoria.ToLower Then
                        combo.Items.Add(ponti.Item(i))
                    End If

                ' Balconies accept only wall-with-balcony bridges or those categorised "balconi".
                ' initForm never requests this group.
                Case "BALCONI"
                    Select Case ponti.Item(i).Categoria.ToLower
                        Case "parete verticale con balcone", categoria.ToLower
                            combo.Items.Add(ponti.Item(i))
                    End Select

                ' A group name that matches no Case label gets every bridge in the archive,
                ' unfiltered.
                Case Else
                    combo.Items.Add(ponti.Item(i))
            End Select
        Next

        ' Items are shown through their Text property. The wide drop-down below leaves room for
        ' long bridge descriptions.
        combo.DisplayMember = "Text"
        ' The first matching bridge is preselected, so an enabled combo is never blank unless no
        ' bridge matched.
        If combo.Items.Count > 0 Then combo.SelectedIndex = 0
        combo.DropDownWidth = 600

        combo.EndUpdate()
        combo.Enabled = enabled

    End Sub

    Private Sub initForm()
        On Error Resume Next

        ' Loads the help tooltip for this wizard from the program's tooltip file, using the key
        ' string and the help-image folder.
        TipWizardPonti.SetMsgTip(Programma.File_Tooltip(), "000157_WIZARD_ponti", Programma.Folder_ImmaginiHelp())

        ' Fills all eight bridge combos that Controlla, Registra and Mostra use.
        MostraPonti("ANGOLI INTERNI", cmbAngoloInterno)
        MostraPonti("ANGOLI ESTERNI", cmbAngoloEsterno)
        MostraPonti("PILASTRI", cmbPilastro)
        MostraPonti("PAVIMENTI", cmbPavimento)
        MostraPonti("SOFFITTI", cmbSoffitto)
        MostraPonti("SERRAMENTI", cmbSerramento)
        MostraPonti("LUCERNARI", cmbLucernario)
        MostraPonti("PARETI INTERNE", cmbPareteInterna)

    End Sub

    ''' <summary>
    ''' Restores the previous wizard choices from ClGlobal.prog.Wizard: colours first, then the
    ''' checked state and selected bridge of each category, then the group name and the two apply
    ''' modes.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        ' The same saved colour goes to both the checkbox and its swatch panel. Registra reads the
        ' colour back from the panel only.
        chkAngoloEsterno.BackColor = ClGlobal.prog.Wizard.IG_Ponti_AngoliEsterni_colore
        pnlColorEsterno.BackColor = ClGlobal.prog.Wizard.IG_Ponti_AngoliEsterni_colore
        chkAngoloInterno.BackColor = ClGlobal.prog.Wizard.IG_Ponti_AngoliInterni_colore
        pnlColorInterno.BackColor = ClGlobal.prog.Wizard.IG_Ponti_AngoliInterni_colore
        chkPareteInterna.BackColor = ClGlobal.prog.Wizard.IG_Ponti_PareteInterna_colore
        pnlColorPareteInterna.BackColor = ClGlobal.prog.Wizard.IG_Ponti_PareteInterna_colore
        chkPavimento.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Pavimenti_colore
        pnlColorPavimento.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Pavimenti_colore
        chkPilastro.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Pilastri_colore
        pnlColorPilastro.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Pilastri_colore
        chkSerramento.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Serramenti_colore
        pnlColorSerrmenti.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Serramenti_colore
        chkLucernario.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Lucernari_colore
        pnlColorLucernari.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Lucernari_colore
        chkSoffitto.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Soffitti_colore
        pnlColorSoffittoCopertura.BackColor = ClGlobal.prog.Wizard.IG_Ponti_Soffitti_colore

        ' For each category, the combo is searched for the item whose Id equals the saved id. If
        ' none matches, for instance when -1 was saved for a disabled category, the checkbox and
        ' the combo's default selection are left as they are.
        Dim i As Integer
        For i = 0 To cmbAngoloInterno.Items.Count - 1
            If DirectCast(cmbAngoloInterno.Items(i), PonteTermico).Id = ClGlobal.prog.Wizard.IG_Ponti_AngoliInterni Then
                ' Checking the box first runs chk_CheckedChanged, which enables the combo. The
                ' following line then replaces its default first item with the matching index.
                chkAngoloInterno.Checked = True
                cmbAngoloInterno.SelectedIndex = i
                Exit For
            End If
        Next
        For i = 0 To cmbAngoloEsterno.Items.Count - 1
            If DirectCast(cmbAngoloEsterno.Items(i), PonteTermico).Id = ClGlobal.prog.Wizard.IG_Ponti_AngoliEsterni Then
                chkAngoloEsterno.Checked = True
                cmbAngoloEsterno.SelectedIndex = i
                Exit For
            End If
        Next
        For i = 0 To cmbPareteInterna.Items.Count - 1
            If DirectCast(cmbPareteInterna.Items(i), PonteTermico).Id = ClGlobal.prog.Wizard.IG_Ponti_PareteInterna Then
                chkPareteInterna.Checked = True
                cmbPareteInterna.SelectedIndex = i
                Exit For
            End If
        Next
        For i = 0 To cmbPilastro.Items.Count - 1
            If DirectCast(cmbPilastro.Items(i), PonteTermico).Id = ClGlobal.prog.Wizard.IG_Ponti_Pilastri Then
                chkPilastro.Checked = True
                cmbPilastro.SelectedIndex = i
                Exit For
            End If
        Next
        For i = 0 To cmbPavimento.Items.Count - 1
            If DirectCast(cmbPavimento.Items(i), PonteTermico).Id = ClGlobal.prog.Wizard.IG_Ponti_Pavimenti Then
                chkPavimento.Checked = True
                cmbPavimento.SelectedIndex = i
                Exit For
            End If
        Next
        For i = 0 To cmbSoffitto.Items.Count - 1
            If DirectCast(cmbSoffitto.Items(i), PonteTermico).Id = ClGlobal.prog.Wizard.IG_Ponti_Soffitti Then
                chkSoffitto.Checked = True
                cmbSoffitto.SelectedIndex = i
                Exit For
            End If
        Next
        For i = 0 To cmbSerramento.Items.Count - 1
            If DirectCast(cmbSerramento.Items(i), PonteTermico).Id = ClGlobal.prog.Wizard.IG_Ponti_Serramenti Then
                chkSerramento.Checked = True
                cmbSerramento.SelectedIndex = i
                Exit For
            End If
        Next

        For i = 0 To cmbLucernario.Items.Count - 1
            If DirectCast(cmbLucernario.Items(i), PonteTermico).Id = ClGlobal.prog.Wizard.IG_Ponti_Lucernari Then
                chkLucernario.Checked = True
                cmbLucernario.SelectedIndex = i
                Exit For
            End If
        Next
        ' The saved modes are used directly as indexes into the lists built by initCombo. A value
        ' outside 0–2 raises an error that On Error Resume Next skips, leaving the default first
        ' item.
        txtGruppo.Text = ClGlobal.prog.Wizard.IG_Ponti_Gruppo
        cmbApplicaA.SelectedIndex = ClGlobal.prog.Wizard.IG_Ponti_Serramenti_modo
        cmbApplicaALucernario.SelectedIndex = ClGlobal.prog.Wizard.IG_Ponti_Lucernari_modo

    End Sub

    ''' <summary>
    ''' Returns True only if at least one combo is enabled and every enabled combo has a selection.
    ''' For example, with pillars enabled and selected and windows enabled but empty, the window
    ''' check returns False even though res was already True.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next
        Dim res As Boolean

        If cmbAngoloInterno.Enabled Then
            If cmbAngoloInterno.SelectedItem Is Nothing Then Return False
            res = True
        End If
        If cmbAngoloEsterno.Enabled Then
            If cmbAngoloEsterno.SelectedItem Is Nothing Then Return False
            res = True
        End If
        If cmbPareteInterna.Enabled Then
            If cmbPareteInterna.SelectedItem Is Nothing Then Return False
            res = True
        End If
        If cmbPilastro.Enabled Then
            If cmbPilastro.SelectedItem Is Nothing Then Return False
            res = True
        End If
        If cmbSerramento.Enabled Then
            If cmbSerramento.SelectedItem Is Nothing Then Return False
            res = True
        End If
        If cmbLucernario.Enabled Then
            If cmbLucernario.SelectedItem Is Nothing Then Return False
            res = True
        End If
        If cmbPavimento.Enabled Then
            If cmbPavimento.SelectedItem Is Nothing Then Return False
            res = True
        End If
        If cmbSoffitto.Enabled Then
            If cmbSoffitto.SelectedItem Is Nothing Then Return False
            res = True
        End If
        Return res

    End Function

    ''' <summary>
    ''' Writes each category's choice into ClGlobal.prog.Wizard as a pair: the selected bridge id,
    ''' or -1 when the combo is disabled, plus the panel colour. It then saves the group name and
    ''' both apply modes. Mostra reads these same fields on the next opening.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        Dim descrizionePonte As String = cmbAngoloInterno.Text
        Dim psiE As Double = DirectCast(cmbAngoloInterno.SelectedItem, PonteTermico).PsiE

        Dim idPonte As Integer
        ' The combo's Enabled flag, set by chk_CheckedChanged, marks the category as active. A
        ' disabled category is stored as -1 even if it still shows a selection.
        If cmbAngoloInterno.Enabled Then
            idPonte = DirectCast(cmbAngoloInterno.SelectedItem, PonteTermico).Id
        Else
            idPonte = -1
        End If

        ClGlobal.prog.Wizard.IG_Ponti_AngoliInterni = idPonte
        ' The colour is saved for every category, active or not, so a chosen colour survives even
        ' when its box is unchecked.
        ClGlobal.prog.Wizard.IG_Ponti_AngoliInterni_colore = pnlColorInterno.BackColor

        If cmbAngoloEsterno.Enabled Then
            idPonte = DirectCast(cmbAngoloEsterno.SelectedItem, PonteTermico).Id
        Else
            idPonte = -1
        End If
        ClGlobal.prog.Wizard.IG_Ponti_AngoliEsterni = idPonte
        ClGlobal.prog.Wizard.IG_Ponti_AngoliEsterni_colore = pnlColorEsterno.BackColor

        If cmbPareteInterna.Enabled Then

            idPonte = DirectCast(cmbPareteInterna.SelectedItem, PonteTermico).Id
        Else
            idPonte = -1
        End If
        ClGlobal.prog.Wizard.IG_Ponti_PareteInterna = idPonte
        ClGlobal.prog.Wizard.IG_Ponti_PareteInterna_colore = pnlColorPareteInterna.BackColor

        If cmbPilastro.Enabled Then
            idPonte = DirectCast(cmbPilastro.SelectedItem, PonteTermico).Id
        Else
            idPonte = -1
        End If
        ClGlobal.prog.Wizard.IG_Ponti_Pilastri = idPonte
        ClGlobal.prog.Wizard.IG_Ponti_Pilastri_colore = pnlColorPilastro.BackColor

        If cmbSerramento.Enabled Then
            idPonte = DirectCast(cmbSerramento.SelectedItem, PonteTermico).Id
        Else
            idPonte = -1
        End If
        ClGlobal.prog.Wizard.IG_Ponti_Serramenti = idPonte
        ClGlobal.prog.Wizard.IG_Ponti_Serramenti_colore = pnlColorSerrmenti.BackColor

        If cmbLucernario.Enabled Then
            idPonte = DirectCast(cmbLucernario.SelectedItem, PonteTermico).Id
        Else
            idPonte = -1
        End If
        ClGlobal.prog.Wizard.IG_Ponti_Lucernari = idPonte
        ClGlobal.prog.Wizard.IG_Ponti_Lucernari_colore = pnlColorLucernari.BackColor


        If cmbPavimento.Enabled Then
            idPonte = DirectCast(cmbPavimento.SelectedItem, PonteTermico).Id
        Else
            idPonte = -1
        End If
        ClGlobal.prog.Wizard.IG_Ponti_Pavimenti = idPonte
        ClGlobal.prog.Wizard.IG_Ponti_Pavimenti_colore = pnlColorPavimento.BackColor

        If cmbSoffitto.Enabled Then
            idPonte = DirectCast(cmbSoffitto.SelectedItem, PonteTermico).Id
        Else
            idPonte = -1
        End If
        ClGlobal.prog.Wizard.IG_Ponti_Soffitti = idPonte
        ClGlobal.prog.Wizard.IG_Ponti_Soffitti_colore = pnlColorSoffittoCopertura.BackColor

        ' The group name is stored exactly as typed.
        ClGlobal.prog.Wizard.IG_Ponti_Gruppo = txtGruppo.Text
        ' The apply mode is saved as a Byte index (0–2) into the initCombo lists, which Mostra
        ' later restores as SelectedIndex.
        ClGlobal.prog.Wizard.IG_Ponti_Serramenti_modo = CByte(cmbApplicaA.SelectedIndex)
        ClGlobal.prog.Wizard.IG_Ponti_Lucernari_modo = CByte(cmbApplicaALucernario.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Clicking the caption toggles the checkbox, which fires chk_CheckedChanged just like clicking
    ''' the box. The label handlers that follow do the same for their own categories.
    ''' </summary>
    Private Sub lblAngolo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAngolo.Click
        chkAngoloInterno.Checked = Not chkAngoloInterno.Checked

    End Sub

    Private Sub lblAngoloEsterno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAngoloEsterno.Click
        chkAngoloEsterno.Checked = Not chkAngoloEsterno.Checked

    End Sub

    Private Sub lblPareteInterna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPareteInterna.Click
        chkPareteInterna.Checked = Not chkPareteInterna.Checked

    End Sub

    Private Sub lblPilastro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPilastro.Click
        chkPilastro.Checked = Not chkPilastro.Checked

    End Sub

    ''' <summary>
    ''' Label3, Label6, Label4 and Label7 toggle, in that order, the floor, ceiling, window and
    ''' skylight checkboxes.
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        chkPavimento.Checked = Not chkPavimento.Checked
    End Sub

    Private Sub Label6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.Click
        chkSoffitto.Checked = Not chkSoffitto.Checked
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        chkSerramento.Checked = Not chkSerramento.Checked
    End Sub

    Private Sub Label7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label7.Click
        chkLucernario.Checked = Not chkLucernario.Checked
    End Sub

    ''' <summary>
    ''' Opens a bridge calculator so the user can create bridges, then refreshes the lists. When
    ''' AbilitatoPontiTermiciFEM returns True, the call goes through Programma.Termolog_AvviaPonti;
    ''' otherwise a frm_Ponte2 dialog is shown modally and disposed when it closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcolaPonti.Click
        On Error Resume Next
        If AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) = True Then
            Programma.Termolog_AvviaPonti("", ClGlobal.folderTemp, ClGlobal.File_DB, True)
        Else
            Dim win As New frm_Ponte2(ClGlobal.prog, 0, True, False, ClGlobal.folderTemp, True)
            win.ShowDialog()
            win.Dispose()
        End If

        ' initForm refills every combo and MostraPonti selects item 0 again. Mostra is not rerun,
        ' so earlier selections are replaced by the first matching bridge while the checkboxes and
        ' Enabled flags stay as they were.
        initForm()

    End Sub

    ''' <summary>
    ''' Shared handler for the eight colour swatches. It shows a colour picker and applies the
    ''' choice to the clicked panel and to its matching checkbox.
    ''' </summary>
    Private Sub pnlColorInterno_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pnlColorInterno.Click, pnlColorEsterno.Click, pnlColorPareteInterna.Click, pnlColorPavimento.Click, pnlColorPilastro.Click, pnlColorSerrmenti.Click, pnlColorLucernari.Click, pnlColorSoffittoCopertura.Click
        Dim cc As New ColorDialog
        ' Cancelling the picker leaves both the panel and the checkbox colour unchanged.
        If cc.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' The panel holds the colour that Registra saves; the checkbox colour set below only
        ' mirrors it on screen.
        DirectCast(sender, Panel).BackColor = cc.Color
        Select Case True
            Case sender Is pnlColorEsterno
                chkAngoloEsterno.BackColor = cc.Color
            Case sender Is pnlColorInterno
                chkAngoloInterno.BackColor = cc.Color
            Case sender Is pnlColorPareteInterna
                chkPareteInterna.BackColor = cc.Color
            Case sender Is pnlColorPavimento
                chkPavimento.BackColor = cc.Color
            Case sender Is pnlColorPilastro
                chkPilastro.BackColor = cc.Color
            Case sender Is pnlColorSerrmenti
                chkSerramento.BackColor = cc.Color
            Case sender Is pnlColorLucernari
                chkLucernario.BackColor = cc.Color
            Case sender Is pnlColorSoffittoCopertura
                chkSoffitto.BackColor = cc.Color
        End Select
    End Sub
End Class
