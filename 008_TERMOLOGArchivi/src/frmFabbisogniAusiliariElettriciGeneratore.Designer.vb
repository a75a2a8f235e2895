<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFabbisogniAusiliariElettriciGeneratore
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFabbisogniAusiliariElettriciGeneratore))
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.txtWauxd = New System.Windows.Forms.TextBox
        Me.cmbTempoAttivazione = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbTipoVelocita = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.cmbFluido = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        'Label118
        '
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.Name = "Label118"
        '
        'Label117
        '
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.Name = "Label117"
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.Name = "Label116"
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label114.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label114.Name = "Label114"
        '
        'txtWauxd
        '
        Me.txtWauxd.AcceptsReturn = True
        Me.txtWauxd.BackColor = System.Drawing.SystemColors.Window
        Me.txtWauxd.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtWauxd, "txtWauxd")
        Me.txtWauxd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWauxd.Name = "txtWauxd"
        '
        'cmbTempoAttivazione
        '
        Me.cmbTempoAttivazione.DisplayMember = "Text"
        Me.cmbTempoAttivazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTempoAttivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTempoAttivazione, "cmbTempoAttivazione")
        Me.cmbTempoAttivazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTempoAttivazione.FormattingEnabled = True
        Me.cmbTempoAttivazione.Name = "cmbTempoAttivazione"
        Me.cmbTempoAttivazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbTipoVelocita
        '
        Me.cmbTipoVelocita.DisplayMember = "Text"
        Me.cmbTipoVelocita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoVelocita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoVelocita, "cmbTipoVelocita")
        Me.cmbTipoVelocita.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoVelocita.FormattingEnabled = True
        Me.cmbTipoVelocita.Name = "cmbTipoVelocita"
        Me.cmbTipoVelocita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'cmbFluido
        '
        Me.cmbFluido.DisplayMember = "Text"
        Me.cmbFluido.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFluido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFluido, "cmbFluido")
        Me.cmbFluido.ForeColor = System.Drawing.Color.Black
        Me.cmbFluido.FormattingEnabled = True
        Me.cmbFluido.Name = "cmbFluido"
        Me.cmbFluido.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'frmFabbisogniAusiliariElettriciGeneratore
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.cmbFluido)
        Me.Controls.Add(Me.cmbTempoAttivazione)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cmbTipoVelocita)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label118)
        Me.Controls.Add(Me.Label117)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label116)
        Me.Controls.Add(Me.txtWauxd)
        Me.Controls.Add(Me.Label114)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFabbisogniAusiliariElettriciGeneratore"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Public WithEvents Label114 As System.Windows.Forms.Label
    Public WithEvents txtWauxd As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmbTempoAttivazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoVelocita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFluido As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
