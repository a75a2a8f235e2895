<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Progetta_CTIR15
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Progetta_CTIR15))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblSpessore = New System.Windows.Forms.Label()
        Me.lblUM = New System.Windows.Forms.Label()
        Me.lblSpessori = New System.Windows.Forms.Label()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSottoTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.NumericSpessore = New System.Windows.Forms.NumericUpDown()
        Me.cmbSpessori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblStrati = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTitoloSpessori = New System.Windows.Forms.TextBox()
        Me.lblParametri = New System.Windows.Forms.Label()
        Me.lblTotale = New System.Windows.Forms.Label()
        Me.gridMateriali = New ArchiviUI.Strutture.ctrGrigliaMateriali()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericSpessore, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'lblSpessore
        '
        resources.ApplyResources(Me.lblSpessore, "lblSpessore")
        Me.lblSpessore.Name = "lblSpessore"
        '
        'lblUM
        '
        resources.ApplyResources(Me.lblUM, "lblUM")
        Me.lblUM.Name = "lblUM"
        '
        'lblSpessori
        '
        resources.ApplyResources(Me.lblSpessori, "lblSpessori")
        Me.lblSpessori.Name = "lblSpessori"
        '
        'cmbTipologia
        '
        resources.ApplyResources(Me.cmbTipologia, "cmbTipologia")
        Me.cmbTipologia.DisplayMember = "Text"
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbTipologia, resources.GetString("cmbTipologia.ToolTip"))
        '
        'cmbSottoTipo
        '
        resources.ApplyResources(Me.cmbSottoTipo, "cmbSottoTipo")
        Me.cmbSottoTipo.DisplayMember = "Text"
        Me.cmbSottoTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSottoTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSottoTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbSottoTipo.FormattingEnabled = True
        Me.cmbSottoTipo.Name = "cmbSottoTipo"
        Me.cmbSottoTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbSottoTipo, resources.GetString("cmbSottoTipo.ToolTip"))
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'NumericSpessore
        '
        Me.NumericSpessore.DecimalPlaces = 1
        resources.ApplyResources(Me.NumericSpessore, "NumericSpessore")
        Me.NumericSpessore.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericSpessore.Name = "NumericSpessore"
        Me.ToolTip1.SetToolTip(Me.NumericSpessore, resources.GetString("NumericSpessore.ToolTip"))
        '
        'cmbSpessori
        '
        resources.ApplyResources(Me.cmbSpessori, "cmbSpessori")
        Me.cmbSpessori.DisplayMember = "Text"
        Me.cmbSpessori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpessori.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessori.FormattingEnabled = True
        Me.cmbSpessori.Name = "cmbSpessori"
        Me.cmbSpessori.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbSpessori, resources.GetString("cmbSpessori.ToolTip"))
        '
        'lblStrati
        '
        resources.ApplyResources(Me.lblStrati, "lblStrati")
        Me.lblStrati.Name = "lblStrati"
        '
        'lblTitoloSpessori
        '
        resources.ApplyResources(Me.lblTitoloSpessori, "lblTitoloSpessori")
        Me.lblTitoloSpessori.Name = "lblTitoloSpessori"
        Me.lblTitoloSpessori.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.lblTitoloSpessori, resources.GetString("lblTitoloSpessori.ToolTip"))
        '
        'lblParametri
        '
        resources.ApplyResources(Me.lblParametri, "lblParametri")
        Me.lblParametri.Name = "lblParametri"
        '
        'lblTotale
        '
        resources.ApplyResources(Me.lblTotale, "lblTotale")
        Me.lblTotale.Name = "lblTotale"
        '
        'gridMateriali
        '
        resources.ApplyResources(Me.gridMateriali, "gridMateriali")
        Me.gridMateriali.BackColor = System.Drawing.Color.White
        Me.gridMateriali.Name = "gridMateriali"
        '
        'frm_Progetta_CTIR15
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.gridMateriali)
        Me.Controls.Add(Me.lblTotale)
        Me.Controls.Add(Me.lblTitoloSpessori)
        Me.Controls.Add(Me.cmbSpessori)
        Me.Controls.Add(Me.NumericSpessore)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmbSottoTipo)
        Me.Controls.Add(Me.cmbTipologia)
        Me.Controls.Add(Me.lblSpessori)
        Me.Controls.Add(Me.lblUM)
        Me.Controls.Add(Me.lblParametri)
        Me.Controls.Add(Me.lblStrati)
        Me.Controls.Add(Me.lblSpessore)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Progetta_CTIR15"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericSpessore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblSpessore As System.Windows.Forms.Label
    Friend WithEvents lblUM As System.Windows.Forms.Label
    Friend WithEvents lblSpessori As System.Windows.Forms.Label
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSottoTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NumericSpessore As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbSpessori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblStrati As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblTitoloSpessori As System.Windows.Forms.TextBox
    Friend WithEvents lblParametri As System.Windows.Forms.Label
    Friend WithEvents lblTotale As System.Windows.Forms.Label
    Friend WithEvents gridMateriali As ArchiviUI.Strutture.ctrGrigliaMateriali
End Class
