' Lists the building's plant systems in existing state ("STATODIFATTO") for one service (H, W or
' C) as checkable items grouped by type, and lets the user mark which of them feed one heated
' zone. New_load fills the list from ClGlobal.edificio, then loads the zone's stored branches and
' copies each branch's active flag onto the item whose key matches its system GUID. Registra loads
' the same branches, copies the check marks back and saves them. Servizio, idzona and guidzona
' must be set before either call, since both build the zone from them.
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio
Partial Public Class ctrSI_Elenco

	''' <summary>
	''' Picks which system collection and which branch collection every method reads.
	''' </summary>
	Public Servizio As E_SINGOLO_SERVIZIO
	Public idzona As Integer
	Public guidzona As String

	Sub New()

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub
	Public Sub New_load()
		' Redraw stays suspended until the EndUpdate at the end, so the list repaints once after
		' rebuilding.
		ListView1.BeginUpdate()
		ListView1.Items.Clear()
		ListView1.CheckBoxes = True
		Dim iiiss As ListViewItem
		Select Case Servizio
				Case E_SINGOLO_SERVIZIO.H
					For i As Integer = 0 To ClGlobal.edificio.SistemiImpiantistici_H.Count - 1
					If ClGlobal.edificio.SistemiImpiantistici_H(i).Stato = "STATODIFATTO" Then
						With ClGlobal.edificio.SistemiImpiantistici_H(i)
							iiiss = New ListViewItem
							iiiss.Text = .Codice
							iiiss.SubItems.Add(.Nome)
							iiiss.SubItems.Add(.Tipologia_DaEnum_aString(.Tipologia))
							' The system GUID becomes the item key, which later lets Items.Find
							' match a branch by its GUID_SI.
							iiiss.Name = .GUID
							' The group comes from the system's Tipologia, so the list must
							' already hold a group for every value it can take.
							iiiss.Group = ListView1.Groups(.Tipologia)
							ListView1.Items.Add(iiiss)
						End With
					End If
					Next
				Case E_SINGOLO_SERVIZIO.W
					For i As Integer = 0 To ClGlobal.edificio.SistemiImpiantistici_W.Count - 1
					If ClGlobal.edificio.SistemiImpiantistici_W(i).Stato = "STATODIFATTO" Then
						With ClGlobal.edificio.SistemiImpiantistici_W(i)
							iiiss = New ListViewItem
							iiiss.Text = .Codice
							iiiss.SubItems.Add(.Nome)
						' W items show "-" here instead of a type name.
						iiiss.SubItems.Add("-")
						iiiss.Name = .GUID
							iiiss.Group = ListView1.Groups(.Tipologia)
							ListView1.Items.Add(iiiss)
						End With
					End If
					Next
				Case E_SINGOLO_SERVIZIO.C
					For i As Integer = 0 To ClGlobal.edificio.SistemiImpiantistici_C.Count - 1
					If ClGlobal.edificio.SistemiImpiantistici_C(i).Stato = "STATODIFATTO" Then
						With ClGlobal.edificio.SistemiImpiantistici_C(i)
							iiiss = New ListViewItem
							iiiss.Text = .Codice
							iiiss.SubItems.Add(.Nome)
							iiiss.SubItems.Add(.Tipologia_DaEnum_aString(.Tipologia))
							iiiss.Name = .GUID
							iiiss.Group = ListView1.Groups(.Tipologia)
							ListView1.Items.Add(iiiss)
						End With
					End If
					Next
			End Select
			' A new zone object is read from storage, so the checks show the saved state and not
			' earlier unsaved ticks.
			Dim zn As New clZonaRiscaldata_11300(prog, folderTemp)
		zn.Id = idzona
		zn.GUID = guidzona
		zn.Recupera_Ramificazioni_2013()
		Select Case Servizio
				Case E_SINGOLO_SERVIZIO.H
					For i As Integer = 0 To zn.Ramificazioni_H.Count - 1
						Dim sss() As ListViewItem = ListView1.Items.Find(zn.Ramificazioni_H(i).GUID_SI, False)
						' A branch whose system is not in the list is skipped, and items with no
						' branch stay unchecked because Clear recreated them.
						If sss.Length = 0 Then Continue For
						iiiss = sss(0)
						With zn.Ramificazioni_H(i)
							iiiss.Checked = .boolAttiva_2013
						End With
					Next
				Case E_SINGOLO_SERVIZIO.W
					For i As Integer = 0 To zn.Ramificazioni_W.Count - 1
						Dim sss() As ListViewItem = ListView1.Items.Find(zn.Ramificazioni_W(i).GUID_SI, False)
						If sss.Length = 0 Then Continue For
						iiiss = sss(0)
						With zn.Ramificazioni_W(i)
						iiiss.Checked = .boolAttiva_2013
					End With
					Next
				Case E_SINGOLO_SERVIZIO.C
					For i As Integer = 0 To zn.Ramificazioni_C.Count - 1
						Dim sss() As ListViewItem = ListView1.Items.Find(zn.Ramificazioni_C(i).GUID_SI, False)
						If sss.Length = 0 Then Continue For
						iiiss = sss(0)
						With zn.Ramificazioni_C(i)
							iiiss.Checked = .boolAttiva_2013
						End With
					Next
			End Select
		' The first column gets whatever width is left. For example, with a 600 px list, a 17 px
		' scrollbar and a 120 px second column, it gets 600-17-5-120-150 = 308 px.
		ColumnHeader2.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
		ColumnHeader3.Width = 150
		ColumnHeader1.Width = ListView1.Width - SystemInformation.VerticalScrollBarWidth - 5 - ColumnHeader2.Width - ColumnHeader3.Width
		ListView1.EndUpdate()

	End Sub

	Public Sub Registra()
		' An error in any step moves on to the next statement, so Salva_Ramificazioni_2013 is
		' still reached.
		On Error Resume Next
		Dim zn As New clZonaRiscaldata_11300(prog, folderTemp)
		zn.Id = idzona
		zn.GUID = guidzona
		zn.Recupera_Ramificazioni_2013()
		Select Case Servizio
			Case E_SINGOLO_SERVIZIO.H
				For i As Integer = 0 To zn.Ramificazioni_H.Count - 1
					Dim sss() As ListViewItem = ListView1.Items.Find(zn.Ramificazioni_H(i).GUID_SI, False)
					If sss.Length = 0 Then Continue For
					' Only branches that have a listed item change; the others keep their stored
					' flag.
					zn.Ramificazioni_H(i).boolAttiva_2013 = sss(0).Checked
				Next
			Case E_SINGOLO_SERVIZIO.W
				For i As Integer = 0 To zn.Ramificazioni_W.Count - 1
					Dim sss() As ListViewItem = ListView1.Items.Find(zn.Ramificazioni_W(i).GUID_SI, False)
					If sss.Length = 0 Then Continue For
					zn.Ramificazioni_W(i).boolAttiva_2013 = sss(0).Checked
				Next
			Case E_SINGOLO_SERVIZIO.C
				For i As Integer = 0 To zn.Ramificazioni_C.Count - 1
					Dim sss() As ListViewItem = ListView1.Items.Find(zn.Ramificazioni_C(i).GUID_SI, False)
					If sss.Length = 0 Then Continue For
					zn.Ramificazioni_C(i).boolAttiva_2013 = sss(0).Checked
				Next
		End Select
		zn.Salva_Ramificazioni_2013()
	End Sub

	Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
		For i As Integer = 0 To ListView1.Items.Count - 1
			ListView1.Items(i).Checked = True
		Next
	End Sub

	Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
		For i As Integer = 0 To ListView1.Items.Count - 1
			ListView1.Items(i).Checked = False
		Next
	End Sub

	Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
		On Error Resume Next
		For i As Integer = 0 To ListView1.Items.Count - 1
			' Each item's check is inverted on its own.
			ListView1.Items(i).Checked = Not ListView1.Items(i).Checked
		Next
	End Sub

	Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
		On Error Resume Next
		' Reloading throws away unsaved check marks, so it asks first. Answering No leaves the
		' list as it is.
		If MsgBox("Ripristino le connessioni?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
		New_load()
	End Sub

End Class
