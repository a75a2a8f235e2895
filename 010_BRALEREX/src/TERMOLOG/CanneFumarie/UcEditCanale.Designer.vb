Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditCanale
    Inherits RensaTra.SearchAndEdit.EditControlBase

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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tblDati = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDiamEst = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMateriale = New System.Windows.Forms.Label()
        Me.cmbServizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.txtModello = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Forma = New System.Windows.Forms.Label()
        Me.cmbForma = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtFiInt = New RensaTra.Controlli.LogicalTextBox()
        Me.lblDiamInt = New System.Windows.Forms.Label()
        Me.txtFiEst = New RensaTra.Controlli.LogicalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtResistenza = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtArea = New RensaTra.Controlli.LogicalTextBox()
        Me.txtRugosita = New RensaTra.Controlli.LogicalTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblSpess = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnCalcola = New DevComponents.DotNetBar.ButtonX()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblDim1 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblDiamI = New System.Windows.Forms.Label()
        Me.txtPmax = New RensaTra.Controlli.LogicalTextBox()
        Me.lblDiamN = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonX()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pictureBox = New RensaTra.Controlli.LogicalPictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSpessore = New RensaTra.Controlli.LogicalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lookupProduttore = New TERMOLOG.Archivi.Lookup.LookupProduttori()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTempMax = New RensaTra.Controlli.LogicalTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tblDati.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblDati
        '
        Me.tblDati.ColumnCount = 4
        Me.tblDati.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDati.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDati.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDati.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 242.0!))
        Me.tblDati.Controls.Add(Me.lblDiamEst, 0, 6)
        Me.tblDati.Controls.Add(Me.Label1, 0, 0)
        Me.tblDati.Controls.Add(Me.lblMateriale, 0, 3)
        Me.tblDati.Controls.Add(Me.cmbServizio, 1, 3)
        Me.tblDati.Controls.Add(Me.lookupProduttore, 1, 0)
        Me.tblDati.Controls.Add(Me.txtNome, 1, 2)
        Me.tblDati.Controls.Add(Me.txtModello, 1, 1)
        Me.tblDati.Controls.Add(Me.Label2, 0, 2)
        Me.tblDati.Controls.Add(Me.Label3, 0, 1)
        Me.tblDati.Controls.Add(Me.Forma, 0, 4)
        Me.tblDati.Controls.Add(Me.cmbForma, 1, 4)
        Me.tblDati.Controls.Add(Me.txtFiInt, 1, 5)
        Me.tblDati.Controls.Add(Me.lblDiamInt, 0, 5)
        Me.tblDati.Controls.Add(Me.txtFiEst, 1, 6)
        Me.tblDati.Controls.Add(Me.Label6, 0, 8)
        Me.tblDati.Controls.Add(Me.txtResistenza, 1, 8)
        Me.tblDati.Controls.Add(Me.Label7, 0, 9)
        Me.tblDati.Controls.Add(Me.Label8, 0, 10)
        Me.tblDati.Controls.Add(Me.txtArea, 1, 10)
        Me.tblDati.Controls.Add(Me.txtRugosita, 1, 9)
        Me.tblDati.Controls.Add(Me.Label9, 2, 5)
        Me.tblDati.Controls.Add(Me.Label10, 2, 6)
        Me.tblDati.Controls.Add(Me.btnCalcola, 3, 8)
        Me.tblDati.Controls.Add(Me.Label11, 2, 8)
        Me.tblDati.Controls.Add(Me.Label13, 0, 13)
        Me.tblDati.Controls.Add(Me.Label12, 2, 9)
        Me.tblDati.Controls.Add(Me.lblDim1, 0, 13)
        Me.tblDati.Controls.Add(Me.Label14, 2, 10)
        Me.tblDati.Controls.Add(Me.lblDiamI, 3, 11)
        Me.tblDati.Controls.Add(Me.txtPmax, 1, 11)
        Me.tblDati.Controls.Add(Me.lblDiamN, 0, 13)
        Me.tblDati.Controls.Add(Me.Label15, 0, 11)
        Me.tblDati.Controls.Add(Me.btnPreferito, 1, 13)
        Me.tblDati.Controls.Add(Me.Label16, 2, 11)
        Me.tblDati.Controls.Add(Me.Label4, 0, 7)
        Me.tblDati.Controls.Add(Me.txtSpessore, 1, 7)
        Me.tblDati.Controls.Add(Me.Label17, 2, 7)
        Me.tblDati.Controls.Add(Me.lblSpess, 0, 14)
        Me.tblDati.Controls.Add(Me.Label5, 0, 12)
        Me.tblDati.Controls.Add(Me.txtTempMax, 1, 12)
        Me.tblDati.Controls.Add(Me.Label18, 2, 12)
        Me.tblDati.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.tblDati.Location = New System.Drawing.Point(21, 21)
        Me.tblDati.Name = "tblDati"
        Me.tblDati.RowCount = 15
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tblDati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblDati.Size = New System.Drawing.Size(535, 449)
        Me.tblDati.TabIndex = 1
        '
        'lblDiamEst
        '
        Me.lblDiamEst.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDiamEst.AutoSize = True
        Me.lblDiamEst.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblDiamEst.Location = New System.Drawing.Point(3, 211)
        Me.lblDiamEst.Name = "lblDiamEst"
        Me.lblDiamEst.Size = New System.Drawing.Size(116, 19)
        Me.lblDiamEst.TabIndex = 29
        Me.lblDiamEst.Text = "Diametro esterno"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 19)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Produttore"
        '
        'lblMateriale
        '
        Me.lblMateriale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMateriale.AutoSize = True
        Me.lblMateriale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblMateriale.Location = New System.Drawing.Point(3, 109)
        Me.lblMateriale.Name = "lblMateriale"
        Me.lblMateriale.Size = New System.Drawing.Size(35, 19)
        Me.lblMateriale.TabIndex = 12
        Me.lblMateriale.Text = "Tipo"
        '
        'cmbServizio
        '
        Me.cmbServizio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblDati.SetColumnSpan(Me.cmbServizio, 3)
        Me.cmbServizio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio.FormattingEnabled = True
        Me.cmbServizio.ItemHeight = 19
        Me.cmbServizio.Location = New System.Drawing.Point(125, 106)
        Me.cmbServizio.Name = "cmbServizio"
        Me.cmbServizio.Size = New System.Drawing.Size(182, 25)
        Me.cmbServizio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizio.TabIndex = 3
        '
        'txtNome
        '
        Me.txtNome.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNome.AutoValidazione = True
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.tblDati.SetColumnSpan(Me.txtNome, 3)
        Me.txtNome.IsRequired = True
        Me.txtNome.Location = New System.Drawing.Point(125, 72)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(395, 25)
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtNome.TabIndex = 2
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.nessuno
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.txtNome.ValoreMaxValidazione = 0R
        Me.txtNome.ValoreMinValidazione = 0R
        '
        'txtModello
        '
        Me.txtModello.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtModello.AutoValidazione = True
        Me.txtModello.BackColor = System.Drawing.Color.White
        Me.tblDati.SetColumnSpan(Me.txtModello, 3)
        Me.txtModello.IsRequired = True
        Me.txtModello.Location = New System.Drawing.Point(125, 38)
        Me.txtModello.Name = "txtModello"
        Me.txtModello.Size = New System.Drawing.Size(395, 25)
        Me.txtModello.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtModello.TabIndex = 1
        Me.txtModello.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.nessuno
        Me.txtModello.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.txtModello.ValoreMaxValidazione = 0R
        Me.txtModello.ValoreMinValidazione = 0R
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(3, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 19)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Nome"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(3, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 19)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Modello"
        '
        'Forma
        '
        Me.Forma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Forma.AutoSize = True
        Me.Forma.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Forma.Location = New System.Drawing.Point(3, 143)
        Me.Forma.Name = "Forma"
        Me.Forma.Size = New System.Drawing.Size(48, 19)
        Me.Forma.TabIndex = 26
        Me.Forma.Text = "Forma"
        '
        'cmbForma
        '
        Me.cmbForma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblDati.SetColumnSpan(Me.cmbForma, 3)
        Me.cmbForma.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbForma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForma.ForeColor = System.Drawing.Color.Black
        Me.cmbForma.FormattingEnabled = True
        Me.cmbForma.ItemHeight = 19
        Me.cmbForma.Location = New System.Drawing.Point(125, 140)
        Me.cmbForma.Name = "cmbForma"
        Me.cmbForma.Size = New System.Drawing.Size(182, 25)
        Me.cmbForma.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbForma.TabIndex = 4
        '
        'txtFiInt
        '
        Me.txtFiInt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtFiInt.AutoValidazione = True
        Me.txtFiInt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFiInt.IsRequired = True
        Me.txtFiInt.Location = New System.Drawing.Point(125, 174)
        Me.txtFiInt.Name = "txtFiInt"
        Me.txtFiInt.NumeroDecimali = 1
        Me.txtFiInt.Size = New System.Drawing.Size(100, 25)
        Me.txtFiInt.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoConVirgola
        Me.txtFiInt.TabIndex = 5
        Me.txtFiInt.Text = "0,0"
        Me.txtFiInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFiInt.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.arr0_1
        Me.txtFiInt.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtFiInt.ValoreMaxValidazione = 99999.9R
        Me.txtFiInt.ValoreMinValidazione = 0R
        '
        'lblDiamInt
        '
        Me.lblDiamInt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDiamInt.AutoSize = True
        Me.lblDiamInt.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblDiamInt.Location = New System.Drawing.Point(3, 177)
        Me.lblDiamInt.Name = "lblDiamInt"
        Me.lblDiamInt.Size = New System.Drawing.Size(114, 19)
        Me.lblDiamInt.TabIndex = 28
        Me.lblDiamInt.Text = "Diametro interno"
        '
        'txtFiEst
        '
        Me.txtFiEst.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtFiEst.AutoValidazione = True
        Me.txtFiEst.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFiEst.IsRequired = True
        Me.txtFiEst.Location = New System.Drawing.Point(125, 208)
        Me.txtFiEst.Name = "txtFiEst"
        Me.txtFiEst.NumeroDecimali = 1
        Me.txtFiEst.Size = New System.Drawing.Size(100, 25)
        Me.txtFiEst.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoConVirgola
        Me.txtFiEst.TabIndex = 6
        Me.txtFiEst.Text = "0,0"
        Me.txtFiEst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFiEst.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.arr0_1
        Me.txtFiEst.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtFiEst.ValoreMaxValidazione = 99999.9R
        Me.txtFiEst.ValoreMinValidazione = 0R
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(3, 279)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 19)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "Resistenza"
        '
        'txtResistenza
        '
        Me.txtResistenza.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtResistenza.AutoValidazione = True
        Me.txtResistenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtResistenza.IsRequired = True
        Me.txtResistenza.Location = New System.Drawing.Point(125, 276)
        Me.txtResistenza.Name = "txtResistenza"
        Me.txtResistenza.NumeroDecimali = 5
        Me.txtResistenza.Size = New System.Drawing.Size(100, 25)
        Me.txtResistenza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoConVirgola
        Me.txtResistenza.TabIndex = 8
        Me.txtResistenza.Text = "0,00000"
        Me.txtResistenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtResistenza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.arr0_1
        Me.txtResistenza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtResistenza.ValoreMaxValidazione = 999999.0R
        Me.txtResistenza.ValoreMinValidazione = 0R
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(3, 313)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 19)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Rugosità"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(3, 347)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 19)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Area"
        '
        'txtArea
        '
        Me.txtArea.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtArea.AutoValidazione = True
        Me.txtArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtArea.IsReadonly = True
        Me.txtArea.IsRequired = True
        Me.txtArea.Location = New System.Drawing.Point(125, 344)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.Size = New System.Drawing.Size(100, 25)
        Me.txtArea.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoConVirgola
        Me.txtArea.TabIndex = 11
        Me.txtArea.TabStop = False
        Me.txtArea.Text = "0,00"
        Me.txtArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtArea.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.arr0_1
        Me.txtArea.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtArea.ValoreMaxValidazione = 999999.0R
        Me.txtArea.ValoreMinValidazione = 0R
        '
        'txtRugosita
        '
        Me.txtRugosita.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRugosita.AutoValidazione = True
        Me.txtRugosita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRugosita.IsRequired = True
        Me.txtRugosita.Location = New System.Drawing.Point(125, 310)
        Me.txtRugosita.Name = "txtRugosita"
        Me.txtRugosita.NumeroDecimali = 1
        Me.txtRugosita.Size = New System.Drawing.Size(100, 25)
        Me.txtRugosita.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoConVirgola
        Me.txtRugosita.TabIndex = 10
        Me.txtRugosita.Text = "0,0"
        Me.txtRugosita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRugosita.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.arr0_1
        Me.txtRugosita.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRugosita.ValoreMaxValidazione = 9999999.0R
        Me.txtRugosita.ValoreMinValidazione = 0R
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label9.Location = New System.Drawing.Point(231, 177)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 19)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "mm"
        '
        'lblSpess
        '
        Me.lblSpess.AutoSize = True
        Me.lblSpess.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSpess.Location = New System.Drawing.Point(3, 476)
        Me.lblSpess.Name = "lblSpess"
        Me.lblSpess.Size = New System.Drawing.Size(0, 19)
        Me.lblSpess.TabIndex = 20
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.Location = New System.Drawing.Point(231, 211)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 19)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "mm"
        '
        'btnCalcola
        '
        Me.btnCalcola.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcola.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCalcola.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCalcola.Location = New System.Drawing.Point(296, 275)
        Me.btnCalcola.Name = "btnCalcola"
        Me.btnCalcola.Size = New System.Drawing.Size(85, 25)
        Me.btnCalcola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCalcola.TabIndex = 9
        Me.btnCalcola.Text = "Calcola ⌨"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(231, 279)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 19)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "m²K/W"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(3, 442)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 19)
        Me.Label13.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.Location = New System.Drawing.Point(231, 313)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(33, 19)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "mm"
        '
        'lblDim1
        '
        Me.lblDim1.AutoSize = True
        Me.lblDim1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblDim1.Location = New System.Drawing.Point(231, 442)
        Me.lblDim1.Name = "lblDim1"
        Me.lblDim1.Size = New System.Drawing.Size(0, 19)
        Me.lblDim1.TabIndex = 18
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label14.Location = New System.Drawing.Point(231, 347)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 19)
        Me.Label14.TabIndex = 37
        Me.Label14.Text = "cm²"
        '
        'lblDiamI
        '
        Me.lblDiamI.AutoSize = True
        Me.lblDiamI.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblDiamI.Location = New System.Drawing.Point(296, 374)
        Me.lblDiamI.Name = "lblDiamI"
        Me.lblDiamI.Size = New System.Drawing.Size(0, 19)
        Me.lblDiamI.TabIndex = 16
        '
        'txtPmax
        '
        Me.txtPmax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPmax.AutoValidazione = True
        Me.txtPmax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPmax.IsRequired = True
        Me.txtPmax.Location = New System.Drawing.Point(125, 378)
        Me.txtPmax.Name = "txtPmax"
        Me.txtPmax.NumeroDecimali = 0
        Me.txtPmax.Size = New System.Drawing.Size(100, 25)
        Me.txtPmax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoConVirgola
        Me.txtPmax.TabIndex = 12
        Me.txtPmax.Text = "0"
        Me.txtPmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPmax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.arr0_1
        Me.txtPmax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPmax.ValoreMaxValidazione = 99999.0R
        Me.txtPmax.ValoreMinValidazione = 0R
        '
        'lblDiamN
        '
        Me.lblDiamN.AutoSize = True
        Me.lblDiamN.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblDiamN.Location = New System.Drawing.Point(125, 442)
        Me.lblDiamN.Name = "lblDiamN"
        Me.lblDiamN.Size = New System.Drawing.Size(0, 19)
        Me.lblDiamN.TabIndex = 11
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label15.Location = New System.Drawing.Point(3, 381)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 19)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "Pressione max"
        '
        'btnPreferito
        '
        Me.btnPreferito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPreferito.AutoCheckOnClick = True
        Me.btnPreferito.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnPreferito.FocusCuesEnabled = False
        Me.btnPreferito.Location = New System.Drawing.Point(296, 445)
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.Size = New System.Drawing.Size(0, 0)
        Me.btnPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPreferito.TabIndex = 24
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label16.Location = New System.Drawing.Point(231, 381)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(24, 19)
        Me.Label16.TabIndex = 40
        Me.Label16.Text = "Pa"
        '
        'pictureBox
        '
        Me.pictureBox.BackColor = System.Drawing.Color.White
        Me.pictureBox.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pictureBox.Location = New System.Drawing.Point(570, 21)
        Me.pictureBox.MinimumSize = New System.Drawing.Size(160, 170)
        Me.pictureBox.Name = "pictureBox"
        Me.pictureBox.Padding = New System.Windows.Forms.Padding(1)
        Me.pictureBox.Size = New System.Drawing.Size(223, 208)
        Me.pictureBox.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(3, 245)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Spessore"
        '
        'txtSpessore
        '
        Me.txtSpessore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessore.AutoValidazione = True
        Me.txtSpessore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSpessore.IsRequired = True
        Me.txtSpessore.Location = New System.Drawing.Point(125, 242)
        Me.txtSpessore.Name = "txtSpessore"
        Me.txtSpessore.NumeroDecimali = 1
        Me.txtSpessore.Size = New System.Drawing.Size(100, 25)
        Me.txtSpessore.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoConVirgola
        Me.txtSpessore.TabIndex = 7
        Me.txtSpessore.Text = "0,0"
        Me.txtSpessore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpessore.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.arr0_1
        Me.txtSpessore.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtSpessore.ValoreMaxValidazione = 99999.9R
        Me.txtSpessore.ValoreMinValidazione = 0R
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label17.Location = New System.Drawing.Point(231, 245)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 19)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "mm"
        '
        'lookupProduttore
        '
        Me.lookupProduttore.AbilitaModifica = False
        Me.lookupProduttore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.lookupProduttore.AutoValidazione = True
        Me.lookupProduttore.BackColor = System.Drawing.Color.White
        Me.lookupProduttore.CampoID = "IDProduttore"
        Me.lookupProduttore.CampoRicerca = "RagioneSociale"
        Me.tblDati.SetColumnSpan(Me.lookupProduttore, 3)
        Me.lookupProduttore.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lookupProduttore.ID = -1
        Me.lookupProduttore.Location = New System.Drawing.Point(122, 0)
        Me.lookupProduttore.Margin = New System.Windows.Forms.Padding(0)
        Me.lookupProduttore.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lookupProduttore.Name = "lookupProduttore"
        Me.lookupProduttore.Size = New System.Drawing.Size(398, 25)
        Me.lookupProduttore.TabIndex = 0
        Me.lookupProduttore.TextRicerca = Nothing
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(3, 415)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 19)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Temperatura max"
        '
        'txtTempMax
        '
        Me.txtTempMax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtTempMax.AutoValidazione = True
        Me.txtTempMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTempMax.IsRequired = True
        Me.txtTempMax.Location = New System.Drawing.Point(125, 412)
        Me.txtTempMax.Name = "txtTempMax"
        Me.txtTempMax.NumeroDecimali = 0
        Me.txtTempMax.Size = New System.Drawing.Size(100, 25)
        Me.txtTempMax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoConVirgola
        Me.txtTempMax.TabIndex = 13
        Me.txtTempMax.Text = "0"
        Me.txtTempMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTempMax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.arr0_1
        Me.txtTempMax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTempMax.ValoreMaxValidazione = 99999.0R
        Me.txtTempMax.ValoreMinValidazione = 0R
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label18.Location = New System.Drawing.Point(231, 415)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 19)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "°C"
        '
        'UcEditCanale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pictureBox)
        Me.Controls.Add(Me.tblDati)
        Me.Name = "UcEditCanale"
        Me.Size = New System.Drawing.Size(796, 556)
        Me.tblDati.ResumeLayout(False)
        Me.tblDati.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tblDati As TableLayoutPanel
    Friend WithEvents cmbServizio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblDiamN As Label
    Friend WithEvents lblMateriale As Label
    Friend WithEvents txtFiInt As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtFiEst As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtArea As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblDiamI As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents lblDim1 As Label
    Friend WithEvents lblSpess As Label
    Friend WithEvents txtResistenza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtRugosita As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtModello As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents pictureBox As RensaTra.Controlli.LogicalPictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnPreferito As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lookupProduttore As TERMOLOG.Archivi.Lookup.LookupProduttori
    Friend WithEvents Forma As Label
    Friend WithEvents cmbForma As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblDiamEst As Label
    Friend WithEvents lblDiamInt As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents btnCalcola As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtPmax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtSpessore As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTempMax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label18 As Label
End Class
End Namespace
