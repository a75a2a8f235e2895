' Stand-in for LOGICAL_Strumenti.Utility.Stringhe.Stringhe: an address joined with its house number; the height a text takes when wrapped to a width.
Namespace Utility.Stringhe
    Public Module Stringhe
        Public Function ComponiIndirizzo(indirizzo As String, civico As String) As String
            If String.IsNullOrWhiteSpace(civico) Then Return If(indirizzo, String.Empty).Trim()
            Return (If(indirizzo, String.Empty).Trim() & ", " & civico.Trim()).Trim(" "c, ","c)
        End Function

        Public Function Height(testo As String, font As System.Drawing.Font, larghezza As Integer, g As System.Drawing.Graphics) As Integer
            If g Is Nothing Then
                Using misura As Graphics = Graphics.FromImage(New Bitmap(1, 1))
                    Return Height(testo, font, larghezza, misura)
                End Using
            End If
            Return CInt(Math.Ceiling(g.MeasureString(If(testo, String.Empty), font, Math.Max(1, larghezza)).Height))
        End Function
    End Module
End Namespace
