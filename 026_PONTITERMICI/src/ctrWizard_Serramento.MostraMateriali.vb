' Runs the window-frame step of the wizard. Sill-type and insulation combo changes show, hide or
' enable the matching inputs, and then ImmaginiSerramento redraws the section picture from Tipo,
' the sill index and the insulation index. The Mostra* methods fill each material combo through
' frmWizard.MostraMaterialiInCombo, passing a default id from iMaterialiDefault and a list of
' integer codes. The star button on each combo writes the selected id back into iMaterialiDefault
' and saves it through frmMain. The glass combo's two buttons open the archive through
' ctrWizard_Strutture, reload the opache and refill the combo.
#Region "Imports"

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra
#End Region

Partial Public Class ctrWizard_Serramento
    Inherits System.Windows.Forms.UserControl

#Region "Routines"

    ''' <summary>
    ''' Only enables or disables the box-insulation label, combo and thickness field; whether they
    ''' are shown at all is decided by CassonettoVisibile.
    ''' </summary>
    Private Sub chkCassonettoIsolato_CheckedChanged(sender As Object, e As EventArgs) Handles chkCassonettoIsolato.CheckedChanged

        label65.Enabled = chkCassonettoIsolato.Checked
        label66.Enabled = chkCassonettoIsolato.Checked
        cmbCassonettoIsolante.Enabled = chkCassonettoIsolato.Checked
        txtCassonettoSIso.Enabled = chkCassonettoIsolato.Checked

    End Sub

    ''' <summary>
    ''' Although named for a checkbox, this handles the sill-type combo. Index 0 hides all sill
    ''' inputs, index 1 shows the single sill row, and index 2 shows both inner and outer rows and
    ''' locks the frame position.
    ''' </summary>
    Private Sub chkSogliaSerramento_CheckedChanged(sender As Object, e As EventArgs) Handles cmbTipoDavanzale.SelectedIndexChanged

        ' Layout stays suspended until after the picture refresh, so the panel lays out once
        ' instead of after every visibility change.
        TableLayoutPanel4.SuspendLayout()

        ' nel caso di tipo serramento abbiamo 3 casi
        Label2.Text = IIf(cmbTipoDavanzale.SelectedIndex <= 1, My.Resources.Materiale, My.Resources.Interno)
        If cmbTipoDavanzale.SelectedIndex = 2 Then
            Label5.Visible = True

            Label11.Visible = True
            Label18.Visible = True

            txtSSogliaEsterno.Visible = True
            cmbMatSogliaEst.Visible = True


        Else
            Label5.Visible = False
            Label11.Visible = False
            Label18.Visible = False
            txtSSogliaEsterno.Visible = False
            cmbMatSogliaEst.Visible = False


        End If
        If cmbTipoDavanzale.SelectedIndex >= 1 Then
            Label2.Visible = True
            Label6.Visible = True
            Label7.Visible = True
            txtSSoglia.Visible = True
            cmbMatSoglia.Visible = True
        Else
            Label2.Visible = False
            Label6.Visible = False
            Label7.Visible = False
            txtSSoglia.Visible = False
            cmbMatSoglia.Visible = False

        End If

        ' At index 0 these controls are already hidden, and they are disabled as well. Label18 is
        ' enabled for any index above 0 but is visible only at index 2.
        cmbMatSoglia.Enabled = cmbTipoDavanzale.SelectedIndex > 0
        Label2.Enabled = cmbTipoDavanzale.SelectedIndex > 0
        Label6.Enabled = cmbTipoDavanzale.SelectedIndex > 0
        Label7.Enabled = cmbTipoDavanzale.SelectedIndex > 0
        Label18.Enabled = cmbTipoDavanzale.SelectedIndex > 0
        txtSSoglia.Enabled = cmbTipoDavanzale.SelectedIndex > 0

        ' Index 2 is the third item added by InitForm (centre alignment), and the user cannot
        ' change it. Other indices unlock the combo but keep whatever position was last set.
        If cmbTipoDavanzale.SelectedIndex = 2 Then
            cmbPosizioneTelaioSerramento.SelectedIndex = 2
            cmbPosizioneTelaioSerramento.Enabled = False
        Else
            cmbPosizioneTelaioSerramento.Enabled = True
        End If

        ' The drawing depends on the sill index, so it must be redrawn after every change here.
        ImmaginiSerramento()
        TableLayoutPanel4.ResumeLayout()

    End Sub

    Private Sub chkIsolamentoSerramento_CheckedChanged(sender As Object, e As EventArgs) Handles cmbTipoIsolamento.SelectedIndexChanged

        ' With Resume Next, a failing line is skipped, so ResumeLayout further down still runs.
        On Error Resume Next

        TableLayoutPanel4.SuspendLayout()

        Dim bIsolato As Boolean
        ' Only index 1 counts as insulated. Indices 0, 2 and -1 hide every insulation input.
        bIsolato = cmbTipoIsolamento.SelectedIndex = 1

        cmbIsolanteSerramento.Visible = bIsolato
        Label12.Visible = bIsolato
        Label20.Visible = bIsolato
        Label19.Visible = bIsolato
        txtSpessoreIsolanteSerramento.Visible = bIsolato
        txtLArghezzaIsolanteSerramento.Visible = bIsolato
        chkSottoDav.Visible = bIsolato
        ImmaginiSerramento()

        TableLayoutPanel4.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Edit button: takes the glass id from the selected node's Tag, opens the archive on that id,
    ''' reloads only that record, then refills the combo. If no node is selected, the Tag read
    ''' fails, IdOpaca stays 0, and RinnovaArchivio(0) reloads all opache.
    ''' </summary>
    Private Sub cmbVetroSerramento_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbVetroSerramento.ButtonCustomClick

        On Error Resume Next
        Dim IdOpaca As Integer = CType(cmbVetroSerramento.SelectedNode.Tag, Integer)
        ctrWizard_Strutture.AvviaArchivio(nomeDB, False, IdOpaca, 0, True)
        RinnovaArchivio(IdOpaca)
        ctrWizard_Strutture.MostraOpache(cmbVetroSerramento, cmbVetroSerramento.Tag, pOpache, False, False, False)

    End Sub

    ''' <summary>
    ''' New button: the archive is opened in creation mode with id 0. The new record's id is not
    ''' known here, so RinnovaArchivio is called with no id to reload every opaca before the combo
    ''' is refilled.
    ''' </summary>
    Private Sub cmbVetroSerramento_ButtonCustom2Click(sender As Object, e As EventArgs) Handles cmbVetroSerramento.ButtonCustom2Click

        On Error Resume Next

        ctrWizard_Strutture.AvviaArchivio(nomeDB, True, 0, 7, True)
        RinnovaArchivio()
        ctrWizard_Strutture.MostraOpache(cmbVetroSerramento, cmbVetroSerramento.Tag, pOpache, False, False, False)

    End Sub

    ''' <summary>
    ''' Picks the section drawing. A box case always shows the box picture. Otherwise Tipo chooses
    ''' the set (0 ser, 1 maz, 2 sop), the sill index chooses picture 1 to 3, and picture 4 of the
    ''' same set goes to the insulation panel. For example, Tipo 1 with sill index 2 gives maz3 and
    ''' maz4.
    ''' </summary>
    Public Sub ImmaginiSerramento()

        On Error Resume Next

        ' se è un cassonetto sempre mezzeria

        If IsCassonetto Then

            ' Exiting here also skips the insulation-panel visibility line at the end, so for a
            ' box that panel keeps its previous visibility.
            PanelImgSerramento.BackgroundImage = My.Resources.cassonetto2

            Exit Sub

        End If

        ' caso 0 lato interno sul lato serramento
        ' caso 1 lato interno centrato
        ' caso 2 lato interno a filo muro
        Select Case Tipo
            Case 0
                ' A sill index of -1 matches no case and leaves the main picture as it was, while
                ' the insulation picture is still replaced.
                Select Case cmbTipoDavanzale.SelectedIndex
                    Case 0
                        PanelImgSerramento.BackgroundImage = My.Resources.ser1
                    Case 1
                        PanelImgSerramento.BackgroundImage = My.Resources.ser2
                    Case 2
                        PanelImgSerramento.BackgroundImage = My.Resources.ser3
                End Select

                PanelingIsolamento.BackgroundImage = My.Resources.ser4

                ' Only Tipo 0 without IsVelux gets the "Davanzale" wording; every other
                ' combination sets the "Rivestimento" texts. A Tipo outside 0 to 2 leaves both
                ' texts and both pictures unchanged.
                If IsVelux Then
                    ComboItem1.Text = "Rivestimento continuo e telaio in appoggio"
                    ComboItem2.Text = "Contro-rivestimento in battuta sul telaio"
                Else
                    ComboItem1.Text = "Davanzale continuo e telaio in appoggio"
                    ComboItem2.Text = "Contro-davanzale in battuta sul telaio"
                End If

            Case 1
                Select Case cmbTipoDavanzale.SelectedIndex
                    Case 0
                        PanelImgSerramento.BackgroundImage = My.Resources.maz1
                    Case 1
                        PanelImgSerramento.BackgroundImage = My.Resources.maz2
                    Case 2
                        PanelImgSerramento.BackgroundImage = My.Resources.maz3

                End Select
                PanelingIsolamento.BackgroundImage = My.Resources.maz4

                If IsVelux Then
                    ComboItem1.Text = "Rivestimento continuo e telaio in appoggio"
                    ComboItem2.Text = "Contro-rivestimento in battuta sul telaio"
                Else
                    ComboItem1.Text = "Rivestimento continuo e telaio in appoggio"
                    ComboItem2.Text = "Contro-rivestimento in battuta sul telaio"

                End If

            Case 2

                Select Case cmbTipoDavanzale.SelectedIndex
                    Case 0
                        PanelImgSerramento.BackgroundImage = My.Resources.sop1
                    Case 1
                        PanelImgSerramento.BackgroundImage = My.Resources.sop2
                    Case 2
                        PanelImgSerramento.BackgroundImage = My.Resources.sop3
                End Select
                PanelingIsolamento.BackgroundImage = My.Resources.sop4
                If IsVelux Then
                    ComboItem1.Text = "Rivestimento continuo e telaio in appoggio"
                    ComboItem2.Text = "Contro-rivestimento in battuta sul telaio"
                Else
                    ComboItem1.Text = "Rivestimento continuo e telaio in appoggio"
                    ComboItem2.Text = "Contro-rivestimento in battuta sul telaio"
                End If

        End Select

        ' Any insulation index above 0 shows the drawing, while the input fields are shown only
        ' for index 1.
        PanelingIsolamento.Visible = cmbTipoIsolamento.SelectedIndex > 0

    End Sub

    ''' <summary>
    ''' Sets button images and tooltips first, then fills the position list, and sets initial
    ''' selections last. Setting cmbTipoIsolamento and cmbTipoDavanzale raises their handlers only
    ''' if the index actually changes.
    ''' </summary>
    Private Sub InitForm()

        cmbMaterialeTelaioSerramento.ButtonCustom.Image = My.Resources.preferiti_16
        cmbMaterialeTelaioSerramento.ButtonCustom.Visible = True

        cmbMatSoglia.ButtonCustom.Image = My.Resources.preferiti_16
        cmbMatSoglia.ButtonCustom.Visible = True

        cmbMatSogliaEst.ButtonCustom.Image = My.Resources.preferiti_16
        cmbMatSogliaEst.ButtonCustom.Visible = True

        cmbMatTrave.ButtonCustom.Image = My.Resources.preferiti_16
        cmbMatTrave.ButtonCustom.Visible = True

        cmbMatTaglio.ButtonCustom.Image = My.Resources.preferiti_16
        cmbMatTaglio.ButtonCustom.Visible = True

        cmbCassonettoMateriale.ButtonCustom.Image = My.Resources.preferiti_16
        cmbCassonettoMateriale.ButtonCustom.Visible = True

        cmbCassonettoIsolante.ButtonCustom.Image = My.Resources.preferiti_16
        cmbCassonettoIsolante.ButtonCustom.Visible = True

        cmbCassonettoAria.ButtonCustom.Image = My.Resources.preferiti_16
        cmbCassonettoAria.ButtonCustom.Visible = True

        cmbMaterialeTelaioSerramento.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbMatSoglia.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbMatSogliaEst.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbMatTrave.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbMatTaglio.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbCassonettoMateriale.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbCassonettoIsolante.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbCassonettoAria.ButtonCustom.Tooltip = "Imposta questa scelta come default"

        cmbPosTrave.SelectedIndex = 0

        ' Lock and unlock icons replace the standard check marks on the two lock checkboxes.
        chkSottoDav.CheckBoxImageChecked = My.Resources.lock_16
        chkSottoDav.CheckBoxImageUnChecked = My.Resources.unlock_16

        chkLBloccata.CheckBoxImageChecked = My.Resources.lock_16
        chkLBloccata.CheckBoxImageUnChecked = My.Resources.unlock_16


        ' On the glass combo, ButtonCustom edits the selected record and ButtonCustom2 creates a
        ' new one, matching the two click handlers above.
        cmbVetroSerramento.ButtonCustom.Image = My.Resources.modifica_16
        cmbVetroSerramento.ButtonCustom2.Image = My.Resources.nuovo_
        cmbVetroSerramento.ButtonCustom.Visible = True
        cmbVetroSerramento.ButtonCustom.Tooltip = My.Resources.Modifica_questo_elemento
        cmbVetroSerramento.ButtonCustom2.Image = My.Resources.nuovo_
        cmbVetroSerramento.ButtonCustom2.Visible = True
        cmbVetroSerramento.ButtonCustom2.Tooltip = My.Resources.Crea_un_nuovo_elemento

        ' The order of these items fixes the indices: 0 exterior, 1 interior, 2 centre. The sill
        ' handler relies on index 2.
        cmbPosizioneTelaioSerramento.Items.AddRange(New String() {My.Resources.Serramento_allineato_all_ester, My.Resources.Serramento_allineato_all_inter, My.Resources.Serramento_allineato_al_centro})
        cmbPosizioneTelaioSerramento.SelectedIndex = 2
        ' Recolours the three tree dropdowns with the same helper settings.
        helper.advTree_SistemaColori(cmbVetroSerramento.AdvTree, False, False, 3)
        helper.advTree_SistemaColori(cmbIsolanteSerramento.AdvTree, False, False, 3)
        helper.advTree_SistemaColori(cmbMaterialeTelaioSerramento.AdvTree, False, False, 3)

        ' With the sill index at 0, its handler hides the sill rows and draws the matching
        ' picture.
        cmbTipoIsolamento.SelectedIndex = 0
        cmbTipoDavanzale.SelectedIndex = 0

    End Sub

    Public Sub New_Load()

    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    ''' <summary>
    ''' The frame and box material combos share DefaultLegno, so a star click on either one changes
    ''' the default for both.
    ''' </summary>
    Public Sub MostraMaterialiTelaio(pmateriali As clCollezioneMateriali)

        frmWizard.MostraMaterialiInCombo(cmbMaterialeTelaioSerramento, pmateriali, iMaterialiDefault.DefaultLegno,
                                         New List(Of Integer)(New Integer() {2, 4, 7, 17, 31, 99}))

    End Sub

    Public Sub MostraMaterialiCassonetto(pmateriali As clCollezioneMateriali)

        frmWizard.MostraMaterialiInCombo(cmbCassonettoMateriale, pmateriali, iMaterialiDefault.DefaultLegno,
                                         New List(Of Integer)(New Integer() {2, 4, 7, 17, 31, 99}))

    End Sub

    ''' <summary>
    ''' Air combo, with its own default and code list.
    ''' </summary>
    Public Sub MostraMaterialiAria(pmateriali As clCollezioneMateriali)

        frmWizard.MostraMaterialiInCombo(cmbCassonettoAria, pmateriali, iMaterialiDefault.DefaultAria,
                                         New List(Of Integer)(New Integer() {10, 24, 27, 28, 29, 102})) '  Arie

    End Sub

    ''' <summary>
    ''' Both sills are filled from DefaultMarmo with the same codes. Only cmbMatSoglia is then
    ''' passed to MostraMaterialiInComboMettiAssente, so the outer sill combo is left as filled.
    ''' </summary>
    Public Sub MostraMaterialiSoglia(pmateriali As clCollezioneMateriali)

        frmWizard.MostraMaterialiInCombo(cmbMatSoglia, pmateriali, iMaterialiDefault.DefaultMarmo,
                                         New List(Of Integer)(New Integer() {3, 4, 8, 9, 31, 99})) 'Marmo

        frmWizard.MostraMaterialiInCombo(cmbMatSogliaEst, pmateriali, iMaterialiDefault.DefaultMarmo,
                                         New List(Of Integer)(New Integer() {3, 4, 8, 9, 31, 99})) 'Marmo
        frmWizard.MostraMaterialiInComboMettiAssente(cmbMatSoglia)

    End Sub

    ''' <summary>
    ''' The insulant and thermal-break combos use the same code list but separate defaults, so each
    ''' keeps its own preselection.
    ''' </summary>
    Public Sub MostraIsolanti(pmateriali As clCollezioneMateriali)

        frmWizard.MostraMaterialiInCombo(cmbIsolanteSerramento, pmateriali, iMaterialiDefault.DefaultIsolante,
                                         New List(Of Integer)(New Integer() {5, 6, 7, 12, 15, 17, 23, 35}))

        frmWizard.MostraMaterialiInCombo(cmbMatTaglio, pmateriali, iMaterialiDefault.DefaultIsolanteTaglio,
                                         New List(Of Integer)(New Integer() {5, 6, 7, 12, 15, 17, 23, 35}))

    End Sub

    Public Sub MostraIsolantiCassonetto(pmateriali As clCollezioneMateriali)

        frmWizard.MostraMaterialiInCombo(cmbCassonettoIsolante, pmateriali, iMaterialiDefault.DefaultIsolante, New List(Of Integer) _
                                         (New Integer() {5, 6, 7, 12, 15, 17, 23, 35}))

    End Sub

    ''' <summary>
    ''' Filled with opache of type VETRO. The glass button handlers refill the combo using
    ''' cmbVetroSerramento.Tag as the type, so the value in Tag decides what they show.
    ''' </summary>
    Public Sub MostraVetri()

        ctrWizard_Strutture.MostraOpache(cmbVetroSerramento, Opaca.E_TIPO.VETRO, pOpache, False, False, False)

    End Sub

    ''' <summary>
    ''' The beam combo is filled like the sill ones but without code 31.
    ''' </summary>
    Public Sub MostraMaterialiTrave(ByVal pMateriali As clCollezioneMateriali)

        frmWizard.MostraMaterialiInCombo(cmbMatTrave, pMateriali, iMaterialiDefault.DefaultCls, New List(Of Integer)( _
                                         New Integer() {3, 4, 8, 9, 99})) ' Cls

    End Sub

    ''' <summary>
    ''' An id of 0 loads every opaca from the database for the current project; any other id reloads
    ''' just that record. The wait cursor is set around the load.
    ''' </summary>
    Private Sub RinnovaArchivio(Optional id As Integer = 0)

        On Error Resume Next

        ' Thanks to Resume Next, an error while loading still reaches the line that restores the
        ' arrow cursor.
        Cursor = Cursors.WaitCursor

        If id = 0 Then
            ' Carica in memoria tutte le opache
            opacheRetrieveFromDB(nomeDB, ClGlobal.prog)
        Else
            relaodOpaca(id, "")
        End If

        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Shows or hides every beam-related control as one group.
    ''' </summary>
    Public Sub ArchiTraveVisibile(Visible As Boolean)

        chkLBloccata.Visible = Visible
        Label13.Visible = Visible
        Label14.Visible = Visible
        Label15.Visible = Visible
        Label16.Visible = Visible
        Label17.Visible = Visible
        txtHTrave.Visible = Visible
        txtLTrave.Visible = Visible
        cmbMatTrave.Visible = Visible
        cmbPosTrave.Visible = Visible
    End Sub

    ''' <summary>
    ''' Shows or hides the box controls as one group. Enabling of the insulation sub-fields stays
    ''' with chkCassonettoIsolato.
    ''' </summary>
    Public Sub CassonettoVisibile(ByVal visibile As Boolean)

        Label10.Visible = visibile
        Label61.Visible = visibile
        Label62.Visible = visibile
        Label63.Visible = visibile
        Label64.Visible = visibile
        Label65.Visible = visibile
        Label66.Visible = visibile
        Label67.Visible = visibile
        Label68.Visible = visibile

        cmbCassonettoAria.Visible = visibile
        cmbCassonettoIsolante.Visible = visibile
        cmbCassonettoMateriale.Visible = visibile
        txtCassonettoH.Visible = visibile
        txtCassonettoL.Visible = visibile
        txtCassonettoS.Visible = visibile
        txtCassonettoSIso.Visible = visibile
        chkCassonettoIsolato.Visible = visibile

    End Sub

    ''' <summary>
    ''' True removes the third sill option, false adds it back. Checking the count (3 before
    ''' removing, 2 before adding) means repeated calls with the same value do nothing.
    ''' </summary>
    Public Sub TrasformaPerCassonetto(ByVal valore As Boolean)
        If valore Then
            If cmbTipoDavanzale.Items.Count = 3 Then
                cmbTipoDavanzale.Items.RemoveAt(2)
            End If
        Else
            If cmbTipoDavanzale.Items.Count = 2 Then
                cmbTipoDavanzale.Items.Add(New DevComponents.Editors.ComboItem("Contro-davanzale in battuta sul telaio"))
            End If
        End If

    End Sub

#End Region


    ''' <summary>
    ''' Shared star-button handler: it stores the selected node's id as the default for that combo's
    ''' material family and saves the defaults. The id is read from the node Tag, and no selection
    ''' or an id of 0 or below leaves the defaults untouched.
    ''' </summary>
    Private Sub cmbMaterialeTelaioSerramento_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbMaterialeTelaioSerramento.ButtonCustomClick, cmbMatSoglia.ButtonCustomClick, cmbCassonettoAria.ButtonCustomClick, cmbCassonettoMateriale.ButtonCustomClick, cmbCassonettoIsolante.ButtonCustomClick, cmbMatSogliaEst.ButtonCustomClick, cmbMatTrave.ButtonCustomClick, cmbMatTaglio.ButtonCustomClick


        On Error Resume Next

        ' Safe to cast because every event listed in Handles comes from a ComboTree.
        Dim cmb As DevComponents.DotNetBar.Controls.ComboTree = CType(sender, DevComponents.DotNetBar.Controls.ComboTree)
        If cmb.SelectedNode Is Nothing Then Exit Sub
        Dim idDefault As Integer = CType(cmb.SelectedNode.Tag, Integer)
        If idDefault > 0 Then
            ' Select Case True runs the first branch whose sender test matches. Box insulant and
            ' frame insulant share DefaultIsolante, box material and frame share DefaultLegno, and
            ' both sills share DefaultMarmo.
            Select Case True
                Case sender Is cmbCassonettoAria
                    iMaterialiDefault.DefaultAria = idDefault
                Case sender Is cmbCassonettoIsolante
                    iMaterialiDefault.DefaultIsolante = idDefault
                Case sender Is cmbCassonettoMateriale
                    iMaterialiDefault.DefaultLegno = idDefault
                Case sender Is cmbIsolanteSerramento
                    iMaterialiDefault.DefaultIsolante = idDefault
                Case sender Is cmbMatTaglio
                    iMaterialiDefault.DefaultIsolanteTaglio = idDefault
                Case sender Is cmbMaterialeTelaioSerramento
                    iMaterialiDefault.DefaultLegno = idDefault
                Case sender Is cmbMatSoglia
                    iMaterialiDefault.DefaultMarmo = idDefault
                Case sender Is cmbMatSogliaEst
                    iMaterialiDefault.DefaultMarmo = idDefault
                Case sender Is cmbMatTrave
                    iMaterialiDefault.DefaultCls = idDefault
            End Select
            ' Defaults are saved only when a valid id was assigned above.
            frmMain.SalvaDefaultMateriali()
        End If

    End Sub

End Class
