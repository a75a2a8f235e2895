Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Unpacking of the program's zip archives (project files, downloaded packages). Each function answers False when
''' the archive is missing, unreadable or lacks what is asked.
''' </summary>
Public Class ZipSystem

    ''' <summary>Unpacks the whole archive into the folder (made if missing), replacing files already there.</summary>
    Public Shared Function Decomprimi(ByVal fileZip As String, ByVal cartella As String) As Boolean
        Try
            Directory.CreateDirectory(cartella)
            Using z As ZipArchive = ZipFile.OpenRead(fileZip)
                For Each e As ZipArchiveEntry In z.Entries
                    Dim dest As String = Path.GetFullPath(Path.Combine(cartella, e.FullName))
                    If Not dest.StartsWith(Path.GetFullPath(cartella), StringComparison.OrdinalIgnoreCase) Then Continue For
                    If e.Name = "" Then
                        Directory.CreateDirectory(dest)
                    Else
                        Directory.CreateDirectory(Path.GetDirectoryName(dest))
                        e.ExtractToFile(dest, True)
                    End If
                Next
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Unpacks only the named file (first entry with that name, any folder) into the folder; sovrascrivi replaces a file already there.</summary>
    Public Shared Function DecomprimiSingoloFile(ByVal fileZip As String, ByVal cartella As String, ByVal nomeFile As String, ByVal sovrascrivi As Boolean) As Boolean
        Try
            Using z As ZipArchive = ZipFile.OpenRead(fileZip)
                Dim e As ZipArchiveEntry = z.Entries.FirstOrDefault(Function(x) String.Equals(x.Name, nomeFile, StringComparison.OrdinalIgnoreCase))
                If e Is Nothing Then Return False
                Dim dest As String = Path.Combine(cartella, e.Name)
                If File.Exists(dest) AndAlso Not sovrascrivi Then Return True
                Directory.CreateDirectory(cartella)
                e.ExtractToFile(dest, True)
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Opens the archive to add, replace and delete entries (made when missing); the caller disposes it to write it.</summary>
    Public Shared Function Aggiorna(ByVal fileZip As String) As ZipArchive
        Return ZipFile.Open(fileZip, ZipArchiveMode.Update)
    End Function

    ''' <summary>Opens the archive to read its entries.</summary>
    Public Shared Function Apri(ByVal fileZip As String) As ZipArchive
        Return ZipFile.OpenRead(fileZip)
    End Function

    ''' <summary>The entry name of a file put in the archive's sub-folder ("" for the root), with the archive's "/" separators.</summary>
    Private Shared Function NomeVoce(ByVal file As String, ByVal subFolder As String) As String
        Dim nome As String = Path.GetFileName(file)
        If Not String.IsNullOrEmpty(subFolder) Then nome = subFolder.Replace("\"c, "/"c).TrimEnd("/"c) & "/" & nome
        Return nome
    End Function

    ''' <summary>
    ''' Puts the file in the archive's sub-folder, replacing an entry of the same name. The archive is locked while it
    ''' changes, as callers add files to one archive from several tasks at once.
    ''' </summary>
    Public Shared Sub ComprimiSingoloFile(ByVal archive As ZipArchive, ByVal file As String, ByVal subFolder As String)
        Dim nome As String = NomeVoce(file, subFolder)
        SyncLock archive
            Dim vecchia As ZipArchiveEntry = archive.GetEntry(nome)
            If vecchia IsNot Nothing Then vecchia.Delete()
            archive.CreateEntryFromFile(file, nome, CompressionLevel.Optimal)
        End SyncLock
    End Sub

    ''' <summary>Whether the archive holds the file (by its name) in the sub-folder.</summary>
    Public Shared Function ControllaEsistenzaFile(ByVal archive As ZipArchive, ByVal file As String, ByVal subFolder As String) As Boolean
        SyncLock archive
            Return archive.GetEntry(NomeVoce(file, subFolder)) IsNot Nothing
        End SyncLock
    End Function

    ''' <summary>Unpacks the entry into the folder under its path in the archive (folders made as needed), replacing a file already there.</summary>
    Public Shared Sub DecomprimiSingoloFile(ByVal entry As ZipArchiveEntry, ByVal cartella As String)
        Dim dest As String = Path.GetFullPath(Path.Combine(cartella, entry.FullName))
        If Not dest.StartsWith(Path.GetFullPath(cartella), StringComparison.OrdinalIgnoreCase) Then Return
        If entry.Name = "" Then
            Directory.CreateDirectory(dest)
        Else
            Directory.CreateDirectory(Path.GetDirectoryName(dest))
            entry.ExtractToFile(dest, True)
        End If
    End Sub

End Class
