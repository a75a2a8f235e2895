' Computes an energy class from the primary-energy totals held in a clCertificazione_OUTPUT object
' and stamps the results onto PNG template images, which it writes to the temporary folder.
' Certificazione first stores the construction year, the blower-door flag and N50. It then runs
' PrestazioneEnergeticaGlobale, which fills EPClasse, Classe and the airtightness-corrected
' EPClasseCorretto and ClasseCorretto, before any drawing routine runs, because the global image
' plots the corrected class. rigeneraTarga repeats only that calculation and its image. The shared
' name functions let other code find the same input templates and output files, and
' ReadXml/WriteXml round-trip the inputs and results in a compact XML form.
Imports System.IO
Imports LOGICAL.Archivio.Enumerazioni
Imports LOGICAL.ControlliBase
Imports TERMOLOG.Strumenti


''' <summary>
''' Implements IXmlSerializable by hand so the stored fields are written under one- to three-letter
''' element names; the parameterless constructor is what the XML serializer uses, and after that
''' path Risultati_SDF stays Nothing.
''' </summary>
<System.Serializable()>
Public Class clCertificazione_Immagini_Legge90_Trento
    Implements System.Xml.Serialization.IXmlSerializable
#Region "Variabili"
    ''' <summary>
    ''' Calculation results this object reads: energy totals, surfaces, volumes, the certification
    ''' GUID, the classification and the winter/summer indicators; it is set only by the constructor
    ''' that takes it.
    ''' </summary>
    Private Risultati_SDF As clCertificazione_OUTPUT

    ''' <summary>
    ''' Copied from the results at construction; when True every output file name gets a
    ''' "_DIAGNOSI_" marker, so diagnosis images sit beside the normal ones instead of overwriting
    ''' them.
    ''' </summary>
    Private StoCalcolando_DIAGNOSI As Boolean = False

#End Region
#Region "Funzioni Pubbliche"
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Chains to the empty constructor, then keeps the results object and its diagnosis flag;
    ''' Certificazione and rigeneraTarga both dereference Risultati_SDF, so this overload must be
    ''' the one used before calling them.
    ''' </summary>
    Sub New(_Risultati_SDF As clCertificazione_OUTPUT)
        Me.New

        Risultati_SDF = _Risultati_SDF

        StoCalcolando_DIAGNOSI = Risultati_SDF.StoCalcolando_DIAGNOSI
    End Sub
    Public Anno As Integer = 0
    Public BlowerTest As Boolean = False
    ''' <summary>
    ''' Measured air-change value from the blower-door test; it is private and exposed only through
    ''' N50_BlowerTest, which hides it when no test was made.
    ''' </summary>
    Private N50 As Single = 0
    Public Residenziale As Boolean = False
    ''' <summary>
    ''' NaN means "not computed": it stays NaN when the reference surface or volume is zero, and
    ''' CalcolaClasse maps NaN to class G.
    ''' </summary>
    Public EPClasse As Double = Double.NaN
    Public Classe As E_CLASSE = E_CLASSE.G

    ''' <summary>
    ''' Copy of EPClasse raised by the airtightness penalty, or NaN when a required test is missing
    ''' or fails outright; ClasseCorretto is the class actually drawn on the image.
    ''' </summary>
    Public EPClasseCorretto As Double = Double.NaN
    Public ClasseCorretto As E_CLASSE = E_CLASSE.G

    ''' <summary>
    ''' Entry point for a full run: it stores the test inputs, decides residential or not from the
    ''' results, computes both classes, then writes the global, winter/summer and services images in
    ''' that order; errors inside are skipped, so any step can leave an image unwritten.
    ''' </summary>
    Public Sub Certificazione(
                             _annoCostruzione As Integer,
                             blowerdoorTest As Boolean,
                             _n50 As Single)
        On Error Resume Next

        Anno = _annoCostruzione
        BlowerTest = blowerdoorTest
        N50 = _n50

        ' The residential flag selects both the EP formula (per net surface or per gross volume)
        ' and every template image, so it is refreshed here before anything else uses it.
        Residenziale = Risultati_SDF.E_Residenziale(True, True)

        PrestazioneEnergeticaGlobale()
        CreaImmagine_PrestazioneEnergeticaGlobale()

        CreaImmagine_Prestazione_Inverno_Estate()

        CreaImmagine_ServiziPresenti()

    End Sub
    ''' <summary>
    ''' Recomputes the classes and regenerates only the global-performance image, reusing the Anno,
    ''' BlowerTest and N50 already stored by Certificazione or ReadXml.
    ''' </summary>
    Public Sub rigeneraTarga()
        Residenziale = Risultati_SDF.E_Residenziale(True, True)

        PrestazioneEnergeticaGlobale()
        CreaImmagine_PrestazioneEnergeticaGlobale()

    End Sub
    Public ReadOnly Property GUID_Certificazione As String
        Get
            Return Risultati_SDF.GUID_Certificazione
        End Get
    End Property
    Public ReadOnly Property Classificazione As clProgetto.E_CLASSIFICAZIONE
        Get
            ' Returns E_1_1 when no results object is attached, which is the case after XML
            ' deserialization; BlowerDoorTest_Obbligatorio then treats the building as part of the
            ' first classification range.
            If Risultati_SDF Is Nothing Then Return clProgetto.E_CLASSIFICAZIONE.E_1_1

            Return Risultati_SDF.Classificazione
        End Get
    End Property
    Public ReadOnly Property N50_BlowerTest As Single
        Get
            ' NaN lets a caller tell "no test made" apart from a real measurement of 0.
            If BlowerTest Then
                Return N50
            Else
                Return Single.NaN
            End If
        End Get
    End Property
    ''' <summary>
    ''' Upper N50 limit for the current year and class, shown with one decimal; "N.C." is returned
    ''' when Get_N50_max gives 0, meaning no limit applies, e.g. class B or class A built up to
    ''' 2015.
    ''' </summary>
    Public ReadOnly Property N50lim_BlowerTest As String
        Get
            Dim N50max As Single = Get_N50_max(Anno, Classe)
            If N50max = 0 Then
                Return "N.C."
            Else
                Return N50max.ToString("N1")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same as N50lim_BlowerTest but for the higher threshold beyond which the corrected EP is
    ''' voided instead of penalized.
    ''' </summary>
    Public ReadOnly Property N50limPenalizzazione_BlowerTest As String
        Get
            Dim N50max As Single = Get_N50_max_penalizzazione(Anno, Classe)

            If N50max = 0 Then
                Return "N.C."
            Else
                Return N50max.ToString("N1")
            End If
        End Get
    End Property
    Public ReadOnly Property BlowerTest_Obbligatorio As Boolean
        Get
            ' Uses Classe, so it is meaningful only after PrestazioneEnergeticaGlobale has set the
            ' class for the current data.
            Return BlowerDoorTest_Obbligatorio(Anno, Classe, Classificazione)
        End Get
    End Property

    ''' <summary>
    ''' Template drawn when no value is available; nothing in this class loads it, it only builds
    ''' its path.
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO_TRENTO() As String
        Return Path.Combine(Programma.Folder_Eseguibile_Immagini(), "PrestazioneEnergeticaGlobaleTRENTO_NON_CALCOLATO.png")
    End Function

    ''' <summary>
    ''' Output path for the global-performance image, e.g. GUID "abc" with diagnosis on gives
    ''' "abc_DIAGNOSI_Certificazione_PrestazioneEnergeticaGlobale_TRENTO.png" inside folderTemp.
    ''' </summary>
    Public Shared Function OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_TRENTO(
                                                                                    folderTemp As String,
                                                                                    GUID_Certificazione As String,
                                                                                    StoCalcolando_DIAGNOSI As Boolean) As String
        Return Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_PrestazioneEnergeticaGlobale_TRENTO.png")
    End Function
    ''' <summary>
    ''' Picks one of four templates: residential or not, and a "_2022" variant used only when the
    ''' project's DataDIA is on or after a fixed cutoff date and the intervention type is new
    ''' construction or demolition and rebuild; the pixel positions used in
    ''' CreaImmagine_PrestazioneEnergeticaGlobale apply to whichever template is chosen.
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_TRENTO(residenziale As Boolean) As String
        If residenziale Then
            If ClGlobal.prog.DataDIA >= New Date(2022, 10, 1) AndAlso ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione Then
                Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "PrestazioneEnergeticaGlobaleTRENTO_E1_2022.png")
            Else
                Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "PrestazioneEnergeticaGlobaleTRENTO_E1.png")
            End If
        Else
            If ClGlobal.prog.DataDIA >= New Date(2022, 10, 1) AndAlso ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione Then
                Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "PrestazioneEnergeticaGlobaleTRENTO_Altro_2022.png")
            Else
                Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "PrestazioneEnergeticaGlobaleTRENTO_Altro.png")
            End If

        End If
    End Function


    ''' <summary>
    ''' Output file for the services grid, named with the same GUID and diagnosis-marker scheme as
    ''' the other images.
    ''' </summary>
    Public Shared Function OUTPUT_nomefileImmagine_ServiziPresenti_TRENTO(
                                                                           folderTemp As String,
                                                                           GUID_Certificazione As String,
                                                                           StoCalcolando_DIAGNOSI As Boolean) As String
        Return Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_ape_servizi_presenti_TRENTO.png")
    End Function
    Public Shared Function INPUT_nomefileImmagine_ServiziPresenti_TRENTO(residenziale As Boolean) As String
        If residenziale Then
            Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "ape_servizi_presenti_TRENTO_E1.png")
        Else
            Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "ape_servizi_presenti_TRENTO_Altro.png")
        End If
    End Function
    Public Shared Function OUTPUT_nomefileImmagine_PrestazioneInverno_TRENTO(
                                                                            folderTemp As String,
                                                                            GUID_Certificazione As String,
                                                                            StoCalcolando_DIAGNOSI As Boolean) As String
        Return Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_PrestazioneInverno_TRENTO.png")
    End Function
    Public Shared Function INPUT_nomefileImmagine_PrestazioneInverno_TRENTO(residenziale As Boolean) As String
        If residenziale Then
            Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "PrestazioneInvernoTRENTO_E1.png")
        Else
            Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "PrestazioneInvernoTRENTO_Altro.png")
        End If
    End Function


    Public Shared Function OUTPUT_nomefileImmagine_PrestazioneEstate_TRENTO(
                                                                               folderTemp As String,
                                                                               GUID_Certificazione As String,
                                                                           StoCalcolando_DIAGNOSI As Boolean) As String
        Return Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_PrestazioneEstate_TRENTO.png")
    End Function
    Public Shared Function INPUT_nomefileImmagine_PrestazioneEstate_TRENTO(residenziale As Boolean) As String
        If residenziale Then
            Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "PrestazioneEstateTRENTO_E1.png")
        Else
            Return Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), "PrestazioneEstateTRENTO_Altro.png")
        End If
    End Function

    ''' <summary>
    ''' Maps an EP value to a class by the first upper bound it does not exceed; bounds are
    ''' inclusive, so residential 60 gives B and 60.01 gives C+, and non-residential 20 gives C+.
    ''' The two scales differ because residential EP is per square metre and the other per cubic
    ''' metre.
    ''' </summary>
    Public Shared Function CalcolaClasse(
                                         ep As Double,
                                         residenziale As Boolean
                                         ) As E_CLASSE
        On Error Resume Next

        ' NaN fails every <= test anyway, but the explicit check makes "not computed" and "voided
        ' by blower test" land on G on purpose.
        If Double.IsNaN(ep) Then
            Return E_CLASSE.G
        End If

        If residenziale Then

            If ep <= 30 Then
                Return E_CLASSE.Apiu

            ElseIf ep <= 40 Then
                Return E_CLASSE.A

            ElseIf ep <= 50 Then
                Return E_CLASSE.Bpiu

            ElseIf ep <= 60 Then
                Return E_CLASSE.B

            ElseIf ep <= 80 Then
                Return E_CLASSE.Cpiu

            ElseIf ep <= 120 Then
                Return E_CLASSE.C

            ElseIf ep <= 180 Then
                Return E_CLASSE.D

            ElseIf ep <= 225 Then
                Return E_CLASSE.E

            ElseIf ep <= 270 Then
                Return E_CLASSE.F

            End If
            Return E_CLASSE.G
        Else

            If ep <= 9 Then
                Return E_CLASSE.Apiu

            ElseIf ep <= 11 Then
                Return E_CLASSE.A

            ElseIf ep <= 14 Then
                Return E_CLASSE.Bpiu

            ElseIf ep <= 17 Then
                Return E_CLASSE.B

            ElseIf ep <= 23 Then
                Return E_CLASSE.Cpiu

            ElseIf ep <= 34 Then
                Return E_CLASSE.C

            ElseIf ep <= 51 Then
                Return E_CLASSE.D

            ElseIf ep <= 64 Then
                Return E_CLASSE.E

            ElseIf ep <= 77 Then
                Return E_CLASSE.F

            End If

            Return E_CLASSE.G
        End If
    End Function
    ''' <summary>
    ''' Airtightness limit by class and construction year: A+ allows 1.5 up to 2015, 1 for 2016–2018
    ''' and 0.6 from 2019; A allows 1.5 for 2016–2018 and 1 from 2019. A return of 0 means no limit
    ''' applies, which is the case for A up to 2015 and for every other class.
    ''' </summary>
    Public Shared Function Get_N50_max(
                                    anno As Integer,
                                    classe As E_CLASSE) As Single
        On Error Resume Next

        Select Case classe
            Case E_CLASSE.Apiu
                If anno <= 2015 Then
                    Return 1.5
                ElseIf anno < 2019 Then
                    Return 1
                Else
                    Return 0.6
                End If
            Case E_CLASSE.A
                If anno <= 2015 Then
                    Return 0
                ElseIf anno < 2019 Then
                    Return 1.5
                Else
                    Return 1
                End If
            Case Else
                Return 0
        End Select

    End Function
    ''' <summary>
    ''' Second threshold above Get_N50_max, with the same year bands: A+ 2.5, 2, 1.5; A none up to
    ''' 2015, then 2.5 and 2. A measured N50 between the two limits is penalized, and one above this
    ''' limit voids the corrected EP.
    ''' </summary>
    Public Shared Function Get_N50_max_penalizzazione(
                                    anno As Integer,
                                    classe As E_CLASSE) As Single
        On Error Resume Next

        Select Case classe
            Case E_CLASSE.Apiu
                If anno <= 2015 Then
                    Return 2.5
                ElseIf anno < 2019 Then
                    Return 2
                Else
                    Return 1.5
                End If
            Case E_CLASSE.A
                If anno <= 2015 Then
                    Return 0
                ElseIf anno < 2019 Then
                    Return 2.5
                Else
                    Return 2
                End If
            Case Else
                Return 0
        End Select

    End Function
    ''' <summary>
    ''' A test is required only for certification-only projects in the classification range E_1_1
    ''' through E_3 or in E_7, and only for class A+ at any year or class A after 2015; these are
    ''' exactly the cases where both N50 limits are non-zero, so the penalty logic never compares
    ''' against a 0 limit.
    ''' </summary>
    Public Shared Function BlowerDoorTest_Obbligatorio(
                                                       anno As Integer,
                                                       classe As E_CLASSE,
                                                       Classificazione As clProgetto.E_CLASSIFICAZIONE
                                                       ) As Boolean
        On Error Resume Next

        If Not ClGlobal.prog.SoloCERTIFICAZIONE Then Return False

        Select Case Classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1 To clProgetto.E_CLASSIFICAZIONE.E_3,
                 clProgetto.E_CLASSIFICAZIONE.E_7

                Select Case classe
                    Case E_CLASSE.Apiu
                        Return True
                    Case E_CLASSE.A
                        Return anno > 2015
                    Case Else
                        Return False
                End Select

            Case Else
                Return False
        End Select

    End Function
    ''' <summary>
    ''' Fills EPClasse from the three non-renewable primary-energy totals divided by 3.6 times the
    ''' net surface (residential) or gross volume (other), then derives Classe, then applies the
    ''' blower-door correction, whose obligation and limits depend on the Classe just set.
    ''' </summary>
    Private Sub PrestazioneEnergeticaGlobale()
        On Error Resume Next

        'ep
        EPClasse = Double.NaN

        ' A zero or negative reference quantity leaves EPClasse at NaN instead of dividing by
        ' zero.
        With Risultati_SDF
            If Residenziale Then
                If .SNetta_H > 0 Then EPClasse = (.Qp_H_nren_TRENTO + .Qp_W_nren_TRENTO + .Qp_V_nren_TRENTO) / (3.6 * .SNetta_H)
            Else
                If .VLordo_H > 0 Then EPClasse = (.Qp_H_nren_TRENTO + .Qp_W_nren_TRENTO + .Qp_V_nren_TRENTO) / (3.6 * .VLordo_H)
            End If
        End With

        'Classe + indicatore
        Classe = CalcolaClasse(EPClasse, Residenziale)

        'ClasseCorretta + indicatore
        EPClasseCorretto = EPClasse

        ' When the test is not required, EPClasseCorretto stays equal to EPClasse and
        ' ClasseCorretto matches Classe.
        If BlowerTest_Obbligatorio Then

            If BlowerTest Then
                Dim N50max As Single = Get_N50_max(Anno, Classe)
                Dim N50maxPENALITA As Single = Get_N50_max_penalizzazione(Anno, Classe)

                ' Example: residential, year 2020, class A, so the limits are 1 and 2. N50 = 1.4
                ' adds (1.4 − 1) × 5 = 2 to EP; N50 = 2.3 exceeds 2, so the corrected EP becomes
                ' NaN and the drawn class falls to G. N50 at or below 1 leaves EP unchanged.
                If N50 > N50maxPENALITA Then
                    EPClasseCorretto = Double.NaN
                ElseIf N50 > N50max Then
                    If Residenziale Then
                        EPClasseCorretto = EPClasse + (N50 - N50max) * 5
                    Else
                        EPClasseCorretto = EPClasse + (N50 - N50max) * 1.7
                    End If
                End If

            Else
                ' A required test that was not carried out voids the corrected value, so
                ' ClasseCorretto becomes G.
                EPClasseCorretto = Double.NaN
            End If
        End If

        ClasseCorretto = CalcolaClasse(EPClasseCorretto, Residenziale)

    End Sub
    ''' <summary>
    ''' Draws the class pointer, the corrected EP value with its unit and, for buildings flagged
    ''' EdificioEnergiaQuasiZero, a tick mark onto the global template, then saves it as PNG in
    ''' ClGlobal.folderTemp; all coordinates are pixel positions on the template images.
    ''' </summary>
    Private Sub CreaImmagine_PrestazioneEnergeticaGlobale()
        On Error Resume Next

        Dim nomefileImmagine As String = INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_TRENTO(Residenziale)
        Dim bmp As New Bitmap(Strumenti.Immagini.CaricaImmagine(nomefileImmagine))
        If bmp Is Nothing Then Return

        Dim GraphicsMain As Graphics = Graphics.FromImage(bmp)
        GraphicsMain.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Row of the scale for the corrected class; the pointer below is an eight-point arrow 42
        ' px wide and 48 px tall whose tip sits at x = 491 on that row.
        Dim dY As Double = Get_Y_From_Classe(ClasseCorretto)
        Dim dX As Double = 491

        Dim a As New Point(dX, dY - 1)
        Dim b As New Point(dX + 25, dY - 24)
        Dim c As New Point(dX + 41, dY - 24)
        Dim d As New Point(dX + 42, dY - 23)
        Dim e As New Point(dX + 42, dY + 23)
        Dim f As New Point(dX + 41, dY + 24)
        Dim g As New Point(dX + 25, dY + 24)
        Dim h As New Point(dX, dY + 1)
        Dim brushClasse As New SolidBrush(Get_Colore_From_Classe(ClasseCorretto))
        GraphicsMain.FillPolygon(brushClasse, {a, b, c, d, e, f, g, h})
        brushClasse.Dispose()

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center

        Dim sf2 As New StringFormat
        sf2.Alignment = StringAlignment.Far
        sf2.LineAlignment = StringAlignment.Center

        Dim font As New Font("Arial", 26)
        Dim font_Classe As New Font("Arial", 20)
        Dim font_Valore As New Font("Arial", 30)

        ' Text is shifted 2 px down from the pointer row; "EP" and "classe" are left-aligned from
        ' x = 550, while the unit ends at x = 1020 and the number ends 180 px further left, both
        ' right-aligned via sf2.
        dY = dY + 2

        dX = 550
        GraphicsMain.DrawString("EP", font, Brushes.Black, dX, dY, sf)
        dX = dX + 40
        GraphicsMain.DrawString("classe", font_Classe, Brushes.Black, dX, dY + 10, sf)

        dX = 1020
        If Residenziale Then
            GraphicsMain.DrawString("kWh/m²a", font, Brushes.Black, dX, dY, sf2)
        Else
            GraphicsMain.DrawString("kWh/m³a", font, Brushes.Black, dX, dY, sf2)
        End If
        dX = dX - 180
        GraphicsMain.DrawString(Format(EPClasseCorretto, "#,##0.00"), font_Valore, Brushes.Black, dX, dY, sf2)

        sf = Nothing
        sf2 = Nothing

        font.Dispose()
        font_Classe.Dispose()
        font_Valore.Dispose()
        font = Nothing
        font_Classe = Nothing

        ' The tick is two thick line segments at fixed pixel positions, drawn only when the
        ' project flag is set.
        If ClGlobal.prog.EdificioEnergiaQuasiZero Then
            Dim a1 As New Point(17, 718)
            Dim b1 As New Point(33, 740)
            Dim c1 As New Point(62, 695)

            Dim p0 As New Pen(Color.Black, 8)
            GraphicsMain.DrawLine(p0, a1, b1)
            GraphicsMain.DrawLine(p0, b1, c1)
            p0.Dispose()
            p0 = Nothing

        End If

        a = Nothing
        b = Nothing
        c = Nothing
        d = Nothing
        e = Nothing
        f = Nothing
        g = Nothing
        h = Nothing

        ' The output name depends on GUID_Certificazione and the diagnosis flag, so repeated runs
        ' for the same certification overwrite the same file.
        Dim nomeFileOutput_Edificio As String = OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_TRENTO(ClGlobal.folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        bmp.Save(nomeFileOutput_Edificio, Imaging.ImageFormat.Png)

        GraphicsMain.Dispose()

        bmp.Dispose()

    End Sub
    Private Sub CreaImmagine_ServiziPresenti()
        On Error Resume Next

        Dim nomefileImmagine As String = INPUT_nomefileImmagine_ServiziPresenti_TRENTO(Residenziale)
        Dim bmp As New Bitmap(Strumenti.Immagini.CaricaImmagine(nomefileImmagine))
        If bmp Is Nothing Then Return

        Dim GraphicsMain As Graphics = Graphics.FromImage(bmp)
        GraphicsMain.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias


        Dim PCroci As New Pen(Color.Black, 4)

        Dim V1 As Integer = 13
        Dim V2 As Integer = 82

        Dim H1 As Integer = 36
        Dim H2 As Integer = 575
        Dim H3 As Integer = 1131

        Dim SpessoreCroce As Integer = 45

        Dim P_1 As New Point(H1, V1)
        Dim P_1_1 As New Point(H1 + SpessoreCroce, V1)
        Dim P_1_2 As New Point(H1 + SpessoreCroce, V1 + SpessoreCroce)
        Dim P_1_3 As New Point(H1, V1 + SpessoreCroce)
        GraphicsMain.DrawLine(PCroci, P_1, P_1_2)
        GraphicsMain.DrawLine(PCroci, P_1_1, P_1_3)

        ' The certification GUID doubles as the unit id for these checks: empty or equal to the
        ' building GUID means whole building, anything else is looked up as a single unit.
        If HaClimatizzazioneEstiva(GUID_Certificazione) Then
            P_1 = New Point(H1, V2)
            P_1_1 = New Point(H1 + SpessoreCroce, V2)
            P_1_2 = New Point(H1 + SpessoreCroce, V2 + SpessoreCroce)
            P_1_3 = New Point(H1, V2 + SpessoreCroce)
            GraphicsMain.DrawLine(PCroci, P_1, P_1_2)
            GraphicsMain.DrawLine(PCroci, P_1_1, P_1_3)
        End If

        If VentilazioneMeccanica(GUID_Certificazione) Then
            P_1 = New Point(H2, V1)
            P_1_1 = New Point(H2 + SpessoreCroce, V1)
            P_1_2 = New Point(H2 + SpessoreCroce, V1 + SpessoreCroce)
            P_1_3 = New Point(H2, V1 + SpessoreCroce)
            GraphicsMain.DrawLine(PCroci, P_1, P_1_2)
            GraphicsMain.DrawLine(PCroci, P_1_1, P_1_3)
        End If

        ' Residential cases always get this box, because HaACS returns True when hot water is
        ' present and otherwise returns the residential flag.
        If HaACS(GUID_Certificazione, Residenziale) Then
            P_1 = New Point(H2, V2)
            P_1_1 = New Point(H2 + SpessoreCroce, V2)
            P_1_2 = New Point(H2 + SpessoreCroce, V2 + SpessoreCroce)
            P_1_3 = New Point(H2, V2 + SpessoreCroce)
            GraphicsMain.DrawLine(PCroci, P_1, P_1_2)
            GraphicsMain.DrawLine(PCroci, P_1_1, P_1_3)
        End If

        ' Lighting and transport boxes are only ever crossed for non-residential buildings.
        If HaILL(GUID_Certificazione, Residenziale) Then
            P_1 = New Point(H3, V1)
            P_1_1 = New Point(H3 + SpessoreCroce, V1)
            P_1_2 = New Point(H3 + SpessoreCroce, V1 + SpessoreCroce)
            P_1_3 = New Point(H3, V1 + SpessoreCroce)
            GraphicsMain.DrawLine(PCroci, P_1, P_1_2)
            GraphicsMain.DrawLine(PCroci, P_1_1, P_1_3)
        End If

        If HaTRAS(GUID_Certificazione, Residenziale) Then
            P_1 = New Point(H3, V2)
            P_1_1 = New Point(H3 + SpessoreCroce, V2)
            P_1_2 = New Point(H3 + SpessoreCroce, V2 + SpessoreCroce)
            P_1_3 = New Point(H3, V2 + SpessoreCroce)
            GraphicsMain.DrawLine(PCroci, P_1, P_1_2)
            GraphicsMain.DrawLine(PCroci, P_1_1, P_1_3)
        End If

        Dim nomeFileOutput_Edificio As String = OUTPUT_nomefileImmagine_ServiziPresenti_TRENTO(ClGlobal.folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        bmp.Save(nomeFileOutput_Edificio, Imaging.ImageFormat.Png)
        PCroci.Dispose()


        P_1 = Nothing
        P_1_1 = Nothing
        P_1_2 = Nothing
        P_1_3 = Nothing
        GraphicsMain.Dispose()
        bmp.Dispose()


    End Sub
    ''' <summary>
    ''' Produces two images in sequence: the winter template, then the summer one, each with a 70 px
    ''' cross at y = 170 placed by the fabbricato indicator (Alto, Medio or Basso) from the results.
    ''' The pen created for winter is reused for summer and disposed of only at the end.
    ''' </summary>
    Private Sub CreaImmagine_Prestazione_Inverno_Estate()
        On Error Resume Next

        'INVERNO
        Dim nomefileImmagine As String = INPUT_nomefileImmagine_PrestazioneInverno_TRENTO(Residenziale)
        Dim bmp As New Bitmap(Strumenti.Immagini.CaricaImmagine(nomefileImmagine))
        If bmp Is Nothing Then Return
        Dim GraphicsMain As Graphics = Graphics.FromImage(bmp)
        GraphicsMain.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim PCroci As New Pen(Color.Black, 4)

        ' Get_X_From_Indicatore returns 0 for any indicator other than the three it knows, so such
        ' a value puts the cross at the left edge.
        Dim H1 As Integer = Get_X_From_Indicatore(Risultati_SDF.Certificazione_Legge90.Indicatore_Fabbricato_Inverno)
        Dim V1 As Integer = 170

        Dim SpessoreCroce As Integer = 70

        Dim P_1 As New Point(H1, V1)
        Dim P_1_1 As New Point(H1 + SpessoreCroce, V1)
        Dim P_1_2 As New Point(H1 + SpessoreCroce, V1 + SpessoreCroce)
        Dim P_1_3 As New Point(H1, V1 + SpessoreCroce)
        GraphicsMain.DrawLine(PCroci, P_1, P_1_2)
        GraphicsMain.DrawLine(PCroci, P_1_1, P_1_3)

        Dim nomeFileOutput_Edificio As String = OUTPUT_nomefileImmagine_PrestazioneInverno_TRENTO(ClGlobal.folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        bmp.Save(nomeFileOutput_Edificio, Imaging.ImageFormat.Png)
        GraphicsMain.Dispose()
        bmp.Dispose()


        'ESTATE
        nomefileImmagine = INPUT_nomefileImmagine_PrestazioneEstate_TRENTO(Residenziale)
        bmp = New Bitmap(Strumenti.Immagini.CaricaImmagine(nomefileImmagine))
        If bmp Is Nothing Then Return
        GraphicsMain = Graphics.FromImage(bmp)
        GraphicsMain.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        H1 = Get_X_From_Indicatore(Risultati_SDF.Certificazione_Legge90.Indicatore_Fabbricato_Estate)

        P_1 = New Point(H1, V1)
        P_1_1 = New Point(H1 + SpessoreCroce, V1)
        P_1_2 = New Point(H1 + SpessoreCroce, V1 + SpessoreCroce)
        P_1_3 = New Point(H1, V1 + SpessoreCroce)
        GraphicsMain.DrawLine(PCroci, P_1, P_1_2)
        GraphicsMain.DrawLine(PCroci, P_1_1, P_1_3)

        nomeFileOutput_Edificio = OUTPUT_nomefileImmagine_PrestazioneEstate_TRENTO(ClGlobal.folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        bmp.Save(nomeFileOutput_Edificio, Imaging.ImageFormat.Png)
        PCroci.Dispose()


        P_1 = Nothing
        P_1_1 = Nothing
        P_1_2 = Nothing
        P_1_3 = Nothing
        GraphicsMain.Dispose()
        bmp.Dispose()


    End Sub

    ''' <summary>
    ''' Summer cooling is counted as present unless the project says the building has no cooling
    ''' system; for the whole building any zone assigned to a unit (non-empty GUIDUI_ZR) without the
    ''' cooling-absent flag counts, for a unit only zones whose GUIDUI_ZR matches. Exceptions are
    ''' logged and give False.
    ''' </summary>
    Private Shared Function HaClimatizzazioneEstiva(guidUI As String) As Boolean
        Try
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then Return False

            If guidUI = "" OrElse guidUI = ClGlobal.edificio.GUID Then
                Return ClGlobal.prog.IstanzaProprieta.gb_Zone.Where(Function(x) x.GUIDUI_ZR <> "" AndAlso Not x.RAFFassente).Count > 0
            Else
                Return ClGlobal.prog.IstanzaProprieta.gb_Zone.Where(Function(x) x.GUIDUI_ZR = guidUI AndAlso Not x.RAFFassente).Count > 0
            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Whole building: present unless the project's no-ventilation flag is set; a unit defers to
    ''' that unit's own VentilazioneMeccanica check.
    ''' </summary>
    Private Shared Function VentilazioneMeccanica(guidUI As String) As Boolean
        Dim edificio As Boolean = guidUI = "" OrElse guidUI = ClGlobal.edificio.GUID

        If edificio Then Return Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013

        Return ClGlobal.edificio.UnitàImmobiliari.Find(guidUI).VentilazioneMeccanica(ClGlobal.prog)
    End Function


    ''' <summary>
    ''' Truth table: service present gives True; service absent gives the residential flag, so a
    ''' residential building or unit is always shown with hot water.
    ''' </summary>
    Private Shared Function HaACS(guidUI As String, residenziale As Boolean) As Boolean
        Dim edificio As Boolean = guidUI = "" OrElse guidUI = ClGlobal.edificio.GUID

        If edificio Then Return If(Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013, True, residenziale)

        Return If(Not ClGlobal.edificio.UnitàImmobiliari.Find(guidUI).ACSassente(ClGlobal.prog), True, residenziale)
    End Function


    ''' <summary>
    ''' True only when lighting is present and the building is not residential; the same rule
    ''' applies at building and unit level.
    ''' </summary>
    Private Shared Function HaILL(guidUI As String, residenziale As Boolean) As Boolean
        Dim edificio As Boolean = guidUI = "" OrElse guidUI = ClGlobal.edificio.GUID

        If edificio Then Return If(Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not residenziale, True, False)

        Return If(Not ClGlobal.edificio.UnitàImmobiliari.Find(guidUI).ILLAssente(ClGlobal.prog) AndAlso Not residenziale, True, False)
    End Function


    ''' <summary>
    ''' Same pattern as HaILL for transport; the unit-level absence check also receives the building
    ''' object.
    ''' </summary>
    Private Shared Function HaTRAS(guidUI As String, residenziale As Boolean) As Boolean
        Dim edificio As Boolean = guidUI = "" OrElse guidUI = ClGlobal.edificio.GUID

        If edificio Then Return If(Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso Not residenziale, True, False)

        Return If(Not ClGlobal.edificio.UnitàImmobiliari.Find(guidUI).TRAAssente(ClGlobal.edificio, ClGlobal.prog) AndAlso Not residenziale, True, False)
    End Function

#End Region
#Region "Strutture Dati"
    ''' <summary>
    ''' Fixed fill colours, one per class from A+ to G, read through Get_Colore_From_Classe to fill
    ''' the class pointer.
    ''' </summary>
    Public ReadOnly Property Colore_Apiu As Color
        Get
            Return Color.FromArgb(2, 143, 67)
        End Get
    End Property
    Public ReadOnly Property Colore_A As Color
        Get
            Return Color.FromArgb(95, 172, 76)
        End Get
    End Property
    Public ReadOnly Property Colore_Bpiu As Color
        Get
            Return Color.FromArgb(139, 198, 75)
        End Get
    End Property
    Public ReadOnly Property Colore_B As Color
        Get
            Return Color.FromArgb(183, 212, 50)
        End Get
    End Property
    Public ReadOnly Property Colore_Cpiu As Color
        Get
            Return Color.FromArgb(214, 224, 58)
        End Get
    End Property
    Public ReadOnly Property Colore_C As Color
        Get
            Return Color.FromArgb(249, 201, 40)
        End Get
    End Property
    Public ReadOnly Property Colore_D As Color
        Get
            Return Color.FromArgb(248, 152, 29)
        End Get
    End Property
    Public ReadOnly Property Colore_E As Color
        Get
            Return Color.FromArgb(242, 97, 38)
        End Get
    End Property
    Public ReadOnly Property Colore_F As Color
        Get
            Return Color.FromArgb(238, 27, 35)
        End Get
    End Property
    Public ReadOnly Property Colore_G As Color
        Get
            Return Color.FromArgb(181, 29, 34)
        End Get
    End Property
    ''' <summary>
    ''' Any value outside the enum falls through the Select and returns the default Color structure.
    ''' </summary>
    Private Function Get_Colore_From_Classe(_Classe_ As E_CLASSE) As Color
        On Error Resume Next

        Select Case _Classe_
            Case E_CLASSE.Apiu
                Return Colore_Apiu
            Case E_CLASSE.A
                Return Colore_A
            Case E_CLASSE.Bpiu
                Return Colore_Bpiu
            Case E_CLASSE.B
                Return Colore_B
            Case E_CLASSE.Cpiu
                Return Colore_Cpiu
            Case E_CLASSE.C
                Return Colore_C
            Case E_CLASSE.D
                Return Colore_D
            Case E_CLASSE.E
                Return Colore_E
            Case E_CLASSE.F
                Return Colore_F
            Case E_CLASSE.G
                Return Colore_G
        End Select

    End Function

    ''' <summary>
    ''' Vertical pixel centre of each class row on the global template, A+ at the top and G at the
    ''' bottom, about 62–65 px apart; an unmatched value gives 0.
    ''' </summary>
    Private Function Get_Y_From_Classe(_Classe_ As E_CLASSE) As Integer
        On Error Resume Next

        Select Case _Classe_
            Case E_CLASSE.Apiu
                Return 77
            Case E_CLASSE.A
                Return 141
            Case E_CLASSE.Bpiu
                Return 206
            Case E_CLASSE.B
                Return 267
            Case E_CLASSE.Cpiu
                Return 332
            Case E_CLASSE.C
                Return 397
            Case E_CLASSE.D
                Return 459
            Case E_CLASSE.E
                Return 519
            Case E_CLASSE.F
                Return 582
            Case E_CLASSE.G
                Return 645
        End Select

    End Function

    ''' <summary>
    ''' Horizontal pixel start of the cross for each indicator level on the winter/summer templates,
    ''' 115 px apart.
    ''' </summary>
    Private Function Get_X_From_Indicatore(_Indicatore_ As clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE) As Integer
        On Error Resume Next

        Select Case _Indicatore_
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto : Return 45
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio : Return 160
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso : Return 275
        End Select

    End Function
    ''' <summary>
    ''' Ordered from best (A+) to worst (G); the Description attributes hold the labels with "+"
    ''' that the member names cannot contain.
    ''' </summary>
    Public Enum E_CLASSE
        <System.ComponentModel.Description("A+")> Apiu
        <System.ComponentModel.Description("A")> A
        <System.ComponentModel.Description("B+")> Bpiu
        <System.ComponentModel.Description("B")> B
        <System.ComponentModel.Description("C+")> Cpiu
        <System.ComponentModel.Description("C")> C
        <System.ComponentModel.Description("D")> D
        <System.ComponentModel.Description("E")> E
        <System.ComponentModel.Description("F")> F
        <System.ComponentModel.Description("G")> G
    End Enum

#End Region
#Region "Serializazione Xml"

    ''' <summary>
    ''' Accepts both the short element names written by WriteXml and the long names, but only in the
    ''' fixed order written there; a missing optional element is skipped. BlowerTest and
    ''' Residenziale are reset to False when absent, while the other fields keep whatever they held,
    ''' matching WriteXml, which omits them at their default values.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        If reader.Name = "cli90T" OrElse reader.Name = "clCertificazione_Immagini_Legge90_Trento" Then

            reader.ReadStartElement()

            ' Val parses with "." as decimal separator regardless of culture, pairing with the Str
            ' calls in WriteXml.
            If reader.Name = "A" OrElse reader.Name = "Anno" Then Anno = Val(reader.ReadElementString)

            If reader.Name = "B" OrElse reader.Name = "BlowerTest" Then BlowerTest = reader.ReadElementString Else BlowerTest = False
            If reader.Name = "N50" OrElse reader.Name = "N50" Then N50 = Val(reader.ReadElementString)

            If reader.Name = "R" OrElse reader.Name = "Residenziale" Then Residenziale = reader.ReadElementString Else Residenziale = False
            If reader.Name = "E" OrElse reader.Name = "EPClasse" Then EPClasse = Val(reader.ReadElementString)
            ' The text is turned back into the enum through Visual Basic's implicit conversion,
            ' the reverse of the one WriteXml uses.
            If reader.Name = "C" OrElse reader.Name = "Classe" Then Classe = reader.ReadElementString

            If reader.Name = "EPC" OrElse reader.Name = "EPClasseCorretto" Then EPClasseCorretto = Val(reader.ReadElementString)
            If reader.Name = "CC" OrElse reader.Name = "ClasseCorretto" Then ClasseCorretto = reader.ReadElementString

            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes only non-default values: a zero year or N50, False flags and NaN EP values are left
    ''' out, and ReadXml restores those defaults when the element is missing. The two classes are
    ''' always written.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("cli90T")
        ' Str formats with "." as decimal separator and a leading space for positive numbers,
        ' which Val ignores on reading.
        If Anno > 0 Then writer.WriteElementString("A", Str(Anno))
        If BlowerTest Then writer.WriteElementString("B", BlowerTest)
        If N50 > 0 Then writer.WriteElementString("N50", Str(N50))
        If Residenziale Then writer.WriteElementString("R", Residenziale)
        If Not Double.IsNaN(EPClasse) Then writer.WriteElementString("E", Str(EPClasse))
        writer.WriteElementString("C", Classe)
        If Not Double.IsNaN(EPClasseCorretto) Then writer.WriteElementString("EPC", Str(EPClasseCorretto))
        writer.WriteElementString("CC", ClasseCorretto)

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Returns Nothing, which is the expected value for IXmlSerializable implementations that don't
    ''' provide a schema.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

#End Region

End Class
