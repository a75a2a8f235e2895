' Holds the results of one generator calculation for a single service and stores them as compact
' XML. Twelve-element arrays hold one value per month (index 0 to 11), scalar fields hold
' season-wide parameters, and read-only properties add the monthly arrays into seasonal totals.
' Azzero returns every field to its default: 1 for the Eta factors, 0 or False elsewhere. WriteXml
' leaves out any value equal to that default, and ReadXml overwrites only what it finds. ReadXml
' checks element names in the same fixed sequence that WriteXml emits them, so the two orders must
' change together.
Imports Util = RensaTra.NET.Utility
Imports [LIB] = TERMOLOG.Strumenti
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Output del calcolo del generatore per UNO specifico servizio.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class clGeneratore_Calcolo_2013_OUTPUT_PerServizio
    Implements IXmlSerializable

    ''' <summary>
    ''' Season-level scalar, written as element PnMin only when nonzero; Azzero resets it to 0.
    ''' </summary>
    Public PnMin As Double

    Public PnMax As Double

    Public Pint_Biomassa_Caldaia As Double

    ''' <summary>
    ''' Each array declared with upper bound 11 has 12 elements, one per month at index 0 to 11, and
    ''' every loop and Array.Clear call in this class relies on that length. This array travels in
    ''' XML under the short tag d.
    ''' </summary>
    Public Durata(11) As Single

    ''' <summary>
    ''' Written per month under its full name Fi_gn_out, and only when nonzero.
    ''' </summary>
    Public Fi_gn_out(11) As Single

    Public Fc_gn(11) As Single

    ''' <summary>
    ''' Unlike the other monthly values, this one is written for every month as element a with text
    ''' 1 or 0. Because it is always present, it marks each month's group in the XML stream.
    ''' </summary>
    Public AttivoQuestoMese(11) As Boolean

    ''' <summary>
    ''' The (vN_) notes give the short tag each monthly array uses in XML; this one is v1, written
    ''' once per month when nonzero.
    ''' </summary>
    Public Qgn_out(11) As Single                      '(v1_)
    Public Percentuale_Qgn_out(11) As Single          '(v2_)

    Public Qaux_GS(11) As Single                      '(v3_)
    Public Qaux_GU(11) As Single                      '(v4_)

    ''' <summary>
    ''' Tag v5; as with every vN array, ReadXml leaves a month untouched when the tag is absent, so
    ''' its value after a read depends on what it held before.
    ''' </summary>
    Public Fi_gn_avg(11) As Single                    '(v5_)

    Public Fi_gn(11) As Single                        '(v6_)

    Public Ql_gn(11) As Single                        '(v7_)

    Public Qgn_in(11) As Single                       '(v8_)

    Public Qaux_gn(11) As Single                      '(v9_)

    Public Etag_gn(11) As Single                      '(v10_)
    ''' <summary>
    ''' These two arrays carry no tag. WriteXml doesn't write them, ReadXml doesn't read them, and
    ''' Azzero doesn't clear them, so their contents live only in memory.
    ''' </summary>
    Public Qgn_in_th(11) As Single
    Public Qgn_in_el(11) As Single

    Public Waux_px(11) As Single                      '(v11_)

    Public tgn_ON(11) As Single                       '(v12_)
    Public tgn_OFF(11) As Single                      '(v13_)

    ''' <summary>
    ''' Season-level results, each written only when nonzero; when an element is absent on read, the
    ''' field keeps its current value.
    ''' </summary>
    Public Eta_gn As Double
    Public Fcu_Pint As Double
    Public EER_20 As Double
    Public EER_15 As Double
    Public EER_10 As Double
    Public EER_5 As Double
    Public EER_2 As Double
    Public EER_1 As Double

    ''' <summary>
    ''' These factors use 1 as their neutral value rather than 0. Azzero resets them to 1, WriteXml
    ''' omits them when they equal 1, and ReadXml sets them back to 1 when their element is missing,
    ''' so a round trip restores the neutral value.
    ''' </summary>
    Public Eta2 As Double = 1
    Public Eta3 As Double = 1
    Public Eta4 As Double = 1
    Public Eta5 As Double = 1
    Public Eta6 As Double = 1
    Public Eta7 As Double = 1
    ''' <summary>
    ''' F1 is written under its own name. ValorePartenza is written under the shorter tag VP, and
    ''' ReadXml accepts either name.
    ''' </summary>
    Public F1 As Double
    Public ValorePartenza As Double

    ''' <summary>
    ''' Correction values with a default of 0, written as correzioneF1 to correzioneF7 only when
    ''' nonzero.
    ''' </summary>
    Public correzioneF1 As Double
    Public correzioneF2 As Double
    Public correzioneF3 As Double
    Public correzioneF4 As Double
    Public correzioneF5 As Double
    Public correzioneF6 As Double
    Public correzioneF7 As Double

    ''' <summary>
    ''' Tag v14, read and written per month in the same position of the sequence as its vN number.
    ''' </summary>
    Public Teta_gnUtilizzato(11) As Single            '(v14_)

    Public Eta_gn_Pn_cor(11) As Single                '(v15_)
    Public Fi_gn_l_Pn_cor(11) As Single               '(v16_)

    Public Eta_gn_Pint_cor(11) As Single              '(v17_)
    Public Fi_gn_l_Pint_cor(11) As Single             '(v18_)

    Public Fi_gn_l_P0_cor(11) As Single               '(v19_)
    Public Fi_gn_l_Px(11) As Single                   '(v20_)

    Public Qaux_gn_rl(11) As Single                   '(v21_)
    Public Qgn_env_rl(11) As Single                   '(v22_)
    Public Qgn_rl(11) As Single                       '(v23_)

    ''' <summary>
    ''' Flag written only when True; Azzero resets it to False. On read, the element's text is
    ''' converted to Boolean by implicit conversion.
    ''' </summary>
    Public B3_HoCalcolatoMultiStadio As Boolean = False

    Public Qch_On(11) As Single                       '(v24_)
    Public Qch_Off(11) As Single                      '(v25_)

    Public Qgn_env(11) As Single                      '(v26_)

    Public Qaux_br_lrh(11) As Single                  '(v27_)
    Public Qaux_br(11) As Single                      '(v28_)

    Public Qaux_af_lrh(11) As Single                  '(v29_)
    Public Qaux_af(11) As Single                      '(v30_)

    ''' <summary>
    ''' These scalars are written before the monthly groups. Inside the month loop, ReadXml discards
    ''' any element whose name starts with B3, so these values are recovered only from their
    ''' position ahead of the loop.
    ''' </summary>
    Public B3_VflDry As Double
    Public B3_VAirDry As Double
    Public B3_m As Double
    Public B3_n As Double
    Public B3_p As Double
    Public B3_Kgn_env As Double
    Public B3_Combustibile_VairstDry As Double
    Public B3_Combustibile_VflstDry As Double
    Public B3_Combustibile_MH2Ost As Double

    ''' <summary>
    ''' Tags v31 to v33 follow the B3 skip loop in ReadXml; that loop has to finish before these
    ''' names are checked.
    ''' </summary>
    Public Qel(11) As Single           '(v31_)

    Public Qgn_in_PompaElettrica_o_GeneratoreElettrico(11) As Single              '(v32_)
    Public Qos_POMPE(11) As Single           '(v33_)

    ''' <summary>
    ''' The _nren and _ren pairs are kept as separate arrays (v34 to v41), each summed on its own by
    ''' the matching seasonal property.
    ''' </summary>
    Public Qgn_in_Primario_nren(11) As Single         '(v34_)
    Public Qgn_in_Primario_ren(11) As Single          '(v35_)
    Public Qel_Primario_nren(11) As Single            '(v36_)
    Public Qel_Primario_ren(11) As Single             '(v37_)
    Public Qos_POMPE_Primario_nren(11) As Single      '(v38_)
    Public Qos_POMPE_Primario_ren(11) As Single       '(v39_)
    Public Qp_nren(11) As Single                      '(v40_)
    Public Qp_ren(11) As Single                       '(v41_)
    Public EER_Fc_gn(11) As Single                '(v42_)
    Public Teta_ext(11) As Single                 '(v43_)
    ''' <summary>
    ''' Default here is 1, not 0. A new instance holds zeros in this array until Azzero sets every
    ''' month to 1, and WriteXml writes v44 for any month whose value differs from 1, including
    ''' those zeros.
    ''' </summary>
    Public Eta1(11) As Single                     '(v44_)
    Public Eta_mm(11) As Single                   '(v45_)
    Public Cd(11) As Single                       '(v46_)

    Public fem As Double
    Public CO2 As Double

    ''' <summary>
    ''' Flag reset to False by Azzero and written to XML only when True.
    ''' </summary>
    Public HoGiaScrittoPotenzaNonSufficiente As Boolean = False

    ''' <summary>
    ''' Default indexed property: obj(nMese) returns the sum of the three auxiliary arrays for that
    ''' month. For example, Qaux_GS 10, Qaux_GU 5 and Qaux_gn 2 give 17. nMese must be 0 to 11, or
    ''' the array access fails.
    ''' </summary>
    Default Public ReadOnly Property Qaux(ByVal nMese As Integer) As Double
        Get
            Return Qaux_GS(nMese) + Qaux_GU(nMese) + Qaux_gn(nMese)
        End Get
    End Property

    ''' <summary>
    ''' Brings the instance back to the state that WriteXml treats as default. Eta2 to Eta7 and
    ''' every month of Eta1 become 1, flags become False, and every other listed scalar and array
    ''' becomes 0. Qgn_in_th and Qgn_in_el aren't listed, so they keep their values.
    ''' </summary>
    Public Sub Azzero()
        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' continues with the next one, so the remaining fields are still reset.
        On Error Resume Next

        B3_HoCalcolatoMultiStadio = False
        Eta_gn = 0
        Fcu_Pint = 0
        EER_20 = 0
        EER_15 = 0
        EER_10 = 0
        EER_5 = 0
        EER_2 = 0
        EER_1 = 0
        Eta2 = 1
        Eta3 = 1
        Eta4 = 1
        Eta5 = 1
        Eta6 = 1
        Eta7 = 1
        HoGiaScrittoPotenzaNonSufficiente = False
        PnMin = 0
        PnMax = 0
        Pint_Biomassa_Caldaia = 0
        F1 = 0
        ValorePartenza = 0
        correzioneF1 = 0
        correzioneF2 = 0
        correzioneF3 = 0
        correzioneF4 = 0
        correzioneF5 = 0
        correzioneF6 = 0
        correzioneF7 = 0
        B3_VflDry = 0
        B3_VAirDry = 0
        B3_m = 0
        B3_n = 0
        B3_p = 0
        B3_Kgn_env = 0
        B3_Combustibile_VairstDry = 0
        B3_Combustibile_VflstDry = 0
        B3_Combustibile_MH2Ost = 0

        ' Array.Clear from index 0 with count 12 covers every month because each array was
        ' declared with upper bound 11; a shorter array would make the call fail.
        Array.Clear(Durata, 0, 12)
        Array.Clear(Fi_gn_out, 0, 12)
        Array.Clear(Fc_gn, 0, 12)
        ' Clearing a Boolean array sets every month to False, so after Azzero no month counts as
        ' active.
        Array.Clear(AttivoQuestoMese, 0, 12)
        Array.Clear(Qgn_out, 0, 12)
        Array.Clear(Percentuale_Qgn_out, 0, 12)

        Array.Clear(Qaux_GS, 0, 12)
        Array.Clear(Qaux_GU, 0, 12)
        Array.Clear(Fi_gn_avg, 0, 12)
        Array.Clear(Fi_gn, 0, 12)
        Array.Clear(Ql_gn, 0, 12)
        Array.Clear(Qgn_in, 0, 12)
        Array.Clear(Qaux_gn, 0, 12)
        Array.Clear(Etag_gn, 0, 12)
        Array.Clear(Waux_px, 0, 12)
        Array.Clear(tgn_ON, 0, 12)
        Array.Clear(tgn_OFF, 0, 12)

        Array.Clear(Teta_gnUtilizzato, 0, 12)
        Array.Clear(Eta_gn_Pn_cor, 0, 12)
        Array.Clear(Fi_gn_l_Pn_cor, 0, 12)
        Array.Clear(Eta_gn_Pint_cor, 0, 12)
        Array.Clear(Fi_gn_l_Pint_cor, 0, 12)
        Array.Clear(Fi_gn_l_P0_cor, 0, 12)
        Array.Clear(Fi_gn_l_Px, 0, 12)
        Array.Clear(Qaux_gn_rl, 0, 12)
        Array.Clear(Qgn_env_rl, 0, 12)
        Array.Clear(Qgn_rl, 0, 12)

        Array.Clear(Qch_On, 0, 12)
        Array.Clear(Qch_Off, 0, 12)
        Array.Clear(Qgn_env, 0, 12)
        Array.Clear(Qaux_br_lrh, 0, 12)
        Array.Clear(Qaux_br, 0, 12)
        Array.Clear(Qaux_af_lrh, 0, 12)
        Array.Clear(Qaux_af, 0, 12)

        Array.Clear(Qel, 0, 12)
        Array.Clear(Qgn_in_PompaElettrica_o_GeneratoreElettrico, 0, 12)
        Array.Clear(Qos_POMPE, 0, 12)

        Array.Clear(Qgn_in_Primario_nren, 0, 12)
        Array.Clear(Qgn_in_Primario_ren, 0, 12)
        Array.Clear(Qel_Primario_nren, 0, 12)
        Array.Clear(Qel_Primario_ren, 0, 12)
        Array.Clear(Qos_POMPE_Primario_nren, 0, 12)
        Array.Clear(Qos_POMPE_Primario_ren, 0, 12)
        Array.Clear(Qp_nren, 0, 12)
        Array.Clear(Qp_ren, 0, 12)

        Array.Clear(EER_Fc_gn, 0, 12)
        Array.Clear(Teta_ext, 0, 12)
        ' Eta1 is filled with 1 instead of cleared, so that WriteXml, which skips only the value
        ' 1, writes nothing for an untouched month.
        For i As Integer = 0 To 11
            Eta1(i) = 1
        Next
        Array.Clear(Eta_mm, 0, 12)
        Array.Clear(Cd, 0, 12)

        fem = 0
        CO2 = 0

    End Sub

    ''' <summary>
    ''' Adds all 12 months regardless of AttivoQuestoMese. Inactive months contribute whatever they
    ''' hold, which is 0 after Azzero. For example, 100 in January and 50 in February with zeros
    ''' elsewhere give 150.
    ''' </summary>
    Public ReadOnly Property Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qgn_in_PompaElettrica_o_GeneratoreElettrico(mese)
            Next
            Return dSum
        End Get
    End Property

    ''' <summary>
    ''' Sums all 12 monthly values into a Double, in the same way as the other seasonal totals.
    ''' </summary>
    Public ReadOnly Property Qos_POMPE_Stagionale As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qos_POMPE(mese)
            Next
            Return dSum
        End Get
    End Property


    ''' <summary>
    ''' Seasonal sum of Fi_gn over every month, including months not flagged active.
    ''' </summary>
    Public ReadOnly Property Fi_gn_Stagionale As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Fi_gn(mese)
            Next
            Return dSum
        End Get
    End Property
    ''' <summary>
    ''' Seasonal sum of Qgn_out; each Single element is widened to Double before it is added.
    ''' </summary>
    Public ReadOnly Property Qgn_out_Stagionale As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qgn_out(mese)
            Next
            Return dSum
        End Get
    End Property
    ''' <summary>
    ''' Twelve-month sum of Qel.
    ''' </summary>
    Public ReadOnly Property Qel_Stagionale As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qel(mese)
            Next
            Return dSum
        End Get
    End Property

    ''' <summary>
    ''' Renewable and non-renewable shares are summed by separate properties and never combined
    ''' here.
    ''' </summary>
    Public ReadOnly Property Qos_POMPE_Primario_Stagionale_ren As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qos_POMPE_Primario_ren(mese)
            Next
            Return dSum
        End Get
    End Property

    Public ReadOnly Property Qos_POMPE_Primario_Stagionale_nren As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qos_POMPE_Primario_nren(mese)
            Next
            Return dSum
        End Get
    End Property

    Public ReadOnly Property Qel_Primario_Stagionale_ren As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qel_Primario_ren(mese)
            Next
            Return dSum
        End Get
    End Property

    Public ReadOnly Property Qel_Primario_Stagionale_nren As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qel_Primario_nren(mese)
            Next
            Return dSum
        End Get
    End Property

    ''' <summary>
    ''' Sums Qp_ren. The property name says Primario, but the array it reads is Qp_ren.
    ''' </summary>
    Public ReadOnly Property Qp_Primario_Stagionale_ren As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qp_ren(mese)
            Next
            Return dSum
        End Get
    End Property

    ''' <summary>
    ''' Sums Qp_nren over the twelve months.
    ''' </summary>
    Public ReadOnly Property Qp_Primario_Stagionale_nren As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qp_nren(mese)
            Next
            Return dSum
        End Get
    End Property

    Public ReadOnly Property Qgn_in_Primario_Stagionale_nren As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qgn_in_Primario_nren(mese)
            Next
            Return dSum
        End Get
    End Property

    Public ReadOnly Property Qgn_in_Primario_Stagionale_ren As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qgn_in_Primario_ren(mese)
            Next
            Return dSum
        End Get
    End Property

    ''' <summary>
    ''' Reads through the default property Qaux, so each month adds Qaux_GS, Qaux_GU and Qaux_gn.
    ''' For example, a monthly Qaux of 17 in each of two months, with zeros elsewhere, gives 34.
    ''' </summary>
    Public ReadOnly Property Qaux_Stagionale() As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qaux(mese)
            Next
            Return dSum
        End Get
    End Property

    ''' <summary>
    ''' Twelve-month sum of Qgn_in.
    ''' </summary>
    Public ReadOnly Property Qgn_in_Stagionale() As Double
        Get
            Dim dSum As Double = 0
            For mese As Integer = 0 To 11
                dSum = dSum + Qgn_in(mese)
            Next
            Return dSum
        End Get
    End Property


#Region "XML"

    ''' <summary>
    ''' Returning Nothing is the usual answer for IXmlSerializable.GetSchema; the layout is defined
    ''' only by ReadXml and WriteXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills fields from the element at the reader's position. Each check looks only at the current
    ''' element name. When the name matches, the value is consumed and the reader moves on; when it
    ''' doesn't, the field is left unchanged and the next check sees the same element. The checks
    ''' therefore have to run in the order WriteXml writes, and fields missing from the XML keep
    ''' their previous values unless noted otherwise.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' A conversion or reader error skips just the failing statement, so a bad value doesn't
        ' stop the rest of the read.
        On Error Resume Next

        ' Accepts the short root name that WriteXml writes and the full class name. If the reader
        ' sits on any other element, nothing is consumed and no field changes.
        If reader.Name = "cl2013" OrElse reader.Name = "clGeneratore_Calcolo_2013_OUTPUT_PerServizio" Then
            ' Moves past the root start tag onto the first child element, where the scalar checks
            ' begin.
            reader.ReadStartElement()

            ' Val parses with a period as the decimal separator whatever the current culture,
            ' which matches the text Str produces in WriteXml; Str(0.85) gives " .85" and Val
            ' turns that back into 0.85.
            If reader.Name = "fem" Then
                fem = Val(reader.ReadElementString("fem"))
            End If
            If reader.Name = "CO2" Then
                CO2 = Val(reader.ReadElementString("CO2"))
            End If
            ' The element text is assigned straight to a Boolean, so the implicit
            ' string-to-Boolean conversion decides the value.
            If reader.Name = "B3_HoCalcolatoMultiStadio" Then : B3_HoCalcolatoMultiStadio = reader.ReadElementString("B3_HoCalcolatoMultiStadio") : End If
            If reader.Name = "Fcu_Pint" Then
                Fcu_Pint = Val(reader.ReadElementString("Fcu_Pint"))
            End If
            If reader.Name = "EER_20" Then
                EER_20 = Val(reader.ReadElementString("EER_20"))
            End If
            If reader.Name = "EER_15" Then
                EER_15 = Val(reader.ReadElementString("EER_15"))
            End If
            If reader.Name = "EER_10" Then
                EER_10 = Val(reader.ReadElementString("EER_10"))
            End If
            If reader.Name = "EER_5" Then
                EER_5 = Val(reader.ReadElementString("EER_5"))
            End If
            If reader.Name = "EER_2" Then
                EER_2 = Val(reader.ReadElementString("EER_2"))
            End If
            If reader.Name = "EER_1" Then
                EER_1 = Val(reader.ReadElementString("EER_1"))
            End If

            ' The Else branches restore 1 because WriteXml omits these factors when they equal 1,
            ' so an absent element means the neutral value.
            If reader.Name = "Eta2" Then
                Eta2 = Val(reader.ReadElementString("Eta2"))
            Else
                Eta2 = 1
            End If
            If reader.Name = "Eta3" Then
                Eta3 = Val(reader.ReadElementString("Eta3"))
            Else
                Eta3 = 1
            End If
            If reader.Name = "Eta4" Then
                Eta4 = Val(reader.ReadElementString("Eta4"))
            Else
                Eta4 = 1
            End If
            If reader.Name = "Eta5" Then
                Eta5 = Val(reader.ReadElementString("Eta5"))
            Else
                Eta5 = 1
            End If
            If reader.Name = "Eta6" Then
                Eta6 = Val(reader.ReadElementString("Eta6"))
            Else
                Eta6 = 1
            End If
            If reader.Name = "Eta7" Then
                Eta7 = Val(reader.ReadElementString("Eta7"))
            Else
                Eta7 = 1
            End If

            ' ReadElementString without a name reads whichever element is current, so both the
            ' short tag VP and the long name land in the same field.
            If reader.Name = "VP" OrElse reader.Name = "ValorePartenza" Then : ValorePartenza = Val(reader.ReadElementString()) : End If
            If reader.Name = "correzioneF1" Then
                correzioneF1 = Val(reader.ReadElementString("correzioneF1"))
            End If
            If reader.Name = "correzioneF2" Then
                correzioneF2 = Val(reader.ReadElementString("correzioneF2"))
            End If
            If reader.Name = "correzioneF3" Then
                correzioneF3 = Val(reader.ReadElementString("correzioneF3"))
            End If
            If reader.Name = "correzioneF4" Then
                correzioneF4 = Val(reader.ReadElementString("correzioneF4"))
            End If
            If reader.Name = "correzioneF5" Then
                correzioneF5 = Val(reader.ReadElementString("correzioneF5"))
            End If
            If reader.Name = "correzioneF6" Then
                correzioneF6 = Val(reader.ReadElementString("correzioneF6"))
            End If
            If reader.Name = "correzioneF7" Then
                correzioneF7 = Val(reader.ReadElementString("correzioneF7"))
            End If

            ' Read after the correction factors, matching the position where WriteXml writes
            ' Eta_gn.
            If reader.Name = "Eta_gn" Then
                Eta_gn = Val(reader.ReadElementString("Eta_gn"))
            End If

            If reader.Name = "F1" Then
                F1 = Val(reader.ReadElementString("F1"))
            End If

            If reader.Name = "HoGiaScrittoPotenzaNonSufficiente" Then
                ' Implicit conversion from the element text to Boolean, as for
                ' B3_HoCalcolatoMultiStadio.
                HoGiaScrittoPotenzaNonSufficiente = reader.ReadElementString("HoGiaScrittoPotenzaNonSufficiente")
            End If

            ' PnMax is checked before PnMin because WriteXml writes them in that order; swapping
            ' these lines would leave PnMin unread whenever both are present.
            If reader.Name = "PnMax" Then : PnMax = Val(reader.ReadElementString("PnMax")) : End If
            If reader.Name = "PnMin" Then : PnMin = Val(reader.ReadElementString("PnMin")) : End If
            If reader.Name = "Pint_Biomassa_Caldaia" Then : Pint_Biomassa_Caldaia = Val(reader.ReadElementString("Pint_Biomassa_Caldaia")) : End If

            ' These B3 scalars are read here, before the month loop; the loop later throws away
            ' any element starting with B3.
            If reader.Name = "B3_VflDry" Then : B3_VflDry = Val(reader.ReadElementString("B3_VflDry")) : End If
            If reader.Name = "B3_VAirDry" Then : B3_VAirDry = Val(reader.ReadElementString("B3_VAirDry")) : End If
            If reader.Name = "B3_m" Then : B3_m = Val(reader.ReadElementString("B3_m")) : End If
            If reader.Name = "B3_n" Then : B3_n = Val(reader.ReadElementString("B3_n")) : End If
            If reader.Name = "B3_p" Then : B3_p = Val(reader.ReadElementString("B3_p")) : End If
            If reader.Name = "B3_Kgn_env" Then : B3_Kgn_env = Val(reader.ReadElementString("B3_Kgn_env")) : End If
            If reader.Name = "B3_Combustibile_VairstDry" Then : B3_Combustibile_VairstDry = Val(reader.ReadElementString("B3_Combustibile_VairstDry")) : End If
            If reader.Name = "B3_Combustibile_VflstDry" Then : B3_Combustibile_VflstDry = Val(reader.ReadElementString("B3_Combustibile_VflstDry")) : End If
            If reader.Name = "B3_Combustibile_MH2Ost" Then : B3_Combustibile_MH2Ost = Val(reader.ReadElementString("B3_Combustibile_MH2Ost")) : End If

            ' One pass per month. Each month's elements are matched in the order WriteXml writes
            ' them. A later month's group starts with d, Fi_gn_out, Fc_gn or a, names that aren't
            ' checked after this point in a pass, so values don't spill into the wrong month.
            For i As Integer = 0 To 11
                ' Passing reader.Name lets either the short tag d or the long name Durata be read
                ' by the same statement.
                If reader.Name = "d" OrElse reader.Name = "Durata" Then
                    Durata(i) = Val(reader.ReadElementString(reader.Name))
                End If
                If reader.Name = "Fignout" OrElse reader.Name = "Fi_gn_out" Then
                    Fi_gn_out(i) = Val(reader.ReadElementString(reader.Name))
                End If
                If reader.Name = "Fc_gn" Then : Fc_gn(i) = Val(reader.ReadElementString("Fc_gn")) : End If
                ' Element a is written for every month, so each month's group contains at least
                ' this element, even when every other value is zero and omitted.
                If reader.Name = "a" OrElse reader.Name = "AttivoQuestoMese" Then
                    Dim sAttivo As String = reader.ReadElementString(reader.Name)
                    ' 0 and False give False and 1 gives True; any other text, such as True, also
                    ' counts as active.
                    Select Case sAttivo
                        Case "0" : AttivoQuestoMese(i) = False
                        Case "1" : AttivoQuestoMese(i) = True
                        Case "False" : AttivoQuestoMese(i) = False
                        Case Else : AttivoQuestoMese(i) = True
                    End Select
                End If
                ' From here on, each vN short tag and its long field name are accepted
                ' interchangeably.
                If reader.Name = "v1" OrElse reader.Name = "Qgn_out" Then : Qgn_out(i) = Val(reader.ReadElementString()) : End If
                ' Three names are accepted for this value: v2, peQgnout and the full field name.
                If reader.Name = "v2" OrElse reader.Name = "peQgnout" OrElse reader.Name = "Percentuale_Qgn_out" Then
                    Percentuale_Qgn_out(i) = Val(reader.ReadElementString(reader.Name))
                End If
                If reader.Name = "v3" OrElse reader.Name = "Qaux_GS" Then : Qaux_GS(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v4" OrElse reader.Name = "Qaux_GU" Then : Qaux_GU(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v5" OrElse reader.Name = "Fi_gn_avg" Then : Fi_gn_avg(i) = Val(reader.ReadElementString()) : End If

                If reader.Name = "v6" OrElse reader.Name = "Fi_gn" Then : Fi_gn(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v7" OrElse reader.Name = "Ql_gn" Then : Ql_gn(i) = Val(reader.ReadElementString()) : End If
                ' Tag v8 or the long name; read without naming the element, so either spelling is
                ' consumed.
                If reader.Name = "v8" OrElse reader.Name = "Qgn_in" Then
                    Qgn_in(i) = Val(reader.ReadElementString())
                End If
                If reader.Name = "v9" OrElse reader.Name = "Qaux_gn" Then : Qaux_gn(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v10" OrElse reader.Name = "Etag_gn" Then : Etag_gn(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v11" OrElse reader.Name = "Waux_px" Then : Waux_px(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v12" OrElse reader.Name = "tgn_ON" Then : tgn_ON(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v13" OrElse reader.Name = "tgn_OFF" Then : tgn_OFF(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v14" OrElse reader.Name = "Teta_gnUtilizzato" Then : Teta_gnUtilizzato(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v15" OrElse reader.Name = "Eta_gn_Pn_cor" Then : Eta_gn_Pn_cor(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v16" OrElse reader.Name = "Fi_gn_l_Pn_cor" Then : Fi_gn_l_Pn_cor(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v17" OrElse reader.Name = "Eta_gn_Pint_cor" Then : Eta_gn_Pint_cor(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v18" OrElse reader.Name = "Fi_gn_l_Pint_cor" Then : Fi_gn_l_Pint_cor(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v19" OrElse reader.Name = "Fi_gn_l_P0_cor" Then : Fi_gn_l_P0_cor(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v20" OrElse reader.Name = "Fi_gn_l_Px" Then : Fi_gn_l_Px(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v21" OrElse reader.Name = "Qaux_gn_rl" Then : Qaux_gn_rl(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v22" OrElse reader.Name = "Qgn_env_rl" Then : Qgn_env_rl(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v23" OrElse reader.Name = "Qgn_rl" Then : Qgn_rl(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v24" OrElse reader.Name = "Qch_On" Then : Qch_On(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v25" OrElse reader.Name = "Qch_Off" Then : Qch_Off(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v26" OrElse reader.Name = "Qgn_env" Then : Qgn_env(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v27" OrElse reader.Name = "Qaux_br_lrh" Then : Qaux_br_lrh(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v28" OrElse reader.Name = "Qaux_br" Then : Qaux_br(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v29" OrElse reader.Name = "Qaux_af_lrh" Then : Qaux_af_lrh(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v30" OrElse reader.Name = "Qaux_af" Then : Qaux_af(i) = Val(reader.ReadElementString()) : End If

                ' Discards any run of elements whose names start with B3 at this point, so the v31
                ' to v46 checks resume on the next element. The EOF test stops the loop if the
                ' stream ends while skipping.
                While reader.Name.StartsWith("B3")
                    reader.ReadElementString(reader.Name)
                    If reader.EOF Then Exit While
                End While

                ' Tags v31 onward are checked after the skip, in the same order WriteXml writes
                ' them.
                If reader.Name = "v31" OrElse reader.Name = "Qel" Then : Qel(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v32" OrElse reader.Name = "Qgn_in_PompaElettrica_o_GeneratoreElettrico" Then
                    Qgn_in_PompaElettrica_o_GeneratoreElettrico(i) = Val(reader.ReadElementString())
                End If
                If reader.Name = "v33" OrElse reader.Name = "Qos_POMPE" Then : Qos_POMPE(i) = Val(reader.ReadElementString()) : End If

                ' Besides v34 and the long name, the alias Qgninpnren is accepted; reader.Name is
                ' passed so that any of the three matches.
                If reader.Name = "v34" OrElse reader.Name = "Qgninpnren" OrElse reader.Name = "Qgn_in_Primario_nren" Then : Qgn_in_Primario_nren(i) = Val(reader.ReadElementString(reader.Name)) : End If
                ' Same pattern with the alias Qgninpren for the renewable share.
                If reader.Name = "v35" OrElse reader.Name = "Qgninpren" OrElse reader.Name = "Qgn_in_Primario_ren" Then : Qgn_in_Primario_ren(i) = Val(reader.ReadElementString(reader.Name)) : End If
                If reader.Name = "v36" OrElse reader.Name = "Qel_Primario_nren" Then : Qel_Primario_nren(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v37" OrElse reader.Name = "Qel_Primario_ren" Then : Qel_Primario_ren(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v38" OrElse reader.Name = "Qos_POMPE_Primario_nren" Then : Qos_POMPE_Primario_nren(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v39" OrElse reader.Name = "Qos_POMPE_Primario_ren" Then : Qos_POMPE_Primario_ren(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v40" OrElse reader.Name = "Qp_nren" Then : Qp_nren(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v41" OrElse reader.Name = "Qp_ren" Then : Qp_ren(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v42" OrElse reader.Name = "EER_Fc_gn" Then : EER_Fc_gn(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v43" OrElse reader.Name = "Teta_ext" Then : Teta_ext(i) = Val(reader.ReadElementString()) : End If
                ' When v44 is absent, this month keeps the value it held before the read; ReadXml
                ' itself doesn't set it to 1.
                If reader.Name = "v44" OrElse reader.Name = "Eta1" Then : Eta1(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v45" OrElse reader.Name = "Eta_mm" Then : Eta_mm(i) = Val(reader.ReadElementString()) : End If
                If reader.Name = "v46" OrElse reader.Name = "Cd" Then : Cd(i) = Val(reader.ReadElementString()) : End If
            Next

            ' Expects the root's closing tag. If unmatched elements are still left, this call
            ' fails and On Error Resume Next passes over the failure.
            reader.ReadEndElement()
        End If

    End Sub

    ''' <summary>
    ''' Writes one root element cl2013 containing scalars first, then twelve month groups. Any value
    ''' equal to its default (0, False, or 1 for the Eta factors) is left out to keep the XML small,
    ''' and ReadXml relies on this exact order.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' A failing write statement is skipped and the remaining elements are still attempted.
        On Error Resume Next

        ' The short root name is written; ReadXml also accepts the full class name.
        writer.WriteStartElement("cl2013")

        ' Str always uses a period as the decimal separator and adds a leading space for
        ' non-negative values, for example Str(2.5) gives " 2.5". Val in ReadXml ignores the
        ' space, so the numbers read back unchanged in any culture.
        If fem <> 0 Then writer.WriteElementString("fem", Str(fem))
        If CO2 <> 0 Then writer.WriteElementString("CO2", Str(CO2))

        ' Written only when True, so a missing element on read leaves the flag as it was, which is
        ' False after Azzero.
        If B3_HoCalcolatoMultiStadio Then : writer.WriteElementString("B3_HoCalcolatoMultiStadio", Str(B3_HoCalcolatoMultiStadio)) : End If
        If Fcu_Pint <> 0 Then writer.WriteElementString("Fcu_Pint", Str(Fcu_Pint))
        If EER_20 <> 0 Then writer.WriteElementString("EER_20", Str(EER_20))
        If EER_15 <> 0 Then writer.WriteElementString("EER_15", Str(EER_15))
        If EER_10 <> 0 Then writer.WriteElementString("EER_10", Str(EER_10))
        If EER_5 <> 0 Then writer.WriteElementString("EER_5", Str(EER_5))
        If EER_2 <> 0 Then writer.WriteElementString("EER_2", Str(EER_2))
        If EER_1 <> 0 Then writer.WriteElementString("EER_1", Str(EER_1))

        ' Compared with 1 instead of 0: these factors are omitted at their neutral value, and
        ' ReadXml restores 1 when they are missing.
        If Eta2 <> 1 Then writer.WriteElementString("Eta2", Str(Eta2))
        If Eta3 <> 1 Then writer.WriteElementString("Eta3", Str(Eta3))
        If Eta4 <> 1 Then writer.WriteElementString("Eta4", Str(Eta4))
        If Eta5 <> 1 Then writer.WriteElementString("Eta5", Str(Eta5))
        If Eta6 <> 1 Then writer.WriteElementString("Eta6", Str(Eta6))
        If Eta7 <> 1 Then writer.WriteElementString("Eta7", Str(Eta7))

        ' Written under the short tag VP, one of the two names ReadXml recognizes.
        If ValorePartenza <> 0 Then writer.WriteElementString("VP", Str(ValorePartenza))
        If correzioneF1 <> 0 Then writer.WriteElementString("correzioneF1", Str(correzioneF1))
        If correzioneF2 <> 0 Then writer.WriteElementString("correzioneF2", Str(correzioneF2))
        If correzioneF3 <> 0 Then writer.WriteElementString("correzioneF3", Str(correzioneF3))
        If correzioneF4 <> 0 Then writer.WriteElementString("correzioneF4", Str(correzioneF4))
        If correzioneF5 <> 0 Then writer.WriteElementString("correzioneF5", Str(correzioneF5))
        If correzioneF6 <> 0 Then writer.WriteElementString("correzioneF6", Str(correzioneF6))
        If correzioneF7 <> 0 Then writer.WriteElementString("correzioneF7", Str(correzioneF7))

        If Eta_gn <> 0 Then
            writer.WriteElementString("Eta_gn", Str(Eta_gn))
        End If

        If F1 <> 0 Then
            writer.WriteElementString("F1", Str(F1))
        End If

        If HoGiaScrittoPotenzaNonSufficiente Then
            writer.WriteElementString("HoGiaScrittoPotenzaNonSufficiente", Str(HoGiaScrittoPotenzaNonSufficiente))
        End If

        ' PnMax precedes PnMin here, and ReadXml checks them in the same order.
        If PnMax <> 0 Then : writer.WriteElementString("PnMax", Str(PnMax)) : End If
        If PnMin <> 0 Then : writer.WriteElementString("PnMin", Str(PnMin)) : End If
        If Pint_Biomassa_Caldaia <> 0 Then : writer.WriteElementString("Pint_Biomassa_Caldaia", Str(Pint_Biomassa_Caldaia)) : End If

        ' The B3 scalars go out before the month loop, which is the only place ReadXml looks for
        ' them.
        If B3_VflDry <> 0 Then : writer.WriteElementString("B3_VflDry", Str(B3_VflDry)) : End If
        If B3_VAirDry <> 0 Then : writer.WriteElementString("B3_VAirDry", Str(B3_VAirDry)) : End If
        If B3_m <> 0 Then : writer.WriteElementString("B3_m", Str(B3_m)) : End If
        If B3_n <> 0 Then : writer.WriteElementString("B3_n", Str(B3_n)) : End If
        If B3_p <> 0 Then : writer.WriteElementString("B3_p", Str(B3_p)) : End If
        If B3_Kgn_env <> 0 Then : writer.WriteElementString("B3_Kgn_env", Str(B3_Kgn_env)) : End If
        If B3_Combustibile_VairstDry <> 0 Then : writer.WriteElementString("B3_Combustibile_VairstDry", Str(B3_Combustibile_VairstDry)) : End If
        If B3_Combustibile_VflstDry <> 0 Then : writer.WriteElementString("B3_Combustibile_VflstDry", Str(B3_Combustibile_VflstDry)) : End If
        If B3_Combustibile_MH2Ost <> 0 Then : writer.WriteElementString("B3_Combustibile_MH2Ost", Str(B3_Combustibile_MH2Ost)) : End If

        ' Each month writes its values in one fixed order, with short tags d, a and v1 to v46 and
        ' long names for Fi_gn_out and Fc_gn. A month with only zeros still produces its a
        ' element.
        For i As Integer = 0 To 11
            If Durata(i) <> 0 Then writer.WriteElementString("d", Str(Durata(i)))
            If Fi_gn_out(i) <> 0 Then writer.WriteElementString("Fi_gn_out", Str(Fi_gn_out(i)))
            If Fc_gn(i) <> 0 Then writer.WriteElementString("Fc_gn", Str(Fc_gn(i)))
            ' Always written, never omitted, so every month's group contains at least one element.
            If AttivoQuestoMese(i) Then
                writer.WriteElementString("a", "1")
            Else
                writer.WriteElementString("a", "0")
            End If
            If Qgn_out(i) <> 0 Then writer.WriteElementString("v1", Str(Qgn_out(i)))
            If Percentuale_Qgn_out(i) <> 0 Then writer.WriteElementString("v2", Str(Percentuale_Qgn_out(i)))
            If Qaux_GS(i) <> 0 Then writer.WriteElementString("v3", Str(Qaux_GS(i)))
            If Qaux_GU(i) <> 0 Then writer.WriteElementString("v4", Str(Qaux_GU(i)))
            If Fi_gn_avg(i) <> 0 Then writer.WriteElementString("v5", Str(Fi_gn_avg(i)))

            If Fi_gn(i) <> 0 Then writer.WriteElementString("v6", Str(Fi_gn(i)))
            If Ql_gn(i) <> 0 Then writer.WriteElementString("v7", Str(Ql_gn(i)))
            If Qgn_in(i) <> 0 Then writer.WriteElementString("v8", Str(Qgn_in(i)))
            If Qaux_gn(i) <> 0 Then writer.WriteElementString("v9", Str(Qaux_gn(i)))
            If Etag_gn(i) <> 0 Then writer.WriteElementString("v10", Str(Etag_gn(i)))
            If Waux_px(i) <> 0 Then writer.WriteElementString("v11", Str(Waux_px(i)))
            If tgn_ON(i) <> 0 Then writer.WriteElementString("v12", Str(tgn_ON(i)))
            If tgn_OFF(i) <> 0 Then writer.WriteElementString("v13", Str(tgn_OFF(i)))
            If Teta_gnUtilizzato(i) <> 0 Then writer.WriteElementString("v14", Str(Teta_gnUtilizzato(i)))
            If Eta_gn_Pn_cor(i) <> 0 Then writer.WriteElementString("v15", Str(Eta_gn_Pn_cor(i)))
            If Fi_gn_l_Pn_cor(i) <> 0 Then writer.WriteElementString("v16", Str(Fi_gn_l_Pn_cor(i)))
            If Eta_gn_Pint_cor(i) <> 0 Then writer.WriteElementString("v17", Str(Eta_gn_Pint_cor(i)))
            If Fi_gn_l_Pint_cor(i) <> 0 Then writer.WriteElementString("v18", Str(Fi_gn_l_Pint_cor(i)))
            If Fi_gn_l_P0_cor(i) <> 0 Then writer.WriteElementString("v19", Str(Fi_gn_l_P0_cor(i)))
            If Fi_gn_l_Px(i) <> 0 Then writer.WriteElementString("v20", Str(Fi_gn_l_Px(i)))
            If Qaux_gn_rl(i) <> 0 Then writer.WriteElementString("v21", Str(Qaux_gn_rl(i)))
            If Qgn_env_rl(i) <> 0 Then writer.WriteElementString("v22", Str(Qgn_env_rl(i)))
            If Qgn_rl(i) <> 0 Then writer.WriteElementString("v23", Str(Qgn_rl(i)))
            If Qch_On(i) <> 0 Then writer.WriteElementString("v24", Str(Qch_On(i)))
            If Qch_Off(i) <> 0 Then writer.WriteElementString("v25", Str(Qch_Off(i)))
            If Qgn_env(i) <> 0 Then writer.WriteElementString("v26", Str(Qgn_env(i)))
            If Qaux_br_lrh(i) <> 0 Then writer.WriteElementString("v27", Str(Qaux_br_lrh(i)))
            If Qaux_br(i) <> 0 Then writer.WriteElementString("v28", Str(Qaux_br(i)))
            If Qaux_af_lrh(i) <> 0 Then writer.WriteElementString("v29", Str(Qaux_af_lrh(i)))
            If Qaux_af(i) <> 0 Then writer.WriteElementString("v30", Str(Qaux_af(i)))

            ' v31 to v33 follow v30 directly. ReadXml's B3 skip loop sits between these two
            ' positions and finds nothing to discard in output written here.
            If Qel(i) <> 0 Then writer.WriteElementString("v31", Str(Qel(i)))
            If Qgn_in_PompaElettrica_o_GeneratoreElettrico(i) <> 0 Then writer.WriteElementString("v32", Str(Qgn_in_PompaElettrica_o_GeneratoreElettrico(i)))
            If Qos_POMPE(i) <> 0 Then writer.WriteElementString("v33", Str(Qos_POMPE(i)))

            If Qgn_in_Primario_nren(i) <> 0 Then writer.WriteElementString("v34", Str(Qgn_in_Primario_nren(i)))
            If Qgn_in_Primario_ren(i) <> 0 Then writer.WriteElementString("v35", Str(Qgn_in_Primario_ren(i)))
            If Qel_Primario_nren(i) <> 0 Then writer.WriteElementString("v36", Str(Qel_Primario_nren(i)))
            If Qel_Primario_ren(i) <> 0 Then writer.WriteElementString("v37", Str(Qel_Primario_ren(i)))
            If Qos_POMPE_Primario_nren(i) <> 0 Then writer.WriteElementString("v38", Str(Qos_POMPE_Primario_nren(i)))
            If Qos_POMPE_Primario_ren(i) <> 0 Then writer.WriteElementString("v39", Str(Qos_POMPE_Primario_ren(i)))
            If Qp_nren(i) <> 0 Then writer.WriteElementString("v40", Str(Qp_nren(i)))
            If Qp_ren(i) <> 0 Then writer.WriteElementString("v41", Str(Qp_ren(i)))
            If EER_Fc_gn(i) <> 0 Then writer.WriteElementString("v42", Str(EER_Fc_gn(i)))
            If Teta_ext(i) <> 0 Then writer.WriteElementString("v43", Str(Teta_ext(i)))
            ' Eta1 is omitted when it equals 1, its value after Azzero, rather than when it is 0.
            If Eta1(i) <> 1 Then writer.WriteElementString("v44", Str(Eta1(i)))
            If Eta_mm(i) <> 0 Then writer.WriteElementString("v45", Str(Eta_mm(i)))
            If Cd(i) <> 0 Then writer.WriteElementString("v46", Str(Cd(i)))
        Next

        ' Closes the cl2013 root, which ReadXml consumes with ReadEndElement.
        writer.WriteEndElement()

    End Sub
#End Region
End Class
