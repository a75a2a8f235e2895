Imports System.Xml

Namespace Edificio

    ''' <summary>
    ''' The Serializable attribute covers binary serialization of every property, zeros included.
    ''' The XML form below is separate and leaves zeros out.
    ''' </summary>
    <Serializable()>
    Public Class clLocale_OUTPUT_PRO_H
        'proprietà
        Public Property deltaTeta As Double 'delta tra temperatura interna e temperatura amroente più sfavorevole fra quelle che le delimitano
        Public Property fv As Double 'fattore correttivo di affollamento
        Public Property Vprimo_mec_inf As Double 'portata volumetrica minima espressa in m³/h
        Public Property Vprimo As Double 'quantità d’aria esterna al locale introdotta per la ventilazione espressa in m³/h
        Public Property Fi_v As Double 'carico per ventilazione
        Public Property Fi_rh As Double 'fabbisogno di riscaldamento dell’ambiente
        Public Property Fi_hl As Double 'carico per i ponti termici lineari
        Public Property Hv As Double 'coefficiente globale di scambio termico per ventilazione
        Public Property Hu As Double 'coefficiente globale di scambio termico per trasmissione attraverso gli ambienti non climatizzati
        Public Property Hg As Double 'coefficiente globale di scambio termico per trasmissione degli edifici contro terra
        Public Property Hd As Double 'coefficiente globale di scambio termico all’esterno o verso ambienti non riscaldati
        Public Property Ha As Double 'coefficiente di assorbimento
        Public Property H As Double 'coefficiente globale di dispersione
        Public Property Fi As Double 'fabbisogno di energia netto del locale per il riscaldamento senza impianto
        Public Property Fiw As Double 'fabbisogno termico del locale considerando l’energia solare utile per l’intervallo di tempo considerato
        Public Property Hw As Double 'area di captazione delle superfici trasparenti
        'metodi
        Public Sub ReadXml(reader As XmlReader)
            '------------------------------------------
            'lettura XML
            '------------------------------------------
            On Error Resume Next

            ' The reader must already stand on this object's start element. On any other element
            ' nothing is consumed and every property keeps its value.
            If reader.Name = "clo" OrElse reader.Name = "clLocale_OUTPUT_PRO_H" Then

                ' Children are matched one by one in the order WriteXml emits them, so a new field
                ' must take the same place on both sides. An element left out because its value
                ' was zero fails its test, and the property keeps its current value, which is 0 on
                ' a new instance. Under On Error Resume Next, a failing step is skipped and
                ' reading goes on with the next line.
                Dim vuoto As Boolean = reader.IsEmptyElement
                reader.ReadStartElement()
                ' Val reads only a period as decimal separator, whatever the culture, matching Str
                ' on the write side: " 12.5" gives 12.5, and an empty element gives 0.
                If reader.Name = "t" OrElse reader.Name = "deltaTeta" Then deltaTeta = Val(reader.ReadElementString())
                If reader.Name = "f" OrElse reader.Name = "fv" Then fv = Val(reader.ReadElementString())
                If reader.Name = "a" OrElse reader.Name = "Vprimo_mec_inf" Then Vprimo_mec_inf = Val(reader.ReadElementString())
                If reader.Name = "b" OrElse reader.Name = "Vprimo" Then Vprimo = Val(reader.ReadElementString())
                If reader.Name = "c" OrElse reader.Name = "Fi_v" Then Fi_v = Val(reader.ReadElementString())
                If reader.Name = "d" OrElse reader.Name = "Fi_rh" Then Fi_rh = Val(reader.ReadElementString())
                If reader.Name = "e" OrElse reader.Name = "Fi_hl" Then Fi_hl = Val(reader.ReadElementString())
                If reader.Name = "g" OrElse reader.Name = "Hv" Then Hv = Val(reader.ReadElementString())
                If reader.Name = "h" OrElse reader.Name = "Hu" Then Hu = Val(reader.ReadElementString())
                If reader.Name = "i" OrElse reader.Name = "Hg" Then Hg = Val(reader.ReadElementString())
                If reader.Name = "l" OrElse reader.Name = "Hd" Then Hd = Val(reader.ReadElementString())
                If reader.Name = "m" OrElse reader.Name = "Ha" Then Ha = Val(reader.ReadElementString())
                If reader.Name = "n" OrElse reader.Name = "H" Then H = Val(reader.ReadElementString())
                If reader.Name = "o" OrElse reader.Name = "Fi" Then Fi = Val(reader.ReadElementString())
                If reader.Name = "p" OrElse reader.Name = "Fiw" Then Fiw = Val(reader.ReadElementString())
                If reader.Name = "q" OrElse reader.Name = "Hw" Then Hw = Val(reader.ReadElementString())
                If Not vuoto Then reader.ReadEndElement()

            End If
        End Sub

        ''' <summary>
        ''' Only short element names are written. ReadXml also accepts the long ones, so files using
        ''' either form load.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter)
            '------------------------------------------
            'scrittura XML
            '------------------------------------------
            On Error Resume Next
            ' The container is always written, even when every value is zero, in which case it is
            ' left empty.
            writer.WriteStartElement("clo")
            ' Zero is never written. Str always uses a period and puts a leading space before
            ' non-negative numbers, so 12.5 becomes " 12.5", which Val reads back unchanged.
            If deltaTeta <> 0 Then writer.WriteElementString("t", Str(deltaTeta))
            If fv <> 0 Then writer.WriteElementString("f", Str(fv))
            If Vprimo_mec_inf <> 0 Then writer.WriteElementString("a", Str(Vprimo_mec_inf))
            If Vprimo <> 0 Then writer.WriteElementString("b", Str(Vprimo))
            If Fi_v <> 0 Then writer.WriteElementString("c", Str(Fi_v))
            If Fi_rh <> 0 Then writer.WriteElementString("d", Str(Fi_rh))
            If Fi_hl <> 0 Then writer.WriteElementString("e", Str(Fi_hl))
            If Hv <> 0 Then writer.WriteElementString("g", Str(Hv))
            If Hu <> 0 Then writer.WriteElementString("h", Str(Hu))
            If Hg <> 0 Then writer.WriteElementString("i", Str(Hg))
            If Hd <> 0 Then writer.WriteElementString("l", Str(Hd))
            If Ha <> 0 Then writer.WriteElementString("m", Str(Ha))
            If H <> 0 Then writer.WriteElementString("n", Str(H))
            If Fi <> 0 Then writer.WriteElementString("o", Str(Fi))
            If Fiw <> 0 Then writer.WriteElementString("p", Str(Fiw))
            If Hw <> 0 Then writer.WriteElementString("q", Str(Hw))
            writer.WriteEndElement()
        End Sub

    End Class

    <Serializable()>
    Public Class clLocale_OUTPUT_INV_Ventilazione
        'proprietà
        Public Property qop As Double 'portata d’aria minima per la ventilazione meccanica controllata espressa in Volumi/ora ((m³/h/house)
        Public Property qos As Double ' portata volumetrica minima per occupante espressa in m³/h (Volumi/ora)
        Public Property nBase As Double 'portata volumetrica minima per occupante espressa in m³/h (Volumi/ora)
        Public Property indiceAffollamento As Double 'indice di affollamento
        Public Property fve As Double 'fattore correttivo di aerazione naturale
        Public Property c1 As Double 'coefficiente correttivo per ambienti scarsamente aerati
        Public Property q_primo_ve_x As Double 'portata massima di ventilazione naturale (Volumi/ora)
        Public Property qve0_segnato As Double 'portata naturale di riferimento
        'metodi
        Public Sub ReadXml(reader As XmlReader)
            '------------------------------------------
            'lettura XML
            '------------------------------------------
            On Error Resume Next

            ' The long container name accepted here is OUTPUT_Ventilazione_Locale, not the class
            ' name.
            If reader.Name = "ovl" OrElse reader.Name = "OUTPUT_Ventilazione_Locale" Then

                reader.ReadStartElement()
                If reader.Name = "a" OrElse reader.Name = "qop" Then qop = Val(reader.ReadElementString())
                If reader.Name = "b" OrElse reader.Name = "qos" Then qos = Val(reader.ReadElementString())
                If reader.Name = "c" OrElse reader.Name = "nBase" Then nBase = Val(reader.ReadElementString())
                If reader.Name = "d" OrElse reader.Name = "indiceAffollamento" Then indiceAffollamento = Val(reader.ReadElementString())
                If reader.Name = "e" OrElse reader.Name = "fve" Then fve = Val(reader.ReadElementString())
                If reader.Name = "f" OrElse reader.Name = "c1" Then c1 = Val(reader.ReadElementString())
                If reader.Name = "g" OrElse reader.Name = "q_primo_ve_x" Then q_primo_ve_x = Val(reader.ReadElementString())
                If reader.Name = "h" OrElse reader.Name = "qve0_segnato" Then qve0_segnato = Val(reader.ReadElementString())
                ' The closing tag is consumed only when the reader stands on this container's end.
                ' If a child was not recognised, the reader stays where matching stopped.
                If reader.Name = "ovl" OrElse reader.Name = "OUTPUT_Ventilazione_Locale" Then reader.ReadEndElement()

            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            '------------------------------------------
            'scrittura XML
            '------------------------------------------
            On Error Resume Next
            writer.WriteStartElement("ovl")
            If qop <> 0 Then writer.WriteElementString("a", Str(qop))
            If qos <> 0 Then writer.WriteElementString("b", Str(qos))
            If nBase <> 0 Then writer.WriteElementString("c", Str(nBase))
            If indiceAffollamento <> 0 Then writer.WriteElementString("d", Str(indiceAffollamento))
            If fve <> 0 Then writer.WriteElementString("e", Str(fve))
            If c1 <> 0 Then writer.WriteElementString("f", Str(c1))
            If q_primo_ve_x <> 0 Then writer.WriteElementString("g", Str(q_primo_ve_x))
            If qve0_segnato <> 0 Then writer.WriteElementString("h", Str(qve0_segnato))
            writer.WriteEndElement()
        End Sub

    End Class

End Namespace
