Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdificio_Locale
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdificio_Locale))
        Me.butAnnulla = New System.Windows.Forms.Button()
        Me.butOk = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblVol = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtVolume = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTInterna = New System.Windows.Forms.TextBox()
        Me.txtTEsterna = New System.Windows.Forms.TextBox()
        Me.txtNRicambiAria = New System.Windows.Forms.TextBox()
        Me.txtWatt = New System.Windows.Forms.TextBox()
        Me.BannerTextProvider1 = New Syncfusion.Windows.Forms.BannerTextProvider(Me.components)
        Me.chkImportato = New System.Windows.Forms.CheckBox()
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtDistanzaDalPerimetro = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.chkDistanzaDaBordo = New System.Windows.Forms.CheckBox()
        Me.txtUnita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtLocale = New DevComponents.DotNetBar.Controls.TextBoxX()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.txtDistanzaDalPerimetro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butAnnulla
        '
        resources.ApplyResources(Me.butAnnulla, "butAnnulla")
        Me.butAnnulla.BackColor = System.Drawing.Color.White
        Me.butAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butAnnulla.Name = "butAnnulla"
        Me.butAnnulla.UseVisualStyleBackColor = False
        '
        'butOk
        '
        resources.ApplyResources(Me.butOk, "butOk")
        Me.butOk.BackColor = System.Drawing.Color.White
        Me.butOk.Name = "butOk"
        Me.butOk.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'lblArea
        '
        resources.ApplyResources(Me.lblArea, "lblArea")
        Me.lblArea.Name = "lblArea"
        '
        'lblVol
        '
        resources.ApplyResources(Me.lblVol, "lblVol")
        Me.lblVol.Name = "lblVol"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'txtVolume
        '
        resources.ApplyResources(Me.txtVolume, "txtVolume")
        Me.txtVolume.Name = "txtVolume"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtTInterna
        '
        resources.ApplyResources(Me.txtTInterna, "txtTInterna")
        Me.txtTInterna.Name = "txtTInterna"
        '
        'txtTEsterna
        '
        resources.ApplyResources(Me.txtTEsterna, "txtTEsterna")
        Me.txtTEsterna.Name = "txtTEsterna"
        '
        'txtNRicambiAria
        '
        resources.ApplyResources(Me.txtNRicambiAria, "txtNRicambiAria")
        Me.txtNRicambiAria.Name = "txtNRicambiAria"
        '
        'txtWatt
        '
        resources.ApplyResources(Me.txtWatt, "txtWatt")
        Me.txtWatt.Name = "txtWatt"
        '
        'chkImportato
        '
        resources.ApplyResources(Me.chkImportato, "chkImportato")
        Me.chkImportato.Name = "chkImportato"
        Me.chkImportato.UseVisualStyleBackColor = True
        '
        'LogicalTipBox1
        '
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtWatt)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtNRicambiAria)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.txtTEsterna)
        Me.Panel1.Controls.Add(Me.txtVolume)
        Me.Panel1.Controls.Add(Me.txtTInterna)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Name = "Panel1"
        '
        'txtDistanzaDalPerimetro
        '
        resources.ApplyResources(Me.txtDistanzaDalPerimetro, "txtDistanzaDalPerimetro")
        Me.txtDistanzaDalPerimetro.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtDistanzaDalPerimetro.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtDistanzaDalPerimetro.Name = "txtDistanzaDalPerimetro"
        Me.txtDistanzaDalPerimetro.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'chkDistanzaDaBordo
        '
        resources.ApplyResources(Me.chkDistanzaDaBordo, "chkDistanzaDaBordo")
        Me.chkDistanzaDaBordo.Name = "chkDistanzaDaBordo"
        Me.chkDistanzaDaBordo.UseVisualStyleBackColor = True
        '
        'txtUnita
        '
        Me.txtUnita.DisplayMember = "Text"
        Me.txtUnita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtUnita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.txtUnita, "txtUnita")
        Me.txtUnita.FormattingEnabled = True
        Me.txtUnita.Name = "txtUnita"
        Me.txtUnita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.txtUnita.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtUnita.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtZona
        '
        Me.txtZona.DisplayMember = "Text"
        Me.txtZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.txtZona, "txtZona")
        Me.txtZona.FormattingEnabled = True
        Me.txtZona.Name = "txtZona"
        Me.txtZona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.txtZona.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtLocale
        '
        '
        '
        '
        Me.txtLocale.Border.Class = "TextBoxBorder"
        Me.txtLocale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtLocale, "txtLocale")
        Me.txtLocale.Name = "txtLocale"
        Me.txtLocale.PreventEnterBeep = True
        Me.txtLocale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtLocale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'frmEdificio_Locale
        '
        Me.AcceptButton = Me.butOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.butAnnulla
        Me.Controls.Add(Me.txtLocale)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.txtUnita)
        Me.Controls.Add(Me.txtDistanzaDalPerimetro)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.chkDistanzaDaBordo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LogicalTipBox1)
        Me.Controls.Add(Me.chkImportato)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.lblArea)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.lblVol)
        Me.Controls.Add(Me.butAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdificio_Locale"
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtDistanzaDalPerimetro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butAnnulla As System.Windows.Forms.Button
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTInterna As System.Windows.Forms.TextBox
    Friend WithEvents txtTEsterna As System.Windows.Forms.TextBox
    Friend WithEvents txtNRicambiAria As System.Windows.Forms.TextBox
    Friend WithEvents txtWatt As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BannerTextProvider1 As Syncfusion.Windows.Forms.BannerTextProvider
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblArea As System.Windows.Forms.Label
    Friend WithEvents lblVol As System.Windows.Forms.Label
    Friend WithEvents chkImportato As System.Windows.Forms.CheckBox
    Friend WithEvents LogicalTipBox1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtDistanzaDalPerimetro As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents chkDistanzaDaBordo As System.Windows.Forms.CheckBox
    Friend WithEvents txtUnita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtZona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtLocale As DevComponents.DotNetBar.Controls.TextBoxX

End Class

End Namespace
