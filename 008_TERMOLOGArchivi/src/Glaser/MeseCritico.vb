' Finds the critical month of a heating season from October to April for a Glaser condensation
' check, using one of four calculation methods. The caller first sets TipoCalcolo, which allocates
' a seven-row value table sized for that method. The caller then fills each month's inputs through
' the matching Inserisci method and finally calls CalcolaRisultati. That call dispatches to the
' private routine for the chosen method, which derives the remaining columns row by row using the
' saturation-pressure and temperature conversion functions. CercaMeseCritico then picks the row
' with the largest temperature-gradient ratio, and the results are read back through TabellaValori
' and MeseCritico_Renamed.
Namespace Glaser

    'Classe identificante il mese critico
    Public Class MeseCritico
        ''' <summary>
        ''' Gas constant of water vapour in J/(kg·K): multiplying it by a vapour concentration in
        ''' kg/m³ and an absolute temperature in K gives a vapour pressure in Pa.
        ''' </summary>
        Private Const Rv As Double = 462
        ''' <summary>
        ''' Holds -1 until a method is chosen, and CalcolaRisultati refuses to run while it does.
        ''' </summary>
        Private m_TipoCalcolo As TipologiaCalcolo
        ''' <summary>
        ''' Rows 0 to 6 are October to April, matching the Mesi values, and the column layout
        ''' depends on the method. Only the TipoCalcolo setter allocates it, so it is Nothing until
        ''' that setter runs.
        ''' </summary>
        Private m_TabellaValori(,) As Double
        ''' <summary>
        ''' Written only by CercaMeseCritico, so before the first calculation it holds the enum
        ''' default, ottobre.
        ''' </summary>
        Private m_MeseCritico As Mesi
        ''' <summary>
        ''' Receives the settings forwarded by TipoParametro and TipoInterpolazione and supplies the
        ''' pressure delta for the concentration-class method.
        ''' </summary>
        Private m_ClassiConcentrazione As ClassiConcentrazione
        ''' <summary>
        ''' Because it is public it can be called again; doing so resets the method marker and
        ''' replaces the helper object, which drops its parameter and interpolation settings, but
        ''' leaves the table untouched.
        ''' </summary>
        Public Sub Class_Initialize_Renamed()
            ' Assigns the field directly instead of going through the property, so no table is
            ' allocated here.
            Me.m_TipoCalcolo = CType(-1, TipologiaCalcolo)
            Me.m_ClassiConcentrazione = New ClassiConcentrazione
            ' -1 marks vapour production and volume as not set; CalcolaRisultati checks for this
            ' exact value in the two air-change methods.
            Me.ProduzioneVapore = -1
            Me.VolumeInterno = -1
        End Sub
        Public Sub New()
            MyBase.New()
            Class_Initialize_Renamed()
        End Sub
        'Specifica il metodo usato nel calcolo
        Public Property TipoCalcolo() As TipologiaCalcolo
            Get
                Return Me.m_TipoCalcolo
            End Get
            Set(ByVal Value As TipologiaCalcolo)
                ' ReDim without Preserve allocates a zeroed table, so choosing a method, even the
                ' same one again, discards every value already inserted; it must be set before any
                ' Inserisci call.
                Me.m_TipoCalcolo = Value
                Select Case Value
                    Case TipologiaCalcolo.ClassiConcentrazione
                        ' 7 rows by 9 columns (0 to 8): inputs in 0, 1 and 7, intermediate results
                        ' in 2 to 6 and the gradient ratio in 8.
                        ReDim Me.m_TabellaValori(6, 8)
                    Case TipologiaCalcolo.UmiditaRelativaCostante
                        ' 7 by 7: inputs in 0 to 2, results in 3 to 5 and the ratio in 6.
                        ReDim Me.m_TabellaValori(6, 6)
                    Case TipologiaCalcolo.RicambioAriaCostante
                        ' 7 by 10: inputs in 0, 1, 3 and 8, results in 2 and 4 to 7, and the ratio
                        ' in 9.
                        ReDim Me.m_TabellaValori(6, 9)
                    Case TipologiaCalcolo.RicambioAriaVariabile
                        ' Same shape as the constant-rate method, but here column 3 is computed by
                        ' CalcolaRicambioAriaVariabile instead of being supplied by the caller.
                        ReDim Me.m_TabellaValori(6, 9)
                End Select
            End Set
        End Property
        'Ritorna la matrice con i valori
        Public ReadOnly Property TabellaValori() As Double(,)
            Get
                ' Returns the array reference itself, so writes by a caller change the table used
                ' by later calculations; it is Nothing until TipoCalcolo has been set.
                Return Me.m_TabellaValori
            End Get
        End Property
        'Mese critico del ciclo di Glaser
        Public ReadOnly Property MeseCritico_Renamed() As Mesi
            Get
                ' Meaningful only after CalcolaRisultati, and it is not cleared when the method or
                ' the inputs change.
                Return Me.m_MeseCritico
            End Get
        End Property
        'Produzione di vapore [kg/h]
        Public Property ProduzioneVapore As Double
        'Volume interno [mc]
        Public Property VolumeInterno As Double
        'Imposta modalità
        Public Property TipoParametro() As TipologiaParametro
            Get
                ' Converts by underlying integer value, so the members of this enum and the
                ' helper's enum must stay in the same order.
                Return CType(Me.m_ClassiConcentrazione.TipoParametro, TipologiaParametro)
            End Get
            Set(ByVal Value As TipologiaParametro)
                Me.m_ClassiConcentrazione.TipoParametro = CType(Value, ClassiConcentrazione.TipologiaParametro)
            End Set
        End Property
        'Tipo di interpolazione 
        Public Property TipoInterpolazione() As TipologiaInterpolazione
            Get
                ' Uses the same value-based conversion, so Tipo1 to Tipo4 map by position onto the
                ' helper's enum.
                Return CType(Me.m_ClassiConcentrazione.TipoInterpolazione, TipologiaInterpolazione)
            End Get
            Set(ByVal Value As TipologiaInterpolazione)
                Me.m_ClassiConcentrazione.TipoInterpolazione = CType(Value, ClassiConcentrazione.TipologiaInterpolazione)
            End Set
        End Property
        'Inserisce i valori per le classi di concentrazione
        Public Sub InserisciValoriClassiConcentrazione(ByVal Mese As Mesi, ByVal TemperaturaEsterna As Double, ByVal TemperaturaInterna As Double, ByVal UmiditaRelativaEsterna As Double)
            ' Because ottobre is 0, this accepts only values 0 to 6 and rejects May to September
            ' as well as any out-of-range cast value.
            If Mese < Mesi.ottobre Or Mese > Mesi.aprile Then
                Err.Raise(MeseCriticoError.MeseCriticoMeseNonValido, "MeseCritico::InserisciValoriClassiConcentrazione", My.Resources.Il_mese_deve_essere_compreso_t)
            End If
            ' Only the humidity is range-checked, as a percentage from 0 to 100; temperatures are
            ' stored as given.
            If UmiditaRelativaEsterna < 0.0! Or UmiditaRelativaEsterna > 100.0! Then Err.Raise(MeseCriticoError.MeseCriticoParametroNonValido, "MeseCritico::InserisciValoriClassiConcentrazione", My.Resources.I_parametri_caratterizzanti_gr)
            ' Each case writes the row whose index equals the month's enum value. Columns 0, 1 and
            ' 7 follow the concentration-class layout, so TipoCalcolo must already be
            ' ClassiConcentrazione.
            Select Case Mese
                Case Mesi.ottobre
                    Me.m_TabellaValori(0, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(0, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(0, 7) = TemperaturaInterna
                Case Mesi.novembre
                    Me.m_TabellaValori(1, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(1, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(1, 7) = TemperaturaInterna
                Case Mesi.dicembre
                    Me.m_TabellaValori(2, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(2, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(2, 7) = TemperaturaInterna
                Case Mesi.gennaio
                    Me.m_TabellaValori(3, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(3, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(3, 7) = TemperaturaInterna
                Case Mesi.febbraio
                    Me.m_TabellaValori(4, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(4, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(4, 7) = TemperaturaInterna
                Case Mesi.marzo
                    Me.m_TabellaValori(5, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(5, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(5, 7) = TemperaturaInterna
                Case Mesi.aprile
                    Me.m_TabellaValori(6, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(6, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(6, 7) = TemperaturaInterna
            End Select
        End Sub
        'Inserisce i valori per la presenza di un impianto di umidificazione con umidità relativa controllata
        Public Sub InserisciValoriUmiditaRelativaCostante(ByVal Mese As Mesi, ByVal TemperaturaEsterna As Double, ByVal TemperaturaInterna As Double, ByRef UmiditaRelativaInterna As Double)
            If Mese < Mesi.ottobre Or Mese > Mesi.aprile Then Err.Raise(MeseCriticoError.MeseCriticoMeseNonValido, "MeseCritico::InserisciValoriUmiditaRelativaCostante", My.Resources.Il_mese_deve_essere_compreso_t)
            ' Here the internal humidity is checked, because this method takes no external
            ' humidity.
            If UmiditaRelativaInterna < 0.0! Or UmiditaRelativaInterna > 100.0! Then Err.Raise(MeseCriticoError.MeseCriticoParametroNonValido, "MeseCritico::InserisciValoriUmiditaRelativaCostante", My.Resources.I_parametri_caratterizzanti_gr0)
            ' Stores external temperature, internal temperature and internal humidity in columns 0
            ' to 2, which is the layout CalcolaUmiditaRelativaCostante reads.
            Select Case Mese
                Case Mesi.ottobre
                    Me.m_TabellaValori(0, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(0, 1) = TemperaturaInterna
                    Me.m_TabellaValori(0, 2) = UmiditaRelativaInterna
                Case Mesi.novembre
                    Me.m_TabellaValori(1, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(1, 1) = TemperaturaInterna
                    Me.m_TabellaValori(1, 2) = UmiditaRelativaInterna
                Case Mesi.dicembre
                    Me.m_TabellaValori(2, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(2, 1) = TemperaturaInterna
                    Me.m_TabellaValori(2, 2) = UmiditaRelativaInterna
                Case Mesi.gennaio
                    Me.m_TabellaValori(3, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(3, 1) = TemperaturaInterna
                    Me.m_TabellaValori(3, 2) = UmiditaRelativaInterna
                Case Mesi.febbraio
                    Me.m_TabellaValori(4, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(4, 1) = TemperaturaInterna
                    Me.m_TabellaValori(4, 2) = UmiditaRelativaInterna
                Case Mesi.marzo
                    Me.m_TabellaValori(5, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(5, 1) = TemperaturaInterna
                    Me.m_TabellaValori(5, 2) = UmiditaRelativaInterna
                Case Mesi.aprile
                    Me.m_TabellaValori(6, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(6, 1) = TemperaturaInterna
                    Me.m_TabellaValori(6, 2) = UmiditaRelativaInterna
            End Select
        End Sub
        'Inserisce i valori per la presenza di un impianto di umidificazione per impianti a ricambio d'aria costante
        Public Sub InserisciValoriRicambioAriaCostante(ByVal Mese As Mesi, ByVal TemperaturaEsterna As Double, ByVal TemperaturaInterna As Double, _
                                              ByVal UmiditaRelativaEsterna As Double, ByVal RinnovoAria As Double)

            If Mese < Mesi.ottobre Or Mese > Mesi.aprile Then Err.Raise(MeseCriticoError.MeseCriticoMeseNonValido, "MeseCritico::InserisciValoriRicambioAriaCostante", My.Resources.Il_mese_deve_essere_compreso_t)
            ' A zero air-change rate passes this check, and CalcolaRicambioAriaCostante then
            ' treats the resulting infinite or NaN concentration as 0.
            If UmiditaRelativaEsterna < 0.0! Or UmiditaRelativaEsterna > 100.0! Or RinnovoAria < 0.0! Then Err.Raise(MeseCriticoError.MeseCriticoParametroNonValido, "MeseCritico::InserisciValoriUmiditaRelativaCostante", My.Resources.I_parametri_caratterizzanti_gr0)
            ' The air-change rate goes to column 3 and the internal temperature to column 8,
            ' leaving columns 2 and 4 to 7 for results.
            Select Case Mese
                Case Mesi.ottobre
                    Me.m_TabellaValori(0, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(0, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(0, 3) = RinnovoAria
                    Me.m_TabellaValori(0, 8) = TemperaturaInterna
                Case Mesi.novembre
                    Me.m_TabellaValori(1, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(1, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(1, 3) = RinnovoAria
                    Me.m_TabellaValori(1, 8) = TemperaturaInterna
                Case Mesi.dicembre
                    Me.m_TabellaValori(2, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(2, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(2, 3) = RinnovoAria
                    Me.m_TabellaValori(2, 8) = TemperaturaInterna
                Case Mesi.gennaio
                    Me.m_TabellaValori(3, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(3, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(3, 3) = RinnovoAria
                    Me.m_TabellaValori(3, 8) = TemperaturaInterna
                Case Mesi.febbraio
                    Me.m_TabellaValori(4, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(4, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(4, 3) = RinnovoAria
                    Me.m_TabellaValori(4, 8) = TemperaturaInterna
                Case Mesi.marzo
                    Me.m_TabellaValori(5, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(5, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(5, 3) = RinnovoAria
                    Me.m_TabellaValori(5, 8) = TemperaturaInterna
                Case Mesi.aprile
                    Me.m_TabellaValori(6, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(6, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(6, 3) = RinnovoAria
                    Me.m_TabellaValori(6, 8) = TemperaturaInterna
            End Select
        End Sub
        'Inserisce i valori per la presenza di un impianto di umidificazione per impianti a ricambio d'aria variabile
        Public Sub InserisciValoriRicambioAriaVariabile(ByVal Mese As Mesi, ByVal TemperaturaEsterna As Double, ByVal TemperaturaInterna As Double, _
                                              ByVal UmiditaRelativaEsterna As Double)

            If Mese < Mesi.ottobre Or Mese > Mesi.aprile Then Err.Raise(MeseCriticoError.MeseCriticoMeseNonValido, "MeseCritico::InserisciValoriRicambioAriaVariabile", My.Resources.Il_mese_deve_essere_compreso_t)
            ' No air-change rate is taken here, because the calculation derives it from the
            ' external temperature.
            If UmiditaRelativaEsterna < 0.0! Or UmiditaRelativaEsterna > 100.0! Then Err.Raise(MeseCriticoError.MeseCriticoParametroNonValido, "MeseCritico::InserisciValoriUmiditaRelativaCostante", My.Resources.I_parametri_caratterizzanti_gr0)
            ' Uses the same columns as the constant-rate method; column 3 is left for the
            ' calculation to overwrite.
            Select Case Mese
                Case Mesi.ottobre
                    Me.m_TabellaValori(0, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(0, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(0, 8) = TemperaturaInterna
                Case Mesi.novembre
                    Me.m_TabellaValori(1, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(1, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(1, 8) = TemperaturaInterna
                Case Mesi.dicembre
                    Me.m_TabellaValori(2, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(2, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(2, 8) = TemperaturaInterna
                Case Mesi.gennaio
                    Me.m_TabellaValori(3, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(3, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(3, 8) = TemperaturaInterna
                Case Mesi.febbraio
                    Me.m_TabellaValori(4, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(4, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(4, 8) = TemperaturaInterna
                Case Mesi.marzo
                    Me.m_TabellaValori(5, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(5, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(5, 8) = TemperaturaInterna
                Case Mesi.aprile
                    Me.m_TabellaValori(6, 0) = TemperaturaEsterna
                    Me.m_TabellaValori(6, 1) = UmiditaRelativaEsterna
                    Me.m_TabellaValori(6, 8) = TemperaturaInterna
            End Select
        End Sub
        'Calcola il mese critico
        Public Sub CalcolaRisultati()
            ' The method must be chosen first. Comparing with -1 distinguishes "not set" from the
            ' first enum member, which is 0.
            If Me.m_TipoCalcolo = CType(-1, TipologiaCalcolo) Then Err.Raise(MeseCriticoError.MeseCriticoTipoCalcoloNonInizializzato, "MeseCritico::CalcolaRisultati", My.Resources.E_necessario_impostare_il_tipo)
            ' Only the two air-change methods need vapour production and volume, and only the
            ' exact -1 default is rejected, so any other value, including zero, goes through.
            If (Me.m_TipoCalcolo = TipologiaCalcolo.RicambioAriaCostante Or Me.m_TipoCalcolo = TipologiaCalcolo.RicambioAriaVariabile) And _
               (Me.ProduzioneVapore = -1 Or Me.VolumeInterno = -1) Then Err.Raise(MeseCriticoError.MeseCriticoParametroNonValido, "MeseCritico::CalcolaRisultati", My.Resources.I_parametri_caratterizzanti_gr0)
            'Calcola i risultati secondo il metodo prescelto
            Select Case Me.m_TipoCalcolo
                ' Each routine fills the result columns of all seven rows in place, and a row
                ' never filled by an Inserisci call is computed from zeros.
                Case TipologiaCalcolo.UmiditaRelativaCostante
                    Me.CalcolaUmiditaRelativaCostante()
                Case TipologiaCalcolo.ClassiConcentrazione
                    Me.CalcolaClassiConcentrazione()
                Case TipologiaCalcolo.RicambioAriaCostante
                    Me.CalcolaRicambioAriaCostante()
                Case TipologiaCalcolo.RicambioAriaVariabile
                    Me.CalcolaRicambioAriaVariabile()
            End Select
            ' Must run after the dispatch because it reads the ratio column that the routine has
            ' just written.
            Me.CercaMeseCritico()
        End Sub
        'Calcola i risultati per impianti dotati dotati di impianti di umidificazione/dumidificazione con classi di concentrazione
        Private Sub CalcolaClassiConcentrazione()
            Dim Indice As Short
            ' For each month, the saturation pressure at the external temperature times the
            ' external humidity gives the external vapour pressure. Adding the helper's delta for
            ' that temperature gives the internal vapour pressure, and dividing by 0.8 gives the
            ' saturation pressure at which that vapour would be at 80% humidity.
            ' CalcolaTemperatura converts that pressure into the temperature stored in column 6.
            For Indice = 0 To 6
                'Pressione di saturazione [Pa]
                Me.m_TabellaValori(Indice, 2) = CalcolaPressioneSaturazione(Me.m_TabellaValori(Indice, 0)) * (Me.m_TabellaValori(Indice, 1) / 100)
                'Delta pressione parziale [Pa]
                Me.m_TabellaValori(Indice, 3) = Me.m_ClassiConcentrazione.CalcolaDelta(Me.m_TabellaValori(Indice, 0))
                'Pressione parziale all'interno [Pa]
                Me.m_TabellaValori(Indice, 4) = Me.m_TabellaValori(Indice, 2) + Me.m_TabellaValori(Indice, 3)
                'Pressione di saturazione sulla superficie interna [Pa]
                Me.m_TabellaValori(Indice, 5) = Me.m_TabellaValori(Indice, 4) / 0.8
                'Temperatura media del mese [°C]
                Me.m_TabellaValori(Indice, 6) = CalcolaTemperatura(Me.m_TabellaValori(Indice, 5))
                'Rapporto gradiente termico
                If Me.m_TabellaValori(Indice, 7) - Me.m_TabellaValori(Indice, 0) = 0.0! Then
                    ' Equal internal and external temperatures would divide by zero, so the ratio
                    ' becomes 0, which CercaMeseCritico never prefers over a positive ratio.
                    Me.m_TabellaValori(Indice, 8) = 0.0!
                Else
                    ' The ratio places the column 6 temperature between external (0) and internal
                    ' (1); for example, Te = 0, Ti = 20 and a column 6 value of 14 give 0.7.
                    Me.m_TabellaValori(Indice, 8) = (Me.m_TabellaValori(Indice, 6) - Me.m_TabellaValori(Indice, 0)) / _
                                               (Me.m_TabellaValori(Indice, 7) - Me.m_TabellaValori(Indice, 0))
                End If
            Next Indice
        End Sub
        'Calcola (metodo dell'umidità relativa costante)
        Private Sub CalcolaUmiditaRelativaCostante()
            Dim Indice As Short
            ' Internal humidity is raised by 5 points before use, and the ratio has no
            ' zero-difference branch. Example: Ti = 20 and 50% give 2337 × 0.55 ≈ 1285 Pa, divided
            ' by 0.8 ≈ 1607 Pa, which converts to about 14.1 °C, so with Te = 0 the ratio is about
            ' 0.70.
            For Indice = 0 To 6
                'Pressione parziale [Pa]
                Me.m_TabellaValori(Indice, 3) = CalcolaPressioneSaturazione(Me.m_TabellaValori(Indice, 1)) * (Me.m_TabellaValori(Indice, 2) / 100 + 0.05)
                'Pressione di saturazione [Pa]
                Me.m_TabellaValori(Indice, 4) = Me.m_TabellaValori(Indice, 3) / 0.8
                'Temperatura media del mese [°C]
                Me.m_TabellaValori(Indice, 5) = CalcolaTemperatura(Me.m_TabellaValori(Indice, 4))
                'Rapporto gradiente termico
                Me.m_TabellaValori(Indice, 6) = (Me.m_TabellaValori(Indice, 5) - Me.m_TabellaValori(Indice, 0)) / _
                                                (Me.m_TabellaValori(Indice, 1) - Me.m_TabellaValori(Indice, 0))
            Next Indice
        End Sub
        'Calcola il mese critico per impianti a ricambio d'aria costante
        Private Sub CalcolaRicambioAriaCostante()
            ' Creditore holds vapour production divided by ventilation flow, which is a
            ' concentration in kg/m³ when production is in kg/h and the rate is in air changes per
            ' hour.
            Dim Indice As Short, Creditore As Double
            ' Example: production 0.5, volume 250 and rate 0.5 give 0.5/(0.5·250) = 0.004. With Te
            ' = 0 and Ti = 20, the mean is 10 °C = 283.15 K, and the delta is 0.004 × 462 × 283.15
            ' ≈ 523 Pa, which is added to the external vapour pressure.
            For Indice = 0 To 6
                'Pressione di saturazione in [Pa]
                Me.m_TabellaValori(Indice, 2) = CalcolaPressioneSaturazione(Me.m_TabellaValori(Indice, 0)) * _
                                                (Me.m_TabellaValori(Indice, 1) / 100)
                'Portata d'aria Lc ®τ
                Creditore = Me.ProduzioneVapore / (Me.m_TabellaValori(Indice, 3) * Me.VolumeInterno)
                ' A zero rate or volume makes the division infinite, or NaN when production is
                ' also zero; both cases count as no added vapour, so the internal pressure equals
                ' the external one.
                If Double.IsInfinity(Creditore) Then Creditore = 0.0
                If Double.IsNaN(Creditore) Then Creditore = 0.0
                'Delta pressione parziale [Pa]
                Me.m_TabellaValori(Indice, 4) = Creditore * Rv * _
                                                ((Me.m_TabellaValori(Indice, 8) + Me.m_TabellaValori(Indice, 0)) / 2 + 273.15)
                'Pressione parziale in Pa
                Me.m_TabellaValori(Indice, 5) = Me.m_TabellaValori(Indice, 4) + Me.m_TabellaValori(Indice, 2)
                'Pressione di saturazione in Pa
                Me.m_TabellaValori(Indice, 6) = Me.m_TabellaValori(Indice, 5) / 0.8
                'Temperatura in °C
                Me.m_TabellaValori(Indice, 7) = CalcolaTemperatura(Me.m_TabellaValori(Indice, 6))
                'Rapporto gradiente termico
                If Me.m_TabellaValori(Indice, 8) - Me.m_TabellaValori(Indice, 0) = 0.0! Then
                    ' Equal temperatures would divide by zero, so the ratio is 0 and this month
                    ' cannot be chosen over one with a positive ratio.
                    Me.m_TabellaValori(Indice, 9) = 0.0!
                Else
                    ' Computes the same ratio as the other methods, using the temperature in
                    ' column 7 and the internal temperature in column 8.
                    Me.m_TabellaValori(Indice, 9) = (Me.m_TabellaValori(Indice, 7) - Me.m_TabellaValori(Indice, 0)) / _
                                                    (Me.m_TabellaValori(Indice, 8) - Me.m_TabellaValori(Indice, 0))
                End If
            Next Indice
        End Sub
        'Calcola il mese critico per impianti a ricambio d'aria variabile
        Private Sub CalcolaRicambioAriaVariabile()
            Dim Indice As Short, Creditore As Double
            ' Differs from the constant-rate routine only in column 3, which is overwritten with
            ' 0.2 + 0.04·Te before use; for example, Te = 5 gives 0.4 and Te = 0 gives 0.2.
            For Indice = 0 To 6
                'Pressione di saturazione in [Pa]
                Me.m_TabellaValori(Indice, 2) = CalcolaPressioneSaturazione(Me.m_TabellaValori(Indice, 0)) * _
                                                (Me.m_TabellaValori(Indice, 1) / 100)
                'Portata d'aria ricambi
                Me.m_TabellaValori(Indice, 3) = 0.2 + 0.04 * Me.m_TabellaValori(Indice, 0)
                'Portata d'aria Lc ®τ
                Creditore = Me.ProduzioneVapore / (Me.m_TabellaValori(Indice, 3) * Me.VolumeInterno)
                ' An infinite or NaN concentration counts as no added vapour, as in the
                ' constant-rate method.
                If Double.IsInfinity(Creditore) Then Creditore = 0.0
                If Double.IsNaN(Creditore) Then Creditore = 0.0
                'Delta pressione parziale [Pa]
                Me.m_TabellaValori(Indice, 4) = Creditore * Rv * _
                                                ((Me.m_TabellaValori(Indice, 8) + Me.m_TabellaValori(Indice, 0)) / 2 + 273.15)
                'Pressione parziale in Pa
                Me.m_TabellaValori(Indice, 5) = Me.m_TabellaValori(Indice, 4) + Me.m_TabellaValori(Indice, 2)
                'Pressione di saturazione in Pa
                Me.m_TabellaValori(Indice, 6) = Me.m_TabellaValori(Indice, 5) / 0.8
                'Temperatura in °C
                Me.m_TabellaValori(Indice, 7) = CalcolaTemperatura(Me.m_TabellaValori(Indice, 6))
                'Rapporto gradiente termico
                If Me.m_TabellaValori(Indice, 8) - Me.m_TabellaValori(Indice, 0) = 0.0! Then
                    ' Equal temperatures give a ratio of 0 to avoid dividing by zero.
                    Me.m_TabellaValori(Indice, 9) = 0.0!
                Else
                    Me.m_TabellaValori(Indice, 9) = (Me.m_TabellaValori(Indice, 7) - Me.m_TabellaValori(Indice, 0)) / _
                                                    (Me.m_TabellaValori(Indice, 8) - Me.m_TabellaValori(Indice, 0))
                End If
            Next Indice
        End Sub
        'Calcola la pressione di saturazione su di una superficie omogenea
        Private Shared Function CalcolaPressioneSaturazione(ByVal Temperatura As Double) As Double
            Dim Risultato As Double
            ' Uses an exponential formula with separate constants at or above 0 °C and below it.
            ' Both branches give 610.5 Pa at 0 °C, so the curve is continuous; for example, 20 °C
            ' gives 610.5·exp(17.269·20/257.3) ≈ 2337 Pa.
            If Temperatura >= 0.0 Then
                'Formula UNI EN ISO 13788:2007 prospetto 1A
                Risultato = 610.5 * Math.Exp(17.269 * Temperatura / (237.3 + Temperatura))
            Else
                'Formula UNI EN ISO 13788:2007 prospetto 1B
                Risultato = 610.5 * Math.Exp(21.875 * Temperatura / (265.5 + Temperatura))
            End If
            ' Any NaN or infinite result, such as an overflowing exponent would produce, is
            ' returned as 0, so callers never receive a non-finite pressure.
            If Double.IsNaN(Risultato) Then Risultato = 0.0
            If Double.IsInfinity(Risultato) Then Risultato = 0.0
            Return Risultato
        End Function
        'Calcola la temperatura dalla pressione di saturazione
        Private Shared Function CalcolaTemperatura(ByVal PressioneSaturazione As Double) As Double
            Dim Risultato As Double
            ' Inverts the formula above. The branch switch at 610.5 Pa matches the 0 °C switch, so
            ' higher pressures map to positive temperatures; for example, 2337 Pa gives
            ' ln(2337/610.5) ≈ 1.342 and 237.3·1.342/(17.269 - 1.342) ≈ 20 °C.
            If PressioneSaturazione > 610.5 Then
                Risultato = 237.3 * Math.Log(PressioneSaturazione / 610.5) / (17.269 - Math.Log(PressioneSaturazione / 610.5))
            Else
                Risultato = 265.5 * Math.Log(PressioneSaturazione / 610.5) / (21.875 - Math.Log(PressioneSaturazione / 610.5))
            End If
            ' A zero pressure gives -Infinity divided by Infinity, which is NaN, and a negative
            ' pressure has a NaN logarithm, so non-positive pressures yield 0 °C.
            If Double.IsNaN(Risultato) Then Risultato = 0.0
            If Double.IsInfinity(Risultato) Then Risultato = 0.0
            Return Risultato
        End Function
        ''' <summary>
        ''' Picks the month with the largest gradient ratio from the column that the chosen method
        ''' writes last.
        ''' </summary>
        Private Sub CercaMeseCritico()
            Dim ColonnaValore As Short
            ' Each index is the last column allocated for its method, so it must stay in step with
            ' the ReDim sizes in the TipoCalcolo setter.
            Select Case Me.m_TipoCalcolo
                Case TipologiaCalcolo.ClassiConcentrazione
                    ColonnaValore = 8
                Case TipologiaCalcolo.UmiditaRelativaCostante
                    ColonnaValore = 6
                Case TipologiaCalcolo.RicambioAriaCostante
                    ColonnaValore = 9
                Case TipologiaCalcolo.RicambioAriaVariabile
                    ColonnaValore = 9
            End Select
            'Cerca il mese critico 
            Dim Indice As Short, Massimo As Double, MeseMassimo As Mesi
            MeseMassimo = Mesi.ottobre
            ' Starting from October and 0 means October is returned when no ratio is above zero.
            ' With a strict comparison, a tie keeps the earlier month, and a NaN ratio is never
            ' chosen.
            Massimo = 0
            For Indice = 0 To 6
                If Me.m_TabellaValori(Indice, ColonnaValore) > Massimo Then
                    Massimo = Me.m_TabellaValori(Indice, ColonnaValore)
                    ' The row index equals the enum value because ottobre is 0, so the cast yields
                    ' the matching month.
                    MeseMassimo = CType(Indice, Mesi)
                End If
            Next Indice
            'Imposto i risultati
            Me.m_MeseCritico = MeseMassimo
        End Sub
        'Caratterizzanti il mese critico della condensa superficiale e interstiziale secondo il metodo di Glaser
        Public Enum TipologiaCalcolo
            ''' <summary>
            ''' Values start at 0, which is why -1 serves as the not-set marker for the method.
            ''' </summary>
            ClassiConcentrazione
            UmiditaRelativaCostante
            RicambioAriaCostante
            RicambioAriaVariabile
        End Enum

        'Caratterizzanti il mese critico della condensa superficiale e interstiziale secondo il metodo di Glaser
        Public Enum Mesi
            ''' <summary>
            ''' Starts at October so that the seven months ottobre to aprile take values 0 to 6, the
            ''' table row indexes; the later months are rejected by every Inserisci method.
            ''' </summary>
            ottobre
            novembre
            dicembre
            gennaio
            febbraio
            marzo
            aprile
            maggio
            giugno
            luglio
            agosto
            settembre
        End Enum

        ''' <summary>
        ''' Numbers passed to Err.Raise, which callers see as the number of the raised error.
        ''' </summary>
        Public Enum MeseCriticoError
            MeseCriticoParametroNonValido = 522
            MeseCriticoTipoCalcoloNonInizializzato = 523
            MeseCriticoMeseNonValido = 524
        End Enum

        Public Enum TipologiaParametro
            PressioneParziale
            ConcentrazioneVapore
        End Enum

        Public Enum TipologiaInterpolazione
            Tipo1
            Tipo2
            Tipo3
            Tipo4
        End Enum

    End Class

End Namespace
