Imports System.Data.SqlServerCe
Imports RensaTra
Imports TERMOLOG.Archivi.Edificio
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Edificio

    'Appposito per il nuovo calcolo 11300:2023 trasmissione del calore

    <Serializable()>
    Public Class clDispersione_11300
        '************************************************************************
        '	Nome Classe:    clDispersione_11300
        '************************************************************************
        ' Riferimento a tabella	: DISPERSIONISud,DISPERSIONINord....ecc..ecc 
        Public Const NORD As String = "N"
        ''' <summary>
        ''' Direction codes use English letters ("W" for west), while Italian abbreviations "O",
        ''' "SO" and "NO" can arrive as input. Crea and WriteOnDB convert those three to the
        ''' constants below; "N", "S", "E", "NE" and "SE" are the same in both forms.
        ''' </summary>
        Public Const SUD As String = "S"
        Public Const OVEST As String = "W"
        Public Const EST As String = "E"
        Public Const NORD_EST As String = "NE"
        Public Const NORD_OVEST As String = "NW"
        Public Const SUD_EST As String = "SE"
        Public Const SUD_OVEST As String = "SW"
        Public Const ORIZZONTALE As String = "-"

        Public Shared Function IsDirezioneNord(ByVal Direzione As String) As Boolean
            On Error Resume Next
            Select Case Direzione.ToUpper()
                Case NORD, NORD_EST, NORD_OVEST
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Umensile gets 12 slots, indices 0 to 11, which Array.Clear and the XML loops rely on.
        ''' Index properties start at -1 to mean nothing selected, and e starts at the neutral
        ''' exposure factor 1.
        ''' </summary>
        Public Sub New()
            GUIDDispersione = ""
            Codice = ""
            Elemento_Disperdente = ""
            nome = ""
            Verso = ""
            Direzione = ""
            GUIDStrutturaAssociata = ""
            indexAmbienteConfinante11300 = -1
            indexMaggPonteTermico11300 = -1
            ReDim Umensile(11)
            GUIDUIEI = ""
            NonSostituibile = False
            boolSpecificaGamma = False
            GUIDApporti = ""
            collApporti = New clCollezioneApportiSolari
            cmbTetto = E_Tab39_TETTO.Esposto_al_sole
            Gruppo = ""
            Note = ""
            e = 1.0
        End Sub

        Public Property GUIDDispersione As String
        Public Property IDDispersione As Integer
        'LA PROPRIETA' DI ZONA NON PRESENTE IN INPUT. SE SETTATO DEVO DERIVARE LE INFO DI ZONA DALLA ZONA NON
        ' rappresenta l'id della zona alla quale angrafica la zona non
        Public Property IDZona As Integer
        Public Property IDLocale As Integer
        Public Property IDStruttura As Integer
        Public Property Crono As Integer
        Public Property Codice As String
        Public Property Elemento_Disperdente As String
        Public Property nome As String
        Public Property Verso As String

        Public Property Direzione As String

        Public ReadOnly Property DirezioneEsteso As String
            Get
                ' Case-insensitive. An unknown code gives an empty string, and Direzione must not
                ' be Nothing here.
                Select Case Me.Direzione.ToUpper()
                    Case "E"
                        Return "Est"
                    Case "N"
                        Return "Nord"
                    Case NORD_EST
                        Return "Nord-est"
                    Case NORD_OVEST
                        Return "Nord-ovest"
                    Case ORIZZONTALE
                        Return "Orizzontale"
                    Case OVEST
                        Return "Ovest"
                    Case SUD
                        Return "Sud"
                    Case SUD_EST
                        Return "Sud-est"
                    Case SUD_OVEST
                        Return "Sud-ovest"
                    Case Else
                End Select
                Return String.Empty
            End Get
        End Property
        Public Property tipoStrutt As clProprietaProgetto.E_TIPO_STRUTTURA
        Public Property tipo As Integer
        ' percentuale di MaggiorazionePT
        Public Property PercMaggiorazionePT As Single
        Public Property Btrg As Single
        ' GUIDStrutturaAssociata indica ad esempio al ponte a quale dispersione far riferimento
        'in base all'emissione
        Public Property GUIDStrutturaAssociata As String
        Public Property indexAmbienteConfinante11300 As Integer
        Public Property indexMaggPonteTermico11300 As Integer

        'coefficiente di scambio termico W/mqK che fa riferimento alla temperatura ESTERNA
        ' uso cmq la teoria di 11300 che dice che se c'é verso ED appart ed appart é inf che EXT allora
        ' applica coeff riduttivo fisso di 0.5 ( appart e vano scala e loggia, per il resto si fanno i calcoli come da norma )
        Public Property U As Single
        ' per le dispersioni Precalcolate NEUTRE
        ' nel caso sia uunica=false
        Public Umensile() As Single

        Public Property GUIDUIEI As String
        Public Property Spenta As Boolean
        Public Property NonSostituibile As Boolean
        Public Property NElementi As Integer
        Public ReadOnly Property Altezza1Netta As Single
            Get
                Return _Altezza1Netta
            End Get
        End Property
        Public ReadOnly Property Altezza2Netta As Single
            Get
                Return _Altezza2Netta
            End Get
        End Property
        Public ReadOnly Property BaseNetta As Single
            Get
                Return _BaseNetta
            End Get
        End Property

        ''' <summary>
        ''' l'area senza detrazione delle aperture
        ''' </summary>
        Public Property AreaLorda As Single
        Public Property AreaNetta As Single
        Public Property AreaAlNetto As Single
        Public Property AreaDetratta As Single
        Public Property Livello As Integer
        ' i 4 parametri vx,vy,xbari,ybari poi mi li salvo in archivio in un apposita tabella
        ' contenente le statistiche per disperdente.. almeno mantengo l'indice con cui
        ' posso ricavare xbari e ybari percche vx e wy gia sono dati indice.. e devo velocizzare
        ' il salvataggio su DB in locale duramte il calcolo
        Public Property Vx As Single
        Public Property Vy As Single
        Public Property xBari As Single
        Public Property yBari As Single
        Public Property zBari As Single
        ' Coefficiente di rinnovo delle superifi disperdenti che per le strutture opache
        ' è un parametro utilizzabile per valutare deltat..
        Public Property Hk As Single
        ' azimut della struttura di propriieta da passare alla classe per il calcolo in seguito
        ' dei radianti . per ora in queso campo indico , sud ,est, ovest, nord etc etc  "
        Public Property gamma As Single
        ''''' se true usa la Gamma specificata per il calclo dell apporto solare nella dispersione..
        Public Property boolSpecificaGamma As Boolean
        ' azimut del piano rispetto all'orizzontale per ora indico se piano orizzontale o verticale
        Public Property beta As Single
        <XmlIgnore>
        Public Property moltiplicaHprimoT As Single
        '*************************************************************
        '************ VARIABILI PER L'OUTPUT RADIANTI  ***************
        '*************************************************************
        Public ReadOnly Property gamma_radianti As Double
            Get
                ' Degrees to radians. Example: 90 gives π/2, about 1.5708. beta_radianti below
                ' uses the same conversion.
                Return Me.gamma * Math.PI / 180#
            End Get
        End Property
        Public ReadOnly Property beta_radianti As Double
            Get
                Return Me.beta * Math.PI / 180#
            End Get
        End Property
        Public Property Riflettanza As Double
        Public Property Sm As Double
        Public Property T As Double
        Public Property AVetro As Double
        Public Property epsilon As Double
        Public Property psi As Double
        Public Property FLDm As Double

        ' used by 021 clCASACLIMA_PRO_Porte: the value of tipo for an element deducted from the preceding one (an
        ' opening), as clCASACLIMA_PRO_Finestre tests it with 3 in the same places (and the rs.tipo = 3 of Detrazione below)
        Public Enum TIPO_ELEMENTO_DISPERDENTE
            Porta = 3
        End Enum

        ' tipo of an adjacency, which clCASACLIMA_PRO_Controlli leaves out of its check; the dispersions this build
        ' writes are only 2 (a main element) or 3 (an element deducted from the one before), so none is one
        Public Enum E_TIPO_DISPERSIONE
            Adiacenza = 4
        End Enum

        Public Enum E_Tab39_TETTO
            Esposto_al_sole
            Ricoperto_di_acqua
            Irrorato_di_acqua
            In_ombra
        End Enum

        Public Property schermo_OpacaPrecalcolata As Integer
        Public ReadOnly Property ApportiSolari_fcDaSchermo_OpacaPrecalcolata As Single
            Get
                ' Fixed shading factor: index 0 gives 0.3, 1 gives 0.6, 2 gives 0.9, and any other
                ' index gives 0. Crea sets index 1, so imported elements start at 0.6.
                Select Case Me.schermo_OpacaPrecalcolata
                    Case 0
                        Return 0.3
                    Case 1
                        Return 0.6
                    Case 2
                        Return 0.9
                    Case Else
                End Select
                Return 0.0
            End Get
        End Property

        Public Property Includi_Apportosolare As Boolean
        Public Property GUIDApporti As String
        Public Property collApporti As clCollezioneApportiSolari
        Public Property TAG As String
        Public Property cmbTetto As E_Tab39_TETTO

        ''' <summary>
        ''' individuo il gruppo di appartenenza a cui fa derivare questa dispersione
        ''' quando passo l'elemento a UNI e quando faccio calcolo visto gruppo..
        ''' </summary>
        Public Property Gruppo As String

        Public Property Note As String

        ' viene messa a true quando l'utente vuole utilizzare almeno un punto campione in locale sulla dispersione
        Public Property Sonda As Boolean

        ''' <summary>
        ''' coefficiente di esposizione [1;1.2]
        ''' </summary>
        Public Property e As Double

        Public Property Escludi As Boolean

        '************************************************************************
        '	Private Members
        '************************************************************************
        Private _Altezza1Netta As Single
        Private _Altezza2Netta As Single
        Private _BaseNetta As Single

        '************************************************************************
        '	Public Properties
        '************************************************************************
        <XmlIgnore>
        Public ReadOnly Property GuidPontiAssociati As List(Of Integer)
            Get
                Dim lista As New List(Of Integer)
                If Not String.IsNullOrEmpty(Me.GUIDStrutturaAssociata) Then
                    ' The associated id list is taken only when the string splits on "_" into
                    ' exactly three parts. The third part holds the ids separated by "|", so
                    ' "a_b_12|15" gives 12 and 15. Each piece is converted to Integer when added,
                    ' so the pieces must be numeric.
                    Dim ss() = Me.GUIDStrutturaAssociata.Split("_")
                    If ss.Length = 3 Then
                        ss = ss(2).Split("|")
                        For Each sss As String In ss
                            lista.Add(sss)
                        Next
                    End If
                End If
                Return lista
            End Get
        End Property

        ''' <summary>
        ''' A Crono below 10000 marks a tabular element, and any larger value marks a non-tabular
        ''' one.
        ''' </summary>
        Public ReadOnly Property isTabellare As Boolean
            Get
                Return Me.Crono < 10000
            End Get
        End Property

        Public ReadOnly Property Direzione_Nord As Boolean
            Get
                ' Case-insensitive. Only N, NE and NW count as north.
                Return clDispersione_11300.IsDirezioneNord(Me.Direzione)
            End Get
        End Property

        ''' <summary>
        ''' Zone names are compared trimmed and case-insensitively against Verso. Only a match whose
        ''' TipoZNR is 2 returns True, and the zone list is 1-based.
        ''' </summary>
        Public ReadOnly Property Verso_Edificio_Confinante_Riscaldato(progettoCorrente As clProgetto) As Boolean
            Get
                Dim bRet = False
                For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    If Trim(progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).Nome.ToLower()) = Trim(Verso.ToLower()) Then
                        Dim tipoZNR = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).TipoZNR
                        If tipoZNR = 2 Then ' se é un APPARTAMENTO
                            bRet = True
                            Exit For
                        End If
                    End If
                Next i
                Return bRet
            End Get
        End Property

        Public ReadOnly Property Verso_ZNR As Boolean
            Get
                Dim bRet = False
                ' Uses the global project, not a passed one. The result depends on which project
                ' is current when this is read, WriteXml included. Only TipoZNR 0 counts.
                For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    If Trim(ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i).Nome.ToLower()) = Trim(Verso.ToLower()) Then
                        Dim tipoZNR = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR
                        If tipoZNR = 0 Then 'SOLO ZONA NON RISCALDATA
                            bRet = True
                            Exit For
                        End If
                    End If
                Next i
                Return bRet
            End Get
        End Property

        Public ReadOnly Property Verso_SerraSolare As Boolean
            Get
                Dim bRet = False
                ' Same lookup as above, but only TipoZNR 1 counts.
                For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    If Trim(ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i).Nome.ToLower()) = Trim(Verso.ToLower()) Then
                        Dim tipoZNR = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR
                        If tipoZNR = 1 Then 'SOLO SERRA SOLARE
                            bRet = True
                            Exit For
                        End If
                    End If
                Next i
                Return bRet
            End Get
        End Property

        ''' <summary>
        ''' Windows and bridges never count. In analytic mode everything else counts. In table mode
        ''' the structure must be found, and toward a room inside the zone, door-type opaque and
        ''' precalculated structures are left out.
        ''' </summary>
        Public ReadOnly Property Utilizzato_nel_Calcolo_CapacitaTermica As Boolean
            Get
                Dim bRet = False
                If ClGlobal.prog.boolAnalitico_CapacitaTermica Then
                    ' Capacita termica per locale (analitico)
                    If Not Me.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA _
                        And Not Me.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                        bRet = True
                    End If
                Else
                    ' Capacita termica per tabella 33
                    If Not Me.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA _
                       And Not Me.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                        Dim objStru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(Me.tipoStrutt, Me.IDStruttura)
                        If Not objStru Is Nothing Then

                            '3.3.1.2 Componenti opachi si verifica che tipo sono
                            '-CASO OPACA
                            '--se Opaco quello connesso a Ambiente non riscaldato, Esterno o Terreno
                            '--se OpacaApertura quello connesso a Ambiente non riscaldato e Terreno
                            ' se invece connesso a locale interno e Tipo differente da  OpacaApertura
                            '-CASO PRECALCOLATA
                            '--se Precalcolata  quello connesso a Ambiente non riscaldato, Esterno o Terreno
                            'e Tipo differete da Cassonetto   
                            ' altrimenti se dispersion connessa  a locale interno clusi tutti i precalcolati      .

                            If Me.Verso.ToLower() = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower() Then
                                ' se DISP CONNESSA A LOCALE INTERNO allra escludi le opache di tipo apertura
                                ' e i precalcolati di tipo cassonetto
                                If objStru.isOpaca AndAlso objStru.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PORTE Then
                                ElseIf objStru.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso
                                    objStru.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE Then
                                Else
                                    bRet = True
                                End If
                            Else
                                bRet = True
                            End If
                        End If

                    End If
                End If
                Return bRet
            End Get
        End Property

        ''' <summary>
        ''' True only for a precalculated structure without a single U. A structure that is not
        ''' found gives False.
        ''' </summary>
        Public ReadOnly Property EunaPrecalcolataUmensile As Boolean
            Get
                Dim objStru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(Me.tipoStrutt, Me.IDStruttura)
                If objStru Is Nothing Then Return False
                Return (objStru.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso Not objStru.Uunica)
            End Get
        End Property
        '20120607 aggiunta proprietà per gestire le uscite di dispersione
        ' sia per il calcolo visto gruppo, che quello per locale che quelo del progetto finale

        Private _outINV As clDispersione_OUTPUT_INV
        ''' <summary>
        ''' Created on first access. The window flag is fixed at that moment, so changing tipoStrutt
        ''' later does not rebuild an existing output object.
        ''' </summary>
        Public Property OutINV() As clDispersione_OUTPUT_INV
            Get
                If _outINV Is Nothing Then
                    _outINV = New clDispersione_OUTPUT_INV(Me.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA)
                End If
                Return _outINV
            End Get
            Set(ByVal Value As clDispersione_OUTPUT_INV)
                _outINV = Value
            End Set
        End Property

        Private _outPRO_H As clDispersione_OUTPUT_PRO_H
        Public Property outPRO_H() As clDispersione_OUTPUT_PRO_H
            Get
                ' The output holders below are also created lazily on first read, so reading one
                ' never returns Nothing unless it was set to Nothing.
                If _outPRO_H Is Nothing Then
                    _outPRO_H = New clDispersione_OUTPUT_PRO_H
                End If
                Return _outPRO_H
            End Get
            Set(ByVal Value As clDispersione_OUTPUT_PRO_H)
                _outPRO_H = Value
            End Set
        End Property

        Private _outPRO_C_Irr As clDispersione_OUTPUT_PRO_C_Irr
        Public Property outPRO_C_Irr() As clDispersione_OUTPUT_PRO_C_Irr
            Get
                If _outPRO_C_Irr Is Nothing Then
                    _outPRO_C_Irr = New clDispersione_OUTPUT_PRO_C_Irr
                End If
                Return _outPRO_C_Irr
            End Get
            Set(ByVal Value As clDispersione_OUTPUT_PRO_C_Irr)
                _outPRO_C_Irr = Value
            End Set
        End Property

        Private _outPRO_C_Con_Accumulo As clDispersione_OUTPUT_PRO_C
        Public Property outPRO_C_Con_Accumulo() As clDispersione_OUTPUT_PRO_C
            Get
                If _outPRO_C_Con_Accumulo Is Nothing Then
                    _outPRO_C_Con_Accumulo = New clDispersione_OUTPUT_PRO_C
                End If
                Return _outPRO_C_Con_Accumulo
            End Get
            Set(ByVal Value As clDispersione_OUTPUT_PRO_C)
                _outPRO_C_Con_Accumulo = Value
            End Set
        End Property

        Private _outPRO_C_Senza_Accumulo As clDispersione_OUTPUT_PRO_C
        Public Property outPRO_C_Senza_Accumulo() As clDispersione_OUTPUT_PRO_C
            Get
                If _outPRO_C_Senza_Accumulo Is Nothing Then
                    _outPRO_C_Senza_Accumulo = New clDispersione_OUTPUT_PRO_C
                End If
                Return _outPRO_C_Senza_Accumulo
            End Get
            Set(ByVal Value As clDispersione_OUTPUT_PRO_C)
                _outPRO_C_Senza_Accumulo = Value
            End Set
        End Property

        '************************************************************************
        '	Shared Functions
        '************************************************************************

        Public Shared Function PonteDellaStruttura(ByVal struttura As clDispersione_11300,
                                                ByVal ponte As clDispersione_11300) As Boolean

            '************************************************************************
            '	Descrizione:	Funzione per determinare la corrispondenza
            '                   tra un ponte ed una dispersione.
            '
            '	Parametri :
            '               struttura.......clDispersione_11300
            '               ponte...........clDispersione_11300
            '
            '	Ritorno:		
            '               True se il ponte appartiene alla struttura,
            '               False altrimenti
            '************************************************************************

            On Error Resume Next
            ' verifica che la struttura non sia un ponte
            ' perche' il controllo andrebbe all'infinito

            If struttura.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                PonteDellaStruttura = False
                Exit Function

            ElseIf String.IsNullOrEmpty(struttura.GUIDStrutturaAssociata) Then
                PonteDellaStruttura = False
                Exit Function

            ElseIf ponte.tipoStrutt <> clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                PonteDellaStruttura = False
                Exit Function
            ElseIf String.IsNullOrEmpty(ponte.GUIDStrutturaAssociata) Then
                PonteDellaStruttura = False

                Exit Function
            End If

            ' On the bridge side the third "_" part is read as a single id. On the structure side
            ' it can hold several "|"-separated ids, and membership is tested against that list.
            Dim id_disp = CInt(ponte.GUIDStrutturaAssociata.Split("_")(2))
            PonteDellaStruttura = struttura.GuidPontiAssociati.Contains(id_disp)

        End Function

        ''' <summary>
        ''' Caso di ombreggi NON orizontali, in questo caso assumo di default orientamento verticale
        ''' tranne le opache al terreno che assumono beta=0
        ''' </summary>
        ''' <param name="progettoCorrente"></param>
        ''' <param name="tipoStru"></param>
        ''' <param name="IDStru"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function From_Struttura_To_Beta_Default(ByVal progettoCorrente As clProgetto,
                                                            ByVal tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA,
                                                            ByVal IDStru As Integer) As Integer

            'My STRUTTURA_OPACA assumano default verso
            'direzione
            On Error Resume Next
            ' Beta 90 means vertical and 0 means horizontal. A structure type or subtype not
            ' listed falls through, and the function returns 0.
            Dim stru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipoStru, IDStru)

            Select Case stru.Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    Return 90
                Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    Return 0
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    Return 0
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    Select Case stru.TipoOpaca
                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                            Return 0
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                            Return 90
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                            Return 0
                        Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                            Return 0
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            Return 90
                        Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                            Return 90

                        Case Else
                    End Select
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    Return 90
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    Select Case stru.TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                            Return 0
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            Return 90
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                            Return 0
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                            Return 0
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            Return 90
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            Return 90
                    End Select
            End Select

        End Function

        ''' <summary>
        ''' Azimuth convention: south 0, west +90, east -90, north 180, and diagonals halfway
        ''' between them. The match is case-sensitive, and only the constant codes are known. Any
        ''' other string, including "O" or "SO", returns 0, which is the same as south or
        ''' horizontal.
        ''' </summary>
        Public Shared Function From_Orientamento_To_Gamma(ByVal Orientamento As String) As Double

            'devo inoltare convertire orintamento tipo in azimut in sostanza
            On Error Resume Next
            Select Case Orientamento
                Case "N"
                    Return 180.0
                Case "S"
                    Return 0
                Case "W"
                    Return 90
                Case "E"
                    Return -90
                Case NORD_EST
                    Return -135
                Case NORD_OVEST
                    Return 135
                Case SUD_EST
                    Return -45 '315
                Case SUD_OVEST
                    Return 45
                Case "-"
                    Return 0
            End Select
        End Function

        ''' <summary>
        ''' Select Case takes the first range that matches, so each shared boundary goes to the
        ''' earlier case. 22.5 gives "S", -157.5 gives "N", and 157.5 gives "N" as well. Anything
        ''' outside -180..180 gives an empty string.
        ''' </summary>
        Public Shared Function From_Gamma_To_Orientamento(ByVal Gamma As Double) As String

            'devo inoltare convertire orintamento tipo in azimut in sostanza
            On Error Resume Next
            Select Case Gamma
                Case -180 To -157.5
                    Return "N"
                Case 157.5 To 180
                    Return "N"
                Case -157.5 To -112.5
                    Return NORD_EST
                Case -112.5 To -67.5
                    Return "E"
                Case -67.5 To -22.5
                    Return SUD_EST
                Case -22.5 To 22.5
                    Return "S"
                Case 22.5 To 67.5
                    Return SUD_OVEST
                Case 67.5 To 112.5
                    Return "W"
                Case 112.5 To 157.5
                    Return NORD_OVEST
                Case 157.5 To 157.5
                    Return NORD_OVEST
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' The item order must match the E_Tab39_TETTO values 0 to 3, so that SelectedIndex maps
        ''' directly to the enum.
        ''' </summary>
        Public Shared Sub CaricaCombo_Tetto(ByRef cmbTetto As System.Windows.Forms.ComboBox)
            '************************************************************************
            '	Descrizione:	Carica opzioni tetto
            '************************************************************************
            On Error Resume Next
            cmbTetto.Items.Clear()
            cmbTetto.Items.Add("Esposto al sole")
            cmbTetto.Items.Add("Ricoperto di acqua")
            cmbTetto.Items.Add("Irrorato di acqua")
            cmbTetto.Items.Add("In ombra")
            cmbTetto.SelectedIndex = 0
        End Sub
        ''' <summary>
        ''' An unknown top-level type gives "PA". A known opaque or precalculated type with an
        ''' unlisted subtype gives "".
        ''' </summary>
        Public Shared Function PrefissoStruttura(strutturaAttuale As clProprietaProgetto.STRUTTURA_STRUTTURE) As String
            On Error Resume Next
            Dim Prefisso As String = ""
            Select Case strutturaAttuale.Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    Prefisso = "PT"
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    Prefisso = "SE"
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    Prefisso = "TE"
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    Prefisso = "PO"
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    Select Case strutturaAttuale.TipoOpaca
                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                            Prefisso = "CO"
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                            Prefisso = "PA"
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                            Prefisso = "PV"
                        Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                            Prefisso = "SO"
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            Prefisso = "PO"
                        Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                            Prefisso = "CA"
                    End Select
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    Select Case strutturaAttuale.TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                            Prefisso = "CO"
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            Prefisso = "PA"
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                            Prefisso = "PV"
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                            Prefisso = "SO"
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            Prefisso = "PO"
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            Prefisso = "CA"
                    End Select
                Case Else
                    Prefisso = "PA"
            End Select
            Return Prefisso
        End Function

#Region "Import di una dispersione da gerarchia di tipi diversi"

        ''' <summary>
        ''' Builds an element from a precalculated archive item. With a single U it takes U
        ''' directly, otherwise the first monthly slot, index 0.
        ''' </summary>
        Public Shared Function Crea(ByVal idz As Integer, ByVal idl As Integer, _
                                     ByVal precal As TERMOLOG.Archivi.Elementi.Precalcolata, _
                                     ByVal Area As Double, _
                                     ByVal Direzione As String, _
                                     ByVal Detrazione As Boolean, Optional ByVal crono As Integer = 0) As clDispersione_11300
            On Error Resume Next
            Dim rs As New clDispersione_11300
            rs.IDZona = idz
            rs.IDLocale = idl
            rs.Elemento_Disperdente = precal.Nome
            rs.IDStruttura = precal.Id

            rs.U = IIf(precal.Uunica, precal.U, precal.U_mensile(0))
            rs.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

            rs.Verso = precal.DisperdeVerso
            rs.Direzione = Direzione
            ' Maps the Italian abbreviations to the constants before gamma is derived. Without
            ' this, "O" would reach From_Orientamento_To_Gamma unmatched and give gamma 0 instead
            ' of 90.
            Select Case rs.Direzione
                Case "SO"
                    rs.Direzione = SUD_OVEST
                Case "O"
                    rs.Direzione = OVEST
                Case "NO"
                    rs.Direzione = NORD_OVEST
                Case Else
            End Select
            rs.AreaLorda = Area
            rs.AreaNetta = rs.AreaLorda
            rs.AreaAlNetto = rs.AreaLorda

            ' quando importo una dispersione non uso le aree ma devo inoltre usare il verso
            ' dell'importo nel caso abbia un verso uguale a esterno
            rs.Includi_Apportosolare = (rs.Verso.ToLower() = "esterno")

            rs.NElementi = 1
            rs.gamma = CSng(From_Orientamento_To_Gamma(rs.Direzione).ToString())
            Select Case precal.Tipo
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                    rs.beta = 90.0
                    ' The code holds a literal "{0}" placeholder. When crono is above zero it
                    ' becomes the first two letters plus crono padded to four digits: 7 gives
                    ' "CA0007" and 12345 gives "CA12345". When crono is 0 the placeholder stays.
                    rs.Codice = "CA000{0}"
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                    rs.beta = 0
                    rs.Codice = "CO000{0}"
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                    rs.beta = 90.0
                    rs.Codice = "PA000{0}"
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                    rs.beta = 0
                    rs.Codice = "PV000{0}"
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                    rs.beta = 90.0
                    rs.Codice = "PO000{0}"
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                    rs.beta = 0
                    rs.Codice = "SO000{0}"
            End Select

            ' al momento non considero che i precalcolati possiedano un loro schermo.. successivamente
            ' e comunque lo schermo solare fisso che dovra essere introdotto dovrà essere inserito in archivio precalcolati
            ' faccio in modo che la dispersione possa cmq essere configurabile
            rs.schermo_OpacaPrecalcolata = 1
            ' tipo 3 marks the element as a deduction from the preceding element, as
            ' VecchiaManiera_AreaNettaDiUnaDispersione reads it. tipo 2 marks a normal element.
            If Detrazione Then
                rs.tipo = 3
            Else
                rs.tipo = 2
            End If
            'questa mi serve per evitare che dispemrco.. durante le importazioni la variabile venga NULLA
            rs.e = 1
            ' in caso di nuovo
            If crono > 0 Then
                rs.Crono = crono
                rs.Codice = rs.Codice.Substring(0, 2) & crono.ToString("0000")
            End If
            Return rs
        End Function

        Public Shared Function Crea(ByVal idz As Integer, ByVal idl As Integer, _
                                     ByVal opaca As TERMOLOG.Archivi.Elementi.Opaca, _
                                     ByVal Area As Double, _
                                     ByVal Direzione As String, _
                                     ByVal Detrazione As Boolean, Optional ByVal crono As Integer = 0) As clDispersione_11300
            On Error Resume Next
            Dim rs As New clDispersione_11300
            rs.IDZona = idz
            rs.IDLocale = idl
            rs.Elemento_Disperdente = opaca.Nome
            rs.IDStruttura = opaca.Id

            rs.U = opaca.U
            rs.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA

            rs.Verso = opaca.DisperdeVerso
            rs.Direzione = Direzione
            Select Case rs.Direzione
                Case "SO"
                    rs.Direzione = SUD_OVEST
                Case "O"
                    rs.Direzione = OVEST
                Case "NO"
                    rs.Direzione = NORD_OVEST
                Case Else
            End Select
            rs.AreaLorda = Area
            rs.AreaNetta = rs.AreaLorda
            rs.AreaAlNetto = rs.AreaLorda

            ' quando importo una dispersione non uso le aree ma devo inoltre usare il verso
            ' dell'importo nel caso abbia un verso uguale a esterno
            rs.Includi_Apportosolare = (rs.Verso.ToLower() = "esterno")
            rs.NElementi = 1
            rs.gamma = CSng(From_Orientamento_To_Gamma(rs.Direzione).ToString())
            Select Case opaca.TipoOpaca
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.CASSONETTO
                    rs.beta = 90.0
                    rs.Codice = "CA000{0}"
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.COPERTURA
                    rs.beta = 0
                    rs.Codice = "CO000{0}"
                    ' Covers, floors and ceilings are forced to horizontal with gamma 0, whatever
                    ' direction was passed in.
                    rs.Direzione = clDispersione_11300.ORIZZONTALE
                    rs.gamma = 0

                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PARETE
                    rs.beta = 90.0
                    rs.Codice = "PA000{0}"

                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                    rs.beta = 0
                    rs.Codice = "PV000{0}"
                    rs.Direzione = clDispersione_11300.ORIZZONTALE
                    rs.gamma = 0

                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PORTA
                    rs.beta = 90.0
                    rs.Codice = "PO000{0}"
                    ' A door is stored as an opaque structure with opening, not as a plain opaque
                    ' one.
                    rs.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.SOFFITTO
                    rs.beta = 0
                    rs.Codice = "SO000{0}"
                    rs.Direzione = clDispersione_11300.ORIZZONTALE
                    rs.gamma = 0
            End Select
            'Ad ogni buon conto verifico se é una Opaca verso locale interno o terreno allora metto orientamento orizontale
            If rs.Verso.ToLower() = "locale interno alla zona" OrElse rs.Verso.ToLower() = "terreno" Then
                rs.Direzione = clDispersione_11300.ORIZZONTALE
                rs.gamma = 0
            End If

            ' al momento non considero che i precalcolati possiedano un loro schermo.. successivamente
            ' e comunque lo schermo solare fisso che dovra essere introdotto dovrà essere inserito in archivio precalcolati
            rs.schermo_OpacaPrecalcolata = 1
            If Detrazione Then
                rs.tipo = 3
            Else
                rs.tipo = 2
            End If
            'questa mi serve per evitare che dispemrco.. durante le importazioni la variabile venga NULLA
            rs.e = 1
            ' in caso di nuovo
            If crono > 0 Then
                rs.Crono = crono
                rs.Codice = rs.Codice.Substring(0, 2) & crono.ToString("0000")
            End If
            Return rs

        End Function

        ''' <summary>
        ''' A call with an Opaca and exactly five arguments resolves to this overload rather than
        ''' the one with the optional crono. Here Crono stays 0, the "{0}" placeholder stays in
        ''' Codice, and doors stay plain opaque. Type codes not listed leave beta 0 and Codice
        ''' empty.
        ''' </summary>
        Public Shared Function Crea(ByVal idz As Integer, ByVal idl As Integer, _
                                     ByVal opaca As TERMOLOG.Archivi.Elementi.Opaca, _
                                     ByVal Area As Double, _
                                     ByVal Direzione As String, _
                                     ByVal Detrazione As Boolean) As clDispersione_11300
            On Error Resume Next
            Dim rs As New clDispersione_11300
            rs.IDZona = idz
            rs.IDLocale = idl
            rs.Elemento_Disperdente = opaca.Nome
            rs.IDStruttura = opaca.Id

            rs.U = opaca.U
            rs.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA

            rs.Verso = opaca.DisperdeVerso
            rs.Direzione = Direzione

            Select Case rs.Direzione
                Case "SO"
                    rs.Direzione = SUD_OVEST
                Case "O"
                    rs.Direzione = OVEST
                Case "NO"
                    rs.Direzione = NORD_OVEST
                Case Else
            End Select
            rs.AreaLorda = Area
            rs.AreaNetta = rs.AreaLorda
            rs.AreaAlNetto = rs.AreaLorda

            ' quando importo una dispersione non uso le aree ma devo inoltre usare il verso
            ' dell'importo nel caso abbia un verso uguale a esterno
            rs.Includi_Apportosolare = (rs.Verso.ToLower() = "esterno")

            rs.NElementi = 1
            rs.gamma = CSng(From_Orientamento_To_Gamma(rs.Direzione).ToString())
            Select Case opaca.Tipo
                Case 64
                    rs.beta = 90.0
                    rs.Codice = "CA000{0}"
                Case 16
                    rs.beta = 0
                    rs.Codice = "CO000{0}"
                Case 1
                    rs.beta = 90.0
                    rs.Codice = "PA000{0}"
                Case 8
                    rs.beta = 0
                    rs.Codice = "PV000{0}"
                Case 4
                    rs.beta = 90.0
                    rs.Codice = "PO000{0}"
                Case 256
                    rs.beta = 0
                    rs.Codice = "SO000{0}"
                Case Else
            End Select
            ' al momento non considero che i precalcolati possiedano un loro schermo.. successivamente
            ' e comunque lo schermo solare fisso che dovra essere introdotto dovrà essere inserito in archivio precalcolati
            rs.schermo_OpacaPrecalcolata = 1
            If Detrazione Then
                rs.tipo = 3
            Else
                rs.tipo = 2
            End If
            'questa mi serve per evitare che dispemrco.. durante le importazioni la variabile venga NULLA
            rs.e = 1

            Return rs

        End Function

        Public Shared Function Crea(ByVal idz As Integer, ByVal idl As Integer, _
                                      ByVal ponte As TERMOLOG.Archivi.Elementi.PonteTermico, _
                                      ByVal Area As Double, _
                                      ByVal Direzione As String, _
                                      ByVal Detrazione As Boolean, Optional ByVal crono As Integer = 0) As clDispersione_11300
            On Error Resume Next
            Dim rs As New clDispersione_11300
            rs.IDZona = idz
            rs.IDLocale = idl
            rs.Elemento_Disperdente = ponte.Nome
            rs.IDStruttura = ponte.Id

            ' A bridge takes its U from PsII. It is always horizontal with gamma 0, and it is
            ' always tipo 2, whatever Detrazione says.
            rs.U = ponte.PsII
            rs.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE

            rs.Verso = ponte.DisperdeVerso
            rs.Direzione = ORIZZONTALE

            Select Case rs.Direzione
                Case "SO"
                    rs.Direzione = SUD_OVEST
                Case "O"
                    rs.Direzione = OVEST
                Case "NO"
                    rs.Direzione = NORD_OVEST
                Case Else
            End Select
            rs.AreaLorda = Area
            rs.AreaNetta = rs.AreaLorda
            rs.AreaAlNetto = rs.AreaLorda


            ' quando importo una dispersione non uso le aree ma devo inoltre usare il verso
            ' dell'importo nel caso abbia un verso uguale a esterno
            rs.Includi_Apportosolare = (rs.Verso.ToLower() = "esterno")

            rs.NElementi = 1
            rs.gamma = CSng(From_Orientamento_To_Gamma(rs.Direzione).ToString())

            'usa il suo built-in-codice. questo codice deve essere corretto, ma non essendoci conseguenze
            ' su altri punti del programma puoi aggiustare il codice quanto vuoi
            rs.Codice = "PT000{0}"
            ' al momento non considero che i precalcolati possiedano un loro schermo.. successivamente
            ' e comunque lo schermo solare fisso che dovra essere introdotto dovrà essere inserito in archivio precalcolati
            rs.schermo_OpacaPrecalcolata = 1
            rs.tipo = 2
            'questa mi serve per evitare che dispemrco.. durante le importazioni la variabile venga NULLA
            rs.e = 1
            ' in caso di nuovo
            If crono > 0 Then
                rs.Crono = crono
                rs.Codice = rs.Codice.Substring(0, 2) & crono.ToString("0000")
            End If
            Return rs
        End Function

        Public Shared Function Crea(ByVal idz As Integer, ByVal idl As Integer, _
                                      ByVal fin As TERMOLOG.Archivi.Elementi.Finestra, _
                                      ByVal Area As Double, _
                                      ByVal Direzione As String, _
                                      ByVal Detrazione As Boolean, Optional ByVal crono As Integer = 0) As clDispersione_11300
            On Error Resume Next
            Dim rs As New clDispersione_11300
            rs.IDZona = idz
            rs.IDLocale = idl
            rs.Elemento_Disperdente = fin.Nome
            rs.IDStruttura = fin.Id

            rs.U = fin.U
            rs.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

            rs.Verso = fin.DisperdeVerso
            rs.Direzione = Direzione

            Select Case rs.Direzione
                Case "SO"
                    rs.Direzione = SUD_OVEST
                Case "O"
                    rs.Direzione = OVEST
                Case "NO"
                    rs.Direzione = NORD_OVEST
                Case Else
            End Select
            rs.AreaLorda = Area
            rs.AreaNetta = rs.AreaLorda
            rs.AreaAlNetto = rs.AreaLorda

            ' quando importo una dispersione non uso le aree ma devo inoltre usare il verso
            ' dell'importo nel caso abbia un verso uguale a esterno
            rs.Includi_Apportosolare = (rs.Verso.ToLower() = "esterno")

            rs.NElementi = 1
            rs.gamma = CSng(From_Orientamento_To_Gamma(rs.Direzione).ToString())
            ' Windows are always vertical.
            rs.beta = 90.0
            rs.Codice = "SE000{0}"

            ' al momento non considero che i precalcolati possiedano un loro schermo.. successivamente
            ' e comunque lo schermo solare fisso che dovra essere introdotto dovrà essere inserito in archivio precalcolati
            rs.schermo_OpacaPrecalcolata = 1
            If Detrazione Then
                rs.tipo = 3
            Else
                rs.tipo = 2
            End If
            'questa mi serve per evitare che dispemrco.. durante le importazioni la variabile venga NULLA
            rs.e = 1
            ' in caso di nuovo
            If crono > 0 Then
                rs.Crono = crono
                rs.Codice = rs.Codice.Substring(0, 2) & crono.ToString("0000")
            End If
            Return rs
        End Function


#End Region

        '************************************************************************
        '	Public Methods
        '************************************************************************

        '************************************************************************
        ' Gestione Database
        '************************************************************************

        Public Function WriteOnDB(ByVal connection As Data.SqlServerCe.SqlCeConnection, ByVal zonaNon As Boolean) As Integer
            '************************************************************************
            '	Descrizione:	memorizza nella tabella del calcolo precedente, poi vedo se la creo
            '                   o se la riciclo per il nostro calcolo.
            '                   Passaggio del locale dalla tabella INPUT_GERARCHIA alla
            '                   tabella OUTPUT_CALCOLO. La scrittura su tabella Output_Calcolo
            '                   comporta la definizione delle PROPRIETA' dell'oggetto PROGETTO
            '	Parametri     :
            '                   connessione....................Sql.SqlCeConnection
            '	Ritorno:		
            '           Integer-> Id su tabella Dispersioni
            '                     variabile globale del sistema
            '************************************************************************
            On Error Resume Next
            ' The same abbreviation mapping runs before saving, so the Direzione column only ever
            ' receives the constant codes for these three cases.
            Select Case Me.Direzione
                Case "O"
                    Me.Direzione = clDispersione_11300.OVEST
                Case "NO"
                    Me.Direzione = clDispersione_11300.NORD_OVEST
                Case "SO"
                    Me.Direzione = clDispersione_11300.SUD_OVEST
                Case Else
            End Select
            ' NElementi is forced to at least 1 because AreaSingola below divides by it. Example:
            ' AreaLorda 12 with 3 elements stores 4.
            If Me.NElementi = 0 Then Me.NElementi = 1

            ' An empty direction is stored as "-", the horizontal code, so that the reloaded value
            ' maps to gamma 0 through a known case.
            If Me.Direzione = "" Then Me.Direzione = "-"
            'CREO UNA DISPERSIONE DI PRIMO TIPO
            Dim sqlString As New StringBuilder
            Dim sqlVal As New StringBuilder
            If zonaNon Then
                sqlString.Append("INSERT INTO DispersioniNon (")
            Else
                sqlString.Append("INSERT INTO Dispersioni (")
            End If

            sqlString.Append("Crono,")
            sqlVal.Append(Me.Crono)
            sqlVal.Append(",")

            sqlString.Append("Area,")
            ' Str always writes "." as the decimal separator, whatever the Windows locale, which
            ' keeps the numbers valid inside the SQL text. For positive values it also adds a
            ' leading space.
            sqlVal.Append(Str(Me.AreaLorda))
            sqlVal.Append(",")

            sqlString.Append("AREADETRATTA,")
            ' The deducted area is derived as gross minus net and is not taken from AreaDetratta.
            ' Example: 20 - 16.5 stores 3.5.
            sqlVal.Append(Str(Me.AreaLorda - Me.AreaNetta))
            sqlVal.Append(",")

            sqlString.Append("k,")
            sqlVal.Append(Str(Me.U))
            sqlVal.Append(",")

            sqlString.Append("idzona,")
            sqlVal.Append(Me.IDZona)
            sqlVal.Append(",")

            sqlString.Append("idlocale,")
            sqlVal.Append(Me.IDLocale)
            sqlVal.Append(",")

            sqlString.Append("tipo,")
            sqlVal.Append(Me.tipo)
            sqlVal.Append(",")

            sqlString.Append("idStruttura,")
            sqlVal.Append(Me.IDStruttura)
            sqlVal.Append(",")

            sqlString.Append("tipostru,")
            sqlVal.Append(CInt(Me.tipoStrutt))
            sqlVal.Append(",")

            sqlString.Append("apportosolare,")
            sqlVal.Append(IIf(Me.Includi_Apportosolare, "1", "0"))
            sqlVal.Append(",")

            sqlString.Append("schermo,")
            sqlVal.Append(Me.schermo_OpacaPrecalcolata)
            sqlVal.Append(",")

            sqlString.Append("sonda,")
            sqlVal.Append(IIf(Me.Sonda, "1", "0"))
            sqlVal.Append(",")

            sqlString.Append("Escludi,")
            sqlVal.Append(IIf(Me.Escludi, "1", "0"))
            sqlVal.Append(",")

            ' salva prima le proprietà calcolate per questo locale
            sqlString.Append("xBari,")
            sqlVal.Append(Str(Me.xBari))
            sqlVal.Append(",")

            sqlString.Append("yBari,")
            sqlVal.Append(Str(Me.yBari))
            sqlVal.Append(",")

            sqlString.Append("zBari,")
            sqlVal.Append(Str(Me.zBari))
            sqlVal.Append(",")

            sqlString.Append("Vx,")
            sqlVal.Append(Str(Me.Vx))
            sqlVal.Append(",")

            sqlString.Append("Vy,")
            sqlVal.Append(Str(Me.Vy))
            sqlVal.Append(",")

            sqlString.Append("hk,")
            sqlVal.Append(Str(Me.Hk))
            sqlVal.Append(",")

            sqlString.Append("livello,")
            sqlVal.Append(Me.Livello)
            sqlVal.Append(",")

            sqlString.Append("FattoreEsposizione,")
            sqlVal.Append(Str(Me.e))
            sqlVal.Append(",")

            sqlString.Append("indexMaggPonteTermico11300,")
            sqlVal.Append(Me.indexMaggPonteTermico11300)
            sqlVal.Append(",")

            sqlString.Append("AreaNetta,")
            sqlVal.Append(Str(Me.AreaNetta))
            sqlVal.Append(",")

            sqlString.Append("AreaSingola,")
            ' Math.Abs keeps the per-element area positive even when the gross area is negative.
            ' Example: -6 over 2 elements stores 3.
            sqlVal.Append(Str(Math.Abs(Me.AreaLorda / Me.NElementi)))
            sqlVal.Append(",")

            sqlString.Append("AreaSingolaNetta,")
            ' This column receives the per-element net area. The loaders give it priority over the
            ' stored dimensions whenever it is above zero.
            sqlVal.Append(Str(Me.AreaAlNetto))
            sqlVal.Append(",")

            sqlString.Append("Nelementi,")
            sqlVal.Append(Me.NElementi)
            sqlVal.Append(",")

            sqlString.Append("MaggPonteTermico11300,")
            sqlVal.Append(Str(Me.PercMaggiorazionePT))
            sqlVal.Append(",")

            sqlString.Append("gamma,")
            sqlVal.Append(Str(Me.gamma))
            sqlVal.Append(",")

            sqlString.Append("beta,")
            sqlVal.Append(Str(Me.beta))
            sqlVal.Append(",")

            sqlString.Append("boolSpecificaGamma,")
            ' Always written as 0, so a database round trip always reloads boolSpecificaGamma as
            ' False.
            sqlVal.Append("0") ' niente,cmq. nella 11300 al momento non lo prevedo ancora
            sqlVal.Append(",")

            ' These four columns are written only to the Dispersioni table. The non-heated-zone
            ' loader resets Btrg, GUIDStrutturaAssociata and indexAmbienteConfinante11300 to
            ' defaults, because DispersioniNon does not receive them.
            If Not zonaNon Then
                sqlString.Append("GUIDStrutturaAssociata,")
                sqlVal.Append("@GUIDStrutturaAssociata")
                sqlVal.Append(",")

                sqlString.Append("Btrg11300,")
                sqlVal.Append(Str(Me.Btrg))
                sqlVal.Append(",")

                sqlString.Append("indexAmbienteConfinante11300,")
                sqlVal.Append(Me.indexAmbienteConfinante11300)
                sqlVal.Append(",")

                sqlString.Append("cmbTetto,")
                sqlVal.Append(CInt(Me.cmbTetto))
                sqlVal.Append(",")
            End If

            sqlString.Append("Riflettanza,")
            sqlVal.Append(Str(Me.Riflettanza))
            sqlVal.Append(",")

            sqlString.Append("Sm,")
            sqlVal.Append(Str(Me.Sm))
            sqlVal.Append(",")

            sqlString.Append("T,")
            sqlVal.Append(Str(Me.T))
            sqlVal.Append(",")

            sqlString.Append("Avetro,")
            sqlVal.Append(Str(Me.AVetro))
            sqlVal.Append(",")

            sqlString.Append("epsilon,")
            sqlVal.Append(Str(Me.epsilon))
            sqlVal.Append(",")

            sqlString.Append("psi,")
            sqlVal.Append(Str(Me.psi))
            sqlVal.Append(",")

            sqlString.Append("FLDm,")
            sqlVal.Append(Str(Me.FLDm))
            sqlVal.Append(",")

            sqlString.Append("spenta,")
            sqlVal.Append(IIf(Me.Spenta, "1", "0"))
            sqlVal.Append(",")

            sqlString.Append("NonSostituibile,")
            sqlVal.Append(IIf(Me.NonSostituibile, "1", "0"))
            sqlVal.Append(",")

            sqlString.Append("Codice,")
            sqlVal.Append("@Codice")
            sqlVal.Append(",")

            sqlString.Append("Nome,")
            sqlVal.Append("@Nome")
            sqlVal.Append(",")

            sqlString.Append("verso,")
            sqlVal.Append("@Verso")
            sqlVal.Append(",")
            sqlString.Append("Direzione,")
            sqlVal.Append("@Direzione")
            sqlVal.Append(",")

            sqlString.Append("gruppo,")
            sqlVal.Append("@Gruppo")
            sqlVal.Append(",")

            sqlString.Append("GUIDGrafica,")
            sqlVal.Append("''")
            sqlVal.Append(",")

            ' le proprietà che posso cambiare in calcolo e che quindi devono essere 
            ' riportate anche sulla gerarchia
            sqlString.Append("GUIDApporti,")
            sqlVal.Append("@GUIDApporti") ' subito prima del GUID_TIPO
            sqlVal.Append(",")

            ' GUIDDispersione è la chiave univoca che trovo sia nella dispersione del gruppo che in
            ' quella di INPUT_GERARCHIA
            sqlString.Append("GUIDDispersione,")
            sqlVal.Append("@GUIDDispersione")
            sqlVal.Append(",")

            ' This is the last column and has no trailing comma. Any column appended after it must
            ' add the comma here and in sqlVal.
            sqlString.Append("GUIDUIEI")
            sqlVal.Append("@GUIDUIEI")

            'ATTENZIONE
            'PARE CHE METTENDO VAL() ritorni double
            'INVECE STR() ritorna stringa
            'TENIAMO PRESENTE QUESTA ROBA NELLE SUCCESIVE ISTRUZIONI

            ' chisura comando di creazione
            sqlString.Append(") VALUES (")
            sqlString.Append(sqlVal.ToString)
            sqlString.Append(")")

            'ricerchiamo comunque se esiste un locale o se lo esplodiamo
            Dim Cm As Data.SqlServerCe.SqlCeCommand
            Dim Id As Integer

            Cm = connection.CreateCommand()
            Cm.CommandText = sqlString.ToString
            ' The parameter is added only when its placeholder was put into the text, which keeps
            ' the two zonaNon branches consistent.
            If Not zonaNon Then
                ' Nothing is turned into an empty string before binding, so every text column
                ' receives "" rather than a null.
                Cm.Parameters.AddWithValue("@GUIDStrutturaAssociata", If(Me.GUIDStrutturaAssociata, ""))
            End If
            Cm.Parameters.AddWithValue("@Codice", If(Me.Codice, ""))
            Cm.Parameters.AddWithValue("@Nome", If(Me.Elemento_Disperdente, ""))
            Cm.Parameters.AddWithValue("@Verso", If(Me.Verso, ""))
            Cm.Parameters.AddWithValue("@Direzione", If(Me.Direzione, ""))
            Cm.Parameters.AddWithValue("@Gruppo", If(Me.Gruppo, ""))
            Cm.Parameters.AddWithValue("@GUIDApporti", If(Me.GUIDApporti, ""))
            Cm.Parameters.AddWithValue("@GUIDDispersione", If(Me.GUIDDispersione, ""))
            Cm.Parameters.AddWithValue("@GUIDUIEI", If(Me.GUIDUIEI, ""))
            Cm.ExecuteNonQuery()

            Cm.Parameters.Clear()
            ' The new row id is read with a second command on the same connection. Because errors
            ' resume at the next statement, a failed insert returns 0.
            Cm.CommandText = "SELECT @@IDENTITY"
            Id = CInt(Cm.ExecuteScalar)

            Cm.Dispose()

            Return Id 'ok

        End Function

        Public Sub readFromDB(ByVal connection As Data.SqlServerCe.SqlCeConnection, ByVal codice As String, ByVal zonaNon As Boolean)
            '************************************************************************
            '	Descrizione:	carica una struttura da database
            '****************************************************************************
            On Error Resume Next


            ' A closed connection leaves the object completely untouched, including IDDispersione.
            If connection.State <> ConnectionState.Closed Then

                Dim Strsql As String
                ' Only the all-lowercase and all-uppercase forms of the code match, and only the
                ' first returned row is loaded.
                Strsql = "SELECT * FROM " & IIf(zonaNon, "DispersioniNON", "Dispersioni") & " WHERE Codice=@codiceMinuscolo OR " _
                           & "Codice=@codiceMaiuscolo"

                Dim Cmd As SqlCeCommand
                Dim rs As SqlCeDataReader

                Cmd = connection.CreateCommand()
                Cmd.CommandText = Strsql
                Cmd.Parameters.AddWithValue("@codiceMinuscolo", codice.ToLower())
                Cmd.Parameters.AddWithValue("@codiceMaiuscolo", codice.ToUpper)
                rs = Cmd.ExecuteReader()


                If rs.Read() Then
                    '
                    'carica i dati
                    ' 
                    If zonaNon Then
                        RecuperaDati_DispersioniDiZonaNON(connection, rs)
                    Else
                        RecuperaDati_DispersioniDiLocale(connection, rs)
                    End If
                Else

                    ' When no row is found, IDDispersione becomes 0 and every other field keeps
                    ' its current value.
                    Me.IDDispersione = 0

                End If

                rs.Close()
                Cmd.Dispose()

                Return
            End If
            Return
        End Sub

        Public Sub RecuperaDati_DispersioniDiZonaNON(connection As SqlCeConnection, ByVal rsDisp As SqlCeDataReader)

            On Error Resume Next

            nome = rsDisp("nome")
            Me.IDDispersione = rsDisp("ID")

            Codice = rsDisp("Codice")
            ' Elements from DispersioniNon carry the zone id negated, so 5 becomes -5, and
            ' IDLocale is always 0. WriteOnDB stores IDZona unchanged, whatever its sign.
            IDZona = rsDisp("IDZona") * -1
            IDLocale = 0
            IDStruttura = rsDisp("IDStruttura")
            Crono = rsDisp("Crono")
            Me.Elemento_Disperdente = rsDisp("Nome")
            tipoStrutt = rsDisp("tipostru")

            'Area del singolo elemento
            AreaLorda = rsDisp("Area")

            'se é un ponte aggiungo e non faccio calcoli
            If tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                Me.AreaNetta = rsDisp("Area")
                Me.AreaAlNetto = Me.AreaNetta
            Else

                If Not rsDisp("AreaNetta") Is DBNull.Value Then
                    AreaNetta = rsDisp("AreaNetta")
                Else

                    AreaNetta = VecchiaManiera_AreaNettaDiUnaDispersione(connection, rsDisp("IDZona"), rsDisp("IDLocale"), rsDisp("crono"), True)

                End If

                AreaAlNetto = AreaLorda


                If Not rsDisp("AreaSingolaNetta") Is DBNull.Value AndAlso rsDisp("AreaSingolaNetta") > 0 Then
                    AreaAlNetto = rsDisp("AreaSingolaNetta")
                Else

                    'devo fare un check in quanto nel caso di dispersioni tipo porta non uso questa formula
                    'perche nella formula delle doppie x almeno x1>0 e >=0 per cui la porta rimane con una sola x !
                    If tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                        ' A window uses height times base. Example: 1.2 × 1.5 = 1.8.
                        If Not rsDisp("Altezza1Netta") Is DBNull.Value AndAlso Not rsDisp("BaseNetta") Is DBNull.Value Then
                            _Altezza1Netta = rsDisp("Altezza1Netta")
                            _BaseNetta = rsDisp("BaseNetta")

                            'molto importante!
                            'dopo aver calcolato meglio l'area netta va spalmata anch eall'interno del numero di elementi
                            Me.AreaAlNetto = (Me.Altezza1Netta * Me.BaseNetta)

                        End If
                    Else
                        ' Other elements use the trapezoid of the two heights. Example: (2.7 +
                        ' 3.3) × 4 / 2 = 12. All three dimensions must be present, otherwise the
                        ' gross area stays.
                        If Not rsDisp("Altezza1Netta") Is DBNull.Value AndAlso Not rsDisp("Altezza2Netta") Is DBNull.Value AndAlso Not rsDisp("BaseNetta") Is DBNull.Value Then
                            _Altezza1Netta = rsDisp("Altezza1Netta")
                            _Altezza2Netta = rsDisp("Altezza2Netta")
                            _BaseNetta = rsDisp("BaseNetta")

                            'molto importante!
                            'dopo aver calcolato meglio l'area netta va spalmata anch eall'interno del numero di elementi
                            Me.AreaAlNetto = (Me.Altezza1Netta + Me.Altezza2Netta) * Me.BaseNetta / 2

                        End If
                    End If


                End If

                ' A per-element net area of zero or less, or one larger than the gross area, falls
                ' back to the gross area. Example: a net of 25 on a gross of 20 becomes 20.
                If Me.AreaAlNetto <= 0 OrElse Me.AreaAlNetto > Me.AreaLorda Then
                    ' questa condizione puo' essere vera se poi utilizzo l'input delle X grafiche..
                    ' in tal caso la detrazione la salverò senza modificare l'area.. per cui ad esempio x una porta con valore negativo
                    ' il valore da salvare e' l'area netta.. quindi ci metto l'area lorda nella colonna area netta in output_involucro
                    ' rispettado i dati richiesti dall'utente in INPUT_GRAFICO
                    Me.AreaAlNetto = Me.AreaLorda
                End If
            End If

            'Area detratta per dare informazioni
            AreaDetratta = 0
            If Not rsDisp("AreaDetratta") Is DBNull.Value Then
                AreaDetratta = rsDisp("AreaDetratta")
            End If

            Verso = rsDisp("verso")
            Direzione = rsDisp("direzione")
            Includi_Apportosolare = rsDisp("apportosolare")

            'U è il coefficiente di scambio termico W/mqK che fa riferimento alla temperatura ESTERNA
            ' uso cmq la teoria di 11300 che dice che se c'é verso ED appart ed appart é inf che EXT allora
            ' applica coeff riduttivo fisso di 0.5 ( appart e vano scala e loggia, per il resto si fanno i calcoli come da norma )

            ' al momento non devo eseguire il calcolo automatico del Btrg.
            ' mancano ancora alcune info in db .
            U = rsDisp("k")

            ' qui riporto lo schermo di sono nella dispersione, nella pratica
            ' dovrò avere nelle definizioni precalcolate, altri campi che trattano questo
            ' per il momento mantengo il solare fisso
            schermo_OpacaPrecalcolata = rsDisp("schermo")

            NElementi = rsDisp("Nelementi")

            Gruppo = rsDisp("gruppo")

            If Not rsDisp("Nota") Is DBNull.Value Then
                Me.Note = rsDisp("Nota")
            End If

            If Not rsDisp("tipo") Is DBNull.Value Then
                tipo = rsDisp("tipo")
            End If

            PercMaggiorazionePT = rsDisp("MaggPonteTermico11300")

            ' Btrg is not read from DispersioniNon and always starts at 0 here.
            Btrg = 0

            If Not rsDisp("FattoreEsposizione") Is DBNull.Value Then
                Me.e = rsDisp("FattoreEsposizione")
            End If

            GUIDStrutturaAssociata = ""
            ' appena arrivo crea il collegamento
            indexAmbienteConfinante11300 = -1

            If Not rsDisp("indexMaggPonteTermico11300") Is DBNull.Value Then
                Me.indexMaggPonteTermico11300 = rsDisp("indexMaggPonteTermico11300")
            End If

            If Not rsDisp("boolSpecificaGamma") Is DBNull.Value Then
                boolSpecificaGamma = rsDisp("boolSpecificaGamma")
            End If
            If Not rsDisp("gamma") Is DBNull.Value Then
                gamma = rsDisp("gamma")
            End If
            If Not rsDisp("beta") Is DBNull.Value Then
                beta = rsDisp("beta")
            End If
            ' The apporti collection is replaced only when a GUIDApporti is stored. Otherwise any
            ' earlier collection on this object stays as it was.
            If Not rsDisp("GUIDApporti") Is DBNull.Value AndAlso rsDisp("GUIDApporti") <> "" Then
                Me.GUIDApporti = rsDisp("GUIDApporti")

                'carico gli apporti e li associo a me stesso. NB qui non assegno ne guid ne nulla . lo
                ' faccio IO se mi serve!
                'bisogna caricare gli apporti solari di ogni mese presente in APPORTI
                Using Cm = connection.CreateCommand()

                    Cm.CommandText = "SELECT * FROM APPORTI WHERE GUIDApporti = @GUIDApporti"
                    Cm.Parameters.AddWithValue("@GUIDApporti", GUIDApporti)
                    Dim rs = Cm.ExecuteReader
                    Me.collApporti = New clCollezioneApportiSolari
                    Do While rs.Read
                        Dim Ap = New clApportoSolare
                        Ap.RecuperaDati(rs)
                        Me.collApporti.Add(Ap)
                        Ap = Nothing
                    Loop
                    rs.Close()


                End Using


            End If

            ' When no per-element net area was found, it is spread evenly over the elements.
            ' Example: 18 net over 3 elements gives 6. A count of zero or less divides by 1.
            If Me.AreaAlNetto = 0 Then
                Me.AreaAlNetto = Me.AreaNetta / IIf(Me.NElementi > 0, Me.NElementi, 1)
            End If
        End Sub

        ''' <summary>
        ''' Changes only GUIDStrutturaAssociata of one Dispersioni row. DispersioniNon has no such
        ''' column.
        ''' </summary>
        Public Shared Sub AggiornaPonteAssociato(ByVal connection As Data.SqlServerCe.SqlCeConnection,
                                                 ByVal IdDisp As Integer,
                                                 ByVal guidass As String)

            ' *********************************************
            'Questo metodo serve per aggiornare il ponte
            'associato perchè il metodo readfromdb sovrascriverebbe il valore e 
            'non va bene, quindi buona così e come ho fatto con il codice passato
            'guiddispersione_index ....che più o meno è tutto giuso
            '**********************************************
            On Error Resume Next
            Using Cm = connection.CreateCommand()

                Cm.CommandText = "UPDATE Dispersioni SET GUIDStrutturaAssociata=@guidass WHERE Id=" + IdDisp.ToString
                Cm.Parameters.AddWithValue("@guidass", If(guidass, ""))
                Cm.ExecuteNonQuery()

            End Using
        End Sub
        ''' <summary>
        ''' Rebuilds the net area of an element from rows saved without an AreaNetta value. It walks
        ''' the rows of the same zone and room in Crono order. A row of tipo 3 is a deduction that
        ''' belongs to the nearest earlier non-deduction row.
        ''' </summary>
        Public Shared Function VecchiaManiera_AreaNettaDiUnaDispersione(ByVal connection As SqlCeConnection, ByVal IDZona As Integer,
                                                                         ByVal IDLocale As Integer, ByVal crono As Integer) As Double
            Return VecchiaManiera_AreaNettaDiUnaDispersione(connection, IDZona, IDLocale, crono, False)
        End Function

        Private Shared Function VecchiaManiera_AreaNettaDiUnaDispersione(ByVal connection As SqlCeConnection, ByVal IDZona As Integer,
                                                                         ByVal IDLocale As Integer, ByVal crono As Integer,
                                                                         ByVal zonaNon As Boolean) As Double
            On Error Resume Next


            Dim AreaNetta As Double = 0
            Dim Strsql As String
            Dim Saltanozero As Boolean = False

            Strsql = "SELECT * FROM " & IIf(zonaNon, "DispersioniNON", "Dispersioni") & " WHERE idzona=" & IDZona & " AND idlocale=" & IDLocale & " ORDER BY Crono"
            Using Cmd = connection.CreateCommand()

                Cmd.CommandText = Strsql
                Dim rs2 As SqlCeDataReader = Cmd.ExecuteReader()

                While rs2.Read


                    ' This takes the gross area of the requested row. If that row is itself a
                    ' deduction it has nothing to subtract, so the walk stops there.
                    If crono = rs2("crono") Then
                        Saltanozero = True
                        AreaNetta = rs2("area")

                        If rs2("tipo") = 3 Then
                            Exit While
                        End If
                    Else
                        ' Consecutive tipo 3 rows after the requested one are subtracted, and the
                        ' first other row ends the walk. Example: wall 20 at crono 4, then
                        ' deductions 1.8 and 2.1 at cronos 5 and 6, then a wall at 7, gives 20 -
                        ' 1.8 - 2.1 = 16.1. No matching crono gives 0.
                        If (Saltanozero) Then
                            If rs2("tipo") = 3 Then
                                AreaNetta = AreaNetta - rs2("area")
                            Else
                                Exit While
                            End If
                        End If
                    End If
                End While

                ' Alla fine la colonna AreaNetta va sommata ad areanettatotale
                'potrebbe essere = a area
                rs2.Close()
            End Using

            Return AreaNetta
        End Function
        Public Sub RecuperaDati_DispersioniDiLocale(ByVal connection As SqlCeConnection, ByVal rsDisp As SqlCeDataReader)

            On Error Resume Next

            nome = rsDisp("nome")
            Me.IDDispersione = rsDisp("ID")

            Codice = rsDisp("Codice")
            IDZona = rsDisp("IDZona")
            IDLocale = rsDisp("IDLocale")
            IDStruttura = rsDisp("IDStruttura")
            Crono = rsDisp("Crono")
            Me.Elemento_Disperdente = rsDisp("Nome")
            tipoStrutt = rsDisp("tipostru")

            'Area del singolo elemento
            AreaLorda = rsDisp("Area")

            'se é un ponte aggiungo e non faccio calcoli
            If tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                ' Same bridge rule as in the non-heated loader: net equals gross.
                Me.AreaNetta = rsDisp("Area")
                Me.AreaAlNetto = Me.AreaNetta
            Else

                If Not rsDisp("AreaNetta") Is DBNull.Value Then
                    AreaNetta = rsDisp("AreaNetta")
                Else

                    AreaNetta = VecchiaManiera_AreaNettaDiUnaDispersione(connection, rsDisp("IDZona"), rsDisp("IDLocale"), rsDisp("crono"))

                End If

                AreaAlNetto = AreaLorda


                If Not rsDisp("AreaSingolaNetta") Is DBNull.Value AndAlso rsDisp("AreaSingolaNetta") > 0 Then
                    AreaAlNetto = rsDisp("AreaSingolaNetta")
                Else

                    'devo fare un check in quanto nel caso di dispersioni tipo porta non uso questa formula
                    'perche nella formula delle doppie x almeno x1>0 e >=0 per cui la porta rimane con una sola x !
                    If tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                        If Not rsDisp("Altezza1Netta") Is DBNull.Value AndAlso Not rsDisp("BaseNetta") Is DBNull.Value Then
                            _Altezza1Netta = rsDisp("Altezza1Netta")
                            _BaseNetta = rsDisp("BaseNetta")

                            'molto importante!
                            'dopo aver calcolato meglio l'area netta va spalmata anch eall'interno del numero di elementi
                            Me.AreaAlNetto = (Me.Altezza1Netta * Me.BaseNetta)

                        End If
                    Else
                        If Not rsDisp("Altezza1Netta") Is DBNull.Value AndAlso Not rsDisp("Altezza2Netta") Is DBNull.Value AndAlso Not rsDisp("BaseNetta") Is DBNull.Value Then
                            _Altezza1Netta = rsDisp("Altezza1Netta")
                            _Altezza2Netta = rsDisp("Altezza2Netta")
                            _BaseNetta = rsDisp("BaseNetta")

                            'molto importante!
                            'dopo aver calcolato meglio l'area netta va spalmata anch eall'interno del numero di elementi
                            Me.AreaAlNetto = (Me.Altezza1Netta + Me.Altezza2Netta) * Me.BaseNetta / 2

                        End If
                    End If


                End If

                ' Same clamp as in the non-heated loader: zero or less, or more than gross,
                ' becomes gross.
                If Me.AreaAlNetto <= 0 OrElse Me.AreaAlNetto > Me.AreaLorda Then
                    ' questa condizione puo' essere vera se poi utilizzo l'input delle X grafiche..
                    ' in tal caso la detrazione la salverò senza modificare l'area.. per cui ad esempio x una porta con valore negativo
                    ' il valore da salvare e' l'area netta.. quindi ci metto l'area lorda nella colonna area netta in output_involucro
                    ' rispettado i dati richiesti dall'utente in INPUT_GRAFICO
                    Me.AreaAlNetto = Me.AreaLorda
                End If
            End If

            'Area detratta per dare informazioni
            AreaDetratta = 0
            If Not rsDisp("AreaDetratta") Is DBNull.Value Then
                AreaDetratta = rsDisp("AreaDetratta")
            End If

            Sonda = rsDisp("sonda")

            If Not rsDisp("Escludi") Is DBNull.Value Then
                Me.Escludi = rsDisp("Escludi")
            End If

            Verso = rsDisp("verso")
            Direzione = rsDisp("direzione")
            Includi_Apportosolare = rsDisp("apportosolare")

            'U è il coefficiente di scambio termico W/mqK che fa riferimento alla temperatura ESTERNA
            ' uso cmq la teoria di 11300 che dice che se c'é verso ED appart ed appart é inf che EXT allora
            ' applica coeff riduttivo fisso di 0.5 ( appart e vano scala e loggia, per il resto si fanno i calcoli come da norma )

            ' al momento non devo eseguire il calcolo automatico del Btrg.
            ' mancano ancora alcune info in db .
            U = rsDisp("k")

            NElementi = rsDisp("Nelementi")

            If Not rsDisp("gruppo") Is DBNull.Value Then
                Gruppo = rsDisp("gruppo")
            End If
            If rsDisp("Nota") Is DBNull.Value Then
                Me.Note = ""
            Else
                Me.Note = rsDisp("Nota")
            End If
            ' qui riporto lo schermo di sono nella dispersione, nella pratica
            ' dovrò avere nelle definizioni precalcolate, altri campi che trattano questo
            ' per il momento mantengo il solare fisso
            schermo_OpacaPrecalcolata = rsDisp("schermo")
            tipo = rsDisp("tipo")

            PercMaggiorazionePT = rsDisp("MaggPonteTermico11300")
            Btrg = rsDisp("Btrg11300")

            ' The exposure factor defaults to 1 when the column is null.
            e = 1
            If Not rsDisp("FattoreEsposizione") Is DBNull.Value Then
                e = rsDisp("FattoreEsposizione")
            End If

            If Not rsDisp("GUIDStrutturaAssociata") Is DBNull.Value Then
                GUIDStrutturaAssociata = rsDisp("GUIDStrutturaAssociata")
            End If

            If Not rsDisp("indexAmbienteConfinante11300") Is DBNull.Value Then
                indexAmbienteConfinante11300 = rsDisp("indexAmbienteConfinante11300")
            End If
            If Not rsDisp("indexMaggPonteTermico11300") Is DBNull.Value Then
                indexMaggPonteTermico11300 = rsDisp("indexMaggPonteTermico11300")
            End If
            If Not rsDisp("boolSpecificaGamma") Is DBNull.Value Then
                boolSpecificaGamma = rsDisp("boolSpecificaGamma")
            End If
            If Not rsDisp("gamma") Is DBNull.Value Then
                gamma = rsDisp("gamma")
            End If
            If Not rsDisp("beta") Is DBNull.Value Then
                beta = rsDisp("beta")
            End If
            If Not rsDisp("cmbTetto") Is DBNull.Value Then
                cmbTetto = rsDisp("cmbTetto")
            End If
            ' le proprietà che posso cambiare in calcolo e che quindi devono essere 
            ' riportate anche sulla gerarchia

            'inoltre recupero le proprietà calcolate per questo locale
            If Not rsDisp("xBari") Is DBNull.Value Then
                xBari = rsDisp("xBari")
            End If
            If Not rsDisp("yBari") Is DBNull.Value Then
                yBari = rsDisp("yBari")
            End If
            If Not rsDisp("zBari") Is DBNull.Value Then
                zBari = rsDisp("zBari")
            End If

            If Not rsDisp("Vx") Is DBNull.Value Then
                Vx = rsDisp("Vx")
            End If
            If Not rsDisp("Vy") Is DBNull.Value Then
                Vy = rsDisp("Vy")
            End If
            If Not rsDisp("hk") Is DBNull.Value Then
                Hk = rsDisp("hk")
            End If
            If Not rsDisp("livello") Is DBNull.Value Then
                Me.Livello = rsDisp("livello")
            Else
                Me.Livello = 0
            End If

            If Not rsDisp("Riflettanza") Is DBNull.Value Then
                Me.Riflettanza = rsDisp("Riflettanza")
            Else
                Me.Riflettanza = 0
            End If

            If Not rsDisp("Sm") Is DBNull.Value Then
                Me.Sm = rsDisp("Sm")
            Else
                Me.Sm = 0
            End If

            If Not rsDisp("T") Is DBNull.Value Then
                Me.T = rsDisp("T")
            Else
                Me.T = 0
            End If

            If Not rsDisp("Avetro") Is DBNull.Value Then
                Me.AVetro = rsDisp("Avetro")
            Else
                Me.AVetro = 0
            End If

            If Not rsDisp("epsilon") Is DBNull.Value Then
                Me.epsilon = rsDisp("epsilon")
            Else
                Me.epsilon = 0
            End If


            If Not rsDisp("psi") Is DBNull.Value Then
                Me.psi = rsDisp("psi")
            Else
                Me.psi = 0
            End If


            If Not rsDisp("FLDm") Is DBNull.Value Then
                Me.FLDm = rsDisp("FLDm")
            Else
                Me.FLDm = 0
            End If

            If Not rsDisp("GUIDDispersione") Is DBNull.Value Then
                GUIDDispersione = rsDisp("GUIDDispersione")
            Else
                GUIDDispersione = ""
            End If

            If Not rsDisp("GUIDUIEI") Is DBNull.Value Then
                GUIDUIEI = rsDisp("GUIDUIEI")
            Else
                GUIDUIEI = ""
            End If


            If Not rsDisp("spenta") Is DBNull.Value Then
                Me.Spenta = rsDisp("spenta")
            Else
                Me.Spenta = False
            End If

            If Not rsDisp("NonSostituibile") Is DBNull.Value Then
                Me.NonSostituibile = rsDisp("NonSostituibile")
            Else
                Me.NonSostituibile = False
            End If

            ' qua faccio in modo che le uniee precalcolate mi prendano i
            ' valori mensili arrivati da precalcolata. Mi sono dimenticato di farlo prima
            ' e adesso qua lo aggiungo
            Array.Clear(Me.Umensile, 0, 12)

            If Me.EunaPrecalcolataUmensile Then
                ' recupero gli Umensile ad essa assicciati
                ' essendo in locale, recupero usando l'apposita classe.. magari
                ' li prendo dalla gerarchia quando c'é il progetto aperto.. in futuro..
                Dim nomeDB = GetNomeDBFromConnection(connection.ConnectionString)
                Dim precal = New TERMOLOG.Archivi.Elementi.Precalcolata(ClGlobal.prog, System.IO.Path.GetDirectoryName(nomeDB))
                precal.RetrieveFromId("", Me.IDStruttura, connection)
                For mese = 0 To 11
                    Me.Umensile(mese) = precal.U_mensile(mese)
                Next
                precal = Nothing

            End If


            If Not rsDisp("GUIDApporti") Is DBNull.Value AndAlso rsDisp("GUIDApporti") <> "" Then
                Me.GUIDApporti = rsDisp("GUIDApporti")

                'carico gli apporti e li associo a me stesso. NB qui non assegno ne guid ne nulla . lo
                ' faccio IO se mi serve!
                'bisogna caricare gli apporti solari di ogni mese presente in APPORTI
                Using Cm = connection.CreateCommand()

                    Cm.CommandText = "SELECT * FROM APPORTI WHERE GUIDApporti = @GUIDApporti"
                    Cm.Parameters.AddWithValue("@GUIDApporti", GUIDApporti)
                    Dim rs = Cm.ExecuteReader
                    Me.collApporti = New clCollezioneApportiSolari
                    Do While rs.Read
                        Dim Ap = New clApportoSolare
                        Ap.RecuperaDati(rs)
                        Me.collApporti.Add(Ap)
                        Ap = Nothing
                    Loop
                    rs.Close()


                End Using


            End If

            If Me.AreaAlNetto = 0 Then
                Me.AreaAlNetto = Me.AreaNetta / IIf(Me.NElementi > 0, Me.NElementi, 1)
            End If

        End Sub

        ''' <summary>
        ''' Returns the text after "=" in the first segment that contains "Data Source". Example:
        ''' "Data Source=progetto.sdf;Mode=Read" gives "progetto.sdf". An empty string, or no such
        ''' segment, gives "".
        ''' </summary>
        Private Shared Function GetNomeDBFromConnection(ByVal stringa As String) As String
            ' se dbn_Name e' vuoto
            ' passato alla consoleapp
            On Error Resume Next
            If stringa = "" Then
                Return ""
            Else
                Dim aa() As String = stringa.Split(";")
                For i = 0 To aa.Length - 1
                    If aa(i) <> "" Then
                        'ricava dal database il nomde del database
                        If aa(i).Trim.Contains("Data Source") Then
                            Dim bb() As String = aa(i).Trim.Split("=")
                            Return bb(1)
                        End If
                    End If
                Next i
            End If
            Return ""
        End Function

        'ad ogni fine mese mi swga l'apporto gratuito nel progetto per ogni mese
        Public Function Hix(ByVal U_da_utilizzare As Double) As Double
            ' Heat transfer coefficient of the element, as net area times the U passed in.
            ' Example: 16.1 × 0.3 = 4.83.
            Return Me.AreaNetta * U_da_utilizzare
        End Function

        ''' <summary>
        ''' Returns a multiplier, not a U. It is 1 unless bridges are not analytic and the structure
        ''' is an opaque or precalculated wall. Example: PercMaggiorazionePT 15 gives 1.15.
        ''' </summary>
        Public Function cambiaU_per_MaggiorazionePT(ByVal progettoCorrente As clProgetto) As Double
            On Error Resume Next

            '*****************************************************************************
            'Dobbiamo stabilire quale è Uk per vedere a quali strutture si applica Btr
            '****************************************************************************
            '20120512
            Dim DispCalc As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(
                                                                    Me.tipoStrutt, Me.IDStruttura)
            Dim ris As Double = 1

            'prima controllo analitico ponti per non applicare la maggiorazione
            If Not progettoCorrente.boolAnalitico_PontiTermici Then
                'SE LA STRUTTURA IN DEFIZIONE SONO UNA OPACA E'UNA PARETE ALLORA
                'APPLICO LA MAGGIORAZIONE
                If DispCalc.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                    If DispCalc.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PARETE Then
                        ris = (Me.PercMaggiorazionePT / 100) + 1

                    End If
                ElseIf DispCalc.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    If DispCalc.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE Then
                        ris = (Me.PercMaggiorazionePT / 100) + 1
                    End If
                End If
            End If

            Return ris
        End Function
        ''' <summary>
        ''' Returns the largest monthly U over the heated months, with negative months counted as 0.
        ''' It returns -1 when no month is heated. Each E_MESI value is used directly as the
        ''' Umensile index, so those values must lie between 0 and 11.
        ''' </summary>
        Public Function Uminore_Mensile(ByVal progettoCorrente As clProgetto) As Double
            On Error Resume Next

            '******************************************************************************************
            'attento devi ritornare tutto in WATT...attualmente la precale e in KCAL
            '******************************************************************************************
            Dim ris As Double = -1

            For Each minduser As Integer In
                    ([Enum].GetValues(GetType(ClGlobal.E_MESI)))

                If progettoCorrente.MeseRiscaldato(minduser) Then
                    Dim tmp = Me.Umensile(minduser)
                    If tmp < 0 Then
                        tmp = 0
                    End If
                    If ris < tmp Then
                        ris = tmp
                    End If
                End If
            Next

            Return ris
        End Function
        ''' <summary>
        ''' Returns Btrg only for opaque or precalculated walls, floors and ceilings, and only when
        ''' ground structures are not analytic. Every other case gives 1. Elements loaded from
        ''' DispersioniNon carry Btrg 0.
        ''' </summary>
        Public Function cambiaU_per_Btrg(ByVal progettoCorrente As clProgetto) As Double
            On Error Resume Next
            Dim Btr As Double = 1

            'Dobbiamo stabilire quale è Uk per vedere a quali strutture si applica Btr
            '20120512
            Dim DispCalc As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(
                                                                    Me.tipoStrutt, Me.IDStruttura)
            ' devi aggiungere tutte le strutture opacheanche a contatto con il terreno.. quindi per ora
            ' setto non analitica per verso terreno.. non Btr non dipende piu da eventuali che siano
            ' ad esempio Pareti, soffitti o pavimenti a contatto con il terreno
            If Not progettoCorrente.boolAnalitico_StruttureVersoTerreno Then
                If DispCalc.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                    If DispCalc.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PARETE Or DispCalc.TipoOpaca =
                        clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO Or DispCalc.TipoOpaca =
                        clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO Then
                        Btr = Me.Btrg
                    End If
                ElseIf DispCalc.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    If DispCalc.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE Or
                        DispCalc.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO Or
                        DispCalc.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO Then
                        Btr = Me.Btrg
                    End If
                End If
            End If
            Return Btr
        End Function

        ''' <summary>
        ''' An indexConsideraOstacolo of zero means the obstacle counts in every month, and the bit
        ''' mask is not read at all.
        ''' </summary>
        Public Shared Function ostacoloPresente(ByVal nMese As Byte, ByVal apportoOstacolo As clApportoSolare) As Boolean
            ' inizializzo a un numero maggiore di 11 in modo da verificare se ho messo un'indicazione in linea
            ' se messo -1 nulla e' rimasto da definire
            'determinare il fattore di esposizione stagionale specifico es pas casa, contempla di non considerare
            'l'ombreggiamento neanche nel mese adiacente alle stagioni intermedie che quindi se va dal 1 settembre
            'al 30 aprile non porrò a zero l'apporto nel mese di maggio, mentre la 13349 tiene conto delle esposizioni
            'stagionali generiche o specifiche, in questo caso si mette a zero tutte le ostruzioni nei mesi in cui viene
            'dichiarato un ostacolo, quindi se ho da settembre ad aprile porrò a zero le ostruzioni anche a maggio
            ' questo perchè nelle stagioni intermedie ci possono essere ostacoli ad esempio come il traffico, che posso
            ' dichiarare con una o piu esposizioni stagionali generiche, dichiarando specificamente gli ostacoli per 
            ' dichiarare le ostruzioni esterne, gli aggetti ecc ecc.. BASTA DICHIARARE LA STAGIONE INTERMEDIA NON INTERESSATA
            ' CON UN 'L
            'SE FC= 1 NO OMBREGGIAMENTO e quindi no coefficiente
            'determinare il fattore di ombreggiamento stagionale

            'Salva come stringa binaria reversa perche' devo controllare
            ' in ordine cronologico.. questo viene dal fatto che ad esempio bin = 110000
            ' avro' la possibilita di avere tutti gli ostacoli presenti per Gennaio e Febbraio senza poter fare errori
            ' mentre se salvavo binario normale, senza fare la reverse.. in caso di valore = 100010
            ' a causa della lunghezza della stringa.. non sapendo dove sono gli zeri avrei
            ' potuto avere un errore di due mesi.. nel caso io 
            ' rilevo ad esempio una stagione tipo da 0101 a 0103 ed un'altra da 0911 a 0212
            ' e sempre la somma sarebbe compresa tra 1010 e 1012
            ' dovendo invece verificare da un punto di vista condievlarix anche quando una stagione é inclusa nell'altra
            ' allora un indice manuale sarebbe stato scomodo e non utile
            ' cosi invece verificando binario da destra verso sinistra.. i casi
            ' di inclusione diventano inclusione iniziale
            If apportoOstacolo.indexConsideraOstacolo = 0 Then Return True

            ' consideraOstacolo is read as a base-2 mask and reversed, so character n is bit n and
            ' stands for month index n. Example: 6 is "110", reversed "011", so month 0 reports no
            ' obstacle and months 1 and 2 report one.
            Dim s As String = Convert.ToString(apportoOstacolo.consideraOstacolo, 2)
            s = StrReverse(s)
            Dim ca() = s.ToCharArray()
            ' A month index past the highest set bit has no character left, so it counts as no
            ' obstacle instead of running off the array.
            If ca.Length - 1 < nMese OrElse ca(nMese) = "0" Then
                'avrei potuto cercare il numero massimo di cifre in base al numero massimo di stagioni,
                ' ma cosi annullo nel caso non ci sia piu traccia nella stringa.. tanto Reverse rema' 
                ' sempre da zero in avanti
                Return False
            Else
                Return True
            End If
        End Function

#Region "Classe Serializzabile"

        ''' <summary>
        ''' Two layouts are read: OUTPUT_Involucro, and otherwise INPUT_Dispersione. Each element is
        ''' optional, but they are tested in a fixed sequence. An element that appears out of order
        ''' stops the fields after it from being read.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next
            If reader.Name = "OUTPUT_Involucro" Then

                'faccio come faccio per il locale in quanto assegno solo quello che mi serve
                reader.ReadStartElement("OUTPUT_Involucro")

                If reader.Name = "IDDispersione" Then
                    ' Val parses "." decimals, which matches the Str output written by WriteXml,
                    ' whatever the locale.
                    Me.IDDispersione = Val(reader.ReadElementString("IDDispersione"))
                End If

                If reader.Name = "IDZona" Then
                    Me.IDZona = Val(reader.ReadElementString("IDZona"))
                End If

                If reader.Name = "IDLocale" Then
                    Me.IDLocale = Val(reader.ReadElementString("IDLocale"))
                End If

                If reader.Name = "IDStruttura" Then
                    Me.IDStruttura = Val(reader.ReadElementString("IDStruttura"))
                End If

                If reader.Name = "Crono" Then
                    Me.Crono = Val(reader.ReadElementString("Crono"))
                End If

                If reader.Name = "Codice" Then
                    Me.Codice = reader.ReadElementString("Codice")
                End If

                If reader.Name = "Elemento_Disperdente" Then
                    Me.Elemento_Disperdente = reader.ReadElementString("Elemento_Disperdente")
                End If

                If reader.Name = "AreaLorda" Then
                    Me.AreaLorda = Val(reader.ReadElementString("AreaLorda"))
                End If

                If reader.Name = "AreaNetta" Then
                    Me.AreaNetta = Val(reader.ReadElementString("AreaNetta"))
                End If

                If reader.Name = "AreaNettaSingola" Then
                    Me.AreaAlNetto = Val(reader.ReadElementString("AreaNettaSingola"))
                End If

                If reader.Name = "Verso" Then
                    Me.Verso = reader.ReadElementString("Verso")
                End If

                If reader.Name = "Direzione" Then
                    Me.Direzione = reader.ReadElementString("Direzione")
                End If

                If reader.Name = "tipoStrutt" Then
                    Me.tipoStrutt = CType(Val(reader.ReadElementString("tipoStrutt")), clProprietaProgetto.E_TIPO_STRUTTURA)
                End If

                If reader.Name = "apportosolare" Then
                    ' Boolean text such as "True" or "False" is converted implicitly to the
                    ' property type.
                    Me.Includi_Apportosolare = reader.ReadElementString("apportosolare")
                End If

                If reader.Name = "U" Then
                    Me.U = Val(reader.ReadElementString("U"))
                End If

                If reader.Name = "NElementi" Then
                    Me.NElementi = Val(reader.ReadElementString("NElementi"))
                End If

                If reader.Name = "schermo" Then
                    Me.schermo_OpacaPrecalcolata = Val(reader.ReadElementString("schermo"))
                End If

                If reader.Name = "tipo" Then
                    Me.tipo = Val(reader.ReadElementString("tipo"))
                End If

                If reader.Name = "PercMaggiorazionePT" Then
                    Me.PercMaggiorazionePT = Val(reader.ReadElementString("PercMaggiorazionePT"))
                End If

                If reader.Name = "Btrg" Then
                    Me.Btrg = Val(reader.ReadElementString("Btrg"))
                End If

                If reader.Name = "GUIDStrutturaAssociata" Then
                    Me.GUIDStrutturaAssociata = reader.ReadElementString("GUIDStrutturaAssociata")
                End If

                If reader.Name = "indexAmbienteConfinante11300" Then
                    Me.indexAmbienteConfinante11300 = Val(reader.ReadElementString("indexAmbienteConfinante11300"))
                End If

                If reader.Name = "indexMaggPonteTermico11300" Then
                    Me.indexMaggPonteTermico11300 = Val(reader.ReadElementString("indexMaggPonteTermico11300"))
                End If

                If reader.Name = "Gruppo" Then
                    Me.Gruppo = reader.ReadElementString("Gruppo")
                End If

                If reader.Name = "Note" Then
                    Me.Note = reader.ReadElementString("Note")
                End If

                If reader.Name = "Sonda" Then
                    Me.Sonda = reader.ReadElementString("Sonda")
                End If

                'LEGGO IL CAMPO ESCLUDI SOLO SE ESISTE
                If reader.Name = "esc" Then
                    Me.Escludi = reader.ReadElementString("esc")
                End If


                If reader.Name = "e" Then
                    Me.e = Val(reader.ReadElementString("e"))
                End If

                If reader.Name = "x" Then
                    Me.xBari = Val(reader.ReadElementString("x"))
                End If

                If reader.Name = "y" Then
                    Me.yBari = Val(reader.ReadElementString("y"))
                End If

                If reader.Name = "z" Then
                    Me.zBari = Val(reader.ReadElementString("z"))
                End If

                If reader.Name = "vx" Then
                    Me.Vx = Val(reader.ReadElementString("vx"))
                End If

                If reader.Name = "vy" Then
                    Me.Vy = Val(reader.ReadElementString("vy"))
                End If

                If reader.Name = "hk" Then
                    Me.Hk = Val(reader.ReadElementString("hk"))
                End If

                If reader.Name = "pp" Then
                    Me.Livello = Val(reader.ReadElementString("pp"))
                End If

                ' le proprietà che posso cambiare in calcolo e che quindi devono essere 
                ' riportate anche sulla gerarchia
                If reader.Name = "GUIDApporti" Then
                    Me.GUIDApporti = reader.ReadElementString("GUIDApporti")
                End If
                Dim Apo As New clApportoSolare
                ' The apporti collection is always replaced, so a document without an Apporti
                ' element leaves it empty.
                Me.collApporti = New clCollezioneApportiSolari
                'meglio cosi in modo da avere un elemnto . in diciamo assoluto.. visto che non entrero mai nel codice 
                ' mentre leggo i dati dinamici dell elemento 
                If reader.Name = "Apporti" Then

                    reader.ReadStartElement("Apporti")
                    Do While reader.Name = "Apporto"
                        reader.ReadStartElement("Apporto")
                        Apo = New clApportoSolare
                        Apo.ReadXml(reader)
                        reader.ReadEndElement()
                        Me.collApporti.Add(Apo)
                        Apo = Nothing
                        reader.ReadEndElement()

                    Loop
                    reader.ReadEndElement()

                End If

                ' These values are recomputed from the project on demand. They are read only to
                ' move past them and are then discarded.
                If reader.Name = "VersoAppartamentoConfinante" Then
                    reader.ReadElementString("VersoAppartamentoConfinante")
                End If


                If reader.Name = "VersoZNR" Then
                    reader.ReadElementString("VersoZNR")
                End If

                If reader.Name = "Verso_SerraSolare" Then
                    reader.ReadElementString("Verso_SerraSolare")
                End If
                reader.ReadEndElement()
            Else

                reader.ReadStartElement("INPUT_Dispersione")

                If reader.Name = "IDDispersione" Then
                    Me.IDDispersione = Val(reader.ReadElementString("IDDispersione"))
                End If

                If reader.Name = "IDZona" Then
                    Me.IDZona = Val(reader.ReadElementString("IDZona"))
                End If

                If reader.Name = "IDLocale" Then
                    Me.IDLocale = Val(reader.ReadElementString("IDLocale"))
                End If

                If reader.Name = "IDStruttura" Then
                    Me.IDStruttura = Val(reader.ReadElementString("IDStruttura"))
                End If

                If reader.Name = "Crono" Then
                    Me.Crono = Val(reader.ReadElementString("Crono"))
                End If

                If reader.Name = "Codice" Then
                    Me.Codice = reader.ReadElementString("Codice")
                End If

                If reader.Name = "Elemento_Disperdente" Then
                    Me.Elemento_Disperdente = reader.ReadElementString("Elemento_Disperdente")
                End If

                If reader.Name = "AreaLorda" Then
                    Me.AreaLorda = Val(reader.ReadElementString("AreaLorda"))
                End If

                If reader.Name = "AreaNetta" Then
                    Me.AreaNetta = Val(reader.ReadElementString("AreaNetta"))
                End If

                If reader.Name = "AreaNettaSingola" Then
                    Me.AreaAlNetto = Val(reader.ReadElementString("AreaNettaSingola"))
                End If

                If reader.Name = "Verso" Then
                    Me.Verso = reader.ReadElementString("Verso")
                End If

                If reader.Name = "Direzione" Then
                    Me.Direzione = reader.ReadElementString("Direzione")
                End If

                If reader.Name = "tipoStrutt" Then
                    Me.tipoStrutt = CType(Val(reader.ReadElementString("tipoStrutt")), clProprietaProgetto.E_TIPO_STRUTTURA)
                End If

                If reader.Name = "apportosolare" Then
                    Me.Includi_Apportosolare = reader.ReadElementString("apportosolare")
                End If

                If reader.Name = "U" Then
                    Me.U = Val(reader.ReadElementString("U"))
                End If

                If reader.Name = "NElementi" Then
                    Me.NElementi = Val(reader.ReadElementString("NElementi"))
                End If

                If reader.Name = "schermo" Then
                    Me.schermo_OpacaPrecalcolata = Val(reader.ReadElementString("schermo"))
                End If

                If reader.Name = "tipo" Then
                    Me.tipo = Val(reader.ReadElementString("tipo"))
                End If

                If reader.Name = "PercMaggiorazionePT" Then
                    Me.PercMaggiorazionePT = Val(reader.ReadElementString("PercMaggiorazionePT"))
                End If

                If reader.Name = "Btrg" Then
                    Me.Btrg = Val(reader.ReadElementString("Btrg"))
                End If

                If reader.Name = "GUIDStrutturaAssociata" Then
                    Me.GUIDStrutturaAssociata = reader.ReadElementString("GUIDStrutturaAssociata")
                End If

                If reader.Name = "indexAmbienteConfinante11300" Then
                    Me.indexAmbienteConfinante11300 = Val(reader.ReadElementString("indexAmbienteConfinante11300"))
                End If

                If reader.Name = "indexMaggPonteTermico11300" Then
                    Me.indexMaggPonteTermico11300 = Val(reader.ReadElementString("indexMaggPonteTermico11300"))
                End If

                If reader.Name = "Gruppo" Then
                    Me.Gruppo = reader.ReadElementString("Gruppo")
                End If

                If reader.Name = "Note" Then
                    Me.Note = reader.ReadElementString("Note")
                End If

                If reader.Name = "Sonda" Then
                    Me.Sonda = reader.ReadElementString("Sonda")
                End If

                'LEGGO IL CAMPO ESCLUDI SOLO SE ESISTE
                If reader.Name = "esc" Then
                    Me.Escludi = reader.ReadElementString("esc")
                End If

                If reader.Name = "e" Then
                    Me.e = Val(reader.ReadElementString("e"))
                End If

                If reader.Name = "x" Then
                    ' leftover!
                    Me.xBari = Val(reader.ReadElementString("x"))
                End If

                If reader.Name = "y" Then
                    ' leftover!
                    Me.yBari = Val(reader.ReadElementString("y"))
                End If

                If reader.Name = "z" Then
                    ' leftover!
                    Me.zBari = Val(reader.ReadElementString("z"))
                End If

                If reader.Name = "vx" Then
                    ' leftover!
                    Me.Vx = Val(reader.ReadElementString("vx"))
                End If

                If reader.Name = "vy" Then
                    ' leftover!
                    Me.Vy = Val(reader.ReadElementString("vy"))
                End If

                If reader.Name = "hk" Then
                    Me.Hk = Val(reader.ReadElementString("hk"))
                End If

                If reader.Name = "pp" Then
                    Me.Livello = Val(reader.ReadElementString("pp"))
                End If

                ' le proprietà che posso cambiare in calcolo e che quindi devono essere 
                ' riportate anche sulla gerarchia
                If reader.Name = "GUIDApporti" Then
                    Me.GUIDApporti = reader.ReadElementString("GUIDApporti")
                End If
                Dim Apo As New clApportoSolare
                Me.collApporti = New clCollezioneApportiSolari
                'meglio cosi in modo da avere un elemnto . in diciamo assoluto.. visto che non entrero mai nel codice 
                ' mentre leggo i dati dinamici dell elemento 
                If reader.Name = "Apporti" Then

                    reader.ReadStartElement("Apporti")
                    Do While reader.Name = "Apporto"
                        reader.ReadStartElement("Apporto")
                        Apo = New clApportoSolare
                        Apo.ReadXml(reader)
                        reader.ReadEndElement()
                        Me.collApporti.Add(Apo)
                        Apo = Nothing

                        '<sp>False</sp> aggiunge un nodo non consentito a readelementstring
                        '<m2sp>False</m2sp>
                        If reader.NodeType = XmlNodeType.EndElement Then
                            reader.ReadEndElement()
                        End If
                    Loop
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If

                End If

                If reader.Name = "VersoAppartamentoConfinante" Then
                    reader.ReadElementString("VersoAppartamentoConfinante")
                End If


                If reader.Name = "VersoZNR" Then
                    reader.ReadElementString("VersoZNR")
                End If

                If reader.Name = "Verso_SerraSolare" Then
                    reader.ReadElementString("Verso_SerraSolare")
                End If

                ' le assegno al limite dei locali perche li in quadro C non mi servono
                ' leggo i mensili
                For i = 0 To 11
                    ' Only non-zero months are written, and missing ones are not cleared here. A
                    ' reused object therefore keeps its old monthly values for those months.
                    If reader.Name = "Umensile" & i Then
                        Me.Umensile(i) = Val(reader.ReadElementString("Umensile" & i))
                    End If
                Next

                ' The seven values are read by position, not by name, so the writer must keep the
                ' order rr, sm, tt, av, ep, ps, fl.
                If reader.Name = "rr" Then
                    Me.Riflettanza = Val(reader.ReadElementString)
                    Me.Sm = Val(reader.ReadElementString)
                    Me.T = Val(reader.ReadElementString)
                    Me.AVetro = Val(reader.ReadElementString)
                    Me.epsilon = Val(reader.ReadElementString)
                    Me.psi = Val(reader.ReadElementString)
                    Me.FLDm = Val(reader.ReadElementString)
                End If

                If reader.Name = "b" Then
                    Me.beta = Val(reader.ReadElementString)
                End If

                If reader.Name = "g" Then
                    Me.gamma = Val(reader.ReadElementString)
                End If

                ' gdd and gdd1 are omitted by the writer when empty. When they are missing, the
                ' GUIDs are set to "" rather than kept.
                If reader.Name = "gdd" Then
                    Me.GUIDDispersione = reader.ReadElementString
                Else
                    Me.GUIDDispersione = ""
                End If

                If reader.Name = "gdd1" Then
                    Me.GUIDUIEI = reader.ReadElementString
                Else
                    Me.GUIDUIEI = ""
                End If

                ' sp is written only when the element is switched off, so its absence means False.
                If reader.Name = "sp" Then
                    Me.Spenta = reader.ReadElementString
                Else
                    Me.Spenta = False
                End If

                reader.ReadEndElement()

            End If
            ' The same even spread as after a database load, applied when no per-element net area
            ' was read.
            If Me.AreaAlNetto = 0 Then
                Me.AreaAlNetto = Me.AreaNetta / IIf(Me.NElementi > 0, Me.NElementi, 1)
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            ' Writing fills in AreaAlNetto on the object itself before saving, so serializing can
            ' change its state.
            If Me.AreaAlNetto = 0 Then
                Me.AreaAlNetto = Me.AreaNetta / IIf(Me.NElementi > 0, Me.NElementi, 1)
            End If
            ' The writer always produces the INPUT_Dispersione layout.
            writer.WriteStartElement("INPUT_Dispersione")
            writer.WriteElementString("IDDispersione", Str(Me.IDDispersione))
            writer.WriteElementString("IDZona", Str(Me.IDZona))
            writer.WriteElementString("IDLocale", Str(Me.IDLocale))
            writer.WriteElementString("IDStruttura", Str(Me.IDStruttura))
            writer.WriteElementString("Crono", Str(Me.Crono))
            writer.WriteElementString("Codice", Me.Codice)
            writer.WriteElementString("Elemento_Disperdente", Me.Elemento_Disperdente)
            writer.WriteElementString("AreaLorda", Str(Me.AreaLorda))
            writer.WriteElementString("AreaNetta", Str(Me.AreaNetta))
            writer.WriteElementString("AreaNettaSingola", Str(Me.AreaAlNetto))
            writer.WriteElementString("Verso", Me.Verso)
            writer.WriteElementString("Direzione", Me.Direzione)
            writer.WriteElementString("tipoStrutt", Str(Me.tipoStrutt))
            writer.WriteElementString("apportosolare", Str(Me.Includi_Apportosolare))
            writer.WriteElementString("U", Str(Me.U))
            writer.WriteElementString("NElementi", Str(Me.NElementi))
            writer.WriteElementString("schermo", Str(Me.schermo_OpacaPrecalcolata))
            writer.WriteElementString("tipo", Str(Me.tipo))
            writer.WriteElementString("PercMaggiorazionePT", Str(Me.PercMaggiorazionePT))
            writer.WriteElementString("Btrg", Str(Me.Btrg))
            writer.WriteElementString("GUIDStrutturaAssociata", Me.GUIDStrutturaAssociata)
            writer.WriteElementString("indexAmbienteConfinante11300", Str(Me.indexAmbienteConfinante11300))


            writer.WriteElementString("indexMaggPonteTermico11300", Str(Me.indexMaggPonteTermico11300))
            writer.WriteElementString("Gruppo", Me.Gruppo)
            writer.WriteElementString("Note", Me.Note)
            writer.WriteElementString("Sonda", Me.Sonda)

            ' esc is written only when True, and the reader keeps the current value when it is
            ' absent.
            If Me.Escludi Then
                writer.WriteElementString("esc", Me.Escludi)
            End If


            writer.WriteElementString("e", Str(Me.e))

            ' Barycentre, direction, hk and level values are omitted when zero, which keeps the
            ' document short.
            If Me.xBari <> 0 Then
                writer.WriteElementString("x", Str(Me.xBari))
            End If

            If Me.yBari <> 0 Then
                writer.WriteElementString("y", Str(Me.yBari))
            End If

            If Me.zBari <> 0 Then
                writer.WriteElementString("z", Str(Me.zBari))
            End If


            If Me.Vx <> 0 Then
                writer.WriteElementString("vx", Str(Me.Vx))
            End If


            If Me.Vy <> 0 Then
                writer.WriteElementString("vy", Str(Me.Vy))
            End If

            If Me.Hk <> 0 Then
                writer.WriteElementString("hk", Str(Me.Hk))
            End If

            If Me.Livello <> 0 Then
                writer.WriteElementString("pp", Str(Me.Livello))
            End If

            ' le proprietà che posso cambiare in calcolo e che quindi devono essere 
            ' riportate anche sulla gerarchia
            writer.WriteElementString("GUIDApporti", Me.GUIDApporti)

            writer.WriteStartElement("Apporti")

            If Not Me.collApporti Is Nothing Then
                For Each Apo In collApporti
                    writer.WriteStartElement("Apporto")
                    Apo.WriteXml(writer)
                    writer.WriteEndElement()
                Next
            End If
            writer.WriteEndElement()

            ' Both flags are evaluated against the global project at the moment of writing.
            ' VersoAppartamentoConfinante is never written because it needs a project argument.
            writer.WriteElementString("VersoZNR", Str(Me.Verso_ZNR))
            writer.WriteElementString("Verso_SerraSolare", Str(Me.Verso_SerraSolare))

            ' le assegno al limite dei locali perche li in quadro C non mi servono
            For i = 0 To 11
                ' Zero months are skipped, and the reader leaves those slots untouched.
                If Umensile(i) <> 0 Then
                    writer.WriteElementString("Umensile" & i, Str(Umensile(i)))
                End If
            Next i

            writer.WriteElementString("rr", Str(Me.Riflettanza))
            writer.WriteElementString("sm", Str(Me.Sm))
            writer.WriteElementString("tt", Str(Me.T))
            writer.WriteElementString("av", Str(Me.AVetro))
            writer.WriteElementString("ep", Str(Me.epsilon))
            writer.WriteElementString("ps", Str(Me.psi))
            writer.WriteElementString("fl", Str(Me.FLDm))

            ' beta and gamma are omitted when zero, so 0 is the value a reader should assume for a
            ' missing b or g.
            If Me.beta <> 0 Then
                writer.WriteElementString("b", Str(Me.beta))
            End If

            If Me.gamma <> 0 Then
                writer.WriteElementString("g", Str(Me.gamma))
            End If


            If Me.GUIDDispersione <> "" Then
                writer.WriteElementString("gdd", Me.GUIDDispersione)
            End If

            If Me.GUIDUIEI <> "" Then
                writer.WriteElementString("gdd1", Me.GUIDUIEI)
            End If

            If Me.Spenta Then
                writer.WriteElementString("sp", Me.Spenta)
            End If

            writer.WriteEndElement()
        End Sub

#End Region

    End Class

End Namespace
