Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRisultatiScenario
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelRAD = New System.Windows.Forms.Panel
        Me.lblX1_T = New DevComponents.DotNetBar.LabelX
        Me.lblX1_1 = New DevComponents.DotNetBar.LabelX
        Me.lblX1_2 = New DevComponents.DotNetBar.LabelX
        Me.lblX2_info = New DevComponents.DotNetBar.LabelX
        Me.PanelConfronta = New System.Windows.Forms.Panel
        Me.PanelPAN = New System.Windows.Forms.Panel
        Me.PanelVEN = New System.Windows.Forms.Panel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblX1 = New DevComponents.DotNetBar.LabelX
        Me.lblX2 = New DevComponents.DotNetBar.LabelX
        Me.PanelTOP = New System.Windows.Forms.Panel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.btnStampa = New DevComponents.DotNetBar.ButtonX
        Me.btnHamburger = New DevComponents.DotNetBar.ButtonX
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem
        Me.TABRad = New System.Windows.Forms.LinkLabel
        Me.TABVent = New System.Windows.Forms.LinkLabel
        Me.TABPan = New System.Windows.Forms.LinkLabel
        Me.PanelConfronta.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelTOP.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelRAD
        '
        Me.PanelRAD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRAD.Location = New System.Drawing.Point(0, 64)
        Me.PanelRAD.Name = "PanelRAD"
        Me.PanelRAD.Size = New System.Drawing.Size(1004, 481)
        Me.PanelRAD.TabIndex = 1
        '
        'lblX1_T
        '
        Me.lblX1_T.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblX1_T.AutoSize = True
        '
        '
        '
        Me.lblX1_T.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblX1_T.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblX1_T.Location = New System.Drawing.Point(277, 4)
        Me.lblX1_T.Name = "lblX1_T"
        Me.lblX1_T.Size = New System.Drawing.Size(177, 24)
        Me.lblX1_T.TabIndex = 0
        Me.lblX1_T.Text = "Temperatura di mandata"
        Me.lblX1_T.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lblX1_1
        '
        Me.lblX1_1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblX1_1.AutoSize = True
        '
        '
        '
        Me.lblX1_1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblX1_1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblX1_1.Location = New System.Drawing.Point(460, 4)
        Me.lblX1_1.Name = "lblX1_1"
        Me.lblX1_1.Size = New System.Drawing.Size(95, 24)
        Me.lblX1_1.TabIndex = 0
        Me.lblX1_1.Text = "70° ∆T=10 →"
        Me.lblX1_1.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lblX1_2
        '
        Me.lblX1_2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblX1_2.AutoSize = True
        '
        '
        '
        Me.lblX1_2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblX1_2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblX1_2.Location = New System.Drawing.Point(561, 4)
        Me.lblX1_2.Name = "lblX1_2"
        Me.lblX1_2.Size = New System.Drawing.Size(81, 24)
        Me.lblX1_2.TabIndex = 0
        Me.lblX1_2.Text = " 60° ∆T=10"
        Me.lblX1_2.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lblX2_info
        '
        Me.lblX2_info.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblX2_info.AutoSize = True
        '
        '
        '
        Me.lblX2_info.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblX2_info, 3)
        Me.lblX2_info.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblX2_info.Location = New System.Drawing.Point(277, 36)
        Me.lblX2_info.Name = "lblX2_info"
        Me.lblX2_info.Size = New System.Drawing.Size(295, 24)
        Me.lblX2_info.TabIndex = 0
        Me.lblX2_info.Text = "Riduzione della potenza dispersa del 60%"
        Me.lblX2_info.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'PanelConfronta
        '
        Me.PanelConfronta.Controls.Add(Me.PanelPAN)
        Me.PanelConfronta.Controls.Add(Me.PanelVEN)
        Me.PanelConfronta.Controls.Add(Me.PanelRAD)
        Me.PanelConfronta.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelConfronta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelConfronta.Location = New System.Drawing.Point(3, 51)
        Me.PanelConfronta.Name = "PanelConfronta"
        Me.PanelConfronta.Size = New System.Drawing.Size(1004, 545)
        Me.PanelConfronta.TabIndex = 2
        '
        'PanelPAN
        '
        Me.PanelPAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPAN.Location = New System.Drawing.Point(0, 64)
        Me.PanelPAN.Name = "PanelPAN"
        Me.PanelPAN.Size = New System.Drawing.Size(1004, 481)
        Me.PanelPAN.TabIndex = 5
        Me.PanelPAN.Visible = False
        '
        'PanelVEN
        '
        Me.PanelVEN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelVEN.Location = New System.Drawing.Point(0, 64)
        Me.PanelVEN.Name = "PanelVEN"
        Me.PanelVEN.Size = New System.Drawing.Size(1004, 481)
        Me.PanelVEN.TabIndex = 4
        Me.PanelVEN.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.lblX1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblX2_info, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblX1_T, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblX1_2, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblX1_1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblX2, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1004, 64)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'lblX1
        '
        '
        '
        '
        Me.lblX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblX1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblX1.Location = New System.Drawing.Point(3, 3)
        Me.lblX1.Name = "lblX1"
        Me.lblX1.Size = New System.Drawing.Size(268, 26)
        Me.lblX1.TabIndex = 1
        Me.lblX1.Text = "Intervento sul generatore"
        Me.lblX1.WordWrap = True
        '
        'lblX2
        '
        '
        '
        '
        Me.lblX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblX2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblX2.Location = New System.Drawing.Point(3, 35)
        Me.lblX2.Name = "lblX2"
        Me.lblX2.Size = New System.Drawing.Size(268, 26)
        Me.lblX2.TabIndex = 1
        Me.lblX2.Text = "Intervento sull'involucro"
        Me.lblX2.WordWrap = True
        '
        'PanelTOP
        '
        Me.PanelTOP.AutoSize = True
        Me.PanelTOP.Controls.Add(Me.TableLayoutPanel3)
        Me.PanelTOP.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTOP.Location = New System.Drawing.Point(3, 3)
        Me.PanelTOP.Name = "PanelTOP"
        Me.PanelTOP.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PanelTOP.Size = New System.Drawing.Size(1004, 48)
        Me.PanelTOP.TabIndex = 3
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btnStampa, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHamburger, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TABRad, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TABVent, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TABPan, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 10)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1004, 38)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'btnStampa
        '
        Me.btnStampa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStampa.AutoExpandOnClick = True
        Me.btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStampa.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnStampa.FocusCuesEnabled = False
        Me.btnStampa.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnStampa.Location = New System.Drawing.Point(863, 3)
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.ShowSubItems = False
        Me.btnStampa.Size = New System.Drawing.Size(138, 32)
        Me.btnStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStampa.Symbol = ChrW(59565)
        Me.btnStampa.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnStampa.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnStampa.SymbolSize = 28.0!
        Me.btnStampa.TabIndex = 5
        Me.btnStampa.Text = "Relazione"
        '
        'btnHamburger
        '
        Me.btnHamburger.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHamburger.AutoExpandOnClick = True
        Me.btnHamburger.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnHamburger.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHamburger.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnHamburger.FocusCuesEnabled = False
        Me.btnHamburger.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnHamburger.Location = New System.Drawing.Point(309, 12)
        Me.btnHamburger.Name = "btnHamburger"
        Me.btnHamburger.ShowSubItems = False
        Me.btnHamburger.Size = New System.Drawing.Size(43, 23)
        Me.btnHamburger.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnHamburger.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4})
        Me.btnHamburger.Symbol = ChrW(58834)
        Me.btnHamburger.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnHamburger.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHamburger.TabIndex = 4
        Me.btnHamburger.Visible = False
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Caratteristiche geometriche dei terminali"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "Parametri termici dei terminali"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "Efficienza dei terminali"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.BeginGroup = True
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "Cerca un terminale in archivio"
        '
        'TABRad
        '
        Me.TABRad.AutoSize = True
        Me.TABRad.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TABRad.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.TABRad.LinkColor = System.Drawing.Color.Black
        Me.TABRad.Location = New System.Drawing.Point(358, 0)
        Me.TABRad.Name = "TABRad"
        Me.TABRad.Size = New System.Drawing.Size(93, 21)
        Me.TABRad.TabIndex = 0
        Me.TABRad.TabStop = True
        Me.TABRad.Text = "RADIATORI"
        '
        'TABVent
        '
        Me.TABVent.AutoSize = True
        Me.TABVent.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.TABVent.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.TABVent.LinkColor = System.Drawing.Color.Black
        Me.TABVent.Location = New System.Drawing.Point(543, 0)
        Me.TABVent.Name = "TABVent"
        Me.TABVent.Size = New System.Drawing.Size(152, 21)
        Me.TABVent.TabIndex = 2
        Me.TABVent.TabStop = True
        Me.TABVent.Text = "VENTILCONVETTORI"
        '
        'TABPan
        '
        Me.TABPan.AutoSize = True
        Me.TABPan.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.TABPan.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.TABPan.LinkColor = System.Drawing.Color.Black
        Me.TABPan.Location = New System.Drawing.Point(457, 0)
        Me.TABPan.Name = "TABPan"
        Me.TABPan.Size = New System.Drawing.Size(80, 21)
        Me.TABPan.TabIndex = 1
        Me.TABPan.TabStop = True
        Me.TABPan.Text = "PANNELLI"
        '
        'frmRisultatiScenario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1010, 599)
        Me.Controls.Add(Me.PanelConfronta)
        Me.Controls.Add(Me.PanelTOP)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRisultatiScenario"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = "Scenario calcolato"
        Me.PanelConfronta.ResumeLayout(False)
        Me.PanelConfronta.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelTOP.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelRAD As System.Windows.Forms.Panel
    Friend WithEvents lblX1_T As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblX1_1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblX1_2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblX2_info As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelConfronta As System.Windows.Forms.Panel
    Friend WithEvents lblX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelTOP As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnHamburger As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TABRad As System.Windows.Forms.LinkLabel
    Friend WithEvents TABVent As System.Windows.Forms.LinkLabel
    Friend WithEvents TABPan As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelPAN As System.Windows.Forms.Panel
    Friend WithEvents PanelVEN As System.Windows.Forms.Panel
    Friend WithEvents btnStampa As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
