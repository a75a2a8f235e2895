' Modal dialog that fills itself with ctrSelezionaComputo and relays its choice. The constructor
' only stores the token and total flag. Loading waits for Shown. OK copies the selected estimate
' into Preventivo with DialogResult OK, and cancel clears it.
Imports LOGICAL_STR_SolraDex.CPM.JSON

Namespace TERMOLOG.Computi
Public Class frmSelezionaComputo

	Private WithEvents ctrSelezionaComputo1 As ctrSelezionaComputo
	Dim t As LOGICAL_STR_SolraDex.CPM.Token
	Public Preventivo As Estimate
	Dim calcolaTotale As Boolean


	''' <summary>
	''' The total is read live from the hosted control each time, not cached.
	''' </summary>
	Public ReadOnly Property TotalePreventivo As Double
		Get
			Return ctrSelezionaComputo1.TotalePreventivo
		End Get
	End Property


	Public Sub New(ByVal t As LOGICAL_STR_SolraDex.CPM.Token, ByVal calcolaTotale As Boolean)

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.t = t
		Me.calcolaTotale = calcolaTotale
		initControlli()
	End Sub

	Private Sub initControlli()
		ctrSelezionaComputo1 = New ctrSelezionaComputo
		Me.Controls.Add(ctrSelezionaComputo1)
		ctrSelezionaComputo1.Dock = DockStyle.Fill
	End Sub

	''' <summary>
	''' Loading runs on Shown rather than in the constructor, so the form is on screen before the
	''' control fetches data.
	''' </summary>
	Private Sub frmSelezionaComputo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		ctrSelezionaComputo1.New_Load(t, calcolaTotale)
	End Sub

	Private Sub okCliccato() Handles ctrSelezionaComputo1.okCliccato
		Preventivo = ctrSelezionaComputo1.PreventivoSelezionato
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub subAnnullaCliccato() Handles ctrSelezionaComputo1.annullaCliccato
		' Clearing Preventivo means a caller never sees a stale selection after cancel.
		Preventivo = Nothing
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub


End Class
End Namespace
