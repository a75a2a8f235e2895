' Exposes a class's data as 1-based monthly accessors over 0-based backing arrays, plus derived
' monthly and annual quantities. It also holds a per-month list of users whose computed energies
' are summed per month, or split by load type into seven 12-value series. Those series stay
' Nothing when they are empty, which is how hoCarichiSeparati tells whether any separate series
' exists. A temperature and efficiency factor is derived from monthly temperature, captured energy
' and percentage losses. Assigning Comune immediately triggers RecuperoDatiComune.
Imports TERMOLOG.Archivi.DIAGNOSI

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Solare.DatiClimatici.DLgs192_2005.DatiTecnici
Imports TERMOLOG.Archivi.Strumentazione
Imports TERMOLOG.Archivi.Cad
Imports TERMOLOG.Archivi.DatiClimatici10349_TermoRE
Imports TERMOLOG.Archivi.DatiClimatici.DLgs192_2005
Imports TERMOLOG.Archivi.DatiClimatici.DLgs192_2005_TermoLB
Imports TERMOLOG.Archivi.Revisioni
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.Solare.DatiClimatici.DLgs192_2005


#If FV20 Then
Namespace Solare
Partial Public Class clSolarePhv
    Implements System.Xml.Serialization.IXmlSerializable


    Public Property boolCalcolaAreaMinimaNecessaria As Boolean

    Public Property boolCalcoloAutomaticoEfficienza As Boolean
    Public Property AreaSingoloPannello_DaARCHIVIO As Single
    Public Property Ostacoli As clOstacoli
    Public Property Bollette As List(Of clBollette)

    ''' <summary>
    ''' Declared without an As clause, so the property is typed Object and callers get p_fpv boxed.
    ''' </summary>
    Public ReadOnly Property fpv
        Get
            Return p_fpv
        End Get
    End Property
    ''' <summary>
    ''' Coefficente di raffreddamento calcolato automaticamente
    ''' </summary>
    Public ReadOnly Property fpv_Automatica As Double
        Get
            ' 0.7 is also the result for any cmbGradoVentilazione value outside 0..2, because the
            ' Select has no Case Else.
            Dim coeff As Double = 0.7

            Select Case cmbGradoVentilazione
                Case 0 'non ventilato
                    coeff = 0.7
                Case 1 'moderatamente ventilato
                    coeff = 0.75
                Case 2 'molto ventilato o con ventilazione forzata
                    coeff = 0.8
            End Select


            Return coeff

        End Get
    End Property

    ''' <summary>
    ''' Also untyped, so it returns Object; unknown ventilation codes give an empty string rather
    ''' than an error.
    ''' </summary>
    Public ReadOnly Property gradoVentilazionePerStampa

        Get

            Select Case cmbGradoVentilazione
                Case 0 'non ventilato
                    Return "Moduli non ventilati"
                Case 1 'moderatamente ventilato
                    Return "Moduli moderatamente ventilati"
                Case 2 'molto ventilato o con ventilazione forzata
                    Return "Moduli molto ventilati o con ventilazione forzata"

                Case Else

                    Return ""

            End Select

        End Get

    End Property

    ''' <summary>
    ''' Coefficente di raffreddamento  non calcolato automaticamente ma scelto dall'utente (con checkbox)
    ''' </summary>
    Public ReadOnly Property fpv_NonAutomatica(ByVal nMese As UShort) As Double
        Get
            ' nMese is 0-based here (0 = January), hence the +1. The fixed non-leap year 2010
            ' gives February 28 days, e.g. nMese = 1 gives DaysInMonth(2010, 2) = 28.
            Dim ggMese As Integer = DateTime.DaysInMonth(2010, nMese + 1)


            Dim Tm As Double
            ' Monthly captured energy is averaged over the month's hours, scaled by (NOCT - 20) /
            ' 0.8, and added to the monthly outdoor temperature. For example, Testerna 10, dblNOCT
            ' 45 and January energy 148.8 give 148.8 / 744 = 0.2, then 31.25 * 0.2 = 6.25, so Tm =
            ' 16.25.
            Tm = p_Testerna(nMese) + (dblNOCT - 20) / 0.8 * p_EnergiaCaptata_TieneConto_Ostruzioni(nMese) / (ggMese * 24)

			Dim fv As Double

			' Three percentages are turned into factors and multiplied. With dblVarEffTemp 0.4 and
			' Tm 16.25 the first factor is (100 + 3.5) / 100 = 1.035, so temperatures below 25
			' push it above 1. With dblEffInverter 95 and AltrePerdite 5, fv = 1.035 * 0.95 * 0.95
			' ≈ 0.934.
			fv = (100 - dblVarEffTemp * (Tm - 25)) / 100 * (dblEffInverter / 100) * (1 - AltrePerdite / 100)
			Return fv
        End Get
    End Property

    ''' <summary>
    ''' Month 1 maps to element 0, so month 0 or a month past the array's end raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Property PercMensile(ByVal meseDa1a12 As Integer) As Double
        Get
            Return p_PercMensile(meseDa1a12 - 1)
        End Get
        Set(ByVal value As Double)
            p_PercMensile(meseDa1a12 - 1) = value
        End Set
    End Property

    Public Property ListaUtenzeMensile(ByVal meseDa1a12 As Integer) As List(Of clUtenzaPhv)
        Get
            ' The getter creates and stores an empty list on demand, so it never returns Nothing,
            ' and items a caller adds to the returned list persist in the class.
            If p_ListaUtenzeMensile(meseDa1a12 - 1) Is Nothing Then p_ListaUtenzeMensile(meseDa1a12 - 1) = New List(Of clUtenzaPhv)
            Return p_ListaUtenzeMensile(meseDa1a12 - 1)
        End Get
        Set(ByVal value As List(Of clUtenzaPhv))
            p_ListaUtenzeMensile(meseDa1a12 - 1) = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the backing array directly instead of ListaUtenzeMensile, so no empty list is created
    ''' here. Each user is recalculated before its Energia is added. On Error Resume Next suppresses
    ''' runtime errors instead of raising them to the caller.
    ''' </summary>
    Public Function AggiornaCarichiUtenze(ByVal meseDa1a12 As Integer) As Double
        On Error Resume Next
        Dim Tot As Double
        For Each u In p_ListaUtenzeMensile(meseDa1a12 - 1)
            u.calcola()
            Tot += u.Energia
        Next

        Return Tot


    End Function




    ''' <summary>
    ''' Con questa funziona si caricano le diverse liste  che popolano le diverse grandezze in base ai dati presenti nella classe delle
    ''' </summary>
    Public Sub AggiornaListeCarichi(Optional ByVal controllaPartiComuni As Boolean = True)
        On Error Resume Next
        ' All seven series are cleared first, so a load type with no positive total after the loop
        ' stays Nothing and hoCarichiSeparati treats it as absent.
        CaricoMensileH = Nothing
        CaricoMensileW = Nothing
        CaricoMensileC = Nothing
        CaricoMensileL = Nothing
        CaricoMensileV = Nothing
        CaricoMensileT = Nothing
        CaricoMensileA = Nothing

        For k = 1 To 7

            Dim lst As New List(Of Single)
            Dim tot As Double = 0
            Dim enTot As Double
            ' Choose is 1-based: k = 1..7 selects H, W, C, V, L, T and Generico in that order,
            ' matching the Case k branches below (4 → CaricoMensileV, 5 → CaricoMensileL, 7 →
            ' CaricoMensileA).
            Dim TipoCarico As clUtenzaPhv.ETIPOCARICO = Choose(k, clUtenzaPhv.ETIPOCARICO.ServizioH, clUtenzaPhv.ETIPOCARICO.ServizioW, clUtenzaPhv.ETIPOCARICO.ServizioC, clUtenzaPhv.ETIPOCARICO.ServizioV, clUtenzaPhv.ETIPOCARICO.ServizioL, clUtenzaPhv.ETIPOCARICO.ServizioT, clUtenzaPhv.ETIPOCARICO.Generico)
            For i = 1 To 12


                ' The total is reset for each month, so every month contributes exactly one entry
                ' to lst, which is 0 when no user matches.
                enTot = 0

                For Each u In p_ListaUtenzeMensile(i - 1)
                    If u.TipoCarico <> TipoCarico Then
                        Continue For
                    End If


                    ' Only when the check is requested and the intervention is Comunita are users
                    ' without CaricoPartiComuni skipped. In every other case, all users of the
                    ' current type count.
                    If controllaPartiComuni Then
                        If Intervento = clWizardPhv.ETIPO.Comunita Then
                            If u.CaricoPartiComuni = False Then
                                Continue For
                            End If
                        End If

                    End If

                    u.calcola()

                    enTot += u.Energia

                Next

                tot += enTot

                lst.Add(enTot)

            Next

            ' A series is stored only when its 12-month total is positive. For example, if only
            ' ServizioW users exist, CaricoMensileW gets 12 values and the other six remain
            ' Nothing.
            If tot > 0 Then


                Select Case k
                    Case 1

                        CaricoMensileH = New List(Of Single)
                        CaricoMensileH.AddRange(lst.ToArray)


                    Case 2

                        CaricoMensileW = New List(Of Single)
                        CaricoMensileW.AddRange(lst.ToArray)


                    Case 3

                        CaricoMensileC = New List(Of Single)
                        CaricoMensileC.AddRange(lst.ToArray)

                    Case 4
                        CaricoMensileV = New List(Of Single)
                        CaricoMensileV.AddRange(lst.ToArray)

                    Case 5
                        CaricoMensileL = New List(Of Single)
                        CaricoMensileL.AddRange(lst.ToArray)

                    Case 6
                        CaricoMensileT = New List(Of Single)
                        CaricoMensileT.AddRange(lst.ToArray)

                    Case 7
                        CaricoMensileA = New List(Of Single)
                        CaricoMensileA.AddRange(lst.ToArray)

                End Select

            End If

        Next

    End Sub

    Public Sub EliminaUtenze()
       
        ' ReDim without Preserve replaces the array with 12 Nothing entries. The
        ' ListaUtenzeMensile getter recreates lists lazily, but AggiornaCarichiUtenze and
        ' AggiornaListeCarichi iterate the backing array directly.
        ReDim p_ListaUtenzeMensile(11)

    End Sub

    ''' <summary>
    ''' 1-based month accessor: month 1 is element 0.
    ''' </summary>
    Public Property CaricoEl_Specifico(ByVal meseDa1a12 As Integer) As Double
        Get
            Return p_CaricoEl_Specifico(meseDa1a12 - 1)
        End Get
        Set(ByVal value As Double)
            p_CaricoEl_Specifico(meseDa1a12 - 1) = value
        End Set
    End Property

    Public ReadOnly Property Sole As clSole
        Get
            Return p_Sole
        End Get
    End Property

    Public ReadOnly Property CaricoElettricoAnnuale As Single
        Get
            ' The accumulator is Single, so the annual sum carries Single precision even though
            ' CaricoElettricoMensile exposes the same values as Double.
            Dim Tot As Single = 0

            For i = 0 To 11
                Tot += p_CaricoMensile(i)
            Next

            Return Tot
        End Get
    End Property

    Public Property CaricoElettricoMensile(ByVal MeseDa1a12 As Integer) As Double
        Get
            Return p_CaricoMensile(MeseDa1a12 - 1)
        End Get
        Set(ByVal value As Double)
            p_CaricoMensile(MeseDa1a12 - 1) = value
        End Set
    End Property

    Public Property Condominio As Contabilizzazione.Condominio

    Public Property Slorda As Double
    Public Property Utilizza_DatiClimatici_10349_2013 As Boolean
    ''' <summary>
    ''' Arrays are reference types, so this and the two properties below hand out the backing array
    ''' itself, and writes by a caller change the class's data.
    ''' </summary>
    Public ReadOnly Property Hdiffusa_kWh As Double()
        Get
            Return p_Hdiffusa_kWh
        End Get
    End Property
    Public ReadOnly Property Hdiretta_kWh As Double()
        Get
            Return p_Hdiretta_kWh
        End Get
    End Property
    Public ReadOnly Property Hdiffusa_piu_diretta_kWh As Double()
        Get
            Return p_Hdiffusa_piu_diretta_kWh
        End Get
    End Property


#Region "fisici"

    Public Property Latitudine As Double
    Public Property Longitudine As Double
    Public Property Latitudine_Sessagesimale As Single
    Public Property NomeCollettore As String
    Public Property Intervento As clWizardPhv.ETIPO
    Public Property TipoEdificio As clWizardPhv.ETIPOEDIFICIO
    Public Property NumUnita As Integer
    Public Property TipoImpianto As E_TIPO_IMPIANTO
    Public Property ImpiantoAccumulo As clImpiantoAccumuloFotovoltaico
    ''' <summary>
    ''' Returns the first storage element, or Nothing when there is no storage system or its list is
    ''' empty.
    ''' </summary>
    Public ReadOnly Property Accumulo As clAccumuloFotovoltaico
        Get
            If ImpiantoAccumulo Is Nothing Then
                Return Nothing
            End If
            If ImpiantoAccumulo.Accumulo.Count = 0 Then Return Nothing
            Return ImpiantoAccumulo.Accumulo(0)
        End Get
    End Property

    Public Property chkStampa_CopDatiGen As Boolean
    Public Property chkStampa_Clima As Boolean
    Public Property chkStampa_Ombre As Boolean
    Public Property chkStampa_Impianto As Boolean
    Public Property chkStampa_CarichiElettrici As Boolean
    Public Property chkStampa_Calcoli As Boolean
    Public Property chkStampa_Riassunto As Boolean


    Public Property Depliant As String
    Public Property TipoPannello_PerStampa As String
    Public Property Marca As String
    Public Property Modello As String
    Public Property Descrizione As String
    Public Property EdificioPubblico As Boolean
    Public Property EdificioInCentroStorico As Boolean
    Public Property DataProgetto As Date
    Public Property Normativa As E_NORMA
    Public Property InterventoPerNorma As E_INTERVENTO
    Public Property ManutenzioneStraordinaria As Boolean
    Public Property SupAss As Double
    Public Property Collettore_DaArchivio As Boolean
    Public Property CaricoEl_Convenevlarix As Boolean
    Public Property CaricoEl_Superficie As Double

#End Region
    Public Property ListaUtenzeDefault As List(Of clUtenzaPhv)


#Region "solare"

    Public Property boolPercentualeAnnuale As Boolean


    Public Property PercAnnuale As Double
    Public Property boolVerificaPercentuale As Boolean
    Public Property NomeFileFinale As String

    Public Property Pannelli As List(Of clSolare.SingoloPannello)
    Public Property AnnoInstallazione As String
    Public Property AnnoUltimaManutenzione As String
    Public Property CodiceCatastoRegionale As String
    Public Property wizard As clWizardPhv
    Public Property ScambioSulPosto As clScambioSulPostoPhv
    Public Property ComunitaEnergetica As clComunitaEnergeticaPhv
    Public Property TensioneImpianto As ETENSIONEIMPIANTO
    Public Property NUIRes As Integer
    Public Property MQUINonRes As Double
    Public Property destPrevRes As Boolean
    Public Property TipoInstallazione As E_INSTALLAZIONE
    Public Property TipoInstallazioneAltro As String
    Public Property TipoSupporto As E_SUPPORTO
    Public Property TipoSupportoAltro As String
    Public Property Revisioni As clRevisioni
    Public Property CalcoloOrario_MeseVisualizzato As Integer
    Public ReadOnly Property EnergiaCaptataConvertitaAnnuale_UltimoCalcolato As Double
        Get
            Return p_EnergiaCaptataConvertitaAnnuale_UltimoCalcolato
        End Get
    End Property
    Public Property CaricoMensileH As List(Of Single)
    Public Property CaricoMensileW As List(Of Single)
    Public Property CaricoMensileC As List(Of Single)
    Public Property CaricoMensileL As List(Of Single)
    Public Property CaricoMensileV As List(Of Single)
    Public Property CaricoMensileT As List(Of Single)
    Public Property CaricoMensileA As List(Of Single)
    ''' <summary>
    ''' True as soon as any of the seven series exists with exactly 12 entries. AggiornaListeCarichi
    ''' and inizializza both build series of that length.
    ''' </summary>
    Public ReadOnly Property hoCarichiSeparati As Boolean
        Get
            If Not CaricoMensileH Is Nothing AndAlso CaricoMensileH.Count = 12 Then Return True
            If Not CaricoMensileC Is Nothing AndAlso CaricoMensileC.Count = 12 Then Return True
            If Not CaricoMensileW Is Nothing AndAlso CaricoMensileW.Count = 12 Then Return True
            If Not CaricoMensileL Is Nothing AndAlso CaricoMensileL.Count = 12 Then Return True
            If Not CaricoMensileV Is Nothing AndAlso CaricoMensileV.Count = 12 Then Return True
            If Not CaricoMensileT Is Nothing AndAlso CaricoMensileT.Count = 12 Then Return True
            If Not CaricoMensileA Is Nothing AndAlso CaricoMensileA.Count = 12 Then Return True
            Return False

        End Get
    End Property

    ''' <summary>
    ''' Replaces one series with 12 zeros. Codes are 1 H, 2 W, 3 C, 4 L, 5 V, 6 T, 7 A. Any other
    ''' code leaves lst Nothing, so AddRange raises NullReferenceException.
    ''' </summary>
    Public Sub inizializza(ByVal cosa As Integer)
        Dim lst As List(Of Single)
        Select Case cosa
            Case 1
                CaricoMensileH = New List(Of Single)
                lst = CaricoMensileH
            Case 2
                CaricoMensileW = New List(Of Single)
                lst = CaricoMensileW
            Case 3
                CaricoMensileC = New List(Of Single)
                lst = CaricoMensileC
            Case 4
                CaricoMensileL = New List(Of Single)
                lst = CaricoMensileL
            Case 5
                CaricoMensileV = New List(Of Single)
                lst = CaricoMensileV
            Case 6
                CaricoMensileT = New List(Of Single)
                lst = CaricoMensileT
            Case 7
                CaricoMensileA = New List(Of Single)
                lst = CaricoMensileA
        End Select
        ' New Single(11) {} has upper bound 11, giving 12 zero elements.
        lst.AddRange(New Single(11) {})

    End Sub


    ''' <summary>
    ''' Descrizione del carico elettrico mensile
    ''' </summary>
    Public Property DescrizioneCaricoElettricoMensile(ByVal MeseDa1a12 As Integer) As String
        Get
            ' 1-based month accessor for the monthly load descriptions.
            Return p_CaricoMensileDescrizione(MeseDa1a12 - 1)
        End Get
        Set(ByVal value As String)
            p_CaricoMensileDescrizione(MeseDa1a12 - 1) = value
        End Set

    End Property

    Public Property IdCollettore As Integer

    ''' <summary>
    ''' The setter stores the name before calling RecuperoDatiComune, so that call sees the new
    ''' value. Every assignment, even of the same name, runs it again.
    ''' </summary>
    Public Property Comune As String
        Set(ByVal comuneExcel As String)
            p_Comune = comuneExcel
            RecuperoDatiComune()
        End Set
        Get
            Return p_Comune
        End Get
    End Property

    Public ReadOnly Property intInclinazione As Integer
        Get
            ' CInt rounds half to even, so 30.5 gives 30 and 31.5 gives 32. The same holds for
            ' intAzimut.
            Return CInt(Inclinazione)
        End Get
    End Property

    Public Property Inclinazione As Double
    Public ReadOnly Property intAzimut As Integer
        Get
            Return CInt(Azimut)
        End Get
    End Property


    Public Property Azimut As Double
    Public Property AltrePerdite As Single

    Public Property AzimutInclinazioneInputGrafico As Boolean




    Public ReadOnly Property Hh_TOTALE() As Double
        Get
            Dim Tot As Double

            For i = 0 To 11

                ' Each monthly value is multiplied by that month's day count in the non-leap 2010
                ' calendar, so 365 days are counted in all. For example, a constant 3 for every
                ' month gives 3 * 365 = 1095.
                Tot += (p_Hdiffusa_piu_diretta_kWh(i) * DateTime.DaysInMonth(2010, i + 1))

            Next

            Return Tot

        End Get
    End Property


#Region "Grandezze Mensili"

    Public ReadOnly Property Hdiffusa_piu_diretta_kWh(ByVal meseDa1A12 As Integer) As Double
        Get
            ' 1-based month accessor over the combined diffuse plus direct array.
            Return p_Hdiffusa_piu_diretta_kWh(meseDa1A12 - 1)
        End Get

    End Property



    Public ReadOnly Property WFV_aux_kWh(ByVal meseDa1A12 As Integer) As Double

        Get

            ' Zero or negative auxiliary power short-circuits to 0 without reading W_aux_D.
            If PotenzaEl_Ausiliari <= 0.0 Then
                Return 0.0
            End If


            ' Power divided by 1000, times the month's W_aux_D entry, times the days in the month.
            ' For example, 50, W_aux_D 10 and March (31 days) give 0.05 * 10 * 31 = 15.5.
            Return PotenzaEl_Ausiliari / 1000.0 * W_aux_D(meseDa1A12 - 1) * DateTime.DaysInMonth(2010, meseDa1A12)
        End Get


    End Property


#End Region

    Public Property pannelloFv As clPannelloFotovoltaico

    ''' <summary>
    ''' Imposta le sezioni da includere nella stampa.
    ''' </summary>
	Public Sub checkaPerDiagnosi()
		chkStampa_CopDatiGen = True
		chkStampa_Clima = True
		chkStampa_Ombre = True
		chkStampa_Impianto = True
		chkStampa_CarichiElettrici = True
		chkStampa_Calcoli = True
		chkStampa_Riassunto = False
	End Sub


#End Region

End Class
End Namespace
#End If
