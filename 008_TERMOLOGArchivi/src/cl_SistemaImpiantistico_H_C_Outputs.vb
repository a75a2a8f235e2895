''' <summary>
''' Holds the monthly results of a heating system's hydronic distribution and of its storage stage,
''' one value per month in arrays indexed 0 to 11, filled by calculation code that is not shown
''' here. Each of the two classes can be reset with Azzero, deep-copied with Clone, and converted to
''' and from XML. WriteXml writes one child element per nonzero monthly value, named after the field
''' plus the month index. ReadXml must meet those elements in the same order WriteXml writes them.
''' Because zeros are never written, a reused instance should be cleared with Azzero before ReadXml,
''' so that values missing from the XML read back as zero.
''' </summary>
<Serializable()>
Public Class cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneIdronica
    Implements System.Xml.Serialization.IXmlSerializable, System.ICloneable

#Region " Variabili "

    '       Output Emissione H_Distribuzione più Regolazioni
    Public EtaDcorretto_H As Double '        %           Rendimento di Emissione Distribuzione e Regolazione

    ''' <summary>
    ''' Every array declared with (11) has 12 slots, indices 0 to 11, one per month; the loops and
    ''' the Array.Clear lengths of 12 depend on this size.
    ''' </summary>
    Public FC_aux_d_Tab(11) As Double '       da tabella 
    Public FC_aux_d_pr(11) As Double '' [KWh/KWhsw]  Fattore correttivo Circuito Primario
    Public FV_Tab(11) As Double ' [l/step]    Volume di aggiunta da 11.5.2
    Public FV_pr(11) As Double ' [l/step]    Volume di aggiunta da 11.5.2
    Public Qd_out(11) As Double ' [KWh]       Dissipazione linee di distribuzione non isolate e fuori dal volume climatizzato
    Public Ql_d_Tab(11) As Double ' [KWh]       TABELLA: Dissipazione linee di distribuzione in emissione 
    Public Ql_d_pr(11) As Double ' [KWh]       PRIMARIO: Dissipazione linee di distribuzione in emissione
    Public Ql_d_sc(11) As Double ' [KWh]       SCARICO: Dissipazione linee di scarico (linee di ritorno) in emissione
    Public Ql_d_tr(11) As Double ' [KWh]       TRACCIAMENTO: Dissipazione linee di tracciamento in emissione 
    Public Qaux_d_Tab(11) As Double  '[kWhsw]      Fabbisogno ausiliario di energia elettrica emissione-distribuzione da tabella
    Public Qaux_d_pr(11) As Double  '[kWhsw]      Fabbisogno ausiliario di energia elettrica emissione-distribuzione circuito primario
    ''' <summary>
    ''' Not part of the Qaux_d total below; in the XML it is the last element of each month's group.
    ''' </summary>
    Public Qaux_d_pr_rh(11) As Double  '[kWhsw]      Fabbisogno ausiliario di energia elettrica emissione-distribuzione circuito primario radiatori
    Public Qaux_d_sc(11) As Double  '[kWhsw]      Fabbisogno ausiliario di energia elettrica emissione-distribuzione circuito di scarico
    Public Qaux_d_tr(11) As Double  '[kWhsw]      Fabbisogno ausiliario di energia elettrica emissione-distribuzione circuito di tracciamento
    Public Qlrh_d_pr(11) As Double   '          Calore ceduto ai radiatori dalle linee circuito primario 
    Public Qlrh_d_sc(11) As Double   '          Calore ceduto ai radiatori dalle linee circuito di scarico 
    Public Qlrh_d_tr(11) As Double   '          Calore ceduto ai radiatori dalle linee circuito di tracciamento  
    Public Qaux_lrh_d_sc(11) As Double '        fabbisogno ausiliario delle linee di scarico dovuto al calore ceduto ai radiatori 
    Public Qaux_lrh_d_tr(11) As Double '        fabbisogno ausiliario delle linee di tracciamento dovuto al calore ceduto ai radiatori 

    Public Qd_in_Tab(11) As Double '          Fabbisogno ideale di energia termica per emissione da tabella
    Public Qd_in_pr(11) As Double '          Fabbisogno ideale di energia termica per emissione circuito primario
    Public Qd_in_sc(11) As Double '          Fabbisogno ideale di energia termica per emissione circuito di scarico
    Public Qd_in_tr(11) As Double '          Fabbisogno ideale di energia termica per emissione circuito di tracciamento
    Public Qd_in(11) As Double '          Fabbisogno ideale di energia termica per emissione
    Public Qs_in(11) As Double '          Fabbisogno ideale di energia termica per accumulo
    Public Qgn_out(11) As Double  '          Emissione totale non recuperata
    ''' <summary>
    ''' Together with T_r_av_pr it gives the mean temperature returned by the default property
    ''' T_av_pr.
    ''' </summary>
    Public T_f_av_pr(11) As Double   '[°C]        Temperatura del fluido di mandata in ingresso generazione spillamento
    Public T_r_av_pr(11) As Double   '[°C]        Temperatura del fluido di ritorno in ingresso generazione spillamento
    Public T_f_des_pr(11) As Double  '[°C]        Temperatura de fluido di mandata all'emettitore bypass circuito primario
    Public M_av_pr(11) As Double     '[kg]        Massa di acqua nel circuito primario di emissione



    '       Proprietà
    Default Public ReadOnly Property T_av_pr(nMese As Integer) As Double
        Get
            ' Arithmetic mean of flow and return temperatures for the month, e.g. flow 70 and
            ' return 50 give 60. Because the property is Default, obj(3) returns this value for
            ' month index 3.
            Return (Me.T_f_av_pr(nMese) + Me.T_r_av_pr(nMese)) / 2
        End Get
    End Property
    Public ReadOnly Property Ql_d(nMese As Integer) As Double
        Get
            ' Total line loss for the month, summing the table, primary, return and trace
            ' circuits, e.g. 10 + 4 + 2 + 1 = 17 kWh. Qd_out and the Qlrh_ heat given to radiators
            ' are not included.
            Return Me.Ql_d_Tab(nMese) + Me.Ql_d_pr(nMese) + Me.Ql_d_sc(nMese) + Me.Ql_d_tr(nMese)
        End Get
    End Property
    Public ReadOnly Property Qaux_d(nMese As Integer) As Double
        Get
            ' Total auxiliary electricity for the month across the same four circuits;
            ' Qaux_d_pr_rh and the Qaux_lrh_ arrays are left out of this sum.
            Return Me.Qaux_d_Tab(nMese) + Me.Qaux_d_pr(nMese) + Me.Qaux_d_sc(nMese) + Me.Qaux_d_tr(nMese)
        End Get
    End Property

#End Region

#Region " Metodi "

    ''' <summary>
    ''' Sets the scalar and every monthly array back to zero, so that a new calculation or a ReadXml
    ''' on a reused instance does not keep old values.
    ''' </summary>
    Public Sub Azzero()

        'Output
        On Error Resume Next

        Me.EtaDcorretto_H = 0
        ' A length of 12 starting at index 0 covers the whole array, months 0 to 11.
        Array.Clear(Me.FC_aux_d_Tab, 0, 12)
        Array.Clear(Me.FC_aux_d_pr, 0, 12)
        Array.Clear(Me.FV_Tab, 0, 12)
        Array.Clear(Me.FV_pr, 0, 12)
        Array.Clear(Me.Qd_out, 0, 12)

        Array.Clear(Me.Ql_d_Tab, 0, 12)
        Array.Clear(Me.Ql_d_pr, 0, 12)
        Array.Clear(Me.Ql_d_sc, 0, 12)
        Array.Clear(Me.Ql_d_tr, 0, 12)

        Array.Clear(Me.Qaux_d_Tab, 0, 12)
        Array.Clear(Me.Qaux_d_pr, 0, 12)
        Array.Clear(Me.Qaux_d_sc, 0, 12)
        Array.Clear(Me.Qaux_d_tr, 0, 12)

        Array.Clear(Me.Qd_in_Tab, 0, 12)
        Array.Clear(Me.Qlrh_d_pr, 0, 12)
        Array.Clear(Me.Qlrh_d_sc, 0, 12)
        Array.Clear(Me.Qlrh_d_tr, 0, 12)
        Array.Clear(Me.Qaux_lrh_d_sc, 0, 12)
        Array.Clear(Me.Qaux_lrh_d_tr, 0, 12)

        Array.Clear(Me.Qd_in, 0, 12)
        Array.Clear(Me.Qs_in, 0, 12)
        Array.Clear(Me.Qgn_out, 0, 12)

        Array.Clear(Me.Qd_in_pr, 0, 12)
        Array.Clear(Me.Qd_in_sc, 0, 12)
        Array.Clear(Me.Qd_in_tr, 0, 12)

        Array.Clear(Me.T_f_av_pr, 0, 12)
        Array.Clear(Me.T_r_av_pr, 0, 12)
        Array.Clear(Me.T_f_des_pr, 0, 12)
        Array.Clear(Me.M_av_pr, 0, 12)

        Array.Clear(Me.Qaux_d_pr_rh, 0, 12)
    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

        ' No schema is supplied; serialization goes entirely through ReadXml and WriteXml.
        Return Nothing

    End Function

    ''' <summary>
    ''' Expects the reader positioned on the wrapper element written by WriteXml. It reads the
    ''' scalar, then the month-by-month elements, then the closing tag.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        'Output
        On Error Resume Next

        ' If the reader is on some other node, the method returns without consuming anything, and
        ' every field keeps its current value.
        If reader.Name <> "cl_SistemaImpiantistico_H_OUTPUT_Distribuzione" Then Return
        reader.ReadStartElement("cl_SistemaImpiantistico_H_OUTPUT_Distribuzione")

        ' WriteXml always writes this element, but it is still read only when present.
        If reader.Name = "EtaDcorretto_H" Then Me.EtaDcorretto_H = Val(reader.ReadElementString("EtaDcorretto_H"))

        ' Each check looks only at the current node, so elements are matched strictly in sequence.
        ' For example, if FV_pr0 is absent, the reader is on Qd_out0 and the next check matches
        ' it. An element that is out of order is never consumed.
        For nMese As Integer = 0 To 11

            ' ReadElementString returns the element's text and moves to the next node. Val reads
            ' the period decimal and leading space that Str writes, so the value round-trips
            ' whatever the current culture is.
            If reader.Name = "FC_aux_d_Tab" & nMese Then Me.FC_aux_d_Tab(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "FC_aux_d_pr" & nMese Then Me.FC_aux_d_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "FV_Tab" & nMese Then Me.FV_Tab(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "FV_pr" & nMese Then Me.FV_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_out" & nMese Then Me.Qd_out(nMese) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "Ql_d_Tab" & nMese Then Me.Ql_d_Tab(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Ql_d_pr" & nMese Then Me.Ql_d_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Ql_d_sc" & nMese Then Me.Ql_d_sc(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Ql_d_tr" & nMese Then Me.Ql_d_tr(nMese) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "Qaux_d_Tab" & nMese Then Me.Qaux_d_Tab(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_d_pr" & nMese Then Me.Qaux_d_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_d_sc" & nMese Then Me.Qaux_d_sc(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_d_tr" & nMese Then Me.Qaux_d_tr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_in_Tab" & nMese Then Me.Qd_in_Tab(nMese) = Val(reader.ReadElementString(reader.Name))
            ' The comparison is exact, so "Qd_in0" does not match "Qd_in_Tab0" or "Qd_in_pr0", and
            ' "Qd_in1" does not match "Qd_in10".
            If reader.Name = "Qd_in" & nMese Then Me.Qd_in(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qs_in" & nMese Then Me.Qs_in(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qgn_out" & nMese Then Me.Qgn_out(nMese) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "Qlrh_d_pr" & nMese Then Me.Qlrh_d_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qlrh_d_sc" & nMese Then Me.Qlrh_d_sc(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qlrh_d_tr" & nMese Then Me.Qlrh_d_tr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_lrh_d_sc" & nMese Then Me.Qaux_lrh_d_sc(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qaux_lrh_d_tr" & nMese Then Me.Qaux_lrh_d_tr(nMese) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "Qd_in_pr" & nMese Then Me.Qd_in_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_in_sc" & nMese Then Me.Qd_in_sc(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qd_in_tr" & nMese Then Me.Qd_in_tr(nMese) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "T_f_av_pr" & nMese Then Me.T_f_av_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "T_r_av_pr" & nMese Then Me.T_r_av_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "T_f_des_pr" & nMese Then Me.T_f_des_pr(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "M_av_pr" & nMese Then Me.M_av_pr(nMese) = Val(reader.ReadElementString(reader.Name))

            If reader.Name = "Qaux_d_pr_rh" & nMese Then Me.Qaux_d_pr_rh(nMese) = Val(reader.ReadElementString(reader.Name))

        Next

        ' Consumes the closing tag, which works only once the loop has read every child element.
        ' Otherwise the error is swallowed and the reader stays inside the element.
        reader.ReadEndElement()

    End Sub

    ''' <summary>
    ''' Writes a wrapper element holding the scalar and the nonzero monthly values. The order within
    ''' each month must match the checks in ReadXml.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        'Output
        On Error Resume Next

        writer.WriteStartElement("cl_SistemaImpiantistico_H_OUTPUT_Distribuzione")
        ' Str always uses a period as the decimal separator and puts a leading space before
        ' non-negative numbers, which Val ignores on reading.
        writer.WriteElementString("EtaDcorretto_H", Str(Me.EtaDcorretto_H))

        ' Element names are the field name followed by the month index, e.g. Ql_d_pr(3) is written
        ' as Ql_d_pr3, and Ql_d_pr(10) as Ql_d_pr10.
        For nMese As Integer = 0 To 11

            ' A value of exactly zero is not written, and on reading it is simply left unchanged.
            If Me.FC_aux_d_Tab(nMese) <> 0 Then writer.WriteElementString("FC_aux_d_Tab" & nMese.ToString, Str(Me.FC_aux_d_Tab(nMese)))
            If Me.FC_aux_d_pr(nMese) <> 0 Then writer.WriteElementString("FC_aux_d_pr" & nMese.ToString, Str(Me.FC_aux_d_pr(nMese)))
            If Me.FV_Tab(nMese) <> 0 Then writer.WriteElementString("FV_Tab" & nMese.ToString, Str(Me.FV_Tab(nMese)))
            If Me.FV_pr(nMese) <> 0 Then writer.WriteElementString("FV_pr" & nMese.ToString, Str(Me.FV_pr(nMese)))
            If Me.Qd_out(nMese) <> 0 Then writer.WriteElementString("Qd_out" & nMese.ToString, Str(Me.Qd_out(nMese)))

            If Me.Ql_d_Tab(nMese) <> 0 Then writer.WriteElementString("Ql_d_Tab" & nMese.ToString, Str(Me.Ql_d_Tab(nMese)))
            If Me.Ql_d_pr(nMese) <> 0 Then writer.WriteElementString("Ql_d_pr" & nMese.ToString, Str(Me.Ql_d_pr(nMese)))
            If Me.Ql_d_sc(nMese) <> 0 Then writer.WriteElementString("Ql_d_sc" & nMese.ToString, Str(Me.Ql_d_sc(nMese)))
            If Me.Ql_d_tr(nMese) <> 0 Then writer.WriteElementString("Ql_d_tr" & nMese.ToString, Str(Me.Ql_d_tr(nMese)))

            If Me.Qaux_d_Tab(nMese) <> 0 Then writer.WriteElementString("Qaux_d_Tab" & nMese.ToString, Str(Me.Qaux_d_Tab(nMese)))
            If Me.Qaux_d_pr(nMese) <> 0 Then writer.WriteElementString("Qaux_d_pr" & nMese.ToString, Str(Me.Qaux_d_pr(nMese)))
            If Me.Qaux_d_sc(nMese) <> 0 Then writer.WriteElementString("Qaux_d_sc" & nMese.ToString, Str(Me.Qaux_d_sc(nMese)))
            If Me.Qaux_d_tr(nMese) <> 0 Then writer.WriteElementString("Qaux_d_tr" & nMese.ToString, Str(Me.Qaux_d_tr(nMese)))

            If Me.Qd_in_Tab(nMese) <> 0 Then writer.WriteElementString("Qd_in_Tab" & nMese.ToString, Str(Me.Qd_in_Tab(nMese)))
            If Me.Qd_in(nMese) <> 0 Then writer.WriteElementString("Qd_in" & nMese.ToString, Str(Me.Qd_in(nMese)))
            If Me.Qs_in(nMese) <> 0 Then writer.WriteElementString("Qs_in" & nMese.ToString, Str(Me.Qs_in(nMese)))
            If Me.Qgn_out(nMese) <> 0 Then writer.WriteElementString("Qgn_out" & nMese.ToString, Str(Me.Qgn_out(nMese)))

            If Me.Qlrh_d_pr(nMese) <> 0 Then writer.WriteElementString("Qlrh_d_pr" & nMese.ToString, Str(Me.Qlrh_d_pr(nMese)))
            If Me.Qlrh_d_sc(nMese) <> 0 Then writer.WriteElementString("Qlrh_d_sc" & nMese.ToString, Str(Me.Qlrh_d_sc(nMese)))
            If Me.Qlrh_d_tr(nMese) <> 0 Then writer.WriteElementString("Qlrh_d_tr" & nMese.ToString, Str(Me.Qlrh_d_tr(nMese)))
            If Me.Qaux_lrh_d_sc(nMese) <> 0 Then writer.WriteElementString("Qaux_lrh_d_sc" & nMese.ToString, Str(Me.Qaux_lrh_d_sc(nMese)))
            If Me.Qaux_lrh_d_tr(nMese) <> 0 Then writer.WriteElementString("Qaux_lrh_d_tr" & nMese.ToString, Str(Me.Qaux_lrh_d_tr(nMese)))


            If Me.Qd_in_pr(nMese) <> 0 Then writer.WriteElementString("Qd_in_pr" & nMese.ToString, Str(Me.Qd_in_pr(nMese)))
            If Me.Qd_in_sc(nMese) <> 0 Then writer.WriteElementString("Qd_in_sc" & nMese.ToString, Str(Me.Qd_in_sc(nMese)))
            If Me.Qd_in_tr(nMese) <> 0 Then writer.WriteElementString("Qd_in_tr" & nMese.ToString, Str(Me.Qd_in_tr(nMese)))

            If Me.T_f_av_pr(nMese) <> 0 Then writer.WriteElementString("T_f_av_pr" & nMese.ToString, Str(Me.T_f_av_pr(nMese)))
            If Me.T_r_av_pr(nMese) <> 0 Then writer.WriteElementString("T_r_av_pr" & nMese.ToString, Str(Me.T_r_av_pr(nMese)))
            If Me.T_f_des_pr(nMese) <> 0 Then writer.WriteElementString("T_f_des_pr" & nMese.ToString, Str(Me.T_f_des_pr(nMese)))
            If Me.M_av_pr(nMese) <> 0 Then writer.WriteElementString("M_av_pr" & nMese.ToString, Str(Me.M_av_pr(nMese)))

            If Me.Qaux_d_pr_rh(nMese) <> 0 Then writer.WriteElementString("Qaux_d_pr_rh" & nMese.ToString, Str(Me.Qaux_d_pr_rh(nMese)))

        Next

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Returns an independent copy: the scalar is copied directly, and each monthly array is
    ''' duplicated so that the copy and the original share no array.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        'Clona il SistemaImpiantistico_H
        On Error Resume Next

        Dim oSistemaImpiantistico_H As cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneIdronica

        ' MemberwiseClone copies the Double scalar by value, but the copy's array fields still
        ' point to the same arrays as the original.
        oSistemaImpiantistico_H = CType(Me.MemberwiseClone(), cl_SistemaImpiantistico_H_C_OUTPUT_DistribuzioneIdronica)

        'Copia le serie mensili
        For Each oCampo As System.Reflection.FieldInfo In Me.GetType().GetFields()
            ' GetFields returns the public fields. TryCast gives Nothing for the scalar
            ' EtaDcorretto_H, which is then skipped because MemberwiseClone already copied it.
            Dim aValori As Double() = TryCast(oCampo.GetValue(Me), Double())
            ' Array.Clone creates a new array with the same 12 values, so a later change to the
            ' copy's Ql_d_pr(2) leaves the original's Ql_d_pr(2) unchanged.
            If aValori IsNot Nothing Then oCampo.SetValue(oSistemaImpiantistico_H, aValori.Clone())
        Next

        Return oSistemaImpiantistico_H

    End Function

#End Region

End Class

''' <summary>
''' Holds the storage stage's monthly losses, heat given to radiators and ideal input, plus seasonal
''' totals computed from them. Reset, XML and cloning follow the same pattern as the distribution
''' class above.
''' </summary>
<Serializable()>
Public Class cl_SistemaImpiantistico_H_C_OUTPUT_Accumulo
    Implements System.Xml.Serialization.IXmlSerializable, System.ICloneable

#Region " Variabili "

    '       Output Accumulo Caldaia
    Public Ql_s(11) As Double '   [KWh]       Dissipazione accumulo
    ''' <summary>
    ''' Summed over all 12 months by Qlrh_s_Stagionale.
    ''' </summary>
    Public Qlrh_s(11) As Double '   [KWh]       Calore ceduto ai rad dal sistema di accumulo        
    Public Qs_in(11) As Double  'KWh]      Fabbisogno ideale di energia termica per accumulo

#End Region

#Region " Proprietà "

    ''' <summary>
    ''' Clears all three arrays over their full length of 12. This method has no On Error handler,
    ''' so an error here reaches the caller.
    ''' </summary>
    Public Sub Azzero()

        'Output
        Array.Clear(Me.Ql_s, 0, 12)
        Array.Clear(Me.Qlrh_s, 0, 12)
        Array.Clear(Me.Qs_in, 0, 12)

    End Sub

    ''' <summary>
    ''' Adds up all 12 monthly values, e.g. 5 kWh per month for six months and zero for the rest
    ''' gives 30 kWh. The sum is recomputed on every read.
    ''' </summary>
    Public ReadOnly Property Qlrh_s_Stagionale As Double
        Get
            Qlrh_s_Stagionale = 0
            For nMese As Integer = 0 To 11
                Qlrh_s_Stagionale += Qlrh_s(nMese)
            Next
        End Get
    End Property

    ''' <summary>
    ''' Season total of the storage losses, computed the same way from Ql_s.
    ''' </summary>
    Public ReadOnly Property Ql_s_Stagionale As Double
        Get
            Ql_s_Stagionale = 0
            For nMese As Integer = 0 To 11
                Ql_s_Stagionale += Ql_s(nMese)
            Next
        End Get
    End Property
    ''' <summary>
    ''' Season total of the storage's ideal input, computed the same way from Qs_in.
    ''' </summary>
    Public ReadOnly Property Qs_in_Stagionale As Double
        Get
            Qs_in_Stagionale = 0
            For nMese As Integer = 0 To 11
                Qs_in_Stagionale += Qs_in(nMese)
            Next
        End Get
    End Property

#End Region

#Region " Metodi "

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

        Return Nothing

    End Function

    ''' <summary>
    ''' Per month it expects Ql_s, then Qlrh_s, then Qs_in, the order WriteXml uses. Absent zero
    ''' values leave the arrays as they were.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        'Output
        On Error Resume Next

        ' Returns without reading anything when the reader is not on the storage wrapper element.
        If reader.Name <> "cl_SistemaImpiantistico_H_OUTPUT_Accumulo" Then Return
        reader.ReadStartElement("cl_SistemaImpiantistico_H_OUTPUT_Accumulo")

        For nMese As Integer = 0 To 11
            If reader.Name = "Ql_s" & nMese Then Me.Ql_s(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qlrh_s" & nMese Then Me.Qlrh_s(nMese) = Val(reader.ReadElementString(reader.Name))
            If reader.Name = "Qs_in" & nMese Then Me.Qs_in(nMese) = Val(reader.ReadElementString(reader.Name))
        Next

        ' The closing tag is consumed only if the reader has reached it. Otherwise the reader is
        ' left where the loop stopped, without an error being raised.
        If reader.Name = "cl_SistemaImpiantistico_H_OUTPUT_Accumulo" Then reader.ReadEndElement()

    End Sub

    ''' <summary>
    ''' Writes the wrapper plus each nonzero monthly value, named after the field plus the month
    ''' index, e.g. Qs_in11 for December's slot.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        'Output
        On Error Resume Next

        writer.WriteStartElement("cl_SistemaImpiantistico_H_OUTPUT_Accumulo")

        For nMese As Integer = 0 To 11
            If Me.Ql_s(nMese) <> 0 Then writer.WriteElementString("Ql_s" & nMese.ToString, Str(Me.Ql_s(nMese)))
            If Me.Qlrh_s(nMese) <> 0 Then writer.WriteElementString("Qlrh_s" & nMese.ToString, Str(Me.Qlrh_s(nMese)))
            If Me.Qs_in(nMese) <> 0 Then writer.WriteElementString("Qs_in" & nMese.ToString, Str(Me.Qs_in(nMese)))
        Next

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Same deep copy as the distribution class: a memberwise copy first, then every public
    ''' Double() field is replaced by its own copy.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        'Clona il SistemaImpiantistico_H
        On Error Resume Next

        Dim oSistemaImpiantistico_H As cl_SistemaImpiantistico_H_C_OUTPUT_Accumulo

        oSistemaImpiantistico_H = CType(Me.MemberwiseClone(), cl_SistemaImpiantistico_H_C_OUTPUT_Accumulo)

        'Copia le serie mensili
        For Each oCampo As System.Reflection.FieldInfo In Me.GetType().GetFields()
            ' All three fields are Double arrays, so each one is duplicated. Any scalar field
            ' added later would be skipped here and copied by MemberwiseClone instead.
            Dim aValori As Double() = TryCast(oCampo.GetValue(Me), Double())
            If aValori IsNot Nothing Then oCampo.SetValue(oSistemaImpiantistico_H, aValori.Clone())
        Next

        Return oSistemaImpiantistico_H

    End Function

#End Region

End Class
