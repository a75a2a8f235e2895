Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSistemaIntegrazione_11320_11300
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

    'ATTENZIONE: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSistemaIntegrazione_11320_11300))
    Me.Label1 = New System.Windows.Forms.Label()
    Me.TextBox59 = New System.Windows.Forms.TextBox()
    Me.TextBox60 = New System.Windows.Forms.TextBox()
    Me.TextBox61 = New System.Windows.Forms.TextBox()
    Me.TextBox56 = New System.Windows.Forms.TextBox()
    Me.TextBox57 = New System.Windows.Forms.TextBox()
    Me.TextBox58 = New System.Windows.Forms.TextBox()
    Me.TextBox53 = New System.Windows.Forms.TextBox()
    Me.TextBox54 = New System.Windows.Forms.TextBox()
    Me.TextBox55 = New System.Windows.Forms.TextBox()
    Me.TextBox50 = New System.Windows.Forms.TextBox()
    Me.TextBox51 = New System.Windows.Forms.TextBox()
    Me.TextBox52 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX1 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX2 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX4 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX3 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX5 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX6 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX12 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX11 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX10 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX9 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX8 = New System.Windows.Forms.TextBox()
    Me.txtCoeffX7 = New System.Windows.Forms.TextBox()
    Me.Label35 = New System.Windows.Forms.Label()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.OK_Button = New System.Windows.Forms.Button()
    Me.Cancel_Button = New System.Windows.Forms.Button()
    Me.cmbTipoIntegrazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'TextBox59
    '
    Me.TextBox59.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox59, "TextBox59")
    Me.TextBox59.ForeColor = System.Drawing.Color.Black
    Me.TextBox59.Name = "TextBox59"
    Me.TextBox59.ReadOnly = True
    '
    'TextBox60
    '
    Me.TextBox60.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox60, "TextBox60")
    Me.TextBox60.ForeColor = System.Drawing.Color.Black
    Me.TextBox60.Name = "TextBox60"
    Me.TextBox60.ReadOnly = True
    '
    'TextBox61
    '
    Me.TextBox61.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox61, "TextBox61")
    Me.TextBox61.ForeColor = System.Drawing.Color.Black
    Me.TextBox61.Name = "TextBox61"
    Me.TextBox61.ReadOnly = True
    '
    'TextBox56
    '
    Me.TextBox56.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox56, "TextBox56")
    Me.TextBox56.ForeColor = System.Drawing.Color.Black
    Me.TextBox56.Name = "TextBox56"
    Me.TextBox56.ReadOnly = True
    '
    'TextBox57
    '
    Me.TextBox57.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox57, "TextBox57")
    Me.TextBox57.ForeColor = System.Drawing.Color.Black
    Me.TextBox57.Name = "TextBox57"
    Me.TextBox57.ReadOnly = True
    '
    'TextBox58
    '
    Me.TextBox58.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox58, "TextBox58")
    Me.TextBox58.ForeColor = System.Drawing.Color.Black
    Me.TextBox58.Name = "TextBox58"
    Me.TextBox58.ReadOnly = True
    '
    'TextBox53
    '
    Me.TextBox53.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox53, "TextBox53")
    Me.TextBox53.ForeColor = System.Drawing.Color.Black
    Me.TextBox53.Name = "TextBox53"
    Me.TextBox53.ReadOnly = True
    '
    'TextBox54
    '
    Me.TextBox54.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox54, "TextBox54")
    Me.TextBox54.ForeColor = System.Drawing.Color.Black
    Me.TextBox54.Name = "TextBox54"
    Me.TextBox54.ReadOnly = True
    '
    'TextBox55
    '
    Me.TextBox55.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox55, "TextBox55")
    Me.TextBox55.ForeColor = System.Drawing.Color.Black
    Me.TextBox55.Name = "TextBox55"
    Me.TextBox55.ReadOnly = True
    '
    'TextBox50
    '
    Me.TextBox50.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox50, "TextBox50")
    Me.TextBox50.ForeColor = System.Drawing.Color.Black
    Me.TextBox50.Name = "TextBox50"
    Me.TextBox50.ReadOnly = True
    '
    'TextBox51
    '
    Me.TextBox51.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox51, "TextBox51")
    Me.TextBox51.ForeColor = System.Drawing.Color.Black
    Me.TextBox51.Name = "TextBox51"
    Me.TextBox51.ReadOnly = True
    '
    'TextBox52
    '
    Me.TextBox52.BackColor = System.Drawing.Color.WhiteSmoke
    resources.ApplyResources(Me.TextBox52, "TextBox52")
    Me.TextBox52.ForeColor = System.Drawing.Color.Black
    Me.TextBox52.Name = "TextBox52"
    Me.TextBox52.ReadOnly = True
    '
    'txtCoeffX1
    '
    Me.txtCoeffX1.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX1, "txtCoeffX1")
    Me.txtCoeffX1.Name = "txtCoeffX1"
    '
    'txtCoeffX2
    '
    Me.txtCoeffX2.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX2, "txtCoeffX2")
    Me.txtCoeffX2.Name = "txtCoeffX2"
    '
    'txtCoeffX4
    '
    Me.txtCoeffX4.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX4, "txtCoeffX4")
    Me.txtCoeffX4.Name = "txtCoeffX4"
    '
    'txtCoeffX3
    '
    Me.txtCoeffX3.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX3, "txtCoeffX3")
    Me.txtCoeffX3.Name = "txtCoeffX3"
    '
    'txtCoeffX5
    '
    Me.txtCoeffX5.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX5, "txtCoeffX5")
    Me.txtCoeffX5.Name = "txtCoeffX5"
    '
    'txtCoeffX6
    '
    Me.txtCoeffX6.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX6, "txtCoeffX6")
    Me.txtCoeffX6.Name = "txtCoeffX6"
    '
    'txtCoeffX12
    '
    Me.txtCoeffX12.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX12, "txtCoeffX12")
    Me.txtCoeffX12.Name = "txtCoeffX12"
    '
    'txtCoeffX11
    '
    Me.txtCoeffX11.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX11, "txtCoeffX11")
    Me.txtCoeffX11.Name = "txtCoeffX11"
    '
    'txtCoeffX10
    '
    Me.txtCoeffX10.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX10, "txtCoeffX10")
    Me.txtCoeffX10.Name = "txtCoeffX10"
    '
    'txtCoeffX9
    '
    Me.txtCoeffX9.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX9, "txtCoeffX9")
    Me.txtCoeffX9.Name = "txtCoeffX9"
    '
    'txtCoeffX8
    '
    Me.txtCoeffX8.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX8, "txtCoeffX8")
    Me.txtCoeffX8.Name = "txtCoeffX8"
    '
    'txtCoeffX7
    '
    Me.txtCoeffX7.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.txtCoeffX7, "txtCoeffX7")
    Me.txtCoeffX7.Name = "txtCoeffX7"
    '
    'Label35
    '
    resources.ApplyResources(Me.Label35, "Label35")
    Me.Label35.Name = "Label35"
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
    'cmbTipoIntegrazione
    '
    Me.cmbTipoIntegrazione.DisplayMember = "Text"
    Me.cmbTipoIntegrazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbTipoIntegrazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    resources.ApplyResources(Me.cmbTipoIntegrazione, "cmbTipoIntegrazione")
    Me.cmbTipoIntegrazione.ForeColor = System.Drawing.Color.Black
    Me.cmbTipoIntegrazione.FormattingEnabled = True
    Me.cmbTipoIntegrazione.Name = "cmbTipoIntegrazione"
    Me.cmbTipoIntegrazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    '
    'frmSistemaIntegrazione_11320_11300
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.cmbTipoIntegrazione)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Controls.Add(Me.TextBox59)
    Me.Controls.Add(Me.TextBox60)
    Me.Controls.Add(Me.Label35)
    Me.Controls.Add(Me.TextBox61)
    Me.Controls.Add(Me.TextBox56)
    Me.Controls.Add(Me.txtCoeffX7)
    Me.Controls.Add(Me.TextBox57)
    Me.Controls.Add(Me.txtCoeffX8)
    Me.Controls.Add(Me.TextBox58)
    Me.Controls.Add(Me.txtCoeffX9)
    Me.Controls.Add(Me.TextBox53)
    Me.Controls.Add(Me.txtCoeffX10)
    Me.Controls.Add(Me.TextBox54)
    Me.Controls.Add(Me.txtCoeffX11)
    Me.Controls.Add(Me.TextBox55)
    Me.Controls.Add(Me.txtCoeffX12)
    Me.Controls.Add(Me.TextBox50)
    Me.Controls.Add(Me.txtCoeffX6)
    Me.Controls.Add(Me.TextBox51)
    Me.Controls.Add(Me.txtCoeffX5)
    Me.Controls.Add(Me.TextBox52)
    Me.Controls.Add(Me.txtCoeffX3)
    Me.Controls.Add(Me.txtCoeffX1)
    Me.Controls.Add(Me.txtCoeffX4)
    Me.Controls.Add(Me.txtCoeffX2)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSistemaIntegrazione_11320_11300"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Public WithEvents Label35 As System.Windows.Forms.Label
  Public WithEvents TextBox59 As System.Windows.Forms.TextBox
  Public WithEvents TextBox60 As System.Windows.Forms.TextBox
  Public WithEvents TextBox61 As System.Windows.Forms.TextBox
  Public WithEvents TextBox56 As System.Windows.Forms.TextBox
  Public WithEvents TextBox57 As System.Windows.Forms.TextBox
  Public WithEvents TextBox58 As System.Windows.Forms.TextBox
  Public WithEvents TextBox53 As System.Windows.Forms.TextBox
  Public WithEvents TextBox54 As System.Windows.Forms.TextBox
  Public WithEvents TextBox55 As System.Windows.Forms.TextBox
  Public WithEvents TextBox50 As System.Windows.Forms.TextBox
  Public WithEvents TextBox51 As System.Windows.Forms.TextBox
  Public WithEvents TextBox52 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX1 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX2 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX4 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX3 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX5 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX6 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX12 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX11 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX10 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX9 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX8 As System.Windows.Forms.TextBox
  Public WithEvents txtCoeffX7 As System.Windows.Forms.TextBox
  Public WithEvents Label1 As System.Windows.Forms.Label
  Public WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Public WithEvents OK_Button As System.Windows.Forms.Button
  Public WithEvents Cancel_Button As System.Windows.Forms.Button
  Public WithEvents cmbTipoIntegrazione As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
End Namespace
