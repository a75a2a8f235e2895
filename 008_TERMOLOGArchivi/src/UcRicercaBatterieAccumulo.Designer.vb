<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcRicercaBatterieAccumulo
    Inherits RensaTra.SearchAndEdit.SearchControlTree

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        CType(Me.TreeRicerca, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeRicerca
        '
        Me.TreeRicerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TreeRicerca.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.TreeRicerca.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.TreeRicerca.BackgroundStyle.Class = "TreeBorderKey"
        Me.TreeRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TreeRicerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeRicerca.ExpandBackColor = System.Drawing.Color.Gray
        Me.TreeRicerca.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.TreeRicerca.GridLinesColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.TreeRicerca.GridRowLines = True
        Me.TreeRicerca.Size = New System.Drawing.Size(272, 402)
        '
        'SplitContainer
        '
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Size = New System.Drawing.Size(952, 402)
        Me.SplitContainer.SplitterDistance = 272
        '
        'UcRicercaBatterieAccumulo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "UcRicercaBatterieAccumulo"
        Me.Size = New System.Drawing.Size(952, 447)
        CType(Me.TreeRicerca, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
