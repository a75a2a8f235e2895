Namespace SearchAndEdit
	<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
	Partial Class EditControlBase
		Inherits RensaTra.Controlli.LogicalUserControl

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
			Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditControlBase))
			Me.SuspendLayout()
			'
			'EditControlBase
			'
			resources.ApplyResources(Me, "$this")
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.BackColor = System.Drawing.Color.White
			Me.Name = "EditControlBase"
			Me.ResumeLayout(False)

		End Sub
	End Class
End Namespace
