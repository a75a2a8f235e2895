<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrienta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrienta))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBoxRotazione = New System.Windows.Forms.GroupBox()
        Me.cmbDirezioneFinale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDirezionePartenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.GroupBoxSpecchiatura = New System.Windows.Forms.GroupBox()
        Me.RadioDaSOANE = New System.Windows.Forms.RadioButton()
        Me.RadioDaNOASE = New System.Windows.Forms.RadioButton()
        Me.RadioDaOvestAEst = New System.Windows.Forms.RadioButton()
        Me.RadioDaNordASud = New System.Windows.Forms.RadioButton()
        Me.RadioRotazione = New System.Windows.Forms.RadioButton()
        Me.RadioSpecchiatura = New System.Windows.Forms.RadioButton()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxRotazione.SuspendLayout()
        Me.GroupBoxSpecchiatura.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Name = "Button1"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'GroupBoxRotazione
        '
        Me.GroupBoxRotazione.Controls.Add(Me.cmbDirezioneFinale)
        Me.GroupBoxRotazione.Controls.Add(Me.cmbDirezionePartenza)
        Me.GroupBoxRotazione.Controls.Add(Me.Label2)
        Me.GroupBoxRotazione.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBoxRotazione, "GroupBoxRotazione")
        Me.GroupBoxRotazione.Name = "GroupBoxRotazione"
        Me.GroupBoxRotazione.TabStop = False
        '
        'cmbDirezioneFinale
        '
        Me.cmbDirezioneFinale.DisplayMember = "Text"
        Me.cmbDirezioneFinale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDirezioneFinale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirezioneFinale.ForeColor = System.Drawing.Color.Black
        Me.cmbDirezioneFinale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDirezioneFinale, "cmbDirezioneFinale")
        Me.cmbDirezioneFinale.Name = "cmbDirezioneFinale"
        Me.cmbDirezioneFinale.Style = DevComponents.DotNetBar.eDotNetBarStyle.VisualStudio2015
        '
        'cmbDirezionePartenza
        '
        Me.cmbDirezionePartenza.DisplayMember = "Text"
        Me.cmbDirezionePartenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDirezionePartenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirezionePartenza.ForeColor = System.Drawing.Color.Black
        Me.cmbDirezionePartenza.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDirezionePartenza, "cmbDirezionePartenza")
        Me.cmbDirezionePartenza.Name = "cmbDirezionePartenza"
        Me.cmbDirezionePartenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.VisualStudio2015
        '
        'GroupBoxSpecchiatura
        '
        Me.GroupBoxSpecchiatura.Controls.Add(Me.RadioDaSOANE)
        Me.GroupBoxSpecchiatura.Controls.Add(Me.RadioDaNOASE)
        Me.GroupBoxSpecchiatura.Controls.Add(Me.RadioDaOvestAEst)
        Me.GroupBoxSpecchiatura.Controls.Add(Me.RadioDaNordASud)
        resources.ApplyResources(Me.GroupBoxSpecchiatura, "GroupBoxSpecchiatura")
        Me.GroupBoxSpecchiatura.Name = "GroupBoxSpecchiatura"
        Me.GroupBoxSpecchiatura.TabStop = False
        '
        'RadioDaSOANE
        '
        resources.ApplyResources(Me.RadioDaSOANE, "RadioDaSOANE")
        Me.RadioDaSOANE.Name = "RadioDaSOANE"
        Me.RadioDaSOANE.UseVisualStyleBackColor = True
        '
        'RadioDaNOASE
        '
        resources.ApplyResources(Me.RadioDaNOASE, "RadioDaNOASE")
        Me.RadioDaNOASE.Name = "RadioDaNOASE"
        Me.RadioDaNOASE.UseVisualStyleBackColor = True
        '
        'RadioDaOvestAEst
        '
        resources.ApplyResources(Me.RadioDaOvestAEst, "RadioDaOvestAEst")
        Me.RadioDaOvestAEst.Name = "RadioDaOvestAEst"
        Me.RadioDaOvestAEst.UseVisualStyleBackColor = True
        '
        'RadioDaNordASud
        '
        resources.ApplyResources(Me.RadioDaNordASud, "RadioDaNordASud")
        Me.RadioDaNordASud.Checked = True
        Me.RadioDaNordASud.Name = "RadioDaNordASud"
        Me.RadioDaNordASud.TabStop = True
        Me.RadioDaNordASud.UseVisualStyleBackColor = True
        '
        'RadioRotazione
        '
        resources.ApplyResources(Me.RadioRotazione, "RadioRotazione")
        Me.RadioRotazione.Checked = True
        Me.RadioRotazione.Name = "RadioRotazione"
        Me.RadioRotazione.TabStop = True
        Me.RadioRotazione.UseVisualStyleBackColor = True
        '
        'RadioSpecchiatura
        '
        resources.ApplyResources(Me.RadioSpecchiatura, "RadioSpecchiatura")
        Me.RadioSpecchiatura.Name = "RadioSpecchiatura"
        Me.RadioSpecchiatura.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'frmOrienta
        '
        Me.AcceptButton = Me.Button1
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.RadioSpecchiatura)
        Me.Controls.Add(Me.RadioRotazione)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.GroupBoxSpecchiatura)
        Me.Controls.Add(Me.GroupBoxRotazione)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrienta"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxRotazione.ResumeLayout(False)
        Me.GroupBoxRotazione.PerformLayout()
        Me.GroupBoxSpecchiatura.ResumeLayout(False)
        Me.GroupBoxSpecchiatura.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBoxRotazione As GroupBox
    Friend WithEvents GroupBoxSpecchiatura As GroupBox
    Friend WithEvents RadioRotazione As RadioButton
    Friend WithEvents RadioSpecchiatura As RadioButton
    Friend WithEvents RadioDaSOANE As RadioButton
    Friend WithEvents RadioDaNOASE As RadioButton
    Friend WithEvents RadioDaOvestAEst As RadioButton
    Friend WithEvents RadioDaNordASud As RadioButton
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents cmbDirezioneFinale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDirezionePartenza As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
