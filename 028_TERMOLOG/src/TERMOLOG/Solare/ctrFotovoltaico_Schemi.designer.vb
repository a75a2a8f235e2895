Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFotovoltaico_Schemi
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
    'Può essere modificata in Progettazione Windows Form  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrFotovoltaico_Schemi))
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.butScarica = New DevComponents.DotNetBar.ButtonX()
        Me.butAllega = New DevComponents.DotNetBar.ButtonX()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.butVisualizza = New DevComponents.DotNetBar.ButtonX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelNomeEImmagine = New System.Windows.Forms.Panel()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.pctDettaglio = New System.Windows.Forms.PictureBox()
        Me.lblAutore = New DevComponents.DotNetBar.LabelX()
        Me.lblUltimaModifica = New DevComponents.DotNetBar.LabelX()
        Me.PanelDettaglio = New System.Windows.Forms.Panel()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.SymbolBox2 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.PanelContenuto = New System.Windows.Forms.Panel()
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Me.PanelNavigazione = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelBottom.SuspendLayout
        Me.PanelNomeEImmagine.SuspendLayout
        CType(Me.pctDettaglio,System.ComponentModel.ISupportInitialize).BeginInit
        Me.PanelDettaglio.SuspendLayout
        Me.PanelRight.SuspendLayout
        Me.PanelLeft.SuspendLayout
        Me.PanelContenuto.SuspendLayout
        Me.PanelNavigazione.SuspendLayout
        Me.PanelMain.SuspendLayout
        Me.SuspendLayout
        'ButtonX1
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.ButtonX1.Location = New System.Drawing.Point(46, 8)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(118, 30)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.ButtonX1.Symbol = ChrW(&HF060)
        Me.ButtonX1.SymbolColor = System.Drawing.Color.DimGray
        Me.ButtonX1.SymbolSize = 12!
        Me.ButtonX1.TabIndex = 7
        Me.ButtonX1.Text = "Indietro"
        'butScarica
        Me.butScarica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butScarica.Anchor = CType((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.butScarica.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.butScarica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butScarica.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.butScarica.Location = New System.Drawing.Point(624, 8)
        Me.butScarica.Name = "butScarica"
        Me.butScarica.Size = New System.Drawing.Size(90, 30)
        Me.butScarica.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.butScarica.Symbol = ChrW(&HF019)
        Me.butScarica.SymbolColor = System.Drawing.Color.DimGray
        Me.butScarica.TabIndex = 4
        Me.butScarica.Text = "Scarica"
        'butAllega
        Me.butAllega.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butAllega.Anchor = CType((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.butAllega.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.butAllega.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butAllega.Font = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Bold)
        Me.butAllega.Location = New System.Drawing.Point(828, 8)
        Me.butAllega.Name = "butAllega"
        Me.butAllega.Size = New System.Drawing.Size(90, 30)
        Me.butAllega.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.butAllega.TabIndex = 6
        Me.butAllega.Text = "ALLEGA"
        'PanelBottom
        Me.PanelBottom.Controls.Add(Me.ButtonX1)
        Me.PanelBottom.Controls.Add(Me.butScarica)
        Me.PanelBottom.Controls.Add(Me.butVisualizza)
        Me.PanelBottom.Controls.Add(Me.butAllega)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 530)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(974, 45)
        Me.PanelBottom.TabIndex = 9
        'butVisualizza
        Me.butVisualizza.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butVisualizza.Anchor = CType((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.butVisualizza.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.butVisualizza.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butVisualizza.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.butVisualizza.Location = New System.Drawing.Point(726, 8)
        Me.butVisualizza.Name = "butVisualizza"
        Me.butVisualizza.Size = New System.Drawing.Size(90, 30)
        Me.butVisualizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.butVisualizza.TabIndex = 5
        Me.butVisualizza.Text = "Visualizza"
        'Line1
        Me.Line1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Left) _
            OR System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(17, 98)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(871, 6)
        Me.Line1.TabIndex = 12
        Me.Line1.Text = "Line1"
        Me.Line1.Visible = false
        'PanelNomeEImmagine
        Me.PanelNomeEImmagine.Controls.Add(Me.Line1)
        Me.PanelNomeEImmagine.Controls.Add(Me.LabelX3)
        Me.PanelNomeEImmagine.Controls.Add(Me.LabelX2)
        Me.PanelNomeEImmagine.Controls.Add(Me.lblTitolo)
        Me.PanelNomeEImmagine.Controls.Add(Me.txtDescrizione)
        Me.PanelNomeEImmagine.Controls.Add(Me.pctDettaglio)
        Me.PanelNomeEImmagine.Controls.Add(Me.lblAutore)
        Me.PanelNomeEImmagine.Controls.Add(Me.lblUltimaModifica)
        Me.PanelNomeEImmagine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNomeEImmagine.Location = New System.Drawing.Point(30, 0)
        Me.PanelNomeEImmagine.Name = "PanelNomeEImmagine"
        Me.PanelNomeEImmagine.Size = New System.Drawing.Size(914, 530)
        Me.PanelNomeEImmagine.TabIndex = 10
        'LabelX3
        Me.LabelX3.AutoSize = true
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Location = New System.Drawing.Point(16, 69)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(98, 20)
        Me.LabelX3.TabIndex = 11
        Me.LabelX3.Text = "Ultima modifica:"
        'LabelX2
        Me.LabelX2.AutoSize = true
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(17, 40)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(63, 20)
        Me.LabelX2.TabIndex = 10
        Me.LabelX2.Text = "Creato da:"
        'lblTitolo
        Me.lblTitolo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Left) _
            OR System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 12!)
        Me.lblTitolo.FontBold = true
        Me.lblTitolo.ForeColor = System.Drawing.Color.Black
        Me.lblTitolo.Location = New System.Drawing.Point(17, 11)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(877, 23)
        Me.lblTitolo.TabIndex = 2
        Me.lblTitolo.Text = "Sistema di accumulo lato produzione monodireevlarix"
        'txtDescrizione
        Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Bottom) _
            OR System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        Me.txtDescrizione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtDescrizione.Border.BorderColor = System.Drawing.Color.White
        Me.txtDescrizione.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtDescrizione.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtDescrizione.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtDescrizione.Location = New System.Drawing.Point(16, 98)
        Me.txtDescrizione.Multiline = true
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = true
        Me.txtDescrizione.ReadOnly = true
        Me.txtDescrizione.Size = New System.Drawing.Size(513, 419)
        Me.txtDescrizione.TabIndex = 0
        'pctDettaglio
        Me.pctDettaglio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Bottom) _
            OR System.Windows.Forms.AnchorStyles.Left) _
            OR System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pctDettaglio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pctDettaglio.Location = New System.Drawing.Point(544, 98)
        Me.pctDettaglio.Name = "pctDettaglio"
        Me.pctDettaglio.Size = New System.Drawing.Size(344, 419)
        Me.pctDettaglio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctDettaglio.TabIndex = 0
        Me.pctDettaglio.TabStop = false
        'lblAutore
        Me.lblAutore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Left) _
            OR System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblAutore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAutore.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.lblAutore.FontBold = true
        Me.lblAutore.ForeColor = System.Drawing.Color.Black
        Me.lblAutore.Location = New System.Drawing.Point(86, 40)
        Me.lblAutore.Name = "lblAutore"
        Me.lblAutore.Size = New System.Drawing.Size(808, 23)
        Me.lblAutore.TabIndex = 3
        Me.lblAutore.Text = "---"
        'lblUltimaModifica
        Me.lblUltimaModifica.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top OR System.Windows.Forms.AnchorStyles.Left) _
            OR System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblUltimaModifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUltimaModifica.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.lblUltimaModifica.FontBold = true
        Me.lblUltimaModifica.ForeColor = System.Drawing.Color.Black
        Me.lblUltimaModifica.Location = New System.Drawing.Point(120, 69)
        Me.lblUltimaModifica.Name = "lblUltimaModifica"
        Me.lblUltimaModifica.Size = New System.Drawing.Size(774, 23)
        Me.lblUltimaModifica.TabIndex = 8
        Me.lblUltimaModifica.Text = "---"
        'PanelDettaglio
        Me.PanelDettaglio.BackColor = System.Drawing.Color.White
        Me.PanelDettaglio.Controls.Add(Me.PanelNomeEImmagine)
        Me.PanelDettaglio.Controls.Add(Me.PanelRight)
        Me.PanelDettaglio.Controls.Add(Me.PanelLeft)
        Me.PanelDettaglio.Controls.Add(Me.PanelBottom)
        Me.PanelDettaglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDettaglio.Location = New System.Drawing.Point(0, 0)
        Me.PanelDettaglio.Name = "PanelDettaglio"
        Me.PanelDettaglio.Size = New System.Drawing.Size(974, 575)
        Me.PanelDettaglio.TabIndex = 3
        'PanelRight
        Me.PanelRight.Controls.Add(Me.SymbolBox2)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(944, 0)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(30, 530)
        Me.PanelRight.TabIndex = 12
        'SymbolBox2
        Me.SymbolBox2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SymbolBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SymbolBox2.Location = New System.Drawing.Point(0, 0)
        Me.SymbolBox2.Name = "SymbolBox2"
        Me.SymbolBox2.Size = New System.Drawing.Size(30, 530)
        Me.SymbolBox2.Symbol = ChrW(&HF054)
        Me.SymbolBox2.SymbolColor = System.Drawing.Color.Silver
        Me.SymbolBox2.SymbolSize = 20!
        Me.SymbolBox2.TabIndex = 0
        Me.SymbolBox2.Text = "SymbolBox2"
        'PanelLeft
        Me.PanelLeft.Controls.Add(Me.SymbolBox1)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(30, 530)
        Me.PanelLeft.TabIndex = 11
        'SymbolBox1
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SymbolBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SymbolBox1.Location = New System.Drawing.Point(0, 0)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(30, 530)
        Me.SymbolBox1.Symbol = ChrW(&HF053)
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.Silver
        Me.SymbolBox1.SymbolSize = 20!
        Me.SymbolBox1.TabIndex = 0
        Me.SymbolBox1.Text = "SymbolBox1"
        'txtRicerca
        Me.txtRicerca.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtRicerca.AutoSelectAll = true
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtRicerca.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtRicerca.Location = New System.Drawing.Point(267, 3)
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = true
        Me.txtRicerca.Size = New System.Drawing.Size(441, 33)
        Me.txtRicerca.TabIndex = 9
        Me.txtRicerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtRicerca.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtRicerca.WatermarkImage = CType(resources.GetObject("txtRicerca.WatermarkImage"),System.Drawing.Image)
        Me.txtRicerca.WatermarkText = "   Cerca negli elementi"
        'CheckBox4
        Me.CheckBox4.AutoSize = true
        Me.CheckBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox4.Location = New System.Drawing.Point(928, 10)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox4.TabIndex = 5
        Me.CheckBox4.Text = "Filtro 4"
        Me.CheckBox4.UseVisualStyleBackColor = true
        'CheckBox3
        Me.CheckBox3.AutoSize = true
        Me.CheckBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox3.Location = New System.Drawing.Point(865, 10)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox3.TabIndex = 4
        Me.CheckBox3.Text = "Filtro 3"
        Me.CheckBox3.UseVisualStyleBackColor = true
        'CheckBox2
        Me.CheckBox2.AutoSize = true
        Me.CheckBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox2.Location = New System.Drawing.Point(805, 10)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox2.TabIndex = 3
        Me.CheckBox2.Text = "Filtro2"
        Me.CheckBox2.UseVisualStyleBackColor = true
        'PanelContenuto
        Me.PanelContenuto.Controls.Add(Me.ItemPanel1)
        Me.PanelContenuto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContenuto.Location = New System.Drawing.Point(0, 37)
        Me.PanelContenuto.Name = "PanelContenuto"
        Me.PanelContenuto.Size = New System.Drawing.Size(974, 538)
        Me.PanelContenuto.TabIndex = 1
        'ItemPanel1
        Me.ItemPanel1.AutoScroll = true
        Me.ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = true
        Me.ItemPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemPanel1.DragDropSupport = true
        Me.ItemPanel1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.ItemPanel1.Size = New System.Drawing.Size(974, 538)
        Me.ItemPanel1.TabIndex = 0
        Me.ItemPanel1.Text = "ItemPanel1"
        'PanelNavigazione
        Me.PanelNavigazione.Controls.Add(Me.txtRicerca)
        Me.PanelNavigazione.Controls.Add(Me.CheckBox4)
        Me.PanelNavigazione.Controls.Add(Me.CheckBox3)
        Me.PanelNavigazione.Controls.Add(Me.CheckBox2)
        Me.PanelNavigazione.Controls.Add(Me.CheckBox1)
        Me.PanelNavigazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNavigazione.Location = New System.Drawing.Point(0, 0)
        Me.PanelNavigazione.Name = "PanelNavigazione"
        Me.PanelNavigazione.Size = New System.Drawing.Size(974, 37)
        Me.PanelNavigazione.TabIndex = 0
        Me.PanelNavigazione.Visible = false
        'CheckBox1
        Me.CheckBox1.AutoSize = true
        Me.CheckBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox1.Location = New System.Drawing.Point(742, 10)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Filtro 1"
        Me.CheckBox1.UseVisualStyleBackColor = true
        'PanelMain
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.Controls.Add(Me.PanelContenuto)
        Me.PanelMain.Controls.Add(Me.PanelNavigazione)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(974, 575)
        Me.PanelMain.TabIndex = 2
        'ctrFotovoltaico_Schemi
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelDettaglio)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrFotovoltaico_Schemi"
        Me.Size = New System.Drawing.Size(974, 575)
        Me.PanelBottom.ResumeLayout(false)
        Me.PanelNomeEImmagine.ResumeLayout(false)
        Me.PanelNomeEImmagine.PerformLayout
        CType(Me.pctDettaglio,System.ComponentModel.ISupportInitialize).EndInit
        Me.PanelDettaglio.ResumeLayout(false)
        Me.PanelRight.ResumeLayout(false)
        Me.PanelLeft.ResumeLayout(false)
        Me.PanelContenuto.ResumeLayout(false)
        Me.PanelNavigazione.ResumeLayout(false)
        Me.PanelNavigazione.PerformLayout
        Me.PanelMain.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents butScarica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents butAllega As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents butVisualizza As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelNomeEImmagine As System.Windows.Forms.Panel
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents pctDettaglio As System.Windows.Forms.PictureBox
    Friend WithEvents lblAutore As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblUltimaModifica As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelDettaglio As System.Windows.Forms.Panel
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents PanelContenuto As System.Windows.Forms.Panel
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents PanelNavigazione As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents SymbolBox2 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox

End Class
End Namespace
