Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerifica
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Me.ctrVerificaRAD = New TERMOLOG.Impianti.ctrVerificaRadiatori()
        Me.PanelRAD = New System.Windows.Forms.Panel()
        Me.PanelInfoRAD = New System.Windows.Forms.Panel()
        Me.lblInfoRAD = New DevComponents.DotNetBar.LabelX()
        Me.PanelTOP = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TABRad = New System.Windows.Forms.LinkLabel()
        Me.TABVent = New System.Windows.Forms.LinkLabel()
        Me.TABPan = New System.Windows.Forms.LinkLabel()
        Me.PanelPAN = New System.Windows.Forms.Panel()
        Me.ctrVerificaPAN = New TERMOLOG.Impianti.ctrVerificaPannelli()
        Me.PanelInfoPAN = New System.Windows.Forms.Panel()
        Me.lblInfoPAN = New DevComponents.DotNetBar.LabelX()
        Me.PanelVENT = New System.Windows.Forms.Panel()
        Me.CtrVerificaVENT = New TERMOLOG.Impianti.ctrVerificaVentilconvettori()
        Me.PanelInfoVENT = New System.Windows.Forms.Panel()
        Me.lblInfoVENT = New DevComponents.DotNetBar.LabelX()
        Me.PanelRAD.SuspendLayout()
        Me.PanelInfoRAD.SuspendLayout()
        Me.PanelTOP.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelPAN.SuspendLayout()
        Me.PanelInfoPAN.SuspendLayout()
        Me.PanelVENT.SuspendLayout()
        Me.PanelInfoVENT.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctrVerificaRAD
        '
        Me.ctrVerificaRAD.BackColor = System.Drawing.Color.White
        Me.ctrVerificaRAD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrVerificaRAD.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrVerificaRAD.Location = New System.Drawing.Point(0, 33)
        Me.ctrVerificaRAD.Name = "ctrVerificaRAD"
        Me.ctrVerificaRAD.Size = New System.Drawing.Size(980, 478)
        Me.ctrVerificaRAD.TabIndex = 1
        '
        'PanelRAD
        '
        Me.PanelRAD.Controls.Add(Me.ctrVerificaRAD)
        Me.PanelRAD.Controls.Add(Me.PanelInfoRAD)
        Me.PanelRAD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRAD.Location = New System.Drawing.Point(3, 54)
        Me.PanelRAD.Name = "PanelRAD"
        Me.PanelRAD.Size = New System.Drawing.Size(980, 511)
        Me.PanelRAD.TabIndex = 2
        '
        'PanelInfoRAD
        '
        Me.PanelInfoRAD.Controls.Add(Me.lblInfoRAD)
        Me.PanelInfoRAD.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInfoRAD.Location = New System.Drawing.Point(0, 0)
        Me.PanelInfoRAD.Name = "PanelInfoRAD"
        Me.PanelInfoRAD.Size = New System.Drawing.Size(980, 33)
        Me.PanelInfoRAD.TabIndex = 2
        '
        'lblInfoRAD
        '
        '
        '
        '
        Me.lblInfoRAD.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInfoRAD.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblInfoRAD.Image = My.Resources.Resources.gestione
        Me.lblInfoRAD.Location = New System.Drawing.Point(3, 3)
        Me.lblInfoRAD.Name = "lblInfoRAD"
        Me.lblInfoRAD.Size = New System.Drawing.Size(599, 23)
        Me.lblInfoRAD.TabIndex = 1
        Me.lblInfoRAD.Text = "Temperatura di mandata 70°C con ΔT=10 °"
        '
        'PanelTOP
        '
        Me.PanelTOP.AutoSize = True
        Me.PanelTOP.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelTOP.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTOP.Location = New System.Drawing.Point(3, 3)
        Me.PanelTOP.Name = "PanelTOP"
        Me.PanelTOP.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PanelTOP.Size = New System.Drawing.Size(980, 51)
        Me.PanelTOP.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TABRad, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TABVent, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TABPan, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(980, 41)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'TABRad
        '
        Me.TABRad.AutoSize = True
        Me.TABRad.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TABRad.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.TABRad.LinkColor = System.Drawing.Color.Black
        Me.TABRad.Location = New System.Drawing.Point(321, 0)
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
        Me.TABVent.Location = New System.Drawing.Point(506, 0)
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
        Me.TABPan.Location = New System.Drawing.Point(420, 0)
        Me.TABPan.Name = "TABPan"
        Me.TABPan.Size = New System.Drawing.Size(80, 21)
        Me.TABPan.TabIndex = 1
        Me.TABPan.TabStop = True
        Me.TABPan.Text = "PANNELLI"
        '
        'PanelPAN
        '
        Me.PanelPAN.Controls.Add(Me.ctrVerificaPAN)
        Me.PanelPAN.Controls.Add(Me.PanelInfoPAN)
        Me.PanelPAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPAN.Location = New System.Drawing.Point(3, 54)
        Me.PanelPAN.Name = "PanelPAN"
        Me.PanelPAN.Size = New System.Drawing.Size(980, 511)
        Me.PanelPAN.TabIndex = 4
        Me.PanelPAN.Visible = False
        '
        'ctrVerificaPAN
        '
        Me.ctrVerificaPAN.BackColor = System.Drawing.Color.White
        Me.ctrVerificaPAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrVerificaPAN.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ctrVerificaPAN.Location = New System.Drawing.Point(0, 33)
        Me.ctrVerificaPAN.Name = "ctrVerificaPAN"
        Me.ctrVerificaPAN.Size = New System.Drawing.Size(980, 478)
        Me.ctrVerificaPAN.TabIndex = 1
        '
        'PanelInfoPAN
        '
        Me.PanelInfoPAN.Controls.Add(Me.lblInfoPAN)
        Me.PanelInfoPAN.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInfoPAN.Location = New System.Drawing.Point(0, 0)
        Me.PanelInfoPAN.Name = "PanelInfoPAN"
        Me.PanelInfoPAN.Size = New System.Drawing.Size(980, 33)
        Me.PanelInfoPAN.TabIndex = 2
        '
        'lblInfoPAN
        '
        '
        '
        '
        Me.lblInfoPAN.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInfoPAN.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblInfoPAN.Image = My.Resources.Resources.gestione
        Me.lblInfoPAN.Location = New System.Drawing.Point(3, 3)
        Me.lblInfoPAN.Name = "lblInfoPAN"
        Me.lblInfoPAN.Size = New System.Drawing.Size(599, 23)
        Me.lblInfoPAN.TabIndex = 1
        Me.lblInfoPAN.Text = "Temperatura di mandata 70°C con ΔT=10 °"
        '
        'PanelVENT
        '
        Me.PanelVENT.Controls.Add(Me.CtrVerificaVENT)
        Me.PanelVENT.Controls.Add(Me.PanelInfoVENT)
        Me.PanelVENT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelVENT.Location = New System.Drawing.Point(3, 54)
        Me.PanelVENT.Name = "PanelVENT"
        Me.PanelVENT.Size = New System.Drawing.Size(980, 511)
        Me.PanelVENT.TabIndex = 5
        Me.PanelVENT.Visible = False
        '
        'CtrVerificaVENT
        '
        Me.CtrVerificaVENT.BackColor = System.Drawing.Color.White
        Me.CtrVerificaVENT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrVerificaVENT.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrVerificaVENT.Location = New System.Drawing.Point(0, 33)
        Me.CtrVerificaVENT.Name = "CtrVerificaVENT"
        Me.CtrVerificaVENT.Size = New System.Drawing.Size(980, 478)
        Me.CtrVerificaVENT.TabIndex = 1
        '
        'PanelInfoVENT
        '
        Me.PanelInfoVENT.Controls.Add(Me.lblInfoVENT)
        Me.PanelInfoVENT.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInfoVENT.Location = New System.Drawing.Point(0, 0)
        Me.PanelInfoVENT.Name = "PanelInfoVENT"
        Me.PanelInfoVENT.Size = New System.Drawing.Size(980, 33)
        Me.PanelInfoVENT.TabIndex = 2
        '
        'lblInfoVENT
        '
        '
        '
        '
        Me.lblInfoVENT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInfoVENT.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblInfoVENT.Image = My.Resources.Resources.gestione
        Me.lblInfoVENT.Location = New System.Drawing.Point(3, 3)
        Me.lblInfoVENT.Name = "lblInfoVENT"
        Me.lblInfoVENT.Size = New System.Drawing.Size(599, 23)
        Me.lblInfoVENT.TabIndex = 1
        Me.lblInfoVENT.Text = "Temperatura di mandata 70°C con ΔT=10 °"
        '
        'frmVerifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(986, 568)
        Me.Controls.Add(Me.PanelVENT)
        Me.Controls.Add(Me.PanelPAN)
        Me.Controls.Add(Me.PanelRAD)
        Me.Controls.Add(Me.PanelTOP)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVerifica"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verifica dei terminali"
        Me.PanelRAD.ResumeLayout(False)
        Me.PanelInfoRAD.ResumeLayout(False)
        Me.PanelTOP.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelPAN.ResumeLayout(False)
        Me.PanelInfoPAN.ResumeLayout(False)
        Me.PanelVENT.ResumeLayout(False)
        Me.PanelInfoVENT.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctrVerificaRAD As TERMOLOG.Impianti.ctrVerificaRadiatori
    Friend WithEvents PanelRAD As System.Windows.Forms.Panel
    Friend WithEvents PanelInfoRAD As System.Windows.Forms.Panel
    Friend WithEvents lblInfoRAD As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelTOP As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TABRad As System.Windows.Forms.LinkLabel
    Friend WithEvents TABVent As System.Windows.Forms.LinkLabel
    Friend WithEvents TABPan As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelPAN As System.Windows.Forms.Panel
    Friend WithEvents ctrVerificaPAN As TERMOLOG.Impianti.ctrVerificaPannelli
    Friend WithEvents PanelInfoPAN As System.Windows.Forms.Panel
    Friend WithEvents lblInfoPAN As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelVENT As System.Windows.Forms.Panel
    Friend WithEvents CtrVerificaVENT As TERMOLOG.Impianti.ctrVerificaVentilconvettori
    Friend WithEvents PanelInfoVENT As System.Windows.Forms.Panel
    Friend WithEvents lblInfoVENT As DevComponents.DotNetBar.LabelX
End Class
End Namespace
