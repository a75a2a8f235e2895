' Calculates bonus-related spending caps and floor-area shares for a building project, and keeps
' the per-intervention MiTE caps that can be saved to and loaded from XML.
' CalcolaMassimali_BONUSCASA adds up each unit's intervention costs into its Totale entry. The
' dammiSuperficie family counts and sums the replaceable dispersing surfaces of a structure.
' dammiRipartizioneSI builds a map of served area per plant system, which
' dammiRipartizioneCentrale and dammiRipartizioneSolare then use to give a unit's share. The
' generator functions decide whether a generator counts for each incentive.
' ValutazioneMassimaliMiTE wraps one "int" XML element per MassimaleInterventoMiTE and finds
' entries by GUID for dammiCostoMiTE.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.Certificazione

Partial Public Module helperValutazioneMassimali

    ''' <summary>
    ''' For each unit it adds every non-Totale intervention's cost parts to that unit's Totale
    ''' entry. Those fields are added to and never reset here, so the totals must start from the
    ''' plain intervention values and the method must run once per calculation. A second call would
    ''' add the sums again.
    ''' </summary>
    Public Sub CalcolaMassimali_BONUSCASA(ByRef MassimaliSpesa As ValutazioneMassimaliSpesa)
        ' If a step fails, for example an intervention type missing from the dictionary, that
        ' statement is skipped and the loop goes on. The total then lacks that part.
        On Error Resume Next

        For Each mas In MassimaliSpesa.MassimaliUI.Values

            Dim totale = mas.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale)

            ' Walks every value of the enum, so a new intervention type is included in the sum
            ' without any change here. Totale is skipped so the total is never added to itself.
            For Each itype As MassimaleIntervento.TipoInterventoMassimale In [Enum].GetValues(GetType(MassimaleIntervento.TipoInterventoMassimale))
                If itype = MassimaleIntervento.TipoInterventoMassimale.Totale Then Continue For
                totale.Costo += mas.Interventi(itype).Costo
                totale.AltriCosti += mas.Interventi(itype).AltriCosti
                totale.IVA += mas.Interventi(itype).IVA
                totale.RimanenzaMiTE += mas.Interventi(itype).RimanenzaMiTE
                totale.Compenso += mas.Interventi(itype).Compenso
                ' Each intervention is flagged as present only when its overall cost is positive.
                ' A cost of 0 leaves it marked absent.
                mas.Interventi(itype).Presente = mas.Interventi(itype).CostoComplessivo > 0
            Next

            ' The 96000 cap is set only for IRPEF units that are also residential. Any other unit
            ' keeps whatever SpesaMassima it already had.
            If mas.IRPEF AndAlso mas.Residenziale Then
                totale.SpesaMassima = 96000.0
            End If

            ' This is evaluated after the loop, so it reflects the summed cost of all types.
            totale.Presente = totale.CostoComplessivo > 0

        Next

    End Sub

#Region "Recupero STRUTTURE DA util"

    ''' <summary>
    ''' Delegates the lookup to the global project properties, passing False as the third argument
    ''' in every call from this module.
    ''' </summary>
    Private Function RecuperaStruttura(ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal ID As Integer) As clProprietaProgetto.STRUTTURA_STRUTTURE
        On Error Resume Next
        Return ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(tipo, ID, False)
    End Function

    Private Function RecuperaStrutturaOpaca(ByVal ID As Integer) As clProprietaProgetto.STRUTTURA_STRUTTURE
        On Error Resume Next
        ' Sign convention for IDs: a positive ID is an opaque structure, and zero or a negative ID
        ' is a precalculated structure with the sign dropped. For example, -7 looks up
        ' precalculated structure 7.
        If ID > 0 Then
            Return RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, ID)
        Else
            Return RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(ID))
        End If
    End Function

    Private Function RecuperaStrutturaPonte(ByVal ID As Integer) As clProprietaProgetto.STRUTTURA_STRUTTURE
        On Error Resume Next
        Return RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, ID)
    End Function

    Private Function RecuperaStrutturaFinestra(ByVal guid As String) As clProprietaProgetto.STRUTTURA_STRUTTURE
        On Error Resume Next
        ' Windows are looked up by GUID string instead of a numeric ID.
        Return ClGlobal.prog.IstanzaProprieta.RecuperaStrutturaPerGUID(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, guid, False)
    End Function

#End Region


    ''' <summary>
    ''' Resolves the GUID through FindIntervento. When no entry matches, Nothing is passed on and
    ''' the outputs stay unchanged.
    ''' </summary>
    Public Sub dammiCostoMiTE(ByVal massimaliMite As ValutazioneMassimaliMiTE, ByVal guid As String,
                            ByRef costoIntervento As Single, ByRef rimanenza As Single)
        On Error Resume Next
        dammiCostoMiTE(massimaliMite.FindIntervento(guid), costoIntervento, rimanenza)
    End Sub

    Public Sub dammiCostoMiTE(ByVal massimaleMite As MassimaleInterventoMiTE,
                              ByRef costoIntervento As Single,
                              ByRef rimanenza As Single)
        On Error Resume Next
        ' Outputs are written only for an existing entry flagged as a MiTE intervention. Otherwise
        ' costoIntervento and rimanenza keep the caller's values, so callers should initialise
        ' them first.
        If massimaleMite IsNot Nothing AndAlso massimaleMite.InterventoMiTE Then
            costoIntervento = massimaleMite.SpesaDetraibile
            rimanenza = massimaleMite.Rimanenza
        End If
    End Sub


    ''' <summary>
    ''' Counts the dispersions of one structure in one unit, leaving out those marked
    ''' NonSostituibile. There is no error trap here, so exceptions reach the caller.
    ''' </summary>
    Public Function dammiNrDispersioni(ByVal IDStruttura As Integer, ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate, ByVal ui As String) As Integer
        Dim nr As Integer = 0
        For Each disp In zoneriscaldate.GetDispersioni(IDStruttura, tipo, ui)
            If disp.NonSostituibile Then Continue For
            nr += 1
        Next

        Return nr
    End Function

    ''' <summary>
    ''' Sums the net area of the replaceable dispersions only. For example, 12.5 and 7.5 m² plus one
    ''' non-replaceable 4 m² give 20.
    ''' </summary>
    Public Function dammiSuperficie(ByVal IDStruttura As Integer, ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate, ByVal ui As String) As Single
        Dim sup As Single = 0
        For Each disp In zoneriscaldate.GetDispersioni(IDStruttura, tipo, ui)
            If disp.NonSostituibile Then Continue For
            sup += disp.AreaNetta
        Next

        Return sup
    End Function

    ''' <summary>
    ''' Uses the same sign convention as RecuperaStrutturaOpaca: a positive ID is opaque, and
    ''' otherwise the precalculated ID is the absolute value.
    ''' </summary>
    Public Function dammiSuperficieOpaca(ByVal IDStruttura As Integer, ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate, ByVal ui As String) As Single
        If IDStruttura > 0 Then
            Return dammiSuperficie(IDStruttura, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, zoneriscaldate, ui)
        Else
            Return dammiSuperficie(Math.Abs(IDStruttura), clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, zoneriscaldate, ui)
        End If
    End Function

    ''' <summary>
    ''' For doors a positive ID means an opaque-opening structure. A zero or negative ID still maps
    ''' to the precalculated type.
    ''' </summary>
    Public Function dammiSuperficiePorta(ByVal IDStruttura As Integer, ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate, ByVal ui As String) As Single
        If IDStruttura > 0 Then
            Return dammiSuperficie(IDStruttura, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, zoneriscaldate, ui)
        Else
            Return dammiSuperficie(Math.Abs(IDStruttura), clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, zoneriscaldate, ui)
        End If
    End Function

    ''' <summary>
    ''' This overload has no structure ID and sums every replaceable dispersion of the given type in
    ''' the unit.
    ''' </summary>
    Public Function dammiSuperficie(ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate, ByVal ui As String) As Single
        Dim sup As Single = 0
        For Each disp In zoneriscaldate.GetDispersioni(tipo, ui)
            If disp.NonSostituibile Then Continue For
            sup += disp.AreaNetta
        Next

        Return sup
    End Function

    ''' <summary>
    ''' Works like dammiSuperficie but reads a separate dispersion collection through
    ''' GetDispersioniStruttura.
    ''' </summary>
    Public Function dammiSuperficieNon(ByVal IDStruttura As Integer, ByVal tipo As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal dispersioniNON As Archivi.Edificio.clCollezioneDispersioni_11300) As Single
        Dim sup As Single = 0
        For Each disp In dispersioniNON.GetDispersioniStruttura(IDStruttura, tipo)
            If disp.NonSostituibile Then Continue For
            sup += disp.AreaNetta
        Next

        Return sup
    End Function

    ''' <summary>
    ''' Maps each active system GUID in "STATODIFATTO" to the summed Superficie_2013 of the units
    ''' that use it. Heating, hot water and cooling systems share one dictionary. If a GUID repeats,
    ''' Add raises an error that is skipped, so the first sum is kept.
    ''' </summary>
    Public Function dammiRipartizioneSI(ByVal UnitàImmobiliari As List(Of Archivi.Edificio.UnitàImmobiliare), ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate) As Dictionary(Of String, Single)
        On Error Resume Next

        Dim SupSI As New Dictionary(Of String, Single)

        For Each SIH In ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
            Dim sup As Single = 0

            For Each ui In UnitàImmobiliari
                If ui.Get_Utilizza_Un_SI_H(zoneriscaldate, SIH.GUID, "STATODIFATTO") Then
                    sup += ui.Superficie_2013
                End If
            Next

            SupSI.Add(SIH.GUID, sup)
        Next

        For Each SIW In ClGlobal.edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")
            Dim sup As Single = 0

            For Each ui In UnitàImmobiliari
                If ui.Get_Utilizza_Un_SI_W(zoneriscaldate, SIW.GUID, "STATODIFATTO") Then
                    sup += ui.Superficie_2013
                End If
            Next

            SupSI.Add(SIW.GUID, sup)
        Next

        For Each SIC In ClGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")
            Dim sup As Single = 0

            For Each ui In UnitàImmobiliari
                If ui.Get_Utilizza_Un_SI_C(zoneriscaldate, SIC.GUID, "STATODIFATTO") Then
                    sup += ui.Superficie_2013
                End If
            Next

            SupSI.Add(SIC.GUID, sup)
        Next

        Return SupSI

    End Function

    ''' <summary>
    ''' Returns the unit's share of the systems fed by this central, as its area over the total area
    ''' of those systems. Example: an 80 m² unit uses H (400 m² total) and W (200 m²), giving
    ''' (80+80)/(400+200) ≈ 0.267. With sutile set, the area comes from UI(ClGlobal.prog) instead of
    ''' Superficie_2013.
    ''' </summary>
    Public Function dammiRipartizioneCentrale(ByVal CT As cl_CentraleTermica, ByVal UI As Archivi.Edificio.UnitàImmobiliare, ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate, ByVal dictSupSI As Dictionary(Of String, Single), sutile As Boolean) As Single
        On Error Resume Next
        Dim sup As Single = 0.0
        Dim supT As Single = 0.0

        If CT.Serve_H Then
            If UI.Get_Utilizza_Un_SI_H(zoneriscaldate, CT.GUID_SI_H, "STATODIFATTO") Then
                sup += IIf(sutile, UI(ClGlobal.prog), UI.Superficie_2013)
                supT += dictSupSI(CT.GUID_SI_H)
            End If
        End If
        If CT.Serve_W Then
            If UI.Get_Utilizza_Un_SI_W(zoneriscaldate, CT.GUID_SI_W, "STATODIFATTO") Then
                sup += IIf(sutile, UI(ClGlobal.prog), UI.Superficie_2013)
                supT += dictSupSI(CT.GUID_SI_W)
            End If
        End If
        If CT.Serve_C Then
            If UI.Get_Utilizza_Un_SI_C(zoneriscaldate, CT.GUID_SI_C, "STATODIFATTO") Then
                sup += IIf(sutile, UI(ClGlobal.prog), UI.Superficie_2013)
                supT += dictSupSI(CT.GUID_SI_C)
            End If
        End If

        ' A zero total, meaning the unit uses none of the served systems, returns 0 instead of
        ' dividing by zero.
        If supT = 0.0 Then
            Return 0.0
        End If

        Return sup / supT
    End Function

    ''' <summary>
    ''' Same share calculation as dammiRipartizioneCentrale, limited to the heating and hot-water
    ''' systems the solar thermal plant serves.
    ''' </summary>
    Public Function dammiRipartizioneSolare(ByVal SolT As cl_SolareTermico,
                                            ByVal UI As Archivi.Edificio.UnitàImmobiliare,
                                            ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate,
                                            ByVal dictSupSI As Dictionary(Of String, Single),
                                            sutile As Boolean) As Single
        On Error Resume Next
        Dim sup As Single = 0.0
        Dim supT As Single = 0.0

        If SolT.BoolServoH Then
            If UI.Get_Utilizza_Un_SI_H(zoneriscaldate, SolT.GUID_SI_H, "STATODIFATTO") Then
                sup += IIf(sutile, UI(ClGlobal.prog), UI.Superficie_2013)
                supT += dictSupSI(SolT.GUID_SI_H)
            End If
        End If
        If SolT.BoolServoW Then
            If UI.Get_Utilizza_Un_SI_W(zoneriscaldate, SolT.GUID_SI_W, "STATODIFATTO") Then
                sup += IIf(sutile, UI(ClGlobal.prog), UI.Superficie_2013)
                supT += dictSupSI(SolT.GUID_SI_W)
            End If
        End If

        If supT = 0.0 Then
            Return 0.0
        End If

        Return sup / supT
    End Function

    ''' <summary>
    ''' Maps each photovoltaic plant GUID to the summed Superficie_2013 of the units it serves. A
    ''' plant that serves no listed unit gets 0.
    ''' </summary>
    Public Function dammiRipartizioneFotovoltaico(ByVal UnitàImmobiliari As List(Of Archivi.Edificio.UnitàImmobiliare)) As Dictionary(Of String, Single)
        On Error Resume Next

        Dim dictSup As New Dictionary(Of String, Single)

        For Each FV As cl_SolareFotovoltaico In ClGlobal.edificio.SolariFotovoltaici
            Dim sup As Single = 0

            For Each ui In UnitàImmobiliari
                If FV.ServeUI(ui.GUID) Then
                    sup += ui.Superficie_2013
                End If
            Next

            dictSup.Add(FV.GUID, sup)
        Next

        Return dictSup

    End Function

#Region "Generatore bonus e sotto 25 kw"


    ''' <summary>
    ''' A central that serves only cooling qualifies at once. Any category not listed below stays
    ''' False.
    ''' </summary>
    Public Function Generatore_BONUSCASA_UI(ByVal gen As clGeneratoreBase_XML, ByVal centrale As cl_CentraleTermica) As Boolean
        On Error Resume Next

        If centrale.Serve_SoloC Then Return True

        Dim ok As Boolean = False

        Select Case gen.categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                If CType(gen, clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                    ' A condensing gas generator qualifies unless its central serves only hot
                    ' water, in which case it qualifies only with centralised hot water. A
                    ' condensing hot-air generator qualifies in either case.
                    If Not centrale.Serve_SoloW OrElse
                    ClGlobal.edificio.CENTRALIZZATO_ACS Then
                        ok = True
                    End If
                    If CType(gen, clGeneratore_Gas_CombustibileFossile).EunGeneratoreAdAriaCalda Then
                        ok = True
                    End If
                End If

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
                 clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                ' Heat pumps qualify when they serve heating or the central serves heating and
                ' cooling. They also qualify when they serve hot water and the central replaces a
                ' water heater with a heat pump.
                If gen.Serve_H OrElse centrale.Serve_HeC(True) Then
                    ok = True
                End If
                If gen.Serve_W AndAlso centrale.SostituisceScaldaacquaconPDC Then
                    ok = True
                End If

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA,
                 clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE,
                 clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                ok = True
            Case Else

        End Select

        Return ok

    End Function

    ''' <summary>
    ''' No early cooling-only exit here. Cogeneration is listed but left False, and biomass and
    ''' district heating fall into Case Else, so they are also False.
    ''' </summary>
    Public Function Generatore_ECOBONUS_PARTICOMUNI_SOTTO_25_UI(ByVal gen As clGeneratoreBase_XML, ByVal centrale As cl_CentraleTermica, ByVal InstallazioneTermoregolazione As Boolean) As Boolean
        On Error Resume Next

        Dim ok As Boolean = False

        Select Case gen.categoria

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                ' A condensing gas generator qualifies only if it is hot-air or thermoregulation
                ' is installed along with it.
                If CType(gen, clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                    If CType(gen, clGeneratore_Gas_CombustibileFossile).EunGeneratoreAdAriaCalda OrElse
                        InstallazioneTermoregolazione Then
                        ok = True
                    End If
                End If

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
                 clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                If gen.Serve_H OrElse centrale.Serve_HeC(True) Then
                    ok = True
                End If
                If gen.Serve_W AndAlso centrale.SostituisceScaldaacquaconPDC Then
                    ok = True
                End If

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE

            Case Else

        End Select

        Return ok

    End Function

#End Region

End Module

#Region "MASSIMALI MITE"

''' <summary>
''' Holds the MiTE cap per intervention. Carica and Salva wrap the entries in a "MiTE" element,
''' while XmlRoot names the root "VMM" for XmlSerializer.
''' </summary>
<Serializable>
<Xml.Serialization.XmlRoot("VMM")>
Public Class ValutazioneMassimaliMiTE
    Implements ICloneable
    Implements Xml.Serialization.IXmlSerializable

    Public Property MassimaliIntervento As New List(Of MassimaleInterventoMiTE)

    Public Property Warning As String = String.Empty

    Public Property WarningVisualizzato As Boolean = False

    ''' <summary>
    ''' Total remaining amount across all entries, and 0 for an empty list.
    ''' </summary>
    Public ReadOnly Property Rimanenza As Single
        Get
            Dim ris As Single = 0.0
            For Each m In MassimaliIntervento
                ris += m.Rimanenza
            Next
            Return ris
        End Get
    End Property

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' A missing file leaves the object unchanged. Loaded entries are appended to the current list,
    ''' which is not cleared first.
    ''' </summary>
    Public Sub Carica(ByVal fileName As String)
        On Error Resume Next

        If Not IO.File.Exists(fileName) Then
            Exit Sub
        End If

        Dim fs = New IO.StreamReader(fileName)
        Dim xmlR As New Xml.XmlTextReader(fs)
        ' With no resolver the reader does not fetch external entities or DTDs.
        xmlR.XmlResolver = Nothing

        xmlR.ReadStartElement("MiTE")

        ReadXml(xmlR)

        ' Consumes the closing MiTE tag that ends the ReadXml loop.
        xmlR.ReadEndElement()
        xmlR.Close()
        fs.Close()
    End Sub

    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' Each entry reads its data while the reader is still on the "int" start tag, then that
        ' tag is consumed. An end tag follows only when the element had content, so it is read
        ' only if present. The loop stops at the first node not named "int", normally the closing
        ' MiTE tag.
        Do While reader.Name = "int"
            Dim vM As New MassimaleInterventoMiTE
            vM.ReadXml(reader)

            reader.ReadStartElement("int")

            If reader.Name = "int" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

            MassimaliIntervento.Add(vM)
        Loop

    End Sub

    ''' <summary>
    ''' StreamWriter replaces any existing file with the same name.
    ''' </summary>
    Public Sub Salva(ByVal fileName As String)
        On Error Resume Next

        Dim fs = New IO.StreamWriter(fileName)
        Dim xmlW As New Xml.XmlTextWriter(fs)

        xmlW.WriteStartElement("MiTE")

        WriteXml(xmlW)

        xmlW.WriteEndElement() ' MiTE

        xmlW.Close()
        fs.Close()

    End Sub

    ''' <summary>
    ''' Each entry writes inside its own "int" element, the layout ReadXml expects.
    ''' </summary>
    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        For Each vM In MassimaliIntervento
            writer.WriteStartElement("int")
            vM.WriteXml(writer)
            writer.WriteEndElement()
        Next
    End Sub

    ''' <summary>
    ''' Only the entries are copied, each through its own Clone. Warning and WarningVisualizzato
    ''' start from their defaults in the copy.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim vM As New ValutazioneMassimaliMiTE
        For Each m In MassimaliIntervento
            vM.MassimaliIntervento.Add(m.Clone)
        Next

        Return vM
    End Function

    ''' <summary>
    ''' Returns the first entry with a matching GUID, or Nothing when none matches.
    ''' </summary>
    Public Function FindIntervento(ByVal guid As String) As MassimaleInterventoMiTE
        Return MassimaliIntervento.Where(Function(x) x.GUID = guid).FirstOrDefault
    End Function

End Class

#End Region

End Namespace
