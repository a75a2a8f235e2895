' Holds per-service ventilation settings and the computed mechanical-flow outputs, and converts
' both to and from a compact XML form by hand. Each WriteXml emits short element names and skips
' values that are zero or False. The matching ReadXml walks the same names in the same order and
' reads an element only if the reader is currently on it, so an omitted element is simply passed
' over. clLocale_Ventilazione_Servizio writes its direct flow, its indirect-flow collection and
' its output object inside its own element, calling their ReadXml/WriteXml in one fixed order. Two
' of its flags are stored raw and filtered through ClGlobal.prog when read through the public
' properties.
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra.Serializzatore


Namespace Edificio

    <Serializable()>
    <XmlRoot("LVPM_Out")>
    Public Class clLocale_OUTPUT_INV_Ventilazione_PortataMeccanica


        ''' <summary>
        ''' The array holds 12 entries, indices 0 to 11, which matches the 0-to-11 loops in ReadXml
        ''' and WriteXml.
        ''' </summary>
        <XmlElement("o10")>
        Public TetaSup(11) As Double


        <XmlElement("o11")>
        Public bve_K(11) As Double



        <XmlAttribute("o1")>
        Public Property qve_des As Double


        <XmlAttribute("o2")>
        Public Property qve_f As Double


        <XmlAttribute("o3")>
        Public Property qve_x As Double


        <XmlAttribute("o4")>
        Public Property fc_ve As Double


        <XmlAttribute("o5")>
        Public Property alfaK As Double


        <XmlAttribute("o6")>
        Public Property betaK As Double


        <XmlAttribute("o7")>
        Public Property TetaSup_Picco As Double


        <XmlAttribute("o8")>
        Public Property bve_K_Picco As Double


        <XmlAttribute("o9")>
        Public Property qvekmn_Picco As Double



        Public Sub ReadXml(reader As XmlReader)
            ' With On Error Resume Next, a step that throws is skipped and reading carries on. Any
            ' property whose element failed or was absent keeps the value it had before the call.
            On Error Resume Next

            ' The reader must already be on the start of this element, named either "cloi" or the
            ' full class name. Otherwise nothing is read and the reader is not moved.
            If ((reader.Name = "cloi") OrElse (reader.Name = "clLocale_OUTPUT_INV_Ventilazione_PortataMeccanica")) Then


                reader.ReadStartElement()

                ' Unlike clLocale_Ventilazione_Servizio, this method has no Else branches. A value
                ' that was omitted because it was zero is left as it is, not reset, so reading
                ' into a reused instance keeps old nonzero values.
                If reader.Name = "qve_des" Then
                    ' Val parses the text produced by Str in WriteXml. Both use a period as the
                    ' decimal separator whatever the culture, so " 2.5" reads back as 2.5.
                    qve_des = Val(reader.ReadElementString("qve_des"))
                End If


                If reader.Name = "qve_f" Then
                    qve_f = Val(reader.ReadElementString("qve_f"))
                End If
                If reader.Name = "qve_x" Then
                    qve_x = Val(reader.ReadElementString("qve_x"))
                End If
                If reader.Name = "fc_ve" Then
                    fc_ve = Val(reader.ReadElementString("fc_ve"))
                End If
                If reader.Name = "alfaK" Then
                    alfaK = Val(reader.ReadElementString("alfaK"))
                End If
                If reader.Name = "betaK" Then
                    betaK = Val(reader.ReadElementString("betaK"))
                End If
                If reader.Name = "TetaSup_Picco" Then
                    TetaSup_Picco = Val(reader.ReadElementString("TetaSup_Picco"))
                End If
                If reader.Name = "bve_K_Picco" Then
                    bve_K_Picco = Val(reader.ReadElementString("bve_K_Picco"))
                End If
                If reader.Name = "qvekmn_Picco" Then
                    qvekmn_Picco = Val(reader.ReadElementString("qvekmn_Picco"))
                End If


                ' The write loop interleaves the two arrays per index (TetaSup0, bve_K0, TetaSup1,
                ' ...), so this loop tests both names at each index. A zero entry has no element
                ' and is skipped by the name check.
                For c As Integer = 0 To 11

                    If reader.Name = "TetaSup" & c Then
                        TetaSup(c) = Val(reader.ReadElementString())
                    End If
                    If reader.Name = "bve_K" & c Then
                        bve_K(c) = Val(reader.ReadElementString())
                    End If


                Next


                ' This consumes the closing tag of this element, after every expected child has
                ' been tried.
                reader.ReadEndElement()
            End If

        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            ' The element name is "cloi", one of the two names ReadXml accepts.
            writer.WriteStartElement("cloi")

            ' Zero values are not written, which keeps the output short. On reading, the missing
            ' element leaves the field unchanged.
            If (qve_des <> 0) Then
                writer.WriteElementString("qve_des", Str(qve_des))
            End If

            If (qve_f <> 0) Then
                writer.WriteElementString("qve_f", Str(qve_f))
            End If

            If (qve_x <> 0) Then
                writer.WriteElementString("qve_x", Str(qve_x))
            End If

            If (fc_ve <> 0) Then
                writer.WriteElementString("fc_ve", Str(fc_ve))
            End If

            If (alfaK <> 0) Then
                writer.WriteElementString("alfaK", Str(alfaK))
            End If

            If (betaK <> 0) Then
                writer.WriteElementString("betaK", Str(betaK))
            End If

            If (TetaSup_Picco <> 0) Then
                writer.WriteElementString("TetaSup_Picco", Str(TetaSup_Picco))
            End If

            If (bve_K_Picco <> 0) Then
                writer.WriteElementString("bve_K_Picco", Str(bve_K_Picco))
            End If

            If (qvekmn_Picco <> 0) Then
                writer.WriteElementString("qvekmn_Picco", Str(qvekmn_Picco))
            End If

            For c As Integer = 0 To 11

                If (TetaSup(c) <> 0) Then
                    writer.WriteElementString("TetaSup" & c, Str(TetaSup(c)))
                End If

                If (bve_K(c) <> 0) Then
                    writer.WriteElementString("bve_K" & c, Str(bve_K(c)))
                End If


            Next


            writer.WriteEndElement()

        End Sub


    End Class


    ''' <summary>
    ''' Ventilazione Servizio
    ''' </summary>
    <Serializable()>
    <XmlRoot("LVS")>
    Public Class clLocale_Ventilazione_Servizio
        Implements ICloneable

        'Servizio: Riscaldamento, Raffrescamento, Ventilazione
        Public Enum E_Servizio_Ventilazione
            ''' <summary>
            ''' QualeServizio is written with Str and read back with Val as a number. For example,
            ''' Raffrescamento goes out as " 1", so renumbering these members would change the
            ''' meaning of stored data.
            ''' </summary>
            Riscaldamento = 0
            Raffrescamento = 1
            Ventilazione = 2
            ' named by 021's envelope calculation (indirect flows add nothing for it)
            ACS = 3
            ' named by 021's envelope calculation (the flows of humidification and dehumidification)
            Umidificazione = 4
            Deumidificazione = 5
            ' used by 021 ctrImpianto_Wizard_H.vb
            NON_SPECIFICATO = 6
            TermoventClimatizzazione = 7
        End Enum


        <XmlAttribute("v1")>
        Public Property QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione

        ''' <summary>
        ''' This is the raw stored flag. Code that should see the effective value goes through
        ''' boolVentilazioneMeccanica, which can override it.
        ''' </summary>
        <XmlAttribute("v2")>
        Private VentilazioneMeccanica As Boolean = False
        <XmlIgnore()>
        Public Property boolVentilazioneMeccanica As Boolean
            Get

                ' When ClGlobal.prog is not set, the raw flag is returned unchanged.
                If (ClGlobal.prog Is Nothing) Then Return VentilazioneMeccanica

                ' If EdificioNonDotatoDiImpianto_VENT_2013 is True, this returns False even when
                ' the stored flag is True. The stored value itself is left as it is.
                Return (ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = False AndAlso VentilazioneMeccanica)
            End Get
            Set(value As Boolean)
                VentilazioneMeccanica = value

            End Set
        End Property


        <XmlAttribute("v3")>
        Public Property Waux As Double

        <XmlAttribute("v4")>
        Private HoPortataDiretta As Boolean = True


        <XmlIgnore()>
        Public Property boolHoPortataDiretta As Boolean
            Get

                If (ClGlobal.prog Is Nothing) Then Return HoPortataDiretta

                ' Here the override works the other way: EdificioNonDotatoDiImpianto_VENT_2013 =
                ' True makes the getter return True even when the stored flag is False.
                Return ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 OrElse HoPortataDiretta
            End Get
            Set(value As Boolean)
                HoPortataDiretta = value

            End Set
        End Property


        <XmlAttribute("v5")>
        Public Property boolHoPortateIndirette As Boolean = False

        ''' <summary>
        ''' 1 monolocale/ o appartamento
        ''' 2 multilocale
        ''' </summary>
        <XmlAttribute("v6")>
        Public Property cmbTipologiaAmbiente As Integer

        <XmlAttribute("v7")>
        Public Property A_Finestre As Double

        <XmlAttribute("v8")>
        Public Property boolImponiPortateAriaIndici As Boolean = False

        ''' <summary>
        ''' nd.ventilazione.7 portata imposta per apertura diretta (qop)
        ''' </summary>
        <XmlAttribute("v9")>
        Public Property qop_UserInput As Double


        ''' <summary>
        ''' nd.ventilazione.7 portata imposta per apertura sotto facciata (qos)
        ''' </summary>
        <XmlAttribute("v10")>
        Public Property qos_UserInput As Double

        ''' <summary>
        ''' nBase
        ''' </summary>
        <XmlAttribute("v11")>
        Public Property nBase_UserInput As Double

        <XmlAttribute("v12")>
        Public Property ns_UserInput As Double

        ''' <summary>
        ''' nd.ventilazione.7 portata naturale input
        ''' Caso 1, Ubicato interamente entro volumi riscaldati, Ubicato interamente in volumi non riscaldati, Ubicato parzialmente in volumi non riscaldati, fuori dall’involucro edilizio
        ''' </summary>
        <XmlAttribute("v13")>
        Public Property fve_t_k_UserInput As Double

        <XmlElement("Dir")>
        Public Property PortataDiretta As New clLocale_Ventilazione_PortataDiretta

        <XmlArray("Ind")>
        <XmlArrayItem("I")>
        Public Property collPortateIndirette As New clLocale_Collezione_Ventilazione_PortataIndiretta

        <XmlElement("out")>
        Public Property outVENT As New clLocale_OUTPUT_INV_Ventilazione_Servizio


        Public Sub ReadXml(reader As XmlReader)
            On Error Resume Next

            ' The element is accepted under its short name "vser" or the long name
            ' "Ventilazione_Servizio". Any other position leaves every field untouched.
            If ((reader.Name = "vser") OrElse (reader.Name = "Ventilazione_Servizio")) Then

                reader.ReadStartElement()
                ' Each test accepts both the short attribute-style name and the long property
                ' name, so either naming of the element is read.
                If reader.Name = "v1" OrElse reader.Name = "QualeServizio" Then
                    QualeServizio = Val(reader.ReadElementString())
                End If
                If reader.Name = "v2" OrElse reader.Name = "boolVentilazioneMeccanica" Then
                    ' The element text is converted implicitly to Boolean. WriteXml only writes
                    ' this element when the flag is True.
                    VentilazioneMeccanica = reader.ReadElementString()
                Else : VentilazioneMeccanica = False
                End If
                If reader.Name = "v3" OrElse reader.Name = "waux" Then
                    Waux = Val(reader.ReadElementString())
                Else : Waux = 0
                End If
                If reader.Name = "v4" OrElse reader.Name = "boolHoPortataDiretta" Then
                    ' The field's declared default is True, but an absent v4 is read as False.
                    ' This matches WriteXml, which omits v4 only when the flag is False.
                    HoPortataDiretta = reader.ReadElementString()
                Else : HoPortataDiretta = False
                End If
                If reader.Name = "v5" OrElse reader.Name = "boolHoPortateIndirette" Then
                    boolHoPortateIndirette = reader.ReadElementString()
                Else : boolHoPortateIndirette = False
                End If

                ' From here on, the order must match WriteXml: direct flow, indirect collection,
                ' output object, then c1 through fv. Each step reads only if the reader sits on
                ' its expected name.
                Me.PortataDiretta.ReadXml(reader)

                ' The collection is emptied first so that a repeated read does not accumulate
                ' items. If no collection element follows, it stays empty.
                Me.collPortateIndirette.Clear()

                If reader.Name = "collPortateIndirette" Then
                    reader.ReadStartElement("collPortateIndirette")
                    ' The loop ends only when the reader leaves "PortataIndiretta" elements, so
                    ' each item's ReadXml has to move the reader past its own element.
                    While reader.Name = "PortataIndiretta"
                        Dim voce As New clLocale_Ventilazione_PortataIndiretta
                        voce.ReadXml(reader)
                        Me.collPortateIndirette.Add(voce)
                        voce = Nothing
                    End While
                    If reader.Name = "collPortateIndirette" Then
                        reader.ReadEndElement()
                    End If
                End If


                Me.outVENT.ReadXml(reader)

                If reader.Name = "c1" Then
                    ' CInt is used here rather than Val, matching the integer that WriteXml writes
                    ' for c1.
                    Me.cmbTipologiaAmbiente = CInt(reader.ReadElementString("c1"))
                Else : Me.cmbTipologiaAmbiente = 0
                End If
                If reader.Name = "a1" Then
                    Me.A_Finestre = Val(reader.ReadElementString("a1"))
                Else : Me.A_Finestre = 0
                End If
                If reader.Name = "bp" Then
                    Me.boolImponiPortateAriaIndici = reader.ReadElementString("bp")
                Else : Me.boolImponiPortateAriaIndici = False
                End If


                If reader.Name = "qop" Then
                    Me.qop_UserInput = Val(reader.ReadElementString("qop"))
                Else : Me.qop_UserInput = 0
                End If
                If reader.Name = "qos" Then
                    Me.qos_UserInput = Val(reader.ReadElementString("qos"))
                Else : Me.qos_UserInput = 0
                End If

                If reader.Name = "nb" Then
                    Me.nBase_UserInput = Val(reader.ReadElementString("nb"))
                Else : Me.nBase_UserInput = 0
                End If
                If reader.Name = "ns" Then
                    Me.ns_UserInput = Val(reader.ReadElementString("ns"))
                Else : Me.ns_UserInput = 0
                End If
                If reader.Name = "fv" Then
                    Me.fve_t_k_UserInput = Val(reader.ReadElementString("fv"))
                Else : Me.fve_t_k_UserInput = 0
                End If

                ' The closing tag is consumed only when the reader is actually on it, so the
                ' method does not read past unexpected content.
                If ((reader.Name = "vser") OrElse (reader.Name = "Ventilazione_Servizio")) AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

            End If

        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("vser")

            ' v1 is always written, even when it is 0 (Riscaldamento), so the service type is
            ' always present in the output.
            writer.WriteElementString("v1", Str(QualeServizio))

            ' The private fields are written, not the public properties, so the stored raw values
            ' are saved rather than the values overridden through ClGlobal.prog.
            If VentilazioneMeccanica Then
                writer.WriteElementString("v2", Str(VentilazioneMeccanica))
            End If

            If (Waux <> 0) Then
                writer.WriteElementString("v3", Str(Waux))
            End If

            If (HoPortataDiretta) Then
                writer.WriteElementString("v4", Str(HoPortataDiretta))
            End If
            If (boolHoPortateIndirette) Then
                writer.WriteElementString("v5", Str(boolHoPortateIndirette))
            End If

            Me.PortataDiretta.WriteXml(writer)

            ' An empty collection writes no wrapper element. ReadXml then finds no
            ' "collPortateIndirette" and leaves the cleared collection empty.
            If (Me.collPortateIndirette.Count > 0) Then
                writer.WriteStartElement("collPortateIndirette")

                For Each voce As clLocale_Ventilazione_PortataIndiretta In collPortateIndirette
                    voce.WriteXml(writer)
                Next
                writer.WriteEndElement()
            End If

            Me.outVENT.WriteXml(writer)

            ' c1 is always written, even when it is 0, and is converted implicitly to text.
            writer.WriteElementString("c1", Me.cmbTipologiaAmbiente)
            If (Me.A_Finestre <> 0) Then
                writer.WriteElementString("a1", Str(Me.A_Finestre))
            End If
            If (Me.boolImponiPortateAriaIndici) Then
                writer.WriteElementString("bp", Me.boolImponiPortateAriaIndici)
            End If

            If (Me.qop_UserInput <> 0) Then
                writer.WriteElementString("qop", Str(Me.qop_UserInput))
            End If
            If (Me.qos_UserInput <> 0) Then
                writer.WriteElementString("qos", Str(Me.qos_UserInput))
            End If

            If (Me.nBase_UserInput <> 0) Then
                writer.WriteElementString("nb", Str(Me.nBase_UserInput))
            End If
            If (Me.ns_UserInput <> 0) Then
                writer.WriteElementString("ns", Str(Me.ns_UserInput))
            End If
            If (Me.fve_t_k_UserInput <> 0) Then
                writer.WriteElementString("fv", Str(Me.fve_t_k_UserInput))
            End If

            writer.WriteEndElement()



        End Sub


        Public ReadOnly Property NessunaVentilazioneImpostata() As Boolean
            Get
                ' Because this uses the public getters, it returns False whenever
                ' EdificioNonDotatoDiImpianto_VENT_2013 is True, since boolHoPortataDiretta is
                ' then forced True.
                Return (Me.boolHoPortataDiretta = False AndAlso Me.boolHoPortateIndirette = False AndAlso Me.boolImponiPortateAriaIndici = False)

            End Get
        End Property

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' The serializer copy cannot be relied on for the private flags, whose public wrappers
            ' are marked XmlIgnore. The two raw fields are therefore set directly on the result.
            Dim res As clLocale_Ventilazione_Servizio = Serializzatore.Clone(Me, GetType(clLocale_Ventilazione_Servizio))
            res.VentilazioneMeccanica = Me.VentilazioneMeccanica
            res.HoPortataDiretta = Me.HoPortataDiretta
            Return res
        End Function
    End Class

End Namespace
