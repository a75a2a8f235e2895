' Computes a window's thermal transmittance, either for a single window or for two windows in
' series, by weighting glass, frame, glass-edge and opaque transom/sub-transom panels by their
' areas. The result is then corrected for a shutter's extra resistance (UprimoW) and blended into
' U by Fshut. Calcola_Singolo or Calcola_Combinato sets Uw, then calls Calcola_UprimoW and
' Calcola_Trasmittanza_Uw_corretta in that order, because each reads the value the previous step
' wrote. Alongside this sit a metre-to-centimetre geometry conversion, a length split for
' automatic associations, a limit lookup, a coating factor table and a deep copy. Most methods run
' under On Error Resume Next, so a failing statement is skipped rather than thrown.
Namespace Elementi

    Partial Public Class Finestra
        Inherits Base
        Implements System.Xml.Serialization.IXmlSerializable
        Implements ICloneable

#Region "Proprieta e Campi"



#End Region

#Region "Funzioni - Subroutine"

        ''' <summary>
        ''' Copile la geometria della finestra da M in cm (valore di default)
        ''' </summary>
        Public Shared Function daM_aCM(ByRef SERRAMENTO As GEOMETRIA) As GEOMETRIA
            ' Any failing assignment is skipped, so the returned GEOMETRIA can come back partly
            ' filled rather than raising an error.
            On Error Resume Next

            ' The result is a new object, so the input is only read even though it is passed
            ' ByRef.
            daM_aCM = New GEOMETRIA

            ' Linear sizes are multiplied by 100: a height of 1.2 m becomes 120 cm.
            daM_aCM.Altezza = SERRAMENTO.Altezza * 100
            daM_aCM.Larghezza = SERRAMENTO.Larghezza * 100

            daM_aCM.SpessDivOrizz = SERRAMENTO.SpessDivOrizz * 100
            daM_aCM.SpessDivVert = SERRAMENTO.SpessDivVert * 100


            daM_aCM.SpessInf = SERRAMENTO.SpessInf * 100
            daM_aCM.SpessLatDestro = SERRAMENTO.SpessLatDestro * 100
            daM_aCM.SpessLatSinistro = SERRAMENTO.SpessLatSinistro * 100
            daM_aCM.SpessSup = SERRAMENTO.SpessSup * 100

            ' Division counts are counts, not lengths, so they are copied unscaled.
            daM_aCM.NDivOrizz = SERRAMENTO.NDivOrizz
            daM_aCM.NDivVert = SERRAMENTO.NDivVert

            ' Af, Ag and lg are copied unchanged, as are the flags, type and number of sides
            ' below.
            daM_aCM.Af = SERRAMENTO.Af
            daM_aCM.Ag = SERRAMENTO.Ag
            daM_aCM.lg = SERRAMENTO.lg
            daM_aCM.Altezza2 = SERRAMENTO.Altezza2 * 100
            daM_aCM.Tipo = SERRAMENTO.Tipo
            daM_aCM.SopraLuce = SERRAMENTO.SopraLuce
            daM_aCM.Larghezza2 = SERRAMENTO.Larghezza2 * 100
            daM_aCM.numLati = SERRAMENTO.numLati

            daM_aCM.AltezzaSopraluce = SERRAMENTO.AltezzaSopraluce * 100
            daM_aCM.AltezzaSottoluce = SERRAMENTO.AltezzaSottoluce * 100
            daM_aCM.Sottoluce = SERRAMENTO.Sottoluce
            daM_aCM.formaSopraluce = SERRAMENTO.formaSopraluce
            daM_aCM.SopraluceOpaco = SERRAMENTO.SopraluceOpaco
            daM_aCM.SottoluceOpaco = SERRAMENTO.SottoluceOpaco
            daM_aCM.SpessoreSopraluce = SERRAMENTO.SpessoreSopraluce * 100
            daM_aCM.SpessoreSottoluce = SERRAMENTO.SpessoreSottoluce * 100
            ' Conductivities of the opaque panels are copied unchanged; only their thicknesses
            ' above are scaled.
            daM_aCM.LambdaSopraluce = SERRAMENTO.LambdaSopraluce
            daM_aCM.LambdaSottoluce = SERRAMENTO.LambdaSottoluce

            daM_aCM.Afu = SERRAMENTO.Afu
            daM_aCM.Afd = SERRAMENTO.Afd
            daM_aCM.Agu = SERRAMENTO.Agu
            daM_aCM.Agd = SERRAMENTO.Agd
            daM_aCM.lgu = SERRAMENTO.lgu
            daM_aCM.lgd = SERRAMENTO.lgd
            ' Frame depth is copied without scaling, unlike the other dimensions.
            daM_aCM.profondita_telaio = SERRAMENTO.profondita_telaio

            ' PerimetroEsterno is later divided by 100 in SistemaGeometriaStruttureAssociate,
            ' which expects it in centimetres.
            daM_aCM.PerimetroEsterno = SERRAMENTO.PerimetroEsterno * 100
            daM_aCM.complessa = SERRAMENTO.complessa

            ' New lists are built so the result never shares a list with the input; each panel
            ' height and width is scaled by 100.
            daM_aCM.complessa_hRiquadri = New Collections.Generic.List(Of Double)
            For i As Integer = 0 To SERRAMENTO.complessa_hRiquadri.Count - 1
                daM_aCM.complessa_hRiquadri.Add(SERRAMENTO.complessa_hRiquadri(i) * 100)
            Next

            daM_aCM.complessa_lRiquadri = New Collections.Generic.List(Of Double)
            For i As Integer = 0 To SERRAMENTO.complessa_lRiquadri.Count - 1
                daM_aCM.complessa_lRiquadri.Add(SERRAMENTO.complessa_lRiquadri(i) * 100)
            Next

        End Function

        ''' <summary>
        ''' Sets Lunghezza on each automatic association from the primary geometry. Glass-perimeter
        ''' associations share the outer perimeter equally; every other automatic association gets
        ''' the full width. Both values are converted from cm to m by dividing by 100.
        ''' </summary>
        Public Sub SistemaGeometriaStruttureAssociate()
            On Error Resume Next

            ' prendo gli indici delle strutture DINAMICHE da settare
            Dim listaIndici As New List(Of Integer)
            Dim numeroADattamentoDinamico As Double = 0


            ' Indices of glass-perimeter associations are collected in this pass so the second
            ' pass can divide their length by how many there are.
            For i As Integer = 0 To Finestre_Associazioni.Count - 1

                Dim associazione = Finestre_Associazioni(i)
                Dim associazioneRIFERIMENTO = Finestre_Associazioni(i)

                ' Associations that are not automatic keep the length the user entered.
                If Not associazioneRIFERIMENTO.Automatico Then Continue For

                Select Case associazione.Tipo

                    Case clProprietaProgetto.E_TIPO_STRUTTURA.ELEMENTO_FINESTRA_PERIMETRO_VETRO

                        ' For example, PerimetroEsterno 480 cm gives 4.8 m before the split.
                        associazioneRIFERIMENTO.Lunghezza = primoGeometria.PerimetroEsterno / 100
                        listaIndici.Add(i)
                        numeroADattamentoDinamico += 1

                    Case Else
                        associazioneRIFERIMENTO.Lunghezza = primoGeometria.Larghezza / 100
                End Select

                ' Storing the element back by index keeps the change when the list holds
                ' value-type items.
                Finestre_Associazioni(i) = associazioneRIFERIMENTO

                associazione = Nothing
            Next

            ' With no glass-perimeter association there is nothing to split, and the widths set
            ' above are final.
            If numeroADattamentoDinamico = 0 Then Exit Sub

            For Each pos As Integer In listaIndici
                Dim associazione = Finestre_Associazioni(pos)
                Dim associazioneRIFERIMENTO = Finestre_Associazioni(pos)

                If Not associazioneRIFERIMENTO.Automatico Then Continue For

                ' Two perimeter associations with 4.8 m each end with 2.4 m each, so together they
                ' cover the perimeter once.
                associazioneRIFERIMENTO.Lunghezza /= numeroADattamentoDinamico
                Finestre_Associazioni(pos) = associazioneRIFERIMENTO
                associazione = Nothing

            Next


        End Sub

        ''' <summary>
        ''' Restituisce un testo di descrizione della finestra
        ''' </summary>
        Public Overrides Function ToString() As String
            On Error Resume Next

            ' Shows the corrected U, not Uw, with three decimals in the current culture, for
            ' example "Name - Uw=1.234".
            Return String.Format("{0} - Uw={1}", Nome, Me.U.ToString("N3"))

        End Function

        ''' <summary>
        ''' Maps the glass coating type to a factor between 1 and 10. Coatings not listed fall back
        ''' to 4, the same as clear glass. Unlike the other methods, it has no error handler.
        ''' </summary>
        Public Function DammiFattoreCorrettivo_Q() As Single
            Select Case Me.indiceRivestimentoVetro
                Case E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_ELECTROCHROMIC
                    DammiFattoreCorrettivo_Q = 1
                Case E_TIPO_RIVESTIMENTO_VETRO.DOUBLE_SILVER
                    DammiFattoreCorrettivo_Q = 2
                Case E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_GRAY_OR_GREEN
                    DammiFattoreCorrettivo_Q = 2
                Case E_TIPO_RIVESTIMENTO_VETRO.SINGLE_SILVER
                    DammiFattoreCorrettivo_Q = 2.5
                Case E_TIPO_RIVESTIMENTO_VETRO.SNO2
                    DammiFattoreCorrettivo_Q = 3.5
                Case E_TIPO_RIVESTIMENTO_VETRO.ANTIREFLECTION
                    DammiFattoreCorrettivo_Q = 3.5
                Case E_TIPO_RIVESTIMENTO_VETRO.CLEAR_GLASS
                    DammiFattoreCorrettivo_Q = 4
                Case E_TIPO_RIVESTIMENTO_VETRO.A_SI_SIO2
                    DammiFattoreCorrettivo_Q = 4.5
                Case E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_OXIDE
                    DammiFattoreCorrettivo_Q = 6
                Case E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_NITRIDE
                    DammiFattoreCorrettivo_Q = 10
                Case E_TIPO_RIVESTIMENTO_VETRO.STAINLESS_STEEL
                    DammiFattoreCorrettivo_Q = 10
                Case E_TIPO_RIVESTIMENTO_VETRO.TIN_SS
                    DammiFattoreCorrettivo_Q = 10
                Case E_TIPO_RIVESTIMENTO_VETRO.A_SI
                    DammiFattoreCorrettivo_Q = 10
                Case Else
                    DammiFattoreCorrettivo_Q = 4
            End Select
        End Function

        ''' <summary>
        ''' Restituisce il valore limite 
        ''' </summary>
        Public Function Ulimite() As Double

            ' If any call fails, the function keeps its default return of 0.
            On Error Resume Next

            Dim uLimit As New ULimiteStruttura(foldertemp)
            ' The heat-loss direction, stored as text, is converted to the enum the limit
            ' calculator needs.
            uLimit.Verso = ClGlobal.VERSO_DaStringaAEnum(Me.DisperdeVerso)

            ' carico il valore limite dal legislatore
            If LavoroSuArchivio Then

                ' In archive mode only a year is known, so the reference date is fixed at 15 June
                ' of that year. That date, together with the climate zone index and the limits set
                ' named by Limiti_Archivio, selects the limit.
                Dim data As DateTime = DateSerial(Anno_Struttura, 6, 15)
                uLimit.E_UnaStruttura_Archivio(data, IndiceZona_Struttura, LimitiENormative.GETNomeXML_DaTesto(Limiti_Archivio))

            Else
                ' For a project, the limit follows the project's DIA date. Certification-only work
                ' without SuperBonus is instead pinned to 1 January 2021.
                Dim data As DateTime = progettoCorrente.DataDIA
                If progettoCorrente.SoloCERTIFICAZIONE AndAlso Not progettoCorrente.SuperBonus Then
                    data = New DateTime(2021, 1, 1)
                End If
                uLimit.E_UnaStruttura_Relazione(progettoCorrente, data, "")
            End If

            ' The window limit is always computed for the existing-state calculation mode.
            Ulimite = uLimit.CalcolaULimite_Finestra(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

            uLimit = Nothing

        End Function

        ''' <summary>
        ''' Calcola la trasmittanza e la resistenza
        ''' </summary>
        Public Sub Calcola_Combinato()
            On Error Resume Next

            ' When the user entered the final values directly, none of Uw, UprimoW or U is
            ' recalculated.
            If IndicatiDallUtenteValoriFinali Then Exit Sub

            ' Ag1A and Ag2A start at 0 as Double locals. Suffix 1 refers to the first window and
            ' suffix 2 to the second.
            Dim CLsopraluce1, CLsottoluce1, Clsopraluce2, CLsottoluce2, Ag11, Ag21, Ag1t, Ag2t, Ag1A, Ag2A, rsi, rse, UW1con_laRespettoAglListraScambio, UW2con_laRespettoAglListraScambio As Double
            CLsopraluce1 = 0
            CLsottoluce1 = 0
            Clsopraluce2 = 0
            CLsottoluce2 = 0
            Ag11 = 0
            Ag21 = 0
            ' Ag1t starts as the whole glazed area. The glass area of each opaque panel is then
            ' removed, because that area is counted with the panel's own conductance.
            Ag1t = primoGeometria.Ag
            Ag2t = secondoGeometria.Ag
            If primoGeometria.SopraLuce = True Then
                If primoGeometria.SopraluceOpaco = True Then
                    ' Conductance of the opaque transom is lambda divided by thickness: lambda
                    ' 0.04 with thickness 0.05 gives 0.8. A zero thickness yields Infinity, not an
                    ' exception.
                    CLsopraluce1 = primoGeometria.LambdaSopraluce / primoGeometria.SpessoreSopraluce
                    Ag11 = Ag11 + primoGeometria.Agu
                    Ag1t = Ag1t - primoGeometria.Agu
                End If
            End If
            If primoGeometria.Sottoluce = True Then
                If primoGeometria.SottoluceOpaco = True Then
                    CLsottoluce1 = primoGeometria.LambdaSottoluce / primoGeometria.SpessoreSottoluce
                    Ag11 = Ag11 + primoGeometria.Agd
                    Ag1t = Ag1t - primoGeometria.Agd
                End If
            End If
            If secondoGeometria.SopraLuce = True Then
                If secondoGeometria.SopraluceOpaco = True Then
                    Clsopraluce2 = secondoGeometria.LambdaSopraluce / secondoGeometria.SpessoreSopraluce
                    Ag21 = Ag21 + secondoGeometria.Agu
                    Ag2t = Ag2t - secondoGeometria.Agu
                End If
            End If
            If secondoGeometria.Sottoluce = True Then
                If secondoGeometria.SottoluceOpaco = True Then
                    CLsottoluce2 = secondoGeometria.LambdaSottoluce / secondoGeometria.SpessoreSottoluce
                    Ag21 = Ag21 + secondoGeometria.Agd
                    Ag2t = Ag2t - secondoGeometria.Agd
                End If
            End If
            ' Area-weighted transmittance of the glazed part. For example, Ag 1.2, Ug 1.1, Af 0.4,
            ' Uf 1.4, lg 4.4 and psiG 0.06 give (1.32+0.56+0.264)/1.6 = 1.34.
            UW1 = (Ag1t * primoVetro.Ug + primoGeometria.Af * primoTelaio.Uf + primoGeometria.lg * primoVetro.psiG) / (primoGeometria.Af + Ag1t)
            UW2 = (Ag2t * secondoVetro.Ug + secondoGeometria.Af * secondoTelaio.Uf + secondoGeometria.lg * secondoVetro.psiG) / (secondoGeometria.Af + Ag2t)
            ' Ag11 and Ag21 become the total areas: opaque panel glass, plus frame, plus the
            ' remaining glass.
            Ag11 = Ag11 + primoGeometria.Af + Ag1t
            Ag21 = Ag21 + secondoGeometria.Af + Ag2t
            ' Standard internal and external surface resistances, subtracted once below so that
            ' the gap between the two windows is not counted as two extra surfaces.
            rsi = 0.13
            rse = 0.04
            ' This test reads only the opacity flags, so with no opaque panel the total falls back
            ' to Af+Ag.
            If primoGeometria.SottoluceOpaco = False And primoGeometria.SopraluceOpaco = False Then Ag11 = primoGeometria.Af + primoGeometria.Ag
            ' Ag1A sums glass and frame areas of the opaque panels; that area is removed from the
            ' part weighted by UW1.
            If primoGeometria.SopraluceOpaco = True Then
                Ag1A = Ag1A + primoGeometria.Agu
                Ag1A = Ag1A + primoGeometria.Afu
            End If
            If primoGeometria.SottoluceOpaco = True Then
                Ag1A = Ag1A + primoGeometria.Agd
                Ag1A = Ag1A + primoGeometria.Afd
            End If
            If secondoGeometria.SottoluceOpaco = False And secondoGeometria.SopraluceOpaco = False Then Ag21 = secondoGeometria.Af + secondoGeometria.Ag
            If secondoGeometria.SopraluceOpaco = True Then
                Ag2A = Ag2A + secondoGeometria.Agu
                Ag2A = Ag2A + secondoGeometria.Afu
            End If
            If secondoGeometria.SottoluceOpaco = True Then
                Ag2A = Ag2A + secondoGeometria.Agd
                Ag2A = Ag2A + secondoGeometria.Afd
            End If
            ' Combines the glazed part and the opaque panels into one value per window, divided by
            ' that window's total area.
            UW1con_laRespettoAglListraScambio = (UW1 * (primoGeometria.Af + primoGeometria.Ag - Ag1A) + CLsopraluce1 * (primoGeometria.Afu + primoGeometria.Agu) + CLsottoluce1 * (primoGeometria.Afd + primoGeometria.Agd)) / Ag11
            UW2con_laRespettoAglListraScambio = (UW2 * (secondoGeometria.Af + secondoGeometria.Ag - Ag2A) + Clsopraluce2 * (secondoGeometria.Afu + secondoGeometria.Agu) + CLsottoluce2 * (secondoGeometria.Afd + secondoGeometria.Agd)) / Ag21
            ' The windows are treated as resistances in series plus the gap resistance Rs. With
            ' UW1=UW2=2.0 and Rs=0.17: 0.5-0.13+0.17-0.04+0.5 = 1.0, so Uw = 1.0.
            Me.Uw = 1 / ((1 / UW1con_laRespettoAglListraScambio) - rsi + Me.Rs - rse + (1 / UW2con_laRespettoAglListraScambio))

            ' UprimoW must be computed before U, because U blends UprimoW with Uw.
            Call Calcola_UprimoW()

            ' La normativa lavora solo e solamente coi valori della tabella
            Call Calcola_Trasmittanza_Uw_corretta()

        End Sub

        ''' <summary>
        ''' Calcola la trasmittanza e la resistenza
        ''' </summary>
        Public Sub Calcola_Singolo()
            On Error Resume Next

            ' Values entered by the user are left untouched.
            If IndicatiDallUtenteValoriFinali Then Exit Sub

            ' Here Ag21 holds the single window's total area, and Ag1A the frame and glass area of
            ' its opaque panels.
            Dim Ag21, CLsopraluce1, CLsottoluce1, Ag1t, Ag1A As Double
            CLsopraluce1 = 0
            CLsottoluce1 = 0
            Ag21 = 0
            Ag1t = primoGeometria.Ag
            If primoGeometria.SopraLuce = True Then
                If primoGeometria.SopraluceOpaco = True Then
                    CLsopraluce1 = primoGeometria.LambdaSopraluce / primoGeometria.SpessoreSopraluce
                    Ag21 = Ag21 + primoGeometria.Agu
                    Ag1t = Ag1t - primoGeometria.Agu
                    Ag1A = Ag1A + primoGeometria.Agu + primoGeometria.Afu
                End If
            End If
            If primoGeometria.Sottoluce = True Then
                If primoGeometria.SottoluceOpaco = True Then
                    CLsottoluce1 = primoGeometria.LambdaSottoluce / primoGeometria.SpessoreSottoluce
                    Ag21 = Ag21 + primoGeometria.Agd
                    Ag1t = Ag1t - primoGeometria.Agd
                    Ag1A = Ag1A + primoGeometria.Agd + primoGeometria.Afd
                End If
            End If
            UW1 = (Ag1t * primoVetro.Ug + primoGeometria.Af * primoTelaio.Uf + primoGeometria.lg * primoVetro.psiG) / (primoGeometria.Af + Ag1t)
            Ag21 = Ag21 + primoGeometria.Af + Ag1t
            If primoGeometria.SottoluceOpaco = False And primoGeometria.SopraluceOpaco = False Then Ag21 = primoGeometria.Af + primoGeometria.Ag
            ' Without opaque panels, Ag1A and both conductances are 0 and the total is Af+Ag, so
            ' Uw equals UW1.
            Uw = (UW1 * (primoGeometria.Af + primoGeometria.Ag - Ag1A) + CLsopraluce1 * (primoGeometria.Afu + primoGeometria.Agu) + CLsottoluce1 * (primoGeometria.Afd + primoGeometria.Agd)) / Ag21

            Call Calcola_UprimoW()
            ' La normativa lavora solo e solamente coi valori della tabella
            Call Calcola_Trasmittanza_Uw_corretta()

        End Sub

        ''' <summary>
        ''' Calcola la trasmittanza Uw' corretta in base al fattore Fshut con il DR aggiuntivo della chiusura
        ''' </summary>
        Public Sub Calcola_Trasmittanza_Uw_corretta()
            On Error Resume Next

            ' Blends by the fraction of time the shutter is closed: with Uw 1.4, UprimoW 1.0 and
            ' Fshut 0.6, U = 0.6+0.56 = 1.16. With Fshut 0, U equals Uw.
            U = UprimoW * Fshut + Uw * (1 - Fshut)

        End Sub

        ''' <summary>
        ''' Calcola il Valore di:
        ''' - Uw' attraverso la formula
        ''' </summary>
        Public Sub Calcola_UprimoW()
            On Error Resume Next

            If Me.DR = 0 Then
                ' Questo è importante per vincolare il valore al legislatore e quindi il legislatore deve essere minore
                UprimoW = Uw

            Else
                ' Adds the shutter's extra resistance DR to 1/Uw: Uw 1.4 and DR 0.2 give
                ' 1/(0.714+0.2) ≈ 1.094.
                UprimoW = 1 / ((1 / Uw) + Me.DR)

            End If

        End Sub


        ''' <summary>
        ''' Copia la struttura e ne ritorna il tipo di base
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone

            ' Deep copy by binary round trip: the object and everything it references must be
            ' serializable. If a step fails, the return value stays Nothing.
            On Error Resume Next
            Dim ms As New IO.MemoryStream()
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            bf.Serialize(ms, Me)
            ' The stream must be rewound before it is read back; otherwise Deserialize would start
            ' at the end.
            ms.Seek(0, IO.SeekOrigin.Begin)
            Clone = CType(bf.Deserialize(ms), Finestra)
            ms.Close()

        End Function

        ''' <summary>
        ''' Sets the default raised/lowered state for each closure type by index.
        ''' pboolTapparellaAlzata must hold at least 24 entries; assignments beyond its size are
        ''' skipped by the error handler.
        ''' </summary>
        Private Sub Default_TapparelleAbbassate()
            On Error Resume Next

            ' Indices 0 to 3 are set to False.
            For i As Integer = 0 To 3
                ' Persiana
                pboolTapparellaAlzata(i) = False
            Next

            ' Indices 4 to 21 are set to True.
            For i As Integer = 4 To 21
                ' Tapparella
                pboolTapparellaAlzata(i) = True
            Next
            pboolTapparellaAlzata(22) = False          ' Graticcio
            pboolTapparellaAlzata(23) = False          ' Lapetto

        End Sub

#End Region

    End Class


End Namespace
