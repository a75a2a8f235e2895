Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImporta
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
        Dim GridBaseCellModels1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridBaseCellModels2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.btnFile = New DevComponents.DotNetBar.ButtonX
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnImporta = New DevComponents.DotNetBar.ButtonX
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.chkSaltaPrimaRiga = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelFoglio = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelFoglio.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'foglio
        '
        Me.foglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglio.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        GridBaseCellModels1.Col = -1
        GridBaseCellModels1.Row = -1
        GridBaseCellModels1.StyleInfo.Font.Bold = False
        GridBaseCellModels1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseCellModels1.StyleInfo.Font.Italic = False
        GridBaseCellModels1.StyleInfo.Font.Size = 8.25!
        GridBaseCellModels1.StyleInfo.Font.Strikeout = False
        GridBaseCellModels1.StyleInfo.Font.Underline = False
        GridBaseCellModels1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridBaseCellModels2.Col = -1
        GridBaseCellModels2.Row = -1
        GridBaseCellModels2.StyleInfo.Font.Bold = False
        GridBaseCellModels2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseCellModels2.StyleInfo.Font.Italic = False
        GridBaseCellModels2.StyleInfo.Font.Size = 8.25!
        GridBaseCellModels2.StyleInfo.Font.Strikeout = False
        GridBaseCellModels2.StyleInfo.Font.Underline = False
        GridBaseCellModels2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridBaseCellModels1, GridBaseCellModels2})
        Me.foglio.Location = New System.Drawing.Point(0, 0)
        Me.foglio.Name = "foglio"
        Me.foglio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.foglio.Size = New System.Drawing.Size(492, 306)
        Me.foglio.SmartSizeBox = False
        Me.foglio.TabIndex = 3
        Me.foglio.Text = "GridControl1"
        Me.foglio.Visible = False
        '
        'btnFile
        '
        Me.btnFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFile.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFile.Location = New System.Drawing.Point(3, 3)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(77, 34)
        Me.btnFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnFile.Symbol = "58052"
        Me.btnFile.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnFile.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnFile.TabIndex = 4
        Me.btnFile.Text = "Apri"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 214.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnImporta, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFile, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSaltaPrimaRiga, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelFoglio, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(498, 392)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'btnImporta
        '
        Me.btnImporta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImporta.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnImporta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImporta.Location = New System.Drawing.Point(354, 355)
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnImporta.Size = New System.Drawing.Size(141, 34)
        Me.btnImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnImporta.Symbol = "59536"
        Me.btnImporta.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnImporta.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnImporta.TabIndex = 6
        Me.btnImporta.Text = "Importa i locali"
        Me.btnImporta.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(367, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(128, 40)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Mostra un esempio"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'chkSaltaPrimaRiga
        '
        Me.chkSaltaPrimaRiga.Anchor = System.Windows.Forms.AnchorStyles.Left
        '
        '
        '
        Me.chkSaltaPrimaRiga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSaltaPrimaRiga.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkSaltaPrimaRiga.Location = New System.Drawing.Point(86, 8)
        Me.chkSaltaPrimaRiga.Name = "chkSaltaPrimaRiga"
        Me.chkSaltaPrimaRiga.Size = New System.Drawing.Size(195, 23)
        Me.chkSaltaPrimaRiga.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.chkSaltaPrimaRiga.TabIndex = 5
        Me.chkSaltaPrimaRiga.Text = "Non leggere la prima riga"
        Me.chkSaltaPrimaRiga.Visible = False
        '
        'PanelFoglio
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelFoglio, 3)
        Me.PanelFoglio.Controls.Add(Me.Label2)
        Me.PanelFoglio.Controls.Add(Me.foglio)
        Me.PanelFoglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFoglio.Location = New System.Drawing.Point(3, 43)
        Me.PanelFoglio.Name = "PanelFoglio"
        Me.PanelFoglio.Size = New System.Drawing.Size(492, 306)
        Me.PanelFoglio.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label2.Location = New System.Drawing.Point(169, 144)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Label2.Size = New System.Drawing.Size(196, 39)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "seleziona un file da importare"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Fogli (*.xls)|*.xls|(*.xlsx)|*.xlsx|(*.csv)|*.csv"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 73)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(315, 149)
        Me.TableLayoutPanel2.TabIndex = 5
        Me.TableLayoutPanel2.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label1.Location = New System.Drawing.Point(80, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "importazione in corso..."
        '
        'ctrImporta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrImporta"
        Me.Size = New System.Drawing.Size(498, 392)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelFoglio.ResumeLayout(False)
        Me.PanelFoglio.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents btnFile As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents chkSaltaPrimaRiga As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnImporta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelFoglio As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
End Namespace
