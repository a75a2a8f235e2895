Imports System.Windows.Forms

Namespace SearchAndEdit
	Public Class EditControlBase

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

		Protected IDElemento As Integer
		Private _modificato As Boolean

		Protected Sub New()
			InitializeComponent()

			' -1 means no stored record; Nuovo, Duplica and Elimina return to it.
			IDElemento = -1
			_modificato = False
		End Sub

		Public Function GetIDElemento() As Integer
			Return IDElemento
		End Function

		Public Overridable Sub EseguiComando(ByVal bottone As UcSearchAndEdit.BottoniToolbar, ByRef gestito As Boolean)
			' False tells the caller the command was not handled here; overrides set True for the
			' commands they handle.
			gestito = False
		End Sub

		Public Overridable Sub Nuovo()
			Modificato = True
			IDElemento = -1
			If DBItem IsNot Nothing Then
				DBItem.Init()
				CaricaElemento()
			End If
		End Sub

		Public Overridable Sub Modifica(ByVal IDElemento As Integer)
			Modificato = False
			Me.IDElemento = IDElemento
			If DBItem IsNot Nothing Then
				DBItem.ReadFromDB(IDElemento)
				CaricaElemento()
			End If
		End Sub

		''' <summary>
		''' The base ignores the argument: the copy has no ID yet and starts as modified, which
		''' enables Salva.
		''' </summary>
		Public Overridable Sub Duplica(ByVal IDElemento As Integer)
			Modificato = True
			Me.IDElemento = -1
			If DBItem IsNot Nothing Then
				DBItem.ReadFromDB(IDElemento)
				DBItem.Duplica()
				CaricaElemento()
			End If
		End Sub

		Public Overridable Function Elimina() As Boolean
			IDElemento = -1
			Return True
		End Function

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
				' Every assignment, even to the same value, asks the host to enable or disable the
				' Salva button to match.
				RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Salva, _modificato)
			End Set
		End Property

		Public Overridable Sub Stampa()

		End Sub

		Public Overridable Sub MostraDatiStudio(ByVal daRicerca As Boolean)

		End Sub

		Public Overridable Sub InviaMail()

		End Sub

		Public Overridable Sub Chiama()

		End Sub

		Public Overridable Function GetDataRowElementoCorrente() As DataRow
			Return Nothing
		End Function

		''' <summary>
		''' Forwards every key press on this control so the host can act on shortcuts.
		''' </summary>
		Private Sub EditControlBase_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
			RaiseEvent KeyDownShortcut(e)
		End Sub

		''' <summary>
		''' The archive item the control edits (a LOGICAL_Archivio DBItem), when the control works on
		''' one: Nuovo, Modifica and Duplica then read it and write it into the fields
		''' (ScriviCampiNelControllo, ReLoad), Salva checks it (Controlla) and writes it (Registra).
		''' </summary>
		Protected Property DBItem As Object

		Private Sub CaricaElemento()
			ScriviCampiNelControllo()
			ReLoad()
		End Sub

		Private Sub EditControlBase_Load(sender As Object, e As EventArgs) Handles Me.Load
			If Not DesignMode Then Init_Controllo()
		End Sub

		Protected Overridable Sub Init_Controllo()
		End Sub

		Protected Overridable Sub ReLoad()
		End Sub

		Protected Overridable Sub ScriviCampiNelControllo()
		End Sub

		Protected Overridable Sub LeggiCampiDalControllo()
		End Sub

		Public Overridable Function Controlla() As Boolean
			Return True
		End Function

		''' <summary>Reads the fields into the item and writes it; the control then edits the item written.</summary>
		Public Overridable Sub Registra()
			If DBItem Is Nothing Then Return
			LeggiCampiDalControllo()
			DBItem.WriteOnDB()
			IDElemento = DBItem.ID
		End Sub

		''' <summary>Shows the control in a dialog on the element idElemento (-1: a new one); idElemento is then the element saved.</summary>
		Public Shared Function MostraInForm(ByVal edit As EditControlBase, ByRef idElemento As Integer, ByVal titolo As String) As DialogResult
			Using f As New FormEdit(titolo, edit, idElemento)
				MostraInForm = f.ShowDialog()
				If MostraInForm = DialogResult.OK Then idElemento = f.IDElemento
			End Using
		End Function
	End Class
End Namespace
