Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrEdificio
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrEdificio))
        Dim GridRangeStyle2 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle()
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCitta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNomeEdificio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.gridAppa = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAppa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtProv
        '
        Me.txtProv.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProv.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProv.Border.Class = "TextBoxBorder"
        Me.txtProv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProv.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtProv.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtProv, "txtProv")
        Me.txtProv.ForeColor = System.Drawing.Color.Black
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtProv, resources.GetString("txtProv.ToolTip"))
        Me.txtProv.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtCAP
        '
        Me.txtCAP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCAP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCAP.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCAP.Border.Class = "TextBoxBorder"
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCAP.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.ForeColor = System.Drawing.Color.Black
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCAP, resources.GetString("txtCAP.ToolTip"))
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtCitta
        '
        Me.txtCitta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCitta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCitta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCitta.Border.Class = "TextBoxBorder"
        Me.txtCitta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCitta.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCitta, "txtCitta")
        Me.txtCitta.ForeColor = System.Drawing.Color.Black
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCitta, resources.GetString("txtCitta.ToolTip"))
        Me.txtCitta.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtNomeEdificio
        '
        Me.txtNomeEdificio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNomeEdificio.Border.Class = "TextBoxBorder"
        Me.txtNomeEdificio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomeEdificio.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtNomeEdificio.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNomeEdificio, "txtNomeEdificio")
        Me.txtNomeEdificio.ForeColor = System.Drawing.Color.Black
        Me.txtNomeEdificio.Name = "txtNomeEdificio"
        Me.txtNomeEdificio.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNomeEdificio, resources.GetString("txtNomeEdificio.ToolTip"))
        Me.txtNomeEdificio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, resources.GetString("txtIndirizzo.ToolTip"))
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'gridAppa
        '
        resources.ApplyResources(Me.gridAppa, "gridAppa")
        Me.gridAppa.Name = "gridAppa"
        GridRangeStyle2.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table()
        GridRangeStyle2.StyleInfo.Font.Bold = False
        GridRangeStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridRangeStyle2.StyleInfo.Font.Italic = False
        GridRangeStyle2.StyleInfo.Font.Size = 10.0!
        GridRangeStyle2.StyleInfo.Font.Strikeout = False
        GridRangeStyle2.StyleInfo.Font.Underline = False
        GridRangeStyle2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridAppa.RangeStyles.AddRange(New Syncfusion.Windows.Forms.Grid.GridRangeStyle() {GridRangeStyle2})
        Me.gridAppa.SmartSizeBox = False
        Me.gridAppa.UseRightToLeftCompatibleTextBox = True
        Me.gridAppa.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ctrEdificio
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gridAppa)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.txtProv)
        Me.Controls.Add(Me.txtCAP)
        Me.Controls.Add(Me.txtCitta)
        Me.Controls.Add(Me.txtNomeEdificio)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Name = "ctrEdificio"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAppa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCitta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNomeEdificio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents gridAppa As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
End Class
End Namespace
