' Stand-in for Syncfusion.Compression.CompressionLevel: the deflate level, 0 (store) to 9 (best).
Namespace Syncfusion.Compression
    Public Enum CompressionLevel
        NoCompression = 0
        BestSpeed = 1
        Normal = 6
        BestCompression = 9
    End Enum
End Namespace
