<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRelazione_Wizard_Serramenti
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.gridLH = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbTelaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbVetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkCassonetti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtUw = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkCAssonettiIsolati = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSottofinestra = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipoSottofinestra = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSottoFinestra = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.NumericUpDown_Sottofinestra = New System.Windows.Forms.NumericUpDown()
        Me.txtSottofinestra_U = New System.Windows.Forms.TextBox()
        Me.txtSottofinestra_Y = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbChiusure = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkTende = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbAllineamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.gridLH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Sottofinestra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 264.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.gridLH, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTelaio, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbVetro, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCassonetti, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUw, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCAssonettiIsolati, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSottofinestra, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoSottofinestra, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSottoFinestra, 4, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Sottofinestra, 5, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSottofinestra_U, 6, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSottofinestra_Y, 7, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 5, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 6, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 7, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbChiusure, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkTende, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbAllineamento, 2, 9)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 13)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 13
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(935, 547)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'gridLH
        '
        Me.gridLH.AllowSelection = CType(((((Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Cell Or Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Multiple) _
                    Or Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Shift) _
                    Or Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Keyboard) _
                    Or Syncfusion.Windows.Forms.Grid.GridSelectionFlags.AlphaBlend), Syncfusion.Windows.Forms.Grid.GridSelectionFlags)
        Me.gridLH.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle2.StyleInfo.Font.Italic = False
        GridBaseStyle2.StyleInfo.Font.Size = 9.0!
        GridBaseStyle2.StyleInfo.Font.Strikeout = False
        GridBaseStyle2.StyleInfo.Font.Underline = False
        GridBaseStyle2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Bold = True
        GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle3.StyleInfo.Font.Italic = False
        GridBaseStyle3.StyleInfo.Font.Size = 9.0!
        GridBaseStyle3.StyleInfo.Font.Strikeout = False
        GridBaseStyle3.StyleInfo.Font.Underline = False
        GridBaseStyle3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridLH.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridLH.ColCount = 8
        Me.TableLayoutPanel1.SetColumnSpan(Me.gridLH, 7)
        Me.gridLH.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridLH.DefaultRowHeight = 20
        Me.gridLH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridLH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridLH.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridLH.Location = New System.Drawing.Point(30, 338)
        Me.gridLH.Margin = New System.Windows.Forms.Padding(4)
        Me.gridLH.Name = "gridLH"
        Me.gridLH.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.gridLH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridLH.RowCount = 6
        Me.gridLH.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 20)})
        Me.gridLH.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridLH.Size = New System.Drawing.Size(875, 205)
        Me.gridLH.SmartSizeBox = False
        Me.gridLH.TabIndex = 0
        Me.gridLH.ThemeName = ""
        Me.gridLH.UseRightToLeftCompatibleTextBox = True
        Me.gridLH.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label25, 9)
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(3, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(929, 32)
        Me.Label25.TabIndex = 1007
        Me.Label25.Text = "SERRAMENTI"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(30, 268)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 19)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "Allienamento"
        '
        'cmbTelaio
        '
        Me.cmbTelaio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTelaio, 3)
        Me.cmbTelaio.DisplayMember = "Text"
        Me.cmbTelaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTelaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTelaio.ForeColor = System.Drawing.Color.Black
        Me.cmbTelaio.FormattingEnabled = True
        Me.cmbTelaio.ItemHeight = 19
        Me.cmbTelaio.Location = New System.Drawing.Point(148, 46)
        Me.cmbTelaio.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTelaio.Name = "cmbTelaio"
        Me.cmbTelaio.Size = New System.Drawing.Size(510, 25)
        Me.cmbTelaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.cmbTelaio.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTelaio, "Tipo di telaio delle finestre")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label7, 7)
        Me.Label7.Location = New System.Drawing.Point(30, 314)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(283, 19)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Dimensioni delle finestre e delle portefinestra"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 49)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Telaio"
        '
        'cmbVetro
        '
        Me.cmbVetro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbVetro, 3)
        Me.cmbVetro.DisplayMember = "Text"
        Me.cmbVetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVetro.ForeColor = System.Drawing.Color.Black
        Me.cmbVetro.FormattingEnabled = True
        Me.cmbVetro.ItemHeight = 19
        Me.cmbVetro.Location = New System.Drawing.Point(148, 79)
        Me.cmbVetro.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbVetro.Name = "cmbVetro"
        Me.cmbVetro.Size = New System.Drawing.Size(510, 25)
        Me.cmbVetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.cmbVetro.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbVetro, "Tipo di vetro delle finestre")
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 82)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Vetro"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 115)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Chiusure"
        '
        'chkCassonetti
        '
        Me.chkCassonetti.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCassonetti.AutoSize = True
        '
        '
        '
        Me.chkCassonetti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCassonetti.Location = New System.Drawing.Point(30, 145)
        Me.chkCassonetti.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCassonetti.Name = "chkCassonetti"
        Me.chkCassonetti.Size = New System.Drawing.Size(83, 20)
        Me.chkCassonetti.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.chkCassonetti.TabIndex = 3
        Me.chkCassonetti.Text = "Cassonetti"
        Me.ToolTip1.SetToolTip(Me.chkCassonetti, "Le finestre sono dotate di cassonetti")
        '
        'txtUw
        '
        Me.txtUw.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtUw.Enabled = False
        Me.txtUw.Location = New System.Drawing.Point(148, 206)
        Me.txtUw.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUw.Name = "txtUw"
        Me.txtUw.Size = New System.Drawing.Size(58, 25)
        Me.txtUw.TabIndex = 10
        Me.txtUw.Text = "0"
        Me.txtUw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtUw, "Trasmittanza calcolata delle finestre")
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(30, 209)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 19)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Trasmittanza Uw"
        '
        'chkCAssonettiIsolati
        '
        Me.chkCAssonettiIsolati.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCAssonettiIsolati.AutoSize = True
        '
        '
        '
        Me.chkCAssonettiIsolati.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCAssonettiIsolati.Enabled = False
        Me.chkCAssonettiIsolati.Location = New System.Drawing.Point(148, 145)
        Me.chkCAssonettiIsolati.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCAssonettiIsolati.Name = "chkCAssonettiIsolati"
        Me.chkCAssonettiIsolati.Size = New System.Drawing.Size(57, 20)
        Me.chkCAssonettiIsolati.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.chkCAssonettiIsolati.TabIndex = 4
        Me.chkCAssonettiIsolati.Text = "isolati"
        Me.ToolTip1.SetToolTip(Me.chkCAssonettiIsolati, "Le finestre sono dotate di cassonetti")
        '
        'chkSottofinestra
        '
        Me.chkSottofinestra.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSottofinestra.AutoSize = True
        '
        '
        '
        Me.chkSottofinestra.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSottofinestra.Location = New System.Drawing.Point(30, 175)
        Me.chkSottofinestra.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSottofinestra.Name = "chkSottofinestra"
        Me.chkSottofinestra.Size = New System.Drawing.Size(98, 20)
        Me.chkSottofinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.chkSottofinestra.TabIndex = 7
        Me.chkSottofinestra.Text = "Sottofinestra"
        Me.ToolTip1.SetToolTip(Me.chkSottofinestra, "Le finestre sono dotate di sottofinestra")
        '
        'cmbTipoSottofinestra
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoSottofinestra, 2)
        Me.cmbTipoSottofinestra.DisplayMember = "Text"
        Me.cmbTipoSottofinestra.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSottofinestra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSottofinestra.DropDownWidth = 300
        Me.cmbTipoSottofinestra.Enabled = False
        Me.cmbTipoSottofinestra.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSottofinestra.FormattingEnabled = True
        Me.cmbTipoSottofinestra.ItemHeight = 19
        Me.cmbTipoSottofinestra.Location = New System.Drawing.Point(148, 173)
        Me.cmbTipoSottofinestra.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTipoSottofinestra.Name = "cmbTipoSottofinestra"
        Me.cmbTipoSottofinestra.Size = New System.Drawing.Size(247, 25)
        Me.cmbTipoSottofinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.cmbTipoSottofinestra.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbTipoSottofinestra, "Tipologia di struttura")
        '
        'cmbSottoFinestra
        '
        Me.cmbSottoFinestra.DisplayMember = "Text"
        Me.cmbSottoFinestra.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSottoFinestra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSottoFinestra.DropDownWidth = 350
        Me.cmbSottoFinestra.Enabled = False
        Me.cmbSottoFinestra.ForeColor = System.Drawing.Color.Black
        Me.cmbSottoFinestra.FormattingEnabled = True
        Me.cmbSottoFinestra.ItemHeight = 19
        Me.cmbSottoFinestra.Location = New System.Drawing.Point(403, 173)
        Me.cmbSottoFinestra.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbSottoFinestra.Name = "cmbSottoFinestra"
        Me.cmbSottoFinestra.Size = New System.Drawing.Size(256, 25)
        Me.cmbSottoFinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.cmbSottoFinestra.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbSottoFinestra, "Struttura disperdente")
        '
        'NumericUpDown_Sottofinestra
        '
        Me.NumericUpDown_Sottofinestra.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NumericUpDown_Sottofinestra.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Sottofinestra.Enabled = False
        Me.NumericUpDown_Sottofinestra.Location = New System.Drawing.Point(667, 173)
        Me.NumericUpDown_Sottofinestra.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown_Sottofinestra.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown_Sottofinestra.Name = "NumericUpDown_Sottofinestra"
        Me.NumericUpDown_Sottofinestra.Size = New System.Drawing.Size(52, 25)
        Me.NumericUpDown_Sottofinestra.TabIndex = 7
        Me.NumericUpDown_Sottofinestra.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown_Sottofinestra.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'txtSottofinestra_U
        '
        Me.txtSottofinestra_U.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSottofinestra_U.Enabled = False
        Me.txtSottofinestra_U.Location = New System.Drawing.Point(727, 173)
        Me.txtSottofinestra_U.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSottofinestra_U.Name = "txtSottofinestra_U"
        Me.txtSottofinestra_U.Size = New System.Drawing.Size(85, 25)
        Me.txtSottofinestra_U.TabIndex = 8
        Me.txtSottofinestra_U.Text = "0"
        Me.txtSottofinestra_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSottofinestra_U, "Trasmittanza della struttura")
        '
        'txtSottofinestra_Y
        '
        Me.txtSottofinestra_Y.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSottofinestra_Y.Enabled = False
        Me.txtSottofinestra_Y.Location = New System.Drawing.Point(820, 173)
        Me.txtSottofinestra_Y.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSottofinestra_Y.Name = "txtSottofinestra_Y"
        Me.txtSottofinestra_Y.Size = New System.Drawing.Size(85, 25)
        Me.txtSottofinestra_Y.TabIndex = 9
        Me.txtSottofinestra_Y.Text = "0"
        Me.txtSottofinestra_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSottofinestra_Y, "Trasmittanza della struttura")
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.AutoSize = True
        Me.Label14.Enabled = False
        Me.Label14.Location = New System.Drawing.Point(670, 145)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 19)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "S [cm]"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Location = New System.Drawing.Point(732, 145)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 19)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "U [W/m²K]"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(826, 145)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 19)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "Y [W/m²K]"
        '
        'cmbChiusure
        '
        Me.cmbChiusure.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbChiusure, 3)
        Me.cmbChiusure.DisplayMember = "Text"
        Me.cmbChiusure.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbChiusure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChiusure.ForeColor = System.Drawing.Color.Black
        Me.cmbChiusure.FormattingEnabled = True
        Me.cmbChiusure.ItemHeight = 19
        Me.cmbChiusure.Location = New System.Drawing.Point(148, 112)
        Me.cmbChiusure.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbChiusure.Name = "cmbChiusure"
        Me.cmbChiusure.Size = New System.Drawing.Size(510, 25)
        Me.cmbChiusure.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.cmbChiusure.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbChiusure, "Tipo di chiusure delle finestre")
        '
        'chkTende
        '
        Me.chkTende.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkTende.AutoSize = True
        '
        '
        '
        Me.chkTende.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTende.Location = New System.Drawing.Point(30, 239)
        Me.chkTende.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTende.Name = "chkTende"
        Me.chkTende.Size = New System.Drawing.Size(59, 20)
        Me.chkTende.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.chkTende.TabIndex = 11
        Me.chkTende.Text = "Tende"
        Me.ToolTip1.SetToolTip(Me.chkTende, "Le finestre sono dotate di tende")
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(223, 209)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 19)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "W/m²K"
        '
        'cmbAllineamento
        '
        Me.cmbAllineamento.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbAllineamento, 2)
        Me.cmbAllineamento.DisplayMember = "Text"
        Me.cmbAllineamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAllineamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllineamento.DropDownWidth = 300
        Me.cmbAllineamento.ForeColor = System.Drawing.Color.Black
        Me.cmbAllineamento.FormattingEnabled = True
        Me.cmbAllineamento.ItemHeight = 19
        Me.cmbAllineamento.Location = New System.Drawing.Point(148, 265)
        Me.cmbAllineamento.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAllineamento.Name = "cmbAllineamento"
        Me.cmbAllineamento.Size = New System.Drawing.Size(247, 25)
        Me.cmbAllineamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.cmbAllineamento.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.cmbAllineamento, "Tipologia di struttura")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'ctrRelazione_Wizard_Serramenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrRelazione_Wizard_Serramenti"
        Me.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.Size = New System.Drawing.Size(935, 560)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.gridLH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Sottofinestra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents gridLH As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents cmbTelaio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbVetro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbChiusure As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkCassonetti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtUw As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents chkCAssonettiIsolati As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkSottofinestra As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipoSottofinestra As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSottoFinestra As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents NumericUpDown_Sottofinestra As NumericUpDown
    Friend WithEvents txtSottofinestra_U As TextBox
    Friend WithEvents txtSottofinestra_Y As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents chkTende As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbAllineamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label25 As Label
End Class
