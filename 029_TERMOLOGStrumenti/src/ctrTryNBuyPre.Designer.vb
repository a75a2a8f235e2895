<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTryNBuyPre
    Inherits System.Windows.Forms.UserControl

    '''<summary>
    '''Clean up any resources being used.
    '''</summary>
    '''<param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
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
        Me.tblBottoniProva = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProva = New TERMOLOG.Strumenti.buttonTryNBuy()
        Me.btnAcquista = New TERMOLOG.Strumenti.buttonTryNBuy()
        Me.tblBottoniAcquista = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAcquistaScaduto = New TERMOLOG.Strumenti.buttonTryNBuy()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLicenza = New System.Windows.Forms.Label()
        Me.lblCosto = New System.Windows.Forms.Label()
        Me.lblVantaggi = New DevComponents.DotNetBar.LabelX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.tblBottoniProva.SuspendLayout()
        Me.tblBottoniAcquista.SuspendLayout()
        Me.tblMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblBottoniProva
        '
        Me.tblBottoniProva.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.tblBottoniProva.ColumnCount = 5
        Me.tblBottoniProva.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoniProva.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBottoniProva.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblBottoniProva.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBottoniProva.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoniProva.Controls.Add(Me.btnProva, 1, 1)
        Me.tblBottoniProva.Controls.Add(Me.btnAcquista, 3, 1)
        Me.tblBottoniProva.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblBottoniProva.Location = New System.Drawing.Point(0, 522)
        Me.tblBottoniProva.Margin = New System.Windows.Forms.Padding(0)
        Me.tblBottoniProva.Name = "tblBottoniProva"
        Me.tblBottoniProva.RowCount = 3
        Me.tblBottoniProva.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoniProva.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBottoniProva.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoniProva.Size = New System.Drawing.Size(606, 102)
        Me.tblBottoniProva.TabIndex = 0
        '
        'btnProva
        '
        Me.btnProva.AutoSize = True
        Me.btnProva.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnProva.Location = New System.Drawing.Point(92, 19)
        Me.btnProva.Name = "btnProva"
        Me.btnProva.Size = New System.Drawing.Size(193, 64)
        Me.btnProva.TabIndex = 3
        '
        'btnAcquista
        '
        Me.btnAcquista.AutoSize = True
        Me.btnAcquista.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAcquista.Location = New System.Drawing.Point(321, 19)
        Me.btnAcquista.Name = "btnAcquista"
        Me.btnAcquista.Size = New System.Drawing.Size(193, 64)
        Me.btnAcquista.TabIndex = 4
        '
        'tblBottoniAcquista
        '
        Me.tblBottoniAcquista.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.tblBottoniAcquista.ColumnCount = 3
        Me.tblBottoniAcquista.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoniAcquista.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBottoniAcquista.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoniAcquista.Controls.Add(Me.btnAcquistaScaduto, 1, 1)
        Me.tblBottoniAcquista.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblBottoniAcquista.Location = New System.Drawing.Point(0, 420)
        Me.tblBottoniAcquista.Margin = New System.Windows.Forms.Padding(0)
        Me.tblBottoniAcquista.Name = "tblBottoniAcquista"
        Me.tblBottoniAcquista.RowCount = 3
        Me.tblBottoniAcquista.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoniAcquista.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBottoniAcquista.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoniAcquista.Size = New System.Drawing.Size(606, 102)
        Me.tblBottoniAcquista.TabIndex = 1
        '
        'btnAcquistaScaduto
        '
        Me.btnAcquistaScaduto.AutoSize = True
        Me.btnAcquistaScaduto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAcquistaScaduto.Location = New System.Drawing.Point(206, 19)
        Me.btnAcquistaScaduto.Name = "btnAcquistaScaduto"
        Me.btnAcquistaScaduto.Size = New System.Drawing.Size(193, 64)
        Me.btnAcquistaScaduto.TabIndex = 2
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 3
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tblMain.Controls.Add(Me.lblLicenza, 1, 5)
        Me.tblMain.Controls.Add(Me.lblCosto, 1, 4)
        Me.tblMain.Controls.Add(Me.lblVantaggi, 1, 3)
        Me.tblMain.Controls.Add(Me.Label6, 1, 2)
        Me.tblMain.Controls.Add(Me.lblTitolo, 1, 1)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 7
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblMain.Size = New System.Drawing.Size(606, 420)
        Me.tblMain.TabIndex = 2
        '
        'lblLicenza
        '
        Me.lblLicenza.AutoSize = True
        Me.lblLicenza.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLicenza.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblLicenza.ForeColor = System.Drawing.Color.Black
        Me.lblLicenza.Location = New System.Drawing.Point(28, 349)
        Me.lblLicenza.Name = "lblLicenza"
        Me.lblLicenza.Size = New System.Drawing.Size(550, 21)
        Me.lblLicenza.TabIndex = 27
        Me.lblLicenza.Text = "Licenza software {0}"
        '
        'lblCosto
        '
        Me.lblCosto.AutoSize = True
        Me.lblCosto.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCosto.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCosto.ForeColor = System.Drawing.Color.Black
        Me.lblCosto.Location = New System.Drawing.Point(28, 325)
        Me.lblCosto.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCosto.Name = "lblCosto"
        Me.lblCosto.Size = New System.Drawing.Size(550, 21)
        Me.lblCosto.TabIndex = 26
        Me.lblCosto.Text = "30 giorni di prova gratuita poi {0} €/mese + IVA"
        '
        'lblVantaggi
        '
        Me.lblVantaggi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblVantaggi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVantaggi.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblVantaggi.ForeColor = System.Drawing.Color.Black
        Me.lblVantaggi.Location = New System.Drawing.Point(28, 146)
        Me.lblVantaggi.Name = "lblVantaggi"
        Me.lblVantaggi.PaddingLeft = 10
        Me.lblVantaggi.Size = New System.Drawing.Size(550, 173)
        Me.lblVantaggi.TabIndex = 25
        Me.lblVantaggi.Text = "<span width='20'>*</span><span width='450'><p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include APE Smart, l’unico strumento per la certificazione rapida</p></span><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblVantaggi.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(28, 117)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(550, 23)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "I vantaggi:"
        '
        'lblTitolo
        '
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTitolo.ForeColor = System.Drawing.Color.Black
        Me.lblTitolo.Location = New System.Drawing.Point(28, 33)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(550, 78)
        Me.lblTitolo.TabIndex = 22
        Me.lblTitolo.Text = "Titolo del modulo"
        '
        'ctrTryNBuyPre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.tblBottoniAcquista)
        Me.Controls.Add(Me.tblBottoniProva)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrTryNBuyPre"
        Me.Size = New System.Drawing.Size(606, 624)
        Me.tblBottoniProva.ResumeLayout(False)
        Me.tblBottoniProva.PerformLayout()
        Me.tblBottoniAcquista.ResumeLayout(False)
        Me.tblBottoniAcquista.PerformLayout()
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tblBottoniProva As System.Windows.Forms.TableLayoutPanel
    Private WithEvents tblBottoniAcquista As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnAcquistaScaduto As TERMOLOG.Strumenti.buttonTryNBuy
    Private WithEvents btnProva As TERMOLOG.Strumenti.buttonTryNBuy
    Private WithEvents btnAcquista As TERMOLOG.Strumenti.buttonTryNBuy
    Private WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblTitolo As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents lblVantaggi As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblCosto As System.Windows.Forms.Label
    Friend WithEvents lblLicenza As System.Windows.Forms.Label

End Class
