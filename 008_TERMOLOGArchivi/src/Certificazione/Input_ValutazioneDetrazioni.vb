' Holds the input for evaluating tax deductions on building work: flags describing the building
' and its owner, the energy class before and after the work, and cost and surface figures per
' envelope structure and per system. Read-only properties derive totals, percentages and
' eligibility tests from these figures, and many of the totals skip windows so that opaque and
' glazed parts can be reported separately. Envelope data sits in three parallel pairs of
' dictionaries keyed by structure type: private units, a ZNR set, and common parts. The
' constructor and Clear fill those dictionaries with fixed keys, ReadXml rebuilds them from the cs
' elements it finds, and WriteXml writes the attribute and element layout that ReadXml expects.
' Two eligibility tests also read the global project in ClGlobal.prog, so their answer depends on
' state outside the instance.
Imports System.Xml.Serialization
Imports System.Xml

Namespace Certificazione
''' <summary>
''' Because the class implements IXmlSerializable, the XmlSerializer calls ReadXml and WriteXml
''' instead of reflecting over the public properties, so a new property is persisted only if it is
''' added to both methods.
''' </summary>
<Serializable()> _
<XmlRoot("Input_VD")> _
Public Class Input_ValutazioneDetrazioni
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Read together with Autonomo and AutonomoW by InterventoSuGeneratoreTrainante: a condominium
    ''' whose units have autonomous systems loses the generator and solar paths there.
    ''' </summary>
    Public Property Condominio As Boolean = False
    Public Property NrUI As Integer
    Public Property NrPertinenze As Integer
    ''' <summary>
    ''' Recomputed on each read, never stored; for example 4 units and 2 appurtenances give 6.
    ''' </summary>
    Public ReadOnly Property NrUI_Pertinenze As Integer
        Get
            Return NrUI + NrPertinenze
        End Get
    End Property
    ''' <summary>
    ''' Autonomo covers heating and AutonomoW covers water heating; each is checked only together
    ''' with Condominio.
    ''' </summary>
    Public Property Autonomo As Boolean = False
    Public Property AutonomoW As Boolean = False
    ''' <summary>
    ''' Defaults to E_1_1 and is persisted as its integer value in the dest attribute.
    ''' </summary>
    Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_1_1
    ''' <summary>
    ''' Delegates to the shared ValutazioneDetrazioni function on each read, so it follows any
    ''' change to Classificazione immediately.
    ''' </summary>
    Public ReadOnly Property ClassificazioneAccedeSuperbonus() As Boolean
        Get
            Return ValutazioneDetrazioni.ClassificazioneAccedeSuperbonus(Classificazione)
        End Get
    End Property
    Public Property NuovaCostruzione As Boolean = False
    Public Property Residenziale As Boolean = False
    Public Property IRPEF As Boolean
    Public Property IRES As Boolean
    Public Property ONLUS As Boolean
    ''' <summary>
    ''' Unlike most flags this one defaults to True, and Clear leaves it unchanged.
    ''' </summary>
    Public Property Strumentale As Boolean = True
    Public Property AreaNonMetanizzata As Boolean
    Public Property ZonaAB As Boolean = False
    Public Property Vincolato As Boolean
    Public Property InterventoSuTutteUI As Boolean = False
    Public Property CategoriaCatastaleNonPermessa As Boolean
    Public Property ComuneSisma As Boolean
    Public Property ContributoRicostruzioneRichiesto As Boolean
    ''' <summary>
    ''' Stored as Single, written with Str and read back through Val, so only the numeric part of
    ''' the attribute survives.
    ''' </summary>
    Public Property ContributoRicostruzioneErogato As Single
    Public Property Articolo10bis As Boolean
    Public Property RapportoSupArticolo10bis As Single
    ''' <summary>
    ''' Divisor of every percentage property below; while it is 0 those properties return 0 instead
    ''' of dividing.
    ''' </summary>
    Public Property Superficie As Double = 0

    ''' <summary>
    ''' Entered directly rather than summed from SuperficiePerStrutturaComune, so it can disagree
    ''' with SuperficieComune; it is the numerator of InterventoSuperficieComunePerc.
    ''' </summary>
    Public Property SuperficieDisperdenteComune As Single = 0
    Public Property InterventoSuStrutture As Boolean = False
    Public Property InterventoSuSerramenti As Boolean = False
    Public Property InterventoSuSchermature As Boolean
    ''' <summary>
    ''' True when either the heating or the water generator flag is set; it has no storage of its
    ''' own.
    ''' </summary>
    Public ReadOnly Property InterventoSuGeneratore As Boolean
        Get
            Return InterventoSuGeneratoreH OrElse InterventoSuGeneratoreW
        End Get
    End Property
    Public Property InterventoSuGeneratoreH As Boolean = False
    Public Property InterventoSuGeneratoreW As Boolean = False
    Public Property GeneratoreCOGE As Boolean = False
    Public Property InterventoTermoregolazione As Boolean = False
    Public Property InterventoSuSolareTermico As Boolean = False
    Public Property SolareTermicoPerH As Boolean = False
    Public Property InterventoSuSolareFotovoltaico As Boolean = False
    Public Property PotenzaFotovoltaico As Double = 0
    Public Property PotenzaBatterieFotovoltaico As Double = 0
    Public Property InterventoBarriere As Boolean = False
    Public Property InterventoBACS As Boolean = False
    ''' <summary>
    ''' Expected as a letter, with a digit after it when the letter is A (for example A3 or D);
    ''' SaltoDueClassi parses it in that form.
    ''' </summary>
    Public Property ClasseStatoDiFatto As String = ""
    Public Property ClasseIntervento As String = ""
    Public Property postTeleriscaldamento As Boolean = False
    Public Property postBiomassa As Boolean = False
    Public Property postCondensazione As Boolean = False
    Public Property postCondensazioneAria As Boolean = False
    Public Property postPDCoIbrido As Boolean = False
    Public Property sostituzioneScaldaacquaconPDC As Boolean
    Public Property ComuneMontano As Boolean
    Public Property ComuneSoggettoAdInfrazione As Boolean

    ''' <summary>
    ''' Tells whether the work improves the energy class by at least two steps, by mapping both
    ''' classes onto one integer scale on which a lower value means a better class.
    ''' </summary>
    Public ReadOnly Property SaltoDueClassi As Boolean
        Get
            ' A missing class on either side counts as no jump, and a missing XML attribute
            ' reaches this point as Nothing.
            If String.IsNullOrEmpty(ClasseStatoDiFatto) OrElse String.IsNullOrEmpty(ClasseIntervento) Then Return False
            Dim cl_old As Integer
            ' The A classes use their digit: A4 maps to 0, A3 to 1, A2 to 2 and A1 to 3.
            If ClasseStatoDiFatto.StartsWith("A") Then
                cl_old = 4 - CDbl(ClasseStatoDiFatto.Substring(1, 1))
            Else
                ' Asc minus 65 is the letter's distance from A, so B maps to 4, C to 5 and G to 9,
                ' continuing the scale directly after A1.
                cl_old = 3 + (Asc(ClasseStatoDiFatto) - 65)
            End If
            Dim cl_new As Integer
            If ClasseIntervento.StartsWith("A") Then
                cl_new = 4 - CDbl(ClasseIntervento.Substring(1, 1))
            Else
                cl_new = 3 + (Asc(ClasseIntervento) - 65)
            End If
            ' Old D (6) to new B (4) gives 4 <= 4, so True; old A1 (3) to new A2 (2) is False.
            ' Because A4 and A3 sit at the top of the scale, moving from A3 (1) to A4 (0) is
            ' accepted as a special case.
            Return cl_new <= cl_old - 2 OrElse (cl_new = 0 AndAlso cl_old = 1)
        End Get
    End Property
    ''' <summary>
    ''' The four quality indicators default to Basso and are persisted as the enum's number, which
    ''' ReadXml restores through Val.
    ''' </summary>
    Public Property QualitàInverno1 As clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
    Public Property QualitàInverno2 As clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
    Public Property QualitàEstate1 As clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
    Public Property QualitàEstate2 As clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
    Public Property SuperficieFacciata As Single = 0
    Public Property CostiFacciata As Single = 0
    ''' <summary>
    ''' Assigned straight from the ssup attribute string, with no Val step.
    ''' </summary>
    Public Property SoggettoSuperBonus As Integer
    ''' <summary>
    ''' Each clCostiValutazione collection feeds one Costo... property that reads its Costo member,
    ''' and that property returns 0 when the collection is Nothing.
    ''' </summary>
    Public Property CostiPerGeneratore As clCostiValutazione
    ''' <summary>
    ''' Its total is exposed through CostoGeneratoriC, but the overall Costo total does not add it.
    ''' </summary>
    Public Property CostiPerGeneratoreC As clCostiValutazione
    Public Property CostiPerSolareTermico As clCostiValutazione
    Public Property CostiPerColonnina As clCostiValutazione
    Public Property NumeroColonnine As Integer
    Public Property CostiPerEliminazioneBarriere As clCostiValutazione
    Public Property CostiPerBACS As clCostiValutazione
    Public Property CostiPerFotovoltaico As clCostiValutazione
    Public Property CostiPerBatterieFotovoltaico As clCostiValutazione
    ''' <summary>
    ''' Private-unit costs; the key set matches SuperficiePerStruttura so that the same structure
    ''' type can be looked up in both.
    ''' </summary>
    Public Property CostiPerStruttura As Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
    Public Property SuperficiePerStruttura As Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
    ''' <summary>
    ''' The ZNR pair is kept out of Costo, SuperficieIntervento and CostoOpache and is summed only
    ''' by the ZNR properties.
    ''' </summary>
    Public Property CostiPerStrutturaZNR As Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
    Public Property SuperficiePerStrutturaZNR As Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
    ''' <summary>
    ''' The common-part pair carries one key more than the others, E_STRU_VERSO_TERRENO, which
    ''' WriteXml writes through its second loop.
    ''' </summary>
    Public Property CostiPerStrutturaComune As Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
    Public Property SuperficiePerStrutturaComune As Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)

    ''' <summary>
    ''' Gives every dictionary its keys up front because CostoSerramenti and SuperficieSerramenti
    ''' index E_FINESTRA directly and would throw on a missing key.
    ''' </summary>
    Public Sub New()
        CostiPerStruttura = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, New clCostoValutazione)
        SuperficiePerStruttura = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, 0)

        ' The ZNR pair receives the same six keys as the private-unit pair.
        CostiPerStrutturaZNR = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, New clCostoValutazione)
        SuperficiePerStrutturaZNR = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, 0)

        ' Every cost collection starts empty but non-null, so the Costo... properties return 0
        ' instead of taking their Nothing branch.
        CostiPerGeneratore = New clCostiValutazione
        CostiPerGeneratoreC = New clCostiValutazione
        CostiPerSolareTermico = New clCostiValutazione
        CostiPerColonnina = New clCostiValutazione
        NumeroColonnine = 0
        CostiPerEliminazioneBarriere = New clCostiValutazione
        CostiPerFotovoltaico = New clCostiValutazione
        CostiPerBatterieFotovoltaico = New clCostiValutazione
        CostiPerBACS = New clCostiValutazione
        ' The common-part pair receives seven keys: the six above plus E_STRU_VERSO_TERRENO.
        CostiPerStrutturaComune = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, New clCostoValutazione)

        SuperficiePerStrutturaComune = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, 0)
    End Sub

    ''' <summary>
    ''' Adds every common-part surface, windows included, to every private-unit surface and leaves
    ''' the ZNR surfaces out. For example, a common wall of 50, a private window of 10 and a private
    ''' floor of 20 give 80.
    ''' </summary>
    Public ReadOnly Property SuperficieIntervento() As Single
        Get
            Dim sup As Single = SuperficieComune

            If SuperficiePerStruttura IsNot Nothing Then
                For Each valore As Single In SuperficiePerStruttura.Values
                    sup += valore
                Next
            End If
            Return sup

        End Get
    End Property

    ''' <summary>
    ''' Sums every entry of the common-part surfaces, windows and ground-facing structures included;
    ''' it returns 0 when the dictionary is Nothing.
    ''' </summary>
    Public ReadOnly Property SuperficieComune() As Single
        Get
            Dim sup As Single = 0
            If SuperficiePerStrutturaComune IsNot Nothing Then
                For Each valore As Single In SuperficiePerStrutturaComune.Values
                    sup += valore
                Next
            End If
            Return sup
        End Get
    End Property
    ''' <summary>
    ''' Common dispersing surface as a percentage of Superficie: 60 over 200 gives 30. Returning
    ''' Nothing from a Single property yields 0, so a zero or negative Superficie reads as 0%.
    ''' </summary>
    Public ReadOnly Property InterventoSuperficieComunePerc() As Single
        Get
            If Superficie > 0 Then
                Return SuperficieDisperdenteComune / Superficie * 100
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Adds the window surfaces of both the private-unit and common-part sets to the common
    ''' dispersing surface. For example, (60 + 20) / 200 * 100 gives 40.
    ''' </summary>
    Public ReadOnly Property InterventoSuperficiePerc() As Single
        Get
            If Superficie > 0 Then
                Return (SuperficieDisperdenteComune + SuperficieSerramenti) / Superficie * 100
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Grand total of every private-unit and common-part structure cost, windows included, plus the
    ''' system totals listed below; the ZNR costs and CostoGeneratoriC are not part of it.
    ''' </summary>
    Public ReadOnly Property Costo() As Single
        Get
            Dim _costo As Single = 0
            If CostiPerStruttura IsNot Nothing Then
                For Each clCostoValutazione As clCostoValutazione In CostiPerStruttura.Values
                    _costo += clCostoValutazione.Costo
                Next
            End If

            If CostiPerStrutturaComune IsNot Nothing Then
                For Each clCostoValutazione As clCostoValutazione In CostiPerStrutturaComune.Values
                    _costo += clCostoValutazione.Costo
                Next
            End If

            _costo += CostoGeneratori
            _costo += CostoSolareTermico
            _costo += CostoFotovoltaico
            _costo += CostoBatterieFotovoltaico
            _costo += CostoColonnine
            _costo += CostoEliminazioneBarriere
            _costo += CostoBACS
            Return _costo
        End Get
    End Property
    ''' <summary>
    ''' Indexes E_FINESTRA in both dictionaries without a check, so either dictionary missing that
    ''' key raises KeyNotFoundException; this can happen after ReadXml if the file had no window
    ''' entry.
    ''' </summary>
    Public ReadOnly Property CostoSerramenti() As Single
        Get
            Return CostiPerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA).Costo + CostiPerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA).Costo
        End Get
    End Property
    ''' <summary>
    ''' Has the same E_FINESTRA precondition as CostoSerramenti.
    ''' </summary>
    Public ReadOnly Property SuperficieSerramenti() As Single
        Get
            Return SuperficiePerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) + SuperficiePerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA)
        End Get
    End Property
    ''' <summary>
    ''' Starts from the opaque common-part cost and adds each private-unit structure except windows.
    ''' For example, common opaque 1000 plus private wall 500 plus private roof 300 gives 1800, and
    ''' a private window cost is ignored.
    ''' </summary>
    Public ReadOnly Property CostoOpache() As Single
        Get
            Dim costo As Single = CostoOpacheComuni
            If CostiPerStruttura IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStruttura.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    costo += CostiPerStruttura(tip_str).Costo
                Next
            End If

            Return costo
        End Get
    End Property
    ''' <summary>
    ''' Built like CostoOpache but summing the IVA member of each entry.
    ''' </summary>
    Public ReadOnly Property IVAOpache() As Single
        Get
            Dim _IVA As Single = IVAOpacheComuni
            If CostiPerStruttura IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStruttura.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    _IVA += CostiPerStruttura(tip_str).IVA
                Next
            End If

            Return _IVA
        End Get
    End Property
    ''' <summary>
    ''' Opaque surface: the common-part opaque surface plus each private-unit surface except
    ''' windows.
    ''' </summary>
    Public ReadOnly Property SuperficieOpache() As Single
        Get
            Dim sup As Single = SuperficieOpacheComuni

            If SuperficiePerStruttura IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In SuperficiePerStruttura.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    sup += SuperficiePerStruttura(tip_str)
                Next
            End If

            Return sup
        End Get
    End Property
    ''' <summary>
    ''' Opaque surface as a percentage of Superficie: 150 over 300 gives 50; it is 0 when Superficie
    ''' is not positive.
    ''' </summary>
    Public ReadOnly Property InterventoSuperficieOpachePerc() As Single
        Get
            If Superficie > 0 Then
                Return SuperficieOpache / Superficie * 100
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Opaque ZNR total that skips windows; nothing here adds it to the private-unit or common-part
    ''' figures.
    ''' </summary>
    Public ReadOnly Property CostoOpacheZNR() As Single
        Get
            Dim costo As Single = 0
            If CostiPerStrutturaZNR IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaZNR.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    costo += CostiPerStrutturaZNR(tip_str).Costo
                Next
            End If
            Return costo
        End Get
    End Property
    ''' <summary>
    ''' Same loop as CostoOpacheZNR, summing AltriCosti.
    ''' </summary>
    Public ReadOnly Property AltriCostiOpacheZNR() As Single
        Get
            Dim _altricosti As Single = 0
            If CostiPerStrutturaZNR IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaZNR.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    _altricosti += CostiPerStrutturaZNR(tip_str).AltriCosti
                Next
            End If
            Return _altricosti
        End Get
    End Property
    ''' <summary>
    ''' Same loop, summing IVA.
    ''' </summary>
    Public ReadOnly Property IVAOpacheZNR() As Single
        Get
            Dim _IVA As Single = 0
            If CostiPerStrutturaZNR IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaZNR.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    _IVA += CostiPerStrutturaZNR(tip_str).IVA
                Next
            End If
            Return _IVA
        End Get
    End Property
    ''' <summary>
    ''' Same loop, summing Rimanenza.
    ''' </summary>
    Public ReadOnly Property RimanenzaOpacheZNR() As Single
        Get
            Dim _rimanenza As Single = 0
            If CostiPerStrutturaZNR IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaZNR.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    _rimanenza += CostiPerStrutturaZNR(tip_str).Rimanenza
                Next
            End If
            Return _rimanenza
        End Get
    End Property
    ''' <summary>
    ''' Opaque ZNR surface; 0 when the dictionary is Nothing.
    ''' </summary>
    Public ReadOnly Property SuperficieOpacheZNR() As Single
        Get
            Dim sup As Single = 0
            If SuperficiePerStrutturaZNR IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In SuperficiePerStrutturaZNR.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    sup += SuperficiePerStrutturaZNR(tip_str)
                Next
            End If
            Return sup
        End Get
    End Property
    ''' <summary>
    ''' Picks only the E_COPERTURA entry; with roof 40 and wall 70 in the ZNR set it returns 40.
    ''' </summary>
    Public ReadOnly Property SuperficieCopertureZNR() As Single
        Get
            Dim sup As Single = 0
            If SuperficiePerStrutturaZNR IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In SuperficiePerStrutturaZNR.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA Then sup += SuperficiePerStrutturaZNR(tip_str)
                Next
            End If
            Return sup
        End Get
    End Property

    ''' <summary>
    ''' Opaque common-part cost, which includes E_STRU_VERSO_TERRENO; CostoOpache uses it as its
    ''' starting value.
    ''' </summary>
    Public ReadOnly Property CostoOpacheComuni() As Single
        Get
            Dim costo As Single = 0
            If CostiPerStrutturaComune IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaComune.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    costo += CostiPerStrutturaComune(tip_str).Costo
                Next
            End If

            Return costo
        End Get
    End Property
    ''' <summary>
    ''' Same loop over the common-part set, summing AltriCosti.
    ''' </summary>
    Public ReadOnly Property AltriCostiOpacheComuni() As Single
        Get
            Dim costo As Single = 0
            If CostiPerStrutturaComune IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaComune.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    costo += CostiPerStrutturaComune(tip_str).AltriCosti
                Next
            End If

            Return costo
        End Get
    End Property
    ''' <summary>
    ''' Same loop, summing IVA; IVAOpache starts from this value.
    ''' </summary>
    Public ReadOnly Property IVAOpacheComuni() As Single
        Get
            Dim _IVA As Single = 0
            If CostiPerStrutturaComune IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaComune.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    _IVA += CostiPerStrutturaComune(tip_str).IVA
                Next
            End If

            Return _IVA
        End Get
    End Property
    ''' <summary>
    ''' Same loop, summing Rimanenza.
    ''' </summary>
    Public ReadOnly Property RimanenzaOpacheComuni() As Single
        Get
            Dim _rimanenza As Single = 0
            If CostiPerStrutturaComune IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaComune.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    _rimanenza += CostiPerStrutturaComune(tip_str).Rimanenza
                Next
            End If

            Return _rimanenza
        End Get
    End Property
    ''' <summary>
    ''' Opaque common-part surface; SuperficieOpache starts from this value.
    ''' </summary>
    Public ReadOnly Property SuperficieOpacheComuni() As Single
        Get
            Dim sup As Single = 0

            If SuperficiePerStrutturaComune IsNot Nothing Then
                For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In SuperficiePerStrutturaComune.Keys
                    If tip_str = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                    sup += SuperficiePerStrutturaComune(tip_str)
                Next
            End If

            Return sup
        End Get
    End Property

    ''' <summary>
    ''' This and the following system totals share one pattern: the collection's Costo, or 0 through
    ''' Return Nothing when the collection is Nothing.
    ''' </summary>
    Public ReadOnly Property CostoFotovoltaico() As Single
        Get
            If CostiPerFotovoltaico IsNot Nothing Then
                Return CostiPerFotovoltaico.Costo
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property CostoBatterieFotovoltaico() As Single
        Get
            If CostiPerBatterieFotovoltaico IsNot Nothing Then
                Return CostiPerBatterieFotovoltaico.Costo
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property CostoSolareTermico() As Single
        Get
            If CostiPerSolareTermico IsNot Nothing Then
                Return CostiPerSolareTermico.Costo
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property CostoGeneratori As Single
        Get
            If CostiPerGeneratore IsNot Nothing Then
                Return CostiPerGeneratore.Costo
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Not added to Costo, unlike CostoGeneratori.
    ''' </summary>
    Public ReadOnly Property CostoGeneratoriC As Single
        Get
            If CostiPerGeneratoreC IsNot Nothing Then
                Return CostiPerGeneratoreC.Costo
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property CostoColonnine() As Single
        Get
            If CostiPerColonnina IsNot Nothing Then
                Return CostiPerColonnina.Costo
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property CostoEliminazioneBarriere() As Single
        Get
            If CostiPerEliminazioneBarriere IsNot Nothing Then
                Return CostiPerEliminazioneBarriere.Costo
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property CostoBACS() As Single
        Get
            If CostiPerBACS IsNot Nothing Then
                Return CostiPerBACS.Costo
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' When the global project flags SuperBonusProgettista, the project's own IsolamentoOpachePiu25
    ''' answer wins and nothing in this instance is consulted.
    ''' </summary>
    Public ReadOnly Property InterventoSuStruttureTrainante() As Boolean
        Get
            If ClGlobal.prog.SuperBonusProgettista Then
                Return ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25
            End If
            ' The test is strictly greater than 25 and is based only on
            ' SuperficieDisperdenteComune: 100 over 400 is exactly 25 and gives False, while 101
            ' gives 25.25 and True.
            Return InterventoSuperficieComunePerc > 25
        End Get
    End Property

    ''' <summary>
    ''' Chooses one of two rule sets. If biomass or district heating is the new system, only the
    ''' location rules decide; otherwise the generator, water-heater and solar flags decide.
    ''' </summary>
    Public ReadOnly Property InterventoSuGeneratoreTrainante() As Boolean
        Get
            ' When either flag is set, the ordinary generator flags and
            ' TrasformazioneImpiantoCentralizzato are not looked at.
            If postBiomassa OrElse postTeleriscaldamento Then
                ' Only exactly one unit takes this branch; zero or several units go to the
                ' stricter multi-unit test.
                If NrUI = 1 Then
                    ' Biomass needs an area without gas supply; district heating needs a mountain
                    ' municipality and must not be a condominium with autonomous units. Either is
                    ' blocked if the municipality is under infraction. For example, one unit with
                    ' postBiomassa and AreaNonMetanizzata gives True.
                    If Not ComuneSoggettoAdInfrazione AndAlso
                        ((AreaNonMetanizzata AndAlso postBiomassa) OrElse
                        (ComuneMontano AndAlso postTeleriscaldamento AndAlso (Not Condominio OrElse Not Autonomo))) Then
                        Return True
                    Else
                        Return False
                    End If

                Else
                    ' With several units, biomass never qualifies: three units with only
                    ' postBiomassa give False.
                    If Not ComuneSoggettoAdInfrazione AndAlso ComuneMontano AndAlso postTeleriscaldamento AndAlso (Not Condominio OrElse Not Autonomo) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Else
                ' A centralised-system conversion in the global project qualifies before the
                ' individual flags are read.
                If TrasformazioneImpiantoCentralizzato Then
                    Return True
                End If
                ' Three routes are possible: a heating generator outside an autonomous
                ' condominium, a water heater replaced by a heat pump outside a condominium with
                ' autonomous water systems, or solar heat used for heating outside an autonomous
                ' condominium. A condominium with Autonomo set still qualifies through the water
                ' route if AutonomoW is False.
                Return (InterventoSuGeneratoreH AndAlso Not (Condominio AndAlso Autonomo)) OrElse (InterventoSuGeneratoreW AndAlso sostituzioneScaldaacquaconPDC AndAlso Not (Condominio AndAlso AutonomoW)) OrElse (InterventoSuSolareTermico AndAlso SolareTermicoPerH AndAlso (Not Condominio OrElse Not Autonomo))
            End If
        End Get
    End Property

    ''' <summary>
    ''' True only when the global project is in SuperBonusProgettista mode, flags both system
    ''' replacement and conversion to a centralised system, and this input is a condominium.
    ''' </summary>
    Public ReadOnly Property TrasformazioneImpiantoCentralizzato As Boolean
        Get
            If ClGlobal.prog.SuperBonusProgettista Then
                If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto AndAlso ClGlobal.prog.InterventiProgetto.TrasformazioneCentralizzato AndAlso Condominio Then Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returning Nothing is the value IXmlSerializable expects from GetSchema.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Expects the reader positioned on a DatiInput start element whose attributes hold the scalar
    ''' inputs, followed by optional perStruttura and perGeneratore children.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        ' Any statement that fails is skipped and the next one runs. A property whose attribute is
        ' missing or unconvertible therefore keeps the value it had, and a bad element leaves the
        ' rest of the read to continue from wherever the reader stopped.
        On Error Resume Next
        ' Any other element name leaves the instance and the reader untouched.
        If reader.Name <> "DatiInput" Then Exit Sub

        ' Boolean attributes hold the True or False text that Str writes, and the implicit
        ' conversion parses them back.
        Condominio = reader.GetAttribute("isCondo")
        ' Val skips the leading space that Str puts before positive numbers, and returns 0 for
        ' text with no leading number.
        NrUI = Val(reader.GetAttribute("nrUI"))
        NrPertinenze = Val(reader.GetAttribute("nrPert"))
        Autonomo = reader.GetAttribute("isAut")
        AutonomoW = reader.GetAttribute("isAutW")
        ' The classification comes back from its integer.
        Classificazione = Val(reader.GetAttribute("dest"))
        NuovaCostruzione = reader.GetAttribute("nuova")
        Residenziale = reader.GetAttribute("isRes")
        IRPEF = reader.GetAttribute("isIrpef")
        IRES = reader.GetAttribute("isIres")
        ONLUS = reader.GetAttribute("isOnlus")
        Strumentale = reader.GetAttribute("isStrum")
        ZonaAB = reader.GetAttribute("isAB")
        Vincolato = reader.GetAttribute("isVinc")
        InterventoSuTutteUI = reader.GetAttribute("intTutte")
        CategoriaCatastaleNonPermessa = reader.GetAttribute("cat")
        ComuneSisma = reader.GetAttribute("sisma")
        ContributoRicostruzioneRichiesto = reader.GetAttribute("contrR")
        ContributoRicostruzioneErogato = Val(reader.GetAttribute("contrE"))
        Articolo10bis = reader.GetAttribute("a10bis")
        RapportoSupArticolo10bis = Val(reader.GetAttribute("rap10bis"))
        Superficie = Val(reader.GetAttribute("sup"))
        SuperficieDisperdenteComune = Val(reader.GetAttribute("supC"))
        InterventoSuStrutture = reader.GetAttribute("suStr")
        InterventoSuSerramenti = reader.GetAttribute("suSer")
        InterventoSuSchermature = reader.GetAttribute("suSche")
        InterventoSuGeneratoreH = reader.GetAttribute("suGen")
        InterventoSuGeneratoreW = reader.GetAttribute("suGenW")
        GeneratoreCOGE = reader.GetAttribute("coge")
        InterventoTermoregolazione = reader.GetAttribute("suTerm")
        InterventoSuSolareTermico = reader.GetAttribute("suSolT")
        SolareTermicoPerH = reader.GetAttribute("SolTperH")
        InterventoSuSolareFotovoltaico = reader.GetAttribute("suSolF")
        PotenzaFotovoltaico = Val(reader.GetAttribute("Pnph"))
        PotenzaBatterieFotovoltaico = Val(reader.GetAttribute("Pnph2"))
        InterventoBarriere = reader.GetAttribute("suBar")
        InterventoBACS = reader.GetAttribute("suBacs")
        ' GetAttribute returns Nothing for an absent attribute; SaltoDueClassi treats that value
        ' as an empty class.
        ClasseStatoDiFatto = reader.GetAttribute("cl1")
        ClasseIntervento = reader.GetAttribute("cl2")
        SoggettoSuperBonus = reader.GetAttribute("ssup")
        QualitàInverno1 = Val(reader.GetAttribute("Qinv1"))
        QualitàInverno2 = Val(reader.GetAttribute("Qinv2"))
        QualitàEstate1 = Val(reader.GetAttribute("Qest1"))
        QualitàEstate2 = Val(reader.GetAttribute("Qest2"))
        SuperficieFacciata = Val(reader.GetAttribute("supfacc"))
        CostiFacciata = Val(reader.GetAttribute("facc"))
        ' All attributes must be read before this call, because it moves the reader past the
        ' DatiInput start tag.
        reader.ReadStartElement("DatiInput")

        ' The six dictionaries are replaced by empty ones, so the keys afterwards are exactly the
        ' t values found in the file and the constructor's default keys are dropped.
        CostiPerStruttura = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        SuperficiePerStruttura = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        CostiPerStrutturaZNR = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        SuperficiePerStrutturaZNR = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        CostiPerStrutturaComune = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        SuperficiePerStrutturaComune = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        ' Each cs child describes one structure type and may contain str, znr and com children, in
        ' that order.
        If reader.Name = "perStruttura" Then
            reader.ReadStartElement("perStruttura")
            While reader.Name = "cs"

                ' The t attribute is the structure type as an integer and becomes the key in every
                ' dictionary.
                Dim t_as As Integer = reader.GetAttribute("t")

                ' All six dictionaries get the key even when the cs element carries only some
                ' children. This keeps lookups by the same key working across the sets and leaves
                ' zero or empty costs for the parts not present.
                CostiPerStruttura.Add(t_as, New clCostoValutazione)
                SuperficiePerStruttura.Add(t_as, 0)
                CostiPerStrutturaComune.Add(t_as, New clCostoValutazione)
                SuperficiePerStrutturaComune.Add(t_as, 0)
                CostiPerStrutturaZNR.Add(t_as, New clCostoValutazione)
                SuperficiePerStrutturaZNR.Add(t_as, 0)

                ' Moves inside the cs element so that the reader sits on its first child.
                reader.ReadStartElement("cs")
                Dim sup As Single
                ' The s attribute is the surface; the cost object reads its own data while the
                ' reader is still on the str start tag, and only then is the tag consumed.
                If reader.Name = "str" Then
                    sup = Val(reader.GetAttribute("s"))
                    SuperficiePerStruttura(t_as) = sup
                    CostiPerStruttura(t_as).ReadXml(reader)
                    reader.ReadStartElement("str")
                    ' An empty str element has no end tag, so the end tag is consumed only when
                    ' the reader actually stands on one.
                    If reader.Name = "str" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If

                ' Same steps for the ZNR pair.
                If reader.Name = "znr" Then
                    sup = Val(reader.GetAttribute("s"))
                    SuperficiePerStrutturaZNR(t_as) = sup
                    CostiPerStrutturaZNR(t_as).ReadXml(reader)
                    reader.ReadStartElement("znr")
                    If reader.Name = "znr" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If

                ' Same steps for the common-part pair.
                If reader.Name = "com" Then
                    sup = Val(reader.GetAttribute("s"))
                    SuperficiePerStrutturaComune(t_as) = sup
                    CostiPerStrutturaComune(t_as).ReadXml(reader)
                    reader.ReadStartElement("com")
                    If reader.Name = "com" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If
                ' The cs end tag is consumed only if present, so the loop's next test sees the
                ' following cs or the closing perStruttura.
                If reader.Name = "cs" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End While
            ' The closing tag is consumed here, so the perGeneratore check below sees the next
            ' sibling.
            If reader.Name = "perStruttura" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

        ' Only the generator costs are rebuilt here; the other cost collections keep whatever they
        ' held before the call.
        CostiPerGeneratore = New clCostiValutazione
        If reader.Name = "perGeneratore" Then
            reader.ReadStartElement("perGeneratore")
            CostiPerGeneratore.ReadXml(reader)
            If reader.Name = "perGeneratore" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

        ' The DatiInput end tag is consumed last so the caller's reader continues after this
        ' element.
        If reader.Name = "DatiInput" AndAlso reader.NodeType = XmlNodeType.EndElement Then
            reader.ReadEndElement()

        End If
    End Sub

    ''' <summary>
    ''' Writes attributes on the element the caller has already opened, then the perStruttura and
    ''' perGeneratore children in the order ReadXml reads them.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        ' Str of a Boolean yields True or False, and ReadXml converts that text back.
        writer.WriteAttributeString("isCondo", Str(CBool(Condominio)))
        writer.WriteAttributeString("nrUI", Str(CInt(NrUI)))
        writer.WriteAttributeString("nrPert", Str(CInt(NrPertinenze)))
        writer.WriteAttributeString("isAut", Str(CBool(Autonomo)))
        writer.WriteAttributeString("isAutW", Str(CBool(AutonomoW)))
        ' The enum is written as its integer, which ReadXml restores through Val.
        writer.WriteAttributeString("dest", CInt(Classificazione))
        writer.WriteAttributeString("nuova", Str(CBool(NuovaCostruzione)))
        writer.WriteAttributeString("isRes", Str(CBool(Residenziale)))
        writer.WriteAttributeString("isIrpef", Str(CBool(IRPEF)))
        writer.WriteAttributeString("isIres", Str(CBool(IRES)))
        writer.WriteAttributeString("isOnlus", Str(CBool(ONLUS)))
        writer.WriteAttributeString("isStrum", Str(CBool(Strumentale)))
        writer.WriteAttributeString("isAB", Str(CBool(ZonaAB)))
        writer.WriteAttributeString("isVinc", Str(CBool(Vincolato)))
        writer.WriteAttributeString("intTutte", Str(CBool(InterventoSuTutteUI)))
        writer.WriteAttributeString("cat", Str(CBool(CategoriaCatastaleNonPermessa)))
        writer.WriteAttributeString("sisma", Str(CBool(ComuneSisma)))
        writer.WriteAttributeString("contrR", Str(CBool(ContributoRicostruzioneRichiesto)))
        writer.WriteAttributeString("contrE", Str(CSng(ContributoRicostruzioneErogato)))
        writer.WriteAttributeString("a10bis", Str(CBool(Articolo10bis)))
        writer.WriteAttributeString("rap10bis", Str(CSng(RapportoSupArticolo10bis)))
        writer.WriteAttributeString("sup", Str(CDbl(Superficie)))
        writer.WriteAttributeString("supC", Str(CSng(SuperficieDisperdenteComune)))
        writer.WriteAttributeString("suStr", Str(CBool(InterventoSuStrutture)))
        writer.WriteAttributeString("suSer", Str(CBool(InterventoSuSerramenti)))
        writer.WriteAttributeString("suSche", Str(CBool(InterventoSuSchermature)))
        writer.WriteAttributeString("suGen", Str(CBool(InterventoSuGeneratoreH)))
        writer.WriteAttributeString("suGenW", Str(CBool(InterventoSuGeneratoreW)))
        writer.WriteAttributeString("coge", Str(CBool(GeneratoreCOGE)))
        writer.WriteAttributeString("suTerm", Str(CBool(InterventoTermoregolazione)))
        writer.WriteAttributeString("suSolT", Str(CBool(InterventoSuSolareTermico)))
        writer.WriteAttributeString("SolTperH", Str(CBool(SolareTermicoPerH)))
        writer.WriteAttributeString("suSolF", Str(CBool(InterventoSuSolareFotovoltaico)))
        writer.WriteAttributeString("Pnph", Str(CDbl(PotenzaFotovoltaico)))
        writer.WriteAttributeString("Pnph2", Str(CDbl(PotenzaBatterieFotovoltaico)))
        writer.WriteAttributeString("suBar", Str(CBool(InterventoBarriere)))
        writer.WriteAttributeString("suBacs", Str(CBool(InterventoBACS)))
        ' Class strings are written unchanged; a Nothing class leads to no usable attribute value,
        ' and on reading SaltoDueClassi treats it as empty.
        writer.WriteAttributeString("cl1", ClasseStatoDiFatto)
        writer.WriteAttributeString("cl2", ClasseIntervento)
        writer.WriteAttributeString("ssup", SoggettoSuperBonus)
        ' Enum values are written as their number, matching the Val calls in ReadXml.
        writer.WriteAttributeString("Qinv1", QualitàInverno1)
        writer.WriteAttributeString("Qinv2", QualitàInverno2)
        writer.WriteAttributeString("Qest1", QualitàEstate1)
        writer.WriteAttributeString("Qest2", QualitàEstate2)
        writer.WriteAttributeString("supfacc", Str(CSng(SuperficieFacciata)))
        writer.WriteAttributeString("facc", Str(CSng(CostiFacciata)))

        ' Keys are taken from CostiPerStruttura, and the ZNR and Comune dictionaries are
        ' indexed with the same key, so they must contain each of them. Keys present only in the
        ' Comune set are written afterwards with the com child alone.
        If CostiPerStruttura.Count > 0 Then
            ' Each cs element carries t and then str, znr and com children in the order ReadXml
            ' checks them; a different order would leave children unread.
            writer.WriteStartElement("perStruttura")
            For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStruttura.Keys
                writer.WriteStartElement("cs")
                writer.WriteAttributeString("t", tip_str)
                writer.WriteStartElement("str")
                writer.WriteAttributeString("s", Str(SuperficiePerStruttura(tip_str)))
                CostiPerStruttura(tip_str).WriteXml(writer)
                writer.WriteEndElement()
                writer.WriteStartElement("znr")
                writer.WriteAttributeString("s", Str(SuperficiePerStrutturaZNR(tip_str)))
                CostiPerStrutturaZNR(tip_str).WriteXml(writer)
                writer.WriteEndElement()
                writer.WriteStartElement("com")
                writer.WriteAttributeString("s", Str(SuperficiePerStrutturaComune(tip_str)))
                CostiPerStrutturaComune(tip_str).WriteXml(writer)
                writer.WriteEndElement()
                writer.WriteEndElement()
            Next
            ' With the constructor's keys this loop writes only E_STRU_VERSO_TERRENO. When such an
            ' element is read back, the key is still added to all six dictionaries, with zero
            ' surfaces and empty costs outside the common-part set.
            For Each tip_str As Sostituzione.E_TIPO_STRUTTURAS In CostiPerStrutturaComune.Keys
                If CostiPerStruttura.ContainsKey(tip_str) Then Continue For
                writer.WriteStartElement("cs")
                writer.WriteAttributeString("t", tip_str)
                writer.WriteStartElement("com")
                writer.WriteAttributeString("s", Str(SuperficiePerStrutturaComune(tip_str)))
                CostiPerStrutturaComune(tip_str).WriteXml(writer)
                writer.WriteEndElement()
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End If

        ' An empty generator collection writes nothing, and ReadXml then leaves its fresh empty
        ' collection in place, so the empty state survives a round trip.
        If CostiPerGeneratore.Count > 0 Then
            writer.WriteStartElement("perGeneratore")
            CostiPerGeneratore.WriteXml(writer)
            writer.WriteEndElement()
        End If

    End Sub


    ''' <summary>
    ''' Returns a new instance with copied scalars and new dictionaries and collections; each cost
    ''' entry is cloned so that edits to the copy do not reach this instance's cost objects.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' If a source collection is Nothing, its For Each fails and is skipped, leaving the copy
        ' with the empty collection just created.
        On Error Resume Next
        Dim input As New Input_ValutazioneDetrazioni
        input.Condominio = Condominio
        input.NrUI = NrUI
        input.NrPertinenze = NrPertinenze
        input.Autonomo = Autonomo
        input.AutonomoW = AutonomoW
        input.Classificazione = Classificazione
        input.NuovaCostruzione = NuovaCostruzione
        input.AreaNonMetanizzata = AreaNonMetanizzata
        input.ComuneMontano = ComuneMontano
        input.ComuneSoggettoAdInfrazione = ComuneSoggettoAdInfrazione
        input.sostituzioneScaldaacquaconPDC = sostituzioneScaldaacquaconPDC
        input.Residenziale = Residenziale
        input.IRPEF = IRPEF
        input.IRES = IRES
        input.ONLUS = ONLUS
        input.Strumentale = Strumentale
        input.ZonaAB = ZonaAB
        input.Vincolato = Vincolato
        input.InterventoSuTutteUI = InterventoSuTutteUI
        input.CategoriaCatastaleNonPermessa = CategoriaCatastaleNonPermessa
        input.ComuneSisma = ComuneSisma
        input.ContributoRicostruzioneRichiesto = ContributoRicostruzioneRichiesto
        input.ContributoRicostruzioneErogato = ContributoRicostruzioneErogato
        input.Articolo10bis = Articolo10bis
        input.RapportoSupArticolo10bis = RapportoSupArticolo10bis
        input.Superficie = Superficie
        input.InterventoSuGeneratoreH = InterventoSuGeneratoreH
        input.InterventoSuGeneratoreW = InterventoSuGeneratoreW
        input.GeneratoreCOGE = GeneratoreCOGE
        input.InterventoTermoregolazione = InterventoTermoregolazione
        input.InterventoSuSolareTermico = InterventoSuSolareTermico
        input.SolareTermicoPerH = SolareTermicoPerH
        input.InterventoSuSolareFotovoltaico = InterventoSuSolareFotovoltaico
        input.PotenzaFotovoltaico = PotenzaFotovoltaico
        input.PotenzaBatterieFotovoltaico = PotenzaBatterieFotovoltaico
        input.InterventoBarriere = InterventoBarriere
        input.InterventoBACS = InterventoBACS
        input.postTeleriscaldamento = postTeleriscaldamento
        input.postBiomassa = postBiomassa
        input.postCondensazione = postCondensazione
        input.postCondensazioneAria = postCondensazioneAria
        input.postPDCoIbrido = postPDCoIbrido
        input.SoggettoSuperBonus = SoggettoSuperBonus
        input.ClasseStatoDiFatto = ClasseStatoDiFatto
        input.ClasseIntervento = ClasseIntervento
        input.QualitàInverno1 = QualitàInverno1
        input.QualitàInverno2 = QualitàInverno2
        input.QualitàEstate1 = QualitàEstate1
        input.QualitàEstate2 = QualitàEstate2
        input.SuperficieDisperdenteComune = SuperficieDisperdenteComune
        input.InterventoSuStrutture = InterventoSuStrutture
        input.InterventoSuSerramenti = InterventoSuSerramenti
        input.InterventoSuSchermature = InterventoSuSchermature
        input.SuperficieFacciata = SuperficieFacciata
        input.CostiFacciata = CostiFacciata

        ' The keys are copied as they are, so the copy keeps whatever key set this instance has,
        ' including one loaded from XML.
        input.CostiPerStruttura = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        For Each key_val As KeyValuePair(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione) In CostiPerStruttura
            input.CostiPerStruttura.Add(key_val.Key, key_val.Value.Clone)
        Next

        ' Surfaces are Single values, so adding them copies them.
        input.SuperficiePerStruttura = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        For Each key_val As KeyValuePair(Of Sostituzione.E_TIPO_STRUTTURAS, Single) In SuperficiePerStruttura
            input.SuperficiePerStruttura.Add(key_val.Key, key_val.Value)
        Next

        input.CostiPerStrutturaZNR = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        For Each key_val As KeyValuePair(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione) In CostiPerStrutturaZNR
            input.CostiPerStrutturaZNR.Add(key_val.Key, key_val.Value.Clone)
        Next

        input.SuperficiePerStrutturaZNR = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        For Each key_val As KeyValuePair(Of Sostituzione.E_TIPO_STRUTTURAS, Single) In SuperficiePerStrutturaZNR
            input.SuperficiePerStrutturaZNR.Add(key_val.Key, key_val.Value)
        Next

        input.CostiPerStrutturaComune = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        For Each key_val As KeyValuePair(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione) In CostiPerStrutturaComune
            input.CostiPerStrutturaComune.Add(key_val.Key, key_val.Value.Clone)
        Next

        input.SuperficiePerStrutturaComune = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        For Each key_val As KeyValuePair(Of Sostituzione.E_TIPO_STRUTTURAS, Single) In SuperficiePerStrutturaComune
            input.SuperficiePerStrutturaComune.Add(key_val.Key, key_val.Value)
        Next

        ' The collections are rebuilt item by item with cloned entries rather than sharing the
        ' source collection.
        input.CostiPerGeneratore = New clCostiValutazione
        For Each dato As clCostoValutazione In CostiPerGeneratore
            input.CostiPerGeneratore.Add(dato.Clone)
        Next

        input.CostiPerGeneratoreC = New clCostiValutazione
        For Each dato As clCostoValutazione In CostiPerGeneratoreC
            input.CostiPerGeneratoreC.Add(dato.Clone)
        Next

        input.CostiPerSolareTermico = New clCostiValutazione
        For Each dato As clCostoValutazione In CostiPerSolareTermico
            input.CostiPerSolareTermico.Add(dato.Clone)
        Next

        input.CostiPerFotovoltaico = New clCostiValutazione
        For Each dato As clCostoValutazione In CostiPerFotovoltaico
            input.CostiPerFotovoltaico.Add(dato.Clone)
        Next
        input.CostiPerBatterieFotovoltaico = New clCostiValutazione
        For Each dato As clCostoValutazione In CostiPerBatterieFotovoltaico
            input.CostiPerBatterieFotovoltaico.Add(dato.Clone)
        Next
        input.CostiPerColonnina = New clCostiValutazione
        For Each dato As clCostoValutazione In CostiPerColonnina
            input.CostiPerColonnina.Add(dato.Clone)
        Next
        ' The number of charging points travels with the charging-point costs.
        input.NumeroColonnine = NumeroColonnine
        input.CostiPerEliminazioneBarriere = New clCostiValutazione
        For Each dato As clCostoValutazione In CostiPerEliminazioneBarriere
            input.CostiPerEliminazioneBarriere.Add(dato.Clone)
        Next

        input.CostiPerBACS = New clCostiValutazione
        For Each dato As clCostoValutazione In CostiPerBACS
            input.CostiPerBACS.Add(dato.Clone)
        Next

        Return input
    End Function

    ''' <summary>
    ''' Resets only the intervention data: flags, photovoltaic powers, facade figures and every cost
    ''' and surface collection. Building and owner descriptors such as Condominio, NrUI,
    ''' Classificazione, Superficie, the energy classes and the post flags keep their values.
    ''' </summary>
    Public Sub Clear()
        SuperficieDisperdenteComune = 0
        InterventoSuStrutture = False
        InterventoSuSerramenti = False
        InterventoSuSchermature = False
        InterventoSuGeneratoreH = False
        InterventoSuGeneratoreW = False
        InterventoTermoregolazione = False
        InterventoSuSolareTermico = False
        SolareTermicoPerH = False
        InterventoSuSolareFotovoltaico = False
        PotenzaFotovoltaico = 0
        PotenzaBatterieFotovoltaico = 0
        InterventoBarriere = False
        InterventoBACS = False
        SuperficieFacciata = 0
        CostiFacciata = 0

        ' Rebuilt with the same six keys as in the constructor, so the direct E_FINESTRA lookups
        ' work again after a ReadXml that lacked them.
        CostiPerStruttura = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, New clCostoValutazione)
        CostiPerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, New clCostoValutazione)
        SuperficiePerStruttura = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, 0)
        SuperficiePerStruttura.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, 0)
        CostiPerStrutturaZNR = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, New clCostoValutazione)
        CostiPerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, New clCostoValutazione)
        SuperficiePerStrutturaZNR = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, 0)
        SuperficiePerStrutturaZNR.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, 0)


        ' The cost collections are replaced by new empty ones, so the Costo... totals read 0
        ' afterwards.
        CostiPerBatterieFotovoltaico = New clCostiValutazione
        CostiPerFotovoltaico = New clCostiValutazione
        CostiPerSolareTermico = New clCostiValutazione
        CostiPerGeneratore = New clCostiValutazione
        CostiPerGeneratoreC = New clCostiValutazione
        CostiPerColonnina = New clCostiValutazione
        NumeroColonnine = 0
        CostiPerEliminazioneBarriere = New clCostiValutazione
        CostiPerBACS = New clCostiValutazione
        ' The common-part set gets its seven keys back, including E_STRU_VERSO_TERRENO.
        CostiPerStrutturaComune = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, New clCostoValutazione)
        CostiPerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, New clCostoValutazione)
        SuperficiePerStrutturaComune = New Dictionary(Of Sostituzione.E_TIPO_STRUTTURAS, Single)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, 0)
        SuperficiePerStrutturaComune.Add(Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, 0)
    End Sub
End Class
End Namespace
