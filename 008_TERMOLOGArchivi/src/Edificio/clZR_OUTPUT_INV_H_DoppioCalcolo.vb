' Holds twenty sets of monthly values as Single arrays with slots 0 to 11, one per month, and
' builds from them a combined monthly value (Qd_Opache) and seasonal totals that add up the twelve
' slots. Values go to and from XML in two separate forms. The XmlSerializer attributes map each
' whole array to a short element name under the ZR_ID_H_Out root. WriteXml and ReadXml instead use
' one element per nonzero month value, named by a tag plus the month number. ReadXml only
' overwrites the values it finds, so calling Azzera before it is what makes values absent from the
' XML read back as zero.
Imports System.Xml.Serialization

Namespace Edificio

    <Serializable()>
    <XmlRoot("ZR_ID_H_Out")>
    Public Class clZR_OUTPUT_INV_H_DoppioCalcolo

        ''' <summary>
        ''' Each array is declared with upper bound 11, so it has twelve slots for months 0 to 11;
        ''' every property, Azzera and both XML methods index 0 to 11 and rely on that length.
        ''' </summary>
        <XmlElement("o1")> Public Qsol_i(11) As Single
        <XmlElement("o2")> Public Qsol_e(11) As Single
        <XmlElement("o3")> Public Qd(11) As Single
        ''' <summary>
        ''' Serramenti values are subtracted in Qd_Opache and summed alone by
        ''' QH_tr_Serramenti_Stagionale, so changing what this array holds changes both results.
        ''' </summary>
        <XmlElement("o20")> Public Qd_Serramenti(11) As Single
        <XmlElement("o4")> Public Qg(11) As Single
        <XmlElement("o5")> Public Qu(11) As Single
        <XmlElement("o6")> Public Qa(11) As Single
        ''' <summary>
        ''' EFF and RIF arrays come in pairs; in the per-month XML form each RIF array is written
        ''' under the unsuffixed tag and each EFF array under the tag ending in _EFF.
        ''' </summary>
        <XmlElement("o7")> Public QHv_EFF(11) As Single
        <XmlElement("o8")> Public QHv_RIF(11) As Single
        <XmlElement("o9")> Public Qr(11) As Single
        <XmlElement("o10")> Public QH_tr(11) As Single
        <XmlElement("o11")> Public QH_ht_EFF(11) As Single
        <XmlElement("o12")> Public QH_ht_RIF(11) As Single
        <XmlElement("o13")> Public Qi(11) As Single
        <XmlElement("o14")> Public Qgn(11) As Single
        <XmlElement("o15")> Public gammaH_EFF(11) As Single
        <XmlElement("o16")> Public gammaH_RIF(11) As Single
        <XmlElement("o17")> Public etaH_gn_EFF(11) As Single
        <XmlElement("o18")> Public etaH_gn_RIF(11) As Single
        <XmlElement("o19")> Public QH_nd(11) As Single

        ''' <summary>
        ''' XmlIgnore keeps this computed value out of the XmlSerializer output. Because it is the
        ''' Default property, obj(3) on an instance returns Qd_Opache(3).
        ''' </summary>
        <XmlIgnore()>
        Default Public ReadOnly Property Qd_Opache(nMese As Short) As Double
            Get
                ' A month outside 0 to 11, for example -1 or 12, yields 0 instead of raising an
                ' index error.
                If nMese < 0 OrElse nMese > 11 Then Return 0
                ' The Single terms are added in Single precision and only then widened to Double.
                ' Example: Qd 100, Qg 20, Qu 10, Qa 5 and Qd_Serramenti 40 give 100+20+10+5-40 =
                ' 95.
                Return Qd(nMese) + Qg(nMese) + Qu(nMese) + Qa(nMese) - Qd_Serramenti(nMese)
            End Get
        End Property

        ''' <summary>
        ''' Each seasonal total follows the same pattern: it adds the twelve monthly slots into a
        ''' Double accumulator with no range check, so an array shorter than twelve raises
        ''' IndexOutOfRangeException. Example: Qr of 10 in each month gives 120.
        ''' </summary>
        Public ReadOnly Property Qr_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qr(i)
                Next i
                Return somma
            End Get
        End Property

        Public ReadOnly Property Qgn_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qgn(i)
                Next i
                Return somma
            End Get
        End Property

        Public ReadOnly Property QH_nd_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += QH_nd(i)
                Next i
                Return somma
            End Get
        End Property

        Public ReadOnly Property QH_ht_EFF_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += QH_ht_EFF(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property QH_ht_RIF_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += QH_ht_RIF(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property Qsol_i_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qsol_i(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property Qsol_e_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qsol_e(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property Qa_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qa(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property QHv_EFF_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += QHv_EFF(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property QHv_RIF_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += QHv_RIF(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property QH_tr_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += QH_tr(i)
                Next
                Return somma
            End Get
        End Property

        ''' <summary>
        ''' Sums Qd_Serramenti, the same array that Qd_Opache subtracts, and not QH_tr.
        ''' </summary>
        Public ReadOnly Property QH_tr_Serramenti_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qd_Serramenti(i)
                Next
                Return somma
            End Get
        End Property

        ''' <summary>
        ''' Goes through the Default property, so the result matches Qd+Qg+Qu+Qa seasonal totals
        ''' minus QH_tr_Serramenti_Stagionale, up to rounding, because each month is first added in
        ''' Single. The Integer index is narrowed to Short, which is safe for 0 to 11.
        ''' </summary>
        Public ReadOnly Property QH_tr_Opache_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qd_Opache(i)
                Next
                Return somma
            End Get
        End Property


        Public ReadOnly Property Qu_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qu(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property Qg_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qg(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property Qd_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qd(i)
                Next
                Return somma
            End Get
        End Property

        Public ReadOnly Property Qi_Stagionale As Double
            Get
                Dim somma As Double = 0
                For i As Integer = 0 To 11
                    somma += Qi(i)
                Next
                Return somma
            End Get
        End Property

        ''' <summary>
        ''' Sets all twelve slots of every array to zero. Array.Clear raises ArgumentException if
        ''' any array has fewer than twelve slots.
        ''' </summary>
        Public Sub Azzera()
            Array.Clear(Qsol_i, 0, 12)
            Array.Clear(Qsol_e, 0, 12)
            Array.Clear(Qd, 0, 12)
            Array.Clear(Qd_Serramenti, 0, 12)
            Array.Clear(Qg, 0, 12)
            Array.Clear(Qu, 0, 12)
            Array.Clear(Qa, 0, 12)
            Array.Clear(QHv_EFF, 0, 12)
            Array.Clear(QHv_RIF, 0, 12)
            Array.Clear(Qr, 0, 12)
            Array.Clear(QH_tr, 0, 12)
            Array.Clear(QH_ht_EFF, 0, 12)
            Array.Clear(QH_ht_RIF, 0, 12)
            Array.Clear(Qi, 0, 12)
            Array.Clear(Qgn, 0, 12)
            Array.Clear(gammaH_EFF, 0, 12)
            Array.Clear(gammaH_RIF, 0, 12)
            Array.Clear(etaH_gn_EFF, 0, 12)
            Array.Clear(etaH_gn_RIF, 0, 12)
            Array.Clear(QH_nd, 0, 12)
        End Sub

        ''' <summary>
        ''' Expects the reader to be positioned already on the first value element. It neither skips
        ''' a wrapper start tag nor consumes an end tag, so afterwards the reader rests on the first
        ''' element it did not recognise.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As Xml.XmlReader)
            ' Any error, such as an element with non-text content or a value too large for Single,
            ' skips only the failing statement. The affected slot keeps its earlier value and the
            ' loop carries on.
            On Error Resume Next

            ' Each pass compares the current element name with the tags of month i in a fixed
            ' sequence. ReadElementString moves the reader to the next element, so the following
            ' check sees that element. A missing tag is simply passed over. An element out of this
            ' sequence is never consumed, and it blocks every element after it.
            For i As Integer = 0 To 11
                ' Names are compared for exact equality, so Qsol_i1 and Qsol_i11 never match each
                ' other.
                If reader.Name = "Qsol_i" & i Then
                    ' Val reads the leading number with a period as decimal separator whatever the
                    ' culture, and ignores the leading space that Str writes. The Double result is
                    ' narrowed to Single.
                    Qsol_i(i) = Val(reader.ReadElementString("Qsol_i" & i))
                End If
                If reader.Name = "Qsol_e" & i Then
                    Qsol_e(i) = Val(reader.ReadElementString("Qsol_e" & i))
                End If
                If reader.Name = "Qd" & i Then
                    Qd(i) = Val(reader.ReadElementString("Qd" & i))
                End If
                ' Qd_s is the tag for the Serramenti array, matching what WriteXml emits.
                If reader.Name = "Qd_s" & i Then
                    Qd_Serramenti(i) = Val(reader.ReadElementString("Qd_s" & i))
                End If
                If reader.Name = "Qg" & i Then
                    Qg(i) = Val(reader.ReadElementString("Qg" & i))
                End If
                If reader.Name = "Qu" & i Then
                    Qu(i) = Val(reader.ReadElementString("Qu" & i))
                End If
                If reader.Name = "Qa" & i Then
                    Qa(i) = Val(reader.ReadElementString("Qa" & i))
                End If
                ' The unsuffixed Qhv tag fills the RIF array, and QHv_EFF fills the EFF array.
                If reader.Name = "Qhv" & i Then
                    QHv_RIF(i) = Val(reader.ReadElementString("Qhv" & i))
                End If
                If reader.Name = "QHv_EFF" & i Then
                    QHv_EFF(i) = Val(reader.ReadElementString("QHv_EFF" & i))
                End If
                If reader.Name = "Qr" & i Then
                    Qr(i) = Val(reader.ReadElementString("Qr" & i))
                End If
                If reader.Name = "QH_tr" & i Then
                    QH_tr(i) = Val(reader.ReadElementString("QH_tr" & i))
                End If
                ' The unsuffixed QH_ht tag fills QH_ht_RIF, and QH_ht_EFF fills QH_ht_EFF.
                If reader.Name = "QH_ht" & i Then
                    QH_ht_RIF(i) = Val(reader.ReadElementString("QH_ht" & i))
                End If
                If reader.Name = "QH_ht_EFF" & i Then
                    QH_ht_EFF(i) = Val(reader.ReadElementString("QH_ht_EFF" & i))
                End If
                If reader.Name = "Qi" & i Then
                    Qi(i) = Val(reader.ReadElementString("Qi" & i))
                End If
                If reader.Name = "Qgn" & i Then
                    Qgn(i) = Val(reader.ReadElementString("Qgn" & i))
                End If
                ' The unsuffixed gammaH and etaH_gn tags fill the RIF arrays, and the _EFF tags
                ' fill the EFF arrays.
                If reader.Name = "gammaH" & i Then
                    gammaH_RIF(i) = Val(reader.ReadElementString("gammaH" & i))
                End If
                If reader.Name = "gammaH_EFF" & i Then
                    gammaH_EFF(i) = Val(reader.ReadElementString("gammaH_EFF" & i))
                End If
                If reader.Name = "etaH_gn" & i Then
                    etaH_gn_RIF(i) = Val(reader.ReadElementString("etaH_gn" & i))
                End If
                If reader.Name = "etaH_gn_EFF" & i Then
                    etaH_gn_EFF(i) = Val(reader.ReadElementString("etaH_gn_EFF" & i))
                End If
                If reader.Name = "QH_nd" & i Then
                    QH_nd(i) = Val(reader.ReadElementString("QH_nd" & i))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes each month in the order ReadXml checks, so the output reads back in one pass. A
        ''' write error reaches the caller.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As Xml.XmlWriter)

            ' Zero values are not written, so a month whose values are all zero produces no
            ' elements. After a read, such a slot is zero only if it was already zero.
            For i As Integer = 0 To 11
                If Qsol_i(i) <> 0 Then
                    ' Str formats with a period decimal separator and a leading space for
                    ' non-negative numbers. For example, Qsol_i(2) = 1.5 becomes an element named
                    ' Qsol_i2 with text " 1.5", and Val reads that back as 1.5.
                    writer.WriteElementString("Qsol_i" & i, Str(Qsol_i(i)))
                End If
                If Qsol_e(i) <> 0 Then
                    writer.WriteElementString("Qsol_e" & i, Str(Qsol_e(i)))
                End If
                If Qd(i) <> 0 Then
                    writer.WriteElementString("Qd" & i, Str(Qd(i)))
                End If
                If Qd_Serramenti(i) <> 0 Then
                    writer.WriteElementString("Qd_s" & i, Str(Qd_Serramenti(i)))
                End If
                If Qg(i) <> 0 Then
                    writer.WriteElementString("Qg" & i, Str(Qg(i)))
                End If
                If Qu(i) <> 0 Then
                    writer.WriteElementString("Qu" & i, Str(Qu(i)))
                End If
                If Qa(i) <> 0 Then
                    writer.WriteElementString("Qa" & i, Str(Qa(i)))
                End If
                ' The RIF value goes under the unsuffixed Qhv tag, which is the pairing ReadXml
                ' expects.
                If QHv_RIF(i) <> 0 Then
                    writer.WriteElementString("Qhv" & i, Str(QHv_RIF(i)))
                End If
                If QHv_EFF(i) <> 0 Then
                    writer.WriteElementString("QHv_EFF" & i, Str(QHv_EFF(i)))
                End If
                If Qr(i) <> 0 Then
                    writer.WriteElementString("Qr" & i, Str(Qr(i)))
                End If
                If QH_tr(i) <> 0 Then
                    writer.WriteElementString("QH_tr" & i, Str(QH_tr(i)))
                End If
                ' QH_ht_RIF is written under the bare QH_ht tag, and QH_ht_EFF under its suffixed
                ' tag.
                If QH_ht_RIF(i) <> 0 Then
                    writer.WriteElementString("QH_ht" & i, Str(QH_ht_RIF(i)))
                End If
                If QH_ht_EFF(i) <> 0 Then
                    writer.WriteElementString("QH_ht_EFF" & i, Str(QH_ht_EFF(i)))
                End If
                If Qi(i) <> 0 Then
                    writer.WriteElementString("Qi" & i, Str(Qi(i)))
                End If
                If Qgn(i) <> 0 Then
                    writer.WriteElementString("Qgn" & i, Str(Qgn(i)))
                End If
                ' As with Qhv and QH_ht, gammaH and etaH_gn without a suffix carry the RIF arrays.
                If gammaH_RIF(i) <> 0 Then
                    writer.WriteElementString("gammaH" & i, Str(gammaH_RIF(i)))
                End If
                If gammaH_EFF(i) <> 0 Then
                    writer.WriteElementString("gammaH_EFF" & i, Str(gammaH_EFF(i)))
                End If
                If etaH_gn_RIF(i) <> 0 Then
                    writer.WriteElementString("etaH_gn" & i, Str(etaH_gn_RIF(i)))
                End If
                If etaH_gn_EFF(i) <> 0 Then
                    writer.WriteElementString("etaH_gn_EFF" & i, Str(etaH_gn_EFF(i)))
                End If
                ' QH_nd is written last in each month, matching the final check in ReadXml before
                ' the loop moves to the next month.
                If QH_nd(i) <> 0 Then
                    writer.WriteElementString("QH_nd" & i, Str(QH_nd(i)))
                End If
            Next

        End Sub

    End Class

End Namespace
