<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Angolo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_Angolo))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblAngoloStrutturaPrincipale = New System.Windows.Forms.Label()
        Me.txtAngoloStrutturaPrincipale = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblUMAngoloStrutturaPrincipale = New System.Windows.Forms.Label()
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.txtAngoloStrutturaPrincipale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Label5)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblAngoloStrutturaPrincipale)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtAngoloStrutturaPrincipale)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblUMAngoloStrutturaPrincipale)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(24, 24)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(286, 296)
        Me.FlowLayoutPanel1.TabIndex = 36
        Me.FlowLayoutPanel1.Visible = False
        '
        'lblAngoloStrutturaPrincipale
        '
        Me.lblAngoloStrutturaPrincipale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAngoloStrutturaPrincipale.AutoSize = True
        Me.lblAngoloStrutturaPrincipale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAngoloStrutturaPrincipale.Location = New System.Drawing.Point(3, 26)
        Me.lblAngoloStrutturaPrincipale.Name = "lblAngoloStrutturaPrincipale"
        Me.lblAngoloStrutturaPrincipale.Size = New System.Drawing.Size(53, 19)
        Me.lblAngoloStrutturaPrincipale.TabIndex = 32
        Me.lblAngoloStrutturaPrincipale.Text = "Angolo"
        Me.lblAngoloStrutturaPrincipale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAngoloStrutturaPrincipale
        '
        Me.txtAngoloStrutturaPrincipale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAngoloStrutturaPrincipale.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtAngoloStrutturaPrincipale.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtAngoloStrutturaPrincipale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAngoloStrutturaPrincipale.DecimalPlaces = 1
        Me.txtAngoloStrutturaPrincipale.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtAngoloStrutturaPrincipale.Location = New System.Drawing.Point(62, 23)
        Me.txtAngoloStrutturaPrincipale.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAngoloStrutturaPrincipale.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.txtAngoloStrutturaPrincipale.Minimum = New Decimal(New Integer() {70, 0, 0, -2147483648})
        Me.txtAngoloStrutturaPrincipale.Name = "txtAngoloStrutturaPrincipale"
        Me.txtAngoloStrutturaPrincipale.Size = New System.Drawing.Size(60, 25)
        Me.txtAngoloStrutturaPrincipale.TabIndex = 1
        Me.txtAngoloStrutturaPrincipale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAngoloStrutturaPrincipale.ThemeName = "Metro"
        Me.txtAngoloStrutturaPrincipale.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtAngoloStrutturaPrincipale.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'lblUMAngoloStrutturaPrincipale
        '
        Me.lblUMAngoloStrutturaPrincipale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMAngoloStrutturaPrincipale.AutoSize = True
        Me.lblUMAngoloStrutturaPrincipale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMAngoloStrutturaPrincipale.Location = New System.Drawing.Point(128, 26)
        Me.lblUMAngoloStrutturaPrincipale.Name = "lblUMAngoloStrutturaPrincipale"
        Me.lblUMAngoloStrutturaPrincipale.Size = New System.Drawing.Size(14, 19)
        Me.lblUMAngoloStrutturaPrincipale.TabIndex = 33
        Me.lblUMAngoloStrutturaPrincipale.Text = "°"
        '
        'CheckBoxX1
        '
        Me.CheckBoxX1.Anchor = System.Windows.Forms.AnchorStyles.None
        '
        '
        '
        Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX1.CheckBoxImageChecked = My.Resources.Resources.angolo_sporgente_on
        Me.CheckBoxX1.CheckBoxImageUnChecked = CType(resources.GetObject("CheckBoxX1.CheckBoxImageUnChecked"), System.Drawing.Image)
        Me.CheckBoxX1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX1.Checked = True
        Me.CheckBoxX1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxX1.CheckValue = "Y"
        Me.CheckBoxX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBoxX1.FocusCuesEnabled = False
        Me.CheckBoxX1.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Size = New System.Drawing.Size(285, 254)
        Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX1.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.CheckBoxX1, "Angolo sporgente")
        '
        'CheckBoxX2
        '
        Me.CheckBoxX2.Anchor = System.Windows.Forms.AnchorStyles.None
        '
        '
        '
        Me.CheckBoxX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX2.CheckBoxImageChecked = My.Resources.Resources.angolo_rientrante_on
        Me.CheckBoxX2.CheckBoxImageUnChecked = CType(resources.GetObject("CheckBoxX2.CheckBoxImageUnChecked"), System.Drawing.Image)
        Me.CheckBoxX2.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBoxX2.FocusCuesEnabled = False
        Me.CheckBoxX2.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxX2.Name = "CheckBoxX2"
        Me.CheckBoxX2.Size = New System.Drawing.Size(285, 254)
        Me.CheckBoxX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX2.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.CheckBoxX2, "Angolo rientrante")
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label4.Location = New System.Drawing.Point(3, 279)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(285, 28)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "La lunghezza esterna supera quella interna"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(3, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(285, 19)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Angolo sporgente"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(3, 260)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(285, 19)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Angolo rientrante"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label2.Location = New System.Drawing.Point(3, 279)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(285, 27)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "La lunghezza interna supera quella esterna "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FlowLayoutPanel2.Controls.Add(Me.CheckBoxX1)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(78, 37)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(291, 346)
        Me.FlowLayoutPanel2.TabIndex = 41
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FlowLayoutPanel3.Controls.Add(Me.CheckBoxX2)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(386, 37)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(301, 345)
        Me.FlowLayoutPanel3.TabIndex = 42
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(285, 19)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "Inclinazione delle falde"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label6.Location = New System.Drawing.Point(3, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(285, 50)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Angolo positivo per creare un displuvio, negativo per compluvio"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.compluvio
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel1.Location = New System.Drawing.Point(3, 105)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(215, 153)
        Me.Panel1.TabIndex = 43
        '
        'ctrWizard_Angolo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.FlowLayoutPanel3)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizard_Angolo"
        Me.Size = New System.Drawing.Size(776, 431)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.txtAngoloStrutturaPrincipale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblAngoloStrutturaPrincipale As System.Windows.Forms.Label
    Friend WithEvents txtAngoloStrutturaPrincipale As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lblUMAngoloStrutturaPrincipale As System.Windows.Forms.Label
    Friend WithEvents CheckBoxX1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
