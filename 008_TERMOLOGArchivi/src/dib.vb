Imports System.Runtime.InteropServices

''' <summary> Turns a packed DIB in memory (as the clipboard and drag and drop give it) into a Bitmap. </summary>
Public Class dib

    ''' <summary> ptr points at the BITMAPINFOHEADER, followed by masks, colour table and pixels. </summary>
    Public Function WithHBitmap(ptr As IntPtr) As Drawing.Bitmap
        Dim headerSize As Integer = Marshal.ReadInt32(ptr, 0)
        Dim width As Integer = Marshal.ReadInt32(ptr, 4)
        Dim height As Integer = Marshal.ReadInt32(ptr, 8)
        Dim bitCount As Integer = Marshal.ReadInt16(ptr, 14)
        Dim compression As Integer = Marshal.ReadInt32(ptr, 16)
        Dim sizeImage As Integer = Marshal.ReadInt32(ptr, 20)
        Dim clrUsed As Integer = Marshal.ReadInt32(ptr, 32)
        If clrUsed = 0 AndAlso bitCount <= 8 Then clrUsed = 1 << bitCount
        Dim masks As Integer = If(compression = 3 AndAlso headerSize = 40, 12, 0)
        If sizeImage = 0 Then sizeImage = ((width * bitCount + 31) \ 32) * 4 * Math.Abs(height)
        Dim dibSize As Integer = headerSize + masks + clrUsed * 4 + sizeImage

        Dim file(14 + dibSize - 1) As Byte
        file(0) = AscW("B"c) : file(1) = AscW("M"c)
        BitConverter.GetBytes(file.Length).CopyTo(file, 2)
        BitConverter.GetBytes(14 + headerSize + masks + clrUsed * 4).CopyTo(file, 10)
        Marshal.Copy(ptr, file, 14, dibSize)
        Using ms As New IO.MemoryStream(file), img As Drawing.Image = Drawing.Image.FromStream(ms)
            Return New Drawing.Bitmap(img)
        End Using
    End Function

End Class
