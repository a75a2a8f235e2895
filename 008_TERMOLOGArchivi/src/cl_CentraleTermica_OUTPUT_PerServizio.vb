' Holds the results of a thermal plant for one service. Most quantities are twelve-slot arrays,
' indexed 0 to 11, one slot per period; the rest are per-fuel scalars, CO2 and a few sizing
' values. Calculation code fills the public arrays and properties directly. Azzero resets them to
' zero, the read-only Stagionale properties add up a monthly array on each read, and Eta_g_gn
' divides some of those sums. WriteXml and ReadXml store the same data as flat XML elements,
' adding the index as a suffix and leaving out zero values. The reader expects elements in exactly
' the order the writer emits them, so the two methods must be changed together.
Imports System.Xml

''' <summary>
''' The Serializable attribute lets runtime serialization copy all the public fields and the backing
''' fields of the auto-properties. ReadXml and WriteXml below are a separate, hand-written XML
''' format that does not depend on this attribute.
''' </summary>
<Serializable()> Public Class cl_CentraleTermica_OUTPUT_PerServizio

    ''' <summary>
    ''' Stored in XML under the element name FCclima, not FCclima_H. Renaming the property does not
    ''' affect existing files, but changing that element string in either XML method would.
    ''' </summary>
    Public Property FCclima_H As Double 'utilizzato per calcolo potenza max ed effettiva .. (il FClima parziale varia per ogni FABBISOGNO energetico)
    Public Property sommaPnMAX As Double

    ''' <summary>
    ''' Unlike most quantities here, this is a single value and not a monthly array. Both XML
    ''' methods place it after all the monthly elements, so it must stay in that position.
    ''' </summary>
    Public Qnd As Double

    ''' <summary>
    ''' An array declared with upper bound 11 has twelve slots. Azzero clears exactly 12 elements
    ''' and every loop in the class runs 0 To 11, so a change to the bound must be made in all of
    ''' those places.
    ''' </summary>
    Public Qgn_out(11) As Double
    Public Q_sol_out(11) As Double
    ''' <summary>
    ''' Through its seasonal sum, this array is part of the Eta_g_gn denominator; the renewable
    ''' counterpart on the next line is not.
    ''' </summary>
    Public Qgn_in_Primario_nren(11) As Double
    Public Qgn_in_Primario_ren(11) As Double

    'Dettaglio Combustibili per i vettori attivi in Uscita
    Public Qdel_i_GAS_NATURALE(11) As Double
    ''' <summary>
    ''' Each monthly per-fuel array has a matching _Stagionale property below. In XML each array is
    ''' stored as the fuel name followed by the index.
    ''' </summary>
    Public Qdel_i_GASOLIO(11) As Double
    Public Qdel_i_GPL(11) As Double
    Public Qdel_i_OLIO_COMBUSTIBILE(11) As Double
    ''' <summary>
    ''' Stored in XML as Qdel_i_BIOMASSA plus the index, without the _SOLIDA suffix. The whole name
    ''' is compared, so Qdel_i_BIOMASSA1 and Qdel_i_BIOMASSA_LIQUIDA_GASSOSA1 never collide.
    ''' </summary>
    Public Qdel_i_BIOMASSA_SOLIDA(11) As Double
    Public Qdel_i_TELERISCALDAMENTO(11) As Double
    Public Qdel_i_CARBONE(11) As Double
    Public Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(11) As Double 'BIOETANOLO, 
    Public Qdel_i_TELERAFFRESCAMENTO(11) As Double
    Public Qdel_i_RIFIUTI_SOLIDI_URBANI(11) As Double

    ''' <summary>
    ''' Per-fuel values split into non-renewable and renewable parts. They are plain scalars with no
    ''' monthly array behind them, and nothing in this class computes them; the class only clears
    ''' and persists them.
    ''' </summary>
    Public Property Qp_i_nren_GAS_NATURALE As Double
    Public Property Qp_i_ren_GAS_NATURALE As Double
    Public Property Qp_i_nren_GASOLIO As Double
    Public Property Qp_i_ren_GASOLIO As Double
    Public Property Qp_i_nren_GPL As Double
    Public Property Qp_i_ren_GPL As Double
    Public Property Qp_i_nren_OLIO_COMBUSTIBILE As Double
    Public Property Qp_i_ren_OLIO_COMBUSTIBILE As Double
    ''' <summary>
    ''' This pair is persisted under the shorter element names Qp_i_nren_BIOMASSA and
    ''' Qp_i_ren_BIOMASSA.
    ''' </summary>
    Public Property Qp_i_nren_BIOMASSA_SOLIDA As Double
    Public Property Qp_i_ren_BIOMASSA_SOLIDA As Double
    Public Property Qp_i_nren_TELERISCALDAMENTO As Double
    Public Property Qp_i_ren_TELERISCALDAMENTO As Double
    Public Property Qp_i_nren_TELERAFFRESCAMENTO As Double
    Public Property Qp_i_ren_TELERAFFRESCAMENTO As Double
    Public Property Qp_i_nren_CARBONE As Double
    Public Property Qp_i_ren_CARBONE As Double
    Public Property Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA As Double
    Public Property Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA As Double
    Public Property Qp_i_nren_RIFIUTI_SOLIDI_URBANI As Double
    Public Property Qp_i_ren_RIFIUTI_SOLIDI_URBANI As Double

    Public Qel(11) As Double 'incluso clima
    Public Qel_GeneratoreElettrico(11) As Double 'incluso clima
    ''' <summary>
    ''' Through Qel_Primario_Stagionale_nren, the non-renewable part enters the Eta_g_gn
    ''' denominator. The renewable array on the next line is only summed and persisted.
    ''' </summary>
    Public Qel_Primario_nren(11) As Double
    Public Qel_Primario_ren(11) As Double
    Public Qos_POMPE(11) As Double 'incluso clima
    Public Qos_POMPE_Primario_nren(11) As Double
    Public Qos_POMPE_Primario_ren(11) As Double

    ''' <summary>
    ''' The seasonal sums of these two arrays are exposed as Qp_Primario_Stagionale_nren and
    ''' Qp_Primario_Stagionale_ren, whose names differ from the array names.
    ''' </summary>
    Public Qp_nren(11) As Double
    Public Qp_ren(11) As Double

    'SOLO OGGETTO CG: OUTPUT Fabbisogni *************
    Public Qel_CG_out(11) As Double
    '************************************************

    Public Property CO2 As Double

    ''' <summary>
    ''' Sets every field and array slot back to zero, so one instance can be reused for a new
    ''' calculation. Calling it before ReadXml matters because the reader never assigns the values
    ''' the writer left out. Each Array.Clear call covers 12 elements, matching the twelve slots.
    ''' </summary>
    Public Sub Azzero()

        ' An error on one statement skips only that statement, so the remaining fields are still
        ' cleared. One such case is an array that is Nothing.
        On Error Resume Next

        FCclima_H = 0

        sommaPnMAX = 0

        CO2 = 0

        Qnd = 0

        ' The clearing order has no effect, because no field depends on another.
        Array.Clear(Qgn_out, 0, 12)
        Array.Clear(Qgn_in_Primario_nren, 0, 12)
        Array.Clear(Qgn_in_Primario_ren, 0, 12)


        Array.Clear(Qel, 0, 12)
        Array.Clear(Qel_GeneratoreElettrico, 0, 12)
        Array.Clear(Qel_Primario_nren, 0, 12)
        Array.Clear(Qel_Primario_ren, 0, 12)
        Array.Clear(Qos_POMPE, 0, 12)
        Array.Clear(Qos_POMPE_Primario_nren, 0, 12)
        Array.Clear(Qos_POMPE_Primario_ren, 0, 12)
        Array.Clear(Qp_nren, 0, 12)
        Array.Clear(Qp_ren, 0, 12)
        Array.Clear(Qel_CG_out, 0, 12)
        Array.Clear(Q_sol_out, 0, 12)

        ' The Qp_i values are scalars, so they are assigned 0 directly instead of being cleared as
        ' arrays.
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
        Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA = 0
        Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA = 0
        Qp_i_nren_RIFIUTI_SOLIDI_URBANI = 0
        Qp_i_ren_RIFIUTI_SOLIDI_URBANI = 0

        Array.Clear(Qdel_i_GAS_NATURALE, 0, 12)
        Array.Clear(Qdel_i_GASOLIO, 0, 12)
        Array.Clear(Qdel_i_GPL, 0, 12)
        Array.Clear(Qdel_i_OLIO_COMBUSTIBILE, 0, 12)
        Array.Clear(Qdel_i_BIOMASSA_SOLIDA, 0, 12)
        Array.Clear(Qdel_i_TELERISCALDAMENTO, 0, 12)
        Array.Clear(Qdel_i_TELERAFFRESCAMENTO, 0, 12)
        Array.Clear(Qdel_i_CARBONE, 0, 12)
        Array.Clear(Qdel_i_BIOMASSA_LIQUIDA_GASSOSA, 0, 12)
        Array.Clear(Qdel_i_RIFIUTI_SOLIDI_URBANI, 0, 12)

    End Sub

    ''' <summary>
    ''' Seasonal generation efficiency. It divides the total of Qgn_out by the sum of the
    ''' non-renewable primary input to generation and the non-renewable primary electricity.
    ''' Renewable parts stay out of the denominator. Example: outputs totalling 900,
    ''' Qgn_in_Primario_nren totalling 1000 and Qel_Primario_nren totalling 200 give 900 / 1200 =
    ''' 0.75.
    ''' </summary>
    Public ReadOnly Property Eta_g_gn As Double
        Get 'Qgn_out diviso Qgn_in_Primario 

            ' If both non-renewable sums add to zero, the division would fail, so 1 is returned
            ' instead. This covers an object straight after Azzero, and also any non-zero output
            ' over a zero input. Each read re-sums three full arrays.
            If Qgn_in_Primario_Stagionale_nren + Qel_Primario_Stagionale_nren = 0 Then
                Return 1
            Else
                Return (Qgn_out_Stagionale) / (Qgn_in_Primario_Stagionale_nren + Qel_Primario_Stagionale_nren)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Seasonal total of a monthly array, recomputed from the current contents on every read and
    ''' never cached. The property's implicit return variable acts as the accumulator. The other
    ''' _Stagionale properties below follow the same pattern over their own arrays.
    ''' </summary>
    Public ReadOnly Property Qgn_out_Stagionale As Double
        Get
            Dim iMese As Integer

            Qgn_out_Stagionale = 0
            For iMese = 0 To 11
                ' Plain Double addition: one NaN month makes the seasonal total NaN, and negative
                ' months reduce it.
                Qgn_out_Stagionale = Qgn_out_Stagionale + Qgn_out(iMese)
            Next

        End Get
    End Property
    ''' <summary>
    ''' Sums the renewable pump values over indices 0 to 11. There are no such seasonal sums for
    ''' Qos_POMPE itself, Qel or Qel_GeneratoreElettrico.
    ''' </summary>
    Public ReadOnly Property Qos_POMPE_Primario_Stagionale_ren As Double
        Get
            Dim iMese As Integer

            Qos_POMPE_Primario_Stagionale_ren = 0
            For iMese = 0 To 11
                Qos_POMPE_Primario_Stagionale_ren = Qos_POMPE_Primario_Stagionale_ren + Qos_POMPE_Primario_ren(iMese)
            Next

        End Get
    End Property
    Public ReadOnly Property Qos_POMPE_Primario_Stagionale_nren As Double
        Get
            Dim iMese As Integer

            Qos_POMPE_Primario_Stagionale_nren = 0
            For iMese = 0 To 11
                Qos_POMPE_Primario_Stagionale_nren = Qos_POMPE_Primario_Stagionale_nren + Qos_POMPE_Primario_nren(iMese)
            Next

        End Get
    End Property
    ''' <summary>
    ''' Renewable electricity total. Unlike its non-renewable counterpart, Eta_g_gn does not use it.
    ''' </summary>
    Public ReadOnly Property Qel_Primario_Stagionale_ren As Double
        Get
            Dim iMese As Integer

            Qel_Primario_Stagionale_ren = 0
            For iMese = 0 To 11
                Qel_Primario_Stagionale_ren = Qel_Primario_Stagionale_ren + Qel_Primario_ren(iMese)
            Next

        End Get
    End Property
    ''' <summary>
    ''' The per-fuel delivered totals from here on each add up one Qdel_i array, reading its twelve
    ''' slots as they stand.
    ''' </summary>
    Public ReadOnly Property Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale = Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale + Qdel_i_RIFIUTI_SOLIDI_URBANI(iMese)
            Next

        End Get
    End Property

    Public ReadOnly Property Qdel_i_TELERAFFRESCAMENTO_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_TELERAFFRESCAMENTO_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_TELERAFFRESCAMENTO_Stagionale = Qdel_i_TELERAFFRESCAMENTO_Stagionale + Qdel_i_TELERAFFRESCAMENTO(iMese)
            Next

        End Get
    End Property

    Public ReadOnly Property Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale = Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale + Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(iMese)
            Next

        End Get
    End Property

    Public ReadOnly Property Qdel_i_CARBONE_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_CARBONE_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_CARBONE_Stagionale = Qdel_i_CARBONE_Stagionale + Qdel_i_CARBONE(iMese)
            Next

        End Get
    End Property

    ''' <summary>
    ''' Delivered district-heating total, computed in the same way as the other fuels.
    ''' </summary>
    Public ReadOnly Property Qdel_i_TELERISCALDAMENTO_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_TELERISCALDAMENTO_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_TELERISCALDAMENTO_Stagionale = Qdel_i_TELERISCALDAMENTO_Stagionale + Qdel_i_TELERISCALDAMENTO(iMese)
            Next

        End Get
    End Property

    Public ReadOnly Property Qdel_i_BIOMASSA_SOLIDA_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_BIOMASSA_SOLIDA_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_BIOMASSA_SOLIDA_Stagionale = Qdel_i_BIOMASSA_SOLIDA_Stagionale + Qdel_i_BIOMASSA_SOLIDA(iMese)
            Next

        End Get
    End Property

    Public ReadOnly Property Qdel_i_OLIO_COMBUSTIBILE_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_OLIO_COMBUSTIBILE_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_OLIO_COMBUSTIBILE_Stagionale = Qdel_i_OLIO_COMBUSTIBILE_Stagionale + Qdel_i_OLIO_COMBUSTIBILE(iMese)
            Next

        End Get
    End Property

    Public ReadOnly Property Qdel_i_GPL_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_GPL_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_GPL_Stagionale = Qdel_i_GPL_Stagionale + Qdel_i_GPL(iMese)
            Next

        End Get
    End Property

    Public ReadOnly Property Qdel_i_GASOLIO_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_GASOLIO_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_GASOLIO_Stagionale = Qdel_i_GASOLIO_Stagionale + Qdel_i_GASOLIO(iMese)
            Next

        End Get
    End Property

    Public ReadOnly Property Qdel_i_GAS_NATURALE_Stagionale As Double
        Get
            Dim iMese As Integer

            Qdel_i_GAS_NATURALE_Stagionale = 0
            For iMese = 0 To 11
                Qdel_i_GAS_NATURALE_Stagionale = Qdel_i_GAS_NATURALE_Stagionale + Qdel_i_GAS_NATURALE(iMese)
            Next

        End Get
    End Property

    ''' <summary>
    ''' Non-renewable electricity total, one of the two terms in the Eta_g_gn denominator.
    ''' </summary>
    Public ReadOnly Property Qel_Primario_Stagionale_nren As Double
        Get
            Dim iMese As Integer

            Qel_Primario_Stagionale_nren = 0
            For iMese = 0 To 11
                Qel_Primario_Stagionale_nren = Qel_Primario_Stagionale_nren + Qel_Primario_nren(iMese)
            Next

        End Get
    End Property

    ''' <summary>
    ''' Adds up the Qp_ren array, not any of the per-fuel Qp_i_ren scalars, despite the "Primario"
    ''' in its name.
    ''' </summary>
    Public ReadOnly Property Qp_Primario_Stagionale_ren As Double
        Get
            Dim iMese As Integer

            Qp_Primario_Stagionale_ren = 0
            For iMese = 0 To 11
                Qp_Primario_Stagionale_ren = Qp_Primario_Stagionale_ren + Qp_ren(iMese)
            Next

        End Get
    End Property

    ''' <summary>
    ''' Adds up the Qp_nren array over all twelve slots.
    ''' </summary>
    Public ReadOnly Property Qp_Primario_Stagionale_nren As Double
        Get
            Dim iMese As Integer

            Qp_Primario_Stagionale_nren = 0
            For iMese = 0 To 11
                Qp_Primario_Stagionale_nren = Qp_Primario_Stagionale_nren + Qp_nren(iMese)
            Next

        End Get
    End Property

    ''' <summary>
    ''' Non-renewable generation input total, the other Eta_g_gn denominator term. A change here
    ''' changes the efficiency.
    ''' </summary>
    Public ReadOnly Property Qgn_in_Primario_Stagionale_nren As Double
        Get
            Dim iMese As Integer

            Qgn_in_Primario_Stagionale_nren = 0
            For iMese = 0 To 11
                Qgn_in_Primario_Stagionale_nren = Qgn_in_Primario_Stagionale_nren + Qgn_in_Primario_nren(iMese)
            Next

        End Get
    End Property

    ''' <summary>
    ''' Renewable generation input total. It is only reported and is not part of Eta_g_gn.
    ''' </summary>
    Public ReadOnly Property Qgn_in_Primario_Stagionale_ren As Double
        Get
            Dim iMese As Integer

            Qgn_in_Primario_Stagionale_ren = 0
            For iMese = 0 To 11
                Qgn_in_Primario_Stagionale_ren = Qgn_in_Primario_Stagionale_ren + Qgn_in_Primario_ren(iMese)
            Next

        End Get
    End Property

    ''' <summary>
    ''' Seasonal sum of the CG-only electricity output array.
    ''' </summary>
    Public ReadOnly Property Qel_CG_out_Stagionale As Double
        Get
            Dim iMese As Integer

            Qel_CG_out_Stagionale = 0
            For iMese = 0 To 11
                Qel_CG_out_Stagionale = Qel_CG_out_Stagionale + Qel_CG_out(iMese)
            Next

        End Get
    End Property
    ''' <summary>
    ''' Restores the fields from the element that WriteXml produces. The reader must be positioned
    ''' on that element; otherwise nothing is consumed and the object stays as it was. Each expected
    ''' element is tested by name at the current position and read only on a match. This skips over
    ''' the values the writer left out, but it also means an element in an unexpected place blocks
    ''' every later match.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)

        ' Errors inside the method skip only the failing statement, and the method returns
        ' normally. A failed element leaves its field unchanged, and the reader may stay where it
        ' was.
        On Error Resume Next

        Dim Index As Integer

        ' Fields are only ever assigned, never reset. A value that was zero when written, and so
        ' was left out, keeps whatever this object held before. Call Azzero first, or use a fresh
        ' instance, to get zeros there.
        If reader.Name = "cl_CentraleTermica_OUTPUT_PerServizio" Then
            reader.ReadStartElement("cl_CentraleTermica_OUTPUT_PerServizio")

            ' Val parses with a period as the decimal separator whatever the current culture,
            ' matching Str in WriteXml, and it skips the leading space that Str puts before
            ' positive numbers. Example: Str(12.5) gives " 12.5", and Val reads it back as 12.5.
            ' Text with no leading number becomes 0.
            If reader.Name = "CO2" Then CO2 = Val(reader.ReadElementString("CO2"))

            ' The element is named FCclima, while the property is FCclima_H.
            If reader.Name = "FCclima" Then FCclima_H = Val(reader.ReadElementString("FCclima"))

            If reader.Name = "sommaPnMAX" Then sommaPnMAX = Val(reader.ReadElementString("sommaPnMAX"))

            ' The per-fuel scalars are checked in the same fuel order WriteXml uses. Swapping two
            ' lines in only one of the two methods leaves the later element unread.
            If reader.Name = "Qp_i_nren_GAS_NATURALE" Then Qp_i_nren_GAS_NATURALE = Val(reader.ReadElementString("Qp_i_nren_GAS_NATURALE"))
            If reader.Name = "Qp_i_ren_GAS_NATURALE" Then Qp_i_ren_GAS_NATURALE = Val(reader.ReadElementString("Qp_i_ren_GAS_NATURALE"))
            If reader.Name = "Qp_i_nren_GASOLIO" Then Qp_i_nren_GASOLIO = Val(reader.ReadElementString("Qp_i_nren_GASOLIO"))
            If reader.Name = "Qp_i_ren_GASOLIO" Then Qp_i_ren_GASOLIO = Val(reader.ReadElementString("Qp_i_ren_GASOLIO"))
            If reader.Name = "Qp_i_nren_GPL" Then Qp_i_nren_GPL = Val(reader.ReadElementString("Qp_i_nren_GPL"))
            If reader.Name = "Qp_i_ren_GPL" Then Qp_i_ren_GPL = Val(reader.ReadElementString("Qp_i_ren_GPL"))
            If reader.Name = "Qp_i_nren_OLIO_COMBUSTIBILE" Then Qp_i_nren_OLIO_COMBUSTIBILE = Val(reader.ReadElementString("Qp_i_nren_OLIO_COMBUSTIBILE"))
            If reader.Name = "Qp_i_ren_OLIO_COMBUSTIBILE" Then Qp_i_ren_OLIO_COMBUSTIBILE = Val(reader.ReadElementString("Qp_i_ren_OLIO_COMBUSTIBILE"))
            ' The solid-biomass values use the shorter element names ending in BIOMASSA.
            If reader.Name = "Qp_i_nren_BIOMASSA" Then Qp_i_nren_BIOMASSA_SOLIDA = Val(reader.ReadElementString("Qp_i_nren_BIOMASSA"))
            If reader.Name = "Qp_i_ren_BIOMASSA" Then Qp_i_ren_BIOMASSA_SOLIDA = Val(reader.ReadElementString("Qp_i_ren_BIOMASSA"))
            If reader.Name = "Qp_i_nren_TELERISCALDAMENTO" Then Qp_i_nren_TELERISCALDAMENTO = Val(reader.ReadElementString("Qp_i_nren_TELERISCALDAMENTO"))
            If reader.Name = "Qp_i_ren_TELERISCALDAMENTO" Then Qp_i_ren_TELERISCALDAMENTO = Val(reader.ReadElementString("Qp_i_ren_TELERISCALDAMENTO"))
            If reader.Name = "Qp_i_nren_TELERAFFRESCAMENTO" Then Qp_i_nren_TELERAFFRESCAMENTO = Val(reader.ReadElementString("Qp_i_nren_TELERAFFRESCAMENTO"))
            If reader.Name = "Qp_i_ren_TELERAFFRESCAMENTO" Then Qp_i_ren_TELERAFFRESCAMENTO = Val(reader.ReadElementString("Qp_i_ren_TELERAFFRESCAMENTO"))
            If reader.Name = "Qp_i_nren_CARBONE" Then Qp_i_nren_CARBONE = Val(reader.ReadElementString("Qp_i_nren_CARBONE"))
            If reader.Name = "Qp_i_ren_CARBONE" Then Qp_i_ren_CARBONE = Val(reader.ReadElementString("Qp_i_ren_CARBONE"))
            If reader.Name = "Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA" Then Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA = Val(reader.ReadElementString("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA"))
            If reader.Name = "Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA" Then Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA = Val(reader.ReadElementString("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA"))
            If reader.Name = "Qp_i_nren_RIFIUTI_SOLIDI_URBANI" Then Qp_i_nren_RIFIUTI_SOLIDI_URBANI = Val(reader.ReadElementString("Qp_i_nren_RIFIUTI_SOLIDI_URBANI"))
            If reader.Name = "Qp_i_ren_RIFIUTI_SOLIDI_URBANI" Then Qp_i_ren_RIFIUTI_SOLIDI_URBANI = Val(reader.ReadElementString("Qp_i_ren_RIFIUTI_SOLIDI_URBANI"))

            ' For each index, the names are checked in the order WriteXml emits them: the ten
            ' fuels, then generation, electricity, pumps, primary, CG and solar, before the next
            ' index. For Index 3 the expected names run from Qdel_i_GAS_NATURALE3 to Q_sol_out3.
            For Index = 0 To 11

                ' ReadElementString reads the text of the current element and moves to the next
                ' sibling. That sibling's name is what the next test compares, which is why the
                ' tests run in sequence.
                If reader.Name = "Qdel_i_GAS_NATURALE" & Index Then Qdel_i_GAS_NATURALE(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_GASOLIO" & Index Then Qdel_i_GASOLIO(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_GPL" & Index Then Qdel_i_GPL(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_OLIO_COMBUSTIBILE" & Index Then Qdel_i_OLIO_COMBUSTIBILE(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_BIOMASSA" & Index Then Qdel_i_BIOMASSA_SOLIDA(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_TELERISCALDAMENTO" & Index Then Qdel_i_TELERISCALDAMENTO(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_CARBONE" & Index Then Qdel_i_CARBONE(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_BIOMASSA_LIQUIDA_GASSOSA" & Index Then Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_TELERAFFRESCAMENTO" & Index Then Qdel_i_TELERAFFRESCAMENTO(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_RIFIUTI_SOLIDI_URBANI" & Index Then Qdel_i_RIFIUTI_SOLIDI_URBANI(Index) = Val(reader.ReadElementString(reader.Name))

                ' The comparison uses the whole name with its suffix, so for Index 1 the element
                ' Qgn_out11 does not match. It is picked up later, when Index reaches 11.
                If reader.Name = "Qgn_out" & Index Then Qgn_out(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qgn_in_Primario_nren" & Index Then Qgn_in_Primario_nren(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qgn_in_Primario_ren" & Index Then Qgn_in_Primario_ren(Index) = Val(reader.ReadElementString(reader.Name))

                ' Qel plus the index cannot be confused with Qel_GeneratoreElettrico or Qel_CG_out
                ' for the same index, because the full element name has to be equal.
                If reader.Name = "Qel" & Index Then Qel(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_GeneratoreElettrico" & Index Then Qel_GeneratoreElettrico(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_Primario_nren" & Index Then Qel_Primario_nren(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_Primario_ren" & Index Then Qel_Primario_ren(Index) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qos_POMPE" & Index Then Qos_POMPE(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qos_POMPE_Primario_nren" & Index Then Qos_POMPE_Primario_nren(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qos_POMPE_Primario_ren" & Index Then Qos_POMPE_Primario_ren(Index) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qp_nren" & Index Then Qp_nren(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qp_ren" & Index Then Qp_ren(Index) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qel_CG_out" & Index Then Qel_CG_out(Index) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Q_sol_out" & Index Then Q_sol_out(Index) = Val(reader.ReadElementString(reader.Name))

            Next

            ' Qnd comes after all the monthly elements, mirroring the position WriteXml gives it.
            If reader.Name = "Qnd" Then Qnd = Val(reader.ReadElementString("Qnd"))

            ' The closing tag is consumed only when the reader stands on it. If an unexpected
            ' element is still current, the reader is left there for the caller to handle.
            If reader.Name = "cl_CentraleTermica_OUTPUT_PerServizio" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Writes one wrapper element with one child per non-zero value. ReadXml tolerates the missing
    ''' zeros. The order of emission here is the sequence ReadXml depends on.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter)

        ' An error on any write skips only that statement; the remaining elements and the closing
        ' tag are still attempted.
        On Error Resume Next

        Dim Index As Integer

        writer.WriteStartElement("cl_CentraleTermica_OUTPUT_PerServizio")

        ' Str formats with a period as the decimal separator and a leading space for non-negative
        ' values, regardless of culture. Val in ReadXml reads that form on any locale. Only exact
        ' zero is left out, so tiny non-zero values are still written.
        If CO2 <> 0 Then writer.WriteElementString("CO2", Str(CO2))
        If FCclima_H <> 0 Then writer.WriteElementString("FCclima", Str(FCclima_H))
        If sommaPnMAX <> 0 Then writer.WriteElementString("sommaPnMAX", Str(sommaPnMAX))

        If Qp_i_nren_GAS_NATURALE <> 0 Then writer.WriteElementString("Qp_i_nren_GAS_NATURALE", Str(Qp_i_nren_GAS_NATURALE))
        If Qp_i_ren_GAS_NATURALE <> 0 Then writer.WriteElementString("Qp_i_ren_GAS_NATURALE", Str(Qp_i_ren_GAS_NATURALE))
        If Qp_i_nren_GASOLIO <> 0 Then writer.WriteElementString("Qp_i_nren_GASOLIO", Str(Qp_i_nren_GASOLIO))
        If Qp_i_ren_GASOLIO <> 0 Then writer.WriteElementString("Qp_i_ren_GASOLIO", Str(Qp_i_ren_GASOLIO))
        If Qp_i_nren_GPL <> 0 Then writer.WriteElementString("Qp_i_nren_GPL", Str(Qp_i_nren_GPL))
        If Qp_i_ren_GPL <> 0 Then writer.WriteElementString("Qp_i_ren_GPL", Str(Qp_i_ren_GPL))
        If Qp_i_nren_OLIO_COMBUSTIBILE <> 0 Then writer.WriteElementString("Qp_i_nren_OLIO_COMBUSTIBILE", Str(Qp_i_nren_OLIO_COMBUSTIBILE))
        If Qp_i_ren_OLIO_COMBUSTIBILE <> 0 Then writer.WriteElementString("Qp_i_ren_OLIO_COMBUSTIBILE", Str(Qp_i_ren_OLIO_COMBUSTIBILE))
        ' The solid-biomass properties are written under the names Qp_i_nren_BIOMASSA and
        ' Qp_i_ren_BIOMASSA, which ReadXml expects.
        If Qp_i_nren_BIOMASSA_SOLIDA <> 0 Then writer.WriteElementString("Qp_i_nren_BIOMASSA", Str(Qp_i_nren_BIOMASSA_SOLIDA))
        If Qp_i_ren_BIOMASSA_SOLIDA <> 0 Then writer.WriteElementString("Qp_i_ren_BIOMASSA", Str(Qp_i_ren_BIOMASSA_SOLIDA))
        If Qp_i_nren_TELERISCALDAMENTO <> 0 Then writer.WriteElementString("Qp_i_nren_TELERISCALDAMENTO", Str(Qp_i_nren_TELERISCALDAMENTO))
        If Qp_i_ren_TELERISCALDAMENTO <> 0 Then writer.WriteElementString("Qp_i_ren_TELERISCALDAMENTO", Str(Qp_i_ren_TELERISCALDAMENTO))
        If Qp_i_nren_TELERAFFRESCAMENTO <> 0 Then writer.WriteElementString("Qp_i_nren_TELERAFFRESCAMENTO", Str(Qp_i_nren_TELERAFFRESCAMENTO))
        If Qp_i_ren_TELERAFFRESCAMENTO <> 0 Then writer.WriteElementString("Qp_i_ren_TELERAFFRESCAMENTO", Str(Qp_i_ren_TELERAFFRESCAMENTO))
        If Qp_i_nren_CARBONE <> 0 Then writer.WriteElementString("Qp_i_nren_CARBONE", Str(Qp_i_nren_CARBONE))
        If Qp_i_ren_CARBONE <> 0 Then writer.WriteElementString("Qp_i_ren_CARBONE", Str(Qp_i_ren_CARBONE))
        If Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA <> 0 Then writer.WriteElementString("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA", Str(Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA))
        If Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA <> 0 Then writer.WriteElementString("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA", Str(Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA))
        If Qp_i_nren_RIFIUTI_SOLIDI_URBANI <> 0 Then writer.WriteElementString("Qp_i_nren_RIFIUTI_SOLIDI_URBANI", Str(Qp_i_nren_RIFIUTI_SOLIDI_URBANI))
        If Qp_i_ren_RIFIUTI_SOLIDI_URBANI <> 0 Then writer.WriteElementString("Qp_i_ren_RIFIUTI_SOLIDI_URBANI", Str(Qp_i_ren_RIFIUTI_SOLIDI_URBANI))

        ' The index is appended directly to each element name; for example, slot 2 of Qgn_out
        ' becomes element Qgn_out2. Within each pass, the order of these lines must stay identical
        ' to the tests in the ReadXml loop.
        For Index = 0 To 11

            If Qdel_i_GAS_NATURALE(Index) <> 0 Then writer.WriteElementString("Qdel_i_GAS_NATURALE" & Index.ToString, Str(Qdel_i_GAS_NATURALE(Index)))
            If Qdel_i_GASOLIO(Index) <> 0 Then writer.WriteElementString("Qdel_i_GASOLIO" & Index.ToString, Str(Qdel_i_GASOLIO(Index)))
            If Qdel_i_GPL(Index) <> 0 Then writer.WriteElementString("Qdel_i_GPL" & Index.ToString, Str(Qdel_i_GPL(Index)))
            If Qdel_i_OLIO_COMBUSTIBILE(Index) <> 0 Then writer.WriteElementString("Qdel_i_OLIO_COMBUSTIBILE" & Index.ToString, Str(Qdel_i_OLIO_COMBUSTIBILE(Index)))
            ' The short name Qdel_i_BIOMASSA plus the index is the name ReadXml matches for the
            ' solid-biomass array.
            If Qdel_i_BIOMASSA_SOLIDA(Index) <> 0 Then writer.WriteElementString("Qdel_i_BIOMASSA" & Index.ToString, Str(Qdel_i_BIOMASSA_SOLIDA(Index)))
            If Qdel_i_TELERISCALDAMENTO(Index) <> 0 Then writer.WriteElementString("Qdel_i_TELERISCALDAMENTO" & Index.ToString, Str(Qdel_i_TELERISCALDAMENTO(Index)))
            If Qdel_i_CARBONE(Index) <> 0 Then writer.WriteElementString("Qdel_i_CARBONE" & Index.ToString, Str(Qdel_i_CARBONE(Index)))
            If Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(Index) <> 0 Then writer.WriteElementString("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA" & Index.ToString, Str(Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(Index)))
            If Qdel_i_TELERAFFRESCAMENTO(Index) <> 0 Then writer.WriteElementString("Qdel_i_TELERAFFRESCAMENTO" & Index.ToString, Str(Qdel_i_TELERAFFRESCAMENTO(Index)))
            If Qdel_i_RIFIUTI_SOLIDI_URBANI(Index) <> 0 Then writer.WriteElementString("Qdel_i_RIFIUTI_SOLIDI_URBANI" & Index.ToString, Str(Qdel_i_RIFIUTI_SOLIDI_URBANI(Index)))

            ' Generation values follow the fuels for the same index. Moving this group in only one
            ' of the two methods would leave those values unread.
            If Qgn_out(Index) <> 0 Then writer.WriteElementString("Qgn_out" & Index.ToString, Str(Qgn_out(Index)))
            If Qgn_in_Primario_nren(Index) <> 0 Then writer.WriteElementString("Qgn_in_Primario_nren" & Index.ToString, Str(Qgn_in_Primario_nren(Index)))
            If Qgn_in_Primario_ren(Index) <> 0 Then writer.WriteElementString("Qgn_in_Primario_ren" & Index.ToString, Str(Qgn_in_Primario_ren(Index)))

            If Qel(Index) <> 0 Then writer.WriteElementString("Qel" & Index.ToString, Str(Qel(Index)))
            If Qel_GeneratoreElettrico(Index) <> 0 Then writer.WriteElementString("Qel_GeneratoreElettrico" & Index.ToString, Str(Qel_GeneratoreElettrico(Index)))
            If Qel_Primario_nren(Index) <> 0 Then writer.WriteElementString("Qel_Primario_nren" & Index.ToString, Str(Qel_Primario_nren(Index)))
            If Qel_Primario_ren(Index) <> 0 Then writer.WriteElementString("Qel_Primario_ren" & Index.ToString, Str(Qel_Primario_ren(Index)))

            If Qos_POMPE(Index) <> 0 Then writer.WriteElementString("Qos_POMPE" & Index.ToString, Str(Qos_POMPE(Index)))
            If Qos_POMPE_Primario_nren(Index) <> 0 Then writer.WriteElementString("Qos_POMPE_Primario_nren" & Index.ToString, Str(Qos_POMPE_Primario_nren(Index)))
            If Qos_POMPE_Primario_ren(Index) <> 0 Then writer.WriteElementString("Qos_POMPE_Primario_ren" & Index.ToString, Str(Qos_POMPE_Primario_ren(Index)))

            ' The primary-energy arrays summed by Qp_Primario_Stagionale_nren and
            ' Qp_Primario_Stagionale_ren.
            If Qp_nren(Index) <> 0 Then writer.WriteElementString("Qp_nren" & Index.ToString, Str(Qp_nren(Index)))
            If Qp_ren(Index) <> 0 Then writer.WriteElementString("Qp_ren" & Index.ToString, Str(Qp_ren(Index)))

            If Qel_CG_out(Index) <> 0 Then writer.WriteElementString("Qel_CG_out" & Index.ToString, Str(Qel_CG_out(Index)))
            If Q_sol_out(Index) <> 0 Then writer.WriteElementString("Q_sol_out" & Index.ToString, Str(Q_sol_out(Index)))

        Next

        ' Qnd is written last, after the monthly loop, which is where ReadXml looks for it.
        If Qnd <> 0 Then writer.WriteElementString("Qnd", Str(Qnd))

        ' Closes the wrapper element whose end tag ReadXml consumes with ReadEndElement.
        writer.WriteEndElement()

    End Sub

End Class
