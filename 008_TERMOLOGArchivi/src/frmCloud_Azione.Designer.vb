<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCloud_Azione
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCloud_Azione))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RadioButtonSovra = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAnnulla = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDuplica = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelDataCloud = New System.Windows.Forms.Label()
        Me.LabelDataTermolog = New System.Windows.Forms.Label()
        Me.LabelNome = New System.Windows.Forms.Label()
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
        'RadioButtonSovra
        '
        resources.ApplyResources(Me.RadioButtonSovra, "RadioButtonSovra")
        Me.RadioButtonSovra.Name = "RadioButtonSovra"
        Me.RadioButtonSovra.UseVisualStyleBackColor = True
        '
        'RadioButtonAnnulla
        '
        resources.ApplyResources(Me.RadioButtonAnnulla, "RadioButtonAnnulla")
        Me.RadioButtonAnnulla.Checked = True
        Me.RadioButtonAnnulla.Name = "RadioButtonAnnulla"
        Me.RadioButtonAnnulla.TabStop = True
        Me.RadioButtonAnnulla.UseVisualStyleBackColor = True
        '
        'RadioButtonDuplica
        '
        resources.ApplyResources(Me.RadioButtonDuplica, "RadioButtonDuplica")
        Me.RadioButtonDuplica.Name = "RadioButtonDuplica"
        Me.RadioButtonDuplica.UseVisualStyleBackColor = True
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
        'LabelDataCloud
        '
        resources.ApplyResources(Me.LabelDataCloud, "LabelDataCloud")
        Me.LabelDataCloud.Name = "LabelDataCloud"
        '
        'LabelDataTermolog
        '
        resources.ApplyResources(Me.LabelDataTermolog, "LabelDataTermolog")
        Me.LabelDataTermolog.Name = "LabelDataTermolog"
        '
        'LabelNome
        '
        resources.ApplyResources(Me.LabelNome, "LabelNome")
        Me.LabelNome.Name = "LabelNome"
        '
        'frmCloud_Azione
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.LabelNome)
        Me.Controls.Add(Me.LabelDataTermolog)
        Me.Controls.Add(Me.LabelDataCloud)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RadioButtonDuplica)
        Me.Controls.Add(Me.RadioButtonAnnulla)
        Me.Controls.Add(Me.RadioButtonSovra)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCloud_Azione"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Public WithEvents RadioButtonSovra As RadioButton
    Public WithEvents RadioButtonAnnulla As RadioButton
    Public WithEvents RadioButtonDuplica As RadioButton
    Friend WithEvents LabelDataCloud As Label
    Friend WithEvents LabelDataTermolog As Label
    Friend WithEvents LabelNome As Label
End Class
