' Derives summary figures for a certification result from values already stored on the object:
' percentage shares clamped to 0–100, per-service and global totals for services H, W, C, V, L and
' T, CO2 sums and the SsuV ratio. The aggregates are layered, so ren/nren pairs feed per-service
' totals, which feed global totals, and a change to a base field shows up in every dependent
' figure on the next read. Other members walk the plant lists CentraliTermiche_H, _W and _C, in
' that order, to detect generator categories, fuel categories or solar use, and return at the
' first match. Context such as the project or building is passed in as a parameter on each call
' rather than stored. Apart from the auto-property Qp_nren_diff, the getters keep no state and
' recompute on every read.
Imports System.Xml.Serialization
Partial Public Class clCertificazione_OUTPUT
    Implements IXmlSerializable
    Implements ICloneable


#Region "Proprieta"

    Public ReadOnly Property QrC As Double
        Get
            ' Percentage of Qp_C_ren over the C total, e.g. ren 30 and nren 70 give 30 / 100 * 100
            ' = 30. With a zero denominator, 0/0 gives NaN and a positive numerator gives
            ' +Infinity; the clamps below map +Infinity to 100 and -Infinity to 0.
            Dim _Qr As Double = Me.Qp_C_ren / (Me.Qp_C_ren + Me.Qp_C_nren) * 100
            If _Qr < 0 Then _Qr = 0
            If _Qr > 100 Then _Qr = 100
            ' NaN fails both comparisons above, so it reaches this check unchanged. It is mapped
            ' to 0 here, which means a service with no primary energy at all reports a 0% share.
            If Double.IsNaN(_Qr) Then _Qr = 0
            Return _Qr
        End Get
    End Property

    Public ReadOnly Property QrH As Double
        Get
            ' Same clamp-and-NaN pattern as QrC, applied to the H pair, e.g. ren 45 and nren 55
            ' give 45.
            Dim _Qr As Double = Me.Qp_H_ren / (Me.Qp_H_ren + Me.Qp_H_nren) * 100
            If _Qr < 0 Then _Qr = 0
            If _Qr > 100 Then _Qr = 100
            If Double.IsNaN(_Qr) Then _Qr = 0
            Return _Qr
        End Get
    End Property

    Public ReadOnly Property QrW As Double

        Get
            ' The numerator is Qp_W_ren_ComuneC2 rather than Qp_W_ren, while the denominator is
            ' the plain W ren+nren total. The result can therefore differ from Qp_W_ren /
            ' Qp_W_tot, and the clamp keeps it within 0–100 whatever the two fields hold.
            Dim _Qr As Double = Me.Qp_W_ren_ComuneC2 / (Me.Qp_W_ren + Me.Qp_W_nren) * 100
            If _Qr < 0 Then _Qr = 0
            If _Qr > 100 Then _Qr = 100
            If Double.IsNaN(_Qr) Then _Qr = 0
            Return _Qr
        End Get
    End Property

    Public ReadOnly Property Qrgl As Double
        Get
            ' Global share: the numerator takes the ComuneC2 variants for H and W plus plain
            ' Qp_C_ren, over the H+W+C ren and nren sum. V, L and T are not included here, unlike
            ' Qp_gl_ren. For example, numerator 60 over denominator 200 gives 30.
            Dim _Qr As Double = (Me.Qp_H_ren_ComuneC2 + Me.Qp_W_ren_ComuneC2 + Me.Qp_C_ren) / (Me.Qp_H_ren + Me.Qp_H_nren + Me.Qp_W_ren + Me.Qp_W_nren + Me.Qp_C_ren + Me.Qp_C_nren) * 100
            If _Qr < 0 Then _Qr = 0
            If _Qr > 100 Then _Qr = 100
            If Double.IsNaN(_Qr) Then _Qr = 0
            Return _Qr
        End Get
    End Property

    ''' <summary>
    ''' Reads only the first generator of the first H plant. When the project flag is not set,
    ''' CentraliTermiche_H and its generatori_XML must each hold at least one element, or the index
    ''' access throws.
    ''' </summary>
    Public ReadOnly Property Pn_H_primoGeneratore(progettoCorrente As clProgetto) As Double
        Get
            If (progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013) Then
                Return 0
            Else
                Return Me.CentraliTermiche_H(0).generatori_XML(0).Pn(False, False)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Mirror of Pn_H_primoGeneratore for the W plants, gated by the project's W-side flag instead.
    ''' </summary>
    Public ReadOnly Property Pn_W_primoGeneratore(progettoCorrente As clProgetto) As Double
        Get
            If (progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013) Then
                Return 0
            Else
                Return Me.CentraliTermiche_W(0).generatori_XML(0).Pn(False, False)
            End If

        End Get
    End Property

#Region "CO2"

    Public ReadOnly Property CO2_gl As Double
        Get
            ' Plain sum of the six per-service CO2 fields. No clamping or NaN handling is applied,
            ' unlike the Qr shares.
            Return Me.CO2_H + Me.CO2_W + Me.CO2_C + Me.CO2_V + Me.CO2_L + Me.CO2_T
        End Get
    End Property

    Public ReadOnly Property CO2_gl_AC(progettoCorrente As clProgetto) As Double
        Get
            ' Sums the six _nr CO2 fields and divides by SNetta_H. A zero SNetta_H yields
            ' Infinity, or NaN if the sum is also zero, because Double division does not throw.
            ' For example, 1200 / 100 = 12.
            Return (Me.CO2_H_nr + Me.CO2_W_nr + Me.CO2_C_nr + Me.CO2_V_nr + Me.CO2_L_nr + Me.CO2_T_nr) / Me.SNetta_H
        End Get
    End Property
#End Region

#Region "Ep e Ep limite"

    Public ReadOnly Property Ep_HW_Limite_nren_CER As Double
        Get
            ' Only H and W limits are added, so this is not the same as Ep_gl_Limite_nren_CER,
            ' which covers all six services.
            Return Me.Ep_H_Limite_nren_CER + Me.Ep_W_Limite_nren_CER
        End Get
    End Property
    Public ReadOnly Property Ep_V_tot As Double
        Get
            Return Me.Ep_V_ren + Me.Ep_V_nren
        End Get
    End Property

    Public ReadOnly Property Ep_L_tot As Double
        Get
            Return Me.Ep_L_ren + Me.Ep_L_nren
        End Get
    End Property

    Public ReadOnly Property Ep_T_tot As Double
        Get
            Return Me.Ep_T_ren + Me.Ep_T_nren
        End Get
    End Property


    Public ReadOnly Property Ep_C_tot As Double
        Get
            Return Me.Ep_C_ren + Me.Ep_C_nren
        End Get
    End Property
    ''' <summary>
    ''' The _PRO limit totals below all follow one rule: nren limit + ren limit for a single
    ''' service.
    ''' </summary>
    Public ReadOnly Property Ep_C_Limite_tot_PRO As Double
        Get
            Return Me.Ep_C_Limite_nren_PRO + Me.Ep_C_Limite_ren_PRO
        End Get
    End Property
    Public ReadOnly Property Ep_W_Limite_tot_PRO As Double

        Get
            Return Me.Ep_W_Limite_nren_PRO + Me.Ep_W_Limite_ren_PRO
        End Get
    End Property

    Public ReadOnly Property Ep_H_Limite_tot_PRO As Double

        Get
            Return Me.Ep_H_Limite_nren_PRO + Me.Ep_H_Limite_ren_PRO
        End Get
    End Property

    Public ReadOnly Property Ep_V_Limite_tot_PRO As Double


        Get
            Return Me.Ep_V_Limite_nren_PRO + Me.Ep_V_Limite_ren_PRO
        End Get
    End Property

    Public ReadOnly Property Ep_L_Limite_tot_PRO As Double


        Get
            Return Me.Ep_L_Limite_nren_PRO + Me.Ep_L_Limite_ren_PRO
        End Get
    End Property

    Public ReadOnly Property Ep_T_Limite_tot_PRO As Double

        Get
            Return Me.Ep_T_Limite_nren_PRO + Me.Ep_T_Limite_ren_PRO
        End Get
    End Property

    ''' <summary>
    ''' Per-service total Ep is ren + nren. Ep_gl_tot builds on these.
    ''' </summary>
    Public ReadOnly Property Ep_H_tot As Double
        Get
            Return Me.Ep_H_ren + Me.Ep_H_nren
        End Get
    End Property

    Public ReadOnly Property Ep_W_tot As Double
        Get
            Return Me.Ep_W_ren + Me.Ep_W_nren
        End Get
    End Property

    Public ReadOnly Property Ep_gl_tot As Double
        Get
            ' Adds the six per-service totals, so it equals Ep_gl_ren + Ep_gl_nren. For example, H
            ' 80 + W 20 + others 0 gives 100.
            Return Me.Ep_H_tot + Me.Ep_W_tot + Me.Ep_C_tot + Me.Ep_V_tot + Me.Ep_L_tot + Me.Ep_T_tot
        End Get
    End Property
#End Region
    Public ReadOnly Property Qp_gl_tot As Double
        Get
            ' Built from the two global sums below, each of which covers all six services. Any
            ' change to a per-service Qp field is picked up here.
            Return Me.Qp_gl_nren + Me.Qp_gl_ren
        End Get
    End Property

    Public ReadOnly Property Qp_V_tot As Double
        Get
            Return Me.Qp_V_nren + Me.Qp_V_ren
        End Get
    End Property

    Public ReadOnly Property Qp_L_tot As Double
        Get
            Return Me.Qp_L_nren + Me.Qp_L_ren
        End Get
    End Property
    ''' <summary>
    ''' Declared As Single while the other totals are Double, so the Double sum is narrowed on
    ''' return and loses precision beyond about seven significant digits.
    ''' </summary>
    Public ReadOnly Property Qp_T_tot As Single
        Get
            Return Me.Qp_T_nren + Me.Qp_T_ren
        End Get
    End Property
    Public ReadOnly Property Qp_C_tot As Double
        Get
            Return Me.Qp_C_nren + Me.Qp_C_ren
        End Get
    End Property
    Public ReadOnly Property Qp_H_tot As Double
        Get
            Return Me.Qp_H_nren + Me.Qp_H_ren
        End Get
    End Property
    Public ReadOnly Property Qp_W_tot As Double
        Get
            Return Me.Qp_W_nren + Me.Qp_W_ren
        End Get
    End Property
    Public ReadOnly Property Qp_gl_ren As Double
        Get
            ' Sum of renewable Qp over services H, W, C, V, L and T, using the plain _ren fields
            ' with no ComuneC2 variants.
            Return Me.Qp_H_ren + Me.Qp_W_ren + Me.Qp_C_ren + Me.Qp_V_ren + Me.Qp_L_ren + Me.Qp_T_ren
        End Get
    End Property
    Public ReadOnly Property Qp_gl_nren As Double
        Get
            Return Me.Qp_H_nren + Me.Qp_W_nren + Me.Qp_C_nren + Me.Qp_V_nren + Me.Qp_L_nren + Qp_T_nren
        End Get
    End Property

    Public ReadOnly Property Ep_gl_ren As Double
        Get
            Return Me.Ep_H_ren + Me.Ep_W_ren + Me.Ep_C_ren + Me.Ep_V_ren + Me.Ep_L_ren + Me.Ep_T_ren
        End Get
    End Property
    Public ReadOnly Property Ep_gl_Limite_ren_PRO As Double
        Get
            Return Me.Ep_H_Limite_ren_PRO + Me.Ep_W_Limite_ren_PRO + Me.Ep_C_Limite_ren_PRO + Me.Ep_V_Limite_ren_PRO + Me.Ep_L_Limite_ren_PRO + Me.Ep_T_Limite_ren_PRO
        End Get
    End Property
    Public ReadOnly Property Ep_gl_Limite_nren_PRO As Double
        Get
            Return Me.Ep_H_Limite_nren_PRO + Me.Ep_W_Limite_nren_PRO + Me.Ep_C_Limite_nren_PRO + Me.Ep_V_Limite_nren_PRO + Me.Ep_L_Limite_nren_PRO + Me.Ep_T_Limite_nren_PRO
        End Get
    End Property
    Public ReadOnly Property Ep_gl_Limite_tot_PRO As Double
        Get
            ' Global limit total, layered on the two six-service limit sums above.
            Return Me.Ep_gl_Limite_nren_PRO + Me.Ep_gl_Limite_ren_PRO
        End Get
    End Property
    Public ReadOnly Property Ep_gl_Limite_nren_CER As Double
        Get
            ' All six nren certification limits. The T term is read through Ep_T_limite_nren_CER,
            ' spelled with a lower-case l, which VB resolves case-insensitively.
            Return Me.Ep_H_Limite_nren_CER + Me.Ep_W_Limite_nren_CER + Me.Ep_C_Limite_nren_CER + Me.Ep_V_Limite_nren_CER + Me.Ep_L_Limite_nren_CER + Me.Ep_T_limite_nren_CER
        End Get
    End Property
    Public ReadOnly Property Ep_gl_nren As Double
        Get
            Return Me.Ep_H_nren + Me.Ep_W_nren + Me.Ep_C_nren + Me.Ep_V_nren + Me.Ep_L_nren + Me.Ep_T_nren
        End Get
    End Property

    Public ReadOnly Property Qp_nren As Double
        Get
            ' Scales the global nren Ep by SNetta_H. For example, Ep_gl_nren 50 with SNetta_H 120
            ' gives 6000.
            Return Me.Ep_gl_nren * Me.SNetta_H
        End Get
    End Property

    ''' <summary>
    ''' A stored value with no getter logic. It is set and read elsewhere and is not derived from
    ''' the other fields here.
    ''' </summary>
    Public Property Qp_nren_diff As Double

    Public ReadOnly Property SsuV As Double
        Get
            ' Ratio of SLordaDisperdente to VLordo_H, e.g. 300 / 600 = 0.5. A zero volume gives
            ' Infinity or NaN instead of an exception.
            Return Me.SLordaDisperdente / Me.VLordo_H
        End Get
    End Property
    Public ReadOnly Property E_Residenziale(progettoCorrente As clProgetto) As Boolean

        Get
            ' Convenience overload that always passes legge90 = True and takes the trento flag
            ' from the project. The result is delegated to the classification lookup in clDati.
            Return E_Residenziale((True), progettoCorrente.IsTrento)

        End Get
    End Property
    Public ReadOnly Property E_Residenziale(ByVal legge90 As Boolean, trento As Boolean) As Boolean
        Get
            ' The outcome depends only on Classificazione, SubClassificazione and the two flags.
            ' No energy figure is consulted.
            Return clDati.CLASSIFICAZIONE_E_Residenziale(Me.Classificazione, Me.SubClassificazione, legge90, trento)
        End Get
    End Property

    Public ReadOnly Property boolACSassente(edificio As Edificio.Edificio, progettoCorrente As clProgetto) As Boolean
        Get
            ' An empty GUID, or one equal to the building's GUID, means the certification applies
            ' to the whole building. Any other value is looked up among the building's units, and
            ' that unit answers instead.
            If String.IsNullOrEmpty(Me.GUID_Certificazione) OrElse Me.GUID_Certificazione = edificio.GUID Then
                Return edificio.ACSassente(progettoCorrente)

            Else
                Return edificio.UnitàImmobiliari.Find(Me.GUID_Certificazione).ACSassente(progettoCorrente)
            End If
        End Get
    End Property

    Public ReadOnly Property boolILLassente(edificio As Edificio.Edificio, progettoCorrente As clProgetto) As Boolean
        Get
            ' Same building-or-unit dispatch as boolACSassente, applied to the ILL check.
            If String.IsNullOrEmpty(Me.GUID_Certificazione) OrElse Me.GUID_Certificazione = edificio.GUID Then
                Return edificio.ILLassente(progettoCorrente)
            Else
                Return edificio.UnitàImmobiliari.Find(Me.GUID_Certificazione).ILLAssente(progettoCorrente)
            End If
        End Get
    End Property

    Public ReadOnly Property boolTRAassente(edificio As Edificio.Edificio, progettoCorrente As clProgetto) As Boolean
        Get
            ' Same dispatch as above. In both branches the building itself is also passed as an
            ' argument to the TRA check.
            If String.IsNullOrEmpty(Me.GUID_Certificazione) OrElse Me.GUID_Certificazione = edificio.GUID Then
                Return edificio.TRAassente(edificio, progettoCorrente)
            Else
                Return edificio.UnitàImmobiliari.Find(Me.GUID_Certificazione).TRAAssente(edificio, progettoCorrente)
            End If
        End Get
    End Property

    Public ReadOnly Property boolUsoSolareFotovoltaico As Boolean
        Get
            ' True as soon as PercentualeFotovoltaico is strictly positive; a zero or negative
            ' percentage counts as not used.
            Return Me.PercentualeFotovoltaico > 0
        End Get
    End Property
    Public ReadOnly Property boolUsoSolareTermico_perH As Boolean
        Get

            Return Me.Qdel_i_SOL_H > 0
        End Get
    End Property
    Public ReadOnly Property boolUsoSolareTermico_perW As Boolean
        Get

            Return Me.Qdel_i_SOL_W > 0
        End Get
    End Property

    Public ReadOnly Property boolUsoSolareTermico As Boolean
        Get
            ' Equivalent to boolUsoSolareTermico_perH OrElse boolUsoSolareTermico_perW, but reads
            ' the fields directly.
            Return Me.Qdel_i_SOL_H > 0 OrElse Qdel_i_SOL_W > 0
        End Get
    End Property

    ''' <summary>
    ''' Scans the H, then W, then C plants and returns True at the first plant whose generator list
    ''' reports the category. Plants with no generator list are skipped. If none match, or all lists
    ''' are empty, the result stays False.
    ''' </summary>
    Public ReadOnly Property boolUsoCategoriaGeneratore(CategoriaGeneratore As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE) As Boolean

        Get
            Dim ret As Boolean = False

            For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_H
                If centrale.generatori_XML Is Nothing Then Continue For
                ' ret is overwritten for each plant, which is safe only because the loop returns
                ' immediately when ret becomes True. Any False left after all three loops is the
                ' final answer.
                ret = centrale.generatori_XML.UsoCategoria(CategoriaGeneratore)
                If ret Then
                    ret = True
                    Return ret
                End If

            Next
            For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_W
                If centrale.generatori_XML Is Nothing Then Continue For
                ret = centrale.generatori_XML.UsoCategoria(CategoriaGeneratore)
                If ret Then
                    ret = True
                    Return ret
                End If

            Next
            For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_C
                If centrale.generatori_XML Is Nothing Then Continue For
                ret = centrale.generatori_XML.UsoCategoria(CategoriaGeneratore)
                If ret Then
                    ret = True
                    Return ret
                End If

            Next

            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Checks every generator across the H, W and C plants for a fuel whose category equals
    ''' VettoreEnergetico, returning at the first hit. The local dictionary caches the category per
    ''' fuel name, so GetCategoria runs once per distinct fuel within a single read.
    ''' </summary>
    Public ReadOnly Property boolUsoVettoreEnergetico(VettoreEnergetico As clCombustibile.E_CATEGORIA) As Boolean
        Get
            Dim ret As Boolean = False
            Dim CategoriaVettore As Integer
            Dim dizioCategorie As New Dictionary(Of String, Integer)


            For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_H
                If centrale.generatori_XML Is Nothing Then Continue For
                For Each gener As clGeneratoreBase_XML In centrale.generatori_XML
                    ' The ContainsKey check both reuses the cached category and prevents a
                    ' duplicate-key exception on Add when two generators share the same fuel.
                    If dizioCategorie.ContainsKey(gener.Combustibile) Then
                        CategoriaVettore = dizioCategorie(gener.Combustibile)
                    Else
                        CategoriaVettore = clCombustibile.GetCategoria(gener.Combustibile, Nothing)
                        dizioCategorie.Add(gener.Combustibile, CategoriaVettore)
                    End If

                    ' The Integer category is compared with the enum value through its underlying
                    ' number.
                    If CategoriaVettore = VettoreEnergetico Then
                        ret = True
                        Return ret
                    End If
                Next
            Next
            For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_W
                If centrale.generatori_XML Is Nothing Then Continue For
                For Each gener As clGeneratoreBase_XML In centrale.generatori_XML
                    If dizioCategorie.ContainsKey(gener.Combustibile) Then
                        CategoriaVettore = dizioCategorie(gener.Combustibile)
                    Else
                        CategoriaVettore = clCombustibile.GetCategoria(gener.Combustibile, Nothing)
                        dizioCategorie.Add(gener.Combustibile, CategoriaVettore)
                    End If
                    If CategoriaVettore = VettoreEnergetico Then
                        ret = True
                        Return ret
                    End If
                Next
            Next
            For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_C
                If centrale.generatori_XML Is Nothing Then Continue For
                For Each gener As clGeneratoreBase_XML In centrale.generatori_XML
                    If dizioCategorie.ContainsKey(gener.Combustibile) Then
                        CategoriaVettore = dizioCategorie(gener.Combustibile)
                    Else
                        CategoriaVettore = clCombustibile.GetCategoria(gener.Combustibile, Nothing)
                        dizioCategorie.Add(gener.Combustibile, CategoriaVettore)
                    End If
                    If CategoriaVettore = VettoreEnergetico Then
                        ret = True
                        Return ret
                    End If
                Next
            Next


            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Same search as boolUsoVettoreEnergetico, but the fuel-to-category cache comes from the
    ''' caller. Passing one dictionary to repeated calls, for other categories or other
    ''' certifications, avoids calling GetCategoria again for fuels already resolved. dizio must be
    ''' an existing instance, because ContainsKey is called on it directly.
    ''' </summary>
    Public Function boolUsoVettoreEnergetico2(VettoreEnergetico As clCombustibile.E_CATEGORIA, ByRef dizio As Dictionary(Of String, Integer)) As Boolean


        Dim ret As Boolean = False
        Dim CategoriaVettore As Integer

        For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_H
            If centrale.generatori_XML Is Nothing Then Continue For
            For Each gener As clGeneratoreBase_XML In centrale.generatori_XML
                If dizio.ContainsKey(gener.Combustibile) Then
                    CategoriaVettore = dizio(gener.Combustibile)
                Else
                    CategoriaVettore = clCombustibile.GetCategoria(gener.Combustibile, Nothing)
                    ' Entries added here stay in the caller's dictionary after return, including
                    ' those added before an early True return.
                    dizio.Add(gener.Combustibile, CategoriaVettore)
                End If

                If CategoriaVettore = VettoreEnergetico Then
                    ret = True
                    Return ret
                End If
            Next
        Next
        For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_W
            If centrale.generatori_XML Is Nothing Then Continue For
            For Each gener As clGeneratoreBase_XML In centrale.generatori_XML
                If dizio.ContainsKey(gener.Combustibile) Then
                    CategoriaVettore = dizio(gener.Combustibile)
                Else
                    CategoriaVettore = clCombustibile.GetCategoria(gener.Combustibile, Nothing)
                    dizio.Add(gener.Combustibile, CategoriaVettore)
                End If
                If CategoriaVettore = VettoreEnergetico Then
                    ret = True
                    Return ret
                End If
            Next
        Next
        For Each centrale As cl_CentraleTermica In Me.CentraliTermiche_C
            If centrale.generatori_XML Is Nothing Then Continue For
            For Each gener As clGeneratoreBase_XML In centrale.generatori_XML
                If dizio.ContainsKey(gener.Combustibile) Then
                    CategoriaVettore = dizio(gener.Combustibile)
                Else
                    CategoriaVettore = clCombustibile.GetCategoria(gener.Combustibile, Nothing)
                    dizio.Add(gener.Combustibile, CategoriaVettore)
                End If
                If CategoriaVettore = VettoreEnergetico Then
                    ret = True
                    Return ret
                End If
            Next
        Next


        Return ret
    End Function

    ''' <summary>
    ''' Checks are evaluated left to right with OrElse, so the cheap field tests run first and the
    ''' plant scans run only when they are False. Setting ValutaAnchePompe to True adds the two
    ''' heat-pump categories to the biomass and cogeneration checks.
    ''' </summary>
    Public ReadOnly Property boolPresentiFontiRinnovabili(Optional ValutaAnchePompe As Boolean = False)
        Get
            If ValutaAnchePompe Then
                Return Me.boolUsoSolareFotovoltaico OrElse Me.boolUsoSolareTermico OrElse _
                 Me.boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) OrElse _
                 Me.boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE) OrElse _
                 Me.boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) _
                 OrElse Me.boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO)
            Else
                Return Me.boolUsoSolareFotovoltaico OrElse Me.boolUsoSolareTermico OrElse _
                       Me.boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) OrElse _
                       Me.boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE)
            End If
        End Get
    End Property


#End Region

#Region "METODI"


    ''' <summary>
    ''' An empty nome, which is also the default, selects Nome_Certificazione as the suffix. Either
    ''' way the decree text comes from the project's Decreto and IsCalcolatoMotoreCENED2, and the
    ''' municipality is appended last.
    ''' </summary>
    Public ReadOnly Property Titolo(ByVal progettoCorrente As clProgetto, Optional ByVal nome As String = "") As String
        Get
            Dim str As String
            If nome = "" Then
                str = My.Resources.PRINCIPALI_RISULTATI_DEL_CALCO & clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, progettoCorrente.IsCalcolatoMotoreCENED2) & " - " & Nome_Certificazione
            Else
                str = My.Resources.PRINCIPALI_RISULTATI_DEL_CALCO & clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, progettoCorrente.IsCalcolatoMotoreCENED2) & " - " & nome
            End If
            ' The project's Comune is appended after the localized resource prefix. No separator
            ' beyond what the resource text already holds is added.
            str &= My.Resources._Comune_di_ubicazione_dell_edi & progettoCorrente.Comune
            Return str
        End Get
    End Property

#End Region

#Region "Fotovoltaico on-site"
    ''' <summary>
    ''' Selects the stored field for the given service and ren flag. Only H and W have fields, so
    ''' services C, L and V, and any other value, leave ret at its default of 0.
    ''' </summary>
    Public ReadOnly Property Qp_i_PHV_OnSite_EL(singoloServizio As clDati.E_SINGOLO_SERVIZIO, ren As Boolean) As Double
        Get
            Dim ret As Double

            If ren Then
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        ret = Me.Qp_i_PHV_OnSite_EL_ren_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        ret = Me.Qp_i_PHV_OnSite_EL_ren_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                    Case clDati.E_SINGOLO_SERVIZIO.L
                    Case clDati.E_SINGOLO_SERVIZIO.V
                End Select
            Else
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        ret = Me.Qp_i_PHV_OnSite_EL_nren_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        ret = Me.Qp_i_PHV_OnSite_EL_nren_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                    Case clDati.E_SINGOLO_SERVIZIO.L
                    Case clDati.E_SINGOLO_SERVIZIO.V
                End Select
            End If
            Return ret
        End Get
    End Property
    ''' <summary>
    ''' Same selection as Qp_i_PHV_OnSite_EL, over the _SOL fields. Services without a matching
    ''' branch likewise return 0.
    ''' </summary>
    Public ReadOnly Property Qp_i_PHV_OnSite_SOL(singoloServizio As clDati.E_SINGOLO_SERVIZIO, ren As Boolean) As Double
        Get
            Dim ret As Double

            If ren Then
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        ret = Me.Qp_i_PHV_OnSite_SOL_ren_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        ret = Me.Qp_i_PHV_OnSite_SOL_ren_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                    Case clDati.E_SINGOLO_SERVIZIO.L
                    Case clDati.E_SINGOLO_SERVIZIO.V
                End Select
            Else
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        ret = Me.Qp_i_PHV_OnSite_SOL_nren_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        ret = Me.Qp_i_PHV_OnSite_SOL_nren_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                    Case clDati.E_SINGOLO_SERVIZIO.L
                    Case clDati.E_SINGOLO_SERVIZIO.V
                End Select
            End If
            Return ret
        End Get
    End Property
#End Region

End Class
