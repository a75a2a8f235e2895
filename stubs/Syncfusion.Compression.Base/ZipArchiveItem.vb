' Stand-in for Syncfusion.Compression.Zip.ZipArchiveItem: one entry of a zip archive, its name, data and attributes.
Namespace Syncfusion.Compression.Zip
    Public Class ZipArchiveItem
        Implements IDisposable

        Public Property ItemName As String
        ''' <summary>For items read from a file, a MemoryStream at position 0; for added items, the stream given.</summary>
        Public Property DataStream As System.IO.Stream
        Public Property ExternalAttributes As System.IO.FileAttributes
        Friend CloseStream As Boolean

        Public Sub New(name As String, data As System.IO.Stream, closeStream As Boolean, attributes As System.IO.FileAttributes)
            ItemName = name
            DataStream = data
            Me.CloseStream = closeStream
            ExternalAttributes = attributes
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If CloseStream AndAlso DataStream IsNot Nothing Then DataStream.Dispose()
        End Sub
    End Class
End Namespace
