<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrConfronta_Chiusure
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
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfronta_Chiusure))
        Me.PanelChiusura = New System.Windows.Forms.Panel()
        Me.cmbTipoTapparella = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me._Label1_30 = New System.Windows.Forms.Label()
        Me.PanelTapparelle = New System.Windows.Forms.Panel()
        Me.PctFshut = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtDR = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbPermeabilita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblChiusureOscuranti = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me._Label1_15 = New System.Windows.Forms.Label()
        Me._Label7_3 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtFshut = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelChiusura.SuspendLayout()
        Me.PanelTapparelle.SuspendLayout()
        CType(Me.PctFshut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelChiusura
        '
        resources.ApplyResources(Me.PanelChiusura, "PanelChiusura")
        Me.PanelChiusura.Controls.Add(Me.cmbTipoTapparella)
        Me.PanelChiusura.Controls.Add(Me._Label1_30)
        Me.PanelChiusura.Name = "PanelChiusura"
        '
        'cmbTipoTapparella
        '
        Me.cmbTipoTapparella.DisplayMember = "Text"
        Me.cmbTipoTapparella.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTapparella.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoTapparella.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTapparella.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoTapparella, "cmbTipoTapparella")
        Me.cmbTipoTapparella.Name = "cmbTipoTapparella"
        Me.cmbTipoTapparella.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        '_Label1_30
        '
        resources.ApplyResources(Me._Label1_30, "_Label1_30")
        Me._Label1_30.BackColor = System.Drawing.Color.White
        Me._Label1_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_30.Name = "_Label1_30"
        '
        'PanelTapparelle
        '
        resources.ApplyResources(Me.PanelTapparelle, "PanelTapparelle")
        Me.PanelTapparelle.BackColor = System.Drawing.Color.White
        Me.PanelTapparelle.Controls.Add(Me.PctFshut)
        Me.PanelTapparelle.Controls.Add(Me.txtDR)
        Me.PanelTapparelle.Controls.Add(Me.cmbPermeabilita)
        Me.PanelTapparelle.Controls.Add(Me.lblChiusureOscuranti)
        Me.PanelTapparelle.Controls.Add(Me.Label24)
        Me.PanelTapparelle.Controls.Add(Me.Label38)
        Me.PanelTapparelle.Controls.Add(Me._Label1_15)
        Me.PanelTapparelle.Controls.Add(Me._Label7_3)
        Me.PanelTapparelle.Controls.Add(Me.Label31)
        Me.PanelTapparelle.Controls.Add(Me._Label1_1)
        Me.PanelTapparelle.Controls.Add(Me.Label29)
        Me.PanelTapparelle.Controls.Add(Me.txtFshut)
        Me.PanelTapparelle.Name = "PanelTapparelle"
        '
        'PctFshut
        '
        Me.PctFshut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PctFshut.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.PctFshut, "PctFshut")
        Me.PctFshut.Name = "PctFshut"
        Me.PctFshut.TabStop = False
        '
        'txtDR
        '
        Me.txtDR.AcceptsReturn = True
        Me.txtDR.BackColor = System.Drawing.Color.White
        Me.txtDR.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtDR, "txtDR")
        Me.txtDR.ForeColor = System.Drawing.Color.Black
        Me.txtDR.Name = "txtDR"
        '
        'cmbPermeabilita
        '
        Me.cmbPermeabilita.DisplayMember = "Text"
        Me.cmbPermeabilita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPermeabilita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPermeabilita.ForeColor = System.Drawing.Color.Black
        Me.cmbPermeabilita.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPermeabilita, "cmbPermeabilita")
        Me.cmbPermeabilita.Name = "cmbPermeabilita"
        Me.cmbPermeabilita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblChiusureOscuranti
        '
        resources.ApplyResources(Me.lblChiusureOscuranti, "lblChiusureOscuranti")
        Me.lblChiusureOscuranti.BackColor = System.Drawing.Color.White
        Me.lblChiusureOscuranti.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChiusureOscuranti.ForeColor = System.Drawing.Color.Black
        Me.lblChiusureOscuranti.Name = "lblChiusureOscuranti"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Name = "Label38"
        '
        '_Label1_15
        '
        resources.ApplyResources(Me._Label1_15, "_Label1_15")
        Me._Label1_15.BackColor = System.Drawing.Color.White
        Me._Label1_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_15.Name = "_Label1_15"
        '
        '_Label7_3
        '
        resources.ApplyResources(Me._Label7_3, "_Label7_3")
        Me._Label7_3.BackColor = System.Drawing.Color.White
        Me._Label7_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_3.Name = "_Label7_3"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        '_Label1_1
        '
        resources.ApplyResources(Me._Label1_1, "_Label1_1")
        Me._Label1_1.BackColor = System.Drawing.Color.White
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Name = "_Label1_1"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'txtFshut
        '
        resources.ApplyResources(Me.txtFshut, "txtFshut")
        Me.txtFshut.Name = "txtFshut"
        '
        'ctrConfronta_Chiusure
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelTapparelle)
        Me.Controls.Add(Me.PanelChiusura)
        Me.Name = "ctrConfronta_Chiusure"
        Me.PanelChiusura.ResumeLayout(False)
        Me.PanelChiusura.PerformLayout()
        Me.PanelTapparelle.ResumeLayout(False)
        Me.PanelTapparelle.PerformLayout()
        CType(Me.PctFshut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents PanelChiusura As System.Windows.Forms.Panel
    Private WithEvents cmbTipoTapparella As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents _Label1_30 As System.Windows.Forms.Label
    Private WithEvents PanelTapparelle As System.Windows.Forms.Panel
    Private WithEvents PctFshut As RensaTra.Controlli.LogicalTipBox
    Private WithEvents txtDR As RensaTra.Controlli.LogicalTextBox
    Private WithEvents cmbPermeabilita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblChiusureOscuranti As System.Windows.Forms.Label
    Private WithEvents Label24 As System.Windows.Forms.Label
    Private WithEvents Label38 As System.Windows.Forms.Label
    Private WithEvents _Label1_15 As System.Windows.Forms.Label
    Private WithEvents _Label7_3 As System.Windows.Forms.Label
    Private WithEvents Label31 As System.Windows.Forms.Label
    Private WithEvents _Label1_1 As System.Windows.Forms.Label
    Private WithEvents Label29 As System.Windows.Forms.Label
    Private WithEvents txtFshut As RensaTra.Controlli.LogicalTextBox

End Class
