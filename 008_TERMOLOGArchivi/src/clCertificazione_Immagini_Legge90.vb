' Assigns a building a design energy class by comparing the non-renewable global energy value in a
' clCertificazione_OUTPUT against nine ascending threshold fields, then draws that class as a
' coloured arrow into a PNG in the temporary folder. The thresholds, the two building indicators
' and both class values round-trip through a compact custom XML form, and long tag names are
' accepted on reading. Thresholds must be filled, usually by ReadXml, before
' ParteRelativaAl_PROGETTO runs, because that call stores the results object, classifies, and only
' then renders. Nearly every method runs under On Error Resume Next, so a failing statement is
' skipped and the caller sees no exception.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

<Serializable>
Public Class clCertificazione_Immagini_Legge90
    Implements IXmlSerializable

    ''' <summary>
    ''' Supplies the value being classified, the certification GUID for the file name and the
    ''' diagnosis flag; set by the second constructor or by ParteRelativaAl_PROGETTO and read by
    ''' every later step.
    ''' </summary>
    Protected Risultati_SDF As clCertificazione_OUTPUT
    ''' <summary>
    ''' When True the image file name gains the "_DIAGNOSI_" marker; only the constructor taking a
    ''' results object copies it from Risultati_SDF.
    ''' </summary>
    Protected StoCalcolando_DIAGNOSI As Boolean = False
    Protected nomeFONT As String = ""
    ''' <summary>
    ''' Reused across drawing steps: each change of size or style disposes the current Font before
    ''' creating the next one.
    ''' </summary>
    Protected Font As System.Drawing.Font

    Public Indicatore_Fabbricato_Inverno As E_INDICATORE_PRESTAZIONI_ENERGETICHE
    Public Indicatore_Fabbricato_Estate As E_INDICATORE_PRESTAZIONI_ENERGETICHE

    Public Classe As E_CLASSE
    Public Classe_PRO As E_CLASSE

    ''' <summary>
    ''' Inclusive upper bounds checked in order from A4 to F, so they must rise for the bands to
    ''' make sense; anything above LimiteF is class G. A zero value is treated as unset and is not
    ''' written to XML.
    ''' </summary>
    Public LimiteA4 As Double
    Public LimiteA3 As Double
    Public LimiteA2 As Double
    Public LimiteA1 As Double
    Public LimiteB As Double
    Public LimiteC As Double
    Public LimiteD As Double
    Public LimiteE As Double
    Public LimiteF As Double

    Public ReadOnly Property GUID_Certificazione() As String
        Get
            Return Risultati_SDF.GUID_Certificazione
        End Get
    End Property

    ''' <summary>
    ''' Example: GUID "abc" with the diagnosis flag gives
    ''' "abc_DIAGNOSI_Certificazione_PrestazioneEnergeticaGlobale_PRO.png" under folderTemp, and
    ''' "abcCertificazione_PrestazioneEnergeticaGlobale_PRO.png" without it.
    ''' </summary>
    Public Shared Function OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_PRO(folderTemp As String, GUID_Certificazione As String, StoCalcolando_DIAGNOSI As Boolean) As String
        Return IO.Path.Combine(folderTemp, CStr(GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_PrestazioneEnergeticaGlobale_PRO.png"))
    End Function

#Region "COLORI"

    ''' <summary>
    ''' Fixed RGB fills per class, running from greens for the A classes through yellow and orange
    ''' to red for G.
    ''' </summary>
    Public Shared ReadOnly Property Colore_A4() As Color
        Get
            Return Color.FromArgb(53, 102, 50)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_A3() As Color
        Get
            Return Color.FromArgb(19, 101, 51)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_A2() As Color
        Get
            Return Color.FromArgb(29, 146, 70)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_A1() As Color
        Get
            Return Color.FromArgb(66, 182, 73)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_B() As Color
        Get
            Return Color.FromArgb(148, 195, 61)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_C() As Color
        Get
            Return Color.FromArgb(240, 234, 66)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_D() As Color
        Get
            Return Color.FromArgb(244, 187, 28)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_E() As Color
        Get
            Return Color.FromArgb(218, 109, 39)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_F() As Color
        Get
            Return Color.FromArgb(186, 79, 76)
        End Get
    End Property

    Public Shared ReadOnly Property Colore_G() As Color
        Get
            Return Color.FromArgb(236, 38, 38)
        End Get
    End Property

    ''' <summary>
    ''' A value outside A4..G matches no case, so the function returns the default, empty Color.
    ''' </summary>
    Public Shared Function Get_Colore_From_Classe(_Classe_ As E_CLASSE) As Color
        On Error Resume Next

        Select Case _Classe_
            Case E_CLASSE.A4
                Get_Colore_From_Classe = Colore_A4
            Case E_CLASSE.A3
                Get_Colore_From_Classe = Colore_A3
            Case E_CLASSE.A2
                Get_Colore_From_Classe = Colore_A2
            Case E_CLASSE.A1
                Get_Colore_From_Classe = Colore_A1
            Case E_CLASSE.B
                Get_Colore_From_Classe = Colore_B
            Case E_CLASSE.C
                Get_Colore_From_Classe = Colore_C
            Case E_CLASSE.D
                Get_Colore_From_Classe = Colore_D
            Case E_CLASSE.E
                Get_Colore_From_Classe = Colore_E
            Case E_CLASSE.F
                Get_Colore_From_Classe = Colore_F
            Case E_CLASSE.G
                Get_Colore_From_Classe = Colore_G
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Reads the Description attribute of the enum member through reflection, e.g. E_CLASSE.B gives
    ''' "B"; a member without the attribute falls back to its name.
    ''' </summary>
    Public Shared Function E_CLASSE_GetDescriptionFromEnum(EnumConstant As E_CLASSE) As String
        On Error Resume Next

        Dim Campo As FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim Attributi() As DescriptionAttribute = CType(Campo.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())

        If Attributi.Length > 0 Then
            E_CLASSE_GetDescriptionFromEnum = Attributi(0).Description
        Else
            E_CLASSE_GetDescriptionFromEnum = EnumConstant.ToString()
        End If
    End Function

#Region "PROGETTO"

    ''' <summary>
    ''' Order matters: the results object must be stored before classification reads its value, and
    ''' Classe_PRO must be set before the image picks its colour.
    ''' </summary>
    Public Sub ParteRelativaAl_PROGETTO(_Risultati_SDF As clCertificazione_OUTPUT)
        On Error Resume Next

        Risultati_SDF = _Risultati_SDF

        PrestazioneEnergeticaGlobale_PRO()
        CreaImmagine_PrestazioneEnergeticaGlobale_PRO()
    End Sub

    ''' <summary>
    ''' Draws on a 215 x 285 white canvas a "Se nuovi:" heading with a class-coloured arrow and
    ''' label, then a "Se esistenti:" heading with a second arrow filled in Colore_D and no label,
    ''' and saves it as PNG.
    ''' </summary>
    Private Sub CreaImmagine_PrestazioneEnergeticaGlobale_PRO()
        On Error Resume Next

        ' Refreshes the family name so that each later Font uses the preferred family or its
        ' fallback from Fonto.
        nomeFONT = Fonto().Name

        Dim Larghezza As Double = 215
        Dim Altezza As Double = 285

        ' The 24bpp format has no alpha channel, so Clear(Color.White) below gives an opaque
        ' background.
        Dim Bmp As New Bitmap(CInt(Larghezza), CInt(Altezza), PixelFormat.Format24bppRgb)
        Larghezza = Bmp.Size.Width
        Altezza = Bmp.Size.Height

        ' Text goes through this antialiased Graphics, while polygons are filled through the
        ' second one with default smoothing; both draw on the same bitmap.
        Dim GraficaTesto As Graphics = Graphics.FromImage(Bmp)
        GraficaTesto.SmoothingMode = SmoothingMode.AntiAlias

        Dim Testo As String = ""

        Dim Grafica As Graphics = Graphics.FromImage(Bmp)
        Grafica.Clear(Color.White)

        Dim Dimensione As SizeF

        Dim X0 As Integer = 5
        Dim Y0 As Integer = 5
        Dim LarghezzaFreccia As Integer = 180
        Dim Punta As Integer = 20
        Dim AltezzaFreccia As Integer = 90

        ' Edificio nuovo
        If Font IsNot Nothing Then Font.Dispose()
        Font = New System.Drawing.Font(nomeFONT, 12)
        ' The Font left over from an earlier call, if any, was disposed just above, so repeated
        ' calls do not hold several fonts.
        GraficaTesto.DrawString("Se nuovi:", Font, Brushes.Black, X0, Y0, New StringFormat())

        Y0 = Y0 + 30

        Dim ColoreClasse As Color = Get_Colore_From_Classe(Classe_PRO)
        Dim Pennello As New SolidBrush(ColoreClasse)

        ' With X0 = 5 and Y0 = 35 the arrow spans (5,35) to (185,125), its point reaching (205,80)
        ' and a notch cut in to (25,80).
        Dim PuntoAltoSx As New Point(X0, Y0)

        Dim PuntoAltoDx As New Point
        PuntoAltoDx.X = PuntoAltoSx.X + LarghezzaFreccia
        PuntoAltoDx.Y = PuntoAltoSx.Y

        Dim PuntaSx As New Point
        PuntaSx.X = PuntoAltoSx.X + Punta
        PuntaSx.Y = CInt(PuntoAltoSx.Y + AltezzaFreccia / 2)

        Dim PuntaDx As New Point
        PuntaDx.X = PuntoAltoDx.X + Punta
        PuntaDx.Y = CInt(PuntoAltoDx.Y + AltezzaFreccia / 2)

        Dim PuntoBassoSx As New Point
        PuntoBassoSx.X = PuntoAltoSx.X
        PuntoBassoSx.Y = PuntoAltoSx.Y + AltezzaFreccia

        Dim PuntoBassoDx As New Point
        PuntoBassoDx.X = PuntoAltoDx.X
        PuntoBassoDx.Y = PuntoAltoDx.Y + AltezzaFreccia

        ' Vertices go clockwise from top-left so FillPolygon draws an arrow pointing right with a
        ' notched tail.
        Dim Punti As Point() = {PuntoAltoSx, PuntoAltoDx, PuntaDx, PuntoBassoDx, PuntoBassoSx, PuntaSx}
        Grafica.FillPolygon(Pennello, Punti)

        ' The label's class comes from Risultati_SDF.Certificazione_Legge90.Classe_PRO and the
        ' colour from this instance's Classe_PRO; the value is formatted with two decimals and
        ' thousands separators.
        Testo = E_CLASSE_GetDescriptionFromEnum(Risultati_SDF.Certificazione_Legge90.Classe_PRO) & " (" & Format(Risultati_SDF.Ep_gl_Limite_nren_PRO, "#,##0.00") & " kWh/m²)"
        Dimensione = Grafica.MeasureString(Testo, Font)

        ' Centres the label between notch and point: for text 100 x 20 px, XTesto = 25 + 90 - 50 =
        ' 65 and YTesto = 80 - 10 = 70.
        Dim XInizio As Integer = PuntaSx.X
        Dim XFine As Integer = PuntaDx.X
        Dim YTesto As Integer = CInt(PuntaSx.Y - Dimensione.Height / 2)
        Dim XTesto As Integer = CInt(XInizio + (XFine - XInizio) / 2 - Dimensione.Width / 2)

        ' The size used for centring was measured with the regular font, and the label is then
        ' drawn bold.
        Font.Dispose()
        Font = New System.Drawing.Font(nomeFONT, 12, FontStyle.Bold)
        GraficaTesto.DrawString(Testo, Font, Brushes.Black, XTesto, YTesto, New StringFormat())

        Y0 = PuntoBassoSx.Y + 20

        ' Edificio esistente
        Font.Dispose()
        Font = New System.Drawing.Font(nomeFONT, 12)
        ' The heading sits at a fixed Y of 150, while Y0 is 145 at this point (bottom 125 plus
        ' 20).
        GraficaTesto.DrawString("Se esistenti:", Font, Brushes.Black, X0, 150, New StringFormat())

        ' The second arrow therefore spans Y 175 to 265 with its point at 220, inside the 285 px
        ' height.
        Y0 = Y0 + 30

        Pennello.Dispose()
        Pennello = New SolidBrush(Colore_D)

        PuntoAltoSx = New Point(X0, Y0)

        PuntoAltoDx = New Point
        PuntoAltoDx.X = PuntoAltoSx.X + LarghezzaFreccia
        PuntoAltoDx.Y = PuntoAltoSx.Y

        PuntaSx = New Point
        PuntaSx.X = PuntoAltoSx.X + Punta
        PuntaSx.Y = CInt(PuntoAltoSx.Y + AltezzaFreccia / 2)

        PuntaDx = New Point
        PuntaDx.X = PuntoAltoDx.X + Punta
        PuntaDx.Y = CInt(PuntoAltoDx.Y + AltezzaFreccia / 2)

        PuntoBassoSx = New Point
        PuntoBassoSx.X = PuntoAltoSx.X
        PuntoBassoSx.Y = PuntoAltoSx.Y + AltezzaFreccia

        PuntoBassoDx = New Point
        PuntoBassoDx.X = PuntoAltoDx.X
        PuntoBassoDx.Y = PuntoAltoDx.Y + AltezzaFreccia

        Dim PuntiEsistenti As Point() = {PuntoAltoSx, PuntoAltoDx, PuntaDx, PuntoBassoDx, PuntoBassoSx, PuntaSx}
        Grafica.FillPolygon(Pennello, PuntiEsistenti)

        ' Uses the shared naming function so code reading the image back can rebuild the same path
        ' from GUID and diagnosis flag.
        Dim NomeFile As String = OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_PRO(ClGlobal.folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        Bmp.Save(NomeFile, ImageFormat.Png)

        Pennello.Dispose()
        GraficaTesto.Dispose()
        Grafica.Dispose()
        Bmp.Dispose()
    End Sub

    Private Sub PrestazioneEnergeticaGlobale_PRO()
        On Error Resume Next

        ' Bands are half-open (lower, upper]: with LimiteA3 = 60 and LimiteA2 = 80 a value of 75
        ' is A2 and exactly 80 is still A2. With all limits at their zero default, any positive
        ' value falls through to G.
        If Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteA4 Then
            Classe_PRO = E_CLASSE.A4
        ElseIf Risultati_SDF.Ep_gl_Limite_nren_PRO > LimiteA4 And Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteA3 Then
            Classe_PRO = E_CLASSE.A3
        ElseIf Risultati_SDF.Ep_gl_Limite_nren_PRO > LimiteA3 And Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteA2 Then
            Classe_PRO = E_CLASSE.A2
        ElseIf Risultati_SDF.Ep_gl_Limite_nren_PRO > LimiteA2 And Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteA1 Then
            Classe_PRO = E_CLASSE.A1
        ElseIf Risultati_SDF.Ep_gl_Limite_nren_PRO > LimiteA1 And Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteB Then
            Classe_PRO = E_CLASSE.B
        ElseIf Risultati_SDF.Ep_gl_Limite_nren_PRO > LimiteB And Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteC Then
            Classe_PRO = E_CLASSE.C
        ElseIf Risultati_SDF.Ep_gl_Limite_nren_PRO > LimiteC And Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteD Then
            Classe_PRO = E_CLASSE.D
        ElseIf Risultati_SDF.Ep_gl_Limite_nren_PRO > LimiteD And Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteE Then
            Classe_PRO = E_CLASSE.E
        ElseIf Risultati_SDF.Ep_gl_Limite_nren_PRO > LimiteE And Risultati_SDF.Ep_gl_Limite_nren_PRO <= LimiteF Then
            Classe_PRO = E_CLASSE.F
        Else
            Classe_PRO = E_CLASSE.G
        End If
    End Sub

#End Region

#Region "XML"

    ''' <summary>
    ''' Reads only when positioned on the root "cli90" or the class name, then takes each child only
    ''' if it sits in this exact order. A child in an unexpected position is not consumed, so the
    ''' checks after it do not match and those fields keep their current values.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        On Error Resume Next

        If reader.Name = "cli90" OrElse reader.Name = "clCertificazione_Immagini_Legge90" Then
            reader.ReadStartElement()

            ' These elements are consumed and discarded only so that reading can move on to the
            ' fields that follow.
            If reader.Name = "Ep_invol_H" Then reader.ReadElementString("Ep_invol_H")
            If reader.Name = "Ep_invol_H_Limite" Then reader.ReadElementString("Ep_invol_H_Limite")
            ' Val parses the leading number of the text and CInt turns it into the indicator enum,
            ' e.g. " 1" gives Medio.
            If reader.Name = "IFI" OrElse reader.Name = "Indicatore_Fabbricato_Inverno" Then Indicatore_Fabbricato_Inverno = CInt(Val(reader.ReadElementString()))

            If reader.Name = "Ep_invol_C" Then reader.ReadElementString("Ep_invol_C")
            If reader.Name = "Ep_invol_C_Limite" Then reader.ReadElementString("Ep_invol_C_Limite")
            If reader.Name = "Yie" Then reader.ReadElementString("Yie")
            If reader.Name = "ASolEst_ASupUtile" Then reader.ReadElementString("ASolEst_ASupUtile")
            If reader.Name = "IFE" OrElse reader.Name = "Indicatore_Fabbricato_Estate" Then Indicatore_Fabbricato_Estate = CInt(Val(reader.ReadElementString()))

            If reader.Name = "Ep_gl_nren" Then reader.ReadElementString("Ep_gl_nren")
            If reader.Name = "Ep_gl_nren_Limite" Then reader.ReadElementString("Ep_gl_nren_Limite")

            ' Val always uses "." as the decimal separator, matching what Str writes, so " 45.5"
            ' reads back as 45.5 whatever the culture. A missing element leaves the limit at its
            ' current value.
            If reader.Name = "L4" OrElse reader.Name = "LimiteA4" Then LimiteA4 = Val(reader.ReadElementString())
            If reader.Name = "L3" OrElse reader.Name = "LimiteA3" Then LimiteA3 = Val(reader.ReadElementString())
            If reader.Name = "L2" OrElse reader.Name = "LimiteA2" Then LimiteA2 = Val(reader.ReadElementString())
            If reader.Name = "L1" OrElse reader.Name = "LimiteA1" Then LimiteA1 = Val(reader.ReadElementString())
            If reader.Name = "LB" OrElse reader.Name = "LimiteB" Then LimiteB = Val(reader.ReadElementString())
            If reader.Name = "LC" OrElse reader.Name = "LimiteC" Then LimiteC = Val(reader.ReadElementString())
            If reader.Name = "LD" OrElse reader.Name = "LimiteD" Then LimiteD = Val(reader.ReadElementString())
            If reader.Name = "LE" OrElse reader.Name = "LimiteE" Then LimiteE = Val(reader.ReadElementString())
            If reader.Name = "LF" OrElse reader.Name = "LimiteF" Then LimiteF = Val(reader.ReadElementString())

            ' Classes are stored as the integer of E_CLASSE, e.g. "4" reads back as B.
            If reader.Name = "c" OrElse reader.Name = "Classe" Then Classe = CInt(reader.ReadElementString())
            If reader.Name = "cp" OrElse reader.Name = "Classe_PRO" Then Classe_PRO = CInt(reader.ReadElementString())

            If reader.Name = "Eta_g_H_nren" Then reader.ReadElementString("Eta_g_H_nren")
            If reader.Name = "Eta_g_H_nren_Limite" Then reader.ReadElementString("Eta_g_H_nren_Limite")
            If reader.Name = "Indicatore_Impianto_Inverno" Then reader.ReadElementString("Indicatore_Impianto_Inverno")

            If reader.Name = "Eta_g_W_nren" Then reader.ReadElementString("Eta_g_W_nren")
            If reader.Name = "Eta_g_W_nren_Limite" Then reader.ReadElementString("Eta_g_W_nren_Limite")
            If reader.Name = "Indicatore_Impianto_ACS" Then reader.ReadElementString("Indicatore_Impianto_ACS")

            If reader.Name = "Eta_g_C_nren" Then reader.ReadElementString("Eta_g_C_nren")
            If reader.Name = "Eta_g_C_nren_Limite" Then reader.ReadElementString("Eta_g_C_nren_Limite")
            If reader.Name = "Indicatore_Impianto_Estate" Then reader.ReadElementString("Indicatore_Impianto_Estate")

            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes the short tag names only, in the order ReadXml expects.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("cli90")

        ' Str writes the enum's number with a leading space for non-negative values, e.g. Medio
        ' becomes " 1".
        writer.WriteElementString("IFI", Str(Indicatore_Fabbricato_Inverno))
        writer.WriteElementString("IFE", Str(Indicatore_Fabbricato_Estate))

        ' Zero limits are left out; reading a file without them leaves those fields at zero on a
        ' new instance, so the round trip is preserved.
        If LimiteA4 <> 0 Then writer.WriteElementString("L4", Str(LimiteA4))
        If LimiteA3 <> 0 Then writer.WriteElementString("L3", Str(LimiteA3))
        If LimiteA2 <> 0 Then writer.WriteElementString("L2", Str(LimiteA2))
        If LimiteA1 <> 0 Then writer.WriteElementString("L1", Str(LimiteA1))
        If LimiteB <> 0 Then writer.WriteElementString("LB", Str(LimiteB))
        If LimiteC <> 0 Then writer.WriteElementString("LC", Str(LimiteC))
        If LimiteD <> 0 Then writer.WriteElementString("LD", Str(LimiteD))
        If LimiteE <> 0 Then writer.WriteElementString("LE", Str(LimiteE))
        If LimiteF <> 0 Then writer.WriteElementString("LF", Str(LimiteF))

        ' Both classes are always written, so the stored integers depend on E_CLASSE keeping its
        ' numbering.
        writer.WriteElementString("c", CStr(CInt(Classe)))
        writer.WriteElementString("cp", CStr(CInt(Classe_PRO)))

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' The XML layout is defined entirely by ReadXml and WriteXml, so no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

#End Region

    ''' <summary>
    ''' Parameterless constructor needed by XmlSerializer; it leaves Risultati_SDF empty until
    ''' ParteRelativaAl_PROGETTO provides one.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies the diagnosis flag here so it is already set when the image file name is built later.
    ''' </summary>
    Public Sub New(_Risultati_SDF As clCertificazione_OUTPUT)
        On Error Resume Next

        Risultati_SDF = _Risultati_SDF
        StoCalcolando_DIAGNOSI = Risultati_SDF.StoCalcolando_DIAGNOSI

        nomeFONT = Fonto().Name
    End Sub

    ''' <summary>
    ''' GDI+ substitutes another family when the requested one is not installed, and the Font's Name
    ''' then differs, so a mismatch switches to Arial. Only the name is used by callers; the size 16
    ''' is not.
    ''' </summary>
    Private Shared Function Fonto() As System.Drawing.Font
        On Error Resume Next

        Dim NomePreferito As String = "Tw Cen MT"
        Dim NomeAlternativo As String = "Arial"

        Dim FontScelto As New System.Drawing.Font(NomePreferito, 16)
        If FontScelto.Name <> NomePreferito Then
            FontScelto = New System.Drawing.Font(NomeAlternativo, 16)
        End If

        Fonto = FontScelto
    End Function

    ''' <summary>
    ''' These integer values are what the "c" and "cp" XML elements store, so renumbering members
    ''' would change how saved files are read.
    ''' </summary>
    Public Enum E_CLASSE As Integer
        <Description("A4")> A4 = 0
        <Description("A3")> A3 = 1
        <Description("A2")> A2 = 2
        <Description("A1")> A1 = 3
        <Description("B")> B = 4
        <Description("C")> C = 5
        <Description("D")> D = 6
        <Description("E")> E = 7
        <Description("F")> F = 8
        <Description("G")> G = 9
    End Enum

    ''' <summary>
    ''' Stored as numbers in the "IFI" and "IFE" elements, e.g. Basso is written as " 2".
    ''' </summary>
    Public Enum E_INDICATORE_PRESTAZIONI_ENERGETICHE As Integer
        Alto = 0
        Medio = 1
        Basso = 2
    End Enum

End Class
