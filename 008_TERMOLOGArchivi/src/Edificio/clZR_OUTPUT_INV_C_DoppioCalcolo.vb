' Holds one set of monthly results, as twenty-one arrays of twelve Single values, one entry per
' month at indexes 0 to 11. Each read-only property adds one array's twelve months into a seasonal
' Double total. Azzera puts every month of every array back to zero. WriteXml and ReadXml store
' the arrays as one element per non-zero month, named by field and month index, in a fixed order.
' ReadXml only fills in the elements it finds, so clearing the arrays first with Azzera makes a
' write-then-read round trip give back the same values, zeros included.
Option Explicit On
Imports TERMOLOG.Strumenti.ZITAR
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Namespace Edificio
''' <summary>
''' With XmlSerializer, each array marked XmlElement is written flat as a run of repeated
''' short-named elements (o1, o2, ...). That naming is separate from the per-month names that
''' ReadXml and WriteXml use.
''' </summary>
<Serializable()> _
<System.Xml.Serialization.XmlRoot("ZR_ID_C_Out")> _
    Public Class clZR_OUTPUT_INV_C_DoppioCalcolo

    ''' <summary>
    ''' Declaring (11) gives each array twelve slots, indexes 0 through 11. Azzera, the seasonal
    ''' sums and both XML loops all depend on that length.
    ''' </summary>
    <XmlElement("o1")> Public Qsol_i(11) As Single
    <XmlElement("o2")> Public Qsol_e(11) As Single
    <XmlElement("o3")> Public Qd(11) As Single
    <XmlElement("o4")> Public Qg(11) As Single
    <XmlElement("o5")> Public Qu(11) As Single
    <XmlElement("o6")> Public Qa(11) As Single
    <XmlElement("o7")> Public QCv_EFF(11) As Single
    <XmlElement("o8")> Public QCv_RIF(11) As Single
    <XmlElement("o9")> Public Qr(11) As Single
    <XmlElement("o10")> Public QC_tr(11) As Single
    <XmlElement("o11")> Public QC_ht_EFF(11) As Single
    <XmlElement("o12")> Public QC_ht_RIF(11) As Single
    <XmlElement("o13")> Public Qi(11) As Single
    <XmlElement("o14")> Public Qgn(11) As Single
    <XmlElement("o15")> Public gammaC_EFF(11) As Single
    <XmlElement("o16")> Public gammaC_RIF(11) As Single
    <XmlElement("o17")> Public etaC_ls_EFF(11) As Single
    <XmlElement("o18")> Public etaC_ls_RIF(11) As Single
    <XmlElement("o19")> Public QprimoC_nd_2012(11) As Single
    <XmlElement("o20")> Public QC_nd(11) As Single
    <XmlElement("o21")> Public QC_e_out(11) As Single


    ''' <summary>
    ''' Adds the twelve monthly Single values into a Double. For example, Qg = 1.5 in every month
    ''' returns 18. The total is worked out again on each read and is never stored.
    ''' </summary>
    Public ReadOnly Property Qg_Stagionale As Double
        Get
            Dim mese As Integer
            Qg_Stagionale = 0
            For mese = 0 To 11
                Qg_Stagionale = Qg_Stagionale + Qg(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property Qd_Stagionale As Double
        Get
            Dim mese As Integer
            Qd_Stagionale = 0
            For mese = 0 To 11
                Qd_Stagionale = Qd_Stagionale + Qd(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property Qu_Stagionale As Double
        Get
            Dim mese As Integer
            Qu_Stagionale = 0
            For mese = 0 To 11
                Qu_Stagionale = Qu_Stagionale + Qu(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property Qsol_e_Stagionale As Double
        Get
            Dim mese As Integer
            Qsol_e_Stagionale = 0
            For mese = 0 To 11
                Qsol_e_Stagionale = Qsol_e_Stagionale + Qsol_e(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property Qsol_i_Stagionale As Double
        Get
            Dim mese As Integer
            Qsol_i_Stagionale = 0
            For mese = 0 To 11
                Qsol_i_Stagionale = Qsol_i_Stagionale + Qsol_i(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property Qa_Stagionale As Double
        Get
            Dim mese As Integer
            Qa_Stagionale = 0
            For mese = 0 To 11
                Qa_Stagionale = Qa_Stagionale + Qa(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property Qr_Stagionale As Double
        Get
            Dim mese As Integer
            Qr_Stagionale = 0
            For mese = 0 To 11
                Qr_Stagionale = Qr_Stagionale + Qr(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property Qi_Stagionale As Double
        Get
            Dim mese As Integer
            Qi_Stagionale = 0
            For mese = 0 To 11
                Qi_Stagionale = Qi_Stagionale + Qi(mese)
            Next mese
        End Get
    End Property


    ''' <summary>
    ''' Same twelve-month sum, taken over QC_e_out.
    ''' </summary>
    Public ReadOnly Property QC_e_out_Stagionale As Double
        Get
            Dim mese As Integer
            QC_e_out_Stagionale = 0
            For mese = 0 To 11
                QC_e_out_Stagionale = QC_e_out_Stagionale + QC_e_out(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property QC_nd_Stagionale As Double
        Get
            Dim mese As Integer
            QC_nd_Stagionale = 0
            For mese = 0 To 11
                QC_nd_Stagionale = QC_nd_Stagionale + QC_nd(mese)
            Next mese
        End Get
    End Property
    ''' <summary>
    ''' The EFF and RIF arrays have separate totals, so each one is summed on its own here and in
    ''' the next property.
    ''' </summary>
    Public ReadOnly Property QC_ht_EFF_Stagionale As Double
        Get
            Dim mese As Integer
            QC_ht_EFF_Stagionale = 0
            For mese = 0 To 11
                QC_ht_EFF_Stagionale = QC_ht_EFF_Stagionale + QC_ht_EFF(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property QC_ht_RIF_Stagionale As Double
        Get
            Dim mese As Integer
            QC_ht_RIF_Stagionale = 0
            For mese = 0 To 11
                QC_ht_RIF_Stagionale = QC_ht_RIF_Stagionale + QC_ht_RIF(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property QCv_EFF_Stagionale As Double
        Get
            Dim mese As Integer
            QCv_EFF_Stagionale = 0
            For mese = 0 To 11
                QCv_EFF_Stagionale = QCv_EFF_Stagionale + QCv_EFF(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property QCv_RIF_Stagionale As Double
        Get
            Dim mese As Integer
            QCv_RIF_Stagionale = 0
            For mese = 0 To 11
                QCv_RIF_Stagionale = QCv_RIF_Stagionale + QCv_RIF(mese)
            Next mese
        End Get
    End Property

    Public ReadOnly Property QC_tr_Stagionale As Double
        Get
            Dim mese As Integer
            QC_tr_Stagionale = 0
            For mese = 0 To 11
                QC_tr_Stagionale = QC_tr_Stagionale + QC_tr(mese)
            Next mese
        End Get
    End Property

    ''' <summary>
    ''' Last of the seasonal totals; it sums Qgn in the same way as the others.
    ''' </summary>
    Public ReadOnly Property Qgn_Stagionale As Double
        Get
            Dim mese As Integer
            Qgn_Stagionale = 0
            For mese = 0 To 11
                Qgn_Stagionale = Qgn_Stagionale + Qgn(mese)
            Next mese
        End Get
    End Property


    ''' <summary>
    ''' Sets all twelve months of every one of the twenty-one arrays to zero. Call it before ReadXml
    ''' when a zero is meant for every month the XML leaves out.
    ''' </summary>
    Public Sub Azzera()

        ' Array.Clear with start 0 and length 12 covers the whole array, since each one holds
        ' exactly twelve entries.
        System.Array.Clear(Qsol_i, 0, 12)
        System.Array.Clear(Qsol_e, 0, 12)
        System.Array.Clear(Qd, 0, 12)
        System.Array.Clear(Qg, 0, 12)
        System.Array.Clear(Qu, 0, 12)
        System.Array.Clear(Qa, 0, 12)
        System.Array.Clear(QCv_EFF, 0, 12)
        System.Array.Clear(QCv_RIF, 0, 12)
        System.Array.Clear(Qr, 0, 12)
        System.Array.Clear(QC_tr, 0, 12)
        System.Array.Clear(QC_ht_EFF, 0, 12)
        System.Array.Clear(QC_ht_RIF, 0, 12)
        System.Array.Clear(Qi, 0, 12)
        System.Array.Clear(Qgn, 0, 12)
        System.Array.Clear(gammaC_EFF, 0, 12)
        System.Array.Clear(gammaC_RIF, 0, 12)
        System.Array.Clear(etaC_ls_EFF, 0, 12)
        System.Array.Clear(etaC_ls_RIF, 0, 12)
        System.Array.Clear(QprimoC_nd_2012, 0, 12)
        System.Array.Clear(QC_nd, 0, 12)
        System.Array.Clear(QC_e_out, 0, 12)

    End Sub

    ''' <summary>
    ''' The reader must already sit on the first month element. Each match consumes that element
    ''' with ReadElementString and moves the reader on, so a later check in the same pass or month
    ''' sees the next node. Elements are only picked up when they come in the same field-and-month
    ''' order that WriteXml uses. An array whose element is absent or out of order keeps the value
    ''' it had before the call.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)

        'Continua nonostante errori in caso di file danneggiati
        On Error Resume Next

        Dim mese As Integer
        ' The order of the checks inside this loop matches the order of the writes in WriteXml.
        ' For example, for month 0, Qd0 can only be read after any Qsol_i0 and Qsol_e0 have been
        ' consumed.
        For mese = 0 To 11
            ' Val reads the number with a period as the decimal separator and skips the leading
            ' space that Str writes. Text that is not numeric gives 0, and the Double result is
            ' narrowed to Single.
            If reader.Name = "Qsol_i" & mese Then Qsol_i(mese) = Val(reader.ReadElementString("Qsol_i" & mese))
            If reader.Name = "Qsol_e" & mese Then Qsol_e(mese) = Val(reader.ReadElementString("Qsol_e" & mese))
            If reader.Name = "Qd" & mese Then Qd(mese) = Val(reader.ReadElementString("Qd" & mese))
            If reader.Name = "Qg" & mese Then Qg(mese) = Val(reader.ReadElementString("Qg" & mese))
            If reader.Name = "Qu" & mese Then Qu(mese) = Val(reader.ReadElementString("Qu" & mese))
            If reader.Name = "Qa" & mese Then Qa(mese) = Val(reader.ReadElementString("Qa" & mese))
            ' The element name "Qcv" goes into QCv_RIF, not into a field named after it. QC_ht,
            ' gammaC, etaC_ls and QprimoC_nd are read into their RIF or _2012 fields in the same
            ' way.
            If reader.Name = "Qcv" & mese Then QCv_RIF(mese) = Val(reader.ReadElementString("Qcv" & mese))
            If reader.Name = "QCv_EFF" & mese Then QCv_EFF(mese) = Val(reader.ReadElementString("QCv_EFF" & mese))
            If reader.Name = "Qr" & mese Then Qr(mese) = Val(reader.ReadElementString("Qr" & mese))
            If reader.Name = "QC_tr" & mese Then QC_tr(mese) = Val(reader.ReadElementString("QC_tr" & mese))
            If reader.Name = "QC_ht" & mese Then QC_ht_RIF(mese) = Val(reader.ReadElementString("QC_ht" & mese))
            If reader.Name = "QC_ht_EFF" & mese Then QC_ht_EFF(mese) = Val(reader.ReadElementString("QC_ht_EFF" & mese))
            If reader.Name = "Qi" & mese Then Qi(mese) = Val(reader.ReadElementString("Qi" & mese))
            If reader.Name = "Qgn" & mese Then Qgn(mese) = Val(reader.ReadElementString("Qgn" & mese))
            ' Because the element name is tested in full, "gammaC0" and "gammaC_EFF0" cannot be
            ' mistaken for each other.
            If reader.Name = "gammaC" & mese Then gammaC_RIF(mese) = Val(reader.ReadElementString("gammaC" & mese))
            If reader.Name = "gammaC_EFF" & mese Then gammaC_EFF(mese) = Val(reader.ReadElementString("gammaC_EFF" & mese))
            If reader.Name = "etaC_ls" & mese Then etaC_ls_RIF(mese) = Val(reader.ReadElementString("etaC_ls" & mese))
            If reader.Name = "etaC_ls_EFF" & mese Then etaC_ls_EFF(mese) = Val(reader.ReadElementString("etaC_ls_EFF" & mese))
            If reader.Name = "QprimoC_nd" & mese Then QprimoC_nd_2012(mese) = Val(reader.ReadElementString("QprimoC_nd" & mese))
            If reader.Name = "QC_nd" & mese Then QC_nd(mese) = Val(reader.ReadElementString("QC_nd" & mese))
            If reader.Name = "QC_e_out" & mese Then QC_e_out(mese) = Val(reader.ReadElementString("QC_e_out" & mese))
        Next mese

    End Sub
    ''' <summary>
    ''' Writes each month index 0 to 11 in turn, and for each month the fields in a fixed order that
    ''' ReadXml expects to find again. A value of exactly zero is left out, so an array that is all
    ''' zero writes no elements.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter)

        'Gli errori di scrittura vengono propagati al chiamante
        On Error GoTo 0

        Dim mese As Integer
        For mese = 0 To 11
            ' Str formats with a period as the decimal separator whatever the current culture, and
            ' puts a leading space before positive numbers. Val in ReadXml accepts both.
            If Qsol_i(mese) <> 0 Then writer.WriteElementString("Qsol_i" & mese, Str$(Qsol_i(mese)))
            If Qsol_e(mese) <> 0 Then writer.WriteElementString("Qsol_e" & mese, Str(Qsol_e(mese)))
            If Qd(mese) <> 0 Then writer.WriteElementString("Qd" & mese, Str(Qd(mese)))
            If Qg(mese) <> 0 Then writer.WriteElementString("Qg" & mese, Str(Qg(mese)))
            If Qu(mese) <> 0 Then writer.WriteElementString("Qu" & mese, Str(Qu(mese)))
            If Qa(mese) <> 0 Then writer.WriteElementString("Qa" & mese, Str(Qa(mese)))
            ' QCv_RIF is written under the older name "Qcv". The names in this method have to stay
            ' in step with those in ReadXml, or the values will not be found on reading.
            If QCv_RIF(mese) <> 0 Then writer.WriteElementString("Qcv" & mese, Str(QCv_RIF(mese)))
            If QCv_EFF(mese) <> 0 Then writer.WriteElementString("QCv_EFF" & mese, Str(QCv_EFF(mese)))
            If Qr(mese) <> 0 Then writer.WriteElementString("Qr" & mese, Str(Qr(mese)))
            If QC_tr(mese) <> 0 Then writer.WriteElementString("QC_tr" & mese, Str(QC_tr(mese)))
            If QC_ht_RIF(mese) <> 0 Then writer.WriteElementString("QC_ht" & mese, Str(QC_ht_RIF(mese)))
            If QC_ht_EFF(mese) <> 0 Then writer.WriteElementString("QC_ht_EFF" & mese, Str(QC_ht_EFF(mese)))
            If Qi(mese) <> 0 Then writer.WriteElementString("Qi" & mese, Str(Qi(mese)))
            If Qgn(mese) <> 0 Then writer.WriteElementString("Qgn" & mese, Str(Qgn(mese)))
            If gammaC_RIF(mese) <> 0 Then writer.WriteElementString("gammaC" & mese, Str(gammaC_RIF(mese)))
            If gammaC_EFF(mese) <> 0 Then writer.WriteElementString("gammaC_EFF" & mese, Str(gammaC_EFF(mese)))
            If etaC_ls_RIF(mese) <> 0 Then writer.WriteElementString("etaC_ls" & mese, Str(etaC_ls_RIF(mese)))
            If etaC_ls_EFF(mese) <> 0 Then writer.WriteElementString("etaC_ls_EFF" & mese, Str(etaC_ls_EFF(mese)))
            If QprimoC_nd_2012(mese) <> 0 Then writer.WriteElementString("QprimoC_nd" & mese, Str(QprimoC_nd_2012(mese)))
            If QC_nd(mese) <> 0 Then writer.WriteElementString("QC_nd" & mese, Str(QC_nd(mese)))
            ' QC_e_out is the last element written for each month. ReadXml checks it last as well,
            ' before moving to the next month.
            If QC_e_out(mese) <> 0 Then writer.WriteElementString("QC_e_out" & mese, Str(QC_e_out(mese)))
        Next mese

    End Sub

End Class
End Namespace
