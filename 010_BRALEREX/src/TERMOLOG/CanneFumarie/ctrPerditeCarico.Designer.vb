Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPerditeCarico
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPerditeCarico))
        Me.gridPerditeCarico = New Syncfusion.Windows.Forms.Grid.GridControl()
        CType(Me.gridPerditeCarico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridPerditeCarico
        '
        Me.gridPerditeCarico.ColCount = 3
        resources.ApplyResources(Me.gridPerditeCarico, "gridPerditeCarico")
        Me.gridPerditeCarico.Name = "gridPerditeCarico"
        Me.gridPerditeCarico.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoResource
        Me.gridPerditeCarico.SmartSizeBox = False
        Me.gridPerditeCarico.UseRightToLeftCompatibleTextBox = True
        '
        'ctrPerditeCarico
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridPerditeCarico)
        Me.Name = "ctrPerditeCarico"
        CType(Me.gridPerditeCarico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridPerditeCarico As Syncfusion.Windows.Forms.Grid.GridControl

End Class
End Namespace
