' Gives shared files a lock: a hidden file next to the target, holding this computer's name.
' Another instance that finds this lock treats the file as read-only. Call SetFile (or the
' constructor), then CreaFileLock, and EliminaFileLock when done. SetFile first releases any lock
' held for a previous file.
Imports System.IO
Public Class FileReadOnly

#Region " File Lock (per gestione File Read Only) "
    '*********************************************
    'CLASSE FILELOCK, PER LA GESTIONE DEI FILE 
    'IN CONDIVISIONE
    '**********************************************
    Private NomeFile As String
    Private InfoFileLock As System.IO.FileInfo

    Public Sub New()
    End Sub
    Public Sub New(ByVal filename As String)
        MyClass.New()
        SetFile(filename)
    End Sub
    Public ReadOnly Property NomeFileLock As String
        Get
            If String.IsNullOrEmpty(NomeFile) Then
                Return String.Empty
            Else
                ' For example, C:\dati\prova.tlg gives C:\dati\prova.tlg.lock in the same folder.
                Return NomeFile & ".lock"
            End If
        End Get
    End Property
    Public ReadOnly Property IsReadOnly As Boolean
        Get
            ' Read-only means a file is set but this instance holds no lock handle; with no file
            ' set it is False.
            Return ((Not String.IsNullOrEmpty(NomeFile)) AndAlso (InfoFileLock Is Nothing))
        End Get
    End Property
    Public ReadOnly Property IsMine As Boolean
        Get
            Return (AutoreLock = My.Computer.Name.Trim())
        End Get
    End Property
    Public ReadOnly Property AutoreLock As String
        Get
            If String.IsNullOrEmpty(NomeFile) OrElse (Not System.IO.File.Exists(NomeFileLock)) Then
                Return String.Empty
            Else
                Return System.IO.File.ReadAllText(NomeFileLock).Trim()
            End If
        End Get
    End Property
    Public Sub SetFile(ByVal filename As String)
        On Error Resume Next
        EliminaFileLock()

        NomeFile = filename
        ' An existing lock belongs to another instance, so InfoFileLock stays Nothing and the file
        ' counts as read-only.
        If String.IsNullOrEmpty(NomeFile) OrElse System.IO.File.Exists(NomeFileLock) Then Return
        InfoFileLock = New System.IO.FileInfo(NomeFileLock)
    End Sub
    Public Sub CreaFileLock()
        Try

            If (InfoFileLock Is Nothing) Then Return
            Dim fs As FileStream = Nothing
            Try
                ' CreateNew fails if the lock already exists, which catches another instance
                ' creating it after SetFile checked.
                fs = New FileStream(InfoFileLock.FullName, FileMode.CreateNew, FileAccess.Write)
            Catch
                ' Dropping the reference stops EliminaFileLock from deleting the other instance's
                ' lock; the rethrow is logged below.
                If File.Exists(InfoFileLock.FullName) Then InfoFileLock = Nothing
                Throw
            End Try
            Using sw As New StreamWriter(fs)
                ' AutoreLock reads this name back and IsMine compares it.
                sw.WriteLine(My.Computer.Name.Trim())
            End Using
            InfoFileLock.Attributes = InfoFileLock.Attributes Or System.IO.FileAttributes.Hidden
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Public Sub EliminaFileLock()
        Try

            If (InfoFileLock Is Nothing) Then Return
            InfoFileLock.Delete()
            InfoFileLock = Nothing
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
#End Region

End Class
