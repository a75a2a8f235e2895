<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcRicercaBollitori
    Inherits RensaTra.SearchAndEdit.SearchControlTree

    'Control esegue l'override del metodo Dispose dalla classe di base per pulire l'elenco dei componenti.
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
    Private nomeDb As String

    'NOTA: la procedura che segue e` richiesta da Progettazione Windows Form
    'Puo` essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(UcRicercaBollitori))
        CType(Me.TreeRicerca, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer, ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TreeRicerca.ExpandButtonSize = New System.Drawing.Size(12, 12)
        Me.TreeRicerca.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.TreeRicerca.ExpandWidth = 16
        resources.ApplyResources(Me.TreeRicerca, "TreeRicerca")
        Me.TreeRicerca.GridLinesColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.TreeRicerca.GridRowLines = True
        Me.TreeRicerca.NodesConnector = Nothing
        '
        'UcRicercaBollitori
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "UcRicercaBollitori"
        CType(Me.TreeRicerca, ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer, ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
