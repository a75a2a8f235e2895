' Describes photovoltaic installations, a collection of them, and their monthly electrical
' results, with hand-written XML reading and writing for each. Each installation records which
' building units it serves through SelezioneUI and listGUID_UI, and the ServeUI family of
' properties answers whether a given unit is covered. The collection filters installations and
' sums their peak power, yearly energy and largest gross area for a whole building or for one
' certified unit. To do so it loads each installation's per-state data file through the path built
' by nomeFileSlrY and splits a shared installation by unit floor area.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Solare
Imports RensaTra.Serializzatore

<Serializable()>
<Xml.Serialization.XmlRoot("SolareFotovoltaico")>
Public Class cl_SolareFotovoltaico
    Implements ICloneable
    ''' <summary>
    ''' Nome dell'impianto
    ''' </summary>
    <Xml.Serialization.XmlAttributeAttribute("x1")>
    Public Property Nome As String = ""


    ''' <summary>
    ''' GUID identificativo del pannello fotovoltaico
    ''' </summary>
    <Xml.Serialization.XmlAttributeAttribute("x2")>
    Public Property GUID As String = ""


    ''' <summary>
    ''' GUID identificativo delle UI dove è installato
    ''' </summary>
    <Xml.Serialization.XmlArray("x3")>
    <Xml.Serialization.XmlArrayItem("x")>
    Public Property listGUID_UI As New List(Of String)

    ''' <summary>
    ''' Stato a cui è relativo questo pannello fotovoltaico
    ''' </summary>
    <Xml.Serialization.XmlAttributeAttribute("x4")>
    Public Property Stato As String = "STATODIFATTO"


    ''' <summary>
    ''' Indica se il pannello è da inserire nel modello 2D da passare in rhino
    ''' </summary>
    <Xml.Serialization.XmlAttributeAttribute("x5")>
    Public Property Grafico As Boolean

    ''' <summary>
    ''' Indica se il pannello è nuovo,da conservare o esistente
    ''' </summary>
    <Xml.Serialization.XmlAttributeAttribute("x6")>
    Public Property StatoImpianto As E_STATO_IMPIANTO = E_STATO_IMPIANTO.Nuovo

    <Xml.Serialization.XmlAttributeAttribute("x7")>
    Public Property SelezioneUI As E_SEL_UI = E_SEL_UI.Tutte

    Public ReadOnly Property DiPartiComuni As Boolean
        Get
            Return SelezioneUI = E_SEL_UI.PartiComuni
        End Get
    End Property

    ''' <summary>
    ''' Default property, so an installation can be tested as x(guid). Tutte and PartiComuni cover
    ''' every unit and Selezione checks the stored list. Any other value, such as
    ''' AREA_NUMERO_PANNELLI, reaches the final Return False.
    ''' </summary>
    Default ReadOnly Property ServeUI(guidUI As String) As Boolean
        Get
            Select Case SelezioneUI
                Case E_SEL_UI.Tutte
                    Return True
                Case E_SEL_UI.Selezione
                    Return listGUID_UI IsNot Nothing AndAlso listGUID_UI.Contains(guidUI)
                Case E_SEL_UI.PartiComuni
                    Return True
            End Select
            Return False
        End Get
    End Property

    ''' <summary>
    ''' True only for a Selezione holding exactly one unit.
    ''' PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo uses this to give that unit the
    ''' installation's full output rather than a share.
    ''' </summary>
    Public ReadOnly Property ServeSoloUnaUI As Boolean
        Get
            Select Case SelezioneUI
                Case E_SEL_UI.Tutte
                    Return False
                Case E_SEL_UI.Selezione
                    Return listGUID_UI IsNot Nothing AndAlso listGUID_UI.Count = 1
                Case E_SEL_UI.PartiComuni
                    Return False
            End Select
            Return False
        End Get
    End Property

    ReadOnly Property ServeSoloUI(guidUI As String) As Boolean
        Get
            ' AndAlso stops before listGUID_UI(0) unless the list has exactly one element, so the
            ' index is only read when it exists.
            Return ServeSoloUnaUI AndAlso listGUID_UI(0) = guidUI
        End Get
    End Property


    ''' <summary>
    ''' Tutte and PartiComuni return a new list of the GUIDs of the units passed in. Selezione
    ''' returns the stored list itself, so changes made by the caller reach the installation.
    ''' </summary>
    ReadOnly Property UIServite(UIs As IEnumerable(Of UnitàImmobiliare)) As List(Of String)
        Get
            Select Case SelezioneUI
                Case E_SEL_UI.Tutte, E_SEL_UI.PartiComuni
                    Return (From x In UIs Select x.GUID).ToList
                Case E_SEL_UI.Selezione
                    Return listGUID_UI
                Case Else
                    Return New List(Of String)
            End Select
        End Get
    End Property

    Public Enum E_STATO_IMPIANTO
        NC = -1
        Nuovo = 0
        Esistente = 1
        Conservato = 2
        ' used by 021 Elementi/Attestato.StampaAPE.vb
        NonValutato = 3
        Rimosso = 4
    End Enum

    Public Enum E_SEL_UI
        Tutte = 0
        Selezione = 1
        PartiComuni = 2
        ' used by 021 Superbonus/clWizard_ConfrontaSuperbonus.vb
        AREA_NUMERO_PANNELLI = 3
    End Enum

    <Xml.Serialization.XmlIgnore()>
    Public Property Tag As String = ""

    <Xml.Serialization.XmlIgnore()>
    Public Property out As New cl_SolareFotovoltaico_OUTPUT

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next

        ' Returns without consuming anything when the reader is not on this element, leaving the
        ' reader's position for the caller.
        If reader.Name <> "SolareFotovoltaico" Then
            Return
        End If
        reader.ReadStartElement("SolareFotovoltaico")
        If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
        If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")

        ' The list is replaced before reading, so repeated GUID_UI elements rebuild it from
        ' scratch in document order.
        listGUID_UI = New List(Of String)
        While reader.Name = "GUID_UI"
            listGUID_UI.Add(reader.ReadElementString("GUID_UI"))
        End While

        If reader.Name = "Stato" Then Stato = reader.ReadElementString("Stato")
        ' Consumed and discarded so that the reads that follow stay aligned with the remaining
        ' elements.
        If reader.Name = "boolAttivo" Then reader.ReadElementString("boolAttivo")
        ' WriteXml emits graf only when it is True, so an absent element means False.
        If reader.Name = "graf" Then
            Grafico = reader.ReadElementString("graf")
        Else
            Grafico = False
        End If
        ' A missing element gives NC, not the constructor's Nuovo. The value is expected as the
        ' enum's numeric text, as WriteXml produces it.
        If reader.Name = "s" Then
            StatoImpianto = CType(reader.ReadElementString("s"), E_STATO_IMPIANTO)
        Else
            StatoImpianto = E_STATO_IMPIANTO.NC
        End If
        If reader.Name = "p" Then reader.ReadElementString("p") '--------OBSOLETE 20240410
        ' A missing element gives Selezione, while a newly constructed object starts at Tutte.
        If reader.Name = "ui" Then
            SelezioneUI = CType(reader.ReadElementString("ui"), E_SEL_UI)
        Else
            SelezioneUI = E_SEL_UI.Selezione
        End If

        reader.ReadEndElement()
    End Sub
    ''' <summary>
    ''' Elements are written in the same order ReadXml expects them, and that order must be kept for
    ''' the two to round-trip.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("SolareFotovoltaico")
        writer.WriteElementString("Nome", Nome)
        writer.WriteElementString("GUID", GUID)

        For Each guidUI As String In listGUID_UI
            writer.WriteElementString("GUID_UI", guidUI)
        Next

        writer.WriteElementString("Stato", Stato)
        If Grafico Then
            writer.WriteElementString("graf", Grafico)
        End If

        ' Both enums are written as their numeric values, which ReadXml converts back with CType.
        writer.WriteElementString("s", StatoImpianto)
        writer.WriteElementString("ui", SelezioneUI)

        writer.WriteEndElement()
    End Sub

    Public Sub New()
        MyBase.New()
        ' Every new installation gets a fresh GUID. The GUID names its data file and lets Find
        ' locate it.
        GUID = System.Guid.NewGuid.ToString
        Nome = "Solare Fotovoltaico1"
        StatoImpianto = E_STATO_IMPIANTO.Nuovo
        SelezioneUI = E_SEL_UI.Tutte
    End Sub

    ''' <summary>
    ''' Returns the name for the next installation, e.g. nSolariFotovoltaici = 2 gives "Solare
    ''' Fotovoltaico3".
    ''' </summary>
    Shared Function CreaNome_Default(nSolariFotovoltaici As Integer) As String
        On Error Resume Next
        Return "Solare Fotovoltaico" & (nSolariFotovoltaici + 1).ToString
    End Function

    ''' <summary>
    ''' GUID "abc" with Stato "STATODIFATTO" yields
    ''' folderTemp\DatiPannelloFotovoltaico_abc_STATODIFATTO.xml, so each state of an installation
    ''' has its own file.
    ''' </summary>
    Function nomeFileSlrY(ByVal folderTemp As String) As String
        Return IO.Path.Combine(folderTemp, "DatiPannelloFotovoltaico_" & GUID & "_" & Stato & ".xml")
    End Function


    ''' <summary>
    ''' Same naming pattern as nomeFileSlrY, but uses the state passed in instead of Stato, so
    ''' another state's file can be opened for comparison.
    ''' </summary>
    Function nomeFileSlrY_Confronta(ByVal folderTemp As String, ByVal _STATO_ As String) As String
        Return IO.Path.Combine(folderTemp, "DatiPannelloFotovoltaico_" & GUID & "_" & _STATO_ & ".xml")
    End Function

    ''' <summary>
    ''' Delegates the copy to Serializzatore.Clone with this type.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Return Serializzatore.Clone(Me, GetType(cl_SolareFotovoltaico))
    End Function
End Class

<Serializable()>
<Xml.Serialization.XmlRoot("SolariFotovoltaici")>
Public Class cl_CollezioneSolareFotovoltaico
    Inherits List(Of cl_SolareFotovoltaico)
    Implements ICloneable

    Public Sub New()
        MyBase.New()
    End Sub

    Overloads Sub Add(item As cl_SolareFotovoltaico)
        MyBase.Add(item)
    End Sub


    Default Overloads Property Item(index As Integer) As cl_SolareFotovoltaico
        Get
            Return MyBase.Item(index)
        End Get
        Set(value As cl_SolareFotovoltaico)
            MyBase.Item(index) = value
        End Set
    End Property

    Overloads Function Remove(item As cl_SolareFotovoltaico) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Linear scan that returns the first installation with a matching GUID, or Nothing when none
    ''' matches.
    ''' </summary>
    Function Find(GUID As String) As cl_SolareFotovoltaico
        For i As Integer = 0 To MyClass.Count - 1
            If item(i).GUID = GUID Then Return item(i)
        Next
        Return Nothing
    End Function

    Overloads Sub Remove(indice As Integer)
        On Error Resume Next
        ' Resolves the index to its element and removes it through the Boolean Remove overload.
        Remove(item(indice))
    End Sub


    ReadOnly Property PannelliDiUI(guid As String) As List(Of cl_SolareFotovoltaico)
        Get
            ' Uses the default ServeUI property, so the result holds every installation that
            ' covers the given unit under its selection mode.
            Return (From x In Me Where x(guid)).ToList
        End Get
    End Property


    ''' <summary>
    ''' Keeps only Nuovo and Conservato installations. The loop runs from the end so that RemoveAt
    ''' does not shift indices still to be visited.
    ''' </summary>
    Public Sub SoloNuoviConservati()
        On Error Resume Next
        For i As Integer = Count - 1 To 0 Step -1
            With item(i)
                Select Case .StatoImpianto
                    Case cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo, cl_SolareFotovoltaico.E_STATO_IMPIANTO.Conservato
                        'caso per cui da considerare
                    Case Else
                        'caso in cui devo togliere il pannello FTV dalla lista
                        RemoveAt(i)
                End Select
            End With
        Next
    End Sub

    ''' <summary>
    ''' Results are returned through the ByRef arguments, which are reset first. Only installations
    ''' in STATODIFATTO with StatoImpianto Nuovo count. Power and yearly energy are summed, while
    ''' gross area keeps the largest single value. PHVpartiComuni becomes True if any counted
    ''' installation is of PartiComuni.
    ''' </summary>
    Public Sub PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(ByRef PHVpotenzaEffettiva As Double, ByRef PHVsLorda As Double, ByRef PHVfabbisognoAnnuo As Double, ByRef PHVpartiComuni As Boolean, GUID_Certificazione As String, interoEdificio As Boolean, FolderTemp As String)
        On Error Resume Next
        PHVpotenzaEffettiva = 0
        PHVsLorda = 0
        PHVfabbisognoAnnuo = 0
        PHVpartiComuni = False

        For i As Integer = 0 To Count - 1
            With item(i)
                If .Stato <> "STATODIFATTO" Then Continue For
                If .StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                ' With interoEdificio every qualifying installation counts in full. Otherwise only
                ' those serving the certified unit are considered.
                If interoEdificio OrElse .ServeUI(GUID_Certificazione) Then
                    ' The installation's data is read from its state file in FolderTemp before any
                    ' value is taken from phv.
                    Dim phv As New clSolarePhv(.nomeFileSlrY(FolderTemp), "", FolderTemp, False, True)
                    phv.Carica()
                    ' The whole building, or an installation serving only this unit, contributes
                    ' its full values.
                    If interoEdificio OrElse .ServeSoloUI(GUID_Certificazione) Then
                        PHVfabbisognoAnnuo += phv.EnergiaCaptataConvertitaAnnuale_UltimoCalcolato
                        PHVpotenzaEffettiva += phv.WPicco
                        PHVsLorda = Math.Max(PHVsLorda, phv.Slorda)
                    Else
                        ' Share of a shared installation given to the certified unit, computed as
                        ' its Superficie_2013 over the total of every unit the installation
                        ' serves. For example, 80 m² out of 200 m² gives 0.4, so a 3000 W peak
                        ' adds 1200 W. The share stays 1 when the served area total is zero.
                        Dim percContributoPhvAllaUI As Single = 1

                        Dim supSuCuiInstallatoPHV As Double = 0
                        Dim superficieUiCertificata As Double = ClGlobal.edificio.UnitàImmobiliari.Find(GUID_Certificazione).Superficie_2013

                        For Each x In ClGlobal.edificio.UnitàImmobiliari
                            If .ServeUI(x.GUID) Then supSuCuiInstallatoPHV += x.Superficie_2013
                        Next
                        If supSuCuiInstallatoPHV > 0 Then
                            percContributoPhvAllaUI = superficieUiCertificata / supSuCuiInstallatoPHV
                        End If
                        PHVfabbisognoAnnuo += phv.EnergiaCaptataConvertitaAnnuale_UltimoCalcolato * percContributoPhvAllaUI
                        PHVpotenzaEffettiva += phv.WPicco * percContributoPhvAllaUI 'potenza nominale
                        PHVsLorda = Math.Max(PHVsLorda, phv.Slorda * percContributoPhvAllaUI) 'superficie dimensionale lorda
                    End If

                    PHVpartiComuni = PHVpartiComuni OrElse .DiPartiComuni
                    phv = Nothing
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Builds a new collection and fills it with an individual clone of each installation, so the
    ''' two collections hold different item objects.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim slr As New cl_CollezioneSolareFotovoltaico
        For Each x In Me
            slr.Add(CType(x.Clone, cl_SolareFotovoltaico))
        Next
        Return slr
    End Function
End Class

<Serializable()>
<Xml.Serialization.XmlRoot("SolF_Out")>
Public Class cl_SolareFotovoltaico_OUTPUT
    Implements ICloneable

    ''' <summary>
    ''' Twelve monthly values, indices 0 to 11, matching the loops in the seasonal totals, Azzero
    ''' and the XML methods.
    ''' </summary>
    <Xml.Serialization.XmlElement("o1")>
    Public Q_Phv_el_in(11) As Double
    <Xml.Serialization.XmlElement("o2")>
    Public Q_Phv_el_out(11) As Double
    <Xml.Serialization.XmlAttributeAttribute("o3")>
    Public Property Pnph As Double
    <Xml.Serialization.XmlAttributeAttribute("o4")>
    Public Property PnpBatt As Double
    ''' <summary>
    ''' FattorePnphUI and FattoreDiCaricoUI are expected to share keys, since WriteXml takes keys
    ''' from one and reads values from both.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()>
    Public Property FattorePnphUI As New Dictionary(Of String, Double)
    <Xml.Serialization.XmlIgnore()>
    Public Property FattoreDiCaricoUI As New Dictionary(Of String, Single)

    ''' <summary>
    ''' Resets every result so that a new calculation does not add to values left from a previous
    ''' run.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next
        Array.Clear(Q_Phv_el_in, 0, 12)
        Array.Clear(Q_Phv_el_out, 0, 12)
        Pnph = 0
        PnpBatt = 0
        FattorePnphUI.Clear()
        FattoreDiCaricoUI.Clear()
    End Sub

    ''' <summary>
    ''' Sum of the twelve monthly inputs.
    ''' </summary>
    Public ReadOnly Property Q_Phv_el_in_Stagionale As Double
        Get
            Dim s As Double = 0
            For i As Integer = 0 To 11
                s += Q_Phv_el_in(i)
            Next
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Sum of the twelve monthly outputs.
    ''' </summary>
    Public ReadOnly Property Q_Phv_el_out_Stagionale As Double
        Get
            Dim s As Double = 0
            For i As Integer = 0 To 11
                s += Q_Phv_el_out(i)
            Next
            Return s
        End Get
    End Property

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next

        If reader.Name <> "cl_SolareFotovoltaico_OUTPUT" Then
            Return
        End If
        reader.ReadStartElement("cl_SolareFotovoltaico_OUTPUT")

        ' Expects the in and out values interleaved month by month, as WriteXml writes them.
        ' Values are parsed with Val, which reads the period-decimal text that Str produces
        ' whatever the locale.
        For i As Integer = 0 To 11
            If reader.Name = "Q_Phv_el_in" Then Q_Phv_el_in(i) = Val(reader.ReadElementString("Q_Phv_el_in"))
            If reader.Name = "Q_Phv_el_out" Then Q_Phv_el_out(i) = Val(reader.ReadElementString("Q_Phv_el_out"))
        Next

        If reader.Name = "Pnph" Then Pnph = Val(reader.ReadElementString("Pnph"))
        ' PnpBatt is stored under the element name Pnph2.
        If reader.Name = "Pnph2" Then PnpBatt = Val(reader.ReadElementString("Pnph2"))
        FattorePnphUI = New Dictionary(Of String, Double)
        FattoreDiCaricoUI = New Dictionary(Of String, Single)


        ' Each unit is a triplet of ui, then cui, then pui, read in that order and keyed by the ui
        ' GUID in both dictionaries.
        While reader.Name = "ui"
            Dim guidUi = reader.ReadElementString("ui")
            FattoreDiCaricoUI.Add(guidUi, Val(reader.ReadElementString("cui")))
            FattorePnphUI.Add(guidUi, Val(reader.ReadElementString("pui")))
        End While

        reader.ReadEndElement()
    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_SolareFotovoltaico_OUTPUT")
        For i As Integer = 0 To 11
            writer.WriteElementString("Q_Phv_el_in", Str(Q_Phv_el_in(i)))
            writer.WriteElementString("Q_Phv_el_out", Str(Q_Phv_el_out(i)))
        Next
        writer.WriteElementString("Pnph", Str(Pnph))
        writer.WriteElementString("Pnph2", Str(PnpBatt))
        ' Keys come from FattoreDiCaricoUI, and each one writes the triplet that ReadXml reads
        ' back.
        For Each guid In FattoreDiCaricoUI.Keys
            writer.WriteElementString("ui", guid)
            writer.WriteElementString("cui", Str(FattoreDiCaricoUI(guid)))
            writer.WriteElementString("pui", Str(FattorePnphUI(guid)))
        Next
        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Delegates the copy to Serializzatore.Clone with the output type.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Return Serializzatore.Clone(Me, GetType(cl_SolareFotovoltaico_OUTPUT))
    End Function
End Class
