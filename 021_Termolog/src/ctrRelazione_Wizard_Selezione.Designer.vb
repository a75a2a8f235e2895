<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRelazione_Wizard_Selezione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRelazione_Wizard_Selezione))
        Me.tbl_TipoCalcolo = New System.Windows.Forms.TableLayoutPanel()
        Me.btnLaboratorio = New DevComponents.DotNetBar.ButtonX()
        Me.btnUfficio = New DevComponents.DotNetBar.ButtonX()
        Me.btnNegozio = New DevComponents.DotNetBar.ButtonX()
        Me.btnAppartamento = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tbl_TipoCalcolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl_TipoCalcolo
        '
        Me.tbl_TipoCalcolo.AutoSize = True
        Me.tbl_TipoCalcolo.BackColor = System.Drawing.Color.White
        Me.tbl_TipoCalcolo.ColumnCount = 9
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl_TipoCalcolo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tbl_TipoCalcolo.Controls.Add(Me.btnLaboratorio, 7, 0)
        Me.tbl_TipoCalcolo.Controls.Add(Me.btnUfficio, 5, 0)
        Me.tbl_TipoCalcolo.Controls.Add(Me.btnNegozio, 3, 0)
        Me.tbl_TipoCalcolo.Controls.Add(Me.btnAppartamento, 1, 0)
        Me.tbl_TipoCalcolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl_TipoCalcolo.Location = New System.Drawing.Point(0, 110)
        Me.tbl_TipoCalcolo.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl_TipoCalcolo.Name = "tbl_TipoCalcolo"
        Me.tbl_TipoCalcolo.Padding = New System.Windows.Forms.Padding(55, 0, 50, 0)
        Me.tbl_TipoCalcolo.RowCount = 1
        Me.tbl_TipoCalcolo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl_TipoCalcolo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tbl_TipoCalcolo.Size = New System.Drawing.Size(1033, 200)
        Me.tbl_TipoCalcolo.TabIndex = 0
        '
        'btnLaboratorio
        '
        Me.btnLaboratorio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnLaboratorio.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnLaboratorio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLaboratorio.FocusCuesEnabled = False
        Me.btnLaboratorio.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnLaboratorio.Image = My.Resources.Resources.appartamento_off
        Me.btnLaboratorio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLaboratorio.Location = New System.Drawing.Point(757, 3)
        Me.btnLaboratorio.Name = "btnLaboratorio"
        Me.btnLaboratorio.Size = New System.Drawing.Size(211, 194)
        Me.btnLaboratorio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnLaboratorio.TabIndex = 11
        Me.btnLaboratorio.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Center
        '
        'btnUfficio
        '
        Me.btnUfficio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnUfficio.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnUfficio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUfficio.FocusCuesEnabled = False
        Me.btnUfficio.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnUfficio.Image = My.Resources.Resources.appartamento_off
        Me.btnUfficio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnUfficio.Location = New System.Drawing.Point(528, 3)
        Me.btnUfficio.Name = "btnUfficio"
        Me.btnUfficio.Size = New System.Drawing.Size(211, 194)
        Me.btnUfficio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnUfficio.TabIndex = 10
        Me.btnUfficio.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Center
        '
        'btnNegozio
        '
        Me.btnNegozio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNegozio.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNegozio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNegozio.FocusCuesEnabled = False
        Me.btnNegozio.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNegozio.Image = My.Resources.Resources.appartamento_off
        Me.btnNegozio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNegozio.Location = New System.Drawing.Point(299, 3)
        Me.btnNegozio.Name = "btnNegozio"
        Me.btnNegozio.Size = New System.Drawing.Size(211, 194)
        Me.btnNegozio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNegozio.TabIndex = 9
        Me.btnNegozio.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Center
        '
        'btnAppartamento
        '
        Me.btnAppartamento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAppartamento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAppartamento.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAppartamento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAppartamento.FocusCuesEnabled = False
        Me.btnAppartamento.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAppartamento.Image = My.Resources.Resources.appartamento_off
        Me.btnAppartamento.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAppartamento.Location = New System.Drawing.Point(70, 3)
        Me.btnAppartamento.Name = "btnAppartamento"
        Me.btnAppartamento.Size = New System.Drawing.Size(211, 194)
        Me.btnAppartamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAppartamento.TabIndex = 8
        Me.btnAppartamento.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Center
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.Location = New System.Drawing.Point(0, 503)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(45, 0, 45, 0)
        Me.Label1.Size = New System.Drawing.Size(1033, 100)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1033, 110)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 310)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1033, 193)
        Me.Panel2.TabIndex = 2
        '
        'ctrRelazione_Wizard_Selezione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.tbl_TipoCalcolo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrRelazione_Wizard_Selezione"
        Me.Size = New System.Drawing.Size(1033, 603)
        Me.tbl_TipoCalcolo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbl_TipoCalcolo As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Private WithEvents btnAppartamento As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnNegozio As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnLaboratorio As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnUfficio As DevComponents.DotNetBar.ButtonX
End Class
