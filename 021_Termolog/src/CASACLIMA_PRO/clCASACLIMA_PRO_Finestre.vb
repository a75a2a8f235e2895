' Fills the CasaClima PRO window and thermal-bridge sheets from the project's heat-loss entries,
' one class per sheet. The window class first gathers window entries from every zone in
' CaricaDati. It registers each distinct archive window once and deduplicates its glazing, frame
' and spacer by CodiceCasaClima. Compila then writes fixed row blocks, and each window row points
' to its components through labels such as G1, F1 and S1. It also points to the preceding opaque
' wall in ListaOpacheEsterno, which the caller must fill before Compila runs. The bridge class
' merges bridges by name and writes one row per name; errors are skipped through On Error Resume
' Next.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.CASACLIMA_PRO


Namespace CASACLIMA_PRO

    Public Class clCASACLIMA_PRO_Finestre
        Inherits TERMOLOG.CASACLIMA_PRO.clCASACLIMA_PRO_Base

        ''' <summary>
        ''' First row of each block. The window caps in CompilaFinestre match these bounds: glazing
        ''' uses rows 1-12, frames 13-24, spacers 25-30, windows 31-180 and shading 183-332.
        ''' </summary>
        Private Enum E_RIGA_FINESTRE
            Vetri = 1
            Telai = 13
            Distanziatori = 25
            Finestre = 31
            OmbreggiaturaTipo = 182
            Ombreggiature = 183
        End Enum
        ''' <summary>
        ''' Members without a value continue from the previous one, so gwp is 7, Ante 11,
        ''' certificato 12 and regionale 13; only some of these columns are written.
        ''' </summary>
        Private Enum E_COL_VETRI
            Foglio = 1
            ID = 2
            Nome = 3
            gtot = 4
            ug = 5
            tempo = 6
            gwp
            gwpProcesso
            ap
            pei
            Ante
            certificato
            regionale
        End Enum
        ''' <summary>
        ''' Implicit numbering gives L 4, Lnonvisibile 5, uf 6, tempo 7, Assorbimento 12, Infrarossa
        ''' 13, certificato 14 and regionale 15.
        ''' </summary>
        Private Enum E_COL_TELAI
            Foglio = 1
            ID = 2
            Nome = 3
            L
            Lnonvisibile
            uf
            tempo
            gwp
            gwpProcesso
            ap
            pei
            Assorbimento
            Infrarossa
            certificato
            regionale
        End Enum
        ''' <summary>
        ''' vuoto is 4 and psi is 5; tempo is pinned to 6 explicitly.
        ''' </summary>
        Private Enum E_COL_DISTANZIATORI
            Foglio = 1
            ID = 2
            Nome = 3
            vuoto
            psi
            tempo = 6
            gwp
            gwpProcesso
            ap
            pei
        End Enum
        ''' <summary>
        ''' Implicit numbering gives Quantita 4, Vetro 5, Telaio 6, Distanziatore 7, Parete 8, L 9
        ''' and H 10.
        ''' </summary>
        Private Enum E_COL_FINESTRE
            Foglio = 1
            uw = 2
            Nome = 3
            Quantita
            Vetro
            Telaio
            Distanziatore
            Parete
            L
            H
        End Enum
        Private Enum E_COL_OMBREGGIATURA
            Foglio = 1
            posizione = 2
            tenda = 3
            assorbimento = 4
            trasmissione = 5
            ggl = 6
            ombreggiato = 7
        End Enum
        ''' <summary>
        ''' Not filled in this class. It is the only source GetOpacaDetrazione searches, and if it
        ''' is Nothing the LINQ query throws, the error is caught and every window is skipped.
        ''' </summary>
        Public Property ListaOpacheEsterno As List(Of clDispersione_11300)
        Private ListaVetri As List(Of Archivi.Elementi.Finestra.VETRO)
        Private ListaTelai As List(Of Archivi.Elementi.Finestra.TELAIO)
        Private ListaDistanziatori As List(Of Archivi.Elementi.Finestra.DISTANZIATORE)
        ''' <summary>
        ''' One archive window per distinct IDStruttura.
        ''' </summary>
        Private ListaOpacheFinestre As List(Of Archivi.Elementi.Finestra)
        ''' <summary>
        ''' Every window entry whose structure was registered, so several entries can share one
        ''' archive window.
        ''' </summary>
        Private ListaFinestre As List(Of clDispersione_11300)

        Public Sub New(GUID_UI As String)
            MyBase.New(GUID_UI)
        End Sub

        Protected Overrides Sub CaricaDati()
            On Error Resume Next
            'personalizzazione definita qui
            Dim NomiMatrici As New List(Of Integer)
            ListaOpacheFinestre = New List(Of Archivi.Elementi.Finestra)
            ListaFinestre = New List(Of clDispersione_11300)
            Dim OpacaFinestra As Archivi.Elementi.Finestra

            Dim NomiVetri As New List(Of String)
            ListaVetri = New List(Of Archivi.Elementi.Finestra.VETRO)
            Dim NomiTelai As New List(Of String)
            ListaTelai = New List(Of Archivi.Elementi.Finestra.TELAIO)
            Dim NomiDistanziatori As New List(Of String)
            ListaDistanziatori = New List(Of Archivi.Elementi.Finestra.DISTANZIATORE)

            For Each Zona As clProprietaProgetto.TIPO_ZONE In Zone

                For Each dispersione As clDispersione_11300 In Me(Zona.id)
                    ' Type 3 marks windows; the Select below additionally requires tipoStrutt
                    ' Finestra.
                    If dispersione.tipo <> 3 Then Continue For 'non è una finestra

                    Select Case dispersione.tipoStrutt

                        Case E_TIPO_STRUTTURA.Finestra
                            ' NomiMatrici holds the IDStruttura values already handled, so each
                            ' archive window is loaded and its parts registered only once.
                            If NomiMatrici.Contains(dispersione.IDStruttura) = False Then
                                OpacaFinestra = Finestra(dispersione.IDStruttura)
                                ' Copies g_gl_n from the first solar transmission coefficient onto
                                ' the first glazing, because the gtot column later reads it from
                                ' the glazing.
                                OpacaFinestra.primoVetro.g_gl_n = OpacaFinestra.primoCoeffTrasmSolare.g_gl_n

                                ' Glazings are deduplicated by code, so the first window using a
                                ' code decides the glazing row written.
                                Dim CodiceCC As String = OpacaFinestra.primoVetro.CodiceCasaClima
                                If NomiVetri.Contains(CodiceCC) = False Then
                                    ListaVetri.Add(OpacaFinestra.primoVetro)
                                    NomiVetri.Add(CodiceCC)
                                End If

                                ' The visible width is set before deduplication, so for a shared
                                ' frame code the first window's geometry supplies the L value.
                                OpacaFinestra.primoTelaio.LarghezzaVisibile = OpacaFinestra.primoGeometria.SpessoreVisibile

                                CodiceCC = OpacaFinestra.primoTelaio.CodiceCasaClima
                                If NomiTelai.Contains(CodiceCC) = False Then
                                    ListaTelai.Add(OpacaFinestra.primoTelaio)
                                    NomiTelai.Add(CodiceCC)
                                End If

                                ' The spacer is reached through the glazing, so it is deduplicated
                                ' separately from it.
                                Dim distanziatore = OpacaFinestra.primoVetro.Distanziatore
                                If NomiDistanziatori.Contains(distanziatore.CodiceCasaClima) = False Then
                                    ListaDistanziatori.Add(distanziatore)
                                    NomiDistanziatori.Add(distanziatore.CodiceCasaClima)
                                End If

                                ListaOpacheFinestre.Add(OpacaFinestra)

                                'anche rimozione matrici (non possono essere 2 o piu elementi base)
                                NomiMatrici.Add(dispersione.IDStruttura)

                            End If

                    End Select


                    ' The check runs after registration, so the first entry of a structure is kept
                    ' along with any later entries that share it.
                    If NomiMatrici.Contains(dispersione.IDStruttura) = True Then
                        ListaFinestre.Add(dispersione)
                    End If

                Next

            Next

        End Sub

        Protected Overrides Sub Compila()
            On Error Resume Next
            CompilaFinestre()
        End Sub

        ''' <summary>
        ''' Writes nothing unless all four lists hold at least one item, because window rows
        ''' reference component labels.
        ''' </summary>
        Private Sub CompilaFinestre()
            On Error Resume Next

            If ListaFinestre Is Nothing OrElse ListaFinestre.Count = 0 Then Exit Sub
            If ListaVetri Is Nothing OrElse ListaVetri.Count = 0 Then Exit Sub
            If ListaTelai Is Nothing OrElse ListaTelai.Count = 0 Then Exit Sub
            If ListaDistanziatori Is Nothing OrElse ListaDistanziatori.Count = 0 Then Exit Sub

            ' k is both the item counter and the row offset inside the current block.
            Dim k As Short = 0

            'PRE-SETTAGGI
            'segno le matrici per i collegamenti reciproci
            '----------------------
            'creo array predisposti per collegamenti reciproci
            Dim matriciVetri As New Dictionary(Of String, String)
            ' Maps each glazing code to its label: "G" & k + 1 adds first, because & binds looser
            ' than +, so k=0 gives "G1". Window rows write these labels.
            For Each Elemento As Archivi.Elementi.Finestra.VETRO In ListaVetri
                ' Only 12 rows fit before the frame block. Extra glazings are dropped, and windows
                ' that use them are skipped later.
                If k >= 12 Then Exit For
                SettaCella(E_COL_VETRI.Nome, E_RIGA_FINESTRE.Vetri + k, Elemento.NomeOpaca_Vetro)
                SettaCella(E_COL_VETRI.gtot, E_RIGA_FINESTRE.Vetri + k, Elemento.g_gl_n)
                SettaCella(E_COL_VETRI.ug, E_RIGA_FINESTRE.Vetri + k, Elemento.Ug)
                ' Fixed values are written for every glazing, and the boolean columns get the text
                ' "FALSO".
                SettaCella(E_COL_VETRI.tempo, E_RIGA_FINESTRE.Vetri + k, 35)
                SettaCella(E_COL_VETRI.Ante, E_RIGA_FINESTRE.Vetri + k, 1)
                SettaCella(E_COL_VETRI.certificato, E_RIGA_FINESTRE.Vetri + k, "FALSO")
                SettaCella(E_COL_VETRI.regionale, E_RIGA_FINESTRE.Vetri + k, "FALSO")
                matriciVetri.Add(Elemento.CodiceCasaClima, "G" & k + 1)
                k += 1
            Next

            k = 0
            Dim matriciTelai As New Dictionary(Of String, String)
            For Each Elemento As Archivi.Elementi.Finestra.TELAIO In ListaTelai
                ' Same scheme for frames: rows 13-24 with labels F1 to F12.
                If k >= 12 Then Exit For
                SettaCella(E_COL_TELAI.Nome, E_RIGA_FINESTRE.Telai + k, Elemento.DescrizioneEstesa)
                SettaCella(E_COL_TELAI.L, E_RIGA_FINESTRE.Telai + k, Elemento.LarghezzaVisibile)
                ' Clears the non-visible width column with an empty string.
                SettaCella(E_COL_TELAI.Lnonvisibile, E_RIGA_FINESTRE.Telai + k, "")
                SettaCella(E_COL_TELAI.uf, E_RIGA_FINESTRE.Telai + k, Elemento.Uf)
                SettaCella(E_COL_TELAI.tempo, E_RIGA_FINESTRE.Telai + k, 35)
                SettaCella(E_COL_TELAI.Assorbimento, E_RIGA_FINESTRE.Telai + k, 0.6)
                SettaCella(E_COL_TELAI.Infrarossa, E_RIGA_FINESTRE.Telai + k, 0.9)
                SettaCella(E_COL_TELAI.certificato, E_RIGA_FINESTRE.Telai + k, "FALSO")
                SettaCella(E_COL_TELAI.regionale, E_RIGA_FINESTRE.Telai + k, "FALSO")
                matriciTelai.Add(Elemento.CodiceCasaClima, "F" & k + 1)
                k += 1
            Next

            k = 0
            Dim matriciDistanziatori As New Dictionary(Of String, String)
            For Each Elemento As Archivi.Elementi.Finestra.DISTANZIATORE In ListaDistanziatori
                ' Six spacer rows, 25-30, labelled S1 to S6.
                If k >= 6 Then Exit For
                SettaCella(E_COL_DISTANZIATORI.Nome, E_RIGA_FINESTRE.Distanziatori + k, Elemento.DescrizioneEstesa)
                SettaCella(E_COL_DISTANZIATORI.psi, E_RIGA_FINESTRE.Distanziatori + k, Elemento.psiG)
                SettaCella(E_COL_DISTANZIATORI.tempo, E_RIGA_FINESTRE.Distanziatori + k, 35)
                matriciDistanziatori.Add(Elemento.CodiceCasaClima, "S" & k + 1)
                k += 1
            Next

            ' Writes 1 into the posizione column of the row just above the shading block.
            SettaCella(E_COL_OMBREGGIATURA.posizione, E_RIGA_FINESTRE.OmbreggiaturaTipo, 1)

            k = 0 'Contatore finestre
            ' Writes at most 150 windows. k advances only when a row is written, so skipped
            ' windows leave no gaps, and row 31+k pairs with shading row 183+k.
            For Each finestra As clDispersione_11300 In ListaFinestre
                'INIZIO LOOP
                If k >= 150 Then Exit For
                'ricerco opaca va bene
                Dim OpacaFinestra As Archivi.Elementi.Finestra = GetOpacaFinestra(ListaOpacheFinestre, finestra)
                ' The entry's structure may be missing from the registered archive windows.
                If OpacaFinestra Is Nothing Then Continue For

                'controllo che OpacaFinestra sia correttamente compilato
                'verifico presenza vetri e telai dentro array
                If matriciVetri.ContainsKey(OpacaFinestra.primoVetro.CodiceCasaClima) = False Then Continue For
                ' Any window whose glazing, frame or spacer fell beyond the caps is skipped, since
                ' the dictionary lookups below would fail.
                If matriciTelai.ContainsKey(OpacaFinestra.primoTelaio.CodiceCasaClima) = False Then Continue For
                If matriciDistanziatori.ContainsKey(OpacaFinestra.primoVetro.Distanziatore.CodiceCasaClima) = False Then Continue For

                ' The wall is the opaque entry listed just before the window by Crono. A window
                ' with no such wall gets no row.
                Dim OpacaDetrazione As clDispersione_11300 = GetOpacaDetrazione(ListaOpacheEsterno, finestra)
                If OpacaDetrazione Is Nothing Then Continue For
                ' The wall's code, passed through CodiceDispersioneAccorpata, fills the Parete
                ' column.
                Dim codiceDisp As String = CodiceDispersioneAccorpata(OpacaDetrazione.Codice)

                With finestra
                    ' Uw is written, rounded to 3 decimals, only when the user gave final values;
                    ' otherwise that cell is left as it was.
                    If OpacaFinestra.IndicatiDallUtenteValoriFinali Then
                        SettaCella(E_COL_FINESTRE.uw, E_RIGA_FINESTRE.Finestre + k, Math.Round(OpacaFinestra.Uw, 3))
                    End If
                    SettaCella(E_COL_FINESTRE.Nome, E_RIGA_FINESTRE.Finestre + k, .Codice & " - " & .nome)
                    SettaCella(E_COL_FINESTRE.Quantita, E_RIGA_FINESTRE.Finestre + k, .NElementi)
                    SettaCella(E_COL_FINESTRE.Vetro, E_RIGA_FINESTRE.Finestre + k, matriciVetri(OpacaFinestra.primoVetro.CodiceCasaClima))
                    SettaCella(E_COL_FINESTRE.Telaio, E_RIGA_FINESTRE.Finestre + k, matriciTelai(OpacaFinestra.primoTelaio.CodiceCasaClima))
                    SettaCella(E_COL_FINESTRE.Distanziatore, E_RIGA_FINESTRE.Finestre + k, matriciDistanziatori(OpacaFinestra.primoVetro.Distanziatore.CodiceCasaClima))
                    SettaCella(E_COL_FINESTRE.Parete, E_RIGA_FINESTRE.Finestre + k, codiceDisp)

                    ' Width and height are derived so that L×H equals the net area. If BaseNetta
                    ' is 0 or less, the geometry width is divided by 100 (120 gives 1.2), and 1 is
                    ' the last resort so the division never hits zero. For example, area 2.4 and
                    ' base 1.2 give height 2.0.
                    Dim Base As Double = .BaseNetta
                    If Base <= 0 Then 'se non può recuperare la base dalla finestra allora vado di larghezza della geometria originale (è possibile trascurare EIR con queste premesse)
                        Base = OpacaFinestra.primoGeometria.Larghezza / 100
                        If Base <= 0 Then Base = 1
                    End If
                    Dim Altezza As Double = .AreaAlNetto / Base
                    SettaCella(E_COL_FINESTRE.L, E_RIGA_FINESTRE.Finestre + k, Base)
                    SettaCella(E_COL_FINESTRE.H, E_RIGA_FINESTRE.Finestre + k, Altezza)
                End With

                ' With no mobile shading, only the position cell is written, as "senza".
                If OpacaFinestra.boolNessunaSchermaturaMobile Then
                    SettaCella(E_COL_OMBREGGIATURA.posizione, E_RIGA_FINESTRE.Ombreggiature + k, "senza")
                Else
                    SettaCella(E_COL_OMBREGGIATURA.posizione, E_RIGA_FINESTRE.Ombreggiature + k, GetPosizioneTenda(OpacaFinestra))
                    SettaCella(E_COL_OMBREGGIATURA.tenda, E_RIGA_FINESTRE.Ombreggiature + k, GetTipologiaTenda(OpacaFinestra))
                End If
                ' A window counts as shaded when it has at least one entry in collApporti.
                SettaCella(E_COL_OMBREGGIATURA.ombreggiato, E_RIGA_FINESTRE.Ombreggiature + k, IIf(finestra.collApporti.Count = 0, "non ombreggiato", "ombreggiato"))

                k += 1
                'FINELOOP
            Next

        End Sub

        ''' <summary>
        ''' Find returns the first archive window whose Id matches the entry's IDStruttura, or
        ''' Nothing. Any exception also yields Nothing.
        ''' </summary>
        Private Function GetOpacaFinestra(ByVal finestre As List(Of Archivi.Elementi.Finestra), ByVal dispersione As clDispersione_11300) As Archivi.Elementi.Finestra
            Try
                Return finestre.Find(Function(x) x.Id = dispersione.IDStruttura)
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Orders the non-window entries with a lower Crono ascending and takes the last one, which
        ''' is the closest preceding entry. With walls at Crono 3, 7 and 12 and a window at 10, it
        ''' returns the wall at 7.
        ''' </summary>
        Private Function GetOpacaDetrazione(ByVal dispersioni As List(Of clDispersione_11300), ByVal porta As clDispersione_11300) As clDispersione_11300
            Try
                Dim query = From x In dispersioni Where x.Crono < porta.Crono AndAlso x.tipo <> 3 Order By x.Crono
                If query Is Nothing Then Return Nothing
                If query.Count = 0 Then Return Nothing
                Return query.Last
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the ';'-separated shading text. Field 1 holds the blind position and field 3 the
        ''' position of other devices. The Case values compare the text numerically, and any value
        ''' not matched falls through to "senza".
        ''' </summary>
        Private Function GetPosizioneTenda(finestra As Archivi.Elementi.Finestra) As String
            On Error Resume Next

            Dim SchermatureMobili() As String = Split(finestra.testoSchermatureMobili, ";")
            If finestra.SchermatureMobili_Tenda Then
                Select Case SchermatureMobili(1)
                    Case 0
                        Return "interno"
                    Case 1
                        Return "esterno"
                End Select
            Else
                Select Case SchermatureMobili(3)
                    Case 0 'Esterno
                        Return "esterno"
                    Case 1 'Interno
                        Return "interno"
                    Case 2 'Incorporato nel vetro
                        Return "integrata"
                End Select
            End If

            Return "senza"

        End Function

        ''' <summary>
        ''' Manual shading combines field 0 (device kind) with field 2 (transmission level). For
        ''' example, text starting "1;x;2" gives "tende bianche (bassa trasmissione)".
        ''' </summary>
        Private Function GetTipologiaTenda(finestra As Archivi.Elementi.Finestra) As String
            On Error Resume Next

            Select Case finestra.cmbTipoSchermaturaSolare
                Case 0 'manuale
                    Dim SchermatureMobili() As String = Split(finestra.testoSchermatureMobili, ";")
                    Select Case SchermatureMobili(0)
                        Case 0 'Veneziane
                            Select Case SchermatureMobili(2)
                                Case 0
                                    Return "veneziane bianche (alta trasmissione)"
                                Case 1
                                    Return "veneziane bianche (media trasmissione)"
                                Case 2
                                    Return "veneziane bianche (bassa trasmissione)"
                            End Select
                        Case 1 'Tenda
                            Select Case SchermatureMobili(2)
                                Case 0
                                    Return "tende bianche (alta trasmissione)"
                                Case 1
                                    Return "tende bianche (media trasmissione)"
                                Case 2
                                    Return "tende bianche (bassa trasmissione)"
                            End Select
                        Case 2 'tende parasole
                            Select Case SchermatureMobili(2)
                                Case 0
                                    Return "tessuti colorati (alta trasmissione)"
                                Case 1
                                    Return "tessuti colorati (media trasmissione)"
                                Case 2
                                    Return "tessuti colorati (bassa trasmissione)"
                            End Select
                        Case 3 'tessuti rivestiti di alluminio
                            Return "tessuti rivestiti di alluminio"
                    End Select

                ' Only values 1 to 3 reach this case, because Select Case stops at the first match
                ' and 0 is already taken above. A manual combination not listed therefore ends
                ' with an empty string.
                Case 0 To 3 'tende integrate o esterne o scuri ecc..
                    Return "Raffstore - Scuri - Persiane - Avvolgibili"
            End Select

            Return String.Empty

        End Function

    End Class

    ''' <summary>
    ''' Writes one row per thermal bridge name, with its summed length and psi value.
    ''' </summary>
    Public Class clCASACLIMA_PRO_PontiTermici
        Inherits TERMOLOG.CASACLIMA_PRO.clCASACLIMA_PRO_Base

        ''' <summary>
        ''' Bridge rows start at row 1, and these are their column numbers.
        ''' </summary>
        Private Enum E_COL_PONTE
            Nome = 2
            L = 3
            Psi = 4
        End Enum
        ''' <summary>
        ''' Keyed by bridge name, so same-named bridges from any zone merge into one entry.
        ''' </summary>
        Private ListaPonti As Dictionary(Of String, clDispersione_11300)

        Public Sub New(GUID_UI As String)
            MyBase.New(GUID_UI)
        End Sub

        Protected Overrides Sub CaricaDati()
            On Error Resume Next

            ListaPonti = New Dictionary(Of String, clDispersione_11300)

            For Each Zona As clProprietaProgetto.TIPO_ZONE In Zone
                For Each dispersione As clDispersione_11300 In Me(Zona.id)
                    Select Case dispersione.tipoStrutt
                        Case E_TIPO_STRUTTURA.Ponte

                            ' A repeated name adds its AreaLorda into the first stored entry. For
                            ' example, 4 and 6 give 10, which is written as the L column.
                            If ListaPonti.ContainsKey(dispersione.nome) Then
                                ListaPonti(dispersione.nome).AreaLorda += dispersione.AreaLorda
                            Else
                                ListaPonti.Add(dispersione.nome, dispersione)
                            End If

                    End Select
                Next
            Next
        End Sub

        Protected Overrides Sub Compila()
            On Error Resume Next
            If ListaPonti Is Nothing OrElse ListaPonti.Count = 0 Then Exit Sub

            ' Rows 1 to 31, in dictionary order; bridges beyond the 31st are not written.
            Dim k As Short = 1
            For Each ponte In ListaPonti.Values

                If k > 31 Then Exit For

                With ponte
                    SettaCella(E_COL_PONTE.Nome, k, .nome)
                    SettaCella(E_COL_PONTE.L, k, .AreaLorda)
                    ' The entry's U value is what goes into the Psi column.
                    SettaCella(E_COL_PONTE.Psi, k, .U)
                End With

                k += 1
            Next

        End Sub

    End Class

End Namespace
