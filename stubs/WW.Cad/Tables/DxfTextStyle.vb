' Stand-in for WW.Cad.Model.Tables.DxfTextStyle: a text style: name, font file, fixed height (0 = free) and slant.
Namespace WW.Cad.Model.Tables
    Public Class DxfTextStyle
        Public Property Name As String = "Standard"
        Public Property FontFilename As String = "arial.ttf"
        Public Property FixedHeight As Double
        Public Property ObliqueAngle As Double

        Public Sub New()
        End Sub

        Public Sub New(name As String, fontFilename As String)
            Me.Name = name
            Me.FontFilename = fontFilename
        End Sub

        ''' <summary>The font family name: the font file name without its extension (Arial for arial.ttf).</summary>
        Public ReadOnly Property FontFamily As String
            Get
                Dim n = System.IO.Path.GetFileNameWithoutExtension(If(FontFilename, ""))
                If n = "" Then Return "Arial"
                Return Char.ToUpperInvariant(n(0)) & n.Substring(1)
            End Get
        End Property
    End Class
End Namespace
