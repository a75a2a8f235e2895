' A user control for entering roof-covering data: slope angle, overhang length, penetration or
' distance value, and an optional beam with its height, width and material. Each public geometry
' property reads from and writes to its on-screen input, so the control holds no separate copy of
' these values. MostraMaterialiTrave fills the beam material combo. The star button on that combo
' saves the selected material as the global default. Ticking or clearing the beam checkbox shows
' or hides the beam inputs and relabels the penetration field.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevComponents.AdvTree

Public Class ctrWizard_Copertura
    Public Property nomeDB As String
    Public Property pOpache As New TERMOLOG.Archivi.Elementi.clCollezioneOpache
    Public Property pMateriali As New TERMOLOG.Archivi.Elementi.clCollezioneMateriali
    ''' <summary>
    ''' The getter returns the selected node's Tag, or -1 when no node is selected. The setter
    ''' clears the selection and then searches only the top-level nodes for the first Tag equal to
    ''' the value. For example, with Tags 2 and 5, setting 5 selects the second node, while setting
    ''' 7 leaves no selection.
    ''' </summary>
    Public Property idTrave As Integer
        Get
            If cmbMatTrave.SelectedNode Is Nothing Then Return -1

            Return cmbMatTrave.SelectedNode.Tag
        End Get
        Set(value As Integer)
            On Error Resume Next
            cmbMatTrave.SelectedNode = Nothing

            For i As Integer = 0 To cmbMatTrave.Nodes.Count - 1
                If cmbMatTrave.Nodes(i).Tag = value Then
                    cmbMatTrave.SelectedNode = cmbMatTrave.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property

    Public Property Modificato As Boolean
    Public Property Angolo As Double
        Get
            ' The numeric inputs hold Decimal values, so this property and the next four convert
            ' to Double on read and back to Decimal on write.
            Return CType(txtAngoloCopertura.Value, Double)
        End Get
        Set(value As Double)
            txtAngoloCopertura.Value = CType(value, Decimal)
        End Set
    End Property
    Public Property lsporto As Double
        Get
            Return CType(txtLMensolaCopertura.Value, Double)
        End Get
        Set(value As Double)
            txtLMensolaCopertura.Value = CType(value, Decimal)
        End Set
    End Property
    Public Property htrave As Double
        Get
            Return CType(txtHTrave.Value, Double)
        End Get
        Set(value As Double)
            txtHTrave.Value = CType(value, Decimal)
        End Set
    End Property
    Public Property ltrave As Double
        Get
            Return CType(txtLTrave.Value, Double)
        End Get
        Set(value As Double)
            txtLTrave.Value = CType(value, Decimal)
        End Set
    End Property
    Public Property lComp As Double
        Get
            Return CType(txtCompenetrazione.Value, Double)
        End Get
        Set(value As Double)
            txtCompenetrazione.Value = CType(value, Decimal)
        End Set
    End Property
    Public Property Trave As Boolean
        Get
            Return chkTrave.Checked
        End Get
        Set(value As Boolean)
            chkTrave.Checked = value
        End Set
    End Property
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub
    Private Sub cmbMaterialeTelaioSerramento_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbMatTrave.ButtonCustomClick
        On Error Resume Next


        Dim cmb As DevComponents.DotNetBar.Controls.ComboTree = sender

        If cmb.SelectedNode Is Nothing Then Exit Sub

        ' The node Tag carries the material id, and only ids greater than zero become the new
        ' default.
        Dim idx As Integer = cmb.SelectedNode.Tag

        If idx > 0 Then
            ' The global default is assigned before the save call, so the saved defaults include
            ' the new id.
            TERMOLOG.Archivi.Globale.iMaterialiDefault.DefaultCls = idx
            PONTITERMICI.frmMain.SalvaDefaultMateriali()
        End If
    End Sub
    Private Sub chkTrave_CheckedChanged(sender As Object, e As EventArgs) Handles chkTrave.CheckedChanged
        On Error Resume Next

        cmbMatTrave.Visible = chkTrave.Checked
        Label1.Visible = chkTrave.Checked

        lblHTrave.Visible = chkTrave.Checked
        lblLTrave.Visible = chkTrave.Checked


        lblUMHTrave.Visible = chkTrave.Checked
        lblUMTrave.Visible = chkTrave.Checked
        txtHTrave.Visible = chkTrave.Checked
        txtLTrave.Visible = chkTrave.Checked
        ' Both branches set the unit to cm; only the caption changes, reading distance from the
        ' extrados with a beam and wall-roof penetration without one.
        If chkTrave.Checked Then
            lblCompenetra.Text = My.Resources.Distanza_dall_estradosso
            Label53.Text = "cm"
        Else
            lblCompenetra.Text = My.Resources.Compenetrazione_parete_copertu
            Label53.Text = "cm"
        End If

        ' The penetration field and its labels stay visible whether or not the beam is ticked.
        lblCompenetra.Visible = True
        Label32.Visible = True
        txtCompenetrazione.Visible = True
        Label53.Visible = True

    End Sub

    Private Sub InitForm()
        ' InitForm runs after InitializeComponent in the constructor, because cmbMatTrave must
        ' already exist.
        cmbMatTrave.ButtonCustom.Image = My.Resources.Resources.preferiti_16
        cmbMatTrave.ButtonCustom.Visible = True
        cmbMatTrave.ButtonCustom.Tooltip = "Imposta questo materiale come default"

    End Sub

    Public Sub New_Load()

    End Sub
    Private Sub Mostra()

    End Sub


    Private Sub Registra()

    End Sub

    Public Sub MostraMaterialiTrave(pmateriali As TERMOLOG.Archivi.Elementi.clCollezioneMateriali)
        ' The global default material id and the fixed list of integers are passed unchanged to
        ' the shared fill routine.
        frmWizard.MostraMaterialiInCombo(cmbMatTrave, pmateriali, TERMOLOG.Archivi.Globale.iMaterialiDefault.DefaultCls, New List(Of Integer) From {3, 4, 8, 9, 99})
    End Sub

End Class
