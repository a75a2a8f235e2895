Partial Class PrintPreviewDialogSelectPrinter
    Inherits PrintPreviewDialog

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintPreviewDialogSelectPrinter))
        Me.SuspendLayout()
        '
        'PrintPreviewDialogSelectPrinter
        '
        resources.ApplyResources(Me, "$this")
        Me.Name = "PrintPreviewDialogSelectPrinter"
        Me.ResumeLayout(False)

    End Sub
End Class
