Imports Antincendio.Compilazione

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctr75_Sezione_6_4_2_6
	Inherits ctrCompilazioneBase

#Region " Dispose "

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		Try
			If disposing Then
				If Not (components Is Nothing) Then
					components.Dispose()
				End If
			End If

		Finally
			MyBase.Dispose(disposing)
		End Try

	End Sub

#End Region

#Region " Component Designer generated code "

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
	End Sub

#End Region

End Class
