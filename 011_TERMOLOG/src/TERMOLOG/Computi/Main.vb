' Entry point for the estimate program. It shows a wait form first, then reads five required
' command-line values and up to five optional ones. Next it selects the program, configures the
' base URL and temp folder, and logs in to the cloud. On success it opens frmComputo modally;
' otherwise it sets a non-zero exit code.
Namespace TERMOLOG.Computi
Module Main


	Sub main()
		Dim args = Environment.GetCommandLineArgs
		Dim tipo As String = String.Empty	' codice attrezzatura
		Dim matricola As String = String.Empty	' codice attrezzatura
		Dim anno As String = String.Empty	' Anno validità
		Dim token As String = String.Empty	' Token di accesso
		Dim modalita As String = String.Empty
		Dim modello As String = String.Empty	' Modello di computo
		Dim baseUrl As String = String.Empty
		Dim ui As String = String.Empty
		Dim calcolaTotale As String = String.Empty
		Dim tokenLegacy As String = String.Empty

		' The wait form is shown before the arguments are checked, so it stays visible through
		' login; DoEvents lets it paint before the blocking calls.
		Dim f As New RensaTra.frmAttendere
		f.Refresh()
		f.setMessaggio(True,
					   LOGICAL_Strumenti.clGlobal.DatiUtente(True).STR_usaCPM)
		f.Show()
		Application.DoEvents()

		' Index 0 holds the executable path, so 6 elements means exactly five user values (tipo
		' through token) and no optional ones.
		If args.Length >= 6 Then
			tipo = args(1)
			matricola = args(2)
			anno = args(3)
			modalita = args(4)
			token = args(5)
			If args.Length > 6 Then
				modello = args(6)
			End If
			If args.Length > 7 Then
				baseUrl = args(7)
			End If
			If args.Length > 8 Then
				ui = args(8)
			End If

			If args.Length > 9 Then
				calcolaTotale = args(9)
			End If

			If args.Length > 10 Then
				tokenLegacy = args(10)
			End If

			LOGICAL_Strumenti.clGlobal.SetProgramma(LOGICAL_Strumenti.clGlobal.Programmi.Computi)

			' A non-blank URL argument is forced before settaBaseUrl runs.
			If baseUrl.Trim <> "" Then
				LOGICAL_STR_SolraDex.CPM.VisionCPM.forzaBaseUrl(baseUrl)
			End If

			' Settiamo eventuale cartella temporanea

			LOGICAL_STR_SolraDex.CPM.VisionCPM.settaBaseUrl()
			LOGICAL_STR_SolraDex.CPM.VisionCPM.settaFolderTemp(token)
			' Eseguiamo il login su Cloud
			Dim b As Boolean = True
			Dim fs As RensaTra.frmStatusX = Nothing
			' The legacy flag is True only when that argument is exactly "1".
			If LoginCloud.HelperLogin.Login(b, fs, IIf(tokenLegacy = "1", True, False)) Then
				' Apriamo la form di elenco parametri
				Dim frm As New frmComputo(tipo,
										  matricola,
										  anno,
										  modalita,
										  modello,
										  ui,
										  If(calcolaTotale = "1", True, False),
										  f)
				frm.ShowDialog()
				f.Refresh()
				Application.DoEvents()
			Else
				Console.WriteLine("Errore di login")
				' Exit code 2 means login failed and -1 means a wrong argument count.
				Environment.ExitCode = 2
			End If
			f.Close()
		Else
			Console.WriteLine("Numero di argomenti non corretto")
			Environment.ExitCode = -1
			f.Close()
		End If
		' Dispose runs on both branches, after Close.
		f.Dispose()
	End Sub


End Module
End Namespace
