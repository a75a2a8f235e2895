' Holds the monthly and seasonal energy results of one calculation service and derives totals and
' renewable shares from them. Producers fill the public month arrays, each with indices 0 to 11,
' and the scalar per-carrier primary-energy fields. The *_Stagionale properties add the twelve
' months of an array, and the Qp_i_*, Qp_* and QR* members combine those sums per carrier and for
' pumps, solar thermal, photovoltaic and cogeneration. Nothing is cached, so every read recomputes
' from the current field values. Azzero resets the results between runs, and Clone, Serialize and
' Deserialize copy the whole object, plant collection included, through binary serialization.
Imports TERMOLOG.Strumenti

''' <summary>
''' Serializable is required by the BinaryFormatter in Serialize, and every object reachable from
''' the fields, including the plant collection and its generators, must be serializable too or
''' Serialize fails. The IXmlSerializable members ReadXml, WriteXml and GetSchema live in the other
''' partial declaration of this class.
''' </summary>
<Serializable()> Public Class cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Implements System.Xml.Serialization.IXmlSerializable, ICloneable

    ''' <summary>
    ''' Starts with an empty plant collection so that WriteXml and callers can iterate
    ''' CentraliTermiche straight away. All numeric fields and every element of the month arrays
    ''' start at zero.
    ''' </summary>
    Sub New()
        CentraliTermiche = New cl_CollezioneCentraleTermica
    End Sub


    ''' <summary>
    ''' Clears the results in place. The scalar per-carrier primary energies go to 0, all twelve
    ''' elements of each listed month array are zeroed while the arrays themselves are kept, and the
    ''' efficiency, solar and CO2 fields are set to Nothing, which for Double and Single stores 0.
    ''' Qgn_in_Primario_nren, Qgn_in_Primario_ren and CentraliTermiche are not touched and keep
    ''' their values.
    ''' </summary>
    Public Sub Azzero()
        ' If a statement raises, for example Array.Clear on an array field that was set to
        ' Nothing, execution goes on with the next statement, so the remaining fields are still
        ' reset.
        On Error Resume Next

        Qp_i_nren_GAS_NATURALE = 0
        Qp_i_ren_GAS_NATURALE = 0

        Qp_i_nren_GASOLIO = 0
        Qp_i_ren_GASOLIO = 0

        Qp_i_nren_GPL = 0
        Qp_i_ren_GPL = 0

        Qp_i_nren_OLIO_COMBUSTIBILE = 0
        Qp_i_ren_OLIO_COMBUSTIBILE = 0

        Qp_i_nren_BIOMASSA_SOLIDA = 0
        Qp_i_ren_BIOMASSA_SOLIDA = 0

        Qp_i_nren_TELERISCALDAMENTO = 0
        Qp_i_ren_TELERISCALDAMENTO = 0

        Qp_i_nren_TELERAFFRESCAMENTO = 0
        Qp_i_ren_TELERAFFRESCAMENTO = 0

        Qp_i_nren_CARBONE = 0
        Qp_i_ren_CARBONE = 0

        Qp_i_nren_RIFIUTI_SOLIDI_URBANI = 0
        Qp_i_ren_RIFIUTI_SOLIDI_URBANI = 0

        Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA = 0
        Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA = 0

        ' The count 12 matches the month arrays declared with upper bound 11, which have twelve
        ' elements, indices 0 to 11.
        Array.Clear(Qdel_i_GAS_NATURALE, 0, 12)
        Array.Clear(Qdel_i_GASOLIO, 0, 12)
        Array.Clear(Qdel_i_GPL, 0, 12)
        Array.Clear(Qdel_i_OLIO_COMBUSTIBILE, 0, 12)
        Array.Clear(Qdel_i_BIOMASSA_SOLIDA, 0, 12)
        Array.Clear(Qdel_i_TELERISCALDAMENTO, 0, 12)
        Array.Clear(Qdel_i_CARBONE, 0, 12)
        Array.Clear(Qdel_i_RIFIUTI_SOLIDI_URBANI, 0, 12)
        Array.Clear(Qdel_i_BIOMASSA_LIQUIDA_GASSOSA, 0, 12)
        Array.Clear(Qdel_i_TELERAFFRESCAMENTO, 0, 12)

        Array.Clear(Qos_POMPE, 0, 12)
        Array.Clear(Qos_POMPE_Primario_nren, 0, 12)
        Array.Clear(Qos_POMPE_Primario_ren, 0, 12)

        Array.Clear(Q_sol_out, 0, 12)
        Array.Clear(Q_sol_out_Primario_nren, 0, 12)
        Array.Clear(Q_sol_out_Primario_ren, 0, 12)

        Array.Clear(Qel, 0, 12)
        Array.Clear(Qel_Primario_nren, 0, 12)
        Array.Clear(Qel_Primario_ren, 0, 12)

        Array.Clear(Qel_CopertoDaPhv, 0, 12)
        Array.Clear(Qel_CopertoDaPhv_OSEl_Primario_nren, 0, 12)
        Array.Clear(Qel_CopertoDaPhv_OSEl_Primario_ren, 0, 12)
        Array.Clear(Qel_CopertoDaPhv_OSSol_Primario_nren, 0, 12)
        Array.Clear(Qel_CopertoDaPhv_OSSol_Primario_ren, 0, 12)

        Array.Clear(Qel_EccedenzaDaPhv, 0, 12)
        Array.Clear(Qel_EccedenzaDaPhv_Primario_nren, 0, 12)
        Array.Clear(Qel_EccedenzaDaPhv_Primario_ren, 0, 12)

        Array.Clear(Qel_CopertoDaCG_OSEl_Primario_nren, 0, 12)
        Array.Clear(Qel_CopertoDaCG_OSEl_Primario_ren, 0, 12)

        Array.Clear(Qp_nren, 0, 12)
        Array.Clear(Qp_ren, 0, 12)

        Array.Clear(Qel_CG_out, 0, 12)

        Array.Clear(Qel_CopertoDaCG, 0, 12)
        Array.Clear(Qel_CopertoDaCG_Primario_nren, 0, 12)
        Array.Clear(Qel_CopertoDaCG_Primario_ren, 0, 12)

        Array.Clear(Qel_EccedenzaDaCG, 0, 12)
        Array.Clear(Qel_EccedenzaDaCG_Primario_nren, 0, 12)
        Array.Clear(Qel_EccedenzaDaCG_Primario_ren, 0, 12)

        Array.Clear(Qel_AlLordo_Phv_EsclusaGenerazione, 0, 12)
        Array.Clear(Qel_AlLordo_Phv_EsclusaGenerazione_Primario_nren, 0, 12)
        Array.Clear(Qel_AlLordo_Phv_EsclusaGenerazione_Primario_ren, 0, 12)

        ' QHmens and Jmens are Single arrays; Array.Clear zeroes them the same way as the Double
        ' ones.
        Array.Clear(QHmens, 0, 12)
        Array.Clear(Jmens, 0, 12)

        ' Assigning Nothing to a Double stores 0. WriteXml then omits these fields, because it
        ' skips any value equal to Nothing.
        CO2_Generatori = Nothing

        Eta_g_W_nren = Nothing
        Eta_g_W_ren = Nothing
        Eta_g_C_nren = Nothing
        Eta_g_C_ren = Nothing

        Eta_g_d = Nothing
        Eta_g_s = Nothing
        Eta_g_gn = Nothing
        Eta_tot = Nothing

        Percentuale_SolareTermico = Nothing
        Qhw_Solare = Nothing

    End Sub

    ''' <summary>
    ''' Seasonal renewable share in percent: the renewable total from Qp_i_TOT(True) divided by the
    ''' overall total Qp(), then clamped to 0..100. Dividing Doubles by zero gives Infinity or NaN
    ''' instead of raising, so the quotient is computed first and then forced to 0 when Qp() is 0.
    ''' Example: Qp_i_TOT(True) = 200 and Qp() = 800 give 25. A renewable total above the overall
    ''' total is capped at 100.
    ''' </summary>
    Public ReadOnly Property QR As Double
        Get

            QR = Me.Qp_i_TOT(True) / Qp() * 100

            ' Qp() is evaluated again here, and on every read of QR, because no total is stored.
            If Qp() = 0 Then QR = 0

            If QR < 0 Then QR = 0
            If QR > 100 Then QR = 100
        End Get
    End Property
    ''' <summary>
    ''' Default indexed property, so obj(True) reads the seasonal renewable total and obj(False) the
    ''' non-renewable one. Both add up the monthly Qp_ren or Qp_nren arrays. They do not use the
    ''' per-carrier scalar fields that Qp_i_TOT and Qp() add up.
    ''' </summary>
    Default Public ReadOnly Property Qp_TOT(ren As Boolean) As Double
        Get
            Dim i As Double = 0
            If ren Then
                i = i + Qp_Primario_Stagionale_ren
            Else
                i = i + Qp_Primario_Stagionale_nren
            End If
            Return i
        End Get
    End Property
    ''' <summary>
    ''' Overall seasonal primary energy. It adds ren plus nren for each carrier through
    ''' Qp_PerVettore, then solar thermal plus photovoltaic for solar, then pumps, then the export
    ''' balances Qp_EXP_Phv and Qp_EXP_CG. The export balances are ren minus nren and can be
    ''' negative. A negative total is clamped to 0. Example: carriers 900, SOLPHV 50, pumps 10,
    ''' EXP_Phv with ren 30 and nren 200, EXP_CG 0 give 900 + 50 + 10 + (30 − 200) = 790.
    ''' </summary>
    Public Function Qp() As Double
        Dim i As Double
        i = 0


        'TELECALORE
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Gasolio)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.GPL)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Olio_combustibile)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Teleriscaldamento)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Carbone)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
        i = i + Qp_PerVettore(clCombustibile.E_CATEGORIA.Teleraffrescamento)

        'TERMICO
        i = i + Qp_SOLPHV
        i = i + Qp_Pompe

        ' When neither side clamps, this total equals Qp_i_TOT(True) + Qp_i_TOT(False). Both add
        ' the same terms, and both apply exports as ren added and nren subtracted.
        i = i + Qp_EXP_Phv
        i = i + Qp_EXP_CG

        If i < 0 Then i = 0 'Scambio sul posto
        Qp = i

    End Function

    'Spesa in termini energetici Lordo - Escluso Exp Qp - Escluso SOLPHV
    Public Overloads Function Qdel_i_PerVettore(categoriaVettoreEnergetico As clCombustibile.E_CATEGORIA) As Double
        ' Seasonal delivered (not primary) energy for one carrier, summed from that carrier's
        ' month array. The electricity case uses Qel_Stagionale. A category without a Case leaves
        ' i at its default 0.
        Dim i As Double
        Select Case categoriaVettoreEnergetico
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                i = Qdel_i_BIOMASSA_SOLIDA_Stagionale
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                i = Qel_Stagionale
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                i = Qdel_i_GAS_NATURALE_Stagionale
            Case clCombustibile.E_CATEGORIA.Gasolio
                i = Qdel_i_GASOLIO_Stagionale
            Case clCombustibile.E_CATEGORIA.GPL
                i = Qdel_i_GPL_Stagionale
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                i = Qdel_i_OLIO_COMBUSTIBILE_Stagionale
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                i = Qdel_i_TELERISCALDAMENTO_Stagionale
            Case clCombustibile.E_CATEGORIA.Carbone
                i = Qdel_i_CARBONE_Stagionale
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                i = Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                i = Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                i = Qdel_i_TELERAFFRESCAMENTO_Stagionale
        End Select
        Return i
    End Function

    ''' <summary>
    ''' Seasonal primary total for one side, renewable or not. It adds all carriers, solar thermal
    ''' plus photovoltaic, and pumps, then applies the export terms: the renewable side adds them
    ''' and the non-renewable side subtracts them. Example with ren = False: carriers 1000, SOLPHV
    ''' 0, pumps 20, EXP_Phv nren 300, EXP_CG nren 0 give 1000 + 20 − 300 − 0 = 720. If the exports
    ''' exceeded 1020, the result would be clamped to 0.
    ''' </summary>
    Public Overloads Function Qp_i_TOT(ren As Boolean) As Double
        Dim i As Double
        i = 0

        'TELECALORE
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Gas_naturale)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Gasolio)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.GPL)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Olio_combustibile)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Biomassa_solida)
        ' Electricity comes from the monthly Qel_Primario arrays summed by Qp_i_PerVettore, not
        ' from a scalar field.
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Energia_elettrica)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Teleriscaldamento)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Carbone)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
        i = i + Qp_i_PerVettore(ren, clCombustibile.E_CATEGORIA.Teleraffrescamento)

        'TERMICO
        i = i + Qp_i_SOLPHV(ren)
        i = i + Qp_i_Pompe(ren)

        If ren Then
            i = i + Qp_i_EXP_Phv(True)
        Else
            i = i - Qp_i_EXP_Phv(False)
        End If

        If ren Then
            i = i + Qp_i_EXP_CG(True)
        Else
            i = i - Qp_i_EXP_CG(False)
        End If

        ' The clamp acts on each side on its own. When it triggers, Qp_i_TOT(True) +
        ' Qp_i_TOT(False) no longer equals Qp(), which clamps only the combined total.
        If i < 0 Then i = 0 'Scambio sul posto

        Qp_i_TOT = i
    End Function


    ''' <summary>
    ''' Monthly renewable share: Qp_ren over Qp_ren + Qp_nren for month nMese. nMese must be 0 to
    ''' 11, and any other value raises IndexOutOfRangeException. A zero month total makes the
    ''' division produce NaN, and any result that Programma.isNumero rejects becomes 0. No 0..100
    ''' clamp is applied here, unlike the seasonal QR.
    ''' </summary>
    Public ReadOnly Property QR(nMese As Integer) As Double
        Get
            QR = Qp_ren(nMese) / QpTot(nMese) * 100
            If Not Programma.isNumero(QR) Then QR = 0
        End Get
    End Property
    ''' <summary>
    ''' Built from the monthly Qp arrays, so it can differ from Qp(), which sums the per-carrier
    ''' fields and the export balances.
    ''' </summary>
    Public ReadOnly Property QpTot_Stagionale() As Double
        Get
            Return Qp_ren_Stagionale + Qp_nren_Stagionale
        End Get
    End Property
    Public ReadOnly Property QpTot(nMese As Integer) As Double
        Get
            Return Qp_ren(nMese) + Qp_nren(nMese)
        End Get
    End Property
    ''' <summary>
    ''' Renewable percentage for one carrier. A ren + nren total that is zero or negative returns 0
    ''' instead of dividing. Example: ren 40 and nren 160 give 40 / 200 × 100 = 20.
    ''' </summary>
    Public ReadOnly Property QR_PerVettore(categoriaVettoreEnergetico As clCombustibile.E_CATEGORIA) As Double
        Get
            Dim primarioRen As Double = Qp_i_PerVettore(True, categoriaVettoreEnergetico)
            Dim primarioNRen As Double = Qp_i_PerVettore(False, categoriaVettoreEnergetico)

            If (primarioRen + primarioNRen > 0) Then
                Return primarioRen / (primarioRen + primarioNRen) * 100
            Else
                Return 0
            End If

        End Get
    End Property


    ''' <summary>
    ''' Total primary energy of one carrier on both sides. Categories that Qp_i_PerVettore does not
    ''' handle contribute 0.
    ''' </summary>
    Public Function Qp_PerVettore(categoriaVettoreEnergetico As clCombustibile.E_CATEGORIA) As Double

        Dim primarioRen As Double = Qp_i_PerVettore(True, categoriaVettoreEnergetico)
        Dim primarioNRen As Double = Qp_i_PerVettore(False, categoriaVettoreEnergetico)

        Return primarioRen + primarioNRen

    End Function

    ''' <summary>
    ''' Adds only renewable parts: each carrier's renewable primary energy, the pumps' renewable
    ''' part, and solar thermal through Qp_i_SOL. The photovoltaic share in Qp_i_SOLPHV and the
    ''' export terms are not included. Errors skip to the next addition, and the sum reached so far
    ''' is returned.
    ''' </summary>
    Function energiaTermicaProdotta() As Double
        On Error Resume Next

        Dim i As Double
        i = 0
        'TELECALORE 
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Gas_naturale)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Gasolio)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.GPL)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Olio_combustibile)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Biomassa_solida)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Energia_elettrica)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Teleriscaldamento)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Carbone)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
        i = i + Qp_i_PerVettore(True, clCombustibile.E_CATEGORIA.Teleraffrescamento)
        i = i + Qp_i_Pompe(True)
        i = i + Qp_i_SOL(True)
        Return i
    End Function

    ''' <summary>
    ''' Seasonal primary energy of electricity covered by cogeneration, from the monthly
    ''' Qel_CopertoDaCG_Primario arrays. This is the total coverage, not only the OSEl part read by
    ''' Qp_i_CG_OnSite_EL.
    ''' </summary>
    Public ReadOnly Property Qp_i_CG_Elettrico(ren As Boolean) As Double
        Get
            If ren Then
                Return Qel_CopertoDaCG_Primario_ren_Stagionale
            Else
                Return Qel_CopertoDaCG_Primario_nren_Stagionale
            End If
        End Get
    End Property

    ''' <summary>
    ''' Picks the primary energy for one carrier and one side. Most carriers return the scalar
    ''' Qp_i_ren_* or Qp_i_nren_* field as the producer stored it. Electricity is instead summed
    ''' from the monthly Qel_Primario arrays. A category without a Case falls out of the Select, and
    ''' the property returns the Double default 0.
    ''' </summary>
    Public ReadOnly Property Qp_i_PerVettore(ren As Boolean, categoriaVettoreEnergetico As clCombustibile.E_CATEGORIA) As Double
        Get
            Select Case categoriaVettoreEnergetico
                Case clCombustibile.E_CATEGORIA.Biomassa_solida
                    If ren Then
                        Return Qp_i_ren_BIOMASSA_SOLIDA
                    Else
                        Return Qp_i_nren_BIOMASSA_SOLIDA
                    End If
                Case clCombustibile.E_CATEGORIA.Energia_elettrica
                    If ren Then
                        Return Qel_Primario_Stagionale_ren
                    Else
                        Return Qel_Primario_Stagionale_nren
                    End If
                Case clCombustibile.E_CATEGORIA.Gas_naturale
                    If ren Then
                        Return Qp_i_ren_GAS_NATURALE
                    Else
                        Return Qp_i_nren_GAS_NATURALE
                    End If
                Case clCombustibile.E_CATEGORIA.Gasolio
                    If ren Then
                        Return Qp_i_ren_GASOLIO
                    Else
                        Return Qp_i_nren_GASOLIO
                    End If
                Case clCombustibile.E_CATEGORIA.GPL
                    If ren Then
                        Return Qp_i_ren_GPL
                    Else
                        Return Qp_i_nren_GPL
                    End If
                Case clCombustibile.E_CATEGORIA.Olio_combustibile
                    If ren Then
                        Return Qp_i_ren_OLIO_COMBUSTIBILE
                    Else
                        Return Qp_i_nren_OLIO_COMBUSTIBILE
                    End If
                Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                    If ren Then
                        Return Qp_i_ren_TELERISCALDAMENTO
                    Else
                        Return Qp_i_nren_TELERISCALDAMENTO
                    End If
                Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                    If ren Then
                        Return Qp_i_ren_TELERAFFRESCAMENTO
                    Else
                        Return Qp_i_nren_TELERAFFRESCAMENTO
                    End If
                Case clCombustibile.E_CATEGORIA.Carbone
                    If ren Then
                        Return Qp_i_ren_CARBONE
                    Else
                        Return Qp_i_nren_CARBONE
                    End If
                Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                    If ren Then
                        Return Qp_i_ren_RIFIUTI_SOLIDI_URBANI
                    Else
                        Return Qp_i_nren_RIFIUTI_SOLIDI_URBANI
                    End If
                Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    If ren Then
                        Return Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA
                    Else
                        Return Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA
                    End If
            End Select
        End Get

    End Property
    ''' <summary>
    ''' Returns the seasonal sum of Qos_POMPE for any servizio value, because the getter does not
    ''' read the argument.
    ''' </summary>
    Public ReadOnly Property QPompe_OnSite_TOT(servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica) As Double
        Get
            Return Qos_POMPE_Stagionale
        End Get
    End Property
    ''' <summary>
    ''' Net primary balance of cogeneration exports, renewable minus non-renewable. A negative
    ''' result lowers Qp(). Example: ren 50 and nren 120 give −70.
    ''' </summary>
    Public ReadOnly Property Qp_EXP_CG() As Double
        Get
            Dim ren As Double = Qp_i_EXP_CG(True)
            Dim nren As Double = Qp_i_EXP_CG(False)
            Return ren + (-nren) 'Scambio sul posto
        End Get
    End Property
    ''' <summary>
    ''' Renewable part divided by the net ren − nren balance, in percent. When that balance is zero
    ''' or negative it returns 0, which also keeps the divisor non-zero.
    ''' </summary>
    Public ReadOnly Property QR_EXP_CG() As Double
        Get
            Dim ren As Double = Qp_i_EXP_CG(True)
            Dim nren As Double = Qp_i_EXP_CG(False)
            If ren + (-nren) > 0 Then
                Return ren / (ren + (-nren)) * 100
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same balance as Qp_EXP_CG, applied to photovoltaic exports from the Qel_EccedenzaDaPhv
    ''' primary arrays.
    ''' </summary>
    Public ReadOnly Property Qp_EXP_Phv() As Double
        Get
            Dim ren As Double = Qp_i_EXP_Phv(True)
            Dim nren As Double = Qp_i_EXP_Phv(False)
            Return ren + (-nren) 'Scambio sul posto
        End Get
    End Property
    ''' <summary>
    ''' Same rule as QR_EXP_CG, applied to the photovoltaic export sums.
    ''' </summary>
    Public ReadOnly Property QR_EXP_Phv() As Double
        Get
            Dim ren As Double = Qp_i_EXP_Phv(True)
            Dim nren As Double = Qp_i_EXP_Phv(False)
            If ren + (-nren) > 0 Then
                Return ren / (ren + (-nren)) * 100
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Renewable primary energy of photovoltaic output used for solar needs, plus the renewable
    ''' parts of the photovoltaic and cogeneration exports. The photovoltaic OSEl share read by
    ''' Qp_i_PHV_OnSite_EL is not part of this sum.
    ''' </summary>
    Public ReadOnly Property energiaElettricaProdotta() As Double
        Get
            Return Qp_i_PHV_OnSite_SOL(True) + Qp_i_EXP_Phv(True) + Qp_i_EXP_CG(True)
        End Get
    End Property



    ''' <summary>
    ''' Renewable share of solar thermal plus photovoltaic-for-solar. Returns 0 when both sides
    ''' together are zero or negative.
    ''' </summary>
    Public ReadOnly Property QR_SOLPHV() As Double
        Get
            Dim ren As Double = Qp_i_SOLPHV(True)
            Dim nren As Double = Qp_i_SOLPHV(False)
            If ren + nren > 0 Then
                Return ren / (ren + nren) * 100
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Seasonal primary energy of cogeneration electricity in excess, from the monthly
    ''' Qel_EccedenzaDaCG_Primario arrays. Qp_i_TOT, Qp_EXP_CG and Qp_OnSite_TOT all read it.
    ''' </summary>
    Public ReadOnly Property Qp_i_EXP_CG(ren As Boolean) As Double
        Get
            If ren Then
                Return Qel_EccedenzaDaCG_Primario_ren_Stagionale
            Else
                Return Qel_EccedenzaDaCG_Primario_nren_Stagionale
            End If
        End Get
    End Property
    ''' <summary>
    ''' Reads the Qgn_in_Primario arrays. Azzero does not reset them and the XML format does not
    ''' store them, so their values come only from direct writes or from a binary copy.
    ''' </summary>
    Public ReadOnly Property Qp_AltreFonti_TOT(ren As Boolean) As Double
        Get
            If ren Then
                Return Qgn_in_Primario_ren_Stagionale
            Else
                Return Qgn_in_Primario_nren_Stagionale
            End If
        End Get
    End Property
    ''' <summary>
    ''' Adds the renewable parts of pumps and solar thermal to the non-renewable parts of
    ''' photovoltaic and cogeneration on-site electricity and of both exports. No clamp is applied.
    ''' </summary>
    Public ReadOnly Property Qp_OnSite_TOT() As Double
        Get
            Dim _Qp_OnSite_TOT As Double = 0
            _Qp_OnSite_TOT = _Qp_OnSite_TOT + Qp_i_Pompe(True)
            _Qp_OnSite_TOT = _Qp_OnSite_TOT + Qp_i_SOL(True)
            _Qp_OnSite_TOT = _Qp_OnSite_TOT + Qp_i_PHV_OnSite_EL(False)
            _Qp_OnSite_TOT = _Qp_OnSite_TOT + Qp_i_CG_OnSite_EL(False)
            _Qp_OnSite_TOT = _Qp_OnSite_TOT + Qp_i_EXP_Phv(False)
            _Qp_OnSite_TOT = _Qp_OnSite_TOT + Qp_i_EXP_CG(False)
            Return _Qp_OnSite_TOT
        End Get
    End Property
    ''' <summary>
    ''' Renewable share of pump primary energy in percent. Returns 0 when the pump total is zero or
    ''' negative.
    ''' </summary>
    Public ReadOnly Property QR_Pompe() As Double
        Get
            Dim ren As Double = Qp_i_Pompe(True)
            Dim nren As Double = Qp_i_Pompe(False)
            If ren + nren > 0 Then
                Return ren / (ren + nren) * 100
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Pumps on both sides combined. Qp() adds this as one term.
    ''' </summary>
    Public ReadOnly Property Qp_Pompe() As Double
        Get
            Dim ren As Double = Qp_i_Pompe(True)
            Dim nren As Double = Qp_i_Pompe(False)
            Return ren + nren
        End Get
    End Property

    ''' <summary>
    ''' Solar thermal plus photovoltaic-for-solar on both sides. Qp() adds this as one term.
    ''' </summary>
    Public ReadOnly Property Qp_SOLPHV() As Double
        Get
            Dim ren As Double = Qp_i_SOLPHV(True)
            Dim nren As Double = Qp_i_SOLPHV(False)
            Return ren + nren
        End Get
    End Property
    Public ReadOnly Property Qp_i_EXP_Phv(ren As Boolean) As Double
        Get
            If ren Then
                Return Qel_EccedenzaDaPhv_Primario_ren_Stagionale
            Else
                Return Qel_EccedenzaDaPhv_Primario_nren_Stagionale
            End If
        End Get
    End Property
    ''' <summary>
    ''' Solar thermal output plus the photovoltaic OSSol share, both seasonal sums of monthly
    ''' arrays. Qp_i_TOT and QR_SOLPHV read it.
    ''' </summary>
    Public ReadOnly Property Qp_i_SOLPHV(ren As Boolean) As Double
        Get
            Return Qp_i_SOL(ren) + Qp_i_PHV_OnSite_SOL(ren)
        End Get
    End Property
    ''' <summary>
    ''' Pump primary energy from the Qos_POMPE_Primario arrays. Qp_i_TOT, energiaTermicaProdotta and
    ''' Qp_OnSite_TOT all add it.
    ''' </summary>
    Public ReadOnly Property Qp_i_Pompe(ren As Boolean) As Double
        Get
            If ren Then
                Return Qos_POMPE_Primario_ren_Stagionale
            Else
                Return Qos_POMPE_Primario_nren_Stagionale
            End If
        End Get
    End Property

    Public ReadOnly Property Qp_i_SOL(ren As Boolean) As Double
        Get
            If ren Then
                Return Q_sol_out_Primario_ren_Stagionale
            Else
                Return Q_sol_out_Primario_nren_Stagionale
            End If
        End Get
    End Property

    ''' <summary>
    ''' Photovoltaic OSEl primary share. It is kept separate from the OSSol share that Qp_i_SOLPHV
    ''' and energiaElettricaProdotta read.
    ''' </summary>
    Public ReadOnly Property Qp_i_PHV_OnSite_EL(ren As Boolean) As Double
        Get
            If ren Then
                Return Qel_CopertoDaPhv_OSEl_Primario_ren_Stagionale
            Else
                Return Qel_CopertoDaPhv_OSEl_Primario_nren_Stagionale
            End If
        End Get
    End Property
    ''' <summary>
    ''' Cogeneration OSEl primary share. Within this class only Qp_OnSite_TOT reads it, and only its
    ''' non-renewable side.
    ''' </summary>
    Public ReadOnly Property Qp_i_CG_OnSite_EL(ren As Boolean) As Double
        Get
            If ren Then
                Return Qel_CopertoDaCG_OSEl_Primario_ren_Stagionale
            Else
                Return Qel_CopertoDaCG_OSEl_Primario_nren_Stagionale
            End If
        End Get
    End Property
    Public ReadOnly Property Qp_i_PHV_OnSite_SOL(ren As Boolean) As Double
        Get
            If ren Then
                Return Qel_CopertoDaPhv_OSSol_Primario_ren_Stagionale
            Else
                Return Qel_CopertoDaPhv_OSSol_Primario_nren_Stagionale
            End If
        End Get
    End Property

    ''' <summary>
    ''' Delivered amounts rather than primary energy: solar thermal output plus the photovoltaic
    ''' coverage, both seasonal sums.
    ''' </summary>
    Public ReadOnly Property Qdel_i_SOLPHV() As Double
        Get
            Return Qdel_i_SOL + Qdel_i_PHV
        End Get
    End Property

    Public ReadOnly Property Qdel_i_SOL() As Double
        Get
            Return Q_sol_out_Stagionale
        End Get
    End Property
    ''' <summary>
    ''' Same value as the electricity case of Qdel_i_PerVettore.
    ''' </summary>
    Public ReadOnly Property Qdel_i_ENERGIA_ELETTRICA() As Double
        Get
            Return Qel_Stagionale
        End Get
    End Property
    Public ReadOnly Property Qdel_i_PHV() As Double
        Get
            Return Qel_CopertoDaPhv_Stagionale
        End Get
    End Property

    Public ReadOnly Property Qdel_i_EXP_Phv() As Double
        Get
            Return Qel_EccedenzaDaPhv_Stagionale
        End Get
    End Property

    Public ReadOnly Property Qdel_i_EXP_CG() As Double
        Get
            Return Qel_EccedenzaDaCG_Stagionale
        End Get
    End Property

    Public ReadOnly Property Qdel_i_CG() As Double
        Get
            Return Qel_CopertoDaCG_Stagionale
        End Get
    End Property


    ''' <summary>
    ''' Each seasonal sum here adds indices 0 to 11 of its array, one per month. The loop bound must
    ''' stay in step with the (11) array declarations.
    ''' </summary>
    Public ReadOnly Property Qdel_i_TELERAFFRESCAMENTO_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_TELERAFFRESCAMENTO(j)
            Next
            Return i
        End Get

    End Property

    Public ReadOnly Property Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_RIFIUTI_SOLIDI_URBANI(j)
            Next
            Return i
        End Get
    End Property


    Public ReadOnly Property Qdel_i_CARBONE_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_CARBONE(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qdel_i_TELERISCALDAMENTO_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_TELERISCALDAMENTO(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qdel_i_BIOMASSA_SOLIDA_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_BIOMASSA_SOLIDA(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qdel_i_OLIO_COMBUSTIBILE_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_OLIO_COMBUSTIBILE(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qdel_i_GPL_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_GPL(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qdel_i_GASOLIO_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_GASOLIO(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qdel_i_GAS_NATURALE_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qdel_i_GAS_NATURALE(j)
            Next
            Return i
        End Get
    End Property

    Public ReadOnly Property Q_sol_out_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Q_sol_out_Primario_nren(j)
            Next
            Return i
        End Get
    End Property

    ''' <summary>
    ''' Gives the same sum as Qp_Primario_Stagionale_ren. QpTot_Stagionale reads this one.
    ''' </summary>
    Public ReadOnly Property Qp_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qp_ren(j)
            Next
            Return i
        End Get
    End Property

    Public ReadOnly Property Qp_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qp_nren(j)
            Next
            Return i
        End Get
    End Property

    Public ReadOnly Property Q_sol_out_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Q_sol_out_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaPhv_OSSol_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaPhv_OSSol_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaPhv_OSSol_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaPhv_OSSol_Primario_nren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaPhv_OSEl_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaPhv_OSEl_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaPhv_OSEl_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaPhv_OSEl_Primario_nren(j)
            Next
            Return i
        End Get
    End Property

    Public ReadOnly Property Qel_CopertoDaCG_OSEl_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaCG_OSEl_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaCG_OSEl_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaCG_OSEl_Primario_nren(j)
            Next
            Return i
        End Get
    End Property

    Public ReadOnly Property Qel_EccedenzaDaPhv_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_EccedenzaDaPhv(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_EccedenzaDaPhv_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_EccedenzaDaPhv_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_EccedenzaDaPhv_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_EccedenzaDaPhv_Primario_nren(j)
            Next
            Return i
        End Get
    End Property
    ''' <summary>
    ''' Sums the gross monthly array. No other member of this class reads the seasonal value.
    ''' </summary>
    Public ReadOnly Property Qel_AlLordo_Phv_EsclusaGenerazione_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_AlLordo_Phv_EsclusaGenerazione(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Q_sol_out_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Q_sol_out(j)
            Next
            Return i
        End Get
    End Property

    Public ReadOnly Property Qel_EccedenzaDaCG_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_EccedenzaDaCG_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_EccedenzaDaCG_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_EccedenzaDaCG_Primario_nren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_EccedenzaDaCG_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_EccedenzaDaCG(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaPhv_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaPhv(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qos_POMPE_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qos_POMPE_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qos_POMPE_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qos_POMPE(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qos_POMPE_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qos_POMPE_Primario_nren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qgn_in_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qgn_in_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qgn_in_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qgn_in_Primario_nren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaCG_Primario_nren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaCG_Primario_nren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaCG_Primario_ren_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaCG_Primario_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_CopertoDaCG_Stagionale() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_CopertoDaCG(j)
            Next
            Return i
        End Get
    End Property

    ''' <summary>
    ''' Gives the same sum as Qp_ren_Stagionale. The default property Qp_TOT reads this one.
    ''' </summary>
    Public ReadOnly Property Qp_Primario_Stagionale_ren() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qp_ren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qp_Primario_Stagionale_nren() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qp_nren(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Qel_Primario_Stagionale_ren() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_Primario_ren(j)
            Next
            Return i
        End Get
    End Property

    ''' <summary>
    ''' Declared without As, so it is typed Object and returns the Double from
    ''' Qel_Primario_Stagionale_nren boxed. The same holds for the renewable twin below.
    ''' </summary>
    Public ReadOnly Property Qp_i_nren_ENERGIA_ELETTRICA()
        Get
            Return Qel_Primario_Stagionale_nren
        End Get
    End Property
    Public ReadOnly Property Qp_i_ren_ENERGIA_ELETTRICA()
        Get
            Return Qel_Primario_Stagionale_ren
        End Get
    End Property

    Public ReadOnly Property Qel_Primario_Stagionale_nren() As Double
        Get
            Dim i As Double = 0
            For j = 0 To 11
                i = i + Qel_Primario_nren(j)
            Next
            Return i
        End Get
    End Property
    ''' <summary>
    ''' Accumulates in Single to match the Single month arrays, so the seasonal sum has Single
    ''' precision.
    ''' </summary>
    Public ReadOnly Property QHmens_Stagionale() As Single
        Get
            Dim i As Single = 0
            For j = 0 To 11
                i = i + QHmens(j)
            Next
            Return i
        End Get
    End Property
    Public ReadOnly Property Jmens_Stagionale() As Single
        Get
            Dim i As Single = 0
            For j = 0 To 11
                i = i + Jmens(j)
            Next
            Return i
        End Get
    End Property
    ''' <summary>
    ''' Generator efficiencies are set by the producer. This class only stores them, resets them in
    ''' Azzero and serializes them.
    ''' </summary>
    Public Eta_g_W_nren As Double
    Public Eta_g_W_ren As Double

    Public Eta_g_C_nren As Double
    Public Eta_g_C_ren As Double

    ''' <summary>
    ''' Plants of this service. ReadXml replaces the collection, and Clone copies it along with the
    ''' object.
    ''' </summary>
    Public CentraliTermiche As cl_CollezioneCentraleTermica

    'Rendimenti generatori
    Public Eta_g_d As Double
    Public Eta_g_s As Double
    Public Eta_g_gn As Double

    'Dichirazione GENERATORE
    Public Percentuale_SolareTermico As Double
    Public Qhw_Solare As Double


    ''' <summary>
    ''' Single, unlike the other efficiencies. Str and Val convert it for XML in the same way as the
    ''' Doubles.
    ''' </summary>
    Public Eta_tot As Single

    ''' <summary>
    ''' Month arrays: an upper bound of 11 gives twelve elements, indices 0 to 11. Every Stagionale
    ''' loop and every Array.Clear count in Azzero relies on that size.
    ''' </summary>
    Public Qos_POMPE(11) As Double
    Public Qos_POMPE_Primario_nren(11) As Double
    Public Qos_POMPE_Primario_ren(11) As Double


    ''' <summary>
    ''' Generator input primary energy per month. Azzero does not reset it and WriteXml does not
    ''' write it.
    ''' </summary>
    Public Qgn_in_Primario_nren(11) As Double
    Public Qgn_in_Primario_ren(11) As Double

    Public Qdel_i_GAS_NATURALE(11) As Double
    Public Qdel_i_GASOLIO(11) As Double
    Public Qdel_i_GPL(11) As Double
    Public Qdel_i_OLIO_COMBUSTIBILE(11) As Double
    Public Qdel_i_BIOMASSA_SOLIDA(11) As Double
    Public Qdel_i_TELERISCALDAMENTO(11) As Double
    Public Qdel_i_TELERAFFRESCAMENTO(11) As Double
    Public Qdel_i_CARBONE(11) As Double
    Public Qdel_i_RIFIUTI_SOLIDI_URBANI(11) As Double
    Public Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(11) As Double

    ''' <summary>
    ''' Per-carrier primary energies are seasonal scalars, not month arrays. Qp_i_PerVettore returns
    ''' them as stored.
    ''' </summary>
    Public Qp_i_nren_GAS_NATURALE As Double
    Public Qp_i_ren_GAS_NATURALE As Double
    Public Qp_i_nren_GASOLIO As Double
    Public Qp_i_ren_GASOLIO As Double
    Public Qp_i_nren_GPL As Double
    Public Qp_i_ren_GPL As Double
    Public Qp_i_nren_OLIO_COMBUSTIBILE As Double
    Public Qp_i_ren_OLIO_COMBUSTIBILE As Double
    Public Qp_i_nren_BIOMASSA_SOLIDA As Double
    Public Qp_i_ren_BIOMASSA_SOLIDA As Double
    Public Qp_i_nren_TELERISCALDAMENTO As Double
    Public Qp_i_ren_TELERISCALDAMENTO As Double
    Public Qp_i_nren_TELERAFFRESCAMENTO As Double
    Public Qp_i_ren_TELERAFFRESCAMENTO As Double
    Public Qp_i_nren_CARBONE As Double
    Public Qp_i_ren_CARBONE As Double
    Public Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA As Double
    Public Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA As Double

    Public Qp_i_nren_RIFIUTI_SOLIDI_URBANI As Double
    Public Qp_i_ren_RIFIUTI_SOLIDI_URBANI As Double

    Public Q_sol_out(11) As Double
    Public Q_sol_out_Primario_nren(11) As Double
    Public Q_sol_out_Primario_ren(11) As Double

    ''' <summary>
    ''' Azzero clears these three arrays. The XML format has no elements for them.
    ''' </summary>
    Public Qel_AlLordo_Phv_EsclusaGenerazione(11) As Double 'Lordo se Phv >= Qel
    Public Qel_AlLordo_Phv_EsclusaGenerazione_Primario_nren(11) As Double
    Public Qel_AlLordo_Phv_EsclusaGenerazione_Primario_ren(11) As Double

    ''' <summary>
    ''' Electricity per month. Qel_Stagionale sums it for Qdel_i_PerVettore, and the Qel_Primario
    ''' arrays feed the electricity case of Qp_i_PerVettore.
    ''' </summary>
    Public Qel(11) As Double
    Public Qel_Primario_nren(11) As Double
    Public Qel_Primario_ren(11) As Double

    Public CO2_Generatori As Double '[Kg di CO2]

    ''' <summary>
    ''' Qel_CopertoDaPhv holds the delivered amount. Its primary energy is split into the OSEl
    ''' arrays, read by Qp_i_PHV_OnSite_EL, and the OSSol arrays, read by Qp_i_PHV_OnSite_SOL.
    ''' </summary>
    Public Qel_CopertoDaPhv(11) As Double
    Public Qel_CopertoDaPhv_OSEl_Primario_nren(11) As Double
    Public Qel_CopertoDaPhv_OSEl_Primario_ren(11) As Double
    Public Qel_CopertoDaPhv_OSSol_Primario_nren(11) As Double
    Public Qel_CopertoDaPhv_OSSol_Primario_ren(11) As Double

    Public Qel_EccedenzaDaPhv(11) As Double
    Public Qel_EccedenzaDaPhv_Primario_nren(11) As Double
    Public Qel_EccedenzaDaPhv_Primario_ren(11) As Double

    Public Qel_CopertoDaCG_OSEl_Primario_nren(11) As Double
    Public Qel_CopertoDaCG_OSEl_Primario_ren(11) As Double

    ''' <summary>
    ''' Monthly primary totals per side, read by Qp_TOT, QR(nMese) and QpTot. They are independent
    ''' of the per-carrier fields summed by Qp().
    ''' </summary>
    Public Qp_nren(11) As Double
    Public Qp_ren(11) As Double

    ''' <summary>
    ''' Cogeneration electrical output per month. It is cleared and serialized, but no property in
    ''' this class reads it.
    ''' </summary>
    Public Qel_CG_out(11) As Double

    Public Qel_CopertoDaCG(11) As Double
    Public Qel_CopertoDaCG_Primario_nren(11) As Double
    Public Qel_CopertoDaCG_Primario_ren(11) As Double

    Public Qel_EccedenzaDaCG(11) As Double
    Public Qel_EccedenzaDaCG_Primario_nren(11) As Double
    Public Qel_EccedenzaDaCG_Primario_ren(11) As Double

    ''' <summary>
    ''' Single month arrays, summed by QHmens_Stagionale and Jmens_Stagionale.
    ''' </summary>
    Public QHmens(11) As Single
    Public Jmens(11) As Single


#Region "Serializzazione"

    ''' <summary>
    ''' Deep copy through binary serialization, so the plants and all the arrays are duplicated, not
    ''' shared. If Serialize fails it returns Nothing, Deserialize then fails on it and returns
    ''' Nothing, and the error from Close is skipped. In that case Clone returns Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next

        Dim MemoryStream As IO.MemoryStream = Serialize()

        Dim [myClass] As cl_UnitaDiCalcolo_OUTPUT_PerServizio = Deserialize(MemoryStream)
        MemoryStream.Close()

        Return [myClass]
    End Function

    ''' <summary>
    ''' Writes the whole object graph into a new MemoryStream and returns it positioned at its end.
    ''' Any reader must therefore seek to the start first, as Deserialize does. On any exception a
    ''' message box is shown and Nothing is returned. The caller owns the returned stream and closes
    ''' it.
    ''' </summary>
    Public Function Serialize() As IO.MemoryStream
        'Serializzazione binaria
        Dim MemoryStream As New IO.MemoryStream
        Try
            Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            formatter.Serialize(MemoryStream, Me)
            formatter = Nothing
            Return MemoryStream
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "clCertificazione_OUTPUT.Serialize()")
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Rewinds the stream and reads one object of this type back. If the stream holds another type,
    ''' the CType fails. That failure, like any other error, shows a message box and returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function Deserialize(pMStream As IO.MemoryStream) As cl_UnitaDiCalcolo_OUTPUT_PerServizio


        Dim fotmatter As Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Try
            fotmatter = New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            'Tempo di deserializzazione
            pMStream.Seek(0, IO.SeekOrigin.Begin)
            'Eseguo la deserializzazione
            Dim [myClass] As cl_UnitaDiCalcolo_OUTPUT_PerServizio = CType(fotmatter.Deserialize(pMStream), cl_UnitaDiCalcolo_OUTPUT_PerServizio)
            fotmatter = Nothing
            Return [myClass]
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "clCertificazione_OUTPUT.Deserialize()")
            Return Nothing
        End Try

    End Function


#End Region

End Class
