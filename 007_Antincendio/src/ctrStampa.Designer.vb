<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStampa
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
        Me.LineTop = New DevComponents.DotNetBar.Controls.Line
        Me.LineLeft = New DevComponents.DotNetBar.Controls.Line
        Me.tblDoc = New System.Windows.Forms.TableLayoutPanel
        Me.pnlDoc = New System.Windows.Forms.Panel
        Me.tblDoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'LineTop
        '
        Me.LineTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineTop.Location = New System.Drawing.Point(75, 0)
        Me.LineTop.Margin = New System.Windows.Forms.Padding(0)
        Me.LineTop.Name = "LineTop"
        Me.LineTop.Size = New System.Drawing.Size(1134, 23)
        Me.LineTop.TabIndex = 19
        Me.LineTop.Text = "Line1"
        '
        'LineLeft
        '
        Me.LineLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.LineLeft.Location = New System.Drawing.Point(0, 0)
        Me.LineLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.LineLeft.Name = "LineLeft"
        Me.LineLeft.Size = New System.Drawing.Size(75, 171)
        Me.LineLeft.TabIndex = 21
        Me.LineLeft.Text = "Line1"
        Me.LineLeft.VerticalLine = True
        '
        'tblDoc
        '
        Me.tblDoc.AutoScroll = True
        Me.tblDoc.ColumnCount = 3
        Me.tblDoc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblDoc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 905.0!))
        Me.tblDoc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblDoc.Controls.Add(Me.pnlDoc, 1, 1)
        Me.tblDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblDoc.Location = New System.Drawing.Point(75, 23)
        Me.tblDoc.Name = "tblDoc"
        Me.tblDoc.RowCount = 3
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblDoc.Size = New System.Drawing.Size(1134, 148)
        Me.tblDoc.TabIndex = 25
        '
        'pnlDoc
        '
        Me.pnlDoc.AutoScroll = True
        Me.pnlDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDoc.Location = New System.Drawing.Point(117, 29)
        Me.pnlDoc.Name = "pnlDoc"
        Me.pnlDoc.Size = New System.Drawing.Size(899, 90)
        Me.pnlDoc.TabIndex = 0
        '
        'ctrStampa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tblDoc)
        Me.Controls.Add(Me.LineTop)
        Me.Controls.Add(Me.LineLeft)
        Me.Name = "ctrStampa"
        Me.Size = New System.Drawing.Size(1209, 171)
        Me.tblDoc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LineTop As DevComponents.DotNetBar.Controls.Line
    Private WithEvents LineLeft As DevComponents.DotNetBar.Controls.Line
    Private WithEvents tblDoc As System.Windows.Forms.TableLayoutPanel
    Private WithEvents pnlDoc As System.Windows.Forms.Panel

End Class
