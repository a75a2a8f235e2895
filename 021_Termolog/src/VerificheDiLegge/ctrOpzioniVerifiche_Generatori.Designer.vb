Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpzioniVerifiche_Generatori
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrOpzioniVerifiche_Generatori))
        Me.PanelGeneratori = New System.Windows.Forms.Panel()
        Me.tblGeneratori = New System.Windows.Forms.TableLayoutPanel()
        Me.AdvTreeGeneratori = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeaderGeneratore = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenVer = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenPn = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenEta100 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenEta30 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenEtaS = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenCOP = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenEER = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenTipoSost = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenPnSost = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderGenModifica = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.lblGeneratoriCerxVuoto = New System.Windows.Forms.Label()
        Me.lblGeneratoriRelx = New System.Windows.Forms.Label()
        Me.lblGeneratoriCerx = New System.Windows.Forms.Label()
        Me.PanelGeneratori.SuspendLayout()
        Me.tblGeneratori.SuspendLayout()
        CType(Me.AdvTreeGeneratori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelGeneratori
        '
        Me.PanelGeneratori.Controls.Add(Me.tblGeneratori)
        resources.ApplyResources(Me.PanelGeneratori, "PanelGeneratori")
        Me.PanelGeneratori.Name = "PanelGeneratori"
        '
        'tblGeneratori
        '
        resources.ApplyResources(Me.tblGeneratori, "tblGeneratori")
        Me.tblGeneratori.Controls.Add(Me.AdvTreeGeneratori, 0, 3)
        Me.tblGeneratori.Controls.Add(Me.lblGeneratoriCerxVuoto, 0, 1)
        Me.tblGeneratori.Controls.Add(Me.lblGeneratoriRelx, 0, 2)
        Me.tblGeneratori.Controls.Add(Me.lblGeneratoriCerx, 0, 0)
        Me.tblGeneratori.Name = "tblGeneratori"
        '
        'AdvTreeGeneratori
        '
        Me.AdvTreeGeneratori.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeGeneratori.AllowDrop = True
        Me.AdvTreeGeneratori.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeGeneratori.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Tile
        Me.AdvTreeGeneratori.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeGeneratori.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGeneratore)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenVer)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenPn)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenEta100)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenEta30)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenEtaS)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenCOP)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenEER)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenTipoSost)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenPnSost)
        Me.AdvTreeGeneratori.Columns.Add(Me.ColumnHeaderGenModifica)
        resources.ApplyResources(Me.AdvTreeGeneratori, "AdvTreeGeneratori")
        Me.AdvTreeGeneratori.DragDropEnabled = False
        Me.AdvTreeGeneratori.HotTracking = True
        Me.AdvTreeGeneratori.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeGeneratori.MultiNodeDragDropAllowed = False
        Me.AdvTreeGeneratori.MultiSelect = True
        Me.AdvTreeGeneratori.Name = "AdvTreeGeneratori"
        Me.AdvTreeGeneratori.NodesConnector = Me.NodeConnector2
        Me.AdvTreeGeneratori.NodeSpacing = 2
        Me.AdvTreeGeneratori.PathSeparator = ";"
        Me.AdvTreeGeneratori.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.AdvTreeGeneratori.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.FullRowSelect
        '
        'ColumnHeaderGeneratore
        '
        Me.ColumnHeaderGeneratore.Name = "ColumnHeaderGeneratore"
        Me.ColumnHeaderGeneratore.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGeneratore, "ColumnHeaderGeneratore")
        Me.ColumnHeaderGeneratore.Width.Absolute = 150
        '
        'ColumnHeaderGenVer
        '
        Me.ColumnHeaderGenVer.Name = "ColumnHeaderGenVer"
        Me.ColumnHeaderGenVer.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGenVer, "ColumnHeaderGenVer")
        Me.ColumnHeaderGenVer.Width.Absolute = 40
        '
        'ColumnHeaderGenPn
        '
        Me.ColumnHeaderGenPn.Name = "ColumnHeaderGenPn"
        Me.ColumnHeaderGenPn.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGenPn, "ColumnHeaderGenPn")
        Me.ColumnHeaderGenPn.Width.Absolute = 70
        '
        'ColumnHeaderGenEta100
        '
        Me.ColumnHeaderGenEta100.Name = "ColumnHeaderGenEta100"
        Me.ColumnHeaderGenEta100.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGenEta100, "ColumnHeaderGenEta100")
        Me.ColumnHeaderGenEta100.Width.Absolute = 70
        '
        'ColumnHeaderGenEta30
        '
        Me.ColumnHeaderGenEta30.Name = "ColumnHeaderGenEta30"
        resources.ApplyResources(Me.ColumnHeaderGenEta30, "ColumnHeaderGenEta30")
        Me.ColumnHeaderGenEta30.Width.Absolute = 150
        '
        'ColumnHeaderGenEtaS
        '
        Me.ColumnHeaderGenEtaS.Name = "ColumnHeaderGenEtaS"
        resources.ApplyResources(Me.ColumnHeaderGenEtaS, "ColumnHeaderGenEtaS")
        Me.ColumnHeaderGenEtaS.Width.Absolute = 150
        '
        'ColumnHeaderGenCOP
        '
        Me.ColumnHeaderGenCOP.Name = "ColumnHeaderGenCOP"
        Me.ColumnHeaderGenCOP.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGenCOP, "ColumnHeaderGenCOP")
        Me.ColumnHeaderGenCOP.Width.Absolute = 40
        '
        'ColumnHeaderGenEER
        '
        Me.ColumnHeaderGenEER.Name = "ColumnHeaderGenEER"
        Me.ColumnHeaderGenEER.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGenEER, "ColumnHeaderGenEER")
        Me.ColumnHeaderGenEER.Width.Absolute = 40
        '
        'ColumnHeaderGenTipoSost
        '
        Me.ColumnHeaderGenTipoSost.Name = "ColumnHeaderGenTipoSost"
        Me.ColumnHeaderGenTipoSost.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGenTipoSost, "ColumnHeaderGenTipoSost")
        Me.ColumnHeaderGenTipoSost.Width.Absolute = 70
        '
        'ColumnHeaderGenPnSost
        '
        Me.ColumnHeaderGenPnSost.Name = "ColumnHeaderGenPnSost"
        Me.ColumnHeaderGenPnSost.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderGenPnSost, "ColumnHeaderGenPnSost")
        Me.ColumnHeaderGenPnSost.Width.Absolute = 40
        '
        'ColumnHeaderGenModifica
        '
        Me.ColumnHeaderGenModifica.DoubleClickAutoSize = False
        Me.ColumnHeaderGenModifica.Editable = False
        Me.ColumnHeaderGenModifica.Name = "ColumnHeaderGenModifica"
        resources.ApplyResources(Me.ColumnHeaderGenModifica, "ColumnHeaderGenModifica")
        Me.ColumnHeaderGenModifica.Width.Absolute = 16
        '
        'NodeConnector2
        '
        Me.NodeConnector2.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector2.LineColor = System.Drawing.Color.Silver
        '
        'lblGeneratoriCerxVuoto
        '
        resources.ApplyResources(Me.lblGeneratoriCerxVuoto, "lblGeneratoriCerxVuoto")
        Me.tblGeneratori.SetColumnSpan(Me.lblGeneratoriCerxVuoto, 3)
        Me.lblGeneratoriCerxVuoto.Name = "lblGeneratoriCerxVuoto"
        '
        'lblGeneratoriRelx
        '
        resources.ApplyResources(Me.lblGeneratoriRelx, "lblGeneratoriRelx")
        Me.tblGeneratori.SetColumnSpan(Me.lblGeneratoriRelx, 3)
        Me.lblGeneratoriRelx.Name = "lblGeneratoriRelx"
        '
        'lblGeneratoriCerx
        '
        resources.ApplyResources(Me.lblGeneratoriCerx, "lblGeneratoriCerx")
        Me.tblGeneratori.SetColumnSpan(Me.lblGeneratoriCerx, 3)
        Me.lblGeneratoriCerx.Name = "lblGeneratoriCerx"
        '
        'ctrOpzioniVerifiche_Generatori
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.PanelGeneratori)
        Me.Name = "ctrOpzioniVerifiche_Generatori"
        Me.PanelGeneratori.ResumeLayout(False)
        Me.tblGeneratori.ResumeLayout(False)
        Me.tblGeneratori.PerformLayout()
        CType(Me.AdvTreeGeneratori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents PanelGeneratori As Panel
    Private WithEvents tblGeneratori As TableLayoutPanel
    Friend WithEvents AdvTreeGeneratori As DevComponents.AdvTree.AdvTree
    Private WithEvents ColumnHeaderGeneratore As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderGenVer As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderGenPn As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderGenEta100 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderGenEta30 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderGenEtaS As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderGenCOP As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderGenEER As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderGenTipoSost As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeaderGenPnSost As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderGenModifica As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Private WithEvents lblGeneratoriCerxVuoto As Label
    Private WithEvents lblGeneratoriRelx As Label
    Private WithEvents lblGeneratoriCerx As Label

End Class

End Namespace
