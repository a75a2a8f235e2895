''' <summary>
''' Holds one heating-plant project: site and client data, hydraulic and calculation settings, saved
''' results, and three collections (objects, rooms, levels) that the other methods query and edit.
''' caricaImpianto and salvaImpianto move the whole state to and from an XML file through ReadXml
''' and WriteXml. Those two must keep the same element order, because many elements are read by
''' position rather than by name. ReadXml ends by calling RicalcolaCodici, so every loaded object
''' gets its final display code. Duplica reuses the same XML path through a temporary file to copy
''' the plant, while Clone copies it with binary serialization. The lookup, load-sharing and power
''' methods walk collOggetti or collLocali by index and tell objects apart by TipoOggetto or by type
''' checks.
''' </summary>
Public Class clImpianto2
    Implements ICloneable

    ''' <summary>
    ''' The constructor replaces this empty default with a fresh GUID. ReadXml overwrites it with
    ''' the file's GUID when a "GUID" element is the first child of the root.
    ''' </summary>
    Public Property GUID As [String] = ""
    ''' <summary>
    ''' Saved as "tens" through Str and read back through Val. When the element is missing on load,
    ''' ReadXml resets it to 0.5 rather than keeping the current value.
    ''' </summary>
    Public Property TensioneSpline As Single = 0.5F
    Public Property DisegnaSpline As Boolean
    ''' <summary>
    ''' Saved as "rcatt". A load without that element resets it to 0.04, the same as this
    ''' initializer.
    ''' </summary>
    Public Property RaggioCattura As Double = 0.04
    Public Property iddbPavimento As Integer = 0
    ''' <summary>
    ''' Saved as "profo". On load, any value above 1 is replaced with 0.05.
    ''' </summary>
    Public Property ProfonditaPannello As Double = 0.05
    Public Property Altezza As Double
    ''' <summary>
    ''' Saved as "pass" together with the following "dire" value. After a load, a value of zero or
    ''' less becomes 0.3.
    ''' </summary>
    Public Property Passo As Double = 0.2
    ''' <summary>
    ''' This initializer is negative, so on a fresh instance the load fallback in ReadXml always
    ''' replaces it with 1 unless the file supplies a positive value.
    ''' </summary>
    Public Property Direzione As Double = -1
    ''' <summary>
    ''' These calculated values are written after the levels section and are read back without any
    ''' presence check, so ReadXml expects them in exactly that order.
    ''' </summary>
    Public Property VasoCalcolato As Single
    Public Property PrevalenzaCalcolata As Single
    Public Property PortataCalcolata As Single
    Public Property PotenzaCalcolata As Single
    Public Property VelocitaMaxCalcolata As Single
    Public Property VelocitaMinCalcolata As Single
    ''' <summary>
    ''' These two parallel arrays are written as repeated "Oggetto" and "Velocita" elements. After a
    ''' load, each holds at least one element even when the file has none.
    ''' </summary>
    Public Property IndiciOggetti_VelocitaTubi As Integer()
    Public Property VelocitaOggetti_VelocitaTubi As Single()
    Public Property nWarning_VelocitaTubi As Integer
    ''' <summary>
    ''' The default catalogue ids below are persisted as "de1" to "de10", in a fixed order that
    ''' ReadXml relies on.
    ''' </summary>
    Public Property default_id_generatore As Integer = 5668
    Public Property default_id_tubo1 As Integer = 85
    Public Property default_id_tubo2 As Integer = 84
    Public Property default_id_collettore As Integer = 34
    Public Property default_id_radiatore As Integer = 1667
    Public Property default_id_ventilo As Integer = 1
    Public Property default_id_pannello As Integer = 7
    Public Property default_fabb_mc As Double = 34
    Public Property default_id_valvola As Integer = 113
    Public Property default_id_detentore As Integer = 32
    ''' <summary>
    ''' Written as "LivelloCorrente" only when it is set. caricaImpianto clears it before reading.
    ''' </summary>
    Public Property LivelloCorrente As clLivelloImpianti
    Public Property Usa442 As Boolean
    Public Property Impianto_Indirizzo As String
    Public Property Impianto_NumeroCivico As String
    Public Property Impianto_Edificio As String
    Public Property Impianto_Impianto As String
    Public Property Impianto_Immagine As String
    Public Property Impianto_Committente As String
    Public Property Impianto_IndirizzoCommittente As String
    Public Property Intro As String
    Public Property Impianto_Comune As String
    Public Property TempEsternaProgetto As Single
    Public Property Impianto_Data As Date
    Public Property Impianto_Operatore As String
    Public Property NomeXMLImpianto As String
    Public Property Impianto_Provincia As String
    Public Property Impianto_CAP As String
    Public Property ID_ProgArch As Integer
    Public Property ID_ProgImp As Integer
    Public Property ID_DirLavISol As Integer
    Public Property ID_DirLavImp As Integer
    Public Property Id_Comm As Integer
    Public Property Id_Prop As Integer
    ''' <summary>
    ''' These five values are set by the constructor but are neither written by WriteXml nor read by
    ''' ReadXml, so a load keeps whatever the instance already held.
    ''' </summary>
    Public Property PressioneSicurezza As [Single]
    Public Property AltezzaIdrostatica As [Single]
    Public Property MaggiorazioneBattente As [Single]
    Public Property DistanzaVasoValvola As [Single]
    Public Property CapacitaAggiuntive As [Single]
    Public Property VerificaV As Boolean
    Public Property DeltaT As [Single]
    Public Property TMandata As [Single]
    ''' <summary>
    ''' The scenario fields are saved as "sc1" to "sc6". Only the first one is checked by name on
    ''' load; the other five are read by position.
    ''' </summary>
    Public Property Scenario_Isolamento As Boolean
    Public Property Scenario_IsolamentoGrado As [Single]
    Public Property Scenario_SostGen As Boolean
    Public Property Scenario_DeltaT As [Single]
    Public Property Scenario_TipoGeneratore As [String]
    Public Property Scenario_TMandata As Single
    Public Property VelocitaMin As [Single]
    Public Property VelocitaMax As [Single]
    Public Property VmediaPrincipale As [Single]
    Public Property UsaDiametriImpostati As Boolean
    Public Property VmediaAnelli As [Single]
    Public Property Squadratura As Squadratura
    ''' <summary>
    ''' Scenario_TipoGeneratore holds the numeric value of a generator enum member as text, because
    ''' CStr on an enum gives its number and not its name. That text is mapped to an Italian label
    ''' here, and any other text, empty included, yields "".
    ''' </summary>
    ReadOnly Property Scenario_TipoGeneratoreITA() As [String]
        Get
            Select Case Scenario_TipoGeneratore
                Case CStr(TERMOLOG.Strumenti.Programma.clGeneratore.E_SCELTA_TIPO_GENERATORE.Caldaia)
                    Return "Caldaia a condensazione"
                Case CStr(TERMOLOG.Strumenti.Programma.clGeneratore.E_SCELTA_TIPO_GENERATORE.PdC)
                    Return "Pompa di calore"
                Case CStr(TERMOLOG.Strumenti.Programma.clGeneratore.E_SCELTA_TIPO_GENERATORE.PdC_Geotermica)
                    Return "Pompa di calore geotermica"
                Case CStr(TERMOLOG.Strumenti.Programma.clGeneratore.E_SCELTA_TIPO_GENERATORE.TeleriscaldamentoZonale)
                    Return "Teleriscaldamento"
                Case CStr(TERMOLOG.Strumenti.Programma.clGeneratore.E_SCELTA_TIPO_GENERATORE.CaldaiaABiomasse)
                    Return "Caldaia a biomasse"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Stops at the first object whose TipoOggetto matches. It returns False both for a missing
    ''' collection and for no match.
    ''' </summary>
    Public Function HaElemento(cosa As clClasseBase.E_TIPO_OGGETTO) As Boolean
        If (collOggetti Is Nothing) Then
            Return False
        End If
        For i As Integer = 0 To collOggetti.Count - 1
            If (collOggetti(i).TipoOggetto = cosa) Then
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Counts every object of the given type in one pass. The result is 0 when the collection is
    ''' Nothing or empty.
    ''' </summary>
    Public Function ContaElemento(cosa As clClasseBase.E_TIPO_OGGETTO) As Integer
        Dim Conta As Integer
        If (collOggetti Is Nothing) Then
            Return 0
        End If
        For i As Integer = 0 To collOggetti.Count - 1
            If (collOggetti(i).TipoOggetto = cosa) Then
                Conta += 1
            End If
        Next
        Return Conta
    End Function

    ''' <summary>
    ''' Saved as "ines" only when True. A missing element on load therefore means False.
    ''' </summary>
    Public Property inEsecutivo As Boolean

    ''' <summary>
    ''' All three collections are created by the constructor. caricaImpianto clears them, and
    ''' ReadXml only appends to them.
    ''' </summary>
    Public Property collOggetti As clCollezioneOggetti
    Public Property collLocali As clCollezioneLocaliImpianti
    Public Property collLivelli As clCollezioneLivelliImpianti

    ''' <summary>
    ''' Gives every room a unit and a zone name. A room that already has a unit GUID registers that
    ''' unit. A room without one joins the first unit registered so far, or starts a new unit if
    ''' none exists yet. Order matters: if room 1 has no unit and room 2 has unit X, room 1 gets a
    ''' new unit Y, and Y is registered first in the dictionary.
    ''' </summary>
    Public Sub Armonizza()
        On Error Resume Next

        Dim livelli As New Generic.List(Of String)
        For i As Integer = 0 To collLocali.Count - 1
            If livelli.Contains(collLocali(i).GUIDLivello) = False Then livelli.Add(collLocali(i).GUIDLivello)
        Next

        Dim Unita As New Generic.Dictionary(Of String, String)
        Dim nome As String
        Unita.Clear()
        ' Unita maps unit GUID to unit name. Only the first name seen for a GUID is kept, even if
        ' later rooms carry a different name.
        For i As Integer = 0 To collLocali.Count - 1
            If collLocali(i).GUIDUnita <> "" Then
                If Unita.ContainsKey(collLocali(i).GUIDUnita) = False Then
                    Unita.Add(collLocali(i).GUIDUnita, collLocali(i).Unita)
                End If
            Else
                ' No unit is known yet, so a new GUID is created. An empty unit name is filled
                ' with the collection-wide NomeUnita.
                If Unita.Count = 0 Then
                    collLocali(i).GUIDUnita = System.Guid.NewGuid.ToString
                    If collLocali(i).Unita = "" Then collLocali(i).Unita = collLocali.NomeUnita
                    Unita.Add(collLocali(i).GUIDUnita, collLocali(i).Unita)
                Else
                    ' The first entry the dictionary enumerates becomes the unit for this room,
                    ' and both its GUID and its name are copied onto the room.
                    Dim pp = Unita.GetEnumerator : pp.MoveNext()
                    collLocali(i).GUIDUnita = pp.Current.Key
                    collLocali(i).Unita = pp.Current.Value
                End If
            End If
        Next
        ' Rooms with an empty zone name take the collection-wide NomeZona. Rooms that already have
        ' a name keep it.
        nome = collLocali.NomeZona
        For i As Integer = 0 To collLocali.Count - 1
            If collLocali(i).NomeZona = "" Then collLocali(i).NomeZona = nome
        Next
    End Sub
    ''' <summary>
    ''' Returns one representative room per unit on the given level: the first room found for each
    ''' unit GUID. Level GUIDs are compared without regard to case, and rooms with no unit are
    ''' skipped.
    ''' </summary>
    Public Function GetUI(GUIDLivello As String) As Generic.Dictionary(Of String, clLocaleImpianti)
        Dim Unita As New Generic.Dictionary(Of String, clLocaleImpianti)
        For i As Integer = 0 To collLocali.Count - 1
            If collLocali(i).GUIDUnita = "" Then Continue For
            If Not String.Equals(collLocali(i).GUIDLivello, GUIDLivello, StringComparison.InvariantCultureIgnoreCase) Then Continue For
            If Unita.ContainsKey(collLocali(i).GUIDUnita) = False Then
                Unita.Add(collLocali(i).GUIDUnita, collLocali(i))
            End If
        Next

        Return Unita
    End Function
    ''' <summary>
    ''' Lists every room on the level that belongs to the given unit, keyed by room GUID. The level
    ''' comparison ignores case, but the unit GUID must match exactly. Two rooms with the same GUID
    ''' would make Add throw, and this method has no error trap.
    ''' </summary>
    Public Function GetZone(GUIDLivello As String, GUIDUnita As String) As Generic.Dictionary(Of String, clLocaleImpianti)
        Dim Unita As New Generic.Dictionary(Of String, clLocaleImpianti)
        For i As Integer = 0 To collLocali.Count - 1
            If Not String.Equals(collLocali(i).GUIDLivello, GUIDLivello, StringComparison.InvariantCultureIgnoreCase) Then Continue For
            If collLocali(i).GUIDUnita = GUIDUnita Then Unita.Add(collLocali(i).GUID, collLocali(i))
        Next
        Return Unita
    End Function

    ''' <summary>
    ''' With an empty livello, every object's Selezionato flag is set. Otherwise only objects whose
    ''' drawing Livello matches are set, and both sides are lowercased so the match ignores case.
    ''' </summary>
    Public Sub Seleziona(valore As Boolean, Optional livello As String = "")
        On Error Resume Next
        If livello <> "" Then livello = livello.ToLower
        For i As Integer = 0 To collOggetti.Count - 1
            If (livello <> "") Then
                If collOggetti(i).istanzaDisegno.Livello.ToLower <> livello Then Continue For
            End If

            collOggetti(i).Selezionato = valore
        Next
    End Sub
    ''' <summary>
    ''' Returns Nothing when the index is outside 0 to Count-1 or when the object there is of
    ''' another type, because the local variable is never assigned in those cases. GetAdduzione,
    ''' GetRadiatore, GetGeneratore(index), GetPannello, GetVentilconvettore and GetCollettore
    ''' follow the same pattern.
    ''' </summary>
    Public Function GetTubo(index As Integer) As clTubo
        Dim Radiatore As clTubo
        If collOggetti.Count > index AndAlso index >= 0 Then
            If TypeOf collOggetti(index) Is clTubo Then Radiatore = collOggetti(index)
        End If
        Return Radiatore
    End Function
    Public Function GetAdduzione(index As Integer) As clAdduzione
        Dim Radiatore As clAdduzione
        If collOggetti.Count > index AndAlso index >= 0 Then
            If TypeOf collOggetti(index) Is clAdduzione Then Radiatore = collOggetti(index)
        End If
        Return Radiatore
    End Function
    Public Function GetRadiatore(index As Integer) As clRadiatore
        Dim Radiatore As clRadiatore
        If collOggetti.Count > index AndAlso index >= 0 Then
            If TypeOf collOggetti(index) Is clRadiatore Then Radiatore = collOggetti(index)
        End If
        Return Radiatore
    End Function
    Public Function GetGeneratore(index As Integer) As clGeneratore
        Dim Generatore As clGeneratore
        If collOggetti.Count > index AndAlso index >= 0 Then
            If TypeOf collOggetti(index) Is clGeneratore Then Generatore = collOggetti(index)
        End If
        Return Generatore
    End Function
    ''' <summary>
    ''' Returns the first object in collection order that reports isGeneratore, or Nothing when
    ''' there is none.
    ''' </summary>
    Public Function GetGeneratore() As clGeneratore
        Dim Generatore As clGeneratore
        For i As Integer = 0 To collOggetti.Count - 1
            If (collOggetti(i).isGeneratore() = True) Then
                Generatore = collOggetti(i)
                Return Generatore
            End If
        Next
        Return Nothing
    End Function

    Public Function GetPannello(index As Integer) As clPannello
        Dim Pannello As clPannello
        If collOggetti.Count > index AndAlso index >= 0 Then
            If TypeOf collOggetti(index) Is clPannello Then Pannello = collOggetti(index)
        End If
        Return Pannello
    End Function
    Public Function GetVentilconvettore(index As Integer) As clVentilconvettore
        Dim Ventilconvettore As clVentilconvettore
        If collOggetti.Count > index AndAlso index >= 0 Then
            If TypeOf collOggetti(index) Is clVentilconvettore Then Ventilconvettore = collOggetti(index)
        End If
        Return Ventilconvettore
    End Function
    Public Function GetCollettore(index As Integer) As clCollettore
        Dim Collettore As clCollettore
        If collOggetti.Count > index AndAlso index >= 0 Then
            If TypeOf collOggetti(index) Is clCollettore Then Collettore = collOggetti(index)
        End If
        Return Collettore
    End Function
    ''' <summary>
    ''' Writes the whole plant through WriteXml, either to the given path or, when that is empty, to
    ''' NomeXMLImpianto. An existing file is overwritten.
    ''' </summary>
    Public Sub salvaImpianto(Optional NomeFileTemp As String = "")
        On Error Resume Next
        Dim NomeFile As String = IIf(NomeFileTemp = "", NomeXMLImpianto, NomeFileTemp)
        Dim writer As New IO.StreamWriter(NomeFile)
        Dim xwriter As New Xml.XmlTextWriter(writer)
        WriteXml(xwriter)
        ' The XML writer is closed before the stream writer so that its buffered output reaches
        ' the file first.
        xwriter.Close()
        writer.Close()
    End Sub

    ''' <summary>
    ''' Resets the header fields and empties all three collections before reading. Without this
    ''' reset, ReadXml would append the file's objects to the ones already loaded.
    ''' </summary>
    Public Sub caricaImpianto(Optional NomeFileTemp As String = "")
        On Error Resume Next
        Impianto_Indirizzo = ""
        Impianto_NumeroCivico = ""
        Impianto_Edificio = ""
        Impianto_Impianto = ""
        Impianto_Immagine = ""
        Impianto_Committente = ""
        Impianto_IndirizzoCommittente = ""
        Impianto_Data = Now.Date
        Impianto_Operatore = ""
        Impianto_Comune = ""
        Impianto_Provincia = ""
        Impianto_CAP = ""
        collOggetti.Clear()
        collLocali.Clear()
        collLivelli.Clear()
        TempEsternaProgetto = 0
        LivelloCorrente = Nothing
        ' The path to read is fixed here, before NomeXMLImpianto is emptied. The property stays
        ' empty after this call.
        If NomeFileTemp = "" Then NomeFileTemp = NomeXMLImpianto
        NomeXMLImpianto = ""

        Dim impiantoFileInfo = New IO.FileInfo(IIf(NomeFileTemp = "", NomeXMLImpianto, NomeFileTemp))
        ' When the file does not exist, the method returns with the plant already reset, which
        ' leaves an empty plant.
        If Not impiantoFileInfo.Exists Then
            Exit Sub
        End If


        Dim reader = New IO.StreamReader(If(NomeFileTemp = "", NomeXMLImpianto, NomeFileTemp))
        Dim xReader = New Xml.XmlTextReader(reader)
        ' With DTD processing prohibited, a DOCTYPE in the file raises an error instead of being
        ' expanded. With no resolver, no external resource is fetched during the read.
        xReader.DtdProcessing = Xml.DtdProcessing.Prohibit
        xReader.XmlResolver = Nothing
        ReadXml(xReader)
        xReader.Close()
        reader.Close()

    End Sub

    ''' <summary>
    ''' Only panels and radiators are checked for a link to the room. Fan coils are not considered.
    ''' An empty GUID always returns False.
    ''' </summary>
    Public Function LocaleèUsato(GuidLocale As String) As Boolean
        On Error Resume Next
        If GuidLocale = "" Then Return False
        For i As Integer = 0 To collOggetti.Count - 1
            If TypeOf collOggetti(i) Is clPannello Then
                If DirectCast(collOggetti(i), clPannello).GUID_Locale = GuidLocale Then
                    Return True
                End If
            ElseIf TypeOf collOggetti(i) Is clRadiatore Then
                If DirectCast(collOggetti(i), clRadiatore).GUID_Locale = GuidLocale Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Unlinks panels and radiators from the room by clearing their GUID_Locale. Fan coils keep
    ''' their link. An empty GUID does nothing.
    ''' </summary>
    Public Sub EliminaImpiantoDaPannelliERadiatori(GuidLocale As String)
        On Error Resume Next
        If GuidLocale = "" Then Exit Sub
        For i As Integer = 0 To collOggetti.Count - 1
            If TypeOf collOggetti(i) Is clPannello Then
                If DirectCast(collOggetti(i), clPannello).GUID_Locale = GuidLocale Then
                    DirectCast(collOggetti(i), clPannello).GUID_Locale = ""
                End If
            ElseIf TypeOf collOggetti(i) Is clRadiatore Then
                If DirectCast(collOggetti(i), clRadiatore).GUID_Locale = GuidLocale Then
                    DirectCast(collOggetti(i), clRadiatore).GUID_Locale = ""
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sums Watt over radiators, fan coils and panels. The loop counts from 1 to N and indexes with
    ''' i - 1, so it covers items 0 to N-1, and an empty collection gives 0.
    ''' </summary>
    Public Function GetPotenzaTot() As Double
        On Error Resume Next

        Dim potenza As Double = 0
        Dim N As Integer = collOggetti.Count
        For i As Integer = 1 To N
            If collOggetti.Item(i - 1).TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE Then
                potenza += DirectCast(collOggetti.Item(i - 1), clRadiatore).Watt
            End If
            If collOggetti.Item(i - 1).TipoOggetto = clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI Then
                potenza += DirectCast(collOggetti.Item(i - 1), clVentilconvettore).Watt
            End If
            If collOggetti.Item(i - 1).TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO Then
                potenza += DirectCast(collOggetti.Item(i - 1), clPannello).Watt
            End If
        Next
        Return potenza

    End Function
    ''' <summary>
    ''' Returns both totals through ByRef parameters, so they are reset to zero first. Imported
    ''' rooms add only their Watt to the transmission total. Other rooms also add a ventilation
    ''' term.
    ''' </summary>
    Public Sub GetPotenze(ByRef wTrasm As Single, ByRef wVent As Single)
        On Error Resume Next
        wTrasm = 0
        wVent = 0
        For Each local As clLocaleImpianti In collLocali
            Dim s As Single
            If local.Importato Then
                wTrasm += local.Watt
            Else
                ' Worked example: a room with Volume 50, NRicambiAria 0.5, TempInterna 20 and
                ' TempEsterna 0 gives 0.34 × 50 × 0.5 × 20 = 170 added to wVent.
                s = 0.34 * local.Volume * local.NRicambiAria * (local.TempInterna - local.TempEsterna)
                wVent += s
                wTrasm += local.Watt
            End If
        Next

    End Sub
    ''' <summary>
    ''' Splits 100 percent of a room's load among the objects of one kind (radiators, panels or fan
    ''' coils) linked to that room. Matching indices are collected first, then shares are assigned
    ''' in collection order. With no matching objects, nothing changes.
    ''' </summary>
    Public Sub SetCaricoLocale(guidlocale As String, elemento As clClasseBase.E_TIPO_OGGETTO)
        On Error Resume Next
        Dim Conta As Integer
        Dim lista As New Generic.List(Of Integer)
        For i As Integer = 0 To collOggetti.Count - 1
            If elemento = clClasseBase.E_TIPO_OGGETTO.RADIATORE AndAlso collOggetti(i).isRadiatore Then
                If DirectCast(collOggetti(i), clRadiatore).GUID_Locale = guidlocale Then
                    Conta += 1
                    lista.Add(i)
                End If
            End If
            If elemento = clClasseBase.E_TIPO_OGGETTO.PANNELLO AndAlso collOggetti(i).isPannello Then
                If DirectCast(collOggetti(i), clPannello).GUID_Locale = guidlocale Then
                    Conta += 1
                    lista.Add(i)
                End If
            End If
            If elemento = clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI AndAlso collOggetti(i).isVentilConvettore Then
                If DirectCast(collOggetti(i), clVentilconvettore).GUID_Locale = guidlocale Then
                    Conta += 1
                    lista.Add(i)
                End If
            End If

        Next
        ' Integer division gives each object an equal share, and the remainder goes to the last
        ' one so the shares add up to exactly 100. For example, with 3 radiators, 100 \ 3 = 33 and
        ' the remainder is 1, so the shares are 33, 33 and 34.
        If Conta > 0 Then
            Dim perc As Integer = 100
            perc = perc \ Conta
            Dim diff = 100 - perc * Conta
            For i As Integer = 0 To lista.Count - 1
                If i = lista.Count - 1 Then perc += diff
                If collOggetti(lista(i)).isRadiatore Then DirectCast(collOggetti(lista(i)), clRadiatore).Percentuale = perc
                If collOggetti(lista(i)).isPannello Then DirectCast(collOggetti(lista(i)), clPannello).Percentuale = perc
                If collOggetti(lista(i)).isVentilConvettore Then DirectCast(collOggetti(lista(i)), clVentilconvettore).Percentuale = perc
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns IDCollega_Proviene of the first COLLEGA object in collection order, or "" when there
    ''' is none.
    ''' </summary>
    Function getCollegaProviene() As String
        On Error Resume Next
        Dim pp As New clClasseBase
        For i As Integer = 0 To collOggetti.Count - 1
            pp = collOggetti(i)
            Select Case pp.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.COLLEGA
                    Return DirectCast(pp, clCollega).IDCollega_Proviene
            End Select
        Next

        Return ""
    End Function
    ''' <summary>
    ''' Picks the COLLEGA object whose first drawing point lies nearest to (x, y). Ties keep the
    ''' earlier object because the comparison is strict. It returns "" when there are no COLLEGA
    ''' objects.
    ''' </summary>
    Function getCollegaProviene(x As Single, y As Single) As String
        On Error Resume Next
        Dim pp As New clClasseBase
        Dim col As clCollega
        Dim dab As Single
        Dim dmin As Single = Single.MaxValue
        Dim dcode As String = ""
        For i As Integer = 0 To collOggetti.Count - 1
            pp = collOggetti(i)
            Select Case pp.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.COLLEGA
                    col = DirectCast(pp, clCollega)
                    ' The squared distance is compared directly. Skipping the square root keeps
                    ' the ordering unchanged: points at distance 3 and 4 compare as 9 and 16.
                    dab = (col.istanzaDisegno.Punti(0).X - x) ^ 2
                    dab += (col.istanzaDisegno.Punti(0).Y - y) ^ 2
                    If dmin > dab Then
                        dcode = col.IDCollega_Proviene
                        dmin = dab
                    End If
            End Select
        Next

        Return dcode
    End Function

    ''' <summary>
    ''' Collects the IDCollega_Proviene values already used by COLLEGA objects and returns the first
    ''' free label of the form "M n", with n from 1 to 1000.
    ''' </summary>
    Function calcolaNuovoCollegaProviene() As String
        On Error Resume Next
        Dim contatori(TERMOLOG.Strumenti.Utili.EnumTotale(GetType(clClasseBase.E_TIPO_OGGETTO))) As Integer
        Dim pp As New clClasseBase
        Dim k As Integer
        Dim cercami As New Generic.List(Of String)
        For i As Integer = 0 To collOggetti.Count - 1
            pp = collOggetti(i)
            k = pp.TipoOggetto
            contatori(k) += 1
            Select Case pp.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.COLLEGA
                    cercami.Add(DirectCast(pp, clCollega).IDCollega_Proviene)
            End Select
        Next

        ' The function's own name holds each candidate. For example, with "M 1" and "M 3" in use,
        ' the loop returns "M 2". If all 1000 labels are taken, the last candidate "M 1000" is
        ' what gets returned.
        For i As Integer = 1 To 1000
            calcolaNuovoCollegaProviene = String.Format("M {0}", i.ToString)
            If cercami.Contains(calcolaNuovoCollegaProviene) = False Then Exit Function
        Next

        Exit Function


    End Function
    ''' <summary>
    ''' Assigns every object a code made of a type prefix and a per-type running number in
    ''' collection order. Radiators, panels and fan coils are then renumbered so that those sharing
    ''' a room get consecutive numbers, with unlinked ones numbered last.
    ''' </summary>
    Sub RicalcolaCodici()
        On Error Resume Next
        Dim contatori(TERMOLOG.Strumenti.Utili.EnumTotale(GetType(clClasseBase.E_TIPO_OGGETTO))) As Integer
        Dim pp As New clClasseBase
        Dim k As Integer
        Dim listaRadiatori As New Generic.Dictionary(Of String, Generic.List(Of clRadiatore))
        Dim listaRadiatoriNonCollegati As New Generic.List(Of clRadiatore)
        Dim pRadiatore As clRadiatore
        Dim listaPannelli As New Generic.Dictionary(Of String, Generic.List(Of clPannello))
        Dim listaPannelliNonCollegati As New Generic.List(Of clPannello)
        Dim pPannello As clPannello

        Dim listaVcon As New Generic.Dictionary(Of String, Generic.List(Of clVentilconvettore))
        Dim listaVconNonCollegati As New Generic.List(Of clVentilconvettore)
        Dim pvcon As clVentilconvettore


        For i As Integer = 0 To collOggetti.Count - 1
            pp = collOggetti(i)
            k = pp.TipoOggetto
            contatori(k) += 1
            Select Case pp.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.ADDUZIONE
                    pp.codice = "A"
                Case clClasseBase.E_TIPO_OGGETTO.COLLETTORE
                    pp.codice = "C"
                Case clClasseBase.E_TIPO_OGGETTO.CURVA
                    pp.codice = "Cv"
                Case clClasseBase.E_TIPO_OGGETTO.GENERATORE
                    pp.codice = "G"
                Case clClasseBase.E_TIPO_OGGETTO.T
                    pp.codice = "Te"
                Case clClasseBase.E_TIPO_OGGETTO.TUBO
                    pp.codice = "T"
                Case clClasseBase.E_TIPO_OGGETTO.VALVOLADETENTORE
                    pp.codice = "VD"
                Case clClasseBase.E_TIPO_OGGETTO.PROVIENE
                    pp.codice = "Mp"
                Case clClasseBase.E_TIPO_OGGETTO.COLLEGA
                    pp.codice = "Mc"
                Case clClasseBase.E_TIPO_OGGETTO.RUBINETTO
                    pp.codice = "Rub"
                Case clClasseBase.E_TIPO_OGGETTO.VALVOLA
                    pp.codice = "V"
                Case clClasseBase.E_TIPO_OGGETTO.MONTANTE
                    pp.codice = "M"
                Case clClasseBase.E_TIPO_OGGETTO.PANNELLO
                    pp.codice = "P"
                    pPannello = DirectCast(pp, clPannello)
                    If pPannello.GUID_Locale <> "" Then
                        If listaPannelli.ContainsKey(pPannello.GUID_Locale) = False Then listaPannelli.Add(pPannello.GUID_Locale, New Generic.List(Of clPannello))
                        listaPannelli(pPannello.GUID_Locale).Add(pPannello)
                    Else
                        listaPannelliNonCollegati.Add(pPannello)
                    End If
                Case clClasseBase.E_TIPO_OGGETTO.RADIATORE
                    pp.codice = "R"
                    pRadiatore = DirectCast(pp, clRadiatore)
                    If pRadiatore.GUID_Locale <> "" Then
                        If listaRadiatori.ContainsKey(pRadiatore.GUID_Locale) = False Then listaRadiatori.Add(pRadiatore.GUID_Locale, New Generic.List(Of clRadiatore))
                        listaRadiatori(pRadiatore.GUID_Locale).Add(pRadiatore)
                    Else
                        listaRadiatoriNonCollegati.Add(pRadiatore)
                    End If
                Case clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI
                    pp.codice = "F"
                    pvcon = DirectCast(pp, clVentilconvettore)
                    If pvcon.GUID_Locale <> "" Then
                        If listaVcon.ContainsKey(pvcon.GUID_Locale) = False Then listaVcon.Add(pvcon.GUID_Locale, New Generic.List(Of clVentilconvettore))
                        listaVcon(pvcon.GUID_Locale).Add(pvcon)
                    Else
                        listaVconNonCollegati.Add(pvcon)
                    End If


            End Select
            ' The counter is indexed by the object's TipoOggetto value, so numbering restarts for
            ' each type. For example, with tubes at positions 0 and 3 and one collector between
            ' them, the codes are T1, C1, T2.
            pp.codice &= contatori(k).ToString
        Next

        'RICALCOLO CODICI RADIATORI
        k = clClasseBase.E_TIPO_OGGETTO.RADIATORE
        ' The radiator counter is reset and radiators are renumbered room by room. For example,
        ' radiators in rooms A, none, B, A become R1, R4, R3, R2: both A radiators first, then B,
        ' then the unlinked one.
        contatori(k) = 0
        Dim Prr = listaRadiatori.GetEnumerator
        Do While Prr.MoveNext
            For Each pRadiatore In Prr.Current.Value
                contatori(k) += 1
                pRadiatore.codice = "R" & contatori(k).ToString
            Next
        Loop
        ' Radiators with no room link always get the highest numbers, after every room-linked
        ' radiator. Panels and fan coils below follow the same two-step scheme.
        For Each pRadiatore In listaRadiatoriNonCollegati
            contatori(k) += 1
            pRadiatore.codice = "R" & contatori(k).ToString
        Next
        'RICALCOLO CODICI PANNELLI
        k = clClasseBase.E_TIPO_OGGETTO.PANNELLO
        contatori(k) = 0
        Dim zzr = listaPannelli.GetEnumerator
        Do While zzr.MoveNext
            For Each pPannello In zzr.Current.Value
                contatori(k) += 1
                pPannello.codice = "P" & contatori(k).ToString
            Next
        Loop
        For Each pPannello In listaPannelliNonCollegati
            contatori(k) += 1
            pPannello.codice = "P" & contatori(k).ToString
        Next

        'RICALCOLO CODICI VENTILCONVETTORI
        k = clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI
        contatori(k) = 0
        Dim pvrl = listaVcon.GetEnumerator
        Do While pvrl.MoveNext

            For Each pvcon In pvrl.Current.Value
                contatori(k) += 1
                pvcon.codice = "F" & contatori(k).ToString
            Next
        Loop
        For Each pvcon In listaVconNonCollegati
            contatori(k) += 1
            pvcon.codice = "F" & contatori(k).ToString
        Next

    End Sub
    ''' <summary>
    ''' Copies the plant by writing it to a temporary XML file and reading that file into a new
    ''' instance. Every copied object gets a new GUID and can be shifted by (deltax, deltay).
    ''' soloSelezionate keeps only the selected objects in the copy. taglia, together with
    ''' soloSelezionate, also removes the selected objects from this plant.
    ''' </summary>
    Function Duplica(livello As Integer, soloSelezionate As Boolean, Optional deltax As Double = 0, Optional deltay As Double = 0, Optional taglia As Boolean = False) As clImpianto2
        On Error Resume Next
        Dim PianoTemp As New clImpianto2
        ' The temporary file sits in the program's INI folder under a fixed name, so concurrent
        ' calls would share it. It is deleted before returning.
        Dim NomeFileDup As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "dup.xml")

        Dim writerDup As New IO.StreamWriter(NomeFileDup)
        Dim xwriterDup As New Xml.XmlTextWriter(writerDup)
        WriteXml(xwriterDup)
        xwriterDup.Close()
        writerDup.Close()


        Dim readerDup As New IO.StreamReader(NomeFileDup)
        Dim xReaderDup As New Xml.XmlTextReader(readerDup)
        ' A freshly opened reader has no current node, so one Read positions it on the first node
        ' before ReadXml calls ReadStartElement. ReadXml also runs RicalcolaCodici on the copy.
        If xReaderDup.Name = "" Then xReaderDup.Read()
        PianoTemp.ReadXml(xReaderDup)
        xReaderDup.Close()
        readerDup.Close()

        Dim dizionarioneo As New Generic.Dictionary(Of String, String)
        Dim nuovoguid As String
        Dim deleteIt As New Generic.List(Of clClasseBase)
        Dim taglialist As New Generic.List(Of clClasseBase)

        ' Objects are shifted only when at least one offset is nonzero. Both the drawing and its
        ' text label are moved by the same amount.
        Dim disegnaDelta As Boolean = deltax <> 0 OrElse deltay <> 0
        For i As Integer = 0 To PianoTemp.collOggetti.Count - 1
            If soloSelezionate Then
                If PianoTemp.collOggetti(i).Selezionato = False Then deleteIt.Add(PianoTemp.collOggetti(i))
            End If

            ' Each object's old GUID is recorded against its new one in dizionarioneo. Unselected
            ' objects are still given new GUIDs before they are removed.
            Dim oldguid = PianoTemp.collOggetti(i).GUID
            nuovoguid = System.Guid.NewGuid.ToString
            dizionarioneo.Add(PianoTemp.collOggetti(i).GUID, nuovoguid)
            PianoTemp.collOggetti(i).GUID = nuovoguid
            If disegnaDelta Then
                PianoTemp.collOggetti(i).istanzaDisegno.Trasla(deltax, deltay)
                PianoTemp.collOggetti(i).istanzaDisegnoTesto.Trasla(deltax, deltay)
            End If

        Next
        ' Removal happens after the index loop has finished, so deleting items does not shift the
        ' indices still to be visited.
        If soloSelezionate AndAlso deleteIt.Count > 0 Then
            For i As Integer = 0 To deleteIt.Count - 1
                PianoTemp.collOggetti.Remove(deleteIt(i))
            Next
        End If
        ' Selected objects are gathered first and removed afterwards. Only objects in collOggetti
        ' are removed; rooms and levels are untouched.
        If soloSelezionate AndAlso taglia Then
            For i As Integer = 0 To collOggetti.Count - 1
                If Me.collOggetti(i).Selezionato Then taglialist.Add(collOggetti(i))
            Next
            For i As Integer = 0 To taglialist.Count - 1
                collOggetti.Remove(taglialist(i))
            Next
        End If
        If IO.File.Exists(NomeFileDup) Then IO.File.Delete(NomeFileDup)

        Return PianoTemp
    End Function
    ''' <summary>
    ''' Copies the whole object graph through BinaryFormatter into memory and back. Every reachable
    ''' object must be serializable by it. Because of On Error Resume Next, a failure leaves ritorno
    ''' as Nothing and returns that.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim stream As New IO.MemoryStream
        Dim serializer As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        serializer.Serialize(stream, Me)
        stream.Seek(0, IO.SeekOrigin.Begin)
        Dim ritorno As clImpianto2 = serializer.Deserialize(stream)
        stream.Close()

        Return ritorno
    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads the format written by WriteXml. Optional elements are tested by name before reading,
    ''' while several groups are read purely in sequence. A mismatched element makes
    ''' ReadElementString fail, and On Error Resume Next then skips that statement.
    ''' </summary>
    Sub ReadXml(reader As Xml.XmlReader)
        On Error Resume Next
        reader.ReadStartElement("Impianto")
        ' This is the pattern for an optional element: the current element name is checked, and
        ' the element is read only when it matches. Otherwise the field keeps its value or gets
        ' the default from the else branch.
        If reader.Name = "GUID" Then GUID = reader.ReadElementString()

        Impianto_Indirizzo = reader.ReadElementString("Impianto_Indirizzo")
        If reader.Name = "civico" Then Impianto_NumeroCivico = reader.ReadElementString("civico")

        Impianto_Edificio = reader.ReadElementString("Impianto_Edificio")
        Impianto_Impianto = reader.ReadElementString("Impianto_Impianto")
        If reader.Name = "Impianto_Immagine" Then Impianto_Immagine = reader.ReadElementString("Impianto_Immagine")

        Impianto_Committente = reader.ReadElementString("Impianto_Committente")
        Impianto_IndirizzoCommittente = reader.ReadElementString("Impianto_IndirizzoCommittente")
        ' The stored text is accepted only if IsDate recognises it. Otherwise the current date and
        ' time are used, unlike caricaImpianto, which resets the field to today's date without a
        ' time.
        Dim data As String = reader.ReadElementString("Impianto_Data")
        If IsDate(data) Then
            Impianto_Data = data
        Else
            Impianto_Data = Now
        End If
        Impianto_Operatore = reader.ReadElementString("Impianto_Operatore")
        If reader.Name = "pImpiantoComune" Then
            Impianto_Comune = reader.ReadElementString("pImpiantoComune")
        Else
            Impianto_Comune = ""
        End If
        If reader.Name = "pImpiantoTExt" Then
            TempEsternaProgetto = Val(reader.ReadElementString("pImpiantoTExt"))
        Else
            TempEsternaProgetto = 0
        End If

        If reader.Name = "p_Impianto_Provincia" Then
            Impianto_Provincia = reader.ReadElementString("p_Impianto_Provincia")
        Else
            Impianto_Provincia = ""
        End If
        If reader.Name = "p_Impianto_CAP" Then
            Impianto_CAP = reader.ReadElementString("p_Impianto_CAP")
        Else
            Impianto_CAP = ""
        End If
        Usa442 = False
        If reader.Name = "Usa442" Then
            Usa442 = reader.ReadElementString("Usa442")
        End If
        ' The presence of "pID_DirLavImp" is taken to mean that the next four id elements follow
        ' it in this fixed order.
        If reader.Name = "pID_DirLavImp" Then
            ID_DirLavImp = reader.ReadElementString("pID_DirLavImp")
            ID_DirLavISol = reader.ReadElementString("pID_DirLavIsol")
            ID_ProgArch = reader.ReadElementString("pID_PrgArch")
            ID_ProgImp = reader.ReadElementString("pID_prgImp")
            Id_Comm = reader.ReadElementString("pID_Comm")
        End If
        If reader.Name = "pID_Prop" Then
            Id_Prop = reader.ReadElementString("pID_Prop")
        End If
        If reader.Name = "pIntro" Then
            Intro = reader.ReadElementString("pIntro")
        End If
        ' Each drawing setting either comes from the file or is reset to its default here: height
        ' 0, capture radius 0.04, spline tension 0.5, and both flags False.
        If reader.Name = "Hc" Then
            Altezza = Val(reader.ReadElementString())
        Else
            Altezza = 0
        End If
        If reader.Name = "rcatt" Then
            RaggioCattura = Val(reader.ReadElementString())
        Else
            RaggioCattura = 0.04
        End If
        If reader.Name = "tens" Then
            TensioneSpline = CSng(Val(reader.ReadElementString()))
        Else
            TensioneSpline = 0.5F
        End If
        If reader.Name = "ines" Then
            inEsecutivo = CBool(reader.ReadElementString())
        Else
            inEsecutivo = False
        End If
        If reader.Name = "spl" Then
            DisegnaSpline = CBool(reader.ReadElementString())
        Else
            DisegnaSpline = False
        End If


        ' The codes given in the loop below are provisional. RicalcolaCodici at the end of ReadXml
        ' overwrites every object's code, including the Montante objects, which get none here.
        Dim contatoriOggetti(13) As Integer
        Dim pAdduzione As clAdduzione
        Dim pCollettore As clCollettore
        Dim pCurva As clCurva
        Dim pGeneratore As clGeneratore
        Dim pMontante As clMontante
        Dim pPannello As clPannello
        Dim pRadiatore As clRadiatore
        Dim pT As clT
        Dim pTubo As clTubo
        Dim pValvoleDetentori As clValvoleDetentori
        Dim pProviene As clProviene
        Dim pCollega As clCollega
        Dim pRubinetto As clRubinetto
        Dim pValvola As clValvola
        Dim pVentilconvettore As clVentilconvettore

        Dim pLocale As clLocaleImpianti
        Dim pLivello As clLivelloImpianti


        ' Each "Oggetto" wrapper holds exactly one typed element. That element's own start and end
        ' tags are consumed here, and the object's ReadXml reads only the content between them.
        While reader.Name = "Oggetto"
            reader.ReadStartElement("Oggetto")

            Select Case reader.Name

                Case "Adduzione"
                    contatoriOggetti(0) += 1
                    pAdduzione = New clAdduzione
                    reader.ReadStartElement("Adduzione")
                    pAdduzione.ReadXml(reader)
                    reader.ReadEndElement()
                    pAdduzione.codice = "A" & contatoriOggetti(0)
                    pAdduzione.istanzaDisegno.LayerName = "Adduzioni"
                    collOggetti.Add(pAdduzione)
                    pAdduzione = Nothing

                Case "Collettore"
                    contatoriOggetti(1) += 1
                    pCollettore = New clCollettore
                    reader.ReadStartElement("Collettore")
                    pCollettore.ReadXml(reader)
                    reader.ReadEndElement()
                    pCollettore.codice = "C" & contatoriOggetti(1)
                    pCollettore.istanzaDisegno.LayerName = "Collettori"
                    collOggetti.Add(pCollettore)
                    pCollettore = Nothing

                Case "Curva"
                    contatoriOggetti(2) += 1
                    pCurva = New clCurva
                    reader.ReadStartElement("Curva")
                    pCurva.ReadXml(reader)
                    reader.ReadEndElement()
                    pCurva.codice = "Cv" & contatoriOggetti(2)
                    pCurva.istanzaDisegno.LayerName = "Altro"
                    collOggetti.Add(pCurva)
                    pCurva = Nothing

                Case "Generatore"
                    contatoriOggetti(3) += 1
                    pGeneratore = New clGeneratore
                    reader.ReadStartElement("Generatore")
                    pGeneratore.ReadXml(reader)
                    reader.ReadEndElement()
                    pGeneratore.codice = "G" & contatoriOggetti(3)
                    pGeneratore.istanzaDisegno.LayerName = "Impianto"
                    collOggetti.Add(pGeneratore)
                    pGeneratore = Nothing

                Case "Montante"
                    contatoriOggetti(4) += 1
                    pMontante = New clMontante
                    reader.ReadStartElement("Montante")
                    pMontante.ReadXml(reader)
                    reader.ReadEndElement()
                    pMontante.istanzaDisegno.LayerName = "Altro"
                    collOggetti.Add(pMontante)
                    pMontante = Nothing

                Case "Pannello"
                    contatoriOggetti(5) += 1
                    pPannello = New clPannello
                    reader.ReadStartElement("Pannello")
                    pPannello.ReadXml(reader)
                    reader.ReadEndElement()
                    pPannello.codice = "P" & contatoriOggetti(5)
                    pPannello.istanzaDisegno.LayerName = "Pannelli"
                    collOggetti.Add(pPannello)
                    pPannello = Nothing

                Case "Radiatore"
                    contatoriOggetti(6) += 1
                    pRadiatore = New clRadiatore
                    reader.ReadStartElement("Radiatore")
                    pRadiatore.ReadXml(reader)
                    reader.ReadEndElement()
                    pRadiatore.codice = "R" & contatoriOggetti(6)
                    pRadiatore.istanzaDisegno.LayerName = "Radiatori"
                    collOggetti.Add(pRadiatore)
                    pRadiatore = Nothing

                Case "T"
                    contatoriOggetti(7) += 1
                    pT = New clT
                    reader.ReadStartElement("T")
                    pT.ReadXml(reader)
                    reader.ReadEndElement()
                    pT.codice = "Te" & contatoriOggetti(7)
                    pT.istanzaDisegno.LayerName = "Altro"
                    collOggetti.Add(pT)
                    pT = Nothing

                Case "Tubo"
                    contatoriOggetti(8) += 1
                    pTubo = New clTubo
                    reader.ReadStartElement("Tubo")
                    pTubo.ReadXml(reader)
                    reader.ReadEndElement()
                    pTubo.codice = "T" & contatoriOggetti(8)
                    pTubo.istanzaDisegno.LayerName = "Tubi"
                    collOggetti.Add(pTubo)
                    pTubo = Nothing

                Case "ValvolaDetentore"
                    contatoriOggetti(9) += 1
                    pValvoleDetentori = New clValvoleDetentori
                    reader.ReadStartElement("ValvolaDetentore")
                    pValvoleDetentori.ReadXml(reader)
                    reader.ReadEndElement()
                    pValvoleDetentori.codice = "VD" & contatoriOggetti(9)
                    pValvoleDetentori.istanzaDisegno.LayerName = "Altro"
                    collOggetti.Add(pValvoleDetentori)
                    pValvoleDetentori = Nothing

                Case "Proviene"
                    contatoriOggetti(10) += 1
                    pProviene = New clProviene
                    reader.ReadStartElement("Proviene")
                    pProviene.ReadXml(reader)
                    reader.ReadEndElement()
                    pProviene.codice = "Prov" & contatoriOggetti(10)
                    pProviene.istanzaDisegno.LayerName = "Altro"
                    collOggetti.Add(pProviene)
                    pProviene = Nothing

                Case "Collega"
                    contatoriOggetti(11) += 1
                    pCollega = New clCollega
                    reader.ReadStartElement("Collega")
                    pCollega.ReadXml(reader)
                    reader.ReadEndElement()
                    pCollega.codice = "Coll" & contatoriOggetti(11)
                    pCollega.istanzaDisegno.LayerName = "Altro"
                    collOggetti.Add(pCollega)
                    pCollega = Nothing

                Case "Rubinetto"
                    contatoriOggetti(12) += 1
                    pRubinetto = New clRubinetto
                    reader.ReadStartElement("Rubinetto")
                    pRubinetto.ReadXml(reader)
                    reader.ReadEndElement()
                    pRubinetto.codice = "Rub" & contatoriOggetti(12)
                    pRubinetto.istanzaDisegno.LayerName = "Altro"
                    collOggetti.Add(pRubinetto)
                    pRubinetto = Nothing

                Case "Valvola"
                    contatoriOggetti(13) += 1
                    pValvola = New clValvola
                    reader.ReadStartElement("Valvola")
                    pValvola.ReadXml(reader)
                    reader.ReadEndElement()
                    pValvola.codice = "V" & contatoriOggetti(13)
                    pValvola.istanzaDisegno.LayerName = "Altro"
                    collOggetti.Add(pValvola)
                    pValvola = Nothing
                Case "Ventilconvettore"
                    contatoriOggetti(13) += 1
                    pVentilconvettore = New clVentilconvettore
                    reader.ReadStartElement("Ventilconvettore")
                    pVentilconvettore.ReadXml(reader)
                    reader.ReadEndElement()
                    pVentilconvettore.codice = "V" & contatoriOggetti(13)
                    pVentilconvettore.istanzaDisegno.LayerName = "Ventilconvettori"
                    collOggetti.Add(pVentilconvettore)
                    pVentilconvettore = Nothing
            End Select

            reader.ReadEndElement()
        End While
        ' Rooms and then levels follow the objects as runs of repeated elements, and each run ends
        ' at the first element with another name.
        While reader.Name = "Locale"
            pLocale = New clLocaleImpianti
            reader.ReadStartElement("Locale")
            pLocale.ReadXml(reader)
            reader.ReadEndElement()
            collLocali.Add(pLocale)
            pLocale = Nothing
        End While
        While reader.Name = "Livello"
            pLivello = New clLivelloImpianti
            reader.ReadStartElement("Livello")
            pLivello.ReadXml(reader)
            reader.ReadEndElement()
            collLivelli.Add(pLivello)
            pLivello = Nothing
        End While
        ' This element is optional. When it is missing, LivelloCorrente stays Nothing, as
        ' caricaImpianto left it.
        If reader.Name = "LivelloCorrente" Then
            LivelloCorrente = New clLivelloImpianti
            reader.ReadStartElement("LivelloCorrente")
            LivelloCorrente.ReadXml(reader)
            reader.ReadEndElement()
        End If
        ' These two elements are read only to move past them, and their values are discarded.
        If reader.Name = "Xong" Then
            reader.ReadElementString("Xong")
        End If
        If reader.Name = "Yong" Then
            reader.ReadElementString("Yong")
        End If

        'elementi trasmissione calore
        VasoCalcolato = reader.ReadElementString("VasoCalcolato")
        ' These results and the settings below have no presence check, so the file must contain
        ' them in exactly this order. The string values are converted implicitly to Single.
        PrevalenzaCalcolata = reader.ReadElementString("PrevalenzaCalcolata")
        PortataCalcolata = reader.ReadElementString("PortataCalcolata")
        PotenzaCalcolata = reader.ReadElementString("PotenzaCalcolata")
        VelocitaMaxCalcolata = reader.ReadElementString("VelocitaMaxCalcolata")
        VelocitaMinCalcolata = reader.ReadElementString("VelocitaMinCalcolata")
        Dim i As Integer = 0
        ' The array is reset to one element before reading, so even a file with no index entries
        ' leaves a single zero entry.
        ReDim IndiciOggetti_VelocitaTubi(0)
        ' At this point "Oggetto" elements are plain index values rather than object wrappers.
        ' They are told apart from the object loop only by their position after the calculated
        ' results.
        While reader.Name = "Oggetto"
            ReDim Preserve IndiciOggetti_VelocitaTubi(i)
            IndiciOggetti_VelocitaTubi(i) = reader.ReadElementString("Oggetto")
            i += 1
        End While

        i = 0
        ReDim VelocitaOggetti_VelocitaTubi(0)
        While reader.Name = "Velocita"
            ReDim Preserve VelocitaOggetti_VelocitaTubi(i)
            VelocitaOggetti_VelocitaTubi(i) = reader.ReadElementString("Velocita")
            i += 1
        End While


        ' The settings from DeltaT to VmediaPrincipale are read in the same sequence WriteXml
        ' uses.
        nWarning_VelocitaTubi = CInt(reader.ReadElementString("nWarning_VelocitaTubi"))

        DeltaT = reader.ReadElementString("DeltaT")
        TMandata = reader.ReadElementString("TMandata")
        UsaDiametriImpostati = reader.ReadElementString("UsaDiametriImpostati")
        VelocitaMax = reader.ReadElementString("VelocitaMax")
        VelocitaMin = reader.ReadElementString("VelocitaMin")
        VerificaV = reader.ReadElementString("VerificaV")
        VmediaAnelli = reader.ReadElementString("VmediaAnelli")
        VmediaPrincipale = reader.ReadElementString("VmediaPrincipale")

        'squadratura
        Squadratura = New Squadratura
        ' A new Squadratura is created first, so the property is never Nothing even when the file
        ' lacks the element.
        If reader.Name = "Squadratura" Then
            reader.ReadStartElement("Squadratura")
            Squadratura.ReadXml(reader)
            reader.ReadEndElement()
        End If

        ' Only "pass" is checked by name. The next element, written as "dire", is read by position
        ' into Direzione.
        If reader.Name = "pass" Then
            Passo = Val(reader.ReadElementString())
            Direzione = Val(reader.ReadElementString())
        End If
        ' Worked example: loading a file with no "pass" element into a fresh instance keeps Passo
        ' at 0.2, which is positive, while Direzione's initial -1 is replaced with 1.
        If Passo <= 0 Then Passo = 0.3 'retro-compatibilita
        If Direzione <= 0 Then Direzione = 1 'retro-compatibilita

        ' "profo" is followed by "iddbpav", which is read by position. Depths above 1 are treated
        ' as invalid and reset to 0.05.
        If reader.Name = "profo" Then
            ProfonditaPannello = Val(reader.ReadElementString())
            iddbPavimento = Val(reader.ReadElementString())
            If ProfonditaPannello > 1 Then ProfonditaPannello = 0.05
        End If


        ' Elements de2 to de8 are read by position in the order WriteXml uses. de9 and de10 are
        ' checked by name because files without them still load.
        If reader.Name = "de1" Then
            default_id_collettore = Val(reader.ReadElementString())
            default_id_generatore = Val(reader.ReadElementString())
            default_id_pannello = Val(reader.ReadElementString())
            default_id_radiatore = Val(reader.ReadElementString())
            default_id_tubo1 = Val(reader.ReadElementString())
            default_id_tubo2 = Val(reader.ReadElementString())
            default_id_ventilo = Val(reader.ReadElementString())
            default_fabb_mc = Val(reader.ReadElementString())

            If reader.Name = "de9" Then default_id_valvola = Val(reader.ReadElementString())
            If reader.Name = "de10" Then default_id_detentore = Val(reader.ReadElementString())
        End If

        ' Only "sc1" is checked by name. sc2 to sc6 are then read positionally into the remaining
        ' scenario fields.
        If reader.Name = "sc1" Then
            Scenario_Isolamento = CBool(reader.ReadElementString())
            Scenario_IsolamentoGrado = Val(reader.ReadElementString())
            Scenario_SostGen = CBool(reader.ReadElementString())
            Scenario_TMandata = Val(reader.ReadElementString())
            Scenario_DeltaT = Val(reader.ReadElementString())
            Scenario_TipoGeneratore = reader.ReadElementString()
        End If
        ' Consumes the closing tag of "Impianto", so the reader is left after the root element.
        reader.ReadEndElement()

        ' Replaces the provisional codes given above with the final room-grouped numbering.
        RicalcolaCodici()
    End Sub

    ''' <summary>
    ''' Writes the root "Impianto" element and all of its children in the fixed order that ReadXml
    ''' expects. Any change in order or naming here must be matched there.
    ''' </summary>
    Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Impianto")
        writer.WriteElementString("GUID", GUID)

        writer.WriteElementString("Impianto_Indirizzo", Impianto_Indirizzo)
        writer.WriteElementString("civico", Impianto_NumeroCivico)
        writer.WriteElementString("Impianto_Edificio", Impianto_Edificio)
        writer.WriteElementString("Impianto_Impianto", Impianto_Impianto)
        writer.WriteElementString("Impianto_Immagine", Impianto_Immagine)
        writer.WriteElementString("Impianto_Committente", Impianto_Committente)
        writer.WriteElementString("Impianto_IndirizzoCommittente", Impianto_IndirizzoCommittente)
        writer.WriteElementString("Impianto_Data", Impianto_Data)
        writer.WriteElementString("Impianto_Operatore", Impianto_Operatore)
        writer.WriteElementString("pImpiantoComune", Impianto_Comune)
        ' Str always writes a period as the decimal separator and puts a leading space before
        ' non-negative numbers. For example, 0.5 is written as " .5", and Val reads that back as
        ' 0.5 whatever the current culture.
        writer.WriteElementString("pImpiantoTExt", Str(TempEsternaProgetto))

        writer.WriteElementString("p_Impianto_Provincia", Impianto_Provincia)
        writer.WriteElementString("p_Impianto_CAP", Impianto_CAP)
        writer.WriteElementString("Usa442", Usa442)
        writer.WriteElementString("pID_DirLavImp", ID_DirLavImp)
        writer.WriteElementString("pID_DirLavIsol", ID_DirLavISol)
        writer.WriteElementString("pID_PrgArch", ID_ProgArch)
        writer.WriteElementString("pID_prgImp", ID_ProgImp)
        writer.WriteElementString("pID_Comm", Id_Comm)
        writer.WriteElementString("pID_Prop", Id_Prop)

        writer.WriteElementString("pIntro", Intro)
        writer.WriteElementString("Hc", Str(Altezza))
        writer.WriteElementString("rcatt", Str(RaggioCattura))
        writer.WriteElementString("tens", Str(TensioneSpline))
        ' The two flags are written only when True, and ReadXml treats a missing element as False.
        If (inEsecutivo) Then writer.WriteElementString("ines", inEsecutivo)

        If (DisegnaSpline) Then writer.WriteElementString("spl", DisegnaSpline)
        'scrivi Impianto


        For indice_Oggetto As Integer = 0 To collOggetti.Count - 1
            ' Each object gets an "Oggetto" wrapper with a type-specific child element, which
            ' matches the read loop in ReadXml. An object type that matches no case still produces
            ' an empty wrapper.
            writer.WriteStartElement("Oggetto")

            Select Case collOggetti(indice_Oggetto).TipoOggetto

                Case clClasseBase.E_TIPO_OGGETTO.ADDUZIONE
                    writer.WriteStartElement("Adduzione")
                    DirectCast(collOggetti(indice_Oggetto), clAdduzione).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.COLLETTORE
                    writer.WriteStartElement("Collettore")
                    DirectCast(collOggetti(indice_Oggetto), clCollettore).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.CURVA
                    writer.WriteStartElement("Curva")
                    DirectCast(collOggetti(indice_Oggetto), clCurva).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.GENERATORE
                    writer.WriteStartElement("Generatore")
                    DirectCast(collOggetti(indice_Oggetto), clGeneratore).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.MONTANTE
                    writer.WriteStartElement("Montante")
                    DirectCast(collOggetti(indice_Oggetto), clMontante).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.PANNELLO
                    writer.WriteStartElement("Pannello")
                    DirectCast(collOggetti(indice_Oggetto), clPannello).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.RADIATORE
                    writer.WriteStartElement("Radiatore")
                    DirectCast(collOggetti(indice_Oggetto), clRadiatore).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.T
                    writer.WriteStartElement("T")
                    DirectCast(collOggetti(indice_Oggetto), clT).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.TUBO
                    writer.WriteStartElement("Tubo")
                    DirectCast(collOggetti(indice_Oggetto), clTubo).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.VALVOLADETENTORE
                    writer.WriteStartElement("ValvolaDetentore")
                    DirectCast(collOggetti(indice_Oggetto), clValvoleDetentori).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.PROVIENE
                    writer.WriteStartElement("Proviene")
                    DirectCast(collOggetti(indice_Oggetto), clProviene).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.COLLEGA
                    writer.WriteStartElement("Collega")
                    DirectCast(collOggetti(indice_Oggetto), clCollega).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.RUBINETTO
                    writer.WriteStartElement("Rubinetto")
                    DirectCast(collOggetti(indice_Oggetto), clRubinetto).WriteXml(writer)
                    writer.WriteEndElement()

                Case clClasseBase.E_TIPO_OGGETTO.VALVOLA
                    writer.WriteStartElement("Valvola")
                    DirectCast(collOggetti(indice_Oggetto), clValvola).WriteXml(writer)
                    writer.WriteEndElement()
                Case clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI
                    writer.WriteStartElement("Ventilconvettore")
                    DirectCast(collOggetti(indice_Oggetto), clVentilconvettore).WriteXml(writer)
                    writer.WriteEndElement()


            End Select

            writer.WriteEndElement()
        Next
        ' Rooms are written after all objects, and levels after all rooms. ReadXml reads them as
        ' runs in this same order.
        For i As Integer = 0 To collLocali.Count - 1
            writer.WriteStartElement("Locale")
            collLocali(i).WriteXml(writer)
            writer.WriteEndElement()
        Next
        For i As Integer = 0 To collLivelli.Count - 1
            writer.WriteStartElement("Livello")
            collLivelli(i).WriteXml(writer)
            writer.WriteEndElement()
        Next
        ' This element is skipped entirely when no current level is set, and ReadXml treats it as
        ' optional.
        If LivelloCorrente IsNot Nothing Then
            writer.WriteStartElement("LivelloCorrente")
            LivelloCorrente.WriteXml(writer)
            writer.WriteEndElement()
        End If
        'elementi trasmissione calore
        writer.WriteElementString("VasoCalcolato", VasoCalcolato)
        writer.WriteElementString("PrevalenzaCalcolata", PrevalenzaCalcolata)
        writer.WriteElementString("PortataCalcolata", PortataCalcolata)
        writer.WriteElementString("PotenzaCalcolata", PotenzaCalcolata)
        writer.WriteElementString("VelocitaMaxCalcolata", VelocitaMaxCalcolata)
        writer.WriteElementString("VelocitaMinCalcolata", VelocitaMinCalcolata)
        ' Each array is written from index 0 to its upper bound, with the loop counter converted
        ' to Short, and only when the array exists.
        If IndiciOggetti_VelocitaTubi IsNot Nothing Then
            For i As Short = 0 To CShort(UBound(IndiciOggetti_VelocitaTubi))
                writer.WriteElementString("Oggetto", IndiciOggetti_VelocitaTubi(i))
            Next
        End If
        If VelocitaOggetti_VelocitaTubi IsNot Nothing Then
            For i As Short = 0 To CShort(UBound(VelocitaOggetti_VelocitaTubi))
                writer.WriteElementString("Velocita", VelocitaOggetti_VelocitaTubi(i))
            Next
        End If

        writer.WriteElementString("nWarning_VelocitaTubi", nWarning_VelocitaTubi)

        writer.WriteElementString("DeltaT", DeltaT)
        writer.WriteElementString("TMandata", TMandata)
        writer.WriteElementString("UsaDiametriImpostati", UsaDiametriImpostati)
        writer.WriteElementString("VelocitaMax", VelocitaMax)
        writer.WriteElementString("VelocitaMin", VelocitaMin)
        writer.WriteElementString("VerificaV", VerificaV)
        writer.WriteElementString("VmediaAnelli", VmediaAnelli)
        writer.WriteElementString("VmediaPrincipale", VmediaPrincipale)

        ' Squadratura is always written, so a file written here always carries the element that
        ' ReadXml treats as optional.
        writer.WriteStartElement("Squadratura")
        Squadratura.WriteXml(writer)
        writer.WriteEndElement()

        ' Each value is followed directly by its partner ("dire" and "iddbpav"), because ReadXml
        ' reads that partner by position after finding the first name.
        writer.WriteElementString("pass", Str(Passo))
        writer.WriteElementString("dire", Str(Direzione))
        writer.WriteElementString("profo", Str(ProfonditaPannello))
        writer.WriteElementString("iddbpav", Str(iddbPavimento))

        ' Written as de1 to de10 in a fixed order. The reading side depends on that order for de2
        ' to de8.
        writer.WriteElementString("de1", Str(default_id_collettore))
        writer.WriteElementString("de2", Str(default_id_generatore))
        writer.WriteElementString("de3", Str(default_id_pannello))
        writer.WriteElementString("de4", Str(default_id_radiatore))
        writer.WriteElementString("de5", Str(default_id_tubo1))
        writer.WriteElementString("de6", Str(default_id_tubo2))
        writer.WriteElementString("de7", Str(default_id_ventilo))
        writer.WriteElementString("de8", Str(default_fabb_mc))
        writer.WriteElementString("de9", Str(default_id_valvola))
        writer.WriteElementString("de10", Str(default_id_detentore))

        ' Written as sc1 to sc6. Booleans go through implicit conversion, while numbers go through
        ' Str, as with the other numeric settings.
        writer.WriteElementString("sc1", Scenario_Isolamento)
        writer.WriteElementString("sc2", Str(Scenario_IsolamentoGrado))
        writer.WriteElementString("sc3", Scenario_SostGen)
        writer.WriteElementString("sc4", Str(Scenario_TMandata))
        writer.WriteElementString("sc5", Str(Scenario_DeltaT))
        writer.WriteElementString("sc6", Scenario_TipoGeneratore)

        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Sets the hydraulic defaults, creates the three collections and the Squadratura object, and
    ''' generates a new GUID. A later load overwrites some of these values; note that Usa442 becomes
    ''' False when the file has no "Usa442" element.
    ''' </summary>
    Public Sub New()
        On Error Resume Next
        Usa442 = True
        DeltaT = 15
        TMandata = 80
        VmediaPrincipale = 1
        VmediaAnelli = 1
        VelocitaMin = 0.9
        VelocitaMax = 0.9
        VerificaV = True
        CapacitaAggiuntive = 0
        MaggiorazioneBattente = 3
        DistanzaVasoValvola = 0
        UsaDiametriImpostati = True
        AltezzaIdrostatica = 1.5
        PressioneSicurezza = 3.5
        ID_DirLavImp = 0
        ID_DirLavISol = 0
        ID_ProgArch = 0
        ID_ProgImp = 0
        Id_Comm = 0
        Id_Prop = 0
        ' The collections must exist before caricaImpianto, ReadXml or Duplica run, because those
        ' methods call Clear and Add on them directly.
        collOggetti = New clCollezioneOggetti
        collLivelli = New clCollezioneLivelliImpianti
        collLocali = New clCollezioneLocaliImpianti
        Squadratura = New Squadratura
        GUID = System.Guid.NewGuid.ToString
    End Sub

    ''' <summary>
    ''' Loads the registry record with the given id through RetrieveFromDbSqlce and returns its full
    ''' heading. When id is 0, nothing is loaded and the heading of a new, empty record is returned.
    ''' </summary>
    Public Shared Function Intestazione_COMPLETA_Persona(impianto As clImpianto2, id As Integer) As String
        On Error Resume Next
        Dim anacom As New Elementi.clAnagrafica
        If id <> 0 Then anacom.RetrieveFromDbSqlce(id, False)
        Return anacom.Intestazione_COMPLETA
    End Function


End Class
