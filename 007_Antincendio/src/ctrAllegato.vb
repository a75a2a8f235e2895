' Edits one attachment's name, linked document and print flag in a dialog. MostraInForm loads the
' attachment into a new control and shows it. ReLoad gets the attachments folder from
' Programma.Folder_Temp_Allegati and fills the fields, and Controlla writes them back before the
' base check. Picking a document copies it into that folder and keeps only its file name. Removing
' clears the link but leaves the copied file.
Imports System.IO
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_ControlliBase.Helper.LogicalMessageBox
Imports LOGICAL_Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class ctrAllegato

	Private mAllegato As Allegato
	Private cartellaAllegati As String
	''' <summary>
	''' Name of the file most recently unlinked with the remove button; reset to Nothing after a
	''' successful copy.
	''' </summary>
	Private fileRimosso As String

	Public Shared Function MostraInForm(ByRef allegato As Allegato) As DialogResult
		On Error Resume Next

		Using s As New ctrAllegato()
			s.New_Load(allegato)
			Dim f As LogicalUserControl = s
			Return LogicalUserControl.MostraInForm(f, "Allegato alla relazione", False)
		End Using
	End Function

	Public Sub New()
		InitializeComponent()
		Me.Size = New Size(500, 120)
		Me.MinimumSize = New Size(410, 100)
	End Sub

	Protected Overrides Sub Init_Controllo()
		MyBase.Init_Controllo()

		txtNome.MaxLength = 255
		txtNome.WatermarkText = "Nome"
		txtNome.IsRequired = True

		txtDoc.MaxLength = 255
		txtDoc.WatermarkText = "Documento associato"
		txtDoc.ReadOnly = True

		txtDoc.ButtonCustom.Tooltip = "Seleziona un file da associare"
		txtDoc.ButtonCustom2.Tooltip = "Rimuovi l'associazione al file"
	End Sub

	Overloads Sub New_Load(ByRef allegato As Allegato)
		Me.mAllegato = allegato

		MyBase.New_Load()
	End Sub

	Protected Overrides Sub ReLoad()
		MyBase.ReLoad()

		Me.cartellaAllegati = Programma.Folder_Temp_Allegati(TERMOLOG.Archivi.ClGlobal.folderTemp)

		ScriviCampiNelControllo()
		txtNome.Focus()
	End Sub

	Overrides Function Controlla() As Boolean
		' The edited values reach the attachment before the base check runs, so they are stored
		' whatever that check returns.
		LeggiCampiDalControllo()
		Return MyBase.Controlla()
	End Function

	Overrides Sub Registra()
		MyBase.Registra()
	End Sub

	Private Sub ScriviCampiNelControllo()
		On Error Resume Next
		If Me.mAllegato Is Nothing Then Return

		With Me.mAllegato
			txtNome.Value = .Nome
			' A mandatory attachment keeps its name.
			txtNome.Enabled = Not .Obbligatorio

			txtDoc.Value = .Link

			chkStampa.Checked = .Stampa
		End With
	End Sub

	Private Sub LeggiCampiDalControllo()
		On Error Resume Next
		If Me.mAllegato Is Nothing Then Return

		With Me.mAllegato
			.Nome = CStr(txtNome.Value)
			.Link = CStr(txtDoc.Value)

			.Stampa = chkStampa.Checked
		End With
	End Sub

	Private Sub txtDoc_ButtonCustomClick(sender As Object, _
									e As EventArgs) Handles txtDoc.ButtonCustomClick
		On Error Resume Next

		Using od As OpenFileDialog = New OpenFileDialog()
			od.InitialDirectory = LOGICAL_Strumenti.clGlobal.Folder.PercorsoMy
			od.CheckFileExists = True

			If od.ShowDialog() <> DialogResult.OK Then Return

			Dim nomeLink As String = od.FileName
			Dim fileName As String = Path.GetFileName(nomeLink)
			Dim link As String = Path.Combine(Me.cartellaAllegati, fileName)

			' Example: if Report.pdf is already in the folder, picking any Report.pdf shows the
			' warning, unless report.pdf was just removed (case is ignored); then the copy
			' overwrites it.
			If File.Exists(link) AndAlso Not String.Equals(fileName, Me.fileRimosso, StringComparison.OrdinalIgnoreCase) Then
				LogicalMessageBox.Show_Info("Il file selezionato risulta già allegato alla relazione")
				Return
			End If

			File.Copy(nomeLink, link, True)

			If File.Exists(link) Then
				' The field holds only the bare file name, not the folder path.
				txtDoc.Text = fileName
				Me.fileRimosso = Nothing
			Else
				LogicalMessageBox.Show_Errore("Errore nell'aggiunta dell'allegato alla relazione")
			End If
		End Using
	End Sub

	Private Sub txtDoc_ButtonCustom2Click(sender As Object, _
									 e As EventArgs) Handles txtDoc.ButtonCustom2Click
		' Only the link is cleared. The copied file stays in the folder; its name is remembered so
		' that it can be chosen again.
		Me.fileRimosso = CStr(txtDoc.Text)
		txtDoc.Text = String.Empty
	End Sub

End Class
