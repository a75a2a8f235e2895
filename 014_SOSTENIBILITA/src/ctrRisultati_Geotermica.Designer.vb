<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Geotermica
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
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.lblwarning = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSupNecTitolo = New System.Windows.Forms.Label()
        Me.lblSupNec = New System.Windows.Forms.Label()
        Me.lblSupDispTitolo = New System.Windows.Forms.Label()
        Me.lblSupDisp = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblResa = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPotTerreno = New System.Windows.Forms.Label()
        Me.lblPotElettrica = New System.Windows.Forms.Label()
        Me.lblSupNecUM = New System.Windows.Forms.Label()
        Me.lblSupDispUM = New System.Windows.Forms.Label()
        Me.lblResaUM = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblLunghezzaTitolo = New System.Windows.Forms.Label()
        Me.lblLunghezza = New System.Windows.Forms.Label()
        Me.lblLunghezzaUM = New System.Windows.Forms.Label()
        Me.CtrRisultati_DettagliERaccomandazioni1 = New SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni()
        Me.CtrRisultati_Titolo1 = New SOSTENIBILITA.ctrRisultati_Titolo()
        Me.CtrRisultati_Header1 = New SOSTENIBILITA.ctrRisultati_Header()
        Me.PanelMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.AutoSize = True
        Me.PanelMain.Controls.Add(Me.SymbolBox1)
        Me.PanelMain.Controls.Add(Me.lblwarning)
        Me.PanelMain.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 57)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(542, 192)
        Me.PanelMain.TabIndex = 30
        '
        'SymbolBox1
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Location = New System.Drawing.Point(3, 140)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(42, 46)
        Me.SymbolBox1.Symbol = "57345"
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.Gray
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.TabIndex = 29
        Me.SymbolBox1.Text = "SymbolBox1"
        Me.SymbolBox1.Visible = False
        '
        'lblwarning
        '
        Me.lblwarning.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblwarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblwarning.Location = New System.Drawing.Point(51, 140)
        Me.lblwarning.Name = "lblwarning"
        Me.lblwarning.Size = New System.Drawing.Size(363, 52)
        Me.lblwarning.TabIndex = 28
        Me.lblwarning.Text = "La superficie necessaria per il funzionamento della pompa di calore è superiore a q" &
    "uella disponibile"
        Me.lblwarning.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblSupNecTitolo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSupNec, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSupDispTitolo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSupDisp, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblResa, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPotTerreno, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPotElettrica, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSupNecUM, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSupDispUM, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblResaUM, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLunghezzaTitolo, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLunghezza, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLunghezzaUM, 2, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(283, 124)
        Me.TableLayoutPanel1.TabIndex = 27
        '
        'lblSupNecTitolo
        '
        Me.lblSupNecTitolo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSupNecTitolo.AutoSize = True
        Me.lblSupNecTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSupNecTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblSupNecTitolo.Location = New System.Drawing.Point(1, 1)
        Me.lblSupNecTitolo.Margin = New System.Windows.Forms.Padding(1)
        Me.lblSupNecTitolo.Name = "lblSupNecTitolo"
        Me.lblSupNecTitolo.Size = New System.Drawing.Size(149, 19)
        Me.lblSupNecTitolo.TabIndex = 0
        Me.lblSupNecTitolo.Text = "Superficie necessaria"
        '
        'lblSupNec
        '
        Me.lblSupNec.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSupNec.AutoSize = True
        Me.lblSupNec.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSupNec.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblSupNec.Location = New System.Drawing.Point(219, 1)
        Me.lblSupNec.Margin = New System.Windows.Forms.Padding(1)
        Me.lblSupNec.Name = "lblSupNec"
        Me.lblSupNec.Size = New System.Drawing.Size(17, 19)
        Me.lblSupNec.TabIndex = 0
        Me.lblSupNec.Text = "0"
        Me.lblSupNec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSupDispTitolo
        '
        Me.lblSupDispTitolo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSupDispTitolo.AutoSize = True
        Me.lblSupDispTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSupDispTitolo.Location = New System.Drawing.Point(1, 22)
        Me.lblSupDispTitolo.Margin = New System.Windows.Forms.Padding(1)
        Me.lblSupDispTitolo.Name = "lblSupDispTitolo"
        Me.lblSupDispTitolo.Size = New System.Drawing.Size(136, 19)
        Me.lblSupDispTitolo.TabIndex = 0
        Me.lblSupDispTitolo.Text = "Superficie disponibile"
        '
        'lblSupDisp
        '
        Me.lblSupDisp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSupDisp.AutoSize = True
        Me.lblSupDisp.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSupDisp.Location = New System.Drawing.Point(219, 22)
        Me.lblSupDisp.Margin = New System.Windows.Forms.Padding(1)
        Me.lblSupDisp.Name = "lblSupDisp"
        Me.lblSupDisp.Size = New System.Drawing.Size(17, 19)
        Me.lblSupDisp.TabIndex = 0
        Me.lblSupDisp.Text = "0"
        Me.lblSupDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(1, 64)
        Me.Label11.Margin = New System.Windows.Forms.Padding(1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(157, 19)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Resa termica del terreno"
        '
        'lblResa
        '
        Me.lblResa.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblResa.AutoSize = True
        Me.lblResa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblResa.Location = New System.Drawing.Point(219, 64)
        Me.lblResa.Margin = New System.Windows.Forms.Padding(1)
        Me.lblResa.Name = "lblResa"
        Me.lblResa.Size = New System.Drawing.Size(17, 19)
        Me.lblResa.TabIndex = 0
        Me.lblResa.Text = "0"
        Me.lblResa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(1, 85)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Potenza scambiata col terreno"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(1, 105)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Potenza elettrica assorbita"
        '
        'lblPotTerreno
        '
        Me.lblPotTerreno.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPotTerreno.AutoSize = True
        Me.lblPotTerreno.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPotTerreno.Location = New System.Drawing.Point(219, 85)
        Me.lblPotTerreno.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPotTerreno.Name = "lblPotTerreno"
        Me.lblPotTerreno.Size = New System.Drawing.Size(17, 18)
        Me.lblPotTerreno.TabIndex = 0
        Me.lblPotTerreno.Text = "0"
        Me.lblPotTerreno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPotElettrica
        '
        Me.lblPotElettrica.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPotElettrica.AutoSize = True
        Me.lblPotElettrica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPotElettrica.Location = New System.Drawing.Point(219, 105)
        Me.lblPotElettrica.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPotElettrica.Name = "lblPotElettrica"
        Me.lblPotElettrica.Size = New System.Drawing.Size(17, 18)
        Me.lblPotElettrica.TabIndex = 0
        Me.lblPotElettrica.Text = "0"
        Me.lblPotElettrica.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSupNecUM
        '
        Me.lblSupNecUM.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSupNecUM.AutoSize = True
        Me.lblSupNecUM.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSupNecUM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblSupNecUM.Location = New System.Drawing.Point(238, 1)
        Me.lblSupNecUM.Margin = New System.Windows.Forms.Padding(1)
        Me.lblSupNecUM.Name = "lblSupNecUM"
        Me.lblSupNecUM.Size = New System.Drawing.Size(28, 19)
        Me.lblSupNecUM.TabIndex = 0
        Me.lblSupNecUM.Text = "m²"
        '
        'lblSupDispUM
        '
        Me.lblSupDispUM.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSupDispUM.AutoSize = True
        Me.lblSupDispUM.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSupDispUM.Location = New System.Drawing.Point(238, 22)
        Me.lblSupDispUM.Margin = New System.Windows.Forms.Padding(1)
        Me.lblSupDispUM.Name = "lblSupDispUM"
        Me.lblSupDispUM.Size = New System.Drawing.Size(26, 19)
        Me.lblSupDispUM.TabIndex = 0
        Me.lblSupDispUM.Text = "m²"
        '
        'lblResaUM
        '
        Me.lblResaUM.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblResaUM.AutoSize = True
        Me.lblResaUM.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblResaUM.Location = New System.Drawing.Point(238, 64)
        Me.lblResaUM.Margin = New System.Windows.Forms.Padding(1)
        Me.lblResaUM.Name = "lblResaUM"
        Me.lblResaUM.Size = New System.Drawing.Size(44, 19)
        Me.lblResaUM.TabIndex = 0
        Me.lblResaUM.Text = "W/m²"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(238, 85)
        Me.Label6.Margin = New System.Windows.Forms.Padding(1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 18)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "kW"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label9.Location = New System.Drawing.Point(238, 105)
        Me.Label9.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 18)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "kW"
        '
        'lblLunghezzaTitolo
        '
        Me.lblLunghezzaTitolo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLunghezzaTitolo.AutoSize = True
        Me.lblLunghezzaTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblLunghezzaTitolo.Location = New System.Drawing.Point(1, 43)
        Me.lblLunghezzaTitolo.Margin = New System.Windows.Forms.Padding(1)
        Me.lblLunghezzaTitolo.Name = "lblLunghezzaTitolo"
        Me.lblLunghezzaTitolo.Size = New System.Drawing.Size(216, 19)
        Me.lblLunghezzaTitolo.TabIndex = 0
        Me.lblLunghezzaTitolo.Text = "Lunghezza elementi (passo 0.4 m)"
        '
        'lblLunghezza
        '
        Me.lblLunghezza.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLunghezza.AutoSize = True
        Me.lblLunghezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblLunghezza.Location = New System.Drawing.Point(219, 43)
        Me.lblLunghezza.Margin = New System.Windows.Forms.Padding(1)
        Me.lblLunghezza.Name = "lblLunghezza"
        Me.lblLunghezza.Size = New System.Drawing.Size(17, 19)
        Me.lblLunghezza.TabIndex = 0
        Me.lblLunghezza.Text = "0"
        Me.lblLunghezza.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLunghezzaUM
        '
        Me.lblLunghezzaUM.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLunghezzaUM.AutoSize = True
        Me.lblLunghezzaUM.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblLunghezzaUM.Location = New System.Drawing.Point(238, 43)
        Me.lblLunghezzaUM.Margin = New System.Windows.Forms.Padding(1)
        Me.lblLunghezzaUM.Name = "lblLunghezzaUM"
        Me.lblLunghezzaUM.Size = New System.Drawing.Size(21, 19)
        Me.lblLunghezzaUM.TabIndex = 0
        Me.lblLunghezzaUM.Text = "m"
        Me.lblLunghezzaUM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtrRisultati_DettagliERaccomandazioni1
        '
        Me.CtrRisultati_DettagliERaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_DettagliERaccomandazioni1.Dettaglio = False
        Me.CtrRisultati_DettagliERaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_DettagliERaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_DettagliERaccomandazioni1.Location = New System.Drawing.Point(0, 249)
        Me.CtrRisultati_DettagliERaccomandazioni1.Name = "CtrRisultati_DettagliERaccomandazioni1"
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Size = New System.Drawing.Size(542, 25)
        Me.CtrRisultati_DettagliERaccomandazioni1.TabIndex = 31
        '
        'CtrRisultati_Titolo1
        '
        Me.CtrRisultati_Titolo1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo1.Location = New System.Drawing.Point(0, 30)
        Me.CtrRisultati_Titolo1.Name = "CtrRisultati_Titolo1"
        Me.CtrRisultati_Titolo1.Size = New System.Drawing.Size(542, 27)
        Me.CtrRisultati_Titolo1.TabIndex = 1
        Me.CtrRisultati_Titolo1.Titolo = "Nessuna pompa di calore geotermica presente"
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(542, 30)
        Me.CtrRisultati_Header1.TabIndex = 0
        Me.CtrRisultati_Header1.Titolo = "Geotermia"
        '
        'ctrRisultati_Geotermica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrRisultati_DettagliERaccomandazioni1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.CtrRisultati_Titolo1)
        Me.Controls.Add(Me.CtrRisultati_Header1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Geotermica"
        Me.Size = New System.Drawing.Size(542, 347)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CtrRisultati_Header1 As SOSTENIBILITA.ctrRisultati_Header
    Friend WithEvents CtrRisultati_Titolo1 As SOSTENIBILITA.ctrRisultati_Titolo
    Friend WithEvents PanelMain As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblSupNecTitolo As Label
    Friend WithEvents lblSupNec As Label
    Friend WithEvents lblSupDispTitolo As Label
    Friend WithEvents lblSupDisp As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents lblResa As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblPotTerreno As Label
    Friend WithEvents lblPotElettrica As Label
    Friend WithEvents CtrRisultati_DettagliERaccomandazioni1 As SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni
    Friend WithEvents lblSupNecUM As Label
    Friend WithEvents lblSupDispUM As Label
    Friend WithEvents lblResaUM As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblwarning As System.Windows.Forms.Label
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents lblLunghezzaTitolo As Label
    Friend WithEvents lblLunghezza As Label
    Friend WithEvents lblLunghezzaUM As Label
End Class
