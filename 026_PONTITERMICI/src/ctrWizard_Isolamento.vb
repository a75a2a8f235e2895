''' <summary>
''' A wizard user control that edits up to two insulation layers, and exposes them as properties
''' that read and write the form controls directly, so it keeps no copy of the values. Setting Tipo
''' runs Mostra, which switches the labels and hides or shows the wrap and position options for the
''' wall layout or the corner layout. The checkbox and wrap-combo events first run AbilitaIsolamento
''' to enable or disable the dependent controls, and then run ImmaginiIsolamento to place the
''' preview panel and choose its image. MostraMaterialiIsolamento must fill the material trees
''' before the idIsolante setters can find a node. The star button on either tree stores the
''' selected material as the global default insulation.
''' </summary>
Public Class ctrWizard_Isolamento
#Region "VARIABILI"

#End Region

#Region "PROPRIETA'"

    ''' <summary>
    ''' PareteConPilastro shows the position and wrap options and puts the preview panel low and
    ''' wide; Angolo hides those options and moves the panel to the upper right.
    ''' </summary>
    Public Enum E_TIPO
        PareteConPilastro
        Angolo
    End Enum

    ''' <summary>
    ''' The material combo change handler reads this list at the combo's SelectedIndex minus one;
    ''' with an empty or short list the lookup error is suppressed and the thickness stays
    ''' unchanged.
    ''' </summary>
    Public Property pElencoSpessori As New List(Of Double)

    Dim pTipo As E_TIPO
    ''' <summary>
    ''' The setter refreshes only the labels and visibility through Mostra; the enabled state and
    ''' the preview image change on the next checkbox or combo event.
    ''' </summary>
    Public Property Tipo As E_TIPO
        Get
            Return pTipo
        End Get
        Set(value As E_TIPO)
            pTipo = value
            Mostra()
        End Set
    End Property

    Property Modificato As Boolean

    ''' <summary>
    ''' The state of the first layer lives in the checkbox itself, so setting this to a different
    ''' value also fires the CheckedChanged handler and the enable and preview logic that follows
    ''' it.
    ''' </summary>
    Property Isolato As Boolean
        Get
            Return chkIsolamento1.Checked
        End Get
        Set(ByVal value As Boolean)
            chkIsolamento1.Checked = value
        End Set
    End Property

    Property IsolatoAbilitato As Boolean
        Get
            Return chkIsolamento1.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkIsolamento1.Enabled = value
        End Set
    End Property

    Property IsolatoAltroAbilitato As Boolean
        Get
            Return chkIsolamento2.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkIsolamento2.Enabled = value
        End Set
    End Property


    ''' <summary>
    ''' The second layer is cleared whenever the first is unchecked, or whenever the first layer's
    ''' wrap is set above zero.
    ''' </summary>
    Property IsolatoAltro As Boolean
        Get
            Return chkIsolamento2.Checked
        End Get
        Set(ByVal value As Boolean)
            chkIsolamento2.Checked = value
        End Set
    End Property

    Property sIsolante1 As Double
        Get
            Return txtSIso1.Value
        End Get
        Set(ByVal value As Double)
            txtSIso1.Value = value
        End Set
    End Property

    Property sIsolante2 As Double
        Get
            Return txtSIso2.Value
        End Get
        Set(ByVal value As Double)
            txtSIso2.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Index 0 is the exterior item and 1 the interior item, following the order in which InitForm
    ''' adds them.
    ''' </summary>
    Property posizioneIsolante1 As Integer
        Get
            Return cmbPosizioneIsolante1.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbPosizioneIsolante1.SelectedIndex = value
        End Set
    End Property


    ''' <summary>
    ''' Index 0 is insulation only, 1 a full wrap and 2 a partial wrap, following the InitForm
    ''' order; setting this from code also fires the wrap combo handler.
    ''' </summary>
    Property fasciaturaIsolante1 As Integer
        Get
            Return cmbfasciatura1.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbfasciatura1.SelectedIndex = value
        End Set
    End Property

    Property fasciaturaIsolante2 As Integer
        Get
            Return cmbfasciatura2.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbfasciatura2.SelectedIndex = value
        End Set
    End Property

    Property Lfasciatura1 As Double
        Get
            Return txtLFasciatura1.Value
        End Get
        Set(ByVal value As Double)
            txtLFasciatura1.Value = value
        End Set
    End Property

    Property Lfasciatura2 As Double
        Get
            Return txtLFasciatura2.Value
        End Get
        Set(ByVal value As Double)
            txtLFasciatura2.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns -1 when nothing is selected and otherwise the node Tag. The setter clears
    ''' the selection and scans only the top-level nodes, then selects the first node whose Tag
    ''' matches; if none matches, nothing stays selected.
    ''' </summary>
    Property idIsolante1 As Integer
        Get
            If cmbIsolante1.SelectedNode Is Nothing Then Return -1
            Return cmbIsolante1.SelectedNode.Tag
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbIsolante1.SelectedNode = Nothing
            For i As Integer = 0 To cmbIsolante1.Nodes.Count - 1
                If cmbIsolante1.Nodes(i).Tag = value Then
                    cmbIsolante1.SelectedNode = cmbIsolante1.Nodes(i)
                    Exit For
                End If
            Next

        End Set
    End Property

    ''' <summary>
    ''' The -2 sentinel is what cmbIsolante1_SelectedIndexChanged tests with idx &lt; 0 to decide
    ''' whether to look up a default thickness.
    ''' </summary>
    Property idIsolante2 As Integer
        Get
            If cmbIsolante2.SelectedNode Is Nothing Then Return -2
            Return cmbIsolante2.SelectedNode.Tag
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbIsolante2.SelectedNode = Nothing
            For i As Integer = 0 To cmbIsolante2.Nodes.Count - 1
                If cmbIsolante2.Nodes(i).Tag = value Then
                    cmbIsolante2.SelectedNode = cmbIsolante2.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property


#End Region

#Region "EVENTI"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' InitForm must run after InitializeComponent, because it configures controls that the
        ' designer code creates.
        InitForm()
    End Sub

    ''' <summary>
    ''' Either tree's star button lands here; only a positive node Tag is stored, and because both
    ''' trees read the same global default, a choice made in one also becomes the preselection for
    ''' the other on the next fill.
    ''' </summary>
    Private Sub cmbMaterialeTelaioSerramento_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIsolante1.ButtonCustomClick, cmbIsolante2.ButtonCustomClick
        On Error Resume Next
        With CType(sender, DevComponents.DotNetBar.Controls.ComboTree)
            If .SelectedNode Is Nothing Then Return
            Dim idMat As Integer = .SelectedNode.Tag
            If idMat > 0 Then
                TERMOLOG.Archivi.Globale.iMaterialiDefault.DefaultIsolante = idMat
                frmMain.SalvaDefaultMateriali()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Both checkboxes share this handler. When the first box is unchecked, clearing IsolatoAltro
    ''' fires this handler again for the second box, so the enabling runs again with the updated
    ''' state before the image is refreshed.
    ''' </summary>
    Private Sub chkIsolamento1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsolamento1.CheckedChanged, chkIsolamento2.CheckedChanged
        On Error Resume Next
        ' Abilita pannello Isolamento
        AbilitaIsolamento()
        If sender Is chkIsolamento1 Then
            If Not Isolato Then
                IsolatoAltro = False
            End If
        End If

        ImmaginiIsolamento()

    End Sub

    ''' <summary>
    ''' This acts only while the second tree has no selection; for example, SelectedIndex 3 gives
    ''' idx 2, so sIsolante1 takes pElencoSpessori(2), while index 0 leaves the thickness unchanged.
    ''' </summary>
    Private Sub cmbIsolante1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbIsolante1.SelectedIndexChanged, cmbIsolante2.SelectedIndexChanged
        On Error Resume Next
        Dim idx As Integer = idIsolante2
        If idx < 0 Then
            idx = sender.SelectedIndex - 1
            If idx < 0 Then

            Else
                sIsolante1 = pElencoSpessori(idx)
            End If
        End If

    End Sub

    ''' <summary>
    ''' After AbilitaIsolamento runs, a first-layer wrap above zero clears and locks the second
    ''' layer; otherwise, and for any change of the second wrap combo, the second checkbox is
    ''' enabled exactly when the first layer is on.
    ''' </summary>
    Private Sub cmbRisvolto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbfasciatura1.SelectedIndexChanged, cmbfasciatura2.SelectedIndexChanged
        On Error Resume Next
        ' Abilita pannello Isolamento
        AbilitaIsolamento()
        If sender Is cmbfasciatura1 Then
            If fasciaturaIsolante1 > 0 Then
                IsolatoAltro = False
                chkIsolamento2.Enabled = False
            Else
                chkIsolamento2.Enabled = Isolato
            End If
        Else
            chkIsolamento2.Enabled = Isolato
        End If

        ImmaginiIsolamento()

    End Sub

#End Region

#Region "METODI"

    ''' <summary>
    ''' Items are added before SelectedIndex is set to 0, because setting the index on an empty
    ''' combo would fail; errors here are suppressed, so a missing resource leaves a control
    ''' unconfigured instead of stopping construction.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        ' -----------------------------------------------
        ' Carica comandi opzioni
        ' -----------------------------------------------

        ' Setta pulsanti comboBox 

        cmbIsolante1.ButtonCustom.Image = My.Resources.Resources.preferiti_16
        cmbIsolante1.ButtonCustom.Visible = True
        cmbIsolante2.ButtonCustom.Image = My.Resources.Resources.preferiti_16
        cmbIsolante2.ButtonCustom.Visible = True

        cmbIsolante1.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbIsolante2.ButtonCustom.Tooltip = "Imposta questo materiale come default"


        ' Setta i testi
        chkIsolamento1.Text = My.Resources.Pilastro_isolato
        lblS1.Text = My.Resources.Spessore_isolante_S1
        lblS2.Text = My.Resources.Spessore_isolante_2


        '
        cmbPosizioneIsolante1.Items.AddRange(New String() {My.Resources.Esterno,
                                                          My.Resources.Interno})
        posizioneIsolante1 = 0

        '
        cmbfasciatura1.Items.AddRange(New String() {My.Resources.Isolamento,
                                                    My.Resources.Risvolto_completo,
                                                    My.Resources.Risvolto_parziale})
        ' Setting the index here already fires cmbRisvolto_SelectedIndexChanged during
        ' construction, while Tipo still has its default value.
        fasciaturaIsolante1 = 0
        '
        cmbfasciatura2.Items.AddRange(New String() {My.Resources.Isolamento,
                                                    My.Resources.Risvolto_completo,
                                                    My.Resources.Risvolto_parziale})
        fasciaturaIsolante2 = 0


        TERMOLOG.Archivi.helper.advTree_SistemaColori(cmbIsolante1.AdvTree, False, False, 3)
        TERMOLOG.Archivi.helper.advTree_SistemaColori(cmbIsolante2.AdvTree, False, False, 3)

    End Sub


    Public Sub New_Load()

    End Sub


    ''' <summary>
    ''' Both layouts use the same checkbox text; only the S1 label differs, and the wrap and
    ''' position controls are visible only in the wall layout.
    ''' </summary>
    Private Sub Mostra()

        Select Case Tipo
            Case E_TIPO.Angolo
                chkIsolamento1.Text = My.Resources.Pilastro_isolato
                lblS1.Text = My.Resources.Spessore_isolante_S1

            Case Else
                chkIsolamento1.Text = My.Resources.Pilastro_isolato
                lblS1.Text = My.Resources.Spessore_isolante

        End Select


        ' Opzioni
        lblFasciatura1.Visible = (Tipo = E_TIPO.PareteConPilastro)
        lblPosIsolantePilastro.Visible = (Tipo = E_TIPO.PareteConPilastro)
        cmbfasciatura1.Visible = (Tipo = E_TIPO.PareteConPilastro)
        cmbPosizioneIsolante1.Visible = (Tipo = E_TIPO.PareteConPilastro)


        lblFasciatura2.Visible = (Tipo = E_TIPO.PareteConPilastro)
        lblPosIsolantePilastro.Visible = (Tipo = E_TIPO.PareteConPilastro)
        cmbfasciatura2.Visible = (Tipo = E_TIPO.PareteConPilastro)


    End Sub

    Private Sub Registra()

    End Sub

    ''' <summary>
    ''' Both trees are filled with the same collection, the same global default and the same integer
    ''' list, so they offer the same content and start from the same preselected material.
    ''' </summary>
    Sub MostraMaterialiIsolamento(iMateriali As TERMOLOG.Archivi.Elementi.clCollezioneMateriali)
        frmWizard.MostraMaterialiInCombo(cmbIsolante1, iMateriali, TERMOLOG.Archivi.Globale.iMaterialiDefault.DefaultIsolante,
                               New List(Of Integer)(New Integer() {5, 6, 7, 12, 15, 17, 23, 35}))
        frmWizard.MostraMaterialiInCombo(cmbIsolante2, iMateriali, TERMOLOG.Archivi.Globale.iMaterialiDefault.DefaultIsolante,
                               New List(Of Integer)(New Integer() {5, 6, 7, 12, 15, 17, 23, 35}))
    End Sub

    ''' <summary>
    ''' The panel is hidden only when neither layer is checked. In the wall layout, with only the
    ''' first layer on, the first wrap index picks parete_01 to parete_03, and with both layers on
    ''' the second wrap index picks parete_04 to parete_06. With only the second layer on, or a wrap
    ''' index of -1, the panel stays visible with its previous image.
    ''' </summary>
    Sub ImmaginiIsolamento()
        On Error Resume Next
        Dim bParete As Boolean = (Tipo = E_TIPO.PareteConPilastro)
        Dim bAngolo As Boolean = (Tipo = E_TIPO.Angolo)

        If bParete Then

            PanelImgIsolamento.Location = New Point(188, 268)
            PanelImgIsolamento.Size = New Size(628, 160)

            If (Not Isolato And Not IsolatoAltro) Then
                PanelImgIsolamento.Visible = False
            Else
                PanelImgIsolamento.Visible = True
            End If


            If (Isolato And Not IsolatoAltro) Then
                Select Case fasciaturaIsolante1
                    Case 0
                        PanelImgIsolamento.BackgroundImage = My.Resources.parete_01
                    Case 1
                        PanelImgIsolamento.BackgroundImage = My.Resources.parete_02
                    Case 2
                        PanelImgIsolamento.BackgroundImage = My.Resources.parete_03
                End Select
            ElseIf (Isolato And IsolatoAltro) Then
                Select Case fasciaturaIsolante2
                    Case 0
                        PanelImgIsolamento.BackgroundImage = My.Resources.parete_04
                    Case 1
                        PanelImgIsolamento.BackgroundImage = My.Resources.parete_05
                    Case 2
                        PanelImgIsolamento.BackgroundImage = My.Resources.parete_06
                End Select
            End If
        ElseIf bAngolo Then
            ' In the corner layout the image depends only on whether the second layer is checked:
            ' angolo_03 for one layer and angolo_02 for two.
            PanelImgIsolamento.Location = New Point(607, 10)
            PanelImgIsolamento.Size = New Size(342, 252)
            If (Not Isolato And Not IsolatoAltro) Then
                PanelImgIsolamento.Visible = False
            Else
                PanelImgIsolamento.Visible = True
            End If
            If (Isolato And Not IsolatoAltro) Then
                PanelImgIsolamento.BackgroundImage = My.Resources.angolo_03
            ElseIf (Isolato And IsolatoAltro) Then
                PanelImgIsolamento.BackgroundImage = My.Resources.angolo_02
            End If

        End If

    End Sub

    ''' <summary>
    ''' Every control's Enabled flag is recomputed from the current checkbox, wrap and Tipo values,
    ''' so calling this again is harmless and always reflects the latest state.
    ''' </summary>
    Public Sub AbilitaIsolamento()
        On Error Resume Next
        Dim bParete As Boolean = (Tipo = E_TIPO.PareteConPilastro)
        Dim bAngolo As Boolean = (Tipo = E_TIPO.Angolo)

        Me.cmbIsolante1.Enabled = Me.Isolato

        lblS1.Enabled = Me.Isolato
        lbl_UM_S1.Enabled = Me.Isolato
        Me.txtSIso1.Enabled = Me.Isolato

        Me.lblPosIsolantePilastro.Enabled = Me.Isolato And bParete
        Me.cmbPosizioneIsolante1.Enabled = Me.Isolato And bParete
        Me.cmbfasciatura1.Enabled = Me.Isolato And bParete
        Me.lblFasciatura1.Enabled = Me.Isolato And bParete

        ' The wrap length stays editable unless the wall layout has a full wrap; for example, the
        ' wall layout with wrap index 1 disables it, while the corner layout leaves it enabled
        ' whenever the first layer is on.
        Me.txtLFasciatura1.Enabled = Me.Isolato And (fasciaturaIsolante1 <> 1 Or bAngolo)
        Me.lbl_L_Fasciatura1.Enabled = Me.Isolato And (fasciaturaIsolante1 <> 1 Or bAngolo)
        Me.lbl_L_UM_Fasciatura1.Enabled = Me.Isolato And (fasciaturaIsolante1 <> 1 Or bAngolo)

        ' The second layer checkbox follows the first and stays disabled while the first layer has
        ' a full or partial wrap.
        Me.chkIsolamento2.Enabled = Me.Isolato And fasciaturaIsolante1 <= 0
        ' The second layer's material, thickness and length inputs follow only its own checkbox,
        ' with no dependence on the layout.
        Me.cmbIsolante2.Enabled = Me.IsolatoAltro
        Me.txtLFasciatura2.Enabled = Me.IsolatoAltro
        Me.txtSIso2.Enabled = Me.IsolatoAltro

        Me.cmbfasciatura2.Enabled = Me.IsolatoAltro And bParete
        Me.lblFasciatura2.Enabled = Me.IsolatoAltro And bParete

        ' A full wrap (index 1) on the second layer disables these labels, but txtSIso2 and
        ' txtLFasciatura2 stay enabled through IsolatoAltro alone.
        Me.lblS2.Enabled = Me.IsolatoAltro And fasciaturaIsolante2 <> 1
        Me.lbl_L_Fasciatura2.Enabled = Me.IsolatoAltro And fasciaturaIsolante2 <> 1
        Me.lbl_L_UM_Fasciatura2.Enabled = Me.IsolatoAltro And fasciaturaIsolante2 <> 1


    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint


    End Sub
#End Region

End Class
