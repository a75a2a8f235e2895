<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompilaScelta
    Inherits CompilaBase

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
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTesto = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.ListBox = New DevComponents.DotNetBar.ListBoxAdv()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 2
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Controls.Add(Me.lblTesto, 0, 0)
        Me.tbl.Controls.Add(Me.ListBox, 1, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 1
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.Size = New System.Drawing.Size(634, 30)
        Me.tbl.TabIndex = 0
        '
        'lblTesto
        '
        Me.lblTesto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTesto.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTesto.Location = New System.Drawing.Point(0, 0)
        Me.lblTesto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTesto.Name = "lblTesto"
        Me.lblTesto.Size = New System.Drawing.Size(285, 29)
        Me.lblTesto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblTesto.TabIndex = 0
        Me.lblTesto.Text = "Nome"
        Me.lblTesto.WordWrap = True
        '
        'ListBox
        '
        Me.ListBox.AutoScroll = True
        '
        '
        '
        Me.ListBox.BackgroundStyle.Class = "ListBoxAdv"
        Me.ListBox.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListBox.CheckBoxesVisible = True
        Me.ListBox.CheckStateMember = Nothing
        Me.ListBox.ContainerControlProcessDialogKey = True
        Me.ListBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListBox.DragDropSupport = True
        Me.ListBox.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ListBox.Location = New System.Drawing.Point(288, 3)
        Me.ListBox.Name = "ListBox"
        Me.ListBox.Size = New System.Drawing.Size(343, 24)
        Me.ListBox.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ListBox.TabIndex = 1
        Me.ListBox.Text = "ListBoxAdv1"
        '
        'CompilaScelta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "CompilaScelta"
        Me.Size = New System.Drawing.Size(634, 57)
        Me.tbl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As Windows.Forms.TableLayoutPanel
    Private WithEvents lblTesto As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents ListBox As DevComponents.DotNetBar.ListBoxAdv
End Class
