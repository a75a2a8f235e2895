''' <summary>
''' Writes the application log through the shared My.Application file log listener, reached through
''' one lazily created instance exposed as Log. Each write takes SyncWriter, writes its lines and
''' then closes the listener, so the file is not held open between entries. Contatore is a shared
''' stopwatch that starts with the instance and is read by WriteTiming. Avvio is set at construction
''' and feeds both the start banner and the run length shown at closing.
''' </summary>
Public Class LogWriter

    Private Const LOGFILE_NAME As String = "LogTermolog"
    Private Const HEADER_INFO As String = "============ {0} ============"
    Private Const DATA_REG As String = "  {0}"
    Private Const MESSAGGIO As String = "  {0}"
    Private Const STACK_TRACE As String = "  [{0}]"
    Private Const LINE_SEPARATOR As String = "------------------------------------------------------------------"
    Private Const LINE_SEPARATOR2 As String = "------------------------------------------------------------------"
    Private Const MESSAGGIO_AVVIO As String = "{0} - AVVIO PROGRAMMA"
    Private Const MESSAGGIO_CHIUSURA As String = "{0} - CHIUSURA PROGRAMMA - Utilizzo: {1}h {2}m {3}s"
    Private Const SO_FULLNAME As String = "  SO fullname: {0}"
    Private Const SO_VERSION As String = "  SO version: {0}"
    Private Const SO_PLATFORM As String = "  SO platform: {0}"
    Private Const SO_BIT As String = "  SO {0} bit"

    Public Shared Contatore As Stopwatch
    Private LogListener As Logging.FileLogTraceListener
    Private Avvio As Date = Date.MinValue
    Dim SyncWriter As Object

    Private Shared istanza As LogWriter
    Private Sub New()
        Avvio = Date.Now
        SyncWriter = New Object
        ConfigLogWriter()
    End Sub
    Public Shared ReadOnly Property Log As LogWriter
        Get
            ' The first access creates the instance and starts Contatore, so timings count from
            ' the first log call, not from program start.
            If istanza Is Nothing Then
                Contatore = System.Diagnostics.Stopwatch.StartNew()
                istanza = New LogWriter
            End If
            Return istanza
        End Get
    End Property
    Private Sub ConfigLogWriter()
        LogListener = My.Application.Log.DefaultFileLogWriter
        LogListener.Location = Logging.LogFileLocation.Custom
        ' Mono's file log writer does not make its folder, as a fresh user folder lacks it.
        IO.Directory.CreateDirectory(Programma.Folder_Log)
        LogListener.CustomLocation = Programma.Folder_Log
        LogListener.BaseFileName = LOGFILE_NAME
        ' A new file starts each week, and its name begins with LogTermolog, which is the pattern
        ' MostraLog searches for.
        LogListener.LogFileCreationSchedule = Logging.LogFileCreationScheduleOption.Weekly
        LogListener.Append = True
        LogListener.AutoFlush = True
    End Sub
    Private Sub Write(mess As String, stack As String, tipo As String)
        SyncLock SyncWriter
            ' Builds the line from tipo, the time in long-time format and the message. When a
            ' stack is given, the message is padded to 140 characters and the stack follows in
            ' brackets: tipo Info, message x and stack 1234-C.M give Info, the time, "  x" padded
            ' to 140, then "  [1234-C.M]".
            LogListener.WriteLine(tipo & " " & String.Format(DATA_REG, Date.Now.ToString("T")) & " " & IIf(String.IsNullOrEmpty(stack), String.Format(MESSAGGIO, mess), String.Format(MESSAGGIO, mess).PadRight(140, " ") & " " & String.Format(STACK_TRACE, stack)))
            ' 140 importante per allineamento in stringa con eccezioni
            LogListener.Close()
        End SyncLock
    End Sub
    Public Sub WriteMessage(mess As String, classeChiamante As String, metodoChiamante As String, Optional tipo As TraceEventType = TraceEventType.Information)
        ' The stack column holds the process id, the caller class and the method, as in
        ' 1234-MyForm.Load. Information entries get the label Info; other types get their enum
        ' name. Both are padded to six characters.
        Dim st As String = String.Format("{0}-{1}.{2}", ProcessId.ToString, classeChiamante, metodoChiamante)
        If tipo = TraceEventType.Information Then
            Write(mess, st, "Info".PadRight(6, " "))
        Else
            Write(mess, st, tipo.ToString.PadRight(6, " "))
        End If
    End Sub
    Public Sub WriteMessage(mess As String, Optional tipo As TraceEventType = TraceEventType.Information)
        ' Frame 1 is the method that called this overload, so its declaring type and name are
        ' logged without the caller passing them.
        Dim stack As New Diagnostics.StackFrame(1, False)
        WriteMessage(mess, stack.GetMethod.DeclaringType.FullName, stack.GetMethod.Name, tipo)
    End Sub
    Public Sub WriteException(ex As Exception)
        Write(ex.Message, ex.StackTrace, TraceEventType.Error.ToString)
    End Sub

    Public Sub WriteTiming(stringa As String, Optional restart As Boolean = False)
        ' Scrive in questo formato preciso per estrarre dati da file log
        On Error Resume Next
        ' An empty stack skips the padding. Elapsed milliseconds use N0, so 12345 prints with
        ' group separators. Restart makes the next reading measure from this point.
        Write("TIMING - " & stringa & " - " & Contatore.ElapsedMilliseconds.ToString("N0"), "", TraceEventType.Information.ToString)
        If restart Then Contatore.Restart()
    End Sub
    Public Sub WriteChiusura()
        SyncLock SyncWriter
            Dim fine As Date = Date.Now
            Dim delta As TimeSpan = fine.Subtract(Avvio)
            LogListener.WriteLine("")
            LogListener.WriteLine(LINE_SEPARATOR)
            ' Only the hours, minutes and seconds parts are shown. Hours excludes whole days, so a
            ' run of 1 day and 2 hours prints 2h.
            LogListener.WriteLine(String.Format(MESSAGGIO_CHIUSURA, fine.ToString, delta.Hours, delta.Minutes, delta.Seconds))
            LogListener.WriteLine(LINE_SEPARATOR2)
            LogListener.WriteLine("")
            LogListener.Close()
        End SyncLock
    End Sub
    Public Sub WriteAvvio()
        SyncLock SyncWriter
            LogListener.WriteLine(LINE_SEPARATOR)
            LogListener.WriteLine(String.Format(MESSAGGIO_AVVIO, Avvio.ToString))
            LogListener.WriteLine(LINE_SEPARATOR)
            LogListener.Close()
        End SyncLock
    End Sub

    Public Shared Sub MostraLog()
        On Error Resume Next
        ' Lists only top-level files that match the log base name. Keying them by last write time
        ' puts the newest file last.
        Dim FilesLogList As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Programma.Folder_Log(), FileIO.SearchOption.SearchTopLevelOnly, "LogTermolog*.log")
        Dim SortFiles As New SortedList(Of DateTime, String)
        For Each ss As String In FilesLogList
            SortFiles.Add(My.Computer.FileSystem.GetFileInfo(ss).LastWriteTime, ss)
        Next
        Dim ff As String = SortFiles.Values(SortFiles.Count - 1) ' ultimo file
        If IO.File.Exists(ff) Then
            Process.Start(ff)
        Else
            MsgBox(My.Resources.Non_esiste_nessun_file_log_da_, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    Private Shared _processId As Integer?
    Public Shared ReadOnly Property ProcessId As Integer
        Get
            If Not _processId.HasValue Then
                Using proc As Process = Process.GetCurrentProcess
                    _processId = proc.Id
                End Using
            End If
            Return _processId.Value
        End Get
    End Property


End Class
