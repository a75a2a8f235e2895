' A wizard step for building a list of replacement works of one type (wall, floor, roof, ceiling
' or windows), with one editor control per tab. The last tab is a permanent "add" tab, and
' selecting it creates a new editor instead of showing that tab. The ctrSostituzioni list is kept
' in the same order as the tabs, so list index n belongs to tab index n. Init must run before
' New_Load, because Init creates that list. Registra checks every editor, and GetSostituzioni then
' collects their results.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports RensaTra.Wizard
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Namespace BonusFiscali
Partial Friend Class ctrWizard_Sostituzione
	Implements IWizardable '--------------------------------------------------------------------------------------------------------------------------------

	''' <summary>
	''' InitializeComponent runs first, so the designer controls exist before the work type is
	''' stored.
	''' </summary>
	Public Sub New(intervento As ctrInterventi.TipoIntervento)
		Me.InitializeComponent()
		Me.Intervento = intervento
	End Sub


	'--------------------------------------------------------------------------------------------------------------------------------

	Private Property Intervento As ctrInterventi.TipoIntervento = ctrInterventi.TipoIntervento.Parete

	''' <summary>
	''' Holds one editor per work tab, in tab order; it never includes the add tab.
	''' </summary>
	Private ctrSostituzioni As List(Of ctrSostituzione)
	Public ReadOnly Property Descrizione As String Implements IWizardable.Descrizione
		Get
			Return "Crea o seleziona la struttura nello Stato di fatto e migliorala. Premi Aggiungi per inserire una nuova sostituzione."
		End Get
	End Property

	'--------------------------------------------------------------------------------------------------------------------------------
	Public ReadOnly Property Titolo As String Implements IWizardable.Titolo
		Get
			Dim testo As String = "SOSTITUZIONE DI "

			' A work type not listed here leaves the title as just "SOSTITUZIONE DI ".
			Select Case Me.Intervento
				Case ctrInterventi.TipoIntervento.Parete : testo &= "PARETE"
				Case ctrInterventi.TipoIntervento.Pavimento : testo &= "PAVIMENTO"
				Case ctrInterventi.TipoIntervento.Copertura : testo &= "COPERTURA"
				Case ctrInterventi.TipoIntervento.Soffitto : testo &= "SOFFITTO"
				Case ctrInterventi.TipoIntervento.Finestra : testo &= "SERRAMENTI"
			End Select

			Return testo
		End Get
	End Property

	'--------------------------------------------------------------------------------------------------------------------------------

	Public Property Skip As Boolean Implements IWizardable.Skip

	Public Sub New_Load() Implements IWizardable.New_Load

		On Error Resume Next

		' The facade bonus column is shown only for wall works.
		Me.CtrTabellaBonus.MostraBonusFacciate = (Intervento = ctrInterventi.TipoIntervento.Parete)
		CtrTabellaBonus.New_Load()
		Me.CtrTabellaBonus.Visible = True

		' A tab count of 1 means only the add tab exists, so the first load creates the first
		' editor. Otherwise, moving off the add tab to index 0 fires SelectedIndexChanging, which
		' reloads that editor.
		If Me.TabControlStrutture.TabCount = 1 Then
			Call Me.AggiungiSostituzione()
		Else
			If Me.TabControlStrutture.SelectedTab Is Me.TabPageAggiungi Then
				Me.TabControlStrutture.SelectedIndex = 0
			Else
				Call New_Load_Sostituzione(Me.TabControlStrutture.SelectedIndex)
			End If
		End If

	End Sub

	'--------------------------------------------------------------------------------------------------------------------------------

	Private Sub Init() Implements IWizardable.Init

		On Error Resume Next

		Me.ctrSostituzioni = New List(Of ctrSostituzione)

		Me.TabControlStrutture.ShowToolTips = True
		Me.TabControlStrutture.ActiveTabFont = New Font("tahoma", 8, FontStyle.Underline)
		Me.TabControlStrutture.ShowCloseButtonForActiveTabOnly = True
		Me.TabControlStrutture.ShowTabCloseButton = True

		' The handler is attached by hand rather than with Handles, so AggiungiSostituzione can
		' detach it while it inserts and selects tabs.
		AddHandler Me.TabControlStrutture.SelectedIndexChanging, AddressOf TabControlStrutture_SelectedIndexChanging

		Me.TabPageAggiungi.Text = ""
		Me.TabPageAggiungi.Image = My.Resources.Resources.piu_16
		Me.TabPageAggiungi.ToolTipText = "Aggiungi una nuova struttura"
		Me.TabPageAggiungi.Cursor = Cursors.Hand

		Me.btnElimina.Image = My.Resources.Resources.elimina_24
		Me.btnElimina.Tooltip = "Elimina la struttura"
		Me.btnAggiungi.Image = My.Resources.Resources.piu_24
		Me.btnAggiungi.Tooltip = "Aggiungi una nuova struttura"

		Me.btnElimina.Visible = False
		Me.CtrTabellaBonus.Visible = False

	End Sub

	'--------------------------------------------------------------------------------------------------------------------------------

	Public Function Registra() As Boolean Implements IWizardable.Registra

		On Error Resume Next

		' Stops at the first editor that fails its check and selects that editor's tab. An empty
		' list returns True.
		For n As Integer = 0 To Me.ctrSostituzioni.Count - 1
			If Not Me.ctrSostituzioni(n).Controlla Then
				Me.TabControlStrutture.SelectedIndex = n
				Return False
			End If
		Next

		Return True
	End Function

	Public Sub Help() Implements IWizardable.Help
		Call Supporto.Supporto_LanciaManuale(IO.Path.Combine(Programma.Folder_Manuale, "Manuale_BONUS_FISCALI.pdf"))
	End Sub

	'--------------------------------------------------------------------------------------------------------------------------------

	Public Function GetSostituzioni() As List(Of Sostituzione)

		On Error Resume Next

		Dim sostituzioni As New List(Of Sostituzione)

		' Editors that return Nothing are reported and left out, so the result can be shorter than
		' the number of tabs.
		For Each s As ctrSostituzione In Me.ctrSostituzioni
			Dim sost As Sostituzione = s.GetSostituzione
			If sost Is Nothing Then
				MsgBox("Non è stato possibile inserire la sostituzione " & s.TestoSostituzione, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
			Else
				sostituzioni.Add(sost)
			End If
		Next

		Return sostituzioni

	End Function

	'--------------------------------------------------------------------------------------------------------------------------------

	Private Sub AggiungiSostituzione()

		On Error Resume Next

		Me.Cursor = Cursors.WaitCursor

		' Detached so that inserting the page and selecting it below do not re-enter this method
		' or reload editors through the changing handler.
		RemoveHandler Me.TabControlStrutture.SelectedIndexChanging, AddressOf TabControlStrutture_SelectedIndexChanging

		Dim NewPage As New TabPageAdv
		NewPage.ShowCloseButton = True
		' Inserting at TabCount-1 keeps the add tab last. For example, tabs [A, +] with a count of
		' 2 get the new page at index 1, giving [A, new, +].
		Me.TabControlStrutture.TabPages.Insert(Me.TabControlStrutture.TabCount - 1, NewPage)

		AddHandler NewPage.Closing, AddressOf TabPageAdv_Closing
		AddHandler NewPage.Closed, AddressOf TabPageAdv_Closed

		Dim c As New ctrSostituzione(Me.Intervento) With {.Visible = False}
		NewPage.Controls.Add(c)

		c.Dock = DockStyle.Fill
		c.Visible = True

		If Me.ctrSostituzioni.Count > 0 Then
			' A new editor starts from the structure and work IDs of the last editor in the list.
			c.IdPrecedenteSDF = Me.ctrSostituzioni(Me.ctrSostituzioni.Count - 1).ID_SDF
			c.IdPrecedenteIntervento = Me.ctrSostituzioni(Me.ctrSostituzioni.Count - 1).ID_Intervento
		End If

		Me.ctrSostituzioni.Add(c)

		' With the add tab last, TabCount-2 is the page just inserted (index 1 in the example
		' above).
		Me.TabControlStrutture.SelectedIndex = Me.TabControlStrutture.TabCount - 2

		' Loaded only after the page is docked and selected, and the tab caption is read only
		' after loading.
		c.New_Load()

		NewPage.Text = c.TestoSostituzione

		AddHandler c.StrutturaSelezionata, AddressOf ctrSostituzione_StrutturaSelezionata

		AddHandler Me.TabControlStrutture.SelectedIndexChanging, AddressOf TabControlStrutture_SelectedIndexChanging

		Me.Cursor = Cursors.Default

	End Sub

	Private Sub EliminaSostituzione()

		On Error Resume Next

		Me.Cursor = Cursors.WaitCursor

		' Uses the selected index because close buttons appear only on the active tab and
		' btnElimina closes SelectedTab, so the closing page is the selected one. Removing that
		' index keeps the list aligned with the tabs.
		Dim index As Integer = Me.TabControlStrutture.SelectedIndex

		If Me.ctrSostituzioni.Count > index Then
			RemoveHandler Me.ctrSostituzioni(index).StrutturaSelezionata, AddressOf ctrSostituzione_StrutturaSelezionata
			Me.ctrSostituzioni(index).Dispose()
			Me.ctrSostituzioni(index) = Nothing
			Me.ctrSostituzioni.RemoveAt(index)
		End If

		Me.Cursor = Cursors.Default

	End Sub

	Private Sub New_Load_Sostituzione(index As Integer)

		On Error Resume Next

		Me.Cursor = Cursors.WaitCursor
		' Guards against indexes with no editor, such as the add tab.
		If Me.ctrSostituzioni.Count > index Then
			Call Me.ctrSostituzioni(index).New_Load()
		End If

		Me.Cursor = Cursors.Default

	End Sub
	'--------------------------------------------------------------------------------------------------------------------------------

	Private Sub TabControlStrutture_SelectedIndexChanging(sender As Object, args As SelectedIndexChangingEventArgs)

		On Error Resume Next

		' Choosing the last tab (the add tab) cancels the switch and adds a new editor instead.
		' Any other target editor is reloaded before it is shown.
		If args.NewSelectedIndex = Me.TabControlStrutture.TabCount - 1 Then
			args.Cancel = True
			Call AggiungiSostituzione()
		Else
			Call New_Load_Sostituzione(args.NewSelectedIndex)
		End If

	End Sub

	Private Sub TabControlStrutture_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlStrutture.SelectedIndexChanged

		On Error Resume Next

		' The delete button appears only when there are at least two work tabs besides the add
		' tab.
		Me.btnElimina.Visible = Me.TabControlStrutture.TabCount > 2
	End Sub
	'--------------------------------------------------------------------------------------------------------------------------------
	Private Sub TabPageAdv_Closing(sender As Object, args As TabPageAdvClosingEventArgs)
		On Error Resume Next

		' Refuses to close the last remaining work tab, so at least one editor always exists.
		If Me.TabControlStrutture.TabCount <= 2 Then
			args.Cancel = True
			Exit Sub
		End If

		Call EliminaSostituzione()
		' After removal, the selection moves back to the first work tab.
		Me.TabControlStrutture.SelectedIndex = 0

	End Sub
	Private Sub TabPageAdv_Closed(sender As Object, e As EventArgs)

		On Error Resume Next

		' Detaches the handlers attached in AggiungiSostituzione from the page that was closed.
		Dim l As TabPageAdv = CType(sender, TabPageAdv)
		RemoveHandler l.Closing, AddressOf TabPageAdv_Closing
		RemoveHandler l.Closed, AddressOf TabPageAdv_Closed
		l = Nothing

	End Sub
	'--------------------------------------------------------------------------------------------------------------------------------

	Private Sub ctrSostituzione_StrutturaSelezionata()

		On Error Resume Next

		' Relies on list index matching tab index to copy the selected editor's description into
		' its tab caption.
		Me.TabControlStrutture.SelectedTab.Text = ctrSostituzioni(Me.TabControlStrutture.SelectedIndex).TestoSostituzione

	End Sub

	Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
		' Goes through the tab's own Close, so the closing guard and the list removal run just as
		' they do for the tab close button.
		Me.TabControlStrutture.SelectedTab.Close()
	End Sub

	Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click

		Call AggiungiSostituzione()

	End Sub

End Class
End Namespace
