' Builds the PNG fragments of an energy certificate: it derives energy-class limits from the
' results passed to the constructor and assigns the class and the winter and summer indicators. It
' then draws markers, crosses and numbers onto template images and saves each result under
' ClGlobal.folderTemp with a name built from the certification GUID. Certificazione is the
' instance entry point: it sets the indicators, then the limits and Classe, then draws the images
' that read them. The Shared CreaImmagine_Intestazione_APE_AQE draws the header, services,
' cadastral and issue-reason images from prog and ClGlobal.edificio, with no instance state. Most
' methods run under On Error Resume Next, so a failing statement is skipped and drawing and saving
' carry on.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports TERMOLOG.Archivi.Edificio

''' <summary>
''' è una classe che permette di gestire gli output diversi da quelli previsti dalle normative locali
''' e NON permette output del CENED2
''' </summary>
<Serializable()> Public Class clCertificazione_Immagini_Legge90_NormativaNaevlarix
    Inherits clCertificazione_Immagini_Legge90

#Region "Immagini"

    ''' <summary>
    ''' Template for the energy-class plate; CreaImmagine_PrestazioneEnergeticaGlobale_CER draws on
    ''' a copy of it and writes nothing when it is Nothing.
    ''' </summary>
    Public Property imgPrestazioneGlobale As Bitmap
    ''' <summary>
    ''' Template for the systems and consumption table;
    ''' CreaImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia draws on a copy and exits
    ''' without output when it is Nothing.
    ''' </summary>
    Public Property imgConsumi As Bitmap

#End Region


#Region "Funzioni Shared"

    '''<summary>
    '''restituisce il full path del file immagine
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(folderTemp As String, _
                                                                                    GUID_Certificazione As String, _
                                                                                    StoCalcolando_DIAGNOSI As Boolean) As String
        ' Name pattern shared by the OUTPUT_ helpers: folderTemp, then the GUID, then "_DIAGNOSI_"
        ' only in diagnosis runs, then a fixed suffix; e.g. GUID "abc" with regionale (callers
        ' append "_VERIFICHE_" first) and diagnosis gives
        ' "abc_VERIFICHE__DIAGNOSI_Certificazione_PrestazioneEnergeticaGlobale_CER.png".
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_PrestazioneEnergeticaGlobale_CER.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER_conLimiti(folderTemp As String, _
                                                                                              GUID_Certificazione As String, _
                                                                                              StoCalcolando_DIAGNOSI As Boolean) As String
        ' Same pattern, for the widened plate that carries the column of class limits on its left.
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_PrestazioneEnergeticaGlobale_CER_conLimiti.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_IntestazioneAPE(folderTemp As String, _
                                                                   GUID_Certificazione As String, _
                                                                   StoCalcolando_DIAGNOSI As Boolean) As String
        ' Header image for the APE variant; CreaImmagine_Intestazione picks this or the AQE name
        ' by E_Intestazione.
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_IntestazioneAPE.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_IntestazioneAQE(folderTemp As String, _
                                                                   GUID_Certificazione As String, _
                                                                   StoCalcolando_DIAGNOSI As Boolean) As String
        ' Header image for the AQE variant; it differs from the APE one only in suffix, so both
        ' can coexist in the same folder.
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_IntestazioneAQE.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_ServiziPresenti(folderTemp As String, _
                                                                   GUID_Certificazione As String, _
                                                                   StoCalcolando_DIAGNOSI As Boolean) As String
        ' Output of CreaImmagine_ServiziPresenti.
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_ape_servizi_presenti.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_Catasto(folderTemp As String, _
                                                           GUID_Certificazione As String, _
                                                           StoCalcolando_DIAGNOSI As Boolean) As String
        ' Output of CreaImmagine_Catasto.
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_ape_catasto.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_MotivazioneRilascio(folderTemp As String, _
                                                                       GUID_Certificazione As String, _
                                                                       StoCalcolando_DIAGNOSI As Boolean) As String
        ' Output of CreaImmagine_MotivazioneRilascio.
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_ape_motivazione_rilascio.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine 
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia(folderTemp As String, _
                                                                                                       GUID_Certificazione As String, _
                                                                                                       StoCalcolando_DIAGNOSI As Boolean) As String
        ' Output of the consumption table; callers may add "_VERIFICHE_" to the GUID, giving a
        ' separate file for the regional run.
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & IIf(StoCalcolando_DIAGNOSI, "_DIAGNOSI_", "") & "Certificazione_ape_prestazioni_energetiche_stima_consumi.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine dell'output che mostra lo stato della qualità del fabbricato
    '''</summary>
    Public Shared Function OUTPUT_nomefileImmagine_QualitaFabbricato(folderTemp As String, _
                                                                      GUID_Certificazione As String) As String
        ' Unlike the other OUTPUT_ helpers there is no diagnosis segment, so diagnosis and normal
        ' runs write the same path and the later run overwrites the earlier.
        Return System.IO.Path.Combine(folderTemp, GUID_Certificazione & "Certificazione_QualitaFabbricato.png")
    End Function


    ''' <summary>
    ''' restituisce il full path del file immagine
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO() As String
        ' The INPUT_ helpers return fixed template names inside
        ' Programma.Folder_Eseguibile_Immagini; the drawing methods only read these files and save
        ' elsewhere, so templates are reused unchanged on every run.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "PrestazioneEnergeticaGlobale_NON_CALCOLATO.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER() As String
        ' Template path for the energy-class plate.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "PrestazioneEnergeticaGlobale.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_Catasto() As String
        ' Template read by CreaImmagine_Catasto.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "ape_catasto.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_MotivazioneRilascio() As String
        ' Template read by CreaImmagine_MotivazioneRilascio.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "ape_motivazione_rilascio.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_ServiziPresenti() As String
        ' Template read by CreaImmagine_ServiziPresenti.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "ape_servizi_presenti.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia() As String
        ' Template for the systems and consumption table.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "ape_prestazioni_energetiche_stima_consumi.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_IntestazioneAPE() As String
        ' Template used by CreaImmagine_Intestazione for E_Intestazione.APE.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "IntestazioneAPE.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_IntestazioneAQE() As String
        ' Template used by CreaImmagine_Intestazione for E_Intestazione.AQE.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "IntestazioneAQE.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_Qualita_ALTA() As String
        ' Templates for the high, medium and low quality levels.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "FACCINA_Alta.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_Qualita_MEDIA() As String
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "FACCINA_Media.png")
    End Function

    ''' <summary>
    ''' restituisce il full path del file immagine 
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_Qualita_BASSA() As String
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "FACCINA_Bassa.png")
    End Function

    '''<summary>
    '''restituisce il full path del file immagine
    '''</summary>
    Public Shared Function INPUT_nomefileImmagine_Qualita_Fabbricato() As String
        ' Template read by CreaImmagine_QualitaFabbricato, which crosses one winter and one summer
        ' box on it.
        Return System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini, "inverno_estate.png")
    End Function

#End Region

#Region "Variabili"


    ''' <summary>
    ''' Preferred family for Fonto; when the system does not provide it, Fonto falls back to
    ''' nomeFONT_Alternativo.
    ''' </summary>
    Const nomeFONT_Richiesto = "Tw Cen MT"
    Const nomeFONT_Alternativo = "Arial"
    ''' <summary>
    ''' Y_A4 to Y_G are the vertical positions of each class row in reference coordinates; every use
    ''' multiplies them by the method's factor, e.g. Y_A4 512 × 0.39872 ≈ 204.1 px on the plate.
    ''' </summary>
    Private Y_A4 As Double
    Private Y_A3 As Double
    Private Y_A2 As Double
    Private Y_A1 As Double
    Private Y_B As Double
    Private Y_C As Double
    Private Y_D As Double
    Private Y_E As Double
    Private Y_F As Double
    Private Y_G As Double
    ''' <summary>
    ''' Copied from SNetta_C of the results at construction.
    ''' </summary>
    Private S_raf As Double
    ''' <summary>
    ''' Shared pens and fonts are created once for the type and used by both instance and Shared
    ''' drawing methods, so every image uses the same stroke widths and sizes.
    ''' </summary>
    Shared Penna4 As New Pen(Color.Black, 4)
    Shared Penna8 As New Pen(Color.Black, 8)
    Private Shared font35 As New Font("Arial Black", 35)
    Private Shared font54 As New Font("Arial Black", 54)
    Private Shared font20 As New Font("Arial Black", 20)
    Private Shared font30 As New Font("Arial Black", 30)
    Private Shared font22 As New Font("Arial Black", 22)
    Private Shared font14Bold As New Font("Arial", 14, FontStyle.Bold)
    Private Shared font28 As New Font("Arial", 28)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Stores the results through the base constructor, then fixes the class-row positions that the
    ''' plate drawing relies on.
    ''' </summary>
    Public Sub New(_Risultati_SDF As clCertificazione_OUTPUT)
        MyBase.New(_Risultati_SDF)
        ' If reading SNetta_C throws, the error is skipped and S_raf stays 0; construction still
        ' completes.
        On Error Resume Next
        ' Rows are spaced about 158 px apart in reference coordinates (e.g. 670 − 512), except C,
        ' which sits 166 px below B.
        Y_A4 = 512
        Y_A3 = 670
        Y_A2 = 829
        Y_A1 = 987
        Y_B = 1145
        Y_C = 1311
        Y_D = 1470
        Y_E = 1628
        Y_F = 1786
        Y_G = 1944
        S_raf = _Risultati_SDF.SNetta_C

    End Sub

#End Region

#Region "Metodi Spaccio"

    'disegna l'etichetta della classe energetica di una immagine bmp o png
    'il file NOMEFILEBMP è chiuso e riutilizzabile dopo la chiamata del metodo
    Public Overloads Sub disegnaClasseReale(nomefileBMP As String, epglnren As Single, certificazione As Boolean)

        ' Errors are skipped line by line, so a missing or unreadable file leaves later statements
        ' working on Nothing and the method ends without a visible failure.
        On Error Resume Next

        ' The limits and Y bounds are only read by the Case Else interpolation below.
        Dim limiteInferiore, limiteSuperiore, Ysuperiore, YInferiore As Double
        'come DISEGNAclassereale ma opera sulla Certificazione classico
        Dim lacl As E_CLASSE = Me.CalcolaClasse(epglnren)

        ' These defaults are overwritten by the loaded image size; only factor scales the
        ' coordinates.
        Dim x As Double = 1000  'larghezza certificato en 15251 in pixel
        Dim y As Double = 870.8133971291866  'altezza certificato en 15251 in pixel
        ' All positions below are reference coordinates multiplied by this value, which must match
        ' the template the file was made from.
        Dim factor As Double = 0.39872408293460926 ' rapporto fra la dimensione x dell'immagine campione su cui sono state stimate le coordinate delle etichette x/1000

        ' The whole file is copied into memory and the reader and stream are closed, so the bitmap
        ' does not hold the file open and Save can overwrite the same path at the end.
        Dim fs As New System.IO.FileStream(nomefileBMP, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Dim br As New System.IO.BinaryReader(fs)
        Dim ms As New System.IO.MemoryStream(br.ReadBytes(fs.Length))
        br.Close()
        Dim img As Bitmap = Bitmap.FromStream(ms)

        x = img.Size.Width
        y = img.Size.Height

        Dim g As Graphics = Graphics.FromImage(img)

        If Not (fs Is Nothing) Then
            fs.Close()
            fs.Dispose()
        End If
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim newy As Double

        ' The arrow tip is placed at 1970 × factor ≈ 785.5 px for a certificate, otherwise 1570 ×
        ' factor ≈ 626.0 px.
        Dim newx As Double = IIf(certificazione, 1970, 1570) * factor

        ' Each class maps to its fixed row; for class B, newy = 1145 × 0.39872 ≈ 456.5.
        Select Case lacl
            Case E_CLASSE.A4
                newy = Y_A4 * factor
            Case E_CLASSE.A3
                limiteInferiore = LimiteA4
                limiteSuperiore = LimiteA3
                newy = Y_A3 * factor
            Case E_CLASSE.A2
                limiteInferiore = LimiteA3
                limiteSuperiore = LimiteA2
                newy = Y_A2 * factor
            Case E_CLASSE.A1
                limiteInferiore = LimiteA2
                limiteSuperiore = LimiteA1
                newy = Y_A1 * factor
            Case E_CLASSE.B
                limiteInferiore = LimiteA1
                limiteSuperiore = LimiteB
                newy = Y_B * factor
            Case E_CLASSE.C
                limiteInferiore = LimiteB
                limiteSuperiore = LimiteC
                newy = Y_C * factor
            Case E_CLASSE.D
                limiteInferiore = LimiteC
                limiteSuperiore = LimiteD
                newy = Y_D * factor
            Case E_CLASSE.E
                limiteInferiore = LimiteD
                limiteSuperiore = LimiteE
                newy = Y_E * factor
            Case E_CLASSE.F
                limiteInferiore = LimiteE
                limiteSuperiore = LimiteF
                newy = Y_F * factor
            Case E_CLASSE.G
                newy = Y_G * factor
            Case Else
                ' Only for a class not listed above: linear interpolation between the class
                ' limits, and 0 when isNumero rejects the result.
                newy = ((Ysuperiore - YInferiore) * (epglnren - limiteSuperiore)) / (limiteInferiore - limiteSuperiore) + YInferiore
                If Not isNumero(newy) Then newy = 0
        End Select

        ' The arrow and its tab share the class colour.
        Dim myColor As Color = Get_Colore_From_Classe(lacl)
        ' Arrow pointing right: tip at (newx, newy), base 100 × factor to the left and 240 ×
        ' factor tall; for class B on a certificate the base corners fall at about (745.6, 408.7)
        ' and (745.6, 504.4) after rounding to integer points.
        Dim origine As New Point(newx, newy) 'punta in basso a destra
        Dim InternoSuperiore As New Point(newx - 100 * factor, newy - (120 * factor)) 'punta superiore
        Dim InternoInferiore As New Point(newx - 100 * factor, newy + (120 * factor)) 'punta inferiore
        Dim points As Point() = {origine, InternoSuperiore, InternoInferiore}

        Dim b As New SolidBrush(myColor)

        g.FillPolygon(b, points)

        Dim imgRectangle As New RectangleF
        ' The tab spans from newx − 150 × factor to newx − 50 × factor, overlapping the arrow
        ' base, and is half the arrow's height.
        imgRectangle = New RectangleF(newx - 150 * factor, newy - 60 * factor, 100 * factor, 120 * factor)
        g.FillRectangle(b, imgRectangle)

        Dim formatter As New StringFormat
        formatter.Alignment = StringAlignment.Far
        formatter.LineAlignment = StringAlignment.Far
        ' Far/Far alignment puts the text so it ends at the tab's left edge with its bottom on the
        ' arrow's centre line.
        g.DrawString("reale", font20, Brushes.Black, imgRectangle.Left, origine.Y, formatter)

        'riscrive l'immagine su NOMEFILEBMP
        img.Save(nomefileBMP, Drawing.Imaging.ImageFormat.Png)

        'dispose
        g.Dispose()
        ' Drawing is complete and the file has been rewritten, so the graphics and bitmap are
        ' released; the path is free for the next caller.
        img.Dispose()
        g = Nothing
        img = Nothing
    End Sub

    ''' <summary>
    ''' Order matters: the indicators and Classe with its limits must exist before the images that
    ''' draw them; regionale only changes output names by adding "_VERIFICHE_" to the GUID.
    ''' </summary>
    Public Sub Certificazione(Optional creaImmagini As Boolean = True, Optional regionale As Boolean = False)
        ' A failure in one step is skipped, so later steps still run, possibly drawing stale or
        ' default values.
        On Error Resume Next
        Me.PrestazioneEnergeticaFabbricato_Inverno_Estate()
        Me.PrestazioneEnergeticaGlobale_CER()
        If creaImmagini Then
            CreaImmagine_PrestazioneEnergeticaGlobale_CER(regionale)
            CreaImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia(regionale)
            CreaImmagine_QualitaFabbricato(regionale)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes limits and class and redraws only the two plate images, leaving the other images
    ''' untouched.
    ''' </summary>
    Public Sub rigeneraTarga(Optional regionale As Boolean = False)
        Me.PrestazioneEnergeticaGlobale_CER()
        Me.CreaImmagine_PrestazioneEnergeticaGlobale_CER(regionale)
    End Sub

    'imposta lo stato di fatto dell'edificio.. Indicatore_Fabbricato_Inverno e Indicatore_Fabbricato_Estate
    Private Sub PrestazioneEnergeticaFabbricato_Inverno_Estate()
        ' Winter level compares Ep_invol_H with its limit: up to 1× is Alto, up to 1.7× is Medio,
        ' above is Basso; e.g. with limit 50, 50 → Alto, 80 → Medio (≤ 85), 90 → Basso.
        On Error Resume Next

        'inverno:
        If Risultati_SDF.Ep_invol_H <= 1 * Risultati_SDF.Ep_invol_H_limite_CER Then
            Indicatore_Fabbricato_Inverno = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
        Else
            If Risultati_SDF.Ep_invol_H <= 1.7 * Risultati_SDF.Ep_invol_H_limite_CER Then
                Indicatore_Fabbricato_Inverno = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
            Else
                Indicatore_Fabbricato_Inverno = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
            End If
        End If

        'stato di fatto estate
        Dim a1 As Double = System.Math.Round(Risultati_SDF.ASolEst_ASupUtile, 4)
        ' Both summer inputs are rounded to four decimals before comparing, so 0.03004 counts as
        ' 0.03 and stays within the threshold.
        Dim a2 As Double = System.Math.Round(Risultati_SDF.Yie, 4)
        ' Both within their thresholds gives Alto, exactly one gives Medio, both above gives
        ' Basso; if a value is NaN no comparison holds and the previous
        ' Indicatore_Fabbricato_Estate is kept.
        If a1 <= 0.03 AndAlso a2 <= 0.14 Then
            Indicatore_Fabbricato_Estate = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
        Else
            If a1 <= 0.03 AndAlso a2 > 0.14 Then
                Indicatore_Fabbricato_Estate = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
            Else
                If a1 > 0.03 AndAlso a2 <= 0.14 Then
                    Indicatore_Fabbricato_Estate = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                Else
                    If a1 > 0.03 AndAlso a2 > 0.14 Then
                        Indicatore_Fabbricato_Estate = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                    End If
                End If
            End If
        End If

    End Sub

    '''<summary>
    '''calcola la targa per l'APE e AQE (PDR n.17 REAL_CER_APE e REAL_CER_AQE) per UI
    '''secondo la norma europea CER
    '''</summary>
    Private Sub PrestazioneEnergeticaGlobale_CER()
        ' Limits are refreshed before classifying so the class reflects the current
        ' Ep_gl_Limite_nren_CER; CalcolaClasse alone refreshes them only while LimiteA4 is 0.
        On Error Resume Next

        ' Must run before CalcolaClasse below; CalcolaClasse compares against these limits.
        Me.SettaLimiti()

        'calcolo la classe energetica 
        Me.Classe = CalcolaClasse(Risultati_SDF.Ep_gl_nren)

    End Sub

    Private Sub SettaLimiti()
        ' Every limit is a multiple of Ep_gl_Limite_nren_CER; with 100 they become 40, 60, 80,
        ' 100, 120, 150, 200, 260 and 350, and anything above LimiteF is class G.
        On Error Resume Next
        'i 3 successivi si trovano ancora
        'PEglCE i
        'PEglCE a Pnren i Vedere 15251 tabella 1b
        LimiteA4 = 0.4 * Risultati_SDF.Ep_gl_Limite_nren_CER
        LimiteA3 = 0.6 * Risultati_SDF.Ep_gl_Limite_nren_CER
        LimiteA2 = 0.8 * Risultati_SDF.Ep_gl_Limite_nren_CER
        LimiteA1 = 1 * Risultati_SDF.Ep_gl_Limite_nren_CER
        LimiteB = 1.2 * Risultati_SDF.Ep_gl_Limite_nren_CER
        LimiteC = 1.5 * Risultati_SDF.Ep_gl_Limite_nren_CER
        LimiteD = 2 * Risultati_SDF.Ep_gl_Limite_nren_CER
        LimiteE = 2.6 * Risultati_SDF.Ep_gl_Limite_nren_CER
        LimiteF = 3.5 * Risultati_SDF.Ep_gl_Limite_nren_CER
    End Sub

    ''' <summary>
    ''' calcola la targa per l'APE e AQE per UI, NON secondo la norma europea
    ''' </summary>
    Public Function CalcolaClasse(epglnren As Double) As E_CLASSE
        ' Upper bounds are inclusive. With limit 100: 60 gives A3, 60.01 gives A2, 350 gives F and
        ' 400 gives G; zero or negative values give A4.
        On Error Resume Next

        ' Lazy set-up for callers that skip PrestazioneEnergeticaGlobale_CER; if the reference
        ' limit is itself 0, this re-runs on every call and all limits stay 0.
        If Me.LimiteA4 = 0 Then
            SettaLimiti()
        End If

        ' With all limits at 0, only values ≤ 0 give A4 and any positive value gives G; a NaN
        ' fails every test and also ends in G.
        If epglnren <= LimiteA4 Then
            Return E_CLASSE.A4 'OK
        Else
            If epglnren > LimiteA4 And epglnren <= LimiteA3 Then
                Return E_CLASSE.A3
            Else
                If epglnren > LimiteA3 And epglnren <= LimiteA2 Then
                    Return E_CLASSE.A2
                Else
                    If epglnren > LimiteA2 And epglnren <= LimiteA1 Then
                        Return E_CLASSE.A1
                    Else
                        If epglnren > LimiteA1 And epglnren <= LimiteB Then
                            Return E_CLASSE.B
                        Else
                            If epglnren > LimiteB And epglnren <= LimiteC Then
                                Return E_CLASSE.C
                            Else
                                If epglnren > LimiteC And epglnren <= LimiteD Then
                                    Return E_CLASSE.D
                                Else

                                    If epglnren > LimiteD And epglnren <= LimiteE Then
                                        Return E_CLASSE.E
                                    Else
                                        If epglnren > LimiteE And epglnren <= LimiteF Then
                                            Return E_CLASSE.F
                                        Else
                                            Return E_CLASSE.G
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Function


#End Region

#Region "Metodi Shared"

    '''<summary>
    '''disegna la stampa FOGLIO n.3 dell'APE e il campo n.26 dell'AQE    C_motivazione_rilascio_ape_grafica.bmp
    '''</summary>
    Private Shared Sub CreaImmagine_MotivazioneRilascio(GUID_Certificazione As String, _
                                                            StoCalcolando_DIAGNOSI As Boolean)
        ' Marks the issue reason by drawing an X in one of six boxes stacked at x 35 to 95; errors
        ' are skipped, so a missing template leads to no usable output.
        On Error Resume Next

        ' nome del file da aprire (immagine da modificare)
        Dim FileImmagine As String = INPUT_nomefileImmagine_MotivazioneRilascio()

        ' larghezza certificato en 15251 in pixel
        Dim x As Double = 1000

        ' altezza certificato en 15251 in pixel
        Dim y As Double = 834.4226579520697

        ' rapporto fra la dimensione x dell'immagine campione su cui sono state stimate le coordinate delle etichette x/1000
        Dim factor As Double = 0.5446623093681917

        ' This bitmap is replaced by the loaded template, so the output size always follows the
        ' template file.
        Dim img As New Bitmap(x, y, Drawing.Imaging.PixelFormat.Format24bppRgb)

        ' carico l'immagine 
        img = Strumenti.Immagini.CaricaImmagine(FileImmagine)

        x = img.Size.Width
        y = img.Size.Height

        Dim g As Graphics = Graphics.FromImage(img)

        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias  ' Good.. equivalent Best for GDI printing

        ' Each box is crossed by two lines, from top-left to bottom-right and from top-right to
        ' bottom-left; only the box matching prog.MotivoRilascio is drawn.
        Dim p1 As New Point(35, 32)
        Dim p2 As New Point(95, 32)
        Dim p3 As New Point(35, 102)
        Dim p4 As New Point(95, 102)
        If prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Nuova_costruzione Then
            g.DrawLine(Penna8, p1, p4)
            g.DrawLine(Penna8, p2, p3)
        End If
        p1 = New Point(35, 170)
        p2 = New Point(95, 170)
        p3 = New Point(35, 241)
        p4 = New Point(95, 241)
        If prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Passaggio_di_proprieta Then
            g.DrawLine(Penna8, p1, p4)
            g.DrawLine(Penna8, p2, p3)
        End If

        p1 = New Point(35, 305)
        p2 = New Point(95, 305)
        p3 = New Point(35, 375)
        p4 = New Point(95, 375)
        If prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Locazione Then
            g.DrawLine(Penna8, p1, p4)
            g.DrawLine(Penna8, p2, p3)
        End If

        p1 = New Point(35, 444)
        p2 = New Point(95, 444)
        p3 = New Point(35, 512)
        p4 = New Point(95, 512)
        If prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Ristrutturazione_importante Then
            g.DrawLine(Penna8, p1, p4)
            g.DrawLine(Penna8, p2, p3)
        End If

        p1 = New Point(35, 578)
        p2 = New Point(95, 578)
        p3 = New Point(35, 647)
        p4 = New Point(95, 647)
        If prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Riqualificazione_energetica Then
            g.DrawLine(Penna8, p1, p4)
            g.DrawLine(Penna8, p2, p3)
        End If

        p1 = New Point(35, 716)
        p2 = New Point(95, 716)
        p3 = New Point(35, 781)
        p4 = New Point(95, 781)
        If prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Altro Then
            g.DrawLine(Penna8, p1, p4)
            g.DrawLine(Penna8, p2, p3)
            ' For Altro the free text is also written at (600, 1300) × 0.54466 ≈ (326.8, 708.1)
            ' px, in Fonto's family at size 45.
            Dim fontAltro As New Font(Fonto.Name, 45)
            g.DrawString(prog.MotivoRilascio_ALTRO, fontAltro, Brushes.Black, 600 * factor, 1300 * factor)
        End If

        ' Written under ClGlobal.folderTemp rather than a caller-supplied folder, unlike the
        ' header images.
        Dim NomeFileImmagine_FOGLIO_ape_motivazione_rilascio As String = OUTPUT_nomefileImmagine_MotivazioneRilascio(ClGlobal.folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        img.Save(NomeFileImmagine_FOGLIO_ape_motivazione_rilascio, Drawing.Imaging.ImageFormat.Png)

        g.Dispose()
        img.Dispose()
    End Sub

    '''<summary>
    '''restituisce il font richiesto o, se non disponibile, quello alternativo
    '''</summary>
    Private Shared Function Fonto() As Font
        ' Builds a new 16-point font on each call; GDI+ substitutes a default family when the
        ' requested one is missing, so a Name different from the request means it is unavailable
        ' and Arial is used.
        On Error Resume Next
        Dim fontRichiesto As String = nomeFONT_Richiesto
        Dim fontAlternativo As String = nomeFONT_Alternativo
        Dim fontScelto As String = ""
        Fonto = New Font(fontRichiesto, 16)
        If Fonto.Name <> fontRichiesto Then
            Fonto = New Font(fontAlternativo, 16)
            fontScelto = fontAlternativo
        Else
            fontScelto = fontRichiesto
        End If
    End Function


    '''<summary>
    ''' disegna la stampa FOGLIO n.17 dell'APE 
    ''' PDR 2018 Nuova Struttura n.16       "Anagrafici appartamenti - Catasto.bmp"
    '''</summary>
    Private Shared Sub CreaImmagine_Catasto(ByVal GUID_Certificazione As String, StoCalcolando_DIAGNOSI As Boolean)

        ' Writes the cadastral data onto a strip template, each field at a fixed x in one of three
        ' text rows; errors are skipped per statement.
        On Error Resume Next

        ' nome del file da aprire (immagine da modificare)
        Dim FileImmagine As String = INPUT_nomefileImmagine_Catasto()

        ' larghezza certificato en 15251 in pixel
        Dim x As Double = 1000

        ' altezza certificato en 15251 in pixel
        Dim y As Double = 110

        ' rapporto fra la dimensione x dell'immagine campione su cui sono state stimate le coordinate delle etichette x/1000
        Dim factor As Double = 0.2891844997108155

        ' Replaced by the loaded template, whose size defines the output.
        Dim img As New Bitmap(x, y, Drawing.Imaging.PixelFormat.Format24bppRgb)

        ' carico l'immagine 
        img = Strumenti.Immagini.CaricaImmagine(FileImmagine)

        x = img.Size.Width
        y = img.Size.Height

        Dim g As Graphics = Graphics.FromImage(img)

        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias  ' Good.. equivalent Best for GDI printing

        'set up text-rendering mode 
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit

        Dim fontCatasto As New Font(Fonto.Name, 12)

        Dim str As String = ""

        ' ----------------- recupero i dati della certificazione
        ' per la Certificazione 
        ' recupero i dati specifici della UI da certificare  

        Dim DaiAggiuntiviUI As cl_Dati_Aggiuntivi_Edificio = Nothing
        ' Source of the cadastral fields: SuperBonus projects use the building data; otherwise the
        ' unit with this GUID is used, falling back to the building data when no unit matches (as
        ' with an empty GUID).
        If prog.SuperBonus Then
            DaiAggiuntiviUI = prog.Dati_Aggiuntivi_Edificio
        Else
            ' NON è un SuperBonus 
            '========================

            If ClGlobal.edificio.UnitàImmobiliari.Find(GUID_Certificazione) Is Nothing Then 'ok .. GUID_Certificazione = "" perchè coincide con VANO di abbinamento
                ' utilizzo i DATI AGGIUNTIVI dell'EDIFICIO   
                DaiAggiuntiviUI = prog.Dati_Aggiuntivi_Edificio
            Else
                ' utilizzo i DATI AGGIUNTIVI della UI
                DaiAggiuntiviUI = New cl_Dati_Aggiuntivi_Edificio(ClGlobal.edificio.UnitàImmobiliari.Find(GUID_Certificazione).Dati_Aggiuntivi)
            End If
        End If

        ' ------------------
        str = ""

        ' 997 × 0.28918 ≈ 288.3, stored as 288 in the Integer.
        Dim x1 As Integer = 997 * factor
        Dim y1 As Integer = 6

        ' The municipality comes from prog.ComuneCatastale when filled and the CENED2 engine was
        ' not used, otherwise from CategoriaCatastale of istanzaComune.
        If prog.ComuneCatastale <> "" AndAlso Not prog.IsCalcolatoMotoreCENED2 Then
            str = prog.ComuneCatastale
        Else
            str = prog.istanzaComune.CategoriaCatastale
        End If

        ' Strings longer than ten characters use a font four points smaller (12 instead of 16) to
        ' fit the field.
        If str.Length > 10 Then
            g.DrawString(str, New Font(Fonto.Name, Fonto.Size - 4, FontStyle.Regular), Brushes.Black, x1, y1)
        Else
            g.DrawString(str, Fonto, Brushes.Black, x1, y1)
        End If

        ' -------------- 
        str = ""
        ' 2080 × 0.28918 ≈ 601.5, which the Integer assignment rounds to 602; the later columns
        ' land at about 755 and 920.
        x1 = 2080 * factor
        y1 = 6
        If DaiAggiuntiviUI.SezUrbana <> "" Then
            str = DaiAggiuntiviUI.SezUrbana
        End If
        ' Under the Academy cache flag every field is replaced by "-".
        str = Altera(str)
        g.DrawString(str, Fonto, Brushes.Black, x1, y1)

        ' -------------- 
        str = ""
        x1 = 2610 * factor
        y1 = 6
        If DaiAggiuntiviUI.Foglio <> "" Then
            str = DaiAggiuntiviUI.Foglio
        End If
        str = Altera(str)
        g.DrawString(str, Fonto, Brushes.Black, x1, y1)

        ' -------------- 
        str = ""
        x1 = 3180 * factor
        y1 = 6
        If DaiAggiuntiviUI.Particella <> "" Then
            str = DaiAggiuntiviUI.Particella
        End If
        str = Altera(str)
        g.DrawString(str, Fonto, Brushes.Black, x1, y1)

        ' -------------- 

        Dim l_SubAlterni As SubAlterni = Nothing
        ' In Academy mode a SubAlterni built from "-" replaces the unit's real subalterns.
        If TERMOLOG.Strumenti.AbilitazioneCache.Cache.Academy Then
            l_SubAlterni = New SubAlterni("-")
        Else
            l_SubAlterni = DaiAggiuntiviUI.Subalterni
        End If

        ' First row: pairs of DaSub and ASub; from x 237 the ASub sits 78.66 further (≈ 316) and
        ' the next pair 117.99 beyond that (≈ 434), with rounding each step because x1 is Integer.
        If l_SubAlterni.DaSub.Count > 0 Then

            x1 = 820 * factor
            y1 = 38

            Dim pit As Integer = 136
            For j As Integer = 0 To l_SubAlterni.DaSub.Count - 1
                'Riga 1 - colonna 1
                g.DrawString(l_SubAlterni.DaSub(j), Fonto, Brushes.Black, x1, y1)
                'Riga 1 - colonna 2
                x1 = x1 + pit * 2 * factor

                ' ASub is read with DaSub's index, so it must have at least as many entries; an
                ' out-of-range read is skipped by On Error Resume Next.
                g.DrawString(l_SubAlterni.ASub(j), Fonto, Brushes.Black, x1, y1)
                x1 = x1 + pit * 3 * factor
            Next
        End If

        ' Second row at y 69: the other subalterns side by side, 140 × 0.28918 ≈ 40.5 px apart,
        ' rounded at each step.
        If l_SubAlterni.AltriSub.Count > 0 Then

            x1 = 820 * factor
            y1 = 69

            For j As Integer = 0 To l_SubAlterni.AltriSub.Count - 1
                'Riga 2
                g.DrawString(l_SubAlterni.AltriSub(j), Fonto, Brushes.Black, x1, y1)
                x1 = x1 + 140 * factor
            Next

        End If

        ' Diagnosis runs use their own file name.
        Dim NomeFileImmagine_FOGLIO As String = OUTPUT_nomefileImmagine_Catasto(ClGlobal.folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        img.Save(NomeFileImmagine_FOGLIO, Drawing.Imaging.ImageFormat.Png)

        g.Dispose()
        img.Dispose()

    End Sub

    '''<summary>
    '''disegna le prestazioni energetiche degli impianti e la stima dei consumi di energia
    '''</summary>
    Private Sub CreaImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia(Optional regionale As Boolean = False)
        ' Fills the consumption table: three global values in a centred column, then one row per
        ' energy carrier with a cross mark and its annual quantity.
        On Error Resume Next

        ' Without a template nothing is drawn or saved.
        If imgConsumi Is Nothing Then Exit Sub

        ' nomeFONT and Font are assigned here and used for every string below.
        nomeFONT = Fonto.Name

        ' larghezza certificato en 15251 in pixel
        Dim x As Double = 1000

        ' altezza certificato en 15251 in pixel
        Dim y As Double = 449.8316498316498

        ' rapporto fra la dimensione x dell'immagine campione su cui sono state stimate le coordinate delle etichette x/1000
        Dim factor As Double = 0.2244668911335578

        ' Drawing is done on a copy, so imgConsumi stays clean for the next run.
        Dim img As New Bitmap(imgConsumi)
        If img Is Nothing Then Exit Sub

        x = img.Size.Width
        y = img.Size.Height

        Dim g As Graphics = Graphics.FromImage(img)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        If g Is Nothing Then Exit Sub

        ' base dei valori numeirici
        Dim baseConsumi_Y As Integer = 440
        ' 20-point size for the three global values; rows below switch to 14.
        Font = New Font(nomeFONT, 20)

        Dim curY As Integer

        Dim coordinate_centrali As New Point
        Dim coordinate_limite_sx As New Point
        Dim coordinate_limite_dx As New Point
        Dim coordinate_limite_text_sx As New Point

        Dim result As Double

        Dim um As String

        Dim testoconsumoglobale As String = ""

        ' temporanea a beneficio delle etichette dei consumi complessivi
        Dim g2 As Graphics = Graphics.FromImage(img)

        ' calcolo fabbisogno naevlarix solo Annuale
        ' se esegue legge 90 allora compare la linea del consumo naevlarix globale

        ' ======================================================================================
        Dim limiteA As Integer = 712
        ' Values are centred in the column from 712 to 996, centre 854; a string 100 px wide
        ' starts at 804.
        Dim limiteB As Integer = 712 + 284
        Dim testopsi As SizeF
        Dim X1, Y1 As Integer
        Dim hEHtotale As New Dictionary(Of String, Integer)


        ' Thousands grouping and two decimals, using the current culture's separators.
        testoconsumoglobale = Format(Risultati_SDF.Ep_gl_nren, "#,##0.00")
        testopsi = g2.MeasureString(testoconsumoglobale, Font)
        X1 = limiteA + (limiteB - limiteA) / 2 - testopsi.Width / 2
        Y1 = 175
        ' Row positions 175, 298 and 395 hold EP gl,nren, EP gl,ren and CO2 respectively.
        g.DrawString(testoconsumoglobale, Font, Brushes.Black, X1, Y1)

        testoconsumoglobale = Format(Risultati_SDF.Ep_gl_ren, "#,##0.00")
        testopsi = g2.MeasureString(testoconsumoglobale, Font)
        X1 = limiteA + (limiteB - limiteA) / 2 - testopsi.Width / 2
        Y1 = 298
        g.DrawString(testoconsumoglobale, Font, Brushes.Black, X1, Y1)

        ' SuperBonus projects show the CO2 value from CO2_gl_AC(prog), others CO2_gl; both with
        ' one decimal.
        If prog.SuperBonus Then
            testoconsumoglobale = Format(Risultati_SDF.CO2_gl_AC(prog), "#,##0.0")
        Else
            testoconsumoglobale = Format(Risultati_SDF.CO2_gl, "#,##0.0")
        End If

        testopsi = g2.MeasureString(testoconsumoglobale, Font)
        X1 = limiteA + (limiteB - limiteA) / 2 - testopsi.Width / 2
        Y1 = 395
        g.DrawString(testoconsumoglobale, Font, Brushes.Black, X1, Y1)

        ' Row labels and quantities use the smaller font from here on.
        Font = New Font(nomeFONT, 14)

        ' The four points form a 15 × 14 px X: lines (40,94)–(55,108) and (55,94)–(40,108); each
        ' later row shifts all four Y values together.
        coordinate_centrali.X = 40
        coordinate_centrali.Y = 94
        coordinate_limite_sx.X = 55
        coordinate_limite_sx.Y = 94
        coordinate_limite_dx.X = 40
        coordinate_limite_dx.Y = 108
        coordinate_limite_text_sx.X = 55
        coordinate_limite_text_sx.Y = 108


        ' curY is the baseline for quantities and advances separately from the cross points; the
        ' two steps differ on some rows, so both must change together when the template rows move.
        curY = 89

        ' Electricity is shown unless every one of the H, W, C, L and V deliveries is ≤ 0, or
        ' whenever the T delivery is positive.
        If Not (
            Risultati_SDF.Qdel_i_ENERGIA_ELETTRICA_H <= 0 _
            AndAlso
            Risultati_SDF.Qdel_i_ENERGIA_ELETTRICA_W <= 0 _
            AndAlso
            Risultati_SDF.Qdel_i_ENERGIA_ELETTRICA_C <= 0 _
            AndAlso
            Risultati_SDF.Qdel_i_ENERGIA_ELETTRICA_L <= 0 _
            AndAlso
            Risultati_SDF.Qdel_i_ENERGIA_ELETTRICA_V <= 0
            ) _
            OrElse
            (Risultati_SDF.Qdel_i_ENERGIA_ELETTRICA_T > 0
                ) Then


            g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
            g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
            ' um is passed to the quantity call and then printed after the value; Math.Round uses
            ' banker's rounding, so 2.5 prints as 2.
            result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.Energia_elettrica, um)
            g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 24
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 24
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 24
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 24

        curY = curY + 26

        ' Natural gas is considered when used or whenever the CENED2 engine was used, but is only
        ' drawn when the quantity is positive; the same dictionary hEHtotale goes to every usage
        ' check.
        Dim value As Boolean = Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Gas_naturale, hEHtotale)
        If value OrElse prog.IsCalcolatoMotoreCENED2 Then

            'riduzione impatti CO2
            result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.Gas_naturale, um)
            If result > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 26
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 26
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 26
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 26

        curY = curY + 26

        ' LPG row, drawn only when used and positive.
        value = Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.GPL, hEHtotale)
        If value Then

            'riduzione impatti CO2
            result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.GPL, um)
            If result > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 25
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 25
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 25
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 25

        curY = curY + 26

        ' Coal row, same rule.
        value = Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Carbone, hEHtotale)
        If value Then

            'riduzione impatti CO2
            result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.Carbone, um)
            If result > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 27
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 27
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 27
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 27


        curY = curY + 25
        ' Diesel and fuel oil share one row: if either is used, their quantities are summed and
        ' printed with the um left by the last call.
        If Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Gasolio, hEHtotale) OrElse
            Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Olio_combustibile, hEHtotale) Then

            'riduzione impatti CO2
            result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata( _
                                        clCombustibile.E_CATEGORIA.Gasolio, um)

            Dim olio_combustibile As Double = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata( _
                                   clCombustibile.E_CATEGORIA.Olio_combustibile, um)

            result = result + olio_combustibile

            If result > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 25
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 25
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 25
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 25


        curY = curY + 25
        'riduzione impatti CO2
        If Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Biomassa_solida, hEHtotale) Then

            result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.Biomassa_solida, um)
            If result > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 26
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 26
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 26
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 26


        curY = curY + 25
        'riduzione impatti CO2
        If Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, hEHtotale) Then

            ' Liquid or gaseous biomass row.
            result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, um)
            If result > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 24
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 24
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 24
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 24


        'vuoto
        curY = curY + 26
        ' This row is always empty in the template; both positions advance without drawing.
        coordinate_centrali.Y = coordinate_centrali.Y + 26
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 26
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 26
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 26

        'vuoto
        curY = curY + 24

        ' Photovoltaic production in kWh; the unit is fixed here rather than taken from a carrier.
        If Risultati_SDF.boolUsoSolareFotovoltaico Then
            'riduzione impatti CO2
            result = Risultati_SDF.Q_sol_ph
            If result > 0 Then
                um = "kWh"
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 25
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 25
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 25
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 25


        curY = curY + 26
        ' Solar thermal is also considered when the Cened flag is set; Or evaluates both operands.
        If Risultati_SDF.boolUsoSolareTermico Or Risultati_SDF.Cened Then
            'riduzione impatti CO2
            result = Risultati_SDF.Q_sol_th
            If result > 0 Then
                um = "kWh"
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        'Q_sol_eo

        coordinate_centrali.Y = coordinate_centrali.Y + 26
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 26
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 26
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 26

        curY = curY + 26
        'riduzione impatti CO2
        result = Risultati_SDF.Q_sol_eo
        If result > 0 Then
            um = "kWh"
            g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
            g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
            g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 25
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 25
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 25
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 25

        curY = curY + 25
        ' District heating and municipal solid waste share one row; each part is added only if
        ' that carrier is in use.
        If Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Teleriscaldamento, hEHtotale) OrElse
            Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, hEHtotale) Then

            'riduzione impatti CO2
            result = 0
            If Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Teleriscaldamento, hEHtotale) Then
                result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.Teleriscaldamento, um)
            End If
            ' non lo passo in "altro vettori generici"
            If Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, hEHtotale) Then
                result = result + Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, um)
            End If

            If result > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        coordinate_centrali.Y = coordinate_centrali.Y + 26
        coordinate_limite_sx.Y = coordinate_limite_sx.Y + 26
        coordinate_limite_dx.Y = coordinate_limite_dx.Y + 26
        coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 26

        curY = curY + 26
        'riduzione impatti CO2
        If Risultati_SDF.boolUsoVettoreEnergetico2(clCombustibile.E_CATEGORIA.Teleraffrescamento, hEHtotale) Then

            ' Last template row: district cooling.
            result = Risultati_SDF.VettoreEnergetico_QuantitaAnnuaConsumata(clCombustibile.E_CATEGORIA.Teleraffrescamento, um)
            If result > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString(System.Math.Round(result).ToString & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If

        End If


        ' Only runs for the CENED2 engine: an extra row below the last carrier adds a label at x
        ' 290 (baseConsumi_Y − 150).
        If prog.IsCalcolatoMotoreCENED2 Then

            'aggiunto l'effetto energetico derivante dalle Pompe di calore aerotermiche
            coordinate_centrali.Y = coordinate_centrali.Y + 25
            coordinate_limite_sx.Y = coordinate_limite_sx.Y + 25
            coordinate_limite_dx.Y = coordinate_limite_dx.Y + 25
            coordinate_limite_text_sx.Y = coordinate_limite_text_sx.Y + 25

            curY = curY + 25

            If Math.Max(Risultati_SDF.Qdel_i_FREE_COOLING, Risultati_SDF.Qdel_i_POMPA_DI_CALORE) > 0 Then
                g.DrawLine(Penna4, coordinate_centrali, coordinate_limite_text_sx)
                g.DrawLine(Penna4, coordinate_limite_sx, coordinate_limite_dx)
                g.DrawString("Pompe di calore", Font, Brushes.Black, baseConsumi_Y - 150, curY)
                um = "kWh"
                ' The larger of the two deliveries is divided by 3.6 and printed with two
                ' decimals; 360 prints as 100.00.
                result = Math.Max(Risultati_SDF.Qdel_i_FREE_COOLING, Risultati_SDF.Qdel_i_POMPA_DI_CALORE) / 3.6
                g.DrawString(result.ToString("N2") & " " & um, Font, Brushes.Black, baseConsumi_Y, curY)
            End If
        End If

        'disegno il risultato sull'ape
        Dim nomefileJPG As String = OUTPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia( _
            ClGlobal.folderTemp, _
            GUID_Certificazione & IIf(regionale, "_VERIFICHE_", ""), StoCalcolando_DIAGNOSI)

        ' Saved as PNG despite the variable name; regionale adds "_VERIFICHE_" to the GUID.
        img.Save(nomefileJPG, Drawing.Imaging.ImageFormat.Png)

        g.Dispose()
        img.Dispose()
        g = Nothing
        img = Nothing


    End Sub

    ''' <summary>
    ''' caso PDR n.8 modello c - anno 2017
    ''' </summary>
    Private Shared Sub CreaImmagine_ServiziPresenti(GUID_Certificazione As String, _
                                                    Risultati_SDF As clCertificazione_OUTPUT, _
                                                    ByVal StoCalcolando_DIAGNOSI As Boolean, _
                                                    apeConvenevlarix As Boolean)
        ' Crosses the service boxes on the template: heating and cooling in the first column,
        ' ventilation and hot water in the second, lighting and transport in the third.
        On Error Resume Next

        Dim residenziale As Boolean = False
        Dim nonresidenziale As Boolean = False
        ' True for the whole building: an empty GUID or the building's own GUID.
        Dim myGUID As Boolean = GUID_Certificazione = "" OrElse GUID_Certificazione = ClGlobal.edificio.GUID
        Dim ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare
        'fix bug classe energetica errata su edificio singola ui
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            If myGUID Then
                ui = DirectCast(ClGlobal.edificio.UnitàImmobiliari(0).Clone(), TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
            Else
                ui = DirectCast(ClGlobal.edificio.UnitàImmobiliari.Find(GUID_Certificazione).Clone(), TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
            End If
        Else
            If prog.SuperBonus Then 'single myGuid = ""
                ui = DirectCast(ClGlobal.edificio.UnitàImmobiliari(0).Clone(), TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
            Else
                ui = DirectCast(ClGlobal.edificio.UnitàImmobiliari.Find(GUID_Certificazione).Clone(), TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
            End If
        End If

        ' For this variant every SuperBonus unit is scanned; both flags may end true, and the scan
        ' stops once both are set.
        If apeConvenevlarix Then
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If ClGlobal.edificio.UnitàImmobiliari(i).Dati_Aggiuntivi.InterventoSuperBonus Then
                    If ClGlobal.edificio.UnitàImmobiliari(i).E_Residenziale(prog) Then
                        residenziale = True
                    Else
                        nonresidenziale = True
                    End If
                    If residenziale AndAlso nonresidenziale Then Exit For
                End If
            Next
        Else
            ' A whole-building request on a building with several units takes the project's flag;
            ' a single unit or a specific unit takes the unit's own value.
            If myGUID AndAlso ClGlobal.edificio.UnitàImmobiliari.Count <> 1 Then
                residenziale = prog.E_Residenziale
            Else
                'fix bug classe energetica errata su edificio singola ui
                residenziale = ui.E_Residenziale(prog)
            End If
            nonresidenziale = Not residenziale
        End If


        Dim nomeimmagine_input As String = INPUT_nomefileImmagine_ServiziPresenti()

        'stabilisce le coordinate e la dimensione globale dell'immagine da modificare e da produrre
        ' larghezza certificato en 15251 in pixel
        Dim x As Double = 1000

        ' altezza certificato en 15251 in pixel
        Dim y As Double = 96.52076318742985

        ' rapporto fra la dimensione x dell'immagine campione su cui sono state stimate le coordinate delle etichette x/1000
        Dim factor As Double = 0.2244668911335578

        ' Replaced by the loaded template.
        Dim img As New Bitmap(x, y, Drawing.Imaging.PixelFormat.Format24bppRgb)

        'carica il file png da elaborare
        img = Strumenti.Immagini.CaricaImmagine(nomeimmagine_input)

        'LEGGE DAL FILE
        x = img.Size.Width
        y = img.Size.Height

        Dim g As Graphics = Graphics.FromImage(img)

        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias  ' Good.. equivalent Best for GDI printing


        '  RIGA 1

        Dim qui As Boolean = False
        ' Boxes are 23 × 24 px; the second row of each column is 46 px lower.
        Dim p1 As New Point(4, 11)
        Dim p2 As New Point(27, 11)
        Dim p3 As New Point(4, 35)
        Dim p4 As New Point(27, 35)

        ' Heating is always crossed, except for SuperBonusProgettista projects, where the
        ' pre-works state decides.
        qui = True
        If prog.SuperBonusProgettista Then qui = prog.AnteOperam.RISC_Presente
        If qui Then
            g.DrawLine(Penna4, p1, p4)
            g.DrawLine(Penna4, p2, p3)
        End If

        p1.Y = p1.Y + 46
        p2.Y = p2.Y + 46
        p3.Y = p3.Y + 46
        p4.Y = p4.Y + 46

        ' Cooling comes from the zones, again overridden by the pre-works state for the designer
        ' role.
        qui = HaClimatizzazioneEstiva(GUID_Certificazione)
        If prog.SuperBonusProgettista Then qui = prog.AnteOperam.RAFF_Presente
        If qui Then
            g.DrawLine(Penna4, p1, p4)
            g.DrawLine(Penna4, p2, p3)
        End If

        p1 = New Point(338, 11)
        p2 = New Point(361, 11)
        p3 = New Point(338, 35)
        p4 = New Point(361, 35)

        ' Ventilation uses the pre-works flag for both the designer and the certifier role.
        qui = VentilazioneMeccanica(ui)
        If prog.SuperBonusProgettista Then qui = prog.AnteOperam.VENT_Presente
        If prog.SuperBonusCertificatore Then qui = prog.AnteOperam.VENT_Presente
        If qui Then
            g.DrawLine(Penna4, p1, p4)
            g.DrawLine(Penna4, p2, p3)
        End If

        p1.Y = p1.Y + 46
        p2.Y = p2.Y + 46
        p3.Y = p3.Y + 46
        p4.Y = p4.Y + 46

        ' Later assignments win: the unit rule, then the SuperBonus project flag, then the
        ' pre-works flag for the designer.
        qui = HaACS(ui, residenziale)
        If prog.SuperBonus Then qui = Not prog.EdificioNonDotatoDiImpianto_ACS_2013
        If prog.SuperBonusProgettista Then qui = prog.AnteOperam.ACS_Presente
        If qui Then
            g.DrawLine(Penna4, p1, p4)
            g.DrawLine(Penna4, p2, p3)
        End If

        p1 = New Point(679, 11)
        p2 = New Point(702, 11)
        p3 = New Point(679, 35)
        p4 = New Point(702, 35)

        ' Lighting; HaILL never crosses it for residential use.
        qui = HaILL(ui, residenziale)
        If prog.SuperBonusProgettista Then qui = prog.AnteOperam.ILL_Presente
        If qui Then
            g.DrawLine(Penna4, p1, p4)
            g.DrawLine(Penna4, p2, p3)
        End If

        p1.Y = p1.Y + 46
        p2.Y = p2.Y + 46
        p3.Y = p3.Y + 46
        p4.Y = p4.Y + 46

        ' Transport; HaTRAS never crosses it for residential use.
        qui = HaTRAS(ui, residenziale)
        If prog.SuperBonusProgettista Then qui = prog.AnteOperam.TRA_Presente
        If qui Then
            g.DrawLine(Penna4, p1, p4)
            g.DrawLine(Penna4, p2, p3)
        End If

        ' Output name takes the diagnosis flag but not the regional suffix.
        Dim NomeFileImmagine_FOGLIO_ape_servizi_presenti As String = OUTPUT_nomefileImmagine_ServiziPresenti(ClGlobal.folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        img.Save(NomeFileImmagine_FOGLIO_ape_servizi_presenti, Drawing.Imaging.ImageFormat.Png)


        g.Dispose()
        img.Dispose()
        g = Nothing
        img = Nothing


    End Sub

    ''' <summary>
    ''' Crosses one winter box (x 33, 143 or 250) and one summer box (x 408, 518 or 625) for Alto,
    ''' Medio and Basso, each as a 100 px X at y 684.
    ''' </summary>
    Private Sub CreaImmagine_QualitaFabbricato(Optional regionale As Boolean = False)
        'uso le classi..

        On Error Resume Next
        'carica il file png da elaborare
        Dim nomeimmagine_input As String = INPUT_nomefileImmagine_Qualita_Fabbricato()

        'stabilisce le coordinate e la dimensione globale dell'immagine da modificare e da produrre

        ' dimensione dell'immagine
        Dim x As Double = 756
        ' These sizes only size a bitmap that the loaded template replaces.
        Dim y As Double = 816

        'carica il file png da elaborare
        Dim img As New Bitmap(x, y, Drawing.Imaging.PixelFormat.Format24bppRgb)

        ' carico l'immagine 
        img = Strumenti.Immagini.CaricaImmagine(nomeimmagine_input)

        x = img.Size.Width
        y = img.Size.Height

        Dim g As Graphics = Graphics.FromImage(img)

        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias    ' buono

        'coordinate in pixel della y dei punti da disegnare
        Dim Li As Integer = 684

        'pixel da disegnare sull'immagine
        Dim dd As Integer = 100

        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, 0)
        Dim p3 As New Point(0, 0)
        Dim p4 As New Point(0, 0)

        ' Starts at 0, so an indicator outside the three levels draws the X at x 0.
        Dim L0 As Integer
        Select Case Indicatore_Fabbricato_Inverno
            Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                L0 = 33
            Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                L0 = 143
            Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                L0 = 250
        End Select
        p1 = New Point(L0, Li)
        p2 = New Point(L0 + dd, Li)
        p3 = New Point(L0, Li + dd)
        p4 = New Point(L0 + dd, Li + dd)
        g.DrawLine(Penna4, p1, p4)
        g.DrawLine(Penna4, p2, p3)

        ' An unmatched summer level leaves L0 at the winter value and draws over the winter box.
        Select Case Indicatore_Fabbricato_Estate
            Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                L0 = 408
            Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                L0 = 518
            Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                L0 = 625
        End Select
        p1 = New Point(L0, Li)
        p2 = New Point(L0 + dd, Li)
        p3 = New Point(L0, Li + dd)
        p4 = New Point(L0 + dd, Li + dd)
        g.DrawLine(Penna4, p1, p4)
        g.DrawLine(Penna4, p2, p3)

        ' The regional suffix is added here; the file name has no diagnosis segment.
        Dim myNomeFileImmagine_Qualita_fabbricato As String = OUTPUT_nomefileImmagine_QualitaFabbricato(ClGlobal.folderTemp, _
                                                                                                        GUID_Certificazione & IIf(regionale, "_VERIFICHE_", ""))
        img.Save(myNomeFileImmagine_Qualita_fabbricato, Drawing.Imaging.ImageFormat.Png)

        g.Dispose()
        img.Dispose()
        g = Nothing
        img = Nothing

    End Sub


    '''<summary>
    '''disegna la prestazione energetica globale (targa della classe energetica) e la sua versione con i limiti di classe
    '''</summary>
    Private Sub CreaImmagine_PrestazioneEnergeticaGlobale_CER(Optional regionale As Boolean = False)
        ' Draws the class plate, saves it, then builds a second image with the class limits in a
        ' 160 px strip on the left.
        On Error Resume Next

        ' Without a template neither image is written.
        If imgPrestazioneGlobale Is Nothing Then Exit Sub


        ' larghezza certificato en 15251 in pixel
        Dim x As Double = 1000

        ' altezza certificato en 15251 in pixel
        Dim y As Double = 870.8133971291866

        ' rapporto fra la dimensione x dell'immagine campione su cui sono state stimate le coordinate delle etichette x/1000
        Dim factor As Double = 0.39872408293460926

        ' Drawing is done on a copy so the template stays unchanged.
        Dim img As New Bitmap(imgPrestazioneGlobale)

        x = img.Size.Width
        y = img.Size.Height

        Dim g As Graphics = Graphics.FromImage(img)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim limiteInferiore, limiteSuperiore, YInferiore, Ysuperiore As Double

        ' The tip sits at 1570 × 0.39872 ≈ 626.0 px.
        Dim newx As Double = 1570 * factor

        Dim newy As Double

        ' Uses the stored Classe, so Certificazione or rigeneraTarga must have run first.
        Select Case Classe
            Case E_CLASSE.A4
                newy = Y_A4 * factor
            Case E_CLASSE.A3
                limiteInferiore = LimiteA4
                limiteSuperiore = LimiteA3
                newy = Y_A3 * factor
            Case E_CLASSE.A2
                limiteInferiore = LimiteA3
                limiteSuperiore = LimiteA2
                newy = Y_A2 * factor
            Case E_CLASSE.A1
                limiteInferiore = LimiteA2
                limiteSuperiore = LimiteA1
                newy = Y_A1 * factor
            Case E_CLASSE.B
                limiteInferiore = LimiteA1
                limiteSuperiore = LimiteB
                newy = Y_B * factor
            Case E_CLASSE.C
                limiteInferiore = LimiteB
                limiteSuperiore = LimiteC
                newy = Y_C * factor
            Case E_CLASSE.D
                limiteInferiore = LimiteC
                limiteSuperiore = LimiteD
                newy = Y_D * factor
            Case E_CLASSE.E
                limiteInferiore = LimiteD
                limiteSuperiore = LimiteE
                newy = Y_E * factor
            Case E_CLASSE.F
                limiteInferiore = LimiteE
                limiteSuperiore = LimiteF
                newy = Y_F * factor
            Case E_CLASSE.G
                newy = Y_G * factor
            Case Else
                newy = ((Ysuperiore - YInferiore) * (Risultati_SDF.Ep_gl_nren - limiteSuperiore)) / (limiteInferiore - limiteSuperiore) + YInferiore
                If Not isNumero(newy) Then newy = 0
        End Select

        Dim myColor As Color = Get_Colore_From_Classe(Classe)
        Dim origine As New Point(newx, newy) 'punta in basso a destra
        ' This arrow points left: tip at (newx, newy), base 100 × factor to the right; for class B
        ' the tip is at about (626, 456) and the base at x ≈ 666.
        Dim InternoSuperiore As New Point(newx + 100 * factor, newy - (120 * factor)) 'punta superiore
        Dim InternoInferiore As New Point(newx + 100 * factor, newy + (120 * factor)) 'punta inferiore
        Dim points As Point() = {origine, InternoSuperiore, InternoInferiore}

        Dim b As New SolidBrush(myColor)

        g.FillPolygon(b, points)

        ' After the shift the bar starts at the original newx + 80 × factor ≈ 657.9 and is 500 ×
        ' factor ≈ 199.4 wide, overlapping the arrow base.
        newx = newx + 20 * factor
        Dim imgRectangle As New RectangleF
        imgRectangle = New RectangleF(newx + 60 * factor, newy - 60 * factor, 500 * factor, 120 * factor)
        g.FillRectangle(b, imgRectangle)

        ' A class-coloured panel at about (690.2, 173.4), 306.2 × 645.9 px, behind the class
        ' label.
        imgRectangle = New RectangleF(1731 * factor, 435 * factor, 768 * factor, 1620 * factor)
        g.FillRectangle(b, imgRectangle)

        ' a ≈ 714 and c ≈ 259 after Integer rounding; the label is a white square of side c placed
        ' at the height of row B.
        Dim a As Integer = 1790 * factor
        Dim c As Integer = 650 * factor
        Dim myRect As New RectangleF(a, Y_B * factor, c, c)

        Dim myRectPencil As New Rectangle(a, Y_B * factor, c, c)

        'colore il rettangolo esterno dell'etichetta
        g.FillRectangle(Brushes.White, myRect)

        g.DrawRectangle(Pens.Black, myRectPencil)

        Dim formatter As New StringFormat
        formatter.Alignment = StringAlignment.Center

        ' The x 840 is used as-is while y is scaled, so these two headings do not follow a change
        ' of factor.
        g.DrawString(My.Resources.CLASSE0, font35, Brushes.Black, 840, 500 * factor, formatter)
        g.DrawString(My.Resources.ENERGETICA, font20, Brushes.Black, 840, 700 * factor, formatter)
        ' The class text is centred in the square: a string 100 px wide starts at 714 + (259 −
        ' 100) / 2 = 793.5.
        Dim stringsize As SizeF = g.MeasureString(E_CLASSE_GetDescriptionFromEnum(Classe), font54)
        Dim Ax As Double = a + (c - stringsize.Width) / 2
        g.DrawString(E_CLASSE_GetDescriptionFromEnum(Classe), font54, Brushes.Black, Ax, 800 * factor)

        g.DrawString("EP", font30, Brushes.Black, 1840 * factor, 1280 * factor)
        g.DrawString("gl,nren", font20, Brushes.Black, 800, 1330 * factor)


        ' The EP value is centred the same way with two decimals.
        stringsize = g.MeasureString(Format(Risultati_SDF.Ep_gl_nren, "#,##0.00"), font22)
        Dim x1 As Double = a + (c - stringsize.Width) / 2
        g.DrawString(Format(Risultati_SDF.Ep_gl_nren, "#,##0.00"), font22, Brushes.Black, x1, 1440 * factor, New StringFormat)

        g.DrawString("kWh/m²anno", font14Bold, Brushes.Black, 1950 * factor, 1580 * factor)

        ' nuovo semaforo energia quasi zero

        If prog.EdificioEnergiaQuasiZero Then

            ' Near-zero-energy buildings get a tick from two thick lines through about (916, 61),
            ' (935, 79) and (968, 34).
            Dim epgl1 As Point = New Point(2298 * factor, 152 * factor)
            Dim epgl2 As Point = New Point(2346 * factor, 198 * factor)
            Dim epgl3 As Point = New Point(2427 * factor, 86 * factor)

            g.DrawLine(Penna8, epgl1, epgl2)

            g.DrawLine(Penna8, epgl2, epgl3)

        End If

        ' Must be saved before the second image, which reloads this file from disk.
        Dim nomefileJPG As String = OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(ClGlobal.folderTemp, GUID_Certificazione & IIf(regionale, "_VERIFICHE_", ""), StoCalcolando_DIAGNOSI)
        img.Save(nomefileJPG, Drawing.Imaging.ImageFormat.Png)


        ' The second image is 160 px wider; limit labels end at x 180.
        Dim incrementoimg As Integer = 160
        Dim incrementoimgsx As Integer = incrementoimg + 20
        x = x + incrementoimg

        g.Dispose()
        img.Dispose()
        img = Nothing
        img = New Bitmap(x, y, Drawing.Imaging.PixelFormat.Format24bppRgb)

        If img Is Nothing Then Exit Sub

        g = Graphics.FromImage(img)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' carico l'immagine 
        Dim imgtar As System.Drawing.Image = Strumenti.Immagini.CaricaImmagine(nomefileJPG)
        ' The saved plate is copied 160 px to the right, leaving the left strip for the limits.
        g.DrawImage(imgtar, incrementoimg, 0)

        ' Starting at −1 covers the edge pixels so the strip is fully white.
        myRect = New RectangleF(-1, -1, incrementoimg + 1, y + 1)

        g.FillRectangle(Brushes.White, myRect)

        formatter = New StringFormat
        formatter.Alignment = StringAlignment.Far
        ' Each label is right-aligned at x 180, 60 reference units above its row; A4 sits at (512
        ' − 60) × 0.39872 ≈ 180.2. Class G shows "> LimiteF".
        g.DrawString("≤ " & Format(LimiteA4, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_A4 - 60) * factor, formatter)
        g.DrawString("≤ " & Format(LimiteA3, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_A3 - 60) * factor, formatter)
        g.DrawString("≤ " & Format(LimiteA2, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_A2 - 60) * factor, formatter)
        g.DrawString("≤ " & Format(LimiteA1, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_A1 - 60) * factor, formatter)
        g.DrawString("≤ " & Format(LimiteB, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_B - 60) * factor, formatter)
        g.DrawString("≤ " & Format(LimiteC, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_C - 60) * factor, formatter)
        g.DrawString("≤ " & Format(LimiteD, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_D - 60) * factor, formatter)
        g.DrawString("≤ " & Format(LimiteE, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_E - 60) * factor, formatter)
        g.DrawString("≤ " & Format(LimiteF, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_F - 60) * factor, formatter)
        g.DrawString("> " & Format(LimiteF, "#,##0.00"), font28, Brushes.Black, incrementoimgsx, (Y_G - 60) * factor, formatter)
        formatter = Nothing

        ' Saved alongside the plate with the "conLimiti" suffix and the same GUID and diagnosis
        ' parts.
        nomefileJPG = OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER_conLimiti(ClGlobal.folderTemp, GUID_Certificazione & IIf(regionale, "_VERIFICHE_", ""), StoCalcolando_DIAGNOSI)
        img.Save(nomefileJPG, Drawing.Imaging.ImageFormat.Png)

        g.Dispose()
        imgtar.Dispose()
        img.Dispose()

        ' The brush shared by both drawing passes is released last.
        b.Dispose()
        g = Nothing
        img = Nothing

    End Sub


    '''<summary>
    '''crea le immagini dell'INTESTAZIONE (porta TARGA e DATA rilascio APE AQE)
    '''</summary>
    Public Shared Sub CreaImmagine_Intestazione_APE_AQE(folderTemp As String, _
                                                        GUID_Certificazione As String, _
                                                        StoCalcolando_DIAGNOSI As Boolean, _
                                                        apeConvenevlarix As Boolean)
        ' Writes both headers, then services, cadastral data and issue reason; because errors are
        ' skipped, a failure in one image does not stop the following ones.
        On Error Resume Next

        CreaImmagine_Intestazione(E_Intestazione.APE, folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        CreaImmagine_Intestazione(E_Intestazione.AQE, folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)

        '' l'output pulito rimane insieme alle chiavi (senza varianti grafiche )
        Dim l_Risultati_SDF As New clCertificazione_OUTPUT("", folderTemp, GUID_Certificazione, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)

        ' Loads the stored state-of-fact results from XML for the given GUID before they are
        ' passed on.
        l_Risultati_SDF.CaricaDaXML()

        CreaImmagine_ServiziPresenti(GUID_Certificazione, l_Risultati_SDF, StoCalcolando_DIAGNOSI, apeConvenevlarix)
        CreaImmagine_Catasto(GUID_Certificazione, StoCalcolando_DIAGNOSI)
        CreaImmagine_MotivazioneRilascio(GUID_Certificazione, StoCalcolando_DIAGNOSI)

    End Sub


#End Region

#Region "Metodi Private"

    Private Shared Sub CreaImmagine_Intestazione(cosa As E_Intestazione, _
                                                 folderTemp As String, _
                                                 GUID_Certificazione As String, _
                                                 StoCalcolando_DIAGNOSI As Boolean)
        ' Draws the certificate code and expiry date on the chosen header template.
        On Error Resume Next

        Dim FileImmagine As String = ""
        Select Case cosa
            Case E_Intestazione.APE
                FileImmagine = INPUT_nomefileImmagine_IntestazioneAPE()
            Case E_Intestazione.AQE
                FileImmagine = INPUT_nomefileImmagine_IntestazioneAQE()
        End Select

        Dim x As Double = 1000  'larghezza certificato en 15251 in pixel
        Dim y As Double = 118.68390129259694 'altezza certificato en 15251 in pixel
        Dim factor As Double = 0.39169604386995693 ' rapporto fra la dimensione x dell'immagine campione su cui sono state stimate le coordinate delle etichette x/1000

        Dim img As New Bitmap(x, y, Drawing.Imaging.PixelFormat.Format24bppRgb)

        img = Strumenti.Immagini.CaricaImmagine(FileImmagine)
        ' Stops without output when the template could not be loaded.
        If img Is Nothing Then Exit Sub

        x = img.Size.Width
        y = img.Size.Height

        Dim g As Graphics = Graphics.FromImage(img)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        '--- STAMPO TARGA  in alto a sx 
        'CODICE_IDENTIFICATIVO
        Dim la_targa As String
        ' For Liguria the code is CODICE_IDENTIFICATIVO, "07", the four-digit year of
        ' DataRilascioCertificato, then NCertificato; elsewhere CODICE_IDENTIFICATIVO followed
        ' directly by NCertificato.
        If prog.istanzaComune.IDRegione = Elementi.Comune.E_ID_REGIONE.Liguria Then
            la_targa = My.Resources.CODICE_IDENTIFICATIVO & "07" & prog.DataRilascioCertificato.Year & prog.NCertificato
        Else
            la_targa = My.Resources.CODICE_IDENTIFICATIVO & prog.NCertificato
        End If
        ' Certificate numbers longer than 40 characters switch both strings from 10 to 8 points;
        ' they sit at about (19.6, 82.3) and (575.8, 82.3) px.
        If prog.NCertificato.Length > 40 Then
            g.DrawString(Altera(la_targa, "-"), New Font("Arial Black", 8), Brushes.Black, 50 * factor, 210 * factor)
            '--- STAMPO DATA SCADENZA
            g.DrawString(Altera(My.Resources.VALIDO_FINO & prog.DataScadenzaCertificato.ToString("dd/MM/yyyy"), "-"), New Font("Arial Black", 8), Brushes.Black, 1470 * factor, 210 * factor)
        Else
            g.DrawString(Altera(la_targa, "-"), New Font("Arial Black", 10), Brushes.Black, 50 * factor, 210 * factor)
            '--- STAMPO DATA SCADENZA
            g.DrawString(Altera(My.Resources.VALIDO_FINO & prog.DataScadenzaCertificato.ToString("dd/MM/yyyy"), "-"), New Font("Arial Black", 10), Brushes.Black, 1470 * factor, 210 * factor)
        End If


        ' Defaults to the APE name; the Select below then sets the name matching cosa.
        Dim myNomeFileImmagine_FOGLIO As String = OUTPUT_nomefileImmagine_IntestazioneAPE(folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        Select Case cosa
            Case E_Intestazione.APE
                myNomeFileImmagine_FOGLIO = OUTPUT_nomefileImmagine_IntestazioneAPE(folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
            Case E_Intestazione.AQE
                myNomeFileImmagine_FOGLIO = OUTPUT_nomefileImmagine_IntestazioneAQE(folderTemp, GUID_Certificazione, StoCalcolando_DIAGNOSI)
        End Select
        img.Save(myNomeFileImmagine_FOGLIO, Drawing.Imaging.ImageFormat.Png)

        g.Dispose()
        img.Dispose()

        g = Nothing
        img = Nothing

    End Sub

    ''' <summary>
    ''' Under the Academy cache flag every string becomes valore ("-" by default); otherwise s is
    ''' returned unchanged.
    ''' </summary>
    Private Shared Function Altera(ByVal s As String, Optional ByVal valore As String = "-") As String
        If AbilitazioneCache.Cache.Academy Then s = valore
        Return s
    End Function

    ''' <summary>
    ''' caso PDR n.8 modello c - anno 2017
    ''' </summary>
    Private Shared Function HaClimatizzazioneEstiva(guidUI As String) As Boolean
        ' False when the project has no cooling; for the whole building true if any zone bound to
        ' a unit lacks RAFFassente; for one unit only zones with its GUID count. Exceptions are
        ' logged and give False.
        Try
            If prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then Return False
            If guidUI = "" OrElse guidUI = ClGlobal.edificio.GUID Then
                Return prog.IstanzaProprieta.gb_Zone.Where(Function(x) x.GUIDUI_ZR <> "" AndAlso x.RAFFassente = False).Count > 0
            Else
                Return prog.IstanzaProprieta.gb_Zone.Where(Function(x) x.GUIDUI_ZR = guidUI AndAlso x.RAFFassente = False).Count > 0
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A whole-building request asks the unit only when the building has exactly one unit; with
    ''' several units the project's VENT flag decides.
    ''' </summary>
    Private Shared Function VentilazioneMeccanica(ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare) As Boolean
        If ui.GUID = "" OrElse ui.GUID = ClGlobal.edificio.GUID Then
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                Return ui.VentilazioneMeccanica(prog)
            Else
                Return Not prog.EdificioNonDotatoDiImpianto_VENT_2013
            End If
        End If
        Return ui.VentilazioneMeccanica(prog)
    End Function

    ''' <summary>
    ''' Residential use always crosses hot water, whatever the unit or project says.
    ''' </summary>
    Private Shared Function HaACS(ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, residenziale As Boolean) As Boolean
        If ui.GUID = "" OrElse ui.GUID = ClGlobal.edificio.GUID Then
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                Return ui.ACSassente(prog) = False OrElse residenziale
            Else
                Return Not prog.EdificioNonDotatoDiImpianto_ACS_2013 OrElse residenziale
            End If
        End If
        Return ui.ACSassente(prog) = False OrElse residenziale
    End Function


    ''' <summary>
    ''' Residential use never crosses lighting; otherwise the unit or project flag decides, as in
    ''' VentilazioneMeccanica.
    ''' </summary>
    Private Shared Function HaILL(ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, residenziale As Boolean) As Boolean
        If ui.GUID = "" OrElse ui.GUID = ClGlobal.edificio.GUID Then
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                Return ui.ILLAssente(prog) = False AndAlso Not residenziale
            Else
                Return Not prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not residenziale
            End If
        End If
        Return ui.ILLAssente(prog) = False AndAlso Not residenziale
    End Function

    ''' <summary>
    ''' Same rule as HaILL for transport; the unit check also receives the building.
    ''' </summary>
    Private Shared Function HaTRAS(ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, residenziale As Boolean) As Boolean
        If ui.GUID = "" OrElse ui.GUID = ClGlobal.edificio.GUID Then
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                Return ui.TRAAssente(ClGlobal.edificio, prog) = False AndAlso Not residenziale
            Else
                Return Not prog.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso Not residenziale
            End If
        End If
        Return ui.TRAAssente(ClGlobal.edificio, prog) = False AndAlso Not residenziale
    End Function

    ''' <summary>
    ''' Selects both the header template and the output name in CreaImmagine_Intestazione.
    ''' </summary>
    Private Enum E_Intestazione As Integer
        APE
        AQE
    End Enum
#End Region

End Class
