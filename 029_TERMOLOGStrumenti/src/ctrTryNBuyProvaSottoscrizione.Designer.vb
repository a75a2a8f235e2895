<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTryNBuyProvaSottoscrizione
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
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProva = New TERMOLOG.Strumenti.buttonTryNBuy()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblScadenza = New DevComponents.DotNetBar.LabelX()
        Me.ctrIntestatario = New TERMOLOG.Strumenti.ctrTryNBuyIntestatario()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCosto = New System.Windows.Forms.Label()
        Me.tblBottoni.SuspendLayout()
        Me.tblMain.SuspendLayout()
        Me.PanelEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblBottoni
        '
        Me.tblBottoni.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.tblBottoni.ColumnCount = 3
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.Controls.Add(Me.btnProva, 1, 1)
        Me.tblBottoni.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblBottoni.Location = New System.Drawing.Point(0, 404)
        Me.tblBottoni.Margin = New System.Windows.Forms.Padding(0)
        Me.tblBottoni.Name = "tblBottoni"
        Me.tblBottoni.RowCount = 3
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.Size = New System.Drawing.Size(503, 76)
        Me.tblBottoni.TabIndex = 3
        '
        'btnProva
        '
        Me.btnProva.AutoSize = True
        Me.btnProva.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnProva.Location = New System.Drawing.Point(155, 6)
        Me.btnProva.Name = "btnProva"
        Me.btnProva.Size = New System.Drawing.Size(193, 64)
        Me.btnProva.TabIndex = 2
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 4
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.Controls.Add(Me.lblScadenza, 1, 3)
        Me.tblMain.Controls.Add(Me.ctrIntestatario, 1, 4)
        Me.tblMain.Controls.Add(Me.Label6, 1, 2)
        Me.tblMain.Controls.Add(Me.lblTitolo, 1, 1)
        Me.tblMain.Controls.Add(Me.PanelEx1, 2, 1)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 5
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.Size = New System.Drawing.Size(503, 404)
        Me.tblMain.TabIndex = 4
        '
        'lblScadenza
        '
        Me.lblScadenza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tblMain.SetColumnSpan(Me.lblScadenza, 2)
        Me.lblScadenza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScadenza.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblScadenza.ForeColor = System.Drawing.Color.Black
        Me.lblScadenza.Location = New System.Drawing.Point(13, 113)
        Me.lblScadenza.Name = "lblScadenza"
        Me.lblScadenza.PaddingLeft = 10
        Me.lblScadenza.Size = New System.Drawing.Size(477, 160)
        Me.lblScadenza.TabIndex = 35
        Me.lblScadenza.Text = "<span width='20'>*</span><span width='450'><p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include APE Smart, l’unico strumento per la certifica" &
    "zione rapida</p></span><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblScadenza.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'ctrIntestatario
        '
        Me.ctrIntestatario.AutoSize = True
        Me.ctrIntestatario.BackColor = System.Drawing.Color.White
        Me.tblMain.SetColumnSpan(Me.ctrIntestatario, 2)
        Me.ctrIntestatario.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrIntestatario.Location = New System.Drawing.Point(10, 276)
        Me.ctrIntestatario.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrIntestatario.Name = "ctrIntestatario"
        Me.ctrIntestatario.Size = New System.Drawing.Size(483, 128)
        Me.ctrIntestatario.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.tblMain.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(13, 86)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(477, 21)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Condizioni dell'attivazione della prova gratuita"
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblTitolo.ForeColor = System.Drawing.Color.Black
        Me.lblTitolo.Location = New System.Drawing.Point(13, 13)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(247, 42)
        Me.lblTitolo.TabIndex = 27
        Me.lblTitolo.Text = "Prova subito la versione completa e professionale del {0}"
        '
        'PanelEx1
        '
        Me.PanelEx1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.PanelEx1.Controls.Add(Me.Label5)
        Me.PanelEx1.Controls.Add(Me.Label2)
        Me.PanelEx1.Controls.Add(Me.lblCosto)
        Me.PanelEx1.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx1.Location = New System.Drawing.Point(263, 10)
        Me.PanelEx1.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(230, 68)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.Color = System.Drawing.Color.White
        Me.PanelEx1.Style.BackColor2.Color = System.Drawing.Color.White
        Me.PanelEx1.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.PanelEx1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.PanelEx1.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.None
        Me.PanelEx1.Style.BorderWidth = 2
        Me.PanelEx1.Style.CornerDiameter = 4
        Me.PanelEx1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 31
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(11, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(166, 15)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Fatturati in un'unica soluzione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(10, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 23)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "30 giorni di prova gratuita"
        '
        'lblCosto
        '
        Me.lblCosto.AutoSize = True
        Me.lblCosto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCosto.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCosto.ForeColor = System.Drawing.Color.Black
        Me.lblCosto.Location = New System.Drawing.Point(10, 24)
        Me.lblCosto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCosto.Name = "lblCosto"
        Me.lblCosto.Size = New System.Drawing.Size(200, 21)
        Me.lblCosto.TabIndex = 23
        Me.lblCosto.Text = "Poi è tuo a {0} €/mese + IVA"
        '
        'ctrTryNBuyProvaSottoscrizione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.tblBottoni)
        Me.Name = "ctrTryNBuyProvaSottoscrizione"
        Me.Size = New System.Drawing.Size(503, 480)
        Me.tblBottoni.ResumeLayout(False)
        Me.tblBottoni.PerformLayout()
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.PanelEx1.ResumeLayout(False)
        Me.PanelEx1.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
	Private WithEvents tblBottoni As System.Windows.Forms.TableLayoutPanel
	Private WithEvents btnProva As buttonTryNBuy
	Private WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
	Private WithEvents lblScadenza As DevComponents.DotNetBar.LabelX
	Private WithEvents ctrIntestatario As ctrTryNBuyIntestatario
	Private WithEvents Label6 As Label
	Private WithEvents lblTitolo As Label
	Private WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
	Private WithEvents Label2 As Label
	Private WithEvents lblCosto As Label
	Friend WithEvents Label5 As Label
End Class
