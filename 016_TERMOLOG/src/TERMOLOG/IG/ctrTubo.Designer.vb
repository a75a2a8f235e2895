Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTubo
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.cmbElementoArchivio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbRugosità = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkLivello = New System.Windows.Forms.CheckBox()
        Me.chkMandataRitorno = New System.Windows.Forms.CheckBox()
        Me.chkRitorno = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(7, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 19)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Codice"
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.White
        Me.txtCodice.Location = New System.Drawing.Point(91, 62)
        Me.txtCodice.MaxLength = 0
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.ReadOnly = True
        Me.txtCodice.Size = New System.Drawing.Size(79, 25)
        Me.txtCodice.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCodice, "Codice del tubo (non modificabile)")
        '
        'cmbElementoArchivio
        '
        Me.cmbElementoArchivio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbElementoArchivio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbElementoArchivio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElementoArchivio.DropDownWidth = 600
        Me.cmbElementoArchivio.ForeColor = System.Drawing.Color.Black
        Me.cmbElementoArchivio.FormattingEnabled = True
        Me.cmbElementoArchivio.ItemHeight = 19
        Me.cmbElementoArchivio.Location = New System.Drawing.Point(10, 10)
        Me.cmbElementoArchivio.Name = "cmbElementoArchivio"
        Me.cmbElementoArchivio.Size = New System.Drawing.Size(326, 25)
        Me.cmbElementoArchivio.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbElementoArchivio, "elemento di archivio")
        Me.cmbElementoArchivio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbElementoArchivio.WatermarkText = "seleziona un tubo dall'archivio"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(7, 102)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(78, 19)
        Me.Label59.TabIndex = 77
        Me.Label59.Text = "Descrizione"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(91, 99)
        Me.txtDescrizione.MaxLength = 0
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(272, 25)
        Me.txtDescrizione.TabIndex = 3
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtDescrizione.WatermarkText = "descrizione facoltativa"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.cmbRugosità)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.chkLivello)
        Me.Panel1.Controls.Add(Me.chkMandataRitorno)
        Me.Panel1.Controls.Add(Me.chkRitorno)
        Me.Panel1.Controls.Add(Me.txtDescrizione)
        Me.Panel1.Controls.Add(Me.lblinfo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtCodice)
        Me.Panel1.Controls.Add(Me.cmbElementoArchivio)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label59)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Panel1.Location = New System.Drawing.Point(0, 22)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(376, 250)
        Me.Panel1.TabIndex = 1
        '
        'cmbRugosità
        '
        Me.cmbRugosità.DisplayMember = "Text"
        Me.cmbRugosità.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRugosità.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRugosità.ForeColor = System.Drawing.Color.Black
        Me.cmbRugosità.FormattingEnabled = True
        Me.cmbRugosità.ItemHeight = 19
        Me.cmbRugosità.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbRugosità.Location = New System.Drawing.Point(91, 135)
        Me.cmbRugosità.Name = "cmbRugosità"
        Me.cmbRugosità.Size = New System.Drawing.Size(79, 25)
        Me.cmbRugosità.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRugosità.TabIndex = 80
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Bassa"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Media"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = My.Resources.Resources.find
        Me.Button1.Location = New System.Drawing.Point(342, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(21, 21)
        Me.Button1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button1, "visualizza l'archivio")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkLivello
        '
        Me.chkLivello.AutoSize = True
        Me.chkLivello.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkLivello.Location = New System.Drawing.Point(10, 224)
        Me.chkLivello.Name = "chkLivello"
        Me.chkLivello.Size = New System.Drawing.Size(152, 23)
        Me.chkLivello.TabIndex = 6
        Me.chkLivello.Text = "Tubazione principale"
        Me.ToolTip1.SetToolTip(Me.chkLivello, "tubazione principale")
        Me.chkLivello.UseVisualStyleBackColor = True
        '
        'chkMandataRitorno
        '
        Me.chkMandataRitorno.AutoSize = True
        Me.chkMandataRitorno.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkMandataRitorno.Location = New System.Drawing.Point(10, 197)
        Me.chkMandataRitorno.Name = "chkMandataRitorno"
        Me.chkMandataRitorno.Size = New System.Drawing.Size(143, 23)
        Me.chkMandataRitorno.TabIndex = 5
        Me.chkMandataRitorno.Text = "Mandata = ritorno"
        Me.ToolTip1.SetToolTip(Me.chkMandataRitorno, "percorsi andata e ritorno sono identici")
        Me.chkMandataRitorno.UseVisualStyleBackColor = True
        '
        'chkRitorno
        '
        Me.chkRitorno.AutoSize = True
        Me.chkRitorno.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRitorno.Location = New System.Drawing.Point(10, 170)
        Me.chkRitorno.Name = "chkRitorno"
        Me.chkRitorno.Size = New System.Drawing.Size(120, 23)
        Me.chkRitorno.TabIndex = 4
        Me.chkRitorno.Text = "Tubo di ritorno"
        Me.ToolTip1.SetToolTip(Me.chkRitorno, "il tubo è di ritorno")
        Me.chkRitorno.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(7, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 19)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Rugosità"
        '
        'PanelTitolo
        '
        Me.PanelTitolo.AutoSize = True
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(376, 22)
        Me.PanelTitolo.TabIndex = 0
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.Location = New System.Drawing.Point(7, 5)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(133, 17)
        Me.lblTitolo.TabIndex = 0
        Me.lblTitolo.Text = "Proprietà del tubo"
        '
        'BackgroundWorker1
        '
        '
        'lblinfo
        '
        Me.lblinfo.AutoSize = True
        Me.lblinfo.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.lblinfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblinfo.Location = New System.Drawing.Point(7, 38)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(39, 13)
        Me.lblinfo.TabIndex = 79
        Me.lblinfo.Text = "Codice"
        '
        'ctrTubo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Name = "ctrTubo"
        Me.Size = New System.Drawing.Size(376, 283)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents chkLivello As System.Windows.Forms.CheckBox
    Friend WithEvents chkMandataRitorno As System.Windows.Forms.CheckBox
    Friend WithEvents chkRitorno As System.Windows.Forms.CheckBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbRugosità As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblinfo As System.Windows.Forms.Label
End Class
End Namespace
