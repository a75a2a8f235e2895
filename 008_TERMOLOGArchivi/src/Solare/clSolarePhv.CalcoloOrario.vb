' Computes photovoltaic yield for a clSolarePhv plant on a monthly basis and on an hourly basis,
' and sizes the panel area and the peak-power limits. In the monthly path, RecuperoDatiComune
' fills the temperature and irradiation arrays. CalcolaEnergiaCaptataConvertita turns the
' obstruction-corrected captured energy into converted energy, optionally sizing the area through
' CalcolaAreaAutomaticamente, and CalcolaFrazioneCoperturaCaricoElettrico then compares that
' energy with the load. CalcolaEnergiaCaptataConvertita24Ore rebuilds a set of shared dictionaries
' keyed by month 1–12, each holding 24 hourly values: load per user group, captured energy,
' self-consumption, storable surplus, storage-shifted energy and shared energy. The
' calcoloOrario_* properties only read those dictionaries, summing the hours into a daily total
' and multiplying by the days in the month, so they are meaningful only after the 24-hour pass has
' run.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.Solare.Vettori
Imports TERMOLOG.Strumenti
Imports Kaliko.ImageLibrary
Imports System.Xml.Serialization
Imports System.IO

Namespace Solare

    Partial Public Class clSolarePhv
        Implements IXmlSerializable

#Region "CalcolaFrazioneCoperturaCaricoElettrico"
        ''' <summary>
        ''' Builds the monthly percentage of load covered by converted energy, capped at 100. For
        ''' example, converted 150 against a load of 200 gives 75, and converted 250 against 200
        ''' gives 100. A zero load gives 0 when nothing was converted and 100 when something was,
        ''' because the first test wins. It must run after p_EnergiaCaptataConvertita and
        ''' p_CaricoMensile are current.
        ''' </summary>
        Private Sub CalcolaFrazioneCoperturaCaricoElettrico()

            ' Any runtime error skips only the failing statement, so a month that fails keeps the
            ' 0 written by the clear below.
            On Error Resume Next

            ' All twelve months are reset first, so no percentage from an earlier run survives a
            ' skipped month.
            Array.Clear(p_f, 0, 12)

            Dim I As Integer

            For I = 0 To 11
                If p_EnergiaCaptataConvertita(I) > p_CaricoMensile(I) Then
                    p_f(I) = 100
                Else
                    If p_CaricoMensile(I) = 0 Then
                        p_f(I) = 0
                    Else
                        p_f(I) = (p_EnergiaCaptataConvertita(I) / p_CaricoMensile(I)) * 100
                    End If
                End If
            Next


            ' The annual figure follows the same three-way rule on the annual totals, so it is not
            ' an average of the monthly percentages.
            If EnergiaCaptataConvertitaAnnuale > CaricoElettricoAnnuale Then
                p_ftot = 100
            ElseIf CaricoElettricoAnnuale = 0 Then
                p_ftot = 0
            Else
                p_ftot = EnergiaCaptataConvertitaAnnuale / CaricoElettricoAnnuale * 100
            End If

        End Sub
#End Region

#Region "LimitePHV"
        ''' <summary>
        ''' Limite per la potenza nominale del Picco PV
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' </returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LimitePHV As Double
            Get
                ' A gross area of zero or less always yields 0 before the standard is checked. A
                ' Normativa value other than the two handled assigns nothing, so the property
                ' returns its default of 0.
                If Slorda <= 0 Then
                    LimitePHV = 0
                ElseIf Normativa = clSolarePhv.E_NORMA.NORMA_28 Then
                    LimitePHV = LimitePHV_28
                ElseIf Normativa = clSolarePhv.E_NORMA.NORMA_199 Then
                    LimitePHV = LimitePHV_199
                Else

                End If
            End Get
        End Property
#End Region

#Region "LimitePHV"
        ''' <summary>
        ''' Limite D1 per la potenza nominale del Picco PV
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' </returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LimitePHV_28() As Double

            Get
                ' The coefficient starts at 0.02 per unit of Slorda. A public building raises it
                ' by 10% and a historic-centre building halves it. With both flags it becomes 0.02
                ' × 1.1 / 2 = 0.011, so a Slorda of 500 gives 5.5.
                Dim _ValD1 As Double = 0.02

                If Me.EdificioPubblico Then
                    _ValD1 = _ValD1 * 1.1
                End If
                If Me.EdificioInCentroStorico Then
                    _ValD1 = _ValD1 / 2
                End If

                Return Me.Slorda * _ValD1

            End Get

        End Property

        ''' <summary>
        ''' Limite D1 per la potenza nominale del Picco PV
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' </returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LimitePHV_199() As Double

            Get
                Dim _ValD1 As Double

                Dim _valS As Single = 0

                Dim RifTerritorialeOBBLIGO As Double

                Dim _regione_id As Integer = 0

                Dim _NomeProvincia As String = ""

                Dim _dblSLORDAComune As Double = 0

                ' Looks up the region id and province of the municipality in the program database,
                ' and the region id chooses between the two rule sets below. If the lookup leaves
                ' the id at 0, the else branch applies.
                Call TERMOLOG.Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(Programma.Nome_db, Comune, _regione_id, _NomeProvincia)


                ' For region id 8 the coefficient is 0.05, halved for a historic centre and raised
                ' by 10% for a public building. The result is the larger of Slorda × coefficient
                ' and a floor that depends on the intended use.
                If _regione_id = 8 Then

                    _ValD1 = 0.05

                    If Me.EdificioInCentroStorico Then
                        _ValD1 = _ValD1 / 2
                    End If
                    If Me.EdificioPubblico Then
                        _ValD1 = _ValD1 * 1.1
                    End If


                    ' A residential use takes NUIRes as the floor directly. Otherwise the floor is
                    ' 0.5% of MQUINonRes, so 2000 gives 10.
                    If destPrevRes Then
                        _valS = NUIRes
                    Else
                        _valS = (MQUINonRes * 0.5 / 100)
                    End If

                    ' A zero Slorda returns 0 even when the floor is positive, so the floor never
                    ' applies without a gross area.
                    If Slorda = 0 Then
                        LimitePHV_199 = 0
                    Else
                        _dblSLORDAComune = Slorda

                        ' For example, a Slorda of 300 with coefficient 0.05 gives 15; against a
                        ' floor of 10 the limit is 15.
                        LimitePHV_199 = Math.Max(_dblSLORDAComune * _ValD1, _valS)
                    End If


                Else

                    ' In every other region, a relevant renovation or extraordinary maintenance
                    ' uses half the coefficient (0.025, or 0.0275 for a public building), and any
                    ' other intervention uses 0.05 or 0.055. There is no historic-centre reduction
                    ' and no floor here.
                    If Me.InterventoPerNorma = E_INTERVENTO.RISTRUTTURAZIONE_RILEVANTE OrElse Me.ManutenzioneStraordinaria Then
                        If Me.EdificioPubblico Then
                            _ValD1 = 0.0275
                        Else
                            _ValD1 = 0.025
                        End If
                    Else
                        If Me.EdificioPubblico Then
                            _ValD1 = 0.055
                        Else
                            _ValD1 = 0.05
                        End If
                    End If

                    ' For example, a public building with a Slorda of 400 under an ordinary
                    ' intervention gives 400 × 0.055 = 22.
                    RifTerritorialeOBBLIGO = Slorda * _ValD1

                    Return RifTerritorialeOBBLIGO

                End If

            End Get

        End Property
#End Region

#Region "AreaTotaleCaptazione"
        ''' <summary>
        ''' Area totale di tutti i pannelli
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AreaTotaleCaptazione() As Double

            Get
                ' Sums area × panel count over every row of Pannelli, so an empty list gives 0.
                Dim A As Double

                For I As Integer = 0 To Pannelli.Count - 1
                    A = A + AreaTotaleFila(I)
                Next

                Return A

            End Get
        End Property

        ''' <summary>
        ''' Area totale dei pannelli della fila
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AreaTotaleFila(ByVal nrFila As Integer) As Double

            Get
                Dim A As Double = 0


                ' A row index at or beyond the end of the list returns 0 instead of raising an
                ' error.
                If Pannelli.Count > nrFila Then
                    A = Pannelli(nrFila).Area * Pannelli(nrFila).Numero
                End If

                Return A
            End Get
        End Property
#End Region

#Region "NumeroTotalePannelli"
        ''' <summary>
        ''' numero totale pannelli
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NumeroTotalePannelli() As Integer
            Get
                ' Adds the panel count of each row, ignoring area; an empty list gives 0.
                Dim A As Integer

                For I As Integer = 0 To Pannelli.Count - 1
                    A = A + Pannelli(I).Numero
                Next

                Return A

            End Get
        End Property
#End Region

#Region "calcoloOrario_Producibilità_Mensile"
        ''' <summary>
        ''' Monthly production is the sum of the month's 24 hourly captured values times the days in
        ''' that month, via CalcolaMensile.
        ''' </summary>
        Public ReadOnly Property calcoloOrario_Producibilità_Mensile(ByVal nMese As Integer) As Double
            Get
                calcoloOrario_Producibilità_Mensile = CalcolaMensile(Me.calcoloOrario_EnergiaCaptata, nMese)
            End Get
        End Property
#End Region

#Region "calcoloOrario_CaricoElettricoPartiComuni_Giornaliera"
        ''' <summary>
        ''' Daily common-parts load is the plain sum of that month's 24 hourly values; a month with
        ''' no entry yields 0.
        ''' </summary>
        Public ReadOnly Property calcoloOrario_CaricoElettricoPartiComuni_Giornaliera(ByVal nMese As Integer) As Double
            Get
                calcoloOrario_CaricoElettricoPartiComuni_Giornaliera = CalcolaGiornaliera(Me.calcoloOrario_CaricoElettricoPartiComuni, nMese)
            End Get
        End Property
#End Region

#Region "calcoloOrario_CaricoElettrico"
        ''' <summary>
        ''' Adds the hourly load of the common parts, participants and non-participants for one
        ''' hour. A month missing from a dictionary contributes nothing, but once the month is
        ''' present, nOra must be within 0–23.
        ''' </summary>
        Public ReadOnly Property calcoloOrario_CaricoElettrico(ByVal nMese As Integer, ByVal nOra As Integer) As Double
            Get
                calcoloOrario_CaricoElettrico = 0

                If calcoloOrario_CaricoElettricoPartiComuni.ContainsKey(nMese) Then calcoloOrario_CaricoElettrico += calcoloOrario_CaricoElettricoPartiComuni.Item(nMese).Item(nOra)
                If calcoloOrario_CaricoElettricoPartecipanti.ContainsKey(nMese) Then calcoloOrario_CaricoElettrico += calcoloOrario_CaricoElettricoPartecipanti.Item(nMese).Item(nOra)
                If calcoloOrario_CaricoElettricoNonPartecipanti.ContainsKey(nMese) Then calcoloOrario_CaricoElettrico += calcoloOrario_CaricoElettricoNonPartecipanti.Item(nMese).Item(nOra)

            End Get
        End Property
#End Region

#Region "calcoloOrario_EnergiaCondivisa_Mensile"
        ''' <summary>
        ''' Monthly shared energy is the daily sum of the hourly shared values times the days in the
        ''' month.
        ''' </summary>
        Public ReadOnly Property calcoloOrario_EnergiaCondivisa_Mensile(ByVal nMese As Integer) As Double
            Get
                calcoloOrario_EnergiaCondivisa_Mensile = CalcolaMensile(Me.calcoloOrario_EnergiaCondivisa, nMese)
            End Get
        End Property
#End Region

#Region "calcoloOrario_Autoconsumo_Giornaliera"
        Public ReadOnly Property calcoloOrario_Autoconsumo_Giornaliera(ByVal nMese As Integer) As Double
            Get
                calcoloOrario_Autoconsumo_Giornaliera = CalcolaGiornaliera(Me.calcoloOrario_Autoconsumo, nMese)
            End Get
        End Property
#End Region

#Region "calcoloOrario_Autoconsumo_Mensile"
        Public ReadOnly Property calcoloOrario_Autoconsumo_Mensile(ByVal nMese As Integer) As Double
            Get
                ' The daily total combines direct self-consumption and storage-shifted
                ' self-consumption before scaling. For example, 8 + 2 = 10 per day in January
                ' gives 310.
                Dim _val As Double = Me.calcoloOrario_Autoconsumo_Giornaliera(nMese) + Me.calcoloOrario_AutoconsumoSfasato_Giornaliero(nMese)
                ' The year is fixed and not a leap year, so February always counts 28 days here
                ' and in the other monthly helpers.
                Dim _numGiorni As Integer = DateTime.DaysInMonth(2010, nMese)
                calcoloOrario_Autoconsumo_Mensile = _val * _numGiorni
            End Get
        End Property
#End Region

#Region "calcoloOrario_AutoconsumoSfasato"
        Public ReadOnly Property calcoloOrario_AutoconsumoSfasato(ByVal nMese As Integer, ByVal nOra As Integer) As Double
            Get
                ' Spreads the month's daily storage-shifted energy over the hours in proportion to
                ' each hour's storable surplus, so the 24 hourly results add back up to the daily
                ' value. For example, a daily shifted value of 3, with 2 of a daily surplus of 8
                ' falling at one hour, gives 0.75 for that hour.
                If TipoImpianto <> E_TIPO_IMPIANTO.Storage Then Return 0
                If Me.calcoloOrario_AutoconsumoSfasato_Giornaliero Is Nothing Then Return 0
                If Me.calcoloOrario_AutoconsumoSfasato_Giornaliero.ContainsKey(nMese) = False Then Return 0
                ' A month with no storable surplus returns 0, which also keeps the division below
                ' from dividing by zero.
                If Me.calcoloOrario_Accumulabile_Giornaliera(nMese) <= 0 Then Return 0
                Return Me.calcoloOrario_AutoconsumoSfasato_Giornaliero(nMese) * Me.calcoloOrario_Accumulabile(nMese)(nOra) / Me.calcoloOrario_Accumulabile_Giornaliera(nMese)
            End Get
        End Property
#End Region

#Region "calcoloOrario_Accumulabile_Giornaliera"
        Public ReadOnly Property calcoloOrario_Accumulabile_Giornaliera(ByVal nMese As Integer) As Double
            Get
                Return CalcolaGiornaliera(Me.calcoloOrario_Accumulabile, nMese)
            End Get
        End Property
#End Region

#Region "CalcolaGiornaliera"
        ''' <summary>
        ''' Returns the sum of the month's hourly list. A null dictionary or a missing month gives
        ''' 0, and nMese is expected to be 1–12 to match the dictionary keys.
        ''' </summary>
        Private Function CalcolaGiornaliera(ByVal calcoloOrario As Dictionary(Of Integer, List(Of Double)), ByVal nMese As Integer) As Double

            On Error Resume Next

            If calcoloOrario Is Nothing Then Return 0
            If calcoloOrario.ContainsKey(nMese) = False Then Return 0

            Return calcoloOrario(nMese).Sum()

        End Function

        ''' <summary>
        ''' Multiplies the daily sum by the days in the month. A month outside 1–12 makes
        ''' DaysInMonth fail, and with the error resumed the day count stays 0, so the result is 0.
        ''' </summary>
        Private Function CalcolaMensile(ByVal calcoloOrario As Dictionary(Of Integer, List(Of Double)), ByVal nMese As Integer) As Double

            On Error Resume Next

            Dim _valGiornaliero As Double = CalcolaGiornaliera(calcoloOrario, nMese)

            Dim _numGiorniMese As Integer = DateTime.DaysInMonth(2010, nMese)

            CalcolaMensile = _valGiornaliero * _numGiorniMese

        End Function
#End Region

#Region "CalcolaEnergiaCaptataConvertita24Ore()"
        ''' <summary>
        ''' Fills all the hourly dictionaries for a representative day in each month. Load comes
        ''' from the per-month utility lists or from the monthly totals. Captured energy comes from
        ''' the climate records, and the later stages are each derived from the earlier ones, so
        ''' their order must be kept.
        ''' </summary>
        Public Sub CalcolaEnergiaCaptataConvertita24Ore(ByVal clima() As clEN_ISO_DIS_52016_Climate)

            On Error Resume Next

            Dim area As Double

            Dim p_Tcel(11) As Double
            Dim p_Pot_max_STC(11) As Double ' Potenza massima erogabile alle condizioni di prova standard
            Dim p_Pot_max_ST_STC(11) As Double 'Potenza massima erogabile
            Dim p_PEE(11) As Double ' PEE MAX
            Dim p_eff_SI(11) As Double

            Dim nDays As Integer

            ' In automatic mode every month shares one efficiency: the ventilation factor times
            ' the panel efficiency. For example, 0.75 × 0.15 = 0.1125. A ventilation value outside
            ' the three cases keeps whatever p_fpv already held.
            If Me.boolCalcoloAutomaticoEfficienza Then

                Select Case Me.cmbGradoVentilazione
                    Case E_GRADO_VENTILAZIONE.NON_VENTILATI
                        p_fpv = 0.7
                        p_Stringa_fpv = "Moduli non ventilati"
                    Case E_GRADO_VENTILAZIONE.MODERATAMENTE_VENTILATI
                        p_fpv = 0.75
                        p_Stringa_fpv = "Moduli moderatamente ventilati"
                    Case E_GRADO_VENTILAZIONE.MOLTO_VENTILATI
                        p_fpv = 0.8
                        p_Stringa_fpv = "Moduli molto ventilati o con ventilazione forzata"
                End Select


                Dim dblEffPhv As Double
                dblEffPhv = p_fpv * Me.dblEffPannello

                For I As Integer = 0 To 11
                    p_eff_SI(I) = dblEffPhv
                Next

            Else

                For I As Integer = 0 To 11


                    nDays = DateTime.DaysInMonth(2010, I + 1)

                    ' Cell temperature is the outdoor mean plus (NOCT − 20) / 0.8 times the mean
                    ' hourly irradiance, taken as the month's energy over its hours. With an
                    ' outdoor 10, NOCT 45 and 144 over 30 days: 144 / 720 = 0.2, and 31.25 × 0.2 =
                    ' 6.25, giving 16.25.
                    p_Tcel(I) = p_Testerna(I) + (Me.dblNOCT - 20) / 0.8 * p_EnergiaCaptata_TieneConto_Ostruzioni(I) / (nDays * 24)

                    ' Gives the percentage of STC power left after temperature derating. With a
                    ' coefficient of 0.4 and a cell at 16.25, that is 100 − 0.4 × (−8.75) = 103.5,
                    ' so cells cooler than 25 gain.
                    p_Pot_max_STC(I) = 100 - Me.dblVarEffTemp * (p_Tcel(I) - 25)

                    ' Chains the derated power, the inverter efficiency and the other losses, all
                    ' given in percent. For example, 1.035 × 0.95 × 0.9 ≈ 0.885, which is then
                    ' multiplied by the panel efficiency.
                    p_PEE(I) = p_Pot_max_STC(I) / 100 * (Me.dblEffInverter / 100) * (1 - Me.AltrePerdite / 100)
                    p_eff_SI(I) = p_PEE(I) * Me.dblEffPannello
                Next I

            End If


            Dim listaPartecipanti As List(Of String) = Condominio.GetListaUIPartecipanti
            Dim listaNonPartecipanti As List(Of String) = Condominio.GetListaUINonPartecipanti

            Dim NumUnita_tot_partecipanti As Integer
            Dim NumUnita_partecipanti As Integer
            Dim NumUnita_NonPartecipanti As Integer

            ' A Villetta counts as one participant unit and Altro counts all of NumUnita as
            ' participants. Condominium weights are set per utility inside the loop. Any other
            ' building type leaves the total at 0, so its non-common loads are not distributed.
            Select Case Me.TipoEdificio

                Case clWizardPhv.ETIPOEDIFICIO.Villetta
                    NumUnita_tot_partecipanti = 1
                    NumUnita_partecipanti = 1
                    NumUnita_NonPartecipanti = 0

                Case clWizardPhv.ETIPOEDIFICIO.Condominio

                Case clWizardPhv.ETIPOEDIFICIO.Altro
                    NumUnita_tot_partecipanti = Me.NumUnita
                    NumUnita_partecipanti = Me.NumUnita
                    NumUnita_NonPartecipanti = 0

            End Select

            ' CALCOLO CARICO ELETTRICO SOLO PER PARTI COMUNI
            calcoloOrario_CaricoElettricoPartiComuni = New Dictionary(Of Integer, List(Of Double))
            ' All three load dictionaries are created anew on each call, so nothing from a
            ' previous run is carried over.
            calcoloOrario_CaricoElettricoPartecipanti = New Dictionary(Of Integer, List(Of Double))
            calcoloOrario_CaricoElettricoNonPartecipanti = New Dictionary(Of Integer, List(Of Double))

            ' The load comes either from the detailed monthly utility lists or, in the other mode,
            ' from the monthly totals spread evenly over the hours.
            If Me.CaricoEl_Convenevlarix = False Then

                ' The list index is 0-based while the dictionary keys are 1-based months. A month
                ' with no list gets no key, and later lookups then treat that month as zero load.
                For nMese As Integer = 0 To Me.p_ListaUtenzeMensile.Length - 1

                    If p_ListaUtenzeMensile(nMese) Is Nothing Then Continue For

                    ' The three groups always receive the same month key together, each with 24
                    ' zero slots, so a key present in one is present in all three.
                    If calcoloOrario_CaricoElettricoPartiComuni.ContainsKey(nMese + 1) = False Then
                        calcoloOrario_CaricoElettricoPartiComuni.Add(nMese + 1, New List(Of Double))
                        calcoloOrario_CaricoElettricoPartecipanti.Add(nMese + 1, New List(Of Double))
                        calcoloOrario_CaricoElettricoNonPartecipanti.Add(nMese + 1, New List(Of Double))
                        For nGiorno As Integer = 0 To 23
                            calcoloOrario_CaricoElettricoPartiComuni(nMese + 1).Add(0)
                            calcoloOrario_CaricoElettricoPartecipanti(nMese + 1).Add(0)
                            calcoloOrario_CaricoElettricoNonPartecipanti(nMese + 1).Add(0)
                        Next
                    End If

                    For Each lstUtenza As clUtenzaPhv In Me.p_ListaUtenzeMensile(nMese)

                        ' In a condominium the split weights come from each utility, so different
                        ' utilities can split between participants and non-participants
                        ' differently.
                        If Me.TipoEdificio = clWizardPhv.ETIPOEDIFICIO.Condominio Then
                            NumUnita_tot_partecipanti = lstUtenza.NumUnitaCollegate
                            ' The utility's indexer, given each list, yields the integers used as
                            ' participant and non-participant weights over NumUnitaCollegate.
                            NumUnita_partecipanti = lstUtenza(listaPartecipanti)
                            NumUnita_NonPartecipanti = lstUtenza(listaNonPartecipanti)
                        End If

                        If lstUtenza.UsoSettimanale IsNot Nothing Then

                            For nGiorno As Integer = 0 To 23

                                ' Hourly power is count × rated power × that hour's usage factor
                                ' from the weekly profile.
                                Dim pot As Double = lstUtenza.Numero * lstUtenza.Potenza * lstUtenza.getUsoOra(nGiorno)

                                If lstUtenza.CaricoPartiComuni = False Then
                                    ' A private load is split by unit weights. For example, 300
                                    ' with 3 participants and 1 non-participant out of 4 gives 225
                                    ' and 75. A zero total skips the load entirely.
                                    If NumUnita_tot_partecipanti > 0 Then
                                        calcoloOrario_CaricoElettricoPartecipanti(nMese + 1)(nGiorno) += pot * NumUnita_partecipanti / NumUnita_tot_partecipanti
                                        calcoloOrario_CaricoElettricoNonPartecipanti(nMese + 1)(nGiorno) += pot * NumUnita_NonPartecipanti / NumUnita_tot_partecipanti
                                    End If
                                Else
                                    calcoloOrario_CaricoElettricoPartiComuni(nMese + 1)(nGiorno) += pot
                                End If
                            Next

                        Else

                            ' USO non settimanale

                            Dim potGiornaliera As Double = lstUtenza.Numero * lstUtenza.Potenza * lstUtenza.Durata / 24

                            ' Without a weekly profile, the daily duration is spread evenly over
                            ' 24 hours. For example, 2 units × 100 × 6 h / 24 gives 50 in every
                            ' hour.
                            For nGiorno As Integer = 0 To 23

                                If lstUtenza.CaricoPartiComuni = False Then
                                    If NumUnita_tot_partecipanti > 0 Then
                                        calcoloOrario_CaricoElettricoPartecipanti(nMese + 1)(nGiorno) += potGiornaliera * NumUnita_partecipanti / NumUnita_tot_partecipanti
                                        calcoloOrario_CaricoElettricoNonPartecipanti(nMese + 1)(nGiorno) += potGiornaliera * NumUnita_NonPartecipanti / NumUnita_tot_partecipanti
                                    End If
                                Else
                                    calcoloOrario_CaricoElettricoPartiComuni(nMese + 1)(nGiorno) += potGiornaliera
                                End If

                            Next

                        End If

                    Next

                Next

            Else

                ' In this mode the whole monthly load is assigned to the common parts and spread
                ' evenly. For example, a January load of 744 gives 1000 × 744 / 31 / 24 = 1000 per
                ' hour, and participant and non-participant hours stay 0.
                For nMese As Integer = 0 To 11

                    calcoloOrario_CaricoElettricoPartiComuni.Add(nMese + 1, New List(Of Double))
                    calcoloOrario_CaricoElettricoPartecipanti.Add(nMese + 1, New List(Of Double))
                    calcoloOrario_CaricoElettricoNonPartecipanti.Add(nMese + 1, New List(Of Double))

                    For nGiorno As Integer = 0 To 23
                        calcoloOrario_CaricoElettricoPartiComuni(nMese + 1).Add(0)
                        calcoloOrario_CaricoElettricoPartecipanti(nMese + 1).Add(0)
                        calcoloOrario_CaricoElettricoNonPartecipanti(nMese + 1).Add(0)
                    Next

                    For nGiorno As Integer = 0 To 23

                        calcoloOrario_CaricoElettricoPartiComuni(nMese + 1)(nGiorno) = 1000 * p_CaricoMensile(nMese) / DateTime.DaysInMonth(2010, nMese + 1) / 24

                    Next

                Next

            End If

            ' NESSUNA OSTRUZIONE
            Dim NUOstruzioni As Boolean = Ostacoli.Ostacoli.Count = 0

            ' CALCOLO ENERGIA CAPTATA FOR EVER
            calcoloOrario_EnergiaCaptata = New Dictionary(Of Integer, List(Of Double))
            ' Converts radians to degrees, because hitTest receives the sun's azimuth, with its
            ' sign flipped, and its altitude in degrees.
            Dim energyRadC = 180 / Math.PI
            Dim wattEnergy As Double
            ' Only records for day 15 of each month are used, so each month's list holds that
            ' day's hourly values in record order. A null climate array leaves the dictionary
            ' empty and every later stage at 0.
            If Not (clima Is Nothing) Then

                For k As Integer = 0 To clima.Length - 1

                    ' December records met while no month has been stored yet are skipped, so only
                    ' a December that follows the other months is kept.
                    If clima(k).month = 12 AndAlso calcoloOrario_EnergiaCaptata.Count = 0 Then
                        Continue For
                    End If

                    If clima(k).monthday = 15 Then

                        If calcoloOrario_EnergiaCaptata.ContainsKey(clima(k).month) = False Then
                            calcoloOrario_EnergiaCaptata.Add(clima(k).month, New List(Of Double))
                        End If

                        ' Diffuse irradiance always counts. Direct irradiance is added only when
                        ' it is positive and the sun position is not blocked by any obstacle; with
                        ' no obstacles, blocking is never tested.
                        wattEnergy = clima(k).I_sol_Dif
                        If clima(k).I_sol_Dir > 0 Then
                            If NUOstruzioni OrElse Not Ostacoli.hitTest(-clima(k).Fi * energyRadC, clima(k).Alfa * energyRadC) Then
                                wattEnergy = wattEnergy + clima(k).I_sol_Dir
                            End If
                        End If
                        ' Converts irradiance into energy using the total panel area and that
                        ' month's efficiency from the table built above.
                        wattEnergy *= Me.AreaTotaleCaptazione * p_eff_SI(clima(k).month - 1)
                        calcoloOrario_EnergiaCaptata(clima(k).month).Add(wattEnergy)

                    End If


                Next k

            End If


            ' SENZA LIMITI DI ACCUMULO
            calcoloOrario_Autoconsumo = New Dictionary(Of Integer, List(Of Double))
            ' Direct self-consumption per hour is the common-parts load capped by production. For
            ' example, production 5 against a load of 3 gives 3. When the month has no common-load
            ' key, the whole production counts.
            For nMese As Integer = 1 To 12
                calcoloOrario_Autoconsumo.Add(nMese, New List(Of Double))
                For nGiorno As Integer = 0 To 23

                    Dim val As Double = 0

                    If calcoloOrario_EnergiaCaptata.ContainsKey(nMese) AndAlso calcoloOrario_EnergiaCaptata(nMese)(nGiorno) > 0 Then

                        If calcoloOrario_CaricoElettricoPartiComuni.ContainsKey(nMese) AndAlso calcoloOrario_EnergiaCaptata(nMese)(nGiorno) > calcoloOrario_CaricoElettricoPartiComuni(nMese)(nGiorno) Then
                            val = calcoloOrario_CaricoElettricoPartiComuni(nMese)(nGiorno)
                        Else
                            val = calcoloOrario_EnergiaCaptata(nMese)(nGiorno)
                        End If

                    End If
                    calcoloOrario_Autoconsumo(nMese).Add(val)

                Next
            Next

            calcoloOrario_Accumulabile = New Dictionary(Of Integer, List(Of Double))
            For nMese As Integer = 1 To 12
                calcoloOrario_Accumulabile.Add(nMese, New List(Of Double))
                For nGiorno As Integer = 0 To 23

                    Dim val As Double = 0

                    ' The storable surplus is the production left after direct self-consumption,
                    ' never below 0.
                    If calcoloOrario_EnergiaCaptata.ContainsKey(nMese) AndAlso calcoloOrario_EnergiaCaptata(nMese)(nGiorno) > 0 Then
                        val = Math.Max(0, calcoloOrario_EnergiaCaptata(nMese)(nGiorno) - calcoloOrario_Autoconsumo(nMese)(nGiorno))
                    End If

                    calcoloOrario_Accumulabile(nMese).Add(val)

                Next
            Next

            ' Every month starts at 0, so plants that are not storage keep no shifted energy.
            calcoloOrario_AutoconsumoSfasato_Giornaliero = New Dictionary(Of Integer, Double)
            For nMese As Integer = 1 To 12
                calcoloOrario_AutoconsumoSfasato_Giornaliero.Add(nMese, 0)
            Next

            ' In realtà è un valore ESTERNO, che viene calcolato poi in COD.
            If Me.TipoImpianto = E_TIPO_IMPIANTO.Storage Then


                For nMese As Integer = 1 To 12

                    ' The daily storage cap is capacity × number of units × efficiency percentage
                    ' × 1000. For example, 5 × 2 × 90 / 100 × 1000 = 9000.
                    Dim _val As Double = (Me.Accumulo.Capacita * Me.Accumulo.Numero * Me.Accumulo.Efficienza / 100) * 1000

                    ' Shifted energy is the smallest of three values: the storage cap, the day's
                    ' surplus, and the common load not already covered directly. For example, a
                    ' cap of 9000, a surplus of 6000 and 4000 uncovered gives 4000.
                    Dim _valEnergiaCapt As Double = Math.Min(Me.calcoloOrario_Accumulabile_Giornaliera(nMese), Me.calcoloOrario_CaricoElettricoPartiComuni_Giornaliera(nMese) - Me.calcoloOrario_Autoconsumo_Giornaliera(nMese))

                    Me.calcoloOrario_AutoconsumoSfasato_Giornaliero(nMese) = Math.Min(_val, _valEnergiaCapt)

                Next
            End If

            ' Shared energy per hour is the total load capped by production, minus the direct and
            ' storage-shifted self-consumption, floored at 0. It therefore depends on the storage
            ' values computed above.
            calcoloOrario_EnergiaCondivisa = New Dictionary(Of Integer, List(Of Double))
            For nMese As Integer = 1 To 12
                calcoloOrario_EnergiaCondivisa.Add(nMese, New List(Of Double))

                For nGiorno As Integer = 0 To 23

                    Dim val As Double = 0

                    If calcoloOrario_EnergiaCaptata.ContainsKey(nMese) AndAlso calcoloOrario_EnergiaCaptata(nMese)(nGiorno) > 0 Then
                        val = Math.Min(Me.calcoloOrario_CaricoElettrico(nMese, nGiorno), calcoloOrario_EnergiaCaptata(nMese)(nGiorno))
                        val -= calcoloOrario_Autoconsumo(nMese)(nGiorno) + Me.calcoloOrario_AutoconsumoSfasato(nMese, nGiorno)
                        If val < 0 Then val = 0
                    End If
                    calcoloOrario_EnergiaCondivisa(nMese).Add(val)

                Next
            Next

        End Sub
#End Region

#Region "12a CalcolaEnergiaCaptataConvertita"
        ''' <summary>
        ''' Builds monthly converted energy from the obstruction-corrected captured energy. When
        ''' area sizing is on, it also sizes the panels and recomputes the energy with the sized
        ''' area, then removes the auxiliary consumption.
        ''' </summary>
        Private Sub CalcolaEnergiaCaptataConvertita()

            On Error Resume Next

            Dim area As Double

            ' In sizing mode a unit area of 1 is used, so the first pass gives energy per unit
            ' area, which is what CalcolaAreaAutomaticamente divides by.
            If Me.boolCalcolaAreaMinimaNecessaria Then
                area = 1
            Else
                area = AreaTotaleCaptazione
            End If

            ' A zero or negative area exits before the clear, so the previous monthly values stay
            ' in place.
            If area <= 0 Then
                Exit Sub
            End If

            Array.Clear(p_EnergiaCaptataConvertita, 0, 12)

            Dim fpv As Double

            Dim p_Tcel(11) As Double
            Dim p_Pot_max_STC(11) As Double ' Potenza massima erogabile alle condizioni di prova standard
            Dim p_Pot_max_ST_STC(11) As Double 'Potenza massima erogabile
            Dim p_PEE(11) As Double ' PEE MAX
            Dim p_eff_SI(11) As Double

            If Me.boolCalcoloAutomaticoEfficienza Then

                Select Case Me.cmbGradoVentilazione
                    Case E_GRADO_VENTILAZIONE.NON_VENTILATI
                        p_fpv = 0.7
                        p_Stringa_fpv = "Moduli non ventilati"
                    Case E_GRADO_VENTILAZIONE.MODERATAMENTE_VENTILATI
                        p_fpv = 0.75
                        p_Stringa_fpv = "Moduli moderatamente ventilati"
                    Case E_GRADO_VENTILAZIONE.MOLTO_VENTILATI
                        p_fpv = 0.8
                        p_Stringa_fpv = "Moduli molto ventilati o con ventilazione forzata"
                End Select

                ' The automatic factor matches the one in the 24-hour pass: ventilation factor
                ' times panel efficiency, the same for every month.
                fpv = p_fpv * Me.dblEffPannello

                For I As Integer = 0 To 11
                    p_EnergiaCaptataConvertita(I) = p_EnergiaCaptata_TieneConto_Ostruzioni(I) * fpv * area
                Next

            Else
                Dim nDays As Integer

                For I As Integer = 0 To 11

                    nDays = DateTime.DaysInMonth(2010, I + 1)

                    p_Tcel(I) = p_Testerna(I) + (Me.dblNOCT - 20) / 0.8 * p_EnergiaCaptata_TieneConto_Ostruzioni(I) / (nDays * 24)

                    p_Pot_max_STC(I) = 100 - Me.dblVarEffTemp * (p_Tcel(I) - 25)

                    p_PEE(I) = p_Pot_max_STC(I) / 100 * (Me.dblEffInverter / 100) * (1 - Me.AltrePerdite / 100)
                    p_eff_SI(I) = p_PEE(I) * Me.dblEffPannello
                Next I


                ' Calcolo Energia con ora formula


                For I As Integer = 0 To 11
                    ' In manual mode each month uses its own temperature-derated efficiency
                    ' computed in the loop above.
                    p_EnergiaCaptataConvertita(I) = p_EnergiaCaptata_TieneConto_Ostruzioni(I) * p_eff_SI(I) * area
                Next I
            End If

            p_dblAreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO = 0

            ' Area autoCalcolata 
            If Me.boolCalcolaAreaMinimaNecessaria Then
                ' This must follow the unit-area pass, because the sizing reads
                ' p_EnergiaCaptataConvertita as energy per unit area.
                AreaINPUT_o_MinimaNecessaria = CalcolaAreaAutomaticamente()

                If AreaSingoloPannello_DaARCHIVIO <> 0 Then
                    ' The panel count is rounded up. For example, a required 10.3 with panels of
                    ' 1.6 gives 6.44, so 7. With no archive panel area, a single row of the exact
                    ' area is used.
                    numPannelli = Math.Ceiling(AreaINPUT_o_MinimaNecessaria / AreaSingoloPannello_DaARCHIVIO)
                    Pannelli(0).Numero = numPannelli
                    Pannelli(0).Area = AreaSingoloPannello_DaARCHIVIO
                Else
                    numPannelli = 1
                    Pannelli(0).Numero = 1
                    Pannelli(0).Area = AreaINPUT_o_MinimaNecessaria

                End If

                ' Records the area of the rounded panel count, 7 × 1.6 = 11.2 in the example; it
                ' is 0 when there is no archive panel area.
                p_dblAreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO = numPannelli * AreaSingoloPannello_DaARCHIVIO

                ' The energy is recomputed with the required area itself, not with the rounded-up
                ' panel area.
                If Me.boolCalcoloAutomaticoEfficienza Then
                    For I As Integer = 0 To 11
                        p_EnergiaCaptataConvertita(I) = p_EnergiaCaptata_TieneConto_Ostruzioni(I) * fpv * AreaINPUT_o_MinimaNecessaria
                    Next I
                Else
                    For I As Integer = 0 To 11
                        p_EnergiaCaptataConvertita(I) = p_EnergiaCaptata_TieneConto_Ostruzioni(I) * p_eff_SI(I) * AreaINPUT_o_MinimaNecessaria
                    Next I
                End If

            End If

            ' Auxiliary energy for each month (keyed 1–12) is subtracted, and the result is
            ' floored at 0.
            If PotenzaEl_Ausiliari > 0 Then

                For nMese As Integer = 0 To 11
                    p_EnergiaCaptataConvertita(nMese) = p_EnergiaCaptataConvertita(nMese) - WFV_aux_kWh(nMese + 1)
                    If p_EnergiaCaptataConvertita(nMese) < 0 Then
                        p_EnergiaCaptataConvertita(nMese) = 0
                    End If
                Next
            End If

        End Sub
#End Region

#Region "CalcolaAreaAutomaticamente()"
        ''' <summary>
        ''' Returns the area needed so that converted energy reaches the requested share of the
        ''' load. It relies on p_EnergiaCaptataConvertita holding energy per unit area, and a result
        ''' of 0 becomes 1.
        ''' </summary>
        Public Function CalcolaAreaAutomaticamente() As Single

            On Error Resume Next

            Dim RetVal As Single

            ' Ciclo Input

            If boolPercentualeAnnuale Then
                ' In annual mode the area is load × percentage over the annual converted energy.
                ' RetVal starts at 0, so Math.Max keeps the result non-negative.
                RetVal = Math.Max(RetVal, Me.CaricoElettricoAnnuale * (PercAnnuale / 100) / EnergiaCaptataConvertitaAnnuale)
            Else

                RetVal = Single.MinValue


                For I As Integer = 0 To 11
                    If p_EnergiaCaptataConvertita(I) = 0 Then
                        'la soluzione sarebbe brutto da vedere quindi non calcolo nulla in questo caso
                        'con altra linea di cod si impone un'area minima all'utente

                    Else
                        ' In monthly mode the area is the largest month's requirement, so every
                        ' month reaches its own percentage. For example, a load of 300 at 50% over
                        ' 20 per unit area needs 7.5.
                        RetVal = Math.Max(RetVal, p_CaricoMensile(I) * (p_PercMensile(I) / 100) / p_EnergiaCaptataConvertita(I))
                    End If

                Next

                ' Devo verificare se retval è rimasto il valore minimo di single quindi non ho mai successo perchè tutte le conv Capt erano zero
                ' In tl caso metto supporto è 1,  Max amm: da inventare
                If RetVal = Single.MinValue Then
                    RetVal = 0
                End If

            End If

            ' Both a zero result and a monthly run where every month was skipped end up returning
            ' 1.
            If RetVal = 0 Then
                RetVal = 1
            End If

            Return RetVal
        End Function
#End Region

#Region "WPicco"
        Public ReadOnly Property WPicco() As Single
            Get
                ' Peak power is total area × panel efficiency. For example, 10 × 0.15 = 1.5.
                Return AreaTotaleCaptazione * Me.dblEffPannello
            End Get
        End Property

        Public ReadOnly Property WPiccoFila(ByVal nrFila As Integer) As Single
            Get
                Return AreaTotaleFila(nrFila) * Me.dblEffPannello
            End Get
        End Property
#End Region

#Region "LatitudineStringa"
        Public Function LatitudineStringa() As String

            ' A fractional part below 0.01 shows whole degrees only. Otherwise the fraction is
            ' converted to minutes rounded to an integer, so 45.5 gives 45° 30'.
            If Math.Abs(Latitudine_Sessagesimale - Math.Floor(Latitudine_Sessagesimale)) < 0.01 Then
                LatitudineStringa = CStr(Math.Floor(Latitudine_Sessagesimale)) & "° "
            Else

                LatitudineStringa = CStr(Math.Floor(Latitudine_Sessagesimale)) & "° " & Format((Latitudine_Sessagesimale - Math.Floor(Latitudine_Sessagesimale)) * 60, "0") & "'"
            End If
        End Function
#End Region

#Region "getCollettoreStandard"
        ''' <summary>
        ''' Maps a standard panel type to its display name and nominal efficiency as a fraction. An
        ''' id that matches no case leaves both ByRef arguments unchanged.
        ''' </summary>
        Public Shared Sub getCollettoreStandard(ByVal _id As Integer, ByRef _nome As String, ByRef _efficienza As Double)
            Select Case _id
                Case E_TIPO_COLLETTORE_TERMICO.Silicio_monocristallino
                    _nome = "Silicio monocristallino"
                    _efficienza = 0.15
                Case E_TIPO_COLLETTORE_TERMICO.Silicio_policristallino
                    _nome = "Silicio policristallino"
                    _efficienza = 0.13
                Case E_TIPO_COLLETTORE_TERMICO.Film_sottile_di_silicio_amorfo
                    _nome = "Film sottile di silicio amorfo"
                    _efficienza = 0.06
                Case E_TIPO_COLLETTORE_TERMICO.Altri_strati_di_film_sottile
                    _nome = "Altri strati di film sottile"
                    _efficienza = 0.035
                Case E_TIPO_COLLETTORE_TERMICO.Film_sottile_Copper_Indium_Gallium_Diselenide
                    _nome = "Film sottile Copper-Indium-Gallium-Diselenide"
                    _efficienza = 0.105
                Case E_TIPO_COLLETTORE_TERMICO.Film_sottile_di_Telluro_di_Cadmio
                    _nome = "Film sottile di telluro di cadmio (CdTe)"
                    _efficienza = 0.095

            End Select
        End Sub
#End Region

#Region "CaricaDati_PannelloSolare_STANDARD"
        ''' <summary>
        ''' Resets the descriptive fields to placeholders. An id of zero or less marks the panel as
        ''' coming from the archive and leaves the efficiency untouched, while a positive id loads
        ''' the standard name and efficiency.
        ''' </summary>
        Public Sub CaricaDati_PannelloSolare_STANDARD(ByVal _IDCollettore As Integer)

            On Error Resume Next

            Me.IdCollettore = _IDCollettore

            Depliant = ""
            Marca = "-"
            Modello = "-"
            Descrizione = "-"

            Me.Collettore_DaArchivio = Me.IdCollettore <= 0

            If Me.IdCollettore > 0 Then
                getCollettoreStandard(Me.IdCollettore, Me.NomeCollettore, Me.dblEffPannello)

            End If

        End Sub
#End Region

#Region "RecuperoDatiComune"
        Public Sub RecuperoDatiComune()

            On Error Resume Next

            ' An empty or missing database path exits before anything is cleared, so the previous
            ' monthly climate data stays.
            If p_nomeDBPerComune = "" OrElse Not (File.Exists(p_nomeDBPerComune)) Then
                Exit Sub
            End If

            ' Loads the municipality by its normalised name from the configured file and delegates
            ' to the overload taking a Comune.
            Dim oComune As New Comune
            oComune.RetrieveFromDb(ControlliStringhe.controlloStringaDaRegistrare(p_Comune, False), p_nomeDBPerComune, Nothing)
            RecuperoDatiComune(oComune)
            oComune = Nothing

        End Sub

        Public Sub RecuperoDatiComune(ByVal Comune As Comune)

            On Error Resume Next

            ' The four monthly arrays are cleared before the null check, so a missing Comune
            ' leaves them all at 0.
            Array.Clear(p_Hdiffusa_kWh, 0, 12)
            Array.Clear(p_Hdiretta_kWh, 0, 12)
            Array.Clear(p_Hdiffusa_piu_diretta_kWh, 0, 12)
            Array.Clear(p_Testerna, 0, 12)

            If Comune Is Nothing Then
                Exit Sub
            End If

            Latitudine_Sessagesimale = Comune.Latitudine_sessagesimale

            For I As Short = 0 To 11

                ' Irradiation is divided by 3.6, the MJ-to-kWh ratio, and the diffuse and direct
                ' parts are summed into a total.
                p_Hdiffusa_kWh(I) = Comune.Irradiazione_Diffusa_H_2013(I) / 3.6
                p_Hdiretta_kWh(I) = Comune.Irradiazione_Diretta_H_2013(I) / 3.6

                p_Hdiffusa_piu_diretta_kWh(I) = p_Hdiffusa_kWh(I) + p_Hdiretta_kWh(I)
                p_Testerna(I) = Comune.Temperatura_MediaMensile_2013(I)
            Next

        End Sub
#End Region

#Region "settaUm()"
        Public Sub settaUm()

            ' The coefficient is 1/3.6 for kWh and 1 for MJ. Any other unit string keeps the
            ' previous coefficient while the label still changes.
            testo_Um = Strumenti.Formattazione.UMEnergia

            Select Case Strumenti.Formattazione.UMEnergia

                Case "kWh"
                    coeff_Um = 1 / 3.6

                Case "MJ"
                    coeff_Um = 1

            End Select

        End Sub
#End Region

#Region "SettaCella"
        Private Sub SettaCella(ByRef Worksheet As Syncfusion.XlsIO.IWorksheet, ByVal nCol As Integer, ByVal nRiga As Integer, ByVal value As Object)
            ' Delegates the cell write unchanged to ExcelSheet.SettaCella.
            ExcelSheet.SettaCella(Worksheet, nCol, nRiga, value)
        End Sub
#End Region

    End Class

End Namespace
