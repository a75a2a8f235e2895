' Part of the Syncfusion.Pdf stand-in: PDFsharp's font resolver on a machine without Windows fonts. A family is
' looked up among the TrueType files of the system's font folders by name (spaces ignored, bold/italic by the file
' name); one not found takes DejaVu Sans (DejaVu Sans Mono for the fixed-width families).
Imports PdfSharp.Fonts

Friend Class FontDiSistema
    Implements IFontResolver

    Private Shared ReadOnly cartelle() As String = {"/usr/share/fonts", "/usr/local/share/fonts"}
    Private ReadOnly files As New List(Of String)

    ''' <summary>Sets the resolver before PDFsharp makes its first font, unless it already has one or runs on Windows.</summary>
    Friend Shared Sub Installa()
        If GlobalFontSettings.FontResolver IsNot Nothing OrElse Environment.OSVersion.Platform = PlatformID.Win32NT Then Return
        GlobalFontSettings.FontResolver = New FontDiSistema
    End Sub

    Private Sub New()
        For Each c In cartelle
            If IO.Directory.Exists(c) Then files.AddRange(IO.Directory.GetFiles(c, "*.ttf", IO.SearchOption.AllDirectories))
        Next
    End Sub

    Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Dim nome = familyName.Replace(" ", "").ToLowerInvariant()
        Dim candidati = files.Where(Function(f) IO.Path.GetFileNameWithoutExtension(f).ToLowerInvariant().StartsWith(nome)).ToList()
        If candidati.Count = 0 Then
            Dim fisso = nome.Contains("courier") OrElse nome.Contains("mono") OrElse nome.Contains("consol")
            Dim ripiego = If(fisso, "dejavusansmono", "dejavusans")
            candidati = files.Where(Function(f) IO.Path.GetFileNameWithoutExtension(f).ToLowerInvariant().StartsWith(ripiego)).ToList()
            If Not fisso Then candidati = candidati.Where(Function(f) Not f.ToLowerInvariant().Contains("mono")).ToList()
        End If
        If candidati.Count = 0 Then candidati = files
        If candidati.Count = 0 Then Return Nothing
        Dim scelto = candidati.OrderBy(Function(f) Punteggio(f, bold, italic)).First()
        Return New FontResolverInfo(scelto)
    End Function

    ' 0 for the file whose style fits, more for each difference (bold, italic, other variants).
    Private Shared Function Punteggio(f As String, bold As Boolean, italic As Boolean) As Integer
        Dim n = IO.Path.GetFileNameWithoutExtension(f).ToLowerInvariant()
        Dim b = n.Contains("bold"), i = n.Contains("oblique") OrElse n.Contains("italic")
        Return If(b = bold, 0, 2) + If(i = italic, 0, 2) + If(n.Contains("condensed") OrElse n.Contains("extralight"), 1, 0)
    End Function

    Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
        Return IO.File.ReadAllBytes(faceName)
    End Function
End Class
