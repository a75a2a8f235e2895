' Packs a project folder into a zip archive and unpacks it again, sorting files into categories
' (Core, Risultati, Stampe, IG, Altro) by name, extension and folder. Comprimi opens or creates
' the archive. For an existing archive it first prunes stale entries and keeps only the changed
' files. It then runs parallel tasks that each add one group of extensions to the same archive,
' handles the CENED, Compensi and IMG subfolders, and reopens the archive to verify the result.
' Decomprimi starts one background task per category, and each task opens the archive on its own
' and extracts the entries of its category. The tasks share a static cancellation source and
' per-category "finished" flags, which Finito, Wait and WaitAll read; a new call to Decomprimi
' replaces the tasks, flags and token of the previous one.
Imports System.Threading
Imports System.Threading.Tasks
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.LogWriter
Imports System.IO.Compression
Imports System.Drawing.Imaging

Public Class Zippatore

	''' <summary>
	''' Altro is not tested by name or extension: it is whatever none of the other four categories
	''' claims.
	''' </summary>
	Public Enum E_ZIP
		Core = 0
		Risultati = 1
		Stampe = 2
		IG = 3
		Altro = 99
	End Enum

	''' <summary>
	''' Created anew by each Decomprimi and checked by every extraction task before each entry;
	''' before the first Decomprimi it is Nothing, so Cancel has nothing to signal.
	''' </summary>
	Private Shared CancellationToken As CancellationTokenSource
	''' <summary>
	''' Assigned only in Decomprimi; TaskImmagini is created only when the sibling ".ext" archive
	''' exists.
	''' </summary>
	Private Shared TaskCore As Task
	Private Shared TaskRisultati As Task
	Private Shared TaskStampe As Task
	Private Shared TaskIG As Task
	Private Shared TaskAltro As Task
	Private Shared TaskImmagini As Task

	''' <summary>
	''' The flags start True so that Finito and Wait report "done" before any extraction has begun;
	''' Decomprimi sets them False and each task's Finally sets its own back to True, also on error
	''' or cancellation.
	''' </summary>
	Private Shared CoreFinito As Boolean = True
	Private Shared RisultatiFinito As Boolean = True
	Private Shared StampeFinito As Boolean = True
	Private Shared IGFinito As Boolean = True
	Private Shared AltroFinito As Boolean = True
	Private Shared ImmaginiFinito As Boolean = True

	''' <summary>
	''' Private constructor: every member is Shared, so no instances are meant to exist.
	''' </summary>
	Private Sub New()
	End Sub

	''' <summary>
	''' Reads the per-category flag; a value outside the enum gives False, and the image task's flag
	''' is not reachable through this property.
	''' </summary>
	Public Shared ReadOnly Property Finito(ByVal cosa As E_ZIP) As Boolean
		Get
			Select Case cosa
				Case E_ZIP.Core : Return CoreFinito
				Case E_ZIP.Risultati : Return RisultatiFinito
				Case E_ZIP.Stampe : Return StampeFinito
				Case E_ZIP.IG : Return IGFinito
				Case E_ZIP.Altro : Return AltroFinito
			End Select
			Return False
		End Get
	End Property


	''' <summary>
	''' Cancellation is cooperative: tasks test the token between entries, so a file being written
	''' finishes before the loop stops.
	''' </summary>
	Public Shared Sub Cancel()
		On Error Resume Next
		If CancellationToken Is Nothing Then Return
		CancellationToken.Cancel()
	End Sub

	''' <summary>
	''' Blocks only on the five category tasks in order; the image task started by Decomprimi is not
	''' waited on here.
	''' </summary>
	Public Shared Sub WaitAll()
		On Error Resume Next
		Wait(E_ZIP.Core)
		Wait(E_ZIP.Risultati)
		Wait(E_ZIP.Stampe)
		Wait(E_ZIP.IG)
		Wait(E_ZIP.Altro)
	End Sub


	''' <summary>
	''' The flag is checked first, so a task field that was never assigned is not touched; any
	''' exception from Task.Wait is swallowed by On Error Resume Next.
	''' </summary>
	Public Shared Sub Wait(ByVal cosa As E_ZIP)
		On Error Resume Next
		If Finito(cosa) Then Return
		Select Case cosa
			Case E_ZIP.Core : TaskCore.Wait()
			Case E_ZIP.Risultati : TaskRisultati.Wait()
			Case E_ZIP.Stampe : TaskStampe.Wait()
			Case E_ZIP.IG : TaskIG.Wait()
			Case E_ZIP.Altro : TaskAltro.Wait()
		End Select
	End Sub

	''' <summary>
	''' Classifies a path by its lowercased bare file name, its extension and its folder part. For
	''' example "Risultati_Progetto_1.xml" lowercases to "risultati_progetto_1.xml" and is Stampe,
	''' while "CENED/Foo.xml" has folder "cened" and is Core.
	''' </summary>
	Private Shared Function IsFile(ByVal cosa As E_ZIP, fileName As String) As Boolean
		On Error Resume Next

		Dim folderFull As String = Path.GetDirectoryName(fileName).ToLower()
		fileName = Path.GetFileName(fileName).ToLower().Trim()
		' Taken from the already lowercased name, so all comparisons below ignore case.
		Dim estensione As String = Path.GetExtension(fileName)

		Select Case cosa

			Case E_ZIP.Core
				' These exact names are Core wherever they sit; any other name falls through to
				' the extension test.
				Select Case fileName
					Case "relazione.rel" : Return True
					Case "progettocorrente.xml" : Return True
					Case "ignew.xml" : Return True
					Case "anagrafiche.xml" : Return True
					Case "motoreorario.xml" : Return True
					Case "scheduling.xml" : Return True
					Case Else
				End Select
				Select Case estensione
					Case ".txt" : Return True
					Case ".xml"
						'Termolog 12 è stato modificato dei file di riepilogo interventi di ristrutturazione impianti legge90
						If fileName.StartsWith("zr_ramificazioni_") Then Return True
						If fileName.StartsWith("zr_collezione_") Then Return True
						If fileName.StartsWith("locale_collezione_") Then Return True
						If fileName.StartsWith("archiviointerventi_legge90_") Then Return True
						If fileName.StartsWith("diagnosi.") Then Return True
						' Any .xml whose name without extension is exactly 36 characters long
						' counts as Core.
						If Path.GetFileNameWithoutExtension(fileName).Length = 36 Then Return True
						' Catches .xml files extracted from a folder whose relative path begins
						' with "cened", which the bare-name rules above would miss.
						If folderFull.StartsWith("cened") Then Return True
				End Select

			' Every .jpg and .png is Risultati; .bmp is in no category, so BMP files end up in
			' Altro and are converted there after extraction.
			Case E_ZIP.Risultati
				Select Case fileName
					Case "griglia_90.xml" : Return True
					Case "grigliarisultati_90.xml" : Return True
					Case "bonusfiscali.xml" : Return True
					Case Else
				End Select
				Select Case estensione
					Case ".jpg", ".png" : Return True
					Case ".js", ".html", ".htm", ".css" : Return True
					Case ".xml"
						If fileName.StartsWith("certificazione_output_") Then Return True
						If fileName.StartsWith("dettaglicalcolo_") Then Return True
						If fileName.StartsWith("diagnosi_") Then Return True
						If fileName.StartsWith("gestioneproblematiche") Then Return True
						If fileName.StartsWith("scenariocalcolato") Then Return True
				End Select

			Case E_ZIP.Stampe
				Select Case estensione
					Case ".doc", ".docx" : Return True
					Case ".xml"
						If fileName.StartsWith("risultati_involucro") Then Return True
						If fileName.StartsWith("risultati_progetto") Then Return True
				End Select

			' Only .dwg is IG here; .pntx files, which ComprimiIG also adds, are classified as
			' Altro on extraction.
			Case E_ZIP.IG
				Select Case estensione
					Case ".dwg" : Return True
				End Select

			' The recursive checks receive the bare lowercased name, so the folder-based Core rule
			' cannot match inside them.
			Case E_ZIP.Altro
				Return _
					Not IsFile(E_ZIP.Core, fileName) AndAlso
					Not IsFile(E_ZIP.IG, fileName) AndAlso
					Not IsFile(E_ZIP.Risultati, fileName) AndAlso
					Not IsFile(E_ZIP.Stampe, fileName)

		End Select

		Return False
	End Function

	''' <summary>
	''' True when the file must be (re)written: always for Core files, and when the archive has no
	''' root entry with that bare name; otherwise only when the local file is newer, e.g. local
	''' 10:05 against archived 10:00 gives True.
	''' </summary>
	Private Shared Function IsDaAggiornare(archive As ZipArchive, fileName As String) As Boolean
		On Error Resume Next

		Dim name As String = Path.GetFileName(fileName)
		If IsFile(E_ZIP.Core, name) Then Return True

		Dim entry As ZipArchiveEntry = archive.GetEntry(name)
		If entry Is Nothing Then Return True

		Dim dateLocale As Date = System.IO.File.GetLastWriteTime(fileName)
		Dim dateZip As Date = entry.LastWriteTime.DateTime
		Return dateLocale > dateZip
	End Function


	''' <summary>
	''' A freshly created archive takes every file; an opened one keeps only the files
	''' IsDaAggiornare selects.
	''' </summary>
	Private Shared Function FileDaAggiornare(archive As ZipArchive, fileNames As String()) As String()

		If archive.Mode = ZipArchiveMode.Create Then Return fileNames

		Dim res() As String = fileNames.Where(Function(f) IsDaAggiornare(archive, f)).ToArray
		Return res
	End Function

	''' <summary>
	''' Returns False when the folder is missing, when any compression group fails, when
	''' verification finds a missing file, or when an exception is logged; the Finally always logs
	''' size and time.
	''' </summary>
	Public Shared Function Comprimi(folderDaComprimere As String, fileZip As String) As Boolean

		If Not IO.Directory.Exists(folderDaComprimere) Then
			log.WriteMessage($"ZIP KO! [{folderDaComprimere}] perché non esiste", Diagnostics.TraceEventType.Information)
			Return False
		End If

		' Decided before any archive is opened, because ZipSystem.Aggiorna may create the file.
		Dim newZip As Boolean = Not IO.File.Exists(fileZip)

		' Top-level files only; the CENED, Compensi and IMG subfolders are added separately below.
		Dim fileNames() As String = IO.Directory.GetFiles(folderDaComprimere, "*.*", IO.SearchOption.TopDirectoryOnly)

		Dim sw As Stopwatch = Stopwatch.StartNew()
		Try

			If Not newZip Then
				' Pruning runs in its own archive instance, and disposing it commits the deletions
				' before the archive is reopened for writing.
				Using zipPre As ZipArchive = ZipSystem.Aggiorna(fileZip)
					PulisciZip(zipPre, fileNames, folderDaComprimere)
				End Using
			End If

			Using zip = ZipSystem.Aggiorna(fileZip)

				If Not newZip Then
					' From here on, fileNames holds only new, changed or Core files; unchanged
					' entries are left as they are in the archive, and verification below checks
					' only this reduced list.
					fileNames = FileDaAggiornare(zip, fileNames)
				End If

				' Added first and outside the tasks, because no extension group below includes
				' ".rel".
				ZipSystem.ComprimiSingoloFile(zip, IO.Path.Combine(folderDaComprimere, "relazione.rel"), "")


				' All six tasks write into the same archive instance, each with a disjoint set of
				' extensions; their results are read further down.
				Dim tCoreTxt As New Task(Of Boolean)(Function() ComprimiTxt(zip, fileNames))
				Dim tCoreXml As New Task(Of Boolean)(Function() ComprimiXml(zip, fileNames))
				Dim tCoreDoc As New Task(Of Boolean)(Function() ComprimiDoc(zip, fileNames))
				Dim tCoreHtml As New Task(Of Boolean)(Function() ComprimiHtml(zip, fileNames))
				Dim tCoreImmagini As New Task(Of Boolean)(Function() ComprimiImmagini(zip, fileNames))
				Dim tCoreIG As New Task(Of Boolean)(Function() ComprimiIG(zip, fileNames))
				tCoreTxt.Start()
				tCoreXml.Start()
				tCoreDoc.Start()
				tCoreHtml.Start()
				tCoreImmagini.Start()
				tCoreIG.Start()

				' Subfolders are added on the calling thread while the extension tasks run, with
				' their entries placed under the folder name.
				Dim dir As String = IO.Path.Combine(folderDaComprimere, "CENED")
				If IO.Directory.Exists(dir) Then
					Dim fn() As String = IO.Directory.GetFiles(dir, "*.*", IO.SearchOption.TopDirectoryOnly)
					' Every file in the folder goes in, whatever its extension.
					If fn.Count > 0 Then Comprimi(zip, fn, subFolder:="CENED")
				End If

				dir = IO.Path.Combine(folderDaComprimere, "Compensi")
				If IO.Directory.Exists(dir) Then
					Dim fn() As String = IO.Directory.GetFiles(dir, "*.*", IO.SearchOption.TopDirectoryOnly)
					If fn.Count > 0 Then Comprimi(zip, fn, subFolder:="Compensi")
				End If

				dir = IO.Path.Combine(folderDaComprimere, "IMG")
				If IO.Directory.Exists(dir) Then
					Dim fn() As String = IO.Directory.GetFiles(dir, "*.*", IO.SearchOption.TopDirectoryOnly)

					' Images from IMG go into a separate archive beside the zip with the same base
					' name, e.g. C:\p\Casa.zip gives C:\p\Casa.ext; only .jpg, .png and .bmp are
					' added.
					Dim fileImmaginiExt As String = Path.Combine(Path.GetDirectoryName(fileZip), Path.GetFileNameWithoutExtension(fileZip) + ".ext")

					Using zipImg = ZipSystem.Aggiorna(fileImmaginiExt)
						Dim tCoreImmaginiSubFolder As New Task(Of Boolean)(Function() ComprimiImmagini(zipImg, fn))
						tCoreImmaginiSubFolder.Start()
						' Waited at once, so the image archive is disposed only after the task has
						' finished with it.
						tCoreImmaginiSubFolder.Wait()
					End Using
				End If

				' Result blocks until each task completes; AndAlso stops reading at the first
				' False, though all tasks are already running.
				Dim result As Boolean = tCoreTxt.Result AndAlso tCoreXml.Result AndAlso tCoreDoc.Result AndAlso tCoreHtml.Result AndAlso tCoreImmagini.Result AndAlso tCoreIG.Result
				If result = False Then Return False

			End Using

			' Reopened after the write archive is disposed, so the check sees the committed
			' content.
			Using z = ZipSystem.Aggiorna(fileZip)
				Dim r As Boolean = CheckFileZip(z, fileNames)
				If r = False Then log.WriteMessage($"ZIP KO! [{folderDaComprimere}]: non sono riuscito a comprimere tutti i file", Diagnostics.TraceEventType.Information)
				Return r
			End Using


		Catch ex As Exception
			log.WriteException(ex)
			Return False
		Finally
			sw.Stop()
			' The archive size is converted to KB, e.g. 2048 bytes logs as 2.00 KB, or 0 if the
			' file does not exist.
			log.WriteMessage($"ZIP [{folderDaComprimere}] {If(IO.File.Exists(fileZip), My.Computer.FileSystem.GetFileInfo(fileZip).Length, 0L) / 1024:N2} KB, {sw.Elapsed.TotalMilliseconds:N0} ms", Diagnostics.TraceEventType.Information)
		End Try
	End Function

	''' <summary>
	''' Works only on an archive opened for update. An entry survives only if it is not Core, the
	''' folder joined to its full name is one of the listed files, and the local copy is not newer.
	''' Everything else is deleted, including Core entries, entries without a local file and entries
	''' in subfolders, and Comprimi writes them again.
	''' </summary>
	Public Shared Sub PulisciZip(archive As ZipArchive, fileNames As String(), folder As String)
		On Error Resume Next
		If archive.Mode <> ZipArchiveMode.Update Then Return

		' Deletions are collected first and applied after the loop, because Entries cannot change
		' while it is being enumerated.
		Dim toDelete As New List(Of ZipArchiveEntry)
		For Each entry As ZipArchiveEntry In archive.Entries
			If Not IsFile(E_ZIP.Core, entry.Name) Then
				Dim filePath As String = Path.Combine(folder, entry.FullName)
				' Exact, case-sensitive string match against the paths returned by
				' Directory.GetFiles.
				If fileNames.Contains(filePath) Then
					If IsDaAggiornare(archive, filePath) = False Then Continue For
				End If
			End If
			toDelete.Add(entry)
		Next
		For Each entry As ZipArchiveEntry In toDelete
			entry.Delete()
		Next
	End Sub

	''' <summary>
	''' Verifies only files whose extension is in ExtDaSalvara and returns False at the first one
	''' not found in the archive.
	''' </summary>
	Private Shared Function CheckFileZip(archive As ZipArchive, fileNames As String()) As Boolean
		On Error Resume Next

		For Each f As String In fileNames.Where(Function(fn) ExtDaSalvara.Contains(Path.GetExtension(fn).ToLower()))
			If ZipSystem.ControllaEsistenzaFile(archive, f, "") = False Then
				Return False
			End If
		Next

		Return True
	End Function

	''' <summary>
	''' An empty estensione adds every file; otherwise only files with that extension, compared
	''' without case. An exception stops the loop, is logged and gives False; files added before it
	''' stay in the archive.
	''' </summary>
	Public Shared Function Comprimi(archive As ZipArchive, fileNames As String(), Optional estensione As String = "", Optional subFolder As String = "") As Boolean
		Try
			If String.IsNullOrEmpty(estensione) Then
				For Each f As String In fileNames
					ZipSystem.ComprimiSingoloFile(archive, f, subFolder)
				Next
			Else
				For Each f As String In fileNames.Where(Function(fn) Path.GetExtension(fn).ToLower = estensione.ToLower)
					ZipSystem.ComprimiSingoloFile(archive, f, subFolder)
				Next
			End If
			Return True
		Catch ex As Exception
			log.WriteException(ex)
			Return False
		End Try
	End Function


	Private Shared Function ComprimiTxt(archive As ZipArchive, fileNames As String()) As Boolean
		On Error Resume Next
		' The wrappers below chain groups with AndAlso, so a failed group skips the extensions
		' after it.
		Return Comprimi(archive, fileNames, ".txt")
	End Function

	''' <summary>
	''' CSV files travel with the XML group.
	''' </summary>
	Private Shared Function ComprimiXml(archive As ZipArchive, fileNames As String()) As Boolean
		On Error Resume Next
		Return _
			Comprimi(archive, fileNames, ".xml") AndAlso
			Comprimi(archive, fileNames, ".csv")
	End Function

	Private Shared Function ComprimiDoc(archive As ZipArchive, fileNames As String()) As Boolean
		On Error Resume Next
		Return _
			Comprimi(archive, fileNames, ".doc") AndAlso
			Comprimi(archive, fileNames, ".docx")
	End Function

	Private Shared Function ComprimiHtml(archive As ZipArchive, fileNames As String()) As Boolean
		On Error Resume Next
		Return _
			Comprimi(archive, fileNames, ".html") AndAlso
			Comprimi(archive, fileNames, ".htm") AndAlso
			Comprimi(archive, fileNames, ".js") AndAlso
			Comprimi(archive, fileNames, ".css")
	End Function
	Private Shared Function ComprimiImmagini(archive As ZipArchive, fileNames As String()) As Boolean
		On Error Resume Next
		Return _
			Comprimi(archive, fileNames, ".jpg") AndAlso
			Comprimi(archive, fileNames, ".png") AndAlso
			Comprimi(archive, fileNames, ".bmp")
	End Function
	Private Shared Function ComprimiIG(archive As ZipArchive, fileNames As String()) As Boolean
		On Error Resume Next
		Return Comprimi(archive, fileNames, ".dwg") AndAlso Comprimi(archive, fileNames, ".pntx")
	End Function


	''' <summary>
	''' Lists the extensions CheckFileZip verifies; .pntx and .rel are added by Comprimi but are not
	''' checked.
	''' </summary>
	Private Shared ExtDaSalvara() As String = {".txt", ".xml", ".csv", ".doc", ".docx", ".html", ".htm", ".js", ".css", ".jpg", ".png", ".bmp", ".dwg"}

#Region " Decomprimi "


	''' <summary>
	''' The default target is the zip path without its extension, e.g. C:\p\Casa.zip extracts to
	''' C:\p\Casa. Returns True once the tasks are started, not when they finish; callers use Wait,
	''' WaitAll or Finito.
	''' </summary>
	Public Shared Function Decomprimi(fileZip As String, Optional folderDoveDecomprimo As String = "") As Boolean
		On Error Resume Next

		If Not IO.File.Exists(fileZip) Then
			log.WriteMessage($"UNZIP KO! [{fileZip}]: non esiste", TraceEventType.Information)
			Return False
		End If
		If String.IsNullOrEmpty(folderDoveDecomprimo) Then folderDoveDecomprimo = IO.Path.Combine(IO.Path.GetDirectoryName(fileZip), IO.Path.GetFileNameWithoutExtension(fileZip))
		If Not IO.Directory.Exists(folderDoveDecomprimo) Then IO.Directory.CreateDirectory(folderDoveDecomprimo)

		' Token and flags are reset before the tasks exist, so a Wait issued right after this call
		' blocks.
		CancellationToken = New CancellationTokenSource()
		CoreFinito = False
		RisultatiFinito = False
		StampeFinito = False
		IGFinito = False
		AltroFinito = False
		ImmaginiFinito = False

		TaskCore = New Task(Sub() DecomprimiCore(fileZip, folderDoveDecomprimo), CancellationToken.Token)
		TaskRisultati = New Task(Sub() DecomprimiRisultati(fileZip, folderDoveDecomprimo), CancellationToken.Token)
		TaskStampe = New Task(Sub() DecomprimiStampe(fileZip, folderDoveDecomprimo), CancellationToken.Token)
		TaskIG = New Task(Sub() DecomprimiInputGrafico(fileZip, folderDoveDecomprimo), CancellationToken.Token)
		TaskAltro = New Task(Sub() DecomprimiAltro(fileZip, folderDoveDecomprimo), CancellationToken.Token)
		' The image archive, if present, is extracted into the folder given by
		' Programma.FolderTempImg rather than into the main target.
		If IO.File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(fileZip), IO.Path.GetFileNameWithoutExtension(fileZip) + ".ext")) Then
			TaskImmagini = New Task(Sub() DecomprimiImmagini(IO.Path.Combine(IO.Path.GetDirectoryName(fileZip), IO.Path.GetFileNameWithoutExtension(fileZip) + ".ext"), Programma.FolderTempImg(folderDoveDecomprimo, "")), CancellationToken.Token)
		End If

		TaskCore.Start()
		TaskRisultati.Start()
		TaskStampe.Start()
		TaskIG.Start()
		TaskAltro.Start()
		If Not IsNothing(TaskImmagini) Then TaskImmagini.Start()

		Return True
	End Function

	''' <summary>
	''' Each extraction task opens its own archive instance, so the parallel readers do not share
	''' one stream.
	''' </summary>
	Private Shared Sub DecomprimiCore(fileZip As String, folderDoveDecomprimo As String)
		Dim sw As Stopwatch = Stopwatch.StartNew
		Try
			Using zip As ZipArchive = ZipSystem.Apri(fileZip)
				For Each entry As ZipArchiveEntry In zip.Entries
					If CancellationToken.IsCancellationRequested Then Exit For
					If IsFile(E_ZIP.Core, entry.FullName) Then
						ZipSystem.DecomprimiSingoloFile(entry, folderDoveDecomprimo)
					End If
				Next
			End Using
			' Runs also when the loop stopped early because of cancellation.
			Termolog.CENED20.ClCENED_Plus_2_0.PulisciCartellaTemporaneaAvvio(folderDoveDecomprimo)

		Catch ex As Exception
			log.WriteException(ex)
		Finally
			CoreFinito = True
			sw.Stop()
		End Try
		' Logged after the Finally, using the size of the archive file in KB and the elapsed time.
		log.WriteMessage($"UNZIP core      [{fileZip}] {My.Computer.FileSystem.GetFileInfo(fileZip).Length / 1024:N2} KB, {sw.Elapsed.TotalMilliseconds:N0} ms", TraceEventType.Information)
	End Sub

	Private Shared Sub DecomprimiRisultati(fileZip As String, folderDoveDecomprimo As String)
		Dim sw As Stopwatch = Stopwatch.StartNew
		Try
			Using zip As ZipArchive = ZipSystem.Apri(fileZip)
				For Each entry As ZipArchiveEntry In zip.Entries
					If CancellationToken.IsCancellationRequested Then Exit For
					If IsFile(E_ZIP.Risultati, entry.FullName) Then
						ZipSystem.DecomprimiSingoloFile(entry, folderDoveDecomprimo)
					End If
				Next
			End Using

			' The chart PNGs are not deleted when extraction was cancelled.
			If CancellationToken.IsCancellationRequested Then Return

			' The leading "*" matches any prefix; only the top folder is searched.
			Dim foundFile() As String = IO.Directory.GetFiles(folderDoveDecomprimo, "*GraficoPrestazioniEnergetiche.png", IO.SearchOption.TopDirectoryOnly)
			Programma.EliminaFiles(foundFile)

			foundFile = IO.Directory.GetFiles(folderDoveDecomprimo, "*CertificazioneLineeGuida_Invernale.png", IO.SearchOption.TopDirectoryOnly)
			Programma.EliminaFiles(foundFile)

			foundFile = IO.Directory.GetFiles(folderDoveDecomprimo, "*CertificazioneLineeGuida_EPacs.png", IO.SearchOption.TopDirectoryOnly)
			Programma.EliminaFiles(foundFile)

			foundFile = IO.Directory.GetFiles(folderDoveDecomprimo, "*CertificazioneLineeGuida_EPgl.png", IO.SearchOption.TopDirectoryOnly)
			Programma.EliminaFiles(foundFile)

		Catch ex As Exception
			log.WriteException(ex)
		Finally
			RisultatiFinito = True
			sw.Stop()
		End Try
		log.WriteMessage($"UNZIP risultati [{fileZip}] {My.Computer.FileSystem.GetFileInfo(fileZip).Length / 1024:N2} KB, {sw.Elapsed.TotalMilliseconds:N0} ms", TraceEventType.Information)
	End Sub

	Private Shared Sub DecomprimiStampe(fileZip As String, folderDoveDecomprimo As String)
		Dim sw As Stopwatch = Stopwatch.StartNew
		Try
			Using zip As ZipArchive = ZipSystem.Apri(fileZip)
				For Each entry As ZipArchiveEntry In zip.Entries
					If CancellationToken.IsCancellationRequested Then Exit For
					If IsFile(E_ZIP.Stampe, entry.FullName) Then
						ZipSystem.DecomprimiSingoloFile(entry, folderDoveDecomprimo)
					End If
				Next
			End Using

		Catch ex As Exception
			log.WriteException(ex)
		Finally
			StampeFinito = True
			sw.Stop()
		End Try
		log.WriteMessage($"UNZIP stampa    [{fileZip}] {My.Computer.FileSystem.GetFileInfo(fileZip).Length / 1024:N2} KB, {sw.Elapsed.TotalMilliseconds:N0} ms", TraceEventType.Information)
	End Sub

	Private Shared Sub DecomprimiInputGrafico(fileZip As String, folderDoveDecomprimo As String)
		Dim sw As Stopwatch = Stopwatch.StartNew
		Try
			Using zip As ZipArchive = ZipSystem.Apri(fileZip)
				For Each entry As ZipArchiveEntry In zip.Entries
					If CancellationToken.IsCancellationRequested Then Exit For
					If IsFile(E_ZIP.IG, entry.FullName) Then
						ZipSystem.DecomprimiSingoloFile(entry, folderDoveDecomprimo)
					End If
				Next
			End Using
		Catch ex As Exception
			log.WriteException(ex)
		Finally
			IGFinito = True
			sw.Stop()
		End Try
		log.WriteMessage($"UNZIP IG        [{fileZip}] {My.Computer.FileSystem.GetFileInfo(fileZip).Length / 1024:N2} KB, {sw.Elapsed.TotalMilliseconds:N0} ms", TraceEventType.Information)
	End Sub

	''' <summary>
	''' Extracts every entry no other category claims, then turns the extracted BMP charts into PNG
	''' files and the "_sfasa" BMPs into JPG files.
	''' </summary>
	Private Shared Sub DecomprimiAltro(fileZip As String, folderDoveDecomprimo As String)

		Dim sw As Stopwatch = Stopwatch.StartNew
		Dim foundFiles() As String
		Dim imppix As Drawing.Image

		Try
			Using zip As ZipArchive = ZipSystem.Apri(fileZip)
				For Each entry As ZipArchiveEntry In zip.Entries
					If CancellationToken.IsCancellationRequested Then Exit For
					If IsFile(E_ZIP.Altro, entry.FullName) Then ZipSystem.DecomprimiSingoloFile(entry, folderDoveDecomprimo)
				Next
			End Using

			If CancellationToken.IsCancellationRequested Then Return

			' Risultati removes the chart PNGs it extracted, so the conversion starts only after it.
			Wait(E_ZIP.Risultati)

			' The four chart patterns are handled one after another; each matching BMP is loaded,
			' saved as PNG under the same name and then deleted.
			For ii = 1 To 4
				Select Case ii
					Case 1 : foundFiles = IO.Directory.GetFiles(folderDoveDecomprimo, "*CertificazioneLineeGuida_EPacs.bmp", IO.SearchOption.TopDirectoryOnly)
					Case 2 : foundFiles = IO.Directory.GetFiles(folderDoveDecomprimo, "*CertificazioneLineeGuida_EPgl.bmp", IO.SearchOption.TopDirectoryOnly)
					Case 3 : foundFiles = IO.Directory.GetFiles(folderDoveDecomprimo, "*CertificazioneLineeGuida_Invernale.bmp", IO.SearchOption.TopDirectoryOnly)
					Case 4 : foundFiles = IO.Directory.GetFiles(folderDoveDecomprimo, "*GraficoPrestazioniEnergetiche.bmp", IO.SearchOption.TopDirectoryOnly)
				End Select
				For hh = 0 To foundFiles.Length - 1
					imppix = Immagini.CaricaImmagine(foundFiles(hh))
					' Cutting the last three characters keeps the dot, e.g.
					' "X_GraficoPrestazioniEnergetiche.bmp" becomes
					' "X_GraficoPrestazioniEnergetiche.png".
					imppix.Save(foundFiles(hh).Substring(0, foundFiles(hh).Length - 3) & "png", ImageFormat.Png)
					' The image is disposed before the BMP is deleted.
					imppix.Dispose()
					IO.File.Delete(foundFiles(hh))
				Next
			Next

			' Files ending in _sfasa.bmp are passed to Immagini.ConvertiInJPG, and each BMP is
			' deleted once its conversion went through; a failed one keeps the image.
			foundFiles = IO.Directory.GetFiles(folderDoveDecomprimo, "*_sfasa.bmp", IO.SearchOption.TopDirectoryOnly)
			For j = 0 To foundFiles.Length - 1
				' Cleared before each call, so the test after it reflects only this conversion.
				Err.Clear()
				Immagini.ConvertiInJPG(foundFiles(j))
				If Err.Number = 0 Then IO.File.Delete(foundFiles(j))
			Next

		Catch ex As Exception
			log.WriteException(ex)
		Finally
			AltroFinito = True
			sw.Stop()
		End Try
		log.WriteMessage($"UNZIP altro     [{fileZip}] {My.Computer.FileSystem.GetFileInfo(fileZip).Length / 1024:N2} KB, {sw.Elapsed.TotalMilliseconds:N0} ms", TraceEventType.Information)
	End Sub

	''' <summary>
	''' Extracts every entry of the image archive without category filtering; its finished flag is
	''' set like the others but is not exposed through Finito.
	''' </summary>
	Private Shared Sub DecomprimiImmagini(fileZip As String, folderDoveDecomprimo As String)
		Dim sw As Stopwatch = Stopwatch.StartNew
		Try
			Using zip As ZipArchive = ZipSystem.Apri(fileZip)
				For Each entry As ZipArchiveEntry In zip.Entries
					If CancellationToken.IsCancellationRequested Then Exit For
					ZipSystem.DecomprimiSingoloFile(entry, folderDoveDecomprimo)
				Next
			End Using
		Catch ex As Exception
			log.WriteException(ex)
		Finally
			ImmaginiFinito = True
			sw.Stop()
		End Try
		log.WriteMessage($"UNZIP immagine  [{fileZip}] {My.Computer.FileSystem.GetFileInfo(fileZip).Length / 1024:N2} KB, {sw.Elapsed.TotalMilliseconds:N0} ms", TraceEventType.Information)
	End Sub

#End Region


End Class
