Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImpianto
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbVelocita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCircuitoPrinc = New System.Windows.Forms.TextBox()
        Me.txtAnelli = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtTEsterna = New System.Windows.Forms.TextBox()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.chkVelocita = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtSaltoTermico = New System.Windows.Forms.TextBox()
        Me.txtTempMandata = New System.Windows.Forms.TextBox()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkSpline = New System.Windows.Forms.CheckBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.lblTensione = New System.Windows.Forms.Label()
        Me.PanelTitolo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(253, 210)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 19)
        Me.Label18.TabIndex = 190
        Me.Label18.Text = "m/s"
        '
        'cmbVelocita
        '
        Me.cmbVelocita.DisplayMember = "Text"
        Me.cmbVelocita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVelocita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVelocita.FormattingEnabled = True
        Me.cmbVelocita.ItemHeight = 19
        Me.cmbVelocita.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbVelocita.Location = New System.Drawing.Point(11, 176)
        Me.cmbVelocita.Name = "cmbVelocita"
        Me.cmbVelocita.Size = New System.Drawing.Size(240, 25)
        Me.cmbVelocita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbVelocita.TabIndex = 3
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Usa i diametri impostati"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Calcola i diametri con le velocità seguenti"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Enabled = False
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(253, 242)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 19)
        Me.Label20.TabIndex = 189
        Me.Label20.Text = "m/s"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(253, 274)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 19)
        Me.Label16.TabIndex = 194
        Me.Label16.Text = "m/s"
        Me.Label16.Visible = False
        '
        'txtCircuitoPrinc
        '
        Me.txtCircuitoPrinc.Enabled = False
        Me.txtCircuitoPrinc.Location = New System.Drawing.Point(205, 207)
        Me.txtCircuitoPrinc.Name = "txtCircuitoPrinc"
        Me.txtCircuitoPrinc.Size = New System.Drawing.Size(46, 25)
        Me.txtCircuitoPrinc.TabIndex = 4
        Me.txtCircuitoPrinc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnelli
        '
        Me.txtAnelli.Enabled = False
        Me.txtAnelli.Location = New System.Drawing.Point(205, 239)
        Me.txtAnelli.Name = "txtAnelli"
        Me.txtAnelli.Size = New System.Drawing.Size(46, 25)
        Me.txtAnelli.TabIndex = 5
        Me.txtAnelli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Enabled = False
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(8, 243)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(174, 19)
        Me.Label25.TabIndex = 188
        Me.Label25.Text = "Velocità circuito secondario"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(253, 306)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 19)
        Me.Label17.TabIndex = 193
        Me.Label17.Text = "m/s"
        Me.Label17.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Enabled = False
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(8, 211)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(166, 19)
        Me.Label27.TabIndex = 187
        Me.Label27.Text = "Velocità circuito principale"
        '
        'txtTEsterna
        '
        Me.txtTEsterna.Location = New System.Drawing.Point(205, 16)
        Me.txtTEsterna.Name = "txtTEsterna"
        Me.txtTEsterna.Size = New System.Drawing.Size(46, 25)
        Me.txtTEsterna.TabIndex = 0
        Me.txtTEsterna.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMin
        '
        Me.txtMin.Location = New System.Drawing.Point(205, 271)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(46, 25)
        Me.txtMin.TabIndex = 6
        Me.txtMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMin.Visible = False
        '
        'txtMax
        '
        Me.txtMax.Location = New System.Drawing.Point(205, 303)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(46, 25)
        Me.txtMax.TabIndex = 7
        Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMax.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(257, 19)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(23, 19)
        Me.Label37.TabIndex = 196
        Me.Label37.Text = "°C"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(7, 19)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(128, 19)
        Me.Label38.TabIndex = 195
        Me.Label38.Text = "T invernale esterna "
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(141, 19)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(58, 19)
        Me.LinkLabel2.TabIndex = 197
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "imposta"
        '
        'chkVelocita
        '
        Me.chkVelocita.AutoSize = True
        Me.chkVelocita.Checked = True
        Me.chkVelocita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVelocita.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkVelocita.Location = New System.Drawing.Point(11, 273)
        Me.chkVelocita.Name = "chkVelocita"
        Me.chkVelocita.Size = New System.Drawing.Size(135, 23)
        Me.chkVelocita.TabIndex = 192
        Me.chkVelocita.Text = "Verifica la velocità"
        Me.chkVelocita.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(257, 83)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(23, 19)
        Me.Label19.TabIndex = 186
        Me.Label19.Text = "°C"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(257, 51)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(23, 19)
        Me.Label21.TabIndex = 185
        Me.Label21.Text = "°C"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(7, 51)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(89, 19)
        Me.Label28.TabIndex = 184
        Me.Label28.Text = "T di mandata"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(7, 83)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(109, 19)
        Me.Label30.TabIndex = 183
        Me.Label30.Text = "Salto termico ΔT"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(7, 153)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(153, 19)
        Me.Label39.TabIndex = 173
        Me.Label39.Text = "Diametri delle tubazioni"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(148, 306)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(47, 19)
        Me.Label41.TabIndex = 175
        Me.Label41.Text = "V max"
        Me.Label41.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(148, 274)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(45, 19)
        Me.Label40.TabIndex = 174
        Me.Label40.Text = "V min"
        Me.Label40.Visible = False
        '
        'txtSaltoTermico
        '
        Me.txtSaltoTermico.Location = New System.Drawing.Point(205, 80)
        Me.txtSaltoTermico.Name = "txtSaltoTermico"
        Me.txtSaltoTermico.Size = New System.Drawing.Size(46, 25)
        Me.txtSaltoTermico.TabIndex = 2
        Me.txtSaltoTermico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTempMandata
        '
        Me.txtTempMandata.Location = New System.Drawing.Point(205, 48)
        Me.txtTempMandata.Name = "txtTempMandata"
        Me.txtTempMandata.Size = New System.Drawing.Size(46, 25)
        Me.txtTempMandata.TabIndex = 1
        Me.txtTempMandata.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelTitolo
        '
        Me.PanelTitolo.AutoSize = True
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(325, 24)
        Me.PanelTitolo.TabIndex = 0
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.Location = New System.Drawing.Point(7, 5)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(132, 19)
        Me.lblTitolo.TabIndex = 0
        Me.lblTitolo.Text = "Proprietà generali"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.cmbVelocita)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.txtCircuitoPrinc)
        Me.Panel1.Controls.Add(Me.txtAnelli)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.txtTEsterna)
        Me.Panel1.Controls.Add(Me.txtMin)
        Me.Panel1.Controls.Add(Me.txtMax)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.LinkLabel3)
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Controls.Add(Me.chkVelocita)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.Label41)
        Me.Panel1.Controls.Add(Me.Label40)
        Me.Panel1.Controls.Add(Me.txtSaltoTermico)
        Me.Panel1.Controls.Add(Me.txtTempMandata)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(325, 344)
        Me.Panel1.TabIndex = 1
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(7, 111)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(168, 19)
        Me.LinkLabel1.TabIndex = 197
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Applica a tutti i generatori"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Location = New System.Drawing.Point(141, 51)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(58, 19)
        Me.LinkLabel3.TabIndex = 197
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "imposta"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkSpline)
        Me.Panel2.Controls.Add(Me.TrackBar1)
        Me.Panel2.Controls.Add(Me.lblTensione)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 368)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(325, 140)
        Me.Panel2.TabIndex = 2
        '
        'chkSpline
        '
        Me.chkSpline.AutoSize = True
        Me.chkSpline.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkSpline.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSpline.Location = New System.Drawing.Point(11, 21)
        Me.chkSpline.Name = "chkSpline"
        Me.chkSpline.Size = New System.Drawing.Size(230, 23)
        Me.chkSpline.TabIndex = 193
        Me.chkSpline.Text = "Disegna le tubazioni con le spline"
        Me.chkSpline.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 10
        Me.TrackBar1.Location = New System.Drawing.Point(71, 50)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(239, 45)
        Me.TrackBar1.SmallChange = 5
        Me.TrackBar1.TabIndex = 1
        Me.TrackBar1.TickFrequency = 5
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBar1.Value = 5
        Me.TrackBar1.Visible = False
        '
        'lblTensione
        '
        Me.lblTensione.AutoSize = True
        Me.lblTensione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTensione.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTensione.Location = New System.Drawing.Point(8, 62)
        Me.lblTensione.Name = "lblTensione"
        Me.lblTensione.Size = New System.Drawing.Size(57, 19)
        Me.lblTensione.TabIndex = 183
        Me.lblTensione.Text = "Aspetto"
        Me.lblTensione.Visible = False
        '
        'ctrImpianto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrImpianto"
        Me.Size = New System.Drawing.Size(325, 556)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbVelocita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCircuitoPrinc As System.Windows.Forms.TextBox
    Friend WithEvents txtAnelli As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtTEsterna As System.Windows.Forms.TextBox
    Friend WithEvents txtMin As System.Windows.Forms.TextBox
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents chkVelocita As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtSaltoTermico As System.Windows.Forms.TextBox
    Friend WithEvents txtTempMandata As System.Windows.Forms.TextBox
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents chkSpline As System.Windows.Forms.CheckBox
    Friend WithEvents lblTensione As System.Windows.Forms.Label

End Class
End Namespace
