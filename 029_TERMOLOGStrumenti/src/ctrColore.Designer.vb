<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrColore
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrColore))
        Me.btnColoreRiempimento = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnColoreBordo = New System.Windows.Forms.Button()
        Me.cmbSpessore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkRiempimentoSolido = New System.Windows.Forms.CheckBox()
        Me.cmbStile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnColoreRiempimento
        '
        Me.btnColoreRiempimento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnColoreRiempimento, "btnColoreRiempimento")
        Me.btnColoreRiempimento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColoreRiempimento.Name = "btnColoreRiempimento"
        Me.ToolTip1.SetToolTip(Me.btnColoreRiempimento, resources.GetString("btnColoreRiempimento.ToolTip"))
        Me.btnColoreRiempimento.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnColoreBordo
        '
        Me.btnColoreBordo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnColoreBordo, "btnColoreBordo")
        Me.btnColoreBordo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColoreBordo.Name = "btnColoreBordo"
        Me.ToolTip1.SetToolTip(Me.btnColoreBordo, resources.GetString("btnColoreBordo.ToolTip"))
        Me.btnColoreBordo.UseVisualStyleBackColor = True
        '
        'cmbSpessore
        '
        resources.ApplyResources(Me.cmbSpessore, "cmbSpessore")
        Me.cmbSpessore.DisableInternalDrawing = True
        Me.cmbSpessore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpessore.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessore.FormattingEnabled = True
        Me.cmbSpessore.Items.AddRange(New Object() {resources.GetString("cmbSpessore.Items"), resources.GetString("cmbSpessore.Items1"), resources.GetString("cmbSpessore.Items2"), resources.GetString("cmbSpessore.Items3"), resources.GetString("cmbSpessore.Items4"), resources.GetString("cmbSpessore.Items5"), resources.GetString("cmbSpessore.Items6"), resources.GetString("cmbSpessore.Items7"), resources.GetString("cmbSpessore.Items8"), resources.GetString("cmbSpessore.Items9")})
        Me.cmbSpessore.Name = "cmbSpessore"
        Me.ToolTip1.SetToolTip(Me.cmbSpessore, resources.GetString("cmbSpessore.ToolTip"))
        '
        'chkRiempimentoSolido
        '
        resources.ApplyResources(Me.chkRiempimentoSolido, "chkRiempimentoSolido")
        Me.chkRiempimentoSolido.Name = "chkRiempimentoSolido"
        Me.ToolTip1.SetToolTip(Me.chkRiempimentoSolido, resources.GetString("chkRiempimentoSolido.ToolTip"))
        Me.chkRiempimentoSolido.UseVisualStyleBackColor = True
        '
        'cmbStile
        '
        resources.ApplyResources(Me.cmbStile, "cmbStile")
        Me.cmbStile.DisableInternalDrawing = True
        Me.cmbStile.DisplayMember = "Text"
        Me.cmbStile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStile.ForeColor = System.Drawing.Color.Black
        Me.cmbStile.FormattingEnabled = True
        Me.cmbStile.Name = "cmbStile"
        Me.cmbStile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbStile, resources.GetString("cmbStile.ToolTip"))
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSpessore, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnColoreRiempimento, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbStile, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnColoreBordo, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ctrColore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkRiempimentoSolido)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrColore"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnColoreRiempimento As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents btnColoreBordo As Button
    Friend WithEvents cmbSpessore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkRiempimentoSolido As CheckBox
    Friend WithEvents cmbStile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
