' Stand-in for Syncfusion.Compression.Zip.ZipArchive: a list of items loaded from or saved to a zip file (SharpZipLib does the zip format).
Imports ICSharpCode.SharpZipLib.Zip

Namespace Syncfusion.Compression.Zip
    Public Class ZipArchive
        Implements IDisposable

        Private ReadOnly items As New List(Of ZipArchiveItem)

        Public Property DefaultCompressionLevel As Syncfusion.Compression.CompressionLevel = Syncfusion.Compression.CompressionLevel.Normal

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ZipArchiveItem
            Get
                Return items(index)
            End Get
        End Property

        ''' <summary>Reads every entry of the file into memory; the items found are added to the archive.</summary>
        Public Sub Open(fileName As String)
            Using zf As New ZipFile(fileName)
                For Each e As ZipEntry In zf
                    Dim ms As New System.IO.MemoryStream()
                    If e.IsFile Then
                        Using s = zf.GetInputStream(e)
                            s.CopyTo(ms)
                        End Using
                        ms.Position = 0
                    End If
                    Dim attr As System.IO.FileAttributes = CType(e.ExternalFileAttributes And &HFFFF, System.IO.FileAttributes)
                    If e.IsDirectory AndAlso (attr And System.IO.FileAttributes.Directory) = 0 Then attr = System.IO.FileAttributes.Directory
                    items.Add(New ZipArchiveItem(e.Name, ms, True, attr))
                Next
            End Using
        End Sub

        Public Function AddItem(itemName As String, data As System.IO.Stream, closeStream As Boolean, attributes As System.IO.FileAttributes) As ZipArchiveItem
            Dim it As New ZipArchiveItem(itemName, data, closeStream, attributes)
            items.Add(it)
            Return it
        End Function

        ''' <summary>Adds the file under its own name (without folders), read into memory now.</summary>
        Public Function AddFile(fileName As String) As ZipArchiveItem
            Dim ms As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(fileName))
            Return AddItem(System.IO.Path.GetFileName(fileName), ms, True, System.IO.File.GetAttributes(fileName))
        End Function

        Public Function AddDirectory(directoryName As String) As ZipArchiveItem
            Return AddItem(directoryName, Nothing, False, System.IO.FileAttributes.Directory)
        End Function

        ''' <summary>Index of the first item with that name (case-insensitive, / and \ alike), or -1.</summary>
        Public Function Find(itemName As String) As Integer
            Dim n = itemName.Replace("\"c, "/"c)
            For i = 0 To items.Count - 1
                If String.Equals(items(i).ItemName.Replace("\"c, "/"c), n, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Sub Save(fileName As String)
            Using fs = System.IO.File.Create(fileName)
                Using zos As New ZipOutputStream(fs)
                    zos.SetLevel(CInt(DefaultCompressionLevel))
                    For Each it In items
                        Dim isDir = (it.ExternalAttributes And System.IO.FileAttributes.Directory) <> 0
                        Dim name = it.ItemName
                        If isDir AndAlso Not name.EndsWith("/") Then name &= "/"
                        Dim ze As New ZipEntry(name) With {.DateTime = DateTime.Now, .ExternalFileAttributes = CInt(it.ExternalAttributes)}
                        zos.PutNextEntry(ze)
                        If Not isDir AndAlso it.DataStream IsNot Nothing Then
                            If it.DataStream.CanSeek Then it.DataStream.Position = 0
                            it.DataStream.CopyTo(zos)
                        End If
                        zos.CloseEntry()
                    Next
                    zos.Finish()
                End Using
            End Using
        End Sub

        Public Sub Close()
            For Each it In items
                it.Dispose()
            Next
            items.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class
End Namespace
