Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOstacolo
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOstacolo))
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblL = New System.Windows.Forms.Label()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.txtP = New System.Windows.Forms.TextBox()
        Me.lblP = New System.Windows.Forms.Label()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAngolo = New System.Windows.Forms.TextBox()
        Me.lblAngolo = New System.Windows.Forms.Label()
        Me.txtBarX = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBarY = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbGruppo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbPuntoInserimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblPUM = New System.Windows.Forms.Label()
        Me.lbllUM = New System.Windows.Forms.Label()
        Me.lblPuntoIns = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMesi2 = New System.Windows.Forms.Label()
        Me.PanelMesi = New System.Windows.Forms.Panel()
        Me.gridMesi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.lblH2UM = New System.Windows.Forms.Label()
        Me.txtH2 = New System.Windows.Forms.TextBox()
        Me.lblH2 = New System.Windows.Forms.Label()
        Me.txtDiametro = New System.Windows.Forms.TextBox()
        Me.lblDiametro = New System.Windows.Forms.Label()
        Me.lblUMDiametro = New System.Windows.Forms.Label()
        Me.cmbForma = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.lblForma = New System.Windows.Forms.Label()
        Me.CtrColore1 = New TERMOLOG.Strumenti.ctrColore()
        Me.cmbConsideraOstacolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipologiaAlbero = New System.Windows.Forms.Label()
        Me.lblConsideraAlbero = New System.Windows.Forms.Label()
        Me.cmbTipoAlbero = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMesi = New System.Windows.Forms.Label()
        Me.lblMessaggio = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelMesi.SuspendLayout()
        CType(Me.gridMesi, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'lblL
        '
        resources.ApplyResources(Me.lblL, "lblL")
        Me.lblL.Name = "lblL"
        '
        'txtL
        '
        resources.ApplyResources(Me.txtL, "txtL")
        Me.txtL.Name = "txtL"
        '
        'txtP
        '
        resources.ApplyResources(Me.txtP, "txtP")
        Me.txtP.Name = "txtP"
        '
        'lblP
        '
        resources.ApplyResources(Me.lblP, "lblP")
        Me.lblP.Name = "lblP"
        '
        'txtH
        '
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtAngolo
        '
        resources.ApplyResources(Me.txtAngolo, "txtAngolo")
        Me.txtAngolo.Name = "txtAngolo"
        '
        'lblAngolo
        '
        resources.ApplyResources(Me.lblAngolo, "lblAngolo")
        Me.lblAngolo.Name = "lblAngolo"
        '
        'txtBarX
        '
        resources.ApplyResources(Me.txtBarX, "txtBarX")
        Me.txtBarX.Name = "txtBarX"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtNome, 5)
        Me.txtNome.Name = "txtNome"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtBarY
        '
        resources.ApplyResources(Me.txtBarY, "txtBarY")
        Me.txtBarY.Name = "txtBarY"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbGruppo
        '
        resources.ApplyResources(Me.cmbGruppo, "cmbGruppo")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbGruppo, 5)
        Me.cmbGruppo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGruppo.ForeColor = System.Drawing.Color.Black
        Me.cmbGruppo.Name = "cmbGruppo"
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtNote, 6)
        Me.txtNote.DisabledBackColor = System.Drawing.Color.White
        Me.txtNote.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        Me.txtNote.PreventEnterBeep = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'cmbPuntoInserimento
        '
        resources.ApplyResources(Me.cmbPuntoInserimento, "cmbPuntoInserimento")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbPuntoInserimento, 5)
        Me.cmbPuntoInserimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPuntoInserimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPuntoInserimento.ForeColor = System.Drawing.Color.Black
        Me.cmbPuntoInserimento.FormattingEnabled = True
        Me.cmbPuntoInserimento.Items.AddRange(New Object() {resources.GetString("cmbPuntoInserimento.Items"), resources.GetString("cmbPuntoInserimento.Items1"), resources.GetString("cmbPuntoInserimento.Items2"), resources.GetString("cmbPuntoInserimento.Items3"), resources.GetString("cmbPuntoInserimento.Items4")})
        Me.cmbPuntoInserimento.Name = "cmbPuntoInserimento"
        '
        'lblPUM
        '
        resources.ApplyResources(Me.lblPUM, "lblPUM")
        Me.lblPUM.Name = "lblPUM"
        '
        'lbllUM
        '
        resources.ApplyResources(Me.lbllUM, "lbllUM")
        Me.lbllUM.Name = "lbllUM"
        '
        'lblPuntoIns
        '
        resources.ApplyResources(Me.lblPuntoIns, "lblPuntoIns")
        Me.lblPuntoIns.Name = "lblPuntoIns"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.lblMesi2, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelMesi, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblH2UM, 6, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtH2, 5, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblH2, 4, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDiametro, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDiametro, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.lblUMDiametro, 3, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbForma, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbPuntoInserimento, 2, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNote, 1, 22)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPuntoIns, 1, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 3, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPUM, 3, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbGruppo, 2, 21)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 1, 21)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAngolo, 2, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 3, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAngolo, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtBarY, 2, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 1, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 1, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.txtBarX, 2, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.lbllUM, 3, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNome, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtP, 2, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblP, 1, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.txtH, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblL, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.txtL, 2, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.lblForma, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.CtrColore1, 1, 23)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbConsideraOstacolo, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTipologiaAlbero, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblConsideraAlbero, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoAlbero, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 3, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMesi, 1, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'lblMesi2
        '
        resources.ApplyResources(Me.lblMesi2, "lblMesi2")
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblMesi2, 6)
        Me.lblMesi2.Name = "lblMesi2"
        '
        'PanelMesi
        '
        resources.ApplyResources(Me.PanelMesi, "PanelMesi")
        Me.TableLayoutPanel2.SetColumnSpan(Me.PanelMesi, 6)
        Me.PanelMesi.Controls.Add(Me.gridMesi)
        Me.PanelMesi.Name = "PanelMesi"
        '
        'gridMesi
        '
        GridBaseStyle7.Name = "Standard"
        GridBaseStyle7.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle7.StyleInfo.TextMargins.Left = 0
        GridBaseStyle7.StyleInfo.TextMargins.Right = 0
        GridBaseStyle7.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle8.Name = "Header"
        GridBaseStyle8.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle8.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle8.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle8.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle8.StyleInfo.CellType = "Header"
        GridBaseStyle8.StyleInfo.Font.Bold = True
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle9.Name = "Row Header"
        GridBaseStyle9.StyleInfo.BaseStyle = "Header"
        GridBaseStyle9.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.Name = "Column Header"
        GridBaseStyle6.StyleInfo.BaseStyle = "Header"
        GridBaseStyle6.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridMesi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle7, GridBaseStyle8, GridBaseStyle9, GridBaseStyle6})
        Me.gridMesi.ColCount = 12
        Me.gridMesi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridMesi.DefaultColWidth = 25
        resources.ApplyResources(Me.gridMesi, "gridMesi")
        Me.gridMesi.Name = "gridMesi"
        Me.gridMesi.RowCount = 1
        Me.gridMesi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridMesi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridMesi.SmartSizeBox = False
        Me.gridMesi.UseRightToLeftCompatibleTextBox = True
        '
        'lblH2UM
        '
        resources.ApplyResources(Me.lblH2UM, "lblH2UM")
        Me.lblH2UM.Name = "lblH2UM"
        '
        'txtH2
        '
        resources.ApplyResources(Me.txtH2, "txtH2")
        Me.txtH2.Name = "txtH2"
        '
        'lblH2
        '
        resources.ApplyResources(Me.lblH2, "lblH2")
        Me.lblH2.Name = "lblH2"
        '
        'txtDiametro
        '
        resources.ApplyResources(Me.txtDiametro, "txtDiametro")
        Me.txtDiametro.Name = "txtDiametro"
        '
        'lblDiametro
        '
        resources.ApplyResources(Me.lblDiametro, "lblDiametro")
        Me.lblDiametro.Name = "lblDiametro"
        '
        'lblUMDiametro
        '
        resources.ApplyResources(Me.lblUMDiametro, "lblUMDiametro")
        Me.lblUMDiametro.Name = "lblUMDiametro"
        '
        'cmbForma
        '
        resources.ApplyResources(Me.cmbForma, "cmbForma")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbForma, 5)
        Me.cmbForma.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbForma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForma.ForeColor = System.Drawing.Color.Black
        Me.cmbForma.FormattingEnabled = True
        Me.cmbForma.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbForma.Name = "cmbForma"
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'lblForma
        '
        resources.ApplyResources(Me.lblForma, "lblForma")
        Me.lblForma.Name = "lblForma"
        '
        'CtrColore1
        '
        resources.ApplyResources(Me.CtrColore1, "CtrColore1")
        Me.CtrColore1.BackColor = System.Drawing.Color.White
        Me.CtrColore1.ColoreBordo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CtrColore1.ColoreRiempiemento = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TableLayoutPanel2.SetColumnSpan(Me.CtrColore1, 6)
        Me.CtrColore1.Name = "CtrColore1"
        Me.CtrColore1.NoSalva = True
        Me.CtrColore1.Solido = False
        Me.CtrColore1.Spessore = 0!
        Me.CtrColore1.Stile = -1
        Me.CtrColore1.TestoPulsante = "Salva combinazione"
        '
        'cmbConsideraOstacolo
        '
        resources.ApplyResources(Me.cmbConsideraOstacolo, "cmbConsideraOstacolo")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbConsideraOstacolo, 5)
        Me.cmbConsideraOstacolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConsideraOstacolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConsideraOstacolo.ForeColor = System.Drawing.Color.Black
        Me.cmbConsideraOstacolo.FormattingEnabled = True
        Me.cmbConsideraOstacolo.Name = "cmbConsideraOstacolo"
        '
        'lblTipologiaAlbero
        '
        resources.ApplyResources(Me.lblTipologiaAlbero, "lblTipologiaAlbero")
        Me.lblTipologiaAlbero.Name = "lblTipologiaAlbero"
        '
        'lblConsideraAlbero
        '
        resources.ApplyResources(Me.lblConsideraAlbero, "lblConsideraAlbero")
        Me.lblConsideraAlbero.Name = "lblConsideraAlbero"
        '
        'cmbTipoAlbero
        '
        resources.ApplyResources(Me.cmbTipoAlbero, "cmbTipoAlbero")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbTipoAlbero, 5)
        Me.cmbTipoAlbero.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoAlbero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAlbero.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoAlbero.FormattingEnabled = True
        Me.cmbTipoAlbero.Name = "cmbTipoAlbero"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblMesi
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblMesi, 6)
        resources.ApplyResources(Me.lblMesi, "lblMesi")
        Me.lblMesi.Name = "lblMesi"
        '
        'lblMessaggio
        '
        resources.ApplyResources(Me.lblMessaggio, "lblMessaggio")
        Me.lblMessaggio.Name = "lblMessaggio"
        '
        'frmOstacolo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOstacolo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelMesi.ResumeLayout(False)
        CType(Me.gridMesi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblL As System.Windows.Forms.Label
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents txtP As System.Windows.Forms.TextBox
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents txtH As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAngolo As System.Windows.Forms.TextBox
    Friend WithEvents lblAngolo As System.Windows.Forms.Label
    Friend WithEvents txtBarX As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBarY As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbGruppo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblPUM As System.Windows.Forms.Label
    Friend WithEvents lbllUM As System.Windows.Forms.Label
    Friend WithEvents cmbPuntoInserimento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblPuntoIns As System.Windows.Forms.Label
    Friend WithEvents CtrColore1 As TERMOLOG.Strumenti.ctrColore
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbForma As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents lblForma As System.Windows.Forms.Label
    Friend WithEvents cmbConsideraOstacolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents gridMesi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents txtDiametro As System.Windows.Forms.TextBox
    Friend WithEvents lblDiametro As System.Windows.Forms.Label
    Friend WithEvents lblUMDiametro As System.Windows.Forms.Label
    Friend WithEvents txtH2 As System.Windows.Forms.TextBox
    Friend WithEvents lblH2 As System.Windows.Forms.Label
    Friend WithEvents lblH2UM As System.Windows.Forms.Label
    Friend WithEvents lblTipologiaAlbero As System.Windows.Forms.Label
    Friend WithEvents lblConsideraAlbero As System.Windows.Forms.Label
    Friend WithEvents cmbTipoAlbero As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents PanelMesi As System.Windows.Forms.Panel
    Friend WithEvents lblMesi As System.Windows.Forms.Label
    Friend WithEvents lblMesi2 As System.Windows.Forms.Label

End Class
End Namespace
