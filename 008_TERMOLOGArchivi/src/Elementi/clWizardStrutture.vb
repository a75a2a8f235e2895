' Turns a description of a building (construction period, masonry or frame type and material,
' which element families to create, whether windows were replaced) into a list of suggested
' structure codes taken from clWizardStrutture_Opaca.CODICE_STRUTTURA, whose members this Imports
' lets the file name without qualification. A caller fills the properties and then calls
' GetStruttureSuggerite. That method joins, in a fixed order, the results of one private lookup
' for each element family whose Crea flag is set. Each lookup is a nested Select Case keyed first
' on EpocaCostruzione and then, depending on the period, on TipologiaCostruttiva,
' TipologiaMuratura or TipologiaTelaio. The lookups read EpocaCostruzione directly, so the period
' must be assigned before the call, for example from ClasseEpocaCostruzione when a year is known.
Imports TERMOLOG.Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA

Namespace Elementi
    ''' <summary>
    ''' The answers are plain auto-properties with no validation, and nothing is computed until
    ''' GetStruttureSuggerite runs. Each call builds new lists, so changing a property later does
    ''' not alter a list already returned.
    ''' </summary>
    Public Class clWizardStrutture
        ''' <summary>
        ''' Each value has its own sub-enum below, kept in a separate property. Unset enum
        ''' properties default to 0, so both sub-properties always hold a value even when only one
        ''' of them applies.
        ''' </summary>
        Enum TIPO_EDILIZIA
            Isolata = 0
            Aggregata = 1
        End Enum
        Enum TIPO_EDILIZIA_ISOLATA
            Unifamiliari = 0
            Plurifamiliari = 1
        End Enum
        Enum TIPO_EDILIZIA_AGGREGATA
            Linea = 0
            Torre = 1
            Schiera = 2
            Ballatoio = 3
            Palazzina = 4
            Blocco = 5
        End Enum
        ''' <summary>
        ''' The values are implicitly 0 to 7 in chronological order, and their ranges match the
        ''' boundaries in ClasseEpocaCostruzione. An unset EpocaCostruzione is 0, which is
        ''' Fino_1900.
        ''' </summary>
        Enum EPOCA_COSTRUZIONE
            Fino_1900
            Periodo_1901_1920
            Periodo_1921_1945
            Periodo_1946_1960
            Periodo_1961_1975
            Periodo_1976_1990
            Periodo_1991_2005
            Dopo_2005
        End Enum
        ''' <summary>
        ''' An unset TipologiaCostruttiva defaults to Muratura (0), so a caller that never chooses a
        ''' type gets the masonry branches.
        ''' </summary>
        Enum TIPO_COSTRUTTIVA
            Muratura
            Telaio
        End Enum
        ''' <summary>
        ''' This Cemento is a different member from TIPO_COSTRUTTIVA_TELAIO.Cemento. Each enum is
        ''' read through its own property, so choosing a masonry material leaves TipologiaTelaio
        ''' untouched.
        ''' </summary>
        Enum TIPO_COSTRUTTIVA_MURATURA
            Pietra
            PietraLaterizio
            Laterizio
            Cemento
        End Enum
        ''' <summary>
        ''' This is read only by the 1961–1975 branches of the lookups. An unset value is Legno (0).
        ''' </summary>
        Enum TIPO_COSTRUTTIVA_TELAIO
            Legno
            Cemento
        End Enum

        Property AnnoCostruzione As Integer
        Property NonConoscoAnno As Boolean = False
        ''' <summary>
        ''' This property is not derived from AnnoCostruzione when the year is set. It is the value
        ''' every lookup selects on, so it must be assigned on its own, for instance with
        ''' ClasseEpocaCostruzione(AnnoCostruzione).
        ''' </summary>
        Property EpocaCostruzione As EPOCA_COSTRUZIONE

        ''' <summary>
        ''' Shared, so it can classify a year without an instance. It does not set EpocaCostruzione;
        ''' the caller assigns the result.
        ''' </summary>
        Public Shared ReadOnly Property ClasseEpocaCostruzione(anno As Integer) As EPOCA_COSTRUZIONE
            Get
                ' Every range is inclusive at both ends. For example, 1950 falls in 1946 To 1960
                ' and gives Periodo_1946_1960, 2005 still gives Periodo_1991_2005, and 2006
                ' reaches Case Else.
                Select Case anno
                    ' Zero and negative years also land here, since there is no lower bound.
                    Case Is <= 1900
                        Return EPOCA_COSTRUZIONE.Fino_1900
                    Case 1901 To 1920
                        Return EPOCA_COSTRUZIONE.Periodo_1901_1920
                    Case 1921 To 1945
                        Return EPOCA_COSTRUZIONE.Periodo_1921_1945
                    Case 1946 To 1960
                        Return EPOCA_COSTRUZIONE.Periodo_1946_1960
                    Case 1961 To 1975
                        Return EPOCA_COSTRUZIONE.Periodo_1961_1975
                    Case 1976 To 1990
                        Return EPOCA_COSTRUZIONE.Periodo_1976_1990
                    Case 1991 To 2005
                        Return EPOCA_COSTRUZIONE.Periodo_1991_2005
                    ' Every year above 2005 falls here, up to Integer.MaxValue, with no upper
                    ' limit.
                    Case Else
                        Return EPOCA_COSTRUZIONE.Dopo_2005
                End Select
            End Get
        End Property


        Property TipologiaEdiliza As TIPO_EDILIZIA
        Property TipologiaEdilizaIsolata As TIPO_EDILIZIA_ISOLATA
        Property TipologiaEdilizaAggregata As TIPO_EDILIZIA_AGGREGATA

        Property TipologiaCostruttiva As TIPO_COSTRUTTIVA
        Property TipologiaMuratura As TIPO_COSTRUTTIVA_MURATURA
        Property TipologiaTelaio As TIPO_COSTRUTTIVA_TELAIO

        Property IsolamentoOpache As Boolean
        Property IsolamentoSolai As Boolean
        Property IsolamentoCopertura As Boolean

        ''' <summary>
        ''' This is read only by GetSerramentiSuggeriti, where True overrides the construction
        ''' period entirely.
        ''' </summary>
        Property SerramentiSostituiti As Boolean

        ''' <summary>
        ''' All six flags default to False. With none set, GetStruttureSuggerite returns an empty
        ''' list.
        ''' </summary>
        Property CreaPareti As Boolean
        Property CreaSoffitti As Boolean
        Property CreaPavimenti As Boolean
        Property CreaCopertura As Boolean
        Property CreaPorte As Boolean
        Property CreaSerramenti As Boolean

        ''' <summary>
        ''' Builds the combined suggestion list by concatenating the lists from the family lookups,
        ''' one for each Crea flag that is True.
        ''' </summary>
        Public Function GetStruttureSuggerite() As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            ' With On Error Resume Next, a runtime error skips to the next statement instead of
            ' reaching the caller. The returned list then holds whatever was added before the
            ' failure.
            On Error Resume Next
            Dim list_codici As New List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            ' The families are appended in the order walls, ceilings, floors, roof, doors,
            ' windows, with no de-duplication. For example, CreaPareti and CreaPorte set with
            ' Dopo_2005 and Muratura gives CV_28, CV_29, POR_01, POR_02.
            If CreaPareti Then list_codici.AddRange(GetParetiSuggerite)
            If CreaSoffitti Then list_codici.AddRange(GetSoffittiSuggeriti)
            If CreaPavimenti Then list_codici.AddRange(GetPavimentiSuggeriti)
            If CreaCopertura Then list_codici.AddRange(GetCopertureSuggerite)
            If CreaPorte Then list_codici.AddRange(GetPorteSuggerite)
            If CreaSerramenti Then list_codici.AddRange(GetSerramentiSuggeriti)
            Return list_codici
        End Function

        ''' <summary>
        ''' Returns the wall codes for the current period and construction type. Unlike the other
        ''' lookups, it always ends with CV_29.
        ''' </summary>
        Private Function GetParetiSuggerite() As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            On Error Resume Next
            Dim list_codici As New List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)

            ' Which property is consulted depends on the period. The first two periods read only
            ' TipologiaMuratura, 1921–1960 read the type and then the material, 1961–1975 reads
            ' the type and then the frame material for Telaio, and later periods read the type
            ' alone.
            Select Case EpocaCostruzione
                Case EPOCA_COSTRUZIONE.Fino_1900
                    ' TipologiaCostruttiva is not checked here. A frame building left with the
                    ' default TipologiaMuratura (Pietra) therefore still gets CV_01 and CV_02,
                    ' while Laterizio or Cemento match nothing and the result is only CV_29.
                    Select Case TipologiaMuratura
                        Case TIPO_COSTRUTTIVA_MURATURA.Pietra
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_01, CV_02})

                        Case TIPO_COSTRUTTIVA_MURATURA.PietraLaterizio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_03, CV_04})
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1901_1920
                    Select Case TipologiaMuratura
                        Case TIPO_COSTRUTTIVA_MURATURA.Pietra
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_01, CV_02})

                        Case TIPO_COSTRUTTIVA_MURATURA.PietraLaterizio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_03, CV_04})

                        Case TIPO_COSTRUTTIVA_MURATURA.Laterizio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_05, CV_06, CV_07, CV_08})
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1921_1945
                    ' For masonry in this period, only PietraLaterizio and Laterizio are listed.
                    ' Pietra and Cemento add nothing before CV_29.
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            Select Case TipologiaMuratura
                                Case TIPO_COSTRUTTIVA_MURATURA.PietraLaterizio
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_03, CV_04})

                                Case TIPO_COSTRUTTIVA_MURATURA.Laterizio
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_05, CV_06, CV_07, CV_08})
                            End Select

                        ' The frame branch here ignores TipologiaTelaio, so wood and concrete
                        ' frames get the same three codes.
                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.AddRange({
                                CV_15,
                                CV_16,
                                CV_17
                            })
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1946_1960
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            Select Case TipologiaMuratura
                                Case TIPO_COSTRUTTIVA_MURATURA.Laterizio
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_05, CV_06, CV_07, CV_08})

                                Case TIPO_COSTRUTTIVA_MURATURA.Cemento
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_09, CV_10})
                            End Select

                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.AddRange({
                                CV_15,
                                CV_16,
                                CV_17,
                                CV_21,
                                CV_22
                            })
                    End Select

                ' The masonry branch ignores TipologiaMuratura and gives CV_09 and CV_10 for every
                ' material.
                Case EPOCA_COSTRUZIONE.Periodo_1961_1975
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_09, CV_10})

                        Case TIPO_COSTRUTTIVA.Telaio
                            Select Case TipologiaTelaio
                                Case TIPO_COSTRUTTIVA_TELAIO.Legno
                                    list_codici.AddRange({
                                        CV_15,
                                        CV_16,
                                        CV_17,
                                        CV_21,
                                        CV_22
                                    })
                                ' For example, Periodo_1961_1975 with Telaio and Cemento adds
                                ' these nine codes, and CV_29 below brings the list to ten.
                                Case TIPO_COSTRUTTIVA_TELAIO.Cemento
                                    list_codici.AddRange({
                                        CV_15,
                                        CV_16,
                                        CV_17,
                                        CV_18,
                                        CV_19,
                                        CV_21,
                                        CV_22,
                                        CV_23,
                                        CV_24
                                    })
                            End Select
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1976_1990
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_11, CV_12})

                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_18, CV_19, CV_23, CV_24})
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1991_2005
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_13, CV_14})

                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {CV_20, CV_25, CV_26})
                    End Select

                ' Only one code is added for each type in this period.
                Case EPOCA_COSTRUZIONE.Dopo_2005
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            list_codici.Add(CV_28)
                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.Add(CV_27)
                    End Select
            End Select

            ' This is appended after the Select in every case, so the wall list is never empty. An
            ' unmatched combination returns just CV_29.
            list_codici.Add(CV_29)

            Return list_codici
        End Function


        ''' <summary>
        ''' Returns the ceiling codes. There is no trailing code here, so an unlisted combination
        ''' returns an empty list.
        ''' </summary>
        Private Function GetSoffittiSuggeriti() As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            On Error Resume Next
            Dim list_codici As New List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)

            Select Case EpocaCostruzione
                ' Before 1900 the type and material are not read; every building gets the same
                ' three codes.
                Case EPOCA_COSTRUZIONE.Fino_1900
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {SOF_01, SOF_02, SOF_03})

                Case EPOCA_COSTRUZIONE.Periodo_1901_1920
                    ' Only the material is checked in this period. Cemento matches no case and
                    ' yields an empty list.
                    Select Case TipologiaMuratura
                        Case TIPO_COSTRUTTIVA_MURATURA.Pietra, TIPO_COSTRUTTIVA_MURATURA.PietraLaterizio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {SOF_03, SOF_04, SOF_05})

                        Case TIPO_COSTRUTTIVA_MURATURA.Laterizio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {SOF_03, SOF_04})
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1921_1945
                    ' Masonry with Pietra or Cemento matches no case here and adds nothing.
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            Select Case TipologiaMuratura
                                Case TIPO_COSTRUTTIVA_MURATURA.PietraLaterizio
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {SOF_03, SOF_04, SOF_05, SOF_06})

                                Case TIPO_COSTRUTTIVA_MURATURA.Laterizio
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {SOF_03, SOF_04, SOF_05, SOF_06, SOF_11})
                            End Select

                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {SOF_03, SOF_04, SOF_05, SOF_06, SOF_11})
                    End Select

                ' This period gives SOF_11 whatever the type or material.
                Case EPOCA_COSTRUZIONE.Periodo_1946_1960
                    list_codici.Add(SOF_11)

                Case EPOCA_COSTRUZIONE.Periodo_1961_1975
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            list_codici.Add(SOF_11)

                        Case TIPO_COSTRUTTIVA.Telaio
                            Select Case TipologiaTelaio
                                Case TIPO_COSTRUTTIVA_TELAIO.Legno
                                    list_codici.Add(SOF_11)

                                Case TIPO_COSTRUTTIVA_TELAIO.Cemento
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {SOF_11, SOF_12})
                            End Select
                    End Select

                ' The last three periods each map to a single code and read neither the type nor
                ' the material.
                Case EPOCA_COSTRUZIONE.Periodo_1976_1990
                    list_codici.Add(SOF_12)

                Case EPOCA_COSTRUZIONE.Periodo_1991_2005
                    list_codici.Add(SOF_13)

                Case EPOCA_COSTRUZIONE.Dopo_2005
                    list_codici.Add(SOF_14)

            End Select

            Return list_codici
        End Function

        ''' <summary>
        ''' Returns the floor codes, branching on the same properties, in the same shape, as
        ''' GetSoffittiSuggeriti. Unlisted combinations again give an empty list.
        ''' </summary>
        Private Function GetPavimentiSuggeriti() As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            On Error Resume Next
            Dim list_codici As New List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)

            Select Case EpocaCostruzione
                Case EPOCA_COSTRUZIONE.Fino_1900
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_01, COI_02, COI_03, COI_07})

                Case EPOCA_COSTRUZIONE.Periodo_1901_1920
                    ' Pietra and PietraLaterizio share a case here. Cemento matches nothing, so
                    ' that combination gives an empty list.
                    Select Case TipologiaMuratura
                        Case TIPO_COSTRUTTIVA_MURATURA.Pietra, TIPO_COSTRUTTIVA_MURATURA.PietraLaterizio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_03, COI_04, COI_05, COI_07})

                        Case TIPO_COSTRUTTIVA_MURATURA.Laterizio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_03, COI_04, COI_07})
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1921_1945
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            Select Case TipologiaMuratura
                                Case TIPO_COSTRUTTIVA_MURATURA.PietraLaterizio
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_03, COI_04, COI_05, COI_06, COI_07})

                                Case TIPO_COSTRUTTIVA_MURATURA.Laterizio
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_03, COI_04, COI_05, COI_06, COI_07, COI_11})
                            End Select

                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_03, COI_04, COI_05, COI_06, COI_07, COI_11})
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1946_1960
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_07, COI_11})

                ' COI_07 and COI_11 appear in every branch of this period, and only a concrete
                ' frame adds COI_08 and COI_12.
                Case EPOCA_COSTRUZIONE.Periodo_1961_1975
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_07, COI_11})

                        Case TIPO_COSTRUTTIVA.Telaio
                            Select Case TipologiaTelaio
                                Case TIPO_COSTRUTTIVA_TELAIO.Legno
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_07, COI_11})

                                Case TIPO_COSTRUTTIVA_TELAIO.Cemento
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_07, COI_08, COI_11, COI_12})
                            End Select
                    End Select

                ' From 1976 onward the type is not read, and each period gives a fixed pair of
                ' codes.
                Case EPOCA_COSTRUZIONE.Periodo_1976_1990
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_08, COI_12})

                Case EPOCA_COSTRUZIONE.Periodo_1991_2005
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_09, COI_13})

                Case EPOCA_COSTRUZIONE.Dopo_2005
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COI_10, COI_14})

            End Select

            Return list_codici
        End Function

        ''' <summary>
        ''' Returns the roof codes. As with ceilings and floors, no code is added unconditionally,
        ''' so some combinations return an empty list.
        ''' </summary>
        Private Function GetCopertureSuggerite() As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            On Error Resume Next
            Dim list_codici As New List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)

            Select Case EpocaCostruzione
                ' The first two periods give the same single code and read no type or material.
                Case EPOCA_COSTRUZIONE.Fino_1900
                    list_codici.Add(COS_01)

                Case EPOCA_COSTRUZIONE.Periodo_1901_1920
                    list_codici.Add(COS_01)

                ' This period lists three codes without looking at the construction type.
                Case EPOCA_COSTRUZIONE.Periodo_1921_1945
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_01, COS_05, COS_09})

                Case EPOCA_COSTRUZIONE.Periodo_1946_1960
                    ' Masonry in Pietra or PietraLaterizio has no case in this period, so those
                    ' buildings get no roof suggestion.
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            Select Case TipologiaMuratura
                                Case TIPO_COSTRUTTIVA_MURATURA.Laterizio
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_01, COS_05})

                                Case TIPO_COSTRUTTIVA_MURATURA.Cemento
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_01, COS_05, COS_09})
                            End Select

                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_01, COS_05, COS_09})

                    End Select


                Case EPOCA_COSTRUZIONE.Periodo_1961_1975
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_02, COS_05, COS_09})

                        Case TIPO_COSTRUTTIVA.Telaio
                            ' A wood frame gets only COS_05, while a concrete frame gets three
                            ' codes that do not include COS_05.
                            Select Case TipologiaTelaio
                                Case TIPO_COSTRUTTIVA_TELAIO.Legno
                                    list_codici.Add(COS_05)
                                Case TIPO_COSTRUTTIVA_TELAIO.Cemento
                                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_02, COS_06, COS_09})
                            End Select
                    End Select

                Case EPOCA_COSTRUZIONE.Periodo_1976_1990
                    Select Case TipologiaCostruttiva
                        Case TIPO_COSTRUTTIVA.Muratura
                            list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_06, COS_10})

                        Case TIPO_COSTRUTTIVA.Telaio
                            list_codici.Add(COS_10)
                    End Select

                ' The last two periods ignore the construction type, and each gives a fixed set of
                ' three codes.
                Case EPOCA_COSTRUZIONE.Periodo_1991_2005
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_03, COS_07, COS_11})

                Case EPOCA_COSTRUZIONE.Dopo_2005
                    list_codici.AddRange(New clWizardStrutture_Opaca.CODICE_STRUTTURA() {COS_04, COS_08, COS_12})
            End Select

            Return list_codici
        End Function

        ''' <summary>
        ''' Returns POR_01 and POR_02 every time, independent of all the properties, whenever
        ''' CreaPorte is set.
        ''' </summary>
        Private Function GetPorteSuggerite() As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            On Error Resume Next
            Dim list_codici As New List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            list_codici.Add(POR_01)
            list_codici.Add(POR_02)

            Return list_codici
        End Function

        ''' <summary>
        ''' Returns exactly one window code, chosen either by the replacement flag or by the period.
        ''' </summary>
        Private Function GetSerramentiSuggeriti() As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            On Error Resume Next
            Dim list_codici As New List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA)
            ' Replaced windows take precedence, so SER_08 is returned whatever EpocaCostruzione
            ' holds.
            If SerramentiSostituiti Then
                list_codici.Add(SER_08)
            Else
                ' Each period maps to one code, and the first two share SER_01. For example, year
                ' 1950 classified through ClasseEpocaCostruzione gives Periodo_1946_1960 and so
                ' SER_03.
                Select Case EpocaCostruzione
                    Case EPOCA_COSTRUZIONE.Fino_1900
                        list_codici.Add(SER_01)

                    Case EPOCA_COSTRUZIONE.Periodo_1901_1920
                        list_codici.Add(SER_01)

                    Case EPOCA_COSTRUZIONE.Periodo_1921_1945
                        list_codici.Add(SER_02)

                    Case EPOCA_COSTRUZIONE.Periodo_1946_1960
                        list_codici.Add(SER_03)

                    Case EPOCA_COSTRUZIONE.Periodo_1961_1975
                        list_codici.Add(SER_04)

                    Case EPOCA_COSTRUZIONE.Periodo_1976_1990
                        list_codici.Add(SER_05)

                    Case EPOCA_COSTRUZIONE.Periodo_1991_2005
                        list_codici.Add(SER_06)

                    Case EPOCA_COSTRUZIONE.Dopo_2005
                        list_codici.Add(SER_07)
                End Select
            End If

            Return list_codici
        End Function
    End Class

End Namespace
