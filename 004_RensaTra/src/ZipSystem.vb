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

End Class
