' Fills parts of the APE XML data from the project's calculation results. A generator becomes an
' impianto record whose fuel code comes from the fuel archive, and the chosen Legge90 scenarios
' become the raccomandazioni list, with one version for the APEV12 types and one for the APEV10
' types. Helpers map energy classes and units of measure to XML codes, truncate text, shrink the
' building photo and decide per unit whether a service counts as present, using project-wide or
' per-unit data. The shown code reads the shared members GliScenariScelti_Legge90,
' LoScenarioCollettivo_Legge90, interoEdificio, edificio, prog and DettagliImpianto but never
' writes them, so the calculation must have filled them first. Most methods run under On Error
' Resume Next, so a failing step is skipped and the output keeps whatever was already set.
Imports Termolog.APEV10
Imports Termolog.APEV10.SemplificataContainer
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Namespace Elementi
Partial Public Class Attestato

#Region "2016"

    ''' <summary>
    ''' Copies one generator into an impianto record, passing Priorita_ProduzioneIstantaneaW
    ''' straight through to Pn. Because of On Error Resume Next, a failing read leaves only that
    ''' field unset and the remaining assignments still run.
    ''' </summary>
    Sub APE2016_RicavaTabellaImpianti(gen As clGeneratoreBase_XML, ByRef impianto As Termolog.APEV10.typeImpianto, Optional Priorita_ProduzioneIstantaneaW As Boolean = False)

        On Error Resume Next

        impianto.tipoImpianto = TipoXMLAPE(gen)
        ' The generator name is preferred, and the description is used only when the name is empty
        ' (see GetDescrizioneImpianto).
        impianto.descrizioneImpianto = GetDescrizioneImpianto(gen.NomeGeneratore, gen.Descrizione)
        impianto.annoInstallazione = gen.AnnoInstallazione
        impianto.codiceCatastoRegionaleImpiantiTermici = gen.CodiceCatastoRegionaleImpiantiTermici

        ' Only one energy carrier is recorded per generator. ReDim without Preserve drops any
        ' earlier entries before slot 0 is filled from the fuel name.
        ReDim impianto.vettoriEnergeticiUtilizzati(0)
        impianto.vettoriEnergeticiUtilizzati(0) = function_TipoCombustibile(gen.Combustibile)

        ' Pn is turned into text with two decimals and culture-dependent grouping, e.g. 1234.5
        ' gives "1,234.50" under an English culture and "1.234,50" under an Italian one.
        impianto.potenzaNominale = Format(gen.Pn(False, Priorita_ProduzioneIstantaneaW), "#,##0.00")

    End Sub

    ''' <summary>
    ''' Looks up the fuel by name in the archive and maps its category to the numeric vector code
    ''' written in the XML.
    ''' </summary>
    Private Function function_TipoCombustibile(combustibile As String) As Integer

        Dim c As New Archivi.clCombustibile
        c.readFromDB(combustibile, Nothing)

        ' When the lookup leaves Id at zero or below, the Select is skipped and the fallback 13 is
        ' returned.
        If c.Id > 0 Then
            ' Select Case stops at the first matching Case, e.g. Gas_naturale yields 0 and
            ' Biomassa_solida yields 14.
            Select Case c.Categoria
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Altro : Return 1
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida : Return 14
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica : Return 2
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.CARBONE : Return 15
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GASOLIO : Return 5
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale : Return 0
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale : Return 11
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL : Return 3
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.ASSENTE : Return 5
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida : Return 1
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO : Return 12
                ' An unlisted category returns the same 13 as a fuel that was not found, so the
                ' two cases cannot be told apart afterwards.
                Case Else : Return 13
            End Select
        End If
        c = Nothing
        Return 13
    End Function

    ''' <summary>
    ''' Builds the recommendation list and the reachable overall class for the APEV12 schema from
    ''' the chosen scenarios and the collective scenario.
    ''' </summary>
    Sub APE2015_RicavaTabellaRaccomandazioni(raccomandazioni As APEV12.typeRaccomandazioni)
        On Error Resume Next
        On Error Resume Next
        With raccomandazioni
            ' A Nothing list and an empty list get the same output: one placeholder intervention
            ' (codice "0", type "-", payback 1, class "0", epglnren 0) plus a placeholder overall
            ' classification.
            If GliScenariScelti_Legge90 Is Nothing Then
                ReDim .interventoRaccomandato(0)
                .interventoRaccomandato(0) = New APEV12.typeInterventoRaccomandato
                .interventoRaccomandato(0).codice = "0"
                .interventoRaccomandato(0).tipoInterventoRaccomandato = "-"
                .interventoRaccomandato(0).ristrutturazioneImportante = False
                .interventoRaccomandato(0).tempoRitornoInvestimento = 1
                .interventoRaccomandato(0).classificazioneRaggiungibile = New APEV12.typeClasseEnergetica
                .interventoRaccomandato(0).classificazioneRaggiungibile.classeEnergetica = "0"
                .interventoRaccomandato(0).classificazioneRaggiungibile.epglnren = 0

                .classificazione = New APEV12.typeClasseEnergetica

                .classificazione.classeEnergetica = Nothing
                .classificazione.classeEnergetica = "0"
                .classificazione.epglnren = 0
            ElseIf GliScenariScelti_Legge90.Count = 0 Then
                ReDim .interventoRaccomandato(0)
                .interventoRaccomandato(0) = New APEV12.typeInterventoRaccomandato
                .interventoRaccomandato(0).codice = "0"
                .interventoRaccomandato(0).tipoInterventoRaccomandato = "-"
                .interventoRaccomandato(0).ristrutturazioneImportante = False
                .interventoRaccomandato(0).tempoRitornoInvestimento = 1
                .interventoRaccomandato(0).classificazioneRaggiungibile = New APEV12.typeClasseEnergetica
                .interventoRaccomandato(0).classificazioneRaggiungibile.classeEnergetica = "0"
                .interventoRaccomandato(0).classificazioneRaggiungibile.epglnren = 0

                .classificazione = New APEV12.typeClasseEnergetica

                .classificazione.classeEnergetica = Nothing
                .classificazione.classeEnergetica = "0"
                .classificazione.epglnren = 0
            Else
                ' The array has one slot per scenario, and slot k always belongs to scenario k.
                ReDim .interventoRaccomandato(GliScenariScelti_Legge90.Count - 1)
                For k = 0 To GliScenariScelti_Legge90.Count - 1
                    ' Types 0 and 7 produce a placeholder only when the list holds a single
                    ' scenario. With two or more scenarios, their slot is not assigned and stays
                    ' Nothing.
                    If GliScenariScelti_Legge90(k).TipoDiIntervento = 0 Or GliScenariScelti_Legge90(k).TipoDiIntervento = 7 Then
                        If GliScenariScelti_Legge90.Count < 2 Then
                            .interventoRaccomandato(k) = New APEV12.typeInterventoRaccomandato
                            .interventoRaccomandato(k).codice = "0"
                            .interventoRaccomandato(k).tipoInterventoRaccomandato = "-"
                            .interventoRaccomandato(k).ristrutturazioneImportante = False
                            .interventoRaccomandato(k).tempoRitornoInvestimento = 1
                            .interventoRaccomandato(k).classificazioneRaggiungibile = New APEV12.typeClasseEnergetica
                            .interventoRaccomandato(k).classificazioneRaggiungibile.classeEnergetica = "0"
                            .interventoRaccomandato(k).classificazioneRaggiungibile.epglnren = 0

                        End If
                    Else
                        .interventoRaccomandato(k) = New APEV12.typeInterventoRaccomandato
                        ' The XML code is the scenario type minus one, e.g. TipoDiIntervento 3
                        ' gives codice "2".
                        .interventoRaccomandato(k).codice = CInt(GliScenariScelti_Legge90(k).TipoDiIntervento - 1).ToString
                        .interventoRaccomandato(k).tipoInterventoRaccomandato = GliScenariScelti_Legge90(k).Descrizione
                        .interventoRaccomandato(k).ristrutturazioneImportante = GliScenariScelti_Legge90(k).RistrutturazioneImportante90
                        ' Payback is rounded to one decimal with .NET's default to-even rounding.
                        ' The two checks below then keep it between 0.1 and 99.
                        .interventoRaccomandato(k).tempoRitornoInvestimento = Math.Round(GliScenariScelti_Legge90(k).TempoAmmortamento_numerico, 1)
                        ' E.g. 123.4 is written as 99.
                        If .interventoRaccomandato(k).tempoRitornoInvestimento > 99 Then
                            .interventoRaccomandato(k).tempoRitornoInvestimento = 99
                        End If
                        ' A payback that rounds to zero, such as 0.04, is written as 0.1.
                        If .interventoRaccomandato(k).tempoRitornoInvestimento = 0 Then
                            .interventoRaccomandato(k).tempoRitornoInvestimento = 0.1
                        End If
                        .interventoRaccomandato(k).classificazioneRaggiungibile = New APEV12.typeClasseEnergetica
                        ' Which APE2015_ConvertiClassi overload runs depends on the type of
                        ' ClasseGLOBALE2. The two overloads map the A classes differently.
                        .interventoRaccomandato(k).classificazioneRaggiungibile.classeEnergetica = APE2015_ConvertiClassi(GliScenariScelti_Legge90(k).ClasseGLOBALE2)
                        .interventoRaccomandato(k).classificazioneRaggiungibile.epglnren = Math.Round(GliScenariScelti_Legge90(k).EpTot2, 2)
                    End If
                Next
                ' The overall classification is set only from the collective scenario. Without
                ' one, classificazione is left as the caller passed it.
                If LoScenarioCollettivo_Legge90 IsNot Nothing Then
                    .classificazione = New APEV12.typeClasseEnergetica
                    .classificazione.classeEnergetica = APE2015_ConvertiClassi(LoScenarioCollettivo_Legge90.ClasseGLOBALE2)
                    .classificazione.epglnren = Math.Round(LoScenarioCollettivo_Legge90.EpglNRen2, 2)

                End If
            End If

        End With
    End Sub

#End Region

#Region "APE 2015"

    ''' <summary>
    ''' Same logic as the APEV12 version above, using the APEV10 types. A change to the rules has to
    ''' be made in both so the two schemas stay consistent.
    ''' </summary>
    Sub APE2015_RicavaTabellaRaccomandazioni(raccomandazioni As APEV10.typeRaccomandazioni)
        On Error Resume Next
        On Error Resume Next
        With raccomandazioni
            If GliScenariScelti_Legge90 Is Nothing Then
                ReDim .interventoRaccomandato(0)
                .interventoRaccomandato(0) = New APEV10.typeInterventoRaccomandato
                .interventoRaccomandato(0).codice = "0"
                .interventoRaccomandato(0).tipoInterventoRaccomandato = "-"
                .interventoRaccomandato(0).ristrutturazioneImportante = False
                .interventoRaccomandato(0).tempoRitornoInvestimento = 1
                .interventoRaccomandato(0).classificazioneRaggiungibile = New APEV10.typeClasseEnergetica
                .interventoRaccomandato(0).classificazioneRaggiungibile.classeEnergetica = "0"
                .interventoRaccomandato(0).classificazioneRaggiungibile.epglnren = 0

                .classificazione = New APEV10.typeClasseEnergetica
                .classificazione.classeEnergetica = Nothing
                .classificazione.classeEnergetica = "0"
                .classificazione.epglnren = 0
            ElseIf GliScenariScelti_Legge90.Count = 0 Then
                ReDim .interventoRaccomandato(0)
                .interventoRaccomandato(0) = New APEV10.typeInterventoRaccomandato
                .interventoRaccomandato(0).codice = "0"
                .interventoRaccomandato(0).tipoInterventoRaccomandato = "-"
                .interventoRaccomandato(0).ristrutturazioneImportante = False
                .interventoRaccomandato(0).tempoRitornoInvestimento = 1
                .interventoRaccomandato(0).classificazioneRaggiungibile = New APEV10.typeClasseEnergetica
                .interventoRaccomandato(0).classificazioneRaggiungibile.classeEnergetica = "0"
                .interventoRaccomandato(0).classificazioneRaggiungibile.epglnren = 0

                .classificazione = New APEV10.typeClasseEnergetica
                .classificazione.classeEnergetica = Nothing
                .classificazione.classeEnergetica = "0"
                .classificazione.epglnren = 0
            Else
                ReDim .interventoRaccomandato(GliScenariScelti_Legge90.Count - 1)
                For k = 0 To GliScenariScelti_Legge90.Count - 1
                    ' Same handling of types 0 and 7 as in the APEV12 version: the slot stays
                    ' Nothing when other scenarios are present.
                    If GliScenariScelti_Legge90(k).TipoDiIntervento = 0 Or GliScenariScelti_Legge90(k).TipoDiIntervento = 7 Then
                        If GliScenariScelti_Legge90.Count < 2 Then
                            .interventoRaccomandato(k) = New APEV10.typeInterventoRaccomandato
                            .interventoRaccomandato(k).codice = "0"
                            .interventoRaccomandato(k).tipoInterventoRaccomandato = "-"
                            .interventoRaccomandato(k).ristrutturazioneImportante = False
                            .interventoRaccomandato(k).tempoRitornoInvestimento = 1
                            .interventoRaccomandato(k).classificazioneRaggiungibile = New APEV10.typeClasseEnergetica
                            .interventoRaccomandato(k).classificazioneRaggiungibile.classeEnergetica = "0"
                            .interventoRaccomandato(k).classificazioneRaggiungibile.epglnren = 0

                        End If
                    Else
                        .interventoRaccomandato(k) = New APEV10.typeInterventoRaccomandato
                        .interventoRaccomandato(k).codice = CInt(GliScenariScelti_Legge90(k).TipoDiIntervento - 1).ToString
                        .interventoRaccomandato(k).tipoInterventoRaccomandato = GliScenariScelti_Legge90(k).Descrizione
                        .interventoRaccomandato(k).ristrutturazioneImportante = GliScenariScelti_Legge90(k).RistrutturazioneImportante90
                        .interventoRaccomandato(k).tempoRitornoInvestimento = Math.Round(GliScenariScelti_Legge90(k).TempoAmmortamento_numerico, 1)
                        If .interventoRaccomandato(k).tempoRitornoInvestimento > 99 Then
                            .interventoRaccomandato(k).tempoRitornoInvestimento = 99
                        End If
                        If .interventoRaccomandato(k).tempoRitornoInvestimento = 0 Then
                            .interventoRaccomandato(k).tempoRitornoInvestimento = 0.1
                        End If
                        .interventoRaccomandato(k).classificazioneRaggiungibile = New APEV10.typeClasseEnergetica
                        .interventoRaccomandato(k).classificazioneRaggiungibile.classeEnergetica = APE2015_ConvertiClassi(GliScenariScelti_Legge90(k).ClasseGLOBALE2)
                        .interventoRaccomandato(k).classificazioneRaggiungibile.epglnren = Math.Round(GliScenariScelti_Legge90(k).EpTot2, 2)
                    End If
                Next
                If LoScenarioCollettivo_Legge90 IsNot Nothing Then
                    .classificazione = New APEV10.typeClasseEnergetica
                    .classificazione.classeEnergetica = APE2015_ConvertiClassi(LoScenarioCollettivo_Legge90.ClasseGLOBALE2)
                    .classificazione.epglnren = Math.Round(LoScenarioCollettivo_Legge90.EpglNRen2, 2)

                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Maps a unit-of-measure text to its byte code. Input is trimmed and lower-cased first, so "
    ''' KWh " gives 3.
    ''' </summary>
    Private Function APE2015_UM(um As String, Optional veneto As Boolean = False) As Byte

        ' This method has no error handler, so a Nothing um fails at Trim and the exception
        ' reaches the caller.
        Select Case um.Trim.ToLower
            Case "kg" : Return 2
            ' ChrW(179) is the superscript three, so this matches "m³". The veneto flag switches
            ' its code from 4 to 0.
            Case "m" & ChrW(179) : Return IIf(veneto, 0, 4)
            Case "l" : Return 1
            Case "kwh" : Return 3
            Case "nm" & ChrW(179) : Return 0
            ' "Nm³", any unrecognised unit and "m³" with veneto all return 0.
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Converts the archive class enum to the schema enum. The A classes are mapped in reverse
    ''' order: A4 becomes A1, A3 becomes A2, A2 becomes A3 and A1 becomes A4.
    ''' </summary>
    Private Shared Function APE2015_ConvertiClassi(classe As TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_CLASSE) As APE2015.typeClasseEnergeticaClasseEnergetica
        On Error Resume Next
        ' A class not listed leaves the function's return value at the enum's default.
        Select Case classe
            Case clCertificazione_Immagini_Legge90.E_CLASSE.A4 : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.A1
            Case clCertificazione_Immagini_Legge90.E_CLASSE.A3 : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.A2
            Case clCertificazione_Immagini_Legge90.E_CLASSE.A2 : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.A3
            Case clCertificazione_Immagini_Legge90.E_CLASSE.A1 : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.A4
            Case clCertificazione_Immagini_Legge90.E_CLASSE.B : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.B
            Case clCertificazione_Immagini_Legge90.E_CLASSE.C : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.C
            Case clCertificazione_Immagini_Legge90.E_CLASSE.D : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.D
            Case clCertificazione_Immagini_Legge90.E_CLASSE.E : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.E
            Case clCertificazione_Immagini_Legge90.E_CLASSE.F : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.F
            Case clCertificazione_Immagini_Legge90.E_CLASSE.G : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.G
        End Select
    End Function

    ''' <summary>
    ''' Converts a class name to the schema enum one-to-one. The match is exact and case-sensitive,
    ''' so "a1" or " B" falls through and returns the enum's default value.
    ''' </summary>
    Private Shared Function APE2015_ConvertiClassi(classe As String) As APE2015.typeClasseEnergeticaClasseEnergetica
        On Error Resume Next
        Select Case classe
            Case "A1" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.A1
            Case "A2" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.A2
            Case "A3" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.A3
            Case "A4" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.A4
            Case "B" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.B
            Case "C" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.C
            Case "D" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.D
            Case "E" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.E
            Case "F" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.F
            Case "G" : APE2015_ConvertiClassi = APE2015.typeClasseEnergeticaClasseEnergetica.G
        End Select
    End Function

#End Region

#Region "Credenziali, Utilità e Mappatura APE 2015"

    ''' <summary>
    ''' Returns the name when it has any characters, even if they are only spaces. Otherwise it
    ''' returns descrizione, which may itself be Nothing.
    ''' </summary>
    Private Function GetDescrizioneImpianto(nome As String, descrizione As String) As String
        On Error Resume Next
        If String.IsNullOrEmpty(nome) Then Return descrizione

        Return nome

    End Function

    ''' <summary>
    ''' Cleans text with controlloStringaDaStampare and shortens it to fit a field limit. Nothing
    ''' becomes an empty string, not Nothing.
    ''' </summary>
    Private Function GetCampoTroncato(campo As String, limite As Integer) As String
        On Error Resume Next
        If campo Is Nothing Then Return String.Empty

        campo = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaStampare(campo)

        ' Text shorter than limite is returned whole. Otherwise Substring keeps limite - 1
        ' characters, e.g. limite 5 turns "abcdef" into "abcd".
        Return If(campo.Length < limite, campo, campo.Substring(0, limite - 1))

    End Function

    ''' <summary>
    ''' Reads the building photo as bytes, re-encoding it as a smaller JPEG when the file is too
    ''' large.
    ''' </summary>
    Public Shared Function GetFotoEdificio(pathImmagine As String) As Byte()

        On Error Resume Next

        ' A missing path or file gives an empty array rather than Nothing, so callers can always
        ' check Length.
        If String.IsNullOrEmpty(pathImmagine) Then Return New Byte() {}
        If Not IO.File.Exists(pathImmagine) Then Return New Byte() {}

        Dim buffer = TERMOLOG.Strumenti.Immagini.ToByte(pathImmagine, True)

        ' The size limit is 256 * 1000 = 256,000 bytes, e.g. a 300,000-byte photo is resized while
        ' a 200,000-byte one is returned unchanged.
        If buffer.Length > 256 * 1000 Then
            ' GetTempFileName creates an empty temp file. The JPEG is saved over it, read back and
            ' deleted, and the same path is reused for the second attempt.
            Dim TempPath = IO.Path.GetTempFileName
            Dim bmp = TERMOLOG.Strumenti.Immagini.Ridimensiona(pathImmagine, 512)
            bmp.Save(TempPath, System.Drawing.Imaging.ImageFormat.Jpeg)
            buffer = TERMOLOG.Strumenti.Immagini.ToByte(TempPath, False)
            IO.File.Delete(TempPath)

            If buffer.Length > 256 * 1000 Then
                ' The second attempt resizes the original file again with 400 rather than
                ' shrinking the 512 copy.
                bmp = TERMOLOG.Strumenti.Immagini.Ridimensiona(pathImmagine, 400)
                bmp.Save(TempPath, System.Drawing.Imaging.ImageFormat.Jpeg)
                buffer = TERMOLOG.Strumenti.Immagini.ToByte(TempPath, False)
                IO.File.Delete(TempPath)
            End If
        End If

        ' No third attempt is made, so the returned buffer can still exceed 256,000 bytes.
        Return buffer
    End Function

    ''' <summary>
    ''' For a whole building with more than one unit (or none), the project-wide flag decides. A
    ''' single unit, or a certificate for one unit, uses that unit's own data.
    ''' </summary>
    Private ReadOnly Property VentilazioneMeccanica(ui As UnitàImmobiliare) As Boolean
        Get
            If interoEdificio AndAlso Not edificio.UnitàImmobiliari.Count = 1 Then Return Not prog.EdificioNonDotatoDiImpianto_VENT_2013 Else Return ui.VentilazioneMeccanica(prog)
        End Get
    End Property

    Private ReadOnly Property HaACS(ui As UnitàImmobiliare) As Boolean
        Get
            ' A residential building or unit always counts as having domestic hot water, whatever
            ' the absence flag says.
            If interoEdificio AndAlso Not edificio.UnitàImmobiliari.Count = 1 Then Return Not prog.EdificioNonDotatoDiImpianto_ACS_2013 OrElse prog.E_Residenziale() Else Return Not ui.ACSassente(prog) OrElse ui.E_Residenziale(prog)
        End Get
    End Property

    Private ReadOnly Property HaILL(ui As UnitàImmobiliare) As Boolean
        Get
            ' Lighting counts only for non-residential use with the service present. HaTRAS below
            ' applies the same rule to transport.
            If interoEdificio AndAlso Not edificio.UnitàImmobiliari.Count = 1 Then Return Not prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not prog.E_Residenziale() Else Return Not ui.ILLAssente(prog) AndAlso Not ui.E_Residenziale(prog)
        End Get
    End Property

    Private ReadOnly Property HaTRAS(ui As UnitàImmobiliare) As Boolean
        Get
            If interoEdificio AndAlso Not edificio.UnitàImmobiliari.Count = 1 Then Return Not prog.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso Not prog.E_Residenziale() Else Return Not ui.TRAAssente(edificio, prog) AndAlso Not ui.E_Residenziale(prog)
        End Get
    End Property

    ''' <summary>
    ''' Finds the open frmTermolog form the first time and caches it in frmTermolog. While none is
    ''' open, it returns Nothing and searches again on the next call.
    ''' </summary>
    Private ReadOnly Property formTrm As frmTermolog
        Get
            If frmTermolog Is Nothing Then
                For k As Integer = 0 To My.Application.OpenForms.Count - 1
                    ' The loop does not stop at the first match, so with several such forms open
                    ' the last one in OpenForms is kept.
                    If TypeOf My.Application.OpenForms(k) Is frmTermolog Then frmTermolog = My.Application.OpenForms(k)
                Next

            End If
            Return frmTermolog
        End Get
    End Property

    ''' <summary>
    ''' Sums pump consumption Qos_POMPE over indices 0 to 11 of the five calculation units H, W, C,
    ''' L and V.
    ''' </summary>
    Private Function PompaRen(ui As Archivi.Edificio.UnitàImmobiliare) As Boolean
        Dim p As Double
        ' With centralised heating the building-level units in DettagliImpianto are summed and ui
        ' is not read. Otherwise the unit's 2013 outputs are used.
        If edificio.CENTRALIZZATO_Riscaldamento Then
            For i = 0 To 11
                p += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qos_POMPE(i)
                p += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qos_POMPE(i)
                p += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qos_POMPE(i)
                p += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qos_POMPE(i)
                p += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qos_POMPE(i)
            Next i
        Else
            For i = 0 To 11
                p += ui.out_UnitaCalcoloH_2013.Qos_POMPE(i)
                p += ui.out_UnitaCalcoloW_2013.Qos_POMPE(i)
                p += ui.out_UnitaCalcoloC_2013.Qos_POMPE(i)
                p += ui.out_UnitaCalcoloL_2013.Qos_POMPE(i)
                p += ui.out_UnitaCalcoloV_2013.Qos_POMPE(i)
            Next i
        End If
        ' The result is true only if the total is positive, e.g. one entry of 2.5 with all others
        ' at zero gives true.
        Return p > 0
    End Function

#End Region

End Class
End Namespace
