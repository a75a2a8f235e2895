<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrBMP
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
        Me.pctAnteprima = New System.Windows.Forms.PictureBox()
        Me.PanelScala = New System.Windows.Forms.Panel()
        Me.txtScala = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnOkScala = New DevComponents.DotNetBar.ButtonX()
        Me.PanelToolbar = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.Slider2 = New DevComponents.DotNetBar.Controls.Slider()
        Me.btnUndo = New DevComponents.DotNetBar.ButtonX()
        Me.Slider1 = New DevComponents.DotNetBar.Controls.Slider()
        Me.btnDesatura = New DevComponents.DotNetBar.ButtonX()
        Me.btnZoomMeno = New DevComponents.DotNetBar.ButtonX()
        Me.btnZoomPiu = New DevComponents.DotNetBar.ButtonX()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnRiquadro = New DevComponents.DotNetBar.ButtonX()
        Me.btnIncolla = New DevComponents.DotNetBar.ButtonX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.PanelDescrizione = New System.Windows.Forms.Panel()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelScala.SuspendLayout()
        Me.PanelToolbar.SuspendLayout()
        Me.PanelDescrizione.SuspendLayout()
        Me.SuspendLayout()
        '
        'pctAnteprima
        '
        Me.pctAnteprima.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pctAnteprima.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctAnteprima.Location = New System.Drawing.Point(0, 63)
        Me.pctAnteprima.Name = "pctAnteprima"
        Me.pctAnteprima.Size = New System.Drawing.Size(667, 285)
        Me.pctAnteprima.TabIndex = 0
        Me.pctAnteprima.TabStop = False
        '
        'PanelScala
        '
        Me.PanelScala.Controls.Add(Me.txtScala)
        Me.PanelScala.Controls.Add(Me.btnOkScala)
        Me.PanelScala.Location = New System.Drawing.Point(218, 100)
        Me.PanelScala.Name = "PanelScala"
        Me.PanelScala.Size = New System.Drawing.Size(200, 100)
        Me.PanelScala.TabIndex = 1
        Me.PanelScala.Visible = False
        '
        'txtScala
        '
        Me.txtScala.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtScala.Border.Class = "TextBoxBorder"
        Me.txtScala.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtScala.DisabledBackColor = System.Drawing.Color.White
        Me.txtScala.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtScala.ForeColor = System.Drawing.Color.Black
        Me.txtScala.Location = New System.Drawing.Point(22, 16)
        Me.txtScala.Name = "txtScala"
        Me.txtScala.PreventEnterBeep = True
        Me.txtScala.Size = New System.Drawing.Size(100, 25)
        Me.txtScala.TabIndex = 1
        Me.txtScala.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOkScala
        '
        Me.btnOkScala.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOkScala.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnOkScala.Location = New System.Drawing.Point(122, 74)
        Me.btnOkScala.Name = "btnOkScala"
        Me.btnOkScala.Size = New System.Drawing.Size(75, 23)
        Me.btnOkScala.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnOkScala.TabIndex = 0
        Me.btnOkScala.Text = "ButtonX1"
        '
        'PanelToolbar
        '
        Me.PanelToolbar.Controls.Add(Me.ButtonX1)
        Me.PanelToolbar.Controls.Add(Me.Slider2)
        Me.PanelToolbar.Controls.Add(Me.btnUndo)
        Me.PanelToolbar.Controls.Add(Me.Slider1)
        Me.PanelToolbar.Controls.Add(Me.btnDesatura)
        Me.PanelToolbar.Controls.Add(Me.btnZoomMeno)
        Me.PanelToolbar.Controls.Add(Me.btnZoomPiu)
        Me.PanelToolbar.Controls.Add(Me.Line2)
        Me.PanelToolbar.Controls.Add(Me.btnRiquadro)
        Me.PanelToolbar.Controls.Add(Me.btnIncolla)
        Me.PanelToolbar.Controls.Add(Me.Line1)
        Me.PanelToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbar.Location = New System.Drawing.Point(0, 29)
        Me.PanelToolbar.Name = "PanelToolbar"
        Me.PanelToolbar.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.PanelToolbar.Size = New System.Drawing.Size(667, 34)
        Me.PanelToolbar.TabIndex = 6
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(484, 2)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(183, 29)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.SuperTooltip1.SetSuperTooltip(Me.ButtonX1, New DevComponents.DotNetBar.SuperTooltipInfo("Esempio", "", "", My.Resources.Resources.esempio_ocr, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon))
        Me.ButtonX1.Symbol = "57934"
        Me.ButtonX1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX1.SymbolSize = 16.0!
        Me.ButtonX1.TabIndex = 11
        Me.ButtonX1.Text = "Mostrami un esempio"
        Me.ButtonX1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'Slider2
        '
        '
        '
        '
        Me.Slider2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Slider2.Location = New System.Drawing.Point(507, 4)
        Me.Slider2.Maximum = 500
        Me.Slider2.Minimum = 1
        Me.Slider2.Name = "Slider2"
        Me.Slider2.Size = New System.Drawing.Size(132, 22)
        Me.Slider2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.Slider2.TabIndex = 10
        Me.Slider2.Text = "Slider2"
        Me.Slider2.Value = 100
        Me.Slider2.Visible = False
        '
        'btnUndo
        '
        Me.btnUndo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnUndo.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnUndo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUndo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnUndo.FocusCuesEnabled = False
        Me.btnUndo.Location = New System.Drawing.Point(220, 2)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(32, 29)
        Me.btnUndo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnUndo.Symbol = "58837"
        Me.btnUndo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnUndo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnUndo.SymbolSize = 16.0!
        Me.btnUndo.TabIndex = 9
        Me.btnUndo.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnUndo.Tooltip = "Desatura l'immagine (la rende in scala di grigio)"
        Me.btnUndo.Visible = False
        '
        'Slider1
        '
        '
        '
        '
        Me.Slider1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Slider1.Location = New System.Drawing.Point(331, 4)
        Me.Slider1.Maximum = 500
        Me.Slider1.Minimum = 1
        Me.Slider1.Name = "Slider1"
        Me.Slider1.Size = New System.Drawing.Size(132, 22)
        Me.Slider1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.Slider1.TabIndex = 8
        Me.Slider1.Text = "Slider1"
        Me.Slider1.Value = 145
        Me.Slider1.Visible = False
        '
        'btnDesatura
        '
        Me.btnDesatura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDesatura.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnDesatura.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDesatura.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDesatura.FocusCuesEnabled = False
        Me.btnDesatura.Location = New System.Drawing.Point(188, 2)
        Me.btnDesatura.Name = "btnDesatura"
        Me.btnDesatura.Size = New System.Drawing.Size(32, 29)
        Me.btnDesatura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnDesatura.Symbol = "57914"
        Me.btnDesatura.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDesatura.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDesatura.SymbolSize = 16.0!
        Me.btnDesatura.TabIndex = 7
        Me.btnDesatura.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDesatura.Tooltip = "Desatura l'immagine (la rende in scala di grigio)"
        Me.btnDesatura.Visible = False
        '
        'btnZoomMeno
        '
        Me.btnZoomMeno.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnZoomMeno.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnZoomMeno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZoomMeno.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnZoomMeno.FocusCuesEnabled = False
        Me.btnZoomMeno.Location = New System.Drawing.Point(156, 2)
        Me.btnZoomMeno.Name = "btnZoomMeno"
        Me.btnZoomMeno.Size = New System.Drawing.Size(32, 29)
        Me.btnZoomMeno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnZoomMeno.Symbol = "57693"
        Me.btnZoomMeno.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnZoomMeno.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnZoomMeno.SymbolSize = 16.0!
        Me.btnZoomMeno.TabIndex = 5
        Me.btnZoomMeno.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnZoomMeno.Tooltip = "Zoom indietro"
        '
        'btnZoomPiu
        '
        Me.btnZoomPiu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnZoomPiu.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnZoomPiu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZoomPiu.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnZoomPiu.FocusCuesEnabled = False
        Me.btnZoomPiu.Location = New System.Drawing.Point(124, 2)
        Me.btnZoomPiu.Name = "btnZoomPiu"
        Me.btnZoomPiu.Size = New System.Drawing.Size(32, 29)
        Me.btnZoomPiu.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnZoomPiu.Symbol = "57672"
        Me.btnZoomPiu.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnZoomPiu.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnZoomPiu.SymbolSize = 16.0!
        Me.btnZoomPiu.TabIndex = 4
        Me.btnZoomPiu.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnZoomPiu.Tooltip = "Zoom avanti"
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(121, 2)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(3, 29)
        Me.Line2.TabIndex = 6
        Me.Line2.Text = "Line2"
        Me.Line2.VerticalLine = True
        '
        'btnRiquadro
        '
        Me.btnRiquadro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRiquadro.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnRiquadro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRiquadro.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRiquadro.FocusCuesEnabled = False
        Me.btnRiquadro.Location = New System.Drawing.Point(32, 2)
        Me.btnRiquadro.Name = "btnRiquadro"
        Me.btnRiquadro.Size = New System.Drawing.Size(89, 29)
        Me.btnRiquadro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnRiquadro.Symbol = "58302"
        Me.btnRiquadro.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRiquadro.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRiquadro.SymbolSize = 16.0!
        Me.btnRiquadro.TabIndex = 2
        Me.btnRiquadro.Text = "Seleziona"
        Me.btnRiquadro.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnRiquadro.Tooltip = "Seleziona la porzione di immagine contenente la tabella degli strati dei materiali"
        '
        'btnIncolla
        '
        Me.btnIncolla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIncolla.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnIncolla.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIncolla.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnIncolla.FocusCuesEnabled = False
        Me.btnIncolla.Location = New System.Drawing.Point(0, 2)
        Me.btnIncolla.Name = "btnIncolla"
        Me.btnIncolla.Size = New System.Drawing.Size(32, 29)
        Me.btnIncolla.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnIncolla.Symbol = "57677"
        Me.btnIncolla.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnIncolla.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnIncolla.SymbolSize = 16.0!
        Me.btnIncolla.TabIndex = 1
        Me.btnIncolla.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnIncolla.Tooltip = "Usa l'immagine presente negli appunti di Windows"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 31)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(667, 3)
        Me.Line1.TabIndex = 3
        Me.Line1.Text = "Line1"
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon)
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.AutoSize = True
        Me.PanelDescrizione.Controls.Add(Me.lblDescrizione)
        Me.PanelDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDescrizione.Location = New System.Drawing.Point(0, 0)
        Me.PanelDescrizione.Name = "PanelDescrizione"
        Me.PanelDescrizione.Size = New System.Drawing.Size(667, 29)
        Me.PanelDescrizione.TabIndex = 7
        '
        'lblDescrizione
        '
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Location = New System.Drawing.Point(32, 3)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(100, 23)
        Me.lblDescrizione.TabIndex = 22
        Me.lblDescrizione.Text = "Titolo"
        '
        'ctrBMP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelScala)
        Me.Controls.Add(Me.pctAnteprima)
        Me.Controls.Add(Me.PanelToolbar)
        Me.Controls.Add(Me.PanelDescrizione)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrBMP"
        Me.Size = New System.Drawing.Size(667, 348)
        CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelScala.ResumeLayout(False)
        Me.PanelToolbar.ResumeLayout(False)
        Me.PanelDescrizione.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pctAnteprima As System.Windows.Forms.PictureBox
    Friend WithEvents PanelScala As System.Windows.Forms.Panel
    Friend WithEvents txtScala As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnOkScala As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelToolbar As System.Windows.Forms.Panel
    Friend WithEvents btnRiquadro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIncolla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnZoomMeno As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnZoomPiu As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnDesatura As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Slider1 As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents btnUndo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Slider2 As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelDescrizione As Panel
End Class
