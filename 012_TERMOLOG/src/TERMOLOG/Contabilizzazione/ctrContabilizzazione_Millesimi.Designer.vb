Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrContabilizzazione_Millesimi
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
	'Non modificarla in nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrContabilizzazione_Millesimi))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbServizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelMillesimi = New System.Windows.Forms.Panel()
        Me.PanelMillesimiMain = New System.Windows.Forms.Panel()
        Me.ChartMillesimi = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.gridMillesimi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelFiltroMillesimi = New System.Windows.Forms.Panel()
        Me.chkOccupante = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelSpesaEnergetica = New System.Windows.Forms.Panel()
        Me.gridGestione = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelGrafico = New System.Windows.Forms.Panel()
        Me.ChartGestione = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.TabPageAdv4 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.gridInv = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPageAdv5 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.gridSpese = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPageAdv6 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.gridConsumi = New Syncfusion.Windows.Forms.Grid.GridControl()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        Me.PanelMillesimi.SuspendLayout()
        Me.PanelMillesimiMain.SuspendLayout()
        CType(Me.gridMillesimi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFiltroMillesimi.SuspendLayout()
        Me.TabPageAdv3.SuspendLayout()
        Me.PanelSpesaEnergetica.SuspendLayout()
        CType(Me.gridGestione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGrafico.SuspendLayout()
        Me.TabPageAdv4.SuspendLayout()
        CType(Me.gridInv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdv5.SuspendLayout()
        CType(Me.gridSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdv6.SuspendLayout()
        CType(Me.gridConsumi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Name = "Label8"
        '
        'cmbServizio
        '
        Me.cmbServizio.DisplayMember = "Text"
        Me.cmbServizio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio.FormattingEnabled = True
        resources.ApplyResources(Me.cmbServizio, "cmbServizio")
        Me.cmbServizio.Name = "cmbServizio"
        Me.cmbServizio.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'TabControlAdv1
        '
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(851, 626)
        Me.TabControlAdv1.BorderVisible = True
        Me.TabControlAdv1.BorderWidth = 1
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv3)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv4)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv5)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv6)
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        '
        'TabPageAdv1
        '
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Controls.Add(Me.PanelMillesimi)
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'PanelMillesimi
        '
        resources.ApplyResources(Me.PanelMillesimi, "PanelMillesimi")
        Me.PanelMillesimi.Controls.Add(Me.PanelMillesimiMain)
        Me.PanelMillesimi.Controls.Add(Me.PanelFiltroMillesimi)
        Me.PanelMillesimi.Name = "PanelMillesimi"
        '
        'PanelMillesimiMain
        '
        Me.PanelMillesimiMain.Controls.Add(Me.ChartMillesimi)
        Me.PanelMillesimiMain.Controls.Add(Me.gridMillesimi)
        resources.ApplyResources(Me.PanelMillesimiMain, "PanelMillesimiMain")
        Me.PanelMillesimiMain.Name = "PanelMillesimiMain"
        '
        'ChartMillesimi
        '
        Me.ChartMillesimi.BackColor = System.Drawing.Color.White
        Me.ChartMillesimi.Bordo = False
        resources.ApplyResources(Me.ChartMillesimi, "ChartMillesimi")
        Me.ChartMillesimi.Name = "ChartMillesimi"
        '
        'gridMillesimi
        '
        resources.ApplyResources(Me.gridMillesimi, "gridMillesimi")
        Me.gridMillesimi.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridMillesimi.Name = "gridMillesimi"
        Me.gridMillesimi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridMillesimi.ShowDisabledGridAsGray = True
        Me.gridMillesimi.SmartSizeBox = False
        Me.gridMillesimi.UseRightToLeftCompatibleTextBox = True
        Me.gridMillesimi.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'PanelFiltroMillesimi
        '
        Me.PanelFiltroMillesimi.BackColor = System.Drawing.Color.White
        Me.PanelFiltroMillesimi.Controls.Add(Me.chkOccupante)
        Me.PanelFiltroMillesimi.Controls.Add(Me.Label8)
        Me.PanelFiltroMillesimi.Controls.Add(Me.cmbServizio)
        resources.ApplyResources(Me.PanelFiltroMillesimi, "PanelFiltroMillesimi")
        Me.PanelFiltroMillesimi.Name = "PanelFiltroMillesimi"
        '
        'chkOccupante
        '
        resources.ApplyResources(Me.chkOccupante, "chkOccupante")
        '
        '
        '
        Me.chkOccupante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOccupante.Name = "chkOccupante"
        Me.chkOccupante.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'TabPageAdv3
        '
        resources.ApplyResources(Me.TabPageAdv3, "TabPageAdv3")
        Me.TabPageAdv3.Controls.Add(Me.PanelSpesaEnergetica)
        Me.TabPageAdv3.Image = Nothing
        Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv3.Name = "TabPageAdv3"
        Me.TabPageAdv3.ShowCloseButton = True
        Me.TabPageAdv3.ThemesEnabled = False
        '
        'PanelSpesaEnergetica
        '
        resources.ApplyResources(Me.PanelSpesaEnergetica, "PanelSpesaEnergetica")
        Me.PanelSpesaEnergetica.Controls.Add(Me.gridGestione)
        Me.PanelSpesaEnergetica.Controls.Add(Me.PanelGrafico)
        Me.PanelSpesaEnergetica.Name = "PanelSpesaEnergetica"
        '
        'gridGestione
        '
        resources.ApplyResources(Me.gridGestione, "gridGestione")
        Me.gridGestione.Name = "gridGestione"
        Me.gridGestione.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridGestione.ShowDisabledGridAsGray = True
        Me.gridGestione.SmartSizeBox = False
        Me.gridGestione.UseRightToLeftCompatibleTextBox = True
        '
        'PanelGrafico
        '
        Me.PanelGrafico.Controls.Add(Me.ChartGestione)
        resources.ApplyResources(Me.PanelGrafico, "PanelGrafico")
        Me.PanelGrafico.Name = "PanelGrafico"
        '
        'ChartGestione
        '
        Me.ChartGestione.BackColor = System.Drawing.Color.White
        Me.ChartGestione.Bordo = False
        resources.ApplyResources(Me.ChartGestione, "ChartGestione")
        Me.ChartGestione.Name = "ChartGestione"
        '
        'TabPageAdv4
        '
        Me.TabPageAdv4.Controls.Add(Me.gridInv)
        Me.TabPageAdv4.Image = Nothing
        Me.TabPageAdv4.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv4, "TabPageAdv4")
        Me.TabPageAdv4.Name = "TabPageAdv4"
        Me.TabPageAdv4.ShowCloseButton = True
        Me.TabPageAdv4.ThemesEnabled = False
        '
        'gridInv
        '
        resources.ApplyResources(Me.gridInv, "gridInv")
        Me.gridInv.Name = "gridInv"
        Me.gridInv.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridInv.ShowDisabledGridAsGray = True
        Me.gridInv.SmartSizeBox = False
        Me.gridInv.UseRightToLeftCompatibleTextBox = True
        '
        'TabPageAdv5
        '
        Me.TabPageAdv5.Controls.Add(Me.gridSpese)
        Me.TabPageAdv5.Image = Nothing
        Me.TabPageAdv5.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv5, "TabPageAdv5")
        Me.TabPageAdv5.Name = "TabPageAdv5"
        Me.TabPageAdv5.ShowCloseButton = True
        Me.TabPageAdv5.ThemesEnabled = False
        '
        'gridSpese
        '
        resources.ApplyResources(Me.gridSpese, "gridSpese")
        Me.gridSpese.Name = "gridSpese"
        Me.gridSpese.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridSpese.ShowDisabledGridAsGray = True
        Me.gridSpese.SmartSizeBox = False
        Me.gridSpese.UseRightToLeftCompatibleTextBox = True
        '
        'TabPageAdv6
        '
        Me.TabPageAdv6.Controls.Add(Me.gridConsumi)
        Me.TabPageAdv6.Image = Nothing
        Me.TabPageAdv6.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv6, "TabPageAdv6")
        Me.TabPageAdv6.Name = "TabPageAdv6"
        Me.TabPageAdv6.ShowCloseButton = True
        Me.TabPageAdv6.ThemesEnabled = False
        '
        'gridConsumi
        '
        resources.ApplyResources(Me.gridConsumi, "gridConsumi")
        Me.gridConsumi.Name = "gridConsumi"
        Me.gridConsumi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridConsumi.ShowDisabledGridAsGray = True
        Me.gridConsumi.SmartSizeBox = False
        Me.gridConsumi.UseRightToLeftCompatibleTextBox = True
        '
        'ctrContabilizzazione_Millesimi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Name = "ctrContabilizzazione_Millesimi"
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.PanelMillesimi.ResumeLayout(False)
        Me.PanelMillesimiMain.ResumeLayout(False)
        CType(Me.gridMillesimi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFiltroMillesimi.ResumeLayout(False)
        Me.PanelFiltroMillesimi.PerformLayout()
        Me.TabPageAdv3.ResumeLayout(False)
        Me.PanelSpesaEnergetica.ResumeLayout(False)
        CType(Me.gridGestione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGrafico.ResumeLayout(False)
        Me.TabPageAdv4.ResumeLayout(False)
        CType(Me.gridInv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdv5.ResumeLayout(False)
        CType(Me.gridSpese, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdv6.ResumeLayout(False)
        CType(Me.gridConsumi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents cmbServizio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelFiltroMillesimi As System.Windows.Forms.Panel
    Friend WithEvents TabPageAdv3 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridGestione As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPageAdv4 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridInv As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPageAdv5 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridSpese As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPageAdv6 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridConsumi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridMillesimi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents chkOccupante As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ChartMillesimi As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents PanelMillesimiMain As System.Windows.Forms.Panel
    Friend WithEvents ChartGestione As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents PanelGrafico As System.Windows.Forms.Panel
    Friend WithEvents PanelMillesimi As System.Windows.Forms.Panel
    Friend WithEvents PanelSpesaEnergetica As System.Windows.Forms.Panel
End Class
End Namespace
