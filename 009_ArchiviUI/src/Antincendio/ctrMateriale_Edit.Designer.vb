Namespace Antincendio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMateriale_Edit
    Inherits LOGICAL_ControlliBase.SearchAndEdit.EditControlBase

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
        Me.lblUM = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblNome = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtNome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.chkPreferito = New LOGICAL_ControlliBase.Controlli.LogicalCheckPreferito()
        Me.cmbUM = New LOGICAL_ControlliBase.Controlli.LogicalCombo(Me.components)
        Me.lblPotCal = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtPotCal = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.lblFrattile = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtFrattile = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.lblUMpc = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalTip = New LOGICAL_ControlliBase.Controlli.LogicalToolTip(Me.components)
        Me.SuspendLayout()
        'lblUM
        Me.lblUM.AutoSize = True
        Me.lblUM.BackColor = System.Drawing.Color.Transparent
        Me.lblUM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUM.Location = New System.Drawing.Point(16, 45)
        Me.lblUM.Name = "lblUM"
        Me.lblUM.Size = New System.Drawing.Size(74, 15)
        Me.lblUM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblUM.TabIndex = 3
        Me.lblUM.Text = "Unità di misura"
        'lblNome
        Me.lblNome.AutoSize = True
        Me.lblNome.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNome.Location = New System.Drawing.Point(16, 16)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(30, 15)
        Me.lblNome.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblNome.TabIndex = 0
        Me.lblNome.Text = "Nome"
        'txtNome
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(97, 15)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(327, 21)
        Me.txtNome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
        Me.txtNome.TabIndex = 1
        Me.txtNome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaNormale
        Me.txtNome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tastiera_ANSI
        Me.txtNome.ValoreMaxValidazione = 0R
        Me.txtNome.ValoreMinValidazione = 0R
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        'chkPreferito
        Me.chkPreferito.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPreferito.BackColor = System.Drawing.Color.Transparent
        Me.chkPreferito.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreferito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPreferito.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkPreferito.ForeColor = System.Drawing.Color.Black
        Me.chkPreferito.Location = New System.Drawing.Point(446, 16)
        Me.chkPreferito.MaximumSize = New System.Drawing.Size(16, 20)
        Me.chkPreferito.MinimumSize = New System.Drawing.Size(16, 20)
        Me.chkPreferito.Name = "chkPreferito"
        Me.chkPreferito.Size = New System.Drawing.Size(16, 20)
        Me.chkPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkPreferito.TabIndex = 2
        Me.chkPreferito.Text = "LogicalCheckPreferito1"
        Me.chkPreferito.TextVisible = False
        'cmbUM
        Me.cmbUM.DisplayMember = "Text"
        Me.cmbUM.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUM.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbUM.ForeColor = System.Drawing.Color.Black
        Me.cmbUM.FormattingEnabled = True
        Me.cmbUM.IntegralHeight = False
        Me.cmbUM.ItemHeight = 15
        Me.cmbUM.Location = New System.Drawing.Point(97, 42)
        Me.cmbUM.MaxDropDownItems = 10
        Me.cmbUM.Name = "cmbUM"
        Me.cmbUM.Size = New System.Drawing.Size(100, 21)
        Me.cmbUM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbUM.TabIndex = 4
        Me.cmbUM.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        'lblPotCal
        Me.lblPotCal.AutoSize = True
        Me.lblPotCal.BackColor = System.Drawing.Color.Transparent
        Me.lblPotCal.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPotCal.Location = New System.Drawing.Point(16, 70)
        Me.lblPotCal.Name = "lblPotCal"
        Me.lblPotCal.Size = New System.Drawing.Size(66, 15)
        Me.lblPotCal.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblPotCal.TabIndex = 5
        Me.lblPotCal.Text = "Pot. calorifico"
        'txtPotCal
        Me.txtPotCal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPotCal.Border.Class = "TextBoxBorder"
        Me.txtPotCal.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotCal.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtPotCal.Location = New System.Drawing.Point(97, 69)
        Me.txtPotCal.Name = "txtPotCal"
        Me.txtPotCal.PreventEnterBeep = True
        Me.txtPotCal.Size = New System.Drawing.Size(100, 21)
        Me.txtPotCal.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
        Me.txtPotCal.TabIndex = 6
        Me.txtPotCal.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaNormale
        Me.txtPotCal.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tastiera_ANSI
        Me.txtPotCal.ValoreMaxValidazione = 0R
        Me.txtPotCal.ValoreMinValidazione = 0R
        Me.txtPotCal.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        'lblFrattile
        Me.lblFrattile.AutoSize = True
        Me.lblFrattile.BackColor = System.Drawing.Color.Transparent
        Me.lblFrattile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFrattile.Location = New System.Drawing.Point(292, 70)
        Me.lblFrattile.Name = "lblFrattile"
        Me.lblFrattile.Size = New System.Drawing.Size(61, 15)
        Me.lblFrattile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblFrattile.TabIndex = 8
        Me.lblFrattile.Text = "Frattile 80%"
        'txtFrattile
        Me.txtFrattile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFrattile.Border.Class = "TextBoxBorder"
        Me.txtFrattile.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFrattile.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtFrattile.Location = New System.Drawing.Point(373, 69)
        Me.txtFrattile.Name = "txtFrattile"
        Me.txtFrattile.PreventEnterBeep = True
        Me.txtFrattile.Size = New System.Drawing.Size(50, 21)
        Me.txtFrattile.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
        Me.txtFrattile.TabIndex = 9
        Me.txtFrattile.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaNormale
        Me.txtFrattile.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tastiera_ANSI
        Me.txtFrattile.ValoreMaxValidazione = 0R
        Me.txtFrattile.ValoreMinValidazione = 0R
        Me.txtFrattile.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        'lblUMpc
        Me.lblUMpc.AutoSize = True
        Me.lblUMpc.BackColor = System.Drawing.Color.Transparent
        Me.lblUMpc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUMpc.Location = New System.Drawing.Point(203, 70)
        Me.lblUMpc.Name = "lblUMpc"
        Me.lblUMpc.Size = New System.Drawing.Size(19, 15)
        Me.lblUMpc.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblUMpc.TabIndex = 7
        Me.lblUMpc.Text = "MJ/"
        'LogicalTip
        Me.LogicalTip.AutoPopDelay = 5000
        Me.LogicalTip.BackColor = System.Drawing.Color.White
        Me.LogicalTip.ForeColor = System.Drawing.Color.Black
        Me.LogicalTip.InitialDelay = 200
        Me.LogicalTip.ReshowDelay = 100
        Me.LogicalTip.UseAnimation = False
        Me.LogicalTip.UseFading = False
        'ctrMateriale_Edit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblUMpc)
        Me.Controls.Add(Me.lblFrattile)
        Me.Controls.Add(Me.txtFrattile)
        Me.Controls.Add(Me.lblPotCal)
        Me.Controls.Add(Me.txtPotCal)
        Me.Controls.Add(Me.cmbUM)
        Me.Controls.Add(Me.chkPreferito)
        Me.Controls.Add(Me.lblUM)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.txtNome)
        Me.Name = "ctrMateriale_Edit"
        Me.Size = New System.Drawing.Size(488, 126)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblUM As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblNome As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtNome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents chkPreferito As LOGICAL_ControlliBase.Controlli.LogicalCheckPreferito
    Private WithEvents cmbUM As LOGICAL_ControlliBase.Controlli.LogicalCombo
    Private WithEvents lblPotCal As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtPotCal As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents lblFrattile As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtFrattile As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents lblUMpc As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalTip As LOGICAL_ControlliBase.Controlli.LogicalToolTip

End Class
End Namespace
