<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFileRecente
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
    Private WithEvents tblFile As TableLayoutPanel
    Private WithEvents LineFooter As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblFile As Label
    Private WithEvents lblTipo As Label
    Private WithEvents lblIndirizzo As Label
    Private WithEvents lblData As Label

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tblFile = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.LineFooter = New DevComponents.DotNetBar.Controls.Line()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.tblFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblFile
        '
        Me.tblFile.ColumnCount = 4
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblFile.Controls.Add(Me.lblTipo, 3, 0)
        Me.tblFile.Controls.Add(Me.lblIndirizzo, 2, 0)
        Me.tblFile.Controls.Add(Me.lblData, 1, 0)
        Me.tblFile.Controls.Add(Me.LineFooter, 0, 1)
        Me.tblFile.Controls.Add(Me.lblFile, 0, 0)
        Me.tblFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFile.Location = New System.Drawing.Point(0, 0)
        Me.tblFile.Margin = New System.Windows.Forms.Padding(0)
        Me.tblFile.Name = "tblFile"
        Me.tblFile.RowCount = 2
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.Size = New System.Drawing.Size(386, 60)
        Me.tblFile.TabIndex = 0
        '
        'lblTipo
        '
        Me.lblTipo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTipo.Location = New System.Drawing.Point(339, 3)
        Me.lblTipo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(44, 31)
        Me.lblTipo.TabIndex = 6
        Me.lblTipo.Text = "File"
        '
        'lblIndirizzo
        '
        Me.lblIndirizzo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIndirizzo.Location = New System.Drawing.Point(289, 3)
        Me.lblIndirizzo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblIndirizzo.Name = "lblIndirizzo"
        Me.lblIndirizzo.Size = New System.Drawing.Size(44, 31)
        Me.lblIndirizzo.TabIndex = 5
        Me.lblIndirizzo.Text = "File"
        '
        'lblData
        '
        Me.lblData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblData.Location = New System.Drawing.Point(239, 3)
        Me.lblData.Margin = New System.Windows.Forms.Padding(3)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(44, 31)
        Me.lblData.TabIndex = 4
        Me.lblData.Text = "File"
        '
        'LineFooter
        '
        Me.tblFile.SetColumnSpan(Me.LineFooter, 4)
        Me.LineFooter.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineFooter.Location = New System.Drawing.Point(0, 37)
        Me.LineFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.LineFooter.Name = "LineFooter"
        Me.LineFooter.Size = New System.Drawing.Size(386, 23)
        Me.LineFooter.TabIndex = 2
        '
        'lblFile
        '
        Me.lblFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFile.Location = New System.Drawing.Point(3, 3)
        Me.lblFile.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(230, 31)
        Me.lblFile.TabIndex = 3
        Me.lblFile.Text = "File"
        '
        'ctrFileRecente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tblFile)
        Me.Name = "ctrFileRecente"
        Me.Size = New System.Drawing.Size(386, 60)
        Me.tblFile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
