Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrOpzioniVerifiche_Strutture
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrOpzioniVerifiche_Strutture))
        Me.PanelStrutture = New System.Windows.Forms.Panel()
        Me.tblStrutture = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStruttureRelx = New System.Windows.Forms.Label()
        Me.lblStruttureCerxVuoto = New System.Windows.Forms.Label()
        Me.lblStruttureCerx = New System.Windows.Forms.Label()
        Me.AdvTreeStrutture = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeaderNome = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVer_U = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderU = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderIsolamento = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVer_Sfasa = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVer_Glaser = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGgls = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVer_Ht = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderModifica = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ColumnHeaderVerso = New DevComponents.AdvTree.ColumnHeader()
        Me.PanelStrutture.SuspendLayout()
        Me.tblStrutture.SuspendLayout()
        CType(Me.AdvTreeStrutture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelStrutture
        '
        Me.PanelStrutture.Controls.Add(Me.tblStrutture)
        resources.ApplyResources(Me.PanelStrutture, "PanelStrutture")
        Me.PanelStrutture.Name = "PanelStrutture"
        '
        'tblStrutture
        '
        resources.ApplyResources(Me.tblStrutture, "tblStrutture")
        Me.tblStrutture.Controls.Add(Me.lblStruttureRelx, 0, 2)
        Me.tblStrutture.Controls.Add(Me.lblStruttureCerxVuoto, 0, 1)
        Me.tblStrutture.Controls.Add(Me.lblStruttureCerx, 0, 0)
        Me.tblStrutture.Controls.Add(Me.AdvTreeStrutture, 0, 3)
        Me.tblStrutture.Name = "tblStrutture"
        '
        'lblStruttureRelx
        '
        resources.ApplyResources(Me.lblStruttureRelx, "lblStruttureRelx")
        Me.tblStrutture.SetColumnSpan(Me.lblStruttureRelx, 3)
        Me.lblStruttureRelx.Name = "lblStruttureRelx"
        '
        'lblStruttureCerxVuoto
        '
        resources.ApplyResources(Me.lblStruttureCerxVuoto, "lblStruttureCerxVuoto")
        Me.tblStrutture.SetColumnSpan(Me.lblStruttureCerxVuoto, 3)
        Me.lblStruttureCerxVuoto.Name = "lblStruttureCerxVuoto"
        '
        'lblStruttureCerx
        '
        resources.ApplyResources(Me.lblStruttureCerx, "lblStruttureCerx")
        Me.tblStrutture.SetColumnSpan(Me.lblStruttureCerx, 3)
        Me.lblStruttureCerx.Name = "lblStruttureCerx"
        '
        'AdvTreeStrutture
        '
        Me.AdvTreeStrutture.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeStrutture.AllowDrop = True
        Me.AdvTreeStrutture.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeStrutture.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Tile
        Me.AdvTreeStrutture.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeStrutture.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderNome)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderVerso)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderVer_U)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderU)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderIsolamento)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderVer_Sfasa)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderVer_Glaser)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderGgls)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderVer_Ht)
        Me.AdvTreeStrutture.Columns.Add(Me.ColumnHeaderModifica)
        resources.ApplyResources(Me.AdvTreeStrutture, "AdvTreeStrutture")
        Me.AdvTreeStrutture.DragDropEnabled = False
        Me.AdvTreeStrutture.HotTracking = True
        Me.AdvTreeStrutture.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeStrutture.MultiNodeDragDropAllowed = False
        Me.AdvTreeStrutture.MultiSelect = True
        Me.AdvTreeStrutture.Name = "AdvTreeStrutture"
        Me.AdvTreeStrutture.NodesConnector = Me.NodeConnector1
        Me.AdvTreeStrutture.NodeSpacing = 2
        Me.AdvTreeStrutture.PathSeparator = ";"
        Me.AdvTreeStrutture.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.AdvTreeStrutture.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
        '
        'ColumnHeaderNome
        '
        Me.ColumnHeaderNome.Name = "ColumnHeaderNome"
        Me.ColumnHeaderNome.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderNome, "ColumnHeaderNome")
        Me.ColumnHeaderNome.Width.Absolute = 150
        '
        'ColumnHeaderVer_U
        '
        Me.ColumnHeaderVer_U.Name = "ColumnHeaderVer_U"
        Me.ColumnHeaderVer_U.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVer_U, "ColumnHeaderVer_U")
        Me.ColumnHeaderVer_U.Width.Absolute = 40
        '
        'ColumnHeaderU
        '
        Me.ColumnHeaderU.Name = "ColumnHeaderU"
        Me.ColumnHeaderU.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderU, "ColumnHeaderU")
        Me.ColumnHeaderU.Width.Absolute = 70
        '
        'ColumnHeaderIsolamento
        '
        Me.ColumnHeaderIsolamento.Name = "ColumnHeaderIsolamento"
        Me.ColumnHeaderIsolamento.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderIsolamento, "ColumnHeaderIsolamento")
        Me.ColumnHeaderIsolamento.Width.Absolute = 70
        '
        'ColumnHeaderVer_Sfasa
        '
        Me.ColumnHeaderVer_Sfasa.Name = "ColumnHeaderVer_Sfasa"
        Me.ColumnHeaderVer_Sfasa.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVer_Sfasa, "ColumnHeaderVer_Sfasa")
        Me.ColumnHeaderVer_Sfasa.Width.Absolute = 40
        '
        'ColumnHeaderVer_Glaser
        '
        Me.ColumnHeaderVer_Glaser.Name = "ColumnHeaderVer_Glaser"
        Me.ColumnHeaderVer_Glaser.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVer_Glaser, "ColumnHeaderVer_Glaser")
        Me.ColumnHeaderVer_Glaser.Width.Absolute = 40
        '
        'ColumnHeaderGgls
        '
        Me.ColumnHeaderGgls.Name = "ColumnHeaderGgls"
        Me.ColumnHeaderGgls.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGgls, "ColumnHeaderGgls")
        Me.ColumnHeaderGgls.Width.Absolute = 70
        '
        'ColumnHeaderVer_Ht
        '
        Me.ColumnHeaderVer_Ht.Name = "ColumnHeaderVer_Ht"
        Me.ColumnHeaderVer_Ht.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVer_Ht, "ColumnHeaderVer_Ht")
        Me.ColumnHeaderVer_Ht.Width.Absolute = 40
        '
        'ColumnHeaderModifica
        '
        Me.ColumnHeaderModifica.DoubleClickAutoSize = False
        Me.ColumnHeaderModifica.Editable = False
        Me.ColumnHeaderModifica.Name = "ColumnHeaderModifica"
        resources.ApplyResources(Me.ColumnHeaderModifica, "ColumnHeaderModifica")
        Me.ColumnHeaderModifica.Width.Absolute = 16
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        '
        'ColumnHeaderVerso
        '
        Me.ColumnHeaderVerso.Name = "ColumnHeaderVerso"
        resources.ApplyResources(Me.ColumnHeaderVerso, "ColumnHeaderVerso")
        Me.ColumnHeaderVerso.Width.Absolute = 70
        '
        'ctrOpzioniVerifiche_Strutture
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.PanelStrutture)
        Me.Name = "ctrOpzioniVerifiche_Strutture"
        Me.PanelStrutture.ResumeLayout(False)
        Me.tblStrutture.ResumeLayout(False)
        Me.tblStrutture.PerformLayout()
        CType(Me.AdvTreeStrutture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents PanelStrutture As Panel
    Private WithEvents tblStrutture As TableLayoutPanel
    Private WithEvents lblStruttureRelx As Label
    Private WithEvents lblStruttureCerxVuoto As Label
    Private WithEvents lblStruttureCerx As Label
    Friend WithEvents AdvTreeStrutture As DevComponents.AdvTree.AdvTree
    Private WithEvents ColumnHeaderNome As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderVer_U As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderU As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderIsolamento As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderVer_Sfasa As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderVer_Glaser As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderGgls As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderVer_Ht As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderModifica As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ColumnHeaderVerso As DevComponents.AdvTree.ColumnHeader
End Class
End Namespace
