<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPerditeLocalizzate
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
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPerditeLocalizzate))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDiametro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbT = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblPerditeCsi1 = New System.Windows.Forms.Label()
        Me.CtrGraficoPerditeTemperatura1 = New TERMOLOG.Archivi.ctrGraficoPerditeTemperatura()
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
        'cmbTipo
        '
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        '
        'cmbDiametro
        '
        Me.cmbDiametro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiametro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDiametro, "cmbDiametro")
        Me.cmbDiametro.ForeColor = System.Drawing.Color.Black
        Me.cmbDiametro.FormattingEnabled = True
        Me.cmbDiametro.Name = "cmbDiametro"
        '
        'cmbT
        '
        Me.cmbT.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbT, "cmbT")
        Me.cmbT.ForeColor = System.Drawing.Color.Black
        Me.cmbT.FormattingEnabled = True
        Me.cmbT.Name = "cmbT"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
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
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblPerditeCsi1
        '
        resources.ApplyResources(Me.lblPerditeCsi1, "lblPerditeCsi1")
        Me.lblPerditeCsi1.Name = "lblPerditeCsi1"
        '
        'CtrGraficoPerditeTemperatura1
        '
        resources.ApplyResources(Me.CtrGraficoPerditeTemperatura1, "CtrGraficoPerditeTemperatura1")
        Me.CtrGraficoPerditeTemperatura1.formatoPerdite = "0"
        Me.CtrGraficoPerditeTemperatura1.formatoTemperature = "0"
        Me.CtrGraficoPerditeTemperatura1.Modificato = False
        Me.CtrGraficoPerditeTemperatura1.Name = "CtrGraficoPerditeTemperatura1"
        Me.CtrGraficoPerditeTemperatura1.Perdite = CType(resources.GetObject("CtrGraficoPerditeTemperatura1.Perdite"), System.Collections.Generic.List(Of Double))
        Me.CtrGraficoPerditeTemperatura1.Temperature = CType(resources.GetObject("CtrGraficoPerditeTemperatura1.Temperature"), System.Collections.Generic.List(Of Double))
        '
        'frmPerditeLocalizzate
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.CtrGraficoPerditeTemperatura1)
        Me.Controls.Add(Me.lblPerditeCsi1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmbT)
        Me.Controls.Add(Me.cmbDiametro)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPerditeLocalizzate"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDiametro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbT As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblPerditeCsi1 As System.Windows.Forms.Label
    Friend WithEvents CtrGraficoPerditeTemperatura1 As TERMOLOG.Archivi.ctrGraficoPerditeTemperatura
End Class
