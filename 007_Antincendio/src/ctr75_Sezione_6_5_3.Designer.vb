<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctr75_Sezione_6_5_3
	Inherits ctrCompilazioneBase

	'Il metodo Dispose esegue l'override del metodo Dispose del Windows Form per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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

	' Richiesto da Progettazione Windows Forms.
	Private components As System.ComponentModel.IContainer

	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata nella finestra di progettazione.
	'Non modificarla nell'editor del codice. 
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
	End Sub

	Private WithEvents chkCompartimentoDistinto As CompilaCheckBox
	Private WithEvents chkComunicazionePertinenze As CompilaCheckBox
	Private WithEvents chkAttivitaPubblico As CompilaCheckBox
	Private WithEvents chkComuncazioneFiltro As CompilaCheckBox
	Private chkRequisitoSa As CompilaCheckBox
	Private chkProvaFumo As CompilaCheckBox
	Private WithEvents chkVieEsodoComuni As CompilaCheckBox
	Private chkPortaE30 As CompilaCheckBox
	Private chkVieEsodoFiltro As CompilaCheckBox
	Private chkVieEsodoFumo As CompilaCheckBox

	Private derogaCompartimentoDistinto As ctrDeroga
	Private derogaComunicazionePertinenze As ctrDeroga
	Private derogaComuncazioneFiltro As ctrDeroga
	Private derogaRequisitoSa As ctrDeroga
	Private derogaProvaFumo As ctrDeroga
	Private derogaVieEsodoComuni As ctrDeroga
	Private derogaVieEsodoFiltro As ctrDeroga
	Private derogaVieEsodoFumo As ctrDeroga

End Class
