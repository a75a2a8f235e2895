<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrArchivio_Generatori_Produttore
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
    Me.txtMarca = New DevComponents.DotNetBar.Controls.TextBoxX()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.txtModello = New DevComponents.DotNetBar.Controls.TextBoxX()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmbFluido = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.cmbInstallazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.cmbUtilizzo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.lblFluido = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.lblCombustibile = New System.Windows.Forms.Label()
    Me.cmbFunzionamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.lblFunzionamento = New System.Windows.Forms.Label()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'txtMarca
    '
    Me.txtMarca.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtMarca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    '
    '
    '
    Me.txtMarca.Border.Class = "TextBoxBorder"
    Me.txtMarca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.txtMarca.ButtonCustom.Symbol = "57403"
    Me.txtMarca.ButtonCustom.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.txtMarca.ButtonCustom.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
    Me.txtMarca.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.txtMarca.Location = New System.Drawing.Point(114, 4)
    Me.txtMarca.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.txtMarca.Name = "txtMarca"
    Me.txtMarca.Size = New System.Drawing.Size(261, 25)
    Me.txtMarca.TabIndex = 0
    Me.ToolTip1.SetToolTip(Me.txtMarca, "Nome del produttore")
    Me.txtMarca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
    Me.txtMarca.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtMarca.WatermarkText = "Nome del produttore"
    '
    'Label5
    '
    Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Label5.AutoSize = True
    Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Label5.Location = New System.Drawing.Point(3, 7)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(105, 19)
    Me.Label5.TabIndex = 46
    Me.Label5.Text = "Marca Modello "
    '
    'txtDescrizione
    '
    Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    '
    '
    '
    Me.txtDescrizione.Border.Class = "TextBoxBorder"
    Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.TableLayoutPanel1.SetColumnSpan(Me.txtDescrizione, 3)
    Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.txtDescrizione.Location = New System.Drawing.Point(114, 37)
    Me.txtDescrizione.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.txtDescrizione.Name = "txtDescrizione"
    Me.txtDescrizione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtDescrizione.Size = New System.Drawing.Size(563, 25)
    Me.txtDescrizione.TabIndex = 2
    Me.ToolTip1.SetToolTip(Me.txtDescrizione, "Descrizione approfondita del generatore (facoltativa)")
    Me.txtDescrizione.WatermarkText = "Descrizione del generatore"
    '
    'Label6
    '
    Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Label6.AutoSize = True
    Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Label6.Location = New System.Drawing.Point(3, 40)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(78, 19)
    Me.Label6.TabIndex = 44
    Me.Label6.Text = "Descrizione"
    '
    'txtModello
    '
    Me.txtModello.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    '
    '
    '
    Me.txtModello.Border.Class = "TextBoxBorder"
    Me.txtModello.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.txtModello.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.txtModello.Location = New System.Drawing.Point(381, 4)
    Me.txtModello.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.txtModello.Name = "txtModello"
    Me.txtModello.Size = New System.Drawing.Size(261, 25)
    Me.txtModello.TabIndex = 1
    Me.ToolTip1.SetToolTip(Me.txtModello, "Modello di generatore")
    Me.txtModello.WatermarkText = "Modello del generatore"
    '
    'cmbFluido
    '
    Me.cmbFluido.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.SetColumnSpan(Me.cmbFluido, 3)
    Me.cmbFluido.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbFluido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbFluido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmbFluido.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.cmbFluido.ForeColor = System.Drawing.Color.Black
    Me.cmbFluido.FormattingEnabled = True
    Me.cmbFluido.ItemHeight = 19
    Me.cmbFluido.Items.AddRange(New Object() {"Aria", "Acqua"})
    Me.cmbFluido.Location = New System.Drawing.Point(114, 136)
    Me.cmbFluido.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cmbFluido.Name = "cmbFluido"
    Me.cmbFluido.Size = New System.Drawing.Size(563, 25)
    Me.cmbFluido.TabIndex = 5
    Me.ToolTip1.SetToolTip(Me.cmbFluido, "Fluido termovettore che trasporta l'energia prodotta dal generatore")
    Me.cmbFluido.WatermarkText = "Tipo di fluido "
    '
    'cmbInstallazione
    '
    Me.cmbInstallazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.SetColumnSpan(Me.cmbInstallazione, 3)
    Me.cmbInstallazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbInstallazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbInstallazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmbInstallazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.cmbInstallazione.ForeColor = System.Drawing.Color.Black
    Me.cmbInstallazione.FormattingEnabled = True
    Me.cmbInstallazione.ItemHeight = 19
    Me.cmbInstallazione.Items.AddRange(New Object() {"Interno", "Esterno", "Centrale termica", "Interno/Esterno"})
    Me.cmbInstallazione.Location = New System.Drawing.Point(114, 103)
    Me.cmbInstallazione.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cmbInstallazione.Name = "cmbInstallazione"
    Me.cmbInstallazione.Size = New System.Drawing.Size(563, 25)
    Me.cmbInstallazione.TabIndex = 4
    Me.ToolTip1.SetToolTip(Me.cmbInstallazione, "Luogo di installazione del generatore")
    Me.cmbInstallazione.WatermarkText = "Dove sarà installato?"
    '
    'cmbUtilizzo
    '
    Me.cmbUtilizzo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.SetColumnSpan(Me.cmbUtilizzo, 3)
    Me.cmbUtilizzo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbUtilizzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbUtilizzo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmbUtilizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.cmbUtilizzo.ForeColor = System.Drawing.Color.Black
    Me.cmbUtilizzo.FormattingEnabled = True
    Me.cmbUtilizzo.ItemHeight = 19
    Me.cmbUtilizzo.Items.AddRange(New Object() {"Solo riscaldamento", "Solo acqua calda sanitaria", "Riscaldamento ed acqua calda sanitaria"})
    Me.cmbUtilizzo.Location = New System.Drawing.Point(114, 70)
    Me.cmbUtilizzo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cmbUtilizzo.Name = "cmbUtilizzo"
    Me.cmbUtilizzo.Size = New System.Drawing.Size(563, 25)
    Me.cmbUtilizzo.TabIndex = 3
    Me.ToolTip1.SetToolTip(Me.cmbUtilizzo, "Utilizza del generaore (riscaldamento, acqua calda sanitaria...)")
    Me.cmbUtilizzo.WatermarkText = "Quali servizi è in grado di coprire?"
    '
    'cmbCombustibile
    '
    Me.cmbCombustibile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.SetColumnSpan(Me.cmbCombustibile, 3)
    Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbCombustibile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmbCombustibile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
    Me.cmbCombustibile.FormattingEnabled = True
    Me.cmbCombustibile.ItemHeight = 19
    Me.cmbCombustibile.Location = New System.Drawing.Point(114, 169)
    Me.cmbCombustibile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cmbCombustibile.Name = "cmbCombustibile"
    Me.cmbCombustibile.Size = New System.Drawing.Size(563, 25)
    Me.cmbCombustibile.TabIndex = 6
    Me.ToolTip1.SetToolTip(Me.cmbCombustibile, "Fluido termovettore che trasporta l'energia prodotta dal generatore")
    Me.cmbCombustibile.WatermarkText = "Combustibile utilizzato"
    '
    'lblFluido
    '
    Me.lblFluido.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.lblFluido.AutoSize = True
    Me.lblFluido.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.lblFluido.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.lblFluido.Location = New System.Drawing.Point(3, 139)
    Me.lblFluido.Name = "lblFluido"
    Me.lblFluido.Size = New System.Drawing.Size(46, 19)
    Me.lblFluido.TabIndex = 49
    Me.lblFluido.Text = "Fluido"
    '
    'Label9
    '
    Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Label9.AutoSize = True
    Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Label9.Location = New System.Drawing.Point(3, 106)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(84, 19)
    Me.Label9.TabIndex = 50
    Me.Label9.Text = "Installazione"
    '
    'Label7
    '
    Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Label7.AutoSize = True
    Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Label7.Location = New System.Drawing.Point(3, 73)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(53, 19)
    Me.Label7.TabIndex = 47
    Me.Label7.Text = "Utilizzo"
    '
    'lblCombustibile
    '
    Me.lblCombustibile.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.lblCombustibile.AutoSize = True
    Me.lblCombustibile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.lblCombustibile.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.lblCombustibile.Location = New System.Drawing.Point(3, 172)
    Me.lblCombustibile.Name = "lblCombustibile"
    Me.lblCombustibile.Size = New System.Drawing.Size(89, 19)
    Me.lblCombustibile.TabIndex = 49
    Me.lblCombustibile.Text = "Combustibile"
    '
    'cmbFunzionamento
    '
    Me.cmbFunzionamento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.SetColumnSpan(Me.cmbFunzionamento, 3)
    Me.cmbFunzionamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbFunzionamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbFunzionamento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmbFunzionamento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.cmbFunzionamento.ForeColor = System.Drawing.Color.Black
    Me.cmbFunzionamento.FormattingEnabled = True
    Me.cmbFunzionamento.ItemHeight = 19
    Me.cmbFunzionamento.Location = New System.Drawing.Point(114, 202)
    Me.cmbFunzionamento.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cmbFunzionamento.Name = "cmbFunzionamento"
    Me.cmbFunzionamento.Size = New System.Drawing.Size(563, 25)
    Me.cmbFunzionamento.TabIndex = 7
    Me.cmbFunzionamento.WatermarkText = "Tipologia di funzionamento"
    '
    'lblFunzionamento
    '
    Me.lblFunzionamento.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.lblFunzionamento.AutoSize = True
    Me.lblFunzionamento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.lblFunzionamento.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.lblFunzionamento.Location = New System.Drawing.Point(3, 205)
    Me.lblFunzionamento.Name = "lblFunzionamento"
    Me.lblFunzionamento.Size = New System.Drawing.Size(104, 19)
    Me.lblFunzionamento.TabIndex = 53
    Me.lblFunzionamento.Text = "Funzionamento"
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.ColumnCount = 4
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.cmbFunzionamento, 1, 7)
    Me.TableLayoutPanel1.Controls.Add(Me.lblFunzionamento, 0, 7)
    Me.TableLayoutPanel1.Controls.Add(Me.cmbCombustibile, 1, 6)
    Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 3)
    Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 4)
    Me.TableLayoutPanel1.Controls.Add(Me.cmbFluido, 1, 5)
    Me.TableLayoutPanel1.Controls.Add(Me.lblFluido, 0, 5)
    Me.TableLayoutPanel1.Controls.Add(Me.cmbInstallazione, 1, 4)
    Me.TableLayoutPanel1.Controls.Add(Me.lblCombustibile, 0, 6)
    Me.TableLayoutPanel1.Controls.Add(Me.cmbUtilizzo, 1, 3)
    Me.TableLayoutPanel1.Controls.Add(Me.txtMarca, 1, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.txtDescrizione, 1, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.txtModello, 2, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.SymbolBox1, 3, 0)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 9
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(680, 233)
    Me.TableLayoutPanel1.TabIndex = 54
    '
    'SymbolBox1
    '
    Me.SymbolBox1.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.SymbolBox1.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
    Me.SymbolBox1.Location = New System.Drawing.Point(648, 5)
    Me.SymbolBox1.Name = "SymbolBox1"
    Me.SymbolBox1.Size = New System.Drawing.Size(29, 23)
    Me.SymbolBox1.Symbol = ChrW(&HF005)
    Me.SymbolBox1.SymbolColor = System.Drawing.Color.Gold
    Me.SymbolBox1.TabIndex = 81
    Me.SymbolBox1.Text = "SymbolBox1"
    Me.ToolTip1.SetToolTip(Me.SymbolBox1, "Marca come preferita")
    '
    'ctrArchivio_Generatori_Produttore
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
    Me.Name = "ctrArchivio_Generatori_Produttore"
    Me.Size = New System.Drawing.Size(680, 233)
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents txtMarca As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents txtModello As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
  Friend WithEvents lblFluido As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents cmbFluido As DevComponents.DotNetBar.Controls.ComboBoxEx
  Friend WithEvents cmbInstallazione As DevComponents.DotNetBar.Controls.ComboBoxEx
  Friend WithEvents cmbUtilizzo As DevComponents.DotNetBar.Controls.ComboBoxEx
  Friend WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
  Friend WithEvents lblCombustibile As System.Windows.Forms.Label
  Friend WithEvents cmbFunzionamento As DevComponents.DotNetBar.Controls.ComboBoxEx
  Friend WithEvents lblFunzionamento As System.Windows.Forms.Label
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox

End Class
