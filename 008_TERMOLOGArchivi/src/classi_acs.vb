Imports System.Xml.Serialization
''' <summary>
''' Output RFE (Output dell'emmissione per il fabisogno effettivo)
''' </summary>
''' <remarks></remarks>
<Serializable()> <XmlRoot("RFE_Out")> Public Class cl_Ramificazione_H_C_OUTPUT_Fabbisogno_Effettivo_2013
    ''' <summary>
    ''' Energia richiesta (Ql) dall'ambiente dall'emittente per coprire il Fabbisogno effettivo di energia termica mensile (VETTORE)
    ''' </summary>
    ''' <remarks></remarks>
    Public Ql_e(11) As Single
    ''' <summary>
    ''' Energia termica richiesta mensile dal generatore
    ''' </summary>
    ''' <remarks></remarks>
    Public Qrg_out(11) As Single
    ''' <summary>
    ''' Energia persa dal RG  (VETTORE)
    ''' </summary>
    ''' <remarks></remarks>
    Public Ql_rg(11) As Single
    ''' <summary>
    ''' Energia recuperata dal RG  (VETTORE)
    ''' </summary>
    ''' <remarks></remarks>
    Public Qhr(11) As Single
    ''' <summary>
    ''' somma del vettore dell'energia richiesta (Ql) dall'ambiente dall'emittente per coprire il Fabbisogno effettivo di energia termica mensile (VETTORE)
    ''' </summary>
    Public ReadOnly Property Ql_e_Stagionale() As Double
        Get
            Dim mm As Integer
            ' Months are Single but the total is Double. Twelve months of 100.5 give 1206. A NaN
            ' month makes the whole total NaN here.
            Ql_e_Stagionale = 0

            For mm = 0 To 11
                Ql_e_Stagionale += Ql_e(mm)
            Next
        End Get
    End Property
    ''' <summary>
    ''' somma del vettore dell'energia termica richiesta mensile dal generatore
    ''' </summary>
    Public ReadOnly Property Qrg_out_Stagionale() As Double
        Get
            Dim mm As Integer
            Qrg_out_Stagionale = 0

            For mm = 0 To 11
                Qrg_out_Stagionale += Qrg_out(mm)
            Next
        End Get
    End Property
    ''' <summary>
    ''' somma del vettore dell'energia persa dal RG
    ''' </summary>
    Public ReadOnly Property Ql_rg_Stagionale() As Double
        Get
            Dim mm As Integer
            Ql_rg_Stagionale = 0

            For mm = 0 To 11
                Ql_rg_Stagionale += Ql_rg(mm)
            Next
        End Get
    End Property
    ''' <summary>
    ''' somma del vettore dell'energia recuperata dal RG
    ''' </summary>
    Public ReadOnly Property Qhr_Stagionale() As Double
        Get
            Dim mm As Integer
            Qhr_Stagionale = 0

            For mm = 0 To 11
                ' Unlike Ql_e_Stagionale, Qrg_out_Stagionale and Ql_rg_Stagionale, NaN months are
                ' skipped, so a month left NaN counts as zero instead of poisoning the total.
                If Not Double.IsNaN(Qhr(mm)) Then Qhr_Stagionale += Qhr(mm)
            Next
        End Get
    End Property


    ''' <summary>
    ''' Azzero tutto 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Azzero()
        On Error Resume Next
        ' Count 12 covers indices 0 to 11, since each array is declared with upper bound 11.
        Array.Clear(Ql_e, 0, 12)
        Array.Clear(Qrg_out, 0, 12)
        Array.Clear(Ql_rg, 0, 12)
        Array.Clear(Qhr, 0, 12)

    End Sub
    ''' <summary>
    ''' carica oggetto da file XML
    ''' </summary>
    ''' <param name="reader"></param>
    ''' <remarks></remarks>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' With errors ignored, a failed step moves on to the next statement: months read so far
        ' keep their new values and the rest keep what they held.
        On Error Resume Next
        'VERIFICA POSIZIONE FILE XML CORRETTA'
        If reader.Name <> "cl_Ramificazione_H_OUTPUT_Fabbisogno_Effettivo_H" Then Exit Sub
        'recupero vettori'
        reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_Fabbisogno_Effettivo_H")
        Dim im As Integer
        ' One pass, month by month. Within each month the checks run in the same order WriteXml
        ' writes the elements, and each ReadElementString moves the reader to the next sibling.
        ' The checks must therefore keep the writer's order, or later elements are never matched.
        ' Absent elements leave their slots untouched, so stale values survive unless Azzero runs
        ' first.
        For im = 0 To 11

            If reader.Name = "Ql_e" & CStr(im) Then
                ' Val always reads "." as the decimal point, whatever the culture, and skips the
                ' leading space that Str adds: " 12.5" gives 12.5.
                Ql_e(im) = Val(reader.ReadElementString(reader.Name))

            End If
            If reader.Name = "Qrg_out" & CStr(im) Then
                Qrg_out(im) = Val(reader.ReadElementString(reader.Name))

            End If
            If reader.Name = "Ql_rg" & CStr(im) Then
                Ql_rg(im) = Val(reader.ReadElementString(reader.Name))

            End If
            If reader.Name = "Qhr" & CStr(im) Then
                Qhr(im) = Val(reader.ReadElementString(reader.Name))

            End If

        Next



        ' The closing tag is consumed only when the reader stands on it. Otherwise the reader is
        ' left where the loop stopped.
        If reader.Name = "cl_Ramificazione_H_OUTPUT_Fabbisogno_Effettivo_H" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

    End Sub
    ''' <summary>
    ''' scrive oggetto in un file XML
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <remarks></remarks>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        ' This element name must match the literal ReadXml checks. It is not the XmlRoot name.
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_Fabbisogno_Effettivo_H")
        Dim im As Integer
        ' Element names are the field name plus the month index 0 to 11, e.g. "Ql_e0" to "Ql_e11".
        ' Matching is exact, so "Ql_e1" and "Ql_e11" stay distinct.
        For im = 0 To 11
            ' Zero months are not written, so a zero survives a round trip only if the array
            ' already holds zero before ReadXml.
            If Ql_e(im) <> 0 Then writer.WriteElementString("Ql_e" & CStr(im).ToString, Str(Ql_e(im)))
            If Qrg_out(im) <> 0 Then writer.WriteElementString("Qrg_out" & CStr(im).ToString, Str(Qrg_out(im)))
            If Ql_rg(im) <> 0 Then writer.WriteElementString("Ql_rg" & CStr(im).ToString, Str(Ql_rg(im)))
            If Qhr(im) <> 0 Then writer.WriteElementString("Qhr" & CStr(im).ToString, Str(Qhr(im)))

        Next
        writer.WriteEndElement()
    End Sub

End Class

''' <summary>
''' Output Distribuzione Idronica (RGI Output criteri generali sistemi impiantistici)
''' </summary>
''' <remarks></remarks>
<Serializable()> <XmlRoot("RDI_Out")> Public Class cl_Ramificazione_H_C_OUTPUT_DistribuzioneIdronica_2013
    Public FC_aux_d_tr(11) As Single
    Public FC_aux_d_sc(11) As Single
    Public FV_tr(11) As Single
    Public FV_sc(11) As Single
    Public Ql_d_sc(11) As Single
    Public Ql_d_tr(11) As Single
    Public Qaux_d_tr(11) As Single
    Public Qaux_d_sc(11) As Single
    Public Qlrh_d_sc(11) As Single
    Public Qlrh_d_tr(11) As Single
    Public Qaux_lrh_d_sc(11) As Single
    Public Qaux_lrh_d_tr(11) As Single
    ''' <summary>
    ''' energia fornita dalla dist. agli ambienti (media montante+valle) (VETTORE)
    ''' </summary>
    ''' <remarks></remarks>
    Public Qd_in_sc(11) As Single
    Public Qd_in_tr(11) As Single

    Public T_f_av_tr(11) As Single
    Public T_r_av_tr(11) As Single
    ''' <summary>
    ''' Temperatura di mandata media tronco** a valle  (media montante+valle)
    ''' </summary>
    ''' <remarks></remarks>
    Public T_av_sc_valle(11) As Single
    Public T_av_sc_monte(11) As Single
    Public T_av_tr(11) As Single
    Public M_av_sc_valle(11) As Single
    Public M_av_sc_monte(11) As Single
    Public M_av_tr(11) As Single


    ''' <summary>
    ''' somma del vettore Energia fornita dalla dist. interni alle diramazioni agli ambienti (media montante+valle)
    ''' </summary>
    Public ReadOnly Property Qd_in_sc_Stagionale() As Double
        Get
            Dim mm As Integer
            ' NaN months are skipped, so they add nothing to the seasonal total.
            Qd_in_sc_Stagionale = 0

            For mm = 0 To 11
                If Not Double.IsNaN(Qd_in_sc(mm)) Then Qd_in_sc_Stagionale += Qd_in_sc(mm)
            Next
        End Get
    End Property

    ''' <summary>
    ''' Azzero tutto 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Azzero()
        On Error Resume Next

        ' Every monthly array is cleared over all 12 months, so a following ReadXml starts from
        ' zeros.
        Array.Clear(FC_aux_d_tr, 0, 12)
        Array.Clear(FC_aux_d_sc, 0, 12)
        Array.Clear(FV_tr, 0, 12)
        Array.Clear(FV_sc, 0, 12)
        Array.Clear(Ql_d_sc, 0, 12)
        Array.Clear(Ql_d_tr, 0, 12)
        Array.Clear(Qaux_d_sc, 0, 12)
        Array.Clear(Qaux_d_tr, 0, 12)
        Array.Clear(Qlrh_d_sc, 0, 12)
        Array.Clear(Qlrh_d_tr, 0, 12)
        Array.Clear(Qaux_lrh_d_sc, 0, 12)
        Array.Clear(Qaux_lrh_d_tr, 0, 12)
        Array.Clear(Qd_in_sc, 0, 12)
        Array.Clear(Qd_in_tr, 0, 12)
        Array.Clear(Qd_in_tr, 0, 12)
        Array.Clear(Qd_in_tr, 0, 12)
        Array.Clear(Qd_in_tr, 0, 12)
        Array.Clear(Qd_in_tr, 0, 12)
        Array.Clear(T_av_sc_valle, 0, 12)
        Array.Clear(T_av_sc_monte, 0, 12)
        Array.Clear(T_av_tr, 0, 12)
        Array.Clear(M_av_sc_valle, 0, 12)
        Array.Clear(M_av_sc_monte, 0, 12)
        Array.Clear(M_av_tr, 0, 12)
        Array.Clear(T_f_av_tr, 0, 12)
        Array.Clear(T_r_av_tr, 0, 12)

    End Sub

    ''' <summary>
    ''' carica oggetto da file XML
    ''' </summary>
    ''' <param name="reader"></param>
    ''' <remarks></remarks>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        'VERIFICA POSIZIONE FILE XML CORRETTA'
        If reader.Name <> "cl_Ramificazione_H_OUTPUT_Distribuzione_2013" Then Exit Sub
        ' There is no On Error here, so exceptions from the reader reach the caller. Text Val
        ' cannot parse yields 0 rather than an error.
        reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_Distribuzione_2013")
        'recupero vettori'
        Dim im As Integer
        ' The order of these checks must stay identical to the writer's order in WriteXml, for the
        ' same single-pass reason as the energy-demand class.
        For im = 0 To 11
            If reader.Name = "FC_aux_d_tr" & CStr(im) Then FC_aux_d_tr(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "FC_aux_d_sc" & CStr(im) Then FC_aux_d_sc(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "FV_tr" & CStr(im) Then FV_tr(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "FV_sc" & CStr(im) Then FV_sc(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Ql_d_sc" & CStr(im) Then Ql_d_sc(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Ql_d_tr" & CStr(im) Then Ql_d_tr(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_d_sc" & CStr(im) Then Qaux_d_sc(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_d_tr" & CStr(im) Then Qaux_d_tr(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qlrh_d_sc" & CStr(im) Then Qlrh_d_sc(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qlrh_d_tr" & CStr(im) Then Qlrh_d_tr(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_lrh_d_sc" & CStr(im) Then Qaux_lrh_d_sc(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_lrh_d_tr" & CStr(im) Then Qaux_lrh_d_tr(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_in_sc" & CStr(im) Then Qd_in_sc(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_in_tr" & CStr(im) Then Qd_in_tr(im) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "T_av_sc_valle" & CStr(im) Then T_av_sc_valle(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "T_av_sc_monte" & CStr(im) Then T_av_sc_monte(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "T_av_tr" & CStr(im) Then T_av_tr(im) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "M_av_sc_valle" & CStr(im) Then M_av_sc_valle(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "M_av_sc_monte" & CStr(im) Then M_av_sc_monte(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "M_av_tr" & CStr(im) Then M_av_tr(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "T_f_av_tr" & CStr(im) Then T_f_av_tr(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "T_r_av_tr" & CStr(im) Then T_r_av_tr(im) = Val(reader.ReadElementString(reader.Name))

        Next

        ' Unlike the energy-demand class, only the name is checked here, not the node type.
        If reader.Name = "cl_Ramificazione_H_OUTPUT_Distribuzione_2013" Then reader.ReadEndElement()

    End Sub

    ''' <summary>
    ''' scrive oggetto in un file XML
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <remarks></remarks>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_Distribuzione_2013")
        Dim im As Integer
        For im = 0 To 11
            ' Zero months are omitted. Str writes with a "." decimal point regardless of culture:
            ' Str(12.5F) is " 12.5".
            If FC_aux_d_tr(im) <> 0 Then writer.WriteElementString("FC_aux_d_tr" & CStr(im).ToString, Str(FC_aux_d_tr(im)))
            If FC_aux_d_sc(im) <> 0 Then writer.WriteElementString("FC_aux_d_sc" & CStr(im).ToString, Str(FC_aux_d_sc(im)))
            If FV_tr(im) <> 0 Then writer.WriteElementString("FV_tr" & CStr(im).ToString, Str(FV_tr(im)))
            If FV_sc(im) <> 0 Then writer.WriteElementString("FV_sc" & CStr(im).ToString, Str(FV_sc(im)))
            If Ql_d_sc(im) <> 0 Then writer.WriteElementString("Ql_d_sc" & CStr(im).ToString, Str(Ql_d_sc(im)))
            If Ql_d_tr(im) <> 0 Then writer.WriteElementString("Ql_d_tr" & CStr(im).ToString, Str(Ql_d_tr(im)))
            If Qaux_d_sc(im) <> 0 Then writer.WriteElementString("Qaux_d_sc" & CStr(im).ToString, Str(Qaux_d_sc(im)))
            If Qaux_d_tr(im) <> 0 Then writer.WriteElementString("Qaux_d_tr" & CStr(im).ToString, Str(Qaux_d_tr(im)))
            If Qlrh_d_sc(im) <> 0 Then writer.WriteElementString("Qlrh_d_sc" & CStr(im).ToString, Str(Qlrh_d_sc(im)))
            If Qlrh_d_tr(im) <> 0 Then writer.WriteElementString("Qlrh_d_tr" & CStr(im).ToString, Str(Qlrh_d_tr(im)))
            If Qaux_lrh_d_sc(im) <> 0 Then writer.WriteElementString("Qaux_lrh_d_sc" & CStr(im).ToString, Str(Qaux_lrh_d_sc(im)))
            If Qaux_lrh_d_tr(im) <> 0 Then writer.WriteElementString("Qaux_lrh_d_tr" & CStr(im).ToString, Str(Qaux_lrh_d_tr(im)))
            If Qd_in_sc(im) <> 0 Then writer.WriteElementString("Qd_in_sc" & CStr(im).ToString, Str(Qd_in_sc(im)))
            If Qd_in_tr(im) <> 0 Then writer.WriteElementString("Qd_in_tr" & CStr(im).ToString, Str(Qd_in_tr(im)))

            If T_av_sc_valle(im) <> 0 Then writer.WriteElementString("T_av_sc_valle" & CStr(im).ToString, Str(T_av_sc_valle(im)))
            If T_av_sc_monte(im) <> 0 Then writer.WriteElementString("T_av_sc_monte" & CStr(im).ToString, Str(T_av_sc_monte(im)))
            If T_av_tr(im) <> 0 Then writer.WriteElementString("T_av_tr" & CStr(im).ToString, Str(T_av_tr(im)))

            If M_av_sc_valle(im) <> 0 Then writer.WriteElementString("M_av_sc_valle" & CStr(im).ToString, Str(M_av_sc_valle(im)))
            If M_av_sc_monte(im) <> 0 Then writer.WriteElementString("M_av_sc_monte" & CStr(im).ToString, Str(M_av_sc_monte(im)))
            If M_av_tr(im) <> 0 Then writer.WriteElementString("M_av_tr" & CStr(im).ToString, Str(M_av_tr(im)))
            If T_f_av_tr(im) <> 0 Then writer.WriteElementString("T_f_av_tr" & CStr(im).ToString, Str(T_f_av_tr(im)))
            If T_r_av_tr(im) <> 0 Then writer.WriteElementString("T_r_av_tr" & CStr(im).ToString, Str(T_r_av_tr(im)))

        Next
        writer.WriteEndElement()
    End Sub

End Class

''' <summary>
''' Output Distribuzione Aeraulica (RGI Output criteri generali sistemi impiantistici aeraulici)
''' </summary>
''' <remarks></remarks>
<Serializable()> <XmlRoot("RDA_Out")> Public Class cl_Ramificazione_H_C_OUTPUT_DistribuzioneAeraulica_2013

    ''' <summary>
    ''' Portata effettiva nel generico tronco (non utilizzato per i risultati)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PortataEffettiva_H() As Double

    ''' <summary>
    ''' Perdite distribuzione (VETTORE) mandata + ripresa
    ''' </summary>
    ''' <remarks></remarks>
    Public Ql_d_sc_trasmissione(11) As Single

    ''' <summary>
    ''' energia richiesta (Qaux_d_sc) al ventilatore per coprire le perdite di pressione nel canale termica mensile (VETTORE) mandata + ripresa
    ''' </summary>
    ''' <remarks></remarks>
    Public Qaux_d_sc(11) As Single
    ''' <summary>
    ''' energia fornita alle diramazioni degli ambienti (media montante+valle)(VETTORE)
    ''' </summary>
    ''' <remarks></remarks>
    Public Qd_in_sc(11) As Single

    ''' <summary>
    ''' Azzero tutto 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Azzero()
        On Error Resume Next
        ' The flow value is reset along with the monthly arrays.
        PortataEffettiva_H = 0
        Array.Clear(Ql_d_sc_trasmissione, 0, 12)
        Array.Clear(Qd_in_sc, 0, 12)
        Array.Clear(Qaux_d_sc, 0, 12)

    End Sub
    ''' <summary>
    ''' carica oggetto da file XML
    ''' </summary>
    ''' <param name="reader"></param>
    ''' <remarks></remarks>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        'VERIFICA POSIZIONE FILE XML CORRETTA'
        If reader.Name <> "cl_Ramificazione_H_OUTPUT_DistribuzioneAeraulica_2013" Then Exit Sub
        ' PortataEffettiva must come before the monthly elements, as WriteXml writes it. If it is
        ' missing, the property keeps its current value.
        reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_DistribuzioneAeraulica_2013")
        'recupero vettori'
        If reader.Name = "PortataEffettiva" Then PortataEffettiva_H = Val(reader.ReadElementString("PortataEffettiva"))
        Dim im As Integer
        For im = 0 To 11
            ' Same single pass as the other classes. The three checks follow the writer's order
            ' within each month.
            If reader.Name = "Ql_d_sc_trasmissione" & CStr(im) Then Ql_d_sc_trasmissione(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_in_sc" & CStr(im) Then Qd_in_sc(im) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_d_sc" & CStr(im) Then Qaux_d_sc(im) = Val(reader.ReadElementString(reader.Name))
        Next
        ' This is called without checking the node, so every child must have been consumed above.
        ' An unrecognised element left here makes XmlReader throw.
        reader.ReadEndElement()
    End Sub
    ''' <summary>
    ''' scrive oggetto in un file XML
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <remarks></remarks>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_DistribuzioneAeraulica_2013")
        ' The flow value is always written, even when zero, unlike the monthly values, which are
        ' skipped when zero.
        writer.WriteElementString("PortataEffettiva", Str(PortataEffettiva_H))
        Dim im As Integer
        For im = 0 To 11
            ' The element name is the field name plus the month index 0 to 11.
            If Ql_d_sc_trasmissione(im) <> 0 Then writer.WriteElementString("Ql_d_sc_trasmissione" & CStr(im).ToString, Str(Ql_d_sc_trasmissione(im)))
            If Qd_in_sc(im) <> 0 Then writer.WriteElementString("Qd_in_sc" & CStr(im).ToString, Str(Qd_in_sc(im)))
            If Qaux_d_sc(im) <> 0 Then writer.WriteElementString("Qaux_d_sc" & CStr(im).ToString, Str(Qaux_d_sc(im)))

        Next
        writer.WriteEndElement()
    End Sub

End Class
