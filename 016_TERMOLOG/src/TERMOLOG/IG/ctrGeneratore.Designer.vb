Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGeneratore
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGeneratore))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.cmbElementoArchivio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Tf = New System.Windows.Forms.NumericUpDown()
        Me.Tr = New System.Windows.Forms.NumericUpDown()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PanelGeneratore = New System.Windows.Forms.Panel()
        Me.txtH = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.Tf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGeneratore.SuspendLayout()
        CType(Me.txtH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtCodice, resources.GetString("txtCodice.ToolTip"))
        '
        'cmbElementoArchivio
        '
        resources.ApplyResources(Me.cmbElementoArchivio, "cmbElementoArchivio")
        Me.cmbElementoArchivio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbElementoArchivio.DropDownHeight = 200
        Me.cmbElementoArchivio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElementoArchivio.DropDownWidth = 400
        Me.cmbElementoArchivio.ForeColor = System.Drawing.Color.Black
        Me.cmbElementoArchivio.FormattingEnabled = True
        Me.cmbElementoArchivio.Name = "cmbElementoArchivio"
        Me.ToolTip1.SetToolTip(Me.cmbElementoArchivio, resources.GetString("cmbElementoArchivio.ToolTip"))
        Me.cmbElementoArchivio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.ToolTip1.SetToolTip(Me.txtDescrizione, resources.GetString("txtDescrizione.ToolTip"))
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Tf
        '
        Me.Tf.DecimalPlaces = 1
        resources.ApplyResources(Me.Tf, "Tf")
        Me.Tf.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.Tf.Name = "Tf"
        Me.ToolTip1.SetToolTip(Me.Tf, resources.GetString("Tf.ToolTip"))
        Me.Tf.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Tr
        '
        Me.Tr.DecimalPlaces = 1
        resources.ApplyResources(Me.Tr, "Tr")
        Me.Tr.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.Tr.Name = "Tr"
        Me.ToolTip1.SetToolTip(Me.Tr, resources.GetString("Tr.ToolTip"))
        Me.Tr.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Image = My.Resources.Resources.find
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PanelGeneratore
        '
        resources.ApplyResources(Me.PanelGeneratore, "PanelGeneratore")
        Me.PanelGeneratore.Controls.Add(Me.Button1)
        Me.PanelGeneratore.Controls.Add(Me.txtH)
        Me.PanelGeneratore.Controls.Add(Me.Label3)
        Me.PanelGeneratore.Controls.Add(Me.Label1)
        Me.PanelGeneratore.Controls.Add(Me.Tr)
        Me.PanelGeneratore.Controls.Add(Me.Tf)
        Me.PanelGeneratore.Controls.Add(Me.Label2)
        Me.PanelGeneratore.Controls.Add(Me.txtCodice)
        Me.PanelGeneratore.Controls.Add(Me.cmbElementoArchivio)
        Me.PanelGeneratore.Controls.Add(Me.Label59)
        Me.PanelGeneratore.Controls.Add(Me.Label55)
        Me.PanelGeneratore.Controls.Add(Me.txtDescrizione)
        Me.PanelGeneratore.Controls.Add(Me.Label54)
        Me.PanelGeneratore.Controls.Add(Me.Label52)
        Me.PanelGeneratore.Controls.Add(Me.Label53)
        Me.PanelGeneratore.Name = "PanelGeneratore"
        '
        'txtH
        '
        Me.txtH.DecimalPlaces = 2
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtH.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.txtH.Name = "txtH"
        Me.txtH.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PanelTitolo
        '
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'ctrGeneratore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelGeneratore)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Name = "ctrGeneratore"
        CType(Me.Tf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGeneratore.ResumeLayout(False)
        Me.PanelGeneratore.PerformLayout()
        CType(Me.txtH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Tf As System.Windows.Forms.NumericUpDown
    Friend WithEvents Tr As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelGeneratore As System.Windows.Forms.Panel
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents txtH As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
End Namespace
