' Collects the ground-contact data for a thermal-bridge wizard step: soil height, whether there is
' a foundation, its type, alignment and sizes, an optional vespaio with its magrone layer, and the
' material of each layer. The public properties read and write the input controls directly, so the
' host fills and reads this control without a separate copy. The foundation check box and the type
' combo each recompute which fields are enabled and visible, then refresh the picture. Material
' combos are filled through frmWizard, and each combo's extra button saves its current choice as a
' default in iMaterialiDefault.
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.ArchiviMateriali
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici
Imports System.Math
Imports BRALEREX.LogicaEsterna
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color

Public Class ctrWizard_Terreno


    Public Property Modificato As Boolean
    Public Property nomeDB As String


    ''' <summary>
    ''' Vespaio can be set to True only while chkFondazione is checked in practice, because clearing
    ''' the foundation box forces it back to False.
    ''' </summary>
    Public Property Vespaio As Boolean
        Get
            Return chkVespaio.Checked
        End Get
        Set(ByVal value As Boolean)
            chkVespaio.Checked = value
        End Set
    End Property

    Public Property DeltaF As Double
        Get
            Return txtDeltaf.Value
        End Get
        Set(ByVal value As Double)
            txtDeltaf.Value = value
        End Set
    End Property

    Public Property lMensola As Double
        Get
            Return txtLMensola.Value
        End Get
        Set(ByVal value As Double)
            txtLMensola.Value = value
        End Set
    End Property
    ''' <summary>
    ''' The combo index is cast straight to the enum, so the enum values must match the order of the
    ''' combo items (0, 1, ...).
    ''' </summary>
    Public Property Allineamento As TERMOLOG.Archivi.PontiTermici.E_ALLINEAMENTO
        Get
            Return CType(cmbAllineamentoFondazione.SelectedIndex, TERMOLOG.Archivi.PontiTermici.E_ALLINEAMENTO)
        End Get
        Set(ByVal value As TERMOLOG.Archivi.PontiTermici.E_ALLINEAMENTO)
            cmbAllineamentoFondazione.SelectedIndex = value
        End Set
    End Property
    Public Property tipoFondazione As TERMOLOG.Archivi.PontiTermici.E_TIPO_FONDAZIONE
        Get
            Return CType(cmbTipoFondazione.SelectedIndex, TERMOLOG.Archivi.PontiTermici.E_TIPO_FONDAZIONE)
        End Get
        Set(ByVal value As TERMOLOG.Archivi.PontiTermici.E_TIPO_FONDAZIONE)
            cmbTipoFondazione.SelectedIndex = CType(value, Integer)
        End Set
    End Property
    Public Property hTerra As Double
        Get
            Return txtHTerreno.Value
        End Get
        Set(ByVal value As Double)
            txtHTerreno.Value = value
        End Set
    End Property
    Public Property Fondazione As Boolean
        Get
            Return chkFondazione.Checked
        End Get
        Set(ByVal value As Boolean)
            chkFondazione.Checked = value
        End Set
    End Property
    Public Property lInfFondazione As Double
        Get
            Return txtLFondazione.Value
        End Get
        Set(ByVal value As Double)
            txtLFondazione.Value = value
        End Set
    End Property

    Public Property hInfFondazione As Double
        Get
            Return txtHFondazione.Value
        End Get
        Set(ByVal value As Double)
            txtHFondazione.Value = value
        End Set
    End Property

    Public Property lSupFondazione As Double
        Get
            Return txtLsupFondazione.Value
        End Get
        Set(ByVal value As Double)
            txtLsupFondazione.Value = value
        End Set
    End Property

    Public Property hSupFondazione As Double
        Get
            Return txtHsupFondazione.Value
        End Get
        Set(ByVal value As Double)
            txtHsupFondazione.Value = value
        End Set
    End Property

    Public Property hVespaio As Double
        Get
            Return txtHVespaio.Value
        End Get
        Set(ByVal value As Double)
            txtHVespaio.Value = value
        End Set
    End Property


    Public Property hMagrone As Double
        Get
            Return txtHMagrone.Value
        End Get
        Set(ByVal value As Double)
            txtHMagrone.Value = value
        End Set
    End Property
    ''' <summary>
    ''' The id is the Tag of the selected node; -1 means nothing is selected. The setter clears the
    ''' selection first, so an id with no matching node also reads back as -1.
    ''' </summary>
    Public Property idFondazione As Integer
        Get
            If cmbMatFondazione.SelectedNode Is Nothing Then
                Return -1
            End If
            Return cmbMatFondazione.SelectedNode.Tag
        End Get
        Set(ByVal value As Integer)
            Dim isel As Integer
            ' Errors while comparing Tags, for example a node whose Tag cannot be compared as an
            ' integer, are skipped, and the search moves on to the next node.
            On Error Resume Next
            cmbMatFondazione.SelectedNode = Nothing
            ' Only the combo's top-level Nodes are searched, and the first node whose Tag equals
            ' the id wins.
            For isel = 0 To cmbMatFondazione.Nodes.Count - 1
                If cmbMatFondazione.Nodes(isel).Tag = value Then
                    cmbMatFondazione.SelectedNode = cmbMatFondazione.Nodes(isel)
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Works like idFondazione, but for the air material of the vespaio.
    ''' </summary>
    Public Property idAria As Integer
        Get
            If cmbMatAria.SelectedNode Is Nothing Then
                Return -1
            End If
            Return cmbMatAria.SelectedNode.Tag
        End Get
        Set(ByVal value As Integer)
            Dim isel As Integer
            On Error Resume Next
            cmbMatAria.SelectedNode = Nothing
            For isel = 0 To cmbMatAria.Nodes.Count - 1
                If cmbMatAria.Nodes(isel).Tag = value Then
                    cmbMatAria.SelectedNode = cmbMatAria.Nodes(isel)
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Works like idFondazione, but for the magrone material.
    ''' </summary>
    Public Property idMagrone As Integer
        Get
            If cmbMatMagrone.SelectedNode Is Nothing Then
                Return -1
            End If
            Return cmbMatMagrone.SelectedNode.Tag
        End Get
        Set(ByVal value As Integer)
            Dim isel As Integer
            On Error Resume Next
            cmbMatMagrone.SelectedNode = Nothing
            For isel = 0 To cmbMatMagrone.Nodes.Count - 1
                If cmbMatMagrone.Nodes(isel).Tag = value Then
                    cmbMatMagrone.SelectedNode = cmbMatMagrone.Nodes(isel)
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Works like idFondazione, but for the soil material.
    ''' </summary>
    Public Property idTerra As Integer
        Get
            If cmbMatTerreno.SelectedNode Is Nothing Then
                Return -1
            End If
            Return cmbMatTerreno.SelectedNode.Tag
        End Get
        Set(ByVal value As Integer)
            Dim isel As Integer
            On Error Resume Next
            cmbMatTerreno.SelectedNode = Nothing
            For isel = 0 To cmbMatTerreno.Nodes.Count - 1
                If cmbMatTerreno.Nodes(isel).Tag = value Then
                    cmbMatTerreno.SelectedNode = cmbMatTerreno.Nodes(isel)
                    Exit For
                End If
            Next
        End Set
    End Property


    Sub New()
        InitializeComponent()
        InitForm()

    End Sub

    ''' <summary>
    ''' One handler serves the custom button of all four material combos. The sender decides which
    ''' default in iMaterialiDefault takes the selected id.
    ''' </summary>
    Private Sub cmbMaterialeTelaioSerramento_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbMatTerreno.ButtonCustomClick, cmbMatFondazione.ButtonCustomClick, cmbMatAria.ButtonCustomClick, cmbMatMagrone.ButtonCustomClick
        Dim cmbMat As ComboTree
        Dim nIDMat As Integer

        On Error Resume Next ' non ho selezioanto niente

        cmbMat = sender

        ' Nothing is saved when no node is selected.
        If cmbMat.SelectedNode Is Nothing Then Exit Sub
        nIDMat = cmbMat.SelectedNode.Tag
        ' Only positive ids are stored, so a selection whose Tag is 0 or negative leaves the saved
        ' default unchanged.
        If nIDMat > 0 Then
            Select Case True
                Case sender Is cmbMatAria

                    iMaterialiDefault.DefaultAriaVespaio = nIDMat

                Case sender Is cmbMatFondazione
                    iMaterialiDefault.DefaultCls = nIDMat
                Case sender Is cmbMatMagrone
                    iMaterialiDefault.DefaultClsMagro = nIDMat
                Case sender Is cmbMatTerreno
                    iMaterialiDefault.DefaultTerreno = nIDMat
                Case Else

            End Select

        End If



    End Sub


    ''' <summary>
    ''' Enables the foundation fields to match the check box, chooses a foundation type, locks the
    ''' vespaio when there is no foundation, and then updates visibility and the picture in that
    ''' order.
    ''' </summary>
    Private Sub chkFondazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkFondazione.CheckedChanged
        On Error Resume Next

        ' Layout is suspended so the many Enabled changes below cause a single relayout.
        TableLayoutPanel6.SuspendLayout()

        Me.cmbTipoFondazione.Enabled = chkFondazione.Checked
        Me.cmbAllineamentoFondazione.Enabled = chkFondazione.Checked
        Me.Label1.Enabled = chkFondazione.Checked
        Me.Label37.Enabled = chkFondazione.Checked
        Me.Label38.Enabled = chkFondazione.Checked
        Me.Label40.Enabled = chkFondazione.Checked
        Me.Label41.Enabled = chkFondazione.Checked
        Me.cmbMatFondazione.Enabled = chkFondazione.Checked
        Me.txtHFondazione.Enabled = chkFondazione.Checked
        Me.txtLFondazione.Enabled = chkFondazione.Checked

        ' Checking the box while the type is still index 0 moves it to index 1. When the box is
        ' cleared, the type returns to index 0, which cmbTipoFondazione_SelectedIndexChanged
        ' treats as having no foundation. Either change fires that handler as well.
        If chkFondazione.Checked AndAlso Me.cmbTipoFondazione.SelectedIndex = 0 Then
            Me.cmbTipoFondazione.SelectedIndex = 1
        Else
            Me.cmbTipoFondazione.SelectedIndex = 0
        End If

        Me.chkVespaio.Enabled = chkFondazione.Checked
        ' Clearing chkVespaio here fires chkVespaio_CheckedChanged, which disables the magrone and
        ' air fields.
        If Not chkFondazione.Checked Then
            chkVespaio.Checked = False
        End If

        aggiornavisibilita(chkFondazione.Checked)

        TableLayoutPanel6.ResumeLayout()

        AggiornaImmagine()

    End Sub

    ''' <summary>
    ''' Picks the diagram from the check box and the type index. Only indices 0 to 2 have a picture,
    ''' so any other index keeps the image already shown.
    ''' </summary>
    Private Sub AggiornaImmagine()


        On Error Resume Next

        If Not chkFondazione.Checked Then
            PanelImmagine.BackgroundImage = My.Resources.terra1
        Else

            Select Case Me.cmbTipoFondazione.SelectedIndex
                Case 0
                    PanelImmagine.BackgroundImage = My.Resources.rettangolare_sx
                Case 1
                    PanelImmagine.BackgroundImage = My.Resources.platea
                Case 2
                    PanelImmagine.BackgroundImage = My.Resources.fondazione_T


            End Select

        End If


    End Sub

    ''' <summary>
    ''' Shows or hides the foundation and vespaio fields as a group. Type index 3 also hides the
    ''' lower-width field and its labels, and the upper-part fields appear only for index 2.
    ''' </summary>
    Private Sub aggiornavisibilita(valore As Boolean)
        On Error Resume Next

        Me.cmbTipoFondazione.Visible = valore
        Me.Label1.Visible = valore
        Me.cmbMatFondazione.Visible = valore
        Me.Label37.Visible = valore And Me.cmbTipoFondazione.SelectedIndex <> 3
        Me.txtLFondazione.Visible = valore And Me.cmbTipoFondazione.SelectedIndex <> 3
        Me.Label38.Visible = valore And Me.cmbTipoFondazione.SelectedIndex <> 3
        Me.Label40.Visible = valore
        Me.txtHFondazione.Visible = valore
        Me.Label41.Visible = valore
        Me.cmbAllineamentoFondazione.Visible = valore
        Me.Label6.Visible = valore
        Me.Label11.Visible = valore
        Me.Label12.Visible = valore
        Me.txtDeltaf.Visible = valore
        Me.chkVespaio.Visible = valore
        Me.Label7.Visible = valore
        Me.Label8.Visible = valore
        Me.Label9.Visible = valore
        Me.Label10.Visible = valore
        Me.Label13.Visible = valore
        Me.Label14.Visible = valore
        Me.cmbMatAria.Visible = valore
        Me.cmbMatMagrone.Visible = valore
        Me.txtHMagrone.Visible = valore
        Me.txtHVespaio.Visible = valore

        ' valore is narrowed here. For example, checked with index 2 gives True and shows the
        ' upper height and width, while checked with index 1 gives False and hides them.
        valore = valore And (cmbTipoFondazione.SelectedIndex = 2)
        Me.Label2.Visible = valore
        Me.txtHsupFondazione.Visible = valore
        Me.Label4.Visible = valore
        Me.Label3.Visible = valore
        Me.txtLsupFondazione.Visible = valore
        Me.Label5.Visible = valore

    End Sub

    ''' <summary>
    ''' Runs from New after InitializeComponent, so the Handles clauses are already wired. If
    ''' setting index 0 changes the combo's index, cmbTipoFondazione_SelectedIndexChanged runs and
    ''' applies the no-foundation layout.
    ''' </summary>
    Private Sub InitForm()
        Me.cmbTipoFondazione.SelectedIndex = 0
        Me.cmbAllineamentoFondazione.SelectedIndex = 0

        ' Turns on the custom button of each material combo. It is the button handled by
        ' cmbMaterialeTelaioSerramento_ButtonCustomClick.
        cmbMatAria.ButtonCustom.Image = My.Resources.Resources.preferiti_16
        cmbMatAria.ButtonCustom.Visible = True
        cmbMatFondazione.ButtonCustom.Image = My.Resources.Resources.preferiti_16
        cmbMatFondazione.ButtonCustom.Visible = True
        cmbMatMagrone.ButtonCustom.Image = My.Resources.Resources.preferiti_16
        cmbMatMagrone.ButtonCustom.Visible = True
        cmbMatTerreno.ButtonCustom.Image = My.Resources.Resources.preferiti_16
        cmbMatTerreno.ButtonCustom.Visible = True
        cmbMatAria.ButtonCustom.Tooltip = "Imposta questa scelta come default"
        cmbMatFondazione.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbMatMagrone.ButtonCustom.Tooltip = "Imposta questo materiale come default"
        cmbMatTerreno.ButtonCustom.Tooltip = "Imposta questo materiale come default"

    End Sub

    Public Sub New_Load()

    End Sub


    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub
    ''' <summary>
    ''' Shows or hides the soil-height input and its two labels, for steps where the host does or
    ''' does not need that value.
    ''' </summary>
    Public Sub ChiediHTerreno(valore As Boolean)
        Label33.Visible = valore
        Label35.Visible = valore
        txtHTerreno.Visible = valore
    End Sub

    ''' <summary>
    ''' Fills the foundation and magrone combos from the same material collection with the same
    ''' integer list. Each combo gets its own stored default id from iMaterialiDefault, the value
    ''' that the custom button updates.
    ''' </summary>
    Public Sub MostraMaterialiFondazioneMagrone(pmateriali As clCollezioneMateriali)
        Dim lFatori() As Integer = {3, 4, 8, 9}

        frmWizard.MostraMaterialiInCombo(cmbMatFondazione, pmateriali, iMaterialiDefault.DefaultCls, New List(Of Integer)(lFatori))
        frmWizard.MostraMaterialiInCombo(cmbMatMagrone, pmateriali, iMaterialiDefault.DefaultClsMagro, New List(Of Integer)(lFatori))

    End Sub

    ''' <summary>
    ''' Fills the soil combo with its own integer list and the stored soil default.
    ''' </summary>
    Public Sub MostraMaterialiTerreno(pmateriali As clCollezioneMateriali)
        Dim lFatori() As Integer = {3, 34}

        frmWizard.MostraMaterialiInCombo(cmbMatTerreno, pmateriali, iMaterialiDefault.DefaultTerreno, New List(Of Integer)(lFatori))

    End Sub

    ''' <summary>
    ''' Fills the vespaio air combo with its own integer list and the stored air default.
    ''' </summary>
    Public Sub MostraMaterialiAria(pmateriali As clCollezioneMateriali)
        Dim lFatori() As Integer = {24, 102, 27, 28, 29}

        frmWizard.MostraMaterialiInCombo(cmbMatAria, pmateriali, iMaterialiDefault.DefaultAriaVespaio, New List(Of Integer)(lFatori))

    End Sub


    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label9.Click, Label12.Click, Label10.Click, Label5.Click


    End Sub

    ''' <summary>
    ''' Recomputes which fields are enabled for the selected type, then updates visibility and the
    ''' picture. Index 0 also clears chkFondazione, which runs chkFondazione_CheckedChanged again.
    ''' Index 0 gives no foundation, and indices 1 to 3 give a foundation with height and material.
    ''' </summary>
    Private Sub cmbTipoFondazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoFondazione.SelectedIndexChanged
        On Error Resume Next

        TableLayoutPanel6.SuspendLayout()

        If Me.cmbTipoFondazione.SelectedIndex = 0 Then
            chkFondazione.Checked = False
        End If

        Dim bPlatea As Boolean = cmbTipoFondazione.SelectedIndex = 2
        Dim bAppoggiato As Boolean = cmbTipoFondazione.SelectedIndex = 0
        Dim breattangolare As Boolean = cmbTipoFondazione.SelectedIndex > 0
        Dim bTrave As Boolean = cmbTipoFondazione.SelectedIndex = 3
        Dim bFondazione As Boolean = cmbTipoFondazione.SelectedIndex = 1

        ' Width entry is on for indices 1 and 2 only, because index 3 has no lower width.
        Me.Label37.Enabled = breattangolare And Not bTrave
        Me.txtLFondazione.Enabled = breattangolare And Not bTrave
        Me.Label38.Enabled = breattangolare
        Me.Label40.Enabled = breattangolare
        Me.Label41.Enabled = breattangolare
        Me.txtHFondazione.Enabled = breattangolare
        Me.Label11.Enabled = breattangolare
        Me.cmbMatFondazione.Enabled = breattangolare
        ' Alignment is enabled for indices 1 and 2 only.
        Me.cmbAllineamentoFondazione.Enabled = If(bPlatea, True, bFondazione)
        Me.Label11.Enabled = If(bPlatea, True, bFondazione)

        ' The upper-part sizes are enabled only for index 2.
        Me.Label2.Enabled = bPlatea
        Me.Label3.Enabled = bPlatea
        Me.Label4.Enabled = bPlatea
        Me.Label5.Enabled = bPlatea
        Me.txtLsupFondazione.Enabled = bPlatea
        Me.txtHsupFondazione.Enabled = bPlatea

        ' DeltaF is disabled only for index 0.
        Me.Label6.Enabled = Not bAppoggiato
        Me.Label12.Enabled = Not bAppoggiato
        Me.txtDeltaf.Enabled = Not bAppoggiato

        ' The mensola length is enabled for index 0 or 3. For example, index 3 gives bTrave =
        ' True, and index 0 gives bAppoggiato = True.
        Me.Label33.Enabled = If(bTrave, True, bAppoggiato)
        Me.Label34.Enabled = If(bTrave, True, bAppoggiato)
        Me.txtLMensola.Enabled = If(bTrave, True, bAppoggiato)

        TableLayoutPanel6.ResumeLayout()

        TableLayoutPanel6.SuspendLayout()

        ' Visibility depends on both the check box and the type, so it is recomputed after every
        ' type change.
        aggiornavisibilita(chkFondazione.Checked)

        TableLayoutPanel6.ResumeLayout()
        AggiornaImmagine()

    End Sub

    ''' <summary>
    ''' Enables the magrone and air material and height fields only while the vespaio is checked.
    ''' This handler does not change their visibility, which aggiornavisibilita controls.
    ''' </summary>
    Private Sub chkVespaio_CheckedChanged(sender As Object, e As EventArgs) Handles chkVespaio.CheckedChanged
        TableLayoutPanel6.SuspendLayout()

        Me.Label7.Enabled = Me.chkVespaio.Checked
        Me.Label8.Enabled = Me.chkVespaio.Checked
        Me.Label9.Enabled = Me.chkVespaio.Checked
        Me.Label10.Enabled = Me.chkVespaio.Checked
        Me.Label13.Enabled = Me.chkVespaio.Checked
        Me.cmbMatMagrone.Enabled = Me.chkVespaio.Checked
        Me.cmbMatAria.Enabled = Me.chkVespaio.Checked
        Me.txtHMagrone.Enabled = Me.chkVespaio.Checked
        Me.txtHVespaio.Enabled = Me.chkVespaio.Checked
        TableLayoutPanel6.ResumeLayout()
    End Sub

    Private Sub cmbMatMagrone_TextChanged(sender As Object, e As EventArgs) Handles cmbMatMagrone.TextChanged

    End Sub
End Class
