' Keeps a table of wall layers, one row per layer with five numbers each, and can split that table
' into slices no thicker than one centimetre. The caller sets NumeroStrati first, which sizes the
' table and clears it. Each row is then filled with InserisciMateriale or the per-column
' properties. CalcolaSandwichEspanso may then rebuild the whole table from the current rows, using
' the shared CalcolaNumeroNuoviStrati to count slices per layer, and it updates the layer count.
' Sandwich hands out the table itself, so callers see the rows the other members write.
Namespace Glaser
Public Class SandwichMateriali

#Region " Costanti "
    ''' <summary>
    ''' Divided by a layer's vapour permeability in InserisciMateriale to give column 2, so a layer
    ''' whose permeability is one tenth of this value gets a factor of 10.
    ''' </summary>
    Private Const PermeabilitaAlVaporeAria As Double = 0.0000000002
#End Region

#Region " Enum "
    ''' <summary>
    ''' Codes passed to Err.Raise: the first for a negative value, the second for a negative layer
    ''' index.
    ''' </summary>
    Enum SandwichMaterialiError
        SandwichMaterialErroreParametroNonValido = -2147220991
        SandwichMaterialiErroreStratoNonValido = -2147220990
    End Enum
#End Region

#Region " Variabili Private "
    ''' <summary>
    ''' Changed only by the NumeroStrati setter and by CalcolaSandwichEspanso; it stays 0 until a
    ''' positive count is set.
    ''' </summary>
    Private m_NumeroStrati As Short
    ''' <summary>
    ''' Rows 0 to NumeroStrati - 1. The columns are 0 thickness, 1 thermal resistance, 2 resistance
    ''' factor, 3 equivalent thickness and 4 vapour diffusion resistance. Thickness is in metres
    ''' until CalcolaSandwichEspanso turns columns 0 and 3 into centimetres.
    ''' </summary>
    Private m_Sandwich(,) As Double
#End Region

#Region " Proprietà "
    Public Property NumeroStrati() As Short
        Get
            NumeroStrati = m_NumeroStrati
        End Get
        Set(ByVal Value As Short)
            ' Zero or a negative count is ignored silently, and the old table is kept. ReDim
            ' without Preserve discards every row already entered, so the count must be set before
            ' any row is filled.
            If Value > 0 Then
                m_NumeroStrati = Value
                ReDim m_Sandwich(Value - 1, 4)
            Else
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the array itself rather than a copy, so writes through it change this object's rows.
    ''' After CalcolaSandwichEspanso a caller must read it again, because a new array replaces the
    ''' old one.
    ''' </summary>
    Public ReadOnly Property Sandwich() As Double(,)
        Get
            Sandwich = m_Sandwich
        End Get
    End Property

    ''' <summary>
    ''' Default indexer on column 0. Every column property checks only for a negative index; an
    ''' index past the last row is left to the array's bounds check. Access before NumeroStrati is
    ''' set fails because the table does not exist yet.
    ''' </summary>
    Default Public Property Spessore(ByVal Strato As Short) As Double
        Get
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::Property Get Spessore", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            Spessore = m_Sandwich(Strato, 0)
        End Get
        Set(ByVal Value As Double)
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::Property Get Spessore", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            ' Zero is accepted. Only a negative value raises, and then the row keeps its old
            ' value.
            If Value >= 0 Then
                m_Sandwich(Strato, 0) = Value
            Else
                Err.Raise(SandwichMaterialiError.SandwichMaterialErroreParametroNonValido, _
                          "SandwichMateriali::Property Let Spessore", _
                          My.Resources.Il_valore_non_puo_essere_negat)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column 1. CalcolaSandwichEspanso divides it among slices in proportion to their thickness,
    ''' so it is handled as the value for the whole layer.
    ''' </summary>
    Public Property ResistenzaTermicaSpecifica(ByVal Strato As Short) As Double
        Get
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::Property Get ResistenzaTermica", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            ResistenzaTermicaSpecifica = m_Sandwich(Strato, 1)
        End Get
        Set(ByVal Value As Double)
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                           "SandwichMateriali::Property Let ResistenzaTermica", _
                           My.Resources.Il_numero_indicativo_dello_str)
            End If

            If Value >= 0 Then
                m_Sandwich(Strato, 1) = Value
            Else
                Err.Raise(SandwichMaterialiError.SandwichMaterialErroreParametroNonValido, _
                          "SandwichMateriali::Property Get ResistenzaTermica", _
                          My.Resources.Il_valore_non_puo_essere_negat)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column 2, normally filled by InserisciMateriale. Setting it here does not update column 3,
    ''' which InserisciMateriale derives from it.
    ''' </summary>
    Public Property FattoreResistenza(ByVal Strato As Short) As Double
        Get
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::Property Get FattoreResistenza", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            FattoreResistenza = m_Sandwich(Strato, 2)
        End Get
        Set(ByVal Value As Double)
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                           "SandwichMateriali::Property Let FattoreResistenza", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            If Value >= 0 Then
                m_Sandwich(Strato, 2) = Value
            Else
                Err.Raise(SandwichMaterialiError.SandwichMaterialErroreParametroNonValido, _
                          "SandwichMateriali::Property Let FattoreResistenza", _
                          My.Resources.Il_valore_non_puo_essere_negat)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column 3, which InserisciMateriale fills with the thickness times column 2.
    ''' </summary>
    Public Property SpessoreEquivalente(ByVal Strato As Short) As Double
        Get
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::Property Get SpessoreEquivalente", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            SpessoreEquivalente = m_Sandwich(Strato, 3)
        End Get
        Set(ByVal Value As Double)
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::Property Let SpessoreEquivalente", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            If Value >= 0 Then
                m_Sandwich(Strato, 3) = Value
            Else
                Err.Raise(SandwichMaterialiError.SandwichMaterialErroreParametroNonValido, _
                          "SandwichMateriali::Property Let SpessoreEquivalente", _
                          My.Resources.Il_valore_non_puo_essere_negat)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column 4. Like column 1, it is shared among slices by thickness during the expansion.
    ''' </summary>
    Public Property ResistenzaSpecificaDiffusioneVapore(ByVal Strato As Short) As Double
        Get
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::Property Get SpessoreEquivalente", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            ResistenzaSpecificaDiffusioneVapore = m_Sandwich(Strato, 4)
        End Get
        Set(ByVal Value As Double)
            If Strato < 0 Then
                Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::Property Let SpessoreEquivalente", _
                          My.Resources.Il_numero_indicativo_dello_str)
            End If

            If Value >= 0 Then
                m_Sandwich(Strato, 4) = Value
            Else
                Err.Raise(SandwichMaterialiError.SandwichMaterialErroreParametroNonValido, _
                          "SandwichMateriali::Property Let SpessoreEquivalente", _
                          My.Resources.Il_valore_non_puo_essere_negat)
            End If
        End Set
    End Property
#End Region

#Region " Metodi della classe "
    ''' <summary>
    ''' Leaves the table unallocated, so NumeroStrati must be set before any row is written.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        m_NumeroStrati = 0
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Fills one row from physical inputs. The last argument is a permeability, from which columns
    ''' 2 and 3 are derived; the permeability itself is not stored.
    ''' </summary>
    Public Sub InserisciMateriale(ByVal Strato As Short, _
                                  ByVal SpessoreStrato As Double, _
                                  ByVal ResistenzaTermicaSpecificaStrato As Double, _
                                  ByVal ResistenzaSpecificaDiffusioneVaporeStrato As Double, _
                                  ByVal PermeabilitaAlVaporeStrato As Double)
        If Strato < 0 Then
            Err.Raise(SandwichMaterialiError.SandwichMaterialiErroreStratoNonValido, _
                          "SandwichMateriali::InserisciMateriale", _
                          My.Resources.Il_numero_indicativo_dello_str)
        End If

        ' All four inputs are checked before any write, and Err.Raise throws, so a rejected call
        ' leaves the row as it was.
        If SpessoreStrato < 0 Or _
           ResistenzaTermicaSpecificaStrato < 0 Or _
           ResistenzaSpecificaDiffusioneVaporeStrato < 0 Or _
           PermeabilitaAlVaporeStrato < 0 Then
            Err.Raise(SandwichMaterialiError.SandwichMaterialErroreParametroNonValido, _
                     "SandwichMateriali::InserisciMateriale", _
                      My.Resources.I_parametri_caratterizzanti_il)
        End If

        m_Sandwich(Strato, 0) = SpessoreStrato
        m_Sandwich(Strato, 1) = ResistenzaTermicaSpecificaStrato
        ' A permeability of zero would divide by zero, so both derived columns are set to 0
        ' instead. Example: a permeability of 2E-11 gives a factor of 2E-10 / 2E-11 = 10, and a
        ' 0.2 m layer then gets an equivalent thickness of 2.
        If PermeabilitaAlVaporeStrato <> 0 Then
            m_Sandwich(Strato, 2) = PermeabilitaAlVaporeAria / PermeabilitaAlVaporeStrato
            m_Sandwich(Strato, 3) = SpessoreStrato * PermeabilitaAlVaporeAria / _
                                    PermeabilitaAlVaporeStrato
        Else
            m_Sandwich(Strato, 2) = 0
            m_Sandwich(Strato, 3) = 0
        End If
        m_Sandwich(Strato, 4) = ResistenzaSpecificaDiffusioneVaporeStrato
    End Sub

    ''' <summary>
    ''' Replaces each layer by slices of 1 cm plus one shorter slice for any leftover fraction. The
    ''' per-layer totals of columns 1 and 4 are kept, while thickness and equivalent thickness
    ''' become centimetres. It is meant to run once, after every row is filled: a second call would
    ''' read the centimetre values as metres.
    ''' </summary>
    Public Sub CalcolaSandwichEspanso()
        'Dichiarazione variabili
        Dim NumeroNuoviStratisd(,) As Double
        ' Starts at 2, so the new table has two rows beyond the slice count. A zero-thickness
        ' layer counts 0 slices yet takes one row below, using one of these. Rows left unfilled
        ' stay zero.
        Dim NumeroTotaleNuoviStrati As Short = 2
        Dim i, j As Short
        Dim SandwichTemporaneo(,) As Double
        Dim IndiceSandwichTemporaneo As Short
        Dim d, RT, FR, SE, Rdp As Double

        ' For each layer, column 0 holds its slice count and column 1 its leftover fraction of a
        ' centimetre.
        ReDim NumeroNuoviStratisd(m_NumeroStrati - 1, 1)
        'Calcolo del numero di nuovi strati necessari per la suddivisione con spessori < di 0.01 del Sandwich originale
        For i = 0 To m_NumeroStrati - 1
            NumeroNuoviStratisd(i, 0) = CalcolaNumeroNuoviStrati( _
                                        m_Sandwich(i, 0))
            ' Column 1 holds the part of the thickness in centimetres past the last whole
            ' centimetre. It is 0 only when
            ' the thickness is a whole number of centimetres, and that selects the branch with
            ' equal slices.
            NumeroNuoviStratisd(i, 1) = CDbl(CDec(m_Sandwich(i, 0)) * 100) - _
                                        System.Math.Floor(CDbl(CDec(m_Sandwich(i, 0)) * 100))
            ' Short arithmetic is checked, so a total above 32767 raises an overflow.
            NumeroTotaleNuoviStrati = NumeroTotaleNuoviStrati + _
                                      NumeroNuoviStratisd(i, 0)
        Next
        'Redim del Sandwich Temporaneo per accettare tutti i nuovi strati creati
        ReDim SandwichTemporaneo(NumeroTotaleNuoviStrati - 1, 4)
        'Inserimento dei dati prendendoli dal Sandwich originale nel sandwich temporaneo
        IndiceSandwichTemporaneo = 0
        For i = 0 To m_NumeroStrati - 1
            ' A layer with one slice or none is copied as one row, with its thickness and
            ' equivalent thickness turned into centimetres.
            If NumeroNuoviStratisd(i, 0) = 0 Or _
               NumeroNuoviStratisd(i, 0) = 1 Then
                For j = 0 To 4
                    SandwichTemporaneo(IndiceSandwichTemporaneo, j) = m_Sandwich(i, j)
                Next
                ' Columns 1, 2 and 4 are copied unchanged, because the layer is not split.
                SandwichTemporaneo(IndiceSandwichTemporaneo, 0) = m_Sandwich(i, 0) * 100
                SandwichTemporaneo(IndiceSandwichTemporaneo, 3) = m_Sandwich(i, 3) * 100
                IndiceSandwichTemporaneo = IndiceSandwichTemporaneo + 1
            Else
                ' Whole centimetres: every slice is 1 cm thick and gets the layer's column 1 and
                ' column 4 values divided by the thickness in cm. Example: 0.03 m with RT 0.6
                ' gives three rows with RT of about 0.2 each. Column 3 equals the factor because d
                ' is 1.
                If NumeroNuoviStratisd(i, 1) = 0 Then
                    For j = 0 To NumeroNuoviStratisd(i, 0) - 1
                        d = 1
                        RT = m_Sandwich(i, 1) / (m_Sandwich(i, 0) * 100)
                        FR = m_Sandwich(i, 2)
                        SE = d * FR
                        Rdp = m_Sandwich(i, 4) / (m_Sandwich(i, 0) * 100)
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 0) = d
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 1) = RT
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 2) = FR
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 3) = SE
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 4) = Rdp
                        IndiceSandwichTemporaneo = IndiceSandwichTemporaneo + 1
                    Next
                Else
                    ' N - 1 full slices; the last row is written after the loop with the fraction.
                    ' Example: 0.234 m gives 24 rows, 23 of 1 cm with RT / 23.4 each and one of
                    ' about 0.4 cm with RT * 0.4 / 23.4, which sum back to RT.
                    For j = 0 To NumeroNuoviStratisd(i, 0) - 2
                        d = 1
                        RT = m_Sandwich(i, 1) / (m_Sandwich(i, 0) * 100)
                        FR = m_Sandwich(i, 2)
                        SE = d * FR
                        Rdp = m_Sandwich(i, 4) / (m_Sandwich(i, 0) * 100)
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 0) = d
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 1) = RT
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 2) = FR
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 3) = SE
                        SandwichTemporaneo(IndiceSandwichTemporaneo, 4) = Rdp
                        IndiceSandwichTemporaneo = IndiceSandwichTemporaneo + 1
                    Next
                    d = NumeroNuoviStratisd(i, 1)
                    ' Scaled by the fraction, so the short slice carries only its share of the
                    ' layer's value.
                    RT = m_Sandwich(i, 1) / (m_Sandwich(i, 0) * 100) * NumeroNuoviStratisd(i, 1)
                    FR = m_Sandwich(i, 2)
                    SE = d * FR
                    Rdp = m_Sandwich(i, 4) / (m_Sandwich(i, 0) * 100) * NumeroNuoviStratisd(i, 1)
                    SandwichTemporaneo(IndiceSandwichTemporaneo, 0) = d
                    SandwichTemporaneo(IndiceSandwichTemporaneo, 1) = RT
                    SandwichTemporaneo(IndiceSandwichTemporaneo, 2) = FR
                    SandwichTemporaneo(IndiceSandwichTemporaneo, 3) = SE
                    SandwichTemporaneo(IndiceSandwichTemporaneo, 4) = Rdp
                    IndiceSandwichTemporaneo = IndiceSandwichTemporaneo + 1
                End If
            End If
        Next

        ' The new array is filled from the temporary one and the count is set on the field
        ' directly. Going through NumeroStrati would ReDim and clear the table again.
        ReDim m_Sandwich(NumeroTotaleNuoviStrati - 1, 4)
        For i = 0 To NumeroTotaleNuoviStrati - 1
            For j = 0 To 4
                m_Sandwich(i, j) = SandwichTemporaneo(i, j)
            Next
        Next
        m_NumeroStrati = NumeroTotaleNuoviStrati
    End Sub
#End Region

#Region " Funzioni private "
    ''' <summary>
    ''' Returns the number of slices of at most 1 cm for a thickness in metres. For example, 0.234 m
    ''' is 23.4 cm, which is cut down to 23, and the non-zero remainder adds one, giving 24. Math.Floor
    ''' keeps only the whole centimetres. The result is a Short, so a thickness above 327.67 m overflows.
    ''' </summary>
    Private Shared Function CalcolaNumeroNuoviStrati(ByVal Spessore As Double) As Short
        'Dichiarazione delle variabili
        Dim SpessoreInteroCM As Double
        Dim SpessoreInteroRiempito As Short
        Dim PortioneRimanenteDaRiempire As Double

        ' Converting through Decimal before multiplying avoids binary rounding. In Double, 0.29 *
        ' 100 is 28.999999999999996, which Floor would cut to 28, whereas the Decimal product is
        ' exactly 29.
        SpessoreInteroCM = CDbl(CDec(Spessore) * 100)
        SpessoreInteroRiempito = _
                    CInt(CLng(System.Math.Floor(SpessoreInteroCM)) \ 1)
        PortioneRimanenteDaRiempire = SpessoreInteroCM - SpessoreInteroRiempito
        If PortioneRimanenteDaRiempire <> 0 Then
            SpessoreInteroRiempito = SpessoreInteroRiempito + 1
        End If
        CalcolaNumeroNuoviStrati = SpessoreInteroRiempito
    End Function
#End Region

End Class
End Namespace
