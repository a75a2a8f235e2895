''' <summary>
''' Wizard page of the beam at the floor edge: whether there is one (HaTrave), its kind (TipoTrave), width and height
''' (Larghezza, Altezza, cm; LTraveLock keeps the width equal to the wall's thickness), its material (idMateriale, from
''' the materials combo MostraMaterialiTrave fills as the pillar page does) and the wall and floor layers it meets
''' (StratoParete, StratoSolaio: positions in the layers SetStratiParete/SetStratiSolaio list). LtravePartenza and
''' LtravePartenzaOffset are the wall thickness and the structures' overlap the width starts from (cm).
''' </summary>
Public Class ctrWizard_Trave
    Inherits System.Windows.Forms.UserControl

    Private ReadOnly chkTrave As New System.Windows.Forms.CheckBox With {.Text = "Presenza della trave", .AutoSize = True}
    Private ReadOnly cmbTipo As New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Width = 220}
    Private ReadOnly txtLarghezza As New System.Windows.Forms.NumericUpDown With {.Maximum = 1000, .DecimalPlaces = 1}
    Private ReadOnly txtAltezza As New System.Windows.Forms.NumericUpDown With {.Maximum = 1000, .DecimalPlaces = 1, .Value = 30}
    Private ReadOnly chkLock As New System.Windows.Forms.CheckBox With {.Text = "Larghezza pari allo spessore della parete", .AutoSize = True}
    Private ReadOnly cmbMateriale As New DevComponents.DotNetBar.Controls.ComboTree With {.Width = 320}
    Private ReadOnly cmbStratiParete As New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Width = 220, .DisplayMember = "Nome"}
    Private ReadOnly cmbStratiSolaio As New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Width = 220, .DisplayMember = "Nome"}
    Private pLtravePartenza As Double
    Private pLtravePartenzaOffset As Double

    Public Sub New()
        cmbTipo.Items.AddRange({"Trave a filo esterno", "Trave a filo interno"})
        cmbTipo.SelectedIndex = 0
        Dim p As New System.Windows.Forms.TableLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Fill, .ColumnCount = 2, .Padding = New System.Windows.Forms.Padding(20)}
        p.Controls.Add(chkTrave) : p.SetColumnSpan(chkTrave, 2)
        For Each r In {New Object() {"Tipo di trave", cmbTipo}, New Object() {"Larghezza [cm]", txtLarghezza}, New Object() {"", chkLock},
                       New Object() {"Altezza [cm]", txtAltezza}, New Object() {"Materiale", cmbMateriale},
                       New Object() {"Strato della parete", cmbStratiParete}, New Object() {"Strato del solaio", cmbStratiSolaio}}
            p.Controls.Add(New System.Windows.Forms.Label With {.Text = CStr(r(0)), .AutoSize = True})
            p.Controls.Add(CType(r(1), System.Windows.Forms.Control))
        Next
        Controls.Add(p)
        AddHandler chkTrave.CheckedChanged, Sub() Abilita()
        AddHandler chkLock.CheckedChanged, Sub() Abilita()
    End Sub

    Public Sub New_Load()
        Abilita()
    End Sub

    Private Sub Abilita()
        For Each c As System.Windows.Forms.Control In {cmbTipo, txtLarghezza, txtAltezza, chkLock, cmbMateriale, cmbStratiParete, cmbStratiSolaio}
            c.Enabled = chkTrave.Checked
        Next
        If chkLock.Checked Then
            txtLarghezza.Enabled = False
            Larghezza = pLtravePartenza + pLtravePartenzaOffset
        End If
    End Sub

    Public Property HaTrave As Boolean
        Get
            Return chkTrave.Checked
        End Get
        Set(value As Boolean)
            chkTrave.Checked = value
            Abilita()
        End Set
    End Property

    Public Property TipoTrave As Integer
        Get
            Return cmbTipo.SelectedIndex
        End Get
        Set(value As Integer)
            If value >= 0 AndAlso value < cmbTipo.Items.Count Then cmbTipo.SelectedIndex = value
        End Set
    End Property

    Public Property Larghezza As Double
        Get
            Return txtLarghezza.Value
        End Get
        Set(value As Double)
            txtLarghezza.Value = CDec(Math.Max(0, Math.Min(txtLarghezza.Maximum, value)))
        End Set
    End Property

    Public Property Altezza As Double
        Get
            Return txtAltezza.Value
        End Get
        Set(value As Double)
            txtAltezza.Value = CDec(Math.Max(0, Math.Min(txtAltezza.Maximum, value)))
        End Set
    End Property

    Public Property LTraveLock As Boolean
        Get
            Return chkLock.Checked
        End Get
        Set(value As Boolean)
            chkLock.Checked = value
            Abilita()
        End Set
    End Property

    Public Property LtravePartenza As Double
        Get
            Return pLtravePartenza
        End Get
        Set(value As Double)
            pLtravePartenza = value
            Abilita()
        End Set
    End Property

    Public Property LtravePartenzaOffset As Double
        Get
            Return pLtravePartenzaOffset
        End Get
        Set(value As Double)
            pLtravePartenzaOffset = value
            Abilita()
        End Set
    End Property

    Property idMateriale As Integer
        Get
            ' -1 means no material is selected.
            If cmbMateriale.SelectedNode Is Nothing Then Return -1
            Return cmbMateriale.SelectedNode.Tag
        End Get
        Set(value As Integer)
            cmbMateriale.SelectedNode = Nothing
            For i = 0 To cmbMateriale.Nodes.Count - 1
                If cmbMateriale.Nodes(i).Tag = value Then
                    cmbMateriale.SelectedNode = cmbMateriale.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property

    Public Property StratoParete As Integer
        Get
            Return cmbStratiParete.SelectedIndex
        End Get
        Set(value As Integer)
            If value >= 0 AndAlso value < cmbStratiParete.Items.Count Then cmbStratiParete.SelectedIndex = value
        End Set
    End Property

    Public Property StratoSolaio As Integer
        Get
            Return cmbStratiSolaio.SelectedIndex
        End Get
        Set(value As Integer)
            If value >= 0 AndAlso value < cmbStratiSolaio.Items.Count Then cmbStratiSolaio.SelectedIndex = value
        End Set
    End Property

    Public Sub MostraMaterialiTrave(pmateriali As TERMOLOG.Archivi.Elementi.clCollezioneMateriali)
        frmWizard.MostraMaterialiInCombo(cmbMateriale, pmateriali, Globale.iMaterialiDefault.DefaultCls, New List(Of Integer)(New Integer() {3, 4, 8, 9, 99}))
    End Sub

    ' The layers of the structure (those with Tipo 0 are not listed, as on the balcony page).
    Private Shared Sub Strati(cmb As System.Windows.Forms.ComboBox, struttura As TERMOLOG.Archivi.Elementi.Opaca)
        cmb.BeginUpdate()
        cmb.Items.Clear()
        If struttura IsNot Nothing Then
            For i As Integer = 0 To struttura.Materiali.Count - 1
                If struttura.Materiali(i).Tipo = 0 Then Continue For
                cmb.Items.Add(struttura.Materiali(i))
            Next
        End If
        cmb.EndUpdate()
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    Public Sub SetStratiParete(parete As TERMOLOG.Archivi.Elementi.Opaca)
        Strati(cmbStratiParete, parete)
    End Sub

    Public Sub SetStratiSolaio(solaio As TERMOLOG.Archivi.Elementi.Opaca)
        Strati(cmbStratiSolaio, solaio)
    End Sub
End Class
