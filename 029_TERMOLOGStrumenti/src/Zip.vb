' Packs a working folder into a zip archive and unpacks zip archives into folders, using the
' Syncfusion ZipArchive class, and logs failures and timings through Log. Comprimi adds the
' folder's top-level files, then a fixed set of named subfolders (through AggiungiSottoCartella).
' It writes any IMG subfolder to a second archive with the ".ext" extension. Every opened
' FileStream is kept in a list and closed only after the archive has been saved. The extraction
' routines open the archive, write each chosen item's data stream to a file under the target
' folder, and then close and dispose the archive. Decomprimi resolves item paths through
' PercorsoInterno and skips any item whose path falls outside the target folder.
Imports System.IO
Imports Syncfusion.Compression.Zip
Imports LogWriter

Public Class Zip

  ''' <summary>
  ''' Returns True only when the file exists and Open raises no exception. A missing file gives
  ''' False, and an exception is logged and also gives False. The Finally block closes and disposes
  ''' the archive even after the early Return True.
  ''' </summary>
  Public Shared Function TestaArchivioCompresso(fileZip As String) As Boolean

    Dim archive2 As New ZipArchive

    Try
      If System.IO.File.Exists(fileZip) Then
        archive2.Open(fileZip)
        Return True
      End If

      Return False

    Catch ex As Exception
      Log.WriteException(ex)
      Return False
    Finally
      archive2.Close()
      archive2.Dispose()

    End Try

  End Function

  ''' <summary>
  ''' With Aggiungi True and an existing target, the file is added to that archive's current items.
  ''' Otherwise a new archive is built and saved over nomeFileZippato. Under On Error Resume Next a
  ''' failing statement is skipped and the next one still runs.
  ''' </summary>
  Public Shared Sub ComprimiSingoloFile(nomefileDaZippare As String, nomeFileZippato As String, Aggiungi As Boolean)
    On Error Resume Next

    Dim SyncArchive As New Syncfusion.Compression.Zip.ZipArchive
    If Aggiungi And File.Exists(nomeFileZippato) Then
      SyncArchive.Open(nomeFileZippato)
    End If
    SyncArchive.AddFile(nomefileDaZippare)
    SyncArchive.Save(nomeFileZippato)
    SyncArchive.Close()
    SyncArchive.Dispose()

  End Sub

  ''' <summary>
  ''' Returns True once the main archive is saved and False after any exception. In that case Nome
  ''' receives a carriage return plus the name of the last top-level file reached. esitoExt reports
  ''' the separate IMG archive only when an IMG folder exists; otherwise it keeps the caller's
  ''' value.
  ''' </summary>
  Public Shared Function Comprimi(Folder As String, filtro As String, fileZippato As String, Optional creareAuto As Boolean = True, Optional ByRef Nome As String = "", Optional ByVal BarraAvanzamento As System.Windows.Forms.ToolStripProgressBar = Nothing, Optional ByRef esitoExt As Boolean = False) As Boolean
    Dim nomeFile As String = ""
    ' Any aggetti_log.txt left in the source folder is deleted before the files are listed, so it
    ' cannot be packed.
    Dim LogPath As String = System.IO.Path.Combine(Folder, "aggetti_log.txt")
    If File.Exists(LogPath) = True Then IO.File.Delete(LogPath)

    Dim Cronometro = Stopwatch.StartNew

    Dim archive As New ZipArchive
    Dim archive2 As New ZipArchive

    Dim streams As New List(Of FileStream)
    ' A one-slot array is needed for the empty-Folder case, where filtro is read as the path of
    ' the single file to pack.
    Dim files() As IO.FileInfo = New IO.FileInfo(0) {}
    Try

      If Folder = "" Then
        files(0) = New FileInfo(filtro)
      Else
        Dim Folderinfofiltrato As New DirectoryInfo(Folder)
        files = Folderinfofiltrato.GetFiles(filtro)
      End If


      archive.DefaultCompressionLevel = Syncfusion.Compression.CompressionLevel.BestSpeed


      If BarraAvanzamento IsNot Nothing Then
        ' The maximum counts only the top-level files, and the subfolders added below do not
        ' advance the bar.
        BarraAvanzamento.Maximum = files.Length
        BarraAvanzamento.Value = 0
      End If


      ' Top-level files go in under their bare name. The stream stays open, because the archive is
      ' handed the stream itself and Save runs later.
      For Each file In files
        nomeFile = file.Name
        Dim fs = file.OpenRead()
        archive.AddItem(nomeFile, fs, False, file.Attributes)
        streams.Add(fs)
        If BarraAvanzamento IsNot Nothing Then BarraAvanzamento.Increment(1)
      Next

      Dim ContenutoD As String = System.IO.Path.Combine(Folder, "CENED")
      ' Each known subfolder is added one level deep with the same filter. The streams it opened
      ' are merged into the list that the Finally block closes.
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))


      ContenutoD = System.IO.Path.Combine(Folder, "Input")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))


      ContenutoD = System.IO.Path.Combine(Folder, "RisultatiXML")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))


      ContenutoD = System.IO.Path.Combine(Folder, "APE")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))


      ContenutoD = System.IO.Path.Combine(Folder, "screenShot")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))

      ContenutoD = System.IO.Path.Combine(Folder, "Confronta")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))

      ContenutoD = System.IO.Path.Combine(Folder, "Allegati")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))

      ContenutoD = System.IO.Path.Combine(Folder, "Compensi")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))

      ContenutoD = System.IO.Path.Combine(Folder, "DocumentazioneFotografica")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))


      ContenutoD = System.IO.Path.Combine(Folder, "archivi")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))

      ContenutoD = System.IO.Path.Combine(Folder, "script")
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))


      ' Both temporary folders are computed from Folder by Programma, and they are packed only if
      ' they exist at that moment.
      ContenutoD = Programma.Folder_Temp_Allegati(Folder)
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))

      ContenutoD = Programma.Folder_Temp_Stampe(Folder)
      If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))


      ' Scenario folders are probed by number, Scenario_1 through Scenario_10, and higher numbers
      ' are ignored.
      For i = 1 To 10 'Scenario
        ContenutoD = System.IO.Path.Combine(Folder, "Scenario_" & i.ToString)
        If IO.Directory.Exists(ContenutoD) Then streams.AddRange(AggiungiSottoCartella(archive, ContenutoD, filtro))
      Next

      ' The IMG part has its own Try, so a failure there is logged and sets esitoExt False but
      ' does not stop the main archive from being saved.
      Try

        ContenutoD = System.IO.Path.Combine(Folder, "IMG")
        If IO.Directory.Exists(ContenutoD) Then
          Dim FolderImg As New DirectoryInfo(ContenutoD)
          files = FolderImg.GetFiles(filtro)

          For Each file In files
            Dim fs = file.OpenRead()
            archive2.AddItem(file.Name, fs, False, file.Attributes)
            streams.Add(fs)
          Next
          ' The image archive sits beside the main one with the same base name, e.g.
          ' "C:\p\lavoro.zip" gives "C:\p\lavoro.ext".
          archive2.Save(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(fileZippato), System.IO.Path.GetFileNameWithoutExtension(fileZippato) & ".ext"))
          archive2.Close()
          archive2.Dispose()
          esitoExt = True
        End If

      Catch ex As Exception
        Log.WriteException(ex)

        esitoExt = False
      End Try


      ' Saving happens after all items are added, while every source stream in the list is still
      ' open.
      archive.Save(fileZippato)
      archive.Close()

      archive.Dispose()


      Return True
    Catch ex As Exception
      Log.WriteException(ex)
      Nome = vbCr & "Nome file: " & nomeFile

      archive.Close()
      archive.Dispose()


    Finally
      Cronometro.Stop()

      ' The source streams are released here on both success and failure, after Save has already
      ' run or failed.
      For Each item As FileStream In streams
        item.Close()
        item.Dispose()
      Next


      If File.Exists(fileZippato) Then
        ' The size is reported in KB with two decimals, e.g. a 2048-byte archive logs 2.00. A zip
        ' file left by an earlier run is also logged when this call failed.
        Log.WriteMessage(String.Format("ZIP [{0}] {1}KB {2}ms", Folder, (My.Computer.FileSystem.GetFileInfo(fileZippato).Length / 1024).ToString("N2"), Cronometro.Elapsed.TotalMilliseconds.ToString("N0")), TraceEventType.Information)
      End If

    End Try

    ' This line is reached only when the outer Catch handled an exception, because the success
    ' path returns True inside the Try.
    Return False
  End Function

  ''' <summary>
  ''' Extracts every item flat into one folder: item paths are cut to their file name, so same-named
  ''' items from different folders overwrite each other. An empty or missing fileZip does nothing,
  ''' and any exception is only logged.
  ''' </summary>
  Public Shared Sub Decomprimi2(folderDoveDecomprimo As String, Optional estensioneConPunto As String = ".zip", Optional fileZip As String = "", Optional elimina As Boolean = False, Optional rinomina As Boolean = False, Optional BarraAvanzamento As System.Windows.Forms.ProgressBar = Nothing)

    'decomprime tutto il contenuto dello zip nella cartella di lavoro
    Try
      If folderDoveDecomprimo = "" Then
        ' An empty folder is replaced by ".", so files are written to the current working
        ' directory.
        folderDoveDecomprimo = "."
      End If
      Dim archive As New ZipArchive()
      If File.Exists(fileZip) Then
        archive.Open(fileZip)
        Dim MostraProgressBar As Boolean
        If BarraAvanzamento IsNot Nothing And fileZip IsNot Nothing Then
          MostraProgressBar = True
          BarraAvanzamento.Maximum = archive.Count
        End If
        ' Crea directory locale per salvare, percorso item
        For i = 0 To archive.Count - 1
          Dim item = archive(i)
          ' GetFileName drops the item's internal folders, e.g. "docs/a.txt" is written as
          ' folderDoveDecomprimo\a.txt.
          Dim NomeCompleto = folderDoveDecomprimo & "\" & IO.Path.GetFileName(item.ItemName)
          Dim file As FileStream
          Try
            file = System.IO.File.Create(NomeCompleto)
          Catch ex As DirectoryNotFoundException
            ' The target folder is created only after a first Create fails with
            ' DirectoryNotFoundException, and then the Create is retried once.
            System.IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(NomeCompleto))
            file = System.IO.File.Create(NomeCompleto)
          End Try

          ' A VB array bound of 2048 gives 2049 bytes. The loop copies chunks until Read returns
          ' 0.
          Dim bufferByte(2048) As Byte
          Dim read As Int32

          If item.DataStream IsNot Nothing Then
            Try
              Do
                read = item.DataStream.Read(bufferByte, 0, bufferByte.Length)
                If read > 0 Then
                  file.Write(bufferByte, 0, read)
                Else
                  Exit Do
                End If
              Loop
            Catch ex As Exception
              ' The rethrow leaves this item's loop after Finally closes the output file, and the
              ' outer Catch logs it and stops the extraction.
              Throw
            Finally
              file.Close()
              file.Dispose()
            End Try

          Else
            file.Close()
            file.Dispose()
          End If
          If MostraProgressBar Then
            ' The bar advances by one per item, capped at Maximum. Refresh repaints it while this
            ' loop holds the UI thread.
            If BarraAvanzamento.Value < BarraAvanzamento.Maximum Then BarraAvanzamento.Value += 1
            BarraAvanzamento.Refresh()
          End If
        Next
        archive.Close()
        archive.Dispose()
        ' The archive is closed first so its file can be copied and deleted. rinomina makes an
        ' overwriting copy named "<zip>.Decompresso", and elimina then deletes the original.
        If rinomina Then File.Copy(fileZip, fileZip & ".Decompresso", True)
        If elimina Then File.Delete(fileZip)
      Else
        archive.Close()
        archive.Dispose()
      End If
    Catch ex As Exception
      Log.WriteException(ex)
    End Try

  End Sub


  ''' <summary>
  ''' Unlike Decomprimi2, this keeps the archive's folder structure under the target folder. It
  ''' returns False if any item or the whole extraction raised an error. A missing archive leaves
  ''' the flag unset, so the result is True while the log records the file as missing.
  ''' </summary>
  Public Shared Function Decomprimi(folderDoveDecomprimo As String, Optional estensioneConPunto As String = ".zip", Optional fileZip As String = "", Optional elimina As Boolean = False, Optional rinomina As Boolean = False, Optional BarraAvanzamento As System.Windows.Forms.ToolStripProgressBar = Nothing) As Boolean
    Dim erroredecompressione As Boolean
    Dim MostraProgressBar As Boolean
    Dim Cronometro = Stopwatch.StartNew

    Try

      'decomprime tutto il contenuto dello zip nella cartella di lavoro
      Try
        If folderDoveDecomprimo = "" Then
          folderDoveDecomprimo = "."
        End If
        Dim archive As New ZipArchive()
        Dim cicloAvanzamento As Integer = 10

        If File.Exists(fileZip) Then 'SomeDir & "\" & dir(_currentZipFile)
          archive.DefaultCompressionLevel = Syncfusion.Compression.CompressionLevel.BestSpeed
          archive.Open(fileZip)

          If BarraAvanzamento IsNot Nothing And fileZip IsNot Nothing Then
            MostraProgressBar = True
            BarraAvanzamento.Value = 0
            BarraAvanzamento.Maximum = archive.Count
          End If


          ' Crea directory locale per salvare, 'e il percorso dell'unzip e non i path dell'item
          For i = 0 To archive.Count - 1
            Dim item = archive(i)
            Select Case item.ExternalAttributes

              Case FileAttributes.Directory

              Case Else
                Continue For
            End Select
            ' Items whose resolved path leaves the target folder get Nothing here and are skipped.
            Dim Percorso = PercorsoInterno(folderDoveDecomprimo, item.ItemName)
            If Percorso Is Nothing Then Continue For
            If Not System.IO.Directory.Exists(Percorso) Then
              System.IO.Directory.CreateDirectory(Percorso)
            End If

          Next
          For i = 0 To archive.Count - 1
            Dim cartella As String = ""
            Dim item = archive(i)
            Dim NomeCompleto = PercorsoInterno(folderDoveDecomprimo, item.ItemName)
            If NomeCompleto Is Nothing Then
              item.Dispose()
              Continue For
            End If
            ' File items inside subfolders get their parent folder created here, since a folder
            ' may have no Directory entry of its own in the archive.
            If item.ItemName.Contains("/") OrElse item.ItemName.Contains("\") Then
              cartella = IO.Path.GetDirectoryName(NomeCompleto)
              If Not System.IO.Directory.Exists(cartella) Then
                System.IO.Directory.CreateDirectory(cartella)

              End If

            End If
            Select Case item.ExternalAttributes
              Case FileAttributes.Directory

              Case Else
                ' Items whose name starts with 11300 and ends in .txt are never extracted.
                If item.ItemName.StartsWith("11300") AndAlso item.ItemName.EndsWith(".txt") Then
                  '? stranamente non riesce a scriverlo, su POC, solo lui?
                  Continue For


                End If
                Try
                  '? ogni tanto legge file di un giga, con dimensione standard?
                  Dim stre As New FileStream(NomeCompleto, FileMode.Create, FileAccess.ReadWrite)
                  Try
                    ' A data stream of another type makes CType throw. The item is then logged and
                    ' the error flag set, leaving the file created empty.
                    Dim ms As MemoryStream = CType(item.DataStream, MemoryStream)

                    If ms IsNot Nothing Then
                      ms.WriteTo(stre)
                      ms.Dispose()
                    End If

                  Catch ex1 As Exception
                    erroredecompressione = True
                    Log.WriteException(ex1)

                  End Try
                  stre.Flush()
                  stre.Close()
                  stre.Dispose()
                Catch ex As Exception
                  erroredecompressione = True
                  Log.WriteException(ex)
                End Try
            End Select

            item.Dispose()
            If MostraProgressBar Then
              ' The counter runs 10 down to 0 over eleven items, then resets and adds 10. The bar
              ' therefore jumps by 10 every eleven items and is set to Maximum after the loop.
              If cicloAvanzamento > 0 Then
                cicloAvanzamento -= 1
              Else
                cicloAvanzamento = 10
                If BarraAvanzamento.Value < BarraAvanzamento.Maximum Then
                  BarraAvanzamento.Value += cicloAvanzamento

                End If
              End If
            End If
          Next
          If MostraProgressBar Then BarraAvanzamento.Value = BarraAvanzamento.Maximum


          archive.Close()
          archive.Dispose()
          If rinomina Then File.Copy(fileZip, fileZip & ".Decompresso", True)
          If elimina Then File.Delete(fileZip)
        Else
          archive.Close()
          archive.Dispose()

        End If
      Catch ex As Exception
        erroredecompressione = True
        Log.WriteException(ex)
      End Try
    Finally
      Cronometro.Stop()

    End Try
    ' The archive's existence is checked after elimina may have deleted it. A deleted archive
    ' therefore logs the "non esiste" message even after a successful extraction.
    If File.Exists(fileZip) Then


      Log.WriteMessage(String.Format("UNZIP [{0}] {1}KB {2}ms", fileZip, (My.Computer.FileSystem.GetFileInfo(fileZip).Length / 1024).ToString("N2"), Cronometro.Elapsed.TotalMilliseconds.ToString("N0")), TraceEventType.Information)
    Else
      Log.WriteMessage(String.Format("UNZIP KO! [{0}] perché non esiste", fileZip), TraceEventType.Information)

    End If
    Return Not erroredecompressione
  End Function

  ''' <summary>
  ''' Extracts only the item found by archive.Find under its bare file name. A missing archive or a
  ''' negative index writes nothing, and errors are logged.
  ''' </summary>
  Public Shared Sub DecomprimiSingoloFile(folderDoveDecomprimo As String, fileZip As String, nomeFileDaEstrarre As String)

    Dim archive As New ZipArchive()
    Try
      If folderDoveDecomprimo = "" Then
        folderDoveDecomprimo = "."
      End If
      If File.Exists(fileZip) Then 'SomeDir & "\" & dir(_currentZipFile)
        archive.Open(fileZip)
        Dim percorsoRelativo As String = ""

        ' Crea directory locale per salvare, 'e il percorso dell'unzip e non i path dell'item

        Dim NomeFile As String = ""
        ' A negative index means no item has that name, and nothing is written.
        Dim indice = archive.Find(nomeFileDaEstrarre)

        If indice >= 0 Then
          Dim item As Syncfusion.Compression.Zip.ZipArchiveItem = archive(indice)
          NomeFile = IO.Path.GetFileName(item.ItemName)


          Dim NomeCompleto = Path.Combine(folderDoveDecomprimo, NomeFile)
          Dim stre As New FileStream(NomeCompleto, FileMode.Create, FileAccess.ReadWrite)
          Try

            Dim ms As MemoryStream = CType(item.DataStream, MemoryStream)

            If ms IsNot Nothing Then
              ms.WriteTo(stre)
            End If
            stre.Flush()
          Finally
            stre.Close()
          End Try

        End If
      End If
    Catch ex As Exception
      Log.WriteException(ex)
    Finally
      archive.Close()
      archive.Dispose()
    End Try
  End Sub

  ''' <summary>
  ''' Strips one leading "*" and splits on ";", e.g. "*.xml;.pdf" gives ".xml" and ".pdf". The item
  ''' name is lowercased before matching, so an extension matches only if given in lowercase.
  ''' </summary>
  Public Shared Function DecomprimiFilesDaEstensione(folderDoveDecomprimo As String, fileZip As String, EstensioneDaEstrarre As String) As String

    Dim NomeFilePresuntoAttendibile As String = ""
    Dim archive As New ZipArchive()
    Try
      If folderDoveDecomprimo = "" Then
        folderDoveDecomprimo = "."
      End If
      If File.Exists(fileZip) Then 'SomeDir & "\" & dir(_currentZipFile)
        archive.Open(fileZip)

        ' Crea directory locale per salvare, 'e il percorso dell'unzip e non i path dell'item

        Dim NomeFile As String = ""
        Dim item As Syncfusion.Compression.Zip.ZipArchiveItem
        If EstensioneDaEstrarre.StartsWith("*") Then EstensioneDaEstrarre = EstensioneDaEstrarre.Substring(1)
        Dim Estensioni = EstensioneDaEstrarre.Split(";"c)
        For i0 As Integer = 0 To Estensioni.Length - 1
          EstensioneDaEstrarre = Estensioni(i0)
          ' Every matching item is written flat under its file name, so a later item with the same
          ' name overwrites an earlier one.
          For i As Integer = 0 To archive.Count - 1
            item = archive(i)
            If Not item.ItemName.ToLower.EndsWith(EstensioneDaEstrarre) Then
              Continue For
            End If

            NomeFile = IO.Path.GetFileName(item.ItemName)

            Dim NomeCompleto = Path.Combine(folderDoveDecomprimo, NomeFile)
            Dim stre As New FileStream(NomeCompleto, FileMode.Create, FileAccess.ReadWrite)
            Try
              Dim ms As MemoryStream = CType(item.DataStream, MemoryStream)

              If ms IsNot Nothing Then
                ms.WriteTo(stre)
              End If
              stre.Flush()
            Finally
              stre.Close()
            End Try

            ' vengono letti i file più vecchi, servono prendere il più nuovo
            If NomeFilePresuntoAttendibile = "" Then NomeFilePresuntoAttendibile = item.ItemName
          Next
        Next


      End If
    Catch ex As Exception
      Log.WriteException(ex)
    Finally
      archive.Close()
      archive.Dispose()
    End Try
    Return NomeFilePresuntoAttendibile
  End Function

  ''' <summary>
  ''' Names are looked up one by one, and names not present are skipped. An exception on one name is
  ''' caught outside the loop, so the names after it are not extracted.
  ''' </summary>
  Public Shared Sub DecomprimiListaFiles(folderDoveDecomprimo As String, fileZip As String, nomeFileDaEstrarre As List(Of String))

    Dim archive As New ZipArchive()
    Try
      If folderDoveDecomprimo = "" Then
        folderDoveDecomprimo = "."
      End If
      If File.Exists(fileZip) Then 'SomeDir & "\" & dir(_currentZipFile)
        archive.Open(fileZip)
        Dim percorsoRelativo As String = ""

        ' Crea directory locale per salvare, 'e il percorso dell'unzip e non i path dell'item

        Dim NomeFile As String = ""
        Dim item As Syncfusion.Compression.Zip.ZipArchiveItem


        For i0 As Integer = 0 To nomeFileDaEstrarre.Count - 1
          Dim indice = archive.Find(nomeFileDaEstrarre(i0))

          If indice >= 0 Then
            item = archive(indice)
            NomeFile = IO.Path.GetFileName(item.ItemName)


            Dim NomeCompleto = Path.Combine(folderDoveDecomprimo, NomeFile)
            Dim stre As New FileStream(NomeCompleto, FileMode.Create, FileAccess.ReadWrite)
            Try

              Dim ms As MemoryStream = CType(item.DataStream, MemoryStream)

              If ms IsNot Nothing Then
                ms.WriteTo(stre)
              End If
              stre.Flush()
            Finally
              stre.Close()
            End Try

          End If
        Next
      End If
    Catch ex As Exception
      Log.WriteException(ex)
    Finally
      archive.Close()
      archive.Dispose()
    End Try
  End Sub

  ''' <summary>
  ''' Always builds a new archive holding one file and saves it over nomeFileZippato. Failing
  ''' statements are skipped under On Error Resume Next.
  ''' </summary>
  Public Shared Sub Comprimi(nomefileDaZippare As String, nomeFileZippato As String)
    On Error Resume Next

    Dim SyncArchive As New Syncfusion.Compression.Zip.ZipArchive
    SyncArchive.AddFile(nomefileDaZippare)
    SyncArchive.Save(nomeFileZippato)
    SyncArchive.Close()
    SyncArchive.Dispose()

  End Sub

  ''' <summary>
  ''' Returns the full path of an item under cartellaBase, or Nothing when it resolves outside it.
  ''' For example, base "C:\out" with "a/b.txt" gives "C:\out\a\b.txt", while "..\x.txt" gives
  ''' "C:\x.txt" and returns Nothing.
  ''' </summary>
  Private Shared Function PercorsoInterno(cartellaBase As String, nomeElemento As String) As String
    Dim baseCompleta = Path.GetFullPath(cartellaBase)
    ' The trailing separator stops a sibling folder such as "C:\output" from passing the prefix
    ' test for "C:\out".
    If Not baseCompleta.EndsWith(Path.DirectorySeparatorChar.ToString()) Then baseCompleta &= Path.DirectorySeparatorChar
    Dim percorso = Path.GetFullPath(Path.Combine(baseCompleta, nomeElemento))
    ' The second test accepts an entry that resolves to the base folder itself, compared without
    ' the trailing separator.
    If percorso.StartsWith(baseCompleta, StringComparison.OrdinalIgnoreCase) OrElse
       String.Equals(percorso.TrimEnd(Path.DirectorySeparatorChar), baseCompleta.TrimEnd(Path.DirectorySeparatorChar), StringComparison.OrdinalIgnoreCase) Then
      Return percorso
    End If
    Return Nothing
  End Function

  ''' <summary>
  ''' Adds the folder's matching files one level deep under entries named "FolderName\file". It
  ''' returns their open streams, which the caller must close after saving.
  ''' </summary>
  Private Shared Function AggiungiSottoCartella(ByRef archive As Syncfusion.Compression.Zip.ZipArchive, folder As String, filtro As String) As List(Of IO.FileStream)
    Dim streams As New List(Of FileStream)
    If Not IO.Directory.Exists(folder) Then Return streams

    Dim FolderImg As New DirectoryInfo(folder)
    Try
      ' Only the folder's last name segment is used, so different parent paths with the same
      ' folder name map to the same entry prefix.
      archive.AddDirectory(FolderImg.Name)
      Dim files() As IO.FileInfo
      files = FolderImg.GetFiles(filtro)
      Dim nomeFile As String
      For Each file In files
        nomeFile = System.IO.Path.Combine(FolderImg.Name, file.Name)
        Dim fs = file.OpenRead()
        archive.AddItem(nomeFile, fs, False, file.Attributes)
        streams.Add(fs)
      Next
    Catch
      ' Streams opened before the failure are closed here, because the caller never receives this
      ' list when the exception is rethrown.
      For Each item As FileStream In streams
        item.Close()
      Next
      Throw
    End Try
    Return streams
  End Function

End Class
