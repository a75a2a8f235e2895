<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompilaCheckBox
    Inherits CompilaBase

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.lblTesto = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDeroga = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.pnlBottoni = New System.Windows.Forms.Panel()
        Me.btnSi = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnNo = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.tbl.SuspendLayout()
        Me.pnlBottoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTesto
        '
        '
        '
        '
        Me.lblTesto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTesto.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTesto.Location = New System.Drawing.Point(0, 0)
        Me.lblTesto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTesto.Name = "lblTesto"
        Me.tbl.SetRowSpan(Me.lblTesto, 2)
        Me.lblTesto.Size = New System.Drawing.Size(172, 29)
        Me.lblTesto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.lblTesto.TabIndex = 0
        Me.lblTesto.Text = "Nome"
        Me.lblTesto.WordWrap = True
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 2
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tbl.Controls.Add(Me.lblDeroga, 1, 1)
        Me.tbl.Controls.Add(Me.lblTesto, 0, 0)
        Me.tbl.Controls.Add(Me.pnlBottoni, 1, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 2
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Size = New System.Drawing.Size(384, 69)
        Me.tbl.TabIndex = 0
        '
        'lblDeroga
        '
        '
        '
        '
        Me.lblDeroga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDeroga.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDeroga.Location = New System.Drawing.Point(172, 40)
        Me.lblDeroga.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeroga.Name = "lblDeroga"
        Me.lblDeroga.Size = New System.Drawing.Size(212, 29)
        Me.lblDeroga.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.lblDeroga.TabIndex = 2
        Me.lblDeroga.Text = "Deroga"
        Me.lblDeroga.Visible = False
        Me.lblDeroga.WordWrap = True
        '
        'pnlBottoni
        '
        Me.pnlBottoni.AutoSize = True
        Me.pnlBottoni.Controls.Add(Me.btnSi)
        Me.pnlBottoni.Controls.Add(Me.btnNo)
        Me.pnlBottoni.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottoni.Location = New System.Drawing.Point(172, 0)
        Me.pnlBottoni.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBottoni.Name = "pnlBottoni"
        Me.pnlBottoni.Size = New System.Drawing.Size(212, 40)
        Me.pnlBottoni.TabIndex = 1
        '
        'btnSi
        '
        Me.btnSi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSi.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnSi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSi.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSi.Location = New System.Drawing.Point(0, 0)
        Me.btnSi.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSi.Name = "btnSi"
        Me.btnSi.Size = New System.Drawing.Size(60, 40)
        Me.btnSi.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnSi.TabIndex = 0
        Me.btnSi.Text = "SI"
        '
        'btnNo
        '
        Me.btnNo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNo.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnNo.Location = New System.Drawing.Point(80, 0)
        Me.btnNo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(60, 40)
        Me.btnNo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnNo.TabIndex = 1
        Me.btnNo.Text = "NO"
        '
        'CompilaCheckBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "CompilaCheckBox"
        Me.Size = New System.Drawing.Size(384, 106)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.pnlBottoni.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents lblTesto As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnSi As LOGICAL_ControlliBase.Controlli.LogicalButton
    Private WithEvents btnNo As LOGICAL_ControlliBase.Controlli.LogicalButton
    Private WithEvents lblDeroga As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents pnlBottoni As System.Windows.Forms.Panel


End Class
