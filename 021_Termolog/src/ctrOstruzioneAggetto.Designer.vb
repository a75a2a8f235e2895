<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOstruzioneAggetto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrOstruzioneAggetto))
        Me.PictureAggettoOrizzontale = New System.Windows.Forms.PictureBox()
        Me.lblUMAggettoOrizzontale_H = New System.Windows.Forms.Label()
        Me.lblUMAggettoOrizzontale_a = New System.Windows.Forms.Label()
        Me.lblUMAggettoOrizzontale_b = New System.Windows.Forms.Label()
        Me.txtAggettoOrizzontale_b = New System.Windows.Forms.TextBox()
        Me.txtAggettoOrizzontale_H = New System.Windows.Forms.TextBox()
        Me.txtAggettoOrizzontale_a = New System.Windows.Forms.TextBox()
        Me.PictureOstruzioneEsterna = New System.Windows.Forms.PictureBox()
        Me.lblUMOstruzioneEsterna_d = New System.Windows.Forms.Label()
        Me.lblUMOstruzioneEsterna_Angolo = New System.Windows.Forms.Label()
        Me.lblUMOstruzioneEsterna_h = New System.Windows.Forms.Label()
        Me.txtOstruzioneEsterna_h = New System.Windows.Forms.TextBox()
        Me.chkOstruzioneEsterna_SpecificaAngolo = New System.Windows.Forms.CheckBox()
        Me.txtOstruzioneEsterna_d = New System.Windows.Forms.TextBox()
        Me.txtOstruzioneEsterna_Angolo = New System.Windows.Forms.TextBox()
        Me.PictureAggettoVerticale_SX = New System.Windows.Forms.PictureBox()
        Me.lblUMAggettoVerticale_SX_d = New System.Windows.Forms.Label()
        Me.lblUMAggettoVerticale_SX_B = New System.Windows.Forms.Label()
        Me.lblUMAggettoVerticale_SX_c = New System.Windows.Forms.Label()
        Me.txtAggettoVerticale_SX_d = New System.Windows.Forms.TextBox()
        Me.txtAggettoVerticale_SX_B = New System.Windows.Forms.TextBox()
        Me.txtAggettoVerticale_SX_c = New System.Windows.Forms.TextBox()
        Me.PictureAggettoVerticale_DX = New System.Windows.Forms.PictureBox()
        Me.lblUMAggettoVerticale_DX_d = New System.Windows.Forms.Label()
        Me.lblUMAggettoVerticale_DX_B = New System.Windows.Forms.Label()
        Me.lblUMAggettoVerticale_DX_c = New System.Windows.Forms.Label()
        Me.txtAggettoVerticale_DX_d = New System.Windows.Forms.TextBox()
        Me.txtAggettoVerticale_DX_B = New System.Windows.Forms.TextBox()
        Me.txtAggettoVerticale_DX_c = New System.Windows.Forms.TextBox()
        CType(Me.PictureAggettoOrizzontale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PictureAggettoOrizzontale.SuspendLayout()
        CType(Me.PictureOstruzioneEsterna, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PictureOstruzioneEsterna.SuspendLayout()
        CType(Me.PictureAggettoVerticale_SX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PictureAggettoVerticale_SX.SuspendLayout()
        CType(Me.PictureAggettoVerticale_DX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PictureAggettoVerticale_DX.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureAggettoOrizzontale
        '
        Me.PictureAggettoOrizzontale.BackColor = System.Drawing.Color.White
        Me.PictureAggettoOrizzontale.BackgroundImage = My.Resources.Resources.orizzontale
        resources.ApplyResources(Me.PictureAggettoOrizzontale, "PictureAggettoOrizzontale")
        Me.PictureAggettoOrizzontale.Controls.Add(Me.lblUMAggettoOrizzontale_H)
        Me.PictureAggettoOrizzontale.Controls.Add(Me.lblUMAggettoOrizzontale_a)
        Me.PictureAggettoOrizzontale.Controls.Add(Me.lblUMAggettoOrizzontale_b)
        Me.PictureAggettoOrizzontale.Controls.Add(Me.txtAggettoOrizzontale_b)
        Me.PictureAggettoOrizzontale.Controls.Add(Me.txtAggettoOrizzontale_H)
        Me.PictureAggettoOrizzontale.Controls.Add(Me.txtAggettoOrizzontale_a)
        Me.PictureAggettoOrizzontale.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureAggettoOrizzontale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureAggettoOrizzontale.Name = "PictureAggettoOrizzontale"
        Me.PictureAggettoOrizzontale.TabStop = False
        '
        'lblUMAggettoOrizzontale_H
        '
        resources.ApplyResources(Me.lblUMAggettoOrizzontale_H, "lblUMAggettoOrizzontale_H")
        Me.lblUMAggettoOrizzontale_H.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoOrizzontale_H.Name = "lblUMAggettoOrizzontale_H"
        '
        'lblUMAggettoOrizzontale_a
        '
        resources.ApplyResources(Me.lblUMAggettoOrizzontale_a, "lblUMAggettoOrizzontale_a")
        Me.lblUMAggettoOrizzontale_a.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoOrizzontale_a.Name = "lblUMAggettoOrizzontale_a"
        '
        'lblUMAggettoOrizzontale_b
        '
        resources.ApplyResources(Me.lblUMAggettoOrizzontale_b, "lblUMAggettoOrizzontale_b")
        Me.lblUMAggettoOrizzontale_b.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoOrizzontale_b.Name = "lblUMAggettoOrizzontale_b"
        '
        'txtAggettoOrizzontale_b
        '
        Me.txtAggettoOrizzontale_b.AcceptsReturn = True
        Me.txtAggettoOrizzontale_b.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoOrizzontale_b.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoOrizzontale_b, "txtAggettoOrizzontale_b")
        Me.txtAggettoOrizzontale_b.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoOrizzontale_b.Name = "txtAggettoOrizzontale_b"
        Me.txtAggettoOrizzontale_b.ReadOnly = True
        '
        'txtAggettoOrizzontale_H
        '
        Me.txtAggettoOrizzontale_H.AcceptsReturn = True
        Me.txtAggettoOrizzontale_H.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoOrizzontale_H.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoOrizzontale_H, "txtAggettoOrizzontale_H")
        Me.txtAggettoOrizzontale_H.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoOrizzontale_H.Name = "txtAggettoOrizzontale_H"
        Me.txtAggettoOrizzontale_H.ReadOnly = True
        '
        'txtAggettoOrizzontale_a
        '
        Me.txtAggettoOrizzontale_a.AcceptsReturn = True
        Me.txtAggettoOrizzontale_a.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoOrizzontale_a.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoOrizzontale_a, "txtAggettoOrizzontale_a")
        Me.txtAggettoOrizzontale_a.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoOrizzontale_a.Name = "txtAggettoOrizzontale_a"
        Me.txtAggettoOrizzontale_a.ReadOnly = True
        '
        'PictureOstruzioneEsterna
        '
        Me.PictureOstruzioneEsterna.BackColor = System.Drawing.Color.White
        Me.PictureOstruzioneEsterna.BackgroundImage = My.Resources.Resources.ostruzione2
        resources.ApplyResources(Me.PictureOstruzioneEsterna, "PictureOstruzioneEsterna")
        Me.PictureOstruzioneEsterna.Controls.Add(Me.lblUMOstruzioneEsterna_d)
        Me.PictureOstruzioneEsterna.Controls.Add(Me.lblUMOstruzioneEsterna_Angolo)
        Me.PictureOstruzioneEsterna.Controls.Add(Me.lblUMOstruzioneEsterna_h)
        Me.PictureOstruzioneEsterna.Controls.Add(Me.txtOstruzioneEsterna_h)
        Me.PictureOstruzioneEsterna.Controls.Add(Me.chkOstruzioneEsterna_SpecificaAngolo)
        Me.PictureOstruzioneEsterna.Controls.Add(Me.txtOstruzioneEsterna_d)
        Me.PictureOstruzioneEsterna.Controls.Add(Me.txtOstruzioneEsterna_Angolo)
        Me.PictureOstruzioneEsterna.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureOstruzioneEsterna.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureOstruzioneEsterna.Name = "PictureOstruzioneEsterna"
        Me.PictureOstruzioneEsterna.TabStop = False
        '
        'lblUMOstruzioneEsterna_d
        '
        resources.ApplyResources(Me.lblUMOstruzioneEsterna_d, "lblUMOstruzioneEsterna_d")
        Me.lblUMOstruzioneEsterna_d.BackColor = System.Drawing.Color.Transparent
        Me.lblUMOstruzioneEsterna_d.ForeColor = System.Drawing.Color.Black
        Me.lblUMOstruzioneEsterna_d.Name = "lblUMOstruzioneEsterna_d"
        '
        'lblUMOstruzioneEsterna_Angolo
        '
        resources.ApplyResources(Me.lblUMOstruzioneEsterna_Angolo, "lblUMOstruzioneEsterna_Angolo")
        Me.lblUMOstruzioneEsterna_Angolo.BackColor = System.Drawing.Color.Transparent
        Me.lblUMOstruzioneEsterna_Angolo.ForeColor = System.Drawing.Color.Black
        Me.lblUMOstruzioneEsterna_Angolo.Name = "lblUMOstruzioneEsterna_Angolo"
        '
        'lblUMOstruzioneEsterna_h
        '
        resources.ApplyResources(Me.lblUMOstruzioneEsterna_h, "lblUMOstruzioneEsterna_h")
        Me.lblUMOstruzioneEsterna_h.ForeColor = System.Drawing.Color.Black
        Me.lblUMOstruzioneEsterna_h.Name = "lblUMOstruzioneEsterna_h"
        '
        'txtOstruzioneEsterna_h
        '
        Me.txtOstruzioneEsterna_h.AcceptsReturn = True
        Me.txtOstruzioneEsterna_h.BackColor = System.Drawing.SystemColors.Window
        Me.txtOstruzioneEsterna_h.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtOstruzioneEsterna_h, "txtOstruzioneEsterna_h")
        Me.txtOstruzioneEsterna_h.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOstruzioneEsterna_h.Name = "txtOstruzioneEsterna_h"
        Me.txtOstruzioneEsterna_h.ReadOnly = True
        '
        'chkOstruzioneEsterna_SpecificaAngolo
        '
        resources.ApplyResources(Me.chkOstruzioneEsterna_SpecificaAngolo, "chkOstruzioneEsterna_SpecificaAngolo")
        Me.chkOstruzioneEsterna_SpecificaAngolo.Name = "chkOstruzioneEsterna_SpecificaAngolo"
        Me.chkOstruzioneEsterna_SpecificaAngolo.UseVisualStyleBackColor = True
        '
        'txtOstruzioneEsterna_d
        '
        Me.txtOstruzioneEsterna_d.AcceptsReturn = True
        Me.txtOstruzioneEsterna_d.BackColor = System.Drawing.SystemColors.Window
        Me.txtOstruzioneEsterna_d.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtOstruzioneEsterna_d, "txtOstruzioneEsterna_d")
        Me.txtOstruzioneEsterna_d.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOstruzioneEsterna_d.Name = "txtOstruzioneEsterna_d"
        Me.txtOstruzioneEsterna_d.ReadOnly = True
        '
        'txtOstruzioneEsterna_Angolo
        '
        Me.txtOstruzioneEsterna_Angolo.AcceptsReturn = True
        Me.txtOstruzioneEsterna_Angolo.BackColor = System.Drawing.SystemColors.Window
        Me.txtOstruzioneEsterna_Angolo.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtOstruzioneEsterna_Angolo, "txtOstruzioneEsterna_Angolo")
        Me.txtOstruzioneEsterna_Angolo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOstruzioneEsterna_Angolo.Name = "txtOstruzioneEsterna_Angolo"
        Me.txtOstruzioneEsterna_Angolo.ReadOnly = True
        '
        'PictureAggettoVerticale_SX
        '
        Me.PictureAggettoVerticale_SX.BackColor = System.Drawing.Color.White
        Me.PictureAggettoVerticale_SX.BackgroundImage = My.Resources.Resources.vert_finestra
        resources.ApplyResources(Me.PictureAggettoVerticale_SX, "PictureAggettoVerticale_SX")
        Me.PictureAggettoVerticale_SX.Controls.Add(Me.lblUMAggettoVerticale_SX_d)
        Me.PictureAggettoVerticale_SX.Controls.Add(Me.lblUMAggettoVerticale_SX_B)
        Me.PictureAggettoVerticale_SX.Controls.Add(Me.lblUMAggettoVerticale_SX_c)
        Me.PictureAggettoVerticale_SX.Controls.Add(Me.txtAggettoVerticale_SX_d)
        Me.PictureAggettoVerticale_SX.Controls.Add(Me.txtAggettoVerticale_SX_B)
        Me.PictureAggettoVerticale_SX.Controls.Add(Me.txtAggettoVerticale_SX_c)
        Me.PictureAggettoVerticale_SX.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureAggettoVerticale_SX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureAggettoVerticale_SX.Name = "PictureAggettoVerticale_SX"
        Me.PictureAggettoVerticale_SX.TabStop = False
        '
        'lblUMAggettoVerticale_SX_d
        '
        resources.ApplyResources(Me.lblUMAggettoVerticale_SX_d, "lblUMAggettoVerticale_SX_d")
        Me.lblUMAggettoVerticale_SX_d.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoVerticale_SX_d.Name = "lblUMAggettoVerticale_SX_d"
        '
        'lblUMAggettoVerticale_SX_B
        '
        resources.ApplyResources(Me.lblUMAggettoVerticale_SX_B, "lblUMAggettoVerticale_SX_B")
        Me.lblUMAggettoVerticale_SX_B.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoVerticale_SX_B.Name = "lblUMAggettoVerticale_SX_B"
        '
        'lblUMAggettoVerticale_SX_c
        '
        resources.ApplyResources(Me.lblUMAggettoVerticale_SX_c, "lblUMAggettoVerticale_SX_c")
        Me.lblUMAggettoVerticale_SX_c.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoVerticale_SX_c.Name = "lblUMAggettoVerticale_SX_c"
        '
        'txtAggettoVerticale_SX_d
        '
        Me.txtAggettoVerticale_SX_d.AcceptsReturn = True
        Me.txtAggettoVerticale_SX_d.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoVerticale_SX_d.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoVerticale_SX_d, "txtAggettoVerticale_SX_d")
        Me.txtAggettoVerticale_SX_d.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoVerticale_SX_d.Name = "txtAggettoVerticale_SX_d"
        Me.txtAggettoVerticale_SX_d.ReadOnly = True
        '
        'txtAggettoVerticale_SX_B
        '
        Me.txtAggettoVerticale_SX_B.AcceptsReturn = True
        Me.txtAggettoVerticale_SX_B.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoVerticale_SX_B.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoVerticale_SX_B, "txtAggettoVerticale_SX_B")
        Me.txtAggettoVerticale_SX_B.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoVerticale_SX_B.Name = "txtAggettoVerticale_SX_B"
        Me.txtAggettoVerticale_SX_B.ReadOnly = True
        '
        'txtAggettoVerticale_SX_c
        '
        Me.txtAggettoVerticale_SX_c.AcceptsReturn = True
        Me.txtAggettoVerticale_SX_c.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoVerticale_SX_c.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoVerticale_SX_c, "txtAggettoVerticale_SX_c")
        Me.txtAggettoVerticale_SX_c.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoVerticale_SX_c.Name = "txtAggettoVerticale_SX_c"
        Me.txtAggettoVerticale_SX_c.ReadOnly = True
        '
        'PictureAggettoVerticale_DX
        '
        Me.PictureAggettoVerticale_DX.BackColor = System.Drawing.Color.White
        Me.PictureAggettoVerticale_DX.BackgroundImage = My.Resources.Resources.vert_finestra_dx
        resources.ApplyResources(Me.PictureAggettoVerticale_DX, "PictureAggettoVerticale_DX")
        Me.PictureAggettoVerticale_DX.Controls.Add(Me.lblUMAggettoVerticale_DX_d)
        Me.PictureAggettoVerticale_DX.Controls.Add(Me.lblUMAggettoVerticale_DX_B)
        Me.PictureAggettoVerticale_DX.Controls.Add(Me.lblUMAggettoVerticale_DX_c)
        Me.PictureAggettoVerticale_DX.Controls.Add(Me.txtAggettoVerticale_DX_d)
        Me.PictureAggettoVerticale_DX.Controls.Add(Me.txtAggettoVerticale_DX_B)
        Me.PictureAggettoVerticale_DX.Controls.Add(Me.txtAggettoVerticale_DX_c)
        Me.PictureAggettoVerticale_DX.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureAggettoVerticale_DX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureAggettoVerticale_DX.Name = "PictureAggettoVerticale_DX"
        Me.PictureAggettoVerticale_DX.TabStop = False
        '
        'lblUMAggettoVerticale_DX_d
        '
        resources.ApplyResources(Me.lblUMAggettoVerticale_DX_d, "lblUMAggettoVerticale_DX_d")
        Me.lblUMAggettoVerticale_DX_d.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoVerticale_DX_d.Name = "lblUMAggettoVerticale_DX_d"
        '
        'lblUMAggettoVerticale_DX_B
        '
        resources.ApplyResources(Me.lblUMAggettoVerticale_DX_B, "lblUMAggettoVerticale_DX_B")
        Me.lblUMAggettoVerticale_DX_B.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoVerticale_DX_B.Name = "lblUMAggettoVerticale_DX_B"
        '
        'lblUMAggettoVerticale_DX_c
        '
        resources.ApplyResources(Me.lblUMAggettoVerticale_DX_c, "lblUMAggettoVerticale_DX_c")
        Me.lblUMAggettoVerticale_DX_c.ForeColor = System.Drawing.Color.Black
        Me.lblUMAggettoVerticale_DX_c.Name = "lblUMAggettoVerticale_DX_c"
        '
        'txtAggettoVerticale_DX_d
        '
        Me.txtAggettoVerticale_DX_d.AcceptsReturn = True
        Me.txtAggettoVerticale_DX_d.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoVerticale_DX_d.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoVerticale_DX_d, "txtAggettoVerticale_DX_d")
        Me.txtAggettoVerticale_DX_d.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoVerticale_DX_d.Name = "txtAggettoVerticale_DX_d"
        Me.txtAggettoVerticale_DX_d.ReadOnly = True
        '
        'txtAggettoVerticale_DX_B
        '
        Me.txtAggettoVerticale_DX_B.AcceptsReturn = True
        Me.txtAggettoVerticale_DX_B.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoVerticale_DX_B.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoVerticale_DX_B, "txtAggettoVerticale_DX_B")
        Me.txtAggettoVerticale_DX_B.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoVerticale_DX_B.Name = "txtAggettoVerticale_DX_B"
        Me.txtAggettoVerticale_DX_B.ReadOnly = True
        '
        'txtAggettoVerticale_DX_c
        '
        Me.txtAggettoVerticale_DX_c.AcceptsReturn = True
        Me.txtAggettoVerticale_DX_c.BackColor = System.Drawing.SystemColors.Window
        Me.txtAggettoVerticale_DX_c.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAggettoVerticale_DX_c, "txtAggettoVerticale_DX_c")
        Me.txtAggettoVerticale_DX_c.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAggettoVerticale_DX_c.Name = "txtAggettoVerticale_DX_c"
        Me.txtAggettoVerticale_DX_c.ReadOnly = True
        '
        'ctrOstruzioneAggetto
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PictureAggettoVerticale_DX)
        Me.Controls.Add(Me.PictureAggettoVerticale_SX)
        Me.Controls.Add(Me.PictureOstruzioneEsterna)
        Me.Controls.Add(Me.PictureAggettoOrizzontale)
        Me.Name = "ctrOstruzioneAggetto"
        CType(Me.PictureAggettoOrizzontale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PictureAggettoOrizzontale.ResumeLayout(False)
        Me.PictureAggettoOrizzontale.PerformLayout()
        CType(Me.PictureOstruzioneEsterna, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PictureOstruzioneEsterna.ResumeLayout(False)
        Me.PictureOstruzioneEsterna.PerformLayout()
        CType(Me.PictureAggettoVerticale_SX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PictureAggettoVerticale_SX.ResumeLayout(False)
        Me.PictureAggettoVerticale_SX.PerformLayout()
        CType(Me.PictureAggettoVerticale_DX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PictureAggettoVerticale_DX.ResumeLayout(False)
        Me.PictureAggettoVerticale_DX.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents PictureAggettoOrizzontale As System.Windows.Forms.PictureBox
    Friend WithEvents lblUMAggettoOrizzontale_H As System.Windows.Forms.Label
    Friend WithEvents lblUMAggettoOrizzontale_a As System.Windows.Forms.Label
    Friend WithEvents lblUMAggettoOrizzontale_b As System.Windows.Forms.Label
    Public WithEvents txtAggettoOrizzontale_b As System.Windows.Forms.TextBox
    Public WithEvents txtAggettoOrizzontale_H As System.Windows.Forms.TextBox
    Public WithEvents txtAggettoOrizzontale_a As System.Windows.Forms.TextBox
    Public WithEvents PictureOstruzioneEsterna As System.Windows.Forms.PictureBox
    Friend WithEvents lblUMOstruzioneEsterna_d As System.Windows.Forms.Label
    Friend WithEvents lblUMOstruzioneEsterna_Angolo As System.Windows.Forms.Label
    Friend WithEvents lblUMOstruzioneEsterna_h As System.Windows.Forms.Label
    Public WithEvents txtOstruzioneEsterna_h As System.Windows.Forms.TextBox
    Friend WithEvents chkOstruzioneEsterna_SpecificaAngolo As System.Windows.Forms.CheckBox
    Public WithEvents txtOstruzioneEsterna_d As System.Windows.Forms.TextBox
    Public WithEvents txtOstruzioneEsterna_Angolo As System.Windows.Forms.TextBox
    Public WithEvents PictureAggettoVerticale_SX As System.Windows.Forms.PictureBox
    Friend WithEvents lblUMAggettoVerticale_SX_d As System.Windows.Forms.Label
    Friend WithEvents lblUMAggettoVerticale_SX_B As System.Windows.Forms.Label
    Friend WithEvents lblUMAggettoVerticale_SX_c As System.Windows.Forms.Label
    Public WithEvents txtAggettoVerticale_SX_d As System.Windows.Forms.TextBox
    Public WithEvents txtAggettoVerticale_SX_B As System.Windows.Forms.TextBox
    Public WithEvents txtAggettoVerticale_SX_c As System.Windows.Forms.TextBox
    Public WithEvents PictureAggettoVerticale_DX As System.Windows.Forms.PictureBox
    Friend WithEvents lblUMAggettoVerticale_DX_d As System.Windows.Forms.Label
    Friend WithEvents lblUMAggettoVerticale_DX_B As System.Windows.Forms.Label
    Friend WithEvents lblUMAggettoVerticale_DX_c As System.Windows.Forms.Label
    Public WithEvents txtAggettoVerticale_DX_d As System.Windows.Forms.TextBox
    Public WithEvents txtAggettoVerticale_DX_B As System.Windows.Forms.TextBox
    Public WithEvents txtAggettoVerticale_DX_c As System.Windows.Forms.TextBox

End Class
