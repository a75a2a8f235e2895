' Holds calculation results as plain public fields, mostly twelve-slot monthly arrays indexed 0 to
' 11, and saves them to and restores them from XML through IXmlSerializable. clOUTPUT_INV_H owns
' two clOUTPUT_INV_H_DoppioCalcolo instances and writes them inside its own element, while the two
' DoppioCalcolo classes write bare month-suffixed elements with no wrapper of their own. Each
' WriteXml omits numeric fields equal to zero, and each ReadXml matches elements only in the order
' WriteXml emits them, leaving any field whose element is absent unchanged, so an object is reset
' with Azzero or Azzera before being read into. Seasonal totals are derived on demand by summing
' the twelve months and flooring the result at zero.
Imports System.Xml.Serialization
''' <summary>
''' Building-level scalar coefficients, a keyed set of clSole objects and two monthly arrays,
''' serialized under one clOUTPUT_INV element.
''' </summary>
Public Class clOUTPUT_INV
    Implements IXmlSerializable

    Public HTiu_sc As Double 'PareteInvolucroUtile
    Public HTia_sc As Double 'PareteInvolucroAggettante

    Public Hg_sc As Double  'COEFFICIENTE DI SCAMBIO MEDIO PER IL TERRENO PARETE INVOLUCRO Hg
    Public Cm_sc_J_K As Double 'Capacita termica dell'edificio - Cm
    Public Sole_MediaAnnuale_PianoOrizzontale_ROMA As Double

    ''' <summary>
    ''' WriteXml emits one dct_Sole_per_beta_gamma element per entry, and ReadXml keeps only the
    ''' first value seen for a repeated key.
    ''' </summary>
    Public dct_Sole_per_beta_gamma As New Dictionary(Of String, Archivi.Solare.clSole)

    Public Theta_sky(11) As Double
    Public Delta_theta_er(11) As Double

    ''' <summary>
    ''' Brings every field back to the state ReadXml expects to start from; Array.Clear with length
    ''' 12 covers indexes 0 to 11 of the monthly arrays.
    ''' </summary>
    Public Sub Azzero()
        HTiu_sc = 0
        HTia_sc = 0
        Hg_sc = 0
        Cm_sc_J_K = 0
        Sole_MediaAnnuale_PianoOrizzontale_ROMA = 0
        dct_Sole_per_beta_gamma.Clear()
        Array.Clear(Theta_sky, 0, 12)
        Array.Clear(Delta_theta_er, 0, 12)
    End Sub
#Region "XML"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        ' An exception in any statement is swallowed and execution continues with the next
        ' statement, so a malformed value leaves that field as it was and reading carries on.
        On Error Resume Next
        ' The outer element is consumed only if the reader is on it, so the method also works when
        ' the caller has already stepped inside it.
        If reader.Name = "clOUTPUT_INV" Then reader.ReadStartElement("clOUTPUT_INV")

        ' Each scalar is read only when the reader is positioned on its element, and the XML names
        ' differ from the field names (HTiu_Edificio for HTiu_sc), so they must stay in step with
        ' WriteXml. Val parses the text written by Str, e.g. " 12.5" gives 12.5.
        If reader.Name = "HTiu_Edificio" Then HTiu_sc = Val(reader.ReadElementString("HTiu_Edificio"))
        If reader.Name = "HTia_Edificio" Then HTia_sc = Val(reader.ReadElementString("HTia_Edificio"))
        If reader.Name = "Hg_Edificio" Then Hg_sc = Val(reader.ReadElementString("Hg_Edificio"))
        If reader.Name = "Cm_Edificio_J_K" Then Cm_sc_J_K = Val(reader.ReadElementString("Cm_Edificio_J_K"))
        If reader.Name = "Sole_MediaAnnuale_PianoOrizzontale" Then Sole_MediaAnnuale_PianoOrizzontale_ROMA = Val(reader.ReadElementString("Sole_MediaAnnuale_PianoOrizzontale"))

        ' A new dictionary replaces the old one, so no entry from before the read survives.
        dct_Sole_per_beta_gamma = New Dictionary(Of String, Archivi.Solare.clSole)
        ' Each entry sits in its own wrapper element, so the outer loop runs once per entry; the
        ' inner loop also accepts several Key/Sole pairs inside one wrapper.
        Do While reader.Name = "dct_Sole_per_beta_gamma"
            reader.ReadStartElement("dct_Sole_per_beta_gamma")
            Do While reader.Name = "Key"
                Dim key As String = ""
                If reader.Name = "Key" Then key = reader.ReadElementString("Key")
                ' If no Sole element follows the key, this fresh clSole(0) is stored as the value.
                Dim Val_clSole As New Archivi.Solare.clSole(0)
                If reader.Name = "Sole" Then Val_clSole.ReadXml(reader)
                ' On a repeated key the first value is kept and later ones are dropped.
                If dct_Sole_per_beta_gamma.ContainsKey(key) = False Then
                    dct_Sole_per_beta_gamma.Add(key, Val_clSole)
                End If
            Loop
            reader.ReadEndElement()

        Loop

        ' Both the short names written by WriteXml (tsk0 to tsk11, der0 to der11) and the longer
        ' Theta_sky and Delta_theta_er names are accepted; within each month the Theta_sky element
        ' is expected before the Delta_theta_er one, matching the write order.
        For i = 0 To 11
            If reader.Name = "tsk" & i Or reader.Name = "Theta_sky" & i Then Theta_sky(i) = Val(reader.ReadElementString())
            If reader.Name = "der" & i Or reader.Name = "Delta_theta_er" & i Then Delta_theta_er(i) = Val(reader.ReadElementString())
        Next

        If reader.Name = "clOUTPUT_INV" Then reader.ReadEndElement()


    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        On Error Resume Next

        writer.WriteStartElement("clOUTPUT_INV")

        ' Zero values are not written; on reading, an absent element leaves the field untouched,
        ' which reproduces the zero only on a reset object. Str always uses a period as decimal
        ' separator, e.g. 0.35 is written as " .35".
        If HTiu_sc <> 0 Then writer.WriteElementString("HTiu_Edificio", Str(HTiu_sc))
        If HTia_sc <> 0 Then writer.WriteElementString("HTia_Edificio", Str(HTia_sc))
        If Hg_sc <> 0 Then writer.WriteElementString("Hg_Edificio", Str(Hg_sc))
        If Cm_sc_J_K <> 0 Then writer.WriteElementString("Cm_Edificio_J_K", Str(Cm_sc_J_K))
        If Sole_MediaAnnuale_PianoOrizzontale_ROMA <> 0 Then writer.WriteElementString("Sole_MediaAnnuale_PianoOrizzontale", Str(Sole_MediaAnnuale_PianoOrizzontale_ROMA))
        ' Dictionary entries come after the scalars and before the monthly arrays, the position
        ' ReadXml expects them in.
        For Each keyValue In dct_Sole_per_beta_gamma
            writer.WriteStartElement("dct_Sole_per_beta_gamma")
            writer.WriteElementString("Key", keyValue.Key)
            keyValue.Value.WriteXml(writer)
            writer.WriteEndElement()
        Next

        ' The month index is appended to the element name, e.g. Theta_sky(3) = -2.5 becomes an
        ' element tsk3 with text -2.5.
        For i = 0 To 11
            If Theta_sky(i) <> 0 Then writer.WriteElementString("tsk" & i, Str(Theta_sky(i)))
            If Delta_theta_er(i) <> 0 Then writer.WriteElementString("der" & i, Str(Delta_theta_er(i)))
        Next

        writer.WriteEndElement()


    End Sub
#End Region

End Class

''' <summary>
''' Two scalar results under a clOUTPUT_INV_W element, with XML names equal to the field names and
''' zeros omitted.
''' </summary>
Public Class clOUTPUT_INV_W
    Implements IXmlSerializable

    Public Qh_w_sc As Double
    Public EpW_invol As Double

    Public Sub Azzero()
        Qh_w_sc = 0
        EpW_invol = 0
    End Sub

#Region "XML"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next
        If reader.Name = "clOUTPUT_INV_W" Then reader.ReadStartElement("clOUTPUT_INV_W")

        If reader.Name = "Qh_w_sc" Then Qh_w_sc = Val(reader.ReadElementString("Qh_w_sc"))
        If reader.Name = "EpW_invol" Then EpW_invol = Val(reader.ReadElementString("EpW_invol"))

        If reader.Name = "clOUTPUT_INV_W" Then reader.ReadEndElement()


    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        On Error Resume Next

        writer.WriteStartElement("clOUTPUT_INV_W")

        If Qh_w_sc <> 0 Then writer.WriteElementString("Qh_w_sc", Str(Qh_w_sc))
        If EpW_invol <> 0 Then writer.WriteElementString("EpW_invol", Str(EpW_invol))

        writer.WriteEndElement()


    End Sub
#End Region

End Class

''' <summary>
''' Three monthly series with no element of its own: WriteXml emits only month-suffixed elements
''' (QH_ht_sc0, Qgn_H_sc0, QH_nd_sc0, QH_ht_sc1 and so on) into whatever element the caller has
''' open, and ReadXml consumes them from the caller's current position.
''' </summary>
Public Class clOUTPUT_INV_H_DoppioCalcolo
    Implements IXmlSerializable

    Public QH_ht_sc(11) As Double
    Public Qgn_H_sc(11) As Double
    Public QH_nd_sc(11) As Double

    Public Sub Azzera()
        Array.Clear(QH_ht_sc, 0, 12)
        Array.Clear(Qgn_H_sc, 0, 12)
        Array.Clear(QH_nd_sc, 0, 12)
    End Sub
    ''' <summary>
    ''' Sum of the twelve months, floored at zero: months totalling -40 yield 0, while 100 and -30
    ''' in two months with the rest zero yield 70.
    ''' </summary>
    Public ReadOnly Property Qgn_H_sc_Stagionale As Double
        Get
            Qgn_H_sc_Stagionale = 0
            For i = 0 To 11
                Qgn_H_sc_Stagionale += Qgn_H_sc(i)
            Next
            If Qgn_H_sc_Stagionale < 0 Then Qgn_H_sc_Stagionale = 0
        End Get
    End Property
    ''' <summary>
    ''' Same sum-and-floor rule as Qgn_H_sc_Stagionale.
    ''' </summary>
    Public ReadOnly Property QH_ht_sc_Stagionale As Double
        Get
            QH_ht_sc_Stagionale = 0
            For i = 0 To 11
                QH_ht_sc_Stagionale += QH_ht_sc(i)
            Next
            If QH_ht_sc_Stagionale < 0 Then QH_ht_sc_Stagionale = 0

        End Get
    End Property
    ''' <summary>
    ''' Same sum-and-floor rule, over QH_nd_sc; clOUTPUT_INV_H exposes it through its default
    ''' property.
    ''' </summary>
    Public ReadOnly Property QH_nd_sc_Stagionale As Double
        Get
            QH_nd_sc_Stagionale = 0
            For i = 0 To 11
                QH_nd_sc_Stagionale += QH_nd_sc(i)
            Next
            If QH_nd_sc_Stagionale < 0 Then QH_nd_sc_Stagionale = 0

        End Get
    End Property
#Region "XML"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next

        ' Elements are matched only in the interleaved order WriteXml produces, month by month,
        ' three series per month.
        For i = 0 To 11
            If reader.Name = "QH_ht_sc" & i Then QH_ht_sc(i) = Val(reader.ReadElementString("QH_ht_sc" & i))
            If reader.Name = "Qgn_H_sc" & i Then Qgn_H_sc(i) = Val(reader.ReadElementString("Qgn_H_sc" & i))
            If reader.Name = "QH_nd_sc" & i Then QH_nd_sc(i) = Val(reader.ReadElementString("QH_nd_sc" & i))
        Next

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        For i = 0 To 11
            If QH_ht_sc(i) <> 0 Then writer.WriteElementString("QH_ht_sc" & i, Str(QH_ht_sc(i)))
            If Qgn_H_sc(i) <> 0 Then writer.WriteElementString("Qgn_H_sc" & i, Str(Qgn_H_sc(i)))
            If QH_nd_sc(i) <> 0 Then writer.WriteElementString("QH_nd_sc" & i, Str(QH_nd_sc(i)))
        Next

    End Sub
#End Region

End Class

''' <summary>
''' Monthly arrays, two scalars and two clOUTPUT_INV_H_DoppioCalcolo result sets, all serialized
''' under one clOUTPUT_INV_H element.
''' </summary>
Public Class clOUTPUT_INV_H
    Implements IXmlSerializable

    Public HD_sc(11) As Double
    Public Hv_sc(11) As Double

    ''' <summary>
    ''' Both instances write identical element names, so in XML the two sets are told apart only by
    ''' position: risultatiHprimo first, then risultatiH.
    ''' </summary>
    Public risultatiHprimo As New clOUTPUT_INV_H_DoppioCalcolo
    Public risultatiH As New clOUTPUT_INV_H_DoppioCalcolo

    Public Epi_invol As Double
    Public Epi_invol_Limite As Double

    Public QH_nd_sc_EFF_192(11) As Double

    ''' <summary>
    ''' Stored as Single, so values parsed by Val are narrowed from Double on reading.
    ''' </summary>
    Public QHmens(11) As Single

    ''' <summary>
    ''' Also resets both nested result sets through their Azzera method.
    ''' </summary>
    Public Sub Azzero()
        Array.Clear(HD_sc, 0, 12)
        Array.Clear(Hv_sc, 0, 12)
        Me.risultatiHprimo.Azzera()
        Me.risultatiH.Azzera()
        Epi_invol = 0
        Epi_invol_Limite = 0
        Array.Clear(QH_nd_sc_EFF_192, 0, 12)
        Array.Clear(QHmens, 0, 12)
    End Sub

    ''' <summary>
    ''' Default indexed property: every value of CosaCalcolo falls into Case Else, so it always
    ''' returns the seasonal QH_nd_sc total of risultatiH, never that of risultatiHprimo.
    ''' </summary>
    Default Public ReadOnly Property Get_QH_nd_sc_Stagionale(ByVal CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO) As Double
        Get
            Select Case CosaCalcolo
                Case Else
                    Return risultatiH.QH_nd_sc_Stagionale
            End Select


        End Get

    End Property
    ''' <summary>
    ''' Twelve-month sum floored at zero, as in the DoppioCalcolo seasonal totals.
    ''' </summary>
    Public ReadOnly Property QH_nd_sc_EFF_192_Stagionale As Double
        Get
            QH_nd_sc_EFF_192_Stagionale = 0
            For i = 0 To 11
                QH_nd_sc_EFF_192_Stagionale += QH_nd_sc_EFF_192(i)
            Next
            If QH_nd_sc_EFF_192_Stagionale < 0 Then QH_nd_sc_EFF_192_Stagionale = 0
        End Get
    End Property
#Region "XML"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next
        If reader.Name = "clOUTPUT_INV_H" Then reader.ReadStartElement("clOUTPUT_INV_H")

        For i = 0 To 11
            If reader.Name = "HD_sc" & i Then HD_sc(i) = Val(reader.ReadElementString("HD_sc" & i))
            If reader.Name = "Hv_sc" & i Then Hv_sc(i) = Val(reader.ReadElementString("Hv_sc" & i))
            ' The XML name QH_nd_sc_EFF drops the _192 suffix of the field.
            If reader.Name = "QH_nd_sc_EFF" & i Then QH_nd_sc_EFF_192(i) = Val(reader.ReadElementString("QH_nd_sc_EFF" & i))
            If reader.Name = "QHmens" & i Then QHmens(i) = Val(reader.ReadElementString("QHmens" & i))
        Next

        If reader.Name = "Epi_invol" Then Epi_invol = Val(reader.ReadElementString("Epi_invol"))
        If reader.Name = "Epi_invol_Limite" Then Epi_invol_Limite = Val(reader.ReadElementString("Epi_invol_Limite"))

        ' The nested sets read straight from the current position after the two scalars, in the
        ' same order WriteXml writes them.
        risultatiHprimo.ReadXml(reader)
        risultatiH.ReadXml(reader)

        If reader.Name = "clOUTPUT_INV_H" Then reader.ReadEndElement()


    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        On Error Resume Next

        writer.WriteStartElement("clOUTPUT_INV_H")

        For i = 0 To 11
            If HD_sc(i) <> 0 Then writer.WriteElementString("HD_sc" & i, Str(HD_sc(i)))
            If Hv_sc(i) <> 0 Then writer.WriteElementString("Hv_sc" & i, Str(Hv_sc(i)))
            If QH_nd_sc_EFF_192(i) <> 0 Then writer.WriteElementString("QH_nd_sc_EFF" & i, Str(QH_nd_sc_EFF_192(i)))

            If QHmens(i) <> 0 Then writer.WriteElementString("QHmens" & i, Str(QHmens(i)))
        Next

        If Epi_invol <> 0 Then writer.WriteElementString("Epi_invol", Str(Epi_invol))
        If Epi_invol_Limite <> 0 Then writer.WriteElementString("Epi_invol_Limite", Str(Epi_invol_Limite))
        risultatiHprimo.WriteXml(writer)
        risultatiH.WriteXml(writer)

        writer.WriteEndElement()


    End Sub
#End Region

End Class

''' <summary>
''' Same layout and serialization rules as clOUTPUT_INV_H_DoppioCalcolo, applied to three other
''' monthly series.
''' </summary>
Public Class clOUTPUT_INV_C_DoppioCalcolo
    Implements IXmlSerializable

    Public QC_ht_RIF_sc(11) As Double
    Public Qgn_C_sc(11) As Double
    Public QC_nd_sc(11) As Double

    Public Sub Azzera()
        Array.Clear(QC_ht_RIF_sc, 0, 12)
        Array.Clear(Qgn_C_sc, 0, 12)
        Array.Clear(QC_nd_sc, 0, 12)
    End Sub
    ''' <summary>
    ''' Twelve-month sum floored at zero; the other two seasonal properties below follow the same
    ''' rule.
    ''' </summary>
    Public ReadOnly Property QC_ht_RIF_sc_Stagionale As Double
        Get
            QC_ht_RIF_sc_Stagionale = 0
            For i = 0 To 11
                QC_ht_RIF_sc_Stagionale += QC_ht_RIF_sc(i)
            Next
            If QC_ht_RIF_sc_Stagionale < 0 Then QC_ht_RIF_sc_Stagionale = 0
        End Get
    End Property

    Public ReadOnly Property Qgn_C_sc_Stagionale As Double
        Get
            Qgn_C_sc_Stagionale = 0
            For i = 0 To 11
                Qgn_C_sc_Stagionale += Qgn_C_sc(i)
            Next
            If Qgn_C_sc_Stagionale < 0 Then Qgn_C_sc_Stagionale = 0
        End Get
    End Property
    Public ReadOnly Property QC_nd_sc_Stagionale As Double
        Get
            QC_nd_sc_Stagionale = 0
            For i = 0 To 11
                QC_nd_sc_Stagionale += QC_nd_sc(i)
            Next
            If QC_nd_sc_Stagionale < 0 Then QC_nd_sc_Stagionale = 0
        End Get
    End Property
#Region "XML"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next

        For i = 0 To 11
            ' QC_ht_RIF_sc is stored under the element name QC_ht_sc, the same name WriteXml uses,
            ' so the two stay compatible.
            If reader.Name = "QC_ht_sc" & i Then QC_ht_RIF_sc(i) = Val(reader.ReadElementString("QC_ht_sc" & i))
            If reader.Name = "Qgn_C_sc" & i Then Qgn_C_sc(i) = Val(reader.ReadElementString("Qgn_C_sc" & i))
            If reader.Name = "QC_nd_sc" & i Then QC_nd_sc(i) = Val(reader.ReadElementString("QC_nd_sc" & i))
        Next

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        For i = 0 To 11
            If QC_ht_RIF_sc(i) <> 0 Then writer.WriteElementString("QC_ht_sc" & i, Str(QC_ht_RIF_sc(i)))
            If Qgn_C_sc(i) <> 0 Then writer.WriteElementString("Qgn_C_sc" & i, Str(Qgn_C_sc(i)))
            If QC_nd_sc(i) <> 0 Then writer.WriteElementString("QC_nd_sc" & i, Str(QC_nd_sc(i)))
        Next

    End Sub
#End Region

End Class

''' <summary>
''' Twelve monthly x_k values plus two read-only properties, hwv and Roa, whose values are set in
''' code and never written to XML.
''' </summary>
Public Class clOUTPUT_INV_UmDeum
    Implements IXmlSerializable

    Public ReadOnly Property hwv As Double = 2544
    Public ReadOnly Property Roa As Double = 1.2

    Public x_k(11) As Double

    Public Sub Azzero()
        Array.Clear(x_k, 0, 12)
    End Sub
#Region "XML"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next
        If reader.Name = "clOUTPUT_INV_UmDeum" Then reader.ReadStartElement("clOUTPUT_INV_UmDeum")

        ' Elements named hwv or Roa, if present, are read past and their text discarded, since
        ' both properties are read-only; the reader then sits on the first x_k element.
        If reader.Name = "hwv" Then Val(reader.ReadElementString("hwv"))
        If reader.Name = "Roa" Then Val(reader.ReadElementString("Roa"))
        For i = 0 To 11
            If reader.Name = "x_k" & i Then x_k(i) = Val(reader.ReadElementString("x_k" & i))
        Next
        If reader.Name = "clOUTPUT_INV_UmDeum" Then reader.ReadEndElement()


    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        On Error Resume Next

        writer.WriteStartElement("clOUTPUT_INV_UmDeum")

        For i = 0 To 11
            If x_k(i) <> 0 Then writer.WriteElementString("x_k" & i, Str(x_k(i)))
        Next

        writer.WriteEndElement()


    End Sub
#End Region

End Class
