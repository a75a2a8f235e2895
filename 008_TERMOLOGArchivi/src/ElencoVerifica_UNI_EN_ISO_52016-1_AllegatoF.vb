''' <summary>
''' Runs two hourly checks on the results of an EN ISO 52016 hourly engine and keeps the results
''' XML-serializable. ElencoStrutturePerVerificaOraria loads the heat losses of the heated zones.
''' For each heat-loss entry not flagged north, on each window that loses heat toward the outside,
''' it builds a clElementoVerifica_Finestre_ggl_sh_Orario. That element holds g_gl_n times the
''' mobile-shading factor for hours 10 to 16 of 21 June and 21 December, checked against a 0.35
''' limit. ElencoZonePerVerifica walks the building, one unit or one zone, has the engine load each
''' zone's results, and stores a clElementoVerifica_Top comparing 24 hourly operative temperatures
''' with a reference derived from the outdoor daily mean. Both element classes set Verifica to SI
''' only when every hourly flag passes.
''' </summary>
<Serializable> Public Class clElementoVerifica_Finestre_ggl_sh_Orario
    Implements Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Filled from the window name, with Codice taken from the heat-loss entry; WriteXml writes
    ''' neither, so ReadXml does not restore them.
    ''' </summary>
    Public Descrizione As String
    Public Codice As String

    Public esposizione As String
    ''' <summary>
    ''' Serialized under the attribute name Schermatura; True means the window has no mobile
    ''' shading, so each hourly value is just g_gl_n.
    ''' </summary>
    Public NessunaSchermatura As Boolean
    Public TipoSchermatura As Integer
    ''' <summary>
    ''' Hourly values must stay strictly below this; Verifica_Serramenti sets it to 0.35.
    ''' </summary>
    Public ggl_shLimite As Double
    ''' <summary>
    ''' Index 0 to 6 maps to hours 10 to 16 of 21 June, so hour 13 is index 3; the December arrays
    ''' use the same mapping.
    ''' </summary>
    Public ggl_sh_Giugno(6) As Double
    Public Verificato_Giugno(6) As Boolean

    Public ggl_sh_Dicembre(6) As Double
    Public Verificato_Dicembre(6) As Boolean
    ''' <summary>
    ''' SI or NO, set by Verifica_ggl_sh from all 14 hourly flags.
    ''' </summary>
    Public Verifica As String

    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        ' With On Error Resume Next, a failing conversion skips that assignment and reading
        ' carries on with the next statement.
        On Error Resume Next

        ' Reads only when positioned on an elggl element; otherwise nothing is consumed, which is
        ' what ends the loop in the list's ReadXml.
        If reader.Name = "elggl" Then
            ' Val pairs with the Str used in WriteXml: both use a dot as decimal separator
            ' whatever the current culture.
            ggl_shLimite = Val(reader.GetAttribute("limite"))
            esposizione = reader.GetAttribute("esposizione")
            NessunaSchermatura = reader.GetAttribute("Schermatura")
            TipoSchermatura = Val(reader.GetAttribute("TipoS"))
            Verifica = reader.GetAttribute("Verifica")


            ' Attributes must be read before this call, because it moves the reader past the elggl
            ' start tag onto the first ora_XX child.
            reader.ReadStartElement("elggl")

            For i As Int16 = 0 To 6
                ' These attributes belong to the current ora_XX element, so they are read before
                ' ReadStartElement moves past it.
                ggl_sh_Giugno(i) = Val(reader.GetAttribute("gg"))
                Verificato_Giugno(i) = reader.GetAttribute("vg")

                ggl_sh_Dicembre(i) = Val(reader.GetAttribute("gd"))
                Verificato_Dicembre(i) = reader.GetAttribute("vd")
                reader.ReadStartElement("ora_" & i.ToString("00"))
                ' WriteXml emits each hour with attributes only, as an empty element that
                ' ReadStartElement consumes whole; this end-tag read runs only if an hour arrives
                ' in long form.
                If reader.Name = "ora_" & i.ToString("00") AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            Next

            If reader.Name = "elggl" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

    End Sub
    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("elggl")


        ' Str writes a leading space for non-negative numbers, which Val ignores on reading.
        writer.WriteAttributeString("limite", Str(ggl_shLimite))
        writer.WriteAttributeString("esposizione", esposizione)
        ' Booleans are converted implicitly to True or False text and converted back the same way
        ' in ReadXml.
        writer.WriteAttributeString("Schermatura", NessunaSchermatura)
        writer.WriteAttributeString("TipoS", Str(TipoSchermatura))
        writer.WriteAttributeString("Verifica", Verifica)

        ' Seven child elements ora_00 to ora_06, one per hour from 10 to 16, each carrying the
        ' June and December value and flag.
        For i As Int16 = 0 To 6
            writer.WriteStartElement("ora_" & i.ToString("00"))
            writer.WriteAttributeString("gg", Str(ggl_sh_Giugno(i)))
            writer.WriteAttributeString("vg", Verificato_Giugno(i))
            writer.WriteAttributeString("gd", Str(ggl_sh_Dicembre(i)))
            writer.WriteAttributeString("vd", Verificato_Dicembre(i))
            writer.WriteEndElement()
        Next


        writer.WriteEndElement()

    End Sub
    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class

<Serializable> Public Class ElencoStrutturePerVerificaOraria
    Implements Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Supplies the climate rows and the irradiance per angle key; when it is Nothing,
    ''' Verifica_Serramenti adds nothing.
    ''' </summary>
    Private MotoreOrario As EN_ISO_DIS_52016.clEN_ISO_DIS_52016

    ''' <summary>
    ''' Opened and closed separately by CaricaDati and PreparaPerVerifica; GetFinestra needs it open
    ''' on a cache miss.
    ''' </summary>
    Private cnn As SqlServerCe.SqlCeConnection
    Private GUID As String = ""
    Private CosaCertificazione As ElencoStrutturePerVerifica.E_CERTIFICAZIONE
    Private Edificio As Edificio.Edificio

    Private progettoCorrente As clProgetto
    ''' <summary>
    ''' Passed to Nome_dbRelazioneCorrente to locate the database that every connection here opens.
    ''' </summary>
    Private folderTemp As String = ""

    Public ReadOnly Property GUID_Certificazione As String
        Get
            Return GUID
        End Get
    End Property

    ''' <summary>
    ''' Loaded by CaricaDati only when still Nothing, so a caller may assign an already loaded
    ''' collection.
    ''' </summary>
    Public Property ZoneRiscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate

    Public Property ZNR As TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti
    ''' <summary>
    ''' Ids of unheated zones bordering the heated ones, taken from dispersioni and used to load
    ''' dispersioniNON.
    ''' </summary>
    Private ZNRconfinanti As List(Of Integer)
    Private dispersioni As TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300
    ''' <summary>
    ''' Heat losses of those bordering unheated zones, consulted by StrutturaDisperde for structures
    ''' going from an unheated zone to outside.
    ''' </summary>
    Private dispersioniNON As TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300

    Public VerificaFinestre_ggl_sh As List(Of clElementoVerifica_Finestre_ggl_sh_Orario)


    ''' <summary>
    ''' Windows by id, filled by GetFinestra and kept for the object's lifetime, so each window is
    ''' read from the database once.
    ''' </summary>
    Private DictFinestre As New Dictionary(Of Integer, TERMOLOG.Archivi.Elementi.Finestra)
    Private ReadOnly Property GetFinestra(id As Integer) As Elementi.Finestra
        Get
            ' On a miss the window is loaded through cnn, so this must only run while the
            ' connection is open.
            If Not DictFinestre.ContainsKey(id) Then
                Dim tmp As New Elementi.Finestra
                tmp.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), id, cnn)
                DictFinestre.Add(id, tmp)
            End If
            Return DictFinestre(id)
        End Get
    End Property

    Public Sub New(ByRef motore As EN_ISO_DIS_52016.clEN_ISO_DIS_52016, _CosaCertificazione As ElencoStrutturePerVerifica.E_CERTIFICAZIONE, _GUID As String, _Edificio As Edificio.Edificio, _progettoCorrente As clProgetto, _folder As String)
        On Error Resume Next

        MotoreOrario = motore
        CosaCertificazione = _CosaCertificazione
        GUID = _GUID
        Edificio = _Edificio
        folderTemp = _folder
        progettoCorrente = _progettoCorrente

        VerificaFinestre_ggl_sh = New List(Of clElementoVerifica_Finestre_ggl_sh_Orario)

    End Sub

    ''' <summary>
    ''' Appends the window results to VerificaFinestre_ggl_sh; CaricaDati must run first because
    ''' Verifica_Serramenti reads dispersioni and dispersioniNON.
    ''' </summary>
    Public Sub PreparaPerVerifica()
        On Error Resume Next

        CaricaDati()

        ' CaricaDati has closed its own connection, so a new one is opened for the window lookups
        ' made during Verifica_Serramenti.
        clHelperDBSqlCE.ApriConnessione(cnn, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), False)

        Verifica_Serramenti()

        clHelperDBSqlCE.ChiudiDB(cnn)
        cnn = Nothing

    End Sub
    Private Sub CaricaDati()
        On Error Resume Next

        clHelperDBSqlCE.ApriConnessione(cnn, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), False)

        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
            ' For the whole building no filter is applied; otherwise zones are filtered by unit
            ' using GUID.
            If CosaCertificazione = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO Then
                ZoneRiscaldate.RetrieveFromDB(cnn, TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", True, True, False)
            Else
                ZoneRiscaldate.RetrieveFromDB(cnn, TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, GUID, True, True, False)
            End If
        End If

        ' Heat losses are taken with an empty key for the whole building or with the unit GUID,
        ' whether the zones were loaded here or set by the caller.
        If CosaCertificazione = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO Then
            dispersioni = ZoneRiscaldate.GetDispersioni("")
        Else
            dispersioni = ZoneRiscaldate.GetDispersioni(GUID)
        End If

        If ZNR Is Nothing Then
            ZNR = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti(progettoCorrente, folderTemp)
            ZNR.RetrieveFromDB(cnn, True, False, False)
        End If

        ZNRconfinanti = dispersioni.GetZNRconfinanti()

        dispersioniNON = New TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300(progettoCorrente, folderTemp)
        ' With no bordering unheated zones, dispersioniNON is created but nothing is loaded into
        ' it.
        If ZNRconfinanti.Count > 0 Then
            dispersioniNON.RetrieveFromDB_DispersioniDiZonaNON(cnn, ZNRconfinanti.ToArray())
        End If

        clHelperDBSqlCE.ChiudiDB(cnn)
        cnn = Nothing

    End Sub
    Private Sub Verifica_Serramenti()
        On Error Resume Next

        If MotoreOrario Is Nothing Then Exit Sub


        Dim elementoFinestra As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim ElementoVerifica_ggl_sh As clElementoVerifica_Finestre_ggl_sh_Orario
        Dim finestra As Elementi.Finestra
        Dim Disperde As Boolean

        Dim ComponenteDinamica As Double
        Dim gain_direct As Double
        Dim gain_diffuse As Double
        Dim AnglesKey As String

        ' Values pass only when strictly below this: 0.34 passes, 0.35 fails.
        Dim limite_ggl_sh As Double = 0.35
        ' Climate-row index for each hour 10 to 16, stored at hour minus 10; an hour with no
        ' matching row keeps index 0.
        Dim gg_Giugno_Index(6) As Integer
        Dim gg_Dicembre_Index(6) As Integer
        Dim NascondiVerifica_in_Bozza As Boolean

        ' Scanned from the last row down, so if a date and hour occur more than once, the lowest
        ' index is kept.
        For j As Integer = MotoreOrario.climate.Length - 1 To 0 Step -1
            With MotoreOrario.climate(j)
                If .month = 6 AndAlso .monthday = 21 Then
                    If .hour >= 10 AndAlso .hour <= 16 Then
                        gg_Giugno_Index(.hour - 10) = j

                    End If
                End If
                If .month = 12 AndAlso .monthday = 21 Then
                    If .hour >= 10 AndAlso .hour <= 16 Then
                        gg_Dicembre_Index(.hour - 10) = j
                    End If
                End If
            End With
        Next

        ' When TipoIntervento_Legge90 is 0, windows toward the outside are checked even without
        ' siTrasm or siTrasmVetro set.
        If ClGlobal.prog.TipoIntervento_Legge90 = 0 Then
            NascondiVerifica_in_Bozza = True
        End If

        ' Project structures are 1-based, running up to gb_numStrutture.
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            elementoFinestra = ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)

            If elementoFinestra.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For

            ' Windows that StrutturaDisperde reports as losing no heat are skipped.
            Disperde = StrutturaDisperde(elementoFinestra)
            If Not Disperde Then Continue For

            finestra = Nothing
            finestra = GetFinestra(elementoFinestra.id)
            If finestra Is Nothing Then Continue For

            ' DisperdeVerso is compared case-insensitively with the outside direction; a match is
            ' checked only if a transmittance flag is set or the draft case above applies.
            Dim Verificare = finestra.DisperdeVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower AndAlso (finestra.siTrasm OrElse finestra.siTrasmVetro OrElse NascondiVerifica_in_Bozza)
            If Not Verificare Then Continue For

            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)

                Dim dd = dispersioni.GetDispersioniStruttura(elementoFinestra.id, elementoFinestra.Tipo)

                If dd.Count > 0 Then

                    For Each dis In dd
                        ' Each heat-loss entry gives one result element, except those flagged as
                        ' facing north.
                        If (dis.Direzione_Nord) Then Continue For
                        ElementoVerifica_ggl_sh = New clElementoVerifica_Finestre_ggl_sh_Orario
                        With ElementoVerifica_ggl_sh
                            .Descrizione = finestra.Nome
                            .NessunaSchermatura = finestra.boolNessunaSchermaturaMobile
                            .TipoSchermatura = finestra.cmbTipoSchermaturaSolare
                            .Codice = dis.Codice
                            .esposizione = dis.Direzione

                            .ggl_shLimite = limite_ggl_sh
                            ' The beta|gamma key selects this orientation's irradiance in the
                            ' climate rows; CalcolaBetaGamma is called with it for both dates
                            ' before those values are read.
                            AnglesKey = dis.beta & "|" & dis.gamma

                            For j As Int16 = 0 To 6
                                MotoreOrario.CalcolaBetaGamma(gg_Giugno_Index(j), AnglesKey)
                                MotoreOrario.CalcolaBetaGamma(gg_Dicembre_Index(j), AnglesKey)

                                ' The factor stays 1 when there is no mobile shading, so the
                                ' stored value is then just g_gl_n.
                                ComponenteDinamica = 1.0
                                gain_direct = MotoreOrario.climate(gg_Giugno_Index(j)).I_sol_dir_All(AnglesKey)
                                gain_diffuse = MotoreOrario.climate(gg_Giugno_Index(j)).I_sol_dif_All(AnglesKey)

                                If Not finestra.boolNessunaSchermaturaMobile Then
                                    ComponenteDinamica = Elementi.Finestra.ApportiSolari_fcDaSchermo_Finestra(finestra.primoCoeffTrasmSolare.g_gl_n, finestra, gain_direct, gain_diffuse)
                                End If
                                ' Example: g_gl_n 0.6 with a shading factor of 0.5 gives 0.30,
                                ' which passes; without mobile shading, 0.6 gives 0.60, which
                                ' fails.
                                ComponenteDinamica = Math.Round(ComponenteDinamica * finestra.primoCoeffTrasmSolare.g_gl_n, 2)
                                .ggl_sh_Giugno(j) = ComponenteDinamica
                                .Verificato_Giugno(j) = .ggl_sh_Giugno(j) < .ggl_shLimite

                                ComponenteDinamica = 1.0
                                gain_direct = MotoreOrario.climate(gg_Dicembre_Index(j)).I_sol_dir_All(AnglesKey)
                                gain_diffuse = MotoreOrario.climate(gg_Dicembre_Index(j)).I_sol_dif_All(AnglesKey)

                                If Not finestra.boolNessunaSchermaturaMobile Then
                                    ComponenteDinamica = Elementi.Finestra.ApportiSolari_fcDaSchermo_Finestra(finestra.primoCoeffTrasmSolare.g_gl_n, finestra, gain_direct, gain_diffuse)
                                End If
                                ComponenteDinamica = Math.Round(ComponenteDinamica * finestra.primoCoeffTrasmSolare.g_gl_n, 2)
                                .ggl_sh_Dicembre(j) = ComponenteDinamica
                                .Verificato_Dicembre(j) = .ggl_sh_Dicembre(j) < .ggl_shLimite
                            Next

                            ' The verdict is set only after all 14 hourly flags are filled.
                            Verifica_ggl_sh(ElementoVerifica_ggl_sh)
                            VerificaFinestre_ggl_sh.Add(ElementoVerifica_ggl_sh)
                        End With
                    Next


                End If
            End With
        Next

        ElementoVerifica_ggl_sh = Nothing
        finestra = Nothing

    End Sub

    ''' <summary>
    ''' SI unless any June or December hour fails; the first failing hour ends the scan.
    ''' </summary>
    Private Sub Verifica_ggl_sh(elementoVerifica_ggl_sh As clElementoVerifica_Finestre_ggl_sh_Orario)
        On Error Resume Next
        elementoVerifica_ggl_sh.Verifica = "SI"
        For i As Int16 = 0 To 6
            If Not elementoVerifica_ggl_sh.Verificato_Giugno(i) OrElse Not elementoVerifica_ggl_sh.Verificato_Dicembre(i) Then
                elementoVerifica_ggl_sh.Verifica = "NO"
                Exit For
            End If
        Next
    End Sub

    Private Function StrutturaDisperde(struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        On Error Resume Next

        Dim b As Boolean
        ' Structures going from an unheated zone to outside are looked up in the unheated zones'
        ' heat losses; all others in the heated zones' ones.
        Dim NO As Boolean = struttura.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
        If NO Then
            b = dispersioniNON.StrutturaDisperde(struttura.id, struttura.Tipo)
        Else
            b = dispersioni.StrutturaDisperde(struttura.id, struttura.Tipo)
        End If
        Return b

    End Function

    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' Consumes the wrapper start tag the serializer is positioned on, before the list element.
        reader.ReadStartElement()

        ' Any list already present is replaced by the elements read.
        VerificaFinestre_ggl_sh = New List(Of clElementoVerifica_Finestre_ggl_sh_Orario)
        reader.ReadStartElement("VerificaFinestre_ggl_sh")
        ' Each element's ReadXml advances past one elggl, so the loop ends at the first node with
        ' another name.
        While reader.Name = "elggl"
            Dim el As New clElementoVerifica_Finestre_ggl_sh_Orario
            el.ReadXml(reader)
            VerificaFinestre_ggl_sh.Add(el)
            el = Nothing

        End While

        ' A list with no elements is written as an empty element and consumed whole above, so its
        ' end tag is read only when present.
        If reader.Name = "VerificaFinestre_ggl_sh" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

        ' Closes the wrapper so the caller's reader ends up after this object.
        If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
    End Sub
    ''' <summary>
    ''' Only VerificaFinestre_ggl_sh is written; the engine, connection and loaded collections are
    ''' not part of the XML.
    ''' </summary>
    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("VerificaFinestre_ggl_sh")
        For Each el In VerificaFinestre_ggl_sh
            el.WriteXml(writer)
        Next
        writer.WriteEndElement()

    End Sub
    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

End Class

''' <summary>
''' Operative temperature check of one zone over 24 consecutive hours, tagged with the unit and zone
''' GUIDs it belongs to.
''' </summary>
<Serializable> Public Class clElementoVerifica_Top
    Implements Xml.Serialization.IXmlSerializable

    Public GUID_UI As String
    Public GUID_ZR As String
    ''' <summary>
    ''' Index 0 to 23 counts hours from the engine's FromTimeStep; values are rounded to one
    ''' decimal.
    ''' </summary>
    Public Top(23) As Double
    Public DeltaT(23) As Double
    Public Verificato(23) As Boolean

    Public Verifica As String
    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        ' Expects an element named clElementoVerifica_Top; WriteXml does not open one itself, so
        ' the caller's element must carry that name.
        If reader.Name = "clElementoVerifica_Top" Then
            GUID_UI = reader.GetAttribute("GUID_UI")
            GUID_ZR = reader.GetAttribute("GUID_ZR")
            Verifica = reader.GetAttribute("Verifica")

            reader.ReadStartElement("clElementoVerifica_Top")

            For i As Int16 = 0 To 23
                Top(i) = Val(reader.GetAttribute("t"))
                DeltaT(i) = Val(reader.GetAttribute("d"))
                Verificato(i) = reader.GetAttribute("v")

                ' Each hour is written with attributes only, as an empty element; the conditional
                ' end-tag read covers the long form.
                reader.ReadStartElement("ora_" & i.ToString("00"))
                If reader.Name = "ora_" & i.ToString("00") AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            Next

            If reader.Name = "clElementoVerifica_Top" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

    End Sub
    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        ' Attributes go onto the element the caller has already opened.
        writer.WriteAttributeString("GUID_UI", GUID_UI)
        writer.WriteAttributeString("GUID_ZR", GUID_ZR)
        writer.WriteAttributeString("Verifica", Verifica)
        For i As Int16 = 0 To 23
            writer.WriteStartElement("ora_" & i.ToString("00"))
            writer.WriteAttributeString("t", Str(Top(i)))
            writer.WriteAttributeString("d", Str(DeltaT(i)))
            writer.WriteAttributeString("v", Verificato(i))
            writer.WriteEndElement()
        Next

    End Sub
    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

End Class

<Serializable> Public Class ElencoZonePerVerifica
    ''' <summary>
    ''' Not serialized, so after deserialization there is no engine and PreparaPerVerifica adds
    ''' nothing.
    ''' </summary>
    <NonSerialized> Private MotoreOrario As EN_ISO_DIS_52016.clEN_ISO_DIS_52016

    Public VerificaTop_ZR As List(Of clElementoVerifica_Top)
    ''' <summary>
    ''' Data, T_media_est and T_rif are overwritten for each zone checked, so they end up holding
    ''' the last zone's values.
    ''' </summary>
    Public Property Data As Date
    Public Property T_media_est As Double
    Public Property T_rif As Double

    Public Sub New(ByRef motore As EN_ISO_DIS_52016.clEN_ISO_DIS_52016)
        On Error Resume Next

        MotoreOrario = motore
        VerificaTop_ZR = New List(Of clElementoVerifica_Top)

    End Sub

    ''' <summary>
    ''' Appends one clElementoVerifica_Top per zone checked, without clearing VerificaTop_ZR.
    ''' </summary>
    Public Sub PreparaPerVerifica()
        On Error Resume Next
        Verifica_Top()
    End Sub
    Private Sub Verifica_Top()
        ' Without output_t there are no loaded results to compare.
        If MotoreOrario Is Nothing OrElse MotoreOrario.output_t Is Nothing Then Exit Sub

        ' Building scope checks every unit, unit scope every zone of the engine's unit, and zone
        ' scope only the engine's current zone.
        Select Case MotoreOrario.CosaCalcolo
            Case EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.Edificio
                Verifica_Top_Edificio()
            Case EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.UI
                Verifica_Top_UI(MotoreOrario.GUID_UI)
            Case EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR
                Verifica_Top_ZR(MotoreOrario.GUIDZona)
        End Select
    End Sub
    Private Sub Verifica_Top_Edificio()
        On Error Resume Next
        For j As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            Verifica_Top_UI(ClGlobal.edificio.UnitàImmobiliari(j).GUID)
        Next
    End Sub

    Private Sub Verifica_Top_UI(GUID_UI As String)
        On Error Resume Next

        If String.IsNullOrEmpty(GUID_UI) Then Exit Sub

        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            With ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
                ' Zones are matched to the unit through GUIDUI_ZR.
                If .GUIDUI_ZR <> GUID_UI Then Continue For
                Verifica_Top_ZR(.GUIDZona)
            End With
        Next

    End Sub

    Private Sub Verifica_Top_ZR(GUID_ZR As String)
        On Error Resume Next

        If String.IsNullOrEmpty(GUID_ZR) Then Exit Sub

        ' Results are reloaded only when another zone is current; afterwards the engine's GUID_UI
        ' and GUIDZona describe the zone being checked.
        If MotoreOrario.GUIDZona <> GUID_ZR Then
            MotoreOrario.CaricaRisultatiZona(GUID_ZR)
        End If


        Dim el As New clElementoVerifica_Top
        el.GUID_UI = MotoreOrario.GUID_UI
        el.GUID_ZR = MotoreOrario.GUIDZona
        ' First time step of the 24-hour window being checked.
        Dim this = MotoreOrario.general.FromTimeStep
        Data = MotoreOrario.climate(this).Data

        ' Daily-mean index is CInt((this + 24 - 336) / 24): this = 4344 gives 4032 / 24 = 168; a
        ' non-multiple of 24 is rounded to the nearest index by CInt.
        T_media_est = Math.Round(MotoreOrario.MediaGiornaliera.tetae_air(CInt((this + 24 - 14 * 24) / 24)).Avg, 1)
        ' A mean of 24.0 gives 24.0 * 0.33 + 18.8 = 26.72, stored as 26.7.
        T_rif = Math.Round(T_media_est * 0.33 + 18.8, 1)

        Dim ii As Integer = 0
        For i As Integer = this To this + 23
            el.Top(ii) = Math.Round(MotoreOrario.output_t(i).tetaint_op, 1)
            el.DeltaT(ii) = Math.Abs(el.Top(ii) - T_rif)
            ' An hour passes when the rounded temperature is less than 4 degrees from T_rif on
            ' either side: 29.5 against 26.7 gives 2.8 and passes, while exactly 4.0 fails.
            el.Verificato(ii) = el.DeltaT(ii) < 4
            ii += 1
        Next

        Verifica_Top(el)
        VerificaTop_ZR.Add(el)

    End Sub


    ''' <summary>
    ''' SI only if all 24 hours pass; the first failing hour ends the scan.
    ''' </summary>
    Private Sub Verifica_Top(elementoVerifica_Top As clElementoVerifica_Top)
        On Error Resume Next
        elementoVerifica_Top.Verifica = "SI"
        For i As Integer = 0 To 23
            If Not elementoVerifica_Top.Verificato(i) Then
                elementoVerifica_Top.Verifica = "NO"
                Exit For
            End If
        Next
    End Sub


End Class
