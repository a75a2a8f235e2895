''' <summary>
''' Holds Double values plus three 12-slot Single arrays (indices 0 to 11), with two read-only sums
''' over those arrays; a second class below holds six more such arrays. Both classes follow one
''' cycle: Azzero restores defaults, WriteXml emits only non-zero values under a fixed element name,
''' and ReadXml reads them back in exactly the order written, leaving absent values untouched.
''' Azzero, ReadXml and WriteXml all run under On Error Resume Next, so a failing statement is
''' skipped and the rest still run.
''' </summary>
<Serializable(), Xml.Serialization.XmlRoot("RE_Out")> Public Class cl_Ramificazione_H_C_OUTPUT_Emissione

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Starts at 1 rather than 0, and Azzero restores 1; when its element is absent ReadXml leaves
    ''' the current value, which is 1 on a new or zeroed object.
    ''' </summary>
    Public Property correzione_f_emb As Double = 1
    Public Property correzione_PareteRiflettente As Double
    Public Property correzione_PareteEsterna As Double
    Public Property correzione_Tmandata As Double
    
    'PER IL SOLO CLIMA INVERNALE
    Public Property Eta_e_DaProspetto As Double
    Public Property Eta_e As Double
    ''' <summary>
    ''' Recomputed on every read by adding the 12 Single slots into a Double, e.g. 2.5 in every slot
    ''' gives 30; nothing is cached, so array changes show at once.
    ''' </summary>
    Public ReadOnly Property Qlrh_aux_e_Stagionale As Double
        Get
            Dim Qaux_e_Tmp_Stagionale As Double = 0
            For i As Integer = 0 To 11
                Qaux_e_Tmp_Stagionale += Qlrh_aux_e(i)
            Next
            Return Qaux_e_Tmp_Stagionale
        End Get
    End Property
    Public ReadOnly Property Qaux_e_Stagionale As Double
        Get
            Dim Qaux_e_Tmp_Stagionale As Double = 0
            For i As Integer = 0 To 11
                Qaux_e_Tmp_Stagionale += Qaux_e(i)
            Next
            Return Qaux_e_Tmp_Stagionale
        End Get
    End Property
    ''' <summary>
    ''' Public array fields of 12 slots each (upper bound 11); WriteXml and ReadXml name each slot
    ''' by appending its index, Qaux_e0 to Qaux_e11.
    ''' </summary>
    Public Qaux_e(11) As Single
    Public Qlrh_aux_e(11) As Single
    Public Property Vv_av_i As Double
    Public Property Fi_des_Aria As Double

    'PER IL SOLO RAFFRESCAMENTO
    Public Property Waux_Wv As Double
    Public Qaux_Wv(11) As Single

    Public Sub Azzero()
        On Error Resume Next
        Vv_av_i = 0
        Fi_des_Aria = 0
        correzione_f_emb = 1
        correzione_PareteRiflettente = 0
        correzione_PareteEsterna = 0
        correzione_Tmandata = 0
        Eta_e_DaProspetto = 0
        Eta_e = 0
        Array.Clear(Me.Qaux_e, 0, 12)
        Array.Clear(Me.Qlrh_aux_e, 0, 12)
        Array.Clear(Me.Qaux_Wv, 0, 12)
        Me.Waux_Wv = 0
    End Sub

    'GESTIONE PER XML 
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "cl_Ramificazione_H_OUTPUT_Emissione" Then
            ' Must be read before ReadStartElement, which consumes an empty element outright;
            ' calling ReadEndElement afterwards would consume the next end tag, the parent's.
            Dim elementoVuoto As Boolean = reader.IsEmptyElement
            reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_Emissione")
            ' Each If tests the current node once, so values are picked up only in the order
            ' WriteXml emits them, and Val turns Str's text back into a number.
            If reader.Name = "correzione_f_emb" Then correzione_f_emb = Val(reader.ReadElementString("correzione_f_emb"))
            If reader.Name = "correzione_PareteRiflettente" Then correzione_PareteRiflettente = Val(reader.ReadElementString("correzione_PareteRiflettente"))
            If reader.Name = "correzione_PareteEsterna" Then correzione_PareteEsterna = Val(reader.ReadElementString("correzione_PareteEsterna"))
            If reader.Name = "correzione_Tmandata" Then correzione_Tmandata = Val(reader.ReadElementString("correzione_Tmandata"))
            If reader.Name = "Eta_e_DaProspetto" Then Eta_e_DaProspetto = Val(reader.ReadElementString("Eta_e_DaProspetto"))
            If reader.Name = "Eta_e" Then Eta_e = Val(reader.ReadElementString("Eta_e"))
            If reader.Name = "Fi_des_Aria" Then Fi_des_Aria = Val(reader.ReadElementString("Fi_des_Aria"))
            If reader.Name = "Vv_av_i" Then Vv_av_i = Val(reader.ReadElementString("Vv_av_i"))
            If reader.Name = "Waux_Wv" Then Waux_Wv = Val(reader.ReadElementString("Waux_Wv"))
            ' Per index the three arrays interleave (Qaux_e0, Qlrh_aux_e0, Qaux_Wv0, Qaux_e1,
            ' ...), the same order as the WriteXml loop, so one pass finds each in place.
            For i As Integer = 0 To 11
                If reader.Name = "Qaux_e" & i Then Qaux_e(i) = Val(reader.ReadElementString("Qaux_e" & i))
                If reader.Name = "Qlrh_aux_e" & i Then Qlrh_aux_e(i) = Val(reader.ReadElementString("Qlrh_aux_e" & i))
                If reader.Name = "Qaux_Wv" & i Then Qaux_Wv(i) = Val(reader.ReadElementString("Qaux_Wv" & i))
            Next
            If Not elementoVuoto Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_Emissione")
        ' Only non-zero values are written, so a zeroed object yields an element with no children,
        ' apart from correzione_f_emb which defaults to 1.
        If correzione_f_emb <> 0 Then writer.WriteElementString("correzione_f_emb", Str(correzione_f_emb))
        If correzione_PareteRiflettente <> 0 Then writer.WriteElementString("correzione_PareteRiflettente", Str(correzione_PareteRiflettente))
        If correzione_PareteEsterna <> 0 Then writer.WriteElementString("correzione_PareteEsterna", Str(correzione_PareteEsterna))
        If correzione_Tmandata <> 0 Then writer.WriteElementString("correzione_Tmandata", Str(correzione_Tmandata))
        If Eta_e_DaProspetto <> 0 Then writer.WriteElementString("Eta_e_DaProspetto", Str(Eta_e_DaProspetto))
        If Eta_e <> 0 Then writer.WriteElementString("Eta_e", Str(Eta_e))
        If Fi_des_Aria <> 0 Then writer.WriteElementString("Fi_des_Aria", Str(Fi_des_Aria))
        If Vv_av_i <> 0 Then writer.WriteElementString("Vv_av_i", Str(Vv_av_i))
        If Waux_Wv <> 0 Then writer.WriteElementString("Waux_Wv", Str(Waux_Wv))
        For i As Integer = 0 To 11
            If Qaux_e(i) <> 0 Then writer.WriteElementString("Qaux_e" & i, Str(Qaux_e(i)))
            If Qlrh_aux_e(i) <> 0 Then writer.WriteElementString("Qlrh_aux_e" & i, Str(Qlrh_aux_e(i)))
            If Qaux_Wv(i) <> 0 Then writer.WriteElementString("Qaux_Wv" & i, Str(Qaux_Wv(i)))
        Next
        writer.WriteEndElement()
    End Sub
End Class

''' <summary>
''' Six 12-slot Single arrays with the same Azzero and non-zero-only XML scheme; the XML element is
''' cl_Ramificazione_H_OUTPUT_DistribuzioneCarico, and Qprimo is stored under names QprimoH0 to
''' QprimoH11.
''' </summary>
<Serializable(), Xml.Serialization.XmlRoot("RDC_Out")> Public Class cl_Ramificazione_H_C_OUTPUT_DistribuzioneCarico_2013
    Public f_i_j(11) As Single
    Public Qprimo(11) As Single
    Public Fi_tot(11) As Single
    Public Delta_Fi_i_j(11) As Single
    Public Fi_i_j_av(11) As Single
    Public Fc_ue(11) As Single

    Public Sub Azzero()
        On Error Resume Next

        Array.Clear(Me.f_i_j, 0, 12)
        Array.Clear(Me.Qprimo, 0, 12)
        Array.Clear(Me.Fi_tot, 0, 12)
        Array.Clear(Me.Delta_Fi_i_j, 0, 12)
        Array.Clear(Me.Fi_i_j_av, 0, 12)
        Array.Clear(Me.Fc_ue, 0, 12)
    End Sub

    'GESTIONE PER XML 
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next

        If reader.Name = "cl_Ramificazione_H_OUTPUT_DistribuzioneCarico" Then
            reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_DistribuzioneCarico")

            For i As Integer = 0 To 11
                ' Once the name matches, ReadElementString(reader.Name) reads the current element;
                ' per index the order is f_i_j, QprimoH, Fi_tot, Delta_Fi_i_j, Fi_i_j_av, Fc_ue,
                ' as WriteXml writes them.
                If reader.Name = "f_i_j" & i Then f_i_j(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "QprimoH" & i Then Qprimo(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Fi_tot" & i Then Fi_tot(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Delta_Fi_i_j" & i Then Delta_Fi_i_j(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Fi_i_j_av" & i Then Fi_i_j_av(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Fc_ue" & i Then Fc_ue(i) = Val(reader.ReadElementString(reader.Name))
            Next

            ' The end tag is read only when the reader sits on this element's EndElement, so an
            ' empty element, consumed whole by ReadStartElement, triggers no extra ReadEndElement.
            If reader.Name = "cl_Ramificazione_H_OUTPUT_DistribuzioneCarico" Then
                If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_DistribuzioneCarico")
        For i As Integer = 0 To 11
            ' i.ToString builds names such as f_i_j0 to f_i_j11; zero slots are skipped and read
            ' back as whatever the array already holds.
            If f_i_j(i) <> 0 Then writer.WriteElementString("f_i_j" & i.ToString, Str(f_i_j(i)))
            If Qprimo(i) <> 0 Then writer.WriteElementString("QprimoH" & i.ToString, Str(Qprimo(i)))
            If Fi_tot(i) <> 0 Then writer.WriteElementString("Fi_tot" & i.ToString, Str(Fi_tot(i)))
            If Delta_Fi_i_j(i) <> 0 Then writer.WriteElementString("Delta_Fi_i_j" & i.ToString, Str(Delta_Fi_i_j(i)))
            If Fi_i_j_av(i) <> 0 Then writer.WriteElementString("Fi_i_j_av" & i.ToString, Str(Fi_i_j_av(i)))
            If Fc_ue(i) <> 0 Then writer.WriteElementString("Fc_ue" & i.ToString, Str(Fc_ue(i)))
        Next
        writer.WriteEndElement()
    End Sub
End Class
