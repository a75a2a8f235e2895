Imports DevComponents.DotNetBar.Controls

Namespace Controlli
' Componente da collegare ad una Form per mantenere il controllo delle modifiche.
Public Class DataChangeListener
	Implements IDisposable

	''' <summary>
	''' Evento generato quando un controllo viene modificato - Ritorna o imposta se un controllo è stato modificato 
	''' </summary>
	''' <param name="controllo">Il controllo modificato</param>
	''' <param name="modificato">Se il controllo è modificato o meno</param>
	Public Event DataChanged(ByVal controllo As Control, ByVal modificato As Boolean)

	''' <summary>
	''' Evento per rimuovere dal controllo il numero di manutenzione.
	''' </summary>
	''' <param name="controllo"></param>
	''' <param name="Cancella"></param>
	Public Event CancellaRegistrazione(ByVal controllo As Control, ByRef cancella As Boolean)

	''' <summary>
	''' Se il controllo è stato modificato o meno.
	''' </summary>
	Public ReadOnly Property IsDataChanged As Boolean
		Get
			' This stays true until ResetListener, DeRegistraControllo, removal from a watched
			' container, or Dispose takes the entries out.
			Return _controlliModificati.Count > 0
		End Get
	End Property

	''' <summary>
	''' Indica lo stato, se acceso o spento, del listener
	''' </summary>
	Public ReadOnly Property IsSospeso As Boolean
		Get
			Return _sospeso
		End Get
	End Property

	''' <summary>
	''' While True, change events are ignored, but controls added to watched containers are still
	''' hooked and removals are still processed.
	''' </summary>
	Private _sospeso As Boolean = False
	''' <summary>
	''' Only the roots passed to RegistraControllo are listed here. Their descendants are hooked by
	''' recursion without being listed.
	''' </summary>
	Private _controlliRegistrati As New List(Of Control)
	''' <summary>
	''' Each control appears here once at most. It is added the first time it changes while the
	''' listener is active and the control is enabled.
	''' </summary>
	Private _controlliModificati As New List(Of Control)

	Public Sub New()

	End Sub

	Private _disposed As Boolean = False

#Region " Dispose "

	''' <summary>
	''' Dispose di questo componente
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		Me.Dispose(True)
	End Sub

	''' <summary>
	''' Dispose the internal object.
	''' </summary>
	''' <param name="disposing"></param>
	Private Sub Dispose(ByVal disposing As Boolean)

		' A second Dispose does nothing.
		If _disposed Then Exit Sub

		If disposing Then
			If _controlliModificati IsNot Nothing Then
				_controlliModificati.Clear()
				_controlliModificati = Nothing
			End If

			If _controlliRegistrati IsNot Nothing Then
				Try
					' Unhooking a root also unhooks its whole subtree. If this throws, the error
					' is logged and the lists are still cleared in Finally.
					For Each per As Control In _controlliRegistrati
						RegistraEventi(per, False)
					Next

				Catch ex As Exception
					Trace.WriteLine($"[{DateTime.Now}] Errore non gestito durante il dispose di DataChangeListener: {ex.Message}")
				Finally
					_controlliRegistrati.Clear()
					_controlliRegistrati = Nothing
				End Try
				
			End If
		Else
		End If

		_disposed = True

	End Sub

#End Region

	''' <summary>
	''' Indica lo stato, se acceso o spento, del listener
	''' </summary>
	Public Sub SospendiListener()
		' Values set while suspended do not mark controls as modified.
		_sospeso = True
	End Sub

	''' <summary>
	''' Indica lo stato, se acceso o spento, del listener
	''' </summary>
	Public Sub AttivaListener()
		_sospeso = False
	End Sub

	''' <summary>
	''' Elimina tutte le info sulle modifiche.
	''' </summary>
	Public Sub ResetListener()
		' This also turns the listener back on. Handlers stay attached, so tracking starts again
		' from a clean state.
		If _controlliModificati IsNot Nothing Then
			_controlliModificati.Clear()
		End If
		_sospeso = False
	End Sub

	''' <summary>
	''' Se il controllo è stato modificato
	''' </summary>
	''' <param name="Controllo">Il controllo da verificare</param>
	''' <returns>Se il controllo è stato modificato o meno</returns>
	''' <remarks>Ritorna true anche se ha controlli figli modificati</remarks>
	Public Function HaModifiche(ByVal Controllo As Control) As Boolean

		' With a Nothing argument or no modifications, the tree is not walked.
		If Controllo Is Nothing OrElse _controlliModificati Is Nothing OrElse _controlliModificati.Count = 0 Then
			Return False
		End If

		Return HaModificheRicorsivo(Controllo)

	End Function

	''' <summary>
	''' Se il controllo è stato modificato ricorsivo
	''' </summary>
	''' <param name="Controllo">Il controllo passato per parametro</param>
	''' <returns>Se il controllo è modificato o meno</returns>
	Private Function HaModificheRicorsivo(ByVal Controllo As Control) As Boolean

		If Controllo.Controls.Count = 0 Then
			Return _controlliModificati.Contains(Controllo)
		End If

		' A container can be listed itself, for example a LogicalLookup hooked as a whole.
		If _controlliModificati.Contains(Controllo) Then
			Return True
		End If

		' Depth-first search that stops at the first modified descendant.
		For Each c As Control In Controllo.Controls
			' Se tra i controlli interni ci sono controlli modificati ritorna true
			If HaModificheRicorsivo(c) Then
				Return True
			End If
		Next

		Return False

	End Function

	''' <summary>
	''' Aggiunge l'evento TextChanged di un controllo
	''' </summary>
	''' <param name="Controllo">Il controllo da gestire</param>
	Public Sub RegistraControllo(ByVal Controllo As Control)

		If Controllo Is Nothing Then
			Trace.WriteLine($"[{DateTime.Now}] Tentativo di aggiungere un controllo nullo a DataChangeListener.")
			Exit Sub
		End If

		' Registering the same root twice is ignored, so its handlers are not attached twice.
		If _controlliRegistrati.Contains(Controllo) Then
			Exit Sub
		End If

		_controlliRegistrati.Add(Controllo)
		RegistraEventi(Controllo, True)

	End Sub

	''' <summary>
	''' Rimuove l'evento TextChanged di un controllo
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	Public Sub DeRegistraControllo(ByVal Controllo As Control)

		If Controllo Is Nothing Then
			Trace.WriteLine($"[{DateTime.Now}] Tentativo di rimuovere un controllo nullo a DataChangeListener.")
			Exit Sub
		End If

		If Not _controlliRegistrati.Contains(Controllo) Then
			Exit Sub
		End If

		' The root and its modified descendants are forgotten.
		_controlliModificati.RemoveAll(Function(c) c Is Controllo OrElse Controllo.Contains(c))

		_controlliRegistrati.Remove(Controllo)
		RegistraEventi(Controllo, False)

	End Sub

	''' <summary>
	''' Evento della modifica ad un controllo richiamato dai singoli controlli.
	''' </summary>
	''' <param name="sender">Il controllo modificato</param>
	''' <param name="e">I parametri dell'evento</param>
	Private Sub ControlloModificato(ByVal sender As Object, ByVal e As EventArgs)

		If Not TypeOf sender Is Control Then
			Exit Sub
		End If

		If IsSospeso Then
			Exit Sub
		End If

		Dim controllo As Control = DirectCast(sender, Control)

		' Changes on a disabled control are not tracked.
		If Not controllo.Enabled Then
			Exit Sub
		End If

		' The list is not duplicated, but DataChanged is raised on every change, even for a
		' control already listed.
		If controllo IsNot Nothing AndAlso _controlliModificati IsNot Nothing AndAlso Not _controlliModificati.Contains(controllo) Then
			_controlliModificati.Add(controllo)
		End If

		RaiseEvent DataChanged(controllo, True)

	End Sub

	''' <summary>
	''' Evento sull'aggiunta di un contorllo
	''' </summary>
	''' <param name="sender">Il contenitore del controllo</param>
	''' <param name="e">Controllo aggiunto</param>
	Private Sub ControlloAggiunto(ByVal sender As Object, ByVal e As ControlEventArgs)
		' A control added while suspended is hooked too; its changes are ignored until AttivaListener.
		RegistraEventi(e.Control, True)
	End Sub

	''' <summary>
	''' Evento sulla rimozione del controllo
	''' </summary>
	''' <param name="sender">Il contenitore del controllo</param>
	''' <param name="e">Controllo rimosso</param>
	Private Sub ControlloRimosso(ByVal sender As Object, ByVal e As ControlEventArgs)

		If e.Control Is Nothing Then
			Exit Sub
		End If

		' The removed control and its descendants are both unhooked and forgotten, so IsDataChanged can turn false.
		If _controlliModificati IsNot Nothing Then
			_controlliModificati.RemoveAll(Function(c) c Is e.Control OrElse e.Control.Contains(c))
		End If

		RegistraEventi(e.Control, False)

	End Sub

	''' <summary>
	''' Registra o cancella tutti gli eventi ad un intero controllo e sotto controlli.
	''' </summary>
	''' <param name="Controllo">Il controllo con i subcontrols</param>
	''' <param name="Registra">Registra o cancella</param>
	Private Sub RegistraEventi(ByVal Controllo As Control, ByVal Registra As Boolean)

		' A handler can set cancella to True to skip this control and its whole subtree. This is
		' only asked when registering, so unregistering always proceeds.
		If Registra Then
			Dim cancella As Boolean = False
			RaiseEvent CancellaRegistrazione(Controllo, cancella)
			If cancella Then
				Exit Sub
			End If
		End If

		' Leaf controls are hooked by type. A failure on one leaf is logged and the recursion
		' carries on with the others.
		If Controllo.Controls.Count = 0 Then
			' Un contenitore vuoto può ricevere controlli in seguito.
			If Registra Then
				AddHandler Controllo.ControlAdded, AddressOf Me.ControlloAggiunto
				AddHandler Controllo.ControlRemoved, AddressOf Me.ControlloRimosso
			Else
				RemoveHandler Controllo.ControlAdded, AddressOf Me.ControlloAggiunto
				RemoveHandler Controllo.ControlRemoved, AddressOf Me.ControlloRimosso
			End If

			Try
				' I controlli 'figlio' gestiscono gli eventi del controllo padre
				If TypeOf Controllo Is TextBox Then
					RegistraTextBox(DirectCast(Controllo, TextBox), Registra)
				End If

				If TypeOf Controllo Is ComboBox Then
					RegistraComboBox(DirectCast(Controllo, ComboBox), Registra)
				End If

				If TypeOf Controllo Is CheckBoxX Then
					RegistraCheckBoxX(DirectCast(Controllo, CheckBoxX), Registra)
				End If

				If TypeOf Controllo Is CheckBox Then
					RegistraCheckBox(DirectCast(Controllo, CheckBox), Registra)
				End If

				If TypeOf Controllo Is RadioButton Then
					RegistraRadioButton(DirectCast(Controllo, RadioButton), Registra)
				End If

				If TypeOf Controllo Is DateTimePicker Then
					RegistraDateTimePicker(DirectCast(Controllo, DateTimePicker), Registra)
				End If

				If TypeOf Controllo Is ListView Then
					RegistraListview(DirectCast(Controllo, ListView), Registra)
				End If

				If TypeOf Controllo Is Syncfusion.Windows.Forms.Grid.GridControl Then
					RegistraGridControlo(DirectCast(Controllo, Syncfusion.Windows.Forms.Grid.GridControl), Registra)
				End If
			Catch ex As Exception
				Trace.WriteLine($"[{DateTime.Now}] Errore non gestito durante il RegistraEventi di DataChangeListener: {ex.Message}")
			End Try
		Else
			' These composite controls are hooked through their own change events. Their children
			' are not walked and their ControlAdded is not watched.
			If TypeOf Controllo Is LogicalPictureBox Then
				RegistraLogicalPictureBox(DirectCast(Controllo, LogicalPictureBox), Registra)
			ElseIf TypeOf Controllo Is Paragrafo.UcParagrafi Then
				RegistraUcParagrafi(DirectCast(Controllo, Paragrafo.UcParagrafi), Registra)
			ElseIf TypeOf Controllo Is LogicalLookup Then
				RegistraLookup(DirectCast(Controllo, LogicalLookup), Registra)
			ElseIf TypeOf Controllo Is LogicalHighlighted Then
				RegistraHighlighted(DirectCast(Controllo, LogicalHighlighted), Registra)
			Else
				' Registra gli eventi per aggiungere o rimuovere nuovi controlli.
				If Registra Then
					AddHandler Controllo.ControlAdded, AddressOf Me.ControlloAggiunto
					AddHandler Controllo.ControlRemoved, AddressOf Me.ControlloRimosso
				Else
					RemoveHandler Controllo.ControlAdded, AddressOf Me.ControlloAggiunto
					RemoveHandler Controllo.ControlRemoved, AddressOf Me.ControlloRimosso
				End If

				For Each per As Control In Controllo.Controls
					RegistraEventi(per, Registra)
				Next
			End If
		End If

	End Sub

	''' <summary>
	''' Registra o meno del pittogramma
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraHighlighted(ByVal Controllo As LogicalHighlighted, ByVal Registra As Boolean)

		If Registra Then
			' Both events go to the same handler. Because the list has no duplicates, the control
			' still counts once.
			AddHandler Controllo.Changed, AddressOf Me.ControlloModificato
			AddHandler Controllo.TextChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.Changed, AddressOf Me.ControlloModificato
			RemoveHandler Controllo.TextChanged, AddressOf Me.ControlloModificato
		End If

	End Sub


	''' <summary>
	''' Registra o meno del logical lookup
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraLookup(ByVal Controllo As LogicalLookup, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.ValueChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.ValueChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo tastiera TextBox
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraTextBox(ByVal Controllo As TextBox, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.TextChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.TextChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo NumericUpDown
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraNumericUpDown(ByVal Controllo As NumericUpDown, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.ValueChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.ValueChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo ComboBox
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraComboBox(ByVal Controllo As ComboBox, ByVal Registra As Boolean)

		If Registra Then
			' A DropDownList can only change by selection. An editable combo also changes by
			' typing, which TextChanged covers.
			If Controllo.DropDownStyle = ComboBoxStyle.DropDownList Then
				AddHandler Controllo.SelectedIndexChanged, AddressOf Me.ControlloModificato
			Else
				AddHandler Controllo.TextChanged, AddressOf Me.ControlloModificato
			End If
		Else
			' Both handlers are removed, so unhooking works even if DropDownStyle changed after
			' registration.
			RemoveHandler Controllo.SelectedIndexChanged, AddressOf Me.ControlloModificato
			RemoveHandler Controllo.TextChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo CheckBoxX
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraCheckBoxX(ByVal Controllo As CheckBoxX, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.CheckedChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.CheckedChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo CheckBox
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraCheckBox(ByVal Controllo As CheckBox, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.CheckedChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.CheckedChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo RadioButton
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraRadioButton(ByVal Controllo As RadioButton, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.CheckedChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.CheckedChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo DateTimePicker
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraDateTimePicker(ByVal Controllo As DateTimePicker, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.ValueChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.ValueChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo ListView
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraListview(ByVal Controllo As ListView, ByVal Registra As Boolean)

		If Registra Then
			' Only check-state changes count. Selecting items does not mark the list as modified.
			AddHandler Controllo.ItemChecked, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.ItemChecked, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo LogicalPictureBox
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraLogicalPictureBox(ByVal Controllo As LogicalPictureBox, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.ImageChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.ImageChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo UcParagrafi
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraUcParagrafi(ByVal Controllo As Paragrafo.UcParagrafi, ByVal Registra As Boolean)

		If Registra Then
			AddHandler Controllo.ParagrafoChanged, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.ParagrafoChanged, AddressOf Me.ControlloModificato
		End If

	End Sub

	''' <summary>
	''' Registra o meno del controllo grid control
	''' </summary>
	''' <param name="Controllo">Il controllo</param>
	''' <param name="Registra">Registra o no</param>
	Private Sub RegistraGridControlo(ByVal Controllo As Syncfusion.Windows.Forms.Grid.GridControl, ByVal Registra As Boolean)

		If Registra Then
			' A grid is marked when its current cell is validated, not on each keystroke.
			AddHandler Controllo.CurrentCellValidated, AddressOf Me.ControlloModificato
		Else
			RemoveHandler Controllo.CurrentCellValidated, AddressOf Me.ControlloModificato
		End If

	End Sub

End Class
End Namespace
