' Base edit panel that tracks the current element's ID (-1 when there is no stored element) and a
' modified flag, and asks its host through events to enable or check toolbar buttons and to handle
' key shortcuts. Nuovo, Modifica and Duplica prepare the ID, the flag and DBItem, and ReLoad then
' shows the item in the fields. Salva runs Controlla and then Registra, which reads the fields
' back, writes the item and takes its ID. Derived panels fill ScriviCampiNelControllo and
' LeggiCampiDalControllo, while favourite and required controls are found by walking the nested
' control tree.
Imports System.Windows.Forms

Namespace SearchAndEdit
	Public Class EditControlBase

		''' <summary>
		''' Hosts handle this to enable or disable a toolbar button, and the Modificato setter
		''' raises it for Salva on every assignment.
		''' </summary>
		Public Delegate Sub RichiestaAbilitazioneBottoniEventHandler(ByVal bottone As UcSearchAndEdit.BottoniToolbar, ByVal enable As Boolean)
		Public Event RichiestaAbilitazioneBottoni As RichiestaAbilitazioneBottoniEventHandler

		Protected Sub RaiseRichiestaAbilitazioneBottoni(ByVal bottone As UcSearchAndEdit.BottoniToolbar, ByVal enable As Boolean)
			RaiseEvent RichiestaAbilitazioneBottoni(bottone, enable)
		End Sub

		Public Delegate Sub RichiestaCheckBottoniEventHandler(ByVal bottone As UcSearchAndEdit.BottoniToolbar, ByVal check As Boolean)
		Public Event RichiestaCheckBottoni As RichiestaCheckBottoniEventHandler

		Protected Sub RaiseRichiestaCheckBottoni(ByVal bottone As UcSearchAndEdit.BottoniToolbar, ByVal check As Boolean)
			RaiseEvent RichiestaCheckBottoni(bottone, check)
		End Sub

		Public Delegate Sub KeyDownShortcutEventHandler(ByVal e As KeyEventArgs)
		Public Event KeyDownShortcut As KeyDownShortcutEventHandler

		Protected Sub RaiseKeyDownShortcut(ByVal e As KeyEventArgs)
			RaiseEvent KeyDownShortcut(e)
		End Sub

		''' <summary>
		''' Set to -1 by the constructor, Nuovo, Duplica and Elimina; only Modifica and Registra
		''' give it a real ID.
		''' </summary>
		Protected IDElemento As Integer
		Private _modificato As Boolean
		''' <summary>
		''' The archive item (a LOGICAL_Archivio DBItem) the panel edits, when the derived panel sets it: Nuovo,
		''' Modifica, Duplica, Salva and Elimina then work on it, and ReLoad/Registra move its fields through
		''' ScriviCampiNelControllo/LeggiCampiDalControllo.
		''' </summary>
		Protected DBItem As Object

		Protected Sub New()
			InitializeComponent()

			IDElemento = -1
			_modificato = False
		End Sub

		Public Function GetIDElemento() As Integer
			Return IDElemento
		End Function

		''' <summary>
		''' The default leaves gestito False so the caller knows the command was not handled, and
		''' overrides set it True for the buttons they process.
		''' </summary>
		Public Overridable Sub EseguiComando(ByVal bottone As UcSearchAndEdit.BottoniToolbar, ByRef gestito As Boolean)
			gestito = False
		End Sub

		Public Overridable Sub Nuovo()
			Modificato = True
			IDElemento = -1
			If DBItem IsNot Nothing Then DBItem.Init()
		End Sub

		''' <summary>
		''' The parameter shadows the field, so Me. is needed to store it.
		''' </summary>
		Public Overridable Sub Modifica(ByVal IDElemento As Integer)
			Modificato = False
			Me.IDElemento = IDElemento
			If DBItem IsNot Nothing Then DBItem.ReadFromDB(IDElemento)
		End Sub

		''' <summary>
		''' The ID stays -1 so that saving stores a new element: Duplica(42) reads item 42, copies
		''' it, and Registra later sets IDElemento to the ID the item reports after WriteOnDB.
		''' </summary>
		Public Overridable Sub Duplica(ByVal IDElemento As Integer)
			Modificato = True
			Me.IDElemento = -1
			If DBItem IsNot Nothing Then
				DBItem.ReadFromDB(IDElemento)
				DBItem.Duplica()
			End If
		End Sub

		''' <summary>
		''' Returns True in every case, and resets the ID even when there is no DBItem.
		''' </summary>
		Public Overridable Function Elimina() As Boolean
			If DBItem IsNot Nothing Then DBItem.Delete()
			IDElemento = -1
			Return True
		End Function

		''' <summary>
		''' Without DBItem this skips validation and writing and only clears the flag; a failed
		''' Controlla returns False with Modificato untouched, so Salva stays enabled.
		''' </summary>
		Public Overridable Function Salva() As Boolean
			If DBItem IsNot Nothing Then
				If Not Controlla() Then Return False
				Registra()
			End If
			Modificato = False
			Return True
		End Function

		Public Property Modificato() As Boolean
			Get
				Return _modificato
			End Get
			Set(ByVal value As Boolean)
				_modificato = value
				' Raised even when the value does not change, so the Salva button always follows
				' the flag.
				RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Salva, _modificato)
			End Set
		End Property

		''' <summary>Shows the item (as Nuovo/Modifica/Duplica left it) in the panel's fields.</summary>
		Protected Overrides Sub ReLoad()
			MyBase.ReLoad()
			If DBItem Is Nothing Then Return
			ScriviCampiNelControllo()
			' Every favourite checkbox nested anywhere in the panel shows the same Preferito
			' value.
			For Each chk In Preferiti(Me)
				chk.Checked = DBItem.Preferito
			Next
		End Sub

		''' <summary>The required fields (IRequired) all hold a valid value.</summary>
		Public Overrides Function Controlla() As Boolean
			If Not MyBase.Controlla() Then Return False
			Return Richiesti(Me).All(Function(c) c.IsValid)
		End Function

		''' <summary>Takes the fields into the item and writes it; IDElemento becomes the item's ID.</summary>
		Public Overrides Sub Registra()
			If DBItem IsNot Nothing Then
				LeggiCampiDalControllo()
				' With several favourite checkboxes, the last one visited decides Preferito, since
				' each assignment overwrites the previous one.
				For Each chk In Preferiti(Me)
					DBItem.Preferito = chk.Checked
				Next
				DBItem.WriteOnDB()
				' Read after WriteOnDB so that a new item gives its newly stored ID.
				IDElemento = DBItem.ID
			End If
			' Runs after the item is written, and also when DBItem is Nothing.
			MyBase.Registra()
		End Sub

		Protected Overridable Sub ScriviCampiNelControllo()
		End Sub

		Protected Overridable Sub LeggiCampiDalControllo()
		End Sub

		''' <summary>
		''' Depth-first: a control is yielded before its children, and every nested Controls
		''' collection is searched.
		''' </summary>
		Private Shared Iterator Function Preferiti(ByVal c As Control) As IEnumerable(Of Controlli.LogicalCheckPreferito)
			For Each f As Control In c.Controls
				If TypeOf f Is Controlli.LogicalCheckPreferito Then Yield DirectCast(f, Controlli.LogicalCheckPreferito)
				For Each x In Preferiti(f)
					Yield x
				Next
			Next
		End Function

		''' <summary>
		''' Children are searched whether or not the parent is required; with no required controls,
		''' All returns True and Controlla depends only on the base check.
		''' </summary>
		Private Shared Iterator Function Richiesti(ByVal c As Control) As IEnumerable(Of Controlli.IRequired)
			For Each f As Control In c.Controls
				If TypeOf f Is Controlli.IRequired AndAlso DirectCast(f, Controlli.IRequired).IsRequired Then Yield DirectCast(f, Controlli.IRequired)
				For Each x In Richiesti(f)
					Yield x
				Next
			Next
		End Function

		''' <summary>
		''' Shows the panel alone in a dialog (FormEdit) on the element IDElemento (a new one when -1); on OK
		''' IDElemento becomes the element saved.
		''' </summary>
		Public Overloads Shared Function MostraInForm(ByVal ctr As EditControlBase, ByRef IDElemento As Integer, ByVal titolo As String) As DialogResult
			' Using disposes the dialog, and the ByRef IDElemento is written only on OK, so on
			' Cancel the caller's value is left as it was.
			Using f As New FormEdit(titolo, ctr, IDElemento)
				MostraInForm = f.ShowDialog()
				If MostraInForm = DialogResult.OK Then IDElemento = f.IDElemento
			End Using
		End Function

		''' <summary>
		''' Empty hooks; derived panels override the ones they support.
		''' </summary>
		Public Overridable Sub Stampa()

		End Sub

		Public Overridable Sub MostraDatiStudio(ByVal daRicerca As Boolean)

		End Sub

		Public Overridable Sub InviaMail()

		End Sub

		Public Overridable Sub Chiama()

		End Sub

		''' <summary>
		''' Nothing by default, meaning there is no current row.
		''' </summary>
		Public Overridable Function GetDataRowElementoCorrente() As DataRow
			Return Nothing
		End Function

		Private Sub EditControlBase_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
			' Same as RaiseKeyDownShortcut, forwarding every key press on the panel to the host.
			RaiseEvent KeyDownShortcut(e)
		End Sub
	End Class
End Namespace
