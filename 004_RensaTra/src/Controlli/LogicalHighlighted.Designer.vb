Namespace Controlli
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LogicalHighlighted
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows
    'Può essere modificata in Progettazione Windows.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicalHighlighted))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbControl = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PicTip = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtControl = New RensaTra.Controlli.LogicalTextBox()
        Me.lblControl = New System.Windows.Forms.Label()
        Me.Highlighter = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.ToolTipControl = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbl.SuspendLayout()
        CType(Me.PicTip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.cmbControl, 0, 0)
        Me.tbl.Controls.Add(Me.PicTip, 3, 0)
        Me.tbl.Controls.Add(Me.txtControl, 1, 0)
        Me.tbl.Controls.Add(Me.lblControl, 2, 0)
        Me.tbl.Name = "tbl"
        '
        'cmbControl
        '
        Me.cmbControl.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbControl, "cmbControl")
        Me.cmbControl.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbControl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbControl.DropDownWidth = 300
        Me.cmbControl.FocusCuesEnabled = False
        Me.cmbControl.ForeColor = System.Drawing.Color.Black
        Me.Highlighter.SetHighlightColor(Me.cmbControl, CType(resources.GetObject("cmbControl.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.cmbControl.Name = "cmbControl"
        Me.cmbControl.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbControl.WatermarkEnabled = False
        '
        'PicTip
        '
        Me.PicTip.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicTip.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.PicTip, "PicTip")
        Me.PicTip.Name = "PicTip"
        Me.PicTip.TabStop = False
        '
        'txtControl
        '
        Me.txtControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtControl, "txtControl")
        Me.Highlighter.SetHighlightColor(Me.txtControl, CType(resources.GetObject("txtControl.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.txtControl.Name = "txtControl"
        Me.txtControl.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtControl.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtControl.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.txtControl.ValoreMaxValidazione = 0.0R
        Me.txtControl.ValoreMinValidazione = 0.0R
        '
        'lblControl
        '
        resources.ApplyResources(Me.lblControl, "lblControl")
        Me.Highlighter.SetHighlightColor(Me.lblControl, CType(resources.GetObject("lblControl.HighlightColor"), DevComponents.DotNetBar.Validator.eHighlightColor))
        Me.lblControl.Name = "lblControl"
        '
        'Highlighter
        '
        Me.Highlighter.ContainerControl = Me
        Me.Highlighter.CustomHighlightColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(21, Byte), Integer))}
        resources.ApplyResources(Me.Highlighter, "Highlighter")
        Me.Highlighter.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'ToolTipControl
        '
        Me.ToolTipControl.AutoPopDelay = 5000
        Me.ToolTipControl.BackColor = System.Drawing.Color.White
        Me.ToolTipControl.InitialDelay = 200
        Me.ToolTipControl.ReshowDelay = 100
        Me.ToolTipControl.UseAnimation = False
        Me.ToolTipControl.UseFading = False
        '
        'LogicalHighlighted
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "LogicalHighlighted"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        CType(Me.PicTip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents txtControl As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Highlighter As DevComponents.DotNetBar.Validator.Highlighter
    Private WithEvents ToolTipControl As System.Windows.Forms.ToolTip
    Private WithEvents cmbControl As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PicTip As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents lblControl As System.Windows.Forms.Label

End Class
End Namespace
