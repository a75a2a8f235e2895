Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFabbisognoElettrico_Diretto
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtValore = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.Label()
        Me.chkCOmune = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbUnita2 = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.lblmulti = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(36, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Carico"
        '
        'txtValore
        '
        Me.txtValore.AutoSelectAll = True
        Me.txtValore.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtValore.Border.Class = "TextBoxBorder"
        Me.txtValore.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtValore.DisabledBackColor = System.Drawing.Color.White
        Me.txtValore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtValore.ForeColor = System.Drawing.Color.Black
        Me.txtValore.Location = New System.Drawing.Point(95, 79)
        Me.txtValore.Name = "txtValore"
        Me.txtValore.PreventEnterBeep = True
        Me.txtValore.Size = New System.Drawing.Size(134, 25)
        Me.txtValore.TabIndex = 1
        Me.txtValore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(235, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "kWh"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(278, 82)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(56, 19)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Aiutami"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.AutoCompleteCustomSource.AddRange(New String() {"Carico elettrico", "Carico elettrico generico", "Bolletta fascia F1", "Bolletta fascia F2", "Bolletta fascia F3", "Fabbisogno elettrico"})
        Me.txtDescrizione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDescrizione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDescrizione.AutoSelectAll = True
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(37, 36)
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.Size = New System.Drawing.Size(330, 25)
        Me.txtDescrizione.TabIndex = 1
        Me.txtDescrizione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonSelected
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtDescrizione.WatermarkText = "descrizione facoltativa"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(91, 107)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(145, 19)
        Me.LinkLabel2.TabIndex = 6
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Imponi per tutti i mesi"
        '
        'RadioButton1
        '
        Me.RadioButton1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton1.Location = New System.Drawing.Point(3, 3)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(23, 23)
        Me.RadioButton1.TabIndex = 7
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "-"
        Me.ToolTip1.SetToolTip(Me.RadioButton1, "Carico elettrico del servizio di RISCALDAMENTO")
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton2.Location = New System.Drawing.Point(32, 3)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(23, 23)
        Me.RadioButton2.TabIndex = 7
        Me.RadioButton2.Text = "-"
        Me.ToolTip1.SetToolTip(Me.RadioButton2, "Carico elettrico del servizio di ACS")
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.RadioButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton3.Location = New System.Drawing.Point(61, 3)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(23, 23)
        Me.RadioButton3.TabIndex = 7
        Me.RadioButton3.Text = "-"
        Me.ToolTip1.SetToolTip(Me.RadioButton3, "Carico elettrico del servizio di RAFFRESCAMENTO")
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.RadioButton4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton4.Location = New System.Drawing.Point(90, 3)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(23, 23)
        Me.RadioButton4.TabIndex = 7
        Me.RadioButton4.Text = "-"
        Me.ToolTip1.SetToolTip(Me.RadioButton4, "Carico elettrico del servizio di VENTILAZIONE")
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton5.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.RadioButton5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton5.Location = New System.Drawing.Point(119, 3)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(23, 23)
        Me.RadioButton5.TabIndex = 7
        Me.RadioButton5.Text = "-"
        Me.ToolTip1.SetToolTip(Me.RadioButton5, "Carico elettrico del servizio di ILLUMINAZIONE")
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton6.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.RadioButton6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton6.Location = New System.Drawing.Point(148, 3)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(23, 23)
        Me.RadioButton6.TabIndex = 7
        Me.RadioButton6.Text = "-"
        Me.ToolTip1.SetToolTip(Me.RadioButton6, "Carico elettrico del servizio di TRASPORTO")
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton7.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.RadioButton7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton7.Location = New System.Drawing.Point(177, 3)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(23, 23)
        Me.RadioButton7.TabIndex = 7
        Me.RadioButton7.Text = "-"
        Me.ToolTip1.SetToolTip(Me.RadioButton7, "Carico elettrico GENERICO")
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton1)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton2)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton3)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton4)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton5)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton6)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton7)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(40, 157)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(245, 33)
        Me.FlowLayoutPanel1.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(36, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Tipo di carico"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(39, 212)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Unità"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel3.Image = Global.My.Resources.Resources.aggiorna_16
        Me.LinkLabel3.Location = New System.Drawing.Point(374, 209)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(26, 25)
        Me.LinkLabel3.TabIndex = 10
        '
        'chkCOmune
        '
        '
        '
        '
        Me.chkCOmune.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCOmune.FocusCuesEnabled = False
        Me.chkCOmune.Location = New System.Drawing.Point(377, 81)
        Me.chkCOmune.Name = "chkCOmune"
        Me.chkCOmune.Size = New System.Drawing.Size(100, 23)
        Me.chkCOmune.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.chkCOmune.TabIndex = 11
        Me.chkCOmune.Text = "Condominiale"
        '
        'cmbUnita2
        '
        Me.cmbUnita2.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbUnita2.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbUnita2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbUnita2.ButtonDropDown.Visible = True
        Me.cmbUnita2.Location = New System.Drawing.Point(87, 210)
        Me.cmbUnita2.Name = "cmbUnita2"
        Me.cmbUnita2.SelectionClosesPopup = False
        Me.cmbUnita2.Size = New System.Drawing.Size(272, 24)
        Me.cmbUnita2.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbUnita2.TabIndex = 130
        Me.cmbUnita2.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbUnita2.WatermarkText = "Seleziona una unità immobiliare"
        '
        'lblmulti
        '
        Me.lblmulti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblmulti.AutoEllipsis = True
        Me.lblmulti.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.lblmulti.Location = New System.Drawing.Point(84, 237)
        Me.lblmulti.Name = "lblmulti"
        Me.lblmulti.Size = New System.Drawing.Size(507, 19)
        Me.lblmulti.TabIndex = 131
        Me.lblmulti.Text = "multiselezione"
        Me.lblmulti.Visible = False
        '
        'ctrFabbisognoElettrico_Diretto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblmulti)
        Me.Controls.Add(Me.cmbUnita2)
        Me.Controls.Add(Me.chkCOmune)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtValore)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrFabbisognoElettrico_Diretto"
        Me.Size = New System.Drawing.Size(591, 341)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtValore As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.Label
    Friend WithEvents chkCOmune As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbUnita2 As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents lblmulti As System.Windows.Forms.Label

End Class
End Namespace
