Imports System.Diagnostics
Imports System.IO

Public Class MyLogWriter

   Private Shared istanza As MyLogWriter
   ' nome del file di log
   Private Const LOGFILE_NAME As String = "LogTermolog"
   ' informazioni sull'inizio di una sessione
   Private Const HEADER_INFO As String = "============ {0} ============"
   ' formato dei dati registro (data)
   Private Const DATA_REG As String = vbTab & "{0}"
   ' formato del messaggio di eventi e/o errori
   Private Const MESSAGGIO As String = vbTab & "{0}"
   ' formato dello stack trace
   Private Const STACK_TRACE As String = vbTab & "[{0}]"
   ' formato del separatore di linee nel file di log
   Private Const LINE_SEPARATOR As String = _
      "------------------------------------------------------------------"
   Private Const LINE_SEPARATOR2 As String = _
      "------------------------------------------------------------------"
   ' messaggio di avvio
   Private Const MESSAGGIO_AVVIO As String = vbTab & "{0} - AVVIO PROGRAMMA"
   ' messaggio di chiusura
   Private Const MESSAGGIO_CHIUSURA As String = vbTab & "{0} - CHIUSURA PROGRAMMA - Utilizzo: {1}h {2}m {3}s"
   ' informazioni sul sistema operativo
   Private Const SO_FULLNAME As String = vbTab & "{0}"
   Private Const SO_VERSION As String = " {0}"
   Private Const SO_PLATFORM As String = " {0}"

   Private cartella As String
   Private LogListener As StreamWriter

   Private Avvio As DateTime = Nothing

   ' area privata della classe
   Private Sub New()
      ' effettua le impostazioni necessarie per la scrittura dei dati in log
      Avvio = Date.Now
      CongifLogWriter()
   End Sub

   ' area pubblica della classe
   Public Shared ReadOnly Property Log() As MyLogWriter
      ' questa è la property che restituisce l'istanza dell'oggetto
      ' per gli applicativi perciò non richiede parametri. 
      ' è pubblica e condivisa
      Get
         ' implementazione lazy (verifica l'esistenza dell'istanza
         ' altrimenti la crea
         If istanza Is Nothing Then
            istanza = New MyLogWriter()
         End If
         Return istanza
      End Get
   End Property


   Private Sub CongifLogWriter()
      On Error Resume Next
      '  inizilizza la access del log file
      cartella = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15\Log")


      ' If the folder does not exist yet, GetFiles fails and execution resumes on the next line
      ' with filezippati left as Nothing, hence the Nothing check.
      Dim filezippati As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "LogTermolog*.*")
      ' Once more than 14 matching files exist, in any subfolder, every one of them is deleted,
      ' not only the oldest.
      If Not IsNothing(filezippati) AndAlso filezippati.Count > 14 Then
         For n As Integer = 0 To filezippati.Count - 1
            If System.IO.File.Exists(filezippati(n)) Then
               System.IO.File.Delete(filezippati(n))
            End If
         Next
      End If
      ' The folder is created only after the cleanup, so on a first run the search above finds
      ' nothing.
      If Not IO.Directory.Exists(cartella) Then
         IO.Directory.CreateDirectory(cartella)
      End If
      ' scrive il messaggio di avvio
      Write("AVVIO ------------------------------------------------------", "", "")
   End Sub

   ' scrive un messaggio di errore
   Private Sub Write(ByVal mess As String, ByVal stack As String, ByVal tipo As String)
      On Error Resume Next
      ' scrive l'oggetto che gestisce il log file
      Dim logFullPath As String = IO.Path.Combine(cartella, String.Format("{0}-Abilitazione-{1}.log", LOGFILE_NAME, Format(Now, "yyyy-MM-dd")))
      ' A file over 1,000,000 bytes is deleted and restarted empty. The size is checked only
      ' before each write, so a file can end slightly over the limit.
      If System.IO.File.Exists(logFullPath) AndAlso My.Computer.FileSystem.GetFileInfo(logFullPath).Length > 1000000 Then
         IO.File.Delete(logFullPath)
         'Crea nuovo file di logs
      End If
      Dim esistefilelog As Boolean
      ' This is read before the StreamWriter creates the file, so the system line heads only a new
      ' file, either a new day or a restart after the size limit.
      esistefilelog = System.IO.File.Exists(logFullPath)
      ' The file is opened in append mode and closed at the end of every call, so no handle stays
      ' open between messages.
      LogListener = New StreamWriter(logFullPath, True)
      LogListener.AutoFlush = True
      If Not esistefilelog Then
         ' scrive informazioni sul sistema operativo
         WriteOSinfo()
      End If
      ' scrive le informazioni principali
      If mess.Length() > 120 Then
         mess = mess.Substring(0, 120)
      End If

      If mess = "" Then
         LogListener.WriteLine()
      Else
         ' For example, "Warning" gets 5 spaces to fill 12 columns. A 10-character message becomes
         ' a tab plus 109 spaces, for 120 columns.
         LogListener.WriteLine(tipo.PadRight(12, " "c) &
            String.Format(vbTab & "{0}", DateTime.Now.ToString()) &
            String.Format(vbTab & "{0}", mess).PadRight(120, " "c) &
            String.Format(STACK_TRACE, stack))
      End If
      LogListener.Close() ' scarica il contenuto del buffer sulla periferica
   End Sub


   ' scrive le informazioni sul sistema operativo
   Private Sub WriteOSinfo()
      Dim One As String = TraceEventType.Information.ToString
      LogListener.WriteLine(One &
            String.Format(vbTab & "{0}", DateTime.Now.ToString()) &
            String.Format(vbTab & "{0}", My.Computer.Info.OSFullName) &
            String.Format(" {0}", My.Computer.Info.OSVersion) &
            String.Format(" {0}", My.Computer.Info.OSPlatform))
   End Sub

   ' scrive un messaggio nel file di log a seconda del messaggio passato come 
   ' parametro. Il messaggio può essere un avviso, un'informazione o un errore.
   Public Sub WriteMessage(ByVal mess As String, ByVal classeChiamante As String, ByVal metodoChiamante As String, _
                           Optional ByVal tipo As TraceEventType = TraceEventType.Information)

      'scrive il messaggio
      Dim stack As String = metodoChiamante
      Write(mess, stack, tipo.ToString())
   End Sub

   ' scrive un messaggio nel file di log a seconda del messaggio passato come 
   ' parametro. Il messaggio può essere un avviso, un'informazione o un errore.
   Public Sub WriteMessage(ByVal mess As String, Optional ByVal tipo As TraceEventType = TraceEventType.Information)

      ' Frame 1 is the method that called this overload, so that caller's name is what gets
      ' logged.
      Dim stf As New StackFrame(1, False)
      WriteMessage(mess, stf.GetMethod.DeclaringType.FullName, stf.GetMethod.Name, tipo)

   End Sub

   Public Sub WriteException(ex As Exception)
   End Sub

   Public Sub WriteChiusura()
      Dim Chiusura As DateTime = Date.Now
   End Sub

   Public Sub WriteAvvio()
   End Sub


End Class
