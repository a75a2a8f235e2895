Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImportaEpiX_2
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
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomeFileMillesimi = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CtrImage1 = New TERMOLOG.Contabilizzazione.ctrImage()
        Me.PanelProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelProgress
        '
        Me.PanelProgress.Controls.Add(Me.lblProgress)
        Me.PanelProgress.Controls.Add(Me.ProgressBar1)
        Me.PanelProgress.Location = New System.Drawing.Point(349, 292)
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Size = New System.Drawing.Size(286, 44)
        Me.PanelProgress.TabIndex = 49
        Me.PanelProgress.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProgress.Location = New System.Drawing.Point(76, 16)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(39, 13)
        Me.lblProgress.TabIndex = 1
        Me.lblProgress.Text = "Importazione in corso..."
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar1.Location = New System.Drawing.Point(53, 35)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(242, 16)
        Me.ProgressBar1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(17, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(516, 36)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Calcolo dei millesimi. Puoi selezionare un file di TERMOLOG che descriva lo stato " & _
    "degli appartamenti tenendo conto solo degli interventi effettuati sulle parti com" & _
    "uni"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(17, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(638, 13)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "(lascia in bianco se non intendi usare un altro progetto. In questo caso sarà usa" & _
    "to il progetto selezionato nel passaggio precedente)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNomeFileMillesimi
        '
        Me.txtNomeFileMillesimi.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNomeFileMillesimi.Border.Class = "TextBoxBorder"
        Me.txtNomeFileMillesimi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomeFileMillesimi.ButtonCustom.Visible = True
        Me.txtNomeFileMillesimi.ButtonCustom2.Visible = True
        Me.txtNomeFileMillesimi.DisabledBackColor = System.Drawing.Color.White
        Me.txtNomeFileMillesimi.ForeColor = System.Drawing.Color.Black
        Me.txtNomeFileMillesimi.Location = New System.Drawing.Point(20, 49)
        Me.txtNomeFileMillesimi.Name = "txtNomeFileMillesimi"
        Me.txtNomeFileMillesimi.PreventEnterBeep = True
        Me.txtNomeFileMillesimi.ReadOnly = True
        Me.txtNomeFileMillesimi.Size = New System.Drawing.Size(513, 21)
        Me.txtNomeFileMillesimi.TabIndex = 52
        Me.txtNomeFileMillesimi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNomeFileMillesimi.WatermarkText = "seleziona un file..."
        '
        'CtrImage1
        '
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.ImmagineBase64 = Nothing
        Me.CtrImage1.Location = New System.Drawing.Point(139, 214)
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = Nothing
        Me.CtrImage1.Size = New System.Drawing.Size(388, 220)
        Me.CtrImage1.TabIndex = 53
        Me.CtrImage1.Visible = False
        '
        'ctrImportaEpiX_2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.txtNomeFileMillesimi)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PanelProgress)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrImportaEpiX_2"
        Me.Size = New System.Drawing.Size(774, 406)
        Me.PanelProgress.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelProgress As System.Windows.Forms.Panel
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNomeFileMillesimi As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrImage1 As ctrImage
End Class
End Namespace
