' Supplies shared fonts and is never instantiated. Segoe UI fonts are built on first request and
' cached in one dictionary, keyed by style, size and unit, so later requests return the same Font
' instance; disposing a returned font would leave a disposed object in the cache. Four fonts
' stored in the program's resources are handled separately. On first access they are written as
' .ttf files into Programma.Folder_INI(), then loaded into a shared PrivateFontCollection. Their
' families are then found by name, with GenericSansSerif when a name is not found.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO.File
Imports System.Drawing.Font

Public Class clFont

    Private Const FontFamilyStandard As String = "SEGOE UI"
    Private Const FontFamilySemiBold As String = "SEGOE UI Semibold"
    Private Const Swis721_Lt_BT = "Swis721 Lt BT"
    Private Const Swis721_BT = "Swis721 BT"
    Private Const HandelGothic_BT = "HandelGothic BT"
    Private Const HandelGothic_Lt = "HandelGotDLig"

    ''' <summary>
    ''' Stays Nothing until the first embedded family is requested through FontCollection.
    ''' </summary>
    Private Shared Pfc As PrivateFontCollection

    ''' <summary>
    ''' The private constructor prevents instances; every member is Shared.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared ReadOnly Property FontStandard(ByVal size As Single, Optional ByVal pixel As Boolean = False) As Font
        Get
            Dim key As String = GetKeyFont("Regular", size, pixel)
            ' The cache is created lazily and shared by FontStandard, FontBold and FontSemiBold.
            ' The style prefix in each key keeps their entries apart.
            If IsNothing(dictFont) Then dictFont = New Dictionary(Of String, Font)
            If Not dictFont.ContainsKey(key) Then dictFont.Add(key, GetFont(FontFamilyStandard, size, pixel, False))
            Return dictFont.Item(key)
        End Get
    End Property

    Private Shared dictFont As Dictionary(Of String, Font)

    Public Shared ReadOnly Property FontBold(ByVal size As Single, Optional ByVal pixel As Boolean = False) As Font
        Get
            Dim key As String = GetKeyFont("Bold", size, pixel)
            If IsNothing(dictFont) Then dictFont = New Dictionary(Of String, Font)
            If Not dictFont.ContainsKey(key) Then dictFont.Add(key, GetFont(FontFamilyStandard, size, pixel, True))
            Return dictFont.Item(key)
        End Get
    End Property

    Public Shared ReadOnly Property FontSemiBold(ByVal size As Single, Optional ByVal pixel As Boolean = False) As Font
        Get
            Dim key As String = GetKeyFont("Semibold", size, pixel)
            If IsNothing(dictFont) Then dictFont = New Dictionary(Of String, Font)
            ' The semibold family is also requested with FontStyle.Bold, because GetFont is passed
            ' bold True.
            If Not dictFont.ContainsKey(key) Then dictFont.Add(key, GetFont(FontFamilySemiBold, size, pixel, True))
            Return dictFont.Item(key)
        End Get
    End Property

    Private Shared Function GetFont(family As String, size As Single, pixel As Boolean, bold As Boolean) As Font
        On Error Resume Next

        ' The unit is Point unless pixel is True. Only Regular and Bold styles are produced.
        Dim tipoUnita As GraphicsUnit = GraphicsUnit.Point
        If pixel = True Then tipoUnita = GraphicsUnit.Pixel

        Dim tipoGrassetto As FontStyle = FontStyle.Regular
        If bold = True Then tipoGrassetto = FontStyle.Bold

        ' A non-positive size makes the Font constructor throw. The error is skipped, the function
        ' returns Nothing, and Nothing is what gets cached.
        Return New Font(family, size, tipoGrassetto, tipoUnita)
    End Function

    Private Shared Function GetKeyFont(radice As String, size As Single, pixel As Boolean)
        On Error Resume Next
        ' Str keeps a leading space for non-negative numbers, so size 9 gives "Regular_ 9", or
        ' "Regular_ 9px" with pixel True. Sizes 9 and 9.0 produce the same key.
        Dim key As String = String.Format("{0}_{1}", radice, Str(size))
        If pixel Then key += "px"
        Return key
    End Function

    Private Shared ReadOnly Property FontCollection As PrivateFontCollection
        Get
            ' The first access loads all four embedded fonts; later accesses reuse the same
            ' collection.
            If IsNothing(Pfc) Then CaricaFont()
            Return Pfc
        End Get
    End Property

    Public Shared ReadOnly Property Swis_Lt_BT As FontFamily
        Get
            Return GetFont(Swis721_Lt_BT)
        End Get
    End Property

    Public Shared ReadOnly Property Swis_BT As FontFamily
        Get
            Return GetFont(Swis721_BT)
        End Get
    End Property

    Public Shared ReadOnly Property HandelGot_BT As FontFamily
        Get
            Return GetFont(HandelGothic_BT)
        End Get
    End Property

    Public Shared ReadOnly Property HandelGot_Lt As FontFamily
        Get
            Return GetFont(HandelGothic_Lt)
        End Get
    End Property

    Private Shared ReadOnly Property FontFilename(fontName As String) As String
        Get
            ' For example, Swis721_BT maps to "Swis721 BT.ttf" inside Programma.Folder_INI().
            Return System.IO.Path.Combine(Programma.Folder_INI(), fontName & ".ttf")
        End Get
    End Property

    ''' <summary>
    ''' Each font is saved to disk before AddFontFile registers it, because the file must exist
    ''' first. Errors are skipped, so a font that fails to write or load is just missing from the
    ''' collection.
    ''' </summary>
    Private Shared Sub CaricaFont()
        On Error Resume Next
        Pfc = New PrivateFontCollection
        SalvaFont(My.Resources.Swiss721LightBT, Swis721_Lt_BT)
        Pfc.AddFontFile(FontFilename(Swis721_Lt_BT))
        SalvaFont(My.Resources.Swiss721BT, Swis721_BT)
        Pfc.AddFontFile(FontFilename(Swis721_BT))
        SalvaFont(My.Resources.HandgotBT, HandelGothic_BT)
        Pfc.AddFontFile(FontFilename(HandelGothic_BT))
        SalvaFont(My.Resources.HandgotLight, HandelGothic_Lt)
        Pfc.AddFontFile(FontFilename(HandelGothic_Lt))
    End Sub

    Private Shared Sub SalvaFont(fontByte As Byte(), fontName As String)
        On Error Resume Next
        Dim FilePath As String = FontFilename(fontName)

        ' A file that already exists is left as is, so each resource is written only once per
        ' folder.
        If Exists(FilePath) Then Exit Sub

        WriteAllBytes(FilePath, fontByte)
    End Sub

    ''' <summary>
    ''' This is a linear search by the family name the font file reports. A constant that doesn't
    ''' match that name always gives GenericSansSerif.
    ''' </summary>
    Private Shared Function GetFont(fontName As String) As FontFamily
        On Error Resume Next
        For Each fnt As FontFamily In FontCollection.Families
            If fnt.Name = fontName Then Return fnt
        Next
        Return FontFamily.GenericSansSerif
    End Function

End Class
