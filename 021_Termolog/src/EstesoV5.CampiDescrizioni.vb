' Partial helpers of EstesoV5 that turn project data into fields of the APEV5 certificate record.
' They map fuel names to carrier codes and build the recommended-interventions table from
' GliScenariScelti_Legge90 and LoScenarioCollettivo_Legge90. They also detect summer cooling from
' the zones of prg, clean and cut text to length limits that depend on isPiemonte, clamp numbers,
' and expand cadastral sub-unit ranges. The methods share only fields of the class and can be
' called in any order. Most wrap their work in On Error Resume Next, so a failing statement is
' skipped rather than raised to the caller.
Partial Public Class EstesoV5

    ''' <summary>
    ''' Lowercases the name and tests it against keyword rules in a fixed order, so the first rule
    ''' that matches decides the code. For example, "Gasolio" fails every gas test and the "gpl"
    ''' test, then hits the "gasolio" rule and returns 14.
    ''' </summary>
    Private Function APE2016_ConvertiVettore(nomeCombustibile As String) As Integer
        On Error Resume Next
        Dim Classe As Integer
        nomeCombustibile = nomeCombustibile.ToLower
        ' The trailing space in "gas " keeps names such as "gasolio" out of this branch, and the
        ' exact "gas" test catches the bare word.
        If nomeCombustibile.StartsWith("gas ") Or nomeCombustibile.StartsWith("metano") Or nomeCombustibile.Equals("gas") Then
            Classe = 1
        ElseIf nomeCombustibile.StartsWith("gpl") Then
            Classe = 2
        ElseIf nomeCombustibile.StartsWith("gasolio") Then
            Classe = 14
        ElseIf nomeCombustibile.StartsWith("olio") Then
            Classe = 15
        ElseIf nomeCombustibile.StartsWith("carbone") Then
            Classe = 3
        ElseIf (nomeCombustibile.StartsWith("biomass") And nomeCombustibile.Contains("solid")) Or
            (nomeCombustibile.StartsWith("biomasse") And nomeCombustibile.Contains("pellet")) Then
            Classe = 5
        ElseIf (nomeCombustibile.StartsWith("biomass") And nomeCombustibile.Contains("liq")) Then
            Classe = 6
        ElseIf (nomeCombustibile.StartsWith("biomass") And nomeCombustibile.Contains("gas")) Then
            Classe = 7
        ElseIf nomeCombustibile.Contains("elettr") Then
            Classe = 0
        ElseIf nomeCombustibile.Contains("telerisca") Then
            Classe = 11
        ElseIf nomeCombustibile.Contains("teleraff") Then
            Classe = 12
        ElseIf nomeCombustibile.Contains("rsu") Then
            ' Names containing "rsu" share code 5 with solid biomass.
            Classe = 5 'RSU (codice 6)
        ElseIf nomeCombustibile.Contains("solare termico") Then
            Classe = 9
        ElseIf nomeCombustibile.Contains("fotovolt") Then
            Classe = 8
        Else
            ' Names that match no keyword are looked up in the fuel archive by their lowercased
            ' text, and the archive category decides the code. This path returns straight from the
            ' Select, and categories not listed give 13.
            Dim cb As New TERMOLOG.Archivi.clCombustibile
            cb.readFromDB(nomeCombustibile, Nothing)
            Select Case cb.Categoria
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani : Return 0 'Vecchi rifiuti
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale : Return 1 'Vettore termico (gas metano) (codice 1)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL : Return 2 'GPL (codice 2)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida : Return 3 ' Legna  - Vettore termico (legna da ardere) (codice 3)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Pellets : Return 5 'Pellet (codice 11)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa : Return 6 'Biocombustibile liquido (codice 12)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleriscaldamento : Return 11 'Teleriscaldamento (codice 7)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleraffrescamento : Return 12 'Teleraffrescamento
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gasolio : Return 14 'Gasolio - da dati dichiarati dall'utente (codice 5)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Olio_combustibile : Return 15 'Olio combustibile - da dati dichiarati dall'utente (codice 6)
                Case Else : Return 13 'altro vettore (codice 15)
            End Select
        End If
        ' Reached only by keyword matches, which set Classe above.
        Return Classe
    End Function

    ''' <summary>
    ''' Fills the recommendations record from the chosen scenarios. With no scenarios, it writes a
    ''' single placeholder intervention (code "0", type "-", payback 0.01, class "0", EP 0) and a
    ''' placeholder overall classification. Otherwise it writes one array slot per scenario at the
    ''' same index.
    ''' </summary>
    Public Sub APE2016_RicavaTabellaRaccomandazioni(ByVal raccomandazioni As APEV5.typeRaccomandazioni)
        On Error Resume Next

        With raccomandazioni

            Dim nScenari As Integer

            If GliScenariScelti_Legge90 Is Nothing OrElse GliScenariScelti_Legge90.Count = 0 Then
                ReDim .interventoRaccomandato(0)
                .interventoRaccomandato(0) = New APEV5.typeInterventoRaccomandato
                .interventoRaccomandato(0).codice = "0"
                .interventoRaccomandato(0).tipoInterventoRaccomandato = "-"
                .interventoRaccomandato(0).ristrutturazioneImportante = False
                .interventoRaccomandato(0).tempoRitornoInvestimento = 0.01D
                .interventoRaccomandato(0).classificazioneRaggiungibile = New APEV5.typeClasseEnergetica
                .interventoRaccomandato(0).classificazioneRaggiungibile.classeEnergetica = "0"
                .interventoRaccomandato(0).classificazioneRaggiungibile.epglnren = 0

                .classificazione = New APEV5.typeClasseEnergetica
                .classificazione.classeEnergetica = Nothing
                .classificazione.classeEnergetica = "0"
                .classificazione.epglnren = 0

            Else
                ' The array has exactly one slot per scenario, so index nScenari in the output
                ' matches index nScenari in the scenario list.
                ReDim .interventoRaccomandato(GliScenariScelti_Legge90.Count - 1)

                For nScenari = 0 To GliScenariScelti_Legge90.Count - 1

                    ' REN1 and REN3 scenarios are not written as interventions. Only when such a
                    ' scenario is the sole one (Count = 1) does its slot get the placeholder.
                    ' Otherwise the slot stays Nothing: with three scenarios where index 0 is
                    ' REN1, slot 0 is empty and slots 1 and 2 are filled.
                    If GliScenariScelti_Legge90(nScenari).TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 Or
                            GliScenariScelti_Legge90(nScenari).TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 Then
                        If GliScenariScelti_Legge90.Count < 2 Then
                            .interventoRaccomandato(nScenari) = New APEV5.typeInterventoRaccomandato
                            .interventoRaccomandato(nScenari).codice = "0"
                            .interventoRaccomandato(nScenari).tipoInterventoRaccomandato = "-"
                            .interventoRaccomandato(nScenari).ristrutturazioneImportante = False
                            .interventoRaccomandato(nScenari).tempoRitornoInvestimento = 0.01D
                            .interventoRaccomandato(nScenari).classificazioneRaggiungibile = New APEV5.typeClasseEnergetica
                            .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = "0"
                            .interventoRaccomandato(nScenari).classificazioneRaggiungibile.epglnren = 0
                        End If
                        Continue For

                    End If

                    .interventoRaccomandato(nScenari) = New APEV5.typeInterventoRaccomandato
                    ' The code is the intervention type's enum value minus one, passed through a
                    ' string into CByte. An enum value of 3 gives 2, and a value of 0 gives -1,
                    ' which cannot become a Byte.
                    .interventoRaccomandato(nScenari).codice = CByte((GliScenariScelti_Legge90(nScenari).TipoDiIntervento - 1).ToString)
                    .interventoRaccomandato(nScenari).tipoInterventoRaccomandato = GliScenariScelti_Legge90(nScenari).Descrizione
                    .interventoRaccomandato(nScenari).ristrutturazioneImportante = GliScenariScelti_Legge90(nScenari).RistrutturazioneImportante90
                    ' Payback is rounded to one decimal using Math.Round's default
                    ' round-half-to-even, so 7.25 becomes 7.2. The next two lines cap it at 99 and
                    ' raise an exact 0 to 0.1, so 123.46 gives 99 and 0.04 gives 0.0 and then 0.1.
                    ' Negative values pass unchanged.
                    .interventoRaccomandato(nScenari).tempoRitornoInvestimento = Math.Round(GliScenariScelti_Legge90(nScenari).TempoAmmortamento_numerico, 1)
                    If .interventoRaccomandato(nScenari).tempoRitornoInvestimento > 99 Then .interventoRaccomandato(nScenari).tempoRitornoInvestimento = 99D
                    If .interventoRaccomandato(nScenari).tempoRitornoInvestimento = 0 Then .interventoRaccomandato(nScenari).tempoRitornoInvestimento = 0.1D
                    .interventoRaccomandato(nScenari).classificazioneRaggiungibile = New APEV5.typeClasseEnergetica

                    ' Only the exact strings A1–A4 and B–G are mapped. Any other text, such as
                    ' lowercase or empty, leaves classeEnergetica unset on the new object.
                    Select Case GliScenariScelti_Legge90(nScenari).ClasseGLOBALE2
                        Case "A1" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.A1
                        Case "A2" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.A2
                        Case "A3" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.A3
                        Case "A4" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.A4
                        Case "B" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.B
                        Case "C" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.C
                        Case "D" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.D
                        Case "E" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.E
                        Case "F" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.F
                        Case "G" : .interventoRaccomandato(nScenari).classificazioneRaggiungibile.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.G
                    End Select

                    ' The reachable EP value is EpTot2 rounded to two decimals.
                    .interventoRaccomandato(nScenari).classificazioneRaggiungibile.epglnren = Math.Round(GliScenariScelti_Legge90(nScenari).EpTot2, 2) 'epglnren

                Next

                ' The overall classification is written only when a collective scenario exists;
                ' otherwise .classificazione keeps whatever it held. Unlike the per-scenario rows,
                ' its EP comes from EpglNRen2.
                If Not LoScenarioCollettivo_Legge90 Is Nothing Then
                    .classificazione = New APEV5.typeClasseEnergetica
                    Select Case LoScenarioCollettivo_Legge90.ClasseGLOBALE2
                        Case "A1" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.A1
                        Case "A2" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.A2
                        Case "A3" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.A3
                        Case "A4" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.A4
                        Case "B" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.B
                        Case "C" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.C
                        Case "D" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.D
                        Case "E" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.E
                        Case "F" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.F
                        Case "G" : .classificazione.classeEnergetica = APEV5.typeClasseEnergeticaClasseEnergetica.G
                    End Select
                    .classificazione.epglnren = Math.Round(LoScenarioCollettivo_Legge90.EpglNRen2, 2)
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' True only when the project is not flagged as lacking a cooling system and at least one zone
    ''' does not have RAFFassente set. A zone counts if it belongs to this unit (GUIDUI_ZR equals
    ''' GUID) or, when interoEdificio is set, to any unit with a non-empty id. Any exception is
    ''' logged and the result is False.
    ''' </summary>
    Private Function HaClimatizzazioneEstiva() As Boolean
        Try
            Return (prg.EdificioNonDotatoDiImpianto_RAFF_2013 = False AndAlso (prg.IstanzaProprieta.gb_Zone.Where(Function(x) (x.GUIDUI_ZR = GUID OrElse (interoEdificio AndAlso x.GUIDUI_ZR <> "")) AndAlso Not x.RAFFassente).Count > 0))
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Math.Round defaults to round-half-to-even, so 2.345 with 2 decimals gives 2.34, not 2.35.
    ''' </summary>
    Private Function GetCampoRound(campo As Decimal, decimali As Integer) As Decimal
        Return Math.Round(campo, decimali)
    End Function

    ''' <summary>
    ''' Nothing gives an empty string, and other ids are cleaned before the 38-character cut.
    ''' </summary>
    Private Function GetCampoID(id As String) As String
        On Error Resume Next
        Return GetCampoTroncato(id, 38)
    End Function

    ''' <summary>
    ''' The name takes priority, and the description is used only when the name is Nothing or empty.
    ''' Either one is limited to 70 or 100 characters.
    ''' </summary>
    Private Function GetDescrizioneImpianto(nome As String, descrizione As String) As String
        On Error Resume Next
        If String.IsNullOrEmpty(nome) Then
            Return GetDescrizione100(descrizione)
        Else
            Return GetDescrizione100(nome)
        End If
    End Function

    ''' <summary>
    ''' Outside Piemonte the text is returned as it is, neither cleaned nor shortened, and Nothing
    ''' stays Nothing. In Piemonte it is cleaned, cut to 70, and Nothing becomes an empty string.
    ''' </summary>
    Private Function GetDescrizione(descrizione As String) As Object
        Return If(isPiemonte, GetDescrizione100(descrizione), descrizione)
    End Function

    Private Function GetDescrizione100(descrizione As String) As String
        On Error Resume Next
        ' The limit is 70 in Piemonte and 100 elsewhere, so the longest text returned is 70 or 100
        ' characters.
        Return GetCampoTroncato(descrizione, If(isPiemonte, 70, 100))
    End Function

    ''' <summary>
    ''' Cleaning happens before the length test, so the limit applies to the cleaned text rather
    ''' than the input.
    ''' </summary>
    Private Function GetCampoTroncato(campo As String, limite As Integer) As String
        On Error Resume Next
        If campo Is Nothing Then Return String.Empty
        campo = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaStampare(campo)
        If campo.Length <= limite Then
            Return campo
        Else
            ' The result is never longer than limite. A text longer than limite is cut to limite
            ' characters, so with limite 38 a 40-character id comes back with 38 characters.
            Return campo.Substring(0, limite)
        End If
    End Function

    ''' <summary>
    ''' Keeps the value only inside (0, 1]; 0, negatives, values above 1 and NaN all become 1. For
    ''' example, 0.75 stays 0.75 and 1.5 gives 1.
    ''' </summary>
    Private Function GetCampoEta(eta As Double) As Double
        On Error Resume Next
        If eta > 0 AndAlso eta <= 1 Then Return eta
        Return 1
    End Function

    ''' <summary>
    ''' Parses the sub-unit text with SubAlterni and puts its first range into subalterni (subDA(0)
    ''' to subA(0)). Every further range is expanded into single numbers in altriSubalterni,
    ''' followed by the extra single values. Empty text leaves catasto unchanged.
    ''' </summary>
    Private Sub SetSubalterni(ByRef catasto As APEV5.typeDatiCatastali, subalterno As String)
        On Error Resume Next
        If String.IsNullOrEmpty(subalterno) Then Exit Sub
        Dim subs As New TERMOLOG.Archivi.SubAlterni(subalterno)
        catasto.subalterni = New APEV5.typeDatiCatastaliSubalterni
        ReDim catasto.subalterni.subDA(0)
        ReDim catasto.subalterni.subA(0)
        catasto.subalterni.subDA(0) = subs.DaSub(0)
        catasto.subalterni.subA(0) = subs.ASub(0)
        ' altriSubalterni is created only when there is a second range or at least one extra
        ' single value.
        If subs.DaSub.Count > 1 OrElse subs.AltriSub.Count > 0 Then
            ReDim catasto.altriSubalterni(0)
            Dim i2 As Integer = 0
            If subs.DaSub.Count > 1 Then
                For i = 1 To subs.DaSub.Count - 1
                    ' Ranges whose end is lower than their start, compared numerically with Val,
                    ' are skipped.
                    If Val(subs.ASub(i)) < Val(subs.DaSub(i)) Then Continue For
                    ' The new last index is i2 plus (end − start), which adds end − start + 1
                    ' slots. For example, from i2 = 0 the range 3..5 sizes to index 2 and writes
                    ' 3, 4, 5 at 0–2 with i2 ending at 3; a following 8..9 sizes to index 4 and
                    ' writes at 3–4.
                    ReDim Preserve catasto.altriSubalterni(Math.Round(i2 + subs.ASub(i) - subs.DaSub(i)))
                    For n As Integer = subs.DaSub(i) To subs.ASub(i)
                        catasto.altriSubalterni(i2) = n
                        i2 += 1
                    Next
                Next
            End If
            If subs.AltriSub.Count > 0 Then
                ' Extra single values are appended after the expanded ranges. With i2 = 5 and two
                ' singles, the array grows to last index 6.
                ReDim Preserve catasto.altriSubalterni(i2 + subs.AltriSub.Count - 1)
                For i = 0 To subs.AltriSub.Count - 1
                    catasto.altriSubalterni(i2) = subs.AltriSub(i)
                    i2 += 1
                Next
            End If
        End If
    End Sub

End Class
