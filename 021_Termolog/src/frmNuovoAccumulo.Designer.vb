<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuovoAccumulo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNuovoAccumulo))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RadioButtonAccGen = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAccSistema = New System.Windows.Forms.RadioButton()
        Me.cmbCentrale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAccCentrale = New System.Windows.Forms.RadioButton()
        Me.cmbCentrale2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        'RadioButtonAccGen
        '
        resources.ApplyResources(Me.RadioButtonAccGen, "RadioButtonAccGen")
        Me.RadioButtonAccGen.Name = "RadioButtonAccGen"
        Me.RadioButtonAccGen.UseVisualStyleBackColor = True
        '
        'RadioButtonAccSistema
        '
        resources.ApplyResources(Me.RadioButtonAccSistema, "RadioButtonAccSistema")
        Me.RadioButtonAccSistema.Checked = True
        Me.RadioButtonAccSistema.Name = "RadioButtonAccSistema"
        Me.RadioButtonAccSistema.TabStop = True
        Me.RadioButtonAccSistema.UseVisualStyleBackColor = True
        '
        'cmbCentrale
        '
        Me.cmbCentrale.DisplayMember = "Text"
        Me.cmbCentrale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCentrale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCentrale, "cmbCentrale")
        Me.cmbCentrale.ForeColor = System.Drawing.Color.Black
        Me.cmbCentrale.FormattingEnabled = True
        Me.cmbCentrale.Name = "cmbCentrale"
        Me.cmbCentrale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbGeneratore
        '
        Me.cmbGeneratore.DisplayMember = "Text"
        Me.cmbGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbGeneratore, "cmbGeneratore")
        Me.cmbGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbGeneratore.FormattingEnabled = True
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'RadioButton3
        '
        resources.ApplyResources(Me.RadioButton3, "RadioButton3")
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButtonAccCentrale
        '
        resources.ApplyResources(Me.RadioButtonAccCentrale, "RadioButtonAccCentrale")
        Me.RadioButtonAccCentrale.Name = "RadioButtonAccCentrale"
        Me.RadioButtonAccCentrale.UseVisualStyleBackColor = True
        '
        'cmbCentrale2
        '
        Me.cmbCentrale2.DisplayMember = "Text"
        Me.cmbCentrale2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCentrale2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCentrale2, "cmbCentrale2")
        Me.cmbCentrale2.ForeColor = System.Drawing.Color.Black
        Me.cmbCentrale2.FormattingEnabled = True
        Me.cmbCentrale2.Name = "cmbCentrale2"
        Me.cmbCentrale2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'frmNuovoAccumulo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbCentrale2)
        Me.Controls.Add(Me.RadioButtonAccCentrale)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbGeneratore)
        Me.Controls.Add(Me.cmbCentrale)
        Me.Controls.Add(Me.RadioButtonAccSistema)
        Me.Controls.Add(Me.RadioButtonAccGen)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.RadioButton3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNuovoAccumulo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioButtonAccGen As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAccSistema As System.Windows.Forms.RadioButton
    Private WithEvents cmbCentrale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAccCentrale As System.Windows.Forms.RadioButton
    Private WithEvents cmbCentrale2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
