<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalvaCome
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalvaCome))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNomeProgettoAttuale = New System.Windows.Forms.TextBox()
        Me.RadioRELX = New System.Windows.Forms.RadioButton()
        Me.RadioCERX = New System.Windows.Forms.RadioButton()
        Me.txtNomeProgettoDaSalvare = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RadioPDCX = New System.Windows.Forms.RadioButton()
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtNomeProgettoAttuale
        '
        resources.ApplyResources(Me.txtNomeProgettoAttuale, "txtNomeProgettoAttuale")
        Me.txtNomeProgettoAttuale.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNomeProgettoAttuale.Name = "txtNomeProgettoAttuale"
        Me.txtNomeProgettoAttuale.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtNomeProgettoAttuale, resources.GetString("txtNomeProgettoAttuale.ToolTip"))
        '
        'RadioRELX
        '
        resources.ApplyResources(Me.RadioRELX, "RadioRELX")
        Me.RadioRELX.Name = "RadioRELX"
        Me.RadioRELX.TabStop = True
        Me.RadioRELX.UseVisualStyleBackColor = True
        '
        'RadioCERX
        '
        resources.ApplyResources(Me.RadioCERX, "RadioCERX")
        Me.RadioCERX.Name = "RadioCERX"
        Me.RadioCERX.TabStop = True
        Me.RadioCERX.UseVisualStyleBackColor = True
        '
        'txtNomeProgettoDaSalvare
        '
        resources.ApplyResources(Me.txtNomeProgettoDaSalvare, "txtNomeProgettoDaSalvare")
        Me.txtNomeProgettoDaSalvare.BackColor = System.Drawing.Color.White
        Me.txtNomeProgettoDaSalvare.Name = "txtNomeProgettoDaSalvare"
        Me.ToolTip1.SetToolTip(Me.txtNomeProgettoDaSalvare, resources.GetString("txtNomeProgettoDaSalvare.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'RadioPDCX
        '
        resources.ApplyResources(Me.RadioPDCX, "RadioPDCX")
        Me.RadioPDCX.Name = "RadioPDCX"
        Me.RadioPDCX.TabStop = True
        Me.RadioPDCX.UseVisualStyleBackColor = True
        '
        'frmSalvaCome
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.RadioPDCX)
        Me.Controls.Add(Me.txtNomeProgettoDaSalvare)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.RadioRELX)
        Me.Controls.Add(Me.RadioCERX)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNomeProgettoAttuale)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalvaCome"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNomeProgettoAttuale As System.Windows.Forms.TextBox
    Friend WithEvents RadioRELX As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCERX As System.Windows.Forms.RadioButton
    Friend WithEvents txtNomeProgettoDaSalvare As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents RadioPDCX As System.Windows.Forms.RadioButton
End Class
