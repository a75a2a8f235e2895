' A user control that lists errors one per row in tblErrore and re-raises a click on a row as
' ErroreClick with that row's error. Each SettaErrori call replaces the whole list: the old rows
' are unhooked and disposed before the new ones are built.
Imports RensaTra.Classi

Namespace Controlli
Public Class ctrErrori

	''' ---------------------------------------------------------------------------------------------
	''' <summary>
	''' Evento generato al click dell'utente dopo aver settato gli errori
	''' </summary>
	''' ---------------------------------------------------------------------------------------------
	Public Event ErroreClick(ByVal errore As clErrore)

	Public Sub New()

		' Chiamata richiesta dalla finestra di progettazione.
		InitializeComponent()

	End Sub

	''' ---------------------------------------------------------------------------------------------
	''' <summary>
	''' Evento OnLoad
	''' </summary>
	''' ---------------------------------------------------------------------------------------------
	Protected Overrides Sub OnLoad(ByVal e As EventArgs)

		MyBase.OnLoad(e)

		AutoSize = True
		AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink

	End Sub

	Public Sub SettaErrori(ByVal errori As IEnumerable(Of Object), mostraicone As Boolean)

		' The old rows are copied out first because Clear empties the collection, yet they still
		' have to be disposed afterwards.
		Dim vecchi(tblErrore.Controls.Count - 1) As Control
		tblErrore.Controls.CopyTo(vecchi, 0)
		For Each Ctr As ctrErrore In tblErrore.Controls
			RemoveHandler Ctr.Click, AddressOf Me.ctrErrore_Click
		Next

		tblErrore.Controls.Clear()
		For Each c As Control In vecchi
			c.Dispose()
		Next
		' Reset to zero, so a Nothing or empty list leaves the table with no rows.
		tblErrore.RowCount = 0

		If errori IsNot Nothing AndAlso errori.Count > 0 Then
			tblErrore.RowCount = errori.Count
			For e = 0 To errori.Count - 1
				'Aggiunge il controllo errore al flow layout
				Dim ctrE As New ctrErrore(If(TypeOf errori(e) Is clErrore, DirectCast(errori(e), clErrore), errori(e).ToString()), mostraicone)
				AddHandler ctrE.Click, AddressOf Me.ctrErrore_Click
				tblErrore.Controls.Add(ctrE, 0, e)
			Next
		End If

		tblErrore.Refresh()

	End Sub

	Private Sub ctrErrore_Click(ByVal sender As Object, ByVal e As EventArgs)
		' The sender is late-bound; it is the clicked ctrErrore row, and its Errore value is
		' passed on.
		RaiseEvent ErroreClick(sender.Errore)
	End Sub

End Class
End Namespace
