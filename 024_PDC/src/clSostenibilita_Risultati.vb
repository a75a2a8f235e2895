''' <summary>
''' Holds the results of a sustainability calculation: twelve-slot monthly arrays of durations,
''' temperatures and energy terms, building surfaces, fuel and CO2 figures, and lists of
''' interventions and generators. The constructor sizes every monthly array to twelve entries, and
''' the read-only totals then sum indexes 0 to 11 of those arrays. Ephnd and Epcnd divide the yearly
''' Qhnd and Qcnd sums by Sutile, and Consumo_CO2 walks the Generatori list. The file also defines a
''' per-month record of day counts and a property bag that describes a single intervention.
''' </summary>
Public Class clSostenibilita_Risultati
    ''' <summary>
    ''' TRif is a single value, while TComune holds one temperature per month.
    ''' </summary>
    Public TRif As Single           'temperatura di riferimento
    Public TComune() As Single      'Temperatura adiacenti_Comune
    Public DurataH() As Single     'giorni/fascia oraria
    Public DurataW() As Single      'giorni/fascia oraria
    Public DurataC() As Single      'giorni/fascia oraria

    Public UmediaOpache As Single
    Public UmediaFinestre As Single
    Public ApportiInterni As Single
    Public Colore As Single
    Public ColoreCopertura As Single

    Public QsolO() As Single
    Public QsolA() As Single
    Public QsolCop() As Single
    Public QtrH() As Single         'perdite trasmissive con temperatura costante
    Public QtrC() As Single         'perdite trasmissive con temperatura variabile
    Public Qgn() As Single
    Public Qapp() As Single
    Public QvH() As Single
    Public QvC() As Single
    Public Qhnd() As Single
    Public Qwnd() As Single
    Public QhndTh() As Single
    Public QwndTh() As Single
    Public Qcnd() As Single


    Public Potenza() As Single
    Public Energia() As Single
    ''' <summary>
    ''' Created empty by the constructor, so it is never Nothing on a new instance.
    ''' </summary>
    Public dct_Sole_per_beta_gamma As Dictionary(Of String, TERMOLOG.Archivi.Solare.clSole)
    Public Sutile As Single
    Public Snecessaria As Single
    Public Sdisponibile As Single
    Public Volume As Single                     'Volume dell'edificio
    Public PareteVentilata_SMedio As Single
    Public PareteVentilata_RiduzioneApporti As Single

    ''-------------------------------------
    Public Interventi As New List(Of clSostenibilita_Intervento)
    Public Property Generatori As New List(Of clSostenibilita_Generatore)
    ''-------------------------------------

    Public supDisp As Single        'superfice disperdente
    Public supIso As Single         'superfice isolata
    Public supVerde As Single       'superfice verde
    Public supVent As Single        'superfice ventilata
    Public supPav As Single         'superfice pavimento
    Public supCop As Single         'superfice copertura
    Public supPar As Single
    Public supAp As Single          'superfice apribile
    Public Consumo_Metano As Single 'Consumo energia primaria
    Public Consumo_GPL As Single    'Consumo energia primaria
    Public Consumo_Gasolio As Single 'Consumo energia primaria
    Public Consumo_Biomassa As Single 'Consumo energia primaria
    Public Consumo_EnEl As Single   'Consumo energia primaria
    Public Consumo_Co2Comb As Single   'Consumo energia primaria
    Public Consumo_Co2Comb_gas As Single 'Consumo energia primaria
    Public Consumo_Co2Comb_bio As Single 'Consumo energia primaria
    Public Consumo_Co2Comb_gpl As Single   'Consumo energia primaria
    Public Consumo_Co2Comb_gasoli As Single   'Consumo energia primaria
    Public Consumo_Co2Enel As Single   'Consumo energia primaria
    Public Consumo_Alberi As Single   'Consumo energia primaria
    Public LitriACS As Single       'Litri di ACS consumati utilizzati per il calcolo del I TIER
    Public produzioneFoto As Single  'energia in kWh prodotta da fotovoltaico
    Public produzioneFoto_DetraiDaEnEl As Single  'energia in kWh prodotta da fotovoltaico da detrarre ai fini del calcolo energetico
    ''' <summary>
    ''' The constructor does not create these five dictionaries, so they stay Nothing until
    ''' something assigns them, and indexing one before that throws.
    ''' </summary>
    Public dizioSerramenti As Dictionary(Of String, clSostenibilita_Intervento)
    Public dizioPareti As Dictionary(Of String, clSostenibilita_Intervento)
    Public dizioPavimenti As Dictionary(Of String, clSostenibilita_Intervento)
    Public dizioSoffitti As Dictionary(Of String, clSostenibilita_Intervento)
    Public dizioCoperture As Dictionary(Of String, clSostenibilita_Intervento)

    ''' <summary>
    ''' ReDim x(11) gives twelve zero-filled elements, indexes 0 to 11, which is the range every
    ''' total property below loops over.
    ''' </summary>
    Public Sub New()
        ReDim TComune(11)
        ReDim Energia(11)
        ReDim DurataH(11)
        ReDim DurataW(11)
        ReDim DurataC(11)
        ReDim QtrH(11)
        ReDim QvH(11)
        ReDim QtrC(11)
        ReDim QvC(11)
        ReDim Qgn(11)
        ReDim QsolO(11)
        ReDim QsolA(11)
        ReDim QsolCop(11)
        ReDim Qapp(11)
        ReDim Qhnd(11)
        ReDim Qwnd(11)
        ReDim Qcnd(11)
        ReDim Potenza(11)
        ReDim QhndTh(11)
        ReDim QwndTh(11)
        dct_Sole_per_beta_gamma = New Dictionary(Of String, TERMOLOG.Archivi.Solare.clSole)
    End Sub

    '==============================================================================
    Public ReadOnly Property Consumo_CO2() As Single
        Get
            ' The sum starts at 0, so an empty Generatori list yields 0.
            Dim totaleCO2 As Single
            For Each g As clSostenibilita_Generatore In Generatori
                totaleCO2 += g.CO2Combustibile
                ' ToLower makes the check case-insensitive; a generator whose fuel is "energia
                ' elettrica" adds only CO2Combustibile, and every other generator also adds its
                ' auxiliary electric CO2.
                If g.Combustibile.ToLower <> "energia elettrica" Then
                    totaleCO2 += g.Co2EnergiaElettricaAux
                End If
            Next
            ' The deduction applies only to a positive value and the result is clamped at zero;
            ' for example, 500 minus 1000 * 0.4332 gives 66.8, while 500 minus 2000 * 0.4332 would
            ' be -366.4 and is returned as 0.
            If produzioneFoto_DetraiDaEnEl > 0 Then
                totaleCO2 -= produzioneFoto_DetraiDaEnEl * 0.4332
                If totaleCO2 < 0 Then totaleCO2 = 0
            End If
            Return totaleCO2
        End Get
    End Property
    ''' <summary>
    ''' Sums the twelve monthly entries; DurataWTot and DurataCTot do the same for DurataW and
    ''' DurataC.
    ''' </summary>
    Public ReadOnly Property DurataHTot() As Single
        Get
            Dim out As Single
            For i As Integer = 0 To 11
                out += DurataH(i)
            Next
            Return out
        End Get
    End Property
    Public ReadOnly Property DurataWTot() As Single
        Get
            Dim out As Single
            For i As Integer = 0 To 11
                out += DurataW(i)
            Next
            Return out
        End Get
    End Property
    Public ReadOnly Property DurataCTot() As Single
        Get
            Dim out As Single
            For i As Integer = 0 To 11
                out += DurataC(i)
            Next
            Return out
        End Get
    End Property
    ''' <summary>
    ''' Dividing a Single by zero would give Infinity or NaN, so a zero Sutile returns 0 instead;
    ''' for example, a QhndT of 12000 with a Sutile of 100 gives 120.
    ''' </summary>
    Public ReadOnly Property Ephnd() As Single
        Get
            If Sutile <> 0 Then
                Return QhndT / Sutile
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same rule as Ephnd, applied to the yearly cooling sum QcndT.
    ''' </summary>
    Public ReadOnly Property Epcnd() As Single
        Get
            If Sutile <> 0 Then
                Return QcndT / Sutile
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property QhndT() As Single
        Get
            ' If an element read fails, for instance because the array is Nothing or shorter than
            ' twelve, execution moves on to the next statement, so that month is skipped and the
            ' property returns whatever has been summed, possibly 0, instead of throwing.
            On Error Resume Next
            Dim out As Single
            For i As Integer = 0 To 11
                out += Qhnd(i)
            Next
            Return out
        End Get
    End Property
    ''' <summary>
    ''' Same error handling as QhndT; unlike Qhnd and Qcnd, there is no per-area property based on
    ''' this sum.
    ''' </summary>
    Public ReadOnly Property QwndT() As Single
        Get
            On Error Resume Next
            Dim out As Single
            For i As Integer = 0 To 11
                out += Qwnd(i)
            Next
            Return out
        End Get
    End Property
    Public ReadOnly Property QcndT() As Single
        Get
            On Error Resume Next
            Dim out As Single
            For i As Integer = 0 To 11
                out += Qcnd(i)
            Next
            Return out
        End Get
    End Property
    '-------------------------------
    Public ReadOnly Property HaRelamping() As Boolean
        Get
            ' Returns False whatever the state of the object.
            On Error Resume Next
            Return False

        End Get
    End Property

End Class
''' <summary>
''' One month's day counts for the three duration kinds, matching the DurataH, DurataW and DurataC
''' arrays above.
''' </summary>
Public Class clSostenibilita_Giorni
    Property Mese As String
    Property GiorniH As Single
    Property GiorniW As Single
    Property GiorniC As Single
    ''' <summary>
    ''' Leaves Mese as Nothing and all three counts at 0.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Copies the same count into all three fields; MonthName with True gives the abbreviated month
    ''' name in the current culture, so New(31, 1) gives "Jan" in English, and a month number
    ''' outside the range MonthName accepts raises an ArgumentException.
    ''' </summary>
    Sub New(gg As Single, _mese As Integer)
        Me.GiorniH = gg
        Me.GiorniW = gg
        Me.GiorniC = gg
        Me.Mese = MonthName(_mese, True)
    End Sub
End Class
''' <summary>
''' A plain property bag with no logic; the text fields such as isolamento, posizione and colore
''' each have a separate _index integer.
''' </summary>
Public Class clSostenibilita_Intervento
    Public Property Costo As Single
    Public Property CostoSpecifico As Single
    Public Property Dimensione As Single        'Superficie in mq
    Public Property Numero As Single            'solo per generatori o innesti, m.c.o.
    Public Property Descrizione As String

    Public Property TipoStruttura As Integer
    Public Property IdDb As Integer
    Public Property dizionario As String
    Public Property verso As String
    Public Property spessore As Single
    Public Property cappotto As Boolean
    Public Property isolamento As String
    ''' <summary>
    ''' Nothing in this class keeps a text field and its _index value consistent, so whoever writes
    ''' one must also set the other.
    ''' </summary>
    Public Property isolamento_index As Integer
    Public Property posizione As String
    Public Property posizione_index As Integer
    Public Property CAM As Boolean
    Public Property cambiacolore As Boolean
    Public Property colore As String
    Public Property colore_index As Integer

    ''' <summary>
    ''' The pareteVentilata, tettoVerde, schermatura and generatore flags each sit next to the
    ''' detail fields that describe that option.
    ''' </summary>
    Public Property pareteVentilata As Boolean

    Public Property ancoraggio As String
    Public Property ventilazione As String
    Public Property rivestimento As String

    Public Property ancoraggio_index As Integer
    Public Property ventilazione_index As Integer
    Public Property rivestimento_index As Integer

    Public Property tettoVerde As Boolean
    Public Property tettoVerde_Tipo As String
    Public Property tettoVerdeFinitura As String
    Public Property tettoVerde_Tipo_index As Integer
    Public Property tettoVerdeFinitura_index As Integer

    Public Property schermatura As Boolean
    Public Property schermatura_tipo As String
    Public Property schermatura_tipo_index As Integer
    ''' <summary>
    ''' larghezza and altezza are stored apart from Dimensione, and no code here derives one from
    ''' the others.
    ''' </summary>
    Public Property larghezza As Single
    Public Property altezza As Single
    Public Property generatore As Boolean
    Public Property generatore_tipo As Integer
End Class
