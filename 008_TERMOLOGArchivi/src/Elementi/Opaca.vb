' Holds the data for one opaque surface, such as a wall, floor, roof, ceiling, door or
' roller-shutter box, and derives a few values from it on demand. TipoOpaca turns the stored type
' text and disposition into a category, Flusso turns Orientamento into a heat-flow direction, and
' the Terreno_ properties turn TipoTerreno into fixed soil values. Setting NomeDB also updates
' LavoroSuArchivio, so the two always agree. CreaVetroStandard reads pane count, gas and
' low-emissivity from a glazing name and hands them to CreaVetro. Most other members are plain
' storage for values that other code reads and writes.
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.BonusFiscali.MiTE
Imports TERMOLOG.Archivi.Elementi.Acustica
Imports TERMOLOG.Archivi.Glaser.CondizioniAlContorno
Imports Syncfusion
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports System.Drawing
Imports TERMOLOG.WordProcessor
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Glaser

Namespace Elementi
    ''' <summary>
    ''' Superficie opaca. Classe gestione delle superfici opache (pareti, pavimenti, coperture, soffitti)
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Partial Public Class Opaca
        Inherits Base
        Implements IXmlSerializable

#Region "Variabili in ingresso"

        ''' <summary>
        ''' Compass exposures are stored as one- or two-letter codes, with west written as "W".
        ''' </summary>
        Public Const NORD As String = "N"
        Public Const SUD As String = "S"
        Public Const OVEST As String = "W"
        Public Const EST As String = "E"

        Public Const NORD_EST As String = "NE"
        Public Const NORD_OVEST As String = "NW"
        Public Const SUD_EST As String = "SE"
        Public Const SUD_OVEST As String = "SW"

        ''' <summary>
        ''' A dash stands for a horizontal surface, which has no compass exposure.
        ''' </summary>
        Public Const ORIZZONTALE As String = "-"


#Region "Proprieta di base"
        Private pCaricataDaDb As Boolean

        Private poldId As Integer
#End Region

        ' COE 
        Public R_AdduttanzaEsterna_MuroTrombe As Double
        ''' <summary>
        ''' These Trombe-wall fields are public and have no logic in this class, so whatever other
        ''' code writes into them is kept as it is.
        ''' </summary>
        Public Re_MuroTrombe, Ri_MuroTrombe, Ral_MuroTrombe, Ue_MuroTrombe, Ui_MuroTrombe, hc_MuroTrombe, hr_MuroTrombe, Eta_v_MuroTrombe, z_MuroTrombe, Ksw_MuroTrombe, Ff_MuroTrombe As Double
        Public omega_MuroTrombe As Double


#End Region

#Region "Variabili per uso interno"

        Private pRoNonCalcolata As Double
        Private pSpessoreNonCalcolato As Double
        Private pSenzaMateriali As Boolean

        Private _progettoCorrente As clProgetto
        Private _LavoroSuArchivio As Boolean

        Private p_NomeDb As String

        Public VETRO_calcoloUg As CalcoloUg


#End Region

#Region "Proprieta pubbliche gestione finestra"
        Public Property Sync As Boolean


        Public Property hre As Double
        Public Property hce As Double
        Public Property hri As Double
        Public Property hci As Double

        Public Property SchemaUtente As Boolean
        Public Property Keli1 As Double
        Public Property Keli2 As Double
        Public Property Keli3 As Double
        Public Property Keli4 As Double
        Public Property Keli5 As Double
        Public Property Heli1 As Double
        Public Property Heli2 As Double
        Public Property Heli3 As Double
        Public Property Heli4 As Double
        Public Property AlfaSol As Double
        Public Property UsaAlfaSol As Boolean
        Public Property VerificaAutomatica As Boolean
        Public Property VerificaGlaserAutomatica As Boolean
        Public Property StrutturaOggettoIntervento As Boolean
        Public Property Origine As String
        Public Property DatiAcustici As BaseAcustica
        Public Property Angolo As Double
        Public Property CC As CondizioniAlContorno



#End Region

        Public Property progettoCorrente As clProgetto
            Get
                Return _progettoCorrente
            End Get
            Set(value As clProgetto)
                _progettoCorrente = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only, because only the NomeDB setter assigns it.
        ''' </summary>
        Public ReadOnly Property LavoroSuArchivio As Boolean
            Get
                Return _LavoroSuArchivio
            End Get
        End Property

        Public Property NomeDB As String
            Get
                Return p_NomeDb
            End Get
            Set(value As String)
                p_NomeDb = value
                ' Evaluated again on every assignment. It is True only when the new name equals
                ' Strumenti.Programma.Nome_db by ordinary string equality, so assigning any other
                ' name turns it back to False.
                _LavoroSuArchivio = p_NomeDb = Strumenti.Programma.Nome_db
            End Set
        End Property

        ''' <summary>
        ''' Ottiene il tipo di opaca in base alla terminologia adottata dall'interfaccia.
        ''' </summary>
        Public ReadOnly Property TipoOpaca As E_TIPO
            Get
                ' A Nothing or empty type falls back to QUALSIASI, which is also what any unknown
                ' type text gets.
                If Tipo Is Nothing OrElse String.IsNullOrEmpty(Tipo) Then
                    Return E_TIPO.QUALSIASI
                End If
                ' Both sides are lower-cased, so the match ignores case. For example, "PARETE"
                ' matches TIPO_FRM_DB_PARETE.
                Select Case Tipo.ToLower
                    Case TIPO_FRM_DB_PARETE.ToLower
                        ' A wall whose disposition is horizontal or inclined is reported as a
                        ' roof. For example, Tipo "Parete" with pDisposizione "Inclinata" gives
                        ' COPERTURA. pDisposizione must not be Nothing here, and because Or is not
                        ' short-circuiting, both comparisons always run.
                        If (pDisposizione.ToLower = "orizzontale") Or (pDisposizione.ToLower = "inclinata") Then
                            Return E_TIPO.COPERTURA
                        End If
                        Return E_TIPO.PARETE
                    Case TIPO_FRM_DB_PAVIMENTO.ToLower
                        Return E_TIPO.PAVIMENTO
                    Case TIPO_FRM_DB_SOFFITTO.ToLower
                        Return E_TIPO.SOFFITTO
                    Case TIPO_FRM_DB_COPERTURA.ToLower
                        Return E_TIPO.COPERTURA
                    Case TIPO_FRM_DB_PORTA.ToLower
                        Return E_TIPO.PORTA
                    Case TIPO_FRM_DB_CASSONETTO.ToLower
                        Return E_TIPO.CASSONETTO
                    ' Only the database text "Elemento trasparente" maps to VETRO. The form text
                    ' "Vetro" (TIPO_FRM_VETRO) is not listed, so it reaches Case Else and gives
                    ' QUALSIASI.
                    Case TIPO_DB_VETRO.ToLower
                        Return E_TIPO.VETRO
                    Case Else
                        Return E_TIPO.QUALSIASI
                End Select
            End Get
        End Property

        Public Property CategoriaMiTE As E_CATEGORIA_MITE

        Public Property CostoMiTE As Single

        Public Property CostoNonMiTE As Single

        Public Property IVA As Single

        ''' <summary>
        ''' IVA is added as an amount, not applied as a rate. For example, 1000 + 200 + 264 gives
        ''' 1464.
        ''' </summary>
        Public ReadOnly Property Costo As Single
            Get
                Return Me.CostoMiTE + Me.CostoNonMiTE + Me.IVA
            End Get
        End Property


#Region "Richiami PTr"
        Private p_sfasamento As Double
        Private p_attenuazione As Double

        ''' <summary>
        ''' Restituisce lo sfasamento
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Sfasamento() As Double
            Get
                Return p_sfasamento
            End Get
            Set(ByVal value As Double)
                p_sfasamento = value
            End Set
        End Property

        ''' <summary>
        ''' Restituisce l'attenuazione
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Attenuazione() As Double
            Get
                Return p_attenuazione
            End Get
            Set(ByVal value As Double)
                p_attenuazione = value
            End Set
        End Property

        Public Property DatiClimaticiLiberi As Boolean

        Private TipoCalcolo As Integer

#End Region

#Region "Richiami SOPERLE"
        ''' <summary>
        ''' Dp di appoggio1 per il calcolo
        ''' </summary>
        Public AllegatoA_Dp1 As Single

        ''' <summary>
        ''' Dp di appoggio2 per il calcolo
        ''' </summary>
        Public AllegatoA_Dp2 As Single


        ''' <summary>
        ''' Dp di appoggio3 per il calcolo
        ''' </summary>
        Public AllegatoA_Dp3 As Single

        Public AllegatoA_Condensa As Boolean
        Public AllegatoA_CondensaSup As Boolean
#End Region

#Region "Parametri Glaser"
        Public CCGlaserOLD As String
        Public cc_ProduzioneVapore, cc_VolInterno As Single
#End Region

#Region "Variabili in uscita in seguito a speciali calcoli"
        'Tabelle
        Private _grigliaRiepilogoStruttura As Syncfusion.Windows.Forms.Grid.GridControl
        Private _grigliaCondSuperficiale As Syncfusion.Windows.Forms.Grid.GridControl
        Private _grigliaCondInterstiziale As Syncfusion.Windows.Forms.Grid.GridControl


        Private _NMCriticoCondensaInterstiziale As Int16
        Private _frsiMax As Single
        Private _cmbTipoCalcolo_SelectedIndex As Int16
        Private _commento_grigliaCondInterstiziale As String

        ''' <summary>
        ''' The three grid properties only pass a Syncfusion GridControl reference in and out; the
        ''' class neither builds nor copies these grids.
        ''' </summary>
        Public Property grigliaRiepilogoStruttura As Syncfusion.Windows.Forms.Grid.GridControl
            Get
                Return _grigliaRiepilogoStruttura
            End Get
            Set(value As Syncfusion.Windows.Forms.Grid.GridControl)
                _grigliaRiepilogoStruttura = value
            End Set
        End Property

        Public Property grigliaCondSuperficiale As Syncfusion.Windows.Forms.Grid.GridControl
            Get
                Return _grigliaCondSuperficiale
            End Get
            Set(value As Syncfusion.Windows.Forms.Grid.GridControl)
                _grigliaCondSuperficiale = value
            End Set
        End Property

        Public Property grigliaCondInterstiziale As Syncfusion.Windows.Forms.Grid.GridControl
            Get
                Return _grigliaCondInterstiziale
            End Get
            Set(value As Syncfusion.Windows.Forms.Grid.GridControl)
                _grigliaCondInterstiziale = value
            End Set
        End Property

        Public Property MeseCritico As String
            Get
                Return _MeseCritico
            End Get
            Set(value As String)
                _MeseCritico = value
            End Set
        End Property

        Public Property frsiMax As Single
            Get
                Return _frsiMax
            End Get
            Set(value As Single)
                _frsiMax = value
            End Set
        End Property

        ''' <summary>
        ''' Stores a combo selection index as Int16, so values must fit in -32768..32767.
        ''' </summary>
        Public Property cmbTipoCalcolo_SelectedIndex As Int16
            Get
                Return _cmbTipoCalcolo_SelectedIndex
            End Get
            Set(value As Int16)
                _cmbTipoCalcolo_SelectedIndex = value
            End Set
        End Property

        Public Property Commento_grigliaCondInterstiziale As String
            Get
                Return _commento_grigliaCondInterstiziale
            End Get
            Set(value As String)
                _commento_grigliaCondInterstiziale = value
            End Set
        End Property


#End Region

#Region "Parametri propri della finestra"
        Private pRiciclata As Boolean

        Private pCalcolaAcustica As Boolean


        Private pDoppia As Boolean
        Private pLeggera As Boolean

        Private pH As Single


        Private pColoreFill As Integer

#End Region

#Region "Proprie del calores"

#Region "Proprieta finestra"
        Public Const TIPO_FRM_VETRO As String = "Vetro"
        Public Const TIPO_DB_VETRO As String = "Elemento trasparente"
        Public Const TIPO_FRM_DB_PARETE As String = "Parete"
        Public Const TIPO_FRM_DB_PAVIMENTO As String = "Pavimento"
        Public Const TIPO_FRM_DB_COPERTURA As String = "Copertura"
        Public Const TIPO_FRM_DB_PORTA As String = "Porta"
        Public Const TIPO_FRM_DB_CASSONETTO As String = "Cassonetto"
        Public Const TIPO_FRM_DB_SOFFITTO As String = "Soffitto"

        Private pL As Single

#End Region

#End Region

#Region "Proprieta sintesiGeometriche"
        Private p_Orientamento As E_ORIENTAMENTO_OPACA
        Private p_Materiali As List(Of Materiale)
        Private p_Esposizione As Integer
        Private p_indexBtrx As Integer
        Private p_indexACvsTerreno As Integer
        Private pBtrx As Single
        Private pVelocitaVento_rse_rsi As Double
        Private pVetro673 As Boolean

        Private p_Vv_sw, p_TInt, p_Ac As Double

        Private p_Sfasamento_Y12_Modulo, p_Sfasamento_Y22_Sfasamento, p_Sfasamento_Y22_Modulo, p_Sfasamento_Y11_Sfasamento, p_Sfasamento_Y11_Modulo, p_Sfasamento_C2, p_Sfasamento_C1, p_SfasamentoAttenuazione, p_SfasamentoTemporale As Double

        Private p_SfasamentoColore As Integer

        Private p_U As Single

        Private p_AreaImposta As Double

        Private pDisposizione As String

        Private p_ComuneSfasamento As String

        Private p_Anno_Struttura As Integer
        Private p_IndiceZona_Struttura As Integer

        Private p_DisperdeVerso As String

        Private p_Limiti_Archivio As String


        Public Property TipoTerreno() As E_TERRENO

        ''' <summary>
        ''' Divides the same 0.2 by the rounded Terreno_Ri, so it gives back Terreno_Lambda only up
        ''' to the rounding error. For clay, Ri is 0.1333 and this yields about 1.50038 instead of
        ''' 1.5.
        ''' </summary>
        Public ReadOnly Property Terreno_Lambda_Calcolato() As Double
            Get
                Return 0.2 / Terreno_Ri
            End Get
        End Property

        ''' <summary>
        ''' Clay, sand and rock have fixed values. Any other TipoTerreno, including an unset one,
        ''' returns 1.0, so the value is never zero.
        ''' </summary>
        Public ReadOnly Property Terreno_Lambda() As Double
            Get
                Select Case TipoTerreno
                    Case E_TERRENO.Argilla
                        Return 1.5
                    Case E_TERRENO.Sabbia
                        Return 2.0
                    Case E_TERRENO.Roccia
                        Return 3.5
                    Case Else
                        Return 1.0
                End Select

            End Get
        End Property

        ''' <summary>
        ''' As with Terreno_Lambda, any soil type outside the three listed ones gets 1.0 rather than
        ''' a typed density-like value.
        ''' </summary>
        Public ReadOnly Property Terreno_Ro() As Double
            Get
                Select Case TipoTerreno
                    Case E_TERRENO.Argilla
                        Return 1600.0
                    Case E_TERRENO.Sabbia
                        Return 1800.0
                    Case E_TERRENO.Roccia
                        Return 2500.0
                    Case Else
                        Return 1.0
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Same three-way lookup; any unlisted soil type gives 1.0.
        ''' </summary>
        Public ReadOnly Property Terreno_Ci() As Double
            Get
                Select Case TipoTerreno
                    Case E_TERRENO.Argilla
                        Return 1.836
                    Case E_TERRENO.Sabbia
                        Return 1.209
                    Case E_TERRENO.Roccia
                        Return 0.8
                    Case Else
                        Return 1.0
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Rounded to 4 decimals. Because Terreno_Lambda is at least 1.0, there is never a division
        ''' by zero. For example, sand gives 0.2 / 2.0 = 0.1, and rock gives 0.2 / 3.5 = 0.05714...,
        ''' which rounds to 0.0571.
        ''' </summary>
        Public ReadOnly Property Terreno_Ri() As Double
            Get
                Return Math.Round(0.2 / Terreno_Lambda, 4)
            End Get
        End Property

        ''' <summary>
        ''' An integer code; only 0 to 3 have text in InsufflaggioToString.
        ''' </summary>
        Public Property Insufflaggio() As Int32


        ''' <summary>
        ''' Gives one of two label sets for the same code, chosen by perENEA. In the ENEA set both 0
        ''' and 1 read "Esterna", so that text alone cannot tell codes 0 and 1 apart.
        ''' </summary>
        Public Overloads ReadOnly Property InsufflaggioToString(Optional ByVal perENEA As Boolean = False) As String
            Get
                If perENEA Then
                    Select Case Insufflaggio
                        Case 0 : Return "Esterna" ' solo per ENEA viene mostrato che non ci sono isolamenti nella scheda
                        Case 1 : Return "Esterna"
                        Case 2 : Return "Interna"
                        Case 3 : Return "Diffusa"
                    End Select
                Else
                    Select Case Insufflaggio
                        Case 0 : Return "Nessun isolamento"
                        Case 1 : Return "Cappotto esterno"
                        Case 2 : Return "Cappotto interno"
                        Case 3 : Return "Insufflaggio"
                    End Select
                End If

                ' Reached for any code outside 0..3, in either label set.
                Return String.Empty
            End Get
        End Property


        Public Property DataModifica As Date
        Public Property Riciclata() As Boolean
            Get
                Return pRiciclata
            End Get
            Set(ByVal value As Boolean)

                pRiciclata = value
            End Set
        End Property

        Public Property CalcolaAcustica() As Boolean
            Get
                Return pCalcolaAcustica
            End Get
            Set(ByVal value As Boolean)
                pCalcolaAcustica = value
            End Set
        End Property

        Public Property Doppia() As Boolean
            Get
                Return pDoppia
            End Get

            Set(ByVal value As Boolean)
                pDoppia = value
            End Set
        End Property

        Public Property Leggera() As Boolean
            Get
                Return pLeggera
            End Get
            Set(ByVal value As Boolean)
                pLeggera = value
            End Set
        End Property
        Public Property H() As Single
            Get
                Return pH
            End Get

            Set(ByVal value As Single)
                pH = value
            End Set
        End Property

        Public Property ColoreFill() As Integer
            Get
                Return pColoreFill

            End Get
            Set(ByVal value As Integer)
                pColoreFill = value

            End Set
        End Property

        Public Property UPrima() As Double

        Public Property L() As Single
            Get
                Return pL
            End Get
            Set(ByVal value As Single)
                pL = value
            End Set
        End Property

        ''' <summary>
        ''' The three is-properties each compare Orientamento against one value, so at most one is
        ''' True, and all are False for any other orientation value.
        ''' </summary>
        Public ReadOnly Property isVerticale As Boolean
            Get
                Return (Orientamento = E_ORIENTAMENTO_OPACA.E_VERTICALE)
            End Get
        End Property

        Public ReadOnly Property isOrizzontale As Boolean
            Get
                Return (Orientamento = E_ORIENTAMENTO_OPACA.E_ORIZZONTALE)
            End Get
        End Property

        Public ReadOnly Property isInclinata As Boolean
            Get
                Return (Orientamento = E_ORIENTAMENTO_OPACA.E_INCLINATA)
            End Get
        End Property
        Public Property Orientamento As E_ORIENTAMENTO_OPACA
            Get
                Return p_Orientamento
            End Get
            Set(ByVal value As E_ORIENTAMENTO_OPACA)
                p_Orientamento = value
            End Set
        End Property

        ''' <summary>
        ''' A horizontal surface gives an upward flow only when Tipo equals the roof text, ignoring
        ''' case; any other horizontal type gives a downward flow. Vertical gives horizontal flow
        ''' and inclined gives upward flow. Tipo must not be Nothing when the orientation is
        ''' horizontal.
        ''' </summary>
        Public ReadOnly Property Flusso As E_DIREZIONE_FLUSSO
            Get
                Select Case Orientamento
                    Case E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                        ' Only the literal roof type counts here. Unlike TipoOpaca, this ignores
                        ' pDisposizione, so a "Parete" with horizontal orientation gets
                        ' DISCENDENTE even though TipoOpaca may report it as COPERTURA.
                        If Tipo.ToLower = TIPO_FRM_DB_COPERTURA.ToLower Then Return E_DIREZIONE_FLUSSO.ASCENDENTE
                        Return E_DIREZIONE_FLUSSO.DISCENDENTE
                    Case E_ORIENTAMENTO_OPACA.E_VERTICALE
                        Return E_DIREZIONE_FLUSSO.ORIZZONTALE
                    Case E_ORIENTAMENTO_OPACA.E_INCLINATA
                        Return E_DIREZIONE_FLUSSO.ASCENDENTE
                End Select
                ' Fallback for any orientation value outside the three cases above.
                Return E_DIREZIONE_FLUSSO.ORIZZONTALE
            End Get
        End Property

        ''' <summary>
        ''' Getter and setter pass the same List instance through, so a caller that changes the
        ''' returned list changes this surface's layers.
        ''' </summary>
        Public Property Materiali As List(Of Materiale)
            Get
                Return p_Materiali
            End Get
            Set(ByVal value As List(Of Materiale))
                p_Materiali = value
            End Set
        End Property

        Public Property Esposizione As Integer
            Get
                Return p_Esposizione
            End Get
            Set(ByVal value As Integer)
                p_Esposizione = value
            End Set
        End Property

#End Region

#Region "Superfici trasparenti"
        ''' <summary>
        ''' Crea un elemento trasparente standard ricavando numero di lastre, gas e bassa emissivita dal nome
        ''' </summary>
        ''' <param name="nomedb">Database di Archivio</param>
        ''' <param name="nome">Nome dell'elemento trasparente</param>
        ''' <returns>Restituisce l'ID del record appena inserito</returns>
        Public Shared Function CreaVetroStandard(ByVal nomedb As String, ByVal nome As String) As Integer

            ' With On Error Resume Next, a failing statement is skipped and execution continues
            ' with the next one. If the final call fails, the function returns the Integer default
            ' 0 instead of raising an error.
            On Error Resume Next
            Dim numeroLastre As Integer = 1
            Dim gas As E_GAS = E_GAS.aria

            ' Low emissivity is detected only from a trailing "be", ignoring case. For example,
            ' "Doppio argon BE" qualifies, but "BE doppio" does not.
            Dim basseEmissivitaInterna As Boolean = nome.ToLower.EndsWith("be")

            ' Starts at one pane and is raised by keyword.
            If nome.ToLower.Contains("doppio") Then numeroLastre = 2

            ' Tested after "doppio", so a name containing both words ends up with 3 panes.
            If nome.ToLower.Contains("triplo") Then numeroLastre = 3

            ' Argon is the only gas recognised; every other name keeps air.
            If nome.ToLower.Contains("argon") Then gas = E_GAS.argon

            ' Worked example: "Doppio argon BE" is passed as 2 panes, argon and low emissivity
            ' True. The constants 4 and 12 are passed for every name.
            Return Opaca.CreaVetro(nomedb, nome, numeroLastre, 4, gas, 12, basseEmissivitaInterna)

        End Function

#End Region


    End Class

End Namespace
