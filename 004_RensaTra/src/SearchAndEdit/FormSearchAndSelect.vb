' Dialog for picking one element through a search control: the public constructor docks the given
' control in the panel, and Seleziona closes with OK only when both an ID and a data row are
' selected. A double-click and the Escape key coming from the search control are routed through
' the two buttons, so they follow the same rules. After ShowDialog, callers read IDElemento and
' Elemento.
Imports RensaTra.My.Resources

Namespace SearchAndEdit
	Public Class FormSearchAndSelect

		Private WithEvents _search As SearchControlBase

		''' <summary>
		''' Stays -1 until Seleziona succeeds.
		''' </summary>
		Private _idElemento As Integer = -1
		Private _datarowElemento As DataRow = Nothing

		Public Property IDElemento() As Integer
			Get
				Return _idElemento
			End Get
			Private Set(ByVal value As Integer)
				_idElemento = value
			End Set
		End Property

		Public Property Elemento() As DataRow
			Get
				Return _datarowElemento
			End Get
			Private Set(ByVal value As DataRow)
				_datarowElemento = value
			End Set
		End Property

		Private Sub New()

			' Chiamata richiesta da Progettazione Windows Form.
			InitializeComponent()

			' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

		End Sub

		Public Sub New(ByVal Titolo As String, ByRef Search As SearchControlBase)
			Me.New()

			If Search Is Nothing Then Throw New ArgumentNullException("Search")
			' Outside design mode only, the title is set and the search control is attached and
			' docked.
			If Not Me.DesignMode Then
				Me.Text = Titolo
				_search = Search
				pnlSearch.Controls.Add(_search)
				_search.Dock = DockStyle.Fill
			End If
		End Sub

		Private Sub btnSeleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleziona.Click
			IDElemento = _search.GetIDElementoSelezionato()
			Elemento = _search.GetDataRowElementoSelezionato()
			' Both properties are already overwritten here, so after an invalid choice they hold
			' that choice while the dialog stays open with a message.
			If IDElemento = -1 OrElse Elemento Is Nothing Then
				MsgBox(Nessun_elemento_valido_selezio1, MsgBoxStyle.Information, Attenzione0)
			Else
				Me.DialogResult = DialogResult.OK
				Me.Close()
			End If
		End Sub

		Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
			Me.DialogResult = DialogResult.Cancel
			Me.Close()
		End Sub

		Private Sub SearchDoubleClick(ByVal idElemento As Integer) Handles _search.ElementoDoubleClick
			' Only positive IDs trigger it, and it goes through btnSeleziona so the same
			' validation applies.
			If idElemento > 0 Then
				btnSeleziona.PerformClick()
			End If
		End Sub

		Private Sub KeyDownShortcut(ByVal e As System.Windows.Forms.KeyEventArgs) Handles _search.KeyDownShortcut
			' Escape cancels the dialog; other keys are ignored.
			Select Case e.KeyCode
				Case Keys.Escape
					btnAnnulla.PerformClick()
			End Select
		End Sub
	End Class
End Namespace
