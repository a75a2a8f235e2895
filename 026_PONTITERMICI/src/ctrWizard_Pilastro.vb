' A user control for the pillar step of a wizard. It exposes the pillar material, its width and
' height, and the optional interior and exterior plaster (intonaco) layers as properties that read
' and write its controls directly. Assigning TipoPilastro rebuilds the layout through Mostra.
' Toggling the pillar or plaster check boxes enables only the inputs that apply to the current
' type. The caller fills the three material trees through MostraMaterialiPilastro and
' MostraMaterialiIntonacoInterno, and supplies leOpache, from which CalcolaMinimiPilastro derives
' the minimum used to prefill width and height.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Public Class ctrWizard_Pilastro
    ''' <summary>
    ''' Opaque elements read by CalcolaMinimiPilastro; when this is Nothing or empty the minimum is
    ''' 0, so width and height are not prefilled.
    ''' </summary>
    Public Property leOpache As TERMOLOG.Archivi.Elementi.clCollezioneOpache = New TERMOLOG.Archivi.Elementi.clCollezioneOpache
    Public Enum E_TIPO_PILASTRO
        PilastroInParete
        PilastroAngolo
        PilastroAngoloSporgente
        TraveCopertura
    End Enum
    ''' <summary>
    ''' Storing the type calls Mostra at once, so assigning it lays the control out again; Mostra
    ''' may change chkPilastro.Checked and so fire chkPilastro_CheckedChanged.
    ''' </summary>
    Property TipoPilastro As E_TIPO_PILASTRO
        Get
            Return pTipoPilastro

        End Get
        Set(value As E_TIPO_PILASTRO)
            pTipoPilastro = value
            Mostra()
        End Set
    End Property
    ''' <summary>
    ''' Starts at the first enum member, PilastroInParete, which is the layout InitForm shows before
    ''' any type is assigned.
    ''' </summary>
    Private pTipoPilastro As E_TIPO_PILASTRO
    Public Property Modificato As Boolean
    Property CheckAngoloVisibile As Boolean
        Get
            Return chkAngoloRientrante.Visible
        End Get
        Set(value As Boolean)
            chkAngoloRientrante.Visible = value
        End Set
    End Property
    Property AngoloRientrante As Boolean
        Get
            Return chkAngoloRientrante.Checked
        End Get
        Set(value As Boolean)
            chkAngoloRientrante.Checked = value
        End Set
    End Property

    Property Pilastro As Boolean
        Get
            Return chkPilastro.Checked
        End Get
        Set(value As Boolean)
            chkPilastro.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The material id is the Tag of the selected tree node, or -1 when nothing is selected.
    ''' </summary>
    Property idPilastro As Integer
        Get
            If cmbMaterialePilastro.SelectedNode Is Nothing Then Return -1
            Return cmbMaterialePilastro.SelectedNode.Tag

        End Get
        Set(value As Integer)
            ' The setter clears the selection, then selects the first top-level node whose Tag
            ' equals the value. An unknown id therefore leaves the tree with no selection, and On
            ' Error Resume Next skips any error raised during the scan.
            On Error Resume Next
            cmbMaterialePilastro.SelectedNode = Nothing
            For i = 0 To cmbMaterialePilastro.Nodes.Count - 1
                If cmbMaterialePilastro.Nodes(i).Tag = value Then
                    cmbMaterialePilastro.SelectedNode = cmbMaterialePilastro.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property

    Property LPilastro As Double
        Get
            Return txtLPilastro.Value
        End Get
        Set(value As Double)
            txtLPilastro.Value = value
        End Set
    End Property
    Property HPilastro As Double
        Get
            Return txtHPilastro.Value
        End Get
        Set(value As Double)
            txtHPilastro.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Interior plaster thickness; CalcolaMinimiPilastro divides it by 10 and subtracts it when the
    ''' interior plaster box is ticked.
    ''' </summary>
    Property sIntonacoInterno As Double
        Get
            Return txtIntonacoIPilastro.Value
        End Get
        Set(value As Double)
            txtIntonacoIPilastro.Value = value
        End Set
    End Property
    Property sIntonacoEsterno As Double
        Get
            Return txtIntonacoEPilastro.Value
        End Get
        Set(value As Double)
            txtIntonacoEPilastro.Value = value
        End Set
    End Property

    Property IntonacoInterno As Boolean
        Get
            Return chkRiv_InternoPilastro.Checked
        End Get
        Set(value As Boolean)
            chkRiv_InternoPilastro.Checked = value
        End Set
    End Property
    Property IntonacoEsterno As Boolean
        Get
            Return chkRiv_EsternoPilastro.Checked
        End Get
        Set(value As Boolean)
            chkRiv_EsternoPilastro.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Same lookup as idPilastro, applied to the interior plaster tree.
    ''' </summary>
    Property idIntonacoInterno As Integer
        Get
            If cmbMaterialeInternoPilastro.SelectedNode Is Nothing Then Return -1
            Return cmbMaterialeInternoPilastro.SelectedNode.Tag

        End Get
        Set(value As Integer)
            On Error Resume Next
            cmbMaterialeInternoPilastro.SelectedNode = Nothing
            For i = 0 To cmbMaterialeInternoPilastro.Nodes.Count - 1
                If cmbMaterialeInternoPilastro.Nodes(i).Tag = value Then
                    cmbMaterialeInternoPilastro.SelectedNode = cmbMaterialeInternoPilastro.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Same lookup as idPilastro, applied to the exterior plaster tree.
    ''' </summary>
    Property idIntonacoEsterno As Integer
        Get
            If cmbMaterialeEsternoPilastro.SelectedNode Is Nothing Then Return -1
            Return cmbMaterialeEsternoPilastro.SelectedNode.Tag

        End Get
        Set(value As Integer)
            On Error Resume Next
            cmbMaterialeEsternoPilastro.SelectedNode = Nothing
            For i = 0 To cmbMaterialeEsternoPilastro.Nodes.Count - 1
                If cmbMaterialeEsternoPilastro.Nodes(i).Tag = value Then
                    cmbMaterialeEsternoPilastro.SelectedNode = cmbMaterialeEsternoPilastro.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must run first because InitForm configures the trees it creates and
    ''' calls Mostra on its controls.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni init dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub
    Private Sub chkPilastro_CheckedChanged(sender As Object, e As EventArgs) Handles chkPilastro.CheckedChanged
        On Error Resume Next


        ' Height is editable only for the protruding corner and roof beam types, and width for
        ' those plus the in-wall pillar; both need the pillar box ticked, so for PilastroAngolo
        ' they stay disabled.
        lblHPilastro.Enabled = chkPilastro.Checked And (TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente Or TipoPilastro = E_TIPO_PILASTRO.TraveCopertura)
        lblUMHPilastro.Enabled = chkPilastro.Checked And (TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente Or TipoPilastro = E_TIPO_PILASTRO.TraveCopertura)
        txtHPilastro.Enabled = chkPilastro.Checked And (TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente Or TipoPilastro = E_TIPO_PILASTRO.TraveCopertura)

        lblUMLPilastro.Enabled = chkPilastro.Checked And (TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente Or TipoPilastro = E_TIPO_PILASTRO.TraveCopertura Or TipoPilastro = E_TIPO_PILASTRO.PilastroInParete)
        lblLPilastro.Enabled = chkPilastro.Checked And (TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente Or TipoPilastro = E_TIPO_PILASTRO.TraveCopertura Or TipoPilastro = E_TIPO_PILASTRO.PilastroInParete)
        txtLPilastro.Enabled = chkPilastro.Checked And (TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente Or TipoPilastro = E_TIPO_PILASTRO.TraveCopertura Or TipoPilastro = E_TIPO_PILASTRO.PilastroInParete)

        lblMatPilastro.Enabled = chkPilastro.Checked
        lblUMRivEPilastro.Enabled = chkPilastro.Checked And chkRiv_EsternoPilastro.Checked
        lblUMRivIPil.Enabled = chkPilastro.Checked And chkRiv_InternoPilastro.Checked


        Label1.Enabled = chkPilastro.Checked

        chkRiv_EsternoPilastro.Enabled = chkPilastro.Checked
        chkRiv_InternoPilastro.Enabled = chkPilastro.Checked

        ' Plaster inputs need both the pillar box and their own plaster box, the same rule the two
        ' plaster handlers below apply.
        cmbMaterialeEsternoPilastro.Enabled = chkPilastro.Checked And chkRiv_EsternoPilastro.Checked
        cmbMaterialeInternoPilastro.Enabled = chkPilastro.Checked And chkRiv_InternoPilastro.Checked
        cmbMaterialePilastro.Enabled = chkPilastro.Checked

        txtIntonacoEPilastro.Enabled = chkRiv_EsternoPilastro.Checked And chkPilastro.Checked
        txtIntonacoIPilastro.Enabled = chkRiv_InternoPilastro.Checked And chkPilastro.Checked

        ' Only the protruding corner type swaps the picture, between its checked and unchecked
        ' variants; other types keep the image Mostra set.
        PanelImgStruttura.Visible = True
        If TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente Then
            If chkPilastro.Checked Then
                PanelImgStruttura.BackgroundImage = My.Resources.angolo_01
            Else
                PanelImgStruttura.BackgroundImage = My.Resources.angolo_00
            End If

        End If
        ' The minimum is recomputed on each toggle. When it is positive and the box is ticked it
        ' overwrites both width and height; for example, a thickness of 300 with no plaster sets
        ' both to 30.
        Dim lMin As Double = CalcolaMinimiPilastro()
        If lMin > 0 AndAlso chkPilastro.Checked Then
            txtLPilastro.Value = lMin
            txtHPilastro.Value = lMin
        End If

    End Sub

    ''' <summary>
    ''' Only enablement changes here; the minimum and the prefilled width and height are not
    ''' recomputed when plaster is toggled.
    ''' </summary>
    Private Sub chkRiv_Esterno_CheckedChanged(sender As Object, e As EventArgs) Handles chkRiv_EsternoPilastro.CheckedChanged
        On Error Resume Next

        cmbMaterialeEsternoPilastro.Enabled = chkRiv_EsternoPilastro.Checked And chkPilastro.Checked
        lblUMRivEPilastro.Enabled = chkRiv_EsternoPilastro.Checked And chkPilastro.Checked
        txtIntonacoEPilastro.Enabled = chkRiv_EsternoPilastro.Checked And chkPilastro.Checked

    End Sub

    Private Sub chkRiv_Interno_CheckedChanged(sender As Object, e As EventArgs) Handles chkRiv_InternoPilastro.CheckedChanged
        On Error Resume Next

        lblUMRivIPil.Enabled = chkRiv_InternoPilastro.Checked And chkPilastro.Checked
        cmbMaterialeInternoPilastro.Enabled = chkRiv_InternoPilastro.Checked And chkPilastro.Checked
        txtIntonacoIPilastro.Enabled = chkRiv_InternoPilastro.Checked And chkPilastro.Checked

    End Sub


    ''' <summary>
    ''' Shared by the three material trees; the sender decides which default slot receives the
    ''' selected node's id.
    ''' </summary>
    Private Sub cmbMaterialeTelaioSerramento_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbMaterialePilastro.ButtonCustomClick, cmbMaterialeInternoPilastro.ButtonCustomClick, cmbMaterialeEsternoPilastro.ButtonCustomClick
        On Error Resume Next

        Dim cmbStruttura As DevComponents.DotNetBar.Controls.ComboTree = DirectCast(sender, DevComponents.DotNetBar.Controls.ComboTree)
        If cmbStruttura.SelectedNode Is Nothing Then Return

        Dim iID As Integer = cmbStruttura.SelectedNode.Tag
        ' Only positive ids are stored. The slot matching the sender is updated, and then
        ' frmMain.SalvaDefaultMateriali is called.
        If iID > 0 Then
            Select Case sender Is cmbMaterialePilastro
                Case True
                    Globale.iMaterialiDefault.DefaultCls = iID
                Case Else
                    Select Case sender Is cmbMaterialeEsternoPilastro
                        Case True
                            Globale.iMaterialiDefault.DefaultIntonacoEsterno = iID
                        Case Else
                            Select Case sender Is cmbMaterialeInternoPilastro
                                Case True
                                    Globale.iMaterialiDefault.DefaultIntonacoInterno = iID
                                Case Else

                            End Select
                    End Select
            End Select

            frmMain.SalvaDefaultMateriali()
        End If
    End Sub
    ''' <summary>
    ''' Each tree gets a visible custom button with the star image and tooltip, which is the button
    ''' the shared handler above responds to.
    ''' </summary>
    Private Sub InitForm()

        With cmbMaterialeInternoPilastro
            .ButtonCustom.Image = My.Resources.preferiti_16
            .ButtonCustom.Visible = True
        End With
        With cmbMaterialeEsternoPilastro
            .ButtonCustom.Image = My.Resources.preferiti_16
            .ButtonCustom.Visible = True
        End With
        With cmbMaterialeInternoPilastro
            .ButtonCustom.Tooltip = "Imposta questo materiale come default"
        End With
        With cmbMaterialeEsternoPilastro
            .ButtonCustom.Tooltip = "Imposta questo materiale come default"
        End With


        With cmbMaterialePilastro
            .ButtonCustom.Image = My.Resources.preferiti_16
            .ButtonCustom.Visible = True
        End With
        With cmbMaterialePilastro
            .ButtonCustom.Tooltip = "Imposta questo materiale come default"
        End With

        ' The trees are then passed to helper.advTree_SistemaColori, and Mostra applies the layout
        ' of the current type.
        helper.advTree_SistemaColori(cmbMaterialePilastro.AdvTree, False, False, 3)
        helper.advTree_SistemaColori(cmbMaterialeEsternoPilastro.AdvTree, False, False, 3)
        helper.advTree_SistemaColori(cmbMaterialeInternoPilastro.AdvTree, False, False, 3)

        Mostra()


    End Sub

    Public Sub New_Load()


    End Sub

    ''' <summary>
    ''' Every optional control is first made visible and the box caption reset, then a type-specific
    ''' branch adjusts labels, image and the pillar box. The PilastroAngolo and TraveCopertura
    ''' branches add nothing to that reset.
    ''' </summary>
    Private Sub Mostra()


        lblHPilastro.Visible = True
        txtHPilastro.Visible = True
        lblUMHPilastro.Visible = True

        chkRiv_EsternoPilastro.Visible = True
        txtIntonacoEPilastro.Visible = True
        lblUMRivEPilastro.Visible = True
        cmbMaterialeEsternoPilastro.Visible = True

        chkRiv_InternoPilastro.Visible = True
        txtIntonacoIPilastro.Visible = True
        lblUMRivIPil.Visible = True
        cmbMaterialeInternoPilastro.Visible = True
        chkPilastro.Text = "Pilastro"

        Select Case pTipoPilastro
            Case E_TIPO_PILASTRO.PilastroInParete
                lblMatPilastro.Text = My.Resources.Materiale
                lblLPilastro.Text = My.Resources.Larghezza
                ' The box is checked and hidden, so the in-wall pillar is always active; setting
                ' Checked fires the change handler only when the state actually differs.
                chkPilastro.Checked = True
                chkPilastro.Visible = False
                PanelImgStruttura.BackgroundImage = My.Resources.parete_00
            Case E_TIPO_PILASTRO.PilastroAngolo

            Case E_TIPO_PILASTRO.PilastroAngoloSporgente
                lblMatPilastro.Text = My.Resources.Materiale_pilastro
                lblLPilastro.Text = My.Resources.Larghezza
                ' The box starts unchecked so the user opts in; if it was checked before, the
                ' handler disables the pillar inputs.
                chkPilastro.Checked = False
                chkPilastro.Visible = True
                PanelImgStruttura.BackgroundImage = My.Resources.angolo_00
            Case E_TIPO_PILASTRO.TraveCopertura


        End Select


    End Sub

    Private Sub Registra()

    End Sub

    Public Sub MostraMaterialiPilastro(pmateriali As TERMOLOG.Archivi.Elementi.clCollezioneMateriali)
        ' The materials, the current default id and a fixed list of integer codes go to
        ' frmWizard.MostraMaterialiInCombo.
        frmWizard.MostraMaterialiInCombo(cmbMaterialePilastro, pmateriali, Globale.iMaterialiDefault.DefaultCls, New List(Of Integer)(New Integer() {3, 4, 8, 9, 99}))

    End Sub
    ''' <summary>
    ''' Fills both plaster trees from the same materials and code list, each with its own default
    ''' id.
    ''' </summary>
    Public Sub MostraMaterialiIntonacoInterno(pmateriali As TERMOLOG.Archivi.Elementi.clCollezioneMateriali)
        frmWizard.MostraMaterialiInCombo(cmbMaterialeInternoPilastro, pmateriali, Globale.iMaterialiDefault.DefaultIntonacoInterno, New List(Of Integer)(New Integer() {1, 3, 30}))
        frmWizard.MostraMaterialiInCombo(cmbMaterialeEsternoPilastro, pmateriali, Globale.iMaterialiDefault.DefaultIntonacoEsterno, New List(Of Integer)(New Integer() {1, 3, 30}))
    End Sub

    ''' <summary>
    ''' The minimum pillar size is the chosen opaque element's Spessore divided by 10, less each
    ''' ticked plaster thickness divided by 10. It is also written into the two minimum labels,
    ''' which are visible only for the protruding corner.
    ''' </summary>
    Function CalcolaMinimiPilastro() As Double
        On Error Resume Next
        If leOpache Is Nothing OrElse leOpache.Count = 0 Then Return 0
        Dim iID As Integer
        Dim lOpaca As Opaca
        ' idp is never assigned, so it holds 0. The loop picks the first element whose Id is 0,
        ' and iID stays 0 (the first element) when none matches.
        Dim idp As Integer
        For i = 0 To leOpache.Count - 1
            If leOpache(i).Id = idp Then
                iID = i

                Exit For
            End If
        Next

        lOpaca = leOpache(iID)
        Dim dSpessore As Double = leOpache(iID).Spessore / 10
        Dim lMatChange As New Materiale


        ' Example: Spessore 300 with interior plaster 15 and exterior plaster 20, both ticked,
        ' gives 30 - 1.5 - 2 = 26.5, shown as 26.5 by the N1 format.
        If chkRiv_InternoPilastro.Checked Then
            dSpessore -= txtIntonacoIPilastro.Value / 10
        End If
        If chkRiv_EsternoPilastro.Checked Then
            dSpessore -= txtIntonacoEPilastro.Value / 10
        End If

        lblLMin.Text = String.Format(My.Resources.valore_minimo_0_cm, dSpessore.ToString("N1"))
        lblHMin.Text = String.Format(My.Resources.valore_minimo_0_cm, dSpessore.ToString("N1"))
        lblLMin.Visible = (TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente)
        lblHMin.Visible = (TipoPilastro = E_TIPO_PILASTRO.PilastroAngoloSporgente)

        ' The result can be zero or negative when the plaster exceeds the thickness;
        ' chkPilastro_CheckedChanged prefills only when it is positive.
        Return dSpessore

    End Function

End Class
