<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcRicercaVaso
    Inherits RensaTra.SearchAndEdit.SearchControlTree

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcRicercaVaso))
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
        '
        'UcRicercaVaso
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "UcRicercaVaso"
        CType(Me.TreeRicerca, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
