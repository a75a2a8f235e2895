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
		End Sub

		Public Overridable Sub Modifica(ByVal IDElemento As Integer)
			Modificato = False
			Me.IDElemento = IDElemento
		End Sub

		''' <summary>
		''' The base ignores the argument: the copy has no ID yet and starts as modified, which
		''' enables Salva.
		''' </summary>
		Public Overridable Sub Duplica(ByVal IDElemento As Integer)
			Modificato = True
			Me.IDElemento = -1
		End Sub

		Public Overridable Function Elimina() As Boolean
			IDElemento = -1
			Return True
		End Function

		Public Overridable Function Salva() As Boolean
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
	End Class
End Namespace
