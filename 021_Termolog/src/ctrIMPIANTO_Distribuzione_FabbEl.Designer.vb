<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIMPIANTO_Distribuzione_FabbEl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_Distribuzione_FabbEl))
        Me.LinkLabelCalcolaPotAusiliari = New System.Windows.Forms.LinkLabel()
        Me.cmbTipoVelocita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPA_SistemaDistribuzione = New RensaTra.Controlli.LogicalTextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.lblTipoVelocita = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LinkLabelCalcolaPotAusiliari
        '
        resources.ApplyResources(Me.LinkLabelCalcolaPotAusiliari, "LinkLabelCalcolaPotAusiliari")
        Me.LinkLabelCalcolaPotAusiliari.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelCalcolaPotAusiliari.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelCalcolaPotAusiliari.Name = "LinkLabelCalcolaPotAusiliari"
        Me.LinkLabelCalcolaPotAusiliari.TabStop = True
        '
        'cmbTipoVelocita
        '
        resources.ApplyResources(Me.cmbTipoVelocita, "cmbTipoVelocita")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoVelocita, 5)
        Me.cmbTipoVelocita.DisplayMember = "Text"
        Me.cmbTipoVelocita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoVelocita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoVelocita.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoVelocita.FormattingEnabled = True
        Me.cmbTipoVelocita.Name = "cmbTipoVelocita"
        Me.cmbTipoVelocita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Name = "Label20"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'txtPA_SistemaDistribuzione
        '
        Me.txtPA_SistemaDistribuzione.AcceptsReturn = True
        resources.ApplyResources(Me.txtPA_SistemaDistribuzione, "txtPA_SistemaDistribuzione")
        Me.txtPA_SistemaDistribuzione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPA_SistemaDistribuzione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPA_SistemaDistribuzione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPA_SistemaDistribuzione.Name = "txtPA_SistemaDistribuzione"
        Me.txtPA_SistemaDistribuzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtPA_SistemaDistribuzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.MatematicoPerEccesso
        Me.txtPA_SistemaDistribuzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPA_SistemaDistribuzione.ValoreMaxValidazione = 0.0R
        Me.txtPA_SistemaDistribuzione.ValoreMinValidazione = 0.0R
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label114.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label114.Name = "Label114"
        '
        'lblTipoVelocita
        '
        resources.ApplyResources(Me.lblTipoVelocita, "lblTipoVelocita")
        Me.lblTipoVelocita.Name = "lblTipoVelocita"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoVelocita, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTipoVelocita, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label114, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPA_SistemaDistribuzione, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelCalcolaPotAusiliari, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 5, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ctrIMPIANTO_Distribuzione_FabbEl
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrIMPIANTO_Distribuzione_FabbEl"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents LinkLabelCalcolaPotAusiliari As System.Windows.Forms.LinkLabel
    Private WithEvents cmbTipoVelocita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Label20 As System.Windows.Forms.Label
    Private WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents txtPA_SistemaDistribuzione As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label114 As System.Windows.Forms.Label
    Private WithEvents lblTipoVelocita As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
